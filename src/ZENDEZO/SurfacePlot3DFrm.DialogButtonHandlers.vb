' These are the event handlers for a surface-plot settings dialog. The radio-button and combo-box
' handlers copy the user's choice into the SurfacePlot model and then redraw through
' RefreshPlot(False). The File menu handlers reset the model to defaults, load it from a text file
' or save it to one. OK and Cancel close the form. Every control handler does nothing unless
' _eventsEnabled is set. The reset and load paths hold _loadState at 1 while
' InitializeSurfaceControls fills the controls from the model. OK writes the serialized model back
' into InputModel.InString; Cancel leaves InString untouched.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
	Inherits System.Windows.Forms.Form

	'1 = avoid all events as program changes Controls

#Region "Event Handlers for the Question"

	''' <summary>
	''' Maps the checked button to a pair of Legend values, Inside and Position. The first twelve
	''' cases set Inside 0 with Position 0 to 11 in order. The rest set Inside 1 with Positions 0,
	''' 1, 2, 3, 4, 5, 7, 12 and 10; for example, RadioButtonSlot6 gives Inside 1 and Position 12. A
	''' name that matches no case leaves the legend unchanged, but the plot is still redrawn.
	''' </summary>
	Private Sub LegendPositionChanged(ByVal d As Object, ByVal e As System.EventArgs)
		If _eventsEnabled Then
			Dim WhichOne As String
			Dim ThisRad As RadioButton
			ThisRad = CType(d, RadioButton)
			' Only the newly checked button acts, so a button that is losing its check writes
			' nothing.
			If ThisRad.Checked Then
				WhichOne = ThisRad.Name
				Select Case WhichOne
					Case RadioButtonSlot1.Name
						SurfacePlot.Legend.Inside = 0
						SurfacePlot.Legend.Position = 0
					Case GridRadio.Name
						SurfacePlot.Legend.Inside = 0
						SurfacePlot.Legend.Position = 1
					Case ColorRadio.Name
						SurfacePlot.Legend.Inside = 0
						SurfacePlot.Legend.Position = 2
					Case BarRadio.Name
						SurfacePlot.Legend.Inside = 0
						SurfacePlot.Legend.Position = 3
					Case LineRadio.Name
						SurfacePlot.Legend.Inside = 0
						SurfacePlot.Legend.Position = 4
					Case PointsRadio.Name
						SurfacePlot.Legend.Inside = 0
						SurfacePlot.Legend.Position = 5
					Case SurfaceRadio.Name
						SurfacePlot.Legend.Inside = 0
						SurfacePlot.Legend.Position = 6
					Case ZAxisRadio.Name
						SurfacePlot.Legend.Inside = 0
						SurfacePlot.Legend.Position = 7
					Case YAxisRadio.Name
						SurfacePlot.Legend.Inside = 0
						SurfacePlot.Legend.Position = 8
					Case ShadedRadio.Name
						SurfacePlot.Legend.Inside = 0
						SurfacePlot.Legend.Position = 9
					Case ContourRadio.Name
						SurfacePlot.Legend.Inside = 0
						SurfacePlot.Legend.Position = 10
					Case WireframeRadio.Name
						SurfacePlot.Legend.Inside = 0
						SurfacePlot.Legend.Position = 11
					Case XAxisRadio.Name
						SurfacePlot.Legend.Inside = 1
						SurfacePlot.Legend.Position = 0
					Case RadioButtonSlot9.Name
						SurfacePlot.Legend.Inside = 1
						SurfacePlot.Legend.Position = 1
					Case RadioButtonSlot8.Name
						SurfacePlot.Legend.Inside = 1
						SurfacePlot.Legend.Position = 2
					Case RadioButtonSlot4.Name
						SurfacePlot.Legend.Inside = 1
						SurfacePlot.Legend.Position = 3
					Case RadioButtonSlot3.Name
						SurfacePlot.Legend.Inside = 1
						SurfacePlot.Legend.Position = 4
					Case RadioButtonSlot2.Name
						SurfacePlot.Legend.Inside = 1
						SurfacePlot.Legend.Position = 5
					Case RadioButtonSlot7.Name
						SurfacePlot.Legend.Inside = 1
						SurfacePlot.Legend.Position = 7
					Case RadioButtonSlot6.Name
						SurfacePlot.Legend.Inside = 1
						SurfacePlot.Legend.Position = 12
					Case RadioButtonSlot5.Name
						SurfacePlot.Legend.Inside = 1
						SurfacePlot.Legend.Position = 10
				End Select
				RefreshPlot(False)
			End If
		End If
	End Sub

	''' <summary>
	''' Picks 3D or 2D from whether GetRadio02 is checked, not from which button raised the event.
	''' 3D loads the stored layout into the controls; 2D resets the orientation defaults.
	''' UpdateControlStates runs before the redraw.
	''' </summary>
	Private Sub LayoutModeChanged(ByVal d As Object, ByVal e As System.EventArgs)
		If _eventsEnabled Then
			If CType(d, RadioButton).Checked Then
				If GetRadio02().Checked Then
					SurfacePlot.Layout3D.Display = Enums._Display.Show_3D
					LoadLayoutIntoControls(False)
				Else
					SurfacePlot.Layout3D.Display = Enums._Display.Show_2D
					ResetOrientationDefaults(False)
				End If
				UpdateControlStates()
				RefreshPlot(False)
			End If
		End If
	End Sub

	''' <summary>
	''' Dispatches on the sender's name, and most cases store SelectedIndex directly as the model
	''' value. The item order in each combo must therefore match the numeric codes or enum order the
	''' model expects. Any unmatched sender still falls through to the redraw at the end.
	''' </summary>
	Private Sub ComboBoxChanged(ByVal d As Object, ByVal e As System.EventArgs)
		If _eventsEnabled Then
			Dim WhichCbo As String
			WhichCbo = CType(d, ComboBox).Name
			Select Case WhichCbo
				Case ComboBoxNC.Name
					' The index is cast straight to SurfaceLineKind, so item 0 becomes the enum's
					' member with value 0.
					SurfacePlot.SurfaceLineType = CType(ComboBoxNC.SelectedIndex, SurfacePlotBuilder.SurfaceLineKind)
				Case GetLegendComboBox().Name
					SurfacePlot.ContourProjectionType = CType(GetLegendComboBox().SelectedIndex, SurfacePlotBuilder.ContourProjectionKind)
				Case ComboBoxControl12.Name
					SurfacePlot.Legend.VLabColorSource = ComboBoxControl12.SelectedIndex
				Case ComboBoxControl45.Name
					SurfacePlot.Legend.VLabWidthSource = ComboBoxControl45.SelectedIndex
					' A width source of 0 disables panel 39; any other index enables it.
					If SurfacePlot.Legend.VLabWidthSource = 0 Then
						GetPanelControl39().Enabled = False
					Else
						GetPanelControl39().Enabled = True
					End If
				Case ComboBoxControl18.Name
					SurfacePlot.Legend.SLabColorSource = ComboBoxControl18.SelectedIndex
				Case ComboBox30.Name
					SurfacePlot.Legend.EntryDirection = ComboBox30.SelectedIndex
				Case ComboBox27.Name
					SurfacePlot.Legend.NumColumns = ComboBox27.SelectedIndex
				Case ComboBox9.Name
					SurfacePlot.Legend.GLabUseActualSymSize = ComboBox9.SelectedIndex
				Case ComboBox11.Name
					SurfacePlot.Legend.GLabSymDisplayType = ComboBox11.SelectedIndex
				Case ComboBox22.Name
					SurfacePlot.Legend.SLabUseActualSymSize = ComboBox22.SelectedIndex
				Case ComboBox20.Name
					SurfacePlot.Legend.SLabDisplayAsSquares = ComboBox20.SelectedIndex
				Case GetComboBoxA().Name
					ApplyAxisScale(0)
				Case ComboBoxB.Name
					' Axis(3) and Axis(2) share one log base; each change is copied from 3 to 2 so
					' the pair always match.
					With SurfacePlot.Axis(3)
						.LogBaseId = ComboBoxB.SelectedIndex
						SurfacePlot.Axis(2).LogBaseId = SurfacePlot.Axis(3).LogBaseId
					End With
				Case ComboBoxC.Name
					' After the shared log format changes, the axis scale for group 0 is applied
					' again.
					With SurfacePlot.Axis(3)
						.LogFormat = ComboBoxC.SelectedIndex
						SurfacePlot.Axis(2).LogFormat = SurfacePlot.Axis(3).LogFormat
						ApplyAxisScale(0)
					End With
				Case GetComboBoxD().Name
					ApplyAxisScale(1)
				Case ComboBoxE.Name
					' Axis(0) and Axis(1) are kept paired the same way as 3 and 2; axis 4 further
					' down is set alone.
					With SurfacePlot.Axis(0)
						.LogBaseId = ComboBoxE.SelectedIndex
						SurfacePlot.Axis(1).LogBaseId = SurfacePlot.Axis(0).LogBaseId
					End With
				Case ComboBoxF.Name
					With SurfacePlot.Axis(0)
						.LogFormat = ComboBoxF.SelectedIndex
						SurfacePlot.Axis(1).LogFormat = SurfacePlot.Axis(0).LogFormat
						ApplyAxisScale(1)
					End With
				Case ComboBoxG.Name
					ApplyAxisScale(2)
				Case ComboBoxH.Name
					With SurfacePlot.Axis(4)
						.LogBaseId = ComboBoxH.SelectedIndex
					End With
				Case ComboBoxI.Name
					With SurfacePlot.Axis(4)
						.LogFormat = ComboBoxI.SelectedIndex
						ApplyAxisScale(2)
					End With
				Case ComboBox42.Name
					SurfacePlot.LightingScheme = CType(ComboBox42.SelectedIndex, ChartBuilder.LightingSchemeKind)
			End Select
			RefreshPlot(False)
		End If
	End Sub

	''' <summary>
	''' Restores the defaults for the current subtype, throwing away every edit made in the dialog.
	''' DoEvents lets pending messages run before the wait cursor shows.
	''' </summary>
	Private Sub RefreshPlot(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_New.Click
		Application.DoEvents()
		Cursor.Current = Cursors.WaitCursor
		SurfacePlot.SetDefaults(InputModel.PlotParams.PlotSubType)	'Overwrite all changes with original values
		AxisHelper.ApplyAxisLabels(SurfacePlot.Axis, InputModel.PlotParams.Labels)		'Overwrite just labels
		' Runs after SetDefaults and the label step so that subtype-specific settings are not
		' overwritten by the defaults.
		ApplyPlotSubTypeSettings()
		_loadState = 1
		InitializeSurfaceControls()
		_loadState = 0
		Cursor.Current = Cursors.Default
		' Calls the single-argument overload, which performs the actual redraw.
		RefreshPlot(False)
	End Sub

	''' <summary>
	''' The chosen file's folder is saved in GlobalSettings.CategoryNameFormat and used as the
	''' starting folder next time.
	''' </summary>
	Private Sub OpenFileClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_Load.Click
		Dim GetFile As New OpenFileDialog
		Dim FileReader As System.IO.StreamReader
		Dim InString As String
		With GetFile
			.Filter = StringTable.ReadString(495496)
			.Title = StringTable.ReadString(495609)
			.InitialDirectory = GlobalSettings.CategoryNameFormat
			If .ShowDialog = Windows.Forms.DialogResult.OK Then
				GlobalSettings.CategoryNameFormat = PathHelper.SaveAndStripFilename(.FileName)
				'Now, read the passed information from the file
				FileReader = New System.IO.StreamReader(GetFile.FileName)
				InString = FileReader.ReadToEnd
				FileReader.Close()
				' The subtype is taken from InputModel, not from the file, and is set before the
				' text is parsed.
				SurfacePlot.PlotSubType = CType(InputModel.PlotParams.PlotSubType, Enums._PlotSubType)
				SurfacePlot.LoadFromText(FormatTextConverter.FromFileFormat(InString))

				_loadState = 1
				' The Finally block returns _loadState to 0 even if filling the controls throws.
				Try
					InitializeSurfaceControls()
				Finally
					_loadState = 0
				End Try
				RefreshPlot(False)
			End If
		End With
	End Sub

	''' <summary>
	''' The suggested file name is a string-table prefix plus the counter
	''' GlobalSettings.MinimumTrialCount. The counter goes up only after a confirmed save, so a
	''' counter of 3 suggests a name ending in 3 and the next save suggests 4.
	''' </summary>
	Private Sub SaveFileClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_File_Save.Click
		Dim GetFile As New SaveFileDialog
		Dim FileWriter As System.IO.StreamWriter
		With GetFile
			.Filter = StringTable.ReadString(495496)
			.Title = StringTable.ReadString(495678)
			.FileName = StringTable.ReadString(495747) & GlobalSettings.MinimumTrialCount
			.InitialDirectory = GlobalSettings.CategoryNameFormat
			If .ShowDialog = Windows.Forms.DialogResult.OK Then
				GlobalSettings.CategoryNameFormat = PathHelper.SaveAndStripFilename(.FileName)
				GlobalSettings.MinimumTrialCount += 1
				' Passing False makes the writer overwrite an existing file rather than append to
				' it.
				FileWriter = New System.IO.StreamWriter(GetFile.FileName, False)
				FileWriter.Write(FormatTextConverter.ToFileFormat(SurfacePlot.SerializeToString))
				FileWriter.Close()
			End If
		End With
	End Sub

	''' <summary>
	''' Stores the serialized model in InputModel.InString and clears _isLoaded before closing.
	''' </summary>
	Private Sub OkClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
		_isLoaded = False
		InputModel.InString = SurfacePlot.SerializeToString
		Me.Close()
	End Sub

	''' <summary>
	''' Sets _isLoaded and closes without serializing, so InputModel.InString keeps its earlier
	''' value.
	''' </summary>
	Private Sub CancelClick(ByVal d As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
		_isLoaded = True
		Me.Close()
	End Sub

	Private Sub ShowGeneralHelp(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_Help_Plot.Click
		' The help topic id comes from the string table and is opened with a second argument of 0.
		Dim ID As String = StringTable.ReadString(158889)
		HelpLauncher.OpenHelpTopic(ID, 0)
	End Sub

	Private Sub ShowSurfaceHelp(ByVal d As Object, ByVal e As System.EventArgs) Handles Menu_Help_CommonComponents.Click
		Dim ID As String = StringTable.ReadString(55222)
		HelpLauncher.OpenHelpTopic(ID, 0)
	End Sub

#End Region
End Class
End Namespace
