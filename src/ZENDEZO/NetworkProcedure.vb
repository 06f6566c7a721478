Namespace ZENDEZO
''' <summary>
''' What the network procedures of the procedure window share (MinSpanTreeCode,
''' ShortestRouteCode, MaxFlowCode, MinCostFlowCode; TransshipmentCode runs MinCostFlowCode):
''' reading the arcs of the network from the data window's rows (from-node in panel slot 2,
''' to-node in slot 3, then their value columns), numbering the nodes, and writing the report the
''' way TransAlgCode and AssignmentCode write theirs.
''' </summary>
Public MustInherit Class NetworkProcedure

    ''' <summary>
    ''' Rows read from the sheet. Keys(r, k) is the text of node column k, Values(r, k) the number in
    ''' value column k (-1.7E+308 when an optional cell is missing). Names holds the column names
    ''' from 1, the node columns first, then the value columns; a column with no variable has none.
    ''' </summary>
    Protected Structure NetworkTable
        Dim Count As Integer
        Dim Keys(,) As String
        Dim Values(,) As Double
        Dim Names() As String
    End Structure

    Friend ChartOptions As Reporting2.HeType
    Friend Rulers(9) As Reporting2.RulerType
    Friend P() As Reporting2.PanelObjType
    Protected Main As PanelFrm
    Protected FormatString As String = StringTable.ReadString(2885)
    ''' <summary>The arcs; Ends(a, 1) and Ends(a, 2) number the from-node and to-node of arc a.</summary>
    Protected Arcs As NetworkTable
    Protected Ends(,) As Integer
    ''' <summary>The node names, numbered from 0.</summary>
    Protected Nodes As List(Of String)

    ''' <summary>
    ''' The procedure's own steps once the arcs are read: Nothing when the report is written, or
    ''' the message to show when the input does not do.
    ''' </summary>
    Protected MustOverride Function Solve() As String

    ''' <summary>
    ''' Runs the procedure the way the sibling procedures run: reads the arcs with the given value
    ''' slots (the first required), numbers the nodes named in namedSlots first (0, 1, ...) so they
    ''' have a number even when no arc names them, then solves. A run-time error shows the error
    ''' message.
    ''' </summary>
    Friend Sub Run(ByVal Panel() As Reporting2.PanelObjType, ByVal Page As PanelFrm, ByVal valueSlots() As Integer, ByVal namedSlots() As Integer)
        Dim Msg As String
        P = Panel
        Main = Page
        AutoReportModule.InitRuler(ChartOptions.TitleRuler)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

        On Error GoTo ErrorExit
        Msg = StringTable.ReadString(871588)
        If Not ReadTable({2, 3}, valueSlots, 1, Arcs) OrElse Arcs.Count <= 0 Then GoTo Msg_Exit
        Nodes = New List(Of String)
        For Each slot As Integer In namedSlots
            If Not Nodes.Contains(NamedNode(slot)) Then Nodes.Add(NamedNode(slot))
        Next
        NumberNodes(Arcs, {1, 2}, Ends)
        Msg = Solve()
        If Msg IsNot Nothing Then GoTo Msg_Exit

Common_Exit:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

ErrorExit:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume Common_Exit

Msg_Exit:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(Msg)
    End Sub

    ''' <summary>The node that the panel's slot names (its text, as node cells are read).</summary>
    Protected Function NamedNode(ByVal slot As Integer) As String
        Return Trim(CStr(P(slot).V(0)))
    End Function

    ''' <summary>
    ''' Reads one row per sheet row that passes the filter and has every node cell and every
    ''' required value cell. The first requiredCount value slots must name a variable, the others
    ''' may be left empty. Returns False when a node slot or a required value slot names none.
    ''' </summary>
    Protected Function ReadTable(ByVal keySlots() As Integer, ByVal valueSlots() As Integer, ByVal requiredCount As Integer, ByRef table As NetworkTable) As Boolean
        Dim numKeys As Integer = keySlots.Length
        Dim numCols As Integer = numKeys + valueSlots.Length
        Dim varNos(numCols) As Integer
        Dim VarType(numCols) As Values.ValueType
        Dim listNum As Integer
        Dim listVars() As Integer
        Dim LabelOption As Integer
        Dim MaxVarNo As Integer = 1
        Dim NumMissing As Integer
        Dim k, r, numRows As Integer

        ListSamples.LoadDefaultSizes(LabelOption, 0)
        ReDim table.Names(numCols)
        For k = 0 To numCols
            table.Names(k) = ""
        Next k
        For k = 1 To numCols
            Dim slot As Integer = If(k <= numKeys, keySlots(k - 1), valueSlots(k - numKeys - 1))
            Dim required As Boolean = (k <= numKeys + requiredCount)
            listNum = 0
            SpecParser.ParseIndexList(If(required, 1, 0), P(slot).V(0), GlobalSettings.FirstRowIndex, listNum, listVars, False, "")
            If listNum >= 1 Then
                varNos(k) = listVars(1)
            ElseIf required Then
                Return False
            End If
            With VarType(k)
                .VarNo = varNos(k)
                If .VarNo > MaxVarNo Then MaxVarNo = .VarNo
                If k <= numKeys Then .InternalType = Enums._InternalType.Text
                If .VarNo > 0 Then table.Names(k) = Trim(ProcDataHelpers.FormatValueLabel(LabelOption, 0, 0, .VarNo))
            End With
        Next k

        Dim VarValue(MaxVarNo) As Object
        numRows = ProcDataHelpers.GetNonEmptyRowCount()
        ReDim table.Keys(numRows, numKeys)
        ReDim table.Values(numRows, valueSlots.Length)
        table.Count = 0
        For r = 1 To numRows
            ' Every 1000 sheet rows the loop checks for cancel and posts progress.
            If (r Mod 1000) = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(Main.RichTextBox_Notes, StringTable.ReadString(570508) & r)
            End If
            If FilterEvaluator.CanShowRow(r, True) Then
                ProcDataHelpers.LoadRowValuesOrBlank(r, numCols, VarType, VarValue, NumMissing)
                Dim usable As Boolean = True
                For k = 1 To numKeys + requiredCount
                    If VarType(k).IsMissing Then usable = False
                Next k
                If usable Then
                    table.Count += 1
                    For k = 1 To numKeys
                        table.Keys(table.Count, k) = Trim(CStr(VarValue(VarType(k).VarNo)))
                    Next k
                    For k = numKeys + 1 To numCols
                        If VarType(k).VarNo > 0 AndAlso Not VarType(k).IsMissing Then
                            table.Values(table.Count, k - numKeys) = CDbl(VarValue(VarType(k).VarNo))
                        Else
                            table.Values(table.Count, k - numKeys) = -1.7E+308
                        End If
                    Next k
                End If
            End If
        Next r
        Return True
    End Function

    ''' <summary>
    ''' Numbers the nodes named in the given key columns of table, adding those not yet in Nodes
    ''' in order of first appearance, and gives each row's node number per column in index(r, k).
    ''' </summary>
    Protected Sub NumberNodes(ByRef table As NetworkTable, ByVal keyCols() As Integer, ByRef index(,) As Integer)
        Dim lookup As New Dictionary(Of String, Integer)
        For Each name As String In Nodes
            lookup(name) = lookup.Count
        Next
        ReDim index(table.Count, keyCols.Length)
        For r As Integer = 1 To table.Count
            For k As Integer = 1 To keyCols.Length
                Dim key As String = table.Keys(r, keyCols(k - 1))
                If Not lookup.ContainsKey(key) Then
                    lookup(key) = Nodes.Count
                    Nodes.Add(key)
                End If
                index(r, k) = lookup(key)
            Next k
        Next r
    End Sub

    ''' <summary>
    ''' Writes the report as the sibling procedures do: panel option 6 writes the result lines
    ''' (from-node, to-node, the arc's first value, then resultCols - 3 computed values) with their
    ''' total line (totalId) and, where given, the solver's status; option 5 writes the rows of each
    ''' table as read (its numKeys node columns and first valueCols value columns).
    ''' </summary>
    Protected Sub WriteReport(ByVal titleId As Integer, ByVal resultTitleId As Integer, ByVal resultCols As Integer, ByVal result As List(Of Object()), ByVal totalId As Integer, ByVal total As Double,
                              ByVal status As String, ByVal listTitleId As Integer, ByVal tables() As NetworkTable, ByVal numKeys() As Integer, ByVal valueCols() As Integer)
        AutoReportModule.ResetDocumentState(ChartOptions)
        AutoReportModule.SetTabs(Rulers(1), 7, 0.5, 2, 2.75, 3.75, 4.75, 5.75, 6.75, 0, 0, 0, 0, 0, 0, 0)
        ChartOptions.Ptt.Title = StringTable.ReadString(titleId)
        StyleMapper.AppendLine(Main.RichTextBox_Notes, StringTable.ReadString(824048))
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
        If P(6).V(0) <> 0 Then
            Dim resultHeaders() As String = Enumerable.Repeat("", resultCols).ToArray()
            Array.Copy(Arcs.Names, 1, resultHeaders, 0, 3)
            WriteSection(StringTable.ReadString(resultTitleId), resultHeaders, result, totalId, total, status)
        End If
        If P(5).V(0) <> 0 Then
            For t As Integer = 0 To tables.Length - 1
                Dim headers(numKeys(t) + valueCols(t) - 1) As String
                Array.Copy(tables(t).Names, 1, headers, 0, headers.Length)
                WriteSection(StringTable.ReadString(listTitleId), headers, TableLines(tables(t), numKeys(t), valueCols(t)), 0, 0, Nothing)
            Next t
        End If
        Dim sections(1) As Reporting2.SectionListType
        Dim MessageTable(23) As String
        AutoReportModule.ReadSectionList(0, 0, sections, MessageTable)
        Main.BuildProcSettingsReport(1, ChartOptions)
    End Sub

    ''' <summary>
    ''' Writes one section: a title, a header row, one line per row of cells (2 to 5 cells each),
    ''' then, when totalId is not 0, the total line under it and, when status is given, the
    ''' solver's status below the table.
    ''' </summary>
    Private Sub WriteSection(ByVal title As String, ByVal headers() As String, ByVal rows As List(Of Object()), ByVal totalId As Integer, ByVal total As Double, ByVal status As String)
        StyleMapper.AppendLine(Main.RichTextBox_Notes, StringTable.ReadString(824048))
        AutoReportModule.SetReportTitleOnly(title, 0, ChartOptions)
        WriteCells(headers, True)
        For Each cells As Object() In rows
            WriteCells(cells, False)
        Next
        If totalId <> 0 Then
            AutoReportModule.AppendRow(ChartOptions)
            Dim totalLine(headers.Length - 1) As Object
            totalLine(0) = StringTable.ReadString(totalId)
            totalLine(headers.Length - 1) = ListSamples.FormatNumberValue(total, FormatString)
            WriteCells(totalLine, False)
        End If
        If status IsNot Nothing Then
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(936797) & status, 0, ChartOptions, 0)
        End If
        AutoReportModule.SetColumnJustificationAt(2, MatrixPrintHelpers.Defaults.Left, ChartOptions)
        AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub

    Private Sub WriteCells(ByVal c() As Object, ByVal heading As Boolean)
        Select Case c.Length
            Case 2
                If heading Then
                    AutoReportModule.Invoke(c(0), 0, c(1), 0, ChartOptions)
                Else
                    AutoReportModule.AppendValues(c(0), 0, c(1), 0, ChartOptions, "", 0)
                End If
            Case 3
                If heading Then
                    AutoReportModule.Invoke(c(0), 0, c(1), 0, c(2), 0, ChartOptions)
                Else
                    AutoReportModule.AppendValues(c(0), 0, c(1), 0, c(2), 0, ChartOptions, "", 0)
                End If
            Case 4
                If heading Then
                    AutoReportModule.Invoke(c(0), 0, c(1), 0, c(2), 0, c(3), 0, ChartOptions)
                Else
                    AutoReportModule.AppendValues(c(0), 0, c(1), 0, c(2), 0, c(3), 0, ChartOptions, "", 0)
                End If
            Case Else
                If heading Then
                    AutoReportModule.Invoke(c(0), 0, c(1), 0, c(2), 0, c(3), 0, c(4), 0, ChartOptions)
                Else
                    AutoReportModule.AppendValues(c(0), 0, c(1), 0, c(2), 0, c(3), 0, c(4), 0, ChartOptions, "", 0)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The rows of table as report lines: the node cells as read, then the first valueCols value
    ''' columns formatted (a missing optional value stays blank).
    ''' </summary>
    Private Function TableLines(ByRef table As NetworkTable, ByVal numKeys As Integer, ByVal valueCols As Integer) As List(Of Object())
        Dim lines As New List(Of Object())
        For r As Integer = 1 To table.Count
            Dim values(valueCols - 1) As Double
            For k As Integer = 1 To valueCols
                values(k - 1) = table.Values(r, k)
            Next k
            lines.Add(RowLine(table, r, numKeys, values))
        Next r
        Return lines
    End Function

    ''' <summary>One report line: the first numKeys node cells of row r, then the values formatted.</summary>
    Protected Function RowLine(ByRef table As NetworkTable, ByVal r As Integer, ByVal numKeys As Integer, ByVal ParamArray values() As Double) As Object()
        Dim cells(numKeys + values.Length - 1) As Object
        For k As Integer = 1 To numKeys
            cells(k - 1) = table.Keys(r, k)
        Next k
        For k As Integer = 1 To values.Length
            cells(numKeys + k - 1) = ListSamples.FormatNumberValue(values(k - 1), FormatString)
        Next k
        Return cells
    End Function

    ''' <summary>The sibling procedures' text for a solver status.</summary>
    Protected Shared Function StatusText(ByVal status As Integer) As String
        Select Case status
            Case 1, 3
                Return StringTable.ReadString(936099)
            Case 2
                Return StringTable.ReadString(936144)
            Case 4
                Return StringTable.ReadString(936267)
            Case 5
                Return StringTable.ReadString(936310)
            Case Else
                Return StringTable.ReadString(936357)
        End Select
    End Function

End Class
End Namespace
