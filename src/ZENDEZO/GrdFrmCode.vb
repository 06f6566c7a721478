' Resets the grid form's workbook state after a macro or an open, moves the active cell on key
' presses, and keeps the status label, edit menus and help tooltip in step with whichever sheet is
' active. The form field _activeViewKind links the members: ResetWorkbook sets it to Normal,
' UpdateStatusForSelection uses it to choose which sheet to read, and ApplyFocusRenderers takes
' the same enum to decide which of the three spread controls gets the enhanced focus renderer.
' MoveActiveCellByKey calls UpdateStatusForSelection after every key, so the status always matches
' the new cell. ResizeRowsColsAuto copies each data sheet column width to the preview sheet and,
' when shown, the statistics sheet view, so their columns stay aligned.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports Reporting

Namespace ZENDEZO
Partial Public Class GrdFrm
    Inherits System.Windows.Forms.Form

#Region " Variables "

    ''' <summary>
    ''' Label that UpdateStatusForSelection clears in every branch before new status text is set.
    ''' </summary>
    Public WithEvents StatusLabel_Comments As RenlevoControls.LabelNC
#End Region

#Region "Reset Workbook After a Macro or Open"
    ''' <summary>
    ''' GrdFrmLoadedFlag is held False for the whole reset and put back to its saved value at the
    ''' end, even when the reset throws.
    ''' </summary>
    Public Sub ResetWorkbook()
        Dim PrevLoadedFlag As Boolean = GrdFrmLoadedFlag
        Dim PrevVarInfoShowingFlag As Boolean = VarInfoShowingFlag

        Try
            GrdFrmLoadedFlag = False

            GetEditorTextBox().Clear()

            ' Layout is suspended on all three spread controls before their sheets are reset and
            ' reskinned, and resumed only after the cell values are copied, so the controls do not
            ' relayout part-way through.
            PreviewSpread.SuspendLayout()
            Spread.SuspendLayout()
            GetSpreadSheet().SuspendLayout()

            Sheet.Reset()
            PreviewSheet.Reset()
            GetSheetView2().Reset()
            GetSheetView().Reset()

            UpdateWindowTitle()
            GlobalSettings.FirstRowIndex = GlobalSettings.ChartHeight
            GlobalSettings.LastRowIndex = GlobalSettings.ChartLeft

            ' Runs after every sheet view has been reset, so the initialisation starts from empty
            ' sheets.
            WorkBooks_Init()

            PreviewSpread.Skin = GlobalSettings.PrimarySpreadSkin
            Spread.Skin = GlobalSettings.SecondarySpreadSkin
            GetSpreadSheet().Skin = GlobalSettings.ReportSpreadSkin

            SetRowHeaderWidths()

            CopyCellValues()

            PreviewSpread.ResumeLayout()
            Spread.ResumeLayout()
            GetSpreadSheet().ResumeLayout()

            Dim DefinitionResetFlag As Boolean = _groupByDefinition.ResetState()
            SetHeaderRowVisible(False)
            SetRecalcState(True, False)
            ' Empties the column selection: a zero total and a one-element array, with every state
            ' flag cleared.
            _columnSelection.Total = 0
            ReDim _columnSelection.Items(0)
            _columnSelection.IsOpen = False
            _columnSelection.IsLast = False
            _columnSelection.IsReady = False
            InputParser.SetSelectionState(False)
            InputParser.UpdateButtonState(False)
            _groupBy.HasBeenTurnedOn = False
            _groupBy.PromptToActivate = True
            Dim GroupByResetFlag As Boolean = _groupBy.Reset(False)
            ProcDataHelpers.SetGroupByEnabled(False, True)
            _exportOptions.Count = 0
            ReDim _exportOptions.Lists(0)
            _exportOptions.IsEmpty = False
            ' Returning to Normal makes UpdateStatusForSelection read the data sheet again.
            _activeViewKind = AppEnums.ActiveTarget.Normal
            ProcDataHelpers.SetStatusMessage("", False, True)
            ' Puts the active cell, the scroll position and the selection back on the top-left
            ' cell.
            Sheet.SetActiveCell(0, 0)
            PreviewSpread.ShowActiveCell(VerticalPosition.Top, HorizontalPosition.Left)
            ProcDataHelpers.SelectSheetRange(Sheet, 0, 0, 1, 1)
            GlobalSettings.SelectedRowIndex = 0
            GlobalSettings.ShowGridLines = False
            GlobalSettings.IsReportModified = True
            ProcDataHelpers.HandleRecoveryCommand(2)

        Catch ex As Exception
            ' On failure the cursor is restored, _exportPendingFlag is set and layout is resumed
            ' on all three controls, so they are not left suspended.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            _exportPendingFlag = True
            PreviewSpread.ResumeLayout()
            Spread.ResumeLayout()
            GetSpreadSheet().ResumeLayout()
        End Try

        ' Runs whether or not the reset succeeded, and gives keyboard focus back to the preview
        ' control.
        GC.Collect()
        Dim b As Boolean = PreviewSpread.Focus()
        GrdFrmLoadedFlag = PrevLoadedFlag
    End Sub

#End Region

#Region " Cell Entering Events "

    'Moves the active cell one step in the direction given by the key
    Private Sub MoveActiveCellByKey(ByVal KeyValue As System.Windows.Forms.Keys, ByVal ActiveSp As SheetView)

        ' Shift+Enter and Shift+Tab arrive as one combined key value, which is why they are
        ' matched with Or. Each move is clamped to the sheet, so at an edge the key does nothing.
        With ActiveSp
            Select Case KeyValue   'Row change
                Case Keys.Enter, Keys.Down
                    If .ActiveRowIndex < .RowCount - 1 Then
                        ' Moving down skips nothing. If the next row is hidden the cell stays put.
                        ' For example, with row 5 hidden, Enter on row 4 leaves the cell on row 4.
                        ' Moving up does not check visibility.
                        If .Rows(.ActiveRowIndex + 1).Visible = True Then
                            .ActiveRowIndex += 1
                        End If
                    End If
                Case Keys.Tab   'Column change
                    If .ActiveColumnIndex < .ColumnCount - 1 Then
                        .ActiveColumnIndex += 1
                    End If
                Case Keys.Shift Or Keys.Enter, Keys.Up  'Row change
                    If .ActiveRowIndex > 0 Then
                        .ActiveRowIndex -= 1
                    End If
                Case Keys.Shift Or Keys.Tab  'Column change
                    If .ActiveColumnIndex > 0 Then
                        .ActiveColumnIndex -= 1
                    End If

            End Select

            ' Called even when the cell did not move, so the status and menus are always
            ' refreshed.
            UpdateStatusForSelection()
        End With
    End Sub

    Friend Sub UpdateStatusForSelection()
        Dim Extra As String
        Dim tmpRow As Integer
        Dim tmpCol As Integer
        Dim LastMessage As System.Windows.Forms.ToolTip
        Dim TmpCell As System.Windows.Forms.Control

        ' In Normal mode the editor box is read-only exactly when the active column is locked.
        If _activeViewKind = AppEnums.ActiveTarget.Normal Then
            With Sheet
                If .Columns(.ActiveColumnIndex).Locked Then
                    GetEditorTextBox().ReadOnly = True
                Else
                    GetEditorTextBox().ReadOnly = False
                End If
                StatusLabel_Comments.Text = ""
                Call SetStatusText(.ActiveCell.Value)
                Menu_Edit_Find.Enabled = True
                Menu_Edit_Replace.Enabled = True
                Menu_Edit_Clear.Enabled = True
            End With
        ElseIf _activeViewKind = AppEnums.ActiveTarget.Disabled Then
            ' Disabled mode always makes the editor read-only and turns off Replace and Clear, but
            ' leaves Find enabled.
            With GetSheetView()
                GetEditorTextBox().ReadOnly = True
                StatusLabel_Comments.Text = ""
                Call SetStatusText(.ActiveCell.Value)
                Menu_Edit_Find.Enabled = True
                Menu_Edit_Replace.Enabled = False
                Menu_Edit_Clear.Enabled = False
            End With
        Else
            GetEditorTextBox().ReadOnly = False

            ' SplitMode chooses the source sheet. In the GetSheetView2 branch the row and column
            ' indexes are taken swapped, so tmpCol holds the row index + 1 and tmpRow holds the
            ' column index.
            If SplitMode = AppEnums.DataStore.Disabled Then
                With PreviewSheet
                    tmpCol = PreviewSheet.ActiveColumnIndex + 1 'Adjust for 0 based so the user can read the number.
                    tmpRow = PreviewSheet.ActiveRowIndex
                    StatusLabel_Comments.Text = ""

                    If .ActiveRowIndex = 9 Then
                        Call SetStatusText(.ActiveCell.Value)
                    Else
                        Call SetStatusText(.ActiveCell.Value)
                    End If
                End With
            Else
                With GetSheetView2()
                    tmpCol = GetSheetView2().ActiveRowIndex + 1 'Adjust for 0 based so the user can read the number.
                    tmpRow = GetSheetView2().ActiveColumnIndex
                    StatusLabel_Comments.Text = ""

                    If .ActiveColumnIndex = 9 Then
                        Call SetStatusText(.ActiveCell.Value)
                    Else
                        Call SetStatusText(.ActiveCell.Value)
                    End If
                End With
            End If

            Menu_Edit_Find.Enabled = True
            Menu_Edit_Replace.Enabled = True
            Menu_Edit_Clear.Enabled = True

            ' tmpRow from 0 to 8 chooses a string table entry, and tmpCol is appended to it. For
            ' example, row 0 with column index 2 gives entry 423539 followed by "3". Index 9 gets
            ' its entry with no number, and other indexes leave Extra as Nothing.
            Select Case tmpRow
                Case 0
                    Extra = StringTable.ReadString(423539) & tmpCol
                Case 1
                    Extra = StringTable.ReadString(423590) & tmpCol
                Case 2
                    Extra = StringTable.ReadString(423643) & tmpCol
                Case 3
                    Extra = StringTable.ReadString(423704) & tmpCol
                Case 4
                    Extra = StringTable.ReadString(423775) & tmpCol
                Case 5
                    Extra = StringTable.ReadString(423842) & tmpCol
                Case 6
                    Extra = StringTable.ReadString(423907) & tmpCol
                Case 7
                    Extra = StringTable.ReadString(423976) & tmpCol
                Case 8
                    Extra = StringTable.ReadString(424027) & tmpCol
                Case 9
                    Extra = StringTable.ReadString(424104)
            End Select

            ' The help text is set as the tooltip of the button from GetOrangeButtonSeven, and
            ' that button is stored as ClickSubscribedOrangeButton.
            LastMessage = HelpToolTip
            TmpCell = GetOrangeButtonSeven()
            ToolTipHelper.SetToolTip(LastMessage, TmpCell, Extra)
            ClickSubscribedOrangeButton = CType(TmpCell, RenlevoControls.ButtonOrange)
            HelpToolTip = LastMessage
        End If
    End Sub

#End Region


#Region "Status Label Text Show"
    ''' <summary>
    ''' Shows the count of non-empty rows and columns of the data sheet.
    ''' </summary>
    Friend Sub UpdateCountLabel()
        ' The label text is built as entry 423503, then the non-empty row count, then entry
        ' 423524, then the non-empty column count.
        Label01.Text = StringTable.ReadString(423503) & Sheet.NonEmptyRowCount &
            StringTable.ReadString(423524) & Sheet.NonEmptyColumnCount

    End Sub

