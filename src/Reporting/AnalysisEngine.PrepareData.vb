' Builds the in-memory tables for a factorial analysis of one response variable, then derives
' degrees of freedom for each model term. PrepareData must run first: it scans the filtered
' observations to count levels per factor and collect their raw values, orders those values, and
' sizes the Expected, Degrees, Polynomial and Mapping tables. ParseCellCounts then reads the
' LevelsPerFactor counts that PrepareData filled in to turn each term name into a
' degrees-of-freedom product.
Imports ZENDEZO.Enums

Namespace Reporting
    Partial Friend NotInheritable Class AnalysisEngine

        Private Sub PrepareData()
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(825778))
            StartIndex = 0
            Data.RowCount = 0
            PlotBuilder.GrandMin = 1.0E+308
            PlotBuilder.GrandMax = -(1.0E+308)
            ReDim Degrees(0)
            ReDim Cells(0, 0)
            ReDim LevelsPerFactor(10)
            ' RawCells holds up to this many distinct values per factor, with column 0 unused.
            ColumnCount = 20
            ReDim RawCells(Data.FactorCount, ColumnCount)
            ReDim Exponents(Data.FactorCount)
            ReDim Polynomial(Data.FactorCount)
            ' CellValues puts the text-typed factors first, the numeric covariates next, and the
            ' response last, so slot VarCount always holds the response.
            VarCount = Data.FactorCount + 1 + Data.CovariateCount
            ReDim CellValues(VarCount)
            For ColumnPos = 1 To Data.FactorCount
                CellValues(ColumnPos).VarNo = Variables(ColumnPos).Var.VarNo
                CellValues(ColumnPos).InternalType = _InternalType.Text
            Next
            For ColumnPos = 1 To Data.CovariateCount
                CellValues(ColumnPos + Data.FactorCount).VarNo = Factors(ColumnPos).Var.VarNo
                CellValues(ColumnPos + Data.FactorCount).InternalType = _InternalType.Numeric
            Next

            CellValues(VarCount).VarNo = Responses(ResponseIndex).Var.VarNo
            MaxVarNo = 0
            ReDim VarNames(VarCount)
            For ColumnPos = 1 To VarCount
                VarNames(ColumnPos) = Trim(ProcDataHelpers.FormatValueLabel(VarNameMode, 0.0, 0, CellValues(ColumnPos).VarNo))
                If MaxVarNo < CellValues(ColumnPos).VarNo Then MaxVarNo = CellValues(ColumnPos).VarNo
            Next
            ' Values is indexed by variable number, not by column position, so its size comes from
            ' the largest VarNo found above.
            ReDim Values(MaxVarNo)
            Data.RowCount = 0
            ReDim Active(ObsCount)
            ReDim Observed(ObsCount)

            For ObsIdx = FirstObs To ObsCount
                ' Every 1000th observation lets the user cancel and writes a progress line to the
                ' notes box.
                If ObsIdx Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(ObsIdx))
                End If
                If FilterEvaluator.CanShowRow(ObsIdx, True) Then
                    ProcDataHelpers.LoadRowValuesOrBlank(ObsIdx, VarCount, CellValues, Values, Status)
                    ' A nonzero Status skips the row, so Active and Observed stay zero for it and
                    ' it is left out of RowCount.
                    If Status = 0 Then
                        Observed(ObsIdx) = CDbl(Values(Responses(ResponseIndex).Var.VarNo))
                        Active(ObsIdx) = 1
                        Data.RowCount += 1
                        PatternTables.UpdateFactorsLoop(Data.FactorCount, ColumnCount, Variables, LevelsPerFactor, Values, RawCells)
                    End If
                End If
            Next
            MaxLevel = 0
            CellCount = 1
            Data.LevelProduct = 1.0#
            Combinations = 1
            MinLevel = 0
            CellProduct = 1.0#

            ' With levels 3, 4 and 2, LevelProduct is 24 and CellCount is 4*5*3 = 60, since each
            ' factor gets one extra slot. Only factors whose Fixed is above -1 add to CellProduct
            ' and Combinations, and MinLevel ends up as the level count of the last such factor.
            For K = 1 To Data.FactorCount
                Data.LevelProduct *= LevelsPerFactor(K)
                CellCount *= (LevelsPerFactor(K) + 1)
                If Variables(K).Fixed > -1 Then
                    MinLevel = LevelsPerFactor(K)
                    CellProduct *= LevelsPerFactor(K)
                    Combinations *= (LevelsPerFactor(K) + 1)
                End If
                If LevelsPerFactor(K) > MaxLevel Then MaxLevel = LevelsPerFactor(K)
            Next

            ' With no usable rows, the sub returns here without setting ErrorMessage.
            If Data.RowCount < 1 Then Exit Sub

            ReDim Cells(Data.FactorCount, MaxLevel)
            For K = 1 To Data.FactorCount
                NonZeroTotal = LevelsPerFactor(K)
                ' A factor with fewer than two levels stops preparation, and the 1-based factor
                ' index is appended to the error text.
                If LevelsPerFactor(K) < 2 Then
                    ErrorMessage = ErrorTexts(72) & Microsoft.VisualBasic.Strings.Format(K, "")
                    Exit Sub
                Else
                    If NonZeroTotal > 0 Then
                        Select Case Variables(K).Var.DataType
                            Case Reporting.Values.DataKind.Primary, Reporting.Values.DataKind.Secondary
                                ReDim ColumnValues(NonZeroTotal)
                                ReDim Order(NonZeroTotal)
                                For ColumnPos = 1 To NonZeroTotal
                                    ' Text values are ranked by the character code of their first
                                    ' character only.
                                    ColumnValues(ColumnPos) = Asc(RawCells(K, ColumnPos))
                                Next
                                ArraySorter.RankObjectCore(1, NonZeroTotal, ColumnValues, Order, Reporting.Values.DataKind.Primary)
                            Case Reporting.Values.DataKind.Tertiary
                                ReDim ColumnValues(NonZeroTotal)
                                ReDim Order(NonZeroTotal)
                                For ColumnPos = 1 To NonZeroTotal
                                    If ProcDataHelpers.IsDateValue(RawCells(K, ColumnPos)) Then
                                        ' Values that parse as dates are ranked by their OLE
                                        ' Automation date number, and any others fall back to the
                                        ' code of their first character.
                                        ColumnValues(ColumnPos) = CDate(RawCells(K, ColumnPos)).ToOADate()
                                    Else
                                        ColumnValues(ColumnPos) = Asc(RawCells(K, ColumnPos))
                                    End If
                                Next
                                ArraySorter.RankObjectCore(1, NonZeroTotal, ColumnValues, Order, Reporting.Values.DataKind.Primary)
                        End Select

                        ' Order maps each sorted position to a column in RawCells, so Cells(K,
                        ' 1..n) receives that factor's values in ranked order before
                        ' ApplyValueOrder is applied.
                        For ColumnPos = 1 To NonZeroTotal
                            Cells(K, ColumnPos) = RawCells(K, Order(ColumnPos))
                        Next
                        CellClassifier.ApplyValueOrder(K, NonZeroTotal, Cells, Variables(K).Var)
                    End If
                End If
            Next

            If Data.RowCount < 1 Then
                ErrorMessage = ErrorTexts(17)
                Exit Sub
            End If

            ReDim Expected(Combinations)
            ReDim Degrees(Combinations)

            ' Polynomial(p) becomes the product of the level counts of the factors before p, which
            ' are mixed-radix place values, and Polynomial(1) is reduced by each of them. For
            ' levels 3, 4 and 2 this gives Polynomial(2) = 3, Polynomial(3) = 12 and Polynomial(1)
            ' = -15.
            For Pos2 = 2 To Data.FactorCount
                Polynomial(Pos2) = 1
                For Pos = 1 To Pos2 - 1
                    Polynomial(Pos2) = Polynomial(Pos2) * LevelsPerFactor(Pos)
                Next
                Polynomial(1) = Polynomial(1) - Polynomial(Pos2)
            Next

            If Data.FactorCount > 1 Then
                For Pos2 = 2 To Data.FactorCount
                    ' Mapping(p) multiplies (levels + 1) over the earlier fixed factors only. If
                    ' all three factors above are fixed, Mapping(2) = 4 and Mapping(3) = 20.
                    ' Mapping(1) is not set here.
                    If Variables(Pos2).Fixed > -1 Then
                        If LevelsPerFactor(Pos2) > 0 Then
                            Mapping(Pos2) = 1

                            For Pos = 1 To Pos2 - 1
                                If Variables(Pos).Fixed > -1 Then
                                    Mapping(Pos2) = Mapping(Pos2) * (LevelsPerFactor(Pos) + 1)
                                End If
                            Next
                        End If
                    End If
                Next
            End If

            ReDim Levels2(11), Reverse(11)

            ErrorSS = 0.0#
            TotalSS = 0.0#
        End Sub

        Private Sub ParseCellCounts()
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(921203))
            For [Loop] = 1 To Data.TermCount
                ' Terms containing the ReadString(37525) marker are not parsed and keep whatever
                ' TermDF already holds.
                If InStr(TermNames([Loop], 0), StringTable.ReadString(37525)) = 0 Then
                    ' Each character of the term name is read in turn. A letter selects a factor
                    ' by its character code, with A as factor 1, and multiplies ColLevel by that
                    ' factor's level count minus ColumnPos. For term AB with levels 3 and 4, this
                    ' gives (3-1)*(4-1) = 6.
                    RowStart = Len(TermNames([Loop], 0))
                    K = 0
                    ColumnPos = 1
                    ColLevel = 1
                    Do
                        K += 1
                        Remark = Mid(TermNames([Loop], 0), K, 1)
                        Select Case Remark
                            Case StringTable.ReadString(37525)
                                ColumnPos = 0
                            ' This marker character sets the subtrahend back to 1 for the letters
                            ' that follow.
                            Case StringTable.ReadString(37224)
                                ColumnPos = 1
                            Case Else
                                ColLevel *= (LevelsPerFactor(Asc(Remark) - 64) - ColumnPos)
                        End Select
                    Loop Until K = RowStart

                    TermDF([Loop]) = ColLevel
                End If
                ' A product that comes out negative is clamped to zero degrees of freedom.
                If TermDF([Loop]) < 0 Then TermDF([Loop]) = 0
            Next
        End Sub
    End Class
End Namespace
