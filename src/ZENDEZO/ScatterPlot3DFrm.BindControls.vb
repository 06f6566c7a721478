' Moves settings between this form's controls and the Plot model it edits. The Bind, Set and Fill
' procedures copy Plot values into check boxes, spin boxes, combo boxes, split buttons and checked
' list boxes, and attach the shared event handlers only while _isInitialized is still False, so
' calls made after initialization just refresh values. OnOptionCheckedChanged is the return path
' for check boxes: it ignores events until _isInitialized is set, then writes each box into its
' Plot field and redraws. UpdateControlStates and UpdateGridControls recompute which controls are
' enabled from the current radio, check box and axis settings. FillRefList and FillLegendList also
' keep index arrays that translate list positions back to Plot indices.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

#Region "Enable/Disable Options Called In Properties"
    ''' <summary>
    ''' Enables two groups of controls from RadioButton2 and CheckBox1. Label102, SpinBox52 and
    ''' Label9 are disabled only when both are checked; the second group, which includes CheckBox1
    ''' itself, follows RadioButton2 alone.
    ''' </summary>
    Private Sub UpdateControlStates()
        Dim jtemp As Boolean
        ' Example: RadioButton2 and CheckBox1 both checked gives Not True = False, so the three
        ' controls are disabled. With CheckBox1 cleared, or with RadioButton2 cleared, they stay
        ' enabled.
        jtemp = Not (CheckBox1.Checked And GetRadioButton2().Checked)
        Label102.Enabled = jtemp
        GetSpinBox52().Enabled = jtemp
        Label9.Enabled = jtemp
        ' jtemp is reused for the second group. When RadioButton2 is cleared, the first group is
        ' always enabled and CheckBox1 is locked along with the four spin boxes and their labels.
        jtemp = GetRadioButton2().Checked
        CheckBox1.Enabled = jtemp
        Label82.Enabled = jtemp
        GetSpinBox4().Enabled = jtemp
        Label72.Enabled = jtemp
        GetSpinBox12().Enabled = jtemp
        Label5.Enabled = jtemp
        GetSpinBox3().Enabled = jtemp
        Label11.Enabled = jtemp
        GetSpinBox7().Enabled = jtemp
        Label162.Enabled = jtemp
    End Sub
    ''' <summary>
    ''' Derives six 0/1 flags from Plot.Axis and uses them to enable the six grid and tick buttons.
    ''' Axes 2 and 3 share one major flag and one minor flag, axes 0 and 1 share another pair, and
    ''' axis 4 has its own pair. A flag becomes 1 when any tick or grid element on its axes is
    ''' active, or, for major flags only, when a reference line is active.
    ''' </summary>
    Private Sub UpdateGridControls()
        ' The flags are fields and are reset here, so a feature switched off since the last call
        ' no longer keeps its button enabled. Each check below can only raise a flag to 1; only
        ' the Scale checks further down lower one again.
        _intValue13 = 0
        _intValue16 = 0
        _intValue14 = 0
        _intValue17 = 0
        _auxMajorEnabled = 0
        _auxMinorEnabled = 0

        'Start setting whether option should be available
        'Minor grid and ticks
        If Plot.Axis(3).TickMinor.Active <> 0 Then _intValue16 = 1
        If Plot.Axis(2).TickMinor.Active <> 0 Then _intValue16 = 1
        If Plot.Axis(3).GridMinor.Active <> 0 Then _intValue16 = 1
        If Plot.Axis(2).GridMinor.Active <> 0 Then _intValue16 = 1
        If Plot.Axis(0).TickMinor.Active <> 0 Then _intValue17 = 1
        If Plot.Axis(1).TickMinor.Active <> 0 Then _intValue17 = 1
        If Plot.Axis(0).GridMinor.Active <> 0 Then _intValue17 = 1
        If Plot.Axis(1).GridMinor.Active <> 0 Then _intValue17 = 1
        If Plot.Axis(4).TickMinor.Active <> 0 Then _auxMinorEnabled = 1
        If Plot.Axis(4).GridMinor.Active <> 0 Then _auxMinorEnabled = 1

        'Major Grid and Ticks
        If Plot.Axis(3).TickMajor.Active <> 0 Then _intValue13 = 1
        ' Ref.Active counts only toward the major flags. An active reference line on axis 3
        ' therefore enables the major button even with major ticks and grid off.
        If Plot.Axis(3).GridMajor.Active <> 0 Then _intValue13 = 1
        If Plot.Axis(3).Ref.Active <> 0 Then _intValue13 = 1
        If Plot.Axis(2).TickMajor.Active <> 0 Then _intValue13 = 1
        If Plot.Axis(2).GridMajor.Active <> 0 Then _intValue13 = 1
        If Plot.Axis(2).Ref.Active <> 0 Then _intValue13 = 1

        If Plot.Axis(0).TickMajor.Active <> 0 Then _intValue14 = 1
        If Plot.Axis(0).GridMajor.Active <> 0 Then _intValue14 = 1
        If Plot.Axis(0).Ref.Active <> 0 Then _intValue14 = 1
        If Plot.Axis(1).TickMajor.Active <> 0 Then _intValue14 = 1
        If Plot.Axis(1).GridMajor.Active <> 0 Then _intValue14 = 1
        If Plot.Axis(1).Ref.Active <> 0 Then _intValue14 = 1

        If Plot.Axis(4).TickMajor.Active <> 0 Then _auxMajorEnabled = 1
        If Plot.Axis(4).GridMajor.Active <> 0 Then _auxMajorEnabled = 1
        If Plot.Axis(4).Ref.Active <> 0 Then _auxMajorEnabled = 1

        'Adjust options for log scale
        Select Case Plot.Axis(1).Scale
            ' Only a Scale of 2 changes anything: it clears both flags of that axis pair, whatever
            ' was raised above, while Case 1 or any other value leaves them as they are. Axis 1
            ' decides for the 0/1 pair, axis 3 for the 2/3 pair and axis 4 for its own pair; the
            ' scales of axes 0 and 2 are not read. Example: an active major grid on axis 0 sets
            ' _intValue14 = 1, but Axis(1).Scale = 2 resets it to 0, so ScatterButton12 ends
            ' disabled.
            Case 1
            Case 2
                _intValue14 = 0
                _intValue17 = 0
        End Select
        Select Case Plot.Axis(3).Scale
            Case 1
            Case 2
                _intValue13 = 0
                _intValue16 = 0
        End Select
        Select Case Plot.Axis(4).Scale
            Case 1
            Case 2
                _auxMajorEnabled = 0
                _auxMinorEnabled = 0
        End Select

        'Finally, disable or enable the option
        If _intValue13 = 0 Then
            ' ScatterButton11 and ScatterButton15 follow the major and minor flags of axes 2 and
            ' 3. ScatterButton12 and ButtonFirst follow those of axes 0 and 1, and ButtonSlot26
            ' and ButtonSlot21 those of axis 4.
            ScatterButton11.Enabled = False
        Else
            ScatterButton11.Enabled = True
        End If
        If _intValue14 = 0 Then
            ScatterButton12.Enabled = False
        Else
            ScatterButton12.Enabled = True
        End If
        If _auxMajorEnabled = 0 Then
            ButtonSlot26.Enabled = False
        Else
            ButtonSlot26.Enabled = True
        End If

        If _intValue16 = 0 Then
            ScatterButton15.Enabled = False
        Else
            ScatterButton15.Enabled = True
        End If
        If _intValue17 = 0 Then
            ButtonFirst.Enabled = False
        Else
            ButtonFirst.Enabled = True
        End If
        If _auxMinorEnabled = 0 Then
            ButtonSlot21.Enabled = False
        Else
            ButtonSlot21.Enabled = True
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Packs two check boxes into one code and returns it through the ByRef g: 1 when neither is
    ''' checked, 2 when only e is, 3 when only d is, 4 when both, which is 1 + 2*d + e. The
    ''' RegOption cases in OnOptionCheckedChanged build Plot.RegLine options with the same formula.
    ''' </summary>
    Private Sub GetCheckState(ByRef d As CheckBox, ByRef e As CheckBox, ByRef g As Integer)
        If d.Checked Then
            If e.Checked Then
                g = 4
            Else
                g = 3
            End If
        Else
            If e.Checked Then
                g = 2
            Else
                g = 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds one entry per plot line, 1 to Plot.NumLines, labelled with string 62018 plus the
    ''' 1-based line number and checked when that line's Active is nonzero. List position k
    ''' therefore stands for line k + 1. d is a 0-based list position and must be valid for the
    ''' rebuilt list, or -1.
    ''' </summary>
    Private Sub FillLineList(ByVal d As Integer)
		' Items are cleared first so repeated calls rebuild the list instead of appending to it.
		GetCheckedListBoxNc5().Items.Clear()
		Dim ia As Integer
		Dim c1temp As Boolean
		For ia = 1 To Plot.NumLines
            If Plot.Line(ia).Active = 0 Then
                c1temp = False
            Else
                c1temp = True
            End If
            GetCheckedListBoxNc5().Items.Add(StringTable.ReadString(62018) & ia.ToString, c1temp)
        Next
        ' _flag5 is True only while SelectedIndex is assigned. Any code that reads _flag5 can
        ' therefore tell the selection change raised by this assignment apart from one made by the
        ' user.
        _flag5 = True
        GetCheckedListBoxNc5().SelectedIndex = d
        _flag5 = False
    End Sub

    ''' <summary>
    ''' Builds the legend value-label list in two parts: first the active plot lines, then every
    ''' value label numbered above Plot.NumLines, shown by its RefLineLabel text. Each item's check
    ''' mark comes from ValueLabels2(i).Show.
    ''' </summary>
    Private Sub FillLegendList(ByVal d As Integer)
        GetCheckedListBoxNc3().Items.Clear()
        Dim c1temp As Boolean
        Dim index As Integer = 0
        ReDim Preserve _vertLabIndex(Plot.Legend.NumVLab)
        For i = 1 To Plot.NumLines
            If Plot.Line(i).Active = 1 Then
                index += 1
                _vertLabIndex(index) = i
                If Plot.Legend.ValueLabels2(i).Show = 0 Then
                    c1temp = False
                Else
                    c1temp = True
                End If
                GetCheckedListBoxNc3().Items.Add(StringTable.ReadString(62018) & i.ToString, c1temp)
            End If
        Next
        ' Entries above NumLines are added without any Active test. If NumVLab is not above
        ' NumLines, this loop runs zero times.
        For i = Plot.NumLines + 1 To Plot.Legend.NumVLab
            index += 1
            _vertLabIndex(index) = i
            If Plot.Legend.ValueLabels2(i).Show = 0 Then
                c1temp = False
            Else
                c1temp = True
            End If
            GetCheckedListBoxNc3().Items.Add(Plot.Legend.ValueLabels2(i).RefLineLabel, c1temp)
        Next
        ' Selection always returns to the first item when the list has any items. An empty list is
        ' left unselected, because index 0 is out of range for a ListBox with no items.
        If index > 0 Then
            GetCheckedListBoxNc3().SelectedIndex = 0
        End If
    End Sub

	''' <summary>
	''' Lists every comment by its own text, checked when Comments(ia).Active is nonzero, so item
	''' position k is comment k + 1.
	''' </summary>
	Private Sub FillCommentList(ByVal d As Integer)
		GetCheckedListBoxNc7().Items.Clear()
		Dim ia As Integer
		Dim c1temp As Boolean
		For ia = 1 To Plot.Labs.NumComments
			c1temp = Not (Plot.Labs.Comments(ia).Active = 0)
			GetCheckedListBoxNc7().Items.Add(Plot.Labs.Comments(ia).Text, c1temp)
		Next
		' The requested position d is passed to SpecialFunctions.CountCombinations together with
		' the last valid 0-based position, NumComments - 1. The returned value becomes the
		' selection.
		d = SpecialFunctions.CountCombinations(d, Plot.Labs.NumComments - 1)
		GetCheckedListBoxNc7().SelectedIndex = d
	End Sub
	''' <summary>
	''' Lists legend groups in display order: position i shows group GroupOrder(i), and both the
	''' label number and the Show flag come from that group number rather than from i. Example:
	''' GroupOrder(1) = 2 and GroupOrder(2) = 1 put group 2 first, checked only if
	''' GroupLabels(2).Show is nonzero. d is a 0-based list position.
	''' </summary>
	Private Sub FillGroupList(ByVal d As Integer)
		GetCheckedListBoxNc4().Items.Clear()
		Dim i As Integer
		Dim ctemp As String
		Dim c1temp As Boolean
		For i = 1 To Plot.Legend.NumGLab
			ctemp = StringTable.ReadString(62041) & Plot.Legend.GroupOrder(i).ToString
			' Items default to checked and are cleared only when Show is exactly 0, so any nonzero
			' Show counts as shown.
			c1temp = True
			If Plot.Legend.GroupLabels(Plot.Legend.GroupOrder(i)).Show = 0 Then c1temp = False
			GetCheckedListBoxNc4().Items.Add(ctemp, c1temp)
		Next i
		GetCheckedListBoxNc4().SelectedIndex = d
	End Sub
	''' <summary>
	''' Builds one entry per extra-symbol group, labelled with string 62054 plus the group number
	''' and checked from ExtraSymbols.Ref(i).Active. Group i and reference i therefore read the same
	''' Active flag here.
	''' </summary>
	Private Sub FillSymbolGroupList(ByVal d As Integer)
		Dim i As Integer
		Dim b1temp As Boolean
		GetCheckedListBoxNc6().Items.Clear()

        For i = 1 To Plot.ExtraSymbols.NumGroups
            b1temp = Plot.ExtraSymbols.Ref(i).Active <> 0
            GetCheckedListBoxNc6().Items.Add(StringTable.ReadString(62054) & i.ToString, b1temp)
        Next i

        ' d arrives 1-based here, unlike in FillLineList and FillGroupList. It is lowered by one
        ' toward a list position before going through SpecialFunctions.Add.
        Dim temp As Integer = SpecialFunctions.Add(d - 1, 0)
        GetCheckedListBoxNc6().SelectedIndex = temp
    End Sub
	''' <summary>
	''' Lists only the active extra-symbol references, each checked from
	''' Legend.SymbolLabels(i).Show, and then selects the entry for reference number d.
	''' </summary>
	Private Sub FillRefList(ByVal d As Integer)
		Dim f1temp As Boolean
		Dim index As Integer = 0

		GetCheckedListBoxNc2().Items.Clear()

		' _intArray2(k) records which reference number sits at 1-based list position k, so a list
		' position can be mapped back to Plot.ExtraSymbols.Ref.
		ReDim Preserve _intArray2(Plot.ExtraSymbols.NumRefs)

		For i = 1 To Plot.ExtraSymbols.NumRefs
			If Plot.ExtraSymbols.Ref(i).Active <> 0 Then
				index += 1
				_intArray2(index) = i

				If Plot.Legend.SymbolLabels(i).Show = 0 Then
					f1temp = False
				Else
					f1temp = True
				End If

                GetCheckedListBoxNc2().Items.Add(StringTable.ReadString(62054) & i.ToString, f1temp)
            End If
        Next i

		' d is a reference number, not a list position, so it is searched for in _intArray2.
		' Example: references 1, 3 and 4 active and d = 3 gives _intArray2(2) = 3 and
		' SelectedIndex 1. d = 2, an inactive reference, is not found, so the first entry is
		' selected instead.
		If index > 0 Then
			' _flag4 stays True through the whole selection step, fallback included. This block
			' runs only when the list has entries, so an empty list never touches _flag4.
			_flag4 = True
			Dim didit As Integer = 0
			For i = 1 To index
				If _intArray2(i) = d Then
                    GetCheckedListBoxNc2().SelectedIndex = i - 1
					didit = 1
					Exit For
				End If
			Next i
            If didit = 0 Then
                ' Any exception from the fallback selection is swallowed, and the list keeps
                ' whatever selection it already had.
                Try
                    GetCheckedListBoxNc2().SelectedIndex = 0
                Catch
                End Try

            End If
            _flag4 = False
        End If
	End Sub
    ''' <summary>
    ''' Double overload. The value is applied only when it lies within Minimum..Maximum inclusive;
    ''' anything outside leaves the spin box at its current value rather than being clamped.
    ''' Example: with a range of 0..100, a value of 150 changes nothing.
    ''' </summary>
    Private Sub BindSpinBoxValue(ByRef d As SpinBoxNC, ByVal e As Double)
        If Not _isInitialized Then
            ' Each Bind and Set procedure attaches its handlers only while _isInitialized is
            ' False, so refreshes after initialization update values without adding a handler
            ' again. In .NET each extra AddHandler of the same delegate makes the handler run one
            ' more time per event.
            AddHandler d.ValueChanged, AddressOf OnNumericValueChanged
        End If
        If e <= (d.Maximum) And e >= (d.Minimum) Then d.Value = e
    End Sub
    ''' <summary>
    ''' Integer overload. It assigns with no range check, so out-of-range values are left to the
    ''' spin box's own handling.
    ''' </summary>
    Private Sub BindSpinBoxValue(ByRef d As SpinBoxNC, ByVal e As Integer)
		If Not _isInitialized Then
			AddHandler d.ValueChanged, AddressOf OnNumericValueChanged
		End If
		d.Value = e
	End Sub
	Private Sub BindButtonClick(ByRef d As Button)
		If Not _isInitialized Then
			AddHandler d.Click, AddressOf OnSharedButtonClick
		End If
	End Sub
	''' <summary>
	''' Attaches the three split-button events to the fill handlers on the first pass. On every call
	''' it redraws the button image from the fill structure e, so the button reflects the current
	''' fill.
	''' </summary>
	Private Sub BindFillSplitButton(ByRef d As SplitButton, ByRef e As LegendStructures.FillStructure)
		If Not _isInitialized Then
			AddHandler d.ButtonClicked, AddressOf OnFillTargetClicked
			AddHandler d.CustomButtonClicked, AddressOf OnFillTargetSelected
			AddHandler d.GetWindowReady, AddressOf PickColorForButton
		End If
		PlotRenderer3.UpdateSplitButtonImage(1, 0, d, e)
	End Sub
	''' <summary>
	''' Shared CheckedChanged handler for the boxes that the Bind procedures wire up. Each case writes
	''' the box back into the Plot setting it was bound to and enables its paired controls, the
	''' reverse of its BindCheckBox call; every change ends with a redraw.
	''' </summary>
	Private Sub OnOptionCheckedChanged(ByVal d As Object, ByVal e As EventArgs)
		' The Bind procedures attach this handler before setting Checked, so setting boxes during
		' setup raises CheckedChanged too. This early exit keeps those events from writing to Plot
		' or triggering a redraw before initialization. After initialization, a Bind call that
		' changes a box's state does run the full handler.
		If Not _isInitialized Then Exit Sub
		' Dispatches on the control Name, so the sender must be a CheckBox and the bound boxes
		' need distinct Names; the first matching Case wins.
		Select Case CType(d, CheckBox).Name
			Case CheckBox22.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox22, GetSplitButton1(), Plot.Line45.Active)
			Case CheckBox32.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox32, Panel4, Plot.Line45FillActive)
			' Cases that call SetFlagFromCheckBox pass only the box and its Plot field, with no
			' dependent control.
			Case CheckBox05.Name
				PlotRenderer3.SetFlagFromCheckBox(CheckBox05, Plot.NoInt)
			Case CheckBox62.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox62, PanelNC11, Plot.Labs.Title1(3).Active)
			Case CheckBox72.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox72, PanelNC10, Plot.Labs.Title2(3).Active)
			Case CheckBox9.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox9, PanelNC9, Plot.Labs.Title1(2).Active)
			Case CheckBox8.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox8, PanelNC8, Plot.Labs.Title2(2).Active)
			Case CheckBox27.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox27, Panel33, Plot.Axis(0).Label.Active)
			Case CheckBox26.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox26, PanelNC22, Plot.Axis(1).Label.Active)
			Case CheckBoxNc18.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc18, PanelNc03, Plot.Axis(3).Label.Active)
			Case CheckBox25.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox25, PanelNC14, Plot.Axis(2).Label.Active)
			Case CheckBoxSlot47.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot47, PanelSlot43, Plot.Axis(4).Label.Active)
			Case CheckBox42.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox42, Panel6, Plot.DataLabel.Active)
			Case CheckBox5.Name
				PlotRenderer3.SetFlagFromCheckBox(CheckBox5, Plot.DataLabelOverrideColor)
			Case CheckBox7.Name
				PlotRenderer3.SetFlagFromCheckBox(CheckBox7, Plot.FrameDataLabels)
			Case CheckBox29.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox29, Panel42, Plot.Axis(0).Line.Active)
			Case CheckBox28.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox28, PanelNC3, Plot.Axis(1).Line.Active)
			Case CheckBoxNc11.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc11, PanelNC13, Plot.Axis(3).Line.Active)
			Case CheckBoxNC10.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNC10, PanelNC12, Plot.Axis(2).Line.Active)
			Case CheckBoxSlot36.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot36, PanelSlot37, Plot.Axis(4).Line.Active)
			Case CheckBoxNc09.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc09, PanelNc01, Plot.Axis(0).Ref.Active)
			Case CheckBoxNc08.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc08, PanelNC42, Plot.Axis(1).Ref.Active)
			Case CheckBoxNc13.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc13, PanelNC52, Plot.Axis(3).Ref.Active)
			Case CheckBoxNc12.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc12, PanelNc02, Plot.Axis(2).Ref.Active)
			Case CheckBoxSlot31.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot31, PanelSlot27, Plot.Axis(4).Ref.Active)
			Case CheckBoxNc05.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc05, ButtonNc02, Plot.Axis(0).TickMajor.Active)
			Case CheckBoxNc04.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc04, ButtonNc19, Plot.Axis(1).TickMajor.Active)
			Case CheckBoxNc07.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc07, ButtonNc03, Plot.Axis(0).TickMinor.Active)
			Case CheckBoxNc06.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc06, ButtonNc18, Plot.Axis(1).TickMinor.Active)
			Case CheckBoxNc15.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc15, ButtonNc01, Plot.Axis(3).TickMajor.Active)
			Case CheckBoxNc14.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc14, ButtonNc21, Plot.Axis(2).TickMajor.Active)
			Case CheckBoxNc17.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc17, Button102, Plot.Axis(3).TickMinor.Active)
			Case CheckBoxNc16.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc16, ButtonNc20, Plot.Axis(2).TickMinor.Active)
			Case CheckBoxSlot33.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot33, ButtonSlot25, Plot.Axis(4).TickMajor.Active)
			Case CheckBoxSlot23.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot23, ButtonSlot20, Plot.Axis(4).TickMinor.Active)
			Case ScatterCheckBox2.Name
				PlotRenderer3.ToggleControlAndFlag(ScatterCheckBox2, ApplyButton, Plot.Symbols.ShowSymbols)
			Case CheckBox19.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox19, ScatterButton6, Plot.DataLine(0).Active)
			Case CheckBox23.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox23, ScatterButton4, Plot.DataLine(1).Active)
			Case CheckBox20.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox20, ScatterButton5, Plot.DataLine(3).Active)
			Case CheckBox24.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox24, ScatterButton3, Plot.DataLine(2).Active)
			Case CheckBoxSlot11.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot11, ButtonSlot8, Plot.DataLine(4).Active)
			Case CheckBoxSlot12.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot12, ButtonSlot9, Plot.DataLine(5).Active)
			Case CheckBox18.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox18, ButtonNc08, Plot.DataTick(0).Active)
			Case CheckBoxNc02.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc02, ScatterButton2, Plot.DataTick(1).Active)
			Case CheckBoxNc01.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc01, ButtonNc06, Plot.DataTick(3).Active)
			Case CheckBoxNc03.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc03, ScatterButton1, Plot.DataTick(2).Active)
			Case CheckBox14.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox14, ScatterButton9, Plot.DataBar(0).Active)
			Case CheckBox15.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox15, ScatterButton10, Plot.DataBar(1).Active)
			Case CheckBox16.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox16, ScatterButton8, Plot.DataBar(3).Active)
			Case CheckBox17.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox17, ScatterButton7, Plot.DataBar(2).Active)
			Case CheckBoxSlot6.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot6, ButtonSlot3, Plot.DataBar(4).Active)
			Case CheckBoxSlot7.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot7, ButtonSlot4, Plot.DataBar(5).Active)
			Case CheckBox03.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox03, GetSplitButton022(), Plot.PlotData.ShowBackgroundFrame)
			Case CheckBox02.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox02, Panel042, Plot.PlotData.ShowBackgroundFill)
			Case CheckBox013.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox013, Panel023, Plot.PlotData.ShowInteriorFill)
			Case CheckBoxNc2.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc2, PanelNC2, Plot.Legend.Label.Active)
			Case CheckBoxNc1.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc1, PanelNC32, Plot.Legend.Label2.Active)
			Case CheckBox52.Name
				PlotRenderer3.SetFlagFromCheckBox(CheckBox52, Plot.Legend.Active)
			Case CheckBoxNc.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc, GetSplitButton(), Plot.Legend.ShowFrame)
			Case CheckBoxNcB.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNcB, PanelNcI, Plot.Legend.ShowFill)
			Case CheckBoxNc3.Name
				PlotRenderer3.SetFlagFromCheckBox(CheckBoxNc3, Plot.Legend.TextLabels(1).NewColumn)
			Case CheckBox09.Name
				PlotRenderer3.SetFlagFromCheckBox(CheckBox09, Plot.Legend.ValueLabels2(1).NewColumn)
			Case CheckBox102.Name
				PlotRenderer3.SetFlagFromCheckBox(CheckBox102, Plot.Legend.SymbolLabels(1).NewColumn)
			Case CheckBoxNc4.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc4, panelNc43, Plot.Legend.TextLabels(1).ShowVertSpace)
			Case CheckBoxNc5.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc5, PanelNC5, Plot.Legend.ValueLabels2(1).ShowVertSpace)
			Case CheckBoxNc6.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc6, PanelNC6, Plot.Legend.SymbolLabels(1).ShowVertSpace)
			Case CheckBoxNc7.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc7, PanelNC83, Plot.Legend.TextLabels(1).CustomTitle)
			Case CheckBoxNc8.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc8, PanelNC92, Plot.Legend.ValueLabels2(1).CustomTitle)
			Case ScatterCheckBox1.Name
				PlotRenderer3.ToggleControlAndFlag(ScatterCheckBox1, PanelNC102, Plot.Legend.SymbolLabels(1).CustomTitle)
			Case CheckBoxFirst.Name
				PlotRenderer3.SetFlagFromCheckBox(CheckBoxFirst, Plot.Limits.XIntsOnly)
			Case CheckBoxSecond.Name
				PlotRenderer3.SetFlagFromCheckBox(CheckBoxSecond, Plot.Limits.YIntsOnly)
			Case CheckBox04.Name
				PlotRenderer3.SetFlagFromCheckBox(CheckBox04, Plot.Limits.ZIntsOnly)
			Case CheckBox2.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox2, Button, Plot.Legend.GroupLabels(1).CustomFont)
			Case CheckBox1.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox1, TextBox10, Plot.Legend.GroupLabels(1).CustomLabel)
			Case CheckBox07.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox07, PanelNC1, Plot.Legend.TextLabels(1).ShowByGroups)
			Case CheckBoxB.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxB, PanelJ, Plot.Legend.TextLabels(1).CustomFont)
			Case CheckBoxA.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxA, PanelI, Plot.Legend.TextLabels(1).CustomLayout)
			Case CheckBoxD.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxD, PanelH, Plot.Legend.TextLabels(1).CustomWidth)
			Case CheckBoxC.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxC, PanelG, Plot.Legend.TextLabels(1).CustomLength)
			Case CheckBox043.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox043, Panel02, Plot.Legend.ValueLabels2(1).CustomFont)
			Case CheckBox033.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox033, PanelS, Plot.Legend.ValueLabels2(1).CustomLayout)
			Case CheckBox022.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox022, PanelR, Plot.Legend.ValueLabels2(1).CustomWidth)
			Case CheckBox01.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox01, PanelQ, Plot.Legend.ValueLabels2(1).CustomLength)
			Case CheckBox06.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox06, Panel08, Plot.Legend.SymbolLabels(1).CustomFont)
			Case CheckBox052.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox052, Panel07, Plot.Legend.SymbolLabels(1).CustomLayout)
			Case CheckBox11.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox11, Panel13, Plot.Legend.SymbolLabels(1).CustomSize)
			Case CheckBox032.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox032, Button08, Plot.RobRegM.Active)
			Case CheckBox042.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox042, Button07, Plot.RobRegQ.Active)
			Case CheckBox023.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox023, Button06, Plot.LinRegXY.Active)
			Case CheckBox012.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox012, Button05, Plot.OrthReg.Active)
			Case RegLineCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(RegLineCheckBox, Button52, Plot.RegLine.Active)
			Case RegFillCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(RegFillCheckBox, Button62, Plot.RegFill.Active)
			Case ResidLineCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(ResidLineCheckBox, ResidLineButton, Plot.ResidLine.Active)
			' The line and fill boxes of one band are handled as a pair. Whichever of the two
			' changes, both flags are rewritten from their boxes, and the shared alpha spin box
			' stays enabled while either box is checked. Example: line cleared and fill checked
			' leaves CLIndAlphaSpin enabled.
			Case CLIndCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(CLIndCheckBox, CLIndLineButton, Plot.CLInd.Active)
				PlotRenderer3.ToggleControlAndFlag(CLIndFillCheckBox, CLIndFillButton, Plot.CLIndFill.Active)
				CLIndAlphaSpin.Enabled = CLIndCheckBox.Checked Or CLIndFillCheckBox.Checked
			Case CLIndFillCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(CLIndCheckBox, CLIndLineButton, Plot.CLInd.Active)
				PlotRenderer3.ToggleControlAndFlag(CLIndFillCheckBox, CLIndFillButton, Plot.CLIndFill.Active)
				CLIndAlphaSpin.Enabled = CLIndCheckBox.Checked Or CLIndFillCheckBox.Checked
			Case ConBandCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(ConBandCheckBox, ConBandLineButton, Plot.ConBand.Active)
				PlotRenderer3.ToggleControlAndFlag(ConBandFillCheckBox, ConBandFillButton, Plot.ConBandFill.Active)
				ConBandAlphaSpin.Enabled = ConBandCheckBox.Checked Or ConBandFillCheckBox.Checked
			Case ConBandFillCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(ConBandCheckBox, ConBandLineButton, Plot.ConBand.Active)
				PlotRenderer3.ToggleControlAndFlag(ConBandFillCheckBox, ConBandFillButton, Plot.ConBandFill.Active)
				ConBandAlphaSpin.Enabled = ConBandCheckBox.Checked Or ConBandFillCheckBox.Checked
			Case CLMeanCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(CLMeanCheckBox, CLMeanLineButton, Plot.CLMean.Active)
				PlotRenderer3.ToggleControlAndFlag(CLMeanFillCheckBox, CLMeanFillButton, Plot.CLMeanFill.Active)
				CLMeanAlphaSpin.Enabled = CLMeanCheckBox.Checked Or CLMeanFillCheckBox.Checked
			Case CLMeanFillCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(CLMeanCheckBox, CLMeanLineButton, Plot.CLMean.Active)
				PlotRenderer3.ToggleControlAndFlag(CLMeanFillCheckBox, CLMeanFillButton, Plot.CLMeanFill.Active)
				CLMeanAlphaSpin.Enabled = CLMeanCheckBox.Checked Or CLMeanFillCheckBox.Checked
			Case ProbEllipseCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(ProbEllipseCheckBox, ProbEllipseLineButton, Plot.ProbEllipse.Active)
				PlotRenderer3.ToggleControlAndFlag(ProbEllipseFillCheckBox, ProbEllipseFillButton, Plot.ProbEllipseFill.Active)
				ProbEllipseAlphaSpin.Enabled = ProbEllipseCheckBox.Checked Or ProbEllipseFillCheckBox.Checked
			Case ProbEllipseFillCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(ProbEllipseCheckBox, ProbEllipseLineButton, Plot.ProbEllipse.Active)
				PlotRenderer3.ToggleControlAndFlag(ProbEllipseFillCheckBox, ProbEllipseFillButton, Plot.ProbEllipseFill.Active)
				ProbEllipseAlphaSpin.Enabled = ProbEllipseCheckBox.Checked Or ProbEllipseFillCheckBox.Checked
			' The smoother curves use the same pairing, but the shared control enabled by either
			' box is a panel, here Panel06.
			Case NcCheckBoxFifth.Name
				PlotRenderer3.ToggleControlAndFlag(NcCheckBoxFifth, ButtonNc15, Plot.Poly.Active)
				PlotRenderer3.ToggleControlAndFlag(CheckBox092, Panel12, Plot.PolyFill.Active)
				Panel06.Enabled = NcCheckBoxFifth.Checked Or CheckBox092.Checked
			Case CheckBox092.Name
				PlotRenderer3.ToggleControlAndFlag(NcCheckBoxFifth, ButtonNc15, Plot.Poly.Active)
				PlotRenderer3.ToggleControlAndFlag(CheckBox092, Panel12, Plot.PolyFill.Active)
				Panel06.Enabled = NcCheckBoxFifth.Checked Or CheckBox092.Checked
			Case NcCheckBoxFourth.Name
				PlotRenderer3.ToggleControlAndFlag(NcCheckBoxFourth, ButtonNc14, Plot.Loess.Active)
				PlotRenderer3.ToggleControlAndFlag(CheckBox08, Panel11, Plot.LoessFill.Active)
				Panel05.Enabled = NcCheckBoxFourth.Checked Or CheckBox08.Checked
			Case CheckBox08.Name
				PlotRenderer3.ToggleControlAndFlag(NcCheckBoxFourth, ButtonNc14, Plot.Loess.Active)
				PlotRenderer3.ToggleControlAndFlag(CheckBox08, Panel11, Plot.LoessFill.Active)
				Panel05.Enabled = NcCheckBoxFourth.Checked Or CheckBox08.Checked
			Case NcCheckBoxThird.Name
				PlotRenderer3.ToggleControlAndFlag(NcCheckBoxThird, ButtonNc132, Plot.MedSmooth.Active)
				PlotRenderer3.ToggleControlAndFlag(CheckBox062, Panel09, Plot.MedSmoothFill.Active)
				Panel082.Enabled = NcCheckBoxThird.Checked Or CheckBox062.Checked
			Case CheckBox062.Name
				PlotRenderer3.ToggleControlAndFlag(NcCheckBoxThird, ButtonNc132, Plot.MedSmooth.Active)
				PlotRenderer3.ToggleControlAndFlag(CheckBox062, Panel09, Plot.MedSmoothFill.Active)
				Panel082.Enabled = NcCheckBoxThird.Checked Or CheckBox062.Checked
			Case NcCheckBoxAlt.Name
				PlotRenderer3.ToggleControlAndFlag(NcCheckBoxAlt, ButtonNc122, Plot.Spline.Active)
				PlotRenderer3.ToggleControlAndFlag(CheckBox072, Panel102, Plot.SplineFill.Active)
				Panel072.Enabled = NcCheckBoxAlt.Checked Or CheckBox072.Checked
			Case CheckBox072.Name
				PlotRenderer3.ToggleControlAndFlag(NcCheckBoxAlt, ButtonNc122, Plot.Spline.Active)
				PlotRenderer3.ToggleControlAndFlag(CheckBox072, Panel102, Plot.SplineFill.Active)
				Panel072.Enabled = NcCheckBoxAlt.Checked Or CheckBox072.Checked
			Case NcCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(NcCheckBox, ButtonNc112, Plot.ConnLine.Active)
				PlotRenderer3.ToggleControlAndFlag(CheckBox13, Panel132, Plot.ConnFill.Active)
				Panel1.Enabled = NcCheckBox.Checked Or CheckBox13.Checked
			Case CheckBox13.Name
				PlotRenderer3.ToggleControlAndFlag(NcCheckBox, ButtonNc112, Plot.ConnLine.Active)
				PlotRenderer3.ToggleControlAndFlag(CheckBox13, Panel132, Plot.ConnFill.Active)
				Panel1.Enabled = NcCheckBox.Checked Or CheckBox13.Checked
			Case CheckBox21.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox21, ButtonNc09, Plot.MeanPlaneXLine.Active)
			Case CheckBox222.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox222, ButtonNc102, Plot.MeanPlaneYLine.Active)
			Case CheckBox82.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox82, Button43, Plot.MeanPlaneZLine.Active)
			Case CheckBoxSlot17.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot17, ButtonSlot15, Plot.MeanPlaneXFill.Active)
			Case CheckBoxSlot16.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot16, ButtonSlot14, Plot.MeanPlaneYFill.Active)
			Case CheckBoxSlot18.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot18, ButtonSlot13, Plot.MeanPlaneZFill.Active)
			Case CheckBox10.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox10, GetSplitButton06(), Plot.Axis(2).GridMajor.Active)
			Case CheckBox112.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox112, GetSplitButton05(), Plot.Axis(2).GridMinor.Active)
			Case CheckBox122.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox122, GetSplitButton04(), Plot.Axis(0).GridMajor.Active)
			Case CheckBox132.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox132, GetSplitButton03(), Plot.Axis(0).GridMinor.Active)
			Case CheckBoxNc30.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc30, GetSplitButton24(), Plot.Axis(4).GridMajor.Active)
			Case CheckBoxNc28.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc28, GetSplitButton22(), Plot.Axis(4).GridMinor.Active)
			Case CheckBoxNC48.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNC48, PanelNC30, Plot.Wall(5).Visible)
			Case CheckBoxNC46.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNC46, PanelNc14B, Plot.Wall(4).Visible)
			Case CheckBoxNc08B.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc08B, PanelNC98, Plot.Wall(0).Visible)
			Case CheckBoxNc10B.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc10B, PanelNC82, Plot.Wall(1).Visible)
			Case CheckBoxNc76.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc76, PanelNC58, Plot.Wall(2).Visible)
			Case CheckBoxNc78.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc78, PanelNc422, Plot.Wall(3).Visible)
			Case CheckBoxNC74.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNC74, SplitButton662, Plot.UseCustomLightColor)
			Case CheckBoxNC80.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNC80, PanelNC84, Plot.FillStrip(0).Visible)
			Case CheckBoxNC82.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNC82, PanelNc98B, Plot.FillStrip(1).Visible)
			Case CheckBoxNc76B.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNc76B, PanelNC90, Plot.FillStrip(2).Visible)
			' Two boxes encode one option as 1 + 2*A + B, the same 1..4 scheme as GetCheckState.
			' Example: A checked and B cleared gives 1 + 2 + 0 = 3. Both boxes of a pair run the
			' same formula, so a change to either recomputes the whole value.
			Case RegOption1CheckBoxA.Name
				Plot.RegLine.Option1 = 1 + 2 * CInt(IIf(RegOption1CheckBoxA.Checked, 1, 0)) + CInt(IIf(RegOption1CheckBoxB.Checked, 1, 0))
			Case RegOption1CheckBoxB.Name
				Plot.RegLine.Option1 = 1 + 2 * CInt(IIf(RegOption1CheckBoxA.Checked, 1, 0)) + CInt(IIf(RegOption1CheckBoxB.Checked, 1, 0))
			Case RegOption2CheckBoxA.Name
				Plot.RegLine.Option2 = 1 + 2 * CInt(IIf(RegOption2CheckBoxA.Checked, 1, 0)) + CInt(IIf(RegOption2CheckBoxB.Checked, 1, 0))
			Case RegOption2CheckBoxB.Name
				Plot.RegLine.Option2 = 1 + 2 * CInt(IIf(RegOption2CheckBoxA.Checked, 1, 0)) + CInt(IIf(RegOption2CheckBoxB.Checked, 1, 0))
			Case RegOption3CheckBoxA.Name
				Plot.RegLine.Option3 = 1 + 2 * CInt(IIf(RegOption3CheckBoxA.Checked, 1, 0)) + CInt(IIf(RegOption3CheckBoxB.Checked, 1, 0))
			Case RegOption3CheckBoxB.Name
				Plot.RegLine.Option3 = 1 + 2 * CInt(IIf(RegOption3CheckBoxA.Checked, 1, 0)) + CInt(IIf(RegOption3CheckBoxB.Checked, 1, 0))
		End Select
		' Runs for every event that passes the initialization check, including one whose Name
		' matches no Case.
		RedrawChart(False)
	End Sub
	''' <summary>
	''' A flag of 0 unchecks d and disables e; any nonzero value checks d and enables e. Once the
	''' form is initialized, a call that flips d raises CheckedChanged, so OnOptionCheckedChanged
	''' writes the value back and redraws.
	''' </summary>
	Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As Control, ByRef g As Integer)
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
		If g = 0 Then
			e.Enabled = False
			d.Checked = False
		Else
			e.Enabled = True
			d.Checked = True
		End If
	End Sub
    ''' <summary>
    ''' Inverse form: e is enabled while the flag is 0 and the box is cleared, and disabled once the
    ''' box is checked. The dependent control is therefore editable only while the option is off.
    ''' </summary>
    Private Sub BindInverseCheckBox(ByRef d As CheckBox, ByRef e As Control, ByRef g As Integer)
        If Not _isInitialized Then
            AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
        End If
        If g = 0 Then
            e.Enabled = True
            d.Checked = False
        Else
            e.Enabled = False
            d.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Same rule as the single-control form, applied to two dependent controls that always share
    ''' one enabled state.
    ''' </summary>
    Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As Control, ByRef g As Control, ByRef i As Integer)
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
		If i = 0 Then
			e.Enabled = False
			g.Enabled = False
			d.Checked = False
		Else
			e.Enabled = True
			g.Enabled = True
			d.Checked = True
		End If
	End Sub
	''' <summary>
	''' Same rule again, for three dependent controls driven by the flag j.
	''' </summary>
	Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As Control, ByRef g As Control, ByRef i As Control, ByRef j As Integer)
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
		If j = 0 Then
			e.Enabled = False
			g.Enabled = False
			i.Enabled = False
			d.Checked = False
		Else
			e.Enabled = True
			g.Enabled = True
			i.Enabled = True
			d.Checked = True
		End If
	End Sub
	''' <summary>
	''' Sets only the check mark from the flag; no dependent control is enabled or disabled.
	''' </summary>
	Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As Integer)
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
		If e = 0 Then
			d.Checked = False
		Else
			d.Checked = True
		End If
	End Sub
	''' <summary>
	''' Both boxes share OnOptionCheckedChanged. PlotRenderer3.SetCheckBoxesFromState sets them and
	''' the control g from the single state i.
	''' </summary>
	Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As CheckBox, ByRef g As Control, ByRef i As Integer)
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
			AddHandler e.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
		PlotRenderer3.SetCheckBoxesFromState(d, e, g, i)
	End Sub
	''' <summary>
	''' The same state j is applied twice, once with g and once with i, so both dependent controls
	''' receive it.
	''' </summary>
	Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As CheckBox, ByRef g As Control, ByRef i As Control, ByRef j As Integer)
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
			AddHandler e.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
		PlotRenderer3.SetCheckBoxesFromState(d, e, g, j)
		PlotRenderer3.SetCheckBoxesFromState(d, e, i, j)
	End Sub
	''' <summary>
	''' Each box gets its own dependent control and flag: d with g and m, and e with i and n. The
	''' shared control j is then synchronised from both flags together.
	''' </summary>
	Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As CheckBox, ByRef g As Control, ByRef i As Control, ByRef j As Control, ByRef m As Integer, ByRef n As Integer)
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
			AddHandler e.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
		PlotRenderer3.SetControlFromCheckBox(d, g, m)
		PlotRenderer3.SetControlFromCheckBox(e, i, n)
		PlotRenderer3.SyncCheckBoxesWithFlags(d, e, j, m, n)
	End Sub
	''' <summary>
	''' Unlike the other overloads, handlers are attached after the state is set, so on the first
	''' pass the boxes are set before OnOptionCheckedChanged is attached. j and m are enabled when
	''' either flag is nonzero, using a bitwise Or of the Integers. Example: n = 0 and o = 2 give 2,
	''' so both are enabled; only n = o = 0 disables them.
	''' </summary>
	Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As CheckBox, ByRef g As Control, ByRef i As Control, ByRef j As Control, ByRef m As Control, ByRef n As Integer, ByRef o As Integer)
		PlotRenderer3.SetControlFromCheckBox(d, g, n)
		PlotRenderer3.SetControlFromCheckBox(e, i, o)
		If (n Or o) <> 0 Then
			j.Enabled = True
			m.Enabled = True
		Else
			j.Enabled = False
			m.Enabled = False
		End If
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
			AddHandler e.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
	End Sub
	''' <summary>
	''' Leave and SelectedValueChanged both go to ComboBoxTextChanged, so text typed and then left,
	''' and an item picked from the list, are both reported. The items are filled from the delimited
	''' string e first and the text g is written last.
	''' </summary>
	Private Sub SetComboText(ByRef d As ComboBoxNC, ByVal e As String, ByVal g As String)
		If Not _isInitialized Then
			AddHandler d.Leave, AddressOf ComboBoxTextChanged
			AddHandler d.SelectedValueChanged, AddressOf ComboBoxTextChanged
		End If
		ChartHelpers.FillComboFromDelimited(d, e)
		d.Text = g
	End Sub

	''' <summary>
	''' Splits i into pieces wherever any character of string 78222 appears, then sends piece 1 to d
	''' and piece 2 to e. Both combos get the same item list g. The count m is checked before k is
	''' read, so a missing piece becomes an empty text instead of an out-of-range read.
	''' </summary>
	Private Sub SplitComboTexts(ByRef d As ComboBoxNC, ByRef e As ComboBoxNC, ByVal g As String, ByVal i As String)
		Dim k() As String = {StringTable.ReadString(2962)}
		Dim m As Integer = SeriesModule.SplitByAnyChar(i, StringTable.ReadString(78222), k)
		Dim n As String
		If m >= 1 Then
			n = k(1)
		Else
			n = ""
		End If
		Dim o As String
		If m >= 2 Then
			o = k(2)
		Else
			o = ""
		End If
		SetComboText(d, g, n)
		SetComboText(e, g, o)
	End Sub

	''' <summary>
	''' Refills the items from e before assigning SelectedIndex, because g is a position in the new
	''' list. SelectedIndexChanged is routed to OnSettingComboChanged.
	''' </summary>
	Private Sub SetComboIndex(ByRef d As ComboBoxNC, ByVal e As String, ByVal g As Integer)
		If Not _isInitialized Then
			AddHandler d.SelectedIndexChanged, AddressOf OnSettingComboChanged
		End If
		ChartHelpers.FillComboFromDelimited(d, e)
		d.SelectedIndex = g
	End Sub

	''' <summary>
	''' Attaches the window, click and custom-click handlers on the first pass. DrawLinePreview runs
	''' on every call, so the button shows the current line-group style e.
	''' </summary>
	Private Sub BindLineGroupButton(ByRef d As SplitButton, ByRef e As LegendStructures.LineGroupsStructure)
		If Not _isInitialized Then
			AddHandler d.GetWindowReady, AddressOf OnPanelButtonClick
			AddHandler d.ButtonClicked, AddressOf OnSplitButtonSelected
			AddHandler d.CustomButtonClicked, AddressOf OnSplitButtonClick
		End If
		PlotRenderer3.DrawLinePreview(0, d, e)

	End Sub

	''' <summary>
	''' Same pattern for extra-symbol buttons: handlers on the first pass, then on every call
	''' PlotFormFactory.DrawSymbolImage draws symbol e into the button's current Image.
	''' </summary>
	Private Sub ApplySymbolImage(ByRef d As SplitButton, ByRef e As LegendStructures.SymbolStructure)
		If Not _isInitialized Then
			AddHandler d.ButtonClicked, AddressOf OnExtraSymbolImageChanged
			AddHandler d.CustomButtonClicked, AddressOf OnExtraSymbolSelected
			AddHandler d.GetWindowReady, AddressOf ChooseSymbolForButton
		End If
		PlotFormFactory.DrawSymbolImage(3, e, d.Image)
	End Sub

End Class
End Namespace
