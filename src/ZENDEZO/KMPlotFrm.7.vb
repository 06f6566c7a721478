Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits Form

    ''' <summary>
    ''' Shared Click handler for the option check boxes. It finds the clicked box by name, updates
    ''' the plot setting tied to it and the controls that depend on it, then redraws the plot once
    ''' for the whole click.
    ''' </summary>
    Private Sub AnyCheckBoxClick(ByVal sender As Object, ByVal e As EventArgs)

        ' When RunCheckBoxClick is False the handler does nothing: no setting changes, no
        ' dependent control changes and no redraw. Code that sets many Checked values at once can
        ' clear it first and redraw once afterwards.
        If RunCheckBoxClick Then
            ' Each case that acts on a selected row or group has its own index local. These are
            ' set only in their own case, and as Integers they start at 0.
            Dim yRefLabelRow, yRefFontRow, yRefLayoutRow, xRefLabelRow, xRefFontRow, xRefLayoutRow As Integer
            Dim atRiskFontGroup, atRiskLabelGroup, atRiskLayoutGroup, atRiskValuesGroup, atRiskWidthGroup, atRiskLengthGroup As Integer
            Dim groupColumnItem, tLabColumnItem, vLabColumnItem, sLabColumnItem As Integer
            Dim groupVSpaceItem, tLabVSpaceItem, vLabVSpaceItem, sLabVSpaceItem As Integer
            Dim groupTitleItem, tLabTitleItem, vLabTitleItem, sLabTitleItem As Integer
            Dim groupFontItem, groupLabelItem, groupLayoutItem, groupWidthItem, groupLengthItem As Integer
            Dim tLabFontItem, tLabByGroupsItem, tLabLayoutItem, tLabWidthItem, tLabLengthItem As Integer
            Dim vLabFontItem, vLabLayoutItem, vLabWidthItem, vLabLengthItem As Integer
            Dim sLabFontItem, sLabLayoutItem, sLabSizeItem As Integer
            ' The cast throws InvalidCastException if this handler is wired to anything other than
            ' a CheckBox.
            Dim Cntrl As String = CType(sender, CheckBox).Name
            ' Dispatch is by control Name, so every wired check box needs a unique Name. A box
            ' whose name has no case below changes no setting, but the plot is still redrawn.
            Select Case Cntrl
                Case ckPlotLine1.Name
                    ' Each call passes the check box first and the setting it controls last. Any
                    ' controls in between are the ones tied to that box.
                    LinkCheckBox(ckPlotLine1, btPlotLine1, KM.PlotLines(1).PlotLine.Active)

                Case ckPlotLine1Style.Name
                    LinkCheckBox(ckPlotLine1Style, sbPlotLine1Style, KM.PlotLines(1).PlotLine.Active)

                Case ckPlotShade1.Name
                    LinkCheckBox(ckPlotShade1, btPlotShade1, cbPlotShade1, KM.PlotLines(1).PlotLineShade.Active)

                Case ckPlotShade1Props.Name
                    LinkCheckBox(ckPlotShade1Props, pnPlotShade1, KM.PlotLines(1).PlotLineShade.Active)

                Case ckCLLine1.Name
                    LinkCheckBox(ckCLLine1, btCLLine1, KM.PlotLines(1).CLLine.Active)
                    ' Only this case and the PlotLine2 and CLLine2 cases also call HideControls.
                    ' The other plot-line boxes leave control visibility unchanged.
                    HideControls()

                Case ckCLLine1Style.Name
                    LinkCheckBox(ckCLLine1Style, sbCLLine1Style, KM.PlotLines(1).CLLine.Active)

                Case ckCLShade1.Name
                    LinkCheckBox(ckCLShade1, btCLShade1, KM.PlotLines(1).CLShade.Active)

                Case ckCLShade1Props.Name
                    LinkCheckBox(ckCLShade1Props, pnCLShade1, KM.PlotLines(1).CLShade.Active)

                Case ckPlotLine2.Name
                    LinkCheckBox(ckPlotLine2, btPlotLine2, KM.PlotLines(2).PlotLine.Active)
                    HideControls()

                Case ckPlotShade2.Name
                    LinkCheckBox(ckPlotShade2, btPlotShade2, cbPlotShade2, KM.PlotLines(2).PlotLineShade.Active)

                Case ckCLLine2.Name
                    LinkCheckBox(ckCLLine2, btCLLine2, KM.PlotLines(2).CLLine.Active)
                    HideControls()

                Case ckCLShade2.Name
                    LinkCheckBox(ckCLShade2, btCLShade2, KM.PlotLines(2).CLShade.Active)

                Case ckCensorTick.Name
                    LinkCheckBox(ckCensorTick, btCensorTick, KM.CensorTick.Active)

                Case ckCensorSymbols.Name
                    LinkCheckBox(ckCensorSymbols, pnCensorSymbols, KM.CensorSymbols.ShowSymbols)

                Case ckDataSymbols.Name
                    LinkCheckBox(ckDataSymbols, pnDataSymbols, KM.DataSymbols.ShowSymbols)

                Case ckDataSymbolsStyle.Name
                    LinkCheckBox(ckDataSymbolsStyle, sbDataSymbols, KM.DataSymbols.ShowSymbols)

                Case ckRefLine.Name
                    LinkCheckBox(ckRefLine, sbRefLine, KM.RefLineSingle.Active)

                Case ckRefLineStyle.Name
                    LinkCheckBox(ckRefLineStyle, sbRefLineStyle, KM.RefLineSingle.Active)

                Case ckYRefValsLine.Name
                    LinkCheckBox(ckYRefValsLine, pnYRefValsLine, btYRefValsLine, KM.YRefValsLine.Active)

                Case ckXRefValsLine.Name
                    LinkCheckBox(ckXRefValsLine, pnXRefValsLine, btXRefValsLine, KM.XRefValsLine.Active)

                Case ckYRefValsLabs.Name
                    LinkCheckBox(ckYRefValsLabs, pnYRefValsLabs, KM.YRefValsLabs.Active)

                Case ckXRefValsLabs.Name
                    LinkCheckBox(ckXRefValsLabs, pnXRefValsLabs, KM.XRefValsLabs.Active)

                Case ckYRefCustomLabel.Name
                    ' Convert the zero-based list position to the row index used by RefVals. For
                    ' example, SelectedIndex 0 edits RefVals(1). With no selection SelectedIndex
                    ' is -1, so the index becomes 0. The same rule applies to the other custom Y
                    ' and X reference cases.
                    yRefLabelRow = lstYRefVals.SelectedIndex + 1
                    LinkCheckBox(ckYRefCustomLabel, txYRefCustomLabel, KM.YRefValsLabs.RefVals(yRefLabelRow).CustomLabel)

                Case ckYRefCustomFont.Name
                    yRefFontRow = lstYRefVals.SelectedIndex + 1
                    LinkCheckBox(ckYRefCustomFont, btYRefCustomFont, KM.YRefValsLabs.RefVals(yRefFontRow).CustomFont)

                Case ckYRefCustomLayout.Name
                    yRefLayoutRow = lstYRefVals.SelectedIndex + 1
                    LinkCheckBox(ckYRefCustomLayout, btYRefCustomLayout, KM.YRefValsLabs.RefVals(yRefLayoutRow).CustomLayout)

                Case ckXRefCustomLabel.Name
                    xRefLabelRow = lstXRefVals.SelectedIndex + 1
                    LinkCheckBox(ckXRefCustomLabel, txXRefCustomLabel, KM.XRefValsLabs.RefVals(xRefLabelRow).CustomLabel)

                Case ckXRefCustomFont.Name
                    xRefFontRow = lstXRefVals.SelectedIndex + 1
                    LinkCheckBox(ckXRefCustomFont, btXRefCustomFont, KM.XRefValsLabs.RefVals(xRefFontRow).CustomFont)

                Case ckXRefCustomLayout.Name
                    xRefLayoutRow = lstXRefVals.SelectedIndex + 1
                    LinkCheckBox(ckXRefCustomLayout, btXRefCustomLayout, KM.XRefValsLabs.RefVals(xRefLayoutRow).CustomLayout)

                Case ckBackgroundFrame.Name
                    LinkCheckBox(ckBackgroundFrame, sbBackgroundFrame, KM.PD.ShowBackgroundFrame)

                Case ckBackgroundFill.Name
                    LinkCheckBox(ckBackgroundFill, pnBackgroundFill, KM.PD.ShowBackgroundFill)

                Case ckInteriorFill.Name
                    LinkCheckBox(ckInteriorFill, pnInteriorFill, KM.PD.ShowInteriorFill)

                Case ckAxisLabel0.Name
                    LinkCheckBox(ckAxisLabel0, pnAxisLabel0, KM.Axis(0).Label.Active)

                Case ckAxisLabel1.Name
                    LinkCheckBox(ckAxisLabel1, pnAxisLabel1, KM.Axis(1).Label.Active)

                Case ckAxisLabel2.Name
                    LinkCheckBox(ckAxisLabel2, pnAxisLabel2, KM.Axis(2).Label.Active)

                Case ckAxisLabel3.Name
                    LinkCheckBox(ckAxisLabel3, pnAxisLabel3, KM.Axis(3).Label.Active)

                Case ckAxisLine0.Name
                    LinkCheckBox(ckAxisLine0, pnAxisLine0, KM.Axis(0).Line.Active)

                Case ckAxisLine1.Name
                    LinkCheckBox(ckAxisLine1, pnAxisLine1, KM.Axis(1).Line.Active)

                Case ckAxisLine2.Name
                    LinkCheckBox(ckAxisLine2, pnAxisLine2, KM.Axis(2).Line.Active)

                Case ckAxisLine3.Name
                    LinkCheckBox(ckAxisLine3, pnAxisLine3, KM.Axis(3).Line.Active)

                Case ckAxisRef0.Name
                    LinkCheckBox(ckAxisRef0, pnAxisRef0, KM.Axis(0).Ref.Active)
                    ' This runs after LinkCheckBox, so the reference label copies the reference
                    ' line's Active value as that call leaves it. Turning the reference line off
                    ' also turns its label off. The same order holds for all four axes.
                    KM.Axis(0).Ref.Label.Active = KM.Axis(0).Ref.Active
                    ' Reference, tick and grid changes on any axis are followed by
                    ' UpdateAxisControls. The axis label and axis line cases do not call it.
                    UpdateAxisControls()

                Case ckAxisRef1.Name
                    LinkCheckBox(ckAxisRef1, pnAxisRef1, KM.Axis(1).Ref.Active)
                    KM.Axis(1).Ref.Label.Active = KM.Axis(1).Ref.Active
                    UpdateAxisControls()

                Case ckAxisRef2.Name
                    LinkCheckBox(ckAxisRef2, pnAxisRef2, KM.Axis(2).Ref.Active)
                    KM.Axis(2).Ref.Label.Active = KM.Axis(2).Ref.Active
                    UpdateAxisControls()

                Case ckAxisRef3.Name
                    LinkCheckBox(ckAxisRef3, pnAxisRef3, KM.Axis(3).Ref.Active)
                    KM.Axis(3).Ref.Label.Active = KM.Axis(3).Ref.Active
                    UpdateAxisControls()

                Case ckAxisTickMajor0.Name
                    LinkCheckBox(ckAxisTickMajor0, btAxisTickMajor0, KM.Axis(0).TickMajor.Active)
                    UpdateAxisControls()

                Case ckAxisTickMajor1.Name
                    LinkCheckBox(ckAxisTickMajor1, btAxisTickMajor1, KM.Axis(1).TickMajor.Active)
                    UpdateAxisControls()

                Case ckAxisTickMajor2.Name
                    LinkCheckBox(ckAxisTickMajor2, btAxisTickMajor2, KM.Axis(2).TickMajor.Active)
                    UpdateAxisControls()

                Case ckAxisTickMajor3.Name
                    LinkCheckBox(ckAxisTickMajor3, btAxisTickMajor3, KM.Axis(3).TickMajor.Active)
                    UpdateAxisControls()

                Case ckAxisTickMinor0.Name
                    LinkCheckBox(ckAxisTickMinor0, btAxisTickMinor0, KM.Axis(0).TickMinor.Active)
                    UpdateAxisControls()

                Case ckAxisTickMinor1.Name
                    LinkCheckBox(ckAxisTickMinor1, btAxisTickMinor1, KM.Axis(1).TickMinor.Active)
                    UpdateAxisControls()

                Case ckAxisTickMinor2.Name
                    LinkCheckBox(ckAxisTickMinor2, btAxisTickMinor2, KM.Axis(2).TickMinor.Active)
                    UpdateAxisControls()

                Case ckAxisTickMinor3.Name
                    LinkCheckBox(ckAxisTickMinor3, btAxisTickMinor3, KM.Axis(3).TickMinor.Active)
                    UpdateAxisControls()

                ' Only axes 3 and 0 have grid check boxes here. Axes 1 and 2 are not handled.
                Case ckAxisGridMajor3.Name
                    LinkCheckBox(ckAxisGridMajor3, sbAxisGridMajor3, KM.Axis(3).GridMajor.Active)
                    UpdateAxisControls()

                Case ckAxisGridMinor3.Name
                    LinkCheckBox(ckAxisGridMinor3, sbAxisGridMinor3, KM.Axis(3).GridMinor.Active)
                    UpdateAxisControls()

                Case ckAxisGridMajor0.Name
                    LinkCheckBox(ckAxisGridMajor0, sbAxisGridMajor0, KM.Axis(0).GridMajor.Active)
                    UpdateAxisControls()

                Case ckAxisGridMinor0.Name
                    LinkCheckBox(ckAxisGridMinor0, sbAxisGridMinor0, KM.Axis(0).GridMinor.Active)
                    UpdateAxisControls()

                Case ckGridLine1B.Name
                    LinkCheckBox(ckGridLine1B, pnGridLine1B, KM.GridLine1(1).Active)
                    ' All four grid lines are passed again, not only the one that changed,
                    ' together with the current extra-line count, values and end flag. The same
                    ' call is repeated in each grid-line case.
                    SetExtraLines(KM.NumExtraLines, KM.ExtraLines, KM.ExtraLineAddEnds, KM.GridLine1(0), KM.GridLine2(0), KM.GridLine1(1), KM.GridLine2(1))

                Case ckGridLine2B.Name
                    LinkCheckBox(ckGridLine2B, pnGridLine2B, KM.GridLine2(1).Active)
                    SetExtraLines(KM.NumExtraLines, KM.ExtraLines, KM.ExtraLineAddEnds, KM.GridLine1(0), KM.GridLine2(0), KM.GridLine1(1), KM.GridLine2(1))

                Case ckGridLine1A.Name
                    LinkCheckBox(ckGridLine1A, pnGridLine1A, KM.GridLine1(0).Active)
                    SetExtraLines(KM.NumExtraLines, KM.ExtraLines, KM.ExtraLineAddEnds, KM.GridLine1(0), KM.GridLine2(0), KM.GridLine1(1), KM.GridLine2(1))

                Case ckGridLine2A.Name
                    LinkCheckBox(ckGridLine2A, pnGridLine2A, KM.GridLine2(0).Active)
                    SetExtraLines(KM.NumExtraLines, KM.ExtraLines, KM.ExtraLineAddEnds, KM.GridLine1(0), KM.GridLine2(0), KM.GridLine1(1), KM.GridLine2(1))

                Case ckAtRiskTable.Name
                    ' No dependent control is passed, so only the setting changes. ckLegend and
                    ' ckLegendGroupNewColumn work the same way.
                    LinkCheckBox(ckAtRiskTable, KM.AtRiskTable.Table.Active)

                Case ckAtRiskLabel.Name
                    LinkCheckBox(ckAtRiskLabel, pnAtRiskLabel, KM.AtRiskTable.Table.Label.Active)

                Case ckAtRiskLabel2.Name
                    LinkCheckBox(ckAtRiskLabel2, pnAtRiskLabel2, KM.AtRiskTable.Table.Label2.Active)

                Case ckAtRiskFrame.Name
                    LinkCheckBox(ckAtRiskFrame, sbAtRiskFrame, KM.AtRiskTable.Table.ShowFrame)

                Case ckAtRiskFill.Name
                    LinkCheckBox(ckAtRiskFill, pnAtRiskFill, KM.AtRiskTable.Table.ShowFill)

                Case ckAtRiskGroupHeading.Name
                    LinkCheckBox(ckAtRiskGroupHeading, KM.AtRiskTable.ShowGroupHeading)
                    ' Changing whether the group heading is shown also calls UpdateAtRiskControls.
                    ' The other at-risk cases do not.
                    UpdateAtRiskControls()

                Case ckAtRiskPrefix.Name
                    LinkCheckBox(ckAtRiskPrefix, cbAtRiskPrefix, KM.AtRiskTable.ShowPrefix)

                Case ckAtRiskGroupFont.Name
                    ' The combo position is mapped through GroupOrder, so the setting goes to the
                    ' group shown at that position, not to the group with that number. For
                    ' example, if GroupOrder(1) = 3, the first entry edits GLab(3). SelectedIndex
                    ' -1 maps through GroupOrder(0).
                    atRiskFontGroup = KM.AtRiskTable.Table.GroupOrder(cbAtRiskGroup.SelectedIndex + 1)
                    LinkCheckBox(ckAtRiskGroupFont, btAtRiskGroupFont, KM.AtRiskTable.Table.GLab(atRiskFontGroup).CustomFont)

                Case ckAtRiskGroupLabel.Name
                    atRiskLabelGroup = KM.AtRiskTable.Table.GroupOrder(cbAtRiskGroup.SelectedIndex + 1)
                    LinkCheckBox(ckAtRiskGroupLabel, txAtRiskGroupLabel, KM.AtRiskTable.Table.GLab(atRiskLabelGroup).CustomLabel)

                Case ckAtRiskGroupLayout.Name
                    atRiskLayoutGroup = KM.AtRiskTable.Table.GroupOrder(cbAtRiskGroup.SelectedIndex + 1)
                    LinkCheckBox(ckAtRiskGroupLayout, btAtRiskGroupLayout, KM.AtRiskTable.Table.GLab(atRiskLayoutGroup).CustomLayout)

                Case ckAtRiskValuesLayout.Name
                    atRiskValuesGroup = KM.AtRiskTable.Table.GroupOrder(cbAtRiskGroup.SelectedIndex + 1)
                    ' Unlike the cases around it, this one writes to GValues on the at-risk table,
                    ' not to Table.GLab.
                    LinkCheckBox(ckAtRiskValuesLayout, btAtRiskValuesLayout, KM.AtRiskTable.GValues(atRiskValuesGroup).CustomLayout)

                Case ckAtRiskGroupWidth.Name
                    atRiskWidthGroup = KM.AtRiskTable.Table.GroupOrder(cbAtRiskGroup.SelectedIndex + 1)
                    LinkCheckBox(ckAtRiskGroupWidth, spAtRiskGroupWidth, KM.AtRiskTable.Table.GLab(atRiskWidthGroup).CustomWidth)

                Case ckAtRiskGroupLength.Name
                    atRiskLengthGroup = KM.AtRiskTable.Table.GroupOrder(cbAtRiskGroup.SelectedIndex + 1)
                    LinkCheckBox(ckAtRiskGroupLength, spAtRiskGroupLength, KM.AtRiskTable.Table.GLab(atRiskLengthGroup).CustomLength)

                Case ckLegend.Name
                    LinkCheckBox(ckLegend, KM.Legend.Active)

                Case ckLegendLabel.Name
                    LinkCheckBox(ckLegendLabel, pnLegendLabel, KM.Legend.Label.Active)

                Case ckLegendLabel2.Name
                    LinkCheckBox(ckLegendLabel2, pnLegendLabel2, KM.Legend.Label2.Active)

                Case ckLegendFrame.Name
                    LinkCheckBox(ckLegendFrame, sbLegendFrame, KM.Legend.ShowFrame)

                Case ckLegendFill.Name
                    LinkCheckBox(ckLegendFill, pnLegendFill, KM.Legend.ShowFill)

                Case ckLegendGroupNewColumn.Name
                    ' Legend groups use KM.Legend.GroupOrder, while the TLab, VLab and SLab cases
                    ' use the form's TLabOrder, VLabOrder and SLabOrder tables. Each combo
                    ' position is translated through its own table before indexing.
                    groupColumnItem = KM.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    LinkCheckBox(ckLegendGroupNewColumn, KM.Legend.GLab(groupColumnItem).NewColumn)

                Case ckLegendTLabNewColumn.Name
                    ' This maps the same way as the group cases. For example, if TLabOrder(2) = 1,
                    ' the second entry of cbLegendTLab edits TLab(1).
                    tLabColumnItem = TLabOrder(cbLegendTLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendTLabNewColumn, KM.Legend.TLab(tLabColumnItem).NewColumn)

                Case ckLegendVLabNewColumn.Name
                    vLabColumnItem = VLabOrder(cbLegendVLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendVLabNewColumn, KM.Legend.VLab(vLabColumnItem).NewColumn)

                Case ckLegendSLabNewColumn.Name
                    sLabColumnItem = SLabOrder(cbLegendSLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendSLabNewColumn, KM.Legend.SLab(sLabColumnItem).NewColumn)

                Case ckLegendGroupVertSpace.Name
                    groupVSpaceItem = KM.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    LinkCheckBox(ckLegendGroupVertSpace, spLegendGroupVertSpace, KM.Legend.GLab(groupVSpaceItem).ShowVertSpace)

                Case ckLegendTLabVertSpace.Name
                    tLabVSpaceItem = TLabOrder(cbLegendTLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendTLabVertSpace, spLegendTLabVertSpace, KM.Legend.TLab(tLabVSpaceItem).ShowVertSpace)

                Case ckLegendVLabVertSpace.Name
                    vLabVSpaceItem = VLabOrder(cbLegendVLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendVLabVertSpace, spLegendVLabVertSpace, KM.Legend.VLab(vLabVSpaceItem).ShowVertSpace)

                Case ckLegendSLabVertSpace.Name
                    sLabVSpaceItem = SLabOrder(cbLegendSLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendSLabVertSpace, spLegendSLabVertSpace, KM.Legend.SLab(sLabVSpaceItem).ShowVertSpace)

                Case ckLegendGroupTitle.Name
                    groupTitleItem = KM.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    LinkCheckBox(ckLegendGroupTitle, pnLegendGroupTitle, KM.Legend.GLab(groupTitleItem).CustomTitle)

                Case ckLegendTLabTitle.Name
                    tLabTitleItem = TLabOrder(cbLegendTLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendTLabTitle, pnLegendTLabTitle, KM.Legend.TLab(tLabTitleItem).CustomTitle)

                Case ckLegendVLabTitle.Name
                    vLabTitleItem = VLabOrder(cbLegendVLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendVLabTitle, pnLegendVLabTitle, KM.Legend.VLab(vLabTitleItem).CustomTitle)

                Case ckLegendSLabTitle.Name
                    sLabTitleItem = SLabOrder(cbLegendSLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendSLabTitle, pnLegendSLabTitle, KM.Legend.SLab(sLabTitleItem).CustomTitle)

                Case ckLegendGroups.Name
                    ' Three controls are tied to ShowGroups here: both group panels and the group
                    ' list combo.
                    LinkCheckBox(ckLegendGroups, pnLegendGroups, pnLegendGroupProps, cbLegendGroupList, KM.Legend.ShowGroups)

                Case ckLegendGroupFont.Name
                    groupFontItem = KM.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    LinkCheckBox(ckLegendGroupFont, btLegendGroupFont, KM.Legend.GLab(groupFontItem).CustomFont)

                Case ckLegendGroupLabel.Name
                    groupLabelItem = KM.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    LinkCheckBox(ckLegendGroupLabel, txLegendGroupLabel, KM.Legend.GLab(groupLabelItem).CustomLabel)

                Case ckLegendGroupLayout.Name
                    groupLayoutItem = KM.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    LinkCheckBox(ckLegendGroupLayout, btLegendGroupLayout, KM.Legend.GLab(groupLayoutItem).CustomLayout)

                Case ckLegendGroupWidth.Name
                    groupWidthItem = KM.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    LinkCheckBox(ckLegendGroupWidth, spLegendGroupWidth, KM.Legend.GLab(groupWidthItem).CustomWidth)

                Case ckLegendGroupLength.Name
                    groupLengthItem = KM.Legend.GroupOrder(cbLegendGroup.SelectedIndex + 1)
                    LinkCheckBox(ckLegendGroupLength, spLegendGroupLength, KM.Legend.GLab(groupLengthItem).CustomLength)

                Case ckLegendTLabFont.Name
                    tLabFontItem = TLabOrder(cbLegendTLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendTLabFont, btLegendTLabFont, KM.Legend.TLab(tLabFontItem).CustomFont)

                Case ckLegendTLabByGroups.Name
                    tLabByGroupsItem = TLabOrder(cbLegendTLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendTLabByGroups, pnLegendTLabByGroups, KM.Legend.TLab(tLabByGroupsItem).ShowByGroups)

                Case ckLegendTLabLayout.Name
                    tLabLayoutItem = TLabOrder(cbLegendTLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendTLabLayout, btLegendTLabLayout, KM.Legend.TLab(tLabLayoutItem).CustomLayout)

                Case ckLegendTLabWidth.Name
                    tLabWidthItem = TLabOrder(cbLegendTLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendTLabWidth, spLegendTLabWidth, KM.Legend.TLab(tLabWidthItem).CustomWidth)

                Case ckLegendTLabLength.Name
                    tLabLengthItem = TLabOrder(cbLegendTLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendTLabLength, spLegendTLabLength, KM.Legend.TLab(tLabLengthItem).CustomLength)

                Case ckLegendVLabFont.Name
                    vLabFontItem = VLabOrder(cbLegendVLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendVLabFont, btLegendVLabFont, KM.Legend.VLab(vLabFontItem).CustomFont)

                Case ckLegendVLabLayout.Name
                    vLabLayoutItem = VLabOrder(cbLegendVLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendVLabLayout, btLegendVLabLayout, KM.Legend.VLab(vLabLayoutItem).CustomLayout)

                Case ckLegendVLabWidth.Name
                    vLabWidthItem = VLabOrder(cbLegendVLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendVLabWidth, spLegendVLabWidth, KM.Legend.VLab(vLabWidthItem).CustomWidth)

                Case ckLegendVLabLength.Name
                    vLabLengthItem = VLabOrder(cbLegendVLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendVLabLength, spLegendVLabLength, KM.Legend.VLab(vLabLengthItem).CustomLength)

                Case ckLegendSLabFont.Name
                    sLabFontItem = SLabOrder(cbLegendSLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendSLabFont, btLegendSLabFont, KM.Legend.SLab(sLabFontItem).CustomFont)

                Case ckLegendSLabLayout.Name
                    sLabLayoutItem = SLabOrder(cbLegendSLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendSLabLayout, btLegendSLabLayout, KM.Legend.SLab(sLabLayoutItem).CustomLayout)

                Case ckLegendSLabSize.Name
                    sLabSizeItem = SLabOrder(cbLegendSLab.SelectedIndex + 1)
                    LinkCheckBox(ckLegendSLabSize, pnLegendSLabSize, KM.Legend.SLab(sLabSizeItem).CustomSize)

                ' Title1 and Title2 are indexed by the same 0 to 3 numbers used for the axis check
                ' boxes above.
                Case ckTitle1_2.Name
                    LinkCheckBox(ckTitle1_2, pnTitle1_2, KM.Labs.Title1(2).Active)

                Case ckTitle2_2.Name
                    LinkCheckBox(ckTitle2_2, pnTitle2_2, KM.Labs.Title2(2).Active)

                Case ckTitle1_3.Name
                    LinkCheckBox(ckTitle1_3, pnTitle1_3, KM.Labs.Title1(3).Active)

                Case ckTitle2_3.Name
                    LinkCheckBox(ckTitle2_3, pnTitle2_3, KM.Labs.Title2(3).Active)

                Case ckTitle1_0.Name
                    LinkCheckBox(ckTitle1_0, pnTitle1_0, KM.Labs.Title1(0).Active)

                Case ckTitle2_0.Name
                    LinkCheckBox(ckTitle2_0, pnTitle2_0, KM.Labs.Title2(0).Active)

                Case ckTitle1_1.Name
                    LinkCheckBox(ckTitle1_1, pnTitle1_1, KM.Labs.Title1(1).Active)

                Case ckTitle2_1.Name
                    LinkCheckBox(ckTitle2_1, pnTitle2_1, KM.Labs.Title2(1).Active)

            End Select
            ' This runs after every case, and also when no case matched, but only while
            ' RunCheckBoxClick is True.
            UpdatePlot()
        End If

    End Sub

End Class
End Namespace
