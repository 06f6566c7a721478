' Event handlers for the Deming regression plot form's legend, fill, axis and label controls, plus
' the menu items that reset or load plot settings. Control handlers return at once while
' _eventsEnabled is False. Otherwise they copy the selected option into properties of Plot and
' then call CheckFormCode. The Redraw and Load handlers rebuild Plot's settings, then repopulate
' the controls through InitializeControls with _loadingDepth held at 1.
Option Strict Off
Option Explicit On

Imports System.IO

Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Maps the checked radio button to a pair of Legend.Inside and Legend.Position values. For
    ''' example, RadioButton47 gives Inside 0 and Position 13, and RadioButton18 gives Inside 1 and
    ''' Position 12.
    ''' </summary>
    Private Sub OnLegendPositionChanged(ByVal d As Object, ByVal e As System.EventArgs)

        If _eventsEnabled = False Then Return

        ' Only the button that is now checked does anything; a button that has just been cleared
        ' skips both the legend update and CheckFormCode.
        If CType(d, System.Windows.Forms.RadioButton).Checked = True Then

            ' Buttons are matched by Name. A checked button not listed here leaves the legend
            ' unchanged, but CheckFormCode still runs.
            Select Case CType(d, System.Windows.Forms.RadioButton).Name
                Case RadioButton13.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 0
                Case RadioButton12.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 1
                Case RadioButton11.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 2
                Case RadioButton10.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 3
                Case RadioButton9.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 4
                Case RadioButton8.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 5
                Case RadioButton4.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 6
                Case RadioButton3.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 7

                Case RadioButton2.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 8
                Case RadioButton7.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 9
                Case RadioButton6.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 10
                Case RadioButton5.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 11
                Case RadioButton47.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 13
                Case RadioButton46.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 14
                Case RadioButton45.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 15
                Case RadioButton44.Name
                    Plot.Legend.Inside = 0
                    Plot.Legend.Position = 16

                ' In this group Inside is 1, and the Position codes are not contiguous: 6, 8, 9
                ' and 11 are absent.
                Case RadioButton1.Name
                    Plot.Legend.Inside = 1
                    Plot.Legend.Position = 0
                Case RadioButton21.Name
                    Plot.Legend.Inside = 1
                    Plot.Legend.Position = 1
                Case RadioButton20.Name
                    Plot.Legend.Inside = 1
                    Plot.Legend.Position = 2
                Case RadioButton16.Name
                    Plot.Legend.Inside = 1
                    Plot.Legend.Position = 3
                Case RadioButton15.Name
                    Plot.Legend.Inside = 1
                    Plot.Legend.Position = 4
                Case RadioButton14.Name
                    Plot.Legend.Inside = 1
                    Plot.Legend.Position = 5
                Case RadioButton19.Name
                    Plot.Legend.Inside = 1
                    Plot.Legend.Position = 7

                Case RadioButton18.Name
                    Plot.Legend.Inside = 1
                    Plot.Legend.Position = 12
                Case RadioButton17.Name
                    Plot.Legend.Inside = 1
                    Plot.Legend.Position = 10
            End Select

            CheckFormCode()
        End If
    End Sub

	''' <summary>
	''' Routes each combo box by Name to one Plot setting and stores SelectedIndex directly as that
	''' setting's code, so each list's item order must match the codes. For example, choosing the
	''' third entry in ComboBoxNC5 sets RegFill.FillDirection to 2.
	''' </summary>
	Private Sub OnSettingComboChanged(ByVal d As Object, ByVal e As System.EventArgs)
		' nIndex and nI are used only by the per-group legend label cases.
		Dim nI As Integer
		Dim nIndex As Integer

		If _eventsEnabled = False Then Return

		' Select Case runs only the first Case whose name matches, and no other.
		Select Case CType(d, System.Windows.Forms.ComboBox).Name
			Case ComboBoxNC3.Name
				Plot.ConnFill.FillDirection = ComboBoxNC3.SelectedIndex
			Case ComboBox2.Name
				Plot.DemingRegFill.FillDirection = ComboBox2.SelectedIndex

            Case ComboBoxNC5.Name
                Plot.RegFill.FillDirection = ComboBoxNC5.SelectedIndex
            Case ComboBoxNC2.Name
                Plot.LoessFill.FillDirection = ComboBoxNC2.SelectedIndex
            Case ComboBoxNC6.Name
                Plot.MedSmoothFill.FillDirection = ComboBoxNC6.SelectedIndex
            Case ComboBoxNC4.Name
                Plot.PolyFill.FillDirection = ComboBoxNC4.SelectedIndex
            Case ComboBoxNC8.Name
                Plot.Line45FillDirection = ComboBoxNC8.SelectedIndex
            Case ComboBoxNC7.Name
                Plot.SplineFill.FillDirection = ComboBoxNC7.SelectedIndex

            Case MethodComboBox.Name
                Plot.ConnLine.Option1 = MethodComboBox.SelectedIndex
            Case ComboBox55.Name
                Plot.Legend.VLabColorSource = ComboBox55.SelectedIndex
            Case ComboBox27.Name
                Plot.Legend.VLabWidthSource = ComboBox27.SelectedIndex
                ' Width source 0 disables Panel21; any other index enables it.
                If Plot.Legend.VLabWidthSource = 0 Then
                    Panel21.Enabled = False
                Else
                    Panel21.Enabled = True
                End If
            Case ComboBox6.Name
                Plot.Legend.SLabColorSource = ComboBox6.SelectedIndex
            Case ComboBox9.Name
                Plot.Legend.ActiveOnlyIfMultiGroups = ComboBox9.SelectedIndex
            Case LegendComboBox6.Name
                ' The list's zero-based selection plus 1 is looked up in GroupIndexes to find the
                ' TextLabels entry. For example, selecting the third item gives nIndex 3, so the
                ' label used is TextLabels(GroupIndexes(3)). With no selection, SelectedIndex is
                ' -1 and nIndex is 0.
                nIndex = GetCheckedListBox01().SelectedIndex + 1
                nI = GroupIndexes(nIndex)
                With Plot.Legend.TextLabels(nI)
                    .ShowSymbols = LegendComboBox6.SelectedIndex
                End With
            Case LegendComboBox7.Name
                nIndex = GetCheckedListBox01().SelectedIndex + 1
                nI = GroupIndexes(nIndex)
                With Plot.Legend.TextLabels(nI)
                    .LabelOrder = LegendComboBox7.SelectedIndex
                End With
            Case ComboBoxNc9.Name
                Plot.Legend.EntryDirection = ComboBoxNc9.SelectedIndex
            Case LegendComboBox8.Name
                ' The column count is the index itself, so the first entry stores 0.
                Plot.Legend.NumColumns = LegendComboBox8.SelectedIndex

            Case ComboBox32.Name
                Plot.Legend.TLabColorSource = ComboBox32.SelectedIndex
            Case ComboBox22.Name
                Plot.Legend.TLabWidthSource = ComboBox22.SelectedIndex
                ' Panel52 follows TLabWidthSource the same way: index 0 disables it.
                If Plot.Legend.TLabWidthSource = 0 Then
                    Panel52.Enabled = False
                Else
                    Panel52.Enabled = True
                End If

            Case ComboBox1.Name
                Plot.Legend.GLabColorSource = ComboBox1.SelectedIndex
            Case LegendComboBox2.Name
                Plot.Legend.GLabUseActualSymSize = LegendComboBox2.SelectedIndex
            Case LegendComboBox3.Name
                Plot.Legend.GLabSymDisplayType = LegendComboBox3.SelectedIndex
            Case LegendComboBox5.Name
                Plot.Legend.SLabUseActualSymSize = LegendComboBox5.SelectedIndex
            Case LegendComboBox4.Name
                Plot.Legend.SLabDisplayAsSquares = LegendComboBox4.SelectedIndex
            Case ComboBoxNc1.Name
                Plot.Legend.VertSpacingType = ComboBoxNc1.SelectedIndex


            Case ComboBox2().Name
                ' The log base chosen for Axis 2 is copied to Axis 3 so both axes of the pair
                ' agree.
                With Plot.Axis(2)
                    .LogBaseId = ComboBox2().SelectedIndex
                    Plot.Axis(3).LogBaseId = Plot.Axis(2).LogBaseId
                End With
            Case ComboBox3().Name
                With Plot.Axis(2)
                    .LogFormat = ComboBox3().SelectedIndex
                    Plot.Axis(3).LogFormat = Plot.Axis(2).LogFormat
                End With


            Case ComboBox1().Name
                ' Axis scale changes go through ApplyAxisScale with the axis index, 0 here and 1
                ' for ComboBox05.
                ApplyAxisScale(0)
            Case ComboBox08.Name
                ' Axis 0 log settings are mirrored onto Axis 1, as Axis 2 is onto Axis 3.
                With Plot.Axis(0)
                    .LogBaseId = ComboBox08.SelectedIndex
                    Plot.Axis(1).LogBaseId = Plot.Axis(0).LogBaseId
                End With


            Case ComboBox09.Name
                With Plot.Axis(0)
                    .LogFormat = ComboBox09.SelectedIndex
                    Plot.Axis(1).LogFormat = Plot.Axis(0).LogFormat
                End With

            Case ComboBox05.Name
                ApplyAxisScale(1)
            Case ComboBox1.Name
                Plot.DataLabelPosition = ComboBox1.SelectedIndex
		End Select

		' Runs after every combo change, including one whose name matched no Case.
		CheckFormCode()

	End Sub

	''' <summary>
	''' Resets Plot to the defaults for the current subtype and agreement flag, reapplies the axis
	''' labels and subtype layout, and then reloads every control from the reset model.
	''' </summary>
	Private Sub OnRedrawClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_New.Click

		' Pending window messages are processed before the wait cursor is shown.
		System.Windows.Forms.Application.DoEvents()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Plot.ApplyDefaults((_plotInput.SPL.PlotSubType), _plotInput.SPL.Agreement)
        Reporting.AxisHelper.ApplyAxisLabels(Plot.Axis, _plotInput.SPL.Labels)
        ApplyPlotSubTypeLayout()
        ' _loadingDepth is 1 only while InitializeControls runs and is set back to 0 straight
        ' after.
        _loadingDepth = 1
        InitializeControls()
        _loadingDepth = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        CheckFormCode()

	End Sub


	''' <summary>
	''' Loads plot settings from a user-chosen text file into Plot and then refreshes the controls
	''' to match.
	''' </summary>
	Private Sub OnOpenDataClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_Load.Click
		Dim FD As New OpenFileDialog
		Dim sr As StreamReader
		Dim s As String

		With FD
			' Subtypes 33 and 32 each get their own file filter but share one title; every other
			' subtype uses a third filter and title.
			If _plotInput.SPL.PlotSubType = 33 Then
				.Filter = Reporting.StringTable.ReadString(158168)
				.Title = Reporting.StringTable.ReadString(158265)
			ElseIf _plotInput.SPL.PlotSubType = 32 Then
				.Filter = Reporting.StringTable.ReadString(158364)
				.Title = Reporting.StringTable.ReadString(158265)
			Else
				.Filter = Reporting.StringTable.ReadString(158461)
				.Title = Reporting.StringTable.ReadString(158542)
			End If


			' The dialog starts in the directory stored in GlobalSettings.CategoryNameFormat,
			' which is replaced by the chosen file's directory after OK.
			.InitialDirectory = Reporting.GlobalSettings.CategoryNameFormat

			If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then

				Reporting.GlobalSettings.CategoryNameFormat = Reporting.PathHelper.GetDirectory(.FileName)


				' The whole file is read into one string before any parsing starts.
				sr = New StreamReader(.FileName)
				s = sr.ReadToEnd()
				sr.Close()

				' Plot takes the form's subtype before the converted text is parsed.
				Plot.PlotSubType = _plotInput.SPL.PlotSubType
				Plot.ParseSettings(Reporting.FormatTextConverter.Convert(s))

				_loadingDepth = 1
				' Finally puts _loadingDepth back to 0 even if InitializeControls throws.
				Try
					Call InitializeControls()
				Finally
					_loadingDepth = 0
				End Try

				' Reached only after OK; cancelling the dialog leaves Plot and the controls
				' untouched.
				CheckFormCode()
			End If
		End With

	End Sub


End Class
End Namespace
