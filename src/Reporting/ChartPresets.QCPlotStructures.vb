' Holds value-type records for a quality-control plot and several enumerations: a point-array
' record with its data points, raw and rounded axis ranges and three labels, a per-point record
' with values and flags, a label record, and a line-and-shade style record. Each record implements
' ICloneable by building a new instance field by field. The point-array clone calls Clone on each
' point and on its range and label members, so the copy gets its own XYData array rather than
' sharing the source's. ResetData puts an array record into a starting state and marks it
' initialized.
Namespace Reporting
    Partial Module ChartPresets

        <Serializable()>
        Friend Structure QCPlotPointArrayType : Implements ICloneable
            ''' <summary>
            ''' Copied as-is by Clone and never checked against the XYData length. After ResetData
            ''' it is 0 while XYData still holds one element.
            ''' </summary>
            Public NumDataPoints As Integer
            Public XYData() As QCPointType     'the actual data and out-of-control status
            Public XMinMax As LogLinearModels.MinMaxType
            Public YMinMax As LogLinearModels.MinMaxType
            Public XMinMaxNice As LogLinearModels.MinMaxType
            Public YMinMaxNice As LogLinearModels.MinMaxType
            Public LabelY As QCLabelType
            Public LabelLower As QCLabelType
            Public LabelUpper As QCLabelType
            Public IsInitialized As Boolean 'has this been initialized?

            Friend Function Clone() As Object Implements ICloneable.Clone
                Dim NewStruc As QCPlotPointArrayType

                NewStruc.NumDataPoints = NumDataPoints

                Dim UpperBoundOfCompArray As Integer
                Dim UpperBound As Integer
                Dim Cntr As Integer
                Dim EmptyVal As QCPointType
                ' When the source has no array, the clone's XYData stays Nothing.
                If XYData IsNot Nothing Then
                    UpperBoundOfCompArray = XYData.GetUpperBound(0)
                    ' Allocates a new array with the same upper bound, so changes to the clone's
                    ' points leave the source untouched.
                    ReDim NewStruc.XYData(UpperBoundOfCompArray)
                    UpperBound = UpperBoundOfCompArray
                    For Cntr = 0 To UpperBound
                        ' Point Clone returns a boxed QCPointType. EmptyVal, a default point, is
                        ' used only if that call gives Nothing, and CType unboxes the result.
                        NewStruc.XYData(Cntr) = CType(If(XYData(Cntr).Clone(), EmptyVal), QCPointType)
                    Next Cntr
                End If

                Dim EmptyMinMaxValue As LogLinearModels.MinMaxType
                ' One default MinMaxType serves as the fallback for all four range copies if their
                ' Clone returns Nothing.
                NewStruc.XMinMax = CType(If(XMinMax.Clone(), EmptyMinMaxValue), LogLinearModels.MinMaxType)
                NewStruc.YMinMax = CType(If(YMinMax.Clone(), EmptyMinMaxValue), LogLinearModels.MinMaxType)
                NewStruc.XMinMaxNice = CType(If(XMinMaxNice.Clone(), EmptyMinMaxValue), LogLinearModels.MinMaxType)
                NewStruc.YMinMaxNice = CType(If(YMinMaxNice.Clone(), EmptyMinMaxValue), LogLinearModels.MinMaxType)

                Dim QCLabel As QCLabelType
                ' QCLabel is never assigned, so it acts as a default label fallback for all three
                ' label copies.
                NewStruc.LabelY = CType(If(LabelY.Clone(), QCLabel), QCLabelType)
                NewStruc.LabelLower = CType(If(LabelLower.Clone(), QCLabel), QCLabelType)
                NewStruc.LabelUpper = CType(If(LabelUpper.Clone(), QCLabel), QCLabelType)

                NewStruc.IsInitialized = IsInitialized

                Return NewStruc
            End Function
            ''' <summary>
            ''' Leaves XMinMaxNice and YMinMaxNice unchanged, so they keep whatever values they held
            ''' before the reset.
            ''' </summary>
            Public Sub ResetData()        'Initializes the array to min values
                NumDataPoints = 0                     'initialize the number of data points (this does not include RENLEVO variables)
                ' ReDim with bound 0 gives an array of length 1 holding one default point, not an
                ' empty array.
                ReDim XYData(0)
                ' Minimums start near the top of the Double range and maximums near the bottom.
                ' Compared against a value such as 5, a min test picks 5 and a max test picks 5,
                ' so the first real value replaces both sentinels.
                XMinMax.Min = 1.7E+308
                XMinMax.Max = -1.7E+308
                YMinMax.Min = 1.7E+308
                YMinMax.Max = -1.7E+308
                ' Label values take the low sentinel, below any finite value they might be
                ' compared with.
                LabelY.Value = -1.7E+308
                LabelLower.Value = -1.7E+308
                LabelUpper.Value = -1.7E+308
                LabelY.Text = ""
                LabelLower.Text = ""
                LabelUpper.Text = ""

                IsInitialized = True
            End Sub
        End Structure

        <Serializable()>
        Friend Structure QCPointType : Implements ICloneable
            Public X As Double
            Public Y As Double
            Public Lower As Double
            Public Upper As Double
            Public XYOutofControl As Boolean     'Out of control toggle variable
            Public LowerOutofControl As Boolean  'Out of control toggle variable
            Public UpperOutofControl As Boolean  'Out of control toggle variable
            Public RowLabel As String
            Public DataLabel As String
            Public DataPointLabel As String
            Public RunsValue As Integer
            Public XYInBounds As Boolean    'Point in plot ranges set by the user
            Public LowerInBounds As Boolean 'Point in plot ranges set by the user
            Public UpperInBounds As Boolean 'Point in plot ranges set by the user

            ''' <summary>
            ''' Copies every field one by one. The string fields copy references, which is harmless
            ''' because strings are immutable.
            ''' </summary>
            Friend Function Clone() As Object Implements ICloneable.Clone
                Dim NewStruc As QCPointType
                NewStruc.X = X
                NewStruc.Y = Y
                NewStruc.LOwer = LOwer
                NewStruc.Upper = Upper
                NewStruc.XYOutofControl = XYOutofControl
                NewStruc.LOwerOutofControl = LOwerOutofControl
                NewStruc.UpperOutofControl = UpperOutofControl
                NewStruc.RowLabel = RowLabel
                NewStruc.DataLabel = DataLabel
                NewStruc.DataPointLabel = DataPointLabel
                NewStruc.RunsValue = RunsValue
                NewStruc.XYInBounds = XYInBounds
                NewStruc.Lowerinbounds = Lowerinbounds
                NewStruc.Upperinbounds = Upperinbounds

                ' Assigning to the function name sets the return value, and the structure is boxed
                ' into the returned Object.
                Clone = NewStruc
            End Function

        End Structure

        <Serializable()>
        Friend Structure QCLabelType : Implements ICloneable
            Public Value As Double
            Public Text As String
            Public Width As Single
            Public Height As Single
            Public IsInRange As Boolean 'Point in plot ranges set by the user

            ''' <summary>
            ''' Copies all five fields, so the result equals the source in every member.
            ''' </summary>
            Friend Function Clone() As Object Implements ICloneable.Clone
                Dim NewStruc As QCLabelType
                NewStruc.Value = Value
                NewStruc.Text = Text
                NewStruc.Width = Width
                NewStruc.Height = Height
                NewStruc.IsInRange = IsInRange

                Clone = NewStruc
            End Function

        End Structure

        <Serializable()>
        Friend Structure QCPlotLineType : Implements ICloneable
            Public Version As Integer
            Public PlotLine As LegendStructures.LineType
            Public PlotLineShade As LegendStructures.FillGroupsStructure

            ''' <summary>
            ''' Version is copied directly, while both style members go through their own Clone with
            ''' default fallbacks.
            ''' </summary>
            Friend Function Clone() As Object Implements ICloneable.Clone
                Dim NewStruc As QCPlotLineType
                NewStruc.Version = Version

                Dim EmptyLine As LegendStructures.LineType
                NewStruc.PlotLine = CType(If(PlotLine.Clone(), EmptyLine), LegendStructures.LineType)
                Dim EmptyShade As LegendStructures.FillGroupsStructure
                NewStruc.PlotLineShade = CType(If(PlotLineShade.Clone(), EmptyShade), LegendStructures.FillGroupsStructure)

                Return NewStruc
            End Function

        End Structure


#Region " ENUMS "
        Friend Enum DataKind
            ScaleKindZero
            ScaleKindOne
            ScaleKindTwo
            ScaleKindThree
        End Enum
        Friend Enum OrderIndex
            ''' <summary>
            ''' Starts at -1, so the following members run from 0 (SignalLevelZero) through 19
            ''' (SignalLevelNineteen).
            ''' </summary>
            SignalLevelMinusOne = -1
            SignalLevelZero
            SignalLevelOne
            SignalLevelTwo
            SignalLevelThree
            SignalLevelFour
            SignalLevelFive
            SignalLevelSix
            SignalLevelSeven
            SignalLevelEight
            SignalLevelNine
            SignalLevelTen
            SignalLevelEleven
            SignalLevelTwelve
            SignalLevelThirteen
            SignalLevelFourteen
            SignalLevelFifteen
            SignalLevelSixteen
            SignalLevelSeventeen
            SignalLevelEighteen
            SignalLevelNineteen
        End Enum
        Friend Enum LabelPlacement
            LimitKindZero
            LimitKindOne
            LimitKindTwo
            LimitKindThree
            LimitKindFour
        End Enum
        Friend Enum PlotLineIndex
            PointSymbolZero
            PointSymbolOne
            PointSymbolTwo
            PointSymbolThree
            PointSymbolFour
            PointSymbolFive
            PointSymbolSix
            PointSymbolSeven
            PointSymbolEight
            PointSymbolNine
        End Enum
        Friend Enum ChartKind
            RunRuleNone
            RunRuleOne
            RunRuleTwo
            RunRuleThree
            RunRuleFour
            RunRuleFive
            ''' <summary>
            ''' Set explicitly to 7, so no member has the value 6, and the following members
            ''' continue at 8 through 12 (RunRuleTwelve).
            ''' </summary>
            RunRuleSeven = 7
            RunRuleEight
            RunRuleNine
            RunRuleTen
            RunRuleEleven
            RunRuleTwelve
        End Enum
#End Region

    End Module
End Namespace
