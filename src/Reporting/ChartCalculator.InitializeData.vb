' Scans the filtered observations to collect each factor's distinct levels and the response's
' range and count. It then sorts each factor's levels and precomputes products of level counts. A
' second routine derives each term's degrees of freedom from the characters of its name. Data is
' shared through class fields and the shared AxisSetup and ScatterBuilder members. ParseFormulas
' reads FactorBase, which InitializeData fills, so InitializeData must run first.
Namespace Reporting
Partial Friend NotInheritable Class ChartCalculator

    Private Sub InitializeData()

        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, "Loading...")

        Opacity = 0
        AxisSetup.GrandN = 0
        ' Extreme sentinels make the first counted response value replace both the minimum and the
        ' maximum.
        ScatterBuilder.GrandMin = 1.0E+308
        ScatterBuilder.GrandMax = -1.0E+308
        Codes = New Integer(0) {}
        MatrixValues = New Object(0, 0) {}
        ' Indices 1 to 10 hold each factor's count of distinct levels. UpdateFactorsLoop
        ' increments these as new levels appear.
        FactorBase = New Integer(10) {}
        MarginTop = 20
        TableValues = New Object(AxisSetup.GrandNumVar, MarginTop) {}
        ColorIndices = New Integer(AxisSetup.GrandNumVar) {}
        Totals = New Integer(AxisSetup.GrandNumVar) {}
        ' Column is the slot after the last factor, and it holds the response variable.
        Column = AxisSetup.GrandNumVar + 1

        ReDim Values(Column)

        For Brightness = 1 To AxisSetup.GrandNumVar
            Values(Brightness).VarNo = FactorKinds(Brightness).Var.VarNo
            ' Factors are loaded as text, so their levels are compared as labels.
            Values(Brightness).InternalType = ZENDEZO.Enums._InternalType.Text
        Next

        Values(Column).VarNo = Factors(ResponseIndex).Var.VarNo

        MarginRight = 0

        ReDim Names(Column)
        For Brightness = 1 To Column
            Names(Brightness) = Strings.Trim(ProcDataHelpers.FormatValueLabel(SourceRange.LabelFormat, 0, 0, Values(Brightness).VarNo))
            ' MarginRight ends as the largest variable number, so Tokens can be indexed directly
            ' by VarNo.
            If MarginRight < Values(Brightness).VarNo Then MarginRight = Values(Brightness).VarNo
        Next

        ReDim Tokens(MarginRight)

        AxisSetup.GrandN = 0
        ReDim Counts(ObsCount), LowerBounds(ObsCount)

        For Italic = FirstObs To ObsCount

            ' Every 1000th observation, the loop checks for cancellation and prints its position
            ' as progress.
            If Italic Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, "." & Italic)
            End If

            If FilterEvaluator.CanShowRow(Italic, True) Then

                ProcDataHelpers.LoadRowValuesOrBlank(Italic, Column, Values, Tokens, Row)

                ' Only rows for which the loader leaves Row at 0 count toward GrandN, the response
                ' range and the factor level tables.
                If Row = 0 Then
                    LowerBounds(Italic) = CDbl(Tokens(Factors(ResponseIndex).Var.VarNo))
                    Counts(Italic) = 1
                    If LowerBounds(Italic) < ScatterBuilder.GrandMin Then ScatterBuilder.GrandMin = LowerBounds(Italic)
                    If LowerBounds(Italic) > ScatterBuilder.GrandMax Then ScatterBuilder.GrandMax = LowerBounds(Italic)
                    AxisSetup.GrandN += 1

                    PatternTables.UpdateFactorsLoop(AxisSetup.GrandNumVar, MarginTop, FactorKinds, FactorBase, Tokens, TableValues)
                End If
            End If

        Next

        'Find Maximum Level

        MarginLeft = 0
        Precision = 1
        AxisSetup.GrandTotal = 1
        BaseLimit = 1
        ColumnCount = 0
        Baseline = 1

        For Cell = 1 To AxisSetup.GrandNumVar

            ' GrandTotal multiplies the level counts, and Precision multiplies each count plus
            ' one. For example, bases 2 and 3 give 6 and 12.
            AxisSetup.GrandTotal = AxisSetup.GrandTotal * FactorBase(Cell)
            Precision = Precision * (FactorBase(Cell) + 1)

            ' Only factors with Fixed above -1 feed ColumnCount, Baseline and BaseLimit.
            ' ColumnCount keeps only the last such factor's base.
            If FactorKinds(Cell).Fixed > -1 Then
                ColumnCount = FactorBase(Cell)
                Baseline *= FactorBase(Cell)
                BaseLimit = BaseLimit * (FactorBase(Cell) + 1)
            End If

            If FactorBase(Cell) > MarginLeft Then MarginLeft = FactorBase(Cell)
        Next

        ' With no counted rows, the routine stops without setting an error message.
        If AxisSetup.GrandN < 1 Then
            Exit Sub
        End If 'No data

        ReDim MatrixValues(AxisSetup.GrandNumVar, MarginLeft)
        For Cell = 1 To AxisSetup.GrandNumVar
            Outline = FactorBase(Cell)

            ' A factor with fewer than two levels aborts with an error naming its index.
            If FactorBase(Cell) < 2 Then
                _errorMessage = Aliases(72) + Format(Cell)
                Exit Sub
            End If

            If Outline > 0 Then
                Select Case FactorKinds(Cell).Var.DataType
                    Case Reporting.Values.DataKind.Primary, Reporting.Values.DataKind.Secondary

                        ReDim Records(Outline), Frequencies(Outline)

                        For Brightness = 1 To Outline
                            Records(Brightness) = FormatNumber(TableValues(Cell, Brightness))
                        Next

                        ' Frequencies receives the ranked order of the level indices, so the
                        ' levels are sorted by numeric value.
                        ArraySorter.RankObjectCore(1, Outline, Records, Frequencies, Reporting.Values.DataKind.Primary)

                    Case Reporting.Values.DataKind.Tertiary

                        ReDim Records(Outline), Frequencies(Outline)

                        For Brightness = 1 To Outline
                            ' Date levels are ranked by their OLE Automation number, so they sort
                            ' chronologically.
                            If ProcDataHelpers.IsDateValue(TableValues(Cell, Brightness)) Then
                                Records(Brightness) = CDate(TableValues(Cell, Brightness)).ToOADate
                            Else
                                Records(Brightness) = FormatNumber(TableValues(Cell, Brightness))
                            End If
                        Next

                        ArraySorter.RankObjectCore(1, Outline, Records, Frequencies, Reporting.Values.DataKind.Primary)
                End Select

                For Brightness = 1 To Outline
                    ' Levels are copied into MatrixValues in ranked order, then ApplyValueOrder
                    ' may reorder them by the variable's settings.
                    MatrixValues(Cell, Brightness) = TableValues(Cell, Frequencies(Brightness))
                Next

                CellClassifier.ApplyValueOrder(Cell, Outline, MatrixValues, FactorKinds(Cell).Var)
            End If

        Next

        If AxisSetup.GrandN < 1 Then
            _errorMessage = Aliases(17)
            Exit Sub
        End If

        ReDim Solution(BaseLimit), Codes(BaseLimit)

        ' Totals(r) becomes the product of the bases before factor r. Totals(1) starts at zero and
        ' subtracts each of these products. For example, bases 2, 3 and 4 give Totals(2)=2,
        ' Totals(3)=6 and Totals(1)=-8.
        For Resolution = 2 To AxisSetup.GrandNumVar
            Totals(Resolution) = 1
            For Sequence = 1 To Resolution - 1
                Totals(Resolution) = Totals(Resolution) * FactorBase(Sequence)
            Next
            Totals(1) = Totals(1) - Totals(Resolution)
        Next

        If AxisSetup.GrandNumVar > 1 Then
            For Resolution = 2 To AxisSetup.GrandNumVar
                ' Rank(r) is the product of (base+1) over the earlier factors with Fixed above -1.
                ' Factors that fail this test keep their existing Rank.
                If FactorKinds(Resolution).Fixed > -1 AndAlso FactorBase(Resolution) > 0 Then
                    Rank(Resolution) = 1
                    For Sequence = 1 To Resolution - 1
                        If FactorKinds(Sequence).Fixed > -1 Then
                            Rank(Resolution) = Rank(Resolution) * (FactorBase(Sequence) + 1)
                        End If
                    Next
                End If
            Next
        End If

        ExponentRow = New Integer(11) {}
        Heights = New Integer(11) {}
        SourceRange.Sum1 = 0
        SourceRange.Sum2 = 0
    End Sub

    Private Sub ParseFormulas()

        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(921203))

        For RelationIndex = 1 To AxisSetup.NumTerms
            ' Terms containing the marker character keep their existing TermDF value.
            If InStr(TermNames(RelationIndex, 0), StringTable.ReadString(37525)) = 0 Then
                RowCount = Len(TermNames(RelationIndex, 0))
                Cell = 0
                Brightness = 1
                Phase = 1
                Do
                    Cell += 1
                    FormatText = Mid(TermNames(RelationIndex, 0), Cell, 1)
                    If FormatText = StringTable.ReadString(37525) Then
                        Brightness = 0
                    ElseIf FormatText = StringTable.ReadString(37224) Then
                        Brightness = 1
                    Else
                        ' Asc minus 64 maps the letter A to factor 1. The multiplier is the level
                        ' count minus Brightness, so the separator characters switch between full
                        ' counts and counts minus one. For example, "AB" with bases 2 and 3 gives
                        ' 1*2=2.
                        Phase = Phase * (FactorBase(Asc(FormatText) - 64) - Brightness)
                    End If
                Loop Until Cell = RowCount
                TermDF(RelationIndex) = Phase
            End If

            ' A negative product is clamped to zero degrees of freedom.
            If TermDF(RelationIndex) < 0 Then TermDF(RelationIndex) = 0
        Next
    End Sub

End Class
End Namespace
