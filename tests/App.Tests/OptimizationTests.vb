''' <summary>
''' The minimum-cost flow procedure of the procedure window (id 369) builds a linear program from
''' the arcs and nodes in the data window, solves it through the LinearProgram stand-in
''' (MathNet.Numerics) and writes the flows and the least cost into the report window; the
''' transshipment (380) solves it with no capacities. The minimum spanning tree (366), shortest
''' route (367) and maximum flow (368) read their networks the same way.
''' </summary>
Public Class OptimizationTests

    <Fact>
    Public Sub MinCostFlowSolvesATwoArcProgramAndReportsTheLeastCost()
        ' Two arcs from S to T: x1 costs 3 a unit and carries at most 4, x2 costs 5 and has no
        ' capacity; S supplies 6 and T takes 6 (supply -6), so x1 + x2 = 6. The cheap arc fills
        ' first: x1 = 4, x2 = 2, least cost 3 * 4 + 5 * 2 = 22. One line per arc that carries
        ' flow (from, to, cost, flow), then the total; the blank store's column separator is
        ' empty, so the cells of a line run together.
        Dim shown As String = RunMinCostFlow(6, -6)
        Assert.Contains("ST34", shown)
        Assert.Contains("ST52", shown)
        Assert.Contains("22", shown.Substring(shown.IndexOf("ST52") + 4))
    End Sub

    <Fact>
    Public Sub MinCostFlowLeavesASurplusOfSupplyOrDemandUnshipped()
        ' S supplies 8 but T takes 6: S may keep 2 (x1 + x2 <= 8, x1 + x2 = 6). S supplies 6 but
        ' T asks 8: T goes short by 2 (x1 + x2 = 6, x1 + x2 <= 8). Both ship 6 as above, cost 22.
        For Each supplies As Integer() In {({8, -6}), ({6, -8})}
            Dim shown As String = RunMinCostFlow(supplies(0), supplies(1))
            Assert.Contains("ST34", shown)
            Assert.Contains("ST52", shown)
            Assert.Contains("22", shown.Substring(shown.IndexOf("ST52") + 4))
        Next
    End Sub

    ''' <summary>Runs procedure 369 on the two arcs from S to T with the given node supplies.</summary>
    Private Function RunMinCostFlow(ByVal supplyS As Integer, ByVal supplyT As Integer) As String
        ' The report window's Load stops at HelpMenuHandlers.AttachMenuHandlers (menu items the
        ' window lacks); Mono then closes every form unless the application handles the fault.
        Dim loadFaults As New List(Of Exception)
        Dim keepFault As Threading.ThreadExceptionEventHandler = Sub(sender, e) loadFaults.Add(e.Exception)
        AddHandler System.Windows.Forms.Application.ThreadException, keepFault
        Try
            AutoReportModule.InitializeOutputFrames()
            ' The start reads the report font from the settings.
            GlobalSettings.CurrentTextLine.Font.FontName = "Arial"
            GlobalSettings.CurrentTextLine.Font.Size = 10

            ' Columns: from, to, cost, capacity, node, supply.
            Dim sheet = AppHost.Forms.GetGrdForm().Sheet
            sheet.ClearRange(-1, -1, 0, 0, True)
            Dim cells(,) As Object = {{"S", "T", 3, 4, "S", supplyS}, {"S", "T", 5, Nothing, "T", supplyT}}
            For r As Integer = 0 To 1
                For c As Integer = 0 To 5
                    sheet.Cells(r, c).Value = cells(r, c)
                Next c
            Next r
            GlobalSettings.FirstRowIndex = 6

            ' Panel layout 369: cost in slot 1, from-node 2, to-node 3, capacity 11, least flow 12
            ' (none), node 15, supply 16; slot 9 at 0 minimises, check box 6 writes the flows.
            Dim objects(20) As Reporting2.PanelObjType
            For i As Integer = 0 To 20
                objects(i).V = New Object() {0}
            Next i
            objects(1).V(0) = "3"
            objects(2).V(0) = "1"
            objects(3).V(0) = "2"
            objects(11).V(0) = "4"
            objects(12).V(0) = ""
            objects(15).V(0) = "5"
            objects(16).V(0) = "6"
            objects(6).V(0) = 1
            Dim procId As Integer = 369
            Dim newProc As New ZENDEZO.MinCostFlowCode
            newProc.RunFlowAnalysis(procId, objects, New ZENDEZO.PanelFrm())
            Return GlobalSettings.LastOutputForm.textControl1.Text
        Finally
            RemoveHandler System.Windows.Forms.Application.ThreadException, keepFault
        End Try
    End Function

    <Fact>
    Public Sub MinimumSpanningTreeTakesTheShortestBranchesThatJoinNewNodes()
        ' Branches AB 4, BC 3, AC 10, CD 2: from the shortest up, CD 2, BC 3 and AB 4 each join a
        ' node not yet reached; AC 10 would close a loop. The tree's length is 2 + 3 + 4 = 9. One
        ' line per branch of the tree (from, to, length), then the total.
        Dim panel As ZENDEZO.PanelFrm = NetworkPanel({{"A", "B", 4}, {"B", "C", 3}, {"A", "C", 10}, {"C", "D", 2}})
        Dim procId As Integer = 366
        Dim newProc As New ZENDEZO.MinSpanTreeCode
        newProc.BuildReport(procId, panel.PanelObjects, panel)
        Dim shown As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("CD2], BC3], AB4], ], 9]", shown)
    End Sub

    <Fact>
    Public Sub ShortestRouteGoesRoundTheLongArc()
        ' Arcs AB 4, BC 3, AC 10, CD 2 from A (slot 11) to C (slot 12): A-B-C is 4 + 3 = 7, shorter
        ' than the direct arc of 10.
        Dim panel As ZENDEZO.PanelFrm = NetworkPanel({{"A", "B", 4}, {"B", "C", 3}, {"A", "C", 10}, {"C", "D", 2}})
        panel.PanelObjects(11).V(0) = "A"
        panel.PanelObjects(12).V(0) = "C"
        Dim procId As Integer = 367
        Dim newProc As New ZENDEZO.ShortestRouteCode
        newProc.SolveRoute(procId, panel.PanelObjects, panel)
        Dim shown As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("AB4], BC3], ], 7]", shown)
    End Sub

    <Fact>
    Public Sub MaximumFlowFillsTheCutIntoTheSink()
        ' Capacities SA 3, SB 2, AB 1, AT 2, BT 3 from S to T: the arcs into T carry at most
        ' 2 + 3 = 5, and S can send 3 + 2 = 5 (A passes 2 on to T and 1 to B), so every arc runs
        ' full. One line per arc that carries flow (from, to, capacity, flow), then the total 5.
        Dim panel As ZENDEZO.PanelFrm = NetworkPanel({{"S", "A", 3}, {"S", "B", 2}, {"A", "B", 1}, {"A", "T", 2}, {"B", "T", 3}})
        panel.PanelObjects(11).V(0) = "S"
        panel.PanelObjects(12).V(0) = "T"
        Dim procId As Integer = 368
        Dim newProc As New ZENDEZO.MaxFlowCode
        newProc.RunMaxFlow(procId, panel.PanelObjects, panel)
        Dim shown As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("SA33], SB22], AB11], AT22], BT33], ], 5]", shown)
    End Sub

    <Fact>
    Public Sub TransshipmentShipsEverythingOnTheCheapestArc()
        ' Procedure 380 runs the minimum-cost program above with no capacities: the two arcs from
        ' S to T cost 3 and 5, S supplies 6 and T takes 6, so all 6 go on the cheap arc, cost 18.
        Dim panel As ZENDEZO.PanelFrm = NetworkPanel({{"S", "T", 3, "S", 6}, {"S", "T", 5, "T", -6}})
        panel.PanelObjects(15).V(0) = "4"
        panel.PanelObjects(16).V(0) = "5"
        Dim procId As Integer = 380
        Dim newProc As New ZENDEZO.TransshipmentCode
        newProc.RunReport(procId, panel.PanelObjects, panel)
        Dim shown As String = GlobalSettings.LastOutputForm.TextControl1.Text
        Assert.Contains("ST36], ], 18]", shown)
        Assert.DoesNotContain("ST5", shown.Substring(0, shown.IndexOf("18]")))
    End Sub

    ''' <summary>
    ''' The data window emptied as the start leaves it with the arcs typed in (from, to, value
    ''' and any further columns), the report windows, and the panel that the network procedures
    ''' read: value column 3 (slot 1), from-node column 1 (slot 2), to-node column 2 (slot 3),
    ''' the result (6) and the arcs as read (5). The blank store's column separator is empty, so
    ''' the cells of a line run together and lines end in "], ".
    ''' </summary>
    Private Shared Function NetworkPanel(ByVal cells(,) As Object) As ZENDEZO.PanelFrm
        Dim grid As ZENDEZO.GrdFrm = ProcedureRun.StartWithEmptySheet()
        For r As Integer = 0 To cells.GetLength(0) - 1
            For c As Integer = 0 To cells.GetLength(1) - 1
                grid.Sheet.SetValue(r, c, cells(r, c))
            Next c
        Next r
        ProcedureRun.OpenReportWindows()
        Dim panel As ZENDEZO.PanelFrm = ProcedureRun.NewPanel(20)
        panel.PanelObjects(1).V(0) = "3"
        panel.PanelObjects(2).V(0) = "1"
        panel.PanelObjects(3).V(0) = "2"
        panel.PanelObjects(5).V(0) = 1
        panel.PanelObjects(6).V(0) = 1
        Return panel
    End Function

End Class
