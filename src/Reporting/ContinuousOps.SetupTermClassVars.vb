Namespace Reporting
    ''' <summary>
    ''' Steps on the class and continuous variables of a model's terms.
    ''' </summary>
    Partial Module ContinuousOps

        ''' <summary>
        ''' Splits the variables of term termNo into its class variables (ClassVarId, NumClassVars)
        ''' and its continuous variables, the covariates (ContinuousVarId, NumContinuousVars): a
        ''' variable with no levels (NumLevels below 1) is a covariate, as BuildModelTerms counts it.
        ''' Both lists are 1-based, in the term's variable order.
        ''' </summary>
        Public Sub SetupTermClassVars(ByVal termNo As Integer, ByRef model As LogLinearModels.MdlModelType)
            With model.Terms(termNo)
                .V.NumClassVars = 0
                .V.NumContinuousVars = 0
                ReDim .V.ClassVarId(.NumVars)
                ReDim .V.ContinuousVarId(.NumVars)
                For n As Integer = 1 To .NumVars
                    Dim v As Integer = .VarId(n)
                    If model.Vars(v).NumLevels < 1 Then
                        .V.NumContinuousVars = .V.NumContinuousVars + 1
                        .V.ContinuousVarId(.V.NumContinuousVars) = v
                    Else
                        .V.NumClassVars = .V.NumClassVars + 1
                        .V.ClassVarId(.V.NumClassVars) = v
                    End If
                Next n
                ReDim Preserve .V.ClassVarId(.V.NumClassVars)
                ReDim Preserve .V.ContinuousVarId(.V.NumContinuousVars)
            End With
        End Sub

    End Module
End Namespace
