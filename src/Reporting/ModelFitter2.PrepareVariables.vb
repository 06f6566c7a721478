' Turns the fitted model into a one-line equation string, gathers the observation count and X
' label for the fit, and pins parameters flagged as fixed before recording their starting values.
' All three methods read and write the shared Fit.FPT record. They also share the class-level
' counters TermIndex and ParamIndex, so each method resets those counters itself rather than
' relying on values left by another.
Namespace Reporting
Partial Friend NotInheritable Class ModelFitter2

    Private Sub BuildCoefficientLabel()
        '
        '   Write out the MLE
        '

        If Me.OutputMode = 2 Then
            ' Mode 2 prints the intercept Beta(1) rounded to single precision; any other mode
            ' starts the equation with the intercept at full precision.
            ModelText = CStr(CSng(Fit.FPT.Beta(1)))
        Else
            ModelText = CStr(Fit.FPT.Beta(1))
        End If

        ' Terms from slots 6 to 10 are collected here apart from the main equation and are joined
        ' to it only at the end.
        YExpression = ""

        ' Beta(1) is the intercept, so coefficients for terms start at index 2. ParamIndex
        ' advances only for slots whose Inn entry is positive. For example, if only slots 1 and 3
        ' are used, they take Beta(2) and Beta(3).
        ParamIndex = 1
        TermIndex = 1
        Do While TermIndex <= 10
            If Fit.FPT.Inn(TermIndex) > 0 Then
                '{We have a valid X term}

                ParamIndex += 1

                ' Builds the argument of the term from LabTranX with optional scaling and
                ' shifting. For example, Mult 2 and Add 3 give "(2*X + 3)", with X standing for
                ' the LabTranX text.
                TermBuffer = Fit.FPT.LabTranX

                If Fit.FPT.Mult(TermIndex) <> 1 Then
                    TermBuffer = CStr(Fit.FPT.Mult(TermIndex)) + "*" + Fit.FPT.LabTranX
                End If

                If Fit.FPT.Add(TermIndex) <> 0 Then
                    TermBuffer = TermBuffer + " + " + CStr(Fit.FPT.Add(TermIndex))
                End If

                ' Parentheses are added only when a multiplier or offset changed the plain label.
                If TermBuffer <> Fit.FPT.LabTranX Then TermBuffer = "(" + TermBuffer + ")"

                ' The Inn value selects the entry in TermNames. That entry, a table string and
                ' TermBuffer go to ReplaceWithMode to form the text printed for this term.
                TermText = ListSamples.ReplaceWithMode(0, TermNames(Fit.FPT.Inn(TermIndex)), StringTable.ReadString(4258), TermBuffer)

                ' The sign becomes the separator and the magnitude is printed through Abs, so a
                ' Beta of -0.5 appends " - 0.5*term" instead of "+ -0.5".
                If TermIndex <= 5 Then
                    If Fit.FPT.Beta(ParamIndex) < 0 Then
                        If OutputMode = 2 Then
                            ModelText = ModelText + " - " + Trim(CStr(Math.Abs(CSng(Fit.FPT.Beta(ParamIndex))))) + "*" + TermText
                        Else
                            ModelText = ModelText + " - " + Trim(CStr(Math.Abs(Fit.FPT.Beta(ParamIndex)))) + "*" + TermText
                        End If
                    Else
                        If OutputMode = 2 Then
                            ModelText = ModelText + " + " + Trim(CStr(Math.Abs(CSng(Fit.FPT.Beta(ParamIndex))))) + "*" + TermText
                        Else
                            ModelText = ModelText + " + " + Trim(CStr(Math.Abs(Fit.FPT.Beta(ParamIndex)))) + "*" + TermText
                        End If
                    End If
                Else
                    ' Slots 6 to 10 use the same sign and precision rules but append to
                    ' YExpression.
                    If Fit.FPT.Beta(ParamIndex) < 0 Then
                        If OutputMode = 2 Then
                            YExpression = YExpression + " - " + Trim(CStr(Math.Abs(CSng(Fit.FPT.Beta(ParamIndex))))) + "*" + TermText
                        Else
                            YExpression = YExpression + " - " + Trim(CStr(Math.Abs(Fit.FPT.Beta(ParamIndex)))) + "*" + TermText
                        End If
                    Else
                        If OutputMode = 2 Then
                            YExpression = YExpression + " + " + Trim(CStr(Math.Abs(CSng(Fit.FPT.Beta(ParamIndex))))) + "*" + TermText
                        Else
                            YExpression = YExpression + " + " + Trim(CStr(Math.Abs(Fit.FPT.Beta(ParamIndex)))) + "*" + TermText
                        End If
                    End If
                End If
            End If
            TermIndex += 1
        Loop
        ' When any slot from 6 to 10 was used, both parts are joined by a table string and wrapped
        ' in parentheses.
        If YExpression <> "" Then
            ModelText = "(" + ModelText + StringTable.ReadString(956280) + YExpression + ")"
        End If

        ReportLine = "(" + ModelText + ")"
        ' Newline sequences are passed for removal from ReportLine so the equation prints on one
        ' line.
        ListSamples.RemoveAllOccurrences(ReportLine, vbNewLine)

        ' ModelText is cleared once ReportLine holds the finished text.
        ModelText = ""
    End Sub

    Private Sub Initialize()

    End Sub

    '{Get data for transformed X}
    Private Sub PrepareVariables()
        ' Two variable slots are checked: the group column and the report row column.
        TableRows = 2

        ReDim ValueKinds(TableRows)

        ValueKinds(1).VarNo = Me.GroupCount
        ValueKinds(2).VarNo = Me.ReportRow

        '   First check

        MatrixOrder = ProcDataHelpers.GetNonEmptyRowCount()

        ' ExtraFlag ends as the largest last-filled row among the columns. For example, last rows
        ' of 40 and 37 give 40, which then becomes NumObs.
        ExtraFlag = ProcDataHelpers.FindLastFilledRow(Me.ReportRow, MatrixOrder)

        For TermIndex = 1 To Me.TableRows
            Me.UsedCount = ProcDataHelpers.FindLastFilledRow(Me.ValueKinds(Me.TermIndex).VarNo, MatrixOrder)
            If Me.UsedCount > Me.ExtraFlag Then Me.ExtraFlag = Me.UsedCount
        Next

        '
        '   Get X
        '
        Me.SpacingIndex = 1
        ' The array is sized for a single group entry, and SpacingIndex is returned to 0
        ' afterward.
        ReDim Me.GroupIndices(Me.SpacingIndex)
        Me.SpacingIndex = 0

        Me.GroupIndices(1) = Me.GroupCount
        Me.GroupCount = Me.GroupIndices(1)

        Fit.FPT.LabX = ProcDataHelpers.FormatValueLabel(Me.ChainIndex, CDbl(0.0#), 0, Me.GroupCount)

        Fit.FPT.NumObs = Me.ExtraFlag

        ' NumObs is already stored when this check fails, and the error is reported only through
        ' ErrorMessage.
        If Fit.FPT.NumObs < 2 Then
            Me.ErrorMessage = "Fewer than two observations after all filters."
            Exit Sub
        End If
    End Sub

    Private Sub ApplyFixedBounds()
        ' Every parameter starts as unmasked, and each flagged one lowers the count.
        Fit.FPT.NumParmsNotMasked = Fit.FPT.NumParms

        For ParamIndex = 1 To Fit.FPT.NumParms
            If Fit.FPT.FixedBound(ParamIndex) <> 0 Then
                '{Nail it}                                       !Rare case.

                Fit.FPT.FixedBound(ParamIndex) = 1

                '{Adjust for nail}

                Fit.FPT.NumParmsNotMasked -= 1

                '{Lower bound}

                If Fit.FPT.Beta(ParamIndex) <= UpperBound(ParamIndex) Then
                    '{Put it on the bound}

                    If Me.VerboseLevel = 1 Then
                        AutoReportModule.WriteRow3(Labels(ParamIndex) + " equals the lower bound, " + CStr(CSng(Fit.FPT.Beta(ParamIndex))) + ". It is reduced to the bound, " + CStr(CSng(UpperBound(ParamIndex))), 0, Me.HeStatus, False, False, "", vbNewLine, 0)
                    End If

                    ' The lower clamp marks the parameter with -2 so that the upper check can
                    ' detect a value that sits on both bounds.
                    Fit.FPT.Beta(ParamIndex) = UpperBound(ParamIndex)

                    Fit.FPT.FixedBound(ParamIndex) = -2
                End If
                '{Upper bound}

                If Fit.FPT.Beta(ParamIndex) >= UpperLimits(ParamIndex) Then
                    '{Put it on the bound}

                    If Me.VerboseLevel = 1 Then
                        AutoReportModule.WriteRow3(Labels(ParamIndex) + " equals the lower bound, " + CStr(CSng(Fit.FPT.Beta(ParamIndex))) + ". It is reduced to the bound, " + CStr(CSng(UpperLimits(ParamIndex))), 0, Me.HeStatus, False, False, "", vbNewLine, 0)
                    End If

                    ' When both bounds matched, for example Beta 5 with both limits at 5, the flag
                    ' returns to 0 and the parameter is counted as free again.
                    If Fit.FPT.FixedBound(ParamIndex) > -2 Then
                        Fit.FPT.Beta(ParamIndex) = UpperLimits(ParamIndex)

                        Fit.FPT.FixedBound(ParamIndex) = -1
                    Else
                        Fit.FPT.FixedBound(ParamIndex) = 0

                        Fit.FPT.NumParmsNotMasked += 1

                        If Me.VerboseLevel = 1 Then
                            AutoReportModule.WriteRow3("|" + Labels(ParamIndex) + "| equals both bounds (at " + CStr(CSng(UpperLimits(ParamIndex))), 0, Me.HeStatus, False, False, "", vbNewLine, 0)
                        End If
                    End If
                End If
            End If

            ' Each parameter's start value is recorded after any clamping, whether or not it was
            ' flagged.
            StartBeta(ParamIndex) = Fit.FPT.Beta(ParamIndex)
        Next
    End Sub
End Class
End Namespace
