' Builds a per-observation table in the automatic report for the fitted model, with the columns
' and the row filter picked by Priority. After a note in the panel's notes box and a size check
' that may end the method early, it walks every observation and fills PrimarySeries through
' RegressionCalculations.ComputeObservationStats. For each row that passes the filter it writes
' the title and header lines once, on the first such row, and then one value row through
' AutoReportModule.AppendValues. PassCounter, NOK and _rowValues carry state across the loop, and
' all output goes to HeaderInfo. ApplyReportLayout formats that output once, after the loop ends.
Namespace Reporting

Partial Friend NotInheritable Class PanelReportWriter
    ''' <summary>
    ''' Writes nothing when the observation count is too large. Priority 5 tests Nobs scaled by
    ''' Rob.WCut, and every other Priority tests plain Nobs. With Nobs = 200 and WCut = 0.5,
    ''' Priority 5 compares 100 with GlobalSettings.DefaultRowHeight.
    ''' </summary>
    Private Sub WriteInfluenceReport()
        With _panelForm
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1265990))
        End With

        If Priority = 5 Then
            If _model.Nobs * _model.Rob.WCut > GlobalSettings.DefaultRowHeight Then Exit Sub
        Else
            If _model.Nobs > GlobalSettings.DefaultRowHeight Then Exit Sub
        End If

        ' NOK counts rows that passed the filter, including the one that overflows Max. Max is the
        ' most rows that may be listed.
        Dim NOK As Integer
        Dim Max As Integer
        ' PassCounter must be zero before the loop, because the header block is written only when
        ' it is still zero. If no row qualifies, no title or header is written, but the layout
        ' step at the end still runs.
        PassCounter = 0
        ' Only a zero flag is changed. A nonzero DfBetasFlag the caller set is kept.
        If _model.DfBetasFlag = 0 Then
            _model.DfBetasFlag = 2
        End If
        NOK = 0
        ' AllRows 0 or 1 allows up to Nobs rows, 2 allows 50, 3 allows 100, and any other value
        ' allows 500. For example, with AllRows = 2 the 51st qualifying row raises NOK to 51, and
        ' Exit For jumps straight to the layout step.
        Select Case _model.AllRows
            Case 0, 1
                Max = _model.Nobs
            Case 2
                Max = 50
            Case 3
                Max = 100
            Case Else
                Max = 500
        End Select
        For Mode = 1 To _model.Nobs
            ' Every 100th row polls for cancellation and adds a progress note built from Priority,
            ' the current row and Nobs. With Nobs = 250, notes appear at rows 100 and 200 only.
            If Mode Mod 100 = 0 Then
                ChartHelpers.PollForCancel()
                With _panelForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1266037) _
                       & Priority _
                       & StringTable.ReadString(1266084) _
                       & Mode _
                       & StringTable.ReadString(278327) _
                       & _model.Nobs _
                       )
                End With
            End If
            ' RowUsed maps the loop index to the row passed to the statistics routine. The signed
            ' value is passed on, but the table shows Math.Abs(Count).
            Count = _model.ArrayData.RowUsed(Mode)
            ' Must run before the Select. Every PrimarySeries field read below belongs to this row
            ' only after this call.
            RegressionCalculations.ComputeObservationStats(Count, PrimarySeries, _model)
            ' A new eight-slot array is made for each row, and slot 0 is never used. Any slot a
            ' case does not fill stays Nothing and is passed to AppendValues as it is.
            _rowValues = New Object(7) {}
            Select Case Priority
                Case 1
                    ' In VB, Or evaluates both sides. With AllRows 0 only rows whose Actual equals
                    ' -1.7E+308 are listed, and with AllRows 1 or higher every row qualifies.
                    If _model.AllRows >= 1 Or PrimarySeries.Actual = -1.7E+308 Then
                        NOK = NOK + 1
                        If NOK > Max Then Exit For
                        If PassCounter = 0 Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1266115), 0, HeaderInfo)
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & _model.ConfLevelStr & StringTable.ReadString(991125), 0, "", 0, HeaderInfo)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) & _model.Mdl.VLab(_model.YPos), 0, "", 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1266214), 0, "", 0, HeaderInfo)
                            AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HeaderInfo)
                        End If

                        PassCounter = PassCounter + 1
                        _rowValues(1) = Math.Abs(Count)
                        _rowValues(2) = ListSamples.FormatNumberValue(PrimarySeries.Actual, _model.Fmt(14))
                        _rowValues(3) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.Predicted, _model.Fmt(14))
                        _rowValues(4) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.RangeBounds.SE, _model.Fmt(11))
                        _rowValues(5) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.RangeBounds.Lower, _model.Fmt(14))
                        _rowValues(6) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.RangeBounds.Upper, _model.Fmt(14))
                        ' Six value columns are passed, and each is paired with _rowCount.
                        AutoReportModule.AppendValues(_rowValues(1), _rowCount, _rowValues(2), _rowCount, _rowValues(3), _rowCount, _rowValues(4), _rowCount, _rowValues(5), _rowCount, _rowValues(6), _rowCount, HeaderInfo, "", 0)
                    End If
                ' Same layout as case 1, but the interval columns come from RangeLimits instead of
                ' RangeBounds, with its own title and header strings.
                Case 2
                    If _model.AllRows >= 1 Or PrimarySeries.Actual = -1.7E+308 Then
                        NOK = NOK + 1
                        If NOK > Max Then Exit For
                        If PassCounter = 0 Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1266267), 0, HeaderInfo)
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & _model.ConfLevelStr & StringTable.ReadString(1190982), 0, "", 0, HeaderInfo)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) & _model.Mdl.VLab(_model.YPos), 0, "", 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1266378), 0, "", 0, HeaderInfo)
                            AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HeaderInfo)
                        End If
                        PassCounter = PassCounter + 1
                        _rowValues(1) = Math.Abs(Count)
                        _rowValues(2) = ListSamples.FormatNumberValue(PrimarySeries.Actual, _model.Fmt(14))
                        _rowValues(3) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.Predicted, _model.Fmt(14))
                        _rowValues(4) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.RangeLimits.SE, _model.Fmt(11))
                        _rowValues(5) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.RangeLimits.Lower, _model.Fmt(14))
                        _rowValues(6) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.RangeLimits.Upper, _model.Fmt(14))
                        AutoReportModule.AppendValues(_rowValues(1), _rowCount, _rowValues(2), _rowCount, _rowValues(3), _rowCount, _rowValues(4), _rowCount, _rowValues(5), _rowCount, _rowValues(6), _rowCount, HeaderInfo, "", 0)
                    End If
                Case 3
                    ' Uses the same filter as cases 1 and 2, but the columns are actual,
                    ' predicted, residual, a percentage and a root of the residual variance.
                    If _model.AllRows >= 1 Or PrimarySeries.Actual = -1.7E+308 Then
                        NOK = NOK + 1
                        If NOK > Max Then Exit For
                        If PassCounter = 0 Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(14010), 0, HeaderInfo)
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(102285), 0, StringTable.ReadString(867234), 0, HeaderInfo)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) & _model.Mdl.VLab(_model.YPos), 0, "", 0, "", 0, StringTable.ReadString(830375), 0, StringTable.ReadString(931443), 0, HeaderInfo)
                            AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(931458), 0, HeaderInfo)
                        End If

                        PassCounter = PassCounter + 1
                        _rowValues(1) = Math.Abs(Count)
                        _rowValues(2) = ListSamples.FormatNumberValue(PrimarySeries.Actual, _model.Fmt(14))
                        _rowValues(3) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.Predicted, _model.Fmt(14))
                        _rowValues(4) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.Residual, _model.Fmt(14))
                        ' Slot 6 is filled only when ResidualVariance is not negative, so Math.Abs
                        ' changes nothing here. A variance of 4 shows as 2.
                        If PrimarySeries.ObservationData.ResidualVariance >= 0 Then _rowValues(6) = ListSamples.FormatNumberValue(Math.Sqrt(Math.Abs(PrimarySeries.ObservationData.ResidualVariance)), _model.Fmt(6))
                        ' The percentage needs |Actual| above GlobalSettings.ChartScale, and
                        ' neither Actual nor Residual equal to -1.7E+308. Otherwise slot 5 stays
                        ' Nothing.
                        If Math.Abs(PrimarySeries.Actual) > GlobalSettings.ChartScale And PrimarySeries.Actual <> -1.7E+308 And PrimarySeries.ObservationData.Residual <> -1.7E+308 Then
                            ' Slot 5 first holds the raw Double and is then replaced by its
                            ' formatted text. A residual of 3 against an actual of 60 gives 5.
                            _rowValues(5) = Math.Abs(PrimarySeries.ObservationData.Residual / PrimarySeries.Actual) * 100
                            _rowValues(5) = ListSamples.FormatNumberValue(_rowValues(5), _model.Fmt(7))
                        End If
                        AutoReportModule.AppendValues(_rowValues(1), _rowCount, _rowValues(2), _rowCount, _rowValues(3), _rowCount, _rowValues(4), _rowCount, _rowValues(5), _rowCount, _rowValues(6), _rowCount, HeaderInfo, "", 0)
                    End If
                Case 4
                    ' And binds tighter than Or. A row qualifies when AllRows is at least 1, or
                    ' when |RStudent| exceeds 2 and RStudent is not -1.7E+308. An RStudent of -2.5
                    ' qualifies, and 1.9 does not.
                    If _model.AllRows >= 1 Or Math.Abs(PrimarySeries.ObservationData.RStudent) > 2 And PrimarySeries.ObservationData.RStudent <> -1.7E+308 Then
                        NOK = NOK + 1
                        If NOK > Max Then Exit For
                        If PassCounter = 0 Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(649835), 0, HeaderInfo)
                            ' This case writes two header lines, not three, to match its
                            ' seven-column row.
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(853738), 0, "", 0, StringTable.ReadString(888628), 0, HeaderInfo)
                            AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(651509), 0, StringTable.ReadString(888635), 0, StringTable.ReadString(648392), 0, StringTable.ReadString(651526), 0, StringTable.ReadString(648349), 0, HeaderInfo)
                        End If

                        PassCounter = PassCounter + 1
                        _rowValues(1) = Math.Abs(Count)
                        _rowValues(2) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.StandardizedResidual, _model.Fmt(14))
                        _rowValues(3) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.RStudent, _model.Fmt(14))
                        _rowValues(4) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.HatDiagonal, _model.Fmt(2))
                        _rowValues(5) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.CooksD, _model.Fmt(2))
                        _rowValues(6) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.Dffits, _model.Fmt(2))
                        _rowValues(7) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.CovRatio, _model.Fmt(7))
                        ' The only case that passes a seventh value column, slot 7, taken from
                        ' CovRatio.
                        AutoReportModule.AppendValues(_rowValues(1), _rowCount, _rowValues(2), _rowCount, _rowValues(3), _rowCount, _rowValues(4), _rowCount, _rowValues(5), _rowCount, _rowValues(6), _rowCount, _rowValues(7), _rowCount, HeaderInfo, "", 0)
                    End If
                Case 5
                    ' Only rows whose weight is at or below WCut are listed, whatever AllRows is.
                    If PrimarySeries.Weight <= _model.Rob.WCut Then
                        NOK = NOK + 1
                        If NOK > Max Then Exit For
                        If PassCounter = 0 Then
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(889714), 0, HeaderInfo)
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(102285), 0, "", 0, HeaderInfo)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) & _model.Mdl.VLab(_model.YPos), 0, "", 0, "", 0, StringTable.ReadString(830375), 0, StringTable.ReadString(1211438), 0, HeaderInfo)
                            AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(835205), 0, HeaderInfo)
                        End If
                        PassCounter = PassCounter + 1
                        _rowValues(1) = Math.Abs(Count)
                        _rowValues(2) = ListSamples.FormatNumberValue(PrimarySeries.Actual, _model.Fmt(14))
                        _rowValues(3) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.Predicted, _model.Fmt(14))
                        _rowValues(4) = ListSamples.FormatNumberValue(PrimarySeries.ObservationData.Residual, _model.Fmt(14))
                        ' In this case slot 6 holds the row's weight, in the place other cases use
                        ' for the root of the residual variance.
                        _rowValues(6) = ListSamples.FormatNumberValue(PrimarySeries.Weight, _model.Fmt(8))
                        ' Same percentage rule as case 3: slot 5 stays Nothing unless |Actual|
                        ' exceeds ChartScale and neither value is -1.7E+308.
                        If Math.Abs(PrimarySeries.Actual) > GlobalSettings.ChartScale And PrimarySeries.Actual <> -1.7E+308 And PrimarySeries.ObservationData.Residual <> -1.7E+308 Then
                            _rowValues(5) = Math.Abs(PrimarySeries.ObservationData.Residual / PrimarySeries.Actual) * 100
                            _rowValues(5) = ListSamples.FormatNumberValue(_rowValues(5), _model.Fmt(7))
                        End If
                        AutoReportModule.AppendValues(_rowValues(1), _rowCount, _rowValues(2), _rowCount, _rowValues(3), _rowCount, _rowValues(4), _rowCount, _rowValues(5), _rowCount, _rowValues(6), _rowCount, HeaderInfo, "", 0)
                    End If
            End Select
        Next Mode
        ' Runs once, after the loop ends normally or through Exit For. It lays out everything
        ' appended to HeaderInfo with fixed alignment, decimal format and spacing arguments.
        AutoReportModule.ApplyReportLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, AutoReportModule.AutoDecimalFormatSpec.None2, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
