' Builds a symmetric matrix from packed lower-triangle values, inverts it, and uses a Cholesky
' factor of the same data to derive per-parameter scales, a normalised matrix and a quantile
' margin. It then writes report rows. BuildDesignMatrix must run before WriteResults, because
' WriteResults reads Margin to form each row's limits. Headers are written lazily: IterationCount
' is reset to 0, and WriteHeaderRows sets it back to 1.
Imports System.Math


Namespace Reporting
Partial Friend NotInheritable Class PlotGenerator

    Private Sub BuildDesignMatrix()
        ReDim DesignMatrix(ParamLimit, ParamLimit)
        FlatCounter = 0

        ' Unpacks a row-wise lower triangle and mirrors it. With ParamLimit 3, FlatCounter 1..6
        ' fills (1,1), (1,2), (2,2), (1,3), (2,3) and (3,3).
        For ElementIndex = 1 To ParamLimit
            For CharIndex = 1 To ElementIndex
                FlatCounter = FlatCounter + 1

                DesignMatrix(CharIndex, ElementIndex) = HessianCopy(FlatCounter)
                DesignMatrix(ElementIndex, CharIndex) = HessianCopy(FlatCounter)
            Next CharIndex
        Next ElementIndex
' Find the Inverse Matrix
        Call MatrixPrintHelpers.InvertWithDeterminant(DesignMatrix, ParamLimit, ScaleValue, (Tolerance2))
        ' HessianPacked receives the first ParameterCount packed values, and the decomposition
        ' below works on it.
        For ElementIndex = 1 To ParameterCount
            HessianPacked(ElementIndex) = HessianCopy(ElementIndex)
        Next ElementIndex

        ' With too few observations there are no residual degrees of freedom, so SumValue -1 and
        ' scales of -9999 act as flags.
        If NumObservations <= ParamLimit - AdjustCount Then
            SumValue = -1.0#
            For ElementIndex = 1 To ParamLimit
                StepScale(ElementIndex) = -9999.0#
            Next ElementIndex
        Else
            ' Guards the division; a non-positive divisor gives SumValue 0.
            If ObservationCount - ParamLimit + AdjustCount > 0 Then
                SumValue = PriorValue / (ObservationCount - ParamLimit + AdjustCount)
            Else
                SumValue = 0.0#
            End If

            StatusCode = 0
            Call FitRoutines.CholeskyDecompose(ParamLimit, StatusCode, Tolerance, ParamStatus, HessianPacked)
            ReDim CovarianceMatrix(ParamLimit, ParamLimit)
            ' A nonzero status zeroes every scale and leaves CovarianceMatrix as freshly allocated
            ' by the ReDim above.
            If StatusCode <> 0 Then
                For ElementIndex = 1 To ParamLimit
                    StepScale(ElementIndex) = 0.0#
                Next ElementIndex
            Else
                ' Each pass feeds the unit vector for GroupIndex to SolveCholesky. The resulting
                ' diagonal entry times |SumValue| is the squared scale: Direction(G)=4 and
                ' SumValue=0.25 give StepScale 1.
                For GroupIndex = 1 To ParamLimit
                    For ElementIndex = 1 To ParamLimit
                        Direction(ElementIndex) = 0.0#
                    Next ElementIndex
                    Direction(GroupIndex) = 1.0#
                    Call FitRoutines.SolveCholesky(ParamLimit, ParameterCount, Tolerance, ParamStatus, HessianPacked, Direction)
                    StepScale(GroupIndex) = Sqrt(Direction(GroupIndex) * Abs(SumValue))
                    For ElementIndex = 1 To GroupIndex
                        ScratchProduct = StepScale(GroupIndex) * StepScale(ElementIndex)
                        ' A zero product is replaced by 1 to avoid dividing by zero. When the
                        ' scales are nonzero, diagonal entries come out as 1.
                        If ScratchProduct = 0.0# Then ScratchProduct = 1.0#
                        CovarianceMatrix(GroupIndex, ElementIndex) = Abs(SumValue) * Direction(ElementIndex) / ScratchProduct
                        CovarianceMatrix(ElementIndex, GroupIndex) = CovarianceMatrix(GroupIndex, ElementIndex)
                    Next ElementIndex
                Next GroupIndex
            End If
        End If

        SqrtAbsSum = Sqrt(Abs(SumValue))
        ResidualDf = ObservationCount - ParamLimit
        If ResidualDf > 0.0# Then
            ' The quantile is taken at Alpha/2, so an Alpha of 0.05 asks for 0.025 with ResidualDf
            ' degrees of freedom. Its absolute value is used as a symmetric margin.
            Margin = Abs(DistributionFunctions.ComputeQuantile(Alpha / 2.0#, ResidualDf))
        Else
            Margin = 0.0#
        End If

    End Sub
    Private Sub WriteHeaderRows()
        IterationCount = 1
        Call AutoReportModule.SetReportTitleOnly(Captions(15), 0, ReportCursor)
        Call AutoReportModule.Invoke(Captions(27), 0, Captions(53), 0, Captions(19), 0, Captions(29), 0, Captions(35), 0, ReportCursor)
        Call AutoReportModule.Invoke(Captions(28), 0, TitleSuffix, 0, TitleSuffix, 0, FooterText, 0, FooterText, 0, Captions(33), 0, ReportCursor)
    End Sub
    Private Sub WriteResults()
        If SymbolIndex = 0 Then Exit Sub
        ' Zeroing IterationCount makes the first row trigger WriteHeaderRows, which sets it to 1
        ' so the headers appear once.
        IterationCount = 0
        Call AutoReportModule.WriteSectionList(144, 15, HeaderRows, SectionItems)
        RowLimit = 0
        For ObsIndex = 1 To NumObservations
            ' Every 1000th observation, it polls for cancellation and appends a progress note.
            If ObsIndex Mod 1000 = 0 Then
                Call ChartHelpers.PollForCancel()
                Call StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(570508) & ObsIndex)
            End If
            If IterationCount = 0 Then Call WriteHeaderRows()
            Call SolveSystem()
            ' -1.7E+308 marks a missing value and is carried into both limits. Otherwise
            ' ScratchValueC 10, Margin 2 and StoredValueA 0.5 give limits 9 and 11.
            If ScratchValueC <> -1.7E+308 Then
                UpperLimit = ScratchValueC + Margin * StoredValueA
                LowerLimit = ScratchValueC - Margin * StoredValueA
            Else
                UpperLimit = -1.7E+308
                LowerLimit = -1.7E+308
            End If
            ' Columns are index, fitted value, ScratchValueC, lower limit, upper limit and
            ' observed value.
            Call AutoReportModule.AppendValues(ObsIndex, 0, FittedValues(ObsIndex), DecimalPlaces, ScratchValueC, DecimalPlaces, LowerLimit, DecimalPlaces, UpperLimit, DecimalPlaces, ObservedValues(ObsIndex), DecimalPlaces, ReportCursor, "", 0)
        Next ObsIndex
        Call AutoReportModule.ApplyKeepTogetherLayout(ReportCursor, MatrixPrintHelpers.Defaults.Alternative, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub
    Private Sub WriteSummaryTable()
        If VerboseFlag = 1 Then
            Call AutoReportModule.SetReportTitleOnly(Captions(13), 0, ReportCursor)
            ReDim ValueRow(4)
            ' Only up to four parameter names fit the row; slots beyond ParamLimit stay
            ' unassigned.
            For CharIndex = 1 To 4
                If CharIndex <= ParamLimit Then ValueRow(CharIndex) = ParamNames(CharIndex)
            Next CharIndex
            Call AutoReportModule.Invoke(StringTable.ReadString(834550), 0, Captions(30), 0, "", 0, ReportCursor)
            Call AutoReportModule.Invoke(StringTable.ReadString(132686), 0, Captions(32), 0, Captions(32), 0, ValueRow(1), 0, ValueRow(2), 0, ValueRow(3), 0, ValueRow(4), 0, ReportCursor)
        End If
    End Sub
    Private Sub WriteEigenSummary()
        If VerboseFlag = 1 Then
            ReDim ParamRow(4)
            ' Values past the fourth parameter are dropped, matching the four value columns.
            For ElementIndex = 1 To ParamLimit
                If ElementIndex <= 4 Then ParamRow(ElementIndex) = ParamValues(ElementIndex)
            Next ElementIndex
            Call AutoReportModule.AppendValues(IterationNo, DecimalPlaces, PriorValue, DecimalPlaces, Damping, DecimalPlaces, ParamRow(1), DecimalPlaces, ParamRow(2), DecimalPlaces, ParamRow(3), DecimalPlaces, ParamRow(4), DecimalPlaces, ReportCursor, "", 0)
        End If
    End Sub

End Class
End Namespace
