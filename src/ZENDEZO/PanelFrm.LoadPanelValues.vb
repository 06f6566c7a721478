' Fills and reacts to a data-driven panel form whose controls sit in parallel arrays (Textbox1,
' Checkbox1, Combobox1, RadioButton1 and others) indexed the same way as PanelObjects, so a
' control's position in its array is also the index of its stored value. Event handlers find the
' sender with Array.IndexOf, copy the control state into PanelObjects, hand off to
' RangeSolver.HandlePanelAction when that entry has children, and then branch on ProcIdNum. For
' several ProcIdNum values, a change to specific controls calls LoadPanelValues or LoadFirstField.
' Those ask ModelBuilder2 to build text from given panel indices, pass it through
' SpecParser.ReplaceAliases and write it to both PanelObjects and the matching textbox. Both
' loaders do nothing unless GlobalSettings.UpdateVersionMajor is 0.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits Form

#Region " Panel_Frm Member Declarations "

#End Region

#Region " Code Unique to Processor "

#Region " PanelFrm Code that must run with Comp=0 "


    ''' <summary>
    ''' Rebuilds one generated text field for the current ProcIdNum. Each case picks the target
    ''' index Ku and the source indices handed to ModelBuilder2, and the selection handlers call
    ''' this again when one of those source controls changes. On success the text goes to both
    ''' PanelObjects(Ku) and Textbox1(Ku). On an exception only the textbox shows the StringTable
    ''' message, so the stored value keeps whatever it held before.
    ''' </summary>
    Private Sub LoadPanelValues()
        ' Returns at once for any nonzero major version, so none of the cases below run there.
        If GlobalSettings.UpdateVersionMajor <> 0 Then Exit Sub

        Select Case ProcIdNum
            ' Example: for ProcIdNum 158, indices 204, 205, 247, 243 and 244 are passed and the
            ' result lands at index 30. A selection change in Combobox1(243) calls this method
            ' again.
            Case 157, 152, 158, 159, 373
                Dim Ans As String = ""
                Dim Ku As Integer = 30
                Try
                    ModelBuilder2.SetupRegressionModel(PanelObjects, 204, 205, 247, 243, Ku, 244, Ans)
                    ' Aliases are replaced before storing, so the stored value and the displayed
                    ' text are identical.
                    Ans = SpecParser.ReplaceAliases(Ans)
                    PanelObjects(Ku).V(0) = Ans
                    Textbox1(Ku).Text = Ans
                Catch ex As Exception
                    Textbox1(Ku).Text = StringTable.ReadString(293402) ' 293402
                End Try
                Ans = ""
            Case 427
                Dim Ans As String = ""
                Dim Ku As Integer = 30
                Try
                    ' Unlike the regression cases, this passes index 242 as well, and
                    ' CheckBoxClicked reloads when checkbox 242 changes under ProcIdNum 427.
                    ModelBuilder2.SetupModelFromPanel(PanelObjects, 204, 205, 247, 243, 242, Ku, 244, Ans)
                    Ans = SpecParser.ReplaceAliases(Ans)
                    PanelObjects(Ku).V(0) = Ans
                    Textbox1(Ku).Text = Ans
                Catch ex As Exception
                    Textbox1(Ku).Text = StringTable.ReadString(293402) ' 293402
                End Try
                Ans = ""
            Case 429, 430
                Dim Ans As String = ""
                Dim Ku As Integer = 30
                Try
                    ' Index 243 fills both the slot that case 427 gives to 242 and its usual slot.
                    ModelBuilder2.SetupModelFromPanel(PanelObjects, 204, 205, 247, 243, 243, Ku, 244, Ans)
                    Ans = SpecParser.ReplaceAliases(Ans)
                    ' The aliases are replaced before this substitution, so text they produce is
                    ' also subject to it. This result is both stored in PanelObjects(Ku).V(0) and
                    ' displayed.
                    Ans = Replace(Ans, StringTable.ReadString(200780), StringTable.ReadString(293499)) ' 200780, 293499
                    PanelObjects(Ku).V(0) = Ans
                    Textbox1(Ku).Text = Ans
                Catch ex As Exception
                    Textbox1(Ku).Text = StringTable.ReadString(293402) ' 293402
                End Try
                Ans = ""
            ' Cases from here target index 67. Ids 160, 383 and 384 reload on a selection change
            ' of Combobox1(110), which is among the indices passed.
            Case 160, 383, 384
                Dim Ans As String = ""
                Dim Ku As Integer = 67
                Try
                    ModelBuilder2.SetupRegressionModel(PanelObjects, 1, 3, 98, 110, Ku, 128, Ans)
                    Ans = SpecParser.ReplaceAliases(Ans)
                    PanelObjects(Ku).V(0) = Ans
                    Textbox1(Ku).Text = Ans
                Catch ex As Exception
                    Textbox1(Ku).Text = StringTable.ReadString(293402) ' 293402
                End Try
                Ans = ""
            ' Makes the same call as the case above. LoadFirstField separately fills index 165 for
            ' these two ids.
            Case 386, 389
                Dim Ans As String = ""
                Dim Ku As Integer = 67
                Try
                    ModelBuilder2.SetupRegressionModel(PanelObjects, 1, 3, 98, 110, Ku, 128, Ans)
                    Ans = SpecParser.ReplaceAliases(Ans)
                    PanelObjects(Ku).V(0) = Ans
                    Textbox1(Ku).Text = Ans
                Catch ex As Exception
                    Textbox1(Ku).Text = StringTable.ReadString(293402) ' 293402
                End Try
                Ans = ""
            Case 161, 390
                Dim Ans As String = ""
                Dim Ku As Integer = 67
                Try
                    ' Index 22 is both a source and the combobox whose selection triggers the
                    ' reload for ids 161 and 390.
                    ModelBuilder2.SetupRegressionModel(PanelObjects, 1, 3, 21, 22, Ku, 24, Ans)
                    Ans = SpecParser.ReplaceAliases(Ans)
                    PanelObjects(Ku).V(0) = Ans
                    Textbox1(Ku).Text = Ans
                Catch ex As Exception
                    Textbox1(Ku).Text = StringTable.ReadString(293402) ' 293402
                End Try
                Ans = ""
            Case 162, 421, 422, 423
                Dim Ans As String = ""
                Dim Ku As Integer = 67
                Try
                    ModelBuilder2.SetupRegressionModel(PanelObjects, 1, 9, 10, 110, Ku, 128, Ans)
                    Ans = SpecParser.ReplaceAliases(Ans)
                    PanelObjects(Ku).V(0) = Ans
                    Textbox1(Ku).Text = Ans
                Catch ex As Exception
                    Textbox1(Ku).Text = StringTable.ReadString(293402) ' 293402
                End Try
                Ans = ""
            Case 381
                Dim Ans As String = ""
                Dim Ku As Integer = 67
                Try
                    ' Differs from the previous case only in its first source index, 4 instead of
                    ' 1.
                    ModelBuilder2.SetupRegressionModel(PanelObjects, 4, 9, 10, 110, Ku, 128, Ans)
                    Ans = SpecParser.ReplaceAliases(Ans)
                    PanelObjects(Ku).V(0) = Ans
                    Textbox1(Ku).Text = Ans
                Catch ex As Exception
                    Textbox1(Ku).Text = StringTable.ReadString(293402) ' 293402
                End Try
                Ans = ""
            Case 201, 202
                ' Skipped entirely unless AdvancedModeEnabled is set, in which case index 168
                ' keeps its previous text.
                If AdvancedModeEnabled Then
                    Dim Ans As String = ""
                    Dim Ku As Integer = 168
                    ' Both arrays hold seven indices. Their first entries, 27 and 28, are among
                    ' the comboboxes (with 167 and 100) whose selection change calls this method
                    ' again for ids 201 to 203.
                    Dim KuCycArr() As Integer = {27, 130, 60, 149, 150, 151, 152}
                    Dim KuPrevArr() As Integer = {28, 148, 203, 205, 211, 216, 220}
                    Dim ResultCode As Integer
                    Try
                        ModelBuilder2.SetupModelWithIndices(PanelObjects, 0, 1, KuCycArr, KuPrevArr, 167, Ku, 169, 100, Ans, ResultCode)
                        Ans = SpecParser.ReplaceAliases(Ans)
                        PanelObjects(Ku).V(0) = Ans
                        Textbox1(Ku).Text = Ans
                    Catch ex As Exception
                        Textbox1(Ku).Text = StringTable.ReadString(293402) ' 293402
                    End Try
                    Ans = ""
                End If
            Case 203
                If AdvancedModeEnabled Then
                    Dim Ans As String = ""
                    Dim Ku As Integer = 168
                    Dim KuCycArr() As Integer = {27, 130, 60, 149, 150, 151, 152}
                    ' Identical to the arrays for 201 and 202 except that the first entry here is
                    ' -28 instead of 28, and it is passed as is to SetupModelWithIndices.
                    Dim KuPrevArr() As Integer = {-28, 148, 203, 205, 211, 216, 220}
                    Dim ResultCode As Integer
                    Try
                        ModelBuilder2.SetupModelWithIndices(PanelObjects, 0, 1, KuCycArr, KuPrevArr, 167, Ku, 169, 100, Ans, ResultCode)
                        Ans = SpecParser.ReplaceAliases(Ans)
                        PanelObjects(Ku).V(0) = Ans
                        Textbox1(Ku).Text = Ans
                    Catch ex As Exception
                        Textbox1(Ku).Text = StringTable.ReadString(293402) ' 293402
                    End Try
                    Ans = ""
                End If
        End Select

    End Sub

#End Region

#Region " PanelFrm Code triggered by Combobox Selection "

    ''' <summary>
    ''' Counterpart of LoadPanelValues for one extra field. Under ids 386 and 389 it builds index
    ''' 165 from indices 1, 70, 71, 161 and 162, and OnComboSelectionChanged calls it when
    ''' Combobox1(161) changes. On failure, as in LoadPanelValues, only the textbox receives the
    ''' error message.
    ''' </summary>
    Private Sub LoadFirstField()
        If GlobalSettings.UpdateVersionMajor <> 0 Then Exit Sub

        Select Case ProcIdNum
            Case 386, 389
                Dim Ans As String = ""
                Dim Ku As Integer = 165
                Try
                    ModelBuilder2.SetupRegressionModel(PanelObjects, 1, 70, 71, 161, Ku, 162, Ans)
                    Ans = SpecParser.ReplaceAliases(Ans)
                    PanelObjects(Ku).V(0) = Ans
                    Textbox1(Ku).Text = Ans
                Catch ex As Exception
                    Textbox1(Ku).Text = StringTable.ReadString(293402) ' 293402
                End Try
                Ans = ""
        End Select

    End Sub

#End Region

#Region " PanelFrm Code triggered by Button Clicks "

    Private Sub ButtonClicked(d As Object, e As EventArgs)
        ' Array.IndexOf matches the sender by reference and returns -1 when it is not in Button1.
        Dim Cyc As Integer = Array.IndexOf(Button1, d)

    End Sub

#End Region

#Region " PanelFrm Code triggered by PictureBox Click "

    Private Sub PictureBoxClicked(d As Object, e As EventArgs)
        Dim Cyc As Integer = Array.IndexOf(Picturebox1, d)

    End Sub

#End Region

#Region " PanelFrm Code Triggered by Checkbox "

    ''' <summary>
    ''' Copies the check state into PanelObjects, updates image-style checkboxes and lets
    ''' RangeSolver react for entries with children. It then applies per-ProcIdNum rules such as a
    ''' single-choice group and label changes.
    ''' </summary>
    Private Sub CheckBoxClicked(d As Object, e As EventArgs)
        Dim Cyc As Integer = Array.IndexOf(Checkbox1, d)
        ' CheckState converts to 0 (Unchecked), 1 (Checked) or 2 (Indeterminate), and the later
        ' comparisons with 0 and 1 rely on this numeric value.
        PanelObjects(Cyc).V(0) = Math.Abs(Checkbox1(Cyc).CheckState)
        ' Entries of type 29 show their state with an image, so the picture is swapped on every
        ' click to follow .Checked.
        If PanelObjects(Cyc).Type = 29 Then
            With Checkbox1(Cyc)
                .Image = If(.Checked, ImageFactory.GetScaledImage(ImageResources.Checkbox_True, 1.0, True), ImageFactory.GetScaledImage(ImageResources.Checkbox_False, 1.0, True))
            End With
        End If

        ' Action code 3 is used for checkboxes. The radio, combobox-text and combobox-selection
        ' handlers pass 16, 1 and 0. Disabled controls never trigger it.
        If PanelObjects(Cyc).NChild > 0 AndAlso Checkbox1(Cyc).Enabled Then Call RangeSolver.HandlePanelAction(3, Cyc, PanelObjects, Me)
        Select Case ProcIdNum
            Case 201, 202, 203
                Select Case Cyc
                    ' Boxes 161 to 166 act as a single-choice group: checking one clears the
                    ' stored value of every other box in the range. Example: with 162 set and 165
                    ' clicked, 162's value becomes 0 and Cyc1 = 162.
                    Case 161 To 166
                        ' Unchecking a box in the group leaves the others as they are.
                        If PanelObjects(Cyc).V(0) = 0 Then Exit Select
                        Dim Cyc1 As Integer = 0
                        For J As Integer = 161 To 166
                            If J <> Cyc Then
                                If PanelObjects(J).V(0) = 1 Then
                                    PanelObjects(J).V(0) = 0
                                    Cyc1 = J
                                End If
                            End If
                        Next J
                        ' Only the last cleared box, the highest index, is unchecked on screen,
                        ' because Cyc1 is overwritten on each match.
                        If Cyc1 > 0 Then Checkbox1(Cyc1).CheckState = CheckState.Unchecked

                    Case Else

                End Select
            Case 393
                Select Case Cyc
                    Case 2, 7
                        If PanelObjects(Cyc).V(0) = 1 Then
                            ' Checking box 2 or 7 appends a StringTable suffix to its label, and
                            ' unchecking removes every occurrence of that suffix. The tables are
                            ' refreshed either way.
                            Checkbox1(Cyc).Text += StringTable.ReadString(244243) ' 244243
                        Else
                            Checkbox1(Cyc).Text = Replace(Checkbox1(Cyc).Text, StringTable.ReadString(244243), "") ' 244243
                        End If
                        Call RefreshTables()
                    Case 3, 4, 5, 6

                End Select
            Case 427
                Select Case Cyc
                    Case 242
                        ' Checkbox 242 is one of the indices passed to SetupModelFromPanel for
                        ' this id, so toggling it rebuilds the generated text.
                        Call LoadPanelValues()
                End Select
                Cursor.Current = Cursors.Default
        End Select

    End Sub

