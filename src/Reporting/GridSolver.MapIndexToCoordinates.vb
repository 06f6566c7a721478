' Converts a position from 1 to 9 into the row and column of a 3x3 grid, and appends
' variance-analysis rows to the report through AutoReportModule.AppendValues. ComputeAndLogResult
' works out the mean square, the F ratio, its upper-tail p-value and the share of the total sum of
' squares for an effect. ComputeAndLogAlternate does the same for a one-degree-of-freedom effect
' and also reports a signed t value and a standard error. Each method works only on its arguments,
' with no shared state.
Namespace Reporting
Partial Friend NotInheritable Class GridSolver

    Private Sub MapIndexToCoordinates(ByRef index As Int32, ByRef row As Int32, ByRef column As Int32)

        ' Positions fill the grid by growing squares: 1 to 4 cover the top-left 2x2 block, and 5
        ' to 9 extend it to 3x3. For example, 5 maps to row 1, column 3. Any index outside 1 to 9
        ' gives row 0, column 0.
        Select Case index
            Case 1
                row = 1
                column = 1
            Case 2
                row = 1
                column = 2
            Case 3
                row = 2
                column = 1
            Case 4
                row = 2
                column = 2
            Case 5
                row = 1
                column = 3
            Case 6
                row = 3
                column = 1
            Case 7
                row = 2
                column = 3
            Case 8
                row = 3
                column = 2
            Case 9
                row = 3
                column = 3
            Case Else
                row = 0
                column = 0
        End Select

    End Sub

    Private Sub ComputeAndLogResult(ByRef label As String, ByRef sumSquares As Double, ByRef df As Double, ByRef errorMeanSquare As Double, ByRef errorDf As Double, ByRef totalSumSquares As Double, ByRef rowType As Reporting2.HeType, ByRef digits As Int32)

        ' With zero degrees of freedom, nothing is appended. A negative df still appends a row,
        ' with a mean square of 0.
        If df = 0 Then Exit Sub
        Dim fRatio, pValue, meanSquare, rSquared As Double

        If totalSumSquares > 0 Then rSquared = sumSquares / totalSumSquares Else rSquared = 0
        If df > 0 Then meanSquare = sumSquares / df Else meanSquare = 0
        If errorMeanSquare > 0 Then
            fRatio = meanSquare / errorMeanSquare
            ' The cap also limits the F value passed to the p-value computation. For example, a
            ' mean square of 50 over an error mean square of 0.000001 gives 5E7, which is capped.
            If fRatio > 9999999.99 Then
                fRatio = 9999999.99
            End If
            If errorDf > 0 Then
                ' This is the upper-tail probability of F with df and errorDf degrees of freedom.
                pValue = 1 - DistributionFunctions.FDistributionCdf(fRatio, df, errorDf)
            Else
                pValue = 1
            End If
        Else
            fRatio = 0
            pValue = 1
        End If

        ' Without error degrees of freedom, the F and p cells are blank strings with 0 digits. The
        ' R-squared value is still reported.
        If errorDf > 0 Then

            Call AutoReportModule.AppendValues(label, 0, df, digits, sumSquares, digits, meanSquare, digits, _
                ListSamples.FormatNumberValue(fRatio, StringTable.ReadString(933700)), digits, _
                ListSamples.FormatNumberValue(pValue, StringTable.ReadString(917563)), digits, _
                ListSamples.FormatNumberValue(rSquared, StringTable.ReadString(917563)), digits, rowType, "", 0)

        Else
            Call AutoReportModule.AppendValues(label, 0, df, digits, sumSquares, digits, meanSquare, digits, _
                "", 0, "", 0, _
                ListSamples.FormatNumberValue(rSquared, StringTable.ReadString(917563)), digits, rowType, "", 0)
        End If

    End Sub

    Private Sub ComputeAndLogAlternate(ByRef label As String, ByRef value As Double, ByRef sumSquares As Double, ByRef errorMeanSquare As Double, ByRef errorDf As Double, ByRef totalSumSquares As Double, ByRef valueFormat As String, ByRef rowType As Reporting2.HeType, ByRef digits As Int32)

        Dim pValue, fRatio As Double
        Dim formattedValue As Object
        Dim rSquared, stdError, tValue As Double
        ' If either value is not positive, only the label, 1 df and the formatted value are
        ' appended.
        If errorMeanSquare > 0 And sumSquares > 0 Then
            fRatio = sumSquares / errorMeanSquare
            ' t is the square root of F, taking the sign of value. For example, value -2,
            ' sumSquares 8 and errorMeanSquare 2 give F 4 and t -2, so stdError is -2 / -2 = 1.
            tValue = Math.Sqrt(fRatio) * Math.Sign(value)
            ' t is zero only when value is zero, so the standard error is set to 0 rather than
            ' divided by zero.
            If Math.Abs(tValue) > 0 Then
                stdError = value / tValue
            Else
                stdError = 0
            End If
            If totalSumSquares > 0 Then
                rSquared = sumSquares / totalSumSquares
            Else
                rSquared = 0
            End If
            If fRatio > 0 And errorDf > 0 Then
                ' The numerator degrees of freedom are fixed at 1 for this single effect.
                pValue = 1 - DistributionFunctions.FDistributionCdf(fRatio, 1, errorDf)
            Else
                pValue = 1
            End If

            formattedValue = ListSamples.FormatNumberValue(value, valueFormat)
            Call AutoReportModule.AppendValues(label, 0, 1, digits, formattedValue, digits, stdError, digits, _
                ListSamples.FormatNumberValue(tValue, StringTable.ReadString(933700)), digits, _
                ListSamples.FormatNumberValue(pValue, StringTable.ReadString(917563)), digits, _
                ListSamples.FormatNumberValue(rSquared, StringTable.ReadString(917563)), digits, rowType, "", 0)
        Else
            formattedValue = ListSamples.FormatNumberValue(value, valueFormat)
            Call AutoReportModule.AppendValues(label, 0, 1, digits, formattedValue, digits, rowType, "", 0)
        End If


    End Sub

End Class
End Namespace
