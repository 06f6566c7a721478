' Writes three report blocks for a fitted sub-model into the shared ReportBuffer: a one-line
' fitted equation, a coefficient table with standard errors, tests and confidence bounds, and a
' likelihood comparison table. Each routine reads the model description from PD and the fitted
' results (Beta, HessInv, log-likelihoods) from WD. It starts a block with SetReportTitleOnly,
' adds header and data rows, and closes the block with ApplyKeepTogetherLayout. The coefficient
' and likelihood routines also reset the shared RowWriteCount and call ChartHelpers.PollForCancel
' before writing their headers.
Option Strict Off
Option Explicit On


Imports RENLEVO
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GeoRegCode


    ' *******************************************************************
    '             This file holds the output routines
    ' *******************************************************************

    '*******************************************************************************
    '      The following routines write the output reports
    '*******************************************************************************
    Private Sub GeoRptModelSummary(ByRef PD As GeoRegSumType, ByRef WD As GeoSubModelType)
        '
        '      Prepare Model Summary Report
        '
        Dim S As String = ""

        'Print Beta values
        For J As Integer = 1 To WD.NumActiveXs
            ' When the model has an intercept, the first coefficient is written as a bare number
            ' with no variable label.
            If J = 1 And PD.Mdl.Intercept = 1 Then
                S = Trim(WD.Beta(J))
            Else
                ' An empty S means this is the first labelled term, so no joining sign is added
                ' before it.
                If Len(S) = 0 Then
                    S = Trim(WD.Beta(J)) & " * " & PD.Mdl.df(WD.IXD(J)).Label
                Else
                    ' Only non-negative coefficients get an explicit " +". A negative value
                    ' already carries its minus sign from the number-to-string conversion. For
                    ' example, with intercept 2.5 and Beta(2) = -0.3 on X, S becomes "2.5 -0.3 *
                    ' X".
                    If WD.Beta(J) >= 0.0# Then S = S & " +"
                    S = S & " " & Trim(WD.Beta(J)) & " * " & PD.Mdl.df(WD.IXD(J)).Label
                End If
            End If
        Next J
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(656202), 0, ReportBuffer)
        AutoReportModule.WriteCell(PD.Mdl.VLab(PD.YPos) & StringTable.ReadString(481406), 0, ReportBuffer, 3, False, False, "", " ", 0)

        ' The assembled terms are wrapped between two table strings before being written as the
        ' equation row.
        S = StringTable.ReadString(990539) & S & StringTable.ReadString(560032)
        AutoReportModule.AppendValues(S, 0, ReportBuffer, "")
        AutoReportModule.AddFooterText(StringTable.ReadString(990550), 0, ReportBuffer, 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(990591), 0, ReportBuffer, 0)
        S = ""
        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
    Private Sub WriteCoefficientTable(ByRef PD As GeoRegSumType, ByRef WD As GeoSubModelType)
        '
        '      Prepare Coefficient Report
        '
        Dim ASE As Double 'Approximate standard error of the coefficient
        Dim ZZ As Double 'Chi-square value
        Dim PP As Double 'Temp Probability Values
        Dim J As Integer 'Index Variable
        Dim TTCrit As Double 'Coefficient divided by its standard error

        ' Resetting the shared counter makes the header rows below print once, on the first pass
        ' through the loop.
        RowWriteCount = 0
        For J = 0 To WD.NumActiveXs
            If RowWriteCount = 0 Then
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(609123), 0, ReportBuffer)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1114754), 0, ReportBuffer)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(980165), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(1114803), 0, "", 0, StringTable.ReadString(991094) & PD.CcStr & StringTable.ReadString(991125), 0, ReportBuffer)
                AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, "", 0, StringTable.ReadString(1114844), 0, StringTable.ReadString(1114863), 0, ReportBuffer)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(1114908), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, ReportBuffer)
            End If
            RowWriteCount = RowWriteCount + 1
            ' ReDim clears the cells from the previous row, so cells this pass does not set stay
            ' empty.
            ReDim ReportCells(7)
            ' Index 0 is the intercept row. Other indices map through IXD to the model's variable
            ' labels.
            Select Case J   'Label
                Case 0
                    ReportCells(1) = " (Intercept)"
                Case Else
                    ReportCells(1) = PD.Mdl.df(WD.IXD(J)).Label
            End Select
            ReportCells(2) = ListSamples.FormatNumberValue(WD.Beta(J), FormatStrings(1))
            If PD.Mdl.Intercept = 1 Then 'Standard error
                ' The standard error is the square root of the diagonal of the inverse Hessian. A
                ' negative diagonal gets -1.7E+308 written in its place.
                ASE = WD.HessInv(J, J)
                If ASE >= 0.0# Then ASE = System.Math.Sqrt(ASE) Else ASE = -1.7E+308
                ' When AlphaDispFlag is 1, the intercept row's standard error is replaced the same
                ' way, which also blanks its test and bounds below.
                If PD.AlphaDispFlag = 1 And J = 0 Then ASE = -1.7E+308
                ReportCells(3) = ListSamples.FormatNumberValue(ASE, FormatStrings(4))
                ' Any ASE that is not positive fails this check, including the -1.7E+308 marker,
                ' so the test and bounds get the marker too.
                If ASE > 0 Then
                    TTCrit = WD.Beta(J) / ASE
                    ' Squaring the z ratio gives a chi-square statistic with 1 degree of freedom,
                    ' so PP is a two-sided p-value. For example, Beta 1.0 and ASE 0.5 give z = 2,
                    ' ZZ = 4 and PP of about 0.0455.
                    ZZ = TTCrit * TTCrit
                    PP = 1.0 - DistributionFunctions.ChiSquareCdf(ZZ, 1.0)
                    ' The bounds are Beta ± ZAlpha·ASE, so they are symmetric around the estimate.
                    ReportCells(6) = ListSamples.FormatNumberValue(WD.Beta(J) - PD.ZAlpha * ASE, FormatStrings(1))
                    ReportCells(7) = ListSamples.FormatNumberValue(WD.Beta(J) + PD.ZAlpha * ASE, FormatStrings(1))
                Else
                    TTCrit = -1.7E+308
                    PP = -1.7E+308
                    ReportCells(6) = -1.7E+308
                    ReportCells(7) = -1.7E+308
                End If
                ReportCells(4) = ListSamples.FormatNumberValue(TTCrit, FormatStrings(3))
                ReportCells(5) = ListSamples.FormatNumberValue(PP, FormatStrings(5))
            End If

            ' A label longer than SkipChars is written in its own cell, and the numbers follow
            ' with an empty leading label. Shorter labels share the row with the numbers.
            If Len(ReportCells(1)) > PD.SkipChars Then
                AutoReportModule.WriteCell(ReportCells(1), 0, ReportBuffer, 2, False, False, "", " ", 0)
                AutoReportModule.AppendValues("", 0, ReportCells(2), ReportStyle, ReportCells(3), ReportStyle, ReportCells(4), ReportStyle, ReportCells(5), ReportStyle, ReportCells(6), ReportStyle, ReportCells(7), ReportStyle, ReportBuffer, "", 0)
            Else
                AutoReportModule.AppendValues(ReportCells(1), 0, ReportCells(2), ReportStyle, ReportCells(3), ReportStyle, ReportCells(4), ReportStyle, ReportCells(5), ReportStyle, ReportCells(6), ReportStyle, ReportCells(7), ReportStyle, ReportBuffer, "", 0)
            End If
        Next J

        ' Without an intercept, only label and coefficient cells are filled, and a footer note is
        ' added.
        If PD.Mdl.Intercept = 0 Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1114931), 0, ReportBuffer, 0)
        End If
        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
    Private Sub WriteLikelihoodSummary(ByRef PD As GeoRegSumType, ByRef WD As GeoSubModelType)
        '
        '      Prepare Model Comparison Report
        '
        Dim AR2Val As Double 'Pseudo R-squared

        ' The counter is reset here too, although this routine writes its header unconditionally.
        RowWriteCount = 0
        ChartHelpers.PollForCancel()
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(601222), 0, ReportBuffer)
        AutoReportModule.Invoke("", 0, StringTable.ReadString(920339), 0, "", 0, StringTable.ReadString(980044), 0, "", 0, "", 0, StringTable.ReadString(1114726), 0, ReportBuffer)
        AutoReportModule.Invoke(StringTable.ReadString(583595), 0, StringTable.ReadString(583595), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(979461), 0, StringTable.ReadString(1114741), 0, StringTable.ReadString(656345), 0, ReportBuffer)

        ' The pseudo R-squared is computed only with an intercept and a positive gap between
        ' LogLikeMax and LogLike0. For example, LogLike0 = -100, LogLikeMax = -50 and LogLike =
        ' -60 give 40/50 = 0.8.
        If WD.LogLikeMax - WD.LogLike0 > 0.0# And PD.Mdl.Intercept = 1 Then
            AR2Val = (WD.LogLike - WD.LogLike0) / (WD.LogLikeMax - WD.LogLike0)
        Else
            AR2Val = -1.7E+308
        End If
        ' Cells are sized generously, and only 1–8 are used. Any Intercept value other than 0 or 1
        ' leaves them all empty.
        ReDim ReportCells(20)
        Select Case PD.Mdl.Intercept
            Case 0
                ' The degrees of freedom are the active X count, and the residual degrees of
                ' freedom are the summed weights minus that count.
                ReportCells(1) = WD.NumActiveXs
                ReportCells(2) = PD.SumWeights - WD.NumActiveXs
                ReportCells(3) = ListSamples.FormatNumberValue(PD.LogLike, FormatStrings(6))
            ' With an intercept, an extra intercept-only row is written first, using 1 degree of
            ' freedom, SumWeights − 1 residual degrees of freedom and LogLike0.
            Case 1
                'Intercept Only
                AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1, ReportStyle, PD.SumWeights - 1.0#, 0, ListSamples.FormatNumberValue(WD.LogLike0, FormatStrings(6)), ReportStyle, ReportBuffer, "", 0)
                ReportCells(1) = WD.NumActiveXs
                ReportCells(2) = PD.SumWeights - WD.NumActiveXs
                ReportCells(3) = ListSamples.FormatNumberValue(PD.LogLike, FormatStrings(6))
                ReportCells(4) = ListSamples.FormatNumberValue(WD.Deviance, FormatStrings(10))
                ReportCells(5) = ListSamples.FormatNumberValue(WD.AIC1, FormatStrings(11))
                ReportCells(6) = ListSamples.FormatNumberValue(AR2Val, FormatStrings(13))
                ReportCells(7) = PD.SumWeights
                ReportCells(8) = ListSamples.FormatNumberValue(WD.LogLikeMax, FormatStrings(6))
        End Select

        ' This row always prints, and cells 4–6 are empty in the no-intercept case.
        AutoReportModule.AppendValues(StringTable.ReadString(583595), 0, ReportCells(1), ReportStyle, ReportCells(2), 0, ReportCells(3), ReportStyle, ReportCells(4), ReportStyle, ReportCells(5), ReportStyle, ReportCells(6), ReportStyle, ReportBuffer, "", 0)
        ' A second row carries the summed weights and LogLikeMax, with its other columns left
        ' blank.
        AutoReportModule.AppendValues(StringTable.ReadString(83279), 0, ReportCells(7), ReportStyle, "", 0, ReportCells(8), ReportStyle, "", ReportStyle, "", ReportStyle, "", ReportStyle, ReportBuffer, "", 0)
        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
