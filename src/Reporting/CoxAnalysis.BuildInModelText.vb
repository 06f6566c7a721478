' Builds the model's InModel text by joining the names of Vars(1) through Vars(NumXVars - 1), with
' StringTable entry 244252 between entries. MaxOrder chooses how many times each variable whose
' Fixed equals 1 appears. The result is written back through the ByRef argument, so the caller
' sees both InModel and any MaxOrder change.
Namespace Reporting
Partial Friend NotInheritable Class CoxAnalysis
    Private Sub BuildInModelText(ByRef model As LogLinearModels.MdlModelType)

        Dim varIndex, lastIndex As Integer

        ' Vars(0) is never read; when NumXVars is 1 or less the loops do not run and InModel ends
        ' up empty.
        lastIndex = model.NumXVars - 1

        ' Any MaxOrder outside 0 to 4 leaves InModel unchanged.
        Select Case model.MaxOrder

            Case 0
                ' MaxOrder becomes 10000 only after the branch is chosen, so this call still
                ' builds the same text as case 1.
                If (model.MaxOrder = 0) Then
                    model.MaxOrder = 10000
                End If
                model.InModel = ""

                For varIndex = 1 To lastIndex
                    model.InModel = model.InModel & model.Vars(varIndex).VarName
                    If (varIndex < lastIndex) Then
                        model.InModel = model.InModel & StringTable.ReadString(244252)
                    End If
                Next
        Case 1
            model.InModel = ""

            For varIndex = 1 To lastIndex
                model.InModel = model.InModel & model.Vars(varIndex).VarName
                If (varIndex < lastIndex) Then
                    model.InModel = model.InModel & StringTable.ReadString(244252)
                End If
            Next
        Case 2
            model.InModel = ""

            For varIndex = 1 To lastIndex
                model.InModel = model.InModel & model.Vars(varIndex).VarName
                ' With MaxOrder 2, a variable whose Fixed equals 1 appears twice; with 3 and 4,
                ' three and four times.
                If (model.Vars(varIndex).Fixed = 1) Then
                    model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
                End If
                If (varIndex < lastIndex) Then
                    model.InModel = model.InModel & StringTable.ReadString(244252)
                End If
            Next
        Case 3
            model.InModel = ""

            For varIndex = 1 To lastIndex
                model.InModel = model.InModel & model.Vars(varIndex).VarName
                ' For example, with Vars(1) = A (Fixed = 1), Vars(2) = B (not fixed) and NumXVars
                ' = 3, the result is A, A, A, B, with the joining text between each pair.
                If (model.Vars(varIndex).Fixed = 1) Then
                    model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
                    model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
                End If
                If (varIndex < lastIndex) Then
                    model.InModel = model.InModel & StringTable.ReadString(244252)
                End If
            Next
        Case 4
            model.InModel = ""

            For varIndex = 1 To lastIndex
                model.InModel = model.InModel & model.Vars(varIndex).VarName
                If (model.Vars(varIndex).Fixed = 1) Then
                    model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
                    model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
                    model.InModel = model.InModel & StringTable.ReadString(244252) & model.Vars(varIndex).VarName
                End If
                ' The joining text is added only before another variable, so InModel never ends
                ' with it.
                If (varIndex < lastIndex) Then
                    model.InModel = model.InModel & StringTable.ReadString(244252)
                End If
            Next
        End Select

    End Sub

End Class
End Namespace
