' Numeric helpers for a reporting layer. QuadraticForm and ManhattanDistance compare two 1-based
' vectors, ComputeTieRanks gives pooled average ranks to two groups of records, and
' ComputeCovariance accumulates running means and co-moments while skipping cells equal to
' -1.7E+308. RunAnalysis turns a source-by-target grid into a flow network stored in a
' DrawingInfo, BuildLinkLists threads its per-node arc lists, and RunOptimization balances node
' supplies by shifting reduced costs and moving flow, optionally starting from RefineSolution's
' epsilon-scaled path search. AugmentPath and AugmentPathReverse do RunOptimization's multi-node
' cost shifts and share its queue, label and scratch arrays through ByRef parameters. Arrays are
' used from index 1; where index 0 appears, it ends a list or means "not queued".
Namespace Reporting
    Module NumericRoutines
        ''' <summary>
        ''' Returns the sum over every (row, col) of diff(row) * diff(col) * matrix(row, col), where
        ''' diff = first - second over indices 1..count. For example, with count 2, diff (1, 2) and
        ''' the identity matrix the result is 1 + 4 = 5. A count of 0 or less returns 0, and element
        ''' 0 of each array is never read.
        ''' </summary>
        Public Function QuadraticForm(ByRef first As Double(), ByRef second As Double(), ByRef matrix As Double(,), ByRef count As Integer) As Double
            Dim total As Double = 0.0R
            ' Dim diff(count) allocates indices 0..count, so the 1-based loop fits and slot 0
            ' stays at zero.
            Dim diff(count) As Double
            Dim n, row, col As Integer
            For n = 1 To count
                diff(n) = first(n) - second(n)
            Next n
            ' Both triangles of the matrix are visited, so a non-symmetric matrix is used exactly
            ' as given rather than symmetrised.
            For row = 1 To count
                For col = 1 To count
                    total += diff(row) * diff(col) * matrix(row, col)
                Next col
            Next row
            Return total
        End Function

        ''' <summary>
        ''' Sums the absolute differences of elements 1..count. For first (1, 4) and second (3, 1)
        ''' the result is 2 + 3 = 5. Element 0 is never read, and a count of 0 or less returns 0.
        ''' </summary>
        Public Function ManhattanDistance(ByRef first As Double(), ByRef second As Double(), ByRef count As Integer) As Double
            Dim diff, total As Double
            total = 0.0R

            Dim k As Integer
            ' Math.Abs makes the order of the two arrays irrelevant to the result.
            For k = 1 To count
                diff = Math.Abs(first(k) - second(k))
                total += diff
            Next k

            Return total

        End Function

        ''' <summary>
        ''' For each variable 1..variableCount, pools that variable's values from group1 (count1
        ''' records) and group2 (count2 records). It ranks the pooled list, giving tied values their
        ''' average position, and writes the ranks back into ranks1 and ranks2 in the same record
        ''' order. A rank is a position in the order that ArgSortDoubles produces, so the tie logic
        ''' relies on equal values sitting next to each other in that order. ranks1 and ranks2 must
        ''' already hold records whose Values arrays reach variableCount.
        ''' </summary>
        Public Sub ComputeTieRanks(ByRef group1() As ProblemTypes.ElementRecord, ByRef group2() As ProblemTypes.ElementRecord, ByRef ranks1() As ProblemTypes.ElementRecord, ByRef ranks2() As ProblemTypes.ElementRecord, ByRef count1 As Integer, ByRef count2 As Integer, ByRef variableCount As Integer)
            Dim tieCount, tieStart, position As Integer
            Dim rankSum As Integer
            ' total is the pooled size. ranks, values and order are sized total + 1 once and
            ' reused for every variable, so nothing from the previous variable needs clearing:
            ' every slot 1..total is overwritten.
            Dim total As Integer = count1 + count2
            Dim ranks(total) As Double
            Dim values(total) As Double
            Dim order(total) As Integer
            Dim variable, a, b, k, p, c1, c2 As Integer

            ' Each variable is ranked independently of the others. The pooling, sorting and tie
            ' pass below run once per variable.
            For variable = 1 To variableCount
                ' group1 fills pooled slots 1..count1 and group2 follows at count1 + 1..total.
                ' This layout is what lets the write-back loops split the ranks again by slot
                ' number alone.
                For a = 1 To count1
                    values(a) = group1(a).Values(variable)
                Next a
                For b = 1 To count2
                    values(count1 + b) = group2(b).Values(variable)
                Next b

                ' After this call, order(position) names the pooled slot that sits at that sorted
                ' position, and values is read only through it.
                ArraySorter.ArgSortDoubles(total, values, order)

                ' tieStart is the first sorted position that has not yet been given a rank.
                tieStart = 1
                ' For each k, the inner scan counts the run of positions from tieStart whose value
                ' equals values(order(k)). When k lies inside a run that is already ranked, the
                ' first comparison fails and tieCount stays 0, so nothing is written. Each run is
                ' therefore ranked exactly once, when k reaches the run's first position.
                For k = 1 To total
                    tieCount = 0
                    rankSum = 0
                    ' rankSum adds the 1-based positions of the run and tieCount counts its
                    ' members.
                    For position = tieStart To total
                        ' The comparison is against values(order(k)), not against
                        ' values(order(tieStart)). That is why an already ranked k stops at once:
                        ' tieStart then points past its run.
                        If values(order(position)) <> values(order(k)) Then Exit For
                        tieCount += 1
                        rankSum += position
                    Next position
                    ' When tieCount is 0, position equals tieStart and this loop is empty, so the
                    ' division below never divides by zero.
                    For p = tieStart To position - 1
                        ' Every member of a run gets the mean of its positions. A run at positions
                        ' 2, 3 and 4 gives 9 / 3 = 3, and a pair at 5 and 6 gives 11 / 2 = 5.5.
                        ' Integer / Integer yields a Double here, so half ranks survive.
                        ranks(order(p)) = rankSum / tieCount
                    Next p
                    ' position is now one past the run, or total + 1 when the run reaches the end.
                    ' The next run starts from there.
                    tieStart = position
                Next k

                ' Pooled slot c1 belongs to group1 record c1, and slot count1 + c2 belongs to
                ' group2 record c2. This mirrors how values was filled.
                For c1 = 1 To count1
                    ranks1(c1).Values(variable) = ranks(c1)
                Next c1

                For c2 = 1 To count2
                    ranks2(c2).Values(variable) = ranks(count1 + c2)
                Next c2

            Next variable
        End Sub

        ''' <summary>
        ''' Sets the report heading from a string-table entry through SetReportTitleOnly, then
        ''' applies ruler justifications to ruler2 using that heading. Because of this order,
        ''' ApplyRulerJustifications sees the heading as SetReportTitleOnly left it. A PollForCancel
        ''' call comes first.
        ''' </summary>
        Public Sub PrepareRulers(ByRef heading As Reporting2.HeType, ByRef ruler1 As Reporting2.RulerType, ByRef ruler2 As Reporting2.RulerType, ByRef ruler3 As Reporting2.RulerType)
            ChartHelpers.PollForCancel()
            ' The 0 argument and the string-table entry are passed through unchanged. The heading
            ' parameter is ByRef, so the title change is visible to the caller.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(631762), 0, heading)
            AutoReportModule.ApplyRulerJustifications(ruler2, heading)
        End Sub

        ''' <summary>
        ''' Builds and solves a flow network for assigning sources (rows of data) to targets
        ''' (columns). Nodes 1..sourceCount are sources, the next targetCount nodes are targets, and
        ''' two collector nodes, sourceCount+targetCount+1 and +2, absorb what the sources send.
        ''' Each cell not equal to -1.7E+308 becomes a capacity-1 arc from its source to its target,
        ''' with a scaled integer cost. failed becomes True only when an exception escapes;
        ''' infeasibility found by the solver is reported through network.FeasibleFlag instead.
        ''' </summary>
        Public Sub RunAnalysis(ByRef data(,) As Double, ByRef sourceCount As Integer, ByRef targetCount As Integer, ByRef groupSize As Integer, ByRef maxCost As Double, ByRef mode As Integer, ByRef crashFlag As Integer, ByRef network As ProblemTypes.DrawingInfo, ByRef panel As ZENDEZO.PanelFrm, ByRef failed As Boolean)
            Dim arcIndex, costWarnLimit As Integer
            Dim matchedShare As Double
            Dim costTooLarge, capacityTooLarge, costNearLimit, k, row, maxInt, minPerSource, perSource, perTarget, pairCount, nodeTotal As Integer
            Dim unmatchedShare, costScale, tolerance, toleranceTotal As Double
            Dim arcLimit As Integer
            Try
                ' StatusText is stored in the network so later progress notes, here and in
                ' RunOptimization, can append to the same prefix.
                network.StatusText = StringTable.ReadString(1027506)
                StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText & StringTable.ReadString(1027593))
                ChartHelpers.PollForCancel()

                ' pairCount is the largest possible number of source-target arcs. It is reached
                ' only when no cell is skipped.
                pairCount = sourceCount * targetCount

                ' toleranceTotal = 0.001 * nodeTotal. With 4 sources and 8 targets it is 0.012. It
                ' only feeds the second argument of the CountCombinations call below.
                tolerance = 0.001R

                nodeTotal = targetCount + sourceCount

                toleranceTotal = tolerance * nodeTotal

                maxInt = Integer.MaxValue

                ' Integer.MaxValue / 64 - 2 is about 33,554,430. Dividing that by maxCost gives an
                ' initial scale under which the largest cell maps to roughly that size, far below
                ' LargeValue (Integer.MaxValue / 4), before CountCombinations adjusts the scale.
                If maxCost > 0.0R Then
                    costScale = (maxInt / 64 - 2) / maxCost
                Else
                    ' Without a positive maxCost, the scale starts at 1.7E+308 before the
                    ' CountCombinations call.
                    costScale = Math.Abs(-1.7E+308)
                End If

                ' The scale is replaced by SpecialFunctions.CountCombinations of the current scale
                ' and (nodeTotal - 2) / toleranceTotal. With 4 sources and 8 targets that second
                ' argument is 10 / 0.012, about 833.3.
                costScale = SpecialFunctions.CountCombinations(costScale, (targetCount + sourceCount - 2) / toleranceTotal)

                ' arcLimit = pairCount + sourceCount + 2 * targetCount. That covers the pair arcs,
                ' one slack arc from every source and every target to node S+T+1, and one arc from
                ' every target to node S+T+2.
                arcLimit = pairCount + sourceCount + 2 * targetCount

                ' Mode 0 gives each source a slack capacity of groupSize - groupSize = 0, so every
                ' source must send exactly groupSize units through pair arcs. Only
                ' round(matchedShare * targetCount) targets are then served.
                If mode = 0 Then
                    perSource = groupSize
                    minPerSource = groupSize
                    perTarget = 1
                    ' The unmatched share is the fraction of targets left over. With 3 sources,
                    ' groupSize 2 and 10 targets it is (10 - 6) / 10 = 0.4, so 6 targets receive
                    ' one unit each. The result is a Double, so the share keeps its fraction.
                    unmatchedShare = (targetCount - groupSize * sourceCount) / targetCount
                Else
                    ' In other modes, each source has supply targetCount but may divert up to
                    ' targetCount - 1 units to its slack arc, so it sends at least one unit
                    ' through pair arcs. A matched share of 1 then makes node S+T+2 demand one
                    ' unit from every target.
                    perSource = targetCount
                    minPerSource = 1
                    perTarget = 1
                    unmatchedShare = 0.0R
                End If

                ' matchedShare sets how many targets must forward a unit to node S+T+2.
                matchedShare = 1.0R - unmatchedShare

                ' Two nodes beyond sources and targets: S+T+1 collects slack flow and S+T+2
                ' collects matched flow.
                network.NodeCount = targetCount + sourceCount + 2

                ' ArcCount equals arcLimit even when skipped cells leave fewer pair arcs. The arc
                ' slots past the last one built keep the zero values that ReDim gives them.
                network.ArcCount = pairCount + sourceCount + 2 * targetCount

                ' crashFlag 1 later makes RunOptimization take its starting flow from
                ' RefineSolution instead of single-node passes.
                network.CrashFlag = crashFlag

                ' LargeValue = Int(2147483647 / 4) = 536,870,911. The solver uses it both as the
                ' "no step" marker and as the bound that keeps Integer sums of capacities from
                ' overflowing.
                network.LargeValue = CInt(Int(maxInt / 4))

                network.FeasibleFlag = 1
                network.SmallLimit = 10000
                network.LargeLimit = 10000000
                ' Every *Size field is either ArcCount or NodeCount. The ReDim calls below use
                ' them as upper bounds, which gives arrays 0..size so that 1-based indices fit.
                network.StartNodeSize = network.ArcCount
                network.EndNodeSize = network.ArcCount
                network.CostSize = network.ArcCount
                network.CapacitySize = network.ArcCount
                network.SupplySize = network.NodeCount
                network.FlowSize = network.ArcCount
                network.FirstBalancedOutSize = network.NodeCount
                network.NextBalancedOutSize = network.ArcCount
                network.FirstBalancedInSize = network.NodeCount
                network.NextBalancedInSize = network.ArcCount
                network.ScannedSize = network.NodeCount
                network.MarkedSize = network.NodeCount
                network.ReducedCostSize = network.ArcCount
                network.OriginalCapacitySize = network.ArcCount
                network.FirstOutSize = network.NodeCount
                network.NextOutSize = network.ArcCount
                network.FirstInSize = network.NodeCount
                network.NextInSize = network.ArcCount
                network.NodeLabelSize = network.NodeCount
                network.PredecessorSize = network.NodeCount
                network.NextQueueSize = network.NodeCount
                network.SaveListSize = network.ArcCount
                network.ExtendArcSize = network.NodeCount
                network.SecondBestLevelSize = network.NodeCount
                network.SecondBestArcSize = network.NodeCount
                network.OutCapacitySize = network.NodeCount
                network.InCapacitySize = network.NodeCount
                network.LastInSize = network.NodeCount
                network.LastOutSize = network.NodeCount

                ' ReDim without Preserve creates fresh zero-filled arrays. Every flow, supply,
                ' list link and flag therefore starts at 0 on each call.
                ReDim network.StartNode(network.StartNodeSize)
                ReDim network.EndNode(network.EndNodeSize)
                ReDim network.Cost(network.CostSize)
                ReDim network.Capacity(network.CapacitySize)
                ReDim network.Supply(network.SupplySize)
                ReDim network.Flow(network.FlowSize)
                ReDim network.FirstBalancedOut(network.FirstBalancedOutSize)
                ReDim network.NextBalancedOut(network.NextBalancedOutSize)
                ReDim network.FirstBalancedIn(network.FirstBalancedInSize)
                ReDim network.NextBalancedIn(network.NextBalancedInSize)
                ReDim network.Scanned(network.ScannedSize)
                ReDim network.Marked(network.MarkedSize)
                ReDim network.ReducedCost(network.ReducedCostSize)
                ReDim network.OriginalCapacity(network.OriginalCapacitySize)
                ReDim network.FirstOut(network.FirstOutSize)
                ReDim network.NextOut(network.NextOutSize)
                ReDim network.FirstIn(network.FirstInSize)
                ReDim network.NextIn(network.NextInSize)
                ReDim network.NodeLabel(network.NodeLabelSize)
                ReDim network.Predecessor(network.PredecessorSize)
                ReDim network.NextQueue(network.NextQueueSize)
                ReDim network.SaveList(network.SaveListSize)
                ReDim network.ExtendArc(network.ExtendArcSize)
                ReDim network.SecondBestLevel(network.SecondBestLevelSize)
                ReDim network.SecondBestArc(network.SecondBestArcSize)
                ReDim network.OutCapacity(network.OutCapacitySize)
                ReDim network.InCapacity(network.InCapacitySize)
                ReDim network.LastIn(network.LastInSize)
                ReDim network.LastOut(network.LastOutSize)

                ' arcIndex counts the pair arcs built. After the loop it equals the number of
                ' cells kept, and the slack and collector arcs are numbered after it.
                arcIndex = 0

                ' The loop runs target by target, so the pair arcs of target 1 come first.
                ' BuildLinkLists keeps this arc order in each node's lists.
                For k = 1 To targetCount
                    For row = 1 To sourceCount
                        ' A cell equal to -1.7E+308 gets no arc, so that source can never be
                        ' assigned that target.
                        If data(row, k) <> -1.7E+308 Then
                            arcIndex = arcIndex + 1

                            ' The cost is Int(value * scale) + 1. With a scale of 1000 and a value
                            ' of 0.25 it is 251. A zero-valued cell costs 1, not 0.
                            network.Cost(arcIndex) = CInt(Int(data(row, k) * costScale) + 1)

                            network.StartNode(arcIndex) = row

                            network.EndNode(arcIndex) = sourceCount + k

                            ' Capacity 1 means each source-target pair carries at most one unit.
                            network.Capacity(arcIndex) = 1
                        End If
                    Next row
                Next k

                ' Costs after the pair arcs are set to 0 up to arcLimit, so slack arcs and
                ' collector arcs are free.
                For k = arcIndex + 1 To arcLimit
                    network.Cost(k) = 0
                Next k

                ' Slack arcs arcIndex+1..arcIndex+S+T run from each source, then from each target,
                ' to node S+T+1.
                For k = 1 To sourceCount + targetCount
                    network.StartNode(arcIndex + k) = k
                    network.EndNode(arcIndex + k) = sourceCount + targetCount + 1
                Next k

                ' Arcs numbered from arcIndex+S+T+1 run from each target to node S+T+2 with
                ' capacity 1, so a target forwards at most one unit there.
                For k = 1 To targetCount
                    network.StartNode(arcIndex + sourceCount + targetCount + k) = sourceCount + k
                    network.EndNode(arcIndex + sourceCount + targetCount + k) = sourceCount + targetCount + 2
                    network.Capacity(arcIndex + sourceCount + targetCount + k) = 1
                    ' Each target's slack arc gets perTarget - 1, which is 0 in both modes. A
                    ' target can therefore only forward into node S+T+2.
                    network.Capacity(arcIndex + sourceCount + k) = perTarget - 1
                Next k

                ' A source gets Supply -perSource. The solver raises a node's Supply when flow
                ' leaves it, so a source is balanced once it has sent perSource units.
                For k = 1 To sourceCount
                    network.Supply(k) = -perSource
                    ' The source slack arc capacity perSource - minPerSource bounds how much of a
                    ' source's supply may bypass the pair arcs.
                    network.Capacity(arcIndex + k) = perSource - minPerSource
                Next k

                ' Targets neither create nor absorb flow; they only pass it on.
                For k = sourceCount + 1 To sourceCount + targetCount
                    network.Supply(k) = 0
                Next k

                ' The two collectors' supplies add up to perSource * sourceCount, which cancels
                ' the sources' total, so the network is balanced. In the non-zero mode with 3
                ' sources and 4 targets, S+T+1 gets 12 - 4 = 8 and S+T+2 gets 4. The sources'
                ' slack arcs can carry up to 3 * 3 = 9 into S+T+1.
                network.Supply(sourceCount + targetCount + 1) = perSource * sourceCount - SpecialFunctions.RoundValue(matchedShare * targetCount)
                network.Supply(sourceCount + targetCount + 2) = SpecialFunctions.RoundValue(matchedShare * targetCount)

                ' costWarnLimit is a tenth of LargeValue, 53,687,091 after CInt.
                costWarnLimit = CInt(network.LargeValue / 10)

                ' These flags record whether any arc cost exceeds LargeValue in magnitude, whether
                ' any capacity exceeds it, and whether any cost exceeds a tenth of it.
                costTooLarge = 0
                capacityTooLarge = 0
                costNearLimit = 0
                For k = 1 To network.ArcCount
                    If Math.Abs(network.Cost(k)) > network.LargeValue Then costTooLarge = 1
                    If network.Capacity(k) > network.LargeValue Then capacityTooLarge = 1
                    If Math.Abs(network.Cost(k)) > costWarnLimit Then costNearLimit = 1
                Next k

                StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText & StringTable.ReadString(1027636))
                ChartHelpers.PollForCancel()

                ' The link lists must be built after every StartNode and EndNode is set and before
                ' RunOptimization, which walks them.
                BuildLinkLists(network)

                ' ReducedCost starts as a copy of Cost. The solver routines change only
                ' ReducedCost, so Cost keeps the scaled input.
                For k = 1 To network.ArcCount
                    network.ReducedCost(k) = network.Cost(k)
                Next k

                ' RepeatFlag 0 makes RunOptimization run its capacity tightening, starting flow
                ' and balanced-list setup.
                network.RepeatFlag = 0

                ' OriginalCapacity keeps the capacities before RunOptimization tightens Capacity
                ' in place and turns it into residual capacity.
                For k = 1 To network.ArcCount
                    network.OriginalCapacity(k) = network.Capacity(k)
                Next k

                ' The solution is left in network.Flow. Infeasibility found during the solve is
                ' signalled by FeasibleFlag, not by an exception.
                RunOptimization(network, panel)

                failed = False
            Catch ex As Exception
                failed = True
            End Try
        End Sub

        ''' <summary>
        ''' Rebuilds, for every node, a singly linked list of its outgoing arcs (FirstOut/NextOut)
        ''' and incoming arcs (FirstIn/NextIn). Arcs are appended at the tail through
        ''' LastOut/LastIn, so each list is in increasing arc order, and 0 ends a list. For arcs 1:
        ''' 1→3 and 2: 1→4, the result is FirstOut(1) = 1, NextOut(1) = 2 and NextOut(2) = 0. Each
        ''' arc's StartNode and EndNode values are used directly as node indices.
        ''' </summary>
        Public Sub BuildLinkLists(ByRef network As ProblemTypes.DrawingInfo)
            Dim k, tail, head As Integer

            ' List heads and tails are cleared first, so a rebuild after arcs change starts from
            ' empty lists.
            For k = 1 To network.NodeCount
                network.FirstIn(k) = 0
                network.FirstOut(k) = 0
                network.LastIn(k) = 0
                network.LastOut(k) = 0
            Next k

            ' NextIn and NextOut of each arc are reset before the arc is linked, so the arc
            ' becomes the new end of both of its lists.
            For k = 1 To network.ArcCount
                network.NextIn(k) = 0
                network.NextOut(k) = 0

                tail = network.StartNode(k)
                head = network.EndNode(k)

                ' A nonzero FirstOut means the list already has a tail in LastOut to link from;
                ' otherwise this arc starts the list.
                If network.FirstOut(tail) <> 0 Then
                    network.NextOut(network.LastOut(tail)) = k
                Else
                    network.FirstOut(tail) = k
                End If
                ' LastOut always names the newest arc, which keeps appends O(1) instead of walking
                ' the list.
                network.LastOut(tail) = k

                ' The same append rule threads the head's incoming list.
                If network.FirstIn(head) <> 0 Then
                    network.NextIn(network.LastIn(head)) = k
                Else
                    network.FirstIn(head) = k
                End If
                network.LastIn(head) = k

            Next k
        End Sub

        ''' <summary>
        ''' Solves the network in place. Supply holds each node's remaining imbalance (positive when
        ''' the node still needs inflow or less outflow), Flow and Capacity hold the used and
        ''' residual amounts on each arc, and ReducedCost is shifted in steps instead of keeping
        ''' explicit node prices. With RepeatFlag 0 it first tightens capacities and builds a
        ''' starting flow, either through RefineSolution (CrashFlag 1) or through a few single-node
        ''' passes, and then lists the arcs whose reduced cost is 0. The main loop cycles a queue of
        ''' unbalanced nodes. It tries a single-node step first, and when that makes no progress it
        ''' grows a labeled tree through zero-cost arcs. It returns when the queue is down to one
        ''' balanced node or MaxIterations is passed, and sets FeasibleFlag 0 on infeasibility.
        ''' </summary>
        Public Sub RunOptimization(ByRef network As ProblemTypes.DrawingInfo, ByRef panel As ZENDEZO.PanelFrm)
            network.StatusText = StringTable.ReadString(1027687)

            Dim arc, candidate, outLimit, inLimit, deficit, delta, balanceSum, totalDeficit, priceStep, pushAmount As Integer
            Dim feasible, current, pathNode, initialDeficit, k, lastNode, maxCapacity, reverseArc, candidateCount, saveCount As Integer
            Dim labelCount, node, otherNode, nodeSupply, scanIndex, passCount, lastPassNodes, passNodes, passLimit, nextArc As Integer
            Dim nextDelta, nextNode, pass, rebuild, positive, prevNode, prevArc, progress, reduced, inCapTotal, outCapTotal As Integer
            Dim switchFlag, amount, scratch, scratch2, removedArc, switchThreshold, rcValue, switchLimit, negSupply As Integer

            StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText)
            ChartHelpers.PollForCancel()

            ' RunAnalysis always passes RepeatFlag 0. A nonzero value skips straight to the main
            ' loop and reuses the existing flows and lists.
            If network.RepeatFlag = 0 Then

                ' Capacity tightening: each node's inflow and outflow are bounded by what its arcs
                ' on the other side can carry.
                For node = 1 To network.NodeCount
                    If node Mod 100 = 0 Then
                        StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText & StringTable.ReadString(1027796) & CStr(node))
                        ChartHelpers.PollForCancel()
                    End If
                    ' OutCapacity and InCapacity start at +Supply and -Supply. The non-crash
                    ' branch later adds to them the capacity of arcs with reduced cost ≤ 0, and
                    ' the single-node passes treat a value ≤ 0 as room to shift the node's costs.
                    nodeSupply = network.Supply(node)
                    network.OutCapacity(node) = nodeSupply
                    network.InCapacity(node) = -nodeSupply
                    maxCapacity = 0
                    outCapTotal = 0
                    ' outCapTotal sums the capacities on every outgoing arc.
                    arc = network.FirstOut(node)
                    Do While arc > 0
                        ' Each addition is checked against LargeValue so the Integer sum cannot
                        ' overflow. A node whose sum would pass LargeValue is left untightened.
                        If outCapTotal > network.LargeValue - network.Capacity(arc) Then GoTo SkipNode
                        outCapTotal = outCapTotal + network.Capacity(arc)
                        arc = network.NextOut(arc)
                    Loop

                    ' Since the node must end balanced, its inflow can never exceed its total
                    ' out-capacity plus its Supply.
                    If outCapTotal <= network.LargeValue - nodeSupply Then
                        inLimit = outCapTotal + nodeSupply
                        ' A negative bound means the node must send more than its out-arcs can
                        ' carry. For example, Supply -5 with out-capacity 3 gives inLimit -2,
                        ' which is infeasible.
                        If inLimit < 0 Then GoTo Infeasible

                        inCapTotal = 0
                        arc = network.FirstIn(node)
                        Do While arc > 0
                            ' Each in-arc's capacity is cut to inLimit. For example, Supply -1 and
                            ' out-capacity 2 give inLimit 1, so an in-arc of capacity 5 becomes 1.
                            ' The reduced capacities also feed the inCapTotal check below.
                            network.Capacity(arc) = CInt(SpecialFunctions.MinValue(network.Capacity(arc), inLimit))

                            If maxCapacity < network.Capacity(arc) Then maxCapacity = network.Capacity(arc)

                            If inCapTotal > network.LargeValue - network.Capacity(arc) Then GoTo SkipNode
                            inCapTotal = inCapTotal + network.Capacity(arc)
                            arc = network.NextIn(arc)
                        Loop

                        ' Likewise, outflow cannot exceed total in-capacity minus Supply. The
                        ' bound is applied only when that difference cannot overflow.
                        If inCapTotal <= network.LargeValue + nodeSupply Then
                            outLimit = inCapTotal - nodeSupply
                            ' A negative outLimit means the node needs more inflow than its
                            ' in-arcs can bring.
                            If outLimit < 0 Then GoTo Infeasible
                            ' Every out-arc is cut to outLimit.
                            arc = network.FirstOut(node)
                            Do While arc > 0
                                network.Capacity(arc) = CInt(SpecialFunctions.MinValue(network.Capacity(arc), outLimit))
                                arc = network.NextOut(arc)
                            Loop
                        End If

                    End If
