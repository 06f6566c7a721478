' Lets the user build a filter as a series of conditions of three kinds: Equals (a checked value
' list), Range (two operator and value bounds) and List (free text). The conditions are kept in
' _filterType and mirrored one for one in OptionsListBox. New conditions come from
' FilterEvaluator.AddCondition, and their text is appended to the list. LoadConditionIntoControls
' fills the editors from the active condition, and SaveCurrentCondition writes them back whenever
' an editing control changes. The change handlers save only while _isEditing is set and
' _isFilterLoaded is clear, and UpdateButtonStates keeps the buttons and the empty-filter panel in
' step with the condition count.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class FilterEditFrmNew
    Inherits Form

#Region " Condition Code "

    ''' <summary>
    ''' Six buttons share this handler in three pairs, told apart by the sender's Name: ApplyButton
    ''' and Button14 add an Equals condition, SaveButton2 and Button15 add a Range, and CloseButton2
    ''' and Button13 add a List. With _isValidated set, the variable is fixed at column
    ''' _variableCount; otherwise the user picks it in a dialog.
    ''' </summary>
    Private Sub AddConditionClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyButton.Click, SaveButton2.Click, CloseButton2.Click, Button13.Click, Button14.Click, Button15.Click
        Dim VarNum As Integer
        Dim FormRes As DialogResult
        Dim ClickedButton As String = ""
        ClickedButton = CStr(sender.Name)
        Select Case ClickedButton
            Case (ApplyButton).Name, (Button14).Name
                If _isValidated Then
                    FilterEvaluator.AddCondition(_filterType, AppEnums.ConditionKind.Equals,
                                                 GlobalSettings.ColumnNames(_variableCount))
                Else
                    FormRes =
                        VarSelFrm.SelectFilteredVariable(VarNum, _filterType, Me)

                    ' Any result but OK ends the handler before a condition is added or the list
                    ' is touched.
                    If FormRes <> DialogResult.OK Then
                        Exit Sub
                    End If
                    FilterEvaluator.AddCondition(_filterType, AppEnums.ConditionKind.Equals,
                                                 GlobalSettings.ColumnNames(VarNum))
                End If

            Case (SaveButton2).Name, (Button15).Name
                If _isValidated Then
                    FilterEvaluator.AddCondition(_filterType, AppEnums.ConditionKind.Range,
                                                 GlobalSettings.ColumnNames(_variableCount))
                Else
                    FormRes =
                        VarSelFrm.SelectFilteredVariable(VarNum, _filterType, Me)
                    If FormRes <> DialogResult.OK Then
                        Exit Sub
                    End If
                    FilterEvaluator.AddCondition(_filterType, AppEnums.ConditionKind.Range,
                                                 GlobalSettings.ColumnNames(VarNum))
                End If

            Case (CloseButton2).Name, (Button13).Name
                ' In validated mode a free-text condition is never added, and the handler ends
                ' before the list and buttons change.
                If _isValidated Then
                    Exit Sub
                End If
                FilterEvaluator.AddCondition(_filterType, AppEnums.ConditionKind.List, "")
        End Select
        Dim TempLB As ListBoxNC = OptionsListBox
        Dim LBVarNum As Integer = 1
        ' Clears every check so the new condition starts with no values picked; the loop counts
        ' from 1 and subtracts one because item positions are zero-based.
        For LBVarNum = LBVarNum To Me.CheckedItemsList.Items.Count
            Me.CheckedItemsList.SetItemChecked(LBVarNum - 1, False)
        Next
        ' Reads the condition at index NumConditions as the one just added, so condition numbers
        ' run one above their list positions; its text goes at the end of the list and is
        ' selected.
        Dim ItemIndex As Integer = TempLB.Items.Add(_filterType.Conditions(_filterType.NumConditions).
                                                        ConditionString)
        TempLB.SelectedIndex = TempLB.Items.Count - 1

        TempLB = Nothing

        ' Saves the editors into whatever condition _activeConditionIndex names, then refreshes
        ' buttons; in validated mode this disables the Equals and Range add buttons now that a
        ' condition exists.
        SaveCurrentCondition()
        UpdateButtonStates()
        ' Focus moves to the first editor only for the three main buttons; clicks on Button13 to
        ' Button15 leave focus where it is, and Focus's Boolean result is discarded.
        Select Case ClickedButton
            Case (ApplyButton).Name
                Dim aTemp = CheckedItemsList.Focus()
            Case (SaveButton2).Name
                Dim aTemp = ValueComboBox.Focus()
            Case (CloseButton2).Name
                Dim aTemp = NotesBox.Focus()
        End Select
    End Sub
    ''' <summary>
    ''' Forwards the import button's click to MenuItem2, so both run the same menu handler.
    ''' </summary>
    Private Sub TriggerSelectClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnImportFilter.Click
        Me.MenuItem2.PerformClick()
    End Sub

#End Region
#Region " Delete Condition "

    ''' <summary>
    ''' Deletes the active condition together with its selected list entry.
    ''' </summary>
    Private Sub DeleteConditionClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        RemoveCondition(_activeConditionIndex, True)
    End Sub

