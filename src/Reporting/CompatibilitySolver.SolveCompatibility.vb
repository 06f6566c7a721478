' Runs a backward elimination over the terms of a model, starting from ModelString. Each pass
' refits the model once per current term with that term dropped, recording chi-square, degrees of
' freedom and probabilities in parallel step arrays indexed by StepRow, and writing a group row
' for each fit. The admissible reduction with the highest fit probability becomes the new base
' model, and passes repeat until none qualifies. BuildDesign, ComputeDistribution and ProcessNotes
' report failure through _errorMessage, which is checked after every call.
Namespace Reporting
Partial Friend NotInheritable Class CompatibilitySolver

    Private Sub SolveCompatibility()

        Call ResetNotes()
        Beam = 1
        If FactorCount < 4 Then Bay = FactorCount Else Bay = 4
        ' Every step array holds up to Strand rows; row 1 is the starting model.
        ReDim ChiSquareChanges(Strand), StepDF(Strand), DFChanges(Strand), FitProbabilities(Strand), ChangeProbabilities(Strand), BaseSteps(Strand), StepModels(Strand), StepChiSquares(Strand), RemovedTerms(Strand)

        ' Any error from building the design ends the solve before anything is written.
        FitCount = 0 : CurrentModel = ModelString : Call BuildDesign() : If Len(_errorMessage) > 0 Then Return

        ' Bucket is 0 for this first ProcessNotes call and 1 for every later one.
        Call BuildSegmentTable() : StepRow = 1 : Bucket = 0 : Call ProcessNotes() : If Len(_errorMessage) > 0 Then Return

        Description = Prefix
        Pitch = TermCount

        Dim terms(Pitch) As String
        Dim termCodes(Pitch) As Integer
        ' termCodes(Run) becomes the index of the term in TermNames, or stays 0 when no name
        ' matches.
        For Run = 1 To Pitch
            If Run Mod 8 = 0 Then ChartHelpers.PollForCancel()
            terms(Run) = TermStrings(Run)
            For Height = 1 To CombinationCount
                If terms(Run) = TermNames(Height) Then termCodes(Run) = Height : Exit For
            Next Height
        Next Run
        ChartHelpers.PollForCancel()

        ' Row 1 describes the starting fit, so it has no chi-square change and a change
        ' probability of zero.
        ChiSquareChanges(1) = 0.0R : StepChiSquares(1) = LRChiSquares(0) : StepDF(1) = FitDF(0) : StepModels(1) = FitModels(0)
        BaseStep = 1 : BaseSteps(1) = 1 : RemovedTerms(1) = _messages(70)
        FitProbabilities(1) = 1 - DistributionFunctions.ChiSquareCdf(StepChiSquares(StepRow), StepDF(StepRow))
        ChangeProbabilities(1) = 0.0R
        Call WriteHeader()
        Call WriteGroupRow()

        Description = FitModels(0)
        ' Snapshot of Markers, so that every trial removal in a pass starts from the base model's
        ' markers.
        Dim savedMarkers(CombinationCount) As Integer
        For _rowIndex = 1 To CombinationCount
            savedMarkers(_rowIndex) = Markers(_rowIndex)
        Next _rowIndex
        Passes = 0
        BestStep = BaseStep

        Do
            AdmissibleCount = 0
            For Iterations = 1 To Pitch
                If Iterations Mod 8 = 0 Then ChartHelpers.PollForCancel()
                Segments = 0
                ' The trial model first lists every remaining term, joined by the same separator
                ' string used below.
                For Run = 1 To Pitch
                    If Run <> Iterations Then
                        If Segments = 0 Then
                            CurrentModel = terms(Run) : Segments = 1
                        Else
                            CurrentModel = CurrentModel & StringTable.ReadString(37484) & terms(Run)
                        End If
                    End If
                Next Run

                ' Markers are restored from the snapshot up to the dropped term's index, and that
                ' term's marker is cleared.
                For Height = 1 To CombinationCount
                    Markers(Height) = savedMarkers(Height)
                    If terms(Iterations) = TermNames(Height) Then
                        Threshold = Height : Markers(Height) = 0 : Exit For
                    End If
                Next Height

                ' Term indices are treated as bit sets: Height is a sub-term of the dropped term
                ' when (Height And Threshold) = Height. Going from high to low, each marked
                ' sub-term that no remaining term contains is added to the model, and its own
                ' sub-terms are unmarked. For example, if Threshold = 7 and term 3 is added,
                ' markers 1 and 2 are cleared so they are not added again.
                For Height = CombinationCount To 1 Step -1
                    If Markers(Height) = 1 AndAlso (Height And Threshold) = Height Then
                        FlangeCount = 0
                        For Run = 1 To Pitch
                            If Run <> Iterations AndAlso (termCodes(Run) And Height) = Height Then
                                FlangeCount = 1 : Exit For
                            End If
                        Next Run
                        If FlangeCount = 0 Then
                            If Segments = 0 Then
                                Segments = 1 : CurrentModel = TermNames(Height)
                            Else
                                CurrentModel = CurrentModel & StringTable.ReadString(37484) & TermNames(Height)
                            End If
                            For _rowIndex = 1 To Height - 1
                                If Markers(_rowIndex) = 1 AndAlso (Height And _rowIndex) = _rowIndex Then Markers(_rowIndex) = 0
                            Next _rowIndex
                        End If
                    End If
                Next Height

                Call ComputeDistribution() : If Len(_errorMessage) > 0 Then Return
                Bucket = 1 : Call ProcessNotes() : If Len(_errorMessage) > 0 Then Return

                StepRow = StepRow + 1
                BaseSteps(StepRow) = BaseStep
                RemovedTerms(StepRow) = terms(Iterations)
                StepModels(StepRow) = CurrentModel
                StepChiSquares(StepRow) = LRChiSquares(0)
                StepDF(StepRow) = FitDF(0)
                ' Changes are taken against the base step of this pass: a base of chi-square 4.2
                ' on 2 df and a trial of 9.0 on 4 df give a change of 4.8 on 2 df.
                DFChanges(StepRow) = FitDF(0) - StepDF(BaseStep)
                ChiSquareChanges(StepRow) = Math.Abs(LRChiSquares(0) - StepChiSquares(BaseStep))
                FitProbabilities(StepRow) = 1 - DistributionFunctions.ChiSquareCdf(StepChiSquares(StepRow), StepDF(StepRow))
                ChangeProbabilities(StepRow) = 1 - DistributionFunctions.ChiSquareCdf(ChiSquareChanges(StepRow), DFChanges(StepRow))
                ' A removal is admissible only if the reduced model still fits above MinFitProbability and the
                ' chi-square actually changes; among admissible rows, the one with the highest fit
                ' probability wins.
                If FitProbabilities(StepRow) > MinFitProbability And ChiSquareChanges(StepRow) > 0.0R Then
                    AdmissibleCount = AdmissibleCount + 1
                    If AdmissibleCount = 1 Then
                        BestFitProbability = FitProbabilities(StepRow) : BestStep = StepRow
                    ElseIf FitProbabilities(StepRow) > BestFitProbability Then
                        BestStep = StepRow : BestFitProbability = FitProbabilities(StepRow)
                    End If
                End If
                Call WriteGroupRow()
                ' Reaching the row limit aborts the solve with an error that includes Strand.
                If StepRow = Strand Then
                    _errorMessage = _messages(49) & Strand
                    Return
                End If
            Next Iterations

            ' The search stops when no removal in this pass was admissible.
            If AdmissibleCount <= 0 Then Exit Do

            ' Refitting the chosen model refreshes TermStrings, TermCount and Markers, which the
            ' next pass is rebuilt from.
            BaseStep = BestStep
            CurrentModel = StepModels(BestStep)
            Call ComputeDistribution() : If Len(_errorMessage) > 0 Then Return
            Call ProcessNotes() : If Len(_errorMessage) > 0 Then Return

            Description = CurrentModel
            Pitch = TermCount
            ReDim terms(Pitch)
            ReDim termCodes(Pitch)
            For Run = 1 To Pitch
                terms(Run) = TermStrings(Run)
                For Height = 1 To CombinationCount
                    If terms(Run) = TermNames(Height) Then termCodes(Run) = Height : Exit For
                Next Height
            Next Run
            ReDim savedMarkers(CombinationCount)
            For _rowIndex = 1 To CombinationCount
                savedMarkers(_rowIndex) = Markers(_rowIndex)
            Next _rowIndex
        Loop

        ' Strand is cut to the rows actually used, and StepRow now points at the chosen model.
        Strand = StepRow
        StepRow = BestStep
        Call AutoReportModule.WriteCell(_messages(48) & StringTable.ReadString(50523) & StepModels(BestStep), 0, ElementKind, 2, True, True, "", StringTable.ReadString(50523), 0)

        ' The chosen row takes itself as its base before WriteGroupRow writes it again.
        BaseSteps(BestStep) = BestStep
        Call WriteGroupRow()
        Cutoff = 1

        ' Justifies two columns with widths 6 and 10, then applies the keep-together layout to the
        ' written block.
        Dim widths(1) As Integer : widths(0) = 6 : widths(1) = 10
        AutoReportModule.SetColumnJustifications(widths, MatrixPrintHelpers.Defaults.Left, ElementKind)

        AutoReportModule.ApplyKeepTogetherLayout(ElementKind, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

End Class
End Namespace
