Option Strict Off
Option Explicit On
Namespace Reporting
''' <summary>
''' The records of the assignment and matching procedures: the network of the minimum-cost flow
''' solver (arcs, nodes, flows, reduced costs, scan lists and counters) and the ranked elements.
''' </summary>
Module ProblemTypes

    ''' <summary>A minimum-cost flow network: per-arc and per-node arrays, the sizes they were given and the solver's counters.</summary>
    Public Structure DrawingInfo
        Public ReducedCost(), Supply(), Capacity(), NextQueue(), Flow(), NodeLabel(), NextBalancedOut() As Integer
        Public NextBalancedIn(), StartNode(), EndNode(), Marked(), Predecessor(), SaveList(), FirstBalancedOut() As Integer
        Public FirstBalancedIn(), FirstOut(), NextOut(), FirstIn(), NextIn(), Scanned(), OutCapacity() As Integer
        Public InCapacity(), SecondBestLevel(), ExtendArc(), SecondBestArc(), Cost(), LastIn(), LastOut() As Integer
        Public OriginalCapacity() As Integer
        Public LargeValue, NodeCount, ArcCount, IterationCount, CrashFlag, ScanCount, FeasibleFlag As Integer
        Public AugmentationCount, AscentCount, ExtensionCount, RepeatFlag, MultiNodeCount, SmallLimit As Integer
        Public LargeLimit, StartNodeSize, EndNodeSize, CostSize, CapacitySize, SupplySize, FlowSize As Integer
        Public FirstBalancedOutSize, NextBalancedOutSize, FirstBalancedInSize, NextBalancedInSize As Integer
        Public ScannedSize, MarkedSize, ReducedCostSize, OriginalCapacitySize, FirstOutSize, NextOutSize As Integer
        Public FirstInSize, NextInSize, NodeLabelSize, PredecessorSize, NextQueueSize, SaveListSize As Integer
        Public ExtendArcSize, SecondBestLevelSize, SecondBestArcSize, OutCapacitySize, InCapacitySize As Integer
        Public LastInSize, LastOutSize, MaxIterations As Integer
        Public StatusText As String
    End Structure

    ''' <summary>The values of one element of a group that is ranked.</summary>
    Public Structure ElementRecord
        Public Values() As Double
    End Structure

    ''' <summary>The heading of a matching report.</summary>
    Public Class HeaderInfo
    End Class

End Module
End Namespace
