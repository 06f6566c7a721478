' Solves a triangular system for the coefficients in Lambdas, then evaluates the fitted value of
' every cell of a mixed-radix table into Baselines. The back substitution reads Covariance through
' MapTriangularIndex, uses Kappas(InitialIndex) as the starting value, and turns Lambdas(0) into
' the intercept. For each single-size term it moves Exponents from marked cells into unmarked
' ones, then builds an effect-coded row for each cell and combines it with Lambdas. All state
' passes through class fields, and Buckets, Codes and _sourceIndex are overwritten as scratch
' space.
Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder

        Private Sub ComputeSolution()
            ' Lambdas(0) ends as the intercept; entries 1..Edges are one coefficient per column.
            ReDim Lambdas(Edges)
            Lambdas(0) = Kappas(InitialIndex)
            ChartHelpers.PollForCancel()

            ' The loop runs downward so every Lambdas(InnerIndex) with InnerIndex > Hits is final
            ' before row Hits reads it; ascending order would read values that are still zero.
            For Hits = Edges To 1 Step -1
                If Hits Mod 10 = 0 Then
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(921051) & CStr(Hits))
                End If
                MatrixPrintHelpers.MapTriangularIndex(Hits, Hits, DiagRow, Column)
                Lambdas(Hits) = 0
                ' A pivot at or below ChartScale is treated as singular: it is zeroed in
                ' Covariance and its coefficient stays 0 instead of being divided by a near-zero
                ' value.
                If Covariance(DiagRow, Column) <= GlobalSettings.ChartScale Then
                    Covariance(DiagRow, Column) = 0
                Else
                    MatrixPrintHelpers.MapTriangularIndex(InitialIndex, Hits, Channel, Mask)
                    Lambdas(Hits) = Covariance(Channel, Mask) / Covariance(DiagRow, Column)
                    If Hits <> Edges Then
                        Flags2 = Hits + 1
                        For InnerIndex = Flags2 To Edges
                            MatrixPrintHelpers.MapTriangularIndex(InnerIndex, Hits, ElimRow, ElimColumn)
                            ' After the loop, Lambdas(Hits) = (C(InitialIndex,Hits) − Σ
                            ' Lambdas(k)·C(k,Hits)) / C(Hits,Hits) over k > Hits.
                            Lambdas(Hits) = Lambdas(Hits) - Lambdas(InnerIndex) * Covariance(ElimRow, ElimColumn) / Covariance(DiagRow, Column)
                        Next
                    End If
                End If
            Next

            ChartHelpers.PollForCancel()

            For Hits = 1 To Edges
                ' This subtracts each coefficient times its Kappas entry, so Lambdas(0) becomes
                ' the intercept.
                Lambdas(0) = Lambdas(0) - Lambdas(Hits) * Kappas(Hits)
            Next

            ChartHelpers.PollForCancel()

            Gap = 1
            ReDim BaseMarks(PrimeCount)
            BaseSize = PrimeCount
            ' The marks record which cells had positive Exponents before the transfer below
            ' changes those values.
            For _sourceIndex = 1 To BaseSize
                If Exponents(_sourceIndex) > 0 Then
                    BaseMarks(_sourceIndex) = 1
                End If
            Next

            ChartHelpers.PollForCancel()

            For _sourceIndex = 1 To BaseSize
                If _sourceIndex Mod 10 = 1 Then
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(921088) & CStr(_sourceIndex))
                    ChartHelpers.PollForCancel()
                End If

                ' This fills Buckets with the 1-based level of each factor letter for the current
                ' cell.
                PatternTables.DecodeMixedRadix(_sourceIndex, CDbl(PrimeCount), Config, Dimensions, Buckets, FactorTypes)

                If BaseMarks(_sourceIndex) = 1 Then
                    For FactorIndex = 1 To Config.StartIndex
                        [Alias] = FactorStrings(FactorIndex, 0)
                        If Sizes(FactorIndex) = 1 Then
                            FactorLength = Len([Alias])
                            ' Codes is cleared for each term, so only the letters in this term's
                            ' alias carry levels when ComputeLinearSumFactors maps them to Studs.
                            ReDim Codes(Config.ColumnIndex)
                            For CharPosition = 1 To FactorLength
                                ' Letters are uppercase, so 'A' maps to 1.
                                LetterIndex = Asc(Mid([Alias], CharPosition, 1)) - 64
                                Codes(LetterIndex) = Buckets(LetterIndex)
                            Next
                            PatternTables.ComputeLinearSumFactors(Config, Codes, Levels, Studs)
                            ' Counts move only into unmarked cells, so a marked cell never
                            ' receives another cell's Exponents.
                            If BaseMarks(Studs) = 0 Then
                                Exponents(Studs) = Exponents(Studs) + Exponents(_sourceIndex)
                            End If
                        End If
                    Next
                End If

                ColumnIndex = 0
                For FactorIndex = 1 To Config.StartIndex
                    If Sizes(FactorIndex) = 1 Then
                        FactorLength = Len(FactorStrings(FactorIndex, 0))
                        TermDf = Counts(FactorIndex)
                        For Hits = 1 To TermDf
                            ColumnIndex = ColumnIndex + 1
                            EffectCode = 1
                            ResidueValue = Hits - 1
                            For InnerIndex = 1 To FactorLength
                                LetterFactor = Asc(Mid(FactorStrings(FactorIndex, 0), InnerIndex, 1)) - 64
                                DigitBase = Dimensions(LetterFactor) - 1
                                ' This is effect coding. For a 3-level factor DigitBase is 2:
                                ' column 1 gives digit 0, so level 1 → 1, level 2 → 0 and level 3
                                ' → −1, while column 2 gives digit 1, so level 2 → 1. Terms with
                                ' several letters take the product, using one mixed-radix digit
                                ' per letter.
                                LevelDigit = ResidueValue Mod DigitBase
                                If Buckets(LetterFactor) = Dimensions(LetterFactor) Then
                                    LegendreSign = -1
                                ElseIf Buckets(LetterFactor) = LevelDigit + 1 Then
                                    LegendreSign = 1
                                Else
                                    LegendreSign = 0
                                End If
                                EffectCode = EffectCode * LegendreSign
                                ResidueValue = (ResidueValue - LevelDigit) \ DigitBase
                            Next
                            Coefficients2(ColumnIndex) = EffectCode
                        Next
                    End If
                Next

                Baselines(_sourceIndex) = Lambdas(0)
                For Limit = 1 To Edges
                    If Coefficients2(Limit) <> 0 Then
                        Baselines(_sourceIndex) = SpecialFunctions.SafeAdd(Baselines(_sourceIndex), Lambdas(Limit) * Coefficients2(Limit))
                    End If
                Next
                ' Results this small are snapped to 0, using the same ChartScale threshold as the
                ' pivots.
                If Math.Abs(Baselines(_sourceIndex)) <= GlobalSettings.ChartScale Then
                    Baselines(_sourceIndex) = 0
                End If
            Next

            ChartHelpers.PollForCancel()

            ' An all-zero code vector is mapped into _sourceIndex, reusing the former loop field.
            ReDim Buckets(Config.ColumnIndex)
            PatternTables.ComputeLinearSumFactors(Config, Buckets, Levels, _sourceIndex)
            Baselines(0) = Lambdas(0)
            For Limit = 1 To Edges
                ' This adds back the same products that were subtracted from Lambdas(0), so
                ' Baselines(0) rebuilds the value at the Kappas point.
                Baselines(0) = SpecialFunctions.SafeAdd(Baselines(0), Lambdas(Limit) * Kappas(Limit))
            Next
            If Math.Abs(Baselines(0)) <= GlobalSettings.ChartScale Then
                Baselines(0) = 0
            End If

            ChartHelpers.PollForCancel()

            Exponents(0) = Config.Height
        End Sub

    End Class
End Namespace
