' Serializable value-type records for line plots: per-point values, per-series data groups, line
' styles, and the LINE and LINE1 parameter settings. Every Clone builds a new instance and copies
' it field by field, calling Clone on nested structures and on each array element so the copy
' shares no array with its source. LineType, Line1Type and LineGroupsStructure also round-trip
' through text: Serialize joins fields with a separator read from GlobalSettings, and Parse splits
' on that same separator and reads the fields back in the same order, so each Serialize and Parse
' pair must change together. LineType and Line1Type embed the serialized LineGroupsStructure as
' one of their own fields.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module LegendStructures

#Region "Line Components"

    ''' <summary>
    ''' Four plain value fields, so the field-by-field copy in Clone already gives a fully
    ''' independent instance.
    ''' </summary>
    <Serializable()>
    Public Structure MDPlotFtype
        Implements ICloneable

        Dim ConnectPoints As Integer
        Dim VertLineFlag As Integer
        Dim VertLineValue As Double
        Dim Censor As Integer

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim TempMDPlotFtype As New MDPlotFtype

            TempMDPlotFtype.ConnectPoints = Me.ConnectPoints
            TempMDPlotFtype.VertLineFlag = Me.VertLineFlag
            TempMDPlotFtype.VertLineValue = Me.VertLineValue
            TempMDPlotFtype.Censor = Me.Censor

            Return TempMDPlotFtype

        End Function

    End Structure

    ''' <summary>
    ''' Width and arrow codes for a line, plus a nested fill pattern that Clone copies through its
    ''' own Clone.
    ''' </summary>
    <Serializable()>
    Public Structure LineStyleStructure
        Implements ICloneable
        Dim Width As Integer
        Dim BeginArrow As Integer
        Dim EndArrow As Integer
        Dim Pattern As PatternStructure

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim TempLineStyleType As New LineStyleStructure

            TempLineStyleType.Width = Me.Width
            TempLineStyleType.BeginArrow = Me.BeginArrow
            TempLineStyleType.EndArrow = Me.EndArrow
            ' The pattern is cloned instead of assigned, so any reference data it holds is not
            ' shared with the source.
            TempLineStyleType.Pattern = Me.Pattern.Clone

            Return TempLineStyleType

        End Function
    End Structure

#End Region

