' Turns panel entries into lower, upper and start bounds for fit parameters A to D. For model
' types 40 to 48 it then sets a fit group's model text, parameter count, per-parameter bounds and
' starting betas. ParseBoundSpec fills one fit.Bound entry from panel rows. MapBetaBounds copies
' those entries into the group arrays by matching the letters A, B, C... against Bound.Parm, so
' fit.Bound must already hold those names when InitModelParameters runs. Problems are reported by
' setting FormError text and returning early.
Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter
    ''' <summary>
    ''' Fills fit.Bound(boundIndex) from five panel rows laid out from firstRow. The mode row picks
    ''' where the lower, start and upper text comes from. Each text is turned into a number, with
    ''' the words "*-INFINITY" and "MAX" mapped to fixed limits. The bounds are then checked for
    ''' order. Any failure sets fit.FormError and leaves the later fields of this bound unset.
    ''' </summary>
    Private Sub ParseBoundSpec(ByRef boundIndex As Integer, ByRef defaultLower As String, ByRef fit As RegressionModule.CFitType, ByRef firstRow As Integer, ByRef valueRow As Integer, ByRef panels As Reporting2.PanelObjType())
        Dim modeRow, upperRow, lowerRow, nameRow, startRow As Integer
        ' With firstRow = 10 the rows are: name 10, mode 11, lower 12, start 13, upper 14.
        nameRow = firstRow + 0
        modeRow = firstRow + 1
        lowerRow = firstRow + 2
        startRow = firstRow + 3
        upperRow = firstRow + 4
        With fit.Bound(boundIndex)
            ' Only indexes 1 to 4 get a letter; any other index keeps its previous Parm, which is
            ' what MapBetaBounds matches on.
            Select Case boundIndex
                Case 1 : .Parm = "A"
                Case 2 : .Parm = "B"
                Case 3 : .Parm = "C"
                Case 4 : .Parm = "D"
            End Select
            .Parm0 = Trim(CStr(panels(nameRow).V(0)))
            Dim lowerText, startText, upperText As String
            Dim delta As Double
            lowerText = "" : startText = "" : upperText = ""
            ' Mode 0 uses defaultLower with no upper limit, mode 1 reads all three rows, and mode
            ' 2 pins lower and upper to one value.
            Select Case panels(modeRow).V(0)
                Case 0
                    lowerText = defaultLower
                    startText = "MIN"
                    upperText = "MAX"
                Case 1
                    lowerText = UCase(Trim(CStr(panels(lowerRow).V(0))))
                    startText = UCase(Trim(CStr(panels(startRow).V(0))))
                    upperText = UCase(Trim(CStr(panels(upperRow).V(0))))
                Case 2
                    ' Mode 2 reads valueRow, which is passed in separately and is not offset from
                    ' firstRow.
                    lowerText = UCase(Trim(CStr(panels(valueRow).V(0))))
                    startText = "MIN"
                    upperText = lowerText
            End Select
            ' "*-INFINITY" becomes -1.0E+09 and "MAX" becomes 1.0E+09; any other text must parse
            ' as a number.
            If lowerText = "*-INFINITY" Then
                fit.Bound(boundIndex).Lower = -1.0E+09
            Else
                If lowerText = "MAX" Then
                    fit.Bound(boundIndex).Lower = 1.0E+09
                Else
                    .Lower = SpecialFunctions.ParseDouble(lowerText)
                End If
            End If
            If upperText = "*-INFINITY" Then
                fit.Bound(boundIndex).Upper = -1.0E+09
            Else
                If upperText = "MAX" Then
                    fit.Bound(boundIndex).Upper = 1.0E+09
                Else
                    .Upper = SpecialFunctions.ParseDouble(upperText)
                End If
            End If
            ' Equal bounds (always the case in mode 2) are widened so upper exceeds lower. Value 5
            ' gives upper 5.0005, value 0 gives 0.0001, and value -2 gives -1.9998, because Abs
            ' keeps the step positive.
            If fit.Bound(boundIndex).Lower = fit.Bound(boundIndex).Upper Then
                delta = 0.0001
                If fit.Bound(boundIndex).Lower = 0.0# Then
                    fit.Bound(boundIndex).Upper = delta
                Else
                    .Upper = fit.Bound(boundIndex).Lower + System.Math.Abs(fit.Bound(boundIndex).Lower) * delta
                End If
            End If
            ' A lower of "MAX" (1.0E+09) fails here unless upper is also at least that large.
            If fit.Bound(boundIndex).Lower > fit.Bound(boundIndex).Upper Then
                fit.FormError = "Lower bnd > upper bnd for: " & fit.Bound(boundIndex).Parm0 & "."
                Exit Sub
            End If
            ' "MIN" means no start value was given: Start is 0 and StartFlag 0. Otherwise
            ' StartFlag is 1 and the start must lie within Lower..Upper.
            If Trim(startText) = "MIN" Then
                fit.Bound(boundIndex).Start = 0.0#
                fit.Bound(boundIndex).StartFlag = 0
            Else
                .Start = SpecialFunctions.ParseDouble(startText)
                fit.Bound(boundIndex).StartFlag = 1
                If fit.Bound(boundIndex).Lower > fit.Bound(boundIndex).Start Then
                    fit.FormError = "The start value is less than the lower bnd for " & fit.Bound(boundIndex).Parm0 & "."
                    Exit Sub
                Else
                    If fit.Bound(boundIndex).Start > fit.Bound(boundIndex).Upper Then
                        fit.FormError = "The start value is greater the upper bnd for " & fit.Bound(boundIndex).Parm0 & "."
                        Exit Sub
                    End If
                End If
            End If
        End With
    End Sub


    ''' <summary>
    ''' Sets up the group for the chosen model type. It sizes the group arrays, writes the model
    ''' text, sets NumParms and maps the bounds. It then derives start values from the transformed
    ''' data limits in fit.FPT, and finally prefixes the Y label and copies the start values into
    ''' group.Beta.
    ''' </summary>
    Public Sub InitModelParameters(ByRef fit As RegressionModule.CFitType, ByRef group As RegressionModule.CFGroupType)
        ' startValues is indexed from 1 to NumParms, so NumParms must not exceed fit.MaxBetas.
        Dim startValues(fit.MaxBetas) As Double, errorFlag, j, boundIndex, count As Integer
        Dim stat2, stat4, stat6, range, stat1, stat3, stat5 As Double
        ' ReDim without Preserve clears any betas, names or bounds left from an earlier call.
        ReDim group.BName(fit.MaxBetas)
        ReDim group.BName0(fit.MaxBetas)
        ReDim group.Beta(fit.MaxBetas)
        ReDim group.FBeta(fit.MaxBetas)
        ReDim group.FBnd(fit.MaxBetas)
        ReDim group.LBnd(fit.MaxBetas)
        ReDim group.UBnd(fit.MaxBetas)
        ReDim group.SV(fit.MaxBetas)
        ReDim group.SVFlag(fit.MaxBetas)
        ' Every case follows the same order: model text, NumParms, MapBetaBounds (which needs
        ' NumParms), the data summary, then start values.
        Select Case fit.FPT.ModelType
            Case 40            ' 1:Log
                group.Model = "LINEAR, b*log(x)."
                group.Mdl = "b[1] * log(x)"
                fit.FPT.PlotModel = "b[1] * log(x)"
                group.NumParms = 2
                MapBetaBounds(boundIndex, fit, group, errorFlag)
                ' A parameter with no matching bound ends setup here, before Beta is filled.
                If errorFlag = 1 Then Return
                ModelSetup.ComputeDataSummary(stat1, stat2, stat3, stat4, stat5, stat6, count, group)
                startValues(1) = 1.0#
                startValues(2) = 1.0#
                ModelSetup.CopyStartValues(group, startValues)
            Case 41            ' 2:Hill Equation (b^n)/(c^n + x^n)
                group.Model = "Hill: (b^c)/(1 + c*x^b), b > 0, m > 0, x >= 0."
                group.Mdl = "b[2]^b[1] / (b[2]^b[1] + x^b[1])"
                fit.FPT.PlotModel = "b[2]^b[1] / (b[2]^b[1] + x^b[1])"
                group.NumParms = 2
                MapBetaBounds(boundIndex, fit, group, errorFlag)
                If errorFlag = 1 Then Return
                ModelSetup.ComputeDataSummary(stat1, stat2, stat3, stat4, stat5, stat6, count, group)
                ' The start values come from the x span. With x from 2 to 10: range 8, p2 = 4, p1
                ' = 6, so start 2 = 0.667 and start 1 = 9.
                range = System.Math.Abs(fit.FPT.XTranMax - fit.FPT.XTranMin)
                With fit.FPT
                    Dim p1, p2 As Double
                    p2 = (range / 4.0#) ^ 2.0#
                    p1 = fit.FPT.XTranMin + range / 2.0#
                    startValues(2) = p2 / p1
                    startValues(1) = p1 / startValues(2)
                End With
                ModelSetup.CopyStartValues(group, startValues)
            Case 42            ' 3:Gaussian: b1*EXP(-1*((x-b2)/b3)^2
                group.Model = "Gaussian: b*Exp(-1*((x-c)/d)^2)."
                group.Mdl = "b[1] * Exp(-1 * ((x - b[2]) / b[3]) ^ 2)"
                fit.FPT.PlotModel = "b[1] * Exp(-1 * ((x - b[2]) / b[3]) ^ 2)"
                group.NumParms = 2
                MapBetaBounds(boundIndex, fit, group, errorFlag)
                If errorFlag = 1 Then Return
                ModelSetup.ComputeDataSummary(stat1, stat2, stat3, stat4, stat5, stat6, count, group)
                range = System.Math.Abs(fit.FPT.XTranMax - fit.FPT.XTranMin)
                ' The first start is the x midpoint and the second a quarter of the span; x from 0
                ' to 8 gives 4 and 2.
                startValues(1) = fit.FPT.XTranMin + range / 2.0
                startValues(2) = range / 4.0#
                ModelSetup.CopyStartValues(group, startValues)
            Case 43            ' 4:Log Normal
                group.Model = "Log Normal: b1*(1/(x*b3*Sqrt(2*Pi))*EXP(-0.5*((Log(x)-b2)/b3)^2)"
                group.Mdl = "b[1] * (1/(x * b[3]*Sqrt(2*Pi))) * Exp(-0.5 * ((Log(x) - b[2]) / b[3]) ^ 2)"
                fit.FPT.PlotModel = "b[1] * (1/(x*b[3]*Sqrt(2*Pi))) * Exp(-0.5 * ((Log(x) - b[2]) / b[3]) ^ 2)"
                group.NumParms = 2
                MapBetaBounds(boundIndex, fit, group, errorFlag)
                If errorFlag = 1 Then Return
                ModelSetup.ComputeDataSummary(stat1, stat2, stat3, stat4, stat5, stat6, count, group)
                Dim sxMin, sxMax As Double
                ' The work is done on log x, with non-positive limits replaced by log(0.0001).
                ' With x from 1 to e^4: sxMin 0, sxMax 4, start values 2 and 1.
                If fit.FPT.XTranMin > 0 Then
                    sxMin = System.Math.Log(fit.FPT.XTranMin)
                Else
                    sxMin = System.Math.Log(0.0001)
                End If
                If fit.FPT.XTranMax > 0 Then
                    sxMax = System.Math.Log(fit.FPT.XTranMax)
                Else
                    sxMax = System.Math.Log(0.0001)
                End If
                range = System.Math.Abs(sxMax - sxMin)
                startValues(1) = sxMin + range / 2.0
                startValues(2) = range / 4.0#
                ModelSetup.CopyStartValues(group, startValues)
            Case 44            ' 5:Logistic: b1/(1 + EXP(-(x-b2)/b3))
                group.Model = "Logistic: b/(1 + Exp(-(x - c)/d))"
                group.Mdl = "b[1] / (1 + Exp(-1 * (x - b[2]) / b[3]))"
                fit.FPT.PlotModel = "b[1] / (1 + Exp(-1 * (x - b[2]) / b[3]))"
                group.NumParms = 2
                MapBetaBounds(boundIndex, fit, group, errorFlag)
                If errorFlag = 1 Then Return
                ModelSetup.ComputeDataSummary(stat1, stat2, stat3, stat4, stat5, stat6, count, group)
                range = System.Math.Abs(fit.FPT.XTranMax - fit.FPT.XTranMin)
                startValues(1) = fit.FPT.XTranMin + range / 2.0
                startValues(2) = range / 4.0#
                ModelSetup.CopyStartValues(group, startValues)
            Case 45            ' 6:Sine: b1*(Sin(b2 + x*b3)^2
                group.Model = "Sine: b*(Sin(c + x*d)^2)"
                group.Mdl = "b[1] * (Sin(b[2] + x * b[3]) ^ 2)"
                fit.FPT.PlotModel = "b[1] * (Sin(b[2] + x * (b[3])) ^ 2)"
                group.NumParms = 3
                MapBetaBounds(boundIndex, fit, group, errorFlag)
                If errorFlag = 1 Then Return
                ModelSetup.ComputeDataSummary(stat1, stat2, stat3, stat4, stat5, stat6, count, group)
                With fit.FPT
                    range = System.Math.Abs(.XTranMax - .XTranMin)
                    startValues(1) = .XTranMin + range / 2.0#
                    startValues(2) = range / 4.0#
                    ' The third start is a constant 3, not derived from the data.
                    startValues(3) = 3.0#
                End With
                ModelSetup.CopyStartValues(group, startValues)
            Case 46            ' 7:Haldane Type Inhibition [b1/(1 + ((b2/x) + (x/b3)))]
                group.Model = "Haldane Type Inhibition: b/(1 + ((c/x) + (x/d)))"
                group.Mdl = "b[1] / (1 + ((b[2] / x) + (x / b[3])))"
                fit.FPT.PlotModel = "b[1] / (1 + ((b[2] / x) + (x / b[3])))"
                group.NumParms = 3
                MapBetaBounds(boundIndex, fit, group, errorFlag)
                If errorFlag = 1 Then Return
                ModelSetup.ComputeDataSummary(stat1, stat2, stat3, stat4, stat5, stat6, count, group)
                With fit.FPT
                    range = System.Math.Abs(.XTranMax - .XTranMin)
                    ' The span is held to at least 1. With x from 2 to 2.5 the start values are
                    ' 2.5, 2 and 2.5.
                    If range <= 1.0 Then
                        range = 1.0#
                    End If
                    startValues(1) = .XTranMin + range / 2.0#
                    startValues(2) = .XTranMin
                    startValues(3) = .XTranMax
                End With
                ModelSetup.CopyStartValues(group, startValues)
            Case 47            ' 8:Additional Mass Action Law (Beta = 2 Parm)
                group.Model = "Additional Mass Action Law (Beta = 2 PARM)"
                group.Mdl = "(1 - b[1] * x) ^ b[2]"
                fit.FPT.PlotModel = "(1 - b[1] * x) ^ b[2]"
                group.NumParms = 2
                MapBetaBounds(boundIndex, fit, group, errorFlag)
                If errorFlag = 1 Then Return
                ModelSetup.ComputeDataSummary(stat1, stat2, stat3, stat4, stat5, stat6, count, group)
                With fit.FPT
                    Dim p1, p2, S, sl, T, U As Double
                    ' p1 and p2 solve (1-Ymin)p1 + Ymin p2 = Xmin and (1-Ymax)p1 + Ymax p2 = Xmax.
                    ' With Y from 0 to 0.5 and X from 1 to 3 this gives p1 = 1, p2 = 5.
                    sl = .YTranMin                            ' These variables are assigned to simplify the equations below.
                    T = .YTranMax
                    U = .XTranMin
                    S = .XTranMax
                    p2 = S - U * (1.0# - T) / (1.0# - sl)
                    p2 = p2 / (T - sl * (1.0# - T) / (1.0# - sl))
                    p1 = (U - sl * p2) / (1.0# - sl)      ' Starting value for Beta[1].
                    startValues(1) = p1
                    startValues(2) = p2
                End With
                ModelSetup.CopyStartValues(group, startValues)
            Case 48            ' 9:Monomolecular  
                group.Model = "Monomolecular: b1*((b2/(b2+x))^b3)"
                group.Mdl = "(1 - b[1] * x) ^ b[2]"
                fit.FPT.PlotModel = "(1 - b[1] * x) ^ b[2]"
                group.NumParms = 2
                MapBetaBounds(boundIndex, fit, group, errorFlag)
                If errorFlag = 1 Then Return
                ModelSetup.ComputeDataSummary(stat1, stat2, stat3, stat4, stat5, stat6, count, group)
                range = System.Math.Abs(fit.FPT.XTranMax - fit.FPT.XTranMin)                       ' Determine the starting values for the parameters.
                Dim YTranMin, YTranMax, XTranMin, XTranMax As Double
                With fit.FPT
                    YTranMax = .YTranMax                     ' YTranMin, YTranMax, XTranMin and XTranMax are temporary variables that will be used in the
                    YTranMin = .YTranMin                     ' following beta parameters starting value equations to allow the equations to be easly and 
                    XTranMax = .XTranMax                     ' and clearly comprehended.
                    XTranMin = .XTranMin
                End With
                Dim b1, b2 As Double
                b1 = 1.0#                                   ' The starting value for beta one and beta two are set at "1" and are adjusted in the following If statement based on the initial data values.
                b2 = 1.0#
                ' The guard keeps every log argument positive. The start values then make 1 -
                ' exp(-(b1 x)^b2) pass through (XTranMin, YTranMin) and (XTranMax, YTranMax). With
                ' R = -1, Q = -4 and x from 1 to 2: ratio 4, b2 = 2, b1 = 1. If the guard fails,
                ' both stay at 1.
                If (0.0 < YTranMax) And (0.0 < YTranMin) And (YTranMin < YTranMax) AndAlso (YTranMax < 1.0#) And (YTranMin < 1.0#) AndAlso (0.0 < XTranMin) And (0.0 < XTranMax) And (XTranMin < XTranMax) Then
                    Dim ratio As Double
                    Dim RTemp, QTemp As Double
                    RTemp = System.Math.Log((1.0# - YTranMin))
                    QTemp = System.Math.Log((1.0# - YTranMax))
                    Dim lx1, lx2 As Double
                    lx1 = System.Math.Log(XTranMin)
                    lx2 = System.Math.Log(XTranMax)
                    ratio = QTemp / RTemp
                    b2 = System.Math.Log(ratio) / (lx2 - lx1)
                    b1 = (-RTemp) ^ (1.0# / b2)
                    b1 = b1 / XTranMin
                End If
                startValues(1) = b1
                startValues(2) = b2
                ModelSetup.CopyStartValues(group, startValues)
        End Select
        ' For model types 40 to 48, the model text is prefixed with the Y axis label and copied to
        ' fit.FPT.Model.
        If fit.FPT.ModelType > 0 Then
            Select Case fit.FPT.ModelType
                Case 40 To 48
                    group.Model = fit.FPT.LabTranY & ", Where " & group.Model
            End Select
            fit.FPT.Model = group.Model
            ' Only the first NumParms start values become betas.
            For j = 1 To group.NumParms
                group.Beta(j) = startValues(j)
            Next
        End If
    End Sub


    ''' <summary>
    ''' For each beta 1..NumParms it finds the fit.Bound entry whose Parm equals the beta's letter.
    ''' It then copies that entry's display name, lower and upper bounds, start value and start flag
    ''' into the group arrays at the same index.
    ''' </summary>
    Private Sub MapBetaBounds(ByRef boundIndex As Integer, ByRef fit As RegressionModule.CFitType, ByRef group As RegressionModule.CFGroupType, ByRef errorFlag As Integer)
        Dim j, m As Integer
        errorFlag = 0
        For j = 1 To group.NumParms
            group.FBnd(j) = 1.0#
            ' Chr(j + 64) turns 1, 2, 3 into "A", "B", "C", the letters ParseBoundSpec stores in
            ' Parm.
            group.BName(j) = Chr(j + 64)
            ' The search covers only Bound(1..NumParms), so beta j's letter must sit within those
            ' entries.
            boundIndex = 0
            For m = 1 To group.NumParms
                If group.BName(j) = fit.Bound(m).Parm Then
                    group.BName0(j) = fit.Bound(m).Parm0
                    boundIndex = m
                    Exit For
                End If
            Next
            ' A missing letter sets fit.FPT.FormError and stops the loop, leaving later betas
            ' unmapped.
            If boundIndex = 0 Then
                fit.FPT.FormError = "Code Error: Paremeter not found: " & group.BName(j)
                errorFlag = 1
                Return
            Else
                With fit.Bound(boundIndex)
                    group.LBnd(j) = .Lower
                    group.UBnd(j) = .Upper
                    group.SVFlag(j) = .StartFlag
                    group.SV(j) = .Start
                End With
            End If
        Next    ' Read in next Beta Parameter.
    End Sub

End Class
End Namespace
