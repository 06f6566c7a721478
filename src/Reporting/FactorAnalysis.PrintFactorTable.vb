' Writes factor results into the shared Report through the shared Printer as labelled matrix
' tables. PrintFactorTable emits two tables: CovarianceScratch for the first FactorCount entries
' of Factors, and Rotation for the next TotalItems entries. PrintCombinedTable joins both sets of
' rows into one table whose columns form two blocks of GroupCount. PaginateColumns first runs
' ReduceDimensions when HasComputed is 0, then splits the 2 * GroupCount column labels into panels
' of at most six and calls WriteReport once per panel. Each table is built in the same order:
' WriteSectionList, ExtraRows, ResetPrintOptions, Printer settings, labels, WriteFooter, then
' FillMatrixTable.
Namespace Reporting
    Partial NotInheritable Class FactorAnalysis

        ''' <summary>
        ''' Each table gets GroupCount columns labelled LabelPrefix or LabelSuffix plus
        ''' 1..GroupCount. The same RowLabels array is passed twice to FillMatrixTable, and
        ''' ColumnNames supplies one name per row.
        ''' </summary>
        Private Sub PrintFactorTable()
            Call AutoReportModule.WriteSectionList(23, 23, Dimension, Columns)
            ' ExtraRows is set from the group count before the printer options are reset, giving 7
            ' for three groups.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + GroupCount
            Call MatrixPrintHelpers.ResetPrintOptions(Printer)
            '
            Printer.Page = Report.Ptt
            Printer.SectionTitle = MessageTable(21) + StringTable.ReadString(50523) + LabelPrefix + StringTable.ReadString(50523) + MessageTable(22)
            Printer.Dbl = ValuePrecision
            ' Format slots 1 to 6 all receive the same format string.
            For ColumnCursor = 1 To 6
                Printer.ColFormat(ColumnCursor) = StringTable.ReadString(917563)
            Next ColumnCursor
            '
            Printer.NumHeaders = 1
            Printer.BoldHeaders = True
            Printer.UnderlineHeaders = True
            Printer.MatFormat = 1
            Printer.NumColumns = GroupCount
            Printer.NumRows = FactorCount
            Printer.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            Printer.MaxColumns = 5
            Printer.LabelRuler = Rulers(8)
            Printer.DataRuler = Rulers(8)
            ' These arrays are redimensioned with index 0 unused, and the loops fill them from 1,
            ' so element 0 stays as ReDim left it.
            ReDim RowLabels(GroupCount)
            For ColumnCursor = 1 To GroupCount
                RowLabels(ColumnCursor) = LabelPrefix + CStr(ColumnCursor)
            Next ColumnCursor
            ReDim ColumnNames(FactorCount)
            For ColumnCursor = 1 To FactorCount
                ColumnNames(ColumnCursor) = ProcDataHelpers.GetVarDisplayName(Factors(ColumnCursor), [Nothing], 0)
            Next ColumnCursor
            '
            Call WriteFooter(1)
            Printer.CornerText1 = StringTable.ReadString(294197)
            Printer.ColumnHeading = StringTable.ReadString(946363)
            Call AutoReportModule.FillMatrixTable(0, Printer, CovarianceScratch, ColumnNames, RowLabels, RowLabels, Report, MatrixPrintHelpers.Defaults.Center)
            '
            Call AutoReportModule.WriteSectionList(23, 23, Dimension, Columns)
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + GroupCount
            Call MatrixPrintHelpers.ResetPrintOptions(Printer)
            '
            Printer.Page = Report.Ptt
            Printer.SectionTitle = MessageTable(21) + StringTable.ReadString(50523) + LabelSuffix + StringTable.ReadString(50523) + MessageTable(22)
            Printer.Dbl = ValuePrecision
            For ColumnCursor = 1 To 6
                Printer.ColFormat(ColumnCursor) = StringTable.ReadString(917563)
            Next ColumnCursor
            '
            Printer.NumHeaders = 1
            Printer.BoldHeaders = True
            Printer.UnderlineHeaders = True
            Printer.MatFormat = 1
            Printer.NumRows = TotalItems
            Printer.NumColumns = GroupCount
            Printer.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            Printer.MaxColumns = 5
            Printer.LabelRuler = Rulers(8)
            Printer.DataRuler = Rulers(8)
            ReDim RowLabels(GroupCount)
            For ColumnCursor = 1 To GroupCount
                RowLabels(ColumnCursor) = LabelSuffix + CStr(ColumnCursor)
            Next ColumnCursor
            ReDim ColumnNames(TotalItems)
            ' Factors is read past its first FactorCount entries, and the offset is subtracted so
            ' ColumnNames still starts at 1. With FactorCount = 2 and TotalItems = 3,
            ' Factors(3..5) fill ColumnNames(1..3).
            For ColumnCursor = 1 + FactorCount To TotalItems + FactorCount
                ColumnNames(ColumnCursor - FactorCount) = ProcDataHelpers.GetVarDisplayName(Factors(ColumnCursor), [Nothing], 0)
            Next ColumnCursor
            '
            Call WriteFooter(1)
            Printer.CornerText1 = StringTable.ReadString(294197)
            Printer.ColumnHeading = StringTable.ReadString(946382)
            Call AutoReportModule.FillMatrixTable(0, Printer, Rotation, ColumnNames, RowLabels, RowLabels, Report, MatrixPrintHelpers.Defaults.Center)
        End Sub

        Private Sub PrintCombinedTable()
            Call ChartHelpers.PollForCancel()
            '
            Call AutoReportModule.WriteSectionList(50, 50, Dimension, Columns)
            ' The extra rows cover both row groups, so FactorCount = 2 and TotalItems = 3 give 9.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + FactorCount + TotalItems
            Call MatrixPrintHelpers.ResetPrintOptions(Printer)
            '
            Printer.Page = Report.Ptt
            Printer.SectionTitle = MessageTable(50)
            Printer.Dbl = ValuePrecision
            For ColumnCursor = 1 To 6
                Printer.ColFormat(ColumnCursor) = StringTable.ReadString(917563)
            Next ColumnCursor
            '
            Printer.NumHeaders = 1
            Printer.BoldHeaders = True
            Printer.UnderlineHeaders = True
            Printer.MatFormat = 1
            Printer.NumRows = FactorCount + TotalItems
            Printer.NumColumns = 2 * GroupCount
            Printer.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            Printer.BoldRowLabels = 1
            Printer.MaxColumns = 5
            Printer.LabelRuler = Rulers(8)
            Printer.DataRuler = Rulers(8)
            ReDim RowLabels(GroupCount * 2)
            For ColumnCursor = 1 To GroupCount
                RowLabels(ColumnCursor) = LabelPrefix + CStr(ColumnCursor)
            Next ColumnCursor
            ' The second label block restarts its numbering at 1. With GroupCount = 3, positions
            ' 1..3 hold prefix 1..3 and positions 4..6 hold suffix 1..3.
            For ColumnCursor = GroupCount + 1 To GroupCount + GroupCount
                RowLabels(ColumnCursor) = LabelSuffix + CStr(ColumnCursor - GroupCount)
            Next ColumnCursor
            ReDim ColumnNames(FactorCount + TotalItems)
            For ColumnCursor = 1 To FactorCount + TotalItems
                ColumnNames(ColumnCursor) = ProcDataHelpers.GetVarDisplayName(Factors(ColumnCursor), [Nothing], 0)
            Next ColumnCursor
            '
            ReDim ExportMatrix(FactorCount + TotalItems, (2 * GroupCount))
            For ObservationCursor = 1 To FactorCount + TotalItems
                For RowIndex = 1 To 2 * GroupCount
                    If RowIndex <= GroupCount Then
                        ExportMatrix(ObservationCursor, RowIndex) = CovarianceMatrix(ObservationCursor, RowIndex)
                    Else
                        ExportMatrix(ObservationCursor, RowIndex) = CovarianceMatrix(ObservationCursor, RowIndex + RetainedFactors - GroupCount)
                    End If
                Next RowIndex
            Next ObservationCursor
            '
            Call WriteFooter(1)
            Printer.CornerText1 = StringTable.ReadString(294197)
            Printer.ColumnHeading = StringTable.ReadString(830940)
            Call AutoReportModule.FillMatrixTable(0, Printer, ExportMatrix, ColumnNames, RowLabels, RowLabels, Report, MatrixPrintHelpers.Defaults.Center)
        End Sub

        Private Sub PaginateColumns()
            ' Results are computed on demand, and a non-empty ErrorText after ReduceDimensions
            ' stops all output.
            If HasComputed = 0 Then
                Call ReduceDimensions()
                If Len(ErrorText) > 0 Then Exit Sub
            End If
            '
            ColumnLimit = 6
            ReDim RowLabels(2 * GroupCount)
            For ColumnCursor = 1 To GroupCount
                RowLabels(ColumnCursor) = LabelPrefix + CStr(ColumnCursor)
            Next ColumnCursor
            For ColumnCursor = 1 To GroupCount
                RowLabels(ColumnCursor + GroupCount) = LabelSuffix + CStr(ColumnCursor)
            Next ColumnCursor
            If (2 * GroupCount <= ColumnLimit) Then
                VariableCount = 1
                ObservationCount = GroupCount * 2
                Call WriteReport()
            ElseIf (GroupCount <= ColumnLimit) Then
                VariableCount = 1
                ObservationCount = GroupCount
                Call WriteReport()
                VariableCount = 1 + GroupCount
                ObservationCount = GroupCount * 2
                Call WriteReport()
            Else
                ' Otherwise the labels are stepped through in fixed panels of six. GroupCount = 8
                ' gives panels 1..6, 7..12 and 13..18, with the last one clamped to 16.
                For SelectedPanel = 1 To 2 * GroupCount Step ColumnLimit
                    VariableCount = SelectedPanel
                    ObservationCount = SelectedPanel + ColumnLimit - 1
                    If ObservationCount > (2 * GroupCount) Then ObservationCount = 2 * GroupCount
                    Call WriteReport()
                Next SelectedPanel
            End If
            Call ChartHelpers.PollForCancel()
        End Sub

    End Class
End Namespace
