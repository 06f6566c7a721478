' Switches the chart's legends and a lower split-panel between shown and hidden states.
' ToggleLegendVisibility follows CheckBoxGrid: when checked it makes the first NLegend in each
' NDockPanel of ChartView visible and saves its earlier mode in the legend's Tag, and when
' unchecked it puts the saved mode back. SetPanelExpanded resizes LayoutSplitter, swaps
' ActionButton2's icon and turns MainTabs on or off, holding _isLocked True while it runs.
Namespace ZENDEZO
Partial Public NotInheritable Class MetaDisplay3DFrm
    Inherits System.Windows.Forms.Form

    Friend Sub ToggleLegendVisibility()
        Dim bShowLegend As Boolean
        bShowLegend = CheckBoxGrid.Checked
        Dim Panel As Nevron.Chart.NPanel
        Dim ChildPanel As Nevron.Chart.NPanel
        Dim bVisibilityMode As Nevron.Chart.VisibilityMode
        If bShowLegend Then
            For Each Panel In ChartView.Panels
                If Panel IsNot Nothing Then
                    If TypeOf Panel Is Nevron.Chart.NDockPanel Then
                        For Each ChildPanel In Panel.ChildPanels
                            If ChildPanel IsNot Nothing Then
                                If TypeOf ChildPanel Is Nevron.Chart.NLegend Then
                                    Dim Legend As Nevron.Chart.NLegend
                                    Legend = ChildPanel
                                    ' Only a show made while _isDirty is False saves the mode, so
                                    ' later shows cannot overwrite the saved mode with Visible and
                                    ' the hide can still restore it.
                                    If Not _isDirty Then
                                        Legend.Tag = Legend.VisibilityMode
                                    End If
                                    Legend.VisibilityMode = Nevron.Chart.VisibilityMode.Visible
                                    ' Stops at the first legend in this dock panel, so any later
                                    ' legends in it are left unchanged.
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
            Next
            _isDirty = True
        Else
            For Each Panel In ChartView.Panels
                If Panel IsNot Nothing Then
                    If TypeOf Panel Is Nevron.Chart.NDockPanel Then
                        For Each ChildPanel In Panel.ChildPanels
                            If ChildPanel IsNot Nothing Then
                                If TypeOf ChildPanel Is Nevron.Chart.NLegend Then
                                    Dim Legend As Nevron.Chart.NLegend
                                    Legend = ChildPanel
                                    ' Tag holds the enum value saved by the show branch, and CInt
                                    ' turns it back into the integer that is assigned as a
                                    ' VisibilityMode.
                                    bVisibilityMode = CInt(Legend.Tag)
                                    Legend.VisibilityMode = bVisibilityMode
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
            Next

        End If


    End Sub

    Private Sub SetPanelExpanded(ByVal bExpand As Boolean, Optional ByVal bModifySplitterHeights As Boolean = True)
        _isLocked = True
        _hasPendingChanges = bExpand
        If bExpand Then
            ActionButton2.Image = Reporting.ImageFactory.GetScaledImage(Reporting.ImageResources.Panel_Expand_Dark, 1.0, True)
            If bModifySplitterHeights Then
                LayoutSplitter.SplitterDistance = LayoutSplitter.Height() - Reporting.ImageFactory.Get(300)
            End If
            MainTabs.Enabled = True
        Else
            If bModifySplitterHeights Then
                ' Collapsing leaves Panel2 at its minimum size: for example, Height 800 and
                ' Panel2MinSize 40 give a SplitterDistance of 760.
                LayoutSplitter.SplitterDistance = LayoutSplitter.Height() - LayoutSplitter.Panel2MinSize
            End If
            ActionButton2.Image = Reporting.ImageFactory.GetScaledImage(Reporting.ImageResources.Panel_Collapse_Dark, 1.0, True)
            MainTabs.Enabled = False
        End If
        _isLocked = False
    End Sub

End Class

End Namespace
