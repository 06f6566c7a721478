' Fills the form's checked lists and binds its controls to the plot settings held in Plot. The
' Populate routines rebuild a list from the plot's lines, legend labels, comments, groups or
' reference symbols. They check each item whose setting is on and restore a selection. Two of them
' also keep arrays (_vLabOrder, _intArrayB) that map list positions back to plot indexes. The Bind
' routines attach handlers only while _isLoaded is False and then push the current value into the
' control, so the same routine can later be called again just to refresh.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes four axis flags on each call and uses them to enable or disable Button2, Button3,
    ''' Button6 and Button110. Axes 2 and 3 feed the X flags and axes 0 and 1 feed the Y flags. One
    ''' active element on either axis of a pair is enough to set its flag.
    ''' </summary>
    Private Sub UpdateAxisControls()
        ' Resetting first matters because the checks below only ever raise a flag to 1. Without
        ' it, a flag left over from an earlier call would keep a button enabled after every
        ' element was switched off.
        XMajorActive = 0
        XMinorActive = 0
        YMajorActive = 0
        YMinorActive = 0
        'Check Minor Gridlines and Minor Tick Marks
        If Plot.Axis(2).TickMinor.Active <> 0 Then XMinorActive = 1
        If Plot.Axis(3).TickMinor.Active <> 0 Then XMinorActive = 1
        If Plot.Axis(2).GridMinor.Active <> 0 Then XMinorActive = 1
        If Plot.Axis(3).GridMinor.Active <> 0 Then XMinorActive = 1
        If Plot.Axis(0).TickMinor.Active <> 0 Then YMinorActive = 1
        If Plot.Axis(1).TickMinor.Active <> 0 Then YMinorActive = 1
        If Plot.Axis(0).GridMinor.Active <> 0 Then YMinorActive = 1
        If Plot.Axis(1).GridMinor.Active <> 0 Then YMinorActive = 1
        'Check Lines
        If Plot.Axis(2).TickMajor.Active <> 0 Then XMajorActive = 1
        If Plot.Axis(2).GridMajor.Active <> 0 Then XMajorActive = 1
        If Plot.Axis(2).Ref.Active <> 0 Then XMajorActive = 1
        If Plot.Axis(3).TickMajor.Active <> 0 Then XMajorActive = 1
        If Plot.Axis(3).GridMajor.Active <> 0 Then XMajorActive = 1
        If Plot.Axis(3).Ref.Active <> 0 Then XMajorActive = 1

        If Plot.Axis(0).TickMajor.Active <> 0 Then YMajorActive = 1
        If Plot.Axis(0).GridMajor.Active <> 0 Then YMajorActive = 1
        If Plot.Axis(0).Ref.Active <> 0 Then YMajorActive = 1
        If Plot.Axis(1).TickMajor.Active <> 0 Then YMajorActive = 1
        If Plot.Axis(1).GridMajor.Active <> 0 Then YMajorActive = 1
        If Plot.Axis(1).Ref.Active = 1 Then YMajorActive = 1
        ' A Scale of 2 overrides everything found above and clears both flags for that direction;
        ' Case 1 and any other value leave the flags as computed. For example, Axis(1) with an
        ' active major grid but Scale 2 ends with YMajorActive 0, so Button3 is disabled.
        Select Case Plot.Axis(1).Scale
            Case 1
            Case 2
                YMajorActive = 0 : YMinorActive = 0
        End Select
        Select Case Plot.Axis(2).Scale
            Case 1
            Case 2
                XMajorActive = 0 : XMinorActive = 0
        End Select

        If XMajorActive = 0 Then
            Button2.Enabled = False
        Else
            Button2.Enabled = True
        End If
        If YMajorActive = 0 Then
            Button3.Enabled = False
        Else
            Button3.Enabled = True
        End If
        If XMinorActive = 0 Then
            Button6.Enabled = False
        Else
            Button6.Enabled = True
        End If
        If YMinorActive = 0 Then
            Button110.Enabled = False
        Else
            Button110.Enabled = True
        End If
    End Sub
    Private Sub PopulateLineList(ByVal LineNum As Integer)
        GetCheckedList5.Items.Clear()
        Dim I As Integer
        Dim Dis As Boolean
        For I = 1 To Plot.NumLines
            If Plot.Line(I).Active = 0 Then
                Dis = False
            Else
                Dis = True
            End If
            GetCheckedList5.Items.Add(StringTable.ReadString(62018) & I.ToString, Dis)
        Next I
        ' Setting SelectedIndex raises SelectedIndexChanged at once, so any handler runs while
        ' _isFlagE is True; the flag is cleared again straight after.
        _isFlagE = True
        GetCheckedList5.SelectedIndex = LineNum
        _isFlagE = False
    End Sub
    ''' <summary>
    ''' Lists active lines first and then the extra value labels numbered above NumLines. _vLabOrder
    ''' records which value label each list position stands for: list index k maps to _vLabOrder(k +
    ''' 1).
    ''' </summary>
    Private Sub PopulateVerticalLegendList(ByVal NLines As Integer)
        GetCheckedList3.Items.Clear()
        Dim I As Integer
        Dim Dis As Boolean
        Dim Count As Integer = 0

        ReDim Preserve _vLabOrder(Plot.Legend.NumVLab)
        For I = 1 To Plot.NumLines
            ' Only lines whose Active is exactly 1 are included, while the checkmark comes from
            ' the matching value label's Show.
            If Plot.Line(I).Active = 1 Then
                Count = Count + 1
                _vLabOrder(Count) = I
                If Plot.Legend.ValueLabels2(I).Show = 0 Then
                    Dis = False
                Else
                    Dis = True
                End If
                GetCheckedList3.Items.Add(StringTable.ReadString(62018) & I.ToString, Dis)
            End If
        Next I
        ' Labels past the last line are always listed, named by their RefLineLabel text rather
        ' than by a line number.
        For I = Plot.NumLines + 1 To Plot.Legend.NumVLab
            Count = Count + 1
            _vLabOrder(Count) = I
            If Plot.Legend.ValueLabels2(I).Show = 0 Then
                Dis = False
            Else
                Dis = True
            End If
            GetCheckedList3.Items.Add(Plot.Legend.ValueLabels2(I).RefLineLabel, Dis)
        Next I
        ' Count is zero when nothing was added, and setting index 0 on an empty list would raise
        ' an exception.
        If Count > 0 Then GetCheckedList3.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Lists every comment by its own text, checked when its Active is nonzero.
    ''' </summary>
    Private Sub PopulateCommentList(ByVal CmtNum As Integer)
        GetCheckedList7.Items.Clear()
        Dim I As Integer
        Dim Dis As Boolean
        For I = 1 To Plot.Labs.NumComments
            If Plot.Labs.Comments(I).Active = 0 Then
                Dis = False
            Else
                Dis = True
            End If
            GetCheckedList7.Items.Add(Plot.Labs.Comments(I).Text, Dis)
        Next
        ' The requested position is passed, together with the last valid zero-based index, through
        ' SpecialFunctions.CountCombinations. The result, not CmtNum itself, becomes the
        ' selection.
        CmtNum = SpecialFunctions.CountCombinations(CmtNum, Plot.Labs.NumComments - 1)
        GetCheckedList7.SelectedIndex = CmtNum
    End Sub
    Private Sub PopulateLegendGroupList(ByVal RefLineNum As Integer)
        GetCheckedList4.Items.Clear()
        Dim I As Integer
        Dim Dis As Boolean
        Dim RefLineName As String
        For I = 1 To Plot.Legend.NumGLab
            RefLineName = StringTable.ReadString(62041) & Plot.Legend.GroupOrder(I).ToString
            Dis = True
            If Plot.Legend.GroupLabels(Plot.Legend.GroupOrder(I)).Show = 0 Then Dis = False
            GetCheckedList4.Items.Add(RefLineName, Dis)
        Next I
        GetCheckedList4.SelectedIndex = RefLineNum
    End Sub
    ''' <summary>
    ''' Same ordering rule as PopulateLegendGroupList, applied to the at-risk table's own group
    ''' order and labels, so the two lists can differ in order and checked state.
    ''' </summary>
    Private Sub PopulateAtRiskGroupList(ByVal LineNum As Integer)
        GetCheckedListBoxSlot07.Items.Clear()
        Dim I As Integer
        Dim Dis As Boolean
        Dim RefLineName As String
        For I = 1 To Plot.AtRiskTable.Table.NumGLab
            RefLineName = StringTable.ReadString(62041) & Plot.AtRiskTable.Table.GroupOrder(I).ToString
            Dis = True
            If Plot.AtRiskTable.Table.GroupLabels(Plot.AtRiskTable.Table.GroupOrder(I)).Show = 0 Then Dis = False
            GetCheckedListBoxSlot07.Items.Add(RefLineName, Dis)
        Next I
        GetCheckedListBoxSlot07.SelectedIndex = LineNum
    End Sub
    ''' <summary>
    ''' One entry per extra-symbol group, checked when that group's Ref entry is active.
    ''' </summary>
    Private Sub PopulateExtraGroupList(ByVal RefNum As Integer)
        CheckedList6.Items.Clear()
        Dim I As Integer
        Dim SelIndex As Integer
        Dim Dis As Boolean
        For I = 1 To Plot.ExtraSymbols.NumGroups
            Dis = False
            If Plot.ExtraSymbols.Ref(I).Active <> 0 Then Dis = True
            CheckedList6.Items.Add(StringTable.ReadString(62054) & I.ToString, Dis)
        Next
        ' RefNum is taken as one-based here. It is lowered by one and passed with 0 through
        ' SpecialFunctions.Add, and the result is used as the zero-based selection.
        SelIndex = SpecialFunctions.Add(RefNum - 1, 0)
        CheckedList6.SelectedIndex = SelIndex
    End Sub
    ''' <summary>
    ''' Works on any checked list and reference value set it is given. Items are numbered
    ''' 1..NumRefVals and checked by each value's text Active setting.
    ''' </summary>
    Private Sub PopulateRefValueList(ByVal CHL As CheckedListBox, ByVal RO As LegendStructures.RefValsStructure)
        CHL.Items.Clear()
        Dim I As Integer
        Dim Dis As Boolean
        For I = 1 To RO.NumRefVals
            Dis = False
            If RO.RefVals(I).RefValTxt.Active <> 0 Then Dis = True
            CHL.Items.Add(StringTable.ReadString(62041) & I.ToString, Dis)
        Next
        ' Selects the first item unconditionally, so RO must hold at least one reference value; on
        ' an empty list this assignment raises an exception.
        CHL.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Lists only reference symbols whose ExtraSymbols entry is active, but takes the checkmark
    ''' from the legend's SymbolLabels entry for the same index. _intArrayB(k) records the symbol
    ''' index shown at list position k - 1.
    ''' </summary>
    Private Sub PopulateRefSymbolList(ByVal SymNum As Integer)
        Dim I As Integer
        Dim Count As Integer = 0
        Dim Dis As Boolean
        GetCheckedList2.Items.Clear()
        ReDim Preserve _intArrayB(Plot.ExtraSymbols.NumRefs)
        For I = 1 To Plot.ExtraSymbols.NumRefs
            If Plot.ExtraSymbols.Ref(I).Active <> 0 Then
                Count = Count + 1
                _intArrayB(Count) = I
                If Plot.Legend.SymbolLabels(I).Show = 0 Then
                    Dis = False
                Else
                    Dis = True
                End If
                GetCheckedList2.Items.Add(StringTable.ReadString(62054) & I.ToString, Dis)
            End If
        Next I
        If Count > 0 Then
            ' _isFlagD stays True across both selection attempts, so every SelectedIndexChanged
            ' raised by them runs while it is set.
            _isFlagD = True
            Dim Found As Integer = 0
            ' Searches the position map for SymNum so the same symbol stays selected after a
            ' rebuild. Example: refs 2 and 4 active give _intArrayB(1) = 2 and _intArrayB(2) = 4,
            ' so SymNum 4 selects index 1.
            For floI As Integer = 1 To Count
                If _intArrayB(floI) = SymNum Then
                    GetCheckedList2.SelectedIndex = floI - 1
                    Found = 1
                    Exit For
                End If
            Next
            ' When SymNum is not among the listed symbols, the first entry is selected instead.
            ' Count > 0 ensures that entry exists, and any exception raised during the selection
            ' is discarded.
            If Found = 0 Then
                Try
                    GetCheckedList2.SelectedIndex = 0
                Catch
                End Try
            End If
            _isFlagD = False
        End If
    End Sub
#Region "Catch GotFocus"
    ''' <summary>
    ''' The Bind routines share one rule: handlers are attached only while _isLoaded is False, so a
    ''' later call refreshes the value without adding duplicate handlers. Because the handler is
    ''' attached before the value is written, the assignment itself can raise ValueChanged into
    ''' SpinBoxValueChanged.
    ''' </summary>
    Private Sub BindSpinBox(ByRef Spin As SpinBoxNC, ByVal VL As Integer)
        If _isLoaded = False Then
            AddHandler Spin.ValueChanged, AddressOf SpinBoxValueChanged
        End If
        Spin.Value = VL
    End Sub
    ''' <summary>
    ''' Only attaches the click handler; there is no value to show.
    ''' </summary>
    Private Sub BindButton(ByRef ChngButt As Button)
        If _isLoaded = False Then
            AddHandler ChngButt.Click, AddressOf pChangeWindowClick
        End If
    End Sub
    ''' <summary>
    ''' The button image is redrawn from LineData on every call, including after loading.
    ''' </summary>
    Private Sub BindFillSplitButton(ByRef SplitBut As SplitButton, ByRef LineData As LegendStructures.FillStructure)
        If _isLoaded = False Then
            AddHandler SplitBut.ButtonClicked, AddressOf OnFillIndexChanged
            AddHandler SplitBut.CustomButtonClicked, AddressOf OnFillColorSelected
            AddHandler SplitBut.GetWindowReady, AddressOf OnPreviewButtonClick
        End If
        PlotRenderer3.UpdateSplitButtonImage(1, 0, SplitBut, LineData)
    End Sub
    ''' <summary>
    ''' Enables the dependent control and ticks the box when CH2 is nonzero, otherwise disables and
    ''' clears both. A change of Checked raises CheckedChanged into AnyCheckBoxClick, since the
    ''' handler is already attached.
    ''' </summary>
    Private Sub BindCheckBox(ByRef CB As CheckBox, ByRef CH1 As Control, ByRef CH2 As Integer)
        If _isLoaded = False Then
            AddHandler CB.CheckedChanged, AddressOf AnyCheckBoxClick
        End If
        If CH2 = 0 Then
            CH1.Enabled = False : CB.Checked = False
        Else
            CH1.Enabled = True : CB.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Same rule with two dependent controls, both driven by CH2val.
    ''' </summary>
    Private Sub BindCheckBox(ByRef CB As CheckBox, ByRef CH1 As Control, ByRef CH2 As Control, ByRef CH2val As Integer)
        If _isLoaded = False Then
            AddHandler CB.CheckedChanged, AddressOf AnyCheckBoxClick
        End If
        If CH2val = 0 Then
            CH1.Enabled = False : CH2.Enabled = False : CB.Checked = False
        Else
            CH1.Enabled = True : CH2.Enabled = True : CB.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Same rule with three dependent controls, all driven by CH3val.
    ''' </summary>
    Private Sub BindCheckBox(ByRef CB As CheckBox, ByRef CH1 As Control, ByRef CH2 As Control, ByRef CH3 As Control, ByRef CH3val As Integer)
        If _isLoaded = False Then
            AddHandler CB.CheckedChanged, AddressOf AnyCheckBoxClick
        End If
        If CH3val = 0 Then
            CH1.Enabled = False : CH2.Enabled = False : CH3.Enabled = False : CB.Checked = False
        Else
            CH1.Enabled = True : CH2.Enabled = True : CH3.Enabled = True : CB.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Sets only the box itself: zero means unchecked and any other value means checked.
    ''' </summary>
    Private Sub BindCheckBox(ByRef CB As CheckBox, ByRef Val As Integer)
        If _isLoaded = False Then
            AddHandler CB.CheckedChanged, AddressOf AnyCheckBoxClick
        End If
        If Val = 0 Then
            CB.Checked = False
        Else
            CB.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Both boxes share one handler, and PlotRenderer3.SetCheckBoxesFromState sets their states and
    ''' the panel from Val.
    ''' </summary>
    Private Sub BindCheckBoxPair(ByRef CB As CheckBox, ByRef CB2 As CheckBox, ByRef P As Panel, ByRef Val As Integer)
        If _isLoaded = False Then
            AddHandler CB.CheckedChanged, AddressOf AnyCheckBoxClick
            AddHandler CB2.CheckedChanged, AddressOf AnyCheckBoxClick
        End If
        PlotRenderer3.SetCheckBoxesFromState(CB, CB2, P, Val)
    End Sub
    Private Sub BindCheckBoxPairPanels(ByRef CB As CheckBox, ByRef CB2 As CheckBox, ByRef P As Panel, ByRef P2 As Panel, ByRef Val As Integer)
        If _isLoaded = False Then
            AddHandler CB.CheckedChanged, AddressOf AnyCheckBoxClick
            AddHandler CB2.CheckedChanged, AddressOf AnyCheckBoxClick
        End If
        PlotRenderer3.SetCheckBoxesFromState(CB, CB2, P, Val)
        ' The same boxes and value are applied a second time so the second panel follows the same
        ' state as the first.
        PlotRenderer3.SetCheckBoxesFromState(CB, CB2, P2, Val)
    End Sub
    ''' <summary>
    ''' Loads the items from the delimited string Val, then shows V3 as the text. Entering the box
    ''' calls CaptureComboText, and leaving it or changing the selection calls OnEditorTextChanged.
    ''' </summary>
    Private Sub BindComboBoxText(ByRef CBL As ComboBoxNC, ByVal Val As String, ByVal V3 As String)
        If _isLoaded = False Then
            AddHandler CBL.Enter, AddressOf CaptureComboText
            AddHandler CBL.Leave, AddressOf OnEditorTextChanged
            AddHandler CBL.SelectedValueChanged, AddressOf OnEditorTextChanged
        End If
        ChartHelpers.FillComboFromDelimited(CBL, Val)
        CBL.Text = V3
    End Sub
    ''' <summary>
    ''' V3 is a zero-based index into the items loaded from Val. It must be -1 or less than the item
    ''' count, otherwise setting SelectedIndex raises an exception.
    ''' </summary>
    Private Sub BindComboBoxIndex(ByRef CBL As ComboBoxNC, ByVal Val As String, ByVal V3 As Integer)
        If _isLoaded = False Then
            AddHandler CBL.SelectedIndexChanged, AddressOf ComboSettingChanged
        End If
        ChartHelpers.FillComboFromDelimited(CBL, Val)
        CBL.SelectedIndex = V3
    End Sub
    ''' <summary>
    ''' The line preview is redrawn from LineData on every call.
    ''' </summary>
    Private Sub BindLineGroupsButton(ByRef SplitBut As SplitButton, ByRef LineData As LegendStructures.LineGroupsStructure)
        If _isLoaded = False Then
            AddHandler SplitBut.GetWindowReady, AddressOf OnResetButtonClick
            AddHandler SplitBut.ButtonClicked, AddressOf LineButtonClick
            AddHandler SplitBut.CustomButtonClicked, AddressOf OnLineButtonClick
        End If
        PlotRenderer3.DrawLinePreview(0, SplitBut, LineData)
    End Sub
    ''' <summary>
    ''' Refreshes the button's picture from SymData on every call, whether or not handlers were
    ''' attached.
    ''' </summary>
    Private Sub BindSymbolButton(ByRef SplitBut As SplitButton, ByRef SymData As LegendStructures.SymbolStructure)
        If _isLoaded = False Then
            AddHandler SplitBut.ButtonClicked, AddressOf OnSymbolButtonClick
            AddHandler SplitBut.CustomButtonClicked, AddressOf OnSymbolPicked
            AddHandler SplitBut.GetWindowReady, AddressOf OnSplitButtonPressed
        End If
        PlotFormFactory.DrawSymbolImage(3, SymData, SplitBut.Image)
    End Sub
#End Region
End Class
End Namespace