#End Region
#Region " Select Condition Combine Type "

    ''' <summary>
    ''' SecondRadioButton selects Or for joining conditions; any other state, including neither
    ''' radio checked, gives And.
    ''' </summary>
    Private Sub UpdateCombineType()
        If (Me.SecondRadioButton).Checked Then
            _filterType.ConditionCombineType = AppEnums.CombineType.[Or]
        Else
            _filterType.ConditionCombineType = AppEnums.CombineType.[And]
        End If
    End Sub

#End Region
#Region " Remove Condition "

    ''' <summary>
    ''' Removes condition CondNum from the filter; with UpdateList the selected list entry is
    ''' removed as well, so that entry must be the one for CondNum.
    ''' </summary>
    Private Sub RemoveCondition(ByVal CondNum As Integer, ByVal UpdateList As Boolean)
        Dim DelNum As Integer = CondNum
        FilterEvaluator.RemoveCondition(DelNum, _filterType)
        If UpdateList Then
            OptionsListBox.Items.Remove(OptionsListBox.SelectedItem)
            ' Both candidates are zero-based list positions: DelNum - 1 is the removed entry's old
            ' slot, now holding the next entry, and NumConditions - 1 is the last remaining slot.
            ' Deleting condition 3 of 5 gives 2 and 3; deleting the only condition gives 0 and -1.
            OptionsListBox.SelectedIndex = SpecialFunctions.MinOf(DelNum - 1, _filterType.NumConditions - 1)
            UpdateButtonStates()
        End If
    End Sub

