' Rebuilds the legend-related lists on this plot form from the plot's current state and starts a
' background redraw. PopulateLineList scans the plot's optional line overlays and stores each
' active one's fixed type code in _intArrayA, so a list position maps back to a slot in
' Legend.TextLabels. It then refills the first checked list box, restores the earlier selection
' and calls StartBackgroundRender. SyncLegendLabels and SyncLegendSymbols resize the legend's
' value and symbol label arrays to the current line and symbol counts before refilling their
' lists. StartBackgroundRender sets _settingD to 1 before starting the worker; while _settingD or
' _loadingFlag is nonzero, a new request only sets _settingE.
Imports Reporting
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
	Inherits Form

	'  ------------------------------------------------------------------------ 
	'          CLASS-WIDE DECLARATIONS FOR THIS PROCEDURE
	'  ------------------------------------------------------------------------ 

	'  ------------------------------------------------------------------------ 

	'     SUBROUTINE FOR THE BA-PLOT PROCEDURES
	'     INITIAL TABPAGE COMBINED

	'  ------------------------------------------------------------------------ 

	'     SUBROUTINE FOR THE BA-PLOT PROCEDURES
	'     INITIAL TABPAGE COMBINED

	Private Sub PopulateLineList()
		Dim GP As Integer
		Dim AL As Boolean
		Dim NumL, NumPL As Integer

		' Reads the type code of the selected item before the list is cleared so it can be
		' selected again afterwards. With no selection, SelectedIndex is -1, so this reads
		' _intArrayA(0).
		NumPL = _intArrayA(GetCheckedListBox1().SelectedIndex + 1)

		GetCheckedListBox1().Items.Clear()

		' NumL counts the active lines and is also the 1-based slot in _intArrayA for the next
		' one.
		NumL = 0

		   'FIRST
		Panel16.Enabled = False

		GetPanel72().Enabled = False

		' Every block below follows one pattern. If the overlay's Active is nonzero, its fixed
		' code goes into the next _intArrayA slot, and that code indexes Legend.TextLabels to set
		' the check state (Show 0 is unchecked, any other value is checked). For example, if only
		' ResidLine and Poly are active, _intArrayA(1)=2, _intArrayA(2)=5 and the list holds two
		' items.
		If _plot.RegLine.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 1
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(63637), AL)
		End If

		   'SECOND
		If _plot.ResidLine.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 2
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(14010), AL)
		End If

		   'THIRD
		If _plot.CLInd.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 3
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(63670), AL)
		End If

		   'FOURTH
		If _plot.CLMean.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 4
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(63703), AL)
		End If

		   'FIFTH
		If _plot.Poly.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 5
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(12794), AL)
		End If

		   'SIXTH
		If _plot.Loess.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 6
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(31916), AL)
		End If

		   'SEVENTH
		If _plot.MedSmooth.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 7
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(31941), AL)
		End If

		   'EIGHTH
		If _plot.Spline.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 8
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(31968), AL)
		End If

		   'NINETH
		If _plot.ConnLine.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 9
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(31995), AL)
		End If

		   'TENTH
		If _plot.MeanLineVert.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 10
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(63738), AL)
		End If

		   'ELEVENTH
		If _plot.MeanLineHort.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 11
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(63751), AL)
		End If

		   'TWELFTH
		If _plot.LinRegXY.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 12
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(63764), AL)
		End If

		   'THIRTEENTH
		If _plot.OrthReg.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 13
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(63797), AL)
		End If

		   'FOURTEENTH
		If _plot.ConBand.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 14
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(13947), AL)
		End If

		   'FIFTEENTH
		If _plot.ProbEllipse.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 15
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(63830), AL)
		End If

		' Codes 16 to 23 continue the sequence. The order of these blocks fixes the list order,
		' while each code stays tied to its TextLabels slot.
		If _plot.RobRegM.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 16
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(63861), AL)
		End If

		If _plot.RobRegQ.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 17
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(63902), AL)
		End If

		If _plot.DiffLine.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 18
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(63947), AL)
		End If

		If _plot.LowerLine.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 19
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(63976), AL)
		End If

		If _plot.UpperLine.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 20
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(63997), AL)
		End If

		If _plot.DiffCILine.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 21
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(64018), AL)
		End If

		If _plot.LowerCILine.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 22
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(64053), AL)
		End If

		If _plot.UpperCILine.Active <> 0 Then
			NumL = NumL + 1
			_intArrayA(NumL) = 23
			If _plot.Legend.TextLabels(_intArrayA(NumL)).Show = 0 Then
				AL = False
			Else
				AL = True
			End If
			GP = GetCheckedListBox1().Items.Add(StringTable.ReadString(64080), AL)
		End If

		' With no active lines the list stays empty, nothing is selected and no render starts.
		If NumL > 0 Then
			Dim I As Integer
			Dim L As Integer

			I = 0
			' List positions are 0-based and _intArrayA is 1-based, hence L - 1. For example, with
			' NumPL = 5 and _intArrayA(1..2) = {2, 5}, the match is L = 2 and item 1 is selected.
			For L = 1 To NumL
				If _intArrayA(L) = NumPL Then
					GetCheckedListBox1().SelectedIndex = L - 1
					I = 1
					Exit For
				End If
			Next

			' If the earlier line is no longer active, the first item is selected instead. Any
			' exception from setting the index is ignored.
			If I = 0 Then
				Try
					GetCheckedListBox1().SelectedIndex = 0
				Catch
				End Try
			End If

			StartBackgroundRender()

		End If

	End Sub

	Private Sub SyncLegendSymbols()

		Dim I As Integer

		' SelectedIndex -1 (no selection) gives 0, which skips the _intArrayB lookup and passes 0
		' to FillRefList.
		I = GetCheckedListBox2().SelectedIndex + 1
		If I > 0 Then
			' Converts the 1-based list position into the stored reference number.
			I = _intArrayB(I)
		End If

		GetPanel114().Enabled = False

		' The symbol label count follows the reference count. ReDim Preserve keeps existing
		' entries up to the new upper bound NumRefs.
		_plot.Legend.NumSLab = _plot.ExtraSymbols.NumRefs
		ReDim Preserve _plot.Legend.SymbolLabels(_plot.ExtraSymbols.NumRefs)

		FillRefList(I)

	End Sub

	'  ------------------------------------------------------------------------ 
	'     SUBROUTINE FOR THE BA-PLOT PROCEDURES
	'     INITIAL TABPAGE SUBROUTINE
	'  ------------------------------------------------------------------------ 

	'     SUBROUTINE FOR THE BA-PLOT PROCEDURES
	'     INITIAL TABPAGE SUBROUTINE

	Private Sub StartBackgroundRender()

		' Render requests are ignored until the form has finished initializing.
		If _initialized = False Then Exit Sub

		' Starts a render only when none is flagged as running and no load is in progress.
		If _settingD = 0 And _loadingFlag = 0 Then

			_settingD = 1

			' Plot input is rebuilt only for this init type and style. Resetting _plotStyleIndex
			' to 0 means it is not rebuilt again until the index is set back to 1.
			If _plotInType.SpInParms.GraphicsInitType = 1 AndAlso _plotStyleIndex = 1 Then
				PlotPresets.BuildPlotInput(_plot.Ex, _plotInType)

				_plotStyleIndex = 0

			End If

			' Clears the pending flag because this render picks up the current state.
			_settingE = 0

			' The plot and its input type go to the worker together as one object array.
			BackgroundWorker94.RunWorkerAsync(New Object() {_plot, _plotInType})

		Else

			' A request made while busy or loading is only recorded in _settingE.
			_settingE = 1

		End If

	End Sub

	Private Sub SyncLegendLabels()
		Dim I, J, L As Integer
		Dim Lab1 As String
		Dim L1 As Integer
		Dim NumOld As Integer

		' NumOld is the old upper bound. Temp below gets the same bound, so every old entry is
		' cloned.
		NumOld = _plot.Legend.NumVLab

		Dim Temp(NumOld) As LegendStructures.LegendGroupType

		For I = 0 To _plot.Legend.NumVLab
			Temp(I) = _plot.Legend.ValueLabels2(I).Clone
		Next

		' The new upper bound is one slot per plot line and per extra line.
		_plot.Legend.NumVLab = _plot.NumLines + _plot.NumExtraLines

		' ReDim without Preserve discards the old entries, which is why they were cloned into Temp
		' first.
		ReDim _plot.Legend.ValueLabels2(_plot.Legend.NumVLab)

		' Entries for the regular lines are copied by position, so NumOld must be at least
		' NumLines.
		For J = 0 To _plot.NumLines
			_plot.Legend.ValueLabels2(J) = Temp(J).Clone
		Next

		' Extra-line entries go after the regular ones and are matched by label rather than by
		' position. For example, with NumLines = 3, old labels "A" at 4 and "B" at 5, and new
		' extras "B" and "C", slot 4 takes the clone of old slot 5 and slot 5 gets a new default
		' entry for "C".
		L = _plot.NumLines
		'DONT DO FIRST
		For J = 1 To _plot.NumExtraLines
			'CHECK IF IT EXISTS
			Lab1 = _plot.ExtraLines(J).Label
			' 0 works as "not found" because the search starts at NumLines + 1. If labels repeat,
			' the last match wins.
			L1 = 0
			For I = _plot.NumLines + 1 To NumOld
				If Lab1 = Temp(I).RefLineLabel Then
					L1 = I
				End If
			Next

			L = L + 1
			' A matched entry keeps its earlier settings; an unmatched label gets a hidden entry
			' with default text, size and no custom flags.
			If L1 > 0 Then
				_plot.Legend.ValueLabels2(L) = Temp(L1).Clone
			Else
				With _plot.Legend.ValueLabels2(L)

					.TxT.SetText(1, Lab1)
					.TxT.ApplyLayoutPreset(1)
					.Title.SetText(1, StringTable.ReadString(50523))
					.Title.ApplyLayoutPreset(1)

					.CustomFont = 0
					.CustomLabel = 0
					.CustomLayout = 0

					.Length = 20
					.Show = 0
					.Width = 1
					' RefLineLabel stores the label that the next sync matches against.
					.RefLineLabel = Lab1
				End With
			End If
		Next
		' FIGURE OUT LABEL LOCATIONS

		FillVLabelList(_plot.Legend.NumVLab - 1)

	End Sub

	Private Sub DisableAxisControl()

		GetPanel32().Enabled = False

	End Sub

	Private Sub MoveTabControlsToPanel()
		Dim TPs As System.Windows.Forms.TabPage
		Dim CTA, CT As System.Windows.Forms.Control

		For Each TPs In MainTabControl.TabPages
			' Controls are copied into an ArrayList first, because adding a control to
			' FooterBorderPanel removes it from the tab page's collection during the loop.
			For Each CTA In New System.Collections.ArrayList(TPs.Controls)
				FooterBorderPanel.Controls.Add(CTA)
			Next
		Next

		' COLLECT ALL THE MOUSE DOWN EVENTS FOR DOWN UP PAGE COUNTER
		For Each CT In GetTitlePanel().Controls
			' _selectedTabIndex is raised by one for each ButtonOrange, counting from its current
			' value.
			If TypeOf CT Is ButtonOrange Then
				_selectedTabIndex = _selectedTabIndex + 1
				AddHandler CT.MouseDown, AddressOf SelectButton
			End If
		Next

		' A simulated left click on ResetButton runs SelectButton once to set the initial button
		' state.
		SelectButton(ResetButton, (New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))

	End Sub

End Class
End Namespace
