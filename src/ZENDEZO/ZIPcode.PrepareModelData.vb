' Builds the per-row inputs and summary totals for a two-part count model. It scans every row up
' to MaxObservations and skips rows the filter rejects or where either model lacks an X value. For
' each kept row it fills one record in FirstGroupRecords for Mdl(0) and one in SecondGroupRecords
' for Mdl(1), and adds weighted sums, ranges and mean totals to the matching model. After the scan
' it rejects empty or zero-weight data and computes the baseline rate and log-likelihoods from
' Mdl(0). It then recodes categorical levels, builds terms and contrast matrices for each model,
' merges the two record arrays and sets up SubModel's list of active columns. Errors go into
' FormError and end the method early, so callers read ZIPRegSum.FormError after it returns.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ZIPcode

    ''' <summary>
    ''' Both arguments are ByRef, so the caller sees every sum, array and error set here. Mdl(0) and
    ''' Mdl(1) need their variable counts, Vars entries and column numbers in place beforehand,
    ''' because every ReDim and lookup below reads them.
    ''' </summary>
    Private Sub PrepareModelData(ByRef ZIPRegSum As ZIPRegSumType, ByRef SubModel As ZIPSubModelType)

        Dim i, MdlNo As Integer
        Dim Row, XP, JX As Integer
        Dim VPos, Pos As Integer
        Dim XValue As Double
        Dim u As Integer

        '******************************************************************
        '               Setup Y-hat Model for Pi[0,1]
        '******************************************************************

        For MdlNo = 0 To 1
            With ZIPRegSum.Mdl(MdlNo)
                ' Mean, MinHold and MaxHold hold one slot per numeric X plus three extra slots.
                ' Slot NumNXVars+1 is the response, +2 the frequency weight and +3 the t value, as
                ' filled in the accumulation blocks below. Index 0 is never used because the loops
                ' start at 1.
                ReDim .Mean(.NumNXVars + 3)
                ReDim .MinHold(.NumNXVars + 3)
                ReDim .MaxHold(.NumNXVars + 3)
                For i = 1 To .NumNXVars + 3
                    ' Seeding the minimum with a huge value and the maximum with its negative lets
                    ' the first accepted value replace both. A slot that never receives data keeps
                    ' these seeds.
                    .MinHold(i) = 1.7E+308
                    .MaxHold(i) = -1.7E+308
                Next i
                ' XObs is indexed by data column number, up to MaxColumnUsed, not by model
                ' position. Xi, Vt and the VarNo, FVarNo, TVarNo and YVarNo fields map model
                ' positions to those columns.
                ReDim .XObs(.MaxColumnUsed)

                ReDim .Xi(.NumVars)
                For i = 1 To .NumVars
                    ' Xi(i) caches the column of the i-th model variable, so later loops can read
                    ' XObs(Xi(JX)) directly.
                    .Xi(i) = .Vars(i).Var.VarNo
                Next i

                ' There is one category holder per categorical X, and AddUniqueObject grows it row
                ' by row during the scan.
                ReDim .Cat(.NumCXVars)

                ' These counters are reset on each call. NumRows.Total counts stored records, N
                ' counts records that pass the weight and response checks, and SumWeights adds up
                ' their weights.
                .NumRows.Total = 0
                .N = 0
                .SumWeights = 0.0#

            End With
        Next MdlNo

        ' Read in the formula values

        ReDim FirstGroupRecords(MaxObservations)
        ' Both arrays are sized for the case where every row is kept, then trimmed with ReDim
        ' Preserve after the scan. Element 0 stays unused because record numbers start at 1.
        ReDim SecondGroupRecords(MaxObservations)
        ' PcntZero collects the total weight of zero responses, and only the first model's block
        ' adds to it.
        ZIPRegSum.PcntZero = 0.0#
        For Row = 1 To MaxObservations
            ' Every 20th row polls for cancellation and writes a progress line to the notes box,
            ' so rows 20, 40, 60 and so on are reported.
            If (Row Mod 20) = 0 Then
                ChartHelpers.PollForCancel()
                With ParentPanel
                    StyleMapper.AppendLine(.RichTextBox_Notes, "ZIP Data Row " & CStr(Row))
                End With
            End If
            ' Rows rejected by the filter are skipped entirely and produce no record in either
            ' model.
            If FilterEvaluator.CanShowRow(Row, True) Then
                For MdlNo = 0 To 1

                    ' These flags are reset for each row and model. LoadRowValuesOrBlank fills
                    ' XObs for this row and raises NumMissing, and a nonzero NumMissing triggers
                    ' the per-X check below.
                    ZIPRegSum.Mdl(MdlNo).NumMissing = 0
                    ZIPRegSum.Mdl(MdlNo).XMissing = 0
                    ProcDataHelpers.LoadRowValuesOrBlank(Row, ZIPRegSum.Mdl(MdlNo).NumVars, ZIPRegSum.Mdl(MdlNo).Vt, ZIPRegSum.Mdl(MdlNo).XObs, ZIPRegSum.Mdl(MdlNo).NumMissing)

                    If ZIPRegSum.Mdl(MdlNo).NumMissing > 0 Then
                        With ZIPRegSum.Mdl(MdlNo)
                            For JX = 1 To .NumXVars
                                ' With Option Strict Off, XObs entries can hold numbers or
                                ' strings. A numeric entry equal to the -1.7E+308 marker, or an
                                ' empty string, marks the row's X as missing. Only the first
                                ' NumXVars model positions are checked, so a blank response or
                                ' weight does not drop the row here.
                                If IsNumeric(.XObs(.Xi(JX))) Then
                                    If .XObs(.Xi(JX)) = -1.7E+308 Then
                                        .XMissing = 1
                                        Exit For
                                    End If
                                ElseIf .XObs(.Xi(JX)) = "" Then
                                    .XMissing = 1
                                    Exit For
                                End If
                            Next JX
                        End With
                    End If
                Next MdlNo

                ' A row is kept only when both models have all their X values, so both arrays get
                ' the same number of records in the same row order. For example, if Mdl(1) lacks
                ' an X on row 7, row 7 is dropped from Mdl(0) as well.
                If ZIPRegSum.Mdl(0).XMissing = 0 And ZIPRegSum.Mdl(1).XMissing = 0 Then

                    '------------------------------------------------------
                    '             Count Number of Zeros in Pi Model

                    ' Grab values for Nonzero Model - Pi(1)

                    XP = 0
                    ' The count is incremented first, and the new total becomes the 1-based record
                    ' index used by the With block and by the SampleSizes argument below.
                    ZIPRegSum.Mdl(XP).NumRows.Total += 1

                    With FirstGroupRecords(ZIPRegSum.Mdl(XP).NumRows.Total)
                        .Level = Row
                        ' LowerBounds holds the numeric design row. Position 1 holds 1 when
                        ' Intercept is 1, and numeric X number JX goes to JX+Intercept. For
                        ' example, with an intercept and two numeric X values the row is [1, x1,
                        ' x2].
                        ReDim .LowerBounds(ZIPRegSum.Mdl(XP).NumNXVars + ZIPRegSum.Mdl(XP).Intercept)
                        ReDim .SampleSizes(ZIPRegSum.Mdl(XP).NumCXVars)

                        '                             Fill the Intercept Column of X (if any)
                        '---------------------------------------------------------------------------
                        If ZIPRegSum.Mdl(XP).Intercept Then .LowerBounds(1) = 1.0#

                        '                             Fill the indep quantitative X categories
                        '---------------------------------------------------------------------------
                        If ZIPRegSum.Mdl(XP).NumNXVars > 0 Then
                            For JX = 1 To ZIPRegSum.Mdl(XP).NumNXVars
                                Pos = JX + ZIPRegSum.Mdl(XP).Intercept
                                .LowerBounds(Pos) = ZIPRegSum.Mdl(XP).XObs(ZIPRegSum.Mdl(XP).Xi(JX))
                            Next JX
                        End If

                        '                             Fill the indep categorical X categories
                        '---------------------------------------------------------------------------
                        If ZIPRegSum.Mdl(XP).NumCXVars > 0 Then
                            For JX = 1 To ZIPRegSum.Mdl(XP).NumCXVars
                                ' Categorical variables follow the numeric ones in Vars, so
                                ' categorical JX sits at Vars(NumNXVars+JX). AddUniqueObject
                                ' receives the value, the running level list Cat(JX).C and its
                                ' count. It writes into SampleSizes(JX) a code that is later used
                                ' as an index into CIS.
                                Pos = JX + ZIPRegSum.Mdl(XP).NumNXVars
                                ModelFitting.AddUniqueObject(ZIPRegSum.Mdl(XP).XObs(ZIPRegSum.Mdl(XP).Vars(Pos).Var.VarNo), ZIPRegSum.Mdl(XP).Vars(Pos).Var.DataType, ZIPRegSum.Mdl(XP).Cat(JX).NumC, ZIPRegSum.Mdl(XP).Cat(JX).C, FirstGroupRecords(ZIPRegSum.Mdl(XP).NumRows.Total).SampleSizes(JX))
                            Next JX
                        End If

                        '                          Fill frequency value column (if any)
                        '----------------------------------------------------------------------------

                        .Mode = 0
                        ' The weight comes from the frequency column when one exists. A zero or
                        ' negative weight sets Mode to 1 and stores 0, so the record is kept but
                        ' left out of every sum. Without a frequency column, each row weighs 1.
                        If ZIPRegSum.Mdl(XP).FVarNo > 0 Then
                            .Target = ZIPRegSum.Mdl(XP).XObs(ZIPRegSum.Mdl(XP).FVarNo)
                            If .Target <= 0.0# Then
                                .Mode = 1
                                .Target = 0.0#
                            End If
                        Else
                            .Target = 1.0#
                        End If

                        '                            Fill t-value column (if any)
                        '----------------------------------------------------------------------------
                        .Group = 0
                        ' TPos decides whether a t column is used, but the value is read from
                        ' TVarNo. A non-positive value sets Group to 1 and is replaced by 1, so
                        ' the Log calls below stay defined.
                        If ZIPRegSum.Mdl(XP).TPos > 0 Then
                            .Kappa = ZIPRegSum.Mdl(XP).XObs(ZIPRegSum.Mdl(XP).TVarNo)
                            If .Kappa <= 0.0# Then
                                .Group = 1
                                .Kappa = 1.0#
                            End If
                        Else
                            .Kappa = 1.0#
                        End If

                        '                           Capture Log(|t-value|) for the row
                        '----------------------------------------------------------------------
                        If .Group = 0 Then
                            ' Sigma caches the log of the t value. For example, Kappa = 2.5 gives
                            ' about 0.916, while Group 1 rows get 0, which equals Log(1).
                            .Sigma = Log(Abs(.Kappa))
                        Else
                            .Sigma = 0.0#
                        End If

                        '                           Get the response value
                        '----------------------------------------------------------------------------
                        .Margin = ZIPRegSum.Mdl(XP).XObs(ZIPRegSum.Mdl(XP).YVarNo)
                        ' A negative response sets Flag to 1 and stores the missing marker, which
                        ' keeps the record out of the sums. Otherwise Lower caches LogGamma(y+1),
                        ' which is ln(y!); for example, y = 3 gives ln 6, about 1.792.
                        If .Margin < 0.0# Then
                            .Flag = 1
                            .Margin = -1.7E+308
                        Else
                            ' Each zero response adds its weight to PcntZero, so three zero rows
                            ' of weight 2 add 6.
                            If .Margin = 0.0# Then ZIPRegSum.PcntZero = ZIPRegSum.PcntZero + .Target
                            .Flag = 0
                            .Lower = SpecialFunctions.LogGamma(.Margin + 1.0#)
                        End If

                        '                         Keep track of number of fixed and missing rows
                        '----------------------------------------------------------------------------
                        If (.Mode = 0 And .Flag = 0) Then

                            ' Only records with positive weight and a non-negative response feed
                            ' the totals. Each term is scaled by Target, so a weight of 3 counts
                            ' like three identical rows.
                            ZIPRegSum.Mdl(XP).N += 1
                            ZIPRegSum.Mdl(XP).SumWeights += .Target
                            ZIPRegSum.Mdl(XP).SumLogGammaY1 += .Lower * .Target
                            ' The y·ln y term is skipped at y = 0, where Log would return negative
                            ' infinity; the term's limit there is 0.
                            If .Margin > 0.0# Then ZIPRegSum.Mdl(XP).SumYLnY += .Margin * Log(.Margin) * .Target
                            ZIPRegSum.Mdl(XP).SumT += .Kappa * .Target
                            ZIPRegSum.Mdl(XP).SumYLnT += .Margin * Log(.Kappa) * .Target
                            ZIPRegSum.Mdl(XP).SumY += .Margin * .Target

                            '                          Capture Y-hat model input variables
                            '----------------------------------------------------------------------------
                            For VPos = 1 To ZIPRegSum.Mdl(XP).NumNXVars
                                ' Mean collects weighted sums rather than averages, and nothing in
                                ' this method divides them. MinHold and MaxHold track unweighted
                                ' ranges. Vt(VPos).VarNo supplies the column, a mapping separate
                                ' from Xi.
                                XValue = CDbl(ZIPRegSum.Mdl(XP).XObs(ZIPRegSum.Mdl(XP).Vt(VPos).VarNo))
                                If XValue < ZIPRegSum.Mdl(XP).MinHold(VPos) Then ZIPRegSum.Mdl(XP).MinHold(VPos) = XValue
                                If XValue > ZIPRegSum.Mdl(XP).MaxHold(VPos) Then ZIPRegSum.Mdl(XP).MaxHold(VPos) = XValue
                                ZIPRegSum.Mdl(XP).Mean(VPos) += XValue * .Target
                            Next VPos
                            ' The response slot follows the numeric X slots, so with two numeric X
                            ' values the response sits in slot 3.
                            VPos = ZIPRegSum.Mdl(XP).NumNXVars + 1
                            ZIPRegSum.Mdl(XP).Mean(VPos) = ZIPRegSum.Mdl(XP).Mean(VPos) + .Margin * .Target
                            If .Margin < ZIPRegSum.Mdl(XP).MinHold(VPos) Then ZIPRegSum.Mdl(XP).MinHold(VPos) = .Margin
                            If .Margin > ZIPRegSum.Mdl(XP).MaxHold(VPos) Then ZIPRegSum.Mdl(XP).MaxHold(VPos) = .Margin
                            ' The weight slot and the t slot are updated only when the model has a
                            ' frequency variable or a t variable, so otherwise they keep their
                            ' seeds and a zero mean total.
                            If ZIPRegSum.Mdl(XP).NumFreqs > 0 Then
                                VPos = ZIPRegSum.Mdl(XP).NumNXVars + 2
                                ZIPRegSum.Mdl(XP).Mean(VPos) += .Target
                                If .Target < ZIPRegSum.Mdl(XP).MinHold(VPos) Then ZIPRegSum.Mdl(XP).MinHold(VPos) = .Target
                                If .Target > ZIPRegSum.Mdl(XP).MaxHold(VPos) Then ZIPRegSum.Mdl(XP).MaxHold(VPos) = .Target
                            End If
                            If ZIPRegSum.Mdl(XP).NumTVars > 0 Then
                                VPos = ZIPRegSum.Mdl(XP).NumNXVars + 3
                                ZIPRegSum.Mdl(XP).Mean(VPos) += .Kappa * .Target
                                If .Kappa < ZIPRegSum.Mdl(XP).MinHold(VPos) Then ZIPRegSum.Mdl(XP).MinHold(VPos) = .Kappa
                                If .Kappa > ZIPRegSum.Mdl(XP).MaxHold(VPos) Then ZIPRegSum.Mdl(XP).MaxHold(VPos) = .Kappa
                            End If
                        End If  '(Mode = 0 And Flag = 0)
                    End With

                    ' Grab values for Zero Model - Pi(2)

                    XP = 1
                    ' The second model repeats the same steps with its own columns and counters.
                    ' Because both totals rise together, record k in each array refers to the same
                    ' source row.
                    ZIPRegSum.Mdl(XP).NumRows.Total += 1

                    With SecondGroupRecords(ZIPRegSum.Mdl(XP).NumRows.Total)

                        .Level = Row
                        ' The second model's design row is sized from its own counts, so the two
                        ' models can have different numbers of columns.
                        ReDim .LowerBounds(ZIPRegSum.Mdl(XP).NumNXVars + ZIPRegSum.Mdl(XP).Intercept)
                        ReDim .SampleSizes(ZIPRegSum.Mdl(XP).NumCXVars)

                        '                             Fill the Intercept Column of X (if any)
                        '---------------------------------------------------------------------------
                        If ZIPRegSum.Mdl(XP).Intercept Then
                            .LowerBounds(1) = 1.0#
                        End If

                        '                             Fill the indep quantitative X categories
                        '---------------------------------------------------------------------------
                        If ZIPRegSum.Mdl(XP).NumNXVars > 0 Then
                            For JX = 1 To ZIPRegSum.Mdl(XP).NumNXVars
                                Pos = JX + ZIPRegSum.Mdl(XP).Intercept
                                .LowerBounds(Pos) = ZIPRegSum.Mdl(XP).XObs(ZIPRegSum.Mdl(XP).Xi(JX))
                            Next JX
                        End If

                        '                             Fill the indep categorical X categories
                        '---------------------------------------------------------------------------
                        If ZIPRegSum.Mdl(XP).NumCXVars > 0 Then
                            For JX = 1 To ZIPRegSum.Mdl(XP).NumCXVars
                                Pos = JX + ZIPRegSum.Mdl(XP).NumNXVars
                                ' Level codes for the second model go into its own Cat holders, so
                                ' the same categorical column can have separately ordered levels
                                ' in each model.
                                ModelFitting.AddUniqueObject(ZIPRegSum.Mdl(XP).XObs(ZIPRegSum.Mdl(XP).Vars(Pos).Var.VarNo), ZIPRegSum.Mdl(XP).Vars(Pos).Var.DataType, ZIPRegSum.Mdl(XP).Cat(JX).NumC, ZIPRegSum.Mdl(XP).Cat(JX).C, SecondGroupRecords(ZIPRegSum.Mdl(XP).NumRows.Total).SampleSizes(JX))
                            Next JX
                        End If

                        '                          Fill frequency value column (if any)
                        '----------------------------------------------------------------------------

                        .Mode = 0
                        If ZIPRegSum.Mdl(XP).FVarNo > 0 Then
                            .Target = ZIPRegSum.Mdl(XP).XObs(ZIPRegSum.Mdl(XP).FVarNo)
                            ' The same weight rule applies here: a non-positive frequency sets
                            ' Mode to 1 and the record adds nothing to Mdl(1)'s sums.
                            If .Target <= 0.0# Then
                                .Mode = 1
                                .Target = 0.0#
                            End If
                        Else
                            .Target = 1.0#
                        End If

                        '                            Fill t-value column (if any)
                        '----------------------------------------------------------------------------
                        .Group = 0
                        If ZIPRegSum.Mdl(XP).TPos > 0 Then
                            .Kappa = ZIPRegSum.Mdl(XP).XObs(ZIPRegSum.Mdl(XP).TVarNo)
                            If .Kappa <= 0.0# Then
                                .Group = 1
                                .Kappa = 1.0#
                            End If
                        Else
                            .Kappa = 1.0#
                        End If


                        '                           Capture Log(|t-value|) for the row
                        '----------------------------------------------------------------------
                        If .Group = 0 Then .Sigma = Log(Abs(.Kappa)) Else .Sigma = 0.0#

                        '                           Get the response value
                        '----------------------------------------------------------------------------
                        .Margin = ZIPRegSum.Mdl(XP).XObs(ZIPRegSum.Mdl(XP).YVarNo)
                        If .Margin < 0.0# Then
                            .Flag = 1
                            ' A negative response is marked with Flag 1 and the missing marker.
                            ' This branch does not add to PcntZero.
                            .Margin = -1.7E+308

                        Else

                            .Flag = 0
                            .Lower = SpecialFunctions.LogGamma(.Margin + 1.0#)
                        End If

                        '                         Keep track of number of fixed and missing rows
                        '----------------------------------------------------------------------------
                        If (.Mode = 0 And .Flag = 0) Then
                            ' Mdl(1) keeps its own totals. The log-likelihoods below use only
                            ' Mdl(0)'s totals, while Mdl(1)'s MuBar uses its own.
                            ZIPRegSum.Mdl(XP).N += 1
                            ZIPRegSum.Mdl(XP).SumWeights += .Target
                            ZIPRegSum.Mdl(XP).SumLogGammaY1 += .Lower * .Target
                            If .Margin > 0.0# Then ZIPRegSum.Mdl(XP).SumYLnY += .Margin * Log(.Margin) * .Target
                            ZIPRegSum.Mdl(XP).SumT += .Kappa * .Target
                            ZIPRegSum.Mdl(XP).SumYLnT += .Margin * Log(.Kappa) * .Target
                            ZIPRegSum.Mdl(XP).SumY += .Margin * .Target

                            '                          Capture Y-hat model input variables
                            '----------------------------------------------------------------------------

                            For VPos = 1 To ZIPRegSum.Mdl(XP).NumNXVars
                                XValue = CDbl(ZIPRegSum.Mdl(XP).XObs(ZIPRegSum.Mdl(XP).Vt(VPos).VarNo))
                                If XValue < ZIPRegSum.Mdl(XP).MinHold(VPos) Then ZIPRegSum.Mdl(XP).MinHold(VPos) = XValue
                                If XValue > ZIPRegSum.Mdl(XP).MaxHold(VPos) Then ZIPRegSum.Mdl(XP).MaxHold(VPos) = XValue
                                ZIPRegSum.Mdl(XP).Mean(VPos) += XValue * .Target
                            Next VPos
                            VPos = ZIPRegSum.Mdl(XP).NumNXVars + 1
                            ZIPRegSum.Mdl(XP).Mean(VPos) = ZIPRegSum.Mdl(XP).Mean(VPos) + .Margin * .Target
                            If .Margin < ZIPRegSum.Mdl(XP).MinHold(VPos) Then ZIPRegSum.Mdl(XP).MinHold(VPos) = .Margin
                            If .Margin > ZIPRegSum.Mdl(XP).MaxHold(VPos) Then ZIPRegSum.Mdl(XP).MaxHold(VPos) = .Margin
                            If ZIPRegSum.Mdl(XP).NumFreqs > 0 Then
                                VPos = ZIPRegSum.Mdl(XP).NumNXVars + 2
                                ZIPRegSum.Mdl(XP).Mean(VPos) += .Target
                                If .Target < ZIPRegSum.Mdl(XP).MinHold(VPos) Then ZIPRegSum.Mdl(XP).MinHold(VPos) = .Target
                                If .Target > ZIPRegSum.Mdl(XP).MaxHold(VPos) Then ZIPRegSum.Mdl(XP).MaxHold(VPos) = .Target
                            End If
                            If ZIPRegSum.Mdl(XP).NumTVars > 0 Then
                                VPos = ZIPRegSum.Mdl(XP).NumNXVars + 3
                                ZIPRegSum.Mdl(XP).Mean(VPos) += .Kappa * .Target
                                If .Kappa < ZIPRegSum.Mdl(XP).MinHold(VPos) Then ZIPRegSum.Mdl(XP).MinHold(VPos) = .Kappa
                                If .Kappa > ZIPRegSum.Mdl(XP).MaxHold(VPos) Then ZIPRegSum.Mdl(XP).MaxHold(VPos) = .Kappa
                            End If
                        End If  '(Mode = 0 And Flag = 0)
                    End With
                End If  '(XMissing = 0)
            End If  'Valid Row
        Next Row

        ' A final cancel check covers the rows after the last multiple of 20.
        ChartHelpers.PollForCancel()
        ' Processing stops when the first model has no stored records, or when its accepted
        ' weights add up to zero or less, for example when every row had weight 0. Because every
        ' accepted Kappa is positive, a positive weight total also keeps SumT positive for the
        ' division below.
        If ZIPRegSum.Mdl(0).NumRows.Total <= 0 Or ZIPRegSum.Mdl(0).SumWeights <= 0.0# Then
            ZIPRegSum.FormError = "No data were found in the value of the sum of weights is <= 0."
            Exit Sub
        End If

        If ZIPRegSum.Mdl(1).NumRows.Total <= 0 Or ZIPRegSum.Mdl(1).SumWeights <= 0.0# Then
            ZIPRegSum.FormError = "No data were found in the value of the sum of weights is <= 0. This sum must be greater that 0."
            Exit Sub
        End If

        '                     Get starting values and Log-Likelihood
        '----------------------------------------------------------------------------
        With ZIPRegSum.Mdl(0)
            ' MuBar is the weighted response total divided by the weighted t total, so SumY = 30
            ' and SumT = 60 give 0.5.
            .MuBar = .SumY / .SumT
        End With

        With ZIPRegSum.Mdl(1)
            .MuBar = .SumY / .SumT
        End With

        ' LogLike0 is the Poisson log-likelihood with one common rate, the sum of w(y ln t + y ln
        ' MuBar - MuBar t - ln y!) rebuilt from the stored sums. For example, SumYLnT = 20, SumY =
        ' 30, MuBar = 0.5, SumT = 60 and SumLogGammaY1 = 10 give 20 - 20.79 - 30 - 10 = -40.79.
        ZIPRegSum.LogLike0 = ZIPRegSum.Mdl(0).SumYLnT + Log(Abs(ZIPRegSum.Mdl(0).MuBar)) * ZIPRegSum.Mdl(0).SumY - ZIPRegSum.Mdl(0).MuBar * ZIPRegSum.Mdl(0).SumT - ZIPRegSum.Mdl(0).SumLogGammaY1
        ' LogLikeMax is the saturated value in which each fitted count equals its own y, the sum
        ' of w(y ln y - y - ln y!), so it needs no t values.
        ZIPRegSum.LogLikeMax = ZIPRegSum.Mdl(0).SumYLnY - ZIPRegSum.Mdl(0).SumY - ZIPRegSum.Mdl(0).SumLogGammaY1

        ' The array is trimmed to the stored count, so later loops see only filled records.
        ReDim Preserve FirstGroupRecords(ZIPRegSum.Mdl(0).NumRows.Total)

        If ZIPRegSum.Mdl(0).NumCXVars > 0 Then
            With ZIPRegSum.Mdl(0)
                For JX = 1 To .NumCXVars
                    Pos = JX + .NumNXVars
                    ' For each categorical X, BuildInverseIndex takes the collected levels and the
                    ' variable's reference settings and fills CI and CIS. ReorderIndices then
                    ' works on them together with the variable, and NumLevels records how many
                    ' levels the data held.
                    CellClassifier.BuildInverseIndex(.Cat(JX).NumC, .Cat(JX).C, .Vars(Pos).RefFlag, .Vars(Pos).Ref, .Cat(JX).CI, .Cat(JX).CIS)
                    CellClassifier.ReorderIndices(.Cat(JX).NumC, .Cat(JX).C, .Cat(JX).CI, .Cat(JX).CIS, .Vars(Pos).Var)
                    .Vars(Pos).NumLevels = .Cat(JX).NumC
                Next JX
            End With

            For Row = 1 To ZIPRegSum.Mdl(0).NumRows.Total
                With FirstGroupRecords(Row)
                    For JX = 1 To ZIPRegSum.Mdl(0).NumCXVars
                        ' Each record's stored code is replaced by CIS at that code, so records
                        ' carry the reordered level numbers. This works only after CIS has been
                        ' built above.
                        .SampleSizes(JX) = ZIPRegSum.Mdl(0).Cat(JX).CIS(.SampleSizes(JX))
                    Next JX
                End With
            Next Row

            MdlNo = 1
            ModelBuilder2.LoadCategories(MdlNo, ZIPRegSum.Mdl(0).NumNXVars, ZIPRegSum.Mdl(0).NumCXVars, ZIPRegSum.Mdl(0).YPos, CategoryHolder, ZIPRegSum.Mdl(0))
        End If

        ' Any error left on the model is copied to ZIPRegSum.FormError, so callers check one
        ' place. The method stops here before touching the second model.
        If Len(ZIPRegSum.Mdl(0).FormError) > 0 Then
            ZIPRegSum.FormError = ZIPRegSum.Mdl(0).FormError
            Exit Sub
        End If


        ' The second array is trimmed and recoded the same way, using Mdl(1)'s own category
        ' holders.
        ReDim Preserve SecondGroupRecords(ZIPRegSum.Mdl(1).NumRows.Total)
        If ZIPRegSum.Mdl(1).NumCXVars > 0 Then
            With ZIPRegSum.Mdl(1)
                For JX = 1 To .NumCXVars
                    Pos = JX + .NumNXVars
                    CellClassifier.BuildInverseIndex(.Cat(JX).NumC, .Cat(JX).C, .Vars(Pos).RefFlag, .Vars(Pos).Ref, .Cat(JX).CI, .Cat(JX).CIS)
                    CellClassifier.ReorderIndices(.Cat(JX).NumC, .Cat(JX).C, .Cat(JX).CI, .Cat(JX).CIS, .Vars(Pos).Var)
                    .Vars(Pos).NumLevels = .Cat(JX).NumC
                Next JX
            End With

            For Row = 1 To ZIPRegSum.Mdl(1).NumRows.Total
                With SecondGroupRecords(Row)
                    For JX = 1 To ZIPRegSum.Mdl(1).NumCXVars
                        ' Mdl(1)'s CIS remaps the second array's codes, keeping them consistent
                        ' with that model's level order.
                        .SampleSizes(JX) = ZIPRegSum.Mdl(1).Cat(JX).CIS(.SampleSizes(JX))
                    Next JX
                End With

            Next Row

            MdlNo = 1
            ModelBuilder2.LoadCategories(MdlNo, ZIPRegSum.Mdl(1).NumNXVars, ZIPRegSum.Mdl(1).NumCXVars, ZIPRegSum.Mdl(1).YPos, CategoryHolder, ZIPRegSum.Mdl(1))
        End If

        ' The error check is the same as for the first model, so a category problem in either
        ' model stops processing before any terms are built.
        If Len(ZIPRegSum.Mdl(1).FormError) > 0 Then
            ZIPRegSum.FormError = ZIPRegSum.Mdl(1).FormError
            Exit Sub
        End If

        ' For each model, terms and design are built and checked for errors before its contrast
        ' matrices are built.
        ModelFitting.BuildTermsAndDesign(ZIPRegSum.Mdl(0))

        If Len(ZIPRegSum.Mdl(0).FormError) > 0 Then
            ZIPRegSum.FormError = ZIPRegSum.Mdl(0).FormError
            Exit Sub
        End If

        ModelBuilder2.BuildContrastMatrices(ZIPRegSum.Mdl(0).NumNXVars, ZIPRegSum.Mdl(0).NumCXVars, ZIPRegSum.Mdl(0))

        ModelFitting.BuildTermsAndDesign(ZIPRegSum.Mdl(1))

        If Len(ZIPRegSum.Mdl(1).FormError) > 0 Then
            ZIPRegSum.FormError = ZIPRegSum.Mdl(1).FormError
            Exit Sub
        End If

        ModelBuilder2.BuildContrastMatrices(ZIPRegSum.Mdl(1).NumNXVars, ZIPRegSum.Mdl(1).NumCXVars, ZIPRegSum.Mdl(1))

        ' NX is the combined column count of both models, the same total later assigned to
        ' NumActiveXs.
        ZIPRegSum.NX = ZIPRegSum.Mdl(0).NumXs + ZIPRegSum.Mdl(1).NumXs

        '                   Move the Mu data to the MLTypes for future and faster calculations
        '---------------------------------------------------------------------------------------
        MergeSummaryRows(ZIPRegSum, FirstGroupRecords, SecondGroupRecords)

        ' SubModel starts with every column of both models active, with IXD(u) = u. For example, 3
        ' columns plus 2 columns give IXD = 1, 2, 3, 4, 5.
        SubModel.NumActiveXs = ZIPRegSum.Mdl(0).NumXs + ZIPRegSum.Mdl(1).NumXs
        ' The log-factorial total is taken from the first model's sums, the same one used in both
        ' log-likelihoods above.
        SubModel.SumLogFactorialY = ZIPRegSum.Mdl(0).SumLogGammaY1
        ReDim SubModel.IXD(SubModel.NumActiveXs)
        For u = 1 To SubModel.NumActiveXs
            SubModel.IXD(u) = u
        Next u

        If Len(ZIPRegSum.FormError) > 0 Then Exit Sub

    End Sub
End Class
End Namespace
