' Resets a scatter-plot style to its built-in defaults for one plot subtype code, passed to
' Configure as d. The code is stored in PlotSubType and then selects the defaults. Some choices
' test the raw number d and others test named _PlotSubType members, and both read the same value.
' Most parts are set in a fixed pattern: size the arrays, set Active from the subtype, then
' configure line, fill and label settings. Later steps read values that earlier steps set, such as
' FormatSource, NumSyms and the cloned axis reference settings, so the order of the blocks
' matters.
Imports System.Math
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module LegendStructures

    Partial Public Structure ScatterPlotType
        Implements ICloneable


        ''' <summary>
        ''' Calling this wipes any earlier configuration. Every array below is resized with ReDim
        ''' and no Preserve, so user-added lines, groups and labels are discarded and replaced by
        ''' defaults.
        ''' </summary>
        Friend Sub Configure(ByVal d As Int32)
            Version = 1


            ' Shared loop index for all the identity-order loops below.
            Dim k As Int32

            ' PlotSubType and d hold the same value from here on. Later Select blocks use either
            ' one.
            PlotSubType = d
            'reset axis
            PlotRenderer3.ResetAxisParams(3, Axis)
            ' ReDim X(1) makes two elements, indices 0 and 1. Both are configured near the end of
            ' the method.
            ReDim GridLine1(1)
            ReDim GridLine2(1)
            Legend.InitializeMargins()
            Labs.Initialize()
            PD.AllocateArrays()
            ' ReDim X(3) makes four elements, 0 to 3, and each one is configured further down. Any
            ' index above 3 would fail.
            ReDim DataBar(3)
            ReDim DataLine(3)
            ReDim DataTick(3)
            ' Meta.iExtend and Meta.iExtendActive are indexed 0 to 3 further down, so this
            ' allocation has to come first.
            Meta.AllocateArrays()
            Ex.Version = 0
            ' These Ex values are general defaults. The subtype Select below overrides some of
            ' them, for example RidgeReg and VIF.
            Ex.NumPointsPerGroup = 20
            Ex.XMin = 0
            Ex.XMax = 100
            Ex.XIntsOnly = _YesNo.No
            Ex.YMin = 0
            Ex.YMax = 100
            Ex.YIntsOnly = _YesNo.No


            ' The diagonal line is active only for codes 18 and 23. Its fill, set just below, is
            ' active only for 18.
            Select Case d
                Case 18 : Line45.Active = _YesNo.Yes
                Case 23 : Line45.Active = _YesNo.Yes
                Case Else : Line45.Active = _YesNo.No
            End Select
            Line45.Txt = ""
            Line45.Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
            Line45.LineAddEnds.SetActive(1)

            Dim FillStruct As FillStructure
            Dim lColor As Integer
            Dim FormatSource As Integer
            Select Case d
                Case 18 : Line45FillActive = _YesNo.Yes
                Case Else : Line45FillActive = _YesNo.No
            End Select
            Line45FillDirection = 3
            Line45FillTransparency = 80
            Line45Fill.Reset(Color.Blue)

            ' Picks FormatSource and the group count for each subtype. FormatSource is passed
            ' later to Symbols.Reset and ExtraSymbols.Reset, so this Select must run before them.
            ' Example: RidgeReg gets Groups, 5 groups of 10 points, Y from -2 to 2 and X from
            ' 0.00001 to 1. Subtypes not listed get Single and 1 group.
            Select Case PlotSubType
                Case _PlotSubType.OneGroupTrendLine, _PlotSubType.PCA, _PlotSubType.OneGroupConnected, _PlotSubType.CorrEigen : FormatSource = _ObjectFormatSource.Single : Ex.NumGroups = 1
                Case _PlotSubType.NonDetects, _PlotSubType.LagPlot : FormatSource = _ObjectFormatSource.Groups : Ex.NumGroups = 3
                Case _PlotSubType.BoxCoxLambda : FormatSource = _ObjectFormatSource.Groups : Ex.NumGroups = 5
                Case _PlotSubType.ManyGroupsConnected, _PlotSubType.ManyGroupsTrendLine, _PlotSubType.ManyGroupsTrendLineNoLegend, _PlotSubType.ManyGroupsTrendLineANCOVA, _PlotSubType.ManyGroupsMultiPic, _PlotSubType.ManyGroups : FormatSource = _ObjectFormatSource.Groups : Ex.NumGroups = 3
                Case _PlotSubType.Radial, _PlotSubType.L_Abbe, _PlotSubType.DiagonalLine, _PlotSubType.Funnel : FormatSource = _ObjectFormatSource.Groups : Ex.NumGroups = 3
                Case _PlotSubType.ManyGroupsTrendLineANCOVA2G : FormatSource = _ObjectFormatSource.Groups : Ex.NumGroups = 2
                Case _PlotSubType.ResidvsX, _PlotSubType.RStudentvsX, _PlotSubType.ResidvsXwMdlwLoess, _PlotSubType.ResidvsXwLoess, _PlotSubType.ResidvsRow : FormatSource = _ObjectFormatSource.Groups : Ex.NumGroups = 1 : Ex.YMin = -10 : Ex.YMax = 10
                Case _PlotSubType.RidgeReg : FormatSource = _ObjectFormatSource.Groups : Ex.NumGroups = 5 : Ex.YMin = -2 : Ex.YMax = 2 : Ex.XMin = 0.00001 : Ex.XMax = 1 : Ex.NumPointsPerGroup = 10
                Case _PlotSubType.VIF : FormatSource = _ObjectFormatSource.Groups : Ex.NumGroups = 5 : Ex.YMin = 0.01 : Ex.YMax = 800 : Ex.XMin = 0.00001 : Ex.XMax = 1 : Ex.NumPointsPerGroup = 10
                Case Else : FormatSource = _ObjectFormatSource.Single : Ex.NumGroups = 1
            End Select

            ' 48 - 1 + 1 is 48, so the array holds 49 entries, 0 to 48. The loop sets each entry
            ' to its own index, which is the default paint order.
            NumPaintListBoxOrder = 48 - 1 + 1
            ReDim PaintListBoxOrder(NumPaintListBoxOrder)

            For k = 0 To NumPaintListBoxOrder 'Sets the order of processing paint events.  
                PaintListBoxOrder(k) = k
            Next

            ' 1001 empty slots, indices 0 to 1000. Extra lines added before this call are lost.
            ReDim ExtraLines(1000)
            ReDim ExtraLineAddEnds(1000)

            'Panel
            PD.DataWidth = 500
            ' The frame is configured here but left hidden; only the background and interior fills
            ' are shown.
            PD.DataHeight = 500
            PD.BackgroundFrame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 4, Color.Black)
            PD.BackgroundFrameAddEnds.SetActive(0)
            PD.BackgroundFill.Reset(Color.White)
            PD.InteriorFill.Reset(Color.White)
            PD.BackgroundTransparency = 0
            PD.InteriorTransparency = 0
            PD.ShowBackgroundFill = _YesNo.Yes
            PD.ShowBackgroundFrame = _YesNo.No
            PD.ShowInteriorFill = _YesNo.Yes

            '-----------------------------------------------------------------------
            Symbols.Reset(1, _ObjectNumType.Group, FormatSource, _YesNo.No, Color.White, 100.0, 1, 140, 80)
            '-----------------------------------------------------------------------
            If d = 22 Then

                ' For code 22, groups 1 to 5 get their own shape, color, size and border. These
                ' statements index up to group 5, so the Symbols.Reset call above must provide at
                ' least that many groups.
                Symbols.Group(1).Shape.Value = _SymbolShapes.TriangleUp
                Symbols.Group(1).Fill.SolidColor = Color.Blue
                Symbols.Group(1).PcntSize = 80
                Symbols.Group(1).BorderWidth = 0

                Symbols.Group(2).Shape.Value = _SymbolShapes.Plus
                Symbols.Group(2).Fill.SolidColor = Color.Red
                Symbols.Group(2).PcntSize = 60
                Symbols.Group(2).BorderWidth = 0

                Symbols.Group(3).Shape.Value = _SymbolShapes.TriangleUp
                Symbols.Group(3).Fill.SolidColor = Color.Red
                Symbols.Group(3).PcntSize = 80
                Symbols.Group(3).BorderWidth = 2
                Symbols.Group(3).BorderColor = Color.Blue

                Symbols.Group(4).Shape.Value = _SymbolShapes.TriangleUp
                Symbols.Group(4).Fill.SolidColor = Color.Red
                Symbols.Group(4).PcntSize = 80
                Symbols.Group(4).BorderWidth = 0

                Symbols.Group(5).Shape.Value = _SymbolShapes.Circle
                Symbols.Group(5).Fill.SolidColor = Color.Red
                Symbols.Group(5).PcntSize = 120
                Symbols.Group(5).BorderWidth = 0

            End If

            ' Uses the same FormatSource as Symbols, chosen by the subtype Select above.
            ExtraSymbols.Reset(1, _ObjectNumType.One, FormatSource, _YesNo.Yes, Color.Red, 100.0, 1, 140, 80)
            ' NumSyms sets the size of Legend.GroupOrder and Legend.GroupLabels further down, so
            ' it has to be assigned before the legend is built.
            NumSyms = GlobalSettings.DefaultStartIndex


            ' Codes 19 and 38 hide symbols and show centered data labels. Code 37 shows both
            ' symbols and right-hand labels. All other codes show symbols without labels. The
            ' first argument to InitPlainText8 matches the Active flag in each branch.
            Select Case d
                Case 19
                    Symbols.ShowSymbols = _YesNo.No
                    DataLabel.Active = _YesNo.Yes
                    DataLabelPosition = _LabelPositionScatter.Center
                    DataLabel.InitPlainText8(1, "")
                Case 38
                    Symbols.ShowSymbols = _YesNo.No
                    DataLabel.Active = _YesNo.Yes
                    DataLabelPosition = _LabelPositionScatter.Center
                    DataLabel.InitPlainText8(1, "")
                Case 37
                    Symbols.ShowSymbols = _YesNo.Yes
                    DataLabel.Active = _YesNo.Yes
                    DataLabelPosition = _LabelPositionScatter.Right
                    DataLabel.InitPlainText8(1, "")
                Case Else
                    Symbols.ShowSymbols = _YesNo.Yes
                    DataLabel.Active = _YesNo.No
                    DataLabelPosition = _LabelPositionScatter.Right
                    DataLabel.InitPlainText8(0, "")
            End Select
            ' Margin index 1 gets 30 while indices 0, 2 and 3 get 12.
            PD.Margin(2) = 12
            PD.Margin(3) = 12
            PD.Margin(0) = 12
            PD.Margin(1) = 30
            DataLabel.ApplyLayoutPreset(14)
            DataLabelOverrideColor = _YesNo.No
            DataLabelOverrideSize = _YesNo.No


            Labs.Title1(2).InitNormalText11(1, StringTable.ReadString(564964))
            Labs.Title1(2).ApplyLayoutPreset(2) 'Set size to automatic adjustable

            Labs.Title2(2).InitNormalText11(1, StringTable.ReadString(230843))
            Labs.Title2(2).ApplyLayoutPreset(2) 'Set size to automatic adjustable

            LabelSetup.ApplyDefaultTitles(Labs)

            ' Only ResidvsXwMdlwLoess gets a third Title1 line. It runs after ApplyDefaultTitles,
            ' so that call does not replace it.
            Select Case PlotSubType
                Case _PlotSubType.ResidvsXwMdlwLoess : Labs.Title1(3).InitNormalText11(1, StringTable.ReadString(567049)) : Labs.Title1(3).ApplyLayoutPreset(2)
            End Select

            ' The legend is turned off for the two one-group subtypes and for
            ' ManyGroupsTrendLineNoLegend. Every other subtype shows it, but only when there is
            ' more than one group.
            Select Case PlotSubType
                Case _PlotSubType.OneGroupConnected, _PlotSubType.OneGroupTrendLine, _PlotSubType.ManyGroupsTrendLineNoLegend
                    Legend.Active = _YesNo.No
                    Legend.ActiveOnlyIfMultiGroups = _YesNo.No
                Case Else
                    Legend.Active = _YesNo.Yes
                    Legend.ActiveOnlyIfMultiGroups = _YesNo.Yes

            End Select
            Legend.NumColumns = 0
            Legend.EntryDirection = 0
            ' Four entry slots, 0 to 3, set in identity order.
            Legend.NumEntryOrder = 3
            ReDim Legend.EntryOrder(Legend.NumEntryOrder)
            For k = 0 To Legend.NumEntryOrder
                Legend.EntryOrder(k) = k
            Next
            Legend.Fill.Reset(Color.White)
            Legend.Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
            Legend.FrameAddEnds.SetActive(_YesNo.No)
            Legend.Label.InitNormalText10(1, StringTable.ReadString(564978))
            Legend.Label.ApplyLayoutPreset(5)
            Legend.Label2.InitNormalText10(0, StringTable.ReadString(25166))
            Legend.Label2.ApplyLayoutPreset(5)

            Legend.ShiftH = 0
            Legend.ShiftV = 0
            Legend.Width = 200
            Legend.Height = 200
            Legend.Inside = _YesNo.No
            Legend.ShowFill = _YesNo.No
            Legend.ShowFrame = _YesNo.No
            Legend.ShowGroups = _YesNo.Yes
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
            ' GroupOrder runs 1 to NumSyms in identity order. Index 0 is allocated but left at 0.
            ' If NumSyms is 0, the loop does not run.
            ReDim Legend.GroupOrder(NumSyms)
            For k = 1 To NumSyms
                Legend.GroupOrder(k) = k
            Next

            If d = 22 Then
                ' For code 22, the legend lists groups in the order 5, 3, 4, 1, 2. These writes
                ' need NumSyms to be at least 5, or the array sized above is too short.
                Legend.GroupOrder(1) = 5
                Legend.GroupOrder(2) = 3
                Legend.GroupOrder(3) = 4
                Legend.GroupOrder(4) = 1
                Legend.GroupOrder(5) = 2
            End If

            ' NumGLab is kept equal to NumSyms, so GroupLabels has the same upper bound as
            ' GroupOrder.
            Legend.NumGLab = NumSyms

            ReDim Legend.GroupLabels(Legend.NumGLab)
            For k = 0 To Legend.NumGLab
                ' Each group label, including index 0, gets defaults through ConfigureLegendGroup
                ' with kind 1. The text, value and symbol labels below use kinds 2, 3 and 4.
                PlotRenderer3.ConfigureLegendGroup(1, k, Legend.GroupLabels(k))
            Next

            ' For code 22, the label of group 2 is hidden, and legend symbols use a fixed size
            ' instead of the plotted symbol size.
            If d = 22 Then
                Legend.GroupLabels(2).Show = _YesNo.No
                Legend.GLabUseActualSymSize = _YesNo.No
            Else
                Legend.GLabUseActualSymSize = _YesNo.Yes
            End If
            Legend.VertSpacingType = _VertSpacingType.FormatSource2
            Legend.GLabSymDisplayType = _SymbolDisplay.Horizontal
            Legend.TLabColorSource = 0
            Legend.TLabWidthSource = _TLabWidthSource.ColumnsOrLegend

            ' 17 gives 18 slots, 0 to 17. Only 1 to 17 get text from the string table below; slot
            ' 0 keeps what ConfigureLegendGroup set.
            Legend.NumTLab = 17
            ReDim Legend.TextLabels(Legend.NumTLab)
            For k = 0 To Legend.NumTLab
                PlotRenderer3.ConfigureLegendGroup(2, k, Legend.TextLabels(k))
            Next

            Legend.VLabColorSource = _ObjectFormatSource.Single
            Legend.VLabWidthSource = _VLabWidthSource.ColumnsOrTitle
            Legend.NumVLab = 1
            ReDim Legend.ValueLabels2(Legend.NumVLab)
            For k = 0 To Legend.NumVLab
                PlotRenderer3.ConfigureLegendGroup(3, k, Legend.ValueLabels2(k))
            Next

            Legend.SLabColorSource = _ObjectFormatSource.Single
            Legend.SLabUseActualSymSize = _YesNo.Yes
            Legend.SLabDisplayAsSquares = _YesNo.No
            Legend.NumSLab = 1
            ReDim Legend.SymbolLabels(Legend.NumSLab)
            For k = 0 To Legend.NumSLab
                PlotRenderer3.ConfigureLegendGroup(4, k, Legend.SymbolLabels(k))
            Next

            ' These assignments index into the array built by the ReDim above, so they must follow
            ' it.
            Legend.TextLabels(1).TxT.Text = StringTable.ReadString(567474)
            Legend.TextLabels(2).TxT.Text = StringTable.ReadString(14010)
            Legend.TextLabels(3).TxT.Text = StringTable.ReadString(567495)
            Legend.TextLabels(4).TxT.Text = StringTable.ReadString(567514)
            Legend.TextLabels(5).TxT.Text = StringTable.ReadString(12794)
            Legend.TextLabels(6).TxT.Text = StringTable.ReadString(11812)
            Legend.TextLabels(7).TxT.Text = StringTable.ReadString(159965)
            Legend.TextLabels(8).TxT.Text = StringTable.ReadString(10785)
            Legend.TextLabels(9).TxT.Text = StringTable.ReadString(108328)

            Legend.TextLabels(10).TxT.Text = StringTable.ReadString(159986)
            Legend.TextLabels(11).TxT.Text = StringTable.ReadString(160005)
            Legend.TextLabels(12).TxT.Text = StringTable.ReadString(159919)

            Legend.TextLabels(13).TxT.Text = StringTable.ReadString(567533)
            Legend.TextLabels(14).TxT.Text = StringTable.ReadString(58550)
            Legend.TextLabels(15).TxT.Text = StringTable.ReadString(58569)
            Legend.TextLabels(16).TxT.Text = StringTable.ReadString(58594)
            Legend.TextLabels(17).TxT.Text = StringTable.ReadString(58613)

            NumLines = 1
            ' Line is sized 0 to 1, but the loop configures only index 1.
            ReDim Line(NumLines)
            For k = 1 To NumLines
                Line(k).Configure(False, 1, 2, _SymbolShapes.Blank, 0, _YesNo.Yes, _YesNo.Yes, Color.Red, "", "", "", "")
            Next

            Axis(0).DataBar.Active = _YesNo.No
            Axis(1).DataBar.Active = _YesNo.No
            Axis(2).DataBar.Active = _YesNo.No
            Axis(3).DataBar.Active = _YesNo.No


            ' DataLine 0 and 1 get third argument 0 and DataLine 2 and 3 get 1, the same split
            ' used for MeanLineVert and MeanLineHort below.
            With DataLine(0)
                .Active = _YesNo.No
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
            End With
            With DataLine(1)
                .Active = _YesNo.No
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
            End With
            With DataLine(2)
                .Active = _YesNo.No
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
            End With
            With DataLine(3)
                .Active = _YesNo.No
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
            End With

            ' All four data bars share the black ARGB border color and differ only in fill: blue,
            ' red, green and yellow for 0 to 3. FillStruct is reset before each SetValues call so
            ' each bar gets its own color.
            lColor = Color.Black.ToArgb()
            FillStruct.Reset(Color.Blue)
            DataBar(0).SetValues(0, lColor, 0, 2, 1, FillStruct, 0, 2, 10)
            FillStruct.Reset(Color.Red)
            DataBar(1).SetValues(0, lColor, 0, 2, 1, FillStruct, 0, 2, 10)
            FillStruct.Reset(Color.Green)
            DataBar(2).SetValues(0, lColor, 0, 2, 1, FillStruct, 0, 2, 10)
            FillStruct.Reset(Color.Yellow)
            DataBar(3).SetValues(0, lColor, 0, 2, 1, FillStruct, 0, 2, 10)

            ' The index 1 grid line is active, with a string-table caption, for the residual
            ' subtypes and for RidgeReg. Every other grid line starts inactive with empty text.
            With GridLine1(1)
                Select Case PlotSubType
                    Case _PlotSubType.ResidvsX, _PlotSubType.RStudentvsX, _PlotSubType.ResidvsRow, _PlotSubType.ResidvsXwMdlwLoess, _PlotSubType.ResidvsXwLoess : .Active = 1 : .Txt = StringTable.ReadString(5922)
                    Case _PlotSubType.RidgeReg : .Active = 1 : .Txt = StringTable.ReadString(5922)
                    Case Else : .Active = _YesNo.No : .Txt = ""
                End Select
                .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With
            With GridLine2(1)
                .Active = _YesNo.No
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With
            With GridLine1(0)
                .Active = _YesNo.No
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With
            With GridLine2(0)
                .Active = _YesNo.No
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With

            ' NoInt is switched on only for code 19, which is also one of the codes that turn on
            ' the regression line below.
            Select Case d
                Case 19 : NoInt = _YesNo.Yes
                Case Else : NoInt = _YesNo.No
            End Select
            CombineGroups = _YesNo.No
            Select Case d
                ' The regression line starts active only for codes 15, 16, 17, 19, 34 and 35. The
                ' robust, XY and orthogonal fits that follow always start inactive.
                Case 15, 16, 17, 19, 34, 35 : RegLine.Active = _YesNo.Yes
                Case Else : RegLine.Active = _YesNo.No
            End Select
            RegLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            RegLine.LineAddEnds.SetActive(0)
            RegLine.Option1 = _YesNo.No
            RobRegM.Active = _YesNo.No
            RobRegM.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            RobRegM.LineAddEnds.SetActive(0)
            RobRegM.Option1 = _YesNo.No
            RobRegQ.Active = _YesNo.No
            RobRegQ.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            RobRegQ.LineAddEnds.SetActive(0)
            RobRegQ.Option1 = _YesNo.No
            LinRegXY.Active = _YesNo.No
            LinRegXY.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            LinRegXY.LineAddEnds.SetActive(0)
            LinRegXY.Option1 = _YesNo.No
            OrthReg.Active = _YesNo.No
            OrthReg.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            OrthReg.LineAddEnds.SetActive(0)
            OrthReg.Option1 = _YesNo.No

            ' Unlike the other fitted lines, ResidLine is given line ends, with SetActive(1).
            ResidLine.Active = _YesNo.No
            ResidLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            ResidLine.LineAddEnds.SetActive(1)

            Poly.Active = _YesNo.No
            Poly.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            Poly.LineAddEnds.SetActive(0)
            ' The polynomial, interval, band and ellipse curves each use 200 calculation points.
            ' The interval, band and ellipse curves share an Alpha of 0.05. Loess below uses 100
            ' points.
            Poly.NumCalcs = 200
            Poly.Option1 = 2 'dxdegree

            Select Case d
                Case 19 : CLInd.Active = _YesNo.Yes
                Case Else : CLInd.Active = _YesNo.No
            End Select
            CLInd.Active = _YesNo.No
            CLInd.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            CLInd.LineAddEnds.SetActive(0)
            CLInd.NumCalcs = 200
            CLInd.Alpha = 0.05

            CLMean.Active = _YesNo.No
            CLMean.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            CLMean.LineAddEnds.SetActive(0)
            CLMean.NumCalcs = 200
            CLMean.Alpha = 0.05

            ConBand.Active = _YesNo.No
            ConBand.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            ConBand.LineAddEnds.SetActive(0)
            ConBand.NumCalcs = 200
            ConBand.Alpha = 0.05

            ProbEllipse.Active = _YesNo.No
            ProbEllipse.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            ProbEllipse.LineAddEnds.SetActive(0)
            ProbEllipse.NumCalcs = 200
            ProbEllipse.Alpha = 0.05

            ' The interval fill starts active only for code 19. Every fill is then initialized
            ' with yellow and 80 through the same Initialize call.
            Select Case d
                Case 19 : CLIndFill.Active = _YesNo.Yes
                Case Else : CLIndFill.Active = _YesNo.No
            End Select
            CLIndFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
            CLMeanFill.Active = _YesNo.No
            CLMeanFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
            ConBandFill.Active = _YesNo.No
            ConBandFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
            ProbEllipseFill.Active = _YesNo.No
            ProbEllipseFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
            RegFill.Active = _YesNo.No
            RegFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
            PolyFill.Active = _YesNo.No
            PolyFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
            LoessFill.Active = _YesNo.No
            LoessFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
            SplineFill.Active = _YesNo.No
            SplineFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
            MedSmoothFill.Active = _YesNo.No
            MedSmoothFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
            Select Case d
                Case 22 : ConnFill.Active = _YesNo.Yes
                Case Else : ConnFill.Active = _YesNo.No
            End Select

            ConnFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
            ' For code 22, the connecting fill switches to FormatSource Multiple, with blue for
            ' group 1 and red for group 2. These writes come after Initialize, so they replace the
            ' Group source and color passed to it.
            If d = 22 Then
                ConnFill.FormatSource = _ObjectFormatSource.Multiple
                ConnFill.Group(1).Fill.SolidColor = Color.Blue
                ConnFill.Group(2).Fill.SolidColor = Color.Red
            End If

            Select Case PlotSubType
                ' Loess starts active only for the two residual subtypes whose names include
                ' Loess.
                Case _PlotSubType.ResidvsXwLoess, _PlotSubType.ResidvsXwMdlwLoess : Loess.Active = _YesNo.Yes
                Case _PlotSubType.ReferencePlotNoCILines : Loess.Active = _YesNo.No
                Case Else : Loess.Active = _YesNo.No
            End Select
            Loess.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            Loess.LineAddEnds.SetActive(0)
            Loess.NumCalcs = 100
            Loess.Option1 = 40 'how smooth
            Loess.Option2 = _YesNo.Yes
            Loess.Option3 = _YesNo.No


            MedSmooth.Active = _YesNo.No
            MedSmooth.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            MedSmooth.LineAddEnds.SetActive(0)
            MedSmooth.NumCalcs = 200
            MedSmooth.Option1 = 5 'how smooth

            Spline.Active = _YesNo.No
            Spline.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            Spline.LineAddEnds.SetActive(0)
            Spline.NumCalcs = 200
            Spline.Option1 = 0

            Select Case PlotSubType
                ' The connecting line starts active for VIF, RidgeReg and the two Connected
                ' subtypes. Option1 below is 1 for all of them.
                Case _PlotSubType.VIF, _PlotSubType.RidgeReg, _PlotSubType.OneGroupConnected, _PlotSubType.ManyGroupsConnected : ConnLine.Active = _YesNo.Yes
                Case _PlotSubType.BoxCoxLambda : ConnLine.Active = _YesNo.No
                Case Else : ConnLine.Active = _YesNo.No

            End Select

            ConnLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            ConnLine.LineAddEnds.SetActive(0)
            ConnLine.Option1 = 1 'how to connect - Overall

            MeanLineVert.Active = _YesNo.No
            MeanLineVert.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black) 'multi by group
            MeanLineVert.LineAddEnds.SetActive(0)

            MeanLineHort.Active = _YesNo.No
            MeanLineHort.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black) 'multi by group
            MeanLineHort.LineAddEnds.SetActive(0)

            ' Meta.iExtend and Meta.iExtendActive set the same values on all four slots, 0 to 3.
            Meta.iExtend(0) = 0
            Meta.iExtend(1) = 0
            Meta.iExtendActive(0) = 1
            Meta.iExtendActive(1) = 1
            Meta.iExtend(2) = 0
            Meta.iExtend(3) = 0
            Meta.iExtendActive(2) = 1
            Meta.iExtendActive(3) = 1


            With DataTick(0)
                .Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black)
            End With
            With DataTick(1)
                .Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black)
            End With
            With DataTick(2)
                .Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black)
            End With
            With DataTick(3)
                .Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black)
            End With

            ' Axis 0 and 3 start active, with major ticks and a visible line. Axis 1 and 2 start
            ' inactive with their lines hidden. VIF sets Scale 2 with LogFormat 1 on all four
            ' axes; RidgeReg does so only on axes 2 and 3; every other subtype keeps Scale 1.
            With Axis(0)
                .Active = _YesNo.Yes
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(_YesNo.Yes, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(_YesNo.No, 1, 3, 0, Color.Black)
                Select Case PlotSubType
                    Case _PlotSubType.VIF : .Scale = 2 : .LogBaseId = 8 : .LogFormat = 1
                    Case Else : .Scale = 1 : .LogBaseId = 8 : .LogFormat = 0
                End Select
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)


                .Line.Active = 1
            End With
            With Axis(1)
                .Active = _YesNo.No
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(_YesNo.No, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(_YesNo.No, 1, 3, 0, Color.Black)
                Select Case PlotSubType
                    Case _PlotSubType.VIF : .Scale = 2 : .LogBaseId = 8 : .LogFormat = 1
                    Case Else : .Scale = 1 : .LogBaseId = 8 : .LogFormat = 0
                End Select
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)

                .Line.Active = 0
            End With
            With Axis(2)
                .Active = _YesNo.No
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(_YesNo.No, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(_YesNo.No, 1, 3, 0, Color.Black)
                Select Case PlotSubType
                    Case _PlotSubType.RidgeReg, _PlotSubType.VIF : .Scale = 2 : .LogBaseId = 8 : .LogFormat = 1
                    Case Else : .Scale = 1 : .LogBaseId = 8 : .LogFormat = 0
                End Select
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)

                .Line.Active = 0
            End With
            With Axis(3)
                .Active = _YesNo.Yes
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(_YesNo.Yes, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(_YesNo.No, 1, 3, 0, Color.Black)
                Select Case PlotSubType
                    Case _PlotSubType.RidgeReg, _PlotSubType.VIF : .Scale = 2 : .LogBaseId = 8 : .LogFormat = 1
                    Case Else : .Scale = 1 : .LogBaseId = 8 : .LogFormat = 0
                End Select
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)

                .Line.Active = 1
            End With
            ' Axes 0 and 1 share one label string, and axes 2 and 3 share another. Only the active
            ' axes, 0 and 3, get 1 as the first argument.
            Axis(0).Label.InitNormalText11(1, StringTable.ReadString(207165))
            Axis(0).Label.ApplyLayoutPreset(6)
            Axis(1).Label.InitNormalText11(0, StringTable.ReadString(207165))
            Axis(1).Label.ApplyLayoutPreset(7)
            Axis(2).Label.InitNormalText11(0, StringTable.ReadString(564971))
            Axis(2).Label.ApplyLayoutPreset(9)
            Axis(3).Label.InitNormalText11(1, StringTable.ReadString(564971))
            Axis(3).Label.ApplyLayoutPreset(9)
            ' Axis 0 reference settings are built first because the next statements copy them to
            ' axis 1 with Clone. Changes made here before that line carry over.
            With Axis(0)
                .Ref.Active = _YesNo.Yes
                .Ref.MajorType = 0
                .Ref.MajorCountIn = 5
                .Ref.MajorUnitIn = 10
                .Ref.MajorUnitType = _MinMaxStepCoordinates.Coordinates
                .Ref.MajorList = ""
                .Ref.MinorType = _MinorMethodType.Count
                .Ref.MinorCountIn = 5
                .Ref.MinorList = ""
                .Ref.ExtendMinorTicks = _YesNo.Yes
                .Ref.MinHold = ""
                .Ref.MaxHold = ""
                .Ref.MaxLineStr = ""
                .Ref.MaxRefPtStr = ""
                .Ref.MinLineStr = ""
                .Ref.MinRefPtStr = ""
                .Ref.Label.InitNormalText10(1, "")
                .Ref.Label.ApplyLayoutPreset(11)
                .Ref.Format.SetDefaults(_YesNo.No)
                .Ref.Characters = 8
                .Ref.NumRefs = 0
                ' NumRefs is 0, so each ReDim leaves one slot, index 0, which is then cleared.
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0
                .Ref.RefLab(0) = ""
            End With
            ' Axis 1 starts from the finished Axis 0 settings. It then turns off label horizontal
            ' alignment and both Active flags so it stays hidden.
            Axis(1).Ref = Axis(0).Ref.Clone
            Axis(1).Ref.Label.HortAlign(0) = _YesNo.No
            Axis(1).Ref.Label.HortAlign(1) = _YesNo.No
            Axis(1).Ref.Active = _YesNo.No
            Axis(1).Ref.Label.Active = _YesNo.No
            ' Set field by field like Axis 0, but MajorList is not assigned and the label uses
            ' layout preset 12 instead of 11. Axis 2 is then cloned from it.
            With Axis(3).Ref
                .Active = _YesNo.Yes
                .MajorType = 0
                .MajorCountIn = 5
                .MajorUnitIn = 10
                .MajorUnitType = _MinMaxStepCoordinates.Coordinates
                .MinorType = _MinorMethodType.Count
                .MinorCountIn = 5
                .MinorList = ""
                .ExtendMinorTicks = _YesNo.Yes
                .MinHold = ""
                .MaxHold = ""
                .MaxLineStr = ""
                .MaxRefPtStr = ""
                .MinLineStr = ""
                .MinRefPtStr = ""
                .Label.InitNormalText10(1, "")
                .Label.ApplyLayoutPreset(12)
                .Format.SetDefaults(_YesNo.No)
                .Characters = 8
                .NumRefs = 0
                ReDim .RefValue(.NumRefs)
                ReDim .RefLab(.NumRefs)
                .RefValue(0) = 0
                .RefLab(0) = ""
            End With
            Axis(2).Ref = Axis(3).Ref.Clone
            Axis(2).Ref.Active = _YesNo.No
            Axis(2).Ref.Label.Active = _YesNo.No

            ' Grid preset 0 goes to axes 0 and 1, and preset 1 goes to axes 2 and 3.
            Axis(0).GridMajor.ApplyPreset(0)
            Axis(0).GridMinor.ApplyPreset(0)
            Axis(1).GridMajor.ApplyPreset(0)
            Axis(1).GridMinor.ApplyPreset(0)
            Axis(2).GridMajor.ApplyPreset(1)
            Axis(2).GridMinor.ApplyPreset(1)
            Axis(3).GridMajor.ApplyPreset(1)
            Axis(3).GridMinor.ApplyPreset(1)

            Sun.Active = _YesNo.No
            Sun.NumXBins = 10
            Sun.NumYBins = 10
            Sun.NumZBins = 90
            Sun.MaxPetals = 40
            Sun.Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Gray)
            Sun.LineAddEnds.SetActive(1)

            ' Each border element gets Yes for its horizontal form and No for its vertical form.
            BorderBoxHort.InitializeDefaults(_YesNo.Yes)
            BorderBoxVert.InitializeDefaults(_YesNo.No)
            BorderDotHort.ApplyDefaults(_YesNo.Yes)
            BorderDotVert.ApplyDefaults(_YesNo.No)
            BorderDTraceHort.SetDefaults(_YesNo.Yes)

            BorderDTraceVert.SetDefaults(_YesNo.No)
            BorderHistoHort.SetDefaults(_YesNo.Yes)
            BorderHistoVert.SetDefaults(_YesNo.No)

            ' Both border orders are identity sequences 0 to 3, replacing any previous order.
            ReDim BorderOrderHort(3)
            For k = 0 To 3
                BorderOrderHort(k) = k
            Next

            ReDim BorderOrderVert(3)
            For k = 0 To 3
                BorderOrderVert(k) = k
            Next

            RegLine.Option1 = _YesNo.No


        End Sub

    End Structure

End Module
End Namespace