SkipNode:
                Next node

                ' With CrashFlag 1, RefineSolution supplies the starting flow. It leaves
                ' ReducedCost updated and each arc's flow matching the sign of its reduced cost.
                If network.CrashFlag = 1 Then
                    StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText & StringTable.ReadString(1027833))
                    ChartHelpers.PollForCancel()
                    ' ScanCount is zeroed so RefineSolution's rescan count starts fresh.
                    network.ScanCount = 0
                    RefineSolution(network, panel)
                Else

                    ' Starting flow without the crash: every arc begins empty, and the arcs with
                    ' negative reduced cost are filled below.
                    For arc = 1 To network.ArcCount
                        If arc Mod 10000 = 0 Then
                            StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText & StringTable.ReadString(1027886) & CStr(arc))
                            ChartHelpers.PollForCancel()
                        End If
                        network.Flow(arc) = 0
                        ' Arcs with reduced cost ≤ 0 can absorb flow at no extra cost, so their
                        ' capacity is added to the tail's OutCapacity and the head's InCapacity.
                        If network.ReducedCost(arc) <= 0 Then
                            amount = network.Capacity(arc)
                            scratch = network.StartNode(arc)
                            scratch2 = network.EndNode(arc)

                            network.OutCapacity(scratch) = network.OutCapacity(scratch) + amount
                            network.InCapacity(scratch2) = network.InCapacity(scratch2) + amount

                            ' A negative reduced cost means the arc should be full. The amount
                            ' moves into both supplies and is taken back off InCapacity(tail) and
                            ' OutCapacity(head), because it is no longer free to use.
                            If network.ReducedCost(arc) < 0 Then
                                network.Flow(arc) = amount
                                network.Capacity(arc) = 0
                                network.Supply(scratch) = network.Supply(scratch) + amount
                                network.Supply(scratch2) = network.Supply(scratch2) - amount
                                network.InCapacity(scratch) = network.InCapacity(scratch) - amount
                                network.OutCapacity(scratch2) = network.OutCapacity(scratch2) - amount
                            End If

                        End If
                    Next arc

                    ' Networks with more than ten arcs per node get 2 single-node passes; others
                    ' get 3.
                    If network.ArcCount > network.NodeCount * 10 Then
                        passLimit = 2
                    Else
                        passLimit = 3
                    End If

                    ' Each pass visits every node once and shifts the unbalanced ones until their
                    ' capacity counters turn positive or no step is left.
                    For pass = 1 To passLimit
                        For node = 1 To network.NodeCount
                            If node Mod 100 = 0 Then
                                StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText & StringTable.ReadString(1027921) & CStr(pass) & StringTable.ReadString(1027932) & CStr(node))
                                ChartHelpers.PollForCancel()
                            End If
                            ' Only unbalanced nodes are touched. OutCapacity ≤ 0 selects a shift
                            ' that lowers out-arc reduced costs and raises in-arc ones; InCapacity
                            ' ≤ 0 selects the reverse shift.
                            If network.Supply(node) <> 0 Then
                                If network.OutCapacity(node) <= 0 Then
                                    ' delta is the smallest step that brings some arc to 0: the
                                    ' least positive out-arc value, or the least magnitude of a
                                    ' negative in-arc value. Out-arcs at 7 and 3 with an in-arc at
                                    ' -5 give delta 3.
                                    delta = network.LargeValue
                                    arc = network.FirstOut(node)
                                    Do While arc > 0
                                        rcValue = network.ReducedCost(arc)
                                        If rcValue > 0 And rcValue < delta Then delta = rcValue
                                        arc = network.NextOut(arc)
                                    Loop

                                    ' In-arcs move the opposite way to out-arcs, so the negative
                                    ' ones are the ones that can reach 0.
                                    arc = network.FirstIn(node)
                                    Do While arc > 0
                                        rcValue = network.ReducedCost(arc)
                                        If rcValue < 0 And rcValue > -delta Then delta = -rcValue
                                        arc = network.NextIn(arc)
                                    Loop

                                    ' When no arc can reach 0, the node is left as it is unless
                                    ' OutCapacity is nonzero, which is treated as infeasible.
                                    If delta >= network.LargeValue Then
                                        If network.OutCapacity(node) <> 0 Then GoTo Infeasible
                                    Else
                                        ' Each round shifts the node by delta. Arcs that were at 0
                                        ' leave balance and have their flow forced to match the
                                        ' new sign. Arcs that land on 0 add their residual amount
                                        ' to the counters. nextDelta collects the next step.
                                        Do
                                            nextDelta = network.LargeValue
                                            arc = network.FirstOut(node)
                                            Do While arc > 0
                                                rcValue = network.ReducedCost(arc)
                                                ' An out-arc at 0 becomes negative after the shift,
                                                ' so it must be full.
                                                If rcValue = 0 Then
                                                    scratch = network.EndNode(arc)
                                                    amount = network.Capacity(arc)
                                                    ' If the arc still has capacity, that capacity moves
                                                    ' into flow and both supplies. If it is already
                                                    ' full, its current flow is the amount removed from
                                                    ' the counters.
                                                    If amount > 0 Then
                                                        network.Supply(node) = network.Supply(node) + amount
                                                        network.Supply(scratch) = network.Supply(scratch) - amount
                                                        network.Flow(arc) = amount
                                                        network.Capacity(arc) = 0
                                                    Else
                                                        ' amount is always the arc's full throughput, so the
                                                        ' counters lose exactly what they gained when the
                                                        ' arc was balanced.
                                                        amount = network.Flow(arc)
                                                    End If
                                                    network.InCapacity(node) = network.InCapacity(node) - amount
                                                    network.OutCapacity(scratch) = network.OutCapacity(scratch) - amount
                                                End If

                                                ' The out-arc's reduced cost falls by delta.
                                                rcValue = rcValue - delta
                                                If rcValue > 0 And rcValue < nextDelta Then
                                                    nextDelta = rcValue
                                                ElseIf rcValue = 0 Then
                                                    ' An out-arc landing exactly on 0 becomes balanced,
                                                    ' so its residual capacity now counts toward
                                                    ' OutCapacity(node) and InCapacity(head).
                                                    network.OutCapacity(node) = network.OutCapacity(node) + network.Capacity(arc)
                                                    network.InCapacity(network.EndNode(arc)) = network.InCapacity(network.EndNode(arc)) + network.Capacity(arc)
                                                End If

                                                ' The new value is stored whether or not the arc
                                                ' changed category.
                                                network.ReducedCost(arc) = rcValue
                                                arc = network.NextOut(arc)
                                            Loop

                                            ' In-arcs rise by delta. One that was at 0 becomes
                                            ' positive and must be emptied.
                                            arc = network.FirstIn(node)
                                            Do While arc > 0
                                                rcValue = network.ReducedCost(arc)
                                                ' Emptying returns the arc's flow to capacity and to
                                                ' both supplies. An already empty arc contributes
                                                ' its capacity to the counter update instead.
                                                If rcValue = 0 Then
                                                    scratch = network.StartNode(arc)
                                                    amount = network.Flow(arc)
                                                    If amount > 0 Then
                                                        network.Supply(node) = network.Supply(node) + amount
                                                        network.Supply(scratch) = network.Supply(scratch) - amount
                                                        network.Capacity(arc) = amount
                                                        network.Flow(arc) = 0
                                                    Else
                                                        amount = network.Capacity(arc)
                                                    End If
                                                    network.OutCapacity(scratch) = network.OutCapacity(scratch) - amount
                                                    network.InCapacity(node) = network.InCapacity(node) - amount
                                                End If

                                                ' The in-arc's reduced cost rises by delta.
                                                rcValue = rcValue + delta
                                                If rcValue < 0 And rcValue > -nextDelta Then
                                                    nextDelta = -rcValue
                                                ElseIf rcValue = 0 Then
                                                    ' An in-arc landing on 0 becomes balanced. Its
                                                    ' current flow could be withdrawn, so that flow
                                                    ' counts toward InCapacity(tail) and
                                                    ' OutCapacity(node).
                                                    network.InCapacity(network.StartNode(arc)) = network.InCapacity(network.StartNode(arc)) + network.Flow(arc)
                                                    network.OutCapacity(node) = network.OutCapacity(node) + network.Flow(arc)
                                                End If

                                                network.ReducedCost(arc) = rcValue
                                                arc = network.NextIn(arc)
                                            Loop

                                            ' The loop stops once OutCapacity turns positive or no
                                            ' further step exists; otherwise it continues with
                                            ' nextDelta.
                                            If Not (network.OutCapacity(node) <= 0 And nextDelta < network.LargeValue) Then Exit Do
                                            ' nextDelta is measured from the already shifted
                                            ' values, so it is the step still needed, not a total.
                                            delta = nextDelta
                                        Loop
                                    End If

                                ElseIf network.InCapacity(node) <= 0 Then

                                    ' Mirror case for InCapacity(node) ≤ 0. Here delta is the
                                    ' least magnitude of a negative out-arc value or the least
                                    ' positive in-arc value, and the shift raises out-arcs and
                                    ' lowers in-arcs.
                                    delta = network.LargeValue
                                    arc = network.FirstOut(node)
                                    Do While arc > 0
                                        rcValue = network.ReducedCost(arc)
                                        If rcValue < 0 And rcValue > -delta Then delta = -rcValue
                                        arc = network.NextOut(arc)
                                    Loop

                                    arc = network.FirstIn(node)
                                    Do While arc > 0
                                        rcValue = network.ReducedCost(arc)
                                        If rcValue > 0 And rcValue < delta Then delta = rcValue
                                        arc = network.NextIn(arc)
                                    Loop

                                    ' When no arc can reach 0, a nonzero InCapacity makes the
                                    ' network infeasible.
                                    If delta = network.LargeValue Then
                                        If network.InCapacity(node) <> 0 Then GoTo Infeasible
                                    Else
                                        ' Same round structure as above with the directions
                                        ' swapped. Out-arcs at 0 are emptied and in-arcs at 0 are
                                        ' filled.
                                        Do
                                            nextDelta = network.LargeValue
                                            arc = network.FirstOut(node)
                                            Do While arc > 0
                                                rcValue = network.ReducedCost(arc)
                                                ' An out-arc at 0 turns positive, so any flow on it
                                                ' returns to capacity and to both supplies.
                                                If rcValue = 0 Then
                                                    scratch = network.EndNode(arc)
                                                    amount = network.Flow(arc)
                                                    If amount > 0 Then
                                                        network.Supply(node) = network.Supply(node) - amount
                                                        network.Supply(scratch) = network.Supply(scratch) + amount
                                                        network.Capacity(arc) = amount
                                                        network.Flow(arc) = 0
                                                    Else
                                                        amount = network.Capacity(arc)
                                                    End If
                                                    network.OutCapacity(node) = network.OutCapacity(node) - amount
                                                    network.InCapacity(scratch) = network.InCapacity(scratch) - amount
                                                End If

                                                ' An out-arc that lands on 0 offers its flow for
                                                ' withdrawal, which raises InCapacity(node) and
                                                ' OutCapacity(head).
                                                rcValue = rcValue + delta
                                                If rcValue < 0 And rcValue > -nextDelta Then
                                                    nextDelta = -rcValue
                                                ElseIf rcValue = 0 Then
                                                    network.InCapacity(node) = network.InCapacity(node) + network.Flow(arc)
                                                    network.OutCapacity(network.EndNode(arc)) = network.OutCapacity(network.EndNode(arc)) + network.Flow(arc)
                                                End If

                                                network.ReducedCost(arc) = rcValue
                                                arc = network.NextOut(arc)
                                            Loop

                                            ' In-arcs fall by delta. One at 0 turns negative and
                                            ' is filled.
                                            arc = network.FirstIn(node)
                                            Do While arc > 0
                                                rcValue = network.ReducedCost(arc)
                                                ' Filling moves the arc's remaining capacity into
                                                ' flow and both supplies. For an already full arc,
                                                ' its flow is the amount removed from the counters.
                                                If rcValue = 0 Then
                                                    scratch = network.StartNode(arc)
                                                    amount = network.Capacity(arc)
                                                    If amount > 0 Then
                                                        network.Supply(node) = network.Supply(node) - amount
                                                        network.Supply(scratch) = network.Supply(scratch) + amount
                                                        network.Flow(arc) = amount
                                                        network.Capacity(arc) = 0
                                                    Else
                                                        amount = network.Flow(arc)
                                                    End If
                                                    network.InCapacity(scratch) = network.InCapacity(scratch) - amount
                                                    network.OutCapacity(node) = network.OutCapacity(node) - amount
                                                End If

                                                ' An in-arc landing on 0 offers its residual
                                                ' capacity to OutCapacity(tail) and
                                                ' InCapacity(node).
                                                rcValue = rcValue - delta
                                                If rcValue > 0 And rcValue < nextDelta Then
                                                    nextDelta = rcValue
                                                ElseIf rcValue = 0 Then
                                                    network.OutCapacity(network.StartNode(arc)) = network.OutCapacity(network.StartNode(arc)) + network.Capacity(arc)
                                                    network.InCapacity(node) = network.InCapacity(node) + network.Capacity(arc)
                                                End If

                                                network.ReducedCost(arc) = rcValue
                                                arc = network.NextIn(arc)
                                            Loop

                                            ' The loop stops once InCapacity turns positive or no
                                            ' step remains.
                                            If Not (network.InCapacity(node) <= 0 And nextDelta < network.LargeValue) Then Exit Do
                                            delta = nextDelta
                                        Loop
                                    End If
                                End If
                            End If
                        Next node
                    Next pass
                End If

                ' The balanced lists are rebuilt from scratch after either starting method.
                For current = 1 To network.NodeCount
                    If current Mod 100 = 0 Then
                        StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText & StringTable.ReadString(1027969) & CStr(current))
                        ChartHelpers.PollForCancel()
                    End If
                    ' Heads of 0 mean the lists are empty.
                    network.FirstBalancedOut(current) = 0
                    network.FirstBalancedIn(current) = 0
                Next current

                ' Each arc gets NextBalancedIn and NextBalancedOut of -1, meaning "not in its
                ' tail's out-list or its head's in-list". A value of 0 ends a list, and later code
                ' checks for -1 (or < 0) before inserting, so no arc is linked twice.
                For current = 1 To network.ArcCount
                    If current Mod 10000 = 0 Then
                        StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText & StringTable.ReadString(1028024) & CStr(current))
                        ChartHelpers.PollForCancel()
                    End If
                    network.NextBalancedIn(current) = -1
                    network.NextBalancedOut(current) = -1

                    ' Only arcs at reduced cost 0 are prepended, so each balanced list runs in
                    ' descending arc order.
                    If network.ReducedCost(current) = 0 Then
                        network.NextBalancedOut(current) = network.FirstBalancedOut(network.StartNode(current))
                        network.FirstBalancedOut(network.StartNode(current)) = current
                        network.NextBalancedIn(current) = network.FirstBalancedIn(network.EndNode(current))
                        network.FirstBalancedIn(network.EndNode(current)) = current
                    End If
                Next current
            End If

            ' feasible becomes 0 only inside AugmentPath or AugmentPathReverse, when no cost step
            ' exists.
            feasible = -1
            ' These statistics count single-node iterations, multi-node trees, flow pushes along
            ' trees and cost shifts of scanned sets.
            network.IterationCount = 0
            network.MultiNodeCount = 0
            network.AugmentationCount = 0
            network.AscentCount = 0

            ' passCount counts completed passes over the queue. passNodes counts nodes worked on
            ' in the current pass, and lastPassNodes keeps the previous pass's count.
            passCount = 0
            lastPassNodes = network.NodeCount
            passNodes = 0
            switchFlag = 0
            ' Marked and Scanned are zeroed for every node once. After this, each tree clears only
            ' the nodes it labeled.
            For current = 1 To network.NodeCount
                network.Marked(current) = 0
                network.Scanned(current) = 0
            Next current

            ' labelCount 0 means the first tree has no earlier labels to clear.
            labelCount = 0

            ' switchThreshold is compared with the nodes worked on in the last pass. When few
            ' nodes remain unbalanced, trees push flow as soon as they find candidates.
            switchThreshold = 10

            ' switchLimit is NodeCount / 15 rounded down; 150 nodes give 10. It turns switching on
            ' during a scan once more than that many nodes are scanned.
            switchLimit = CInt(Int(network.NodeCount / 15))

            ' NextQueue links nodes 1..NodeCount into a circle. Later, 0 means "not in the queue".
            For node = 1 To network.NodeCount - 1
                network.NextQueue(node) = node + 1
            Next node

            ' Closing the circle lets the scan run without a separate end test.
            network.NextQueue(network.NodeCount) = 1

            ' Starting at node NodeCount makes node 1 the first one visited.
            node = network.NodeCount
            lastNode = network.NodeCount

            network.StatusText = StringTable.ReadString(1028077)
            StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText)
            ChartHelpers.PollForCancel()

