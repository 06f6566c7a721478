' Plots each value of _differences counted from the start against its mirror counted from the end,
' using the pair's spread as X and its midpoint as Y. Options come from _plotObjects(147) and
' (148), labels from StringTable, and PlotRenderer3 shows the plot with slot 4 of wmfNames.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder4

    Public Sub ExportWmf(ByRef wmfNames As RegressionModule.WmfNameType)
        Dim upperIndex As Integer
        Dim n As Integer = CInt(_differenceStats.N)
        ' With fewer than four values nothing is plotted and wmfNames is left unchanged.
        If n < 4 Then Exit Sub
        Dim parms As LegendStructures.SpInParmsType
        parms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        parms.VariableLabels = _currentIndex
        parms.EditInteractive = CInt(_plotObjects(148).V(0))
        parms.Overlay = 0
        parms.NumGroups = 1
        ' ReDim gives indices 0 and 1, but only index 1 is filled, so group numbers start at 1.
        ReDim parms.GroupName(parms.NumGroups)
        parms.GroupName(1) = StringTable.ReadString(121486)
        parms.Labels.XVar = StringTable.ReadString(834020)
        parms.Labels.YVar = StringTable.ReadString(181901)
        parms.Labels.LabelT = StringTable.ReadString(596590)
        parms.DataLabelVar = 0
        parms.Labels.LabelX = parms.Labels.XVar
        parms.Labels.LabelY = parms.Labels.YVar
        parms.Labels.TextLabel1 = ""
        parms.Labels.TextLabel2 = ""
        parms.Labels.GroupLabel = StringTable.ReadString(26756)
        parms.OutMsg = parms.Labels.LabelT
        parms.Labels.LoadVariableInfo(0, 0, 0)
        ' CInt rounds halves to even, so it can round up: n = 7 gives 3.5 → 4, and the next two
        ' lines cut this to 3 so only full pairs are used; n = 5 gives 2.
        Dim half As Integer = CInt(n / 2)
        Dim otherHalf As Integer = n - half
        If otherHalf < half Then half = otherHalf
        parms.NumRows = half
        ' Rows are filled from index 1, so element 0 stays unused.
        Dim plotArray(half) As LegendStructures.PlotArrayType
        With _plotObjects(147)
            parms.PlotSubType = .PlotSubType
            parms.ShowRadiusPct = .ShowRadiusPct
            parms.ShowAlpha = .ShowAlpha
            parms.ShowNoInt = .ShowNoInt
        End With
        Dim count As Integer = 0
        For _loopIndex = 1 To half
            count = count + 1
            ' With n = 7 and _loopIndex = 1 this is 7, pairing the first and last values; the
            ' middle value of an odd count is never used.
            upperIndex = n - _loopIndex + 1
            With plotArray(count)
                .Text = _loopIndex.ToString
                .W = 1
                .F = 1
                ' Values 2 and 10 give X = 8 here and Y = 6 on the next line.
                .X = _differences(upperIndex) - _differences(_loopIndex)
                .Y = (_differences(upperIndex) + _differences(_loopIndex)) / 2
                .Group = 1
            End With
        Next

        If count > 0 Then
            parms.NumRows = count
            ' Selects slot 4, the same slot whose NumPlots and WmfName are passed to the dialog.
            wmfNames.IdWmf = 4
            With wmfNames.Wmf(4)
                PlotRenderer3.ShowScatterPlotDialog(parms, plotArray, .NumPlots, .WmfName, _plotObjects(147).V(0), _reportForm)
            End With
        End If

    End Sub

End Class
End Namespace