#End Region
#Region " Change Condition Type "

    ''' <summary>
    ''' Copies the editors into the condition at _activeConditionIndex and marks it complete or not
    ''' by type. It then rebuilds the condition's stored text and the text of its entry in
    ''' OptionsListBox.
    ''' </summary>
    Private Sub SaveCurrentCondition()
        Dim FilterTitle As String
        With _filterType.Conditions(_activeConditionIndex)

            Select Case .ConditionType
                Case AppEnums.ConditionKind.Equals
                    ' With neither radio checked, ListLogic keeps its previous value.
                    If (Me.ThirdRadioButton).Checked Then
                        .ListLogic =
                            AppEnums.RangeOperator.LessThan
                    ElseIf (Me.FourthRadioButton).Checked Then
                        .ListLogic =
                            AppEnums.RangeOperator.EqualTo
                    End If
                    .ListValues = BuildListValues()
                    ' An empty value list marks the condition incomplete instead of removing it.
                    If .ListValues = "" Then
                        .ConditionComplete = False
                    Else
                        .ConditionComplete = True
                    End If
                Case AppEnums.ConditionKind.Range
                    ' SelectedIndex is cast straight to RangeOperator, so the combo item order
                    ' must match the enum values.
                    .RangeLogic1 =
                        CType((Me.FilterComboBox).SelectedIndex,
                              AppEnums.RangeOperator)
                    .RangeValue1 = (Me.ValueComboBox).Text
                    .RangeLogic2 =
                        CType((Me.SortComboBox).SelectedIndex,
                              AppEnums.RangeOperator)
                    .RangeValue2 = (Me.NameComboBox).Text

                    ' With neither radio checked the combine type becomes Custom.
                    If (Me.OptionRadioButton).Checked Then
                        .RangeCombineType = AppEnums.CombineType.[And]

                    ElseIf (Me.SecondRadioButton2).Checked Then
                        .RangeCombineType = AppEnums.CombineType.[Or]
                    Else
                        .RangeCombineType =
                            AppEnums.CombineType.Custom
                    End If

                    ' One bound is enough: the condition is complete unless both value texts are
                    ' empty.
                    If .RangeValue1 = "" _
                        And .RangeValue2 = "" Then
                        .ConditionComplete = False
                    Else
                        .ConditionComplete = True
                    End If
                    UpdateButtonStates()

                Case AppEnums.ConditionKind.List
                    ' Text is trimmed, so whitespace-only input counts as empty.
                    .AdvancedString = Trim((NotesBox).Text)

                    If .AdvancedString = "" Then
                        .ConditionComplete = False
                    Else
                        .ConditionComplete = True
                    End If

            End Select

            ' The stored ConditionString uses Unicode encoding, while the list shows the Ansi
            ' build, so the two texts can differ.
            .ConditionString =
                FilterEvaluator.BuildConditionText _
                    (_filterType.Conditions(_activeConditionIndex), AppEnums.EncodingChoice.Unicode)

            FilterTitle = FilterEvaluator.BuildConditionText _
                (_filterType.Conditions(_activeConditionIndex), AppEnums.EncodingChoice.Ansi)
            ' Needs a selected entry in OptionsListBox, and rewrites it only when its text
            ' changed. _isFilterLoaded is raised during the write so handlers guarded by it cannot
            ' re-enter this method; the step is skipped when the flag is already set.
            If Not _isFilterLoaded Then
                With OptionsListBox
                    If (.Items(.SelectedIndex) <> FilterTitle) Then
                        _isFilterLoaded = True
                        .Items(.SelectedIndex) = FilterTitle
                        _isFilterLoaded = False
                    End If
                End With
            End If
        End With
    End Sub

#End Region
#Region " Set Properties of Current Condition "

    ''' <summary>
    ''' Shows the panel for the active condition's type and fills its controls. Panels are hidden
    ''' only when the type differs from _filterOptions, the type shown last, which is updated at the
    ''' end. Setting these controls raises the change handlers here, which save only while
    ''' _isEditing is set and _isFilterLoaded is clear.
    ''' </summary>
    Private Sub LoadConditionIntoControls()
        With _filterType.Conditions(_activeConditionIndex)
            If .ConditionType <> _filterOptions Then
                FooterPanel.Visible = False
                SidePanel.Visible = False
                Panel1.Visible = False
                Panel3.Visible = False
            End If
            Select Case .ConditionType
                Case AppEnums.ConditionKind.Equals
                    HeaderUnderline.LabelText = ChartHelpers.TruncateToDefaultLength(.VarName, 20) & " " & "is"
                    HintLabel.Text = _selectedItem & ChartHelpers.TruncateToDefaultLength(.VarName, 20) & " " & "is in list"
                    ' Lines the two radios up after the hint label with a scaled gap of 6, because
                    ' the label's width varies with the variable name, cut to 20 characters.
                    Me.ThirdRadioButton.Left = Me.HintLabel.Right + ImageFactory.ScaleValue(6)
                    Me.FourthRadioButton.Left = Me.ThirdRadioButton.Right + ImageFactory.ScaleValue(6)
                    ' InitializeDefaults runs only outside _isRangeMode, and before the
                    ' condition's values are loaded.
                    If Not _isRangeMode Then
                        Me.InitializeDefaults()
                    End If
                    Me.LoadFilterValues(_filterType.Conditions(_activeConditionIndex))
                    FooterPanel.Visible = True
                    Me.ThirdRadioButton.Checked = (.ListLogic = AppEnums.RangeOperator.LessThan)
                    Me.FourthRadioButton.Checked = (.ListLogic = AppEnums.RangeOperator.EqualTo)
                Case AppEnums.ConditionKind.Range
                    FooterUnderline.LabelText = ChartHelpers.TruncateToDefaultLength(.VarName, 20) & " " & "is"
                    DescriptionLabel.Text = _selectedItem & ChartHelpers.TruncateToDefaultLength(.VarName, 20) & " " & "is in range"
                    ' The stored operators are cast back to combo positions, the reverse of the
                    ' cast in SaveCurrentCondition.
                    Me.FilterComboBox.SelectedIndex = CInt(.RangeLogic1)
                    Me.ValueComboBox.Text = .RangeValue1
                    Me.SortComboBox.SelectedIndex = CInt(.RangeLogic2)
                    Me.NameComboBox.Text = .RangeValue2
                    Select Case .RangeCombineType
                        Case AppEnums.CombineType.[And]
                            Me.OptionRadioButton.Checked = True
                            Me.SecondRadioButton2.Checked = False
                        Case AppEnums.CombineType.[Or]
                            Me.OptionRadioButton.Checked = False
                            Me.SecondRadioButton2.Checked = True
                        ' Custom shows the same radio state as And, so a later save from these
                        ' controls records And.
                        Case AppEnums.CombineType.Custom
                            Me.OptionRadioButton.Checked = True
                            Me.SecondRadioButton2.Checked = False
                    End Select

                    Me.LoadFilterValues(_filterType.Conditions(_activeConditionIndex))
                    SidePanel.Visible = True

                Case AppEnums.ConditionKind.List
                    ' InitializeFilters is skipped while _isNotesChanged is set.
                    If Not _isNotesChanged Then
                        InitializeFilters()
                    End If
                    Me.TitleLabel.Text = _selectedItem & " " & "is"
                    Me.NotesBox.Text = .AdvancedString
                    Me._originalFilterText = .AdvancedString
                    Panel1.Visible = True
            End Select
            _filterOptions = .ConditionType
        End With
    End Sub
#End Region
#Region " Button Enable/Disable "
    ''' <summary>
    ''' With one or more conditions, delete is enabled and, in validated mode, the Equals and Range
    ''' add buttons are disabled. With none, delete is disabled, those buttons return in validated
    ''' mode, and the editor resets. The List add buttons are never changed here.
    ''' </summary>
    Private Sub UpdateButtonStates()
        If _filterType.NumConditions >= 1 Then
            ResetButton.Enabled = True
            If _isValidated Then
                ApplyButton.Enabled = False
                Button14.Enabled = False
                SaveButton2.Enabled = False
                Button15.Enabled = False
            End If
        Else
            ResetButton.Enabled = False
            If _isValidated Then
                ApplyButton.Enabled = True
                Button14.Enabled = True
                SaveButton2.Enabled = True
                Button15.Enabled = True
            End If
            ' With no conditions, the value list is cleared, the index resets to 0 and only
            ' Panel3 is shown.
            CheckedItemsList.Items.Clear()
            _activeConditionIndex = 0
            FooterPanel.Visible = False
            SidePanel.Visible = False
            Panel1.Visible = False
            Panel3.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' A selection change in the value list or a switch of the list-logic radios saves the
    ''' condition, unless controls are being loaded or a list entry is being rewritten.
    ''' </summary>
    Private Sub OnListCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedItemsList.SelectedIndexChanged, ThirdRadioButton.CheckedChanged, FourthRadioButton.CheckedChanged
        If _isEditing And Not _isFilterLoaded Then
            SaveCurrentCondition()
        End If
    End Sub

