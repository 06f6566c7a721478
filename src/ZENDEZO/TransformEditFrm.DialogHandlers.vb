' Code-behind for a modal dialog that edits a transform formula for a sheet column. ShowEditDialog
' and PromptForText each prime shared fields such as _selectedVariable, show the form modally,
' then read the text box and flags that the toolbar handlers set, and dispose the form. Each entry
' point disposes the form, so an instance serves one call only. _isLoading becomes True once
' loading is finished and gates the checked-list refill.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class TransformEditFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the variable at iSorted from the active sheet. If its transform begins with the marker
    ''' string, the marker is stripped and _suppressEvents is set. After the dialog closes it maps
    ''' the outcome to a LogicEntry. OK commits with undo and gives Default mode. A non-OK close
    ''' gives Partial mode if IsValidated was set, otherwise Full mode if CanInsertVariable was set,
    ''' otherwise Default. The Default paths leave Expression unset.
    ''' </summary>
    Friend Function ShowEditDialog(ByVal iSorted As Integer) As AppEnums.LogicEntry

        HasChanges = False
        Dim vDialogResult As DialogResult
        Dim vEntry As AppEnums.LogicEntry
        Dim vFrm As Form = Me
        ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, GrdFrm, vFrm)

        _selectedIndex = iSorted

        ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, _selectedIndex, _selectedVariable)
        If Strings.Left(_selectedVariable.Transform, 1) = StringTable.ReadString(201028) Then
            _suppressEvents = True
            _selectedVariable.Transform = _selectedVariable.Transform.Remove(0, 1)
        Else
            _suppressEvents = False
        End If

        vDialogResult = ShowDialog()
        ChartHelpers.PollForCancel()

        Select Case vDialogResult

            Case DialogResult.OK
                UpdateTransformWithUndo()
                vEntry.Mode = AppEnums.LoadMode.[Default]
            Case Else
                If IsValidated Then
                    vEntry.Mode = AppEnums.LoadMode.[Partial]
                    ' The marker is added back in front of the typed text only when
                    ' VisibleCheckBox is checked, which reverses the stripping done before the
                    ' dialog opened.
                    vEntry.Expression = If(CType(VisibleCheckBox, CheckBox).Checked, StringTable.ReadString(201028), "") & cTextBox_Value.Text
                ElseIf CanInsertVariable Then
                    vEntry.Mode = AppEnums.LoadMode.Full
                    vEntry.Expression = If(CType(VisibleCheckBox, CheckBox).Checked, StringTable.ReadString(201028), "") & cTextBox_Value.Text
                Else
                    vEntry.Mode = AppEnums.LoadMode.[Default]
                End If
        End Select
        ' The form is disposed before returning, so callers must create a new instance for each
        ' edit.
        Dispose()
        Return vEntry

    End Function
    ''' <summary>
    ''' A general text prompt that reuses this form. iFormula is kept in _selectedVariable.Transform
    ''' as the fallback value. On OK it returns the trimmed text box contents; any other close
    ''' returns iFormula unchanged. iFormPrevious is only used to position the form.
    ''' </summary>
    Friend Function PromptForText(ByRef iFormPrevious As Form, ByVal iFormula As String, ByVal iCaption As String, ByVal iFormulaTitle As String, ByVal iFormulaBlurb As String) As String

        HasChanges = True
        cTextBox_Value.Tag = 725

        Dim vResult As String

        ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, iFormPrevious, Me)

        _selectedVariable.Transform = iFormula
        Me.Text = iCaption
        CType(Label_ParameterNameTag, Label).Text = iFormulaTitle
        CType(Label_ParameterName, Label).Text = iFormulaBlurb

        Select Case ShowDialog()
            Case DialogResult.OK
                vResult = Trim(cTextBox_Value.Text)
            Case Else
                vResult = _selectedVariable.Transform
        End Select
        Dispose()
        Return vResult

    End Function

    Private Sub OnFormLoad(sender As Object, _
                           e As System.EventArgs) _
                           Handles MyBase.Load

        _isLoading = False

        ' On scaled displays the splitter distance is converted through ImageFactory.DPI. The
        ' variable list is then moved to sit one pixel below the type combo so the two don't
        ' overlap.
        If GlobalSettings.CurrentUserInfo.IsScaled Then
            Call ImageFactory.DeactivateAero(Me, True)
            MainSplitter.SplitterDistance = ImageFactory.DPI(MainSplitter.SplitterDistance)
            ListBox_Variables.Top = ComboBox_VariableType.Bottom + 1
        End If

        RefreshControls()
        Call StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)

        ' Setting this last keeps OnCheckedListChanged from refilling SourceList while the
        ' controls are still being set up.
        _isLoading = True

    End Sub

    ''' <summary>
    ''' Focus is requested on Shown rather than Load because a control can only take focus once the
    ''' form is visible.
    ''' </summary>
    Private Sub FocusTextBox(sender As Object, e As System.EventArgs) Handles Me.Shown
        Call cTextBox_Value.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds the variable list for the selected type. Index 0 matches every column, and any
    ''' other index keeps only the columns whose VariableType equals it. For example, index 2 lists
    ''' only type-2 columns. Columns are read from 1 to ColumnCount.
    ''' </summary>
    Private Sub OnFilterChanged(ByVal sender As Object, _
                                ByVal e As System.EventArgs)

        Dim i, j As Integer

        Call CType(ListBox_Variables, ListBox).Items.Clear()

        i = CType(ComboBox_VariableType, ComboBox).SelectedIndex

        For j = 1 To GlobalSettings.ColumnCount
            If (i = GlobalSettings.ColumnDescriptors(j).VariableType Or i = 0) Then
                ' Columns carrying this particular name are listed by Label, and only when their
                ' index is below 11. All other columns are listed through EvaluateTransform.
                If GlobalSettings.ColumnDescriptors(j).Name = StringTable.ReadString(478492) Then
                    If j < 11 Then
                        CType(ListBox_Variables, ListBox).Items.Add(GlobalSettings.ColumnDescriptors(j).Label)
                    End If
                Else
                    CType(ListBox_Variables, ListBox).Items.Add(EvaluateTransform(GlobalSettings.ColumnDescriptors(j).Name, StringTable.ReadString(478499)))
                End If
            End If
        Next j

        ' Selects the first entry only when the list is not empty, because setting SelectedIndex
        ' to 0 on an empty ListBox would throw.
        If CType(ListBox_Variables, ListBox).Items.Count > 0 Then
            CType(ListBox_Variables, ListBox).SelectedIndex = 0
        End If

        Call ListBox_Variables.Focus()

    End Sub


    Private Sub OnRefreshClick(ByVal sender As Object, _
                               ByVal e As System.EventArgs)
        Call BuildOutputText()
    End Sub


    Private Sub OnInsertButtonClick(ByVal sender As Object, _
                                    ByVal e As System.EventArgs)

        Call CType(Button_AddVariable, Button).PerformClick()

    End Sub

    Private Sub OnRemoveButtonClick(ByVal sender As Object, _
                                    ByVal e As System.EventArgs)

        Call CType(Button_InsertVariable, Button).PerformClick()

    End Sub

    ''' <summary>
    ''' Dispatches on the sender's Name, so sender must be a Button and each button's Name must be
    ''' distinct for its case to be reached.
    ''' </summary>
    Private Sub OnToolbarClick(ByVal sender As Object, _
                               ByVal e As System.EventArgs)

        Dim n As String

        Dim mNameNameLabelFrm As NameLabelFrm

        n = DirectCast(sender, Button).Name
        Select Case n
            Case (CType(Button_FillTransform, Button)).Name
                ' Restores the transform that was loaded for this variable, with any marker
                ' already removed.
                cTextBox_Value.Text = _selectedVariable.Transform

                Call cTextBox_Value.Focus()

            Case (CType(Button_ClearTransform, Button)).Name
                Call cTextBox_Value.Clear()

                Call cTextBox_Value.Focus()

            Case (CType(Button_AddVariable, Button)).Name
                Call ApplyTextCommand(1, True, _originalFormula)

            Case (CType(Button_InsertVariable, Button)).Name
                ' Uses SourceList's selected item, so an item must be selected or the ToString
                ' call fails.
                Call ApplyTextCommand(0, False, CType(SourceList, ListBox).SelectedItem.ToString)

            Case (CType(Button_InsertName, Button)).Name
                ' Opens the name editor for the same column. The stored name is updated and
                ' redisplayed only on OK, and only if the column name actually changed.
                mNameNameLabelFrm = New NameLabelFrm(_selectedIndex, True)
                If mNameNameLabelFrm.ShowDialog() = DialogResult.OK Then
                    If Not GlobalSettings.ColumnNames(_selectedIndex) = _selectedVariable.Name Then
                        _selectedVariable.Name = GlobalSettings.ColumnNames(_selectedIndex)
                        ShowNameInTextBox()
                    End If
                End If
                mNameNameLabelFrm.Dispose()

            Case (CType(Button_AddNaN, Button)).Name
                ' Sets the flag and then triggers Button_CancelRestore. ShowEditDialog checks this
                ' flag only when the dialog ends with a result other than OK.
                IsValidated = True
                Call CType(Button_CancelRestore, Button).PerformClick()

            Case (CType(Button_AddInf, Button)).Name
                CanInsertVariable = True
                Call CType(Button_CancelRestore, Button).PerformClick()

        End Select

    End Sub

    Private Sub OnHelpClick(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs)
        Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(419554), 0)
    End Sub

    Private Sub OnOkClick(ByVal sender As Object, _
                          ByVal e As System.EventArgs)
        ' ShowDialog returns the DialogResult set here, and the caller branches on it.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub OnCancelClick(ByVal sender As Object, _
                              ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub OnPlaceholderClick(ByVal sender As Object, _
                                   ByVal e As System.EventArgs)
    End Sub

    Private Sub OnCheckedListChanged(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs)
        ' Refills SourceList from the variable and function name lists, with the checkbox state
        ' passed in. This runs only after OnFormLoad has finished.
        If _isLoading Then Call ChartHelpers.RefillListPreservingSelection(SourceList, _variableNames, _functionNames, CType(EnableCheckBox, CheckBox).Checked)

    End Sub

    Private Sub OnVideoClick(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) _
                             Handles Btn_Video.Click
        Call HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Troubleshooting)
    End Sub

    Private Sub OnFormulaMenuOpening(ByVal sender As System.Object, _
                                     ByVal e As System.ComponentModel.CancelEventArgs) _
                                     Handles ContextMenuStrip_Formula.Opening

        RedoMenuItem.Enabled = cTextBox_Value.CanUndo
        UndoMenuItem.Enabled = cTextBox_Value.CanRedo

        Dim c As Boolean

        ' Cut, copy and delete need a selection, while Select All needs only some text.
        c = Not cTextBox_Value.SelectedText = ""
        CutMenuItem.Enabled = c
        CopyMenuItem.Enabled = c
        DeleteMenuItem.Enabled = c

        c = Not cTextBox_Value.Text = ""
        SelectAllMenuItem.Enabled = c

    End Sub


End Class
End Namespace
