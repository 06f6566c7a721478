' Refreshes the contour-plot options form from the ContourPlot model. It enables or disables the
' tick buttons from each axis's tick, grid and reference settings, and refills checked lists of
' lines, legend labels, comments, groups, symbol groups and reference values. The model's
' collections are walked from 1, but list rows are numbered from 0. The Bind helpers attach event
' handlers only while _initialized is False, so the first pass wires them and later passes only
' push values into controls. _vLabOrder and _sLabOrder record which model entry each list row
' stands for when inactive entries are skipped.
Option Strict Off
Option Explicit On

Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Four flags start at 0 and become 1 if any contributing feature of their axis pair (0/1 or
	''' 2/3) is active. For example, if axis 0 has its major grid on but Axis(1).Scale is 2,
	''' _majorTicksAxis01 ends at 0 and GetButton2 is disabled.
	''' </summary>
	Private Sub UpdateControlStates()

		' The fields outlive each call, so without this reset a feature switched off since the
		' last call would leave its button enabled.
		_majorTicksAxis23 = 0
		_minorTicksAxis23 = 0
		_majorTicksAxis01 = 0
		_minorTicksAxis01 = 0

		If ContourPlot.Axis(2).TickMinor.Active Then _minorTicksAxis23 = 1
		If ContourPlot.Axis(3).TickMinor.Active Then _minorTicksAxis23 = 1
		If ContourPlot.Axis(2).GridMinor.Active Then _minorTicksAxis23 = 1
		If ContourPlot.Axis(3).GridMinor.Active Then _minorTicksAxis23 = 1

		If ContourPlot.Axis(0).TickMinor.Active Then _minorTicksAxis01 = 1
		If ContourPlot.Axis(1).TickMinor.Active Then _minorTicksAxis01 = 1
		If ContourPlot.Axis(0).GridMinor.Active Then _minorTicksAxis01 = 1
		If ContourPlot.Axis(1).GridMinor.Active Then _minorTicksAxis01 = 1

		' The major flags also count the Ref setting, while the minor flags count only ticks and
		' grids.
		If ContourPlot.Axis(2).TickMajor.Active Then _majorTicksAxis23 = 1
		If ContourPlot.Axis(2).GridMajor.Active Then _majorTicksAxis23 = 1
		If ContourPlot.Axis(2).Ref.Active Then _majorTicksAxis23 = 1

		If ContourPlot.Axis(3).TickMajor.Active Then _majorTicksAxis23 = 1
		If ContourPlot.Axis(3).GridMajor.Active Then _majorTicksAxis23 = 1
		If ContourPlot.Axis(3).Ref.Active Then _majorTicksAxis23 = 1

		If ContourPlot.Axis(0).TickMajor.Active Then _majorTicksAxis01 = 1
		If ContourPlot.Axis(0).GridMajor.Active Then _majorTicksAxis01 = 1
		If ContourPlot.Axis(0).Ref.Active Then _majorTicksAxis01 = 1

		If ContourPlot.Axis(1).TickMajor.Active Then _majorTicksAxis01 = 1
		If ContourPlot.Axis(1).GridMajor.Active Then _majorTicksAxis01 = 1
		If ContourPlot.Axis(1).Ref.Active = 1 Then _majorTicksAxis01 = 1

		' This runs after all flags are gathered so that a Scale of 2 overrides them; Scale 1 or
		' any other value keeps them as set.
		Select Case ContourPlot.Axis(1).Scale
			Case 1
				' Do Nothing
			Case 2
				_majorTicksAxis01 = 0
				_minorTicksAxis01 = 0
		End Select

		Select Case ContourPlot.Axis(2).Scale
			Case 1
				' Do Nothing
			Case 2
				_majorTicksAxis23 = 0
				_minorTicksAxis23 = 0
		End Select

		' Each button is enabled exactly when its flag is nonzero.
		If _majorTicksAxis23 = 0 Then
			GetButton1().Enabled = False
		Else
			GetButton1().Enabled = True
		End If

		If _majorTicksAxis01 = 0 Then
			GetButton2().Enabled = False
		Else
			GetButton2().Enabled = True
		End If

		If _minorTicksAxis23 = 0 Then
			GetButton52().Enabled = False
		Else
			GetButton52().Enabled = True
		End If

		If _minorTicksAxis01 = 0 Then
			GetButtonA().Enabled = False
		Else
			GetButtonA().Enabled = True
		End If

	End Sub
	''' <summary>
	''' Adds one row per line from 1 to NumLines, checked when Active is nonzero. SelectedLine is
	''' used directly as the 0-based row index, and -1 leaves no row selected.
	''' </summary>
	Private Sub PopulateLineList(ByVal SelectedLine As Integer)

		Dim J As Integer
		Dim Check As Boolean

		CheckedList04().Items.Clear()

		For J = 1 To ContourPlot.NumLines

			If ContourPlot.Line(J).Active = 0 Then
				Check = False
			Else
				Check = True
			End If

			CheckedList04().Items.Add(StringTable.ReadString(62018) & J.ToString, Check)

		Next J
		' The flag is True only while the selection is changed in code, and it is reset right
		' after.
		_boolSetting5 = True
		CheckedList04().SelectedIndex = SelectedLine
		_boolSetting5 = False
	End Sub
	Private Sub PopulateLegendLabelList(ByVal SelectedLabel As Integer)

		Dim I As Integer
		Dim J As Integer
		Dim Check As Boolean

		CheckedList02().Items.Clear()
		Dim TempVariable As Integer = 0

		' The array gets NumVLab + 1 slots, enough for the case where every label is listed. Slot
		' 0 is not written here.
		ReDim Preserve _vLabOrder(ContourPlot.Legend.NumVLab)

		For I = 1 To ContourPlot.NumLines
			If ContourPlot.Line(I).Active = 1 Then
				TempVariable = TempVariable + 1
				_vLabOrder(TempVariable) = I ' Had to do this for when the user changes a trace in the ContourPlot to hidden while its second Axis Legend is showing.
				If ContourPlot.Legend.ValueLabels2(I).Show = 0 Then
					Check = False
				Else
					Check = True
				End If
				J = CheckedList02().Items.Add(StringTable.ReadString(62018) & I.ToString, Check) ' Add only Those Lines that are active.
			End If
		Next

		' When NumVLab is not above NumLines, this loop does not run.
		For I = ContourPlot.NumLines + 1 To ContourPlot.Legend.NumVLab
			TempVariable = TempVariable + 1
			_vLabOrder(TempVariable) = I ' Had to do this for when the user changes a trace in the ContourPlot to hidden while its second Axis Legend is showing.

			If ContourPlot.Legend.ValueLabels2(I).Show = 0 Then
				Check = False
			Else
				Check = True
			End If
			J = CheckedList02().Items.Add(ContourPlot.Legend.ValueLabels2(I).RefLineLabel, Check)
		Next

		If TempVariable > 0 Then CheckedList02().SelectedIndex = 0

	End Sub
	''' <summary>
	''' Rows show the comment text itself, checked when the comment is active.
	''' </summary>
	Private Sub PopulateCommentList(ByVal SelectedComment As Integer)

		Dim I As Integer
		Dim Check As Boolean

		CheckedList06().Items.Clear()

		For I = 1 To ContourPlot.Labs.NumComments
			If ContourPlot.Labs.Comments(I).Active = 0 Then
				Check = False
			Else
				Check = True
			End If

			CheckedList06().Items.Add(ContourPlot.Labs.Comments(I).Text, Check)
		Next

		' The requested index is passed to SpecialFunctions.CountCombinations together with
		' NumComments - 1, the last valid row, and the result becomes the selection.
		SelectedComment = SpecialFunctions.CountCombinations(SelectedComment, ContourPlot.Labs.NumComments - 1)

		CheckedList06().SelectedIndex = SelectedComment


	End Sub
	''' <summary>
	''' Rows follow GroupOrder, and each row's label and Show flag come from the group number stored
	''' there, not from the row position. For example, GroupOrder (2, 1) lists group 2 first.
	''' SelectedLegend is used as a 0-based row index.
	''' </summary>
	Private Sub PopulateGroupList(ByVal SelectedLegend As Integer)

		Dim I As Integer
		Dim Check As Boolean

		CheckedList03().Items.Clear()

		For I = 1 To ContourPlot.Legend.NumGLab
			If ContourPlot.Legend.GroupLabels(ContourPlot.Legend.GroupOrder(I)).Show = 0 Then
				Check = False
			Else
				Check = True
			End If

			CheckedList03().Items.Add(StringTable.ReadString(62041) & ContourPlot.Legend.GroupOrder(I).ToString, Check)
		Next

		CheckedList03().SelectedIndex = SelectedLegend
	End Sub
	''' <summary>
	''' Adds one row per symbol group, checked when its Ref entry is active.
	''' </summary>
	Private Sub PopulateSymbolGroupList(ByVal SelectedExtraSymbol As Integer)

		Dim I As Integer
		Dim Check As Boolean

		CheckedList05().Items.Clear()

		For I = 1 To ContourPlot.ExtraSymbols.NumGroups
			If ContourPlot.ExtraSymbols.Ref(I).Active = 0 Then
				Check = False
			Else
				Check = True
			End If

			CheckedList05().Items.Add(StringTable.ReadString(62054) & I.ToString, Check)
		Next

		' One is subtracted before the call, so the caller's value is treated as a 1-based group
		' number.
		SelectedExtraSymbol = SpecialFunctions.Add(SelectedExtraSymbol - 1, 0)
		CheckedList05().SelectedIndex = SelectedExtraSymbol

	End Sub
	Private Sub FillRefValsList(ByVal ClBox As CheckedListBox, ByVal AxisX As LegendStructures.RefValsStructure)

		' Loads the passed in CheckListBox with the passed in RefValsStructure Parameter

		Dim I As Integer
		Dim Check As Boolean

		ClBox.Items.Clear()

		' Row labels use the position I, not the stored reference values.
		For I = 1 To AxisX.NumRefVals
			If AxisX.RefVals(I).RefValTxt.Active = 0 Then
				Check = False
			Else
				Check = True
			End If

			ClBox.Items.Add(StringTable.ReadString(62041) & I.ToString, Check)
		Next I

		' Assigning SelectedIndex 0 to an empty list would throw, so a row is selected only when
		' at least one exists.
		If AxisX.NumRefVals >= 1 Then
			ClBox.SelectedIndex = 0
		End If
	End Sub
	''' <summary>
	''' Only active reference symbols are listed, with their check taken from the matching legend
	''' symbol label. _sLabOrder maps each row to its symbol index. For example, with refs 2 and 5
	''' active and Selected 5, row 1 is selected.
	''' </summary>
	Private Sub PopulateRefSymbolList(ByVal Selected As Integer)

		Dim I As Integer
		Dim ICount As Integer
		Dim J As Integer
		Dim Check As Boolean
		ICount = 0

		CheckedList01().Items.Clear()
		ReDim Preserve _sLabOrder(ContourPlot.ExtraSymbols.NumRefs)

		For I = 1 To ContourPlot.ExtraSymbols.NumRefs

			' Active is tested for truth here, so any nonzero value counts.
			If ContourPlot.ExtraSymbols.Ref(I).Active Then

				ICount = ICount + 1
				_sLabOrder(ICount) = I

				If ContourPlot.Legend.SymbolLabels(I).Show = 0 Then
					Check = False
				Else
					Check = True
				End If

				J = CheckedList01().Items.Add(StringTable.ReadString(62054) & I.ToString, Check)

			End If

		Next

		' With no active symbols, the list stays empty and no selection is attempted.
		If ICount > 0 Then
			_boolSetting4 = True
			J = 0
			For I = 1 To ICount
				If _sLabOrder(I) = Selected Then
					CheckedList01().SelectedIndex = I - 1
					J = 1
					Exit For
				End If
			Next
			' When Selected is inactive or absent, the first row is chosen, and any error from
			' that assignment is ignored.
			If J = 0 Then
				Try
					CheckedList01().SelectedIndex = 0
				Catch
				End Try
			End If
			_boolSetting4 = False
		End If
	End Sub
	Private Sub BindSpinBox(ByRef PropSpin As SpinBoxNC, ByVal Value As Integer)

		If Not _initialized Then AddHandler PropSpin.ValueChanged, AddressOf OnNumericValueChanged
		PropSpin.Value = Value
	End Sub
	Private Sub BindButton(ByRef PropBtn As Button)

		If Not _initialized Then
			AddHandler PropBtn.Click, AddressOf OnOptionButtonClick
		End If
	End Sub
	Private Sub BindFillSplitButton(ByRef PropBtn As SplitButton, ByRef FillProp As LegendStructures.FillStructure)
		' Sets a property button on the form.

		If _initialized = False Then
			AddHandler PropBtn.ButtonClicked, AddressOf OnFillStyleSelected
			AddHandler PropBtn.CustomButtonClicked, AddressOf OnFillColorButtonClick
			AddHandler PropBtn.GetWindowReady, AddressOf OnResetFillClick
		End If

		PlotRenderer3.UpdateSplitButtonImage(1, 0, PropBtn, FillProp)

	End Sub
	Private Sub BindGradientSplitButton(ByRef PropBtn As SplitButton, ByRef FillProp As LegendStructures.GradientStructure)
		' Sets a property button on the form.

		If _initialized = False Then
			AddHandler PropBtn.ButtonClicked, AddressOf OnGradientFillSelected
			AddHandler PropBtn.CustomButtonClicked, AddressOf OnGradientColorButtonClick
			AddHandler PropBtn.GetWindowReady, AddressOf OnClearFillClick
		End If

		PlotRenderer3.ApplyGradientToButton(1, 0, PropBtn, FillProp)

	End Sub
	''' <summary>
	''' A VarNum of 0 unchecks the box and disables the dependent control. Any other value,
	''' including a negative one, checks the box and enables the control.
	''' </summary>
	Private Sub BindCheckBox(ByRef PCh As CheckBox, ByRef PControl As Control, ByRef VarNum As Integer)

		If Not _initialized Then
			AddHandler PCh.CheckedChanged, AddressOf HandleOptionCheckChanged
		End If


		If VarNum = 0 Then
			PControl.Enabled = False
			PCh.Checked = False
		Else
			PControl.Enabled = True
			PCh.Checked = True
		End If

	End Sub
	Private Sub BindCheckBox(ByRef PCh As CheckBox, ByRef PControl1 As Control, ByRef PControl2 As Control, ByRef VarNum As Integer)

		If Not _initialized Then
			AddHandler PCh.CheckedChanged, AddressOf HandleOptionCheckChanged
		End If

		If VarNum = 0 Then
			PControl1.Enabled = False
			PControl2.Enabled = False
			PCh.Checked = False
		Else
			PControl1.Enabled = True
			PControl2.Enabled = True
			PCh.Checked = True
		End If

	End Sub
	Private Sub BindCheckBox(ByRef PCh As CheckBox, ByRef VarNum As Integer)

		If Not _initialized Then
			AddHandler PCh.CheckedChanged, AddressOf HandleOptionCheckChanged
		End If


		If VarNum = 0 Then
			PCh.Checked = False
		Else
			PCh.Checked = True
		End If

	End Sub
	''' <summary>
	''' Setting the checkbox and panel state is left to PlotRenderer3.SetCheckBoxesFromState.
	''' </summary>
	Private Sub BindCheckBoxPair(ByRef PCh As CheckBox, ByRef PCh2 As CheckBox, ByRef PProp As Panel, ByRef VarNum As Integer)

		If Not _initialized Then
			AddHandler PCh.CheckedChanged, AddressOf HandleOptionCheckChanged
			AddHandler PCh2.CheckedChanged, AddressOf HandleOptionCheckChanged
		End If

		PlotRenderer3.SetCheckBoxesFromState(PCh, PCh2, PProp, VarNum)

	End Sub
	''' <summary>
	''' The same checkboxes and VarNum are applied once per panel, so both panels take their state
	''' from one value.
	''' </summary>
	Private Sub BindCheckBoxPairPanels(ByRef PCh As CheckBox, ByRef PCh2 As CheckBox, ByRef PProp As Panel, ByRef PProp2 As Panel, ByRef VarNum As Integer)

		If Not _initialized Then
			AddHandler PCh.CheckedChanged, AddressOf HandleOptionCheckChanged
			AddHandler PCh2.CheckedChanged, AddressOf HandleOptionCheckChanged
		End If

		PlotRenderer3.SetCheckBoxesFromState(PCh, PCh2, PProp, VarNum)
		PlotRenderer3.SetCheckBoxesFromState(PCh, PCh2, PProp2, VarNum)

	End Sub
	''' <summary>
	''' Handlers are attached for Enter, Leave and SelectedValueChanged. Setting Text after filling
	''' lets the box show a value that is not in the list.
	''' </summary>
	Private Sub BindComboBoxText(ByRef PropCBox As ComboBoxNC, ByVal List As String, ByVal Value As String)

		If Not _initialized Then
			AddHandler PropCBox.Enter, AddressOf OnComboTextChanged
			AddHandler PropCBox.Leave, AddressOf HandleInputChanged
			AddHandler PropCBox.SelectedValueChanged, AddressOf HandleInputChanged
		End If

		ChartHelpers.FillComboFromDelimited(PropCBox, List)
		PropCBox.Text = Value

	End Sub
	''' <summary>
	''' Value is a 0-based position in the list just filled, so the fill must come before the index
	''' is set.
	''' </summary>
	Private Sub BindComboBoxIndex(ByRef PropCBox As ComboBoxNC, ByVal List As String, ByVal Value As Integer)

		If Not _initialized Then
			AddHandler PropCBox.SelectedIndexChanged, AddressOf OnLegendOptionComboChanged
		End If
		ChartHelpers.FillComboFromDelimited(PropCBox, List)
		PropCBox.SelectedIndex = Value

	End Sub
	''' <summary>
	''' The line preview is redrawn on every call, while the handlers are attached only once.
	''' </summary>
	Private Sub BindLineGroupsSplitButton(ByRef PropBtn As SplitButton, ByRef PropSBtn As LegendStructures.LineGroupsStructure)
		' Sets a property button on the form.

		If Not _initialized Then
			AddHandler PropBtn.GetWindowReady, AddressOf OnSplitButtonReset
			AddHandler PropBtn.ButtonClicked, AddressOf OnSplitButtonSelected
			AddHandler PropBtn.CustomButtonClicked, AddressOf OnSplitButtonApplied
		End If

		PlotRenderer3.DrawLinePreview(0, PropBtn, PropSBtn)

	End Sub
	''' <summary>
	''' The symbol image is redrawn into the button's image on every call.
	''' </summary>
	Private Sub BindSymbolSplitButton(ByRef PropBtn As SplitButton, ByRef PropSBtn As LegendStructures.SymbolStructure)
		' Sets a property button on the form.

		If _initialized = False Then
			AddHandler PropBtn.ButtonClicked, AddressOf OnSymbolImageSelected
			AddHandler PropBtn.CustomButtonClicked, AddressOf OnSymbolGroupApplied
			AddHandler PropBtn.GetWindowReady, AddressOf OnSymbolFontClick
		End If

		PlotFormFactory.DrawSymbolImage(3, PropSBtn, PropBtn.Image)

	End Sub
End Class
End Namespace
