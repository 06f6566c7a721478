' Builds a text line naming each covariate with its formatted value for one row of the model's
' covariate value table, or an empty string when there are no covariates.
Namespace Reporting
Partial Module ModelConfigLoader

    Public Function FormatCovariance(ByRef row As Integer, ByRef model As MixedModelData.ModelState) As String

        Dim result As String, index As Integer
        Dim varId As Integer
        Dim term As String
        If model.Proc.Mdl.COV.NumCovVars = 0 Then
            result = ""
        Else
            result = "Values of Covariates to be used: " & vbCrLf & vbCrLf
            For index = 1 To model.Proc.Mdl.COV.NumCovVars
                ' Covariate positions run from 1, and CovVarId maps each to an index into Vars.
                varId = model.Proc.Mdl.COV.CovVarId(
                    index)
                term = model.Proc.Mdl.Vars(
                    varId).VarNameLabel & " = " & ListSamples.FormatNumberValue(
                        model.Proc.Mdl.COV.Value(row, index),
                        model.Formats(8))
                ' The first term gets no separator, so two covariates give "A = 1, B = 2".
                If index = 1 Then
                    result = result & term
                Else
                    result = result & ", " & term
                End If
            Next index
        End If

        Return result

    End Function
End Module
End Namespace
