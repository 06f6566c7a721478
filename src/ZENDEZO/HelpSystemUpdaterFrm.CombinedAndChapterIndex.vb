' Builds help-system index data on the form in two ways. BuildCombinedIndex assembles a seven-node
' outline from string-table titles, FillIndexTable's outline files and three nodes from
' RibbonBuilder. It then cross-references the outline with the search criteria: section and item
' targets list criterion numbers, each listed criterion collects the titles that point to it, and
' a second list records every titled target. Depending on the IndexTask, it saves both lists
' through SaveIndexEntries or hands the outline and criteria to CollectTopicEntries or
' WriteIndexFiles. BuildChapterIndex merges procedure keywords from GlobalSettings into the lines
' loaded from _indexFileName and saves the sorted result, reporting through _messageText,
' _messageCaption and DisplayIndexSuccess.
Imports Reporting


Namespace ZENDEZO
Partial Public NotInheritable Class HelpSystemUpdaterFrm
    Inherits Form


    ''' <summary>
    ''' ActionType only chooses the ending: Unchanged writes four filter files and reports, while
    ''' Updated and Failed pass the built outline and criteria on. Every loop here starts at index
    ''' 1.
    ''' </summary>
    Private Sub BuildCombinedIndex(ActionType As IndexTask)
        Dim TextOptionsArray As Licensing.IndexBook
        Dim SearchCriteriaArray() As Licensing.IndexEntry
        Dim KeyCaseTempArray() As String
        Dim NumSearchCriteria As Integer
        Dim TempTextOptions As Licensing.IndexBook
        Dim I, K, Z As Integer
        Dim NumKeys As Integer
        Dim NumKeyCases As Integer
        Dim KeyCaseResultsSize As Integer
        Dim CaseExist() As Boolean
        Dim CaseIndexArray() As String
        Dim KeyCaseResults() As String

        TextOptionsArray.Initialize(7)

        ' TempTextOptions supplies the three nodes placed in slots 4 to 6 below, and is also
        ' passed to FillIndexTable.
        RibbonBuilder.BuildRibbon(TempTextOptions, True)

        ReDim SearchCriteriaArray(0)
        Dim OutlineFiles(0) As String

        ' NumSearchCriteria, SearchCriteriaArray and OutlineFiles are all read after this call, so
        ' FillIndexTable must supply them; OutlineFiles is indexed by the Level enum values
        ' assigned below.
        FillIndexTable(NumSearchCriteria, SearchCriteriaArray, OutlineFiles, TempTextOptions)

        Dim Loop1 As Integer
        Dim Loop2 As Integer

        ' Nodes 1 to 3 and 7 get a string-table title, and their Destination is the outline file
        ' for their Level.
        With TextOptionsArray.Nodes(1)
            .Title = StringTable.ReadString(201696)
            .Level = Enums._OutLineTop.Favorites
            .Destination = OutlineFiles(.Level)
        End With
        With TextOptionsArray.Nodes(2)
            .Title = StringTable.ReadString(201719)
            .Level = Enums._OutLineTop.Recent
            .Destination = OutlineFiles(.Level)
        End With
        With TextOptionsArray.Nodes(3)
            .Title = StringTable.ReadString(201744)
            .Level = Enums._OutLineTop.AllProcs
            .Destination = OutlineFiles(.Level)
        End With

        ' Nodes 4 to 6 take ribbon nodes 1 to 3 together with their sections; only their Level is
        ' reassigned to the matching outline position.
        TextOptionsArray.Nodes(4) = TempTextOptions.Nodes(1)
        TextOptionsArray.Nodes(4).Level = Enums._OutLineTop.Analysis
        TextOptionsArray.Nodes(5) = TempTextOptions.Nodes(2)
        TextOptionsArray.Nodes(5).Level = Enums._OutLineTop.Graphics
        TextOptionsArray.Nodes(6) = TempTextOptions.Nodes(3)
        TextOptionsArray.Nodes(6).Level = Enums._OutLineTop.Tools

        With TextOptionsArray.Nodes(7)
            .Title = StringTable.ReadString(201753)
            .Level = Enums._OutLineTop.Introduction
            .Destination = OutlineFiles(.Level)
        End With

        ' KeyCaseTempArray holds one text per search criterion, indexed by criterion number.
        ' Criteria with an empty Author start empty but can still collect titles below.
        ReDim KeyCaseTempArray(NumSearchCriteria)
        ReDim KeyCaseResults(0)

        For I = 1 To NumSearchCriteria
            With SearchCriteriaArray(I)
                If (.Author <> "") Then
                    KeyCaseTempArray(I) = I & StringTable.ReadString(78222) & .Subject & StringTable.ReadString(78222) & .Title & StringTable.ReadString(78222) & .Author & StringTable.ReadString(201774)
                Else
                    KeyCaseTempArray(I) = ""
                End If
            End With
        Next

        ReDim CaseIndexArray(0)

        For Loop1 = 1 To TextOptionsArray.Count
            With TextOptionsArray.Nodes(Loop1)
                If .Depth > 0 Then
                    ' ReDim without Preserve clears CaseExist for each node, so the node title is
                    ' later appended only to criteria that this node's own sections or items
                    ' referred to.
                    ReDim CaseExist(NumSearchCriteria)
                    For Z = 1 To .Depth
                        ' A section with a positive Level is treated as holding that many Items.
                        ' KeyCaseResults grows by that count up front, even for items whose target
                        ' yields no pieces; the surplus is trimmed after the loop.
                        If .Sections(Z).Level > 0 Then
                            With .Sections(Z)
                                KeyCaseResultsSize = KeyCaseResultsSize + .Level
                                ReDim Preserve KeyCaseResults(KeyCaseResultsSize)
                                For Loop2 = 1 To .Level
                                    ' Each Target is split on separator 37484 into criterion
                                    ' numbers. Every piece passes through CInt and indexes
                                    ' KeyCaseTempArray and CaseExist, so each piece must be a
                                    ' whole number no larger than NumSearchCriteria. For example,
                                    ' a target holding 2 and 5 appends these titles to criteria 2
                                    ' and 5.
                                    NumKeyCases = SeriesModule.SplitByAnyChar(.Items(Loop2).Target, StringTable.ReadString(37484), CaseIndexArray)

                                    If NumKeyCases > 0 Then
                                        NumKeys = NumKeys + 1
                                        KeyCaseResults(NumKeys) = TextOptionsArray.Nodes(Loop1).Title & StringTable.ReadString(78222) & TextOptionsArray.Nodes(Loop1).Sections(Z).Title & StringTable.ReadString(78222) & .Items(Loop2).Title & StringTable.ReadString(78222) & .Items(Loop2).Target
                                        For K = 1 To NumKeyCases
                                            ' The separator is stripped from the section and item
                                            ' titles before appending, so each title adds exactly
                                            ' one separator to the criterion text.
                                            KeyCaseTempArray(CInt(CaseIndexArray(K))) &= Replace(TextOptionsArray.Nodes(Loop1).Sections(Z).Title, StringTable.ReadString(37484), "") & StringTable.ReadString(37484) & Replace(.Items(Loop2).Title, StringTable.ReadString(37484), "") & StringTable.ReadString(37484)
                                            CaseExist(CInt(CaseIndexArray(K))) = True
                                        Next
                                    End If
                                Next
                            End With
                        Else
                            ' A section without items counts as a single entry: its own target is
                            ' split, and only its title is appended.
                            KeyCaseResultsSize = KeyCaseResultsSize + 1
                            ReDim Preserve KeyCaseResults(KeyCaseResultsSize)
                            NumKeyCases = SeriesModule.SplitByAnyChar(.Sections(Z).Target, StringTable.ReadString(37484), CaseIndexArray)
                            If NumKeyCases > 0 Then
                                NumKeys = NumKeys + 1
                                KeyCaseResults(NumKeys) = .Title & StringTable.ReadString(78222) & .Sections(Z).Title & StringTable.ReadString(78222) & .Sections(Z).Target
                                For K = 1 To NumKeyCases
                                    KeyCaseTempArray(CInt(CaseIndexArray(K))) &= .Sections(Z).Title & StringTable.ReadString(37484)
                                    CaseExist(CInt(CaseIndexArray(K))) = True
                                Next
                            End If
                        End If
                    Next
                    ' After all sections of the node are done, each criterion referred to anywhere
                    ' in it receives the node title once.
                    For I = 1 To NumSearchCriteria
                        If CaseExist(I) Then
                            KeyCaseTempArray(I) &= .Title & StringTable.ReadString(37484)
                        End If
                    Next
                Else
                    ' A node with no sections is a single entry. Its Destination is split the same
                    ' way, and the node title is appended directly for each listed criterion.
                    KeyCaseResultsSize = KeyCaseResultsSize + 1
                    ReDim Preserve KeyCaseResults(KeyCaseResultsSize)
                    NumKeyCases = SeriesModule.SplitByAnyChar(.Destination, StringTable.ReadString(37484), CaseIndexArray)
                    If NumKeyCases > 0 Then
                        NumKeys = NumKeys + 1
                        KeyCaseResults(NumKeys) = .Title & StringTable.ReadString(78222) & .Destination
                        For I = 1 To NumKeyCases
                            KeyCaseTempArray(CInt(CaseIndexArray(I))) &= .Title & StringTable.ReadString(37484)
                        Next
                    End If
                End If
            End With
        Next

        ' NumKeys counts only entries whose split gave pieces, so this trims the over-allocation.
        ' For example, a section with 3 items where one target yields nothing reserved 3 slots but
        ' filled 2.
        KeyCaseResultsSize = NumKeys
        ReDim Preserve KeyCaseResults(KeyCaseResultsSize)

        Select Case ActionType
            Case IndexTask.Unchanged
                ' The criterion texts go to both index filters and the titled targets go to both
                ' topic filters, each with its own count.
                Dim CIExist As Boolean = SaveIndexEntries(FirstIndexFilter, NumSearchCriteria, KeyCaseTempArray)
                Dim CAExist As Boolean = SaveIndexEntries(SecondIndexFilter, NumSearchCriteria, KeyCaseTempArray)
                Dim KKExist As Boolean = SaveIndexEntries(FirstTopicFilter, KeyCaseResultsSize, KeyCaseResults)
                Dim MCExist As Boolean = SaveIndexEntries(SecondTopicFilter, KeyCaseResultsSize, KeyCaseResults)

                ' The message names the four files in the same order as the saves above.
                _messageText = StringTable.ReadString(201785)
                _messageText &= StringTable.ReadString(201906)
                _messageText = _messageText & FirstIndexFilter & StringTable.ReadString(199251)
                _messageText = _messageText & SecondIndexFilter & StringTable.ReadString(199413)
                _messageText &= StringTable.ReadString(201499)
                _messageText = _messageText & FirstTopicFilter & StringTable.ReadString(199251)
                _messageText = _messageText & SecondTopicFilter & StringTable.ReadString(201514)

                _messageCaption = StringTable.ReadString(202001)
                DisplayIndexSuccess()
            Case IndexTask.Updated
                ' These cases leave saving to other routines; only the outline and criteria are
                ' handed over, not KeyCaseTempArray or KeyCaseResults.
                CollectTopicEntries(TextOptionsArray, SearchCriteriaArray)
            Case IndexTask.Failed
                WriteIndexFiles(TextOptionsArray, SearchCriteriaArray)
        End Select
    End Sub

    ''' <summary>
    ''' Adds keyword entries from procedure headers to the index loaded from _indexFileName,
    ''' inserting a group header line when a group is new, then saves the sorted result.
    ''' </summary>
    Private Sub BuildChapterIndex()
        RangeSolver.ShowWaitCursor()

        Dim NumAdded As Integer
        Dim AddEntry As Boolean
        Dim FieldArray() As String
        Dim IndexFields() As String
        Dim EntryFields() As String
        Dim IndexGroup As String
        Dim EntryGroup As String
        Dim GroupExists As Boolean
        Dim IndexArray(0) As String
        Dim NewEntriesArray(0) As String
        Dim NewEntriesArraySize As Integer
        Dim IndexTopic As String
        Dim EntryTopic As String
        Dim LastGroup As String
        Dim MatchingLine As String
        Dim NumFields As Integer
        Dim NumIndexFields As Integer
        Dim NumEntryFields As Integer
        Dim IndexArraySize As Integer

        LoadIndexEntries(_indexFileName, IndexArraySize, IndexArray)

        ReDim FieldArray(0)
        NewEntriesArraySize = 0

        Dim NumNewEntries As Integer
        Dim NumSkipped As Integer
        Dim Loop1, Loop2, I, K As Integer

        ' Collect every keyword of each procedure that differs from its own name
        For Loop1 = 1 To GlobalSettings.MaxProcedureCount
            ' HeaderText is split on separator 37484. Empty fields and fields equal to the
            ' procedure's Author, ignoring case, are dropped. For example, fields A, B and an
            ' empty one with Author a yield one entry: Subject joined to B.
            NumFields = SeriesModule.SplitByAnyChar(GlobalSettings.ProcedureEntries(Loop1).HeaderText, StringTable.ReadString(37484), FieldArray)
            For Loop2 = 1 To NumFields
                If FieldArray(Loop2) <> "" Then
                    If UCase(FieldArray(Loop2)) <> UCase(GlobalSettings.ProcedureEntries(Loop1).Author) Then
                        NumNewEntries = NumNewEntries + 1
                        ' The buffer grows 1000 slots at a time, so entry 1001 raises its size to
                        ' 2000; the trim below removes the slack.
                        If NumNewEntries > NewEntriesArraySize Then
                            NewEntriesArraySize = NewEntriesArraySize + 1000
                            ReDim Preserve NewEntriesArray(NewEntriesArraySize)
                        End If
                        NewEntriesArray(NumNewEntries) = GlobalSettings.ProcedureEntries(Loop1).Subject & StringTable.ReadString(202072) & FieldArray(Loop2)
                    End If
                End If
            Next
        Next

        ReDim Preserve NewEntriesArray(NumNewEntries)
        ' Array.Sort covers element 0 as well. In NewEntriesArray that element is Nothing, which
        ' the default comparer places first, so the entries stay at index 1 onward.
        Array.Sort(IndexArray)
        Array.Sort(NewEntriesArray)
        ' Each new entry adds at most two lines, a group header and the entry itself, so 2 *
        ' NumNewEntries extra slots cover every append.
        ReDim Preserve IndexArray(IndexArraySize + 2 * NumNewEntries)

        IndexTopic = ""
        EntryTopic = ""
        IndexGroup = ""
        EntryGroup = ""
        ReDim IndexFields(0)
        ReDim EntryFields(0)
        LastGroup = ""

        For I = 1 To NumNewEntries
            ' An exception while handling one entry drops only that entry, and the loop moves on
            ' to the next.
            Try
                AddEntry = True
                GroupExists = False
                ' An entry needs at least two fields after splitting on separator 78222. Its group
                ' is the first piece of field 1 when split on separator 78470.
                NumEntryFields = SeriesModule.SplitByAnyChar(NewEntriesArray(I), StringTable.ReadString(78222), EntryFields)
                If NumEntryFields >= 2 Then
                    EntryTopic = EntryFields(2)
                    NumFields = SeriesModule.SplitByAnyChar(EntryFields(1), StringTable.ReadString(78470), FieldArray)
                    EntryGroup = FieldArray(1)
                    ' The bound is read once per entry, so lines appended for earlier entries are
                    ' scanned too; a later entry of the same group then finds GroupExists and adds
                    ' no second header. The entry is skipped when a line in its group has a topic
                    ' that starts with the entry topic, ignoring case. Any scanned line with fewer
                    ' than two fields also clears AddEntry, without ending the scan.
                    For K = 1 To IndexArraySize
                        NumIndexFields = SeriesModule.SplitByAnyChar(IndexArray(K), StringTable.ReadString(78222), IndexFields)
                        If NumIndexFields >= 2 Then
                            IndexTopic = IndexFields(2)
                            NumFields = SeriesModule.SplitByAnyChar(IndexFields(1), StringTable.ReadString(78470), FieldArray)
                            IndexGroup = FieldArray(1)
                            If IndexGroup = EntryGroup Then
                                GroupExists = True
                                If InStr(UCase(IndexTopic), UCase(EntryTopic)) = 1 Then
                                    MatchingLine = IndexArray(K)
                                    AddEntry = False
                                    Exit For
                                End If
                            End If
                        Else
                            AddEntry = False
                        End If
                    Next
                Else
                    AddEntry = False
                End If

                If EntryGroup <> LastGroup Then
                    LastGroup = EntryGroup
                End If

                ' A new group gets a header line built from field 1 before its first entry.
                ' NumAdded counts both header and entry lines.
                If AddEntry Then
                    If Not GroupExists Then
                        IndexArraySize = IndexArraySize + 1
                        NumAdded = NumAdded + 1
                        IndexArray(IndexArraySize) = EntryFields(1) & StringTable.ReadString(202083)
                    End If
                    IndexArraySize = IndexArraySize + 1
                    NumAdded = NumAdded + 1
                    IndexArray(IndexArraySize) = NewEntriesArray(I) & StringTable.ReadString(202092)
                Else
                    NumSkipped = NumSkipped + 1
                End If
            Catch ex As Exception
            End Try
        Next

        ReDim Preserve IndexArray(IndexArraySize)
        ' The final sort places the appended headers and entries among the loaded lines.
        Array.Sort(IndexArray)

        ' The setup file is written whether or not anything was added.
        Dim SetupSaved As Boolean = SaveIndexEntries(_setupName, IndexArraySize, IndexArray)

        ' The chapter setup and chapter files are written, and the success message shown, only
        ' when at least one line was added; otherwise a different message is shown.
        If NumAdded > 0 Then
            Dim ChapterSetupSaved As Boolean = SaveIndexEntries(_chapterSetupName, IndexArraySize, IndexArray)
            Dim ChapterSaved As Boolean = SaveIndexEntries(_chapterName, IndexArraySize, IndexArray)

            _messageText = _indexFileName & StringTable.ReadString(201365)
            _messageText &= StringTable.ReadString(202097)
            _messageText = _messageText & _chapterSetupName & StringTable.ReadString(199251)
            _messageText = _messageText & _chapterName & StringTable.ReadString(199251)
            _messageText = _messageText & _setupName & StringTable.ReadString(201514)

            _messageCaption = StringTable.ReadString(201517)
            DisplayIndexSuccess()
        Else
            _messageText = StringTable.ReadString(202186)
            _messageCaption = StringTable.ReadString(200594)
            DisplayIndexSuccess()
        End If

        ' Restores the cursor that was set at the start, once a message has been shown.
        RangeSolver.ShowDefaultCursor()
    End Sub
End Class
End Namespace