' RestartScan is the target after a tree is abandoned or a node is balanced by pushes. Scanning
' resumes at the next queued node.
RestartScan:
            Do
                prevNode = node
                ' prevNode trails node so that a node can be unlinked, or a reactivated node
                ' spliced in just before it.
                node = network.NextQueue(node)
                deficit = network.Supply(node)

                ' Reaching lastNode completes a pass. passNodes moves to lastPassNodes, passCount
                ' grows, and the node just before becomes the next pass end.
                If node = lastNode Then
                    lastPassNodes = passNodes
                    passNodes = 0
                    lastNode = prevNode
                    passCount = passCount + 1
                End If

                ' A balanced node is unlinked from the circle and marked with NextQueue 0.
                If deficit = 0 Then
                    nextNode = network.NextQueue(node)
                    ' A node that is its own successor is the last one queued. Since it is
                    ' balanced, the solve ends.
                    If node = nextNode Then Return

                    ' Unlinking leaves prevNode in place, so the next visit continues with
                    ' nextNode.
                    network.NextQueue(prevNode) = nextNode
                    network.NextQueue(node) = 0
                    node = nextNode
                Else
                    ' positive is -1 for a node that needs inflow (Supply > 0) and 0 for a node
                    ' with excess to send. The two branches below mirror each other.
                    If deficit > 0 Then
                        positive = -1
                    Else
                        positive = 0
                    End If

                    ' IterationCount counts single-node iterations and drives the progress notes.
                    network.IterationCount = network.IterationCount + 1
                    ' network.MaxIterations caps the work. Passing it returns without touching
                    ' FeasibleFlag, which leaves the network partly balanced.
                    If network.IterationCount > network.MaxIterations Then Return
                    ' Notes are written every 100 iterations up to 10,000 and every 10 after that.
                    If network.IterationCount < 10000 Then
                        If network.IterationCount Mod 100 = 0 Then
                            StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText & StringTable.ReadString(1028182) & CStr(network.IterationCount))
                            ChartHelpers.PollForCancel()
                        End If
                    ElseIf network.IterationCount Mod 10 = 0 Then
                        StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText & StringTable.ReadString(1028182) & CStr(network.IterationCount))
                        ChartHelpers.PollForCancel()
                    End If

                    ' passNodes feeds lastPassNodes, which decides whether trees switch to pushing
                    ' early.
                    passNodes = passNodes + 1

                    ' Single-node step for a node that needs inflow. balanceSum first collects
                    ' what zero-cost arcs can supply: the flow on balanced out-arcs, which can be
                    ' withdrawn, and the residual capacity on balanced in-arcs, which can be
                    ' filled. SaveList records out-arcs as +arc and in-arcs as -arc.
                    If positive <> 0 Then
                        ' rebuild becomes -1 once the node's costs are shifted, which tells the
                        ' code after PositiveDone to refresh its balanced lists.
                        rebuild = 0
                        initialDeficit = deficit
                        balanceSum = 0
                        saveCount = 0

                        ' The balanced lists may still hold arcs whose reduced cost has moved away
                        ' from 0, so each arc is checked again here.
                        arc = network.FirstBalancedOut(node)
                        Do While arc > 0
                            If network.ReducedCost(arc) = 0 And network.Flow(arc) > 0 Then
                                balanceSum = balanceSum + network.Flow(arc)
                                saveCount = saveCount + 1
                                network.SaveList(saveCount) = arc
                            End If
                            arc = network.NextBalancedOut(arc)
                        Loop

                        ' Balanced in-arcs with residual capacity can bring more inflow to the
                        ' node.
                        arc = network.FirstBalancedIn(node)
                        Do While arc > 0
                            If network.ReducedCost(arc) = 0 And network.Capacity(arc) > 0 Then
                                balanceSum = balanceSum + network.Capacity(arc)
                                saveCount = saveCount + 1
                                network.SaveList(saveCount) = -arc
                            End If
                            arc = network.NextBalancedIn(arc)
                        Loop

                        ' While the balanced arcs cannot cover more than the deficit, all of them
                        ' are used and the node is shifted further. delta is the least step that
                        ' brings another out-arc (negative) or in-arc (positive) to 0.
                        Do While balanceSum <= deficit
                            ' LargeValue here means "no arc can be brought to 0".
                            delta = network.LargeValue
                            arc = network.FirstOut(node)
                            Do While arc > 0
                                reduced = network.ReducedCost(arc)
                                If reduced < 0 And reduced > -delta Then delta = -reduced
                                arc = network.NextOut(arc)
                            Loop

                            arc = network.FirstIn(node)
                            Do While arc > 0
                                reduced = network.ReducedCost(arc)
                                If reduced > 0 And reduced < delta Then delta = reduced
                                arc = network.NextIn(arc)
                            Loop

                            ' If the balanced arcs fall short and no arc can ever become balanced,
                            ' the problem is infeasible.
                            If balanceSum < deficit And delta = network.LargeValue Then GoTo Infeasible
                            ' All saved arcs are used in full. Out-arc flow is withdrawn and
                            ' in-arc capacity is filled, and each amount moves into the other
                            ' endpoint's Supply.
                            If balanceSum <> 0 Then
                                For k = 1 To saveCount
                                    arc = network.SaveList(k)
                                    ' A positive entry is an out-arc of node. Withdrawing its flow
                                    ' raises the head's Supply, because the head loses inflow.
                                    If arc > 0 Then
                                        otherNode = network.EndNode(arc)
                                        scratch = network.Flow(arc)
                                        network.Supply(otherNode) = network.Supply(otherNode) + scratch
                                        ' An endpoint that is not queued is spliced in just before
                                        ' node, and prevNode moves so later insertions follow it.
                                        ' It is therefore visited before node comes round again.
                                        If network.NextQueue(otherNode) = 0 Then
                                            network.NextQueue(prevNode) = otherNode
                                            network.NextQueue(otherNode) = node
                                            prevNode = otherNode
                                        End If
                                        network.Capacity(arc) = network.Capacity(arc) + scratch
                                        network.Flow(arc) = 0
                                    Else
                                        ' A negative entry is an in-arc, and filling its residual
                                        ' capacity raises the tail's Supply.
                                        reverseArc = -arc
                                        otherNode = network.StartNode(reverseArc)
                                        scratch = network.Capacity(reverseArc)
                                        network.Supply(otherNode) = network.Supply(otherNode) + scratch
                                        If network.NextQueue(otherNode) = 0 Then
                                            network.NextQueue(prevNode) = otherNode
                                            network.NextQueue(otherNode) = node
                                            prevNode = otherNode
                                        End If
                                        network.Flow(reverseArc) = network.Flow(reverseArc) + scratch
                                        network.Capacity(reverseArc) = 0
                                    End If
                                Next k
                                ' The node's deficit falls by everything just moved.
                                deficit = deficit - balanceSum
                            End If

                            ' Here balanceSum equalled the deficit and no further step exists, so
                            ' the node is now balanced; this is recorded as progress.
                            If delta = network.LargeValue Then
                                progress = -1
                                GoTo PositiveDone
                            End If

                            ' The node's costs are shifted by priceStep. Out-arcs gain and in-arcs
                            ' lose reduced cost, the arcs landing on 0 become the new saved set,
                            ' and balanceSum becomes their withdrawable flow or fillable capacity.
                            saveCount = 0
                            rebuild = -1
                            ' delta is reset and recomputed from the shifted values, for the next
                            ' round or the infeasibility test.
                            priceStep = delta
                            delta = network.LargeValue
                            balanceSum = 0
                            arc = network.FirstOut(node)
                            Do While arc > 0
                                reduced = network.ReducedCost(arc) + priceStep
                                network.ReducedCost(arc) = reduced
                                ' An out-arc reaching 0 offers its current flow for withdrawal.
                                If reduced = 0 Then
                                    saveCount = saveCount + 1
                                    network.SaveList(saveCount) = arc
                                    balanceSum = balanceSum + network.Flow(arc)
                                End If
                                If reduced < 0 And reduced > -delta Then delta = -reduced
                                arc = network.NextOut(arc)
                            Loop

                            ' An in-arc reaching 0 offers its residual capacity.
                            arc = network.FirstIn(node)
                            Do While arc > 0
                                reduced = network.ReducedCost(arc) - priceStep
                                network.ReducedCost(arc) = reduced
                                If reduced = 0 Then
                                    saveCount = saveCount + 1
                                    network.SaveList(saveCount) = -arc
                                    balanceSum = balanceSum + network.Capacity(arc)
                                End If
                                If reduced > 0 And reduced < delta Then delta = reduced
                                arc = network.NextIn(arc)
                            Loop
                        Loop

                        ' Progress means the deficit fell at some point in this step. Either
                        ' branch uses -1 for true.
                        If deficit < initialDeficit Then
                            progress = -1
                        Else
                            progress = 0
                        End If

                        ' Partial use: the saved arcs now offer more than the deficit, so flow is
                        ' moved only toward endpoints with Supply < 0 (excess). Each push is
                        ' limited by the remaining deficit, the endpoint's excess and the arc's
                        ' flow or capacity. Deficit 3, neighbour Supply -2 and arc flow 5 push 2.
                        For k = 1 To saveCount
                            arc = network.SaveList(k)
                            If arc > 0 Then
                                otherNode = network.EndNode(arc)
                                scratch = network.Supply(otherNode)
                                ' Neighbours without excess are left alone, so this step never
                                ' creates a new deficit elsewhere.
                                If scratch < 0 Then
                                    progress = -1
                                    scratch2 = network.Flow(arc)
                                    negSupply = -scratch
                                    ' The push is the smallest of the three limits, so the push
                                    ' can never overshoot.
                                    pushAmount = CInt(SpecialFunctions.MinValue(deficit, negSupply))
                                    pushAmount = CInt(SpecialFunctions.MinValue(pushAmount, scratch2))
                                    deficit = deficit - pushAmount
                                    network.Supply(otherNode) = scratch + pushAmount
                                    If network.NextQueue(otherNode) = 0 Then
                                        network.NextQueue(prevNode) = otherNode
                                        network.NextQueue(otherNode) = node
                                        prevNode = otherNode
                                    End If
                                    network.Flow(arc) = scratch2 - pushAmount
                                    network.Capacity(arc) = network.Capacity(arc) + pushAmount
                                    ' Once the node is balanced the remaining saved arcs are not
                                    ' used.
                                    If deficit = 0 Then Exit For
                                End If
                            Else
                                ' A reverse entry fills the in-arc's residual capacity, with the
                                ' in-arc's tail as the neighbour.
                                reverseArc = -arc
                                otherNode = network.StartNode(reverseArc)
                                scratch = network.Supply(otherNode)
                                If scratch < 0 Then
                                    progress = -1
                                    scratch2 = network.Capacity(reverseArc)
                                    negSupply = -scratch
                                    pushAmount = CInt(SpecialFunctions.MinValue(deficit, negSupply))
                                    pushAmount = CInt(SpecialFunctions.MinValue(pushAmount, scratch2))
                                    deficit = deficit - pushAmount
                                    network.Supply(otherNode) = scratch + pushAmount
                                    If network.NextQueue(otherNode) = 0 Then
                                        network.NextQueue(prevNode) = otherNode
                                        network.NextQueue(otherNode) = node
                                        prevNode = otherNode
                                    End If
                                    network.Flow(reverseArc) = network.Flow(reverseArc) + pushAmount
                                    network.Capacity(reverseArc) = scratch2 - pushAmount
                                    If deficit = 0 Then Exit For
                                End If
                            End If
                        Next k
