Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits Form

#Region " Handles "

    ''' <summary>
    ''' Single CheckedChanged handler shared by every option check box on the form. It finds the
    ''' sender by its Name, copies the checked state into the matching _probPlot setting, shows,
    ''' hides or enables the controls that depend on it, runs any follow-up refresh for that
    ''' setting, and finally starts one redraw.
    ''' </summary>
    Private Sub DispatchCheckBoxChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' While _flagThree is False the handler does nothing at all, not even the redraw. A check
        ' box changed in that state leaves _probPlot and the plot untouched.
        If _flagThree Then

            Dim VarName As String
            ' The cast throws InvalidCastException if any control other than a CheckBox is wired
            ' to this handler, so only CheckBox senders may be attached.
            VarName = CType(sender, CheckBox).Name
            Dim chk As CheckBox
            Dim pan As Control
            Dim pan2 As Control
            Dim pan3 As Control

            ' Cases are compared as Name strings from top to bottom, and the first match wins. If
            ' two controls shared a Name, both would run the first matching branch, so names must
            ' stay unique. A sender whose Name matches no case still reaches the redraw at the
            ' end.
            Select Case VarName
                ' Every branch keeps the same order. It reads the controls into locals, passes
                ' them with the model setting to PlotRenderer3, then stores the locals back
                ' through the setters. Any follow-up refresh comes last so that it sees the new
                ' value.
                Case GetCheckBox03().Name
                    chk = GetCheckBox03()
                    pan = GetPanel03()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.PlotData.ShowBackgroundFrame)
                    SetPanel033(CType(pan, PanelNC))
                    SetCheckBox032(CType(chk, CheckBoxNC))
                Case GetCheckBox042().Name
                    chk = GetCheckBox042()
                    pan = GetPanel063()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.PlotData.ShowBackgroundFill)
                    SetPanel062(CType(pan, PanelNC))
                    SetCheckBox042(CType(chk, CheckBoxNC))
                Case GetCheckBox05().Name
                    chk = GetCheckBox05()
                    pan = GetPanel052()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.PlotData.ShowInteriorFill)
                    SetPanel05(CType(pan, PanelNC))
                    SetCheckBox05(CType(chk, CheckBoxNC))
                Case GetCheckBoxControl54().Name
                    chk = GetCheckBoxControl54()
                    pan = GetPanelControl47()
                    ' Axis indexes 0 to 3 select one of the four axes. The label, line, reference,
                    ' tick and grid branches below use the same indexes, so each check box must
                    ' point at the same axis as its panel.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(0).Label.Active)
                    SetPanelControl47(CType(pan, PanelNC))
                    SetPlotCheckBox00(CType(chk, CheckBoxNC))
                Case GetCheckBoxControl53().Name
                    chk = GetCheckBoxControl53()
                    pan = GetPanel034()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(1).Label.Active)
                    SetPanel03(CType(pan, PanelNC))
                    SetCheckBoxControl53(CType(chk, CheckBoxNC))
                Case GetPlotCheckBox17().Name
                    chk = GetPlotCheckBox17()
                    pan = GetPlotPanel04()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(2).Label.Active)
                    SetPlotPanel04(CType(pan, PanelNC))
                    SetPlotCheckBox17(CType(chk, CheckBoxNC))
                Case GetCheckBoxControl52().Name
                    chk = GetCheckBoxControl52()
                    pan = GetPanel023()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(3).Label.Active)
                    SetPanel023(CType(pan, PanelNC))
                    SetCheckBoxControl52(CType(chk, CheckBoxNC))
                Case CheckDataLabels.Name
                    chk = CheckDataLabels
                    pan = PanelNC125
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.DataLabel.Active)
                    PanelNC125 = CType(pan, PanelNC)
                    CheckDataLabels = CType(chk, CheckBoxNC)
                ' The data label override flags have no dependent panel. Only the flag is stored,
                ' and nothing is shown or hidden.
                Case CheckDataLabelColorOverride.Name
                    chk = CheckDataLabelColorOverride
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.DataLabelOverrideColor)
                    CheckDataLabelColorOverride = CType(chk, CheckBoxNC)
                Case CheckDataLabelSizeOverride.Name
                    chk = CheckDataLabelSizeOverride
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.DataLabelOverrideSize)
                    CheckDataLabelSizeOverride = CType(chk, CheckBoxNC)
                Case GetPlotCheckBox02().Name
                    chk = GetPlotCheckBox02()
                    pan = GetPlotPanel01()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(0).Line.Active)
                    SetPlotPanel01(CType(pan, PanelNC))
                    SetPlotCheckBox02(CType(chk, CheckBoxNC))
                Case GetPlotCheckBox01().Name
                    chk = GetPlotCheckBox01()
                    pan = GetPanel04()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(1).Line.Active)
                    SetPanel04(CType(pan, PanelNC))
                    SetPlotCheckBox01(CType(chk, CheckBoxNC))
                Case GetPlotCheckBox10().Name
                    chk = GetPlotCheckBox10()
                    pan = GetPanelNCSlot56()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(2).Line.Active)
                    SetPanelNCSlot57(CType(pan, PanelNC))
                    SetPlotCheckBox10(CType(chk, CheckBoxNC))
                Case GetPlotCheckBox09().Name
                    chk = GetPlotCheckBox09()
                    pan = GetPanelNCSlot54()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(3).Line.Active)
                    SetPanelNCSlot55(CType(pan, PanelNC))
                    SetPlotCheckBox09(CType(chk, CheckBoxNC))
                Case GetPlotCheckBox08().Name
                    chk = GetPlotCheckBox08()
                    pan = GetPlotPanel02()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(0).Ref.Active)
                    SetPlotPanel02(CType(pan, PanelNC))
                    SetPlotCheckBox08(CType(chk, CheckBoxNC))
                    ' Copies the new Ref.Active into the reference label so the label is switched
                    ' on and off together with its line. This must stay after
                    ' ToggleControlAndFlag, or it would copy the value from before the click.
                    _probPlot.Axis(0).Ref.Label.Active = _probPlot.Axis(0).Ref.Active

                    ' Runs after the model is updated because it sets the enabled state of the
                    ' axis controls from the flags as they now stand.
                    UpdateAxisControlsEnabled()

                Case GetPlotCheckBox07().Name
                    chk = GetPlotCheckBox07()
                    pan = GetPanel053()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(1).Ref.Active)
                    SetPanel052(CType(pan, PanelNC))
                    SetPlotCheckBox07(CType(chk, CheckBoxNC))
                    _probPlot.Axis(1).Ref.Label.Active = _probPlot.Axis(1).Ref.Active

                    UpdateAxisControlsEnabled()

                Case GetPlotCheckBox12().Name
                    chk = GetPlotCheckBox12()
                    pan = GetPanel062()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(2).Ref.Active)
                    SetPanel063(CType(pan, PanelNC))
                    SetPlotCheckBox12(CType(chk, CheckBoxNC))
                    _probPlot.Axis(2).Ref.Label.Active = _probPlot.Axis(2).Ref.Active

                    UpdateAxisControlsEnabled()

                Case GetPlotCheckBox11().Name
                    chk = GetPlotCheckBox11()
                    pan = GetPlotPanel03()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(3).Ref.Active)
                    SetPlotPanel03(CType(pan, PanelNC))
                    SetPlotCheckBox11(CType(chk, CheckBoxNC))
                    _probPlot.Axis(3).Ref.Label.Active = _probPlot.Axis(3).Ref.Active

                    UpdateAxisControlsEnabled()

                ' Tick and grid changes do not alter any other setting, but each one still
                ' refreshes the axis controls through UpdateAxisControlsEnabled.
                Case GetPlotCheckBox04().Name
                    chk = GetPlotCheckBox04()
                    pan = GetPanelNCSlot48()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(0).TickMajor.Active)
                    SetPanelNCSlot49(CType(pan, PanelNC))
                    SetPlotCheckBox04(CType(chk, CheckBoxNC))

                    UpdateAxisControlsEnabled()

                Case GetPlotCheckBox03().Name
                    chk = GetPlotCheckBox03()
                    pan = GetPanelNCSlot44()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(1).TickMajor.Active)
                    SetPanelNCSlot45(CType(pan, PanelNC))
                    SetPlotCheckBox03(CType(chk, CheckBoxNC))

                    UpdateAxisControlsEnabled()

                Case GetPlotCheckBox14().Name
                    chk = GetPlotCheckBox14()
                    pan = GetPanelNCSlot64()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(2).TickMajor.Active)
                    SetPanelNCSlot65(CType(pan, PanelNC))
                    SetPlotCheckBox14(CType(chk, CheckBoxNC))

                    UpdateAxisControlsEnabled()

                Case GetPlotCheckBox13().Name
                    chk = GetPlotCheckBox13()
                    pan = GetPanelNCSlot60()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(3).TickMajor.Active)
                    SetPanelNCSlot61(CType(pan, PanelNC))
                    SetPlotCheckBox13(CType(chk, CheckBoxNC))

                    UpdateAxisControlsEnabled()

                Case GetPlotCheckBox06().Name
                    chk = GetPlotCheckBox06()
                    pan = GetPanelNCSlot46()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(0).TickMinor.Active)
                    SetPanelNCSlot47(CType(pan, PanelNC))
                    SetPlotCheckBox06(CType(chk, CheckBoxNC))

                    UpdateAxisControlsEnabled()

                Case GetPlotCheckBox05().Name
                    chk = GetPlotCheckBox05()
                    pan = GetPanelNCSlot42()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(1).TickMinor.Active)
                    SetPanelNCSlot43(CType(pan, PanelNC))
                    SetPlotCheckBox05(CType(chk, CheckBoxNC))

                    UpdateAxisControlsEnabled()

                Case GetPlotCheckBox16().Name
                    chk = GetPlotCheckBox16()
                    pan = GetPanelNCSlot62()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(2).TickMinor.Active)
                    SetPanelNCSlot63(CType(pan, PanelNC))
                    SetPlotCheckBox16(CType(chk, CheckBoxNC))

                    UpdateAxisControlsEnabled()

                Case GetPlotCheckBox15().Name
                    chk = GetPlotCheckBox15()
                    pan = GetPanelNCSlot58()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(3).TickMinor.Active)
                    SetPanelNCSlot59(CType(pan, PanelNC))
                    SetPlotCheckBox15(CType(chk, CheckBoxNC))

                    UpdateAxisControlsEnabled()

                Case GetCheckBoxControl33().Name
                    chk = GetCheckBoxControl33()
                    pan = GetPanel28()
                    ' The border settings use ToggleControlFlag, not the ToggleControlAndFlag used
                    ' by the other panel cases.
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderBoxVert.Active)
                    SetPanel28(CType(pan, PanelNC))
                    SetCheckBoxControl33(CType(chk, CheckBoxNC))
                Case GetCheckBoxControl32().Name
                    chk = GetCheckBoxControl32()
                    pan = GetPanel27()
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderBoxHort.Active)
                    SetPanel272(CType(pan, PanelNC))
                    SetCheckBoxControl32(CType(chk, CheckBoxNC))
                Case GetCheckBoxControl43().Name
                    chk = GetCheckBoxControl43()
                    pan = GetPanel26()
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderDotVert.Active)
                    SetPanel262(CType(pan, PanelNC))
                    SetCheckBoxControl43(CType(chk, CheckBoxNC))
                Case GetCheckBoxControl42().Name
                    chk = GetCheckBoxControl42()
                    pan = GetPanel25()
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderDotHort.Active)
                    SetPanel25(CType(pan, PanelNC))
                    SetCheckBoxControl42(CType(chk, CheckBoxNC))
                Case GetCheckBox332().Name
                    chk = GetCheckBox332()
                    pan = GetPanel31()
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderDTraceVert.Active)
                    SetPanel31(CType(pan, PanelNC))
                    SetCheckBox332(CType(chk, CheckBoxNC))
                Case GetCheckBox34().Name
                    chk = GetCheckBox34()
                    pan = GetPanel29()
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderDTraceHort.Active)
                    SetPanel29(CType(pan, PanelNC))
                    SetCheckBox34(CType(chk, CheckBoxNC))
                Case GetCheckBox20().Name
                    chk = GetCheckBox20()
                    pan = GetPanel24()
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderHistoVert.Active)
                    SetPanel24(CType(pan, PanelNC))
                    SetCheckBox20(CType(chk, CheckBoxNC))
                Case GetCheckBox21().Name
                    chk = GetCheckBox21()
                    pan = GetPanel232()
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderHistoHort.Active)
                    SetPanel23(CType(pan, PanelNC))
                    SetCheckBox21(CType(chk, CheckBoxNC))
                Case GetCheckBoxControl34().Name
                    chk = GetCheckBoxControl34()
                    pan = GetPanelNCSlot68()
                    ' Grid check boxes exist only for axes 3 and 0. No branch here sets GridMajor
                    ' or GridMinor for axes 1 and 2.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(3).GridMajor.Active)
                    SetPanelNCSlot69(CType(pan, PanelNC))
                    SetCheckBoxControl34(CType(chk, CheckBoxNC))

                    UpdateAxisControlsEnabled()

                Case GetCheckBoxControl35().Name
                    chk = GetCheckBoxControl35()
                    pan = GetPanelNCSlot66()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(3).GridMinor.Active)
                    SetPanelNCSlot67(CType(pan, PanelNC))
                    SetCheckBoxControl35(CType(chk, CheckBoxNC))

                    UpdateAxisControlsEnabled()

                Case GetCheckBoxControl38().Name
                    chk = GetCheckBoxControl38()
                    pan = GetPanelNCSlot52()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(0).GridMajor.Active)
                    SetPanelNCSlot53(CType(pan, PanelNC))
                    SetCheckBoxControl38(CType(chk, CheckBoxNC))

                    UpdateAxisControlsEnabled()

                Case GetCheckBoxControl40().Name
                    chk = GetCheckBoxControl40()
                    pan = GetPanelNCSlot50()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(0).GridMinor.Active)
                    SetPanelNCSlot51(CType(pan, PanelNC))
                    SetCheckBoxControl40(CType(chk, CheckBoxNC))

                    UpdateAxisControlsEnabled()

                Case GetCheckBoxControl39().Name
                    chk = GetCheckBoxControl39()
                    pan = GetPanelNCSlot76()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.GridLine1(1).Active)
                    SetPanelNCSlot77(CType(pan, PanelNC))
                    SetCheckBoxControl39(CType(chk, CheckBoxNC))
                    ' Rebuilds the extra-line data from all four grid lines, not just the one
                    ' toggled, so NumExtraLines and ExtraLines follow the current Active flags of
                    ' every grid line. It must run after the toggle to pick up the new value. The
                    ' three branches below repeat the same call for the same reason.
                    PlotFormFactory.BuildExtraLines(_probPlot.NumExtraLines, _probPlot.ExtraLines, _probPlot.ExtraLineAddEnds, _probPlot.GridLine1(0), _probPlot.GridLine2(0), _probPlot.GridLine1(1), _probPlot.GridLine2(1))
                Case GetCheckBoxControl37().Name
                    chk = GetCheckBoxControl37()
                    pan = GetPanelNCSlot74()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.GridLine2(1).Active)
                    SetPanelNCSlot75(CType(pan, PanelNC))
                    SetCheckBoxControl37(CType(chk, CheckBoxNC))
                    PlotFormFactory.BuildExtraLines(_probPlot.NumExtraLines, _probPlot.ExtraLines, _probPlot.ExtraLineAddEnds, _probPlot.GridLine1(0), _probPlot.GridLine2(0), _probPlot.GridLine1(1), _probPlot.GridLine2(1))
                Case GetCheckBoxControl36().Name
                    chk = GetCheckBoxControl36()
                    pan = GetPanelNCSlot72()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.GridLine1(0).Active)
                    SetPanelNCSlot73(CType(pan, PanelNC))
                    SetCheckBoxControl36(CType(chk, CheckBoxNC))
                    PlotFormFactory.BuildExtraLines(_probPlot.NumExtraLines, _probPlot.ExtraLines, _probPlot.ExtraLineAddEnds, _probPlot.GridLine1(0), _probPlot.GridLine2(0), _probPlot.GridLine1(1), _probPlot.GridLine2(1))
                Case GetCheckBoxControl41().Name
                    chk = GetCheckBoxControl41()
                    pan = GetPanelNCSlot78()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.GridLine2(0).Active)
                    SetPanelNCSlot79(CType(pan, PanelNC))
                    SetCheckBoxControl41(CType(chk, CheckBoxNC))
                    PlotFormFactory.BuildExtraLines(_probPlot.NumExtraLines, _probPlot.ExtraLines, _probPlot.ExtraLineAddEnds, _probPlot.GridLine1(0), _probPlot.GridLine2(0), _probPlot.GridLine1(1), _probPlot.GridLine2(1))
                Case GetCheckBoxControl18().Name
                    chk = GetCheckBoxControl18()
                    ' Legend.Active only stores the flag. There is no panel to show or hide for
                    ' it.
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.Legend.Active)
                    SetCheckBoxControl18(CType(chk, CheckBoxNC))
                Case GetCheckBox3().Name
                    chk = GetCheckBox3()
                    pan = GetPanel22()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.Label.Active)
                    SetPanel2(CType(pan, PanelNC))
                    SetCheckBox3(CType(chk, CheckBoxNC))
                Case GetCheckBox22().Name
                    chk = GetCheckBox22()
                    pan = GetPanel32()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.Label2.Active)
                    SetPanel34(CType(pan, PanelNC))
                    SetCheckBox2(CType(chk, CheckBoxNC))
                Case GetCheckBoxNcSlot27().Name
                    chk = GetCheckBoxNcSlot27()
                    pan = GetPanelNcSlot28()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.ShowFrame)
                    SetPanelNcSlot28(CType(pan, PanelNC))
                    SetCheckBoxNcSlot27(CType(chk, CheckBoxNC))
                Case GetCheckBoxNcSlot33().Name
                    chk = GetCheckBoxNcSlot33()
                    pan = GetPanelNcSlot34()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.ShowFill)
                    SetPanelNcSlot34(CType(pan, PanelNC))
                    SetCheckBoxNcSlot33(CType(chk, CheckBoxNC))
                Case GetCheckBox12().Name
                    ' Converts the list position to a 1-based index. For example, the third entry
                    ' gives SelectedIndex 2, which reads GroupOrder(3) and yields the GLab index.
                    ' With nothing selected, SelectedIndex is -1 and the lookup reads element 0.
                    ' Only the selected legend entry is changed, and every other entry keeps its
                    ' own flags.
                    Dim grp As Integer = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    chk = GetCheckBox12()
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.Legend.GroupLabels(grp).NewColumn)
                    SetCheckBox14(CType(chk, CheckBoxNC))
                Case GetCheckBox42().Name
                    ' Uses the same plus-one shift on CheckedListBox1. _groupIndexMap turns the
                    ' list position into the TLab index, so the flag lands on the text label
                    ' selected at the moment of the click.
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox42()
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.Legend.TextLabels(tIdx).NewColumn)
                    SetCheckBox4(CType(chk, CheckBoxNC))
                Case GetCheckBox4().Name
                    ' Uses the same plus-one shift on CheckedListBox3. _vLabIndexes gives the VLab
                    ' index of the selected entry.
                    Dim vIdx As Integer = _vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)
                    chk = GetCheckBox4()
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.Legend.ValueLabels2(vIdx).NewColumn)
                    SetCheckBox42(CType(chk, CheckBoxNC))
                Case GetCheckBox52().Name
                    ' Uses the same plus-one shift on CheckedListBox2. _sLabIndexes gives the SLab
                    ' index of the selected entry.
                    Dim sIdx As Integer = _sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)
                    chk = GetCheckBox52()
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.Legend.SymbolLabels(sIdx).NewColumn)
                    SetCheckBox53(CType(chk, CheckBoxNC))
                Case GetCheckBox5().Name
                    ' GLab settings always go through GroupOrder with CheckedListBox4, as in the
                    ' NewColumn branch above. Mixing up the lists or maps would change a different
                    ' entry from the one shown as selected.
                    Dim grp As Integer = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    chk = GetCheckBox5()
                    pan = GetPanel4()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.GroupLabels(grp).ShowVertSpace)
                    SetPanel42(CType(pan, PanelNC))
                    SetCheckBox52(CType(chk, CheckBoxNC))
                Case GetCheckBox6().Name
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox6()
                    pan = GetPanel53()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.TextLabels(tIdx).ShowVertSpace)
                    SetPanel52(CType(pan, PanelNC))
                    SetCheckBox63(CType(chk, CheckBoxNC))
                Case GetCheckBox7().Name
                    Dim vIdx As Integer = _vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)
                    chk = GetCheckBox7()
                    pan = GetPanel62()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.ValueLabels2(vIdx).ShowVertSpace)
                    SetPanel6(CType(pan, PanelNC))
                    SetCheckBox72(CType(chk, CheckBoxNC))
                Case GetCheckBox8().Name
                    Dim sIdx As Integer = _sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)
                    chk = GetCheckBox8()
                    pan = GetPanel72()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.SymbolLabels(sIdx).ShowVertSpace)
                    SetPanel7(CType(pan, PanelNC))
                    SetCheckBox8(CType(chk, CheckBoxNC))
                Case GetCheckBox9().Name
                    Dim grp As Integer = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    chk = GetCheckBox9()
                    pan = GetPanel10()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.GroupLabels(grp).CustomTitle)
                    SetPanel102(CType(pan, PanelNC))
                    SetCheckBox9(CType(chk, CheckBoxNC))
                Case GetCheckBox023().Name
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox023()
                    pan = GetPanel112()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.TextLabels(tIdx).CustomTitle)
                    SetPanel11(CType(pan, PanelNC))
                    SetCheckBox02(CType(chk, CheckBoxNC))
                Case GetCheckBox07().Name
                    Dim vIdx As Integer = _vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)
                    chk = GetCheckBox07()
                    pan = GetPanel033()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.ValueLabels2(vIdx).CustomTitle)
                    SetPanel032(CType(pan, PanelNC))
                    SetCheckBox07(CType(chk, CheckBoxNC))
                Case GetCheckBox122().Name
                    Dim sIdx As Integer = _sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)
                    chk = GetCheckBox122()
                    pan = GetPanel082()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.SymbolLabels(sIdx).CustomTitle)
                    SetPanel08(CType(pan, PanelNC))
                    SetCheckBox12(CType(chk, CheckBoxNC))
                Case GetCheckBox63().Name
                    chk = GetCheckBox63()
                    pan = GetPanel02()
                    pan2 = GetPanel92()
                    pan3 = GetToolbarPanel()
                    ' ShowGroups drives three dependent controls at once, so all three locals are
                    ' written back after the call, together with the check box.
                    PlotRenderer3.SetThreeControlsEnabled(chk, pan, pan2, pan3, _probPlot.Legend.ShowGroups)
                    SetToolbarPanel(CType(pan3, PanelNC))
                    SetPanel92(CType(pan2, PanelNC))
                    SetPanel022(CType(pan, PanelNC))
                    SetCheckBox62(CType(chk, CheckBoxNC))
                Case GetCheckBox2().Name
                    Dim grp As Integer = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    chk = GetCheckBox2()
                    pan = GetPanel11()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.GroupLabels(grp).CustomFont)
                    SetPanel112(CType(pan, PanelNC))
                    SetCheckBox22(CType(chk, CheckBoxNC))
                Case GetCheckBox13().Name
                    Dim grp As Integer = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    chk = GetCheckBox13()
                    pan = GetPanel122()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.GroupLabels(grp).CustomLabel)
                    SetPanel122(CType(pan, PanelNC))
                    SetCheckBox1(CType(chk, CheckBoxNC))
                Case GetCheckBox33().Name
                    Dim grp As Integer = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    chk = GetCheckBox33()
                    pan = GetPanel102()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.GroupLabels(grp).CustomLayout)
                    SetPanel10(CType(pan, PanelNC))
                    SetCheckBox32(CType(chk, CheckBoxNC))
                Case GetCheckBox32().Name
                    Dim grp As Integer = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    chk = GetCheckBox32()
                    pan = GetPanel42()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.GroupLabels(grp).CustomSize)
                    SetPanel4(CType(pan, PanelNC))
                    SetCheckBox33(CType(chk, CheckBoxNC))
                Case GetCheckBox53().Name
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox53()
                    ' Panel03 is read and written as a field here rather than through a getter and
                    ' setter pair. The same value is passed in and stored back.
                    pan = Panel03
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.TextLabels(tIdx).CustomFont)
                    Panel03 = CType(pan, PanelNC)
                    SetCheckBox5(CType(chk, CheckBoxNC))
                Case GetCheckBox1().Name
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox1()
                    pan = GetPanel1()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.TextLabels(tIdx).ShowByGroups)
                    SetPanel14(CType(pan, PanelNC))
                    SetCheckBox13(CType(chk, CheckBoxNC))
                Case GetCheckBox43().Name
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox43()
                    pan = Panel02
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.TextLabels(tIdx).CustomLayout)
                    Panel02 = CType(pan, PanelNC)
                    SetCheckBox43(CType(chk, CheckBoxNC))
                Case GetCheckBox72().Name
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox72()
                    pan = GetPanel14()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.TextLabels(tIdx).CustomWidth)
                    Panel01 = CType(pan, PanelNC)
                    SetCheckBox73(CType(chk, CheckBoxNC))
                Case GetCheckBox62().Name
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox62()
                    pan = GetPanel132()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.TextLabels(tIdx).CustomLength)
                    SetPanel132(CType(pan, PanelNC))
                    SetCheckBox6(CType(chk, CheckBoxNC))
                Case CheckBox04.Name
                    Dim vIdx As Integer = _vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)
                    chk = CheckBox04
                    pan = Panel13
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.ValueLabels2(vIdx).CustomFont)
                    Panel13 = CType(pan, PanelNC)
                    CheckBox04 = CType(chk, CheckBoxNC)
                Case CheckBox03.Name
                    Dim vIdx As Integer = _vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)
                    chk = CheckBox03
                    pan = Panel12
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.ValueLabels2(vIdx).CustomLayout)
                    Panel12 = CType(pan, PanelNC)
                    CheckBox03 = CType(chk, CheckBoxNC)
                Case CheckBox02.Name
                    Dim vIdx As Integer = _vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)
                    chk = CheckBox02
                    pan = Panel11
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.ValueLabels2(vIdx).CustomWidth)
                    Panel11 = CType(pan, PanelNC)
                    CheckBox02 = CType(chk, CheckBoxNC)
                Case CheckBox01.Name
                    Dim vIdx As Integer = _vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)
                    chk = CheckBox01
                    pan = Panel10
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.ValueLabels2(vIdx).CustomLength)
                    Panel10 = CType(pan, PanelNC)
                    CheckBox01 = CType(chk, CheckBoxNC)
                Case CheckBox06.Name
                    Dim sIdx As Integer = _sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)
                    chk = CheckBox06
                    pan = Panel19
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.SymbolLabels(sIdx).CustomFont)
                    Panel19 = CType(pan, PanelNC)
                    CheckBox06 = CType(chk, CheckBoxNC)
                Case CheckBox05.Name
                    Dim sIdx As Integer = _sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)
                    chk = CheckBox05
                    pan = Panel18
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.SymbolLabels(sIdx).CustomLayout)
                    Panel18 = CType(pan, PanelNC)
                    CheckBox05 = CType(chk, CheckBoxNC)
                Case GetCheckBox73().Name
                    Dim sIdx As Integer = _sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)
                    chk = GetCheckBox73()
                    pan = GetPanel63()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.SymbolLabels(sIdx).CustomSize)
                    SetPanel63(CType(pan, PanelNC))
                    SetCheckBox7(CType(chk, CheckBoxNC))
                Case GetCheckBoxControl19().Name
                    chk = GetCheckBoxControl19()
                    pan = GetPanelNCSlot36()
                    ' Title1 and Title2 each take indexes 0 to 3. Each check box switches exactly
                    ' one title line at one position.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title1(2).Active)
                    SetPanelNCSlot37(CType(pan, PanelNC))
                    SetCheckBoxControl19(CType(chk, CheckBoxNC))
                Case GetCheckBoxControl23().Name
                    chk = GetCheckBoxControl23()
                    pan = GetPanelNCSlot34()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title2(2).Active)
                    SetPanelNCSlot35(CType(pan, PanelNC))
                    SetCheckBoxControl23(CType(chk, CheckBoxNC))
                Case GetCheckBoxControl27().Name
                    chk = GetCheckBoxControl27()
                    pan = GetPanelNCSlot32()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title1(3).Active)
                    SetPanelNCSlot33(CType(pan, PanelNC))
                    SetCheckBoxControl27(CType(chk, CheckBoxNC))
                Case GetCheckBoxControl26().Name
                    chk = GetCheckBoxControl26()
                    pan = GetPanelNCSlot30()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title2(3).Active)
                    SetPanelNCSlot31(CType(pan, PanelNC))
                    SetCheckBoxControl26(CType(chk, CheckBoxNC))
                Case GetCheckBox032().Name
                    chk = GetCheckBox032()
                    pan = GetPanelNCSlot28()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title1(0).Active)
                    SetPanelNCSlot29(CType(pan, PanelNC))
                    SetCheckBox03(CType(chk, CheckBoxNC))
                Case GetCheckBox04().Name
                    chk = GetCheckBox04()
                    pan = GetPanelNCSlot26()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title2(0).Active)
                    SetPanelNCSlot27(CType(pan, PanelNC))
                    SetCheckBox04(CType(chk, CheckBoxNC))
                Case GetCheckBox01().Name
                    chk = GetCheckBox01()
                    pan = GetPanelNCSlot40()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title1(1).Active)
                    SetPanelNCSlot41(CType(pan, PanelNC))
                    SetCheckBox012(CType(chk, CheckBoxNC))
                Case GetCheckBox02().Name
                    chk = GetCheckBox02()
                    pan = GetPanelNCSlot38()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title2(1).Active)
                    SetPanelNCSlot39(CType(pan, PanelNC))
                    SetCheckBox023(CType(chk, CheckBoxNC))
                Case NcCheckBoxOne.Name
                    chk = NcCheckBoxOne
                    pan = GetPanelControl46()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.RegLine.Active)
                    SetPanelControl46(CType(pan, PanelNC))
                    NcCheckBoxOne = CType(chk, CheckBoxNC)
                    ' FillLineItems runs after RegLine.Active is stored so it reads the new state.
                    ' The residual line and CLInd branches follow the same order.
                    FillLineItems()
                Case NcCheckBoxThree.Name
                    chk = NcCheckBoxThree
                    pan = GetPanelControl45()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.ResidLine.Active)
                    SetPanelControl45(CType(pan, PanelNC))
                    NcCheckBoxThree = CType(chk, CheckBoxNC)
                    FillLineItems()
                Case NcCheckBoxTwo.Name
                    chk = NcCheckBoxTwo
                    pan = GetPanelControl44()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.CLInd.Active)
                    SetPanelControl44(CType(pan, PanelNC))
                    NcCheckBoxTwo = CType(chk, CheckBoxNC)
                    FillLineItems()
                Case GetCheckBox45().Name
                    chk = GetCheckBox45()
                    ' The dependent control for ShowSymbols is a button, not a panel, so the
                    ' write-back casts to ButtonNC.
                    pan = GetCloseButton()
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Symbols.ShowSymbols)
                    SetCloseButton(CType(pan, ButtonNC))
                    SetCheckBox45(CType(chk, CheckBoxNC))
                Case GetCheckBox022().Name
                    _counter15 = 1
                    chk = GetCheckBox022()
                    ' Only the flag is stored for YIntsOnly, with no control shown or hidden.
                    ' _counter15 is set just before it.
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.ExLimits.YIntsOnly)
                    SetCheckBox022(CType(chk, CheckBoxNC))
            End Select

            ' Runs once after whichever branch ran, or after none, so each handled click ends in
            ' exactly one redraw request.
            StartBackgroundRedraw()

        End If

    End Sub

#End Region

End Class
End Namespace
