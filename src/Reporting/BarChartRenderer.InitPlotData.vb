' Fills a box-plot input structure with bar-chart data in four layouts: one value per group, one
' value per cell of a two-factor grid, and raw rows tagged with one or two group indexes. It can
' then let the user edit the chart settings before rendering. Each Init routine sizes the name
' arrays and the XYData point array with upper bounds equal to the counts, so index 0 is left
' unused and every loop runs from 1. Each Init routine finishes by setting the axis and title
' labels and then calling LoadVariableInfo. The filled structure goes to ShowPlotEditor, which
' numbers the plot, records a metafile name, may take a settings string back from the editor
' dialog, and hands off to RunPlotWorker, which builds a BarChartStructure from that string and
' calls Render.
Imports System.ComponentModel
Imports ZENDEZO

Namespace Reporting
Partial Module BarChartRenderer

    ''' <summary>
    ''' Builds one point per group, where group g gets X = g and Y = values(g), so values and
    ''' groupNames need entries at 1 through numGroups. With numGroups = 3 the point array has upper
    ''' bound 3 and points 1 to 3 sit at X 1, 2 and 3. There is a single second-level group, so Grp2
    ''' is always 1 and NumRows equals NumGroups.
    ''' </summary>
    Friend Sub InitOneWayData(ByVal numGroups As Integer, ByVal values As Double(), ByVal groupNames As String(), ByVal xLabel As String, ByVal yLabel As String, ByVal title As String, ByVal title2 As String, ByRef plotIn As LegendDrawing.BoxPlotInStructure, Optional ByVal labelOption As Integer = 0)

        plotIn.XYData = New LegendStructures.PlotArrayType(numGroups) {}
        plotIn.SPL.NumGroups = numGroups
        plotIn.SPL.NumGrp1s = plotIn.SPL.NumGroups
        plotIn.SPL.NumGrp2s = 1
        plotIn.SPL.NumRows = plotIn.SPL.NumGroups
        ReDim plotIn.SPL.GroupName(plotIn.SPL.NumGroups)
        ReDim plotIn.SPL.Grp1Name(plotIn.SPL.NumGrp1s)
        ' Grp2Name gets upper bound 1, but no name is written into it here.
        ReDim plotIn.SPL.Grp2Name(plotIn.SPL.NumGrp2s)
        Dim grp As Integer
        For grp = 1 To plotIn.SPL.NumGroups
            plotIn.SPL.GroupName(grp) = groupNames(grp)
            plotIn.SPL.Grp1Name(grp) = groupNames(grp)
            With plotIn.XYData(grp)
                .Grp1 = grp
                .Grp2 = 1
                .Group = grp
                .Y = values(grp)
                .X = grp
            End With
        Next grp

        plotIn.SPL.Labels.LabelX = xLabel
        plotIn.SPL.Labels.LabelY = yLabel
        ' The group axis reuses the X label, since with one factor the groups lie along X.
        plotIn.SPL.Labels.GroupLabel = plotIn.SPL.Labels.LabelX
        plotIn.SPL.Labels.LabelT = title
        plotIn.SPL.Labels.TextLabel2 = title2
        ' Called only after every label field is assigned, the same order each Init routine in
        ' this file keeps.
        plotIn.SPL.Labels.LoadVariableInfo(0, labelOption, 0)

    End Sub

    ''' <summary>
    ''' Lays out a full numGrp1s by numGrp2s grid with one point per cell, taking Y from
    ''' values(level1, level2) with both indexes starting at 1. Cells are numbered row by row in
    ''' groupIndex, with level2 varying fastest, so with 2 by 3 levels cell (2, 1) is group 4 and
    ''' cell (2, 3) is group 6. X is the first-level index, so all cells of one first-level group
    ''' share an X position.
    ''' </summary>
    Friend Sub InitTwoWayData(ByVal numGrp1s As Integer, ByVal numGrp2s As Integer, ByVal values As Double(,), ByVal grp1Names As String(), ByVal grp2Names As String(), ByVal xLabel As String, ByVal yLabel As String, ByVal groupLabel As String, ByVal title As String, ByVal title2 As String, ByRef plotIn As LegendDrawing.BoxPlotInStructure, Optional ByVal labelOption As Integer = 0)

        plotIn.SPL.NumGroups = numGrp1s * numGrp2s
        plotIn.SPL.NumGrp1s = numGrp1s
        plotIn.SPL.NumGrp2s = numGrp2s
        plotIn.SPL.NumRows = plotIn.SPL.NumGroups
        ReDim plotIn.SPL.GroupName(plotIn.SPL.NumGroups)
        ReDim plotIn.SPL.Grp1Name(plotIn.SPL.NumGrp1s)
        ReDim plotIn.SPL.Grp2Name(plotIn.SPL.NumGrp2s)
        Dim groupIndex As Integer = 0

        plotIn.XYData = New LegendStructures.PlotArrayType(numGrp1s * numGrp2s) {}
        Dim level1 As Integer
        For level1 = 1 To numGrp1s
            plotIn.SPL.Grp1Name(level1) = grp1Names(level1)
            Dim level2 As Integer
            For level2 = 1 To numGrp2s
                groupIndex += 1
                ' GroupName is indexed by level2 here, so only entries 1 through numGrp2s receive
                ' names, all second-level ones, and each outer pass rewrites the same values.
                plotIn.SPL.GroupName(level2) = grp2Names(level2)
                plotIn.SPL.Grp2Name(level2) = grp2Names(level2)
                With plotIn.XYData(groupIndex)
                    .Grp1 = level1
                    .Grp2 = level2
                    .Group = groupIndex
                    .Y = values(level1, level2)
                    .X = level1
                End With
            Next level2
        Next level1

        plotIn.SPL.Labels.LabelX = xLabel
        plotIn.SPL.Labels.LabelY = yLabel
        ' Unlike the one-way layout, the group label comes from its own argument rather than from
        ' the X label.
        plotIn.SPL.Labels.GroupLabel = groupLabel
        plotIn.SPL.Labels.LabelT = title
        plotIn.SPL.Labels.TextLabel2 = title2
        plotIn.SPL.Labels.LoadVariableInfo(0, labelOption, 0)

    End Sub

    ''' <summary>
    ''' Same grid layout and cell numbering as InitTwoWayData; the only difference is that the extra
    ''' title goes into TextLabel3 instead of TextLabel2.
    ''' </summary>
    Friend Sub InitTwoWayDataLabel3(ByVal numGrp1s As Integer, ByVal numGrp2s As Integer, ByVal values As Double(,), ByVal grp1Names As String(), ByVal grp2Names As String(), ByVal xLabel As String, ByVal yLabel As String, ByVal groupLabel As String, ByVal title As String, ByVal title3 As String, ByRef plotIn As LegendDrawing.BoxPlotInStructure, Optional ByVal labelOption As Integer = 0)

        plotIn.SPL.NumGroups = numGrp1s * numGrp2s
        plotIn.SPL.NumGrp1s = numGrp1s
        plotIn.SPL.NumGrp2s = numGrp2s
        plotIn.SPL.NumRows = plotIn.SPL.NumGroups
        ReDim plotIn.SPL.GroupName(plotIn.SPL.NumGroups)
        ReDim plotIn.SPL.Grp1Name(plotIn.SPL.NumGrp1s)
        ReDim plotIn.SPL.Grp2Name(plotIn.SPL.NumGrp2s)
        Dim groupIndex As Integer = 0

        plotIn.XYData = New LegendStructures.PlotArrayType(numGrp1s * numGrp2s) {}
        Dim level1 As Integer
        For level1 = 1 To numGrp1s
            plotIn.SPL.Grp1Name(level1) = grp1Names(level1)
            Dim level2 As Integer
            For level2 = 1 To numGrp2s
                groupIndex += 1
                plotIn.SPL.GroupName(level2) = grp2Names(level2)
                plotIn.SPL.Grp2Name(level2) = grp2Names(level2)
                With plotIn.XYData(groupIndex)
                    .Grp1 = level1
                    .Grp2 = level2
                    .Group = groupIndex
                    .Y = values(level1, level2)
                    .X = level1
                End With
            Next level2
        Next level1

        plotIn.SPL.Labels.LabelX = xLabel
        plotIn.SPL.Labels.LabelY = yLabel
        plotIn.SPL.Labels.GroupLabel = groupLabel
        plotIn.SPL.Labels.LabelT = title
        plotIn.SPL.Labels.TextLabel3 = title3
        plotIn.SPL.Labels.LoadVariableInfo(0, labelOption, 0)

    End Sub

    ''' <summary>
    ''' Takes raw rows rather than one value per group: row r becomes its own point with Y =
    ''' values(r) and group groupIndexes(r), so several points can share a group and an X position.
    ''' NumRows is numRows, not the group count. Group indexes are copied as given, while names
    ''' exist only for groups 1 through numGroups.
    ''' </summary>
    Friend Sub InitOneWayCounts(ByVal numRows As Integer, ByVal numGroups As Integer, ByVal values As Double(), ByVal groupIndexes As Integer(), ByVal groupNames As String(), ByVal xLabel As String, ByVal yLabel As String, ByVal title As String, ByRef plotIn As LegendDrawing.BoxPlotInStructure, Optional ByVal labelOption As Integer = 0)
        plotIn.SPL.NumGroups = numGroups
        plotIn.SPL.NumGrp1s = plotIn.SPL.NumGroups
        plotIn.SPL.NumGrp2s = 1
        plotIn.SPL.NumRows = numRows
        ReDim plotIn.SPL.GroupName(plotIn.SPL.NumGroups)
        ReDim plotIn.SPL.Grp1Name(plotIn.SPL.NumGrp1s)
        ReDim plotIn.SPL.Grp2Name(plotIn.SPL.NumGrp2s)
        Dim grp, row As Integer
        For grp = 1 To plotIn.SPL.NumGroups
            plotIn.SPL.GroupName(grp) = groupNames(grp)
            plotIn.SPL.Grp1Name(grp) = groupNames(grp)
        Next grp

        ' Sized by the row count, with upper bound numRows, so values and groupIndexes need
        ' entries at 1 through numRows and point 0 stays unused.
        plotIn.XYData = New LegendStructures.PlotArrayType(numRows) {}
        For row = 1 To numRows
            With plotIn.XYData(row)
                .Grp1 = groupIndexes(row)
                .Grp2 = 1
                .Group = .Grp1
                .Y = values(row)
                .X = .Grp1
            End With
        Next row

        plotIn.SPL.Labels.LabelX = xLabel
        plotIn.SPL.Labels.LabelY = yLabel
        plotIn.SPL.Labels.LabelT = title
        plotIn.SPL.Labels.GroupLabel = plotIn.SPL.Labels.LabelX
        plotIn.SPL.Labels.LoadVariableInfo(0, labelOption, 0)
    End Sub

    ''' <summary>
    ''' Raw-row counterpart of InitTwoWayData: each row carries its own first- and second-level
    ''' indexes, and its cell number is derived from them instead of being counted.
    ''' </summary>
    Friend Sub InitThreeWayData(ByVal numRows As Integer, ByVal numGrp1s As Integer, ByVal numGrp2s As Integer, ByVal values As Double(), ByVal grp1Indexes As Integer(), ByVal grp2Indexes As Integer(), ByVal grp1Names As String(), ByVal grp2Names As String(), ByVal xLabel As String, ByVal yLabel As String, ByVal groupLabel As String, ByVal title As String, ByVal title2 As String, ByRef plotIn As LegendDrawing.BoxPlotInStructure, Optional ByVal labelOption As Integer = 0)

        plotIn.SPL.NumGroups = numGrp1s * numGrp2s
        plotIn.SPL.NumGrp1s = numGrp1s
        plotIn.SPL.NumGrp2s = numGrp2s
        plotIn.SPL.NumRows = numRows
        ReDim plotIn.SPL.GroupName(plotIn.SPL.NumGroups)
        ReDim plotIn.SPL.Grp1Name(plotIn.SPL.NumGrp1s)
        ReDim plotIn.SPL.Grp2Name(plotIn.SPL.NumGrp2s)
        Dim level1 As Integer
        For level1 = 1 To numGrp1s
            plotIn.SPL.Grp1Name(level1) = grp1Names(level1)
            Dim level2 As Integer
            ' Second-level names do not depend on level1, so every outer pass writes the same
            ' entries.
            For level2 = 1 To numGrp2s
                plotIn.SPL.GroupName(level2) = grp2Names(level2)
                plotIn.SPL.Grp2Name(level2) = grp2Names(level2)
            Next level2
        Next level1

        Dim row As Integer
        plotIn.XYData = New LegendStructures.PlotArrayType(numRows) {}
        For row = 1 To numRows
            With plotIn.XYData(row)
                .Grp1 = grp1Indexes(row)
                .Grp2 = grp2Indexes(row)
                ' Gives the same row-major numbering as the grid loop in InitTwoWayData, with
                ' level2 varying fastest: with numGrp2s = 3, Grp1 = 2 and Grp2 = 1 give 3 * 1 + 1
                ' = 4, while Grp1 = 1 and Grp2 = 3 give 3.
                .Group = numGrp2s * (.Grp1 - 1) + .Grp2
                .Y = values(row)
                .X = .Grp1
            End With
        Next row

        plotIn.SPL.Labels.LabelX = xLabel
        plotIn.SPL.Labels.LabelY = yLabel
        plotIn.SPL.Labels.GroupLabel = groupLabel
        plotIn.SPL.Labels.LabelT = title
        plotIn.SPL.Labels.TextLabel2 = title2
        plotIn.SPL.Labels.LoadVariableInfo(0, labelOption, 0)
    End Sub

    ''' <summary>
    ''' Does nothing when count is 0 or less, leaving plotNumber and metaFileNames unchanged.
    ''' Otherwise it takes the next plot number, notes the plot in the panel's notes box, fills the
    ''' metafile and form settings, optionally runs the editor, and renders from inString, which is
    ''' ByRef so the caller also sees any text taken back from the editor.
    ''' </summary>
    Friend Sub ShowPlotEditor(ByVal formType As Enums._FormType, ByVal plotType As PlotKind, ByVal count As Integer, ByRef plotIn As LegendDrawing.BoxPlotInStructure, ByRef plotNumber As Integer, ByRef metaFileNames As String(), ByRef inString As String, ByVal editInteractive As Integer, ByRef panel As PanelFrm, Optional ByVal showEditor As Boolean = True)

        If count > 0 Then
            plotNumber += 1
            ' Preserve keeps the names of earlier plots while the upper bound follows plotNumber,
            ' so starting from plotNumber 0 the first plot lands at index 1.
            ReDim Preserve metaFileNames(plotNumber)

            ' Each plot kind picks its own note text and path pair, and Third and Fourth share
            ' one; any other value leaves the new entry as Nothing, which is still copied into
            ' MetaFileName below.
            Select Case plotType
                Case PlotKind.First
                    With panel
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(565099) & CStr(plotNumber))
                    End With
                    metaFileNames(plotNumber) = PathHelper.CombinePath(StringTable.ReadString(565138), StringTable.ReadString(565155))
                Case PlotKind.Second
                    With panel
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(565162) & CStr(plotNumber))
                    End With
                    metaFileNames(plotNumber) = PathHelper.CombinePath(StringTable.ReadString(565231), StringTable.ReadString(565155))
                Case PlotKind.Fourth, PlotKind.Third
                    With panel
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(565254) & CStr(plotNumber))
                    End With
                    metaFileNames(plotNumber) = PathHelper.CombinePath(StringTable.ReadString(565293), StringTable.ReadString(565155))
            End Select

            plotIn.SPL.EditInteractive = editInteractive
            plotIn.SPL.MetaFileName = metaFileNames(plotNumber)
            plotIn.SPL.Formtype = formType
            plotIn.SPL.GraphicsInitType = 2

            ' The editor opens only when showEditor is set, the global saved flag is off and
            ' EditInteractive is nonzero; in every other case rendering uses the caller's inString
            ' unchanged.
            If showEditor And Not GlobalSettings.IsSaved Then
                If plotIn.SPL.EditInteractive <> 0 Then
                    With AppHost.Forms.BarChartFrm
                        AppHost.Forms.BarChartFrm.FormType = formType
                        AppHost.Forms.BarChartFrm.Chart.PlotType = plotType
                        ' The dialog receives clones rather than plotIn's own objects, and of
                        ' everything it holds only InString is read back below.
                        .BoxPlot.SPL = CType(plotIn.SPL.Clone, LegendStructures.SpInParmsType)
                        .BoxPlot.InString = inString
                        .BoxPlot.XYData = CType(plotIn.XYData.Clone, LegendStructures.PlotArrayType())
                        .BoxPlot.YMinMax = CType(plotIn.YMinMax.Clone, LogLinearModels.MinMaxType)
                        Dim dw As System.Windows.Forms.DialogResult = AppHost.Forms.BarChartFrm.ShowDialog()
                        ' The settings string is taken back only when the form's _isDirty flag is
                        ' false after the modal dialog closes; the dialog result stored in dw is
                        ' not consulted.
                        If Not AppHost.Forms.BarChartFrm._isDirty Then
                            inString = .BoxPlot.InString
                        End If
                        AppHost.Forms.BarChartFrm.Dispose()
                    End With
                End If
            End If

            ' Assigned whether or not the editor ran, because RunPlotWorker reads the chart
            ' settings only from plotIn.InString.
            plotIn.InString = inString

            RunPlotWorker(formType, plotType, plotIn)
        End If
    End Sub

    ''' <summary>
    ''' Builds chart settings from plotIn.InString for the given form type and renders with a
    ''' BackgroundWorker created fresh for each call. Because chart is a Structure local, it starts
    ''' from default field values before PlotType and LoadFromParts fill it.
    ''' </summary>
    Private Sub RunPlotWorker(ByVal formType As Enums._FormType, ByVal plotType As PlotKind, ByRef plotIn As LegendDrawing.BoxPlotInStructure)
        Dim chart As BarChartStructure
        Dim worker As New BackgroundWorker
        chart.PlotType = plotType
        Call chart.LoadFromParts(formType, plotIn.InString)
        Render(plotIn, chart, worker)
    End Sub

    <Serializable> _
    Partial Public Structure BarChartStructure
        Implements ICloneable

        ''' <summary>
        ''' Holds the settings of one bar chart, filled by LoadFromParts in RunPlotWorker. As a
        ''' Structure it copies by value, but its array and Metafile fields are references, so a
        ''' plain copy shares those objects with the original.
        ''' </summary>
        Dim AxisScale As Enums._ParetoScale

        Dim BoxData As LegendStructures.BoxDataType

        Dim MetafileImage As System.Drawing.Imaging.Metafile
        Dim MFName As String
        Dim NumExtraLines As Integer

        Dim NumItems As Integer
        Dim NumSymRefs As Integer

        Dim OtherActive As Integer
        Dim OtherLabel As String
        Dim OtherValue As String
        Dim SortOrder As Enums._SortOrder

        Dim NumExtensionLines As Integer
        Dim ExtensionLines As LegendStructures.ExtraLineStructure()
        Dim ExtensionLineAddEnds As LegendStructures.LineAddEndsType()

        Dim NumObjects As Integer
        Dim ObjOrder As Integer()
        Dim Xfactor As Double
        Dim Yfactor As Double
        Dim BarFillToValue As Double

        Dim BarFillDirection As Enums._BarFillDirection
    End Structure

End Module
End Namespace
