' Three report builders that each append a note line to the panel form's notes box, register a
' section and reset the shared MatrixPrinter. Each then sets its title, rulers, column formats and
' row and column counts, and passes a matrix with its labels to AutoReportModule.FillMatrixTable.
' They share class-level state: MatrixPrinter, HeaderInfo, _model, the RowLabels, ColumnLabels and
' IndexLabels arrays, and the _currentIndex and _loopIndex counters. ResetPrintOptions is called
' before any printer property is set. The last builder computes a percentage grid from eigenvalues
' and eigenvectors, taking the correlation or the cross-product set according to ReportMode.
Namespace Reporting
Partial Friend NotInheritable Class PanelReportWriter

    Private Sub BuildObservationReport()
        With _panelForm
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1267921))
        End With
        ' When the observation count exceeds GlobalSettings.DefaultRowHeight, only the note line
        ' is written and no table follows.
        If _model.Nobs > GlobalSettings.DefaultRowHeight Then Exit Sub
        If True Then
            AutoReportModule.WriteSectionList(155, 115, RulerCount, Sections)
            ' Four rows plus one per observation, so 10 observations reserve 14 extra rows.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _model.Nobs
            MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)
            With MatrixPrinter
                .Page = HeaderInfo.Ptt
                .SectionTitle = StringTable.ReadString(1267952)

                .Dbl = _rowCount
                'Set up column formats.
                For _currentIndex = 1 To 6
                    .ColFormat(_currentIndex) = _model.Fmt(2)
                Next _currentIndex
                .NumHeaders = 2
                .BoldHeaders = -1
                .SkipBlankLineAfterTitle = 0
                .UnderlineHeaders = -1
                .MatFormat = 1
                .NumRows = _model.Nobs
                ' The column count is NAX1 less NoInt, so NAX1 = 5 with NoInt = 1 gives 4 columns.
                .NumColumns = _model.NAX1 - _model.Mdl.NoInt
                .MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
                ChartHelpers.PollForCancel()
                .MaxColumns = 5
                Dim ruler As Reporting2.RulerType
                ' The stops run from 0.5 in steps of 1.25 (0.5, 1.75, 3, 4.25, 5.5, 6.75) and then
                ' 7.
                AutoReportModule.SetTabs(ruler, 7, 0.5, 0.5 + 1.25, 0.5 + 1.25 * 2, 0.5 + 1.25 * 3, 0.5 + 1.25 * 4, 0.5 + 1.25 * 5, 7, 0, 1, 1, 1, 1, 1, 1)
                .LabelRuler = ruler
                .DataRuler = ruler
                .CornerText2 = StringTable.ReadString(525881)
                ' ReDim discards earlier contents and sizes the array so that indexes 1 to Nobs
                ' are used, leaving slot 0 unused.
                ReDim RowLabels(_model.Nobs)
                For _currentIndex = 1 To _model.Nobs
                    ' Abs drops the sign of the stored row number, so -7 is labelled "7".
                    RowLabels(_currentIndex) = Format$(Math.Abs(_model.ArrayData.RowUsed(_currentIndex)), "")
                Next _currentIndex
                ReDim ColumnLabels(_model.NAX1)
                ReDim IndexLabels(_model.NAX1)
                ' Indices maps each display position to a model label index. Only positions 1 to
                ' NAX are filled here, so IndexLabels(NAX1) stays unset and ColumnLabels(NAX1)
                ' gets the fixed string below.
                For _loopIndex = 1 To _model.NAX
                    _currentIndex = _model.Indices(_loopIndex)
                    ColumnLabels(_loopIndex) = _model.Mdl.XLab1(_currentIndex)
                    IndexLabels(_loopIndex) = _model.Mdl.XLab2(_currentIndex)
                Next _loopIndex
                ColumnLabels(_model.NAX1) = StringTable.ReadString(341265)
                AutoReportModule.FillMatrixTable(0, MatrixPrinter, Matrix, RowLabels, IndexLabels, ColumnLabels, HeaderInfo, MatrixPrintHelpers.Defaults.Center)
            End With
        End If
    End Sub

    Private Sub BuildCorrelationReport()
        With _panelForm
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(983737))
        End With
        If True Then
            AutoReportModule.WriteSectionList(156, 12, RulerCount, Sections)
            ' Four rows plus one per row of the MC by MC correlation matrix.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _model.MC
            MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)
            With MatrixPrinter
                .Page = HeaderInfo.Ptt
                .SectionTitle = StringTable.ReadString(607088)
                .SkipBlankLineAfterTitle = 0
                .Dbl = _rowCount
                'Set up column formats.
                .MaxColumns = 4
                ' The loop bound reads MaxColumns, so it must be set on the line above before the
                ' formats are assigned.
                For _currentIndex = 1 To .MaxColumns
                    .ColFormat(_currentIndex) = _model.Fmt(2)
                Next _currentIndex
                .NumHeaders = 2
                .BoldHeaders = -1
                .UnderlineHeaders = -1
                .BoldRowLabels = -1
                .MatFormat = 0
                .NumRows = _model.MC
                .NumColumns = _model.MC
                .MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
                Dim ruler As Reporting2.RulerType
                AutoReportModule.SetTabs(ruler, 7, 0.5, 0.5 + 1.25 * 2, 0.5 + 1.25 * 3, 0.5 + 1.25 * 4, 0.5 + 1.25 * 5, 7, 7.5, 0, 1, 1, 1, 1, 1, 1)
                .LabelRuler = ruler
                .DataRuler = ruler
                ' The model's correlation matrix and label arrays are passed directly, without
                ' being copied into the shared label arrays.
                AutoReportModule.FillMatrixTable(0, MatrixPrinter, _model.Mat.Corr, _model.Mdl.XLab, _model.Mdl.XLab2, _model.Mdl.XLab1, HeaderInfo, MatrixPrintHelpers.Defaults.Center)
            End With
        End If
    End Sub

    Private Sub FillMatrixReport()
        With _panelForm
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(610757))
        End With
        If True Then
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _model.NAX1
            MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)
            ' In mode 1 the correlation eigen set is used with NAX rows. In any other mode the
            ' cross-product set is used with NAX1 rows, which adds the row labelled by the fixed
            ' string below.
            If ReportMode = 1 Then
                LastIndex = _model.NAX
                With MatrixPrinter
                    .SectionTitle = StringTable.ReadString(887709)
                End With
                AutoReportModule.WriteSectionList(158, 79, RulerCount, Sections)
            Else
                With MatrixPrinter
                    .SectionTitle = StringTable.ReadString(889392)
                End With
                LastIndex = _model.NAX1
                AutoReportModule.WriteSectionList(159, 157, RulerCount, Sections)
            End If
            With MatrixPrinter
                .Page = HeaderInfo.Ptt
                .Dbl = _rowCount
                ' Grid column 1 is reserved for the eigenvalue, so each predictor's percentages go
                ' into column Degree + FixedColumn. This is why Grid has LastIndex + 1 columns.
                .FixedColumn = 1
                .FixedColumnLabel2 = StringTable.ReadString(830955)
                .FixedColumnFormat = _model.Fmt(3)
                .NumRows = LastIndex
                .NumColumns = LastIndex
                .MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
                .MaxColumns = 3
                .ColFormat(1) = _model.Fmt(4)
                .ColFormat(2) = _model.Fmt(4)
                .ColFormat(3) = _model.Fmt(4)
                .ColFormat(4) = _model.Fmt(4)
                .ColFormat(5) = _model.Fmt(4)
                .NumHeaders = 2
                .BoldHeaders = -1
                .UnderlineHeaders = -1
                .MatFormat = 1
                Dim ruler As Reporting2.RulerType
                ' Stops at 0.5, then 2 for the first data column, then steps of 1.25 (3.25, 4.5,
                ' 5.75), then 7 and 7.5.
                AutoReportModule.SetTabs(ruler, 7, 0.5, 2, 2 + 1.25, 2 + 1.25 * 2, 2 + 1.25 * 3, 7, 7.5, 0, 1, 1, 1, 1, 1, 1)
                .LabelRuler = ruler
                .DataRuler = ruler
                .CornerText2 = StringTable.ReadString(834490)
                ReDim IndexLabels(LastIndex)
                ReDim ColumnLabels(LastIndex)
                ReDim RowLabels(LastIndex)
                ' Grid rows are eigenvalue positions, and each column after the fixed one belongs
                ' to one predictor.
                ReDim Grid(LastIndex, LastIndex + 1)
                For Degree = 1 To LastIndex
                    Group = _model.Indices(Degree)
                    ' Degree can equal NAX1 only outside mode 1. That row gets the fixed label,
                    ' and its ColumnLabels slot stays unset.
                    If Degree = _model.NAX1 Then
                        RowLabels(Degree) = StringTable.ReadString(341265)
                    Else
                        RowLabels(Degree) = _model.Mdl.XLab1(Group)
                        ColumnLabels(Degree) = _model.Mdl.XLab2(Group)
                    End If
                    IndexLabels(Degree) = Format$(Degree, "")
                    If ReportMode = 1 Then
                        ' Row Degree of the fixed column holds the Degree-th eigenvalue of the
                        ' chosen set.
                        Grid(Degree, 1) = _model.Mat.CorrEv(Degree)
                    Else
                        Grid(Degree, 1) = _model.Mat.CrossProductEigenvalues(Degree)
                    End If
                    ' Each predictor's variance is split over the eigenvalues as component squared
                    ' over eigenvalue, and DecompositionTotal is the total. Eigenvalues that are zero or
                    ' negative are left out. Example: eigenvalues 2 and 0.5 with components 0.6
                    ' and 0.8 give 0.18 + 1.28 = 1.46.
                    DecompositionTotal = 0
                    ' Degree selects the predictor's row of the eigenvector matrix, and EigenIndex
                    ' walks the eigenvalues.
                    For EigenIndex = 1 To LastIndex
                        If ReportMode = 1 Then
                            If _model.Mat.CorrEv(EigenIndex) > 0 Then
                                DecompositionTotal = DecompositionTotal + (_model.Mat.CorrEvC(Degree, EigenIndex) ^ 2) / _model.Mat.CorrEv(EigenIndex)
                            End If
                        ElseIf _model.Mat.CrossProductEigenvalues(EigenIndex) > 0 Then
                            DecompositionTotal = DecompositionTotal + (_model.Mat.CrossProductEigenvectors(Degree, EigenIndex) ^ 2) / _model.Mat.CrossProductEigenvalues(EigenIndex)
                        End If
                    Next
                    For EigenIndex = 1 To LastIndex
                        ' A total of zero arises when no term was added, for example when no
                        ' eigenvalue is positive. The column is then written as zeros, which
                        ' avoids dividing by zero.
                        If DecompositionTotal > 0 Then
                            If ReportMode = 1 Then
                                If _model.Mat.CorrEv(EigenIndex) > 0 Then
                                    ' Each percentage is that predictor's term divided by
                                    ' DecompositionTotal, so a predictor's column sums to 100. With the
                                    ' example above the column reads 12.3 and 87.7. Cells for
                                    ' eigenvalues that are not positive keep the 0 from the ReDim.
                                    Grid(EigenIndex, Degree + MatrixPrinter.FixedColumn) = ((_model.Mat.CorrEvC(Degree, EigenIndex) ^ 2 / _model.Mat.CorrEv(EigenIndex)) / DecompositionTotal) * 100
                                End If
                            ElseIf _model.Mat.CrossProductEigenvalues(EigenIndex) > 0 Then
                                ' This mirrors the mode 1 branch using the cross-product
                                ' eigenvalues and eigenvectors, so each predictor's column again
                                ' sums to 100.
                                Grid(EigenIndex, Degree + MatrixPrinter.FixedColumn) = ((_model.Mat.CrossProductEigenvectors(Degree, EigenIndex) ^ 2 / _model.Mat.CrossProductEigenvalues(EigenIndex)) / DecompositionTotal) * 100
                            End If
                        Else
                            Grid(EigenIndex, Degree + MatrixPrinter.FixedColumn) = 0
                        End If
                    Next
                Next
                AutoReportModule.FillMatrixTable(0, MatrixPrinter, Grid, IndexLabels, ColumnLabels, RowLabels, HeaderInfo, MatrixPrintHelpers.Defaults.Center)
                ' Array.Clear sets each label to Nothing but keeps the array lengths. The next
                ' builder to use these arrays ReDims them anyway.
                Array.Clear(ColumnLabels, 0, ColumnLabels.Length)
                Array.Clear(IndexLabels, 0, IndexLabels.Length)
                Array.Clear(RowLabels, 0, RowLabels.Length)
            End With
        End If
    End Sub

End Class
End Namespace
