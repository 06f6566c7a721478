Namespace Reporting
Partial Friend NotInheritable Class DiagnosticAccuracyModel

    ''' <summary>
    ''' Prepares the report's rulers, 0 to 17 (as declared), which the section writers apply and
    ''' nothing else sets, in AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Private Sub InitializeOutput()
        RulerKinds = AutoReportModule.PlainRulers(17)
    End Sub

    Private Sub WriteConditionalEffects()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("DiagnosticAccuracyModel.WriteConditionalEffects")
    End Sub

    Private Sub WriteConditionalPower()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("DiagnosticAccuracyModel.WriteConditionalPower")
    End Sub

    Private Sub WriteUnconditionalTable()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("DiagnosticAccuracyModel.WriteUnconditionalTable")
    End Sub

    Private Sub WriteUnconditionalPlot()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("DiagnosticAccuracyModel.WriteUnconditionalPlot")
    End Sub

    Private Sub BuildTableFormat()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("DiagnosticAccuracyModel.BuildTableFormat")
    End Sub

    Private Sub WriteComparisonTable(ByVal term As Integer, ByVal kind As Integer, ByVal inputSlot As Integer, ByVal editSlot As Integer, ByVal firstSection As Integer, ByRef pageCount As Integer, ByRef pageNames() As String)
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("DiagnosticAccuracyModel.WriteComparisonTable")
    End Sub

    Private Sub WriteGroupLocations(ByRef pageCount As Integer, ByRef pageNames() As String)
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("DiagnosticAccuracyModel.WriteGroupLocations")
    End Sub

    Private Sub WriteProportionateDifferences(ByRef pageCount As Integer, ByRef pageNames() As String)
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("DiagnosticAccuracyModel.WriteProportionateDifferences")
    End Sub

    Private Sub WriteGroupDifferences(ByRef pageCount As Integer, ByRef pageNames() As String)
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it does.
        Throw New NotSupportedException("DiagnosticAccuracyModel.WriteGroupDifferences")
    End Sub

    ''' <summary>
    ''' The null model of the conditional logistic fit, the step its twin AreaCalculator takes at
    ''' the same point (SummarizeNullModel): the model refitted with no columns but the intercept
    ''' term's, whose log-likelihood is LLMin (the intercept-only model the term search starts
    ''' from), the base of the share LastNormGrad, which is then taken again by the same rule as
    ''' after the full fit.
    ''' </summary>
    Private Sub ComputeModelSummary()
        Dim nullLogLike As Double = ModelFitting.FitInterceptOnlyModel(ObservationTypesAlt, PrimaryCurve, _subModel, OwnerPanel)
        If Len(PrimaryCurve.ErrorMessage) > 0 Then Exit Sub
        PrimaryCurve.LLMin = nullLogLike
        If PrimaryCurve.LogLike > PrimaryCurve.LLMin Then
            PrimaryCurve.LastNormGrad = Math.Abs(PrimaryCurve.LLMin - PrimaryCurve.LogLike) / Math.Abs(PrimaryCurve.LLSat - PrimaryCurve.LLMin)
        Else
            PrimaryCurve.LastNormGrad = 0.0#
        End If
    End Sub

End Class
End Namespace
