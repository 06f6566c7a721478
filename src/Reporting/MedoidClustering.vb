Imports System.Math
Namespace Reporting
'This routine computes the silhouette value for all the rows based on
' their current cluster assignment.  It also computes various distance
' summaries for each row.
Partial Module MedoidClustering
    ''' <summary>
    ''' Expects every row's MaxIterations to already hold a cluster number from 1 to NumClusters.
    ''' Fills in MinIterations, Epsilon, Damping and Tolerance for each row, and the two summary
    ''' values in info.
    ''' </summary>
    Public Sub ComputeSilhouette(ByRef info As Constants.ClusterType, ByRef distances(,) As Double, ByRef rows() As Constants.ConvergenceCriteria, ByRef pairRow(,) As Integer, ByRef pairCol(,) As Integer)
        'Variables
        Dim nearestDist As Double
        Dim ownDist As Double
        Dim cluster As Integer
        Dim distSum(,) As Double
        Dim row As Integer
        Dim other As Integer
        Dim nearestAvg As Double
        Dim ownCluster As Integer
        Dim rowIndex As Integer
        Dim colIndex As Integer
        Dim counts(,) As Integer
        'Zero count and sum array
        ReDim distSum(info.NumClusters, info.NumRows)
        ' Both arrays start at zero after ReDim. Index 0 is never used because clusters and rows
        ' count from 1.
        ReDim counts(info.NumClusters, info.NumRows)
        'For each pair of rows add the distance to the total of the
        ' cluster which the other row belongs to.
        For row = 1 To info.NumRows
            For other = 1 To info.NumRows
                If row <> other Then
                    'Find the cluster of the other row.
                    cluster = rows(other).MaxIterations
                    'Find where the distance between the two rows is stored.
                    rowIndex = pairRow(row, other)
                    colIndex = pairCol(row, other)
                    ' Each unordered pair is visited twice, once from each side, so every distance
                    ' is counted for both rows.
                    distSum(cluster, row) += distances(rowIndex, colIndex)
                    counts(cluster, row) += 1
                End If
            Next other
        Next row
        With info
            .SumDistance = 0
        End With
        info.Sumsilhouette = 0
        'Set the average distance to each cluster for the rows and detect
        ' the nearest other cluster for each row.
        For row = 1 To info.NumRows
            'Find the cluster of this row.
            ownCluster = rows(row).MaxIterations
            ' This must be read before the loop below turns the totals into averages.
            ' Within-cluster pairs are summed twice here, which is why the total is halved at the
            ' end.
            info.SumDistance = info.SumDistance + distSum(ownCluster, row)
            'Find the nearest other cluster.
            nearestAvg = 1.0E+300
            For cluster = 1 To info.NumClusters
                'Convert the totals into averages.
                If counts(cluster, row) > 0 Then
                    distSum(cluster, row) /= counts(cluster, row)
                End If
                If cluster <> ownCluster Then
                    If distSum(cluster, row) < nearestAvg Then
                        nearestAvg = distSum(cluster, row)
                        rows(row).MinIterations = cluster
                    End If
                End If
            Next cluster
            'Compute and store the silhouette value for this row.
            If counts(ownCluster, row) = 0 Then
                'NOTE: This occurs when the row is the only member of its cluster.
                rows(row).Tolerance = 0
                rows(row).Epsilon = 0
                rows(row).Damping = nearestAvg
            Else
                ownDist = distSum(ownCluster, row)
                'Put it into the row.
                rows(row).Epsilon = ownDist
                nearestDist = nearestAvg
                'The average dissimilarity of the row to the nearest other cluster.
                rows(row).Damping = nearestDist
                If ownDist < nearestDist Then
                    ' For ownDist 2 and nearestDist 4, the value is 1 - 2/4 = 0.5. Values stay
                    ' between -1 and 1.
                    rows(row).Tolerance = 1 - ownDist / nearestDist
                ElseIf ownDist > nearestDist Then
                    ' For ownDist 4 and nearestDist 2, the value is 2/4 - 1 = -0.5.
                    rows(row).Tolerance = nearestDist / ownDist - 1
                Else
                    rows(row).Tolerance = 0
                End If
            End If
            'Add to the overall silhouette.
            info.Sumsilhouette = info.Sumsilhouette + rows(row).Tolerance
        Next row
        'Compute the averages for the silhouette and avg distance
        ' measures.  Divide by 2 because of the double inclusion of each
        ' pair in the above loop.
        info.Sumsilhouette = info.Sumsilhouette / info.NumRows
        info.SumDistance = info.SumDistance / 2
    End Sub
End Module
End Namespace
