' Sets up a two-level factorial design using fields shared across the class rather than
' parameters. ValidatePeriod derives LevelCount from the runs per replicate. InitializeDesign uses
' it to build effect letter codes, sign columns and contrasts of a random response, and to find
' each added factor's generator. BuildLabels then combines those generators into one label list.
' So LevelCount must be set before InitializeDesign, and Labels and EffectCount before
' BuildLabels. Failures set ErrorMessage and return early, and long loops call
' ChartHelpers.PollForCancel periodically.
Namespace Reporting
Partial Friend NotInheritable Class FactorialAnalyzer

    Private Sub InitializeDesign()
        ' With one replicate, the base factors are the LevelCount ones whose full factorial fills
        ' the runs. The remaining factors are the added ones counted in EffectCount.
        If ReplicateCount = 1 Then
            GroupIndex = LevelCount
        Else
            GroupIndex = FactorCount
        End If
        EffectCount = FactorCount - GroupIndex
        ' One column per non-empty subset of base factors, e.g. GroupIndex 3 gives 7 columns.
        LevelColumnCount = CInt(2 ^ GroupIndex - 1)
        ReDim _levelCodes(LevelColumnCount + 1)
        CharIndex = 0
        SampleIndex = 0
        _levelCodes(0) = StringTable.ReadString(50523)

        ' Build the letter codes of all effects.
        Do
            If SampleIndex Mod 20 = 0 Then ChartHelpers.PollForCancel()
            SampleIndex = SampleIndex + 1
            ' Each pass adds a new letter, then appends it to every earlier code, giving A; B, AB;
            ' C, AC, BC, ABC. The inner For bound is fixed on entry, so growing SampleIndex does
            ' not extend it, and the totals 1, 3, 7, ... stop exactly at LevelColumnCount.
            DefaultFormat = Chr(CharIndex + 65)
            _levelCodes(SampleIndex) = DefaultFormat
            For CharCount = 1 To SampleIndex - 1
                SampleIndex = SampleIndex + 1
                _levelCodes(SampleIndex) = _levelCodes(CharCount) & DefaultFormat
            Next
            CharIndex = CharIndex + 1
        Loop While SampleIndex < LevelColumnCount

        ReDim Observation(SampleCount)
        ReDim CategoryLabels(EffectCount)
        ReDim Labels(EffectCount)
        ReDim Weights(MaxRows)
        ReDim Scores(LevelColumnCount)
        ReDim Projections(FactorCount)
        ReDim RowOrder(LevelColumnCount)
        If ModelOrder > 1 Then
            GenerateSignMatrix(EndOffset, Basis)
        End If
        ReDim Matrix(SampleCount, LevelColumnCount)

        ' Sign columns and contrasts of a random response.
        For SampleIndex = 1 To SampleCount
            If SampleIndex Mod 10 = 0 Then ChartHelpers.PollForCancel()
            Observation(SampleIndex) = TextBuilder.NextDouble()
            For CharIndex2 = 1 To LevelColumnCount
                CharCount = 1
                ValueDigits = Len(_levelCodes(CharIndex2))
                For CharIndex = 1 To ValueDigits
                    ' Maps letter A to design column 1. A column's sign is the product of its
                    ' letters' design signs, so each -1 flips it.
                    CharCode = Asc(Mid(_levelCodes(CharIndex2), CharIndex, 1)) - 64
                    If _designMatrix(SampleIndex, CharCode) = -1 Then
                        CharCount = -CharCount
                    End If
                Next
                Matrix(SampleIndex, CharIndex2) = CharCount
                Scores(CharIndex2) = Scores(CharIndex2) + CharCount * Observation(SampleIndex)
            Next
            For CharIndex = 1 To FactorCount
                Projections(CharIndex) = Projections(CharIndex) + Observation(SampleIndex) * _designMatrix(SampleIndex, CharIndex)
            Next
            If ModelOrder > 1 Then
                For CharIndex = 1 To MaxRows
                    CharCount = Basis(ModelIndexMap(SampleIndex), CharIndex)
                    Weights(CharIndex) = Weights(CharIndex) + CharCount * Observation(SampleIndex)
                Next
            End If
        Next

        ' Find the generator of each added factor.
        For RowIndex = 1 To EffectCount
            CharIndex = RowIndex + GroupIndex
            For CharIndex2 = 1 To LevelColumnCount
                ' With random responses, equal absolute sums identify the effect column matching
                ' the added factor's column up to sign. That code plus the factor's letter forms
                ' the generator word, e.g. AB with factor C gives ABC.
                If Math.Abs(Scores(CharIndex2)) = Math.Abs(Projections(CharIndex)) Then
                    Labels(RowIndex) = _levelCodes(CharIndex2) & Chr(CharIndex + 64)
                    ' Forces an early exit. After Next the counter passes LevelColumnCount + 10,
                    ' while a loop without a match ends at LevelColumnCount + 1, which the check
                    ' below detects.
                    CharIndex2 = LevelColumnCount + 10
                End If
            Next
            If CharIndex2 < LevelColumnCount + 10 Then
                ErrorMessage = StringTable.ReadString(1054604)
                Exit Sub
            End If
        Next
        Caption = ""

        If ModelOrder > 1 Then
            ReDim Covariance(SampleCount, SampleCount)
            ReDim Coefficients(MaxRows)
            For SampleIndex = 1 To SampleCount
                If SampleIndex Mod 10 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(1054695) & SampleIndex)
                End If
                For CharIndex2 = 1 To MaxRows
                    ' Coefficients(j) sums the squares of basis column j over all runs; it
                    ' normalises that column below.
                    Coefficients(CharIndex2) = Coefficients(CharIndex2) + Basis(ModelIndexMap(SampleIndex), CharIndex2) ^ 2
                Next
            Next
            For SampleIndex = 1 To SampleCount
                If SampleIndex Mod 2 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(1054728) & SampleIndex)
                End If
                For ColumnIndex = 1 To SampleCount
                    For CharIndex2 = 1 To MaxRows
                        ' Each entry sums, over basis columns, the product of the two runs' values
                        ' divided by that column's sum of squares.
                        Covariance(SampleIndex, ColumnIndex) = Covariance(SampleIndex, ColumnIndex) + CDbl(Basis(ModelIndexMap(SampleIndex), CharIndex2)) * Basis(ModelIndexMap(ColumnIndex), CharIndex2) / Coefficients(CharIndex2)
                    Next
                Next
            Next

            ' Effects that carry a block component.
            ReDim RowOrder(LevelColumnCount)
            ReDim PointOrder(LevelColumnCount)
            MinRows = 0
            For CharIndex2 = 1 To LevelColumnCount
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(1054761) & CharIndex2 & StringTable.ReadString(278327) & LevelColumnCount)
                AxisScale = 0
                For SampleIndex = 1 To SampleCount
                    For ColumnIndex = 1 To SampleCount
                        ' AxisScale is the quadratic form of this effect's sign column with
                        ' Covariance. Columns above GlobalSettings.ChartScale are listed in
                        ' RowOrder, flagged in PointOrder and counted by MinRows.
                        AxisScale += Matrix(SampleIndex, CharIndex2) * Matrix(ColumnIndex, CharIndex2) * Covariance(SampleIndex, ColumnIndex)
                    Next
                Next
                If AxisScale > GlobalSettings.ChartScale Then
                    MinRows = MinRows + 1
                    RowOrder(MinRows) = CharIndex2
                    PointOrder(CharIndex2) = 1
                End If
            Next
        End If
    End Sub

    Private Sub BuildLabels()
        ' Each generator at most doubles the list plus one, so EffectCount generators need at most
        ' 2^EffectCount - 1 slots.
        MaxCode = CInt(2 ^ EffectCount - 1)
        ReDim CategoryLabels(MaxCode)
        ListCount = 0
        For CharIndex2 = 1 To EffectCount
            If CharIndex2 Mod 20 = 0 Then ChartHelpers.PollForCancel()
            ListCount = ListCount + 1
            CategoryLabels(ListCount) = Labels(CharIndex2)
            If ListCount > 1 Then
                ' PreviousCount is fixed first, so the new generator combines only with entries
                ' present before it, not with candidates added in this pass.
                PreviousCount = ListCount - 1
                For Alpha = 1 To PreviousCount
                    Candidate = CategoryLabels(Alpha) & Labels(CharIndex2)
                    TextUtilities.EncodeRotatedText(Candidate)
                    ColorBlue = 0
                    ' Linear duplicate search; setting ColorGreen to ListCount ends it early, and
                    ' only unseen candidates are appended.
                    For ColorGreen = 1 To ListCount
                        If CategoryLabels(ColorGreen) = Candidate Then
                            ColorBlue = 1
                            ColorGreen = ListCount
                        End If
                    Next
                    If ColorBlue = 0 Then
                        ListCount = ListCount + 1
                        CategoryLabels(ListCount) = Candidate
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub ValidatePeriod()
        LevelCount = 0
        For CharIndex = 0 To FactorCount + EndOffset
            ' Seeks k with 2^k equal to runs per replicate, e.g. SampleCount 16 and ReplicateCount
            ' 2 give 8, so LevelCount is 3. A non-power ratio never matches, and a match at k = 0
            ' leaves LevelCount at 0 and is rejected.
            If 2 ^ CharIndex = SampleCount / ReplicateCount Then
                LevelCount = CharIndex
                CharIndex = FactorCount + EndOffset
            End If
        Next
        If LevelCount = 0 Then
            ErrorMessage = StringTable.ReadString(1054794)
            Exit Sub
        End If
        ' Checks run in order; the first failure sets ErrorMessage and returns.
        If ColorRed = 1 Then
            ErrorMessage = StringTable.ReadString(1054871)
            Exit Sub
        End If
        If DisplayMode > 0 AndAlso EndOffset = 0 Then
            ErrorMessage = StringTable.ReadString(1054962)
            Exit Sub
        End If
    End Sub

End Class
End Namespace
