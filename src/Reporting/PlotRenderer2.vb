' Prepares parameter blocks and 1-based point arrays for three plots: a one-group histogram, a
' probability plot whose points use the same value for X and Y, and a dendrogram of hierarchical
' cluster merges. Each plot is then passed on to other rendering modules. Index 0 of values, data
' and metaFiles is never filled; callers supply values from index 1 to numRows. ShowHistogram
' appends one metafile path to the caller's list by raising fileCount. BuildScatterPlot turns
' merge records into row positions and join heights, scales the axes, draws one bracket per join,
' labels the rows and returns the path given to ResetTextLabel.
Imports ZENDEZO.Enums

Namespace Reporting
Module PlotRenderer2

    Friend Sub ResetPlotState(ByRef kind As KMPlotFileModule.PlotKind, ByRef value1 As Integer, ByRef value2 As Integer, ByRef lineData() As LegendStructures.LinePlotLineDataType, ByRef labels As LegendStructures.LabelSubstitutesType, ByRef count1 As Integer, ByRef count2 As Integer, ByRef count3 As Integer, ByRef names() As String, ByRef panels() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)

    End Sub

    ''' <summary>
    ''' Does nothing when numRows is zero or less, so fileCount and metaFiles stay as they were.
    ''' Interactive editing is offered only when EditInteractive is nonzero and
    ''' GlobalSettings.IsSaved is False; PrepareScatterPlot runs on both paths.
    ''' </summary>
    Public Sub ShowHistogram(ByVal gridValues As String, ByRef inString As String, ByVal editInteractive As Integer, ByVal plotSubType As Integer, ByRef fileCount As Integer, ByRef metaFiles() As String, ByRef numRows As Integer, ByRef values() As Double, ByVal title As String, ByRef xLabel As String, ByRef statusForm As Object, Optional ByVal variableIndex As Integer = 0)
        Dim index As Integer
        Dim parms As LegendStructures.SpInParmsType
        Dim data() As LegendStructures.PlotArrayType
        Dim folder As String
        Dim fileName As String
        Dim histForm As ZENDEZO.HistogramFrm
        If numRows > 0 Then
            parms.Labels.LabelT = title
            parms.Labels.LabelX = xLabel
            parms.Labels.XVar = xLabel
            ' variableIndex goes in the first argument slot here, while ShowProbPlot passes it in
            ' the second.
            parms.Labels.LoadVariableInfo(variableIndex, 0, 0)
            parms.NumGroups = 1
            parms.NumRows = numRows
            ' Sized to NumGroups so that GroupName(1) exists for the single group.
            ReDim parms.GroupName(parms.NumGroups)
            ' With numRows = 3 this gives data(0..3); only slots 1 to 3 are filled.
            ReDim data(numRows)
            For index = 1 To numRows
                data(index).Group = 1
                data(index).X = values(index)
            Next index
            ' fileCount is raised before the ReDim Preserve so the new path lands in the new last
            ' slot; for example 2 becomes 3, metaFiles grows to 0..3 and paths 1 and 2 are kept.
            fileCount += 1
            ReDim Preserve metaFiles(fileCount)
            folder = StringTable.ReadString(162985)
            fileName = StringTable.ReadString(565155)
            metaFiles(fileCount) = PathHelper.CombinePath(folder, fileName)
            parms.MetaFileName = metaFiles(fileCount)
            parms.EditInteractive = editInteractive
            parms.Formtype = _FormType.HistogramFrm
            parms.PlotSubType = plotSubType
            parms.XGridValues = gridValues
            If parms.EditInteractive <> 0 And GlobalSettings.IsSaved = False Then
                AppHost.Forms.GetHistogramFrm().PlotMode = 1
                histForm = AppHost.Forms.GetHistogramFrm()
                ' The form is given the Clone results, and GraphicsInitType is set on the form's
                ' copy only; the parms and data passed to PrepareScatterPlot afterwards are the
                ' locals.
                histForm.ScatterPlot.ScatterParms = CType(parms.Clone, LegendStructures.SpInParmsType)
                histForm.ScatterPlot.ScatterParms.GraphicsInitType = 2
                histForm.ScatterPlot.InString = inString
                histForm.ScatterPlot.XYData = CType(data.Clone(), LegendStructures.PlotArrayType())
                Dim result As DialogResult = AppHost.Forms.GetHistogramFrm().ShowDialog
                ' The caller's inString takes the dialog's edited InString only when _boolSetting1
                ' is False.
                If Not AppHost.Forms.GetHistogramFrm()._boolSetting1 Then inString = histForm.ScatterPlot.InString
                AppHost.Forms.GetHistogramFrm().Dispose()
            End If
            ' This runs after the dialog when it was shown, using whatever inString is current at
            ' that point.
            HistogramAxis.PrepareScatterPlot(parms, data, inString)
        End If
    End Sub

    ''' <summary>
    ''' Maps method codes 1 to 8 to a footer text, and any other code returns an empty string. Only
    ''' codes 5 and 6 include level: code 5 uses it as given, and code 6 doubles it and rounds with
    ''' CInt, so a level of 0.95 gives 1.9 and then 2.
    ''' </summary>
    Public Function BuildGridLabel(ByVal method As Integer, ByVal level As Double) As String
        Dim label As String = ""
        Select Case method
            Case 6
                label = StringTable.ReadString(570275) + (CInt(level * 2).ToString + StringTable.ReadString(37224))
            Case 1
                label = StringTable.ReadString(205124)
            Case 2
                label = StringTable.ReadString(317151)
            Case 4
                label = StringTable.ReadString(570298)
            Case 5
                label = StringTable.ReadString(570321) + (level.ToString + StringTable.ReadString(37224))
            Case 7
                label = StringTable.ReadString(570334)
            Case 3
                label = StringTable.ReadString(570357)
            Case 8
                label = StringTable.ReadString(570372)
        End Select
        Return label
    End Function

    ''' <summary>
    ''' Builds a single-group point array and sets the footer from BuildGridLabel(approxMethod,
    ''' coverage). EditInteractive comes from settingsPanel.V(0), and the display flags come from
    ''' panel.
    ''' </summary>
    Public Sub ShowProbPlot(ByRef panel As Reporting2.PanelObjType, ByRef settingsPanel As Reporting2.PanelObjType, ByVal variableLabels As Integer, ByRef fileCount As Integer, ByRef metaFiles() As String, ByRef numRows As Integer, ByRef values() As Double, ByRef yLabel As String, ByRef statusForm As Object, Optional ByVal approxMethod As Integer = 1, Optional ByRef coverage As Double = 0, Optional ByVal variableIndex As Integer = 0)
        Dim index As Integer
        Dim data As LegendStructures.PlotArrayType()
        Dim parms As LegendStructures.SpInParmsType
        Dim statusBox As RichTextBox
        parms.Formtype = _FormType.ProbPlotFrm
        parms.NumRows = numRows
        parms.NumGroups = 1
        ReDim parms.GroupName(1)
        parms.GroupName(1) = StringTable.ReadString(570393)
        parms.EditInteractive = CInt(settingsPanel.V(0))
        parms.ShowRadiusPct = panel.ShowRadiusPct
        parms.ShowNoInt = panel.ShowNoInt
        parms.ShowAlpha = panel.ShowAlpha
        parms.VariableLabels = variableLabels
        parms.Labels.LabelX = StringTable.ReadString(570418)
        parms.Labels.LabelY = yLabel
        parms.Labels.LabelZ = ""
        parms.Labels.GroupLabel = StringTable.ReadString(112786)
        parms.Labels.LabelT = StringTable.ReadString(570453)
        parms.Labels.TextLabel1 = ""
        parms.Labels.TextLabel2 = ""
        parms.Labels.FooterLabel = BuildGridLabel(approxMethod, coverage)
        parms.Labels.LoadVariableInfo(0, variableIndex, 0)
        ReDim data(numRows)
        For index = 1 To numRows
            ' On every 1000th row the code polls for cancel and appends a progress line. With 2500
            ' rows this happens at rows 1000 and 2000.
            If (index Mod 1000) = 0 Then
                ChartHelpers.PollForCancel()
                ' The status box is read and written back through a late-bound property whose name
                ' is looked up, so statusForm must expose that property as a RichTextBox or the
                ' CType fails.
                statusBox = CType(CallByName(statusForm, StringTable.ReadString(44044), CallType.Get), RichTextBox)
                StyleMapper.AppendLine(statusBox, StringTable.ReadString(570508) + CStr(index))
                CallByName(statusForm, StringTable.ReadString(44044), CallType.Set, statusBox)
            End If
            With data(index)
                .Text = StringTable.ReadString(50523)
                .X = values(index)
                ' Each value is used as both coordinate, and every point goes into group 1.
                .Y = values(index)
                .Group = 1
            End With
        Next index
        ' This final poll means inputs shorter than 1000 rows still check for cancel once.
        ChartHelpers.PollForCancel()
        AxisLabelRenderer.ShowProbPlotDialog(parms, data, fileCount, metaFiles, panel.V(0), panel.PlotSubType, statusForm)
    End Sub


    Public Function CreateScatterPlot(ByRef plotIndex As Integer, ByRef panels() As Reporting2.PanelObjType, ByRef scatIn As Reporting2.ScatPlotInType, ByRef scatterPlot As LegendStructures.ScatterPlotType, ByRef numGroups As Integer, ByRef data(,) As Double, ByRef counts() As Integer, ByRef labels() As String, ByRef xLabel As String, ByRef yLabel As String, ByRef xMin As Double, ByRef xMax As Double, ByRef statusForm As Object) As String
    End Function

    ''' <summary>
    ''' Draws a dendrogram for cluster.NumRows rows from NumRows - 1 joins. merges holds each join's
    ''' member rows, and its last join row gives the final display order. Distances are plotted
    ''' leftward on a negative x axis from 0 to -maxDist. Rows are plotted on y from XStart - 1 to
    ''' XStop + 1, and only joins touching the XStart..XStop window are drawn.
    ''' </summary>
    Public Function BuildScatterPlot(ByRef cluster As Constants.ClusterType, ByRef basePlot As LegendStructures.ScatterPlotType, ByRef scatIn As Reporting2.ScatPlotInType, ByRef panels() As Reporting2.PanelObjType, ByRef distances() As Double, ByRef merges(,) As Integer, ByRef counts() As Integer, ByRef order() As Integer, ByRef rowLabels() As String) As String
        Dim fontIndex As Integer
        Dim hdc As Integer
        Dim caption As String
        Dim k As Object
        Dim metaHandle As Integer
        Dim metaName As String
        Dim font As LegendStructures.FontType
        Dim plots(1) As LegendStructures.ScatterPlotType
        Dim subs As LegendStructures.SPSubsType
        Dim symbolIndex As Integer
        Dim axisData As Reporting2.AxisInfo
        Dim lowPos As Double
        Dim highPos As Double
        Dim midPos As Double
        Dim labelText As String
        Dim outside As Integer
        Dim lines() As LegendStructures.LineType
        Dim result As String
        Dim work(,) As Object
        Dim lineFlag As Integer
        Dim grp As Integer
        Dim idx As Integer
        Dim symbols() As LegendStructures.SymType
        Dim lowIdx As Integer
        Dim highIdx As Integer
        Dim midIdx As Integer
        Dim row As Integer
        Dim labelOffset As Double
        Dim rowOrder() As Object
        Dim frac As Double
        Dim col As Integer
        Dim heightAt() As Object
        Dim xJoin As Double
        Dim xLow As Double
        Dim xHigh As Double
        Dim maxDist As Double
        Dim minDist As Double
        Dim rowScale As Double
        ' Five rows give four joins.
        Dim numJoins As Integer = cluster.NumRows - 1
        Dim target As Double
        Dim fileName As String
        Dim yLow As Integer
        Dim midY As Double
        Dim positions() As Object
        Dim yHigh As Integer
        Dim highPositions(cluster.NumRows) As Object
        Dim xFrom As Double
        Dim xTo As Double
        Dim subtitle As String
        Dim xPix As Integer
        Dim xPixLow As Integer
        Dim lowHeights(cluster.NumRows) As Object
        Dim xPixHigh As Integer
        Dim highHeights(cluster.NumRows) As Object
        Dim yTop As Double
        Dim yBottom As Double
        Dim title As String
        Dim lowHeight As Double
        Dim highHeight As Double
        ReDim positions(cluster.NumRows)
        ReDim heightAt(cluster.NumRows)
        ReDim rowOrder(cluster.NumRows)
        ReDim work(numJoins, cluster.NumRows + 1)
        ' When the whole range is shown, rowScale is 1 and the row count sets the label offset.
        ' Otherwise, for example with XStart 11, XStop 30 and RowsPerPlot 10, rowScale is 20 / 10
        ' = 2 and the offset count is 10.
        If cluster.XStart = 1 And cluster.XStop = cluster.NumRows Then
            rowScale = 1
            labelOffset = cluster.XStop - cluster.XStart + 1
        Else
            rowScale = (cluster.XStop - cluster.XStart + 1) / cluster.RowsPerPlot
            labelOffset = cluster.RowsPerPlot
        End If
        ' The count becomes a fraction of a row used to shift labels: 10 gives 0.15 and 25 gives
        ' 0.4. Counts above 30, and any below 1, fall into Case Else and give 0.5.
        Select Case labelOffset
            Case 1 To 3
                labelOffset = 0.05
            Case 4 To 5
                labelOffset = 0.1
            Case 6 To 10
                labelOffset = 0.15
            Case 11 To 17
                labelOffset = 0.2
            Case 18 To 30
                labelOffset = 0.4
            Case Else
                labelOffset = 0.5
        End Select
        result = ""
        ' merges is copied into an Object array so its entries can later hold fractional
        ' midpoints.
        For row = 1 To numJoins
            For k = 1 To cluster.NumRows
                work(row, k) = merges(row, k)
            Next k
        Next row
        ' The last join row lists row ids in display order, and this loop inverts it. If that row
        ' is 3, 1, 2, then positions(3) = 1, positions(1) = 2 and positions(2) = 3, while rowOrder
        ' keeps position-to-id.
        For k = 1 To cluster.NumRows
            heightAt(k) = 0
            positions(work(numJoins, k)) = k
            rowOrder(k) = work(numJoins, k)
        Next k
        ' Only the first counts(row) entries of each join are converted from row ids to display
        ' positions.
        For row = 1 To numJoins
            For k = 1 To counts(row)
                work(row, k) = positions(work(row, k))
            Next k
        Next row
        ' The first two entries of a join are its two members. Each is rounded to its nearest
        ' whole index to look up a height, with fractions of 0.5 and above rounding up, so 2.5
        ' reads heightAt(3).
        For row = 1 To numJoins
            lowPos = work(row, 1)
            highPos = work(row, 2)
            frac = lowPos - Int(lowPos)
            If frac < 0.5 Then
                lowIdx = CInt(Int(lowPos))
            Else
                lowIdx = CInt(Int(lowPos) + 1)
            End If
            frac = highPos - Int(highPos)
            If frac < 0.5 Then
                highIdx = CInt(Int(highPos))
            Else
                highIdx = CInt(Int(highPos) + 1)
            End If
            lowHeight = heightAt(lowIdx)
            highHeight = heightAt(highIdx)
            ' From here on, positions stores each join's low position. The id-to-position mapping
            ' is no longer read once work holds positions.
            positions(row) = lowPos
            highPositions(row) = highPos
            lowHeights(row) = heightAt(lowIdx)
            highHeights(row) = heightAt(highIdx)
            midPos = (lowPos + highPos) / 2
            frac = midPos - Int(midPos)
            If frac < 0.5 Then
                midIdx = CInt(Int(midPos))
            Else
                midIdx = CInt(Int(midPos) + 1)
            End If
            ' The merged node's height is stored at its rounded midpoint, so a later join that
            ' refers to the midpoint finds it. Members at 1 and 2 give a midpoint of 1.5, which
            ' stores the height at heightAt(2).
            heightAt(midIdx) = distances(row)
            ' In every join row, the first entry equal to lowPos becomes the midpoint, and the
            ' entries after it shift left by one, dropping the entry that followed it. The search
            ' stops before reaching counts(k).
            For k = 1 To numJoins
                target = lowPos
                col = 0
                Do
                    col += 1
                    If work(k, col) = target Then
                        work(k, col) = (lowPos + highPos) / 2
                        For idx = col + 1 To counts(k) - 1
                            work(k, idx) = work(k, idx + 1)
                        Next idx
                        Exit Do
                    End If
                Loop While col < counts(k) - 1
            Next k
        Next row
        plots(1) = basePlot
        plots(1).PD.DataLabelVar = 0
        subtitle = ""
        title = ""
        maxDist = 0
        ' maxDist ends as the largest distance, and minDist as the smallest positive one, starting
        ' from distances(1).
        minDist = distances(1)
        For row = 1 To numJoins
            If maxDist < distances(row) Then
                maxDist = distances(row)
            End If
            If distances(row) > 0 AndAlso minDist > distances(row) Then
                minDist = distances(row)
            End If
        Next row
        ' These lines change the shared GlobalSettings values, so later plots see them too.
        GlobalSettings.DefaultFontType.Size = 10
        GlobalSettings.DefaultMetaType.Bottom = 10000
        GlobalSettings.DefaultMetaType.RightEdge = 12000
        axisData.Title = title
        axisData.SubTitle = subtitle
        axisData.Caption = caption
        PlotDataImport.PrepareScatterInputs(1, plots, scatIn, panels, axisData)
        PlotDataImport.PrepareScatterInputs(1, plots, scatIn, panels, axisData)
        xFrom = 0
        xTo = -maxDist
        ' The y range is padded by one row on each side, so rows 1..20 give 0..21.
        yBottom = cluster.XStart - 1
        yTop = cluster.XStop + 1
        plots(1).ConnLine.Active = -1
        plots(1).Meta.ShowLegend = 1
        plots(1).Meta.LegendLength = cluster.Rightspace
        If plots(1).PD.NumGroups = 0 Then
            plots(1).PD.NumGroups = 1
        End If
        ReDim symbols(plots(1).PD.NumGroups)
        For grp = 1 To plots(1).PD.NumGroups
            idx = grp
            ' Wraps the group number into 1..15, so 17 becomes 2.
            Do While idx > 15
                idx -= 15
            Loop
            AxisScaling.SetAxisLines(plots(1))
        Next grp
        AxisScaling.ComputeLegendLength(plots(1), symbols)
        ' All plotted x values are zero or below, so XMax is capped at 0.
        If plots(1).PD.XMax > 0 Then
            plots(1).PD.XMax = 0
        End If
        plots(1).PD.YMin = yBottom
        plots(1).PD.YMax = yTop
        ChartHelpers.PollForCancel()
        AxisScaling.ResetPlotSymbols(hdc, plots(1), symbols, font, symbolIndex, metaName)
        AxisScaling.SetScatterSubAxisFormats(plots(1), subs)
        AxisScaling.ResetPlotCounters(hdc, plots(1))
        AxisScaling.ResetScatterPlotIndex(hdc, plots(1))
        AxisScaling.ApplySymbolStyles(plots(1), symbols, symbolIndex)
        ' Sets page units per data unit. With XMin -4, XMax 0 and AxisLoc(0)..AxisLoc(1) of
        ' 1000..9000, each unit is 2000, so x = -1 maps to 1000 + 3 * 2000 = 7000.
        plots(1).Xfactor = 1 / (plots(1).PD.XMax - plots(1).PD.XMin) * (plots(1).Meta.AxisLoc(1) - plots(1).Meta.AxisLoc(0))
        plots(1).Yfactor = 1 / (plots(1).PD.YMax - plots(1).PD.YMin) * (plots(1).Meta.AxisLoc(2) - plots(1).Meta.AxisLoc(3))
        plots(1).Labs.DataPoint.Font.Angle = 0
        plots(1).Labs.DataPoint.Font.FontName = GlobalSettings.DefaultFontType.FontName
        AxisScaling.ApplyFontSize(plots(1).Labs.DataPoint.Font, fontIndex)
        lineFlag = -1
        GlobalSettings.ResultDecimals = 0
        ReDim lines(1)
        ChartRenderer2.BuildLineStyles(plots(1).ConnLine, lines, plots(1).PD.NumGroups, plots(1), symbols)
        ChartHelpers.PollForCancel()
        GlobalSettings.ResultDecimals = 0
        ' Each visible join draws a horizontal line from each in-window member's height to the
        ' join distance, then a vertical line at the join's x between the two members.
        For row = 1 To numJoins
            lowPos = positions(row)
            highPos = highPositions(row)
            outside = 0
            If highPos < cluster.XStart Then
                outside = 1
            End If
            If lowPos > cluster.XStop Then
                outside = 1
            End If
            If outside = 0 Then
                yLow = CInt(rowScale * (lowPos - plots(1).PD.YMin) * plots(1).Yfactor + plots(1).Meta.AxisLoc(3))
                yHigh = CInt(rowScale * (highPos - plots(1).PD.YMin) * plots(1).Yfactor + plots(1).Meta.AxisLoc(3))
                ' Heights are negated to match the leftward distance axis.
                xJoin = -distances(row)
                xLow = -lowHeights(row)
                xHigh = -highHeights(row)
                xPix = CInt((xJoin - plots(1).PD.XMin) * plots(1).Xfactor + plots(1).Meta.AxisLoc(0))
                xPixLow = CInt((xLow - plots(1).PD.XMin) * plots(1).Xfactor + plots(1).Meta.AxisLoc(0))
                xPixHigh = CInt((xHigh - plots(1).PD.XMin) * plots(1).Xfactor + plots(1).Meta.AxisLoc(0))
                If lowPos >= cluster.XStart Then
                    lines(1).X0 = xPixLow
                    lines(1).Y0 = yLow
                    lines(1).X1 = xPix
                    lines(1).Y1 = yLow
                    AxisScaling.ClearLineParams(hdc, lines(1).X0, lines(1).Y0, lines(1).X1, lines(1).Y1, lines(1).Pen2.Pen, lines(1).Pen2.Color)
                End If
                If highPos <= cluster.XStop Then
                    lines(1).X0 = xPix
                    lines(1).Y0 = yHigh
                    lines(1).X1 = xPixHigh
                    lines(1).Y1 = yHigh
                    AxisScaling.ClearLineParams(hdc, lines(1).X0, lines(1).Y0, lines(1).X1, lines(1).Y1, lines(1).Pen2.Pen, lines(1).Pen2.Color)
                End If
                ' When a member lies outside the window, the vertical line is cut at the bottom
                ' axis edge AxisLoc(3) or the top edge AxisLoc(2).
                If lowPos < cluster.XStart Then
                    If highPos <= cluster.XStop Then
                        yLow = plots(1).Meta.AxisLoc(3)
                    Else
                        yLow = plots(1).Meta.AxisLoc(3)
                        yHigh = plots(1).Meta.AxisLoc(2)
                    End If
                ElseIf highPos > cluster.XStop Then
                    yHigh = plots(1).Meta.AxisLoc(2)
                End If
                lines(1).X0 = xPix
                lines(1).Y0 = yLow
                lines(1).X1 = xPix
                lines(1).Y1 = yHigh
                AxisScaling.ClearLineParams(hdc, lines(1).X0, lines(1).Y0, lines(1).X1, lines(1).Y1, lines(1).Pen2.Pen, lines(1).Pen2.Color)
            End If
        Next row
        ' lowPos and highPos still hold the last join after the loop, which is the final merge.
        ' This draws its stub from -maxDist to the axis at AxisLoc(0).
        midY = (lowPos + highPos) / 2
        If midY >= cluster.XStart And midY <= cluster.XStop Then
            yLow = CInt(rowScale * (midY - plots(1).PD.YMin) * plots(1).Yfactor + plots(1).Meta.AxisLoc(3))
            xPixLow = plots(1).Meta.AxisLoc(0)
            xPix = CInt((-maxDist - plots(1).PD.XMin) * plots(1).Xfactor + plots(1).Meta.AxisLoc(0))
            lines(1).X0 = xPix
            lines(1).Y0 = yLow
            lines(1).X1 = xPixLow
            lines(1).Y1 = yLow
            AxisScaling.ClearLineParams(hdc, lines(1).X0, lines(1).Y0, lines(1).X1, lines(1).Y1, lines(1).Pen2.Pen, lines(1).Pen2.Color)
        End If
        ChartHelpers.PollForCancel()
        ' rowOrder turns a display position into a row id, and order turns that id into an index
        ' in rowLabels. Labels are drawn 100 units right of AxisLoc(1), and xPix holds the
        ' vertical coordinate here.
        For row = cluster.XStart To cluster.XStop
            labelText = rowLabels(order(rowOrder(row)))
            xPix = CInt(rowScale * (row + labelOffset - plots(1).PD.YMin) * plots(1).Yfactor + plots(1).Meta.AxisLoc(3))
            PlotFormFactory.DrawTextAt(hdc, labelText, plots(1).Meta.AxisLoc(1) + 100, xPix, plots(1).Labs.DataPoint.Color, fontIndex, 0, 0)
        Next row
        ' cluster.LabelName is drawn one row beyond XStop, as a heading over the labels.
        xPix = CInt(rowScale * (cluster.XStop + 1 + labelOffset - plots(1).PD.YMin) * plots(1).Yfactor + plots(1).Meta.AxisLoc(3))
        PlotFormFactory.DrawTextAt(hdc, cluster.LabelName, plots(1).Meta.AxisLoc(1) + 100, xPix, plots(1).Labs.DataPoint.Color, fontIndex, 0, 0)
        ' Closes the drawing and writes it to the combined path, which is also the return value.
        AxisScaling.ClearLabelParams(2, hdc, metaHandle, plots(1).Meta.RightEdge, plots(1).Meta.Bottom, metaName)
        fileName = PathHelper.CombinePath(StringTable.ReadString(570519), StringTable.ReadString(566780))
        AxisScaling.ResetTextLabel(metaHandle, fileName, scatIn.PictureSizeFlag)
        AxisScaling.ResetIndex(metaHandle)
        result = fileName
        Return result
    End Function

    Public Function BuildPlotCaption(ByRef scatIn As Reporting2.ScatPlotInType, ByRef panels() As Reporting2.PanelObjType, ByRef plotIndex As Integer, ByRef plots() As LegendStructures.ScatterPlotType, ByRef numPlots As Integer, ByRef title As String, ByRef xLabel As String, ByRef yLabel As String, ByRef flag As Integer) As String
    End Function
End Module
End Namespace
