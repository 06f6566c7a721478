' Resets a bar chart settings structure to a fixed starting state, and styles a single bar through
' a private helper. ResetToDefaults writes scalar fields, sizes arrays with ReDim and calls
' initializer methods on nested members in a set order. Several steps depend on earlier ones:
' arrays are sized before they are filled, NumSyms is set before the legend group arrays are sized
' from it, and each axis block is filled before another axis clones its reference settings.
' SetBarStyle picks bar or dot, stacking and the fill and symbol format source from a plot kind
' and a factor number, writing into the structure it is given by reference.
Imports ZENDEZO
Namespace Reporting
Partial Module BarChartRenderer

    Partial Public Structure BarChartStructure
        Implements ICloneable

#Region "Constructor"
        Friend Sub ResetToDefaults(ByVal Formtype As Enums._FormType)

            Version = 1

            BarS.BarOrDot = Enums._BarOrDot.Bar
            ' The parameter has the same name as the field, so Me. is needed to reach the field;
            ' without it the line would assign the parameter to itself.
            Me.Formtype = Formtype

            NumFactors = 1

            Legend.ShowGroups = 1
            Legend.Active = 0

            AxisScale = Enums._ParetoScale.Cumulative
            SortOrder = Enums._SortOrder.Descending

            OtherActive = 0
            OtherValue = "*"
            OtherLabel = "Missing"

            ' Called before any With Axis block below, which configure Axis indexes 0 to 3, so
            ' those blocks write on top of whatever this call sets.
            PlotRenderer3.ResetAxisParams(3, Axis)
            ' ReDim discards earlier contents and gives indexes 0 and 1; both are filled further
            ' down, index 1 as a horizontal line and index 0 as a vertical one.
            ReDim GridLine1(1)
            ReDim GridLine2(1)
            Legend.InitializeMargins()
            Labs.Initialize()
            ' These allocations come before the PlotData and Meta writes below, such as Margin and
            ' iExtend, which index into their arrays.
            PlotData.AllocateArrays()
            Meta.AllocateArrays()

            AxisLimits.Version = 0
            AxisLimits.Custom = 0
            AxisLimits.NumGroups = 8
            AxisLimits.NumSubGroups = 1
            AxisLimits.NumPointsPerGroup = 1
            AxisLimits.YMin = 0.0
            AxisLimits.YMax = 100.0

            Dim I, J As Integer
            Dim temps As String
            Dim Gap As Integer

            Gap = 1
            ChartRenderer.ResetBarDefaults(NumFactors, BarS)
            BarS.ShowBarChart = 0

            ' A one-space string used as the text of Title1(2) below; the same variable is reused
            ' later for the legend label text.
            temps = Space(1)
            GapGroup = 40
            GapSubgroup = 0

            ' Order gets 20 entries, 0 to 19, each holding its own index, so Order(5) is 5: an
            ' identity ordering.
            NumOrder = 19
            ReDim Order(NumOrder)
            For J = 0 To NumOrder
                Order(J) = J
            Next J

            ' Each array gets 1001 elements, indexes 0 to 1000, with element default values.
            ReDim ExtraLines(1000)
            ReDim ExtraLineAddEnds(1000)

            PlotData.Orientation = 0
            ReverseGroupAxisOrder = 0

            PlotData.DataWidth = 500
            PlotData.DataHeight = 500
            PlotData.BackgroundFrame.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal, 4, System.Drawing.Color.Black)
            PlotData.BackgroundFrameAddEnds.SetActive(0)
            PlotData.BackgroundFill.Reset(System.Drawing.Color.White)
            PlotData.InteriorFill.Reset(System.Drawing.Color.White)
            PlotData.BackgroundTransparency = 0
            PlotData.InteriorTransparency = 0
            PlotData.ShowBackgroundFill = 1
            PlotData.ShowBackgroundFrame = 0
            PlotData.ShowInteriorFill = 1

            AxisHelper.InitLineStyle(Enums._LineDirection.Vertical, System.Drawing.Color.Black, BarS.ConnectBetweenMeans)
            AxisHelper.InitLineStyle(Enums._LineDirection.Vertical, System.Drawing.Color.Black, BarS.ConnectWithinMeans)
            BarS.ShowConnectBetweenMeans = 0
            BarS.ShowConnectWithinMeans = 0

            ' NumSyms sizes Legend.GroupOrder and sets Legend.NumGLab further down, so it must be
            ' assigned before those steps.
            NumSyms = GlobalSettings.DefaultStartIndex
            I = 70
            ExtraSymbols.Reset(1, Enums._ObjectNumType.One, Enums._ObjectFormatSource.Multiple, 1, System.Drawing.Color.Red, 100.0#, 0, 140, 80)
            ' Margin indexes 0, 2 and 3 get 12 and index 1 gets 30.
            PlotData.Margin(2) = 12
            PlotData.Margin(3) = 12
            PlotData.Margin(0) = 12
            PlotData.Margin(1) = 30

            ' The plain data label and its percentage counterpart get the same text and layout
            ' preset; only the format defaults differ, 0 against 2.
            DataLabelFormat.SetDefaults(0)
            DataLabelFormatPct.SetDefaults(2)
            DataLabelPosition = 0
            DataLabel.InitPlainText8(0, "")
            DataLabel.ApplyLayoutPreset(14)
            DataLabelPct.InitPlainText8(0, "")
            DataLabelPct.ApplyLayoutPreset(14)

            Labs.Title1(2).InitNormalText11(1, temps)
            Labs.Title1(2).ApplyLayoutPreset(13)
            Labs.Title2(2).InitNormalText11(0, "")
            Labs.Title2(2).ApplyLayoutPreset(2)

            ' Receives Labs after Title1(2) and Title2(2) were set above, so anything it writes to
            ' those entries replaces the values just given.
            LabelSetup.ApplyDefaultTitles(Labs)

            Legend.ActiveOnlyIfMultiGroups = 1
            Legend.NumColumns = 0
            Legend.EntryDirection = 0
            ' NumEntryOrder of 2 makes EntryOrder three entries long, filled as 0, 1, 2.
            Legend.NumEntryOrder = 2
            ReDim Legend.EntryOrder(Legend.NumEntryOrder)
            For J = 0 To Legend.NumEntryOrder
                Legend.EntryOrder(J) = J
            Next J
            Legend.Fill.Reset(System.Drawing.Color.White)
            Legend.Frame.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal, 1, System.Drawing.Color.Black)
            Legend.FrameAddEnds.SetActive(0)
            ' Chosen from NumFactors, which was reset to 1 above, so the legend label text follows
            ' that reset value and not any earlier state.
            temps = CellClassifier.ChooseByFlag(Me.NumFactors, "Factor", "Values")
            Legend.Label.InitBoldText9(1, temps)
            Legend.Label.ApplyLayoutPreset(5)
            Legend.Label2.InitBoldText9(0, "")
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
            ' GroupOrder runs from 0 to NumSyms, but the loop starts at 1, so index 0 keeps its
            ' default 0; with NumSyms of 3 the array is 0, 1, 2, 3. A NumSyms of 0 leaves the loop
            ' empty.
            ReDim Legend.GroupOrder(NumSyms)
            For J = 1 To NumSyms
                Legend.GroupOrder(J) = J
            Next J

            ' Unlike GroupOrder, this loop covers index 0 too, so every GroupLabels entry is
            ' configured; the first argument to ConfigureLegendGroup is 1 here, 2 for text labels,
            ' 3 for value labels and 4 for symbol labels.
            Legend.NumGLab = NumSyms
            ReDim Legend.GroupLabels(Legend.NumGLab)
            For J = 0 To Legend.NumGLab
                PlotRenderer3.ConfigureLegendGroup(1, J, Legend.GroupLabels(J)) 'for legend
            Next J
            Legend.GLabUseActualSymSize = 1
            Legend.VertSpacingType = 1
            Legend.GLabSymDisplayType = 1

            Legend.TLabColorSource = 0
            Legend.TLabWidthSource = 0
            ' NumTLab of 0 gives TextLabels a single element, and the loop below runs once for
            ' index 0.
            Legend.NumTLab = 0
            ReDim Legend.TextLabels(0)
            For J = 0 To Legend.NumTLab
                PlotRenderer3.ConfigureLegendGroup(2, J, Legend.TextLabels(J)) 'for legend
            Next J

            Legend.VLabColorSource = 0
            Legend.VLabWidthSource = 0
            ' NumVLab of 1 gives two value label entries, 0 and 1, both configured by the loop.
            Legend.NumVLab = 1
            ReDim Legend.ValueLabels2(Legend.NumVLab)
            For J = 0 To Legend.NumVLab
                PlotRenderer3.ConfigureLegendGroup(3, J, Legend.ValueLabels2(J)) 'for legend
            Next J

            Legend.SLabColorSource = 0
            Legend.SLabUseActualSymSize = 1
            Legend.SLabDisplayAsSquares = 0
            Legend.NumSLab = 1
            ReDim Legend.SymbolLabels(Legend.NumSLab)
            For J = 0 To Legend.NumSLab
                PlotRenderer3.ConfigureLegendGroup(4, J, Legend.SymbolLabels(J)) 'for legend
            Next J

            ' Line is sized 0 to 1, but the loop starts at 1, so only Line(1) is configured and
            ' Line(0) keeps its defaults.
            NumLines = 1
            ReDim Line(NumLines)
            For J = 1 To NumLines
                With Line(J)
                    .Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
                End With 'line
            Next J
            ' The cumulative line and the bar extension line get identical settings: inactive,
            ' horizontal, width 1, dark blue, with line ends active.
            CumLine.Active = 0
            CumLine.Txt = "Horz"
            CumLine.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Horizontal, 1, System.Drawing.Color.DarkBlue)
            CumLine.LineAddEnds.SetActive(1)
            BarExtendLine.Active = 0
            BarExtendLine.Txt = "Horz"
            BarExtendLine.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Horizontal, 1, System.Drawing.Color.DarkBlue)
            BarExtendLine.LineAddEnds.SetActive(1)

            With GridLine1(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Horizontal, 1, System.Drawing.Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With
            With GridLine2(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Horizontal, 1, System.Drawing.Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With
            ' All four grid lines are inactive; index 1 of each array is horizontal and dark blue,
            ' index 0 is vertical and dark red.
            With GridLine1(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, System.Drawing.Color.DarkRed)
                .LineAddEnds.SetActive(1)

            End With
            With GridLine2(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, System.Drawing.Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With
            ' Relies on Meta.AllocateArrays above having sized iExtend and iExtendActive for
            ' indexes 0 to 3; all four extends are 0 and all four active flags are 1.
            Meta.iExtend(0) = 0
            Meta.iExtend(1) = 0
            Meta.iExtendActive(0) = 1
            Meta.iExtendActive(1) = 1
            Meta.iExtend(2) = 0
            Meta.iExtend(3) = 0
            Meta.iExtendActive(2) = 1
            Meta.iExtendActive(3) = 1

            ' Axes 0 and 3 are active, with major ticks and axis lines shown; axes 1 and 2 are
            ' inactive with those hidden. Axes 0 and 1 share one Scale value and axes 2 and 3 the
            ' other.
            With Axis(0)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, System.Drawing.Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, System.Drawing.Color.Black)
                .Scale = 1 'Log
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, System.Drawing.Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With
            With Axis(1)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, System.Drawing.Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, System.Drawing.Color.Black)
                .Scale = 1 'Log
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, System.Drawing.Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With
            With Axis(2)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, System.Drawing.Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, System.Drawing.Color.Black)
                .Scale = 0 'linear
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, System.Drawing.Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With
            With Axis(3)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, System.Drawing.Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, System.Drawing.Color.Black)
                .Scale = 0 'linear
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, System.Drawing.Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With

            ' Runs once all four axes are set and PlotData.Orientation is 0; the axis labels below
            ' are set up after it.
            ApplyOrientationLayout()
            ' Each axis label gets two layout presets in a row, and the order varies by axis (8
            ' then 6 here, 7 then 8 for axis 2), so on any property both presets set, the later
            ' one wins.
            Axis(0).Label.InitNormalText11(1, "Count")
            Axis(0).Label.ApplyLayoutPreset(8)
            Axis(0).Label.ApplyLayoutPreset(6)
            Axis(1).Label.InitNormalText11(0, "Count")
            Axis(1).Label.ApplyLayoutPreset(8)
            Axis(1).Label.ApplyLayoutPreset(7)
            Axis(2).Label.InitNormalText11(0, "Factor")
            Axis(2).Label.ApplyLayoutPreset(7)
            Axis(2).Label.ApplyLayoutPreset(8)
            Axis(3).Label.InitNormalText11(1, "Factor")
            Axis(3).Label.ApplyLayoutPreset(6)
            Axis(3).Label.ApplyLayoutPreset(8)
            With Axis(0)
                .Ref.Active = 1
                .Ref.MajorType = 0
                .Ref.MajorList = ""
                .Ref.MajorCountIn = 5
                .Ref.MajorUnitIn = 10
                .Ref.MajorUnitType = 1
                .Ref.MajorList = ""
                .Ref.MinorType = 0
                .Ref.MinorCountIn = 1
                .Ref.MinorList = ""
                .Ref.ExtendMinorTicks = 1
                .Ref.MinHold = "*"
                .Ref.MaxHold = ""
                .Ref.MaxLineStr = ""
                .Ref.MaxRefPtStr = ""
                .Ref.MinLineStr = ""
                .Ref.MinRefPtStr = ""
                .Ref.Label.InitNormalText10(1, "")
                .Ref.Label.ApplyLayoutPreset(3)
                .Ref.Label.ApplyLayoutPreset(4)
                .Ref.Format.SetDefaults(0)
                .Ref.Characters = 8
                .Ref.NumRefs = 0
                ' NumRefs of 0 leaves RefValue and RefLab with one element each, index 0, which is
                ' then set to 0.0 and an empty string.
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0.0
                .Ref.RefLab(0) = ""
            End With 'axis (0)
            ' Axis 1 takes its reference settings from a clone of the axis 0 settings just built,
            ' so this must follow the axis 0 block; it is then deactivated, its label hidden and
            ' its format switched to percentage.
            Axis(1).Ref = CType(Axis(0).Ref.Clone(), LegendStructures.RefStructure)
            Axis(1).Ref.Label.HortAlign(0) = 0
            Axis(1).Ref.Label.HortAlign(1) = 1
            Axis(1).Ref.Active = 0
            Axis(1).Ref.Format.NumFormatCategory = Enums._NumFormatCategory.Percentage
            Axis(1).Ref.Label.Active = 0

            ' Matches the axis 0 block except that MinorType is 1, MinHold is empty and the two
            ' label presets are applied in the opposite order.
            With Axis(3)

                .Ref.Active = 1
                .Ref.MajorType = 0
                .Ref.MajorList = ""
                .Ref.MajorCountIn = 5
                .Ref.MajorUnitIn = 10
                .Ref.MajorUnitType = 1
                .Ref.MinorType = 1
                .Ref.MinorCountIn = 1
                .Ref.MinorList = ""
                .Ref.ExtendMinorTicks = 1
                .Ref.MinHold = ""
                .Ref.MaxHold = ""
                .Ref.MaxLineStr = ""
                .Ref.MaxRefPtStr = ""
                .Ref.MinLineStr = ""
                .Ref.MinRefPtStr = ""
                .Ref.Label.InitNormalText10(1, "")
                .Ref.Label.ApplyLayoutPreset(4)
                .Ref.Label.ApplyLayoutPreset(3)
                .Ref.Format.SetDefaults(0)
                .Ref.Characters = 8
                .Ref.NumRefs = 0
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0.0
                .Ref.RefLab(0) = ""

            End With 'axis (3)
            ' Axis 2 is built from a clone of the axis 3 reference settings in the same way axis 1
            ' is built from axis 0, then deactivated with its label hidden.
            Axis(2).Ref = CType(Axis(3).Ref.Clone(), LegendStructures.RefStructure)
            With Axis(2)
                .Ref.Active = 0
                .Ref.Label.Active = 0
                .Ref.Label.HortAlign(0) = 0
                .Ref.Label.HortAlign(1) = 1
            End With

            ' Grid preset 0 goes to axes 0 and 1, and preset 1 goes to axes 2 and 3, the same
            ' pairing as the scale settings.
            Axis(0).GridMajor.ApplyPreset(0)
            Axis(0).GridMinor.ApplyPreset(0)
            Axis(1).GridMajor.ApplyPreset(0)
            Axis(1).GridMinor.ApplyPreset(0)
            Axis(2).GridMajor.ApplyPreset(1)
            Axis(2).GridMinor.ApplyPreset(1)
            Axis(3).GridMajor.ApplyPreset(1)
            Axis(3).GridMinor.ApplyPreset(1)
        End Sub

        ''' <summary>
        ''' Because B is passed ByRef, the caller's bar structure is changed in place. A Reason
        ''' outside the four listed kinds leaves BarOrDot, ShowLine, ShowConnectBetweenMeans and
        ''' Stack as B already had them, while every other field here is still written.
        ''' </summary>
        Private Sub SetBarStyle(ByVal Reason As BarChartRenderer.PlotKind, ByVal FacNum As Integer, ByRef B As LegendDrawing.BarStructure)

            B.Active = 0  'not active

            B.PercentWidth = 100
            B.ShowBorder = 1
            B.ShowFill = 1
            B.ShowSymbol = 1
            B.ShowConnectWithinMeans = 0

            Select Case Reason
                Case BarChartRenderer.PlotKind.First 'bar
                    B.BarOrDot = Enums._BarOrDot.Bar
                    B.ShowLine = 1
                    B.ShowConnectBetweenMeans = 0
                    B.Stack = 0
                Case BarChartRenderer.PlotKind.Second
                    'make sure dots are active for a dotplot whether multifactor or not
                    B.BarOrDot = Enums._BarOrDot.Dot
                    B.ShowLine = 0
                    B.ShowConnectBetweenMeans = 1
                    B.Stack = 1
                ' Third and Fourth get exactly the same settings as Second; they differ from it
                ' only in the fill and symbol choice further down.
                Case BarChartRenderer.PlotKind.Third, BarChartRenderer.PlotKind.Fourth
                    'make sure dots are active for a dotplot whether multifactor or not
                    B.BarOrDot = Enums._BarOrDot.Dot
                    B.ShowLine = 0
                    B.ShowConnectBetweenMeans = 1
                    B.Stack = 1
            End Select

            ' Border and line colours are set after the Select, so they are the same for every
            ' plot kind: a black border and a blue line.
            AxisHelper.InitLineStyle(Enums._LineDirection.Vertical, System.Drawing.Color.Black, B.Border)
            AxisHelper.InitLineStyle(Enums._LineDirection.Vertical, System.Drawing.Color.Blue, B.Line)

            ' Only one factor combined with Second or Third gives SingleBase, with yellow symbols.
            ' Reason Fourth with FacNum 1 falls to Case Else, and any FacNum other than 1 takes
            ' the Else branch; both give Multiple with a yellow fill and red symbols.
            If FacNum = 1 Then

                Select Case Reason
                    Case BarChartRenderer.PlotKind.Second, BarChartRenderer.PlotKind.Third 'these are not stacked
                        B.FillGroups.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, System.Drawing.Color.Yellow, 0)
                        B.SymGroups.Reset(0, Enums._ObjectNumType.Group, Enums._ObjectFormatSource.SingleBase, 0, System.Drawing.Color.Yellow, 100.0#, 0, 140, 80)
                    Case Else
                        B.FillGroups.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Multiple, System.Drawing.Color.Yellow, 0)
                        B.SymGroups.Reset(0, Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Multiple, 0, System.Drawing.Color.Red, 100.0#, 0, 140, 80)
                End Select
            Else
                B.FillGroups.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Multiple, System.Drawing.Color.Yellow, 0)
                B.SymGroups.Reset(0, Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Multiple, 0, System.Drawing.Color.Red, 100.0#, 0, 140, 80)
            End If
        End Sub

#End Region

    End Structure

End Module
End Namespace
