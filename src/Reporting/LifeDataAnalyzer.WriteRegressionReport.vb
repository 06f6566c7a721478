' Builds the regression section of a report from the fields of _regressionResults. It writes a
' heading to the notes box and the report title, then appends one row per index 1 to Nx1, then one
' to three extra rows chosen by the distribution code, and ends with fit figures and the page
' layout. Each row is built in the shared field _reportRowValues and handed to
' AutoReportModule.AppendValues with _reportDocument, so rows appear in the order they are
' appended. _zCritical is set once before any row and feeds every interval. For code 8,
' _lowerScaledLimit and _upperScaledLimit carry limits from the first extra row into the
' reciprocal row.
Namespace Reporting
    Partial Friend NotInheritable Class LifeDataAnalyzer
        Private Sub WriteRegressionReport()
            With _panelForm
                StyleMapper.AppendLine(.RichTextBox_Notes, _messageTable(2))
                AutoReportModule.SetReportTitleOnly(_messageTable(2), 0, _reportDocument)
                AutoReportModule.ApplyRulerJustifications(_rulers(2), _reportDocument)
                AutoReportModule.Invoke(
                StringTable.ReadString(822346), 0, StringTable.ReadString(822346), 0, StringTable.ReadString(130270), 0, "", 0,
                StringTable.ReadString(825929), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _reportDocument)
                AutoReportModule.Invoke(
                StringTable.ReadString(397575), 0, StringTable.ReadString(837840), 0,
                StringTable.ReadString(294830), 0, StringTable.ReadString(190554), 0, StringTable.ReadString(825938), 0,
                    _dataSetName + StringTable.ReadString(938636), 0,
                    _dataSetName + StringTable.ReadString(938636), 0, _reportDocument)

                ' CLAlpha is split over two tails, so CLAlpha = 0.05 takes the quantile at 0.025.
                ' Abs turns that lower-tail value into a positive multiplier, and every interval
                ' below is built from it, so this must run before the loop and the Select.
                _zCritical = Math.Abs(DistributionFunctions.NormalQuantile(_regressionResults.CLAlpha / 2))

                For _varIndex = 1 To _regressionResults.Nx1
                    ' Slot 0 is never filled; slots 1 to 7 hold the label and six columns. A fresh
                    ' array per row means slots skipped by the guard below reach AppendValues
                    ' unset rather than keeping the previous row's values.
                    _reportRowValues = New Object(7) {}
                    If _varIndex = 1 Then
                        _reportRowValues(1) = StringTable.ReadString(341265)
                    Else
                        _reportRowValues(1) = _variableNames(_varIndex)
                    End If
                    _reportRowValues(2) = _regressionResults.B(_varIndex)

                    ' Abs keeps Sqrt from returning NaN when a diagonal entry of Vc is slightly
                    ' negative; the same row and column index pairs each B element with its own
                    ' diagonal entry.
                    _reportRowValues(3) = Math.Sqrt(Math.Abs(_regressionResults.Vc(_varIndex, _varIndex)))

                    ' When the column-3 value is zero the ratio, p-value and limits are left
                    ' unset, which avoids a division by zero; the row is still appended.
                    If _reportRowValues(3) > 0 Then
                        _reportRowValues(4) = ListSamples.FormatNumberValue(_reportRowValues(2) / _reportRowValues(3), StringTable.ReadString(935199))
                        ' The p-value reads back the formatted ratio through CDbl, so it is
                        ' computed from the rounded ratio, not the raw one. It is two-sided: a
                        ' ratio of 2 gives 2 × (1 − NormalCdf(2)).
                        _reportRowValues(5) = ListSamples.FormatNumberValue(2 * (1 - DistributionFunctions.NormalCdf(Math.Abs(CDbl(_reportRowValues(4))))), _probabilityFormat)
                        ' Symmetric limits, value ∓ _zCritical × column 3; for example 1.5 ± 1.96
                        ' × 0.5 gives 0.52 and 2.48.
                        _reportRowValues(6) = _reportRowValues(2) - _zCritical * _reportRowValues(3)
                        _reportRowValues(7) = _reportRowValues(2) + _zCritical * _reportRowValues(3)
                    End If
                    AutoReportModule.AppendValues(_reportRowValues(1), 0, _reportRowValues(2), _zeroFlag, _reportRowValues(3),
                                               _zeroFlag, _reportRowValues(4), _zeroFlag, _reportRowValues(5), _zeroFlag, _reportRowValues(6),
                                               _zeroFlag, _reportRowValues(7), _zeroFlag, _reportDocument, "", 0)
                Next

                ' Codes not listed here add no extra row. The diagonal entry at _lastParamIndex is
                ' read in every listed case, so that field must already point at the right Vc
                ' position.
                Select Case _regressionResults.distribution
                    Case 5, 8
                        _reportRowValues = New Object(7) {}
                        _reportRowValues(1) = StringTable.ReadString(1277122)
                        _reportRowValues(2) = _regressionResults.S
                        _reportRowValues(3) = Math.Sqrt(Math.Abs(_regressionResults.Vc(_lastParamIndex, _lastParamIndex)))
                        If _reportRowValues(3) > 0 Then
                            _reportRowValues(4) = ListSamples.FormatNumberValue(_reportRowValues(2) / _reportRowValues(3), StringTable.ReadString(935199))
                            ' Unlike the loop rows, this p-value is one-sided: no factor of 2.
                            _reportRowValues(5) = ListSamples.FormatNumberValue((1 - DistributionFunctions.NormalCdf(Math.Abs(CDbl(_reportRowValues(4))))), _probabilityFormat)

                            If _reportRowValues(2) > 0 Then
                                ' Limits are formed on a log scale, S × exp(∓ z·se/S), so they
                                ' stay positive and are asymmetric. The lower bound needs no guard
                                ' because a negative exponent cannot overflow.
                                _reportRowValues(6) = _reportRowValues(2) * Math.Exp(-_zCritical * _reportRowValues(3) / _reportRowValues(2))
                                ' The exponent is checked against 300 only for the upper bound, so
                                ' Exp cannot produce an overflow there; if the check fails slot 7
                                ' stays unset.
                                If _zCritical * _reportRowValues(3) / _reportRowValues(2) < 300 Then
                                    _reportRowValues(7) = _reportRowValues(2) * Math.Exp(_zCritical * _reportRowValues(3) / _reportRowValues(2))
                                End If
                                ' Kept in fields so the code 8 row below can take reciprocals. If
                                ' S is not positive these fields are not reassigned here and still
                                ' hold whatever they held before.
                                _lowerScaledLimit = _reportRowValues(6)
                                _upperScaledLimit = _reportRowValues(7)
                            End If
                        End If
                        AutoReportModule.AppendValues(_reportRowValues(1), 0, _reportRowValues(2), _zeroFlag, _reportRowValues(3),
                                                   _zeroFlag, _reportRowValues(4), _zeroFlag, _reportRowValues(5), _zeroFlag, _reportRowValues(6),
                                                   _zeroFlag, _reportRowValues(7), _zeroFlag, _reportDocument, "", 0)

                        ' Code 8 adds a second row for 1/S, built only from S, its Vc entry and
                        ' the two saved limits.
                        If _regressionResults.distribution = 8 Then
                            _reportRowValues = New Object(7) {}
                            _reportRowValues(1) = StringTable.ReadString(1277182)
                            If _regressionResults.S <> 0 Then
                                _inverseScale = 1 / _regressionResults.S
                                _reportRowValues(2) = _inverseScale
                                ' Dividing by S twice scales the spread by the derivative of 1/S.
                                ' For S = 2 and Sqrt(Vc) = 0.4 this gives 0.4 / 4 = 0.1, with row
                                ' value 0.5 and ratio 5.
                                _scaledStdErr = Math.Sqrt(Math.Abs(_regressionResults.Vc(_lastParamIndex, _lastParamIndex))) / _regressionResults.S / _regressionResults.S
                                _reportRowValues(3) = _scaledStdErr
                                If _scaledStdErr > 0 Then
                                    _scaledRatio = _inverseScale / _scaledStdErr
                                    _reportRowValues(4) = ListSamples.FormatNumberValue(_scaledRatio, StringTable.ReadString(935199))
                                    _reportRowValues(5) = ListSamples.FormatNumberValue((1 - DistributionFunctions.NormalCdf(Math.Abs(_scaledRatio))), _probabilityFormat)
                                    If _upperScaledLimit <> 0 Then
                                        ' Taking the reciprocal reverses order, so the upper saved
                                        ' limit becomes the new lower limit and the lower one the
                                        ' new upper. The zero checks avoid dividing by an unset or
                                        ' zero limit.
                                        _reportRowValues(6) = 1 / _upperScaledLimit
                                    End If
                                    If _lowerScaledLimit <> 0 Then
                                        _reportRowValues(7) = 1 / _lowerScaledLimit
                                    End If
                                End If
                            End If
                            AutoReportModule.AppendValues(_reportRowValues(1), 0, _reportRowValues(2), _zeroFlag, _reportRowValues(3),
                                                       _zeroFlag, _reportRowValues(4), _zeroFlag, _reportRowValues(5), _zeroFlag, _reportRowValues(6),
                                                       _zeroFlag, _reportRowValues(7), _zeroFlag, _reportDocument, "", 0)
                        End If

                    ' Same row layout as codes 5 and 8, with a different label. Both limits are
                    ' written only when the exponent magnitude is below 300. _lowerScaledLimit is
                    ' reused here to hold the exponent term, not a limit.
                    Case 1, 2, 3, 6, 7
                        _reportRowValues = New Object(7) {}
                        _reportRowValues(1) = StringTable.ReadString(868656)
                        _reportRowValues(2) = _regressionResults.S
                        _reportRowValues(3) = Math.Sqrt(Math.Abs(_regressionResults.Vc(_lastParamIndex, _lastParamIndex)))
                        If _reportRowValues(3) > 0 Then
                            _reportRowValues(4) = ListSamples.FormatNumberValue(_reportRowValues(2) / _reportRowValues(3), StringTable.ReadString(935199))
                            _reportRowValues(5) = ListSamples.FormatNumberValue((1 - DistributionFunctions.NormalCdf(Math.Abs(CDbl(_reportRowValues(4))))), _probabilityFormat)
                            If _reportRowValues(2) > 0 Then

                                ' With S = 2, spread 0.2 and z = 1.96 the exponent is 0.196,
                                ' giving limits 2 × exp(−0.196) ≈ 1.644 and 2 × exp(0.196) ≈
                                ' 2.433.
                                _lowerScaledLimit = _zCritical * _reportRowValues(3) / _reportRowValues(2)
                                If Math.Abs(_lowerScaledLimit) < 300 Then
                                    _reportRowValues(6) = _reportRowValues(2) * Math.Exp(-_lowerScaledLimit)
                                    _reportRowValues(7) = _reportRowValues(2) * Math.Exp(_lowerScaledLimit)
                                End If
                            End If
                        End If
                        AutoReportModule.AppendValues(_reportRowValues(1), 0, _reportRowValues(2), _zeroFlag, _reportRowValues(3),
                                                   _zeroFlag, _reportRowValues(4), _zeroFlag, _reportRowValues(5), _zeroFlag, _reportRowValues(6),
                                                   _zeroFlag, _reportRowValues(7), _zeroFlag, _reportDocument, "", 0)

                    ' Code 9 appends the same S row as codes 1, 2, 3, 6 and 7, then a second row
                    ' from B.
                    Case 9
                        _reportRowValues = New Object(7) {}
                        _reportRowValues(1) = StringTable.ReadString(868656)
                        _reportRowValues(2) = _regressionResults.S
                        _reportRowValues(3) = Math.Sqrt(Math.Abs(_regressionResults.Vc(_lastParamIndex, _lastParamIndex)))
                        If _reportRowValues(3) > 0 Then
                            _reportRowValues(4) = ListSamples.FormatNumberValue(_reportRowValues(2) / _reportRowValues(3), StringTable.ReadString(935199))
                            _reportRowValues(5) = ListSamples.FormatNumberValue((1 - DistributionFunctions.NormalCdf(Math.Abs(CDbl(_reportRowValues(4))))), _probabilityFormat)
                            If _reportRowValues(2) > 0 Then
                                _lowerScaledLimit = _zCritical * _reportRowValues(3) / _reportRowValues(2)
                                If Math.Abs(_lowerScaledLimit) < 300 Then
                                    _reportRowValues(6) = _reportRowValues(2) * Math.Exp(-_lowerScaledLimit)
                                    _reportRowValues(7) = _reportRowValues(2) * Math.Exp(_lowerScaledLimit)
                                End If
                            End If
                        End If
                        AutoReportModule.AppendValues(_reportRowValues(1), 0, _reportRowValues(2), _zeroFlag, _reportRowValues(3),
                                                   _zeroFlag, _reportRowValues(4), _zeroFlag, _reportRowValues(5), _zeroFlag, _reportRowValues(6),
                                                   _zeroFlag, _reportRowValues(7), _zeroFlag, _reportDocument, "", 0)


                        _reportRowValues = New Object(7) {}
                        _reportRowValues(1) = StringTable.ReadString(106504)
                        ' This row reads B at Nx1 + 2, skipping index Nx1 + 1. It pairs that value
                        ' with the Vc diagonal one position past _lastParamIndex, and uses the
                        ' same log-scale limits and one-sided p-value.
                        _reportRowValues(2) = _regressionResults.B(_regressionResults.Nx1 + 2)
                        _reportRowValues(3) = Math.Sqrt(Math.Abs(_regressionResults.Vc(_lastParamIndex + 1, _lastParamIndex + 1)))
                        If _reportRowValues(3) > 0 Then
                            _reportRowValues(4) = ListSamples.FormatNumberValue(_reportRowValues(2) / _reportRowValues(3), StringTable.ReadString(935199))
                            _reportRowValues(5) = ListSamples.FormatNumberValue((1 - DistributionFunctions.NormalCdf(Math.Abs(CDbl(_reportRowValues(4))))), _probabilityFormat)
                            If _reportRowValues(2) > 0 Then

                                _lowerScaledLimit = _zCritical * _reportRowValues(3) / _reportRowValues(2)
                                If Math.Abs(_lowerScaledLimit) < 300 Then
                                    _reportRowValues(6) = _reportRowValues(2) * Math.Exp(-_lowerScaledLimit)
                                    _reportRowValues(7) = _reportRowValues(2) * Math.Exp(_lowerScaledLimit)
                                End If
                            End If
                        End If
                        AutoReportModule.AppendValues(_reportRowValues(1), 0, _reportRowValues(2), _zeroFlag, _reportRowValues(3),
                                                   _zeroFlag, _reportRowValues(4), _zeroFlag, _reportRowValues(5), _zeroFlag, _reportRowValues(6),
                                                   _zeroFlag, _reportRowValues(7), _zeroFlag, _reportDocument, "", 0)
                End Select

                ' The same string id, 295317, is written before and after the three figures below.
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1231173), 0, _reportDocument, 0)

                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _reportDocument, 0)

                ' Only the RSquared figure is formatted here. LogLikelihood and iter are passed
                ' raw, with _zeroFlag as their companion argument.
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1277197), 0, ListSamples.FormatNumberValue(_regressionResults.RSquared _
                           , StringTable.ReadString(917582)), _zeroFlag, _reportDocument, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(938607), 0, _regressionResults.LogLikelihood, _zeroFlag, _reportDocument, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(835720), 0, _regressionResults.iter, _zeroFlag, _reportDocument, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _reportDocument, 0)

                ' Reaching MaxIters is treated as a condition worth flagging. The extra bottom
                ' note and its wrap indent of 3 are added only in that case.
                If _regressionResults.iter >= _regressionResults.MaxIters Then
                    AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(1277240), 0,
                                                                                     _reportDocument, 0)
                    _reportDocument.AutoReport.BottomInfo2WrapIndent = 3
                End If

                ' Runs last so the layout applies to every row and bottom line already added to
                ' _reportDocument.
                AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F,
                                                                      0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F,
                                                                      0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End With
        End Sub
    End Class
End Namespace
