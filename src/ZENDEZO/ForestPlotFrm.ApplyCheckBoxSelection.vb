' Handles a check box event shared by many of the form's plot option check boxes. The sender's
' Name selects which PlotStructure setting, and which panel or button, are handed to a
' PlotRenderer3 helper. Some cases then rebuild derived data: the extra line set, the axis option
' states or the bar connection list. PlotStructure is the state every case touches. The legend
' label cases also read a selection combo box and an order map to find which label entry to
' change. Nothing runs until _isInitialized2 is set, and after that every call ends with
' StartRedraw.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wired to many check boxes at once, and e is never read. The sender must be a CheckBox,
    ''' because the CType cast below throws InvalidCastException for any other object type.
    ''' </summary>
    Private Sub ApplyCheckBoxSelection(ByVal sender As Object, ByVal e As EventArgs)
        ' While the form is still being set up, setting check box states from code would raise
        ' this handler. Returning here keeps those changes from writing into PlotStructure and
        ' from starting a redraw.
        If Not _isInitialized2 Then Return

        ' Each of these holds a label index for exactly one case below and is assigned only there.
        ' As locals they start at zero on every call, so no index carries over from an earlier
        ' event.
        Dim gNewCol, tNewCol, vNewCol, sNewCol, gVert, tVert, vVert, sVert, gTitle, tTitle, vTitle, sTitle, gFont, gLabel, gLayout, gSize, tFont, tLayout, tWidth, tLength, vFont, vLayout, vWidth, vLength, sFont, sLayout, sSize As Integer

        ' Dispatch is by control name rather than by reference, so each Case compares against a
        ' control's current Name string and the first Case whose name matches wins.
        Dim S As String = CType(sender, CheckBox).Name
        ' A name that matches no Case changes nothing in PlotStructure but still falls through to
        ' StartRedraw.
        Select Case S
            Case chkBarStack.Name
                ' SetFlagFromCheckBox is used where the check box governs no companion control, so
                ' only the PlotStructure field is passed with it.
                PlotRenderer3.SetFlagFromCheckBox(chkBarStack, PlotStructure.BarS.Stack)
            Case chkBarLab.Name
                ' ToggleControlAndFlag receives the check box, the panel or button holding the
                ' related settings, and the PlotStructure field that records the choice. Most
                ' cases below follow this same three-argument pattern.
                PlotRenderer3.ToggleControlAndFlag(chkBarLab, pnlDataLabel, PlotStructure.DataLabel.Active)
            Case chkBarSymbolShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkBarSymbolShow, btnBarSymbolShow, PlotStructure.BarS.ShowSymbol)
            Case chkBarFillShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkBarFillShow, pnlBarFillShow, PlotStructure.BarS.ShowFill)
            Case chkBarBorderShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkBarBorderShow, pnlBarBorderShow, PlotStructure.BarS.ShowBorder)
            Case chkBarLineShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkBarLineShow, pnlBarLineShow, PlotStructure.BarS.ShowLine)
            Case chkSubBackFrameShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkSubBackFrameShow, pnlSubBackFrameShow, PlotStructure.PlotData.ShowBackgroundFrame)
            Case chkSubBackFillShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkSubBackFillShow, pnlSubBackFillShow, PlotStructure.PlotData.ShowBackgroundFill)
            Case chkSubBorderFillShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkSubBorderFillShow, pnlSubBorderFillShow, PlotStructure.PlotData.ShowInteriorFill)
            Case chkTitleXAxBoxShow.Name
                ' The axis check boxes map X, Y, Z and W to Axis(0) through Axis(3), in that
                ' order, for the label, line and reference options.
                PlotRenderer3.ToggleControlAndFlag(chkTitleXAxBoxShow, pnlTitleXAxBoxShow, PlotStructure.Axis(0).Label.Active)
            Case chkTitleYAxBoxShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkTitleYAxBoxShow, pnlTitleYAxBoxShow, PlotStructure.Axis(1).Label.Active)
            Case chkTitleZAxBoxShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkTitleZAxBoxShow, pnlTitleZAxBoxShow, PlotStructure.Axis(2).Label.Active)
            Case chkTitleWAxBoxShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkTitleWAxBoxShow, pnlTitleWAxBoxShow, PlotStructure.Axis(3).Label.Active)
            Case chkTitleXAxLineShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkTitleXAxLineShow, pnlTitleXAxLineShow, PlotStructure.Axis(0).Line.Active)
            Case chkTitleYAxLineShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkTitleYAxLineShow, pnlTitleYAxLineShow, PlotStructure.Axis(1).Line.Active)
            Case chkTitleZAxLineShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkTitleZAxLineShow, pnlTitleZAxLineShow, PlotStructure.Axis(2).Line.Active)
            Case chkTitleWAxLineShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkTitleWAxLineShow, pnlTitleWAxLineShow, PlotStructure.Axis(3).Line.Active)
            Case chkTitleXAxRefShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkTitleXAxRefShow, pnlTitleXAxRefShow, PlotStructure.Axis(0).Ref.Active)
                ' After the toggle call, the reference's Active value is copied into its label's
                ' Active, so the two flags stay equal. Without this line they could differ after
                ' the change. The Y, Z and W cases repeat the copy for their own axis.
                PlotStructure.Axis(0).Ref.Label.Active = PlotStructure.Axis(0).Ref.Active
                ' Runs only after both flags are written, so it works from the new values.
                Call UpdateAxisOptionStates()

            Case chkTitleYAxRefShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkTitleYAxRefShow, pnlTitleYAxRefShow, PlotStructure.Axis(1).Ref.Active)
                PlotStructure.Axis(1).Ref.Label.Active = PlotStructure.Axis(1).Ref.Active
                Call UpdateAxisOptionStates()
            Case chkTitleZAxRefShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkTitleZAxRefShow, pnlTitleZAxRefShow, PlotStructure.Axis(2).Ref.Active)
                PlotStructure.Axis(2).Ref.Label.Active = PlotStructure.Axis(2).Ref.Active
                Call UpdateAxisOptionStates()
            Case chkTitleWAxRefShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkTitleWAxRefShow, pnlTitleWAxRefShow, PlotStructure.Axis(3).Ref.Active)
                PlotStructure.Axis(3).Ref.Label.Active = PlotStructure.Axis(3).Ref.Active
                Call UpdateAxisOptionStates()
            ' Major tick check boxes exist for all four axes. Like the reference and grid cases,
            ' each calls UpdateAxisOptionStates after its toggle.
            Case chkTicksShowXAxMaj.Name
                PlotRenderer3.ToggleControlAndFlag(chkTicksShowXAxMaj, pnlTicksShowXAxMaj, PlotStructure.Axis(0).TickMajor.Active)
                Call UpdateAxisOptionStates()
            Case chkTicksShowYAxMaj.Name
                PlotRenderer3.ToggleControlAndFlag(chkTicksShowYAxMaj, pnlTicksShowYAxMaj, PlotStructure.Axis(1).TickMajor.Active)
                Call UpdateAxisOptionStates()
            Case chkTicksShowZAxMaj.Name
                PlotRenderer3.ToggleControlAndFlag(chkTicksShowZAxMaj, pnlTicksShowZAxMaj, PlotStructure.Axis(2).TickMajor.Active)
                Call UpdateAxisOptionStates()
            Case chkTicksShowWAxMaj.Name
                PlotRenderer3.ToggleControlAndFlag(chkTicksShowWAxMaj, pnlTicksShowWAxMaj, PlotStructure.Axis(3).TickMajor.Active)
                Call UpdateAxisOptionStates()
            ' Minor tick check boxes exist here only for X and Y, and they write to Axis(0) and
            ' Axis(1).
            Case chkTicksShowXAxMin.Name
                PlotRenderer3.ToggleControlAndFlag(chkTicksShowXAxMin, pnlTicksShowXAxMin, PlotStructure.Axis(0).TickMinor.Active)
                Call UpdateAxisOptionStates()
            Case chkTicksShowYAxMin.Name
                PlotRenderer3.ToggleControlAndFlag(chkTicksShowYAxMin, pnlTicksShowYAxMin, PlotStructure.Axis(1).TickMinor.Active)
                Call UpdateAxisOptionStates()
            ' The Y grid check boxes write to Axis(3), while the X grid check boxes below write to
            ' Axis(0).
            Case chkYGridShowMaj.Name
                PlotRenderer3.ToggleControlAndFlag(chkYGridShowMaj, pnlYGridShowMaj, PlotStructure.Axis(3).GridMajor.Active)
                Call UpdateAxisOptionStates()
            Case chkYGridShowMin.Name
                PlotRenderer3.ToggleControlAndFlag(chkYGridShowMin, pnlYGridShowMin, PlotStructure.Axis(3).GridMinor.Active)
                Call UpdateAxisOptionStates()
            Case chkXGridShowMaj.Name
                PlotRenderer3.ToggleControlAndFlag(chkXGridShowMaj, pnlXGridShowMaj, PlotStructure.Axis(0).GridMajor.Active)
                Call UpdateAxisOptionStates()
            Case chkXGridShowMin.Name
                PlotRenderer3.ToggleControlAndFlag(chkXGridShowMin, pnlXGridShowMin, PlotStructure.Axis(0).GridMinor.Active)
                Call UpdateAxisOptionStates()
            ' The four extra-line check boxes map in order to GridLine1(1), GridLine2(1),
            ' GridLine1(0) and GridLine2(0).
            Case chkExtraLineAdd.Name
                PlotRenderer3.ToggleControlAndFlag(chkExtraLineAdd, pnlExtraLineAdd, PlotStructure.GridLine1(1).Active)
                ' BuildExtraLines is passed all four grid line entries, not just the one that
                ' changed, so the extra line set is rebuilt from the current state of every entry.
                ' NumExtraLines, ExtraLines and ExtraLineAddEnds go with them. The call must
                ' follow the toggle so it sees the new Active value.
                PlotFormFactory.BuildExtraLines(PlotStructure.NumExtraLines, PlotStructure.ExtraLines, PlotStructure.ExtraLineAddEnds, PlotStructure.GridLine1(0), PlotStructure.GridLine2(0), PlotStructure.GridLine1(1), PlotStructure.GridLine2(1))
            Case chkExtraLineOnly.Name
                PlotRenderer3.ToggleControlAndFlag(chkExtraLineOnly, pnlExtraLineOnly, PlotStructure.GridLine2(1).Active)
                PlotFormFactory.BuildExtraLines(PlotStructure.NumExtraLines, PlotStructure.ExtraLines, PlotStructure.ExtraLineAddEnds, PlotStructure.GridLine1(0), PlotStructure.GridLine2(0), PlotStructure.GridLine1(1), PlotStructure.GridLine2(1))
            Case chkZeroLine.Name
                PlotRenderer3.ToggleControlAndFlag(chkZeroLine, pnlZeroLine, PlotStructure.GridLine1(0).Active)
                PlotFormFactory.BuildExtraLines(PlotStructure.NumExtraLines, PlotStructure.ExtraLines, PlotStructure.ExtraLineAddEnds, PlotStructure.GridLine1(0), PlotStructure.GridLine2(0), PlotStructure.GridLine1(1), PlotStructure.GridLine2(1))
            Case chkMinLine.Name
                PlotRenderer3.ToggleControlAndFlag(chkMinLine, pnlMinLine, PlotStructure.GridLine2(0).Active)
                PlotFormFactory.BuildExtraLines(PlotStructure.NumExtraLines, PlotStructure.ExtraLines, PlotStructure.ExtraLineAddEnds, PlotStructure.GridLine1(0), PlotStructure.GridLine2(0), PlotStructure.GridLine1(1), PlotStructure.GridLine2(1))
            ' Legend visibility has no companion panel, so only the flag is passed along with the
            ' check box.
            Case chkLegendShow.Name
                PlotRenderer3.SetFlagFromCheckBox(chkLegendShow, PlotStructure.Legend.Active)
            Case chkLegendLab.Name
                PlotRenderer3.ToggleControlAndFlag(chkLegendLab, pnlLegendLab, PlotStructure.Legend.Label.Active)
            Case chkLegendLab2.Name
                PlotRenderer3.ToggleControlAndFlag(chkLegendLab2, pnlLegendLab2, PlotStructure.Legend.Label2.Active)
            Case chkLegendFrameShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkLegendFrameShow, pnlLegendFrameShow, PlotStructure.Legend.ShowFrame)
            Case chkLegendFillShow.Name
                PlotRenderer3.ToggleControlAndFlag(chkLegendFillShow, pnlLegendFillShow, PlotStructure.Legend.ShowFill)
            Case chkGLabNewCol.Name
                ' Legend label cases turn the combo box position into a label index through an
                ' order map, reading entry SelectedIndex + 1. For example, the first item
                ' (SelectedIndex 0) reads GroupOrder(1), and if that entry holds 4, GroupLabels(4)
                ' is the label changed. With no item selected, SelectedIndex is -1 and entry 0 is
                ' read.
                gNewCol = PlotStructure.Legend.GroupOrder(cboLegendGLabSel.SelectedIndex + 1)
                PlotRenderer3.SetFlagFromCheckBox(chkGLabNewCol, PlotStructure.Legend.GroupLabels(gNewCol).NewColumn)
            Case chkTLabNewCol.Name
                ' Text labels use _legendIndexMap, value labels use _vLabOrder and symbol labels
                ' use _sLabOrder, each in the same way as GroupOrder and each with its own
                ' selection combo box.
                tNewCol = _legendIndexMap(cboLegendTLabSel.SelectedIndex + 1)
                PlotRenderer3.SetFlagFromCheckBox(chkTLabNewCol, PlotStructure.Legend.TextLabels(tNewCol).NewColumn)
            Case chkVLabNewCol.Name
                vNewCol = _vLabOrder(cboLegendVLabSel.SelectedIndex + 1)
                PlotRenderer3.SetFlagFromCheckBox(chkVLabNewCol, PlotStructure.Legend.ValueLabels2(vNewCol).NewColumn)
            Case chkSLabNewCol.Name
                sNewCol = _sLabOrder(cboLegendSLabSel.SelectedIndex + 1)
                PlotRenderer3.SetFlagFromCheckBox(chkSLabNewCol, PlotStructure.Legend.SymbolLabels(sNewCol).NewColumn)
            Case chkGLabVertSpaceAdd.Name
                ' The vertical space, title, font, label, layout, size, width and length cases
                ' repeat this lookup. The matching combo box must already point at the intended
                ' label when the check box changes, or a different label's flag is written.
                gVert = PlotStructure.Legend.GroupOrder(cboLegendGLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkGLabVertSpaceAdd, pnlGLabVertSpaceAdd, PlotStructure.Legend.GroupLabels(gVert).ShowVertSpace)
            Case chkTLabVertSpaceAdd.Name
                tVert = _legendIndexMap(cboLegendTLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkTLabVertSpaceAdd, pnlTLabVertSpaceAdd, PlotStructure.Legend.TextLabels(tVert).ShowVertSpace)
            Case chkVLabVertSpaceAdd.Name
                vVert = _vLabOrder(cboLegendVLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkVLabVertSpaceAdd, pnlVLabVertSpaceAdd, PlotStructure.Legend.ValueLabels2(vVert).ShowVertSpace)
            Case chkSLabVertSpaceAdd.Name
                sVert = _sLabOrder(cboLegendSLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkSLabVertSpaceAdd, pnlSLabVertSpaceAdd, PlotStructure.Legend.SymbolLabels(sVert).ShowVertSpace)
            Case chkGLabTitleShow.Name
                gTitle = PlotStructure.Legend.GroupOrder(cboLegendGLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkGLabTitleShow, pnlGLabTitleShow, PlotStructure.Legend.GroupLabels(gTitle).CustomTitle)
            Case chkTLabTitleShow.Name
                tTitle = _legendIndexMap(cboLegendTLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkTLabTitleShow, pnlTLabTitleShow, PlotStructure.Legend.TextLabels(tTitle).CustomTitle)
            Case chkVLabTitleShow.Name
                vTitle = _vLabOrder(cboLegendVLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkVLabTitleShow, pnlVLabTitleShow, PlotStructure.Legend.ValueLabels2(vTitle).CustomTitle)
            Case chkSLabTitleShow.Name
                sTitle = _sLabOrder(cboLegendSLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkSLabTitleShow, pnlSLabTitleShow, PlotStructure.Legend.SymbolLabels(sTitle).CustomTitle)
            Case chkGroupShow.Name
                ' Showing groups passes two panels, pnlGroupShow and pnlLegendLabCommon, so both
                ' are tied to the one check box and to the ShowGroups flag.
                PlotRenderer3.SetDualControlsEnabled(chkGroupShow, pnlGroupShow, pnlLegendLabCommon, PlotStructure.Legend.ShowGroups)
            Case chkGLabFontShow.Name
                gFont = PlotStructure.Legend.GroupOrder(cboLegendGLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkGLabFontShow, pnlGLabFontShow, PlotStructure.Legend.GroupLabels(gFont).CustomFont)
            Case chkGLabLabelShow.Name
                gLabel = PlotStructure.Legend.GroupOrder(cboLegendGLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkGLabLabelShow, pnlGLabLabelShow, PlotStructure.Legend.GroupLabels(gLabel).CustomLabel)
            Case chkGlabLayoutShow.Name
                gLayout = PlotStructure.Legend.GroupOrder(cboLegendGLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkGlabLayoutShow, pnlGlabLayoutShow, PlotStructure.Legend.GroupLabels(gLayout).CustomLayout)
            Case chkGLabSizeShow.Name
                gSize = PlotStructure.Legend.GroupOrder(cboLegendGLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkGLabSizeShow, pnlGLabSizeShow, PlotStructure.Legend.GroupLabels(gSize).CustomSize)
            Case chkTLabFontShow.Name
                tFont = _legendIndexMap(cboLegendTLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkTLabFontShow, pnlTLabFontShow, PlotStructure.Legend.TextLabels(tFont).CustomFont)
            Case chkTlabLayoutShow.Name
                tLayout = _legendIndexMap(cboLegendTLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkTlabLayoutShow, pnlTLabLayoutShow, PlotStructure.Legend.TextLabels(tLayout).CustomLayout)
            Case chkTLabWidthShow.Name
                tWidth = _legendIndexMap(cboLegendTLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkTLabWidthShow, pnlTLabWidthShow, PlotStructure.Legend.TextLabels(tWidth).CustomWidth)
            Case chkTLabLineLengthShow.Name
                tLength = _legendIndexMap(cboLegendTLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkTLabLineLengthShow, pnlTLabLineLengthShow, PlotStructure.Legend.TextLabels(tLength).CustomLength)
            Case chkVLabFontShow.Name
                vFont = _vLabOrder(cboLegendVLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkVLabFontShow, pnlVLabFontShow, PlotStructure.Legend.ValueLabels2(vFont).CustomFont)
            Case chkVlabLayoutShow.Name
                vLayout = _vLabOrder(cboLegendVLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkVLabLayoutShow, pnlVLabLayoutShow, PlotStructure.Legend.ValueLabels2(vLayout).CustomLayout)
            Case chkVLabLineWidthShow.Name
                vWidth = _vLabOrder(cboLegendVLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkVLabLineWidthShow, pnlVLabLineWidthShow, PlotStructure.Legend.ValueLabels2(vWidth).CustomWidth)
            Case chkVLabLineLengthShow.Name
                vLength = _vLabOrder(cboLegendVLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkVLabLineLengthShow, pnlVLabLineLengthShow, PlotStructure.Legend.ValueLabels2(vLength).CustomLength)
            Case chkSLabFontShow.Name
                sFont = _sLabOrder(cboLegendSLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkSLabFontShow, pnlSLabFontShow, PlotStructure.Legend.SymbolLabels(sFont).CustomFont)
            Case chkSLabLayoutShow.Name
                sLayout = _sLabOrder(cboLegendSLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkSLabLayoutShow, pnlSLabLayoutShow, PlotStructure.Legend.SymbolLabels(sLayout).CustomLayout)
            Case chkSLabSizeShow.Name
                sSize = _sLabOrder(cboLegendSLabSel.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkSLabSizeShow, pnlSLabSizeShow, PlotStructure.Legend.SymbolLabels(sSize).CustomSize)
            Case chkHideTitle1.Name
                ' Title1 and Title2 entries use index 2 for the two plot titles, 3 for X, 0 for Y
                ' and 1 for Z, as these cases show.
                PlotRenderer3.ToggleControlAndFlag(chkHideTitle1, pnlHideTitle1, PlotStructure.Labs.Title1(2).Active)
            Case chkHideTitle2.Name
                PlotRenderer3.ToggleControlAndFlag(chkHideTitle2, pnlHideTitle2, PlotStructure.Labs.Title2(2).Active)
            Case chkHideXLabel.Name
                PlotRenderer3.ToggleControlAndFlag(chkHideXLabel, pnlHideXLabel, PlotStructure.Labs.Title1(3).Active)
            Case chkHideXTitle.Name
                PlotRenderer3.ToggleControlAndFlag(chkHideXTitle, pnlHideXTitle, PlotStructure.Labs.Title2(3).Active)
            Case chkHideYLabel.Name
                PlotRenderer3.ToggleControlAndFlag(chkHideYLabel, pnlHideYLabel, PlotStructure.Labs.Title1(0).Active)
            Case chkHideYTitle.Name
                PlotRenderer3.ToggleControlAndFlag(chkHideYTitle, pnlHideYTitle, PlotStructure.Labs.Title2(0).Active)
            Case chkHideZLabel.Name
                PlotRenderer3.ToggleControlAndFlag(chkHideZLabel, pnlHideZLabel, PlotStructure.Labs.Title1(1).Active)
            Case chkHideZTitle.Name
                PlotRenderer3.ToggleControlAndFlag(chkHideZTitle, pnlHideZTitle, PlotStructure.Labs.Title2(1).Active)
            Case chkBarConnectMeans.Name
                PlotRenderer3.ToggleControlAndFlag(chkBarConnectMeans, pnlBarConnectMeans, PlotStructure.BarS.ShowConnectBetweenMeans)
                ' The connection list is refilled after the flag is handed over, so it is built
                ' from the new ShowConnectBetweenMeans value. The within-means case below does the
                ' same with ShowConnectWithinMeans.
                FillConnectionList()
            Case chkBarConnectSamples.Name
                PlotRenderer3.ToggleControlAndFlag(chkBarConnectSamples, pnlBarConnectSamples, PlotStructure.BarS.ShowConnectWithinMeans)
                FillConnectionList()
            Case chkShowAverageSymbol.Name
                ' The average symbol and average line cases pass a button instead of a panel as
                ' the governed control.
                PlotRenderer3.ToggleControlAndFlag(chkShowAverageSymbol, btnAverageSymbol, PlotStructure.ShowAverageSymbol)
            Case chkShowAverageLine.Name
                PlotRenderer3.ToggleControlAndFlag(chkShowAverageLine, btnAverageLine, PlotStructure.ShowAverageLine)
            Case chkShowOrdered.Name
                PlotRenderer3.ToggleControlAndFlag(chkShowOrdered, pnlShowOrdered, PlotStructure.ShowOrdered)
            Case chkOrderGroups.Name
                ' Ordering by groups has only a flag here. The ordered display itself is handled
                ' by the chkShowOrdered case above, together with pnlShowOrdered.
                PlotRenderer3.SetFlagFromCheckBox(chkOrderGroups, PlotStructure.ShowOrderByGroups)
            Case chkShowProp.Name
                PlotRenderer3.ToggleControlAndFlag(chkShowProp, pnlShowProportional, PlotStructure.ShowSymbolsProportional)
            Case chkShowBarE.Name
                ' The extended bar line check box passes btnAdd2 together with
                ' BarExtendLine.Active.
                PlotRenderer3.ToggleControlAndFlag(chkShowBarE, btnAdd2, PlotStructure.BarExtendLine.Active)
        End Select

        ' Reached for every sender once the form is initialized, including names no Case matched.
        ' The redraw is started only after PlotStructure and any rebuilt lines, axis states or
        ' connection list have been updated above.
        StartRedraw()

    End Sub

End Class
End Namespace
