' Turns fitted coefficients into a readable equation string, and clamps fixed parameters to their
' bounds before recording start values. Both routines share class state: Fit.FPT holds the
' coefficients and masks, and each reuses OuterIndex as its loop counter. BuildEquationText writes
' ResultText and leaves BetaText empty. ClampParameters rewrites Beta, FixedBound and
' NumParmsNotMasked, and fills StartBeta.
Namespace Reporting
Partial Friend NotInheritable Class NonlinearFitter2

    Private Sub BuildEquationText()
        BetaText = Fit.FPT.Beta(1).ToString()
        OutputHeader = StringTable.ReadString(28406)
        ' Beta(1) is the leading constant, so OuterIndex starts at 1 and advances only for
        ' included terms, pairing Beta(2), Beta(3) and so on with those terms in order.
        OuterIndex = 1
        For ParamIndex = 1 To ParamTotal
            If Fit.FPT.Inn(ParamIndex) > 0 Then
                OuterIndex += 1
                CurrentTerm = Fit.FPT.LabTranX
                If Fit.FPT.Mult(ParamIndex) <> 1 Then
                    CurrentTerm = CStr(Fit.FPT.Mult(ParamIndex)) & StringTable.ReadString(195739) & Fit.FPT.LabTranX
                End If
                If Fit.FPT.Add(ParamIndex) <> 0 Then
                    CurrentTerm = CurrentTerm & StringTable.ReadString(393449) & CStr(Fit.FPT.Add(ParamIndex))
                End If
                ' The transformed term is wrapped only when a multiplier or offset has changed it.
                If CurrentTerm <> Fit.FPT.LabTranX Then
                    CurrentTerm = StringTable.ReadString(37525) & CurrentTerm & StringTable.ReadString(37224)
                End If
                TermSuffix = ListSamples.ReplaceWithMode(0, TermNames(Fit.FPT.Inn(ParamIndex)), StringTable.ReadString(4258), CurrentTerm)
                ' The sign of the coefficient picks the joining text, and the magnitude is always
                ' written as an absolute value.
                If Fit.FPT.Beta(OuterIndex) < 0 Then
                    If OutputMode = 2 Then
                        BetaText = BetaText & StringTable.ReadString(954615) & Trim(CStr(Math.Abs(Fit.FPT.Beta(OuterIndex)))) & StringTable.ReadString(954578) & TermSuffix
                    Else
                        BetaText = BetaText & StringTable.ReadString(954615) & Trim(CStr(Math.Abs(Fit.FPT.Beta(OuterIndex)))) & StringTable.ReadString(954578) & TermSuffix
                    End If
                ElseIf OutputMode = 2 Then
                    BetaText = BetaText & StringTable.ReadString(954573) & Trim(CStr(Math.Abs(Fit.FPT.Beta(OuterIndex)))) & StringTable.ReadString(954578) & TermSuffix
                Else
                    BetaText = BetaText & StringTable.ReadString(954573) & Trim(CStr(Math.Abs(Fit.FPT.Beta(OuterIndex)))) & StringTable.ReadString(954578) & TermSuffix
                End If
            End If
        Next
        ResultText = StringTable.ReadString(37525) & BetaText & StringTable.ReadString(37224)
        ListSamples.RemoveAllOccurrences(ResultText, StringTable.ReadString(50523))
        BetaText = ""
    End Sub

    Private Sub ClampParameters()
        Fit.FPT.NumParmsNotMasked = Fit.FPT.NumParms
        For OuterIndex = 1 To Fit.FPT.NumParms
            ' A nonzero FixedBound masks the parameter; -2 marks it as snapped to its lower bound
            ' and -1 to its upper bound.
            If Fit.FPT.FixedBound(OuterIndex) <> 0 Then
                Fit.FPT.FixedBound(OuterIndex) = 1
                Fit.FPT.NumParmsNotMasked -= 1
                If Fit.FPT.Beta(OuterIndex) <= LowerBounds(OuterIndex) Then
                    Fit.FPT.Beta(OuterIndex) = LowerBounds(OuterIndex)
                    Fit.FPT.FixedBound(OuterIndex) = -2
                End If
                If Fit.FPT.Beta(OuterIndex) >= UpperValues(OuterIndex) Then
                    If Fit.FPT.FixedBound(OuterIndex) > -2 Then
                        Fit.FPT.Beta(OuterIndex) = UpperValues(OuterIndex)
                        Fit.FPT.FixedBound(OuterIndex) = -1
                    Else
                        Fit.FPT.FixedBound(OuterIndex) = 0
                        Fit.FPT.NumParmsNotMasked += 1
                    End If
                End If
            End If
            ' StartBeta takes every parameter's value after clamping.
            StartBeta(OuterIndex) = Fit.FPT.Beta(OuterIndex)
        Next
    End Sub

End Class
End Namespace
