Namespace ZENDEZO
''' <summary>
''' Finds a minimum spanning tree (Kruskal's method) of the network whose branches are the rows of
''' the data window: two node columns (panel slots 2 and 3) and a distance column (slot 1). A
''' network in several pieces gets a tree for each piece. Panel option 6 writes the tree, option 5
''' the branches as read.
''' </summary>
Public NotInheritable Class MinSpanTreeCode

    Dim ChartOptions As Reporting2.HeType
    Dim Rulers(9) As Reporting2.RulerType

    Friend Sub BuildReport(ByRef Param As Integer, ByRef P() As Reporting2.PanelObjType, ByRef Main As PanelFrm)
        Dim Panel() As Reporting2.PanelObjType = P
        Dim Page As PanelFrm = Main
        AutoReportModule.InitRuler(ChartOptions.TitleRuler)
        NetworkTables.RunProcedure(Function() FindTree(Panel, Page))
    End Sub

    Private Function FindTree(ByVal P() As Reporting2.PanelObjType, ByVal Main As PanelFrm) As String
        Dim Arcs As NetworkTables.NetworkTable
        Dim Nodes As List(Of String) = Nothing
        Dim Ends(,) As Integer
        Dim FormatString As String = StringTable.ReadString(2885)

        If Not NetworkTables.ReadTable(P, {2, 3}, {1}, 1, Main, Arcs) OrElse Arcs.Count <= 0 Then
            Return StringTable.ReadString(871588)
        End If
        Dim NumNodes As Integer = NetworkTables.NumberNodes(Arcs, {1, 2}, Nodes, Ends)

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
        Dim Piece(NumNodes - 1) As Integer
        For a = 0 To NumNodes - 1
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
                Tree.Add(NetworkTables.RowLine(Arcs, a, 2, FormatString, Arcs.Values(a, 1)))
            End If
        Next a

        NetworkTables.WriteReport(ChartOptions, Rulers(1), P, Main, 747378, 747512, {Arcs.Names(1), Arcs.Names(2), Arcs.Names(3)}, Tree, 936707, Total, Nothing,
                                  747612, FormatString, {Arcs}, {2}, {1})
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
