' Sets up FarPoint Spread controls and sheet views for the grid form, and writes or reads the
' grid's contents to and from a DataSession file. ConfigureSpread applies control-level options
' and then calls BindSpreadKeyMappings, which layers its own keystroke bindings over those set by
' FormatParser. The first LoadWorkbook overload streams sections into a file between repeated
' marker values, writing to a temporary path that is copied over the target at the end. The second
' overload first stops the grid's background worker. RestoreAutoRecoverWorkbook reads such a file
' back into My.Forms.GrdFrm and checks the closing marker, with GlobalSettings holding the mode
' flags that both paths consult.
Imports System
Imports System.IO
Imports System.Resources
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports ZENDEZO

Namespace Reporting
	Partial Module ProcDataHelpers

        ''' <summary>
        ''' SS is ByRef but is only configured in place. The skin is copied from the grid form's
        ''' PreviewSpread so every configured control looks the same. Key bindings are applied last,
        ''' after all control options are set.
        ''' </summary>
        Friend Sub ConfigureSpread(ByRef SS As FpSpread, ByVal SuppressCaptures As Boolean, Optional ByVal EnableBasicCopyPaste As Boolean = True, Optional ByVal EnableDeleteCapture As Boolean = True)
            With SS
                .AllowCellOverflow = False
                .HorizontalScrollBarPolicy = Spread.ScrollBarPolicy.AsNeeded
                .VerticalScrollBarPolicy = Spread.ScrollBarPolicy.AsNeeded
                .AllowDragDrop = True
                .AllowDragFill = True
                .AllowEditOverflow = True
                .AllowUserFormulas = False
                .AllowUserZoom = False
                .ClipboardPasteToFill = True
                .ClipboardOptions = ClipboardOptions.NoHeaders
                .EditModeReplace = True
                .ScrollBarShowMax = False
                .ScrollBarMaxAlign = True
                .ScrollTipPolicy = Spread.ScrollTipPolicy.Off
                .ScrollBarTrackPolicy = Spread.ScrollBarTrackPolicy.Both

                .BorderStyle = BorderStyle.None
                .ColumnSplitBoxPolicy = SplitBoxPolicy.Never
                .RowSplitBoxPolicy = SplitBoxPolicy.Never

                ' Drag-fill is limited to data and its menu is turned off, so a drag copies values
                ' without offering the fill choices.
                .SuspendAnimations = True
                .Skin = My.Forms.GrdFrm.PreviewSpread.Skin
                .DragFillDataOnly = True
                .RangeDragFillMode = CType(3, DragFillMode)
                .EnableDragFillMenu = False
            End With
            BindSpreadKeyMappings(SS, SuppressCaptures, EnableBasicCopyPaste, EnableDeleteCapture)
        End Sub

        ''' <summary>
        ''' Default row height is 22 pixels passed through ImageFactory.ScalePixels, so rows follow
        ''' the display scaling. Automatic calculation and note updates are off, and the corner
        ''' cells cannot be resized.
        ''' </summary>
        Friend Sub ConfigureSheetView(ByRef SV As SheetView)
            With SV
                .Rows.Default.Height = ImageFactory.ScalePixels(22)
                .DefaultStyle.VerticalAlignment = CellVerticalAlignment.Center
                .SelectionPolicy = SelectionPolicy.MultiRange
                .DefaultStyle.ForeColor = Color.Black
                .AutoCalculation = False
                .AutoUpdateNotes = False
                .DefaultStyle.CellType = New Values.FormattedCellType(StringTable.ReadString(24607), 0)
                .DefaultStyle.Editor = New Values.PrintSettings
                .SheetCorner.Columns(0).Resizable = False
                .SheetCorner.Rows(0).Resizable = False
            End With
        End Sub

        ''' <summary>
        ''' FormatParser.ConfigureKeyMappings runs first. The Put calls below then replace whatever
        ''' it bound for the same keystrokes. Each binding uses one action name from StringTable as
        ''' the key in both the ActionMap and the InputMap, so the two Put calls in a pair must use
        ''' the same string id.
        ''' </summary>
        Friend Sub BindSpreadKeyMappings(ByVal SS As FpSpread, ByVal SuppressCaptures As Boolean, Optional ByVal EnableBasicCopyPaste As Boolean = True, Optional ByVal EnableDeleteCapture As Boolean = True)
            Dim Map As New InputMap
            Dim ActionMap As ActionMap = SS.GetActionMap
            FormatParser.ConfigureKeyMappings(SS, Map, ActionMap, EnableBasicCopyPaste)
            ' When SuppressCaptures is set, Delete and Ctrl+X, C, V, Z and Y are sent to the
            ' custom capture actions. EnableDeleteCapture is ignored on this path.
            If SuppressCaptures Then
                ActionMap = SS.GetActionMap
                ActionMap.Put(StringTable.ReadString(493240), New SelectAllUndoAction)
                ' Delete is bound only in WhenFocused mode, while the Ctrl shortcuts below are
                ' bound in both WhenFocused and WhenAncestorOfFocused. This lets those shortcuts
                ' reach the actions even when focus sits in a child such as a cell editor.
                Map = SS.GetInputMap(InputMapMode.WhenFocused)
                Map.Put(New Spread.Keystroke(Keys.Delete, Keys.None), StringTable.ReadString(493240))

                ActionMap = SS.GetActionMap
                ActionMap.Put(StringTable.ReadString(1437017), New MyCutCaptureAction)
                Map = SS.GetInputMap(InputMapMode.WhenFocused)
                Map.Put(New Spread.Keystroke(Keys.X, Keys.Control), StringTable.ReadString(1437017))
                Map = SS.GetInputMap(InputMapMode.WhenAncestorOfFocused)
                Map.Put(New Spread.Keystroke(Keys.X, Keys.Control), StringTable.ReadString(1437017))
                ActionMap = SS.GetActionMap
                ActionMap.Put(StringTable.ReadString(1437042), New MyCopyCaptureAction)
                Map = SS.GetInputMap(InputMapMode.WhenFocused)
                Map.Put(New Spread.Keystroke(Keys.C, Keys.Control), StringTable.ReadString(1437042))
                Map = SS.GetInputMap(InputMapMode.WhenAncestorOfFocused)
                Map.Put(New Spread.Keystroke(Keys.C, Keys.Control), StringTable.ReadString(1437042))
                ActionMap = SS.GetActionMap
                ActionMap.Put(StringTable.ReadString(1437069), New MyPasteCaptureAction)
                Map = SS.GetInputMap(InputMapMode.WhenFocused)
                Map.Put(New Spread.Keystroke(Keys.V, Keys.Control), StringTable.ReadString(1437069))
                Map = SS.GetInputMap(InputMapMode.WhenAncestorOfFocused)
                Map.Put(New Spread.Keystroke(Keys.V, Keys.Control), StringTable.ReadString(1437069))

                ActionMap = SS.GetActionMap
                ActionMap.Put(StringTable.ReadString(1437098), New MyUndoCaptureAction)
                Map = SS.GetInputMap(InputMapMode.WhenFocused)
                Map.Put(New Spread.Keystroke(Keys.Z, Keys.Control), StringTable.ReadString(1437098))
                Map = SS.GetInputMap(InputMapMode.WhenAncestorOfFocused)
                Map.Put(New Spread.Keystroke(Keys.Z, Keys.Control), StringTable.ReadString(1437098))
                ActionMap = SS.GetActionMap
                ActionMap.Put(StringTable.ReadString(1437125), New MyRedoCaptureAction)
                Map = SS.GetInputMap(InputMapMode.WhenFocused)
                Map.Put(New Spread.Keystroke(Keys.Y, Keys.Control), StringTable.ReadString(1437125))
                Map = SS.GetInputMap(InputMapMode.WhenAncestorOfFocused)
                Map.Put(New Spread.Keystroke(Keys.Y, Keys.Control), StringTable.ReadString(1437125))
            Else
                ' Without SuppressCaptures, only Delete may be rebound here, and to a different
                ' action than above, under the same action name 493240. Copy, cut and paste keep
                ' whatever FormatParser set.
                If EnableDeleteCapture Then
                    ActionMap = SS.GetActionMap
                    ActionMap.Put(StringTable.ReadString(493240), New PasteRangeUndoAction)
                    Map = SS.GetInputMap(InputMapMode.WhenFocused)
                    Map.Put(New Spread.Keystroke(Keys.Delete, Keys.None), StringTable.ReadString(493240))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Despite the name, this writes the grid to FileName. Cancelled is set when sheet
        ''' selection is cancelled, the file cannot be opened, or any exception occurs. When
        ''' GlobalSettings.ShowHeaders is true, the status messages and the final refresh are
        ''' skipped, and the worker's cancellation flag is checked.
        ''' </summary>
        Public Sub LoadWorkbook(ByVal FileName As String, ByRef Grid As GrdFrm, ByVal SkipRefresh As Boolean, ByRef Cancelled As Boolean)
            Dim Session As New DataSession
            Dim Marker As Long
            Dim TempFile As String, Prefix As String
            Dim Info As FileInfo
            Dim SortInfo As AppEnums.SortSettings
            Dim Parts() As String
            Dim Index As Integer
            Try
                GlobalSettings.ShowGridLines = False
                ' Prefix starts every status message and shows the file name shortened to at most
                ' 60 characters.
                Prefix = StringTable.ReadString(1437152) & ListSamples.Quote(CStr(PathHelper.ShortenPath(FileName, 60)), False) & StringTable.ReadString(1753)
                Info = New FileInfo(FileName)
                ' If the target exists, or in ShowHeaders mode, output goes to a temporary name.
                ' That name is GlobalSettings.YAxisLabel, a mode-specific piece, and the part of
                ' FileName at the index returned by SplitByAnyChar. The existing file is replaced
                ' only after a complete write.
                If Info.Exists Or GlobalSettings.ShowHeaders Then
                    Index = SeriesModule.SplitByAnyChar(FileName, StringTable.ReadString(163827), Parts)
                    TempFile = GlobalSettings.YAxisLabel & If(GlobalSettings.ShowHeaders, StringTable.ReadString(1437176), StringTable.ReadString(1437167)) & Parts(Index)
                Else
                    TempFile = FileName
                End If
                ' The normal path uses the current data-set sort settings. ShowHeaders mode uses
                ' descending with both sorts Off. ComputeSheetSelection can set Cancelled, which
                ' stops the method before any file is opened.
                If Not GlobalSettings.ShowHeaders Then
                    ComputeSheetSelection(GlobalSettings.CurrentDataSetInfo, Grid.Sheet, Cancelled)
                    SortInfo = GlobalSettings.CurrentDataSetInfo
                Else
                    SortInfo.IsAscending = False
                    SortInfo.PrimarySort = AppEnums.DefaultChoice.Off
                    SortInfo.SecondarySort = AppEnums.DefaultChoice.Off
                    ComputeSheetSelection(SortInfo, Grid.Sheet, Cancelled)
                End If
                If Cancelled Then
                    Exit Sub
                End If
                If Session.OpenFile(PathHelper.OpenMode.Write2, TempFile, False) Then
                    ' The same marker is written at the start, between sections and at the end. A
                    ' reader must consume the sections in exactly this order, and
                    ' RestoreAutoRecoverWorkbook compares the closing value against the opening
                    ' one.
                    Marker = 12321
                    Session.Write(Marker)
                    WriteFileHeader(Session)
                    WriteSheetOptions(Grid._groupByDefinition, Session)
                    Session.Write(Marker)
                    WriteValueLabels(Grid._exportOptions, Session)
                    Session.Write(Marker)
                    WriteSheetSize(Session)
                    If Not GlobalSettings.ShowHeaders Then
                        SetStatusMessage(Prefix & StringTable.ReadString(1437203), True, True)
                    End If
                    WriteVariableInfo(Grid.PreviewSheet, SortInfo, Session)
                    WriteSelectionIndexes(Grid._columnSelection, SortInfo, Session)
                    If Not GlobalSettings.ShowHeaders Then
                        SetStatusMessage(Prefix & StringTable.ReadString(1437242), True, True)
                        WriteActiveSheetCells(Session)
                    Else
                        ' In ShowHeaders mode, cells are written from the grid with the chosen
                        ' sort. If the worker was asked to cancel, the session is closed before
                        ' the copy step, so FileName is left untouched and the temporary file
                        ' stays behind.
                        WriteSheetCells(Grid, SortInfo, Session)
                        If Grid.GetWorker().CancellationPending Then
                            Session.Close()
                            Exit Sub
                        End If
                    End If
                    If Not GlobalSettings.ShowHeaders Then
                        SetStatusMessage(Prefix & StringTable.ReadString(1437267), True, True)
                    End If
                    WriteColumnFormats(Grid.Sheet, Grid.SheetView2, Grid.PreviewSpread.Font, SortInfo, Session)
                    WriteRowHeights(Grid.Sheet, SortInfo, Session)
                    Session.Write(Marker)
                    Session.Close()
                    ' The copy overwrites the target and DoEvents runs before the temporary file
                    ' is deleted. When no temporary name was used, the file was written in place.
                    If TempFile <> FileName Then
                        My.Computer.FileSystem.CopyFile(TempFile, FileName, True)
                        Application.DoEvents()
                        My.Computer.FileSystem.DeleteFile(TempFile)
                    End If
                    If Not GlobalSettings.ShowHeaders Then
                        SetStatusMessage(Prefix & StringTable.ReadString(1437306), True, True)
                    End If
                    If Not SkipRefresh And Not GlobalSettings.ShowHeaders Then
                        Grid.ExecuteEditCommand(12)
                    End If
                Else
                    Cancelled = True
                End If
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                Cancelled = True
                Session.Close()
            End Try
        End Sub

        ''' <summary>
        ''' If a background save is in ShowHeaders mode, the worker is asked to cancel. Messages are
        ''' then pumped until it stops being busy, so its write cannot overlap this one. ShowHeaders
        ''' is cleared so the write below takes the foreground path with status messages and
        ''' refresh.
        ''' </summary>
        Public Sub LoadWorkbook(ByVal FileName As String, ByRef Cancelled As Boolean, Optional ByVal SkipRefresh As Boolean = False)
            If GlobalSettings.ShowHeaders Then
                My.Forms.GrdFrm.GetWorker().CancelAsync()
                Application.DoEvents()
                Do While My.Forms.GrdFrm.GetWorker().IsBusy
                    Application.DoEvents()
                Loop
                GlobalSettings.ShowHeaders = False
            End If
            LoadWorkbook(FileName, My.Forms.GrdFrm, SkipRefresh, Cancelled)
        End Sub

        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)>
        Public Sub RestoreAutoRecoverWorkbook(ByVal FileName As String, ByRef Failed As Boolean)
            Dim Message As String
            Dim Session As DataSession
            Dim WasLoaded As Boolean = My.Forms.GrdFrm.GrdFrmLoadedFlag
            Session = New DataSession
            Dim StartMarker, EndMarker As Long
            Dim VarInfo() As AppEnums.VarInfoType
            Try
                Cursor.Current = Cursors.WaitCursor
                Session.OpenFile(PathHelper.OpenMode.Read2, FileName, False)
                Dim Grid As GrdFrm = My.Forms.GrdFrm
                Grid.ResetWorkbook()
                Grid.GrdFrmLoadedFlag = False
                Grid.PreviewSpread.SuspendLayout()
                ' The status text names the autorecover file, shortened to 60 characters, when
                ' autorecover is active, and otherwise the current file name.
                If Not Grid._currentFile.AutoRecoverActive Then
                    Message = StringTable.ReadString(1437323) & ListSamples.Quote(Grid._currentFile.Name(3), False)
                Else
                    Message = StringTable.ReadString(1437323) & ListSamples.Quote(CStr(PathHelper.ShortenPath(Grid._currentFile.AutoRecoverFileName, 60)), False)
                End If
                SetStatusMessage(Message, False, True)
                ' VarInfo starts as a single-element array. RunImportStage receives it together
                ' with the header, grouping and export targets and returns the opening marker.
                ReDim VarInfo(0)
                StartMarker = RunImportStage(Session, Grid._currentFile.Header, Grid._groupByDefinition, Grid._exportOptions, VarInfo, Failed, 0)
                Grid.PreviewSpread.SuspendLayout()
                If Failed Then
                    Exit Try
                End If
                WriteCellGrid(Session, Message)
                Grid.PreviewSpread.SuspendLayout()
                Cursor.Current = Cursors.WaitCursor
                ApplyColumnFormats(Session)
                Grid.PreviewSpread.SuspendLayout()
                ApplyRowHeights(Session)
                Cursor.Current = Cursors.WaitCursor
                EndMarker = Session.ReadInt64()
                ' A closing marker that differs from the opening one means the sections were not
                ' read back in step. Err.Raise sends this to the Catch block, which reports it as
                ' a failure.
                If StartMarker <> EndMarker Then
                    Err.Raise(0)
                End If
                Cursor.Current = Cursors.WaitCursor
                SetStatusMessage("", False, True)
                Cursor.Current = Cursors.Default
                Grid = Nothing
            Catch ex As Exception
                MsgBox(StringTable.ReadString(1437340), MsgBoxStyle.OkOnly)
                Cursor.Current = Cursors.Default
                Failed = True
            End Try
            ' Cleanup runs after both success and failure. On the full path there are four
            ' SuspendLayout calls, and they are matched by the four ResumeLayout calls below, of
            ' which only the last lets layout run.
            If Session.IsOpen Then
                Session.Close()
            End If
            My.Forms.GrdFrm.PreviewSpread.ResumeLayout(False)
            My.Forms.GrdFrm.PreviewSpread.ResumeLayout(False)
            My.Forms.GrdFrm.PreviewSpread.ResumeLayout(False)
            My.Forms.GrdFrm.PreviewSpread.ResumeLayout()
            My.Forms.GrdFrm.GrdFrmLoadedFlag = WasLoaded
        End Sub

	End Module
End Namespace
