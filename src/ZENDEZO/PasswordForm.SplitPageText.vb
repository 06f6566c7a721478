' Builds the list of names offered in the cboInterval combo box from the procedure entries in
' GlobalSettings and the _procedureItems table. For each entry, SplitPageText breaks its menu text
' into names in three different ways and stores them in that entry's PageRecord. ApplyRules then
' appends the entry's category text and pieces of the description of each procedure item whose
' Blocks contain the entry's index. PopulateComboBox gathers every record's names, sorts them,
' drops adjacent repeats, fills the combo box and strips a fixed set of string-table texts. Each
' Names array, and PageRecords itself, leaves slot 0 unused and fills from index 1.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PasswordForm
    Inherits System.Windows.Forms.Form

    Private Sub PopulateComboBox()

        ' PageRecords is rebuilt on every call, with one record per procedure entry at indices 1
        ' to MaxProcedureCount.
        ReDim PageRecords(GlobalSettings.MaxProcedureCount)

        For x = 1 To GlobalSettings.MaxProcedureCount
            SplitPageText(PageRecords(x), GlobalSettings.ProcedureEntries(x).MenuText)
            ' SplitPageText must run first, because ApplyRules appends after the last slot that
            ' SplitPageText filled.
            ApplyRules(x, PageRecords(x))
        Next

        Dim MyNames(1000) As String
        Dim TheCount = 0

        For x = 1 To GlobalSettings.MaxProcedureCount
            If PageRecords(x).Names.Length > 1 Then
                ' Starts at 1 because slot 0 of each Names array is never filled.
                For y = 1 To PageRecords(x).Names.Length - 1
                    MyNames(TheCount) = PageRecords(x).Names(y)
                    TheCount = TheCount + 1
                    ' Grows the buffer by 1000 once only one free slot remains, so the next write
                    ' always fits. Unused trailing slots stay Nothing.
                    If TheCount = MyNames.Length - 1 Then ReDim Preserve MyNames(MyNames.Length + 1000)
                Next
            End If
        Next
        ArraySorter.SortLateBoundArray(MyNames.Length - 1, MyNames)

        '***************************************************************


        'REMOVE Duplicates
        Dim k = 0, MyCount = 0
        ' Adjacent comparison removes repeats only because the sort above has placed equal names
        ' next to each other.
        Dim MyNames2(MyNames.Length) As Object

        For k = 1 To MyNames.Length - 1
            If MyNames(k) <> MyNames(k - 1) Then
                MyCount = MyCount + 1
                MyNames2(MyCount - 1) = MyNames(k)
            End If
        Next

        ' Trims to the names actually kept. When MyCount is 0 this becomes ReDim (-1), an empty
        ' array, so AddRange adds nothing.
        ReDim Preserve MyNames2(MyCount - 1)
        cboInterval.Items.AddRange(MyNames2)

        ' Each Remove takes out the first matching item if present and does nothing otherwise. A
        ' single call per text is enough because repeats were already removed.
        cboInterval.Items.Remove(StringTable.ReadString(306616))
        cboInterval.Items.Remove(StringTable.ReadString(306623))
        cboInterval.Items.Remove(StringTable.ReadString(306630))
        cboInterval.Items.Remove(StringTable.ReadString(306635))
        cboInterval.Items.Remove(StringTable.ReadString(306642))
        cboInterval.Items.Remove(StringTable.ReadString(39371))
        cboInterval.Items.Remove(StringTable.ReadString(306647))
        cboInterval.Items.Remove(StringTable.ReadString(306652))
        cboInterval.Items.Remove(StringTable.ReadString(306657))
        cboInterval.Items.Remove(StringTable.ReadString(306662))
        cboInterval.Items.Remove(StringTable.ReadString(39190))
        cboInterval.Items.Remove(StringTable.ReadString(306673))
        cboInterval.Items.Remove(StringTable.ReadString(306680))
        cboInterval.Items.Remove(StringTable.ReadString(306689))
        cboInterval.Items.Remove(StringTable.ReadString(306698))
        cboInterval.Items.Remove(StringTable.ReadString(306703))
        cboInterval.Items.Remove(StringTable.ReadString(306706))
        cboInterval.Items.Remove(StringTable.ReadString(2922))
        cboInterval.Items.Remove(StringTable.ReadString(2885))
        cboInterval.Items.Remove(StringTable.ReadString(306711))
        cboInterval.Items.Remove(StringTable.ReadString(306714))
        cboInterval.Items.Remove(StringTable.ReadString(306717))
        cboInterval.Items.Remove(StringTable.ReadString(306720))
        cboInterval.Items.Remove(StringTable.ReadString(306723))
        cboInterval.Items.Remove(StringTable.ReadString(181898))
        cboInterval.Items.Remove(StringTable.ReadString(306726))
        cboInterval.Items.Remove(StringTable.ReadString(42596))
        cboInterval.Items.Remove(StringTable.ReadString(306729))
        cboInterval.Items.Remove(StringTable.ReadString(306732))
        cboInterval.Items.Remove(StringTable.ReadString(306735))
        cboInterval.Items.Remove(StringTable.ReadString(295317))
        cboInterval.Items.Remove(StringTable.ReadString(202338))
        cboInterval.Items.Remove(StringTable.ReadString(2962))
        cboInterval.Items.Remove(StringTable.ReadString(29421))
        cboInterval.Items.Remove(StringTable.ReadString(20632))
        cboInterval.Items.Remove(StringTable.ReadString(306738))
        cboInterval.Items.Remove(StringTable.ReadString(306745))
        cboInterval.Items.Remove(StringTable.ReadString(306752))
        cboInterval.Items.Remove(StringTable.ReadString(306757))
        cboInterval.Items.Remove(StringTable.ReadString(306764))
        cboInterval.Items.Remove(StringTable.ReadString(306771))

    End Sub
    ''' <summary>
    ''' Fills c.Names from index 1 with three splits of one menu string, so a name can appear more
    ''' than once in a record.
    ''' </summary>
    Private Sub SplitPageText(ByRef c As EstimateTypes.PageRecord, ByVal MenuOptions As String)

        Dim m(), m2(), m3() As String
        Dim x, Total As Integer
        Dim Menu1, Menu2 As String

        x = SeriesModule.SplitByAnyChar(MenuOptions, StringTable.ReadString(37484), m)

        ' Sizes for twice the first split's count. The ReDims that follow grow the array as each
        ' later split adds its count.
        ReDim c.Names(x + x)
        Total = 0
        For y = 1 To x
            Total = Total + 1
            c.Names(Total) = m(y)
        Next

        ' These two replacements clear texts from MenuOptions before the second and third splits,
        ' which work on the text as left by these calls.
        Menu1 = StringTable.ReadString(37224)
        Menu2 = ""
        ListSamples.ReplaceCharacter(MenuOptions, Menu1, Menu2)
        Menu1 = StringTable.ReadString(37525)
        Menu2 = ""
        ListSamples.ReplaceCharacter(MenuOptions, Menu1, Menu2)

        ' Only this copy gets the extra replacement, so the second split and the split of
        ' MenuOptions below can differ.
        Dim MyOptions As String = MenuOptions
        ListSamples.ReplaceCharacter(MyOptions, StringTable.ReadString(295317), StringTable.ReadString(50523))

        Dim PubCount = SeriesModule.NormalizeAndSplit(MyOptions, m2)
        ReDim Preserve c.Names(Total + PubCount)
        For i = 1 To PubCount
            Total = Total + 1
            c.Names(Total) = m2(i)
        Next

        Dim TooCount = SeriesModule.NormalizeAndSplit(MenuOptions, m3)
        ' Over-reserves because Total already includes PubCount. The trim below drops the unused
        ' slots.
        ReDim Preserve c.Names(Total + PubCount + TooCount)
        For i = 1 To TooCount
            Total = Total + 1
            c.Names(Total) = m3(i)
        Next

        ReDim Preserve c.Names(Total)

    End Sub
    ''' <summary>
    ''' CurrentLanguage is the procedure index x passed by PopulateComboBox. It selects both the
    ''' category text and which procedure items apply.
    ''' </summary>
    Private Sub ApplyRules(ByVal CurrentLanguage As Integer, ByRef MyStruct As EstimateTypes.PageRecord)

        ' This is the last filled slot, because SplitPageText trimmed Names to its final count.
        Dim StartCount = MyStruct.Names.GetUpperBound(0)
        Dim Len2 = _procedureItems.GetUpperBound(0)

        Dim q(0), q2(0), q3(0) As String

        ReDim Preserve MyStruct.Names(StartCount + 1)

        Dim Cats As String = GlobalSettings.ProcedureEntries(CurrentLanguage).CategoryText
        Cats = Replace(Cats, StringTable.ReadString(202333), StringTable.ReadString(202338))
        StartCount = StartCount + 1
        ' The whole category text, with one substitution, is kept as a single name before it is
        ' also split into tokens.
        MyStruct.Names(StartCount) = Cats

        Cats = Replace(Cats, StringTable.ReadString(306778), StringTable.ReadString(50523))
        Cats = Replace(Cats, StringTable.ReadString(1753), StringTable.ReadString(50523))
        Dim MyCount = SeriesModule.NormalizeAndSplit(Cats, q3)
        If MyCount >= 1 Then

            ReDim Preserve MyStruct.Names(StartCount + MyCount)
            For i = 1 To MyCount
                StartCount = StartCount + 1
                MyStruct.Names(StartCount) = q3(i)
            Next

        End If

        Dim k, l, m As Integer

        For k = 1 To Len2
            With _procedureItems(k)
                ' The first item with no rows ends the scan, so any items after it are never
                ' considered.
                If .Rows <= 0 Then Exit For
                If .Blocks.Contains(CurrentLanguage) Then
                    ' q3 is reused here and overwritten for each matching item. q is likewise
                    ' overwritten by each split below.
                    MyCount = SeriesModule.SplitByAnyChar(.Description, StringTable.ReadString(244249), q3)
                    If MyCount >= 1 Then

                        m = SeriesModule.NormalizeAndSplit(.Description, q)
                        ' Reserves m + 5 slots past StartCount. Every name appended for this item
                        ' must fit within that space, and the surplus is trimmed at the end.
                        ReDim Preserve MyStruct.Names(StartCount + m + 5)
                        If InStr(.Description, StringTable.ReadString(305293)) > 0 Then
                            StartCount = StartCount + 1
                            MyStruct.Names(StartCount) = StringTable.ReadString(306785)
                        End If

                        If InStr(.Description, StringTable.ReadString(131610)) > 0 Then
                            StartCount = StartCount + 1
                            MyStruct.Names(StartCount) = StringTable.ReadString(306796)
                        End If

                        For z = 1 To MyCount
                            ' A part holding the first marker is split on the characters of
                            ' 244237, a part holding the second is split on 295317, and any other
                            ' part is kept whole. All results are trimmed.
                            If InStr(q3(z), StringTable.ReadString(306778)) > 0 Then
                                l = SeriesModule.SplitByAnyChar(q3(z), StringTable.ReadString(244237), q)
                                For y = 1 To l
                                    StartCount = StartCount + 1
                                    MyStruct.Names(StartCount) = Trim(q(y))
                                Next
                            ElseIf InStr(q3(z), StringTable.ReadString(1753)) > 0 Then
                                l = SeriesModule.SplitByAnyChar(q3(z), StringTable.ReadString(295317), q)
                                For y = 1 To l
                                    StartCount = StartCount + 1
                                    MyStruct.Names(StartCount) = Trim(q(y))
                                Next
                            Else
                                StartCount = StartCount + 1
                                MyStruct.Names(StartCount) = Trim(q3(z))
                            End If
                        Next
                    End If
                End If
            End With
        Next

        ' Trims Names to exactly the slots filled, which leaves the record ready to be read by
        ' PopulateComboBox.
        ReDim Preserve MyStruct.Names(StartCount)

    End Sub
    Private Sub OnFormShown(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Focus goes to the combo box before SearchPages runs when the form is first shown.
        cboInterval.Focus()
        SearchPages()

    End Sub

End Class
End Namespace
