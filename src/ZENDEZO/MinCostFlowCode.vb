Namespace ZENDEZO
''' <summary>
''' Solves a minimum-cost (or, by panel slot 9, maximum) flow program through the linear program
''' solver the sibling procedures use. The arcs are rows of the data window: from-node (panel
''' slot 2), to-node (slot 3), cost per unit (slot 1) and, unless the panel has no such slots
''' (the transshipment procedure), capacity (slot 11) and least flow (slot 12); a missing capacity
''' leaves the arc unbounded and a missing least flow counts as 0. The nodes are rows too: node
''' (slot 15) and supply (slot 16), a demand given as a negative supply; nodes not listed pass
''' flow on. As TransAlgCode balances supply and demand, a surplus of supply may stay unshipped
''' and a surplus of demand unmet. Panel option 6 writes the flow on each arc that carries some,
''' option 5 the arcs and nodes as read.
''' </summary>
Public NotInheritable Class MinCostFlowCode
    Inherits NetworkProcedure

    ''' <summary>False where the panel has no capacity slots (the transshipment procedure).</summary>
    Dim Bounded As Boolean = True

    Friend Sub RunFlowAnalysis(ByRef Param As Integer, ByRef P() As Reporting2.PanelObjType, ByRef Main As PanelFrm)
        Run(P, Main, {1, 11, 12}, {})
    End Sub

    ''' <summary>The transshipment procedure: the same program with every arc unbounded.</summary>
    Friend Sub RunUnbounded(ByVal P() As Reporting2.PanelObjType, ByVal Main As PanelFrm)
        Bounded = False
        Run(P, Main, {1}, {})
    End Sub

    Protected Overrides Function Solve() As String
        Dim Supplies As NetworkTable
        Dim NodeOf(,) As Integer
        If Not ReadTable({15}, {16}, 1, Supplies) Then Return StringTable.ReadString(871588)
        NumberNodes(Supplies, {1}, NodeOf)
        Dim NumNodes As Integer = Nodes.Count
        Dim Supply(NumNodes - 1) As Double
        Dim TotalSupply As Double = 0
        Dim n, a As Integer
        For n = 1 To Supplies.Count
            Supply(NodeOf(n, 1)) += Supplies.Values(n, 1)
            TotalSupply += Supplies.Values(n, 1)
        Next n

        ' One variable per arc, its flow, added in the order of the arcs.
        Dim ObjType As Integer = CInt(P(9).V(0))
        Dim LP As New Extreme.Mathematics.Optimization.LinearProgram()
        If ObjType = 1 Then
            LP.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Maximum
        Else
            LP.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Minimum
        End If
        For a = 1 To Arcs.Count
            Dim Least As Double = 0
            Dim Most As Double = Double.PositiveInfinity
            If Bounded Then
                If Arcs.Values(a, 2) <> -1.7E+308 Then Most = Arcs.Values(a, 2)
                If Arcs.Values(a, 3) <> -1.7E+308 Then Least = Arcs.Values(a, 3)
            End If
            LP.AddVariable(StringTable.ReadString(306732) & a.ToString, Arcs.Values(a, 1), Least, Most)
        Next a

        ' One constraint per node: flow out less flow in equals its supply. The side that has
        ' more than the other side needs may keep the surplus.
        For n = 0 To NumNodes - 1
            Dim CoeffArray(Arcs.Count - 1) As Double
            For a = 1 To Arcs.Count
                If Ends(a, 1) = n Then CoeffArray(a - 1) += 1
                If Ends(a, 2) = n Then CoeffArray(a - 1) -= 1
            Next a
            Dim ConstType As Extreme.Mathematics.Optimization.ConstraintType = Extreme.Mathematics.Optimization.ConstraintType.Equal
            If TotalSupply > 0 AndAlso Supply(n) > 0 Then ConstType = Extreme.Mathematics.Optimization.ConstraintType.LessThanOrEqual
            If TotalSupply < 0 AndAlso Supply(n) < 0 Then ConstType = Extreme.Mathematics.Optimization.ConstraintType.GreaterThanOrEqual
            LP.AddLinearConstraint(StringTable.ReadString(936092) & (n + 1).ToString, Extreme.Mathematics.Vector.Create(CoeffArray), ConstType, Supply(n))
        Next n

        Dim Flow() As Double = LP.Solve().ToArray()
        Dim Status As Integer = CInt(LP.Status)
        Dim Total As Double = LP.OptimalValue
        If Double.IsNaN(Total) Then Total = -1.7E+308

        Dim Flows As New List(Of Object())
        For a = 1 To Arcs.Count
            If Flow(a - 1) > 0 Then
                Flows.Add(RowLine(Arcs, a, 2, Arcs.Values(a, 1), Flow(a - 1)))
            End If
        Next a

        WriteReport(748432, 748777, 4, Flows, If(ObjType = 1, 936752, 936707), Total, StatusText(Status),
                    748810, {Arcs, Supplies}, {2, 1}, {If(Bounded, 3, 1), 1})
        Return Nothing
    End Function

End Class
End Namespace
