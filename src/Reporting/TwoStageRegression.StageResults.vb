' Writes three blocks of a two-stage regression report into the shared _heOutput table: a model
' summary, per-variable descriptive statistics, and one first-stage coefficient table for each
' endogenous variable. Each method opens its block with WriteSectionList, fills header and data
' rows through AutoReportModule, and ends with ApplyKeepTogetherLayout. All values come from
' _model and are formatted with _numberFormats. The statistics and stage-result methods share the
' _rowBuffer scratch row, and the stage-result loop also drives the class field _linesOnPage.
Namespace Reporting
    Friend NotInheritable Partial Class TwoStageRegression

        ''' <summary>
        ''' Scratch row refilled for each printed line; cells 1 to 6 hold the six values passed to
        ''' AppendValues, and cell 0 is never used.
        ''' </summary>
        Private _rowBuffer As Object()

        ''' <summary>
        ''' Builds a fixed-size summary: a title, one header row, then five label/value rows, of
        ''' which the last two use only the left pair of cells.
        ''' </summary>
        Private Sub WriteSummary()

            ' The same title string also goes to the notes rich-text box, so the summary heading
            ' shows in both places.
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(635239))

            AutoReportModule.WriteSectionList(140, 140, _pageLength, _sectionList)
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, _heOutput)
            AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0,
                                    StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, _heOutput)

            ' Each AppendValues here pairs a label with a model count, giving two label/value
            ' pairs per line, with precision 0 for every cell.
            AutoReportModule.AppendValues(StringTable.ReadString(583102), 0, _model.Collab(1), 0,
                                          StringTable.ReadString(1402452), 0, _model.NumRowsTotal, 0, _heOutput, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1402493), 0, _model.NumXexVars, 0,
                                          StringTable.ReadString(1402552), 0, _model.NumRowsAfterFilter, 0, _heOutput, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1402585), 0, _model.NumVenVars, 0,
                                          StringTable.ReadString(1402646), 0, _model.NumRowsNoMissing, 0, _heOutput, "", 0)

            ' Picks one of two strings for the intercept cell: the alternate text is used only
            ' when _model.Intercept is exactly 0, and any other value keeps the default.
            Dim TmpStr As String = StringTable.ReadString(202321)
            If _model.Intercept = 0 Then
                TmpStr = StringTable.ReadString(202328)
            End If

            AutoReportModule.AppendValues(StringTable.ReadString(1402709), 0, _model.NumXivVars, 0,
                                          StringTable.ReadString(1402770), 0, TmpStr, 0, _heOutput, "", 0)
            ' RootMSE uses format slot 7, and R2OLS uses slot 8, which WriteStageResults also uses
            ' for each first-stage R2.
            AutoReportModule.AppendValues(StringTable.ReadString(1402825), 0,
                                          ListSamples.FormatNumberValue(_model.RootMSE, _numberFormats(7)), 0,
                                          "", 0, "", 0, _heOutput, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1402848), 0,
                                          ListSamples.FormatNumberValue(_model.R2OLS, _numberFormats(8)), 0,
                                          "", 0, "", 0, _heOutput, "", 0)

            ' Widens column 2 by a factor of 3; no other block in this file rescales its columns.
            AutoReportModule.ScaleColumnSpacing(2, 3.0F, _heOutput)
            AutoReportModule.ApplyKeepTogetherLayout(_heOutput, MatrixPrintHelpers.Defaults.Left, True, "", "",
                                                     AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double,
                                                     1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Prints one row per variable from 1 to _model.NumVars, with its label, N, mean, SD,
        ''' minimum and maximum; if NumVars is 0 only the headers are written.
        ''' </summary>
        Private Sub WriteVariableStatistics()

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, _heOutput)

            Dim i As Integer

            AutoReportModule.WriteSectionList(144, 6, _pageLength, _sectionList)
            AutoReportModule.Invoke(StringTable.ReadString(939357), 0, StringTable.ReadString(525666), 0,
                                    StringTable.ReadString(934605), 0, StringTable.ReadString(130270), 0, _heOutput)
            AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0,
                                    StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0,
                                    StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, _heOutput)

            For i = 1 To _model.NumVars
                ' ReDim discards the previous row, so no value from an earlier variable can leak
                ' into this one.
                ReDim _rowBuffer(6)
                _rowBuffer(1) = _model.Collab(i)
                ' N is the same model-wide value on every row, not a per-variable count.
                _rowBuffer(2) = _model.N
                _rowBuffer(3) = ListSamples.FormatNumberValue(_model.Mean(i), _numberFormats(1))
                _rowBuffer(4) = ListSamples.FormatNumberValue(_model.SD(i), _numberFormats(2))
                ' Minimum and maximum share format slot 9 so the two columns line up.
                _rowBuffer(5) = ListSamples.FormatNumberValue(_model.MinHold(i), _numberFormats(9))
                _rowBuffer(6) = ListSamples.FormatNumberValue(_model.MaxHold(i), _numberFormats(9))

                AutoReportModule.AppendValues(_rowBuffer(1), _outputPrecision, _rowBuffer(2), _outputPrecision,
                                              _rowBuffer(3), _outputPrecision, _rowBuffer(4), _outputPrecision,
                                              _rowBuffer(5), _outputPrecision, _rowBuffer(6), _outputPrecision,
                                              _heOutput, "", 0)
            Next i

            AutoReportModule.ApplyKeepTogetherLayout(_heOutput, MatrixPrintHelpers.Defaults.Center, True, "", "",
                                                     AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double,
                                                     1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Writes one coefficient table per endogenous variable, with a row for each exogenous
        ''' variable and then each instrument, followed by a t statistic, a two-sided p-value, that
        ''' stage's R2 and the footers.
        ''' </summary>
        Private Sub WriteStageResults()

            Dim Ken As Integer
            Dim i As Integer
            Dim prob As Double, teststat As Double

            ' The loop variable Ken counts endogenous variables, while _model.Ken is their total;
            ' the Collab lookups below use both.
            For Ken = 1 To _model.Ken
                ' Resetting the counter makes the first row of each table print the title and the
                ' three header rows.
                _linesOnPage = 0
                AutoReportModule.WriteSectionList(146, 3, _pageLength, _sectionList)

                ' If Kex + Kiv is 0 this loop does not run, so the block gets neither headers nor
                ' footers, but WriteSectionList and the layout call still run.
                For i = 1 To _model.Kex + _model.Kiv
                    ' _linesOnPage returns to 0 only after the last row, so the headers print once
                    ' per table.
                    If _linesOnPage = 0 Then
                        ChartHelpers.PollForCancel()
                        ' Collab holds the exogenous labels, then the endogenous ones, then the
                        ' instruments; for Kex = 2 and Ken = 2, the second table is titled with
                        ' Collab(1 + 2 + 2) = Collab(5).
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1402865) & _model.Collab(1 + _model.Kex + Ken), 0, _heOutput)
                        AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(939357), 0,
                                                StringTable.ReadString(980165), 0, StringTable.ReadString(130270), 0,
                                                StringTable.ReadString(940043), 0, _heOutput)
                        AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(939357), 0,
                                                StringTable.ReadString(847827), 0, StringTable.ReadString(980233), 0,
                                                StringTable.ReadString(1107840), 0, StringTable.ReadString(940043), 0, _heOutput)
                        AutoReportModule.Invoke(StringTable.ReadString(455684), 0, StringTable.ReadString(294197), 0,
                                                StringTable.ReadString(1402966), 0, StringTable.ReadString(1402991), 0,
                                                StringTable.ReadString(1403006), 0, StringTable.ReadString(1403021), 0, _heOutput)
                    End If

                    _linesOnPage = _linesOnPage + 1
                    ReDim _rowBuffer(6)
                    If i <= _model.Kex Then
                        _rowBuffer(1) = StringTable.ReadString(1401920)
                        _rowBuffer(2) = _model.Collab(i + 1)
                    Else
                        _rowBuffer(1) = StringTable.ReadString(1401960)
                        ' Instrument rows skip past all endogenous labels using the total
                        ' _model.Ken; for Kex = 2, Ken = 1 and i = 3, the label is Collab(5).
                        _rowBuffer(2) = _model.Collab(i + _model.Ken + 1)
                    End If

                    _rowBuffer(3) = ListSamples.FormatNumberValue(_model.BetaStg1(i, Ken), _numberFormats(3))
                    _rowBuffer(4) = ListSamples.FormatNumberValue(_model.SbStg1(i, Ken), _numberFormats(4))
                    ' When the standard error is not positive, cells 5 and 6 stay empty after the
                    ' ReDim, so the row prints without a t statistic or p-value and no division by
                    ' zero occurs.
                    If _model.SbStg1(i, Ken) > 0.0 Then
                        teststat = _model.BetaStg1(i, Ken) / _model.SbStg1(i, Ken)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(teststat, _numberFormats(5))
                        ' Two-sided p-value using this stage's residual degrees of freedom: if
                        ' StudentTCdf returns 0.975 for |t|, then prob = 2 × (1 − 0.975) = 0.05.
                        prob = 2.0 * (1.0 - DistributionFunctions.StudentTCdf(Math.Abs(teststat), _model.DFEstg1(Ken)))
                        _rowBuffer(6) = ListSamples.FormatNumberValue(prob, _numberFormats(6))
                    End If

                    AutoReportModule.AppendValues(_rowBuffer(1), _outputPrecision, _rowBuffer(2), _outputPrecision,
                                                  _rowBuffer(3), _outputPrecision, _rowBuffer(4), _outputPrecision,
                                                  _rowBuffer(5), _outputPrecision, _rowBuffer(6), _outputPrecision,
                                                  _heOutput, "", 0)

                    ' After the last row of the table, the bottom notes and this stage's R2 are
                    ' added, then the footers are written.
                    If i = _model.Kex + _model.Kiv Then
                        _linesOnPage = 0
                        If i = _model.Kex + _model.Kiv Then
                            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1214071), 0, _heOutput, 0)
                            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _heOutput, 0)
                            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(656345), 0,
                                                                 ListSamples.FormatNumberValue(_model.R2stg1(Ken), _numberFormats(8)), 0,
                                                                 _heOutput, 0)
                            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _heOutput, 0)
                        End If

                        WriteFooters()
                    End If

                Next i

                ' Column 2, which holds the variable labels, is left-justified;
                ' ApplyKeepTogetherLayout then centres the other columns.
                AutoReportModule.SetColumnJustificationAt(2, MatrixPrintHelpers.Defaults.Left, _heOutput)
                AutoReportModule.ApplyKeepTogetherLayout(_heOutput, MatrixPrintHelpers.Defaults.Center, True, "", "",
                                                         AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double,
                                                         1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Next Ken

        End Sub

    End Class
End Namespace
