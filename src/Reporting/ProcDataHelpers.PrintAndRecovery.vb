' Copies a range of a sheet to the clipboard as tab-separated text, prepares FarPoint PrintInfo
' objects for printing and page setup, and keeps a list of session entries (Index, Name,
' Description) in a text file. The print routines work on copies made with
' ChartHelpers.DeepCloneObject, so GrdFrm's stored settings are replaced only when the page setup
' dialog returns OK. The list routines read, edit and rewrite the whole file: LoadRecoveryList
' parses it into an array filled from index 1, callers change entries, and WriteRecoveryList
' writes every accepted entry back. HandleRecoveryCommand is the single entry point that chooses
' among these list operations by code.
Namespace Reporting
Partial Module ProcDataHelpers

    ''' <summary>
    ''' Builds one text line per shown row, with cells separated by tabs, and puts the text on the
    ''' clipboard. With the default DoNotUseSelection=True the range starts at (-1,-1), so both
    ''' header flags are set. Otherwise the current selection or active cell is used.
    ''' </summary>
    Public Sub CopySelectionToClipboard(ByRef VSpread As FarPoint.Win.Spread.SheetView, Optional ByVal DoNotUseSelection As Boolean = True)

        'This is when the user presses the copy button
        'Comments go into the clipboard but column headings - row headings go in for some reason

        '11Sep2014 only allowing copy of visible rows/cols.
        'hide and unhide columns to do something different if all rows/cols are needed

        Dim Cell As FarPoint.Win.Spread.Model.CellRange
        Dim R As Integer
        Dim RowL As Integer
        Dim RowU As Integer
        Dim C As Integer
        Dim ColU As Integer
        Dim ColL As Integer
        Dim TempS As String
        Dim ContainsRowHeader As Boolean
        Dim ContainsColHeader As Boolean

        If DoNotUseSelection Then
            Cell = New FarPoint.Win.Spread.Model.CellRange(-1, -1, 1, 1)
        Else
            Cell = FormatParser.GetSelectionOrActiveCell(VSpread, 0)
        End If
        ' The -1 markers are read before NormalizeRange runs, so the flags follow the range as
        ' requested, not as adjusted.
        ContainsRowHeader = (Cell.Row = -1)
        ContainsColHeader = (Cell.Column = -1)

        NormalizeRange(VSpread, Cell)
        ' The loop bounds are 1-based, running from Row+1 to Row+RowCount. Example: Row=0 and
        ' RowCount=5 give rows 1 to 5, and labels are fetched with R-1 and C-1.
        RowL = Cell.Row + 1
        RowU = Cell.Row + Cell.RowCount
        ColL = Cell.Column + 1
        ColU = Cell.Column + Cell.ColumnCount

        Dim SB As System.Text.StringBuilder
        Dim Sep As String
        Sep = vbTab

        ' The clipboard is cleared before anything is built, so a range that yields no text leaves
        ' it empty.
        My.Computer.Clipboard.Clear()

        SB = New System.Text.StringBuilder

        ' When the range began at row -1, a first line of column labels is written. It starts with
        ' a tab when a row-label column will also appear, so that the labels sit above the data
        ' columns.
        If ContainsRowHeader = True Then

            If ContainsColHeader = True Then
                SB.Append(Sep)
            End If

            For C = ColL To ColU

                SB.Append(VSpread.GetColumnLabel(0, C - 1))

                If C <> ColU Then
                    SB.Append(Sep)
                End If
            Next
            SB.Append(vbCrLf)
        End If

        For R = RowL To RowU

            ' Every 10000th row index updates the status label with Refresh=False, which repaints
            ' the label instead of calling PollForCancel.
            If R Mod 10000 = 0 Then
                SetStatusMessage("Rows Copied " & CStr(R), False)
            End If

            ' Rows that FilterEvaluator.CanShowRow rejects produce no text at all, not even an
            ' empty line.
            If FilterEvaluator.CanShowRow(R, True) Then

                If ContainsColHeader = True Then
                    SB.Append(VSpread.GetRowLabel(R - 1, 0) & Sep)
                End If

                For C = ColL To ColU

                    SB.Append(CStr(GetCellValue(VSpread, R, C)))

                    If C <> ColU Then
                        SB.Append(Sep)
                    End If

                Next

                ' No line break follows row RowU. If RowU is itself filtered out, the text ends
                ' with the break written after the last shown row.
                If R < RowU Then
                    SB.Append(vbCrLf)
                End If
            End If
        Next

        If SB.Length > 0 Then
            My.Computer.Clipboard.SetText(SB.ToString)
        End If
        SetStatusMessage("", False)
    End Sub

    ''' <summary>
    ''' Set the print info
    ''' </summary>
    ''' <param name="StartRow">First row index for smart paging</param>
    ''' <param name="EndRow">Last row index for smart paging</param>
    ''' <param name="StartColumn">First column index for smart paging</param>
    ''' <param name="EndColumn">Last column index for smart paging</param>
    ''' <param name="PS">Shets printinfo</param>
    Public Sub SetPrintRange(ByVal StartRow As Integer, ByVal EndRow As Integer, ByVal StartColumn As Integer, ByVal EndColumn As Integer, ByRef PS As FarPoint.Win.Spread.PrintInfo)
        ' vSpreadPrintinfo is assigned from PS, and the range is written through it after
        ' ResetPrintInfo has set PS to print everything. Inputs are 1-based and are stored
        ' 0-based. Example: StartRow=3 and EndRow=10 with both column arguments 0 give CellRange,
        ' RowStart 2 and RowEnd 9, while ColStart and ColEnd stay -1.
        Dim vSpreadPrintinfo As FarPoint.Win.Spread.PrintInfo
        vSpreadPrintinfo = PS

        ResetPrintInfo(PS)

        ' Each axis becomes a range only when both of its bounds are above zero. Otherwise its
        ' bounds stay at -1.
        If StartColumn > 0 And EndColumn > 0 Then
            vSpreadPrintinfo.PrintType = FarPoint.Win.Spread.PrintType.CellRange
            vSpreadPrintinfo.ColStart = StartColumn - 1
            vSpreadPrintinfo.ColEnd = EndColumn - 1
        End If

        If StartRow > 0 And EndRow > 0 Then
            vSpreadPrintinfo.PrintType = FarPoint.Win.Spread.PrintType.CellRange
            vSpreadPrintinfo.RowStart = StartRow - 1
            vSpreadPrintinfo.RowEnd = EndRow - 1
        End If

        vSpreadPrintinfo = Nothing
    End Sub

    ''' <summary>
    ''' Sets the Printing Range to "all"
    ''' </summary>
    ''' <param name="VsPrintInfo"></param>
    Public Sub ResetPrintInfo(ByRef VsPrintInfo As FarPoint.Win.Spread.PrintInfo)

        ' A bound of -1 is the value PrintActiveSheet checks for when it fills an axis of a
        ' CellRange with the sheet's used extent.
        With VsPrintInfo
            .PrintType = FarPoint.Win.Spread.PrintType.All
            .ColStart = -1
            .RowStart = -1
            .ColEnd = -1
            .RowEnd = -1
        End With

    End Sub

    ''' <summary>
    ''' Print the spread 
    ''' </summary>
    ''' <param name="PS"></param>
    ''' <param name="Preview"></param>
    Public Sub PrintActiveSheet(ByVal PS As FarPoint.Win.Spread.PrintInfo, ByVal Preview As Boolean)

        Dim PS1 As FarPoint.Win.Spread.PrintInfo
        Dim TempFooter As String

        ' All the edits below go to a deep clone, so the caller's PS keeps its original Header,
        ' Footer and bounds.
        PS1 = ChartHelpers.DeepCloneObject(PS)

        If Preview Then
            PS1.Preview = True
        Else
            PS1.Preview = False
        End If

        ' When TranslateHeaderFootertoCB returns an empty string, a leading space is added to the
        ' header. The footer gets the same treatment below, and the translated text is otherwise
        ' not used.
        TempFooter = My.Forms.SpreadPageSetupFrm.TranslateHeaderFootertoCB(PS1.Header)
        If TempFooter = "" Then
            PS1.Header = " " & PS1.Header
        End If
        TempFooter = My.Forms.SpreadPageSetupFrm.TranslateHeaderFootertoCB(PS1.Footer)
        If TempFooter = "" Then
            PS1.Footer = " " & PS1.Footer
        End If

        ' Chr(38) is the ampersand, so the codes &U and &T in the header and footer are replaced
        ' with entries 6 and 0 of the current file's Name.
        PS1.Header = Replace(PS1.Header, Chr(38) & "U", My.Forms.GrdFrm._currentFile.Name(6))
        PS1.Header = Replace(PS1.Header, Chr(38) & "T", My.Forms.GrdFrm._currentFile.Name(0))

        PS1.Footer = Replace(PS1.Footer, Chr(38) & "U", My.Forms.GrdFrm._currentFile.Name(6))
        PS1.Footer = Replace(PS1.Footer, Chr(38) & "T", My.Forms.GrdFrm._currentFile.Name(0))

        ' For a CellRange, an axis still at -1 is filled from 0 to the non-empty count minus one.
        ' Example: NonEmptyRowCount=120 with RowStart=-1 gives rows 0 to 119.
        If PS1.PrintType = FarPoint.Win.Spread.PrintType.CellRange Then
            If PS1.RowStart = -1 Or PS1.RowEnd = -1 Then
                PS1.RowStart = 0
                PS1.RowEnd = My.Forms.GrdFrm.Sheet.NonEmptyRowCount - 1

            End If

            If PS1.ColStart = -1 Or PS1.ColEnd = -1 Then
                PS1.ColStart = 0
                PS1.ColEnd = My.Forms.GrdFrm.Sheet.NonEmptyColumnCount - 1
            End If
        End If

        PS1.ShowPrintDialog = True

        ' The sheet receives a further clone of PS1, with ShowPrintDialog set, and PreviewSpread
        ' then prints that sheet.
        My.Forms.GrdFrm.Sheet.PrintInfo = ChartHelpers.DeepCloneObject(PS1)
        My.Forms.GrdFrm.PreviewSpread.PrintSheet(My.Forms.GrdFrm.Sheet)

        PS1 = Nothing

    End Sub

    Public Sub ShowPageSetupDialog()

        ' The dialog edits a clone. PrintSettings is replaced by a clone of the edited copy only
        ' on OK, so Cancel leaves the stored settings as they were.
        Dim L_Dialog As New ZENDEZO.SpreadPageSetupFrm

        L_Dialog._printInfo = ChartHelpers.DeepCloneObject(My.Forms.GrdFrm.PrintSettings)

        If L_Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Forms.GrdFrm.PrintSettings = ChartHelpers.DeepCloneObject(L_Dialog._printInfo)
        End If

        L_Dialog.Dispose()

    End Sub

    ''' <summary>
    ''' Writes the default layout into the caller's PrintInfo through PS: portrait, zoom 1, smart
    ''' print off, grid, headers, color and shadows shown, and pages ordered down then over.
    ''' </summary>
    Public Sub ApplyDefaultPrintSettings(ByRef PI As FarPoint.Win.Spread.PrintInfo)
        Dim PS As FarPoint.Win.Spread.PrintInfo

        PS = PI

        PS.UseMax = True
        PS.ShowPrintDialog = True
        PS.Orientation = FarPoint.Win.Spread.PrintOrientation.Portrait
        PS.UseSmartPrint = False
        PS.ZoomFactor = 1.0
        PS.SmartPrintPagesWide = 1
        PS.SmartPrintPagesTall = 1

        With PS.Margin
            .Left = ChartHelpers.ToPrintUnitsRounded(0.25)
            .Right = ChartHelpers.ToPrintUnitsRounded(0.25)
            .Top = ChartHelpers.ToScreenUnitsRounded(0.1)
            .Bottom = ChartHelpers.ToScreenUnitsRounded(0)
        End With

        PS.HeaderHeight = ChartHelpers.ToScreenUnitsRounded(0.25)
        PS.FooterHeight = ChartHelpers.ToScreenUnitsRounded(0.15)

        PS.Centering = FarPoint.Win.Spread.Centering.None

        'print spread values

        PS.Header = "&T"
        ' The &T header and the &U at the head of the footer are the codes that PrintActiveSheet
        ' replaces with Name(0) and Name(6). The other ampersand codes are left in the text.
        PS.Footer = "&U" & vbCrLf & vbCrLf & "&D" & vbCrLf & "&P of &N"

        PS.ShowGrid = True

        PS.ShowRowHeader = FarPoint.Win.Spread.PrintHeader.Show
        PS.ShowColumnHeader = FarPoint.Win.Spread.PrintHeader.Show

        PS.ShowColor = True
        PS.ShowShadows = True

        PS.PageOrder = FarPoint.Win.Spread.PrintPageOrder.DownThenOver

        PS.BestFitCols = False
        PS.BestFitRows = False

        PS.PageEnd = 2

        PS = Nothing
    End Sub

    Public Sub SetStatusMessage(ByVal NewText As String, Optional ByVal Refresh As Boolean = True, Optional ByVal UseWaitCursor As Boolean = True)
        'Put passed text into Status area
        'if Refresh=False then invalidate label.
        'makes window paint message queued which is faster

        'Assume passed string contains what ever text is add vbNullString if you want to clear status.
        'This avoids problem of this routine and the calling routine wanting different functionality

        Dim L_FRM As ZENDEZO.GrdFrm = My.Forms.GrdFrm

        L_FRM.StatusLabel_Comments.Text = NewText

        If UseWaitCursor Then Cursor.Current = Cursors.WaitCursor

        ' With Refresh True the label is not repainted here and ChartHelpers.PollForCancel runs
        ' instead. With False the label is repainted at once.
        If Refresh Then
            ChartHelpers.PollForCancel()
        Else
            L_FRM.StatusLabel_Comments.Refresh()
        End If

        L_FRM = Nothing
    End Sub

    ''' <summary>
    ''' Fills Records from index 1 upward and leaves slot 0 unused. OpenSessionCount ends as the
    ''' number of entries filled. Any exception is swallowed, which keeps whatever entries were read
    ''' up to that point.
    ''' </summary>
    Public Sub LoadRecoveryList(ByRef OpenSessionCount As Integer, ByRef Records() As RecoverEntry)
        Dim DF As New DataSession
        Dim NewLine As String
        Dim SearchStr As String
        Dim T As Integer
        Dim Foo As Integer
        Dim TempStr As String
        Dim Temp(0) As String

        NewLine = ""
        SearchStr = ""
        Try
            OpenSessionCount = 0

            NewLine = GlobalSettings.SeriesNameFormat & StringTable.ReadString(1441772)
            ' The file is opened only when PathHelper.IsEmptyName returns True for the built path.
            ' Otherwise the count stays 0.
            If PathHelper.IsEmptyName(NewLine) Then
                DF.OpenFile(PathHelper.OpenMode.Input, NewLine, False)
                Try
                Do Until DF.AtEndOfText()
                    DF.ReadLineInto(NewLine)
                    NewLine = Trim(NewLine)
                    ' Each trimmed line is split into Temp on the characters from StringTable
                    ' entry 78222. Fields 1, 2 and 3 become Index, Name and Description, and a
                    ' line is kept only when IsEmptyName returns True for field 3.
                    Foo = SeriesModule.SplitByAnyChar(NewLine, (StringTable.ReadString(78222)), Temp)
                    If PathHelper.IsEmptyName(Temp(3)) Then
                        'this is one of my processes
                        'Create new record
                        OpenSessionCount = OpenSessionCount + 1
                        ReDim Preserve Records(OpenSessionCount)
                        Records(OpenSessionCount).Index = CInt(Temp(1))
                        Records(OpenSessionCount).Name = Temp(2)
                        Records(OpenSessionCount).Description = Temp(3)
                    End If
                Loop
                Finally
                    ' The file is closed even when CInt or the split throws. The exception then
                    ' reaches the empty outer Catch.
                    DF.Close()
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the list into APs and counts the running processes whose name is
    ''' GlobalSettings.SourceFilePath.
    ''' </summary>
    Public Sub PruneStaleRecords(ByRef OpenSessionCount As Integer, ByRef Recs() As RecoverEntry)
        '1Nov2013. this should always return at least one session
        Dim APs() As RecoverEntry
        Dim APsCnt As Integer
        Dim i As New Integer
        Dim k As Integer

        ReDim APs(0)

        LoadRecoveryList(i, APs)

        ' With one or no such process, the count and the array are replaced by the loaded list.
        ' With more than one, entries are appended after the caller's existing count instead.
        APsCnt = Process.GetProcessesByName(GlobalSettings.SourceFilePath).Length
        If APsCnt > 1 Then
            Dim Processes() As Process
            Processes = Process.GetProcessesByName(GlobalSettings.SourceFilePath)
            ' ProcIDs has APsCnt+1 slots and is filled from index 1, so slot 0 stays 0. Example:
            ' with processes 40 and 52 running, list entries with Index 40 and 77 cause only 77 to
            ' be appended.
            Dim ProcIDs(APsCnt) As Integer
            Dim Proc As Process
            Dim Foo As Integer
            Foo = 0
            For Each Proc In Processes
                Foo = Foo + 1
                ProcIDs(Foo) = Proc.Id
            Next Proc
            For k = 1 To i
                If ProcIDs.Contains(APs(k).Index) = False Then
                    OpenSessionCount = OpenSessionCount + 1
                    ReDim Preserve Recs(OpenSessionCount)
                    Recs(OpenSessionCount).Index = APs(k).Index
                    Recs(OpenSessionCount).Name = APs(k).Name
                    Recs(OpenSessionCount).Description = APs(k).Description
                End If
            Next
        Else
            OpenSessionCount = i
            Recs = APs
        End If
    End Sub

    ''' <summary>
    ''' Updates or adds the entry whose Index equals CurrentPageIndex, then writes the whole list
    ''' back. Each entry with that Index gets the current Name(0) and AutoRecoverFileName, so
    ''' duplicate entries stay duplicated.
    ''' </summary>
    Public Sub RegisterCurrentFile()
        Dim Foo As Integer
        Dim OK As Boolean
        '1Nov2013
        Try
            Dim Recs() As RecoverEntry
            Dim OpenSessionCount As New Integer
            ReDim Recs(0)
            LoadRecoveryList(OpenSessionCount, Recs)
            OK = False

            For Foo = 1 To OpenSessionCount
                With Recs(Foo)
                    If .Index = GlobalSettings.CurrentPageIndex Then
                        'Update process name in case it changed.
                        OK = True
                        .Name = GlobalSettings.CurrentFileInfoType.Name(0)
                        .Description = GlobalSettings.CurrentFileInfoType.AutoRecoverFileName
                    End If
                End With
            Next Foo
            ' A new entry is appended only when no existing entry matched.
            If OK = False Then
                OpenSessionCount = OpenSessionCount + 1
                ReDim Preserve Recs(OpenSessionCount)
                With Recs(OpenSessionCount)
                    .Index = GlobalSettings.CurrentPageIndex
                    .Name = GlobalSettings.CurrentFileInfoType.Name(0)
                    .Description = GlobalSettings.CurrentFileInfoType.AutoRecoverFileName
                End With
            End If
            WriteRecoveryList(OpenSessionCount, Recs)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' State True deletes the file named by each entry that PruneStaleRecords returns. State False
    ''' deletes only the file of the current page's entry.
    ''' </summary>
    Public Sub UpdateRecoveryFile(ByVal State As Boolean)
        Dim Recs() As RecoverEntry
        Dim OpenSessionCount As New Integer
        Dim Foo As Integer
        Try
            OpenSessionCount = 0
            ReDim Recs(0)
            If State = True Then
                'turning on. 1st time in file for autorecoverfilename will be current session. blank filename out.
                '1Nov2013
                PruneStaleRecords(OpenSessionCount, Recs)
                For Foo = 1 To OpenSessionCount
                    PathHelper.DeleteFile(Recs(Foo).Description)
                    Recs(Foo).Description = ""
                Next
                ' This reload resets OpenSessionCount and refills Recs from the file, so the
                ' blanked Descriptions above are not part of what gets written. The lasting effect
                ' of the loop is the file deletion.
                LoadRecoveryList(OpenSessionCount, Recs)
            Else
                'turning off. delete current autorecoverfilename from file, so doc wont be overwritten during other sessions
                LoadRecoveryList(OpenSessionCount, Recs)
                For Foo = 1 To OpenSessionCount
                    ' Only the entry matching CurrentPageIndex loses its file and its Description.
                    ' Because its Description is blanked, WriteRecoveryList then decides through
                    ' IsEmptyName whether that line is kept.
                    If Recs(Foo).Index = GlobalSettings.CurrentPageIndex Then
                        PathHelper.DeleteFile(Recs(Foo).Description)
                        Recs(Foo).Description = ""
                    End If
                Next
            End If
            WriteRecoveryList(OpenSessionCount, Recs)
            GlobalSettings.ShowGridLines = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the file from scratch. It writes entries 1 through OpenSessionCount as "Index,
    ''' Name, Description" lines.
    ''' </summary>
    Public Sub WriteRecoveryList(ByVal OpenSessionCount As Integer, ByRef Recs() As RecoverEntry)
        Dim OutputStr As String
        '14 Jan 2012
        '1Nov2013. if we ever need to use OpenSessionCount throughout the app then this needs to become a real variable. For now I assume we only need this during startup and shutdown
        Dim DF As DataSession
        Dim Foo As Integer
        Try
            DF = New DataSession
            'Open the file. Rewrite all the process number, name, autorecoverfilename records and exit.
            DF.OpenFile(PathHelper.OpenMode.Output, GlobalSettings.SeriesNameFormat & StringTable.ReadString(1441772), False)
            'Write all the existing process numbers, names and autorecoverfilename
            For Foo = 1 To OpenSessionCount
                ' An entry is written only when IsEmptyName returns True for its Description, the
                ' same test LoadRecoveryList applies to field 3 when reading.
                If PathHelper.IsEmptyName(Recs(Foo).Description) Then
                    OutputStr = CStr(Recs(Foo).Index) & ", " & Recs(Foo).Name & ", " & Recs(Foo).Description
                    DF.WriteLine(OutputStr)
                End If
            Next Foo
            ' Close sits inside the Try, so an exception from a write skips it and is swallowed by
            ' the empty Catch.
            DF.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on RespondCode 0 to 3. Any other code only reaches the DoEvents call, and every
    ''' exception is swallowed.
    ''' </summary>
    Public Sub HandleRecoveryCommand(ByVal RespondCode As Integer)
        Dim OpenSesCount As New Integer
        Dim Recs() As RecoverEntry

        Try
            Select Case RespondCode
                Case 0
                    'initialize.
                    'Called when ribbon or gridformloadend starts also when ribbon finishes with autosave, and also during rereadsharedsessions
                    GlobalSettings.IsPrintPreview = True
                    ReDim Recs(0)
                    PruneStaleRecords(OpenSesCount, Recs)
                    ' AutoRecoverFrm is shown only when PruneStaleRecords returned at least one
                    ' entry.
                    If OpenSesCount > 0 Then
                        With My.Forms
                            ChartHelpers.ShowAndRestoreForm(.AutoRecoverFrm)
                        End With
                    End If
                Case 1
                    'turn off AR and delete all session rows in file. gridform_unload end and exit button startup
                    RegisterCurrentFile()
                Case 2
                    'turn on AR
                    If GlobalSettings.IsPrintPreview Then
                        If My.Forms.GrdFrm._currentFile.AutoRecoverActive = False Then
                            UpdateRecoveryFile(False)
                        End If
                    End If
                Case 3
                    'turn on continuecheck
                    GlobalSettings.IsPrintPreview = True
                    RecoverDocument(GlobalSettings.ActiveReportStyle)
            End Select
            ' DoEvents runs after every case, letting queued window messages be processed before
            ' returning.
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

End Module
End Namespace
