' Handles the checked-state changes of the dendrogram form's option check boxes and writes each
' one into the settings model held in _dendro. The sender's Name picks a case. Most cases pass the
' box, the panel that goes with it and one setting of _dendro to
' PlotRenderer3.ToggleControlAndFlag, and a few use SetFlagFromCheckBox or SetDualControlsEnabled
' instead. Per-item legend options first turn the selected combo-box row into a label index
' through an ordering array. Reference, tick and grid toggles then call RefreshGridButtons, the
' grid-line toggles rebuild the extra lines, and every event that gets past the _isInitialized
' guard ends in RunAnalysis.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
    Inherits System.Windows.Forms.Form

    Private Sub OnOptionCheckedChanged(sender As Object, e As EventArgs)

        ' Setting Checked from code also raises this event, so while the form is still filling its
        ' controls the guard keeps those loads from writing back into _dendro and from calling
        ' RunAnalysis once per box.
        If Not _isInitialized Then Exit Sub

        ' Each of these locals serves a single case and holds the label index resolved there, so
        ' at most one of them is assigned in any call.
        Dim IVLab, ISLab, GL, GrL2, GrL3, VL, VL2, SL, SL2, GLLen, VLLen, GLFont, VLFont, SLFont, GLLayout, _
            VLLayout, SLLayout, GLSize, VLSize, SLSize As Integer
        Dim sName As String

        Dim objChkBox As RenlevoControls.CheckBoxNC

        ' The cast is to the base CheckBox type, so any CheckBox-derived sender is accepted here;
        ' a sender of another type throws InvalidCastException before any setting changes.
        sName = CType(sender, System.Windows.Forms.CheckBox).Name

        ' Matching is by the controls' current Name strings, tested in order, so the first case
        ' whose control name equals the sender's name wins.
        Select Case sName

            Case chkShowClusterFill.Name

                ' Each ToggleControlAndFlag case hands over a triple of check box, the panel of
                ' settings that belongs to it, and the model setting the box stands for, so a new
                ' option of this kind needs only a new Case with its own triple.
                PlotRenderer3.ToggleControlAndFlag(chkShowClusterFill, PanelNode, _dendro.Dendro.ShowClusterFill)

            Case chkShowClusterLine.Name

                PlotRenderer3.ToggleControlAndFlag(chkShowClusterLine, PanelClusterLine, _dendro.Dendro.ShowClusterLine)

            Case chkShowNonClusterLine.Name

                PlotRenderer3.ToggleControlAndFlag(chkShowNonClusterLine, PanelNonClusterLine, _dendro.Dendro.ShowNonClusterLine)

            Case chkShowNonClusterFill.Name

                PlotRenderer3.ToggleControlAndFlag(chkShowNonClusterFill, PanelNonClusterFill, _dendro.Dendro.ShowNonClusterFill)

            Case chkBackgroundFrame.Name

                ' Background frame and fill settings live on _dendro.PlotData, while the cluster
                ' settings above live on _dendro.Dendro.
                PlotRenderer3.ToggleControlAndFlag(chkBackgroundFrame, PanelBackgroundFrame, _dendro.PlotData.ShowBackgroundFrame)

            Case chkBackgroundFill.Name

                PlotRenderer3.ToggleControlAndFlag(chkBackgroundFill, PanelBackgroundFill, _dendro.PlotData.ShowBackgroundFill)

            Case chkInteriorFill.Name

                PlotRenderer3.ToggleControlAndFlag(chkInteriorFill, PanelInteriorFill, _dendro.PlotData.ShowInteriorFill)

            Case chkAllTextLabel.Name

                ' The text-label boxes use Axis(0) for All, Axis(1) for X, Axis(2) for Y and
                ' Axis(3) for Z, which is one step off the line, reference, tick and grid boxes
                ' below, where X is Axis(0) and W is Axis(3).
                PlotRenderer3.ToggleControlAndFlag(chkAllTextLabel, PanelAllTextLabel, _dendro.Axis(0).Label.Active)

            Case chkXTextLabel.Name

                PlotRenderer3.ToggleControlAndFlag(chkXTextLabel, PanelXTextLabel, _dendro.Axis(1).Label.Active)

            Case chkYTextLabel.Name

                PlotRenderer3.ToggleControlAndFlag(chkYTextLabel, PanelYTextLabel, _dendro.Axis(2).Label.Active)

            Case chkZTextLabel.Name

                PlotRenderer3.ToggleControlAndFlag(chkZTextLabel, PanelZTextLabel, _dendro.Axis(3).Label.Active)

            Case chkXLines.Name

                ' Here X, Y, Z and W lines map to Axis(0) through Axis(3).
                PlotRenderer3.ToggleControlAndFlag(chkXLines, PanelXLines, _dendro.Axis(0).Line.Active)

            Case chkYLines.Name

                PlotRenderer3.ToggleControlAndFlag(chkYLines, PanelYLines, _dendro.Axis(1).Line.Active)

            Case chkZLines.Name

                PlotRenderer3.ToggleControlAndFlag(chkZLines, PanelZLines, _dendro.Axis(2).Line.Active)

            Case chkWLines.Name

                PlotRenderer3.ToggleControlAndFlag(chkWLines, PanelWLines, _dendro.Axis(3).Line.Active)

            Case chkXRef.Name

                PlotRenderer3.ToggleControlAndFlag(chkXRef, PanelXRef, _dendro.Axis(0).Ref.Active)
                ' The copy comes after the toggle call so that it takes whatever value that call
                ' leaves in Ref.Active, which keeps the reference label on exactly when the
                ' reference itself is on.
                _dendro.Axis(0).Ref.Label.Active = _dendro.Axis(0).Ref.Active
                ' Reference, tick and grid changes all end with RefreshGridButtons so that the
                ' grid buttons follow the new axis settings before the analysis reruns.
                RefreshGridButtons()

            Case chkYRef.Name

                PlotRenderer3.ToggleControlAndFlag(chkYRef, PanelYRef, _dendro.Axis(1).Ref.Active)
                _dendro.Axis(1).Ref.Label.Active = _dendro.Axis(1).Ref.Active
                RefreshGridButtons()

            Case chkZRef.Name

                PlotRenderer3.ToggleControlAndFlag(chkZRef, PanelZRef, _dendro.Axis(2).Ref.Active)
                _dendro.Axis(2).Ref.Label.Active = _dendro.Axis(2).Ref.Active
                RefreshGridButtons()

            Case chkWRef.Name

                PlotRenderer3.ToggleControlAndFlag(chkWRef, PanelWRef, _dendro.Axis(3).Ref.Active)
                _dendro.Axis(3).Ref.Label.Active = _dendro.Axis(3).Ref.Active
                RefreshGridButtons()

            Case chkXMajor.Name

                ' Major and minor tick boxes use the same X=0, Y=1, Z=2, W=3 axis indexes as the
                ' line boxes.
                PlotRenderer3.ToggleControlAndFlag(chkXMajor, PanelXMajor, _dendro.Axis(0).TickMajor.Active)
                RefreshGridButtons()

            Case chkYMajor.Name

                PlotRenderer3.ToggleControlAndFlag(chkYMajor, PanelYMajor, _dendro.Axis(1).TickMajor.Active)
                RefreshGridButtons()

            Case chkZMajor.Name

                PlotRenderer3.ToggleControlAndFlag(chkZMajor, PanelZMajor, _dendro.Axis(2).TickMajor.Active)
                RefreshGridButtons()

            Case chkWMajor.Name

                PlotRenderer3.ToggleControlAndFlag(chkWMajor, PanelWMajor, _dendro.Axis(3).TickMajor.Active)
                RefreshGridButtons()

            Case chkXMinor.Name

                PlotRenderer3.ToggleControlAndFlag(chkXMinor, PanelXMinor, _dendro.Axis(0).TickMinor.Active)
                RefreshGridButtons()

            Case chkYMinor.Name

                PlotRenderer3.ToggleControlAndFlag(chkYMinor, PanelYMinor, _dendro.Axis(1).TickMinor.Active)
                RefreshGridButtons()

            Case chkWGridMajor.Name

                ' The W major-grid box and the Z minor-grid box both write to Axis(3), and the X
                ' grid boxes write to Axis(0).
                PlotRenderer3.ToggleControlAndFlag(chkWGridMajor, PanelWGridMajor, _dendro.Axis(3).GridMajor.Active)
                RefreshGridButtons()

            Case chkZGridMinor.Name

                PlotRenderer3.ToggleControlAndFlag(chkZGridMinor, PanelZGridMinor, _dendro.Axis(3).GridMinor.Active)
                RefreshGridButtons()

            Case chkXGridMajor.Name

                PlotRenderer3.ToggleControlAndFlag(chkXGridMajor, PanelXGridMajor, _dendro.Axis(0).GridMajor.Active)
                RefreshGridButtons()

            Case chkXGridMinor.Name

                PlotRenderer3.ToggleControlAndFlag(chkXGridMinor, PanelXGridMinor, _dendro.Axis(0).GridMinor.Active)
                RefreshGridButtons()

            Case chkGridLines1_1.Name

                ' In the grid-line boxes the suffix _1 selects index 1 and _2 selects index 0, so
                ' chkGridLines1_1 drives GridLine1(1) and chkGridLines1_2 drives GridLine1(0); the
                ' first digit picks GridLine1 or GridLine2.
                PlotRenderer3.ToggleControlAndFlag(chkGridLines1_1, PanelGridLines1_1, _dendro.GridLine1(1).Active)
                ' BuildExtraLines is always given all four grid-line entries, not just the one
                ' that changed, so the extra lines are rebuilt from the full current set after
                ' every grid-line toggle.
                PlotFormFactory.BuildExtraLines(_dendro.NumExtraLines, _dendro.ExtraLines, _dendro.ExtraLineAddEnds, _
                _dendro.GridLine1(0), _dendro.GridLine2(0), _dendro.GridLine1(1), _dendro.GridLine2(1))

            Case chkGridLines2_1.Name

                PlotRenderer3.ToggleControlAndFlag(chkGridLines2_1, PanelGridLines2_1, _dendro.GridLine2(1).Active)
                PlotFormFactory.BuildExtraLines(_dendro.NumExtraLines, _dendro.ExtraLines, _dendro.ExtraLineAddEnds, _
                _dendro.GridLine1(0), _dendro.GridLine2(0), _dendro.GridLine1(1), _dendro.GridLine2(1))

            Case chkGridLines1_2.Name

                PlotRenderer3.ToggleControlAndFlag(chkGridLines1_2, PanelGridLines1_2, _dendro.GridLine1(0).Active)
                PlotFormFactory.BuildExtraLines(_dendro.NumExtraLines, _dendro.ExtraLines, _dendro.ExtraLineAddEnds, _
                _dendro.GridLine1(0), _dendro.GridLine2(0), _dendro.GridLine1(1), _dendro.GridLine2(1))

            Case chkGridLines2_2.Name

                PlotRenderer3.ToggleControlAndFlag(chkGridLines2_2, PanelGridLines2_2, _dendro.GridLine2(0).Active)
                PlotFormFactory.BuildExtraLines(_dendro.NumExtraLines, _dendro.ExtraLines, _dendro.ExtraLineAddEnds, _
                _dendro.GridLine1(0), _dendro.GridLine2(0), _dendro.GridLine1(1), _dendro.GridLine2(1))

            Case chkShowLegend.Name

                ' The legend's overall switch has no panel to pair with, so only the flag is set
                ' from the box.
                PlotRenderer3.SetFlagFromCheckBox(chkShowLegend, _dendro.Legend.Active)

            Case chkLegendTextLabel.Name

                PlotRenderer3.ToggleControlAndFlag(chkLegendTextLabel, PanelLegendTextLabel, _dendro.Legend.Label.Active)

            Case chkLegendTextLabel2.Name

                PlotRenderer3.ToggleControlAndFlag(chkLegendTextLabel2, PanelLegendTextLabel2, _dendro.Legend.Label2.Active)

            Case chkShowLegendFrame.Name

                PlotRenderer3.ToggleControlAndFlag(chkShowLegendFrame, PanelShowLegendFrame, _dendro.Legend.ShowFrame)

            Case chkShowLegendFill.Name

                PlotRenderer3.ToggleControlAndFlag(chkShowLegendFill, PanelLegendFill, _dendro.Legend.ShowFill)

            Case chkGroupNewColumn.Name

                ' GroupOrder turns the selected group row into a group-label index and is read
                ' from element 1; for example, selecting the third row (SelectedIndex 2) reads
                ' GroupOrder(3), and with no selection (SelectedIndex -1) it reads element 0.
                GL = _dendro.Legend.GroupOrder(cboGroups.SelectedIndex + 1)
                ' The check box therefore edits the group label chosen in cboGroups at the moment
                ' of the click, not a fixed one.
                PlotRenderer3.SetFlagFromCheckBox(chkGroupNewColumn, _dendro.Legend.GroupLabels(GL).NewColumn)

            Case chkVNewColumn.Name

                ' Value-label cases resolve their index through _vLabIndexes from the cboVariables
                ' row, using the same +1 offset as the group cases.
                IVLab = _vLabIndexes(cboVariables.SelectedIndex + 1)
                PlotRenderer3.SetFlagFromCheckBox(chkVNewColumn, _dendro.Legend.ValueLabels2(IVLab).NewColumn)

            Case chkSNewColumn.Name

                ' Symbol-label cases resolve their index through _dendroOrderC from the cboColCat
                ' row, again with the +1 offset.
                ISLab = _dendroOrderC(cboColCat.SelectedIndex + 1)
                PlotRenderer3.SetFlagFromCheckBox(chkSNewColumn, _dendro.Legend.SymbolLabels(ISLab).NewColumn)

            Case chkGroupVertSpace.Name

                GrL2 = _dendro.Legend.GroupOrder(cboGroups.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkGroupVertSpace, PanelGroupVertSpace, _dendro.Legend.GroupLabels(GrL2).ShowVertSpace)

            Case chkVertSpace.Name

                VL = _vLabIndexes(cboVariables.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkVertSpace, PanelVertSpace, _dendro.Legend.ValueLabels2(VL).ShowVertSpace)

            Case chkSVertSpace.Name

                SL = _dendroOrderC(cboColCat.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkSVertSpace, PanelSVertSpace, _dendro.Legend.SymbolLabels(SL).ShowVertSpace)

            Case chkGroupCustomTitle.Name

                GrL3 = _dendro.Legend.GroupOrder(cboGroups.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkGroupCustomTitle, PanelGroupCustomTitle, _dendro.Legend.GroupLabels(GrL3).CustomTitle)

            Case chkVCustomTitle.Name

                VL2 = _vLabIndexes(cboVariables.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkVCustomTitle, PanelVCustomTitle, _dendro.Legend.ValueLabels2(VL2).CustomTitle)

            Case chkSCustomTitle.Name

                SL2 = _dendroOrderC(cboColCat.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkSCustomTitle, PanelSCustomTitle, _dendro.Legend.SymbolLabels(SL2).CustomTitle)

            Case chkShowGroups.Name

                ' Showing groups drives two panels at once, panelshowgroups and PanelGroups2,
                ' against the single ShowGroups flag.
                PlotRenderer3.SetDualControlsEnabled(chkShowGroups, panelshowgroups, PanelGroups2, _dendro.Legend.ShowGroups)

            Case chkGrouptGroupCustomFont.Name

                GLFont = _dendro.Legend.GroupOrder(cboGroups.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkGrouptGroupCustomFont, PanelGroupCustomFont, _dendro.Legend.GroupLabels(GLFont).CustomFont)

            Case chkGroupCustomLabel.Name

                GLLayout = _dendro.Legend.GroupOrder(cboGroups.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkGroupCustomLabel, PanelGroupCustomLabel, _dendro.Legend.GroupLabels(GLLayout).CustomLabel)

            Case chkGroupCustomFil.Name

                GLLen = _dendro.Legend.GroupOrder(cboGroups.SelectedIndex + 1)
                ' This group box drives the label's CustomLayout flag together with the
                ' fill-length panel.
                PlotRenderer3.ToggleControlAndFlag(chkGroupCustomFil, PanelGroupCustomFillLen, _dendro.Legend.GroupLabels(GLLen).CustomLayout)

            Case chkGroupCustomSize.Name

                GLSize = _dendro.Legend.GroupOrder(cboGroups.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkGroupCustomSize, PanelGroupCustomSize, _dendro.Legend.GroupLabels(GLSize).CustomSize)

            Case chkVCustomFont.Name

                VLFont = _vLabIndexes(cboVariables.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkVCustomFont, PanelVCustomFont, _dendro.Legend.ValueLabels2(VLFont).CustomFont)

            Case chkVCustomLayout.Name

                VLLayout = _vLabIndexes(cboVariables.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkVCustomLayout, PanelVCustomFillLen, _dendro.Legend.ValueLabels2(VLLayout).CustomLayout)

            Case chkVCustomSize.Name

                VLSize = _vLabIndexes(cboVariables.SelectedIndex + 1)
                ' For value labels the size box drives CustomWidth, whereas the group and symbol
                ' size boxes drive CustomSize.
                PlotRenderer3.ToggleControlAndFlag(chkVCustomSize, PanelVCustomSize, _dendro.Legend.ValueLabels2(VLSize).CustomWidth)

            Case chkVCustomLength.Name

                VLLen = _vLabIndexes(cboVariables.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkVCustomLength, PanelVCustomLength, _dendro.Legend.ValueLabels2(VLLen).CustomLength)

            Case chkSCustomFont.Name

                SLFont = _dendroOrderC(cboColCat.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkSCustomFont, PanelSCustomFont, _dendro.Legend.SymbolLabels(SLFont).CustomFont)

            Case chkSCustomLayout.Name

                SLLayout = _dendroOrderC(cboColCat.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkSCustomLayout, PanelSCustomFillLayout, _dendro.Legend.SymbolLabels(SLLayout).CustomLayout)

            Case chkSCustomSize.Name

                SLSize = _dendroOrderC(cboColCat.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(chkSCustomSize, PanelSCustomSize, _dendro.Legend.SymbolLabels(SLSize).CustomSize)

            Case chk1stTitleTextLabel.Name

                ' Title boxes pick Title1 or Title2 by their 1st or 2nd prefix, and the index by
                ' suffix: no suffix gives 2, 3 gives 3, 1 gives 0 and 4 gives 1, so
                ' chk2ndTitleTextLabel4 drives Title2(1).
                PlotRenderer3.ToggleControlAndFlag(chk1stTitleTextLabel, Panel1stTitleTextLabel, _dendro.Labs.Title1(2).Active)

            Case chk2ndTitleTextLabel.Name

                PlotRenderer3.ToggleControlAndFlag(chk2ndTitleTextLabel, Panel2ndTitleTextLabel, _dendro.Labs.Title2(2).Active)

            Case chk1stTitleTextLabel3.Name

                PlotRenderer3.ToggleControlAndFlag(chk1stTitleTextLabel3, Panel1stTitleTextLabel3, _dendro.Labs.Title1(3).Active)

            Case chk2ndTitleTextLabel3.Name

                PlotRenderer3.ToggleControlAndFlag(chk2ndTitleTextLabel3, Panel2ndTitleTextLabel3, _dendro.Labs.Title2(3).Active)

            Case chk1stTitleTextLabel1.Name

                PlotRenderer3.ToggleControlAndFlag(chk1stTitleTextLabel1, Panel1stTitleTextLabel1, _dendro.Labs.Title1(0).Active)

            Case chk2ndTitleTextLabel1.Name

                PlotRenderer3.ToggleControlAndFlag(chk2ndTitleTextLabel1, Panel2ndTitleTextLabel1, _dendro.Labs.Title2(0).Active)

            Case chk1stTitleTextLabel4.Name

                PlotRenderer3.ToggleControlAndFlag(chk1stTitleTextLabel4, Panel1stTitleTextLabel4, _dendro.Labs.Title1(1).Active)

            Case chk2ndTitleTextLabel4.Name

                PlotRenderer3.ToggleControlAndFlag(chk2ndTitleTextLabel4, Panel2ndTitleTextLabel4, _dendro.Labs.Title2(1).Active)

            Case Else

                ' Any box without its own case must be a CheckBoxNC or this cast throws
                ' InvalidCastException; no setting of _dendro changes in this branch, yet
                ' RunAnalysis still runs below.
                objChkBox = CType(sender, RenlevoControls.CheckBoxNC)
                Dim MiaVar As String = objChkBox.Name
        End Select

        ' RunAnalysis runs once for every change that gets past the guard, including unmatched
        ' boxes, and always after the model has been updated by the chosen case.
        RunAnalysis()

    End Sub

End Class
End Namespace