' PositiveDone is also reached directly when the deficit was cleared in full.
PositiveDone:
                        ' The node keeps whatever deficit is left.
                        network.Supply(node) = deficit

                        ' After any shift the node's own balanced lists are stale. They are
                        ' emptied, with every entry set to -1, and refilled from SaveList, which
                        ' holds the arcs that the last shift brought to 0.
                        If rebuild <> 0 Then
                            arc = network.FirstBalancedOut(node)
                            network.FirstBalancedOut(node) = 0
                            Do While arc > 0
                                nextArc = network.NextBalancedOut(arc)
                                network.NextBalancedOut(arc) = -1
                                arc = nextArc
                            Loop

                            arc = network.FirstBalancedIn(node)
                            network.FirstBalancedIn(node) = 0
                            Do While arc > 0
                                nextArc = network.NextBalancedIn(arc)
                                network.NextBalancedIn(arc) = -1
                                arc = nextArc
                            Loop

                            ' Each saved arc is linked into its tail's out-list and its head's
                            ' in-list, unless it is already there. For an arc whose other end is
                            ' not node, it may still sit in that node's list.
                            For k = 1 To saveCount
                                arc = network.SaveList(k)
                                ' The sign in SaveList only records the direction of use; the
                                ' lists need the plain arc number.
                                If arc <= 0 Then arc = -arc
                                ' A negative NextBalancedOut marks the arc as missing from its
                                ' tail's list. Prepending keeps the insertion O(1).
                                If network.NextBalancedOut(arc) < 0 Then
                                    network.NextBalancedOut(arc) = network.FirstBalancedOut(network.StartNode(arc))
                                    network.FirstBalancedOut(network.StartNode(arc)) = arc
                                End If
                                If network.NextBalancedIn(arc) < 0 Then
                                    network.NextBalancedIn(arc) = network.FirstBalancedIn(network.EndNode(arc))
                                    network.FirstBalancedIn(network.EndNode(arc)) = arc
                                End If
                            Next k
                        End If

                    Else
                        ' Mirror step for a node with excess to send.
                        rebuild = 0
                        ' deficit now holds the positive excess, so the same comparisons can be
                        ' used.
                        deficit = -deficit
                        initialDeficit = deficit
                        balanceSum = 0
                        saveCount = 0

                        ' Balanced in-arcs carrying flow can be reduced, which sends excess back
                        ' to their tails.
                        arc = network.FirstBalancedIn(node)
                        Do While arc > 0
                            If network.ReducedCost(arc) = 0 And network.Flow(arc) > 0 Then
                                balanceSum = balanceSum + network.Flow(arc)
                                saveCount = saveCount + 1
                                network.SaveList(saveCount) = arc
                            End If
                            arc = network.NextBalancedIn(arc)
                        Loop

                        ' Balanced out-arcs with residual capacity can take more of the excess.
                        arc = network.FirstBalancedOut(node)
                        Do While arc > 0
                            If network.ReducedCost(arc) = 0 And network.Capacity(arc) > 0 Then
                                balanceSum = balanceSum + network.Capacity(arc)
                                saveCount = saveCount + 1
                                network.SaveList(saveCount) = -arc
                            End If
                            arc = network.NextBalancedOut(arc)
                        Loop

                        ' This loop runs while balanceSum < deficit, so reaching equality ends it
                        ' without a further shift.
                        Do While balanceSum < deficit
                            delta = network.LargeValue
                            arc = network.FirstIn(node)
                            Do While arc > 0
                                reduced = network.ReducedCost(arc)
                                If reduced < 0 And reduced > -delta Then delta = -reduced
                                arc = network.NextIn(arc)
                            Loop

                            arc = network.FirstOut(node)
                            Do While arc > 0
                                reduced = network.ReducedCost(arc)
                                If reduced > 0 And reduced < delta Then delta = reduced
                                arc = network.NextOut(arc)
                            Loop

                            ' The arcs fall short and nothing can become balanced, so the problem
                            ' is infeasible.
                            If balanceSum < deficit And delta = network.LargeValue Then GoTo Infeasible
                            ' Using every saved arc in full lowers each neighbour's Supply,
                            ' because the neighbour gains inflow or sends less.
                            If balanceSum <> 0 Then
                                For k = 1 To saveCount
                                    arc = network.SaveList(k)
                                    If arc > 0 Then
                                        ' A positive entry is an in-arc. Withdrawing its flow
                                        ' lowers the tail's Supply.
                                        otherNode = network.StartNode(arc)
                                        scratch = network.Flow(arc)
                                        network.Supply(otherNode) = network.Supply(otherNode) - scratch
                                        If network.NextQueue(otherNode) = 0 Then
                                            network.NextQueue(prevNode) = otherNode
                                            network.NextQueue(otherNode) = node
                                            prevNode = otherNode
                                        End If
                                        network.Capacity(arc) = network.Capacity(arc) + scratch
                                        network.Flow(arc) = 0
                                    Else
                                        ' A negative entry is an out-arc, and filling it lowers
                                        ' the head's Supply.
                                        reverseArc = -arc
                                        otherNode = network.EndNode(reverseArc)
                                        scratch = network.Capacity(reverseArc)
                                        network.Supply(otherNode) = network.Supply(otherNode) - scratch
                                        If network.NextQueue(otherNode) = 0 Then
                                            network.NextQueue(prevNode) = otherNode
                                            network.NextQueue(otherNode) = node
                                            prevNode = otherNode
                                        End If
                                        network.Flow(reverseArc) = network.Flow(reverseArc) + scratch
                                        network.Capacity(reverseArc) = 0
                                    End If
                                Next k
                                ' The excess falls by everything moved.
                                deficit = deficit - balanceSum
                            End If

                            ' No further step exists here, and the excess was fully used.
                            If delta = network.LargeValue Then
                                progress = -1
                                GoTo NegativeDone
                            End If

                            ' The shift goes the opposite way to the positive branch: in-arcs gain
                            ' and out-arcs lose reduced cost.
                            saveCount = 0
                            rebuild = -1
                            priceStep = delta
                            delta = network.LargeValue
                            balanceSum = 0
                            ' An in-arc reaching 0 offers its flow.
                            arc = network.FirstIn(node)
                            Do While arc > 0
                                reduced = network.ReducedCost(arc) + priceStep
                                network.ReducedCost(arc) = reduced
                                If reduced = 0 Then
                                    saveCount = saveCount + 1
                                    network.SaveList(saveCount) = arc
                                    balanceSum = balanceSum + network.Flow(arc)
                                End If
                                If reduced < 0 And reduced > -delta Then delta = -reduced
                                arc = network.NextIn(arc)
                            Loop

                            ' An out-arc reaching 0 offers its residual capacity.
                            arc = network.FirstOut(node)
                            Do While arc > 0
                                reduced = network.ReducedCost(arc) - priceStep
                                network.ReducedCost(arc) = reduced
                                If reduced = 0 Then
                                    saveCount = saveCount + 1
                                    network.SaveList(saveCount) = -arc
                                    balanceSum = balanceSum + network.Capacity(arc)
                                End If
                                If reduced > 0 And reduced < delta Then delta = reduced
                                arc = network.NextOut(arc)
                            Loop
                        Loop

                        ' CInt(True) is -1 in Visual Basic, which matches the -1 the positive
                        ' branch uses for progress.
                        progress = CInt(deficit < initialDeficit)

                        ' Partial use: only neighbours with Supply > 0 (deficit) receive, up to
                        ' the excess, their deficit and the arc's flow or capacity.
                        For k = 1 To saveCount
                            arc = network.SaveList(k)
                            If arc > 0 Then
                                otherNode = network.StartNode(arc)
                                scratch = network.Supply(otherNode)
                                ' Only neighbours that still need inflow are served.
                                If scratch > 0 Then
                                    progress = -1
                                    scratch2 = network.Flow(arc)
                                    ' Excess 4, neighbour deficit 1 and arc flow 3 push 1.
                                    pushAmount = CInt(SpecialFunctions.MinValue(deficit, scratch))
                                    pushAmount = CInt(SpecialFunctions.MinValue(pushAmount, scratch2))
                                    deficit = deficit - pushAmount
                                    network.Supply(otherNode) = scratch - pushAmount
                                    If network.NextQueue(otherNode) = 0 Then
                                        network.NextQueue(prevNode) = otherNode
                                        network.NextQueue(otherNode) = node
                                        prevNode = otherNode
                                    End If
                                    network.Flow(arc) = scratch2 - pushAmount
                                    network.Capacity(arc) = network.Capacity(arc) + pushAmount
                                    If deficit = 0 Then Exit For
                                End If
                            Else
                                ' A reverse entry fills the out-arc's residual capacity toward its
                                ' head.
                                reverseArc = -arc
                                otherNode = network.EndNode(reverseArc)
                                scratch = network.Supply(otherNode)
                                If scratch > 0 Then
                                    progress = -1
                                    scratch2 = network.Capacity(reverseArc)
                                    pushAmount = CInt(SpecialFunctions.MinValue(deficit, scratch))
                                    pushAmount = CInt(SpecialFunctions.MinValue(pushAmount, scratch2))
                                    deficit = deficit - pushAmount
                                    network.Supply(otherNode) = scratch - pushAmount
                                    If network.NextQueue(otherNode) = 0 Then
                                        network.NextQueue(prevNode) = otherNode
                                        network.NextQueue(otherNode) = node
                                        prevNode = otherNode
                                    End If
                                    network.Flow(reverseArc) = network.Flow(reverseArc) + pushAmount
                                    network.Capacity(reverseArc) = scratch2 - pushAmount
                                    If deficit = 0 Then Exit For
                                End If
                            End If
                        Next k
