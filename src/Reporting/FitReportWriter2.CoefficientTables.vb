' Writes two sections of a regression fit report through AutoReportModule: a table of coefficients
' with confidence limits, and an analysis-of-variance table. Both methods read counts, estimates,
' standard errors, sums of squares and format strings from CT5, and take their label text from
' StringTable. Each section sets a title, writes header rows, adds one AppendValues call per row,
' and ends with ApplyKeepTogetherLayout. They share the field _rowCells as a scratch row buffer
' and pass _hypothesisType to every report call. Each section is skipped unless its own CT5 flag
' is set.
Option Strict Off
Option Explicit On
Imports ZENDEZO.Enums
Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter2

    ''' <summary>
    ''' Nothing is written unless CT5.ShowHighPrecision is set. CT4 is read only when CT5.Id is 1.
    ''' Any other Id leaves the title empty and adds no footnotes or layout call.
    ''' </summary>
    Private Sub WriteCoefficientTable(ByRef CT5 As RegressionModule.CFitType, ByRef CT4 As RegressionModule.CFitType)

        '   Purpose: Print the model terms section.
        '
        Dim I As Integer
        Dim T As Double
        Dim TV2 As Double

        Dim TF As String

        Dim T1 As String
        Dim TFormat As String

        Dim c1 As Object

        If CT5.ShowHighPrecision Then

            TF = ""
            ' Overwrites entry 0 of CT5.BetaName with the trimmed LabY, so the caller's CT5 is
            ' changed as a side effect.
            CT5.BetaName(0) = CT5.FPT.LabY
            CT5.BetaName(0) = Trim(CT5.BetaName(0))

            ' T is the residual degrees of freedom. For example, 20 observations and 3 parameters
            ' give 17, so TV2 is the absolute quantile at Alpha/2 with 17 degrees of freedom.
            ' Taking the absolute value turns the lower-tail quantile into a positive multiplier.
            T = CT5.FPT.NumNmObs - CT5.FPT.NumParms
            If (T > 0) Then TV2 = Math.Abs(DistributionFunctions.ComputeQuantile(CT5.FPT.Alpha / 2, T)) Else TV2 = 0

            TFormat = ListSamples.BuildPatternForLevel(1, CT5.Dbl)

            ' Resetting this flag makes the title and both header rows appear once, just before
            ' the first row. If NumParms is 0, no title or rows are written, but the footnotes
            ' below are still added.
            _headerWritten = 0
            For I = 1 To CT5.FPT.NumParms
                If _headerWritten = 0 Then
                    _headerWritten = 1
                    Select Case CT5.Id
                        Case 0
                            TF = StringTable.ReadString(1108041)
                        Case 1
                            TF = StringTable.ReadString(1108146)
                    End Select
                    AutoReportModule.SetReportTitleOnly(TF, 0, _hypothesisType)
                    ' Gives the confidence level as a percentage, for example Alpha 0.05 becomes
                    ' 95. It is formatted with FmtCI and placed in both limit column headers.
                    T1 = ListSamples.FormatNumberValue(100 * (1 - CT5.FPT.Alpha), CT5.FmtCI)
                    AutoReportModule.Invoke(StringTable.ReadString(847827), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(370220) & T1 & StringTable.ReadString(29421), 0, StringTable.ReadString(370291) & T1 & StringTable.ReadString(29421), 0, _hypothesisType)

                    AutoReportModule.Invoke(StringTable.ReadString(1107794), 0, StringTable.ReadString(1031024), 0, StringTable.ReadString(980233), 0, StringTable.ReadString(320286), 0, StringTable.ReadString(320286), 0, _hypothesisType)
                End If
                ' Slot 0 is never used. Slots 1 and 2 stay Nothing when T is not positive, so the
                ' limit cells are formatted from Nothing.
                c1 = New Object() {Nothing, Nothing, Nothing}
                If T > 0 Then
                    ' The limits are the estimate plus or minus TV2 standard errors. For example,
                    ' beta 2.0, StdErr 0.5 and TV2 2.11 give 0.945 and 3.055.
                    c1(1) = CT5.FPT.Beta(I) - TV2 * CT5.StdErr(I)
                    c1(2) = CT5.FPT.Beta(I) + TV2 * CT5.StdErr(I)
                End If
                ' Clearing the buffer for each row stops values from the previous row carrying
                ' over. Only slots 1 to 5 are filled.
                ReDim _rowCells(7)
                ' The first term is labelled by its beta name alone. Later terms join the beta
                ' name and the term name with a separator string.
                If I = 1 Then
                    _rowCells(1) = CT5.BetaName(I)
                Else
                    _rowCells(1) = CT5.BetaName(I) + StringTable.ReadString(195739) + CT5.TermName(I)
                End If
                _rowCells(2) = ListSamples.FormatNumberValue(CT5.FPT.Beta(I), TFormat)
                _rowCells(3) = ListSamples.FormatNumberValue(CT5.StdErr(I), CT5.FmtSb)
                _rowCells(4) = ListSamples.FormatNumberValue(c1(1), TFormat)
                _rowCells(5) = ListSamples.FormatNumberValue(c1(2), TFormat)
                AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _hypothesisType, "", 0)
            Next I

            ' Id 0 adds one footnote block. Id 1 adds a second block that combines CT4's
            ' transformed label and model text with CT5's model text.
            Select Case CT5.Id
                Case 0
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1107855) & CT5.FPT.LabTranY, 0, _hypothesisType, 0)
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _hypothesisType, 0)
                    AutoReportModule.AddBottomInfo1Parts(CT5.MdlHP, 0, _hypothesisType, 0)
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _hypothesisType, 0)
                    AutoReportModule.ApplyKeepTogetherLayout(_hypothesisType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1, 0.25, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25, 0.25, 0.25, 0.5F, 0.5F)
                Case 1
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1107906) & CT5.FPT.LabTranY, 0, _hypothesisType, 0)
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _hypothesisType, 0)
                    AutoReportModule.AddBottomInfo1Parts(CT5.MdlHP, 0, _hypothesisType, 0)
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _hypothesisType, 0)
                    AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(1107969), 0, _hypothesisType, 0)
                    AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, _hypothesisType, 0)
                    AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(1108030) & CT4.FPT.LabTranY & StringTable.ReadString(1753) & CT4.MdlHP & StringTable.ReadString(938325) & CT5.MdlHP, 0, _hypothesisType, 0)
                    AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, _hypothesisType, 0)
                    AutoReportModule.ApplyKeepTogetherLayout(_hypothesisType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1, 0.25, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25, 0.25, 0.25, 0.5F, 0.5F)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Writes only when ShowAOV is set and residual degrees of freedom are positive. Because of
    ''' this, the same check further down always passes when it is reached.
    ''' </summary>
    Private Sub WriteAnovaTable(ByRef CT5 As RegressionModule.CFitType)
        '       Purpose: Print the Analysis of Variance development section.
        '
        Dim TF As String

        If CT5.ShowAOV Then
            If ((CT5.FPT.NumNmObs - CT5.FPT.NumParms) > 0) Then

                TF = ""
                Select Case CT5.Id
                    Case 0
                        TF = StringTable.ReadString(1108280)
                    Case 1
                        TF = StringTable.ReadString(1108365)
                End Select
                AutoReportModule.SetReportTitleOnly(TF, 0, _hypothesisType)
                AutoReportModule.Invoke(StringTable.ReadString(583595), 0, "", 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, _hypothesisType)
                AutoReportModule.Invoke(StringTable.ReadString(979698), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825996), 0, _hypothesisType)

                ReDim _rowCells(7)
                _rowCells(1) = StringTable.ReadString(207229)
                _rowCells(2) = StringTable.ReadString(28406)
                ' Both numeric cells show MeanSS formatted with FmtSb.
                _rowCells(3) = ListSamples.FormatNumberValue(CT5.MeanSS, CT5.FmtSb)
                _rowCells(4) = ListSamples.FormatNumberValue(CT5.MeanSS, CT5.FmtSb)
                AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _hypothesisType, "", 0)

                ReDim _rowCells(7)
                _rowCells(1) = StringTable.ReadString(583595)
                _rowCells(2) = CT5.FPT.NumParms.ToString
                ' This row's sum of squares is TotalSS minus SSError, and its mean square divides
                ' that by NumParms.
                _rowCells(3) = ListSamples.FormatNumberValue(CT5.TotalSS - CT5.FPT.SSError, CT5.FmtSS)
                _rowCells(4) = ListSamples.FormatNumberValue((CT5.TotalSS - CT5.FPT.SSError) / CT5.FPT.NumParms, CT5.FmtSS)
                AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _hypothesisType, "", 0)

                ' This row is written only with at least two parameters, which keeps the division
                ' by NumParms minus 1 off zero. For example, 3 parameters give 2 degrees of
                ' freedom and a mean square of ModelSS/2.
                If (CT5.FPT.NumParms - 1) > 0 Then
                    ReDim _rowCells(7)
                    _rowCells(1) = StringTable.ReadString(838424)
                    _rowCells(2) = (CT5.FPT.NumParms - 1).ToString
                    _rowCells(3) = ListSamples.FormatNumberValue(CT5.ModelSS, CT5.FmtSS)
                    _rowCells(4) = ListSamples.FormatNumberValue(CT5.ModelSS / (CT5.FPT.NumParms - 1), CT5.FmtSS)
                    AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _hypothesisType, "", 0)
                End If

                If (CT5.FPT.NumNmObs - CT5.FPT.NumParms) > 0 Then
                    ReDim _rowCells(7)
                    _rowCells(1) = StringTable.ReadString(294830)
                    _rowCells(2) = (CT5.FPT.NumNmObs - CT5.FPT.NumParms).ToString
                    _rowCells(3) = ListSamples.FormatNumberValue(CT5.FPT.SSError, CT5.FmtSS)
                    ' The mean square is SSError over the residual degrees of freedom. For
                    ' example, 34 over 17 gives 2.
                    _rowCells(4) = ListSamples.FormatNumberValue(CT5.FPT.SSError / (CT5.FPT.NumNmObs - CT5.FPT.NumParms), CT5.FmtSS)
                    AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _hypothesisType, "", 0)
                End If

                ReDim _rowCells(7)
                _rowCells(1) = StringTable.ReadString(825473)
                ' This row uses n minus 1 degrees of freedom with CtotalSS, and gives only three
                ' cells with no mean square.
                _rowCells(2) = (CT5.FPT.NumNmObs - 1).ToString
                _rowCells(3) = ListSamples.FormatNumberValue(CT5.FPT.CtotalSS, CT5.FmtSS)
                AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _hypothesisType, "", 0)

                ReDim _rowCells(7)
                _rowCells(1) = StringTable.ReadString(525888)
                ' This row uses n degrees of freedom with TotalSS, also with no mean square.
                _rowCells(2) = CT5.FPT.NumNmObs.ToString
                _rowCells(3) = ListSamples.FormatNumberValue(CT5.TotalSS, CT5.FmtSS)
                AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _hypothesisType, "", 0)

                ' Applied once after all rows, so the layout covers the whole table as one block.
                AutoReportModule.ApplyKeepTogetherLayout(_hypothesisType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1, 0.25, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25, 0.25, 0.25, 0.5F, 0.5F)
            End If
        End If
    End Sub

End Class
End Namespace