#End Region
#Region " Select All Vars in List "
    ''' <summary>
    ''' Clears only the highlight when focus leaves; checked items stay checked.
    ''' </summary>
    Private Sub ClearListSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedItemsList.Leave
        Me.CheckedItemsList.ClearSelected()
    End Sub
    ''' <summary>
    ''' Checks every value and then saves explicitly, because SetItemChecked does not raise
    ''' SelectedIndexChanged, the event that triggers saving.
    ''' </summary>
    Private Sub CheckAllItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Dim i As Integer
        For i = 1 To Me.CheckedItemsList.Items.Count
            Me.CheckedItemsList.SetItemChecked(i - 1, True)
        Next
        SaveCurrentCondition()
    End Sub
    ''' <summary>
    ''' Unchecks every value and saves, the mirror of CheckAllItems.
    ''' </summary>
    Private Sub UncheckAllItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Dim i As Integer
        For i = 1 To Me.CheckedItemsList.Items.Count
            Me.CheckedItemsList.SetItemChecked(i - 1, False)
        Next
        SaveCurrentCondition()
    End Sub

#End Region
#Region " Edit Value List "
    ''' <summary>
    ''' Opens the value-entry dialog centred over this form. On OK its _filterText is passed to
    ''' ApplyConditionValue and the condition is saved; the dialog is disposed either way.
    ''' </summary>
    Private Sub AddValuesClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpButton.Click
        Dim LVForm As New FilterAddValsFrm
        ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, Me, LVForm)
        If LVForm.ShowDialog = DialogResult.OK Then
            Dim V_Str = ApplyConditionValue(LVForm._filterText)
            SaveCurrentCondition()
        End If
        LVForm.Dispose()
        LVForm = Nothing
    End Sub


