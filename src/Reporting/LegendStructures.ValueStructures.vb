' Converts legend title and value records to and from delimited text, and declares the plain data
' structures used by legend and chart code. Each Parse splits its input on a separator taken from
' GlobalSettings. It then reads fields from index 1 upward in a fixed order, and falls back to
' defaults parsed from a StringTable entry when the split yields too few pieces. Each matching
' Serialize writes the same fields in the same order with the same separator, so a field added on
' one side must be added on the other. Nested records are written by the inner structure's
' Serialize and read back by its Parse; ValueGroupsStructure hands each group to ValueStructure.
' The remaining structures hold fields only and have no members of their own.
Namespace Reporting
Partial Module LegendStructures

	Partial Public Structure TitlesStructure
		Implements ICloneable

        ''' <summary>
        ''' Rebuilds Version, DataPoint, both four-slot title arrays and the comment list from one
        ''' string in the layout SerializeFourTitles writes. Title1 and Title2 are reallocated to
        ''' indices 0 through 3 before either branch runs, so any earlier contents are dropped.
        ''' </summary>
        Friend Sub ParseFourTitles(ByVal S As String)
            Dim Num As Integer
            ' After the split the fields are read out of E starting at index 1, so E(0) is never
            ' consulted by either branch.
            Dim E() As String = {StringTable.ReadString(2962)}
            Num = SeriesModule.SplitByString(S, GlobalSettings.LocalizedTextSeventySeven, E)
            ReDim Title1(3)
            ReDim Title2(3)
            ' Ten or fewer pieces cannot hold a full record, because Version, DataPoint, eight
            ' titles and the comment count already make eleven. In that case every part is reset
            ' to defaults parsed from the same StringTable entry.
            If Num <= 10 Then
                Dim I As Integer = 0
                Version = 0
                DataPoint.Parse(StringTable.ReadString(50523))
                Title1(0).Parse(StringTable.ReadString(50523))
                Title2(0).Parse(StringTable.ReadString(50523))

                Title1(1).Parse(StringTable.ReadString(50523))
                Title2(1).Parse(StringTable.ReadString(50523))

                ' Slot 3 is handled before slot 2, here and in the else branch, matching the order
                ' SerializeFourTitles writes them. All three must stay in step or titles 2 and 3
                ' would swap places on reload.
                Title1(3).Parse(StringTable.ReadString(50523))
                Title2(3).Parse(StringTable.ReadString(50523))

                Title1(2).Parse(StringTable.ReadString(50523))
                Title2(2).Parse(StringTable.ReadString(50523))

                ' Comments is 1-based: ReDim Comments(1) creates indices 0 and 1, and only index 1
                ' is filled, giving one default comment.
                NumComments = 1
                ReDim Comments(1)
                Comments(1).Parse(StringTable.ReadString(50523))
            Else
                Dim I As Integer = 0
                I += 1 : Version = CInt(NumberParser2.ParseNumericText(E(I)))
                I += 1 : DataPoint.Parse(E(I))
                I += 1 : Title1(0).Parse(E(I))
                I += 1 : Title2(0).Parse(E(I))
                I += 1 : Title1(1).Parse(E(I))
                I += 1 : Title2(1).Parse(E(I))
                I += 1 : Title1(3).Parse(E(I))
                I += 1 : Title2(3).Parse(E(I))
                I += 1 : Title1(2).Parse(E(I))
                I += 1 : Title2(2).Parse(E(I))

                I += 1
                ' The comment count sits at E(11). For a count of 2 the comments come from E(12)
                ' and E(13). A count of zero leaves Comments with only index 0, and the loop does
                ' not run.
                NumComments = CInt(NumberParser2.ParseNumericText(E(I)))
                ReDim Comments(NumComments)
                For j As Integer = 1 To NumComments
                    I += 1 : Comments(j).Parse(E(I))
                Next
            End If
        End Sub

        ''' <summary>
        ''' Writes the record ParseFourTitles reads: Version, DataPoint, the titles in slot order 0,
        ''' 1, 3, 2 (Title1 before Title2 in each slot), NumComments, then comments 1 through
        ''' NumComments, all joined by one separator. For NumComments = 2 the result has 13 fields.
        ''' </summary>
        Friend Function SerializeFourTitles() As String
            Dim Sep As String = GlobalSettings.LocalizedTextSeventySeven
            ' Version is written with no leading separator and is the first field the parser reads
            ' back.
            Dim S As String = CStr(Version)
            S &= Sep & DataPoint.Serialize()
            S &= Sep & Title1(0).Serialize()
            S &= Sep & Title2(0).Serialize()
            S &= Sep & Title1(1).Serialize()
            S &= Sep & Title2(1).Serialize()
            S &= Sep & Title1(3).Serialize()
            S &= Sep & Title2(3).Serialize()
            S &= Sep & Title1(2).Serialize()
            S &= Sep & Title2(2).Serialize()
            S &= Sep & NumComments.ToString
            ' Comments(0) is never written; the loop covers indices 1 to NumComments only,
            ' matching the parser.
            For I As Integer = 1 To NumComments
                S &= Sep & Comments(I).Serialize()
            Next
            SerializeFourTitles = S
        End Function

        ''' <summary>
        ''' Same scheme as ParseFourTitles but with five title slots, 0 through 4, read in ascending
        ''' order. The same ten-piece fallback threshold applies.
        ''' </summary>
        Friend Sub ParseFiveTitles(ByVal S As String)
            Dim Num As Integer
            Dim E() As String = {StringTable.ReadString(2962)}
            Num = SeriesModule.SplitByString(S, GlobalSettings.LocalizedTextSeventySeven, E)
            ReDim Title1(4)
            ReDim Title2(4)
            If Num <= 10 Then
                Dim I As Integer = 0
                Version = 0
                DataPoint.Parse(StringTable.ReadString(50523))

                Title1(0).Parse(StringTable.ReadString(50523))
                Title2(0).Parse(StringTable.ReadString(50523))

                Title1(1).Parse(StringTable.ReadString(50523))
                Title2(1).Parse(StringTable.ReadString(50523))

                Title1(2).Parse(StringTable.ReadString(50523))
                Title2(2).Parse(StringTable.ReadString(50523))

                Title1(3).Parse(StringTable.ReadString(50523))
                Title2(3).Parse(StringTable.ReadString(50523))

                Title1(4).Parse(StringTable.ReadString(50523))
                Title2(4).Parse(StringTable.ReadString(50523))

                NumComments = 1
                ReDim Comments(1)
                Comments(1).Parse(StringTable.ReadString(50523))
            Else
                Dim I As Integer = 0
                ' Fields follow SerializeFiveTitles: Version, DataPoint, then Title1 and Title2
                ' for each slot 0 to 4, which places the comment count at E(13).
                I += 1 : Version = CInt(NumberParser2.ParseNumericText(E(I)))
                I += 1 : DataPoint.Parse(E(I))

                I += 1 : Title1(0).Parse(E(I))
                I += 1 : Title2(0).Parse(E(I))

                I += 1 : Title1(1).Parse(E(I))
                I += 1 : Title2(1).Parse(E(I))

                I += 1 : Title1(2).Parse(E(I))
                I += 1 : Title2(2).Parse(E(I))

                I += 1 : Title1(3).Parse(E(I))
                I += 1 : Title2(3).Parse(E(I))

                I += 1 : Title1(4).Parse(E(I))
                I += 1 : Title2(4).Parse(E(I))

                I += 1
                NumComments = CInt(NumberParser2.ParseNumericText(E(I)))
                ' ReDim discards any earlier comments. With a count of 3 the array spans 0 to 3,
                ' and the comments come from E(14) through E(16).
                ReDim Comments(NumComments)
                For j As Integer = 1 To NumComments
                    I += 1 : Comments(j).Parse(E(I))
                Next
            End If
        End Sub

        ''' <summary>
        ''' Mirror of ParseFiveTitles, writing the slots in ascending order, unlike the four-title
        ''' layout where slot 3 precedes slot 2.
        ''' </summary>
        Friend Function SerializeFiveTitles() As String
            Dim Sep As String = GlobalSettings.LocalizedTextSeventySeven
            Dim S As String = CStr(Version)
            S &= Sep & DataPoint.Serialize()
            S &= Sep & Title1(0).Serialize()
            S &= Sep & Title2(0).Serialize()
            S &= Sep & Title1(1).Serialize()
            S &= Sep & Title2(1).Serialize()
            S &= Sep & Title1(2).Serialize()
            S &= Sep & Title2(2).Serialize()
            S &= Sep & Title1(3).Serialize()
            S &= Sep & Title2(3).Serialize()
            S &= Sep & Title1(4).Serialize()
            S &= Sep & Title2(4).Serialize()
            ' The count is written before the comments so the parser knows how many trailing
            ' fields to consume. For NumComments = 1 the string has 14 fields.
            S &= Sep & NumComments.ToString
            For I As Integer = 1 To NumComments
                S &= Sep & Comments(I).Serialize()
            Next
            SerializeFiveTitles = S
        End Function
    End Structure

	''' <summary>
	''' A versioned triple of integers, stored as three fields joined by
	''' GlobalSettings.LocalizedTextTwentyOne.
	''' </summary>
	<Serializable()> Public Structure ValueStructure
		Implements ICloneable
        Public ValueType As Integer
        Public Value As Integer
        Public Version As Integer

        ''' <summary>
        ''' Every field is an Integer, so copying them one by one yields an independent copy; the
        ''' result is boxed as Object, as ICloneable.Clone returns.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim V As New ValueStructure
            V.ValueType = ValueType
            V.Value = Value
            V.Version = Version
            Clone = V
        End Function

        Friend Sub Parse(ByVal S As String)
            Dim Num As Integer
            Dim E() As String = {StringTable.ReadString(2962)}
            Num = SeriesModule.SplitByString(S, GlobalSettings.LocalizedTextTwentyOne, E)
            ' One piece or fewer is treated as no data, and all three fields are zeroed.
            If Num <= 1 Then
                Version = 0
                ValueType = 0
                Value = 0
            Else
                Dim I As Integer = 0
                ' Fields are read as Version, ValueType and Value from E(1) to E(3). A stored
                ' string of 2, 5 and 40 joined by the separator gives Version 2, ValueType 5 and
                ' Value 40.
                I += 1 : Version = CInt(NumberParser2.ParseNumericText(E(I)))
                I += 1 : ValueType = CInt(NumberParser2.ParseNumericText(E(I)))
                I += 1 : Value = CInt(NumberParser2.ParseNumericText(E(I)))
            End If
        End Sub

        Friend Function Serialize() As String
            ' When ValueGroupsStructure.Serialize embeds this string, it becomes one field of the
            ' outer split. It therefore must not contain the outer separator, LocalizedTextTwenty.
            Dim Sep As String = GlobalSettings.LocalizedTextTwentyOne
            Dim S As String = Version.ToString
            S &= Sep & ValueType.ToString
            S &= Sep & Value.ToString
            Serialize = S
        End Function
    End Structure

	''' <summary>
	''' A versioned list of ValueStructure entries. Group is indexed 0 through NumGroups inclusive,
	''' so it holds NumGroups + 1 entries.
	''' </summary>
	<Serializable()> Public Structure ValueGroupsStructure
		Implements ICloneable
        Public Version As Integer
        Public Group() As ValueStructure
        ''' <summary>
        ''' Grp is copied by Clone but is neither written by Serialize nor set by Parse.
        ''' </summary>
        Public Grp As Integer
        Public NumGroups As Integer

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim VG As New ValueGroupsStructure
            VG.Version = Version
            VG.Grp = Grp
            VG.NumGroups = NumGroups
            ' Array fields are references, so a plain structure copy would share Group with the
            ' original; instead each element is cloned into a new array. A Group of Nothing stays
            ' Nothing in the copy.
            If Not Group Is Nothing Then
                Dim Upper As Integer = Group.GetUpperBound(0)
                ReDim VG.Group(Upper)
                For J As Integer = 0 To Upper
                    VG.Group(J) = CType(Group(J).Clone, ValueStructure)
                Next
            End If
            Clone = VG
        End Function

        Friend Sub Parse(ByVal S As String)
            Dim Num As Integer
            Dim E() As String = {StringTable.ReadString(2962)}
            Num = SeriesModule.SplitByString(S, GlobalSettings.LocalizedTextTwenty, E)
            ' With one piece or fewer the default is NumGroups = 1, which allocates Group(0) and
            ' Group(1) and parses each from the same StringTable entry.
            If Num <= 1 Then
                Version = 0
                NumGroups = 1
                ReDim Group(NumGroups)
                For I As Integer = 0 To NumGroups
                    Group(I).Parse(StringTable.ReadString(50523))
                Next
            Else
                Dim I As Integer = 0
                I += 1 : Version = CInt(NumberParser2.ParseNumericText(E(I)))
                I += 1 : NumGroups = CInt(NumberParser2.ParseNumericText(E(I)))
                ' The loop starts at 0 and includes NumGroups. For NumGroups = 2 the groups come
                ' from E(3), E(4) and E(5).
                ReDim Group(NumGroups)
                For j As Integer = 0 To NumGroups
                    I += 1 : Group(j).Parse(E(I))
                Next
            End If
        End Sub

        Friend Function Serialize() As String
            Dim Sep As String = GlobalSettings.LocalizedTextTwenty
            Dim S As String = Version.ToString
            S &= Sep & NumGroups.ToString
            ' Writes NumGroups + 1 groups, matching the inclusive range Parse reads. Group must be
            ' allocated through at least index NumGroups for this indexing to succeed.
            For I As Integer = 0 To NumGroups
                S &= Sep & Group(I).Serialize()
            Next
            Serialize = S
        End Function
    End Structure

    <Serializable()> Public Structure AXSubsType
        Public Fmt As String
    End Structure

	''' <summary>
	''' Brush holds a reference to a System.Drawing.Brush, so copies of this structure share that
	''' one object. The array fields are shared the same way.
	''' </summary>
	<Serializable()> Public Structure Brush0Type
        Public Angle As Single
        Public AngleLast As Single
        Public Bounds As RectangleF
        Public BrushType As Integer
        Public Color() As Color
        Public IsColorBar As Boolean
        Public SolidColor As Color
        Public SolidTransparency As Integer
        Public GradientType As Integer
        Public Center As PointF
        Public CenterXLast As Single
        Public CenterYLast As Single
        Public CenterAngle As Single
        Public Nodes As Integer
        Public N As Integer
        Public Position() As Single
        Public GradientTransparency As Integer
        Public Brush As System.Drawing.Brush
        Public X() As Single
        Public Y() As Single
        Public ZeroShift As Single
        Public XShift As Single
        Public YShift As Single
    End Structure

	<Serializable()> Public Structure Connect0Structure
        Public Loaded As Boolean
        Public FillGrp() As Integer
        Public X As Integer
        Public Y() As Integer
    End Structure

	<Serializable()> Public Structure ConnectStructure
        Public FillGrp As Integer
        Public FillGrp1 As Integer
        Public FillGrp2 As Integer
        Public ShowLine As Boolean
        Public X0 As Integer
        Public Y0 As Integer
        Public X1 As Integer
        Public Y1 As Integer
    End Structure

	<Serializable()> Public Structure Doubletype
		Public X As Double
		Public Y As Double
	End Structure

	<Serializable()> Public Structure ErrorBarType
        Public separatechart As Integer
        Public PlotType As Integer
        Public VariationType As Integer
        Public Multiplier As Double
        Public Range As Double
		Public Inc As Double
		Public R2 As Double
        Public Radius As Integer
        Public crossbar As Integer
    End Structure

    <Serializable()> Public Structure LegendPieGroupType
        Public TxT As TextLineStructure
        Public Title As TextLineStructure
        Public CustomFont As Integer
        Public CustomLabel As Integer
        Public CustomLayout As Integer
        Public CustomLength As Integer
        Public CustomSize As Integer
        Public CustomWidth As Integer
        Public CustomTitle As Integer
        Public RefLineLabel As String
        Public NewColumn As Integer
        Public Show As Integer
        Public ShowByGroups As Integer
        Public ShowSymbols As Integer
        Public SymbolSize As Integer
        Public TWidth As Single
        Public THeight As Single
        Public TitleWidth As Single
        Public TitleHeight As Single
        Public Width As Integer
        Public Length As Integer
        Public LabelOrder As Integer
        Public CombiningText As String
        Public LineLength As Single
        Public LineWidth As Single
        Public SymRadius As Single
        Public SymWidth As Single
        Public SymRadiusTrend As Single
        Public ShowVertSpace As Integer
        Public VerticalSpace As Integer
    End Structure

    ''' <summary>
    ''' Every array field starts as Nothing in a new instance and must be allocated with ReDim
    ''' before indexing. Id needs both of its bounds set.
    ''' </summary>
    <Serializable()> Public Structure LegendTempType
        Public CumHort() As Single
        Public Orientation As Integer
        Public Id(,) As Integer
        Public MaxColHeight() As Single
        Public MaxHeight As Integer
        Public MaxRows As Integer
        Public MaxSymWidth() As Single
        Public MaxTitleWidth() As Single
        Public MaxTextWidth() As Single
        Public NumColumns As Integer
        Public NumSections As Integer
        Public RowsThisColumn() As Integer
        Public SectionCount() As Integer
    End Structure

    <Serializable()> Public Structure LineDetailStructure
        Public DisplayOrientation As Integer
        Public Source As Integer
        Public Group As Integer
        Public Format() As LineStructure
    End Structure

	<Serializable()> Public Structure LinePlotArrayType
		Public X As Double
		Public Y As Double
		Public Upper As Double
		Public Lower As Double
		Public Text As String
		Public GroupNum As Integer
		Public Censor As Integer
		Public XYInBounds As Boolean
		Public UpperInBounds As Boolean
		Public LowerInBounds As Boolean
	End Structure

	<Serializable()> Public Structure LinePlotLineQCDataType
        Public NumGroups As Integer
		Public Groups() As LinePlotQCDataType
		Public XDataMaxNice As Double
	End Structure

	<Serializable()> Public Structure LinePlotQCDataType
        Public NumDataPoints As Integer
        Public XYData() As LinePlotQCPointType
        Public Label As String
		Public XMinMax As LogLinearModels.MinMaxType
		Public YMinMax As LogLinearModels.MinMaxType
		Public CLMinMax As LogLinearModels.MinMaxType
	End Structure

	<Serializable()> Public Structure LinePlotQCPointType
		Public X As Double
		Public Y As Double
		Public Upper As Double
		Public Lower As Double
		Public TextRuns As String
		Public TextOutofControl As String
		Public Text As String
		Public OutofControl As Integer
		Public XYInBounds As Boolean
		Public UpperInBounds As Boolean
		Public LowerInBounds As Boolean
        Public RawDataCount As Integer
        Public RawData() As Double
        Public RawYInBounds() As Boolean
    End Structure

    <Serializable()> Public Structure LinePointsStructure
        Public X1 As Single
        Public Y1 As Single
        Public X2 As Single
        Public Y2 As Single
        Public BX1 As Single
        Public BY1 As Single
        Public BX2 As Single
        Public BY2 As Single
    End Structure

	<Serializable()> Public Structure MetaFileHeaderType
		Public key As Integer
		Public hMF As Short
		Public bbox As RectsType
		Public inch As Short
		Public reserved As Integer
		Public checksum As Short
	End Structure

	<Serializable()> Public Structure MetaRefNumbersType
		Public Base As Double
        Public Decimals As Integer
        Public DecimalsIn As Integer
		Public MinMaxFixed As Integer
		Public InMax As Double
		Public InMin As Double
		Public Interval As Double
        Public NumTicks As Integer
        Public NumActiveTicks As Integer
		Public OutMin As Double
		Public OutMax As Double
		Public Range As Double
		Public RangeRatio As Double
		Public S As String
		Public TargetTicks As Integer
        Public X() As Double
        Public Pct() As Double
        Public Lab() As String
    End Structure

	<Serializable()> Public Structure PointApiType
		Public X As Integer
		Public Y As Integer
	End Structure

    <Serializable()> Public Structure PointVectorType
        Public PT() As Point
    End Structure

    ''' <summary>
    ''' RegionWidth, RegionHeight, HMiddle and VMiddle are stored beside the edges rather than
    ''' computed from them, so code that moves an edge must update them as well.
    ''' </summary>
    <Serializable()> Public Structure RectangleType
        Public Left As Integer
        Public Right As Integer
        Public Top As Integer
        Public Bottom As Integer
        Public RegionWidth As Integer
        Public RegionHeight As Integer
        Public HMiddle As Integer
        Public VMiddle As Integer
    End Structure

    ''' <summary>
    ''' Unlike RectangleType, the edges here are 16-bit Short values, limiting each to -32768
    ''' through 32767.
    ''' </summary>
    <Serializable()> Public Structure RectsType
        Public LeftEdge As Short
        Public Top As Short
        Public RightEdge As Short
        Public Bottom As Short
    End Structure

    <Serializable()> Public Structure SPSubsType
        Public HVarNo As Integer
        Public VVarNo As Integer
    End Structure

    <Serializable()> Public Structure SizeType
        Public Cx As Integer
        Public Cy As Integer
    End Structure

    ''' <summary>
    ''' Unlike ValueGroupsStructure it has no Clone, Parse or Serialize, so assigning it to another
    ''' variable shares its Ref, Group and Value arrays.
    ''' </summary>
    <Serializable()> Public Structure SliceGroupsStructure
        Public Version As Integer
        Public grp As Integer
        Public Ref() As SliceRefStructure
        Public Group() As SliceStructure
        Public Value() As String
        Public NumGroups As Integer
        Public NumRefs As Integer
        Public ShowSymbols As Integer
        Public UseGroup0 As Integer
    End Structure

    <Serializable()> Public Structure SymbolType
        Public br As Integer
        Public SymbolSubType As Integer
        Public InteriorFill As FillStructure
		Public Radius As Integer
		Public BorderWidth As Integer
        Public BorderFill As FillStructure
        Public BorderColor As Integer
    End Structure

	<Serializable()> Public Structure TextSymbolDetailStructure
		Public N As Integer
        Public FontName As String
        Public FixedFontName As String
        Public Code() As Integer
    End Structure

	<Serializable()> Public Structure TextSymbolStructure
		Public N As Integer
		Public D() As TextSymbolDetailStructure
	End Structure

    <Serializable()> Public Structure XYMinMaxType
        Public XMin As Integer
        Public XMax As Integer
        Public YMin As Integer
        Public YMax As Integer
        Public NotFirst As Integer
    End Structure

    ''' <summary>
    ''' This structure and those after it carry no Serializable attribute, unlike the ones above.
    ''' </summary>
    Public Structure GroupCounter
        Public Id2 As Integer
        Public Priority As Integer
        Public Items() As GroupQuantiles
    End Structure

    Public Structure CurveEntry
        Public Level As Integer
        Public Entries() As CurveData
    End Structure

    ''' <summary>
    ''' On is a Visual Basic keyword, so the member name is escaped with brackets and is written as
    ''' LabelsSource.On where it is used.
    ''' </summary>
    Public Enum LabelsSource As Integer
        Off = 0
        [On] = 1
    End Enum

    ''' <summary>
    ''' Every field is a value type, so assigning one SamplingState to another yields a fully
    ''' independent copy.
    ''' </summary>
    Public Structure SamplingState
        Public OffsetX As Double
        Public OffsetY As Double
        Public ScaleX As Double
        Public ScaleY As Double
        Public Rotation2 As Double
        Public Pivot As Double
        Public Extent As Double
        Public Spacing As Double
        Public Inset As Double
        Public Padding As Double
        Public Gap As Double
        Public Index As Integer
        Public Count9 As Integer
        Public Weight As Double
        Public Tolerance As Double
        Public Threshold As Double
        Public Margin2 As Double
        Public Offset As Double
        Public Limit As Double
        Public Ratio As Double
    End Structure

    Partial Public Structure TextFormat
        Public Index As Integer
        ''' <summary>
        ''' Members is declared without a size and is Nothing until it is allocated.
        ''' </summary>
        Public Members() As Integer
    End Structure

End Module
End Namespace
