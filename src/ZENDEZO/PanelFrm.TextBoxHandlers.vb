Imports VB = Microsoft.VisualBasic
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits System.Windows.Forms.Form

    Private Sub OnDateValueChanged(d As Object, e As EventArgs)
        '7/28/2017
        Dim I As Integer = Array.IndexOf(DateTime1, d)
        ' Reassigning the text below can raise ValueChanged again. While _offsetY is 1, that
        ' nested call returns here before it touches PanelObjects or RangeSolver.
        If _offsetY <> 0 Then Exit Sub
        _offsetY = 1
        Dim txt As String = DateTime1(I).Text
        DateTime1(I).Text = txt
        _offsetY = 0
        ' Stored as an OLE Automation date, counting days from 30 Dec 1899 with the time as a
        ' fraction. For example, noon on 31 Dec 1899 is stored as 1.5.
        PanelObjects(I).V(0) = DateTime1(I).Value.ToOADate
        If PanelObjects(I).NChild > 0 Then
            If DateTime1(I).Enabled Then
                ' Only controls that have children and are enabled pass action code 19 on. A
                ' disabled picker still updates V(0) but triggers nothing further.
                RangeSolver.HandlePanelAction(19, I, PanelObjects, Me)
            End If
        End If
    End Sub

    '8/13/2020
    Private Sub OpenFileForTextBox(d As Object, e As EventArgs)
        Dim I As Integer
        I = Array.IndexOf(Textbox1, d)
        Dim F As String
        ' Every dialog starts from the object's current V(0). The box is written only when the
        ' dialog returns OK, so cancelling leaves both the box and V(0) unchanged.
        Select Case ProcIdNum
            ' Procedure 260 has three file boxes: 1 and 3 open existing files, and 5 chooses a
            ' file to save.
            Case 260
                Select Case I
                    Case 1
                        F = CType(PanelObjects(1).V(0), String)
                        If ProcDataHelpers.ShowOpenDialog(F, 0, Values._FileList.RENLEVO_8) <> DialogResult.OK Then Exit Sub
                        Textbox1(I).Text = F
                    Case 3
                        F = CType(PanelObjects(3).V(0), String)
                        If ProcDataHelpers.ShowOpenDialog(F, 0, Values._FileList.RENLEVO_8) <> DialogResult.OK Then Exit Sub
                        Textbox1(I).Text = F
                    Case 5
                        F = CType(PanelObjects(5).V(0), String)
                        If Not ProcDataHelpers.ShowSaveDialog(F, 0, Values._FileList.RENLEVO_8) = DialogResult.OK Then Exit Sub
                        Textbox1(I).Text = F
                    Case Else
                        F = ""
                End Select
            Case 397
                Select Case I
                    Case 6
                        F = CType(PanelObjects(6).V(0), String)
                        If Not ProcDataHelpers.ShowSaveDialog(F, 0, Values._FileList.RENLEVO_8) = DialogResult.OK Then Exit Sub
                        Textbox1(I).Text = F
                    Case Else
                        F = ""
                End Select
            Case 424
                Select Case I
                    Case 6
                        F = CType(PanelObjects(6).V(0), String)
                        If Not ProcDataHelpers.ShowSaveDialog(F, 0, Values._FileList.RENLEVO_8) = DialogResult.OK Then Exit Sub
                        Textbox1(I).Text = F
                    Case Else
                        F = ""
                End Select
            Case 425
                Select Case I
                    Case 6
                        F = CType(PanelObjects(6).V(0), String)
                        If Not ProcDataHelpers.ShowSaveDialog(F, 0, Values._FileList.RENLEVO_8) = DialogResult.OK Then Exit Sub
                        Textbox1(I).Text = F
                    Case Else
                        F = ""
                End Select
            Case 426
                Select Case I
                    Case 6
                        F = CType(PanelObjects(6).V(0), String)
                        If Not ProcDataHelpers.ShowSaveDialog(F, 0, Values._FileList.RENLEVO_8) = DialogResult.OK Then Exit Sub
                        Textbox1(I).Text = F
                    Case Else
                        F = ""
                End Select
            ' Same as the cases above, except the save dialog uses the ASCII_CSV file list instead
            ' of RENLEVO_8.
            Case 537
                Select Case I
                    Case 6
                        F = CType(PanelObjects(6).V(0), String)
                        If Not ProcDataHelpers.ShowSaveDialog(F, 0, Values._FileList.ASCII_CSV) = DialogResult.OK Then Exit Sub
                        Textbox1(I).Text = F
                    Case Else
                        F = ""
                End Select
        End Select
    End Sub

    Private Sub OnTextBoxLeave2(d As Object, e As EventArgs)
        '2/13/2018
        Dim I As Integer = Array.IndexOf(Textbox1, d)

        ' Spaces are trimmed before storing, so "  abc " is saved as "abc" while the box still
        ' shows the untrimmed text.
        PanelObjects(I).V(0) = Trim(Textbox1(I).Text)
        If PanelObjects(I).NChild > 0 Then
            If Textbox1(I).Enabled Then
                RangeSolver.HandlePanelAction(5, I, PanelObjects, Me)
            End If
        End If

        '2/21/2023
        If SuppressUpdates = False Then
            ' Recolouring is skipped while SuppressUpdates is True. The value and the RangeSolver
            ' call above still happen.
            PanelLoader.ApplyTextColor(Textbox1(I), I, PanelObjects, ProcIdNum, False, "")
        End If

        ' For these procedures, leaving one of the listed boxes reloads the whole panel. The
        ' cursor is reset afterwards whichever box was left.
        Select Case ProcIdNum
            Case 201, 202, 203
                Select Case I
                    Case 130, 60, 149, 150, 151, 152, 148, 203, 205, 211, 216, 220
                        LoadPanelValues()
                End Select
                Cursor.Current = Cursors.Default
            Case 429, 430
                Select Case I
                    Case 205, 247
                        LoadPanelValues()
                End Select
                Cursor.Current = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' The picker opens only when UpdateVersionMajor is 0. It passes F, taken from a companion box,
    ''' with the second flag False; ShowVariableDialog passes True here instead.
    ''' </summary>
    Private Sub ShowVariablePicker(ByRef I As Short, ByRef F As String)
        If GlobalSettings.UpdateVersionMajor = 0 Then '11/20/08
            VarSelFrm.PromptForVariable(Textbox1(I).Text, False, False, Label1(I).Text, F, Me)
            '7/5/2018
            PanelLoader.ApplyTextColor(Textbox1(I), I, PanelObjects, ProcIdNum, True, "")
        End If
    End Sub

    '7/31/2020
    Private Sub OpenPickerForTextBox(ByVal d As Object, ByVal e As System.EventArgs)
        Dim I As Integer
        Dim F As String
        I = Array.IndexOf(Textbox1, d)
        ' The picker is disabled whenever UpdateVersionMajor is non-zero.
        If Not GlobalSettings.UpdateVersionMajor = 0 Then Exit Sub
        Dim HasMult As Boolean
        Select Case ProcIdNum
            Case 260
                Select Case I
                    ' In procedures 260 and 537, boxes are paired by parity: even boxes 6–14 take
                    ' object 1's value and odd boxes 7–15 take object 3's. Box 8, for example, is
                    ' given PanelObjects(1).V(0).
                    Case 6, 8, 10, 12, 14
                        F = CType(PanelObjects(1).V(0), String)
                    Case 7, 9, 11, 13, 15
                        F = CType(PanelObjects(3).V(0), String)
                    Case Else
                        F = ""
                End Select
                ShowVariablePicker(I, F)
            Case 537
                Select Case I
                    Case 6, 8, 10, 12, 14
                        F = CType(PanelObjects(1).V(0), String)
                    Case 7, 9, 11, 13, 15
                        F = CType(PanelObjects(3).V(0), String)
                    Case Else
                        F = ""
                End Select
                ShowVariablePicker(I, F)
            Case Else
                ' For other procedures, the multiple-choice flag is set only when the object's
                ' type is 49.
                HasMult = (PanelObjects(I).Type = 49)
                VarSelFrm.PromptForVariable(Textbox1(I).Text, False, HasMult, Label1(I).Text, F, Me)
                PanelLoader.ApplyTextColor(Textbox1(I), I, PanelObjects, ProcIdNum, True, "")
        End Select
    End Sub

    '2/21/2023
    Private Sub OnFieldTextChanged(d As Object, e As EventArgs)
        Dim I As Integer = Array.IndexOf(Textbox1, d)
        ' The text is written back below, which raises TextChanged again. _changeGuard makes that
        ' nested call do nothing, so the cleanup and the updates run once per edit.
        If _changeGuard = 0 Then
            _changeGuard = 1
            Dim txt As String = Textbox1(I).Text
            ListSamples.RemoveAllOccurrences(txt, Chr(10)) 'newline.
            ListSamples.RemoveAllOccurrences(txt, Chr(13)) 'carriage return.
            ' Pasted line breaks are removed before storing, so "ab" CR LF "cd" becomes "abcd".
            Textbox1(I).Text = txt
            _changeGuard = 0
            'Trim spaces
            PanelObjects(I).V(0) = Trim(Textbox1(I).Text)
            If PanelObjects(I).NChild > 0 Then
                If Textbox1(I).Enabled Then
                    ' Typing passes action code 2, while leaving a box passes code 5. Both fire
                    ' only for enabled boxes whose object has children.
                    RangeSolver.HandlePanelAction(2, I, PanelObjects, Me)
                End If
            End If
            If SuppressUpdates = False Then
                PanelLoader.ApplyTextColor(Textbox1(I), I, PanelObjects, ProcIdNum, False, "")
            End If
            ' The listed ProcIdNum and index pairs reload panel values. Boxes 70 and 71 in
            ' procedures 386 and 389 reload only the first field, and box 75 in procedure 393
            ' refreshes tables without resetting the cursor.
            Select Case ProcIdNum
                Case 157, 152, 158, 159, 373, 427
                    Select Case I
                        Case 205, 247
                            LoadPanelValues()
                    End Select
                    Cursor.Current = Cursors.Default
                    '4/21/2022
                Case 160, 383, 384
                    Select Case I
                        Case 3, 98
                            LoadPanelValues()
                    End Select
                    Cursor.Current = Cursors.Default
                    Exit Sub
                    '4/30/2022
                Case 386, 389
                    Select Case I
                        Case 3, 98
                            LoadPanelValues()
                        Case 70, 71
                            LoadFirstField()
                    End Select
                    Cursor.Current = Cursors.Default
                    Exit Sub
                    '5/20/2022
                Case 161
                    Select Case I
                        Case 3, 21
                            LoadPanelValues()
                    End Select
                    Cursor.Current = Cursors.Default
                    Exit Sub
                    '5/24/2022
                Case 162, 421, 422, 423, 381
                    Select Case I
                        Case 9, 10
                            LoadPanelValues()
                    End Select
                    Cursor.Current = Cursors.Default
                    Exit Sub
                    '6/24/2022
                Case 201, 202, 203
                    Select Case I
                        Case 130, 60, 149, 150, 151, 152, 148, 203, 205, 211, 216, 220
                            LoadPanelValues()
                    End Select
                    Cursor.Current = Cursors.Default
                    '8/28/2023
                Case 393
                    Select Case I
                        Case 75
                            RefreshTables()
                    End Select
            End Select
        End If
    End Sub

    Private Sub OnEntryChanged(d As Object, e As EventArgs)
        '11/15/2017
        Dim F As String
        Dim I As Integer

        ' ComboBox senders are looked up in Combobox1 and all others in Textbox1, so one handler
        ' serves both arrays with the same index space.
        If TypeOf d Is ComboBox Then I = Array.IndexOf(Combobox1, d) Else I = Array.IndexOf(Textbox1, d)
        If GlobalSettings.UpdateVersionMajor <> 0 Then Exit Sub
        '2/11/2019
        Select Case ProcIdNum
            Case 260
                '8/28/2020
                Select Case I
                    Case 2
                        F = CType(PanelObjects(1).V(0), String)
                    Case 4
                        F = CType(PanelObjects(3).V(0), String)
                    Case Else
                        F = ""
                End Select
                ShowVariableDialog(I, F)
                '7/28/2017
            Case 537
                Select Case I
                    Case 2
                        F = CType(PanelObjects(1).V(0), String)
                    Case 4
                        F = CType(PanelObjects(3).V(0), String)
                    Case Else
                        F = ""
                End Select
                ShowVariableDialog(I, F)
            Case Else
                Dim dis As Integer, HasMult As Boolean
                Select Case PanelObjects(I).Type
                    Case 43, 44
                        ' Type 43 passes 1 as the picker's second argument and type 44 passes 0.
                        If PanelObjects(I).Type = 43 Then dis = 1 Else dis = 0
                        Dim txt As String
                        Dim txt2 As String
                        txt = Trim(Combobox1(I).Text)
                        ' A non-empty entry that contains " and " is reduced by
                        ' ListSamples.RemoveAllOccurrences before the picker opens. Any other
                        ' non-empty entry is cleared first.
                        If Len(txt) > 0 Then
                            If InStr(txt, " and ") > 0 Then
                                ListSamples.RemoveAllOccurrences(txt, " and ")
                                Combobox1(I).Text = txt
                            Else
                                Combobox1(I).Text = ""
                            End If
                        End If
                        VarSelFrm.PromptForVariable(Combobox1(I).Text, dis, False, Label1(I).Text, F, Me)
                        PanelLoader.ApplyTextColor(Textbox1(I), I, PanelObjects, ProcIdNum, True, "")
                        txt2 = Trim(Combobox1(I).Text)
                        ' A non-empty picker result is stored with a leading " and ". If the
                        ' result is empty, the box reverts to the text prepared before the prompt.
                        If Len(txt2) > 0 Then
                            Combobox1(I).Text = " and " + txt2
                        Else
                            Combobox1(I).Text = txt
                        End If
                    Case Else
                        ' In this branch the multiple-choice flag comes from type 99, not 49. The
                        ' context argument is always an empty string.
                        HasMult = (PanelObjects(I).Type = 99)
                        VarSelFrm.PromptForVariable(Textbox1(I).Text, True, HasMult, Label1(I).Text, "", Me)
                        PanelLoader.ApplyTextColor(Textbox1(I), I, PanelObjects, ProcIdNum, True, "")
                End Select
        End Select
    End Sub

    Private Sub ShowVariableDialog(ByRef I As Short, ByRef F As String)
        If GlobalSettings.UpdateVersionMajor = 0 Then '11/20/08
            VarSelFrm.PromptForVariable(Textbox1(I).Text, True, False, Label1(I).Text, F, Me)
            '7/5/2018
            PanelLoader.ApplyTextColor(Textbox1(I), I, PanelObjects, ProcIdNum, True, "")
        End If
    End Sub

    Private Sub OnTextBoxEnter(d As Object, e As EventArgs)
        ' _panelOffsetY records which box was entered. The mouse handlers compare it with
        ' _panelWidth.
        _panelOffsetY = Array.IndexOf(Textbox1, d)
        ' Placeholder text that PanelLoader.IsBlank accepts is cleared on entry. Real text is
        ' selected so that typing replaces it.
        If PanelLoader.IsBlank(Textbox1(_panelOffsetY).Text) Then
            Textbox1(_panelOffsetY).Text = ""
        Else
            CType(d, TextBox).SelectAll()
        End If
    End Sub

    Private Sub OnTextBoxGotFocus(d As Object, e As EventArgs)
        '4/21/2022
        Dim I As Integer = Array.IndexOf(Textbox1, d)

        ' Resetting _panelWidth makes the next mouse-down in this box select all of its text.
        _panelWidth = -1
        PanelLoader.ApplyTextColor(Textbox1(I), I, PanelObjects, ProcIdNum, True, "")
    End Sub

    Private Sub OnTextBoxMouseDown(sender As Object, e As MouseEventArgs)
        '4/26/2022
        If _panelOffsetY <> _panelWidth Then
            CType(sender, TextBox).SelectAll()
            _panelWidth = -1
        End If
    End Sub

    Private Sub OnTextBoxMouseUp(sender As Object, e As MouseEventArgs)
        If _panelOffsetY <> -1 Then
            ' Marks this box as already clicked, so further mouse-downs in it stop reselecting the
            ' text.
            _panelWidth = Array.IndexOf(Textbox1, sender)
        Else
            _panelOffsetY = -1
        End If
    End Sub

    Private Sub OnTextBoxEnterSelect(sender As Object, e As EventArgs)
        CType(sender, TextBox).SelectAll()
        _panelOffsetY = Array.IndexOf(Textbox1, sender)
    End Sub

    Private Sub OnTextBoxLeft(sender As Object, e As EventArgs)
        Dim I As Integer = Array.IndexOf(Textbox1, sender)
        ' Leaving clears the clicked mark, so re-entering the box and clicking selects all again.
        _panelWidth = -1
    End Sub

    Private Sub OnTextBoxPress(sender As Object, e As MouseEventArgs)
        ' Same selection rule as OnTextBoxMouseDown, for handlers wired under a different name.
        If _panelOffsetY <> _panelWidth Then
            CType(sender, TextBox).SelectAll()
            _panelWidth = -1
        End If
    End Sub

    Private Sub OnTextBoxRelease(sender As Object, e As MouseEventArgs)
        ' Same marking rule as OnTextBoxMouseUp.
        If _panelOffsetY <> -1 Then
            _panelWidth = Array.IndexOf(Textbox1, sender)
        Else
            _panelOffsetY = -1
        End If
    End Sub

    Private Sub OnTextBoxLostFocusTrim(sender As Object, e As EventArgs)
        Dim I As Object = Array.IndexOf(Textbox1, sender)
        ' Stores the trimmed text only, with no RangeSolver call, recolouring or reload.
        PanelObjects(I).V(0) = Trim(Textbox1(I).Text)
    End Sub

End Class
End Namespace