#End Region
#Region " Change # Columns in List "
    ''' <summary>
    ''' While _isEditing is set, uses the spinner value as the value list's column count. TempLB
    ''' refers to the same control, so the cast-back assignment keeps CheckedItemsList on it.
    ''' </summary>
    Private Sub ApplyNumericSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpinBox2.ValueChanged
        If _isEditing Then
            Dim TempLB As ListBox = CheckedItemsList
            Call ChartHelpers.SetMultiColumnCount(TempLB, CInt(SpinBox2.Value))
            CheckedItemsList = CType(TempLB, CheckedListBox)
        End If
    End Sub

#End Region
#Region " Range Values TextBoxes "


    ''' <summary>
    ''' Any change to the range operators, values or And/Or radios saves the condition, under the
    ''' same guard as OnListCheckChanged.
    ''' </summary>
    Private Sub OnListCheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterComboBox.SelectedIndexChanged, SortComboBox.SelectedIndexChanged, ValueComboBox.TextChanged, NameComboBox.TextChanged, OptionRadioButton.CheckedChanged, SecondRadioButton2.CheckedChanged
        If _isEditing And Not _isFilterLoaded Then
            SaveCurrentCondition()
        End If
    End Sub
    Private Sub EditRangeValue1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActionButton2.Click
        ' Passing the Text property ByRef makes Visual Basic copy the result back, so the prompt's
        ' answer replaces the first bound. That assignment fires TextChanged and may save the
        ' condition.
        Me.EditTransformedText(Me.ValueComboBox.Text)
        Dim DTmp = Me.ValueComboBox.Focus
    End Sub

    Private Sub EditRangeValue2(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyButton2.Click
        ' Works like EditRangeValue1, for the second bound held in NameComboBox.
        Me.EditTransformedText(Me.NameComboBox.Text)
        Dim DTmp = Me.NameComboBox.Focus
    End Sub

    ''' <summary>
    ''' Asks for a spreadsheet cell reference through TransformEditFrm, starting from the current
    ''' text, and overwrites CellAddress with whatever PromptForText returns.
    ''' </summary>
    Private Sub EditTransformedText(ByRef CellAddress As String)
        Dim TransFrm = New TransformEditFrm
        CellAddress = TransFrm.PromptForText _
                      (Me, CellAddress, "Go to the Spreadsheet and click on the cell reference, or enter the reference manually.",
                       "Go to the Spreadsheet and click on the cell reference, or enter the reference manually.",
                       "The cell reference was not recognized by Spreadsheet.")
    End Sub

#End Region
End Class
End Namespace
