' Turns hierarchical clustering results into a dendrogram drawn through a Graphics onto a
' metafile, with axes, shaded cluster bands, a legend, titles and extra symbols.
' ComputeClusterOrder, or the fixed sample in InitClusterTables, produces three tables: the member
' list of each merge stage, the join distances and a cluster label for each row. BuildDendroRows
' turns these into one segment record per join, in leaf-order coordinates. RenderDendrogram then
' ranges the axes, lays out the page through LayoutAxesAndLegend and draws layer by layer through
' DrawClusterShapes, the legend routines and DrawExtraSymbols. The legend is built in three passes
' over the same routines, selected by Position 1, 2 and 3, and these passes share counters and
' per-entry sizes stored in the legend structure. Each cancellation check made after label
' templates are filled jumps to a common block that restores every filled text line.
#Region "Imports"
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures
Imports Reporting.PlotStructures
#End Region
Namespace Reporting
Friend Module DendrogramRenderer
    ''' <summary>
    ''' Sets the plotting range and tick data of one axis. Scale 0 makes a category axis with one
    ''' major tick per row at positions 1..N, labelled from Labels and measured with G to find the
    ''' widest and tallest label. Scale 1 and 2 use the data range, widened by reference lines,
    ''' reference points and user tick lists, and MinPlot or MaxPlot override either end. Code
    ''' records which ends were set by the user: 1 for the minimum, 2 for the maximum and 3 for
    ''' both.
    ''' </summary>
    Public Sub FitAxisScale(ByRef Axis As AxisParmsType, ByVal N As Integer, ByVal Labels() As String, ByRef G As Graphics)
        Dim j As Integer
        Dim Code As Integer = 0
        Dim LogMax As Double
        Dim LogMin As Double
        ' The calculation starts from the nice-rounded data limits, and the blocks below only
        ' combine further values into them.
        Dim DataMax As Double = Axis.Ref.DataMaxNice
        Dim DataMin As Double = Axis.Ref.DataMinNice
        ' Tick counts are reset so that no value from an earlier call survives. For MajorType 3
        ' they are refilled by ReadPlotValues, and for Scale 0 they are set to N.
        Axis.Ref.NMajor = 0
        Axis.Ref.NMinor = 0

        '     Extend data range to reference lines and points
        '
        If Axis.Ref.MaxLine <> -1.7E+308 And Axis.Ref.MaxLine <> GlobalSettings.UpdateTimestampValue Then
            DataMax = SpecialFunctions.Add(Axis.Ref.DataMaxNice, Axis.Ref.MaxLine)
        End If
        If Axis.Ref.MaxRefPt <> -1.7E+308 Then
            DataMax = SpecialFunctions.Add(DataMax, Axis.Ref.MaxRefPt)
        End If
        If Axis.Ref.MinLine <> -1.7E+308 And Axis.Ref.MinLine <> GlobalSettings.UpdateTimestampValue Then
            DataMin = SpecialFunctions.CountCombinations(Axis.Ref.DataMinNice, Axis.Ref.MinLine)
        End If
        If Axis.Ref.MinRefPt <> -1.7E+308 Then
            DataMin = SpecialFunctions.CountCombinations(DataMin, Axis.Ref.MinRefPt)
        End If

        ' With MajorType 3, tick positions come from user lists read by ReadPlotValues. The last
        ' entry of each list is combined into the maximum and the first entry into the minimum, so
        ' the lists are relied on to be in ascending order.
        If Axis.Ref.MajorType = 3 Then
            PlotDataImport.ReadPlotValues(Axis.Ref.MajorList, Axis.Ref.NMajor, Axis.Ref.XMajor)
            PlotDataImport.ReadPlotValues(Axis.Ref.MinorList, Axis.Ref.NMinor, Axis.Ref.XMinor)
            If Axis.Ref.NMajor > 0 Then
                DataMax = SpecialFunctions.Add(DataMax, Axis.Ref.XMajor(Axis.Ref.NMajor))
                DataMin = SpecialFunctions.CountCombinations(DataMin, Axis.Ref.XMajor(1))
            End If
            If Axis.Ref.NMinor > 0 Then
                DataMax = SpecialFunctions.Add(DataMax, Axis.Ref.XMinor(Axis.Ref.NMinor))
                DataMin = SpecialFunctions.CountCombinations(DataMin, Axis.Ref.XMinor(1))
            End If
        End If

        Dim Height As Single
        Dim Width As Single
        Select Case Axis.Scale
            ' Category axis: the tick, reference value and label arrays are 1-based and sized N,
            ' so Labels must have at least N+1 elements.
            Case 0
                '     One major tick per row, labeled with the row label
                '
                Axis.Ref.NMajor = N
                Axis.Ref.MajorCount = Axis.Ref.NMajor
                Axis.Ref.MinorCount = 1
                ReDim Axis.Ref.XMajor(Axis.Ref.NMajor)
                ReDim Axis.Ref.RefValue(Axis.Ref.NMajor)
                ReDim Axis.Ref.RefLab(Axis.Ref.NMajor)
                Axis.Ref.LabHeight = 0.0F
                Axis.Ref.LabWidth = 0.0F
                ' Each row label is placed into the axis label text line and measured. The running
                ' maximum width and height are kept in LabWidth and LabHeight for the axis layout.
                For i As Integer = 1 To Axis.Ref.NMajor
                    Axis.Ref.XMajor(i) = i
                    Axis.Ref.RefValue(i) = i
                    Axis.Ref.RefLab(i) = Labels(i)
                    Axis.Ref.Label.Text = Axis.Ref.RefLab(i)
                    ChartRenderer2.MeasureTextLine(Axis.Ref.Label, Width, Height, G)
                    If Axis.Ref.LabWidth < Width Then
                        Axis.Ref.LabWidth = Width
                    End If
                    If Axis.Ref.LabHeight < Height Then
                        Axis.Ref.LabHeight = Height
                    End If
                Next i
                ' Without user limits the range runs from 0.5 to N+0.5, so each row sits in the
                ' middle of a slot one unit wide. For example, N = 4 gives an axis from 0.5 to
                ' 4.5.
                If Axis.Ref.MinPlot = -1.7E+308 Then
                    Axis.Ref.Minimum = 0.5
                Else
                    Axis.Ref.Minimum = Axis.Ref.MinPlot
                    Code = 1
                End If
                If Axis.Ref.MaxPlot = -1.7E+308 Then
                    Axis.Ref.Maximum = Axis.Ref.NMajor + 0.5
                Else
                    Axis.Ref.Maximum = Axis.Ref.MaxPlot
                    Code = Code + 2
                End If
            Case 1
                If Axis.Ref.MinPlot = -1.7E+308 Then
                    Axis.Ref.Minimum = DataMin
                Else
                    Axis.Ref.Minimum = Axis.Ref.MinPlot
                    Code = 1
                End If
                If Axis.Ref.MaxPlot = -1.7E+308 Then
                    Axis.Ref.Maximum = DataMax
                Else
                    Axis.Ref.Maximum = Axis.Ref.MaxPlot
                    Code = Code + 2
                End If
            Case 2
                If Axis.Ref.MinPlot = -1.7E+308 Then
                    Axis.Ref.Minimum = DataMin
                Else
                    Axis.Ref.Minimum = Axis.Ref.MinPlot
                    Code = 1
                End If
                If Axis.Ref.MaxPlot = -1.7E+308 Then
                    Axis.Ref.Maximum = DataMax
                Else
                    Axis.Ref.Maximum = Axis.Ref.MaxPlot
                    Code = Code + 2
                End If
                '     Log scale
                '
                Dim LogBase As Double = Axis.LogBaseId + 2
                ' LogBase is LogBaseId + 2, so id 0 gives base 2 and id 8 gives base 10. The log
                ' adjustment runs only when at least one limit came from the user. With Code 0 the
                ' whole block is skipped, and with Code 3 both given limits go straight to the
                ' rounding below.
                If Code > 0 Then
                    Select Case Code
                        ' When only one end was set by the user, the other end, which still holds
                        ' the data value, is replaced by LogBase raised to that value.
                        Case 1
                            Axis.Ref.Maximum = LogBase ^ Axis.Ref.Maximum
                        Case 2
                            Axis.Ref.Minimum = LogBase ^ Axis.Ref.Minimum
                    End Select
                    ' A non-positive maximum falls back to the fixed range 0 to -3. A non-positive
                    ' minimum is placed three powers of LogBase below the maximum; for example, a
                    ' maximum of 500 with base 10 gives 0.5.
                    If Axis.Ref.Maximum <= 0.0# Then
                        Axis.Ref.Maximum = 0.0#
                        Axis.Ref.Minimum = -3.0#
                    Else
                        If Axis.Ref.Minimum <= 0.0# Then
                            Axis.Ref.Minimum = Axis.Ref.Maximum / LogBase ^ 3.0#
                        End If
                        LogMax = SpecialFunctions.LogWithBase(Axis.Ref.Maximum, LogBase)
                        LogMin = SpecialFunctions.LogWithBase(Axis.Ref.Minimum, LogBase)
                        ' LogMin is rounded down with Int, so -1.52 gives -2 and 0.7 gives 0.
                        ' Minimum therefore becomes a whole exponent at or below the value.
                        If LogMin < 0.0# Then
                            j = CInt(Int(LogMin))
                        ElseIf LogMin = 0.0# Then
                            j = 0
                        Else
                            j = CInt(Int(LogMin))
                        End If
                        Axis.Ref.Minimum = j
                        ' LogMax is rounded up. Fix truncates a negative value toward zero (-1.5
                        ' gives -1), and Abs(Int(-LogMax)) is the ceiling of a positive value (2.4
                        ' gives 3). Maximum therefore becomes a whole exponent at or above the
                        ' value.
                        If LogMax < 0.0# Then
                            j = CInt(Fix(LogMax))
                        ElseIf LogMax = 0.0# Then
                            j = 0
                        Else
                            j = CInt(System.Math.Abs(Int(-LogMax)))
                        End If
                        Axis.Ref.Maximum = j
                    End If
                End If
        End Select
        ' Applied after every branch, including Scale values that match no case, where Minimum and
        ' Maximum are left as they were.
        CurveFitting.EnsureOrderedRange(Axis.Ref.Minimum, Axis.Ref.Maximum)
    End Sub
    ''' <summary>
    ''' Converts the merge table FF and the join heights Result into the segment array D. Row i of
    ''' FF lists, as original row numbers, the nClust(i) members of the cluster formed at stage i,
    ''' and the last stage gives the leaf order. Each D(i) with i &lt; N describes one join, and
    ''' D(N) holds the root point and the label of the last leaf. On return, RowInd gives the
    ''' original row shown at each position, and ClusterId and NGroups give renumbered cluster ids.
    ''' </summary>
    Friend Sub BuildDendroRows(ByVal N As Integer, ByVal Direction As Integer, _
        ByRef Result() As Double, _
        ByRef FF(,) As Integer, ByRef nClust() As Integer, ByRef RowNo() As Integer, _
        ByRef RowInd() As Integer, ByRef RowLabIn() As String, ByRef Clusters() As Integer, _
        ByRef ClusterId() As Integer, ByRef NGroups As Integer, ByRef D() As DendroRowStructure)
        '
        Dim GroupJoined As Double
        Dim j As Integer
        Dim pX As Integer
        Dim pY As Integer
        Dim xx As Double
        Dim i As Integer
        Dim k As Integer
        Dim z As Double
        Dim z1 As Double
        Dim z2 As Double
        Dim X1 As Double
        Dim X2 As Double
        Dim qz As Integer
        Dim nz As Integer
        Dim Mid1 As Double
        Dim Mid2 As Double
        Dim Start As Integer
        Dim Value As Double

        ' Determines Location of Different Clusters

        '     ClusterId - Cluster membership
        '     NGroups - Number of Groups

        Dim XOrder(N) As Integer

        ' XOrder is filled by ArraySorter.ArgSortInts from Clusters. The loop below starts a new
        ' group number each time the Clusters value changes along XOrder, so values 0,0,6,6,7 in
        ' that order become ids 0,0,1,1,2. Label 0 receives id 0 only when it is the first value
        ' met, because NGroups starts at 0 in that case and at 1 otherwise.
        ArraySorter.ArgSortInts(0, N, Clusters, XOrder)

        ReDim ClusterId(N)

        Dim iha1 As Integer = Clusters(XOrder(1))
        If iha1 = 0 Then
            NGroups = 0
        Else
            NGroups = 1
        End If
        For i = 1 To N
            j = XOrder(i)
            If Clusters(j) = iha1 Then
                ClusterId(j) = NGroups
            Else
                NGroups = NGroups + 1
                iha1 = Clusters(j)
                ClusterId(j) = NGroups
            End If
        Next i

        '     nclust - Number of Cases in Cluster

        Start = N - 1

        ReDim D(N)

        ' CX1, CY1, CY2 and CY3 collect, for each join, X1, X2 and the two child heights.
        ' NodeHeight is indexed by rounded horizontal position and holds the height of the subtree
        ' currently centred there, which is 0 for a leaf.
        Dim CY1(N) As Object
        Dim CY2(N) As Object
        Dim CY3(N) As Object
        Dim CX1(N) As Object
        Dim NodeHeight(N) As Object
        ReDim RowInd(N)
        ' TempF is a working copy of FF. Its entries are first rewritten from row numbers into
        ' horizontal positions and then collapsed into midpoints as joins are processed. FF itself
        ' stays intact for the group test further down.
        Dim TempF(Start, N + 1) As Object

        Value = 1.0#

        Dim LatticeWidth As Double

        LatticeWidth = N
        Select Case N
            Case 1, 2, 3
                LatticeWidth = 0.05
            Case 4, 5
                LatticeWidth = 0.1
            Case 6, 7, 8, 9, 10
                LatticeWidth = 0.15
            Case 11, 12, 13, 14, 15, 16, 17
                LatticeWidth = 0.2
            Case 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30
                LatticeWidth = 0.4
            Case Else
                LatticeWidth = 0.5
        End Select

        For i = 1 To Start
            For j = 1 To N
                TempF(i, j) = FF(i, j)
            Next j
        Next i

        ' The last stage lists all N rows in leaf order, so position i goes to row TempF(Start,
        ' i). CX1 temporarily maps row number to position, and RowInd maps position to row. With
        ' the sample data of InitClusterTables the last stage reads 1,8,2,4,7,10,..., so row 8
        ' gets position 2 and RowInd(3) = 2.
        For i = 1 To N
            NodeHeight(i) = 0
            CX1(CInt(TempF(Start, i))) = i
            RowInd(i) = CInt(TempF(Start, i))
        Next i
        ' Every stage's member list is rewritten as positions through that map. The CX1 map is no
        ' longer needed afterwards, so the join loop reuses CX1 for X1 values.
        For i = 1 To Start
            For j = 1 To nClust(i)
                TempF(i, j) = CX1(CInt(TempF(i, j)))
            Next j
        Next i

        '     Change all indexes to groups, join points in different groups
        If Direction = 1 Then
            ' Direction 1 negates every height so the tree extends toward negative values. All
            ' heights below are computed as Result(i) * Value.
            Value = -Value
        End If

        ' Stages are processed in merge order. The first two entries of each stage list hold the
        ' current positions of the two subtrees being joined, because each earlier join has
        ' replaced its pair with their midpoint in every list.
        For i = 1 To Start
            X1 = CDbl(TempF(i, 1))
            X2 = CDbl(TempF(i, 2))
            ' Positions are rounded half up to index NodeHeight, so 5.5 gives 6 and 4.25 gives 4.
            z1 = X1 - Int(X1)
            If z1 < 0.5 Then
                pX = CInt(Int(X1))
            Else
                pX = CInt(Int(X1) + 1.0#)
            End If
            z2 = X2 - Int(X2)
            If z2 < 0.5 Then
                pY = CInt(Int(X2))
            Else
                pY = CInt(Int(X2) + 1.0#)
            End If
            CX1(i) = X1
            CY1(i) = X2
            ' The child heights are read at the two rounded positions, where earlier joins stored
            ' the heights of the subtrees centred there.
            CY2(i) = NodeHeight(pX)
            CY3(i) = NodeHeight(pY)

            ' The join height is stored at the rounded midpoint. In the sample, stage 1 joins rows
            ' 7 and 10 at positions 5 and 6; the midpoint 5.5 rounds to 6, so NodeHeight(6) =
            ' 0.3256. Stage 2 joins row 4 at position 4 with that pair, now at 5.5, so its Y3
            ' reads NodeHeight(6) = 0.3256 and its own height goes to NodeHeight(5).
            xx = (X1 + X2) / 2.0#
            z = xx - Int(xx)
            If z < 0.5 Then
                qz = CInt(Int(xx))
            Else
                qz = CInt(Int(xx) + 1.0#)
            End If

            NodeHeight(qz) = Result(i) * Value

            '     Change join values to cluster label

            For j = 1 To Start
                ' In every stage list, the first entry equal to X1 within the first nClust(j)-1
                ' slots becomes the pair's midpoint. Each entry from the following slot up to
                ' nClust(j)-1 is then replaced by the entry after it. Lists without X1 in that
                ' range are left unchanged.
                GroupJoined = X1
                k = 0
                Do
                    k = k + 1
                    If TempF(j, k) = GroupJoined Then
                        TempF(j, k) = (X1 + X2) / 2.0#
                        For nz = k + 1 To nClust(j) - 1
                            TempF(j, nz) = TempF(j, nz + 1)
                        Next nz
                        Exit Do
                    End If
                Loop Until k >= nClust(j) - 1

            Next j
        Next i

        '     Populate Output array

        ReDim D(N)
        Mid1 = 0.0#
        Mid2 = 0.0#
        ' D(i) collects the positions and child heights of join i, and Y1 repeats the signed join
        ' height.
        For i = 1 To Start
            D(i).X1 = CDbl(CX1(i))
            D(i).X2 = CDbl(CY1(i))
            D(i).Y1 = Result(i) * Value
            D(i).Y2 = CDbl(CY2(i))
            D(i).Y3 = CDbl(CY3(i))
            ' Group is the renumbered cluster id of the stage's first original row. It is kept
            ' only if every other listed row, up to the first 0 entry, has the same id; a mixed
            ' join gets 0 and is drawn as a non-cluster line.
            D(i).Group = ClusterId(FF(i, 1))
            For k = 2 To N
                If FF(i, k) = 0 Then Exit For
                If ClusterId(FF(i, k)) <> D(i).Group Then
                    D(i).Group = 0
                    Exit For
                End If
            Next k
            ' The label is that of the row at position i, looked up through RowNo, so the labels
            ' in D(1..N) run in leaf order.
            D(i).Label = RowLabIn(RowNo(RowInd(i)))

            '     Location of rightmost vertical line for axis calculations

            If Result(i) * Value >= 0.0# Then
                ' Mid2 tracks the most extreme of all join and child heights: the largest for
                ' positive heights and the most negative for negated ones. Mid1 records the
                ' midpoint of the join where that height was found, and together they give the
                ' root point used by DrawClusterShapes.
                If Mid2 < D(i).Y1 Then
                    Mid2 = D(i).Y1
                    Mid1 = (D(i).X1 + D(i).X2) / 2
                End If
                If Mid2 < D(i).Y2 Then
                    Mid2 = D(i).Y2
                    Mid1 = (D(i).X1 + D(i).X2) / 2
                End If
                If Mid2 < D(i).Y3 Then
                    Mid2 = D(i).Y3
                    Mid1 = (D(i).X1 + D(i).X2) / 2
                End If
            Else
                If Mid2 > D(i).Y1 Then
                    Mid2 = D(i).Y1
                    Mid1 = (D(i).X1 + D(i).X2) / 2
                End If
                If Mid2 > D(i).Y2 Then
                    Mid2 = D(i).Y2
                    Mid1 = (D(i).X1 + D(i).X2) / 2
                End If
                If Mid2 > D(i).Y3 Then
                    Mid2 = D(i).Y3
                    Mid1 = (D(i).X1 + D(i).X2) / 2
                End If
            End If
        Next i
        ' D(N) is not a join. It carries the last leaf's label and the root point, and Group 0
        ' keeps it from being treated as a cluster.
        D(N).Label = RowLabIn(RowNo(RowInd(N)))
        D(N).X1 = Mid1
        D(N).Y1 = Mid2
        D(N).Group = 0

    End Sub
    ''' <summary>
    ''' Fills the clustering tables with a fixed 12-row example instead of computing them, so N must
    ''' be at least 12 for the fixed indices to fit. Row i of FF lists the rows in the cluster
    ''' formed at stage i. Clusters holds the member count of each stage, which is the nClust role
    ''' in BuildDendroRows, and Clusters2 holds each row's cluster label.
    ''' </summary>
    Friend Sub InitClusterTables(ByRef N As Integer, ByVal corr1 As Integer, ByRef FF(,) As Integer, _
            ByRef Result() As Double, ByRef Clusters() As Integer, _
            ByRef RowInd() As Integer, ByRef RowLabIn() As String, ByRef Clusters2() As Integer)

        '     Sample data for a dendrogram of N = 12 rows

        '     Results created:

        '     FF(N-1,N) - list of points in each cluster(rectangular)
        '     Result() - distance at which clusters are formed
        '     Clusters() - number of rows in each cluster
        '     RowLabIn() - row labels

        Dim i As Integer

        ' Labels 6 and 7 are the stage numbers at which those groups formed: rows 1 and 8 meet at
        ' stage 6, and all other rows labelled 7 are in stage 7. Label 0 marks rows outside any
        ' cluster, which is the same convention ComputeClusterOrder produces.
        ReDim Clusters2(N)
        Clusters2(1) = 6
        Clusters2(2) = 7
        Clusters2(3) = 7
        Clusters2(4) = 7
        Clusters2(5) = 0
        Clusters2(6) = 0
        Clusters2(7) = 7
        Clusters2(8) = 6
        Clusters2(9) = 7
        Clusters2(10) = 7
        Clusters2(11) = 0
        Clusters2(12) = 7

        ' RowInd is the identity, so rows keep their original numbers. The row labels below are
        ' read from the program's string table.
        ReDim RowInd(N)
        ReDim RowLabIn(N)
        For i = 1 To N
            RowInd(i) = i
        Next i

        '   Assign values to object labels
        RowLabIn(1) = StringTable.ReadString(1033022)
        RowLabIn(2) = StringTable.ReadString(1033045)
        RowLabIn(3) = StringTable.ReadString(1033060)
        RowLabIn(4) = StringTable.ReadString(1033079)
        RowLabIn(5) = StringTable.ReadString(1033094)
        RowLabIn(6) = StringTable.ReadString(1033123)
        RowLabIn(7) = StringTable.ReadString(1033140)
        RowLabIn(8) = StringTable.ReadString(1033159)
        RowLabIn(9) = StringTable.ReadString(1033180)
        RowLabIn(10) = StringTable.ReadString(1033199)
        RowLabIn(11) = StringTable.ReadString(1033224)
        RowLabIn(12) = StringTable.ReadString(1033245)

        ' FF has a zero row 0 and a zero column 0, and at least one trailing zero follows each
        ' member list; BuildDendroRows stops its group test at the first 0. The last stage, row
        ' 11, holds all 12 rows in leaf order.
        ReDim FF(N - 1, N + 1)
        FF(0, 0) = 0
        FF(0, 1) = 0
        FF(0, 2) = 0
        FF(0, 3) = 0
        FF(0, 4) = 0
        FF(0, 5) = 0
        FF(0, 6) = 0
        FF(0, 7) = 0
        FF(0, 8) = 0
        FF(0, 9) = 0
        FF(0, 10) = 0
        FF(0, 11) = 0
        FF(0, 12) = 0
        FF(0, 13) = 0
        FF(1, 0) = 0
        FF(1, 1) = 7
        FF(1, 2) = 10
        FF(1, 3) = 0
        FF(1, 4) = 0
        FF(1, 5) = 0
        FF(1, 6) = 0
        FF(1, 7) = 0
        FF(1, 8) = 0
        FF(1, 9) = 0
        FF(1, 10) = 0
        FF(1, 11) = 0
        FF(1, 12) = 0
        FF(1, 13) = 0
        FF(2, 0) = 0
        FF(2, 1) = 4
        FF(2, 2) = 7
        FF(2, 3) = 10
        FF(2, 4) = 0
        FF(2, 5) = 0
        FF(2, 6) = 0
        FF(2, 7) = 0
        FF(2, 8) = 0
        FF(2, 9) = 0
        FF(2, 10) = 0
        FF(2, 11) = 0
        FF(2, 12) = 0
        FF(2, 13) = 0
        FF(3, 0) = 0
        FF(3, 1) = 2
        FF(3, 2) = 4
        FF(3, 3) = 7
        FF(3, 4) = 10
        FF(3, 5) = 0
        FF(3, 6) = 0
        FF(3, 7) = 0
        FF(3, 8) = 0
        FF(3, 9) = 0
        FF(3, 10) = 0
        FF(3, 11) = 0
        FF(3, 12) = 0
        FF(3, 13) = 0
        FF(4, 0) = 0
        FF(4, 1) = 2
        FF(4, 2) = 4
        FF(4, 3) = 7
        FF(4, 4) = 10
        FF(4, 5) = 12
        FF(4, 6) = 0
        FF(4, 7) = 0
        FF(4, 8) = 0
        FF(4, 9) = 0
        FF(4, 10) = 0
        FF(4, 11) = 0
        FF(4, 12) = 0
        FF(4, 13) = 0
        FF(5, 0) = 0
        FF(5, 1) = 2
        FF(5, 2) = 4
        FF(5, 3) = 7
        FF(5, 4) = 10
        FF(5, 5) = 12
        FF(5, 6) = 3
        FF(5, 7) = 0
        FF(5, 8) = 0
        FF(5, 9) = 0
        FF(5, 10) = 0
        FF(5, 11) = 0
        FF(5, 12) = 0
        FF(5, 13) = 0
        FF(6, 0) = 0
        FF(6, 1) = 1
        FF(6, 2) = 8
        FF(6, 3) = 0
        FF(6, 4) = 0
        FF(6, 5) = 0
        FF(6, 6) = 0
        FF(6, 7) = 0
        FF(6, 8) = 0
        FF(6, 9) = 0
        FF(6, 10) = 0
        FF(6, 11) = 0
        FF(6, 12) = 0
        FF(6, 13) = 0
        FF(7, 0) = 0
        FF(7, 1) = 2
        FF(7, 2) = 4
        FF(7, 3) = 7
        FF(7, 4) = 10
        FF(7, 5) = 12
        FF(7, 6) = 3
        FF(7, 7) = 9
        FF(7, 8) = 0
        FF(7, 9) = 0
        FF(7, 10) = 0
        FF(7, 11) = 0
        FF(7, 12) = 0
        FF(7, 13) = 0
        FF(8, 0) = 0
        FF(8, 1) = 1
        FF(8, 2) = 8
        FF(8, 3) = 2
        FF(8, 4) = 4
        FF(8, 5) = 7
        FF(8, 6) = 10
        FF(8, 7) = 12
        FF(8, 8) = 3
        FF(8, 9) = 9
        FF(8, 10) = 0
        FF(8, 11) = 0
        FF(8, 12) = 0
        FF(8, 13) = 0
        FF(9, 0) = 0
        FF(9, 1) = 1
        FF(9, 2) = 8
        FF(9, 3) = 2
        FF(9, 4) = 4
        FF(9, 5) = 7
        FF(9, 6) = 10
        FF(9, 7) = 12
        FF(9, 8) = 3
        FF(9, 9) = 9
        FF(9, 10) = 5
        FF(9, 11) = 0
        FF(9, 12) = 0
        FF(9, 13) = 0
        FF(10, 0) = 0
        FF(10, 1) = 1
        FF(10, 2) = 8
        FF(10, 3) = 2
        FF(10, 4) = 4
        FF(10, 5) = 7
        FF(10, 6) = 10
        FF(10, 7) = 12
        FF(10, 8) = 3
        FF(10, 9) = 9
        FF(10, 10) = 5
        FF(10, 11) = 11
        FF(10, 12) = 0
        FF(10, 13) = 0
        FF(11, 0) = 0
        FF(11, 1) = 1
        FF(11, 2) = 8
        FF(11, 3) = 2
        FF(11, 4) = 4
        FF(11, 5) = 7
        FF(11, 6) = 10
        FF(11, 7) = 12
        FF(11, 8) = 3
        FF(11, 9) = 9
        FF(11, 10) = 5
        FF(11, 11) = 11
        FF(11, 12) = 6
        FF(11, 13) = 0

        ' The join distances rise stage by stage. Result(11), the last one, becomes the root
        ' height and the end of the distance axis in RenderDendrogram.
        ReDim Result(N - 1)
        Result(0) = 0.0#
        Result(1) = 0.325591779234308
        Result(2) = 0.47053392943776
        Result(3) = 0.579517448541958
        Result(4) = 0.693821692331299
        Result(5) = 0.826883064261646
        Result(6) = 0.919015897612777
        Result(7) = 0.941566387571653
        Result(8) = 1.19922546908752
        Result(9) = 1.64255251841904
        Result(10) = 1.78080981896722
        Result(11) = 1.82285083861701
        ' corr1 = 1 negates the distances, giving the negative heights used with DistanceDirection
        ' 1.
        If corr1 = 1 Then
            For i = 1 To N - 1
                Result(i) = -Result(i)
            Next i
        End If

        ' Each Clusters(i) equals the number of nonzero entries in FF row i; for example, row 8
        ' lists 9 rows.
        ReDim Clusters(N)
        Clusters(0) = 0
        Clusters(1) = 2
        Clusters(2) = 3
        Clusters(3) = 4
        Clusters(4) = 5
        Clusters(5) = 6
        Clusters(6) = 2
        Clusters(7) = 7
        Clusters(8) = 9
        Clusters(9) = 10
        Clusters(10) = 11
        Clusters(11) = 12
        Clusters(12) = 0

    End Sub
    ''' <summary>
    ''' Rebuilds ObjOrder with NumOrder+1 slots and counts objects. With the two-slot tables ix and
    ''' iy, only slot 1 is tested, so the scan looks for an Order entry equal to 1. The first such
    ''' entry sets ObjOrder(1) = 1 and NumObjects = 1, and clearing ix(1) then stops further
    ''' matches; with no such entry NumObjects stays 0. The outer Do loop runs exactly once.
    ''' </summary>
    Public Sub OrderObjects(ByRef Dendro As DendroStructure)
        Dendro.NumObjects = 0
        Dim k As Integer
        Dim k1 As Integer

        '     Determines presence of rows (cases)

        ReDim Dendro.ObjOrder(Dendro.NumOrder)
        Dim i As Integer
        Dim j As Integer
        Dim ix() As Integer = {0, 1}
        Dim iy() As Integer = {0, 1}
        i = 1
        Do
            j = 0
            For k = 0 To Dendro.NumOrder
                For k1 = 1 To 1
                    If ix(k1) <> 0 Then
                        If Dendro.Order(k) = iy(k1) Then
                            Dendro.NumObjects = Dendro.NumObjects + 1
                            Dendro.ObjOrder(Dendro.Order(k)) = Dendro.NumObjects
                            ix(k1) = 0
                            Exit For
                        End If
                    End If
                Next k1
            Next k
            i = i + 1
        Loop Until i > 1
    End Sub

    ''' <summary>
    ''' Entry point that needs no worker. It clones the settings, loads the plot description from
    ''' the MetaFile string and calls the full overload with a new BackgroundWorker. That worker is
    ''' never started or cancelled, so CancellationPending stays False and none of the early exits
    ''' are taken.
    ''' </summary>
    Public Sub RenderDendrogram(ByRef SPL As SpInParmsType, ByRef DData As DendroDataStructure, _
                ByRef MetaFile As String)

        Dim SPLIn As SpInParmsType = SPL.Clone
        Dim Dendro As DendroStructure
        Dim DendroIn As DendroInStructure

        DendroIn.SPL = SPLIn

        DendroIn.InString = MetaFile

        Dendro.LoadFields(MetaFile)

        ' Sub arguments
        Dim BGWorker As New System.ComponentModel.BackgroundWorker

        RenderDendrogram(DendroIn, Dendro, BGWorker, DData)

    End Sub
    ''' <summary>
    ''' Draws the dendrogram into the metafile named in DenIn.SPL, in a fixed order of steps. First
    ''' it chooses axis roles from the orientation, builds D and opens the metafile and Graphics. It
    ''' then ranges and scales the axes, fills the label templates and measures the legend in two
    ''' passes. Finally it lays out the page, derives the pixel mappings and draws the layers in the
    ''' order given by Dendro.Order. Every template-filled label is restored at RestoreLabels, both
    ''' on normal completion and after a cancellation.
    ''' </summary>
    Public Sub RenderDendrogram(ByRef DenIn As DendroInStructure, ByVal Dendro As DendroStructure, ByRef BGWorker As System.ComponentModel.BackgroundWorker, ByRef DData As DendroDataStructure)
        '
        '     This subroutine draws a center posted phylogenetic tree
        '     (Dendrogram).

        If PathHelper.IsEmptyName(DenIn.SPL.MetaFileName) <> 0 Then PathHelper.DeleteMetaFile(DenIn.SPL.MetaFileName)
        ' MFName is set here because CreateMetafile reads it below.
        Dendro.MFName = DenIn.SPL.MetaFileName
        '
        '       Default values for parameters
        '
        Dendro.Meta.InitializeAxes(Dendro.PlotData.Orientation)
        Dendro.PlotData.AllocateArrays()

        '     Set axis labels to default string
        '
        AxisHelper.ApplyAxisLabels(Dendro.Axis, DenIn.SPL.Labels)
        Dim iy As Integer = 2
        Dim i4 As Integer = 3
        Dim iZ As Integer = 0
        Dim i1 As Integer = 1

        ' HighGroup and LowGroup are the two axes carrying row positions, and LoNum and HiNum the
        ' two carrying distances. The Hort and Vert aliases record which of these are drawn
        ' horizontally and which vertically, and the layer loop draws through those aliases.
        Select Case Dendro.PlotData.Orientation

            Case 0

                '   X axis - numbers with grouping on top
                '
                Dendro.Meta.HighGroup = 2
                Dendro.Meta.LowGroup = 3
                Dendro.Meta.LoNum = 0
                Dendro.Meta.HiNum = 1

                Dendro.Meta.HiHort = Dendro.Meta.HighGroup
                Dendro.Meta.LoHort = Dendro.Meta.LowGroup
                Dendro.Meta.HiVert = Dendro.Meta.HiNum
                Dendro.Meta.LoVert = Dendro.Meta.LoNum

                Dendro.Meta.HortDirection = 3

                Dendro.Meta.VertDirection = 5

                Dendro.Meta.Rotated = False

            ' The rotated layout swaps the roles: rows run along axes 0 and 1, distances along
            ' axes 2 and 3, and Rotated is passed on to the drawing helpers.
            Case 1

                '   X axis - distance, Y - groups below numbers
                '
                Dendro.Meta.HighGroup = 1
                Dendro.Meta.LowGroup = 0
                Dendro.Meta.LoNum = 3
                Dendro.Meta.HiNum = 2
                Dendro.Meta.HiHort = Dendro.Meta.HiNum
                Dendro.Meta.LoHort = Dendro.Meta.LoNum
                Dendro.Meta.HiVert = Dendro.Meta.HighGroup
                Dendro.Meta.LoVert = Dendro.Meta.LowGroup

                Dendro.Meta.HortDirection = 5

                Dendro.Meta.VertDirection = 3

                Dendro.Meta.Rotated = True

                ' The four axis settings are reversed (0 with 3, 1 with 2) so that each stored
                ' setting follows its role into the rotated layout. All four are cloned into
                ' AxisTemp first, so no slot is overwritten before it is read.
                Dim AxisTemp(3) As AxisParmsType
                For i As Integer = 0 To 3
                    AxisTemp(i) = Dendro.Axis(i).Clone
                Next i

                Dendro.Axis(0) = AxisTemp(3).Clone
                Dendro.Axis(1) = AxisTemp(2).Clone
                Dendro.Axis(2) = AxisTemp(1).Clone
                Dendro.Axis(3) = AxisTemp(0).Clone

        End Select
        Dim k As Integer

        ' D, ClustId and NumGroups must exist before the scaling and legend work below. The labels
        ' in D are later copied into RowLabOut for the category axis.
        BuildDendroRows(DData.NumRows, Dendro.Dendro.DistanceDirection, DData.Dist, DData.FF, _
                                          DData.nClust, DData.RowNo, DData.RowInd, DData.RowLabIn, _
                                          DData.Clusters, DData.ClustId, Dendro.PlotData.NumGroups, DData.D)

        Dim x As Integer = Dendro.Meta.XAxisIndex
        Dim y As Integer = Dendro.Meta.YAxisIndex

        '    Define Metafile
        '
        Using MF As Metafile = PlotFormFactory.CreateMetafile(Dendro.MFName)
            ' A metafile that could not be created ends the call before any label is filled. Both
            ' Using blocks dispose the metafile and the Graphics on every exit path, including
            ' Exit Sub and GoTo RestoreLabels.
            If IsNothing(MF) Then
                Exit Sub
            End If

            Using G As Graphics = Graphics.FromImage(MF)

                '            Define smoothing and text rendering
                '
                G.SmoothingMode = SmoothingMode.AntiAlias
                G.TextRenderingHint = CType(GlobalSettings.ResultPrecision, System.Drawing.Text.TextRenderingHint)

                PlotFormFactory.SyncOppositeAxes(Dendro.Axis(Dendro.Meta.HighGroup), Dendro.Axis(Dendro.Meta.LoNum))
                PlotFormFactory.SyncOppositeAxes(Dendro.Axis(Dendro.Meta.LowGroup), Dendro.Axis(Dendro.Meta.HiNum))
                AxisScaling.LoadAxisParams(Dendro.Meta.HighGroup, Dendro.Axis(Dendro.Meta.HighGroup))
                AxisScaling.LoadAxisParams(Dendro.Meta.LowGroup, Dendro.Axis(Dendro.Meta.LowGroup))
                AxisScaling.LoadAxisParams(Dendro.Meta.LoNum, Dendro.Axis(Dendro.Meta.LoNum))
                AxisScaling.LoadAxisParams(Dendro.Meta.HiNum, Dendro.Axis(Dendro.Meta.HiNum))

                '    Scale Plot
                '
                Dim MinDX As Double = 0.5
                ' Row positions span 0.5 to NumRows+0.5. Distances span 0 to the last stage's
                ' height, or its negative to 0 when DistanceDirection is 1; with the sample Result
                ' and direction 0 that is 0 to 1.8229.
                Dim MaxDX As Double = CDbl(DData.NumRows) + 0.5
                Dim MinDY As Double
                Dim MaxDY As Double
                Select Case Dendro.Dendro.DistanceDirection
                    Case 0
                        MinDY = 0.0#
                        MaxDY = DData.Dist(DData.NumRows - 1)
                    Case 1
                        MaxDY = 0.0#
                        MinDY = -DData.Dist(DData.NumRows - 1)
                End Select

                ' An empty table falls back to a unit square, so the axes still receive a range of
                ' nonzero width.
                If DData.NumRows = 0 Then
                    MinDX = 0.0#
                    MaxDX = 1.0#
                    MinDY = 0.0#
                    MaxDY = 1.0#
                End If

                ' Both axes of the same role receive the same data range.
                Dendro.Axis(Dendro.Meta.HighGroup).Ref.DataMax = MaxDX
                Dendro.Axis(Dendro.Meta.HighGroup).Ref.DataMin = MinDX
                Dendro.Axis(Dendro.Meta.LowGroup).Ref.DataMax = MaxDX
                Dendro.Axis(Dendro.Meta.LowGroup).Ref.DataMin = MinDX
                Dendro.Axis(Dendro.Meta.LoNum).Ref.DataMax = MaxDY
                Dendro.Axis(Dendro.Meta.LoNum).Ref.DataMin = MinDY
                Dendro.Axis(Dendro.Meta.HiNum).Ref.DataMax = MaxDY
                Dendro.Axis(Dendro.Meta.HiNum).Ref.DataMin = MinDY

                ' This first check comes before any template text is filled, so leaving directly
                ' needs no restore.
                If BGWorker.CancellationPending Then
                    Exit Sub
                End If

                AxisScaling.SetAxisSideFlags(Dendro.Axis(Dendro.Meta.LowGroup).Line.Active, Dendro.Axis(Dendro.Meta.LowGroup).Ref.Active, Dendro.Meta.ShowAxis(Dendro.Meta.LoNum), Dendro.Meta.ShowAxis(Dendro.Meta.HiNum))
                AxisScaling.SetAxisSideFlags(Dendro.Axis(Dendro.Meta.LoNum).Line.Active, Dendro.Axis(Dendro.Meta.LoNum).Ref.Active, Dendro.Meta.ShowAxis(Dendro.Meta.LowGroup), Dendro.Meta.ShowAxis(Dendro.Meta.HighGroup))

                Dendro.PlotData.PointCount = DData.NumRows
                ' LogScale records each direction's Scale value (2 is the log branch in
                ' FitAxisScale).
                Dendro.PlotData.LogScale(x) = Dendro.Axis(Dendro.Meta.HighGroup).Scale
                Dendro.PlotData.LogScale(y) = Dendro.Axis(Dendro.Meta.LoNum).Scale

                '    Scale Axes
                '
                PlotFormFactory.ApplyAxisScale(Dendro.Axis(Dendro.Meta.HighGroup), Dendro.Axis(Dendro.Meta.LowGroup), MinDX, MaxDX, False)
                PlotFormFactory.ApplyAxisScale(Dendro.Axis(Dendro.Meta.LoNum), Dendro.Axis(Dendro.Meta.HiNum), MinDY, MaxDY, False)

                '   Fill in label templates

                PlotRenderer3.FillTemplateText(Dendro.Axis(Dendro.Meta.HighGroup).Label, DenIn.SPL)
                ' Template text in axis labels, titles, comments and legend labels is filled from
                ' SPL here, and each of these lines is restored after RestoreLabels. Any
                ' FillTemplateText call added here needs a matching RestoreTextLine.
                PlotRenderer3.FillTemplateText(Dendro.Axis(Dendro.Meta.LowGroup).Label, DenIn.SPL)
                PlotRenderer3.FillTemplateText(Dendro.Axis(Dendro.Meta.LoNum).Label, DenIn.SPL)
                PlotRenderer3.FillTemplateText(Dendro.Axis(Dendro.Meta.HiNum).Label, DenIn.SPL)

                PlotRenderer3.FillTemplateText(Dendro.Labs.Title1(iY), DenIn.SPL)
                PlotRenderer3.FillTemplateText(Dendro.Labs.Title2(iY), DenIn.SPL)
                PlotRenderer3.FillTemplateText(Dendro.Labs.Title1(i4), DenIn.SPL)
                PlotRenderer3.FillTemplateText(Dendro.Labs.Title2(i4), DenIn.SPL)
                PlotRenderer3.FillTemplateText(Dendro.Labs.Title1(iZ), DenIn.SPL)
                PlotRenderer3.FillTemplateText(Dendro.Labs.Title2(iZ), DenIn.SPL)
                PlotRenderer3.FillTemplateText(Dendro.Labs.Title1(i1), DenIn.SPL)
                PlotRenderer3.FillTemplateText(Dendro.Labs.Title2(i1), DenIn.SPL)

                For i As Integer = 1 To Dendro.Labs.NumComments
                    PlotRenderer3.FillTemplateText(Dendro.Labs.Comments(i), DenIn.SPL)
                Next i

                PlotRenderer3.FillTemplateText(Dendro.Legend.Label, DenIn.SPL)
                PlotRenderer3.FillTemplateText(Dendro.Legend.Label2, DenIn.SPL)

                ' From here on a cancellation jumps to RestoreLabels instead of exiting, so the
                ' filled templates are restored.
                If BGWorker.CancellationPending Then
                    GoTo RestoreLabels
                End If

                '   Set minimum value of log axis.

                PlotRenderer3.ComputeAxisRange(Dendro.Axis(Dendro.Meta.LoNum))
                PlotRenderer3.ComputeAxisRange(Dendro.Axis(Dendro.Meta.HiNum))

                ' RowLabOut gathers the row labels in leaf order from D(i).Label. It is what
                ' FitAxisScale measures for a category axis.
                ReDim DData.RowLabOut(DData.NumRows)
                For i As Integer = 1 To DData.NumRows
                    DData.RowLabOut(i) = DData.D(i).Label
                Next i

                ' Only the two row-position axes go through FitAxisScale.
                FitAxisScale(Dendro.Axis(Dendro.Meta.HighGroup), DData.NumRows, DData.RowLabOut, G)
                FitAxisScale(Dendro.Axis(Dendro.Meta.LowGroup), DData.NumRows, DData.RowLabOut, G)

                '    Assign max/min values to output
                Dendro.Meta.Max(x) = Dendro.Axis(Dendro.Meta.HighGroup).Ref.Maximum
                ' Meta.Max and Meta.Min hold the final range of each data direction. They feed the
                ' pixel mappings below and the band and root extents in DrawClusterShapes.
                Dendro.Meta.Min(x) = Dendro.Axis(Dendro.Meta.HighGroup).Ref.Minimum
                Dendro.Meta.Max(y) = Dendro.Axis(Dendro.Meta.LoNum).Ref.Maximum
                Dendro.Meta.Min(y) = Dendro.Axis(Dendro.Meta.LoNum).Ref.Minimum

                Dim Comment As String = ""
                '  Label Grid Lines, Set line styles and widths
                '
                ForestPlotRenderer.MeasureAxisLabels(Dendro.Axis(Dendro.Meta.LoNum), G, 0.0#)
                ForestPlotRenderer.MeasureAxisLabels(Dendro.Axis(Dendro.Meta.HiNum), G, 0.0#)
                ForestPlotRenderer.MeasureAxisLabels(Dendro.Axis(Dendro.Meta.LowGroup), G, 0.0#)
                ForestPlotRenderer.MeasureAxisLabels(Dendro.Axis(Dendro.Meta.HighGroup), G, 0.0#)

                '    Define Extra Lines
                '
                PlotFormFactory.BuildExtraLines(Dendro.NumExtraLines, Dendro.ExtraLines, Dendro.ExtraLineAddEnds, _
                                                Dendro.GridLine1(0), Dendro.GridLine2(0), Dendro.GridLine1(1), Dendro.GridLine2(1))

                '    Define legend entries
                '
                LegendLayout.UpdateLegendVisibility(DData.NumRows, Dendro.Legend)
                Dim Position As Integer = 1

                ' The legend is measured twice before layout. Position 1 counts entries and
                ' measures text and symbols. Entry is then reallocated with ten spare slots, and
                ' Position 2 records each entry's geometry. FitLegendLayout then sizes the box,
                ' and the drawing pass with Position 3 happens later in DrawLegendBox.
                LegendLayout.LayoutLegendTitles(Position, Dendro.Legend, G)
                DrawLegend(Position, Dendro, G)

                ReDim Dendro.Legend.Entry(Dendro.Legend.NumEntries + 10)
                Position = 2

                DrawLegend(Position, Dendro, G)
                LegendLayout.FitLegendLayout(Dendro.PlotData.DataWidth, Dendro.PlotData.DataHeight, Dendro.Legend)
                If BGWorker.CancellationPending Then
                    GoTo RestoreLabels
                End If

                ' LayoutAxesAndLegend sets AxisLoc, RightEdge, Bottom and the legend corner. The
                ' background, plot interior and pixel mappings below all read these values.
                LayoutAxesAndLegend(Dendro, G)

                If Dendro.PlotData.ShowBackgroundFill Then AxisHelper.FillRectangle(Dendro.PlotData.BackgroundTransparency, Dendro.PlotData.BackgroundFill, 0, Dendro.Meta.RightEdge, 0, Dendro.Meta.Bottom, G)
                If Dendro.PlotData.ShowBackgroundFrame Then AxisHelper.DrawBoxOutline(Dendro.PlotData.BackgroundFrame, 0, Dendro.Meta.RightEdge, 0, Dendro.Meta.Bottom, G)

                '   Plot Interior and Border
                '
                Dim Left As Integer = Dendro.Meta.AxisLoc(iZ) - Dendro.Meta.iExtend(iZ)
                ' The plot interior extends past each axis location by that side's iExtend.
                Dim Right As Integer = Dendro.Meta.AxisLoc(i1) + Dendro.Meta.iExtend(i1)
                Dim Top As Integer = Dendro.Meta.AxisLoc(iY) - Dendro.Meta.iExtend(iY)
                Dim Bottom As Integer = Dendro.Meta.AxisLoc(i4) + Dendro.Meta.iExtend(i4)
                If Dendro.PlotData.ShowInteriorFill Then
                    AxisHelper.FillRectangle(Dendro.PlotData.InteriorTransparency, Dendro.PlotData.InteriorFill, Left, Right, Top, Bottom, G)
                End If

                '  Vertical plot down the page
                Dim ScaleMinSm As Double = Dendro.Meta.Min(y)
                ' The distance direction is mapped onto the pixel span between the locations of
                ' the two row axes. The row-position direction is mapped onto the span between the
                ' two distance axes. Each mapping gives pixels as value*Slope+Intercept, the form
                ' DrawClusterShapes applies.
                Dim ScaleMaxSm As Double = Dendro.Meta.Max(y)
                Dim ScaleMin As Double = SpecialFunctions.ObjectToDouble(Dendro.Meta.AxisLoc(Dendro.Meta.LowGroup), 0)
                Dim ScaleMax As Double = SpecialFunctions.ObjectToDouble(Dendro.Meta.AxisLoc(Dendro.Meta.HighGroup), 0)
                ChartRenderer2.ComputeSlopeIntercept(ScaleMinSm, ScaleMaxSm, ScaleMin, ScaleMax, Dendro.Meta.Intercept(y), Dendro.Meta.Slope(y))

                'Horizontal plot across the paper
                ScaleMinSm = Dendro.Meta.Min(x)
                ScaleMaxSm = Dendro.Meta.Max(x)
                ScaleMin = SpecialFunctions.ObjectToDouble(Dendro.Meta.AxisLoc(Dendro.Meta.LoNum), 0)
                ScaleMax = SpecialFunctions.ObjectToDouble(Dendro.Meta.AxisLoc(Dendro.Meta.HiNum), 0)
                ChartRenderer2.ComputeSlopeIntercept(ScaleMinSm, ScaleMaxSm, ScaleMin, ScaleMax, Dendro.Meta.Intercept(x), Dendro.Meta.Slope(x))
                ' Each axis receives the mapping of the direction it measures, so its own drawing
                ' uses the same scale as the tree.
                Dendro.Axis(Dendro.Meta.LowGroup).Intercept = Dendro.Meta.Intercept(x)
                Dendro.Axis(Dendro.Meta.LowGroup).Slope = Dendro.Meta.Slope(x)

                Dendro.Axis(Dendro.Meta.HighGroup).Intercept = Dendro.Meta.Intercept(x)
                Dendro.Axis(Dendro.Meta.HighGroup).Slope = Dendro.Meta.Slope(x)

                Dendro.Axis(Dendro.Meta.LoNum).Intercept = Dendro.Meta.Intercept(y)
                Dendro.Axis(Dendro.Meta.LoNum).Slope = Dendro.Meta.Slope(y)

                Dendro.Axis(Dendro.Meta.HiNum).Intercept = Dendro.Meta.Intercept(y)
                Dendro.Axis(Dendro.Meta.HiNum).Slope = Dendro.Meta.Slope(y)

                If BGWorker.CancellationPending Then
                    GoTo RestoreLabels
                End If
                ' DrawAxisLayer is called with -1 for all four axes before the ordered layers. The
                ' same routine draws the numbered layers 2 to 9 below.
                AxisHelper.DrawAxisLayer(-1, Dendro.Axis(Dendro.Meta.LoVert), Dendro.Meta, G)
                AxisHelper.DrawAxisLayer(-1, Dendro.Axis(Dendro.Meta.HiVert), Dendro.Meta, G)
                AxisHelper.DrawAxisLayer(-1, Dendro.Axis(Dendro.Meta.HiHort), Dendro.Meta, G)
                AxisHelper.DrawAxisLayer(-1, Dendro.Axis(Dendro.Meta.LoHort), Dendro.Meta, G)

                '   Set plot order
                '
                OrderObjects(Dendro)
                ' layvar, filled by FillIndexTable, translates each Order entry into the layer
                ' case drawn below. Layer values without a case draw nothing, and cancellation is
                ' checked before every layer.
                Dim layvar(0) As Integer
                PlotFormFactory.FillIndexTable(0, k, layvar)
                '     Plot by layer
                '
                For i As Integer = 0 To Dendro.NumOrder
                    If BGWorker.CancellationPending Then
                        GoTo RestoreLabels
                    End If

                    Select Case layvar(Dendro.Order(i))
                        '
                        '           Titles
                        '
                        Case 0
                            PlotRenderer3.DrawTextLineOffset(Dendro.Meta.AxisLoc(iZ), Dendro.Meta.AxisLoc(i1), Dendro.Meta.iPlot(iZ), Dendro.Meta.iPlot(i1), Dendro.Meta.Title1(iY), iY, Dendro.Labs.Title1(iY), G)
                            PlotRenderer3.DrawTextLineOffset(Dendro.Meta.AxisLoc(iZ), Dendro.Meta.AxisLoc(i1), Dendro.Meta.iPlot(iZ), Dendro.Meta.iPlot(i1), Dendro.Meta.Title2(iY), iY, Dendro.Labs.Title2(iY), G)

                            PlotRenderer3.DrawTextLineOffset(Dendro.Meta.AxisLoc(iZ), Dendro.Meta.AxisLoc(i1), Dendro.Meta.iPlot(iZ), Dendro.Meta.iPlot(i1), Dendro.Meta.Title1(i4), i4, Dendro.Labs.Title1(i4), G)
                            PlotRenderer3.DrawTextLineOffset(Dendro.Meta.AxisLoc(iZ), Dendro.Meta.AxisLoc(i1), Dendro.Meta.iPlot(iZ), Dendro.Meta.iPlot(i1), Dendro.Meta.Title2(i4), i4, Dendro.Labs.Title2(i4), G)

                            PlotRenderer3.DrawTextLine(Dendro.Meta.Title1(iZ), Dendro.Meta.AxisLoc(iY), Dendro.Meta.AxisLoc(i4), iZ, Dendro.Labs.Title1(iZ), G)
                            PlotRenderer3.DrawTextLine(Dendro.Meta.Title2(iZ), Dendro.Meta.AxisLoc(iY), Dendro.Meta.AxisLoc(i4), iZ, Dendro.Labs.Title2(iZ), G)

                            PlotRenderer3.DrawTextLine(Dendro.Meta.Title1(i1), Dendro.Meta.AxisLoc(iY), Dendro.Meta.AxisLoc(i4), i1, Dendro.Labs.Title1(i1), G)
                            PlotRenderer3.DrawTextLine(Dendro.Meta.Title2(i1), Dendro.Meta.AxisLoc(iY), Dendro.Meta.AxisLoc(i4), i1, Dendro.Labs.Title2(i1), G)

                        Case 1
                            '
                            '           Axis labels
                            '
                            PlotRenderer3.DrawTextLineOffset(Dendro.Meta.AxisLoc(iZ), Dendro.Meta.AxisLoc(i1), Dendro.Meta.AxisLoc(iZ), Dendro.Meta.AxisLoc(i1), Dendro.Meta.AxisLabelLoc(iY), Dendro.Meta.HiHort, Dendro.Axis(Dendro.Meta.HiHort).Label, G)
                            PlotRenderer3.DrawTextLineOffset(Dendro.Meta.AxisLoc(iZ), Dendro.Meta.AxisLoc(i1), Dendro.Meta.AxisLoc(iZ), Dendro.Meta.AxisLoc(i1), Dendro.Meta.AxisLabelLoc(i4), Dendro.Meta.LoHort, Dendro.Axis(Dendro.Meta.LoHort).Label, G)
                            PlotRenderer3.DrawTextLine(Dendro.Meta.AxisLabelLoc(iZ), Dendro.Meta.AxisLoc(iY), Dendro.Meta.AxisLoc(i4), Dendro.Meta.LoVert, Dendro.Axis(Dendro.Meta.LoVert).Label, G)
                            PlotRenderer3.DrawTextLine(Dendro.Meta.AxisLabelLoc(i1), Dendro.Meta.AxisLoc(iY), Dendro.Meta.AxisLoc(i4), Dendro.Meta.HiVert, Dendro.Axis(Dendro.Meta.HiVert).Label, G)
                            '
                            '           Horizontal grid lines
                            '
                        Case 2
                            ' The grid for a direction comes from only one axis. The first axis of
                            ' the pair is used if its major or minor grid is active; otherwise the
                            ' opposite axis is used, so the grid is never drawn twice.
                            Dim DoGrid As Boolean = False

                            If Dendro.Axis(Dendro.Meta.HiHort).GridMajor.Active Then DoGrid = True
                            If Dendro.Axis(Dendro.Meta.HiHort).GridMinor.Active Then DoGrid = True
                            If DoGrid Then AxisHelper.DrawAxisLayer(2, Dendro.Axis(Dendro.Meta.HiHort), Dendro.Meta, G)

                            If Not DoGrid Then
                                If Dendro.Axis(Dendro.Meta.LoHort).GridMajor.Active Then DoGrid = True
                                If Dendro.Axis(Dendro.Meta.LoHort).GridMinor.Active Then DoGrid = True
                                If DoGrid Then AxisHelper.DrawAxisLayer(2, Dendro.Axis(Dendro.Meta.LoHort), Dendro.Meta, G)
                            End If

                            AxisHelper.DrawExtraLines2(0, Dendro.Meta, Dendro.NumExtraLines, Dendro.ExtraLines, Dendro.ExtraLineAddEnds, Dendro.Axis(Dendro.Meta.LoVert), Dendro.Axis(Dendro.Meta.HiHort), G)

                            '           Vertical grid lines
                            '
                        Case 3
                            Dim DoGrid As Boolean = False

                            If Dendro.Axis(Dendro.Meta.LoVert).GridMajor.Active Then DoGrid = True
                            If Dendro.Axis(Dendro.Meta.LoVert).GridMinor.Active Then DoGrid = True
                            If DoGrid Then AxisHelper.DrawAxisLayer(3, Dendro.Axis(Dendro.Meta.LoVert), Dendro.Meta, G)

                            If Not DoGrid Then
                                If Dendro.Axis(Dendro.Meta.HiVert).GridMajor.Active Then DoGrid = True
                                If Dendro.Axis(Dendro.Meta.HiVert).GridMinor.Active Then DoGrid = True
                                If DoGrid Then AxisHelper.DrawAxisLayer(3, Dendro.Axis(Dendro.Meta.HiVert), Dendro.Meta, G)
                            End If

                            AxisHelper.DrawExtraLines2(1, Dendro.Meta, Dendro.NumExtraLines, Dendro.ExtraLines, Dendro.ExtraLineAddEnds, Dendro.Axis(Dendro.Meta.LoVert), Dendro.Axis(Dendro.Meta.HiHort), G)

                            '           Horizontal axis lines and tick marks
                            '
                        Case 4
                            ' Line.Active is compared with 1 here, so only that value draws the
                            ' axis line.
                            If Dendro.Axis(Dendro.Meta.HiHort).Line.Active = 1 Then AxisHelper.DrawAxisLayer(4, Dendro.Axis(Dendro.Meta.HiHort), Dendro.Meta, G)

                            If Dendro.Axis(Dendro.Meta.LoHort).Line.Active = 1 Then AxisHelper.DrawAxisLayer(4, Dendro.Axis(Dendro.Meta.LoHort), Dendro.Meta, G)

                            '           Reference lines and Labels
                            '
                        Case 5
                            If Dendro.Axis(Dendro.Meta.HiHort).Ref.Active Then ChartRenderer2.DrawAxisLabels(Dendro.Axis(Dendro.Meta.HiHort), G, False)

                            If Dendro.Axis(Dendro.Meta.LoHort).Ref.Active Then ChartRenderer2.DrawAxisLabels(Dendro.Axis(Dendro.Meta.LoHort), G, False)
                            '
                            '           Tick Labels
                            '
                        Case 6
                            ' NoTickLab becomes True when a major or minor tick is active, and
                            ' only then is layer 6 drawn for that axis.
                            Dim NoTickLab As Boolean = False
                            'Left Side
                            If Dendro.Axis(Dendro.Meta.HiHort).TickMajor.Active Then NoTickLab = True
                            If Dendro.Axis(Dendro.Meta.HiHort).TickMinor.Active Then NoTickLab = True
                            If NoTickLab Then AxisHelper.DrawAxisLayer(6, Dendro.Axis(Dendro.Meta.HiHort), Dendro.Meta, G)
                            'Right side
                            NoTickLab = False
                            If Dendro.Axis(Dendro.Meta.LoHort).TickMajor.Active Then NoTickLab = True
                            If Dendro.Axis(Dendro.Meta.LoHort).TickMinor.Active Then NoTickLab = True
                            If NoTickLab Then AxisHelper.DrawAxisLayer(6, Dendro.Axis(Dendro.Meta.LoHort), Dendro.Meta, G)

                        Case 7
                            If Dendro.Axis(Dendro.Meta.LoVert).Line.Active = 1 Then AxisHelper.DrawAxisLayer(7, Dendro.Axis(Dendro.Meta.LoVert), Dendro.Meta, G)

                            If Dendro.Axis(Dendro.Meta.HiVert).Line.Active = 1 Then AxisHelper.DrawAxisLayer(7, Dendro.Axis(Dendro.Meta.HiVert), Dendro.Meta, G)
                            '
                            '           Reference lines and Labels
                            '
                        Case 8
                            If Dendro.Axis(Dendro.Meta.LoVert).Ref.Active Then ChartRenderer2.DrawAxisLabels(Dendro.Axis(Dendro.Meta.LoVert), G, False)

                            If Dendro.Axis(Dendro.Meta.HiVert).Ref.Active Then ChartRenderer2.DrawAxisLabels(Dendro.Axis(Dendro.Meta.HiVert), G, False)
                            '
                        Case 9
                            Dim NoTickLab As Boolean = False

                            If Dendro.Axis(Dendro.Meta.LoVert).TickMajor.Active Then NoTickLab = True
                            If Dendro.Axis(Dendro.Meta.LoVert).TickMinor.Active Then NoTickLab = True

                            If NoTickLab Then AxisHelper.DrawAxisLayer(9, Dendro.Axis(Dendro.Meta.LoVert), Dendro.Meta, G)

                            NoTickLab = False
                            If Dendro.Axis(Dendro.Meta.HiVert).TickMajor.Active Then NoTickLab = True
                            If Dendro.Axis(Dendro.Meta.HiVert).TickMinor.Active Then NoTickLab = True

                            If NoTickLab Then AxisHelper.DrawAxisLayer(9, Dendro.Axis(Dendro.Meta.HiVert), Dendro.Meta, G)
                        ' Layer 10 draws the cluster bands, join lines and root through
                        ' DrawClusterShapes, using D, ClustId and RowInd from BuildDendroRows.
                        Case 10
                            DrawClusterShapes(10, DData.NumRows, Dendro, DData.D, DData.ClustId, DData.RowNo, DData.RowInd, G)
                            '
                            '           Plot active lines
                            '
                        Case 12
                            If Dendro.NumLines > 0 Then
                                AxisHelper.DrawActiveLines(Dendro.Meta.Rotated, Dendro.NumLines, Dendro.Line, Dendro.Meta, Dendro.Axis(Dendro.Meta.LoVert), Dendro.Axis(Dendro.Meta.HiHort), G)
                            End If
                        Case 13
                            '
                            '           Extra symbols
                            '
                            If Dendro.ExtraSymbols.NumRefs > 0 Then
                                DrawExtraSymbols(Dendro, G)
                            End If
                        Case 14
                            '
                            '           Comments
                            '
                            For c As Integer = 1 To Dendro.Labs.NumComments
                                AxisHelper.DrawComment(Dendro.Meta.Rotated, Dendro.Labs.Comments(c), Dendro.Axis(Dendro.Meta.LoVert), Dendro.Axis(Dendro.Meta.LoHort), Dendro.Meta, G)
                            Next
                        ' The legend box is drawn in its own layer, at the position set by the
                        ' layout, using Position 3.
                        Case 15
                            If Dendro.Legend.ShowLegend Then DrawLegendBox(Dendro, G)
                        Case Else
                    End Select
                Next i

            End Using
        End Using

        '    Restore text lines
        '
RestoreLabels:
        ' Reached on normal completion and from each cancellation GoTo. It restores the same set
        ' of text lines that were filled from templates above.
        PlotRenderer3.RestoreTextLine(Dendro.Axis(Dendro.Meta.HighGroup).Label)
        PlotRenderer3.RestoreTextLine(Dendro.Axis(Dendro.Meta.LowGroup).Label)
        PlotRenderer3.RestoreTextLine(Dendro.Axis(Dendro.Meta.LoNum).Label)
        PlotRenderer3.RestoreTextLine(Dendro.Axis(Dendro.Meta.HiNum).Label)

        PlotRenderer3.RestoreTextLine(Dendro.Labs.Title1(iY))
        PlotRenderer3.RestoreTextLine(Dendro.Labs.Title2(iY))
        PlotRenderer3.RestoreTextLine(Dendro.Labs.Title1(i4))
        PlotRenderer3.RestoreTextLine(Dendro.Labs.Title2(i4))
        PlotRenderer3.RestoreTextLine(Dendro.Labs.Title1(iZ))
        PlotRenderer3.RestoreTextLine(Dendro.Labs.Title2(iZ))
        PlotRenderer3.RestoreTextLine(Dendro.Labs.Title1(i1))
        PlotRenderer3.RestoreTextLine(Dendro.Labs.Title2(i1))
        For I As Integer = 1 To Dendro.Labs.NumComments
            PlotRenderer3.RestoreTextLine(Dendro.Labs.Comments(I))
        Next
        PlotRenderer3.RestoreTextLine(Dendro.Legend.Label)
        PlotRenderer3.RestoreTextLine(Dendro.Legend.Label2)
    End Sub
    ''' <summary>
    ''' Draws the cluster shading, join lines and root. Data values become pixels as
    ''' value*Slope+Intercept, using the X direction for row positions and the Y direction for
    ''' distances. D2 maps position to original row, so ClusterId(D2(i)) is the cluster id of the
    ''' leaf at position i. Nothing is drawn when PointCount is below 2.
    ''' </summary>
    Public Sub DrawClusterShapes(ByVal LayChar As Integer, ByVal N As Integer, ByVal Dendro As DendroStructure, _
             ByRef D() As DendroRowStructure, ByVal ClusterId() As Integer, _
             ByVal RowName() As Integer, ByVal D2() As Integer, ByRef G As Graphics)

        '     Subroutine to plot dendrogram
        '
        '     N           - Number of lines on plot
        '
        If Dendro.PlotData.PointCount < 2 Then
            Exit Sub
        End If
        Dim i As Integer
        Dim k As Integer
        Dim x1 As Double
        Dim x2 As Double
        Dim ix1 As Integer
        Dim ix2 As Integer
        Dim iy1 As Integer
        Dim iy2 As Integer
        Dim Level As Double
        Dim X As Double
        Dim ax1 As Integer
        Dim ax2 As Integer
        Dim UL As Double
        Dim Lr As Double
        Dim iY3 As Integer
        Dim M As Integer = N - 1
        '
        '     Perform Shading if requested
        '
        '     Loop through each group, group data lies between groups
        '

        If Dendro.Dendro.ShowClusterFill = 1 Or Dendro.Dendro.ShowNonClusterFill = 1 Then
            ' The bands span the whole distance range: iy2 is the pixel of the minimum and iy1 the
            ' pixel of the maximum.
            iy2 = CInt(Dendro.Meta.Min(Dendro.Meta.YAxisIndex) * Dendro.Meta.Slope(Dendro.Meta.YAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.YAxisIndex))
            iy1 = CInt(Dendro.Meta.Max(Dendro.Meta.YAxisIndex) * Dendro.Meta.Slope(Dendro.Meta.YAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.YAxisIndex))
            Dim LastClusterOrder As Integer = 1
            Dim ClusterDrawnLast As Integer = 1
            Dim ColorID As Integer = ClusterId(D2(1))
            ' Consecutive leaves with the same cluster id form one band from the first position
            ' minus 0.5 to the last position plus 0.5, and a change of id draws the band just
            ' ended. For example, ids 1,1,0,2,2 give bands 0.5–2.5 for cluster 1, 2.5–3.5 for id 0
            ' with the non-cluster fill, and 3.5–5.5 for cluster 2.
            For i = 1 To N
                If ClusterId(D2(i)) = ColorID Then
                    ClusterDrawnLast = i
                Else
                    ax1 = CInt((LastClusterOrder - 0.5) * Dendro.Meta.Slope(Dendro.Meta.XAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.XAxisIndex))
                    ax2 = CInt((ClusterDrawnLast + 0.5) * Dendro.Meta.Slope(Dendro.Meta.XAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.XAxisIndex))

                    Select Case ColorID
                        Case 0
                            If Dendro.Dendro.ShowNonClusterFill = 1 Then
                                AxisHelper.DrawFillRectangle(Dendro.Meta.Rotated, Dendro.Dendro.NonClusterTransparency, Dendro.Dendro.NonClusterFill, ax1, ax2, iy2, iy1, G)
                            End If
                        Case Else
                            If Dendro.Dendro.ShowClusterFill = 1 Then
                                AxisHelper.DrawFillLineGroup(Dendro.Meta.Rotated, ColorID, Dendro.Dendro.ClusterFill, Dendro.Dendro.ClusterLine.Line, ax1, ax2, iy2, iy1, G)
                            End If
                    End Select

                    LastClusterOrder = i
                    ClusterDrawnLast = LastClusterOrder
                    ColorID = ClusterId(D2(i))

                End If
            Next i

            ' The last run is not followed by a change of id, so it is drawn after the loop.
            ax1 = CInt((LastClusterOrder - 0.5) * Dendro.Meta.Slope(Dendro.Meta.XAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.XAxisIndex))
            ax2 = CInt((ClusterDrawnLast + 0.5) * Dendro.Meta.Slope(Dendro.Meta.XAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.XAxisIndex))

            Select Case ColorID
                Case 0
                    If Dendro.Dendro.ShowNonClusterFill = 1 Then
                        AxisHelper.DrawFillRectangle(Dendro.Meta.Rotated, Dendro.Dendro.NonClusterTransparency, Dendro.Dendro.NonClusterFill, ax1, ax2, iy2, iy1, G)
                    End If
                Case Else
                    If Dendro.Dendro.ShowClusterFill = 1 Then
                        AxisHelper.DrawFillLineGroup(Dendro.Meta.Rotated, ColorID, Dendro.Dendro.ClusterFill, Dendro.Dendro.ClusterLine.Line, ax1, ax2, iy2, iy1, G)
                    End If
            End Select
        End If

        If Dendro.Dendro.ShowClusterLine Or Dendro.Dendro.ShowNonClusterLine Then

            '    Plot vertical distance lines
            '
            If Dendro.Dendro.DistanceDirection = 0 Then
                ' Level is the end of the distance axis where the leaves sit: the minimum for
                ' direction 0 and the maximum otherwise. Each height is combined with it through
                ' SpecialFunctions.Add or CountCombinations before mapping.
                Level = Dendro.Meta.Min(Dendro.Meta.YAxisIndex)
            Else
                Level = Dendro.Meta.Max(Dendro.Meta.YAxisIndex)
            End If
            ' Each of the N-1 joins is drawn as a step line from the two child positions at their
            ' heights to the join height. Group 0 uses the single non-cluster line format, and any
            ' other group uses that group's line format.
            For i = 1 To M
                x1 = D(i).X1
                x2 = D(i).X2
                If Dendro.Dendro.DistanceDirection = 0 Then
                    UL = SpecialFunctions.Add(D(i).Y1, Level)
                    Lr = SpecialFunctions.Add(D(i).Y2, Level)
                    X = SpecialFunctions.Add(D(i).Y3, Level)
                Else
                    UL = SpecialFunctions.CountCombinations(D(i).Y1, Level)
                    Lr = SpecialFunctions.CountCombinations(D(i).Y2, Level)
                    X = SpecialFunctions.CountCombinations(D(i).Y3, Level)
                End If
                k = D(i).Group
                ix1 = CInt(x1 * Dendro.Meta.Slope(Dendro.Meta.XAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.XAxisIndex))
                ix2 = CInt(x2 * Dendro.Meta.Slope(Dendro.Meta.XAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.XAxisIndex))
                '
                iy1 = CInt(UL * Dendro.Meta.Slope(Dendro.Meta.YAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.YAxisIndex))
                iy2 = CInt(Lr * Dendro.Meta.Slope(Dendro.Meta.YAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.YAxisIndex))
                iY3 = CInt(X * Dendro.Meta.Slope(Dendro.Meta.YAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.YAxisIndex))
                '
                If k = 0 Then
                    'Draw line outside of clusters
                    If Dendro.Dendro.ShowNonClusterLine Then
                        AxisHelper.DrawStepLine(Dendro.Meta.Rotated, ix1, ix2, iy1, iy2, iY3, Dendro.Dendro.NonClusterLine.Group(0), G)
                    End If
                Else
                    'Draw cluster line
                    If Dendro.Dendro.ShowClusterLine Then
                        AxisHelper.DrawGroupedStepLine(Dendro.Meta.Rotated, k, ix1, ix2, iy1, iy2, iY3, Dendro.Dendro.ClusterLine.Line, G)
                    End If
                End If
            Next i

            '
            '           plot root
            '
            Dim RootPosX As Integer = CInt(D(N).X1 * Dendro.Meta.Slope(Dendro.Meta.XAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.XAxisIndex))
            ' The root is a segment from the point stored in D(N) to the far end of the distance
            ' axis: the maximum for direction 0, the minimum otherwise. It is drawn only with the
            ' non-cluster line.
            Dim RootPosY As Integer = CInt(D(N).Y1 * Dendro.Meta.Slope(Dendro.Meta.YAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.YAxisIndex))
            Dim EndPos As Integer
            If Dendro.Dendro.DistanceDirection = 0 Then
                EndPos = CInt(Dendro.Meta.Max(Dendro.Meta.YAxisIndex) * Dendro.Meta.Slope(Dendro.Meta.YAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.YAxisIndex))
            Else
                EndPos = CInt(Dendro.Meta.Min(Dendro.Meta.YAxisIndex) * Dendro.Meta.Slope(Dendro.Meta.YAxisIndex) + Dendro.Meta.Intercept(Dendro.Meta.YAxisIndex))
            End If
            If Dendro.Dendro.ShowNonClusterLine Then
                AxisHelper.DrawFlippableSegment(Dendro.Meta.Rotated, Dendro.Meta.VertDirection, RootPosX, RootPosY, RootPosX, EndPos, Dendro.Dendro.NonClusterLine.Group(0), G)
            End If
        End If
        '
    End Sub
    ''' <summary>
    ''' Computes the page layout in pixels by stacking items outward from the margins. The sides are
    ''' 2 top, 3 bottom, 0 left and 1 right (x, y, z and w here), and each axis index matches its
    ''' side. The top and left sides are built inward from the margin: titles, an outside legend,
    ''' the axis label, the reference-label extent, tick lengths, half the axis line width, then
    ''' iExtend. DataHeight and DataWidth then fix the bottom and right axis locations, and the
    ''' bottom and right items are stacked outward from them. The legend corner, label positions,
    ''' RightEdge, Bottom and the exact crossing locations are set last.
    ''' </summary>
    Public Sub LayoutAxesAndLegend(ByRef Dendro As DendroStructure, ByRef G As Graphics)

        Dim LabW1 As Integer
        Dim LabH1 As Integer
        Dim LabW2 As Integer
        Dim LabH2 As Integer
        Dim a1 As Integer
        Dim a2 As Integer
        Dim b1 As Integer
        Dim b2 As Integer
        '     Positions: top, bottom, left, right
        Dim x As Integer = 2
        Dim y As Integer = 3
        Dim z As Integer = 0
        Dim w As Integer = 1
        '     Axes
        Dim iy As Integer = 2
        Dim i4 As Integer = 3
        Dim i1 As Integer = 1
        Dim iZ As Integer = 0

        Dim LayType As Integer
        Dim Angle As Integer
        Dim Height As Integer
        Dim Width As Integer
        Dim tempLenMaj As Integer
        Dim tempLenMin As Integer

        Dendro.Meta.iAxisActive(iy) = Dendro.Axis(iy).Line.Active
        Dendro.Meta.iAxisActive(i4) = Dendro.Axis(i4).Line.Active
        Dendro.Meta.iAxisActive(iZ) = Dendro.Axis(iZ).Line.Active
        Dendro.Meta.iAxisActive(i1) = Dendro.Axis(i1).Line.Active


        ' Top side: AxisLoc(x) starts at the margin and is advanced by each LayoutTextLine call.
        Dendro.Meta.iPlot(x) = Dendro.PlotData.Margin(x)
        Dendro.Meta.AxisLoc(x) = Dendro.PlotData.Margin(x)

        PlotFormFactory.LayoutTextLine(Dendro.Meta.AxisLoc(x), Dendro.Meta.Title1(x), G, Dendro.Labs.Title1(x))
        PlotFormFactory.LayoutTextLine(Dendro.Meta.AxisLoc(x), Dendro.Meta.Title2(x), G, Dendro.Labs.Title2(x))

        ' Outside legend positions 0, 1, 2, 13 and 14 take space at the top. The later lists place
        ' 3, 4, 5, 15 and 16 at the bottom, 6, 7, 8, 13 and 15 at the left, and 9, 10, 11, 14 and
        ' 16 at the right. Each of 13 to 16 is therefore on one top-or-bottom list and one side
        ' list.
        If Dendro.Legend.ShowLegend And Dendro.Legend.Inside = 0 Then
            If Dendro.Legend.Position = 0 Or Dendro.Legend.Position = 1 Or Dendro.Legend.Position = 2 Or Dendro.Legend.Position = 13 Or Dendro.Legend.Position = 14 Then
                Dendro.Meta.AxisLoc(x) = Dendro.Meta.AxisLoc(x) + Dendro.Legend.Margin(x)
                Dendro.Legend.Top = Dendro.Meta.AxisLoc(x)
                Dendro.Meta.AxisLoc(x) = Dendro.Meta.AxisLoc(x) + (Dendro.Legend.Height + Dendro.Legend.Margin(y))
            End If
        End If

        PlotFormFactory.LayoutTextLine(Dendro.Meta.AxisLoc(x), Dendro.Meta.AxisLabelLoc(x), G, Dendro.Axis(iy).Label)
        With Dendro.Axis(iy)
            LayType = .Ref.Label.LayType
            If .Ref.Active Then
                ' Unrotated reference labels take their measured height. A rotated label takes
                ' LabWidth*Cosine(90-|rotation|) + LabHeight/2*Sine(90-|rotation|), the extent of
                ' the tilted text across the axis.
                If .Ref.Label.Rotation(LayType) = 0 Then
                    Dendro.Meta.AxisLoc(x) = CInt(Dendro.Meta.AxisLoc(x) + .Ref.LabHeight)
                Else
                    Angle = 90 - System.Math.Abs(.Ref.Label.Rotation(LayType))
                    Dendro.Meta.AxisLoc(x) = CInt(Dendro.Meta.AxisLoc(x) + (.Ref.LabWidth * GeometryMath.Cosine(Angle) + .Ref.LabHeight / 2.0F * GeometryMath.Sine(Angle)))
                End If
                Dendro.Meta.AxisLoc(x) = Dendro.Meta.AxisLoc(x) + (.Ref.Label.MarginAbove(LayType) + .Ref.Label.MarginBelow(LayType))
            End If
        End With

        tempLenMaj = GeometryMath.GetTickLength(Dendro.Axis(iy).TickMajor)
        tempLenMin = GeometryMath.GetTickLength(Dendro.Axis(iy).TickMinor)
        ' The major and minor tick lengths are combined with the data tick length through
        ' SpecialFunctions.Add.
        Dendro.Meta.AxisLoc(x) = Dendro.Meta.AxisLoc(x) + SpecialFunctions.Add(tempLenMaj, tempLenMin, Dendro.Axis(iy).DataTickLength)

        If Dendro.Axis(iy).Line.Active Then Dendro.Meta.AxisLoc(x) = CInt(Dendro.Meta.AxisLoc(x) + Dendro.Axis(iy).Line.Group(0).Style.Width / 2.0#)
        ' AxisLineLoc records where the top axis line is drawn. iExtend(y) then separates it from
        ' the data area.
        Dendro.Meta.AxisLineLoc(x) = Dendro.Meta.AxisLoc(x)

        Dendro.Meta.AxisLoc(x) = Dendro.Meta.AxisLoc(x) + Dendro.Meta.iExtend(y)
        LayType = Dendro.Legend.Label.LayType
        ' LegendTop lies below the axis location, plus the legend label's margins and a spacing
        ' factor derived from the label's font size.
        Dendro.Meta.LegendTop = Dendro.Meta.AxisLoc(x) + Dendro.Legend.Label.MarginAbove(LayType) + Dendro.Legend.Label.MarginBelow(LayType)
        Dendro.Meta.LegendTop = Dendro.Meta.LegendTop + AxisScaling.GetSpacingFactor(Dendro.Legend.Label.Font.Size)

        ' The bottom axis is placed exactly DataHeight below the top one, and the bottom items are
        ' then stacked downward from it.
        Dendro.Meta.AxisLoc(y) = Dendro.Meta.AxisLoc(x) + Dendro.PlotData.DataHeight
        Dim Top As Integer = Dendro.Meta.AxisLoc(y)

        Top = Top + Dendro.Meta.iExtend(x)

        '    Bottom of Plot
        '
        Dendro.Meta.AxisLineLoc(y) = Top
        If Dendro.Axis(i4).Line.Active Then Top = CInt(Top + Dendro.Axis(i4).Line.Group(0).Style.Width / 2.0#)
        tempLenMaj = GeometryMath.GetTickLength(Dendro.Axis(i4).TickMajor)
        tempLenMin = GeometryMath.GetTickLength(Dendro.Axis(i4).TickMinor)
        Top = Top + SpecialFunctions.Add(tempLenMaj, tempLenMin, Dendro.Axis(i4).DataTickLength)

        With Dendro.Axis(i4)
            If .Ref.Active Then
                LayType = .Ref.Label.LayType
                If .Ref.Label.Rotation(LayType) = 0 Then
                    Top = CInt(Top + .Ref.LabHeight)
                Else
                    Angle = 90 - System.Math.Abs(.Ref.Label.Rotation(LayType))
                    Top = CInt(Top + (.Ref.LabWidth * GeometryMath.Cosine(Angle) + .Ref.LabHeight / 2.0F * GeometryMath.Sine(Angle)))
                End If
                Top = Top + (.Ref.Label.MarginAbove(LayType) + .Ref.Label.MarginBelow(LayType))
            End If

        End With

        '
        '    Title on Bottom of Graph
        '
        PlotFormFactory.LayoutTextLine(Top, Dendro.Meta.AxisLabelLoc(y), G, Dendro.Axis(i4).Label)

        If Dendro.Legend.ShowLegend And Dendro.Legend.Inside = 0 Then
            If Dendro.Legend.Position = 3 Or Dendro.Legend.Position = 4 Or Dendro.Legend.Position = 5 Or Dendro.Legend.Position = 15 Or Dendro.Legend.Position = 16 Then
                Top = Top + Dendro.Legend.Margin(x)
                Dendro.Legend.Top = Top

                Top = Top + (Dendro.Legend.Height + Dendro.Legend.Margin(y))
            End If
        End If

        PlotFormFactory.LayoutTextLine(Top, Dendro.Meta.Title1(y), G, Dendro.Labs.Title1(y))
        PlotFormFactory.LayoutTextLine(Top, Dendro.Meta.Title2(y), G, Dendro.Labs.Title2(y))
        Dendro.Meta.iPlot(y) = Top
        ' Bottom is the full page height, used for the background fill and frame.
        Dendro.Meta.Bottom = Top + Dendro.PlotData.Margin(y)

        '   Left Side of Graph
        '
        Dendro.Meta.AxisLoc(z) = Dendro.PlotData.Margin(z)
        ' Left side: built from the margin like the top, with side titles first.
        Dendro.Meta.iPlot(z) = Dendro.Meta.AxisLoc(z)
        PlotFormFactory.LayoutTextLine(Dendro.Meta.AxisLoc(z), Dendro.Meta.Title1(z), G, Dendro.Labs.Title1(z))
        PlotFormFactory.LayoutTextLine(Dendro.Meta.AxisLoc(z), Dendro.Meta.Title2(z), G, Dendro.Labs.Title2(z))

        If Dendro.Legend.ShowLegend And Dendro.Legend.Inside = 0 Then
            If Dendro.Legend.Position = 6 Or Dendro.Legend.Position = 7 Or Dendro.Legend.Position = 8 Or Dendro.Legend.Position = 13 Or Dendro.Legend.Position = 15 Then
                Dendro.Meta.AxisLoc(z) = Dendro.Meta.AxisLoc(z) + Dendro.Legend.Margin(z)
                Dendro.Legend.Left = Dendro.Meta.AxisLoc(z)
                Dendro.Meta.AxisLoc(z) = Dendro.Meta.AxisLoc(z) + (Dendro.Legend.Width + Dendro.Legend.Margin(w))
            End If
        End If

        '
        '   Tick and grid labels
        '

        If Len(Dendro.Axis(iZ).Label.Text) > 0 And Dendro.Axis(iZ).Label.Active Then
            LayType = Dendro.Axis(iZ).Label.LayType
            ' A Rotation of 3 is handled by measuring the label and reserving its width plus
            ' margins, recording where the label starts. Other rotations go through
            ' LayoutTextLine.
            If Dendro.Axis(iZ).Label.Rotation(LayType) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(Dendro.Axis(iZ).Label, LabW1, LabH1, G)
                Dendro.Meta.AxisLoc(z) = Dendro.Meta.AxisLoc(z) + Dendro.Axis(iZ).Label.MarginAbove(LayType)
                Dendro.Meta.AxisLabelLoc(z) = Dendro.Meta.AxisLoc(z)
                Dendro.Meta.AxisLoc(z) = Dendro.Meta.AxisLoc(z) + (LabW1 + Dendro.Axis(iZ).Label.MarginBelow(LayType))
            Else
                PlotFormFactory.LayoutTextLine(Dendro.Meta.AxisLoc(z), Dendro.Meta.AxisLabelLoc(z), G, Dendro.Axis(iZ).Label)

            End If
        End If
        With Dendro.Axis(iZ)
            If .Ref.Active Then
                LayType = .Ref.Label.LayType

                ' On the left and right, labels at 90 or -90 degrees add their height and
                ' unrotated ones their width. Other angles add the tilted extent, using |rotation|
                ' directly rather than 90-|rotation| as on the top and bottom.
                If .Ref.Label.Rotation(LayType) = 90 Then
                    Dendro.Meta.AxisLoc(z) = CInt(Dendro.Meta.AxisLoc(z) + .Ref.LabHeight)
                Else
                    If .Ref.Label.Rotation(LayType) = -90 Then
                        Dendro.Meta.AxisLoc(z) = CInt(Dendro.Meta.AxisLoc(z) + .Ref.LabHeight)
                    Else
                        If .Ref.Label.Rotation(LayType) = 0 Then
                            Dendro.Meta.AxisLoc(z) = CInt(Dendro.Meta.AxisLoc(z) + .Ref.LabWidth)
                        Else
                            Angle = System.Math.Abs(.Ref.Label.Rotation(LayType))
                            Dendro.Meta.AxisLoc(z) = CInt(Dendro.Meta.AxisLoc(z) + (.Ref.LabWidth * GeometryMath.Cosine(Angle) + .Ref.LabHeight / 2.0F * GeometryMath.Sine(Angle)))
                        End If
                    End If
                End If
                Dendro.Meta.AxisLoc(z) = Dendro.Meta.AxisLoc(z) + (.Ref.Label.MarginAbove(LayType) + .Ref.Label.MarginBelow(LayType))
            End If

        End With

        tempLenMaj = GeometryMath.GetTickLength(Dendro.Axis(iZ).TickMajor)
        tempLenMin = GeometryMath.GetTickLength(Dendro.Axis(iZ).TickMinor)
        Dendro.Meta.AxisLoc(z) = Dendro.Meta.AxisLoc(z) + SpecialFunctions.Add(tempLenMaj, tempLenMin, Dendro.Axis(iZ).DataTickLength)
        If Dendro.Axis(iZ).Line.Active Then Dendro.Meta.AxisLoc(z) = CInt(Dendro.Meta.AxisLoc(z) + Dendro.Axis(iZ).Line.Group(0).Style.Width / 2.0#)
        Dendro.Meta.AxisLineLoc(z) = Dendro.Meta.AxisLoc(z)

        Dendro.Meta.AxisLoc(z) = Dendro.Meta.AxisLoc(z) + Dendro.Meta.iExtend(z)

        '   Right Side of Graph
        '
        Dendro.Meta.AxisLoc(w) = Dendro.Meta.AxisLoc(z) + Dendro.PlotData.DataWidth
        ' The right axis sits DataWidth past the left one. Right-side items then stack outward in
        ' the reverse order of the left side.
        Dim Right As Integer = Dendro.Meta.AxisLoc(w)
        Right = Right + Dendro.Meta.iExtend(w)

        Dendro.Meta.AxisLineLoc(w) = Right
        tempLenMaj = GeometryMath.GetTickLength(Dendro.Axis(i1).TickMajor)
        tempLenMin = GeometryMath.GetTickLength(Dendro.Axis(i1).TickMinor)
        Right = Right + SpecialFunctions.Add(tempLenMaj, tempLenMin, Dendro.Axis(i1).DataTickLength)
        If Dendro.Axis(i1).Line.Active Then Right = CInt(Right + Dendro.Axis(i1).Line.Group(0).Style.Width / 2.0#)

        With Dendro.Axis(i1)
            If .Ref.Active Then
                LayType = .Ref.Label.LayType
                If .Ref.Label.Rotation(LayType) = 90 Then
                    Right = CInt(Right + .Ref.LabHeight)
                Else
                    If .Ref.Label.Rotation(LayType) = -90 Then
                        Right = CInt(Right + .Ref.LabHeight)
                    Else
                        If .Ref.Label.Rotation(LayType) = 0 Then
                            Right = CInt(Right + .Ref.LabWidth)
                        Else
                            Angle = System.Math.Abs(.Ref.Label.Rotation(LayType))
                            Right = CInt(Right + (.Ref.LabWidth * GeometryMath.Cosine(Angle) + .Ref.LabHeight / 2.0F * GeometryMath.Sine(Angle)))
                        End If
                    End If
                End If
                Right = Right + (.Ref.Label.MarginAbove(LayType) + .Ref.Label.MarginBelow(LayType))
            End If

        End With

        If Len(Dendro.Axis(i1).Label.Text) > 0 And Dendro.Axis(i1).Label.Active Then
            LayType = Dendro.Axis(i1).Label.LayType
            If Dendro.Axis(i1).Label.Rotation(LayType) = 3 Then
                ChartRenderer2.MeasureTextLineRounded(Dendro.Axis(i1).Label, LabW2, LabH2, G)
                Right = Right + Dendro.Axis(i1).Label.MarginAbove(LayType)
                Dendro.Meta.AxisLabelLoc(w) = Right
                Right = Right + (LabW2 + Dendro.Axis(i1).Label.MarginBelow(LayType))
            Else
                PlotFormFactory.LayoutTextLine(Right, Dendro.Meta.AxisLabelLoc(w), G, Dendro.Axis(i1).Label)
            End If
        End If

        If Dendro.Legend.ShowLegend And Dendro.Legend.Inside = 0 Then
            If Dendro.Legend.Position = 9 Or Dendro.Legend.Position = 10 Or Dendro.Legend.Position = 11 Or Dendro.Legend.Position = 14 Or Dendro.Legend.Position = 16 Then
                Right = Right + Dendro.Legend.Margin(z)
                Dendro.Legend.Left = Right
                Right = Right + (Dendro.Legend.Width + Dendro.Legend.Margin(w))
            End If
        End If
        PlotFormFactory.LayoutTextLine(Right, Dendro.Meta.Title1(w), G, Dendro.Labs.Title1(w))
        PlotFormFactory.LayoutTextLine(Right, Dendro.Meta.Title2(w), G, Dendro.Labs.Title2(w))
        ' Position 12 centres the legend in the data area when it fits; for example, a data height
        ' of 400 and a legend height of 100 put its top 150 below AxisLoc(x). A larger legend is
        ' pinned to the top or left axis.
        If Dendro.Legend.ShowLegend And Dendro.Legend.Position = 12 Then
            Height = System.Math.Abs(Dendro.Meta.AxisLoc(y) - Dendro.Meta.AxisLoc(x))
            If Height > Dendro.Legend.Height Then
                Dendro.Legend.Top = CInt(Dendro.Meta.AxisLoc(x) + (Height - Dendro.Legend.Height) / 2)
            Else
                Dendro.Legend.Top = Dendro.Meta.AxisLoc(x)
            End If

            Width = System.Math.Abs(Dendro.Meta.AxisLoc(z) - Dendro.Meta.AxisLoc(w))
            If Width > Dendro.Legend.Width Then
                Dendro.Legend.Left = CInt(Dendro.Meta.AxisLoc(z) + (Width - Dendro.Legend.Width) / 2)
            Else
                Dendro.Legend.Left = Dendro.Meta.AxisLoc(z)
            End If
        End If

        If Dendro.Legend.ShowLegend Then
            ' An inside legend is placed against the axis it sits by, inset by its margin.
            If Dendro.Legend.Inside = 1 Then
                Select Case Dendro.Legend.Position
                    Case 9, 10, 11
                        Dendro.Legend.Left = Dendro.Meta.AxisLoc(w) - Dendro.Legend.Width - Dendro.Legend.Margin(w)
                    Case 0, 1, 2
                        Dendro.Legend.Top = Dendro.Meta.AxisLoc(x) + Dendro.Legend.Margin(x)
                    Case 6, 7, 8
                        Dendro.Legend.Left = Dendro.Meta.AxisLoc(z) + Dendro.Legend.Margin(z)
                    Case 3, 4, 5
                        Dendro.Legend.Top = Dendro.Meta.AxisLoc(y) - Dendro.Legend.Height - Dendro.Legend.Margin(y)
                End Select
            End If
            ' The other coordinate is set here. Positions 6 and 9 align with the top, 7 and 10
            ' centre vertically, and 8 and 11 align with the bottom. Positions 0 and 3 align with
            ' the left, 1 and 4 centre horizontally, and 2 and 5 align with the right. Inside
            ' legends add the margin.
            Select Case Dendro.Legend.Position
                Case 6, 9
                    If Dendro.Legend.Inside = 0 Then
                        Dendro.Legend.Top = Dendro.Meta.AxisLoc(x)
                    Else
                        Dendro.Legend.Top = Dendro.Meta.AxisLoc(x) + Dendro.Legend.Margin(x)
                    End If
                Case 7
                    Height = System.Math.Abs(Dendro.Meta.AxisLoc(y) - Dendro.Meta.AxisLoc(x))
                    If Height > Dendro.Legend.Height Then
                        Dendro.Legend.Top = CInt(Dendro.Meta.AxisLoc(x) + (Height - Dendro.Legend.Height) / 2)
                    Else
                        Dendro.Legend.Top = Dendro.Meta.AxisLoc(x)
                    End If
                Case 10
                    Height = System.Math.Abs(Dendro.Meta.AxisLoc(y) - Dendro.Meta.AxisLoc(x))
                    If Height > Dendro.Legend.Height Then
                        Dendro.Legend.Top = CInt(Dendro.Meta.AxisLoc(x) + (Height - Dendro.Legend.Height) / 2)
                    Else
                        Dendro.Legend.Top = Dendro.Meta.AxisLoc(x)
                    End If
                Case 8, 11
                    If Dendro.Legend.Inside = 0 Then
                        Height = System.Math.Abs(Dendro.Meta.AxisLoc(y) - Dendro.Meta.AxisLoc(x))
                        If Height > Dendro.Legend.Height Then
                            Dendro.Legend.Top = Dendro.Meta.AxisLoc(x) + (Height - Dendro.Legend.Height)
                        Else
                            Dendro.Legend.Top = Dendro.Meta.AxisLoc(x)
                        End If
                    Else
                        Dendro.Legend.Top = Dendro.Meta.AxisLoc(y) - Dendro.Legend.Height - Dendro.Legend.Margin(y)
                    End If
                Case 0, 3
                    If Dendro.Legend.Inside = 0 Then
                        Dendro.Legend.Left = Dendro.Meta.AxisLoc(z)
                    Else
                        Dendro.Legend.Left = Dendro.Meta.AxisLoc(z) + Dendro.Legend.Margin(z)
                    End If
                Case 1, 4
                    Width = System.Math.Abs(Dendro.Meta.AxisLoc(z) - Dendro.Meta.AxisLoc(w))
                    If Width > Dendro.Legend.Width Then
                        Dendro.Legend.Left = CInt(Dendro.Meta.AxisLoc(z) + (Width - Dendro.Legend.Width) / 2)
                    Else
                        Dendro.Legend.Left = Dendro.Meta.AxisLoc(z)
                    End If
                Case 2, 5
                    If Dendro.Legend.Inside = 0 Then
                        Width = System.Math.Abs(Dendro.Meta.AxisLoc(z) - Dendro.Meta.AxisLoc(w))
                        If Width > Dendro.Legend.Width Then
                            Dendro.Legend.Left = Dendro.Meta.AxisLoc(z) + (Width - Dendro.Legend.Width)
                        Else
                            Dendro.Legend.Left = Dendro.Meta.AxisLoc(z)
                        End If
                    Else
                        Dendro.Legend.Left = Dendro.Meta.AxisLoc(w) - Dendro.Legend.Margin(w) - Dendro.Legend.Width
                    End If
            End Select
            '    Adjustment for axis extension
            Select Case Dendro.Legend.Inside
                ' Inside legends at the corners and mid-sides are moved outward by that side's
                ' iExtend, so their edges follow the plot interior, which reaches past each axis
                ' location by the same amount.
                Case 1
                    Select Case Dendro.Legend.Position
                        Case 1
                            Dendro.Legend.Top = Dendro.Legend.Top - Dendro.Meta.iExtend(y)
                        Case 4
                            Dendro.Legend.Top = Dendro.Legend.Top + Dendro.Meta.iExtend(x)
                        Case 10
                            Dendro.Legend.Left = Dendro.Legend.Left + Dendro.Meta.iExtend(w)
                        Case 7
                            Dendro.Legend.Left = Dendro.Legend.Left - Dendro.Meta.iExtend(z)
                        Case 0
                            Dendro.Legend.Left = Dendro.Legend.Left - Dendro.Meta.iExtend(z)
                            Dendro.Legend.Top = Dendro.Legend.Top - Dendro.Meta.iExtend(y)
                        Case 2
                            Dendro.Legend.Top = Dendro.Legend.Top - Dendro.Meta.iExtend(y)
                            Dendro.Legend.Left = Dendro.Legend.Left + Dendro.Meta.iExtend(w)
                        Case 3
                            Dendro.Legend.Left = Dendro.Legend.Left - Dendro.Meta.iExtend(z)
                            Dendro.Legend.Top = Dendro.Legend.Top + Dendro.Meta.iExtend(x)
                        Case 5
                            Dendro.Legend.Top = Dendro.Legend.Top + Dendro.Meta.iExtend(x)
                            Dendro.Legend.Left = Dendro.Legend.Left + Dendro.Meta.iExtend(w)
                        Case 6, 8, 9
                    End Select
                Case 0
                    Select Case Dendro.Legend.Position
                        Case 0, 3
                            Dendro.Legend.Left = Dendro.Legend.Left - Dendro.Meta.iExtend(z)
                        Case 2, 5
                            Dendro.Legend.Left = Dendro.Legend.Left + Dendro.Meta.iExtend(w)
                        Case 6, 9
                            Dendro.Legend.Top = Dendro.Legend.Top - Dendro.Meta.iExtend(y)
                        Case 8, 11
                            Dendro.Legend.Top = Dendro.Legend.Top + Dendro.Meta.iExtend(x)

                    End Select
            End Select
        End If

        ' A side label with Rotation 3 gets a vertical position from HortAlign: 0 centres it on
        ' the top axis, 1 on the middle of the plot and 2 on the bottom axis. a2 is the measured
        ' height, halved for the centring.
        LayType = Dendro.Axis(iZ).Label.LayType
        If Dendro.Axis(iZ).Label.Rotation(LayType) = 3 Then
            ChartRenderer2.MeasureTextLineRounded(Dendro.Axis(iZ).Label, a1, a2, G)
            Select Case Dendro.Axis(iZ).Label.HortAlign(LayType)
                Case 0
                    Dendro.Axis(iZ).Label.VertPosition(LayType) = CInt(Dendro.Meta.AxisLoc(x) - a2 / 2.0#)
                Case 1
                    Dendro.Axis(iZ).Label.VertPosition(LayType) = CInt((Dendro.Meta.AxisLoc(x) + Dendro.Meta.AxisLoc(y)) / 2.0# - a2 / 2.0#)
                Case 2
                    Dendro.Axis(iZ).Label.VertPosition(LayType) = CInt(Dendro.Meta.AxisLoc(y) - a2 / 2.0#)
            End Select
        End If
        LayType = Dendro.Axis(i1).Label.LayType
        If Dendro.Axis(i1).Label.Rotation(LayType) = 3 Then
            ChartRenderer2.MeasureTextLineRounded(Dendro.Axis(i1).Label, b1, b2, G)
            Select Case Dendro.Axis(i1).Label.HortAlign(LayType)
                Case 0
                    Dendro.Axis(i1).Label.VertPosition(LayType) = CInt(Dendro.Meta.AxisLoc(x) - b2 / 2.0#)
                Case 1
                    Dendro.Axis(i1).Label.VertPosition(LayType) = CInt((Dendro.Meta.AxisLoc(x) + Dendro.Meta.AxisLoc(y)) / 2.0# - b2 / 2.0#)
                Case 2
                    Dendro.Axis(i1).Label.VertPosition(LayType) = CInt(Dendro.Meta.AxisLoc(y) - b2 / 2.0#)
            End Select
        End If

        '    Adjust for outside positions
        Dendro.Meta.RightEdge = Right + Dendro.PlotData.Margin(w)
        Dendro.Meta.iPlot(w) = Right

        '    Shift if requested
        Dendro.Legend.Top = Dendro.Legend.Top - Dendro.Legend.ShiftV
        ' A positive ShiftV moves the legend up and a positive ShiftH moves it right.
        Dendro.Legend.Left = Dendro.Legend.Left + Dendro.Legend.ShiftH

        '     Get new exact axis locations

        Dendro.Meta.AxisExactLoc(z) = ChartRenderer2.ResolveAxisOffset(Dendro.Axis(iZ).CrossesAxis, Dendro.Axis(iZ).ScaleOpposite, Dendro.Axis(iZ).LogBaseIdOpposite, Dendro.Meta.AxisLineLoc(z), Dendro.Meta.AxisLineLoc(w), Dendro.Meta.Intercept(Dendro.Meta.XAxisIndex), Dendro.Meta.Slope(Dendro.Meta.XAxisIndex))
        Dendro.Meta.AxisExactLoc(w) = ChartRenderer2.ResolveAxisOffset(Dendro.Axis(i1).CrossesAxis, Dendro.Axis(i1).ScaleOpposite, Dendro.Axis(i1).LogBaseIdOpposite, Dendro.Meta.AxisLineLoc(w), Dendro.Meta.AxisLineLoc(z), Dendro.Meta.Intercept(Dendro.Meta.XAxisIndex), Dendro.Meta.Slope(Dendro.Meta.XAxisIndex))
        Dendro.Meta.AxisExactLoc(x) = ChartRenderer2.ResolveAxisOffset(Dendro.Axis(iy).CrossesAxis, Dendro.Axis(iy).ScaleOpposite, Dendro.Axis(iy).LogBaseIdOpposite, Dendro.Meta.AxisLineLoc(x), Dendro.Meta.AxisLineLoc(y), Dendro.Meta.Intercept(Dendro.Meta.YAxisIndex), Dendro.Meta.Slope(Dendro.Meta.YAxisIndex))
        Dendro.Meta.AxisExactLoc(y) = ChartRenderer2.ResolveAxisOffset(Dendro.Axis(i4).CrossesAxis, Dendro.Axis(i4).ScaleOpposite, Dendro.Axis(i4).LogBaseIdOpposite, Dendro.Meta.AxisLineLoc(y), Dendro.Meta.AxisLineLoc(x), Dendro.Meta.Intercept(Dendro.Meta.YAxisIndex), Dendro.Meta.Slope(Dendro.Meta.YAxisIndex))
    End Sub
    ''' <summary>
    ''' Draws the legend's fill and frame at the position set by LayoutAxesAndLegend, then its
    ''' titles and entries with Position 3, the drawing pass.
    ''' </summary>
    Public Sub DrawLegendBox(ByVal Dendro As DendroStructure, ByRef G As Graphics)

        Dim HorizLegend As Integer = 0

        Dim Left As Integer = Dendro.Legend.Left
        If Dendro.Legend.ShowLegend Then
            Dim Right As Integer = Dendro.Legend.Left + Dendro.Legend.Width
            Dim Bottom As Integer = Dendro.Legend.Top + Dendro.Legend.Height
            If Dendro.Legend.ShowFill Then AxisHelper.FillRectangle(Dendro.Legend.Transparency, Dendro.Legend.Fill, Left, Right, Dendro.Legend.Top, Bottom, G)
            If Dendro.Legend.ShowFrame Then AxisHelper.DrawBoxOutline(Dendro.Legend.Frame, Left, Right, Dendro.Legend.Top, Bottom, G)

            LegendLayout.LayoutLegendTitles(3, Dendro.Legend, G)
            DrawLegend(3, Dendro, G)

        End If
    End Sub
    ''' <summary>
    ''' Runs one pass over the legend sections in EntryOrder: 1 to measure, 2 to record geometry, 3
    ''' to draw. Section 0 holds cluster groups, 1 lines and 2 extra symbols. EntryId is reset so
    ''' each pass numbers entries identically and the geometry saved in pass 2 is found again in
    ''' pass 3.
    ''' </summary>
    Public Sub DrawLegend(ByVal Position As Integer, ByRef Dendro As DendroStructure, ByRef G As Graphics)

        Dendro.Legend.EntryId = 0
        Dim i As Integer
        For i = 0 To Dendro.Legend.NumEntryOrder
            Select Case Dendro.Legend.EntryOrder(i)
                Case 0
                    DrawGroupLegend(Position, Dendro.PlotData.NumGroups, Dendro.Dendro.ClusterLine.Line, Dendro.Legend, G)

                Case 1
                    LegendDrawing.DrawLegendLabels(Position, Dendro.NumLines, Dendro.Legend, Dendro.ExtraLines, Dendro.Line, G)

                Case 2
                    DrawLegendEntries(Position, Dendro, G)
            End Select
        Next i
    End Sub
    ''' <summary>
    ''' Adds one entry per cluster group in GroupOrder sequence. It skips hidden labels and groups
    ''' above NumGroups, and draws none unless ShowGroups is 1. FirstGroup and LastGroup are the
    ''' lowest and highest shown group numbers, passed as flags so the first and last entries can be
    ''' handled apart. Each entry's line format comes from GetLineFormat for that group.
    ''' </summary>
    Public Sub DrawGroupLegend(ByVal Position As Integer, ByVal NumGroups As Integer, ByRef GroupLine As LineGroupsStructure, ByRef Legend As LegendType, ByRef G As Graphics)
        Dim i As Integer
        Dim k As Integer
        Dim LastGroup As Integer = 0
        Dim EntryLine As LineStructure
        Dim EntrySymbol As SymbolStructure
        Dim LabelText As String
        For i = 1 To NumGroups
            If Legend.GroupLabels(i).Show Then LastGroup = i
        Next i
        Dim FirstGroup As Integer = 0
        For i = 1 To NumGroups
            If Legend.GroupLabels(i).Show Then
                FirstGroup = i
                Exit For
            End If
        Next i
        Dim SpacingVertAdjust As Integer = 0
        Dim j As Integer
        For j = 1 To Legend.NumGLab
            k = Legend.GroupOrder(j)
            SpacingVertAdjust = 0
            If Legend.GroupLabels(k).Show And Legend.ShowGroups = 1 And k <= NumGroups Then
                EntryLine = AxisHelper.GetLineFormat(k, GroupLine)
                ' Without a custom label, the text is a string-table prefix followed by the group
                ' number.
                If Legend.GroupLabels(k).CustomLabel = 0 Then
                    LabelText = StringTable.ReadString(153863) + k.ToString
                Else
                    LabelText = Legend.GroupLabels(k).TxT.Text
                End If
                LegendLayout.DrawLegendEntry(0, Position, k, SpacingVertAdjust, LabelText, (k = FirstGroup), (k = LastGroup), Legend, EntryLine, EntrySymbol, G)
            End If
        Next j
    End Sub
    ''' <summary>
    ''' Builds the legend entries for extra symbols in the same three passes. Pass 1 counts entries,
    ''' measures titles and text, and fixes each symbol radius into SymRadius. Pass 2 stores each
    ''' entry's height and widths in Legend.Entry. Pass 3 draws the title, text and symbol at
    ''' positions taken from those stored values. Sizes are kept on SymbolLabels between passes, so
    ''' pass 1 must run before the other two.
    ''' </summary>
    Public Sub DrawLegendEntries(ByVal Position As Integer, ByRef Dendro As DendroStructure, ByRef G As Graphics)
        '     Plot Extra Symbols
        '
        Dim i As Integer
        Dim SpacingVertAdjust As Integer = 0
        Dim Temp As New TextLineStructure
        Dim TitleTemp As New TextLineStructure
        Temp.AllocateArrays()
        TitleTemp.AllocateArrays()

        Dim Width As Single
        Dim Height As Single
        Dim TWidth As Single
        Dim THeight As Single
        Dim SpacingVert As Single

        Dim PtGroup As New SymbolStructure

        For i = 1 To Dendro.Legend.NumSLab

            SpacingVertAdjust = 0
            ' Valid is set here according to whether both locations are numeric. DrawExtraSymbols
            ' draws only symbols whose Active and Valid are both nonzero, so it relies on this
            ' measuring having run for indices up to NumSLab.
            With Dendro.ExtraSymbols.Ref(i)
                .Valid = 0
                If IsNumeric(.LocationX) Then
                    If IsNumeric(.LocationY) Then
                        .Valid = 1
                    End If
                End If
            End With
            With Dendro.Legend.SymbolLabels(i)
                If .Show And Dendro.ExtraSymbols.Ref(i).Active = 1 And Dendro.ExtraSymbols.Ref(i).Valid = 1 Then
                    If Position = 1 Then LegendLayout.AddLegendSection(SpacingVertAdjust, Dendro.Legend.SymbolLabels(i).NewColumn, Dendro.Legend)

                    If .CustomTitle = 1 Then TitleTemp = .Title.Clone

                    PtGroup = Dendro.ExtraSymbols.Group(i).Clone
                    ' Without a custom font, the common text of SymbolLabels(0) is used.
                    ' SLabColorSource 1 takes its colour from the symbol fill and 2 from the
                    ' symbol border.
                    If .CustomFont = 0 Then
                        Temp = Dendro.Legend.SymbolLabels(0).TxT.Clone
                        'Set Color Source
                        Select Case Dendro.Legend.SLabColorSource
                            Case 0
                                'Leave as symbol data
                                Temp.Color = Dendro.Legend.SymbolLabels(0).TxT.Color
                            Case 1
                                Temp.Color = AxisScaling.GetFillArgb(PtGroup.Fill)
                                Temp.Transparency = PtGroup.FillTransparency
                            Case 2
                                Temp.Color = PtGroup.BorderColor.ToArgb
                                Temp.Transparency = PtGroup.BorderColorTransparency
                            Case Else
                        End Select
                    Else
                        Temp = .TxT.Clone
                    End If

                    If .CustomLayout = 0 Then
                        AxisScaling.CopyTextLineStyle(Dendro.Legend.SymbolLabels(0).TxT, Temp)
                    Else
                        AxisScaling.CopyTextLineStyle(.TxT, Temp)
                    End If

                    Dim LayType As Integer = Temp.LayType
                    Temp.VertAlign(LayType) = 0
                    Temp.Text = Dendro.Legend.SymbolLabels(i).TxT.Text
                    Dendro.Legend.EntryId = Dendro.Legend.EntryId + 1
                    Select Case Position
                        Case 1
                            Dendro.Legend.NumEntries = Dendro.Legend.NumEntries + 1

                            If .CustomTitle = 1 Then
                                ChartRenderer2.MeasureTextLine(TitleTemp, .TitleWidth, .TitleHeight, G)
                            Else
                                .TitleWidth = 0
                                .TitleHeight = 0
                            End If
                            Height = .TitleHeight
                            Width = .TitleWidth

                            ChartRenderer2.MeasureTextLine(Temp, .TWidth, .THeight, G)

                            If .THeight > Dendro.Legend.MaxTHeight Then Dendro.Legend.MaxTHeight = .THeight
                            TWidth = .TWidth
                            THeight = .THeight

                            ' TempSize is the legend-wide symbol size percentage as a fraction,
                            ' and SymbSize is the entry's own percentage or 1. Circles scale the
                            ' radius by both and by PcntSize/100; for example, radius 10, legend
                            ' 50%, no custom size and PcntSize 80 give 4. PcntSize 0 uses
                            ' GlobalSettings.UpdateTimeoutSeconds as the base instead. PcntSize is
                            ' then fixed at 100 so the radius is not scaled again.
                            Dim TempSize As Single = CSng(Dendro.Legend.SymbolLabels(0).SymbolSize * 0.01)
                            Dim SymbSize As Single

                            If Dendro.Legend.SymbolLabels(i).CustomSize = 0 Then
                                SymbSize = 1.0F
                            Else
                                SymbSize = CSng(.SymbolSize * 0.01)
                            End If
                            Select Case Dendro.Legend.SLabDisplayAsSquares
                                Case 0
                                    Select Case Dendro.Legend.SLabUseActualSymSize
                                        Case 0
                                            '           Circles
                                            If PtGroup.PcntSize > 0.0F Then
                                                PtGroup.Radius = CSng(PtGroup.Radius * TempSize * SymbSize * PtGroup.PcntSize * 0.01)
                                            Else
                                                PtGroup.Radius = GlobalSettings.UpdateTimeoutSeconds * TempSize * SymbSize
                                            End If
                                            PtGroup.PcntSize = 100
                                        Case 1
                                            ' Actual-size mode ties the radius to the text height,
                                            ' so THeight 17 at 100% gives 5. The border width is
                                            ' scaled by the font size relative to 12.
                                            Dim ActualRadius As Single = CSng(THeight / 3.4 * TempSize * SymbSize)
                                            PtGroup.Radius = ActualRadius
                                            PtGroup.PcntSize = 100
                                            PtGroup.BorderWidth = PtGroup.BorderWidth * (Temp.Font.Size / 12.0F)
                                    End Select
                                ' Squares use the text-height radius and no border.
                                Case 1
                                    Dim Rad As Single
                                    Rad = CSng(THeight / 3.4 * TempSize * SymbSize)
                                    PtGroup.Shape.Value = _SymbolShapes.Square
                                    PtGroup.BorderWidth = 0
                                    PtGroup.Radius = Rad
                                    PtGroup.PcntSize = 100
                            End Select

                            ' SymRadius carries the pass-1 radius into passes 2 and 3.
                            .SymRadius = PtGroup.Radius
                        Case 2
                            TWidth = .TWidth
                            THeight = .THeight
                            Height = .TitleHeight
                            Width = .TitleWidth

                            PtGroup.Radius = CSng(.SymRadius)
                            PtGroup.PcntSize = 100
                            Select Case Dendro.Legend.SLabDisplayAsSquares
                                Case 0
                                    If Dendro.Legend.SLabUseActualSymSize = 1 Then
                                        PtGroup.BorderWidth = PtGroup.BorderWidth * (Temp.Font.Size / 12.0F)
                                    End If
                                Case 1
                                    PtGroup.BorderWidth = 0
                            End Select
                        Case 3

                            TWidth = .TWidth
                            THeight = .THeight
                            Height = .TitleHeight
                            Width = .TitleWidth

                            PtGroup.Radius = CSng(.SymRadius)
                            PtGroup.PcntSize = 100

                            Select Case Dendro.Legend.SLabDisplayAsSquares
                                Case 0
                                    If Dendro.Legend.SLabUseActualSymSize = 1 Then
                                        PtGroup.BorderWidth = PtGroup.BorderWidth * (Temp.Font.Size / 12.0F)
                                    End If
                                Case 1
                                    PtGroup.Shape.Value = _SymbolShapes.Square
                                    PtGroup.BorderWidth = 0

                            End Select
                        Case Else
                    End Select

                    ' Spacing type 0 uses each entry's own height in pass 1: the text height
                    ' combined with 2.8 radii. Passes 2 and 3 use the largest height,
                    ' MaxBoxHeight, so every row comes out equal. Type 1 keeps each entry's own
                    ' height in all passes.
                    Select Case Dendro.Legend.VertSpacingType
                        Case 0
                            Select Case Position
                                Case 1
                                    SpacingVert = CSng(SpecialFunctions.Add(CDbl(THeight), PtGroup.Radius * 2.8))
                                Case 2, 3
                                    SpacingVert = Dendro.Legend.MaxBoxHeight
                            End Select

                        Case 1
                            SpacingVert = CSng(SpecialFunctions.Add(CDbl(THeight), PtGroup.Radius * 2.8))
                    End Select
                    Dim SpacingVertSml As Single
                    SpacingVertSml = CSng(SpacingVert * 0.8)

                    ' Entry grows with ten spare slots whenever EntryId would pass its end, so
                    ' EntryId always indexes an existing element.
                    If Dendro.Legend.Entry Is Nothing Then ReDim Dendro.Legend.Entry(10)
                    Dim x As Integer
                    x = Dendro.Legend.Entry.Count - 1

                    If x < Dendro.Legend.EntryId Then
                        ReDim Preserve Dendro.Legend.Entry(Dendro.Legend.EntryId + 10)
                    End If

                    Select Case Position
                        Case 1
                            If Dendro.Legend.SymbolLabels(i).ShowVertSpace Then Dendro.Legend.Entry(Dendro.Legend.EntryId).VerticalSpace = Dendro.Legend.SymbolLabels(i).VerticalSpace
                        Case 2
                            ' Height is first set to the starting VertPosition. At the end of the
                            ' entry it is replaced by the advance made for this entry.
                            With Dendro.Legend.Entry(Dendro.Legend.EntryId)
                                .Height = Dendro.Legend.VertPosition
                                .TitleHeight = Height
                                .TitleWidth = Width
                                .WidthText = TWidth
                                Select Case PtGroup.Shape.Value
                                    Case ZENDEZO.Enums._SymbolShapes.Text
                                        .WidthSymbol = PlotRenderer3.MeasureSymbolHeight(PtGroup, G)
                                    Case Else
                                        ' The symbol width is 2.8 radii plus the border width,
                                        ' matching the spacing formula. Text-shaped symbols are
                                        ' measured instead.
                                        .WidthSymbol = CSng(PtGroup.Radius * 2.8 + PtGroup.BorderWidth)
                                End Select

                                If Dendro.Legend.SymbolLabels(i).ShowVertSpace Then .VerticalSpace = Dendro.Legend.SymbolLabels(i).VerticalSpace
                            End With
                        Case 3
                            ' TempMax is the row height: the entry's MaxHeight for Orientation 1,
                            ' otherwise the spacing computed above.
                            Dim TempMax As Single
                            If Dendro.Legend.Orientation = 1 Then
                                TempMax = Dendro.Legend.Entry(Dendro.Legend.EntryId).MaxHeight
                            Else
                                TempMax = SpacingVert
                            End If
                            ' TopLine is the entry's top inside the box: the legend top plus the
                            ' inner margin, the title block, SpacingBefore and the entry's stored
                            ' vertical offset.
                            Dim TopLine As Integer = CInt(Dendro.Legend.Top + Dendro.Legend.MarginInside(2) + Dendro.Legend.THeightTitle + Dendro.Legend.SpacingBefore + Dendro.Legend.Entry(Dendro.Legend.EntryId).Vert)

                            If Dendro.Legend.SymbolLabels(i).CustomTitle = 1 Then
                                'Line up left side of title with first symbol position
                                Dim EntryWidth As Single = Dendro.Legend.Entry(Dendro.Legend.EntryId).WidthEntry
                                Dim HortPos As Single = Dendro.Legend.Left + Dendro.Legend.MarginInside(0) + Dendro.Legend.Entry(Dendro.Legend.EntryId).HortSymbol
                                PlotFormFactory.DrawTextLine(TitleTemp, EntryWidth, Height, CInt(HortPos), TopLine, 1, G)
                                If Dendro.Legend.Orientation = 0 Then TopLine = CInt(TopLine + Height)
                            End If
                            ' In Orientation 1 every entry is pushed down by the row's tallest
                            ' title, so text and symbols line up across the row. In Orientation 0
                            ' only an entry with a title moves, by its own title height.
                            If Dendro.Legend.Orientation = 1 Then TopLine = CInt(TopLine + Dendro.Legend.Entry(Dendro.Legend.EntryId).MaxTitleHeight)
                            Dim YPosDash As Integer = CInt(TopLine + (THeight * 0.05))
                            ' YPosSym is built from the legend's left edge and XPosDash from
                            ' TopLine, and DrawSymbol receives them in that order. The symbol
                            ' lands in the middle of its symbol space and at about mid-row.
                            Dim YPosSym As Single = Dendro.Legend.Left + Dendro.Legend.MarginInside(0) + Dendro.Legend.Entry(Dendro.Legend.EntryId).HortSymbol + Dendro.Legend.Entry(Dendro.Legend.EntryId).SymbolSpace / 2.0F
                            Dim XPosDash As Single = CSng(TopLine + TempMax / 2.1)
                            Dim YPosText As Single = Dendro.Legend.Left + Dendro.Legend.MarginInside(0) + Dendro.Legend.Entry(Dendro.Legend.EntryId).HortText
                            ' Text shorter than the row moves down by half the difference; for
                            ' example, a row of 20 and text of 14 give 3 pixels. YPosText, which
                            ' is a horizontal position, moves right by 15% of any gap to the
                            ' tallest text.
                            If THeight < TempMax Then
                                Dim Difference As Single = System.Math.Abs(TempMax - THeight)
                                YPosDash = CInt(YPosDash + Difference * 0.5)
                            End If
                            If THeight < Dendro.Legend.MaxTHeight Then
                                Dim Difference As Single = System.Math.Abs(Dendro.Legend.MaxTHeight - THeight)
                                YPosText = CSng(YPosText + (Difference * 0.15))
                            End If

                            Dim Location As Integer = CInt(YPosText)
                            PlotFormFactory.DrawTextLine(Temp, TWidth, SpacingVert, Location, YPosDash, 1, G)
                            AxisHelper.DrawSymbol(PtGroup, YPosSym, XPosDash, G)
                    End Select

                    ' VertPosition advances by the same rule that chose the spacing. It then
                    ' advances by SpacingBefore plus SpacingAfter and, in Orientation 0, by any
                    ' extra vertical space.
                    Select Case Dendro.Legend.VertSpacingType
                        Case 0
                            Select Case Position
                                Case 1
                                    Dendro.Legend.VertPosition = CInt(Dendro.Legend.VertPosition + SpacingVert)
                                Case 2, 3
                                    Dendro.Legend.VertPosition = CInt(Dendro.Legend.VertPosition + Dendro.Legend.MaxBoxHeight)
                            End Select
                        Case 1
                            Dendro.Legend.VertPosition = CInt(Dendro.Legend.VertPosition + SpacingVert)
                        Case Else
                    End Select
                    Dendro.Legend.VertPosition = Dendro.Legend.VertPosition + (Dendro.Legend.SpacingBefore + Dendro.Legend.SpacingAfter)

                    If Dendro.Legend.Orientation = 0 Then
                        If Dendro.Legend.SymbolLabels(i).ShowVertSpace Then Dendro.Legend.VertPosition = Dendro.Legend.VertPosition + Dendro.Legend.SymbolLabels(i).VerticalSpace
                    End If
                    ' MaxBoxHeight grows in passes 1 and 2. Pass 2 also turns Entry.Height from
                    ' the start position into this entry's advance.
                    Select Case Position
                        Case 3
                        Case 1
                            If SpacingVert > Dendro.Legend.MaxBoxHeight Then Dendro.Legend.MaxBoxHeight = SpacingVert
                        Case 2
                            Dendro.Legend.Entry(Dendro.Legend.EntryId).Height = Dendro.Legend.VertPosition - Dendro.Legend.Entry(Dendro.Legend.EntryId).Height
                            If SpacingVert > Dendro.Legend.MaxBoxHeight Then Dendro.Legend.MaxBoxHeight = SpacingVert
                    End Select
                End If
            End With
        Next i
    End Sub
    ''' <summary>
    ''' Sets the dendrogram defaults. Cluster and non-cluster fills and lines are all shown, and
    ''' cluster lines are blue with per-group formats. The cluster fill is yellow, non-cluster lines
    ''' are black and vertical, and the non-cluster fill is gray with transparency 90.
    ''' DistanceDirection 0 is the positive direction, which puts the leaves at the axis minimum.
    ''' </summary>
    Public Sub SetDefaultDendroParms(ByRef DendroParms As DendroParmsStructure)
        '    Initialize DendroParms structure to default values
        '
        DendroParms.Version = 0

        DendroParms.Active = 0
        DendroParms.ShowClusterFill = 1
        DendroParms.ShowClusterLine = 1
        DendroParms.ShowNonClusterLine = 1
        DendroParms.ShowNonClusterFill = 1

        DendroParms.LineDirection = 0

        DendroParms.ClusterLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Multiple, 1, 0, 0, 0, 1, Color.Blue)
        DendroParms.ClusterLine.LineAddEnds.SetActive(0)

        DendroParms.ClusterFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 90)

        DendroParms.NonClusterLine.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
        DendroParms.NonClusterLineAddEnds.SetActive(0)

        DendroParms.NonClusterFill.Reset(Color.Gray)

        DendroParms.NonClusterTransparency = 90

        ' set-up default for new reserved variables
        DendroParms.DistanceDirection = 0

    End Sub
    ''' <summary>
    ''' Plots each extra symbol whose Active times Valid is nonzero, at its data location converted
    ''' to pixels. Axis 2 maps the X location and axis 0 the Y location. When rotated, the axes
    ''' trade places and the two pixel values are passed to DrawSymbol in swapped order. Each value
    ''' goes through PlotFormFactory.UnscaleValue with the axis Scale and LogBaseId, then through
    ''' ChartRenderer2.LinearValue with the axis Intercept and Slope.
    ''' </summary>
    Public Sub DrawExtraSymbols(ByVal Dendro As DendroStructure, ByRef G As Graphics)
        Dim i As Integer
        Dim Xpos As Single
        Dim YPos As Single
        Dim XValue As Double
        Dim YValue As Double
        For i = 1 To Dendro.ExtraSymbols.NumRefs
            With Dendro.ExtraSymbols.Ref(i)
                '        Plot extra symbol reference

                If .Active * .Valid Then
                    Dim ax1 As Integer
                    Dim ax2 As Integer
                    If Dendro.Meta.Rotated Then
                        ax1 = 0
                        ax2 = 2
                    Else
                        ax1 = 2
                        ax2 = 0

                    End If
                    With Dendro.Axis(ax1)
                        XValue = PlotFormFactory.UnscaleValue(CDbl(Dendro.ExtraSymbols.Ref(i).LocationX), .Scale, .LogBaseId)
                        Xpos = CSng(ChartRenderer2.LinearValue(XValue, XValue, .Intercept, .Slope))
                    End With
                    With Dendro.Axis(ax2)
                        YValue = PlotFormFactory.UnscaleValue(CDbl(Dendro.ExtraSymbols.Ref(i).LocationY), .Scale, .LogBaseId)
                        YPos = CSng(ChartRenderer2.LinearValue(YValue, YValue, .Intercept, .Slope))
                    End With
                    If Dendro.Meta.Rotated Then
                        AxisHelper.DrawSymbol(Dendro.ExtraSymbols.Group(i), YPos, Xpos, G)
                    Else
                        AxisHelper.DrawSymbol(Dendro.ExtraSymbols.Group(i), Xpos, YPos, G)
                    End If
                End If
            End With
        Next

    End Sub
    ''' <summary>
    ''' Orientation 1 gives axes 0 and 1 LayType 1 and axes 2 and 3 LayType 0, for both the axis
    ''' labels and the reference labels; orientation 0 does the reverse, and other values change
    ''' nothing. LayType selects which entry of each label's rotation, alignment and margin arrays
    ''' LayoutAxesAndLegend reads.
    ''' </summary>
    Public Sub SetLabelTypes(ByRef Dendro As DendroStructure)

        '     Sets Primary Graph labels
        '
        Select Case Dendro.PlotData.Orientation
            Case 1
                Dendro.Axis(0).Label.LayType = 1
                Dendro.Axis(1).Label.LayType = 1
                Dendro.Axis(3).Label.LayType = 0
                Dendro.Axis(2).Label.LayType = 0
                Dendro.Axis(0).Ref.Label.LayType = 1
                Dendro.Axis(1).Ref.Label.LayType = 1
                Dendro.Axis(3).Ref.Label.LayType = 0
                Dendro.Axis(2).Ref.Label.LayType = 0
            Case 0
                Dendro.Axis(0).Label.LayType = 0
                Dendro.Axis(1).Label.LayType = 0
                Dendro.Axis(3).Label.LayType = 1
                Dendro.Axis(2).Label.LayType = 1
                Dendro.Axis(0).Ref.Label.LayType = 0
                Dendro.Axis(1).Ref.Label.LayType = 0
                Dendro.Axis(3).Ref.Label.LayType = 1
                Dendro.Axis(2).Ref.Label.LayType = 1
        End Select

    End Sub
    ''' <summary>
    ''' Clusters N values from GenerateRandomValue(0, 1) agglomeratively and returns the tables
    ''' BuildDendroRows consumes. Distances are absolute differences kept in a triangular matrix.
    ''' Each stage joins the closest pair and updates the distances by the Lance–Williams
    ''' recurrence, with coefficients chosen by Method. After all N-1 stages the matrix holds merge
    ''' heights, the tree is cut at Percent of the largest, and each row gets the stage number of
    ''' its cluster below the cut, or 0.
    ''' </summary>
    Public Sub ComputeClusterOrder(ByRef N As Integer, ByVal Method As Integer, ByVal Percent As Double, ByVal Options As Integer, _
            ByRef FF(,) As Integer, ByRef Result() As Double, ByRef ClusterCount() As Integer, _
            ByRef RowInd() As Integer, ByRef RowLab() As String, ByRef Clusters() As Integer)

        '     Hierarchical clustering of N random values
        '
        '     FF(N-1,N) - list of points in each cluster
        '     Result() - distance at which clusters are formed
        '     ClusterCount() - number of points in each cluster
        '     Clusters() - cluster membership of each row

        Dim Alpha1 As Double
        Dim Alpha2 As Double
        Dim AlphaFlex As Double
        Dim WeightFlag As Integer
        Dim Beta As Double
        Dim BetaFlag As Integer
        Dim Col As Integer
        Dim ClusterLevels() As Integer
        Dim Count As Integer
        Dim CutLevel As Integer
        Dim JoinDist As Double
        Dim Dist As Double
        Dim DistMat(,) As Double
        Dim DistCopy(,) As Double
        Dim CurDist As Double
        Dim Gamma As Double
        Dim GammaFlex As Double
        Dim LastCol As Integer
        Dim r1 As Integer
        Dim c1 As Integer
        Dim r2 As Integer
        Dim c2 As Integer
        Dim r3 As Integer
        Dim c3 As Integer
        Dim FoundI As Integer
        Dim FoundJ As Integer
        Dim NumCols As Integer
        Dim MaxDist As Double
        Dim BigValue As Double
        Dim NumRowsTri As Integer
        Dim ColIndex(,) As Integer
        Dim MinDist As Double
        Dim MinI As Integer
        Dim MinJ As Integer
        Dim RowIndex(,) As Integer
        Dim SizeI As Double
        Dim SizeJ As Double
        Dim SizeK As Double
        Dim NumClusterLevels As Integer
        Dim Stage As Integer
        Dim Last As Integer
        Dim Row As Integer
        Dim a As Integer
        Dim b As Integer
        Dim p As Integer
        Dim q As Integer
        Dim k As Integer
        Dim kk As Integer
        Dim mm As Integer
        Dim D1 As Double
        Dim D2 As Double
        Dim Found As Boolean
        Dim Values(N) As Double
        ReDim RowLab(N)
        ReDim RowInd(N)

        ' Rows keep their own numbers (RowInd is the identity), and each label is a string-table
        ' prefix plus the row number.
        For a = 1 To N
            RowInd(a) = a
            RowLab(a) = StringTable.ReadString(149689) + CStr(a)
            Values(a) = CDbl(PlotFormFactory.GenerateRandomValue(0.0#, 1.0#, False))
        Next a

        ' MapTriangularIndexSafe gives the matrix dimensions. RowIndex and ColIndex cache the
        ' matrix cell of every ordered pair, so later loops do not recompute it.
        MatrixPrintHelpers.MapTriangularIndexSafe(N, N, NumRowsTri, NumCols)
        ReDim DistMat(NumRowsTri, NumCols)
        ReDim DistCopy(NumRowsTri, NumCols)
        ReDim RowIndex(N, N)
        ReDim ColIndex(N, N)
        Last = N - 1

        '     Distance matrix
        '
        For a = 1 To N
            For b = 1 To N
                Dist = 0.0#
                ' Each value has one dimension, so the distance is |Va - Vb|, and the division by
                ' Count = 1 leaves it unchanged.
                If a <> b Then
                    Count = 0
                    Dist = Dist + System.Math.Abs(Values(a) - Values(b))
                    Count = Count + 1
                    Dist = Dist / Count
                Else
                    Dist = 0.0#
                End If
                MatrixPrintHelpers.MapTriangularIndex(a, b, Row, Col)
                RowIndex(a, b) = Row
                ColIndex(a, b) = Col
                DistMat(Row, Col) = Dist
            Next b
        Next a
        For a = 1 To Last
            For b = a + 1 To N
                r1 = RowIndex(a, b)
                c1 = ColIndex(a, b)
                DistCopy(r1, c1) = DistMat(r1, c1)
            Next b
        Next a

        Stage = 0
        ReDim FF(Last, N + 1)
        ReDim ClusterCount(N)
        ReDim Result(N)
        ' BigValue marks the cells of clusters already absorbed. Such a cell is never picked as
        ' the minimum, and any update that reads one stays at BigValue.
        BigValue = 1.0E+200
        For Stage = 1 To Last
            ChartHelpers.PollForCancel()

            '     Find the closest pair
            '
            MinDist = BigValue
            ' Only pairs with a < b are scanned, and the strict comparison keeps the first pair
            ' found on a tie, so MinI < MinJ always holds.
            For a = 1 To Last
                For b = a + 1 To N
                    r1 = RowIndex(a, b)
                    c1 = ColIndex(a, b)
                    CurDist = DistMat(r1, c1)
                    If CurDist < MinDist Then
                        MinDist = CurDist
                        MinI = a
                        MinJ = b
                    End If
                Next b
            Next a
            Result(Stage) = MinDist
            FoundI = 0
            FoundJ = 0
            k = 0
            ' Every stage list starts with its MinI, so the newest earlier stage whose first
            ' member is MinI is MinI's current cluster. Its members are copied; otherwise MinI
            ' alone is added. This keeps each cluster represented by its smallest row number.
            For k = Stage - 1 To 1 Step -1
                If FF(k, 1) = MinI Then
                    FoundI = -1
                    For p = 1 To ClusterCount(k)
                        ClusterCount(Stage) = ClusterCount(Stage) + 1
                        FF(Stage, ClusterCount(Stage)) = FF(k, p)
                    Next p
                    Exit For
                End If
            Next k
            If FoundI = 0 Then
                ClusterCount(Stage) = ClusterCount(Stage) + 1
                FF(Stage, ClusterCount(Stage)) = MinI
            End If
            ' After Exit For, k is the stage found. When none is found the loop leaves k at 0, and
            ' since ClusterCount(0) is 0 the size becomes 1 for a single row.
            SizeI = ClusterCount(k)
            If SizeI = 0.0# Then
                SizeI = 1.0#
            End If
            ' MinJ's cluster is appended the same way, so FF(Stage) lists MinI's members followed
            ' by MinJ's.
            For k = Stage - 1 To 1 Step -1
                If FF(k, 1) = MinJ Then
                    FoundJ = -1
                    For p = 1 To ClusterCount(k)
                        ClusterCount(Stage) = ClusterCount(Stage) + 1
                        FF(Stage, ClusterCount(Stage)) = FF(k, p)
                    Next p
                    Exit For
                End If
            Next k
            If FoundJ = 0 Then
                ClusterCount(Stage) = ClusterCount(Stage) + 1
                FF(Stage, ClusterCount(Stage)) = MinJ
            End If
            SizeJ = ClusterCount(k)
            If SizeJ = 0.0# Then
                SizeJ = 1.0#
            End If

            '     Update coefficients for the linkage method
            '
            Select Case Method
                ' Method 1 gives 0.5*D1 + 0.5*D2 - 0.5*|D1-D2|, the smaller distance (single
                ' linkage); for example, 0.2 and 0.5 give 0.2. Method 2 adds the half-difference
                ' instead, giving 0.5 (complete linkage). Method 3 is the plain average and 4
                ' weights by cluster size. Methods 5 and 6 subtract a share of the join distance
                ' (median and centroid), and 7 is Ward's method, with coefficients computed per
                ' third cluster below.
                Case 1
                    Alpha1 = 0.5
                    Alpha2 = 0.5
                    Beta = 0.0#
                    Gamma = -0.5
                Case 2
                    Alpha1 = 0.5
                    Alpha2 = 0.5
                    Beta = 0.0#
                    Gamma = 0.5
                Case 3
                    Alpha1 = 0.5
                    Alpha2 = 0.5
                    Beta = 0.0#
                    Gamma = 0.0#
                Case 4
                    Alpha1 = SizeI / (SizeI + SizeJ)
                    Alpha2 = 1.0# - Alpha1
                    Beta = 0.0#
                    Gamma = 0.0#
                Case 5
                    Alpha1 = 0.5
                    Alpha2 = 0.5
                    Beta = -0.25
                    Gamma = 0.0#
                Case 6
                    Alpha1 = SizeI / (SizeI + SizeJ)
                    Alpha2 = 1.0# - Alpha1
                    Beta = -Alpha1 * Alpha2
                    Gamma = 0.0#
                Case 7
                    Gamma = 0.0#
                Case 8
                    Alpha1 = AlphaFlex
                    Alpha2 = AlphaFlex
                    If WeightFlag = 1 Then
                        Alpha1 = SizeI / (SizeI + SizeJ)
                        Alpha2 = SizeJ / (SizeI + SizeJ)
                    End If
                    If BetaFlag = 1 Then
                        Beta = -SizeI * SizeJ / (SizeI + SizeJ) / (SizeI + SizeJ)
                    End If
                    Gamma = GammaFlex
            End Select

            ' JoinDist is the distance of the pair being merged, used by the Beta term.
            r1 = RowIndex(MinI, MinJ)
            c1 = ColIndex(MinI, MinJ)
            JoinDist = DistMat(r1, c1)

            '     Update distances to the joined cluster
            '
            For p = MinI + 1 To MinJ - 1
                ' The three loops visit every other index p, split by its position relative to
                ' MinI and MinJ, so each lookup uses the smaller-then-larger index order of the
                ' triangular matrix. The merged distance is written into MinI's cell, and MinJ's
                ' cell becomes BigValue.
                r2 = RowIndex(MinI, p)
                c2 = ColIndex(MinI, p)
                r3 = RowIndex(p, MinJ)
                c3 = ColIndex(p, MinJ)
                If DistMat(r2, c2) <> BigValue And DistMat(r3, c3) <> BigValue Then
                    D1 = DistMat(r2, c2)
                    D2 = DistMat(r3, c3)
                    If Method = 7 Then
                        SizeK = 1.0#
                        ' Ward's method needs the size of p's cluster, which the newest stage
                        ' containing p supplies. Setting kk to 0 ends the outer search, and a row
                        ' never merged counts as 1.
                        For kk = Stage - 1 To 1 Step -1
                            For mm = 1 To ClusterCount(kk)
                                If FF(kk, mm) = p Then
                                    SizeK = ClusterCount(kk)
                                    kk = 0
                                    Exit For
                                End If
                            Next mm
                        Next kk
                        If SizeK = 0.0# Then
                            SizeK = 1.0#
                        End If
                        Alpha1 = (SizeK + SizeI) / (SizeK + SizeI + SizeJ)
                        Alpha2 = (SizeK + SizeJ) / (SizeK + SizeI + SizeJ)
                        Beta = -SizeK / (SizeK + SizeI + SizeJ)
                    End If
                    DistMat(r2, c2) = Alpha1 * D1 + Alpha2 * D2
                    If Gamma <> 0.0# Then
                        DistMat(r2, c2) = DistMat(r2, c2) + Gamma * System.Math.Abs(D1 - D2)
                    End If
                    If Beta <> 0.0# Then
                        DistMat(r2, c2) = DistMat(r2, c2) + Beta * JoinDist
                    End If
                Else
                    DistMat(r2, c2) = BigValue
                End If
                DistMat(r3, c3) = BigValue
            Next p
            ' The merged pair's own cell is retired so it cannot be chosen again.
            DistMat(r1, c1) = BigValue
            For p = MinJ + 1 To N
                r2 = RowIndex(MinI, p)
                c2 = ColIndex(MinI, p)
                r3 = RowIndex(MinJ, p)
                c3 = ColIndex(MinJ, p)
                If DistMat(r2, c2) <> BigValue And DistMat(r3, c3) <> BigValue Then
                    D1 = DistMat(r2, c2)
                    D2 = DistMat(r3, c3)
                    If Method = 7 Then
                        SizeK = 1.0#
                        For kk = Stage - 1 To 1 Step -1
                            For mm = 1 To ClusterCount(kk)
                                If FF(kk, mm) = p Then
                                    SizeK = ClusterCount(kk)
                                    kk = 0
                                    Exit For
                                End If
                            Next mm
                        Next kk
                        If SizeK = 0.0# Then
                            SizeK = 1.0#
                        End If
                        Alpha1 = (SizeK + SizeI) / (SizeK + SizeI + SizeJ)
                        Alpha2 = (SizeK + SizeJ) / (SizeK + SizeI + SizeJ)
                        Beta = -SizeK / (SizeK + SizeI + SizeJ)
                    End If
                    DistMat(r2, c2) = Alpha1 * D1 + Alpha2 * D2
                    If Gamma <> 0.0# Then
                        DistMat(r2, c2) = DistMat(r2, c2) + Gamma * System.Math.Abs(D1 - D2)
                    End If
                    If Beta <> 0.0# Then
                        DistMat(r2, c2) = DistMat(r2, c2) + Beta * JoinDist
                    End If
                Else
                    DistMat(r2, c2) = BigValue
                End If
                DistMat(r3, c3) = BigValue
            Next p
            For p = 1 To MinI - 1
                r2 = RowIndex(p, MinI)
                c2 = ColIndex(p, MinI)
                r3 = RowIndex(p, MinJ)
                c3 = ColIndex(p, MinJ)
                If DistMat(r2, c2) <> BigValue And DistMat(r3, c3) <> BigValue Then
                    D1 = DistMat(r2, c2)
                    D2 = DistMat(r3, c3)
                    If Method = 7 Then
                        SizeK = 1.0#
                        For kk = Stage - 1 To 1 Step -1
                            For mm = 1 To ClusterCount(kk)
                                If FF(kk, mm) = p Then
                                    SizeK = ClusterCount(kk)
                                    kk = 0
                                    Exit For
                                End If
                            Next mm
                        Next kk
                        If SizeK = 0.0# Then
                            SizeK = 1.0#
                        End If
                        Alpha1 = (SizeK + SizeI) / (SizeK + SizeI + SizeJ)
                        Alpha2 = (SizeK + SizeJ) / (SizeK + SizeI + SizeJ)
                        Beta = -SizeK / (SizeK + SizeI + SizeJ)
                    End If
                    DistMat(r2, c2) = Alpha1 * D1 + Alpha2 * D2
                    If Gamma <> 0.0# Then
                        DistMat(r2, c2) = DistMat(r2, c2) + Gamma * System.Math.Abs(D1 - D2)
                    End If
                    If Beta <> 0.0# Then
                        DistMat(r2, c2) = DistMat(r2, c2) + Beta * JoinDist
                    End If
                Else
                    DistMat(r2, c2) = BigValue
                End If
                DistMat(r3, c3) = BigValue
            Next p
        Next Stage

        '     Cophenetic distances
        '
        Stage = Last
        ' Cophenetic step: for each stage, every pair of its members has its cell lowered to that
        ' stage's height. Because stages are scanned upward, each pair ends with the height of the
        ' first stage that joins it, including pairs whose cells were retired as BigValue.
        For a = 1 To Stage
            For b = 1 To N
                ' The member count ends at the first zero entry or at the end of the row. When
                ' column N holds a member, all N columns count.
                If FF(a, b) = 0 Or b = N Then
                    If b = N And FF(a, b) > 0 Then
                        LastCol = b
                    Else
                        LastCol = b - 1
                    End If
                    For p = 1 To LastCol - 1
                        For q = p + 1 To LastCol
                            kk = FF(a, p)
                            mm = FF(a, q)
                            r1 = RowIndex(kk, mm)
                            c1 = ColIndex(kk, mm)
                            If DistMat(r1, c1) > Result(a) Then
                                DistMat(r1, c1) = Result(a)
                            End If
                        Next q
                    Next p
                    Exit For
                End If
            Next b
        Next a
        ' MaxDist is the largest of these heights.
        MaxDist = 0.0#
        For a = 1 To Last
            For b = a + 1 To N
                r1 = RowIndex(a, b)
                c1 = ColIndex(a, b)
                If MaxDist < DistMat(r1, c1) Then
                    MaxDist = DistMat(r1, c1)
                End If
            Next b
        Next a

        '     Cut the tree at the requested percent of the maximum distance
        '
        CutLevel = 0
        ' CutLevel is the highest stage whose height is at most Percent of MaxDist; for example,
        ' MaxDist 0.9 and Percent 50 give a threshold of 0.45. If no stage is that low, CutLevel
        ' stays 0.
        For a = Stage To 1 Step -1
            If Result(a) <= Percent * MaxDist / 100.0# Then
                CutLevel = a
                Exit For
            End If
        Next a
        ReDim Clusters(N)
        ReDim ClusterLevels(N)
        For a = 1 To N
            Clusters(a) = -1
        Next a
        NumClusterLevels = 0
        ' Working down from CutLevel, each stage gives its stage number to every row not yet
        ' labelled, so a row takes the largest cluster formed below the cut. ClusterLevels records
        ' the stages that labelled at least one row.
        For a = CutLevel To 1 Step -1
            Found = False
            ChartHelpers.PollForCancel()
            For b = 1 To N
                If FF(a, b) < 1 Then
                    Exit For
                End If
                If Clusters(RowInd(FF(a, b))) = -1 Then
                    If Not Found Then
                        Found = True
                        NumClusterLevels = NumClusterLevels + 1
                        ClusterLevels(NumClusterLevels) = a
                    End If
                    Clusters(RowInd(FF(a, b))) = a
                End If
            Next b
        Next a
        ' Rows still unlabelled after that join only above the cut and get 0. The last stage holds
        ' every row, so no -1 remains.
        For a = Stage To CutLevel + 1 Step -1
            ChartHelpers.PollForCancel()
            For b = 1 To N
                If FF(a, b) < 1 Then
                    Exit For
                End If
                If Clusters(RowInd(FF(a, b))) = -1 Then
                    Clusters(RowInd(FF(a, b))) = 0
                End If
            Next b
        Next a
    End Sub

    ''' <summary>
    ''' One join of the dendrogram as built by BuildDendroRows. X1 and X2 are the horizontal
    ''' positions of the two joined subtrees, Y1 is the join height, and Y2 and Y3 are the heights
    ''' of those subtrees (0 for a leaf). Group is the cluster id or 0, and Label is the leaf label
    ''' at the same position; in the last row X1 and Y1 give the root point instead. Clone copies
    ''' every field into a new structure.
    ''' </summary>
    <Serializable()>
    Public Structure DendroRowStructure
        Implements ICloneable
        Public X1 As Double
        Public X2 As Double
        Public Y1 As Double
        Public Y2 As Double
        Public Y3 As Double
        Public Group As Integer
        Public Label As String
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim Row As DendroRowStructure
            Row.X1 = X1
            Row.X2 = X2
            Row.Y1 = Y1
            Row.Y2 = Y2
            Row.Y3 = Y3
            Row.Group = Group
            Row.Label = Label
            Return Row
        End Function
    End Structure

End Module
End Namespace
