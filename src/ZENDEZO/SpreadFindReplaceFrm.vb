' Implements a find and replace dialog over a spreadsheet view owned by GrdFrm, keeping the find
' text, replace text, match flags, search type, chosen tab and history lists in
' GrdFrm._outputProcessor so they carry over between openings. Each time the dialog is activated
' it chooses which sheet view and spread control to search, based on GrdFrm._activeViewKind.
' Button clicks go through FindReplace, which first calls SetCellRange to set the 1-based search
' bounds and start cell. It then runs SetNextMatch for find, GetNextMatch for replacing one cell
' and moving on, or FindReplaceAllRows, which collects matches with GetAllMatches and applies them
' as one undo action. GetRowCol is the cell test that all three paths share, and IsMatchHere
' decides which columns are searched.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports Reporting

Namespace ZENDEZO
''' <summary>
''' Works against the default GrdFrm instance, reached through My.Forms and the GrdFrm name, rather
''' than against a form reference passed in.
''' </summary>
Public NotInheritable Class SpreadFindReplaceFrm

    ''' <summary>
    ''' Stays False while Load fills the controls, so the change handlers do not write those initial
    ''' values back into _outputProcessor; it is set True at the end of Load.
    ''' </summary>
    Private LoadFirstFirstControls As Boolean
    ''' <summary>
    ''' Set by UpdateFindRepList to True when the typed text already heads the history list, meaning
    ''' the same search is repeated; SetCellRange then starts one row lower so a repeated Find Next
    ''' moves past the current cell.
    ''' </summary>
    Private ComboBox_found As Boolean

    ''' <summary>
    ''' The user's selection, or the active cell, in the sheet's 0-based indices; it is restored as
    ''' the selection after each hit and handed to RangeUndoAction2 for Replace All.
    ''' </summary>
    Private FindSelRange As CellRange
    ''' <summary>
    ''' 0 is find, 1 is replace one, and 2 is replace all, as passed to FindReplace.
    ''' </summary>
    Private FindReplaceType As Integer
    ''' <summary>
    ''' Both are 1-based, one more than the sheet's own 0-based row and column indices.
    ''' </summary>
    Private cur_find_Col As Integer     ' current column found
    Private cur_find_Row As Integer     ' current row found 
    ''' <summary>
    ''' Inclusive 1-based search bounds set by SetCellRange; for example, a selection starting at
    ''' 0-based row 4 with 3 rows gives iFirstRow 5 and iLastRow 7.
    ''' </summary>
    Private iFirstRow, iLastRow As Integer
    Private iFirstCol, iLastCol As Integer
    ''' <summary>
    ''' Both are set in the Activated handler and differ by view kind, so they are only valid after
    ''' the form has been activated.
    ''' </summary>
    Private My_SheetView As SheetView
    Private My_fp As FpSpread
    ''' <summary>
    ''' Used as the window caption and also appended after "From" in every result message.
    ''' </summary>
    Private ReplacetxtTx As String
    ''' <summary>
    ''' Set by the conditional search button; FormClosed then clicks GrdFrm's conditional search
    ''' menu item once this dialog has closed.
    ''' </summary>
    Private RestartFindReplace As Boolean

    Private Sub SpreadFindReplaceFrm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ComboBox_found = True
        LoadFirstFirstControls = False
        Dim GF As GrdFrm = My.Forms.GrdFrm
        ' Restores the last tab used, which TabControl1_SelectedIndexChanged saves as
        ' OptionsNumber.
        TabControl1.SelectedIndex = GF._outputProcessor.OptionsNumber
        ParmComboBox.SelectedIndex = GF._outputProcessor.LastSearchNumber
        If Len(GF._outputProcessor.FindStr) > 0 Then
            ComboBox_Find.Text = GF._outputProcessor.FindStr
        Else
            ComboBox_Find.Text = ""
        End If

        If Len(GF._outputProcessor.Replace) > 0 Then
            ComboBox_Replace.Text = GF._outputProcessor.Replace
        Else
            ComboBox_Replace.Text = ""
        End If

        ChkBox_MatchCase.CheckState = GF._outputProcessor.SgSearchMultiMatchState
        ChkBox_MatchContents.CheckState = GF._outputProcessor.SgSearchWholeMatchState
        Dim item As String
        ' When no history exists yet, a single blank entry is created in both the array and the
        ' list, so UpdateFindRepList can always read Items(0).
        If GF._outputProcessor.SearchAr IsNot Nothing Then
            For Each item In GF._outputProcessor.SearchAr
                Me.ComboBox_Find.Items.Add(item)
            Next
        Else
            ReDim GF._outputProcessor.SearchAr(0)
            GF._outputProcessor.SearchAr(0) = ""
            Me.ComboBox_Find.Items.Add("")
        End If

        Dim item1 As String
        If GF._outputProcessor.ReplaceAr IsNot Nothing Then
            For Each item1 In GF._outputProcessor.ReplaceAr
                Me.ComboBox_Replace.Items.Add(item1)
            Next
        Else
            ReDim GF._outputProcessor.ReplaceAr(0)
            GF._outputProcessor.ReplaceAr(0) = ""
            Me.ComboBox_Replace.Items.Add("")
        End If
        ' One Panel_Main is shared by both tabs: it is cleared from the other tab's page and added
        ' to the selected one, and the replace controls show only on tab 1.
        If (TabControl1.SelectedIndex = 0) Then
            TabControl1.TabPages(1).Controls.Clear()
            Me.Button_Replace.Visible = False
            Me.Button_ReplaceAll.Visible = False
            Me.Label_Replace.Visible = False
            Me.ComboBox_Replace.Visible = False
        Else
            TabControl1.TabPages(0).Controls.Clear()
            Me.Button_Replace.Visible = True
            Me.Button_ReplaceAll.Visible = True
            Me.Label_Replace.Visible = True
            Me.ComboBox_Replace.Visible = True
        End If

        TabControl1.TabPages(TabControl1.SelectedIndex).Controls.Add(Panel_Main)
        SetInputFocus()

        ImageFactory.SetControlsFont(Me, False)

        ' Positions the dialog relative to GrdFrm; TopMost keeps it above the grid while the user
        ' moves between cells.
        ChartHelpers.AlignFormTo(CType(1, ChartHelpers.WindowTarget), My.Forms.GrdFrm, Me)
        TopMost = True

        ' Set only after every control value has been assigned; GrdFrm's ChangingControlValue
        ' stays True while the dialog is open and is cleared in FormClosed.
        LoadFirstFirstControls = True
        GF._outputProcessor.ChangingControlValue = True
        Me.Refresh()
        LoadFirstFirstControls = True       'They are loaded now
    End Sub

    ''' <summary>
    ''' Sets focus again once the form is visible and clears any pending request to restart the
    ''' conditional search.
    ''' </summary>
    Private Sub SpreadFindReplaceFrm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ImageFactory.SetDialogFormTitleClr(Me)

        SetInputFocus()

        RestartFindReplace = False
    End Sub

    ''' <summary>
    ''' Moves the shared panel and switches the replace controls the same way Load does; DoEvents
    ''' lets the visibility changes be processed before the panel moves.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If (TabControl1.SelectedIndex = 0) Then
            Me.Button_Replace.Visible = False
            Me.Button_ReplaceAll.Visible = False
            Me.Label_Replace.Visible = False
            Me.ComboBox_Replace.Visible = False
            Application.DoEvents()
            TabControl1.TabPages(1).Controls.Clear()
            TabControl1.TabPages(TabControl1.SelectedIndex).Controls.Add(Panel_Main)

        Else
            Me.Button_Replace.Visible = True
            Me.Button_ReplaceAll.Visible = True
            Me.Label_Replace.Visible = True
            Me.ComboBox_Replace.Visible = True
            Application.DoEvents()
            TabControl1.TabPages(0).Controls.Clear()
            TabControl1.TabPages(TabControl1.SelectedIndex).Controls.Add(Panel_Main)

        End If
        SetInputFocus()
        ' Saved so that the next Load reopens on this tab.
        GrdFrm._outputProcessor.OptionsNumber = TabControl1.SelectedIndex
        Me.Refresh()
    End Sub

    Private Sub ChkBox_MatchCase_CheckedChanged(sender As Object, e As EventArgs) Handles ChkBox_MatchCase.CheckedChanged
        If LoadFirstFirstControls = False Then Return
        ' CheckState converts to 0 when unchecked and 1 when checked; GetRowCol only tests whether
        ' the stored value is 0.
        GrdFrm._outputProcessor.SgSearchMultiMatchState = Math.Abs(CInt(ChkBox_MatchCase.CheckState))
    End Sub

    Private Sub ChkBox_MatchContents_CheckedChanged(sender As Object, e As EventArgs) Handles ChkBox_MatchContents.CheckedChanged
        If LoadFirstFirstControls = False Then Return
        GrdFrm._outputProcessor.SgSearchWholeMatchState = Math.Abs(CInt(ChkBox_MatchContents.CheckState))
    End Sub

    Private Sub ParmComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ParmComboBox.SelectedIndexChanged
        If LoadFirstFirstControls = False Then Return
        ' The stored index selects the column data-kind filter used by IsMatchHere.
        GrdFrm._outputProcessor.LastSearchNumber = ParmComboBox.SelectedIndex
    End Sub

    Private Sub ComboBox_Replace_TextChanged(sender As Object, e As EventArgs) Handles ComboBox_Replace.TextChanged
        If LoadFirstFirstControls = False Then Return
        GrdFrm._outputProcessor.Replace = ComboBox_Replace.Text
    End Sub

    Private Sub ComboBox_Find_TextChanged(sender As Object, e As EventArgs) Handles ComboBox_Find.TextChanged
        If LoadFirstFirstControls = False Then Return
        GrdFrm._outputProcessor.FindStr = ComboBox_Find.Text
    End Sub

    ''' <summary>
    ''' One handler serves five buttons and dispatches on each button's Tag: 0 closes, 1 finds next,
    ''' 2 replaces one, 3 replaces all, and 4 switches to conditional search; the history lists are
    ''' updated before searching so the typed text moves to the top.
    ''' </summary>
    Private Sub Button_ReplaceAll_Click(sender As Object, e As EventArgs) Handles Button_ReplaceAll.Click, _
        Button_ConditionalSearch.Click, _
        Button_Replace.Click, _
        Button_FindNext.Click, _
        Button_Close.Click
        Dim tg As Object = DirectCast(sender, Button).Tag
        If (tg = 0) Then
            Me.Close()
        ElseIf (tg = 1) Then
            UpdateFindRepList(ComboBox_Find)
            FindReplace(0)
        ElseIf (tg = 2) Then
            UpdateFindRepList(ComboBox_Find)
            UpdateFindRepList(ComboBox_Replace)
            FindReplace(1)
        ElseIf (tg = 3) Then
            UpdateFindRepList(ComboBox_Find)
            UpdateFindRepList(ComboBox_Replace)
            FindReplace(2)
        ElseIf (tg = 4) Then
            ' Brings GrdFrm back and closes the dialog with RestartFindReplace set, so FormClosed
            ' opens the conditional search afterward.
            ChartHelpers.ShowAndRestoreForm(My.Forms.GrdFrm)
            Me.Hide()
            RestartFindReplace = True
            Me.Close()

        End If
    End Sub

    Private Sub FindAndReplaceFrm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Both combo boxes follow the form width, less a fixed margin of 170 pixels.
        ComboBox_Find.Width = Me.Width - 170
        ComboBox_Replace.Width = ComboBox_Find.Width
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Clears the flags set while the dialog was open: ChangingControlValue from Load, and
    ''' RetainSelectionBlock from Activated in the Disabled view.
    ''' </summary>
    Private Sub FindAndReplaceFrm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        GrdFrm._outputProcessor.ChangingControlValue = False
        GrdFrm.GetSpreadSheet().RetainSelectionBlock = False
        If (RestartFindReplace = True) Then
            GrdFrm.Menu_Edit_ConditionalSearch.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Keeps most-recently-used order: text that already heads the list leaves everything unchanged
    ''' and sets ComboBox_found. Otherwise any older copy is removed, the text is inserted at the
    ''' top, and the whole list is copied into SearchAr or ReplaceAr. For example, items "b","a","c"
    ''' with text "a" become "a","b","c". Items(0) must exist, which Load ensures. When both combos
    ''' are updated, the last call decides ComboBox_found.
    ''' </summary>
    Public Sub UpdateFindRepList(CB As ComboBox)
        Dim s As String = CB.Text
        If (s = CStr(CB.Items(0))) Then
            ComboBox_found = True
        Else
            ComboBox_found = False
        End If

        If (ComboBox_found) Then
            Return
        End If

        Dim it As Object

        ' The loop exits right after removing an item, so the enumeration does not go on over the
        ' changed collection.
        For Each it In CB.Items
            If (s = CStr(it)) Then
                CB.Items.Remove(it)
                Exit For
            End If
        Next
        CB.Items.Insert(0, s)
        CB.SelectedIndex = 0
        ' Places the caret after the text, so the user can keep typing.
        CB.SelectionStart = s.Length
        ' The persisted array is sized to the item count and rebuilt in list order, index 0 being
        ' the most recent entry.
        Dim UBCB As Integer = CB.Items.Count() - 1
        If (CB Is ComboBox_Find) Then
            ReDim GrdFrm._outputProcessor.SearchAr(UBCB)
            Dim i As Integer
            For Each Aitem As Object In CB.Items
                GrdFrm._outputProcessor.SearchAr(i) = CStr(Aitem)
                i += 1
            Next
        ElseIf (CB Is ComboBox_Replace) Then
            ReDim GrdFrm._outputProcessor.ReplaceAr(UBCB)
            Dim i As Integer
            For Each Aitem As Object In CB.Items
                GrdFrm._outputProcessor.ReplaceAr(i) = CStr(Aitem)
                i += 1
            Next

        End If
    End Sub

    ''' <summary>
    ''' Focuses the find box on tab 0 and the replace box otherwise; the text is selected so typing
    ''' replaces it.
    ''' </summary>
    Public Sub SetInputFocus()
        If (TabControl1.SelectedIndex = 0) Then
            Me.ComboBox_Find.SelectAll()
            Dim retFocus As Boolean = Me.ComboBox_Find.Focus()
        Else
            Me.ComboBox_Replace.SelectAll()
            Dim retFocus As Boolean = Me.ComboBox_Replace.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Decides whether one cell matches, with R and C in the same 1-based numbering as the search
    ''' bounds. The value is turned into text by its variant type: numbers, dates and strings
    ''' through CStr, anything else as empty text. Example: find "ab" with both flags 0 and cell
    ''' "xABy" gives InStr("XABY","AB") = 2, which is a match; with whole-cell set, "XABY" differs
    ''' from "AB", so there is no match.
    ''' </summary>
    Private Sub GetRowCol(ByRef match As Boolean, ByRef R As Integer, ByRef C As Integer)
        Dim VarNum As Object = ProcDataHelpers.GetCellValue(My_SheetView, R, C)
        Dim VarAsStr As String
        Dim VarLoaded As Integer
        Select Case VarType(VarNum)
            Case VariantType.Short, VariantType.Integer, VariantType.Single, VariantType.Double, VariantType.Currency
                ' A number equal to this value gets empty text, so it matches only an empty find
                ' string.
                If VarNum = -1.7E+308 Then
                    VarLoaded = 3       ' missing
                    VarAsStr = ""
                Else
                    VarLoaded = 1       ' number
                    VarAsStr = CStr(VarNum)
                End If
            Case VariantType.Date
                VarLoaded = 4
                VarAsStr = CStr(VarNum)
            Case VariantType.String
                VarLoaded = 2
                VarAsStr = CStr(VarNum)
            Case Else
                VarLoaded = 3
                VarAsStr = ""
        End Select
        ' Cleared before testing, so the caller's ByRef flag reflects only this cell.
        match = False

        With My.Forms.GrdFrm
            If (VarLoaded = 0) Or (VarLoaded = VarLoaded) Then
                ' An empty find string matches only cells whose text is empty.
                If (Len(._outputProcessor.FindStr) = 0) Then
                    If (Len(VarAsStr) = 0) Then match = True
                ElseIf (._outputProcessor.SgSearchWholeMatchState = 0) Then
                    If (._outputProcessor.SgSearchMultiMatchState = 0) Then
                        If (InStr(UCase(VarAsStr), UCase(._outputProcessor.FindStr)) > 0) Then match = True
                    Else
                        ' match case
                        If (InStr(VarAsStr, ._outputProcessor.FindStr) > 0) Then match = True
                    End If
                ElseIf (._outputProcessor.SgSearchMultiMatchState = 0) Then
                    ' whole cell must match, not case sensative
                    If (UCase(VarAsStr) = UCase(._outputProcessor.FindStr)) Then match = True
                Else
                    ' whole content must match exactly
                    If (VarAsStr = ._outputProcessor.FindStr) Then match = True
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Replace-one: the cell at StartR and StartC (the active cell) is tested first. If it matches
    ''' and its column passes IsMatchHere, the new text is applied through the spread's UndoManager
    ''' so it can be undone. Either way the search then continues through SetNextMatch from
    ''' cur_find_Row and cur_find_Col. match is ByVal, so the caller never sees the result.
    ''' </summary>
    Private Sub GetNextMatch(ByVal match As Boolean, ByVal StartR As Integer, _
                             ByVal StartC As Integer)
        If (GrdFrm._activeViewKind = AppEnums.ActiveTarget.Disabled) Then Return
        Call GetRowCol(match, StartR, StartC)
        If match AndAlso Not IsMatchHere(StartC) Then match = False
        If match Then
            Dim FindStr As String = CStr(ProcDataHelpers.GetCellValue(My_SheetView, StartR, StartC))
            ' replace the find string in the cell text
            ' a blank find string replaces the whole cell
            If (GrdFrm._outputProcessor.FindStr = "") Then
                FindStr = GrdFrm._outputProcessor.Replace
            Else
                ' Replace uses CompareMethod.Text, so every occurrence is replaced regardless of
                ' case; for example, find "ab" and replace "Z" turn "xABy" into "xZy".
                FindStr = Replace(FindStr, GrdFrm._outputProcessor.FindStr, GrdFrm._outputProcessor.Replace, 1, _
                    -1, CompareMethod.Text)
            End If

            Dim ReplacetxtObj As CellValueUndoAction = New CellValueUndoAction(StartR, StartC, FindStr)
            Dim bRes As Boolean = Me.My_fp.UndoManager.PerformUndoAction(ReplacetxtObj)
            ' ReplacementDone is True here, which only chooses the message wording when nothing
            ' further is found.
            SetNextMatch(match, cur_find_Row, cur_find_Col, True)
        Else
            SetNextMatch(match, cur_find_Row, cur_find_Col, False)

        End If
    End Sub

    ''' <summary>
    ''' The GC.Collect and PollForCancel calls run before the scan, which may touch every cell in
    ''' range; both exception handlers show the same note and return before anything is changed.
    ''' </summary>
    Private Sub FindReplaceAllRows(match As Boolean)
        ' ************************************************************************************
        ' FindReplaceAllRows action for find/replace
        ' Replaces every match in the search range with the replace string
        ' as a single undo action and reports the number replaced
        ' ************************************************************************************
        If GrdFrm._activeViewKind = AppEnums.ActiveTarget.Disabled Then Return
        System.GC.Collect()
        ChartHelpers.PollForCancel()

        ' undo manager groups
        Dim ReplacetxtObj() As AppEnums.BoundPair = New AppEnums.BoundPair(0) {}
        Dim OutOfmemoryError As Boolean = False         ' true if a match could not be replaced
        Dim Msgtxt As String
        Dim iLast As Integer                            ' num occurances replaced 
        Try
            GetAllMatches(iLast, ReplacetxtObj, OutOfmemoryError)
        Catch ex As OutOfMemoryException
            Dim Dresult1 As DialogResult = MessageBox.Show("Find/Replace.  Not enough memory " + vbNewLine + vbNewLine + _
                 "to find all occurances in the file.", "Note")
            System.GC.Collect()
            ChartHelpers.PollForCancel()
            Return
        Catch ex As Exception
            Dim Dresult2 As DialogResult = MessageBox.Show("Find/Replace.  Not enough memory " + vbNewLine + vbNewLine + _
                 "to find all occurances in the file.", "Note")
            System.GC.Collect()
            ChartHelpers.PollForCancel()
            Return
        End Try
        Dim RepObj As RangeUndoAction2
        Msgtxt = "Replace All. " + vbNewLine + "Number replaced = " + CStr(iLast) + vbNewLine + "From " + _
            Me.ReplacetxtTx + vbNewLine + vbNewLine

        ' All replacements go through one RangeUndoAction2, so a single undo restores every
        ' changed cell.
        If (iLast > 0) Then
            RepObj = New RangeUndoAction2(iLast, ReplacetxtObj, FindSelRange)
            Dim bRes As Boolean = Me.My_fp.UndoManager.PerformUndoAction(RepObj)
        ElseIf (OutOfmemoryError = False) Then
            Msgtxt = "No more matches found for the string " + vbNewLine + vbNewLine + _
                ListSamples.Quote(GrdFrm._outputProcessor.FindStr, False) + vbNewLine + vbNewLine + "From " + _
                Me.ReplacetxtTx + vbNewLine + vbNewLine
        End If
        ' This flag is set by GetAllMatches whenever a matching cell could not be replaced, which
        ' in the Normal view means its column is locked.
        If OutOfmemoryError = True Then
            Msgtxt += "Insufficient memory to replace all. " + vbNewLine
            Msgtxt += "Free system resources and run the replace again. " + vbNewLine
            Msgtxt += "Possibly turn calculations off. (menu CTRL+F). " + vbNewLine + vbNewLine
            Msgtxt += "An attempt has been made to undo some changes. " + vbNewLine
            Msgtxt += "But it may not undo all of them due to low memory. " + vbNewLine
        End If

        Dim Dresult As DialogResult = MessageBox.Show(Msgtxt, "Replace All",
            MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Scans column by column, rows StartRow..MaxRow in the first column and iFirstRow..MaxRow
    ''' after that. If nothing is found and the start was not the first cell, a second pass runs
    ''' from the range start up to PreviousCol, where the last column stops at row PreviousMatch -
    ''' 1. Example: rows 1..5, columns 1..3, start (3,2): column 2 rows 3..5, column 3 rows 1..5,
    ''' then column 1 rows 1..5 and column 2 rows 1..2.
    ''' </summary>
    Private Sub SetNextMatch(ByRef match As Boolean, ByVal PreviousMatch As Integer, ByVal PreviousCol As Integer, _
                             ByVal ReplacementDone As Boolean)
        ' *******************************************************************************************
        ' SetNextMatch searches column by column from row PreviousMatch, column PreviousCol
        ' to the end of the search range, then wraps around to the start of the range
        ' and stops just before the starting cell.
        ' The first match becomes the active cell; otherwise a message box tells
        ' that no more matches were found.
        ' *******************************************************************************************
        Dim Wrapped As Boolean
        Dim StartCol As Integer = PreviousCol
        Dim StartRow As Integer = PreviousMatch
        Dim MaxCol As Integer = iLastCol
        Dim MaxRow As Integer = iLastRow
        Dim CanWrap As Boolean
        Do
            ' Starting at the first cell means the first pass already covers the whole range, so
            ' no wrap is needed.
            If (StartCol = iFirstCol) And (StartRow = iFirstRow) Then
                CanWrap = False
            Else
                CanWrap = True
            End If
            ' On the wrapped pass the scan ends at the starting column, where MaxRow is shortened
            ' below.
            If (Wrapped) Then MaxCol = PreviousCol
            For c As Integer = StartCol To MaxCol
                match = False
                ' on the last column after wrapping, stop before the starting row
                If (Wrapped) And (c = MaxCol) Then MaxRow = PreviousMatch - 1
                If (IsMatchHere(c)) Then
                    ProcDataHelpers.SetStatusMessage("riw:" + CStr(c), True, True)
                    For r As Integer = StartRow To MaxRow
                        ' The status bar shows the column and, every 10000 rows, the row number as
                        ' progress on long columns.
                        If (r Mod 10000 = 0) Then
                            ProcDataHelpers.SetStatusMessage("riw:" + CStr(c) + " col:" + CStr(r), True, True)
                        End If
                        GetRowCol(match, r, c)
                        If (match) Then
                            cur_find_Row = r
                            cur_find_Col = c
                            ' The sheet uses 0-based indices, hence the subtraction of 1.
                            My_SheetView.SetActiveCell(r - 1, c - 1)
                            My_fp.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
                            GrdFrm.UpdateStatusForSelection()
                            ' Moves the dialog off the found cell if it would cover it.
                            MoveFoundText()
                            ' Setting the active cell replaces the selection, so a multi-cell
                            ' search range is selected again, keeping the next search within the
                            ' same range; a single cell is not restored because SetCellRange
                            ' treats it as the whole used area.
                            My_SheetView.ClearSelection()
                            If (FindSelRange Is Nothing) Then Return
                            If (FindSelRange.RowCount > 1) Or (FindSelRange.ColumnCount > 1) Then
                                My_SheetView.AddSelection(FindSelRange.Row, FindSelRange.Column, FindSelRange.RowCount, FindSelRange.ColumnCount)
                            End If
                            Return
                        End If
                    Next
                End If
                ' Every column after the first starts from the top of the range.
                StartRow = iFirstRow
            Next
            ' Runs at most two passes: after wrapping, StartCol and StartRow equal the first cell,
            ' so CanWrap becomes False and the loop ends.
            If Not ((Not match) And CanWrap) Then Exit Do
            StartCol = iFirstCol
            StartRow = iFirstRow
            Wrapped = True
        Loop

        ' The same "no more matches" message appears whether or not a replacement came first; only
        ' a colon differs.
        If (Not match) And (Not ReplacementDone) Then
            Dim Dresult As DialogResult = MessageBox.Show("No more matches found for the string " + vbNewLine + vbNewLine + _
                ListSamples.Quote(GrdFrm._outputProcessor.FindStr, False) + vbNewLine + vbNewLine + "From " + _
                Me.ReplacetxtTx + vbNewLine + vbNewLine, "Find", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf (Not match) And ReplacementDone Then
            Dim Dresult As DialogResult = MessageBox.Show("No more matches found for the string: " + vbNewLine + vbNewLine + _
                ListSamples.Quote(GrdFrm._outputProcessor.FindStr, False) + vbNewLine + vbNewLine + "From " + _
                Me.ReplacetxtTx + vbNewLine + vbNewLine, "Find", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Scans the full range column by column and records each replaceable match. In the Normal view
    ''' a cell is replaceable only if its column is unlocked; in the Pressed view it always is.
    ''' Entries fill indexes 1..iLast.
    ''' </summary>
    Private Sub GetAllMatches(ByRef iLast As Integer, ByRef ReplacetxtObj() As AppEnums.BoundPair, _
                                ByRef OutOfMemoryError As Boolean)
        ' *******************************************************************************
        ' This procedure gets all of the matches for the find replace all rows
        ' It returns the number of matches as iLast, and an array ReplacetxtObj
        ' OutOfMemoryError is set to true if a matching cell could not be replaced
        ' the ReplacetxtObj array has the following information for each match
        ' ReplacetxtObj.Index = row found
        ' ReplacetxtObj.Position = column found
        ' ReplacetxtObj.MinValue = original data
        ' ReplacetxtObj.MaxValue = replacement data 
        ' *******************************************************************************
        Dim CanReplace As Boolean
        Dim ReplCell As Boolean
        ' UBObj tracks the array's upper bound so that growth happens in steps of 1000, not once
        ' per match.
        Dim UBObj As Integer = 0
        For c As Integer = iFirstCol To iLastCol
            If (IsMatchHere(c)) Then
                ProcDataHelpers.SetStatusMessage("riw:" + CStr(c), True, True)
                For r As Integer = iFirstRow To iLastRow
                    If (r Mod 10000 = 0) Then
                        ProcDataHelpers.SetStatusMessage("riw:" + CStr(c) + " col:" + CStr(r), True, True)
                    End If
                    GetRowCol(ReplCell, r, c)
                    If ReplCell = True Then
                        Select Case GrdFrm._activeViewKind
                            Case AppEnums.ActiveTarget.Normal
                                ' Sheet columns are 0-based while c is 1-based.
                                CanReplace = Not GrdFrm.Sheet.Columns(c - 1).Locked
                            Case AppEnums.ActiveTarget.Pressed
                                CanReplace = True
                        End Select
                        If CanReplace Then
                            iLast = iLast + 1
                            ' The first match gives iLast 1 > 0, so the array grows to 1001
                            ' entries past zero; the next growth happens at match 1002.
                            If (iLast > UBObj) Then
                                UBObj = iLast + 1000
                                ReDim Preserve ReplacetxtObj(UBObj)
                            End If
                            With ReplacetxtObj(iLast)
                                .Index = r
                                .Position = c
                                .MinValue = ProcDataHelpers.GetCellValue(My_SheetView, r, c)
                                ' a blank find string replaces the whole cell
                                If (GrdFrm._outputProcessor.FindStr = "") Then
                                    .MaxValue = GrdFrm._outputProcessor.Replace
                                Else
                                    ' The new value is the original cell text with every
                                    ' occurrence replaced, case-insensitively, mirroring
                                    ' GetNextMatch.
                                    .MaxValue = Replace(CStr(.MinValue), GrdFrm._outputProcessor.FindStr, GrdFrm._outputProcessor.Replace, 1, -1, CompareMethod.Text)
                                End If
                            End With
                        Else
                            ' Set once per matching cell that is skipped; the scan goes on past
                            ' it.
                            OutOfMemoryError = True
                        End If
                    End If
                Next r
            End If
        Next c
        ' Trims the array so its upper bound equals the match count, which RangeUndoAction2
        ' receives along with it.
        ReDim Preserve ReplacetxtObj(iLast)
    End Sub

    ''' <summary>
    ''' Computes the search range and start cell. A single selected cell means the whole used area
    ''' from (0,0), sized by NonEmptyRowCount and NonEmptyColumnCount; a larger selection is
    ''' normalized and clipped to that used area. Example: selection at row 2 with 10 rows and
    ''' NonEmptyRowCount 8 becomes 6 rows, giving iFirstRow 3 and iLastRow 8.
    ''' </summary>
    Private Sub SetCellRange()
        ' set found variables be looking at sheet
        With My_SheetView
            Dim LastR As Integer = .NonEmptyRowCount
            Dim LastC As Integer = .NonEmptyColumnCount
            Dim CL As CellRange = FormatParser.GetSelectionOrActiveCell(My_SheetView, 0)
            ' Falls back to the active cell when the helper returns no range.
            If (CL Is Nothing) Then CL = New CellRange(.ActiveRowIndex, .ActiveColumnIndex, 1, 1)
            ' Clipping below builds new CellRange objects, so FindSelRange keeps the range as
            ' first obtained.
            FindSelRange = CL
            If (CL.RowCount = 1 And CL.ColumnCount = 1) Then
                CL = New CellRange(0, 0, .NonEmptyRowCount, .NonEmptyColumnCount)
            Else
                FormatParser.NormalizeRange(My_SheetView, CL, False)
                If (CL.Row + CL.RowCount) > LastR Then
                    CL = New CellRange(CL.Row, CL.Column, LastR - CL.Row, CL.ColumnCount)
                End If
                If (CL.Column + CL.ColumnCount) > LastC Then
                    CL = New CellRange(CL.Row, CL.Column, CL.RowCount, LastC - CL.Column)
                End If
            End If

            iFirstRow = CL.Row + 1
            iLastRow = CL.Row + CL.RowCount
            iFirstCol = CL.Column + 1
            iLastCol = CL.Column + CL.ColumnCount
            ' The start cell is the active cell in 1-based form; for example, 0-based row 4 gives
            ' row 5, or row 6 when the search is repeated.
            cur_find_Row = My_SheetView.ActiveRowIndex + 1
            cur_find_Col = My_SheetView.ActiveColumnIndex + 1
            If (ComboBox_found) Then cur_find_Row = cur_find_Row + 1
        End With
    End Sub

    ''' <summary>
    ''' When any corner of the found cell, converted to screen coordinates, lies inside the dialog,
    ''' four positions are tried: above, below, right of and left of the cell. The one needing the
    ''' shortest move is used. Example: dialog top 300, height 200, cell top 320, height 20: above
    ''' costs 182 and below costs 41, so the dialog moves to y 341.
    ''' </summary>
    Private Sub MoveFoundText()
        ' move dialog box if found text
        Dim FoundPos As Rectangle = My_fp.GetCellRectangle(My_fp.GetActiveRowViewportIndex(), _
                My_fp.GetActiveColumnViewportIndex(), My_SheetView.ActiveRowIndex, My_SheetView.ActiveColumnIndex)
        Dim SelctrRect As Rectangle = Me.Bounds
        Dim CanMove As Boolean
        If (SelctrRect.Contains(My_fp.PointToScreen(FoundPos.Location))) Then
            CanMove = True
        ElseIf (SelctrRect.Contains(My_fp.PointToScreen(New Point(FoundPos.Left, FoundPos.Bottom)))) Then
            CanMove = True
        ElseIf (SelctrRect.Contains(My_fp.PointToScreen(New Point(FoundPos.Right, FoundPos.Bottom)))) Then
            CanMove = True
        ElseIf (SelctrRect.Contains(My_fp.PointToScreen(New Point(FoundPos.Right, FoundPos.Top)))) Then
            CanMove = True
        End If
        If (CanMove) Then
            ' BestMove starts as the distance needed to place the dialog's bottom 2 pixels above
            ' the cell.
            Dim BestMove As Integer = SelctrRect.Top - (My_fp.PointToScreen(FoundPos.Location).Y - Me.Height - 2)
            Dim BestPos As Point = New Point(SelctrRect.Left, My_fp.PointToScreen(FoundPos.Location).Y - Me.Height - 2)

            ' move window up to bottom of text
            Dim NewMove As Integer
            NewMove = My_fp.PointToScreen(FoundPos.Location).Y + FoundPos.Height + 1 - SelctrRect.Top
            If (NewMove < BestMove) Then
                BestMove = NewMove
                BestPos = New Point(SelctrRect.Left, My_fp.PointToScreen(FoundPos.Location).Y + FoundPos.Height + 1)
            End If
            ' move window left to right of text 
            NewMove = My_fp.PointToScreen(FoundPos.Location).X + FoundPos.Width + 1 - SelctrRect.Left
            If (NewMove < BestMove) Then
                BestMove = NewMove
                BestPos = New Point(My_fp.PointToScreen(FoundPos.Location).X + FoundPos.Width + 1, SelctrRect.Top)
            End If
            NewMove = SelctrRect.Left - (My_fp.PointToScreen(FoundPos.Location).X - Me.Width - 2)
            If (NewMove < BestMove) Then
                BestMove = NewMove
                BestPos = New Point(My_fp.PointToScreen(FoundPos.Location).X - Me.Width - 2, SelctrRect.Top)
            End If
            Location = BestPos
        End If
    End Sub

    ''' <summary>
    ''' Every mode recomputes the range first, so a selection change between clicks takes effect;
    ''' ftype is only read.
    ''' </summary>
    Public Sub FindReplace(ByRef ftype As Integer)
        FindReplaceType = ftype
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim match As Boolean
        Select Case FindReplaceType
            Case 0
                SetCellRange()
                ' the NextMatch function will force the find to move to the next cell
                SetNextMatch(match, cur_find_Row, cur_find_Col, False)
            Case 1
                SetCellRange()
                ' Replace starts at the active cell rather than the advanced start, so the cell
                ' the last Find landed on is the one replaced.
                GetNextMatch(False, My_SheetView.ActiveRowIndex + 1, My_SheetView.ActiveColumnIndex + 1)
            Case 2
                SetCellRange()
                FindReplaceAllRows(False)
        End Select
    End Sub

    ''' <summary>
    ''' Column filter, with i as a 1-based column. The Pressed and Disabled views search every
    ''' column. Otherwise search type 0 accepts all columns, 1 to 3 accept only Primary, Secondary
    ''' or Tertiary columns in turn, and any other value accepts none.
    ''' </summary>
    Private Function IsMatchHere(ByVal i As Integer) As Boolean
        If (GrdFrm._activeViewKind = AppEnums.ActiveTarget.Pressed) Then Return True
        If (GrdFrm._activeViewKind = AppEnums.ActiveTarget.Disabled) Then Return True

        Dim i_data_type As Values.DataKind = ProcDataHelpers.ToDataType(i)
        ' data type selected in the search combo box
        Select Case GrdFrm._outputProcessor.LastSearchNumber
            Case 0
                Return True
            Case 1
                If (i_data_type = Values.DataKind.Primary) Then
                    Return True
                End If
                Return False
            Case 2
                If (i_data_type = Values.DataKind.Secondary) Then
                    Return True
                End If
                Return False
            Case 3
                If (i_data_type = Values.DataKind.Tertiary) Then
                    Return True
                End If
                Return False
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Runs on every activation, so the target view and controls follow whichever grid view is
    ''' active at that moment.
    ''' </summary>
    Private Sub SpreadFindReplaceFrm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If (GrdFrm._activeViewKind = AppEnums.ActiveTarget.Pressed) Then

            ' In the Pressed view the preview sheet is searched when split mode is Disabled, and
            ' the second sheet view otherwise; the Replace tab is added back if it was removed.
            If (GrdFrm.SplitMode = AppEnums.DataStore.Disabled) Then
                My_SheetView = GrdFrm.PreviewSheet
            Else
                My_SheetView = GrdFrm.GetSheetView2()
            End If

            My_fp = GrdFrm.Spread
            If (Me.TabControl1.TabPages.Count = 1) Then Me.TabControl1.TabPages.Add(Me.Tab_Replace)
            Me.Label_Search.Visible = False
            Me.ParmComboBox.Visible = False
            Me.ReplacetxtTx = "Find and Replace Conditional Search "
            Me.Text = "Find and Replace Conditional Search "
            Me.Button_ConditionalSearch.Visible = False
        ElseIf (GrdFrm._activeViewKind = AppEnums.ActiveTarget.Disabled) Then
            ' The Disabled view is find-only: the tab is forced to 0, the Replace tab is removed,
            ' and RetainSelectionBlock is set, to be cleared in FormClosed.
            My_SheetView = GrdFrm.GetSheetView()
            My_fp = GrdFrm.GetSpreadSheet()
            GrdFrm.GetSpreadSheet().RetainSelectionBlock = True
            TabControl1.SelectedIndex = 0
            If (Me.TabControl1.TabPages.Count = 2) Then Me.TabControl1.TabPages.Remove(Me.Tab_Replace)
            Me.Label_Search.Visible = False
            Me.ParmComboBox.Visible = False

            Me.ReplacetxtTx = "Find and Replace Initialize Sort Spreadsheet"
            Me.Text = "Find and Replace Initialize Sort Spreadsheet"
            Me.Button_ConditionalSearch.Visible = False
        Else
            ' The Normal view searches GrdFrm.Sheet and is the only one that shows the search-type
            ' combo and the conditional search button.
            My_SheetView = GrdFrm.Sheet
            My_fp = GrdFrm.PreviewSpread
            If (Me.TabControl1.TabPages.Count = 1) Then Me.TabControl1.TabPages.Add(Me.Tab_Replace)
            Me.Label_Search.Visible = True
            Me.ParmComboBox.Visible = True
            Me.ReplacetxtTx = "Find and Replace  "
            Me.Text = "Find and Replace  "
            Me.Button_ConditionalSearch.Visible = True
        End If
        ' Refreshes the find box from the persisted text on each activation, unless that text is
        ' empty.
        If (Len(GrdFrm._outputProcessor.FindStr) > 0) Then
            Me.ComboBox_Find.Text = GrdFrm._outputProcessor.FindStr
        End If
    End Sub

End Class
End Namespace
