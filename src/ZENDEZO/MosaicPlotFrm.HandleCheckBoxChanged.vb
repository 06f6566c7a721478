' Keeps the mosaic plot settings in step with the option check boxes on this form, then asks for a
' redraw. One shared handler takes the change event from many check boxes and picks a branch by
' the sender's Name. Most branches pass the box, a partner control and one MosaicPlot flag to a
' Reporting.PlotRenderer3 helper, then copy both controls back into their fields. Some branches
' then refresh dependent state through UpdateControlStates or
' Reporting.PlotFormFactory.BuildExtraLines, and legend-label branches first turn the selected
' list row into an array index through GroupOrder, _rowOrder or _sLabIndexMap. The _eventsEnabled
' field gates the whole handler, and RequestPlot runs last whichever branch was taken.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Event handler shared by every check box named in the cases below. eventSender must be a
	''' CheckBox, because its Name is read through a direct CType that raises InvalidCastException
	''' for any other type. The handler keeps no state between calls; everything it changes lives in
	''' MosaicPlot and in the form's control fields.
	''' </summary>
	Private Sub HandleCheckBoxChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		' When _eventsEnabled is False the handler returns before touching MosaicPlot and before
		' RequestPlot, so a Checked change made while the flag is off leaves both the settings and
		' the plot as they were.
		If _eventsEnabled = False Then   'Ignore event while events are disabled
			Exit Sub
		End If

        ' Working reference to the sender's field. It is passed to the helper and then cast back
        ' into the same field, so the field ends up holding whatever reference the helper leaves
        ' in this local.
        Dim vControl As System.Windows.Forms.CheckBox
        ' Partner control for the current branch, typed as the common base Control so one variable
        ' can carry panels, buttons, split buttons, spin boxes and text boxes. Each branch casts
        ' it back to the partner's own type.
        Dim lblControl As System.Windows.Forms.Control
        ' Holds the sender's Name, which is the only key the Select Case uses to tell the check
        ' boxes apart.
        Dim Index As String


        ' Dispatch is by Name rather than by reference, so two controls sharing a Name would both
        ' land in the first matching Case. A sender whose Name matches no Case changes no setting
        ' but still reaches RequestPlot.
        Index = (CType(eventSender, System.Windows.Forms.CheckBox).Name)

        ' Cases are tried from top to bottom and only the first match runs. Each Case value is
        ' read from a live control's Name at the moment of the event.
        Select Case Index
            Case (GridCheckBox2.Name)
                vControl = GridCheckBox2
                lblControl = FooterPanel2
                ' Each branch of this shape hands the helper three things: the check box, the
                ' control that goes with it, and the one MosaicPlot flag that the box governs.
                ' Here that flag is the data label's Active.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.DataLabel.Active)
                ' Copy-back goes partner first, then the check box. CType to the exact field type
                ' raises InvalidCastException if the local no longer holds an object of that type.
                FooterPanel2 = CType(lblControl, RenlevoControls.PanelNC)
                GridCheckBox2 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (LabelCheckBox2.Name)
                vControl = LabelCheckBox2
                lblControl = ResetButton
                ' This branch and the next three cover the bar series flags ShowSymbol, ShowFill,
                ' ShowBorder and ShowLine. Each is tied to a different button as its partner, so
                ' each box affects only its own flag.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.BarS.ShowSymbol)
                ResetButton = CType(lblControl, RenlevoControls.ButtonNC)
                LabelCheckBox2 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (LegendCheckBox.Name)
                vControl = LegendCheckBox
                lblControl = SaveButton2
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.BarS.ShowFill)
                SaveButton2 = CType(lblControl, RenlevoControls.ButtonNC)
                LegendCheckBox = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (ColorCheckBox.Name)
                vControl = ColorCheckBox
                lblControl = CloseButton2
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.BarS.ShowBorder)
                CloseButton2 = CType(lblControl, RenlevoControls.ButtonNC)
                ColorCheckBox = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (GridCheckBox.Name)
                vControl = GridCheckBox
                lblControl = PlotButton
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.BarS.ShowLine)
                PlotButton = CType(lblControl, RenlevoControls.ButtonNC)
                GridCheckBox = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBoxNC10.Name)
                vControl = CheckBoxNC10
                lblControl = SplitButton9
                ' This branch and the next two cover the PD flags for background frame, background
                ' fill and interior fill. Each has its own split button or panel, so switching one
                ' leaves the other two flags untouched.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.PD.ShowBackgroundFrame)
                SplitButton9 = CType(lblControl, RenlevoControls.SplitButton)
                CheckBoxNC10 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBoxNC9.Name)
                vControl = CheckBoxNC9
                lblControl = PanelNC7
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.PD.ShowBackgroundFill)
                PanelNC7 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBoxNC9 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox.Name)
                vControl = CheckBox
                lblControl = SecondPanel
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.PD.ShowInteriorFill)
                SecondPanel = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox19.Name)
                vControl = CheckBox19
                lblControl = Panel123
                ' Axis label switches are indexed 0 to 3 on MosaicPlot.Axis, with one check box
                ' and one panel per axis. This branch and the next three cover Axis(0) through
                ' Axis(3).
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(0).Label.Active)
                Panel123 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox19 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox18.Name)
                vControl = CheckBox18
                lblControl = Panel463
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(1).Label.Active)
                Panel463 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox18 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox29.Name)
                vControl = CheckBox29
                lblControl = Panel32
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(2).Label.Active)
                Panel32 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox29 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox17.Name)
                vControl = CheckBox17
                lblControl = Panel422
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(3).Label.Active)
                Panel422 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox17 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox222.Name)
                vControl = CheckBox222
                lblControl = Panel20
                ' Axis line switches use the same per-axis layout as the label switches above,
                ' again covering Axis(0) through Axis(3) with a separate panel for each.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(0).Line.Active)
                Panel20 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox222 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox21.Name)
                vControl = CheckBox21
                lblControl = Panel50
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(1).Line.Active)
                Panel50 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox21 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox28.Name)
                vControl = CheckBox28
                lblControl = Panel112
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(2).Line.Active)
                Panel112 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox28 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox27.Name)
                vControl = CheckBox27
                lblControl = Panel10
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(3).Line.Active)
                Panel10 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox27 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox64.Name)
                vControl = CheckBox64
                lblControl = Panel542
                ' Reference-line branches add two follow-up steps after the helper call. Their
                ' order matters, as the next lines show.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(0).Ref.Active)
                Panel542 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox64 = CType(vControl, RenlevoControls.CheckBoxNC)
                ' Reads Ref.Active right after the helper call, so the reference line's label ends
                ' with the same value as the reference line itself, whichever way the box was
                ' switched.
                MosaicPlot.Axis(0).Ref.Label.Active = MosaicPlot.Axis(0).Ref.Active
                ' Runs only after both Active flags are written, so the dependent controls it
                ' updates see the final state of the reference line and its label.
                Call UpdateControlStates()

            Case (CheckBox78.Name)
                vControl = CheckBox78
                lblControl = Panel66
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(1).Ref.Active)
                Panel66 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox78 = CType(vControl, RenlevoControls.CheckBoxNC)
                ' Axis 1 repeats the axis 0 sequence: helper call, label sync, then
                ' UpdateControlStates, in that order for the same reason.
                MosaicPlot.Axis(1).Ref.Label.Active = MosaicPlot.Axis(1).Ref.Active
                Call UpdateControlStates()

            Case (CheckBox106.Name)
                vControl = CheckBox106
                lblControl = Panel92
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(2).Ref.Active)
                Panel92 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox106 = CType(vControl, RenlevoControls.CheckBoxNC)
                MosaicPlot.Axis(2).Ref.Label.Active = MosaicPlot.Axis(2).Ref.Active
                Call UpdateControlStates()

            Case (CheckBox88.Name)
                vControl = CheckBox88
                lblControl = Panel100
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(3).Ref.Active)
                Panel100 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox88 = CType(vControl, RenlevoControls.CheckBoxNC)
                MosaicPlot.Axis(3).Ref.Label.Active = MosaicPlot.Axis(3).Ref.Active
                Call UpdateControlStates()

            Case (CheckBox76.Name)
                vControl = CheckBox76
                lblControl = Button482
                ' Major tick branches also call UpdateControlStates afterwards, but unlike the
                ' reference-line branches they set no second flag first.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(0).TickMajor.Active)
                Button482 = CType(lblControl, RenlevoControls.ButtonNC)
                CheckBox76 = CType(vControl, RenlevoControls.CheckBoxNC)
                Call UpdateControlStates()

            Case (CheckBox62.Name)
                vControl = CheckBox62
                lblControl = Button50
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(1).TickMajor.Active)
                Button50 = CType(lblControl, RenlevoControls.ButtonNC)
                CheckBox62 = CType(vControl, RenlevoControls.CheckBoxNC)
                Call UpdateControlStates()

            Case (CheckBox90.Name)
                vControl = CheckBox90
                lblControl = Button84
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(2).TickMajor.Active)
                Button84 = CType(lblControl, RenlevoControls.ButtonNC)
                CheckBox90 = CType(vControl, RenlevoControls.CheckBoxNC)
                Call UpdateControlStates()

            Case (CheckBox98.Name)
                vControl = CheckBox98
                lblControl = Button82
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(3).TickMajor.Active)
                Button82 = CType(lblControl, RenlevoControls.ButtonNC)
                CheckBox98 = CType(vControl, RenlevoControls.CheckBoxNC)
                Call UpdateControlStates()

            Case (CheckBox44.Name)
                vControl = CheckBox44
                lblControl = Button34
                ' Minor tick switches follow the tick pattern: the helper updates TickMinor.Active
                ' for the given axis, then UpdateControlStates refreshes dependent controls.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(0).TickMinor.Active)
                Button34 = CType(lblControl, RenlevoControls.ButtonNC)
                CheckBox44 = CType(vControl, RenlevoControls.CheckBoxNC)
                Call UpdateControlStates()

            Case (CheckBox42.Name)
                vControl = CheckBox42
                lblControl = Button362
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(1).TickMinor.Active)
                Button362 = CType(lblControl, RenlevoControls.ButtonNC)
                CheckBox42 = CType(vControl, RenlevoControls.CheckBoxNC)
                Call UpdateControlStates()

            Case (CheckBoxNC3.Name)
                vControl = CheckBoxNC3
                lblControl = SplitButton2
                ' Grid switches pair each check box with a split button. UpdateControlStates is
                ' called once the GridMajor or GridMinor flag is set, so the refresh sees the new
                ' value.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(3).GridMajor.Active)
                SplitButton2 = CType(lblControl, RenlevoControls.SplitButton)
                CheckBoxNC3 = CType(vControl, RenlevoControls.CheckBoxNC)
                Call UpdateControlStates()

            Case (CheckBoxNC1.Name)
                vControl = CheckBoxNC1
                lblControl = SplitButton13
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(3).GridMinor.Active)
                SplitButton13 = CType(lblControl, RenlevoControls.SplitButton)
                CheckBoxNC1 = CType(vControl, RenlevoControls.CheckBoxNC)
                Call UpdateControlStates()

            Case (CheckBoxNC6.Name)
                vControl = CheckBoxNC6
                lblControl = SplitButton6
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(0).GridMajor.Active)
                SplitButton6 = CType(lblControl, RenlevoControls.SplitButton)
                CheckBoxNC6 = CType(vControl, RenlevoControls.CheckBoxNC)
                Call UpdateControlStates()

            Case (CheckBoxNC5.Name)
                vControl = CheckBoxNC5
                lblControl = SplitButton5
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Axis(0).GridMinor.Active)
                SplitButton5 = CType(lblControl, RenlevoControls.SplitButton)
                CheckBoxNC5 = CType(vControl, RenlevoControls.CheckBoxNC)
                Call UpdateControlStates()

            Case (CheckBoxNC7.Name)
                vControl = CheckBoxNC7
                lblControl = PanelNC5
                ' Extra grid line switches. GridLine1 and GridLine2 each have elements 0 and 1,
                ' which gives four separate switches across this branch and the next three.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.GridLine1(1).Active)
                PanelNC5 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBoxNC7 = CType(vControl, RenlevoControls.CheckBoxNC)
                ' Rebuilds the extra-line data from all four grid line entries at once, not only
                ' the one that changed. NumExtraLines, ExtraLines and ExtraLineAddEnds are
                ' therefore recomputed from the full current state. The call must follow the flag
                ' update, or it would rebuild from the old value.
                Call Reporting.PlotFormFactory.BuildExtraLines(MosaicPlot.NumExtraLines, MosaicPlot.ExtraLines, MosaicPlot.ExtraLineAddEnds, MosaicPlot.GridLine1(0), MosaicPlot.GridLine2(0), MosaicPlot.GridLine1(1), MosaicPlot.GridLine2(1))

            Case (CheckBoxNC8.Name)
                vControl = CheckBoxNC8
                lblControl = PanelNC4
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.GridLine2(1).Active)
                PanelNC4 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBoxNC8 = CType(vControl, RenlevoControls.CheckBoxNC)
                Call Reporting.PlotFormFactory.BuildExtraLines(MosaicPlot.NumExtraLines, MosaicPlot.ExtraLines, MosaicPlot.ExtraLineAddEnds, MosaicPlot.GridLine1(0), MosaicPlot.GridLine2(0), MosaicPlot.GridLine1(1), MosaicPlot.GridLine2(1))

            Case (CheckBoxNC2.Name)
                vControl = CheckBoxNC2
                lblControl = PanelNC2
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.GridLine1(0).Active)
                PanelNC2 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBoxNC2 = CType(vControl, RenlevoControls.CheckBoxNC)
                Call Reporting.PlotFormFactory.BuildExtraLines(MosaicPlot.NumExtraLines, MosaicPlot.ExtraLines, MosaicPlot.ExtraLineAddEnds, MosaicPlot.GridLine1(0), MosaicPlot.GridLine2(0), MosaicPlot.GridLine1(1), MosaicPlot.GridLine2(1))

            Case (CheckBoxNC4.Name)
                vControl = CheckBoxNC4
                lblControl = PanelNC1
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.GridLine2(0).Active)
                PanelNC1 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBoxNC4 = CType(vControl, RenlevoControls.CheckBoxNC)
                Call Reporting.PlotFormFactory.BuildExtraLines(MosaicPlot.NumExtraLines, MosaicPlot.ExtraLines, MosaicPlot.ExtraLineAddEnds, MosaicPlot.GridLine1(0), MosaicPlot.GridLine2(0), MosaicPlot.GridLine1(1), MosaicPlot.GridLine2(1))

            Case (NcCheckBoxFifth.Name)
                vControl = NcCheckBoxFifth
                ' Branch without a partner control: SetFlagFromCheckBox takes only the box and the
                ' legend's Active flag, and only the box is cast back into its field.
                Reporting.PlotRenderer3.SetFlagFromCheckBox(vControl, MosaicPlot.Legend.Active)
                NcCheckBoxFifth = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox5.Name)
                vControl = CheckBox5
                lblControl = Panel42
                ' The legend label and second label switches, and the frame and fill switches in
                ' the next branches, use the plain pairing pattern with no follow-up call.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.Label.Active)
                Panel42 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox5 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox43.Name)
                vControl = CheckBox43
                lblControl = Panel53
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.Label2.Active)
                Panel53 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox43 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox14.Name)
                vControl = CheckBox14
                lblControl = SplitButton1
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.ShowFrame)
                SplitButton1 = CType(lblControl, RenlevoControls.SplitButton)
                CheckBox14 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox22.Name)
                vControl = CheckBox22
                lblControl = Panel63
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.ShowFill)
                Panel63 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox22 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox3.Name)
                ' Each Dim inside a Case is scoped to that Case block. That is why several
                ' branches below can reuse a name such as subVari without conflict.
                Dim groupIndex As Integer
                vControl = CheckBox3
                ' Turns the selected list row into a group index. SelectedIndex is zero-based and
                ' -1 when nothing is selected, so adding 1 gives a one-based position into
                ' GroupOrder. For example, selecting the third row (SelectedIndex 2) reads
                ' GroupOrder(3), and the value found there picks the GroupLabels entry.
                groupIndex = MosaicPlot.Legend.GroupOrder(CheckedListBox2.SelectedIndex + 1)
                ' The flag written is NewColumn on the mapped group label, not on the row
                ' position. After GroupOrder is reordered, the same row therefore still reaches
                ' the label it shows.
                Reporting.PlotRenderer3.SetFlagFromCheckBox(vControl, MosaicPlot.Legend.GroupLabels(groupIndex).NewColumn)
                CheckBox3 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (LabelCheckBox.Name)
                Dim varIndex As Integer
                vControl = LabelCheckBox
                ' Same one-based lookup, but through the form's _rowOrder map and CheckedListBox1.
                ' With nothing selected, the lookup reads _rowOrder(0).
                varIndex = _rowOrder(CheckedListBox1.SelectedIndex + 1)
                Reporting.PlotRenderer3.SetFlagFromCheckBox(vControl, MosaicPlot.Legend.ValueLabels2(varIndex).NewColumn)
                LabelCheckBox = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox10.Name)
                Dim subIndex As Integer
                vControl = CheckBox10
                ' Symbol labels use a third map, _sLabIndexMap, indexed by CheckedListBox28's
                ' selection plus one. The mapped value selects the SymbolLabels entry whose
                ' NewColumn is set.
                subIndex = _sLabIndexMap(CheckedListBox28.SelectedIndex + 1)
                Reporting.PlotRenderer3.SetFlagFromCheckBox(vControl, MosaicPlot.Legend.SymbolLabels(subIndex).NewColumn)
                CheckBox10 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox6.Name)
                Dim horizontalAxis As Integer
                vControl = CheckBox6
                ' Every per-group setting below recomputes the index from CheckedListBox2 on each
                ' event, so it acts on whichever group is selected when the box changes.
                horizontalAxis = MosaicPlot.Legend.GroupOrder(CheckedListBox2.SelectedIndex + 1)
                lblControl = SpinBox10
                ' Pairs the check box with a spin box. The helper receives a SpinBoxNC through the
                ' Control-typed local, and the cast back restores its specific type.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.GroupLabels(horizontalAxis).ShowVertSpace)
                SpinBox10 = CType(lblControl, RenlevoControls.SpinBoxNC)
                CheckBox6 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (OutlineCheckBox.Name)
                Dim Var As Integer
                vControl = OutlineCheckBox
                Var = _rowOrder(CheckedListBox1.SelectedIndex + 1)
                lblControl = WidthSpinBox
                ' Row-value labels set ShowVertSpace through _rowOrder, mirroring the group-label
                ' branch above but with their own spin box.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.ValueLabels2(Var).ShowVertSpace)
                WidthSpinBox = CType(lblControl, RenlevoControls.SpinBoxNC)
                OutlineCheckBox = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox8.Name)
                Dim subV As Integer
                vControl = CheckBox8

                subV = _sLabIndexMap(CheckedListBox28.SelectedIndex + 1)
                lblControl = OpacitySpinBox
                ' Symbol labels set ShowVertSpace through _sLabIndexMap with their own spin box,
                ' completing the three ShowVertSpace switches for groups, row values and symbols.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.SymbolLabels(subV).ShowVertSpace)
                OpacitySpinBox = CType(lblControl, RenlevoControls.SpinBoxNC)
                CheckBox8 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox13.Name)
                Dim subG As Integer
                vControl = CheckBox13
                subG = MosaicPlot.Legend.GroupOrder(CheckedListBox2.SelectedIndex + 1)
                lblControl = Panel7
                ' This branch and the next two set CustomTitle on group, row-value and symbol
                ' labels in turn. Each uses its own map and list box to find the entry.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.GroupLabels(subG).CustomTitle)
                Panel7 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox13 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (SmoothCheckBox.Name)
                Dim subVar As Integer
                vControl = SmoothCheckBox
                subVar = _rowOrder(CheckedListBox1.SelectedIndex + 1)
                lblControl = ToolbarPanel
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.ValueLabels2(subVar).CustomTitle)
                ToolbarPanel = CType(lblControl, RenlevoControls.PanelNC)
                SmoothCheckBox = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox63.Name)
                Dim subVari As Integer
                vControl = CheckBox63
                subVari = _sLabIndexMap(CheckedListBox28.SelectedIndex + 1)
                lblControl = FilterPanel
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.SymbolLabels(subVari).CustomTitle)
                FilterPanel = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox63 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox23.Name)
                vControl = CheckBox23
                lblControl = Panel35
                ' Uses SetDualControlsEnabled with two partner controls. Only Panel35 goes through
                ' the local and is copied back; Panel62 is passed straight from its field.
                Reporting.PlotRenderer3.SetDualControlsEnabled(vControl, lblControl, Panel62, MosaicPlot.Legend.ShowGroups)
                ' The cast back applies only to the first partner. Panel62 needs none because it
                ' never passed through a Control-typed local.
                Panel35 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox23 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox54.Name)
                Dim subVara As Integer
                vControl = CheckBox54
                subVara = MosaicPlot.Legend.GroupOrder(CheckedListBox2.SelectedIndex + 1)
                lblControl = Button17
                ' CustomFont, CustomLabel, CustomLayout and CustomSize for the selected group each
                ' have their own branch and partner. Each one recomputes the group index from
                ' CheckedListBox2 through GroupOrder.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.GroupLabels(subVara).CustomFont)
                Button17 = CType(lblControl, RenlevoControls.ButtonNC)
                CheckBox54 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox53.Name)
                Dim subVaria As Integer
                vControl = CheckBox53
                subVaria = MosaicPlot.Legend.GroupOrder(CheckedListBox2.SelectedIndex + 1)
                lblControl = TextBox46
                ' The partner here is a text box, so the Control-typed local is cast back as
                ' TextBoxNC.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.GroupLabels(subVaria).CustomLabel)
                TextBox46 = CType(lblControl, RenlevoControls.TextBoxNC)
                CheckBox53 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox55.Name)
                Dim subVari As Integer
                vControl = CheckBox55
                subVari = MosaicPlot.Legend.GroupOrder(CheckedListBox2.SelectedIndex + 1)
                lblControl = Button48
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.GroupLabels(subVari).CustomLayout)
                Button48 = CType(lblControl, RenlevoControls.ButtonNC)
                CheckBox55 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox12.Name)
                Dim subVair As Integer
                vControl = CheckBox12
                subVair = MosaicPlot.Legend.GroupOrder(CheckedListBox2.SelectedIndex + 1)
                lblControl = Panel24
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.GroupLabels(subVair).CustomSize)
                Panel24 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox12 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (FillCheckBox.Name)
                Dim subr As Integer
                vControl = FillCheckBox
                subr = _rowOrder(CheckedListBox1.SelectedIndex + 1)
                lblControl = LoadButton
                ' The row-value label custom options that follow (font, layout, width, length) are
                ' all indexed through _rowOrder from CheckedListBox1's selection plus one.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.ValueLabels2(subr).CustomFont)
                LoadButton = CType(lblControl, RenlevoControls.ButtonNC)
                FillCheckBox = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (BorderCheckBox.Name)
                Dim subS As Integer
                vControl = BorderCheckBox
                subS = _rowOrder(CheckedListBox1.SelectedIndex + 1)
                lblControl = SaveButton
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.ValueLabels2(subS).CustomLayout)
                SaveButton = CType(lblControl, RenlevoControls.ButtonNC)
                BorderCheckBox = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (ShadeCheckBox.Name)
                Dim subVari As Integer
                vControl = ShadeCheckBox
                subVari = _rowOrder(CheckedListBox1.SelectedIndex + 1)
                lblControl = GapSpinBox
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.ValueLabels2(subVari).CustomWidth)
                GapSpinBox = CType(lblControl, RenlevoControls.SpinBoxNC)
                ShadeCheckBox = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (NormalizeCheckBox.Name)
                Dim subSize As Integer
                vControl = NormalizeCheckBox
                subSize = _rowOrder(CheckedListBox1.SelectedIndex + 1)
                lblControl = HeightSpinBox
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.ValueLabels2(subSize).CustomLength)
                HeightSpinBox = CType(lblControl, RenlevoControls.SpinBoxNC)
                NormalizeCheckBox = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox26.Name)
                Dim subSiz As Integer
                vControl = CheckBox26
                subSiz = _sLabIndexMap(CheckedListBox28.SelectedIndex + 1)
                lblControl = AuxButton
                ' The symbol label custom options (font, layout, size) are indexed through
                ' _sLabIndexMap from CheckedListBox28's selection plus one.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.SymbolLabels(subSiz).CustomFont)
                AuxButton = CType(lblControl, RenlevoControls.ButtonNC)
                CheckBox26 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox24.Name)
                Dim subSh As Integer
                vControl = CheckBox24
                subSh = _sLabIndexMap(CheckedListBox28.SelectedIndex + 1)
                lblControl = ExtraButton
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.SymbolLabels(subSh).CustomLayout)
                ExtraButton = CType(lblControl, RenlevoControls.ButtonNC)
                CheckBox24 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox182.Name)
                Dim subShap As Integer
                vControl = CheckBox182
                subShap = _sLabIndexMap(CheckedListBox28.SelectedIndex + 1)
                lblControl = Panel122
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Legend.SymbolLabels(subShap).CustomSize)
                Panel122 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox182 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (NcCheckBoxSixth.Name)
                vControl = NcCheckBoxSixth
                lblControl = Panel74
                ' Title switches address Labs.Title1 and Labs.Title2 by index 0 to 3. The branches
                ' are not listed in index order, so match each box by the array index in its call,
                ' not by its place in the list.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Labs.Title1(2).Active)
                Panel74 = CType(lblControl, RenlevoControls.PanelNC)
                NcCheckBoxSixth = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox04.Name)
                vControl = CheckBox04
                lblControl = Panel6
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Labs.Title2(2).Active)
                Panel6 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox04 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox08.Name)
                vControl = CheckBox08
                lblControl = Panel55
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Labs.Title1(3).Active)
                Panel55 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox08 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox07.Name)
                vControl = CheckBox07
                lblControl = Panel45
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Labs.Title2(3).Active)
                Panel45 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox07 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox32.Name)
                vControl = CheckBox32
                lblControl = Panel3
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Labs.Title1(0).Active)
                Panel3 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox32 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox4.Name)
                vControl = CheckBox4
                lblControl = Panel2
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Labs.Title2(0).Active)
                Panel2 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox4 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox1.Name)
                vControl = CheckBox1
                lblControl = Panel93
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Labs.Title1(1).Active)
                Panel93 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox1 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (CheckBox2.Name)
                vControl = CheckBox2
                lblControl = Panel82
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.Labs.Title2(1).Active)
                Panel82 = CType(lblControl, RenlevoControls.PanelNC)
                CheckBox2 = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (ShowLabelsCheckBox.Name)
                vControl = ShowLabelsCheckBox
                lblControl = MainPanel
                ' The bar series connect-line switches and the bar extension line switch close the
                ' list, using the plain pairing pattern with no follow-up call.
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.BarS.ShowConnectBetweenMeans)
                MainPanel = CType(lblControl, RenlevoControls.PanelNC)
                ShowLabelsCheckBox = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (AxisCheckBox.Name)
                vControl = AxisCheckBox
                lblControl = HelpButton2
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.BarS.ShowConnectWithinMeans)
                HelpButton2 = CType(lblControl, RenlevoControls.ButtonNC)
                AxisCheckBox = CType(vControl, RenlevoControls.CheckBoxNC)

            Case (OptionCheckBox.Name)
                vControl = OptionCheckBox
                lblControl = ColourSplitButton
                Reporting.PlotRenderer3.ToggleControlAndFlag(vControl, lblControl, MosaicPlot.BarExtendLine.Active)
                ColourSplitButton = CType(lblControl, RenlevoControls.SplitButton)
                OptionCheckBox = CType(vControl, RenlevoControls.CheckBoxNC)

        End Select

        ' Runs after every branch and also when no Case matched, so any check box event that
        ' passes the _eventsEnabled guard requests a new plot. The early Exit Sub is the only path
        ' that skips it.
        Call RequestPlot()
	End Sub
End Class
End Namespace
