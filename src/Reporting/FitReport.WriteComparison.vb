' Writes two report sections for regression fits and computes a derived dose value from a fitted
' model. WriteComparison ranks paired fits (AFit and BFit at the same index) by R2 and emits one
' table row per fit. WriteIterations writes the iteration history of a single fit when that fit
' asks for it. Both share the class fields _headerWritten and _rowValues, reset the flag before
' their loop so the header is written once on the first row, and finish with
' ApplyKeepTogetherLayout. ComputeStatistics evaluates the fit's rational model and its companion
' scale model at one dose.
Option Strict Off
Option Explicit On
Imports System.Math

Namespace Reporting
    Partial Friend NotInheritable Class FitReport

        ''' <summary>
        ''' Builds the ranked comparison table. Each row holds the rank, AFit's cleaned model text
        ''' and R2, that R2's gain over fit Nd, BFit's cleaned model and R2, and AFit's SWilkProb;
        ''' AFit and BFit are read from index 1 to MaxFits.
        ''' </summary>
        Private Sub WriteComparison(ByVal MaxFits As Integer, ByVal Nd As Integer, ByRef AFit() As RegressionModule.CFitType, ByRef BFit() As RegressionModule.CFitType)

            Dim IPWRK() As Integer
            Dim PWRK() As Double
            Dim Fit, K As Integer
            Dim HModel As String
            Dim I As Integer
            Dim ResModel, Title, XLabel, OutLabel, DoseFormat As String
            Dim HdrFont As Integer

            ' With no fits nothing is written, not even the section list.
            If MaxFits = 0 Then Exit Sub

            HdrFont = 144
            AutoReportModule.WriteSectionList(HdrFont, 15, AFit(1).SectionCount, AFit(1).SectionList)

            ' Reset so the header block inside the loop fires on the first row only.
            _headerWritten = 0

            ' Index 0 is unused; slots 1 to MaxFits hold the sort key and the resulting order.
            ReDim PWRK(MaxFits), IPWRK(MaxFits)

            For Fit = 1 To MaxFits
                ' The key is 1 - R2, so an ascending order puts the best fit first: R2 values 0.95
                ' and 0.80 give keys 0.05 and 0.20.
                PWRK(Fit) = 1 - AFit(Fit).R2
            Next Fit

            ' The loop below reads IPWRK(K) as the fit index shown at rank K.
            ArraySorter.ArgSortDoubles(MaxFits, PWRK, IPWRK)

            For K = 1 To MaxFits
                If _headerWritten = 0 Then
                    _headerWritten = 1
                    Title = StringTable.ReadString(1106724)
                    OutLabel = AFit(1).FPT.LabY
                    AutoReportModule.SetReportTitleOnly(Title, 0, _document)
                    XLabel = AFit(1).FPT.LabX
                    DoseFormat = StringTable.ReadString(1106612) & _modelName

                    ' Three header lines built from string table entries are written to _document
                    ' before any data row.
                    AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(941689), 0, StringTable.ReadString(941689), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(1106811), 0, _document)
                    AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(941689), 0, StringTable.ReadString(1106840), 0, StringTable.ReadString(1106861), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(1106878), 0, StringTable.ReadString(623702), 0, _document)
                    AutoReportModule.Invoke(StringTable.ReadString(831508), 0, StringTable.ReadString(1106840), 0, StringTable.ReadString(1106895), 0, StringTable.ReadString(1106916), 0, StringTable.ReadString(1106878), 0, StringTable.ReadString(1106933), 0, StringTable.ReadString(1106950), 0, _document)

                End If

                ' A fresh buffer for each row, so no value from the previous fit carries over;
                ' only slots 1 to 7 are filled.
                ReDim _rowValues(9)

                I = IPWRK(K)

                ' The model text is shortened by deleting two substrings and replacing a third;
                ' ResModel below gets the same replacement but different deletions.
                HModel = AFit(I).FPT.Mdl0
                HModel = Replace(HModel, StringTable.ReadString(1106979), "")
                HModel = Replace(HModel, StringTable.ReadString(1106992), "")
                HModel = Replace(HModel, StringTable.ReadString(393449), StringTable.ReadString(293499))

                _rowValues(1) = K.ToString()
                _rowValues(2) = HModel
                _rowValues(3) = ListSamples.FormatNumberValue(AFit(I).R2, AFit(I).FmtR2)
                ' Difference from the R2 of fit Nd, so that fit's own row shows zero; Nd must be a
                ' valid index into AFit.
                _rowValues(4) = ListSamples.FormatNumberValue(AFit(I).R2 - AFit(Nd).R2, AFit(I).FmtR2)

                ResModel = BFit(I).FPT.Mdl0
                ResModel = Replace(ResModel, StringTable.ReadString(1106999), "")
                ResModel = Replace(ResModel, StringTable.ReadString(1107012), "")
                ResModel = Replace(ResModel, StringTable.ReadString(393449), StringTable.ReadString(293499))

                _rowValues(5) = ResModel
                ' BFit's R2 is formatted with AFit's R2 format, not with one of BFit's.
                _rowValues(6) = ListSamples.FormatNumberValue(BFit(I).R2, AFit(I).FmtR2)
                _rowValues(7) = ListSamples.FormatNumberValue(AFit(I).SWilkProb, AFit(I).FmtPr)

                ' Only the first ranked row passes an extra string table entry to AppendValues;
                ' later rows pass an empty string.
                If K = 1 Then
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _document, StringTable.ReadString(530886), 0)
                Else
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _document, "", 0)
                End If

            Next K

            ' Columns 2 and 5, the two model-text columns, get the left justification.
            Dim ColJust() As Integer = {2, 5}

            AutoReportModule.SetColumnJustifications(ColJust, MatrixPrintHelpers.Defaults.Left, _document)
            ' Lays out the finished table as a centred block; WriteIterations uses the same
            ' settings with left alignment.
            AutoReportModule.ApplyKeepTogetherLayout(_document, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Writes one fit's iteration history as a table, with labelled text lines placed between
        ''' rows.
        ''' </summary>
        Private Sub WriteIterations(ByRef AFit As RegressionModule.CFitType)

            Dim FitName As String
            Dim I, J, N As Integer
            Dim WT() As Double

            ' The whole section, title included, is skipped unless ShowIters is exactly 1.
            If AFit.ShowIters = 1 Then
                ChartHelpers.PollForCancel()
                FitName = ""
                ' Ids other than 0 and 1 leave the title empty.
                Select Case AFit.Id
                    Case 0 : FitName = StringTable.ReadString(1107019)
                    Case 1 : FitName = StringTable.ReadString(1107106)
                End Select

                AutoReportModule.SetReportTitleOnly(FitName, 0, _document)

                ' Header names for up to four parameters; slots past NumParms stay Nothing, and
                ' parameters beyond the fourth get no column.
                Dim WT1(4) As String
                For I = 1 To 4
                    If I <= AFit.FPT.NumParms Then WT1(I) = AFit.BetaName(I)
                Next I

                AutoReportModule.WriteSectionList(144, 13, AFit.SectionCount, AFit.SectionList)

                _headerWritten = 0

                For J = 1 To AFit.NumIterLines
                    With AFit.Iter(J)

                        ' Rows with Iteration2 = 0 are numeric rows; other rows are written as
                        ' text only when Label is longer than one character, so empty or
                        ' one-character labels are dropped.
                        If .Iteration2 = 0 Then
                            If _headerWritten = 0 Then
                                AutoReportModule.Invoke(StringTable.ReadString(834550), 0, StringTable.ReadString(838371), 0, "", 0, _document)
                                AutoReportModule.Invoke(StringTable.ReadString(132686), 0, StringTable.ReadString(838411), 0, StringTable.ReadString(838411), 0, WT1(1), 0, WT1(2), 0, WT1(3), 0, WT1(4), 0, _document)
                                _headerWritten = 1
                            End If

                            ' Prefilled with -1.7E+308, the value ComputeStatistics also leaves on
                            ' failure, so parameter columns without a value get that number; index
                            ' 0 is unused.
                            WT = New Double() {-1.7E+308, -1.7E+308, -1.7E+308, -1.7E+308, -1.7E+308}

                            ' Copies .Values into WT from index 1, for as many entries as
                            ' CountCombinations(NumParms, 4) returns.
                            For N = 1 To SpecialFunctions.CountCombinations(AFit.FPT.NumParms, 4)
                                WT(N) = .Values(N)
                            Next N

                            ReDim _rowValues(7)
                            ' Columns are the step, Lambda3, Error, then up to four parameter
                            ' values, each with its own format from AFit.
                            _rowValues(1) = .Step.ToString()
                            _rowValues(2) = ListSamples.FormatNumberValue(.Lambda3, AFit.FmtSS)
                            _rowValues(3) = ListSamples.FormatNumberValue(.Error, AFit.FmtLm)
                            _rowValues(4) = ListSamples.FormatNumberValue(WT(1), AFit.FmtB)
                            _rowValues(5) = ListSamples.FormatNumberValue(WT(2), AFit.FmtB)
                            _rowValues(6) = ListSamples.FormatNumberValue(WT(3), AFit.FmtB)
                            _rowValues(7) = ListSamples.FormatNumberValue(WT(4), AFit.FmtB)

                            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _document, "", 0)
                        ElseIf Len(.Label) > 1 Then
                            AutoReportModule.AddBottomInfo1Parts(.Label, 0, _document, 0)
                        End If

                    End With
                Next J

                ' Same closing layout as the comparison table, but left-aligned.
                AutoReportModule.ApplyKeepTogetherLayout(_document, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

        End Sub

        ''' <summary>
        ''' Evaluates the fitted model FPT and the scale model FPTs at Dose, returning them in Ratio
        ''' and ScaleVal, and derives EDval from both for the given Percent.
        ''' </summary>
        Private Sub ComputeStatistics(ByVal Dose As Double, ByVal Percent As Double, ByRef AFit As RegressionModule.CFitType, ByRef EDval As Double, ByRef Ratio As Double, ByRef ScaleVal As Double)
            Dim Bad As Integer
            Dim Den As Double
            Dim Num As Double
            Dim T, U As Integer
            Dim Term As Double
            Dim SBad As Integer
            Dim SDen, SNum As Double
            Dim ST, SU As Integer
            Dim STerm, Z As Double

            ' All three outputs start at -1.7E+308 and keep it on failure, which means a transform
            ' returning that value or a zero denominator. Ratio can be set while ScaleVal and
            ' EDval stay unset if only the scale model fails.
            Ratio = -1.7E+308
            EDval = -1.7E+308
            ScaleVal = -1.7E+308

            ' The numerator starts at Beta(1) and the denominator at 1; each further parameter T
            ' adds Term times Beta(T) to one of them.
            Num = AFit.FPT.Beta(1)
            Den = 1
            Bad = 0
            For T = 2 To AFit.FPT.NumParms
                ' Model1 maps parameter T to transform index U. Transforms with U up to
                ' InnNumerLimit go to the numerator and the rest to the denominator. Example: Beta
                ' = (2, 3, 0.5) with terms 4 and 2, the first in the numerator, gives Num = 14,
                ' Den = 2, Ratio = 7.
                U = AFit.FPT.Model1(T - 1)
                Term = CurveModels.TransformValue(AFit.FPT.Inn(U), Dose, AFit.FPT.Add(U), AFit.FPT.Mult(U))
                ' A failed term marks the whole evaluation bad, but the loop still runs to the
                ' end.
                If Term = -1.7E+308 Then
                    Bad = 1
                ElseIf U <= AFit.FPT.InnNumerLimit Then
                    Num += Term * AFit.FPT.Beta(T)
                Else
                    Den += Term * AFit.FPT.Beta(T)
                End If
            Next T

            If Bad = 0 Then
                ' Only an exactly zero denominator is rejected; tiny nonzero values still divide.
                If Abs(Den) > 0 Then
                    Ratio = Num / Den
                    ScaleVal = -1.7E+308
                    ' The same evaluation is repeated with FPTs at the same dose to get the scale.
                    SNum = AFit.FPTs.Beta(1)
                    SDen = 1
                    SBad = 0
                    For ST = 2 To AFit.FPTs.NumParms
                        SU = AFit.FPTs.Model1(ST - 1)
                        STerm = CurveModels.TransformValue(AFit.FPTs.Inn(SU), Dose, AFit.FPTs.Add(SU), AFit.FPTs.Mult(SU))
                        If STerm = -1.7E+308 Then
                            SBad = 1
                        ElseIf SU <= AFit.FPTs.InnNumerLimit Then
                            SNum += STerm * AFit.FPTs.Beta(ST)
                        Else
                            SDen += STerm * AFit.FPTs.Beta(ST)
                        End If
                    Next ST
                    If SBad = 0 Then
                        If Abs(SDen) > 0 Then
                            ScaleVal = SNum / SDen
                            ' Percent is on a 0 to 100 scale. 50 gives 0.5, whose standard normal
                            ' quantile is 0, so EDval is just the back-transformed Ratio.
                            Dim T1 As Double = Percent / 100
                            Z = DistributionFunctions.NormalQuantile(T1)
                            ' Shifts the model value by Z scale units, then applies the fit's Y
                            ' back-transform. Example: Percent 97.5 gives Z of about 1.96, so
                            ' Ratio 7 and ScaleVal 0.5 give about 7.98 before back-transforming.
                            EDval = FitRoutines.BackTransformY(AFit.FPT.YTransNo, Ratio + Z * ScaleVal)
                        End If
                    End If
                End If
            End If

        End Sub

    End Class
End Namespace
