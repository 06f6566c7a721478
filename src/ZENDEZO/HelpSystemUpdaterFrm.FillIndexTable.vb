' Builds a help index table by copying every procedure entry into an index array and then
' appending a fixed run of extra pages at consecutive numbers after them. Each extra page's number
' is added to one of several separator-joined group lists in hlp. Right after some of these pages
' are numbered, the contents tree is scanned and a placeholder is replaced with that page's
' number, so each scan must come after its page's increment. At the end, a trailing separator is
' trimmed from each group list.
Imports Reporting

Namespace ZENDEZO
Partial Public Class HelpSystemUpdaterFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All four arguments are ByRef. h and hlp are reallocated here, so whatever the caller passed
    ''' in is discarded. On return, html_num holds the index of the last page written, which is
    ''' MaxProcedureCount + 29. toc is changed in place. Index 0 of h and of hlp is never written.
    ''' The copies read GlobalSettings.ProcedureEntries at indices 1 through MaxProcedureCount and
    ''' also at the fixed indices 23, 93, 140, 260, 287, 297, 298 and 537.
    ''' </summary>
    Private Sub FillIndexTable(ByRef html_num As Integer, ByRef h As Licensing.IndexEntry() _
                               , ByRef hlp() As String, ByRef toc As Licensing.IndexBook)

        Dim i, j, k As Integer

        ' The 100 spare slots hold the extra pages appended below. There are 29 of them, so the
        ' highest index used is MaxProcedureCount + 29, well inside the bound.
        ReDim h(GlobalSettings.MaxProcedureCount + 100)

        ' This ReDim has no Preserve, so every group list starts as Nothing. Concatenating Nothing
        ' with a number gives just the number. Only slots 1 to 5 and 7 are filled; slots 6 and 8
        ' to 10 stay Nothing.
        ReDim hlp(10)

        For i = 1 To GlobalSettings.MaxProcedureCount
            ' Replace with binary compare is case-sensitive. With the default count it substitutes
            ' every occurrence in the title, not only the first. Author and Subject are copied
            ' unchanged.
            h(i).Title = Replace(GlobalSettings.ProcedureEntries(i).Title, StringTable.ReadString(202333), StringTable.ReadString(202338), , , vbBinaryCompare)
            h(i).Author = GlobalSettings.ProcedureEntries(i).Author
            h(i).Subject = GlobalSettings.ProcedureEntries(i).Subject
        Next i

        ' Extra pages are numbered directly after the last procedure. For example, with
        ' MaxProcedureCount = 600 this page is 601, the next is 602, and the last is 629.
        html_num = GlobalSettings.MaxProcedureCount + 1
        h(html_num).Title = StringTable.ReadString(201696)
        h(html_num).Author = GlobalSettings.SourceFilePath & StringTable.ReadString(202341)
        h(html_num).Subject = StringTable.ReadString(202366)

        ' Group 1 receives only this page and no separator, so in the example hlp(1) is "601".
        hlp(1) = hlp(1) & html_num

        ' Every following page uses the same steps: increment html_num, fill Title, Author and
        ' Subject, then append the number and a separator to a group. Group 2 takes the next five
        ' pages, 602 to 606 in the example.
        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(202375)
        h(html_num).Author = GlobalSettings.SourceFilePath & StringTable.ReadString(202410)
        h(html_num).Subject = StringTable.ReadString(2224)

        hlp(2) = hlp(2) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(202447)
        ' For pages built only from string-table text, Author is set to the same text as Title
        ' rather than to a separate value.
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(202470)

        hlp(2) = hlp(2) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(202479)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(202512)

        hlp(2) = hlp(2) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(202521)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(202548)

        hlp(2) = hlp(2) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(202557)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(202610)

        hlp(2) = hlp(2) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        ' Some extra pages reuse a procedure entry at a fixed index, so the same title appears
        ' both in its procedure slot and here under a new number.
        h(html_num).Title = GlobalSettings.ProcedureEntries(140).Title
        h(html_num).Author = GlobalSettings.ProcedureEntries(140).Author
        h(html_num).Subject = GlobalSettings.ProcedureEntries(140).Subject

        ' Group 3 collects the sixteen pages from here through the one built from
        ' ProcedureEntries(298), which are 607 to 622 in the example.
        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(202619)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(202646)

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(202655)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(202686)

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(202695)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(202750)

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(202759)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(202788)

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(202797)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(202826)

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = GlobalSettings.ProcedureEntries(537).Title
        h(html_num).Author = GlobalSettings.ProcedureEntries(537).Author
        h(html_num).Subject = GlobalSettings.ProcedureEntries(537).Subject

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = GlobalSettings.ProcedureEntries(93).Title
        h(html_num).Author = GlobalSettings.ProcedureEntries(93).Author
        h(html_num).Subject = GlobalSettings.ProcedureEntries(93).Subject

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = GlobalSettings.ProcedureEntries(23).Title
        h(html_num).Author = GlobalSettings.ProcedureEntries(23).Author
        h(html_num).Subject = GlobalSettings.ProcedureEntries(23).Subject

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(202835)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(202866)

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(202875)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(202892)

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(202901)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(202916)

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = GlobalSettings.ProcedureEntries(260).Title
        h(html_num).Author = GlobalSettings.ProcedureEntries(260).Author
        h(html_num).Subject = GlobalSettings.ProcedureEntries(260).Subject

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = GlobalSettings.ProcedureEntries(287).Title
        h(html_num).Author = GlobalSettings.ProcedureEntries(287).Author
        h(html_num).Subject = GlobalSettings.ProcedureEntries(287).Subject

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = GlobalSettings.ProcedureEntries(297).Title
        h(html_num).Author = GlobalSettings.ProcedureEntries(297).Author
        h(html_num).Subject = GlobalSettings.ProcedureEntries(297).Subject

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = GlobalSettings.ProcedureEntries(298).Title
        h(html_num).Author = GlobalSettings.ProcedureEntries(298).Author
        h(html_num).Subject = GlobalSettings.ProcedureEntries(298).Subject

        hlp(3) = hlp(3) & html_num & StringTable.ReadString(37484)

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(202925)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(202984)

        ' This page, 623 in the example, starts group 4.
        hlp(4) = hlp(4) & html_num & StringTable.ReadString(37484)

        'put the page number into the contents tree
        For i = 1 To toc.Count
            ' Every node's Destination and the Target of sections 1 through Depth are rewritten.
            ' This runs right after the increment so the placeholder becomes 623 in the example.
            ' If no node contains the placeholder, nothing changes.
            toc.Nodes(i).Destination = Replace(toc.Nodes(i).Destination, StringTable.ReadString(202993), CStr(html_num))
            For j = 1 To toc.Nodes(i).Depth
                toc.Nodes(i).Sections(j).Target = Replace(toc.Nodes(i).Sections(j).Target, StringTable.ReadString(202993), CStr(html_num))
            Next j
        Next i

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(203008)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(203053)

        hlp(4) = hlp(4) & html_num & StringTable.ReadString(37484)

        ' The same rewrite is done for page 624 with its own placeholder. Each placeholder is tied
        ' to one page number, so moving a page block would give these links a different number.
        For i = 1 To toc.Count
            toc.Nodes(i).Destination = Replace(toc.Nodes(i).Destination, StringTable.ReadString(203062), CStr(html_num))
            For j = 1 To toc.Nodes(i).Depth
                toc.Nodes(i).Sections(j).Target = Replace(toc.Nodes(i).Sections(j).Target, StringTable.ReadString(203062), CStr(html_num))
            Next j
        Next i

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(203077)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(203112)

        ' Group 5 holds pages 625 to 628 in the example.
        hlp(5) = hlp(5) & html_num & StringTable.ReadString(37484)

        ' Unlike the other scans, this one also reaches Items 1 through Level inside each section,
        ' so links nested at that depth are resolved only for this page's placeholder.
        For i = 1 To toc.Count
            toc.Nodes(i).Destination = Replace(toc.Nodes(i).Destination, StringTable.ReadString(203121), CStr(html_num))
            For j = 1 To toc.Nodes(i).Depth
                toc.Nodes(i).Sections(j).Target = Replace(toc.Nodes(i).Sections(j).Target, StringTable.ReadString(203121), CStr(html_num))
                For k = 1 To toc.Nodes(i).Sections(j).Level
                    toc.Nodes(i).Sections(j).Items(k).Target = Replace(toc.Nodes(i).Sections(j).Items(k).Target, StringTable.ReadString(203121), CStr(html_num))
                Next k
            Next j
        Next i

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(203136)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(203175)

        hlp(5) = hlp(5) & html_num & StringTable.ReadString(37484)

        ' Each of the pages 626, 627 and 628 in the example has its own placeholder, replaced in
        ' node destinations and section targets only.
        For i = 1 To toc.Count
            toc.Nodes(i).Destination = Replace(toc.Nodes(i).Destination, StringTable.ReadString(203184), CStr(html_num))
            For j = 1 To toc.Nodes(i).Depth
                toc.Nodes(i).Sections(j).Target = Replace(toc.Nodes(i).Sections(j).Target, StringTable.ReadString(203184), CStr(html_num))
            Next j
        Next i

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(203197)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(203222)

        hlp(5) = hlp(5) & html_num & StringTable.ReadString(37484)

        For i = 1 To toc.Count
            toc.Nodes(i).Destination = Replace(toc.Nodes(i).Destination, StringTable.ReadString(203231), CStr(html_num))
            For j = 1 To toc.Nodes(i).Depth
                toc.Nodes(i).Sections(j).Target = Replace(toc.Nodes(i).Sections(j).Target, StringTable.ReadString(203231), CStr(html_num))
            Next j
        Next i

        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(203244)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(203273)

        hlp(5) = hlp(5) & html_num & StringTable.ReadString(37484)

        For i = 1 To toc.Count
            toc.Nodes(i).Destination = Replace(toc.Nodes(i).Destination, StringTable.ReadString(203282), CStr(html_num))
            For j = 1 To toc.Nodes(i).Depth
                toc.Nodes(i).Sections(j).Target = Replace(toc.Nodes(i).Sections(j).Target, StringTable.ReadString(203282), CStr(html_num))
            Next j
        Next i

        ' The last page, 629 in the example, goes to group 7, skipping group 6.
        html_num = html_num + 1
        h(html_num).Title = StringTable.ReadString(201753)
        h(html_num).Author = h(html_num).Title
        h(html_num).Subject = StringTable.ReadString(203295)

        ' As elsewhere, the number is appended with a separator, which the loop below trims.
        hlp(7) = hlp(7) & html_num & StringTable.ReadString(37484)

        'remove the trailing separator from each list
        For i = 1 To UBound(hlp)
            ' Comparing Nothing with "" is True in Visual Basic, so slots that were never filled,
            ' such as 6, are skipped here.
            If hlp(i) <> "" Then
                ' Only the last character is tested. For example, if hlp(2) ends in "606" followed
                ' by the separator, it becomes a list that ends in "606". hlp(1) has no separator
                ' and is left as it is.
                If Strings.Right(hlp(i), 1) = StringTable.ReadString(37484) Then
                    hlp(i) = Strings.Left(hlp(i), hlp(i).Length - 1)
                End If
            End If
        Next i

    End Sub

End Class
End Namespace
