' Runs the edit menu, the keyboard handling and the setup of the data entry grid for one row of
' the active form's sheet. Menu clicks go to the cell editor while a cell is being edited, and
' otherwise to the grid's UndoManager, so cuts, pastes and clears can be undone. ProcessCmdKey
' drives row-by-row movement and calls HandleNavigation at the grid's ends. OnCountChanged loads a
' row into the grid and selects the matching ranges on the active form, and PromptForItems changes
' which fields are shown. These procedures share _fieldCount, _fieldIndexes (1-based, index 0
' unused), _currentRow and _searchMode.
Imports FarPoint.Win.Spread.UndoRedo
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports Reporting


Namespace ZENDEZO
Partial Public NotInheritable Class DataEntryToolFrm
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Holds the column-3 values captured by PromptForItems, indexed from 1 like _fieldIndexes. They
   ''' are written back after the sheet is rebuilt, and are captured only while
   ''' GlobalSettings.IsReportModified is False.
   ''' </summary>
   Private _rowValues() As Object


   ''' <summary>
   ''' Dispatches on the sender's Name, not on its caption. DeleteMenuItem cuts, ExportMenuItem
   ''' copies, PrintMenuItem pastes, CopyMenuItem undoes and PasteMenuItem redoes.
   ''' </summary>
   Private Sub OnEditMenuClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteMenuItem.Click, ExportMenuItem.Click, PrintMenuItem.Click, CopyMenuItem.Click, PasteMenuItem.Click, ClearMenuItem.Click
      ' While a cell is being edited, the commands act on the editor's text. ClearMenuItem and
      ' PasteMenuItem have no case here; OnEditMenuOpening hides both in this mode.
      If SpreadGrid.EditMode Then
         Dim EditControl As FarPoint.Win.Spread.CellType.GeneralEditor

         EditControl = SpreadGrid.EditingControl
         With EditControl
            Select Case CType(sender, ToolStripMenuItem).Name
               Case DeleteMenuItem.Name
                  .Cut()
               Case ExportMenuItem.Name
                  .Copy()
               Case PrintMenuItem.Name
                  .Paste()
               Case CopyMenuItem.Name
                  .Undo()
                  ' After an editor undo the item stays disabled; OnEditMenuOpening only
                  ' re-enables it when the menu opens outside edit mode.
                  CopyMenuItem.Enabled = False
            End Select
         End With

      Else
         Select Case CType(sender, ToolStripMenuItem).Name
            Case DeleteMenuItem.Name
               ' Cut and paste go through the UndoManager as undo actions so that CopyMenuItem can
               ' reverse them. Copy changes no cells and calls the sheet directly.
               Dim MyCutUndo As New FarPoint.Win.Spread.UndoRedo.ClipboardCutUndoAction()
               SpreadGrid.UndoManager.PerformUndoAction(MyCutUndo)
            Case ExportMenuItem.Name
               GridSheet.ClipboardCopy()
            Case PrintMenuItem.Name
               Dim MyPasteUndo As New FarPoint.Win.Spread.UndoRedo.ClipboardPasteUndoAction()
               SpreadGrid.UndoManager.PerformUndoAction(MyPasteUndo)
            Case ClearMenuItem.Name
               Dim Range As CellRange
               Range = GridSheet.GetSelection(0)
               FormatParser.NormalizeRange(GridSheet, Range, False)
               ' Clears only when the selection reaches column 2 or 3, which are the data-entry
               ' columns. A selection covering only columns 0 and 1 does nothing.
               If Range.Column + Range.ColumnCount - 1 > 1 Then
                  ' Narrows the range by search mode. For rows 0–4 across all 4 columns, Empty or
                  ' Complete gives CellRange(0,3,5,1), and Partial gives CellRange(0,2,5,2). In
                  ' Partial mode a range not 4 columns wide is kept as it came back from
                  ' NormalizeRange.
                  Select Case _searchMode
                     Case SearchMode.Empty, SearchMode.Complete
                        Range = New CellRange(Range.Row, 3, Range.RowCount, 1)
                     Case SearchMode.[Partial]
                        If Range.ColumnCount = 4 Then
                           Range = New CellRange(Range.Row, 2, Range.RowCount, 2)
                        End If
                  End Select
                  ' The clear is a PasteRangeUndoAction over the narrowed range, so it lands on
                  ' the undo stack like cut and paste.
                  Dim MyDeleteUndo As New PasteRangeUndoAction(GridSheet, Range)
                  SpreadGrid.UndoManager.PerformUndoAction(MyDeleteUndo)
                  SpreadGrid.Focus()
               End If

            Case CopyMenuItem.Name
               SpreadGrid.UndoManager.Undo()
            Case PasteMenuItem.Name
               SpreadGrid.UndoManager.Redo()

         End Select
      End If

   End Sub

   ''' <summary>
   ''' Relabels the menu for the current mode. In edit mode only the editor's Cut, Copy, Paste and
   ''' Undo stay visible. Outside it, Undo and Redo are enabled from CanUndo and CanRedo.
   ''' </summary>
   Private Sub OnEditMenuOpening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles RowContextMenu.Opening
      If SpreadGrid.EditMode Then
         PasteMenuItem.Visible = False
         CopyMenuItem.Text = StringTable.ReadString(125461)

         ClearMenuItem.Visible = False
         SecondSeparator.Visible = False

      Else

         ClearMenuItem.Visible = True
         PasteMenuItem.Visible = True
         SecondSeparator.Visible = True
         CopyMenuItem.Text = StringTable.ReadString(122925)
         If SpreadGrid.UndoManager.CanUndo Then CopyMenuItem.Enabled = True Else CopyMenuItem.Enabled = False
         If SpreadGrid.UndoManager.CanRedo = True Then PasteMenuItem.Enabled = True Else PasteMenuItem.Enabled = False
      End If

   End Sub
   ''' <summary>
   ''' Handles keys before the controls do. Returning True consumes the key; any case without a
   ''' Return, such as Tab, still reaches MyBase.ProcessCmdKey.
   ''' </summary>
   Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
      If SearchTextBox.Focused Then
         ' Enter in the search box acts as a click on ButtonFour. Other keys there pass through.
         If (keyData = Keys.Enter) Then
            ButtonFour.PerformClick()
            Return True
         End If
      ElseIf SpreadGrid.Focused Or ((Not (SpreadGrid.EditingControl Is Nothing))) Then
         With GridSheet

            Select Case keyData

               Case Keys.Tab
                  ' Focusing the grid takes focus from the active editor; Tab is then handled by
                  ' the base class.
                  If (Not (SpreadGrid.EditingControl Is Nothing)) Then SpreadGrid.Focus()

               Case Keys.Enter
                  If (Not (SpreadGrid.EditingControl Is Nothing)) Then SpreadGrid.Focus()
                  ' On the bottom-right cell, Enter moves focus to ButtonTwo if it is enabled.
                  ' Otherwise, if _currentRow is below GlobalSettings.LastRowIndex, it calls
                  ' HandleNavigation with Passed.
                  If (.ActiveRowIndex = (.RowCount - 1)) And (.ActiveColumnIndex = (.ColumnCount - 1)) Then
                     If ButtonTwo.Enabled Then
                        ButtonTwo.Focus()
                     ElseIf _currentRow < GlobalSettings.LastRowIndex Then
                        HandleNavigation(_searchMode, NavigationType.Passed)
                     End If
                  Else
                     ' Moves down one row. Column 2 is kept; any other column jumps to the last
                     ' column, which is 3 after ConfigureSheet.
                     .ActiveRowIndex += 1
                     If .ActiveColumnIndex <> 2 Then .ActiveColumnIndex = .ColumnCount - 1
                  End If
                  Return True
               Case Keys.Shift Or Keys.Enter

                  If (Not (SpreadGrid.EditingControl Is Nothing)) Then SpreadGrid.Focus()
                  ' On the top-right cell, Shift+Enter calls HandleNavigation with Checking when
                  ' _currentRow is above 1. It then puts the active row on the grid's last row.
                  If (.ActiveRowIndex = 0) And (.ActiveColumnIndex = (.ColumnCount - 1)) Then
                     If _currentRow > 1 Then
                        HandleNavigation(_searchMode, NavigationType.Checking)
                        .ActiveRowIndex = .RowCount - 1
                     End If
                  Else
                     .ActiveRowIndex -= 1
                     .ActiveColumnIndex = .ColumnCount - 1

                  End If
                  Return True
               Case Keys.Delete
                  ' Delete reuses ClearMenuItem's handler, so the clear is narrowed by search mode
                  ' and can be undone.
                  ClearMenuItem.PerformClick()
                  Return True
            End Select

         End With
      End If


      Return MyBase.ProcessCmdKey(msg, keyData)
   End Function


#Region " Procs "
   ''' <summary>
   ''' Builds an empty 4-column protected sheet. Columns 0 and 1 are locked and cannot take focus,
   ''' and column 2 uses DataEntryButtonCellType.
   ''' </summary>
   Private Sub ConfigureSheet(ByRef ss As FarPoint.Win.Spread.SheetView)
      Dim cc As AppEnums.DataEntryButtonCellType
      Dim back As Color = System.Drawing.Color.FromArgb(248, 250, 252)

      Call ProcDataHelpers.ConfigureSheetView(ss)
      With ss
         .RowCount = 0
         .ColumnCount = 4
         .Protect = True
         .ColumnHeader.Rows(0).Height = CSng(ImageFactory.Get(22))
         .SetColumnLabel(0, 0, StringTable.ReadString(377343))
         .SetColumnWidth(0, ImageFactory.ScaleSize(200))
         .Columns(0).Locked = True
         .Columns(0).LockBackColor = back
         .Columns(0).CanFocus = False
         .SetColumnLabel(0, 1, StringTable.ReadString(374982))
         .SetColumnWidth(1, ImageFactory.ScaleSize(100))
         .Columns(1).Locked = True
         .Columns(1).LockBackColor = back
         .Columns(1).CanFocus = False
         .SetColumnLabel(0, 2, StringTable.ReadString(377366))
         .SetColumnWidth(2, ImageFactory.ScaleSize(210))
         cc = New AppEnums.DataEntryButtonCellType
         .Columns(2).CellType = cc
         .Columns(2).BackColor = System.Drawing.Color.FromArgb(255, 255, 229)
         .SetColumnLabel(0, 3, StringTable.ReadString(375001))
         .SetColumnWidth(3, ImageFactory.ScaleSize(210))

         .ColumnHeader.Rows(0).Font = New Font(SpreadGrid.Font, FontStyle.Bold)

         .ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left

         ' The copies from the active form's Sheet run after the settings above. The header row
         ' height and font taken from it replace the ones set earlier in this procedure.
         .Rows.Default.Height = AppHost.Forms.GetActiveForm().Sheet.Rows.Default.Height
         .ColumnHeader.Rows(0).Height = AppHost.Forms.GetActiveForm().Sheet.ColumnHeader.Rows(0).Height
         .ColumnHeader.Rows(0).Font = AppHost.Forms.GetActiveForm().Sheet.ColumnHeader.Rows(0).Font
         .DefaultStyle.VerticalAlignment = AppHost.Forms.GetActiveForm().Sheet.DefaultStyle.VerticalAlignment
         .ColumnHeader.DefaultStyle.Renderer = AppHost.Forms.GetActiveForm().Sheet.ColumnHeader.DefaultStyle.Renderer
         .RowHeader.DefaultStyle.Renderer = AppHost.Forms.GetActiveForm().Sheet.RowHeader.DefaultStyle.Renderer
         .ColumnHeader.DefaultStyle.HorizontalAlignment = AppHost.Forms.GetActiveForm().Sheet.ColumnHeader.DefaultStyle.HorizontalAlignment
         .RowHeader.DefaultStyle.VerticalAlignment = AppHost.Forms.GetActiveForm().Sheet.RowHeader.DefaultStyle.VerticalAlignment
         .DefaultStyle.CellPadding.Top = AppHost.Forms.GetActiveForm().Sheet.DefaultStyle.CellPadding.Top
         .ColumnHeader.DefaultStyle.VerticalAlignment = AppHost.Forms.GetActiveForm().Sheet.ColumnHeader.DefaultStyle.VerticalAlignment
         .RowHeader.DefaultStyle.VerticalAlignment = AppHost.Forms.GetActiveForm().Sheet.RowHeader.DefaultStyle.VerticalAlignment
         .SheetCorner.Columns(0).Resizable = AppHost.Forms.GetActiveForm().Sheet.SheetCorner.Columns(0).Resizable
         .SheetCorner.Rows(0).Resizable = AppHost.Forms.GetActiveForm().Sheet.SheetCorner.Rows(0).Resizable
         .DefaultStyle.Font = AppHost.Forms.GetActiveForm().PreviewSpread.Font
         .RowHeader.DefaultStyle.Font = AppHost.Forms.GetActiveForm().PreviewSpread.Font
      End With
   End Sub
   ''' <summary>
   ''' Loads the row given by a numeric sender. A non-numeric sender changes nothing. _isInitialized
   ''' is False while the grid is updated, and it is set back to True afterwards even if an
   ''' exception ended the update early.
   ''' </summary>
   Private Sub OnCountChanged(ByVal sender As Object)
      Dim RangeArray() As CellRange
      _isInitialized = False

      Try

         If IsNumeric(sender) Then
            _currentRow = SpecialFunctions.MeasureWidth(CInt(sender), 1)
            ' Row numbers up to GlobalSettings.LastRowIndex appear in the label and in column 3's
            ' header, whose wording depends on whether one field or several are shown. Beyond
            ' that, the plain headers are restored.
            If _currentRow <= GlobalSettings.LastRowIndex Then
               TopLabelPanel.LabelText = StringTable.ReadString(377401) & _currentRow
               If _fieldCount = 1 Then
                  GridSheet.SetColumnLabel(0, 3, StringTable.ReadString(377440) & _currentRow & StringTable.ReadString(37224))
               Else
                  GridSheet.SetColumnLabel(0, 3, StringTable.ReadString(377463) & _currentRow & StringTable.ReadString(37224))
               End If
            Else
               If _fieldCount = 1 Then
                  GridSheet.SetColumnLabel(0, 3, StringTable.ReadString(375001))
               Else
                  GridSheet.SetColumnLabel(0, 3, StringTable.ReadString(377490))
               End If
            End If
            UpdateButtonStates()

            FormatValueColumn()

            ' Copies each field's value from the active form's sheet at row _currentRow and column
            ' _fieldIndexes(I) into grid row I.
            For I As Integer = 1 To _fieldCount
               ProcDataHelpers.WriteCellValue(GridSheet, I, 4, CStr(ProcDataHelpers.GetCellValue(AppHost.Forms.GetActiveForm().Sheet, _currentRow, _fieldIndexes(I))))
            Next
            SpreadGrid.Focus()
            GridSheet.SetActiveCell(0, 3)
            ConfirmButton.Visible = False
            SetEditingEnabled(False)
            ' _currentRow is 1-based against the sheet's zero-based rows, so row 5 makes row index
            ' 4 active. BuildColumnRanges fills RangeArray from index 1 up to RangeIndex, and each
            ' range is added to the active form's cleared selection.
            If _fieldCount > 0 And _currentRow > 0 Then
               Dim RangeIndex As Integer
               ReDim RangeArray(0)
               CellRangeBuilder.BuildColumnRanges(_currentRow, _fieldCount, _fieldIndexes, RangeIndex, RangeArray)
               AppHost.Forms.GetActiveForm().Sheet.SetActiveCell(_currentRow - 1, RangeArray(1).Column)
               AppHost.Forms.GetActiveForm().Sheet.Models.Selection.ClearSelection()
               For I As Integer = 1 To RangeIndex
                  With RangeArray(I)
                     ProcDataHelpers.SelectSheetRange(AppHost.Forms.GetActiveForm().Sheet, .Row, .Column, .RowCount, .ColumnCount)
                  End With
               Next
               AppHost.Forms.GetActiveForm().ShowActiveCellWithSelection(AppEnums.DataProcessor.Read)
            End If
         End If
      Catch ex As System.Exception
      End Try
      _isInitialized = True
   End Sub

   ''' <summary>
   ''' Asks for a new field list and applies it. Returns False only if the dialog is cancelled,
   ''' leaving the fields unchanged. It returns True otherwise, even if the list did not change.
   ''' </summary>
   Private Function PromptForItems(ByVal IgnoreChanges As Boolean) As Boolean
      Dim ColList As String
      Dim Value() As Integer
      Dim OldList As String
      Dim J, I, NResp, K As Integer

      ' Repeats until the dialog returns a non-empty list. Each pass first records the current
      ' list, the old count, a copy of the old indexes and, when allowed, the column-3 values.
      Do
         ColList = ""
         ReDim _rowValues(_fieldCount)
         For I = 1 To _fieldCount
            ColList = ColList & _fieldIndexes(I) & If(I < _fieldCount, Values.PrimaryText, "")
            If Not GlobalSettings.IsReportModified Then
               _rowValues(I) = ProcDataHelpers.GetCellValue(GridSheet, I, 3)
            End If
         Next
         NResp = _fieldCount
         Value = CType(_fieldIndexes.Clone, Integer())
         OldList = ColList

         ' The dialog's owner is the active form when IgnoreChanges is True and this form
         ' otherwise.
         If Not VarSelFrm.PromptForVariable(ColList, True, False, StringTable.ReadString(377505), "", If(IgnoreChanges, AppHost.Forms.GetActiveForm(), Me)) Then
            Return False
         End If

         If ColList <> "" Then Exit Do
         MessageBox.Show(StringTable.ReadString(377596), StringTable.ReadString(377669), MessageBoxButtons.OK, MessageBoxIcon.Hand)
      Loop

      J = 0
      ' Parsing sets _fieldCount and _fieldIndexes. The array is then resized to index
      ' _fieldCount, and the list is rebuilt so it can be compared with OldList in the same
      ' format.
      SpecParser.ParseIndexList(J, ColList, GlobalSettings.FirstRowIndex, _fieldCount, _fieldIndexes, False, "")
      ReDim Preserve _fieldIndexes(_fieldCount)
      ColList = ""
      For I = 1 To _fieldCount
         ColList = ColList & _fieldIndexes(I) & If(I < _fieldCount, Values.PrimaryText, "")
      Next

      ' Rebuilds only for a changed list and when IgnoreChanges is False. When IgnoreChanges is
      ' True, the new fields are still stored but the grid is left as it was.
      If ColList <> OldList AndAlso Not IgnoreChanges Then
         RebuildSheet(True)
         If Not GlobalSettings.IsReportModified Then
            ' Re-applies saved values by field index, not by position. With old fields {4,7}
            ' holding a,b and new fields {7,9}, b goes to row 1 and row 2 gets no saved value.
            For J = 1 To NResp
               For K = 1 To _fieldCount
                  If Value(J) = _fieldIndexes(K) Then
                     ProcDataHelpers.WriteCellValue(GridSheet, K, 3, _rowValues(J))
                  End If
               Next
            Next
         End If
         FitFormHeight()
         ResizeColumns()

      End If
      Return True

   End Function
#End Region

End Class
End Namespace
