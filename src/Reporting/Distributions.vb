Namespace Reporting
''' <summary>
''' Types declared inside a module are nested types of that module, so their full runtime names
''' include Distributions. Renaming the module or the Reporting namespace changes those names, and
''' with them the type names that the runtime formatters store for the Serializable structures
''' below. Code in the namespace still reaches these types without the module prefix.
''' </summary>
Module Distributions
    ''' <summary>
    ''' Takes the record ByRef because PassData is a structure. With ByVal the new arrays would be
    ''' put on a copy, and the caller's fields would stay as they were. Each ReDim gives an upper
    ''' bound, not a length, so ChartTypes(2) holds three elements (0 to 2) and MatrixGroups(6)
    ''' holds seven. ReDim without Preserve throws away any array already in these fields, so
    ''' calling this on a filled record drops its charts, plots, objects and names. Fields not
    ''' listed here, such as Means3, Grid6D and Scenarios, are left untouched.
    ''' </summary>
    Public Sub AllocateArrays(ByRef d As PassData)
        ReDim d.ChartTypes(2)
        ReDim d.SubgroupCounts(4)
        ReDim d.PlotTypes(2)
        ReDim d.Objects(4)
        ReDim d.Names1(4)
        ReDim d.Names2(4)
        ReDim d.Names3(4)
        ReDim d.MatrixGroups(6)
    End Sub

    ''' <summary>
    ''' This is the working state for the Markov survival calculation: group and hazard settings
    ''' plus per-time and per-subtime arrays. It is a value type, so a plain assignment copies the
    ''' scalar fields but leaves D, Time and SubTime shared with the source. Use Clone when the copy
    ''' will be changed on its own. Being Serializable, its field names and types, and those of
    ''' every type it nests, are part of what the runtime formatters write. Renaming, removing or
    ''' retyping a field therefore breaks reading anything already written.
    ''' </summary>
    <Serializable()> _
    Public Structure PassMarkovType
        Implements ICloneable
        Public D() As Double
        Public NumGroups As Integer            ' Number of Groups
        Public NumIntervals As Integer         ' Number of intervals non-uniform
        Public NumStates As Integer            ' Number of states
        ''' <summary>
        ''' NumTimes, NumSubTimes and NumIntervals are stored apart from Time and SubTime, and
        ''' nothing here ties them to those arrays' bounds. Clone copies both exactly as they stand,
        ''' so a mismatch carries over into the copy.
        ''' </summary>
        Public NumSubTimes As Integer          ' Number of SubTimes used in calculations
        Public NumTimes As Integer             ' Number of intervals uniform
        Public Time() As PassMarkovIterType    ' Time variables, has substructure
        Public SubTime() As PassMarkovIterType
        Public TimeValue_Renamed As Double
        Public Haz1 As Double                  ' First survival hazard rate
        Public Haz2 As Double                  ' Second survival hazard rate
        Public Loss1 As Double
        Public Loss2 As Double
        Public DropIn As Double
        Public NonCompliance As Double
        ''' <summary>
        ''' Returns a boxed copy that shares no array with the source. D is copied value by value,
        ''' and every Time and SubTime entry is cloned in turn. That gives each entry its own Group
        ''' array, and through the group clones its own T0, T and OccProb. The caller has to CType
        ''' the result back to PassMarkovType. An array that is Nothing in the source stays Nothing
        ''' in the copy.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim i, m, b, b1 As Integer
            Dim s As New PassMarkovType
            ' Array.Clone on a Double array copies the values, so the copy's D is independent. A
            ' Nothing D is left as Nothing rather than turned into an empty array.
            If Not (D Is Nothing) Then s.D = CType(D.Clone, Double())
            s.NumGroups = NumGroups
            s.NumIntervals = NumIntervals
            s.NumStates = NumStates
            s.NumSubTimes = NumSubTimes
            s.NumTimes = NumTimes
            If Not (Time Is Nothing) Then
                ' This is the upper bound, not the length. A Time array of five entries gives 4
                ' here, and ReDim s.Time(4) rebuilds five slots. An empty array gives -1, ReDim
                ' then builds an empty array, and the loop does not run.
                i = Time.GetUpperBound(0)
                ReDim s.Time(i)
                For m = 0 To i
                    ' Each entry is cloned rather than assigned because PassMarkovIterType holds
                    ' the Group array. A plain assignment would copy the structure but leave both
                    ' records pointing at one Group array, so a change made through the copy would
                    ' show in the source.
                    s.Time(m) = CType(Time(m).Clone, PassMarkovIterType)
                Next m
            End If
            If Not (SubTime Is Nothing) Then
                b = SubTime.GetUpperBound(0)
                ReDim s.SubTime(b)
                For b1 = 0 To b
                    ' Same per-entry clone as for Time, for the same reason. SubTime is sized on
                    ' its own, so its bound may differ from Time's.
                    s.SubTime(b1) = CType(SubTime(b1).Clone, PassMarkovIterType)
                Next b1
            End If
            ' The remaining fields are plain Doubles, so assignment already gives independent
            ' values.
            s.TimeValue_Renamed = TimeValue_Renamed
            s.Haz1 = Haz1
            s.Haz2 = Haz2
            s.Loss1 = Loss1
            s.Loss2 = Loss2
            s.DropIn = DropIn
            s.NonCompliance = NonCompliance
            Return s
        End Function
    End Structure

    ''' <summary>
    ''' One time step of the Markov calculation: iteration values plus per-group state in Group. Its
    ''' Serializable field names carry the same rule as PassMarkovType.
    ''' </summary>
    <Serializable()> _
    Public Structure PassMarkovIterType
        Implements ICloneable
        Public Group() As PassMarkovGrpType
        Public Phi As Double
        Public Rho As Double
        Public Theta As Double
        Public Gamma As Double
        Public Neta As Double
        Public Tm As Integer
        Public Interval As Integer
        Public Seg As Integer
        ''' <summary>
        ''' Returns a copy that owns its own Group array and, through each group's Clone, its own
        ''' T0, T and OccProb arrays. The result is boxed and must be converted back by the caller.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim i, y As Integer
            ' Declared without New, which is fine for a structure: every field starts at 0 or
            ' Nothing. A Nothing Group therefore stays Nothing in the copy.
            Dim m As PassMarkovIterType
            If Not (Group Is Nothing) Then
                y = Group.GetUpperBound(0)
                ReDim m.Group(y)
                For i = 0 To y
                    ' Group entries hold arrays, so each one is cloned. Assigning them would share
                    ' T0, T and OccProb with the source.
                    m.Group(i) = CType(Group(i).Clone, PassMarkovGrpType)
                Next
            End If
            m.Phi = Phi
            m.Rho = Rho
            m.Theta = Theta
            m.Gamma = Gamma
            m.Neta = Neta
            m.Tm = Tm
            m.Interval = Interval
            m.Seg = Seg
            Return m
        End Function
    End Structure

    ''' <summary>
    ''' Per-group state for one time step. T0 and OccProb are one-dimensional and T is
    ''' two-dimensional. All three are reference arrays, so only Clone separates a copy from its
    ''' source.
    ''' </summary>
    <Serializable()> _
    Public Structure PassMarkovGrpType
        Implements ICloneable
        Public T0() As Double
        Public T(,) As Double
        Public Deaths As Double
        Public Censors As Double
        Public Active As Double
        Public AtRisks As Double
        Public Hazard As Double
        Public P As Double
        Public OccProb() As Double 'Needed to have access to the occupation probabilities.
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim m As New PassMarkovGrpType
            If Not (T0 Is Nothing) Then m.T0 = CType(T0.Clone, Double())
            ' Array.Clone on a two-dimensional array keeps both dimensions and their bounds and
            ' copies every value. A 3 by 4 T comes back as a separate 3 by 4 array.
            If Not (T Is Nothing) Then m.T = CType(T.Clone, Double(,))
            m.Deaths = Deaths
            m.Censors = Censors
            m.Active = Active
            m.AtRisks = AtRisks
            m.Hazard = Hazard
            m.P = P
            If Not (OccProb Is Nothing) Then m.OccProb = CType(OccProb.Clone, Double())
            Return m
        End Function
    End Structure

    ''' <summary>
    ''' Holds report decimal counts and chart layout defaults. Zero means "not set" for every field,
    ''' so a setting that should really be 0 cannot be kept through the helpers below. The structure
    ''' is not marked Serializable, so no Serializable structure can hold one as a field without the
    ''' runtime formatters failing. Its Subs change the instance they are called on; called on a
    ''' copy, they change only that copy.
    ''' </summary>
    Public Structure DefaultSettings
        Public DecimalRptProbs2 As Integer
        Public DecimalMeans3 As Integer
        Public DecimalES2 As Integer
        Public DecimalRatio3 As Integer
        Public DecimalTime2 As Integer
        Public TopMarginDefault As Integer
        Public BottomMarginDefault As Integer
        Public LeftMarginDefault As Integer
        Public RightMarginDefault As Integer
        Public AxisFontSize As Integer
        Public AxisLabelSize As Integer
        Public GridLineTop As Integer
        Public GridLineBottom As Integer
        Public LegendFontSize As Integer
        Public ChartWidth As Integer
        Public ChartHeight As Integer
        Public SymbolSize2 As Integer
        Public SymbolSizeSmall As Integer
        Public SymbolSizeLarge As Integer
        Public LabelOffsetX As Integer
        Public LabelOffsetY As Integer
        Public PlotMarginLeft As Integer
        Public PlotMarginRight As Integer
        Public PlotMarginTop As Integer
        Public TickLength As Integer
        Public TickSpacing As Integer
        Public ColumnGap As Integer
        Public RowGap As Integer
        Public FillAlpha As Integer
        Public EdgeWidth As Integer
        Public ScaleMin As Integer
        Public ScaleMax As Integer

        ''' <summary>
        ''' Replaces each report decimal count that is still 0 with pd, and keeps nonzero values,
        ''' including negative ones. Example: with DecimalMeans3 = 4 and the rest 0,
        ''' FillZeroFields(3) keeps the 4 and sets the other four fields to 3. A pd of 0 leaves the
        ''' zero fields at 0, so a later call with a real value still fills them.
        ''' </summary>
        Public Sub FillZeroFields(ByVal pd As Integer)
            If DecimalRptProbs2 = 0 Then DecimalRptProbs2 = pd
            If DecimalMeans3 = 0 Then DecimalMeans3 = pd
            If DecimalES2 = 0 Then DecimalES2 = pd
            If DecimalRatio3 = 0 Then DecimalRatio3 = pd
            If DecimalTime2 = 0 Then DecimalTime2 = pd
        End Sub

        ''' <summary>
        ''' Fills only fields that are still 0, so values already set survive. Every default used
        ''' here is nonzero, so a second call changes nothing. Negative values count as set and are
        ''' kept. Each field's default depends only on that field, never on another.
        ''' </summary>
        Public Sub ApplyStandardDefaults()
            If TopMarginDefault = 0 Then TopMarginDefault = 80
            If BottomMarginDefault = 0 Then BottomMarginDefault = 81
            If LeftMarginDefault = 0 Then LeftMarginDefault = 82
            If RightMarginDefault = 0 Then RightMarginDefault = 83
            If AxisFontSize = 0 Then AxisFontSize = 15
            If AxisLabelSize = 0 Then AxisLabelSize = 27
            If GridLineTop = 0 Then GridLineTop = 60
            If GridLineBottom = 0 Then GridLineBottom = 61
            If LegendFontSize = 0 Then LegendFontSize = 12
            If ChartWidth = 0 Then ChartWidth = 50
            If ChartHeight = 0 Then ChartHeight = 51
            If SymbolSize2 = 0 Then SymbolSize2 = 70
            If SymbolSizeSmall = 0 Then SymbolSizeSmall = 71
            If SymbolSizeLarge = 0 Then SymbolSizeLarge = 72
            If LabelOffsetX = 0 Then LabelOffsetX = 23
            If LabelOffsetY = 0 Then LabelOffsetY = 24
            If PlotMarginLeft = 0 Then PlotMarginLeft = 62
            If PlotMarginRight = 0 Then PlotMarginRight = 63
            If PlotMarginTop = 0 Then PlotMarginTop = 64
            If TickLength = 0 Then TickLength = 17
            If TickSpacing = 0 Then TickSpacing = 25
            If ColumnGap = 0 Then ColumnGap = 52
            If RowGap = 0 Then RowGap = 53
            If FillAlpha = 0 Then FillAlpha = 54
            If EdgeWidth = 0 Then EdgeWidth = 55
            If ScaleMax = 0 Then ScaleMax = 100
            If ScaleMin = 0 Then ScaleMin = 101
        End Sub

        ''' <summary>
        ''' Nested in the structure, so code outside names it DefaultSettings.ProgressStage.
        ''' NotStarted is 0, the value an unset field of this enum already holds. The stages rise by
        ''' one up to Complete = 5, so ordered comparisons such as stage &gt;= Interim follow the
        ''' declared order.
        ''' </summary>
        Public Enum ProgressStage
            NotStarted = 0
            Initial = 1
            Interim = 2
            Final = 3
            Extended = 4
            Complete = 5
        End Enum
    End Structure

    ''' <summary>
    ''' Result record for a Wilcoxon-type test. The runtime formatters serialize the Object fields
    ''' by whatever type they hold when the record is written, so those values must themselves be
    ''' serializable at that moment.
    ''' </summary>
    <Serializable()> _
    Public Structure WilcoxonType
        Implements ICloneable
        Public AltHypo As Integer
        Public Z As GroupSequentialModule.Hypo2Type
        Public zcc As GroupSequentialModule.Hypo2Type
        Public HypoProb, SumRanks, NumTieSets, NumZeros As Object
        Public Numlowers, Numuppers, MeanRanks, StddevRanks, Multiplicity As Object
        Public BinomProb As GroupSequentialModule.Hypo2Type
        Public ZProb As GroupSequentialModule.Hypo2Type
        Public ZccProb As GroupSequentialModule.Hypo2Type
        Public ExactProb As GroupSequentialModule.Hypo2Type
        ''' <summary>
        ''' Declared Friend while implementing ICloneable.Clone, so code outside this assembly can
        ''' reach it only through an ICloneable reference. The Hypo2Type fields go through their own
        ''' Clone; the Object fields below do not.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim tmp As New WilcoxonType
            tmp.AltHypo = AltHypo
            tmp.Z = CType(Z.Clone, GroupSequentialModule.Hypo2Type)
            tmp.zcc = CType(zcc.Clone, GroupSequentialModule.Hypo2Type)
            ' The nine Object fields are assigned, not cloned. If one holds an array or a class
            ' instance, the copy and the source share it, and a change made through either shows
            ' in both.
            tmp.HypoProb = HypoProb
            tmp.SumRanks = SumRanks
            tmp.NumTieSets = NumTieSets
            tmp.NumZeros = NumZeros
            tmp.Numlowers = Numlowers
            tmp.Numuppers = Numuppers
            tmp.MeanRanks = MeanRanks
            tmp.StddevRanks = StddevRanks
            tmp.Multiplicity = Multiplicity
            tmp.BinomProb = CType(BinomProb.Clone, GroupSequentialModule.Hypo2Type)
            tmp.ZProb = CType(ZProb.Clone, GroupSequentialModule.Hypo2Type)
            tmp.ZccProb = CType(ZccProb.Clone, GroupSequentialModule.Hypo2Type)
            tmp.ExactProb = CType(ExactProb.Clone, GroupSequentialModule.Hypo2Type)
            Return tmp
        End Function
    End Structure

    <Serializable()> _
    Public Structure AccrualType 'PassAccrual.
        ''' <summary>
        ''' Dim inside a Structure declares a Public field.
        ''' </summary>
        Dim something As Double
    End Structure

    ''' <summary>
    ''' Line drawn on a plot. X1, X2, Y1 and Y2 are world coordinates kept as text, so they must be
    ''' parsed before use. CDbl and Double.Parse follow the current culture, so under a
    ''' comma-decimal culture the text "1.5" reads as 15.
    ''' </summary>
    <Serializable()> _
    Public Structure ActiveLineStructurePASS 'used for plotting.
        Dim Version As Integer    'Version Number to allow old versions to be read correctly.
        Dim Active As Integer     'Is the line active?
        Dim Line As LineGroupsStructurePASS 'LineGroupsStructure
        Dim LineAddEnds As LegendStructures.LineAddEndsType
        Dim X1 As String          'x-coordinate of the start of the line in world coordinates
        Dim X2 As String          'x-coordinate of the end of the line in world coordinates
        Dim Y1 As String          'y-coordinate of the start of the line in world coordinates
        Dim Y2 As String          'y-coordinate of the end of the line in world coordinates
    End Structure

    ''' <summary>
    ''' Settings and drawing state for one plot axis. The fields after the blank line, AX0 to
    ''' ADirection, are described as drawing-time helpers, but they are still Public and are
    ''' serialized with the rest.
    ''' </summary>
    <Serializable()> _
    Public Structure AxisParmsTypePASS 'axis parameters used for plotting.
        Dim Version As Integer         'Version number so old versions can be read and converted correctly.
        Dim Active As Integer          'Is each axis active? If not, don't use.
        Dim Begin As Integer           'Where does the axis start?
        Dim Color As Integer           'What color is the axis line?
        Dim CrossesAxis As String      'Which axis does this axis cross?
        Dim DataBar As LegendStructures.Bar0Type 'Determines if the axis should be a bar and holds the bar
        Dim DataTick As DataTickmarkStructurePASS 'stores the type of tickmark along the labeled values on the axis
        Dim DataTickLength As Integer 'Tickmark length for data tickmarks
        Dim EndPt As Integer           'The last pixel inside the plot rectangle (min=0)
        Dim GridMajor As GridParmsTypePASS 'Gridpattern, color, active, and width
        Dim GridMinor As GridParmsTypePASS
        Dim Intercept As Double        'y-intercept of the axis in world coordinates
        Dim Label As TextLineStructurePASS
        Dim Level1 As Integer          'The first pixel inside the axis rectangle along the length of the axis
        Dim Level2 As Integer          'The last pixel inside the axis rectangle along the length of the axis
        Dim Line As LineGroupsStructurePASS
        Dim LineAddEnds As LegendStructures.LineAddEndsType
        Dim LogBaseId As Integer       'ID number of the base for this log-scaled axis
        Dim LogBaseIdOpposite As Integer 'ID number of the base for the opposite axis
        Dim LogFormat As Integer       'Format of the log label on this axis
        Dim LogScaleActive As Integer  'is this axis a log scale?
        Dim Maximum As Double          'data value at the end of the axis
        Dim Minimum As Double          'data value at the beginning of the axis
        Dim PositionLabel As Integer      'Position to the axis label
        Dim ProbScale As Integer
        Dim ProbShape As Double
        Dim Ref As RefStructurePASS       'the reference markings along the values on the axis
        Dim RotationLabel As Integer      'angle in degrees counter-clockwise to write the label
        Dim Scale As Integer           'Type of scaling on the axis
        Dim ScaleOpposite As Integer   'Type of scaling on the opposite axis
        Dim Slope As Double            'slope of the axis in world coordinates
        Dim TickInfo As LegendStructures.TickInfoStructure
        Dim TickMajor As TickmarkStructurePASS   'major tickmarks
        Dim TickMinor As TickmarkStructurePASS   'minor tickmarks
        Dim WhichAxis As Integer       'Identifies which axis this is.
        Dim Width As Integer           'line width

        'These helper variables are only used internally while the graph is being drawn.
        Dim AX0 As Integer         'x-coordinate of beginning of the axis
        Dim AX1 As Integer         'x-coordinate of first pixel inside of the axis
        Dim AY0 As Integer         'y-coordinate of first pixel inside of the axis
        Dim AY1 As Integer         'y-coordinate of beginning of the axis
        Dim ADirection As Integer  'direction the axis numbers are increasing (1=positive meaning ascending)
    End Structure

    ''' <summary>
    ''' Wrappers that each keep one hold record in a field named H. Assigning a wrapper copies H's
    ''' scalar fields but shares its arrays.
    ''' </summary>
    <Serializable()> _
    Public Structure BetaHold1Type 'used in PassBoot
        Dim H As BetaHoldType
    End Structure

    <Serializable()> _
    Public Structure BetaHold1Typeb 'used in PassBoot
        Dim H As BetaHoldTypeb
    End Structure

    <Serializable()> _
    Public Structure BetaHold1Typec 'used in PassBoot
        Dim H As BetaHoldTypec
    End Structure

    ''' <summary>
    ''' Bootstrap hold record with one-dimensional trial arrays. The b variant uses
    ''' three-dimensional trial arrays. The c variant uses two-dimensional trial arrays, a
    ''' one-dimensional Status and MCSimOutTypec. The three are distinct types and cannot be
    ''' assigned to one another.
    ''' </summary>
    <Serializable()> _
    Public Structure BetaHoldType 'Used in PassBoot
        Dim AlphaTrial() As Double
        Dim BetaTrial() As Double
        Dim PowerTrial() As Double
        Dim Status(,) As Integer
        Dim Sim As MCSimOutType
        Dim SimCI() As EstimateTypes.ConLimType
    End Structure

    <Serializable()> _
    Public Structure BetaHoldTypeb 'Used in PassBoot
        Dim AlphaTrial(,,) As Double
        Dim BetaTrial(,,) As Double
        Dim PowerTrial(,,) As Double
        Dim Status(,) As Integer
        Dim Sim As MCSimOutType
        Dim SimCI() As EstimateTypes.ConLimType
    End Structure

    <Serializable()> _
    Public Structure BetaHoldTypec 'Used in PassBoot
        Dim AlphaTrial(,) As Double
        Dim BetaTrial(,) As Double
        Dim PowerTrial(,) As Double
        Dim Status() As Integer
        Dim Sim As MCSimOutTypec
        Dim SimCI() As EstimateTypes.ConLimType
    End Structure

    ''' <summary>
    ''' Box plot drawn along a plot border. Its Show fields are Integer flags, so the rule for
    ''' testing flags against 0 applies.
    ''' </summary>
    <Serializable()> _
    Public Structure BorderBoxPlotTypePASS
        Dim Version As Integer         'Version Number to allow old versions to be read correctly.
        Dim Active As Integer          'Are there box_whisker plots along this border?
        Dim BoxWidth As Integer
        Dim Fence As LineGroupsStructurePASS
        Dim FenceAddEnds As LegendStructures.LineAddEndsType
        Dim FenceColorSource As Integer
        Dim BoxFill As LegendStructures.FillStructure
        Dim BoxFillColorSource As Integer
        Dim BoxFillTransparency As Integer
        Dim BoxFrame As LineGroupsStructurePASS
        Dim BoxFrameAddEnds As LegendStructures.LineAddEndsType
        Dim BoxFrameColorSource As Integer
        Dim GroupType As Integer
        Dim MarginBetween As Integer
        Dim MarginInside As Integer
        Dim MarginOutside As Integer
        Dim Median As LineGroupsStructurePASS
        Dim MedianAddEnds As LegendStructures.LineAddEndsType
        Dim MedianColorSource As Integer
        Dim MultInnerFence As Double
        Dim MultOuterFence As Double
        Dim OutSize As Integer
        Dim OutSizeSev As Integer
        Dim OutTransparency As Integer
        Dim OutTransparencySev As Integer
        Dim OutColor As Integer
        Dim OutColorSev As Integer
        Dim PlotFrame As LineGroupsStructurePASS
        Dim PlotFrameAddEnds As LegendStructures.LineAddEndsType
        Dim PlotFill As LegendStructures.FillStructure
        Dim PlotFillTransparency As Integer
        Dim Position As Integer
        Dim ShowFence As Integer
        Dim ShowBoxFill As Integer
        Dim ShowBoxFrame As Integer
        Dim ShowMedian As Integer
        Dim ShowOutliers As Integer
        Dim ShowOutliersSev As Integer
        Dim ShowPlotFrame As Integer
        Dim ShowPlotFill As Integer
        Dim VertHort As Integer
        Dim GroupStart As Integer
        Dim N As Integer
        Dim NumGroups As Integer
        Dim NumGroupsActive As Integer
        Dim XMin As Double
        Dim XMax As Double
        Dim Bound1 As Integer
        Dim Bound2 As Integer
        Dim BottomEdge As Integer
        Dim LeftEdge As Integer
        Dim RightEdge As Integer
        Dim TopEdge As Integer
        Dim BoxLeftOrTop As Integer
        Dim FrameLeftOrTop As Integer
        Dim FrameRightOrBottom As Integer
        Dim PercentileType As Integer
        Dim FrameWidth As Integer
        Dim Space As Integer
    End Structure

    <Serializable()> _
    Public Structure BorderDTraceTypePASS
        Dim Version As Integer         'Version Number to allow old versions to be read correctly.
        Dim Active As Integer
        Dim DTFrame As LineGroupsStructurePASS
        Dim DTFrameAddEnds As LegendStructures.LineAddEndsType
        Dim DTFill As LegendStructures.FillStructure
        Dim DTFillTransparency As Integer
        Dim DTraceType As Integer
        Dim Faces As Integer
        Dim FillColorSource As Integer
        Dim LeftOrTop As Integer
        Dim LineColorSource As Integer
        Dim MarginInside As Integer
        Dim MarginOutside As Integer
        Dim NumCalcs As Integer
        Dim PcntData As Integer
        Dim PlotFrame As LineGroupsStructurePASS
        Dim PlotFrameAddEnds As LegendStructures.LineAddEndsType
        Dim PlotFill As LegendStructures.FillStructure
        Dim PlotFillTransparency As Integer
        Dim PolygonFillType As Integer
        Dim Position As Integer
        Dim ShowFrameBaseOnly As Integer
        Dim ShowDTFrame As Integer
        Dim ShowDTFill As Integer
        Dim ShowPlotFrame As Integer
        Dim ShowPlotFill As Integer
        Dim VertHort As Integer
        Dim Width As Integer
        Dim N As Integer
        Dim NumGroups As Integer
        Dim Bound1 As Integer
        Dim Bound2 As Integer
        Dim XMin As Double
        Dim XMax As Double
        Dim MaxCount As Integer
        Dim MaxCountX As Double
        Dim BottomEdge As Integer
        Dim LeftEdge As Integer
        Dim RightEdge As Integer
        Dim TopEdge As Integer
    End Structure

    <Serializable()> _
    Public Structure BorderDotPlotTypePASS 'used for plotting.
        Dim Version As Integer         'Version Number to allow old versions to be read correctly.
        Dim Active As Integer

        Dim DotFill As LegendStructures.FillStructure
        Dim DotColorSource As Integer
        Dim DotTransparency As Integer
        Dim DotSize As Integer
        Dim DotStyle As Integer
        Dim Fill As LegendStructures.FillStructure
        Dim FillTransparency As Integer
        Dim Frame As LineGroupsStructurePASS
        Dim FrameAddEnds As LegendStructures.LineAddEndsType
        Dim GroupType As Integer
        Dim LeftOrTop As Integer
        Dim MarginInside As Integer
        Dim MarginOutside As Integer
        Dim Position As Integer
        Dim Space As Integer
        Dim ShowFill As Integer
        Dim ShowFrame As Integer
        Dim VertHort As Integer
        Dim Width As Integer
        Dim N As Integer
        Dim XMin As Double
        Dim XMax As Double
        Dim Bound1 As Integer
        Dim Bound2 As Integer
        Dim BottomEdge As Integer
        Dim LeftEdge As Integer
        Dim RightEdge As Integer
        Dim TopEdge As Integer
        Dim FrameWidth As Integer
    End Structure

    ''' <summary>
    ''' NumBars and NumBinsStr are text while NumBins is an Integer, and nothing here keeps them in
    ''' step.
    ''' </summary>
    <Serializable()> _
    Public Structure BorderHistoTypePASS
        Dim Version As Integer         'Version Number to allow old versions to be read correctly.
        Dim Active As Integer
        Dim Faces As Integer
        Dim FillColorSource As Integer
        Dim LineColorSource As Integer
        Dim HistoType As Integer
        Dim HistoFrame As LineGroupsStructurePASS
        Dim HistoFrameAddEnds As LegendStructures.LineAddEndsType
        Dim HistoFill As LegendStructures.FillStructure
        Dim HistoFillTransparency As Integer
        Dim LeftOrTop As Integer
        Dim MarginInside As Integer
        Dim MarginOutside As Integer
        Dim NumBars As String
        Dim PlotFrame As LineGroupsStructurePASS
        Dim PlotFrameAddEnds As LegendStructures.LineAddEndsType
        Dim PlotFill As LegendStructures.FillStructure
        Dim PlotFillTransparency As Integer

        Dim Position As Integer
        Dim ShowFrameBaseOnly As Integer
        Dim ShowHistoFrame As Integer
        Dim ShowHistoFill As Integer
        Dim ShowPlotFrame As Integer
        Dim ShowPlotFill As Integer
        Dim VertHort As Integer
        Dim Width As Integer
        Dim N As Integer 'number of points used for the border
        Dim NumGroups As Integer
        Dim NumGroupsActive As Integer
        Dim Bound1 As Integer
        Dim Bound2 As Integer
        Dim XMin As Double
        Dim XMax As Double
        Dim NumBinsStr As String
        Dim NumBins As Integer
        Dim BinWidth As Double
        Dim MaxCount As Integer
        Dim MaxCountX As Double
        Dim BottomEdge As Integer
        Dim LeftEdge As Integer
        Dim RightEdge As Integer
        Dim TopEdge As Integer
    End Structure

    ''' <summary>
    ''' Confidence interval input record. Most numeric inputs, such as Mean1Str and Sigma1str, are
    ''' kept as text and follow the culture rule when parsed.
    ''' </summary>
    <Serializable> _
    Public Structure CIOnePropType 'Used when calculating a confidence interval
        Dim Sim1 As SimType
        Dim SType As Integer
        Dim Mean1Str As String
        Dim Mean2Str As String
        Dim Sigma1str As String
        Dim Sigma2str As String
        Dim UseR As Integer 'Use R (n-1) instead of P
        Dim TestType As Integer 'CI type
        Dim TestName0 As String 'Test name head
        Dim TestName1 As String 'Portion that varies with TestType
        Dim TestName As String 'LongName
        Dim HighMeans As Integer 'Highest Mean is assigned to Group 1.  Group 2 has the lower mean.
        Dim CC As Integer 'CI Type
        Dim CC1 As Integer
        Dim PrecStr As String
        Dim PrecProbStr As String
        Dim SDSource As Integer 'Use the sample standard deviation (computed from the sample itself) or 1
        '                     when searching for the minimum N and widths.
        Dim SDSS As Double

        ''' <summary>
        ''' Sides is a Double here but an Integer in PASSLogRank3Type. Copying it into the Integer
        ''' field rounds to even.
        ''' </summary>
        Dim Sides As Double
        Dim Pstr As String
        Dim P1Str As String
        Dim RSquaredstr As String
        Dim PopN As Double
        Dim B0 As Double
        Dim DiffStr As String
        Dim SXstr As String
        Dim SYstr As String
        Dim Method As Integer
        Dim AlphaStr As String
        Dim BetaStr As String
        Dim N1Str As String 'Used with PassBtest1 for equivalence intervals
        Dim N2Str As String 'Used with PassBtest1 for equivalence intervals
        Dim SigmasKnown As Integer 'Used in PassMeans to note if sigmas are known
        Dim SigmasEqual As Integer 'Used in PassT to note if sigmas are equal
        Dim NsEqual As Integer 'Used in PassT and PassMeans to note if the n's are equal
        Dim AltHypo As Integer
        Dim Nonparm As Integer 'Nonparametric or Parametric
        Dim SolveFor As Integer
        Dim HortAxis As Integer
        Dim Grouping As Integer
        Dim Search As Integer
        Dim Statement As Integer 'Text
        Dim ShowReports As Integer
        Dim ShowDefs As Integer
        Dim ShowDetail As Integer 'Used in PassLogRank1
        Dim ShowRef As Integer
        Dim DecimalRptProbs As Integer
        Dim DecimalMeans As Integer
        Dim DecimalES As Integer
        Dim DecimalRatio As Integer
        Dim DecimalTime As Integer 'Used in PassLogRank1
        Dim DecimalBound As Integer 'Used in PassLogRank1
        Dim DecimalInfo As Integer 'Used in PassLogRank1
        Dim C As Reporting2.PassChartType
        Dim P As Reporting2.PassPlotType
    End Structure

    <Serializable()> _
    Public Structure CauchyType 'Used in PassWilcon.
        Dim Init As Integer
        Dim A As Double
        Dim B As Double
        Dim C As Double
        Dim W As Double
        Dim Ac As Double
        Dim BC As Double
        Dim H As Double
        Dim P As Double
    End Structure

    ''' <summary>
    ''' Trend test inputs and working sums. Contrast, Mean, Ri, D, Ni, Prop and PropSet are arrays
    ''' shared by copies of the record. numgroups and ArrayN are stored apart from them and must be
    ''' updated when any of them is resized.
    ''' </summary>
    <Serializable()> _
    Public Structure CochArmitageType
        Dim AlphaStr As String
        Dim BetaStr As String
        Dim C As Reporting2.PassChartType 'chart structure used to draw the chart
        Dim CFlag As Integer 'Used to exclude complementary factors.
        Dim Contrast() As Double 'Holds the Ri's when a combinations of groups is being tested
        Dim ContrastStr As String 'used to indicate the which Resp rates were tested
        Dim DecimalDose As Integer
        Dim DecimalP As Integer  'Decimals in P-values.
        Dim DecimalRptProbs As Integer 'Decimal places to show the probabilities.
        Dim Grouping As Integer       'Xs in groups or separate columns.
        Dim HortAxis As Integer   'Is the analysis axis horizontal or vertical
        Dim KStr As String
        Dim MCType_Renamed As Integer
        Dim Mean() As Double        'Current group means/Pprops
        Dim MinDiffStr As String 'Smallest difference in means to be detected.
        Dim NPatternStr As String
        Dim NStr As String
        Dim P As Reporting2.PassPlotType  'plot structure used to draw the plot
        Dim Precision As Double
        Dim Term As LogLinearModels.MTermType
        Dim Ri() As Double
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowRef As Integer
        Dim ShowReports As Integer
        Dim SmFlag As Integer
        Dim SolveFor As Integer
        Dim Statement As Integer
        Dim TestType As Integer
        Dim TestStr As String
        Dim AltHyp As Integer
        Dim AltHypTypeStr As String
        Dim AltHypStr As String
        Dim DeltaStr As String
        Dim Propstr As String
        Dim Dosestr As String
        Dim D() As Double
        Dim Ni() As Double
        Dim Prop() As Double
        Dim PropSet() As Double
        Dim AveProp As Double
        Dim numgroups As Integer 'Number of ris
        Dim ArrayN As Integer
        Dim Delta As Double
        Dim SumN As Integer
        Dim SumDN As Double
        Dim Dbar As Double
        Dim SumD As Double
        Dim SumNDD As Double
        Dim N1 As Integer
        Dim SumNPDD As Double
        Dim SumNP As Double
        Dim Pprob As Double
        Dim Qprob As Double
        Dim VarU0 As Double
        Dim VarU As Double
        Dim ZAlpha As Double 'Zprob(alpha)
        Dim MaxGroupNExact As Integer 'If the group N is greater then use approx.
        Dim MaxMultNExact As Integer 'If the multiplicty is greater than use approx.
        Dim EqualSpaceDose As Integer
    End Structure

    <Serializable()> _
    Public Structure DataTickmarkStructurePASS 'type of tickmark on the labeled values on an axis
        Dim Version As Integer     'Version number so old versions can be read and converted correctly.
        Dim Active As Integer      'is there a tickmark to be displayed at the labeled values?
        Dim Tick As TickmarkStructurePASS 'tickmark used at the labeled values
    End Structure

    <Serializable()> _
    Public Structure ExtraLineStructurePASS 'used for plotting.
        Dim Active As Integer  'Is the line active?
        Dim Label As String
        Dim Line As LineGroupsStructurePASS 'LineGroupsStructure
        Dim LineDirection As Integer   'Vertical or horizonal
        Dim Value As Double
    End Structure

    <Serializable()> _
    Public Structure GridParmsTypePASS
        Dim Version As Integer      'Version number so old versions can be read and converted correctly.
        Dim Line As LineGroupsStructurePASS 'contains patterns, widths, etc of the major gridlines along this axis
        Dim LineAddEnds As LegendStructures.LineAddEndsType
        Dim Color As Integer
        Dim Pattern As Integer
        Dim Active As Integer   'are gridlines active?
        Dim Width As Integer    'width of gridlines
    End Structure

    ''' <summary>
    ''' Kappa input record. It has many fields in common with CochArmitageType but is a distinct
    ''' type, so values move between them only field by field.
    ''' </summary>
    <Serializable()> _
    Public Structure KappaType
        Dim AlphaStr As String
        Dim BetaStr As String
        Dim C As Reporting2.PassChartType 'chart structure used to draw the chart
        Dim CFlag As Integer 'Used to exclude complementary factors.
        Dim DecimalDose As Integer
        Dim DecimalP As Integer  'Decimals in P-values.
        Dim DecimalRptProbs As Integer 'Decimal places to show the probabilities.
        Dim Grouping As Integer       'Xs in groups or separate columns.
        Dim HortAxis As Integer   'Is the analysis axis horizontal or vertical
        Dim KStr As String
        Dim MinDiffStr As String 'Smallest difference in means to be detected.
        Dim NStr As String
        Dim P As Reporting2.PassPlotType  'plot structure used to draw the plot
        Dim Precision As Double
        Dim Term As LogLinearModels.MTermType
        Dim Ri() As Double
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowRef As Integer
        Dim ShowReports As Integer
        Dim SolveFor As Integer
        Dim Statement As Integer
        Dim TestType As Integer
        Dim TestStr As String
        Dim AltHyp As Integer
        Dim AltHypTypeStr As String
        Dim AltHypStr As String
        Dim Propstr As String
        Dim Kappa1str As String
        Dim Kappa0str As String
        Dim Prop() As Double
        Dim PropSet() As Double
        Dim AveProp As Double
        Dim numgroups As Integer 'Number of ris
        Dim ArrayN As Integer
        Dim Delta As Double
        Dim Search As Integer
        Dim N1 As Integer
        Dim ZAlpha As Double 'Zprob(alpha)
    End Structure

    <Serializable()> _
    Public Structure LegendGroupTypePASS
        Dim TxT As TextLineStructurePASS
        Dim Title As TextLineStructurePASS
        ''' <summary>
        ''' These Custom, Show and similar Integer fields are used as flags. CInt(True) is -1 in
        ''' Visual Basic, so a flag filled from a Boolean should be tested against 0 rather than
        ''' against 1.
        ''' </summary>
        Dim CustomFont As Integer         'true if custom legend group font has been set
        Dim CustomLabel As Integer        'true if custom legend group label has been set
        Dim CustomLayout As Integer       'true if the layout for this legend group has been changed by the user
        Dim CustomLength As Integer       'true if custom legend group length has been set
        Dim CustomSize As Integer         'true if custom legend group symbol size has been set
        Dim CustomWidth As Integer        'true if custom legend group width has been set
        Dim CustomTitle As Integer        'true if custom legend group title has been set
        Dim RefLineLabel As String      'label used in the legend for the reference lines
        Dim NewColumn As Integer          'is this group going to go at the top of the new column for this section?
        Dim Show As Integer 'do we show the Legend Group
        Dim ShowByGroups As Integer
        Dim ShowSymbols As Integer
        Dim SymbolSize As Integer
        Dim TWidth As Single    'width of the text that is to be drawn with this legend group
        Dim THeight As Single   'height of the text that is to be drawn with this legend group
        Dim TitleWidth As Single 'width of the title of this legend group
        Dim TitleHeight As Single 'height of the title of this legend group
        Dim Width As Integer
        Dim Length As Integer 'length of the line in the legend
        Dim LabelOrder As Integer 'order in which labels are placed in legend
        Dim CombiningText As String
        Dim LineLength As Single
        Dim LineWidth As Single
        Dim SymRadius As Single 'radius of the circle used in the symbol
        Dim SymWidth As Single 'width of the square used in the symbol
        Dim SymRadiusTrend As Single 'radius of the circle used in the symbol in trend section of legend
        Dim ShowVertSpace As Integer
        Dim VerticalSpace As Integer 'The vertical space between the Group Labels
    End Structure

    ''' <summary>
    ''' Legend layout and contents. NumGLab, NumSLab, NumTLab, NumVLab and NumEntries are stored
    ''' apart from the GLab, SLab, TLab, VLab and Entry arrays. Nothing here keeps a count equal to
    ''' its array's size, so resizing an array means updating its count as well.
    ''' </summary>
    <Serializable()> _
    Public Structure LegendTypePASS 'used for plotting.
        Dim Version As Integer      'Version number so old versions can be read and converted correctly.
        Dim Active As Integer       'Is there any text inside the legend?
        Dim ActiveOnlyIfMultiGroups As Integer
        Dim EntryDirection As Integer
        Dim EntryOrder() As Integer
        Dim Fill As LegendStructures.FillStructure   'fill pattern along the inside of the axis
        Dim Frame As LineGroupsStructurePASS 'line pattern and colors along the outside of the legend
        Dim FrameAddEnds As LegendStructures.LineAddEndsType
        Dim GLab() As LegendGroupTypePASS
        ''' <summary>
        ''' Integer() after the name declares the same type as GroupOrder() would; it is an Integer
        ''' array like EntryOrder.
        ''' </summary>
        Dim GroupOrder As Integer()
        Dim GLabColorSource As Integer
        Dim GLabTextSource As Integer
        Dim GLabDisplayAsSquares As Integer
        Dim GLabUseActualSymSize As Integer
        Dim VertSpacingType As Integer
        Dim Height As Integer       'line space between text lines in LineSpacings.
        Dim Inside As Integer       'Place legend inside or outside.
        Dim Label As TextLineStructurePASS 'Type of font of the labels along this legend.
        Dim Label2 As TextLineStructurePASS 'Label for the custom legend
        Dim Left As Integer         'Pixel position of the left edge
        Dim MarginInsideBetweenColumns As Integer
        Dim MarginInsideBetweenSymText As Integer
        Dim MarginInsideBottom As Integer
        Dim MarginInsideLeft As Integer
        Dim MarginInsideRight As Integer
        Dim MarginInsideTop As Integer
        Dim MarginLeft As Integer  'margin outside the left of the legend.
        Dim MarginRight As Integer  'margin outside the right of the legend.
        Dim MarginTop As Integer
        Dim MarginBottom As Integer
        Dim MarginBetweenRowSections As Integer
        Dim MaxTHeight As Single
        Dim MaxBoxHeight As Single 'The maximum height of any of the Legend groups
        Dim TWidthTitle As Single
        Dim THeightTitle As Single
        Dim NumGLab As Integer
        Dim NumGroups As Integer
        Dim NumSLab As Integer 'Number of Symbol Legend labels.
        Dim NumTLab As Integer  'Number of trend legend labels active.
        Dim NumVLab As Integer 'Number of labels along vertical lines of plot.
        Dim NumColumns As Integer 'number of columns to use to draw the legend (input)
        Dim Order As Integer

        Dim Position As Integer     'General position of the legend around the plot (input)
        Dim ShiftH As Integer       'Number of pixels to move the position of the left side the legend horizontally (input)
        Dim ShiftV As Integer       'Number of pixels to move the position of the top the legend vertically (input)
        Dim ShowGroups As Integer
        Dim ShowFrame As Integer    'is the frame active for the legend
        Dim ShowFill As Integer
        Dim SLab() As LegendGroupTypePASS 'Symbol
        Dim SLabColorSource As Integer
        Dim SLabDisplayAsSquares As Integer
        Dim SLabUseActualSymSize As Integer

        Dim SpacingAfter As Integer 'extra spaces to insert after this legend group label when drawing
        Dim SpacingBefore As Integer 'extra spaces to insert before this legend group label when drawing
        Dim TLab() As LegendGroupTypePASS 'Trend
        Dim TLabColorSource As Integer
        Dim TLabWidthSource As Integer
        Dim Top As Integer          'Pixel position of the top edge
        Dim Transparency As Integer
        Dim VLab() As LegendGroupTypePASS 'vertical
        Dim VLabColorSource As Integer
        Dim VLabWidthSource As Integer
        Dim Width As Integer
        Dim NumSections As Integer  'number of sections to output in the legend (output)
        Dim SectionCount() As Integer 'array of the number of labels in each section that will be displayed (output)
        Dim VertPosition As Integer
        Dim HortPosition As Integer
        Dim NumEntries As Integer   '# entries currently
        Dim EntryId As Integer      ' unique number assigned to each entry in the Entry array
        Dim Entry() As LegendStructures.LegendEntryStructure  'array that holds everything to be displayed in the legend
        Dim Orientation As Integer  'general orientation of the legend (left, right, top, bottom, etc)
        Dim ShowLegend As Integer   ' Whether to show the legend.
    End Structure

    <Serializable()> _
    Public Structure Line1TypePASS 'used for plotting.
        Dim Version As Integer     'Version number so old versions can be read and converted correctly.
        Dim Active As Integer      'Is the line active?
        Dim Line As LineGroupsStructurePASS
        Dim LineAddEnds As LegendStructures.LineAddEndsType
        Dim Txt As String      'label to put on the line
    End Structure

    <Serializable()> _
    Public Structure LineFormatStructure 'used to contain formatting information regardless of type.

        Dim FillType As Integer
        Dim Fill As LegendStructures.FillStructure
        Dim StyleType As Integer
        Dim Style As LegendStructures.LineStyleStructure
        Dim Transparency As Integer
        Dim TransparencyType As Integer

        Dim WidthType As Integer
        Dim Version As Integer     'Version Number to allow old versions to be read correctly.
    End Structure

    ''' <summary>
    ''' NumGroups counts active groups and is stored apart from the Group array. An array longer
    ''' than NumGroups is allowed by these fields, so loops should use the count that the drawing
    ''' code relies on.
    ''' </summary>
    <Serializable()> _
    Public Structure LineGroupsStructurePASS 'type used for plotting
        Dim Version As Integer     'Version number so old versions can be read and converted correctly.
        Dim Active As Integer      'Are the groups or default line to be used?
        Dim NumGroups As Integer   'Number of active groups in group array
        Dim Grp As Integer
        Dim Group() As LineFormatStructure 'array that contains line or symbol properties for each group
        Dim DisplayOrientation As Integer
    End Structure

    <Serializable()> _
    Public Structure LineTypePASS    'type used for plotting lines.

        Dim Version As Integer     'Version number so old versions can be read and converted correctly.
        Dim Active As Integer      'is the line active?
        Dim Alpha As Double
        Dim Length As Integer      'Length of the line in device coordinates
        Dim Line As LineGroupsStructurePASS 'LineGroupsStructure
        Dim LineAddEnds As LegendStructures.LineAddEndsType
        Dim NumCalcs As Integer    'number of points on the line that are calculated to make the line
        Dim Option1 As Integer
        Dim Option2 As Integer
        Dim Option3 As Integer
        Dim PN As LegendStructures.PenType
        Dim X0 As Integer 'x-coordinate of beginning of line
        Dim X1 As Integer 'x-coordinate of second point in line
        Dim Y0 As Integer 'y-coordinate of beginning of line
        Dim Y1 As Integer 'y-coordinate of second point in line
    End Structure

    ''' <summary>
    ''' Probability working record. InitFlag is stored with the arrays, so a copy reports itself
    ''' initialised while still sharing those arrays with the source.
    ''' </summary>
    <Serializable()> _
    Public Structure MCProbType
        Dim A() As Double
        Dim AH() As Double
        Dim B() As Double
        Dim Bh() As Double
        Dim C() As Double
        Dim CCEps As Double
        Dim DFerror As Double
        Dim DFError2 As Double
        Dim DFErrorMax As Double
        Dim DEps As Double
        Dim Fact1() As Double
        Dim Fact2() As Double
        Dim LGDFE As Double
        Dim IFact As Integer
        Dim InitFlag As Integer
        Dim MaxIters As Integer
        Dim NDim As Integer
        Dim PD As Integer
        Dim Ph() As Double
        Dim Pl() As Double
        Dim Precision As Integer
        Dim Sqr2 As Double
        Dim Wh() As Double
        Dim WhLn() As Double
        Dim Wl() As Double
        Dim ZH() As Double
    End Structure

    ''' <summary>
    ''' Detail counts with two-dimensional NCount and PCount. MCSimDetailTypec has the same fields
    ''' with one-dimensional NCount and PCount, so the two cannot be assigned to each other.
    ''' </summary>
    <Serializable()> _
    Public Structure MCSimDetailType
        Dim NCount(,) As Integer
        Dim PCount(,) As Integer
        Dim Cnt(,) As Integer
        Dim Pairs() As Integer
    End Structure

    <Serializable()> _
    Public Structure MCSimDetailTypec
        Dim NCount() As Integer
        Dim PCount() As Integer
        Dim Cnt(,) As Integer
        Dim Pairs() As Integer
    End Structure

    <Serializable()> _
    Public Structure MCSimOutType
        Dim Al() As MCSimDetailType
        Dim Pwr() As MCSimDetailType
    End Structure

    <Serializable()> _
    Public Structure MCSimOutTypec
        Dim Al() As MCSimDetailTypec
        Dim Pwr() As MCSimDetailTypec
    End Structure

    ''' <summary>
    ''' Pixel positions are Integer device coordinates, while XMin to YMax and the slopes are Double
    ''' world coordinates. Rounding happens wherever one is turned into the other.
    ''' </summary>
    <Serializable()> _
    Public Structure MetaTypePASS 'type used for plotting plots or pieces of plots.

        Dim Version As Integer     'Version number so old versions can be read and converted correctly.
        Dim AxisTop As Integer     'top of axis in device coordinates
        Dim AxisBottom As Integer  'bottom of axis in device coordinates
        Dim AxisLeft As Integer    'left of axis in device coordinates
        Dim AxisRight As Integer   'right of axis in device coordinates

        Dim PlotTop As Integer     'top of the plot rectangle
        Dim PlotBottom As Integer  'bottom of the plot rectangle
        Dim PlotLeft As Integer    'left of the plot rectangle
        Dim PlotRight As Integer   'right of the plot rectangle

        Dim ExtendXLeft As Integer           'contains how much the x-axis needs to be extended on the left.
        Dim ExtendXRight As Integer          'contains how much the x-axis needs to be extended on the right
        Dim ExtendXLeftActive As Integer     'whether to extend the x-axis left or not.
        Dim ExtendXRightActive As Integer    'whether to extend the x-axis right or not.
        Dim ExtendYTop As Integer            'contains how much the y-axis needs to be extended on the top.
        Dim ExtendYBottom As Integer         'contains how much the y-axis needs to be extended on the bottom.
        Dim ExtendYTopActive As Integer      'whether to extend the y-axis top or not.
        Dim ExtendYBottomActive As Integer   'whether to extend the y-axis bottom or not.

        Dim AxisActiveTop As Integer       'top of active pixels on axis in device coordinates
        Dim AxisActiveBottom As Integer    'bottom of active pixels on axis in device coordinates
        Dim AxisActiveLeft As Integer      'left of active pixels on axis in device coordinates
        Dim AxisActiveRight As Integer     'right of active pixels on axis in device coordinates

        Dim AxisLineTop As Integer         'pixel of the top of the axis line in device coordinates
        Dim AxisLineBottom As Integer      'pixel of the bottom of the axis line in device coordinates
        Dim AxisLineLeft As Integer        'pixel of the left of the axis line in device coordinates
        Dim AxisLineRight As Integer       'pixel of the right of the axis line in device coordinates

        Dim AxisLabelTop As Integer        'pixel of the top of the axis labels in device coordinates
        Dim AxisLabelBottom As Integer     'pixel of the bottom of the axis labels in device coordinates
        Dim AxisLabelLeft As Integer       'pixel of the left of the axis labels in device coordinates
        Dim AxisLabelRight As Integer      'pixel of the right of the axis labels in device coordinates

        Dim AxisExactTop As Integer
        Dim AxisExactBottom As Integer
        Dim AxisExactLeft As Integer
        Dim AxisExactRight As Integer

        Dim Bottom As Integer      'bottom of the metafile
        Dim InterceptX As Double   'intercept of the X axis in world coordinates
        Dim InterceptY As Double   'intercept of the Y axis in world coordinates
        Dim LegendTop As Integer   'top of the legend in device coordinates
        Dim LegendLeft As Integer  'left of the legend in device coordinates
        Dim LegendLength As Integer 'length of the legend
        Dim Placement As Integer 'used for multiple plots in the same meta file.

        Dim RightEdge As Integer   'actual pixels available in the plot rectangle
        Dim ShowAxisLeft As Integer 'true if the Left Axis is displayed
        Dim ShowAxisRight As Integer 'true if the Right Axis is displayed
        Dim ShowAxisTop As Integer 'true if the Top Axis is displayed
        Dim ShowAxisBottom As Integer 'true if the Bottom Axis is displayed

        Dim ShowLegend As Integer 'true if the legend is to be shown
        Dim SlopeX As Double       'X-slope of the plot surface in world coordinates
        Dim SlopeY As Double       'Y-slope of the plot surface in world coordinates

        Dim TitleTop1 As Integer   'y-coordinate of the first line of the main title in device coordinates
        Dim TitleTop2 As Integer   'y-coordinate of the second line of the main title in device coordinates
        Dim TitleBottom1 As Integer 'y-coordinate of the first line of the footer in device coordinates
        Dim TitleBottom2 As Integer 'y-coordinate of the second line of the footer in device coordinates
        Dim TitleLeft1 As Integer
        Dim TitleLeft2 As Integer
        Dim TitleRight1 As Integer
        Dim TitleRight2 As Integer
        Dim XMax As Double         'maximum x-value displayed in graph in world coordinates
        Dim XMin As Double         'minimum x-value displayed in graph in world coordinates
        Dim YMax As Double         'maximum y-value displayed in graph in world coordinates
        Dim YMin As Double         'minimum y-value displayed in graph in world coordinates
    End Structure

    <Serializable()> _
    Public Structure NTestType
        Dim Active As Integer
        Dim Alpha As Double
        Dim NMin As Integer
        Dim NMax As Integer
        Dim Reject As Integer
        Dim ZAlpha As Double
        Dim ZAlpha2 As Double
    End Structure

    ''' <summary>
    ''' Normality test working record. N, NDbl, LogN and N2 are separate fields, and none of them is
    ''' derived from another here. The C1 to C9 and G arrays, like the rest, are shared by copies.
    ''' </summary>
    <Serializable()> _
    Public Structure NormalityTestType
        Dim N As Integer
        Dim NDbl As Double
        Dim LogN As Double
        Dim N2 As Integer
        Dim A() As Double
        Dim ACoef2(,) As Double
        Dim ACut2() As Double
        Dim CInit As Integer
        Dim C1() As Double
        Dim C2() As Double
        Dim C3() As Double
        Dim C4() As Double
        Dim C5() As Double
        Dim C6() As Double
        Dim C7() As Double
        Dim C8() As Double
        Dim C9() As Double
        Dim G() As Double
        Dim NumTests As Integer
        Dim NTest() As NTestType
        Dim Z90 As Double
        Dim Z95 As Double
        Dim Z99 As Double
        Dim Small As Double
    End Structure

    <Serializable()> _
    Public Structure P2ParmType
        Dim Value As Double
        Dim Difference As Double
        Dim Ratio As Double
        Dim OddsRatio As Double
    End Structure

    ''' <summary>
    ''' Following the NRatio comment, N1 = 40 with NRatio = 1.5 corresponds to N2 = 60. N, N1 and N2
    ''' are stored as well, so the ratio and the sizes can drift apart if only one is updated.
    ''' </summary>
    <Serializable()> _
    Public Structure P2Type
        Dim Alpha As Double 'Type I error rate
        Dim AltHypo As Integer
        Dim Beta As Double 'Type II error rate
        Dim BetaTrial As Double 'Type II error rate
        Dim Difference As Double  'Difference between Prop1 and Prop2.
        Dim ICC As Double
        Dim K1 As Double
        Dim MM1 As Double
        Dim K2 As Double
        Dim MM2 As Double
        Dim M As Double
        Dim M1 As Double
        Dim M2 As Double
        Dim N As Double
        Dim N1 As Double
        Dim N2 As Double
        Dim NRatio As Double 'Ratio N2/N1
        Dim OddsRatio As Double 'Ratio Odds1/Odds2
        Dim P1 As Double
        Dim P2 As Double
        Dim ParmType As Integer
        Dim Power As Double 'value of Power
        Dim PowerTrial As Double 'value of Power used when we're seeking minimun n.
        Dim P1H0L As P2ParmType
        Dim P1H0U As P2ParmType
        Dim P1H0 As P2ParmType
        Dim P1H1 As P2ParmType
        Dim Ratio As Double
        Dim TCrit As Double    'T critical value.
        Dim ZCrit As Double 'Critical Value to reject hypothesis.
    End Structure

    ''' <summary>
    ''' Bioequivalence input record. Pct is an Integer array, so a percentage with a fraction loses
    ''' it when stored. Most numeric inputs are kept as text and follow the culture rule when
    ''' parsed.
    ''' </summary>
    <Serializable()> _
    Public Structure PASSBioMeanType 'Bioequivalence (Means) Input Structure
        Dim AlphaStr As String
        Dim AltHypo As Integer
        Dim BetaStr As String
        Dim C As Reporting2.PassChartType
        Dim COType As Integer        ' Holds which CI the user wants to use
        Dim DecimalMeans As Integer
        Dim DecimalPct As Integer 'Decimals in % of margin
        Dim DecimalRatio As Integer
        Dim DecimalRptProbs As Integer
        Dim DesignType As Integer
        Dim Grouping As Integer       'Xs in groups or separate columns.
        Dim HighMeans As Integer
        Dim HortAxis As Integer 'Holds 0 for vert 1 for horizontal
        Dim LimitsEqual As Integer
        Dim LowerLimitstr As String
        Dim N1Str As String
        Dim N2Str As String
        Dim NRatio As Double 'Ratio of N2 to N1 (Assumes N1 is the denominator)
        Dim P As Reporting2.PassPlotType
        Dim Pct() As Integer 'Holds the percent of the margin as input from the dialog.
        Dim RefMeanstr As String 'Bioequivalance mean, that the test mean should be equivalent to.
        Dim Search As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowRef As Integer
        Dim ShowReports As Integer
        Dim Sigmastr As String
        Dim SolveFor As Integer
        Dim Statement As Integer      'Text report or Summary Statements.
        Dim SType As Integer
        Dim TestName As String
        Dim TestName0 As String
        Dim TestName1 As String
        Dim TestType As Integer
        Dim TrtMeanstr As String
        Dim UpperLimitstr As String
        Dim UseR As Integer
    End Structure

    ''' <summary>
    ''' The Hold fields are scalars stored beside their working values, so a copy of this record
    ''' carries them too.
    ''' </summary>
    <Serializable()> _
    Public Structure PASSCAType
        Dim Alpha As Double   'Type I error rate
        Dim AltHypo As Integer
        Dim Beta As Double    'Type II error rate
        Dim BetaTrial As Double
        Dim K1 As Double
        Dim K2 As Double
        Dim K2Hold As Double
        Dim N2Hold As Double
        Dim CA20Hold As Double
        Dim N1 As Double
        Dim N2 As Double
        Dim Phi As Double
        Dim CA1 As Double
        Dim CA20 As Double
        Dim CA21 As Double
        Dim Power As Double
        Dim PowerTrial As Double
        Dim DFlag As Integer
    End Structure

    ''' <summary>
    ''' Working state for the multi-interval log-rank calculation. Loop state such as iter, j,
    ''' Finish, Old1 and Old2 lives inside the record. A routine that receives it ByVal works on a
    ''' copy, and its progress is lost unless the record is returned or passed ByRef.
    ''' </summary>
    <Serializable()> _
    Public Structure PASSLogRank3Type 'Structure to hold all of the variables for this input screen
        Dim A() As PassArrayType
        Dim Accrual As Double
        Dim AccrualId As Integer
        Dim AcPrct() As Double
        Dim Alpha As Double
        Dim AltHypo As Integer
        Dim Beta As Double
        Dim BetaTrial As Double
        Dim CenPrct() As Double
        Dim ColumnWidth As Double
        Dim DGamma As Double
        Dim DPhi As Double
        Dim DPhiTheta As Double
        Dim DropIn As Double
        Dim E0 As Double
        Dim E1 As Double
        Dim Ed As Double
        Dim Events As Double
        Dim Events1 As Double
        Dim Events2 As Double
        Dim Finish As Integer
        Dim FollowUp As Double     'Study follow-up period
        Dim Hazard1 As Double       'Hazard rate in group 1
        Dim Haz2Type As Integer
        Dim Hazard2 As Double       'Hazard rate in group 2
        Dim HR As Double
        Dim HR0 As Double
        Dim iter As Integer
        Dim j As Integer
        Dim LogicType As Integer
        Dim Loss1 As Double
        Dim Loss2 As Double
        Dim Lower As Double
        Dim MaxIters As Double
        Dim Mort1 As Double
        Dim Mort2 As Double
        Dim MR As Double
        Dim MST1 As Double
        Dim MST2 As Double
        Dim N As Double         'Sample Size
        Dim N1 As Double
        Dim N2 As Double
        Dim NumA As Integer
        Dim NonComp As Double  'Proportion of treatment group that does not receive treatment.
        Dim NumAccrual As Integer    'Number of accrual time periods
        Dim NumAccrualInts As Integer 'Number of accrual time periods
        Dim NumFollowup As Integer    'Number of followup periods
        Dim NumFollowUpInts As Integer    'Number of followup periods
        Dim NumInts As Integer            'total number of intervals.
        Dim NumIntervals As Integer   'Number of survival hazard rate segments
        ''' <summary>
        ''' Following the field comment, 3 follow-up periods and 2 accrual periods give 5. It is a
        ''' stored field, so it has to be reset whenever either count changes.
        ''' </summary>
        Dim NumTotalTime As Integer 'NumFollowup + NumAccrual
        Dim Oh() As Object
        Dim Old1 As Double
        Dim Old2 As Double
        Dim PC As Double       'Proportion Censored
        Dim PE As Double
        Dim ParmDbl As Double
        Dim PDeaths As Double
        Dim Power As Double
        Dim PowerTrial As Double
        Dim Prop1 As Double
        Dim Prop2 As Double
        Dim SearchLower As Integer
        Dim Surv1 As Double      'Probability of Surviving Control Group
        Dim Surv2 As Double      'Probability of Surviving Experimental Group
        Dim Sides As Integer
        Dim TotalTime As Double    'Total time of the study (total follow up period plus accrual period or entry time)
        Dim T0 As Double
        ''' <summary>
        ''' Type is a keyword, hence the brackets. After a dot the field can be written as .Type.
        ''' </summary>
        Dim [Type] As Integer
        Dim Uniform As Integer     'Uniform Accrual Pattern
        Dim Upper As Double
        Dim UseDatabase As Integer
        Dim V0 As Double
        Dim V1 As Double
        Dim Xa As Double
        Dim Z0 As Double
    End Structure

    ''' <summary>
    ''' Log-rank input record. Loss1 and Loss1str, like Loss2 and Loss2str, hold the same setting as
    ''' a number and as text, and nothing here keeps them in step.
    ''' </summary>
    <Serializable()> _
    Public Structure PASSLogRankType
        Dim AccrualStr As String
        Dim AccrualTimeStr As String
        Dim AlphaStr As String
        Dim AltHypo As Integer
        Dim BetaStr As String
        Dim DropinStr As String
        Dim EqualNs As Integer
        Dim FollowupStr As String    'Study follow-up period
        Dim FollowUpTimeStr As String
        Dim Gamma As Double
        Dim Grouping As Integer
        Dim Haz1str As String  'Hazard rate in group 1
        Dim Haz2Type As Integer   'Type of Haz2 Input box
        Dim Haz2str As String   'Hazard rate in group 2 as input from the screen
        Dim HortAxis As Integer
        Dim HR0Str As String
        Dim Hypostr As String
        Dim Loss1 As Double
        Dim Loss1str As String
        Dim Loss2 As Double
        Dim Loss2str As String
        Dim NStr As String      'Sample Size
        Dim NonCompStr As String  'Proportion of treatment group that does not receive treatment.
        Dim NumIntervals As Integer   'Number of survival hazard rate segments
        Dim ProcType_Renamed As Integer
        Dim PropGrp1Str As String
        Dim SearchLower As Integer
        Dim Sides As Integer
        Dim SolveFor As Integer
        Dim Surv1str As String       'Probability of Surviving Group 1
        Dim Surv2str As String      'Probability of Surviving Group 2
        Dim TimePeriod As Double
        Dim TotalTimeStr As String     'Total time of the study
        Dim ShowReports As Integer
        Dim ShowReports1 As Integer
        Dim ShowDetail As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowRef As Integer
        Dim Statement As Integer       'Text report or Summary Statements.
        Dim DecimalEvents As Integer
        Dim DecimalRptProbs As Integer
        Dim DecimalRptProbs1 As Integer
        Dim DecimalMeans As Integer
        Dim C As Reporting2.PassChartType      ' chart structure used to draw the chart
        Dim P As Reporting2.PassPlotType
    End Structure

    ''' <summary>
    ''' Simulation working record. H is a BetaHoldType whose arrays, like X, Mn0, Mn1, N and Q, are
    ''' shared by copies.
    ''' </summary>
    <Serializable()> _
    Public Structure PASSM1SimType
        Dim X() As Double
        Dim Alpha As Double
        Dim Alpha1 As Double
        Dim Corr As Double
        Dim CSLow As Double
        Dim CSHi As Double
        Dim FRatio0 As Double
        Dim CS0 As Double
        Dim Df1 As Double
        Dim Df2 As Double
        Dim H As BetaHoldType
        Dim Beta As Double
        Dim Power As Double
        Dim D0 As Double
        Dim EqLower As Double
        Dim EqUpper As Double
        Dim EqType As Integer
        Dim Mean1 As Double
        Dim Mean2 As Double
        Dim MeanA0 As Double
        Dim MeanA1 As Double
        Dim MeanB0 As Double
        Dim MeanB1 As Double
        Dim Mn0() As Double
        Dim Mn1() As Double
        Dim N1 As Double
        Dim N2 As Double
        Dim N() As Double
        Dim MaxN As Double
        Dim NumQs As Integer
        Dim Q() As Double
        Dim Xa As Double
        Dim Xg As Double
        Dim Za As Double
        Dim Old1 As Double
        Dim Old2 As Double
        Dim NIM As Double
    End Structure

    <Serializable()> _
    Public Structure PASSMCCType
        Dim P0str As String
        Dim OddsRatioStr As String
        Dim Corrstr As String
        Dim AlphaStr As String
        Dim BetaStr As String
        Dim NStr As String      'Sample Size
        Dim MStr As String
        Dim Sides As Double
        Dim R0str As String
        Dim Dstr As String
        Dim AStr As String
        Dim TestType As Integer
        Dim MaxIters As Double
        Dim SolveFor As Integer
        Dim HortAxis As Integer
        Dim Grouping As Integer
        Dim Statement As Integer
        Dim ShowReports As Integer
        Dim ShowRef As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim DecimalRptProbs As Integer
        Dim DecimalMeans As Integer
        Dim C As Reporting2.PassChartType      ' chart structure used to draw the chart
        Dim P As Reporting2.PassPlotType
    End Structure

    <Serializable()> _
    Public Structure PASSP2TitleType                   'For printing
        Dim t1 As String
        Dim t2 As String
        Dim T3 As String
        Dim T4 As String
        Dim T5 As String
        Dim T6 As String
        Dim T7 As String
        Dim T7U As String
        Dim T8 As String
        Dim T9 As String
        Dim T10 As String
    End Structure

    ''' <summary>
    ''' Per-test result record. ZCalcL and ZCalcU and ActAlphaL and ActAlphaU are kept beside the
    ''' single values, and nothing here derives one from the others.
    ''' </summary>
    <Serializable()> _
    Public Structure PASSProp1TestType 'Used by PassProp1
        Dim Active As Integer
        Dim ActAlpha As Double
        Dim ActAlphaL As Double
        Dim ActAlphaU As Double
        Dim Beta As Double    'Type II error rate
        Dim BetaTrial As Double
        Dim ForceApprox As Integer
        Dim Name As String
        Dim ShortName As String
        Dim Power As Double
        Dim PowerTrial As Double
        Dim ZCalc As Double
        Dim ZCalcL As Double
        Dim ZCalcU As Double
        Dim ZCrit As Double
    End Structure

    ''' <summary>
    ''' T holds one entry per test with NumTests stored apart from it, and copies of this record
    ''' share that array.
    ''' </summary>
    <Serializable()> _
    Public Structure PASSProp1aType
        Dim Alpha As Double
        Dim ActAlpha As Double
        Dim Beta As Double    'Type II error rate
        Dim BetaTrial As Double
        Dim Finish As Integer
        Dim iter As Integer
        Dim N As Double
        Dim NumTests As Integer
        Dim Old1 As Double
        Dim Old2 As Double
        Dim PB As Double
        Dim P0 As Double
        Dim P01 As Double
        Dim P02 As Double
        Dim P1 As Double
        Dim P2 As Double
        Dim Power As Double
        Dim PowerTrial As Double
        Dim R0 As Double
        Dim R01 As Double
        Dim R02 As Double
        Dim T() As PASSProp1TestType
        Dim V As Double
    End Structure

    <Serializable()> _
    Public Structure PASSStrataType  'Contains information on each individual study.
        Dim N As Double    'actual sample size of this study
        Dim N1 As Double 'Transform Variable
        Dim N2 As Double 'Transform Variable
        Dim R1 As Double 'Transform Variable
        Dim R2 As Double
        Dim NStrata As Integer
        Dim MStrata As Integer
        Dim P2 As Double   'Proportion for control group
        Dim P10 As Double
        Dim P11 As Double
        Dim CC As Integer  'Which sample size selection method are we using.
        Dim Tj As Double   'Transform Variable
        Dim Sj As Double   'Transform Variable
        Dim Grp As Integer  'Keeps track of which group this study is part of if we are grouping.
        Dim First As Integer
        Dim W As Double
    End Structure

    <Serializable()> _
    Public Structure Pass1WayDType 'Structure used for computing power and sample size for one way anova models.
        Dim Mean() As Double
        Dim Ri() As Double
        Dim Ni() As Double
        Dim Contrast() As Double
    End Structure

    ''' <summary>
    ''' One-way simulation record. TestActive, TestName, TestName1, TestName2 and Str_Renamed are
    ''' parallel arrays indexed together, and NumTests is kept apart from them. Tm2 is an Object, so
    ''' anything it holds is shared by copies.
    ''' </summary>
    <Serializable()> _
    Public Structure Pass1WaySimType 'Structure used for computing power and sample size for one way anova models.
        Dim Alpha As Double
        Dim Alpha1 As Double
        Dim j As Integer
        Dim Test As String
        Dim TestPlotName As String
        Dim NumTests As Integer
        Dim TestType As Integer

        Dim TestActive() As Integer
        Dim TestName() As String
        Dim TestName1() As String
        Dim TestName2() As String
        Dim Str_Renamed() As String

        Dim AlphaStr As String
        Dim BetaStr As String
        Dim NStr As String
        Dim NPatternStr As String
        Dim Grps() As Integer
        Dim Ri() As Double
        Dim Ni() As Integer
        Dim NGroups As Integer
        Dim AltHypo As Integer
        Dim PUsed() As Integer

        Dim CFlag As Integer
        Dim SolveFor As Integer
        Dim HortAxis As Integer
        Dim Grouping As Integer
        Dim Search As Integer
        Dim Statement As Integer
        Dim MinDiff As Double
        Dim Used() As Integer
        Dim NumUsed As Integer
        Dim NumJs As Double
        Dim NotesShown As Integer
        Dim TimeShown As Integer
        Dim H0Dist As String
        Dim H1Dist As String
        Dim Tm2 As Object
        Dim Con As EquivalenceModule.SeriesTable
        Dim PlotFlag As Integer
        Dim RptTitle As String
        Dim ShowReports As Integer
        Dim ShowCI As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowRef As Integer
        Dim ShowDetail As Integer
        Dim ShowER As Integer
        Dim ShowIP As Integer
        Dim ShowCompare As Integer
        Dim ShowLC As Integer
        Dim ShowComparePlots As Integer
        Dim DecimalRptProbs As Integer
        Dim DecimalMeans As Integer
        Dim DecimalES As Integer
        Dim DecimalRatio As Integer
        Dim C As Reporting2.PassChartType
        Dim P As Reporting2.PassPlotType
    End Structure

    <Serializable()> _
    Public Structure Pass1WayType 'New 1 way structure uses vectors
        Dim AlphaStr As String
        Dim BetaStr As String
        Dim C As Reporting2.PassChartType 'chart structure used to draw the chart
        Dim CFlag As Integer 'Used to exclude complementary factors.
        Dim Contrast() As Double 'Holds the Ris when a combinations of groups is being tested
        Dim ContrastStr As String 'used to indicate the which Resp rates were tested
        Dim DecimalES As Integer
        Dim DecimalMeans As Integer  'Decimals in means.
        Dim DecimalRptProbs As Integer 'Decimal places to show the probabilities.
        Dim Grouping As Integer       'Xs in groups or separate columns.
        Dim HortAxis As Integer   'Is the analysis axis horizontal or vertical
        Dim KStr As String
        Dim MCType_Renamed As Integer
        Dim Mean() As Double        'Current group means/Pprops
        Dim MinDiffStr As String 'Smallest difference in means to be detected.
        Dim Ni() As Double 'number of subjects in each group
        Dim NPatternStr As String
        Dim NStr As String
        Dim NCovStr As String 'Holds the vector of covariate means in CoVar models.
        Dim P As Reporting2.PassPlotType  'plot structure used to draw the plot
        Dim Precision As Double
        Dim R2Str As String 'CoVar model
        Dim Ri() As Double
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowRef As Integer
        Dim ShowReports As Integer
        Dim SigmaMstr As String
        Dim Sigmastr As String
        Dim SmFlag As Integer
        Dim SolveFor As Integer
        Dim Statement As Integer
    End Structure

    ''' <summary>
    ''' N is stored apart from X and Y, and nothing here keeps it equal to their length.
    ''' </summary>
    <Serializable()> _
    Public Structure PassArrayType
        Dim ColFlag As Integer
        Dim N As Integer 'Number of data points (rows of data).
        Dim X() As Double 'Independent variable.
        Dim Y() As Double 'Dependent variable or Observed event measure.
    End Structure

    <Serializable()> _
    Public Structure PassCATrendType 'used for the Cochran-Armitage trend model.
        Dim Mean() As Double
        Dim Ri() As Double
        Dim Ni() As Double 'number of subjects in each group
        Dim Contrast() As Double
        Dim Prop() As Double
        Dim grp As String
    End Structure


    <Serializable()> _
    Public Structure PassExpo1Type 'Used in PassExponen1.
        Dim Et0Theta As Integer
        Dim Replacement As Integer
        Dim Termination As Integer
        Dim AltHypo As Integer
        Dim SolveFor As Integer
        Dim HortAxis As Integer
        Dim Grouping As Integer       'Xs in groups or separate columns.
        Dim Search As Integer
        Dim Statement As Integer      'Text report or Summary Statements.
        Dim UseR As Integer
        Dim N1Str As String
        Dim N2Str As String
        Dim ShowReports As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowRef As Integer
        Dim ShowDetail As Integer
        Dim DecimalRptProbs As Integer
        Dim DecimalMeans As Integer
        Dim DecimalES As Integer
        Dim DecimalRatio As Integer
        Dim DecimalTime As Integer
        Dim DecimalBound As Integer
        Dim DecimalInfo As Integer
        Dim C As Reporting2.PassChartType
        Dim P As Reporting2.PassPlotType
    End Structure

    <Serializable()> _
    Public Structure PassLogRegType 'Logistic Regression
        Dim P0str As String
        Dim P1Str As String
        Dim BStr As String
        Dim SStr As String
        Dim XType As Integer   'Type of X variable
        Dim A1 As Double
        Dim A2 As Double
        Dim Phi As Double
        Dim ORstr As String
        Dim RSquaredstr As String
        Dim UseR As Integer
        Dim AlphaStr As String
        Dim BetaStr As String
        Dim NStr As String
        Dim AltHypo As Integer
        Dim SolveFor As Integer
        Dim HortAxis As Integer
        Dim Grouping As Integer
        Dim Search As Integer
        Dim Statement As Integer
        Dim ShowReports As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowRef As Integer
        Dim DecimalRptProbs As Integer
        Dim DecimalMeans As Integer
        Dim DecimalES As Integer
        Dim DecimalRatio As Integer
        Dim C As Reporting2.PassChartType     ' chart structure used to draw the chart
        Dim P As Reporting2.PassPlotType
    End Structure

    ''' <summary>
    ''' Multiple-testing input record. It repeats most CIOnePropType fields as a separate type, so
    ''' the two cannot be assigned to each other.
    ''' </summary>
    <Serializable()> _
    Public Structure PassMATtest2Type 'Structure to hold all of the inputs from the Input Screen
        Dim Sim1 As SimType
        Dim SType As Integer
        Dim Mean1Str As String
        Dim Mean2Str As String
        Dim Sigma1str As String
        Dim Sigma2str As String
        Dim UseR As Integer
        Dim TestType As Integer
        Dim TestName0 As String
        Dim TestName1 As String
        Dim TestName As String
        Dim HighMeans As Integer
        Dim CC As Integer
        Dim CC1 As Integer
        Dim PrecStr As String
        Dim Pstr As String
        Dim P1Str As String
        Dim RSquaredstr As String
        Dim PopN As Double
        Dim B0 As Double
        Dim DiffStr As String
        Dim SXstr As String
        Dim SYstr As String
        Dim Method As Integer
        Dim AlphaStr As String
        Dim BetaStr As String
        Dim GeneNumStr As String
        Dim TrueNumDiffStr As String
        Dim NumDetectStr As String
        Dim N1Str As String 'Used with PassBTest1 for equivalence intervals
        Dim N2Str As String 'Used with PassBTest1 for equivalence intervals
        Dim SigmasKnown As Integer 'Used in PASSMeans to note if sigmas are known
        Dim SigmasEqual As Integer 'Used in PASST to note if sigmas are equal
        Dim PowerType As Integer 'Used in PASSMeans to note which power to calculate
        Dim PowerDetail As Integer
        Dim AlphaType As Integer '0=Individual alpha rates, 1=familywise error rate, 2=pooled false positive rate
        Dim NsEqual As Integer 'Used in PassT and PassMeans to note if the n's are equal
        Dim AltHypo As Integer
        Dim Nonparm As Integer
        Dim SolveFor As Integer
        Dim HortAxis As Integer
        Dim Grouping As Integer
        Dim Search As Integer
        Dim Statement As Integer 'Text
        Dim PowConverge As Double
        Dim ShowReports As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowDetail As Integer
        Dim ShowRef As Integer
        Dim DecimalRptProbs As Integer
        Dim DecimalMeans As Integer
        Dim DecimalES As Integer
        Dim DecimalAlphaInd As Integer
        Dim DecimalAlphaAll As Integer
        Dim DecimalRatio As Integer
        Dim DecimalTime As Integer 'Used in PASSLogRank1
        Dim DecimalBound As Integer 'Used in PASSLogRank1
        Dim DecimalInfo As Integer 'Used in PASSLogRank1
        Dim C As Reporting2.PassChartType
        Dim P As Reporting2.PassPlotType
    End Structure

    <Serializable()> _
    Public Structure PassP2CType
        Dim ActAlpha As Double
        Dim CondPower As Double
        Dim ID As Integer
        Dim M As Double
        Dim N As Double
        Dim N1 As Double
        Dim N2 As Double
        Dim P1 As Double
        Dim P2 As Double
        Dim Pm As Double
        Dim PMAlpha As Double
        Dim Power As Double
        Dim Prob As Double
        Dim TargetAlpha As Double
    End Structure

    ''' <summary>
    ''' Two-proportion input record. T holds per-test results with NumTests kept apart from it;
    ''' NumVars is also an array shared by copies.
    ''' </summary>
    <Serializable()> _
    Public Structure PassP2Type
        Dim NumTests As Integer 'Number of tests active in the structure
        Dim T() As PASSProp1TestType
        Dim Alpha As Double   'Type I error rate
        Dim AlphaStr As String
        Dim AltHypo As Integer
        Dim Beta As Double    'Type II error rate
        Dim BetaStr As String

        Dim C As Reporting2.PassChartType ' chart structure used to draw the chart
        Dim CC As Integer 'which sample size procedure to use
        Dim CC1 As Integer
        Dim ComputeAllTests As Integer 'determine if we compute all the tests at once
        Dim DecimalMeans As Integer
        Dim DecimalNs As Integer
        Dim DecimalRatio As Integer
        Dim DecimalRptProbs As Integer
        Dim Df1 As Double
        Dim Df2 As Double
        Dim Epsilonstr As String
        Dim EqualNs As Integer ' Get R1  0=N2/N1, 1=N1, 2=N2
        Dim ExactTests As Integer
        Dim F2 As Double
        Dim ForceApprox As Integer
        Dim Grouping As Integer
        Dim HortAxis As Integer
        Dim Hypostr As String
        Dim K1Str As String
        Dim K2Str As String
        Dim Lambda As Double
        Dim M1Str As String
        Dim M2Str As String
        Dim MaxNExact As Double
        Dim N As Double         'Sample Size
        Dim N1Str As String
        Dim N2Str As String
        Dim NStr As String
        Dim NumDF As Double   'Numerator degrees of freedom (for means)
        Dim NumStrata As Integer   'number of strata in the conditional and strata power models.
        Dim NumVars() As Integer
        Dim P As Reporting2.PassPlotType  'plot structure used to draw the plot
        Dim ParmType As Integer
        Dim Power As Double
        Dim Prop1str As String
        Dim Prop2str As String
        Dim PropsEqual As Integer
        Dim PropType As Integer
        Dim PropTypeLabel As String
        Dim RelRisk As Integer
        Dim Rstr As String
        Dim Search As Integer
        Dim ShowCompare As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowRef As Integer
        Dim ShowReports As Integer
        Dim SolveFor As Integer
        Dim Statement As Integer
        Dim TestType As Integer
        Dim UseR As Integer
        Dim WhichTest As Integer 'Used in PASSP2
        Dim ZeroMethod As Integer
        Dim ZeroValue As Double
    End Structure

    <Serializable()> _
    Public Structure PassProp1Type 'Structure to hold all of the inputs from the Input Screen
        Dim ActName As String
        Dim ParmStr As String
        Dim MarginStr As String
        Dim MarginName As String
        Dim MarginName1 As String
        Dim MarginNameS As String
        Dim MaxExactN As Double
        Dim ComputeAllTests As Integer 'determine if we compute all the tests at once
        Dim ParmType As Integer
        Dim MarginType As Integer
        Dim ParmName As String
        Dim ParmNameS As String
        Dim Prop0str As String
        Dim Prop1str As String
        Dim Se0Str As String
        Dim Se1Str As String
        Dim Se2Str As String
        Dim Sp0Str As String
        Dim Sp1Str As String
        Dim PrevalenceStr As String
        Dim PopN As Double
        Dim WhichTest As Integer 'Used in PassProp1
        Dim Known As Integer
        Dim VScale As Integer
        Dim UseR As Integer 'Use R (n-1) instead of P
        Dim MStr As String
        Dim Dstr As String '(n10 + n01) Number of discordant pairs.
        Dim SStr As String
        Dim Rstr As String
        Dim N1Str As String
        Dim R1Str As String
        Dim Mean1Str As String
        Dim Mean2Str As String
        Dim Sigmastr As String
        Dim P21Str As String
        Dim P12Str As String
        Dim DiscordantStr As String
        Dim OddsRatioStr As String
        Dim DeltaStr As String
        Dim WhichParms As Integer
        Dim ApproxN As Double
        Dim Hortaxis1 As Integer
        Dim Grouping1 As Integer
        Dim SolveFor1 As Integer
        Dim SolveForPid As Integer
        Dim PowerFlag As Integer 'Holds whether to run the procedure for power or alpha.
        Dim Wstr As String 'Stated effect size
        Dim DFstr As String
        Dim Corr0str As String
        Dim Corr1str As String
        Dim KStr As String
        Dim AlphaStr As String  'Type I error rate
        Dim BetaStr As String    'Type II error rate
        Dim NStr As String      'Sample Size
        Dim SolveFor As Integer
        Dim HortAxis As Integer
        Dim Grouping As Integer
        Dim AltHypo As Integer
        Dim Hypostr As String
        Dim Search As Integer
        Dim ShowReports As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowCompare As Integer
        Dim ShowRef As Integer
        Dim Statement As Integer      'Text report or Summary Statements.
        Dim DecimalRptProbs As Integer
        Dim DecimalMeans As Integer
        Dim DecimalES As Integer
        Dim DecimalPlotProps As Integer
        Dim DecimalRptProps As Integer
        Dim C As Reporting2.PassChartType      ' chart structure used to draw the chart
        Dim P As Reporting2.PassPlotType
    End Structure

    ''' <summary>
    ''' Acceptance variant of PassProp1Type with extra decimal and power fields. The two are
    ''' separate types, so values move between them only field by field.
    ''' </summary>
    <Serializable()> _
    Public Structure PassProp1TypeAccept 'Structure to hold all of the variables for this input screen
        Dim ActName As String
        Dim ParmStr As String
        Dim MarginStr As String
        Dim MarginName As String
        Dim MarginName1 As String
        Dim MarginNameS As String
        Dim CalcApproxPower As Integer
        Dim MaxNExactPower As Integer
        Dim ApproxUsedForExact As Integer
        Dim ComputeAllTests As Integer 'determine if we compute all the tests at once
        Dim ParmType As Integer
        Dim MarginType As Integer
        Dim ParmName As String
        Dim ParmNameS As String
        Dim Prop0str As String
        Dim Prop1str As String
        Dim Se0Str As String
        Dim Se1Str As String
        Dim Se2Str As String
        Dim Sp0Str As String
        Dim Sp1Str As String
        Dim PrevalenceStr As String
        Dim PopN As Double
        Dim WhichTest As Integer 'Used in PassProp1
        Dim Known As Integer
        Dim VScale As Integer
        Dim UseR As Integer 'Use R (n-1) instead of P
        Dim MStr As String
        Dim Dstr As String '(n10 + n01) Number of discordant pairs.
        Dim SStr As String
        Dim Rstr As String
        Dim N1Str As String
        Dim N2Str As String
        Dim SampleSizeType As Integer
        Dim R1Str As String
        Dim Mean1Str As String
        Dim Mean2Str As String
        Dim Sigmastr As String
        Dim P21Str As String
        Dim P12Str As String
        Dim DiscordantStr As String
        Dim OddsRatioStr As String
        Dim DeltaStr As String
        Dim WhichParms As Integer
        Dim ApproxN As Double
        Dim Hortaxis1 As Integer
        Dim Grouping1 As Integer
        Dim SolveFor1 As Integer
        Dim SolveForPid As Integer
        Dim PowerFlag As Integer 'Holds whether to run the procedure for power or alpha.
        Dim Wstr As String 'Stated effect size
        Dim DFstr As String
        Dim Corr0str As String
        Dim Corr1str As String
        Dim KStr As String
        Dim AlphaStr As String  'Type I error rate
        Dim BetaStr As String    'Type II error rate
        Dim NStr As String      'Sample Size
        Dim SolveFor As Integer
        Dim HortAxis As Integer
        Dim Grouping As Integer
        ''' <summary>
        ''' AltHypo is an enum here but an Integer in the other input records. Copying between them
        ''' needs an explicit conversion under Option Strict, and an Integer with no matching member
        ''' still converts without error.
        ''' </summary>
        Dim AltHypo As ZENDEZO.Enums._AltHypo
        Dim Hypostr As String

        Dim Search As Integer

        ''' <summary>
        ''' AltHypo2 and AltHypoDirection are stored alongside AltHypo, and nothing here keeps the
        ''' three consistent.
        ''' </summary>
        Dim AltHypo2 As ZENDEZO.EnumsFromPASS._AltHypo2
        Dim AltHypoDirection As ZENDEZO.EnumsFromPASS._AltHypoDirection2

        Dim ShowReports As Integer
        Dim ShowPowerAlphaReport As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowCompare As Integer
        Dim ShowRef As Integer
        Dim Statement As Integer      'Text report or Summary Statements.
        Dim DecimalRptProbs As Integer
        Dim DecimalPower As Integer
        Dim DecimalAlpha As Integer
        Dim DecimalVars As Integer
        Dim DecimalRatio As Integer
        Dim DecimalPercent As Integer
        Dim DecimalTargetPower As Integer
        Dim DecimalPlotPower As Integer
        Dim DecimalPlotAlpha As Integer
        Dim DecimalPlotVar As Integer
        Dim DecimalPlotRatio As Integer
        Dim DecimalPlotPercent1 As Integer

        Dim DecimalMeans As Integer
        Dim DecimalES As Integer
        Dim DecimalPlotProps As Integer
        Dim DecimalRptProps As Integer
        Dim C As Reporting2.PassChartType      ' chart structure used to draw the chart
        ''' <summary>
        ''' PassPlotTypePASS here, where the sibling input records use PassPlotType. The two are
        ''' distinct types, so a plot structure cannot be moved between this record and the others
        ''' by assignment.
        ''' </summary>
        Dim P As Reporting2.PassPlotTypePASS
    End Structure

    ''' <summary>
    ''' Two-proportion input record with R-squared fields. R2 and NumVars are arrays shared by
    ''' copies.
    ''' </summary>
    <Serializable()> _
    Public Structure PassProp2Type
        Dim Alpha As Double   'Type I error rate
        Dim AlphaStr As String
        Dim AltHypo As Integer
        Dim Beta As Double    'Type II error rate
        Dim BetaStr As String
        Dim C As Reporting2.PassChartType ' chart structure used to draw the chart
        Dim CC As Integer 'which sample size procedure to use
        Dim CC1 As Integer
        Dim Corr1str As String
        Dim Corr2str As String
        Dim DecimalMeans As Integer
        Dim DecimalRatio As Integer
        Dim DecimalRptProbs As Integer
        Dim Df1 As Double
        Dim Df2 As Double
        Dim Epsilonstr As String
        Dim EqualNs As Integer  ' Get R1  0=N2/N1, 1=N1, 2=N2
        Dim F2 As Double
        Dim Grouping As Integer
        Dim HortAxis As Integer
        Dim Hypostr As String
        Dim Lambda As Double
        Dim N As Double         'Sample Size
        Dim N1Str As String
        Dim N2Str As String
        Dim NStr As String
        Dim NumDF As Double   'Numerator degrees of freedom (for means)
        Dim NumVars() As Integer
        Dim P As Reporting2.PassPlotType  'plot structure used to draw the plot
        Dim ParmType As Integer
        Dim Power As Double
        Dim Prop1str As String
        Dim Prop2str As String
        Dim PropsEqual As Integer
        Dim PropType As Integer
        Dim PropTypeLabel As String
        Dim r As String
        Dim R2() As Double
        Dim R2AB As Double
        Dim R2ABC As Double
        Dim R2Str As String
        Dim RelRisk As Integer
        Dim Search As Integer
        Dim ShowCompare As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowReports As Integer
        Dim ShowRef As Integer
        Dim SolveFor As Integer
        Dim Statement As Integer
        Dim TestType As Integer
        Dim TotalR12 As Double
        Dim TotalR2 As Double
        Dim UseR As Integer
        Dim WhichTest As Integer 'Used in PASSP2
        Dim ZeroMethod As Integer
        Dim ZeroValue As Double
    End Structure

    ''' <summary>
    ''' ROC input record. NumVars is an array shared by copies; the remaining inputs are scalars or
    ''' text.
    ''' </summary>
    <Serializable()> _
    Public Structure PassROC2Type 'Structure to hold all of the variables for this input screen
        Dim AUC1str As String
        Dim AUC2str As String
        Dim AUCsEqual As Integer
        Dim B As Double
        Dim B1 As Double
        Dim B2 As Double
        Dim FPR1 As Double
        Dim FPR2 As Double
        Dim MaxIters As Integer
        Dim AlphaStr As String
        Dim BetaStr As String
        Dim NdStr As String
        Dim NcStr As String
        Dim r As String
        Dim CorrP As Double
        Dim CorrN As Double
        Dim UseR As Integer
        Dim DataType As Integer
        Dim SolveFor As Integer
        Dim HortAxis As Integer
        Dim Grouping As Integer       'Xs in groups or separate columns.
        Dim AltHypo As Integer
        Dim EqualNs As Integer 'Get R1  0=N2/N1, 1=N1, 2=N2
        Dim Hypostr As String
        Dim NumVars() As Integer
        Dim Alpha As Double   'Type I error rate
        Dim Beta As Double    'Type II error rate
        Dim Power As Double
        Dim Search As Integer
        Dim ShowReports As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowRef As Integer
        Dim Statement As Integer      'Text report or Summary Statements.
        Dim DecimalRptProbs As Integer
        Dim DecimalMeans As Integer
        Dim DecimalRatio As Integer
        Dim C As Reporting2.PassChartType
        Dim P As Reporting2.PassPlotType
    End Structure

    ''' <summary>
    ''' Random block ANOVA inputs and working values. Vc, VCinMat and Means are two-dimensional
    ''' arrays, and Term holds further Means arrays, all shared by copies of the record.
    ''' </summary>
    <Serializable()> _
    Public Structure PassRndBlkType 'Used to hold the inputs from the ANOVA Random Block Dialog box
        Dim Alpha() As Double
        Dim Beta() As Double
        Dim DecimalEffectSize As Integer
        Dim DecimalRptProbs As Integer
        Dim DecimalMeans As Integer
        Dim DecimalTimes As Integer
        Dim Epsilon As Double
        Dim Levels() As Integer
        Dim Levels1 As Double
        Dim Levels3 As Double
        Dim Model() As Integer
        Dim NStr As String
        Dim S1In As String
        Dim S2In As String
        Dim SType As Integer
        Dim SigmaIn As String
        Dim SLast As Double
        Dim SFirst As Double
        Dim SSteps As Double
        Dim Sigma As Double
        Dim VCType As Integer
        Dim VarBar As Double
        Dim CovBar As Double
        Dim MSBin As Double
        Dim MSWin As Double
        Dim MSB As Double
        Dim MSW As Double
        Dim Vc(,) As Double
        Dim ECalc As Double
        Dim G1 As Double
        Dim ESum As Double
        Dim E2Sum As Double
        Dim Eigen() As Double
        Dim A As Double
        Dim V As Double
        Dim Rho As Double
        Dim Rho2 As Double
        Dim MaxTimeDiff As Double
        Dim Statement As Integer 'Text report or Summary
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowRef As Integer
        Dim SigmaB As Double
        Dim SigmaW As Double
        Dim Sigmastr As String
        Dim SigmaM() As Double
        Dim SArray() As Double
        Dim NTm As Integer
        Dim TMetric As String
        Dim Tm() As Double
        Dim VCVarsIn As String 'Only used for the Custom VC Structure
        Dim NumVCVars As Integer
        Dim VCVars() As Integer
        Dim VCinMat(,) As Double
        Dim VCEigenNeg As Integer
        Dim ErrMsg As String
        Dim MeansIn() As Integer
        Dim MeanVarsIn As String
        Dim Means(,) As Double
        Dim Term() As PassTermType
        Dim ShowNR As Integer
        Dim ShowES As Integer
        Dim ShowCorr As Integer
        Dim SolveFor As Integer
        Dim Find As Integer
        Dim HortAxis As Integer
        Dim Grouping As Integer
        Dim GroupLab As String
        Dim TimeLab As String
        Dim IntLab As String
        Dim C As Reporting2.PassChartType
        Dim P As Reporting2.PassPlotType
    End Structure

    <Serializable()> _
    Public Structure PassTADType
        Dim Sigmastr As String
        Dim DeltaStr As String
        Dim P1Str As String
        Dim P2Str As String
        Dim Search As Integer
        Dim PhiStr As String
        Dim MuStr As String
        Dim RRStr As String
        Dim TestType As Integer
        Dim StatType As Integer
        Dim N1Str As String
        Dim N2Str As String
        Dim AlphaStr As String
        Dim BetaStr As String
        Dim UseR As Integer
        Dim NumRMstr As String
        Dim RhoStr As String
        Dim CovType As Integer
        Dim Grouping As Integer
        Dim HortAxis As Integer
        Dim ShowReports As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowDetail As Integer
        Dim ShowRef As Integer
        Dim SolveFor As Integer
        Dim Statement As Integer
        Dim DecimalRptAlphaRho As Integer
        Dim DecimalRptBeta As Integer
        Dim DecimalRptDS As Integer
        Dim DecimalPltAlphaRho As Integer
        Dim DecimalPltDS As Integer
        Dim DecimalPltBeta As Integer
        Dim DecimalRptProbs As Integer
        Dim DecimalES As Integer
        Dim C As Reporting2.PassChartType
        Dim P As Reporting2.PassPlotType
    End Structure

    ''' <summary>
    ''' Input record for the sequential simulation. Sim and Sim2 are arrays of SimDataType, whose
    ''' Comp and Dist arrays nest further, so copies of this record share every simulation setting.
    ''' The many parallel test arrays, TestActive, TestName, TestName1, TestName2 and Str_Renamed,
    ''' are indexed together, with NumTests stored apart from them.
    ''' </summary>
    <Serializable()> _
    Public Structure PassTSimSeqType 'Used to hold the inputs from the Dialog box
        Dim SimAlpha As Double
        Dim Sim() As SimDataType
        Dim Sim2() As SimDataType    'Used for tstsim with equivalence interval.
        Dim Trim_Renamed As Double
        Dim Test As String
        Dim TestPlotName As String
        Dim NumTests As Integer
        Dim TestType As Integer
        Dim TestActive() As Integer
        Dim TestName() As String
        Dim TestName1() As String
        Dim TestName2() As String
        Dim Str_Renamed() As String
        Dim NIMStr As String
        Dim UseR As Integer
        Dim UseGrp1 As Integer
        Dim UsePercents As Integer
        Dim AlphaStr As String  'Type I error rate
        Dim BetaStr As String    'Type II error rate
        Dim N1Str As String      'Sample Size 1
        Dim N2Str As String      'Sample Size 2
        Dim AltHypo As Integer
        Dim SolveFor As Integer
        Dim HortAxis As Integer
        Dim Grouping As Integer       'Xs in groups or separate columns.
        Dim Search As Integer
        Dim Statement As Integer      'Text report or Summary Statements.
        Dim ShowReports As Integer
        Dim ShowSummary As Integer
        Dim ShowCI As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowRef As Integer
        Dim ShowDetail As Integer
        Dim ShowInputDetail As Integer
        Dim ShowLookDetail As Integer
        Dim ShowBoundary95CIs As Integer
        Dim ShowCompare As Integer
        Dim ShowComparePlots As Integer
        Dim ShowBoundaryPlots As Integer
        Dim DecimalRptProbs As Integer
        Dim DecimalInfoPercent As Integer
        Dim DecimalMeans As Integer
        Dim DecimalNIMPercent As Integer

        Dim DecimalES As Integer
        Dim DecimalRatio As Integer
        Dim DecimalTimes As Integer
        Dim DecimalAvgTimes As Integer
        Dim DecimalAvgCounts As Integer
        Dim C As Reporting2.PassChartType   ' chart structure used to draw the chart
        Dim P As Reporting2.PassPlotType
        Dim AccrualStr As String
        Dim AccrualTimeStr As String
        Dim TotalTimeStr As String
        Dim h1Str As String
        Dim h2Str As String
        Dim Loss1Str As String
        Dim Loss2Str As String
        Dim h2Type As Integer
        Dim NonComplianceRate1Str As String
        Dim NonComplianceHazRate1Str As String
        Dim NonComplianceRate2Str As String
        Dim NonComplianceHazRate2Str As String
        Dim NC1Copyh2 As Integer
        Dim NC2Copyh1 As Integer
        Dim TrtLossH0 As Integer
        Dim TrtNoncomplianceH0 As Integer
        Dim NCh1Start As Integer
        Dim NCh2Start As Integer
        Dim pexponent As Double
        Dim qexponent As Double
    End Structure

    ''' <summary>
    ''' Same simulation inputs as PassTSimSeqType without the sequential and survival fields. It is
    ''' a separate type, so data moves between the two only field by field.
    ''' </summary>
    <Serializable()> _
    Public Structure PassTSimType 'Used to hold the inputs from the Dialog box
        Dim SimAlpha As Double
        Dim Sim() As SimDataType
        Dim Sim2() As SimDataType    'Used for tstsim with equivalence interval.
        Dim Trim_Renamed As Double
        Dim Test As String
        Dim TestPlotName As String
        Dim NumTests As Integer
        Dim TestType As Integer
        Dim TestActive() As Integer
        Dim TestName() As String
        Dim TestName1() As String
        Dim TestName2() As String
        Dim Str_Renamed() As String
        Dim UseR As Integer
        Dim AlphaStr As String  'Type I error rate
        Dim BetaStr As String    'Type II error rate
        Dim N1Str As String      'Sample Size 1
        Dim N2Str As String      'Sample Size 2
        Dim AltHypo As Integer
        Dim SolveFor As Integer
        Dim HortAxis As Integer
        Dim Grouping As Integer       'Xs in groups or separate columns.
        Dim Search As Integer
        Dim Statement As Integer      'Text report or Summary Statements.
        Dim ShowReports As Integer
        Dim ShowCI As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowRef As Integer
        Dim ShowDetail As Integer
        Dim ShowCompare As Integer
        Dim ShowComparePlots As Integer
        Dim DecimalRptProbs As Integer
        Dim DecimalMeans As Integer
        Dim DecimalES As Integer
        Dim DecimalRatio As Integer

        Dim C As Reporting2.PassChartType   ' chart structure used to draw the chart
        Dim P As Reporting2.PassPlotType
    End Structure

    ''' <summary>
    ''' Type is a keyword, hence the brackets. Means is an array shared by copies.
    ''' </summary>
    <Serializable()> _
    Public Structure PassTermType   ' Main terms of the model.
        Dim [Type] As Integer ' Type of term
        Dim Means() As Double ' Holds an array of means this term holds.
    End Structure

    ''' <summary>
    ''' Three-stage design result with Integer sizes and counts. PassTwoStageType keeps the same
    ''' kind of values as Double, so copying one into the other converts them, and Integer fields
    ''' round Double inputs to even.
    ''' </summary>
    <Serializable()> _
    Public Structure PassThreeStageType 'Used with PASSTriple.
        Dim AveN As Double
        Dim Pet As Double
        Dim PET1 As Double
        Dim PET2 As Double
        Dim N1 As Integer
        Dim N2 As Integer
        Dim N3 As Integer
        Dim R1 As Integer
        Dim R2 As Integer
        Dim R3 As Integer
        Dim TAlpha As Double
        Dim TBeta As Double
        Dim Ok As Integer
    End Structure

    <Serializable()> _
    Public Structure PassTwoStageType 'Used with PASSTriple.
        Dim AveN As Double
        Dim Pet As Double
        Dim N As Double
        Dim N1 As Double
        Dim r As Double
        Dim R1 As Double
        Dim TAlpha As Double
        Dim TBeta As Double
        Dim Ok As Integer
    End Structure

    ''' <summary>
    ''' X, Y and Z are Object, so numbers are boxed. Arithmetic or comparison on them is late-bound,
    ''' which Option Strict On rejects; convert to the expected type first.
    ''' </summary>
    <Serializable()> _
    Public Structure PlotArrayTypePASS

        Dim X As Object             'x-coordinate of the point
        Dim Y As Object             'y-coordinate of the point
        Dim Z As Object             'z-coordinate of the point
        Dim Group As Integer        'group variable
        Dim iX As Integer           'These will hold integer values of dates in place of the X variable for categorical data
        Dim iZ As Integer           'These will hold integer values of dates in place of the Z variable for categorical data
        Dim Text As String          'Holds character data in place of the x variable for categorical data
        Dim Changed As Integer      'has this point been changed?
    End Structure

    ''' <summary>
    ''' Plot data settings. GroupVars is an array shared by copies, and NumGroupVars and
    ''' MaxGroupVars are stored apart from it.
    ''' </summary>
    <Serializable()> _
    Public Structure PlotDataTypePASS 'type used for plotting
        Dim Version As Integer      'Version number so old versions can be read and converted correctly.
        Dim BorderTop As Integer   'inside top of plot border (margin minus padding)
        Dim BorderBottom As Integer  'inside bottom of plot border (margin minus padding)
        Dim BorderLeft As Integer    'inside left of plot border (margin minus padding)
        Dim BorderRight As Integer   'inside right of plot border (margin minus padding)
        Dim DataHeight As Integer  'number of pixels in the height of the plot.
        Dim DataWidth As Integer   'number of pixels in the width of the plot.
        Dim GraphSizeHeight As Integer  'height of the area chosen for the plot in pixels.
        Dim GraphSizeWidth As Integer   'width of the area chosen for the plot in pixels.
        Dim PlotType As Integer         'Type of plot being created.
        Dim Overlay As Integer        'True if this is an overlay plot for 3d plots
        Dim Alpha As Double
        Dim N As Integer           'number of total active data pairs to be plotted
        Dim ShowBackgroundFill As Integer     'true if the Background Fill is displayed
        Dim ShowInteriorFill As Integer     'true if the Interior Fill is displayed
        Dim ShowBackgroundFrame As Integer     'true if the Background Frame is displayed
        Dim BackgroundFrame As LineGroupsStructurePASS 'color and line style of the rectangle drawn around the plot
        Dim BackgroundFrameAddEnds As LegendStructures.LineAddEndsType
        Dim BackgroundFill As LegendStructures.FillStructure 'background between the axes.
        Dim BackgroundTransparency As Integer
        Dim InteriorTransparency As Integer
        Dim InteriorFill As LegendStructures.FillStructure
        Dim NumPolys As Integer    'number of polynomials in the polygon array
        Dim NumConfLimits As Integer
        Dim NumSplines As Integer    'number of polynomials in the spline curve
        Dim SmoothSize As Integer  'Holds the value of the smoothing constant used in plots.

        Dim Xlogscale As Integer     'true if x-axis is a log scale
        Dim Ylogscale As Integer     'true if y-axis is a log scale
        Dim Zlogscale As Integer     'true if z-axis is a log scale
        Dim XMin As Double         'minimum x-value displayed in graph in world coordinates
        Dim XMax As Double         'maximum x-value displayed in graph in world coordinates
        Dim YMin As Double         'minimum y-value displayed in graph in world coordinates
        Dim YMax As Double         'maximum y-value displayed in graph in world coordinates
        Dim ZMin As Double         'minimum z-value displayed in graph in world coordinates
        Dim ZMax As Double         'maximum z-value displayed in graph in world coordinates
        Dim XAxisSet As Integer      'true if x-axis info is known
        Dim YAxisSet As Integer      'true if y-axis info is known
        Dim ZAxisSet As Integer      'true if z-axis info is known

        Dim Line1Vert As Double    'value in world coordinates of the where a vertical line is to be drawn
        Dim Line2Vert As Double    'value in world coordinates of the where a vertical line is to be drawn
        Dim Line1Hort As Double    'value in world coordinates of the where a horizontal line is to be drawn
        Dim Line2Hort As Double    'value in world coordinates of the where a horizontal line is to be drawn
        Dim NumGroups As Integer    'Number of group variables that have been selected.
        Dim NumGroupVars As Integer     ' number of group variables in the GroupVars array.
        Dim MaxGroupVars As Integer  'this is maximum number of group Vars that can currently be used.
        Dim GroupVars() As Integer    'array used to hold the variables which we are grouping (subgrouping) by.
        Dim DataLabelVar As Integer    ' variable specified to be used as data point labels; if not present, 0
        Dim RadiusVar As Integer     'variable that holds the radius for bubble plot.
        Dim RadiusPctMin As Integer 'minimum percentage of radius variable in bubble plot
        Dim RadiusPctMax As Integer 'maximum percentage of radius variable in bubble plot

        Dim Xadd As Double
        Dim Yadd As Double
        Dim Xpower As Integer
        Dim Ypower As Integer

        Dim Xprobscale As Integer
        Dim Yprobscale As Integer
        Dim YProbshape As Double
        Dim XProbShape As Double
    End Structure

    ''' <summary>
    ''' Each survival setting has a single value and a column array side by side. Nothing here
    ''' enforces which of the two is filled, so readers should follow the matching Is flag.
    ''' </summary>
    <Serializable()>
    Public Structure RandSurvivalType 'Hazard rates and Loss functions entered with the Column option.
        Dim IsHazardCols As Integer
        Dim HazardVal As Double 'initial Hazard
        Dim HazardColVals() As Double 'Control Hazard Rate Column Values
        Dim AccrualTime As Double
        Dim TotalTime As Double
        Dim AccrualPattern As Integer '1 indicates uniform accrual in the range of the accrual time.
        Dim AccrualPatternColVals() As Double
        Dim IsLossCols As Integer
        Dim LossVal As Double
        Dim LossColVals() As Double
        Dim IsNCCols As Integer
        Dim NCVal As Double
        Dim NCColVals() As Double
        Dim IsNCHazardCols As Integer
        Dim NCHazardVal As Double
        Dim NCHazardColVals() As Double
        Dim NChStart As Integer '0 for before and 1 for After.

    End Structure

    ''' <summary>
    ''' Reference line settings for an axis. XMajor, XMinor and MinorValue are working arrays, yet
    ''' they are serialized with the settings like every other field.
    ''' </summary>
    <Serializable()> _
    Public Structure RefStructurePASS        'type used for plotting reference lines along the axis.

        Dim Version As Integer           'Version number so old versions can be read and converted correctly.
        Dim Active As Integer            'Are there any reference lines specified?
        Dim Characters As Integer

        Dim DataMax As Double            'maximum value in the data for that axis
        Dim DataMin As Double            'minimum value in the data for that axis
        Dim DataMaxNice As Double        'rounded maximum value in the data for that axis
        Dim DataMinNice As Double        'rounded minimum value in the data for that axis
        Dim Decimals As Integer          'selected number of decimals after the decimal point
        Dim DecimalsIn As Integer        'number of decimals after the decimal point from the input

        Dim ExtendMinorTicks As Integer  'whether or not to extend the minor ticks to cover the outer region as well

        Dim Label As TextLineStructurePASS 'Label of reference line scale
        Dim MaxLine As Double            'maximum line displayed with reference lines in world coor
        Dim MaxLineStr As String         'maximum line displayed with reference lines string
        Dim MaxHold As String            'maximum used when specifying the Minimum

        Dim MaxPlot As Double            'maximum value in the plot rectangle
        Dim Maximum As Double            'maximum value in the axis rectangle
        Dim MaxRefPt As Double           'largest reference point
        Dim MaxRefPtStr As String        'largest reference point string
        Dim MinLine As Double            'minimum line displayed with reference lines in world coor
        Dim MinLineStr As String         'minimum line displayed with reference lines string
        Dim MinHold As String            'minimum used when specifying the Maximum

        Dim MinorValue() As Double       'Temporary Variable used in computing reference lines
        Dim MinPlot As Double            'minimum value in the plot rectangle
        Dim Minimum As Double            'minimum value in the axis rectangle
        Dim MinRefPt As Double           'smallest reference point
        Dim MinRefPtStr As String        'smallest reference point string
        Dim MajorCount As Integer        'Count which Major Reference value computed on the axis
        Dim MajorCountIn As Integer      'Major reference value input Count from the user.
        Dim MajorUnit As Double          'Computed distance between major reference lines in world coordinates
        Dim MajorUnitIn As Double        'User specified distance between major reference lines in world coordinates
        Dim MajorUnitType As Integer 'the choice of what/how the inputs are used to calculate major reference lines and tick marks
        Dim MajorType As Integer         'existence and location of the major referenece lines and marks
        Dim MajorList As String          'Input string for list major reference marks if Majortype = 4 (List option)
        Dim MinorCount As Integer        'end user input number to specify number of minor lines between major lines
        Dim MinorCountIn As Integer

        Dim MinorType As Integer         'existence and location of the minor reference lines
        Dim MinorList As String          'Input string for list minor reference marks if MinorType = 4 (List option)
        Dim NumMinorValues As Double

        Dim NumRefs As Integer           'number of reference lines specified
        Dim Position As Integer          'Determines where the labels are placed 0=left/bottom, 1=right/top, 2=both
        Dim RefLab() As String           'reference line labels
        Dim RefValue() As Double         'reference values
        Dim LabHeight As Single          'height of the reference labels
        Dim LabWidth As Single           'width of the reference labels
        Dim Rotation As Single           'angle in degrees counter-clockwise to write the label
        Dim [Type] As Integer            'type of Ticks (same as location/existence of ticks)
        Dim NMajor As Integer            'Number of major reference lines
        Dim NMinor As Integer            'Number of minor reference lines
        Dim XMajor() As Double           'Temporary Variable used in computing reference lines
        Dim XMinor() As Double           'Temporary Variable used in computing reference lines
    End Structure

    <Serializable()> _
    Public Structure ScatterPlotInTypePASS 'type used for plotting.

        Dim Version As Integer     'Version number so old versions can be read and converted correctly.
        Dim InString As String
        Dim SPL As SpInParmsTypePASS
        Dim XYData() As PlotArrayTypePASS
    End Structure

    ''' <summary>
    ''' Full scatter plot description. Because it is a value type, every assignment or ByVal pass
    ''' copies all nested structures: four axes, eight border plots, legend, titles, meta layout and
    ''' many lines. Arrays inside those structures stay shared. Pass it ByRef where a callee must
    ''' change the caller's plot.
    ''' </summary>
    <Serializable()> _
    Public Structure ScatterPlotTypePASS    'This PlotType is used by PASS and StdPlot

        Dim Version As Integer               'Version Number to allow old versions to be read correctly.
        Dim AxisTop As AxisParmsTypePASS 'Top axis
        Dim AxisBottom As AxisParmsTypePASS 'Bottom axis
        Dim AxisLeft As AxisParmsTypePASS 'Left axis
        Dim AxisRight As AxisParmsTypePASS   'Right axis
        Dim BorderBoxHort As BorderBoxPlotTypePASS
        Dim BorderBoxVert As BorderBoxPlotTypePASS
        Dim BorderDotHort As BorderDotPlotTypePASS
        Dim BorderDotVert As BorderDotPlotTypePASS
        Dim BorderDTraceHort As BorderDTraceTypePASS
        Dim BorderDTraceVert As BorderDTraceTypePASS
        Dim BorderHistoHort As BorderHistoTypePASS
        Dim BorderHistoVert As BorderHistoTypePASS
        Dim BorderOrderHort() As Integer
        Dim BorderOrderVert() As Integer
        Dim CLInd As LineTypePASS
        Dim CLMean As LineTypePASS
        Dim ConnLine As LineTypePASS
        Dim DataBarLeft As LegendStructures.BarType
        Dim DataBarRight As LegendStructures.BarType
        Dim DataBarTop As LegendStructures.BarType
        Dim DataBarBottom As LegendStructures.BarType
        Dim DataLineLeft As LineTypePASS
        Dim DataLineRight As LineTypePASS
        Dim DataLineTop As LineTypePASS
        Dim DataLineBottom As LineTypePASS
        Dim DataTickLeft As TickmarkStructurePASS 'Left axis
        Dim DataTickRight As TickmarkStructurePASS 'Right axis
        Dim DataTickTop As TickmarkStructurePASS 'Top axis
        Dim DataTickBottom As TickmarkStructurePASS 'Bottom axis
        Dim Ex As LegendStructures.DataLimitsType
        Dim Line1Hort As Line1TypePASS
        Dim Line1Vert As Line1TypePASS
        Dim Line2Hort As Line1TypePASS
        Dim Line2Vert As Line1TypePASS
        Dim Line() As ActiveLineStructurePASS
        Dim Labs As TitlesStructurePASS
        Dim Legend As LegendTypePASS
        Dim Lowess As LineTypePASS
        Dim MeanLineHort As LineTypePASS
        Dim MeanLineVert As LineTypePASS
        Dim MedSmooth As LineTypePASS
        Dim Meta As MetaTypePASS
        ''' <summary>
        ''' MF is a reference to a single Metafile. Copies of the plot record share it, and
        ''' disposing it through one copy leaves the others holding a disposed image.
        ''' </summary>
        Dim MF As System.Drawing.Imaging.Metafile
        Dim MFName As String
        Dim NumItems As Integer
        Dim NumLines As Integer
        Dim NumOrder As Integer
        Dim NumSyms As Integer
        Dim NumSymRefs As Integer ' The number of symbol references a group variable can have.
        Dim Order() As Integer
        Dim PD As PlotDataTypePASS
        Dim Poly As LineTypePASS
        Dim NumExtraLines As Integer
        Dim ExtraLines() As ExtraLineStructurePASS
        Dim ExtraLineAddEnds() As LegendStructures.LineAddEndsType
        Dim RegLine As LineTypePASS
        Dim ResidLine As LineTypePASS
        Dim Spline As LineTypePASS
        Dim Sun As SunFlowerStructurePASS
        Dim Symbols As LegendStructures.SymbolGroupsStructure
        Dim ExtraSymbols As LegendStructures.SymbolGroupsStructure
        Dim Xfactor As Double
        Dim Yfactor As Double
    End Structure

    ''' <summary>
    ''' Sensitivity and specificity working values. T and TSp are arrays of Sens1TestType, shared by
    ''' copies, and NumTests is kept apart from them.
    ''' </summary>
    <Serializable()> _
    Public Structure Sens1PType
        Dim Alpha As Double
        Dim ActAlpha As Double
        Dim ActAlphaSp As Double
        Dim Beta As Double
        Dim BetaTrial As Double
        Dim BetaTrialSp As Double
        Dim Finish As Integer
        Dim iter As Integer
        Dim N As Double
        Dim N1 As Double
        Dim N2 As Double
        Dim NumTests As Integer
        Dim Old1 As Double
        Dim Old2 As Double
        Dim P0 As Double
        Dim P01 As Double
        Dim P02 As Double
        Dim P1 As Double
        Dim P2 As Double
        Dim Prev As Double
        Dim Power As Double
        Dim PowerTrial As Double
        Dim PowerTrialSp As Double
        Dim R0 As Double
        Dim R0Sp As Double
        Dim R01 As Double
        Dim R02 As Double
        Dim R01Sp As Double
        Dim R02Sp As Double
        Dim Se0 As Double
        Dim Se1 As Double
        Dim Sp0 As Double
        Dim Sp1 As Double
        Dim T() As Sens1TestType
        Dim TSp() As Sens1TestType
        Dim V As Double
    End Structure

    <Serializable()> _
    Public Structure Sens1SubType
        Dim Alpha As Double
        Dim ActAlpha As Double
        Dim AltHypo As Integer
        Dim Beta As Double 'Type II error rate
        Dim BetaTrial As Double 'Type II error rate
        Dim N As Double         'Sample Size
        Dim NumTests As Integer 'Number of tests active in the structure
        Dim PopN As Double
        Dim P0 As Double
        Dim P1 As Double
        Dim Prev As Double
        Dim Power As Double
        Dim PowerTrial As Double
        Dim R0 As Double
        Dim R01 As Double 'Used for N in the case of unequal sample sizes.
        Dim R02 As Double
        Dim T() As Sens1TestType
        Dim WhichTest As Integer 'Used in PASS1S2
    End Structure

    ''' <summary>
    ''' Same fields as PASSProp1TestType but a distinct type, so values move between the two only
    ''' field by field.
    ''' </summary>
    <Serializable()> _
    Public Structure Sens1TestType 'Used by PassPSen1
        Dim Active As Integer
        Dim ActAlpha As Double
        Dim ActAlphaL As Double
        Dim ActAlphaU As Double
        Dim Beta As Double    'Type II error rate
        Dim BetaTrial As Double
        Dim ForceApprox As Integer
        Dim Name As String
        Dim ShortName As String
        Dim Power As Double
        Dim PowerTrial As Double
        Dim ZCalc As Double
        Dim ZCalcL As Double
        Dim ZCalcU As Double
        Dim ZCrit As Double
    End Structure

    <Serializable()> _
    Public Structure Sens1Type 'Structure to hold all of the inputs from the Input Screen
        Dim AlphaStr As String
        Dim AltHypo As Integer
        Dim AltHypoSp As Integer 'Alternative Hypothesis value for Specificity.
        Dim BetaStr As String
        Dim Grouping As Integer
        Dim GroupingSp As Integer
        Dim HortAxis As Integer
        Dim HortAxisSp As Integer
        Dim Hypostr As String
        Dim HypostrSp As String
        Dim PrevalenceStr As String
        Dim PopN As Double
        Dim PowerFlag As Integer 'Holds whether to run the procedure for power or alpha
        Dim NStr As String      'Sample Size
        Dim SolveFor As Integer
        Dim SolveForSp As Integer
        Dim Se0Str As String
        Dim Se1Str As String
        Dim Sp0Str As String
        Dim Sp1Str As String
        Dim Search As Integer
        Dim WhichTest As Integer 'Used in PASS1S2
        Dim ShowReports As Integer
        Dim ShowDefs As Integer
        Dim ShowRef As Integer
        Dim ShowSensitivityPlot As Integer
        Dim ShowSpecificityPlot As Integer
        Dim Statement As Integer
        Dim DecimalRptProbs As Integer
        Dim DecimalMeans As Integer
        Dim DecimalES As Integer
        Dim C As Reporting2.PassChartType
        Dim P As Reporting2.PassPlotType
    End Structure

    <Serializable()> _
    Public Structure Sens2CType 'Used in the TC and Conditional Power models.
        Dim Alpha As Double
        Dim AltHypo As Integer
        Dim ApproxN As Double
        Dim Beta As Double
        Dim BetaTrial As Double
        Dim Diff As Double
        Dim Dis As Double
        Dim Finish As Integer
        Dim Iter As Integer
        Dim j As Integer
        Dim N As Double
        Dim NN As Double
        Dim OddsRatio As Double
        Dim Old1 As Double
        Dim Old2 As Double
        Dim P00 As Double
        Dim P01 As Double
        Dim P10 As Double
        Dim P11 As Double
        Dim Power As Double
        Dim PowerTrial As Double
        Dim Prevalence As Double
        Dim Se1 As Double
        Dim Se2 As Double
    End Structure

    ''' <summary>
    ''' Same fields as P2Type plus Prevalence. It is a distinct type, so one cannot be assigned to
    ''' the other.
    ''' </summary>
    <Serializable()> _
    Public Structure Sens2PType
        Dim Alpha As Double   'Type I error rate
        Dim AltHypo As Integer
        Dim Beta As Double    'Type II error rate
        Dim BetaTrial As Double
        Dim Difference As Double
        Dim ICC As Double
        Dim K1 As Double
        Dim MM1 As Double
        Dim K2 As Double
        Dim MM2 As Double
        Dim M As Double
        Dim M1 As Double
        Dim M2 As Double
        Dim N As Double
        Dim N1 As Double
        Dim N2 As Double
        Dim NRatio As Double 'Ratio of N2 to N1 (Assumes N1 is the denominator)
        Dim OddsRatio As Double
        Dim P1 As Double
        Dim P2 As Double
        Dim ParmType As Integer
        Dim Power As Double
        Dim PowerTrial As Double
        Dim Prevalence As Double 'Used for SeSp and PPV
        Dim P1H0L As P2ParmType
        Dim P1H0U As P2ParmType
        Dim P1H0 As P2ParmType
        Dim P1H1 As P2ParmType
        Dim Ratio As Double
        Dim TCrit As Double    'T critical value.
        Dim ZCrit As Double    'Critical Value to reject hypothesis.
    End Structure

    ''' <summary>
    ''' Same layout as PassP2Type plus PrevStr, but a distinct type.
    ''' </summary>
    <Serializable()> _
    Public Structure Sens2Type 'Structure to hold all of the variables for this input screen
        Dim NumTests As Integer 'Number of tests active in the structure
        Dim T() As Sens1TestType
        Dim Alpha As Double   'Type I error rate
        Dim AlphaStr As String
        Dim AltHypo As Integer
        Dim Beta As Double    'Type II error rate
        Dim BetaStr As String
        Dim C As Reporting2.PassChartType ' chart structure used to draw the chart
        Dim CC As Integer 'which sample size procedure to use
        Dim CC1 As Integer
        Dim ComputeAllTests As Integer 'determine if we compute all the tests at once
        Dim DecimalMeans As Integer
        Dim DecimalNs As Integer
        Dim DecimalRatio As Integer
        Dim DecimalRptProbs As Integer
        Dim Df1 As Double
        Dim Df2 As Double
        Dim Epsilonstr As String
        Dim EqualNs As Integer ' Get R1  0=N2/N1, 1=N1, 2=N2
        Dim ExactTests As Integer
        Dim F2 As Double
        Dim ForceApprox As Integer
        Dim Grouping As Integer
        Dim HortAxis As Integer
        Dim Hypostr As String
        Dim K1Str As String
        Dim K2Str As String
        Dim Lambda As Double
        Dim M1Str As String
        Dim M2Str As String
        Dim MaxNExact As Double
        Dim N As Double         'Sample Size
        Dim N1Str As String
        Dim N2Str As String
        Dim NStr As String
        Dim NumDF As Double   'Numerator degrees of freedom (for means)
        Dim NumStrata As Integer   'number of strata in the conditional and strata power models.
        Dim NumVars() As Integer
        Dim P As Reporting2.PassPlotType  'plot structure used to draw the plot
        Dim ParmType As Integer
        Dim Power As Double
        Dim PrevStr As String
        Dim Prop1str As String
        Dim Prop2str As String
        Dim PropsEqual As Integer
        Dim PropType As Integer
        Dim PropTypeLabel As String
        Dim RelRisk As Integer
        Dim Rstr As String
        Dim Search As Integer
        Dim ShowCompare As Integer
        Dim ShowDefs As Integer     'Show Definitions Report
        Dim ShowRef As Integer
        Dim ShowReports As Integer
        Dim SolveFor As Integer
        Dim Statement As Integer
        Dim TestType As Integer
        Dim UseR As Integer
        Dim WhichTest As Integer 'Used in PASS1S2
        Dim ZeroMethod As Integer
        Dim ZeroValue As Double
    End Structure

    ''' <summary>
    ''' Settings and results for a group sequential design: look schedule, alpha and beta spending,
    ''' and the boundaries at each look. Every array here is shared by plain assignment, so changing
    ''' boundaries in a copy also changes the source.
    ''' </summary>
    <Serializable()> _
    Public Structure SequentialParmsType
        Dim BetaSearchIncrement As Double
        Dim LastLookMaxIters As Integer
        ''' <summary>
        ''' NumLooks is stored apart from the per-look arrays, such as LookType, Props,
        ''' AlphaPercents and BetaPercents, and nothing here sizes them from it.
        ''' </summary>
        Dim NumLooks As Integer       'Number of looks at the sample
        Dim N1Subs() As Integer
        Dim N2Subs() As Integer

        Dim LookType() As Integer
        Dim Props() As Double
        Dim SimpleOrCustom As Integer

        Dim FutFlag As Integer '0 =no futility, 1=futility
        Dim EarlyFinishFlag As Integer 'finishing the trial or look at an early stage
        Dim AlphaSpendingFunc As Integer 'Type of Alpha spending function
        Dim AlphaC As Double
        Dim AlphaPercents() As Double 'Interim analysis as a percentage of the total number of subjects
        Dim Alphab() As Double 'amount of Alpha used at each interim analyses (Forward Algorithm)
        Dim AlphabCum() As Double 'amount of cumlative Alpha used at each interim analyses (Forward Algorithm)
        Dim AlphaSpent() As Double 'Portion of alpha attributed to stage k
        Dim AlphaSpentCum() As Double 'cumulative error spent.
        ''' <summary>
        ''' nalphab is stored apart from Alphab, and nothing here updates it. A ReDim of Alphab has
        ''' to be followed by setting this count.
        ''' </summary>
        Dim nalphab As Integer 'Length of the Alphab array.
        Dim Zb() As Double
        Dim ZbU() As Double 'Upper Boundary Value
        Dim ZbL() As Double 'Lower Boundary Value
        Dim ZbActualCL() As Double
        ''' <summary>
        ''' nzb is kept by hand in the same way for Zb. The U, L and ActualCL arrays have no count
        ''' of their own.
        ''' </summary>
        Dim nzb As Integer 'length of the Zb array
        Dim OneMinusAlphaInc() As Double
        Dim OneMinusAlphaCum() As Double
        Dim TypeOfFutBoundary As Integer
        Dim NumFutSkipped As Integer 'The number of futility analysis to skip at the beginning of the trial.
        Dim FutBoundariesUsing As Integer
        Dim BetaSpendingFunc As Integer 'Type of Beta spending function
        Dim BetaC As Double
        Dim BetaPercents() As Double 'Interim analysis as a percentage of the total number of subjects
        Dim Betaa() As Double
        Dim BetaaCum() As Double
        Dim BetaSpent() As Double
        Dim BetaSpentCum() As Double 'cumulative error spent.
        ''' <summary>
        ''' nbetaa is kept by hand for Betaa, as nalphab is for Alphab.
        ''' </summary>
        Dim nbetaa As Integer
        Dim Za() As Double
        Dim ZaU() As Double 'Upper Boundary Value
        Dim ZaL() As Double 'Lower Boundary Value
        Dim ZaActualCL() As Double
        ''' <summary>
        ''' nza is kept by hand for Za. ZaU, ZaL and ZaActualCL have no count of their own.
        ''' </summary>
        Dim nza As Integer 'length of the Za array
        Dim PowerInc() As Double
        Dim PowerCum() As Double
        Dim TimeSubs() As Double
    End Structure

    ''' <summary>
    ''' V holds a variable name as text. Dist is an array shared by copies, and NDist is kept apart
    ''' from it.
    ''' </summary>
    <Serializable()> _
    Public Structure SimCompType
        Dim V As String   'The raw name of the variable: "X1" for example.
        Dim NDist As Integer
        Dim Dist() As SimDistType
        Dim Weight As TextNumberType
        Dim Prob As Double
    End Structure

    <Serializable()> _
    Public Structure SimDataType
        Dim NBS As Integer
        Dim ForcePositive As Integer
        Dim ForceInteger As Integer
        Dim ForceLog As Integer
        Dim ForceSQR As Integer
        Dim ForceExp As Integer
        Dim UseMult As Integer
        Dim P As SimParmsType
        Dim Comp() As SimCompType
        Dim Mdl As String
        Dim MdlTitle As String
        Dim Mdl1 As String
        Dim Mdl2 As String
        Dim Mean As Double
        Dim MeanData As Double
        Dim MeanT As Double
        Dim Sm As Double
        Dim SdT As Double
        Dim SST As Double
        Dim SumT As Double
        Dim CntT As Double
        Dim SDData As Double 'Standard Deviation of the data.
        Dim Label As String
        Dim N As Integer
        Dim Ni As Integer
        Dim NCnt As Integer
        Dim NG As Integer
        Dim NComps As Integer
        Dim NStorage As Integer
        Dim CorrInc As Double
        Dim MaxIters As Integer
        Dim NMaster As Integer
    End Structure


    <Serializable()> _
    Public Structure SimDistType
        Dim Coef As Double
        Dim disttype As Integer
        Dim NParms As Integer
        Dim opt As Integer
        Dim Parms() As TextNumberType
        Dim V As String
    End Structure

    <Serializable()> _
    Public Structure SimIndType
        Dim PType As Integer
        Dim NX As Integer
        Dim X() As TextNumberType 'array of levels.
        Dim Prob As Double
    End Structure

    ''' <summary>
    ''' LenParms and NUsed are stored apart from P and Used, and nothing here keeps them equal to
    ''' those arrays' sizes.
    ''' </summary>
    <Serializable()> _
    Public Structure SimParmsType
        Dim LenParms As Integer
        Dim NUsed As Integer
        Dim P() As Integer
        Dim Parms As String
        Dim Used() As Integer
    End Structure


    <Serializable()> _
    Public Structure SimType 'Structure to hold all of the inputs
        Dim Active As Integer
        Dim NumSims As Integer
    End Structure

    ''' <summary>
    ''' GroupName and GroupVars are arrays, with NumGroups and NumSubGroups kept apart from them.
    ''' </summary>
    <Serializable()> _
    Public Structure SpInParmsTypePASS
        '
        'holds the parameters for the scatterplot, type used for plotting symbol plots of data.
        '
        Dim DataLabelVar As Integer       'variable specified to be used as data point labels; if not present, 0
        Dim EditInteractive As Integer    'Holds the logical variable that determines if editing the graph is allowed.
        Dim FormType As Integer         'Holds the type of form that generates the data.
        Dim GraphicsInitType As Integer   'Holds the variable that determines how Ymax and Ymin are computed.
        Dim GroupName() As String       'array that holds the name of each group
        Dim GroupVars() As Integer        'array used to hold the variables which we are grouping (subgrouping) by.
        Dim Labels As LegendStructures.LabelSubstitutesType 'Variable Labels.
        Dim NumSubGroups As Integer     'length of the GroupVars array.
        Dim MetaFileName As String      'name of the metafile used for printing.
        Dim NumGroups As Integer          'the number of (sub)groups we are creating.
        Dim NumRows As Integer
        Dim NumGroupVars As Integer
        Dim Overlay As Integer      'True if this is an overlay plot for 3d plots
        Dim RadiusPctMin As Double     'minimum percentage of radius variable in bubble plot
        Dim RadiusPctMax As Double     'maximum percentage of radius variable in bubble plot
        Dim RadiusVar As Integer          'variable used for radius in bubble plot
        Dim ValueLabels As Integer        'does the data contain Value Labels
        Dim VariableLabels As Integer     'does the data contain Variable Labels on the first row
        Dim XAdd As Double                'value to add to x to eliminate negatives
        Dim XPower As Integer
        Dim YAdd As Double                'value to add to y to eliminate negatives
        Dim YPower As Integer
        Dim ZMin As Double               'minimum z-value to be displayed for a 3D plot
        Dim ZMax As Double               'maximum z-value to be displayed for a 3D plot
        Dim PlotSubType As Integer
    End Structure

    <Serializable()> _
    Public Structure SunFlowerStructurePASS 'used for plotting bivariate density plots.

        Dim Version As Integer           'Version Number to allow old versions to be read correctly.
        Dim Active As Integer            'is the sunflower active?
        Dim Line As LineGroupsStructurePASS 'line pattern around the outside of petals in the sunflower
        Dim LineAddEnds As LegendStructures.LineAddEndsType
        Dim MaxPetals As Integer         'maximum number of petals that cover a grid square.
        Dim NumXBins As Integer          'number of bins in the x-direction
        Dim NumYBins As Integer          'number of bins in the y-direction
        Dim NumZBins As Integer          'number of bins in the z-direction
    End Structure

    <Serializable()> _
    Public Structure Surv2Type
        Dim Time As Double
        Dim Event1Censor0 As Integer
        Dim Group As Integer
    End Structure

    <Serializable()> _
    Public Structure SurvSummaryType
        Dim Time As Double
        Dim Y1 As Integer
        Dim d1 As Integer
        Dim Y2 As Integer
        Dim d2 As Integer
        Dim Y As Integer
        Dim d As Integer
        Dim Weight As Double
        Dim Diff As Double
        Dim Sigma2 As Double
    End Structure

    ''' <summary>
    ''' Double counts and times. The Integer twin is forSurvivalSimSummary.
    ''' </summary>
    <Serializable()> _
    Public Structure SurvivalSimSummary
        Dim N1used As Double
        Dim N2used As Double
        Dim Events1 As Double
        Dim Events2 As Double
        Dim CumTime1 As Double
        Dim CumTime2 As Double
    End Structure

    ''' <summary>
    ''' Following the field comments, the survival process ends at StartTime + SurvTime: a start of
    ''' 2.0 with a length of 3.5 ends at 5.5.
    ''' </summary>
    <Serializable()> _
    Public Structure SurvivalType
        Dim StartTime As Double 'This is the time (t) when the survival process starts.
        Dim SurvTime As Double 'Length of the survival time.
        Dim Event1Censor0 As Integer
    End Structure

    ''' <summary>
    ''' One text line on a chart. Transparency is 0 to 255 and the align fields use -1, 0 and 1.
    ''' Values outside those ranges are not rejected by the record itself.
    ''' </summary>
    <Serializable()> _
    Public Structure TextLineStructurePASS  'This type corresponds to a string (title) to be displayed in the graph.

        Dim Version As Integer           'Version Number to allow old versions to be read correctly.
        Dim Active As Integer            'is the text line active?
        Dim Color As Integer             'color of the text line
        Dim Font As LegendStructures.FontType
        Dim HortAlign As Integer         'width method (-1=left, 0=center, 1=right)
        ''' <summary>
        ''' LocationH and LocationV are world coordinates held as text, so the same culture rule for
        ''' parsing applies as for the line coordinates.
        ''' </summary>
        Dim LocationH As String          'x-coordinate of the text line in world coordinates
        Dim LocationV As String          'y-coordinate of the text line in world coordinates
        Dim MarginAbove As Integer       'margin above this text line in device coordinates
        Dim MarginBelow As Integer       'margin below this text line in device coordinates
        Dim Rotation As Integer          'angle in degrees counter-clockwise to write the string
        Dim ShiftH As Integer            'horizontal in pixels to change the text on the screen.
        Dim ShiftV As Integer            'vertical in pixels to change the text on the screen.
        Dim Text As String               'holds the string to be displayed as the text line

        Dim TextHold As String           'used as a temporary text string
        Dim Transparency As Integer      'transparency (0-255)
        Dim VertAlign As Integer         'height alignment method (-1=top, 0=center, 1=baseline)
        Dim VertPosition As Integer      'position of the text string relative to the given x,y position

        Dim AutoFlip As ZENDEZO.Enums._YesNo
        Dim LayoutType As ZENDEZO.EnumsFromPASS._LabelLayout3D 'style of 3D layout to use
    End Structure

    ''' <summary>
    ''' D holds the number. DType is stored beside it and is not checked here.
    ''' </summary>
    <Serializable()> _
    Public Structure TextNumberType
        Dim DType As Integer
        Dim D As Double  'Holds the value that could be a constant or a variable.
    End Structure

    <Serializable()> _
    Public Structure TickmarkStructurePASS        ' type used for plotting tickmarks along the values on an axis.
        Dim Version As Integer       'Version number so old versions can be read and converted correctly.
        Dim Active As Integer        'is this tickmark active.
        Dim AxisFill As Integer      'fill pattern inside the axis rectangle
        Dim TickFill As LegendStructures.FillStructure 'color of the tickmarks along the values of an axis.
        Dim Width As Integer    'device coordinate width of each tickmark
        Dim Length As Integer   'device coordinate length of each tickmark
        Dim Position As Integer      'location along the axis of the tickmark.
        Dim Transparency As Integer  'the Transparency of the tick used for simulating 3D
    End Structure

    ''' <summary>
    ''' Comments is indexed 0 to NumComments per its comment, so it needs NumComments + 1 elements
    ''' when sized as Comments(NumComments).
    ''' </summary>
    <Serializable()> _
    Public Structure TitlesStructurePASS 'titles used for plotting.
        Dim Version As Integer     'Version number so old versions can be read and converted correctly.
        Dim DataPoint As TextLineStructurePASS  'holds default data point labels, if specified
        Dim NumComments As Integer   'number of additional titles specified by the user
        Dim TitleBottom1 As TextLineStructurePASS 'first bottom title
        Dim TitleBottom2 As TextLineStructurePASS 'Second bottom title
        Dim TitleTop1 As TextLineStructurePASS 'first top title
        Dim TitleTop2 As TextLineStructurePASS 'Second top title
        Dim TitleLeft1 As TextLineStructurePASS 'First left title
        Dim TitleLeft2 As TextLineStructurePASS 'Second left title
        Dim TitleRight1 As TextLineStructurePASS 'First right title
        Dim TitleRight2 As TextLineStructurePASS 'Second right title
        Dim TitleDepth1 As TextLineStructurePASS 'First depth title
        Dim TitleDepth2 As TextLineStructurePASS 'Second depth title
        Dim Comments() As TextLineStructurePASS         'array of titles - 0 to NumComments
    End Structure

    ''' <summary>
    ''' Following the comments on G and H, the sample 1, 2, 3, 4, 100 with G = 1 and H = 1 becomes
    ''' 2, 2, 3, 4, 4, whose mean is 3. Nothing here computes those values; the record only holds
    ''' them.
    ''' </summary>
    <Serializable()> _
    Public Structure WinsorType 'Winsorize the sample.
        Dim N As Integer 'Sample size
        Dim G As Integer 'Number of smallest values replaced with the smallest unreplaced value.
        Dim H As Integer 'Number of the largest values replaced with the largest unreplaced value
        Dim WMean As Double 'Winsorized Mean (mean after replacement)
        Dim TMean As Double
        Dim SD As Double 'Winsorized sample standard deviation
        Dim SumT As Double
        Dim SumW As Double
        Dim Ss As Double 'Sum of the Square difference from the Mean.
    End Structure

    ''' <summary>
    ''' Scratch record for the analysis and its charts. It is not Serializable, and it is a value
    ''' type whose many arrays are shared by plain assignment. AllocateArrays sizes only ChartTypes,
    ''' SubgroupCounts, PlotTypes, Objects, Names1 to Names3 and MatrixGroups; every other array
    ''' starts as Nothing.
    ''' </summary>
    Public Structure PassData
        Public Alpha3 As Double
        Public AlphaStr2 As String
        Public BetaStr2 As String
        Public ChartTypes() As Reporting2.PassChartType
        Public Means3() As Double
        Public NumTests2 As Integer
        Public Beta2 As Double
        Public Ni2() As Double
        Public Grouping2 As Integer
        Public HortAxis2 As Integer
        Public Search2 As Integer
        Public AltHypo3 As Integer
        Public Power3 As Double
        ''' <summary>
        ''' Six dimensions multiply quickly. Upper bounds of 9 in every dimension give 10^6 =
        ''' 1,000,000 Doubles, about 8 MB in one allocation. AllocateArrays does not size this
        ''' field, so it is Nothing until something ReDims it.
        ''' </summary>
        Public Grid6D(,,,,,) As Double
        Public Difference2 As Double
        Public Hypostr2 As String
        Public Prop12 As Double
        Public CC2 As Integer
        Public Prop22 As Double
        Public Lambda2 As Double
        Public EqualNs2 As Integer
        Public Rstr2 As String
        Public UseR2 As Integer
        Public KStr2 As String
        Public DecimalMeans2 As Integer
        Public DecimalRatio2 As Integer
        Public MaxNExact2 As Double
        Public Matrix2(,) As Double
        Public SubgroupCounts() As Integer
        Public NumStrata2 As Integer
        Public N1Str2 As String
        Public N2Str2 As String
        Public GroupNames() As String
        Public Sigma1 As Double
        Public Sigma22 As Double
        Public Mean12 As Double
        Public Mean22 As Double
        Public Sigma3 As Double
        Public Label1 As String
        Public Label27 As String
        Public Label3 As String
        Public Show1 As Integer
        Public Show2 As Integer
        Public Show3 As Integer
        Public Show4 As Integer
        Public Show5 As Integer
        Public Show6 As Integer
        Public Show7 As Integer
        Public Weights() As Double
        Public NumCells As Integer
        Public Prob3 As Double
        Public Flag1 As Integer
        Public Flag2 As Integer
        Public Flag3 As Integer
        Public Flag4 As Integer
        Public Contrasts() As Double
        Public Flag5 As Integer
        Public Label4 As String
        Public Flag6 As Integer
        Public Flag7 As Integer
        Public Flag8 As Integer
        Public Flag9 As Integer
        Public Flag10 As Integer
        Public Flag11 As Integer
        Public Flag12 As Integer
        Public PlotTypes() As Reporting2.PassPlotType
        Public Levels4() As Double
        Public Count1 As Integer
        Public Count2 As Integer
        Public Indices() As Integer
        Public Label5 As String
        Public Ratio1 As Double
        Public Ratio2 As Double
        Public Probs() As Double
        Public Label6 As String
        Public Label7 As String
        Public Scores() As Double
        Public Score As Double
        Public Flag13 As Integer
        Public Flag14 As Integer
        Public Flag15 As Integer
        Public Flag16 As Integer
        Public Flag17 As Integer
        Public Flag18 As Integer
        Public Flag19 As Integer
        Public Flag20 As Integer
        Public Objects() As Object
        Public Count3 As Integer
        Public Threshold As Double
        Public Label8 As String
        Public Label9 As String
        Public Flag21 As Integer
        Public Level As Double
        Public Flag22 As Integer
        Public Level22 As Double
        Public Flag23 As Integer
        Public Flag24 As Integer
        Public Flag25 As Integer
        Public Vector() As Double
        Public Offset As Double
        Public Names1() As String
        Public Names2() As String
        Public Names3() As String
        Public Label10 As String
        Public Count4 As Integer
        Public Values() As Double
        Public Label11 As String
        ''' <summary>
        ''' Array elements are variables, so d.Scenarios(i).Rows = 3 changes the stored element in
        ''' place. Copying an element into a local first and changing the local leaves the array
        ''' unchanged.
        ''' </summary>
        Public Scenarios() As ScenarioData
        Public Count5 As Integer
        Public Value2 As Double
        Public Value3 As Double
        Public Matrix3(,) As Double
        Public Count6 As Integer
        Public Matrix4(,) As Double
        Public Count7 As Integer
        Public Indices2() As Integer
        Public Label12 As String
        Public Values2() As Double
        Public Names4() As String
        Public MatrixGroups() As MatrixGroup
    End Structure

    ''' <summary>
    ''' Boundary values for one scenario. Not marked Serializable. Times, Events3, Risks, Weights1
    ''' to Weights3, Values3, Bounds1, Bounds2 and Limits are arrays shared by any copy.
    ''' </summary>
    Public Structure BoundaryData
        Public Alpha4 As Double
        Public Sigma4 As Double
        Public Delta2 As Double
        Public Power2 As Double
        Public Theta2 As Double
        Public Times() As Double
        Public Events3() As Double
        Public Risks() As Double
        Public Hazard3 As Double
        Public Hazard22 As Double
        Public Rate1 As Double
        Public Rate2 As Double
        Public Rho3 As Double
        Public Weights1() As Double
        Public Weights2() As Double
        Public Weights3() As Double
        Public Count As Integer
        Public Sigma23 As Double
        Public Label28 As String
        Public Values3() As Double
        Public Prob4 As Double
        Public Flag As Integer
        Public Flag2 As Integer
        Public Offset As Double
        Public Show8 As Integer
        Public Index As Integer
        Public Bounds1() As Double
        Public Bounds2() As Double
        Public Score As Double
        Public Limit1 As Double
        Public Limit2 As Double
        Public Limit3 As Double
        Public Limit4 As Double
        Public Limits() As Double
    End Structure

    ''' <summary>
    ''' Page placement plus title and subtitle text for a plot. The text lines are value copies, but
    ''' this record itself is not Serializable.
    ''' </summary>
    Public Structure PlotLayoutData
        Public Top2 As Integer
        Public Left2 As Integer
        Public Bottom2 As Integer
        Public Right As Integer
        Public Width2 As Integer
        Public TitleText As TextLineStructurePASS
        Public SubtitleText As TextLineStructurePASS
    End Structure

    ''' <summary>
    ''' Rows, Columns and Count are stored apart from Matrix, and nothing here ties them to its
    ''' bounds. A ReDim of Matrix has to be followed by updating them. Not marked Serializable.
    ''' </summary>
    Public Structure MatrixGroup
        Public Matrix(,) As Double
        Public Name3 As String
        Public Rows As Integer
        Public Columns As Integer
        Public Index As Integer
        Public Group4 As Integer
        Public Count As Integer
    End Structure

    ''' <summary>
    ''' One scenario's covariance, correlation, summary arrays and boundaries. Boundaries is a
    ''' nested structure, so copying a ScenarioData copies its scalars but shares its Times,
    ''' Events3, Risks, Weights, Values3, Bounds and Limits arrays with the source. Not marked
    ''' Serializable.
    ''' </summary>
    Public Structure ScenarioData
        Public Weight3 As Double
        Public Covariance(,) As Double
        Public Rows As Integer
        Public Columns As Integer
        Public Correlation(,) As Double
        Public Start As Integer
        ''' <summary>
        ''' Brackets are needed only because End is a keyword; after a dot it can be written as
        ''' s.End.
        ''' </summary>
        Public [End] As Integer
        Public Boundaries As BoundaryData
        Public Means2() As Double
        Public Variances() As Double
        Public Indices() As Integer
        Public Quantiles() As Double
        Public Order3 As Integer
        Public Description As String
        Public Mode As Integer
    End Structure

    ''' <summary>
    ''' This is the Integer twin of SurvivalSimSummary. Assigning that record's Double counts into
    ''' these fields converts with banker's rounding: 2.5 becomes 2 and 3.5 becomes 4. Values beyond
    ''' Integer.MaxValue throw OverflowException. CumTime1 and CumTime2 stay Double in both.
    ''' </summary>
    <Serializable()> _
    Public Structure forSurvivalSimSummary
        Dim N1used As Integer
        Dim N2used As Integer
        Dim Events1 As Integer
        Dim Events2 As Integer
        Dim CumTime1 As Double
        Dim CumTime2 As Double
    End Structure
End Module
End Namespace
