' Fills the legend editing lists of the scatter plot form and keeps them in step with the plot
' model. PopulateLegendItems lists only the fit and overlay components that are active, and
' _groupIndexes maps each 1-based list row to a fixed legend slot from 1 to 17.
' RebuildVerticalLabels resizes the value-label array when reference lines change and keeps the
' settings of extra lines whose labels still match. StartBackgroundRedraw hands _scatterPlot and
' PlotInput to BackgroundWorker1. LoadTexts must run before InitializeControls2, because
' InitializeControls2 moves the PanelLabelTop controls off the tab pages that LoadTexts searches.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
	Inherits System.Windows.Forms.Form


	Private Sub PopulateLegendItems()

		Dim MatchIndex As Integer

		' Read before Items.Clear resets the selection; _groupIndexes rows are 1-based while list
		' indexes are 0-based, so with no selection (-1) this reads _groupIndexes(0).
		MatchIndex = _groupIndexes(VariableListBox.SelectedIndex + 1)
		VariableListBox.Items.Clear()
		Dim tModeI As Integer
		Dim temp As Boolean
		' tModeI counts the rows added so far, and each active component below writes its slot
		' into the next row. For example, if only ResidLine and Poly are active,
		' _groupIndexes(1)=2 and _groupIndexes(2)=5.
		tModeI = 0
		GetPanel50().Enabled = False
		SubtitlePanel.Enabled = False


		'if reg line is active
		If _scatterPlot.RegLine.Active <> 0 Then
			' Each block follows the same pattern: the slot number also indexes Legend.TextLabels,
			' and the row's check box is ticked when that label's Show is nonzero.
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 1
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(63637), temp)
		End If

		'if resid line is active
		If _scatterPlot.ResidLine.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 2
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(14010), temp)
		End If

		'if conf lim ind is active
		If _scatterPlot.CLInd.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 3
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(63670), temp)
		End If

		'if conf lim mean is active
		If _scatterPlot.CLMean.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 4
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(63703), temp)
		End If

		'if poly is active
		If _scatterPlot.Poly.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 5
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(12794), temp)
		End If

		'if Loess is active
		If _scatterPlot.Loess.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 6
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(31916), temp)
		End If

		'if Median Smooth is active
		If _scatterPlot.MedSmooth.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 7
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(31941), temp)
		End If


		'if spline is active
		If _scatterPlot.Spline.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 8
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(31968), temp)
		End If

		'if connect line is active
		If _scatterPlot.ConnLine.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 9
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(31995), temp)
		End If

		'if mean line vert is active
		If _scatterPlot.MeanLineVert.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 10
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(63738), temp)
		End If

		'if mean line hort is active
		If _scatterPlot.MeanLineHort.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 11
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(63751), temp)
		End If

		'if lin reg x on y is active
		If _scatterPlot.LinRegXY.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 12
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(63764), temp)
		End If


		'if orth reg is active
		If _scatterPlot.OrthReg.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 13
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(63797), temp)
		End If

		'if conf band is active
		If _scatterPlot.ConBand.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 14
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(13947), temp)
		End If

		'if prob ell is active
		If _scatterPlot.ProbEllipse.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 15
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(63830), temp)
		End If

		'if robust regr meds is active
		If _scatterPlot.RobRegM.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 16
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(63861), temp)
		End If

		'if robust reg quart is active
		If _scatterPlot.RobRegQ.Active <> 0 Then
			tModeI = tModeI + 1
			_groupIndexes(tModeI) = 17
			If _scatterPlot.Legend.TextLabels(_groupIndexes(tModeI)).Show = 0 Then
				temp = False
			Else
				temp = True
			End If
			VariableListBox.Items.Add(StringTable.ReadString(63902), temp)
		End If

		' When no component is active the list stays empty, no row is selected and no redraw
		' starts.
		If tModeI > 0 Then
			Dim k As Integer
			k = 0
			Dim i As Integer
			' Restores the previous selection by slot rather than by row. If slot 5 was selected
			' and now sits in row 2, SelectedIndex becomes 1; k=1 records the match.
			For i = 1 To tModeI
				If _groupIndexes(i) = MatchIndex Then
					VariableListBox.SelectedIndex = i - 1
					k = 1
					Exit For
				End If
			Next i
			If k = 0 Then
				' Falls back to the first row, and any exception from setting the selection is
				' swallowed.
				Try
					VariableListBox.SelectedIndex = 0
				Catch ex As Exception

				End Try

			End If

			Me.StartBackgroundRedraw()
		End If
	End Sub

	Private Sub DisableSelectorPanel()
		GetPanelNC20().Enabled = False

	End Sub
	Private Sub ExpandLegendGroups()
		Dim k As Integer
		' Converts the 1-based row of XVariableListBox to a symbol-label slot through
		' _sLabIndexes; k stays 0 when nothing is selected.
		k = XVariableListBox.SelectedIndex + 1
		If k > 0 Then k = _sLabIndexes(k)
		GetPanelNC70().Enabled = False
		' NumSLab is set to the reference count so that it equals the upper bound of SymbolLabels
		' after the ReDim below.
		_scatterPlot.Legend.NumSLab = _scatterPlot.ExtraSymbols.NumRefs

		' Preserve keeps the existing symbol labels when the array grows and drops those beyond
		' NumRefs when it shrinks.
		ReDim Preserve _scatterPlot.Legend.SymbolLabels(_scatterPlot.ExtraSymbols.NumRefs)
		PopulateRefLineList(k)
	End Sub

	Private Sub StartBackgroundRedraw()
		' Calls made before the form finishes initializing do nothing.
		If Not _isInitialized Then Exit Sub
		' A new run starts only when _intFieldZ and _intFieldY are both 0. _intFieldZ is set to 1
		' before the start, so a repeat call falls into the Else branch and only sets _intFieldAa
		' to 1.
		If _intFieldZ = 0 And _intFieldY = 0 Then
			_intFieldZ = 1
			If PlotInput.ScatterParms.GraphicsInitType = 1 Then
				' Plot data is rebuilt from the Ex group only after a change is flagged, and the
				' flag is cleared so this happens once per change.
				If _exGroupChanged = 1 Then
					PlotFormFactory.InitScatterPlotData(_scatterPlot.Ex, PlotInput)
					_exGroupChanged = 0
				End If
			End If
			_intFieldAa = 0
			' The worker receives both objects in a single Object array argument.
			BackgroundWorker1.RunWorkerAsync(New Object() {_scatterPlot, PlotInput})
		Else
			_intFieldAa = 1
		End If
	End Sub

	Private Sub RebuildVerticalLabels()

		Dim LabNum As Integer
		Dim NumVLabels As Integer
		NumVLabels = _scatterPlot.Legend.NumVLab
		' The snapshot holds clones, because the ReDim below has no Preserve and discards the old
		' array.
		Dim RefLines(NumVLabels) As LegendStructures.LegendGroupType
		Dim i As Integer
		For i = 0 To _scatterPlot.Legend.NumVLab

			RefLines(i) = _scatterPlot.Legend.ValueLabels2(i).Clone

		Next i

		'This section reads in extra lines and keeps the settings of lines that already exist
		_scatterPlot.Legend.NumVLab = _scatterPlot.NumLines + _scatterPlot.NumExtraLines
		' Entries 0 to NumLines are copied from the snapshot, so the old array must already hold
		' at least NumLines+1 entries.
		ReDim _scatterPlot.Legend.ValueLabels2(_scatterPlot.Legend.NumVLab)
		Dim j As Integer
		For j = 0 To _scatterPlot.NumLines
			_scatterPlot.Legend.ValueLabels2(j) = RefLines(j).Clone
		Next j

		Dim k, n, r As Integer
		Dim RLab As String
		LabNum = _scatterPlot.NumLines
		' Each extra line is matched by label against the old extra entries only, which are those
		' after NumLines. The loop does not stop at a match, so the last matching entry wins. For
		' example, with NumLines 2, the first extra line lands at index 3, copied from old index 4
		' if its label matched there.
		For n = 1 To _scatterPlot.NumExtraLines
			RLab = _scatterPlot.ExtraLines(n).Label
			k = 0
			For r = _scatterPlot.NumLines + 1 To NumVLabels
				If RLab = RefLines(r).RefLineLabel Then k = r
			Next r
			LabNum = LabNum + 1
			If k > 0 Then
				_scatterPlot.Legend.ValueLabels2(LabNum) = RefLines(k).Clone
			Else
				' An unmatched line gets a new hidden entry (Show 0) with length 20, width 1, no
				' custom font, label or layout, and its own label as text.
				With _scatterPlot.Legend.ValueLabels2(LabNum)
					.TxT.SetText(1, RLab)
					.TxT.ApplyLayoutPreset(1)
					.Title.SetText(1, StringTable.ReadString(50523))
					.Title.ApplyLayoutPreset(1)
					.CustomFont = 0
					.CustomLabel = 0
					.CustomLayout = 0
					.Length = 20
					.Show = 0
					.Width = 1
					.RefLineLabel = RLab
				End With
			End If

		Next n


		PopulateVerticalLegendList(_scatterPlot.Legend.NumVLab - 1)
	End Sub

	Private Sub InitializeControls2()

		Dim tpg As TabPage
		Dim ctl As Control
		Dim ctl2 As Control

		For Each tpg In MainTabs.TabPages
			' The controls are copied into an ArrayList first, because adding a control to another
			' parent removes it from tpg.Controls, and that would change the collection during the
			' loop.
			For Each ctl In New System.Collections.ArrayList(tpg.Controls)
				GetBorderPanel2().Controls.Add(ctl)
			Next
		Next

		For Each ctl2 In GetContentPanel1().Controls
			If TypeOf ctl2 Is ButtonOrange Then
				' _intFieldA counts the orange buttons, and each one gets SelectButtonOnClick on
				' MouseDown.
				_intFieldA = _intFieldA + 1
				AddHandler ctl2.MouseDown, AddressOf SelectButtonOnClick
			End If
		Next

		' A synthetic left click on OrangeButton5 selects the starting page through the same
		' handler the buttons use.
		Me.SelectButtonOnClick(OrangeButton5, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))

	End Sub

	Private Sub LoadTexts()
		' Both text arrays use indexes 1 to 16, and index 0 is left empty. Entries 6 and 14 read
		' the same string ID.
		_intFieldB = 16
		ReDim _buttonTexts(_intFieldB)
		_buttonTexts(1) = StringTable.ReadString(16507)
		_buttonTexts(2) = StringTable.ReadString(40126)
		_buttonTexts(3) = StringTable.ReadString(6839)
		_buttonTexts(4) = StringTable.ReadString(64107)
		_buttonTexts(5) = StringTable.ReadString(24508)
		_buttonTexts(6) = StringTable.ReadString(82606)
		_buttonTexts(7) = StringTable.ReadString(64153)
		_buttonTexts(8) = StringTable.ReadString(64166)
		_buttonTexts(9) = StringTable.ReadString(63376)
		_buttonTexts(10) = StringTable.ReadString(40772)
		_buttonTexts(11) = StringTable.ReadString(64195)
		_buttonTexts(12) = StringTable.ReadString(64214)
		_buttonTexts(13) = StringTable.ReadString(39563)
		_buttonTexts(14) = StringTable.ReadString(82606)
		_buttonTexts(15) = StringTable.ReadString(64243)
		_buttonTexts(16) = StringTable.ReadString(64268)
		ReDim _labelTexts(_intFieldB)
		_labelTexts(1) = StringTable.ReadString(16507)
		_labelTexts(2) = StringTable.ReadString(40126)
		_labelTexts(3) = StringTable.ReadString(6839)
		_labelTexts(4) = StringTable.ReadString(64107)
		_labelTexts(5) = StringTable.ReadString(24508)
		_labelTexts(6) = StringTable.ReadString(82606)
		_labelTexts(7) = StringTable.ReadString(64310)
		_labelTexts(8) = StringTable.ReadString(64373)
		_labelTexts(9) = StringTable.ReadString(63376)
		_labelTexts(10) = StringTable.ReadString(64402)
		_labelTexts(11) = StringTable.ReadString(64471)
		_labelTexts(12) = StringTable.ReadString(64516)
		_labelTexts(13) = StringTable.ReadString(39563)
		_labelTexts(14) = StringTable.ReadString(82606)
		_labelTexts(15) = StringTable.ReadString(64581)
		_labelTexts(16) = StringTable.ReadString(64268)
		' Plot subtype 22 replaces the sixth button text and the sixth label text.
		If PlotInput.ScatterParms.PlotSubType = 22 Then
			_buttonTexts(6) = StringTable.ReadString(358071)
			_labelTexts(6) = StringTable.ReadString(358086)
		End If

		Dim ctl As Control
		Dim btnIndex As Integer
		Dim tpg As TabPage
		Dim ctl2 As Control
		Dim labIndex As Integer

		For Each ctl In GetContentPanel1().Controls
			If TypeOf ctl Is Button Then
				' The array entry is picked by the number that SeriesModule.ParseIntegerField
				' takes from the control's name, so each button's number must lie within 0 to 16.
				btnIndex = SeriesModule.ParseIntegerField(ctl.Name)
				ctl.Text = _buttonTexts(btnIndex)
			End If
		Next

		For Each tpg In MainTabs.TabPages
			For Each ctl2 In tpg.Controls
				If TypeOf ctl2 Is PanelLabelTop Then
					' Only controls still on the tab pages are found here, so this loop relies on
					' running before InitializeControls2 moves them.
					labIndex = SeriesModule.ParseIntegerField(ctl2.Name)
					CType(ctl2, PanelLabelTop).LabelText = _labelTexts(labIndex)
				End If
			Next
		Next
	End Sub

End Class
End Namespace
