' Draws a report panel of bootstrap histograms from the regression results, with one ShowHistogram
' call per distribution and the panel selector d choosing which set. Every call shares the same
' settings from _panelObjects entries 122 and 123, the same _labels, the replicate count Nb and
' the target _panelForm, and all receive _plotState, which is reset first. Case 0 plots LRB's
' summary arrays, while cases 1 and 2 walk the X values through the _currentIndex field and plot
' the per-X arrays YCL and YPL.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport2


    ''' <summary>
    ''' A d outside 0 to 2 matches no case, so nothing is drawn, though _plotState is still reset.
    ''' </summary>
    Private Sub DrawPanel(d As Integer)
        Const NoTitle As String = ""
        Dim itemLabel As String, groupLabel As String
        ' Reset before the switch so each panel's first histogram starts from state 0, whatever an
        ' earlier panel left.
        _plotState = 0
        ' The whole panel is skipped when entry 6's first value is zero.
        If (_panelObjects(6).V(0) <> 0) Then
            Select Case d
                Case 0
                    ' With NoIntercept nonzero, the two guarded calls are skipped, so case 0 draws
                    ' 5 histograms instead of 7.
                    If (_regression.NoIntercept = 0) Then
                        PlotRenderer2.ShowHistogram(NoTitle, _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _plotState, _labels, _regression.BootstrapType.Nb, _regression.BootstrapType.LRB.B0.X, StringTable.ReadString(1166395), StringTable.ReadString(1166462), _panelForm, 0)
                    End If
                    PlotRenderer2.ShowHistogram(NoTitle, _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _plotState, _labels, _regression.BootstrapType.Nb, _regression.BootstrapType.LRB.B1.X, StringTable.ReadString(1166501), StringTable.ReadString(1166560), _panelForm, 0)
                    PlotRenderer2.ShowHistogram(NoTitle, _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _plotState, _labels, _regression.BootstrapType.Nb, _regression.BootstrapType.LRB.r.X, StringTable.ReadString(1166591), StringTable.ReadString(1166662), _panelForm, 0)
                    PlotRenderer2.ShowHistogram(NoTitle, _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _plotState, _labels, _regression.BootstrapType.Nb, _regression.BootstrapType.LRB.R2.X, StringTable.ReadString(1166705), StringTable.ReadString(1166776), _panelForm, 0)
                    PlotRenderer2.ShowHistogram(NoTitle, _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _plotState, _labels, _regression.BootstrapType.Nb, _regression.BootstrapType.LRB.S.X, StringTable.ReadString(1166819), StringTable.ReadString(1166922), _panelForm, 0)
                    If (_regression.NoIntercept = 0) Then
                        PlotRenderer2.ShowHistogram(NoTitle, _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _plotState, _labels, _regression.BootstrapType.Nb, _regression.BootstrapType.LRB.Bo0.X, StringTable.ReadString(1166997), StringTable.ReadString(1167108), _panelForm, 0)
                    End If
                    PlotRenderer2.ShowHistogram(NoTitle, _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _plotState, _labels, _regression.BootstrapType.Nb, _regression.BootstrapType.LRB.Bo1.X, StringTable.ReadString(1167191), StringTable.ReadString(1167294), _panelForm, 0)
                Case 1
                    ' Runs for index 1 through NXVals. With NXVals = 3 it draws three histograms
                    ' and leaves _currentIndex at 4, and with NXVals = 0 it draws none.
                    For _currentIndex = 1 To _regression.NXVals
                        ' Builds the shared X caption from the X-partition name and the value
                        ' formatted with FormatX. It must come first because both labels below
                        ' embed it.
                        itemLabel = _regression.Collab(_regression.XPartition) + StringTable.ReadString(566560) + ListSamples.FormatNumberValue(_regression.XVals(_currentIndex), _regression.FormatX)
                        groupLabel = StringTable.ReadString(1165373) + _regression.Collab(_regression.YPartition) + StringTable.ReadString(950758) + itemLabel
                        ' Overwrites itemLabel only after groupLabel has copied the X caption, so
                        ' the two labels differ only in their leading text.
                        itemLabel = StringTable.ReadString(1167369) + _regression.Collab(_regression.YPartition) + StringTable.ReadString(950758) + itemLabel
                        ' The histogram's title puts one more string in front of itemLabel, and
                        ' groupLabel is passed as the second caption.
                        PlotRenderer2.ShowHistogram(NoTitle, _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _plotState, _labels, _regression.BootstrapType.Nb, _regression.BootstrapType.LRB.YCL(_currentIndex).X, StringTable.ReadString(943908) + itemLabel, groupLabel, _panelForm, 0)
                    Next
                Case 2
                    ' Same X loop as case 1, but it plots YPL instead of YCL.
                    For _currentIndex = 1 To _regression.NXVals
                        itemLabel = _regression.Collab(_regression.XPartition) + StringTable.ReadString(566560) + ListSamples.FormatNumberValue(_regression.XVals(_currentIndex), _regression.FormatX)
                        groupLabel = StringTable.ReadString(1050181) + _regression.Collab(_regression.YPartition) + StringTable.ReadString(950758) + itemLabel
                        ' Unlike case 1, both labels share the same prefix and differ only in the
                        ' separator before the X caption.
                        itemLabel = StringTable.ReadString(1050181) + _regression.Collab(_regression.YPartition) + StringTable.ReadString(1167408) + itemLabel
                        PlotRenderer2.ShowHistogram(NoTitle, _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _plotState, _labels, _regression.BootstrapType.Nb, _regression.BootstrapType.LRB.YPL(_currentIndex).X, StringTable.ReadString(943908) + itemLabel, groupLabel, _panelForm, 0)
                    Next
            End Select
        End If
    End Sub

End Class
End Namespace
