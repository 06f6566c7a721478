Imports ZENDEZO.Enums

Namespace Reporting
Partial Class ErrorBarPlotBuilder

    Private Sub BuildOneFactorErrorBars()
        Dim I As Integer 'Loop Index for Grp1
        Dim J As Integer 'Loop Index 
        Dim K As Integer
        Dim Grp1L As Integer 'Grp1 loop 
        Dim XYDatum As LegendStructures.PlotArrayType
        ' With _lastGroupIndex at 0 only section 0 exists, so nothing is built or drawn.
        If _lastGroupIndex = 0 Then Exit Sub

        ' RunInteractiveStep increments Limit for each plot and offers the editing dialog only
        ' when it equals 1, so resetting it makes the first plot of this call the editable one.
        Limit = 0

    'Grp1 is the X Axis.
    'Grp2 is the color.
        _boxPlotInput.SPL.ProcDataInputType = _ProcDataInputType.Summary
        _boxPlotInput.SPL.YErrorInputType = _YErrorInputType.StandardError_P
        ' RunInteractiveStep reads and writes the input string through _panelObjects(Ordinal), so
        ' this index must be set before that call.
        Ordinal = 38
        _boxPlotInput.SPL.EditInteractive = CInt(_panelObjects(39).V(0))
        _boxPlotInput.SPL.Formtype = _FormType.ErrorBarFrm1

        _boxPlotInput.SPL.NumRows = 0
        For I = 1 To Sections2(0).NumGrp1s
            ' Rows of kind Intercept get no plot and no RunInteractiveStep call.
            If Sections2(0).Grp1Data(I).MissingRow <> LogLinearModels.GroupKind.Intercept Then
                ' There is one X category per section: _lastGroupIndex 2 gives NumGrp1s 3 and
                ' NumGroups 3, so XYData spans indices 0 to 3 and rows start at 1.
                _boxPlotInput.SPL.NumGrp1s = _lastGroupIndex + 1
                _boxPlotInput.SPL.NumGrp2s = 1
                _boxPlotInput.SPL.NumGroups = _boxPlotInput.SPL.NumGrp1s * _boxPlotInput.SPL.NumGrp2s
                ReDim _boxPlotInput.XYData(_boxPlotInput.SPL.NumGroups)
                _boxPlotInput.SPL.NumRows = 0
                For J = 0 To _lastGroupIndex
                    For K = 1 To Sections2(J).Grp1Data(I).NumGrp2s
                        _boxPlotInput.SPL.NumRows = _boxPlotInput.SPL.NumRows + 1
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows) = XYDatum
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Y = Sections2(J).Grp1Data(I).Data(K).Summary.Mean
                        ' Group numbering runs on across sections: with one subgroup each,
                        ' sections 0, 1 and 2 give Group 1, 2, 3 and Grp1 1, 2, 3.
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Group = K + J * Sections2(J).Grp1Data(I).NumGrp2s
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Grp1 = J + 1
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).Grp2 = 1
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).F = 1.0#
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrX.N = 0.0#
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.N = 0.0#
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.UserUpperBound = Sections2(J).Grp1Data(I).Data(K).Summary.UCL
                        _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows).ErrY.UserLowerBound = Sections2(J).Grp1Data(I).Data(K).Summary.LCL
                    Next
                Next

'Put the labels in.
                If _boxPlotInput.SPL.NumRows > 0 Then
                    ' Name arrays are 1-based like the rows, so index 0 stays unused.
                    ReDim _boxPlotInput.SPL.GroupName(_boxPlotInput.SPL.NumGroups)
                    ReDim _boxPlotInput.SPL.Grp1Name(_boxPlotInput.SPL.NumGrp1s)
                    ReDim _boxPlotInput.SPL.Grp2Name(_boxPlotInput.SPL.NumGrp2s)
                    For Grp1L = 1 To _boxPlotInput.SPL.NumGroups
                        _boxPlotInput.SPL.GroupName(Grp1L) = Grp1L
                    Next

                    For Grp1L = 1 To _boxPlotInput.SPL.NumGrp1s
                        ' X names are built by FormatEquation from the zero-based section number,
                        ' matching Grp1 = J + 1 on the rows.
                        _boxPlotInput.SPL.Grp1Name(Grp1L) = FormatEquation(Grp1L - 1, 4)
                    Next
                    _boxPlotInput.SPL.Grp2Name(1) = StringTable.ReadString(932299)
                    _boxPlotInput.SPL.Labels.LabelX = StringTable.ReadString(931862)
                    _boxPlotInput.SPL.Labels.LabelY = StringTable.ReadString(834020)
                    _boxPlotInput.SPL.Labels.XVar = _boxPlotInput.SPL.Labels.LabelX
                    _boxPlotInput.SPL.Labels.YVar = _boxPlotInput.SPL.Labels.LabelY

                    _boxPlotInput.SPL.Labels.LabelT = StringTable.ReadString(932064) & Sections2(0).Grp1Data(I).Label
                    _boxPlotInput.SPL.Labels.GroupLabel = ""
                    _boxPlotInput.SPL.Labels.CaptionLabel = StringTable.ReadString(932308) & Sections2(0).Grp1Data(I).Data(1).Summary.Label

                    _boxPlotInput.SPL.Labels.YErr = Options.ConfLevelStr & StringTable.ReadString(931752) & Options.ConfLevelStr & StringTable.ReadString(837558)
                    _boxPlotInput.SPL.Labels.TextLabel2 = StringTable.ReadString(931765) & Options.ConfLevelStr & StringTable.ReadString(932333)
                    _boxPlotInput.SPL.OutMsg = StringTable.ReadString(932152)

                End If
                ' This is called for every non-Intercept row, even when NumRows is 0;
                ' RunInteractiveStep then does nothing, so Limit and the notes stay unchanged.
                RunInteractiveStep(2)
            End If
        Next I

    End Sub

End Class
End Namespace
