' Builds one text line listing each covariate's variable label and its formatted value for a given
' row of the model state.
Namespace Reporting
Partial Module ReportBuilder2
    Public Function FormatCovarianceRow(ByRef rowIndex As Integer, ByRef state As MixedModelData.ModelState) As String
        Dim i As Integer, index As Integer
        Dim CovList As String , temp As String , RetVal As String
        ' With no covariates the result is empty; otherwise it starts with a table prefix string.
        If state.Model.COV.NumCovVars = 0 Then
            CovList = ""
        Else : CovList = StringTable.ReadString(927975)
            For i = 1 To state.Model.COV.NumCovVars
                ' CovVarId maps covariate position i to its index in Vars, while Value takes the
                ' row and that same position i.
                index = state.Model.COV.CovVarId(i)
                temp = state.Model.Vars(index).VarNameLabel & StringTable.ReadString(566560) & ListSamples.FormatNumberValue(state.Model.COV.Value(rowIndex, i), state.FormatStrings(8))
                ' The separator goes only between entries, so three covariates give prefix, a,
                ' separator, b, separator, c.
                If i = 1 Then
                    CovList = CovList & temp
                Else : CovList = CovList & StringTable.ReadString(193492) & temp
                End If
            Next i
        End If
        RetVal = CovList
        Return RetVal
    End Function

End Module
End Namespace
