' Writes one section of a bootstrap regression report into _output, with Style 0, 1 or 2 choosing
' which bootstrap results are listed. WriteSection calls WriteHeader first. It then either writes
' a single message and stops, or writes one row per statistic through
' RegressionReport3.FillBootReport, then footer text, column formatting and a keep-together
' layout. Last, it may draw a panel and hand plot state to AutoReportModule.SyncState. The fields
' _currentLabel, _clTypeText and _currentIndex are shared scratch state for building labels, so
' they are overwritten on every call.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport2

        Private Sub WriteSection(ByVal Style As Integer)

            ' Styles 1 and 2 write one row per X value, so with NXVals zero or negative the whole
            ' section is skipped, header included. Style 0 is never skipped here.
            If (Style = 1 Or Style = 2) And _regression.NXVals <= 0 Then Exit Sub

            ' _alphaCount is at least 6. For example, NAlphas = 3 gives 6 and NAlphas = 9 gives 9.
            ' FillBootReport below still receives NAlphas itself.
            If _regression.BootstrapType.NAlphas < 6 Then
                _alphaCount = 6
            Else
                _alphaCount = _regression.BootstrapType.NAlphas
            End If

            WriteHeader(Style)

            ' A nonzero Trouble comes after the header has been written. A blank line and one
            ' message are added, and the layout is applied with True in its third argument, where
            ' the normal path at the end uses False. No rows, footer or panel follow.
            If _regression.BootstrapType.Trouble <> 0 Then
                Call AutoReportModule.AppendFormattedNumber("", 0, _output, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1164993), 0, _output, 3)
                Call AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Exit Sub
            End If

            Select Case Style
                Case 0 ' print regression coefficients
                    ' Intercept rows are written only when NoInt is 0. Each call passes the row
                    ' label, the value format, the alpha and standard-error formats, the statistic
                    ' from LRB, and the alpha count and array.
                    If _regression.BootstrapType.NoInt = 0& Then Call RegressionReport3.FillBootReport(StringTable.ReadString(341265), _regression.FormatSlope, _regression.FmtAlpha, _regression.FormatStandardError, _regression.BootstrapType.LRB.B0, _regression.BootstrapType.NAlphas, _regression.BootstrapType.Alpha, _regression.DoubleFlag, _output)
                    Call RegressionReport3.FillBootReport(StringTable.ReadString(1030345), _regression.FormatSlope, _regression.FmtAlpha, _regression.FormatStandardError, _regression.BootstrapType.LRB.B1, _regression.BootstrapType.NAlphas, _regression.BootstrapType.Alpha, _regression.DoubleFlag, _output)
                    Call RegressionReport3.FillBootReport(StringTable.ReadString(203780), _regression.FormatRSquared, _regression.FmtAlpha, _regression.FormatStandardError, _regression.BootstrapType.LRB.r, _regression.BootstrapType.NAlphas, _regression.BootstrapType.Alpha, _regression.DoubleFlag, _output)
                    Call RegressionReport3.FillBootReport(StringTable.ReadString(656345), _regression.FormatRSquared, _regression.FmtAlpha, _regression.FormatStandardError, _regression.BootstrapType.LRB.R2, _regression.BootstrapType.NAlphas, _regression.BootstrapType.Alpha, _regression.DoubleFlag, _output)
                    Call RegressionReport3.FillBootReport(StringTable.ReadString(1162143), _regression.FormatStandardError, _regression.FmtAlpha, _regression.FormatStandardError, _regression.BootstrapType.LRB.S, _regression.BootstrapType.NAlphas, _regression.BootstrapType.Alpha, _regression.DoubleFlag, _output)
                    If _regression.BootstrapType.NoInt = 0& Then Call RegressionReport3.FillBootReport(StringTable.ReadString(1165255), _regression.FormatSlope, _regression.FmtAlpha, _regression.FormatStandardError, _regression.BootstrapType.LRB.Bo0, _regression.BootstrapType.NAlphas, _regression.BootstrapType.Alpha, _regression.DoubleFlag, _output)
                    Call RegressionReport3.FillBootReport(StringTable.ReadString(1165318), _regression.FormatSlope, _regression.FmtAlpha, _regression.FormatStandardError, _regression.BootstrapType.LRB.Bo1, _regression.BootstrapType.NAlphas, _regression.BootstrapType.Alpha, _regression.DoubleFlag, _output)
                Case 1
                    ' The loop variable is the field _currentIndex, and XVals and YCL are read at
                    ' positions 1 through NXVals.
                    For _currentIndex = 1 To _regression.NXVals
                        _currentLabel = _regression.Collab(_regression.XPartition) & StringTable.ReadString(566560) & ListSamples.FormatNumberValue(_regression.XVals(_currentIndex), _regression.FormatX)

                        ' The label is built in two steps: first the X column name, a separator
                        ' and the formatted X value, then a prefix, the Y column name and another
                        ' separator are put in front of it.
                        _currentLabel = StringTable.ReadString(1165373) & _regression.Collab(_regression.YPartition) & StringTable.ReadString(950758) & _currentLabel
                        Call RegressionReport3.FillBootReport(_currentLabel, _regression.FormatY, _regression.FmtAlpha, _regression.FormatStandardError, _regression.BootstrapType.LRB.YCL(_currentIndex), _regression.BootstrapType.NAlphas, _regression.BootstrapType.Alpha, _regression.DoubleFlag, _output)
                    Next _currentIndex
                ' Same as Style 1, except for the label prefix and the YPL array, which is read at
                ' the same indices.
                Case 2
                    For _currentIndex = 1 To _regression.NXVals
                        _currentLabel = _regression.Collab(_regression.XPartition) & StringTable.ReadString(566560) & ListSamples.FormatNumberValue(_regression.XVals(_currentIndex), _regression.FormatX)

                        _currentLabel = StringTable.ReadString(1050181) & _regression.Collab(_regression.YPartition) & StringTable.ReadString(950758) & _currentLabel
                        Call RegressionReport3.FillBootReport(_currentLabel, _regression.FormatY, _regression.FmtAlpha, _regression.FormatStandardError, _regression.BootstrapType.LRB.YPL(_currentIndex), _regression.BootstrapType.NAlphas, _regression.BootstrapType.Alpha, _regression.DoubleFlag, _output)
                    Next _currentIndex
            End Select

            ' The footer sentence picks one text for Method 0 and another for any other value,
            ' then one for CL_Type 0 and another for any other value.
            If _regression.BootstrapType.Method = 0 Then
                _currentLabel = StringTable.ReadString(848662)
            Else
                _currentLabel = StringTable.ReadString(14010)
            End If

            If _regression.BootstrapType.CL_Type = 0 Then
                _clTypeText = StringTable.ReadString(148695)
            Else
                _clTypeText = StringTable.ReadString(954008)
            End If

            ' Nb is joined into the text by implicit string conversion, between the fixed pieces,
            ' the method text and the CL type text.
            _currentLabel = StringTable.ReadString(1165410) & _regression.BootstrapType.Nb & _
            StringTable.ReadString(1165471) & _currentLabel & StringTable.ReadString(1165512) & _clTypeText & StringTable.ReadString(37484)

            Call AutoReportModule.AddFooterText(_currentLabel, 0, _output, 0)
            ' The second footer line reports the random seed, worded by FormatSeed according to
            ' SeedWasGenerated.
            _currentLabel = TextBuilder.FormatSeed(_regression.BootstrapType.RandomSeed, _regression.BootstrapType.SeedWasGenerated, StringTable.ReadString(566560)) & _
                                      StringTable.ReadString(201514)
            Call AutoReportModule.AddFooterText(_currentLabel, 0, _output, 0)
            ' Both scratch fields are left empty once the footer is written.
            _currentLabel = ""
            _clTypeText = ""

            ' Only Notes = 1 adds a blank footer line and the error details for code 21.
            If _regression.Notes = 1 Then

                Call AutoReportModule.AddFooterText("", 0, _output, 0)
                Call RegressionReport3.ShowErrorDetails(21, _output)

            End If

            ' Columns 2 and 3 get their spacing scaled by 0.5, and columns 4 to 6 get the None2
            ' decimal format before the layout is applied.
            Call AutoReportModule.ScaleColumnSpacings(New Integer() {2, 3}, 0.5F, _output)
            Call AutoReportModule.SetColumnFormats(New Integer() {4, 5, 6}, AutoReportModule.AutoDecimalFormatSpec.None2, _output)
            Call AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' The panel is drawn only when the first value of panel object 157 is nonzero. _labels
            ' is resized to indices 0 to 4 before DrawPanel runs.
            If _panelObjects(157).V(0) <> 0 Then
                ReDim _labels(4)

                Call DrawPanel(Style)

                ' _plotState is read after DrawPanel, and only a positive value copies
                ' PictureSizeFlag, sets FirstSectionTitle and syncs the plot.
                If _plotState > 0 Then
                    _output.PictureSizeFlag = _regression.PictureSizeFlag
                    _output.FirstSectionTitle = 1

                    ' The three styles differ only in the title string passed. The other SyncState
                    ' arguments are the same shared fields and constants.
                    Select Case Style
                        Case 0
                            Call AutoReportModule.SyncState(_plotState, StringTable.ReadString(1165575), 58, 58, 21, _labels, _rowLimit, _
                                            _factorNames, _rulers, _sectionLists, _output)
                        Case 1
                            Call AutoReportModule.SyncState(_plotState, StringTable.ReadString(1165688), 58, 58, 21, _labels, _rowLimit, _
                                               _factorNames, _rulers, _sectionLists, _output)
                        Case 2
                            Call AutoReportModule.SyncState(_plotState, StringTable.ReadString(1165813), 58, 58, 21, _labels, _rowLimit, _
                                               _factorNames, _rulers, _sectionLists, _output)
                    End Select

                End If
            End If
        End Sub

        ''' <summary>
        ''' Checks for a cancel request before writing anything, then adds a style-specific title. A
        ''' Style outside 0 to 2 gets no title but still gets the ruler and both text rows. Ruler 15
        ''' is applied before the two Invoke calls: the first has two nonempty text entries and the
        ''' second has six.
        ''' </summary>
        Private Sub WriteHeader(ByVal Style As Integer)

            Call ChartHelpers.PollForCancel()

            Select Case Style
                Case 0
                    Call AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1165951), "", 0, _output)
                Case 1
                    Call AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1166087), "", 0, _output)
                Case 2
                    Call AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1166235), "", 0, _output)
            End Select

            Call AutoReportModule.ApplyRulerJustifications(_rulers(15), _output)
            Call AutoReportModule.Invoke(StringTable.ReadString(954292), 0, "", 0, "", 0, StringTable.ReadString(954345), 0, _output)
            Call AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(244252), 0, _
                                         StringTable.ReadString(954416), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _output)

        End Sub

    End Class
End Namespace
