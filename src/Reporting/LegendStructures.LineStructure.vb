' Holds the settings for a pie chart's label legend, for extending a line at its ends, and for a
' line's style, and turns each of them into a single delimited text line and back. Each Serialize
' method joins fields with a delimiter taken from GlobalSettings, and nested structures such as
' Fill, Frame, Label and LabelFormat add their own serialized text into the same line. Each
' Deserialize splits the line with SeriesModule.SplitByString and reads the words by position,
' starting at index 1. Some LineStructure fields are written only when a flag written earlier is
' zero, so writer and reader must keep exactly the same order. The legend's arrays are sized from
' its Num* counts in ApplyDefaults, and Serialize later walks them inclusively, so the arrays must
' be allocated before anything is written.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module LegendStructures
    Partial Public Structure LegendPieLabelType
        'Legend Pie Label Options

        Friend Function Serialize() As String
            ' The reader of this line has to split on this same GlobalSettings delimiter, or the
            ' positions of the fields will shift.
            Dim TheseDelims As String = GlobalSettings.LocalizedTextTwentyEight
            Dim LineStr As String

            ' The output has no field names, only positions, so any reader must take the fields in
            ' exactly this order.
            LineStr = Version.ToString
            LineStr = LineStr & TheseDelims & Active.ToString
            LineStr = LineStr & TheseDelims & ActiveOnlyIfMultiGroups.ToString
            LineStr = LineStr & TheseDelims & EntryDirection.ToString
            ' The count is written before the entries so that a reader knows how many follow. The
            ' loop is inclusive, so NumEntryOrder + 1 values are written: with the default of 3
            ' the output is 3 and then 0, 1, 2, 3.
            LineStr = LineStr & TheseDelims & NumEntryOrder.ToString
            For I As Integer = 0 To NumEntryOrder
                LineStr = LineStr & TheseDelims & EntryOrder(I).ToString
            Next
            LineStr = LineStr & TheseDelims & Fill.Serialize
            LineStr = LineStr & TheseDelims & Frame.Serialize
            LineStr = LineStr & TheseDelims & FrameAddEnds.Serialize
            LineStr = LineStr & TheseDelims & Height.ToString
            LineStr = LineStr & TheseDelims & Inside.ToString
            LineStr = LineStr & TheseDelims & Label.Serialize
            LineStr = LineStr & TheseDelims & Label2.Serialize
            LineStr = LineStr & TheseDelims & MarginInsideBetweenColumns.ToString
            LineStr = LineStr & TheseDelims & MarginInsideBetweenSymText.ToString
            ' The margins go out in index order 3, 0, 1, 2, not 0 to 3, so a reader must put each
            ' position back into the same index.
            LineStr = LineStr & TheseDelims & MarginInside(3).ToString
            LineStr = LineStr & TheseDelims & MarginInside(0).ToString
            LineStr = LineStr & TheseDelims & MarginInside(1).ToString
            LineStr = LineStr & TheseDelims & MarginInside(2).ToString
            LineStr = LineStr & TheseDelims & Margin(3).ToString
            LineStr = LineStr & TheseDelims & Margin(0).ToString
            LineStr = LineStr & TheseDelims & Margin(1).ToString
            LineStr = LineStr & TheseDelims & Margin(2).ToString
            LineStr = LineStr & TheseDelims & MarginBetweenRowSections.ToString
            LineStr = LineStr & TheseDelims & NumGroups.ToString
            LineStr = LineStr & TheseDelims & NumColumns.ToString
            LineStr = LineStr & TheseDelims & Order.ToString
            LineStr = LineStr & TheseDelims & Position.ToString
            LineStr = LineStr & TheseDelims & ShiftH.ToString
            LineStr = LineStr & TheseDelims & ShiftV.ToString
            LineStr = LineStr & TheseDelims & ShowFrame.ToString
            LineStr = LineStr & TheseDelims & ShowFill.ToString
            LineStr = LineStr & TheseDelims & ShowGroups.ToString
            LineStr = LineStr & TheseDelims & SpacingAfter.ToString
            LineStr = LineStr & TheseDelims & SpacingBefore.ToString
            LineStr = LineStr & TheseDelims & Transparency.ToString
            LineStr = LineStr & TheseDelims & Width.ToString
            LineStr = LineStr & TheseDelims & GLabColorSource.ToString
            LineStr = LineStr & TheseDelims & GLabAngleAll.ToString
            ' NumGLab is written here, but its entries only start after five more scalar fields,
            ' so a reader has to hold the count across them.
            LineStr = LineStr & TheseDelims & NumGLab.ToString
            LineStr = LineStr & TheseDelims & GLabTextSource.ToString
            LineStr = LineStr & TheseDelims & GLabSymDisplayType.ToString
            LineStr = LineStr & TheseDelims & GLabUseActualSymSize.ToString
            LineStr = LineStr & TheseDelims & VertSpacingType.ToString
            ' Each group entry adds 13 fields. The last of them comes from the separate GroupOrder
            ' array, which must therefore have at least NumGLab + 1 elements; ApplyDefaults keeps
            ' both bounds equal to GroupCount.
            For I As Integer = 0 To NumGLab
                With GLab(I)
                    LineStr = LineStr & TheseDelims & .TxT.Serialize
                    LineStr = LineStr & TheseDelims & .Title.Serialize
                    LineStr = LineStr & TheseDelims & .CustomFont.ToString
                    LineStr = LineStr & TheseDelims & .CustomLabel.ToString
                    LineStr = LineStr & TheseDelims & .CustomLayout.ToString
                    LineStr = LineStr & TheseDelims & .CustomTitle.ToString
                    LineStr = LineStr & TheseDelims & .CustomSize.ToString
                    LineStr = LineStr & TheseDelims & .Show.ToString
                    LineStr = LineStr & TheseDelims & .SymbolSize.ToString
                    LineStr = LineStr & TheseDelims & .NewColumn.ToString
                    LineStr = LineStr & TheseDelims & .ShowVertSpace.ToString
                    LineStr = LineStr & TheseDelims & .VerticalSpace.ToString
                    LineStr = LineStr & TheseDelims & GroupOrder(I).ToString
                End With
            Next
            ' The text-label block keeps the same shape as the others: its count, two source
            ' settings, then NumTLab + 1 entries of 17 fields each.
            LineStr = LineStr & TheseDelims & NumTLab.ToString
            LineStr = LineStr & TheseDelims & TLabColorSource.ToString
            LineStr = LineStr & TheseDelims & TLabWidthSource.ToString
            For I As Integer = 0 To NumTLab
                With TLab(I)
                    LineStr = LineStr & TheseDelims & .TxT.Serialize
                    LineStr = LineStr & TheseDelims & .Title.Serialize
                    LineStr = LineStr & TheseDelims & .CustomFont.ToString
                    LineStr = LineStr & TheseDelims & .CustomLayout.ToString
                    LineStr = LineStr & TheseDelims & .CustomTitle.ToString
                    LineStr = LineStr & TheseDelims & .CustomLength.ToString
                    LineStr = LineStr & TheseDelims & .CustomWidth.ToString
                    LineStr = LineStr & TheseDelims & .Length.ToString
                    LineStr = LineStr & TheseDelims & .Show.ToString
                    LineStr = LineStr & TheseDelims & .ShowByGroups.ToString
                    LineStr = LineStr & TheseDelims & .LabelOrder.ToString
                    ' CombiningText is already a String, so it is added as it is, with no
                    ' ToString.
                    LineStr = LineStr & TheseDelims & .CombiningText
                    LineStr = LineStr & TheseDelims & .ShowSymbols.ToString
                    LineStr = LineStr & TheseDelims & .Width.ToString
                    LineStr = LineStr & TheseDelims & .NewColumn.ToString
                    LineStr = LineStr & TheseDelims & .ShowVertSpace.ToString
                    LineStr = LineStr & TheseDelims & .VerticalSpace.ToString
                End With
            Next
            ' Value-label block: its count and two source settings, then NumVLab + 1 entries of 14
            ' fields each.
            LineStr = LineStr & TheseDelims & NumVLab.ToString
            LineStr = LineStr & TheseDelims & VLabColorSource.ToString
            LineStr = LineStr & TheseDelims & VLabWidthSource.ToString
            For I As Integer = 0 To NumVLab
                With VLab(I)
                    LineStr = LineStr & TheseDelims & .TxT.Serialize
                    LineStr = LineStr & TheseDelims & .Title.Serialize
                    LineStr = LineStr & TheseDelims & .CustomFont.ToString
                    LineStr = LineStr & TheseDelims & .CustomLayout.ToString
                    LineStr = LineStr & TheseDelims & .CustomTitle.ToString
                    LineStr = LineStr & TheseDelims & .CustomLength.ToString
                    LineStr = LineStr & TheseDelims & .CustomWidth.ToString
                    LineStr = LineStr & TheseDelims & .Length.ToString
                    LineStr = LineStr & TheseDelims & .Show.ToString
                    LineStr = LineStr & TheseDelims & .Width.ToString
                    LineStr = LineStr & TheseDelims & .RefLineLabel
                    LineStr = LineStr & TheseDelims & .NewColumn.ToString
                    LineStr = LineStr & TheseDelims & .ShowVertSpace.ToString
                    LineStr = LineStr & TheseDelims & .VerticalSpace.ToString
                End With
            Next
            ' Symbol-label block: its count and three flags, then NumSLab + 1 entries of 11 fields
            ' each.
            LineStr = LineStr & TheseDelims & NumSLab.ToString
            LineStr = LineStr & TheseDelims & SLabColorSource.ToString
            LineStr = LineStr & TheseDelims & SLabDisplayAsSquares.ToString
            LineStr = LineStr & TheseDelims & SLabUseActualSymSize.ToString
            For I As Integer = 0 To NumSLab
                With SLab(I)
                    LineStr = LineStr & TheseDelims & .TxT.Serialize
                    LineStr = LineStr & TheseDelims & .Title.Serialize
                    LineStr = LineStr & TheseDelims & .CustomFont.ToString
                    LineStr = LineStr & TheseDelims & .CustomLayout.ToString
                    LineStr = LineStr & TheseDelims & .CustomTitle.ToString
                    LineStr = LineStr & TheseDelims & .CustomSize.ToString
                    LineStr = LineStr & TheseDelims & .Show.ToString
                    LineStr = LineStr & TheseDelims & .SymbolSize.ToString
                    LineStr = LineStr & TheseDelims & .NewColumn.ToString
                    LineStr = LineStr & TheseDelims & .ShowVertSpace.ToString
                    LineStr = LineStr & TheseDelims & .VerticalSpace.ToString
                End With
            Next
            ' LabelFormat is the last field, so anything added to this layout after it changes
            ' where a reader finds the end of the line.
            LineStr = LineStr & TheseDelims & LabelFormat.Serialize
            Serialize = LineStr
        End Function

        ''' <summary>
        ''' A new structure value holds Nothing in both arrays. ApplyDefaults and Serialize index 0
        ''' to 3 of both without allocating them, so this must run first on a fresh value.
        ''' </summary>
        Friend Sub AllocateMargins()
            ReDim Margin(3)
            ReDim MarginInside(3)
        End Sub

        ''' <summary>
        ''' Resets every legend setting and rebuilds all label arrays. Only GroupCount and LabelType
        ''' are read here. LabelType picks the group visibility and the LabelFormat preset, and it
        ''' is also passed on to each per-entry setup call.
        ''' </summary>
        Friend Sub ApplyDefaults(ByRef GroupCount As Integer, ByRef ItemCount As Integer, ByVal LabelType As _CustomLabelType)
            Active = 1
            ActiveOnlyIfMultiGroups = 1
            NumColumns = 0
            EntryDirection = 0
            ' The entry order starts as the identity 0, 1, 2, 3, so the four entries are laid out
            ' in their natural order.
            NumEntryOrder = 3
            ReDim EntryOrder(NumEntryOrder)
            For I As Integer = 0 To NumEntryOrder
                EntryOrder(I) = I
            Next
            Fill.Reset(Color.White)
            Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
            FrameAddEnds.SetActive(0)
            ' Both labels get the same layout preset, but they are set up with different first
            ' arguments, 1 for Label and 0 for Label2.
            Label.InitNormalText10(1, StringTable.ReadString(564978))
            Label.ApplyLayoutPreset(5)
            Label2.InitNormalText10(0, StringTable.ReadString(25166))
            Label2.ApplyLayoutPreset(5)
            ShiftH = 0
            ShiftV = 0
            Width = 200
            Height = 200
            Inside = 0
            ShowFill = 0
            ShowFrame = 0
            MarginInsideBetweenColumns = 10
            MarginInsideBetweenSymText = 7
            MarginInside(3) = 10
            MarginInside(0) = 10
            MarginInside(1) = 10
            MarginInside(2) = 10
            Margin(3) = 20
            Margin(0) = 20
            Margin(1) = 20
            Margin(2) = 20
            SpacingAfter = 0
            SpacingBefore = 5
            Order = 0
            Position = 10
            Inside = 0
            Transparency = 0
            GLabColorSource = 0
            GLabAngleAll = 0
            GLabTextSource = 1
            ' Label and Value legends show groups and use format presets 6 and 0. Any other label
            ' type hides groups and uses preset 2.
            Select Case LabelType
                Case _CustomLabelType.Label
                    ShowGroups = 1
                    LabelFormat.SetDefaults(6)
                Case _CustomLabelType.Value
                    ShowGroups = 1
                    LabelFormat.SetDefaults(0)
                Case Else
                    ShowGroups = 0
                    LabelFormat.SetDefaults(2)
            End Select
            ' The loop starts at 1, so GroupOrder(0) stays 0. With GroupCount = 3 the array is 0,
            ' 1, 2, 3, and Serialize still writes element 0.
            ReDim GroupOrder(GroupCount)
            For I As Integer = 1 To GroupCount
                GroupOrder(I) = I
            Next
            ' NumGLab is set equal to GroupCount, so GLab and GroupOrder end up with the same
            ' upper bound, which Serialize relies on when it reads both with one index.
            NumGLab = GroupCount
            ReDim GLab(NumGLab)
            For I As Integer = 0 To NumGLab
                ' Each label array is filled through the same routine, told apart by its first
                ' argument: 1 here, then 2, 3 and 4 for the text, value and symbol arrays.
                PlotRenderer3.ConfigurePieLabelGroup(1, I, GLab(I), LabelType)
            Next
            GLabUseActualSymSize = 1
            VertSpacingType = 1
            GLabSymDisplayType = 0
            TLabColorSource = 0
            TLabWidthSource = 0
            ' An upper bound of 11 gives 12 text-label entries, indexes 0 to 11.
            NumTLab = 11
            ReDim TLab(NumTLab)
            For I As Integer = 0 To NumTLab
                PlotRenderer3.ConfigurePieLabelGroup(2, I, TLab(I), LabelType)
            Next
            VLabColorSource = 0
            VLabWidthSource = 0
            ' The value and symbol arrays each get upper bound 1, so two entries each.
            NumVLab = 1
            ReDim VLab(NumVLab)
            For I As Integer = 0 To NumVLab
                PlotRenderer3.ConfigurePieLabelGroup(3, I, VLab(I), LabelType)
            Next
            SLabColorSource = 0
            SLabUseActualSymSize = 1
            SLabDisplayAsSquares = 0
            NumSLab = 1
            ReDim SLab(NumSLab)
            For I As Integer = 0 To NumSLab
                PlotRenderer3.ConfigurePieLabelGroup(4, I, SLab(I), LabelType)
            Next
        End Sub
    End Structure

    ''' <summary>
    ''' A flat value type holding a version, an on/off value and two more integers, with a matching
    ''' four-field text form.
    ''' </summary>
    <Serializable()>
    Public Structure LineAddEndsType
        Implements ICloneable 'enables complete copy of internal memory

        Public Version As Integer
        Public Active As Integer
        Public AddToStart As Integer
        Public AddToEnd As Integer

        ''' <summary>
        ''' Builds the copy field by field. Because all four fields are Integers, the result is
        ''' equal to a plain structure assignment.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim NewLineAddEnds As LineAddEndsType
            NewLineAddEnds.Version = Version
            NewLineAddEnds.Active = Active
            NewLineAddEnds.AddToEnd = AddToEnd
            NewLineAddEnds.AddToStart = AddToStart
            Clone = NewLineAddEnds
        End Function

        ''' <summary>
        ''' Sets the version and both end values to 0 and stores only the caller's value in Active.
        ''' </summary>
        Friend Sub SetActive(ByVal AddThem As Integer)
            Version = 0
            Active = AddThem
            AddToStart = 0
            AddToEnd = 0
        End Sub

        ''' <summary>
        ''' Reads the four-field form written by Serialize below, using the same GlobalSettings
        ''' delimiter.
        ''' </summary>
        Friend Sub Deserialize(ByVal LineStr As String)
            Dim TheseDelims As String = GlobalSettings.LocalizedTextThirtyFive
            Dim Words() As String
            Dim NumWords As Integer
            Dim K As Integer
            ' Words is seeded with a one-element array before the split, so it is never Nothing
            ' when passed in.
            Dim Temp() As String = {StringTable.ReadString(2962)}
            Words = Temp
            NumWords = SeriesModule.SplitByString(LineStr, TheseDelims, Words)
            ' Four words are needed. Three or fewer, including an empty string, set every field to
            ' 0 instead of reading past the end.
            If NumWords <= 3 Then
                Version = 0
                Active = 0
                AddToStart = 0
                AddToEnd = 0
                Exit Sub
            End If

            ' K starts at 0 and is raised before every read, so the first value comes from
            ' Words(1) and the split result is treated as 1-based.
            K = 0
            K = K + 1
            Version = CInt(NumberParser2.ParseNumericText(Words(K)))
            K = K + 1
            Active = CInt(NumberParser2.ParseNumericText(Words(K)))
            K = K + 1
            AddToStart = CInt(NumberParser2.ParseNumericText(Words(K)))
            K = K + 1
            AddToEnd = CInt(NumberParser2.ParseNumericText(Words(K)))
        End Sub

        ''' <summary>
        ''' Writes Version, Active, AddToStart and AddToEnd, which is the order Deserialize reads
        ''' them in.
        ''' </summary>
        Friend Function Serialize() As String
            Dim TheseDelims As String = GlobalSettings.LocalizedTextThirtyFive
            Dim LineStr As String

            LineStr = Version.ToString
            LineStr = LineStr & TheseDelims & Active.ToString
            LineStr = LineStr & TheseDelims & AddToStart.ToString
            LineStr = LineStr & TheseDelims & AddToEnd.ToString
            Serialize = LineStr
        End Function
    End Structure

    ''' <summary>
    ''' A line's fill, dash style, arrows, width and transparency, with a variable-length text form
    ''' whose optional parts depend on the *Type flags.
    ''' </summary>
    <Serializable()>
    Public Structure LineStructure
        Implements ICloneable 'enables complete copy of internal memory

        ''' <summary>
        ''' Version is written first and read first, but neither Serialize nor Deserialize changes
        ''' its behaviour based on it.
        ''' </summary>
        Public Version As Integer

        Public FillType As _FillType 'indicates the background fill type
        Public Fill As FillStructure 'background fill
        Public StyleType As Integer 'non-zero indicate uses the style information that's pre-assigned.  =1 user has modifed preassigned info for this line
        Public Style As LineStyleStructure 'stipple style
        Public Transparency As Integer 'percent transparent of the fill
        ''' <summary>
        ''' When this is 0, Transparency is written into and read from the text line. Any other
        ''' value leaves Transparency out.
        ''' </summary>
        Public TransparencyType As Integer
        Public WidthType As Integer 'non-zero indicates uses the width information that's pre-assigned
        ''' <summary>
        ''' Text is written as one raw word in the sixth position, right after the four type flags.
        ''' </summary>
        Public Text As String

        ''' <summary>
        ''' Fill and Style are copied through their own Clone methods, not by plain assignment, and
        ''' all the other fields are copied directly.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim NewLine As LineStructure
            NewLine.Version = Version
            NewLine.FillType = FillType
            NewLine.Fill = CType(Fill.Clone, FillStructure)
            NewLine.StyleType = StyleType
            NewLine.Style = CType(Style.Clone, LineStyleStructure)
            NewLine.Transparency = Transparency
            NewLine.TransparencyType = TransparencyType
            NewLine.WidthType = WidthType
            NewLine.Text = Text
            Clone = NewLine
        End Function

        ''' <summary>
        ''' Sets the arrows, the pattern choice and a width computed by SpecialFunctions.Add from
        ''' Width and 1, not stored as given. It also sets Space1 and Dash1 to 2. The other pattern
        ''' slots and the FillType, StyleType, TransparencyType and WidthType flags keep their
        ''' earlier values.
        ''' </summary>
        Friend Sub SetStyle(ByVal ArrowBegin As Integer, ByVal ArrowEnd As Integer, ByVal PatternType As Integer, ByVal Width As Integer, ByVal ColorFill As Color)
            Version = 0
            Transparency = 0
            Text = ""
            Style.BeginArrow = ArrowBegin
            Style.EndArrow = ArrowEnd
            Style.Pattern.PatternChoice = PatternType
            Style.Pattern.Space1 = 2
            Style.Pattern.Dash1 = 2
            Style.Width = SpecialFunctions.Add(Width, 1)

            Fill.Reset(ColorFill)
        End Sub

        ''' <summary>
        ''' Same steps as the Color overload, but the fill comes from a clone of Fill2 rather than
        ''' from Fill.Reset.
        ''' </summary>
        Friend Sub SetStyle(ByVal ArrowBegin As Integer, ByVal ArrowEnd As Integer, ByVal PatternType As Integer, ByVal Width As Integer, ByVal Fill2 As FillStructure)
            Version = 0
            Transparency = 0
            Text = ""

            Fill = CType(Fill2.Clone, FillStructure)

            Style.BeginArrow = ArrowBegin
            Style.EndArrow = ArrowEnd
            Style.Pattern.PatternChoice = PatternType
            Style.Pattern.Space1 = 2
            Style.Pattern.Dash1 = 2
            Style.Width = SpecialFunctions.Add(Width, 1)
        End Sub

        ''' <summary>
        ''' Makes the same assignments as the matching SetStyle overload.
        ''' </summary>
        Friend Sub ApplyStyle(ByVal ArrowBegin As Integer, ByVal ArrowEnd As Integer, ByVal PatternType As Integer, ByVal Width As Integer, ByVal ColorFill As Color)
            Version = 0
            Transparency = 0
            Text = ""
            Style.BeginArrow = ArrowBegin
            Style.EndArrow = ArrowEnd
            Style.Pattern.PatternChoice = PatternType
            Style.Pattern.Space1 = 2
            Style.Pattern.Dash1 = 2
            Style.Width = SpecialFunctions.Add(Width, 1)

            Fill.Reset(ColorFill)
        End Sub

        ''' <summary>
        ''' Makes the same assignments as the FillStructure overload of SetStyle.
        ''' </summary>
        Friend Sub ApplyStyle(ByVal ArrowBegin As Integer, ByVal ArrowEnd As Integer, ByVal PatternType As Integer, ByVal Width As Integer, ByVal Fill2 As FillStructure)
            Version = 0
            Transparency = 0
            Text = ""

            Fill = CType(Fill2.Clone, FillStructure)

            Style.BeginArrow = ArrowBegin
            Style.EndArrow = ArrowEnd
            Style.Pattern.PatternChoice = PatternType
            Style.Pattern.Space1 = 2
            Style.Pattern.Dash1 = 2
            Style.Width = SpecialFunctions.Add(Width, 1)
        End Sub

        ''' <summary>
        ''' Reads the variable layout written by Serialize: six fixed words, then optional parts
        ''' chosen by the flags just read, then the fill.
        ''' </summary>
        Friend Sub Deserialize(ByVal LineStr As String)
            Dim TheseDelims As String = GlobalSettings.LocalizedTextThirtySix
            Dim Words() As String
            Dim NumWords As Integer
            Dim K As Integer
            Dim Temp() As String = {StringTable.ReadString(2962)}
            Words = Temp
            NumWords = SeriesModule.SplitByString(LineStr, TheseDelims, Words)
            ' Six words are the fixed part, Version through Text. Five or fewer fall back to a
            ' light-gray solid style built by SetStyle and leave the flags unchanged.
            If NumWords <= 5 Then
                SetStyle(0, 0, 0, 1, Color.LightGray)
                Exit Sub
            End If

            K = 0
            K = K + 1
            Version = CInt(NumberParser2.ParseNumericText(Words(K)))

            K = K + 1
            FillType = CType(CInt(NumberParser2.ParseNumericText(Words(K))), _FillType)
            K = K + 1
            StyleType = CInt(NumberParser2.ParseNumericText(Words(K)))
            K = K + 1
            TransparencyType = CInt(NumberParser2.ParseNumericText(Words(K)))
            K = K + 1
            WidthType = CInt(NumberParser2.ParseNumericText(Words(K)))
            K = K + 1
            Text = Words(K)

            ' Transparency is present only when TransparencyType is 0, which matches the condition
            ' in Serialize.
            If TransparencyType = 0 Then
                K = K + 1
                Transparency = CInt(NumberParser2.ParseNumericText(Words(K)))
            End If

            If WidthType = 0 Then
                K = K + 1
                Style.Width = CInt(NumberParser2.ParseNumericText(Words(K)))
            End If
            ' Makes sure the width is at least 1. This also covers the case where WidthType is not
            ' 0 and Style.Width was already 0 before this call.
            If Style.Width = 0 Then Style.Width = 1

            ' With StyleType 0 the arrows and pattern choice follow, and a pattern choice other
            ' than 0 adds 16 more values: Space1 to Space8, then Dash1 to Dash8. With all three
            ' flags at 0 and pattern 0 the line has 12 words; with a pattern it has 28.
            If StyleType = 0 Then
                K = K + 1
                Style.BeginArrow = CInt(NumberParser2.ParseNumericText(Words(K)))
                K = K + 1
                Style.EndArrow = CInt(NumberParser2.ParseNumericText(Words(K)))
                K = K + 1
                Style.Pattern.PatternChoice = CInt(NumberParser2.ParseNumericText(Words(K)))
                If Style.Pattern.PatternChoice <> 0 Then
                    K = K + 1 : Style.Pattern.Space1 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Space2 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Space3 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Space4 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Space5 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Space6 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Space7 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Space8 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Dash1 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Dash2 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Dash3 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Dash4 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Dash5 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Dash6 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Dash7 = CInt(NumberParser2.ParseNumericText(Words(K)))
                    K = K + 1 : Style.Pattern.Dash8 = CInt(NumberParser2.ParseNumericText(Words(K)))
                End If
            End If

            ' The fill is expected as the word after the last optional field. If the line ends
            ' before it, a fill string from StringTable is parsed instead.
            K = K + 1
            If K <= NumWords Then
                Fill.Parse(Words(K))
            Else
                Fill.Parse(StringTable.ReadString(50523))
            End If
        End Sub

        ''' <summary>
        ''' Mirrors Deserialize: six fixed fields, then the transparency, width and style parts only
        ''' when their flags are 0, and the fill always last.
        ''' </summary>
        Friend Function Serialize() As String
            Dim TheseDelims As String = GlobalSettings.LocalizedTextThirtySix
            Dim LineStr As String

            LineStr = Version.ToString
            LineStr = LineStr & TheseDelims & (CType(FillType, Integer)).ToString
            LineStr = LineStr & TheseDelims & StyleType.ToString
            LineStr = LineStr & TheseDelims & TransparencyType.ToString
            LineStr = LineStr & TheseDelims & WidthType.ToString
            LineStr = LineStr & TheseDelims & Text

            If TransparencyType = 0 Then LineStr = LineStr & TheseDelims & Transparency.ToString
            If WidthType = 0 Then LineStr = LineStr & TheseDelims & Style.Width.ToString
            If StyleType = 0 Then
                LineStr = LineStr & TheseDelims & Style.BeginArrow.ToString
                LineStr = LineStr & TheseDelims & Style.EndArrow.ToString
                LineStr = LineStr & TheseDelims & Style.Pattern.PatternChoice.ToString
                If Style.Pattern.PatternChoice <> 0 Then
                    LineStr = LineStr & TheseDelims & Style.Pattern.Space1.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Space2.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Space3.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Space4.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Space5.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Space6.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Space7.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Space8.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Dash1.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Dash2.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Dash3.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Dash4.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Dash5.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Dash6.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Dash7.ToString
                    LineStr = LineStr & TheseDelims & Style.Pattern.Dash8.ToString
                End If
            End If
            ' The fill is appended as one field here, and Deserialize hands a single word back to
            ' Fill.Parse.
            LineStr = LineStr & TheseDelims & Fill.Serialize
            Serialize = LineStr
        End Function
    End Structure

    <Serializable()>
    Partial Public Structure LinePlotDataType
        ''' <summary>
        ''' One data series: a point count, the points, a label, three ranges and a reference value.
        ''' Since XYData is an array, assigning this structure copies the reference, so both copies
        ''' share the same points.
        ''' </summary>
        Public NumDataPoints As Integer
        Public XYData() As LinePlotPointType
        Public Label As String
        Public XMinMax As LogLinearModels.MinMaxType
        Public YMinMax As LogLinearModels.MinMaxType
        Public CLMinMax As LogLinearModels.MinMaxType
        Public RefValue As Double
    End Structure

End Module
End Namespace
