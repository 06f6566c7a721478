Namespace Reporting
Partial Module ModelFitting

    ''' <summary>
    ''' The null model of a conditional logistic fit: a copy of the fitted submodel refitted with no
    ''' columns but the intercept term's (none when the model has no intercept), through
    ''' FitConditionalLogistic, which reports into Mdl as for the full fit. Returns its
    ''' log-likelihood.
    ''' </summary>
    Public Function FitInterceptOnlyModel(ByRef Obs() As AnalysisModels.MLObsType, ByRef Mdl As CoxModels.RegressionOutput, ByVal Subm As RegressionMatrices.MLSubModelType, ByRef Panel As ZENDEZO.PanelFrm) As Double
        Dim nullModel As RegressionMatrices.MLSubModelType = CType(Subm.Clone(), RegressionMatrices.MLSubModelType)
        Dim kept As Integer = 0
        ReDim nullModel.IXD(Mdl.Model.NumXs)
        If Mdl.Model.Intercept = 1 Then
            For column As Integer = 1 To Mdl.Model.NumXs
                If Mdl.Model.df(column).Term = 1 Then
                    kept += 1
                    nullModel.IXD(kept) = column
                End If
            Next column
        End If
        nullModel.NumActiveXs = kept
        nullModel.SavePred = 0
        nullModel.SaveHessian = 0
        nullModel.SaveBeta = 0
        FitConditionalLogistic(Obs, Mdl, nullModel, Panel)
        Return nullModel.LogLike
    End Function

End Module
End Namespace
