' Reads and writes program index text files, reports outcomes in message boxes, and walks help
' index trees to resolve target lists into entries of an index record array. LoadIndexEntries and
' SaveIndexEntries share one array layout: slot 0 is left empty and lines sit at positions 1
' through the count, so a loaded array can be passed straight back for saving. Callers must set
' the two message fields before calling DisplayIndexError or DisplayIndexSuccess, because both
' read them. The tree walkers split each target string on a separator read from the string table
' and convert every piece with CInt into an index into the record array.
#Region "Imports"

Imports System.Drawing.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.IO
Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class HelpSystemUpdaterFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text of the pending message. LoadIndexEntries sets it before it calls DisplayIndexError, and
    ''' both display routines read it.
    ''' </summary>
    Private _messageText As String
    ''' <summary>
    ''' Caption of the pending message. It is set together with the message text and read by both
    ''' display routines.
    ''' </summary>
    Private _messageCaption As String

    Public Sub ReadInProcIndexEntries()

    End Sub


    '''<summary>This Procedure is used to Read the Program Indexes into an
    ''' array of Text Lines from a File.</summary>
    '''<param name="IndexFile">(i) This Parameter holds the Name of the File to
    '''Read.</param>
    '''<param name="LineCnt">(o) This Parameter holds the Number of Lines Read
    '''from the File.</param>
    '''<param name="LineAry">(o) This Parameter holds the Array of Lines Read
    '''from the File.</param>
    Private Sub LoadIndexEntries(ByVal IndexFile As String, ByRef LineCnt As Integer, ByRef LineAry() As String)

        ' Resets both outputs first, so the caller gets a count of 0 and a one-element array if
        ' the method leaves early because the file is missing.
        LineCnt = 0
        ReDim LineAry(LineCnt)
        Dim FP As DataSession = Nothing

        Try

            'load files and populate arrays
            If File.Exists(IndexFile) = False Then
                Me._messageText = StringTable.ReadString(203304) & IndexFile & StringTable.ReadString(201514)
                Me._messageCaption = StringTable.ReadString(203359)
                DisplayIndexError()
                Exit Sub
            End If

            FP = New DataSession()

            ' The file is opened read-only. Any failure here or while reading is handled by the
            ' Catch block, which returns the same empty result as a missing file.
            Call FP.OpenFile(PathHelper.OpenMode.SSFSE_READONLY, IndexFile, False)

            ' Lines are stored from index 1, and slot 0 stays unused. The array starts with 200
            ' usable slots and grows by 100 when it fills up.
            Dim MaxNum = 200
            ReDim LineAry(MaxNum)

            ' Loop to search data
            Do While FP.AtEndOfText() = False
                Dim LineIn = FP.ReadLine()

                ' Empty lines are skipped, so LineCnt counts only non-empty lines and the stored
                ' lines have no gaps.
                If Len(LineIn) > 0 Then
                    LineCnt = LineCnt + 1
                    ' Example: a file with 250 non-empty lines grows the array to 300 slots when
                    ' the 201st line arrives.
                    If LineCnt > MaxNum Then
                        MaxNum = MaxNum + 100
                        ReDim Preserve LineAry(MaxNum)
                    End If
                    LineAry(LineCnt) = LineIn
                End If
            Loop   ' Loop to search data

            Call FP.Close()
            ' Trims the spare capacity so the upper bound equals LineCnt. In the 250-line example
            ' the array ends as indices 0 to 250.
            ReDim Preserve LineAry(LineCnt)

        Catch ex As Exception
            ' Closes the session if it was created, then discards any partial read so callers
            ' never see half-loaded data.
            If FP IsNot Nothing Then FP.Close()
            LineCnt = 0
            ReDim LineAry(LineCnt)
        End Try

    End Sub

    '''<summary>This Procedure is used to Open a Program Index and Write
    ''' a collection of Lines to it.</summary>
    '''<param name="FullFileName">(i) This Parameter holds the full File and Path
    ''' name of the Topic Index to be Updated.</param>
    '''<param name="LineCnt">(i) This Parameter holds the Number of Lines to
    ''' Write.</param>
    '''<param name="IndexLines">(i) This Parameter holds the array of lines
    ''' for the Program Index.</param>
    Private Function SaveIndexEntries(ByVal FullFileName As String, ByVal LineCnt As Integer, ByVal IndexLines() As String) As Boolean

        ' Returns True only when the file opens. Otherwise nothing is written and the result is
        ' False.
        Dim FP = New DataSession()
        ' Load Program Index
        If (FP.OpenFile(PathHelper.OpenMode.SSFSE_INPUT, FullFileName, False) = True) Then
            ' Copy in all data lines out to the File
            For i = 1 To LineCnt
                If IndexLines(i) <> "" Then

                    ' Strips one trailing character when it equals the string-table value, then
                    ' checks the new last character against a second value. A line ending in the
                    ' second value followed by the first loses both characters. With the order
                    ' reversed, only the final character is removed. The elements are changed in
                    ' place, so the caller's array sees the trimmed text.
                    If Microsoft.VisualBasic.Right(IndexLines(i), 1) = StringTable.ReadString(37484) Then
                        IndexLines(i) = Microsoft.VisualBasic.Left(IndexLines(i), IndexLines(i).Length - 1)
                    End If
                    If Microsoft.VisualBasic.Right(IndexLines(i), 1) = StringTable.ReadString(78222) Then _
                         IndexLines(i) = Microsoft.VisualBasic.Left(IndexLines(i), IndexLines(i).Length - 1)

                    Call FP.WriteLine(IndexLines(i))
                End If
            Next i
            Call FP.Close()
            Return True
        End If

        Return False

    End Function

    '''<summary>This Routine is used to Display the current Message as an Error.</summary>
    Public Sub DisplayIndexError()

        ' Shows the message as a modal error box with only an OK button. It returns after the user
        ' dismisses it.
        System.Windows.Forms.MessageBox.Show(_messageText, _messageCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    '''<summary>This Routine is used to Display the current Message as Information.</summary>
    Public Sub DisplayIndexSuccess()

        ' Same as DisplayIndexError, but with the information icon.
        System.Windows.Forms.MessageBox.Show(_messageText, _messageCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    '''<summary>This Form Procedure is used to Show this Form as a Dialog
    ''' when it is enabled.</summary>
    Friend Sub ShowDialogIfEnabled()

        ' The form is shown only when the global setting is True. It is disposed as soon as the
        ' dialog closes, so the instance cannot be shown again afterward. When the setting is
        ' False, the form is neither shown nor disposed.
        If (GlobalSettings.IsTitleVisible = True) Then
            Dim ResultCd = ShowDialog()
            Dispose()
        End If

    End Sub

    '''<summary>This Procedure is used to List the Records in this Help
    ''' Index.</summary>
    Private Sub CollectTopicEntries(ByVal htmlData As Licensing.IndexBook, ByVal htmlRecords() As Licensing.IndexEntry)

        Dim StatusMessage() As String
        Dim LineCnt As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer

        For i = 1 To htmlData.Count
            With htmlData.Nodes(i)
            End With
        Next i

        ' Reads the fourth node directly, so htmlData must contain at least four nodes.
        With htmlData.Nodes(4)
            For j = 1 To .Depth
            Next j
        End With

        ReDim StatusMessage(0)
        For i = 1 To htmlData.Count
            With htmlData.Nodes(i)

                ' Each node is walked one of three ways. A node with sections takes targets from
                ' each section's items when the section has a level. Otherwise it takes the
                ' section's own Target. A node with depth 0 takes its Destination.
                If (.Depth > 0) Then
                    For j = 1 To .Depth
                        If (.Sections(j).Level > 0) Then
                            With .Sections(j)
                                For k = 1 To .Level
                                    ' The first split only supplies the count check. The second
                                    ' split fills TargetAry, which is then iterated from index 1
                                    ' up to the returned count.
                                    LineCnt = SeriesModule.SplitByAnyChar(.Items(k).Target, StringTable.ReadString(37484), StatusMessage)
                                    If (LineCnt > 0) Then
                                        Dim TargetAry() As String
                                        Dim TargetCnt As Integer
                                        TargetCnt = SeriesModule.SplitByAnyChar(.Items(k).Target, StringTable.ReadString(37484), TargetAry)
                                        If (TargetCnt > 0) Then
                                            For m = 1 To TargetCnt
                                                ' Each piece must convert with CInt and fall within
                                                ' the bounds of htmlRecords. A non-numeric or
                                                ' out-of-range piece raises an exception that this
                                                ' method does not catch.
                                                With htmlRecords(CInt(TargetAry(m)))
                                                End With
                                            Next m
                                        End If
                                    End If
                                Next k
                            End With
                        Else
                            LineCnt = SeriesModule.SplitByAnyChar(.Sections(j).Target, StringTable.ReadString(37484), StatusMessage)
                            If (LineCnt > 0) Then
                                Dim TargetAry() As String
                                Dim TargetCnt As Integer
                                TargetCnt = SeriesModule.SplitByAnyChar(.Sections(j).Target, StringTable.ReadString(37484), TargetAry)
                                If (TargetCnt > 0) Then
                                    For m = 1 To TargetCnt
                                        With htmlRecords(CInt(TargetAry(m)))
                                        End With
                                    Next m
                                End If
                            End If
                        End If
                    Next j
                Else
                    LineCnt = SeriesModule.SplitByAnyChar(.Destination, StringTable.ReadString(37484), StatusMessage)
                    If (LineCnt > 0) Then
                        Dim TargetAry() As String
                        Dim TargetCnt As Integer
                        TargetCnt = SeriesModule.SplitByAnyChar(.Destination, StringTable.ReadString(37484), TargetAry)
                        If (TargetCnt > 0) Then
                            For m = 1 To TargetCnt
                                With htmlRecords(CInt(TargetAry(m)))
                                End With
                            Next m
                        End If
                    End If
                End If

            End With
        Next i

    End Sub

    '''<summary>This Procedure is used to List the Records in this Help
    ''' Index together with the Ribbon Tabs.</summary>
    Private Sub WriteIndexFiles(ByVal htmlData As Licensing.IndexBook, ByVal htmlRecords() As Licensing.IndexEntry)

        Dim StatusMessage() As String
        Dim NewText As String
        Dim LineCnt As Integer
        Dim LevelAry() As Integer
        ' Builds a four-node book for the walk. Nodes 1 and 2 and the ribbon's third node, placed
        ' at position 4, come from the ribbon. Node 3 comes from htmlData, so htmlData must have
        ' at least three nodes.
        Dim htmlTabs As New Licensing.IndexBook
        htmlTabs.Initialize(4)
        Dim RibbonTabs As New Licensing.IndexBook
        Call RibbonBuilder.BuildRibbon(RibbonTabs, False)
        htmlTabs.Nodes(1) = RibbonTabs.Nodes(1)
        htmlTabs.Nodes(2) = RibbonTabs.Nodes(2)
        htmlTabs.Nodes(3) = htmlData.Nodes(3)
        htmlTabs.Nodes(4) = RibbonTabs.Nodes(3)
        Dim TagText As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer

        With htmlTabs.Nodes(1)
            For i = 1 To .Depth
                ' Produces each section title of node 1 with every occurrence of a string-table
                ' value removed, next to the unmodified title.
                NewText = Replace(.Sections(i).Title, StringTable.ReadString(50523), "")
                TagText = .Sections(i).Title
            Next i
        End With
        ReDim StatusMessage(0)
        ' Only nodes 1 and 2 get the full tree walk. Node 3 is not walked, and node 4 is handled
        ' by fixed section numbers below.
        LevelAry = {1, 2}
        For Each value As Integer In LevelAry
            With htmlTabs.Nodes(value)
                If (.Depth > 0) Then
                    ' Node, section and item titles are passed to SkipReservedWord as the walk
                    ' reaches them. Section and leaf titles are passed only when their target list
                    ' splits into at least one piece.
                    Call SkipReservedWord(.Title)
                    For j = 1 To .Depth
                        If (.Sections(j).Level > 0) Then
                            With .Sections(j)
                                Call SkipReservedWord(.Title)
                                For k = 1 To .Level
                                    LineCnt = SeriesModule.SplitByAnyChar(.Items(k).Target, StringTable.ReadString(37484), StatusMessage)
                                    If (LineCnt > 0) Then
                                        Dim TargetAry() As String
                                        Dim TargetCnt As Integer
                                        TargetCnt = SeriesModule.SplitByAnyChar(.Items(k).Target, StringTable.ReadString(37484), TargetAry)
                                        If (TargetCnt > 0) Then
                                            For m = 1 To TargetCnt
                                                With htmlRecords(CInt(TargetAry(m)))
                                                End With
                                            Next m
                                        End If
                                    End If
                                Next k
                            End With
                        Else
                            LineCnt = SeriesModule.SplitByAnyChar(.Sections(j).Target, StringTable.ReadString(37484), StatusMessage)
                            If (LineCnt > 0) Then
                                Call SkipReservedWord(.Sections(j).Title)
                                Dim TargetAry() As String
                                Dim TargetCnt As Integer
                                TargetCnt = SeriesModule.SplitByAnyChar(.Sections(j).Target, StringTable.ReadString(37484), TargetAry)
                                If (TargetCnt > 0) Then
                                    For m = 1 To TargetCnt
                                        With htmlRecords(CInt(TargetAry(m)))
                                        End With
                                    Next m
                                End If
                            End If
                        End If
                    Next j
                Else
                    LineCnt = SeriesModule.SplitByAnyChar(.Destination, StringTable.ReadString(37484), StatusMessage)
                    If (LineCnt > 0) Then
                        Call SkipReservedWord(.Title)
                        Dim TargetAry() As String
                        Dim TargetCnt As Integer
                        TargetCnt = SeriesModule.SplitByAnyChar(.Destination, StringTable.ReadString(37484), TargetAry)
                        If (TargetCnt > 0) Then
                            For m = 1 To TargetCnt
                                With htmlRecords(CInt(TargetAry(m)))
                                End With
                            Next m
                        End If
                    End If
                End If
            End With
        Next value

        With htmlTabs.Nodes(3)
        End With

        With htmlTabs.Nodes(4)
            ' Node 4 must have at least three sections. Its section targets are resolved in the
            ' order 2, 1, 3. StatusMessage is reused for each split, so each loop reads only the
            ' pieces from its own split.
            LineCnt = SeriesModule.SplitByAnyChar(.Sections(2).Target, StringTable.ReadString(37484), StatusMessage)
            For m = 1 To LineCnt
                With htmlRecords(CInt(StatusMessage(m)))
                End With
            Next m
        End With

        With htmlTabs.Nodes(4)
            LineCnt = SeriesModule.SplitByAnyChar(.Sections(1).Target, StringTable.ReadString(37484), StatusMessage)
            For m = 1 To LineCnt
                With htmlRecords(CInt(StatusMessage(m)))
                End With
            Next m
            LineCnt = SeriesModule.SplitByAnyChar(.Sections(3).Target, StringTable.ReadString(37484), StatusMessage)
            For m = 1 To LineCnt
                With htmlRecords(CInt(StatusMessage(m)))
                End With
            Next m
        End With

    End Sub

    '''<summary>This Procedure is used to Convert a Name to its
    ''' replacement Name.</summary>
    '''<param name="OldName">(i) This Parameter holds the Name to
    ''' Convert.</param>
    Private Function MapLanguageName(ByVal OldName As String) As String

        ' Returns a fixed replacement for each of five string-table names and returns any other
        ' name unchanged. Cases are tested in order, so if two keys ever read the same, the first
        ' one wins.
        Dim cmbCurProgram = OldName

        Select Case cmbCurProgram
            Case StringTable.ReadString(203418)
                Return StringTable.ReadString(203435)

            Case StringTable.ReadString(203474)
                Return StringTable.ReadString(203491)

            Case StringTable.ReadString(201744)
                Return StringTable.ReadString(203530)

            Case StringTable.ReadString(203591)
                Return StringTable.ReadString(203602)

            Case StringTable.ReadString(203659)
                Return StringTable.ReadString(203700)
            Case Else
                Return OldName
        End Select

    End Function

End Class
End Namespace