#Region "LinePlot Line Types"

    Partial Public Structure LinePlotDataType
        Implements ICloneable

        ''' <summary>
        ''' Produces a copy whose XYData array is new and whose points are cloned one by one; a
        ''' Nothing XYData stays Nothing in the copy.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim TempLinePlotDataType As New LinePlotDataType
            Dim Ding As Integer
            Dim I As Integer

            TempLinePlotDataType.NumDataPoints = Me.NumDataPoints
            If Me.XYData IsNot Nothing Then
                ' The copy is sized from the source's upper bound, not from NumDataPoints, so for
                ' example five points (upper bound 4) give a new array indexed 0 to 4 even if
                ' NumDataPoints holds another number.
                Ding = Me.XYData.GetUpperBound(0)
                ReDim TempLinePlotDataType.XYData(Ding)
                For I = 0 To Ding
                    TempLinePlotDataType.XYData(I) = Me.XYData(I).Clone
                Next I
            End If

            TempLinePlotDataType.Label = Me.Label
            ' The three min/max ranges are cloned, so changing a range on the copy leaves the
            ' original untouched.
            TempLinePlotDataType.XMinMax = Me.XMinMax.Clone
            TempLinePlotDataType.YMinMax = Me.YMinMax.Clone
            TempLinePlotDataType.CLMinMax = Me.CLMinMax.Clone
            TempLinePlotDataType.RefValue = Me.RefValue

            Return TempLinePlotDataType

        End Function

    End Structure

    ''' <summary>
    ''' A set of data series for one line plot; NumGroups is stored beside the Groups array and is
    ''' not checked against its length.
    ''' </summary>
    <Serializable()>
    Public Structure LinePlotLineDataType
        Implements ICloneable

        Dim NumGroups As Integer
        Dim Groups() As LinePlotDataType

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim TempLinePlotLineDataType As New LinePlotLineDataType
            Dim Ding As Integer
            Dim I As Integer

            ' Copied as is; the cloned array takes its length from the source array's upper bound.
            TempLinePlotLineDataType.NumGroups = Me.NumGroups
            If Me.Groups IsNot Nothing Then
                Ding = Me.Groups.GetUpperBound(0)
                ReDim TempLinePlotLineDataType.Groups(Ding)
                For I = 0 To Ding
                    TempLinePlotLineDataType.Groups(I) = Me.Groups(I).Clone
                Next I
            End If

            Return TempLinePlotLineDataType

        End Function

    End Structure

    ''' <summary>
    ''' One plotted point: its X/Y value, an upper and lower bound, in-bounds flags for each, and
    ''' at-risk, censored and failed counts.
    ''' </summary>
    <Serializable()>
    Public Structure LinePlotPointType
        Implements ICloneable
        Dim X As Double
        Dim Y As Double
        Dim Upper As Double
        Dim Lower As Double
        Dim Text As String
        Dim Censor As Integer
        Dim XYInBounds As Boolean
        Dim UpperInBounds As Boolean
        Dim LowerInBounds As Boolean
        Dim AtRisk As Integer
        Dim NumCensored As Integer
        Dim NumFailed As Integer
        Dim PointActive As Boolean

        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Dim TempLinePlotPointType As New LinePlotPointType

            TempLinePlotPointType.X = Me.X
            TempLinePlotPointType.Y = Me.Y
            TempLinePlotPointType.Upper = Me.Upper
            TempLinePlotPointType.Lower = Me.Lower
            ' Strings are immutable in .NET, so sharing the reference is enough for an independent
            ' copy.
            TempLinePlotPointType.Text = Me.Text
            TempLinePlotPointType.Censor = Me.Censor
            TempLinePlotPointType.XYInBounds = Me.XYInBounds
            TempLinePlotPointType.UpperInBounds = Me.UpperInBounds
            TempLinePlotPointType.LowerInBounds = Me.LowerInBounds
            TempLinePlotPointType.AtRisk = Me.AtRisk
            TempLinePlotPointType.NumCensored = Me.NumCensored
            TempLinePlotPointType.NumFailed = Me.NumFailed
            TempLinePlotPointType.PointActive = Me.PointActive

            Return TempLinePlotPointType

        End Function
    End Structure

#End Region


#Region "Parameter Settings"

#Region "LINE"

    ''' <summary>
    ''' Settings for a LINE parameter block; Clone, Parse and Serialize all handle the same fifteen
    ''' fields, in the same order in Parse and Serialize.
    ''' </summary>
    <Serializable()>
    Public Structure LineType
        Implements ICloneable
        Dim Version As Integer
        Dim Active As Integer
        Dim Alpha As Double
        Dim ID As Integer
        Dim Length As Integer
        Dim Line As LineGroupsStructure
        Dim LineAddEnds As LineAddEndsType
        Dim NumCalcs As Integer
        Dim Option1 As Integer
        Dim Option2 As Integer
        Dim Option3 As Integer
        Dim Pen2 As PenType
        Dim X0 As Integer
        Dim X1 As Integer
        Dim Y0 As Integer
        Dim Y1 As Integer

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim tempLine As New LineType

            tempLine.Version = Me.Version
            tempLine.Active = Me.Active
            tempLine.Alpha = Me.Alpha
            tempLine.ID = Me.ID
            tempLine.Length = Me.Length
            ' Line, LineAddEnds and Pen2 are cloned through their own Clone methods; the remaining
            ' fields are plain values.
            tempLine.Line = Me.Line.Clone
            tempLine.LineAddEnds = Me.LineAddEnds.Clone
            tempLine.NumCalcs = Me.NumCalcs
            tempLine.Option1 = Me.Option1
            tempLine.Option2 = Me.Option2
            tempLine.Option3 = Me.Option3
            tempLine.Pen2 = Me.Pen2.Clone
            tempLine.X0 = Me.X0
            tempLine.X1 = Me.X1
            tempLine.Y0 = Me.Y0
            tempLine.Y1 = Me.Y1

            Return tempLine

        End Function

        ''' <summary>
        ''' Reads the fields written by Serialize, splitting on LocalizedTextFortyFive and taking
        ''' them from Piece(1) onward.
        ''' </summary>
        Friend Sub Parse(ByVal SettingString As String)

            '----Local Declarations
            Dim Piece() As String
            Dim NumPieces As Integer
            Dim ObjectIndex As Integer
            Dim NumObjects As Integer = 8

            ReDim Piece(0)
            Piece(0) = Chr(2)
            NumPieces = SeriesModule.SplitByString(SettingString, GlobalSettings.LocalizedTextFortyFive, Piece)

            ' A split of eight pieces or fewer is treated as missing or short data, and every
            ' field is reset to a default instead of being read.
            If NumPieces <= NumObjects Then
                Me.Version = 0
                Me.Active = 0
                ' An empty string sends the nested group structure to its own fallback
                ' configuration whenever its split yields no more than one piece.
                Me.Line.Parse("")
                Me.LineAddEnds.SetActive(0)
                Me.Option1 = 0
                Me.Option2 = 0
                Me.Option3 = 0
                ' Fallback values: alpha 0.05, 20 calculations and length 1, with every coordinate
                ' and option zeroed.
                Me.Alpha = 0.05
                Me.NumCalcs = 20
                Me.Pen2.ReadFromString("")
                Me.Length = 1
                Me.X0 = 0
                Me.X1 = 0
                Me.Y0 = 0
                Me.Y1 = 0
            Else
                'Extract each object from the input string
                ObjectIndex = 0

                ' The order here must match Serialize exactly: Version, Active, Line, LineAddEnds,
                ' the three options, Alpha, NumCalcs, Pen2, Length, X0, X1, Y0, Y1.
                ObjectIndex += 1
                Me.Version = CInt(NumberParser2.ParseNumericText(Piece(ObjectIndex)))
                ObjectIndex += 1
                Me.Active = CInt(NumberParser2.ParseNumericText(Piece(ObjectIndex)))
                ObjectIndex += 1
                ' This piece is a whole serialized LineGroupsStructure that uses its own
                ' separator, so it comes through the outer split in one piece only if it never
                ' contains LocalizedTextFortyFive.
                Me.Line.Parse(Piece(ObjectIndex))
                ObjectIndex += 1
                Me.LineAddEnds.Deserialize(Piece(ObjectIndex))
                ObjectIndex += 1
                Me.Option1 = CInt(NumberParser2.ParseNumericText(Piece(ObjectIndex)))
                ObjectIndex += 1
                Me.Option2 = CInt(NumberParser2.ParseNumericText(Piece(ObjectIndex)))
                ObjectIndex += 1
                Me.Option3 = CInt(NumberParser2.ParseNumericText(Piece(ObjectIndex)))
                ObjectIndex += 1
                Me.Alpha = NumberParser2.ParseNumericText(Piece(ObjectIndex))
                ObjectIndex += 1
                Me.NumCalcs = CInt(NumberParser2.ParseNumericText(Piece(ObjectIndex)))
                ObjectIndex += 1
                Me.Pen2.ReadFromString(Piece(ObjectIndex))
                ObjectIndex += 1
                Me.Length = CInt(NumberParser2.ParseNumericText(Piece(ObjectIndex)))
                ObjectIndex += 1
                Me.X0 = CInt(NumberParser2.ParseNumericText(Piece(ObjectIndex)))
                ObjectIndex += 1
                Me.X1 = CInt(NumberParser2.ParseNumericText(Piece(ObjectIndex)))
                ObjectIndex += 1
                Me.Y0 = CInt(NumberParser2.ParseNumericText(Piece(ObjectIndex)))
                ObjectIndex += 1
                Me.Y1 = CInt(NumberParser2.ParseNumericText(Piece(ObjectIndex)))
            End If

        End Sub

        ''' <summary>
        ''' Writes fifteen fields joined by LocalizedTextFortyFive, with no separator before the
        ''' first, and Parse reads them back in the same order.
        ''' </summary>
        Friend Function Serialize() As String

            '----Local Declarations
            Dim tempstr As String
            Dim sep As String

            sep = GlobalSettings.LocalizedTextFortyFive
            tempstr = Me.Version.ToString
            tempstr = tempstr & sep & Me.Active.ToString
            ' Nested structures add their own serialized text here, so each nesting level needs a
            ' separator different from the one around it.
            tempstr = tempstr & sep & Me.Line.Serialize
            tempstr = tempstr & sep & Me.LineAddEnds.Serialize
            tempstr = tempstr & sep & Me.Option1.ToString
            tempstr = tempstr & sep & Me.Option2.ToString
            tempstr = tempstr & sep & Me.Option3.ToString
            tempstr = tempstr & sep & Me.Alpha.ToString
            tempstr = tempstr & sep & Me.NumCalcs.ToString
            tempstr = tempstr & sep & Me.Pen2.WriteToString
            tempstr = tempstr & sep & Me.Length.ToString
            tempstr = tempstr & sep & Me.X0.ToString
            tempstr = tempstr & sep & Me.X1.ToString
            tempstr = tempstr & sep & Me.Y0.ToString
            tempstr = tempstr & sep & Me.Y1.ToString

            Return tempstr

        End Function

    End Structure

#End Region

#Region "LINE1"

    ''' <summary>
    ''' Settings for a LINE1 parameter block: a line group, end additions and a trailing text field,
    ''' serialized with LocalizedTextFortyThree.
    ''' </summary>
    <Serializable()>
    Public Structure Line1Type
        Implements ICloneable
        Dim Version As Integer
        Dim Active As Integer
        Dim Line As LineGroupsStructure
        Dim LineAddEnds As LineAddEndsType
        Dim Txt As String

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim tempLine1 As New Line1Type

            tempLine1.Version = Me.Version
            tempLine1.Active = Me.Active
            tempLine1.Line = Me.Line.Clone
            tempLine1.LineAddEnds = Me.LineAddEnds.Clone
            tempLine1.Txt = Me.Txt

            Return tempLine1

        End Function

        ''' <summary>
        ''' Reads Version, Active, Line, LineAddEnds and Txt in the order Serialize writes them,
        ''' starting at Piece(1).
        ''' </summary>
        Friend Sub Parse(ByVal SettingString As String)

            '----Local Declarations
            Dim Piece() As String
            Dim NumPieces As Integer
            Dim ObjectIndex As Integer
            Dim NumObjects As Integer = 3

            ReDim Piece(0)
            Piece(0) = Chr(2)
            NumPieces = SeriesModule.SplitByString(SettingString, GlobalSettings.LocalizedTextFortyThree, Piece)

            ' Three pieces or fewer means defaults; the nested line group is reset through its own
            ' Parse with an empty string.
            If NumPieces <= NumObjects Then
                Me.Version = 0
                Me.Active = 0
                Me.Line.Parse("")
                Me.Txt = ""
                ' The end additions are cleared field by field here, whereas LineType's fallback
                ' calls SetActive(0) instead.
                Me.LineAddEnds.Active = 0
                Me.LineAddEnds.AddToEnd = 0
                Me.LineAddEnds.AddToStart = 0
            Else
                'Extract each object from the input string
                ObjectIndex = 0

                ObjectIndex += 1
                Me.Version = CInt(NumberParser2.ParseNumericText(Piece(ObjectIndex)))
                ObjectIndex += 1
                Me.Active = CInt(NumberParser2.ParseNumericText(Piece(ObjectIndex)))
                ObjectIndex += 1
                Me.Line.Parse(Piece(ObjectIndex))
                ObjectIndex += 1
                Me.LineAddEnds.Deserialize(Piece(ObjectIndex))
                ObjectIndex += 1
                ' Txt is written last and without escaping, so only text free of
                ' LocalizedTextFortyThree comes back whole after a round trip.
                Me.Txt = Piece(ObjectIndex)
            End If

        End Sub

        ''' <summary>
        ''' Field order here fixes the order Parse reads in; Txt is appended without any encoding.
        ''' </summary>
        Friend Function Serialize() As String

            '----Local Declarations
            Dim tempstr As String
            Dim sep As String

            sep = GlobalSettings.LocalizedTextFortyThree
            tempstr = Me.Version.ToString
            tempstr = tempstr & sep & Me.Active.ToString
            tempstr = tempstr & sep & Me.Line.Serialize
            tempstr = tempstr & sep & Me.LineAddEnds.Serialize
            tempstr = tempstr & sep & Me.Txt

            Return tempstr

        End Function
    End Structure

