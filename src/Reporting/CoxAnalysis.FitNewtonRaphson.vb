' Fits Cox-type regression coefficients by Newton–Raphson iteration, where each row is weighted by
' the exponential of its linear predictor, and writes a summary table of the fit's settings and
' results. FitNewtonRaphson sets the starting coefficients from a start-value choice and then
' repeats the same cycle. Each cycle forms every row's linear predictor and its exponential, has
' CoxComputation produce the likelihood and its derivatives, inverts the second-derivative matrix
' and steps the coefficients. It stops when a relative-change test passes or the iteration cap is
' reached. WriteSummaryReport reads the class-level Dataset and CurrentModel fields, including
' iteration count and convergence ratio like those the fit sets, and lays them out as label/value
' pairs.
Option Strict Off
Option Explicit On

Imports System.Math

Namespace Reporting

    Partial Friend NotInheritable Class CoxAnalysis

        ''' <summary>
        ''' Results are left in CoxReg: B holds the coefficients, Var the inverted matrix at the
        ''' final coefficients, plus LogLike0, Iterations and Convergence. Every row of CoxRegData
        ''' has Xb and ExpXB rewritten on each pass.
        ''' </summary>
        Private Sub FitNewtonRaphson(ByRef gData As CoxModels.AnalysisData, ByRef CoxReg As CoxModels.CoxModelType,
                    ByRef CoxRegData() As CoxModels.CoxRegDataType, ByRef fc As ZENDEZO.PanelFrm)

            ' ReDim zeroes B, so a Buffer value outside 0 to 5 starts the fit from all zeros. B is
            ' sized by NumXs, but only the first NumActiveXs entries are set and fitted.
            ReDim CoxReg.B(gData.ModelKind.NumXs)
            CoxReg.Iterations = 1

            Dim TChange, D As Double
            Dim i, K, j, M As Integer
            Dim MinVar, LVar As Double

            Dim NN, NC As Integer
            Dim sTokens() As String

            Dim B() As Double
            Dim LoopFlag As Integer = 0

            ' Buffer selects the start values; cases 1 to 4 give every active coefficient the same
            ' constant.
            Select Case gData.Buffer
                Case 0 'zero
                    For K = 1 To CoxReg.NumActiveXs
                        CoxReg.B(K) = 0.0#
                    Next
                Case 1
                    For K = 1 To CoxReg.NumActiveXs
                        CoxReg.B(K) = 0.3
                    Next
                Case 2
                    For K = 1 To CoxReg.NumActiveXs
                        CoxReg.B(K) = 1.0#
                    Next
                Case 3
                    For K = 1 To CoxReg.NumActiveXs
                        CoxReg.B(K) = -0.3
                    Next
                Case 4
                    For K = 1 To CoxReg.NumActiveXs
                        CoxReg.B(K) = -1.0#
                    Next
                Case 5
                    ' Custom start values come from the Notes text. A non-numeric or missing token
                    ' reuses the last numeric value seen, which starts at 0. For example, tokens
                    ' "0.5 x" with three active variables give B = 0.5, 0.5, 0.5.
                    NC = SeriesModule.NormalizeAndSplit(gData.Notes, sTokens)
                    MinVar = 0
                    For K = 1 To CoxReg.NumActiveXs
                        If K <= NC Then
                            If IsNumeric(sTokens(K)) = True Then
                                MinVar = CDbl(sTokens(K))
                                CoxReg.B(K) = MinVar
                            Else
                                CoxReg.B(K) = MinVar
                            End If
                        Else
                            CoxReg.B(K) = MinVar
                        End If
                    Next
            End Select

            Do
                ' The per-iteration progress line is written to the notes box only when
                ' TieBreakMethod is 0.
                If gData.TieBreakMethod = 0 Then
                    With fc
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(978653) & gData.ModelKind.OutModel & StringTable.ReadString(978692) & CoxReg.Iterations)
                    End With
                End If

                For j = 1 To gData.EventColumn
                    ' Cancellation is polled once per 100 rows, not on every row.
                    If j Mod 100 = 0 Then ChartHelpers.PollForCancel()

                    CoxRegData(j).Xb = 0.0#
                    ' Xb is the linear predictor; XDNum maps the K-th active coefficient to its
                    ' column in XDiff.
                    For K = 1 To CoxReg.NumActiveXs
                        CoxRegData(j).Xb = CoxRegData(j).Xb + CoxReg.B(K) * CoxRegData(j).XDiff(CoxReg.XDNum(K))
                    Next
                    ' The exponent is capped at 690 so ExpXB stays finite, because Exp overflows a
                    ' Double just above 709; an Xb of 800 therefore uses Exp(690).
                    If CoxRegData(j).Xb < 690.0# Then
                        CoxRegData(j).ExpXB = Exp(CoxRegData(j).Xb)
                    Else
                        CoxRegData(j).ExpXB = Exp(690.0#)
                    End If
                Next

                ' LogLike, FP and FPP are read after this call, so every row's ExpXB must already
                ' reflect the current B.
                CoxComputation.ComputeLikelihoodDerivatives(gData, CoxRegData, CoxReg, fc)

                ' With Timeout set and no active variables there is nothing to step, so only this
                ' likelihood pass runs.
                If gData.Timeout <> 0 And CoxReg.NumActiveXs = 0 Then
                    Exit Sub
                End If
                ' LogLike0 keeps the log-likelihood at the starting coefficients and is recorded
                ' once, before any step is taken.
                If CoxReg.Iterations = 1 AndAlso LoopFlag = 0 Then CoxReg.LogLike0 = CoxReg.LogLike


                'step 11 form Inv var
                ReDim CoxReg.Var(CoxReg.NumActiveXs, CoxReg.NumActiveXs)
                ' Var is rebuilt from FPP on every pass, so after the final pass it holds the
                ' inverse at the final coefficients.
                For i = 1 To CoxReg.NumActiveXs
                    For j = 1 To CoxReg.NumActiveXs
                        CoxReg.Var(i, j) = CoxReg.FPP(i, j)
                    Next
                Next

                Call MatrixPrintHelpers.InvertWithDeterminant(CoxReg.Var, CoxReg.NumActiveXs, D, GlobalSettings.ChartScale)


                'step 12 Check convergence

                If LoopFlag = 0 Then
                    ' ReDim zeroes the step vector on each pass, which the accumulation below
                    ' depends on.
                    ReDim B(CoxReg.NumActiveXs)
                    NN = 0

                    For i = 1 To CoxReg.NumActiveXs
                        For j = 1 To CoxReg.NumActiveXs
                            ' Newton step: step(i) is the sum over j of Var(i,j) * FP(j).
                            B(i) = B(i) + CoxReg.Var(i, j) * CoxReg.FP(j)
                        Next
                    Next
                    ' M starts at 1, meaning converged, and is re-tested only while it stays 1.
                    ' The first coefficient that fails therefore settles the outcome, and
                    ' Convergence keeps that coefficient's ratio. Coefficients whose size does not
                    ' exceed ChartScale are skipped.
                    M = 1
                    For i = 1 To CoxReg.NumActiveXs
                        CoxReg.B(i) = CoxReg.B(i) + B(i)
                        LVar = CoxReg.B(i)

                        If Abs(LVar) > GlobalSettings.ChartScale AndAlso M = 1 Then

                            'the decision as to whether a variable's coefficient has
                            'converged is made on the basis of the ratio of its
                            'change to its magnitude.
                            If Abs(LVar) > 0.0# Then
                                CoxReg.Convergence = Abs(B(i)) / Abs(LVar)
                            Else
                                CoxReg.Convergence = 0.0#
                            End If
                            'if the change is small relative to the coefficient then assume
                            'convergence i.e. m=1
                            TChange = Abs(LVar) * gData.Confidence
                            ' Example: B = 2.0 after the step, with a step of 0.001 and Confidence
                            ' 0.0001, gives TChange 0.0002. The step is larger, so M = 0 and
                            ' Convergence = 0.0005.
                            If Abs(B(i)) < TChange Then
                                M = 1
                            Else
                                M = 0
                            End If
                        End If
                    Next



                    'step 23 check iteration limit
                    If M = 1 Then
                        ' LoopFlag 1 forces one more pass that recomputes Xb, the derivatives and
                        ' Var at the final B without stepping. That pass sets LoopFlag to 2 and
                        ' ends the loop.
                        LoopFlag = 1
                    Else
                        CoxReg.Iterations = CoxReg.Iterations + 1
                        ' With Step 20, stepping stops once Iterations reaches 20, followed by the
                        ' same final non-stepping pass.
                        If CoxReg.Iterations >= gData.Step Then LoopFlag = 1
                    End If
                Else
                    LoopFlag = 2
                End If
            Loop While LoopFlag <= 1
        End Sub


        ''' <summary>
        ''' Builds the summary block: a title, the section list, then rows in which each
        ''' AppendValues call writes two labelled values into ReportHeader.
        ''' </summary>
        Private Sub WriteSummaryReport()

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, ReportHeader)
            Dim BaseString As String
            Dim TChange As Double
            Dim OutString As String
            Dim nr As Integer, nc As Integer
            nr = 16 : nc = 16
            Call AutoReportModule.WriteSectionList(nr, nc, PageWidth, SectionList)

            'Calculate BaseString
            If Dataset.ColumnCount > 0 Then
                BaseString = Dataset.Footer
            Else
                BaseString = StringTable.ReadString(167297)
            End If
            ' The Timeout setting chooses the status text shown beside the parameter count; values
            ' other than 1 and 2 share the default text.
            Select Case Dataset.Timeout
                Case 1
                    OutString = StringTable.ReadString(244672)
                Case 2
                    OutString = StringTable.ReadString(978717)
                Case Else
                    OutString = StringTable.ReadString(167297)
            End Select

            AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(822346), 0, StringTable.ReadString(294819), 0, ReportHeader)

            AutoReportModule.AppendValues(StringTable.ReadString(953013), 0, Dataset.EventColumn + Dataset.ColumnWidth + Dataset.Indent, 0, StringTable.ReadString(978752), 0, ModelLabel, 0, ReportHeader, "", 0)


            AutoReportModule.AppendValues(StringTable.ReadString(923356), 0, Dataset.ColumnWidth, 0, StringTable.ReadString(978793), 0, LevelsOfVar, 0, ReportHeader, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(978838), 0, Dataset.Indent, 0, StringTable.ReadString(978871), 0, Dataset.OutputFile, 0, ReportHeader, "", 0)

            AutoReportModule.AppendValues(StringTable.ReadString(923314), 0, Dataset.EventColumn, 0, StringTable.ReadString(978900), 0, ProcDataHelpers.FormatValue(Dataset.InputFile, Dataset.MinSampleSize) & StringTable.ReadString(49839) & Dataset.Beta & StringTable.ReadString(37224), 0, ReportHeader, "", 0)

            AutoReportModule.AppendValues(StringTable.ReadString(978941), 0, Dataset.Delta, 0, StringTable.ReadString(978978), 0, ProcDataHelpers.FormatValue(Dataset.DelimiterText, Dataset.MinSampleSize) & StringTable.ReadString(49839) & Dataset.Alpha2 & StringTable.ReadString(37224), 0, ReportHeader, "", 0)

            AutoReportModule.AppendValues(StringTable.ReadString(979025), 0, Dataset.MaxRetries + Dataset.Version - 1, 0, StringTable.ReadString(950651), 0, BaseString, 0, ReportHeader, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(979088), 0, CurrentModel.NumActiveXs - (LevelsOfVar - 1), 0, StringTable.ReadString(979135), 0, OutString, 0, ReportHeader, "", 0)


            AutoReportModule.AppendValues(StringTable.ReadString(979162), 0, CurrentModel.Iterations, 0, StringTable.ReadString(979193), 0, Dataset.Confidence, DecimalPlaces, ReportHeader, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(979236), 0, Dataset.Step, 0, StringTable.ReadString(979289), 0, CurrentModel.Convergence, DecimalPlaces, ReportHeader, "", 0)
            ' Step <= Iterations matches the fit's stop rule, Iterations >= Step, so one text is
            ' used when the iteration cap was reached and the other otherwise.
            If Dataset.Step <= CurrentModel.Iterations Then
                ModelCompletionText = StringTable.ReadString(979330)
            Else
                ModelCompletionText = StringTable.ReadString(979401)
            End If
            AutoReportModule.AppendValues(StringTable.ReadString(938607), 0, ListSamples.FormatNumberValue(Dataset.LowerBound, FormatStrings(6)), 0, StringTable.ReadString(923592), 0, StringTable.ReadString(979436) & ModelCompletionText, DecimalPlaces, ReportHeader, "", 0)

            ' -1.7E+308 marks an unset LowerBound and is printed unchanged rather than doubled.
            ' Otherwise the value is minus twice LowerBound, so -120.5 prints as 241.
            TChange = -1.7E+308
            If Dataset.LowerBound <> -1.7E+308 Then
                TChange = -2.0# * Dataset.LowerBound
            End If
            ' Echoes the start value that FitNewtonRaphson assigns for each Buffer setting; case 5
            ' shows the Notes text instead of a number.
            Select Case Dataset.Buffer
                Case 0
                    AutoReportModule.AppendValues(StringTable.ReadString(979461), 0, ListSamples.FormatNumberValue(TChange, FormatStrings(2)), 0, StringTable.ReadString(979478), 0, 0, 0, ReportHeader, "", 0)
                Case 1
                    AutoReportModule.AppendValues(StringTable.ReadString(979461), 0, ListSamples.FormatNumberValue(TChange, FormatStrings(2)), 0, StringTable.ReadString(979478), 0, 0.3, 0, ReportHeader, "", 0)
                Case 2
                    AutoReportModule.AppendValues(StringTable.ReadString(979461), 0, ListSamples.FormatNumberValue(TChange, FormatStrings(2)), 0, StringTable.ReadString(979478), 0, 1, 0, ReportHeader, "", 0)
                Case 3
                    AutoReportModule.AppendValues(StringTable.ReadString(979461), 0, ListSamples.FormatNumberValue(TChange, FormatStrings(2)), 0, StringTable.ReadString(979478), 0, -0.3, 0, ReportHeader, "", 0)
                Case 4
                    AutoReportModule.AppendValues(StringTable.ReadString(979461), 0, ListSamples.FormatNumberValue(TChange, FormatStrings(2)), 0, StringTable.ReadString(979478), 0, -1, 0, ReportHeader, "", 0)
                Case 5
                    AutoReportModule.AppendValues(StringTable.ReadString(979461), 0, ListSamples.FormatNumberValue(TChange, FormatStrings(2)), 0, StringTable.ReadString(979503), 0, StringTable.ReadString(979436) & Dataset.Notes, 0, ReportHeader, "", 0)
            End Select

            ' Spacing and keep-together layout run last, after every row has been appended to
            ' ReportHeader.
            AutoReportModule.ScaleColumnSpacing(2, 2.0F, ReportHeader)

            Call AutoReportModule.ApplyKeepTogetherLayout(ReportHeader, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub
    End Class
End Namespace
