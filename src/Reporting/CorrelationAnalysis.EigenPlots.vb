' Builds eigenvector scatter plots for a correlation analysis and computes summary figures from an
' eigen-decomposition of a correlation matrix. PlotEigenPairs picks which vector pairs to plot and
' hands each pair to AddScatterPlot. AddScatterPlot fills a scatter-plot parameter record with one
' point per variable and passes it to PlotRenderer3.ShowScatterPlotDialog, together with the
' output-file entry chosen by plot type. Throughout, plotType 1 uses the P-suffixed eigen data of
' CorrMatType and plotType 2 the S-suffixed data. ComputeEigenStatistics separately expands a
' stored matrix, decomposes it, and derives sums, a log sum and percentage-of-total figures,
' treating -1.7E+308 as an entry to skip.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalysis

    ''' <summary>
    ''' Plots every distinct pair of eigenvectors, each as its own scatter plot through
    ''' AddScatterPlot, for the P or S data chosen by plotType.
    ''' </summary>
    Private Sub PlotEigenPairs(ByVal plotType As Integer, ByRef corrMat As RegressionUtilities.CorrMatType, ByRef wmfNames As RegressionModule.WmfNameType)
        '--------------------------------------------------------------
        'This routine creates the wmf file for the bivariate
        '-----------------------------------------------------------------------
        Dim numVectors As Integer
        Dim plotCount As Integer, totalPairs As Integer, first As Integer, second As Integer
        Dim xIndex As Integer, yIndex As Integer

        ' The count of vectors to pair comes from SpecialFunctions.CountCombinations over the
        ' variable count and the eigen count.
        numVectors = SpecialFunctions.CountCombinations(corrMat.NumXVars, corrMat.NumEigens)

        If (numVectors > 1) Then
            plotCount = 0
            totalPairs = CInt((numVectors * (numVectors + 1)) / 2)

            ' Polled once before all the plots are made, not between plots.
            ChartHelpers.PollForCancel()
            ' Pairs are taken with first < second, so n vectors give n(n-1)/2 plots; for example 4
            ' vectors give (1,2), (1,3), (1,4), (2,3), (2,4) and (3,4).
            For first = 1 To numVectors - 1
                For second = first + 1 To numVectors
                    AddScatterPlot(plotType, first, second, corrMat, wmfNames)
                    plotCount = plotCount + 1
                Next second
            Next first
        Else
            ' With a count of 1 or less, vectors 1 and 2 are still plotted as a single pair.
            xIndex = 1
            yIndex = 2
            AddScatterPlot(plotType, xIndex, yIndex, corrMat, wmfNames)
        End If
    End Sub

    ''' <summary>
    ''' Builds one scatter plot of the variables' loadings on eigenvectors xVector and yVector and
    ''' shows it through the plot dialog.
    ''' </summary>
    Private Sub AddScatterPlot(ByVal plotType As Integer, _
                                       ByVal xVector As Integer, ByVal yVector As Integer, _
                                       ByRef corrMat As RegressionUtilities.CorrMatType, _
                                       ByRef wmfNames As RegressionModule.WmfNameType)
        Dim spParms As LegendStructures.SpInParmsType
        Dim rowCount As Integer, row As Integer
        Dim plotPanel As Integer, editPanel As Integer
        Dim plotData As LegendStructures.PlotArrayType()
        ' A plot needs at least two variables; with fewer, nothing is built or shown.
        If corrMat.NumXVars < 2 Then Exit Sub

        spParms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        spParms.VariableLabels = corrMat.VariableNames
        spParms.Overlay = 0
        spParms.NumGroups = 1
        ' Group arrays are 1-based, so slot 0 is left unused.
        ReDim spParms.GroupName(spParms.NumGroups)
        spParms.GroupName(1) = StringTable.ReadString(121486)

        ' Panel 108 supplies plot display options and the value handed to the dialog; panel 109's
        ' first value sets whether editing is interactive.
        plotPanel = 108
        editPanel = 109
        ' Axis names join the eigenvector label and the vector number; a label "E" with xVector 3
        ' gives "E3".
        spParms.Labels.XVar = corrMat.EVecLabel & xVector.ToString
        spParms.Labels.YVar = corrMat.EVecLabel & yVector.ToString
        ' For any plotType other than 1 or 2, the title and percentage suffixes are not set.
        Select Case plotType
            Case 1
                spParms.Labels.LabelT = StringTable.ReadString(984606)
                ' When enabled, each axis name gets that vector's percentage, formatted with a
                ' string-table format and wrapped in string-table text.
                If corrMat.EValPctInLabel Then
                    spParms.Labels.XVar = spParms.Labels.XVar & StringTable.ReadString(49839) & _
                                    ListSamples.FormatNumberValue( _
                                     corrMat.EigenvalPIndPct(xVector), StringTable.ReadString(5922)) & _
                                     StringTable.ReadString(946137)
                    spParms.Labels.YVar = spParms.Labels.YVar & StringTable.ReadString(49839) & _
                                    ListSamples.FormatNumberValue( _
                                     corrMat.EigenvalPIndPct(yVector), StringTable.ReadString(5922)) & _
                                     StringTable.ReadString(946137)
                End If
            Case 2
                spParms.Labels.LabelT = StringTable.ReadString(984679)
                If corrMat.EValPctInLabel Then
                    spParms.Labels.XVar = spParms.Labels.XVar & StringTable.ReadString(49839) & _
                    ListSamples.FormatNumberValue(corrMat.EigenvalSIndPct(xVector), _
                                       StringTable.ReadString(5922)) & _
                                     StringTable.ReadString(946137)
                    spParms.Labels.YVar = spParms.Labels.YVar & StringTable.ReadString(49839) & _
                    ListSamples.FormatNumberValue(corrMat.EigenvalSIndPct(yVector), _
                                       StringTable.ReadString(5922)) & _
                                     StringTable.ReadString(946137)
                End If
        End Select
        spParms.Labels.LabelX = spParms.Labels.XVar
        spParms.Labels.LabelY = spParms.Labels.YVar

        spParms.Labels.TextLabel1 = ""
        spParms.Labels.TextLabel2 = ""
        spParms.Labels.GroupLabel = StringTable.ReadString(112786)
        ' The output message joins string-table text with the final X and Y axis labels.
        spParms.OutMsg = StringTable.ReadString(566654) & spParms.Labels.LabelX & StringTable.ReadString(536181) & spParms.Labels.LabelY
        spParms.Labels.LoadVariableInfo(0, 0, 0)
        spParms.EditInteractive = CInt(_panelObjects(editPanel).V(0))
        With _panelObjects(plotPanel)
            spParms.PlotSubType = .PlotSubType
            spParms.ShowRadiusPct = .ShowRadiusPct
            spParms.ShowAlpha = .ShowAlpha
            spParms.ShowNoInt = .ShowNoInt
        End With

        ' One point is made per variable, so the row count equals NumXVars.
        spParms.NumRows = corrMat.NumXVars
        ReDim plotData(spParms.NumRows)
        rowCount = 0
        ' plotData is 1-based like the other arrays here; element 0 is left unused.
        For row = 1 To corrMat.NumXVars
            rowCount = rowCount + 1
            ' Each point is a variable, labelled with its column name, and placed at its
            ' eigenvector entries for the two chosen vectors, all with weight 1 in group 1.
            With plotData(rowCount)
                .Text = corrMat.Collab(row)
                .W = 1
                .F = 1
                .Group = 1
                Select Case plotType
                    Case 1
                        .X = corrMat.EigenVectorP(row, xVector)
                        .Y = corrMat.EigenVectorP(row, yVector)
                    Case 2
                        .X = corrMat.EigenVectorS(row, xVector)
                        .Y = corrMat.EigenVectorS(row, yVector)
                End Select
            End With
        Next row

        ' Since NumXVars is at least 2 here, rowCount is always positive at this point.
        If rowCount > 0 Then
            spParms.NumRows = rowCount
            ' IdWmf is set to plotType, so plot type 1 and plot type 2 each use their own Wmf
            ' entry for the plot count and file name.
            wmfNames.IdWmf = plotType
            PlotRenderer3.ShowScatterPlotDialog( _
                spParms, plotData, wmfNames.Wmf(wmfNames.IdWmf).NumPlots, _
                wmfNames.Wmf(wmfNames.IdWmf).WmfName, _
                _panelObjects(plotPanel).V(0), _panelForm)
        End If
    End Sub

    ''' <summary>
    ''' Expands corrMatrix into a full square matrix, decomposes it, and returns eigenvalues,
    ''' eigenvectors, percent and cumulative-percent shares, and flags about the flag matrix and the
    ''' eigenvalues.
    ''' </summary>
    Private Sub ComputeEigenStatistics( _
                           ByVal numVars As Integer,
                           ByVal method As Integer, _
                           ByVal corrMatrix As Double(,), _
                           ByRef eigenValues() As Double,
                           ByRef eigenVectors(,) As Double, _
                           ByRef pctValues() As Double, _
                           ByRef cumPctValues() As Double,
                           ByRef status As Integer, ByRef commonFlag As Integer, _
                           ByRef flagMatrix(,) As Integer,
                           ByRef allPositive As Integer,
                           ByRef logSum As Double, _
                           ByRef eigenSum As Double)

        Dim started As Integer
        Dim workMatrix(,) As Double
        Dim outer As Integer, inner As Integer
        Dim mappedRow As Integer, mappedCol As Integer
        Dim eigenValue As Double
        Dim index As Integer
        Dim value As Double
        Dim position As Integer
        ' workMatrix and the outputs are 1-based, sized 0..numVars.
        ReDim workMatrix(numVars, numVars)
        started = 0
        For outer = 1 To numVars
            For inner = 1 To numVars
                ' Each cell is read from corrMatrix at the index pair that MapTriangularIndex
                ' gives for (inner, outer).
                MatrixPrintHelpers.MapTriangularIndex( _
                                                 inner,
                                                 outer,
                                                 mappedRow, mappedCol)
                workMatrix(inner, outer) = corrMatrix(mappedRow, mappedCol)
                ' commonFlag ends as the flag shared by every cell, or 0 if any two differ; flags
                ' all 2 give 2, and a single 1 among them gives 0.
                If started = 0 Then
                    started = 1
                    commonFlag = flagMatrix(inner, outer)
                Else
                    If commonFlag <> flagMatrix(inner, outer) Then commonFlag = 0
                End If
            Next inner
        Next outer
        ' Fills eigenValues and eigenVectors from the expanded matrix.
        MatrixPrintHelpers.EigenDecomposition(numVars, 1, workMatrix, eigenValues, eigenVectors)
        allPositive = 1
        logSum = 0
        eigenSum = 0
        For index = 1 To numVars
            eigenValue = eigenValues(index)
            ' Entries equal to -1.7E+308 are skipped, and so are negative eigenvalues: neither
            ' adds to eigenSum or logSum, and a negative or zero one sets allPositive to 0.
            If eigenValue = -1.7E+308 Then
                'do nothing
            ElseIf eigenValue > 0 Then
                ' A positive value below GlobalSettings.PlotScale is set to 0, so it adds nothing
                ' to the sums and sets allPositive to 0.
                If eigenValue < GlobalSettings.PlotScale Then
                    If Math.Abs(eigenValue) < GlobalSettings.PlotScale Then _
                                eigenValue = 0
                End If
                ' logSum is the log of the product of the positive eigenvalues; for 2, 1 and 0.5
                ' (each above PlotScale), eigenSum is 3.5 and logSum is ln 2 + 0 + ln 0.5 = 0.
                eigenSum = eigenSum + eigenValue
                If eigenValue > 0 Then
                    logSum = logSum + Math.Log(eigenValue)
                Else
                    allPositive = 0
                End If
            Else
                allPositive = 0
            End If
        Next

        ' ReDim zero-fills both arrays, so if eigenSum is not positive every percentage and
        ' cumulative value stays 0.
        ReDim pctValues(numVars)
        ReDim cumPctValues(numVars)

        ' Slot 0 seeds the running total used by position 1.
        cumPctValues(0) = 0
        If eigenSum > 0 Then
            For position = 1 To numVars
                value = eigenValues(position)
                If value <> -1.7E+308 Then
                    If value > 0 Then
                        pctValues(position) = value / eigenSum * 100.0#
                        ' The new element is still 0, so this is the previous total plus this
                        ' share; eigenvalues 2, 1 and 0.5 give shares 57.14, 28.57 and 14.29 and
                        ' totals 57.14, 85.71 and 100.
                        cumPctValues(position) = cumPctValues(position) + (pctValues(position) + cumPctValues(position - 1))
                    Else
                        ' Non-positive values get the -1.7E+308 marker as their share, and the
                        ' running total carries over unchanged.
                        pctValues(position) = -1.7E+308
                        cumPctValues(position) = cumPctValues(position) + (0.0# + cumPctValues(position - 1))
                    End If
                Else
                    pctValues(position) = -1.7E+308
                    cumPctValues(position) = cumPctValues(position) + (0.0# + cumPctValues(position - 1))
                End If
            Next

        End If
    End Sub
End Class
End Namespace
