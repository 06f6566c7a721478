' Builds and draws quality-control plot content: shaded bands between upper and lower curves,
' value labels beside lines, point lists built one point at a time, and the editing and rendering
' entry point for a QC plot. The value -1.7E+308 marks a missing value throughout: the
' AddDataPoint overloads fill unused fields with it, and the drawing routines skip any point or
' bound that carries it. Every AddDataPoint variant passes its values to the one full overload,
' which keeps point arrays 1-based with slot 0 unused. EditQcPlot writes a note to the panel, can
' show the interactive plot form, and then hands cloned inputs to StartPlotWorker, which builds a
' QCPlotInType and calls RenderChart.
Imports System.Runtime.InteropServices

Namespace Reporting
Partial Module ChartPresets

    ''' <summary>
    ''' Shades each group of one plot line between its own Upper and Lower values. Points are
    ''' collected into four 1-based arrays sized to the group's point count, then trimmed to the
    ''' counts actually found, so both curves share X values but may differ in length. Any exception
    ''' ends drawing for the remaining groups and is not rethrown.
    ''' </summary>
    Private Sub DrawPlotLineGroups(ByRef lineData As QCPlotLineDataType, ByRef plotLine As QCPlotLineType, ByRef meta As LegendStructures.MetaType, ByRef g As Graphics)
        Dim fillFormat As LegendStructures.FillFormatStructure
        Dim numLower, numUpper As Integer
        Dim lowerX(), upperX(), lowerY(), upperY() As Double
        Dim groupIndex, pointIndex As Integer
        Try
            For groupIndex = 1 To lineData.NumGroups
                With lineData.Groups(groupIndex)
                    ReDim upperX(.NumDataPoints)
                    ReDim lowerX(.NumDataPoints)
                    ReDim upperY(.NumDataPoints)
                    ReDim lowerY(.NumDataPoints)
                    numUpper = 0
                    numLower = 0
                    For pointIndex = 1 To .NumDataPoints
                        With .XYData(pointIndex)
                            ' A point with a missing X adds to neither curve; a missing Upper or
                            ' Lower drops the point from that curve only.
                            If .X <> -1.7E+308 Then
                                If .Upper <> -1.7E+308 Then
                                    numUpper += 1
                                    upperX(numUpper) = .X
                                    upperY(numUpper) = .Upper
                                End If
                                If .Lower <> -1.7E+308 Then
                                    numLower += 1
                                    lowerX(numLower) = .X
                                    lowerY(numLower) = .Lower
                                End If
                            End If
                        End With
                    Next
                    ' Because `>` binds tighter than `Or`, this is numUpper Or (numLower > 0);
                    ' True becomes -1, so the test holds whenever either count is nonzero, since
                    ' counts are never negative.
                    If numUpper Or numLower > 0 Then
                        ' Trimming sets each upper bound to the count, so FillBetweenCurves
                        ' receives arrays whose last index equals numUpper or numLower, with slot
                        ' 0 unused.
                        ReDim Preserve upperX(numUpper)
                        ReDim Preserve upperY(numUpper)
                        ReDim Preserve lowerX(numLower)
                        ReDim Preserve lowerY(numLower)
                        ' The fill style comes from the group index together with the line's shade
                        ' setting, so group 1 and group 2 can be filled differently.
                        fillFormat = AxisHelper.SelectFillFormat(groupIndex, plotLine.PlotLineShade)
                        AxisHelper.FillBetweenCurves(numUpper, numLower, upperX, upperY, lowerX, lowerY, fillFormat, meta, g)
                    End If
                End With
            Next
            ' Shrinking to a single slot drops the last group's point buffers once all groups are
            ' drawn.
            ReDim upperX(0)
            ReDim lowerX(0)
            ReDim upperY(0)
            ReDim lowerY(0)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Draws two bands per group from two separate plot lines, in two passes of the Do loop. Pass
    ''' one fills between upperLine's Upper curve and lowerLine's Lower curve. Pass two fills
    ''' between upperLine's Lower curve and lowerLine's Upper curve. Groups are matched by index, so
    ''' lowerLine needs at least as many groups as upperLine; otherwise the exception ends drawing
    ''' silently.
    ''' </summary>
    Private Sub DrawShadedBands(ByRef upperLine As QCPlotLineDataType, ByRef lowerLine As QCPlotLineDataType, ByRef plotLine As QCPlotLineType, ByRef meta As LegendStructures.MetaType, ByRef g As Graphics)
        Dim fillFormat As LegendStructures.FillFormatStructure
        Dim numLower, numUpper As Integer
        Dim firstPass As Boolean
        Dim lowerX(), upperX(), lowerY(), upperY() As Double
        Dim groupIndex, pointIndex, lowerIndex As Integer
        Try
            firstPass = True
            Do
                For groupIndex = 1 To upperLine.NumGroups
                    numUpper = 0
                    numLower = 0
                    With upperLine.Groups(groupIndex)
                        ' Each pass reuses the same four arrays with their roles swapped. Here
                        ' upperLine feeds the upper arrays on pass one and the lower arrays on
                        ' pass two.
                        If firstPass Then
                            ReDim upperX(.NumDataPoints)
                            ReDim upperY(.NumDataPoints)
                        Else
                            ReDim lowerX(.NumDataPoints)
                            ReDim lowerY(.NumDataPoints)
                        End If
                        For pointIndex = 1 To .NumDataPoints
                            With .XYData(pointIndex)
                                If .X <> -1.7E+308 Then
                                    If firstPass Then
                                        If .Upper <> -1.7E+308 Then
                                            numUpper += 1
                                            upperX(numUpper) = .X
                                            upperY(numUpper) = .Upper
                                        End If
                                    ElseIf .Lower <> -1.7E+308 Then
                                        numLower += 1
                                        lowerX(numLower) = .X
                                        lowerY(numLower) = .Lower
                                    End If
                                End If
                            End With
                        Next
                    End With
                    ' The same group index is read from lowerLine. It fills whichever pair of
                    ' arrays upperLine did not fill in this pass.
                    With lowerLine.Groups(groupIndex)
                        If firstPass Then
                            ReDim lowerX(.NumDataPoints)
                            ReDim lowerY(.NumDataPoints)
                        Else
                            ReDim upperX(.NumDataPoints)
                            ReDim upperY(.NumDataPoints)
                        End If
                        For lowerIndex = 1 To .NumDataPoints
                            With .XYData(lowerIndex)
                                If .X <> -1.7E+308 Then
                                    If firstPass Then
                                        If .Lower <> -1.7E+308 Then
                                            numLower += 1
                                            lowerX(numLower) = .X
                                            lowerY(numLower) = .Lower
                                        End If
                                    ElseIf .Upper <> -1.7E+308 Then
                                        numUpper += 1
                                        upperX(numUpper) = .X
                                        upperY(numUpper) = .Upper
                                    End If
                                End If
                            End With
                        Next
                    End With
                    ' Same precedence as in DrawPlotLineGroups: the fill runs when either count is
                    ' nonzero.
                    If numUpper Or numLower > 0 Then
                        ReDim Preserve upperX(numUpper)
                        ReDim Preserve upperY(numUpper)
                        ReDim Preserve lowerX(numLower)
                        ReDim Preserve lowerY(numLower)
                        fillFormat = AxisHelper.SelectFillFormat(groupIndex, plotLine.PlotLineShade)
                        AxisHelper.FillBetweenCurves(numUpper, numLower, upperX, upperY, lowerX, lowerY, fillFormat, meta, g)
                    End If
                Next
                ' The loop runs exactly twice: the first iteration clears firstPass, and the
                ' second exits here.
                If Not firstPass Then Exit Do
                firstPass = False
            Loop
            ReDim upperX(0)
            ReDim lowerX(0)
            ReDim upperY(0)
            ReDim lowerY(0)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the label text for each group's center, lower and upper values at one fixed X
    ''' position, LabelsLoc. It does so only when the reference-value settings are active. showLower
    ''' = False suppresses only the lower label.
    ''' </summary>
    Private Sub DrawLineLabels(ByRef lineData As QCPlotLineDataType, ByRef refVals As LegendStructures.RefValsStructure, ByRef meta As LegendStructures.MetaType, ByRef g As Graphics, Optional ByVal showLower As Boolean = True)
        If refVals.Active = ZENDEZO.Enums._YesNo.Yes Then
            Dim xPos, yPos As Double
            Dim groupIndex As Integer
            For groupIndex = 1 To lineData.NumGroups
                With lineData.Groups(groupIndex)
                    xPos = refVals.LabelsLoc
                    If .LabelY.IsInRange Then
                        ' Converts a data value to a drawing Y with the current Y axis' linear
                        ' mapping. For example, slope -2, intercept 400 and value 50 give yPos
                        ' 300, which CInt then rounds to an integer pixel.
                        yPos = .LabelY.Value * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex)
                        ' RefVals(0)'s text object serves as a shared template, and its Text is
                        ' overwritten before each draw. Because refVals is ByRef, the caller is
                        ' left holding the last label drawn.
                        refVals.RefVals(0).RefValTxt.Text = .LabelY.Text
                        PlotFormFactory.DrawTextLine(refVals.RefVals(0).RefValTxt, refVals.MaxTextWidth, .LabelY.Height, CInt(xPos), CInt(yPos), 1, g)
                    End If
                    If .LabelLower.IsInRange And showLower Then
                        yPos = .LabelLower.Value * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex)
                        refVals.RefVals(0).RefValTxt.Text = .LabelLower.Text
                        PlotFormFactory.DrawTextLine(refVals.RefVals(0).RefValTxt, refVals.MaxTextWidth, .LabelLower.Height, CInt(xPos), CInt(yPos), 1, g)
                    End If
                    If .LabelUpper.IsInRange Then
                        yPos = .LabelUpper.Value * meta.Slope(meta.YAxisIndex) + meta.Intercept(meta.YAxisIndex)
                        refVals.RefVals(0).RefValTxt.Text = .LabelUpper.Text
                        PlotFormFactory.DrawTextLine(refVals.RefVals(0).RefValTxt, refVals.MaxTextWidth, .LabelUpper.Height, CInt(xPos), CInt(yPos), 1, g)
                    End If
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Packages the plot inputs into a QCPlotInType and renders the chart. spParms and the lineData
    ''' array are cloned, so later edits to the caller's array do not change the array held by
    ''' plotIn. The plot's kind is set before its settings are parsed from inString.
    ''' </summary>
    Private Sub StartPlotWorker(ByRef kind As ChartKind, ByRef spParms As LegendStructures.SpInParmsType, ByRef lineData() As QCPlotLineDataType, ByRef inString As String, ByRef numStages As Integer, ByRef stageString As String, Optional ByRef singleValFlag As Integer = 0)
        Dim plotIn As QCPlotInType
        Dim worker As New System.ComponentModel.BackgroundWorker
        Dim plot As QCPlotType
        plotIn.SPL = CType(spParms.Clone(), LegendStructures.SpInParmsType)
        plotIn.LineData = CType(lineData.Clone(), QCPlotLineDataType())
        plotIn.InString = inString
        plotIn.NumStages = numStages
        plotIn.StageString = stageString
        plotIn.SingleValFlag = singleValFlag
        plot.PlotType = kind
        plot.ParseSettings(inString)
        RenderChart(plotIn, plot, worker, singleValFlag)
    End Sub

    ''' <summary>
    ''' Full form that all overloads call. It appends a point only when X is present and at least
    ''' one of Y, Lower or Upper is present; otherwise the call changes nothing beyond first-use
    ''' initialization.
    ''' </summary>
    Friend Sub AddDataPoint(ByVal x As Double, ByVal y As Double, ByVal lower As Double, ByVal upper As Double, ByVal xyOutOfControl As Boolean, ByVal lowerOutOfControl As Boolean, ByVal upperOutOfControl As Boolean, ByRef points As QCPlotPointArrayType, Optional ByVal runsValue As Integer = 0, Optional ByVal rowLabel As String = "", Optional ByVal dataLabel As String = "", Optional ByVal dataPointLabel As String = "")
        ' Lazy setup: a points structure that was never initialized is reset on first use, so
        ' callers can pass a fresh one.
        If Not points.IsInitialized Then
            points.ResetData()
        End If
        If x <> -1.7E+308 And (y <> -1.7E+308 Or lower <> -1.7E+308 Or upper <> -1.7E+308) Then
            ' The count is incremented before the store, which keeps data 1-based. When the array
            ' is full it grows with 30 spare slots: with an upper bound of 10, point 11 triggers a
            ' resize to bound 41.
            points.NumDataPoints += 1
            If points.NumDataPoints > points.XYData.GetUpperBound(0) Then
                ReDim Preserve points.XYData(points.NumDataPoints + 30)
            End If
            points.XYData(points.NumDataPoints).X = x
            points.XYData(points.NumDataPoints).Y = y
            points.XYData(points.NumDataPoints).Lower = lower
            points.XYData(points.NumDataPoints).Upper = upper
            points.XYData(points.NumDataPoints).XYOutofControl = xyOutOfControl
            points.XYData(points.NumDataPoints).LowerOutofControl = lowerOutOfControl
            points.XYData(points.NumDataPoints).UpperOutofControl = upperOutOfControl
            points.XYData(points.NumDataPoints).RunsValue = runsValue
            ' Label defaults chain: an empty rowLabel becomes the X text (x = 3 gives "3"), and an
            ' empty dataLabel then takes that rowLabel. dataPointLabel has no default.
            If rowLabel = "" Then
                rowLabel = CStr(x)
            End If
            points.XYData(points.NumDataPoints).RowLabel = rowLabel
            If dataLabel = "" Then
                dataLabel = rowLabel
            End If
            points.XYData(points.NumDataPoints).DataLabel = dataLabel
            points.XYData(points.NumDataPoints).DataPointLabel = dataPointLabel
            ' X updates the X range, while Y, Lower and Upper all feed one shared Y range, so
            ' limit values widen the same Y extent as the data.
            SpecialFunctions.AdjustLimit(x, points.XMinMax.Min, points.XMinMax.Max)
            SpecialFunctions.AdjustLimit(y, points.YMinMax.Min, points.YMinMax.Max)
            SpecialFunctions.AdjustLimit(lower, points.YMinMax.Min, points.YMinMax.Max)
            SpecialFunctions.AdjustLimit(upper, points.YMinMax.Min, points.YMinMax.Max)
        End If
    End Sub

    ''' <summary>
    ''' A single out-of-control flag marks the Y value; both limit flags are passed as False and no
    ''' data point label is set.
    ''' </summary>
    Friend Sub AddDataPoint(ByVal x As Double, ByVal y As Double, ByVal lower As Double, ByVal upper As Double, ByVal outOfControl As Boolean, ByRef points As QCPlotPointArrayType, Optional ByVal runsValue As Integer = 0, Optional ByVal rowLabel As String = "")
        AddDataPoint(x, y, lower, upper, outOfControl, False, False, points, runsValue, rowLabel, "", "")
    End Sub

    ''' <summary>
    ''' Same as the previous overload, but it also passes a per-point label.
    ''' </summary>
    Friend Sub AddDataPointWithLabels(ByVal x As Double, ByVal y As Double, ByVal lower As Double, ByVal upper As Double, ByVal outOfControl As Boolean, ByRef points As QCPlotPointArrayType, Optional ByVal runsValue As Integer = 0, Optional ByVal rowLabel As String = "", Optional ByVal dataPointLabel As String = "")
        AddDataPoint(x, y, lower, upper, outOfControl, False, False, points, runsValue, rowLabel, "", dataPointLabel)
    End Sub

    ''' <summary>
    ''' Y-only point: Lower and Upper are stored as missing, so the point is added only if both X
    ''' and Y are present.
    ''' </summary>
    Friend Sub AddDataPoint(ByVal x As Double, ByVal y As Double, ByVal outOfControl As Boolean, ByRef points As QCPlotPointArrayType, Optional ByVal runsValue As Integer = 0, Optional ByVal rowLabel As String = "", Optional ByVal dataLabel As String = "")
        AddDataPoint(x, y, -1.7E+308, -1.7E+308, outOfControl, False, False, points, runsValue, rowLabel, dataLabel, "")
    End Sub

    ''' <summary>
    ''' Y-only point that also takes a data label and a per-point label.
    ''' </summary>
    Friend Sub AddDataPointWithLabels(ByVal x As Double, ByVal y As Double, ByVal outOfControl As Boolean, ByRef points As QCPlotPointArrayType, Optional ByVal runsValue As Integer = 0, Optional ByVal rowLabel As String = "", Optional ByVal dataLabel As String = "", Optional ByVal dataPointLabel As String = "")
        AddDataPoint(x, y, -1.7E+308, -1.7E+308, outOfControl, False, False, points, runsValue, rowLabel, dataLabel, dataPointLabel)
    End Sub

    ''' <summary>
    ''' Plain X/Y point with no flags or labels. The row and data labels fall back to the X text.
    ''' </summary>
    Friend Sub AddDataPoint(ByVal x As Double, ByVal y As Double, ByRef points As QCPlotPointArrayType)
        AddDataPoint(x, y, -1.7E+308, -1.7E+308, False, False, False, points, 0, "", "", "")
    End Sub

    ''' <summary>
    ''' Limits-only point: Y is stored as missing, so the point is kept when Lower or Upper is
    ''' present.
    ''' </summary>
    Friend Sub AddDataPoint(ByVal x As Double, ByVal lower As Double, ByVal upper As Double, ByRef points As QCPlotPointArrayType)
        AddDataPoint(x, -1.7E+308, lower, upper, False, False, False, points, 0, "", "", "")
    End Sub

    ''' <summary>
    ''' Limits-only point whose lower and upper bounds each carry their own out-of-control flag.
    ''' </summary>
    Friend Sub AddLimitDataPoint(ByVal x As Double, ByVal lower As Double, ByVal upper As Double, ByVal lowerOutOfControl As Boolean, ByVal upperOutOfControl As Boolean, ByRef points As QCPlotPointArrayType, Optional ByVal rowLabel As String = "")
        AddDataPoint(x, -1.7E+308, lower, upper, False, lowerOutOfControl, upperOutOfControl, points, 0, rowLabel, "", "")
    End Sub

    ''' <summary>
    ''' Like AddLimitDataPoint, but it also passes a per-point label.
    ''' </summary>
    Friend Sub AddLimitDataPointWithLabels(ByVal x As Double, ByVal lower As Double, ByVal upper As Double, ByVal lowerOutOfControl As Boolean, ByVal upperOutOfControl As Boolean, ByRef points As QCPlotPointArrayType, Optional ByVal rowLabel As String = "", Optional ByVal dataPointLabel As String = "")
        AddDataPoint(x, -1.7E+308, lower, upper, False, lowerOutOfControl, upperOutOfControl, points, 0, rowLabel, "", dataPointLabel)
    End Sub

    ''' <summary>
    ''' Appends a note built from string-table text and the plot title to the panel's notes box,
    ''' then does nothing more unless enabled is positive. In that case it records a new metafile
    ''' name, may run the interactive plot form, and always finishes by rendering through
    ''' StartPlotWorker with the panel's current input string.
    ''' </summary>
    Friend Sub EditQcPlot(ByRef kind As ChartKind, ByRef enabled As Integer, ByRef lineData() As QCPlotLineDataType, ByRef labels As LegendStructures.LabelSubstitutesType, ByRef inputPanelIndex As Integer, ByRef interactivePanelIndex As Integer, ByRef numMetaFiles As Integer, ByRef metaFileNames() As String, ByRef numStages As Integer, ByRef stageString As String, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm, Optional ByRef singleValFlag As Integer = 0)
        Dim note As String = StringTable.ReadString(569322) & labels.LabelT & StringTable.ReadString(233913)
        note = ListSamples.ReplaceIgnoreCase(note, StringTable.ReadString(569374), StringTable.ReadString(131610))
        Dim spParms As LegendStructures.SpInParmsType
        With panel
            StyleMapper.AppendLine(.RichTextBox_Notes, note)
        End With
        If enabled > 0 Then
            spParms.Labels = CType(labels.Clone(), LegendStructures.LabelSubstitutesType)
            ' metaFileNames grows by one slot per call and stays 1-based, so the new name always
            ' sits at index numMetaFiles, which the caller sees through ByRef.
            numMetaFiles += 1
            ReDim Preserve metaFileNames(numMetaFiles)
            metaFileNames(numMetaFiles) = PathHelper.CombinePath(StringTable.ReadString(570933), StringTable.ReadString(565155))
            spParms.MetaFileName = metaFileNames(numMetaFiles)
            spParms.EditInteractive = CInt(panelObjects(interactivePanelIndex).V(0))
            spParms.Formtype = ZENDEZO.Enums._FormType.QCPlotFrm
            spParms.GraphicsInitType = 2
            ' The interactive form is shown only when the panel's interactive setting is nonzero
            ' and the global settings are not marked as saved; otherwise rendering uses the stored
            ' input unchanged.
            If spParms.EditInteractive <> 0 And Not GlobalSettings.IsSaved Then
                AppHost.Forms.GetQCPlotFrm().Plot.PlotType = kind
                With AppHost.Forms.GetQCPlotFrm()
                    .PlotInput.SPL = CType(spParms.Clone(), LegendStructures.SpInParmsType)
                    .PlotInput.InString = CStr(panelObjects(inputPanelIndex).V(0))
                    .PlotInput.LineData = CType(lineData.Clone(), QCPlotLineDataType())
                    .PlotInput.NumStages = numStages
                    .PlotInput.StageString = stageString
                    .PlotInput.SingleValFlag = singleValFlag
                    Dim result As DialogResult = AppHost.Forms.GetQCPlotFrm().ShowDialog()
                    ' The form's edited input string is copied back into the panel object only
                    ' when the form reports no pending changes. Rendering below then reads that
                    ' updated panel value.
                    If Not AppHost.Forms.GetQCPlotFrm()._hasChanges Then
                        panelObjects(inputPanelIndex).V(0) = .PlotInput.InString
                    End If
                End With
                AppHost.Forms.GetQCPlotFrm().Dispose()
            End If
            ' The panel value passed here is the one after any copy-back above, so an interactive
            ' edit reaches the rendered chart.
            StartPlotWorker(kind, spParms, lineData, panelObjects(inputPanelIndex).V(0), numStages, stageString, singleValFlag)
        End If
    End Sub

#Region "Structures"

    <Serializable(), StructLayout(LayoutKind.Sequential)> _
    Partial Structure QCPlotType
        Implements ICloneable

        ''' <summary>
        ''' A value type, so assigning a QCPlotType copies these fields, but its arrays and the
        ''' Metafile remain shared references between copies unless they are cloned.
        ''' </summary>
        Public Version As Integer
        Public Axis() As LegendStructures.AxisParmsType
        Public Ex As LegendStructures.DataLimitsType   'plot limits specified by user (for Axis type NonLog only)
        Public GridLine1() As LegendStructures.Line1Type
        Public GridLine2() As LegendStructures.Line1Type
        Public GridLineStage() As LegendStructures.Line1Type
        Public Line() As LegendStructures.ActiveLineStructure
        Public Labs As LegendStructures.TitlesStructure
        Public Legend As LegendStructures.LegendType
        Public Meta As LegendStructures.MetaType
        ''' <summary>
        ''' Holds a live Metafile object alongside MFName, so a copy of the structure refers to the
        ''' same image instance.
        ''' </summary>
        Public MetafileImage As System.Drawing.Imaging.Metafile
        Public MFName As String
        Public NumItems As Integer
        Public NumLines As Integer
        Public NumOrder As Integer
        Public NumSyms As Integer
        Public NumSymRefs As Integer    'number of sets of single values that will be plotted
        Public Order() As Integer
        Public SubOrderIndexes() As Integer
        Public SubOrder() As Integer  'allows lines to be drawn in an order other than the order input
        Public PD As QCPlotDataType
        'Plot lines are lines that are defined by point per subgroup or grouping variable.
        'Plot lines contain: upper bound values, lower bound values, counts,
        'labels to be displayed for each line.
        Public NumExtraLines As Integer
        ''' <summary>
        ''' The extra-line arrays sit beside the NumExtraLines count and the ExtraSymbols group;
        ''' counts and arrays are separate fields, so each count is kept in step by whatever code
        ''' fills the arrays.
        ''' </summary>
        Public ExtraLines() As LegendStructures.ExtraLineStructure
        Public ExtraLineAddEnds() As LegendStructures.LineAddEndsType
        Public ExtraSymbols As LegendStructures.SymbolGroupsStructure
        Public NumPlotLines As Integer
        Public PlotLines() As QCPlotLineType
        Public InControlSymbol As LegendStructures.SymbolStructure
        Public OutofControlSymbol As LegendStructures.SymbolStructure
        Public RawDataSymbol As LegendStructures.SymbolStructure
        Public ShowMeanSymbols As ZENDEZO.Enums._YesNo
        Public ShowRawDataSymbols As ZENDEZO.Enums._YesNo
        Public DataLabel As LegendStructures.TextLineStructure
        Public DataLabelPosition As LabelPlacement
        Public DataPointLabel As LegendStructures.TextLineStructure
        Public DataPointLabelPosition As LabelPlacement
        Public ShowLabelOutsideLimits As ZENDEZO.Enums._YesNo
        Public ShowLabelRuns As ZENDEZO.Enums._YesNo
        Public LineValLabs As LegendStructures.RefValsStructure
        ''' <summary>
        ''' StartPlotWorker and EditQcPlot assign this from their ChartKind argument, the former
        ''' before the settings string is parsed.
        ''' </summary>
        Public PlotType As ChartKind       'what type of plot this is
        Public DataType As DataKind
        Public MaxDataIndex As Integer
        Public NumOrderDisplayed As Integer
        Public SmallDataSyms As Boolean
        Public DataBounds As LegendStructures.DataLimitsType
        Public YNumFormat As ZENDEZO.Enums._NumFormatCategory
        Public XNumFormat As ZENDEZO.Enums._NumFormatCategory
        Public ActiveLines() As Integer
        Public XDisplayIndexes As Boolean
    End Structure

#End Region

End Module
End Namespace