#End Region

#Region " PanelFrm Code Triggered by Radiobutton "

    Private Sub RadioButtonClicked(d As Object, e As EventArgs)
        Dim RadioButtonOn As Boolean = True
        Dim Cyc As Integer = Array.IndexOf(RadioButton1, d)
        ' The False branch assigns the string "0" and the RadioButtonOn (True) branch assigns "1",
        ' whereas CheckBoxClicked assigns a number.
        Select Case RadioButton1(Cyc).Checked
            Case False
                PanelObjects(Cyc).V(0) = "0"
            Case RadioButtonOn
                PanelObjects(Cyc).V(0) = "1"
        End Select
        If PanelObjects(Cyc).NChild > 0 AndAlso RadioButton1(Cyc).Enabled Then Call RangeSolver.HandlePanelAction(16, Cyc, PanelObjects, Me)

    End Sub

#End Region

#Region " PanelFrm Code Triggered by Text Changes for Combobox "

    Private Sub ComboBoxChanged(d As Object, e As EventArgs)
        ' While _isPositioning is set, the text is not copied to PanelObjects and the 164 and 166
        ' branches are skipped, but the 332 to 351 groups below still refresh.
        If _isPositioning = False Then
            Dim Cyc As Integer = Array.IndexOf(Combobox1, d)
            PanelObjects(Cyc).V(0) = Combobox1(Cyc).Text
            If PanelObjects(Cyc).NChild > 0 AndAlso Combobox1(Cyc).Enabled Then Call RangeSolver.HandlePanelAction(1, Cyc, PanelObjects, Me)

        End If
        Select Case ProcIdNum
            Case 332, 335, 336, 337, 338
                Call UpdateResultLabels()
            Case 339, 351, 349, 350
                Call RefreshResults()
            Case 164
                If _isPositioning = False Then
                    Dim Cyc As Integer = Array.IndexOf(Combobox1, d)
                    Select Case Cyc
                        ' Combos 124 and 125 (105 and 106 for id 166) update the row or column
                        ' count. The export text is then rebuilt into PanelObjects(_panelOffsetX)
                        ' unless SuppressUpdates is set.
                        Case 124
                            UpdateRowCount(True)
                        Case 125
                            UpdateColumnCount(True)
                    End Select
                    If SuppressUpdates = False Then PanelObjects(_panelOffsetX).V(0) = BuildExportText(_panelOffsetX)
                End If
            Case 166
                If _isPositioning = False Then
                    Dim Cyc As Integer = Array.IndexOf(Combobox1, d)
                    Select Case Cyc
                        Case 105
                            UpdateRowCount(True)
                        Case 106
                            UpdateColumnCount(True)
                    End Select
                    If SuppressUpdates = False Then PanelObjects(_panelOffsetX).V(0) = BuildExportText(_panelOffsetX)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Together with ComboBoxEntered, this replays ComboBoxChanged when the text differs from what
    ''' it was on entry. Example: entering with "A", typing "B" and leaving calls ComboBoxChanged
    ''' once, while leaving with "A" does nothing.
    ''' </summary>
    Private Sub ComboBoxValidated(d As Object, e As EventArgs)
        Dim Cyc As Integer = Array.IndexOf(Combobox1, d)
        If Combobox1(Cyc).Text <> _statusText Then Call ComboBoxChanged(Combobox1(Cyc), New EventArgs)

    End Sub

    Private Sub ComboBoxEntered(d As Object, e As EventArgs)
        Dim Cyc As Integer = Array.IndexOf(Combobox1, d)
        ' Saved here so ComboBoxValidated can compare against it. This one field serves every
        ' combobox.
        _statusText = Combobox1(Cyc).Text

    End Sub

#End Region

#Region " PanelFrm Code Triggered by SelectedIndexChanged for Combobox "

    Private Sub OnComboSelectionChanged(d As Object, e As EventArgs)
        Dim Cyc As Integer = Array.IndexOf(Combobox1, d)
        ' Stores the selected index (0-based, -1 when nothing is selected), whereas
        ' ComboBoxChanged stores the combobox text.
        PanelObjects(Cyc).V(0) = Combobox1(Cyc).SelectedIndex
        If PanelObjects(Cyc).NChild > 0 AndAlso Combobox1(Cyc).Enabled Then Call RangeSolver.HandlePanelAction(0, Cyc, PanelObjects, Me)

        Select Case ProcIdNum
            Case 339, 351, 349, 350
                Select Case Cyc
                    Case 108
                        Call RefreshResults()
                End Select
            Case 332, 335, 336, 337, 338
                Select Case Cyc
                    Case 108
                        Call UpdateResultLabels()
                End Select
            ' Each group reloads only when the changed combobox is one of the indices its
            ' LoadPanelValues case reads, such as 243 here or 110 and 22 below. The default cursor
            ' is restored afterwards whether or not a reload happened.
            Case 157, 152, 158, 159, 373, 427, 429, 430
                Select Case Cyc
                    Case 243
                        Call LoadPanelValues()
                End Select
                Cursor.Current = Cursors.Default
            Case 160, 383, 384
                Select Case Cyc
                    Case 110
                        Call LoadPanelValues()
                End Select
                Cursor.Current = Cursors.Default
            Case 386, 389
                Select Case Cyc
                    Case 110
                        Call LoadPanelValues()
                    Case 161
                        Call LoadFirstField()
                End Select
                Cursor.Current = Cursors.Default
            Case 381
                Select Case Cyc
                    Case 110
                        Call LoadPanelValues()
                End Select
                Cursor.Current = Cursors.Default
            Case 161, 390
                Select Case Cyc
                    Case 22
                        Call LoadPanelValues()
                End Select
                Cursor.Current = Cursors.Default
            Case 162, 421, 422, 423
                Select Case Cyc
                    Case 110
                        Call LoadPanelValues()
                End Select
                Cursor.Current = Cursors.Default
            Case 201, 202, 203
                Select Case Cyc
                    Case 27, 28, 167, 100
                        Call LoadPanelValues()
                End Select
                Cursor.Current = Cursors.Default
            Case 393
                Select Case Cyc
                    Case 106, 107, 109, 111
                        Call RefreshTables()
                End Select
                Cursor.Current = Cursors.Default
            Case 372
                ' Only every fourth combobox from 4 to 344 is handled, and its colour is applied
                ' to the textbox just before it. Example: Cyc 8 recolours Textbox1(7), while Cyc
                ' 10 matches nothing.
                For I As Integer = 4 To 4 * 86 Step 4
                    If Cyc = I Then
                        Call PanelLoader.ApplyTextColor(Textbox1(Cyc - 1), Cyc - 1, PanelObjects, ProcIdNum, True, "")
                        Exit For
                    End If
                Next I
                Cursor.Current = Cursors.Default
        End Select
    End Sub

#End Region

#Region " PanelFrm Load "

    Private Sub PanelLoaded(d As Object, e As EventArgs)

    End Sub

#End Region


#End Region

End Class
End Namespace
