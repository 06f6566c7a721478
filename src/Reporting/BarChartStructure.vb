' Builds the complete default setup for a bar chart (axes, gridlines, legend, titles, data labels,
' bar style, reference ticks and plot area) as one structure that InitializeForm fills in from a
' form type. InitializeForm sizes every array field here, so it must run before any of them is
' indexed. The form type sets NumFactors, and that count then picks group counts, bar gaps, legend
' text and how the connect lines are formatted. PlotType must already hold its value at call time,
' because it chooses the bar style and whether the bar extension line is active. Axis(1).Ref and
' Axis(2).Ref are cloned from Axis(0).Ref and Axis(3).Ref, so those two must be complete first.
Imports ZENDEZO.Enums

Namespace Reporting

Partial Module BarChartRenderer

    Partial Public Structure BarChartStructure
        Implements ICloneable

        ''' <summary>
        ''' InitializeForm always sets this to 1.
        ''' </summary>
        Public Version As Integer  'Initialized in InitializeForm
        ''' <summary>
        ''' InitializeForm configures and reads indices 0 through 3 after ResetAxisParams, so this
        ''' array needs at least four entries.
        ''' </summary>
        Public Axis() As LegendStructures.AxisParmsType  'Initialized in InitializeForm
        Public BarExtendLine As LegendStructures.Line1Type
        ''' <summary>
        ''' Set to Yes under exactly the same PlotType test that activates BarExtendLine, so the two
        ''' defaults always agree.
        ''' </summary>
        Public CustomExtendLine As _YesNo
        Public BarS As LegendDrawing.BarStructure
        Public CumLine As LegendStructures.Line1Type
        Public DataLabel As LegendStructures.TextLineStructure
        Public DataLabelPct As LegendStructures.TextLineStructure
        Public DataLabelFormat As LegendStructures.NumberFormatStructure
        Public DataLabelFormatPct As LegendStructures.NumberFormatStructure
        Public DataLabelPosition As Integer
        Public AxisLimits As LegendStructures.DataLimitsType
        ''' <summary>
        ''' InitializeForm sizes this array and ExtraLineAddEnds with upper bound 1000, giving 1001
        ''' slots each, and leaves them at default values.
        ''' </summary>
        Public ExtraLines() As LegendStructures.ExtraLineStructure
        Public ExtraLineAddEnds() As LegendStructures.LineAddEndsType
        Public ExtraSymbols As LegendStructures.SymbolGroupsStructure
        Public Formtype As _FormType
        ''' <summary>
        ''' Bar spacing: one factor gives GapGroup 40 and GapSubgroup 0; two factors give 20 and 20.
        ''' </summary>
        Public GapGroup As Integer
        Public GapSubgroup As Integer
        ''' <summary>
        ''' Index 1 of each gridline array is a horizontal dark blue line and index 0 a vertical
        ''' dark red one, and all four start inactive.
        ''' </summary>
        Public GridLine1() As LegendStructures.Line1Type
        Public GridLine2() As LegendStructures.Line1Type
        Public Line() As LegendStructures.ActiveLineStructure
        Public Labs As LegendStructures.TitlesStructure
        Public Legend As LegendStructures.LegendType
        Public Meta As LegendStructures.MetaType
        ''' <summary>
        ''' Set to 1 or 2 by the form type; many defaults below branch on whether it equals 1.
        ''' </summary>
        Public NumFactors As Integer
        Public NumLines As Integer
        Public NumOrder As Integer
        ''' <summary>
        ''' Taken from GlobalSettings.DefaultStartIndex; it sets the size of the legend group order
        ''' and group label arrays.
        ''' </summary>
        Public NumSyms As Integer
        ''' <summary>
        ''' InitializeForm fills this as an identity mapping, so Order(i) = i for i from 0 to
        ''' NumOrder.
        ''' </summary>
        Public Order() As Integer 'Index directions
        Public PlotData As LegendStructures.PlotDataType
        Public ReverseGroupAxisOrder As Integer
        Public ReverseSubGroupOrder As Integer
        Public PlotType As PlotKind

        ''' <summary>
        ''' Writes defaults into every field for form type d. Allocation calls on Legend, Labs,
        ''' PlotData and Meta come before any writes into their arrays. Axis references are finished
        ''' before they are cloned. ApplyOrientationLayout runs after the axis flags are set and
        ''' before the axis labels.
        ''' </summary>
        Friend Sub InitializeForm(ByVal d As _FormType)

            Version = 1

            Formtype = d

            ' Only the two bar chart form types are handled. Any other value leaves NumFactors and
            ' the legend flags as they were, and unless NumFactors already holds 1, the later If
            ' tests take their two-factor branches.
            Select Case d
                Case _FormType.BarChartFrm1
                    NumFactors = 1
                    Legend.ShowGroups = 1
                    Legend.Active = 0
                Case _FormType.BarChartFrm2
                    NumFactors = 2
                    Legend.ShowGroups = 1
                    Legend.Active = 1
            End Select

            ' Axes 0 through 3 are written to further down; the count is passed to the reset
            ' helper as 3.
            Const NUMaxis As Integer = 3
            Call PlotRenderer3.ResetAxisParams(NUMaxis, Axis)

            ' Upper bound 1 gives two entries per gridline array, index 0 and index 1, and both
            ' are configured below.
            ReDim GridLine1(1)
            ReDim GridLine2(1)

            ' These allocation and initialization calls come before the later writes into
            ' PlotData.Margin, Meta.iExtend and Labs.Title1/Title2, which index those members.
            With Legend
                Call .InitializeMargins()
            End With

            With Labs
                Call .Initialize()
            End With

            With PlotData
                Call .AllocateArrays()
            End With

            With Meta
                Call .AllocateArrays()
            End With

            With AxisLimits
                .Version = 0

                ' Example: a one-factor chart starts with 4 groups of 1 subgroup; a two-factor
                ' chart starts with 2 groups of 3 subgroups.
                If NumFactors = 1 Then
                    .NumGroups = 4
                    .NumSubGroups = 1
                Else
                    .NumGroups = 2
                    .NumSubGroups = 3
                End If


                .Custom = 0
                .NumPointsPerGroup = 1

                ' The default value range is 0 to 100 with Custom off.
                .YMin = 0
                .YMax = 100
            End With

            Dim ErrType As Integer = CellClassifier.ChooseByFlag(NumFactors, 0, 2)

            ' BarS is filled from PlotType and NumFactors. Its BarOrDot value later decides the
            ' legend symbol display type.
            Call SetBarStyle(PlotType, NumFactors, BarS)

            ' Forced to 0 after SetBarStyle, so this overrides whatever value SetBarStyle gave it.
            BarS.ShowBarChart = 0

            If NumFactors = 1 Then
                GapGroup = 40
                GapSubgroup = 0
            Else
                GapGroup = 20
                GapSubgroup = 20
            End If

            ' NumOrder 18 with ReDim gives 19 entries, indices 0 to 18, each mapped to itself.
            NumOrder = 18
            ReDim Order(NumOrder)
            Order(0) = 0
            Order(1) = 1
            Order(2) = 2
            Order(3) = 3
            Order(4) = 4
            Order(5) = 5
            Order(6) = 6
            Order(7) = 7
            Order(8) = 8
            Order(9) = 9
            Order(10) = 10
            Order(11) = 11
            Order(12) = 12
            Order(13) = 13
            Order(14) = 14
            Order(15) = 15
            Order(16) = 16
            Order(17) = 17
            Order(18) = 18

            ReDim ExtraLines(1000)
            ReDim ExtraLineAddEnds(1000)

            PlotData.Orientation = 0
            ReverseGroupAxisOrder = 0
            ReverseSubGroupOrder = 0
            PlotData.DataWidth = 500
            PlotData.DataHeight = 500

            ' The background frame gets width 4 and black, but ShowBackgroundFrame is set to 0
            ' below, so it starts hidden.
            PlotData.BackgroundFrame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 4, Drawing.Color.Black)
            PlotData.BackgroundFrameAddEnds.SetActive(0)

            PlotData.BackgroundFill.Reset(Drawing.Color.White)
            PlotData.InteriorFill.Reset(Drawing.Color.White)

            PlotData.BackgroundTransparency = 0
            PlotData.InteriorTransparency = 0

            PlotData.ShowBackgroundFill = 1
            PlotData.ShowBackgroundFrame = 0
            PlotData.ShowInteriorFill = 1

            ' Symbols

            Call AxisHelper.InitLineStyle(_LineDirection.Vertical, Drawing.Color.Black, BarS.ConnectBetweenMeans)
            ' Both connect-means lines start vertical and black. With two factors, the
            ' between-means line takes its format from the group instead.
            Call AxisHelper.InitLineStyle(_LineDirection.Vertical, Drawing.Color.Black, BarS.ConnectWithinMeans)

            If NumFactors = 2 Then
                BarS.ConnectBetweenMeans.Line.FormatSource = _ObjectFormatSource.Group
            End If

            NumSyms = GlobalSettings.DefaultStartIndex

            Dim Size As Integer

            If NumFactors = 1 Then
                Size = 70
            Else
                Size = 50
            End If
            ExtraSymbols.Reset(1, _ObjectNumType.One, _ObjectFormatSource.Multiple, 1, Color.Red, 100, 0, 140, 80)

            ' Plot margins are 12 on indices 0, 2 and 3 and 30 on index 1.
            PlotData.Margin(2) = 12
            PlotData.Margin(3) = 12
            PlotData.Margin(0) = 12
            PlotData.Margin(1) = 30

            '   Data Labels
            DataLabelFormat.SetDefaults(0)
            DataLabelFormatPct.SetDefaults(2)
            DataLabelPosition = 0
            ' Both data label lines start with empty text and a first argument of 0, then share
            ' layout preset 14.
            DataLabel.InitPlainText8(0, "")
            DataLabel.ApplyLayoutPreset(14)
            DataLabelPct.InitPlainText8(0, "")
            DataLabelPct.ApplyLayoutPreset(14)


            'Titles
            With Labs.Title1(2)
                ' Title text comes from the string table by numeric id, and each title then gets
                ' its own layout preset.
                .InitNormalText11(1, StringTable.ReadString(564964))
            End With
            Labs.Title1(2).ApplyLayoutPreset(13)

            With Labs.Title2(2)
                .InitNormalText11(1, StringTable.ReadString(230843))
            End With
            Labs.Title2(2).ApplyLayoutPreset(2)

            Call LabelSetup.ApplyDefaultTitles(Labs)

            Legend.ActiveOnlyIfMultiGroups = 1
            Legend.NumColumns = 0
            Legend.EntryDirection = 0
            Legend.NumEntryOrder = 2
            ' EntryOrder gets NumEntryOrder + 1 = 3 slots, filled as the identity 0, 1, 2.
            ReDim Legend.EntryOrder(Legend.NumEntryOrder)
            For i = 0 To Legend.NumEntryOrder
                Legend.EntryOrder(i) = i
            Next
            Legend.Fill.Reset(Drawing.Color.White)

            Legend.Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Drawing.Color.Black)
            Legend.FrameAddEnds.SetActive(0)

            ' ChooseByFlag picks the legend heading by NumFactors. Both string table reads run
            ' before the call, because they are arguments.
            Dim LabelText As String = CellClassifier.ChooseByFlag(NumFactors, StringTable.ReadString(564971), StringTable.ReadString(564978))
            ' The main legend label starts active (first argument 1), while Label2 below starts
            ' inactive (0).
            Legend.Label.InitBoldText9(1, LabelText)
            Legend.Label.ApplyLayoutPreset(5)

            Legend.Label2.InitBoldText9(0, StringTable.ReadString(25166))
            Legend.Label2.ApplyLayoutPreset(5)

            Legend.ShiftH = 0
            Legend.ShiftV = 0
            Legend.Width = 200
            Legend.Height = 200
            Legend.Inside = 0
            Legend.ShowFill = 0
            Legend.ShowFrame = 0
            Legend.MarginInsideBetweenColumns = 10
            Legend.MarginInsideBetweenSymText = 7
            ' All four inner legend margins are 10 and all four outer margins are 20.
            Legend.MarginInside(3) = 10
            Legend.MarginInside(0) = 10
            Legend.MarginInside(1) = 10
            Legend.MarginInside(2) = 10
            Legend.Margin(3) = 20
            Legend.Margin(0) = 20
            Legend.Margin(1) = 20
            Legend.Margin(2) = 20
            Legend.SpacingAfter = 0
            Legend.SpacingBefore = 5
            Legend.Order = 0
            Legend.Position = 10
            Legend.Inside = 0
            Legend.Transparency = 0
            Legend.GLabColorSource = 0
            ' GroupOrder has indices 0 to NumSyms, but the loop fills only 1 to NumSyms with i, so
            ' index 0 keeps its default. If NumSyms is 0, the loop does not run.
            ReDim Legend.GroupOrder(NumSyms)
            For i = 1 To NumSyms
                Legend.GroupOrder(i) = i
            Next
            Legend.NumGLab = NumSyms
            ReDim Legend.GroupLabels(Legend.NumGLab)
            ' Group labels run from index 0 to NumGLab inclusive, each set up by
            ' ConfigureLegendGroup with category 1. Text, value and symbol labels below use
            ' categories 2, 3 and 4.
            For i = 0 To Legend.NumGLab
                Call PlotRenderer3.ConfigureLegendGroup(1, i, Legend.GroupLabels(i))
            Next
            Legend.GLabUseActualSymSize = 1
            Legend.VertSpacingType = 1

            ' Bar-style charts get symbol display type 1 in the legend; dot-style charts get 0.
            If BarS.BarOrDot = _BarOrDot.Bar Then
                Legend.GLabSymDisplayType = 1
            Else
                Legend.GLabSymDisplayType = 0
            End If
            ' NumTLab 0 still allocates one text label, index 0, which the loop configures.
            Legend.NumTLab = 0
            ReDim Legend.TextLabels(Legend.NumTLab)
            For i = 0 To Legend.NumTLab
                Call PlotRenderer3.ConfigureLegendGroup(2, i, Legend.TextLabels(i))
            Next
            Legend.VLabColorSource = 0
            Legend.VLabWidthSource = 0

            ' NumVLab 1 allocates two value labels, indices 0 and 1, and both are configured.
            Legend.NumVLab = 1
            ReDim Legend.ValueLabels2(Legend.NumVLab)
            For i = 0 To Legend.NumVLab
                Call PlotRenderer3.ConfigureLegendGroup(3, i, Legend.ValueLabels2(i))
            Next

            Legend.SLabColorSource = 0
            Legend.SLabUseActualSymSize = 1
            Legend.SLabDisplayAsSquares = 0
            Legend.NumSLab = 1


            ReDim Legend.SymbolLabels(Legend.NumSLab)
            For i = 0 To Legend.NumSLab
                Call PlotRenderer3.ConfigureLegendGroup(4, i, Legend.SymbolLabels(i))
            Next

            NumLines = 1
            ' Line is sized 0 to NumLines, but the loop starts at 1, so Line(0) is never
            ' configured here.
            ReDim Line(NumLines)
            For i = 1 To NumLines
                With Line(i)
                    .Configure(0, 1, 2, 0, 0, 1, 1, Drawing.Color.Red, "", "", "", "")
                End With
            Next

            ' PlotKind.First and PlotKind.Fourth turn the bar extension line on; every other plot
            ' kind leaves it off.
            If PlotType = PlotKind.First Or PlotType = PlotKind.Fourth Then
                BarExtendLine.Active = 1
            Else
                BarExtendLine.Active = 0
            End If

            ' The text and line style are set even when the line is inactive, so turning it on
            ' later needs no further setup.
            BarExtendLine.Txt = StringTable.ReadString(5922)
            BarExtendLine.Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Drawing.Color.Black)
            BarExtendLine.LineAddEnds.SetActive(1)

            If PlotType = PlotKind.First Or PlotType = PlotKind.Fourth Then
                CustomExtendLine = _YesNo.Yes
            Else
                CustomExtendLine = _YesNo.No
            End If

            ' The cumulative line starts inactive but gets its text and a dark blue horizontal
            ' style.
            CumLine.Active = 0
            CumLine.Txt = StringTable.ReadString(28406)
            CumLine.Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Drawing.Color.DarkBlue)
            CumLine.LineAddEnds.SetActive(1)

            With GridLine1(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Drawing.Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With

            With GridLine2(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Drawing.Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With

            With GridLine1(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Drawing.Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With

            With GridLine2(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Drawing.Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With


            ' Meta
            Meta.iExtend(0) = 0
            Meta.iExtend(1) = 0
            Meta.iExtendActive(0) = 1
            Meta.iExtendActive(1) = 1

            Meta.iExtend(2) = 0
            Meta.iExtend(3) = 0
            Meta.iExtendActive(2) = 1
            Meta.iExtendActive(3) = 1

            ' Axes 0 and 3 start active with visible lines and major ticks on (first tick argument
            ' 1). Axes 1 and 2 start with the axis, its line and its major ticks off.
            With Axis(0)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, Drawing.Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Drawing.Color.Black)
                ' Scale is 1 on axes 0 and 1 and 0 on axes 2 and 3.
                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Drawing.Color.Black)
                .LineAddEnds.SetActive(1)

                .Line.Active = 1
            End With

            With Axis(1)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Drawing.Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Drawing.Color.Black)
                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Drawing.Color.Black)
                .LineAddEnds.SetActive(1)

                .Line.Active = 0
            End With

            With Axis(2)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Drawing.Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Drawing.Color.Black)
                .Scale = 0
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Drawing.Color.Black)
                .LineAddEnds.SetActive(1)

                .Line.Active = 0
            End With

            With Axis(3)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, Drawing.Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Drawing.Color.Black)
                .Scale = 0
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Drawing.Color.Black)
                .LineAddEnds.SetActive(1)

                .Line.Active = 1
            End With

            ' Called once the axis Active, Scale and line flags and PlotData.Orientation are set,
            ' and before the axis labels are created.
            Call ApplyOrientationLayout()

            ' Axes 0 and 1 share one label string id and axes 2 and 3 share another. Only the
            ' labels on the active axes 0 and 3 start active. Two presets are applied in turn, in
            ' a different order for each axis.
            Axis(0).Label.InitNormalText11(1, StringTable.ReadString(207165))
            Axis(0).Label.ApplyLayoutPreset(8)
            Axis(0).Label.ApplyLayoutPreset(6)

            Axis(1).Label.InitNormalText11(0, StringTable.ReadString(207165))
            Axis(1).Label.ApplyLayoutPreset(8)
            Axis(1).Label.ApplyLayoutPreset(7)

            Axis(2).Label.InitNormalText11(0, StringTable.ReadString(564971))
            Axis(2).Label.ApplyLayoutPreset(7)
            Axis(2).Label.ApplyLayoutPreset(8)

            Axis(3).Label.InitNormalText11(1, StringTable.ReadString(564971))
            Axis(3).Label.ApplyLayoutPreset(6)
            Axis(3).Label.ApplyLayoutPreset(8)


            'Bottom reference line

            With Axis(0).Ref
                .Active = 1
                .MajorType = 0
                .MajorList = ""
                ' Major ticks default to a count of 5 and a unit of 10 with unit type 1. Minor
                ' type 0 here differs from the value 1 used on Axis(3).Ref.
                .MajorCountIn = 5
                .MajorUnitIn = 10
                .MajorUnitType = 1
                .MajorList = ""
                .MinorType = 0
                .MinorCountIn = 1
                .MinorList = ""
                .ExtendMinorTicks = 1
                .MinHold = ""
                .MaxHold = ""

                .MaxLineStr = ""
                .MaxRefPtStr = ""
                .MinLineStr = ""
                .MinRefPtStr = ""

                .Label.InitNormalText10(1, "")
                .Label.ApplyLayoutPreset(3)
                .Label.ApplyLayoutPreset(4)
                .Format.SetDefaults(0)
                .Characters = 8

                ' NumRefs 0 still leaves one slot at index 0, which is why RefValue(0) and
                ' RefLab(0) can be assigned right after the ReDim.
                .NumRefs = 0
                ReDim .RefValue(.NumRefs)
                ReDim .RefLab(.NumRefs)
                .RefValue(0) = 0
                .RefLab(0) = ""

            End With

            ' Axis(1).Ref is copied only after Axis(0).Ref is fully set. It then differs in label
            ' horizontal alignment and is switched off along with its label.
            Axis(1).Ref = Axis(0).Ref.Clone()
            Axis(1).Ref.Label.HortAlign(0) = 0
            Axis(1).Ref.Label.HortAlign(1) = 1

            Axis(1).Ref.Active = 0
            Axis(1).Ref.Label.Active = 0

            ' Set up like Axis(0).Ref except for MinorType 1 and the reversed order of the two
            ' label presets.
            With Axis(3).Ref
                .Active = 1
                .MajorType = 0
                .MajorList = ""
                .MajorCountIn = 5
                .MajorUnitIn = 10
                .MajorUnitType = 1
                .MinorType = 1
                .MinorCountIn = 1
                .MinorList = ""
                .ExtendMinorTicks = 1
                .MinHold = ""
                .MaxHold = ""

                .MaxLineStr = ""
                .MaxRefPtStr = ""
                .MinLineStr = ""
                .MinRefPtStr = ""

                .Label.InitNormalText10(1, "")
                .Label.ApplyLayoutPreset(4)
                .Label.ApplyLayoutPreset(3)
                .Format.SetDefaults(0)
                .Characters = 8

                .NumRefs = 0
                ReDim .RefValue(.NumRefs)
                ReDim .RefLab(.NumRefs)
                .RefValue(0) = 0
                .RefLab(0) = ""

            End With

            ' Cloned from the finished Axis(3).Ref, then disabled along with its label and given
            ' the same alignment change as Axis(1).Ref.
            Axis(2).Ref = Axis(3).Ref.Clone
            Axis(2).Ref.Active = 0
            Axis(2).Ref.Label.Active = 0
            Axis(2).Ref.Label.HortAlign(0) = 0
            Axis(2).Ref.Label.HortAlign(1) = 1


            ' Gridline preset 0 goes to axes 0 and 1 and preset 1 to axes 2 and 3, for both major
            ' and minor grids.
            Axis(0).GridMajor.ApplyPreset(0)
            Axis(0).GridMinor.ApplyPreset(0)

            Axis(1).GridMajor.ApplyPreset(0)
            Axis(1).GridMinor.ApplyPreset(0)

            Axis(2).GridMajor.ApplyPreset(1)
            Axis(2).GridMinor.ApplyPreset(1)

            Axis(3).GridMajor.ApplyPreset(1)
            Axis(3).GridMinor.ApplyPreset(1)


        End Sub

    End Structure

End Module

End Namespace
