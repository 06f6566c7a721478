' Each of three shared helpers builds a VarSelFrm and shows it modally only when its ColumnTotal
' is above zero. On success it copies SelectionSpec into the caller's ByRef variable, then
' disposes the form. PromptForVariable returns the text and a Boolean. The other two convert the
' text with CInt after an IsNumeric check and return DialogResult.OK or Cancel.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class VarSelFrm
    Inherits Form

    Friend Shared Function PromptForVariable(ByRef GroupVar As String, ByVal AllowNumeric As Boolean, ByVal AllowNonNumeric As Boolean, ByVal VarLabel As String, ByVal DefaultEntry As String, ByVal MainClassPtr As Object) As Boolean
        Dim OK As Boolean
        With New VarSelFrm(GroupVar, AllowNumeric, AllowNonNumeric, VarLabel, DefaultEntry, MainClassPtr, False, AppEnums.SettingKey.One)
            If .ColumnTotal > 0 Then
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' A selection is taken only when the dialog returns OK and _isCancelled is
                    ' True; otherwise GroupVar keeps its input.
                    If ._isCancelled Then
                        GroupVar = .SelectionSpec
                        OK = True
                    Else
                        OK = False
                    End If
                End If
            End If
            ' Runs on every path, including when ColumnTotal is zero and no dialog was shown.
            .Dispose()
        End With
        Return OK
    End Function

    Friend Shared Function SelectVariableNumber(ByRef GroupVar As Integer, dataSet As AppEnums.SettingKey, ByVal AllowNumeric As Boolean, ByVal VarLabel As String, ByVal MainClassPtr As Object) As DialogResult
        Dim OK As Boolean
        ' The current number reaches the form as text, so 7 becomes "7".
        Dim groupText As String = CStr(GroupVar)
        ' AllowNumeric fills the constructor's third argument here, while PromptForVariable passes
        ' it as the second.
        With New VarSelFrm(groupText, False, AllowNumeric, VarLabel, "", MainClassPtr, True, dataSet)
            If .ColumnTotal > 0 Then
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    If ._isCancelled Then
                        ' A non-numeric spec yields Cancel, so CInt never receives text.
                        If IsNumeric(.SelectionSpec) Then
                            GroupVar = CInt(.SelectionSpec)
                            OK = True
                        Else
                            OK = False
                        End If
                    Else
                        OK = False
                    End If
                End If
            End If
            .Dispose()
        End With
        If OK Then Return DialogResult.OK Else Return DialogResult.Cancel
    End Function

    Friend Shared Function SelectFilteredVariable(ByRef GroupVar As Integer, ByRef filterType As AppEnums.FilterType, ByVal MainClassPtr As Object) As DialogResult
        Dim OK As Boolean
        Dim groupText As String = CStr(GroupVar)
        ' filterType is passed ByRef but never assigned in this method.
        With New VarSelFrm(groupText, filterType, False, False, StringTable.ReadString(493444), MainClassPtr)
            If .ColumnTotal > 0 Then
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    If ._isCancelled Then
                        If IsNumeric(.SelectionSpec) Then
                            GroupVar = CInt(.SelectionSpec)
                            OK = True
                        Else
                            OK = False
                        End If
                    Else
                        OK = False
                    End If
                End If
            End If
            .Dispose()
        End With
        If OK Then Return DialogResult.OK Else Return DialogResult.Cancel
    End Function

    Private Enum AddMode As Integer
        Numeric = 1
        Text = 2
        Mixed = 3
    End Enum
End Class
End Namespace
