' Prepares a regression group for fitting by choosing a model from fit.FPT.ModelType, setting the
' group's model texts and computing starting parameter estimates. Cases 1 to 39 all set
' group.NumParms, call BindParameters to name the parameters A, B, C and so on and copy their
' bounds and start settings from fit.Bound, derive rough estimates from the transformed data
' ranges or from data points found by ComputeDataSummary or ComputeReferencePoints, and then call
' CopyStartValues so that flagged user start values replace those estimates. A failed binding ends
' the setup early. For positive model types the model label is then built from the axis labels,
' and the first ten estimates are stored in group.Beta.
Namespace Reporting
Module ModelSetup
    ''' <summary>
    ''' Names parameters 1..group.NumParms with consecutive capital letters and fills each one's
    ''' bound and start-value arrays from the fit.Bound slot whose Parm holds that letter. On
    ''' return, boundIndex holds the slot used for the last parameter handled. errorFlag is 0 on
    ''' success and 1 on the first unmatched name. Callers must set NumParms and allocate the group
    ''' arrays before calling.
    ''' </summary>
    Public Sub BindParameters(ByRef boundIndex As Integer, ByRef fit As RegressionModule.CFitType, ByRef group As RegressionModule.CFGroupType, ByRef errorFlag As Integer)
        Dim parmIndex As Integer
        Dim slot As Integer
        errorFlag = 0
        For parmIndex = 1 To group.NumParms
            ' Every parameter that gets past the name check is marked as bounded; FBnd is not
            ' cleared anywhere else in this routine.
            group.FBnd(parmIndex) = 1 'assume fit bound
            ' Chr(parmIndex + 64) maps 1 to "A", 2 to "B" and so on, so these names must match the
            ' Parm texts stored in fit.Bound.
            group.BName(parmIndex) = Chr(parmIndex + 64)
            ' Resets the index for each parameter so that the zero test below reliably means no
            ' slot matched this name.
            boundIndex = 0
            ' Only slots 1 to 10 are searched. If two slots share a name, the lower-numbered slot
            ' wins because the loop exits on the first match.
            For slot = 1 To 10
                If group.BName(parmIndex) = fit.Bound(slot).Parm Then
                    boundIndex = slot
                    Exit For
                End If
            Next slot
            ' On a missing name, FormError is set from a string-table entry followed by the
            ' parameter letter, and the routine stops. Parameters before this one stay filled and
            ' later ones are left untouched.
            If boundIndex = 0 Then
                fit.FPT.FormError = StringTable.ReadString(952362) & group.BName(parmIndex)
                errorFlag = 1
                Exit Sub
            End If
            ' Copies the matched slot's lower and upper bounds, start flag and start value into
            ' the same parameter position in the group.
            group.LBnd(parmIndex) = fit.Bound(boundIndex).Lower
            group.UBnd(parmIndex) = fit.Bound(boundIndex).Upper
            group.SVFlag(parmIndex) = fit.Bound(boundIndex).StartFlag
            group.SV(parmIndex) = fit.Bound(boundIndex).Start
        Next parmIndex
    End Sub

    ''' <summary>
    ''' Overwrites betas(i) with the user's start value group.SV(i) wherever SVFlag(i) is nonzero,
    ''' for i = 1..NumParms. It must run after BindParameters, which fills SV and SVFlag, and after
    ''' the estimates are computed, so that user values take precedence over them.
    ''' </summary>
    Public Sub CopyStartValues(ByRef group As RegressionModule.CFGroupType, ByRef betas() As Double)
        Dim parmIndex As Integer
        For parmIndex = 1 To group.NumParms
            If group.SVFlag(parmIndex) <> 0 Then betas(parmIndex) = group.SV(parmIndex)
        Next parmIndex
    End Sub

    ''' <summary>
    ''' Collects the observations whose transformed X and Y both differ from -1.7E+308, keeps them
    ''' in their original order, and returns the first, middle and last of those points. On return
    ''' obsIndex is always 1, not the count of valid points.
    ''' </summary>
    Public Sub ComputeDataSummary(ByRef midY As Double, ByRef midX As Double, ByRef firstY As Double, ByRef firstX As Double, ByRef lastY As Double, ByRef lastX As Double, ByRef obsIndex As Integer, ByRef group As RegressionModule.CFGroupType)

        Dim xValues() As Double
        Dim yValues() As Double
        ' Both arrays cover indexes 0..NumObs. Valid points are packed from index 1, so index 0
        ' keeps its initial value of 0.
        ReDim yValues(group.NumObs)
        ReDim xValues(group.NumObs)
        Dim validCount As Integer = 0
        Dim obs As Integer
        For obs = 1 To group.NumObs
            ' A point is kept only when both coordinates are valid. A point with just one missing
            ' coordinate is dropped completely.
            If group.D(obs).YTran <> -1.7E+308 And group.D(obs).XTran <> -1.7E+308 Then
                validCount = validCount + 1
                yValues(validCount) = CDbl(group.D(obs).YTran)
                xValues(validCount) = CDbl(group.D(obs).XTran)
            End If

        Next obs
        ' When no point is valid, validCount is 0, so the last, middle and first values are all
        ' read from element 0 and come back as 0.
        obsIndex = validCount
        lastY = yValues(obsIndex)
        lastX = xValues(obsIndex)
        'get midpoint X,Y values
        obsIndex = Int(validCount / 2 + 1 / 2)
        midY = yValues(obsIndex)
        midX = xValues(obsIndex)
        obsIndex = 1
        firstY = yValues(1)
        firstX = xValues(1)
    End Sub

    ''' <summary>
    ''' Computes target X values at one half, one third and about two thirds of the transformed X
    ''' range, then scans the data for the valid observation nearest each target and returns that
    ''' observation's Y. The targets, the final distances and xRange are all returned through ByRef
    ''' arguments. obsX and obsY end up holding the last observation scanned, whether or not it was
    ''' valid.
    ''' </summary>
    Public Sub ComputeReferencePoints(ByRef distMid As Double, ByRef distThird As Double, ByRef distTwoThirds As Double, ByRef yMid As Double, ByRef yThird As Double, ByRef yTwoThirds As Double, ByRef obsY As Double, ByRef xMid As Double, ByRef xThird As Double, ByRef xTwoThirds As Double, ByRef obsX As Double, ByRef xRange As Double, ByRef fit As RegressionModule.CFitType, ByRef group As RegressionModule.CFGroupType)

        Dim obs As Integer
        xRange = fit.FPT.XTranMax - fit.FPT.XTranMin
        ' For example, with XTranMin 0 and XTranMax 6, the targets are 3, 2 and 4.000002.
        xMid = fit.FPT.XTranMin + xRange / 2
        xThird = fit.FPT.XTranMin + xRange / 3
        xTwoThirds = fit.FPT.XTranMin + (xRange * 0.666667)
        ' These are the fallback Y values, kept when no observation is closer to its target than
        ' the initial distance: the middle of the Y range, YTranMin for the one-third target and
        ' YTranMax for the two-thirds target.
        yMid = (fit.FPT.YTranMin + fit.FPT.YTranMax) / 2
        yThird = fit.FPT.YTranMin
        yTwoThirds = fit.FPT.YTranMax
        ' The starting distances are measured from the range ends. With the range 0..6 they are 3,
        ' 2 and about 1.999998, so only observations strictly nearer than these replace the
        ' fallback Y values.
        distMid = Math.Abs(xMid - fit.FPT.XTranMin)
        distThird = Math.Abs(xThird - fit.FPT.XTranMin)
        distTwoThirds = Math.Abs(xTwoThirds - fit.FPT.XTranMax)
        For obs = 1 To group.NumObs
            obsX = group.D(obs).XTran
            obsY = group.D(obs).YTran
            If (obsX <> -1.7E+308) And (obsY <> -1.7E+308) Then
                ' The strict < test means that when two observations are equally near, the earlier
                ' one is kept. Example for the range 0..6 with a point at (2.5, 7): it is 0.5 from
                ' 3 and 0.5 from 2, and about 1.5 from 4.000002, so all three Y values become 7.
                If Math.Abs(obsX - xMid) < distMid Then
                    yMid = obsY
                    distMid = Math.Abs(obsX - xMid)
                End If
                If Math.Abs(obsX - xThird) < distThird Then
                    yThird = obsY
                    distThird = Math.Abs(obsX - xThird)
                End If
                If Math.Abs(obsX - xTwoThirds) < distTwoThirds Then
                    yTwoThirds = obsY
                    distTwoThirds = Math.Abs(obsX - xTwoThirds)
                End If
            End If
        Next obs
    End Sub

    ''' <summary>
    ''' Rebuilds the group for the selected model and sets its starting estimates. betas is a fresh
    ''' local array, so any entry not assigned below stays 0. The group arrays are reallocated
    ''' without Preserve, which discards bounds and start values from any earlier call. Both betas
    ''' and group.Beta are indexed up to 10 at the end, so fit.MaxBetas must be at least 10.
    ''' </summary>
    Public Sub PrepareFitGroup(ByRef fit As RegressionModule.CFitType, ByRef group As RegressionModule.CFGroupType)
        Dim betas(fit.MaxBetas) As Double
        ReDim group.BName(fit.MaxBetas)
        ReDim group.Beta(fit.MaxBetas)
        ReDim group.FBeta(fit.MaxBetas)
        ReDim group.FBnd(fit.MaxBetas)
        ReDim group.LBnd(fit.MaxBetas)
        ReDim group.UBnd(fit.MaxBetas)
        ReDim group.SV(fit.MaxBetas)
        ReDim group.SVFlag(fit.MaxBetas)
        Dim distMid As Double
        Dim distThird As Double
        Dim distTwoThirds As Double
        Dim bindError As Integer
        Dim k As Integer
        Dim boundIndex As Integer
        Dim ratioMid As Double
        Dim ratioFirst As Double
        Dim tempMid As Double
        Dim tempFirst As Double
        Dim obsCount As Integer
        Dim midX As Double
        Dim refXMid As Double
        Dim refXThird As Double
        Dim firstX As Double
        Dim refXTwoThirds As Double
        Dim lastX As Double
        Dim refObsX As Double
        Dim xRange As Double
        Dim midY As Double
        Dim refYMid As Double
        Dim refYThird As Double
        Dim firstY As Double
        Dim refYTwoThirds As Double
        Dim lastY As Double
        Dim refObsY As Double
        Dim asymptote As Double
        Dim yRange As Double
        Dim logMidX As Double
        Dim logDiffFirst As Double
        Dim logDiffLast As Double
        Dim logFirstX As Double
        Dim logLastX As Double
        ' Each case from 1 to 39 sets the model texts from fixed string-table entries and a fixed
        ' parameter count. An early Exit Sub after a binding error skips the label and Beta copy
        ' at the end, so group.Beta stays all zeros and fit.FPT.Model is not updated.
        Select Case fit.FPT.ModelType
            Case 0
                ' A user-defined formula is handed to FitRoutines.ParseModelFormula. This case
                ' does no binding and sets no estimates, and because the final block runs only for
                ' types above 0, group.Beta is not filled here.
                FitRoutines.ParseModelFormula(fit, group)
                ' Model text longer than 25 characters is shown on the plot as a fixed
                ' string-table entry instead of the formula itself.
                If Len(fit.FPT.Model) > 25 Then
                    fit.FPT.PlotModel = StringTable.ReadString(957856)
                Else
                    fit.FPT.PlotModel = fit.FPT.Model
                End If
                group.Model = fit.FPT.Model
            Case 1
                group.Model = StringTable.ReadString(957881)
                group.Mdl = StringTable.ReadString(957896)
                fit.FPT.PlotModel = StringTable.ReadString(957919)
                group.NumParms = 2
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ' The slope is the Y range over the X range, and the intercept places the line
                ' through (XTranMax, YTranMax). For example, X 0..10 and Y 5..25 give a slope of 2
                ' and an intercept of 5. A zero X range gives a slope of 0, which avoids dividing
                ' by zero, and an intercept of YTranMax.
                If fit.FPT.XTranMax - fit.FPT.XTranMin <> 0 Then
                    betas(2) = (fit.FPT.YTranMax - fit.FPT.YTranMin) / (fit.FPT.XTranMax - fit.FPT.XTranMin)
                Else
                    betas(2) = 0
                End If
                betas(1) = fit.FPT.YTranMax - (betas(2) * fit.FPT.XTranMax)
                CopyStartValues(group, betas)
            Case 2
                group.Model = StringTable.ReadString(957946)
                group.Mdl = StringTable.ReadString(957977)
                fit.FPT.PlotModel = StringTable.ReadString(559268)
                group.NumParms = 3
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then Exit Sub
                If fit.FPT.XTranMax - fit.FPT.XTranMin <> 0 Then
                    betas(2) = (fit.FPT.YTranMax - fit.FPT.YTranMin) / (fit.FPT.XTranMax - fit.FPT.XTranMin)
                Else
                    betas(2) = 0
                End If
                betas(1) = fit.FPT.YTranMax - (betas(2) * fit.FPT.XTranMax)
                ' The third coefficient starts at 0, so the estimate begins as the same straight
                ' line as in case 1.
                betas(3) = 0
                CopyStartValues(group, betas)
            Case 3
                group.Model = StringTable.ReadString(958024)
                group.Mdl = StringTable.ReadString(958071)
                fit.FPT.PlotModel = StringTable.ReadString(559287)
                group.NumParms = 4
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then Exit Sub
                If fit.FPT.XTranMax - fit.FPT.XTranMin <> 0 Then
                    betas(2) = (fit.FPT.YTranMax - fit.FPT.YTranMin) / (fit.FPT.XTranMax - fit.FPT.XTranMin)
                Else
                    betas(2) = 0
                End If
                betas(1) = fit.FPT.YTranMax - (betas(2) * fit.FPT.XTranMax)
                ' NumParms is 4 here but only three betas are set, so betas(4) stays at its
                ' initial value of 0.
                betas(3) = 0
                CopyStartValues(group, betas)
            Case 4
                group.Model = StringTable.ReadString(958138)
                group.Mdl = StringTable.ReadString(958177)
                fit.FPT.PlotModel = StringTable.ReadString(958228)
                group.NumParms = 3
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then Exit Sub
                ' The leading coefficient starts at YTranMax, the second at 0.1, and the rest at
                ' 0.
                betas(1) = fit.FPT.YTranMax
                betas(2) = 0.1
                betas(3) = 0
                CopyStartValues(group, betas)
            Case 5
                group.Model = StringTable.ReadString(958257)
                group.Mdl = StringTable.ReadString(958328)
                fit.FPT.PlotModel = StringTable.ReadString(958427)
                group.NumParms = 5
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then Exit Sub
                ' Same pattern as case 4, extended to five parameters, with every entry after the
                ' second set to 0.
                betas(1) = fit.FPT.YTranMax
                betas(2) = 0.1
                betas(3) = 0
                betas(4) = 0
                betas(5) = 0
                CopyStartValues(group, betas)
            Case 6
                group.Model = StringTable.ReadString(958456)
                group.Mdl = StringTable.ReadString(958559)
                fit.FPT.PlotModel = StringTable.ReadString(958707)
                group.NumParms = 7
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ' Same pattern with seven parameters: YTranMax, then 0.1, then zeros.
                betas(1) = fit.FPT.YTranMax
                betas(2) = 0.1
                betas(3) = 0
                betas(4) = 0
                betas(5) = 0
                betas(6) = 0
                betas(7) = 0
                CopyStartValues(group, betas)
            Case 7
                group.Model = StringTable.ReadString(958736)
                group.Mdl = StringTable.ReadString(958872)
                fit.FPT.PlotModel = StringTable.ReadString(959068)
                group.NumParms = 9
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then Exit Sub
                ' Same pattern with nine parameters: YTranMax, then 0.1, then zeros.
                betas(1) = fit.FPT.YTranMax
                betas(2) = 0.1
                betas(3) = 0
                betas(4) = 0
                betas(5) = 0
                betas(6) = 0
                betas(7) = 0
                betas(8) = 0
                betas(9) = 0
                CopyStartValues(group, betas)
            Case 8
                group.Model = StringTable.ReadString(959097)
                group.Mdl = StringTable.ReadString(959116)
                fit.FPT.PlotModel = StringTable.ReadString(959151)
                group.NumParms = 2
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then Exit Sub
                ' For example, a YTranMax of 9 gives starting values of 9 and 3.
                betas(1) = fit.FPT.YTranMax
                betas(2) = betas(1) / 3
                CopyStartValues(group, betas)
            Case 9
                group.Model = StringTable.ReadString(959184)
                group.Mdl = StringTable.ReadString(959207)
                fit.FPT.PlotModel = StringTable.ReadString(959238)
                group.NumParms = 2
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then Exit Sub
                ' The first and middle valid points are used to fit a straight line to 1/y against
                ' x.
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                ' Both Y values must be nonzero before taking reciprocals. Any failed check falls
                ' back to 1 and 1.
                If midY <> -1.7E+308 And firstY <> -1.7E+308 And midX <> -1.7E+308 And firstX <> -1.7E+308 And midY <> 0 And firstY <> 0 Then
                    midY = 1 / midY
                    firstY = 1 / firstY
                    If midX <> firstX Then
                        ' Example: first point (1, 0.5) and middle point (3, 0.25) give
                        ' reciprocals 2 and 4, so the slope betas(2) is 1 and the intercept
                        ' betas(1) is 1.
                        betas(2) = (midY - firstY) / (midX - firstX)
                        betas(1) = midY - (betas(2) * midX)
                    Else
                        betas(1) = 1
                        betas(2) = 1
                    End If
                Else
                    betas(1) = 1
                    betas(2) = 1
                End If
                CopyStartValues(group, betas)
            Case 10
                group.Model = StringTable.ReadString(959259)
                group.Mdl = StringTable.ReadString(959292)
                fit.FPT.PlotModel = StringTable.ReadString(959337)
                group.NumParms = 3
                ' betas(3) defaults to 1, and each of the first three start texts in fit.FPT.SV is
                ' parsed only when it is non-empty.
                betas(3) = 1
                If Len(fit.FPT.SV(1)) > 0 Then betas(1) = SpecialFunctions.ParseDouble(fit.FPT.SV(1))
                If Len(fit.FPT.SV(2)) > 0 Then betas(2) = SpecialFunctions.ParseDouble(fit.FPT.SV(2))
                If Len(fit.FPT.SV(3)) > 0 Then betas(3) = SpecialFunctions.ParseDouble(fit.FPT.SV(3))
                ' A zero exponent would map every Y value to 1 and make the slope below 0, so a
                ' zero is replaced by 1.
                If betas(3) = 0 Then betas(3) = 1
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                ' Both Y values must be strictly positive, because they are raised to the power
                ' -betas(3), which may be fractional.
                If midY > 0 And firstY > 0 And midX <> -1.7E+308 And firstX <> -1.7E+308 Then
                    ' With betas(3) = 1 this is the same reciprocal transform as case 9, and the
                    ' worked example there applies unchanged.
                    midY = midY ^ (-betas(3))
                    firstY = firstY ^ (-betas(3))
                    If midX <> firstX Then
                        betas(2) = (midY - firstY) / (midX - firstX)
                        betas(1) = midY - (betas(2) * midX)
                    Else
                        betas(1) = 1
                        betas(2) = 1
                    End If
                Else
                    betas(1) = 1
                    betas(2) = 1
                End If
                CopyStartValues(group, betas)
            Case 11
                group.Model = StringTable.ReadString(959370)
                group.Mdl = StringTable.ReadString(959397)
                fit.FPT.PlotModel = StringTable.ReadString(959436)
                group.NumParms = 3
                ' The third coefficient is preset to 1. Apart from that, the estimate is the
                ' reciprocal-line estimate of case 9.
                betas(3) = 1
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then Exit Sub
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)

                If midY <> -1.7E+308 And firstY <> -1.7E+308 And midX <> -1.7E+308 And firstX <> -1.7E+308 And midY <> 0 And firstY <> 0 Then
                    midY = 1 / midY
                    firstY = 1 / firstY
                    If midX <> firstX Then
                        betas(2) = (midY - firstY) / (midX - firstX)
                        betas(1) = midY - (betas(2) * midX)
                    Else
                        betas(1) = 1
                        betas(2) = 1
                    End If
                Else
                    betas(1) = 1
                    betas(2) = 1
                End If
                CopyStartValues(group, betas)
            Case 12
                group.Model = StringTable.ReadString(959471)
                group.Mdl = StringTable.ReadString(959514)
                fit.FPT.PlotModel = StringTable.ReadString(959567)
                group.NumParms = 3
                betas(3) = 0
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then Exit Sub
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                ' Unlike case 9, a zero Y does not trigger the fallback. Its reciprocal is
                ' replaced by 100, and betas(3) stays 0.
                If midY <> -1.7E+308 And firstY <> -1.7E+308 And midX <> -1.7E+308 And firstX <> -1.7E+308 Then
                    If midY <> 0 Then
                        midY = 1 / midY
                    Else
                        midY = 100
                    End If
                    If firstY <> 0 Then
                        firstY = 1 / firstY
                    Else
                        firstY = 100
                    End If
                    If midX <> firstX Then
                        betas(2) = (midY - firstY) / (midX - firstX)
                        betas(1) = midY - (betas(2) * midX)
                    Else
                        betas(1) = 1
                        betas(2) = 1
                    End If
                Else
                    betas(1) = 1
                    betas(2) = 1
                End If
                CopyStartValues(group, betas)
            Case 13
                group.Model = StringTable.ReadString(959584)
                group.Mdl = StringTable.ReadString(959613)
                fit.FPT.PlotModel = StringTable.ReadString(570298)
                group.NumParms = 2
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                ' Only the missing-value marker is checked here. Math.Log returns negative
                ' infinity for 0 and NaN for negative values, and those results carry into the
                ' estimates.
                If midY <> -1.7E+308 And firstY <> -1.7E+308 Then
                    tempMid = Math.Log(midY)
                    tempFirst = Math.Log(firstY)
                    If midX <> firstX Then
                        ' betas(1) is the slope of ln y against x, and betas(2) is betas(1) times
                        ' midX minus ln midY. Example: (0, 1) and (2, e^4) give ln values 0 and 4,
                        ' so betas(1) is 2 and betas(2) is 0.
                        betas(1) = (tempMid - tempFirst) / (midX - firstX)
                        betas(2) = (betas(1) * midX) - tempMid
                    Else
                        betas(1) = 1
                        betas(2) = 0
                    End If
                Else
                    betas(1) = 1
                    betas(2) = 1
                End If
                CopyStartValues(group, betas)
            Case 14
                group.Model = StringTable.ReadString(959650)
                group.Mdl = StringTable.ReadString(959693)
                fit.FPT.PlotModel = StringTable.ReadString(959748)
                group.NumParms = 3
                ' The level betas(1) is set from YTranMax before binding. Binding does not read
                ' betas, so this order has no effect on the result.
                betas(1) = fit.FPT.YTranMax
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then Exit Sub
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                If midY <> -1.7E+308 And firstY <> -1.7E+308 And midX <> -1.7E+308 And firstX <> -1.7E+308 And betas(1) <> 0 Then
                    tempMid = midY / betas(1)
                    tempFirst = firstY / betas(1)
                    ' y / betas(1) must be below 1 so that 1 - ratio is positive inside the
                    ' logarithm.
                    If tempMid < 1 And tempFirst < 1 Then
                        ' -ln(1 - y/betas(1)) is treated as linear in x. Example: betas(1) = 10,
                        ' first point (0, 0) and middle point (2, 6.3212) give 0 and 1, so
                        ' betas(2) is 0.5 and betas(3) = 2 - 1/0.5 = 0.
                        tempMid = -Math.Log(1 - tempMid)
                        tempFirst = -Math.Log(1 - tempFirst)
                        If midX <> firstX Then
                            betas(2) = (tempMid - tempFirst) / (midX - firstX)
                            If betas(2) <> 0 Then
                                ' betas(3) is the x where the transformed line crosses zero, so a
                                ' zero slope falls back to 1 and 0 to avoid dividing by zero.
                                betas(3) = midX - (tempMid / betas(2))
                            Else
                                betas(2) = 1
                                betas(3) = 0
                            End If
                        Else
                            betas(2) = 1
                            betas(3) = 0
                        End If
                    Else
                        betas(2) = 1
                        betas(3) = 0
                    End If
                Else
                    betas(2) = 1
                    betas(3) = 0
                End If
                CopyStartValues(group, betas)
            Case 15
                group.Model = StringTable.ReadString(959775)
                group.Mdl = StringTable.ReadString(959814)
                fit.FPT.PlotModel = StringTable.ReadString(959865)
                group.NumParms = 3
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then Exit Sub
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                ' The level betas(1) is taken from asymptote, and every ratio below is measured
                ' relative to it.
                betas(1) = asymptote
                ' The ratio is |betas(1)/|y| - 1|. A Y of exactly 0 is replaced by 0.01 in the
                ' denominator to avoid dividing by zero.
                If midY <> 0 Then
                    ratioMid = Math.Abs((betas(1) / Math.Abs(midY)) - 1)
                Else
                    ratioMid = Math.Abs((betas(1) / 0.01) - 1)
                End If
                If firstY <> 0 Then
                    ratioFirst = Math.Abs((betas(1) / Math.Abs(firstY)) - 1)
                Else
                    ratioFirst = Math.Abs((betas(1) / 0.01) - 1)
                End If
                ' The ratios are logged only when both are positive, the two X values differ, and
                ' neither Y is 0, missing or equal to the level.
                If ratioMid > 0 And ratioFirst > 0 And midY <> -1.7E+308 And midY <> 0 And midX <> firstX And firstY <> 0 And midX <> -1.7E+308 And midY <> asymptote And firstY <> asymptote Then
                    midY = Math.Log(ratioMid)
                    firstY = Math.Log(ratioFirst)
                    ' The log-ratio is treated as linear in x. betas(3) is the negated slope
                    ' between the two points, and betas(2) = exp(ln ratioMid + betas(3) * midX).
                    betas(3) = (firstY - midY) / (midX - firstX)
                    betas(2) = Math.Exp(midY + (betas(3) * midX))
                Else
                    betas(2) = 1
                    betas(3) = 1
                End If
                CopyStartValues(group, betas)
            Case 16
                group.Model = StringTable.ReadString(959888)
                group.Mdl = StringTable.ReadString(959939)
                fit.FPT.PlotModel = StringTable.ReadString(960010)
                group.NumParms = 4
                ' This is the same estimate as case 15, with a fourth parameter that starts at 0.
                betas(4) = 0
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                betas(1) = asymptote
                If midY <> 0 Then
                    ratioMid = Math.Abs((betas(1) / Math.Abs(midY)) - 1)
                Else
                    ratioMid = Math.Abs((betas(1) / 0.01) - 1)
                End If
                If firstY <> 0 Then
                    ratioFirst = Math.Abs((betas(1) / Math.Abs(firstY)) - 1)
                Else
                    ratioFirst = Math.Abs((betas(1) / 0.01) - 1)
                End If
                If ratioMid > 0 And ratioFirst > 0 And midY <> -1.7E+308 And midY <> 0 And midX <> firstX And firstY <> 0 And midX <> -1.7E+308 And midY <> asymptote And firstY <> asymptote Then
                    midY = Math.Log(ratioMid)
                    firstY = Math.Log(ratioFirst)
                    betas(3) = (firstY - midY) / (midX - firstX)
                    betas(2) = Math.Exp(midY + (betas(3) * midX))
                Else
                    betas(2) = 1
                    betas(3) = 1
                End If
                CopyStartValues(group, betas)
            Case 17
                group.Model = StringTable.ReadString(960033)
                group.Mdl = StringTable.ReadString(960080)
                fit.FPT.PlotModel = StringTable.ReadString(960139)
                group.NumParms = 3
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ' The level betas(1) is YTranMax, used inside the double logarithm below.
                betas(1) = fit.FPT.YTranMax
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                If midY <> -1.7E+308 And firstY <> -1.7E+308 And midX <> -1.7E+308 And firstX <> -1.7E+308 Then
                    ' -ln(ln betas(1) - ln y) is treated as linear in x. Example: betas(1) = e,
                    ' first point (0, 1) and middle point (2, 1.8816) give 0 and 1, so betas(2) is
                    ' 0.5 and betas(3) = 2 - 1/0.5 = 0.
                    tempMid = -Math.Log(Math.Log(betas(1)) - Math.Log(midY))
                    tempFirst = -Math.Log(Math.Log(betas(1)) - Math.Log(firstY))
                    If midX <> firstX Then
                        betas(2) = (tempMid - tempFirst) / (midX - firstX)
                        If betas(2) <> 0 Then
                            ' betas(3) is the x where the transformed line crosses zero. When the
                            ' slope is 0, betas(3) is set to 0 and the zero slope is kept.
                            betas(3) = midX - (tempMid / betas(2))
                        Else
                            betas(3) = 0
                        End If
                    Else
                        betas(2) = 1
                        betas(3) = 0
                    End If
                Else
                    betas(2) = 1
                    betas(3) = 0
                End If
                CopyStartValues(group, betas)
            Case 18
                group.Model = StringTable.ReadString(960156)
                group.Mdl = StringTable.ReadString(960203)
                fit.FPT.PlotModel = StringTable.ReadString(317151)
                group.NumParms = 4
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                betas(1) = fit.FPT.YTranMax
                ' A zero level would make every difference below depend only on Y, so it is
                ' replaced by 1. betas(4) is fixed at 1.
                If betas(1) = 0 Then
                    betas(1) = 1
                End If
                betas(4) = 1
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                ' Absolute X values are taken here. The marker check keeps the -1.7E+308 value
                ' unchanged so that the combined test below still sees it.
                If firstX <> -1.7E+308 Then firstX = Math.Abs(firstX)
                If midX <> -1.7E+308 Then midX = Math.Abs(midX)
                If midY <> -1.7E+308 And firstY <> -1.7E+308 And midX <> -1.7E+308 And firstX <> -1.7E+308 Then
                    tempMid = betas(1) - midY
                    tempFirst = betas(1) - firstY
                    ' ln(betas(1) - y) needs a positive difference. A Y at or above the level is
                    ' assigned -99 instead.
                    If tempMid > 0 Then
                        tempMid = Math.Log(tempMid)
                    Else
                        tempMid = -99
                    End If
                    If tempFirst > 0 Then
                        tempFirst = Math.Log(tempFirst)
                    Else
                        tempFirst = -99
                    End If
                    If midX <> firstX Then
                        ' The slope is measured with reversed X order, so betas(3) is the decay
                        ' rate. Example: betas(1) = 10, first point (0, 9) and middle point (1,
                        ' 9.632) give logs 0 and -1, so betas(3) is 1, the intermediate value is
                        ' 0, and betas(2) = 10 - e^0 = 9.
                        betas(3) = (tempMid - tempFirst) / (firstX - midX)
                        betas(2) = (betas(3) * midX) + tempMid
                        ' An exponent of 80 or more is not passed to Exp. In that case betas(2)
                        ' uses the fixed offset 99999.
                        If betas(2) < 80 Then
                            betas(2) = betas(1) - Math.Exp(betas(2))
                        Else
                            betas(2) = betas(1) - 99999
                        End If
                    Else
                        betas(3) = 1
                        betas(2) = 0
                    End If
                Else
                    betas(3) = 1
                    betas(2) = 0
                End If
                CopyStartValues(group, betas)
            Case 19
                group.Model = StringTable.ReadString(960280)
                group.Mdl = StringTable.ReadString(960323)
                fit.FPT.PlotModel = StringTable.ReadString(960396)
                group.NumParms = 4
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ' The level uses the absolute value of YTranMax, with 0 replaced by 1, and the
                ' offset betas(2) is fixed at 0.
                betas(1) = Math.Abs(fit.FPT.YTranMax)
                betas(2) = 0
                If betas(1) = 0 Then
                    betas(1) = 1
                End If
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                If midX <> -1.7E+308 Then midX = Math.Abs(midX)
                If firstX <> -1.7E+308 Then firstX = Math.Abs(firstX)
                If midY <> -1.7E+308 Then midY = Math.Abs(midY)
                If firstY <> -1.7E+308 Then firstY = Math.Abs(firstY)
                ' The X values must be strictly positive because their logarithms are taken below.
                ' All four values were made absolute just above, with markers kept.
                If midY <> -1.7E+308 And firstY <> -1.7E+308 And midX > 0 And firstX > 0 Then
                    tempMid = betas(1) - midY
                    tempFirst = betas(1) - firstY
                    If tempMid <> 0 And tempFirst <> 0 Then
                        ' Forms the odds-like ratio (y - betas(2)) / (betas(1) - y) for each
                        ' point. Both denominators were checked for zero first.
                        tempMid = (midY - betas(2)) / tempMid
                        tempFirst = (firstY - betas(2)) / tempFirst
                        betas(4) = Math.Log(midX) - Math.Log(firstX)
                        If betas(4) <> 0 And tempMid > 0 And tempFirst > 0 Then
                            tempMid = Math.Log(tempMid)
                            tempFirst = Math.Log(tempFirst)
                            ' betas(4) is the slope of ln ratio against ln x. Example: betas(1) =
                            ' 10, first point (1, 5) and middle point (e, 8.808) give ln ratios 0
                            ' and 2, so betas(4) is 2 and betas(3) = exp(2/2 - 1) = 1.
                            betas(4) = (tempMid - tempFirst) / betas(4)
                            If betas(4) <> 0 Then
                                betas(3) = Math.Exp((tempMid / betas(4)) - Math.Log(midX))
                            Else
                                betas(4) = 1
                                betas(3) = 1
                            End If
                        Else
                            betas(4) = 1
                            betas(3) = 1
                        End If
                    Else
                        betas(3) = 1
                        betas(4) = 1
                    End If
                Else
                    betas(3) = 1
                    betas(4) = 1
                End If
                CopyStartValues(group, betas)
            Case 20
                group.Model = StringTable.ReadString(960439)
                group.Mdl = StringTable.ReadString(960514)
                fit.FPT.PlotModel = StringTable.ReadString(960609)
                group.NumParms = 4
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ' This is the same transform as case 14, with the level in betas(1), the slope in
                ' betas(3) and the crossing x in betas(4). betas(2) is fixed at 0, and a zero
                ' level becomes 1.
                betas(1) = fit.FPT.YTranMax
                If betas(1) = 0 Then
                    betas(1) = 1
                End If
                betas(2) = 0
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                If midY <> -1.7E+308 And firstY <> -1.7E+308 And midX <> -1.7E+308 And firstX <> -1.7E+308 Then
                    tempMid = midY / betas(1)
                    tempFirst = firstY / betas(1)
                    If tempMid < 1 And tempFirst < 1 Then
                        tempMid = -Math.Log(1 - tempMid)
                        tempFirst = -Math.Log(1 - tempFirst)
                        If midX <> firstX Then
                            betas(3) = (tempMid - tempFirst) / (midX - firstX)
                            If betas(3) <> 0 Then
                                betas(4) = midX - (tempMid / betas(3))
                            Else
                                betas(3) = 1
                                betas(4) = 0
                            End If
                        Else
                            betas(3) = 1
                            betas(4) = 0
                        End If
                    Else
                        betas(3) = 1
                        betas(4) = 0
                    End If
                Else
                    betas(3) = 1
                    betas(4) = 0
                End If
                CopyStartValues(group, betas)
            Case 21
                group.Model = StringTable.ReadString(960626)
                group.Mdl = StringTable.ReadString(960649)
                fit.FPT.PlotModel = StringTable.ReadString(735946)
                group.NumParms = 2
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                ' The shift betas(1) is 95% of |XTranMin|. Example: XTranMin 10 gives 9.5. With
                ' firstX 10, ln 0.5 is about -0.693, so a firstY of 2 gives betas(2) of about
                ' -2.885.
                betas(1) = Math.Abs(fit.FPT.XTranMin) * 0.95
                betas(2) = Math.Log(Math.Abs(firstX - betas(1)))
                ' When the logarithm is exactly 0, which happens when |firstX - betas(1)| is 1,
                ' the division is skipped and betas(2) stays 0.
                If betas(2) <> 0 Then
                    betas(2) = firstY / betas(2)
                End If
                CopyStartValues(group, betas)
            Case 22
                group.Model = StringTable.ReadString(960686)
                group.Mdl = StringTable.ReadString(960705)
                fit.FPT.PlotModel = StringTable.ReadString(823362)
                group.NumParms = 2
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                betas(1) = 0
                betas(2) = 0
                If Len(fit.FPT.SV(1)) > 0 Then betas(1) = SpecialFunctions.ParseDouble(fit.FPT.SV(1))
                If Len(fit.FPT.SV(2)) > 0 Then betas(2) = SpecialFunctions.ParseDouble(fit.FPT.SV(2))
                ' A base of 0 is replaced by 0.1. The scale is then firstY / (1 - betas(2)^midX).
                ' Example: base 0.5 and midX 1 give a divisor of 0.5, so a firstY of 4 gives 8.
                If betas(2) = 0 Then
                    betas(2) = 0.1
                End If
                betas(1) = 1 - ((betas(2)) ^ midX)
                If betas(1) <> 0 Then
                    betas(1) = firstY / betas(1)
                Else
                    betas(1) = 1
                End If
                CopyStartValues(group, betas)
            Case 23
                group.Model = StringTable.ReadString(960736)
                group.Mdl = StringTable.ReadString(960767)
                fit.FPT.PlotModel = StringTable.ReadString(960806)
                group.NumParms = 3
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                ' X values become |x| * ln|x| and Y values become ln|y|. betas(2) is the slope
                ' between the transformed points, and betas(1) is the exponential of an intercept
                ' built from them.
                betas(3) = 1
                midX = Math.Abs(midX) * Math.Log(Math.Abs(midX))
                firstX = Math.Abs(firstX) * Math.Log(Math.Abs(firstX))
                midY = Math.Log(Math.Abs(midY))
                firstY = Math.Log(Math.Abs(firstY))
                betas(2) = (midY - firstY) / (midX - firstX)
                betas(1) = Math.Exp(firstY - (betas(2) * midX))
                CopyStartValues(group, betas)
            Case 24
                group.Model = StringTable.ReadString(960829)
                group.Mdl = StringTable.ReadString(960884)
                fit.FPT.PlotModel = StringTable.ReadString(960955)
                group.NumParms = 4
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                betas(3) = 0
                betas(4) = 0
                ' Both Y values must be positive before their logs are taken. betas(2) is the
                ' negated log slope, and betas(1) is an exponential intercept. betas(3) and
                ' betas(4) start at 0.
                If midY > 0 And firstY > 0 Then
                    midY = Math.Log(midY)
                    firstY = Math.Log(firstY)
                    betas(2) = -(midY - firstY) / (midX - firstX)
                    betas(1) = Math.Exp(firstY + (betas(2) * midX))
                Else
                    betas(1) = 1
                    betas(2) = 1
                End If
                CopyStartValues(group, betas)
            Case 25
                group.Model = StringTable.ReadString(960998)
                group.Mdl = StringTable.ReadString(961037)
                fit.FPT.PlotModel = StringTable.ReadString(961092)
                group.NumParms = 3
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount,
                                                  group)
                ' This branch uses the first, middle and last points, and all six coordinates must
                ' be strictly positive because both X and Y values are logged.
                If midY > 0 And firstY > 0 And lastY > 0 And midX > 0 And firstX > 0 And lastX > 0 Then
                    midY = Math.Log(midY)
                    firstY = Math.Log(firstY)
                    lastY = Math.Log(lastY)
                    logMidX = Math.Log(midX)
                    logFirstX = Math.Log(firstX)
                    logLastX = Math.Log(lastX)
                    refYMid = midY - firstY
                    refYThird = firstY - lastY
                    logDiffFirst = logMidX - logFirstX
                    logDiffLast = logMidX - logLastX
                    refXMid = midX - firstX
                    refXThird = midX - lastX
                    ' Each Y difference and X difference is divided by the matching log-X
                    ' difference, and the two ratios are subtracted. betas(3) is obtained by
                    ' dividing the Y combination by the X combination, then betas(2) and betas(1)
                    ' are found by back-substitution.
                    If logDiffFirst <> 0 And logDiffLast <> 0 Then
                        betas(2) = (refXMid / logDiffFirst) - (refXThird / logDiffLast)
                        betas(3) = (refYMid / logDiffFirst) - (refYThird / logDiffLast)
                        If betas(2) <> 0 Then
                            betas(3) = betas(3) / betas(2)
                            betas(2) = (refYMid / logDiffFirst) - ((betas(3) * refXMid) / logDiffFirst)
                            betas(1) = firstY - (betas(2) * logMidX) - (betas(3) * midX)
                            ' The log-level is exponentiated only when it is below 400. Otherwise
                            ' the level is set to 1000. betas(3) is then negated.
                            If betas(1) < 400 Then
                                betas(1) = Math.Exp(betas(1))
                            Else
                                betas(1) = 1000
                            End If
                            betas(3) = -betas(3)
                        Else
                            ' The fallback level is the middle of the Y range, with both other
                            ' coefficients at 0.
                            betas(1) = (fit.FPT.YTranMax + fit.FPT.YTranMin) / 2
                            betas(2) = 0
                            betas(3) = 0
                        End If
                    Else
                        betas(1) = (fit.FPT.YTranMax + fit.FPT.YTranMin) / 2
                        betas(2) = 0
                        betas(3) = 0
                    End If
                Else
                    betas(1) = (fit.FPT.YTranMax + fit.FPT.YTranMin) / 2
                    betas(2) = 0
                    betas(3) = 0
                End If
                CopyStartValues(group, betas)
            Case 26
                group.Model = StringTable.ReadString(961129)
                group.Mdl = StringTable.ReadString(961176)
                fit.FPT.PlotModel = StringTable.ReadString(961239)
                group.NumParms = 4
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                ' Fixed starting values of 1 are used for all four parameters.
                betas(1) = 1
                betas(2) = 1
                betas(3) = 1
                betas(4) = 1
                CopyStartValues(group, betas)
            Case 27
                group.Model = StringTable.ReadString(961276)
                group.Mdl = StringTable.ReadString(961319)
                fit.FPT.PlotModel = StringTable.ReadString(205124)
                group.NumParms = 4
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                betas(1) = fit.FPT.YTranMin
                ' The level is placed below YTranMin in both cases: a negative minimum is scaled
                ' by 1.1 and a non-negative one by 0.95, so y - betas(1) tends to stay positive.
                If betas(1) < 0 Then
                    betas(1) = betas(1) * 1.1
                Else
                    betas(1) = betas(1) * 0.95
                End If
                ' The center betas(4) is the middle of the X range. Y values become ln|y -
                ' betas(1)| and X values become the squared distance from the center.
                betas(4) = (fit.FPT.XTranMax + fit.FPT.XTranMin) / 2
                midY = Math.Log(Math.Abs(midY - betas(1)))
                firstY = Math.Log(Math.Abs(firstY - betas(1)))
                midX = (midX - betas(4)) ^ 2
                firstX = (firstX - betas(4)) ^ 2
                If midX <> firstX Then
                    ' betas(3) is the decline of log Y per unit of squared distance, measured
                    ' between the first and middle points. Equal squared distances fall back to 1.
                    betas(3) = (midY - firstY) / (firstX - midX)
                Else
                    betas(3) = 1
                End If
                betas(2) = firstY + (betas(3) * logMidX)
                CopyStartValues(group, betas)
            Case 28
                group.Model = StringTable.ReadString(961378)
                group.Mdl = StringTable.ReadString(961435)
                fit.FPT.PlotModel = StringTable.ReadString(627918)
                group.NumParms = 4
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then Exit Sub

                ' Fixed starting values of 1 are used for all four parameters.
                betas(1) = 1
                betas(2) = 1
                betas(3) = 1
                betas(4) = 1
                CopyStartValues(group, betas)
            Case 29
                group.Model = StringTable.ReadString(961508)
                group.Mdl = StringTable.ReadString(961531)
                fit.FPT.PlotModel = StringTable.ReadString(570298)
                group.NumParms = 2
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                If midY > 0 And firstY > 0 Then
                    midY = Math.Log(midY)
                    firstY = Math.Log(firstY)
                    ' betas(2) is the negated slope of ln y against x. Example: first point (0,
                    ' e^3) and middle point (1, e^2) give betas(2) = 1 and log-level 3, which
                    ' becomes e^3, about 20.09.
                    betas(2) = -(midY - firstY) / (midX - firstX)
                    betas(1) = midY + (betas(2) * midX)
                    ' A log-level of 50 or more is left in log form rather than exponentiated.
                    If betas(1) < 50 Then
                        betas(1) = Math.Exp(betas(1))
                    End If
                Else
                    ' When either Y is not positive, the level falls back to the raw first Y and
                    ' the rate to 0.
                    betas(1) = firstY
                    betas(2) = 0
                End If
                CopyStartValues(group, betas)
            Case 30
                group.Model = StringTable.ReadString(961566)
                group.Mdl = StringTable.ReadString(961605)
                fit.FPT.PlotModel = StringTable.ReadString(961676)
                group.NumParms = 4
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ' Example: a YTranMax of 12 gives 6, 2, 6, 2, so both component pairs start equal.
                betas(1) = fit.FPT.YTranMax / 2
                betas(2) = betas(1) / 3
                betas(3) = betas(1)
                betas(4) = betas(2)
                CopyStartValues(group, betas)
            Case 31
                group.Model = StringTable.ReadString(961715)
                group.Mdl = StringTable.ReadString(961774)
                fit.FPT.PlotModel = StringTable.ReadString(961881)
                group.NumParms = 6
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ' Example: a YTranMax of 9 gives 3, 1, 3, 1, 3, 1, so all three component pairs
                ' start equal.
                betas(1) = fit.FPT.YTranMax / 3
                betas(2) = betas(1) / 3
                betas(3) = betas(1)
                betas(4) = betas(2)
                betas(5) = betas(1)
                betas(6) = betas(2)
                CopyStartValues(group, betas)
            Case 32
                group.Model = StringTable.ReadString(961920)
                group.Mdl = StringTable.ReadString(961967)
                fit.FPT.PlotModel = StringTable.ReadString(962046)
                group.NumParms = 4
                ' Only refXMid, the middle of the X range, is used from the reference points here.
                ComputeReferencePoints(distMid, distThird, distTwoThirds, refYMid, refYThird, refYTwoThirds, refObsY, refXMid, refXThird, refXTwoThirds, refObsX, xRange, fit, group)
                betas(3) = 1
                betas(4) = refXMid
                If fit.FPT.XTranMax - fit.FPT.XTranMin <> 0 Then
                    betas(2) = (fit.FPT.YTranMax - fit.FPT.YTranMin) / (fit.FPT.XTranMax - fit.FPT.XTranMin)
                Else
                    betas(2) = 0
                End If
                ' Unlike case 1, this line passes through (XTranMin, YTranMin). The estimates are
                ' computed before binding, which is fine because BindParameters does not read
                ' betas.
                betas(1) = fit.FPT.YTranMin - (betas(2) * fit.FPT.XTranMin)
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                CopyStartValues(group, betas)
            Case 33
                group.Model = StringTable.ReadString(962077)
                group.Mdl = StringTable.ReadString(962156)
                fit.FPT.PlotModel = StringTable.ReadString(962292)
                group.NumParms = 5
                ' The reference points are computed for their X targets, and refXMid seeds
                ' betas(4).
                ComputeReferencePoints(distMid, distThird, distTwoThirds, refYMid, refYThird, refYTwoThirds, refObsY, refXMid, refXThird, refXTwoThirds, refObsX, xRange, fit, group)
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                If fit.FPT.XTranMax - fit.FPT.XTranMin <> 0 Then
                    betas(2) = (fit.FPT.YTranMax - fit.FPT.YTranMin) / (fit.FPT.XTranMax - fit.FPT.XTranMin)
                Else
                    betas(2) = 0
                End If
                betas(1) = fit.FPT.YTranMax - (betas(2) * fit.FPT.XTranMax)
                betas(3) = 0
                betas(4) = refXMid
                betas(5) = 0
                CopyStartValues(group, betas)
            Case 34
                group.Model = StringTable.ReadString(962329)
                group.Mdl = StringTable.ReadString(962408)
                fit.FPT.PlotModel = StringTable.ReadString(962544)
                group.NumParms = 5
                ' This is the same setup as case 33, with a different model text.
                ComputeReferencePoints(distMid, distThird, distTwoThirds, refYMid, refYThird, refYTwoThirds, refObsY, refXMid, refXThird, refXTwoThirds, refObsX, xRange, fit, group)
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                If fit.FPT.XTranMax - fit.FPT.XTranMin <> 0 Then
                    betas(2) = (fit.FPT.YTranMax - fit.FPT.YTranMin) / (fit.FPT.XTranMax - fit.FPT.XTranMin)
                Else
                    betas(2) = 0
                End If
                betas(1) = fit.FPT.YTranMax - (betas(2) * fit.FPT.XTranMax)
                betas(3) = 0
                betas(4) = refXMid
                betas(5) = 0
                CopyStartValues(group, betas)
            Case 35
                group.Model = StringTable.ReadString(962581)
                group.Mdl = StringTable.ReadString(962658)
                fit.FPT.PlotModel = StringTable.ReadString(962794)
                group.NumParms = 6
                ComputeReferencePoints(distMid, distThird, distTwoThirds, refYMid, refYThird, refYTwoThirds, refObsY, refXMid, refXThird, refXTwoThirds, refObsX, xRange, fit, group)
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                If fit.FPT.XTranMax - fit.FPT.XTranMin <> 0 Then
                    betas(2) = (fit.FPT.YTranMax - fit.FPT.YTranMin) / (fit.FPT.XTranMax - fit.FPT.XTranMin)
                Else
                    betas(2) = 0
                End If
                betas(1) = fit.FPT.YTranMax - (betas(2) * fit.FPT.XTranMax)
                betas(3) = 0
                betas(4) = refXMid
                betas(5) = 0
                ' NumParms is 6 but betas(6) is not set here, so it starts at 0 unless a user
                ' start value replaces it.
                CopyStartValues(group, betas)
            Case 36
                group.Model = StringTable.ReadString(962837)
                group.Mdl = StringTable.ReadString(962920)
                fit.FPT.PlotModel = StringTable.ReadString(963056)
                group.NumParms = 6
                ComputeReferencePoints(distMid, distThird, distTwoThirds, refYMid, refYThird, refYTwoThirds, refObsY, refXMid, refXThird, refXTwoThirds, refObsX, xRange, fit, group)
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ' The slope runs from the one-third target, refXThird, to (XTranMax, YTranMax).
                ' Its Y value is the nearest observation's Y, or YTranMin when no observation was
                ' closer than the initial distance.
                If fit.FPT.XTranMax - refXThird <> 0 Then
                    betas(2) = (fit.FPT.YTranMax - refYThird) / (fit.FPT.XTranMax - refXThird)
                Else
                    betas(2) = 0
                End If
                betas(1) = fit.FPT.YTranMax - (betas(2) * fit.FPT.XTranMax)
                betas(3) = 0
                ' The X targets at one third and two thirds seed betas(4) and betas(6).
                betas(4) = refXThird
                betas(5) = 0
                betas(6) = refXTwoThirds
                CopyStartValues(group, betas)
            Case 37
                group.Model = StringTable.ReadString(963105)
                group.Mdl = StringTable.ReadString(963150)
                fit.FPT.PlotModel = StringTable.ReadString(960139)
                group.NumParms = 2
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                betas(1) = 1
                ' Example: a YTranMax of 4 gives betas(2) = 0.25. A non-positive maximum falls
                ' back to 1.
                If fit.FPT.YTranMax > 0 Then
                    betas(2) = 1 / fit.FPT.YTranMax
                Else
                    betas(2) = 1
                End If
                CopyStartValues(group, betas)
            Case 38
                group.Model = StringTable.ReadString(963213)
                group.Mdl = StringTable.ReadString(963244)
                fit.FPT.PlotModel = StringTable.ReadString(963303)
                group.NumParms = 3
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ' Example: a YTranMax of 9 gives 9, 3 and 1.
                betas(1) = fit.FPT.YTranMax
                betas(2) = betas(1) / 3
                betas(3) = 1
                CopyStartValues(group, betas)
            Case 39
                group.Model = StringTable.ReadString(963312)
                group.Mdl = StringTable.ReadString(963395)
                fit.FPT.PlotModel = StringTable.ReadString(963502)
                group.NumParms = 6
                BindParameters(boundIndex, fit, group, bindError)
                If bindError = 1 Then
                    Exit Sub
                End If
                ComputeDataSummary(midY, midX, firstY, firstX, lastY, lastX, obsCount, group)
                xRange = Math.Abs((fit.FPT.XTranMax - fit.FPT.XTranMin))
                ' Both ranges are floored at 1, so small or zero ranges cannot inflate the
                ' estimates through division.
                If xRange <= 1 Then
                    xRange = 1
                End If
                yRange = Math.Abs((fit.FPT.YTranMin - fit.FPT.YTranMax))
                If yRange <= 1 Then
                    yRange = 1
                End If
                ' Example: an X range of 50 and a Y range of 10 give 0.5, 0.0002, 0.2, 0.04, 0.3
                ' and 0.06 for betas(1) through betas(6).
                betas(1) = 5 / yRange
                betas(3) = 2 / yRange
                betas(5) = 3 / yRange
                betas(2) = (1 / 100) / xRange
                betas(4) = 2 / xRange
                betas(6) = 3 / xRange
                CopyStartValues(group, betas)
                ' The bounds are read again after CopyStartValues has run, so the SV and SVFlag
                ' values copied here no longer affect betas. BindParameters has already exited for
                ' any unmatched name, so each search finds its slot.
                For k = 1 To group.NumParms
                    ' Each parameter takes its own slot, found by name as BindParameters finds it.
                    For boundIndex = 1 To 10
                        If fit.Bound(boundIndex).Parm = group.BName(k) Then Exit For
                    Next boundIndex
                    With fit.Bound(boundIndex)
                        ' A symmetric bound pair such as -5..5 becomes 0..5. The change is written
                        ' into the fit.Bound slot itself as well as into the group.
                        If .Lower = -.Upper Then .Lower = 0
                        group.LBnd(k) = .Lower
                        group.UBnd(k) = .Upper
                        group.SVFlag(k) = .StartFlag
                        group.SV(k) = .Start
                    End With
                Next k
            ' Model types 40 to 48 set nothing in this Select. They are not bound here, and their
            ' betas stay 0. Only the label step below applies to them.
            Case 40

            Case 41

            Case 42

            Case 43

            Case 44

            Case 45

            Case 46

            Case 47

            Case 48


        End Select
        ' Type 0 and negative types skip this step, which leaves fit.FPT.Model and group.Beta as
        ' they were.
        If fit.FPT.ModelType > 0 Then
            Select Case fit.FPT.ModelType
                ' For types 40 to 48, group.Model is not set in the Select above, so whatever it
                ' held before is passed in. A different string-table entry is used as the third
                ' argument than for the other types.
                Case 40, 41, 42, 43, 44, 45, 46, 47, 48
                    group.Model = fit.FPT.LabTranY & StringTable.ReadString(241810) & ListSamples.ReplaceWithMode(0, group.Model, StringTable.ReadString(963545), fit.FPT.LabTranX)
                Case Else
                    ' The label is the transformed Y label, a string-table entry, and the result
                    ' of ListSamples.ReplaceWithMode applied to the model text with the
                    ' transformed X label.
                    group.Model = fit.FPT.LabTranY & StringTable.ReadString(241810) & ListSamples.ReplaceWithMode(0, group.Model, StringTable.ReadString(295249), fit.FPT.LabTranX)
            End Select
            fit.FPT.Model = group.Model
            ' The first ten estimates are copied whatever NumParms is, so entries beyond the
            ' model's parameter count are copied as 0.
            For k = 1 To 10
                group.Beta(k) = betas(k)
            Next k
        End If
    End Sub

End Module
End Namespace
