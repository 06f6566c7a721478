' Loads and saves a panel's numbered object array through a DataSession, and fills the panel's
' recent-file menu from user settings. LoadPanel reads a header count and header values into slot
' 0, then an object count, then each object's parameter count and payload. Which payload is read
' depends on the Type already held in that slot, so the caller's array must be set up before
' loading. Long text is stored as a chunk count plus chunks, which are joined and passed through
' FormatTextConverter. SavePanel writes its own header items, then each object's Nd and a payload
' chosen by the same type groups, while LoadPanelNames and ShowPanelButtons turn stored names into
' labelled menu items.
Imports System.IO

Namespace Reporting
    Partial Module PanelLoader

        ''' <summary>
        ''' The whole load is skipped when FileName is empty, and FileName is cleared when
        ''' PathHelper.IsEmptyName returns zero for the resolved path. Because PanelObj is ByRef,
        ''' the ReDim Preserve below grows the caller's own array.
        ''' </summary>
        Public Sub LoadPanel(ByRef FileName As String, ByRef NPanelObjs As Integer,
                             ByRef PanelIndex As Integer, ByRef PanelObj() As Reporting2.PanelObjType)

            Dim Dummy As Object = Nothing
            Dim s As String
            Dim df As New DataSession
            Dim NObjs, NParms, NHeader, NChunks As Integer
            Dim Txt, Txt1, Chunk As String
            Dim i1, i2, i3, i4, i5, i6 As Integer

            Try

                If Len(FileName) > 0 Then

                    ' This path is built from LegendTitle, FileName and PanelIndex in the same way
                    ' as SavePanel's fallback branch, so a panel saved in that mode can be found
                    ' again here.
                    If UCase(FileName) = StringTable.ReadString(517542) Then
                        s = GlobalSettings.LegendTitle & StringTable.ReadString(163827) & FileName &
                            StringTable.ReadString(163945) & Trim(CStr(PanelIndex))
                    Else
                        s = FileName
                    End If

                    If PathHelper.IsEmptyName(s) <> 0 Then

                        Cursor.Current = Cursors.WaitCursor

                        df.OpenFile(PathHelper.OpenMode.Read2, s, False)

                        PathHelper.ReadItem(df, NHeader)
                        ' Slot 0 holds the header rather than a panel object, and its V is filled
                        ' from index 1, so V(0) is left unread.
                        ReDim PanelObj(0).V(NHeader)

                        For i1 = 1 To NHeader
                            PathHelper.ReadItem(df, PanelObj(0).V(i1))
                        Next i1

                        PathHelper.ReadItem(df, NObjs)

                        ' The array is only ever grown, never shrunk. Each slot's existing Type
                        ' picks the branch below, because no type is read from the file.
                        If NObjs > NPanelObjs Then
                            ReDim Preserve PanelObj(NObjs)
                        End If

                        For i2 = 1 To NObjs

                            PathHelper.ReadItem(df, NParms)

                            With PanelObj(i2)

                                Select Case .Type

                                    Case 45

                                        ' The excess-parameter loop keeps the stream aligned. If
                                        ' V's upper bound is 3 and NParms is 5, V(1) to V(3) are
                                        ' filled and two items go to Dummy.
                                        PathHelper.ReadItem(df, .V(0))
                                        Txt1 = Trim(CStr(.V(0)))
                                        .V(0) = Txt1

                                        For i3 = 1 To NParms
                                            If i3 <= .V.GetUpperBound(0) Then
                                                PathHelper.ReadItem(df, .V(i3))
                                            Else
                                                PathHelper.ReadItem(df, Dummy)
                                            End If
                                        Next i3

                                    Case 46, 47, 50, 52 To 54, 56 To 75, 77 To 86, 94 To 96, 103 To 109

                                        ' The parts are concatenated before decoding, so the
                                        ' decode sees the whole text. This reverses SavePanel's
                                        ' splitting into chunks of 10000 characters.
                                        PathHelper.ReadItem(df, NChunks)
                                        Txt = ""

                                        For i4 = 1 To NChunks
                                            PathHelper.ReadItem(df, Chunk)
                                            Txt &= Chunk
                                            Chunk = ""
                                        Next i4

                                        .V(0) = FormatTextConverter.Decode(Txt)
                                        Txt = ""

                                    Case 48

                                        PathHelper.ReadItem(df, Txt1)
                                        .V(0) = FormatTextConverter.Decode(Txt1)

                                    Case 101

                                        ' The open panel's Layout is cleared before this object's
                                        ' text is replaced.
                                        GlobalSettings.OpenPanels(PanelIndex).Layout = Nothing
                                        PathHelper.ReadItem(df, Txt1)
                                        .V(0) = FormatTextConverter.Decode(Txt1)

                                    Case 102

                                        PathHelper.ReadItem(df, Txt1)
                                        .V(0) = FormatTextConverter.Decode(Txt1)

                                    Case Else

                                        ' NParms + 1 items are read from index 0, because
                                        ' SavePanel writes V(0) through V(Nd) after writing Nd.
                                        ' Items beyond V's bound are discarded into Dummy.
                                        For i5 = 0 To NParms
                                            If i5 <= .V.GetUpperBound(0) Then
                                                PathHelper.ReadItem(df, .V(i5))
                                            Else
                                                PathHelper.ReadItem(df, Dummy)
                                            End If
                                        Next i5

                                End Select

                            End With

                        Next i2

                        ' RenumberVariables runs over every loaded object whenever the current
                        ' PrinterName differs from header value V(1).
                        If GlobalSettings.PrinterName <> PanelObj(0).V(1) Then
                            RenumberVariables(NObjs, PanelObj)
                        End If

                        ' This second pass derives CurrentOption only for objects with children.
                        ' Type -1 is left unchanged.
                        For i6 = 1 To NObjs

                            With PanelObj(i6)

                                If .NChild > 0 Then

                                    Select Case .Type

                                        Case -1

                                        Case 0, 3, 5, 8 To 13, 15, 30 To 33, 49, 98, 99, 102

                                            ' For text-holding types, a non-blank V(0) selects
                                            ' option 2 and a blank one selects option 1.
                                            If Len(Trim(CStr(.V(0)))) > 0 Then
                                                .CurrentOption = 2
                                            Else
                                                .CurrentOption = 1
                                            End If

                                        Case 1, 2, 14, 21, 25, 29, 38, 40, 42, 100

                                            ' For index types V(0) is zero-based, so V(0) = 0
                                            ' gives option 1 and V(0) = 2 gives option 3.
                                            .CurrentOption = CInt(.V(0) + 1)

                                        Case 4, 41, 43, 44, 45

                                            RangeSolver.UpdateCurrentOption(PanelObj(i6))

                                    End Select

                                End If

                            End With

                        Next i6

                    Else

                        FileName = ""

                    End If

                End If

            Catch ex As Exception

                ' Any failure while reading ends the load with a message. Objects read before the
                ' failure keep their new values, and the file is still closed below.
                Cursor.Current = Cursors.Default
                MsgBox(StringTable.ReadString(1435898), MsgBoxStyle.OkOnly)

            End Try

            df.Close()
            Cursor.Current = Cursors.Default

        End Sub

        ''' <summary>
        ''' SaveOK stays 0 unless every object is written. SaveMode 0 shows the wait cursor and
        ''' messages and records the file as recent. Mode 2 writes to FileName as given. Mode 3
        ''' appends a suffix and PanelIndex, stores the path in ConfidenceFormula and records it as
        ''' recent. Any other mode uses the LegendTitle-based path that LoadPanel also builds. Mode
        ''' 1 also suppresses the failure message.
        ''' </summary>
        Public Sub SavePanel(ByRef SaveOK As Integer, ByRef SaveMode As Integer,
                             ByRef FileName As String, ByRef NPanelObjs As Integer,
                             ByRef PanelObj() As Reporting2.PanelObjType, ByRef PanelIndex As Integer)

            Dim s As String
            Dim df As New DataSession
            Dim Remainder, Version, NChunks As Integer
            Dim Ratio As Double
            Dim ChunkSize As Integer
            Dim Chunk, Txt As String
            Dim i1, i2, i3 As Integer

            Try

                SaveOK = 0

                If SaveMode = 0 Then
                    Cursor.Current = Cursors.WaitCursor
                End If

                If Len(FileName) > 0 Then

                    If SaveMode = 0 Or SaveMode = 2 Then
                        s = FileName
                    ElseIf SaveMode = 3 Then
                        s = FileName & StringTable.ReadString(163945) & Trim(Str(PanelIndex))
                        GlobalSettings.ConfidenceFormula = s
                    Else
                        s = GlobalSettings.LegendTitle & StringTable.ReadString(163827) & FileName &
                            StringTable.ReadString(163945) & Trim(CStr(PanelIndex))
                    End If

                    df.OpenFile(PathHelper.OpenMode.Write2, s, False)

                    ' When the file cannot be opened, the routine returns with SaveOK still 0.
                    If Not df.IsOpen Then
                        If SaveMode = 0 Then
                            Cursor.Current = Cursors.Default
                        End If
                        Exit Sub
                    End If

                    Version = 3
                    PathHelper.WriteItem(df, Version)
                    PathHelper.WriteItem(df, GlobalSettings.PrinterName)
                    PathHelper.WriteItem(df, Values.PrimaryText)
                    PathHelper.WriteItem(df, DateTime.Now)
                    PathHelper.WriteItem(df, NPanelObjs)

                    For i1 = 1 To NPanelObjs

                        PathHelper.WriteItem(df, PanelObj(i1).Nd)

                        Select Case PanelObj(i1).Type

                            Case 46, 47, 50, 52 To 54, 56 To 75, 77 To 86, 94 To 96, 103 To 109

                                ' Encoded text is split into 10000-character chunks, and the last
                                ' chunk takes the remainder. With 25000 characters, Ratio is 2.5,
                                ' so NChunks is 3 and Remainder is 5000. With 20000 characters
                                ' there are two full chunks. Empty text writes a count of 0 and no
                                ' chunks.
                                ChunkSize = 10000
                                Txt = FormatTextConverter.Encode(CStr(PanelObj(i1).V(0)))
                                Ratio = Txt.Length / ChunkSize
                                NChunks = CInt(Math.Ceiling(Ratio))
                                Remainder = Txt.Length - (NChunks - 1) * ChunkSize

                                PathHelper.WriteItem(df, NChunks)

                                For i2 = 1 To NChunks
                                    If i2 = NChunks Then
                                        Chunk = Mid(Txt, (i2 - 1) * ChunkSize + 1, Remainder)
                                    Else
                                        Chunk = Mid(Txt, (i2 - 1) * ChunkSize + 1, ChunkSize)
                                    End If
                                    PathHelper.WriteItem(df, Chunk)
                                Next i2

                                Txt = ""
                                Chunk = ""

                            Case 48

                                Txt = CStr(PanelObj(i1).V(0))
                                Txt = FormatTextConverter.Encode(Txt)
                                PathHelper.WriteItem(df, Txt)

                            Case 101

                                Txt = CStr(PanelObj(i1).V(0))
                                Txt = FormatTextConverter.Encode(Txt)
                                PathHelper.WriteItem(df, Txt)

                            Case 102

                                Txt = CStr(PanelObj(i1).V(0))
                                Txt = FormatTextConverter.Encode(Txt)
                                PathHelper.WriteItem(df, Txt)

                            Case Else

                                ' Nd was written just before this loop, so a reader knows that Nd
                                ' + 1 values follow.
                                For i3 = 0 To PanelObj(i1).Nd
                                    PathHelper.WriteItem(df, PanelObj(i1).V(i3))
                                Next i3

                        End Select

                    Next i1

                    ' Only modes 0 and 3 add the path to the recent list.
                    If SaveMode = 0 Or SaveMode = 3 Then
                        AddRecent(s, PanelIndex)
                    End If

                    SaveOK = 1

                Else

                    ' An empty FileName writes nothing and leaves SaveOK at 0, and only mode 0
                    ' tells the user.
                    Cursor.Current = Cursors.Default
                    If SaveMode = 0 Then
                        MsgBox(StringTable.ReadString(1435977), MsgBoxStyle.OkOnly)
                    End If

                End If

            Catch ex As Exception

                Cursor.Current = Cursors.Default
                If SaveMode <> 1 Then
                    MsgBox(StringTable.ReadString(1436030), MsgBoxStyle.OkOnly)
                End If

            End Try

            df.Close()

            If SaveMode = 0 Then
                Cursor.Current = Cursors.Default
            End If

        End Sub

        ''' <summary>
        ''' Entries are read from a user-settings section keyed by PanelIndex. At most 20 are read,
        ''' and non-blank names are appended after the caller's current NFiles. FileList is resized
        ''' to indices 0 to 20, and index 0 is not used.
        ''' </summary>
        Public Sub LoadPanelNames(ByRef NFiles As Integer, ByRef FileList() As String,
                                  ByVal PanelIndex As Integer)

            ReDim FileList(20)

            Dim s As String
            Dim NEntries, j As Integer

            NEntries = CInt(ImageFactory.ReadValue(ImageFactory.GridArea.User,
                                                   StringTable.ReadString(1436252) & CStr(PanelIndex),
                                                   StringTable.ReadString(193410),
                                                   StringTable.ReadString(5922), 500))

            ' The cap matches the 20 menu items that ShowPanelButtons manages.
            If NEntries > 20 Then
                NEntries = 20
            End If

            For j = 1 To NEntries

                s = ImageFactory.ReadValue(ImageFactory.GridArea.User,
                                           StringTable.ReadString(1436252) & CStr(PanelIndex),
                                           StringTable.ReadString(265808) & CStr(j), "", 500)

                ' Blank entries are skipped, so the list stays packed even when settings have
                ' gaps.
                If PathHelper.IsEmptyName(s) <> 0 Then
                    NFiles = NFiles + 1
                    FileList(NFiles) = ImageFactory.ReadValue(ImageFactory.GridArea.User,
                                                              StringTable.ReadString(1436252) & CStr(PanelIndex),
                                                              StringTable.ReadString(265808) & CStr(j), "", 500)
                End If

            Next j

        End Sub

        ''' <summary>
        ''' Builds the menu label for a stored path, which by default is the file name without its
        ''' extension. When the upper-cased path contains the panel's folder-and-procedure prefix,
        ''' the rest is split into a date part and a time part. These are read as year, month and
        ''' day, then hour, minute and second, and turned into a formatted label. SplitByAnyChar
        ''' results are used from index 1.
        ''' </summary>
        Public Function ParseFileDate(ByVal FileName As String, ByVal PanelIndex As Integer) As String

            Dim Result As String
            Dim Original As String = FileName

            Try

                FileName = UCase(FileName)
                Result = Path.GetFileNameWithoutExtension(Original)

                Dim Prefix As String = UCase(Path.Combine(GlobalSettings.ConfidenceLabel,
                                             NormalizeEntry(GlobalSettings.ProcedureEntries(PanelIndex).Name) &
                                             StringTable.ReadString(1436261)))

                If InStr(FileName, Prefix) > 0 Then

                    ' Result comes from the upper-cased name, so the fallback label on this path
                    ' is upper case.
                    Result = Trim(Replace(FileName, Prefix, ""))
                    Result = Path.GetFileNameWithoutExtension(Result)

                    Dim Parts(0) As String
                    Dim Fields(0) As String
                    Dim nDay, nHour, nMinute, nMonth As Integer

                    Dim NParts As Integer = SeriesModule.SplitByAnyChar(Result, StringTable.ReadString(295317), Parts)

                    If NParts = 2 Then

                        Dim NFields As Integer = SeriesModule.SplitByAnyChar(Parts(1), StringTable.ReadString(78470), Fields)

                        If NFields = 3 Then

                            Dim nSecond As Integer
                            Dim nYear As Integer = CInt(Fields(1))
                            nMonth = CInt(Fields(2))
                            nDay = CInt(Fields(3))

                            NFields = SeriesModule.SplitByAnyChar(Parts(2), StringTable.ReadString(78470), Fields)

                            If NFields = 3 Then

                                nHour = CInt(Fields(1))
                                nMinute = CInt(Fields(2))
                                nSecond = CInt(Fields(3))

                                ' Out-of-range fields, such as a month of 13, make this
                                ' constructor throw. The Catch then returns the full original
                                ' path, not the short name.
                                Dim FileDate As New DateTime(nYear, nMonth, nDay, nHour, nMinute, nSecond)

                                Result = StringTable.ReadString(1436286) & FileDate.ToShortDateString() &
                                         StringTable.ReadString(244075) & FileDate.ToLongTimeString()

                            End If

                        End If

                    End If

                End If

            Catch ex As Exception

                ' A failed CInt or date construction ends up here.
                Result = Original

            End Try

            Return Result

        End Function

        ''' <summary>
        ''' Items 1 to NFiles get the date label as text, the full path as tooltip, and are made
        ''' visible. Items from NFiles + 1 to 20 are hidden. NFiles must not exceed 20, because
        ''' ProcMenuItems is indexed directly.
        ''' </summary>
        Public Sub ShowPanelButtons(ByVal NFiles As Integer, ByVal FileList() As String,
                                    ByVal PanelIndex As Integer)

            Dim j, k As Integer

            With GlobalSettings.OpenPanels(PanelIndex)

                For j = 1 To NFiles
                    .ProcMenuItems(j).Text = ParseFileDate(FileList(j), PanelIndex)
                    .ProcMenuItems(j).ToolTipText = FileList(j)
                    .ProcMenuItems(j).Visible = True
                Next

                For k = NFiles + 1 To 20
                    .ProcMenuItems(k).Visible = False
                Next

                ' The item from GetMenuItem19 is shown only when at least one file is listed.
                .GetMenuItem19().Visible = NFiles > 0

            End With

        End Sub

    End Module
End Namespace
