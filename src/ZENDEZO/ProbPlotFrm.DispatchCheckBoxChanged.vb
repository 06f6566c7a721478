' Keeps the plot settings in _probPlot matched to the form's option checkboxes, then starts a
' redraw. DispatchCheckBoxChanged receives each change and identifies the sender by its Name. It
' then passes that box, the panel or other control tied to it, and the matching settings field to
' a PlotRenderer3 helper. Some branches do follow-up work that needs the new value: copying a flag
' onto a related label, calling UpdateAxisControlsEnabled, rebuilding the extra grid lines with
' PlotFormFactory.BuildExtraLines, or calling FillLineItems. Nothing runs unless _flagThree is
' True, and StartBackgroundRedraw is always the last step.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits Form

#Region " Handles "

    ''' <summary>
    ''' Shared change handler for the option checkboxes. It picks one branch by the sender's Name,
    ''' updates one settings value in _probPlot through a PlotRenderer3 helper, runs any follow-up
    ''' the branch needs, and then requests a redraw.
    ''' </summary>
    Private Sub DispatchCheckBoxChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' While _flagThree is False, every change is ignored: no settings field is touched and no
        ' redraw starts. Code can therefore set Checked on these boxes without the values flowing
        ' back into _probPlot.
        If _flagThree Then

            Dim VarName As String
            ' The sender must be a CheckBox or a subclass of it. Any other object makes CType
            ' throw InvalidCastException, and a Nothing sender throws NullReferenceException when
            ' Name is read.
            VarName = CType(sender, CheckBox).Name
            ' chk and pan use the base types CheckBox and Control so that one set of locals can
            ' carry any branch's controls into the helpers. Each branch casts them back to
            ' CheckBoxNC, PanelNC or ButtonNC when it stores them in the form's fields.
            Dim chk As CheckBox
            Dim pan As Control
            Dim pan2 As Control
            ' pan2 and pan3 are used only by the branch that drives three controls at once; every
            ' other branch leaves them unassigned.
            Dim pan3 As Control

            ' Select Case compares VarName with each Case's Name from top to bottom and runs only
            ' the first Case that matches. The order of the cases therefore decides which branch a
            ' given name reaches. A name that matches no Case falls straight through to the
            ' redraw.
            Select Case VarName
                Case CheckBox03.Name
                    ' Standard branch shape: load the field into the local, pass the checkbox, the
                    ' control and the settings value to the helper, then assign the locals back to
                    ' the fields. After the write-back, the fields hold whatever the helper left
                    ' in chk and pan.
                    chk = CheckBox03
                    pan = Panel03
                    ' When a property rather than a field is passed to a ByRef parameter, VB
                    ' copies the parameter's final value back into the property after the call.
                    ' Either way, the settings object sees any change the helper makes to the
                    ' flag.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.PlotData.ShowBackgroundFrame)
                    Panel03 = CType(pan, PanelNC)
                    CheckBox03 = CType(chk, CheckBoxNC)
                Case CheckBox042.Name
                    chk = CheckBox042
                    pan = Panel063
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.PlotData.ShowBackgroundFill)
                    Panel063 = CType(pan, PanelNC)
                    CheckBox042 = CType(chk, CheckBoxNC)
                Case CheckBox05.Name
                    chk = CheckBox05
                    pan = Panel052
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.PlotData.ShowInteriorFill)
                    Panel052 = CType(pan, PanelNC)
                    CheckBox05 = CType(chk, CheckBoxNC)
                Case CheckBoxControl54.Name
                    chk = CheckBoxControl54
                    pan = PanelControl47
                    ' The four axis-label branches differ only in the axis index, 0 through 3,
                    ' each tied to its own checkbox and panel. Changing an index here changes
                    ' which axis the box edits.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(0).Label.Active)
                    PanelControl47 = CType(pan, PanelNC)
                    CheckBoxControl54 = CType(chk, CheckBoxNC)
                Case CheckBoxControl53.Name
                    chk = CheckBoxControl53
                    pan = Panel034
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(1).Label.Active)
                    Panel034 = CType(pan, PanelNC)
                    CheckBoxControl53 = CType(chk, CheckBoxNC)
                Case PlotCheckBox17.Name
                    chk = PlotCheckBox17
                    pan = PlotPanel04
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(2).Label.Active)
                    PlotPanel04 = CType(pan, PanelNC)
                    PlotCheckBox17 = CType(chk, CheckBoxNC)
                Case CheckBoxControl52.Name
                    chk = CheckBoxControl52
                    pan = Panel023
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(3).Label.Active)
                    Panel023 = CType(pan, PanelNC)
                    CheckBoxControl52 = CType(chk, CheckBoxNC)
                Case CheckDataLabels.Name
                    chk = CheckDataLabels
                    pan = PanelNC125
                    ' Toggles the data-label flag together with its panel. The two override boxes
                    ' that follow edit their own flags and have no panel.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.DataLabel.Active)
                    PanelNC125 = CType(pan, PanelNC)
                    CheckDataLabels = CType(chk, CheckBoxNC)
                Case CheckDataLabelColorOverride.Name
                    chk = CheckDataLabelColorOverride
                    ' Override boxes use SetFlagFromCheckBox, which takes only the checkbox and
                    ' the flag, so no pan local is set or written back in these branches.
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.DataLabelOverrideColor)
                    CheckDataLabelColorOverride = CType(chk, CheckBoxNC)
                Case CheckDataLabelSizeOverride.Name
                    chk = CheckDataLabelSizeOverride
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.DataLabelOverrideSize)
                    CheckDataLabelSizeOverride = CType(chk, CheckBoxNC)
                Case PlotCheckBox02.Name
                    chk = PlotCheckBox02
                    pan = PlotPanel01
                    ' The axis line branches cover Axis(0) to Axis(3). Like the label branches,
                    ' they have no follow-up call.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(0).Line.Active)
                    PlotPanel01 = CType(pan, PanelNC)
                    PlotCheckBox02 = CType(chk, CheckBoxNC)
                Case PlotCheckBox01.Name
                    chk = PlotCheckBox01
                    pan = Panel04
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(1).Line.Active)
                    Panel04 = CType(pan, PanelNC)
                    PlotCheckBox01 = CType(chk, CheckBoxNC)
                Case PlotCheckBox10.Name
                    chk = PlotCheckBox10
                    pan = PanelNCSlot56
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(2).Line.Active)
                    PanelNCSlot56 = CType(pan, PanelNC)
                    PlotCheckBox10 = CType(chk, CheckBoxNC)
                Case PlotCheckBox09.Name
                    chk = PlotCheckBox09
                    pan = PanelNCSlot54
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(3).Line.Active)
                    PanelNCSlot54 = CType(pan, PanelNC)
                    PlotCheckBox09 = CType(chk, CheckBoxNC)
                Case PlotCheckBox08.Name
                    chk = PlotCheckBox08
                    pan = PlotPanel02
                    ' Reference-line branch for Axis(0). The helper runs first, so the following
                    ' lines see the value Ref.Active holds after the call.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(0).Ref.Active)
                    PlotPanel02 = CType(pan, PanelNC)
                    PlotCheckBox08 = CType(chk, CheckBoxNC)
                    ' Copied after the helper call so the reference label follows the new
                    ' Ref.Active. Reading it before the call would copy the old state. For
                    ' example, if Ref.Active ends up True, Ref.Label.Active becomes True too.
                    _probPlot.Axis(0).Ref.Label.Active = _probPlot.Axis(0).Ref.Active

                    ' Runs after both flags are updated so that it evaluates the axis controls
                    ' against the new values.
                    UpdateAxisControlsEnabled()

                Case PlotCheckBox07.Name
                    chk = PlotCheckBox07
                    pan = Panel053
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(1).Ref.Active)
                    Panel053 = CType(pan, PanelNC)
                    PlotCheckBox07 = CType(chk, CheckBoxNC)
                    ' Same copy-then-refresh sequence for Axis(1); the Axis(2) and Axis(3)
                    ' branches below repeat it.
                    _probPlot.Axis(1).Ref.Label.Active = _probPlot.Axis(1).Ref.Active

                    UpdateAxisControlsEnabled()

                Case PlotCheckBox12.Name
                    chk = PlotCheckBox12
                    pan = Panel062
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(2).Ref.Active)
                    Panel062 = CType(pan, PanelNC)
                    PlotCheckBox12 = CType(chk, CheckBoxNC)
                    _probPlot.Axis(2).Ref.Label.Active = _probPlot.Axis(2).Ref.Active

                    UpdateAxisControlsEnabled()

                Case PlotCheckBox11.Name
                    chk = PlotCheckBox11
                    pan = PlotPanel03
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(3).Ref.Active)
                    PlotPanel03 = CType(pan, PanelNC)
                    PlotCheckBox11 = CType(chk, CheckBoxNC)
                    _probPlot.Axis(3).Ref.Label.Active = _probPlot.Axis(3).Ref.Active

                    UpdateAxisControlsEnabled()

                Case PlotCheckBox04.Name
                    chk = PlotCheckBox04
                    pan = PanelNCSlot48
                    ' The major-tick branches for axes 0 to 3 copy no label flag but still call
                    ' UpdateAxisControlsEnabled after the helper, as the reference-line branches
                    ' do.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(0).TickMajor.Active)
                    PanelNCSlot48 = CType(pan, PanelNC)
                    PlotCheckBox04 = CType(chk, CheckBoxNC)

                    UpdateAxisControlsEnabled()

                Case PlotCheckBox03.Name
                    chk = PlotCheckBox03
                    pan = PanelNCSlot44
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(1).TickMajor.Active)
                    PanelNCSlot44 = CType(pan, PanelNC)
                    PlotCheckBox03 = CType(chk, CheckBoxNC)

                    UpdateAxisControlsEnabled()

                Case PlotCheckBox14.Name
                    chk = PlotCheckBox14
                    pan = PanelNCSlot64
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(2).TickMajor.Active)
                    PanelNCSlot64 = CType(pan, PanelNC)
                    PlotCheckBox14 = CType(chk, CheckBoxNC)

                    UpdateAxisControlsEnabled()

                Case PlotCheckBox13.Name
                    chk = PlotCheckBox13
                    pan = PanelNCSlot60
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(3).TickMajor.Active)
                    PanelNCSlot60 = CType(pan, PanelNC)
                    PlotCheckBox13 = CType(chk, CheckBoxNC)

                    UpdateAxisControlsEnabled()

                Case PlotCheckBox06.Name
                    chk = PlotCheckBox06
                    pan = PanelNCSlot46
                    ' The minor-tick branches mirror the major-tick ones: helper, write-back, then
                    ' UpdateAxisControlsEnabled.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(0).TickMinor.Active)
                    PanelNCSlot46 = CType(pan, PanelNC)
                    PlotCheckBox06 = CType(chk, CheckBoxNC)

                    UpdateAxisControlsEnabled()

                Case PlotCheckBox05.Name
                    chk = PlotCheckBox05
                    pan = PanelNCSlot42
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(1).TickMinor.Active)
                    PanelNCSlot42 = CType(pan, PanelNC)
                    PlotCheckBox05 = CType(chk, CheckBoxNC)

                    UpdateAxisControlsEnabled()

                Case PlotCheckBox16.Name
                    chk = PlotCheckBox16
                    pan = PanelNCSlot62
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(2).TickMinor.Active)
                    PanelNCSlot62 = CType(pan, PanelNC)
                    PlotCheckBox16 = CType(chk, CheckBoxNC)

                    UpdateAxisControlsEnabled()

                Case PlotCheckBox15.Name
                    chk = PlotCheckBox15
                    pan = PanelNCSlot58
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(3).TickMinor.Active)
                    PanelNCSlot58 = CType(pan, PanelNC)
                    PlotCheckBox15 = CType(chk, CheckBoxNC)

                    UpdateAxisControlsEnabled()

                Case CheckBoxControl33.Name
                    chk = CheckBoxControl33
                    pan = Panel28
                    ' The border branches call ToggleControlFlag, a different helper from
                    ' ToggleControlAndFlag. They come in vertical and horizontal pairs for the
                    ' Box, Dot, DTrace and Histo borders, and none of them makes a follow-up call.
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderBoxVert.Active)
                    Panel28 = CType(pan, PanelNC)
                    CheckBoxControl33 = CType(chk, CheckBoxNC)
                Case CheckBoxControl32.Name
                    chk = CheckBoxControl32
                    pan = Panel27
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderBoxHort.Active)
                    Panel27 = CType(pan, PanelNC)
                    CheckBoxControl32 = CType(chk, CheckBoxNC)
                Case CheckBoxControl43.Name
                    chk = CheckBoxControl43
                    pan = Panel26
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderDotVert.Active)
                    Panel26 = CType(pan, PanelNC)
                    CheckBoxControl43 = CType(chk, CheckBoxNC)
                Case CheckBoxControl42.Name
                    chk = CheckBoxControl42
                    pan = Panel25
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderDotHort.Active)
                    Panel25 = CType(pan, PanelNC)
                    CheckBoxControl42 = CType(chk, CheckBoxNC)
                Case CheckBox332.Name
                    chk = CheckBox332
                    pan = Panel31
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderDTraceVert.Active)
                    Panel31 = CType(pan, PanelNC)
                    CheckBox332 = CType(chk, CheckBoxNC)
                Case CheckBox34.Name
                    chk = CheckBox34
                    pan = Panel29
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderDTraceHort.Active)
                    Panel29 = CType(pan, PanelNC)
                    CheckBox34 = CType(chk, CheckBoxNC)
                Case CheckBox20.Name
                    chk = CheckBox20
                    pan = Panel24
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderHistoVert.Active)
                    Panel24 = CType(pan, PanelNC)
                    CheckBox20 = CType(chk, CheckBoxNC)
                Case CheckBox21.Name
                    chk = CheckBox21
                    pan = Panel232
                    PlotRenderer3.ToggleControlFlag(chk, pan, _probPlot.BorderHistoHort.Active)
                    Panel232 = CType(pan, PanelNC)
                    CheckBox21 = CType(chk, CheckBoxNC)
                Case CheckBoxControl34.Name
                    chk = CheckBoxControl34
                    pan = PanelNCSlot68
                    ' Grid branches exist here only for Axis(3) and Axis(0), each with a major and
                    ' a minor toggle. All four refresh the axis controls afterwards.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(3).GridMajor.Active)
                    PanelNCSlot68 = CType(pan, PanelNC)
                    CheckBoxControl34 = CType(chk, CheckBoxNC)

                    UpdateAxisControlsEnabled()

                Case CheckBoxControl35.Name
                    chk = CheckBoxControl35
                    pan = PanelNCSlot66
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(3).GridMinor.Active)
                    PanelNCSlot66 = CType(pan, PanelNC)
                    CheckBoxControl35 = CType(chk, CheckBoxNC)

                    UpdateAxisControlsEnabled()

                Case CheckBoxControl38.Name
                    chk = CheckBoxControl38
                    pan = PanelNCSlot52
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(0).GridMajor.Active)
                    PanelNCSlot52 = CType(pan, PanelNC)
                    CheckBoxControl38 = CType(chk, CheckBoxNC)

                    UpdateAxisControlsEnabled()

                Case CheckBoxControl40.Name
                    chk = CheckBoxControl40
                    pan = PanelNCSlot50
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Axis(0).GridMinor.Active)
                    PanelNCSlot50 = CType(pan, PanelNC)
                    CheckBoxControl40 = CType(chk, CheckBoxNC)

                    UpdateAxisControlsEnabled()

                Case CheckBoxControl39.Name
                    chk = CheckBoxControl39
                    pan = PanelNCSlot76
                    ' The four grid-line branches toggle GridLine1 or GridLine2 at index 0 or 1,
                    ' and each then rebuilds the extra lines.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.GridLine1(1).Active)
                    PanelNCSlot76 = CType(pan, PanelNC)
                    CheckBoxControl39 = CType(chk, CheckBoxNC)
                    ' BuildExtraLines always receives all four GridLine settings, whichever one
                    ' changed, so NumExtraLines, ExtraLines and ExtraLineAddEnds are rebuilt from
                    ' their combined state. Any new grid-line checkbox needs this same call after
                    ' its helper call.
                    PlotFormFactory.BuildExtraLines(_probPlot.NumExtraLines, _probPlot.ExtraLines, _probPlot.ExtraLineAddEnds, _probPlot.GridLine1(0), _probPlot.GridLine2(0), _probPlot.GridLine1(1), _probPlot.GridLine2(1))
                Case CheckBoxControl37.Name
                    chk = CheckBoxControl37
                    pan = PanelNCSlot74
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.GridLine2(1).Active)
                    PanelNCSlot74 = CType(pan, PanelNC)
                    CheckBoxControl37 = CType(chk, CheckBoxNC)
                    PlotFormFactory.BuildExtraLines(_probPlot.NumExtraLines, _probPlot.ExtraLines, _probPlot.ExtraLineAddEnds, _probPlot.GridLine1(0), _probPlot.GridLine2(0), _probPlot.GridLine1(1), _probPlot.GridLine2(1))
                Case CheckBoxControl36.Name
                    chk = CheckBoxControl36
                    pan = PanelNCSlot72
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.GridLine1(0).Active)
                    PanelNCSlot72 = CType(pan, PanelNC)
                    CheckBoxControl36 = CType(chk, CheckBoxNC)
                    PlotFormFactory.BuildExtraLines(_probPlot.NumExtraLines, _probPlot.ExtraLines, _probPlot.ExtraLineAddEnds, _probPlot.GridLine1(0), _probPlot.GridLine2(0), _probPlot.GridLine1(1), _probPlot.GridLine2(1))
                Case CheckBoxControl41.Name
                    chk = CheckBoxControl41
                    pan = PanelNCSlot78
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.GridLine2(0).Active)
                    PanelNCSlot78 = CType(pan, PanelNC)
                    CheckBoxControl41 = CType(chk, CheckBoxNC)
                    PlotFormFactory.BuildExtraLines(_probPlot.NumExtraLines, _probPlot.ExtraLines, _probPlot.ExtraLineAddEnds, _probPlot.GridLine1(0), _probPlot.GridLine2(0), _probPlot.GridLine1(1), _probPlot.GridLine2(1))
                Case CheckBoxControl18.Name
                    chk = CheckBoxControl18
                    ' The overall legend flag goes through SetFlagFromCheckBox with no panel. The
                    ' legend label, frame and fill boxes below each toggle their own panel.
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.Legend.Active)
                    CheckBoxControl18 = CType(chk, CheckBoxNC)
                Case checkBox3.Name
                    chk = checkBox3
                    pan = Panel22
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.Label.Active)
                    Panel22 = CType(pan, PanelNC)
                    checkBox3 = CType(chk, CheckBoxNC)
                Case CheckBox22.Name
                    chk = CheckBox22
                    pan = Panel32
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.Label2.Active)
                    Panel32 = CType(pan, PanelNC)
                    CheckBox22 = CType(chk, CheckBoxNC)
                Case CheckBoxNcSlot27.Name
                    chk = CheckBoxNcSlot27
                    pan = PanelNCSlot28
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.ShowFrame)
                    PanelNCSlot28 = CType(pan, PanelNC)
                    CheckBoxNcSlot27 = CType(chk, CheckBoxNC)
                Case CheckBoxNcSlot33.Name
                    chk = CheckBoxNcSlot33
                    pan = PanelNCSlot34
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.ShowFill)
                    PanelNCSlot34 = CType(pan, PanelNC)
                    CheckBoxNcSlot33 = CType(chk, CheckBoxNC)
                ' This Case expression calls GetCheckBox12(). VB evaluates a Case expression only
                ' when the search reaches it, so this getter and the ones below it run on every
                ' dispatch that gets this far down the list, even when a different box was
                ' clicked.
                Case GetCheckBox12().Name
                    ' SelectedIndex is zero-based and is -1 when nothing is selected, so adding 1
                    ' gives a 1-based row position. GroupOrder turns that position into the group
                    ' number. For example, selecting the third row gives SelectedIndex 2 and reads
                    ' GroupOrder(3); with no selection, position 0 is read.
                    Dim grp As Integer = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    chk = GetCheckBox12()
                    ' The NewColumn flag belongs to the label of the group currently selected in
                    ' the fourth list box. Switching the selection makes the same checkbox edit a
                    ' different group's label.
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.Legend.GroupLabels(grp).NewColumn)
                    CheckBox12 = CType(chk, CheckBoxNC)
                Case GetCheckBox42().Name
                    ' Same position lookup for the first list box, mapped through _groupIndexMap
                    ' to an index into TextLabels.
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox42()
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.Legend.TextLabels(tIdx).NewColumn)
                    CheckBox42 = CType(chk, CheckBoxNC)
                Case GetCheckBox4().Name
                    ' Rows of the third list box are mapped through _vLabIndexes to an index into
                    ' ValueLabels2.
                    Dim vIdx As Integer = _vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)
                    chk = GetCheckBox4()
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.Legend.ValueLabels2(vIdx).NewColumn)
                    checkBox4 = CType(chk, CheckBoxNC)
                Case GetCheckBox52().Name
                    ' Rows of the second list box are mapped through _sLabIndexes to an index into
                    ' SymbolLabels.
                    Dim sIdx As Integer = _sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)
                    chk = GetCheckBox52()
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.Legend.SymbolLabels(sIdx).NewColumn)
                    CheckBox52 = CType(chk, CheckBoxNC)
                Case GetCheckBox5().Name
                    ' Each per-label branch recomputes its index from the current selection when
                    ' the event fires, because the selection may have changed since the last
                    ' event.
                    Dim grp As Integer = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    chk = GetCheckBox5()
                    pan = Panel4
                    ' ShowVertSpace toggles follow the same pattern for each of the four label
                    ' kinds, each with its own panel.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.GroupLabels(grp).ShowVertSpace)
                    Panel4 = CType(pan, PanelNC)
                    checkBox5 = CType(chk, CheckBoxNC)
                Case GetCheckBox6().Name
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox6()
                    pan = Panel53
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.TextLabels(tIdx).ShowVertSpace)
                    Panel53 = CType(pan, PanelNC)
                    CheckBox6 = CType(chk, CheckBoxNC)
                Case GetCheckBox7().Name
                    Dim vIdx As Integer = _vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)
                    chk = GetCheckBox7()
                    pan = Panel62
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.ValueLabels2(vIdx).ShowVertSpace)
                    Panel62 = CType(pan, PanelNC)
                    CheckBox7 = CType(chk, CheckBoxNC)
                Case GetCheckBox8().Name
                    Dim sIdx As Integer = _sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)
                    chk = GetCheckBox8()
                    pan = Panel72
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.SymbolLabels(sIdx).ShowVertSpace)
                    Panel72 = CType(pan, PanelNC)
                    CheckBox8 = CType(chk, CheckBoxNC)
                Case GetCheckBox9().Name
                    Dim grp As Integer = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    chk = GetCheckBox9()
                    pan = Panel10
                    ' CustomTitle branches: the same lookup, with the helper given the selected
                    ' label's CustomTitle flag and its panel.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.GroupLabels(grp).CustomTitle)
                    Panel10 = CType(pan, PanelNC)
                    CheckBox9 = CType(chk, CheckBoxNC)
                Case GetCheckBox023().Name
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox023()
                    pan = Panel112
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.TextLabels(tIdx).CustomTitle)
                    Panel112 = CType(pan, PanelNC)
                    CheckBox023 = CType(chk, CheckBoxNC)
                Case GetCheckBox07().Name
                    Dim vIdx As Integer = _vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)
                    chk = GetCheckBox07()
                    pan = Panel033
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.ValueLabels2(vIdx).CustomTitle)
                    Panel033 = CType(pan, PanelNC)
                    CheckBox07 = CType(chk, CheckBoxNC)
                Case GetCheckBox122().Name
                    Dim sIdx As Integer = _sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)
                    chk = GetCheckBox122()
                    pan = Panel082
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.SymbolLabels(sIdx).CustomTitle)
                    Panel082 = CType(pan, PanelNC)
                    CheckBox122 = CType(chk, CheckBoxNC)
                Case CheckBox63.Name
                    chk = CheckBox63
                    pan = Panel02
                    pan2 = Panel92
                    pan3 = ToolbarPanel
                    ' ShowGroups drives three controls at once through SetThreeControlsEnabled.
                    ' The three write-backs are independent, so the reverse order they appear in
                    ' does not matter.
                    PlotRenderer3.SetThreeControlsEnabled(chk, pan, pan2, pan3, _probPlot.Legend.ShowGroups)
                    ToolbarPanel = CType(pan3, PanelNC)
                    Panel92 = CType(pan2, PanelNC)
                    Panel02 = CType(pan, PanelNC)
                    CheckBox63 = CType(chk, CheckBoxNC)
                Case GetCheckBox2().Name
                    Dim grp As Integer = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    chk = GetCheckBox2()
                    pan = Panel11
                    ' The CustomFont, CustomLabel, CustomLayout and CustomSize branches for group
                    ' labels each index GroupLabels with the group number resolved from the fourth
                    ' list box.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.GroupLabels(grp).CustomFont)
                    Panel11 = CType(pan, PanelNC)
                    checkBox2 = CType(chk, CheckBoxNC)
                Case GetCheckBox13().Name
                    Dim grp As Integer = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    chk = GetCheckBox13()
                    pan = Panel122
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.GroupLabels(grp).CustomLabel)
                    Panel122 = CType(pan, PanelNC)
                    CheckBox13 = CType(chk, CheckBoxNC)
                Case GetCheckBox33().Name
                    Dim grp As Integer = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    chk = GetCheckBox33()
                    pan = Panel102
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.GroupLabels(grp).CustomLayout)
                    Panel102 = CType(pan, PanelNC)
                    CheckBox33 = CType(chk, CheckBoxNC)
                Case GetCheckBox32().Name
                    Dim grp As Integer = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                    chk = GetCheckBox32()
                    pan = Panel42
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.GroupLabels(grp).CustomSize)
                    Panel42 = CType(pan, PanelNC)
                    CheckBox32 = CType(chk, CheckBoxNC)
                Case GetCheckBox53().Name
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox53()
                    pan = Panel03
                    ' Text-label branches index TextLabels through _groupIndexMap, using the first
                    ' list box's selection.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.TextLabels(tIdx).CustomFont)
                    Panel03 = CType(pan, PanelNC)
                    CheckBox53 = CType(chk, CheckBoxNC)
                Case GetCheckBox1().Name
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox1()
                    pan = Panel1
                    ' ShowByGroups is toggled on the selected text label, with Panel1 as its
                    ' dependent control.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.TextLabels(tIdx).ShowByGroups)
                    Panel1 = CType(pan, PanelNC)
                    CheckBox1 = CType(chk, CheckBoxNC)
                Case GetCheckBox43().Name
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox43()
                    pan = Panel02
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.TextLabels(tIdx).CustomLayout)
                    Panel02 = CType(pan, PanelNC)
                    CheckBox43 = CType(chk, CheckBoxNC)
                Case GetCheckBox72().Name
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox72()
                    pan = Panel14
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.TextLabels(tIdx).CustomWidth)
                    Panel01 = CType(pan, PanelNC)
                    CheckBox72 = CType(chk, CheckBoxNC)
                Case GetCheckBox62().Name
                    Dim tIdx As Integer = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
                    chk = GetCheckBox62()
                    pan = Panel132
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.TextLabels(tIdx).CustomLength)
                    Panel132 = CType(pan, PanelNC)
                    CheckBox62 = CType(chk, CheckBoxNC)
                Case CheckBox04.Name
                    Dim vIdx As Integer = _vLabIndexes(GetCheckedListBox3().SelectedIndex + 1)
                    chk = CheckBox04
                    pan = Panel13
                    ' Value-label branches read the third list box and _vLabIndexes, then pass the
                    ' chosen ValueLabels2 entry's flag with its panel.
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
                    ' Symbol-label branches read the second list box and _sLabIndexes and toggle
                    ' flags on the chosen SymbolLabels entry.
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
                    pan = Panel63
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Legend.SymbolLabels(sIdx).CustomSize)
                    Panel63 = CType(pan, PanelNC)
                    CheckBox73 = CType(chk, CheckBoxNC)
                Case CheckBoxControl19.Name
                    chk = CheckBoxControl19
                    pan = PanelNCSlot36
                    ' Title branches pair Title1 and Title2 at indexes 0 to 3 of Labs, each with
                    ' its own checkbox and panel.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title1(2).Active)
                    PanelNCSlot36 = CType(pan, PanelNC)
                    CheckBoxControl19 = CType(chk, CheckBoxNC)
                Case CheckBoxControl23.Name
                    chk = CheckBoxControl23
                    pan = PanelNCSlot34
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title2(2).Active)
                    PanelNCSlot34 = CType(pan, PanelNC)
                    CheckBoxControl23 = CType(chk, CheckBoxNC)
                Case CheckBoxControl27.Name
                    chk = CheckBoxControl27
                    pan = PanelNCSlot32
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title1(3).Active)
                    PanelNCSlot32 = CType(pan, PanelNC)
                    CheckBoxControl27 = CType(chk, CheckBoxNC)
                Case CheckBoxControl26.Name
                    chk = CheckBoxControl26
                    pan = PanelNCSlot30
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title2(3).Active)
                    PanelNCSlot30 = CType(pan, PanelNC)
                    CheckBoxControl26 = CType(chk, CheckBoxNC)
                Case CheckBox032.Name
                    chk = CheckBox032
                    pan = PanelNCSlot28
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title1(0).Active)
                    PanelNCSlot28 = CType(pan, PanelNC)
                    CheckBox032 = CType(chk, CheckBoxNC)
                Case CheckBox04.Name
                    chk = CheckBox04
                    pan = PanelNCSlot26
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title2(0).Active)
                    PanelNCSlot26 = CType(pan, PanelNC)
                    CheckBox04 = CType(chk, CheckBoxNC)
                Case CheckBox01.Name
                    chk = CheckBox01
                    pan = PanelNCSlot40
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title1(1).Active)
                    PanelNCSlot40 = CType(pan, PanelNC)
                    CheckBox01 = CType(chk, CheckBoxNC)
                Case CheckBox02.Name
                    chk = CheckBox02
                    pan = PanelNCSlot38
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Labs.Title2(1).Active)
                    PanelNCSlot38 = CType(pan, PanelNC)
                    CheckBox02 = CType(chk, CheckBoxNC)
                Case NcCheckBoxOne.Name
                    chk = NcCheckBoxOne
                    pan = PanelControl46
                    ' After the line flag changes, FillLineItems is called so it runs against the
                    ' updated RegLine setting. The residual and confidence branches below do the
                    ' same.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.RegLine.Active)
                    PanelControl46 = CType(pan, PanelNC)
                    NcCheckBoxOne = CType(chk, CheckBoxNC)
                    FillLineItems()
                Case NcCheckBoxThree.Name
                    chk = NcCheckBoxThree
                    pan = PanelControl45
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.ResidLine.Active)
                    PanelControl45 = CType(pan, PanelNC)
                    NcCheckBoxThree = CType(chk, CheckBoxNC)
                    FillLineItems()
                Case NcCheckBoxTwo.Name
                    chk = NcCheckBoxTwo
                    pan = PanelControl44
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.ConfLineIndicator.Active)
                    PanelControl44 = CType(pan, PanelNC)
                    NcCheckBoxTwo = CType(chk, CheckBoxNC)
                    FillLineItems()
                Case CheckBox45.Name
                    chk = CheckBox45
                    pan = CloseButton
                    ' The dependent control here is CloseButton, a ButtonNC. This works because
                    ' pan is typed as Control, and the write-back casts it to ButtonNC instead of
                    ' PanelNC.
                    PlotRenderer3.ToggleControlAndFlag(chk, pan, _probPlot.Symbols.ShowSymbols)
                    CloseButton = CType(pan, ButtonNC)
                    CheckBox45 = CType(chk, CheckBoxNC)
                Case CheckBox022.Name
                    ' _counter15 is set to 1 only in this branch, before the flag update, so any
                    ' code that reads it after this box changes sees 1.
                    _counter15 = 1
                    chk = CheckBox022
                    ' YIntsOnly goes through SetFlagFromCheckBox with no dependent control.
                    PlotRenderer3.SetFlagFromCheckBox(chk, _probPlot.ExLimits.YIntsOnly)
                    CheckBox022 = CType(chk, CheckBoxNC)
            End Select

            ' Runs once per handled event after whichever branch ran, including when no Case
            ' matched. Every checkbox change made while _flagThree is True therefore requests a
            ' redraw.
            StartBackgroundRedraw()

        End If

    End Sub

#End Region

End Class
End Namespace
