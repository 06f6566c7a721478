' Computes the geometry and summary statistics behind box-plot style charts: endpoint scaling for
' bars and boxes, the placement of boxes within clusters, axis minimum and maximum for ordinal,
' linear and log scales, per-group statistics, single-value summaries, plot points and the drawing
' order of plot objects. The methods pass results back through ByRef parameters and structures,
' not through module state. Per-group arrays (ErrorPoints, Stat, percentile segment quantiles) are
' indexed by group id from GroupStart to NumGroupsActive. Observation arrays are 1-based.
' ComputeBoxPlotStatistics reads each Stat entry's Percentile method and fence settings, so these
' must be filled before it runs.
Imports System.Math

Namespace Reporting
Partial Module LegendDrawing

    ''' <summary>
    ''' Re-centres each pair on its own midpoint, and both pairs get the same half-width: half of
    ''' LengthAdj percent of |K-L|. The I-J span does not affect the width. Example: I=100, J=200,
    ''' K=50, L=150, LengthAdj=50 gives a half-width of 25, so I=125, J=175, K=125, L=75.
    ''' </summary>
    Public Sub ScaleBarExtents(ByRef I As Integer, ByRef J As Integer, ByRef K As Integer, ByRef L As Integer, ByVal LengthAdj As Integer)

        'FINDS THE ENDPOINTS FOR THE BOXPLOT
        'INPUT   I - MINIMUM ENDPOINT OF OLD BOUNDARY
        '        J - MAXIMUM ENDPOINT OF OLD BOUNDARY
        '        K - MINIMUM ENDPOINT OF CURRENT BOUNDARY
        '        L - MAXIMUM ENDPOINT OF CURRENT BOUNDARY
        'OUTPUT   I - UPDATED MINIMUM ENDPOINT
        '         J -UPDATED MAXIMUM ENDPOINT

        Dim Half As Integer
        Dim HalfLength As Integer
        Dim XLength As Integer
        Dim HalfKL As Integer
        Dim HalfIJ As Integer
        Dim Length As Integer
        Dim YLength As Integer


        XLength = Abs(I - J)
        YLength = Abs(K - L)

        ' The / operator yields a Double, and assigning it to an Integer rounds half to even, so
        ' I+J=101 gives 50, not 51.
        Half = (I + J) / 2
        HalfKL = (K + L) / 2

        Length = (XLength * LengthAdj) / 100
        HalfLength = Length / 2

        YLength = (YLength * LengthAdj) / 100
        HalfIJ = YLength / 2

        I = Half - HalfIJ
        J = Half + HalfIJ

        ' K always receives the upper value and L the lower one, whichever of the two was larger
        ' on input.
        K = HalfKL + HalfIJ
        L = HalfKL - HalfIJ

    End Sub
    ''' <summary>
    ''' Index is never read. With Count of 1 or less the range comes back unchanged. Otherwise the
    ''' range keeps its centre and each half loses GapD, so MinPt=0, MaxPt=100, Gap=10 gives 10 and
    ''' 90.
    ''' </summary>
    Public Sub ComputeSpacedRange(ByVal Index As Integer, ByVal MinPt As Integer, ByVal MaxPt As Integer, ByVal Count As Integer, ByVal Gap As Decimal, ByRef NewMin As Integer, ByRef NewMax As Integer)

        'SHRINKS THE RANGE MINPT TO MAXPT BY A GAP ON EACH SIDE
        'INPUT   MINPT, MAXPT - ENDPOINTS OF THE RANGE
        '        COUNT - NUMBER OF ITEMS IN THE RANGE
        '        GAP - SPACE TO REMOVE FROM EACH SIDE
        'OUTPUT  NEWMIN, NEWMAX - ENDPOINTS OF THE REDUCED RANGE

        Dim Length As Double
        Dim HalfLength As Double
        Dim GapD As Double
        Dim Center As Double

        If Count > 1 Then
            Length = Abs(MinPt - MaxPt)
            HalfLength = Length / 2.0#
            GapD = CDbl(Gap)
            ' When the gap is at least half the length, it is lowered in steps of 1 until it is
            ' below half the length, and never below 0.
            If HalfLength - GapD <= 0.0# Then
                Do Until HalfLength - GapD > 0.0# Or GapD <= 0.0#
                    GapD = GapD - 1
                Loop
                If GapD < 0.0# Then
                    GapD = 0.0#
                End If
            End If
            Center = (MinPt + MaxPt) / 2.0#
            HalfLength = HalfLength - GapD
            ' The Double results are rounded into Integers. The clamps keep the rounded endpoints
            ' inside the original range.
            If MinPt < MaxPt Then
                NewMin = Center - HalfLength
                NewMax = Center + HalfLength
                If NewMin < MinPt Then
                    NewMin = MinPt
                End If
                If NewMax > MaxPt Then
                    NewMax = MaxPt
                End If
            Else
                ' For reversed input the orientation is kept: MinPt=100, MaxPt=0, Gap=10 gives
                ' NewMin=90 and NewMax=10.
                NewMax = Center - HalfLength
                NewMin = Center + HalfLength
                If NewMax < MaxPt Then
                    NewMax = MaxPt
                End If
                If NewMin > MinPt Then
                    NewMin = MinPt
                End If
            End If
        Else
            NewMin = MinPt
            NewMax = MaxPt
        End If

    End Sub
    ''' <summary>
    ''' In cluster mode, the group span is split into K equal slots with N percent of the span
    ''' shared out as the gaps between them, and slot L (1-based) is picked. The chosen slot, or the
    ''' whole span otherwise, is then shrunk to M percent of its width around its midpoint.
    ''' </summary>
    Public Sub ComputeBarPositions(ByVal I As Integer, ByVal J As Integer, ByVal Mode As Integer, ByVal K As Integer, ByVal L As Integer, ByVal M As Integer, ByVal N As Integer, ByRef O As Integer, ByRef P As Integer, ByRef Center As Integer)

        'FINDS THE ENDPOINTS FOR  BOXPLOT
        'INPUT     I - MINIMUM ENDPOINT OF GROUP
        '          J - MAXIMUM ENDPOINT OF GROUP
        '       MODE - 0 TO PLACE THE BOX WITHIN ITS CLUSTER
        '          K - NUMBER OF BOXES IN CLUSTER
        '          L - COUNT OF OBJECT FOR DETERMINING ENDPOINTS
        '          M - LENGTH ADJUSTMENT PCT FOR BOXES
        '          N - LENGTH ADJUSTMENT PCT FOR CLUSTERS
        'OUTPUT    O - MINIMUM ENDPOINT OF BOX
        '          P - MAXIMUM ENDPOINT OF BOX
        '     CENTER - MIDPOINT OF BOX

        Dim BoxLength As Double
        Dim BoxIJ As Double
        Dim ClusterLength As Double
        Dim Start As Double
        Dim ClusterSpace As Double
        Dim XLength As Double
        Dim BoxSpace As Double
        Dim BoxStart As Double


        ' Example: I=0, J=300, K=3, N=20 gives 60 units of spacing, 30 per gap, and slots 80 wide.
        ' For L=2, BoxStart=80+30=110, so the slot runs 110 to 190. For L=1 the added spacing
        ' would be zero, so the If changes nothing there.
        If Mode = 0 And K > 1 Then
            XLength = Abs(I - J)
            ClusterLength = (XLength * N) / 100
            ClusterSpace = ClusterLength / (K - 1)
            Start = XLength - ClusterLength
            BoxLength = Start / K
            BoxStart = ((L - 1) * BoxLength)
            If L > 1 Then
                BoxStart = (BoxStart + (L - 1) * ClusterSpace)
            End If

            ' When I>J the slot is measured up from J, the smaller end, and O takes the upper end
            ' of the slot.
            If I < J Then
                O = I + BoxStart
                P = I + BoxStart + BoxLength
            Else
                P = J + BoxStart
                O = J + BoxStart + BoxLength
            End If
            Center = (O + P) / 2.0#
            ' Dividing by 200 gives half of M percent in one step. Continuing the example with
            ' M=50: the slot width is 80, BoxIJ=20, Center=150, O=130, P=170. Center is taken from
            ' the rounded slot ends before shrinking.
            BoxIJ = (Abs(O - P) * M) / 200
            BoxSpace = (O + P) / 2.0#
            If I < J Then
                O = BoxSpace - BoxIJ
                P = BoxSpace + BoxIJ
            Else
                P = BoxSpace + BoxIJ
                O = BoxSpace - BoxIJ
            End If
        Else
            ' Example: I=0, J=100, M=60 gives Center=50, BoxIJ=30, O=20, P=80.
            BoxSpace = (I + J) / 2.0#
            Center = (I + J) / 2.0#
            BoxIJ = (Abs(I - J) * M) / 200
            If I < J Then
                O = BoxSpace - BoxIJ
                P = BoxSpace + BoxIJ
            Else
                P = BoxSpace + BoxIJ
                O = BoxSpace - BoxIJ
            End If
        End If

    End Sub
    ' Passed ByRef: Mono will not pass a structure of 10,000 bytes or more by value.
    Public Sub ComputeAxisScale(ByVal I As Integer, ByRef X As LegendStructures.AxisParmsType, ByRef Sp As LegendStructures.SpInParmsType, ByRef Gr As System.Drawing.Graphics, Optional ByVal AdjSuccess As Boolean = False)

        'THIS SUBROUTINE SETS THE MINIMUM AND MAXIMUM OF THE X OR
        'Y AXES
        'INPUT    I - VARIABLE INDEX
        '         X - AXIS STRUCTURE
        '        SP - GROUP NAMES AND COUNTS
        ' ADJSUCCESS - TRUE TO USE THE SECOND GROUP FOR AN ORDINAL AXIS
        'OUTPUT   X.REF.MINIMUM AND X.REF.MAXIMUM
        Dim XMAxPt As Double
        Dim XMInPt As Double
        Dim TickI As Integer
        Dim Rc As Integer
        Dim Xmn1 As Double
        Dim XMn2 As Double
        Dim Base As Double
        Dim Flag As Integer = 0
        Dim TextWidth As Single
        Dim TextHeight As Single

        'SEE IF VALUES CAME FROM THE MAXIMUM AND MINIMUM TICK POINTS
        'OR THE EXTREMES OF THE DATA
        'INITIALIZE
        X.Ref.NMajor = 0
        X.Ref.NMinor = 0
        ' The range starts at the nice data extremes. Reference lines, reference points and listed
        ' ticks can only widen it. User-set plot limits then override each end, and Flag records
        ' which ends were overridden: 1 for the minimum, 2 for the maximum, 3 for both.
        XMAxPt = X.Ref.DataMaxNice
        XMInPt = X.Ref.DataMinNice

        'MAXLINE IS EITHER TICK LINE AND/OR DATA LINE
        'LOGIC BELOW SEE IF AXES ARE DERIVED FROM REF LINES
        'OR THE DATA VALUES
        If X.Ref.MaxLine <> -1.7E+308 And X.Ref.MaxLine <> GlobalSettings.UpdateTimestampValue Then XMAxPt = SpecialFunctions.Max(X.Ref.DataMaxNice, X.Ref.MaxLine)
        If X.Ref.MaxRefPt <> -1.7E+308 Then XMAxPt = SpecialFunctions.Max(XMAxPt, X.Ref.MaxRefPt)
        If X.Ref.MinLine <> -1.7E+308 And X.Ref.MinLine <> GlobalSettings.UpdateTimestampValue Then XMInPt = SpecialFunctions.Min(X.Ref.DataMinNice, X.Ref.MinLine)
        If X.Ref.MinRefPt <> -1.7E+308 Then
            XMInPt = SpecialFunctions.Min(XMInPt, X.Ref.MinRefPt)
        End If

        'TICKS AS INPUT
        If X.Ref.MajorType = 3 Then
            ' The first and last list entries are taken as the extremes, so the tick lists are
            ' expected in ascending order with a 1-based index.
            PlotDataImport.ReadPlotValues(X.Ref.MajorList, X.Ref.NMajor, X.Ref.XMajor)
            PlotDataImport.ReadPlotValues(X.Ref.MinorList, X.Ref.NMinor, X.Ref.XMinor)
            If X.Ref.NMajor > 0 Then
                XMAxPt = SpecialFunctions.Max(XMAxPt, X.Ref.XMajor(X.Ref.NMajor))
                XMInPt = SpecialFunctions.Min(XMInPt, X.Ref.XMajor(1))
            End If
            If X.Ref.NMinor > 0 Then
                XMAxPt = SpecialFunctions.Max(XMAxPt, X.Ref.XMinor(X.Ref.NMinor))
                XMInPt = SpecialFunctions.Min(XMInPt, X.Ref.XMinor(1))
            End If
        End If
        Select Case X.Scale
            Case 0 'ORDINAL
                ' The ReDim calls below have no Preserve, so any tick lists read above are
                ' discarded. Ordinal ticks sit at the integers 1 to N and are labelled by the
                ' first or the second group names.
                If AdjSuccess Then
                    X.Ref.NMajor = Sp.NumGrp2s
                Else
                    X.Ref.NMajor = Sp.NumGrp1s
                End If

                X.Ref.MajorCount = X.Ref.NMajor
                X.Ref.MinorCount = 1
                ReDim X.Ref.XMajor(X.Ref.NMajor)
                ReDim X.Ref.RefValue(X.Ref.NMajor)
                ReDim X.Ref.RefLab(X.Ref.NMajor)
                X.Ref.LabHeight = 0.0#
                X.Ref.LabWidth = 0.0#
                For TickI = 1 To X.Ref.NMajor
                    X.Ref.XMajor(TickI) = TickI
                    X.Ref.RefValue(TickI) = TickI
                    If AdjSuccess Then
                        X.Ref.RefLab(TickI) = Sp.Grp2Name(TickI)
                    Else
                        X.Ref.RefLab(TickI) = Sp.Grp1Name(TickI)
                    End If
                    ' LabWidth and LabHeight end as the largest measured width and height over all
                    ' labels. Label.Text is left holding the last label.
                    X.Ref.Label.Text = X.Ref.RefLab(TickI)

                    ChartRenderer2.MeasureTextLine(X.Ref.Label, TextWidth, TextHeight, Gr)
                    If X.Ref.LabWidth < TextWidth Then
                        X.Ref.LabWidth = TextWidth
                    End If
                    If X.Ref.LabHeight < TextHeight Then
                        X.Ref.LabHeight = TextHeight
                    End If
                Next TickI

                'CHECK XMIN AND XMAX RIGHT HERE
                If X.Ref.MinPlot = -1.7E+308 Then
                    X.Ref.Minimum = 0.5
                Else
                    X.Ref.Minimum = X.Ref.MinPlot
                    Flag = 1
                End If

                If X.Ref.MaxPlot = -1.7E+308 Then
                    X.Ref.Maximum = X.Ref.NMajor + 0.5
                Else
                    X.Ref.Maximum = X.Ref.MaxPlot
                    Flag = Flag + 2
                End If
            Case 1  'LINEAR
                If X.Ref.MinPlot = -1.7E+308 Then
                    X.Ref.Minimum = XMInPt
                Else
                    X.Ref.Minimum = X.Ref.MinPlot
                    Flag = 1
                End If

                If X.Ref.MaxPlot = -1.7E+308 Then
                    X.Ref.Maximum = XMAxPt
                Else
                    X.Ref.Maximum = X.Ref.MaxPlot
                    Flag = Flag + 2
                End If
            Case 2  'LOG
                If X.Ref.MinPlot = -1.7E+308 Then
                    X.Ref.Minimum = XMInPt
                Else
                    X.Ref.Minimum = X.Ref.MinPlot
                    Flag = 1
                End If

                If X.Ref.MaxPlot = -1.7E+308 Then
                    X.Ref.Maximum = XMAxPt
                Else
                    X.Ref.Maximum = X.Ref.MaxPlot
                    Flag = Flag + 2
                End If

                'RULES FOR LOG AXIS
                'MAXIMUM IS ALWAYS ROUNDED UP
                'MINIMUM IS ALWAYS ROUNDED DOWN
                Base = X.LogBaseId + 2
                ' With Flag 0 the log minimum and maximum keep the unrounded data extremes. Flag 1
                ' raises only the data maximum to Base^value, and Flag 2 raises only the data
                ' minimum, so both ends are in the units of the user-entered value before LogBase
                ' converts them back.
                If Flag > 0 Then 'USER-SELECTED MIN AND MAX
                    Select Case Flag
                        Case 1
                            X.Ref.Maximum = Base ^ X.Ref.Maximum
                        Case 2
                            X.Ref.Minimum = Base ^ X.Ref.Minimum
                    End Select
                    ' A non-positive maximum forces the exponent range -3 to 0. A non-positive
                    ' minimum is set three powers of Base below the maximum.
                    If X.Ref.Maximum <= 0.0# Then
                        X.Ref.Maximum = 0.0#
                        X.Ref.Minimum = -3.0#
                    Else
                        If X.Ref.Minimum <= 0.0# Then
                            X.Ref.Minimum = X.Ref.Maximum / Base ^ 3.0#
                        End If
                        Xmn1 = SpecialFunctions.LogBase(X.Ref.Maximum, Base)
                        XMn2 = SpecialFunctions.LogBase(X.Ref.Minimum, Base)
                        ' The minimum exponent is floored and the maximum is raised to the next
                        ' integer. Example, base 10 with Minimum=0.03 and Maximum=450: the logs
                        ' are -1.52 and 2.65, giving -2 and Abs(Int(-2.65))=3. A negative maximum
                        ' log such as -1.4 uses Fix and becomes -1.
                        If XMn2 < 0.0# Then
                            Rc = Int(XMn2)
                        ElseIf XMn2 = 0.0# Then
                            Rc = 0
                        Else
                            Rc = Int(XMn2)
                        End If
                        X.Ref.Minimum = Rc

                        If Xmn1 < 0.0# Then
                            Rc = Fix(Xmn1)
                        ElseIf Xmn1 = 0.0# Then
                            Rc = 0
                        Else
                            Rc = Abs(Int(-Xmn1))
                        End If
                        X.Ref.Maximum = Rc
                    End If
                End If
        End Select
        ' Every scale case, including any Scale value outside 0 to 2, ends with this call on the
        ' final Minimum and Maximum.
        CurveFitting.EnsureOrderedRange(X.Ref.Minimum, X.Ref.Maximum)

    End Sub
    ''' <summary>
    ''' Per group, this gathers the group's observation indices into SortTake, then fills in turn
    ''' the error-bar centre and limits, the percentile-segment quantiles, and the Stat quartiles,
    ''' adjacent values and severe fences. Every Percentile call uses the same SortTake slice and
    ''' the group's Stat.Percentile setting.
    ''' </summary>
    Public Sub ComputeBoxPlotStatistics(ByVal BoxClust As BoxPlotParmsStructure, ByVal Data() As Double, ByVal GroupNum() As Integer, ByVal Group() As Integer, ByRef Stat() As LegendStructures.FiveNumberSummaryType, ByRef PercentilePlot As PTileStructure, ByRef ErrorPoints As ErrorBarStructure)
        Dim NumObs As Integer ''COUNTER
        Dim GroupId As Integer, ObsCntr As Integer, SaveObs As Integer
        Dim Observation As Integer, PointCntr As Integer, Segment As Integer
        Dim CILevel As Double
        Dim OneTailError As Double
        Dim SingleTailError As Double
        Dim TTail1 As Double, SumDev As Double, TTail2 As Double, NumObsD As Double, TavD As Double, UpperLim As Double, LowerLim As Double
        Dim QUp As Double, QDown As Double, Deviation As Double
        Dim NormStart As Integer, NormMax As Integer
        Dim Temp1 As Integer
        Dim LowBound As Double, NumObsL As Double


        'This routine computes the group means, error bars, percentile
        'segments, quartiles and fences for each group.

        Dim SortTake() As Integer
        Dim Average As Double
        Dim GroupSum() As Double
        ' Each active segment's lower boundary becomes the upper boundary of the next active
        ' segment after it, and the last active one gets 0. Active uppers 90, 75, 50 give lowers
        ' 75, 50, 0.
        If PercentilePlot.ShowPercentilePlot <> 0 Then
            'STORE THE LOWER BOUNDARY OF EACH ACTIVE SEGMENT
            For Segment = 1 To PercentilePlot.NumSegments
                Average = 0.0#
                If PercentilePlot.Seg(Segment).Active = 1 Then
                    ReDim PercentilePlot.Seg(Segment).UpperQ(BoxClust.NumGroupsActive)
                    ReDim PercentilePlot.Seg(Segment).LowerQ(BoxClust.NumGroupsActive)
                    For PointCntr = Segment + 1 To PercentilePlot.NumSegments
                        If PercentilePlot.Seg(PointCntr).Active = 1 Then
                            Average = PercentilePlot.Seg(PointCntr).UpperBoundary
                            Exit For
                        End If
                    Next PointCntr
                    PercentilePlot.Seg(Segment).LowerBoundary = Average
                End If
            Next Segment
        End If
        'GET A SORTTAKE POINTER
        NumObs = BoxClust.N


        ' The segment arrays are already resized at this point. On an empty input, ErrorPoints and
        ' Stat are left exactly as passed in.
        If NumObs < 1 Then Exit Sub
        ReDim SortTake(NumObs)
        ReDim GroupSum(BoxClust.NumGroupsActive)
        ReDim ErrorPoints.Mean(BoxClust.NumGroupsActive)
        ReDim ErrorPoints.SD(BoxClust.NumGroupsActive)
        ReDim ErrorPoints.SE(BoxClust.NumGroupsActive)
        ReDim ErrorPoints.ErrLow(BoxClust.NumGroupsActive)
        ReDim ErrorPoints.ErrHigh(BoxClust.NumGroupsActive)
        ReDim ErrorPoints.ErrLowMissing(BoxClust.NumGroupsActive)
        ReDim ErrorPoints.ErrHighMissing(BoxClust.NumGroupsActive)
        ' The arrays are sized by NumGroupsActive, so group ids run from GroupStart up to that
        ' count as direct indices.
        For GroupId = BoxClust.GroupStart To BoxClust.NumGroupsActive
            ObsCntr = 0
            GroupSum(GroupId) = 0.0#
            ErrorPoints.Mean(GroupId) = 0.0#
            ErrorPoints.SD(GroupId) = 0.0#
            ErrorPoints.SE(GroupId) = 0.0#
            ErrorPoints.ErrLow(GroupId) = 0.0#
            ErrorPoints.ErrHigh(GroupId) = 0.0#
            ErrorPoints.ErrLowMissing(GroupId) = False
            ErrorPoints.ErrHighMissing(GroupId) = False
            SumDev = 0.0#
            QUp = 0.0#
            QDown = 0.0#

            ' GroupNum holds indices into Data, and SortTake is reused for every group, with only
            ' entries 1 to ObsCntr valid. QDown and QUp take the first and last gathered values,
            ' and the fence search walks SortTake as an ordered list, so each group's indices are
            ' expected in ascending order of Data.
            For SaveObs = 1 To NumObs
                If Group(SaveObs) = GroupId Then
                    ObsCntr = ObsCntr + 1
                    Observation = GroupNum(SaveObs)
                    SortTake(ObsCntr) = Observation
                    GroupSum(GroupId) = GroupSum(GroupId) + Data(Observation)
                    If ObsCntr = 1 Then QDown = Data(Observation)
                    QUp = Data(Observation)
                End If
            Next SaveObs

            If ErrorPoints.ShowErrorBar > 0 AndAlso ObsCntr >= 1 Then

                'CHECK MULTIPLIER
                NumberParser.ParseNumberOrZero(ErrorPoints.Multiplier, OneTailError)

                NumberParser.ParseNumberOrZero(ErrorPoints.CILevel, CILevel)

                ' A CILevel of 95 gives SingleTailError 0.025, so the quantile below is taken at
                ' 0.975. A level outside the open range 0 to 100 becomes 0, giving 0.5.
                If CILevel <= 0.0# Or CILevel >= 100.0# Then CILevel = 0.0#
                SingleTailError = (1.0# - (CILevel / 100.0#)) / 2.0#

                NumberParser.ParseNumberOrZero(ErrorPoints.PercentileLow, LowBound)
                ' Out-of-range percentiles fall back to 25 and 75, and an inverted pair is swapped
                ' so that low never exceeds high.
                If LowBound < 0.0# Or LowBound > 100.0# Then LowBound = 25.0#


                NumberParser.ParseNumberOrZero(ErrorPoints.PercentileHigh, UpperLim)
                If UpperLim < 0.0# Or UpperLim > 100.0# Then UpperLim = 75.0#
                If LowBound > UpperLim Then SpecialFunctions.SwapValues(LowBound, UpperLim)

                Select Case ErrorPoints.CenterType 'CENTER TYPE MEAN OR MEDIAN
                    Case 0 'MEAN

                        'CONVERT TO DOUBLES
                        NumObsD = ObsCntr

                        TavD = GroupSum(GroupId) / NumObsD

                        ErrorPoints.Mean(GroupId) = TavD

                        For Observation = 1 To ObsCntr
                            Deviation = Data(SortTake(Observation)) - TavD

                            SumDev = SumDev + Deviation * Deviation
                        Next Observation


                        ' With one observation, SD and SE stay 0 and the first three bar types
                        ' collapse onto the mean. Example values 2, 4, 6: mean 4, squared
                        ' deviations 8, variance 4, SD 2, SE about 1.155, so STDEV bars with
                        ' Multiplier 2 run 0 to 8.
                        If ObsCntr >= 2 Then
                            SumDev = SumDev / (NumObsD - 1.0#)

                            ErrorPoints.SE(GroupId) = Sqrt(Abs(SumDev / NumObsD))

                            ErrorPoints.SD(GroupId) = Sqrt(Abs(SumDev))
                        End If
                        Select Case ErrorPoints.ErrorBarType
                            Case 0  'STDEV
                                ErrorPoints.ErrLow(GroupId) = ErrorPoints.Mean(GroupId) - (ErrorPoints.SD(GroupId) * OneTailError)

                                ErrorPoints.ErrHigh(GroupId) = ErrorPoints.Mean(GroupId) + (ErrorPoints.SD(GroupId) * OneTailError)
                            Case 1  'STDERR
                                ErrorPoints.ErrLow(GroupId) = ErrorPoints.Mean(GroupId) - (ErrorPoints.SE(GroupId) * OneTailError)

                                ErrorPoints.ErrHigh(GroupId) = ErrorPoints.Mean(GroupId) + (ErrorPoints.SE(GroupId) * OneTailError)
                            Case 2  '95% CI (OR OTHER)
                                ' The quantile takes 1-SingleTailError and NumObsD-1 as its
                                ' arguments, and the same value is applied to both sides of the
                                ' mean.
                                ErrorPoints.ErrLow(GroupId) = ErrorPoints.Mean(GroupId) - (ErrorPoints.SE(GroupId) * DistributionFunctions.ComputeQuantile(1.0# - SingleTailError, NumObsD - 1.0#))
                                ErrorPoints.ErrHigh(GroupId) = ErrorPoints.Mean(GroupId) + (ErrorPoints.SE(GroupId) * DistributionFunctions.ComputeQuantile(1.0# - SingleTailError, NumObsD - 1.0#))
                            Case 3  'RANGE
                                ErrorPoints.ErrLow(GroupId) = QDown
                                ErrorPoints.ErrHigh(GroupId) = QUp
                            Case 4  'PERCENTILES
                                ErrorPoints.ErrLow(GroupId) = StatisticsCalc.Percentile(Stat(GroupId).Percentile, (LowBound / 100.0#), ObsCntr, Data, SortTake)
                                ErrorPoints.ErrHigh(GroupId) = StatisticsCalc.Percentile(Stat(GroupId).Percentile, (UpperLim / 100.0#), ObsCntr, Data, SortTake)
                        End Select
                    Case 1 'MEDIAN TYPE CENTER
                        ' For a median centre the median is stored in the Mean slot, so drawing
                        ' code reads one field for either centre type.
                        ErrorPoints.Mean(GroupId) = StatisticsCalc.Percentile(Stat(GroupId).Percentile, 0.5, ObsCntr, Data, SortTake)
                        Select Case ErrorPoints.ErrorBarTypeMedian
                            Case 0  'RANGE
                                ErrorPoints.ErrLow(GroupId) = QDown
                                ErrorPoints.ErrHigh(GroupId) = QUp
                            Case 1  'PERCENTILES
                                ErrorPoints.ErrLow(GroupId) = StatisticsCalc.Percentile(Stat(GroupId).Percentile, (LowBound / 100.0#), ObsCntr, Data, SortTake)
                                ErrorPoints.ErrHigh(GroupId) = StatisticsCalc.Percentile(Stat(GroupId).Percentile, (UpperLim / 100.0#), ObsCntr, Data, SortTake)
                        End Select
                End Select
            End If
            If PercentilePlot.ShowPercentilePlot <> 0 Then
                For Segment = 1 To PercentilePlot.NumSegments
                    With PercentilePlot.Seg(Segment)
                        If .Active = 1 Then
                            ' Each active segment gets this group's quantiles at its upper and
                            ' lower boundary percentages.
                            .UpperQ(GroupId) = StatisticsCalc.Percentile(Stat(GroupId).Percentile, (.UpperBoundary / 100.0#), ObsCntr, Data, SortTake)
                            .LowerQ(GroupId) = StatisticsCalc.Percentile(Stat(GroupId).Percentile, (.LowerBoundary / 100.0#), ObsCntr, Data, SortTake)
                        End If
                    End With
                Next Segment
            End If
            With Stat(GroupId)
                .N = ObsCntr
                ' An empty group has its mean set to -1.7E+308 rather than dividing by zero.
                If ObsCntr > 0 Then
                    .Mean = GroupSum(GroupId) / ObsCntr
                Else
                    .Mean = -1.7E+308
                End If
                .Q75 = StatisticsCalc.Percentile(.Percentile, 0.75, ObsCntr, Data, SortTake) 'UPPER QUARTILE
                .Q50 = StatisticsCalc.Percentile(.Percentile, 0.5, ObsCntr, Data, SortTake) 'MEDIAN
                .Q25 = StatisticsCalc.Percentile(.Percentile, 0.25, ObsCntr, Data, SortTake) 'LOWER QUARTILE
                Select Case .FenceType
                    Case 0 'DEFAULT
                        'FENCES CALCULATION IF DEFAULT
                        Deviation = .Q75 - .Q25
                        UpperLim = .Q75 + .InnerFence * Deviation
                        .UpperSevere = .Q75 + .OuterFence * Deviation
                        LowerLim = .Q25 - .InnerFence * Deviation

                        .LowerSevere = .Q25 - .OuterFence * Deviation

                        ' The search starts near the three-quarter position. For 20 observations,
                        ' NormStart=10, Temp1=5 and NormMax=13, with Integer rounding on each
                        ' step.
                        NormStart = SpecialFunctions.Max(ObsCntr / 2.0#, 1.0#)
                        Temp1 = SpecialFunctions.Max(NormStart / 2.0#, 1.0#)
                        NormMax = SpecialFunctions.Max(NormStart + Temp1 - 2, 1)

                        'SEARCH FOR UPPER FENCE
                        .UpperAdjacent = Data(SortTake(ObsCntr))
                        ' The search looks for the last value at or below the inner limit whose
                        ' successor exceeds it. If none is found in the scanned span, the largest
                        ' value stands. ChartHelpers.PollForCancel is called on every index
                        ' divisible by 5000.
                        For Observation = NormMax To ObsCntr - 1
                            If Observation Mod 5000 = 0 Then ChartHelpers.PollForCancel()
                            If Data(SortTake(Observation)) <= UpperLim Then
                                If UpperLim < Data(SortTake(Observation + 1)) Then
                                    .UpperAdjacent = Data(SortTake(Observation))
                                    Exit For
                                End If
                            End If
                        Next Observation
                        ' The adjacent value is never allowed inside the box, so it is raised to
                        ' Q75 if the search landed below it.
                        If .UpperAdjacent < .Q75 Then .UpperAdjacent = .Q75

                        'SEARCH FOR LOWER FENCE
                        NormMax = SpecialFunctions.Min(SpecialFunctions.Max(NormStart - Temp1 + 2, 1), ObsCntr)
                        .LowerAdjacent = Data(SortTake(1))
                        For Observation = NormMax To 2 Step -1
                            If Data(SortTake(Observation)) >= LowerLim Then
                                If LowerLim > Data(SortTake(Observation - 1)) Then
                                    .LowerAdjacent = Data(SortTake(Observation))
                                    Exit For
                                End If
                            End If
                        Next Observation
                        If .LowerAdjacent > .Q25 Then .LowerAdjacent = .Q25
                    Case 1
                        'FENCES CALCULATION IF %ILE
                        TTail1 = SpecialFunctions.Min(0.75 + (.InnerFencePcnt / 100.0#), 1.0#)
                        TTail2 = SpecialFunctions.Min(TTail1 + (.OuterFencePcnt / 100.0#), 1.0#)

                        LowBound = SpecialFunctions.Max(0.25 - (.InnerFencePcnt / 100.0#), 0.0#)
                        NumObsL = SpecialFunctions.Max(LowBound - (.OuterFencePcnt / 100.0#), 0.0#)

                        ' Once the outer tail reaches 1 or 0, the group's last or first gathered
                        ' value is used instead of a Percentile call.
                        If TTail2 >= 1.0# Then
                            .Q95 = QUp
                        Else
                            .Q95 = StatisticsCalc.Percentile(.Percentile, TTail2, ObsCntr, Data, SortTake)
                        End If

                        .Q90 = StatisticsCalc.Percentile(.Percentile, TTail1, ObsCntr, Data, SortTake)
                        .Q10 = StatisticsCalc.Percentile(.Percentile, LowBound, ObsCntr, Data, SortTake)

                        If NumObsL <= 0.0# Then
                            .Q5 = QDown
                        Else
                            .Q5 = StatisticsCalc.Percentile(.Percentile, NumObsL, ObsCntr, Data, SortTake)
                        End If

                        .UpperSevere = .Q95
                        .UpperAdjacent = .Q90
                        .LowerAdjacent = .Q10
                        .LowerSevere = .Q5

                End Select
            End With
        Next GroupId
    End Sub
    ''' <summary>
    ''' For each group, the first observation whose GroupNum equals the group id supplies the centre
    ''' from Data and its high and low bounds. These values are written into both ErrorPoints and a
    ''' one-observation Stat entry. SD and SE are not resized here.
    ''' </summary>
    Public Sub FillSingleValueSummaries(ByVal BoxClust As BoxPlotParmsStructure, ByVal Data() As Double, ByVal ErrHighBound() As Double, ByVal ErrLowBound() As Double, ByVal Point() As Integer, ByVal GroupNum() As Integer, ByRef ErrorPoints As ErrorBarStructure, ByRef Stat() As LegendStructures.FiveNumberSummaryType)
        Dim NumObs As Integer
        Dim I As Integer
        Dim GroupID As Integer

        NumObs = BoxClust.N
        If NumObs < 1 Then Exit Sub

        ReDim ErrorPoints.Mean(BoxClust.NumGroupsActive)
        ReDim ErrorPoints.ErrLow(BoxClust.NumGroupsActive)
        ReDim ErrorPoints.ErrHigh(BoxClust.NumGroupsActive)
        ReDim ErrorPoints.ErrLowMissing(BoxClust.NumGroupsActive)
        ReDim ErrorPoints.ErrHighMissing(BoxClust.NumGroupsActive)
        For GroupID = BoxClust.GroupStart To BoxClust.NumGroupsActive
            For I = 1 To NumObs
                If GroupNum(I) = GroupID Then
                    ErrorPoints.Mean(GroupID) = Data(Point(I))
                    ErrorPoints.ErrHigh(GroupID) = ErrHighBound(Point(I))
                    ErrorPoints.ErrLow(GroupID) = ErrLowBound(Point(I))

                    ' A bound equal to -1.7E+308 is replaced by the centre value and flagged as
                    ' missing, so the bar collapses on that side.
                    If ErrorPoints.ErrHigh(GroupID) = -1.7E+308 Then
                        ErrorPoints.ErrHigh(GroupID) = ErrorPoints.Mean(GroupID)
                        ErrorPoints.ErrHighMissing(GroupID) = True
                    End If

                    If ErrorPoints.ErrLow(GroupID) = -1.7E+308 Then
                        ErrorPoints.ErrLow(GroupID) = ErrorPoints.Mean(GroupID)
                        ErrorPoints.ErrLowMissing(GroupID) = True

                    End If


                    ' The box is drawn from the bounds: Q75 takes the high bound, Q25 the low
                    ' bound, and Q50 the centre.
                    With Stat(GroupID)
                        .N = 1
                        .Mean = ErrorPoints.Mean(GroupID)
                        .Q75 = ErrorPoints.ErrHigh(GroupID)
                        .Q50 = ErrorPoints.Mean(GroupID)
                        .Q25 = ErrorPoints.ErrLow(GroupID)
                    End With


                    ' Only the first matching observation counts. A group with no match keeps the
                    ' zero and False values from the ReDim, and its Stat entry is untouched.
                    Exit For

                End If

            Next I
        Next GroupID

    End Sub
    ''' <summary>
    ''' K is the running count of filled entries. It is incremented before the write, so entries
    ''' start at index 1 and the caller must size BoxArray for every call.
    ''' </summary>
    Public Sub AddPlotPoint(ByRef K As Integer, ByVal J As Integer, ByVal Grp1 As Integer, ByVal Grp2 As Integer, ByVal X As Integer, ByVal Y As Integer, ByRef BoxArray() As LegendStructures.PlotArrayType)
        K = K + 1
        With BoxArray(K)
            .Group = J
            .Grp1 = Grp1
            .Grp2 = Grp2
            .X = X
            ' Y is shifted 20 per first-group step and 5 per second-group step: Y=100, Grp1=2,
            ' Grp2=3 gives 130.
            .Y = Y + (Grp1 - 1) * 20 + (Grp2 - 1) * 5
        End With

    End Sub
    ''' <summary>
    ''' Each shown object is numbered by the position of its code in Order, and the number is stored
    ''' in ObjOrder at the object's code. Hidden objects keep 0 from the ReDim.
    ''' </summary>
    Public Sub AssignObjectOrder(ByRef BoxPlot As BoxPlotStructure)

        'NUMBERS THE PLOT OBJECTS THAT ARE SHOWN IN THEIR DRAWING ORDER
        Dim ObjectCode() As Integer
        Dim ShowFlag() As Integer
        Dim Pass As Integer, OrderI As Integer, ObjI As Integer

        BoxPlot.NumObjects = 0
        ReDim BoxPlot.ObjOrder(BoxPlot.NumOrder)
        ' Index 0 of both arrays is padding, so ShowFlag(ObjI) and ObjectCode(ObjI) describe the
        ' same object for ObjI 1 to 6.
        ShowFlag = New Integer() {0, BoxPlot.Box.ShowBoxPlot, BoxPlot.Box.ShowDotPlot, BoxPlot.ErrBar.ShowErrorBar, BoxPlot.PTile.ShowPercentilePlot, BoxPlot.Density.ShowDensity, BoxPlot.HP.Active}
        ObjectCode = New Integer() {0, 11, 13, 14, 10, 12, 15}
        For Pass = 1 To 6
            For OrderI = 0 To BoxPlot.NumOrder
                For ObjI = 1 To 6
                    ' Clearing the flag numbers each object once, at its first position in Order,
                    ' even if its code appears again. ObjOrder is indexed by the code itself, so
                    ' NumOrder must be at least the largest code that is matched. Example: Order
                    ' listing 14, 11, 10 with the error bar and box shown and the percentile plot
                    ' hidden gives ObjOrder(14)=1 and ObjOrder(11)=2.
                    If ShowFlag(ObjI) <> 0 AndAlso BoxPlot.Order(OrderI) = ObjectCode(ObjI) Then
                        BoxPlot.NumObjects = BoxPlot.NumObjects + 1
                        BoxPlot.ObjOrder(BoxPlot.Order(OrderI)) = BoxPlot.NumObjects
                        ShowFlag(ObjI) = 0
                        Exit For
                    End If
                Next ObjI
            Next OrderI
        Next Pass

    End Sub
End Module
End Namespace
