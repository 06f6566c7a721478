' Builds two report blocks for a fit split into a fixed part and a problematic part: a text
' equation for each part, and a table of coefficient test statistics. Regw.Mdl(0) describes the
' fixed predictors and Regw.Mdl(1) the problematic ones. SubMdlw.Beta and SubMdlw.HessInv index
' both parts in one sequence: the fixed part comes first, and the problematic part follows, offset
' by Mdl(0).NumXs. Both methods append to the shared ReportBuffer and close their block with
' ApplyKeepTogetherLayout.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ZIPcode

    ''' <summary>
    ''' One table row, reallocated for each coefficient. Slot 1 holds the label, slots 2 to 7 hold
    ''' the estimate, standard error, T, p-value and the lower and upper bounds, and slot 0 is left
    ''' empty.
    ''' </summary>
    Private RowBuffer As Object()

#Region "Solution Output"

    Private Sub WriteEquationText(ByRef Regw As ZIPRegSumType, ByRef SubMdlw As ZIPSubModelType)

        Dim NumFixed As Integer = Regw.Mdl(0).NumXs
        Dim NumProb As Integer = Regw.Mdl(1).NumXs
        Dim NumBetas As Integer = NumFixed + NumProb

        Dim Fixed As String = ""
        Dim Problematic As String = ""

        ' When the intercept flag is 1, the first coefficient is written alone without a label;
        ' every other coefficient is paired with its label.
        For i As Integer = 1 To NumFixed

            If i = 1 And Regw.Mdl(0).Intercept = 1 Then
                Fixed = Trim(SubMdlw.Beta(i))
            Else
                Dim Label As String
                Dim L As Integer
                Label = Regw.Mdl(0).df(i).Label
                L = Label.Count
                ' Drops the first three characters of the label, so labels must have at least
                ' three characters. For example, a six-character label "C1:AGE" becomes "AGE".
                Label = Microsoft.VisualBasic.Right(Label, L - 3)
                If Len(Fixed) = 0 Then
                    Fixed = Trim(SubMdlw.Beta(i)) & StringTable.ReadString(195739) & Label
                Else
                    ' A non-negative coefficient gets an explicit " + " before it, while a
                    ' negative one relies on its own minus sign. So 0.7 appends " +  0.7…" and
                    ' -0.7 appends " -0.7…".
                    If (SubMdlw.Beta(i) >= 0.0) Then
                        Fixed = Fixed + " + "
                    End If
                    Fixed = Fixed + " " + Trim(SubMdlw.Beta(i)) + StringTable.ReadString(195739) + Label
                End If
            End If
        Next

        ' Same construction for the problematic part; its coefficients begin at Beta(NumFixed +
        ' 1).
        For i As Integer = 1 To NumProb

            If i = 1 And Regw.Mdl(1).Intercept = 1 Then
                Problematic = Trim(SubMdlw.Beta(i + NumFixed))
            Else
                Dim Label As String
                Dim L As Integer
                Label = Regw.Mdl(1).df(i).Label
                L = Label.Count
                Label = Microsoft.VisualBasic.Right(Label, L - 3)
                If Len(Problematic) = 0 Then
                    Problematic = Trim(SubMdlw.Beta(i + NumFixed)) & StringTable.ReadString(195739) & Label
                Else
                    If (SubMdlw.Beta(i + NumFixed) >= 0.0) Then
                        Problematic = Problematic + " + "
                    End If
                    Problematic = Problematic + " " + Trim(SubMdlw.Beta(i + NumFixed)) + StringTable.ReadString(195739) + Label
                End If
            End If
        Next

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(769727), 0, ReportBuffer)
        AutoReportModule.WriteCell("Fixed Estimates", 0, ReportBuffer, 3, False, True, "", " ", 0)
        ' Both equations are wrapped in the same prefix and suffix strings before they are
        ' appended.
        Fixed = StringTable.ReadString(990539) + Fixed + StringTable.ReadString(560032)
        AutoReportModule.AppendValues(Fixed, 0, ReportBuffer, "")
        AutoReportModule.WriteCell("Problematic Estimates", 0, ReportBuffer, 3, True, True, "", " ", 0)
        Problematic = StringTable.ReadString(990539) + Problematic + StringTable.ReadString(560032)
        AutoReportModule.AppendValues(Problematic, 0, ReportBuffer, "")

        AutoReportModule.AddFooterText("Actual Beta", 0, ReportBuffer, 0)
        AutoReportModule.AddFooterText("Predicted Beta", 0, ReportBuffer, 0)
        Fixed = ""

        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    Private Sub WriteTestStatistics(ByRef Regw As ZIPRegSumType, ByRef SubMdlw As ZIPSubModelType)

        Dim SDBeta As Double

        ' Resetting PrintedRowCount makes the header rows print only on the first pass of the
        ' loop.
        PrintedRowCount = 0
        ' K records whether the "Problematic Estimates" subheader has been written; it is emitted
        ' once, before the first index past Mdl(0).NumXs.
        Dim K As Integer = 0

        For i As Integer = 1 To SubMdlw.NumActiveXs

            Dim T As Double
            Dim PVal As Double

            If PrintedRowCount = 0 Then
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(609123), 0, ReportBuffer)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1114754), 0, ReportBuffer)
                ' The confidence-level text Regw.CcStr is embedded in this header row.
                AutoReportModule.Invoke("", 0, StringTable.ReadString(980165), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(1114803), 0, "", 0, StringTable.ReadString(991094) & Regw.CcStr & StringTable.ReadString(991125), 0, ReportBuffer)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, "", 0, StringTable.ReadString(1114844), 0, StringTable.ReadString(1114863), 0, ReportBuffer)
                AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(1114908), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, ReportBuffer)
                ' The subheader spans the fixed rows plus two.
                AutoReportModule.WriteCell("Fixed Estimates", 0, ReportBuffer, Regw.Mdl(0).NumXs + 2, False, True, "", " ", 0)
            End If
            PrintedRowCount = PrintedRowCount + 1

            ReDim RowBuffer(7)
            If i <= Regw.Mdl(0).NumXs Then
                RowBuffer(1) = Regw.Mdl(0).df(i).Label
            Else
                If K = 0 Then
                    ' The span covers the remaining rows plus three. For example, with NumActiveXs
                    ' = 5 and three fixed predictors, i = 4 gives a span of 4.
                    AutoReportModule.WriteCell("Problematic Estimates", 0, ReportBuffer, SubMdlw.NumActiveXs - i + 3, True, True, "", " ", 0)
                    K = 1
                End If
                RowBuffer(1) = Regw.Mdl(1).df(i - Regw.Mdl(0).NumXs).Label
            End If

            RowBuffer(2) = ListSamples.FormatNumberValue(SubMdlw.Beta(i), FormatStrings(1))

            ' The standard error is the square root of the diagonal of the inverse Hessian. A
            ' negative diagonal is replaced with the -1.7E+308 marker.
            SDBeta = SubMdlw.HessInv(i, i)
            If SDBeta >= 0.0 Then
                SDBeta = Math.Sqrt(SDBeta)
            Else
                SDBeta = -1.7E+308
            End If
            RowBuffer(3) = ListSamples.FormatNumberValue(SDBeta, FormatStrings(4))
            ' A zero or marked standard error skips the division, and T, the p-value and both
            ' bounds get the same marker.
            If SDBeta > 0 Then
                T = SubMdlw.Beta(i) / SDBeta
                Dim T1 As Double = T * T
                ' The two-sided p-value is one minus the chi-square(1) CDF of T squared. For
                ' example, T = 1.96 gives T² ≈ 3.84 and p ≈ 0.05.
                PVal = 1.0 - DistributionFunctions.ChiSquareCdf(T1, 1.0)
                ' The interval is Beta ± ZAlpha·SD. For example, Beta 2, SD 0.5 and ZAlpha 1.96
                ' give 1.02 to 2.98.
                RowBuffer(6) = ListSamples.FormatNumberValue(SubMdlw.Beta(i) - Regw.ZAlpha * SDBeta, FormatStrings(1))
                RowBuffer(7) = ListSamples.FormatNumberValue(SubMdlw.Beta(i) + Regw.ZAlpha * SDBeta, FormatStrings(1))
            Else
                T = -1.7E+308
                PVal = -1.7E+308
                RowBuffer(6) = -1.7E+308
                RowBuffer(7) = -1.7E+308
            End If
            RowBuffer(4) = ListSamples.FormatNumberValue(T, FormatStrings(3))
            RowBuffer(5) = ListSamples.FormatNumberValue(PVal, FormatStrings(5))

            ' A label longer than SkipChars gets its own two-column cell and the values follow
            ' with an empty first cell; shorter labels are passed inline with the values.
            If Len(RowBuffer(1)) > Regw.SkipChars Then

                AutoReportModule.WriteCell(RowBuffer(1), 0, ReportBuffer, 2, False, False, "", " ", 0)
                AutoReportModule.AppendValues("", 0, RowBuffer(2), TableFlags, RowBuffer(3), TableFlags, RowBuffer(4), TableFlags, RowBuffer(5), TableFlags, RowBuffer(6), TableFlags, RowBuffer(7), TableFlags, ReportBuffer, "", 0)

            Else

                AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), TableFlags, RowBuffer(3), TableFlags, RowBuffer(4), TableFlags, RowBuffer(5), TableFlags, RowBuffer(6), TableFlags, RowBuffer(7), TableFlags, ReportBuffer, "", 0)

            End If

        Next

        ' This table is centred, while the equation block is left-aligned.
        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

#End Region

End Class
End Namespace
