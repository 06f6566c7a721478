Imports ZENDEZO.Enums

Namespace Reporting
Partial Class ErrorBarPlotBuilder

    Private Sub BuildTwoFactorErrorBars()
        Dim I As Integer 'Loop Index for Grp1
        Dim J As Integer 'Loop Index 
        Dim K As Integer
        Dim Grp1L As Integer 'Grp1 loop 
        Dim Grp2L As Integer 'Grp2 loop
        Dim XYDatum As LegendStructures.PlotArrayType

        ' Nothing is built when only section 0 exists.
        If _lastGroupIndex = 0 Then Exit Sub

        ' Resetting Limit lets RunInteractiveStep offer the editor only for the first plot
        ' produced by this call.
        Limit = 0

    'Grp1 is the X Axis.
    'Grp2 is the color.
        _boxPlotInput.SPL.ProcDataInputType = _ProcDataInputType.Summary
        _boxPlotInput.SPL.YErrorInputType = _YErrorInputType.StandardError_P
        Ordinal = 38
        _boxPlotInput.SPL.EditInteractive = CInt(_panelObjects(39).V(0))
        _boxPlotInput.SPL.Formtype = _FormType.ErrorBarFrm2

        _boxPlotInput.SPL.NumRows = 0
        For I = 1 To Sections2(0).NumGrp1s
            If Sections2(0).Grp1Data(I).MissingRow <> LogLinearModels.GroupKind.Intercept Then
                ' X categories come from section 0's subgroup count for row I, and colours are the
                ' sections: 3 subgroups with _lastGroupIndex 1 give NumGrp1s 3, NumGrp2s 2 and
                ' NumGroups 6.
                _boxPlotInput.SPL.NumGrp1s = Sections2(0).Grp1Data(I).NumGrp2s
                _boxPlotInput.SPL.NumGrp2s = _lastGroupIndex + 1
                _boxPlotInput.SPL.NumGroups = _boxPlotInput.SPL.NumGrp1s * _boxPlotInput.SPL.NumGrp2s
                ReDim _boxPlotInput.XYData(_boxPlotInput.SPL.NumGroups)
                _boxPlotInput.SPL.NumRows = 0
                For J = 0 To _lastGroupIndex
                    For K = 1 To Sections2(J).Grp1Data(I).NumGrp2s
                        _boxPlotInput.SPL.NumRows = _boxPlotInput.SPL.NumRows + 1
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows) = XYDatum
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Y = Sections2(J).Grp1Data(I).Data(K).Summary.Mean
                        ' Sections are numbered in blocks of NumGrp1s: with NumGrp1s 3, section J
                        ' 1 and subgroup K 2 give Group 5, Grp1 2 and Grp2 2.
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Group = K + J * _boxPlotInput.SPL.NumGrp1s
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Grp1 = K
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Grp2 = J + 1

                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).F = 1.0#
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrX.N = 0.0#
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.N = 0.0#
                        ' Error bars are given directly as the summary's UCL and LCL, not derived
                        ' from a count.
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.UserUpperBound = Sections2(J).Grp1Data(I).Data(K).Summary.UCL
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.UserLowerBound = Sections2(J).Grp1Data(I).Data(K).Summary.LCL
                    Next
                Next
                If _boxPlotInput.SPL.NumRows > 0 Then
                    ReDim _boxPlotInput.SPL.GroupName(_boxPlotInput.SPL.NumGroups)
                    ReDim _boxPlotInput.SPL.Grp1Name(_boxPlotInput.SPL.NumGrp1s)
                    ReDim _boxPlotInput.SPL.Grp2Name(_boxPlotInput.SPL.NumGrp2s)
                    For Grp1L = 1 To _boxPlotInput.SPL.NumGroups
                        _boxPlotInput.SPL.GroupName(Grp1L) = Grp1L
                    Next

                    For Grp1L = 1 To _boxPlotInput.SPL.NumGrp1s
                        ' Subgroup names come from section 0's summaries for row I, in subgroup
                        ' order.
                        _boxPlotInput.SPL.Grp1Name(Grp1L) = Sections2(0).Grp1Data(I).Data(Grp1L).Summary.Label
                    Next
'Put the labels in.
                    For Grp2L = 1 To _boxPlotInput.SPL.NumGrp2s

                        ' Legend names are built by FormatEquation from the zero-based section
                        ' number, matching Grp2 = J + 1 on the rows.
                        _boxPlotInput.SPL.Grp2Name(Grp2L) = FormatEquation(Grp2L - 1, 4)
                    Next


                    _boxPlotInput.SPL.Labels.LabelX = StringTable.ReadString(694054)
                    _boxPlotInput.SPL.Labels.LabelY = StringTable.ReadString(834020)
                    _boxPlotInput.SPL.Labels.XVar = _boxPlotInput.SPL.Labels.LabelX
                    _boxPlotInput.SPL.Labels.YVar = _boxPlotInput.SPL.Labels.LabelY


                    ' The title wording depends on _analysisCode; the other branch inserts Comment
                    ' before the row label.
                    If _analysisCode = 430 Then
                        _boxPlotInput.SPL.Labels.LabelT = StringTable.ReadString(932064) & Sections2(0).Grp1Data(I).Label
                    Else
                        _boxPlotInput.SPL.Labels.LabelT = StringTable.ReadString(922972) & Comment & StringTable.ReadString(932117) & Sections2(0).Grp1Data(I).Label
                    End If

                    ' The extra suffix is appended to the group label only when section 0 has more
                    ' than one Grp2.
                    _boxPlotInput.SPL.Labels.GroupLabel = StringTable.ReadString(931862) & If(Sections2(0).NumGrp2s > 1, StringTable.ReadString(306723), "")
                    _boxPlotInput.SPL.Labels.CaptionLabel = ""

                    _boxPlotInput.SPL.Labels.YErr = Options.ConfLevelStr & StringTable.ReadString(931752) & Options.ConfLevelStr & StringTable.ReadString(837558)


                    ' This note includes section 0's Grp2Name and the confidence level string.
                    _boxPlotInput.SPL.Labels.TextLabel2 = StringTable.ReadString(931946) & Sections2(0).Grp2Name & StringTable.ReadString(931957) & Options.ConfLevelStr & StringTable.ReadString(931978)
                    _boxPlotInput.SPL.OutMsg = StringTable.ReadString(932201) & Comment & StringTable.ReadString(932258)

                End If
                ' This runs for each non-Intercept row even with zero rows; RunInteractiveStep
                ' then returns without drawing or counting.
                RunInteractiveStep(2)
            End If
        Next I

    End Sub


End Class
End Namespace
