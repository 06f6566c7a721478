' Collects the unstack settings from the dialog, checks them against the active data sheet and
' then writes the split columns. ApplyUnstack parses the source, group, label and destination
' boxes into one AppEnums.GroupLayout. From these it derives the piece count, the row depth and
' the destination span, rejects locked or overlapping destination columns and asks before
' overwriting data. It then passes the layout to an InsertRangeUndoAction run through the active
' spread's UndoManager. ApplyGroupLayout writes cells from such a layout and calls
' FillCombinations for each written cell, which gathers the distinct label values of each output
' row in the Breaks and Rng arrays that ApplyGroupLayout owns.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SpreadUnStackDataFrm
    Inherits System.Windows.Forms.Form

#Region " Insert, Copy, Cut and Clear Routines "

    'Column Routines
    Private Sub ApplyUnstack()

        ' Params collects every setting; any failed check jumps to Handler with Msg set, before
        ' anything is written.
        Dim Params As AppEnums.GroupLayout
        Dim LockedCount As Integer
        Dim Parm As Reporting2.BreakParmType
        Dim Msg As String = ""
        Dim LastFilled As Integer
        Dim LockedCols() As Integer
        Dim Action As InsertRangeUndoAction
        Dim K As Integer, L As Integer
        Dim X() As Factors.FactorType
        Dim Warning As String

        Try

            ' The three radio buttons choose how each source column is split, which later decides
            ' Level and Depth and, in ApplyGroupLayout, which rows go to which piece.
            If (SecondRadioButton.Checked) Then
                Params.Mode = AppEnums.SelectionMode2.Single
            ElseIf (FirstRadioButton.Checked) Then
                Params.Mode = AppEnums.SelectionMode2.Multiple
            ElseIf (ThirdRadioButton.Checked) Then
                Params.Mode = AppEnums.SelectionMode2.Extended
            End If

            If Trim(FilterTextBox.Text) = "" Then
                Msg = StringTable.ReadString(475953)
                GoTo Handler
            End If

            ' ParseIndexList fills StartRow with the number of source columns and
            ' SelectedRows(1..StartRow) with their indexes, bounded by
            ' GlobalSettings.FirstRowIndex; an entry left at 0 is treated as invalid by the loop
            ' below.
            SpecParser.ParseIndexList(0, Trim(FilterTextBox.Text), GlobalSettings.FirstRowIndex, Params.StartRow, Params.SelectedRows, False, "")

            For K = 1 To Params.StartRow
                If (Params.SelectedRows(K) = 0) Then
                    Msg = Trim(FilterTextBox.Text) & StringTable.ReadString(476056)
                    FilterTextBox.SelectAll()
                    FilterTextBox.Focus()
                    GoTo Handler
                End If
            Next K

            ' Indexes(K) keeps the last filled row of source K, and Priority is folded from these
            ' through MeasureWidth starting at 0, so a final 0 means no source holds data.
            ReDim Params.Indexes(Params.StartRow)

            Params.Priority = 0
            For K = 1 To Params.StartRow
                Params.Indexes(K) = ProcDataHelpers.FindLastFilledRow(Params.SelectedRows(K), AppHost.Forms.GetActiveForm().GetDataSheet().NonEmptyRowCount)
                Params.Priority = SpecialFunctions.MeasureWidth(Params.Priority, Params.Indexes(K))
            Next K

            If (Params.Priority = 0) Then
                Msg = StringTable.ReadString(476212)
                FilterTextBox.SelectAll()
                FilterTextBox.Focus()
                GoTo Handler
            End If

            Select Case Params.Mode

                Case AppEnums.SelectionMode2.Single, AppEnums.SelectionMode2.Multiple
                    ' The spin value is capped at Priority; with Priority 12 and a spin of 3,
                    ' Level is 3, Margin is 3 * StartRow data columns and Depth is RoundUp(12 / 3)
                    ' = 4 rows per piece.
                    Params.Level = Convert.ToInt32(Math.Min(QuantitySpinBox.Value, Params.Priority))
                    Params.Margin = Params.Level * Params.StartRow
                    Params.Depth = SpecialFunctions.RoundUp(Params.Priority / Params.Level)

                Case AppEnums.SelectionMode2.Extended

                    If Trim(NameTextBox.Text) = "" Then
                        Msg = StringTable.ReadString(476346)
                        GoTo Handler
                    End If

                    ' In Extended mode the group columns come from NameTextBox, with the same
                    ' zero-entry check as the source list.
                    SpecParser.ParseIndexList(0, Trim(NameTextBox.Text), GlobalSettings.FirstRowIndex, Params.GroupCount, Params.GroupIndexes, False, "")

                    For K = 1 To Params.GroupCount
                        If (Params.GroupIndexes(K) = 0) Then
                            Msg = Trim(NameTextBox.Text) & StringTable.ReadString(476435)
                            NameTextBox.SelectAll()
                            NameTextBox.Focus()
                            GoTo Handler
                        End If
                    Next K

                    ' X is filled from index 1 like the other lists; each entry names a group
                    ' column for MLBreaks, which returns the value combinations in Params.Cells
                    ' and their count in Parm.NumBreaks.
                    ReDim X(Params.GroupCount)

                    Parm.MaxBreaks = Params.GroupCount

                    For K = 1 To Params.GroupCount
                        X(K).Varin = Params.GroupIndexes(K)
                    Next K

                    CellClassifier.MLBreaks(Parm, X, Params.Cells, True, True, Params.Priority, True)

                    ' ReDim Preserve trims Cells' last dimension to NumBreaks, so Cells(k, j) is
                    ' group column k's value for break j; Level becomes the break count and Depth
                    ' the full Priority, since one break can take any number of rows.
                    ReDim Preserve Params.Cells(Params.GroupCount, Parm.NumBreaks)
                    Params.Level = Parm.NumBreaks
                    Params.Margin = Params.Level * Params.StartRow
                    Params.Depth = Params.Priority
            End Select

            ' Gap is the count of label columns and Widths holds their indexes.
            SpecParser.ParseIndexList(0, Trim(EmailTextBox.Text), GlobalSettings.FirstRowIndex, Params.Gap, Params.Widths, False, "")

            For K = 1 To Params.Gap
                If (Params.Widths(K) = 0) Then
                    Msg = Trim(EmailTextBox.Text) & StringTable.ReadString(476577)
                    EmailTextBox.SelectAll()
                    EmailTextBox.Focus()
                    GoTo Handler
                End If
            Next K

            ' Margin now counts every destination column: Level * StartRow data columns plus Gap
            ' label columns.
            Params.Margin = Params.Margin + Params.Gap

            ' Each combo's SelectedIndex is cast straight to its enum, so the item order must
            ' match the enum values.
            Params.Alignment = CType(ComboBoxDataOrderType.SelectedIndex, AppEnums.Toggle)
            Params.ToggleMode = CType(ComboBoxLabelOrderType.SelectedIndex, AppEnums.LabelOrder)
            Params.IsVisible = CheckBoxRenameColumns.Checked
            Params.IsEnabled = CheckBoxWriteNotes.Checked
            ' IsLocked makes ApplyGroupLayout skip empty source cells instead of writing them.
            Params.IsLocked = CheckBoxRemoveMissingVals.Checked

            If Trim(SearchTextBox.Text) = "" Then
                Msg = StringTable.ReadString(457569)
                GoTo Handler
            End If

            Params.Offset = SpecParser.ParseSingleIndex(0, Trim(SearchTextBox.Text))
            ' Spacing is the last destination column: an Offset of 5 with a Margin of 7 covers
            ' columns 5 to 11.
            Params.Spacing = Params.Offset + Params.Margin - 1

            ' With Offset 5, Margin 7 and Gap 1, Set puts data in 5..10 and the label in 11; Unset
            ' puts the label in 5 and data in 6..11.
            Select Case Params.ToggleMode
                Case AppEnums.LabelOrder.Set
                    Params.RowCount = Params.Offset
                    Params.Padding = Params.Spacing - Params.Gap + 1
                Case AppEnums.LabelOrder.Unset
                    Params.Padding = Params.Offset
                    Params.RowCount = Params.Offset + Params.Gap
            End Select

            ' A start at or below 0 is rejected here, before any destination column is looked up.
            If (Params.Offset <= 0) Then
                Msg = ListSamples.Quote(Trim(SearchTextBox.Text), False) & StringTable.ReadString(457672)
                SearchTextBox.SelectAll()
                SearchTextBox.Focus()
                GoTo Handler
            End If

            ' LockedCols is filled from index 1 and can hold at most Margin columns, one per
            ' destination column.
            ReDim LockedCols(Params.Margin)

            For K = Params.Offset To Params.Spacing
                ' Destination columns past FirstRowIndex are not looked up; K - 1 maps the 1-based
                ' column number to the sheet's column index.
                If (K <= GlobalSettings.FirstRowIndex) Then
                    If (AppHost.Forms.GetActiveForm().GetDataSheet().Columns(K - 1).Locked) Then
                        LockedCount = LockedCount + 1
                        LockedCols(LockedCount) = K
                    End If
                End If
            Next K

            If (LockedCount > 0) Then

                ' One name stands alone, two are joined by strings 457931 and 457942, and three or
                ' more are listed with separator 193492 before the last is joined like a pair.
                If (LockedCount = 1) Then
                    Msg = GlobalSettings.ColumnNames(LockedCols(1)) & StringTable.ReadString(457816)
                ElseIf (LockedCount = 2) Then
                    Msg = GlobalSettings.ColumnNames(LockedCols(1)) & StringTable.ReadString(457931) & GlobalSettings.ColumnNames(LockedCols(2)) & StringTable.ReadString(457942)
                Else
                    For K = 1 To LockedCount - 1
                        Msg = Msg & GlobalSettings.ColumnNames(LockedCols(K)) & StringTable.ReadString(193492)
                    Next K

                    Msg = Msg & StringTable.ReadString(457931) & GlobalSettings.ColumnNames(LockedCols(LockedCount))
                    Msg &= StringTable.ReadString(457942)
                End If

                ' The message ends with Margin, the number of columns the destination needs.
                Msg = Msg & StringTable.ReadString(458057) & CStr(Params.Margin) & StringTable.ReadString(458191)
                SearchTextBox.SelectAll()
                SearchTextBox.Focus()
                GoTo Handler
            End If

            ' The destination span may not overlap any source, group or label column, because
            ' ApplyGroupLayout reads those columns while it writes; a clash with a label column
            ' focuses the label box.
            For K = Params.Offset To Params.Spacing
                For L = 1 To Params.StartRow
                    If (K = Params.SelectedRows(L)) Then
                        Msg = StringTable.ReadString(476713)
                        SearchTextBox.SelectAll()
                        SearchTextBox.Focus()
                        GoTo Handler
                    End If
                Next L
                For L = 1 To Params.GroupCount
                    If (K = Params.GroupIndexes(L)) Then
                        Msg = StringTable.ReadString(476975)
                        SearchTextBox.SelectAll()
                        SearchTextBox.Focus()
                        GoTo Handler
                    End If
                Next L
                For L = 1 To Params.Gap
                    If (K = Params.Widths(L)) Then
                        Msg = StringTable.ReadString(473650)
                        EmailTextBox.SelectAll()
                        EmailTextBox.Focus()
                        GoTo Handler
                    End If
                Next L
            Next K

            'Params are set so lets check if there is data in the area where we will write

            For K = Params.Offset To Params.Spacing
                If K <= GlobalSettings.FirstRowIndex Then
                    ' Limit ends as the fold of the last filled rows of existing destination
                    ' columns; a nonzero value means data would be overwritten, and
                    ' ApplyGroupLayout also uses it to size its final clear.
                    LastFilled = ProcDataHelpers.FindLastFilledRow(K, AppHost.Forms.GetActiveForm().GetDataSheet().NonEmptyRowCount)
                    Params.Limit = SpecialFunctions.MeasureWidth(Params.Limit, LastFilled)
                End If
            Next K

            If (Params.Limit > 0) Then
                Warning = StringTable.ReadString(458566)
                Warning &= StringTable.ReadString(458908)

                ' Declining returns silently, with no error message and nothing written.
                If (System.Windows.Forms.MessageBox.Show(Warning, StringTable.ReadString(459029), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> System.Windows.Forms.DialogResult.Yes) Then
                    Return
                End If

            End If

            'Store its state for the undo so we can perform and undo
            Action = New InsertRangeUndoAction(Params)
            ' The writing is not done here: the layout goes to the action, which is run through
            ' the active spread's UndoManager.
            AppHost.Forms.GetActiveForm().GetDataSpread().UndoManager.PerformUndoAction(Action)
            GlobalSettings.UpdateVersionMajor = 0

        Catch ex As Exception
            ' Any exception ends in the generic error message; validation failures go to Handler
            ' instead.
            SeriesModule.ShowErrorMessage()

        End Try

        ' Success, the declined prompt and the exception path all stop here without reaching
        ' Handler.
        Exit Sub

Handler:

        ' Every jump to Handler arrives with Msg already built, so a single OK box shows it.
        Dim Result As DialogResult = MessageBox.Show(Msg, StringTable.ReadString(477233), MessageBoxButtons.OK, MessageBoxIcon.Hand)

        Exit Sub

    End Sub

#End Region

    ''' <summary>
    ''' Writes the unstacked columns that Params describes, the unstack counterpart of
    ''' SpreadStackDataFrm.WriteStackedCells. Each source column is split into Level columns:
    ''' Single takes consecutive blocks of Depth rows, Multiple deals the rows out in turn and
    ''' Extended takes the rows whose group columns hold break j's values (Cells(k, j)). Data
    ''' columns are numbered from RowCount as InsertRangeUndoAction names them, and the Gap label
    ''' columns from Padding on list the distinct labels of the source rows in each output row.
    ''' Params is ByRef: Depth is replaced by the rows actually written.
    ''' </summary>
    Friend Sub ApplyGroupLayout(ByRef Params As AppEnums.GroupLayout)
        Dim Sheet As FarPoint.Win.Spread.SheetView = AppHost.Forms.GetGrdForm().Sheet
        ' MaxRows bounds the output rows; Breaks counts, for label column J - 1 and output row,
        ' the distinct labels gathered so far.
        Dim MaxRows As Integer = CInt(SpecialFunctions.MeasureWidth(Params.Depth, Params.Priority))
        Dim LastLabel As Integer = CInt(SpecialFunctions.MeasureWidth(Params.Gap - 1, 0))
        Dim Breaks(LastLabel, MaxRows) As Integer
        ' Each output row takes at most one source row from each of the Level * StartRow data
        ' columns, so one label column gathers at most that many distinct values per row.
        Dim Rng(LastLabel, MaxRows, Params.Level * Params.StartRow + 1) As Object
        ' NumMissingByte lists the label columns for LoadRowValuesOrBlank in FillCombinations.
        Dim NumMissingByte(Params.Gap) As Values.ValueType
        Dim Written As Integer

        ' With no source columns or no start column nothing is written and no rows are reserved.
        If (Params.StartRow <= 0) Or (Params.Offset <= 0) Then Exit Sub
        AppHost.Forms.GetGrdForm().EnsureRowCapacity(MaxRows, 1000)
        For J As Integer = 1 To Params.Gap
            NumMissingByte(J).VarNo = Params.Widths(J)
        Next J

        For I As Integer = 1 To Params.StartRow
            For J As Integer = 1 To Params.Level
                Dim VarIndex As Integer
                ' Cleared keeps a source's pieces side by side and Selected interleaves sources;
                ' with StartRow 2 and Level 3, source 2 piece 1 is column 4 under Cleared and
                ' column 2 under Selected.
                Select Case Params.Alignment
                    Case AppEnums.Toggle.Cleared
                        VarIndex = Params.Level * (I - 1) + J
                    Case AppEnums.Toggle.Selected
                        VarIndex = Params.StartRow * (J - 1) + I
                End Select
                Dim CurrentRow As Integer = 0
                For Row As Integer = 1 To Params.Indexes(I)
                    Dim Take As Boolean
                    Select Case Params.Mode
                        Case AppEnums.SelectionMode2.Single
                            ' With Depth 4, rows 1 to 4 go to piece 1 and rows 5 to 8 to piece 2;
                            ' under Multiple with Level 3, rows 1, 4 and 7 go to piece 1.
                            Take = ((Row - 1) \ Params.Depth + 1 = J)
                        Case AppEnums.SelectionMode2.Multiple
                            Take = ((Row - 1) Mod Params.Level + 1 = J)
                        Case AppEnums.SelectionMode2.Extended
                            Take = True
                            For K As Integer = 1 To Params.GroupCount
                                ' An empty group cell compares as "", and both sides are compared
                                ' as strings, so a row must match every group value of break J.
                                If CStr(If(ProcDataHelpers.GetCellValue(Sheet, Row, Params.GroupIndexes(K)), "")) <> CStr(Params.Cells(K, J)) Then Take = False
                            Next K
                    End Select
                    If Take Then
                        Dim MySourceData As Object = ProcDataHelpers.GetCellValue(Sheet, Row, Params.SelectedRows(I))
                        ' With IsLocked set, empty cells are skipped without using up a row.
                        If (MySourceData IsNot Nothing) Or Not Params.IsLocked Then
                            CurrentRow += 1
                            ProcDataHelpers.WriteCellValue(Sheet, CurrentRow, Params.RowCount + VarIndex - 1, MySourceData)
                            ' The labels of source Row are gathered under output row CurrentRow,
                            ' so each output row collects labels from every column that wrote to
                            ' it.
                            FillCombinations(Row, CurrentRow, GlobalSettings.FirstRowIndex, Breaks, Rng, Params, NumMissingByte)
                        End If
                    End If
                Next Row
                ' Cells below this column's last value are cleared, down to the deepest column.
                If CurrentRow < MaxRows Then ProcDataHelpers.ClearSheetRange(Sheet, CurrentRow, Params.RowCount + VarIndex - 2, MaxRows - CurrentRow, 1, False)
                ' Written is folded through MeasureWidth over every column's row count and later
                ' bounds the label rows.
                Written = CInt(SpecialFunctions.MeasureWidth(Written, CurrentRow))
            Next J
        Next I

        ' A label cell holds its one value, or the distinct values of its row joined in a list.
        For J As Integer = 1 To Params.Gap
            For Row As Integer = 1 To Written
                Dim Label As String = ""
                For K As Integer = 1 To Breaks(J - 1, Row)
                    Label &= If(K > 1, StringTable.ReadString(193492), "") & CStr(Rng(J - 1, Row, K))
                Next K
                ' A single distinct label is written with its own value and type; otherwise the
                ' joined string goes in, which is "" when the row gathered none.
                ProcDataHelpers.WriteCellValue(Sheet, Row, Params.Padding + J - 1, If(Breaks(J - 1, Row) = 1, Rng(J - 1, Row, 1), Label))
            Next Row
        Next J

        ' Depth now holds the real row count, and old cells below it in the destination are cleared.
        Params.Depth = Written
        ' The row count is folded from Limit and MaxRows so both older data and rows left by this
        ' write are reached.
        ProcDataHelpers.ClearSheetRange(Sheet, Written, Params.Offset - 1, CInt(SpecialFunctions.MeasureWidth(Params.Limit, MaxRows)), Params.Margin, True)
    End Sub

    ''' <summary>
    ''' Col is an output row, not a column: the labels of source Row are merged into the distinct
    ''' lists kept for that row.
    ''' </summary>
    Private Sub FillCombinations(ByVal Row As Integer, ByVal Col As Integer, ByVal EndCol As Integer, ByRef Breaks(,) As Integer, ByRef Rng(,,) As Object, ByRef Params As AppEnums.GroupLayout, ByRef NumMissingByte() As Values.ValueType)

        Dim Err As Boolean
        Dim Idx As Integer

        If (Params.Gap > 0) Then

            Dim Temp(EndCol) As Object

            ' Temp is sized to EndCol so it is indexed by column number, and Temp(Widths(J)) is
            ' label column J's value in the source row.
            ProcDataHelpers.LoadRowValuesOrBlank(Row, Params.Gap, NumMissingByte, Temp, Idx)

            For J As Integer = 1 To Params.Gap

                ' Err stays True until a match is found; feeding labels A, B, A to one output row
                ' leaves Breaks at 2 and Rng holding A then B, in the order first seen.
                Err = True
                For K As Integer = 1 To Breaks(J - 1, Col)
                    If (Temp(Params.Widths(J)) = Rng(J - 1, Col, K)) Then
                        Err = False
                        Exit For
                    End If
                Next K

                If (Err) Then
                    Breaks(J - 1, Col) = Breaks(J - 1, Col) + 1
                    Rng(J - 1, Col, Breaks(J - 1, Col)) = Temp(Params.Widths(J))
                End If

            Next J
        End If

    End Sub

    Private Sub InitFirstWatermark(ByVal sender As Object, ByVal e As EventArgs)
        ' The three list boxes pass True as the second argument; the single destination box passes
        ' False.
        PanelLoader.ValidateInput(FilterTextBox, True, False, "")
    End Sub

    Private Sub InitSecondWatermark(ByVal sender As Object, ByVal e As EventArgs)
        PanelLoader.ValidateInput(NameTextBox, True, False, "")
    End Sub

    Private Sub InitThirdWatermark(ByVal sender As Object, ByVal e As EventArgs)
        PanelLoader.ValidateInput(EmailTextBox, True, False, "")
    End Sub

    Private Sub InitFourthWatermark(ByVal sender As Object, ByVal e As EventArgs)
        PanelLoader.ValidateInput(SearchTextBox, False, False, "")
    End Sub

End Class
End Namespace