#End Region

    ''' <summary>
    ''' A base line style at Group(0) followed by per-group styles at Group(1) to Group(NumGroups);
    ''' every loop over Group runs from 0 to NumGroups inclusive.
    ''' </summary>
    <Serializable()>
    Public Structure LineGroupsStructure
        Implements ICloneable
        Dim Version As Integer
        Dim Active As Integer
        Dim NumGroups As Integer
        Dim Grp As Integer
        Dim FormatSource As _ObjectFormatSource
        Dim Group() As LineStructure
        Dim DisplayOrientation As Integer

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim TempLineGroupStruct As New LineGroupsStructure

            TempLineGroupStruct.Version = Me.Version
            TempLineGroupStruct.Active = Me.Active
            TempLineGroupStruct.NumGroups = Me.NumGroups
            TempLineGroupStruct.Grp = Me.Grp
            TempLineGroupStruct.FormatSource = Me.FormatSource
            ' A Nothing Group array stays Nothing; otherwise each LineStructure is cloned so the
            ' copy can be restyled independently.
            If Me.Group IsNot Nothing Then
                Dim ArrayUpper = Me.Group.GetUpperBound(0)
                ReDim TempLineGroupStruct.Group(ArrayUpper)
                For index As Integer = 0 To ArrayUpper
                    TempLineGroupStruct.Group(index) = Me.Group(index).Clone
                Next
            End If
            TempLineGroupStruct.DisplayOrientation = Me.DisplayOrientation

            Return TempLineGroupStruct

        End Function

        ''' <summary>
        ''' Shortcut that fixes FormatSource to SingleBase and the three options to 0, 0 and 1
        ''' before calling ConfigureDetailed.
        ''' </summary>
        Friend Sub Configure(ByVal NumType As _ObjectNumType, ByVal DisplayOrientation As _LineDirection, ByVal Direction As Integer, ByVal Color As Color)
            Call Me.ConfigureDetailed(NumType, _ObjectFormatSource.SingleBase, DisplayOrientation, 0, 0, 1, Direction, Color)
        End Sub

        ''' <summary>
        ''' Rebuilds the Group array from scratch: it styles the base entry from the arguments and
        ''' fills the rest from the title-alignment templates.
        ''' </summary>
        Friend Sub ConfigureDetailed(ByVal NumType As _ObjectNumType, ByVal FormatSource As _ObjectFormatSource, ByVal DisplayOrientation As Integer, ByVal Option1 As Integer, ByVal Option2 As Integer, ByVal Option3 As Integer, ByVal Direction As Integer, ByVal Color As Color)
            Dim index As Integer

            'Initialize the structure
            Me.Version = 0
            Me.Grp = 0
            Me.DisplayOrientation = DisplayOrientation
            Me.FormatSource = FormatSource

            'Redimension the array of group structures
            Select Case NumType
                ' Only Group and One are handled; any other NumType leaves NumGroups at its
                ' previous value, and the ReDim below uses that value.
                Case _ObjectNumType.Group
                    Me.NumGroups = GlobalSettings.DefaultEndIndex
                Case _ObjectNumType.One
                    Me.NumGroups = 0
            End Select

            ' The array holds NumGroups + 1 entries, so with NumGroups = 0 it holds only the base
            ' entry at index 0.
            ReDim Me.Group(Me.NumGroups)

            'Populate the base structure
            Me.Group(0).SetStyle(Option1, Option2, Option3, Direction, Color)

            'Populate the individual group structures
            For index = 1 To Me.NumGroups
                ' Each group is a clone of the matching template child, so later edits do not
                ' reach the shared GlobalSettings template; Children must have an entry at every
                ' index up to NumGroups.
                Me.Group(index) = CType(GlobalSettings.TitleAlignment.Children(index).Clone, LineStructure)
            Next

        End Sub

        ''' <summary>
        ''' The argument named Option1 here is passed on as the Direction parameter, and the
        ''' detailed method's Option1, Option2 and Option3 become 0, 0 and 1.
        ''' </summary>
        Friend Sub ApplyDefaults(ByVal NumType As _ObjectNumType, ByVal DisplayOrientation As _LineDirection, ByVal Option1 As Integer, ByVal Color As Color)
            Call Me.ApplyDefaultsDetailed(NumType, _ObjectFormatSource.SingleBase, DisplayOrientation, 0, 0, 1, Option1, Color)
        End Sub

        ''' <summary>
        ''' Same sizing as ConfigureDetailed, but the base entry goes through ApplyStyle and the
        ''' other groups are cloned from the footer-alignment templates instead of the title ones.
        ''' </summary>
        Friend Sub ApplyDefaultsDetailed(ByVal NumType As _ObjectNumType, ByVal FormatSource As _ObjectFormatSource, ByVal DisplayOrientation As Integer, ByVal Option1 As Integer, ByVal Option2 As Integer, ByVal Option3 As Integer, ByVal Direction As Integer, ByVal Color As Color)
            Dim index As Integer

            'Initialize the structure
            Me.Version = 0
            Me.Grp = 0
            Me.DisplayOrientation = DisplayOrientation
            Me.FormatSource = FormatSource

            'Redimension the array of group structures
            Select Case NumType
                Case _ObjectNumType.Group
                    Me.NumGroups = GlobalSettings.DefaultEndIndex
                Case _ObjectNumType.One
                    Me.NumGroups = 0
            End Select

            ReDim Me.Group(Me.NumGroups)

            'Populate the base structure
            Me.Group(0).ApplyStyle(Option1, Option2, Option3, Direction, Color)

            'Populate the individual group structures
            For index = 1 To Me.NumGroups
                Me.Group(index) = CType(GlobalSettings.FooterAlignment.Children(index).Clone, LineStructure)
            Next

        End Sub

        ''' <summary>
        ''' Reads five header fields and then one serialized LineStructure per group, splitting on
        ''' LocalizedTextThirtyFour.
        ''' </summary>
        Friend Sub Parse(ByVal SettingString As String)

            '----Local Declarations
            Dim Piece() As String
            Dim NumPieces As Integer
            Dim Num As Integer
            Dim index As Integer
            Dim Err1 As Exception

            ReDim Piece(0)
            Piece(0) = Chr(2)
            NumPieces = SeriesModule.SplitByString(SettingString, GlobalSettings.LocalizedTextThirtyFour, Piece)

            ' With no usable fields, falls back to a full group set with diagonal orientation,
            ' direction 1 and light gray.
            If NumPieces <= 1 Then
                Call Me.Configure(_ObjectNumType.Group, _LineDirection.Diagonal, 1, Color.LightGray)
            Else
                'Extract each object from the input string
                index = 0

                index += 1
                Me.Version = CInt(NumberParser2.ParseNumericText(Piece(index)))
                index += 1
                Me.Active = CInt(NumberParser2.ParseNumericText(Piece(index)))
                index += 1
                Me.NumGroups = CInt(NumberParser2.ParseNumericText(Piece(index)))
                ' A stored count of 1 is folded to 0, so the array then holds only the base entry
                ' and a second group segment in the string is not read.
                If Me.NumGroups = 1 Then
                    Me.NumGroups = 0
                End If
                ' Sized from the parsed count, so NumGroups = 3 gives Group(0) to Group(3), read
                ' from Piece(6) to Piece(9) after the five header pieces.
                ReDim Me.Group(Me.NumGroups)
                index += 1
                Me.DisplayOrientation = CInt(NumberParser2.ParseNumericText(Piece(index)))
                index += 1
                Me.FormatSource = CType(NumberParser2.ParseNumericText(Piece(index)), _ObjectFormatSource)

                ' Grp is not part of the serialized text, so parsing leaves it at whatever value
                ' it held before.
                For Num = 0 To Me.NumGroups
                    Try
                        ' The index moves forward before Deserialize runs, so a failure on one
                        ' group does not shift which piece the next group reads.
                        index += 1
                        Me.Group(Num).Deserialize(Piece(index))
                    Catch Err1
                        ' Any exception while reading a group, including a missing piece, gives
                        ' that group a default light gray style and parsing goes on with the next
                        ' group.
                        Me.Group(Num).SetStyle(0, 0, 0, 1, Color.LightGray)
                    End Try
                Next
            End If

        End Sub

        ''' <summary>
        ''' Header fields come first (Version, Active, NumGroups, DisplayOrientation, FormatSource
        ''' as an integer), then each group's serialized text.
        ''' </summary>
        Friend Function Serialize() As String

            '----Local Declarations
            Dim tempstr As String
            Dim sep As String
            Dim index As Integer

            'Write values to the string using the approprate separators
            sep = GlobalSettings.LocalizedTextThirtyFour
            tempstr = Me.Version.ToString
            tempstr = tempstr & sep & Me.Active.ToString
            tempstr = tempstr & sep & Me.NumGroups.ToString
            tempstr = tempstr & sep & Me.DisplayOrientation.ToString
            tempstr = tempstr & sep & CInt(Me.FormatSource).ToString

            ' Writes NumGroups + 1 group segments, so Group must have at least that many entries
            ' when this runs.
            For index = 0 To Me.NumGroups
                tempstr = tempstr & sep & Me.Group(index).Serialize
            Next

            Return tempstr

        End Function


    End Structure

    ''' <summary>
    ''' Combines the plotted line and the confidence-limit line, each with its own shading group.
    ''' </summary>
    <Serializable()>
    Public Structure LinePlotLineType
        Implements ICloneable

        Dim Version As Integer
        Dim PlotLine As LineType
        Dim PlotLineShade As FillGroupsStructure
        Dim CLLine As LineType
        Dim CLShade As FillGroupsStructure

        ''' <summary>
        ''' All four nested structures are cloned through their own Clone methods, so the copy
        ''' shares no line or fill data with the source.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim TempLinePlotLineStructure As New LinePlotLineType

            TempLinePlotLineStructure.Version = Me.Version
            TempLinePlotLineStructure.PlotLine = Me.PlotLine.Clone
            TempLinePlotLineStructure.PlotLineShade = Me.PlotLineShade.Clone
            TempLinePlotLineStructure.CLLine = Me.CLLine.Clone
            TempLinePlotLineStructure.CLShade = Me.CLShade.Clone

            Return TempLinePlotLineStructure

        End Function
    End Structure
#End Region


#Region "Meta type"

    <Serializable()>
    Partial Public Structure MetaType
        Implements ICloneable
    End Structure

#End Region

End Module
End Namespace
