Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles every formatting checkbox on the form. It finds the sender by its Name, switches the
    ''' matching settings flag in _scatterPlot, updates the related controls and then starts a
    ''' preview redraw.
    ''' </summary>
    Private Sub PlotCheckBoxChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Changes raised before the form is marked initialized are ignored. Checkboxes set from
        ' code while the form loads therefore neither write back into the plot settings nor start
        ' a redraw.
        If _initialized Then
            ' These index variables are set only in the legend cases. They hold positions in the
            ' legend label arrays, looked up from the item selected in the matching list.
            Dim GroupIndex As Integer
            Dim TLabOrder As Integer
            Dim VLabOrder As Integer
            Dim SLabOrder As Integer
            ' Declared as the base types so that one set of locals fits every case. The panel
            ' variables also hold buttons and a spin box in some cases.
            Dim MovingCheckBox As CheckBox
            Dim SecondCheckBox As CheckBox
            Dim MovingPanel As Control
            Dim SecondPanel As Control
            Dim ThirdPanel As Control
            '
            Select Case DirectCast(sender, CheckBox).Name
                'Background frame, background fill and interior fill
                Case GetOptionCheckBox1().Name
                    ' Each case follows the same order: read the checkbox and its option control
                    ' into locals, pass them to the helper with the settings flag, then store them
                    ' back through the setters. The setters cast with CType, so each must match
                    ' the control type its getter returns, or an InvalidCastException is thrown.
                    MovingCheckBox = GetOptionCheckBox1()
                    MovingPanel = GetContentPanel3()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.PD.ShowBackgroundFrame)
                    Call SetContentPanel3(CType(MovingPanel, PanelNC))
                    Call SetOptionCheckBox1(CType(MovingCheckBox, CheckBoxNC))
                Case GetOptionCheckBox2().Name
                    MovingCheckBox = GetOptionCheckBox2()
                    MovingPanel = GetContentPanel6()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.PD.ShowBackgroundFill)
                    Call SetContentPanel6(CType(MovingPanel, PanelNC))
                    Call SetOptionCheckBox2(CType(MovingCheckBox, CheckBoxNC))
                Case GetOptionCheckBox3().Name
                    MovingCheckBox = GetOptionCheckBox3()
                    MovingPanel = GetContentPanel5()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.PD.ShowInteriorFill)
                    Call SetContentPanel5(CType(MovingPanel, PanelNC))
                    Call SetOptionCheckBox3(CType(MovingCheckBox, CheckBoxNC))
                    'Axis Labels
                Case GetCheckBox05().Name
                    MovingCheckBox = GetCheckBox05()
                    MovingPanel = GetPanel033()
                    ' Axis entries 0 to 3 each have their own label, line, reference, tick and
                    ' grid settings. Each group of four cases below handles one element across all
                    ' four axes.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(0).Label.Active)
                    Call SetPanel032(CType(MovingPanel, PanelNC))
                    Call SetCheckBox052(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox04().Name
                    MovingCheckBox = GetCheckBox04()
                    MovingPanel = GetPanel83()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(1).Label.Active)
                    Call SetPanel82(CType(MovingPanel, PanelNC))
                    Call SetCheckBox04(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox25().Name
                    MovingCheckBox = GetCheckBox25()
                    MovingPanel = GetPanel2()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(2).Label.Active)
                    Call SetPanel22(CType(MovingPanel, PanelNC))
                    Call SetCheckBox25(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox032().Name
                    MovingCheckBox = GetCheckBox032()
                    MovingPanel = GetPanel72()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(3).Label.Active)
                    Call SetPanel72(CType(MovingPanel, PanelNC))
                    Call SetCheckBox032(CType(MovingCheckBox, CheckBoxNC))
                    'Axis Lines
                Case GetCheckBox07().Name
                    MovingCheckBox = GetCheckBox07()
                    MovingPanel = GetPanel04()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(0).Line.Active)
                    Call SetPanel043(CType(MovingPanel, PanelNC))
                    Call SetCheckBox07(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox06().Name
                    MovingCheckBox = GetCheckBox06()
                    MovingPanel = GetPanel9()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(1).Line.Active)
                    Call SetPanel9(CType(MovingPanel, PanelNC))
                    Call SetCheckBox06(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox18().Name
                    MovingCheckBox = GetCheckBox18()
                    MovingPanel = GetPanelNcSlot05()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(2).Line.Active)
                    Call SetPanelNcSlot05(CType(MovingPanel, PanelNC))
                    Call SetCheckBox18(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox17().Name
                    MovingCheckBox = GetCheckBox17()
                    MovingPanel = GetPanelNcSlot04()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(3).Line.Active)
                    Call SetPanelNcSlot04(CType(MovingPanel, PanelNC))
                    Call SetCheckBox172(CType(MovingCheckBox, CheckBoxNC))
                    'Show reference numbers
                Case GetCheckBox16().Name
                    MovingCheckBox = GetCheckBox16()
                    MovingPanel = GetPanel053()
                    ' The reference label flag is copied from the reference flag after the helper
                    ' has run. Showing or hiding reference numbers therefore always shows or hides
                    ' their labels too.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(0).Ref.Active)
                    Call SetPanel052(CType(MovingPanel, PanelNC))
                    Call SetCheckBox162(CType(MovingCheckBox, CheckBoxNC))
                    _scatterPlot.Axis(0).Ref.Label.Active = _scatterPlot.Axis(0).Ref.Active
                    ' The grid controls depend on the reference, tick and grid states, so they are
                    ' refreshed after each of these changes.
                    Call UpdateGridControlsState()
                Case GetCheckBox15().Name
                    MovingCheckBox = GetCheckBox15()
                    MovingPanel = GetPanel102()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(1).Ref.Active)
                    Call SetPanel102(CType(MovingPanel, PanelNC))
                    Call SetCheckBox152(CType(MovingCheckBox, CheckBoxNC))
                    _scatterPlot.Axis(1).Ref.Label.Active = _scatterPlot.Axis(1).Ref.Active
                    Call UpdateGridControlsState()
                Case GetCheckBox20().Name
                    MovingCheckBox = GetCheckBox20()
                    MovingPanel = GetPanel11()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(2).Ref.Active)
                    Call SetPanel112(CType(MovingPanel, PanelNC))
                    Call SetCheckBox20(CType(MovingCheckBox, CheckBoxNC))
                    _scatterPlot.Axis(2).Ref.Label.Active = _scatterPlot.Axis(2).Ref.Active
                    Call UpdateGridControlsState()
                Case GetCheckBox19().Name
                    MovingCheckBox = GetCheckBox19()
                    MovingPanel = GetPanel12()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(3).Ref.Active)
                    Call SetPanel1(CType(MovingPanel, PanelNC))
                    Call SetCheckBox19(CType(MovingCheckBox, CheckBoxNC))
                    _scatterPlot.Axis(3).Ref.Label.Active = _scatterPlot.Axis(3).Ref.Active
                    Call UpdateGridControlsState()
                    'Axis Ticks
                Case GetCheckBox12().Name
                    MovingCheckBox = GetCheckBox12()
                    MovingPanel = GetPanelNcSlot01()
                    ' The tick cases refresh the grid controls as well, since the grid settings
                    ' follow the tick state.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(0).TickMajor.Active)
                    Call SetPanelNcSlot01(CType(MovingPanel, PanelNC))
                    Call SetCheckBox12(CType(MovingCheckBox, CheckBoxNC))
                    Call UpdateGridControlsState()
                Case GetCheckBox11().Name
                    MovingCheckBox = GetCheckBox11()
                    MovingPanel = GetPanelSlot54()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(1).TickMajor.Active)
                    Call SetPanelSlot54(CType(MovingPanel, PanelNC))
                    Call SetCheckBox11(CType(MovingCheckBox, CheckBoxNC))
                    Call UpdateGridControlsState()
                Case GetCheckBox22().Name
                    MovingCheckBox = GetCheckBox22()
                    MovingPanel = GetPanelNcSlot09()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(2).TickMajor.Active)
                    Call SetPanelNcSlot09(CType(MovingPanel, PanelNC))
                    Call SetCheckBox22(CType(MovingCheckBox, CheckBoxNC))
                    Call UpdateGridControlsState()
                Case GetCheckBox21().Name
                    MovingCheckBox = GetCheckBox21()
                    MovingPanel = GetPanelNcSlot07()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(3).TickMajor.Active)
                    Call SetPanelNcSlot07(CType(MovingPanel, PanelNC))
                    Call SetCheckBox21(CType(MovingCheckBox, CheckBoxNC))
                    Call UpdateGridControlsState()
                Case GetCheckBox14().Name
                    MovingCheckBox = GetCheckBox14()
                    MovingPanel = GetPanelSlot55()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(0).TickMinor.Active)
                    Call SetPanelNcSlot00(CType(MovingPanel, PanelNC))
                    Call SetCheckBox14(CType(MovingCheckBox, CheckBoxNC))
                    Call UpdateGridControlsState()
                Case GetCheckBox132().Name
                    MovingCheckBox = GetCheckBox132()
                    MovingPanel = GetPanelSlot53()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(1).TickMinor.Active)
                    Call SetPanelSlot53(CType(MovingPanel, PanelNC))
                    Call SetCheckBox13(CType(MovingCheckBox, CheckBoxNC))
                    Call UpdateGridControlsState()
                Case GetCheckBox24().Name
                    MovingCheckBox = GetCheckBox24()
                    MovingPanel = GetPanelNcSlot08()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(2).TickMinor.Active)
                    Call SetPanelNcSlot08(CType(MovingPanel, PanelNC))
                    Call SetCheckBox24(CType(MovingCheckBox, CheckBoxNC))
                    Call UpdateGridControlsState()
                Case GetCheckBox23().Name
                    MovingCheckBox = GetCheckBox23()
                    MovingPanel = GetPanelNcSlot06()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(3).TickMinor.Active)
                    Call SetPanelNcSlot06(CType(MovingPanel, PanelNC))
                    Call SetCheckBox23(CType(MovingCheckBox, CheckBoxNC))
                    Call UpdateGridControlsState()
                    'Data Lines
                Case GetCheckBoxNC48().Name
                    MovingCheckBox = GetCheckBoxNC48()
                    MovingPanel = get_Panel12()
                    ' Data lines, data bars and value numbers each have four entries, indexed 0 to
                    ' 3. These cases change only the entry's Active flag and its option control.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataLine(0).Active)
                    Call set_Panel12(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC48(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox012().Name
                    MovingCheckBox = GetCheckBox012()
                    MovingPanel = get_Panel13()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataLine(1).Active)
                    Call set_Panel13(CType(MovingPanel, PanelNC))
                    Call SetCheckBox012(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBoxNC49().Name
                    MovingCheckBox = GetCheckBoxNC49()
                    MovingPanel = get_Panel11()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataLine(2).Active)
                    Call set_Panel11(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC49(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox02().Name
                    MovingCheckBox = GetCheckBox02()
                    MovingPanel = get_Panel10()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataLine(3).Active)
                    Call set_Panel10(CType(MovingPanel, PanelNC))
                    Call SetCheckBox02(CType(MovingCheckBox, CheckBoxNC))
                    'Draw Data Bar
                Case GetCheckBoxNC43().Name
                    MovingCheckBox = GetCheckBoxNC43()
                    MovingPanel = GetPanel32()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataBar(0).Active)
                    Call SetPanel32(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC43(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBoxNC44().Name
                    MovingCheckBox = GetCheckBoxNC44()
                    MovingPanel = GetPanel4()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataBar(1).Active)
                    Call SetPanel44(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC44(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBoxNC45().Name
                    MovingCheckBox = GetCheckBoxNC45()
                    MovingPanel = GetPanel23()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataBar(2).Active)
                    Call SetPanel23(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC45(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBoxNC46().Name
                    MovingCheckBox = GetCheckBoxNC46()
                    MovingPanel = GetPanel13()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataBar(3).Active)
                    Call SetPanel14(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC46(CType(MovingCheckBox, CheckBoxNC))
                    'Show Value Numbers
                Case GetCheckBoxNC47().Name
                    MovingCheckBox = GetCheckBoxNC47()
                    MovingPanel = get_Panel14()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataTick(0).Active)
                    Call set_Panel14(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC47(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox09().Name
                    MovingCheckBox = GetCheckBox09()
                    MovingPanel = get_Panel17()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataTick(1).Active)
                    Call set_Panel17(CType(MovingPanel, PanelNC))
                    Call SetCheckBox09(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox08().Name
                    MovingCheckBox = GetCheckBox08()
                    MovingPanel = get_Panel16()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataTick(2).Active)
                    Call set_Panel16(CType(MovingPanel, PanelNC))
                    Call SetCheckBox08(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox10().Name
                    MovingCheckBox = GetCheckBox10()
                    MovingPanel = get_Panel15()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.DataTick(3).Active)
                    Call set_Panel15(CType(MovingPanel, PanelNC))
                    Call SetCheckBox10(CType(MovingCheckBox, CheckBoxNC))
                    'Show Grid Lines
                Case GetCheckBoxNC35().Name
                    MovingCheckBox = GetCheckBoxNC35()
                    MovingPanel = GetPanelNcSlot11()
                    ' Major and minor grid lines are handled here only for axis entries 3 and 0.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(3).GridMajor.Active)
                    Call SetPanelNcSlot11(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC35(CType(MovingCheckBox, CheckBoxNC))
                    Call UpdateGridControlsState()
                Case GetCheckBoxNC36().Name
                    MovingCheckBox = GetCheckBoxNC36()
                    MovingPanel = GetPanelNcSlot10()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(3).GridMinor.Active)
                    Call SetPanelNcSlot10(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC36(CType(MovingCheckBox, CheckBoxNC))
                    Call UpdateGridControlsState()
                Case GetCheckBoxNC39().Name
                    MovingCheckBox = GetCheckBoxNC39()
                    MovingPanel = GetPanelNcSlot03()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(0).GridMajor.Active)
                    Call SetPanelNcSlot03(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC39(CType(MovingCheckBox, CheckBoxNC))
                    Call UpdateGridControlsState()
                Case GetCheckBoxNC41().Name
                    MovingCheckBox = GetCheckBoxNC41()
                    MovingPanel = GetPanelNcSlot02()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Axis(0).GridMinor.Active)
                    Call SetPanelNcSlot02(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC41(CType(MovingCheckBox, CheckBoxNC))
                    Call UpdateGridControlsState()
                Case GetCheckBoxNC40().Name
                    MovingCheckBox = GetCheckBoxNC40()
                    MovingPanel = GetPanelNcSlot15()
                    ' The extra lines are rebuilt from all four grid line entries, not just the
                    ' one changed. The built list then reflects the current Active state of every
                    ' entry.
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.GridLine1(1).Active)
                    Call SetPanelNcSlot15(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC40(CType(MovingCheckBox, CheckBoxNC))
                    ' This rebuild call is the same in all four grid line cases. A new grid line
                    ' entry must be added to this call in each of them.
                    Call PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                Case GetCheckBoxNC38().Name
                    MovingCheckBox = GetCheckBoxNC38()
                    MovingPanel = GetPanelNcSlot14()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.GridLine2(1).Active)
                    Call SetPanelNcSlot14(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC38(CType(MovingCheckBox, CheckBoxNC))
                    Call PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                Case GetCheckBoxNC37().Name
                    MovingCheckBox = GetCheckBoxNC37()
                    MovingPanel = GetPanelNcSlot13()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.GridLine1(0).Active)
                    Call SetPanelNcSlot13(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC37(CType(MovingCheckBox, CheckBoxNC))
                    Call PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                Case GetCheckBoxNC42().Name
                    MovingCheckBox = GetCheckBoxNC42()
                    MovingPanel = GetPanelNcSlot16()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.GridLine2(0).Active)
                    Call SetPanelNcSlot16(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC42(CType(MovingCheckBox, CheckBoxNC))
                    Call PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                    'Legend
                Case GetCheckBoxNC21().Name
                    MovingCheckBox = GetCheckBoxNC21()
                    ' The legend switch has no option control of its own. Only the flag is set
                    ' from the checkbox.
                    Call PlotRenderer3.SetFlagFromCheckBox(MovingCheckBox, _scatterPlot.Legend.Active)
                    Call SetCheckBoxNC21(CType(MovingCheckBox, CheckBoxNC))
                Case CheckBoxEight().Name
                    MovingCheckBox = CheckBoxEight()
                    MovingPanel = PanelFive()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.Label.Active)
                    Call PanelFive(CType(MovingPanel, PanelNC))
                    Call CheckBoxEight(CType(MovingCheckBox, CheckBoxNC))
                Case CheckBoxSeven().Name
                    MovingCheckBox = CheckBoxSeven()
                    MovingPanel = PanelSix()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.Label2.Active)
                    Call PanelSix(CType(MovingPanel, PanelNC))
                    Call CheckBoxSeven(CType(MovingCheckBox, CheckBoxNC))
                Case get_GridCheckBox2().Name
                    MovingCheckBox = get_GridCheckBox2()
                    MovingPanel = get_PlotPanel()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ShowFrame)
                    Call set_PlotPanel(CType(MovingPanel, PanelNC))
                    Call set_GridCheckBox(CType(MovingCheckBox, CheckBoxNC))
                Case get_LegendCheckBox().Name
                    MovingCheckBox = get_LegendCheckBox()
                    MovingPanel = get_ToolPanel()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ShowFill)
                    Call set_ToolPanel(CType(MovingPanel, PanelNC))
                    Call set_LegendCheckBox(CType(MovingCheckBox, CheckBoxNC))
                    'New column
                Case CheckBoxSix().Name
                    ' The list's SelectedIndex is zero-based, while the legend arrays are read
                    ' one-based. Selecting the first item (SelectedIndex 0) reads GroupOrder(1),
                    ' which then gives the GLab index.
                    GroupIndex = _scatterPlot.Legend.GroupOrder(get_CheckedList4().SelectedIndex + 1)
                    MovingCheckBox = CheckBoxSix()
                    Call PlotRenderer3.SetFlagFromCheckBox(MovingCheckBox, _scatterPlot.Legend.GroupLabels(GroupIndex).NewColumn)
                    Call CheckBoxSix(CType(MovingCheckBox, CheckBoxNC))
                Case CheckBoxNine().Name
                    ' _groupIds maps the selected title list position, plus one, to a TLab index.
                    TLabOrder = _groupIds(get_CheckedList1().SelectedIndex + 1)
                    MovingCheckBox = CheckBoxNine()
                    Call PlotRenderer3.SetFlagFromCheckBox(MovingCheckBox, _scatterPlot.Legend.TextLabels(TLabOrder).NewColumn)
                    Call CheckBoxNine(CType(MovingCheckBox, CheckBoxNC))
                Case CheckBoxTwo().Name
                    ' _groupValues maps the selected variable list position, plus one, to a VLab
                    ' index.
                    VLabOrder = _groupValues(get_CheckedList3().SelectedIndex + 1)
                    MovingCheckBox = CheckBoxTwo()
                    Call PlotRenderer3.SetFlagFromCheckBox(MovingCheckBox, _scatterPlot.Legend.ValueLabels2(VLabOrder).NewColumn)
                    Call CheckBoxTwo(CType(MovingCheckBox, CheckBoxNC))
                Case CheckBoxThree().Name
                    ' _sLabIndex maps the selected symbol list position, plus one, to an SLab
                    ' index.
                    SLabOrder = _sLabIndex(get_CheckedList2().SelectedIndex + 1)
                    MovingCheckBox = CheckBoxThree()
                    Call PlotRenderer3.SetFlagFromCheckBox(MovingCheckBox, _scatterPlot.Legend.SymbolLabels(SLabOrder).NewColumn)
                    Call CheckBoxThree(CType(MovingCheckBox, CheckBoxNC))
                    'Vertical space
                Case get_CheckBox1().Name
                    ' Vertical space, custom title, font, layout, size, width and length apply
                    ' only to the label currently selected in its list. The index is looked up
                    ' again on each change, so switching the selection retargets these checkboxes.
                    GroupIndex = _scatterPlot.Legend.GroupOrder(get_CheckedList4().SelectedIndex + 1)
                    MovingCheckBox = get_CheckBox1()
                    MovingPanel = PanelSeven()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.GroupLabels(GroupIndex).ShowVertSpace)
                    Call PanelSeven(CType(MovingPanel, PanelNC))
                    Call set_CheckBox1(CType(MovingCheckBox, CheckBoxNC))
                Case get_CheckBox2().Name
                    TLabOrder = _groupIds(get_CheckedList1().SelectedIndex + 1)
                    MovingCheckBox = get_CheckBox2()
                    MovingPanel = get_Panel1()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.TextLabels(TLabOrder).ShowVertSpace)
                    Call set_Panel1(CType(MovingPanel, PanelNC))
                    Call set_CheckBox2(CType(MovingCheckBox, CheckBoxNC))
                Case get_CheckBox3().Name
                    VLabOrder = _groupValues(get_CheckedList3().SelectedIndex + 1)
                    MovingCheckBox = get_CheckBox3()
                    MovingPanel = get_Panel2()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ValueLabels2(VLabOrder).ShowVertSpace)
                    Call set_Panel2(CType(MovingPanel, PanelNC))
                    Call set_CheckBox3(CType(MovingCheckBox, CheckBoxNC))
                Case get_CheckBox4().Name
                    SLabOrder = _sLabIndex(get_CheckedList2().SelectedIndex + 1)
                    MovingCheckBox = get_CheckBox4()
                    MovingPanel = get_Panel3()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.SymbolLabels(SLabOrder).ShowVertSpace)
                    Call set_Panel3(CType(MovingPanel, PanelNC))
                    Call set_CheckBox4(CType(MovingCheckBox, CheckBoxNC))
                    'Custom titles
                Case get_CheckBox5().Name
                    GroupIndex = _scatterPlot.Legend.GroupOrder(get_CheckedList4().SelectedIndex + 1)
                    MovingCheckBox = get_CheckBox5()
                    MovingPanel = get_Panel6()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.GroupLabels(GroupIndex).CustomTitle)
                    Call set_Panel6(CType(MovingPanel, PanelNC))
                    Call set_CheckBox5(CType(MovingCheckBox, CheckBoxNC))
                Case get_CheckBox6().Name
                    TLabOrder = _groupIds(get_CheckedList1().SelectedIndex + 1)
                    MovingCheckBox = get_CheckBox6()
                    MovingPanel = get_Panel7()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.TextLabels(TLabOrder).CustomTitle)
                    Call set_Panel7(CType(MovingPanel, PanelNC))
                    Call set_CheckBox6(CType(MovingCheckBox, CheckBoxNC))
                Case get_CheckBox7().Name
                    VLabOrder = _groupValues(get_CheckedList3().SelectedIndex + 1)
                    MovingCheckBox = get_CheckBox7()
                    MovingPanel = get_Panel8()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ValueLabels2(VLabOrder).CustomTitle)
                    Call set_Panel8(CType(MovingPanel, PanelNC))
                    Call set_CheckBox7(CType(MovingCheckBox, CheckBoxNC))
                Case get_CheckBox8().Name
                    SLabOrder = _sLabIndex(get_CheckedList2().SelectedIndex + 1)
                    MovingCheckBox = get_CheckBox8()
                    MovingPanel = get_Panel9()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.SymbolLabels(SLabOrder).CustomTitle)
                    Call set_Panel9(CType(MovingPanel, PanelNC))
                    Call set_CheckBox8(CType(MovingCheckBox, CheckBoxNC))
                    'Show groups
                Case CheckBoxFour().Name
                    ' Showing groups enables three option panels at once. All three are stored
                    ' back after the single helper call.
                    MovingCheckBox = CheckBoxFour()
                    MovingPanel = get_FooterPanel2()
                    SecondPanel = get_Panel5()
                    ThirdPanel = get_PreviewPanel()
                    Call PlotRenderer3.SetThreeControlsEnabled(MovingCheckBox, MovingPanel, SecondPanel, ThirdPanel, _scatterPlot.Legend.ShowGroups)
                    Call set_PreviewPanel(CType(ThirdPanel, PanelNC))
                    Call set_Panel5(CType(SecondPanel, PanelNC))
                    Call set_FooterPanel(CType(MovingPanel, PanelNC))
                    Call CheckBoxFour(CType(MovingCheckBox, CheckBoxNC))
                    'Group labels
                Case GetCheckBox022().Name
                    ' Each group label flag is read through GroupOrder, not the raw list position.
                    ' The order shown in the list can therefore differ from the GLab storage
                    ' order.
                    GroupIndex = _scatterPlot.Legend.GroupOrder(get_CheckedList4().SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox022()
                    MovingPanel = GetPanel29()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.GroupLabels(GroupIndex).CustomFont)
                    Call SetPanel29(CType(MovingPanel, PanelNC))
                    Call SetCheckBox022(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox01().Name
                    GroupIndex = _scatterPlot.Legend.GroupOrder(get_CheckedList4().SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox01()
                    MovingPanel = GetPanel30()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.GroupLabels(GroupIndex).CustomLabel)
                    Call SetPanel30(CType(MovingPanel, PanelNC))
                    Call SetCheckBox01(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox03().Name
                    GroupIndex = _scatterPlot.Legend.GroupOrder(get_CheckedList4().SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox03()
                    MovingPanel = GetPanel28()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.GroupLabels(GroupIndex).CustomLayout)
                    Call SetPanel28(CType(MovingPanel, PanelNC))
                    Call SetCheckBox03(CType(MovingCheckBox, CheckBoxNC))
                Case CheckBoxOne().Name
                    GroupIndex = _scatterPlot.Legend.GroupOrder(get_CheckedList4().SelectedIndex + 1)
                    MovingCheckBox = CheckBoxOne()
                    MovingPanel = PanelOne()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.GroupLabels(GroupIndex).CustomSize)
                    Call PanelOne(CType(MovingPanel, PanelNC))
                    Call CheckBoxOne(CType(MovingCheckBox, CheckBoxNC))
                    'Title labels
                Case GetCheckBox052().Name
                    TLabOrder = _groupIds(get_CheckedList1().SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox052()
                    MovingPanel = GetPanel34()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.TextLabels(TLabOrder).CustomFont)
                    Call SetPanel342(CType(MovingPanel, PanelNC))
                    Call SetCheckBox05(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox7().Name
                    TLabOrder = _groupIds(get_CheckedList1().SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox7()
                    MovingPanel = PanelFour()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.TextLabels(TLabOrder).ShowByGroups)
                    Call PanelFour(CType(MovingPanel, PanelNC))
                    Call SetCheckBox7(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox042().Name
                    TLabOrder = _groupIds(get_CheckedList1().SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox042()
                    MovingPanel = GetPanel33()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.TextLabels(TLabOrder).CustomLayout)
                    Call SetPanel33(CType(MovingPanel, PanelNC))
                    Call SetCheckBox042(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox172().Name
                    TLabOrder = _groupIds(get_CheckedList1().SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox172()
                    MovingPanel = GetPanel322()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.TextLabels(TLabOrder).CustomWidth)
                    Call SetPanel322(CType(MovingPanel, PanelNC))
                    Call SetCheckBox17(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox162().Name
                    TLabOrder = _groupIds(get_CheckedList1().SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox162()
                    MovingPanel = GetPanel31()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.TextLabels(TLabOrder).CustomLength)
                    Call SetPanel31(CType(MovingPanel, PanelNC))
                    Call SetCheckBox16(CType(MovingCheckBox, CheckBoxNC))
                    'Variable labels
                Case GetCheckBox4().Name
                    VLabOrder = _groupValues(get_CheckedList3().SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox4()
                    MovingPanel = GetPanel22()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ValueLabels2(VLabOrder).CustomFont)
                    Call SetPanel2(CType(MovingPanel, PanelNC))
                    Call SetCheckBox4(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox3().Name
                    VLabOrder = _groupValues(get_CheckedList3().SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox3()
                    MovingPanel = GetPanel1()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ValueLabels2(VLabOrder).CustomLayout)
                    Call SetPanel13(CType(MovingPanel, PanelNC))
                    Call SetCheckBox3(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox2().Name
                    VLabOrder = _groupValues(get_CheckedList3().SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox2()
                    MovingPanel = GetPanel532()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ValueLabels2(VLabOrder).CustomWidth)
                    Call SetPanel53(CType(MovingPanel, PanelNC))
                    Call SetCheckBox2(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox13().Name
                    VLabOrder = _groupValues(get_CheckedList3().SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox13()
                    MovingPanel = GetPanel51()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.ValueLabels2(VLabOrder).CustomLength)
                    Call SetPanel51(CType(MovingPanel, PanelNC))
                    Call SetCheckBox1(CType(MovingCheckBox, CheckBoxNC))
                    'Symbol labels
                Case GetCheckBox6().Name
                    SLabOrder = _sLabIndex(get_CheckedList2().SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox6()
                    MovingPanel = GetPanel82()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.SymbolLabels(SLabOrder).CustomFont)
                    Call SetPanel8(CType(MovingPanel, PanelNC))
                    Call SetCheckBox6(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBox5().Name
                    SLabOrder = _sLabIndex(get_CheckedList2().SelectedIndex + 1)
                    MovingCheckBox = GetCheckBox5()
                    MovingPanel = GetPanel7()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.SymbolLabels(SLabOrder).CustomLayout)
                    Call SetPanel7(CType(MovingPanel, PanelNC))
                    Call SetCheckBox5(CType(MovingCheckBox, CheckBoxNC))
                Case CheckBoxFive().Name
                    SLabOrder = _sLabIndex(get_CheckedList2().SelectedIndex + 1)
                    MovingCheckBox = CheckBoxFive()
                    MovingPanel = PanelThree()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Legend.SymbolLabels(SLabOrder).CustomSize)
                    Call PanelThree(CType(MovingPanel, PanelNC))
                    Call CheckBoxFive(CType(MovingCheckBox, CheckBoxNC))

                    'Group Titles
                Case GetCheckBoxNC22().Name
                    MovingCheckBox = GetCheckBoxNC22()
                    MovingPanel = GetPanelSlot50()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title1(2).Active)
                    Call SetPanelSlot50(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC22(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBoxNC26().Name
                    MovingCheckBox = GetCheckBoxNC26()
                    MovingPanel = GetPanelSlot49()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title2(2).Active)
                    Call SetPanelSlot49(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC26(CType(MovingCheckBox, CheckBoxNC))

                Case GetCheckBoxNC30().Name
                    MovingCheckBox = GetCheckBoxNC30()
                    MovingPanel = GetPanelSlot48()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title1(3).Active)
                    Call SetPanelSlot48(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC30(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckBoxNC29().Name
                    MovingCheckBox = GetCheckBoxNC29()
                    MovingPanel = GetPanelSlot47()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title2(3).Active)
                    Call SetPanelSlot47(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC29(CType(MovingCheckBox, CheckBoxNC))

                Case GetCheckSlot20().Name
                    MovingCheckBox = GetCheckSlot20()
                    MovingPanel = GetPanelSlot46()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title1(0).Active)
                    Call SetPanelSlot46(CType(MovingPanel, PanelNC))
                    Call SetCheckSlot20(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckSlot21().Name
                    MovingCheckBox = GetCheckSlot21()
                    MovingPanel = GetPanelSlot45()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title2(0).Active)
                    Call SetPanelSlot45(CType(MovingPanel, PanelNC))
                    Call SetCheckSlot21(CType(MovingCheckBox, CheckBoxNC))

                Case GetCheckSlot12().Name
                    MovingCheckBox = GetCheckSlot12()
                    MovingPanel = GetPanelSlot52()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title1(1).Active)
                    Call SetPanelSlot52(CType(MovingPanel, PanelNC))
                    Call SetCheckSlot12(CType(MovingCheckBox, CheckBoxNC))
                Case GetCheckSlot13().Name
                    MovingCheckBox = GetCheckSlot13()
                    MovingPanel = GetPanelSlot51()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Labs.Title2(1).Active)
                    Call SetPanelSlot51(CType(MovingPanel, PanelNC))
                    Call SetCheckSlot13(CType(MovingCheckBox, CheckBoxNC))

                    'Regression line, fill and residual lines
                Case GetShowGridCheck().Name
                    ' The regression line option control here is a button, so it is stored back as
                    ' ButtonNC.
                    MovingCheckBox = GetShowGridCheck()
                    MovingPanel = GetButton16()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.RegLine.Active)
                    Call SetButton111(CType(MovingPanel, ButtonNC))
                    Call SetShowGridCheck(CType(MovingCheckBox, CheckBoxNC))
                    ' The series list is repopulated after any fitted or mean line setting
                    ' changes, so it matches the lines now active.
                    Call PopulateSeriesList()
                Case GetCheckLinRegYXFill().Name
                    MovingCheckBox = GetCheckLinRegYXFill()
                    MovingPanel = GetPanelNC169()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.RegFill.Active)
                    Call SetPanelNC169(CType(MovingPanel, PanelNC))
                    Call SetCheckLinRegYXFill(CType(MovingCheckBox, CheckBoxNC))
                    Call PopulateSeriesList()
                Case GetShowPointsCheck().Name
                    MovingCheckBox = GetShowPointsCheck()
                    MovingPanel = GetButton82()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.ResidLine.Active)
                    Call SetButton8(CType(MovingPanel, ButtonNC))
                    Call SetShowPointsCheck(CType(MovingCheckBox, CheckBoxNC))
                    Call PopulateSeriesList()

                    'Class Indicator Regression
                Case GetShowFitCheck().Name, get_GridCheckBox().Name
                    ' Either checkbox of this pair runs the same code. Both checkboxes and both
                    ' flags go to the helper together, whichever one was clicked, so the line and
                    ' fill settings are updated as one.
                    MovingCheckBox = GetShowFitCheck()
                    SecondCheckBox = get_GridCheckBox()
                    MovingPanel = GetButton7()
                    SecondPanel = get_ExportButton()
                    ' The third control in this pair is a spin box and is stored back as
                    ' SpinBoxNC.
                    ThirdPanel = GetSpinAlphaPL()
                    Call PlotRenderer3.SetTripleControls(MovingCheckBox, SecondCheckBox, MovingPanel, SecondPanel, ThirdPanel, _scatterPlot.CLInd.Active, _scatterPlot.CLIndFill.Active)
                    Call SetSpinAlphaPL(CType(ThirdPanel, SpinBoxNC))
                    Call set_ExportButton(CType(SecondPanel, ButtonNC))
                    Call SetButton7(CType(MovingPanel, ButtonNC))
                    Call set_GridCheckBox2(CType(SecondCheckBox, CheckBoxNC))
                    Call SetShowFitCheck(CType(MovingCheckBox, CheckBoxNC))
                    Call PopulateSeriesList()

                    'Loess Fill
                Case GetLogScaleCheck().Name, GetCheckLoessFill().Name
                    ' Either the loess line or the loess fill checkbox leads here, and both flags
                    ' are handled together.
                    MovingCheckBox = GetLogScaleCheck()
                    SecondCheckBox = GetCheckLoessFill()
                    MovingPanel = GetPanel023()
                    SecondPanel = GetPanelNC171()
                    Call PlotRenderer3.SetPairedControls(MovingCheckBox, SecondCheckBox, MovingPanel, SecondPanel, _scatterPlot.Loess.Active, _scatterPlot.LoessFill.Active)
                    Call SetPanelNC171(CType(SecondPanel, PanelNC))
                    Call SetPanel02(CType(MovingPanel, PanelNC))
                    Call SetCheckLoessFill(CType(SecondCheckBox, CheckBoxNC))
                    Call SetLogScaleCheck(CType(MovingCheckBox, CheckBoxNC))
                    ' The controls are fetched again after being stored. The second helper call
                    ' then works on what the form now holds, and adds the third panel to the pair.
                    MovingCheckBox = GetLogScaleCheck()
                    SecondCheckBox = GetCheckLoessFill()
                    MovingPanel = GetPanel023()
                    SecondPanel = GetPanelNC171()
                    ThirdPanel = GetPanelNC162()
                    Call PlotRenderer3.SetTripleControls(MovingCheckBox, SecondCheckBox, MovingPanel, SecondPanel, ThirdPanel, _scatterPlot.Loess.Active, _scatterPlot.LoessFill.Active)
                    Call SetPanelNC162(CType(ThirdPanel, PanelNC))
                    Call SetPanelNC171(CType(SecondPanel, PanelNC))
                    Call SetPanel02(CType(MovingPanel, PanelNC))
                    Call SetCheckLoessFill(CType(SecondCheckBox, CheckBoxNC))
                    Call SetLogScaleCheck(CType(MovingCheckBox, CheckBoxNC))
                    Call PopulateSeriesList()

                    'Spline Fill
                Case GetShowAxesCheck().Name, GetCheckSplineFill().Name
                    ' The spline line and spline fill checkboxes share this case and are always
                    ' handled as a pair with three option panels.
                    MovingCheckBox = GetShowAxesCheck()
                    SecondCheckBox = GetCheckSplineFill()
                    MovingPanel = GetPanel01()
                    SecondPanel = GetPanelNC172()
                    ThirdPanel = GetPanelNC164()
                    Call PlotRenderer3.SetTripleControls(MovingCheckBox, SecondCheckBox, MovingPanel, SecondPanel, ThirdPanel, _scatterPlot.Spline.Active, _scatterPlot.SplineFill.Active)
                    Call SetPanelNC164(CType(ThirdPanel, PanelNC))
                    Call SetPanelNC172(CType(SecondPanel, PanelNC))
                    Call SetPanel012(CType(MovingPanel, PanelNC))
                    Call SetCheckSplineFill(CType(SecondCheckBox, CheckBoxNC))
                    Call SetShowAxesCheck(CType(MovingCheckBox, CheckBoxNC))
                    Call PopulateSeriesList()

                    'Connected line Fill
                Case GetShowLegendCheck().Name, GetCheckConnectFill().Name
                    ' The connected line and connected fill checkboxes share this case in the same
                    ' way as the spline pair.
                    MovingCheckBox = GetShowLegendCheck()
                    SecondCheckBox = GetCheckConnectFill()
                    MovingPanel = GetPanelNC54()
                    SecondPanel = GetPanelNC174()
                    ThirdPanel = GetPanelNC168()
                    Call PlotRenderer3.SetTripleControls(MovingCheckBox, SecondCheckBox, MovingPanel, SecondPanel, ThirdPanel, _scatterPlot.ConnLine.Active, _scatterPlot.ConnFill.Active)
                    Call SetPanelNC168(CType(ThirdPanel, PanelNC))
                    Call SetPanelNC174(CType(SecondPanel, PanelNC))
                    Call SetPanelNC54(CType(MovingPanel, PanelNC))
                    Call SetCheckConnectFill(CType(SecondCheckBox, CheckBoxNC))
                    Call SetShowLegendCheck(CType(MovingCheckBox, CheckBoxNC))
                    Call PopulateSeriesList()

                    'Mean Lines
                Case GetCheckBoxNC51().Name
                    ' The vertical and horizontal mean lines each have their own checkbox and
                    ' panel.
                    MovingCheckBox = GetCheckBoxNC51()
                    MovingPanel = GetPanelNC53()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.MeanLineVert.Active)
                    Call SetPanelNC53(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC51(CType(MovingCheckBox, CheckBoxNC))
                    Call PopulateSeriesList()
                Case GetCheckBoxNC50().Name
                    MovingCheckBox = GetCheckBoxNC50()
                    MovingPanel = GetPanelNC52()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.MeanLineHort.Active)
                    Call SetPanelNC52(CType(MovingPanel, PanelNC))
                    Call SetCheckBoxNC50(CType(MovingCheckBox, CheckBoxNC))
                    Call PopulateSeriesList()
                    'Symbols
                Case GetCheckBox1().Name
                    MovingCheckBox = GetCheckBox1()
                    ' The symbols checkbox controls a button, not a panel, which is stored back as
                    ' ButtonNC.
                    MovingPanel = get_ResetButton()
                    Call PlotRenderer3.ToggleControlAndFlag(MovingCheckBox, MovingPanel, _scatterPlot.Symbols.ShowSymbols)
                    Call set_ResetButton(CType(MovingPanel, ButtonNC))
                    Call SetCheckBox15(CType(MovingCheckBox, CheckBoxNC))
            End Select
            ' Runs after every case, and also when the sender's Name matches no case. Any checkbox
            ' wired to this handler therefore causes a redraw.
            Call StartBackgroundRedraw()
        End If
    End Sub

End Class
End Namespace