#End Region

#Region " Focus Renderers "

    Friend Sub ApplyFocusRenderers(ByVal editmode As AppEnums.ActiveTarget)
        ' Exactly one control gets EnhancedFocusRenderer per mode: PreviewSpread for Normal,
        ' Spread for Pressed, and the report spread for Disabled. Any other value changes nothing.
        Select Case editmode
            Case AppEnums.ActiveTarget.Normal
                PreviewSpread.FocusRenderer = EnhancedFocusRenderer
                Spread.FocusRenderer = SolidFocusRenderer
                GetSpreadSheet().FocusRenderer = SolidFocusRenderer

            Case AppEnums.ActiveTarget.Pressed
                PreviewSpread.FocusRenderer = SolidFocusRenderer
                Spread.FocusRenderer = EnhancedFocusRenderer
                GetSpreadSheet().FocusRenderer = SolidFocusRenderer

            Case AppEnums.ActiveTarget.Disabled
                PreviewSpread.FocusRenderer = SolidFocusRenderer
                Spread.FocusRenderer = SolidFocusRenderer
                GetSpreadSheet().FocusRenderer = EnhancedFocusRenderer
        End Select
    End Sub

#End Region

#Region " Resize Rows and Columns "

    ''' <summary>
    ''' ResizeType 0 resets all widths and heights to their defaults. 1 fits the columns with
    ''' UseDataWidth False, and any other value fits them with UseDataWidth True. ResizeType is not
    ''' changed despite being passed ByRef. Status codes 5017 to 5019 are reported only when
    ''' AllowMacroRecord is True.
    ''' </summary>
    Public Sub ResizeRowsColsAuto(ByRef ResizeType As Integer, Optional ByVal AllowMacroRecord As Boolean = False)
        ' Pending window messages are processed before layout is suspended and the wait cursor is
        ' shown.
        Application.DoEvents()
        PreviewSpread.SuspendLayout()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim DefaultHeight As Integer
        Dim NewHeight As Integer
        Dim UseDataWidth As Boolean
        Dim i As Integer

        Select Case ResizeType
            Case 0
                If AllowMacroRecord Then
                    ImportSpecParser.ReportStatus(5017)
                End If
                Sheet.Columns(0, Sheet.ColumnCount - 1).ResetWidth()
                Sheet.Rows(0, Sheet.RowCount - 1).ResetHeight()
                PreviewSheet.Columns(0, PreviewSheet.ColumnCount - 1).ResetWidth()
                If DescStatShowingFlag Then
                    GetSheetView().Columns(0, GetSheetView().ColumnCount - 1).ResetWidth()
                End If

            Case Else
                If ResizeType = 1 Then
                    If AllowMacroRecord Then
                        ImportSpecParser.ReportStatus(5018)
                    End If
                    UseDataWidth = False
                Else
                    If AllowMacroRecord Then
                        ImportSpecParser.ReportStatus(5019)
                    End If
                    UseDataWidth = True
                End If

                Sheet.Columns(0, Sheet.ColumnCount - 1).ResetWidth()
                PreviewSheet.Columns(0, PreviewSheet.ColumnCount - 1).ResetWidth()
                If DescStatShowingFlag Then
                    GetSheetView().Columns(0, GetSheetView().ColumnCount - 1).ResetWidth()
                End If

                ' The loop runs over GlobalSettings.FirstRowIndex columns. For example, a value of
                ' 3 fits columns 0 to 2 and shows progress 1 to 3 of 3. GetColumnWidth receives
                ' the 1-based column number i + 1.
                For i = 0 To GlobalSettings.FirstRowIndex - 1
                    ProcDataHelpers.SetStatusMessage(StringTable.ReadString(424151) & (i + 1) & StringTable.ReadString(278327) & GlobalSettings.FirstRowIndex, False, True)
                    Sheet.Columns(i).Width = ProcDataHelpers.GetColumnWidth(Sheet, i + 1, UseDataWidth, True, 0)
                    ' The other views copy the width the data sheet just got instead of measuring
                    ' it again.
                    PreviewSheet.Columns(i).Width = Sheet.Columns(i).Width
                    If DescStatShowingFlag Then
                        GetSheetView().Columns(i).Width = Sheet.Columns(i).Width
                    End If
                Next

                ProcDataHelpers.SetStatusMessage(StringTable.ReadString(424184), False, True)
                DefaultHeight = CInt(Sheet.Rows.Default.Height)
                ' One height is derived from the default row height and row 0's preferred height
                ' minus ImageFactory.Get(_favoritesCount), and that height is applied to the rows
                ' from 0 through the bound SpecialFunctions.MeasureWidth gives from the non-empty
                ' row count.
                NewHeight = SpecialFunctions.MeasureWidth(DefaultHeight, CInt(Sheet.GetPreferredRowHeight(0, True) - ImageFactory.[Get](_favoritesCount)))
                Sheet.Rows(0, SpecialFunctions.MeasureWidth(Sheet.NonEmptyRowCount - 1, 0)).Height = NewHeight
        End Select

        ' Clears the progress message before layout is resumed. Case 0 also passes through here,
        ' which is harmless because it set no message.
        ProcDataHelpers.SetStatusMessage("", False, True)
        PreviewSpread.ResumeLayout()
    End Sub

#End Region

End Class
End Namespace
