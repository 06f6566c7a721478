' Sets control captions from the string table, wires gradient split buttons, keeps the legend
' label list in step with the plot's lines, and runs heatmap drawing on the DataWorker background
' worker. Settings handlers call StartBackgroundWork. It starts a run only when none is active
' (_step = 0) and otherwise sets _labelIndex to 1 to mark a pending request. OnBackgroundWork
' draws from clones of the structures it is handed, so the form can keep editing _dendroStructure
' meanwhile. OnBackgroundWorkCompleted reloads the preview image, reopens the gate and restarts
' the worker if a request arrived during the run.
#Region "Imports"

Imports System.ComponentModel

Imports RenlevoControls

Imports Reporting
Imports Reporting.PlotStructures
Imports Reporting.AnalysisModels
Imports Reporting.LegendStructures

#End Region

Namespace ZENDEZO

Partial Public NotInheritable Class DblDendroFrm
	Inherits System.Windows.Forms.Form

#Region "Local Variables"

#End Region

	Private Sub OnFormLoadEmpty()

	End Sub

	Private Sub InitializeLabelTexts()

		' Both arrays get indices 0 to 18 and slot 0 is left unset, so index 0 yields Nothing. An
		' empty string leaves that caption blank.
		_labelCount = 18
		ReDim _columnNames(_labelCount)

		_columnNames(1) = StringTable.ReadString(16507)
		_columnNames(2) = StringTable.ReadString(155440)
		_columnNames(3) = ""
		_columnNames(4) = ""
		_columnNames(5) = StringTable.ReadString(24508)
		_columnNames(6) = ""
		_columnNames(7) = ""
		_columnNames(8) = ""
		_columnNames(9) = StringTable.ReadString(26614)
		_columnNames(10) = StringTable.ReadString(40772)
		_columnNames(11) = ""
		_columnNames(12) = StringTable.ReadString(64214)
		_columnNames(13) = StringTable.ReadString(155471)
		_columnNames(14) = StringTable.ReadString(155512)
		_columnNames(15) = StringTable.ReadString(64243)
		_columnNames(16) = StringTable.ReadString(144779)
		_columnNames(17) = StringTable.ReadString(6839)
		_columnNames(18) = ""

		ReDim _legendLabelsList(_labelCount)

		_legendLabelsList(1) = StringTable.ReadString(16507)
		_legendLabelsList(2) = StringTable.ReadString(155440)
		_legendLabelsList(3) = ""
		_legendLabelsList(4) = ""
		_legendLabelsList(5) = StringTable.ReadString(155549)
		_legendLabelsList(6) = ""
		_legendLabelsList(7) = ""
		_legendLabelsList(8) = ""
		_legendLabelsList(9) = StringTable.ReadString(26614)
		_legendLabelsList(10) = StringTable.ReadString(155580)
		_legendLabelsList(11) = ""
		_legendLabelsList(12) = StringTable.ReadString(64516)
		_legendLabelsList(13) = StringTable.ReadString(155471)
		_legendLabelsList(14) = StringTable.ReadString(155512)
		_legendLabelsList(15) = StringTable.ReadString(64581)
		_legendLabelsList(16) = StringTable.ReadString(144779)
		_legendLabelsList(17) = StringTable.ReadString(6839)
		_legendLabelsList(18) = ""

		'Initialize buttons
		For Each FormControl As Control In ContentPanel.Controls
			If TypeOf FormControl Is Button Then
				' The array slot is chosen by ParseIntegerField applied to the button's name, so
				' renaming a button changes its caption. A result above 18 raises an out-of-range
				' error.
				Dim J As Integer = SeriesModule.ParseIntegerField(FormControl.Name)
				FormControl.Text = _columnNames(J)
			End If
		Next

		'Initialize Labels
		For Each FormControl As TabPage In MainTabs.TabPages
			For Each C As Control In FormControl.Controls
				If TypeOf C Is PanelLabelTop Then
					Dim J As Integer = SeriesModule.ParseIntegerField(C.Name)
					CType(C, PanelLabelTop).LabelText = _legendLabelsList(J)
				End If
			Next
		Next
	End Sub

	Private Sub WireSplitButton(ByRef pBu As SplitButton, ByRef pGradientCustomized As GradientStructure)
		' Handlers are attached only before initialization finishes, so later calls only reapply
		' the gradient and do not stack duplicate handlers.
		If _isInitialized = False Then
			AddHandler pBu.ButtonClicked, AddressOf ApplyHeatmapFillByIndex
			AddHandler pBu.CustomButtonClicked, AddressOf ApplyHeatmapFillByForm
			AddHandler pBu.GetWindowReady, AddressOf OnSplitButtonWindowReady
		End If
		PlotRenderer3.ApplyGradientToButton(1, 0, pBu, pGradientCustomized)

	End Sub
	Private Sub OnSplitButtonWindowReady(ByVal sender As Object, ByVal e As EventArgs)
		Dim pBu As SplitButton = CType(sender, SplitButton)
		PlotRenderer3.ApplyWideSplitLayout(pBu)

	End Sub

	Private Sub OnLabelTypeChanged(sender As Object, e As EventArgs) Handles Radio_GradientLegendLabelAuto.CheckedChanged, RadioButtonNc37.CheckedChanged, RadioButtonNc44.CheckedChanged
		If _isInitialized Then
			' CheckedChanged fires on both the radio being cleared and the one being set. Acting
			' only on the checked one stops the work from starting twice per click.
			If CType(sender, RadioButton).Checked Then
				Select Case CType(sender, RadioButton).Name
					Case Radio_GradientLegendLabelAuto.Name
						PanelNc38.Enabled = False
						TextBoxNc45.Enabled = False
						' The automatic option sets LabelType 0, RadioButtonNc37 sets 1 and
						' RadioButtonNc44 sets 3. Each option enables only its own input control.
						_dendroStructure.GL.LabelType = 0
					Case RadioButtonNc37.Name
						PanelNc38.Enabled = True
						TextBoxNc45.Enabled = False
						_dendroStructure.GL.LabelType = 1
					Case RadioButtonNc44.Name
						PanelNc38.Enabled = False
						TextBoxNc45.Enabled = True
						_dendroStructure.GL.LabelType = 3
				End Select
				StartBackgroundWork()
			End If
		End If

	End Sub
	Private Sub OnBackgroundWork(sender As Object, e As DoWorkEventArgs) Handles DataWorker.DoWork
		Dim DendroFirst As DblDendroStructure
		Dim Inter As DendroInStructure

		' The worker draws from clones, so UI edits to the live structures during a run do not
		' reach this drawing.
		DendroFirst = CType(CType(e.Argument(0), DblDendroStructure).Clone, DblDendroStructure)
		Inter = CType(CType(e.Argument(1), DendroInStructure).Clone, DendroInStructure)
		Call AxisScaling2.DrawHeatmap(Inter, DendroFirst, DataWorker, RowDendro, VariableDendro)

	End Sub
	Private Sub OnBackgroundWorkCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles DataWorker.RunWorkerCompleted
		' A cancelled run skips the preview and the success count, but still falls through to
		' reset _step below.
		If e.Cancelled Then
		Else
			If _isInitialized = True Then
				If Me.WindowState = FormWindowState.Minimized Then

				Else
					' No preview image is loaded while the form is minimized.
					ChartHelpers.LoadImageFile(Me.DendroInput.SPL.MetaFileName, Me.PreviewPictureBox)
				End If
			End If
			_successCount = _successCount + 1
		End If


		' Clearing _step lets StartBackgroundWork run again. Suppose two settings change quickly:
		' the first starts a run and the second only sets _labelIndex to 1, so a second run starts
		' here with the latest settings.
		_step = 0
		If _labelIndex = 1 Then
			StartBackgroundWork()
		End If
		If _isRedrawing Then
			' When redrawing, the metafile is deleted after use if IsEmptyName returns a nonzero
			' value.
			If PathHelper.IsEmptyName(DendroInput.SPL.MetaFileName) <> 0 Then
				PathHelper.DeleteMetaFile(DendroInput.SPL.MetaFileName)
			End If
		End If


	End Sub
	''' <summary>
	''' Index 0 shows pBType, hides pCType and writes 0 back to the caller's pTarget. Any other
	''' index, including -1, does the opposite and writes 1.
	''' </summary>
	Private Sub UpdateComboVisibility(ByRef sender As ComboBox, ByRef pBType As ComboBox, ByRef pCType As ComboBox, ByRef pTarget As Integer)

		Dim Opt As Integer
		Opt = sender.SelectedIndex

		If Opt = 0 Then
			pTarget = 0
			pBType.Visible = True
			pCType.Visible = False
		Else
			pTarget = 1
			pBType.Visible = False
			pCType.Visible = True
		End If

	End Sub
	''' <summary>
	''' Index 0 disables pBType and stores 0 in pTarget. Any other index enables it and stores 1.
	''' </summary>
	Private Sub UpdateComboEnabled(ByRef sender As ComboBox, ByRef pBType As ComboBox, ByRef pTarget As Integer)

		Dim Opt As Integer
		Opt = sender.SelectedIndex

		If Opt = 0 Then
			pTarget = 0
			pBType.Enabled = False
		Else
			pTarget = 1
			pBType.Enabled = True
		End If

	End Sub
	Private Sub ApplySelection(ByVal index As Integer)


		Select Case index
			Case 0
			Case 1
		End Select

		UpdateGridControlStates()
	End Sub
	Private Sub FillOrderList(ByVal index As Integer)


		SourceList.Items.Clear()
		' The list shows labels in the sequence held by Order, and each Order value indexes the
		' fixed label table. With Order = {2, 0, 1}, label 2 is listed first. The label array has
		' NumOrder + 1 slots, and all 16 fixed labels must fit in it.
		Dim NumFoundVars As Integer = _dendroStructure.NumOrder
		Dim varLabels(_dendroStructure.NumOrder) As String
		varLabels(0) = StringTable.ReadString(16507)
		varLabels(1) = StringTable.ReadString(8223)
		varLabels(2) = StringTable.ReadString(155637)
		varLabels(3) = StringTable.ReadString(155688)
		varLabels(4) = StringTable.ReadString(155749)
		varLabels(5) = StringTable.ReadString(155778)
		varLabels(6) = StringTable.ReadString(155811)
		varLabels(7) = StringTable.ReadString(155842)
		varLabels(8) = StringTable.ReadString(155881)
		varLabels(9) = StringTable.ReadString(155924)
		varLabels(10) = StringTable.ReadString(155965)
		varLabels(11) = StringTable.ReadString(24508)
		varLabels(12) = StringTable.ReadString(156014)
		varLabels(13) = StringTable.ReadString(156014)
		varLabels(14) = StringTable.ReadString(156014)
		varLabels(15) = StringTable.ReadString(156014)
		Dim I As Integer
		For I = 0 To NumFoundVars
			SourceList.Items.Add(varLabels(_dendroStructure.Order(I)))
		Next
		' The item at the given position is reselected after the refill.
		SourceList.SelectedIndex = index
	End Sub
	Private Sub FillLegendEntryList(ByVal index As Integer)


		ItemList.Items.Clear()
		Dim varLabels(_dendroStructure.Legend.NumEntryOrder) As String
		varLabels(0) = StringTable.ReadString(153911)
		varLabels(1) = StringTable.ReadString(26792)
		varLabels(2) = StringTable.ReadString(26815)
		Dim I As Integer
		' The same scheme as FillOrderList, with EntryOrder values indexing three fixed label
		' texts.
		For I = 0 To _dendroStructure.Legend.NumEntryOrder
			ItemList.Items.Add(varLabels(_dendroStructure.Legend.EntryOrder(I)))
		Next
		ItemList.SelectedIndex = index
	End Sub
	Private Sub ResetLayoutEmpty()

	End Sub
	Private Sub ClearPendingStateEmpty()

	End Sub
	Private Sub DisableSelectionButton()
		Panel3.Enabled = False
	End Sub
	Private Sub ApplyExtraSymbolLegend()
		' Adding 1 turns "no selection" (-1) into 0, which skips the _rowClusterIds lookup.
		Dim MyInput As Integer = CheckedListBox19.SelectedIndex + 1
		If MyInput > 0 Then MyInput = _rowClusterIds(MyInput)
		Panel112.Enabled = False
		_dendroStructure.Legend.NumSLab = _dendroStructure.ExtraSymbols.NumRefs
		' The symbol label array is resized to the extra symbol count, and existing labels are
		' kept.
		ReDim Preserve _dendroStructure.Legend.SymbolLabels(_dendroStructure.ExtraSymbols.NumRefs)
		FillSymbolRefList(MyInput)
	End Sub
	Private Sub StartBackgroundWork()
		If _isInitialized Then
			' A new run starts only when no run is in progress and _lineIndex is 0. Otherwise the
			' request is recorded in _labelIndex and replayed on completion.
			If _step = 0 And _lineIndex = 0 Then
				_step = 1
				' Plot data is rebuilt only for GraphicsInitType 1 while the dirty flag is set.
				' The flag is then cleared, so unchanged data is not rebuilt on every run.
				If DendroInput.SPL.GraphicsInitType = 1 AndAlso _exDirty = 1 Then
					BuildPlotData()
					_exDirty = 0
				End If
				_labelIndex = 0
				' The live structures are passed, and OnBackgroundWork clones them on the worker
				' thread.
				DataWorker.RunWorkerAsync(New Object() {_dendroStructure, DendroInput})
			Else
				_labelIndex = 1
			End If
		End If
	End Sub
	Private Sub RebuildLegendLabels()


		Dim NumPairs As Integer = _dendroStructure.Legend.NumVLab
		Dim HelpSLab(NumPairs) As LegendGroupType
		Dim I As Integer

		' The old labels are snapshotted before the array is resized, because ReDim without
		' Preserve discards them.
		For I = 0 To _dendroStructure.Legend.NumVLab
			HelpSLab(I) = CType(_dendroStructure.Legend.ValueLabels2(I).Clone, LegendGroupType)
		Next


		_dendroStructure.Legend.NumVLab = _dendroStructure.NumLines + _dendroStructure.NumExtraLines
		ReDim _dendroStructure.Legend.ValueLabels2(_dendroStructure.Legend.NumVLab)

		' Regular-line entries are kept by position, which requires the old list to hold at least
		' NumLines + 1 entries.
		For I = 0 To _dendroStructure.NumLines
			_dendroStructure.Legend.ValueLabels2(I) = CType(HelpSLab(I).Clone, LegendGroupType)
		Next
		Dim J As Integer
		Dim Pos As Integer
		Dim JPos As Integer
		Dim LineLabel As String
		JPos = _dendroStructure.NumLines
		For J = 1 To _dendroStructure.NumExtraLines
			LineLabel = _dendroStructure.ExtraLines(J).Label
			Pos = 0
			' Extra-line entries are matched by RefLineLabel, not by position. If labels are
			' duplicated, the last match wins because the loop does not exit early. Example: with
			' NumLines = 2, old extras "A" and "B", and new extras "B" and "C", slot 3 copies the
			' old "B" and slot 4 gets a default for "C".
			For I = _dendroStructure.NumLines + 1 To NumPairs
				If LineLabel = HelpSLab(I).RefLineLabel Then
					Pos = I
				End If

			Next
			JPos = JPos + 1
			If Pos > 0 Then
				_dendroStructure.Legend.ValueLabels2(JPos) = CType(HelpSLab(Pos).Clone, LegendGroupType)

			Else
				' An unmatched extra line gets a hidden default entry with length 20 and width 1,
				' tagged with its line label so that later rebuilds can match it.
				With _dendroStructure.Legend.ValueLabels2(JPos)
					.TxT.SetText(1, LineLabel)
					.TxT.ApplyLayoutPreset(1)
					.Title.SetText(1, StringTable.ReadString(50523))
					.Title.ApplyLayoutPreset(1)
					.CustomFont = 0
					.CustomFont = 0
					.CustomLabel = 0
					.CustomLayout = 0
					.Length = 20
					.Show = 0
					.Width = 1
					.RefLineLabel = LineLabel
				End With
			End If
		Next

		FillLegendLabels(_dendroStructure.Legend.NumVLab - 1)

	End Sub
	Private Sub OnCleanupEmpty()

	End Sub
	Private Sub ArrangeControls()

		For Each TC As TabPage In MainTabs.TabPages
			' The controls are copied into an ArrayList first, because adding a control to
			' SecondaryBorder removes it from TC.Controls and would break enumeration of the live
			' collection.
			For Each C As Control In New System.Collections.ArrayList(TC.Controls)
				Me.SecondaryBorder.Controls.Add(C)
			Next
		Next


		For Each C As Control In ContentPanel.Controls
			If TypeOf C Is ButtonOrange Then
				' _lastSelectedTab is incremented once per orange button, starting from its
				' current value.
				_lastSelectedTab += 1
				AddHandler C.MouseDown, AddressOf OnButtonMouseDown
			End If
		Next

		' A simulated left-button press on ButtonOrange5 selects the initial page through the same
		' handler the buttons use.
		OnButtonMouseDown(ButtonOrange5, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
	End Sub
End Class
End Namespace
