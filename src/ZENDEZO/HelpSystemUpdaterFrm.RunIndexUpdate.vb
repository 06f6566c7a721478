' Rebuilds the index file's rows by matching each row's key to a help document and storing, after
' the first two fields, a number read from that document plus one. Rows come from
' LoadIndexEntries. The entry table from FillIndexTable is then checked against the help folder in
' both directions, and any mismatch is reported and ends the run before anything is saved. Each
' key is resolved by TryResolveHelpEntry, and its document is opened through late-bound objects
' created at the start. The rebuilt rows are saved to both _chapterName and _setupName, and the
' early exits and the normal end all meet at FinishUpdate.
Imports System.IO
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class HelpSystemUpdaterFrm
    Inherits System.Windows.Forms.Form

    Private Sub RunIndexUpdate()

        ' Paired with ShowDefaultCursor after FinishUpdate, which the early GoTo exits also reach.
        RangeSolver.ShowWaitCursor()

        Dim ST1 As Object : ST1 = CreateObject(StringTable.ReadString(200651))
        Dim WORD As Object : WORD = CreateObject(StringTable.ReadString(200676))
        Dim ThesaurusInstance As Object
        Dim DOC As Object : DOC = CreateObject(StringTable.ReadString(200705))
        Dim DocumentInstance As Object


        Dim WA As Object : WA = CreateObject(StringTable.ReadString(200744))

        ' Lets pending window messages run before the long loop starts.
        Call System.Windows.Forms.Application.DoEvents()

        Dim Topic(,) As String
        Dim Rows() As String
        ReDim Rows(0)
        ' Placeholder sizes; Topic is resized only when rows were loaded.
        ReDim Topic(0, 0)
        Dim NumRows As Integer

        Call LoadIndexEntries(_indexFileName, NumRows, Rows)

        Dim k As Integer
        Dim n As Integer
        Dim TotalRules1 As Integer
        Dim NumberingMessage As String
        Dim OK As Boolean
        Dim MostNumbers As Integer
        If NumRows > 0 Then
            ' Row m uses Topic(0, m) for its first field and Topic(1, m) for its first two fields
            ' joined by the separator. Index 0 stays unused.
            ReDim Topic(1, NumRows)
            Dim Temp() As String
            ReDim Temp(0)
            For m = 1 To NumRows
                k = SeriesModule.SplitByAnyChar(Rows(m), StringTable.ReadString(78222), Temp)
                ' Rows with fewer than two fields leave both Topic slots empty, so the second loop
                ' skips them and leaves those rows unchanged.
                If k >= 2 Then
                    Topic(0, m) = Temp(1)
                    Topic(1, m) = Temp(1) & StringTable.ReadString(78222) & Temp(2)
                End If
            Next m

            Dim Word1 As String
            Dim Word2 As String
            Dim fname As String
            Try

                Word1 = ""
                Word2 = ""
                fname = ""

                Dim Book As Licensing.IndexBook = Nothing
                Dim Allowed1() As Licensing.IndexEntry
                ReDim Allowed1(0)

                Dim Rules1(0) As String
                Call FillIndexTable(TotalRules1, Allowed1, Rules1, Book)

                ' Sizes Allowed1 to exactly TotalRules1 + 1 slots, so entries 1..TotalRules1 are
                ' all that the checks below read.
                ReDim Preserve Allowed1(TotalRules1)
                Dim Numbered(TotalRules1) As String
                For i = 1 To TotalRules1
                    ' Entries with an empty Author have no file and are left out of Numbered.
                    If Allowed1(i).Author <> "" Then
                        Try
                            fname = _helpFolder & Allowed1(i).Author & StringTable.ReadString(200771)
                            If Not File.Exists(fname) Then
                                ' Each missing file adds one line with the entry number, its
                                ' Subject (with one string removed) and its Author. The path is
                                ' still added to Numbered, but any such line stops the run below.
                                NumberingMessage = NumberingMessage & StringTable.ReadString(199251) & CStr(i) & StringTable.ReadString(200780) & Replace(Allowed1(i).Subject, StringTable.ReadString(200787), "", 1, -1, CompareMethod.Binary) & StringTable.ReadString(200780) & Allowed1(i).Author
                            End If
                            n = n + 1
                            Numbered(n) = fname
                        Catch ex As System.Exception
                        End Try
                    End If
                Next i

                If NumberingMessage <> "" Then
                    MessageBox.Show(StringTable.ReadString(200790) & NumberingMessage, StringTable.ReadString(200903), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    GoTo FinishUpdate
                End If

                ' Trims Numbered to the n collected paths. Slot 0 stays empty.
                ReDim Preserve Numbered(n)

                'now, check for extra files.
                Dim Pubfiles() As String = System.IO.Directory.GetFiles(_helpFolder)
                ' Directory.GetFiles returns paths that start with _helpFolder as given, so they
                ' compare directly with the paths built above. Any file in the folder that no
                ' entry names is reported, and the run stops.
                For k = 0 To Pubfiles.GetUpperBound(0)
                    If Not Numbered.Contains(Pubfiles(k)) Then
                        NumberingMessage = NumberingMessage & StringTable.ReadString(199251) & Pubfiles(k)
                    End If
                Next k
                If NumberingMessage <> "" Then
                    MessageBox.Show(StringTable.ReadString(200938) & NumberingMessage, StringTable.ReadString(200997), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    GoTo FinishUpdate
                End If

                Dim fname2 As String
                For m = 1 To NumRows
                    If Topic(0, m) <> "" Then
                        ' Rows whose key starts with the string 201028 are skipped and kept as
                        ' loaded.
                        If Strings.Left(Topic(0, m), 1) <> StringTable.ReadString(201028) Then
                            ' Word1 holds the previous key. A row that repeats the key skips the
                            ' lookup and reuses the previous MostNumbers.
                            If Topic(0, m) <> Word1 Then
                                Word1 = Topic(0, m)

                                If TryResolveHelpEntry(Topic(0, m), fname, TotalRules1, Allowed1) Then
                                    fname = _helpFolder & fname
                                    ' Word2 is the file currently in use. A different file first
                                    ' gets the method-201031 call on WORD when one was already
                                    ' open, with fixed pauses around it, and then the new file is
                                    ' opened.
                                    If fname <> Word2 Then
                                        If Word2 <> "" Then
                                            System.Threading.Thread.Sleep(200)
                                            CallByName(WORD, StringTable.ReadString(201031), CallType.Method, 1)
                                            Call System.Threading.Thread.Sleep(1000)
                                        End If
                                        ' Word2 is set even when the file is missing. Later rows
                                        ' for that file skip the prompt and keep OK False.
                                        Word2 = fname
                                        fname2 = fname
                                        If System.IO.File.Exists(fname) Then
                                            Dim OpenArgs() As Object = {fname2, fname}
                                            CallByName(WORD, StringTable.ReadString(201042), CallType.Method, OpenArgs)
                                            ' Reads the argument array back, so values the
                                            ' late-bound call wrote into it are kept.
                                            fname2 = CStr(OpenArgs(0))
                                            fname = CStr(OpenArgs(1))
                                            CallByName(ST1, StringTable.ReadString(201051), CallType.Method)
                                            DocumentInstance = CallByName(WORD, StringTable.ReadString(201060), CallType.Get)
                                            ThesaurusInstance = CallByName(WORD, StringTable.ReadString(201077), CallType.Get)
                                            Call System.Threading.Thread.Sleep(1000)
                                            OK = True
                                        Else
                                            _messageText = StringTable.ReadString(201104) & fname & StringTable.ReadString(201161)
                                            _messageCaption = StringTable.ReadString(201256)
                                            ' No stops without saving. Yes continues with OK
                                            ' False, so rows for this file get MostNumbers 0 and
                                            ' store 1.
                                            If MessageBox.Show(_messageText, _messageCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.No Then
                                                GoTo FinishUpdate
                                            Else
                                                OK = False
                                            End If
                                        End If
                                    End If
                                    If OK Then
                                        Dim MapArgs() As Object = {DocumentInstance, Topic(0, m)}
                                        CallByName(DOC, StringTable.ReadString(201293), CallType.Method, MapArgs)
                                        DocumentInstance = MapArgs(0)
                                        Topic(0, m) = CStr(MapArgs(1))
                                        ' MostNumbers is read only when property 201314 of DOC is
                                        ' True. Otherwise the row stores 1.
                                        If CBool(CallByName(DOC, StringTable.ReadString(201314), CallType.Get)) Then
                                            Dim PageArgs() As Object = {WORD}
                                            CallByName(DOC, StringTable.ReadString(201329), CallType.Method, PageArgs)
                                            WORD = PageArgs(0)
                                            MostNumbers = CInt(CallByName(ThesaurusInstance, StringTable.ReadString(201344), CallType.Get))
                                        Else
                                            MostNumbers = 0
                                        End If
                                        Call System.Threading.Thread.Sleep(100)
                                    Else
                                        MostNumbers = 0
                                    End If
                                Else
                                    MostNumbers = 0
                                End If
                            End If
                            ' A row with fields A, B and C, where the document gives 4, becomes A
                            ' and B joined by the separator, followed by the separator and 5.
                            Rows(m) = Topic(1, m) & StringTable.ReadString(78222) & CStr(MostNumbers + 1)
                        End If

                    End If
                Next m

                ' Both targets receive the same rebuilt rows.
                SaveIndexEntries(_chapterName, NumRows, Rows)
                SaveIndexEntries(_setupName, NumRows, Rows)

                _messageText = _indexFileName & StringTable.ReadString(201365)
                _messageText = _messageText & StringTable.ReadString(201426)
                _messageText = _messageText & _chapterName & StringTable.ReadString(199413)
                _messageText = _messageText & StringTable.ReadString(201499)
                _messageText = _messageText & _setupName & StringTable.ReadString(201514)

                _messageCaption = StringTable.ReadString(201517)

                DisplayIndexSuccess()

            Catch ex As System.Exception

                ' Any exception inside the Try, including one during saving, ends here with the
                ' same error text as an empty index.
                _messageText = _chapterName & StringTable.ReadString(201556)
                _messageCaption = StringTable.ReadString(201615)
                DisplayIndexError()

            End Try
        Else
            ' No rows loaded: nothing is processed or saved.
            _messageText = _chapterName & StringTable.ReadString(201556)
            _messageCaption = StringTable.ReadString(201615)
            DisplayIndexError()
        End If

FinishUpdate:
        ' Two closing calls on ST1, made on every path that reaches this label.
        CallByName(ST1, StringTable.ReadString(201662), CallType.Method)
        CallByName(ST1, StringTable.ReadString(201687), CallType.Method)

        RangeSolver.ShowDefaultCursor()

    End Sub

End Class
End Namespace