' NegativeDone is also reached when the excess was cleared in full.
NegativeDone:
                        ' Supply is stored negated, back into the excess sign.
                        network.Supply(node) = -deficit

                        ' Same list refresh as in the positive branch, after a shift of this node.
                        If rebuild <> 0 Then
                            arc = network.FirstBalancedOut(node)
                            network.FirstBalancedOut(node) = 0
                            Do While arc > 0
                                nextArc = network.NextBalancedOut(arc)
                                network.NextBalancedOut(arc) = -1
                                arc = nextArc
                            Loop

                            arc = network.FirstBalancedIn(node)
                            network.FirstBalancedIn(node) = 0
                            Do While arc > 0
                                nextArc = network.NextBalancedIn(arc)
                                network.NextBalancedIn(arc) = -1
                                arc = nextArc
                            Loop

                            ' The saved arcs are at 0 again after the last shift and are linked
                            ' where missing.
                            For k = 1 To saveCount
                                arc = network.SaveList(k)
                                If arc <= 0 Then arc = -arc
                                If network.NextBalancedOut(arc) < 0 Then
                                    network.NextBalancedOut(arc) = network.FirstBalancedOut(network.StartNode(arc))
                                    network.FirstBalancedOut(network.StartNode(arc)) = arc
                                End If
                                If network.NextBalancedIn(arc) < 0 Then
                                    network.NextBalancedIn(arc) = network.FirstBalancedIn(network.EndNode(arc))
                                    network.FirstBalancedIn(network.EndNode(arc)) = arc
                                End If
                            Next k
                        End If

                    End If

                    ' A step that changed the deficit, or any step in the first three passes,
                    ' moves on to the next queued node. Otherwise a multi-node iteration grows a
                    ' tree of nodes rooted at node.
                    If progress <> 0 Or passCount <= 3 Then Continue Do

                    ' From here the tree either pushes flow to nodes of the opposite sign or
                    ' shifts the costs of the scanned set as a whole.
                    network.MultiNodeCount = network.MultiNodeCount + 1
                    ' If fewer than 10 nodes were worked on in the last pass, the tree starts in
                    ' switching mode and pushes flow as soon as candidates appear.
                    If lastPassNodes < switchThreshold Then
                        switchFlag = -1
                    Else
                        switchFlag = 0
                    End If

                    ' Marked and Scanned are cleared only for the nodes labeled by the previous
                    ' tree, which are listed in NodeLabel(1..labelCount). Here NodeLabel is a list
                    ' of labeled nodes, whereas RefineSolution uses it for node prices.
                    For k = 1 To labelCount
                        otherNode = network.NodeLabel(k)
                        network.Marked(otherNode) = 0
                        network.Scanned(otherNode) = 0
                    Next k

                    ' The root is labeled and counted as scanned from the start.
                    labelCount = 1
                    network.NodeLabel(1) = node
                    network.Marked(node) = -1
                    ' A Predecessor of 0 stops path tracing at the root.
                    network.Predecessor(node) = 0
                    network.Scanned(node) = -1

                    ' scanIndex counts scanned nodes. Labeled nodes beyond it wait to be scanned.
                    scanIndex = 1

                    ' totalDeficit sums Supply over the scanned nodes, and balanceSum sums what
                    ' zero-cost arcs reaching labeled nodes can carry.
                    totalDeficit = network.Supply(node)

                    ' balanceSum restarts at 0 and is rebuilt from the arcs that label new nodes.
                    balanceSum = 0

                    ' Nodes reached through the arcs saved by the single-node step are labeled
                    ' first. A positive Predecessor arc is later limited by its Flow and a
                    ' negative one by Capacity(-arc).
                    For k = 1 To saveCount
                        arc = network.SaveList(k)
                        If arc > 0 Then
                            ' Which endpoint is "other" depends on the root's sign. For a node
                            ' needing inflow, a +arc was an out-arc, so its head is reached.
                            If positive <> 0 Then
                                otherNode = network.EndNode(arc)
                            Else
                                otherNode = network.StartNode(arc)
                            End If
                            If network.Marked(otherNode) = 0 Then
                                labelCount = labelCount + 1
                                network.NodeLabel(labelCount) = otherNode
                                ' Predecessor keeps the signed entry, so path tracing knows which
                                ' end to step back to.
                                network.Predecessor(otherNode) = arc
                                network.Marked(otherNode) = -1
                                balanceSum = balanceSum + network.Flow(arc)
                            End If
                        Else
                            reverseArc = -arc
                            If positive <> 0 Then
                                otherNode = network.StartNode(reverseArc)
                            Else
                                otherNode = network.EndNode(reverseArc)
                            End If
                            If network.Marked(otherNode) = 0 Then
                                labelCount = labelCount + 1
                                network.NodeLabel(labelCount) = otherNode
                                network.Predecessor(otherNode) = arc
                                network.Marked(otherNode) = -1
                                balanceSum = balanceSum + network.Capacity(reverseArc)
                            End If
                        End If
                    Next k

                    ' Each round scans the next labeled node, in breadth-first order of labeling.
                    Do
                        scanIndex = scanIndex + 1

                        ' Once switchFlag is -1 it stays so for this tree. Otherwise it turns on
                        ' when more than switchLimit nodes are scanned and the last pass touched
                        ' fewer than switchLimit nodes.
                        If switchFlag <> -1 Then
                            If scanIndex > switchLimit And lastPassNodes < switchLimit Then
                                switchFlag = -1
                            Else
                                switchFlag = 0
                            End If
                        End If

                        ' current is the next labeled node. Marking it scanned moves it inside the
                        ' set whose cut the cost-shift routines use.
                        current = network.NodeLabel(scanIndex)
                        network.Scanned(current) = -1

                        ' From here on SaveList is reused to hold candidate nodes (node numbers,
                        ' not arcs) whose Supply has the opposite sign to the root's.
                        candidateCount = 0
                        ' For a root needing inflow, a new node is reached through a balanced
                        ' out-arc with flow, which could be withdrawn, or through a balanced
                        ' in-arc with capacity, which could be filled.
                        If positive <> 0 Then
                            prevArc = 0
                            arc = network.FirstBalancedOut(current)
                            ' Walking the list with prevArc lets stale entries be unlinked in
                            ' place.
                            Do While arc > 0
                                If network.ReducedCost(arc) = 0 Then
                                    If network.Flow(arc) > 0 Then
                                        otherNode = network.EndNode(arc)
                                        If network.Marked(otherNode) = 0 Then
                                            network.Predecessor(otherNode) = arc
                                            ' A reached node with excess can feed the root along
                                            ' the predecessor chain.
                                            If network.Supply(otherNode) < 0 Then
                                                candidateCount = candidateCount + 1
                                                network.SaveList(candidateCount) = otherNode
                                            End If
                                            labelCount = labelCount + 1
                                            network.NodeLabel(labelCount) = otherNode
                                            network.Marked(otherNode) = -1
                                            balanceSum = balanceSum + network.Flow(arc)
                                        End If
                                    End If
                                    prevArc = arc
                                    arc = network.NextBalancedOut(arc)
                                Else
                                    ' An arc whose reduced cost is no longer 0 is unlinked from
                                    ' this list and marked -1. Cost shifts elsewhere leave such
                                    ' arcs behind, so the lists are pruned lazily here.
                                    removedArc = arc
                                    arc = network.NextBalancedOut(arc)
                                    network.NextBalancedOut(removedArc) = -1
                                    If prevArc = 0 Then
                                        network.FirstBalancedOut(current) = arc
                                    Else
                                        network.NextBalancedOut(prevArc) = arc
                                    End If
                                End If
                            Loop

                            ' The same pass over balanced in-arcs, which label tails through their
                            ' residual capacity.
                            prevArc = 0
                            arc = network.FirstBalancedIn(current)
                            Do While arc > 0
                                If network.ReducedCost(arc) = 0 Then
                                    If network.Capacity(arc) > 0 Then
                                        otherNode = network.StartNode(arc)
                                        If network.Marked(otherNode) = 0 Then
                                            network.Predecessor(otherNode) = -arc
                                            If network.Supply(otherNode) < 0 Then
                                                candidateCount = candidateCount + 1
                                                network.SaveList(candidateCount) = otherNode
                                            End If
                                            labelCount = labelCount + 1
                                            network.NodeLabel(labelCount) = otherNode
                                            network.Marked(otherNode) = -1
                                            balanceSum = balanceSum + network.Capacity(arc)
                                        End If
                                    End If
                                    prevArc = arc
                                    arc = network.NextBalancedIn(arc)
                                Else
                                    removedArc = arc
                                    arc = network.NextBalancedIn(arc)
                                    network.NextBalancedIn(removedArc) = -1
                                    If prevArc = 0 Then
                                        network.FirstBalancedIn(current) = arc
                                    Else
                                        network.NextBalancedIn(prevArc) = arc
                                    End If
                                End If
                            Loop

                            ' The arc that labeled current was counted into balanceSum when
                            ' current was reached. Now that current is inside the scanned set that
                            ' arc is internal, so its amount is taken back out.
                            arc = network.Predecessor(current)
                            If arc > 0 Then
                                balanceSum = balanceSum - network.Flow(arc)
                            Else
                                balanceSum = balanceSum - network.Capacity(-arc)
                            End If
                        Else
                            ' Mirror scan for a root with excess. Balanced in-arcs with flow reach
                            ' tails and balanced out-arcs with capacity reach heads, and nodes
                            ' with Supply > 0 become candidates.
                            prevArc = 0
                            arc = network.FirstBalancedIn(current)
                            Do While arc > 0
                                If network.ReducedCost(arc) = 0 Then
                                    If network.Flow(arc) > 0 Then
                                        otherNode = network.StartNode(arc)
                                        If network.Marked(otherNode) = 0 Then
                                            network.Predecessor(otherNode) = arc
                                            If network.Supply(otherNode) > 0 Then
                                                candidateCount = candidateCount + 1
                                                network.SaveList(candidateCount) = otherNode
                                            End If
                                            labelCount = labelCount + 1
                                            network.NodeLabel(labelCount) = otherNode
                                            network.Marked(otherNode) = -1
                                            balanceSum = balanceSum + network.Flow(arc)
                                        End If
                                    End If
                                    prevArc = arc
                                    arc = network.NextBalancedIn(arc)
                                Else
                                    removedArc = arc
                                    arc = network.NextBalancedIn(arc)
                                    network.NextBalancedIn(removedArc) = -1
                                    If prevArc = 0 Then
                                        network.FirstBalancedIn(current) = arc
                                    Else
                                        network.NextBalancedIn(prevArc) = arc
                                    End If
                                End If
                            Loop

                            prevArc = 0
                            arc = network.FirstBalancedOut(current)
                            Do While arc > 0
                                If network.ReducedCost(arc) = 0 Then
                                    If network.Capacity(arc) > 0 Then
                                        otherNode = network.EndNode(arc)
                                        If network.Marked(otherNode) = 0 Then
                                            network.Predecessor(otherNode) = -arc
                                            If network.Supply(otherNode) > 0 Then
                                                candidateCount = candidateCount + 1
                                                network.SaveList(candidateCount) = otherNode
                                            End If
                                            labelCount = labelCount + 1
                                            network.NodeLabel(labelCount) = otherNode
                                            network.Marked(otherNode) = -1
                                            balanceSum = balanceSum + network.Capacity(arc)
                                        End If
                                    End If
                                    prevArc = arc
                                    arc = network.NextBalancedOut(arc)
                                Else
                                    removedArc = arc
                                    arc = network.NextBalancedOut(arc)
                                    network.NextBalancedOut(removedArc) = -1
                                    If prevArc = 0 Then
                                        network.FirstBalancedOut(current) = arc
                                    Else
                                        network.NextBalancedOut(prevArc) = arc
                                    End If
                                End If
                            Loop

                            ' As above, current's own labeling arc stops counting once current is
                            ' scanned.
                            arc = network.Predecessor(current)
                            If arc > 0 Then
                                balanceSum = balanceSum - network.Flow(arc)
                            Else
                                balanceSum = balanceSum - network.Capacity(-arc)
                            End If
                        End If

                        ' The scanned set's total imbalance grows by current's Supply.
                        totalDeficit = totalDeficit + network.Supply(current)

                        ' While labeled but unscanned nodes remain, flow is pushed now if
                        ' switchFlag is set or if the cut's zero-cost capacity covers
                        ' |totalDeficit|. Otherwise, or once every labeled node is scanned, the
                        ' scanned set's costs are shifted.
                        If scanIndex < labelCount Then
                            If switchFlag <> 0 Then GoTo PushFlows
                            If balanceSum >= totalDeficit And balanceSum >= -totalDeficit Then GoTo PushFlows
                        End If

                        ' The sign of the root picks the direction of the cost shift.
                        If positive <> 0 Then
                            AugmentPath(totalDeficit, balanceSum, labelCount, feasible, switchFlag, scanIndex, node, prevNode, network, panel)
                            network.AscentCount = network.AscentCount + 1
                        Else
                            AugmentPathReverse(totalDeficit, balanceSum, labelCount, feasible, switchFlag, scanIndex, node, prevNode, network, panel)
                            network.AscentCount = network.AscentCount + 1
                        End If

                        ' feasible 0 means no shift exists. The code leaves both loops and marks
                        ' the network infeasible.
                        If feasible = 0 Then Exit Do
                        ' switchFlag 0 after the call means a full shift was done, which changed
                        ' flows and supplies, so the tree is abandoned and scanning restarts from
                        ' the queue.
                        If switchFlag = 0 Then GoTo RestartScan

                        ' With switchFlag set, the call only shifted costs and labeled the nodes
                        ' it reached after scanIndex. Those with opposite-sign Supply become
                        ' candidates.
                        candidateCount = 0
                        For k = scanIndex + 1 To labelCount
                            otherNode = network.NodeLabel(k)
                            If positive <> 0 And network.Supply(otherNode) < 0 Then
                                candidateCount = candidateCount + 1
                                network.SaveList(candidateCount) = otherNode
                            ElseIf positive = 0 And network.Supply(otherNode) > 0 Then
                                candidateCount = candidateCount + 1
                                network.SaveList(candidateCount) = otherNode
                            End If
                        Next k
' With no candidates, the scan simply continues with the next labeled node.
PushFlows:
                        ' For each candidate, the push is the least of its imbalance, every arc
                        ' limit along its Predecessor chain back to node, and node's own
                        ' imbalance. Candidate Supply -4, path limits 5 and 2 and node Supply 3
                        ' push 2.
                        If candidateCount <> 0 Then
                            For k = 1 To candidateCount
                                network.AugmentationCount = network.AugmentationCount + 1
                                candidate = network.SaveList(k)
                                If positive <> 0 Then
                                    ' The candidate's excess starts as the limit.
                                    pushAmount = -network.Supply(candidate)
                                    pathNode = candidate
                                    ' The chain is followed from the candidate back to node. A
                                    ' positive arc is bounded by its flow, a negative arc by its
                                    ' residual capacity.
                                    Do While pathNode <> node
                                        arc = network.Predecessor(pathNode)
                                        If arc > 0 Then
                                            pushAmount = CInt(SpecialFunctions.MinValue(pushAmount, network.Flow(arc)))
                                            pathNode = network.StartNode(arc)
                                        Else
                                            pushAmount = CInt(SpecialFunctions.MinValue(pushAmount, network.Capacity(-arc)))
                                            pathNode = network.EndNode(-arc)
                                        End If
                                    Loop
                                    ' The push never exceeds node's remaining deficit.
                                    pushAmount = CInt(SpecialFunctions.MinValue(pushAmount, network.Supply(node)))
                                    If pushAmount > 0 Then
                                        ' The candidate is queued before node if absent, so its
                                        ' new Supply is handled later.
                                        If network.NextQueue(candidate) = 0 Then
                                            network.NextQueue(prevNode) = candidate
                                            network.NextQueue(candidate) = node
                                            prevNode = candidate
                                        End If

                                        ' The candidate's excess and the root's deficit shrink by
                                        ' the same amount.
                                        network.Supply(candidate) = network.Supply(candidate) + pushAmount
                                        network.Supply(node) = network.Supply(node) - pushAmount

                                        ' Along the chain, positive arcs give back flow and
                                        ' negative arcs take on flow, which moves the amount
                                        ' toward node.
                                        pathNode = candidate
                                        Do While pathNode <> node
                                            arc = network.Predecessor(pathNode)
                                            If arc > 0 Then
                                                network.Flow(arc) = network.Flow(arc) - pushAmount
                                                network.Capacity(arc) = network.Capacity(arc) + pushAmount
                                                pathNode = network.StartNode(arc)
                                            Else
                                                reverseArc = -arc
                                                network.Flow(reverseArc) = network.Flow(reverseArc) + pushAmount
                                                network.Capacity(reverseArc) = network.Capacity(reverseArc) - pushAmount
                                                pathNode = network.EndNode(reverseArc)
                                            End If
                                        Loop
                                    End If
                                Else
                                    ' Mirror push for a root with excess, toward candidates with
                                    ' Supply > 0.
                                    pushAmount = network.Supply(candidate)
                                    pathNode = candidate
                                    ' Tracing runs toward node: a positive arc steps to its head
                                    ' and a negative arc to its tail.
                                    Do While pathNode <> node
                                        arc = network.Predecessor(pathNode)
                                        If arc > 0 Then
                                            pushAmount = CInt(SpecialFunctions.MinValue(pushAmount, network.Flow(arc)))
                                            pathNode = network.EndNode(arc)
                                        Else
                                            pushAmount = CInt(SpecialFunctions.MinValue(pushAmount, network.Capacity(-arc)))
                                            pathNode = network.StartNode(-arc)
                                        End If
                                    Loop
                                    ' The push never exceeds node's remaining excess.
                                    negSupply = -network.Supply(node)
                                    pushAmount = CInt(SpecialFunctions.MinValue(pushAmount, negSupply))
                                    If pushAmount > 0 Then
                                        If network.NextQueue(candidate) = 0 Then
                                            network.NextQueue(prevNode) = candidate
                                            network.NextQueue(candidate) = node
                                            prevNode = candidate
                                        End If

                                        network.Supply(candidate) = network.Supply(candidate) - pushAmount
                                        network.Supply(node) = network.Supply(node) + pushAmount

                                        ' Positive arcs give back flow and negative arcs take on
                                        ' flow, which moves the excess toward the candidate.
                                        pathNode = candidate
                                        Do While pathNode <> node
                                            arc = network.Predecessor(pathNode)
                                            If arc > 0 Then
                                                network.Flow(arc) = network.Flow(arc) - pushAmount
                                                network.Capacity(arc) = network.Capacity(arc) + pushAmount
                                                pathNode = network.EndNode(arc)
                                            Else
                                                reverseArc = -arc
                                                network.Flow(reverseArc) = network.Flow(reverseArc) + pushAmount
                                                network.Capacity(reverseArc) = network.Capacity(reverseArc) - pushAmount
                                                pathNode = network.StartNode(reverseArc)
                                            End If
                                        Loop
                                    End If
                                End If

                                ' Once node is balanced, the tree is abandoned.
                                If network.Supply(node) = 0 Then GoTo RestartScan

                                ' A candidate left unbalanced turns switching off for the check
                                ' after the loop.
                                If network.Supply(candidate) <> 0 Then switchFlag = 0

                            Next k

                            ' The same tree keeps growing only while switching is on and
                            ' iterations exceed eight times the augmentations. Otherwise scanning
                            ' restarts from the queue.
                            If Not (switchFlag <> 0 And network.IterationCount > 8 * network.AugmentationCount) Then GoTo RestartScan
                        End If
                    Loop
                    ' This is reached only after the tree loop ends on feasible 0, and it leads
                    ' into the infeasible exit.
                    Exit Do
                End If
            Loop
