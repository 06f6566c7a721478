' Event handlers that copy the scatter plot form's legend radio buttons and option dropdowns into
' the _scatterPlot model and reload or persist that model from the File menu. Each control handler
' does nothing until _isInitialized is set, writes a numeric code into the model, then calls
' StartBackgroundRedraw. The File handlers rebuild the model from PlotInput or a settings file and
' refill the controls through InitializeControls with _intFieldY held at 1, resetting it to 0
' afterwards. Saving writes ToSettingsString through StrToCharData, and loading reverses this with
' CharDataToStr and ParseDelimitedSpec.
Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
	Partial Public NotInheritable Class ScatterPlotFrm1
		Inherits System.Windows.Forms.Form

		''' <summary>
		''' One handler serves every legend position radio button. It finds the sender by its Name
		''' and sets Legend.Inside to 0 for outside buttons or 1 for inside buttons, then sets
		''' Legend.Position to that button's code.
		''' </summary>
		Private Sub OnLegendPositionChecked(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
			If _isInitialized Then 'Prevents form from running changes during load
				' Only the button that became checked is handled. A button being unchecked falls
				' through with no model change and no redraw.
				If CType(eventSender, RadioButton).Checked Then
					Dim nm As String = CType(eventSender, RadioButton).Name
					If nm = OutsidePosRadio0.Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 0
					ElseIf nm = OutsidePosRadio1.Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 1
					ElseIf nm = OutsidePosRadio2.Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 2
					ElseIf nm = OutsidePosRadio3.Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 3
					ElseIf nm = OutsidePosRadio4.Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 4
					ElseIf nm = OutsidePosRadio5.Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 5
					ElseIf nm = OutsidePosRadio6.Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 6
					ElseIf nm = OutsidePosRadio7.Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 7
					ElseIf nm = OutsidePosRadio8.Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 8
					ElseIf nm = OutsidePosRadio9.Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 9
					ElseIf nm = OutsidePosRadio10.Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 10
					ElseIf nm = OutsidePosRadio11.Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 11
					ElseIf nm = GetRadioButtonNC104().Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 13
					ElseIf nm = GetRadioButtonNC102().Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 14
					ElseIf nm = GetRadioButtonNC100().Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 15
					ElseIf nm = GetRadioButtonNC98().Name Then
						_scatterPlot.Legend.Inside = 0
						_scatterPlot.Legend.Position = 16
					ElseIf nm = InsidePosRadio0.Name Then
						_scatterPlot.Legend.Inside = 1
						_scatterPlot.Legend.Position = 0
					ElseIf nm = InsidePosRadio1.Name Then
						_scatterPlot.Legend.Inside = 1
						_scatterPlot.Legend.Position = 1
					ElseIf nm = InsidePosRadio2.Name Then
						_scatterPlot.Legend.Inside = 1
						_scatterPlot.Legend.Position = 2
					ElseIf nm = InsidePosRadio3.Name Then
						_scatterPlot.Legend.Inside = 1
						_scatterPlot.Legend.Position = 3
					ElseIf nm = InsidePosRadio4.Name Then
						_scatterPlot.Legend.Inside = 1
						_scatterPlot.Legend.Position = 4
					ElseIf nm = InsidePosRadio5.Name Then
						_scatterPlot.Legend.Inside = 1
						_scatterPlot.Legend.Position = 5
					ElseIf nm = InsidePosRadio7.Name Then
						_scatterPlot.Legend.Inside = 1
						_scatterPlot.Legend.Position = 7
					ElseIf nm = InsidePosRadio12.Name Then
						_scatterPlot.Legend.Inside = 1
						_scatterPlot.Legend.Position = 12
					ElseIf nm = InsidePosRadio10.Name Then
						_scatterPlot.Legend.Inside = 1
						_scatterPlot.Legend.Position = 10
					End If

					' This runs for any newly checked sender, including one whose name matched no
					' branch.
					StartBackgroundRedraw()
				End If
			End If

		End Sub

		''' <summary>
		''' One handler serves many dropdowns, and each SelectedIndex is stored directly as a model
		''' code. Each dropdown's item order must therefore match the numeric values its target
		''' property expects. The targets are set by the code, not by the control names; for
		''' example, GetXAxisComboBox sets ConnFill.FillDirection.
		''' </summary>
		Private Sub OnOptionSelectionChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
			If _isInitialized Then 'Prevents form from running changes during load
				Dim LegendGroup As Integer
				Dim i As Integer
				' The sender is cast to ComboBox, so wiring this handler to any other control type
				' throws an InvalidCastException.
				Dim nm As String = CType(eventSender, ComboBox).Name
				If nm = GetXAxisComboBox().Name Then
					_scatterPlot.ConnFill.FillDirection = GetXAxisComboBox().SelectedIndex
				ElseIf nm = YAxisUnitComboBox.Name Then
					_scatterPlot.RegFill.FillDirection = YAxisUnitComboBox.SelectedIndex
				ElseIf nm = YAxisComboBox.Name Then
					_scatterPlot.LoessFill.FillDirection = YAxisComboBox.SelectedIndex
				ElseIf nm = TitleComboBox.Name Then
					_scatterPlot.MedSmoothFill.FillDirection = TitleComboBox.SelectedIndex
				ElseIf nm = XAxisUnitComboBox.Name Then
					_scatterPlot.PolyFill.FillDirection = XAxisUnitComboBox.SelectedIndex
				ElseIf nm = SeriesComboBox.Name Then
					_scatterPlot.Line45FillDirection = SeriesComboBox.SelectedIndex
				ElseIf nm = LegendComboBox.Name Then
					_scatterPlot.SplineFill.FillDirection = LegendComboBox.SelectedIndex
				ElseIf nm = ComboBox01.Name Then
					_scatterPlot.ConnLine.Option1 = ComboBox01.SelectedIndex
				ElseIf nm = ComboBox54.Name Then
					_scatterPlot.Legend.VLabColorSource = ComboBox54.SelectedIndex
				ElseIf nm = ComboBoxNC64.Name Then
					_scatterPlot.Legend.VLabWidthSource = ComboBoxNC64.SelectedIndex
					' A VLabWidthSource of 0 disables PanelNC52, and any other index enables it.
					' TLabWidthSource does the same for Panel36 below.
					If _scatterPlot.Legend.VLabWidthSource = 0 Then
						PanelNC52.Enabled = False
					Else
						PanelNC52.Enabled = True
					End If
				ElseIf nm = ComboBoxNC10.Name Then
					_scatterPlot.Legend.SLabColorSource = ComboBoxNC10.SelectedIndex
				ElseIf nm = ScatterComboBox.Name Then
					_scatterPlot.Legend.ActiveOnlyIfMultiGroups = ScatterComboBox.SelectedIndex
				ElseIf nm = ComboBox6.Name Then
					' VariableListBox indexes are offset by one into _groupIndexes. The first list
					' entry (SelectedIndex 0) reads _groupIndexes(1), and no selection (−1) reads
					' _groupIndexes(0).
					LegendGroup = _groupIndexes(VariableListBox.SelectedIndex + 1)
					_scatterPlot.Legend.TextLabels(LegendGroup).ShowSymbols = ComboBox6.SelectedIndex
				ElseIf nm = ComboBox7.Name Then
					i = _groupIndexes(VariableListBox.SelectedIndex + 1)
					_scatterPlot.Legend.TextLabels(i).LabelOrder = ComboBox7.SelectedIndex
				ElseIf nm = XAxisComboBox.Name Then
					_scatterPlot.Legend.EntryDirection = XAxisComboBox.SelectedIndex
				ElseIf nm = ComboBox8.Name Then
					_scatterPlot.Legend.NumColumns = ComboBox8.SelectedIndex
				ElseIf nm = ComboBox23.Name Then
					_scatterPlot.Legend.TLabColorSource = ComboBox23.SelectedIndex
				ElseIf nm = ComboBox21.Name Then
					_scatterPlot.Legend.TLabWidthSource = ComboBox21.SelectedIndex
					If _scatterPlot.Legend.TLabWidthSource = 0 Then
						Panel36.Enabled = False
					Else
						Panel36.Enabled = True
					End If
				ElseIf nm = ComboBox10.Name Then
					_scatterPlot.Legend.GLabColorSource = ComboBox10.SelectedIndex
				ElseIf nm = ComboBox2.Name Then
					_scatterPlot.Legend.GLabUseActualSymSize = ComboBox2.SelectedIndex
				ElseIf nm = ComboBox3.Name Then
					_scatterPlot.Legend.GLabSymDisplayType = ComboBox3.SelectedIndex
				ElseIf nm = ComboBox5.Name Then
					_scatterPlot.Legend.SLabUseActualSymSize = ComboBox5.SelectedIndex
				ElseIf nm = ComboBox4.Name Then
					_scatterPlot.Legend.SLabDisplayAsSquares = ComboBox4.SelectedIndex
				ElseIf nm = ComboBox1.Name Then
					_scatterPlot.Legend.VertSpacingType = ComboBox1.SelectedIndex
				ElseIf nm = ComboBoxB.Name Then
					' Axes 2 and 3 share one log base: axis 3 copies axis 2's value rather than
					' reading the dropdown again. Axes 0 and 1 are paired the same way below.
					_scatterPlot.Axis(2).LogBaseId = ComboBoxB.SelectedIndex
					_scatterPlot.Axis(3).LogBaseId = _scatterPlot.Axis(2).LogBaseId
				ElseIf nm = ComboBoxC.Name Then
					_scatterPlot.Axis(2).LogFormat = ComboBoxC.SelectedIndex
					_scatterPlot.Axis(3).LogFormat = _scatterPlot.Axis(2).LogFormat
				ElseIf nm = GetComboBoxA().Name Then
					' The scale dropdowns pass only an axis index, 0 here and 1 for GetComboBox02,
					' and leave the work to ApplyAxisScale.
					ApplyAxisScale(0)
				ElseIf nm = ComboBox04.Name Then
					_scatterPlot.Axis(0).LogBaseId = ComboBox04.SelectedIndex
					_scatterPlot.Axis(1).LogBaseId = _scatterPlot.Axis(0).LogBaseId
				ElseIf nm = ComboBox06.Name Then
					_scatterPlot.Axis(0).LogFormat = ComboBox06.SelectedIndex
					_scatterPlot.Axis(1).LogFormat = _scatterPlot.Axis(0).LogFormat
				ElseIf nm = GetComboBox02().Name Then
					ApplyAxisScale(1)
				ElseIf nm = ColorComboBox.Name Then
					_scatterPlot.DataLabelPosition = ColorComboBox.SelectedIndex
				End If
				' A redraw is started after every dropdown change, even when the sender matched no
				' branch.
				StartBackgroundRedraw()
			End If

		End Sub

		''' <summary>
		''' Rebuilds the plot from PlotInput, then refills the form. Configure runs first, axis
		''' labels and subtype texts are applied on top of it, and the controls are reloaded last so
		''' they show the resulting model. Application.DoEvents lets pending messages run before the
		''' wait cursor is shown.
		''' </summary>
		Private Sub OnRedrawClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_File_New.Click
			Application.DoEvents()
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			_scatterPlot.Configure(PlotInput.ScatterParms.PlotSubType)
			AxisHelper.ApplyAxisLabels(_scatterPlot.Axis, PlotInput.ScatterParms.Labels)
			ApplyPlotSubTypeTexts()
			' _intFieldY stays 1 only while InitializeControls refills the controls and returns to
			' 0 right after.
			_intFieldY = 1
			InitializeControls()
			_intFieldY = 0
			' The cursor is restored before the redraw is queued, so it does not wait on drawing.
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			StartBackgroundRedraw()
		End Sub
		''' <summary>
		''' Loads a saved settings file into the model and refills the controls. Subtype 22 gets its
		''' own filter and title strings, and every other subtype shares one pair.
		''' </summary>
		Private Sub OnOpenDataClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_File_Load.Click
			Dim Fd As OpenFileDialog = New OpenFileDialog()
			Dim MyStreamRead As System.IO.StreamReader
			Dim parms As String

			With Fd
				If PlotInput.ScatterParms.PlotSubType = 22 Then
					.Filter = StringTable.ReadString(356729)
					.Title = StringTable.ReadString(356824)
				Else
					.Filter = StringTable.ReadString(356887)
					.Title = StringTable.ReadString(122014)
				End If
				' CategoryNameFormat holds the dialog's starting folder here and in the save
				' handler. Each confirmed choice replaces it with the chosen file's directory.
				.InitialDirectory = GlobalSettings.CategoryNameFormat
				If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
					GlobalSettings.CategoryNameFormat = PathHelper.GetDirectoryPath(.FileName)
					MyStreamRead = New System.IO.StreamReader(.FileName)
					' The whole file is read into one string before parsing, and a cancelled
					' dialog leaves the model untouched.
					parms = MyStreamRead.ReadToEnd
					MyStreamRead.Close()
					' PlotSubType is taken from PlotInput before parsing, so the spec is applied
					' to a plot of the current subtype.
					_scatterPlot.PlotSubType = PlotInput.ScatterParms.PlotSubType
					_scatterPlot.ParseDelimitedSpec(FormatTextConverter.CharDataToStr(parms))
					_intFieldY = 1
					' Finally returns _intFieldY to 0 even if InitializeControls throws, although
					' the redraw is then skipped.
					Try
						InitializeControls()
					Finally
						_intFieldY = 0
					End Try

					StartBackgroundRedraw()
				End If
			End With
		End Sub
		''' <summary>
		''' Writes the current model to a user-chosen file. The default name is a subtype-dependent
		''' prefix followed by MinimumTrialCount.
		''' </summary>
		Private Sub OnSaveDataClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_File_Save.Click
			Dim Fd As SaveFileDialog = New SaveFileDialog()
			Dim MyStreamWriter As System.IO.StreamWriter

			With Fd
				If PlotInput.ScatterParms.PlotSubType = 22 Then
					.Filter = StringTable.ReadString(356729)
					.Title = StringTable.ReadString(356974)
					' Given a count of 3, the suggested name is the prefix followed by 3.
					.FileName = StringTable.ReadString(357037) & GlobalSettings.MinimumTrialCount
				Else

					.Filter = StringTable.ReadString(356887)
					.Title = StringTable.ReadString(357074)
					.FileName = StringTable.ReadString(122144) & GlobalSettings.MinimumTrialCount
				End If

				.InitialDirectory = GlobalSettings.CategoryNameFormat
				If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
					GlobalSettings.CategoryNameFormat = PathHelper.GetDirectoryPath(.FileName)
					' The counter advances only after a confirmed save, so the next default name
					' differs; in the example above it would end in 4. Cancelling leaves the
					' counter unchanged.
					GlobalSettings.MinimumTrialCount = GlobalSettings.MinimumTrialCount + 1

					' False overwrites an existing file instead of appending to it.
					MyStreamWriter = New System.IO.StreamWriter(Fd.FileName, False)
					' StrToCharData is the counterpart of the CharDataToStr call in the load
					' handler, so a saved file can be parsed back by ParseDelimitedSpec.
					MyStreamWriter.Write(FormatTextConverter.StrToCharData(_scatterPlot.ToSettingsString()))
					MyStreamWriter.Close()
				End If
			End With
		End Sub

	End Class
End Namespace
