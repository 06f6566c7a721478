' Writes a per-observation table into the report. After a note in the notes box, it walks every
' observation and computes its statistics with RegressionCalculations.ComputeObservationStats. For
' each row that qualifies, it appends one line of six formatted values through AutoReportModule.
' RulerCount picks one of three table layouts, each with its own title and header rows, and
' Options.AllRows decides which rows qualify and how many may be printed. The loop polls for
' cancellation every 100 rows, and a keep-together layout is applied to the report context at the
' end.
Namespace Reporting
    Partial Friend NotInheritable Class ErrorBarPlotBuilder

        Private Sub PrintReport()
            Dim printed As Integer
            Dim maxRows As Integer

            ' The note is written before the size check, so it appears even when the method
            ' returns early.
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(587069))
            ' When the observation count exceeds GlobalSettings.DefaultRowHeight the method stops
            ' here: no table, no progress notes and no layout call.
            If Options.Nobs > GlobalSettings.DefaultRowHeight Then
                Return
            End If

            ' _rowsWritten is a field; resetting it makes the header block below be written again
            ' on each call, on the first qualifying row.
            _rowsWritten = 0
            printed = 0
            ' Row cap by AllRows: 0 or 1 allow all Nobs rows, 2 allows 50, 3 allows 100, and any
            ' other value allows 500. For example, AllRows = 2 with Nobs = 80 prints rows until
            ' the 51st qualifying row, which ends the loop.
            Select Case Options.AllRows
                Case 0, 1
                    maxRows = Options.Nobs
                Case 2
                    maxRows = 50
                Case 3
                    maxRows = 100
                Case Else
                    maxRows = 500
            End Select

            For RowCursor = 1 To Options.Nobs
                ' Every 100th row, such as 100 or 200, gives PollForCancel a chance to run and
                ' adds a progress note showing the current row and the total.
                If RowCursor Mod 100 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(931342) & CStr(RowCursor) & StringTable.ReadString(278327) & CStr(Options.Nobs))
                End If

                ' RowUsed maps the loop position to the stored row value. ComputeObservationStats
                ' receives the signed value, and its absolute value becomes the first column.
                CurrentResidual = Options.ArrayData.RowUsed(RowCursor)
                RegressionCalculations.ComputeObservationStats(CurrentResidual, ResultA, Options)
                ' ReDim without Preserve gives a fresh array for each row, so a slot left unset by
                ' case 3 goes out cleared rather than holding the previous row's text. Slots 0 and
                ' 7 are not filled here.
                ReDim _rowValues(7)

                ' RulerCount chooses the layout; values other than 1, 2 or 3 write no rows and no
                ' header.
                Select Case RulerCount
                    Case 1
                        ' With AllRows 1 or more every row qualifies; with AllRows 0 or below only
                        ' rows whose EndValue is exactly -1.7E+308 do. printed counts qualifying
                        ' rows only, so the cap limits printed lines, not rows scanned.
                        If Options.AllRows >= 1 Or ResultA.EndValue = -1.7E+308 Then
                            printed += 1
                            If printed > maxRows Then
                                Exit For
                            End If
                            ' The title and three header rows are written on the first qualifying
                            ' row, so an empty selection leaves no table heading. The last two
                            ' cells of the first header row join the confidence level string with
                            ' fixed text.
                            If _rowsWritten = 0 Then
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(888359), 0, Context)
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(370220) & Options.ConfLevelStr & StringTable.ReadString(29421), 0, StringTable.ReadString(370291) & Options.ConfLevelStr & StringTable.ReadString(29421), 0, Context)
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(931403), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, Context)
                                AutoReportModule.Invoke(StringTable.ReadString(525881), 0, Options.Mdl.VLab(Options.YPos), 0, Options.Mdl.VLab(Options.YPos), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(823786), 0, StringTable.ReadString(823786), 0, Context)
                            End If
                            _rowsWritten += 1
                            _rowValues(1) = Math.Abs(CurrentResidual)
                            _rowValues(2) = ListSamples.FormatNumberValue(ResultA.EndValue, Options.Fmt(14))
                            _rowValues(3) = ListSamples.FormatNumberValue(ResultA.Curve.Predicted, Options.Fmt(14))
                            _rowValues(4) = ListSamples.FormatNumberValue(ResultA.Curve.RangeBounds.SE, Options.Fmt(11))
                            _rowValues(5) = ListSamples.FormatNumberValue(ResultA.Curve.RangeBounds.Lower, Options.Fmt(14))
                            _rowValues(6) = ListSamples.FormatNumberValue(ResultA.Curve.RangeBounds.Upper, Options.Fmt(14))
                            ' _lineCounter is passed unchanged with every cell; this method never
                            ' updates it.
                            AutoReportModule.AppendValues(_rowValues(1), _lineCounter, _rowValues(2), _lineCounter, _rowValues(3), _lineCounter, _rowValues(4), _lineCounter, _rowValues(5), _lineCounter, _rowValues(6), _lineCounter, Context, "", 0)
                        End If

                    ' Same as case 1 except for the title and lower header strings, and the
                    ' bounds, which come from RangeLimits instead of RangeBounds.
                    Case 2
                        If Options.AllRows >= 1 Or ResultA.EndValue = -1.7E+308 Then
                            printed += 1
                            If printed > maxRows Then
                                Exit For
                            End If
                            If _rowsWritten = 0 Then
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(888456), 0, Context)
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(370220) & Options.ConfLevelStr & StringTable.ReadString(29421), 0, StringTable.ReadString(370291) & Options.ConfLevelStr & StringTable.ReadString(29421), 0, Context)
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(931403), 0, StringTable.ReadString(931420), 0, StringTable.ReadString(931420), 0, Context)
                                AutoReportModule.Invoke(StringTable.ReadString(525881), 0, Options.Mdl.VLab(Options.YPos), 0, Options.Mdl.VLab(Options.YPos), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(888565), 0, StringTable.ReadString(888565), 0, Context)
                            End If
                            _rowsWritten += 1
                            _rowValues(1) = Math.Abs(CurrentResidual)
                            _rowValues(2) = ListSamples.FormatNumberValue(ResultA.EndValue, Options.Fmt(14))
                            _rowValues(3) = ListSamples.FormatNumberValue(ResultA.Curve.Predicted, Options.Fmt(14))
                            _rowValues(4) = ListSamples.FormatNumberValue(ResultA.Curve.RangeLimits.SE, Options.Fmt(11))
                            _rowValues(5) = ListSamples.FormatNumberValue(ResultA.Curve.RangeLimits.Lower, Options.Fmt(14))
                            _rowValues(6) = ListSamples.FormatNumberValue(ResultA.Curve.RangeLimits.Upper, Options.Fmt(14))
                            AutoReportModule.AppendValues(_rowValues(1), _lineCounter, _rowValues(2), _lineCounter, _rowValues(3), _lineCounter, _rowValues(4), _lineCounter, _rowValues(5), _lineCounter, _rowValues(6), _lineCounter, Context, "", 0)
                        End If

                    Case 3
                        If Options.AllRows >= 1 Or ResultA.EndValue = -1.7E+308 Then
                            printed += 1
                            If printed > maxRows Then
                                Exit For
                            End If
                            If _rowsWritten = 0 Then
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(664512), 0, Context)
                                ' This layout has different headers and cells: residual, a
                                ' percentage and a square root in place of standard error and
                                ' bounds.
                                AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(102285), 0, StringTable.ReadString(867234), 0, Context)
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, "", 0, StringTable.ReadString(830375), 0, StringTable.ReadString(931443), 0, Context)
                                AutoReportModule.Invoke(StringTable.ReadString(525881), 0, Options.Mdl.VLab(Options.YPos), 0, Options.Mdl.VLab(Options.YPos), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(931458), 0, Context)
                            End If
                            _rowsWritten += 1
                            _rowValues(1) = Math.Abs(CurrentResidual)
                            _rowValues(2) = ListSamples.FormatNumberValue(ResultA.EndValue, Options.Fmt(14))
                            _rowValues(3) = ListSamples.FormatNumberValue(ResultA.Curve.Predicted, Options.Fmt(14))
                            _rowValues(4) = ListSamples.FormatNumberValue(ResultA.Curve.Residual, Options.Fmt(14))
                            ' Slot 6 gets the square root only for a non-negative Variance; a
                            ' negative one leaves the cell empty.
                            If ResultA.Curve.Variance >= 0.0 Then
                                _rowValues(6) = ListSamples.FormatNumberValue(Math.Sqrt(Math.Abs(ResultA.Curve.Variance)), Options.Fmt(6))
                            End If
                            ' Slot 5 holds the residual as a percentage of EndValue; for example,
                            ' Residual 2 and EndValue 40 give 5. It is computed only when the
                            ' absolute EndValue exceeds ChartScale and neither value equals
                            ' -1.7E+308, otherwise the cell stays empty.
                            If Math.Abs(ResultA.EndValue) > GlobalSettings.ChartScale And Not (ResultA.EndValue = -1.7E+308) And Not (ResultA.Curve.Residual = -1.7E+308) Then
                                _rowValues(5) = Math.Abs(ResultA.Curve.Residual / ResultA.EndValue) * 100.0
                                ' The raw percentage is replaced by its formatted text in the same
                                ' slot before output.
                                _rowValues(5) = ListSamples.FormatNumberValue(_rowValues(5), Options.Fmt(7))
                            End If
                            AutoReportModule.AppendValues(_rowValues(1), _lineCounter, _rowValues(2), _lineCounter, _rowValues(3), _lineCounter, _rowValues(4), _lineCounter, _rowValues(5), _lineCounter, _rowValues(6), _lineCounter, Context, "", 0)
                        End If
                End Select
            Next RowCursor

            ' Runs after the loop however many rows were written, including none, and also after
            ' an early exit at the row cap.
            AutoReportModule.ApplyKeepTogetherLayout(Context, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
