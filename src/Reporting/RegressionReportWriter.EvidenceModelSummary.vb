' Builds two report sections for the regression report writer. BuildEvidenceTable sums one series
' of values from the model result's matrix (CorrEv or CrossProductEigenvalues) and turns it into a
' four-column table: each value, its percent share, the running percent, and the first value
' divided by it. That table goes to AutoReportModule.FillMatrixTable. WriteModelSummary writes
' bootstrap detail rows for the intercept, each selected term and each row's YCL and YPL limits,
' adds method and seed footers, applies the block layout and then calls WriteBlockSummary. Fields
' such as _termNumber, _rowIndex and _frequencyLabel serve as shared scratch state across the
' loops in both routines.
Namespace Reporting
Friend NotInheritable Partial Class RegressionReportWriter

    Private Sub BuildEvidenceTable()
        With Me._panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(608128))

            ' The sheet reserves four extra rows beyond NAX1.
            GlobalSettings.CurrentSheetFormat.ExtraRows = (4 + Me._modelResult.NAX1)
            MatrixPrintHelpers.ResetPrintOptions(_matPrinter)
            _matPrinter.Page = Me._headerState.Ptt
            ' Kind 1 prints NAX rows and any other kind prints NAX + 1. For example, NAX = 3 gives
            ' 3 rows for kind 1 and 4 rows otherwise.
            If Me._matrixKind = 1 Then
                Me._endIndex = Me._modelResult.NAX
                _matPrinter.SectionTitle = _labels(73)
                AutoReportModule.WriteSectionList(86, 73, _lineCount, _sections)
            Else
                Me._matPrinter.SectionTitle = _labels(160)
                AutoReportModule.WriteSectionList(87, 160, _lineCount, _sections)
                Me._endIndex = Me._modelResult.NAX + 1
            End If
            _matPrinter.NumRows = Me._endIndex
            _matPrinter.Dbl = Me._doubleFlag
            _matPrinter.NumColumns = 4
            _matPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            _matPrinter.MaxColumns = 4
            _matPrinter.ColFormat(1) = Me._modelResult.FmtCorr
            _matPrinter.ColFormat(2) = Me._modelResult.FmtT
            _matPrinter.ColFormat(3) = Me._modelResult.FmtT
            _matPrinter.ColFormat(4) = Me._modelResult.FmtT
            _matPrinter.NumHeaders = 2
            _matPrinter.BoldHeaders = True
            _matPrinter.UnderlineHeaders = True

            _matPrinter.MatFormat = 1
            _matPrinter.LabelRuler = _rulers(12)
            _matPrinter.DataRuler = _rulers(12)
            _matPrinter.CornerText2 = _labels(74)
            ' Only indexes 1 to 4 are used. _groupLabels(1) stays Nothing, so the first column has
            ' no group label.
            ReDim _groupLabels(4)
            ReDim _bottomLabels(4)
            _groupLabels(2) = _labels(49)
            _groupLabels(3) = _labels(51)
            _groupLabels(4) = _labels(75)
            _bottomLabels(1) = _labels(77)
            _bottomLabels(2) = StringTable.ReadString(830375)
            _bottomLabels(3) = StringTable.ReadString(830375)
            _bottomLabels(4) = _labels(76)
            ' Row 0 of both arrays is left unused, so rows run from 1 to _endIndex.
            ReDim Me._footerLabels(Me._endIndex)
            ReDim Me._resultMatrix(Me._endIndex, 4)
            Me._gutterWidth = 0
            ' The first pass only totals the values, because the total is the denominator for the
            ' percent columns filled in the next pass.
            For Me._termNumber = 1 To Me._endIndex
                If Me._matrixKind = 1 Then
                    Me._gutterWidth = Me._gutterWidth + Me._modelResult.Mat.CorrEv(Me._termNumber)
                Else
                    Me._gutterWidth = Me._gutterWidth + Me._modelResult.Mat.CrossProductEigenvalues(Me._termNumber)
                End If
            Next Me._termNumber
            Me._bottomMargin = 0
            ' The ratio for row 1 is always 1, so starting at 1.0 means _maxRatio is never below
            ' the smallest possible ratio.
            Me._maxRatio = 1.0
            ' Rows must run from 1 upward, because column 4 divides by _resultMatrix(1, 1), which
            ' is written on the first iteration. For values 6, 3 and 1 (total 10), the columns
            ' become: percent 60, 30, 10; cumulative 60, 90, 100; ratio 1, 2, 6.
            For Me._termNumber = 1 To Me._endIndex
                Me._footerLabels(Me._termNumber) = Format$(Me._termNumber, "")
                If Me._matrixKind = 1 Then
                    Me._resultMatrix(Me._termNumber, 1) = Me._modelResult.Mat.CorrEv(Me._termNumber)
                Else
                    Me._resultMatrix(Me._termNumber, 1) = Me._modelResult.Mat.CrossProductEigenvalues(Me._termNumber)
                End If
                ' When the total is zero or negative, columns 2 and 3 keep the zeros from the
                ' ReDim.
                If Me._gutterWidth > 0 Then
                    Me._resultMatrix(Me._termNumber, 2) = Me._resultMatrix(Me._termNumber, 1) / Me._gutterWidth * 100.0
                    Me._bottomMargin = Me._bottomMargin + Me._resultMatrix(Me._termNumber, 2)
                    Me._resultMatrix(Me._termNumber, 3) = Me._bottomMargin
                End If
                ' A value that is zero or negative gets 9999.9999 as its ratio, which pushes
                ' _maxRatio into the 1000-or-more branch below.
                If Me._resultMatrix(Me._termNumber, 1) > 0.0 Then
                    Me._resultMatrix(Me._termNumber, 4) = Me._resultMatrix(1, 1) / Me._resultMatrix(Me._termNumber, 1)
                Else
                    Me._resultMatrix(Me._termNumber, 4) = 9999.9999
                End If
                If Me._resultMatrix(Me._termNumber, 4) > Me._maxRatio Then
                    Me._maxRatio = Me._resultMatrix(Me._termNumber, 4)
                End If
            Next Me._termNumber
            ' The largest ratio picks one of three bottom labels. Only the 1000-or-more case also
            ' sets Footer1.
            If Me._maxRatio >= 1000.0 Then
                _matPrinter.Footer1 = StringTable.ReadString(50523)
                _matPrinter.BottomInfo1_1 = _labels(83)
            ElseIf Me._maxRatio >= 100.0 Then
                _matPrinter.BottomInfo1_1 = _labels(82)
            Else
                _matPrinter.BottomInfo1_1 = _labels(81)
            End If
            AutoReportModule.FillMatrixTable(0, _matPrinter, Me._resultMatrix, Me._footerLabels, Me._groupLabels, Me._bottomLabels, Me._headerState, MatrixPrintHelpers.Defaults.Center)
        End With
    End Sub
    ''' <summary>
    ''' Runs in three stages: an early exit on trouble, the detail rows, then footers and layout.
    ''' WriteBlockSummary runs only when no trouble is flagged.
    ''' </summary>
    Private Sub WriteModelSummary()
        With Me._panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1214631))

            ' _alphaCount never drops below 6, even when fewer alphas exist.
            If Me._modelResult.BT.NAlphas < 6 Then
                Me._alphaCount = 6
            Else
                Me._alphaCount = Me._modelResult.BT.NAlphas
            End If
            AutoReportModule.WriteSectionList(213, 213, _lineCount, _sections)
            ModelBuilder2.ResetRulers(22, 0, Me._headerState, _rulers, _labels, Me._modelResult)
            ' A nonzero Trouble writes a blank line and a message, then applies the same layout
            ' used at the end (except that the third argument is True). It returns before any rows
            ' are written.
            If Me._modelResult.BT.Trouble <> 0 Then
                AutoReportModule.AppendFormattedNumber("", 0, Me._headerState, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(953577), 0, Me._headerState, 3)
                AutoReportModule.ApplyKeepTogetherLayout(Me._headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Exit Sub
            End If
            ' The intercept row, using B(0), appears only when NoInt is 0.
            If Me._modelResult.BT.NoInt = 0 Then
                Dim lineLabel As String = StringTable.ReadString(341265)
                RegressionReport3.WriteBootDetailRows(lineLabel, Me._modelResult.FmtBeta, Me._modelResult.FmtPr, Me._modelResult.BT.MRB.B(0), Me._modelResult.BT.NAlphas, Me._modelResult.BT.Alpha, Me._doubleFlag, Me._headerState)
            End If
            ' Indices maps each print position to a model term number. That term number then
            ' selects both the X label and the B entry, so terms print in Indices order.
            For Me._alphaIndex = 1 To Me._modelResult.NAX
                Me._termNumber = Me._modelResult.Indices(Me._alphaIndex)
                Me._frequencyLabel = StringTable.ReadString(1268968) + Me._modelResult.Mdl.XLab(Me._termNumber) + StringTable.ReadString(37224)
                RegressionReport3.WriteBootDetailRows(Me._frequencyLabel, Me._modelResult.FmtBeta, Me._modelResult.FmtPr, Me._modelResult.BT.MRB.B(Me._termNumber), Me._modelResult.BT.NAlphas, Me._modelResult.BT.Alpha, Me._doubleFlag, Me._headerState)
            Next Me._alphaIndex
            ' The YCL rows and the YPL rows are written in two separate loops over the same
            ' YMissing rows, so all YCL rows come before any YPL rows. Each row is labelled with
            ' the RowNY value for that row.
            For Me._rowIndex = 1 To Me._modelResult.NumRows.YMissing
                Me._frequencyLabel = StringTable.ReadString(953831) + Me._modelResult.Mdl.VLab(Me._modelResult.YPos) + StringTable.ReadString(1270833) & Me._modelResult.ArrayData.RowNY(Me._rowIndex)
                RegressionReport3.WriteBootDetailRows(Me._frequencyLabel, Me._modelResult.FmtY, Me._modelResult.FmtPr, Me._modelResult.BT.MRB.YCL(Me._rowIndex), Me._modelResult.BT.NAlphas, Me._modelResult.BT.Alpha, Me._doubleFlag, Me._headerState)
            Next Me._rowIndex
            For Me._rowIndex = 1 To Me._modelResult.NumRows.YMissing
                Me._frequencyLabel = StringTable.ReadString(1162270) + Me._modelResult.Mdl.VLab(Me._modelResult.YPos) + StringTable.ReadString(1270833) & Me._modelResult.ArrayData.RowNY(Me._rowIndex)
                RegressionReport3.WriteBootDetailRows(Me._frequencyLabel, Me._modelResult.FmtY, Me._modelResult.FmtPr, Me._modelResult.BT.MRB.YPL(Me._rowIndex), Me._modelResult.BT.NAlphas, Me._modelResult.BT.Alpha, Me._doubleFlag, Me._headerState)
            Next Me._rowIndex
            ' Method chooses the method wording and CL_Type chooses the limit wording. Both go
            ' into a single footer together with Nb.
            If Me._modelResult.BT.Method = 0 Then
                Me._frequencyLabel = StringTable.ReadString(868294)
            Else
                Me._frequencyLabel = StringTable.ReadString(58383)
            End If
            If Me._modelResult.BT.CL_Type = 0 Then
                Me._coverageLabel = StringTable.ReadString(148695)
            Else
                Me._coverageLabel = StringTable.ReadString(954008)
            End If
            Me._frequencyLabel = StringTable.ReadString(954029) + Me._frequencyLabel + StringTable.ReadString(954066) + Me._coverageLabel + StringTable.ReadString(954119) & Me._modelResult.BT.Nb & StringTable.ReadString(37484)
            AutoReportModule.AddFooterText(Me._frequencyLabel, 0, Me._headerState, 0)
            ' FormatSeed receives the seed and whether that seed was generated.
            Me._frequencyLabel = TextBuilder.FormatSeed(Me._modelResult.BT.RandomSeed, Me._modelResult.BT.SeedWasGenerated, StringTable.ReadString(566560)) + StringTable.ReadString(201514)
            AutoReportModule.AddFooterText(Me._frequencyLabel, 0, Me._headerState, 0)
            ' Clearing both scratch labels keeps this text from leaking into later sections.
            Me._frequencyLabel = "" : Me._coverageLabel = ""
            ' Columns 2 and 3 have their spacing scaled by 0.5.
            AutoReportModule.ScaleColumnSpacings({2, 3}, 0.5, Me._headerState)

            AutoReportModule.ApplyKeepTogetherLayout(Me._headerState, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            ' _dataLabels is resized before WriteBlockSummary and SyncState, which use it
            ' afterwards.
            ReDim Me._dataLabels(4)

            WriteBlockSummary()
            ' SyncState runs only for a positive _markerSize. PictureSizeFlag and
            ' FirstSectionTitle are set on _headerState first, so SyncState sees them.
            If Me._markerSize > 0 Then

                Me._headerState.PictureSizeFlag = Me._modelResult.PictureSizeFlag
                Me._headerState.FirstSectionTitle = 1
                AutoReportModule.SyncState(Me._markerSize, StringTable.ReadString(883428), 212, 212, 21, Me._dataLabels, _lineCount, _labels, _rulers, _sections, Me._headerState)
            End If
        End With

    End Sub

End Class
End Namespace
