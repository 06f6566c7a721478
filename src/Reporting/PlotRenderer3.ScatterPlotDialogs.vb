Imports System.Math

Namespace Reporting
Partial Module PlotRenderer3

    ''' <summary>
    ''' Fills the caller's structure in place. Multiplier, CILevel and percentiles are stored as
    ''' text.
    ''' </summary>
    Public Sub InitErrorBarStructure(ByVal showErrorBars As Integer, ByRef errBar As LegendStructures.ScatErrorBarStructure)

        'This function initializes the NewErrArray structure
        errBar.Version = 0
        errBar.Active = 1
        errBar.ShowErrorBars = showErrorBars
        errBar.Line.Line.ConfigureDetailed(ZENDEZO.Enums._ObjectNumType.Group, ZENDEZO.Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, System.Drawing.Color.Black)
        errBar.Line.LineAddEnds.Init(0)
        errBar.Direction = 2
        errBar.CenterType = 0
        errBar.RawDataLoc = 0
        errBar.ErrorBarType = 1
        errBar.ErrorBarTypeMedian = 1
        errBar.Multiplier = CStr(1.0#)
        errBar.CILevel = CStr(95)
        errBar.PercentileLow = CStr(25)
        errBar.PercentileHigh = CStr(75)
        errBar.ShowCrossBars = 1
        errBar.CrossbarPercentWidth = 100

    End Sub

    Public Sub ShowScatterPlotDialog(ByRef parms As LegendStructures.SpInParmsType, ByRef xyData() As LegendStructures.PlotArrayType, ByRef fileCount As Integer, ByRef metaFiles() As String, ByRef inString As String, ByRef outputForm As Object)
        With outputForm
            Dim rtb As RichTextBox = CType(.RichTextBox_Notes, RichTextBox)
            StyleMapper.AppendLine(rtb, parms.OutMsg)
            .RichTextBox_Notes = rtb
        End With

        ' The message is always appended, but a file is counted and drawn only when there are
        ' rows.
        If parms.NumRows > 0 Then
            fileCount = fileCount + 1
            ' Slot 0 is never filled; names occupy 1..fileCount.
            ReDim Preserve metaFiles(fileCount)
            metaFiles(fileCount) = PathHelper.CombinePath(StringTable.ReadString(82646), StringTable.ReadString(565155))
            parms.MetaFileName = metaFiles(fileCount)
            If parms.EditInteractive <> 0 And Not GlobalSettings.IsSaved Then
                With AppHost.Forms.GetScatterPlotForm()
                    ' The editor gets clones, so its edits do not reach parms or xyData. Only
                    ' inString can come back.
                    .PlotInput.ScatterParms = CType(parms.Clone(), LegendStructures.SpInParmsType)
                    .PlotInput.ScatterParms.GraphicsInitType = 2     'initialize graphics parameters
                    .PlotInput.InString = inString
                    .PlotInput.XYData = CType(xyData.Clone(), LegendStructures.PlotArrayType())
                    Dim result As System.Windows.Forms.DialogResult = AppHost.Forms.GetScatterPlotForm().ShowDialog()
                    ' inString is replaced from the editor only when this flag is false; otherwise
                    ' the caller's value stays.
                    If Not AppHost.Forms.GetScatterPlotForm()._boolFieldA Then inString = .PlotInput.InString     'ans=cancel
                    ' A form shown with ShowDialog is hidden, not disposed, on close, so it is
                    ' disposed here.
                    AppHost.Forms.GetScatterPlotForm().Dispose()
                End With
            End If
            ' Draws whether or not the editor was shown.
            PlotFormFactory.DrawScatterPlot(parms, xyData, inString)
        End If

    End Sub

    Public Sub ShowScatterPlotErrorDialog(ByRef parms As LegendStructures.SpInParmsType, ByRef xyData() As LegendStructures.PlotArrayType, ByRef fileCount As Integer, ByRef metaFiles() As String, ByRef inString As String, ByRef outputForm As Object)
        With outputForm
            Dim rtb As RichTextBox = CType(.RichTextBox_Notes, RichTextBox)
            StyleMapper.AppendLine(rtb, parms.OutMsg)
            .RichTextBox_Notes = rtb
        End With

        If parms.NumRows > 0 Then
            fileCount = fileCount + 1
            ReDim Preserve metaFiles(fileCount)
            metaFiles(fileCount) = PathHelper.CombinePath(StringTable.ReadString(573754), StringTable.ReadString(565155))
            'call subroutine to run scatter plot error plot class to display and save the data
            parms.MetaFileName = metaFiles(fileCount)
            If parms.EditInteractive <> 0 And Not GlobalSettings.IsSaved Then
                With AppHost.Forms.GetScatterPlotErrorForm()
                    .ScatterPlotIn.ScatterParms = CType(parms.Clone(), LegendStructures.SpInParmsType)
                    .ScatterPlotIn.ScatterParms.GraphicsInitType = 2     'initialize graphics parameters
                    .ScatterPlotIn.InString = inString
                    .ScatterPlotIn.XYData = CType(xyData.Clone(), LegendStructures.PlotArrayType())
                    Dim result As System.Windows.Forms.DialogResult = AppHost.Forms.GetScatterPlotErrorForm().ShowDialog()
                    ' inString is replaced from the editor only when this flag is false.
                    If Not AppHost.Forms.GetScatterPlotErrorForm()._dialogAccepted Then inString = .ScatterPlotIn.InString     'ans=cancel
                    AppHost.Forms.GetScatterPlotErrorForm().Dispose()
                End With
            End If
            PlotFormFactory.DrawScatterPlotError(parms, xyData, inString)
        End If

    End Sub

    ''' <summary>
    ''' Solves Tolerance*y^2 + b*y + c = 0 for the ellipse at the X in bounds.IntervalScale. Lower
    ''' and Upper stay at -1.7E+308 (missing) when that X lies outside the ellipse or the sample has
    ''' 2 or fewer points.
    ''' </summary>
    Public Sub ComputeCurveBounds(ByRef bounds As RegressionTypes.LinearRegressionResult, ByRef state As LegendStructures.SamplingState)
        'this subroutine returns the interval, given X.  It assumes that
        ' the R, L, and U formulas have been evaluated and stored in
        ' RLUVec.  It returns the confidence interval for X.
        ' The general form for the ellipse confidence curve is
        ' a*y*y - 2*b*y + c = d.
        ' where d = a*g*g - 2*b*g + c*f*f - f*f*g*g/n + dSQ/n,
        ' g = mean(y), n = sample size, a = (1-v1)*s11 +
        ' 2*v1*s12 + s22, b = s12 + v1*s22, c = v1*v1*s22,
        ' v1 = x - mean(x), s11 = variance(y), s12 =
        ' covariance(x,y), and s22 = variance(x).
        ' We solve for Y.  Note that there are two solutions,
        ' (it's a True ellipse), but we only use that closest
        ' to Ybar.  For further information, see page 10-28
        ' of the RENLEVO manual

        'Set interval to missing
        bounds.IntervalLevel = -1.7E+308
        bounds.IntervalLimitType.Lower = -1.7E+308
        bounds.IntervalLimitType.Upper = -1.7E+308

        'Make sure the Xvalue is in range
        If bounds.IntervalScale <> -1.7E+308 And state.Index > 2 Then
            'calculate the non-constant part of the quadratic equation
            Dim dx As Double = bounds.IntervalScale - state.Padding
            Dim b As Double = -2.0# * state.Threshold * dx
            Dim c As Double = dx * dx * state.Margin2 - state.Rotation2 * state.Offset

            'Solve the equation
            Dim disc As Double = b * b - 4.0# * state.Tolerance * c
            ' A negative discriminant means the vertical line at this X misses the ellipse, so the
            ' bounds are left missing.
            If disc >= 0.0# Then
                disc = Sqrt(disc)

                Dim y1 As Double = (-b - disc) / (state.Tolerance + state.Tolerance) + state.Gap
                Dim y2 As Double = (-b + disc) / (state.Tolerance + state.Tolerance) + state.Gap

                ' Swapping keeps Lower <= Upper whatever the sign of Tolerance.
                If y1 > y2 Then
                    SpecialFunctions.Swap(y2, y1)
                End If

                bounds.IntervalLimitType.Lower = y1
                bounds.IntervalLimitType.Upper = y2

            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds Count9 + 1 ellipse points in ellFuncData. The upper arc runs left to right, the lower
    ''' arc runs back, and the last slot repeats the first valid upper point to close the curve.
    ''' </summary>
    Public Sub SampleFunction(ByRef state As LegendStructures.SamplingState)
        'computes the confidence ellipse config
        'Formulas can be found on page 5-9,10 of the RENLEVO manual (Related to PROC FUNC in SAS)
        Dim half As Integer
        Dim rest As Integer
        Dim idx As Integer
        Dim k As Integer
        Dim fracHigh As Double
        Dim kLow As Integer
        Dim fracLow As Double
        Dim kCopy As Integer
        Dim stepX As Double
        Dim range As Double
        Dim ellFuncData As RegressionModule.FuncDataType() = Nothing 'an array of functional data
        Dim bounds As RegressionTypes.LinearRegressionResult

        ' FQuantile uses Index - 2 degrees of freedom and Offset divides by Index - 2, so 2 or
        ' fewer points would be invalid.
        If state.Index > 2 Then
            state.Offset = DistributionFunctions.FQuantile(1.0# - state.OffsetX, 2.0#, state.Index - 2) *
                2.0# * (state.Index - 1) / (state.Index - 2)

            'The above code is NOT incorrect -- we do not put these transformations in the formulas
            state.Tolerance = state.OffsetY / (state.Index - 1)
            state.Threshold = state.ScaleX / (state.Index - 1)
            state.Margin2 = state.ScaleY / (state.Index - 1)
            state.Rotation2 = state.Margin2 * state.Tolerance - state.Threshold * state.Threshold
            ' Ratio and Limit are the X extremes of the ellipse, Padding -/+
            ' sqrt(|Tolerance*Offset|).
            state.Ratio = state.Padding - Sqrt(Abs(state.Tolerance * state.Offset))
            state.Limit = state.Padding + Sqrt(Abs(state.Tolerance * state.Offset))

            ' Widens Extent..Pivot so the whole ellipse fits, never narrowing the caller's range.
            If state.Extent > state.Ratio Then state.Extent = state.Ratio
            If state.Pivot < state.Limit Then state.Pivot = state.Limit

            'regardless of the data points in the plot, compute points for the ellipse
            'Note we are "evaluating" the function here...final data is put in variable EllFuncData()
            half = CInt(state.Count9 / 2)
            rest = state.Count9 - half

            range = state.Pivot - state.Extent 'Xmax-Xmin
            ' half steps span the range in half - 1 intervals, e.g. range 10 and half 6 give stepX
            ' 2. Slot 0 sits one step left so the first point lands on Extent.
            stepX = range / (half - 1)
            ReDim ellFuncData(state.Count9)
            ellFuncData(0).XAlt = state.Extent - stepX
            idx = 0

            For k = 1 To half 'first compute on "non-low side" of ellipse ( high X values for most common case)
                idx = idx + 1
                With ellFuncData(idx)
                    bounds.IntervalScale = ellFuncData(idx - 1).XAlt + stepX

                    'Set default interval
                    ComputeCurveBounds(bounds, state)

                    ' At the ellipse edge a full step may overshoot, so shorter steps down to 10%
                    ' are tried. If all miss, Ellipse stays missing and XAlt keeps the last X
                    ' tried.
                    If bounds.IntervalLimitType.Upper = -1.7E+308 Then 'Outside of the ellipse, try using a smaller X value
                        For fracHigh = 0.99 To 0.1 Step -0.01
                            bounds.IntervalScale = ellFuncData(idx - 1).XAlt + stepX * fracHigh
                            ComputeCurveBounds(bounds, state)
                            If bounds.IntervalLimitType.Upper <> -1.7E+308 Then Exit For
                        Next fracHigh
                    End If

                    .Ellipse = bounds.IntervalLimitType.Upper 'upper line on the ellipse
                    .XAlt = bounds.IntervalScale

                    ' Spacing and Inset track the highest and lowest Y on the ellipse, skipping
                    ' missing points.
                    If .Ellipse > state.Spacing And .Ellipse <> -1.7E+308 Then
                        state.Spacing = .Ellipse
                    End If
                    If .Ellipse < state.Inset And .Ellipse <> -1.7E+308 Then
                        state.Inset = .Ellipse
                    End If

                End With
            Next k

            For kLow = 1 To rest - 1 'lower side of ellipse
                idx = idx + 1
                With ellFuncData(idx)
                    ' On the first lower point IntervalScale still holds the last upper X, so the
                    ' lower arc starts where the upper arc ended.
                    If kLow > 1 Then bounds.IntervalScale = ellFuncData(idx - 1).XAlt - stepX
                    ComputeCurveBounds(bounds, state)
                    If bounds.IntervalLimitType.Lower = -1.7E+308 Then
                        For fracLow = 0.99 To 0.1 Step -0.01
                            bounds.IntervalScale = ellFuncData(idx - 1).XAlt - stepX * fracLow
                            ComputeCurveBounds(bounds, state)
                            If bounds.IntervalLimitType.Lower <> -1.7E+308 Then Exit For
                        Next fracLow
                    End If

                    .Ellipse = bounds.IntervalLimitType.Lower 'lower line on the ellipse
                    .XAlt = bounds.IntervalScale

                    If .Ellipse > state.Spacing And .Ellipse <> -1.7E+308 Then
                        state.Spacing = .Ellipse
                    End If
                    If .Ellipse < state.Inset And .Ellipse <> -1.7E+308 Then
                        state.Inset = .Ellipse
                    End If

                End With
            Next kLow

            'Set up static array for FUNC
            For kCopy = 1 To half
                ' Closes the curve with the first upper point that was actually found.
                If ellFuncData(kCopy).Ellipse <> -1.7E+308 Then
                    ellFuncData(state.Count9) = CType(ellFuncData(kCopy).Clone(), RegressionModule.FuncDataType)
                    Exit For
                End If
            Next kCopy
        End If

    End Sub

End Module
End Namespace
