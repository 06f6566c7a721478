' Partial form code that drives two label grids, a numeric list (Spread/SheetView) and a date list
' (SecondSpread/SecondSheetView), each holding value/label pairs in columns 0 and 1.
' ConfigureSheet switches a grid between a locked, read-only display and an editable mode, and
' loads its rows from FormatSettings. Edits reach the settings only through SaveLabelList, which
' turns a grid back into text via LabelFormatter.BuildLabelText and then calls RefreshFormat. The
' apply and preset handlers rewrite the numeric grid and then call SaveLabelList(0), so the stored
' string always follows the grid.
Imports Reporting
Imports Reporting.AppEnums
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class NumberFormatFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets up one grid for the given LabelsSource; On and Off are the only cases handled, so any
    ''' other value changes nothing. Both branches reset the active cell to row 0, column 0 and
    ''' scroll it into view, so the grid always opens at its top left.
    ''' </summary>
    Private Sub ConfigureSheet(ByVal spreadStyle As LabelsSource, ByRef spread As FarPoint.Win.Spread.FpSpread, ByRef the_sheet As FarPoint.Win.Spread.SheetView)
        ' labels feeds the On branch and formats feeds the Off branch; each stays at its default
        ' until one branch fills it.
        Dim labels As ValueLabelListType
        Dim formats As ValueLabelListType

        Select Case (spreadStyle)
            ' In On mode the grid only displays labels: both columns are grayed and locked,
            ' selection, tab stop, context menu and undo are all turned off, and the preset and
            ' copy buttons for this grid are disabled.
            Case LabelsSource.On
                ' Turn off the seleciton
                spread.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.None

                the_sheet.Columns(0).BackColor = System.Drawing.Color.WhiteSmoke
                the_sheet.Columns(1).BackColor = System.Drawing.Color.WhiteSmoke
                the_sheet.Columns(0).Locked = True
                the_sheet.Columns(1).Locked = True
                spread.InterfaceRenderer = Nothing
                the_sheet.GrayAreaBackColor = Color.LightGray
                spread.SetCursor(CType(3, FarPoint.Win.Spread.CursorType), Cursors.No)
                the_sheet.ActiveColumnIndex = 0
                the_sheet.ActiveRowIndex = 0
                spread.ShowActiveCell(FarPoint.Win.Spread.VerticalPosition.Top, FarPoint.Win.Spread.HorizontalPosition.Left)
                spread.TabStop = False
                spread.ContextMenuStrip = Nothing
                spread.AllowUndo = False

                ' Spread is the numeric list and the other grid is the date list. Each grid
                ' has its own preset and copy buttons, so only that pair is toggled.
                If (spread Is Spread) Then
                    DropDownButton.Enabled = False
                    Button.Enabled = False

                Else
                    PresetListsDateButton.Enabled = False
                    SecondButton.Enabled = False
                End If

                ' The grid's own label text wins when present. ParseLabelPairs fills Values and
                ' Labels and returns the pair count, which becomes NumValueLabels.
                If FormatSettings.VarValueLabel <> "" Then
                    labels.NumValueLabels = LabelFormatter.ParseLabelPairs(FormatSettings.VarValueLabel, labels.Values, labels.Labels, True)
                ElseIf FormatSettings.VarNo > 0 Then
                    labels.NumValueLabels = 3
                    ReDim labels.Values(labels.NumValueLabels)
                    ReDim labels.Labels(labels.NumValueLabels)
                    labels.Values(1) = "1"
                    labels.Values(2) = "2"
                    labels.Values(3) = "3"
                    labels.Labels(1) = "First"
                    labels.Labels(2) = "Second"
                    labels.Labels(3) = "Third"
                Else
                    ' With neither label text nor a variable number, five sample rows are shown.
                    ' Index 0 of each array is left unused, because ReDim(5) makes elements 0 to 5
                    ' and only 1 to 5 are filled.
                    labels.NumValueLabels = 5
                    ReDim labels.Values(labels.NumValueLabels)
                    ReDim labels.Labels(labels.NumValueLabels)
                    labels.Values(1) = "1"
                    labels.Values(2) = "2"
                    labels.Values(3) = "3"
                    labels.Values(4) = "Male"
                    labels.Values(5) = "Female"
                    labels.Labels(1) = "First"
                    labels.Labels(2) = "Second"
                    labels.Labels(3) = "Third"
                    labels.Labels(4) = "Male"
                    labels.Labels(5) = "Female"
                End If
                WriteValueLabelsToSheet(labels, the_sheet)

            ' Off mode makes the grid editable again: white unlocked columns, full block
            ' selection, normal cursor, tab stop and undo.
            Case LabelsSource.Off
                ' Turn on the seleciton
                spread.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells Or FarPoint.Win.Spread.SelectionBlockOptions.Columns Or FarPoint.Win.Spread.SelectionBlockOptions.Rows Or FarPoint.Win.Spread.SelectionBlockOptions.Sheet

                ' Change the background
                the_sheet.Columns(0).BackColor = System.Drawing.Color.White
                the_sheet.Columns(1).BackColor = System.Drawing.Color.White
                the_sheet.Columns(0).Locked = False
                the_sheet.Columns(1).Locked = False
                spread.InterfaceRenderer = Nothing

                ' Set the skin
                spread.Skin = AppHost.ActiveDataFactory.GetActiveForm().GetDataSpread().Skin
                spread.SetCursor(FarPoint.Win.Spread.CursorType.Normal, Nothing)
                the_sheet.ActiveColumnIndex = 0
                the_sheet.ActiveRowIndex = 0
                spread.ShowActiveCell(FarPoint.Win.Spread.VerticalPosition.Top, FarPoint.Win.Spread.HorizontalPosition.Left)
                spread.TabStop = True
                spread.AllowUndo = True

                ' The copy button (Button or SecondButton) is only enabled when a variable number
                ' above zero exists; the preset button is enabled in every case.
                If (spread Is Spread) Then
                    spread.ContextMenuStrip = ContextMenu
                    DropDownButton.Enabled = True
                    If FormatSettings.VarNo > 0 Then
                        Button.Enabled = True
                    End If

                Else
                    spread.ContextMenuStrip = SecondContextMenu
                    PresetListsDateButton.Enabled = True
                    If FormatSettings.VarNo > 0 Then
                        SecondButton.Enabled = True
                    End If

                End If
                ' The editable grid reloads its stored list, numeric or date depending on which
                ' grid this is, not the variable's own labels.
                If (spread Is Spread) Then
                    formats.NumValueLabels = LabelFormatter.ParseLabelPairs(FormatSettings.NumValueLabelsString, formats.Values, formats.Labels, True)
                Else
                    formats.NumValueLabels = LabelFormatter.ParseLabelPairs(FormatSettings.DateValueLabelsString, formats.Values, formats.Labels, True)
                End If
                WriteValueLabelsToSheet(formats, the_sheet)

        End Select

    End Sub


    ''' <summary>
    ''' Stores a grid's contents back into FormatSettings; index 0 is the numeric grid and 1 the
    ''' date grid. A grid is only read back when its list type is Off, because an On grid shows
    ''' labels that are not user edits.
    ''' </summary>
    Private Sub SaveLabelList(ByVal listIndex As Integer)
        Select Case listIndex
            Case (0)
                If FormatSettings.NumValueLabelsType = LabelsSource.Off Then
                    Dim vl As ValueLabelListType
                    Dim sheet As FarPoint.Win.Spread.SheetView = SheetView
                    ' ReadValueLabelsFromSheet takes the sheet ByRef, so it goes through a local
                    ' and is stored back into the property afterwards in case the call replaced
                    ' it.
                    ReadValueLabelsFromSheet(vl, sheet)
                    SheetView = sheet
                    FormatSettings.NumValueLabelsString = LabelFormatter.BuildLabelText(vl)
                End If

            Case (1)
                If FormatSettings.DateValueLabelsType = LabelsSource.Off Then
                    Dim vl As ValueLabelListType
                    Dim sheet As FarPoint.Win.Spread.SheetView = SecondSheetView
                    ReadValueLabelsFromSheet(vl, sheet)
                    SecondSheetView = sheet
                    FormatSettings.DateValueLabelsString = LabelFormatter.BuildLabelText(vl)
                End If


        End Select

        ' Runs for every index, including ones that matched no case and lists that were not saved.
        RefreshFormat(listIndex)

    End Sub

    ''' <summary>
    ''' Overrides Tab handling while either grid has focus, so Tab leaves the grid instead of being
    ''' handled inside it. Returning True marks the key as handled; every other key, and Tab when
    ''' neither grid has focus, goes to the base form.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Select Case keyData
            ' Tab from either grid jumps to CancelButton.
            Case (System.Windows.Forms.Keys.Tab)
                If (Spread.Focused = True) Then
                    CancelButton.Focus()
                    Return True
                ElseIf (SecondSpread.Focused = True) Then
                    CancelButton.Focus()
                    Return True
                End If
            ' Shift+Tab goes back to the preset button that belongs to the focused grid.
            Case (System.Windows.Forms.Keys.Tab Or System.Windows.Forms.Keys.Shift)
                If (Spread.Focused = True) Then
                    DropDownButton.Focus()
                    Return True
                ElseIf (SecondSpread.Focused = True) Then
                    PresetListsDateButton.Focus()
                    Return True
                End If
        End Select

        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    ''' <summary>
    ''' Replaces the numeric grid with the distinct values of the current variable.
    ''' </summary>
    Private Sub OnApplyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button.Click

        Dim proceed As Boolean = True

        ' A confirmation is only asked when the grid already has rows filled in columns 0 to 1.
        ' Answering anything but Yes cancels the whole action and leaves the grid untouched.
        If (ProcDataHelpers.GetLastFilledRowInColumns(SheetView, 0, 1) > 0) Then
            If MessageBox.Show("This will erase all your current values/labels. Proceed?", _
                               "RENLEVO Input", _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Exclamation) _
          <> Windows.Forms.DialogResult.Yes Then
                proceed = False
            End If
        End If

        If proceed Then
            ' _isLoaded is raised only while FillDistinctValues rewrites the sheet, and it is
            ' cleared before SaveLabelList runs.
            _isLoaded = True
            Dim sheet As FarPoint.Win.Spread.SheetView = SheetView
            FillDistinctValues(FormatSettings.VarNo, sheet)
            SheetView = sheet
            _isLoaded = False
            SaveLabelList(0)
        End If
    End Sub

    ''' <summary>
    ''' Fills the numeric grid with the preset picked in DropDownButton. Every preset is 1-based:
    ''' Values(i) and Labels(i) for i from 1 to NumValueLabels.
    ''' </summary>
    Private Sub BuildNumericValueLabels(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DropDownButton.ButtonClicked

        Dim proceed As Boolean
        Dim presetIndex As Integer = DropDownButton.SelectedIndex
        proceed = True

        ' If any row is filled in columns 0 to 2, the user must confirm the overwrite. A refusal
        ' skips both the fill and the save.
        If (ProcDataHelpers.GetLastFilledRowInColumns(SheetView, 0, 2) > 0) Then
            If MessageBox.Show(StringTable.ReadString(453193), _
                               "RENLEVO Input", _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Exclamation) _
          <> Windows.Forms.DialogResult.Yes Then
                proceed = False
            End If
        End If

        ' vl stays at its default when the index matches no case, and that default is what gets
        ' written to the grid.
        Dim vl As ValueLabelListType
        If proceed Then
            Select Case presetIndex
                ' Presets 0 and 1 give the months with full or short names from MonthName, e.g.
                ' value "1" gets the name of the first month in the current culture.
                Case 0
                    vl.NumValueLabels = 12
                    ReDim vl.Values(vl.NumValueLabels)
                    ReDim vl.Labels(vl.NumValueLabels)
                    For monthNo As Integer = 1 To vl.NumValueLabels
                        vl.Values(monthNo) = CStr(monthNo)
                        vl.Labels(monthNo) = MonthName(monthNo, False)
                    Next
                Case 1
                    vl.NumValueLabels = 12
                    ReDim vl.Values(vl.NumValueLabels)
                    ReDim vl.Labels(vl.NumValueLabels)
                    For shortMonthNo As Integer = 1 To vl.NumValueLabels
                        vl.Values(shortMonthNo) = CStr(shortMonthNo)
                        vl.Labels(shortMonthNo) = MonthName(shortMonthNo, True)
                    Next
                ' Presets 2 and 3 give the weekdays with full or short names.
                ' FirstDayOfWeek.System makes day 1 the system's first day of the week, so the
                ' name on each value depends on machine settings.
                Case 2
                    vl.NumValueLabels = 7
                    ReDim vl.Values(vl.NumValueLabels)
                    ReDim vl.Labels(vl.NumValueLabels)
                    For dayNo As Integer = 1 To vl.NumValueLabels
                        vl.Values(dayNo) = CStr(dayNo)
                        vl.Labels(dayNo) = WeekdayName(dayNo, False, FirstDayOfWeek.System)
                    Next
                Case 3
                    vl.NumValueLabels = 7
                    ReDim vl.Values(vl.NumValueLabels)
                    ReDim vl.Labels(vl.NumValueLabels)
                    For shortDayNo As Integer = 1 To vl.NumValueLabels
                        vl.Values(shortDayNo) = CStr(shortDayNo)
                        vl.Labels(shortDayNo) = WeekdayName(shortDayNo, True, FirstDayOfWeek.System)
                    Next
                ' Preset 4 gives four fixed labels read from the string table.
                Case 4
                    vl.NumValueLabels = 4
                    ReDim vl.Values(vl.NumValueLabels)
                    ReDim vl.Labels(vl.NumValueLabels)
                    vl.Values(1) = CStr(1)
                    vl.Labels(1) = StringTable.ReadString(453411)
                    vl.Values(2) = CStr(2)
                    vl.Labels(2) = StringTable.ReadString(453434)
                    vl.Values(3) = CStr(3)
                    vl.Labels(3) = StringTable.ReadString(453457)
                    vl.Values(4) = CStr(4)
                    vl.Labels(4) = StringTable.ReadString(453480)
                ' Preset 5 appends the number to a fixed prefix, e.g. quarterNo 3 gives the prefix
                ' followed by "3".
                Case 5
                    vl.NumValueLabels = 4
                    ReDim vl.Values(vl.NumValueLabels)
                    ReDim vl.Labels(vl.NumValueLabels)
                    For quarterNo As Integer = 1 To vl.NumValueLabels
                        vl.Values(quarterNo) = CStr(quarterNo)
                        vl.Labels(quarterNo) = StringTable.ReadString(453503) & CStr(quarterNo)
                    Next
                ' Presets 6 to 11 build the arrays directly with six elements. Element 0 ("0" with
                ' an empty label) fills the slot ReDim would otherwise leave unused, so labels 1
                ' to 5 line up as in the other presets.
                Case 6
                    vl.NumValueLabels = 5
                    vl.Values = New String() {CStr(0), CStr(1), CStr(2), CStr(3), CStr(4), CStr(5)}
                    vl.Labels = New String() {"", StringTable.ReadString(453506), StringTable.ReadString(453541), StringTable.ReadString(453558), StringTable.ReadString(453573), StringTable.ReadString(453584)}
                ' Preset 7 uses the same five strings as preset 6 in reverse order; presets 9 and
                ' 11 reverse 8 and 10 in the same way.
                Case 7
                    vl.NumValueLabels = 5
                    vl.Values = New String() {CStr(0), CStr(1), CStr(2), CStr(3), CStr(4), CStr(5)}
                    vl.Labels = New String() {"", StringTable.ReadString(453584), StringTable.ReadString(453573), StringTable.ReadString(453558), StringTable.ReadString(453541), StringTable.ReadString(453506)}
                Case 8
                    vl.NumValueLabels = 5
                    vl.Values = New String() {CStr(0), CStr(1), CStr(2), CStr(3), CStr(4), CStr(5)}
                    vl.Labels = New String() {"", StringTable.ReadString(453613), StringTable.ReadString(453640), StringTable.ReadString(453677), StringTable.ReadString(453718), StringTable.ReadString(453747)}
                Case 9
                    vl.NumValueLabels = 5
                    vl.Values = New String() {CStr(0), CStr(1), CStr(2), CStr(3), CStr(4), CStr(5)}
                    vl.Labels = New String() {"", StringTable.ReadString(453747), StringTable.ReadString(453718), StringTable.ReadString(453677), StringTable.ReadString(453640), StringTable.ReadString(453613)}
                Case 10
                    vl.NumValueLabels = 5
                    vl.Values = New String() {CStr(0), CStr(1), CStr(2), CStr(3), CStr(4), CStr(5)}
                    vl.Labels = New String() {"", StringTable.ReadString(453786), StringTable.ReadString(453813), StringTable.ReadString(453850), StringTable.ReadString(453869), StringTable.ReadString(453898)}
                Case 11
                    vl.NumValueLabels = 5
                    vl.Values = New String() {CStr(0), CStr(1), CStr(2), CStr(3), CStr(4), CStr(5)}
                    vl.Labels = New String() {"", StringTable.ReadString(453898), StringTable.ReadString(453869), StringTable.ReadString(453850), StringTable.ReadString(453813), StringTable.ReadString(453786)}
                ' Preset 12 copies the variable's own label text. The pair count comes from the
                ' parse, so it may be zero if the text is empty.
                Case 12
                    vl.NumValueLabels = LabelFormatter.ParseLabelPairs(FormatSettings.VarValueLabel, vl.Values, vl.Labels, True)
            End Select
            ' The sheet goes through a local because WriteValueLabelsToSheet takes it ByRef.
            ' SaveLabelList(0) then writes the new rows into NumValueLabelsString and refreshes
            ' the format.
            Dim sheet As FarPoint.Win.Spread.SheetView = SheetView
            WriteValueLabelsToSheet(vl, sheet)
            SheetView = sheet
            SaveLabelList(0)
        End If
    End Sub

    ''' <summary>
    ''' Changes the numeric grid's context menu to match its state each time it opens.
    ''' </summary>
    Private Sub OnContextMenuOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenu.Opening

        ' While a cell is being edited, the menu is cut down to FirstMenuItem, relabelled
        ' "Undo/Redo", and the handler returns before the undo checks below run.
        If Spread.EditMode Then
            SecondMenuItem.Visible = False
            FirstMenuItem.Text = "Undo/Redo"
            SixthMenuItem.Visible = False
            SecondSeparator.Visible = False
            Exit Sub
        End If
        ' Outside edit mode the hidden items and separator come back, because they stay hidden
        ' after an earlier edit-mode opening.
        SixthMenuItem.Visible = True

        SecondMenuItem.Visible = True

        SecondSeparator.Visible = True
        FirstMenuItem.Text = "Undo Typing"

        ' Undo and redo are enabled only when the grid's UndoManager reports something to undo or
        ' redo.
        If Spread.UndoManager.CanUndo Then
            FirstMenuItem.Enabled = True
        Else
            FirstMenuItem.Enabled = False
        End If

        If Spread.UndoManager.CanRedo Then
            SecondMenuItem.Enabled = True
        Else
            SecondMenuItem.Enabled = False
        End If

    End Sub


End Class
End Namespace
