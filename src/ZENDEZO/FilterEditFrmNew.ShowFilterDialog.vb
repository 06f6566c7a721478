' Provides a modal dialog for editing a filter, used in three ways. ShowFilterDialog edits a clone
' of a whole filter and, on OK, records the change through the active spread's undo manager.
' PromptForStatement edits a statement's text. PromptForCondition edits one variable's condition
' in a trimmed-down layout. All three share _filterType, which the load, selection and close
' handlers fill, display and rebuild. Each entry point shows the form once and then disposes it,
' so an instance serves a single prompt.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class FilterEditFrmNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so its Click can share OnHelpVideoClick with BtnVideo.
    ''' </summary>
    Private WithEvents MenuHelpVideo As System.Windows.Forms.ToolStripMenuItem

    Friend Function ShowFilterDialog(ByVal filter As AppEnums.FilterType,
                                     ByVal variableIndex As Integer,
                                     ByRef owner As Form) As Boolean

        Dim Result As DialogResult
        ' variableIndex is stored in _variableCount, which RefreshConditionList uses to preselect
        ' the condition for that row; _isValidated is reset for this session.
        ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, owner, Me)
        _isValidated = False
        _variableCount = variableIndex

        '  Clone the filters so that changes to our temporary FilterCopy
        '  do not change the global Filter
        Me._filterType = CType(filter.Clone, AppEnums.FilterType)
        ' Two clones are kept: _filterType is edited by the dialog, and _pendingFilterType is the
        ' other snapshot that UndoFilterChange compares against.
        Me._pendingFilterType = CType(filter.Clone, AppEnums.FilterType)
        Result = ShowDialog()
        If Result = DialogResult.OK Then
            UndoFilterChange()
        End If
        ' Disposing here means this form instance cannot be shown again.
        Me.Dispose()
        Return Result = DialogResult.OK
    End Function

    Friend Function PromptForStatement(ByRef owner As Form, ByVal statement As String) As String

        Dim Result As DialogResult
        Dim SingleCondition As String
        ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, owner, Me)
        ' The string IDs read below relabel the shared form for statement editing; Button16 is
        ' hidden.
        Me.Text = StringTable.ReadString(396438)
        StatusLabel.Text = StringTable.ReadString(396501)
        HintLabel.Text = StringTable.ReadString(396552)
        FirstRadioButton.Text = StringTable.ReadString(396591)
        SecondRadioButton.Text = StringTable.ReadString(396650)
        FirstRadioButton.Tag = 652
        SecondRadioButton.Tag = 652
        FirstRadioButton.Left = HintLabel.Right + 25
        SecondRadioButton.Left = FirstRadioButton.Left
        StatusLabel.Text = StringTable.ReadString(396721)
        OptionsListBox.Tag = 654
        _selectedItem = StringTable.ReadString(396794)
        HeadingUnderline.LabelText = StringTable.ReadString(396837)
        Label4.Text = StringTable.ReadString(396894)
        Button16.Visible = False

        _isValidated = False

        ' The statement is parsed into _filterType before showing. ConfirmConditionsOnClose
        ' rebuilds _filterType.Statement during closing, so on OK the trimmed result reflects the
        ' edited conditions. On Cancel the caller's text comes back unchanged.
        FilterEvaluator.ParseFilterText(statement, _filterType)
        Result = ShowDialog()
        If Result = DialogResult.OK Then
            SingleCondition = Trim(_filterType.Statement)
        Else
            SingleCondition = statement
        End If
        Me.Dispose()
        Return SingleCondition
    End Function

    Friend Function PromptForCondition(ByRef owner As Form, ByVal variableIndex As Integer,
                                       ByVal condition As String) As String

        Dim TopDiff As Integer
        Dim Result As DialogResult
        Dim SingleCondition As String
        ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, owner, Me)
        Me.Text = StringTable.ReadString(396993)
        ' StatusLabel.Text is assigned twice; only the second assignment is displayed.
        StatusLabel.Text = StringTable.ReadString(397040) + ChartHelpers.TruncateToDefaultLength(GlobalSettings.ColumnNames(variableIndex), 40)
        StatusLabel.Text = StringTable.ReadString(397083)
        OptionsListBox.Tag = 721
        ApplyButton.Tag = 746
        Button14.Tag = 746
        SaveButton2.Tag = 747
        Button15.Tag = 747
        _selectedItem = StringTable.ReadString(397138)
        HeadingUnderline.LabelText = StringTable.ReadString(397175)
        Label4.Text = StringTable.ReadString(397214)
        Button16.Visible = False
        CloseButton2.Visible = False
        Button13.Visible = False
        MainMenu.Visible = False
        ResultPanel.Visible = False
        Panel2.Height = 5
        ' TopDiff is the height of the hint row. For example, with HintLabel.Top 10 and
        ' StatusLabel.Top 40, TopDiff is 30. The hint label and radio buttons are hidden, and the
        ' controls below move up 30 pixels to fill the gap.
        TopDiff = StatusLabel.Top - HintLabel.Top
        HintLabel.Visible = False
        FirstRadioButton.Visible = False
        SecondRadioButton.Visible = False
        StatusLabel.Top -= TopDiff
        OptionsListBox.Top -= TopDiff
        ApplyButton.Top -= TopDiff
        SaveButton2.Top -= TopDiff
        ResetButton.Top -= TopDiff
        ContentPanel.Top -= TopDiff
        ' _isValidated starts True here, unlike the other two entry points.
        _isValidated = True
        _variableCount = variableIndex
        ' The condition is parsed against this variable's column name into _filterType.
        FilterEvaluator.ParseVariableFilter(condition, GlobalSettings.ColumnNames(variableIndex), _filterType)
        Result = ShowDialog()
        If Result = DialogResult.OK Then
            SingleCondition = ""
            ' Only the first condition is returned, as UTF-8 text. If closing leaves no
            ' conditions, the result is an empty string. On Cancel the original condition is
            ' returned.
            If _filterType.NumConditions > 0 Then
                SingleCondition = FilterEvaluator.BuildConditionText(_filterType.Conditions(1),
                                      AppEnums.EncodingChoice.Utf8)
            End If
        Else
            SingleCondition = condition
        End If
        Me.Dispose()
        Return SingleCondition
    End Function

    Private Sub UndoFilterChange()
        ' The undo action is only recorded when the two snapshots differ, so an OK with no edits
        ' adds nothing to the undo history.
        Dim OkayToFilter As Boolean = FilterEvaluator.IsFilterChanged(_filterType, _pendingFilterType)
        If OkayToFilter Then
            Dim fUndo As New FilterUndoAction2(_filterType, _pendingFilterType)
            Dim tmp1 As Boolean = AppHost.Forms.GetActiveForm.GetActiveSpread.UndoManager.PerformUndoAction(fUndo)
        End If
    End Sub

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' _isEditing stays False during setup, so handlers that check it ignore the events raised
        ' while controls are filled.
        _isEditing = False

        ' The action button image is shrunk to 70% and shared with ApplyButton2.
        ActionButton2.Image = ImageFactory.ScaleImage(ActionButton2.Image, 0.7, True)
        ApplyButton2.Image = ActionButton2.Image

        If GlobalSettings.CurrentUserInfo.IsScaled Then
            ImageFactory.PromptThemeForm(Me, False)
            MainSplitContainer.SplitterDistance = ImageFactory.PromptResizeSplitLocations(MainSplitContainer.SplitterDistance)
            HighlightButton.Image = ImageFactory.ScaleImage(HighlightButton.Image, 1, True)
            BtnVideo.Image = ImageFactory.ScaleImage(BtnVideo.Image, 1, True)
            CancelButton2.Image = ImageFactory.ScaleImage(CancelButton2.Image, 1, True)
            OkButton.Image = ImageFactory.ScaleImage(OkButton.Image, 1, True)
            ' On scaled displays the two buttons become squares two pixels taller than the combo
            ' box; for example, a 21-pixel combo gives 23 by 23.
            ActionButton2.Height = ValueComboBox.Height + 2
            ApplyButton2.Height = ActionButton2.Height
            ActionButton2.Width = ActionButton2.Height
            ApplyButton2.Width = ActionButton2.Width
        End If

        RefreshConditionList()
        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        ToolTipHelper.AttachToolTips(HelpToolTip, Me)
        ' From here on, selection and radio-button changes are handled.
        _isEditing = True

    End Sub

    Private Sub OnUnusedClick(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

    End Sub

    Private Sub ConfirmConditionsOnClose(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

' After each removal the scan restarts from 1, because removing a condition shifts later indices
' and lowers NumConditions. The statement is then rebuilt from the remaining complete conditions.
' This runs on every close, including Cancel.
TryAgain:
        For n As Integer = 1 To _filterType.NumConditions
            If Not _filterType.Conditions(n).ConditionComplete Then
                RemoveCondition(n, False)
                GoTo TryAgain
            End If
        Next
        FilterEvaluator.BuildStatement(_filterType)
    End Sub

    Private Sub OnOkClick(ByVal sender As Object, ByVal e As EventArgs) Handles CancelButton.Click
        ' This handler is wired to CancelButton but reports OK.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub OnCancelClick(ByVal sender As Object, ByVal e As EventArgs) Handles ActionButton.Click
        ' This handler is wired to ActionButton and reports Cancel.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub OnHelpVideoClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnVideo.Click, MenuHelpVideo.Click
        Dim HelpPage As String = StringTable.ReadString(397325)
        HelpLauncher.OpenHelpTopic(HelpPage, 0)
    End Sub

    Private Sub OnClearClick(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem2.Click
        Dim ContinueOpen As Boolean = True
        ' Confirmation is only asked when conditions exist; any answer but Yes keeps the current
        ' filter.
        If _filterType.NumConditions > 0 Then
            If MessageBox.Show(StringTable.ReadString(397342), StringTable.ReadString(397550), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
                ContinueOpen = False
            End If
        End If
        If ContinueOpen Then
            FilterEvaluator.OpenFilterFile(_filterType)
            Application.DoEvents()
            ' Clearing _variableCount makes RefreshConditionList select the first loaded condition
            ' instead of matching a variable.
            _variableCount = 0
            _isAdvancedMode = True
            RefreshConditionList()
        End If
    End Sub

    Private Sub OnRemoveConditionClick(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem3.Click

        ' Writes the current _filterType to a filter file.
        FilterEvaluator.SaveFilterFile(_filterType)
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Delete
                ' Delete acts as a click on ResetButton only while the condition list has focus;
                ' returning True consumes the key.
                If OptionsListBox.Focused Then
                    ResetButton.PerformClick()
                    Return True
                End If
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub RefreshConditionList()
        Dim Page As TabPage
        Dim Ctrl As Control
        Dim Found As Boolean
        Dim i As Integer

        ' During form load only, controls from every tab page are moved into ContentPanel.
        If Not _isEditing Then
            For Each Page In MainTabControl.Controls
                For Each Ctrl In Page.Controls
                    ContentPanel.Controls.Add(Ctrl)
                Next
            Next
        End If

        Select Case _filterType.ConditionCombineType
            Case AppEnums.CombineType.[And]
                FirstRadioButton.Checked = True
            Case AppEnums.CombineType.[Or]
                SecondRadioButton.Checked = True
        End Select

        OptionsListBox.Items.Clear()
        ' Conditions are 1-based. By default the first condition is selected. With _variableCount
        ' > 0, the first condition whose upper-cased VarName equals RowNames(_variableCount) is
        ' selected instead. With -1, the first List-kind condition is selected. For example, if
        ' only the second of three conditions matches, _activeConditionIndex is 2 and the list
        ' index is 1.
        If _filterType.NumConditions >= 1 Then
            _activeConditionIndex = 1
            For i = 1 To _filterType.NumConditions
                OptionsListBox.Items.Add(FilterEvaluator.BuildConditionText(_filterType.Conditions(i), AppEnums.EncodingChoice.Ansi))
                If _variableCount > 0 And Not Found Then
                    If UCase(_filterType.Conditions(i).VarName) = GlobalSettings.RowNames(_variableCount) Then
                        _activeConditionIndex = i
                        Found = True
                    End If
                ElseIf _variableCount = -1 And Not Found AndAlso _filterType.Conditions(i).ConditionType = AppEnums.ConditionKind.List Then
                    _activeConditionIndex = i
                    Found = True
                End If
            Next
            OptionsListBox.SelectedIndex = _activeConditionIndex - 1
            LoadConditionIntoControls()
        End If
        UpdateButtonStates()
    End Sub

    Private Sub OnConditionSelected(ByVal sender As Object, ByVal e As EventArgs) Handles OptionsListBox.SelectedIndexChanged
        ' _isFilterLoaded guards against re-entry while LoadConditionIntoControls runs. A list
        ' index of -1 (no selection) gives 0, which is clamped to condition 1.
        If _isEditing And Not _isFilterLoaded Then
            If _filterType.NumConditions >= 1 Then
                If _activeConditionIndex <> OptionsListBox.SelectedIndex + 1 Then
                    _isFilterLoaded = True
                    _activeConditionIndex = OptionsListBox.SelectedIndex + 1
                    If _activeConditionIndex <= 0 Then
                        _activeConditionIndex = 1
                    End If
                    _isAdvancedMode = True
                    LoadConditionIntoControls()
                    _isFilterLoaded = False
                End If
            End If
        End If
    End Sub

    Private Sub OnCombineTypeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FirstRadioButton.CheckedChanged, SecondRadioButton.CheckedChanged
        If _isEditing Then
            ' Switching radios raises CheckedChanged on both buttons; only the newly checked one
            ' updates the combine type.
            If CType(sender, RadioButton).Checked Then
                UpdateCombineType()
            End If
        End If

    End Sub

End Class
End Namespace
