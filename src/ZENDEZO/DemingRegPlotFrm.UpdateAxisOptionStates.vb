' Loads the plot's settings into the options form and writes check-box changes back to them. The
' Populate routines refill the checked lists from the Plot collections. PopulateVLabelList and
' PopulateRefList also rebuild _indexArrayC and _indexArrayB, which map a list position to the
' entry shown there. The legend cases of CheckEnable_CheckChanged read those maps, GroupOrder and
' GroupIndexes through each list's SelectedIndex, so a list must be filled before its boxes are
' toggled. The Bind routines push one stored value into a control and wire its handlers only while
' _eventsEnabled is False; while that flag is False the shared handler returns at once, so loading
' check boxes does not run its write-back.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Folds the axis flags into four 0/1 summaries and enables Button1, Button2, Button5 and
    ''' Button153 from them. Axes 2 and 3 feed the _axis2 pair and axes 0 and 1 feed the _axis0
    ''' pair. "Major" is raised by an active major tick, major grid or reference line, and "minor"
    ''' by an active minor tick or minor grid.
    ''' </summary>
    Private Sub UpdateAxisOptionStates()
        ' All four start at 0, so a flag stays 0 unless a later test finds an active element. Each
        ' test can only raise a flag to 1, so the order of the tests among themselves does not
        ' change the result.
        _axis2MajorActive = 0
        _axis2MinorActive = 0
        _axis0MajorActive = 0
        _axis0MinorActive = 0



        ' Axis 3 raises the same _axis2MinorActive as axis 2, so the flag is 1 when either axis of
        ' the pair has a minor tick or minor grid turned on.
        If Plot.Axis(2).TickMinor.Active Then _axis2MinorActive = 1
        If Plot.Axis(3).TickMinor.Active Then _axis2MinorActive = 1
        If Plot.Axis(2).GridMinor.Active Then _axis2MinorActive = 1
        If Plot.Axis(3).GridMinor.Active Then _axis2MinorActive = 1

        If Plot.Axis(0).TickMinor.Active Then _axis0MinorActive = 1
        If Plot.Axis(1).TickMinor.Active Then _axis0MinorActive = 1
        If Plot.Axis(0).GridMinor.Active Then _axis0MinorActive = 1
        If Plot.Axis(1).GridMinor.Active Then _axis0MinorActive = 1

        ' Major elements include the reference line as well as the major tick and grid; for
        ' example, only Axis(3).Ref active is enough to make _axis2MajorActive 1.
        If Plot.Axis(2).TickMajor.Active Then _axis2MajorActive = 1
        If Plot.Axis(2).GridMajor.Active Then _axis2MajorActive = 1
        If Plot.Axis(2).Ref.Active Then _axis2MajorActive = 1
        If Plot.Axis(3).TickMajor.Active Then _axis2MajorActive = 1
        If Plot.Axis(3).GridMajor.Active Then _axis2MajorActive = 1
        If Plot.Axis(3).Ref.Active Then _axis2MajorActive = 1

        If Plot.Axis(0).TickMajor.Active Then _axis0MajorActive = 1
        If Plot.Axis(0).GridMajor.Active Then _axis0MajorActive = 1
        If Plot.Axis(0).Ref.Active Then _axis0MajorActive = 1

        If Plot.Axis(1).TickMajor.Active Then _axis0MajorActive = 1
        If Plot.Axis(1).GridMajor.Active Then _axis0MajorActive = 1
        If Plot.Axis(1).Ref.Active = 1 Then _axis0MajorActive = 1

        ' The scale tests run after all flag tests, so they override them. A Scale of 2 on axis 1
        ' clears both _axis0 flags whatever was found above, while 1 or any other value keeps
        ' them. Example: Axis(0).TickMajor active and Axis(1).Scale 2 leave _axis0MajorActive 0
        ' and Button2 disabled.
        Select Case Plot.Axis(1).Scale
            Case 1
            Case 2
                _axis0MajorActive = 0
                _axis0MinorActive = 0
        End Select
        ' Only axis 2's scale decides for the axis 2/3 pair; Axis(3).Scale is not consulted here.
        Select Case Plot.Axis(2).Scale
            Case 1
            Case 2
                _axis2MajorActive = 0
                _axis2MinorActive = 0
        End Select

        ' Each button is enabled exactly when its flag ended as 1: Button1 for axis 2/3 major,
        ' Button2 for axis 0/1 major, Button5 for axis 2/3 minor and Button153 for axis 0/1 minor.
        If _axis2MajorActive = 0 Then
            Button1.Enabled = False
        Else
            Button1.Enabled = True
        End If

        If _axis0MajorActive = 0 Then
            Button2.Enabled = False
        Else
            Button2.Enabled = True
        End If
        ' Button5 is also passed to ToggleControlAndFlag in the CheckBox8 case of
        ' CheckEnable_CheckChanged, so its Enabled state set here may be changed again by that
        ' handler.
        If _axis2MinorActive = 0 Then
            Button5.Enabled = False
        Else
            Button5.Enabled = True
        End If


        If _axis0MinorActive = 0 Then
            Button153.Enabled = False
        Else
            Button153.Enabled = True

        End If


    End Sub

    ''' <summary>
    ''' Lists every line from 1 to NumLines, checked when its Active flag is nonzero, so list
    ''' position n-1 shows line n; Line is the zero-based position to select. Inactive lines are
    ''' listed too, unlike in PopulateVLabelList.
    ''' </summary>
    Private Sub PopulateLineList(ByVal Line As Integer)
        ' Clearing first keeps list positions aligned with line numbers on every refill.
        GetCheckedListBox05.Items.Clear()
        Dim I As Integer
        Dim C As Boolean
        ' No item is added when NumLines is 0, and the loop body does not run.
        For I = 1 To Plot.NumLines
            If Plot.Line(I).Active = 0 Then
                C = False
            Else
                C = True
            End If
            GetCheckedListBox05.Items.Add(StringTable.ReadString(62018) & I.ToString, C)
        Next
        ' _flagE is True only while SelectedIndex is assigned. A SelectedIndexChanged handler
        ' raised synchronously by that assignment sees it True, and it is lowered right
        ' afterwards.
        _flagE = True
        GetCheckedListBox05.SelectedIndex = Line
        _flagE = False

    End Sub
    ''' <summary>
    ''' Lists the value labels of active lines first, then every value label numbered above
    ''' NumLines, and records in _indexArrayC which label index each list position shows. The
    ''' parameter is not used; the first item is selected whenever one exists.
    ''' </summary>
    Private Sub PopulateVLabelList(ByVal Line As Integer)
        GetCheckedListBox03.Items.Clear()
        Dim Cntr As Integer = 0
        Dim I As Integer
        ' ReDim Preserve sizes the map to upper bound NumVLab and keeps existing values. Slot 0 is
        ' never written because Cntr is incremented before each store, so list position p is found
        ' at _indexArrayC(p + 1).
        ReDim Preserve _indexArrayC(Plot.Legend.NumVLab)
        Dim C As Boolean
        For I = 1 To Plot.NumLines
            If Plot.Line(I).Active = 1 Then
                Cntr += 1
                _indexArrayC(Cntr) = I
                If Plot.Legend.ValueLabels2(I).Show = 0 Then
                    C = False
                Else
                    C = True
                End If
                GetCheckedListBox03.Items.Add(StringTable.ReadString(62018) & I.ToString, C)
            End If
        Next
        Dim J As Integer

        ' Labels beyond the lines are always listed whatever their Show state, with their
        ' RefLineLabel text instead of a numbered name. When NumVLab is not above NumLines this
        ' loop does not run.
        For J = Plot.NumLines + 1 To Plot.Legend.NumVLab
            Cntr += 1
            _indexArrayC(Cntr) = J

            If Plot.Legend.ValueLabels2(J).Show = 0 Then
                C = False
            Else
                C = True
            End If
            GetCheckedListBox03.Items.Add(Plot.Legend.ValueLabels2(J).RefLineLabel, C)
        Next
        ' The Cntr guard keeps index 0 from being selected on an empty list.
        If Cntr > 0 Then
            GetCheckedListBox03.SelectedIndex = 0
        End If


    End Sub
    ''' <summary>
    ''' Lists each comment by its text, checked when Active is nonzero. It then selects the position
    ''' that SpecialFunctions.CountCombinations returns for Com and the comment count minus one.
    ''' </summary>
    Private Sub PopulateCommentList(ByVal Com As Integer)
        GetCheckedListBox07.Items.Clear()
        Dim I As Integer
        Dim C As Boolean
        For I = 1 To Plot.Labs.NumComments
            C = If(Plot.Labs.Comments(I).Active = 0, False, True)
            GetCheckedListBox07.Items.Add(Plot.Labs.Comments(I).Text, C)
        Next
        ' Com is reused to hold the computed position; because it is ByVal, the caller's value is
        ' unchanged.
        Com = SpecialFunctions.CountCombinations(Com, Plot.Labs.NumComments - 1)
        GetCheckedListBox07.SelectedIndex = Com
    End Sub
    ''' <summary>
    ''' Lists group labels in the order given by GroupOrder, so list position p shows group
    ''' GroupOrder(p + 1). CheckEnable_CheckChanged resolves the selected group through GroupOrder
    ''' the same way.
    ''' </summary>
    Private Sub PopulateGroupLabelList(ByVal g As Integer)
        GetCheckedListBox04.Items.Clear()
        Dim I As Integer
        Dim St As String
        Dim C As Boolean
        ' NumGLab sets the count, so GroupOrder must hold entries 1 through NumGLab, each a valid
        ' GroupLabels index.
        For I = 1 To Plot.Legend.NumGLab

            St = StringTable.ReadString(62041) & Plot.Legend.GroupOrder(I).ToString
            C = True
            ' The check state is also read through GroupOrder, so it belongs to the group named in
            ' the text, not to the Ith group. Example: GroupOrder(1) = 4 puts group 4 first,
            ' checked from GroupLabels(4).Show.
            If Plot.Legend.GroupLabels(Plot.Legend.GroupOrder(I)).Show = 0 Then C = False
            GetCheckedListBox04.Items.Add(St, C)
        Next
        ' g is used directly as the zero-based list position.
        GetCheckedListBox04.SelectedIndex = g
    End Sub

    ''' <summary>
    ''' Lists one item per extra-symbol group, checked from Ref(I).Active. It then selects the
    ''' position that SpecialFunctions.Add returns for Index - 1 and 0.
    ''' </summary>
    Private Sub PopulateExtraGroupList(ByVal Index As Integer)
        GetCheckedListBox06.Items.Clear()
        Dim I As Integer
        Dim C As Boolean

        For I = 1 To Plot.ExtraSymbols.NumGroups
            ' Active is read as a condition, so any true or nonzero value checks the item.
            C = If(Plot.ExtraSymbols.Ref(I).Active, True, False)
            GetCheckedListBox06.Items.Add(StringTable.ReadString(62054) & I.ToString, C)
        Next
        Dim Ind As Integer = SpecialFunctions.Add(Index - 1, 0)
        GetCheckedListBox06.SelectedIndex = Ind


    End Sub
    ''' <summary>
    ''' Lists only the active references, each checked from the matching SymbolLabels entry, and
    ''' builds _indexArrayB from list position to reference number. It then selects the item that
    ''' shows Ref, falling back to the first item.
    ''' </summary>
    Private Sub PopulateRefList(ByVal Ref As Integer)
        Dim I As Integer
        Dim Cntr As Integer = 0
        Dim C As Boolean
        GetCheckedListBox02.Items.Clear()
        ' Upper bound NumRefs fits the case where every reference is active. Slot 0 stays unused,
        ' as in _indexArrayC, so the handler reads _indexArrayB(SelectedIndex + 1).
        ReDim Preserve _indexArrayB(Plot.ExtraSymbols.NumRefs)
        ' Inactive references get no list position, so positions and reference numbers differ once
        ' any reference is inactive.
        For I = 1 To Plot.ExtraSymbols.NumRefs
            If Plot.ExtraSymbols.Ref(I).Active Then
                Cntr += 1
                ' Example: with references 1 to 4 and only 1, 3 and 4 active, _indexArrayB(1..3) =
                ' 1, 3, 4, so list position 1 shows reference 3.
                _indexArrayB(Cntr) = I
                ' SymbolLabels is indexed by the reference number I, not by the list position.
                C = If(Plot.Legend.SymbolLabels(I).Show = 0, False, True)
                GetCheckedListBox02.Items.Add(StringTable.ReadString(62054) & I.ToString, C)
            End If
        Next
        If Cntr > 0 Then
            Dim J As Integer = 0
            ' _flagD stays True for the whole selection step, including the fallback, so handlers
            ' raised synchronously by these assignments see it set.
            _flagD = True
            For I = 1 To Cntr
                ' The search compares reference numbers, so Ref is a reference number, not a list
                ' position. In the example above, Ref = 3 matches at I = 2 and selects position 1.
                If _indexArrayB(I) = Ref Then
                    GetCheckedListBox02.SelectedIndex = I - 1
                    J = 1
                    Exit For
                End If
            Next
            ' J stays 0 when Ref is not among the active references, for example an inactive or
            ' out-of-range one, and the first item is selected instead. Any exception from that
            ' assignment is swallowed.
            If J = 0 Then
                Try
                    GetCheckedListBox02.SelectedIndex = 0
                Catch
                End Try
            End If
            _flagD = False
        End If
    End Sub


    ''' <summary>
    ''' Loads a spin box and wires its ValueChanged handler; the Double and Integer overloads differ
    ''' only in the type converted to Decimal.
    ''' </summary>
    Private Overloads Sub BindSpinBox(ByRef e As RenlevoControls.SpinBoxNC, ByVal Val As Double)
        ' Handlers are attached only while _eventsEnabled is False, so a reload with events on
        ' adds no second copy. Each call made while it is False attaches one more.
        If Not _eventsEnabled Then AddHandler e.ValueChanged, AddressOf SpinBoxValueChanged
        e.Value = CDec(Val)
    End Sub
    Private Overloads Sub BindSpinBox(ByRef e As RenlevoControls.SpinBoxNC, ByVal Val As Integer)
        If Not _eventsEnabled Then AddHandler e.ValueChanged, AddressOf SpinBoxValueChanged
        e.Value = CDec(Val)
    End Sub
    ''' <summary>
    ''' Wires OnStyleButtonClick under the same events-off rule; it loads no value into the button.
    ''' </summary>
    Private Sub BindButtonClick(ByRef e As Button)
        If Not _eventsEnabled Then AddHandler e.Click, AddressOf OnStyleButtonClick
    End Sub
    ''' <summary>
    ''' Wires the three fill split-button events, then redraws the button image from B on every
    ''' call. The image therefore follows the current fill settings even when no handler is added.
    ''' </summary>
    Private Sub BindSplitButtonFill(ByRef e As RenlevoControls.SplitButton, ByRef B As LegendStructures.FillStructure)
        If Not _eventsEnabled Then
            AddHandler e.ButtonClicked, AddressOf HandleFillColorChanged
            AddHandler e.CustomButtonClicked, AddressOf HandleFillColorClick
            AddHandler e.GetWindowReady, AddressOf ResetFillColor
        End If
        PlotRenderer3.UpdateSplitButtonImage(1, 0, e, B)
    End Sub

    ''' <summary>
    ''' Sets FF from a 0/nonzero flag and enables Win only when the flag is nonzero. For example,
    ''' Val 0 leaves Win disabled and FF unchecked, and Val 2 enables Win and checks FF.
    ''' </summary>
    Private Overloads Sub BindCheckBox(ByRef FF As CheckBox, ByRef Win As Control, ByRef Val As Integer)

        If Not _eventsEnabled Then
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
        ' Enabled is set before Checked. If a handler was attached earlier and _eventsEnabled is
        ' True, setting Checked runs CheckEnable_CheckChanged for FF; with events off that handler
        ' returns at once.
        If Val = 0 Then
            Win.Enabled = False
            FF.Checked = False
        Else
            Win.Enabled = True
            FF.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Follows the single-control rule, with both controls following the one flag.
    ''' </summary>
    Private Overloads Sub BindCheckBox(ByRef FF As CheckBox, ByRef Box1 As Control, ByRef Box2 As Control, ByRef Val As Integer)

        If Not _eventsEnabled Then
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
        If Val = 0 Then
            Box1.Enabled = False
            Box2.Enabled = False
            FF.Checked = False
        Else
            Box1.Enabled = True
            Box2.Enabled = True
            FF.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Follows the same rule, with all three controls following one flag.
    ''' </summary>
    Private Overloads Sub BindCheckBox(ByRef FF As CheckBox, ByRef Box1 As Control, ByRef Box2 As Control, ByRef Box3 As Control, ByRef Val As Integer)

        If Not _eventsEnabled Then
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
        If Val = 0 Then
            Box1.Enabled = False
            Box2.Enabled = False
            Box3.Enabled = False
            FF.Checked = False
        Else
            Box1.Enabled = True
            Box2.Enabled = True
            Box3.Enabled = True
            FF.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Only sets the check state; no control depends on this box here.
    ''' </summary>
    Private Overloads Sub BindCheckBox(ByRef FF As CheckBox, ByRef Var As Integer)

        If Not _eventsEnabled Then
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
        If Var = 0 Then
            FF.Checked = False
        Else
            FF.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Wires both boxes to the shared handler and lets PlotRenderer3.SetCheckBoxesFromState set
    ''' them and win from the single value Val.
    ''' </summary>
    Private Overloads Sub BindCheckBoxPair(ByRef FF As CheckBox, ByRef Ch As CheckBox, ByRef win As Control, ByRef Val As Integer)
        If Not _eventsEnabled Then
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
            AddHandler Ch.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
        PlotRenderer3.SetCheckBoxesFromState(FF, Ch, win, Val)
    End Sub

    Private Overloads Sub BindCheckBoxPair(ByRef RefCheck As CheckBox, ByRef FF As CheckBox, ByRef Win As Control, ByRef Win2 As Control, ByRef Val As Integer)

        If Not _eventsEnabled Then
            AddHandler RefCheck.CheckedChanged, AddressOf CheckEnable_CheckChanged
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
        ' The same boxes and value are applied twice, once with each control, so Win and Win2 are
        ' set by the same rule.
        PlotRenderer3.SetCheckBoxesFromState(RefCheck, FF, Win, Val)
        PlotRenderer3.SetCheckBoxesFromState(RefCheck, FF, Win2, Val)
    End Sub

    ''' <summary>
    ''' Two flags drive one group. Min sets Win through RefCheck, Maj sets Win2 through FF, and Win3
    ''' is synced against both boxes and both flags.
    ''' </summary>
    Private Sub BindCheckBoxPairGroup(ByRef RefCheck As CheckBox, ByRef FF As CheckBox, ByRef Win As Control, ByRef Win2 As Control, ByRef Win3 As Control, ByRef Min As Integer, ByRef Maj As Integer)
        If Not _eventsEnabled Then
            AddHandler RefCheck.CheckedChanged, AddressOf CheckEnable_CheckChanged
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
        PlotRenderer3.SetControlFromCheckBox(RefCheck, Win, Min)
        PlotRenderer3.SetControlFromCheckBox(FF, Win2, Maj)
        PlotRenderer3.SyncCheckBoxesWithFlags(RefCheck, FF, Win3, Min, Maj)
    End Sub

    ''' <summary>
    ''' Works like BindCheckBoxPairGroup, but the two shared controls Win3 and Win4 are set directly
    ''' here. The handlers are wired only after all controls have been set.
    ''' </summary>
    Private Sub BindCheckBoxQuadGroup(ByRef RefCheck As CheckBox, ByRef FF As CheckBox, ByRef Win As Control, ByRef Win2 As Control, ByRef Win3 As Control, ByRef Win4 As Control, ByRef Min As Integer, ByRef Maj As Integer)

        PlotRenderer3.SetControlFromCheckBox(RefCheck, Win, Min)
        PlotRenderer3.SetControlFromCheckBox(FF, Win2, Maj)

        ' Or on the two integers is bitwise and the result is read as a Boolean, so the shared
        ' controls are enabled when either flag is nonzero. For example, Min 0 and Maj 1 give 1
        ' and enable both, while Min 0 and Maj 0 disable both.
        If (Min Or Maj) Then
            Win3.Enabled = True
            Win4.Enabled = True
        Else
            Win3.Enabled = False
            Win4.Enabled = False
        End If
        If Not _eventsEnabled Then
            AddHandler RefCheck.CheckedChanged, AddressOf CheckEnable_CheckChanged
            AddHandler FF.CheckedChanged, AddressOf CheckEnable_CheckChanged
        End If
    End Sub

    ''' <summary>
    ''' Fills the combo's list from the delimited string e, then sets its Text to g, which need not
    ''' be one of the items. Leaving the box and picking a value both go to OnComboTextChanged.
    ''' </summary>
    Private Sub BindComboBoxText(ByRef f As RenlevoControls.ComboBoxNC, ByVal e As String, ByVal g As String)

        If Not _eventsEnabled Then
            AddHandler f.Leave, AddressOf OnComboTextChanged
            AddHandler f.SelectedValueChanged, AddressOf OnComboTextChanged
        End If
        Call ChartHelpers.FillComboFromDelimited(f, e)
        f.Text = g
    End Sub


    ''' <summary>
    ''' Fills the list from the delimited sName and selects by position, so iIndex must be a valid
    ''' zero-based position in the refilled list. Selection changes go to OnSettingComboChanged.
    ''' </summary>
    Private Sub BindComboBoxIndex(ByRef f As RenlevoControls.ComboBoxNC, ByVal sName As String, ByVal iIndex As Integer)

        If Not _eventsEnabled Then
            AddHandler f.SelectedIndexChanged, AddressOf OnSettingComboChanged
        End If
        Call ChartHelpers.FillComboFromDelimited(f, sName)
        f.SelectedIndex = iIndex
    End Sub
    ''' <summary>
    ''' Wires the line split-button events and redraws the line preview from B on every call.
    ''' </summary>
    Private Sub BindLineGroupsButton(ByRef e As RenlevoControls.SplitButton, ByRef B As LegendStructures.LineGroupsStructure)
        If Not _eventsEnabled Then
            AddHandler e.GetWindowReady, AddressOf ResetLineStyle
            AddHandler e.ButtonClicked, AddressOf ApplyLineSelection
            AddHandler e.CustomButtonClicked, AddressOf EditLineSelection
        End If
        PlotRenderer3.DrawLinePreview(0, e, B)
    End Sub
    ''' <summary>
    ''' Wires the symbol split-button events and, on every call, draws the symbol from B into the
    ''' button's current Image.
    ''' </summary>
    Private Sub BindSymbolButton(ByRef e As RenlevoControls.SplitButton, ByRef B As LegendStructures.SymbolStructure)
        If Not _eventsEnabled Then
            AddHandler e.ButtonClicked, AddressOf HandleSymbolImageChanged
            AddHandler e.CustomButtonClicked, AddressOf HandleSymbolImageClick
            AddHandler e.GetWindowReady, AddressOf ResetSymbolImage
        End If
        PlotFormFactory.DrawSymbolImage(3, B, e.Image)
    End Sub
    ''' <summary>
    ''' Shared CheckedChanged handler for the option boxes the Bind routines wire. Each box writes
    ''' its flag back to the setting it was loaded from (the selected legend entry for the legend
    ''' boxes), enables or disables the controls it was bound with, and the plot is redrawn once.
    ''' </summary>
    Private Sub CheckEnable_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' While loading, the Bind routines set Checked with events off. This guard keeps those
        ' assignments from writing into Plot or reaching CheckFormCode.
        If Not _eventsEnabled Then Exit Sub
        ' Matching is by control name, so the sender must be a CheckBox, and each case compares
        ' against one form control's Name.
        Select Case CType(sender, System.Windows.Forms.CheckBox).Name
            Case CheckBoxNC8.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC8, SplitButton13, Plot.Line45.Active)
            Case CheckBoxNC9.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC9, PanelNC14, Plot.Line45FillActive)
            Case CheckBoxNC1.Name
                ' A few boxes set a 0/1 flag directly and have no dependent control: NoInt, the
                ' data-label overrides, Legend.Active and the integers-only limits.
                Plot.NoInt = If(CheckBoxNC1.Checked, 1, 0)
            Case CheckBoxSlot09.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot09, Panel064, Plot.Labs.Title1(2).Active)
            Case CheckBoxSlot10.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot10, Panel05A, Plot.Labs.Title2(2).Active)
            Case CheckBoxSlot12.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot12, Panel042, Plot.Labs.Title1(3).Active)
            Case CheckBoxSlot11.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot11, Panel032, Plot.Labs.Title2(3).Active)
            Case CheckBox35.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox35, Panel02, Plot.Labs.Title1(0).Active)
            Case CheckBox4.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox4, Panel72, Plot.Labs.Title2(0).Active)
            Case CheckBox1B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox1B, Panel083, Plot.Labs.Title1(1).Active)
            Case CheckBox2A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox2A, Panel073, Plot.Labs.Title2(1).Active)
            Case CheckBox13A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox13A, Panel033, Plot.Axis(0).Label.Active)
            Case CheckBox12A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox12A, ScalePanel, Plot.Axis(1).Label.Active)
            Case RegressionCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(RegressionCheckBox, ResultsPanel, Plot.Axis(2).Label.Active)
            Case CheckBox113.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox113, DataPanel, Plot.Axis(3).Label.Active)
            Case CheckBox1.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox1, Panel2, Plot.DataLabel.Active)
            Case CheckBox3.Name
                Plot.DataLabelOverrideColor = If(CheckBox3.Checked, 1, 0)
            Case CheckBox2.Name
                Plot.DataLabelOverrideSize = If(CheckBox2.Checked, 1, 0)
            Case CheckBox15.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox15, Panel04, Plot.Axis(0).Line.Active)
            Case CheckBox142.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox142, Panel1, Plot.Axis(1).Line.Active)
            Case CheckBox26.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox26, Panel163, Plot.Axis(2).Line.Active)
            Case CheckBox25.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox25, Panel152, Plot.Axis(3).Line.Active)
            Case CheckBox24.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox24, PlotPanel, Plot.Axis(0).Ref.Active)
            Case CheckBox23.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox23, Panel27, Plot.Axis(1).Ref.Active)
            Case CheckBox28.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox28, Panel36, Plot.Axis(2).Ref.Active)
            Case CheckBox27.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox27, ControlsPanel, Plot.Axis(3).Ref.Active)
            Case CheckBox20.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox20, Panel124, Plot.Axis(0).TickMajor.Active)
            Case CheckBox19.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox19, Panel10A, Plot.Axis(1).TickMajor.Active)
            Case CheckBox222.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox222, Panel113, Plot.Axis(0).TickMinor.Active)
            Case CheckBox21.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox21, Panel092, Plot.Axis(1).TickMinor.Active)
            Case CheckBox30.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox30, Panel20, Plot.Axis(2).TickMajor.Active)
            Case CheckBox29.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox29, Panel182, Plot.Axis(3).TickMajor.Active)
            Case CheckBox32.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox32, Panel19, Plot.Axis(2).TickMinor.Active)
            Case CheckBox31.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox31, Panel173, Plot.Axis(3).TickMinor.Active)
            Case CheckBox1A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox1A, RunButtonA, Plot.Symbols.ShowSymbols)
            Case CheckBox03.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox03, Panel034, Plot.DataLine(0).Active)
            Case CheckBox09.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox09, Panel045, Plot.DataLine(1).Active)
            Case CheckBox04.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox04, Panel025, Plot.DataLine(2).Active)
            Case CheckBox102.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox102, Panel012, Plot.DataLine(3).Active)
            Case CheckBox022.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox022, Panel052, Plot.DataTick(0).Active)
            Case CheckBox17A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox17A, Panel082, Plot.DataTick(1).Active)
            Case CheckBox16.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox16, Panel07, Plot.DataTick(2).Active)
            Case CheckBox18.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox18, Panel063, Plot.DataTick(3).Active)
            Case CheckBoxSlot23.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot23, Panel11, Plot.DataBar(0).Active)
            Case CheckBoxSlot24.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot24, Panel12A, Plot.DataBar(1).Active)
            Case CheckBoxSlot25.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot25, Panel102, Plot.DataBar(2).Active)
            Case CheckBox01.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox01, Panel093, Plot.DataBar(3).Active)
            Case CheckBoxSlot14.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot14, Panel193, Plot.BorderBoxVert.Active)
            Case CheckBoxSlot13.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot13, Panel183, Plot.BorderBoxHort.Active)
            Case CheckBox06.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox06, Panel172, Plot.BorderDotVert.Active)
            Case CheckBox05.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox05, Panel162, Plot.BorderDotHort.Active)
            Case CheckBox032.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox032, Panel21, Plot.BorderDTraceVert.Active)
            Case CheckBox043.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox043, Panel202, Plot.BorderDTraceHort.Active)
            Case CheckBox012.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox012, Panel153, Plot.BorderHistoVert.Active)
            Case CheckBox023.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox023, Panel144, Plot.BorderHistoHort.Active)
            Case CheckBox5A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox5A, Panel5, Plot.PlotData.ShowBackgroundFrame)
            Case CheckBox7A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox7A, Panel114, Plot.PlotData.ShowBackgroundFill)
            Case CheckBox9A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox9A, Panel92, Plot.PlotData.ShowInteriorFill)
            Case ShowPointsCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowPointsCheckBox, FooterNcPanel, Plot.SunFlower.Active)
            Case CheckBox02.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox02, PanelNc7, Plot.Legend.Label.Active)
            Case CheckBox013.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox013, Panel022, Plot.Legend.Label2.Active)
            Case CheckBoxSlot08.Name
                Plot.Legend.Active = If(CheckBoxSlot08.Checked, 1, 0)
            Case CheckBox282.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox282, Panel30A, Plot.Legend.ShowFrame)
            Case CheckBox40.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox40, Panel422, Plot.Legend.ShowFill)
            Case CheckBoxNc4.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc4, Panel62, Plot.Legend.ShowGroups)
                ' Besides the panel passed to ToggleControlAndFlag, two more panels follow this
                ' box's checked state directly.
                Panel08.Enabled = CheckBoxNc4.Checked
                ChartPanel.Enabled = CheckBoxNc4.Checked
            Case CheckBoxNc6.Name
                ' Legend-entry boxes act on the entry selected in its list. The list position is
                ' zero-based while the arrays start at 1, hence the +1. The position is then
                ' mapped through GroupOrder for group labels, GroupIndexes for
                ' GetCheckedListBox01, _indexArrayC for value labels and _indexArrayB for
                ' references. Example: position 1 in the reference list with _indexArrayB(2) = 3
                ' writes SLab(3).
                Plot.Legend.GLab(Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)).NewColumn = If(CheckBoxNc6.Checked, 1, 0)
            Case CheckBox033.Name
                Plot.Legend.TLab(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).NewColumn = If(CheckBox033.Checked, 1, 0)
            Case CheckBoxNc2.Name
                Plot.Legend.VLab(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).NewColumn = If(CheckBoxNc2.Checked, 1, 0)
            Case CheckBoxNc3.Name
                Plot.Legend.SLab(_indexArrayB(GetCheckedListBox02().SelectedIndex + 1)).NewColumn = If(CheckBoxNc3.Checked, 1, 0)
            Case CheckBox042.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox042, Panel03, Plot.Legend.GLab(Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)).ShowVertSpace)
            Case CheckBox052.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox052, Panel044, Plot.Legend.TLab(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).ShowVertSpace)
            Case CheckBox062.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox062, Panel053, Plot.Legend.VLab(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).ShowVertSpace)
            Case CheckBox07.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox07, Panel06A, Plot.Legend.SLab(_indexArrayB(GetCheckedListBox02().SelectedIndex + 1)).ShowVertSpace)
            Case CheckBox082.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox082, Panel09, Plot.Legend.GLab(Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)).CustomTitle)
            Case CheckBox092.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox092, Panel104, Plot.Legend.TLab(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).CustomTitle)
            Case CheckBox10A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox10A, Panel112, Plot.Legend.VLab(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).CustomTitle)
            Case CheckBox11A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox11A, Panel123, Plot.Legend.SLab(_indexArrayB(GetCheckedListBox02().SelectedIndex + 1)).CustomTitle)
            Case CheckBox110.Name
                Plot.DataLimits.XIntsOnly = If(CheckBox110.Checked, 1, 0)
            Case CheckBox33.Name
                Plot.DataLimits.YIntsOnly = If(CheckBox33.Checked, 1, 0)
            Case CheckBox22.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox22, Panel9, Plot.Legend.GLab(Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)).CustomFont)
            Case CheckBox14A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox14A, Panel103, Plot.Legend.GLab(Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)).CustomLabel)
            Case CheckBox3A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox3A, Panel82, Plot.Legend.GLab(Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)).CustomLayout)
            Case CheckBoxNc1A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc1A, PanelNc3, Plot.Legend.GLab(Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)).CustomSize)
            Case CheckBox43.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox43, PanelNc6, Plot.Legend.TLab(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).ShowByGroups)
            Case CheckBox210.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox210, Panel143, Plot.Legend.TLab(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).CustomFont)
            Case CheckBox111.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox111, Panel13, Plot.Legend.TLab(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).CustomLayout)
            Case CheckBox42.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox42, Panel122, Plot.Legend.TLab(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).CustomWidth)
            Case CheckBox34.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox34, Panel115, Plot.Legend.TLab(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).CustomLength)
            Case CheckBox18A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox18A, Panel12, Plot.Legend.VLab(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).CustomFont)
            Case CheckBox17.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox17, Panel10, Plot.Legend.VLab(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).CustomLayout)
            Case CheckBox16A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox16A, Panel08A, Plot.Legend.VLab(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).CustomWidth)
            Case CheckBox15A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox15A, Panel06, Plot.Legend.VLab(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).CustomLength)
            Case CheckBox37.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox37, Panel33, Plot.Legend.SLab(_indexArrayB(GetCheckedListBox02().SelectedIndex + 1)).CustomFont)
            Case CheckBox36.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox36, Panel31, Plot.Legend.SLab(_indexArrayB(GetCheckedListBox02().SelectedIndex + 1)).CustomLayout)
            Case CheckBoxNc5.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc5, PanelNc5, Plot.Legend.SLab(_indexArrayB(GetCheckedListBox02().SelectedIndex + 1)).CustomSize)
            Case CheckBox7.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox7, Button4, Plot.DemingRegLine.Active)
            Case CheckBox5.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox5, Panel4, Plot.DemingRegFill.Active)
            Case CheckBoxSlot03.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot03, ExportButton, Plot.DemingResidLine.Active)
            Case CheckBox8.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox8, Button5, Plot.DemingCLMeanLine.Active)
                ' A line and its fill share one spin box, enabled while either of the two flags is
                ' nonzero. The same test follows both cases, so turning the line off while the
                ' fill stays on keeps SpinBox1 enabled.
                SpinBox1.Enabled = (Plot.DemingCLMeanLine.Active <> 0 Or Plot.DemingCLMeanFill.Active <> 0)
            Case CheckBox6.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox6, Button6, Plot.DemingCLMeanFill.Active)
                SpinBox1.Enabled = (Plot.DemingCLMeanLine.Active <> 0 Or Plot.DemingCLMeanFill.Active <> 0)
            Case ResidualsCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ResidualsCheckBox, ReportButton, Plot.RobRegM.Active)
            Case ConfidenceCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ConfidenceCheckBox, HelpButtonB, Plot.RobRegQ.Active)
            Case ShowLegendCheckBoxA.Name
                PlotRenderer3.ToggleControlAndFlag(ShowLegendCheckBoxA, CancelButtonA, Plot.LinRegXY.Active)
            Case ShowGridCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowGridCheckBox, ApplyButton, Plot.OrthReg.Active)
            Case ShowLineCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowLineCheckBox, RunButton, Plot.RegLine.Active)
            Case CheckBoxNC2A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC2A, PanelNC5A, Plot.RegFill.Active)
            Case PLLineCheck.Name
                PlotRenderer3.ToggleControlAndFlag(PLLineCheck, Button11, Plot.CLInd.Active)
                SpinBox5.Enabled = (Plot.CLInd.Active <> 0 Or Plot.CLIndFill.Active <> 0)
            Case CheckBox12.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox12, Button15, Plot.CLIndFill.Active)
                SpinBox5.Enabled = (Plot.CLInd.Active <> 0 Or Plot.CLIndFill.Active <> 0)
            Case ConBandLineCheck.Name
                PlotRenderer3.ToggleControlAndFlag(ConBandLineCheck, Button10, Plot.ConBand.Active)
                SpinBox4.Enabled = (Plot.ConBand.Active <> 0 Or Plot.ConBandFill.Active <> 0)
            Case CheckBox10.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox10, Button14, Plot.ConBandFill.Active)
                SpinBox4.Enabled = (Plot.ConBand.Active <> 0 Or Plot.ConBandFill.Active <> 0)
            Case CheckBox11.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox11, Button9, Plot.CLMean.Active)
                SpinBox3.Enabled = (Plot.CLMean.Active <> 0 Or Plot.CLMeanFill.Active <> 0)
            Case CheckBox13.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox13, Button13, Plot.CLMeanFill.Active)
                SpinBox3.Enabled = (Plot.CLMean.Active <> 0 Or Plot.CLMeanFill.Active <> 0)
            Case CheckBox14.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox14, Button8, Plot.ProbEllipse.Active)
                SpinBox2.Enabled = (Plot.ProbEllipse.Active <> 0 Or Plot.ProbEllipseFill.Active <> 0)
            Case CheckBox9.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox9, Button12, Plot.ProbEllipseFill.Active)
                SpinBox2.Enabled = (Plot.ProbEllipse.Active <> 0 Or Plot.ProbEllipseFill.Active <> 0)
            Case CheckBoxSlot02.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot02, PrintButtonA, Plot.Poly.Active)
                ' The same either-flag rule covers the Poly, Loess, MedSmooth, Spline and ConnLine
                ' pairs, with a panel in place of a spin box.
                PanelNC2.Enabled = (Plot.Poly.Active <> 0 Or Plot.PolyFill.Active <> 0)
            Case CheckBoxNC6A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC6A, PanelNC9, Plot.PolyFill.Active)
                PanelNC2.Enabled = (Plot.Poly.Active <> 0 Or Plot.PolyFill.Active <> 0)
            Case CheckBoxSlot01.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot01, HelpButtonA, Plot.Loess.Active)
                PanelNC1.Enabled = (Plot.Loess.Active <> 0 Or Plot.LoessFill.Active <> 0)
            Case CheckBoxNC5A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC5A, PanelNC8, Plot.LoessFill.Active)
                PanelNC1.Enabled = (Plot.Loess.Active <> 0 Or Plot.LoessFill.Active <> 0)
            Case ShowLegendCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowLegendCheckBox, CancelButtonB, Plot.MedSmooth.Active)
                PanelNC4.Enabled = (Plot.MedSmooth.Active <> 0 Or Plot.MedSmoothFill.Active <> 0)
            Case CheckBoxNC3A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC3A, PanelNC6A, Plot.MedSmoothFill.Active)
                PanelNC4.Enabled = (Plot.MedSmooth.Active <> 0 Or Plot.MedSmoothFill.Active <> 0)
            Case ShowResidualsCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowResidualsCheckBox, OkButton, Plot.Spline.Active)
                PanelNC3A.Enabled = (Plot.Spline.Active <> 0 Or Plot.SplineFill.Active <> 0)
            Case CheckBoxNC4A.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC4A, PanelNC7A, Plot.SplineFill.Active)
                PanelNC3A.Enabled = (Plot.Spline.Active <> 0 Or Plot.SplineFill.Active <> 0)
            Case ShowBandCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowBandCheckBox, ApplyButtonA, Plot.ConnLine.Active)
                PanelNC11.Enabled = (Plot.ConnLine.Active <> 0 Or Plot.ConnFill.Active <> 0)
            Case CheckBoxNC7.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC7, PanelNC10, Plot.ConnFill.Active)
                PanelNC11.Enabled = (Plot.ConnLine.Active <> 0 Or Plot.ConnFill.Active <> 0)
            Case CheckBox08.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox08, Panel024, Plot.MeanLineVert.Active)
            Case CheckBox072.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox072, Panel01, Plot.MeanLineHort.Active)
            Case CheckBoxSlot19.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot19, Panel142, Plot.Axis(0).GridMajor.Active)
            Case CheckBoxSlot21.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot21, Panel133, Plot.Axis(0).GridMinor.Active)
            Case CheckBoxSlot20.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot20, Panel26, Plot.GridLine1(1).Active)
            Case CheckBoxSlot18.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot18, Panel25, Plot.GridLine2(1).Active)
            Case CheckBoxSlot15.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot15, Panel22, Plot.Axis(3).GridMajor.Active)
            Case CheckBoxSlot16.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot16, Panel212, Plot.Axis(3).GridMinor.Active)
            Case CheckBoxSlot17.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot17, Panel24, Plot.GridLine1(0).Active)
            Case CheckBoxSlot22.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot22, Panel272, Plot.GridLine2(0).Active)
        End Select
        ' Reached for every sender once the guard passes, including a name that matches no case.
        CheckFormCode()
    End Sub
End Class
End Namespace
