' Writes two blocks of a zero-inflated regression report into the shared ReportBuffer: a
' coefficient table built from FirstGroupRecords, and a summary grid of model and fit statistics
' taken from D and SBS. Each method sets a title, adds header and value rows through
' AutoReportModule, and ends with ApplyKeepTogetherLayout so the block is laid out as one unit.
' Both methods rely on class-level state (ReportBuffer, RowBuffer, FormatStrings, DisplayScale,
' TableFlags) being set up beforehand.
Imports RENLEVO.Statistics
Imports RENLEVO.Matrix
Imports RENLEVO.DatabaseRoutines

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ZIPcode


    ''' <summary>
    ''' Prints one row per entry of FirstGroupRecords, indexed 1 to NumRows.Total, under a
    ''' three-line heading.
    ''' </summary>
    Private Sub WriteCoefficients(ByRef D As ZIPRegSumType)
        Dim I As Integer

        ' If there are more rows than GlobalSettings.DefaultRowHeight, the whole table is skipped
        ' and nothing is written.
        If D.Mdl(0).NumRows.Total > GlobalSettings.DefaultRowHeight Then
            Exit Sub
        End If

        ' The counter is reset here and only ever increases inside the loop, so the heading is
        ' written once, before the first row.
        PrintedRowCount = 0
        For I = 1 To D.Mdl(0).NumRows.Total
            ' Polls for cancel on every tenth row (10, 20, ...) so a long table can be stopped
            ' partway through.
            If (I Mod 10 = 0) Then
                ChartHelpers.PollForCancel()
            End If
            If PrintedRowCount = 0 Then
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(14010), 0, ReportBuffer)
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1123821), 0, StringTable.ReadString(1413255), 0, "", 0, ReportBuffer)
                AutoReportModule.Invoke("", 0, D.Mdl(0).YName, 0, StringTable.ReadString(1413138), 0, StringTable.ReadString(1113765), 0, StringTable.ReadString(828940), 0, D.Mdl(0).TName, 0, ReportBuffer)
                AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(1413238), 0, StringTable.ReadString(1413288), 0, StringTable.ReadString(1413313), 0, StringTable.ReadString(1113488), 0, ReportBuffer)
            End If
            PrintedRowCount = PrintedRowCount + 1
            ' The buffer is recreated for each row, which clears it; slot 7 is never filled, so
            ' the seventh column appends whatever the fresh buffer holds.
            ReDim RowBuffer(7)
            RowBuffer(1) = FirstGroupRecords(I).Level
            RowBuffer(2) = ListSamples.FormatNumberValue(FirstGroupRecords(I).Margin, FormatStrings(7))
            RowBuffer(3) = ListSamples.FormatScaledValue(DisplayScale, FirstGroupRecords(I).Zeta, FormatStrings(9))
            RowBuffer(4) = ListSamples.FormatScaledValue(DisplayScale, FirstGroupRecords(I).Rho, FormatStrings(2))
            RowBuffer(5) = ListSamples.FormatScaledValue(DisplayScale, FirstGroupRecords(I).Gamma, FormatStrings(2))
            RowBuffer(6) = ListSamples.FormatNumberValue(FirstGroupRecords(I).Kappa, FormatStrings(8))
            AutoReportModule.AppendValues(RowBuffer(1), TableFlags, RowBuffer(2), TableFlags, RowBuffer(3), TableFlags, RowBuffer(4), TableFlags, RowBuffer(5), TableFlags, RowBuffer(6), TableFlags, RowBuffer(7), TableFlags, ReportBuffer, "", 0)
        Next
        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
    ''' <summary>
    ''' Fills a grid of two label/value column pairs, then writes it out one row at a time.
    ''' </summary>
    Private Sub WriteModelSummary(ByRef D As ZIPRegSumType, ByRef SBS As ZIPSubModelType)

        Dim I, IC, J As Integer
        Dim DF As Double
        Dim XVarName As String
        Dim TVarName As String
        Dim TP, Txt(,) As String

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, ReportBuffer)
        AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0, ReportBuffer)

        ' Column 1 holds the left labels and column 2 their values; columns 3 and 4 hold the right
        ' labels and values. Index 0 is never used.
        ReDim Txt(11, 4)
        IC = 0
        I = 0
        I = I + 1
        Txt(I, 1) = StringTable.ReadString(583102)
        Txt(I, 2) = D.Mdl(0).YName

        ' Without a T variable or a frequency variable, a fixed string from the string table is
        ' shown in place of the name.
        If D.Mdl(0).NumTVars > 0 Then
            TVarName = D.Mdl(0).TVars(1).VarNameLabel
        Else
            TVarName = StringTable.ReadString(167297)
        End If

        I = I + 1
        Txt(I, 1) = StringTable.ReadString(618397)
        Txt(I, 2) = TVarName

        If D.Mdl(0).NumFreqs > 0 Then
            XVarName = D.Mdl(0).FVars(1).VarNameLabel
        Else
            XVarName = StringTable.ReadString(167297)
        End If

        I = I + 1
        Txt(I, 1) = StringTable.ReadString(950651)
        Txt(I, 2) = XVarName

        I = I + 1
        Txt(I, 1) = StringTable.ReadString(1145103)
        Txt(I, 2) = SBS.NumActiveXs

        I = I + 1
        Txt(I, 1) = StringTable.ReadString(938607)
        Txt(I, 2) = ListSamples.FormatNumberValue(SBS.LogLike, FormatStrings(6))

        ' With LogLike = -100 and 3 active Xs, this gives 200 + 6 = 206.
        DF = -2 * SBS.LogLike + 2 * SBS.NumActiveXs
        I = I + 1
        Txt(I, 1) = StringTable.ReadString(1114741)
        Txt(I, 2) = ListSamples.FormatNumberValue(DF, FormatStrings(11))

        I = I + 1
        Txt(I, 1) = StringTable.ReadString(989716)
        Txt(I, 2) = SBS.Iterations & StringTable.ReadString(278327) & D.MaxIterations

        I = I + 1
        Txt(I, 1) = StringTable.ReadString(1113897)
        Txt(I, 2) = CStr(D.MinBetaChange)

        I = I + 1
        Txt(I, 1) = StringTable.ReadString(1113936)
        Txt(I, 2) = ListSamples.FormatNumberValue(SBS.PctDiffLL, StringTable.ReadString(181898))

        ' The left column has nine rows, and IC fixes how many grid rows are written below.
        IC = I

        ' The right column restarts at row 1, so its three or four entries share rows with the
        ' first left entries.
        I = 0
        I = I + 1
        Txt(I, 3) = StringTable.ReadString(923314)
        Txt(I, 4) = CStr(MaxObservations)

        I = I + 1
        Txt(I, 3) = StringTable.ReadString(923510)
        Txt(I, 4) = CStr(D.Mdl(0).N)

        If D.Mdl(0).NumFreqs > 0 Then
            I = I + 1
            Txt(I, 3) = StringTable.ReadString(978941)
            Txt(I, 4) = CStr(D.Mdl(0).SumWeights)
        End If

        TP = CurveFitting.BuildNumberMask(1, 20, True)
        ReDim RowBuffer(20)
        ' The percentage is 100 * PcntZero / SumWeights, so 25 and 200 give 12.5. When SumWeights
        ' is not positive, the division is skipped and slot 20 stays unset.
        If D.Mdl(0).SumWeights > 0.0# Then
            RowBuffer(20) = D.PcntZero.ToString & StringTable.ReadString(49839) & ListSamples.FormatNumberValue(100.0# * D.PcntZero / D.Mdl(0).SumWeights, TP) & StringTable.ReadString(946137)
        End If

        I = I + 1
        Txt(I, 3) = StringTable.ReadString(1413361)
        Txt(I, 4) = CStr(RowBuffer(20))

        ' Only rows 1 to IC are written. The right column is never longer than the left, so none
        ' of its entries are dropped.
        For J = 1 To IC
            AutoReportModule.WriteValues(Txt(J, 1), Txt(J, 2), Txt(J, 3), Txt(J, 4), ReportBuffer, "", 0)
        Next J

        AutoReportModule.ScaleColumnSpacing(2, 2.0F, ReportBuffer)

        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
End Class
End Namespace
