' Turns a fit's coefficients into a readable model formula and keeps bounded parameters inside
' their limits, recording bound events in the fit's iteration log. BuildModelText2 walks the inner
' terms in order and writes the finished formula to fit.Mdl. ClampParametersToBounds moves each
' bounded Beta onto its lower or upper limit, sets a state code in FixedBound, and copies every
' Beta into FBeta. AppendIterationLine must run before each log entry so that Iter has room for
' the new last line.
Namespace Reporting
Partial Friend NotInheritable Class FitReport

    Private Sub BuildModelText2(ByRef fit As RegressionModule.CFitType)
        Dim InnerTempStr As String
        Dim TTempStr As String
        Dim NumPeri, j, i As Integer
        Dim CoefStr As String
        Dim TempStr20 As String
        Dim FuncStr As String

        '     set i/t coefs
        If fit.Dbl = 2 Then
            CoefStr = CStr(CSng(fit.FPT.Beta(1)))
        Else
            CoefStr = CStr(fit.FPT.Beta(1))
        End If
        InnerTempStr = "" 'set inner model to null
        ' NumPeri starts at 1 because Beta(1) is the leading constant, so each active inner term
        ' takes the next Beta. For example, with Inn = {3,0,2} term 1 uses Beta(2), term 2 is
        ' skipped, and term 3 uses Beta(3).
        NumPeri = 1
        For i = 1 To fit.FPT.InnLimit
            If fit.FPT.Inn(i) > 0 Then
                NumPeri = NumPeri + 1
                TTempStr = fit.FPT.LabTranX
                ' A multiplier other than 1 or an offset other than 0 wraps the label in
                ' parentheses. With Mult=2, Add=1 and label x this gives (2*x+1); with the default
                ' values the bare label is used.
                If fit.FPT.Mult(i) <> 1.0# Then
                    TTempStr = CStr(fit.FPT.Mult(i)) & "*" & fit.FPT.LabTranX
                End If
                If fit.FPT.Add(i) <> 0.0# Then
                    TTempStr = TTempStr & "+" & CStr(fit.FPT.Add(i))
                End If
                If TTempStr <> fit.FPT.LabTranX Then TTempStr = "(" & TTempStr & ")"
                TempStr20 = "Function to consider x."
                j = 0
                FuncStr = ListSamples.ReplaceWithMode(j, fit.FuncSym(fit.FPT.Inn(i)),
                                                      TempStr20, TTempStr)
                ' Terms up to InnNumerLimit are added to the main sum. Later terms go into a
                ' separate inner sum that multiplies it at the end.
                If i <= fit.FPT.InnNumerLimit Then
                    If fit.FPT.Beta(NumPeri) >= 0.0# Then
                        ' When Dbl is 2, each coefficient is written with single precision. The
                        ' sign goes into the " + " or " - " joiner, so the magnitude is written
                        ' with Abs.
                        If fit.Dbl = 2 Then
                            CoefStr = CoefStr & " + " & Trim$(CStr(System.Math.Abs(CSng(fit.FPT.Beta(NumPeri))))) & StringTable.ReadString(954578) & FuncStr
                        Else
                            CoefStr = CoefStr & " + " & Trim$(CStr(Math.Abs(fit.FPT.Beta(NumPeri)))) & StringTable.ReadString(954578) & FuncStr
                        End If
                    Else
                        If fit.Dbl = 2 Then
                            CoefStr = CoefStr & " - " & Trim$(CStr(System.Math.Abs(CSng(fit.FPT.Beta(NumPeri))))) & StringTable.ReadString(954578) & FuncStr
                        Else
                            CoefStr = CoefStr & " - " & Trim$(CStr(Math.Abs(fit.FPT.Beta(NumPeri)))) & StringTable.ReadString(954578) & FuncStr
                        End If
                    End If
                Else
                    If fit.FPT.Beta(NumPeri) >= 0.0# Then
                        If fit.Dbl = 2 Then
                            InnerTempStr = InnerTempStr & " + " & Trim$(CStr(System.Math.Abs(CSng(fit.FPT.Beta(NumPeri))))) & StringTable.ReadString(954578) & FuncStr
                        Else
                            InnerTempStr = InnerTempStr & " + " & Trim$(CStr(Math.Abs(fit.FPT.Beta(NumPeri)))) & StringTable.ReadString(954578) & FuncStr
                        End If
                    Else
                        If fit.Dbl = 2 Then
                            InnerTempStr = InnerTempStr & " - " & Trim$(CStr(System.Math.Abs(CSng(fit.FPT.Beta(NumPeri))))) & StringTable.ReadString(954578) & FuncStr
                        Else
                            InnerTempStr = InnerTempStr & " - " & Trim$(CStr(Math.Abs(fit.FPT.Beta(NumPeri)))) & StringTable.ReadString(954578) & FuncStr
                        End If
                    End If
                End If
            End If
        Next
        ' The inner sum is applied only when at least one term went into it; otherwise the formula
        ' is just the main sum.
        If InnerTempStr <> "" Then CoefStr = "(" & CoefStr & "*[" & InnerTempStr & "])"
        '  label full model
        fit.Mdl = "(" & CoefStr & ")"
        ListSamples.RemoveAllOccurrences(fit.Mdl, "PMdl")
        CoefStr = ""
    End Sub
    Private Sub ClampParametersToBounds(ByRef fit As RegressionModule.CFitType)
        Dim i As Integer

        fit.StepSize = 0.0#
        ' The count starts with all parameters, then each bounded parameter is masked (subtracted)
        ' and may be unmasked again below.
        fit.FPT.NumParmsNotMasked = fit.FPT.NumParms
        For i = 1 To fit.FPT.NumParms
            ' On entry any nonzero FixedBound marks a bounded parameter and is reset to 1. It
            ' becomes -2 when Beta is clamped to the lower limit and -1 when clamped to the upper
            ' limit.
            If fit.FPT.FixedBound(i) <> 0.0# Then
                fit.FPT.FixedBound(i) = 1.0#
                fit.FPT.NumParmsNotMasked = fit.FPT.NumParmsNotMasked - 1
                If fit.FPT.Beta(i) <= fit.LowerBound(i) Then
                    If fit.ShowIters = 1 Then
                        AppendIterationLine(fit)
                        fit.Iter(fit.NumIterLines).Iteration2 = 1
                        fit.Iter(fit.NumIterLines).Label = fit.BetaName(i) & " Fell below its Lower Bound, " & CStr(CSng(fit.FPT.Beta(i))) & "<=" & CStr(CSng(fit.LowerBound(i)))
                    End If
                    fit.FPT.Beta(i) = fit.LowerBound(i)
                    fit.FPT.FixedBound(i) = -2.0#
                End If

                ' This check also runs after a lower clamp. If LowerBound >= UpperBound, for
                ' example both 5 with Beta 3, Beta becomes 5 and is marked -2, then 5>=5 reaches
                ' the else branch, which unmasks it and sets the state to 0.
                If fit.FPT.Beta(i) >= fit.UpperBound(i) Then
                    If fit.ShowIters = 1 Then
                        AppendIterationLine(fit)
                        fit.Iter(fit.NumIterLines).Iteration2 = 1
                        fit.Iter(fit.NumIterLines).Label = fit.BetaName(i) & " Fell below its Lower Bound, " & CStr(CSng(fit.FPT.Beta(i))) & "<=" & CStr(CSng(fit.UpperBound(i)))
                    End If
                    If fit.FPT.FixedBound(i) > -2.0# Then
                        fit.FPT.Beta(i) = fit.UpperBound(i)
                        fit.FPT.FixedBound(i) = -1.0#
                    Else
                        fit.FPT.FixedBound(i) = 0.0#
                        fit.FPT.NumParmsNotMasked = fit.FPT.NumParmsNotMasked + 1
                        If fit.ShowIters = 1 Then
                            AppendIterationLine(fit)
                            fit.Iter(fit.NumIterLines).Iteration2 = 1
                            fit.Iter(fit.NumIterLines).Label = "Give " & fit.BetaName(i) & " A Chance...Unmask at Upper Bound, " & CStr(CSng(fit.UpperBound(i)))
                        End If
                    End If
                End If

            End If
            ' FBeta receives every parameter after clamping, whether bounded or not.
            fit.FBeta(i) = fit.FPT.Beta(i)
        Next i

    End Sub
    ''' <summary>
    ''' Raises the line count and, once it passes capacity, grows Iter by 50 while keeping existing
    ''' entries, so callers can write straight to Iter(NumIterLines).
    ''' </summary>
    Private Sub AppendIterationLine(ByRef fit As RegressionModule.CFitType)
        fit.NumIterLines = fit.NumIterLines + 1
        If fit.NumIterLines > fit.MaxIterLines Then
            fit.MaxIterLines = fit.MaxIterLines + 50
            ReDim Preserve fit.Iter(fit.MaxIterLines)
        End If
    End Sub

End Class
End Namespace
