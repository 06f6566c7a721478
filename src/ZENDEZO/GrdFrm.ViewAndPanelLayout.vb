Option Strict On

Imports RenlevoControls
Imports FarPoint.Win.Spread
Imports Reporting
Imports System.Math

Namespace ZENDEZO


Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form

    Private Sub FocusSpreadAndClickButton(sender As Object, e As EventArgs) Handles Btn_EditVI.Click
        ' Spread gets focus before the menu item is clicked, so the menu action runs with the grid
        ' focused.
        Dim focused As Boolean = Me.Spread.Focus()
        GetMenuItemSlot14().PerformClick()
    End Sub

    '''<summary>Toggles variable information panel.</summary> 
    Friend Sub ToggleVarInfo()
        If Me.VarInfoShowingFlag = False Then
            Me.SetVarInfoVisible(True)
        Else
            'do this when the var info is already showing
            Me.SetVarInfoVisible(False)
        End If
    End Sub

    '''<summary>Shows or hides the variable information panel and updates
    '''the toggle button, its tooltip and the related menu items.</summary> 
    Friend Sub SetVarInfoVisible(state As Boolean)
        ' UpdateFPSVIShortFlag is cleared before the panel is rebuilt. It is set to True only
        ' after the viewports are aligned and focus is moved.
        Me.VarInfoShowingFlag = state
        If state = True Then
            ' Variable information is showing
            Me.UpdateFPSVIShortFlag = False
            Me.GetPanelCurved().CurveMode = RenlevoControls.CornerCurveMode.Oval
            Me.GetPanelCurved().Height = ImageFactory.[Get](31)
            Me.GetHoverButtonSecondary().Image = ImageFactory.GetScaledImage( _
             ImageResources.Panel_Collapse_Dark, 1.0R, True)
            Me.GetMenuItemThree().Checked = True
            Me.GetMenuItemFour().Visible = True
            Dim tip As System.Windows.Forms.ToolTip = Me.HelpToolTip
            Dim tipControl As System.Windows.Forms.Control = Me.GetHoverButtonSecondary()
            ToolTipHelper.SetToolTip(tip, tipControl, _
            GlobalSettings.UpdateLinks(37) _
             )
            Me.HoverButtonSecondary = CType(tipControl, RenlevoControls.ButtonNC)
            Me.HelpToolTip = tip
            Me.GetSplitContainer().Panel1Collapsed = False
            LayoutPanels(True)
            Me.SetRowHeaderWidths()
            If Me.SplitMode = AppEnums.DataStore.Disabled Then
                'the row grid is showing
                Me._formulaEditingFlag = True

                ' set the viewport computation state to disabled to avoid recursion
                'set the left columns so that they match
                Dim i_b As Integer
                For i_b = 0 To Me.PreviewSpread.GetColumnViewportCount() - 1
                    Me.Spread.SetViewportLeftColumn(CType(i_b, Integer),  _
                     Me.PreviewSpread.GetViewportLeftColumn(CType(i_b, Integer)))
                Next i_b
                Me._formulaEditingFlag = False
                'set the viewport computation state to enabled
            Else
                'the column sheet is showing
                Me.Spread.SetViewportTopRow(0, CType( _
                 Me.Sheet.ActiveColumnIndex, Integer))
                Me.GetSheetView2().ActiveRowIndex =  _
                 Me.Sheet.ActiveColumnIndex
            End If

            ' Focus goes to Spread while the panel is showing. When the panel is hidden, focus
            ' goes to PreviewSpread instead.
            Dim spreadFocused As Boolean = Me.Spread.Focus()

            Me.UpdateFPSVIShortFlag = True
            'variable information is not showing		
        Else

            Me.UpdateFPSVIShortFlag = False
            ' The split panel is collapsed first, then the orange button is hidden and the header
            ' is shrunk by LayoutPanels(False).
            Me.GetSplitContainer().Panel1Collapsed = True
            Me.GetClickButtonOrange().Visible = False

            Me.GetPanelCurved().CurveMode = RenlevoControls.CornerCurveMode.Round
            Me.GetPanelCurved().Height = ( _
             Me.GetCurvedPanelOne().Height)
            Me.GetHoverButtonSecondary().Image = ImageFactory.GetScaledImage( _
             ImageResources.Panel_Expand_Dark, 1.0R, True)
            LayoutPanels(False)
            Dim tip As System.Windows.Forms.ToolTip = Me.HelpToolTip
            Dim tipControl As System.Windows.Forms.Control = Me.GetHoverButtonSecondary()
            ToolTipHelper.SetToolTip(tip, tipControl, _
            GlobalSettings.UpdateLinks(36) _
             )
            Me.HoverButtonSecondary = CType(tipControl, RenlevoControls.ButtonNC)
            Me.HelpToolTip = tip
            Me.GetMenuItemThree().Checked = False
            Me.GetMenuItemFour().Visible = False
            SetRowHeaderWidths()
            Dim previewFocused As Boolean = Me.PreviewSpread.Focus()
        End If
    End Sub

    Friend Sub ToggleActiveView()
        ' Any SplitMode other than Enabled switches to the column sheet.
        If Me.SplitMode = _
            AppEnums.DataStore.Enabled Then
            'show the row sheet
            Me.SetActiveView(AppEnums.DataStore.Disabled)
        Else
            'show the column sheet
            Me.SetActiveView(AppEnums.DataStore.Enabled)
        End If
    End Sub

    '''<summary>
    '''Switches between the row sheet and the column sheet, carrying the
    '''active cell, splitter distance, zoom and viewports over.
    ''' </summary> 
    Friend Sub SetActiveView(view As AppEnums.DataStore)
        Me.SplitMode = view
        If view = AppEnums.DataStore.Disabled Then
            'showing the row sheet
            Me.Spread.ActiveSheet = Me.PreviewSheet
            ' The two sheets are transposed. The row sheet's active column is the column sheet's
            ' active row, and the row sheet's active row is the column sheet's active column.
            Me.PreviewSheet.ActiveColumnIndex = CType( _
             Me.GetSheetView2().ActiveRowIndex, Integer)
            'this is really selecting the row
            If Me.GetSheetView2().ActiveColumnIndex = 11 Then
                Me.PreviewSheet.ActiveRowIndex = 0
            Else
                Me.PreviewSheet.ActiveRowIndex = CType( _
                 Me.GetSheetView2().ActiveColumnIndex, Integer)
            End If
            SetRowHeaderWidths()
            ' Each view keeps its own splitter distance. The row sheet restores SplitterPosition
            ' and the column sheet restores _printRowsPerPage, and ClampSplitterDistance writes
            ' these same two fields.
            Me.GetSplitContainer().SplitterDistance = CType(Me.SplitterPosition, Integer)
            Me.Spread.ZoomFactor = CType(Me.ScaleFactor, Single)
            Dim i_c As Integer
            ' Each pass adds or removes at most one viewport at index i_c, comparing the two
            ' counts again each time. The preferred width and the left column are then copied for
            ' that same index.
            For i_c = 0 To Me.PreviewSpread.GetColumnViewportCount() - 1
                If Me.PreviewSpread.GetColumnViewportCount() > Me.Spread.GetColumnViewportCount() Then
                    ' add a viewport
                    Me.Spread.AddViewport(-1, i_c)
                ElseIf Me.PreviewSpread.GetColumnViewportCount() < Me.Spread.GetColumnViewportCount() Then
                    'remove a viewport                  
                    Me.Spread.RemoveViewport(-1, i_c)
                End If
                Me.Spread.SetViewportPreferredWidth(i_c,  _
                 Me.PreviewSpread.GetViewportPreferredWidth(i_c))

                Me.Spread.ShowColumn(i_c,  _
                 Me.PreviewSpread.GetViewportLeftColumn(i_c),  _
                 FarPoint.Win.Spread.HorizontalPosition.Left)
            Next i_c

            ' In the row sheet the flag is False. The column sheet branch sets it to True.
            Me.UpdateFPSVIShortFlag = False
            Me.UpdateStatusForSelection()
            Dim tip As System.Windows.Forms.ToolTip = Me.HelpToolTip
            Dim tipControl As System.Windows.Forms.Control = Me.GetClickButtonOrange()
            ToolTipHelper.SetToolTip(tip, tipControl, _
            GlobalSettings.UpdateLinks(28) _
             )
            Me.ClickButtonOrange = CType(tipControl, RenlevoControls.ButtonOrange)
            Me.HelpToolTip = tip
        Else

            'show column sheet
            Me.Spread.ActiveSheet = Me.GetSheetView2()
            SetRowHeaderWidths()
            Me.GetSheetView2().ActiveColumnIndex = CType( _
             Me.PreviewSheet.ActiveRowIndex, Integer)
            'this is really selecting the column
            Me.GetSheetView2().ActiveRowIndex = Me.PreviewSheet.ActiveColumnIndex
            Me.GetSplitContainer().SplitterDistance = CType(Me._printRowsPerPage, Integer)

            Me.Spread.ZoomFactor = CType(Me.ScaleFactor, Single)
            Me.Spread.ShowActiveCell(FarPoint.Win.Spread.VerticalPosition.Nearest,  _
             FarPoint.Win.Spread.HorizontalPosition.Nearest)
            Me.UpdateFPSVIShortFlag = True
            Me.UpdateStatusForSelection()
            Dim tip As System.Windows.Forms.ToolTip = Me.HelpToolTip
            Dim tipControl As System.Windows.Forms.Control = Me.GetClickButtonOrange()
            ToolTipHelper.SetToolTip(tip, tipControl, _
            GlobalSettings.UpdateLinks(29) _
             )
            Me.ClickButtonOrange = CType(tipControl, RenlevoControls.ButtonOrange)
            Me.HelpToolTip = tip
        End If
    End Sub

    '''<summary>
    '''Toggles the hold state of the variable information and refreshes the preview.
    ''' </summary> 
    Friend Sub ToggleFlagAndRefresh()
        ' DecimalSeparatorIndex holds the hold state as 1 or 0. A value of 1 turns it off, and any
        ' other value turns it on.
        If GlobalSettings.DecimalSeparatorIndex = 1 Then
            Me.SetFlagChecked(False)
        Else
            Me.SetFlagChecked(True)
        End If
        Me.PreviewSpread.Refresh()
    End Sub

    '''<summary> Update variable information push/hide state in the menus. </summary>
    ''' <param name="state"></param>
    Private Sub SetFlagChecked(state As Boolean)
        If state = True Then
            GlobalSettings.DecimalSeparatorIndex = 1
            'showing
            Me.Menu_View_ShowValueLabels.Checked = True
        Else

            GlobalSettings.DecimalSeparatorIndex = 0
            'hidden
            Me.Menu_View_ShowValueLabels.Checked = False
        End If
    End Sub


    '''<summary>Shows or hides the orange button in the panel header and
    '''resizes the header to fit.</summary>
    ''' <param name="show"></param>
    Private Sub LayoutPanels(show As Boolean)
        If show Then
            Me.GetClickButtonOrange().Visible = True
            ' make it visible
            Me.PanelHeader.Width = CType(( _
             (Me.GetPanelCurved().Width + Me.GetClickButtonOrange().Width) +  _
             Me.GetCurvedPanelOne().Width) + ImageFactory.ScaleX(12), _
             Integer)
            ' it is now wider
            Me.GetCurvedPanelOne().Left = Me.GetClickButtonOrange().Right + 2
        Else
            'make it not visible	
            Me.GetClickButtonOrange().Visible = False
            Me.PanelHeader.Width = CType(( _
             Me.GetPanelCurved().Width + Me.GetCurvedPanelOne().Width) +  _
             ImageFactory.ScaleX(9), Integer)
            ' it is now the smallest size
            Me.GetCurvedPanelOne().Left = Me.GetPanelCurved().Right + 3
        End If
    End Sub

    'resize setting here 
    Private Sub ClampSplitterDistance()
        'save the setting
        If Me.SplitMode = AppEnums.DataStore.Disabled Then
            'row viewport is showing
            If Me.GetSplitContainer().SplitterDistance < Me.LeftPanelMinSize Then
                'if too small
                Me.GetSplitContainer().SplitterDistance = CType(Me.LeftPanelMinSize, Integer)
            End If
            ' In the row view the distance is kept between LeftPanelMinSize and
            ' ScaledSplitterDistance. The column view only has a lower bound, MinSplitterPosition.
            If Me.GetSplitContainer().SplitterDistance > Me.ScaledSplitterDistance Then
                ' row height
                Me.GetSplitContainer().SplitterDistance = CType(Me.ScaledSplitterDistance, Integer)
            End If
            Me.SplitterPosition = Me.GetSplitContainer().SplitterDistance
        Else
            'column viewport is showing
            If Me.GetSplitContainer().SplitterDistance < Me.MinSplitterPosition Then
                'if too small
                Me.GetSplitContainer().SplitterDistance = CType(Me.MinSplitterPosition, Integer)
            End If
            Me._printRowsPerPage = Me.GetSplitContainer().SplitterDistance
        End If
    End Sub

    '''<summary>Shows or hides the header row and column that always appear,
    '''recomputes the splitter distance and reapplies the zoom.
    '''</summary>
    Friend Sub SetHeaderRowVisible(show As Boolean)
        If show = True Then
            Me.PreviewSheet.Rows(10).Visible = True
            'show the hidden columns that always appear
            Me.GetSheetView2().Columns(10).Visible = True
            ' The distance is one ColumnStride per preview row plus _groupCount, then scaled. For
            ' example, a stride of 20, 12 rows and a group count of 4 give 244 before scaling.
            Me.BaseSplitterDistance = ImageFactory.[Get]( _
          Me.ColumnStride * Me.PreviewSheet.RowCount + Me._groupCount)
            'save the value for reuse
            Me.ScaledSplitterDistance = Me.BaseSplitterDistance
            'save the value here for splitter distance in the column settings
        Else
            'hide the hidden rows that always show
            Me.PreviewSheet.Rows(10).Visible = False
            'also on the vertical
            Me.GetSheetView2().Columns(10).Visible = False
            ' With row 10 hidden, one stride less is counted. With the same numbers this gives 20
            ' * 11 + 4 = 224 before scaling.
            Me.BaseSplitterDistance = ImageFactory.[Get]( _
          Me.ColumnStride * (Me.PreviewSheet.RowCount - 1) + Me._groupCount)
            'save the value for reuse

            Me.ScaledSplitterDistance = Me.BaseSplitterDistance
            'save the value here for splitter distance in the column settings
        End If
        ' Reapplies the current zoom as a percentage, so a ScaleFactor of 1.25 is passed as 125.
        Me.ApplyZoomPercent(Me.ScaleFactor * 100.0F)
        'keep consistency		
    End Sub

    Private Sub OnColumnWidthChanged(sender As Object, e As FarPoint.Win.Spread.ColumnWidthChangedEventArgs) Handles SpreadSheet.ColumnWidthChanged
        ' The snapshot is taken of the current sheet view at _anchorPosition and handed to the
        ' undo manager, so the width change can be undone.
        Dim command As New ColumnWidthSnapshot(Me.GetSheetView(), Me._anchorPosition)
        ' undo/redo command object
        Dim performed As Boolean = Me.PreviewSpread.UndoManager.PerformUndoAction(command)
    End Sub

    '''<summary>Resets the session and the active view kind and refreshes the selection state.</summary>
    Private Sub ResetSelectionDefaults(sender As Object, e As EventArgs) Handles SpreadSheet.GotFocus
        ' Both values are reset before the status and focus renderers are updated, so those calls
        ' see the reset state.
        Me._analysisSession = _
         AppEnums.AnalysisSession.Unknown
        Me._activeViewKind = AppEnums.ActiveTarget.Disabled
        Me.UpdateStatusForSelection()
        Me.ApplyFocusRenderers(Me._activeViewKind)
    End Sub


    '''<summary>Keeps the viewport widths of the linked spreadsheets in step.</summary> 
    Private Sub OnColumnViewportWidthChanged3(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ColumnViewportWidthChangedEventArgs) Handles SpreadSheet.ColumnViewportWidthChanged
        Dim wd As FarPoint.Win.Spread.FpSpread = Me.GetSpreadSheet()
        Dim i_cyv_b As FarPoint.Win.Spread.FpSpread = Me.PreviewSpread
        ' The change is first copied to PreviewSpread and then to Spread. The references are read
        ' back through the getters and setters around each pass.
        Me.SyncViewportColumns(e.ViewportIndex, wd, i_cyv_b)
        Me.PreviewSpread = i_cyv_b
        Me.SetSpreadSheet(wd)
        wd = Me.GetSpreadSheet()
        i_cyv_b = Me.Spread

        Me.SyncViewportColumns(e.ViewportIndex, wd, i_cyv_b)
        Me.Spread = i_cyv_b
        Me.SetSpreadSheet(wd)
    End Sub

    '''<summary>Keeps the left columns of the linked spreadsheets in step.</summary> 
    Private Sub OnLeftChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeftChangeEventArgs) Handles SpreadSheet.LeftChange
        Dim wd As FarPoint.Win.Spread.FpSpread = Me.GetSpreadSheet()
        Dim i_gx_b As FarPoint.Win.Spread.FpSpread = Me.PreviewSpread
        ' Uses the same two-pass order as the viewport width handler: first PreviewSpread, then
        ' Spread.
        Me.ShowColumnInView(e.ColumnViewportIndex, wd, i_gx_b)
        Me.PreviewSpread = i_gx_b
        Me.SetSpreadSheet(wd)

        wd = Me.GetSpreadSheet()
        i_gx_b = Me.Spread

        Me.ShowColumnInView(e.ColumnViewportIndex, wd, i_gx_b)
        Me.Spread = i_gx_b
        Me.SetSpreadSheet(wd)
    End Sub

    Private Sub OnEnterCell(sender As Object, e As FarPoint.Win.Spread.EnterCellEventArgs) Handles SpreadSheet.EnterCell
        ' The status is refreshed every time a new cell is entered.
        Me.UpdateStatusForSelection()
    End Sub

    '''<summary>Highlights the first panel.</summary> 
    Private Sub SetButtonHighlightOn(sender As Object, e As EventArgs) Handles ActionButton.MouseEnter
        Me.GetCurvedPanel().BackColor = Me._gridBackColor
        Me.GetCurvedPanel().Refresh()
    End Sub

    '''<summary>Removes the highlight from the first panel.</summary> 
    Private Sub SetButtonHighlightOff(sender As Object, e As EventArgs) Handles ActionButton.MouseLeave
        Me.GetCurvedPanel().BackColor = Me._gridColor
        Me.GetCurvedPanel().Refresh()
    End Sub

    '''<summary>Highlights the second panel.</summary> 
    Private Sub SetOtherButtonHighlightOn(sender As Object, e As EventArgs) Handles SecondaryButton.MouseEnter
        Me.GetCurvedPanel2().BackColor = Me._gridBackColor
        Me.GetCurvedPanel2().Refresh()
    End Sub

    '''<summary>Removes the highlight from the second panel.</summary> 
    Private Sub SetOtherButtonHighlightOff(sender As Object, e As EventArgs) Handles SecondaryButton.MouseLeave
        Me.GetCurvedPanel2().BackColor = Me._gridColor
        Me.GetCurvedPanel2().Refresh()
    End Sub

    Private Sub OnMouseClickPerformClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ActionButton.MouseClick, SecondaryButton.MouseClick
        ' Only left clicks trigger the menu item. Other buttons are ignored.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            Me.GetMenuItem23().PerformClick()
        End If
    End Sub

    Private Sub ShowDescStatOptions(sender As Object, e As EventArgs) Handles OrangeButton.Click
        ' The dialog edits a clone, so Cancel leaves LookupData untouched. On OK, only the fields
        ' that differ are copied back and saved.
        Dim options As ProcDataHelpers.AnalysisOptions = _
         CType(Me.LookupData.Clone(), ProcDataHelpers.AnalysisOptions)
        ' make a copy in case CANCEL button is hit
        Dim dialog As New DescStatOptionsFrm(options)
        Dim result As System.Windows.Forms.DialogResult = dialog.ShowDialog()
        If result = System.Windows.Forms.DialogResult.OK Then

            Dim UpdateVerboseOutput_b As Boolean = False
            ' update it
            If Me.LookupData.ItemName2 <> dialog._statOptions.ItemName2 Then
                Me.LookupData.ItemName2 = dialog._statOptions.ItemName2
                ImageFactory.SaveSetting(ImageFactory.GridArea.Options, Me.Name, StringTable.ReadString(418494),  _
                 Me.LookupData.ItemName2, True)
                Me.LoadRowLabels()
                SetRowHeaderWidths()
                Try
                    ' Keeps the main splitter no higher than Height - ComputedRowHeight and no
                    ' lower than Height - _autoSaveIntervalMinutes, and never below Panel1MinSize.
                    ' Any exception here is caught, so the rest of the option update still runs.
                    If Me.GetMainSplitter().SplitterDistance < Me.GetMainSplitter().Height - ComputedRowHeight Then
                        Me.GetMainSplitter().SplitterDistance = Max(Me.GetMainSplitter().Height - ComputedRowHeight, Me.GetMainSplitter().Panel1MinSize)
                    ElseIf Me.GetMainSplitter().SplitterDistance > Me.GetMainSplitter().Height - _autoSaveIntervalMinutes Then
                        Me.GetMainSplitter().SplitterDistance = Max(Me.GetMainSplitter().Height - _autoSaveIntervalMinutes, Me.GetMainSplitter().Panel1MinSize)
                    End If
                Catch ex As System.Exception
                End Try
                UpdateVerboseOutput_b = True
                ' get new values and update the verbose output
            End If
            If Me.LookupData.FirstStorageColumn2 <> dialog._statOptions.FirstStorageColumn2 Or  _
             Me.LookupData.Weight <> dialog._statOptions.Weight Or  _
             Me.LookupData.NumItemCols2 <> dialog._statOptions.NumItemCols2 Then
                ' these options were taken off this form and put into a form closer to the verbose output for this form
                Me.LookupData.FirstStorageColumn2 = dialog._statOptions.FirstStorageColumn2
                Me.LookupData.Weight = dialog._statOptions.Weight
                Me.LookupData.NumItemCols2 = dialog._statOptions.NumItemCols2
                ImageFactory.SaveSetting(ImageFactory.GridArea.Options, Me.Name, StringTable.ReadString(418531), CStr(Me.LookupData.FirstStorageColumn2),  _
                 True)
                ImageFactory.SaveSetting(ImageFactory.GridArea.Options, Me.Name, StringTable.ReadString(418593), CStr(Me.LookupData.Weight),  _
                 True)
                ImageFactory.SaveSetting(ImageFactory.GridArea.Options, Me.Name, StringTable.ReadString(418622), CStr(Me.LookupData.NumItemCols2),  _
                 True)
                UpdateVerboseOutput_b = True
            End If
            ' The descriptive statistics are refreshed once, even when the label option and the
            ' storage options all changed.
            If UpdateVerboseOutput_b Then
                Me.RefreshDescStats(True)
            End If
            ' A change to LastStorageColumn2 does not refresh the statistics. It only rebuilds the
            ' column cell types and repaints the sheet.
            If Me.LookupData.LastStorageColumn2 <> dialog._statOptions.LastStorageColumn2 Then
                Me.LookupData.LastStorageColumn2 = dialog._statOptions.LastStorageColumn2
                ImageFactory.SaveSetting(ImageFactory.GridArea.Options, Me.Name, StringTable.ReadString(418556), CStr(Me.LookupData.LastStorageColumn2),  _
                 True)
                Me.ApplyColumnCellTypes()
                ' rebuild the column cell types
                Me.GetSpreadSheet().Refresh()
            End If
        End If
        ' The dialog is disposed whether or not OK was pressed.
        dialog.Dispose()
    End Sub


End Class

End Namespace
