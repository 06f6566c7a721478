Namespace ZENDEZO
''' <summary>
''' Finds the maximum flow (Edmonds-Karp: augmenting along shortest paths) from the source node
''' (panel slot 11) to the sink node (slot 12) of the network whose arcs are the rows of the data
''' window: from-node (slot 2), to-node (slot 3) and capacity (slot 1) columns, each arc carrying
''' flow from its from-node to its to-node. Panel option 6 writes the flow on each arc that
''' carries some, option 5 the arcs as read.
''' </summary>
Public NotInheritable Class MaxFlowCode
    Inherits NetworkProcedure

    Friend Sub RunMaxFlow(ByRef Param As Integer, ByRef P() As Reporting2.PanelObjType, ByRef Main As PanelFrm)
        Run(P, Main, {1}, {11, 12})
    End Sub

    Protected Overrides Function Solve() As String
        Dim Source As Integer = 0
        Dim Sink As Integer = Nodes.IndexOf(NamedNode(12))
        Dim NumNodes As Integer = Nodes.Count

        ' Arc a is residual edge 2a - 2 (forward, its capacity left) and edge 2a - 1 (backward, its
        ' flow so far).
        Dim Residual(2 * Arcs.Count - 1) As Double
        Dim Head(2 * Arcs.Count - 1) As Integer
        Dim Leaving(NumNodes - 1) As List(Of Integer)
        Dim n, a, e As Integer
        For n = 0 To NumNodes - 1
            Leaving(n) = New List(Of Integer)
        Next n
        For a = 1 To Arcs.Count
            e = 2 * a - 2
            Residual(e) = Math.Max(Arcs.Values(a, 1), 0)
            Head(e) = Ends(a, 2)
            Head(e + 1) = Ends(a, 1)
            Leaving(Ends(a, 1)).Add(e)
            Leaving(Ends(a, 2)).Add(e + 1)
        Next a

        Dim Total As Double = 0
        Do While Source <> Sink
            ' Breadth-first search for the path of fewest edges that can still carry flow.
            Dim ViaEdge(NumNodes - 1) As Integer
            For n = 0 To NumNodes - 1
                ViaEdge(n) = -1
            Next n
            Dim Queue As New Queue(Of Integer)
            Queue.Enqueue(Source)
            Do While Queue.Count > 0 AndAlso ViaEdge(Sink) < 0
                n = Queue.Dequeue()
                For Each e In Leaving(n)
                    If Residual(e) > 0 AndAlso Head(e) <> Source AndAlso ViaEdge(Head(e)) < 0 Then
                        ViaEdge(Head(e)) = e
                        Queue.Enqueue(Head(e))
                    End If
                Next
            Loop
            If ViaEdge(Sink) < 0 Then Exit Do
            Dim Amount As Double = Double.PositiveInfinity
            n = Sink
            Do While n <> Source
                e = ViaEdge(n)
                Amount = Math.Min(Amount, Residual(e))
                n = Head(e Xor 1)
            Loop
            n = Sink
            Do While n <> Source
                e = ViaEdge(n)
                Residual(e) -= Amount
                Residual(e Xor 1) += Amount
                n = Head(e Xor 1)
            Loop
            Total += Amount
        Loop

        Dim Flows As New List(Of Object())
        For a = 1 To Arcs.Count
            If Residual(2 * a - 1) > 0 Then
                Flows.Add(RowLine(Arcs, a, 2, Arcs.Values(a, 1), Residual(2 * a - 1)))
            End If
        Next a

        WriteReport(747655, 748389, 4, Flows, 936752, Total, Nothing, 747612, {Arcs}, {2}, {1})
        Return Nothing
    End Function

End Class
End Namespace
