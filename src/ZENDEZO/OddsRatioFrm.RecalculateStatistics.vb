' Works out a set of comparison measures for two proportions: the two proportions, their
' difference (second minus first), the relative risk (second over first), the odds ratio and its
' natural log. The selected calculation decides which two values are read from the text boxes and
' which four are derived and shown. The proportions and measures live in shared fields, and
' -1.7E+308 in any field means the value is invalid or cannot be derived. The inputs are parsed,
' then range-checked, then the missing values are derived, and the four derived values are passed
' to ShowOddsRatioResults.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class OddsRatioFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the two inputs for the current mode, then derives every other field from them. Fields
    ''' that are not inputs keep stale values until the second Select overwrites them, so the
    ''' derivation step must run before the display step.
    ''' </summary>
    Private Sub RecalculateStatistics()

        ' Holds the odds of the proportion being derived, for the modes that work from an odds
        ' ratio, so that W / (1 + W) turns it back into a proportion.
        Dim W As Double

        'Retrieve the values from the interface.
        Select Case _selectedCalculation

            Case CalculationType.ExampleOne
                _proportionOne = SpecialFunctions.ParseDouble(FirstTextBox.Text)
                _proportionTwo = SpecialFunctions.ParseDouble(SecondTextBox.Text)

            Case CalculationType.ExampleTwo
                _proportionTwo = SpecialFunctions.ParseDouble(FirstTextBox.Text)
                _proportionDifference = SpecialFunctions.ParseDouble(SecondTextBox.Text)

            Case CalculationType.ExampleThree
                _proportionTwo = SpecialFunctions.ParseDouble(FirstTextBox.Text)
                _relativeRisk = SpecialFunctions.ParseDouble(SecondTextBox.Text)

            Case CalculationType.ExampleFour
                _proportionTwo = SpecialFunctions.ParseDouble(FirstTextBox.Text)
                _oddsRatio = SpecialFunctions.ParseDouble(SecondTextBox.Text)

            Case CalculationType.ExampleFive
                _proportionTwo = SpecialFunctions.ParseDouble(FirstTextBox.Text)
                _logOddsRatio = SpecialFunctions.ParseDouble(SecondTextBox.Text)

            Case CalculationType.ExampleSix
                _proportionOne = SpecialFunctions.ParseDouble(FirstTextBox.Text)
                _proportionDifference = SpecialFunctions.ParseDouble(SecondTextBox.Text)

            Case CalculationType.ExampleSeven
                _proportionOne = SpecialFunctions.ParseDouble(FirstTextBox.Text)
                _relativeRisk = SpecialFunctions.ParseDouble(SecondTextBox.Text)

            Case CalculationType.ExampleEight
                _proportionOne = SpecialFunctions.ParseDouble(FirstTextBox.Text)
                _oddsRatio = SpecialFunctions.ParseDouble(SecondTextBox.Text)

            Case CalculationType.ExampleNine
                _proportionOne = SpecialFunctions.ParseDouble(FirstTextBox.Text)
                _logOddsRatio = SpecialFunctions.ParseDouble(SecondTextBox.Text)

        End Select

        'Make sure the probabilities are valid.
        If (_proportionOne < 0.0 Or _proportionOne > 1.0) Then _proportionOne = -1.7E+308
        If (_proportionTwo < 0.0 Or _proportionTwo > 1.0) Then _proportionTwo = -1.7E+308

        'Make sure the difference is valid and the rates are positive.
        If (_proportionDifference < -1.0 Or _proportionDifference > 1.0) Then _proportionDifference = -1.7E+308
        If (_relativeRisk < 0.0) Then _relativeRisk = -1.7E+308
        If (_oddsRatio < 0.0) Then _oddsRatio = -1.7E+308

        'Calculate the other values.
        Select Case _selectedCalculation

            Case CalculationType.ExampleOne
                _proportionDifference = -1.7E+308
                _relativeRisk = -1.7E+308
                _oddsRatio = -1.7E+308
                _logOddsRatio = -1.7E+308
                ' With p1 = 0.2 and p2 = 0.5, the difference is 0.3, the relative risk is 2.5, the
                ' odds ratio is (0.5/0.5)/(0.2/0.8) = 4 and the log odds ratio is about 1.386.
                If ((_proportionOne <> -1.7E+308) And (_proportionTwo <> -1.7E+308)) Then
                    _proportionDifference = _proportionTwo - _proportionOne

                    If (_proportionOne > 0.0) Then
                        _relativeRisk = _proportionTwo / _proportionOne
                    End If

                    ' The odds of p1 must be finite and non-zero, and the odds of p2 must be
                    ' finite. p2 = 0 still passes and gives an odds ratio of 0.
                    If ((_proportionOne > 0.0) And (_proportionOne < 1.0) And (_proportionTwo < 1.0)) Then
                        _oddsRatio = _proportionTwo / (1.0 - _proportionTwo)
                        _oddsRatio = _oddsRatio / (_proportionOne / (1.0 - _proportionOne))
                    End If

                    ' An odds ratio of 0 has no logarithm, so the log stays at the sentinel.
                    If (_oddsRatio > 0.0) Then
                        _logOddsRatio = Math.Log(_oddsRatio)
                    End If
                End If

            Case CalculationType.ExampleTwo
                _proportionOne = -1.7E+308
                _relativeRisk = -1.7E+308
                _oddsRatio = -1.7E+308
                _logOddsRatio = -1.7E+308
                If ((_proportionTwo <> -1.7E+308) And (_proportionDifference <> -1.7E+308)) Then
                    ' With p2 = 0.5 and a difference of 0.3, p1 = 0.2. A difference of 0.7 would
                    ' give p1 = -0.2, which the next check rejects.
                    _proportionOne = _proportionTwo - _proportionDifference

                    If (_proportionOne < 0.0 Or _proportionOne > 1.0) Then
                        _proportionOne = -1.7E+308
                    Else
                        If (_proportionOne > 0.0) Then
                            _relativeRisk = _proportionTwo / _proportionOne
                        End If

                        If ((_proportionOne > 0.0) And (_proportionOne < 1.0) And (_proportionTwo < 1.0)) Then
                            _oddsRatio = _proportionTwo / (1.0 - _proportionTwo)
                            _oddsRatio = _oddsRatio / (_proportionOne / (1.0 - _proportionOne))
                        End If

                        If (_oddsRatio > 0.0) Then
                            _logOddsRatio = Math.Log(_oddsRatio)
                        End If
                    End If
                End If


            Case CalculationType.ExampleThree
                _proportionOne = -1.7E+308
                _proportionDifference = -1.7E+308
                _oddsRatio = -1.7E+308
                _logOddsRatio = -1.7E+308
                If ((_proportionTwo <> -1.7E+308) And (_relativeRisk <> -1.7E+308)) Then
                    ' With p2 = 0.5 and a relative risk of 2.5, p1 = 0.2. A relative risk of 0
                    ' gives Infinity, or NaN when p2 is also 0.
                    _proportionOne = _proportionTwo / _relativeRisk

                    ' The NaN test is needed because 0/0 gives NaN, and NaN fails both range
                    ' comparisons.
                    If (Double.IsNaN(_proportionOne) Or _proportionOne < 0.0 Or _proportionOne > 1.0) Then
                        _proportionOne = -1.7E+308
                    Else
                        _proportionDifference = _proportionTwo - _proportionOne

                        If ((_proportionOne > 0.0) And (_proportionOne < 1.0) And (_proportionTwo < 1.0)) Then
                            _oddsRatio = _proportionTwo / (1.0 - _proportionTwo)
                            _oddsRatio = _oddsRatio / (_proportionOne / (1.0 - _proportionOne))
                        End If

                        If (_oddsRatio > 0.0) Then
                            _logOddsRatio = Math.Log(_oddsRatio)
                        End If
                    End If
                End If


            Case CalculationType.ExampleFour
                _proportionOne = -1.7E+308
                _proportionDifference = -1.7E+308
                _relativeRisk = -1.7E+308
                _logOddsRatio = -1.7E+308
                If (_oddsRatio <> -1.7E+308) Then
                    ' The log is set only for a positive odds ratio. The next test relies on this,
                    ' so an odds ratio of 0 never reaches the division below.
                    If (_oddsRatio > 0.0) Then _logOddsRatio = Math.Log(_oddsRatio)

                    If ((_proportionTwo <> -1.7E+308) And (_proportionTwo < 1.0) And (_logOddsRatio <> -1.7E+308)) Then
                        ' Dividing the odds of p2 by the odds ratio gives the odds of p1. With p2
                        ' = 0.5 and an odds ratio of 4, W = 0.5 / (4 × 0.5) = 0.25 and p1 = 0.25 /
                        ' 1.25 = 0.2.
                        W = _proportionTwo / (_oddsRatio * (1.0 - _proportionTwo))
                        ' This guards the division by 1 + W.
                        If (W <> -1.0) Then
                            _proportionOne = W / (1.0 + W)
                            _proportionDifference = _proportionTwo - _proportionOne
                            ' p1 is 0 when p2 is 0, and then the relative risk stays at the
                            ' sentinel.
                            If _proportionOne <> 0.0 Then
                                _relativeRisk = _proportionTwo / _proportionOne
                            End If
                        End If
                    End If
                End If

            Case CalculationType.ExampleFive
                _proportionOne = -1.7E+308
                _proportionDifference = -1.7E+308
                _relativeRisk = -1.7E+308
                _oddsRatio = -1.7E+308
                ' The upper bound keeps Math.Exp far inside the Double range.
                If ((_logOddsRatio <> -1.7E+308) And (_logOddsRatio < 250.0)) Then
                    ' For example, a log odds ratio of about 1.386 gives an odds ratio of 4, and
                    ' with p2 = 0.5 that leads to p1 = 0.2, as in the previous mode.
                    _oddsRatio = Math.Exp(_logOddsRatio)

                    If (_proportionTwo <> -1.7E+308) AndAlso (_proportionTwo < 1.0) Then
                        W = _proportionTwo / (_oddsRatio * (1.0 - _proportionTwo))
                        If (W <> -1.0) Then
                            _proportionOne = W / (1.0 + W)
                            _proportionDifference = _proportionTwo - _proportionOne
                            If (_proportionOne <> 0.0) Then
                                _relativeRisk = _proportionTwo / _proportionOne
                            End If
                        End If
                    End If
                End If

            Case CalculationType.ExampleSix
                _proportionTwo = -1.7E+308
                _relativeRisk = -1.7E+308
                _oddsRatio = -1.7E+308
                _logOddsRatio = -1.7E+308
                If ((_proportionOne <> -1.7E+308) And (_proportionDifference <> -1.7E+308)) Then
                    ' With p1 = 0.2 and a difference of 0.3, p2 = 0.5. Any result outside [0, 1]
                    ' is rejected just below.
                    _proportionTwo = _proportionOne + _proportionDifference

                    If (_proportionTwo < 0.0 Or _proportionTwo > 1.0) Then
                        _proportionTwo = -1.7E+308
                    Else
                        If (_proportionOne > 0.0) Then
                            _relativeRisk = _proportionTwo / _proportionOne
                        End If

                        If ((_proportionOne > 0.0) And (_proportionOne < 1.0) And (_proportionTwo < 1.0)) Then
                            _oddsRatio = _proportionTwo / (1.0 - _proportionTwo)
                            _oddsRatio = _oddsRatio / (_proportionOne / (1.0 - _proportionOne))
                        End If

                        If (_oddsRatio > 0.0) Then
                            _logOddsRatio = Math.Log(_oddsRatio)
                        End If
                    End If
                End If

            Case CalculationType.ExampleSeven
                _proportionTwo = -1.7E+308
                _proportionDifference = -1.7E+308
                _oddsRatio = -1.7E+308
                _logOddsRatio = -1.7E+308
                If ((_proportionOne <> -1.7E+308) And (_relativeRisk <> -1.7E+308)) Then
                    ' With p1 = 0.2 and a relative risk of 2.5, p2 = 0.5. A relative risk of 6
                    ' would give 1.2, which is rejected.
                    _proportionTwo = _proportionOne * _relativeRisk

                    If (_proportionTwo < 0.0 Or _proportionTwo > 1.0) Then
                        _proportionTwo = -1.7E+308
                    Else
                        _proportionDifference = _proportionTwo - _proportionOne

                        If ((_proportionOne > 0.0) And (_proportionOne < 1.0) And (_proportionTwo < 1.0)) Then
                            _oddsRatio = _proportionTwo / (1.0 - _proportionTwo)
                            _oddsRatio = _oddsRatio / (_proportionOne / (1.0 - _proportionOne))
                        End If

                        If (_oddsRatio > 0.0) Then
                            _logOddsRatio = Math.Log(_oddsRatio)
                        End If
                    End If
                End If

            Case CalculationType.ExampleEight
                _proportionTwo = -1.7E+308
                _proportionDifference = -1.7E+308
                _relativeRisk = -1.7E+308
                _logOddsRatio = -1.7E+308
                ' This runs before the validity test. The sentinel is not positive, so an invalid
                ' odds ratio leaves the log at the sentinel.
                If (_oddsRatio > 0.0) Then
                    _logOddsRatio = Math.Log(_oddsRatio)
                End If

                If ((_proportionOne <> -1.7E+308) And (_oddsRatio <> -1.7E+308)) Then
                    If (_proportionOne < 1.0) Then
                        ' Multiplying the odds of p1 by the odds ratio gives the odds of p2. With
                        ' p1 = 0.2 and an odds ratio of 4, W = 4 × 0.2 / 0.8 = 1 and p2 = 0.5.
                        W = _oddsRatio * _proportionOne / (1.0 - _proportionOne)
                        If (W <> -1.0) Then
                            _proportionTwo = W / (1.0 + W)
                            ' p1 = 0 would make the relative risk a division by zero, so it stays
                            ' at the sentinel.
                            If (_proportionOne > 0.0) Then
                                _relativeRisk = _proportionTwo / _proportionOne
                            End If
                            _proportionDifference = _proportionTwo - _proportionOne
                        End If
                    End If
                End If

            Case CalculationType.ExampleNine
                _proportionTwo = -1.7E+308
                _proportionDifference = -1.7E+308
                _relativeRisk = -1.7E+308
                _oddsRatio = -1.7E+308
                ' This mirrors the previous mode but starts from the log, with the same upper
                ' bound on the exponent.
                If ((_logOddsRatio <> -1.7E+308) And (_logOddsRatio < 250.0)) Then
                    _oddsRatio = Math.Exp(_logOddsRatio)

                    If (_proportionOne <> -1.7E+308) AndAlso (_proportionOne < 1.0) Then
                        ' p1 < 1 is checked first so that 1 - p1 is never zero here.
                        W = _oddsRatio * _proportionOne / (1.0 - _proportionOne)
                        If (W <> -1.0) Then
                            _proportionTwo = W / (1.0 + W)
                            If (_proportionOne > 0.0) Then
                                _relativeRisk = _proportionTwo / _proportionOne
                            End If
                            _proportionDifference = _proportionTwo - _proportionOne
                        End If
                    End If
                End If

        End Select

        'Update the interface.
        Select Case _selectedCalculation

            Case CalculationType.ExampleOne
                ShowOddsRatioResults(_proportionDifference, _relativeRisk, _oddsRatio, _logOddsRatio)

            Case CalculationType.ExampleTwo
                ShowOddsRatioResults(_proportionOne, _relativeRisk, _oddsRatio, _logOddsRatio)

            Case CalculationType.ExampleThree
                ShowOddsRatioResults(_proportionOne, _proportionDifference, _oddsRatio, _logOddsRatio)

            Case CalculationType.ExampleFour
                ShowOddsRatioResults(_proportionOne, _proportionDifference, _relativeRisk, _logOddsRatio)

            Case CalculationType.ExampleFive
                ShowOddsRatioResults(_proportionOne, _proportionDifference, _relativeRisk, _oddsRatio)

            Case CalculationType.ExampleSix
                ShowOddsRatioResults(_proportionTwo, _relativeRisk, _oddsRatio, _logOddsRatio)

            Case CalculationType.ExampleSeven
                ShowOddsRatioResults(_proportionTwo, _proportionDifference, _oddsRatio, _logOddsRatio)

            Case CalculationType.ExampleEight
                ShowOddsRatioResults(_proportionTwo, _proportionDifference, _relativeRisk, _logOddsRatio)

            Case CalculationType.ExampleNine
                ShowOddsRatioResults(_proportionTwo, _proportionDifference, _relativeRisk, _oddsRatio)

        End Select

    End Sub

End Class
End Namespace
