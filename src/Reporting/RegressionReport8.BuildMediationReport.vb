' Builds the mediation section of a regression report as a three-row coefficient table for the
' total, direct and indirect effects, with an optional bootstrap row for the indirect effect. The
' title is written to the notes box and the report title. On the first pass through the loop the
' model description and a three-line column header are written. Each pass then fills TempList with
' formatted cells and hands them to AppendValues. The total and direct rows use a t multiplier for
' their intervals. The indirect row computes the product of coefficients, its standard error, a
' normal z, a two-sided p and a normal interval. The value -1.7E+308 marks a missing number
' throughout.
Imports System.Math

Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport8

        Private Sub BuildMediationReport(ByRef Direct As PlotStructures.MRType, ByRef Total As PlotStructures.MRType, ByRef Mediator As PlotStructures.MRType, ByRef DirectSe As PlotStructures.MRType, ByRef TotalSe As PlotStructures.MRType, ByRef MediatorSe As PlotStructures.MRType, ByRef Pobj() As Reporting2.PanelObjType, ByRef Sruler() As Reporting2.RulerType, ByRef SPerP As Integer, ByRef Slist() As Reporting2.SectionListType, ByRef Sys As ZENDEZO.PanelFrm, ByRef PC As Reporting2.HeType)
            '************************************************************************************************************
            '*  Print the Coefficients for Case(es)                                                                     *
            '************************************************************************************************************
            Dim N As Integer, Za As Integer, CaseNo As Integer, Cc As Integer, ValStr As String, TMAdd As String
            Dim Col1() As String, Col2() As String, Col3() As String, Col4() As String
            Dim Col5() As String, Col6() As String, Col7() As String
            ' bR and bC are the two coefficients whose product is the indirect effect, DR and DC
            ' their standard errors, RR the product, R2 its standard error, TV the z value, TP its
            ' p value and TT the normal critical value.
            Dim bR As Double, RR As Double, bC As Double, TP As Double, DR As Double, R2 As Double, DC As Double, TV As Double, TT As Double
            Dim TempList() As Object
            Dim TempList2() As Object

            ' The same string serves as the note line and, later, as the table title.
            ValStr = StringTable.ReadString(1213190)

            StyleMapper.AppendLine(Sys.RichTextBox_Notes, ValStr)

            ' N stays zero only until the first row is written, so the title, model description
            ' and header are emitted exactly once.
            N = 0
            Direct.df = Direct.DFe
            ' The section is recorded in Slist before any table content is written.
            AutoReportModule.WriteSectionList(145, 13, SPerP, Slist)

            TMAdd = ""
            For Za = 1 To 3
                CaseNo = Za
                If N = 0 Then
                    AutoReportModule.SetReportTitleOnly(ValStr, 0, PC)
                    WriteModelDescription(Direct, 1, 1, Sruler(4), PC)
                    Col1 = New String() {StringTable.ReadString(825506), StringTable.ReadString(868279), ""}
                    Col2 = New String() {StringTable.ReadString(924458), StringTable.ReadString(847827), StringTable.ReadString(204492)}
                    Col3 = New String() {StringTable.ReadString(924467), StringTable.ReadString(294830), StringTable.ReadString(130270)}
                    Col4 = New String() {StringTable.ReadString(924478), StringTable.ReadString(924443), StringTable.ReadString(294134)}
                    Col5 = New String() {StringTable.ReadString(825938), StringTable.ReadString(825929), ""}
                    Col6 = New String() {StringTable.ReadString(924667), Direct.ConfLevelStr + StringTable.ReadString(938636), StringTable.ReadString(85551)}
                    Col7 = New String() {StringTable.ReadString(924667), Direct.ConfLevelStr + StringTable.ReadString(938636), StringTable.ReadString(85614)}
                    ' The header lines are written from array index 2 down to 0, so each column's
                    ' last string is emitted first.
                    Cc = 2 : AutoReportModule.Invoke(Col1(Cc), 0, Col2(Cc), 0, Col3(Cc), 0, Col4(Cc), 0, Col5(Cc), 0, Col6(Cc), 0, Col7(Cc), 0, PC)
                    Cc = 1 : AutoReportModule.Invoke(Col1(Cc), 0, Col2(Cc), 0, Col3(Cc), 0, Col4(Cc), 0, Col5(Cc), 0, Col6(Cc), 0, Col7(Cc), 0, PC)
                    Cc = 0 : AutoReportModule.Invoke(Col1(Cc), 0, Col2(Cc), 0, Col3(Cc), 0, Col4(Cc), 0, Col5(Cc), 0, Col6(Cc), 0, Col7(Cc), 0, PC)
                End If
                N = N + 1

                ' Allocated fresh on each pass, so the interval cells (6 and 7) stay Nothing and
                ' print empty when their bound is not computed; index 0 is never used.
                ReDim TempList(8)
                Select Case Za
                    Case 1
                        TempList(1) = StringTable.ReadString(525888)
                        TempList(2) = ListSamples.FormatNumberValue(Total.Mat.Beta(1), Total.Fmt(1))
                        TempList(3) = ListSamples.FormatNumberValue(TotalSe.Mat.SeBeta(1), Total.Fmt(10))
                        TempList(4) = ListSamples.FormatNumberValue(TotalSe.Mat.TvBeta(1), Total.Fmt(12))
                        TempList(5) = ListSamples.FormatNumberValue(TotalSe.Mat.TpBeta(1), Total.Fmt(8))
                        ' The interval Beta ± TTValue·Se is built only for a positive standard
                        ' error, otherwise the bound columns stay empty.
                        If TotalSe.Mat.SeBeta(1) > 0 Then
                            TempList(6) = ListSamples.FormatNumberValue(Total.Mat.Beta(1) - Total.TTValue * TotalSe.Mat.SeBeta(1), Total.Fmt(1))
                            TempList(7) = ListSamples.FormatNumberValue(Total.Mat.Beta(1) + Total.TTValue * TotalSe.Mat.SeBeta(1), Total.Fmt(1))
                        End If
                        AutoReportModule.AppendValues(TempList(1), Direct.Dbl, TempList(2), Direct.Dbl, TempList(3), Direct.Dbl, TempList(4), Direct.Dbl, TempList(5), Direct.Dbl, TempList(6), Direct.Dbl, TempList(7), Direct.Dbl, PC, "", 0)
                    Case 2
                        TempList(1) = StringTable.ReadString(1213261)
                        TempList(2) = ListSamples.FormatNumberValue(Direct.Mat.Beta(1), Direct.Fmt(1))
                        TempList(3) = ListSamples.FormatNumberValue(DirectSe.Mat.SeBeta(1), Direct.Fmt(10))
                        TempList(4) = ListSamples.FormatNumberValue(DirectSe.Mat.TvBeta(1), Direct.Fmt(12))
                        TempList(5) = ListSamples.FormatNumberValue(DirectSe.Mat.TpBeta(1), Direct.Fmt(8))
                        If DirectSe.Mat.SeBeta(1) > 0 Then
                            TempList(6) = ListSamples.FormatNumberValue(Direct.Mat.Beta(1) - Direct.TTValue * DirectSe.Mat.SeBeta(1), Direct.Fmt(1))
                            TempList(7) = ListSamples.FormatNumberValue(Direct.Mat.Beta(1) + Direct.TTValue * DirectSe.Mat.SeBeta(1), Direct.Fmt(1))
                        End If
                        AutoReportModule.AppendValues(TempList(1), Direct.Dbl, TempList(2), Direct.Dbl, TempList(3), Direct.Dbl, TempList(4), Direct.Dbl, TempList(5), Direct.Dbl, TempList(6), Direct.Dbl, TempList(7), Direct.Dbl, PC, "", 0)
                    Case 3
                        ' A separate labelled row is written ahead of the indirect-effect row.
                        AutoReportModule.WriteRow3(StringTable.ReadString(1213290), 0, PC, False, False, "", StringTable.ReadString(50523), 0)
                        TempList(1) = StringTable.ReadString(1213331)
                        ' The indirect effect multiplies the Mediator model's first coefficient by
                        ' the Direct model's second coefficient, with standard errors taken from
                        ' the matching SE structures.
                        bR = Mediator.Mat.Beta(1) : bC = Direct.Mat.Beta(2) : DR = MediatorSe.Mat.SeBeta(1) : DC = DirectSe.Mat.SeBeta(2)
                        ' All results start at the missing marker, so any failed check below
                        ' leaves them printed as missing rather than stale.
                        RR = -1.7E+308 : R2 = -1.7E+308 : TV = -1.7E+308 : TP = -1.7E+308
                        If bR <> -1.7E+308 And bC <> -1.7E+308 Then
                            RR = bR * bC
                            If DR >= 0 And DC >= 0 Then
                                ' Standard error of a product: sqrt((bR·DC)² + (bC·DR)²). Example:
                                ' bR=0.5, bC=0.4, DR=0.1, DC=0.2 gives RR=0.2 and
                                ' R2=sqrt(0.01+0.0016)≈0.1077.
                                R2 = (bR * DC) ^ 2 + (bC * DR) ^ 2
                                ' When Sind is 1, the (DR·DC)² term is added. In the example this
                                ' adds 0.0004, giving sqrt(0.012)≈0.1095.
                                If Direct.Sind = 1 Then R2 = R2 + (DR * DC) ^ 2
                                ' Abs guards Sqrt against a negative sum, so no NaN is produced.
                                R2 = Sqrt(Abs(R2))
                                ' A zero standard error would divide by zero, so z, p and the
                                ' interval are left missing.
                                If R2 > 0 Then
                                    TV = RR / R2
                                    ' Two-sided normal p-value. In the example, z≈1.857 gives
                                    ' p≈2·(1−0.968)≈0.063.
                                    TP = 2 * (1 - DistributionFunctions.NormalCdf(Abs(TV)))
                                    ' The critical value comes from the normal distribution, not
                                    ' from TTValue. With ConfLevel 0.95 the quantile at 0.025 is
                                    ' −1.96, and Abs makes it 1.96, giving 0.2 ± 0.211.
                                    TT = Abs(DistributionFunctions.NormalQuantile((1 - Direct.ConfLevel) / 2))
                                    TempList(6) = ListSamples.FormatNumberValue(RR - TT * R2, Direct.Fmt(1))
                                    TempList(7) = ListSamples.FormatNumberValue(RR + TT * R2, Direct.Fmt(1))
                                End If
                            End If
                        End If
                        ' The estimate is formatted with Total's first format while the other
                        ' cells use Direct's formats.
                        TempList(2) = ListSamples.FormatNumberValue(RR, Total.Fmt(1))
                        TempList(3) = ListSamples.FormatNumberValue(R2, Direct.Fmt(10))
                        TempList(4) = ListSamples.FormatNumberValue(TV, Direct.Fmt(12))
                        TempList(5) = ListSamples.FormatNumberValue(TP, Direct.Fmt(8))
                        AutoReportModule.AppendValues(TempList(1), Direct.Dbl, TempList(2), Direct.Dbl, TempList(3), Direct.Dbl, TempList(4), Direct.Dbl, TempList(5), Direct.Dbl, TempList(6), Direct.Dbl, TempList(7), Direct.Dbl, PC, "", 0)
                        ' The bootstrap row appears only when the bootstrap block is active.
                        If Direct.BT.Active <> 0 Then
                            ReDim TempList2(10)
                            TempList2(1) = StringTable.ReadString(1213364)
                            ' DR and DC from the indirect row are reused here. If either is
                            ' negative, RR keeps the product computed above and R2, TV and TP
                            ' remain missing.
                            If DR >= 0 And DC >= 0 Then
                                ' Estimate and standard error come from the bootstrap results, and
                                ' z and p are then derived exactly as for the analytic row.
                                RR = Direct.BT.MRB.R2.Value
                                R2 = Direct.BT.MRB.R2.S
                                TV = -1.7E+308 : TP = -1.7E+308
                                If R2 > 0 Then
                                    TV = RR / R2
                                    TP = 2 * (1 - DistributionFunctions.NormalCdf(Abs(TV)))
                                    ' The bounds are the stored bootstrap limits at index 1, not
                                    ' estimate ± critical value.
                                    TempList2(6) = ListSamples.FormatNumberValue(Direct.BT.MRB.R2.LCL(1), Direct.Fmt(1))
                                    TempList2(7) = ListSamples.FormatNumberValue(Direct.BT.MRB.R2.UCL(1), Direct.Fmt(1))
                                End If
                            End If
                            TempList2(2) = ListSamples.FormatNumberValue(RR, Total.Fmt(1))
                            TempList2(3) = ListSamples.FormatNumberValue(R2, Direct.Fmt(10))
                            TempList2(4) = ListSamples.FormatNumberValue(TV, Direct.Fmt(12))
                            TempList2(5) = ListSamples.FormatNumberValue(TP, Direct.Fmt(8))
                            AutoReportModule.AppendValues(TempList2(1), Direct.Dbl, TempList2(2), Direct.Dbl, TempList2(3), Direct.Dbl, TempList2(4), Direct.Dbl, TempList2(5), Direct.Dbl, TempList2(6), Direct.Dbl, TempList2(7), Direct.Dbl, PC, "", 0)
                        End If
                End Select
            Next Za
            ' Closes the table by passing PC to the layout call with centered alignment, double
            ' precision and fixed spacing arguments.
            AutoReportModule.ApplyKeepTogetherLayout(PC, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
