' Loads the program's text tables from resources embedded in the entry assembly into shared arrays
' on GlobalSettings, and can overlay some entries from text files found beside the export file.
' LoadTables and BuildLengthIndex pre-size each target array, call LoadTable with a table number
' that selects the parsing rules, then trim the array to the last index read. Most tables hold
' lines that start with an integer index followed by text. A value may continue over several lines
' until it ends with a terminator character, and its first and last characters are then dropped.
' The file readers write into arrays that LoadTables sizes, so LoadTables must run first.
Namespace Reporting
Module ResourceParser
	Public Sub LoadTables()

        ' Every resource name below is a shared prefix plus a per-table suffix, and each resource
        ' is looked up in this entry assembly.
        Dim p As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly
        Dim strResourceName As String = StringTable.ReadString(1424621)
        Dim noteCount As Integer
        Dim messageCount As Integer
        Dim fileCount As Integer
        Dim linkCount As Integer
        Dim titleCount As Integer

        ' The upper bound of 5000 is only a ceiling for loading, and an index above it in the
        ' resource throws. Afterwards the array is trimmed to noteCount: if the last index read is
        ' 812, slots 0 to 812 remain.
        ReDim GlobalSettings.UpdateNotes(5000)

        LoadTable(0, strResourceName & StringTable.ReadString(1424640), p, noteCount)
        ' If the resource is missing, noteCount stays 0 and the array shrinks to a single element.
        ReDim Preserve GlobalSettings.UpdateNotes(noteCount)


        ReDim GlobalSettings.UpdateMessages(1000)


        LoadTable(1, strResourceName & StringTable.ReadString(1424671), p, messageCount)
        ReDim Preserve GlobalSettings.UpdateMessages(messageCount)


        ReDim GlobalSettings.UpdateFileNames(6000)


        LoadTable(2, strResourceName & StringTable.ReadString(1424706), p, fileCount)
        ' The file count is published before the trim so that other code can read it without
        ' checking the array bound.
        GlobalSettings.UpdateFileCount = fileCount
        ReDim Preserve GlobalSettings.UpdateFileNames(fileCount)


        ' UpdateNoteCount first serves as the upper bound for the link array and is then replaced
        ' by the number of links actually read.
        GlobalSettings.UpdateNoteCount = 1000
		ReDim GlobalSettings.UpdateLinks(GlobalSettings.UpdateNoteCount)

        LoadTable(4, strResourceName & StringTable.ReadString(1424739), p, linkCount)
		GlobalSettings.UpdateNoteCount = linkCount
		ReDim Preserve GlobalSettings.UpdateLinks(linkCount)


        ' UpdateDaysBetween is used the same way: it holds the title array bound during loading,
        ' then the title count.
        GlobalSettings.UpdateDaysBetween = 2000
		ReDim GlobalSettings.UpdateTitles(GlobalSettings.UpdateDaysBetween)


        LoadTable(5, strResourceName & StringTable.ReadString(1424776), p, titleCount)
		GlobalSettings.UpdateDaysBetween = titleCount
		ReDim Preserve GlobalSettings.UpdateTitles(titleCount)


    End Sub

	''' <summary>
	''' Loads the column descriptors (table 3) with a ceiling of 200. It then gathers the title
	''' length of each column from 1 to ColumnCount and passes those lengths over that range to
	''' ArraySorter.ArgSortInts, together with GlobalSettings.ColumnWidths.
	''' </summary>
	Public Sub BuildLengthIndex()

		Dim p As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly
		Dim strResourceName As String = StringTable.ReadString(1424621)
		GlobalSettings.ColumnCount = 200

		ReDim GlobalSettings.ColumnDescriptors(GlobalSettings.ColumnCount)
		Dim t As Integer

		LoadTable(3, strResourceName & StringTable.ReadString(1424815), p, t)
		GlobalSettings.ColumnCount = t
		ReDim Preserve GlobalSettings.ColumnDescriptors(GlobalSettings.ColumnCount)


		' Slot 0 of ivl is never filled, because columns are numbered from 1, matching startn.
		Dim ivl(GlobalSettings.ColumnCount) As Integer
		Dim j As Integer
		For j = 1 To GlobalSettings.ColumnCount
			' Every descriptor from 1 to ColumnCount needs a Title set by table 3. An index
			' skipped in the resource leaves Title as Nothing, and .Length then throws.
			ivl(j) = GlobalSettings.ColumnDescriptors(j).Title.Length
		Next j

        Dim startn As Integer = 1
        ArraySorter.ArgSortInts(startn, GlobalSettings.ColumnCount, ivl, GlobalSettings.ColumnWidths)


	End Sub

	''' <summary>
	''' Each of the three skins is loaded from its own freshly opened stream of the same resource
	''' name, and that stream is disposed right after loading.
	''' </summary>
	Public Sub LoadSpreadSkins()

		Dim p As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly
		Dim st As System.IO.Stream = p.GetManifestResourceStream(StringTable.ReadString(1424850))
		GlobalSettings.PrimarySpreadSkin = FarPoint.Win.Spread.SpreadSkin.Load(st)
		If st IsNot Nothing Then st.Dispose()

		st = p.GetManifestResourceStream(StringTable.ReadString(1424850))
		GlobalSettings.SecondarySpreadSkin = FarPoint.Win.Spread.SpreadSkin.Load(st)
		If st IsNot Nothing Then st.Dispose()

		st = p.GetManifestResourceStream(StringTable.ReadString(1424850))
		GlobalSettings.ReportSpreadSkin = FarPoint.Win.Spread.SpreadSkin.Load(st)
		If st IsNot Nothing Then st.Dispose()

	End Sub

    ''' <summary>
    ''' Runs only under the Test license. It reads a text file that sits in a folder derived from
    ''' ExportFileName and writes its entries over UpdateTitles, tagging each with its index.
    ''' </summary>
    Public Sub LoadTextEntries()

        If GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test Then

            Dim h() As String
            Dim s As String
            ' The export path is split on a separator and pieces 1 to n-2 are rejoined, each
            ' followed by that separator. For example, n = 5 keeps pieces 1, 2 and 3, and a fixed
            ' file name is then appended.
            Dim n As Integer = SeriesModule.SplitByAnyChar(GlobalSettings.ExportFileName, StringTable.ReadString(163827), h)
            For i As Integer = 1 To n - 2
                s &= h(i) & StringTable.ReadString(163827)
            Next i
            s &= StringTable.ReadString(1424899)

            Dim buffer As String
            Dim newString As String
            Dim index As Integer
            Dim length As Integer
            Dim k As Integer
            ' The file is opened by path, so a missing file throws here rather than being skipped.
            Using inStream As IO.StreamReader = New IO.StreamReader(s)
                Do While Not inStream.EndOfStream
                    buffer = inStream.ReadLine
                    If Len(buffer) > 0 Then
                        newString = ""
                        index = 0
                        ' The leading integer becomes the target index and the rest of the line
                        ' becomes the value.
                        SeriesModule.SplitLeadingInteger(buffer, StringTable.ReadString(37484), index, newString)
                        ' Further lines are appended with a separator until the value ends with
                        ' the terminator character, with at most 200 extra lines. At end of file
                        ' ReadLine yields Nothing, which concatenates as empty text.
                        For k = 1 To 200
                            If Right(newString, 1) = StringTable.ReadString(388185) Then Exit For
                            newString = RTrim(newString & StringTable.ReadString(199251) & inStream.ReadLine)
                        Next k
                        length = newString.Length
                        ' The first and last characters are dropped, so a 5-character value keeps
                        ' characters 2 to 4. A value of 2 characters or fewer becomes empty.
                        If length > 2 Then
                            newString = Mid(newString, 2, length - 2)
                        Else
                            newString = ""
                        End If
                        ' The index must lie within the bound set by LoadTables, or the assignment
                        ' throws.
                        GlobalSettings.UpdateTitles(index) = newString & StringTable.ReadString(199413) & index.ToString
                    End If
                Loop
            End Using


        End If


    End Sub

    ''' <summary>
    ''' Works like LoadTextEntries, but reads a different file and overwrites UpdateFileNames. Each
    ''' value gets its index appended between two fixed strings.
    ''' </summary>
    Public Sub LoadTextEntriesWithSuffix()

        If GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test Then

            Dim h() As String
            Dim s As String
            Dim n As Integer = SeriesModule.SplitByAnyChar(GlobalSettings.ExportFileName, StringTable.ReadString(163827), h)
            For i As Integer = 1 To n - 2
                s &= h(i) & StringTable.ReadString(163827)
            Next i
            s &= StringTable.ReadString(1424978)

            Dim buffer As String
            Dim newString As String
            Dim index As Integer
            Dim length As Integer
            Dim k As Integer
            Using inStream As IO.StreamReader = New IO.StreamReader(s)
                Do While Not inStream.EndOfStream
                    buffer = inStream.ReadLine
                    If Len(buffer) > 0 Then
                        newString = ""
                        index = 0
                        SeriesModule.SplitLeadingInteger(buffer, StringTable.ReadString(37484), index, newString)
                        For k = 1 To 200
                            If Right(newString, 1) = StringTable.ReadString(388185) Then Exit For
                            newString = RTrim(newString & StringTable.ReadString(199251) & inStream.ReadLine)
                        Next k
                        length = newString.Length
                        If length > 2 Then
                            newString = Mid(newString, 2, length - 2)
                        Else
                            newString = ""
                        End If
                        ' The integer index is converted to text implicitly during concatenation.
                        newString &= StringTable.ReadString(1425051) & index & StringTable.ReadString(1425062)
                        GlobalSettings.UpdateFileNames(index) = newString
                    End If
                Loop
            End Using

        End If

    End Sub

	''' <summary>
	''' Reads a named resource line by line into rsaStrings from slot 1 upward, skipping empty
	''' lines. Counting continues from the riStringCount value passed in, so a fresh count needs
	''' zero on entry.
	''' </summary>
	Public Sub ReadResourceLines(ByVal ResourceName As String, ByRef riStringCount As Integer, ByRef rsaStrings() As String)


		Dim p As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly
		Dim strResourceName As String = StringTable.ReadString(1424621)
		Dim s As String = strResourceName & StringTable.ReadString(201514) & ResourceName
		Dim st As IO.Stream = p.GetManifestResourceStream(s)
		Dim ArraySize As Integer = 0
		Dim strLine As String = ""
		' If no such resource exists, both ByRef arguments are returned exactly as passed.
		If st IsNot Nothing Then
			Dim inFile As New IO.StreamReader(st)
			ArraySize = 200
			ReDim rsaStrings(ArraySize)
			While Not inFile.EndOfStream
				strLine = inFile.ReadLine
				If Len(strLine) > 0 Then
					riStringCount += 1
					If riStringCount > ArraySize Then
						ArraySize += 100
						ReDim Preserve rsaStrings(ArraySize)
					End If
					rsaStrings(riStringCount) = strLine
				End If
			End While
			ReDim Preserve rsaStrings(riStringCount)
			inFile.Close()
			inFile.Dispose()
			st.Dispose()
		End If

	End Sub

    ''' <summary>
    ''' tableIndex selects the target: 0 notes, 1 messages, 2 file names, 3 column descriptors, 4
    ''' links, 5 titles. The target array must already be sized by the caller. n returns the index
    ''' of the last non-empty line, which is 0 if there is none, and is left unchanged if the
    ''' resource is missing.
    ''' </summary>
    Public Sub LoadTable(ByVal tableIndex As Integer, ByVal resourceName As String, ByRef p As System.Reflection.Assembly, ByRef n As Integer)

        ' The purpose of this function is to read the resource stream
        ' for the application.  At this point, the stream has to exist or the 
        ' program will not work.  The code does test for errors, but it assumes 
        ' that the strings that exist will remain in each array.  This is true 
        ' because they are written by the machine and not the user.

        Dim st As System.IO.Stream = p.GetManifestResourceStream(resourceName)

        If st IsNot Nothing Then
            Dim inFile As New System.IO.StreamReader(st)
            Dim j As Integer
            Dim s2 As String
            Dim index As Integer


            Dim strWork As String
            Dim act As String
            Dim st_idx, iCnt As Integer
            Dim bsia(0) As String
            Select Case tableIndex
                Case 0
                    While Not inFile.EndOfStream
                        strWork = inFile.ReadLine()
                        If Len(strWork) > 0 Then
                            act = ""
                            SeriesModule.SplitLeadingInteger(strWork, StringTable.ReadString(37484), index, act)
                            GlobalSettings.UpdateNotes(index) = act
                            ' Substitution happens only when the note contains the marker string
                            ' and PrinterName differs from that marker.
                            If InStr(act, StringTable.ReadString(201514)) > 0 And Not GlobalSettings.PrinterName = StringTable.ReadString(201514) Then
                                ' Each occurrence of the marker followed by a digit from 0 to 9
                                ' becomes PrinterName followed by the same digit.
                                For j = 0 To 9
                                    s2 = StringTable.ReadString(201514) & j

                                    GlobalSettings.UpdateNotes(index) = Replace(GlobalSettings.UpdateNotes(index), s2, GlobalSettings.PrinterName & j)
                                Next


                                ' Two compound strings built around the newly inserted PrinterName
                                ' are then replaced with fixed text. This works only because the
                                ' digit pass above has already run.
                                s2 = StringTable.ReadString(686114) & GlobalSettings.PrinterName & StringTable.ReadString(5922)
                                GlobalSettings.UpdateNotes(index) = Replace(GlobalSettings.UpdateNotes(index), s2, StringTable.ReadString(1425073))
                                s2 = StringTable.ReadString(686114) & GlobalSettings.PrinterName & StringTable.ReadString(28406)
                                GlobalSettings.UpdateNotes(index) = Replace(GlobalSettings.UpdateNotes(index), s2, StringTable.ReadString(1425082))

                            End If

                        End If

                    End While

                    ' The last line read must carry the highest index, since the caller trims the
                    ' array to this value.
                    n = index
                Case 1
                    While Not inFile.EndOfStream
                        strWork = inFile.ReadLine()
                        If Len(strWork) > 0 Then
                            act = ""
                            SeriesModule.SplitLeadingInteger(strWork, StringTable.ReadString(37484), index, act)
                            GlobalSettings.UpdateMessages(index) = act
                        End If

                    End While

                    n = index
                Case 2
                    While Not inFile.EndOfStream
                        strWork = inFile.ReadLine()
                        If Len(strWork) > 0 Then
                            act = ""
                            SeriesModule.SplitLeadingInteger(strWork, StringTable.ReadString(37484), index, act)

                            ' This table allows up to 1000 continuation lines, while the link and
                            ' title tables allow 200.
                            For j = 1 To 1000
                                If Right(act, 1) = StringTable.ReadString(388185) Then Exit For
                                act = RTrim(act & StringTable.ReadString(199251) & inFile.ReadLine)
                            Next
                            st_idx = act.Length
                            If st_idx > 2 Then
                                act = Mid(act, 2, st_idx - 2)
                            Else
                                act = ""
                            End If
                            GlobalSettings.UpdateFileNames(index) = act
                        End If
                    End While
                    n = index
                Case 3
                    ReDim bsia(0)
                    While Not inFile.EndOfStream
                        strWork = inFile.ReadLine()
                        If Len(strWork) > 0 Then

                            ' Column lines are split into delimited fields. Field 1 is the index,
                            ' fields 2, 4, 5, 6 and 7 fill the descriptor, and field 3 is not
                            ' read. The text fields are converted to numbers implicitly, so a
                            ' non-numeric field throws.
                            iCnt = SeriesModule.SplitByAnyChar(strWork, StringTable.ReadString(78222), bsia)
                            index = bsia(1)
                            GlobalSettings.ColumnDescriptors(index).TableId = bsia(2)
                            GlobalSettings.ColumnDescriptors(index).ColumnId = bsia(4)
                            ' The footer is the single character whose code is the ColumnId value.
                            GlobalSettings.ColumnDescriptors(index).Footer = ChrW(GlobalSettings.ColumnDescriptors(index).ColumnId)
                            GlobalSettings.ColumnDescriptors(index).RowCount = bsia(5)
                            GlobalSettings.ColumnDescriptors(index).Title = bsia(6)
                            GlobalSettings.ColumnDescriptors(index).ColumnCount = bsia(7)
                            ' ActiveSheetName gathers the footers in file order, one character per
                            ' column line, and is never cleared here.
                            GlobalSettings.ActiveSheetName += GlobalSettings.ColumnDescriptors(index).Footer
                        End If
                    End While
                    n = index
                Case 4
                    While Not inFile.EndOfStream
                        strWork = inFile.ReadLine()
                        If Len(strWork) > 0 Then
                            act = ""
                            SeriesModule.SplitLeadingInteger(strWork, StringTable.ReadString(37484), index, act)
                            For j = 1 To 200
                                If Right(act, 1) = StringTable.ReadString(388185) Then Exit For
                                act = RTrim(act & StringTable.ReadString(199251) & inFile.ReadLine)
                            Next
                            st_idx = act.Length
                            If st_idx > 2 Then
                                act = Mid(act, 2, st_idx - 2)
                            Else
                                act = ""
                            End If
                            GlobalSettings.UpdateLinks(index) = act


                        End If

                    End While

                    n = index
                Case 5
                    While Not inFile.EndOfStream
                        strWork = inFile.ReadLine()

                        If Len(strWork) > 0 Then
                            act = ""
                            SeriesModule.SplitLeadingInteger(strWork, StringTable.ReadString(37484), index, act)
                            For j = 1 To 200
                                If Right(act, 1) = StringTable.ReadString(388185) Then Exit For
                                act = RTrim(act & StringTable.ReadString(199251) & inFile.ReadLine)
                            Next
                            st_idx = act.Length
                            If st_idx > 2 Then
                                act = Mid(act, 2, st_idx - 2)
                            Else
                                act = ""
                            End If
                            GlobalSettings.UpdateTitles(index) = act


                        End If

                    End While
                    n = index
            End Select
            ' The reader is closed first and the underlying stream is disposed last.
            inFile.Close()
            inFile.Dispose()
            st.Dispose()

        End If

    End Sub

End Module
End Namespace
