Namespace Reporting
    ''' <summary>
    ''' Steps on the continuous variables of a model's terms and design columns (MLVarCCType.V),
    ''' used when the contrast of a term is built.
    ''' </summary>
    Partial Module ContinuousOps

        ''' <summary>
        ''' 1 when design column x carries exactly the continuous variables of term Term (the same
        ''' count, each of the term's found among the column's), else 0. SetupTermContrast zeroes
        ''' the columns that give 0. ok is set to 0.
        ''' </summary>
        Public Function HasContinuousVars(ByRef ok As Integer, ByVal Term As Integer, ByVal x As Integer, ByRef Mdl As LogLinearModels.MdlModelType) As Integer
            ok = 0
            Dim numTerm As Integer = Mdl.Terms(Term).V.NumContinuousVars
            If Mdl.df(x).V.NumContinuousVars <> numTerm Then Return 0
            If CountMatchingCont(ok, Mdl.Terms(Term).V.ContinuousVarId, Mdl.df(x).V.ContinuousVarId) = numTerm Then Return 1
            Return 0
        End Function

        ''' <summary>
        ''' The number of variable ids in a (from index 1, zeros skipped) that also stand in b
        ''' (from index 1). ok is set to 0.
        ''' </summary>
        Public Function CountMatchingCont(ByRef ok As Integer, ByVal a() As Integer, ByVal b() As Integer) As Integer
            ok = 0
            Dim count As Integer = 0
            If a Is Nothing Or b Is Nothing Then Return 0
            For i As Integer = 1 To UBound(a)
                If a(i) <> 0 Then
                    For j As Integer = 1 To UBound(b)
                        If b(j) = a(i) Then
                            count += 1
                            Exit For
                        End If
                    Next j
                End If
            Next i
            Return count
        End Function

    End Module
End Namespace
