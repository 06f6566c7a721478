Namespace ZENDEZO
''' <summary>
''' Finds a minimum spanning tree (Kruskal's method) of the network whose branches are the rows of
''' the data window: two node columns (panel slots 2 and 3) and a distance column (slot 1). A
''' network in several pieces gets a tree for each piece. Panel option 6 writes the tree, option 5
''' the branches as read.
''' </summary>
Public NotInheritable Class MinSpanTreeCode
    Inherits NetworkProcedure

    Friend Sub BuildReport(ByRef Param As Integer, ByRef P() As Reporting2.PanelObjType, ByRef Main As PanelFrm)
        Run(P, Main, {1}, {})
    End Sub

    Protected Overrides Function Solve() As String
        ' Kruskal: take the branches from the shortest up, keeping each one that joins two pieces
        ' not yet joined.
        Dim Order(Arcs.Count - 1) As Integer
        Dim Lengths(Arcs.Count - 1) As Double
        Dim a As Integer
        For a = 1 To Arcs.Count
            Order(a - 1) = a
            Lengths(a - 1) = Arcs.Values(a, 1)
        Next a
        Array.Sort(Lengths, Order)
        Dim Piece(Nodes.Count - 1) As Integer
        For a = 0 To Nodes.Count - 1
            Piece(a) = a
        Next a
        Dim Tree As New List(Of Object())
        Dim Total As Double = 0
        For Each a In Order
            Dim p1 As Integer = FindPiece(Piece, Ends(a, 1))
            Dim p2 As Integer = FindPiece(Piece, Ends(a, 2))
            If p1 <> p2 Then
                Piece(p1) = p2
                Total += Arcs.Values(a, 1)
                Tree.Add(RowLine(Arcs, a, 2, Arcs.Values(a, 1)))
            End If
        Next a

        WriteReport(747378, 747512, 3, Tree, 936707, Total, Nothing, 747612, {Arcs}, {2}, {1})
        Return Nothing
    End Function

    ''' <summary>The node standing for the piece that node n belongs to.</summary>
    Private Shared Function FindPiece(ByVal Piece() As Integer, ByVal n As Integer) As Integer
        Do While Piece(n) <> n
            Piece(n) = Piece(Piece(n))
            n = Piece(n)
        Loop
        Return n
    End Function

End Class
End Namespace
