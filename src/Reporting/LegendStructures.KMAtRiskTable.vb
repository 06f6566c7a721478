' Legend and at-risk table settings are kept as flat structures that can be reset to defaults,
' copied and turned into delimited strings. LegendType.defaults fills every legend field and sizes
' its label arrays from a group count, and ToFingerprint writes those fields into one string with
' a fixed order. KMAtRiskTableType holds one LegendType as its Table, plus per-group values and a
' RefStructure. InitializeAtRisk runs Table.defaults first and then overrides some of its values.
' Serialize and LoadSettings write and read the same field sequence, so the two must change
' together. LegendPieLabelType is declared here as a plain field container.
Option Strict Off
Option Explicit On

Imports ZENDEZO.Enums

Namespace Reporting
Partial Module LegendStructures

Partial Public Structure LegendType : Implements ICloneable

    ''' <summary>
    ''' Builds one string from the legend's settings, starting with Version and joining each later
    ''' value with the separator from GlobalSettings. Values are appended in a fixed order, and
    ''' array sections are written from index 0 up to their count field inclusive. Any reader of
    ''' this string depends on that exact order. Fields that are never appended, such as
    ''' GLabWidthSource and GLabLineDisplayType, have no effect on the result.
    ''' </summary>
    Friend Function ToFingerprint() As String
        Dim S As String
        Dim ii As Integer
        Dim I As Integer
        '
        S = GlobalSettings.LocalizedTextSixtyTwo
        ToFingerprint = Version.ToString
        ToFingerprint = ToFingerprint & S & Active.ToString
        ToFingerprint = ToFingerprint & S & ActiveOnlyIfMultiGroups.ToString
        ToFingerprint = ToFingerprint & S & EntryDirection.ToString
        ToFingerprint = ToFingerprint & S & NumEntryOrder.ToString
        '
        For I = 0 To (CInt(NumEntryOrder))
            ToFingerprint = ToFingerprint & S & EntryOrder(I).ToString
        Next I
        ToFingerprint = ToFingerprint & S & Fill.Serialize
        ToFingerprint = ToFingerprint & S & Frame.Serialize
        ToFingerprint = ToFingerprint & S & FrameAddEnds.Serialize
        ToFingerprint = ToFingerprint & S & Height.ToString
        ToFingerprint = ToFingerprint & S & Inside.ToString
        ToFingerprint = ToFingerprint & S & Label.Serialize
        ToFingerprint = ToFingerprint & S & Label2.Serialize
        ToFingerprint = ToFingerprint & S & MarginInsideBetweenColumns.ToString
        ToFingerprint = ToFingerprint & S & MarginInsideBetweenSymText.ToString
        ' Inner margins are written with index 3 first and then 0, 1, 2. The outer Margin values
        ' below use the same order, so a parser must read them in this sequence.
        ToFingerprint = ToFingerprint & S & MarginInside(3).ToString
        ToFingerprint = ToFingerprint & S & MarginInside(0).ToString
        ToFingerprint = ToFingerprint & S & MarginInside(1).ToString
        ToFingerprint = ToFingerprint & S & MarginInside(2).ToString
        '
        ToFingerprint = ToFingerprint & S & Margin(3).ToString
        ToFingerprint = ToFingerprint & S & Margin(0).ToString
        ToFingerprint = ToFingerprint & S & Margin(1).ToString
        ToFingerprint = ToFingerprint & S & Margin(2).ToString
        ToFingerprint = ToFingerprint & S & MarginBetweenRowSections.ToString
        '
        ToFingerprint = ToFingerprint & S & NumGroups.ToString
        ToFingerprint = ToFingerprint & S & NumColumns.ToString
        ToFingerprint = ToFingerprint & S & Order.ToString
        ToFingerprint = ToFingerprint & S & Position.ToString
        ToFingerprint = ToFingerprint & S & ShiftH.ToString
        ToFingerprint = ToFingerprint & S & ShiftV.ToString
        ToFingerprint = ToFingerprint & S & ShowFrame.ToString
        ToFingerprint = ToFingerprint & S & ShowFill.ToString
        ToFingerprint = ToFingerprint & S & ShowGroups.ToString
        ToFingerprint = ToFingerprint & S & SpacingAfter.ToString
        ToFingerprint = ToFingerprint & S & SpacingBefore.ToString
        ToFingerprint = ToFingerprint & S & Transparency.ToString
        ToFingerprint = ToFingerprint & S & Width.ToString
        ToFingerprint = ToFingerprint & S & GLabColorSource.ToString
        ToFingerprint = ToFingerprint & S & NumGLab.ToString
        ToFingerprint = ToFingerprint & S & GLabTextSource.ToString
        ToFingerprint = ToFingerprint & S & GLabSymDisplayType.ToString
        ToFingerprint = ToFingerprint & S & GLabUseActualSymSize.ToString
        ToFingerprint = ToFingerprint & S & VertSpacingType.ToString
        ' Each group label contributes its twelve fields and then its GroupOrder entry. For
        ' NumGLab = 2 this covers three groups (0, 1, 2), so GroupOrder needs as many slots as
        ' GroupLabels.
        For ii = 0 To (CInt(NumGLab))
            With GroupLabels(ii)
                ToFingerprint = ToFingerprint & S & .TxT.Serialize
                ToFingerprint = ToFingerprint & S & .Title.Serialize
                ToFingerprint = ToFingerprint & S & .CustomFont.ToString
                ToFingerprint = ToFingerprint & S & .CustomLabel.ToString
                ToFingerprint = ToFingerprint & S & .CustomLayout.ToString
                ToFingerprint = ToFingerprint & S & .CustomTitle.ToString
                ToFingerprint = ToFingerprint & S & .CustomSize.ToString
                ToFingerprint = ToFingerprint & S & .Show.ToString
                ToFingerprint = ToFingerprint & S & .SymbolSize.ToString
                ToFingerprint = ToFingerprint & S & .NewColumn.ToString
                ToFingerprint = ToFingerprint & S & .ShowVertSpace.ToString
                ToFingerprint = ToFingerprint & S & .VerticalSpace.ToString
            End With
            ToFingerprint = ToFingerprint & S & GroupOrder(ii).ToString
        Next ii
        ToFingerprint = ToFingerprint & S & NumTLab.ToString
        ToFingerprint = ToFingerprint & S & TLabColorSource.ToString
        ToFingerprint = ToFingerprint & S & TLabDisplayAsSquares.ToString
        ToFingerprint = ToFingerprint & S & TLabUseActualSymSize.ToString
        ToFingerprint = ToFingerprint & S & TLabWidthSource.ToString
        ' Text labels follow the group section. The count and the four TLab settings come before
        ' the loop, so the number of entries is known before they start.
        For ii = 0 To (CInt(NumTLab))
            With TextLabels(ii)
                ToFingerprint = ToFingerprint & S & .TxT.Serialize
                ToFingerprint = ToFingerprint & S & .Title.Serialize
                ToFingerprint = ToFingerprint & S & .CustomFont.ToString
                ToFingerprint = ToFingerprint & S & .CustomLayout.ToString
                ToFingerprint = ToFingerprint & S & .CustomTitle.ToString
                ToFingerprint = ToFingerprint & S & .CustomLength.ToString
                ToFingerprint = ToFingerprint & S & .CustomWidth.ToString
                ToFingerprint = ToFingerprint & S & .Length.ToString
                ToFingerprint = ToFingerprint & S & .Show.ToString
                ToFingerprint = ToFingerprint & S & .ShowByGroups.ToString
                ToFingerprint = ToFingerprint & S & .LabelOrder.ToString
                ToFingerprint = ToFingerprint & S & .CombiningText
                ToFingerprint = ToFingerprint & S & .ShowSymbols.ToString
                ToFingerprint = ToFingerprint & S & .Width.ToString
                ToFingerprint = ToFingerprint & S & .SymbolSize.ToString
                ToFingerprint = ToFingerprint & S & .NewColumn.ToString
                ToFingerprint = ToFingerprint & S & .ShowVertSpace.ToString
                ToFingerprint = ToFingerprint & S & .VerticalSpace.ToString
            End With
        Next ii
        ToFingerprint = ToFingerprint & S & NumVLab.ToString
        ToFingerprint = ToFingerprint & S & VLabColorSource.ToString
        ToFingerprint = ToFingerprint & S & VLabWidthSource.ToString
        '
        For ii = 0 To (CInt(NumVLab))
            With ValueLabels2(ii)
                ToFingerprint = ToFingerprint & S & .TxT.Serialize
                ToFingerprint = ToFingerprint & S & .Title.Serialize
                ToFingerprint = ToFingerprint & S & .CustomFont.ToString
                ToFingerprint = ToFingerprint & S & .CustomLayout.ToString
                ToFingerprint = ToFingerprint & S & .CustomTitle.ToString
                ToFingerprint = ToFingerprint & S & .CustomLength.ToString
                ToFingerprint = ToFingerprint & S & .CustomWidth.ToString
                ToFingerprint = ToFingerprint & S & .Length.ToString
                ToFingerprint = ToFingerprint & S & .Show.ToString
                ToFingerprint = ToFingerprint & S & .Width.ToString
                ToFingerprint = ToFingerprint & S & .RefLineLabel
                ToFingerprint = ToFingerprint & S & .NewColumn.ToString
                ToFingerprint = ToFingerprint & S & .ShowVertSpace.ToString
                ToFingerprint = ToFingerprint & S & .VerticalSpace.ToString
            End With
        Next ii
        '
        ToFingerprint = ToFingerprint & S & NumSLab.ToString
        ToFingerprint = ToFingerprint & S & SLabColorSource.ToString
        ToFingerprint = ToFingerprint & S & SLabDisplayAsSquares.ToString
        ToFingerprint = ToFingerprint & S & SLabUseActualSymSize.ToString
        '
        For ii = 0 To (CInt(NumSLab))
            With SymbolLabels(ii)
                ToFingerprint = ToFingerprint & S & .TxT.Serialize
                ToFingerprint = ToFingerprint & S & .Title.Serialize
                ToFingerprint = ToFingerprint & S & .CustomFont.ToString
                ToFingerprint = ToFingerprint & S & .CustomLayout.ToString
                ToFingerprint = ToFingerprint & S & .CustomTitle.ToString
                ToFingerprint = ToFingerprint & S & .CustomSize.ToString
                ToFingerprint = ToFingerprint & S & .Show.ToString
                ToFingerprint = ToFingerprint & S & .SymbolSize.ToString
                ToFingerprint = ToFingerprint & S & .NewColumn.ToString
                ToFingerprint = ToFingerprint & S & .ShowVertSpace.ToString
                ToFingerprint = ToFingerprint & S & .VerticalSpace.ToString
            End With
        Next ii
    End Function
    ''' <summary>
    ''' Resets every legend setting to its default. L chooses whether Active is 1 or 0, and
    ''' groupCount sizes both the group label array and the group order array. EntryOrder and the
    ''' label arrays are sized by ReDim here, so their old contents are discarded.
    ''' </summary>
    Friend Function defaults(ByVal L As Boolean, ByVal groupCount As Integer) As Object
        Dim ii As Integer
        Dim LL As Integer

        ' Margins are initialised before the MarginInside and Margin indices 0–3 are assigned
        ' below, since those assignments need the arrays to exist.
        InitializeMargins()

        '
        If L Then
            Active = 1
        Else
            Active = 0
        End If
        ActiveOnlyIfMultiGroups = 1
        NumColumns = 0
        EntryDirection = 0
        NumEntryOrder = 3
        ' NumEntryOrder = 3 gives four slots, and the loop fills them as 0, 1, 2, 3, so the
        ' default entry order is the identity.
        ReDim EntryOrder(CInt(NumEntryOrder))
        For LL = 0 To (NumEntryOrder)
            EntryOrder(LL) = LL
        Next LL
        Fill.Reset(Color.White)
        Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, System.Drawing.Color.Black)
        FrameAddEnds.SetActive(0)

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

        ShowGroups = 1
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
        ' GroupOrder has indices 0 to groupCount, but the loop starts at 1. With groupCount = 2
        ' the array becomes {0, 1, 2}, and slot 0 keeps its default of 0.
        ReDim GroupOrder(groupCount)
        For ii = 1 To groupCount
            GroupOrder(ii) = ii
        Next ii

        NumGLab = groupCount
        ' NumGLab equals groupCount, so there are groupCount + 1 group labels. That matches the
        ' inclusive loops in ToFingerprint.
        ReDim GroupLabels(NumGLab)
        For ii = 0 To (NumGLab)
            ' The first argument picks the label kind passed to ConfigureLegendGroup: 1 for group
            ' labels, 2 for text labels, 3 for value labels and 4 for symbol labels below.
            PlotRenderer3.ConfigureLegendGroup(1, ii, GroupLabels(ii))
        Next ii


        GLabUseActualSymSize = 1
        GLabWidthSource = 0
        VertSpacingType = 1
        GLabLineDisplayType = 0
        TLabColorSource = 0
        TLabWidthSource = 0
        NumTLab = 3
        ' NumTLab = 3 creates four text labels, indices 0 to 3. The texts set at the end of this
        ' method rely on indices 1 to 3 existing.
        ReDim TextLabels(NumTLab)
        For ii = 0 To (NumTLab)
            PlotRenderer3.ConfigureLegendGroup(2, ii, TextLabels(ii))
        Next ii

        VLabColorSource = 0
        VLabWidthSource = 0
        NumVLab = 1
        ReDim ValueLabels2(NumVLab)
        For ii = 0 To (NumVLab)
            PlotRenderer3.ConfigureLegendGroup(3, ii, ValueLabels2(ii))
        Next ii


        SLabColorSource = 0
        SLabUseActualSymSize = 1
        SLabDisplayAsSquares = 0
        NumSLab = 1
        ReDim SymbolLabels(NumSLab)
        For ii = 0 To (NumSLab)
            PlotRenderer3.ConfigureLegendGroup(4, ii, SymbolLabels(ii))
        Next ii

        ' These assignments must come after the ConfigureLegendGroup loop, or that loop would
        ' overwrite them. Labels 1 and 3 get the same string-table entry.
        TextLabels(1).TxT.Text = StringTable.ReadString(13590)
        TextLabels(2).TxT.Text = StringTable.ReadString(567340)
        TextLabels(3).TxT.Text = StringTable.ReadString(13590)

    End Function


