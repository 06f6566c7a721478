Imports System.Math
Namespace Reporting
Partial Module MedoidClustering
    'This routine implements the PAM algorithm from
    ' Kaufman, L. and Rousseeuw, P.J.  (1987) "Clustering by Means of
    ' Medoids" Statistical Data Analysis Based on the L1-Norm and Related
    ' Methods, Y. Dodge (Editor), Elsevier Science Publishers B.V.
    ' (North-Holland), pages 405 - 416.
    'This routine will determine the medoids.  See the original reference
    ' for details.
    Public Sub ClusterRows(ByRef info As Constants.ClusterType, ByRef distances(,) As Double, ByRef rows() As Constants.ConvergenceCriteria, ByRef pairRow(,) As Integer, ByRef pairCol(,) As Integer)
        'Variables
        Dim maxBenefit As Double
        Dim avgDistance As Double
        Dim benefit() As Double
        Dim colIndex As Integer
        Dim candCol As Integer
        Dim medoidRows() As Integer
        Dim gain As Double
        Dim nearest() As Double
        Dim dist As Double
        Dim secondNearest() As Double
        Dim swapCost As Double
        Dim bestCost As Double
        Dim done As Integer
        Dim medoidCount As Integer
        Dim row As Integer
        Dim cand As Integer
        Dim pick As Integer
        Dim bestPoint As Integer
        Dim closest As Double
        Dim bestMedoid As Integer
        Dim newMedoid As Integer
        Dim numMedoids As Integer
        Dim rowIndex As Integer
        Dim candRow As Integer
        Dim newDist As Double
        Dim totalDist As Double
        Dim isMedoid() As Integer
        'This flags the rows which are medoids.
        ReDim isMedoid(info.NumRows)
        'This is the smallest distance of a point to a medoid
        ReDim nearest(info.NumRows)
        'This is the second smallest distance of a point to a medoid
        ReDim secondNearest(info.NumRows)
        'This is the benefit of each point
        ReDim benefit(info.NumRows)
        ReDim medoidRows(info.NumClusters)
        'Step 1 - Build.
        'Add a case as a medoid, one at a time.
        'Set the closest distance.
        For row = 1 To info.NumRows
            'No point is a medoid yet.
            isMedoid(row) = 0
            'Start above the largest distance because we are looking for the minimum.
            nearest(row) = 1.1 * info.MaxDistance + 1
        Next row
        'Do until we have enough medoids.
        numMedoids = 0
        ' Each pass makes exactly one more row a medoid, and the loop runs at least once.
        ' NumClusters is therefore expected to be at least 1 and no more than NumRows.
        Do
            'For each point not yet chosen, compute the appropriate
            ' total benefit.
            For cand = 1 To info.NumRows
                ' Polled every 4th candidate because each candidate costs a full pass over all
                ' rows.
                If cand Mod 4 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                'If the case is not a medoid then sum to determine how
                ' much it will improve the current situation if it
                ' was to become a medoid.
                If isMedoid(cand) = 0 Then
                    'This is the total amount of benefit for this point.
                    benefit(cand) = 0
                    For row = 1 To info.NumRows
                        'This point's distance to the medoid candidate
                        rowIndex = pairRow(cand, row)
                        colIndex = pairCol(cand, row)
                        ' For example, if a row's nearest medoid is 5 away and the candidate is 3
                        ' away, the gain is 2. On the first pass nearest is above MaxDistance, so
                        ' every row adds a positive gain.
                        gain = nearest(row) - distances(rowIndex, colIndex)
                        If gain > 0.0# Then
                            'There is a benefit so update
                            benefit(cand) = benefit(cand) + gain
                        End If
                    Next row
                End If
            Next cand
            'Find the point with the maximum amount of benefit.
            maxBenefit = 0
            For cand = 1 To info.NumRows
                If isMedoid(cand) = 0 Then
                    ' Benefits are never negative and maxBenefit starts at 0, so using >=
                    ' guarantees newMedoid is set even when all benefits are 0. On ties, the
                    ' highest-numbered candidate wins.
                    If benefit(cand) >= maxBenefit Then
                        'This is the amount of benefit so far.
                        maxBenefit = benefit(cand)
                        'This is the max benefit point which is the
                        ' best medoid choice.
                        newMedoid = cand
                    End If
                End If
            Next cand
            'Add this point as a medoid.
            isMedoid(newMedoid) = 1
            numMedoids += 1
            'Update the smallest distances for the point added.
            For row = 1 To info.NumRows
                rowIndex = pairRow(newMedoid, row)
                colIndex = pairCol(newMedoid, row)
                ' nearest only ever decreases as medoids are added.
                If distances(rowIndex, colIndex) < nearest(row) Then
                    'The new medoid is now the closest.
                    nearest(row) = distances(rowIndex, colIndex)
                End If
            Next row
        Loop While numMedoids < info.NumClusters
        'Compute the average dissimilarity for the starting condition
        ' of PAM, the so called BUILD configuration.
        'Add them up.
        totalDist = 0
        For row = 1 To info.NumRows
            totalDist += nearest(row)
        Next row
        'Get the average dissimilarity for all the points.
        avgDistance = totalDist / info.NumRows
        'Step 2 - Swap step.  Try swapping medoids with other points to see
        ' if the swap can reduce the dissimilarity values.
        'To speed up the processing if there is only one group
        ' we do not need to perform the swap routine.
        If info.NumClusters = 1 Then
            ' With a single cluster every row belongs to medoid 1, so the swap and assignment
            ' steps are skipped.
            For row = 1 To info.NumRows
                rows(row).MaxIterations = 1
            Next row
            Return
        End If
        ' Nearest and second-nearest distances are rebuilt from scratch each pass because the
        ' previous swap changed the medoid set.
        Do
            'Find the best and the second best distance from each point
            ' to the current medoids.
            For row = 1 To info.NumRows
                'This is the best distance from a point to a medoid.
                nearest(row) = 1.1 * info.MaxDistance + 1
                'This is the second best distance from a point to a medoid.
                secondNearest(row) = 1.1 * info.MaxDistance + 1
                If row Mod 10 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                For cand = 1 To info.NumRows
                    If isMedoid(cand) = 1 Then
                        rowIndex = pairRow(cand, row)
                        'Distance from the point to the medoid.
                        colIndex = pairCol(cand, row)
                        If distances(rowIndex, colIndex) < nearest(row) Then
                            ' The previous best distance becomes the second best.
                            secondNearest(row) = nearest(row)
                            'This is the new best distance.
                            nearest(row) = distances(rowIndex, colIndex)
                        ElseIf distances(rowIndex, colIndex) < secondNearest(row) Then
                            'Closer than the second best distance.
                            secondNearest(row) = distances(rowIndex, colIndex)
                        End If
                    End If
                Next cand
            Next row
            'This is the best change in cost found so far.
            bestCost = 1.0#
            ' bestCost starts at 1, so a swap costing less than 1 is recorded, but only a negative
            ' cost is applied below.
            For pick = 1 To info.NumRows
                If pick Mod 2 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                'This is a point which is not a medoid.
                If isMedoid(pick) = 0 Then
                    'This is a medoid we are considering as a candidate
                    ' to be switched with the point.
                    For cand = 1 To info.NumRows
                        If isMedoid(cand) = 1 Then
                            swapCost = 0
                            'See how the swap changes the distance of each case.
                            For row = 1 To info.NumRows
                                'Distance of the case to the medoid.
                                rowIndex = pairRow(cand, row)
                                colIndex = pairCol(cand, row)
                                'Distance of the case to the point under consideration.
                                candRow = pairRow(pick, row)
                                candCol = pairCol(pick, row)
                                ' A row tied between cand and another medoid has secondNearest
                                ' equal to nearest, so falling back to it leaves that row's cost
                                ' unchanged.
                                If distances(rowIndex, colIndex) = nearest(row) Then
                                    'The case loses its closest medoid.
                                    newDist = secondNearest(row)
                                    'The point may be closer than the second best.
                                    If distances(candRow, candCol) < newDist Then
                                        newDist = distances(candRow, candCol)
                                    End If
                                    ' The change is the new distance minus the old. For nearest 2,
                                    ' secondNearest 5 and pick 3 away, this adds +1.
                                    swapCost = swapCost - nearest(row) + newDist
                                Else
                                    ' Rows served by another medoid change only if pick is closer
                                    ' than their current medoid.
                                    If distances(candRow, candCol) < nearest(row) Then
                                        swapCost = swapCost - nearest(row) + distances(candRow, candCol)
                                    End If
                                End If
                            Next row
                            'Keep the best swap (written in this manner to pick only one in case of ties).
                            If swapCost < bestCost Then
                                bestCost = swapCost
                                'This is the best good point to swap.
                                bestPoint = pick
                                'This is the best medoid to swap.
                                bestMedoid = cand
                            End If
                        End If
                    Next cand
                End If
            Next pick
            'Stop if no swap reduces the sum of the distances.
            If bestCost >= 0 Then
                ' Zero-cost swaps are not made. Because every applied swap strictly lowers
                ' totalDist, the loop ends.
                done = 1
            Else
                done = 0
                'The point becomes a medoid, i.e., they swap roles.
                isMedoid(bestPoint) = 1
                'Medoid becomes an ordinary case.
                isMedoid(bestMedoid) = 0
                'Update the total distance.
                totalDist += bestCost
            End If
            'Do until there is no direction for improvement.
        Loop While done = 0
        'Step 3 - Store the results for the best set of medoids.
        'Find which rows are medoids.
        medoidCount = 0
        ' Medoids are listed in row order, and a row's cluster number is its medoid's position in
        ' this list, from 1 to NumClusters.
        For row = 1 To info.NumRows
            If isMedoid(row) = 1 Then
                'How many medoids so far.
                medoidCount += 1
                'Which medoid is this row.
                medoidRows(medoidCount) = row
            End If
        Next row
        'Assign all rows to the closest medoid.
        For row = 1 To info.NumRows
            If row Mod 10 = 0 Then
                'This takes a long time on large data sets.
                ChartHelpers.PollForCancel()
            End If
            'This is the closest distance so far.
            closest = info.MaxDistance + 1
            ' closest starts above MaxDistance, so the first medoid is accepted. The strict <
            ' keeps the lowest-numbered medoid on ties.
            For pick = 1 To info.NumClusters
                'How far is the row from this medoid.
                rowIndex = pairRow(row, medoidRows(pick))
                colIndex = pairCol(row, medoidRows(pick))
                dist = distances(rowIndex, colIndex)
                If dist < closest Then
                    'Assign the row to this medoid.
                    rows(row).MaxIterations = pick
                    closest = dist
                End If
            Next pick
        Next row
    End Sub
End Module
End Namespace
