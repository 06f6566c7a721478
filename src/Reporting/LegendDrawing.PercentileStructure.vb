' Holds the settings for a percentile legend plot and for histogram parameters, and converts the
' percentile settings to and from one delimited string. A percentile setting has a header
' (version, top segment index, width and outline), then six fields for each segment, then a final
' plot flag. Parse reads these fields in the same order that Serialize writes them. An input with
' too few items falls back to ResetDefaults, which builds the sixteen stock segments that
' ApplyColorScheme later recolors.
#Region "Imports"

Imports ZENDEZO.Enums

#End Region

Namespace Reporting
Partial Friend Module LegendDrawing

#Region "Structures"

    Partial Public Structure PTileStructure
        Implements ICloneable

        Public Version As Integer
        ''' <summary>
        ''' NumSegments is the top index of Seg, not its length. Seg holds NumSegments + 1 entries,
        ''' and Parse, Serialize and ResetDefaults all loop from 0 to NumSegments inclusive.
        ''' </summary>
        Public NumSegments As Integer
        Public OutLine As LegendStructures.LineType
        Public PercentWidth As Integer
        Public Seg() As PTileSegmentStructure
        Public ShowPercentilePlot As Integer

        Friend Sub Parse(ByVal ParmStr As String)
            Dim Items() As String = {StringTable.ReadString(2962)}
            Dim NumItems, i, j As Integer

            NumItems = SeriesModule.SplitByString(ParmStr, GlobalSettings.LocalizedTextSeventy, Items)
            ' NumItems is the count of pieces that SplitByString reports. Two or fewer means there
            ' is no usable header, so stock defaults built with the SingleBase source are used
            ' instead.
            If NumItems <= 2 Then
                Call ResetDefaults(_ObjectFormatSource.SingleBase)
            Else
                ' i is advanced before every read, so reading starts at Items(1) and each field
                ' uses exactly one item. The last index read is 4 + 6 × (NumSegments + 1) + 1, so
                ' with NumSegments = 15 Parse reaches Items(101) and needs at least 102 items.
                i = 0
                i += 1
                Version = CInt(NumberParser2.ParseNumericText(Items(i)))
                i += 1
                NumSegments = CInt(NumberParser2.ParseNumericText(Items(i)))
                i += 1
                PercentWidth = CInt(NumberParser2.ParseNumericText(Items(i)))
                i += 1
                ' OutLine, and each segment's FillGroups, are parsed from one item each. Their
                ' text must not contain the delimiter, or every later position would shift.
                OutLine.Parse(Items(i))
                ' ReDim sizes Seg from the value just parsed, which gives NumSegments + 1 slots to
                ' match the inclusive loop below.
                ReDim Seg(NumSegments)
                For j = 0 To NumSegments
                    With Seg(j)
                        i += 1
                        .Version = CInt(NumberParser2.ParseNumericText(Items(i)))
                        i += 1
                        .Active = CInt(NumberParser2.ParseNumericText(Items(i)))
                        i += 1
                        .FillGroups.Parse(Items(i))
                        i += 1
                        ' Shape arrives as an integer and is cast to the enum. Serialize writes it
                        ' back with CInt, so both sides use the numeric form.
                        .Shape = CType(CInt(NumberParser2.ParseNumericText(Items(i))), _PtileSegType)
                        i += 1
                        .UpperBoundary = CInt(NumberParser2.ParseNumericText(Items(i)))
                        i += 1
                        .PercentWidth = CInt(NumberParser2.ParseNumericText(Items(i)))
                    End With
                Next j
                i += 1
                ShowPercentilePlot = CInt(NumberParser2.ParseNumericText(Items(i)))
            End If
        End Sub

        Friend Function Serialize() As String
            Dim Delim, Result As String
            Dim i As Integer

            Delim = GlobalSettings.LocalizedTextSeventy
            ' Version is written without a leading delimiter, and every later field is prefixed
            ' with one. The fields are therefore separated by single delimiters, with none at
            ' either end.
            Result = Version.ToString()
            Result = Result & Delim & NumSegments.ToString()
            Result = Result & Delim & PercentWidth.ToString()
            Result = Result & Delim & OutLine.Serialize()
            For i = 0 To NumSegments
                With Seg(i)
                    Result = Result & Delim & .Version.ToString()
                    Result = Result & Delim & .Active.ToString()
                    Result = Result & Delim & .FillGroups.Serialize()
                    Result = Result & Delim & CInt(.Shape).ToString()
                    Result = Result & Delim & .UpperBoundary.ToString()
                    Result = Result & Delim & .PercentWidth.ToString()
                End With
            Next i
            Result = Result & Delim & ShowPercentilePlot.ToString()
            Return Result
        End Function

        ''' <summary>
        ''' For each fill group 1 to 8, the matching UseColor entry goes through
        ''' SelectPlotColorToColor with the given randomize and saturation values. The result is set
        ''' on segments 1 to 15, and Seg(0) and UseColor(0) are never used. The fixed bound of 15
        ''' needs Seg to have at least 16 entries, as ResetDefaults creates.
        ''' </summary>
        Friend Sub ApplyColorScheme(ByVal ColorRandomize As Integer, ByVal Saturation As Integer)
            Dim UseColor() As Integer = {0, 0, 174, 80, 196, 22, 42, 130, 219}
            Dim i, ToColor As Integer

            For i = 1 To 8
                For ToColor = 1 To 15
                    Seg(ToColor).FillGroups.Group(i).Fill.SolidColor = ColorBuilder.SelectPlotColorToColor(UseColor(i), ColorRandomize, Saturation)
                Next ToColor
            Next i

        End Sub

        ''' <summary>
        ''' Rebuilds the stock layout: version 0, a vertical black outline and sixteen segments.
        ''' Seg(0) is a white placeholder with shape None. In segments 1 to 15 the fourth argument
        ''' falls from 100 to 2, and the shapes go TriangleUp at the top, Diamond near the middle
        ''' and TriangleDown near the bottom, with Rectangle between them. DefDropOnCustom is passed
        ''' through to every segment.
        ''' </summary>
        Public Sub ResetDefaults(ByVal DefDropOnCustom As _ObjectFormatSource)

            Version = 0
            NumSegments = 15
            PercentWidth = 100
            Call AxisHelper.InitLineStyle(_LineDirection.Vertical, Color.Black, OutLine)

            ReDim Seg(NumSegments)

            Call DefaultPTileSegments(Seg(0), 1, 0, 0, _PtileSegType.None, DefDropOnCustom, Color.White)
            Call DefaultPTileSegments(Seg(1), 1, 25, 100, _PtileSegType.TriangleUp, DefDropOnCustom, Color.Blue)
            Call DefaultPTileSegments(Seg(2), 0, 25, 98, _PtileSegType.Rectangle, DefDropOnCustom, Color.Purple)
            Call DefaultPTileSegments(Seg(3), 0, 60, 95, _PtileSegType.Rectangle, DefDropOnCustom, Color.LimeGreen)
            Call DefaultPTileSegments(Seg(4), 1, 65, 90, _PtileSegType.TrapezoidUp, DefDropOnCustom, Color.Green)
            Call DefaultPTileSegments(Seg(5), 0, 70, 85, _PtileSegType.Rectangle, DefDropOnCustom, Color.Salmon)
            Call DefaultPTileSegments(Seg(6), 1, 70, 75, _PtileSegType.Rectangle, DefDropOnCustom, Color.Red)
            Call DefaultPTileSegments(Seg(7), 0, 70, 65, _PtileSegType.Rectangle, DefDropOnCustom, Color.Orange)
            Call DefaultPTileSegments(Seg(8), 1, 100, 55, _PtileSegType.Diamond, DefDropOnCustom, Color.Yellow)
            Call DefaultPTileSegments(Seg(9), 1, 70, 45, _PtileSegType.Rectangle, DefDropOnCustom, Color.Red)
            Call DefaultPTileSegments(Seg(10), 0, 70, 35, _PtileSegType.Rectangle, DefDropOnCustom, Color.Red)
            Call DefaultPTileSegments(Seg(11), 1, 65, 25, _PtileSegType.TrapezoidDown, DefDropOnCustom, Color.Green)
            Call DefaultPTileSegments(Seg(12), 0, 50, 15, _PtileSegType.Rectangle, DefDropOnCustom, Color.Green)
            Call DefaultPTileSegments(Seg(13), 1, 25, 10, _PtileSegType.TriangleDown, DefDropOnCustom, Color.Blue)
            Call DefaultPTileSegments(Seg(14), 0, 25, 5, _PtileSegType.Rectangle, DefDropOnCustom, Color.Purple)
            Call DefaultPTileSegments(Seg(15), 0, 35, 2, _PtileSegType.Rectangle, DefDropOnCustom, Color.Blue)

        End Sub
    End Structure

    ''' <summary>
    ''' A plain value container with no parsing of its own. Dim fields in a Structure are Public,
    ''' and the attribute marks it for .NET runtime serialization. The bin maximum, minimum and
    ''' interval are held as text.
    ''' </summary>
    <Serializable()> _
    Public Structure HistoParmsStructure
        Dim Version As Integer
        Dim Active As Integer
        Dim BinCountIn As Integer
        Dim BinNumMaxStr As String
        Dim BinNumMinStr As String
        Dim BinIntMinStr As String
        Dim BinType As Integer
        Dim BinUnitIn As Double
        Dim BinUnitType As Integer
        Dim CumulativeScale As Integer
        Dim InteriorLines As Integer
        Dim MaxUniques As Integer
        Dim PercentWidth As Integer
        Dim ShowBorder As Integer
        Dim ShowFill As Integer
        Dim ShowHisto As Integer
        Dim Border As LegendStructures.LineType
        Dim Fill As LegendStructures.FillGroupsStructure
    End Structure

    ''' <summary>
    ''' Eight members with the default values 0 through 7.
    ''' </summary>
    Friend Enum PlotKind
        Slot0
        Slot1
        Slot2
        Slot3
        Slot4
        Slot5
        Slot6
        Slot7
    End Enum

#End Region

End Module
End Namespace
