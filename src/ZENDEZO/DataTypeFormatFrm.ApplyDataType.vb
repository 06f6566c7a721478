' Moves a variable's data type and display format between this form's controls and an undoable
' change, and builds number-format strings piece by piece. SelectDataTypeRadio shows
' _currentVarInfo in the radio buttons, and ApplyDataType reads the controls back and submits a
' change only if the type or format differs. Each Add member supplies one part of a format string,
' either by returning it or by appending to a ByRef string.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DataTypeFormatFrm
    Inherits System.Windows.Forms.Form

    Private Sub SelectDataTypeRadio()
        Select Case _currentVarInfo.DataType
            Case Values.DataKind.Secondary
                RadioButton2.Checked = True
            Case Values.DataKind.Tertiary
                RadioButton1.Checked = True
            ' Any kind other than Secondary or Tertiary selects RadioButton3.
            Case Else
                RadioButton3.Checked = True
        End Select
    End Sub

    Private Sub ApplyDataType()
        Dim myInfo As AppEnums.VarInfoType
        ' If no radio is checked, DataType keeps the structure's default value.
        If RadioButton3.Checked Then
            myInfo.DataType = Values.DataKind.Primary
        ElseIf RadioButton2.Checked Then
            myInfo.DataType = Values.DataKind.Secondary
        ElseIf RadioButton1.Checked Then
            myInfo.DataType = Values.DataKind.Tertiary
        End If
        Dim isSameDataType As Boolean
        If myInfo.DataType <> _currentVarInfo.DataType Then
            isSameDataType = True
        End If

        myInfo.Format = Trim(formatNewLabel.Text)
        ' A label matching the upper-cased user-specified string is stored as an empty format.
        If UCase$(myInfo.Format) = _
            RENLEVOGlobals.StringTable(eStatStrs.IDS_USERSPECIFIED) Then myInfo.Format = ""

        If myInfo.Format <> _currentVarInfo.Format Then
            isSameDataType = True
        End If

        ' The flag is set when the type or the format differs from _currentVarInfo, so an
        ' unchanged dialog adds no undo entry.
        If isSameDataType Then
            Dim cmd As New RangeUndoAction(AppEnums.SettingKey.Two, _selectedIndex, myInfo)
            ' Going through the undo manager lets the user undo the change.
            AppHost.ActiveDataFactory.GetActiveForm().GetSpread().UndoManager.PerformUndoAction(cmd)
        End If
    End Sub

    Public Function AddDecimalPart() As String
        Dim nDigits As Integer
        nDigits = CInt(SpinBox1.Value)
        ' For example, a SpinBox1 value of 2 gives ".00", while zero or less gives "".
        If nDigits > 0 Then
            Return "." + StrDup(nDigits, "0")
        Else
            Return ""
        End If
    End Function

    Public Function AddIntegerPart(ByVal Type As Boolean) As String
        If Type Then
            Return "#,"
        Else
            Return "0"
        End If
    End Function

    Public Function AddSpecialFormat() As String
        Dim i As System.Windows.Forms.ListViewItem
        If formatSpecialListView.SelectedIndices Is Nothing Then Return Nothing
        ' A missing selection, or more than one selected item, returns Nothing.
        If formatSpecialListView.SelectedIndices.Count <> 1 Then Return Nothing
        i = formatSpecialListView.SelectedItems.Item(0)
        Return ListSamples.StripSpecialCharacters(i.SubItems.Item(1).Text)

    End Function
    Public Sub AddNegativePart(ByRef F As String)
        ' RadioButton4 leaves F unchanged; each other choice appends a second copy of F.
        If RadioButton4.Checked Then
        ElseIf RadioButton5.Checked Then
            F = F + "(" + F + ")"
        ElseIf RadioButton9.Checked Then
            F = F + "-" + F
        ElseIf RadioButton8.Checked Then
            F = F + "[Red](" + F + ")"
        End If
    End Sub

    Public Sub AddCurrencySym(ByRef F As String)
        Dim Curr As String
        Dim Space As String
        Curr = CStr(ComboBox1.SelectedItem)
        Space = " "
        ' When the "other" entry is selected, both the symbol and the space are dropped.
        If Curr = RENLEVOGlobals.StringTable(eStatStrs.IDS_OTHER) Then
            Curr = ""
            Space = ""
        End If
        ' RadioButton7 puts the symbol before the format, otherwise it goes after; CheckBox2 adds
        ' the space.
        If RadioButton7.Checked Then
            If CheckBox2.Checked Then
                F = Curr + Space + F
            Else
                F = Curr + F
            End If
        Else
            If CheckBox2.Checked Then
                F = F + Space + Curr
            Else
                F = F + Curr
            End If

        End If
    End Sub

    Public Sub AddPercentSym(ByRef F As String)
        If CheckBox3.Checked Then
            F = F + "%"
        Else
            F = F + ChrW(&HA67A)
        End If
    End Sub

    Public Sub AddExponentE(ByRef F As String)
        If CheckBox4.Checked Then
            F = F + "E+"
        Else
            F = F + "E"
        End If
    End Sub
End Class
End Namespace
