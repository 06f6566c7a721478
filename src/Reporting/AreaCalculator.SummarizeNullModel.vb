Namespace Reporting
    Partial Friend NotInheritable Class AreaCalculator

        ''' <summary>
        ''' The null model of the conditional logistic fit: the model refitted with no columns but
        ''' the intercept term's, whose log-likelihood is LogLikeNull, the base of the pseudo R
        ''' squared, which is then taken again by the same rule as after the full fit. A failed fit
        ''' leaves its message in ErrorText for the caller.
        ''' </summary>
        Private Sub SummarizeNullModel()
            Dim nullLogLike As Double = ModelFitting.FitInterceptOnlyModel(ObservedValues, PrimaryCell, _subModel, Panel)
        If Len(PrimaryCell.ErrorText) > 0 Then Exit Sub
            PrimaryCell.LogLikeNull = nullLogLike
            If PrimaryCell.LogLike > PrimaryCell.LogLikeNull Then
                PrimaryCell.PseudoRSquared = Math.Abs(PrimaryCell.LogLikeNull - PrimaryCell.LogLike) / Math.Abs(PrimaryCell.LogLikeSat - PrimaryCell.LogLikeNull)
            Else
                PrimaryCell.PseudoRSquared = 0.0#
            End If
        End Sub

        ''' <summary>The group report, asked for by panel item 12 when the model has groups (Timeout).</summary>
        Private Sub WriteGroupReport()
            ' Stand-in: the first commit holds no part of this report and nothing beside its caller says what it lists.
            Throw New NotSupportedException("AreaCalculator.WriteGroupReport")
        End Sub

        ''' <summary>The group plots, asked for by panel item 127 when the model has groups (Timeout).</summary>
        Private Sub WriteGroupPlots()
            ' Stand-in: the first commit holds no part of these plots and nothing beside their caller says what they draw.
            Throw New NotSupportedException("AreaCalculator.WriteGroupPlots")
        End Sub

        ''' <summary>The detail report of kind PrimaryCell.Revision (1 to 3), asked for by panel items 33 to 35.</summary>
        Private Sub WriteDetailReport()
            ' Stand-in: the first commit holds no part of this report and nothing beside its callers says what each kind lists.
            Throw New NotSupportedException("AreaCalculator.WriteDetailReport")
        End Sub

        ''' <summary>The term table, asked for by panel item 38 when the model has no groups.</summary>
        Private Sub WriteTermTable()
            ' Stand-in: the first commit holds no part of this table and nothing beside its caller says what it lists.
            Throw New NotSupportedException("AreaCalculator.WriteTermTable")
        End Sub

        ''' <summary>The term plot, asked for by panel item 168 when the model has no groups.</summary>
        Private Sub WriteTermPlot()
            ' Stand-in: the first commit holds no part of this plot and nothing beside its caller says what it draws.
            Throw New NotSupportedException("AreaCalculator.WriteTermPlot")
        End Sub

        ''' <summary>
        ''' One plot of kind kind (0 to 3) against model column column, with its panel and edit slots.
        ''' </summary>
        Private Sub PlotVariable(ByVal column As Integer, ByVal kind As Integer, ByVal panelIndex As Integer, ByVal editIndex As Integer, ByVal plotSize As Integer)
            ' Stand-in: the first commit holds no part of these plots and nothing beside their callers says which values each kind plots.
            Throw New NotSupportedException("AreaCalculator.PlotVariable")
        End Sub

        ''' <summary>The report asked for by panel item 128.</summary>
        Private Sub WriteExtraReport()
            ' Stand-in: the first commit holds no part of this report and nothing beside its caller says what it lists.
            Throw New NotSupportedException("AreaCalculator.WriteExtraReport")
        End Sub

        ''' <summary>The report asked for by panel item 138.</summary>
        Private Sub WriteSecondExtraReport()
            ' Stand-in: the first commit holds no part of this report and nothing beside its caller says what it lists.
            Throw New NotSupportedException("AreaCalculator.WriteSecondExtraReport")
        End Sub

        ''' <summary>The report asked for by panel item 139.</summary>
        Private Sub WriteThirdExtraReport()
            ' Stand-in: the first commit holds no part of this report and nothing beside its caller says what it lists.
            Throw New NotSupportedException("AreaCalculator.WriteThirdExtraReport")
        End Sub

    End Class
End Namespace
