' Declares enumerations for alternative-hypothesis direction, plot draw order, plot and 3D label
' options, sample-size and power input choices, and axis selection, plus a serializable structure
' of label and value arrays for a probability calculator's distribution parameters and its regular
' and inverse inputs and outputs. There is no executable logic, only declarations used elsewhere.
#Region "Imports"
Imports System.Math
Imports RENLEVO
#End Region

Namespace ZENDEZO
Module EnumsFromPASS
    ''' <summary>
    ''' Numbering starts at 1, so a variable left at its default of 0 matches no named member.
    ''' </summary>
    Public Enum _AltHypo2
        OneSided = 1
        TwoSided = 2
    End Enum
    Public Enum _AltHypoDirection2
        NotSet    'is 0
        Down
        Up
        UpAndDown
        TwoSided
        Equivalence 'not used, but in PASS enums so keep
    End Enum

    ''' <summary>
    ''' As with _AltHypo2, 0 is not a member, so an unset value is distinguishable from every named
    ''' direction.
    ''' </summary>
    Public Enum _AltHypoPASS
        OneSidedRight = 1
        OneSidedLeft = 2
        TwoSided = 3
        Equivalence = 4
    End Enum

    Public Enum _DrawOrderPASS
        Ignore = -1     'use RENLEVO default position
        ''' <summary>
        ''' Later members take no explicit values, so each is one more than the one before it;
        ''' inserting a member shifts the value of every member after it.
        ''' </summary>
        Titles = 0

        Labels
        XAxisGrid
        YAxisGrid

        XAxisLine       'was used in Bland-Altman
        XAxisLabels     'not used currently
        XAxisTicks      'not used currently

        YAxisLine
        YAxisLabels
        YAxisTicks

        Sunflowers
        ConnLine
        DataBars
        DataLines
        DataTicks
        Residuals
        LinearRegression
        ConfidenceLimits
        PredictionLimits
        Symbols
        XMeans
        YMeans

        PolynomialCurve
        LOESSSmooth
        MedianSmooth
        SplineSmooth

        ExtraLines
        ExtraSymbols
        Notes
        BorderPlots
        Legend


    End Enum

    ''' <summary>
    '''   Only here because I copied PASS enums in and this one already exists here in RENLEVO
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum _FillTypePASS
        Custom = 0
        LineDefault = 1
        Group = 2
    End Enum

    Public Enum _LabelLayout3D
        Angled = 0
        Horizontal = 1
    End Enum

    Public Enum _ParmType
        Prop = 0
        Diff = 1
        Ratio = 2
        ''' <summary>
        ''' Brackets are required because OR is a Visual Basic keyword.
        ''' </summary>
        [OR] = 3
    End Enum

    Public Enum _PlotDataInputType
        Regular = 0
        TwoSampleOld = 1
        TwoSample = 2
        CategoricalGroups = 3
    End Enum


    Public Enum _PlotShowType
        IfNeeded = 0                    'DEFAULT
        Always = 1
    End Enum

    Public Enum _PowerInputType
        Power0 = 0
        Beta1 = 1
    End Enum


    Public Enum _SampleSizeType
        N1andN2 = 0
        N1andR = 1
        NandPercent = 2
    End Enum

    Public Enum _ScatPlotSubType
        Flat_2D = 0
        Var3_3D = 1
        Var4_3D = 2
    End Enum


    Public Enum _UseRType
        N2 = 0
        R = 1
        PercN1 = 2
    End Enum

    ''' <summary>
    ''' Without explicit values, Left is 0 and Depth is 5.
    ''' </summary>
    Public Enum _WhichAxis
        Left
        Right
        Top
        Bottom
        None
        Depth
    End Enum
End Module

#Region "From ProbCalcObj - Types, Structures, etc."
''' <summary>
''' Dim fields in a Structure are Public, and the arrays stay Nothing until sized; each Num count is
''' stored apart from its array's length.
''' </summary>
<Serializable()>
Structure ProbCalcType
    Dim HelpId As Integer
    Dim DistName As String
    Dim NumDistParms As Integer
    Dim DistParmLabel() As String
    Dim DistParmValue() As String

    Dim NumRegInputs As Integer
    Dim RegInLabel() As String
    Dim RegInValue() As String
    Dim NumRegOutputs As Integer
    Dim RegOutLabel() As String

    Dim NumInvInputs As Integer
    Dim InvInLabel() As String
    Dim InvInValue() As String
    Dim NumInvOutputs As Integer
    Dim InvOutLabel() As String
End Structure

#End Region
End Namespace
