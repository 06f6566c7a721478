' Writes two report sections into Document. WriteRegressionTable emits one row per qualifying
' record in _records (time, S0, H0, 1 - Alpha and Alpha), with a heading block written just before
' the first row. WriteSummary fills a label/value grid from _dataSet and _model, with a left pair
' and a right pair of columns, then writes it row by row. Both finish with the same
' ApplyKeepTogetherLayout call. PageNumber, PoissonSeed, ExportPath and _rowIndex are class fields
' that these methods use as working state.
Namespace Reporting

    Partial Friend NotInheritable Class AnalysisState

        Private Sub WriteRegressionTable()
            ' The table is written only when the record count in EventColumn is at most
            ' GlobalSettings.DefaultRowHeight. Otherwise the whole section, including the
            ' parameter list, is skipped.
            If _dataSet.EventColumn > GlobalSettings.DefaultRowHeight Then
                Exit Sub
            End If

            ' Report Parameters.
            AutoReportModule.WriteSectionList(14, 14, SectionCount, _sections)
            ' PageNumber counts the rows written so far, and 0 means the heading has not been
            ' written yet. PoissonSeed holds Row1 of the last written record. Resetting it to 0
            ' means a leading record whose Row1 is 0 is not written.
            PageNumber = 0
            PoissonSeed = 0

            ' The loop counter is the field _rowIndex, and _records is read from index 1 through
            ' EventColumn.
            For _rowIndex = 1 To _dataSet.EventColumn
                ' Cancellation is checked once every 50 records, at indexes 50, 100, 150 and so
                ' on.
                If _rowIndex Mod 50 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                ' The array is reallocated for each record so no cell carries over from the
                ' previous row. Index 0 is unused, and any cell skipped below stays Nothing.
                ReDim _rowValues(5)
                With _records(_rowIndex)
                    ' A record is written only when DT is positive and its Row1 differs from the
                    ' last written Row1. For example, Row1 values 3, 3, 4 with DT > 0 give two
                    ' rows. PoissonSeed changes only when a row is written.
                    If PoissonSeed <> .Row1 And .DT > 0 Then
                        If PageNumber = 0 Then
                            With _panel
                                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(989532))
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(666551), 0, Document)
                                AutoReportModule.ApplyRulerJustifications(_rulers(15), Document)
                                ' When ThreadCount is 1, an extra string is inserted into the
                                ' first heading cell.
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(946142) & If(_dataSet.ThreadCount = 1, StringTable.ReadString(989603), "") & StringTable.ReadString(633428), 0, "", 0, "", 0, "", 0, Document)
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(828412), 0, StringTable.ReadString(828412), 0, StringTable.ReadString(938649), 0, "", 0, Document)
                                AutoReportModule.Invoke(StringTable.ReadString(193483), 0, StringTable.ReadString(225716), 0, StringTable.ReadString(938649), 0, StringTable.ReadString(971145), 0, StringTable.ReadString(579400), 0, Document)
                            End With
                        End If
                        PageNumber += 1
                        _rowValues(1) = ListSamples.FormatNumberValue(.Time, _formatStrings(8))
                        ' A negative value is treated as absent, and its cell is left blank.
                        If .S0 >= 0 Then
                            _rowValues(2) = ListSamples.FormatNumberValue(.S0, _formatStrings(5))
                        End If
                        If .H0 >= 0 Then
                            _rowValues(3) = ListSamples.FormatNumberValue(.H0, _formatStrings(5))
                        End If
                        If .Alpha >= 0 Then
                            _rowValues(4) = ListSamples.FormatNumberValue(.Alpha, _formatStrings(5))
                            ' The complement of Alpha is stored in slot 5. For example, Alpha 0.05
                            ' gives 0.95.
                            _rowValues(5) = ListSamples.FormatNumberValue(1 - .Alpha, _formatStrings(5))
                        End If
                        ' Slot 5 is passed before slot 4, so the columns read time, S0, H0, 1 -
                        ' Alpha, Alpha.
                        AutoReportModule.AppendValues(_rowValues(1), ValuePrecision, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(4), ValuePrecision, Document, "", 0)
                        PoissonSeed = .Row1
                    End If
                End With
            Next

            AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        Private Sub WriteSummary()
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, Document)
            AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0, Document)

            Dim NumLeft, RowNo As Integer
            ' Row indexes 1 to 14 are used and index 0 is unused. Columns 1 and 2 hold the left
            ' label and value, and columns 3 and 4 hold the right label and value.
            Dim Items(14, 4) As String
            Dim I As Integer

            RowNo = 0
            NumLeft = 0

            ' Left side of the summary.
            RowNo += 1
            Items(RowNo, 1) = StringTable.ReadString(626053)
            Items(RowNo, 2) = _dataSet.Caption
            ' ExportPath serves here as a scratch string. If MinSampleSize is not positive, a
            ' fixed table string replaces OutputFile.
            If _dataSet.MinSampleSize > 0 Then
                ExportPath = _dataSet.OutputFile
            Else
                ExportPath = StringTable.ReadString(167297)
            End If
            RowNo += 1
            Items(RowNo, 1) = StringTable.ReadString(626166)
            Items(RowNo, 2) = ExportPath
            If _dataSet.ColumnCount > 0 Then
                ExportPath = _dataSet.Footer
            Else
                ExportPath = StringTable.ReadString(167297)
            End If
            RowNo += 1
            Items(RowNo, 1) = StringTable.ReadString(950651)
            Items(RowNo, 2) = ExportPath
            RowNo += 1
            Items(RowNo, 1) = StringTable.ReadString(979025)
            ' The two counts are added and shown as a single number.
            Items(RowNo, 2) = CStr(_dataSet.MaxRetries + _dataSet.Version)
            RowNo += 1
            Items(RowNo, 1) = StringTable.ReadString(989622)
            Items(RowNo, 2) = CStr(_model.NumActiveXs)
            RowNo += 1
            Items(RowNo, 1) = StringTable.ReadString(989675)
            Items(RowNo, 2) = ListSamples.FormatNumberValue(_dataSet.LowerBound, _formatStrings(6))
            RowNo += 1
            Items(RowNo, 1) = StringTable.ReadString(989716)
            Items(RowNo, 2) = CStr(_model.Iterations) & StringTable.ReadString(278327) & CStr(_dataSet.Step)
            RowNo += 1
            Items(RowNo, 1) = StringTable.ReadString(979193)
            Items(RowNo, 2) = ListSamples.FormatNumberValue(_dataSet.Confidence, StringTable.ReadString(181898))
            RowNo += 1
            Items(RowNo, 1) = StringTable.ReadString(979289)
            Items(RowNo, 2) = ListSamples.FormatNumberValue(_model.Convergence, StringTable.ReadString(181898))
            ' The value shown depends on whether Step is at most Iterations.
            If _dataSet.Step <= _model.Iterations Then
                ExportPath = StringTable.ReadString(989779)
            Else
                ExportPath = StringTable.ReadString(979401)
            End If
            RowNo += 1
            Items(RowNo, 1) = StringTable.ReadString(923592)
            Items(RowNo, 2) = ExportPath
            ' Buffer values 0 to 4 share one label and differ only in value. Value 5 uses another
            ' label and appends Notes. Any other value adds no row here.
            Select Case _dataSet.Buffer
                Case 0
                    RowNo += 1
                    Items(RowNo, 1) = StringTable.ReadString(979478)
                    Items(RowNo, 2) = StringTable.ReadString(5922)
                Case 1
                    RowNo += 1
                    Items(RowNo, 1) = StringTable.ReadString(979478)
                    Items(RowNo, 2) = StringTable.ReadString(605834)
                Case 2
                    RowNo += 1
                    Items(RowNo, 1) = StringTable.ReadString(979478)
                    Items(RowNo, 2) = StringTable.ReadString(28406)
                Case 3
                    RowNo += 1
                    Items(RowNo, 1) = StringTable.ReadString(979478)
                    Items(RowNo, 2) = StringTable.ReadString(989874)
                Case 4
                    RowNo += 1
                    Items(RowNo, 1) = StringTable.ReadString(979478)
                    Items(RowNo, 2) = StringTable.ReadString(461979)
                Case 5
                    RowNo += 1
                    Items(RowNo, 1) = StringTable.ReadString(979503)
                    Items(RowNo, 2) = StringTable.ReadString(979436) & _dataSet.Notes
            End Select
            RowNo += 1
            Items(RowNo, 1) = StringTable.ReadString(989883)
            Items(RowNo, 2) = StringTable.ReadString(979436) & CaptionText
            ' The left side always has 11 rows, or 12 when Buffer is between 0 and 5.
            NumLeft = RowNo

            ' Right side of the summary.
            RowNo = 0
            RowNo += 1
            Items(RowNo, 3) = StringTable.ReadString(923314)
            ' This row shows the sum of EventColumn, ColumnWidth and Indent. Indent and
            ' EventColumn also get their own rows below, and ColumnWidth does when its condition
            ' holds.
            Items(RowNo, 4) = CStr(_dataSet.EventColumn + _dataSet.ColumnWidth + _dataSet.Indent)
            RowNo += 1
            Items(RowNo, 3) = StringTable.ReadString(923510)
            Items(RowNo, 4) = CStr(_dataSet.EventColumn)
            ' ColumnWidth gets its own row only when the active form has an active filter or
            ' completed group setup.
            If AppHost.ActiveDataFactory.GetActiveForm().FilterState.IsActive Or AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.SetupComplete Then
                RowNo += 1
                Items(RowNo, 3) = StringTable.ReadString(923356)
                Items(RowNo, 4) = CStr(_dataSet.ColumnWidth)
            End If
            RowNo += 1
            Items(RowNo, 3) = StringTable.ReadString(923430)
            Items(RowNo, 4) = CStr(_dataSet.Indent)
            RowNo += 1
            Items(RowNo, 3) = StringTable.ReadString(923391)
            Items(RowNo, 4) = CStr(_dataSet.WeightColumn)
            RowNo += 1
            Items(RowNo, 3) = StringTable.ReadString(989930)
            Items(RowNo, 4) = CStr(_dataSet.GroupSize)
            RowNo += 1
            Items(RowNo, 3) = StringTable.ReadString(989953)
            Items(RowNo, 4) = CStr(_dataSet.ColumnOffset)
            ' This uses the same ColumnCount test that picks the footer on the left side. It adds
            ' three rows, so the right side holds 6 to 10 rows.
            If _dataSet.ColumnCount > 0 Then
                RowNo += 1
                Items(RowNo, 3) = StringTable.ReadString(978941)
                Items(RowNo, 4) = CStr(_dataSet.Delta)
                RowNo += 1
                Items(RowNo, 3) = StringTable.ReadString(989980)
                Items(RowNo, 4) = CStr(_dataSet.Alpha2)
                RowNo += 1
                Items(RowNo, 3) = StringTable.ReadString(990035)
                Items(RowNo, 4) = CStr(_dataSet.Beta)
            End If

            ' Because the right side never exceeds the left, looping to NumLeft writes every
            ' right-side entry. Rows past the right side's last entry pass Nothing in columns 3
            ' and 4.
            For I = 1 To NumLeft
                AutoReportModule.WriteValues(Items(I, 1), Items(I, 2), Items(I, 3), Items(I, 4), Document, "", 0)
            Next I

            AutoReportModule.ScaleColumnSpacing(2, 2.0F, Document)
            ' This uses the same layout arguments as the end of WriteRegressionTable, so both
            ' sections are laid out alike.
            AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
