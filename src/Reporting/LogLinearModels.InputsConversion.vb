Namespace Reporting
Partial Module LogLinearModels

    Partial Public Structure AnalysisOptions

        Partial Public Structure InputsRecord
            ''' <summary>
            ''' The raw two-by-two counts as the parameter record the score, interval and
            ''' hypothesis methods take (Prop2Inference2014 hands Inputs to Score.T, CI.T and
            ''' Hyp.T): the four cells go to slots 20 to 23 in the order Evaluator and
            ''' ProbabilityBounds read them (group 1 events and non-events, group 2 events and
            ''' non-events), and ParamCount 0 lets Evaluator.UpdateAggregateTotals derive the
            ''' group sizes and proportions from them.
            ''' </summary>
            Public Shared Widening Operator CType(ByVal inputs As InputsRecord) As Reporting2.SimulationParams
                Dim result As Reporting2.SimulationParams
                result.ParamValue20 = inputs.Group1Count
                result.ParamValue21 = inputs.Group1Rest
                result.ParamValue22 = inputs.Group2Count
                result.ParamValue23 = inputs.Group2Rest
                result.ParamCount = 0
                Return result
            End Operator
        End Structure

    End Structure

End Module
End Namespace