' Reached from every infeasibility test. FeasibleFlag 0 is how callers learn of it.
Infeasible:
            network.FeasibleFlag = 0
        End Sub

        ''' <summary>
        ''' Finds a starting flow by an epsilon-scaled path search that keeps explicit node prices
        ''' in NodeLabel. It then folds those prices into ReducedCost and sets each arc's flow to
        ''' match the sign of its new reduced cost. A pass starts paths from queued nodes whose
        ''' Supply is below threshold (nodes with flow to send), extends them along residual arcs
        ''' that meet the price condition, reprices nodes when stuck, and pushes flow to the first
        ''' node reached with positive Supply. ExtendArc, SecondBestLevel and SecondBestArc cache
        ''' each node's best and second-best continuation, so many rescans can be skipped.
        ''' RunOptimization calls it with CrashFlag 1, and CrashFlag is 1 again on return.
        ''' </summary>
        Public Sub RefineSolution(ByRef network As ProblemTypes.DrawingInfo, ByRef panel As ZENDEZO.PanelFrm)
            Dim bestArc, lastArc, saturatedCount, secondArc As Integer
            Dim arc, level, epsilon, head, flowValue, k, pushAmount, lastNode, maxReduced, minReduced As Integer
            Dim candidate, node, surplusCount, lastPass, nextRoot As Integer
            ' passNumber counts the epsilon passes.
            Dim passNumber As Integer = 0
            Dim headPrice, predNode, predArc, prevArc, predPrice, previousRoot, tailPrice, currentPrice, rcValue, newReduced, capValue, root, secondLevel, tail, current As Integer
            Dim threshold As Integer = 0
            Dim scaleFactor As Integer

            ' scaleFactor 3 divides epsilon and threshold between passes.
            scaleFactor = 3
            ' lastPass is the pass number after which no further pass is scheduled.
            lastPass = 1

            network.StatusText = network.StatusText & StringTable.ReadString(1028205)
            StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText)
            ChartHelpers.PollForCancel()
            ' These track the range of reduced costs, which sets the first epsilon.
            maxReduced = -network.LargeValue
            minReduced = network.LargeValue

            For arc = 1 To network.ArcCount
                If arc Mod 10000 = 0 Then
                    StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText & StringTable.ReadString(1028254) & CStr(arc))
                    ChartHelpers.PollForCancel()
                End If
                tail = network.StartNode(arc)
                head = network.EndNode(arc)
                rcValue = network.ReducedCost(arc)

                If maxReduced < rcValue Then maxReduced = rcValue
                If minReduced > rcValue Then minReduced = rcValue

                ' Arcs with negative reduced cost start full and the rest start empty, with the
                ' supplies adjusted to match.
                If rcValue < 0 Then
                    network.Supply(tail) = network.Supply(tail) + network.Capacity(arc)
                    network.Supply(head) = network.Supply(head) - network.Capacity(arc)
                    network.Flow(arc) = network.Capacity(arc)
                    network.Capacity(arc) = 0
                Else
                    network.Flow(arc) = 0
                End If

            Next arc

            ' epsilon starts at one eighth of the reduced-cost range, with a floor of 1. A range
            ' of 80 gives 10.
            If maxReduced - minReduced >= 8 Then
                epsilon = CInt(Int((maxReduced - minReduced) / 8))
            Else
                epsilon = 1
            End If

            ' All prices start at 0.
            For node = 1 To network.NodeCount
                network.NodeLabel(node) = 0
            Next node

            ' One pass per epsilon value.
            Do
                passNumber = passNumber + 1

                ' With lastPass at 1 this holds on the first pass, so CrashFlag drops to 0 and the
                ' test after the pass ends the loop. The code after that test runs only while
                ' CrashFlag is still 1 there.
                If passNumber = lastPass Or epsilon = 1 Then network.CrashFlag = 0
                surplusCount = 0
                ' Per-node path state is reset. A SecondBestLevel of -LargeValue means no
                ' second-best arc is cached.
                For node = 1 To network.NodeCount
                    network.Predecessor(node) = 0
                    network.Marked(node) = 0
                    network.ExtendArc(node) = 0
                    network.SecondBestLevel(node) = -network.LargeValue
                    ' NextQueue again links every node into a circle. Nodes are unlinked once they
                    ' have no flow left to send.
                    network.NextQueue(node) = node + 1
                    ' Nodes with Supply > 0 (needing inflow) are collected for an initial price
                    ' setting.
                    If network.Supply(node) > 0 Then
                        surplusCount = surplusCount + 1
                        network.SaveList(surplusCount) = node
                    End If
                Next node
                network.NextQueue(network.NodeCount) = 1

                ' The root starts at node 1, with previousRoot trailing it for unlinking.
                root = 1
                previousRoot = network.NodeCount
                lastNode = network.NodeCount

                For k = 1 To surplusCount
                    If k Mod 100 = 0 Then
                        StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText & StringTable.ReadString(1028263) & CStr(k))
                        ChartHelpers.PollForCancel()
                    End If
                    ' These nodes get a price before any path starts, so paths arriving at them
                    ' can be judged.
                    node = network.SaveList(k)

                    ' ScanCount counts full scans of a node's arcs.
                    network.ScanCount = network.ScanCount + 1

                    ' level tracks the highest price that one of the node's reverse residual arcs
                    ' would justify.
                    level = -network.LargeValue

                    ' Each collected node's FirstBalancedOut and FirstBalancedIn lists are rebuilt
                    ' to hold its residual arcs: out-arcs with capacity left and in-arcs with flow
                    ' to return. In RefineSolution these lists mean residual arcs, not zero-cost
                    ' arcs.
                    network.FirstBalancedOut(node) = 0
                    arc = network.FirstOut(node)
                    Do While arc > 0
                        If network.Capacity(arc) > 0 Then
                            If network.FirstBalancedOut(node) = 0 Then
                                network.FirstBalancedOut(node) = arc
                                network.NextBalancedOut(arc) = 0
                                lastArc = arc
                            Else
                                network.NextBalancedOut(lastArc) = arc
                                network.NextBalancedOut(arc) = 0
                                lastArc = arc
                            End If
                        End If
                        ' level is the highest value of price(head) + reduced cost over out-arcs
                        ' carrying flow, and of price(tail) - reduced cost over in-arcs with
                        ' capacity.
                        If network.Flow(arc) > 0 Then
                            candidate = network.NodeLabel(network.EndNode(arc)) + network.ReducedCost(arc)
                            If candidate > level Then
                                level = candidate
                                bestArc = arc
                            End If
                        End If
                        arc = network.NextOut(arc)
                    Loop

                    ' lastArc carries the list tail between appends, so the lists keep arc order.
                    network.FirstBalancedIn(node) = 0
                    arc = network.FirstIn(node)
                    Do While arc > 0
                        If network.Flow(arc) > 0 Then
                            If network.FirstBalancedIn(node) = 0 Then
                                network.FirstBalancedIn(node) = arc
                                network.NextBalancedIn(arc) = 0
                                lastArc = arc
                            Else
                                network.NextBalancedIn(lastArc) = arc
                                network.NextBalancedIn(arc) = 0
                                lastArc = arc
                            End If
                        End If
                        ' In-arcs with spare capacity are the other source of the level value.
                        If network.Capacity(arc) > 0 Then
                            candidate = network.NodeLabel(network.StartNode(arc)) - network.ReducedCost(arc)
                            If candidate > level Then
                                level = candidate
                                bestArc = -arc
                            End If
                        End If
                        arc = network.NextIn(arc)
                    Loop

                    ' The node's price is set epsilon below that level, and the arc that gave it
                    ' is cached as ExtendArc.
                    network.ExtendArc(node) = bestArc
                    network.NodeLabel(node) = level - epsilon
                Next k

                ' Root loop: visits the queued nodes in circle order until the queue is down to
                ' one node.
                Do
                    ' Only a root with Supply below threshold starts a path. Other roots fall
                    ' through and are unlinked at the bottom of the loop.
                    If network.Supply(root) < threshold Then
                        current = root
                        network.Marked(root) = -1

' ExtendPath is re-entered for each new end of the path, which is held in current.
ExtendPath:
                        ' ExtensionCount counts path extensions and is not reset in this method.
                        network.ExtensionCount = network.ExtensionCount + 1
                        If network.ExtensionCount Mod 100 = 0 Then
                            StyleMapper.AppendLine(panel.RichTextBox_Notes, network.StatusText & StringTable.ReadString(1028274) & CStr(network.ExtensionCount))
                            ChartHelpers.PollForCancel()
                        End If
                        ' currentPrice is the end node's price before any change in this step.
                        currentPrice = network.NodeLabel(current)
                        bestArc = network.ExtendArc(current)

                        ' With no cached arc, this node's residual lists are rebuilt and the node
                        ' is rescanned.
                        If bestArc = 0 Then
                            network.FirstBalancedOut(current) = 0
                            arc = network.FirstOut(current)
                            Do While arc > 0
                                If network.Capacity(arc) > 0 Then
                                    If network.FirstBalancedOut(current) = 0 Then
                                        network.FirstBalancedOut(current) = arc
                                        network.NextBalancedOut(arc) = 0
                                        lastArc = arc
                                    Else
                                        network.NextBalancedOut(lastArc) = arc
                                        network.NextBalancedOut(arc) = 0
                                        lastArc = arc
                                    End If
                                End If
                                arc = network.NextOut(arc)
                            Loop

                            network.FirstBalancedIn(current) = 0
                            arc = network.FirstIn(current)
                            Do While arc > 0
                                If network.Flow(arc) > 0 Then
                                    If network.FirstBalancedIn(current) = 0 Then
                                        network.FirstBalancedIn(current) = arc
                                        network.NextBalancedIn(arc) = 0
                                        lastArc = arc
                                    Else
                                        network.NextBalancedIn(lastArc) = arc
                                        network.NextBalancedIn(arc) = 0
                                        lastArc = arc
                                    End If
                                End If
                                arc = network.NextIn(arc)
                            Loop
                            GoTo RescanNode
                        End If

                        ' A forward arc is usable while it has capacity.
                        If bestArc > 0 Then
                            ' A saturated cached arc sends the code to the second-best check
                            ' instead of a full rescan.
                            If network.Capacity(bestArc) = 0 Then
                                secondLevel = network.SecondBestLevel(current)
                                GoTo CheckSecondBest
                            End If
                            head = network.EndNode(bestArc)
                            level = network.NodeLabel(head) + network.ReducedCost(bestArc)
                            ' The arc is admissible when currentPrice ≥ price(head) + reduced
                            ' cost. Otherwise the node's price must change.
                            If currentPrice < level Then GoTo CompareLevels
                            ' A marked head would close a cycle on the path, so the path retreats
                            ' instead.
                            If network.Marked(head) <> 0 Then GoTo Retreat
                            current = head
                            network.Predecessor(current) = bestArc
                            network.Marked(current) = -1
                            ' The path keeps extending through nodes with no deficit and stops to
                            ' augment at a node with Supply > 0.
                            If network.Supply(current) <= 0 Then GoTo ExtendPath
                            GoTo Augment
                        End If

                        ' A negative cached arc is an in-arc used backwards and is usable while it
                        ' carries flow.
                        bestArc = -bestArc
                        If network.Flow(bestArc) = 0 Then
                            secondLevel = network.SecondBestLevel(current)
                            GoTo CheckSecondBest
                        End If
                        tail = network.StartNode(bestArc)
                        level = network.NodeLabel(tail) - network.ReducedCost(bestArc)
                        ' The backward arc is admissible when currentPrice ≥ price(tail) - reduced
                        ' cost.
                        If currentPrice >= level Then
                            If network.Marked(tail) <> 0 Then GoTo Retreat
                            current = tail
                            network.Predecessor(current) = -bestArc
                            network.Marked(current) = -1
                            If network.Supply(current) <= 0 Then GoTo ExtendPath
                            GoTo Augment
                        End If

' The cached best arc is no longer admissible.
CompareLevels:
                        secondLevel = network.SecondBestLevel(current)
                        ' If its level is still no greater than the cached second-best level, it
                        ' stays best and only the price changes.
                        If level <= secondLevel Then GoTo UpdatePrice

' The cached second-best arc is promoted without a rescan if it is still residual and its level
' still equals the cached value.
CheckSecondBest:
                        ' -LargeValue means no second-best value was cached.
                        If secondLevel > -network.LargeValue Then
                            bestArc = network.SecondBestArc(current)
                            If bestArc > 0 Then
                                If network.Capacity(bestArc) = 0 Then GoTo RescanNode
                                level = network.NodeLabel(network.EndNode(bestArc)) + network.ReducedCost(bestArc)
                            Else
                                If network.Flow(-bestArc) = 0 Then GoTo RescanNode
                                level = network.NodeLabel(network.StartNode(-bestArc)) - network.ReducedCost(-bestArc)
                            End If
                            ' After promotion the second-best slot is cleared, so the next miss
                            ' forces a rescan.
                            If level = secondLevel Then
                                network.SecondBestLevel(current) = -network.LargeValue
                                network.ExtendArc(current) = bestArc
                                GoTo UpdatePrice
                            End If
                        End If

' Full scan: level and secondLevel become the smallest and second smallest value of price(other) ±
' reduced cost over the node's residual arcs, and bestArc and secondArc are signed +out and -in.
RescanNode:
                        network.ScanCount = network.ScanCount + 1

                        ' LargeValue stays as the level when the node has no residual arcs at all.
                        level = network.LargeValue
                        secondLevel = network.LargeValue
                        arc = network.FirstBalancedOut(current)
                        Do While arc > 0
                            candidate = network.NodeLabel(network.EndNode(arc)) + network.ReducedCost(arc)
                            ' A new minimum pushes the old best down into the second-best slot.
                            If candidate < secondLevel Then
                                If candidate < level Then
                                    secondLevel = level
                                    level = candidate
                                    secondArc = bestArc
                                    bestArc = arc
                                Else
                                    secondLevel = candidate
                                    secondArc = arc
                                End If
                            End If
                            arc = network.NextBalancedOut(arc)
                        Loop

                        ' In-arcs count as price(tail) - reduced cost, the reverse direction.
                        arc = network.FirstBalancedIn(current)
                        Do While arc > 0
                            candidate = network.NodeLabel(network.StartNode(arc)) - network.ReducedCost(arc)
                            If candidate < secondLevel Then
                                If candidate < level Then
                                    secondLevel = level
                                    level = candidate
                                    secondArc = bestArc
                                    bestArc = -arc
                                Else
                                    secondLevel = candidate
                                    secondArc = -arc
                                End If
                            End If
                            arc = network.NextBalancedIn(arc)
                        Loop

                        ' These cached values let later steps skip this scan.
                        network.SecondBestLevel(current) = secondLevel
                        network.SecondBestArc(current) = secondArc
                        network.ExtendArc(current) = bestArc

