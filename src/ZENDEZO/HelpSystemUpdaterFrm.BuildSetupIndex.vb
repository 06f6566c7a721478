' Builds a merged, sorted keyword index for the help system from procedure header text and a
' loaded index file, then resolves each merged entry to a link type, index list and title list;
' TryResolveHelpEntry separately looks up an author by subject. Entries are composed strings whose
' fields are joined by separators read from StringTable, so splitting and joining must use the
' same table entries. The arrays filled by SeriesModule.SplitByAnyChar are read from index 1, and
' the wait cursor stays shown until the build finishes.
Imports Reporting

Namespace ZENDEZO
Partial Public Class HelpSystemUpdaterFrm
    Inherits Form

    Private Sub BuildSetupIndex()
        RangeSolver.ShowWaitCursor()
        Dim i, j, k, KW As Integer
        Dim TA() As String
        Dim Num As Integer
        Dim TKeyWords(0) As String
        Dim KWA(0) As String
        Dim NTKeyWords As Integer
        Dim NKeyWords As Integer
        Dim NoOfKeyWords As Integer = 0
        Dim LinkType, IndexStr, TitleStr, AuthorStr As String
        Dim TitleList, IndexList As String
        Dim LinkCount, p As Integer

        ' LoadIndexEntries fills TKeyWords and sets NoOfKeyWords, the count the merge loop below
        ' walks.
        LoadIndexEntries(_indexFileName, NoOfKeyWords, TKeyWords)

        ReDim TA(0)
        NTKeyWords = 0
        For i = 1 To GlobalSettings.MaxProcedureCount
            ' Splits the header text into candidate keywords; k is the piece count and TA holds
            ' the pieces from index 1.
            k = SeriesModule.SplitByAnyChar(GlobalSettings.ProcedureEntries(i).HeaderText, StringTable.ReadString(37484), TA)
            For KW = 1 To k
                If (TA(KW) <> "") Then
                    ' Words equal to the procedure's author, ignoring case, are not indexed.
                    If (UCase(TA(KW)) <> UCase(GlobalSettings.ProcedureEntries(i).Author)) Then
                        Num = Num + 1

                        ' Capacity grows in steps of 1000: the first keyword sets NTKeyWords to
                        ' 1000, the 1001st sets it to 2000, so ReDim Preserve runs once per
                        ' thousand entries.
                        If (Num > NTKeyWords) Then
                            NTKeyWords = NTKeyWords + 1000
                            ReDim Preserve KWA(NTKeyWords)
                        End If

                        ' The entry holds subject, keyword and the procedure number i; the resolve
                        ' loop later reads that number back as the third field.
                        KWA(Num) = GlobalSettings.ProcedureEntries(i).Subject & StringTable.ReadString(202072) & TA(KW) & StringTable.ReadString(78222) & i
                    End If
                End If
            Next KW
        Next

        ReDim Preserve KWA(Num)

        ' NKeyWords fixes how many generated entries the duplicate search scans, so loaded entries
        ' appended later are never compared against each other.
        NKeyWords = Num

        Array.Sort(TKeyWords)
        Array.Sort(KWA)

        ' Makes room for every loaded entry; unused slots are cut off once merging ends.
        ReDim Preserve KWA(NoOfKeyWords + Num)

        Dim KW1Str As String = ""
        Dim KW2Str As String = ""
        Dim ProcStr1 As String = ""
        Dim ProcStr2 As String = ""
        Dim z, y As Integer
        Dim TA1(0), TA2(0) As String
        Dim Found As Boolean

        For i = 1 To NoOfKeyWords
            Found = True
            y = SeriesModule.SplitByAnyChar(TKeyWords(i), StringTable.ReadString(78222), TA1)
            ' The part before this second separator identifies the procedure; an entry counts as a
            ' duplicate only when both this prefix and the keyword match.
            k = SeriesModule.SplitByAnyChar(TA1(1), StringTable.ReadString(78470), TA)
            ProcStr1 = TA(1)

            If y >= 2 Then '  Check if this keyword has already been added
                KW1Str = TA1(2)
                For j = 1 To NKeyWords
                    z = SeriesModule.SplitByAnyChar(KWA(j), StringTable.ReadString(78222), TA2)
                    If (z >= 2) Then  '  If duplicate keyword add link
                        KW2Str = TA2(2)
                        k = SeriesModule.SplitByAnyChar(TA2(1), StringTable.ReadString(78470), TA)
                        ProcStr2 = TA(1)
                        If ProcStr1 = ProcStr2 Then
                            ' Keyword comparison ignores case; a match appends a marker to the
                            ' existing generated entry instead of adding a new one.
                            If (UCase(KW1Str) = UCase(KW2Str)) Then
                                KWA(j) = KWA(j) & StringTable.ReadString(202307)
                                Found = False
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If

            If Found Then
                Num = Num + 1
                k = SeriesModule.SplitByAnyChar(TKeyWords(i), StringTable.ReadString(78222), TA)
                ' Loaded entries without a keyword field are copied as their first part only.
                If k >= 2 Then KWA(Num) = TA(1) & StringTable.ReadString(78222) & TA(2) & StringTable.ReadString(202316) Else KWA(Num) = TA(1)
            End If
        Next

        ReDim Preserve KWA(Num)

        For i = 1 To Num
            k = SeriesModule.SplitByAnyChar(KWA(i), StringTable.ReadString(78222), TA)
            y = SeriesModule.SplitByAnyChar(TA(1), StringTable.ReadString(78470), TA1)
            ' Entries with fewer than three fields get an empty index and title.
            If k >= 3 Then
                ' CInt raises an exception if the third field is not numeric. A positive value
                ' names one procedure directly; otherwise every procedure whose Subject equals the
                ' entry's first part is gathered.
                If CInt(TA(3)) > 0 Then
                    LinkType = StringTable.ReadString(202321)
                    IndexStr = TA(3)
                    TitleStr = GlobalSettings.ProcedureEntries(CInt(TA(3))).Title
                    AuthorStr = GlobalSettings.ProcedureEntries(CInt(TA(3))).Author
                    LinkCount = 1
                Else
                    LinkType = StringTable.ReadString(202328)
                    IndexStr = ""
                    TitleStr = TA1(1)
                    TitleList = ""
                    IndexList = ""
                    LinkCount = 0
                    AuthorStr = ""
                    For p = 1 To GlobalSettings.MaxProcedureCount
                        If TitleStr = GlobalSettings.ProcedureEntries(p).Subject Then
                            LinkCount = LinkCount + 1
                            IndexList = IndexList & CStr(p) & StringTable.ReadString(193492)
                            TitleList = TitleList & GlobalSettings.ProcedureEntries(p).Title & StringTable.ReadString(193492)
                            ' AuthorStr ends as the author of the last matching procedure.
                            AuthorStr = GlobalSettings.ProcedureEntries(p).Author
                        End If
                    Next
                    If TitleList <> "" Then
                        TitleStr = Trim(TitleList)
                        ' Trimming and then dropping the last character removes the separator
                        ' appended after the final item.
                        TitleStr = Strings.Left(TitleStr, TitleStr.Length - 1)
                        IndexStr = Trim(IndexList)
                        IndexStr = Strings.Left(IndexStr, IndexStr.Length - 1)
                    End If
                End If
            Else
                IndexStr = ""
                TitleStr = ""
            End If
        Next

        RangeSolver.ShowDefaultCursor()
    End Sub

    Private Function TryResolveHelpEntry(ByVal KW As String,
                               ByRef Description As String,
                               ByVal Num As Integer,
                               ByRef HSA() As Licensing.IndexEntry) As Boolean
        Dim ta() As String
        Dim Found As Boolean = False
        Dim j As Integer

        ta = New String(0) {}
        ' Only keywords that split into exactly two parts are looked up; ta is read from index 1.
        Dim n As Integer = SeriesModule.SplitByAnyChar(KW, StringTable.ReadString(78470), ta)

        If n = 2 Then
            For j = 1 To Num
                ' The first case-insensitive subject match wins, searching HSA(1) through
                ' HSA(Num); Description is left unchanged when nothing matches.
                If UCase(ta(1)) = UCase(HSA(j).Subject) Then
                    Description = HSA(j).Author & StringTable.ReadString(200771)
                    Found = True
                    Exit For
                End If
            Next
        Else
            Found = False
        End If

        TryResolveHelpEntry = Found

    End Function

End Class
End Namespace
