' Keeps the contour plot's settings in step with the option check boxes on this form. One shared
' handler finds which check box changed by matching its Name against the declared controls and
' writes the matching on/off setting into ContourPlot, mostly through Reporting.PlotRenderer3
' along with a companion control or two. Some cases then refresh dependent control states or
' rebuild the plot's extra lines. Nothing happens until _initialized is set, and every change that
' passes that check ends by calling StartPlotWorker so the plot is redrawn with the new settings.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Option check boxes handled by HandleOptionCheckChanged. Each one declared in this block is
    ''' matched by exactly one Case there, so a new box needs its own Case or its changes only
    ''' trigger a redraw with no setting stored.
    ''' </summary>
    Friend WithEvents GridCheckBox As CheckBoxNC
    Friend WithEvents LabelsCheckBox As CheckBoxNC
    Friend WithEvents SmoothCheckBox As CheckBoxNC
    Friend WithEvents CheckBox17 As CheckBoxNC
    Friend WithEvents CheckBox16 As CheckBoxNC
    Friend WithEvents CheckBoxEight As CheckBoxNC
    Friend WithEvents CheckBox15 As CheckBoxNC
    Friend WithEvents CheckBox19 As CheckBoxNC
    Friend WithEvents CheckBox18 As CheckBoxNC
    Friend WithEvents CheckBox27 As CheckBoxNC
    Friend WithEvents CheckBox26 As CheckBoxNC
    Friend WithEvents CheckBox25 As CheckBoxNC
    Friend WithEvents CheckBox24 As CheckBoxNC
    Friend WithEvents CheckBoxThree As CheckBoxNC
    Friend WithEvents CheckBoxTwo2 As CheckBoxNC
    Friend WithEvents CheckBox21 As CheckBoxNC
    Friend WithEvents CheckBox20 As CheckBoxNC
    Friend WithEvents CheckBoxFive As CheckBoxNC
    Friend WithEvents CheckBoxFour2 As CheckBoxNC
    Friend WithEvents CheckBox23 As CheckBoxNC
    Friend WithEvents CheckBox22 As CheckBoxNC
    Friend WithEvents CheckBoxSeven As CheckBoxNC
    Friend WithEvents CheckBoxSix As CheckBoxNC
    Friend WithEvents CheckBox12 As CheckBoxNC
    Friend WithEvents CheckBox11 As CheckBoxNC
    Friend WithEvents CheckBox13 As CheckBoxNC
    Friend WithEvents LegendCheckBox04 As CheckBoxNC
    Friend WithEvents LegendCheckBox03 As CheckBoxNC
    Friend WithEvents LegendCheckBox02 As CheckBoxNC
    Friend WithEvents LegendCheckBox05 As CheckBoxNC
    Friend WithEvents LegendCheckBox06 As CheckBoxNC
    Friend WithEvents LegendCheckBox07 As CheckBoxNC
    Friend WithEvents LegendCheckBox08 As CheckBoxNC
    Friend WithEvents LegendCheckBox09 As CheckBoxNC
    Friend WithEvents LegendCheckBox10 As CheckBoxNC
    Friend WithEvents CheckBox6 As CheckBoxNC
    Friend WithEvents CheckBoxOne As CheckBoxNC
    Friend WithEvents CheckBoxTwo As CheckBoxNC
    Friend WithEvents CheckBoxThree2 As CheckBoxNC
    Friend WithEvents LegendCheckBox22 As CheckBoxNC
    Friend WithEvents LegendCheckBox12 As CheckBoxNC
    Friend WithEvents LegendCheckBox01 As CheckBoxNC
    Friend WithEvents CheckBox42 As CheckBoxNC
    Friend WithEvents CheckBox1 As CheckBoxNC
    Friend WithEvents CheckBox14 As CheckBoxNC
    Friend WithEvents CheckBoxA As CheckBoxNC
    Friend WithEvents CheckBoxB As CheckBoxNC
    Friend WithEvents CheckBoxFour As CheckBoxNC
    Friend WithEvents CheckBoxNCSlot08 As CheckBoxNC
    Friend WithEvents CheckBoxNCSlot22 As CheckBoxNC
    Friend WithEvents CheckBoxNCSlot28 As CheckBoxNC
    Friend WithEvents CheckBoxNCSlot80 As CheckBoxNC
    Friend WithEvents CheckBoxNCSlot32 As CheckBoxNC

    ''' <summary>
    ''' Panels passed as the companion control of a check box in HandleOptionCheckChanged; each one
    ''' declared in this block appears in at least one Case there.
    ''' </summary>
    Friend WithEvents FooterPanel As PanelNC
    Friend WithEvents LegendPanel As PanelNC
    Friend WithEvents PanelSix2 As PanelNC
    Friend WithEvents PanelThree As PanelNC
    Friend WithEvents PanelFive2 As PanelNC
    Friend WithEvents PanelSeven As PanelNC
    Friend WithEvents Panel132 As PanelNC
    Friend WithEvents PanelOne As PanelNC
    Friend WithEvents PanelEight As PanelNC
    Friend WithEvents PanelNine As PanelNC
    Friend WithEvents PanelTwo As PanelNC
    Friend WithEvents LegendPanel01 As PanelNC
    Friend WithEvents LegendPanel02 As PanelNC
    Friend WithEvents Panel72 As PanelNC
    Friend WithEvents PanelSix As PanelNC
    Friend WithEvents PanelFour2 As PanelNC
    Friend WithEvents Panel82 As PanelNC
    Friend WithEvents Panel9 As PanelNC
    Friend WithEvents Panel74 As PanelNC
    Friend WithEvents Panel62 As PanelNC
    Friend WithEvents Panel10 As PanelNC
    Friend WithEvents PanelNCSlot10 As PanelNC
    Friend WithEvents PanelNCSlot74 As PanelNC
    Friend WithEvents PanelNCSlot82 As PanelNC
    Friend WithEvents PanelNCSlot92 As PanelNC

    ''' <summary>
    ''' Split buttons paired with check boxes in HandleOptionCheckChanged, such as the
    ''' background-frame box, the axis grid boxes, the data-symbol box and the gradient-legend frame
    ''' box.
    ''' </summary>
    Friend WithEvents RunSplitButton As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonTen As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonNine As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSix As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonFive As RenlevoControls.SplitButton
    Friend WithEvents SplitButton As RenlevoControls.SplitButton
    Friend WithEvents SplitButtonSlot24 As RenlevoControls.SplitButton

    ''' <summary>
    ''' Buttons paired with the axis tick check boxes and with some legend label font and layout
    ''' check boxes in HandleOptionCheckChanged.
    ''' </summary>
    Friend WithEvents ButtonNineteen As ButtonNC
    Friend WithEvents Button09 As ButtonNC
    Friend WithEvents Button32 As ButtonNC
    Friend WithEvents Button11 As ButtonNC
    Friend WithEvents ButtonEighteen As ButtonNC
    Friend WithEvents Button23 As ButtonNC
    Friend WithEvents Button13 As ButtonNC
    Friend WithEvents Button24 As ButtonNC
    Friend WithEvents Button12 As ButtonNC

    ''' <summary>
    ''' Spin boxes paired with the legend group-label custom width and custom length check boxes.
    ''' </summary>
    Friend WithEvents SpinBoxTwo As SpinBoxNC
    Friend WithEvents SpinBoxThree As SpinBoxNC

    ''' <summary>
    ''' Shared CheckedChanged-style handler. It has no Handles clause, so it runs only for controls
    ''' it has been attached to with AddHandler. It dispatches on the sender's Name rather than on
    ''' the object itself, so any control wired here must have a Name that matches one of the Case
    ''' expressions.
    ''' </summary>
    Private Sub HandleOptionCheckChanged(sender As Object, e As System.EventArgs)

        ' Skips all work while _initialized is False. This stops check boxes that are set up while
        ' the form is being filled from writing into ContourPlot or starting a redraw.
        If _initialized Then

            ' CType throws InvalidCastException if the sender is not a CheckBox. Select Case takes
            ' the first Case whose Name is equal, so two controls sharing a Name would always run
            ' the earlier branch.
            Select Case CType(sender, CheckBox).Name
                Case GridCheckBox.Name
                    ' Plot-wide options. Each call passes the check box, the control tied to it
                    ' and the ContourPlot setting it stands for, all in that argument order.
                    Reporting.PlotRenderer3.ToggleControlAndFlag(GridCheckBox, RunSplitButton, ContourPlot.PlotData.ShowBackgroundFrame)
                Case LabelsCheckBox.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(LabelsCheckBox, FooterPanel, ContourPlot.PlotData.ShowBackgroundFill)
                Case SmoothCheckBox.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(SmoothCheckBox, LegendPanel, ContourPlot.PlotData.ShowInteriorFill)

                Case CheckBox17.Name
                    ' Axis label switches. The Axis index (0 to 3) is what picks the axis; the
                    ' check box numbers don't follow it. For example, CheckBox17 drives Axis(0)
                    ' and CheckBoxEight drives Axis(2).
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox17, Panel01, ContourPlot.Axis(0).Label.Active)
                Case CheckBox16.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox16, PanelSix2, ContourPlot.Axis(1).Label.Active)
                Case CheckBoxEight.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxEight, PanelThree, ContourPlot.Axis(2).Label.Active)
                Case CheckBox15.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox15, PanelFive2, ContourPlot.Axis(3).Label.Active)
                Case CheckBox19.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox19, Panel02, ContourPlot.Axis(0).Line.Active)
                Case CheckBox18.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox18, PanelSeven, ContourPlot.Axis(1).Line.Active)
                Case CheckBox27.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox27, Panel132, ContourPlot.Axis(2).Line.Active)
                Case CheckBox26.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox26, Panel12, ContourPlot.Axis(3).Line.Active)
                Case CheckBox25.Name
                    ' Reference-line switches, one per axis 0 to 3. Each one is followed by a
                    ' label sync and a control-state refresh.
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox25, PanelOne, ContourPlot.Axis(0).Ref.Active)
                    ' Copies the reference line's state onto its label after the toggle call, so
                    ' the label reads Ref.Active as that call left it. With the line switched off,
                    ' its label is switched off too.
                    ContourPlot.Axis(0).Ref.Label.Active = ContourPlot.Axis(0).Ref.Active
                    ' Refreshes other controls' states after a reference line changes. The tick
                    ' and axis grid cases below do the same, while the title and legend cases do
                    ' not.
                    UpdateControlStates()
                Case CheckBox24.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox24, PanelEight, ContourPlot.Axis(1).Ref.Active)
                    ContourPlot.Axis(1).Ref.Label.Active = ContourPlot.Axis(1).Ref.Active
                    UpdateControlStates()
                Case CheckBoxThree.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxThree, PanelNine, ContourPlot.Axis(2).Ref.Active)
                    ContourPlot.Axis(2).Ref.Label.Active = ContourPlot.Axis(2).Ref.Active
                    UpdateControlStates()
                Case CheckBoxTwo2.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxTwo2, PanelTwo, ContourPlot.Axis(3).Ref.Active)
                    ContourPlot.Axis(3).Ref.Label.Active = ContourPlot.Axis(3).Ref.Active
                    UpdateControlStates()
                Case CheckBox21.Name
                    ' Major tick switches for axes 0 to 3, then minor tick switches below. Each is
                    ' followed by UpdateControlStates because other controls depend on these
                    ' settings.
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox21, Button10, ContourPlot.Axis(0).TickMajor.Active)
                    UpdateControlStates()
                Case CheckBox20.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox20, ButtonNineteen, ContourPlot.Axis(1).TickMajor.Active)
                    UpdateControlStates()
                Case CheckBoxFive.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxFive, Button09, ContourPlot.Axis(2).TickMajor.Active)
                    UpdateControlStates()
                Case CheckBoxFour2.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxFour2, Button32, ContourPlot.Axis(3).TickMajor.Active)
                    UpdateControlStates()
                Case CheckBox23.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox23, Button11, ContourPlot.Axis(0).TickMinor.Active)
                    UpdateControlStates()
                Case CheckBox22.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox22, ButtonEighteen, ContourPlot.Axis(1).TickMinor.Active)
                    UpdateControlStates()
                Case CheckBoxSeven.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxSeven, Button08, ContourPlot.Axis(2).TickMinor.Active)
                    UpdateControlStates()
                Case CheckBoxSix.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxSix, Button23, ContourPlot.Axis(3).TickMinor.Active)
                    UpdateControlStates()
                Case CheckBox06.Name
                    ' Axis grid switches. CheckBox06 and CheckBox07 set the major and minor grid
                    ' of Axis(3), while CheckBox10 and CheckBox12 set those of Axis(0), so the box
                    ' numbering does not follow the axis order.
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox06, SplitButtonTen, ContourPlot.Axis(3).GridMajor.Active)
                    UpdateControlStates()
                Case CheckBox07.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox07, SplitButtonNine, ContourPlot.Axis(3).GridMinor.Active)
                    UpdateControlStates()
                Case CheckBox10.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox10, SplitButtonSix, ContourPlot.Axis(0).GridMajor.Active)
                    UpdateControlStates()
                Case CheckBox12.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox12, SplitButtonFive, ContourPlot.Axis(0).GridMinor.Active)
                    UpdateControlStates()
                Case CheckBox11.Name
                    ' The four grid line switches: GridLine1(1), GridLine2(1), GridLine1(0) and
                    ' GridLine2(0). After any one changes, the extra lines are rebuilt.
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox11, PanelNc01, ContourPlot.GridLine1(1).Active)
                    ' Rebuilds NumExtraLines, ExtraLines and ExtraLineAddEnds from all four grid
                    ' line settings, not only the one just changed. The same call is repeated in
                    ' each of the four grid line cases.
                    Reporting.PlotFormFactory.BuildExtraLines(ContourPlot.NumExtraLines, ContourPlot.ExtraLines, ContourPlot.ExtraLineAddEnds, ContourPlot.GridLine1(0), ContourPlot.GridLine2(0), ContourPlot.GridLine1(1), ContourPlot.GridLine2(1))
                Case CheckBox09.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox09, Panel16, ContourPlot.GridLine2(1).Active)
                    Reporting.PlotFormFactory.BuildExtraLines(ContourPlot.NumExtraLines, ContourPlot.ExtraLines, ContourPlot.ExtraLineAddEnds, ContourPlot.GridLine1(0), ContourPlot.GridLine2(0), ContourPlot.GridLine1(1), ContourPlot.GridLine2(1))
                Case CheckBox08.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox08, Panel15, ContourPlot.GridLine1(0).Active)
                    Reporting.PlotFormFactory.BuildExtraLines(ContourPlot.NumExtraLines, ContourPlot.ExtraLines, ContourPlot.ExtraLineAddEnds, ContourPlot.GridLine1(0), ContourPlot.GridLine2(0), ContourPlot.GridLine1(1), ContourPlot.GridLine2(1))
                Case CheckBox13.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox13, PanelNc02, ContourPlot.GridLine2(0).Active)
                    Reporting.PlotFormFactory.BuildExtraLines(ContourPlot.NumExtraLines, ContourPlot.ExtraLines, ContourPlot.ExtraLineAddEnds, ContourPlot.GridLine1(0), ContourPlot.GridLine2(0), ContourPlot.GridLine1(1), ContourPlot.GridLine2(1))

                Case CheckBox01.Name
                    ' SetFlagFromCheckBox is used where the option has no companion control to
                    ' toggle, as here for the legend as a whole and below for the NewColumn and
                    ' integer-only options.
                    Reporting.PlotRenderer3.SetFlagFromCheckBox(CheckBox01, ContourPlot.Legend.Active)
                Case LegendCheckBox04.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(LegendCheckBox04, LegendPanel01, ContourPlot.Legend.Label.Active)
                Case LegendCheckBox03.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(LegendCheckBox03, LegendPanel02, ContourPlot.Legend.Label2.Active)
                Case CheckBoxNc01.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxNc01, SplitButton012, ContourPlot.Legend.ShowFrame)
                Case CheckBoxNc02.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxNc02, PanelNc12, ContourPlot.Legend.ShowFill)
                Case LegendCheckBox02.Name
                    ' Per-group legend options act on the group selected in CheckedList03. The
                    ' list position is shifted by one before the GroupOrder lookup. For example,
                    ' SelectedIndex 2 reads GroupOrder(3), and the value found there indexes
                    ' GroupLabels. A SelectedIndex of -1 would read GroupOrder(0).
                    Dim iCurr As Integer = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
                    Reporting.PlotRenderer3.SetFlagFromCheckBox(LegendCheckBox02, ContourPlot.Legend.GroupLabels(iCurr).NewColumn)
                Case CheckBox4.Name
                    ' Value-label options map the CheckedList02 position through the form's own
                    ' _vLabOrder array, not through an order stored on the legend. The same shift
                    ' by one applies, so SelectedIndex 0 reads _vLabOrder(1).
                    Dim jCurr As Integer = _vLabOrder(CheckedList02.SelectedIndex + 1)
                    Reporting.PlotRenderer3.SetFlagFromCheckBox(CheckBox4, ContourPlot.Legend.ValueLabels2(jCurr).NewColumn)
                Case CheckBox5.Name
                    ' Symbol-label options use CheckedList01 and the form's _sLabOrder array with
                    ' the same shift by one.
                    Dim kCurr As Integer = _sLabOrder(CheckedList01.SelectedIndex + 1)
                    Reporting.PlotRenderer3.SetFlagFromCheckBox(CheckBox5, ContourPlot.Legend.SymbolLabels(kCurr).NewColumn)
                Case LegendCheckBox05.Name
                    Dim iCurr As Integer = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(LegendCheckBox05, SpinBox03, ContourPlot.Legend.GroupLabels(iCurr).ShowVertSpace)
                Case LegendCheckBox06.Name
                    Dim jCurr As Integer = _vLabOrder(CheckedList02.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(LegendCheckBox06, SpinBox04, ContourPlot.Legend.ValueLabels2(jCurr).ShowVertSpace)
                Case LegendCheckBox07.Name
                    Dim kCurr As Integer = _sLabOrder(CheckedList01.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(LegendCheckBox07, SpinBox05, ContourPlot.Legend.SymbolLabels(kCurr).ShowVertSpace)
                Case LegendCheckBox08.Name
                    Dim iCurr As Integer = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(LegendCheckBox08, Panel04, ContourPlot.Legend.GroupLabels(iCurr).CustomTitle)
                Case LegendCheckBox09.Name
                    Dim jCurr As Integer = _vLabOrder(CheckedList02.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(LegendCheckBox09, Panel05, ContourPlot.Legend.ValueLabels2(jCurr).CustomTitle)
                Case LegendCheckBox10.Name
                    Dim kCurr As Integer = _sLabOrder(CheckedList01.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(LegendCheckBox10, Panel06, ContourPlot.Legend.SymbolLabels(kCurr).CustomTitle)
                Case CheckBox6.Name
                    ' Overload with two companion controls, Panel72 and Panel03, both tied to the
                    ' ShowGroups setting.
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox6, Panel72, Panel03, ContourPlot.Legend.ShowGroups)
                Case ContourCheckBox02.Name
                    Dim iCurr As Integer = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(ContourCheckBox02, Button13, ContourPlot.Legend.GroupLabels(iCurr).CustomFont)
                Case ContourCheckBox01.Name
                    Dim iCurr As Integer = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(ContourCheckBox01, ContourTextBox01, ContourPlot.Legend.GroupLabels(iCurr).CustomLabel)
                Case ContourCheckBox03.Name
                    Dim iCurr As Integer = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(ContourCheckBox03, ContourButton02, ContourPlot.Legend.GroupLabels(iCurr).CustomLayout)
                Case CheckBoxOne.Name
                    Dim iCurr As Integer = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxOne, SpinBoxTwo, ContourPlot.Legend.GroupLabels(iCurr).CustomWidth)
                Case CheckBoxTwo.Name
                    Dim iCurr As Integer = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxTwo, SpinBoxThree, ContourPlot.Legend.GroupLabels(iCurr).CustomLength)
                Case CheckBoxThree2.Name
                    ' Only the first text label, TextLabels(0), is switched here, using the
                    ' two-control overload with PanelSix and PanelFour2.
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxThree2, PanelSix, PanelFour2, ContourPlot.Legend.TextLabels(0).Show)
                Case ContourCheckBox07.Name
                    Dim jCurr As Integer = _vLabOrder(CheckedList02.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(ContourCheckBox07, ContourButton09, ContourPlot.Legend.ValueLabels2(jCurr).CustomFont)
                Case ContourCheckBox06.Name
                    Dim jCurr As Integer = _vLabOrder(CheckedList02.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(ContourCheckBox06, ContourButton08, ContourPlot.Legend.ValueLabels2(jCurr).CustomLayout)
                Case ContourCheckBox05.Name
                    Dim jCurr As Integer = _vLabOrder(CheckedList02.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(ContourCheckBox05, ContourSpinBox03, ContourPlot.Legend.ValueLabels2(jCurr).CustomWidth)
                Case ContourCheckBox04.Name
                    Dim jCurr As Integer = _vLabOrder(CheckedList02.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(ContourCheckBox04, ContourSpinBox02, ContourPlot.Legend.ValueLabels2(jCurr).CustomLength)
                Case LegendCheckBox22.Name
                    Dim kCurr As Integer = _sLabOrder(CheckedList01.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(LegendCheckBox22, Button24, ContourPlot.Legend.SymbolLabels(kCurr).CustomFont)
                Case LegendCheckBox12.Name
                    Dim kCurr As Integer = _sLabOrder(CheckedList01.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(LegendCheckBox12, Button12, ContourPlot.Legend.SymbolLabels(kCurr).CustomLayout)
                Case LegendCheckBox01.Name
                    Dim kCurr As Integer = _sLabOrder(CheckedList01.SelectedIndex + 1)
                    Reporting.PlotRenderer3.ToggleControlAndFlag(LegendCheckBox01, Panel82, ContourPlot.Legend.SymbolLabels(kCurr).CustomSize)

                Case CheckBox02.Name
                    ' Title switches. The pairing of boxes to indices does not follow their
                    ' numbers: CheckBox02 and CheckBox03 set Title1(2) and Title2(2), CheckBox05
                    ' and CheckBox04 set Title1(3) and Title2(3), CheckBox3 and CheckBox42 set
                    ' index 0, and CheckBox1 and CheckBox2 set index 1.
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox02, Panel9, ContourPlot.Labs.Title1(2).Active)
                Case CheckBox03.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox03, Panel8, ContourPlot.Labs.Title2(2).Active)
                Case CheckBox05.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox05, Panel74, ContourPlot.Labs.Title1(3).Active)
                Case CheckBox04.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox04, Panel62, ContourPlot.Labs.Title2(3).Active)
                Case CheckBox3.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox3, Panel5, ContourPlot.Labs.Title1(0).Active)
                Case CheckBox42.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox42, Panel4, ContourPlot.Labs.Title2(0).Active)
                Case CheckBox1.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox1, Panel11, ContourPlot.Labs.Title1(1).Active)
                Case CheckBox2.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox2, Panel10, ContourPlot.Labs.Title2(1).Active)

                Case CheckBox50.Name
                    ' Contour line, contour value label and data symbol switches, each paired with
                    ' the control that edits that feature.
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox50, Button41, ContourPlot.ContourLines.Active)
                Case CheckBox51.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox51, Panel42, ContourPlot.ContourValLabs.Active)
                Case CheckBox14.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBox14, SplitButton, ContourPlot.ShowDataSymbol)
                Case CheckBoxA.Name
                    ' Marks the data limits as changed before storing the integer-only flag. The
                    ' mark is set whether the box was checked or cleared, and the same happens for
                    ' the Y and Z boxes below.
                    _dataLimitsChanged = 1
                    Reporting.PlotRenderer3.SetFlagFromCheckBox(CheckBoxA, ContourPlot.DataLimits.XIntsOnly)
                Case CheckBoxB.Name
                    _dataLimitsChanged = 1
                    Reporting.PlotRenderer3.SetFlagFromCheckBox(CheckBoxB, ContourPlot.DataLimits.YIntsOnly)
                Case CheckBoxFour.Name
                    _dataLimitsChanged = 1
                    Reporting.PlotRenderer3.SetFlagFromCheckBox(CheckBoxFour, ContourPlot.DataLimits.ZIntsOnly)
                Case CheckBoxNCSlot08.Name
                    ' Gradient fill and gradient legend switches: the fill itself, the legend as a
                    ' whole, and the legend's frame, title and labels.
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxNCSlot08, PanelNCSlot10, ContourPlot.ShowGradientFill)
                Case CheckBoxNCSlot22.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxNCSlot22, PanelNCSlot74, ContourPlot.GradientLegend.ShowGradientLegend)
                Case CheckBoxNCSlot28.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxNCSlot28, SplitButtonSlot24, ContourPlot.GradientLegend.ShowFrame)
                Case CheckBoxNCSlot80.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxNCSlot80, PanelNCSlot82, ContourPlot.GradientLegend.ShowTitle)
                Case CheckBoxNCSlot32.Name
                    Reporting.PlotRenderer3.ToggleControlAndFlag(CheckBoxNCSlot32, PanelNCSlot92, ContourPlot.GradientLegend.ShowLabels)

            End Select

            ' Runs after the Select for every change that passes the _initialized check, including
            ' a sender whose Name matches no Case. In that case the plot is redrawn with unchanged
            ' settings.
            StartPlotWorker()

        End If

    End Sub

End Class
End Namespace