' UpdatePrice sets current's new price from level, then moves the path forward or back.
UpdatePrice:
                        ' A root's new price is epsilon above its best level, and the path search
                        ' moves on to the next root.
                        If current = root Then
                            network.NodeLabel(current) = level + epsilon
                            ' If the root's old price had already reached LargeValue, no finite
                            ' path exists and FeasibleFlag is cleared.
                            If currentPrice >= network.LargeValue Then network.FeasibleFlag = 0
                            network.Marked(root) = 0
                            previousRoot = root
                            root = network.NextQueue(root)
                            Continue Do
                        End If

                        ' predPrice is the price current could take while keeping its predecessor
                        ' arc admissible.
                        predArc = network.Predecessor(current)
                        If predArc > 0 Then
                            predNode = network.StartNode(predArc)
                            predPrice = network.NodeLabel(predNode) - network.ReducedCost(predArc)
                        Else
                            predNode = network.EndNode(-predArc)
                            predPrice = network.NodeLabel(predNode) + network.ReducedCost(-predArc)
                        End If
                        ' If the predecessor still allows it, current's price becomes min(level +
                        ' epsilon, predPrice) and the path advances along bestArc.
                        If predPrice > level Then
                            ' For example, level 10, epsilon 3 and predPrice 20 give 13, while
                            ' predPrice 12 gives 12.
                            If predPrice >= level + epsilon Then
                                network.NodeLabel(current) = level + epsilon
                            Else
                                network.NodeLabel(current) = predPrice
                            End If
                            ' A marked target would close a cycle, so the path retreats.
                            If bestArc > 0 Then
                                head = network.EndNode(bestArc)
                                If network.Marked(head) <> 0 Then GoTo Retreat
                                current = head
                            Else
                                tail = network.StartNode(-bestArc)
                                If network.Marked(tail) <> 0 Then GoTo Retreat
                                current = tail
                            End If

                            ' The new end of the path records the arc it was reached by, signed as
                            ' in ExtendArc.
                            network.Predecessor(current) = bestArc

                            network.Marked(current) = -1
                            ' Reaching a node with deficit triggers the push.
                            If network.Supply(current) > 0 Then GoTo Augment

                            ChartHelpers.PollForCancel()
                            GoTo ExtendPath

                        End If
                        ' Otherwise current is priced epsilon above level and the path backs up
                        ' one node.
                        network.NodeLabel(current) = level + epsilon

                        ' current leaves the path, so it can be reached again later.
                        network.Marked(current) = 0

                        current = predNode

                        ' If the backed-up node is not the root and the level stayed within
                        ' epsilon of current's old price, flow is pushed at once from the root to
                        ' the backed-up node.
                        If predNode <> root AndAlso level <= currentPrice + epsilon Then GoTo Augment

                        currentPrice = network.NodeLabel(current)

                        bestArc = predArc

                        ' The predecessor's best level is recomputed from current's new price: the
                        ' new price plus reduced cost for a forward arc, minus reduced cost for a
                        ' backward one.
                        If predArc > 0 Then
                            level = level + epsilon + network.ReducedCost(predArc)
                            GoTo CompareLevels
                        End If
                        level = level + epsilon - network.ReducedCost(-predArc)
                        GoTo CompareLevels

' Retreat backs up from current while each predecessor's price is exactly its successor's ±
' reduced cost + epsilon, that is, while the arc is tight. The first predecessor where this fails
' is rescanned and repriced.
Retreat:
                        node = current
                        Do
                            ' Reaching the root with every arc tight goes straight to Augment.
                            If node = root Then GoTo Augment
                            network.Marked(node) = 0
                            predArc = network.Predecessor(node)
                            If predArc > 0 Then
                                predNode = network.StartNode(predArc)
                                ' A mismatch stops the walk. predNode is then the node to rescan.
                                If network.NodeLabel(predNode) <> network.NodeLabel(node) + network.ReducedCost(predArc) + epsilon Then Exit Do
                                node = predNode
                            Else
                                predNode = network.EndNode(-predArc)
                                If network.NodeLabel(predNode) <> network.NodeLabel(node) - network.ReducedCost(-predArc) + epsilon Then Exit Do
                                node = predNode
                            End If
                        Loop

                        ' The same best and second-best scan as at RescanNode, applied to
                        ' predNode.
                        network.ScanCount = network.ScanCount + 1
                        level = network.LargeValue
                        secondLevel = network.LargeValue
                        arc = network.FirstBalancedOut(predNode)
                        Do While arc > 0
                            candidate = network.NodeLabel(network.EndNode(arc)) + network.ReducedCost(arc)
                            If candidate < secondLevel Then
                                If candidate < level Then
                                    secondLevel = level
                                    level = candidate
                                    secondArc = bestArc
                                    bestArc = arc
                                Else
                                    secondLevel = candidate
                                    secondArc = arc
                                End If
                            End If
                            arc = network.NextBalancedOut(arc)
                        Loop

                        arc = network.FirstBalancedIn(predNode)
                        Do While arc > 0
                            candidate = network.NodeLabel(network.StartNode(arc)) - network.ReducedCost(arc)
                            If candidate < secondLevel Then
                                If candidate < level Then
                                    secondLevel = level
                                    level = candidate
                                    secondArc = bestArc
                                    bestArc = -arc
                                Else
                                    secondLevel = candidate
                                    secondArc = -arc
                                End If
                            End If
                            arc = network.NextBalancedIn(arc)
                        Loop

                        network.SecondBestLevel(predNode) = secondLevel
                        network.SecondBestArc(predNode) = secondArc
                        network.ExtendArc(predNode) = bestArc

                        ' predNode is repriced epsilon above its best level.
                        network.NodeLabel(predNode) = level + epsilon
                        ' If predNode is the root, the root is released and the next queued node
                        ' becomes root.
                        If predNode = root Then
                            previousRoot = root
                            network.Marked(root) = 0
                            root = network.NextQueue(root)
                            Continue Do
                        End If

                        ' predNode leaves the path and current moves to its predecessor.
                        network.Marked(predNode) = 0
                        predArc = network.Predecessor(predNode)
                        If predArc > 0 Then
                            current = network.StartNode(predArc)
                        Else
                            current = network.EndNode(-predArc)
                        End If

                        ' If that predecessor is the root, the root is released. Otherwise the
                        ' code falls into Augment, which pushes toward current.
                        If current = root Then
                            previousRoot = root
                            network.Marked(root) = 0
                            root = network.NextQueue(root)
                            Continue Do
                        End If

' Augment pushes from root to current along ExtendArc. The amount is the root's excess (-Supply),
' limited by each arc's capacity or flow and by current's Supply when that is positive. Root
' Supply -5, arc limits 4 and 6 and current Supply 2 push 2.
Augment:
                        ' pushAmount starts at the root's whole excess.
                        pushAmount = -network.Supply(root)
                        node = root
                        Do
                            bestArc = network.ExtendArc(node)
                            network.Marked(node) = 0
                            If bestArc > 0 Then
                                node = network.EndNode(bestArc)
                                ' A forward arc limits the push by its capacity.
                                If pushAmount > network.Capacity(bestArc) Then
                                    pushAmount = network.Capacity(bestArc)
                                End If
                            Else
                                node = network.StartNode(-bestArc)
                                If pushAmount > network.Flow(-bestArc) Then
                                    pushAmount = network.Flow(-bestArc)
                                End If
                            End If
                        Loop While node <> current

                        ' Marks on the path are cleared during this walk, so the next path starts
                        ' unmarked.
                        network.Marked(current) = 0
                        ' The push is cut to current's deficit only when current actually has one.
                        If network.Supply(current) > 0 AndAlso pushAmount > network.Supply(current) Then
                            pushAmount = network.Supply(current)
                        End If

                        ' The second walk applies the push and keeps each node's residual lists
                        ' current.
                        node = root
                        Do
                            bestArc = network.ExtendArc(node)

                            If bestArc > 0 Then
                                head = network.EndNode(bestArc)

                                ' A forward arc that carried no flow gains a reverse residual. It
                                ' is prepended to its head's in-list and may lower the head's
                                ' cached second-best level.
                                If network.Flow(bestArc) = 0 Then
                                    network.NextBalancedIn(bestArc) = network.FirstBalancedIn(head)
                                    network.FirstBalancedIn(head) = bestArc

                                    candidate = network.NodeLabel(node) - network.ReducedCost(bestArc)

                                    ' The second-best value is updated only if the new arc beats
                                    ' it, so the cached level stays a minimum.
                                    If network.SecondBestLevel(head) > candidate Then
                                        network.SecondBestLevel(head) = candidate
                                        network.SecondBestArc(head) = -bestArc
                                    End If
                                End If

                                ' Flow goes up and residual capacity goes down by the same amount.
                                network.Flow(bestArc) = network.Flow(bestArc) + pushAmount
                                network.Capacity(bestArc) = network.Capacity(bestArc) - pushAmount

                                ' A saturated arc is removed from node's residual out-list by a
                                ' linear search.
                                If network.Capacity(bestArc) = 0 Then
                                    saturatedCount = saturatedCount + 1

                                    ' An arc at the head of the list is unlinked by moving the
                                    ' head; otherwise the search keeps the previous arc to splice
                                    ' around it.
                                    arc = network.FirstBalancedOut(node)

                                    If arc = bestArc Then
                                        network.FirstBalancedOut(node) = network.NextBalancedOut(arc)
                                    Else
                                        prevArc = arc
                                        arc = network.NextBalancedOut(arc)
                                        Do While arc > 0
                                            If arc = bestArc Then
                                                network.NextBalancedOut(prevArc) = network.NextBalancedOut(arc)
                                                Exit Do
                                            End If
                                            prevArc = arc
                                            arc = network.NextBalancedOut(arc)
                                        Loop
                                    End If
                                End If

                                node = head

                            Else

                                ' Backward use: pushing reduces the in-arc's flow.
                                bestArc = -bestArc
                                tail = network.StartNode(bestArc)
                                ' An arc that was full gains forward capacity, so it rejoins its
                                ' tail's out-list and may lower the tail's cached second-best
                                ' level.
                                If network.Capacity(bestArc) = 0 Then
                                    network.NextBalancedOut(bestArc) = network.FirstBalancedOut(tail)
                                    network.FirstBalancedOut(tail) = bestArc

                                    candidate = network.NodeLabel(node) + network.ReducedCost(bestArc)
                                    If network.SecondBestLevel(tail) > candidate Then
                                        network.SecondBestLevel(tail) = candidate
                                        network.SecondBestArc(tail) = bestArc
                                    End If
                                End If

                                ' Capacity goes up and flow goes down by the same amount.
                                network.Capacity(bestArc) = network.Capacity(bestArc) + pushAmount
                                network.Flow(bestArc) = network.Flow(bestArc) - pushAmount

                                ' An arc emptied of flow is removed from node's residual in-list.
                                If network.Flow(bestArc) = 0 Then
                                    saturatedCount = saturatedCount + 1

                                    arc = network.FirstBalancedIn(node)
                                    If arc = bestArc Then
                                        network.FirstBalancedIn(node) = network.NextBalancedIn(arc)
                                    Else
                                        prevArc = arc
                                        arc = network.NextBalancedIn(arc)
                                        Do While arc > 0
                                            If arc = bestArc Then
                                                network.NextBalancedIn(prevArc) = network.NextBalancedIn(arc)
                                                Exit Do
                                            End If
                                            prevArc = arc
                                            arc = network.NextBalancedIn(arc)
                                        Loop
                                    End If
                                End If

                                node = tail

                            End If
                        Loop While node <> current

                        ' The end of the path absorbs the push and the root's excess shrinks.
                        network.Supply(current) = network.Supply(current) - pushAmount
                        network.Supply(root) = network.Supply(root) + pushAmount

                        ' If current now has excess below threshold and is not queued, it is
                        ' queued so it becomes a root later.
                        If network.Supply(current) < threshold AndAlso network.NextQueue(current) = 0 Then
                            nextRoot = network.NextQueue(root)
                            ' It is inserted right after the root when its price is at least the
                            ' next root's price and the root is not alone; otherwise it goes just
                            ' before the root.
                            If network.NodeLabel(current) >= network.NodeLabel(nextRoot) And Not (root = nextRoot) Then
                                network.NextQueue(root) = current
                                network.NextQueue(current) = nextRoot
                            Else
                                ' Inserting before the root moves previousRoot to current, so the
                                ' circle stays consistent for the next unlink.
                                network.NextQueue(previousRoot) = current
                                network.NextQueue(current) = root
                                previousRoot = current
                            End If
                        End If

                        ' A root that still has excess stays queued and the next node becomes
                        ' root.
                        If network.Supply(root) < threshold Then
                            previousRoot = root
                            root = network.NextQueue(root)
                            Continue Do
                        End If
                    End If

                    ' This root has nothing left to send and is unlinked (NextQueue 0), unless it
                    ' is the only node left, which ends the pass.
                    nextRoot = network.NextQueue(root)
                    ' One remaining node means no other node is queued, so the pass is over.
                    If root = nextRoot Then Exit Do
                    network.NextQueue(root) = 0
                    network.NextQueue(previousRoot) = nextRoot
                    root = nextRoot
                Loop

                ' epsilon shrinks by scaleFactor 3 with a floor of 1, so 10 becomes 3 and then 1.
                epsilon = CInt(Int(epsilon / scaleFactor))
                If epsilon < 1 Then
                    epsilon = 1
                End If

                ' threshold shrinks by the same factor and is forced to 0 once epsilon is 1.
                threshold = CInt(Int(threshold / scaleFactor))

                If epsilon = 1 Then
                    threshold = 0
                End If

                ' With CrashFlag not 1, no further pass is made.
                If network.CrashFlag <> 1 Then Exit Do

                ' Before another pass, any arc whose price difference breaks the epsilon bound is
                ' made full or empty.
                For arc = 1 To network.ArcCount
                    tail = network.StartNode(arc)
                    head = network.EndNode(arc)
                    tailPrice = network.NodeLabel(tail)
                    headPrice = network.NodeLabel(head)

                    ' An arc is made full when tailPrice > headPrice + epsilon + reduced cost.
                    If tailPrice > headPrice + epsilon + network.ReducedCost(arc) Then
                        capValue = network.Capacity(arc)
                        If capValue > 0 Then
                            network.Supply(tail) = network.Supply(tail) + capValue
                            network.Supply(head) = network.Supply(head) - capValue
                            network.Flow(arc) = network.Flow(arc) + capValue
                            network.Capacity(arc) = 0
                        End If
                    ElseIf tailPrice < headPrice - epsilon + network.ReducedCost(arc) Then
                        ' An arc is made empty when tailPrice < headPrice - epsilon + reduced
                        ' cost.
                        flowValue = network.Flow(arc)
                        If flowValue > 0 Then
                            network.Supply(tail) = network.Supply(tail) - flowValue
                            network.Supply(head) = network.Supply(head) + flowValue
                            network.Flow(arc) = 0
                            network.Capacity(arc) = network.Capacity(arc) + flowValue
                        End If
                    End If
                Next arc

            Loop

            ' CrashFlag is set back to 1, the value RunOptimization passed in.
            network.CrashFlag = 1

            ' The prices are folded into the reduced costs, after which NodeLabel can be reused by
            ' RunOptimization as a label list.
            For arc = 1 To network.ArcCount
                tail = network.StartNode(arc)
                head = network.EndNode(arc)
                ' newReduced = ReducedCost + price(head) - price(tail). For example, reduced cost
                ' 4, head price 2 and tail price 9 give -3, so the arc is filled.
                newReduced = network.ReducedCost(arc) + network.NodeLabel(head) - network.NodeLabel(tail)

                ' Negative arcs are made full and positive arcs empty. Arcs at exactly 0 keep
                ' their flow.
                If newReduced < 0 Then
                    capValue = network.Capacity(arc)
                    If capValue > 0 Then
                        network.Supply(tail) = network.Supply(tail) + capValue
                        network.Supply(head) = network.Supply(head) - capValue
                        network.Flow(arc) = network.Flow(arc) + capValue
                        network.Capacity(arc) = 0
                    End If
                ElseIf newReduced > 0 Then
                    flowValue = network.Flow(arc)
                    If flowValue > 0 Then
                        network.Supply(tail) = network.Supply(tail) - flowValue
                        network.Supply(head) = network.Supply(head) + flowValue
                        network.Flow(arc) = 0
                        network.Capacity(arc) = network.Capacity(arc) + flowValue
                    End If
                End If

                ' Storing the folded value lets RunOptimization's balanced lists be built from
                ' zero reduced costs.
                network.ReducedCost(arc) = newReduced
            Next arc

        End Sub

        ''' <summary>
        ''' Multi-node cost shift for a tree rooted at a node needing inflow. The cut is every arc
        ''' between a scanned node (Scanned ≠ 0) and an unscanned one: out-arcs of the scanned set
        ''' are stored as +arc and in-arcs as -arc. added is the zero-cost capacity of cut arcs not
        ''' already counted through Predecessor, and delta is the smallest step that brings a cut
        ''' arc to 0. If the cut already covers totalDeficit, it only sets switchFlag and returns.
        ''' Otherwise it shifts the set's costs: once, labeling new nodes, when switchFlag is set;
        ''' or repeatedly with flow changes while balanceSum stays at or below totalDeficit and a
        ''' step exists.
        ''' </summary>
        Public Sub AugmentPath(ByRef totalDeficit As Integer, ByRef balanceSum As Integer, ByRef labelCount As Integer, ByRef feasible As Integer, ByRef switchFlag As Integer, ByRef scanIndex As Integer, ByRef node As Integer, ByRef prevNode As Integer, ByRef network As ProblemTypes.DrawingInfo, ByRef panel As ZENDEZO.PanelFrm)
            Dim arc As Integer
            Dim delta As Integer = network.LargeValue
            Dim added As Integer = 0
            Dim k, target, zeroCount, listNode, other As Integer
            Dim count As Integer = 0
            Dim rcValue As Integer

            ' The cut is enumerated from the smaller side. The scanned nodes listed in
            ' NodeLabel(1..scanIndex) are used when they are at most half of all nodes; otherwise
            ' every unscanned node is visited. Both routes give the same arcs with the same signs.
            If scanIndex <= network.NodeCount / 2 Then
                ' The first scanIndex entries of NodeLabel are exactly the scanned nodes, because
                ' scanning follows labeling order.
                For k = 1 To scanIndex
                    listNode = network.NodeLabel(k)

                    arc = network.FirstOut(listNode)
                    Do While arc > 0
                        other = network.EndNode(arc)
                        If network.Scanned(other) = 0 Then
                            count = count + 1
                            network.SaveList(count) = arc
                            rcValue = network.ReducedCost(arc)
                            ' Zero-cost cut arcs already used as a Predecessor are counted in
                            ' balanceSum, so only the others are added.
                            If rcValue = 0 And Not (network.Predecessor(other) = arc) Then added = added + network.Flow(arc)
                            ' A negative out-arc reaches 0 when the shift raises it.
                            If rcValue < 0 And rcValue > -delta Then delta = -rcValue
                        End If
                        arc = network.NextOut(arc)
                    Loop

                    arc = network.FirstIn(listNode)
                    Do While arc > 0
                        other = network.StartNode(arc)
                        If network.Scanned(other) = 0 Then
                            count = count + 1
                            network.SaveList(count) = -arc
                            rcValue = network.ReducedCost(arc)
                            If rcValue = 0 And Not (network.Predecessor(other) = -arc) Then added = added + network.Capacity(arc)
                            If rcValue > 0 And rcValue < delta Then delta = rcValue
                        End If
                        arc = network.NextIn(arc)
                    Loop
                Next k
            Else
                ' From the unscanned side, in-arcs from scanned nodes are the +arc cut entries and
                ' out-arcs to them are the -arc entries.
                For listNode = 1 To network.NodeCount
                    If network.Scanned(listNode) = 0 Then
                        arc = network.FirstIn(listNode)
                        Do While arc > 0
                            other = network.StartNode(arc)
                            If network.Scanned(other) <> 0 Then
                                count = count + 1
                                network.SaveList(count) = arc
                                rcValue = network.ReducedCost(arc)
                                ' The predecessor test here is on listNode, the unscanned end,
                                ' which is the node that arc would have labeled.
                                If rcValue = 0 And Not (network.Predecessor(listNode) = arc) Then added = added + network.Flow(arc)
                                If rcValue < 0 And rcValue > -delta Then delta = -rcValue
                            End If
                            arc = network.NextIn(arc)
                        Loop

                        arc = network.FirstOut(listNode)
                        Do While arc > 0
                            other = network.EndNode(arc)
                            If network.Scanned(other) <> 0 Then
                                count = count + 1
                                network.SaveList(count) = -arc
                                rcValue = network.ReducedCost(arc)
                                If rcValue = 0 And Not (network.Predecessor(listNode) = -arc) Then added = added + network.Capacity(arc)
                                If rcValue > 0 And rcValue < delta Then delta = rcValue
                            End If
                            arc = network.NextOut(arc)
                        Loop
                    End If
                Next listNode
            End If

            ' The cut already carries enough, so the caller switches to pushing flow instead of
            ' shifting costs.
            If switchFlag = 0 And balanceSum + added >= totalDeficit Then
                switchFlag = -1
                Return
            End If

            ' From here balanceSum includes every zero-cost cut arc.
            balanceSum = balanceSum + added

            Dim oldRc, amount, queueNode As Integer
            Do
                ' No cut arc can ever reach 0, so the problem is infeasible.
                If delta = network.LargeValue Then
                    feasible = 0
                    Return
                End If

                ' Switch mode makes one shift by delta. Every cut arc reaching 0 is linked into
                ' the balanced lists where it is marked -1, and labels its outside endpoint, so
                ' RunOptimization can push along it.
                If switchFlag <> 0 Then
                    For k = 1 To count
                        arc = network.SaveList(k)
                        If arc > 0 Then
                            network.ReducedCost(arc) = network.ReducedCost(arc) + delta
                            If network.ReducedCost(arc) = 0 Then
                                other = network.EndNode(arc)
                                If network.NextBalancedOut(arc) < 0 Then
                                    network.NextBalancedOut(arc) = network.FirstBalancedOut(network.StartNode(arc))
                                    network.FirstBalancedOut(network.StartNode(arc)) = arc
                                End If
                                If network.NextBalancedIn(arc) < 0 Then
                                    network.NextBalancedIn(arc) = network.FirstBalancedIn(other)
                                    network.FirstBalancedIn(other) = arc
                                End If
                                ' Only unlabeled nodes are added, after the current labelCount,
                                ' where the caller's candidate search looks.
                                If network.Marked(other) = 0 Then
                                    network.Predecessor(other) = arc
                                    labelCount = labelCount + 1
                                    network.NodeLabel(labelCount) = other
                                    network.Marked(other) = -1
                                End If
                            End If
                        Else
                            ' -arc entries are in-arcs of the scanned set. They fall by delta and
                            ' label their tails.
                            arc = -arc
                            network.ReducedCost(arc) = network.ReducedCost(arc) - delta
                            If network.ReducedCost(arc) = 0 Then
                                other = network.StartNode(arc)
                                If network.NextBalancedOut(arc) < 0 Then
                                    network.NextBalancedOut(arc) = network.FirstBalancedOut(other)
                                    network.FirstBalancedOut(other) = arc
                                End If
                                If network.NextBalancedIn(arc) < 0 Then
                                    network.NextBalancedIn(arc) = network.FirstBalancedIn(network.EndNode(arc))
                                    network.FirstBalancedIn(network.EndNode(arc)) = arc
                                End If
                                If network.Marked(other) = 0 Then
                                    network.Predecessor(other) = -arc
                                    labelCount = labelCount + 1
                                    network.NodeLabel(labelCount) = other
                                    network.Marked(other) = -1
                                End If
                            End If
                        End If
                    Next k
                    Return
                End If

                ' Full shift: a cut arc at 0 leaves balance and is forced to its new side. A +arc
                ' is emptied and a -arc filled, the amount moves between both endpoints' Supply,
                ' and each endpoint is queued before node if absent.
                zeroCount = 0
                For k = 1 To count
                    arc = network.SaveList(k)
                    If arc > 0 Then
                        oldRc = network.ReducedCost(arc)
                        ' A +arc at 0 turns positive, so its flow must go.
                        If oldRc = 0 Then
                            amount = network.Flow(arc)
                            queueNode = network.StartNode(arc)
                            network.Supply(queueNode) = network.Supply(queueNode) - amount
                            If network.NextQueue(queueNode) = 0 Then
                                network.NextQueue(prevNode) = queueNode
                                network.NextQueue(queueNode) = node
                                prevNode = queueNode
                            End If
                            queueNode = network.EndNode(arc)
                            network.Supply(queueNode) = network.Supply(queueNode) + amount
                            If network.NextQueue(queueNode) = 0 Then
                                network.NextQueue(prevNode) = queueNode
                                network.NextQueue(queueNode) = node
                                prevNode = queueNode
                            End If
                            network.Capacity(arc) = network.Capacity(arc) + amount
                            network.Flow(arc) = 0
                        End If
                        ' The shifted value is stored after any flow change, so flows always match
                        ' the new sign.
                        network.ReducedCost(arc) = oldRc + delta
                        If network.ReducedCost(arc) = 0 Then
                            balanceSum = balanceSum + network.Flow(arc)
                            zeroCount = zeroCount + 1
                            ' Predecessor(1..zeroCount) is reused as a scratch list of the arcs
                            ' that reached 0, overwriting node-indexed entries. RunOptimization
                            ' restarts its scan after a full shift.
                            network.Predecessor(zeroCount) = arc
                        End If
                    Else
                        arc = -arc
                        oldRc = network.ReducedCost(arc)
                        ' A -arc at 0 turns negative, so it is filled.
                        If oldRc = 0 Then
                            amount = network.Capacity(arc)
                            queueNode = network.StartNode(arc)
                            network.Supply(queueNode) = network.Supply(queueNode) + amount
                            If network.NextQueue(queueNode) = 0 Then
                                network.NextQueue(prevNode) = queueNode
                                network.NextQueue(queueNode) = node
                                prevNode = queueNode
                            End If
                            queueNode = network.EndNode(arc)
                            network.Supply(queueNode) = network.Supply(queueNode) - amount
                            If network.NextQueue(queueNode) = 0 Then
                                network.NextQueue(prevNode) = queueNode
                                network.NextQueue(queueNode) = node
                                prevNode = queueNode
                            End If
                            network.Flow(arc) = network.Flow(arc) + amount
                            network.Capacity(arc) = 0
                        End If
                        network.ReducedCost(arc) = oldRc - delta
                        If network.ReducedCost(arc) = 0 Then
                            balanceSum = balanceSum + network.Capacity(arc)
                            zeroCount = zeroCount + 1
                            network.Predecessor(zeroCount) = arc
                        End If
                    End If
                Next k

                ' While the cut still carries no more than totalDeficit, delta is recomputed and
                ' another shift is taken. The loop leaves only through the infeasible test when
                ' the cut is short and no step exists.
                If balanceSum <= totalDeficit Then
                    delta = network.LargeValue
                    For k = 1 To count
                        arc = network.SaveList(k)
                        If arc > 0 Then
                            rcValue = network.ReducedCost(arc)
                            If rcValue < 0 And rcValue > -delta Then delta = -rcValue
                        Else
                            arc = -arc
                            rcValue = network.ReducedCost(arc)
                            If rcValue > 0 And rcValue < delta Then delta = rcValue
                        End If
                    Next k
                    ' The loop continues when another step exists or the cut is still short. A cut
                    ' exactly equal to totalDeficit with no step left ends the loop.
                    If Not (delta = network.LargeValue) Or balanceSum < totalDeficit Then Continue Do
                End If

                ' The cut now exceeds totalDeficit, or exactly covers it with no step left.
                Exit Do
            Loop

            ' Arcs that reached 0 are linked into the balanced lists where they are absent.
            For k = 1 To zeroCount
                arc = network.Predecessor(k)
                If network.NextBalancedIn(arc) = -1 Then
                    target = network.EndNode(arc)
                    network.NextBalancedIn(arc) = network.FirstBalancedIn(target)
                    network.FirstBalancedIn(target) = arc
                End If
                If network.NextBalancedOut(arc) = -1 Then
                    target = network.StartNode(arc)
                    network.NextBalancedOut(arc) = network.FirstBalancedOut(target)
                    network.FirstBalancedOut(target) = arc
                End If
            Next k

        End Sub

        ''' <summary>
        ''' Mirror of AugmentPath for a tree rooted at a node with excess (totalDeficit &lt; 0). The
        ''' cut arcs are taken with in-arcs of the scanned set as +arc and out-arcs as -arc,
        ''' coverage is tested against -totalDeficit, and a +arc reaching 0 labels its start node.
        ''' The flow and Supply changes of a full shift are the same as in AugmentPath, because they
        ''' depend only on each arc's sign.
        ''' </summary>
        Public Sub AugmentPathReverse(ByRef totalDeficit As Integer, ByRef balanceSum As Integer, ByRef labelCount As Integer, ByRef feasible As Integer, ByRef switchFlag As Integer, ByRef scanIndex As Integer, ByRef node As Integer, ByRef prevNode As Integer, ByRef network As ProblemTypes.DrawingInfo, ByRef panel As ZENDEZO.PanelFrm)
            Dim arc As Integer
            Dim delta As Integer = network.LargeValue
            Dim added As Integer = 0
            Dim k, target, zeroCount, listNode, other As Integer
            Dim count As Integer = 0
            Dim rcValue As Integer

            ' The cut is enumerated from the smaller side, as in AugmentPath.
            If scanIndex <= network.NodeCount / 2 Then
                For k = 1 To scanIndex
                    listNode = network.NodeLabel(k)

                    arc = network.FirstIn(listNode)
                    Do While arc > 0
                        other = network.StartNode(arc)
                        If network.Scanned(other) = 0 Then
                            count = count + 1
                            network.SaveList(count) = arc
                            rcValue = network.ReducedCost(arc)
                            If rcValue = 0 And Not (network.Predecessor(other) = arc) Then added = added + network.Flow(arc)
                            If rcValue < 0 And rcValue > -delta Then delta = -rcValue
                        End If
                        arc = network.NextIn(arc)
                    Loop

                    arc = network.FirstOut(listNode)
                    Do While arc > 0
                        other = network.EndNode(arc)
                        If network.Scanned(other) = 0 Then
                            count = count + 1
                            network.SaveList(count) = -arc
                            rcValue = network.ReducedCost(arc)
                            If rcValue = 0 And Not (network.Predecessor(other) = -arc) Then added = added + network.Capacity(arc)
                            If rcValue > 0 And rcValue < delta Then delta = rcValue
                        End If
                        arc = network.NextOut(arc)
                    Loop
                Next k
            Else
                For listNode = 1 To network.NodeCount
                    ' From the unscanned side, out-arcs into the scanned set are +arc and in-arcs
                    ' from it are -arc.
                    If network.Scanned(listNode) <> -1 Then
                        arc = network.FirstOut(listNode)
                        Do While arc > 0
                            other = network.EndNode(arc)
                            If network.Scanned(other) = -1 Then
                                count = count + 1
                                network.SaveList(count) = arc
                                rcValue = network.ReducedCost(arc)
                                If rcValue = 0 And Not (network.Predecessor(listNode) = arc) Then added = added + network.Flow(arc)
                                If rcValue < 0 And rcValue > -delta Then delta = -rcValue
                            End If
                            arc = network.NextOut(arc)
                        Loop

                        arc = network.FirstIn(listNode)
                        Do While arc > 0
                            other = network.StartNode(arc)
                            If network.Scanned(other) = -1 Then
                                count = count + 1
                                network.SaveList(count) = -arc
                                rcValue = network.ReducedCost(arc)
                                If rcValue = 0 And Not (network.Predecessor(listNode) = -arc) Then added = added + network.Capacity(arc)
                                If rcValue > 0 And rcValue < delta Then delta = rcValue
                            End If
                            arc = network.NextIn(arc)
                        Loop
                    End If
                Next listNode
            End If

            ' The cut already covers the excess, so the caller switches to pushing.
            If switchFlag = 0 And balanceSum + added >= -totalDeficit Then
                switchFlag = -1
                Return
            End If

            balanceSum = balanceSum + added

            Dim oldRc, amount, queueNode As Integer
            Do
                If delta = network.LargeValue Then
                    feasible = 0
                    Return
                End If

                ' The switch-mode shift labels tails through +arcs and heads through -arcs.
                If switchFlag = -1 Then
                    For k = 1 To count
                        arc = network.SaveList(k)
                        If arc > 0 Then
                            network.ReducedCost(arc) = network.ReducedCost(arc) + delta
                            If network.ReducedCost(arc) = 0 Then
                                ' A +arc is an in-arc of the scanned set, so its tail lies outside
                                ' and is labeled.
                                other = network.StartNode(arc)
                                If network.NextBalancedOut(arc) < 0 Then
                                    network.NextBalancedOut(arc) = network.FirstBalancedOut(other)
                                    network.FirstBalancedOut(other) = arc
                                End If
                                If network.NextBalancedIn(arc) < 0 Then
                                    network.NextBalancedIn(arc) = network.FirstBalancedIn(network.EndNode(arc))
                                    network.FirstBalancedIn(network.EndNode(arc)) = arc
                                End If
                                If network.Marked(other) = 0 Then
                                    network.Predecessor(other) = arc
                                    labelCount = labelCount + 1
                                    network.NodeLabel(labelCount) = other
                                    network.Marked(other) = -1
                                End If
                            End If
                        Else
                            arc = -arc
                            network.ReducedCost(arc) = network.ReducedCost(arc) - delta
                            If network.ReducedCost(arc) = 0 Then
                                other = network.EndNode(arc)
                                If network.NextBalancedOut(arc) < 0 Then
                                    network.NextBalancedOut(arc) = network.FirstBalancedOut(network.StartNode(arc))
                                    network.FirstBalancedOut(network.StartNode(arc)) = arc
                                End If
                                If network.NextBalancedIn(arc) < 0 Then
                                    network.NextBalancedIn(arc) = network.FirstBalancedIn(other)
                                    network.FirstBalancedIn(other) = arc
                                End If
                                If network.Marked(other) = 0 Then
                                    network.Predecessor(other) = -arc
                                    labelCount = labelCount + 1
                                    network.NodeLabel(labelCount) = other
                                    network.Marked(other) = -1
                                End If
                            End If
                        End If
                    Next k
                    Return
                End If

                ' The full shift uses the same flow rules as AugmentPath: a +arc at 0 is emptied
                ' and a -arc at 0 is filled.
                zeroCount = 0
                For k = 1 To count
                    arc = network.SaveList(k)
                    If arc > 0 Then
                        oldRc = network.ReducedCost(arc)
                        If oldRc = 0 Then
                            amount = network.Flow(arc)
                            queueNode = network.StartNode(arc)
                            network.Supply(queueNode) = network.Supply(queueNode) - amount
                            If network.NextQueue(queueNode) = 0 Then
                                network.NextQueue(prevNode) = queueNode
                                network.NextQueue(queueNode) = node
                                prevNode = queueNode
                            End If
                            queueNode = network.EndNode(arc)
                            network.Supply(queueNode) = network.Supply(queueNode) + amount
                            If network.NextQueue(queueNode) = 0 Then
                                network.NextQueue(prevNode) = queueNode
                                network.NextQueue(queueNode) = node
                                prevNode = queueNode
                            End If
                            network.Capacity(arc) = network.Capacity(arc) + amount
                            network.Flow(arc) = 0
                        End If
                        network.ReducedCost(arc) = oldRc + delta
                        If network.ReducedCost(arc) = 0 Then
                            balanceSum = balanceSum + network.Flow(arc)
                            zeroCount = zeroCount + 1
                            network.Predecessor(zeroCount) = arc
                        End If
                    Else
                        arc = -arc
                        oldRc = network.ReducedCost(arc)
                        If oldRc = 0 Then
                            amount = network.Capacity(arc)
                            queueNode = network.StartNode(arc)
                            network.Supply(queueNode) = network.Supply(queueNode) + amount
                            If network.NextQueue(queueNode) = 0 Then
                                network.NextQueue(prevNode) = queueNode
                                network.NextQueue(queueNode) = node
                                prevNode = queueNode
                            End If
                            queueNode = network.EndNode(arc)
                            network.Supply(queueNode) = network.Supply(queueNode) - amount
                            If network.NextQueue(queueNode) = 0 Then
                                network.NextQueue(prevNode) = queueNode
                                network.NextQueue(queueNode) = node
                                prevNode = queueNode
                            End If
                            network.Flow(arc) = network.Flow(arc) + amount
                            network.Capacity(arc) = 0
                        End If
                        network.ReducedCost(arc) = oldRc - delta
                        If network.ReducedCost(arc) = 0 Then
                            balanceSum = balanceSum + network.Capacity(arc)
                            zeroCount = zeroCount + 1
                            network.Predecessor(zeroCount) = arc
                        End If
                    End If
                Next k

                ' The loop continues while the cut carries no more than the excess and a step
                ' exists.
                If balanceSum <= -totalDeficit Then
                    delta = network.LargeValue
                    For k = 1 To count
                        arc = network.SaveList(k)
                        If arc > 0 Then
                            rcValue = network.ReducedCost(arc)
                            If rcValue < 0 And rcValue > -delta Then delta = -rcValue
                        Else
                            arc = -arc
                            rcValue = network.ReducedCost(arc)
                            If rcValue > 0 And rcValue < delta Then delta = rcValue
                        End If
                    Next k
                    ' This is the same exit rule as AugmentPath, measured against -totalDeficit.
                    If Not (delta = network.LargeValue) Or balanceSum < -totalDeficit Then Continue Do
                End If

                Exit Do
            Loop

            ' Arcs that reached 0 are linked into the balanced lists where they are absent.
            For k = 1 To zeroCount
                arc = network.Predecessor(k)
                If network.NextBalancedIn(arc) = -1 Then
                    target = network.EndNode(arc)
                    network.NextBalancedIn(arc) = network.FirstBalancedIn(target)
                    network.FirstBalancedIn(target) = arc
                End If
                If network.NextBalancedOut(arc) = -1 Then
                    target = network.StartNode(arc)
                    network.NextBalancedOut(arc) = network.FirstBalancedOut(target)
                    network.FirstBalancedOut(target) = arc
                End If
            Next k

        End Sub

        ''' <summary>
        ''' Accumulates, for variables 1..variableCount (rows of data) over observations
        ''' 1..columnCount (columns), each variable's running mean and count and the sums of
        ''' cross-deviation products in covariance. Any cell equal to -1.7E+308 is skipped. No
        ''' division by a count is done, so the diagonal holds sums of squared deviations. means and
        ''' covariance are reallocated, while counts must already reach index variableCount.
        ''' </summary>
        Public Sub ComputeCovariance(ByRef data(,) As Double, ByRef columnCount As Integer, ByRef variableCount As Integer, ByRef covariance(,) As Double, ByRef means() As Double, ByRef counts() As Integer, ByRef panel As ZENDEZO.PanelFrm)

            ' ReDim gives zero-filled arrays, so the accumulated sums start at 0 on each call.
            ReDim means(variableCount)
            ReDim covariance(variableCount, variableCount)

            Dim row As Integer
            Dim deviation As Double
            Dim obs As Integer
            Dim col As Integer

            ' The first observation seeds each mean.
            For row = 1 To variableCount
                If data(row, 1) <> -1.7E+308 Then
                    means(row) = data(row, 1)
                    counts(row) = 1
                Else
                    ' A missing first value gives mean 0 and count 0. The next present value then
                    ' adds nothing, because the factor (count - 1) is 0, and becomes the mean.
                    means(row) = 0.0R
                    counts(row) = 0
                End If
            Next row

            ' Observations are folded in one at a time, in a single streaming pass.
            For obs = 2 To columnCount
                For row = 1 To variableCount
                    ' A skipped cell leaves that variable's count and mean unchanged.
                    If data(row, obs) <> -1.7E+308 Then
                        counts(row) = counts(row) + 1
                        deviation = data(row, obs) - means(row)
                        ' A zero deviation would add nothing, so the inner loop is skipped.
                        If deviation <> 0.0R Then
                            For col = row To variableCount
                                ' Adds (n - 1) / n * deviation(row) * deviation(col). Both
                                ' deviations are taken from the means before this observation
                                ' updates them, because the variables after row have not been
                                ' updated yet in this pass. Values 2, 4 and 6 for one variable add
                                ' 2 and then 6, giving 8 = (2 - 4)² + 0 + (6 - 4)².
                                If data(col, obs) <> -1.7E+308 Then covariance(row, col) = covariance(row, col) + (counts(row) - 1.0R) * (data(col, obs) - means(col)) * deviation / counts(row)
                            Next col
                        End If
                        ' Running mean update: mean += (x - mean) / n.
                        means(row) = means(row) + (data(row, obs) - means(row)) / counts(row)
                    End If
                Next row
            Next obs

            ' Only the upper triangle was accumulated, so it is mirrored into the lower triangle
            ' to make the matrix symmetric.
            For row = 1 To variableCount
                For col = row To variableCount
                    covariance(col, row) = covariance(row, col)
                Next col
            Next row

        End Sub
    End Module
End Namespace
