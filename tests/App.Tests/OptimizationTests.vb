''' <summary>
''' The minimum-cost flow procedure of the procedure window (id 369) builds a linear program from
''' the arcs and nodes in the data window, solves it through the LinearProgram stand-in
''' (MathNet.Numerics) and writes the flows and the least cost into the report window.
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

End Class
