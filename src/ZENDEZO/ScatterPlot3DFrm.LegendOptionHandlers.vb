' Event handlers on a 3D scatter plot form turn radio button, combo box and File menu choices into
' property changes on Plot, then call RedrawChart(False). The three control handlers exit at once
' while _isInitialized is False, so events raised during setup change nothing. Option values come
' straight from SelectedIndex or from a fixed table, so each combo's item order decides the stored
' value. RefreshPlot and OpenDataFile reapply settings and call EventLinks with _intValue23 set to
' 1, then set it back to 0.
Imports System.IO
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
	Inherits System.Windows.Forms.Form

#Region " RadioButtons "
	''' <summary>
	''' Checking one radio button raises this handler for both the button that was cleared and the
	''' one that was set. Only the checked one acts, so each choice redraws once. Each button sets
	''' an (Inside, Position) pair: Inside 0 uses positions 0 to 11, and Inside 1 uses 0 to 5, 7, 10
	''' and 12. For example, RadioOptionFour gives Inside 0 and Position 6.
	''' </summary>
	Private Sub OnLegendPositionChecked(d As Object, e As EventArgs)
		If Not _isInitialized Then Exit Sub
		If CType(d, RadioButton).Checked Then
			Dim Nam As String = CType(d, RadioButton).Name
			' Matching on Name lets one handler serve every button. A checked button with no Case
			' still reaches the redraw.
			Select Case Nam
				Case RadioOptionThirteen.Name
					Plot.Legend.Inside = 0
					Plot.Legend.Position = 0
				Case RadioOptionTwelve.Name
					Plot.Legend.Inside = 0
					Plot.Legend.Position = 1
				Case RadioOptionEleven.Name
					Plot.Legend.Inside = 0
					Plot.Legend.Position = 2
				Case RadioOptionTen.Name
					Plot.Legend.Inside = 0
					Plot.Legend.Position = 3
				Case RadioOptionNine.Name
					Plot.Legend.Inside = 0
					Plot.Legend.Position = 4
				Case RadioOptionEight.Name
					Plot.Legend.Inside = 0
					Plot.Legend.Position = 5
				Case RadioOptionFour.Name
					Plot.Legend.Inside = 0
					Plot.Legend.Position = 6
				Case RadioOptionThree.Name
					Plot.Legend.Inside = 0
					Plot.Legend.Position = 7
				Case RadioOptionTwo.Name
					Plot.Legend.Inside = 0
					Plot.Legend.Position = 8
				Case RadioOptionSeven.Name
					Plot.Legend.Inside = 0
					Plot.Legend.Position = 9
				Case RadioOptionSix.Name
					Plot.Legend.Inside = 0
					Plot.Legend.Position = 10
				Case RadioOptionFive.Name
					Plot.Legend.Inside = 0
					Plot.Legend.Position = 11
				Case RadioOptionOne.Name
					Plot.Legend.Inside = 1
					Plot.Legend.Position = 0
				Case RadioOptionTwentyOne.Name
					Plot.Legend.Inside = 1
					Plot.Legend.Position = 1
				Case RadioOptionTwenty.Name
					Plot.Legend.Inside = 1
					Plot.Legend.Position = 2
				Case RadioOptionSixteen.Name
					Plot.Legend.Inside = 1
					Plot.Legend.Position = 3
				Case RadioOptionFifteen.Name
					Plot.Legend.Inside = 1
					Plot.Legend.Position = 4
				Case RadioOptionFourteen.Name
					Plot.Legend.Inside = 1
					Plot.Legend.Position = 5
				Case RadioOptionNineteen.Name
					Plot.Legend.Inside = 1
					Plot.Legend.Position = 7
				Case RadioOptionEighteen.Name
					Plot.Legend.Inside = 1
					Plot.Legend.Position = 12
				Case RadioOptionSeventeen.Name
					Plot.Legend.Inside = 1
					Plot.Legend.Position = 10
			End Select
			RedrawChart(False)
		End If
	End Sub
	''' <summary>
	''' The mode is read from GetRadioButton2, not from the sender, so either button in the pair
	''' gives the same result. UpdateControlStates runs before the redraw.
	''' </summary>
	Private Sub LayoutRadioChanged(d As Object, e As EventArgs)
		If Not _isInitialized Then Exit Sub
		If CType(d, RadioButton).Checked Then
			If GetRadioButton2().Checked Then
				Plot.Layout3D.Display = Enums._Display.Show_3D
			Else
				Plot.Layout3D.Display = Enums._Display.Show_2D
			End If
			UpdateControlStates()
			RedrawChart(False)
		End If
	End Sub
	''' <summary>
	''' There is no Checked-style filter here, so every selection change redraws. A combo with no
	''' Case below only redraws.
	''' </summary>
	Private Sub OnSettingComboChanged(d As Object, e As EventArgs)
		If Not _isInitialized Then Exit Sub
		Dim Q As String
		Q = CType(d, ComboBox).Name
		Select Case Q
			Case ComboBox23.Name
				Plot.ConnFill.FillDirection = ComboBox23.SelectedIndex
			Case RegFillComboBox.Name
				Plot.RegFill.FillDirection = RegFillComboBox.SelectedIndex
			Case ComboBox12.Name
				Plot.LoessFill.FillDirection = ComboBox12.SelectedIndex
			Case ComboBox42.Name
				Plot.MedSmoothFill.FillDirection = ComboBox42.SelectedIndex
			Case ComboBox32.Name
				Plot.PolyFill.FillDirection = ComboBox32.SelectedIndex
			Case ComboBox62.Name
				Plot.Line45FillDirection = ComboBox62.SelectedIndex
			Case ComboBox5.Name
				Plot.SplineFill.FillDirection = ComboBox5.SelectedIndex
			Case ComboBox013.Name
				Plot.ConnLine.Option1 = ComboBox013.SelectedIndex
			Case ComboD.Name
				Plot.Legend.VLabColorSource = ComboD.SelectedIndex
			Case ComboBox012.Name
				Plot.Legend.VLabWidthSource = ComboBox012.SelectedIndex
				' Width source index 0 disables GetPanel043, and any other index enables it. The
				' same pattern applies to ComboA and GetPanelD below.
				If Plot.Legend.VLabWidthSource = 0 Then
					GetPanel043().Enabled = False
				Else
					GetPanel043().Enabled = True
				End If
			Case ComboE.Name
				Plot.Legend.SLabColorSource = ComboE.SelectedIndex
			Case ViewComboBox.Name
				Plot.Legend.ActiveOnlyIfMultiGroups = ViewComboBox.SelectedIndex
			Case GetComboBoxNc12().Name
				' The list box index is zero-based, and the +1 shifts it to ItemIndexMap's
				' numbering. Selecting the first item reads ItemIndexMap(1), and that value picks
				' the TextLabels entry. With no selection, SelectedIndex is -1, so ItemIndexMap(0)
				' is read.
				Dim Groups As Integer = ItemIndexMap(GetCheckedListBoxNc1().SelectedIndex + 1)
				Plot.Legend.TextLabels(Groups).ShowSymbols = GetComboBoxNc12().SelectedIndex
			Case GetComboBoxNc2().Name
				Dim Groups As Integer = ItemIndexMap(GetCheckedListBoxNc1().SelectedIndex + 1)
				Plot.Legend.TextLabels(Groups).LabelOrder = GetComboBoxNc2().SelectedIndex
			Case ComboBoxNC4.Name
				Plot.Legend.EntryDirection = ComboBoxNC4.SelectedIndex
			Case ComboBoxNc3.Name
				Plot.Legend.NumColumns = ComboBoxNc3.SelectedIndex
			Case ComboB.Name
				Plot.Legend.TLabColorSource = ComboB.SelectedIndex
			Case ComboA.Name
				Plot.Legend.TLabWidthSource = ComboA.SelectedIndex
				If Plot.Legend.TLabWidthSource = 0 Then
					GetPanelD().Enabled = False
				Else
					GetPanelD().Enabled = True
				End If

			Case ComboBox01.Name
				Plot.Legend.GLabColorSource = ComboBox01.SelectedIndex
			Case ComboBox02.Name
				Plot.Legend.GLabUseActualSymSize = ComboBox02.SelectedIndex
			Case ComboBox03.Name
				Plot.Legend.GLabSymDisplayType = ComboBox03.SelectedIndex
			Case ComboBox05.Name
				Plot.Legend.SLabUseActualSymSize = ComboBox05.SelectedIndex
			Case ComboBox04.Name
				Plot.Legend.SLabDisplayAsSquares = ComboBox04.SelectedIndex
			' The scale combos call UpdateAxisScale with 0, 1 or 2. Log base and log format are
			' copied between paired axes: 3 to 2, and 0 to 1. Axis 4 stands alone. Format changes
			' also rerun UpdateAxisScale, but base changes do not.
			Case GetScatterComboBox1().Name
				UpdateAxisScale(0)
			Case ScatterComboBox2.Name
				Plot.Axis(3).LogBaseId = ScatterComboBox2.SelectedIndex
				Plot.Axis(2).LogBaseId = Plot.Axis(3).LogBaseId
			Case ScatterComboBox3.Name
				Plot.Axis(3).LogFormat = ScatterComboBox3.SelectedIndex
				Plot.Axis(2).LogFormat = Plot.Axis(3).LogFormat
				UpdateAxisScale(0)
			Case GetComboBoxFirst().Name
				UpdateAxisScale(1)
			Case ComboBoxSecond.Name
				Plot.Axis(0).LogBaseId = ComboBoxSecond.SelectedIndex
				Plot.Axis(1).LogBaseId = Plot.Axis(0).LogBaseId
			Case ComboBoxThird.Name
				Plot.Axis(0).LogFormat = ComboBoxThird.SelectedIndex
				Plot.Axis(1).LogFormat = Plot.Axis(0).LogFormat
				UpdateAxisScale(1)
			Case ComboBoxSlot49.Name
				UpdateAxisScale(2)
			Case ComboBoxSlot52.Name
				Plot.Axis(4).LogBaseId = ComboBoxSlot52.SelectedIndex
			Case ComboBoxSlot53.Name
				Plot.Axis(4).LogFormat = ComboBoxSlot53.SelectedIndex
				UpdateAxisScale(2)
			Case ComboBox7.Name
				Plot.DataLabelPosition = ComboBox7.SelectedIndex
			Case ComboBoxNC72.Name
				Plot.LightingScheme = ComboBoxNC72.SelectedIndex
		End Select
		RedrawChart(False)

	End Sub

	''' <summary>
	''' DoEvents processes pending UI messages before the wait cursor is shown. The subtype and axis
	''' labels are then reapplied from _plotSettings.Params.
	''' </summary>
	Private Sub RefreshPlot(d As Object, e As EventArgs) Handles Menu_File_New.Click
		Application.DoEvents()
		Cursor.Current = Cursors.WaitCursor
		Plot.ApplyPlotSubType(_plotSettings.Params.PlotSubType)
		AxisHelper.ApplyAxisLabels(Plot.Axis, _plotSettings.Params.Labels)
		SetupMessageTitles()
		_intValue23 = 1
		EventLinks()
		_intValue23 = 0
		Cursor.Current = Cursors.Default
		RedrawChart(False)
	End Sub

	''' <summary>
	''' Cancelling the dialog skips everything. On OK, the whole file is read as one string and
	''' decoded before LoadSettings, and PlotSubType is set from _plotSettings first.
	''' </summary>
	Private Sub OpenDataFile(d As Object, e As EventArgs) Handles Menu_File_Load.Click
		Dim OpenFileDialog1 As New OpenFileDialog
		Dim sr As StreamReader
		Dim i As String
		With OpenFileDialog1
			.Filter = StringTable.ReadString(348184)
			.Title = StringTable.ReadString(348285)
			.InitialDirectory = GlobalSettings.CategoryNameFormat
			If .ShowDialog() = DialogResult.OK Then
				' The chosen file's folder, minus its last folder, is stored back. The next dialog
				' opens there.
				GlobalSettings.CategoryNameFormat = PathHelper.WithoutLastFolder(.FileName)
				sr = New StreamReader(.FileName)
				i = sr.ReadToEnd
				sr.Close()
				Plot.PlotSubType = _plotSettings.Params.PlotSubType
				Plot.LoadSettings(FormatTextConverter.xSPLDeobFromBytes64(i))
				_intValue23 = 1
				' The Finally resets _intValue23 to 0 even if EventLinks throws.
				Try
					EventLinks()
				Finally
					_intValue23 = 0
				End Try
				RedrawChart(False)
			End If
		End With
	End Sub

#End Region

End Class
End Namespace
