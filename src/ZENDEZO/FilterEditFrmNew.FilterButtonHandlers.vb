' Turns the filter editor's button clicks into edits of the NotesBox text and fills the item list
' the text is built from. Each button maps to an integer code that InsertTemplate applies at the
' current selection, and double-clicking the list acts as the OK button. InitializeFilters sets
' five list columns and fills the list with _variableNames or _listValues, depending on
' GlobalSettings.UseThousandSeparator. After that, the checkbox and spin box change the list only
' while _isEditing is True. Each list helper gets the control as a plain ListBox variable, and the
' result is cast back to ListBoxNC and stored again in ItemListBox.
Imports Reporting

Namespace ZENDEZO
Partial Public Class FilterEditFrmNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatch goes by the sender's Name. Buttons with no Case of their own (Button2–6, 8, 11, 12,
    ''' BrowseButton, ClearButton) fall to code 11 and insert their own caption. The OkButton path
    ''' calls ToString on SelectedItem, so an item must be selected.
    ''' </summary>
    Private Sub OnFilterButtonClick(ByVal d As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click, AddButton.Click, SearchButton.Click, DeleteButton.Click, EditButton.Click, ExtraButton.Click, PreviewButton.Click, CancelButton2.Click, Button10.Click, Button7.Click, Button9.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click, Button6.Click, Button8.Click, Button11.Click, Button12.Click, BrowseButton.Click, ClearButton.Click
        Select Case CType(d, Button).Name
            Case OkButton.Name
                InsertTemplate(0, ItemListBox.SelectedItem.ToString)
            Case AddButton().Name
                InsertTemplate(1)
            Case SearchButton().Name
                InsertTemplate(2)
            Case DeleteButton().Name
                InsertTemplate(3)
            Case EditButton().Name
                InsertTemplate(4)
            Case ExtraButton.Name
                InsertTemplate(5)
            Case PreviewButton.Name
                InsertTemplate(6)
            Case CancelButton2.Name
                InsertTemplate(7)
            Case Button10.Name
                InsertTemplate(8)
            Case Button7.Name
                InsertTemplate(9)
            Case Button9.Name
                InsertTemplate(10)
            Case Else
                InsertTemplate(11, CType(d, Button).Text)
        End Select
    End Sub

    ''' <summary>
    ''' Double-clicking routes through OkButton, so the selected item is inserted exactly as code 0
    ''' does it.
    ''' </summary>
    Private Sub OnTriggerButtonClick(d As Object, e As EventArgs) Handles ItemListBox.DoubleClick
        OkButton.PerformClick()
    End Sub
    ''' <summary>
    ''' Refills the list from both lists, with the checkbox state as the flag, but only while
    ''' _isEditing is True.
    ''' </summary>
    Private Sub OnFilterCheckedChanged(d As Object, e As EventArgs) Handles EnableCheckBox.CheckedChanged
        If _isEditing Then
            Dim g As ListBox = ItemListBox
            ChartHelpers.RefillListPreservingSelection(g, _listValues, _variableNames, EnableCheckBox.Checked)
            ItemListBox = CType(g, RenlevoControls.ListBoxNC)
        End If
    End Sub
    ''' <summary>
    ''' Restores the text kept in _originalFilterText. The Boolean returned by Focus is not used.
    ''' </summary>
    Private Sub OnResetTextClick(d As Object, e As EventArgs) Handles ResetButton2.Click
        NotesBox.Text = _originalFilterText
        Dim s As Boolean = NotesBox.Focus
    End Sub
    Private Sub OnClearTextClick(d As Object, e As EventArgs) Handles BrowseButton2.Click
        NotesBox.Clear()
        Dim s As Boolean = NotesBox.Focus
    End Sub
    ''' <summary>
    ''' Changes the list's column count to the spin value only while _isEditing is True.
    ''' </summary>
    Private Sub OnNumericValueChanged(d As Object, e As EventArgs) Handles SpinBox1.ValueChanged
        If _isEditing Then
            Dim g As ListBox = ItemListBox
            ChartHelpers.SetMultiColumnCount(g, CInt(SpinBox1.Value))
            ItemListBox = CType(g, RenlevoControls.ListBoxNC)
        End If
    End Sub
    Private Sub InitializeFilters()

        ' Setting the value may raise ValueChanged, which the handler ignores unless _isEditing is
        ' True. The explicit call below sets the columns either way.
        SpinBox1.Value = 5
        Dim d As ListBox = ItemListBox
        ChartHelpers.SetMultiColumnCount(d, CInt(SpinBox1.Value))
        ItemListBox = CType(d, RenlevoControls.ListBoxNC)

        ItemListBox.Items.Clear()
        ' Runs before the list is filled from _listValues or _variableNames.
        ProcDataHelpers.BuildValueLabels(_listValues, _variableNames, True, AppEnums.SettingKey.Zero)

        ' This assignment can raise CheckedChanged, which refills the list only while _isEditing
        ' is True.
        EnableCheckBox.Checked = GlobalSettings.UseThousandSeparator

        If GlobalSettings.UseThousandSeparator Then
            d = ItemListBox
            ChartHelpers.AddItemsToListBox(d, _variableNames, 1, GlobalSettings.FirstRowIndex)
            ItemListBox = CType(d, RenlevoControls.ListBoxNC)
        Else
            d = ItemListBox
            ChartHelpers.AddItemsToListBox(d, _listValues, 1, GlobalSettings.FirstRowIndex)
            ItemListBox = CType(d, RenlevoControls.ListBoxNC)
        End If
        ' Selecting the first entry gives the OK path an item to insert.
        ItemListBox.SelectedIndex = 0
        _isNotesChanged = True
    End Sub

    ''' <summary>
    ''' Inserts the selected item, minus the text of StringTable entry 195739, at the caret. Unlike
    ''' code 0, it then selects the inserted text instead of putting the caret after it.
    ''' </summary>
    Private Sub PasteSelectedItem()
        Dim P As Integer
        Dim cTemp, cVar As String
        P = NotesBox.SelectionStart
        cTemp = CStr(ItemListBox.SelectedItem)
        cVar = Replace(cTemp, StringTable.ReadString(195739), "")
        Dim q As Integer = Len(cVar)
        NotesBox.SelectedText = cVar
        NotesBox.SelectionStart = P
        NotesBox.SelectionLength = q
        Dim w As Boolean = NotesBox.Focus
    End Sub
    'Here generalize functions for variables/functions and parameters
    Private Sub InsertTemplate(k As Integer, Optional ByVal s As String = "")
        Dim beforeTextLen As Integer
        Dim cVar As String
        With NotesBox
            beforeTextLen = .SelectionStart
            ' If the selection ends with the string of entry 50523, the selection is shortened by
            ' one so that character is not replaced.
            If Microsoft.VisualBasic.Right(.SelectedText, 1) = StringTable.ReadString(50523) Then
                .SelectionLength -= 1
            End If
            Select Case k
                Case 0
                    ' Example: with the caret at 10 and a 4-character result, the caret ends at 14
                    ' with nothing selected.
                    cVar = Trim(Replace(s, StringTable.ReadString(195739), ""))
                    .SelectedText = cVar
                    .SelectionStart = beforeTextLen + Len(cVar)
                    .SelectionLength = 0
                Case 1
                    ' Wraps the whole trimmed text in a prefix and suffix, then selects 11
                    ' characters. Example: a 40-character result gives start 28 and length 11,
                    ' ending one character before the end.
                    .Text = StringTable.ReadString(37525) + Trim(.Text) + StringTable.ReadString(397756)
                    .SelectionStart = Len(.Text) - 12
                    .SelectionLength = 11
                Case 2
                    .SelectedText = StringTable.ReadString(397795)
                    ' Inserts at the caret, then selects the 11 characters that start 6 past the
                    ' old caret.
                    .SelectionStart = beforeTextLen + 6
                    .SelectionLength = 11
                Case 3
                    .Text = StringTable.ReadString(37525) + Trim(.Text) + StringTable.ReadString(397832)
                    .SelectionStart = Len(.Text) - 12
                    .SelectionLength = 11
                Case 4
                    .SelectedText = StringTable.ReadString(397869)
                    ' Same as code 2, but the 11-character selection starts 5 past the old caret.
                    .SelectionStart = beforeTextLen + 5
                    .SelectionLength = 11
                Case 5
                    ' Replaces the selection with its ListSamples.Quote form and leaves the caret
                    ' after it.
                    cVar = ListSamples.Quote(.SelectedText, False)
                    .SelectedText = cVar
                    .SelectionStart = beforeTextLen + Len(cVar)
                    .SelectionLength = 0
                Case 6
                    ' Wraps the selection between the strings of entries 37525 and 37224.
                    cVar = StringTable.ReadString(37525) + .SelectedText + StringTable.ReadString(37224)
                    .SelectedText = cVar
                    .SelectionStart = beforeTextLen + Len(cVar)
                    .SelectionLength = 0
                Case 7
                    ' EditTransformedText handles the selection; this branch moves no caret.
                    EditTransformedText(.SelectedText)
                Case 8
                    ' Codes 8–10 each insert a fixed string and leave the caret after it.
                    cVar = StringTable.ReadString(397904)
                    .SelectedText = cVar
                    .SelectionStart = beforeTextLen + Len(cVar)
                    .SelectionLength = 0
                Case 9
                    cVar = StringTable.ReadString(397909)
                    .SelectedText = cVar
                    .SelectionStart = beforeTextLen + Len(cVar)
                    .SelectionLength = 0
                Case 10
                    cVar = StringTable.ReadString(397914)
                    .SelectedText = cVar
                    .SelectionStart = beforeTextLen + Len(cVar)
                    .SelectionLength = 0
                Case 11
                    ' Code 11 inserts the caller's text unchanged, such as a button caption.
                    .SelectedText = s
                    .SelectionStart = beforeTextLen + Len(s)
                    .SelectionLength = 0
            End Select
            ' Focusing and scrolling keep the new caret position visible.
            Dim q As Boolean = .Focus
            .ScrollToCaret()
        End With
    End Sub
    ''' <summary>
    ''' The help button and the menu item both open the FAQ target.
    ''' </summary>
    Private Sub OnHelpButtonClick(d As Object, e As EventArgs) Handles HighlightButton.Click, MenuItem5.Click
        HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Faq)
    End Sub
End Class
End Namespace
