' Keeps the plot model in step with the form's checkboxes. One click handler finds which checkbox
' raised the event by its Name. It passes that checkbox, the controls it governs and the matching
' Plot flag to PlotRenderer3.ToggleControlAndFlag or PlotRenderer3.SetFlagFromCheckBox, then calls
' StartBackgroundRedraw. Checkboxes that edit one entry of a list (reference values, at-risk
' groups, legend labels) first turn the selected list or combo position into an entry index
' through an order table. Some cases then refresh other controls through UpdateControlVisibility,
' UpdateAxisControls or UpdateAtRiskTableControls, or rebuild the extra grid lines.
Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits Form

    ''' <summary>
    ''' Shared Click handler for every checkbox listed below. Once _isLoaded is True, the sender
    ''' must be a CheckBox, because the cast runs before any Name comparison and CType throws
    ''' InvalidCastException for any other control. Select Case stops at the first match, so only
    ''' one branch runs per click.
    ''' </summary>
    Private Sub AnyCheckBoxClick(ByVal sender As Object, ByVal e As EventArgs)

        ' Clicks that arrive while _isLoaded is False are dropped entirely, with no flag change
        ' and no redraw, so the handler never reads or writes Plot until that field has been set.
        If _isLoaded Then
            ' Each list-editing case has its own local index, assigned only inside that case. As
            ' locals they start at 0 on every click, and no value carries over from one click to
            ' the next.
            Dim yRefLabelRow, yRefFontRow, yRefLayoutRow, xRefLabelRow, xRefFontRow, xRefLayoutRow As Integer
            Dim atRiskFontGroup, atRiskLabelGroup, atRiskLayoutGroup, atRiskValuesGroup, atRiskWidthGroup, atRiskLengthGroup As Integer
            Dim groupColumnItem, tLabColumnItem, vLabColumnItem, sLabColumnItem As Integer
            Dim groupVSpaceItem, tLabVSpaceItem, vLabVSpaceItem, sLabVSpaceItem As Integer
            Dim groupTitleItem, tLabTitleItem, vLabTitleItem, sLabTitleItem As Integer
            Dim groupFontItem, groupLabelItem, groupLayoutItem, groupWidthItem, groupLengthItem As Integer
            Dim tLabFontItem, tLabByGroupsItem, tLabLayoutItem, tLabWidthItem, tLabLengthItem As Integer
            Dim vLabFontItem, vLabLayoutItem, vLabWidthItem, vLabLengthItem As Integer
            Dim sLabFontItem, sLabLayoutItem, sLabSizeItem As Integer
            ' The sender's Name is the only key used to pick a case. If two checkboxes shared a
            ' Name, both would run the first matching branch.
            Dim Cntrl As String = CType(sender, CheckBox).Name
            ' Each Case expression reads a control's Name at run time, so renaming a control in
            ' the designer keeps its case matched. A new checkbox wired to this handler needs its
            ' own case here, or it only triggers the redraw.
            Select Case Cntrl
                Case ckPlotLine1.Name
                    ' Most cases follow this pattern: the checkbox, the control it governs (a
                    ' button, panel, combo, spinner or text box) and the Plot flag it drives are
                    ' passed together in one call, rather than handled by separate code in each
                    ' branch.
                    PlotRenderer3.ToggleControlAndFlag(ckPlotLine1, btPlotLine1, Plot.PlotLines(1).PlotLine.Active)

                Case ckPlotLine1Style.Name
                    ' Passes the same PlotLine.Active flag as the ckPlotLine1 case, but with a
                    ' different governed control. The other Style and Props cases below pair with
                    ' their base checkbox the same way, so two checkboxes act on one model value.
                    PlotRenderer3.ToggleControlAndFlag(ckPlotLine1Style, sbPlotLine1Style, Plot.PlotLines(1).PlotLine.Active)

                Case ckPlotShade1.Name
                    ' The shade checkbox governs two controls, btPlotShade1 and cbPlotShade1, so
                    ' this call uses the form with an extra control argument ahead of the flag.
                    PlotRenderer3.ToggleControlAndFlag(ckPlotShade1, btPlotShade1, cbPlotShade1, Plot.PlotLines(1).PlotLineShade.Active)

                Case ckPlotShade1Props.Name
                    PlotRenderer3.ToggleControlAndFlag(ckPlotShade1Props, pnPlotShade1, Plot.PlotLines(1).PlotLineShade.Active)

                Case ckCLLine1.Name
                    PlotRenderer3.ToggleControlAndFlag(ckCLLine1, btCLLine1, Plot.PlotLines(1).CLLine.Active)
                    UpdateControlVisibility()

                Case ckCLLine1Style.Name
                    PlotRenderer3.ToggleControlAndFlag(ckCLLine1Style, sbCLLine1Style, Plot.PlotLines(1).CLLine.Active)

                Case ckCLShade1.Name
                    PlotRenderer3.ToggleControlAndFlag(ckCLShade1, btCLShade1, Plot.PlotLines(1).CLShade.Active)

                Case ckCLShade1Props.Name
                    PlotRenderer3.ToggleControlAndFlag(ckCLShade1Props, pnCLShade1, Plot.PlotLines(1).CLShade.Active)

                Case ckPlotLine2.Name
                    PlotRenderer3.ToggleControlAndFlag(ckPlotLine2, btPlotLine2, Plot.PlotLines(2).PlotLine.Active)
                    UpdateControlVisibility()

                Case ckPlotShade2.Name
                    PlotRenderer3.ToggleControlAndFlag(ckPlotShade2, btPlotShade2, cbPlotShade2, Plot.PlotLines(2).PlotLineShade.Active)

                Case ckCLLine2.Name
                    PlotRenderer3.ToggleControlAndFlag(ckCLLine2, btCLLine2, Plot.PlotLines(2).CLLine.Active)
                    UpdateControlVisibility()

                Case ckCLShade2.Name
                    PlotRenderer3.ToggleControlAndFlag(ckCLShade2, btCLShade2, Plot.PlotLines(2).CLShade.Active)

                Case ckCensorTick.Name
                    ' Censor ticks and censor symbols drive separate flags, CensorTick.Active and
                    ' CensorSymbols.ShowSymbols, so each can be set without the other.
                    PlotRenderer3.ToggleControlAndFlag(ckCensorTick, btCensorTick, Plot.CensorTick.Active)

                Case ckCensorSymbols.Name
                    PlotRenderer3.ToggleControlAndFlag(ckCensorSymbols, pnCensorSymbols, Plot.CensorSymbols.ShowSymbols)

                Case ckDataSymbols.Name
                    PlotRenderer3.ToggleControlAndFlag(ckDataSymbols, pnDataSymbols, Plot.DataSymbols.ShowSymbols)

                Case ckDataSymbolsStyle.Name
                    PlotRenderer3.ToggleControlAndFlag(ckDataSymbolsStyle, sbDataSymbols, Plot.DataSymbols.ShowSymbols)

                Case ckRefLine.Name
                    PlotRenderer3.ToggleControlAndFlag(ckRefLine, sbRefLine, Plot.RefLineSingle.Active)

                Case ckRefLineStyle.Name
                    PlotRenderer3.ToggleControlAndFlag(ckRefLineStyle, sbRefLineStyle, Plot.RefLineSingle.Active)

                Case ckYRefValsLine.Name
                    ' Each reference-value line checkbox governs both a panel and a button, so it
                    ' uses the three-control form, like the shade checkboxes.
                    PlotRenderer3.ToggleControlAndFlag(ckYRefValsLine, pnYRefValsLine, btYRefValsLine, Plot.YRefValsLine.Active)

                Case ckXRefValsLine.Name
                    PlotRenderer3.ToggleControlAndFlag(ckXRefValsLine, pnXRefValsLine, btXRefValsLine, Plot.XRefValsLine.Active)

                Case ckYRefValsLabs.Name
                    PlotRenderer3.ToggleControlAndFlag(ckYRefValsLabs, pnYRefValsLabs, Plot.YRefValsLabs.Active)

                Case ckXRefValsLabs.Name
                    PlotRenderer3.ToggleControlAndFlag(ckXRefValsLabs, pnXRefValsLabs, Plot.XRefValsLabs.Active)

                Case ckYRefCustomLabel.Name
                    ' Converts the 0-based list position to a 1-based RefVals row. Selecting the
                    ' first reference value (SelectedIndex 0) edits RefVals(1), and the third
                    ' edits RefVals(3). With nothing selected, SelectedIndex is -1 and the row
                    ' becomes 0. The font, layout and X-axis cases use the same rule.
                    yRefLabelRow = lstYRefVals.SelectedIndex + 1
                    PlotRenderer3.ToggleControlAndFlag(ckYRefCustomLabel, txYRefCustomLabel, Plot.YRefValsLabs.RefVals(yRefLabelRow).CustomLabel)

                Case ckYRefCustomFont.Name
                    yRefFontRow = lstYRefVals.SelectedIndex + 1
                    PlotRenderer3.ToggleControlAndFlag(ckYRefCustomFont, btYRefCustomFont, Plot.YRefValsLabs.RefVals(yRefFontRow).CustomFont)

                Case ckYRefCustomLayout.Name
                    yRefLayoutRow = lstYRefVals.SelectedIndex + 1
                    PlotRenderer3.ToggleControlAndFlag(ckYRefCustomLayout, btYRefCustomLayout, Plot.YRefValsLabs.RefVals(yRefLayoutRow).CustomLayout)

                Case ckXRefCustomLabel.Name
                    ' X rows come from lstXRefVals and index XRefValsLabs, so the Y and X lists
                    ' keep separate selections and separate RefVals arrays.
                    xRefLabelRow = lstXRefVals.SelectedIndex + 1
                    PlotRenderer3.ToggleControlAndFlag(ckXRefCustomLabel, txXRefCustomLabel, Plot.XRefValsLabs.RefVals(xRefLabelRow).CustomLabel)

                Case ckXRefCustomFont.Name
                    xRefFontRow = lstXRefVals.SelectedIndex + 1
                    PlotRenderer3.ToggleControlAndFlag(ckXRefCustomFont, btXRefCustomFont, Plot.XRefValsLabs.RefVals(xRefFontRow).CustomFont)

                Case ckXRefCustomLayout.Name
                    xRefLayoutRow = lstXRefVals.SelectedIndex + 1
                    PlotRenderer3.ToggleControlAndFlag(ckXRefCustomLayout, btXRefCustomLayout, Plot.XRefValsLabs.RefVals(xRefLayoutRow).CustomLayout)

                Case ckBackgroundFrame.Name
                    ' The background frame, background fill and interior fill each map to their
                    ' own Plot.PD flag. The frame governs sbBackgroundFrame, while the two fills
                    ' govern panels.
                    PlotRenderer3.ToggleControlAndFlag(ckBackgroundFrame, sbBackgroundFrame, Plot.PD.ShowBackgroundFrame)

                Case ckBackgroundFill.Name
                    PlotRenderer3.ToggleControlAndFlag(ckBackgroundFill, pnBackgroundFill, Plot.PD.ShowBackgroundFill)

                Case ckInteriorFill.Name
                    PlotRenderer3.ToggleControlAndFlag(ckInteriorFill, pnInteriorFill, Plot.PD.ShowInteriorFill)

                Case ckAxisLabel0.Name
                    ' Axis cases are indexed 0 to 3, and the digit in each checkbox name is the
                    ' Plot.Axis index it edits. Label and line toggles change only their own flag
                    ' and do not call UpdateAxisControls.
                    PlotRenderer3.ToggleControlAndFlag(ckAxisLabel0, pnAxisLabel0, Plot.Axis(0).Label.Active)

                Case ckAxisLabel1.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisLabel1, pnAxisLabel1, Plot.Axis(1).Label.Active)

                Case ckAxisLabel2.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisLabel2, pnAxisLabel2, Plot.Axis(2).Label.Active)

                Case ckAxisLabel3.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisLabel3, pnAxisLabel3, Plot.Axis(3).Label.Active)

                Case ckAxisLine0.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisLine0, pnAxisLine0, Plot.Axis(0).Line.Active)

                Case ckAxisLine1.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisLine1, pnAxisLine1, Plot.Axis(1).Line.Active)

                Case ckAxisLine2.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisLine2, pnAxisLine2, Plot.Axis(2).Line.Active)

                Case ckAxisLine3.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisLine3, pnAxisLine3, Plot.Axis(3).Line.Active)

                Case ckAxisRef0.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisRef0, pnAxisRef0, Plot.Axis(0).Ref.Active)
                    ' Copies the reference's Active value, as left by the toggle call, onto its
                    ' label. Switching a reference on or off therefore switches its label with it
                    ' and overwrites any separate label setting. This line must stay after the
                    ' toggle, or it would copy the previous state.
                    Plot.Axis(0).Ref.Label.Active = Plot.Axis(0).Ref.Active
                    ' Reference, tick and grid toggles end with UpdateAxisControls, called only
                    ' after the Plot.Axis flag has gone through the toggle call.
                    UpdateAxisControls()

                Case ckAxisRef1.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisRef1, pnAxisRef1, Plot.Axis(1).Ref.Active)
                    Plot.Axis(1).Ref.Label.Active = Plot.Axis(1).Ref.Active
                    UpdateAxisControls()

                Case ckAxisRef2.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisRef2, pnAxisRef2, Plot.Axis(2).Ref.Active)
                    Plot.Axis(2).Ref.Label.Active = Plot.Axis(2).Ref.Active
                    UpdateAxisControls()

                Case ckAxisRef3.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisRef3, pnAxisRef3, Plot.Axis(3).Ref.Active)
                    Plot.Axis(3).Ref.Label.Active = Plot.Axis(3).Ref.Active
                    UpdateAxisControls()

                Case ckAxisTickMajor0.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisTickMajor0, btAxisTickMajor0, Plot.Axis(0).TickMajor.Active)
                    UpdateAxisControls()

                Case ckAxisTickMajor1.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisTickMajor1, btAxisTickMajor1, Plot.Axis(1).TickMajor.Active)
                    UpdateAxisControls()

                Case ckAxisTickMajor2.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisTickMajor2, btAxisTickMajor2, Plot.Axis(2).TickMajor.Active)
                    UpdateAxisControls()

                Case ckAxisTickMajor3.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisTickMajor3, btAxisTickMajor3, Plot.Axis(3).TickMajor.Active)
                    UpdateAxisControls()

                Case ckAxisTickMinor0.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisTickMinor0, btAxisTickMinor0, Plot.Axis(0).TickMinor.Active)
                    UpdateAxisControls()

                Case ckAxisTickMinor1.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisTickMinor1, btAxisTickMinor1, Plot.Axis(1).TickMinor.Active)
                    UpdateAxisControls()

                Case ckAxisTickMinor2.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisTickMinor2, btAxisTickMinor2, Plot.Axis(2).TickMinor.Active)
                    UpdateAxisControls()

                Case ckAxisTickMinor3.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisTickMinor3, btAxisTickMinor3, Plot.Axis(3).TickMinor.Active)
                    UpdateAxisControls()

                Case ckAxisGridMajor3.Name
                    ' Only axes 3 and 0 have grid checkboxes in this handler. They use the same
                    ' toggle-then-UpdateAxisControls order as the ticks.
                    PlotRenderer3.ToggleControlAndFlag(ckAxisGridMajor3, sbAxisGridMajor3, Plot.Axis(3).GridMajor.Active)
                    UpdateAxisControls()

                Case ckAxisGridMinor3.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisGridMinor3, sbAxisGridMinor3, Plot.Axis(3).GridMinor.Active)
                    UpdateAxisControls()

                Case ckAxisGridMajor0.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisGridMajor0, sbAxisGridMajor0, Plot.Axis(0).GridMajor.Active)
                    UpdateAxisControls()

                Case ckAxisGridMinor0.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAxisGridMinor0, sbAxisGridMinor0, Plot.Axis(0).GridMinor.Active)
                    UpdateAxisControls()

                Case ckGridLine1B.Name
                    PlotRenderer3.ToggleControlAndFlag(ckGridLine1B, pnGridLine1B, Plot.GridLine1(1).Active)
                    ' After any of the four grid-line checkboxes is clicked, the extra lines are
                    ' rebuilt from all four grid lines together with NumExtraLines, ExtraLines and
                    ' ExtraLineAddEnds. The rebuild therefore depends on every grid line's state,
                    ' not just the one clicked, and the same call ends each of the four cases.
                    PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))

                Case ckGridLine2B.Name
                    PlotRenderer3.ToggleControlAndFlag(ckGridLine2B, pnGridLine2B, Plot.GridLine2(1).Active)
                    PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))

                Case ckGridLine1A.Name
                    PlotRenderer3.ToggleControlAndFlag(ckGridLine1A, pnGridLine1A, Plot.GridLine1(0).Active)
                    PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))

                Case ckGridLine2A.Name
                    PlotRenderer3.ToggleControlAndFlag(ckGridLine2A, pnGridLine2A, Plot.GridLine2(0).Active)
                    PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))

                Case ckAtRiskTable.Name
                    ' The at-risk table's own checkbox goes through SetFlagFromCheckBox, so this
                    ' case passes no governed control and enables or disables nothing itself.
                    PlotRenderer3.SetFlagFromCheckBox(ckAtRiskTable, Plot.AtRiskTable.Table.Active)

                Case ckAtRiskLabel.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAtRiskLabel, pnAtRiskLabel, Plot.AtRiskTable.Table.Label.Active)

                Case ckAtRiskLabel2.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAtRiskLabel2, pnAtRiskLabel2, Plot.AtRiskTable.Table.Label2.Active)

                Case ckAtRiskFrame.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAtRiskFrame, sbAtRiskFrame, Plot.AtRiskTable.Table.ShowFrame)

                Case ckAtRiskFill.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAtRiskFill, pnAtRiskFill, Plot.AtRiskTable.Table.ShowFill)

                Case ckAtRiskGroupHeading.Name
                    PlotRenderer3.SetFlagFromCheckBox(ckAtRiskGroupHeading, Plot.AtRiskTable.ShowGroupHeading)
                    ' Runs after the group-heading flag is set. No other at-risk case calls
                    ' UpdateAtRiskTableControls.
                    UpdateAtRiskTableControls()

                Case ckAtRiskPrefix.Name
                    PlotRenderer3.ToggleControlAndFlag(ckAtRiskPrefix, cbAtRiskPrefix, Plot.AtRiskTable.ShowPrefix)

                Case ckAtRiskGroupFont.Name
                    ' The at-risk group combo position is mapped through
                    ' Plot.AtRiskTable.Table.GroupOrder, a separate table from
                    ' Plot.Legend.GroupOrder. For example, with SelectedIndex 1 and GroupOrder(2)
                    ' = 4, this click edits GLab(4). The label, layout, values, width and length
                    ' cases repeat the same lookup.
                    atRiskFontGroup = Plot.AtRiskTable.Table.GroupOrder(cbAtRiskGroup.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckAtRiskGroupFont, btAtRiskGroupFont, Plot.AtRiskTable.Table.GLab(atRiskFontGroup).CustomFont)

                Case ckAtRiskGroupLabel.Name
                    atRiskLabelGroup = Plot.AtRiskTable.Table.GroupOrder(cbAtRiskGroup.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckAtRiskGroupLabel, txAtRiskGroupLabel, Plot.AtRiskTable.Table.GLab(atRiskLabelGroup).CustomLabel)

                Case ckAtRiskGroupLayout.Name
                    atRiskLayoutGroup = Plot.AtRiskTable.Table.GroupOrder(cbAtRiskGroup.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckAtRiskGroupLayout, btAtRiskGroupLayout, Plot.AtRiskTable.Table.GLab(atRiskLayoutGroup).CustomLayout)

                Case ckAtRiskValuesLayout.Name
                    atRiskValuesGroup = Plot.AtRiskTable.Table.GroupOrder(cbAtRiskGroup.SelectedIndex + 1)
                    ' Uses the same group number as the GLab cases, but indexes GValues on
                    ' AtRiskTable itself rather than on Table. The values layout flag is therefore
                    ' kept per group, apart from the label flags.
                    PlotRenderer3.ToggleControlAndFlag(ckAtRiskValuesLayout, btAtRiskValuesLayout, Plot.AtRiskTable.GValues(atRiskValuesGroup).CustomLayout)

                Case ckAtRiskGroupWidth.Name
                    atRiskWidthGroup = Plot.AtRiskTable.Table.GroupOrder(cbAtRiskGroup.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckAtRiskGroupWidth, spAtRiskGroupWidth, Plot.AtRiskTable.Table.GLab(atRiskWidthGroup).CustomWidth)

                Case ckAtRiskGroupLength.Name
                    atRiskLengthGroup = Plot.AtRiskTable.Table.GroupOrder(cbAtRiskGroup.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckAtRiskGroupLength, spAtRiskGroupLength, Plot.AtRiskTable.Table.GLab(atRiskLengthGroup).CustomLength)

                Case ckLegend.Name
                    ' Like the at-risk table, the legend's own checkbox uses SetFlagFromCheckBox
                    ' with no governed control.
                    PlotRenderer3.SetFlagFromCheckBox(ckLegend, Plot.Legend.Active)

                Case ckLegendLabel.Name
                    PlotRenderer3.ToggleControlAndFlag(ckLegendLabel, pnLegendLabel, Plot.Legend.Label.Active)

                Case ckLegendLabel2.Name
                    PlotRenderer3.ToggleControlAndFlag(ckLegendLabel2, pnLegendLabel2, Plot.Legend.Label2.Active)

                Case ckLegendFrame.Name
                    PlotRenderer3.ToggleControlAndFlag(ckLegendFrame, sbLegendFrame, Plot.Legend.ShowFrame)

                Case ckLegendFill.Name
                    PlotRenderer3.ToggleControlAndFlag(ckLegendFill, pnLegendFill, Plot.Legend.ShowFill)

                Case ckLegendGroupNewColumn.Name
                    ' Legend groups use Plot.Legend.GroupOrder, while the TLab, VLab and SLab cases
                    ' use the form's TLabOrder, VLabOrder and SLabOrder tables. Each combo
                    ' position is translated through its own table before indexing.
                    groupColumnItem = Plot.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    ' The NewColumn cases, for groups and for all three label kinds, go through
                    ' SetFlagFromCheckBox, so they set a flag without a governed control.
                    PlotRenderer3.SetFlagFromCheckBox(ckLegendGroupNewColumn, Plot.Legend.GLab(groupColumnItem).NewColumn)

                Case ckLegendTLabNewColumn.Name
                    ' This maps the same way as the group cases. For example, if _groupIndexMap(2) = 1,
                    ' the second entry of cbLegendTLab edits TLab(1).
                    tLabColumnItem = _groupIndexMap(cbLegendTLab.SelectedIndex + 1)
                    PlotRenderer3.SetFlagFromCheckBox(ckLegendTLabNewColumn, Plot.Legend.TLab(tLabColumnItem).NewColumn)

                Case ckLegendVLabNewColumn.Name
                    ' VLab entries are looked up through _vLabOrder, and SLab entries through
                    ' _intArrayB. As with the other tables, SelectedIndex is shifted by one first,
                    ' so the first combo entry reads position 1 of its table.
                    vLabColumnItem = _vLabOrder(cbLegendVLab.SelectedIndex + 1)
                    PlotRenderer3.SetFlagFromCheckBox(ckLegendVLabNewColumn, Plot.Legend.VLab(vLabColumnItem).NewColumn)

                Case ckLegendSLabNewColumn.Name
                    sLabColumnItem = _intArrayB(cbLegendSLab.SelectedIndex + 1)
                    PlotRenderer3.SetFlagFromCheckBox(ckLegendSLabNewColumn, Plot.Legend.SLab(sLabColumnItem).NewColumn)

                Case ckLegendGroupVertSpace.Name
                    ' The vertical-space, title, font, layout, width and length cases repeat the
                    ' lookup on every click instead of keeping an index. They always follow the
                    ' combo's current selection and the current contents of the order table.
                    groupVSpaceItem = Plot.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendGroupVertSpace, spLegendGroupVertSpace, Plot.Legend.GLab(groupVSpaceItem).ShowVertSpace)

                Case ckLegendTLabVertSpace.Name
                    tLabVSpaceItem = _groupIndexMap(cbLegendTLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendTLabVertSpace, spLegendTLabVertSpace, Plot.Legend.TLab(tLabVSpaceItem).ShowVertSpace)

                Case ckLegendVLabVertSpace.Name
                    vLabVSpaceItem = _vLabOrder(cbLegendVLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendVLabVertSpace, spLegendVLabVertSpace, Plot.Legend.VLab(vLabVSpaceItem).ShowVertSpace)

                Case ckLegendSLabVertSpace.Name
                    sLabVSpaceItem = _intArrayB(cbLegendSLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendSLabVertSpace, spLegendSLabVertSpace, Plot.Legend.SLab(sLabVSpaceItem).ShowVertSpace)

                Case ckLegendGroupTitle.Name
                    groupTitleItem = Plot.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendGroupTitle, pnLegendGroupTitle, Plot.Legend.GLab(groupTitleItem).CustomTitle)

                Case ckLegendTLabTitle.Name
                    tLabTitleItem = _groupIndexMap(cbLegendTLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendTLabTitle, pnLegendTLabTitle, Plot.Legend.TLab(tLabTitleItem).CustomTitle)

                Case ckLegendVLabTitle.Name
                    vLabTitleItem = _vLabOrder(cbLegendVLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendVLabTitle, pnLegendVLabTitle, Plot.Legend.VLab(vLabTitleItem).CustomTitle)

                Case ckLegendSLabTitle.Name
                    sLabTitleItem = _intArrayB(cbLegendSLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendSLabTitle, pnLegendSLabTitle, Plot.Legend.SLab(sLabTitleItem).CustomTitle)

                Case ckLegendGroups.Name
                    ' The groups checkbox governs two panels. Afterwards, the group list combo is
                    ' enabled or disabled to match pnLegendGroups.Enabled as it stands after the
                    ' toggle call, so the combo follows the panel rather than the checkbox
                    ' directly.
                    PlotRenderer3.ToggleControlAndFlag(ckLegendGroups, pnLegendGroups, pnLegendGroupProps, Plot.Legend.ShowGroups)
                    cbLegendGroupList.Enabled = pnLegendGroups.Enabled

                Case ckLegendGroupFont.Name
                    groupFontItem = Plot.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendGroupFont, btLegendGroupFont, Plot.Legend.GLab(groupFontItem).CustomFont)

                Case ckLegendGroupLabel.Name
                    groupLabelItem = Plot.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendGroupLabel, txLegendGroupLabel, Plot.Legend.GLab(groupLabelItem).CustomLabel)

                Case ckLegendGroupLayout.Name
                    groupLayoutItem = Plot.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendGroupLayout, btLegendGroupLayout, Plot.Legend.GLab(groupLayoutItem).CustomLayout)

                Case ckLegendGroupWidth.Name
                    groupWidthItem = Plot.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendGroupWidth, spLegendGroupWidth, Plot.Legend.GLab(groupWidthItem).CustomWidth)

                Case ckLegendGroupLength.Name
                    groupLengthItem = Plot.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendGroupLength, spLegendGroupLength, Plot.Legend.GLab(groupLengthItem).CustomLength)

                Case ckLegendTLabFont.Name
                    tLabFontItem = _groupIndexMap(cbLegendTLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendTLabFont, btLegendTLabFont, Plot.Legend.TLab(tLabFontItem).CustomFont)

                Case ckLegendTLabByGroups.Name
                    tLabByGroupsItem = _groupIndexMap(cbLegendTLab.SelectedIndex + 1)
                    ' ShowByGroups is held per TLab entry, so changing it for the selected entry
                    ' leaves the other entries unchanged.
                    PlotRenderer3.ToggleControlAndFlag(ckLegendTLabByGroups, pnLegendTLabByGroups, Plot.Legend.TLab(tLabByGroupsItem).ShowByGroups)

                Case ckLegendTLabLayout.Name
                    tLabLayoutItem = _groupIndexMap(cbLegendTLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendTLabLayout, btLegendTLabLayout, Plot.Legend.TLab(tLabLayoutItem).CustomLayout)

                Case ckLegendTLabWidth.Name
                    tLabWidthItem = _groupIndexMap(cbLegendTLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendTLabWidth, spLegendTLabWidth, Plot.Legend.TLab(tLabWidthItem).CustomWidth)

                Case ckLegendTLabLength.Name
                    tLabLengthItem = _groupIndexMap(cbLegendTLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendTLabLength, spLegendTLabLength, Plot.Legend.TLab(tLabLengthItem).CustomLength)

                Case ckLegendVLabFont.Name
                    vLabFontItem = _vLabOrder(cbLegendVLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendVLabFont, btLegendVLabFont, Plot.Legend.VLab(vLabFontItem).CustomFont)

                Case ckLegendVLabLayout.Name
                    vLabLayoutItem = _vLabOrder(cbLegendVLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendVLabLayout, btLegendVLabLayout, Plot.Legend.VLab(vLabLayoutItem).CustomLayout)

                Case ckLegendVLabWidth.Name
                    vLabWidthItem = _vLabOrder(cbLegendVLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendVLabWidth, spLegendVLabWidth, Plot.Legend.VLab(vLabWidthItem).CustomWidth)

                Case ckLegendVLabLength.Name
                    vLabLengthItem = _vLabOrder(cbLegendVLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendVLabLength, spLegendVLabLength, Plot.Legend.VLab(vLabLengthItem).CustomLength)

                Case ckLegendSLabFont.Name
                    sLabFontItem = _intArrayB(cbLegendSLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendSLabFont, btLegendSLabFont, Plot.Legend.SLab(sLabFontItem).CustomFont)

                Case ckLegendSLabLayout.Name
                    sLabLayoutItem = _intArrayB(cbLegendSLab.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(ckLegendSLabLayout, btLegendSLabLayout, Plot.Legend.SLab(sLabLayoutItem).CustomLayout)

                Case ckLegendSLabSize.Name
                    sLabSizeItem = _intArrayB(cbLegendSLab.SelectedIndex + 1)
                    ' SLab entries have a size flag instead of separate width and length flags,
                    ' and it governs a panel, pnLegendSLabSize.
                    PlotRenderer3.ToggleControlAndFlag(ckLegendSLabSize, pnLegendSLabSize, Plot.Legend.SLab(sLabSizeItem).CustomSize)

                Case ckTitle1_2.Name
                    ' Title cases take their array index from the digit after the underscore, so
                    ' ckTitle1_2 edits Title1(2) and ckTitle2_0 edits Title2(0). Title1 and Title2
                    ' each have entries 0 to 3 here.
                    PlotRenderer3.ToggleControlAndFlag(ckTitle1_2, pnTitle1_2, Plot.Labs.Title1(2).Active)

                Case ckTitle2_2.Name
                    PlotRenderer3.ToggleControlAndFlag(ckTitle2_2, pnTitle2_2, Plot.Labs.Title2(2).Active)

                Case ckTitle1_3.Name
                    PlotRenderer3.ToggleControlAndFlag(ckTitle1_3, pnTitle1_3, Plot.Labs.Title1(3).Active)

                Case ckTitle2_3.Name
                    PlotRenderer3.ToggleControlAndFlag(ckTitle2_3, pnTitle2_3, Plot.Labs.Title2(3).Active)

                Case ckTitle1_0.Name
                    PlotRenderer3.ToggleControlAndFlag(ckTitle1_0, pnTitle1_0, Plot.Labs.Title1(0).Active)

                Case ckTitle2_0.Name
                    PlotRenderer3.ToggleControlAndFlag(ckTitle2_0, pnTitle2_0, Plot.Labs.Title2(0).Active)

                Case ckTitle1_1.Name
                    PlotRenderer3.ToggleControlAndFlag(ckTitle1_1, pnTitle1_1, Plot.Labs.Title1(1).Active)

                Case ckTitle2_1.Name
                    PlotRenderer3.ToggleControlAndFlag(ckTitle2_1, pnTitle2_1, Plot.Labs.Title2(1).Active)

            End Select
            ' Runs once per click on a loaded form, after the Select, even when no case matched
            ' the sender's Name. Every such click therefore ends with StartBackgroundRedraw,
            ' called after the case's Plot changes.
            StartBackgroundRedraw()
        End If

    End Sub

End Class
End Namespace