End Structure 'LegendType


<Serializable()>
Public Structure KMAtRiskTableType : Implements ICloneable

    ''' <summary>
    ''' Written first by Serialize.
    ''' </summary>
    Public Version As Integer
    ''' <summary>
    ''' The legend that lays out the table. InitializeAtRisk builds it from LegendType.defaults, and
    ''' Serialize embeds its fingerprint as one field.
    ''' </summary>
    Public Table As LegendType
    Public NumGroups As Integer
    ''' <summary>
    ''' Has NumGroups + 1 entries, indices 0 to NumGroups, matching the inclusive loops in
    ''' InitializeAtRisk, Serialize and LoadSettings.
    ''' </summary>
    Public GValues() As LegendGroupType
    Public GValueColorSource As Integer
    Public GroupIndent As Integer
    Public ShowGroupHeading As Integer
    Public GroupLineLabelType As Integer
    Public LineSymSource As KMPlotFileModule.LegendSymbolSource
    Public Ref As RefStructure
    Public TableContents As Integer
    Public ShowPrefix As Integer
    Public PrefixStr As String
    Public GroupHeadingsActive As _YesNo

    ''' <summary>
    ''' These buffers, GroupHeadingsActive and the two Temp fields are copied by Clone but are not
    ''' written by Serialize. They therefore do not survive a save and load through the string form.
    ''' </summary>
    Public EntryBufferL As Single
    Public EntryBufferR As Single
    Public TempAxis As AxisParmsType
    Public TempPrefixStr As TextLineStructure

    ''' <summary>
    ''' Builds a copy field by field. Nested structures are copied through their own Clone methods,
    ''' and GValues is copied element by element.
    ''' </summary>
    Friend Function Clone() As Object Implements ICloneable.Clone
        Dim tempD As KMAtRiskTableType
        '
        tempD.Version = Version
        tempD.Table = CType(Table.Clone, LegendType)
        tempD.NumGroups = NumGroups

        ' When GValues is Nothing the copy's GValues also stays Nothing. Otherwise it gets the
        ' same upper bound, with each element cloned.
        If Not (GValues Is Nothing) Then
            Dim eU5 As Integer = GValues.GetUpperBound(0)
            ReDim tempD.GValues(eU5)
            Dim ta As Integer
            For ta = 0 To eU5
                tempD.GValues(ta) = CType(GValues(ta).Clone, LegendGroupType)
            Next ta
        End If

        tempD.GValueColorSource = GValueColorSource
        tempD.GroupIndent = GroupIndent
        tempD.ShowGroupHeading = ShowGroupHeading
        tempD.GroupLineLabelType = GroupLineLabelType
        tempD.LineSymSource = LineSymSource
        ' Ref, TempAxis and TempPrefixStr are copied through their own Clone methods rather than
        ' by plain assignment, like Table above.
        tempD.Ref = CType(Ref.Clone, RefStructure)
        tempD.TableContents = TableContents
        tempD.ShowPrefix = ShowPrefix
        tempD.PrefixStr = PrefixStr
        tempD.GroupHeadingsActive = GroupHeadingsActive
        tempD.EntryBufferL = EntryBufferL
        tempD.EntryBufferR = EntryBufferR
        tempD.TempAxis = CType(TempAxis.Clone, AxisParmsType)
        tempD.TempPrefixStr = CType(TempPrefixStr.Clone, TextLineStructure)
        Return tempD

    End Function

    ''' <summary>
    ''' Sets up a default at-risk table for group0 groups, with d passed on as the legend's Active
    ''' choice. The legend defaults come first, then table-specific overrides, then the group values
    ''' and the reference settings.
    ''' </summary>
    Friend Function InitializeAtRisk(ByVal d As Boolean, ByVal group0 As Integer) As Object
        Dim jj As Integer
        Dim jj1 As Integer

        ' This must run first, because it re-dimensions the Table's label arrays that the lines
        ' below index into, and it resets the Label and Label2 fields that are overridden next.
        Table.defaults(d, group0)
        Table.ShowGroups = 1
        Table.Label.InitNormalText10(1, StringTable.ReadString(565694))
        Table.Label.ApplyLayoutPreset(17)
        Table.Label2.InitNormalText10(0, StringTable.ReadString(564978))
        Table.Label2.ApplyLayoutPreset(17)
        Table.ShowFill = 0
        Table.ShowFrame = 0
        Table.Fill.Reset((System.Drawing.Color.White))


        Table.GroupLabels(0).TxT.Font.Size = 10
        For jj = 0 To Table.NumGLab
            Table.GroupLabels(jj).TxT.Font.Size = 10
        Next jj
        Table.MarginInsideBetweenSymText = 7
        ' Columns get 60 here, compared with 10 in the plain legend defaults.
        Table.MarginInsideBetweenColumns = 60

        ' NumGroups takes its value from the legend's group label count, which defaults set to
        ' group0. This keeps GValues in step with Table.GroupLabels.
        NumGroups = Table.NumGLab
        ReDim GValues(NumGroups)
        For jj = 0 To NumGroups
            PlotRenderer3.ConfigureLegendGroup(1, jj, GValues(jj))
        Next jj
        GValues(0).TxT.Font.Size = 10
        For jj1 = 0 To NumGroups
            GValues(jj1).TxT.Font.Size = 10
        Next jj1
        GValueColorSource = 0
        GroupIndent = 0
        ShowGroupHeading = 1
        GroupLineLabelType = 0
        Table.ActiveOnlyIfMultiGroups = 1
        ' GLabLineDisplayType is derived from ShowGroupHeading and GroupLineLabelType, so it has
        ' to come after both are assigned. Reordering would map stale values.
        Table.GLabLineDisplayType = CInt(KMPlotFileModule.MapLegendDisplayLines(CType(ShowGroupHeading, _YesNo), CType(GroupLineLabelType, _AtRiskTableGroupLabelType)))
        LineSymSource = KMPlotFileModule.LegendSymbolSource.LinearScale
        TableContents = 0
        ShowPrefix = 1
        PrefixStr = StringTable.ReadString(567371)
        '
        Ref.Active = 1
        Ref.MajorType = 0
        Ref.MajorCountIn = 5
        Ref.MajorUnitIn = 10.0
        Ref.MajorUnitType = 1
        Ref.MinorType = 0
        Ref.MinorCountIn = 5
        Ref.MinorList = ""
        Ref.ExtendMinorTicks = 1
        'No Holds
        Ref.MinHold = ""
        Ref.MaxHold = ""
        Ref.MaxLineStr = ""
        Ref.MaxRefPtStr = ""
        Ref.MinLineStr = ""
        Ref.MinRefPtStr = ""
        '
        Ref.Label.InitNormalText10(1, "")
        Ref.Label.ApplyLayoutPreset(12)
        Ref.Format.SetDefaults(0)
        Ref.Characters = 8
        Ref.NumRefs = 0
        ' NumRefs = 0 still gives arrays of one slot (index 0). That slot is then set to a value
        ' of 0 and an empty label.
        ReDim Ref.RefValue(CInt(Ref.NumRefs))
        ReDim Ref.RefLab(CInt(Ref.NumRefs))
        Ref.RefValue(0) = 0
        Ref.RefLab(0) = ""

    End Function

    ''' <summary>
    ''' Restores the table from a line produced by Serialize. When splitting yields one piece or
    ''' fewer, it falls back to InitializeAtRisk(False, k), so k matters only in that case.
    ''' </summary>
    Friend Sub LoadSettings(ByVal k As Integer, ByVal line As String)
        Dim nPieces As Integer
        Dim i As Integer
        Dim ii As Integer

        Dim Pieces() As String = {StringTable.ReadString(2962)}
        nPieces = SeriesModule.SplitByString(line, GlobalSettings.LocalizedTextEighty, Pieces)
        ' An empty or undelimited line counts as missing data rather than a parse error, and it
        ' leaves a fully defaulted table.
        If nPieces <= 1 Then
            InitializeAtRisk(False, k)
        Else
            i = 0
            ' The index is advanced before each read, so the first value is read from Pieces(1).
            ' Every later read takes the next piece in the order Serialize writes them.
            i = i + 1
            Version = CInt(NumberParser2.ParseNumericText(Pieces(i)))
            i = i + 1
            ' The whole legend is read from a single piece. This lines up only if
            ' Table.ToFingerprint's output contains no outer separator; otherwise every later
            ' index shifts.
            Table.LoadLegend(3, Pieces(i), 17)
            i = i + 1
            NumGroups = CInt(NumberParser2.ParseNumericText(Pieces(i)))
            ReDim GValues(NumGroups)
            ' Each group takes two pieces, CustomLayout then the text. NumGroups = 2 therefore
            ' reads three groups and six pieces.
            For ii = 0 To NumGroups
                i = i + 1
                With GValues(ii)
                    .CustomLayout = CInt(NumberParser2.ParseNumericText(Pieces(i)))
                    i = i + 1
                    .TxT.Parse(Pieces(i))
                End With 'GValues
            Next ii
            i = i + 1
            GValueColorSource = CInt(NumberParser2.ParseNumericText(Pieces(i)))
            i = i + 1
            GroupIndent = CInt(NumberParser2.ParseNumericText(Pieces(i)))
            i = i + 1
            ShowGroupHeading = CInt(NumberParser2.ParseNumericText(Pieces(i)))
            i = i + 1
            GroupLineLabelType = CInt(NumberParser2.ParseNumericText(Pieces(i)))
            i = i + 1
            LineSymSource = CType(CInt(NumberParser2.ParseNumericText(Pieces(i))), KMPlotFileModule.LegendSymbolSource)
            i = i + 1
            Ref.LoadFromString(Pieces(i))
            i = i + 1
            TableContents = CInt(NumberParser2.ParseNumericText(Pieces(i)))
            i = i + 1
            ShowPrefix = CInt(NumberParser2.ParseNumericText(Pieces(i)))
            i = i + 1
            ' PrefixStr is the last piece and is taken as-is, without numeric parsing.
            PrefixStr = Pieces(i)
        End If
    End Sub

    ''' <summary>
    ''' Joins the table's settings with the GlobalSettings separator in the order LoadSettings reads
    ''' them. The nested Table is embedded through ToFingerprint, and each group contributes a
    ''' CustomLayout and text pair.
    ''' </summary>
    Friend Function Serialize() As String
        Dim S As String
        Dim jj As Integer

        S = GlobalSettings.LocalizedTextEighty
        Serialize = Version.ToString
        ' The legend fingerprint uses its own inner separator. LoadSettings then gives this whole
        ' value to Table.LoadLegend as one piece.
        Serialize = Serialize & S & Table.ToFingerprint
        Serialize = Serialize & S & NumGroups.ToString
        ' The inclusive loop writes NumGroups + 1 pairs. GValues must hold at least that many
        ' elements.
        For jj = 0 To NumGroups
            With GValues(jj)
                Serialize = Serialize & S & .CustomLayout.ToString
                Serialize = Serialize & S & .TxT.Serialize
            End With
        Next jj
        Serialize = Serialize & S & GValueColorSource.ToString
        Serialize = Serialize & S & GroupIndent.ToString
        Serialize = Serialize & S & ShowGroupHeading.ToString
        Serialize = Serialize & S & GroupLineLabelType.ToString
        Serialize = Serialize & S & CInt(LineSymSource).ToString
        Serialize = Serialize & S & Ref.Serialize
        Serialize = Serialize & S & TableContents.ToString
        Serialize = Serialize & S & ShowPrefix.ToString
        ' PrefixStr is appended raw. If it contains the separator, splitting on load will create
        ' extra pieces.
        Serialize = Serialize & S & PrefixStr
    End Function

End Structure 'KMAtRiskTableType

<Serializable()>
Partial Public Structure LegendPieLabelType : Implements ICloneable

    Public Version As Integer
    Public Active As Integer
    Public ActiveOnlyIfMultiGroups As Integer
    Public EntryDirection As Integer
    ''' <summary>
    ''' EntryOrder, the label arrays, GroupOrder, Margin, MarginInside, SectionCount and Entry are
    ''' declared without a size. They stay Nothing until they are re-dimensioned, and indexing them
    ''' before that throws.
    ''' </summary>
    Public EntryOrder() As Integer
    Public Fill As FillStructure
    Public Frame As LineGroupsStructure
    Public FrameAddEnds As LineAddEndsType
    Public GLab() As LegendPieLabelGroupType     'Group Labels
    Public GroupOrder() As Integer
    Public GLabColorSource As Integer
    Public GLabAngleAll As Integer
    Public GLabTextSource As Integer
    Public GLabSymDisplayType As Integer
    Public GLabUseActualSymSize As Integer

    Public VertSpacingType As Integer
    Public Height As Integer
    Public Inside As Integer
    Public Label As TextLineStructure
    Public Label2 As TextLineStructure
    Public Left As Integer
    Public MarginInsideBetweenColumns As Integer
    Public MarginInsideBetweenSymText As Integer
    Public Margin() As Integer
    Public MarginInside() As Integer
    Public MarginBetweenRowSections As Integer
    Public MaxTHeight As Single         ' Table heading height
    Public MaxBoxHeight As Single
    Public TWidthTitle As Single
    Public THeightTitle As Single

    Public NumGLab As Integer
    Public NumGroups As Integer
    Public NumSLab As Integer
    Public NumTLab As Integer
    Public NumVLab As Integer
    Public NumColumns As Integer
    Public NumEntryOrder As Integer
    Public Order As Integer
    Public Position As Integer
    Public ShiftH As Integer
    Public ShiftV As Integer
    Public ShowGroups As Integer
    Public ShowFrame As Integer
    Public ShowFill As Integer
    Public SLab() As LegendPieLabelGroupType
    Public SLabColorSource As Integer
    Public SLabDisplayAsSquares As Integer
    Public SLabUseActualSymSize As Integer
    Public SpacingAfter As Integer
    Public SpacingBefore As Integer
    Public TLab() As LegendPieLabelGroupType
    Public TLabColorSource As Integer
    Public TLabWidthSource As Integer
    Public Top As Integer
    Public Transparency As Integer
    Public VLab() As LegendPieLabelGroupType
    Public VLabColorSource As Integer
    Public VLabWidthSource As Integer
    Public Width As Integer
    Public LabelFormat As NumberFormatStructure
    ''' <summary>
    ''' SectionCount and the per-section values depend on this count, and none of them are sized in
    ''' this structure.
    ''' </summary>
    Public NumSections As Integer    'number of pie slices
    Public SectionCount() As Integer
    Public VertPosition As Integer
    Public HortPosition As Integer
    Public NumEntries As Integer
    '
    Public EntryId As Integer
    Public Entry() As LegendEntryStructure
    Public Orientation As Integer
    Public ShowLegend As Integer

End Structure 'LegendPieLabelType

End Module
End Namespace
