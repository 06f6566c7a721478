' Sets up a value label form's control layout, its two-column spreadsheet and which control starts
' with focus. MoveTabControlsToPanel moves every control off the tab pages into HeaderPanel,
' hidden. ConfigureSpreadSheet sets the grid's editing and scrolling behaviour and sizes its
' columns from the viewport width at the time of the call. FocusActiveControl runs when the form
' is first shown and picks a starting control from _listMode and _labelSource. The control fields
' are declared WithEvents so that Handles clauses can bind to their events.
Namespace ZENDEZO
Partial Public NotInheritable Class ValueLabelFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnDuplicateVl As RenlevoControls.ButtonNC

    Friend WithEvents listBoxVlListName As RenlevoControls.ListBoxNC

    Friend WithEvents labelFilePreview As RenlevoControls.LabelNC

    Friend WithEvents textBoxVlFile As RenlevoControls.TextBoxNC

    Friend WithEvents textBoxVlFilePreview As RenlevoControls.TextBoxNC

    Friend WithEvents btnFileBrowse As RenlevoControls.ButtonNC

    Friend WithEvents btnEditVlFile As RenlevoControls.ButtonNC

    Friend WithEvents btnSaveAsList As RenlevoControls.ButtonNC

    Friend WithEvents rbFileStoreNamePath As RenlevoControls.RadioButtonNC

    Friend WithEvents rbFileStoreNameOnly As RenlevoControls.RadioButtonNC

    Friend WithEvents panelTitle As RenlevoControls.PanelNC

    Friend WithEvents labelTitle As RenlevoControls.LabelNC

    Friend WithEvents btnImportList As RenlevoControls.ButtonNC

    Friend WithEvents panelListButtons As RenlevoControls.PanelNC

    Friend WithEvents btnVideo As RenlevoControls.ButtonOrange

    ''' <summary>
    ''' Leaves every moved control invisible, so showing the right one is up to later code.
    ''' </summary>
    Private Sub MoveTabControlsToPanel()
        For Each page As System.Windows.Forms.TabPage In MainTabControl.TabPages
            ' The controls are copied into a new ArrayList first. Adding a control to HeaderPanel
            ' removes it from page.Controls, and looping over the live collection would change it
            ' mid-enumeration.
            For Each ctl As System.Windows.Forms.Control In New System.Collections.ArrayList(page.Controls)
                ctl.Visible = False
                HeaderPanel.Controls.Add(ctl)
            Next
        Next
        ' Runs after the move, so the footer ends up behind HeaderPanel and its newly added
        ' controls in the z-order.
        FooterPanel.SendToBack()
        FooterPanel.Visible = True
    End Sub

    ''' <summary>
    ''' Column widths come from the viewport size as it is when this runs, so calling it before the
    ''' form has its final size leaves columns fitted to the old width.
    ''' </summary>
    Private Sub ConfigureSpreadSheet()
        With DataSpread
            .AllowCellOverflow = False
            .HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .AllowDragDrop = True
            .AllowDragFill = True
            .AllowEditOverflow = True
            .AllowUserFormulas = False
            .AllowUserZoom = False
            .ClipboardPasteToFill = True
            .EditModeReplace = True
            .ScrollBarShowMax = False
            .ScrollBarMaxAlign = True
            .ScrollTipPolicy = FarPoint.Win.Spread.ScrollTipPolicy.Off
            .ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
            .BorderStyle = BorderStyle.None
            .ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            .RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
            .SuspendAnimations = True
            .DragFillDataOnly = True
            .RangeDragFillMode = CType(3, FarPoint.Win.Spread.DragFillMode)
            .EnableDragFillMenu = False
        End With
        With DataSheet
            ' The sheet is fixed at 500 rows and two columns, a first column and a second column
            ' each labelled from the string table.
            .RowCount = 500
            .ColumnCount = 2
            .Rows.[Default].Height = Reporting.ImageFactory.Get(22)
            .ColumnHeader.Rows(0).Height = Reporting.ImageFactory.Get(25)
            .ColumnHeader.Rows(0).Font = New Font(DataSpread.Font, FontStyle.Bold)
            .SetColumnLabel(0, 0, Reporting.StringTable.ReadString(294819))
            ' The first column takes one third of the visible width. For example, a 600-pixel
            ' viewport gives 200.
            .SetColumnWidth(0, CInt(0.3333333333333333 * DataSpread.GetViewportRectangle(0, 0).Width))
            .SetColumnLabel(0, 1, Reporting.StringTable.ReadString(142730))
            ' The second column takes whatever the first left, 400 in the 600-pixel example, so
            ' the two columns fill the viewport with no horizontal gap.
            .SetColumnWidth(1, CInt(DataSpread.GetViewportRectangle(0, 0).Width - .Columns(0).Width))
            .DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            .ColumnHeader.DefaultStyle.Renderer = Reporting.AppHost.ActiveDataFactory.GetActiveForm().ECRHR2
            .RowHeader.DefaultStyle.Renderer = Reporting.AppHost.ActiveDataFactory.GetActiveForm().ECRHR2
            .ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
            .DefaultStyle.ForeColor = Color.Black
            .AutoCalculation = False
            .AutoUpdateNotes = False
            .DefaultStyle.CellType = Reporting.AppHost.ActiveDataFactory.GetActiveForm().GeneralCellType
            .SheetCorner.Columns(0).Resizable = False
            .SheetCorner.Rows(0).Resizable = False
        End With
        ' Key mappings are bound last, after every sheet and spread setting is in place.
        Reporting.ProcDataHelpers.BindSpreadKeyMappings(DataSpread, False, True, True)
    End Sub

    ''' <summary>
    ''' Runs on Shown rather than Load because focus can only move once the form is visible.
    ''' </summary>
    Private Sub FocusActiveControl(sender As Object, e As EventArgs) Handles Me.Shown
        ' A _listMode of 1 always starts in the grid. Any value other than 0 or 1 leaves focus
        ' wherever the form puts it.
        If _listMode = 1 Then
            DataSpread.Focus()
        ElseIf _listMode = 0 Then
            ' A label source other than the three listed sets no focus.
            Select Case _labelSource
                Case Reporting.AppEnums.ValueLabelSource.Inline
                    DataSpread.Focus()
                Case Reporting.AppEnums.ValueLabelSource.Named
                    listBoxVlListName.Focus()
                Case Reporting.AppEnums.ValueLabelSource.File2
                    btnFileBrowse.Focus()
            End Select
        End If
    End Sub

End Class
End Namespace
