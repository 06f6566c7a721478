Namespace ZENDEZO
''' <summary>
''' Finds the shortest route (Dijkstra's method) from the start node (panel slot 11) to the end
''' node (slot 12) of the network whose arcs are the rows of the data window: from-node (slot 2),
''' to-node (slot 3) and distance (slot 1) columns, each arc leading from its from-node to its
''' to-node. Panel option 6 writes the route, option 5 the arcs as read.
''' </summary>
Public NotInheritable Class ShortestRouteCode
    Inherits NetworkProcedure

    Friend Sub SolveRoute(ByRef Param As Integer, ByRef P() As Reporting2.PanelObjType, ByRef Main As PanelFrm)
        Run(P, Main, {1}, {11, 12})
    End Sub

    Protected Overrides Function Solve() As String
        Dim StartNode As Integer = 0
        Dim EndNode As Integer = Nodes.IndexOf(NamedNode(12))

        ' Dijkstra: settle the nearest unsettled node, then shorten the routes leaving it.
        Dim Dist(Nodes.Count - 1) As Double
        Dim ViaArc(Nodes.Count - 1) As Integer
        Dim Settled(Nodes.Count - 1) As Boolean
        Dim n, a As Integer
        For n = 0 To Nodes.Count - 1
            Dist(n) = Double.PositiveInfinity
        Next n
        Dist(StartNode) = 0
        Do
            Dim u As Integer = -1
            For n = 0 To Nodes.Count - 1
                If Not Settled(n) AndAlso Not Double.IsInfinity(Dist(n)) AndAlso (u < 0 OrElse Dist(n) < Dist(u)) Then u = n
            Next n
            If u < 0 Then Exit Do
            Settled(u) = True
            For a = 1 To Arcs.Count
                If Ends(a, 1) = u AndAlso Not Settled(Ends(a, 2)) AndAlso Dist(u) + Arcs.Values(a, 1) < Dist(Ends(a, 2)) Then
                    Dist(Ends(a, 2)) = Dist(u) + Arcs.Values(a, 1)
                    ViaArc(Ends(a, 2)) = a
                End If
            Next a
        Loop

        ' The route is read back from the end node. An end node that no route reaches gets no
        ' lines and a blank total.
        Dim Route As New List(Of Object())
        Dim Total As Double = -1.7E+308
        If Not Double.IsInfinity(Dist(EndNode)) Then
            Total = Dist(EndNode)
            n = EndNode
            Do While n <> StartNode
                a = ViaArc(n)
                Route.Insert(0, RowLine(Arcs, a, 2, Arcs.Values(a, 1)))
                n = Ends(a, 1)
            Loop
        End If

        WriteReport(747655, 748119, 3, Route, 936707, Total, Nothing, 747612, {Arcs}, {2}, {1})
        Return Nothing
    End Function

End Class
End Namespace
