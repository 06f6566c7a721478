' Builds the points for one scatter plot of per-observation regression statistics and passes them,
' with labels and display options, to PlotRenderer3.ShowScatterPlotDialog. A first Select Case on
' plotType sets the axis labels, title, message and row count. A loop then runs
' RegressionCalculations.ComputeObservationStats for each used row, which fills the shared
' _currentRow. A second Select Case on the same plotType decides which fields of _currentRow
' become X and Y, and whether the row is kept. The class fields _results, _currentRow, _previousY,
' _loadFactor, _panelObjects and _panel carry state between these steps.
Option Strict Off
Option Explicit On

Imports ZENDEZO.Enums
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport

    ''' <summary>
    ''' ivIndex picks the independent variable for plot types 5 to 8. objectIndex picks the panel
    ''' object whose display options are copied, and editObjectIndex picks the one that supplies
    ''' EditInteractive. outputIndex and outputLines are passed ByRef straight to the scatter plot
    ''' dialog.
    ''' </summary>
    Private Sub BuildPlotData(ByVal ivIndex As Integer, ByVal plotType As Integer, ByVal objectIndex As Integer, ByVal editObjectIndex As Integer, ByVal reserved As Integer, ByRef outputIndex As Integer, ByRef outputLines() As String)
        '------------------------------------------------------------------------------
        'Purpose: Builds the data of the selected case plot
        'Uses the scatter plotter subroutine
        '------------------------------------------------------------------------------
        Dim parms As LegendStructures.SpInParmsType
        ' Counts the points stored so far. plotData is filled from index 1, so pa is also the
        ' index of the last point written.
        Dim pa As Integer
        ' Holds the X variable number in case 8. It stays 0 when the selected term is built from
        ' more than one variable.
        Dim varNo As Integer
        Dim vi As Integer
        Dim plotData() As LegendStructures.PlotArrayType
        Dim k As Integer
        '------------------------------------------------------------------------------
        'Set common parameters
        parms.Formtype = _FormType.ScatPlotFrm1
        ListSamples.LoadDefaultSizes(parms.VariableLabels, 0)
        ' The interactive-edit flag comes from the editObjectIndex object, while every other
        ' display option below comes from the objectIndex object.
        parms.EditInteractive = CInt(_panelObjects(editObjectIndex).V(0))
        parms.PlotSubType = _panelObjects(objectIndex).PlotSubType
        parms.ShowRadiusPct = _panelObjects(objectIndex).ShowRadiusPct
        parms.ShowAlpha = _panelObjects(objectIndex).ShowAlpha
        parms.ShowNoInt = _panelObjects(objectIndex).ShowNoInt
        parms.Overlay = 0
        parms.NumGroups = 1
        ' Makes a two-element array so that GroupName(1) matches the Group = 1 given to every
        ' point in the row loop. Index 0 is left unset.
        parms.GroupName = New String(1) {}
        parms.GroupName(1) = StringTable.ReadString(121486)
        '
        'General labels
        parms.Labels.GroupLabel = StringTable.ReadString(121486)
        parms.Labels.TextLabel1 = ""
        parms.Labels.TextLabel2 = ""
        ' Sets default variable info with all numbers zero. Cases 4, 5, 6, 7 and 8 may reload it
        ' with real variable numbers.
        parms.Labels.LoadVariableInfo(0, 0, 0)
        ' Every case sets NumRows to _results.Nobs, which sizes plotData and bounds the row loop
        ' below. The cases differ only in labels, title prefix, message and preloaded variable
        ' info.
        Select Case plotType '
        Case 1 'Plot vs. previous value
            parms.NumRows = _results.Nobs
            parms.Labels.XVar = _results.Mdl.VLab(_results.YPos)
            parms.Labels.YVar = _results.Mdl.VLab(_results.YPos)
            parms.Labels.LabelX = StringTable.ReadString(981386)
            parms.Labels.LabelY = StringTable.ReadString(566612) + parms.Labels.YVar
            parms.Labels.LabelT = StringTable.ReadString(1214831) + parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
            parms.OutMsg = StringTable.ReadString(1214882)
            '
        Case 2 'Plot vs Row order plot
            parms.NumRows = _results.Nobs
            parms.Labels.XVar = StringTable.ReadString(10584)   'Just needs a label
            parms.Labels.YVar = _results.Mdl.VLab(_results.YPos)
            parms.Labels.LabelX = StringTable.ReadString(10584)
            parms.Labels.LabelY = StringTable.ReadString(566612) + parms.Labels.YVar
            parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
            parms.OutMsg = StringTable.ReadString(981333)
            '
        Case 3 'Plot Vs. Leverage
            parms.NumRows = _results.Nobs
            parms.Labels.XVar = StringTable.ReadString(889205)   'Just needs a label
            parms.Labels.YVar = _results.Mdl.VLab(_results.YPos)
            parms.Labels.LabelX = parms.Labels.XVar
            parms.Labels.LabelY = StringTable.ReadString(1163030) + parms.Labels.YVar
            parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
            parms.OutMsg = StringTable.ReadString(1215007)
            '
        Case 4 'Predicted Values Plot
            parms.NumRows = _results.Nobs
            parms.Labels.YVar = _results.Mdl.VLab(_results.YPos)
            parms.Labels.XVar = StringTable.ReadString(1050181) & parms.Labels.YVar
            parms.Labels.LabelX = parms.Labels.XVar
            parms.Labels.LabelY = StringTable.ReadString(566612) + parms.Labels.YVar
            parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
            parms.OutMsg = StringTable.ReadString(1269357)
            parms.Labels.LoadVariableInfo(_results.Mdl.Vars(_results.YPos).Var.VarNo, 0, 0)
            '
        Case 5 'Plot vs. Individual IVs for multiple regression
            parms.NumRows = _results.Nobs
            parms.Labels.XVar = _results.Mdl.XLab(ivIndex)
            parms.Labels.YVar = _results.Mdl.VLab(_results.YPos)
            parms.Labels.LabelX = parms.Labels.XVar
            parms.Labels.LabelY = StringTable.ReadString(566612) + parms.Labels.YVar
            parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
            parms.OutMsg = StringTable.ReadString(931663)
            ' Model term lookups in df are offset by Intercept, while XLab and Xd use ivIndex
            ' directly. Labels are preloaded only when the term is made from exactly one variable,
            ' since only then does VarId(1) name the whole term.
            If _results.Mdl.df(ivIndex + _results.Mdl.Intercept).NumVars = 1 Then parms.Labels.LoadVariableInfo(_results.Mdl.Vars(_results.Mdl.df(ivIndex + _results.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0) 'preload labels
            '
        Case 6 'Plot Vs. IV x leverage
            parms.NumRows = _results.Nobs
            parms.Labels.XVar = _results.Mdl.XLab(ivIndex)
            parms.Labels.YVar = _results.Mdl.VLab(_results.YPos)
            parms.Labels.LabelX = parms.Labels.XVar
            parms.Labels.LabelY = StringTable.ReadString(1163030) + parms.Labels.YVar
            parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
            parms.OutMsg = StringTable.ReadString(981265)
            If _results.Mdl.df(ivIndex + _results.Mdl.Intercept).NumVars = 1 Then parms.Labels.LoadVariableInfo(_results.Mdl.Vars(_results.Mdl.df(ivIndex + _results.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0) 'preload labels
            '
        Case 7
            ' Uses the same labels as case 5 but its own Y prefix and message. The Y values are
            ' built in the row loop below.
            parms.NumRows = _results.Nobs
            parms.Labels.XVar = _results.Mdl.XLab(ivIndex)
            parms.Labels.YVar = _results.Mdl.VLab(_results.YPos)
            parms.Labels.LabelX = parms.Labels.XVar
            parms.Labels.LabelY = StringTable.ReadString(1215058) & parms.Labels.YVar
            parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
            parms.OutMsg = StringTable.ReadString(1215101)
            If _results.Mdl.df(ivIndex + _results.Mdl.Intercept).NumVars = 1 Then parms.Labels.LoadVariableInfo(_results.Mdl.Vars(_results.Mdl.df(ivIndex + _results.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0) 'preload labels
            '
        Case 8 'Plot Vs. Dependent Variable
            parms.NumRows = _results.Nobs
            parms.Labels.XVar = _results.Mdl.XLab(ivIndex)
            parms.Labels.YVar = _results.Mdl.VLab(_results.YPos)
            parms.Labels.LabelX = parms.Labels.XVar
            parms.Labels.LabelY = parms.Labels.YVar
            parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
            parms.OutMsg = StringTable.ReadString(981132)
            varNo = 0
            ' When the term has several variables, varNo stays 0 and only the dependent variable's
            ' info is loaded in the second slot.
            If _results.Mdl.df(ivIndex + _results.Mdl.Intercept).NumVars = 1 Then varNo = _results.Mdl.Vars(_results.Mdl.df(ivIndex + _results.Mdl.Intercept).VarId(1)).Var.VarNo
            parms.Labels.LoadVariableInfo(varNo, _results.Mdl.Vars(_results.YPos).Var.VarNo, 0)
            'preload labels
            '
        End Select
        '
        'Extract variables
        pa = 0
        ' Sized for the worst case where every row yields a point. Index 0 is never used, so the
        ' array has one spare slot and the unused tail stays empty.
        ReDim plotData(parms.NumRows)
        _results.DfBetasFlag = 0
        ' A very large negative value serves as the "no value" marker. Comparisons below use this
        ' exact literal, so it must match everywhere it appears.
        _previousY = -1.7E+308
        For k = 1 To parms.NumRows
            ' Checks for cancellation once every 1000 rows, then once more after the loop.
            If k Mod 1000 = 0 Then ChartHelpers.PollForCancel()
            ' RowUsed maps the loop position to a row number. Only positive numbers are processed,
            ' and that number becomes the point's label and, in case 2, its X.
            vi = _results.ArrayData.RowUsed(k)
            If vi > 0 Then
                RegressionCalculations.ComputeObservationStats(vi, _currentRow, _results)
                Select Case plotType '
                Case 1
                    ' Pairs each row's DfBeta with the DfBeta of the previous used row. For
                    ' example, used rows with values 2, 5 and 3 give points (2,5) and (5,3): the
                    ' first row has no predecessor and only sets _previousY.
                    If (_previousY <> -1.7E+308) And (_currentRow.Curve.DfBeta <> -1.7E+308) Then
                        pa = pa + 1
                        plotData(pa).Y = _currentRow.Curve.DfBeta
                        plotData(pa).X = _previousY
                        plotData(pa).Group = 1
                        plotData(pa).W = 1.0
                        plotData(pa).F = 1.0
                        plotData(pa).Text = vi.ToString
                    End If
                    ' This update runs even when the current value is the marker. A marker row
                    ' therefore also blocks the next row from forming a pair.
                    _previousY = _currentRow.Curve.DfBeta
                Case 2 'plot versus row order
                    pa = pa + 1
                    plotData(pa).Y = _currentRow.Curve.DfBeta
                    ' X is the row number from RowUsed, not the loop counter, so gaps left by
                    ' skipped rows show up on the axis.
                    plotData(pa).X = vi
                    plotData(pa).Group = 1
                    plotData(pa).W = 1.0
                    plotData(pa).F = 1.0
                    plotData(pa).Text = vi.ToString
                Case 3 'plot vs leverage
                    ' Keeps only rows whose Leverage exceeds _loadFactor, and plots ScaledDfBeta
                    ' rather than DfBeta. Case 6 applies the same filter.
                    If _currentRow.Curve.Leverage > _loadFactor Then
                        pa = pa + 1
                        plotData(pa).Y = _currentRow.Curve.ScaledDfBeta
                        plotData(pa).X = _currentRow.Curve.Leverage
                        plotData(pa).Group = 1
                        plotData(pa).W = 1.0
                        plotData(pa).F = 1.0
                        plotData(pa).Text = vi.ToString
                    End If
                Case 4 'plot versus predicted y's
                    pa = pa + 1
                    plotData(pa).Y = _currentRow.Curve.DfBeta
                    plotData(pa).X = _currentRow.Curve.YHat
                    plotData(pa).Group = 1
                    plotData(pa).W = 1.0
                    plotData(pa).F = 1.0
                    plotData(pa).Text = vi.ToString
                Case 5 'plot versus individual IV'x
                    pa = pa + 1
                    plotData(pa).Y = _currentRow.Curve.DfBeta
                    plotData(pa).X = _currentRow.Observations.Xd(ivIndex)
                    plotData(pa).Group = 1
                    plotData(pa).W = 1.0
                    plotData(pa).F = 1.0
                    plotData(pa).Text = vi.ToString
                Case 6 'plot versus IV * leverage
                    If _currentRow.Curve.Leverage > _loadFactor Then
                        pa = pa + 1
                        plotData(pa).Y = _currentRow.Curve.ScaledDfBeta
                        plotData(pa).X = _currentRow.Observations.Xd(ivIndex)
                        plotData(pa).Group = 1
                        plotData(pa).W = 1.0
                        plotData(pa).F = 1.0
                        plotData(pa).Text = vi.ToString
                    End If
                Case 7
                    pa = pa + 1
                    plotData(pa).X = _currentRow.Observations.Xd(ivIndex)
                    ' Y adds the term's coefficient times its X value to DfBeta. For example,
                    ' DfBeta 0.4, Beta 2 and X 3 give Y = 6.4. Beta is indexed by ivIndex without
                    ' the Intercept offset used for df.
                    plotData(pa).Y = _currentRow.Curve.DfBeta + _results.Mat.Beta(ivIndex) * plotData(pa).X
                    plotData(pa).Group = 1
                    plotData(pa).W = 1.0
                    plotData(pa).F = 1.0
                    plotData(pa).Text = vi.ToString
                Case 8
                    ' Rows whose EndValue holds the marker give no point. Every kept point plots
                    ' EndValue against the selected term's X.
                    If _currentRow.EndValue <> -1.7E+308 Then
                        pa = pa + 1
                        plotData(pa).Y = _currentRow.EndValue
                        plotData(pa).X = _currentRow.Observations.Xd(ivIndex)
                        plotData(pa).Group = 1
                        plotData(pa).W = 1.0
                        plotData(pa).F = 1.0
                        plotData(pa).Text = vi.ToString
                    End If
                    '
                End Select
            End If
        Next k
        ' Final cancellation check, so short loops that never reach 1000 rows still get one check
        ' before plotting.
        ChartHelpers.PollForCancel()
        'Initialize variables for the plot

        If pa > 0 Then
            ' The row count is cut down from Nobs to the number of points actually stored, so the
            ' dialog reads only plotData(1) to plotData(pa). When no point was stored, the dialog
            ' is not shown at all.
            parms.NumRows = pa
            '
            'Call the scatterplot routine
            Call PlotRenderer3.ShowScatterPlotDialog(parms, plotData, outputIndex, outputLines, _panelObjects(objectIndex).V(0), _panel)
            '
        End If

    End Sub

End Class
End Namespace
