' Turns curve-fit group data, or paired X and Y arrays, into a 1-based array of plot points and a
' filled parameter block, then passes both to RenderPlotMetafile. The four Show routines differ in
' where points come from, how each point is weighted and labelled, and which metafile list
' receives the new file name. RenderPlotMetafile appends a line to the host's rich text box and
' adds a metafile path to that list. It can show the CFPlotFrm dialog for editing, then calls
' StartScatterPlot. The plot count and name list are passed ByRef, so each rendered plot grows the
' caller's own list.
Namespace Reporting
Partial Module CurveModels
    ''' <summary>
    ''' Plots every usable observation of groups 1 to fit.NGrps and weights each point by its Cnt
    ''' field. Points fill plotData from index 1, so element 0 stays unused. Metafile names always
    ''' go to fit.WmfName here.
    ''' </summary>
    Public Sub ShowFitPlot(ByRef fit As RegressionModule.CFitType, ByRef groups() As RegressionModule.CFGroupType, ByRef inString As String, ByRef host As Object)
        '
        fit.FPT.GName = fit.GVarName
        '
        Dim parms As LegendStructures.SpInParmsType
        '
        parms.CurveFitFlag = 1
        ' The sum of all group sizes is an upper bound for the point array, taken before any
        ' observation is filtered out.
        parms.NumRows = 0
        For grp As Integer = 1 To fit.NGrps
            parms.NumRows = parms.NumRows + groups(grp).NumObs
        Next grp
        ' Sized 0 to NumRows so that slots 1 to NumRows can hold every observation; groups of 3
        ' and 2 observations give indices 0 to 5.
        Dim plotData(parms.NumRows) As LegendStructures.PlotArrayType
        Dim count As Integer = 0
        For grp As Integer = 1 To fit.NGrps
            For obs As Integer = 1 To groups(grp).NumObs
                ' The observation count becomes the plot frequency, and a count of zero or less
                ' drops the point in the test below.
                Dim wt As Double = groups(grp).D(obs).Cnt
                Dim irw As Integer = groups(grp).D(obs).Row
                Dim xValue As Double
                Dim yValue As Double
                ' FuncType 1 plots raw values; any other type plots the transformed XTran and
                ' YTran values.
                If fit.FPT.FuncType = 1 Then
                    yValue = groups(grp).D(obs).yraw
                    xValue = groups(grp).D(obs).xraw
                Else
                    yValue = groups(grp).D(obs).YTran
                    xValue = groups(grp).D(obs).XTran
                End If
                ' A point is kept only if neither coordinate equals -1.7E+308 and its weight is
                ' positive; count then marks the last filled slot.
                If Not xValue = -1.7E+308 AndAlso Not yValue = -1.7E+308 AndAlso wt > 0 Then
                    count = count + 1
                    With plotData(count)
                        .X = xValue
                        .Y = yValue
                        .Group = grp
                        .F = wt
                        .W = 1
                        .Row = irw
                    End With
                End If
            Next obs
        Next grp
        '
        parms.NumRows = count
        ' Trims the unused trailing slots: with 5 observations and one rejected, count is 4 and
        ' the array becomes indices 0 to 4, matching NumRows.
        ReDim Preserve plotData(count)
        '
        parms.CurveFit = fit.Clone
        '
        parms.CurveFitGroups = groups.Clone
        ' 
        For idx As Integer = 0 To fit.NGrps
            ' Empties the observation array of each copied group, index 0 included, so the
            ' parameters carry group settings but not the per-observation data already placed in
            ' plotData.
            ReDim parms.CurveFitGroups(idx).D(0)
        Next idx
        '
        parms.Formtype = ZENDEZO.Enums._FormType.CFPlotFrm
        parms.PlotSubType = fit.FPT.PlotSubType
        parms.EditInteractive = fit.FPT.EditInteractive
        parms.VariableLabels = fit.VariableNames
        parms.Alpha = fit.Alpha
        parms.NoInt = 0
        '
        parms.Overlay = 0
        parms.ShowRadiusPct = 0
        parms.NumGroups = fit.NGrps
        parms.GraphicsInitType = 2
        parms.IndPlots = fit.GroupType
        ' GroupName is indexed 1 to NumGroups like the groups themselves, and element 0 is left
        ' unset.
        ReDim parms.GroupName(parms.NumGroups)
        For grp As Integer = 1 To fit.NGrps
            parms.GroupName(grp) = fit.GrpLabel(grp)
        Next grp
        parms.Labels = fit.FPT.Labels
        '
        RenderPlotMetafile(parms, plotData, fit.FPT.NumPlots, fit.WmfName, inString, host)
        '
    End Sub
    ''' <summary>
    ''' Follows the same flow as ShowFitPlot, but every point gets weight 1 and a text label equal
    ''' to its data row, so observations with a zero count are still plotted. The metafile target
    ''' depends on fit.NumWmf.
    ''' </summary>
    Public Sub ShowFitPlotWithText(ByRef fit As RegressionModule.CFitType, ByRef groups() As RegressionModule.CFGroupType, ByRef inString As String, ByRef host As Object)
        '
        fit.FPT.GName = fit.GVarName
        '
        Dim parms As LegendStructures.SpInParmsType
        '
        parms.CurveFitFlag = 1
        parms.NumRows = 0
        For grp As Integer = 1 To fit.NGrps
            parms.NumRows = parms.NumRows + groups(grp).NumObs
        Next grp
        Dim plotData(parms.NumRows) As LegendStructures.PlotArrayType
        Dim count As Integer = 0
        For grp As Integer = 1 To fit.NGrps
            For obs As Integer = 1 To groups(grp).NumObs
                ' With a fixed weight of 1 the wt > 0 test below always passes, so only the
                ' -1.7E+308 check can reject a point.
                Dim wt As Double = 1.0#
                Dim irw As Integer = groups(grp).D(obs).Row
                Dim xValue As Double
                Dim yValue As Double
                If fit.FPT.FuncType = 1 Then
                    yValue = groups(grp).D(obs).yraw
                    xValue = groups(grp).D(obs).xraw
                Else
                    yValue = groups(grp).D(obs).YTran
                    xValue = groups(grp).D(obs).XTran
                End If
                If Not xValue = -1.7E+308 AndAlso Not yValue = -1.7E+308 AndAlso wt > 0 Then
                    count = count + 1
                    With plotData(count)
                        .X = xValue
                        .Y = yValue
                        .Group = grp
                        .F = wt
                        .W = 1
                        .Row = irw
                        .Text = irw.ToString
                    End With
                End If
            Next obs
        Next grp
        '
        parms.NumRows = count
        ReDim Preserve plotData(count)
        '
        parms.CurveFit = fit.Clone
        '
        parms.CurveFitGroups = groups.Clone
        ' 
        For idx As Integer = 0 To fit.NGrps
            ReDim parms.CurveFitGroups(idx).D(0)
        Next idx
        '
        parms.Formtype = ZENDEZO.Enums._FormType.CFPlotFrm
        parms.PlotSubType = fit.FPT.PlotSubType
        parms.EditInteractive = fit.FPT.EditInteractive
        parms.VariableLabels = fit.VariableNames
        parms.Alpha = fit.Alpha
        parms.NoInt = 0
        '
        parms.Overlay = 0
        parms.ShowRadiusPct = 0
        parms.NumGroups = fit.NGrps
        parms.GraphicsInitType = 2
        parms.IndPlots = fit.GroupType
        ReDim parms.GroupName(parms.NumGroups)
        For grp As Integer = 1 To fit.NGrps
            parms.GroupName(grp) = fit.GrpLabel(grp)
        Next grp
        ' A clone is passed here instead of the fit's own labels object.
        parms.Labels = fit.FPT.Labels.Clone
        '
        If fit.NumWmf = 0 Then
            '
            RenderPlotMetafile(parms, plotData, fit.FPT.NumPlots, fit.WmfName, inString, host)
            '
        Else
            '
            RenderPlotMetafile(parms, plotData, fit.Wmf(fit.IdWmf).NumPlots, fit.Wmf(fit.IdWmf).WmfName, inString, host)
            '
        End If
    End Sub
    ''' <summary>
    ''' Plots one series from the parallel xValues and yValues arrays, read at indices 1 to
    ''' fit.FPT.NumRows, so both arrays need at least that many elements past index 0. Every point
    ''' goes to group 1 with weight 1 and its row number as text. Alpha comes from fit.FPT rather
    ''' than fit, and no group copies are attached.
    ''' </summary>
    Public Sub ShowScatterPlot(ByRef fit As RegressionModule.CFitType, ByVal xValues() As Double, ByVal yValues() As Double, ByRef inString As String, ByRef host As Object)
        '
        fit.FPT.GName = fit.FPT.Labels.GroupLabel
        '
        Dim parms As LegendStructures.SpInParmsType
        '
        parms.CurveFitFlag = 1
        parms.NumRows = fit.FPT.NumRows
        Dim plotData(fit.FPT.NumRows) As LegendStructures.PlotArrayType
        Dim count As Integer = 0
        For row As Integer = 1 To fit.FPT.NumRows
            Dim xValue As Double = xValues(row)
            Dim yValue As Double = yValues(row)
            ' Rows where either coordinate equals -1.7E+308 are skipped, but Row and Text keep the
            ' original row number. If rows 1, 2 and 4 are kept and row 3 is skipped, the points
            ' are labelled 1, 2 and 4.
            If Not xValue = -1.7E+308 AndAlso Not yValue = -1.7E+308 Then
                count = count + 1
                With plotData(count)
                    .X = xValue
                    .Y = yValue
                    .Group = 1
                    .F = 1
                    .W = 1
                    .Row = row
                    .Text = row.ToString
                End With
            End If
        Next row
        '
        parms.NumRows = count
        ReDim Preserve plotData(count)
        '
        parms.CurveFit = fit.Clone
        '
        parms.Formtype = ZENDEZO.Enums._FormType.CFPlotFrm
        parms.PlotSubType = fit.FPT.PlotSubType
        parms.EditInteractive = fit.FPT.EditInteractive
        parms.VariableLabels = fit.VariableNames
        parms.Alpha = fit.FPT.Alpha
        parms.NoInt = 0
        '
        parms.Overlay = 0
        parms.ShowRadiusPct = 0
        ' A single group whose display name is read from the string table.
        parms.NumGroups = 1
        parms.GraphicsInitType = 2
        parms.IndPlots = fit.GroupType
        ReDim parms.GroupName(parms.NumGroups)
        parms.GroupName(1) = StringTable.ReadString(121486)
        '
        parms.Labels = fit.FPT.Labels
        '
        If fit.NumWmf = 0 Then
            '
            RenderPlotMetafile(parms, plotData, fit.FPT.NumPlots, fit.WmfName, inString, host)
            '
        Else
            ' When fit.NumWmf is nonzero, the metafile set at IdWmf receives the new name and plot
            ' count instead of fit.WmfName.
            RenderPlotMetafile(parms, plotData, fit.Wmf(fit.IdWmf).NumPlots, fit.Wmf(fit.IdWmf).WmfName, inString, host)
        End If
        '
    End Sub
    ''' <summary>
    ''' Runs the same steps as ShowScatterPlot on the same inputs, with the same filtering, labels,
    ''' group name and metafile choice.
    ''' </summary>
    Public Sub ShowScatterPlotAgain(ByRef fit As RegressionModule.CFitType, ByVal xValues() As Double, ByVal yValues() As Double, ByRef inString As String, ByRef host As Object)
        '
        fit.FPT.GName = fit.FPT.Labels.GroupLabel
        '
        Dim parms As LegendStructures.SpInParmsType
        '
        parms.CurveFitFlag = 1
        parms.NumRows = fit.FPT.NumRows
        Dim plotData(fit.FPT.NumRows) As LegendStructures.PlotArrayType
        Dim count As Integer = 0
        For row As Integer = 1 To fit.FPT.NumRows
            Dim xValue As Double = xValues(row)
            Dim yValue As Double = yValues(row)
            If Not xValue = -1.7E+308 AndAlso Not yValue = -1.7E+308 Then
                count = count + 1
                With plotData(count)
                    .X = xValue
                    .Y = yValue
                    .Group = 1
                    .F = 1
                    .W = 1
                    .Row = row
                    .Text = row.ToString
                End With
            End If
        Next row
        '
        parms.NumRows = count
        ReDim Preserve plotData(count)
        '
        parms.CurveFit = fit.Clone
        '
        parms.Formtype = ZENDEZO.Enums._FormType.CFPlotFrm
        parms.PlotSubType = fit.FPT.PlotSubType
        parms.EditInteractive = fit.FPT.EditInteractive
        parms.VariableLabels = fit.VariableNames
        parms.Alpha = fit.FPT.Alpha
        parms.NoInt = 0
        '
        parms.Overlay = 0
        parms.ShowRadiusPct = 0
        parms.NumGroups = 1
        parms.GraphicsInitType = 2
        parms.IndPlots = fit.GroupType
        ReDim parms.GroupName(parms.NumGroups)
        parms.GroupName(1) = StringTable.ReadString(121486)
        '
        parms.Labels = fit.FPT.Labels
        '
        If fit.NumWmf = 0 Then
            '
            RenderPlotMetafile(parms, plotData, fit.FPT.NumPlots, fit.WmfName, inString, host)
            '
        Else
            RenderPlotMetafile(parms, plotData, fit.Wmf(fit.IdWmf).NumPlots, fit.Wmf(fit.IdWmf).WmfName, inString, host)
        End If
        '
    End Sub
    ''' <summary>
    ''' The host object must expose a property that holds a RichTextBox and can be read and written;
    ''' its name is a string-table entry. The box is fetched, given one appended line and written
    ''' back. When parms.NumRows is zero the line is still appended, but no path is recorded and
    ''' nothing is plotted.
    ''' </summary>
    Public Sub RenderPlotMetafile(ByRef parms As LegendStructures.SpInParmsType, ByRef plotData() As LegendStructures.PlotArrayType, ByRef numPlots As Integer, ByRef wmfNames() As String, ByRef inString As String, ByRef host As Object)
        Dim outputBox As System.Windows.Forms.RichTextBox
        '
        outputBox = CType(CallByName(host, StringTable.ReadString(44044), CallType.Get), System.Windows.Forms.RichTextBox)
        Call StyleMapper.AppendLine(outputBox, StringTable.ReadString(566383))
        CallByName(host, StringTable.ReadString(44044), CallType.Set, outputBox)
        '
        Dim folder As String
        Dim fileName As String
        If parms.NumRows > 0 Then
            ' numPlots and wmfNames are ByRef, so the caller's count and name array grow by one
            ' and the new path sits at the new last index; starting from 2 plots, the name lands
            ' in wmfNames(3).
            numPlots = numPlots + 1
            ReDim Preserve wmfNames(numPlots)
            folder = StringTable.ReadString(963989)
            fileName = StringTable.ReadString(565155)
            ' The folder and file name are string-table entries joined by PathHelper.CombinePath,
            ' and the result also becomes parms.MetaFileName.
            wmfNames(numPlots) = PathHelper.CombinePath(folder, fileName)
            '
            parms.MetaFileName = wmfNames(numPlots)
            ' The editing dialog opens only when the plot allows interactive editing and
            ' GlobalSettings.IsSaved is False; in every case with rows, StartScatterPlot runs
            ' afterwards.
            If parms.EditInteractive <> 0 And Not GlobalSettings.IsSaved Then
                '
                With My.Forms.CFPlotFrm
                    ' The form receives clones of the parameters and points, and GraphicsInitType
                    ' is set on the clone rather than on parms.
                    ._plotInput.ScatterParms = parms.Clone
                    ._plotInput.ScatterParms.GraphicsInitType = 2
                    ._plotInput.InString = inString
                    ._plotInput.XYData = plotData.Clone
                    '
                    Dim result As System.Windows.Forms.DialogResult = My.Forms.CFPlotFrm.ShowDialog
                    ' The edited input string is copied back to the caller only when the form
                    ' reports it is not interactive; otherwise inString keeps its value.
                    If Not My.Forms.CFPlotFrm._isInteractive Then
                        inString = ._plotInput.InString
                    End If
                    ' Disposing the default form instance makes the next use of My.Forms.CFPlotFrm
                    ' create a new one, so state from this dialog is not reused.
                    My.Forms.CFPlotFrm.Dispose()
                    '
                End With
                '
            End If
            '
            Call StartScatterPlot(parms, plotData, inString)
            '
        End If
    End Sub
End Module
End Namespace
