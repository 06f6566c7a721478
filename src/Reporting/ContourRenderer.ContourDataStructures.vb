Namespace Reporting
Partial Module ContourRenderer

    'Main object data only
    '*****************************************************************************************************
    Partial Public Structure ContourPlotDataType
        Implements ICloneable            'implement Icloneable interface

        'Drawing data
        'Both contour and raster plots have a set of rectangles (if raster) or
        'circles (if contour) at each x,y position.  The vertices of the rectangles,
        'and the centers of the circles at each x,y position are the same, the center
        'of the circles is halfway between the x,y values.

#Region " Input/Output "
        ''' <summary>
        ''' Restores the settings from one delimited string written by Serialize. Fields are
        ''' positional with no names, so their order here and in Serialize must stay identical.
        ''' Margin must already hold indexes 0 to 3 and both grid-line arrays indexes 0 and 1, since
        ''' only GroupVars is sized here.
        ''' </summary>
        Friend Sub LoadFromString(ByVal d As String)

            Dim SS0 As Integer, SS1 As Integer, i1 As Integer
            Dim sa() As String, i As Integer

            '*** beginning of LoadFromString **********************************************************
            ReDim sa(0)
            sa(0) = StringTable.ReadString(2962)

            SS0 = SeriesModule.SplitByString(d, GlobalSettings.LocalizedTextTwentyNine, sa)
            ' The saved format is recognised by field count alone; Version is stored here but
            ' never tested. Ten or fewer fields means an older save, which gets the defaults
            ' below. Any count above ten is read as the current layout of 37 fields plus one per
            ' group variable.
            If SS0 <= 10 Then            'try this just for backward compatibility
                'This version of the code is earlier than 18.0.1.7, create empties for new
                'variables assigned with this version and assign the values to those variables
                'that existed on that version

                SS1 = 0
                ' Defaults for older files are 12 on every margin and a 500 by 500 data area.
                Version = 0
                Margin(2) = 12                  'default margins
                Margin(3) = 12
                Margin(0) = 12
                Margin(1) = 12
                DataWidth = 500               '500* points wide
                DataHeight = 500              '500 * points high
                Orientation = 0                      '0 - theta to right, 90 at top
                SampleCount = 100                 'segments for a rectangle edge
                BackgroundFill.Parse(StringTable.ReadString(50523))            'background of entire plot
                BackgroundFill.Parse(StringTable.ReadString(50523))            'initial background and pane
                BackgroundTransparency = 0           'how transparent is the background fill?
                InteriorTransparency = 0       'how transparent is the interior fill?
                ShowBackgroundFill = 1           'nonzero to show background fill, 0 to not)
                ShowBackgroundFrame = 0           'nonzero to show background frame, 0 to not)
                ShowInteriorFill = 1         'nonzero to show interior, 0 to not)
                BackgroundFrame.Parse(StringTable.ReadString(50523))            '(0-line style, 1 - line width, 2-line color
                InteriorFill.Parse(StringTable.ReadString(50523))          'same kind of structure as Background fill
                XMin = 0.0#                 'x minimum window
                XMax = 0.0#                 'x maximum window
                XSlices = 0
                YMin = 0.0#                 'same thing for y
                YMax = 0.0#
                YSlices = 0
                ZMin = 0.0#                 'same thing for z
                ZMax = 0.0#
                ZSlices = 0
                ZSliceType = ZSliceMode.Automatic
                XAxisSet = 0                 'x axis to plot against
                YAxisSet = 0                 'y axis to plot against
                ZAxisSet = 0                 'z axis to plot against
                iGridLine1(1) = 0       'x grid 1 line (on/off 0/1)
                iGridLine2(1) = 0       'x grid 2 line (on/off 0/1)
                iGridLine1(0) = 0       'y grid 1 line (on/off 0/1)
                iGridLine2(0) = 0       'y grid 2 line (on/off 0/1)

                NumGroups = 0         'is this one of a set of grouped graphs?
                NumGroupVars = 0
                MaxGroupVars = 0     'number of variables in the worksheet which define the group membership of this graph
                ' With NumGroupVars at zero, this gives a one-element array, so GroupVars(0)
                ' exists even though no group variables are stored.
                ReDim GroupVars(NumGroupVars)
                For i = 0 To NumGroupVars
                    GroupVars(i) = 0
                Next


            Else

                i = 0

                ' The first field, Version, is taken from sa(1); sa(0) is not read by this
                ' sequence.
                i = i + 1
                Version = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                ' Margins are stored in the order 2, 3, 0, 1, not by index; Serialize writes them
                ' the same way, and both must change together.
                Margin(2) = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                Margin(3) = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                Margin(0) = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                Margin(1) = CInt(NumberParser2.ParseNumericText(sa(i)))

                i = i + 1
                DataHeight = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                DataWidth = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                Orientation = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                SampleCount = CInt(NumberParser2.ParseNumericText(sa(i)))

                i = i + 1
                ShowBackgroundFill = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                ShowBackgroundFrame = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                ShowInteriorFill = CInt(NumberParser2.ParseNumericText(sa(i)))

                i = i + 1
                ' Each nested structure takes exactly one field, matching the single field
                ' Serialize writes for it.
                BackgroundFrame.Parse(sa(i))
                i = i + 1
                BackgroundFill.Parse(sa(i))
                i = i + 1
                BackgroundTransparency = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                InteriorTransparency = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                InteriorFill.Parse(sa(i))

                i = i + 1
                XMin = CDbl(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                XMax = CDbl(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                XSlices = CInt(NumberParser2.ParseNumericText(sa(i)))

                i = i + 1
                YMin = CDbl(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                YMax = CDbl(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                YSlices = CInt(NumberParser2.ParseNumericText(sa(i)))

                i = i + 1
                ZMin = CDbl(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                ZMax = CDbl(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                ZSlices = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                ' CType does not check the number against ZSliceMode, so a stored value other than
                ' 0 or 1 is kept as it is.
                ZSliceType = CType(CInt(NumberParser2.ParseNumericText(sa(i))), ZSliceMode)

                i = i + 1
                XAxisSet = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                YAxisSet = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                ZAxisSet = CInt(NumberParser2.ParseNumericText(sa(i)))

                i = i + 1
                ' CInt rounds to the nearest integer with halves going to the even side, so a
                ' stored 0.5 reads as 0 and 1.5 as 2.
                iGridLine1(1) = CInt(CDbl(NumberParser2.ParseNumericText(sa(i))))
                i = i + 1
                iGridLine2(1) = CInt(CDbl(NumberParser2.ParseNumericText(sa(i))))
                i = i + 1
                iGridLine1(0) = CInt(CDbl(NumberParser2.ParseNumericText(sa(i))))
                i = i + 1
                iGridLine2(0) = CInt(CDbl(NumberParser2.ParseNumericText(sa(i))))

                i = i + 1
                NumGroups = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                NumGroupVars = CInt(NumberParser2.ParseNumericText(sa(i)))
                i = i + 1
                MaxGroupVars = CInt(NumberParser2.ParseNumericText(sa(i)))
                ' ReDim gives indexes 0 to NumGroupVars. Values fill from 1 upward and index 0
                ' stays 0. For NumGroupVars = 2, fields 38 and 39 land in GroupVars(1) and
                ' GroupVars(2).
                ReDim GroupVars(NumGroupVars)
                For i1 = 1 To NumGroupVars
                    i = i + 1
                    GroupVars(i1) = CInt(NumberParser2.ParseNumericText(sa(i)))
                Next

            End If

        End Sub

        ''' <summary>
        ''' Writes the fields in the same fixed order that LoadFromString reads them. GroupVars must
        ''' have an upper bound of at least NumGroupVars.
        ''' </summary>
        Friend Function Serialize() As String

            Dim d As String  'delimiter
            Dim ss As String
            Dim i As Integer

            '*** beginning of Serialize ***************************************************************

            d = GlobalSettings.LocalizedTextTwentyNine
            ss = Version.ToString                'saved as this at versions above 4.1.18
            ss = ss & d & Margin(2).ToString
            ss = ss & d & Margin(3).ToString
            ss = ss & d & Margin(0).ToString
            ss = ss & d & Margin(1).ToString

            ss = ss & d & DataHeight.ToString               'data session height in graph coordinates
            ss = ss & d & DataWidth.ToString                'data session width in graph coordinates

            ss = ss & d & Orientation.ToString                        'orientation of the plot: 0-Horizontal Grid right, 1-Vertical grid on right
            ss = ss & d & SampleCount.ToString
            ss = ss & d & ShowBackgroundFill.ToString      'whether to show the Background or not
            ss = ss & d & ShowBackgroundFrame.ToString  'whether to show the Background Frame or not
            ss = ss & d & ShowInteriorFill.ToString         'whether to show the Session area or not

            ' Each nested Serialize output is embedded as a single field with no escaping. A
            ' delimiter inside it would shift every later field on reload.
            ss = ss & d & BackgroundFrame.Serialize()          '0-line style, 1 - line width, 2-line color
            ss = ss & d & BackgroundFill.Serialize()           'info about the background
            ss = ss & d & BackgroundTransparency.ToString   'how transparent is the background fill
            ss = ss & d & InteriorTransparency.ToString     'how transparent is the session fill

            ss = ss & d & InteriorFill.Serialize()       'renders the interior fill of the plot

            ' Double.ToString uses the current culture, so the decimal separator must differ from
            ' the delimiter for each value to come back as one field.
            ss = ss & d & XMin.ToString
            ss = ss & d & XMax.ToString
            ss = ss & d & XSlices.ToString
            ss = ss & d & YMin.ToString
            ss = ss & d & YMax.ToString
            ss = ss & d & YSlices.ToString
            ss = ss & d & ZMin.ToString
            ss = ss & d & ZMax.ToString
            ss = ss & d & ZSlices.ToString
            ss = ss & d & CInt(ZSliceType).ToString
            ss = ss & d & XAxisSet.ToString
            ss = ss & d & YAxisSet.ToString
            ss = ss & d & ZAxisSet.ToString
            ss = ss & d & iGridLine1(1).ToString
            ss = ss & d & iGridLine2(1).ToString
            ss = ss & d & iGridLine1(0).ToString
            ss = ss & d & iGridLine2(0).ToString
            ss = ss & d & NumGroups.ToString
            ss = ss & d & NumGroupVars.ToString
            ss = ss & d & MaxGroupVars.ToString
            ' Only GroupVars(1) to GroupVars(NumGroupVars) are written; index 0 is not saved, and
            ' zero group variables adds no fields.
            For i = 1 To NumGroupVars
                ss = ss & d & GroupVars(i).ToString
            Next

            Return ss                                    'return the string

        End Function
#End Region

    End Structure
    '******************************************************************************************************

    'This structure and associated holder and working arrays are used to
    'hold data on the boundaries where data points are plotted.  During the
    'run of a graph, the left, right, lower and upper boundaries of the data area
    'are as z-values of the surface in the current scale.  At the end of the run
    'The left and right boundaries are converted to graph units for use in plotting
    'various data on the graphs and in converting between contour line location
    'and value or between raster color and value.
    <Serializable()> _
    Public Structure ContourDataLimitsType
        Implements ICloneable

        Dim Version As Integer       'format version number
        Dim NumPoints As Integer       'number of line/color values which can occur in the plot (e.g. Number of contour lines)
        Dim ZMin As Double       'z Value of the lowest contour line on the z-slice
        Dim ZMax As Double     'z Value of the highest contour line on the z-slice
        Dim YMin As Double       'z Value of the leftmost contour line on the z-slice
        Dim YMax As Double     'z Value of the rightmost contour line on the z-slice
        Dim XMin As Double       'z Value of the lowest contour line on the z-slice
        Dim XMax As Double     'z Value of the highest contour line on the z-slice
        Dim ZIntsOnly As Integer       '0/1, 1 if all integer data
        Dim YIntsOnly As Integer
        Dim XIntsOnly As Integer

        '******************************************************************

        Friend Sub Reset()

            ' Reset gives the defaults used when a saved string is too short: 15 levels, a 0 to
            ' 100 range on every axis and no integer-only flags.
            Version = 0        'format version number

            NumPoints = 15       'Number of line/color values which can occur in the plot (e.g. Number of contour lines)

            XMin = 0.0#        'z Value of the lowest contour line on the z-slice
            XMax = 100.0#     'z Value of the highest contour line on the zslice
            XIntsOnly = 0      '0/1, 1 if all integer data

            YMin = 0.0#        'z Value of the lowest contour line on the z-slice
            YMax = 100.0#     'z Value of the highest contour line on the zslice
            YIntsOnly = 0      '0/1, 1 if all integer data

            'these give defaults so that the axes won't blow up before the first RunGraphs
            ZMin = 0.0#               'z Value of the lowest contour line on the zslice
            ZMax = 100.0#             'z Value of the highest contour line on the zslice

            ZIntsOnly = 0            '0/1, 1 if all integer data

        End Sub

        '******************************************************************

        Friend Function Clone() As Object Implements System.ICloneable.Clone
            ' Every field is a value type, so this field-by-field copy is complete. A new field
            ' must be added here too, or the clone leaves it at its default.
            Dim clonedStructure As New ContourDataLimitsType
            With clonedStructure
                .Version = Version        'format version number
                .NumPoints = NumPoints
                .ZMin = ZMin
                .ZMax = ZMax
                .YMin = YMin
                .YMax = YMax
                .XMin = XMin
                .XMax = XMax
                .ZIntsOnly = ZIntsOnly
                .YIntsOnly = YIntsOnly
                .XIntsOnly = XIntsOnly
            End With
            Clone = clonedStructure
        End Function

        '******************************************************************

#Region " Input/Output "

        '******************************************************************

        Friend Sub Parse(ByVal d As String)

            Dim SS0 As Integer
            Dim sa() As String, i As Integer

            '*** beginning of Parse *******************************************************************
            ReDim sa(0)
            sa(0) = StringTable.ReadString(2962)

            SS0 = SeriesModule.SplitByString(d, GlobalSettings.LocalizedTextThirty, sa)
            ' Eight or fewer fields falls back to Reset. Above that, all eleven positions are
            ' read.
            If SS0 <= 8 Then

                Reset()

            Else
                i = 0
                i += 1
                Version = CInt(NumberParser2.ParseNumericText(sa(i)))                      'version

                i += 1
                NumPoints = CInt(NumberParser2.ParseNumericText(sa(i)))

                i += 1
                ' Stored order is X, then Y, then Z, each as minimum, maximum and integer flag,
                ' unlike the declaration order. Serialize uses the same order.
                XMin = CDbl(NumberParser2.ParseNumericText(sa(i)))        'x range to which these values apply
                i += 1
                XMax = CDbl(NumberParser2.ParseNumericText(sa(i)))
                i += 1
                XIntsOnly = CInt(NumberParser2.ParseNumericText(sa(i)))

                i += 1
                YMin = CDbl(NumberParser2.ParseNumericText(sa(i)))        'y range to which these values apply
                i += 1
                YMax = CDbl(NumberParser2.ParseNumericText(sa(i)))
                i += 1
                YIntsOnly = CInt(NumberParser2.ParseNumericText(sa(i)))

                i += 1
                ZMin = CDbl(NumberParser2.ParseNumericText(sa(i)))        'z range to which these values apply
                i += 1
                ZMax = CDbl(NumberParser2.ParseNumericText(sa(i)))
                i += 1
                ZIntsOnly = CInt(NumberParser2.ParseNumericText(sa(i)))

            End If

        End Sub

        '******************************************************************

        Friend Function Serialize() As String

            Dim d As String
            Dim ss As String

            '*** beginning of Serialize ***************************************************************

            d = GlobalSettings.LocalizedTextThirty
            ' This uses the LocalizedTextThirty delimiter, not the one ContourPlotDataType uses,
            ' and Parse splits on the same one.
            ss = Version.ToString           'saved as this at versions above 4.1.18
            ss = ss & d & NumPoints.ToString

            ss = ss & d & XMin.ToString
            ss = ss & d & XMax.ToString
            ss = ss & d & XIntsOnly.ToString

            ss = ss & d & YMin.ToString
            ss = ss & d & YMax.ToString
            ss = ss & d & YIntsOnly.ToString

            ss = ss & d & ZMin.ToString
            ss = ss & d & ZMax.ToString
            ss = ss & d & ZIntsOnly.ToString

            Serialize = ss                                    'return the string

        End Function

#End Region

    End Structure

    'the following are single ordinary sub structures which are members of the main and working structures
    '******************************************************************************************************

    'these are internally used structures to manage minmax data during a run
    Public Structure ContourPointSet
        Dim Flag As Integer
        Dim Points() As Point    'array of output screen pixel points
        Dim Limits As LegendStructures.XYMinMaxType
        Dim Scale As Double
        Dim Offset As Double
        Dim Tolerance As Double

        Public Sub Allocate(ByVal n As Integer)
            ' Flag is cleared on every allocation, while Limits, Scale, Offset and Tolerance keep
            ' their values.
            Flag = 0

            ' ReDim without Preserve drops the old points and gives n + 1 elements, indexes 0 to
            ' n; for n = 100 that is 101 points.
            ReDim Points(n)   'same as defined in structure outline
        End Sub

    End Structure

    'the following are single partially sub structures which are members of the main or working structures
    '******************************************************************************************************

    Public Enum MergeMode
        ''' <summary>
        ''' There is no member for 0, so a MergeMode field that was never set holds a value with no
        ''' name.
        ''' </summary>
        Solid = 1
        Hatched = 2
    End Enum

    Public Structure ContourAxisSpec      'works for both raster and line
        Dim Title2 As String              'text associated with the point, if any
        Dim Units As String              'text for the z-axis for limits display
        Dim MinX As Double
        Dim MaxX As Double
        Dim MinY As Double
        Dim MaxY As Double
        Dim MinZ As Double
        Dim MaxZ As Double
    End Structure

#Region " Partial Arrays in the Main Data "
    '******************************************************************************************************
    Public Structure ContourPolyline
        Implements ICloneable

        Dim GroupIndex As Integer        'the slice number for this scale slice
        Dim Enabled As Boolean        'is this variable used?
        Dim Kind As Integer        'kinds of scaleslicing

        Dim Level As Double     'the value along which the slice is based
        Dim Values() As Double      'X value array for each slice
        Dim Weights() As Double   'Y value array for each slice

        '******************************************************************
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim clonedStructure As ContourPolyline

            With clonedStructure
                .GroupIndex = Me.GroupIndex
                .Enabled = Me.Enabled
                .Kind = Me.Kind
                .Level = Me.Level
                ' Cloning the arrays keeps the copy from sharing Values and Weights with the
                ' source. A Nothing array stays Nothing in the copy.
                If Not Me.Values Is Nothing Then
                    .Values = CType(Me.Values.Clone(), Double())
                End If
                If Not Me.Weights Is Nothing Then
                    .Weights = CType(Me.Weights.Clone(), Double())
                End If
            End With
            Clone = clonedStructure
        End Function

    End Structure

    'this structure holds information about the z or x slices 
    Public Structure ContourPolylineSet
        Implements ICloneable

        Dim Count As Integer     'Number of slices (number of z-slices or number of x-slices)
        Dim Groups() As ContourPolyline

        '******************************************************************
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim clonedStructure As ContourPolylineSet
            Dim i, UB As Integer

            With clonedStructure
                ' Count is copied as stored and is not checked against the length of Groups. The
                ' copy loop goes by the array's upper bound instead.
                .Count = Me.Count
                If Not Me.Groups Is Nothing Then
                    UB = Me.Groups.GetUpperBound(0)
                    ' An empty Groups array has an upper bound of -1, which gives an empty copy
                    ' and skips the loop.
                    ReDim clonedStructure.Groups(UB)
                    For i = 0 To UB
                        ' Each element is cloned through ContourPolyline.Clone, so the inner
                        ' arrays are not shared either.
                        .Groups(i) = CType(Groups(i).Clone, ContourPolyline)
                    Next i
                End If
            End With
            Clone = clonedStructure
        End Function

    End Structure
#End Region

    Public Enum ContourCode
        Unset = -1                'off
        Zero = 0       'main frame
        One = 1         'right side y axis
        Two = 2         'top side z axis
        Three = 3         'left side y axis
        Four = 4         'bottom side x axis
        Five = 5         'far side z axis
        Six = 6         'far side x axis
        Seven = 7        'far side y (or z) axis
        Eight = 8        'top right first y axis
        Nine = 9        'bottom right first y axis
        Ten = 10        'second y axis on right side top
        Eleven = 11        'second y axis on right side bottom
        Twelve = 12        'top left first y axis
        Thirteen = 13        'bottom left first y axis
        Fourteen = 14        'second y axis on left side top
        Fifteen = 15        'second y axis on left side botto
        Sixteen = 16        'second y axis on left side bottom
        Seventeen = 17        'far side z axis
    End Enum

    Public Enum ZSliceMode
        ''' <summary>
        ''' Automatic is zero, so it is the value of a ZSliceMode field that was never set, and also
        ''' the default given to older files.
        ''' </summary>
        Automatic = 0
        Manual = 1
    End Enum

End Module
End Namespace
