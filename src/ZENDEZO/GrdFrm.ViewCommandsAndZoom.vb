' Keeps the form's grids scrolled so that the active cell or the whole selection is on screen, and
' drives zooming from the preview grid and the zoom-in button. ApplyViewCommand and
' ShowActiveCellWithSelection pick a source sheet and a target grid from the DataProcessor value
' and from SplitMode. In split mode they first copy the active cell and selection onto the other
' sheet. EnsureSelectionVisible then scrolls to the selection's bounding box. The zoom-in button
' steps a track bar whose value maps to a percentage, and while the button is held it keeps
' stepping, until MouseUp clears _timingActiveFlag.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scrolls a grid so that only the active cell comes into view. The selection's extent is
    ''' ignored; ShowActiveCellWithSelection covers that. A column or row is moved only when it lies
    ''' outside the grid's first viewport, checked against the left and right (or top and bottom)
    ''' edges, and it is then placed at the left or top edge.
    ''' </summary>
    Friend Sub ApplyViewCommand(ID As AppEnums.DataProcessor)
        Select Case ID
            Case AppEnums.DataProcessor.Read
                With Sheet
                    'Activate cell
                    If PreviewSpread.GetViewportLeftColumn(0) > .ActiveColumnIndex Or PreviewSpread.GetViewportRightColumn(0) <
                        .ActiveColumnIndex Then
                        ' After PreviewSpread scrolls, ShowColumnInView is called with
                        ' PreviewSpread first and each of the other two grids second. This runs
                        ' only on a horizontal scroll; vertical scrolls pass nothing to the other
                        ' grids.
                        PreviewSpread.ShowColumn(0, .ActiveColumnIndex, HorizontalPosition.Left)
                        ShowColumnInView(0, PreviewSpread, Spread)
                        ShowColumnInView(0, PreviewSpread, SpreadSheet)
                    End If

                    If PreviewSpread.GetViewportTopRow(0) > .ActiveRowIndex Or PreviewSpread.GetViewportBottomRow(0) < .ActiveRowIndex _
                        Then
                        PreviewSpread.ShowRow(0, .ActiveRowIndex, VerticalPosition.Top)
                    End If
                End With

                PreviewSpread.Focus()
            Case AppEnums.DataProcessor.Transform2
                If Not VarInfoShowingFlag Then ToggleVarInfo()

                With PreviewSheet
                    ' With split mode disabled, Spread follows PreviewSheet's active cell
                    ' directly. Otherwise the cell and selection are carried over to SheetView2
                    ' first.
                    If SplitMode = AppEnums.DataStore.Disabled Then
                        'Activate cell
                        If Spread.GetViewportLeftColumn(0) > .ActiveColumnIndex Or
                           Spread.GetViewportRightColumn(0) _
                            < .ActiveColumnIndex Then
                            Spread.ShowColumn(0, .ActiveColumnIndex, HorizontalPosition.Left)
                            ShowColumnInView(0, Spread, PreviewSpread)
                            ShowColumnInView(0, Spread, SpreadSheet)
                        End If

                        If Spread.GetViewportTopRow(0) > .ActiveRowIndex Or Spread.GetViewportBottomRow(0) < _
                            .ActiveRowIndex Then
                            Spread.ShowRow(0, .ActiveRowIndex, VerticalPosition.Top)
                        End If
                    Else
                        'Activate cell and select as necessary
                        SheetView2.SetActiveCell(.ActiveColumnIndex, .ActiveRowIndex)
                        ' The old selection is cleared first, so SheetView2 ends up holding only
                        ' PreviewSheet's ranges and not a union with its own.
                        SheetView2.Models.Selection.ClearSelection()
                        Dim j As Integer

                        For j = 0 To .SelectionCount - 1
                            With .Models.Selection(j)
                                ProcDataHelpers.SelectSheetRange(SheetView2, .Column, .Row, .ColumnCount, .RowCount)
                            End With
                        Next j

                        ' Here the row index serves as Spread's column and the column index as its
                        ' row. This matches the transposed SetActiveCell above, which passes the
                        ' column index where FarPoint expects the row.
                        If Spread.GetViewportLeftColumn(0) > .ActiveRowIndex Or Spread.GetViewportRightColumn(0) <
                            .ActiveRowIndex Then
                            Spread.ShowColumn(0, .ActiveRowIndex, HorizontalPosition.Left)
                        End If

                        If Spread.GetViewportTopRow(0) > .ActiveColumnIndex Or Spread.GetViewportBottomRow(0) < _
                            .ActiveColumnIndex Then
                            Spread.ShowRow(0, .ActiveColumnIndex, VerticalPosition.Top)
                        End If
                    End If
                End With

                Spread.Focus()
            Case AppEnums.DataProcessor.Write
                If Not VarInfoShowingFlag Then ToggleVarInfo()

                With SheetView2
                    ' This mirrors the Transform2 branch in the other direction. SheetView2's cell
                    ' and selection are copied onto PreviewSheet with the indexes swapped, and the
                    ' swapped indexes then scroll Spread.
                    If SplitMode = AppEnums.DataStore.Disabled Then
                        'Activate cell and select as necessary
                        PreviewSheet.SetActiveCell(.ActiveColumnIndex, .ActiveRowIndex)
                        PreviewSheet.Models.Selection.ClearSelection()
                        Dim j As Integer

                        For j = 0 To .SelectionCount - 1
                            With .Models.Selection(j)
                                ProcDataHelpers.SelectSheetRange(PreviewSheet, .Column, .Row, .ColumnCount, .RowCount)
                            End With
                        Next j

                        If Spread.GetViewportLeftColumn(0) > .ActiveRowIndex Or Spread.GetViewportRightColumn(0) <
                            .ActiveRowIndex Then
                            Spread.ShowColumn(0, .ActiveRowIndex, HorizontalPosition.Left)
                            ShowColumnInView(0, Spread, PreviewSpread)
                            ShowColumnInView(0, Spread, SpreadSheet)
                        End If

                        If Spread.GetViewportTopRow(0) > .ActiveColumnIndex Or Spread.GetViewportBottomRow(0) <
                            .ActiveColumnIndex Then
                            Spread.ShowRow(0, .ActiveColumnIndex, VerticalPosition.Top)
                        End If
                    Else
                        'Activate cell 
                        If Spread.GetViewportLeftColumn(0) > .ActiveColumnIndex Or Spread.GetViewportRightColumn(0) _
                            < .ActiveColumnIndex Then
                            Spread.ShowColumn(0, .ActiveColumnIndex, HorizontalPosition.Left)
                        End If

                        If Spread.GetViewportTopRow(0) > .ActiveRowIndex Or Spread.GetViewportBottomRow(0) < _
                            .ActiveRowIndex Then
                            Spread.ShowRow(0, .ActiveRowIndex, VerticalPosition.Top)
                        End If
                    End If
                End With

                Spread.Focus()
        End Select

        ' Set on every call whatever the ID is, including values that match no case.
        _searchCaseFlag = True
    End Sub

    ''' <summary>
    ''' Like ApplyViewCommand, but it brings the bounding box of every selected range into view
    ''' rather than just the active cell. The Transform2 and Write branches first make sure the
    ''' variable info panel is showing.
    ''' </summary>
    Friend Sub ShowActiveCellWithSelection(ID As AppEnums.DataProcessor)
        Select Case ID
            Case AppEnums.DataProcessor.Read
                EnsureSelectionVisible(Sheet, PreviewSpread, Spread, SpreadSheet, True)
            Case AppEnums.DataProcessor.Transform2
                If Not VarInfoShowingFlag Then ToggleVarInfo()

                With PreviewSheet
                    If SplitMode = AppEnums.DataStore.Disabled Then
                        EnsureSelectionVisible(PreviewSheet, Spread, PreviewSpread, SpreadSheet, True)
                    Else
                        SheetView2.SetActiveCell(.ActiveColumnIndex, .ActiveRowIndex)
                        SheetView2.Models.Selection.ClearSelection()
                        Dim j As Integer

                        For j = 0 To .SelectionCount - 1
                            With .Models.Selection(j)
                                ProcDataHelpers.SelectSheetRange(SheetView2, .Column, .Row, .ColumnCount, .RowCount)
                            End With
                        Next j

                        ' False skips passing Spread's column position to the other two grids,
                        ' which in split mode do not follow Spread.
                        EnsureSelectionVisible(SheetView2, Spread, PreviewSpread, SpreadSheet, False)
                    End If
                End With

            Case AppEnums.DataProcessor.Write
                If Not VarInfoShowingFlag Then ToggleVarInfo()

                With SheetView2
                    If SplitMode = AppEnums.DataStore.Disabled Then
                        PreviewSheet.SetActiveCell(.ActiveColumnIndex, .ActiveRowIndex)
                        PreviewSheet.Models.Selection.ClearSelection()
                        Dim j As Integer

                        For j = 0 To .SelectionCount - 1
                            With .Models.Selection(j)
                                ProcDataHelpers.SelectSheetRange(PreviewSheet, .Column, .Row, .ColumnCount, .RowCount)
                            End With
                        Next j

                        EnsureSelectionVisible(PreviewSheet, Spread, PreviewSpread, SpreadSheet, True)
                    Else
                        EnsureSelectionVisible(SheetView2, Spread, PreviewSpread, SpreadSheet, False)
                    End If
                End With
        End Select

        _searchCaseFlag = True
    End Sub

    ''' <summary>
    ''' Builds one bounding box over all of CellSheet's selections, then scrolls VarInfoSpreadA so
    ''' that the box's top-left corner shows, and as much of the box as fits. Any exception falls
    ''' back to scrolling to the active cell. Focus always moves to VarInfoSpreadA afterwards, even
    ''' after the fallback.
    ''' </summary>
    Private Sub EnsureSelectionVisible(ByRef CellSheet As SheetView, ByRef VarInfoSpreadA As FpSpread,
                                       ByRef DataGridA As FpSpread, ByRef DataGridB As FpSpread,
                                       Optional FarmAndSelectionFlag As Boolean = True)
        Dim k As Integer
        Dim RangeObj As CellRange
        Dim DataGridMinColumn As Integer
        Dim DataGridMaxColumn As Integer
        Dim DataGridMinRow As Integer
        Dim DataGridMaxRow As Integer
        Dim ScrollFlag As Boolean

        Try
            With CellSheet
                ScrollFlag = False

                'Get data range
                DataGridMinColumn = GlobalSettings.FirstRowIndex
                ' The minimums are seeded from GlobalSettings and the maximums from 1. With no
                ' selections the loop never runs and these seeds become the box. A maximum can
                ' never drop below 1, so a selection of only column 0 still yields a box up to
                ' column 1.
                DataGridMaxColumn = 1
                DataGridMinRow = GlobalSettings.LastRowIndex
                DataGridMaxRow = 1

                For k = 0 To .SelectionCount - 1
                    RangeObj = .GetSelection(k)
                    ' Each range is normalized before use; the box is built from the range as it
                    ' stands after NormalizeRange. For example, columns 3–5 and 8–9 give a column
                    ' span of 3 to 9.
                    FormatParser.NormalizeRange(CellSheet, RangeObj, False)
                    DataGridMinColumn = Math.Min(RangeObj.Column, DataGridMinColumn)
                    DataGridMaxColumn = Math.Max(RangeObj.Column + RangeObj.ColumnCount - 1, DataGridMaxColumn)
                    DataGridMinRow = Math.Min(RangeObj.Row, DataGridMinRow)
                    DataGridMaxRow = Math.Max(RangeObj.Row + RangeObj.RowCount - 1, DataGridMaxRow)
                Next

                'Display left column and right columns in data region as necessary
                Dim ActiveGridMinColumn As Integer = VarInfoSpreadA.GetViewportLeftColumn(0)
                ' One is taken off the right edge, so a column only partly visible at the edge
                ' counts as off screen. The result is floored at 0.
                Dim ActiveGridMaxColumn As Integer = Math.Max(VarInfoSpreadA.GetViewportRightColumn(0) - 1, 0)
                ScrollFlag = False

                ' A scroll is needed when the box's first column is off screen on either side. It
                ' is also needed when the first column shows but the last runs past the right
                ' edge. When the viewport starts exactly at the first column, no scroll happens
                ' even if the right end is cut off.
                If ActiveGridMinColumn > DataGridMinColumn Or ActiveGridMaxColumn < DataGridMinColumn Then
                    ScrollFlag = True
                ElseIf ActiveGridMinColumn < DataGridMinColumn And ActiveGridMaxColumn < DataGridMaxColumn Then
                    ScrollFlag = True
                End If

                If ScrollFlag Then
                    ' The first column is put at the left edge and the viewport is read again. If
                    ' the last column still is not covered, the first column is shown again with
                    ' Nearest positioning.
                    VarInfoSpreadA.ShowColumn(0, DataGridMinColumn, HorizontalPosition.Left)
                    ActiveGridMinColumn = VarInfoSpreadA.GetViewportLeftColumn(0)
                    ActiveGridMaxColumn = Math.Max(VarInfoSpreadA.GetViewportRightColumn(0) - 1, 0)

                    If ActiveGridMaxColumn < DataGridMaxColumn Then VarInfoSpreadA.ShowColumn(0, DataGridMinColumn,
                                                                                              HorizontalPosition.Nearest)

                    ' Only the horizontal scroll is passed on to DataGridA and DataGridB. The row
                    ' logic below touches VarInfoSpreadA alone.
                    If FarmAndSelectionFlag Then
                        ShowColumnInView(0, VarInfoSpreadA, DataGridA)
                        ShowColumnInView(0, VarInfoSpreadA, DataGridB)
                    End If
                End If

                'Display top row and bottom row of data region as necessary
                Dim ActiveGridMinRow As Integer = VarInfoSpreadA.GetViewportTopRow(0)
                ' The same test as for columns is used, with one taken off the bottom edge so that
                ' a half-visible last row counts as off screen.
                Dim ActiveGridMaxRow As Integer = Math.Max(VarInfoSpreadA.GetViewportBottomRow(0) - 1, 0)
                ScrollFlag = False

                If ActiveGridMinRow > DataGridMinRow Or ActiveGridMaxRow < DataGridMinRow Then
                    ScrollFlag = True
                ElseIf ActiveGridMinRow < DataGridMinRow And ActiveGridMaxRow < DataGridMaxRow Then
                    ScrollFlag = True
                End If

                If ScrollFlag Then
                    VarInfoSpreadA.ShowRow(0, DataGridMinRow, VerticalPosition.Top)
                    ActiveGridMinRow = VarInfoSpreadA.GetViewportTopRow(0)
                    ActiveGridMaxRow = Math.Max(VarInfoSpreadA.GetViewportBottomRow(0) - 1, 0)

                    If ActiveGridMaxRow < DataGridMaxRow Then VarInfoSpreadA.ShowRow(0, DataGridMinRow,
                                                                                     VerticalPosition.Nearest)
                End If
            End With
        Catch ex As Exception
            ' Any failure in the box logic, including inside NormalizeRange, ends up here. The
            ' grid then simply shows the active cell at the top-left, and the other grids are
            ' synced when FarmAndSelectionFlag is set.
            VarInfoSpreadA.ShowColumn(0, CellSheet.ActiveColumnIndex, HorizontalPosition.Left)
            VarInfoSpreadA.ShowRow(0, CellSheet.ActiveRowIndex, VerticalPosition.Top)

            If FarmAndSelectionFlag Then
                ShowColumnInView(0, VarInfoSpreadA, DataGridA)
                ShowColumnInView(0, VarInfoSpreadA, DataGridB)
            End If
        End Try

        VarInfoSpreadA.Focus()
    End Sub

#Region " Variable Explorer Button Procedures"
    Private Sub HandleZoomChanged(sender As Object, e As ZoomEventArgs) Handles PreviewSpread.UserZooming
        ' The user's zoom has a floor of 0.4, which is 40%. If the clamped factor equals the
        ' current ScaleFactor, nothing is applied. Otherwise it is passed on as a percentage, so
        ' 0.75 becomes 75.
        If e.NewZoomFactor < 0.4! Then e.NewZoomFactor = 0.4!
        If e.NewZoomFactor = ScaleFactor Then Exit Sub

        ApplyZoomPercent(e.NewZoomFactor * 100)
        SyncZoomFromView()
    End Sub

    Private Sub HandleZoomPlusEnter(sender As Object, e As EventArgs) Handles ActionButtonPrimary.MouseEnter
        GetActionButtonPrimary.BackgroundImage = ImageFactory.ScaleImage(ImageResources.Zoom_Plus_Gold, 1, True)
    End Sub

    Private Sub HandleZoomPlusLeave(sender As Object, e As EventArgs) Handles ActionButtonPrimary.MouseLeave
        GetActionButtonPrimary.BackgroundImage = ImageFactory.ScaleImage(ImageResources.Zoom_Plus_White, 1, True)
    End Sub

    ''' <summary>
    ''' Releasing the button clears _timingActiveFlag. This is what ends the wait loop in
    ''' HandleZoomPlusDown, whose DoEvents lets this handler run.
    ''' </summary>
    Private Sub HandleZoomPlusUp(sender As Object, e As EventArgs) Handles ActionButtonPrimary.MouseUp
        GetActionButtonPrimary.BackgroundImage = ImageFactory.ScaleImage(ImageResources.Zoom_Plus_Gold, 1, True)
        _loadStopwatch.Stop()
        _timingActiveFlag = False
    End Sub

    Private Sub HandleZoomPlusDown(sender As Object, e As EventArgs) Handles ActionButtonPrimary.MouseDown
        _timingActiveFlag = True
        GetActionButtonPrimary.BackgroundImage = ImageFactory.ScaleImage(ImageResources.Zoom_Plus_Red, 1, True)

        ' The track bar is in two scales. Values up to 1000 are 10 units per percent, so 1000 is
        ' 100%. Above 1000 they are 3 units per percent, so the cap of 1900 is 400%. Below 900 a
        ' click adds 10%; from 1000 to 1870 a click adds 30 units, also 10%.
        If GetZoomTrackBar.Value <= 900 Then
            GetZoomTrackBar.Value = GetZoomTrackBar.Value + 100
        ElseIf GetZoomTrackBar.Value <= 1000 Then
            ' This reduces to 1000 + (10 − (1000 − v)/10) × 3, bridging the two scales. Starting
            ' at 950 it gives 1015. At 1000 it gives 1030, which is 110%.
            GetZoomTrackBar.Value = CInt(GetZoomTrackBar.Value + 1000 - GetZoomTrackBar.Value +
                                         (10 - (1000 - GetZoomTrackBar.Value) / 10) * 3)
        ElseIf GetZoomTrackBar.Value <= 1870 Then
            GetZoomTrackBar.Value = GetZoomTrackBar.Value + 30
        Else
            GetZoomTrackBar.Value = 1900
        End If

        Dim ZoomSetting As Integer

        If GetZoomTrackBar.Value <= 1000 Then
            ZoomSetting = CInt(GetZoomTrackBar.Value / 10)
        Else
            ZoomSetting = CInt(100 + (GetZoomTrackBar.Value - 1000) / 3)
        End If

        ' The percentage is floored to a multiple of ten and written back to the track bar. So 950
        ' → 1015 → 105% → 100% → 1000, and 1030 → 1060 → 120%.
        ZoomSetting = CInt(10 * Int(ZoomSetting / 10))

        If ZoomSetting <= 100 Then
            GetZoomTrackBar.Value = ZoomSetting * 10
        Else
            GetZoomTrackBar.Value = 1000 + ((ZoomSetting - 100) * 3)
        End If

        GetComboBoxMain.Text = CStr(ZoomSetting) & StringTable.ReadString(29421)
        ApplyZoomPercent(ZoomSetting)
        ' DoEvents lets the new zoom paint before the hold timer starts. The timer's counters are
        ' zeroed so that the repeat timing in RunZoomRepeat is measured from this click.
        Application.DoEvents()
        _loadStartTicks = 0
        _loadEndTicks = 0
        _loadStopwatch.Reset()
        _loadStopwatch.Start()

        ' This loop keeps the MouseDown handler running for as long as the button is held.
        ' DoEvents pumps messages, which is how MouseUp can clear the flag and end the loop.
        While _timingActiveFlag
            Application.DoEvents()
            RunZoomRepeat()
        End While
    End Sub

    ''' <summary>
    ''' Auto-repeat while the plus button is held. Nothing happens until the stopwatch reaches 600
    ''' ms. After that the track bar steps by 10 units whenever more than 20 ms have passed since
    ''' the last step, and it stops at 1900.
    ''' </summary>
    Private Sub RunZoomRepeat()
        Dim ZoomSettingChangedFlag As Boolean = False

        If _timingActiveFlag Then
            If GetZoomTrackBar.Value < 1900 Then
                If CType(_loadStopwatch.ElapsedMilliseconds, Long) >= 600 Then
                    ' _loadStartTicks holds the time since the last step. On the first pass
                    ' _loadEndTicks is 0, so at 600 ms the gap is 600 and a step fires at once.
                    _loadStartTicks = _loadStopwatch.ElapsedMilliseconds - _loadEndTicks

                    If _loadStartTicks > 20 Then
                        _loadEndTicks = _loadStopwatch.ElapsedMilliseconds

                        ZoomSettingChangedFlag = True
                    End If
                End If
            End If
        End If

        While ZoomSettingChangedFlag
            If GetZoomTrackBar.Value <= 1890 Then
                ' A 10-unit step is 1% up to 1000 but only a third of that above it. These
                ' percentages are rounded by CInt and are not snapped to tens: 1040 shows as 113.
                GetZoomTrackBar.Value = CInt(GetZoomTrackBar.Value + 10)
            Else
                GetZoomTrackBar.Value = 1900
            End If

            Dim ZoomSetting As Integer

            If GetZoomTrackBar.Value <= 1000 Then
                ZoomSetting = CInt(GetZoomTrackBar.Value / 10)
            Else
                ZoomSetting = CInt(100 + (GetZoomTrackBar.Value - 1000) / 3)
            End If

            GetComboBoxMain.Text = CStr(ZoomSetting) & StringTable.ReadString(29421)
            ApplyZoomPercent(ZoomSetting)
            ' DoEvents between steps repaints the grid and lets a MouseUp stop the loop. The
            ' timing test is then repeated, so steps keep coming in this inner loop without going
            ' back to the caller.
            Application.DoEvents()
            ZoomSettingChangedFlag = False

            If _timingActiveFlag Then
                If GetZoomTrackBar.Value < 1900 Then
                    If CType(_loadStopwatch.ElapsedMilliseconds, Long) >= 600 Then
                        _loadStartTicks = _loadStopwatch.ElapsedMilliseconds - _loadEndTicks

                        If _loadStartTicks > 20 Then
                            _loadEndTicks = _loadStopwatch.ElapsedMilliseconds

                            ZoomSettingChangedFlag = True
                        End If
                    End If
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Hover images only; the minus button's Enter and Leave swap the icon just as the plus
    ''' button's do.
    ''' </summary>
    Private Sub HandleZoomMinusEnter(sender As Object, e As EventArgs) Handles ActionButtonSecondary.MouseEnter
        GetActionButtonSecondary.BackgroundImage = ImageFactory.ScaleImage(ImageResources.Zoom_Minus_Gold, 1, True)
    End Sub

    Private Sub HandleZoomMinusLeave(sender As Object, e As EventArgs) Handles ActionButtonSecondary.MouseLeave
        GetActionButtonSecondary.BackgroundImage = ImageFactory.ScaleImage(ImageResources.Zoom_Minus_White, 1, True)
    End Sub
#End Region
End Class
End Namespace
