' Declares the record structures that carry reporting, plotting, colour, page-title and
' power-analysis settings between parts of the program; most are plain fields with no behaviour.
' Where a structure implements ICloneable, its Clone builds a new value field by field and gives
' each array field a fresh copy. Nested structures are copied by calling their own Clone, so
' MxM_InVarType reaches CovItemType and ClassItemType, HeType reaches RulerType and PageTitleType,
' and ColorType reaches Color3Type. Structures without Clone are copied only by assignment, which
' leaves every array and object field shared between the two values. PassPlotTypePASS is filled
' through Initialize, whose shorter overload supplies one-element placeholder arrays and then
' forwards to the longer one.
Option Strict Off

Imports ZENDEZO.EnumsFromPASS
Imports ZENDEZO.Enums
Namespace Reporting
''' <summary>
''' Types nested in a Visual Basic module are promoted to the enclosing namespace, so the structures
''' below can name one another (HeType naming RulerType, ColorType naming Color3Type) without the
''' module prefix.
''' </summary>
Module Reporting2
    ''' <summary>
    ''' Holds a count and an array of Factors.CovItem1Type items. NumCovItems is stored separately,
    ''' and nothing here keeps it equal to the array length, so Clone copies both exactly as they
    ''' are.
    ''' </summary>
    <Serializable()> _
    Public Structure CovItemType
        Implements System.ICloneable
        Public NumCovItems As Integer
        Public CovItem() As Factors.CovItem1Type
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim j As Integer
            Dim pI As Integer
            ' X starts with NumCovItems zero and CovItem Nothing, so a source whose CovItem is
            ' Nothing yields a copy whose CovItem is also Nothing.
            Dim X As CovItemType

            X.NumCovItems = Me.NumCovItems
            If (Not (Me.CovItem) Is Nothing) Then
                ' The upper bound, not the length, sizes the copy. For example, an array of three
                ' items has upper bound 2, so ReDim X.CovItem(2) makes three slots and the loop
                ' fills indexes 0 to 2. A zero-length source gives upper bound -1, which produces
                ' a zero-length copy and no pass through the loop.
                j = Me.CovItem.GetUpperBound(0)
                ReDim X.CovItem(j)
                For pI = 0 To j
                    ' Each slot receives the result of the element's own Clone, cast back from
                    ' Object, instead of a plain assignment of the source element.
                    X.CovItem(pI) = CType(Me.CovItem(pI).Clone, Factors.CovItem1Type)
                Next
            End If
            Return X
        End Function
    End Structure
    ''' <summary>
    ''' Cat, Cust1 and Cust2 each have a count beside them (NumCat, NCust1, NCust2). Clone copies
    ''' those counts unchanged and never checks them against the array lengths.
    ''' </summary>
    <Serializable()> _
    Public Structure ClassItemType
        Implements System.ICloneable
        Public BaseId As Integer
        Public Base As String
        Public Cat() As String
        Public C_Type As Integer
        Public Cust1() As Double
        Public Cust2() As Double
        Public NCust1 As Integer
        Public NCust2 As Integer
        Public NumCat As Integer
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim S As ClassItemType
            S.BaseId = Me.BaseId
            S.Base = Me.Base
            If (Not (Me.Cat) Is Nothing) Then
                ' Array.Clone makes a new array holding the same string references. Strings cannot
                ' be changed in place, so the copy behaves as independent of the source.
                S.Cat = CType(Me.Cat.Clone, String())
            End If
            S.C_Type = Me.C_Type
            If (Not (Me.Cust1) Is Nothing) Then
                ' Doubles are values, so the cloned array shares nothing with the source; the same
                ' holds for Cust2 below.
                S.Cust1 = CType(Me.Cust1.Clone, Double())
            End If
            If (Not (Me.Cust2) Is Nothing) Then
                S.Cust2 = CType(Me.Cust2.Clone, Double())
            End If
            S.NCust1 = Me.NCust1
            S.NCust2 = Me.NCust2
            S.NumCat = Me.NumCat
            Return S
        End Function
    End Structure
    <Serializable()> _
    Public Structure MxM_InVarType
        Implements System.ICloneable
        Public COV As CovItemType
        Public Class_Item As ClassItemType
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim S As MxM_InVarType
            ' Both members are structures whose Clone returns Object, so each result is unboxed
            ' with CType. A plain assignment would copy the two structures but leave their inner
            ' arrays shared.
            S.COV = CType(Me.COV.Clone, CovItemType)
            S.Class_Item = CType(Me.Class_Item.Clone, ClassItemType)
            Return S
        End Function
    End Structure
    ''' <summary>
    ''' Every field is a number or a string, so Clone yields the same value as assigning the
    ''' structure. A field added later also needs a line in Clone; otherwise the copy holds that
    ''' field's default value.
    ''' </summary>
    <Serializable()> _
    Structure ScatPlotMakeType
        Implements System.ICloneable
        Dim ConnectPoints As Integer
        Dim GrandMin As Double
        Dim GrandMax As Double
        Dim GroupsActive As Integer
        Dim GroupFlag As Integer
        Dim HortAxisTextType As Integer
        Dim HortAxisType As Integer
        Dim MLab As String
        Dim NoNiceScale As Integer
        Dim NumRows As Integer
        Dim NumGroups As Integer
        Dim PictureSizeFlag As Integer
        Dim PlotType As Integer
        Dim RadiusActive As Integer
        Dim RadiusFactor As Double
        Dim ResidLine As Integer
        Dim RowLabelsActive As Integer
        Dim ShowPL As Integer
        Dim ShowPLCL As Integer
        Dim ShowRowLabels As Integer
        Dim ShowSurvivalCL As Integer
        Dim ShowSurvival As Integer
        Dim SLab As String
        Dim Title2 As String
        Dim TrendLine As Integer
        Dim VDecimalActive As Integer
        Dim VdecimalValue As Integer
        Dim VertAxisScaling As Integer
        Dim XVarNo As Integer
        Dim YVarNo As Integer
        Dim ZLabCancel As Integer
        Dim ZLab As String

        ''' <summary>
        ''' Although declared Friend, this method can be called by any code through ICloneable,
        ''' because the Implements clause binds it to the public interface member.
        ''' </summary>
        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Dim X As ScatPlotMakeType
            X.ConnectPoints = Me.ConnectPoints
            X.GrandMin = Me.GrandMin
            X.GrandMax = Me.GrandMax
            X.GroupsActive = Me.GroupsActive
            X.GroupFlag = Me.GroupFlag
            X.HortAxisTextType = Me.HortAxisTextType
            X.HortAxisType = Me.HortAxisType
            X.MLab = Me.MLab
            X.NoNiceScale = Me.NoNiceScale
            X.NumRows = Me.NumRows
            X.NumGroups = Me.NumGroups
            X.PictureSizeFlag = Me.PictureSizeFlag
            X.PlotType = Me.PlotType
            X.RadiusActive = Me.RadiusActive
            X.RadiusFactor = Me.RadiusFactor
            X.ResidLine = Me.ResidLine
            X.RowLabelsActive = Me.RowLabelsActive
            X.ShowPL = Me.ShowPL
            X.ShowPLCL = Me.ShowPLCL
            X.ShowRowLabels = Me.ShowRowLabels
            X.ShowSurvivalCL = Me.ShowSurvivalCL
            X.ShowSurvival = Me.ShowSurvival
            X.SLab = Me.SLab
            X.Title2 = Me.Title2
            X.TrendLine = Me.TrendLine
            X.VDecimalActive = Me.VDecimalActive
            X.VdecimalValue = Me.VdecimalValue
            X.VertAxisScaling = Me.VertAxisScaling
            X.XVarNo = Me.XVarNo
            X.YVarNo = Me.YVarNo
            X.ZLabCancel = Me.ZLabCancel
            X.ZLab = Me.ZLab
            Return X
        End Function
    End Structure
    ''' <summary>
    ''' The counts are plain integers. Freq, a nested Values.ValueType, is the only field that Clone
    ''' copies through its own Clone call.
    ''' </summary>
    <Serializable()> _
    Structure BreakParmType
        Implements System.ICloneable
        Dim NumVars As Integer
        Dim NumYVars As Integer
        Dim NumBreakVars As Integer
        Dim NumBreaks As Integer
        Dim MaxBreaks As Integer
        Dim VariableNames As Integer
        Dim ValueLabels As Integer
        Dim Freq As Values.ValueType

        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Dim X As BreakParmType
            X.NumVars = Me.NumVars
            X.NumYVars = Me.NumYVars
            X.NumBreakVars = Me.NumBreakVars
            X.NumBreaks = Me.NumBreaks
            X.MaxBreaks = Me.MaxBreaks
            X.VariableNames = Me.VariableNames
            X.ValueLabels = Me.ValueLabels
            ' The cast is needed because Clone returns Object; the stored copy is whatever
            ' Values.ValueType.Clone produces.
            X.Freq = CType(Me.Freq.Clone, Values.ValueType)
            Return X
        End Function
    End Structure

    Partial Public Structure SimulationParams
        Implements System.ICloneable
        ''' <summary>
        ''' Clone never reads ParamCount, ParamFlag or ParamIndex to decide which ParamValue slots
        ''' to copy; all 24 Double slots and the three integers are copied regardless.
        ''' </summary>
        Public ParamCount As Integer
        Public ParamValue1 As Double
        Public ParamValue2 As Double
        Public ParamValue3 As Double
        Public ParamValue4 As Double
        Public ParamValue5 As Double
        Public ParamValue6 As Double
        Public ParamValue7 As Double
        Public ParamValue8 As Double
        Public ParamValue9 As Double
        Public ParamFlag As Integer
        Public ParamValue10 As Double
        Public ParamValue11 As Double
        Public ParamValue12 As Double
        Public ParamValue13 As Double
        Public ParamValue14 As Double
        Public ParamValue15 As Double
        Public ParamValue16 As Double
        Public ParamValue17 As Double
        Public ParamValue18 As Double
        Public ParamValue19 As Double
        Public ParamValue20 As Double
        Public ParamValue21 As Double
        Public ParamValue22 As Double
        Public ParamValue23 As Double
        Public ParamIndex As Integer
        Public ParamValue24 As Double

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Starting from X = Me copies every field in one step, so a field added to the
            ' structure later still reaches the copy even without its own line. Each assignment
            ' that follows sets a field to the value it already holds.
            Dim X As SimulationParams = Me
            X.ParamCount = Me.ParamCount
            X.ParamValue1 = Me.ParamValue1
            X.ParamValue2 = Me.ParamValue2
            X.ParamValue3 = Me.ParamValue3
            X.ParamValue4 = Me.ParamValue4
            X.ParamValue5 = Me.ParamValue5
            X.ParamValue6 = Me.ParamValue6
            X.ParamValue7 = Me.ParamValue7
            X.ParamValue8 = Me.ParamValue8
            X.ParamValue9 = Me.ParamValue9
            X.ParamFlag = Me.ParamFlag
            X.ParamValue10 = Me.ParamValue10
            X.ParamValue11 = Me.ParamValue11
            X.ParamValue12 = Me.ParamValue12
            X.ParamValue13 = Me.ParamValue13
            X.ParamValue14 = Me.ParamValue14
            X.ParamValue15 = Me.ParamValue15
            X.ParamValue16 = Me.ParamValue16
            X.ParamValue17 = Me.ParamValue17
            X.ParamValue18 = Me.ParamValue18
            X.ParamValue19 = Me.ParamValue19
            X.ParamValue20 = Me.ParamValue20
            X.ParamValue21 = Me.ParamValue21
            X.ParamValue22 = Me.ParamValue22
            X.ParamValue23 = Me.ParamValue23
            X.ParamIndex = Me.ParamIndex
            X.ParamValue24 = Me.ParamValue24
            Return X
        End Function
    End Structure

    ''' <summary>
    ''' All nine fields are numbers, so Clone returns the same value a plain assignment would.
    ''' </summary>
    <Serializable()> _
    Structure DWType
        Implements System.ICloneable
        Dim DW As Double            ' Durbin Watson statistic
        Dim Ed As Double            ' Expected DW statistic
        Dim MaxN As Double          ' Maximum N
        Dim NegProb As Double
        Dim P As Double             ' DW Prob
        Dim PosProb As Double
        Dim Q As Double
        Dim VD As Double            ' Variance of DW statistic
        Dim XType As Integer

        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Dim X As DWType
            X.DW = Me.DW
            X.Ed = Me.Ed
            X.MaxN = Me.MaxN
            X.NegProb = Me.NegProb
            X.P = Me.P
            X.PosProb = Me.PosProb
            X.Q = Me.Q
            X.VD = Me.VD
            X.XType = Me.XType
            Return X
        End Function
    End Structure
    ''' <summary>
    ''' Each field is a String. The ToString overload below reads none of them.
    ''' </summary>
    <Serializable()> _
    Structure DecimalFormatType
        Dim Alpha As String
        Dim AlphaTitle As String
        Dim Beta As String
        Dim ConfLevel As String
        Dim Cronbach As String
        Dim Corr As String
        Dim COV As String
        Dim Cusum As String
        Dim DF As String
        Dim Eval As String
        Dim Evec As String
        Dim Mean As String
        Dim Pct As String
        Dim Predicted As String
        Dim Prob As String
        Dim Prop As String
        Dim SD As String
        Dim Rank As String
        Dim Ratio As String
        Dim Resid As String
        Dim TS As String
        Dim Tau As String
        Dim ZValue As String

        ''' <summary>
        ''' Adds an overload beside the inherited parameterless ToString. The result comes from
        ''' ListSamples.BuildPatternForLevel using only JN and ndx, so two instances with different
        ''' field values return the same string for the same arguments. Both arguments are passed on
        ''' by reference, so if the helper changes them, the caller's variables change too.
        ''' </summary>
        Friend Overloads Function ToString(ByRef JN As Integer, ByRef ndx As Integer) As String
            Return ListSamples.BuildPatternForLevel(JN, ndx)
        End Function
    End Structure
    <Serializable()> _
    Structure DecimalFormatTypeAppraisalRatios
        Dim RatioStats As String
        Dim PercentStats As String
        Dim PVals As String
        Dim TestStats As String
        Dim PRB As String
        Dim PRD As String
        Dim Corr As String
        Dim Price_App As String
        Dim AlphaTitle As String
        Dim Ratios100 As String
        Dim RatioStats100 As String

        ''' <summary>
        ''' Same delegation as in DecimalFormatType: identical JN and ndx give identical results
        ''' whichever of the two structures is used and whatever its fields hold.
        ''' </summary>
        Friend Overloads Function ToString(ByRef JN As Integer, ByRef ndx As Integer) As String
            Return ListSamples.BuildPatternForLevel(JN, ndx)
        End Function
    End Structure
    <Serializable()> _
    Structure HeType
        Implements System.ICloneable
        'The he structure is used to store additional aspects of a line of
        'output during the run.
        Dim Id As Integer
        Dim Arg1 As Integer
        Dim Bold As Integer
        Dim Italics As Integer
        Dim Underline As Integer
        Dim Size As Integer
        Dim Color As System.Drawing.Color
        Dim WmfName As String
        Dim BeforeTab As Integer
        Dim AfterLF As Integer
        Dim PictureHeight As Double
        Dim PictureWidth As Double
        Dim DisplayRatio As Double
        Dim PictureSizeFlag As Integer
        Dim TitleRuler As RulerType
        Dim SkipBlankLine As Integer
        Dim Ptt As PageTitleType
        Dim FirstTopTitle As Integer
        Dim FirstSectionTitle As Integer
        Dim AutoReport As AutoReportModule.AutoReportType

        ''' <summary>
        ''' TitleRuler, Ptt and AutoReport go through their own Clone, so any arrays inside
        ''' them are not shared with the source. Color is a structure and WmfName an immutable
        ''' string, so plain assignment copies them fully.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone

            ' Y begins with every field at its default. A field added to HeType therefore comes
            ' back zero or Nothing in the copy until a matching line is added here.
            Dim Y As HeType
            Y.Id = Me.Id
            Y.Arg1 = Me.Arg1
            Y.Bold = Me.Bold
            Y.Italics = Me.Italics
            Y.Underline = Me.Underline
            Y.Size = Me.Size
            Y.Color = Me.Color
            Y.WmfName = Me.WmfName
            Y.BeforeTab = Me.BeforeTab
            Y.AfterLF = Me.AfterLF
            Y.PictureHeight = Me.PictureHeight
            Y.PictureWidth = Me.PictureWidth
            Y.DisplayRatio = Me.DisplayRatio
            Y.PictureSizeFlag = Me.PictureSizeFlag
            ' RulerType.Clone leaves TB and Style Nothing when they are Nothing in the source, so
            ' a ruler that was never filled stays empty in the copy.
            Y.TitleRuler = CType(Me.TitleRuler.Clone, RulerType)
            Y.SkipBlankLine = Me.SkipBlankLine
            ' PageTitleType holds only strings and integers, so its Clone gives the same value a
            ' plain assignment would.
            Y.Ptt = CType(Me.Ptt.Clone, PageTitleType)
            Y.FirstTopTitle = Me.FirstTopTitle
            Y.FirstSectionTitle = Me.FirstSectionTitle
            Y.AutoReport = CType(Me.AutoReport.Clone, AutoReportModule.AutoReportType)

            Return Y
        End Function
    End Structure
    ''' <summary>
    ''' Wraps a single Integer array A; nothing here fixes its length.
    ''' </summary>
    <Serializable()> _
    Structure Color3Type
        Implements System.ICloneable

        Dim A() As Integer

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim S As Color3Type
            If Me.A IsNot Nothing Then
                ' Array.Clone copies the integers into a new array, so later changes to S.A never
                ' reach Me.A. A Nothing A stays Nothing in S.
                S.A = CType(Me.A.Clone, Integer())
            End If
            Return S
        End Function
    End Structure
    <Serializable()> _
    Partial Structure ColorType
        Implements System.ICloneable
        'ColorType contains information on the colors for a particular graph.
        Dim IC As Integer
        ''' <summary>
        ''' Each Color3Type wraps its own array, so copying Components without sharing needs a
        ''' per-element Clone, which Clone below performs.
        ''' </summary>
        Dim Components() As Color3Type
        Dim X As Integer

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim y As ColorType
            y.IC = Me.IC
            If (Not (Me.Components) Is Nothing) Then
                ' For example, upper bound 3 gives ReDim y.Components(3), which makes four slots,
                ' and the loop runs i = 0 to 3. An empty array gives upper bound -1, which
                ' produces an empty copy.
                Dim ub As Integer = Me.Components.GetUpperBound(0)
                ReDim y.Components(ub)
                For i As Integer = 0 To ub
                    ' Cloning each element gives every copied Color3Type its own A array.
                    ' Array.Clone on Components alone would copy the structures but share those
                    ' inner arrays.
                    y.Components(i) = CType(Me.Components(i).Clone, Color3Type)
                Next
            End If
            y.X = Me.X
            Return y
        End Function
    End Structure
    <Serializable()> _
    Structure ScatPlotInType
        Implements System.ICloneable
        'Stores Scatter Plot setup information
        Dim Offset As Integer
        Dim Defaultt As Integer
        ''' <summary>
        ''' Title1, Title2 and Symbol are the only array fields. Clone copies them with Array.Clone
        ''' and copies every other field by assignment.
        ''' </summary>
        Dim Title1() As Integer
        Dim Title2() As Integer
        Dim VlLab As Integer
        Dim HlLab As Integer
        Dim RefLineFlag As Integer
        Dim VRef As Integer
        Dim HRef As Integer
        Dim VMin As Integer
        Dim VMax As Integer
        Dim HMin As Integer
        Dim HMax As Integer
        Dim VAxisSet As Integer
        Dim HAxisSet As Integer
        Dim HAxisData As Integer
        Dim VAxisData As Integer
        Dim VLogScale As Integer
        Dim HLogScale As Integer
        Dim vAxisPos As Integer
        Dim hAxisPos As Integer
        Dim vLabelPos As Integer
        Dim hLabelPos As Integer
        Dim vRefPos As Integer
        Dim hRefPos As Integer
        Dim vTickPos As Integer
        Dim hTickPos As Integer
        Dim hline1 As Integer
        Dim vline1 As Integer
        Dim HLine2 As Integer
        Dim VLine2 As Integer
        Dim ConnectLine As Integer
        Dim vMjrTickNum As Integer
        Dim hMjrTickNum As Integer
        Dim vMjrTickSet As Integer
        Dim hMjrTickSet As Integer
        Dim vMjrGrid As Integer
        Dim hMjrGrid As Integer
        Dim vMnrTickNum As Integer
        Dim hMnrTickNum As Integer
        Dim vMnrTickSet As Integer
        Dim hMnrTickSet As Integer
        Dim vMnrGrid As Integer
        Dim hMnrGrid As Integer
        Dim LegendText As Integer
        Dim ShowLegend As Integer
        Dim Symbol() As Integer
        Dim NumBars As Integer
        Dim vdecimals As Integer
        Dim hdecimals As Integer
        Dim PictureSizeFlag As Integer
        Dim HLineValue As Double
        Dim VLineValue As Double
        Dim FontSizeData As Integer
        Dim RadiusFactor As Double
        Dim FillColor As Integer
        Dim LineColor As Integer
        Dim AdjType As Integer
        Dim AdjLine As Integer
        Dim AdjTick As Integer
        Dim PercentSpace As Integer
        Dim Loess As Integer          ' Flag for Loess Plot
        Dim LoessOrder As Integer
        Dim LoessN As Integer
        Dim LoessPts As Integer
        Dim LoessNoGroups As Integer
        Dim LegendRef As Integer
        Dim LegendTicks As Integer
        Dim LegendShow As Integer

        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Dim Y As ScatPlotInType
            Y.Offset = Me.Offset
            Y.Defaultt = Me.Defaultt
            ' Each array is tested first because calling Clone on a Nothing array throws; a
            ' missing array stays Nothing in Y.
            If (Not Me.Title1 Is Nothing) Then
                Y.Title1 = CType(Me.Title1.Clone, Integer())
            End If
            If (Not Me.Title2 Is Nothing) Then
                Y.Title2 = CType(Me.Title2.Clone, Integer())
            End If
            Y.VlLab = Me.VlLab
            Y.HlLab = Me.HlLab
            Y.RefLineFlag = Me.RefLineFlag
            Y.VRef = Me.VRef
            Y.HRef = Me.HRef
            Y.VMin = Me.VMin
            Y.VMax = Me.VMax
            Y.HMin = Me.HMin
            Y.HMax = Me.HMax
            Y.VAxisSet = Me.VAxisSet
            Y.HAxisSet = Me.HAxisSet
            Y.HAxisData = Me.HAxisData
            Y.VAxisData = Me.VAxisData
            Y.VLogScale = Me.VLogScale
            Y.HLogScale = Me.HLogScale
            Y.vAxisPos = Me.vAxisPos
            Y.hAxisPos = Me.hAxisPos
            Y.vLabelPos = Me.vLabelPos
            Y.hLabelPos = Me.hLabelPos
            Y.vRefPos = Me.vRefPos
            Y.hRefPos = Me.hRefPos
            Y.vTickPos = Me.vTickPos
            Y.hTickPos = Me.hTickPos
            Y.hline1 = Me.hline1
            Y.vline1 = Me.vline1
            Y.HLine2 = Me.HLine2
            Y.VLine2 = Me.VLine2
            Y.ConnectLine = Me.ConnectLine
            Y.vMjrTickNum = Me.vMjrTickNum
            Y.hMjrTickNum = Me.hMjrTickNum
            Y.vMjrTickSet = Me.vMjrTickSet
            Y.hMjrTickSet = Me.hMjrTickSet
            Y.vMjrGrid = Me.vMjrGrid
            Y.hMjrGrid = Me.hMjrGrid
            Y.vMnrTickNum = Me.vMnrTickNum
            Y.hMnrTickNum = Me.hMnrTickNum
            Y.vMnrTickSet = Me.vMnrTickSet
            Y.hMnrTickSet = Me.hMnrTickSet
            Y.vMnrGrid = Me.vMnrGrid
            Y.hMnrGrid = Me.hMnrGrid
            Y.LegendText = Me.LegendText
            Y.ShowLegend = Me.ShowLegend
            If (Not Me.Symbol Is Nothing) Then
                Y.Symbol = CType(Me.Symbol.Clone, Integer())
            End If
            Y.NumBars = Me.NumBars
            Y.vdecimals = Me.vdecimals
            Y.hdecimals = Me.hdecimals
            Y.PictureSizeFlag = Me.PictureSizeFlag
            Y.HLineValue = Me.HLineValue
            Y.VLineValue = Me.VLineValue
            Y.FontSizeData = Me.FontSizeData
            Y.RadiusFactor = Me.RadiusFactor
            Y.FillColor = Me.FillColor
            Y.LineColor = Me.LineColor
            Y.AdjType = Me.AdjType
            Y.AdjLine = Me.AdjLine
            Y.AdjTick = Me.AdjTick
            Y.PercentSpace = Me.PercentSpace
            Y.Loess = Me.Loess
            Y.LoessOrder = Me.LoessOrder
            Y.LoessN = Me.LoessN
            Y.LoessPts = Me.LoessPts
            Y.LoessNoGroups = Me.LoessNoGroups
            Y.LegendRef = Me.LegendRef
            Y.LegendTicks = Me.LegendTicks
            Y.LegendShow = Me.LegendShow
            Return Y
        End Function
    End Structure
    ''' <summary>
    ''' NumItems is stored apart from TB and Style, and Clone copies it without checking it against
    ''' either array.
    ''' </summary>
    <Serializable()> _
    Structure RulerType
        Implements System.ICloneable
        Dim NumItems As Integer
        Dim TB() As Single                  ' TextBox ruler Items
        Dim Style() As Integer

        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Dim X As RulerType
            X.NumItems = Me.NumItems
            If (Not (Me.TB) Is Nothing) Then
                ' Singles and Integers are values, so the new TB and Style arrays share nothing
                ' with the source.
                X.TB = CType(Me.TB.Clone, Single())
            End If
            If (Not (Me.Style) Is Nothing) Then
                X.Style = CType(Me.Style.Clone, Integer())
            End If
            Return X
        End Function

    End Structure
    ' Chart data value type.
    <Serializable()> _
    Structure CHType

        ''' <summary>
        ''' CHType has no Clone. GroupName is its only array, and it is shared when a CHType is
        ''' assigned.
        ''' </summary>
        Dim NumSets As Integer
        Dim NumPoints As Integer
        Dim ThisSet As Integer
        Dim ThisPoint As Integer
        Dim GraphData As Double
        Dim ThickLines As Integer
        Dim PatternData As Integer
        Dim ImageFile As String
        Dim RightTitle As String
        Dim BottomTitle As String
        Dim LeftTitle As String
        Dim GraphTitle As String
        Dim MetaFileName As String
        Dim NumRows As Integer
        Dim NumGroups As Integer
        Dim GroupName() As String

        Sub SetLabel(ByVal ti As Integer, ByVal S1 As String)
        End Sub
        Sub StoreChartValue(ByVal ti As Integer, ByVal DAT As Double)
        End Sub
        Sub StoreChartTitles(ByVal ti As Integer, ByVal str As String)
        End Sub
        Sub StoreChartSubTitles(ByVal gro As Integer, ByVal S As String)
        End Sub
        ''' <summary>
        ''' Returns the integer as decimal text; for example, 42 gives "42" and -7 gives "-7".
        ''' </summary>
        Function IntToText(ByVal ti As Integer) As String
            Return CStr(ti)
        End Function
    End Structure
    ''' <summary>
    ''' Holds eleven strings and five integers, so Clone returns the same value a plain assignment
    ''' would.
    ''' </summary>
    <Serializable()> _
    Structure PageTitleType
        Implements System.ICloneable

        Dim Title As String
        Dim Line1a As String
        Dim Line1b As String
        Dim Line2a As String
        Dim Line2b As String
        Dim Line3a As String
        Dim Line3b As String
        Dim Line4a As String
        Dim Line4b As String
        Dim Line5a As String
        Dim Line5b As String
        Dim Bold1 As Integer
        Dim Bold2 As Integer
        Dim Bold3 As Integer
        Dim Bold4 As Integer
        Dim Bold5 As Integer

        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Dim X As PageTitleType
            X.Title = Me.Title
            X.Line1a = Me.Line1a
            X.Line1b = Me.Line1b
            X.Line2a = Me.Line2a
            X.Line2b = Me.Line2b
            X.Line3a = Me.Line3a
            X.Line3b = Me.Line3b
            X.Line4a = Me.Line4a
            X.Line4b = Me.Line4b
            X.Line5a = Me.Line5a
            X.Line5b = Me.Line5b
            X.Bold1 = Me.Bold1
            X.Bold2 = Me.Bold2
            X.Bold3 = Me.Bold3
            X.Bold4 = Me.Bold4
            X.Bold5 = Me.Bold5
            Return X
        End Function

    End Structure
    ''' <summary>
    ''' Two integers only, so Clone matches plain assignment.
    ''' </summary>
    <Serializable()> _
    Structure SectionListType
        Implements System.ICloneable

        Dim SectionId As Integer
        Dim Id As Integer

        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Dim X As SectionListType
            X.SectionId = Me.SectionId
            X.Id = Me.Id
            Return X
        End Function

    End Structure
    ''' <summary>
    ''' Only integers and no Clone; assignment copies it fully.
    ''' </summary>
    <Serializable()> _
    Structure PassPlotType
        Dim ShowPlots As Integer
        Dim DecimalPltProbs As Integer
        Dim Interactive As Integer
        Dim NP As Integer
        Dim PowerId As Integer
        Dim PowerDisplay As Integer

        Public Sub Reset()
        End Sub
    End Structure
    ''' <summary>
    ''' Carries plot settings plus the tables handed in through Initialize. It has no Clone, so
    ''' assigning it shares Num, iFmt, Indx, D, G, ParmIdStr, LabelIdStr, TargetBetaPower, FileNames
    ''' and the Pct array inside Ct.
    ''' </summary>
    <Serializable()> _
    Structure PassPlotTypePASS
        Dim ShowPlots As Integer
        Dim DecimalPltProbs As Integer
        Dim DecimalPltPower As Integer                  'Selected decimals for Beta/Power
        Dim DecimalPltAlpha As Integer                  'Selected decimals for Alpha
        Dim DecimalPltCorr As Integer                   'Selected decimals for Corr (correlation)
        Dim DecimalPltParm As Integer
        Dim DecimalPltRho As Integer
        Dim DecimalPltSigma As Integer
        Dim DecimalPltDelta As Integer
        Dim DecimalPltLambda As Integer
        Dim DecimalPltRatio As Integer
        Dim DecimalPltCOV As Integer
        Dim DecimalPltHR As Integer
        Dim DecimalPltS1S2 As Integer
        Dim DecimalPltSP As Integer
        Dim DecimalPltMS As Integer
        Dim DecimalPltTime As Integer

        Dim DecimalPltK As Integer
        Dim DecimalPltM As Integer
        Dim DecimalPltEvent As Integer
        Dim Interactive As Integer
        Dim NP As Integer
        Dim PowerId As Integer
        Dim PowerDisplay As _PowerInputType
        Dim Show3VarPlots As Integer
        Dim Show4VarPlots As Integer
        Dim DisplayEvents As Integer

        Dim DisplayTotalN As Integer
        Dim PlotSubType As _ScatPlotSubType
        Dim iYAxisParm As Integer
        Dim iXAxisParm As Integer
        Dim iZAxisParm As Integer
        Dim iLegendParm As Integer
        Dim ShowWhen As _PlotShowType
        Dim ProcIDNum As PanelKind
        Dim IgnoreXAxis As Integer
        Dim IgnoreZAxis As Integer
        Dim jStartAxes As Integer
        Dim UseR As _UseRType
        Dim UseTargetBetaPower As Boolean
        Dim TitleType As Integer
        Dim PlotDataInputType As _PlotDataInputType
        Dim SampleSizeType As _SampleSizeType
        Dim GroupSequentialSolveForAdjustIndex As Integer

        Dim InVal1 As Double
        Dim InVal2 As Double
        Dim iN1 As Integer
        Dim iN2_R_Perc As Integer
        Dim N1_is_TotalN_if_Using_Percent As Boolean
        Dim iN2_alt_if_Using_Percent As Integer
        Dim TitleAddText As String
        Dim TotalNTitle As String
        Dim ShowPlots2 As Integer
        Dim Show3VarPlots2 As Integer
        Dim Show4VarPlots2 As Integer
        ''' <summary>
        ''' NumJs comes from Initialize's first argument. The arrays after it are whatever the
        ''' caller passed, and nothing checks that their sizes agree with NumJs or with each other.
        ''' </summary>
        Dim NumJs As Integer
        Dim Num() As Integer
        Dim iFmt() As Integer
        Dim Indx(,) As Integer
        Dim D(,) As Double
        Dim G(,) As String
        Dim ParmIdStr() As String
        Dim LabelIdStr() As String
        Dim TargetBetaPower() As Double
        Dim Ct As PassChartTitlesTypeAccept
        Dim NumPlots As Integer
        Dim FileNames() As String

        ''' <summary>
        ''' Stores references to the caller's arrays, not copies, so editing D or Indx in the caller
        ''' after this call changes what this structure sees. Fields not named here, such as the
        ''' Show and Decimal settings, NumPlots and FileNames, keep their current values.
        ''' </summary>
        Public Sub Initialize( _
            ByVal InnJnum As Double, _
            ByVal InnNum As Integer(), _
            ByVal InniFmt As Integer(), _
            ByVal InnIndx(,) As Integer, _
            ByVal InnD(,) As Double, _
            ByVal InnG(,) As String, _
            ByVal Innparmidstr() As String, _
            ByVal InnlabelIdStr() As String, _
            ByVal inninnCt As PassChartTitlesTypeAccept, _
            ByVal InntargetBetaPower As Double(), _
            ByVal Inntargetbetapower2 As Boolean)
            ' CInt rounds to the nearest integer, with halves going to the even neighbour: 2.5
            ' gives 2, 3.5 gives 4 and 4.4 gives 4. A value outside the Integer range raises
            ' OverflowException.
            NumJs = CInt(InnJnum)
            Num = InnNum
            iFmt = InniFmt
            Indx = InnIndx
            D = InnD
            G = InnG
            ParmIdStr = Innparmidstr
            LabelIdStr = InnlabelIdStr
            ' Ct is a structure, so its scalar fields are copied, but its Pct array remains the
            ' caller's array.
            Ct = inninnCt
            TargetBetaPower = InntargetBetaPower
            UseTargetBetaPower = Inntargetbetapower2

        End Sub

        ''' <summary>
        ''' Shorter form for callers with no G table and no label strings. It leaves both out of the
        ''' parameter list and forwards to the full overload.
        ''' </summary>
        Public Sub Initialize( _
            ByVal InnJnum As Double, _
            ByVal InnNum As Integer(), _
            ByVal InniFmt As Integer(), _
            ByVal InnIndx(,) As Integer, _
            ByVal InnD(,) As Double, _
            ByVal Innparmidstr() As String, _
            ByVal inninnCt As PassChartTitlesTypeAccept, _
            ByVal InnTargetBetaPower As Double(), _
            ByVal InnUseTargetbetapower2 As Boolean)
            ' Both placeholders are one-element arrays whose only element is Nothing. After this
            ' overload, G has bounds 0 to 0 in each dimension and LabelIdStr has length 1, so code
            ' reading them finds a Nothing string rather than a Nothing array.
            Dim InnG(0, 0) As String
            Dim InnLabelIdStr(0) As String
            ' The arguments keep the full overload's order, with the two placeholders placed in
            ' the G and LabelIdStr positions.
            Call Initialize(InnJnum, InnNum, InniFmt, InnIndx, InnD, InnG, Innparmidstr, InnLabelIdStr, inninnCt, InnTargetBetaPower, InnUseTargetbetapower2)
        End Sub
    End Structure
    <Serializable()> _
    Structure ChildDetailType
        Dim Index As Short
        Dim Enabled As Integer

    End Structure
    ''' <summary>
    ''' NItem is a separate count beside Item. Nothing here keeps it equal to Item's length, and
    ''' assignment shares the Item array.
    ''' </summary>
    <Serializable()> _
    Structure ChildIndexType
        Dim Item() As ChildDetailType
        Dim NItem As Integer
    End Structure
    ''' <summary>
    ''' Plain data with no methods. PC0 and PC1 are the only arrays, and both are shared when the
    ''' structure is assigned.
    ''' </summary>
    <Serializable()> _
    Structure OrderCategoryStructure
        Dim Alpha As Double
        Dim AltHypo As Integer
        Dim Beta As Double
        Dim PC0() As Double
        Dim PC1() As Double
        Dim I As Double
        Dim Theta As Double         ' odds ratio
        Dim N1 As Double
        Dim N2 As Double
        Dim NumCats As Integer
        Dim Power As Double
        Dim UseR As Integer
    End Structure
    <Serializable()> _
    Structure PanelObjType
        Dim Nd As Integer                      ' Node index
        ''' <summary>
        ''' PanelObjType has no Clone. V, D, ChildIndex, Parent, ControlType and XHide are
        ''' arrays, so an assigned copy shares all of them with the source.
        ''' </summary>
        Dim V() As Object                     ' Displayed value
        Dim D() As Object                      ' Default value
        Dim NChild As Integer                  ' Number of children
        Dim ChildIndex() As ChildIndexType     ' indexes of children
        Dim ChildType As Integer
        Dim Active As Short             ' Are controls shown?
        Dim LblActive As Short          ' Is label shown?
        Dim BtnActive As Short
        Dim Btn1Active As Short
        Dim NParent As Integer
        Dim MParent As Integer
        Dim Parent() As ChildDetailType
        ''' <summary>
        ''' Type is a reserved word in Visual Basic, so it must be bracketed to serve as a field
        ''' name; the same applies in ProcSettingsPageType.
        ''' </summary>
        Dim [Type] As Integer           ' Type of graphical control object
        Dim NumControls As Integer
        Dim ControlType() As Integer
        Dim XHide() As Integer
        Dim NumXHide As Integer
        Dim XHideFlag As Boolean
        Dim Disabled As Integer
        Dim Enabled As Integer
        Dim CurrentOption As Integer
        Dim Page As Integer                 ' Page that the control is on
        Dim Top As Integer
        Dim LeftEdge As Integer
        Dim Height As Integer
        Dim Width As Integer
        Dim Tag As String                   ' Tooltip text
        Dim TabIndex As Integer
        Dim ComboList As Integer
        Dim LblFlag As Short
        Dim LblWidth As Integer                           'Explicit width of the label
        Dim LblCaption As String
        Dim LblColor As Integer
        Dim SpinInc As Integer
        Dim SpinMax As Integer
        Dim SpinMin As Integer
        Dim NewVersion As Integer
        Dim LeftEdge2 As Integer
        Dim PlotSubType As Integer
        Dim EditPlotDuringRunIndex As Integer
        Dim ShowRadiusPct As Integer
        Dim ShowNoInt As Integer
        Dim ShowAlpha As Integer
        Dim AcceptsReturn As Integer
        Dim IsReadOnly As Integer
        Dim WaterMark As String
        Dim LblCaptionOut As String

    End Structure
    ''' <summary>
    ''' Has the same fields as PassChartTitlesTypeAccept except that type's ManovaPlot2Flag and
    ''' LimitFlag. The two are distinct structures with no conversion between them, so a value of
    ''' one cannot be assigned to the other and must be copied field by field.
    ''' </summary>
    <Serializable()> _
    Structure PassChartTitlesType
        Dim ARatio As Integer
        Dim Fmt As Integer
        Dim IdSkip As Integer
        Dim IdBeta As Integer
        Dim IdPower As Integer
        Dim IdUniform As Integer
        Dim KFlag As Integer
        Dim KFmt As Integer
        Dim Kjt As Integer
        Dim KStr As String
        Dim LeadFlag As Integer
        Dim LeadStr As String
        Dim MFlag As Integer
        Dim MStr As String
        Dim MFmt As Integer
        Dim Mjt As Integer
        Dim NumTails As Integer
        Dim NumParmIdStrs As Integer
        Dim Pct() As Integer
        Dim PctFlag As Integer
        Dim S1 As String
        Dim Special As Integer
        Dim TailID As Integer
        Dim TailStr As String
        Dim TestName As String
        Dim WithFlag As Integer

    End Structure
    ''' <summary>
    ''' This is the variant that PassPlotTypePASS.Initialize accepts for its Ct field.
    ''' </summary>
    <Serializable()> _
    Structure PassChartTitlesTypeAccept
        Dim ARatio As Integer
        Dim Fmt As Integer

        Dim IdSkip As Integer
        Dim IdBeta As Integer
        Dim IdPower As Integer
        Dim IdUniform As Integer
        Dim KFlag As Integer
        Dim KFmt As Integer
        Dim Kjt As Integer
        Dim KStr As String
        Dim LeadFlag As Integer
        Dim LeadStr As String
        Dim MFlag As Integer
        Dim ManovaPlot2Flag As Integer
        Dim MStr As String
        Dim MFmt As Integer
        Dim Mjt As Integer
        Dim NumTails As Integer
        Dim NumParmIdStrs As Integer
        ''' <summary>
        ''' Pct is the only array here, and it stays shared after Initialize stores Ct.
        ''' </summary>
        Dim Pct() As Integer
        Dim PctFlag As Integer
        Dim S1 As String
        Dim Special As Integer
        Dim TailID As Integer
        Dim TailStr As String
        Dim TestName As String
        Dim WithFlag As Integer
        Dim LimitFlag As Integer

    End Structure

    ''' <summary>
    ''' Two integers, embedded by value in ReportOptions, ExtendedReport, ReportRecord,
    ''' ExtendedTitles and FullReport, so each of those structures keeps its own copy when assigned.
    ''' </summary>
    <Serializable()> _
    Structure PassChartType
        Dim Interactive As Integer
        Dim PowerDisplay As Integer

    End Structure
    ''' <summary>
    ''' Only numbers, so assignment gives a full, independent copy.
    ''' </summary>
    <Serializable()> _
    Structure Poisson1Structure
        Dim AlphaActual As Double
        Dim AlphaTarget As Double
        Dim AltHypo As Integer
        Dim Beta As Double
        Dim I As Double
        Dim Mean0 As Double
        Dim Mean1 As Double
        Dim N As Integer
        Dim Power As Double
    End Structure
    ''' <summary>
    ''' Only numbers, so assignment gives a full, independent copy.
    ''' </summary>
    <Serializable()> _
    Structure Poisson2Structure
        Dim Alpha As Double
        Dim AltHypo As Integer
        Dim Beta As Double
        Dim Delta0 As Double
        Dim DeltaA As Double
        Dim I As Double
        Dim Lambda1 As Double
        Dim Lambda2 As Double
        Dim N1 As Double
        Dim N2 As Double
        Dim Power As Double
        Dim ResponseType As Integer
        Dim Rho0 As Double
        Dim RhoA As Double
        Dim T1 As Double
        Dim T2 As Double
        Dim TestType As Integer
        Dim UseR As Integer

    End Structure
    ''' <summary>
    ''' InLab, OutLab, InText and OutText are separate arrays. Nothing here ties their lengths
    ''' together, and assignment shares all four.
    ''' </summary>
    <Serializable()> _
    Structure ProbCalcType
        Dim HelpId As Integer
        Dim ProbName As String
        Dim InLab() As String
        Dim OutLab() As String
        Dim InText() As String
        Dim OutText() As String

        Dim InFrameLab As String
        Dim OutFrameLab As String

    End Structure
    ''' <summary>
    ''' NumSettings is a count beside the four arrays Label, Value, Type and ControlIndex; no code
    ''' here checks it against their lengths.
    ''' </summary>
    <Serializable()> _
    Structure ProcSettingsPageType
        Dim Title As String
        Dim NumSettings As Integer
        Dim Label() As String
        Dim Value() As String
        Dim [Type]() As Integer
        Dim ControlIndex() As Integer
        Dim MaxColWidth As Single
    End Structure
    ''' <summary>
    ''' Page holds structures that themselves contain arrays, so an assigned copy shares both the
    ''' Page array and the arrays inside each page.
    ''' </summary>
    <Serializable()> _
    Structure ProcSettingsReportType
        Dim NumPages As Integer             ' # of settings pages
        Dim Page() As ProcSettingsPageType  ' data about each settings page
    End Structure
    ''' <summary>
    ''' Two-level jagged layout: A holds TitleVectorType values, each with its own T array. Num sits
    ''' beside A and is not checked against it.
    ''' </summary>
    <Serializable()> _
    Structure TitleArrayType
        Dim Num As Integer
        Dim A() As TitleVectorType
    End Structure
    <Serializable()> _
    Structure TitleVectorType
        Dim T() As String
    End Structure
    ''' <summary>
    ''' Numbers only, so assignment copies it fully.
    ''' </summary>
    <Serializable()> _
    Structure WilliamsStructure
        Dim Alpha As Double
        Dim AlphaType As Integer
        Dim Beta As Double
        Dim Delta As Double
        Dim G As Integer
        Dim N As Double
        Dim Power As Double
        Dim Sigma As Double

    End Structure
    ''' <summary>
    ''' From here to the end of the module, the structures carry no Serializable attribute, so
    ''' runtime serializers that require it, such as BinaryFormatter, throw when asked to serialize
    ''' them.
    ''' </summary>
    Structure LabelSet
        Dim Label1 As String
        Dim Label2 As String
        Dim Label3 As String
        Dim Label4 As String
        Dim Label5 As String
    End Structure
    ''' <summary>
    ''' Two Single coordinate pairs, two Doubles and a Boolean; all are values, so assignment copies
    ''' the structure fully.
    ''' </summary>
    Structure ResultPoint
        Dim X1 As Single
        Dim Y1 As Single
        Dim X2 As Single
        Dim Y2 As Single
        Dim Value1 As Double
        Dim Value2 As Double
        Dim IsValid As Boolean
    End Structure
    Structure IndexPair
        Dim Index1 As Integer
        Dim Index2 As Integer
    End Structure
    ''' <summary>
    ''' StartTime, EndTime and the three Elapsed fields are 64-bit Long values; nothing here derives
    ''' the Elapsed fields from the times.
    ''' </summary>
    Structure TimingRecord
        Dim StartTime As Long
        Dim EndTime As Long
        Dim Name As String
        Dim Description As String
        Dim Status As Integer
        Dim Elapsed1 As Long
        Dim Elapsed2 As Long
        Dim Elapsed3 As Long
    End Structure
    ''' <summary>
    ''' Cells is a two-dimensional array whose bounds are not tied to Rows or Columns by any code
    ''' here, and it is shared on assignment.
    ''' </summary>
    Structure TableSpec
        Dim Rows As Integer
        Dim Columns As Integer
        Dim Name As String
        Dim Caption As String
        Dim Count As Integer
        Dim Cells(,) As Integer
        Dim Flags As Integer
        Dim GroupCount As Integer
    End Structure
    Structure ColumnRef
        Dim Column As Integer
        Dim Width As Integer
        Dim Index As Integer
    End Structure
    ''' <summary>
    ''' ChartSettings and PlotSettings are embedded structures of integers, so each ReportOptions
    ''' copy holds its own values for them.
    ''' </summary>
    Structure ReportOptions
        Dim ProcId As Integer
        Dim Name As String
        Dim Heading As String
        Dim SubHeading As String
        Dim Level As Integer
        Dim Title1 As String
        Dim Title2 As String
        Dim Title3 As String
        Dim Option0 As Integer
        Dim Option1 As Integer
        Dim Option2 As Integer
        Dim Option3 As Integer
        Dim Option4 As Integer
        Dim Option5 As Integer
        Dim Option6 As Integer
        Dim Option7 As Integer
        Dim Option8 As Integer
        Dim Option9 As Integer
        Dim Option10 As Integer
        Dim Option11 As Integer
        Dim Option12 As Integer
        Dim Option13 As Integer
        Dim Option14 As Integer
        Dim ChartSettings As PassChartType
        Dim PlotSettings As PassPlotType
    End Structure
    Structure FlagSet
        Dim Flag1 As Integer
        Dim Flag2 As Integer
        Dim Flag3 As Integer
        Dim Flag4 As Integer
        Dim Flag5 As Integer
    End Structure
    Structure TextLabels
        Dim Count As Integer
        Dim Text1 As String
        Dim Text2 As String
        Dim Text3 As String
        Dim Text4 As String
        Dim Text5 As String
        Dim Text6 As String
        Dim Text7 As String
        Dim Text8 As String
        Dim Text9 As String
    End Structure
    ''' <summary>
    ''' Block uses TitleBlock, which is declared further down; declaration order inside a module
    ''' does not matter in Visual Basic.
    ''' </summary>
    Structure NamedRange
        Dim Name As String
        Dim Block As TitleBlock
        Dim Flag As Integer
    End Structure
    ''' <summary>
    ''' Count and Total are stored, not computed from Indexes and Values; nothing here recomputes
    ''' them when the arrays change.
    ''' </summary>
    Structure WeightSpec
        Dim Weight As Double
        Dim Count As Integer
        Dim Indexes() As Integer
        Dim Values() As Double
        Dim Total As Double
    End Structure
    Structure ConfigItem
        Dim Count As Integer
        Dim Items() As Integer
    End Structure
    Partial Structure CaptionHolder
        Dim Bold As Integer
        Dim ColorIndex As Integer
        Dim Text As String
    End Structure
    ''' <summary>
    ''' Backed by Integer. A new or cleared ModeKind field reads as None, because None is 0.
    ''' </summary>
    Enum ModeKind As Integer
        None = 0
        First = 1
        Second = 2
        Third = 3
        Fourth = 4
    End Enum
    ''' <summary>
    ''' Value is an Object, so copying the holder copies the reference, and a reference-type value
    ''' is shared between the copies.
    ''' </summary>
    Structure ObjectHolder
        Dim Value As Object
    End Structure
    Structure IntRange5
        Dim Value1 As Integer
        Dim Value2 As Integer
        Dim Value3 As Integer
        Dim Value4 As Integer
        Dim Value5 As Integer
    End Structure
    Structure IdTriple
        Dim Id1 As Integer
        Dim Id2 As Integer
        Dim Id3 As Integer
    End Structure
    ''' <summary>
    ''' Color is a System.Drawing.Color structure, so it travels by value with the TextFormat.
    ''' </summary>
    Structure TextFormat
        Dim Font As LegendStructures.FontType
        Dim Color As System.Drawing.Color
        Dim Alignment As Integer
        Dim Size As Integer
    End Structure
    ''' <summary>
    ''' Nothing here checks ConditionCount or LastIndex against the length of Conditions.
    ''' </summary>
    Structure SeriesGroup
        Dim Conditions() As ValueRecord
        Dim Name As String
        Dim ConditionCount As Integer
        Dim LastIndex As Integer
        Dim ObjectIndex As Integer
        Dim CommandType As Integer
    End Structure
    Structure OptionSet
        Dim Value As Double
        Dim Option1 As Integer
        Dim Option2 As Integer
        Dim Option3 As Integer
        Dim Option4 As Integer
        Dim Option5 As Integer
        Dim Option6 As Integer
        Dim Option7 As Integer
        Dim Enabled As Boolean
        Dim Mode As Integer
    End Structure
    Partial Structure ColorGroup
        Dim Used() As Integer
        Dim Name2 As Integer
        Dim ColorMode As Integer
        Dim Version2 As Integer
        ''' <summary>
        ''' An assigned ColorGroup shares Used and Colors. Calling ColorType.Clone on each element
        ''' gives copies that also have their own Components.
        ''' </summary>
        Dim Colors() As ColorType
    End Structure
    Structure ExtendedReport
        Dim Text1 As String
        Dim Text2 As String
        Dim Text3 As String
        Dim Title1 As String
        Dim Count As Integer
        Dim Scale As Double
        Dim Decimals As Integer
        Dim Title2 As String
        Dim Title3 As String
        Dim Option1 As Integer
        Dim Option2 As Integer
        Dim Option3 As Integer
        Dim Option4 As Integer
        Dim Option5 As Integer
        Dim Option6 As Integer
        Dim Option7 As Integer
        Dim Option8 As Integer
        Dim Option9 As Integer
        Dim Option10 As Integer
        Dim Option11 As Integer
        Dim Option12 As Integer
        Dim Option13 As Integer
        Dim Option14 As Integer
        Dim ChartSettings As PassChartType
        Dim PlotSettings As PassPlotType
    End Structure
    Partial Structure AxisInfo
        Dim Text1 As String
        Dim Text2 As String
        Dim Text3 As String
        Dim Text4 As String
        Dim Text5 As String
        Dim Text6 As String
        Dim Text7 As String
        Dim Text8 As String
        Dim Text9 As String
        Dim Text10 As String
        Dim Text11 As String
    End Structure
    Structure PairIds
        Dim Id1 As Integer
        Dim Id2 As Integer
    End Structure
    Partial Structure GuideState
        ''' <summary>
        ''' The five Color fields are System.Drawing.Color values copied with the structure; Groups
        ''' is the only array.
        ''' </summary>
        Dim HighlightColor As System.Drawing.Color
        Dim SavedBackColor As System.Drawing.Color
        Dim SavedLabelColor As System.Drawing.Color
        Dim FinishedColor As System.Drawing.Color
        Dim UnselectedColor As System.Drawing.Color
        Dim StatementCount As Integer
        Dim SectionCount As Integer
        ''' <summary>
        ''' Groups and the Conditions array inside each SeriesGroup are shared by assignment, because
        ''' neither structure has a Clone.
        ''' </summary>
        Dim Groups() As SeriesGroup
        Dim CurrentIndex As Integer
        Dim LastIndex As Integer
        Dim Halted As Integer
        Dim IsValid As Integer
        Dim IsFinished As Integer
        Dim HighlightActive As Integer
    End Structure
    Structure IntSet5
        Dim Value1 As Integer
        Dim Value2 As Integer
        Dim Value3 As Integer
        Dim Value4 As Integer
        Dim Value5 As Integer
    End Structure
    ''' <summary>
    ''' Value and Data are typed Object, so assignment shares any object they refer to.
    ''' </summary>
    Structure CellValue
        Dim Column As Integer
        Dim Row As Integer
        Dim Value As Object
        Dim ValueInfo As Values.ValueType
        Dim Data As Object
    End Structure
    Structure IdPair
        Dim Id1 As Integer
        Dim Id2 As Integer
    End Structure
    Structure LabeledInt
        Dim Value As Integer
        Dim Label As String
    End Structure
    Partial Structure GroupRecord
        ''' <summary>
        ''' Three arrays with no count field, so their own lengths are the only record of size.
        ''' </summary>
        Dim Values() As Double
        Dim Items() As Object
        Dim Labels() As String
    End Structure
    Structure IntFlags8
        Dim Flag1 As Integer
        Dim Flag2 As Integer
        Dim Flag3 As Integer
        Dim Flag4 As Integer
        Dim Flag5 As Integer
        Dim Flag6 As Integer
        Dim Flag7 As Integer
        Dim Flag8 As Integer
    End Structure
    ''' <summary>
    ''' Count is separate from the arrays. Widths, Heights, Positions, Columns, Order, Map and Tabs
    ''' are all shared when a LayoutSpec is assigned.
    ''' </summary>
    Structure LayoutSpec
        Dim Widths() As Integer
        Dim Heights() As Integer
        Dim Positions() As Integer
        Dim Count As Integer
        Dim Columns() As ColumnRef
        Dim Rows As Integer
        Dim Left As Integer
        Dim Top As Integer
        Dim Spacing As Integer
        Dim Order() As Integer
        Dim Style As Integer
        Dim Align As Integer
        Dim Border As Integer
        Dim Map(,) As Integer
        Dim Tabs() As Integer
    End Structure
    Structure ReportRecord
        Dim Name As String
        Dim Heading As String
        Dim Count As Integer
        Dim Values() As Double
        Dim Title1 As String
        Dim Title2 As String
        Dim AxisTitle1 As String
        Dim AxisTitle2 As String
        Dim Option1 As Integer
        Dim Option2 As Integer
        Dim Option3 As Integer
        Dim Value1 As Integer
        Dim Option4 As Integer
        Dim Option5 As Integer
        Dim Value2 As Integer
        Dim Option6 As Integer
        Dim Option7 As Integer
        Dim Option8 As Integer
        Dim Option9 As Integer
        Dim Option10 As Integer
        Dim Value3 As Integer
        Dim Value4 As Integer
        Dim ChartSettings As PassChartType
        Dim PlotSettings As PassPlotType
    End Structure
    Structure TitleBlock
        Dim Left As Integer
        Dim Top As Integer
        Dim Width As Integer
        Dim Height As Integer
        Dim Style As Integer
        Dim Text As String
    End Structure
    ''' <summary>
    ''' Cell is one CellValue held inline, while Cells is an array of them; Count is not tied to the
    ''' length of Cells here.
    ''' </summary>
    Structure NestedCell
        Dim Count As Integer
        Dim Cell As CellValue
        Dim Cells() As CellValue
    End Structure
    Structure ValueRecord
        Dim SourceIndex As Integer
        Dim OperatorCode As Integer
        Dim AndOrFlag As Integer
        Dim NumericValue As Double
        Dim TextValue As String
        Dim IsText As Integer
    End Structure
    Structure ExtendedTitles
        Dim Text1 As String
        Dim Text2 As String
        Dim Text3 As String
        Dim Text4 As String
        Dim Text5 As String
        Dim Kind As Integer
        Dim Count As Integer
        Dim Title1 As String
        Dim Title2 As String
        Dim Text6 As String
        Dim Text7 As String
        Dim AxisTitle1 As String
        Dim AxisTitle2 As String
        Dim Option0 As Integer
        Dim Option1 As Integer
        Dim Option2 As Integer
        Dim Option3 As Integer
        Dim Option4 As Integer
        Dim Option5 As Integer
        Dim Option6 As Integer
        Dim Option7 As Integer
        Dim Option8 As Integer
        Dim Option9 As Integer
        Dim Option10 As Integer
        Dim Value1 As Integer
        Dim Value2 As Integer
        Dim Value3 As Integer
        Dim Value4 As Integer
        Dim ChartSettings As PassChartType
        Dim PlotSettings As PassPlotType
    End Structure
    Structure SmallRecord
        Dim Value1 As Integer
        Dim Value2 As Integer
        Dim Value3 As Integer
        Dim Value4 As Integer
        Dim Label As String
    End Structure
    Partial Structure PlotSpec
        Dim PlotType As Integer
        Dim SubType As Integer
        Dim Orientation As Integer
        Dim Style As Integer
        ''' <summary>
        ''' Colors, Palette and the arrays inside Weights are shared when a PlotSpec is assigned;
        ''' only the scalar fields are copied.
        ''' </summary>
        Dim Colors() As ColorType
        Dim CurrentColor As Integer
        Dim TextLock As Integer
        Dim Updating As Integer
        Dim PanelMode As Integer
        Dim KeepGroups As Integer
        Dim SelectedItem As Integer
        Dim SelectedColor As Integer
        Dim Shape As Short
        Dim Caption As String
        Dim PaletteType As Integer
        Dim numBins As Integer
        Dim Palette() As Color3Type
        Dim numTypes As Integer
        Dim Option11 As Integer
        Dim Option12 As Integer
        Dim Option13 As Integer
        Dim Option14 As Integer
        Dim Option15 As Integer
        Dim Option16 As Integer
        Dim Option17 As Integer
        Dim Option18 As Integer
        Dim Option19 As Integer
        Dim Option20 As Integer
        Dim Option21 As Integer
        Dim Option22 As Integer
        Dim Option23 As Integer
        Dim Option24 As Integer
        Dim Option25 As Integer
        Dim Option26 As Integer
        Dim Label As String
        Dim Option27 As Integer
        Dim Option28 As Integer
        Dim Option29 As Integer
        Dim Option30 As Integer
        Dim Option31 As Integer
        Dim Option32 As Integer
        Dim Option33 As Integer
        Dim Option34 As Integer
        Dim Option35 As Integer
        Dim Option36 As Integer
        Dim Option37 As Integer
        Dim Option38 As Integer
        Dim Option39 As Integer
        Dim Option40 As Integer
        Dim Option41 As Integer
        Dim Notes As String
        Dim Option42 As Integer
        Dim Option43 As Integer
        ''' <summary>
        ''' Weights is embedded by value, but its Indexes and Values arrays remain shared with the
        ''' source after assignment.
        ''' </summary>
        Dim Weights As WeightSpec
    End Structure
    Structure CountSet
        Dim Count1 As Integer
        Dim Count2 As Integer
        Dim Count3 As Integer
        Dim Count4 As Integer
        Dim Count5 As Integer
    End Structure
    ''' <summary>
    ''' Cells holds NestedCell values, each with its own Cells array, giving three levels of nesting
    ''' whose inner arrays are all shared on assignment.
    ''' </summary>
    Structure TableGroup
        Dim Count As Integer
        Dim Cells() As NestedCell
    End Structure
    Structure FullReport
        ''' <summary>
        ''' Ids is a PairIds value stored inline, so its two integers copy with the report.
        ''' </summary>
        Dim Ids As PairIds
        Dim ProcId As Integer
        Dim Heading As String
        Dim Text1 As String
        Dim Text2 As String
        Dim Text3 As String
        Dim Count As Integer
        Dim Kind As Integer
        Dim Text4 As String
        Dim Text5 As String
        Dim SubHeading As String
        Dim Level As Integer
        Dim Value1 As Integer
        Dim Value2 As Integer
        Dim Text6 As String
        Dim Text7 As String
        Dim Text8 As String
        Dim Text9 As String
        Dim Min As Double
        Dim Max As Double
        Dim Text10 As String
        Dim Text11 As String
        Dim Text12 As String
        Dim Value3 As Integer
        Dim Title1 As String
        Dim Title2 As String
        Dim AxisTitle1 As String
        Dim AxisTitle2 As String
        Dim Value4 As Integer
        Dim Value5 As Integer
        Dim Value6 As Integer
        Dim Option0 As Integer
        Dim Value7 As Integer
        Dim Option1 As Integer
        Dim Option2 As Integer
        Dim Option3 As Integer
        Dim Option4 As Integer
        Dim Option5 As Integer
        Dim Option6 As Integer
        Dim Option7 As Integer
        Dim Option8 As Integer
        Dim Option9 As Integer
        Dim Option10 As Integer
        Dim Option11 As Integer
        Dim Option12 As Integer
        Dim Option13 As Integer
        Dim Value8 As Integer
        Dim Value9 As Integer
        Dim Option14 As Integer
        Dim ChartSettings As PassChartType
        Dim PlotSettings As PassPlotType
    End Structure
    ''' <summary>
    ''' Count is an Integer stored beside the two Doubles; all three copy with the structure.
    ''' </summary>
    Structure DoublePair
        Dim Value1 As Double
        Dim Value2 As Double
        Dim Count As Integer
    End Structure
End Module
End Namespace
