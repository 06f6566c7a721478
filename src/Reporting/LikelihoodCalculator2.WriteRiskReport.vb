' Builds two tabular report sections, each writing one row per entry of Entries (indexed 1 through
' _context.CountKind.Total) into Report through AutoReportModule. Both methods share the fields
' _rowIndex, Batch and _rowValues2, so each overwrites the other's loop state. Each section writes
' its header block before the first row and formats seven cells per entry with codes taken from
' _formatCodes. It then applies the same keep-together layout to Report. WriteRiskReport also
' divides two columns by a root term built from Upper and Factor, and it adds a closing summary
' row.
Namespace Reporting
Partial Friend NotInheritable Class LikelihoodCalculator2

#Region "Member Variables"

#End Region


#Region "Report 7"

    Private Sub WriteRiskReport()

        ' Nothing is written for this section when the entry count exceeds
        ' GlobalSettings.DefaultRowHeight.
        If _context.CountKind.Total > GlobalSettings.DefaultRowHeight Then
            Exit Sub
        End If

        'Counter starts at zero
        Batch = 0

        'Write the section title and define the start section
        AutoReportModule.WriteSectionList(10, 10, RowCount, Sections)

        ' _rowIndex is a shared field rather than a local, so after the loop it holds Total + 1.
        For _rowIndex = 1 To _context.CountKind.Total

            'Check for escape at every 10th iteration
            If _rowIndex Mod 10 = 0 Then
                ChartHelpers.PollForCancel()
            End If

            'Test for a header, then increment printed row counter
            If Batch = 0 Then
                ' Batch is never reset inside the loop, so the three header lines are written
                ' once, ahead of the first row.
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(649880), 0, Report)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1113732), 0, "", 0, "", 0, "", 0, Report)
                AutoReportModule.Invoke("", 0, _context.Footer, 0, StringTable.ReadString(567592), 0, "", 0, StringTable.ReadString(888678), 0, StringTable.ReadString(888678), 0, StringTable.ReadString(888628), 0, Report)
                AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1113765), 0, StringTable.ReadString(828940), 0, StringTable.ReadString(979461), 0, StringTable.ReadString(888635), 0, Report)
            End If
            Batch += 1

            'Fill row array from storage
            ReDim _rowValues2(7)
            ' The ReDim above gives each row a fresh array, so cells left unset stay empty instead
            ' of carrying the previous entry's text; index 0 is never used.
            _rowValues2(1) = Entries(_rowIndex).Level
            _rowValues2(2) = ListSamples.FormatNumberValue(Entries(_rowIndex).Margin, _formatCodes(7))
            _rowValues2(3) = ListSamples.FormatNumberValue(Entries(_rowIndex).Upper, _formatCodes(9))
            _rowValues2(4) = ListSamples.FormatNumberValue(Entries(_rowIndex).Rho, _formatCodes(2))

            ' Product is built from Factor right after this call, so the call must come before the
            ' Product calculation.
            MatrixRoutines.SumIndexedQuadratic(_subModel.NumActiveXs, _subModel.IXD, Entries(_rowIndex).UpperBounds, _subModel.XXI, Factor)

            Product = Entries(_rowIndex).Upper * Factor
            ' Abs keeps Sqrt from returning NaN when Product exceeds 1. For example, Upper 2 and
            ' Factor 0.3 give Product 0.6 and Root about 0.632, while Product 1.5 gives Root about
            ' 0.707.
            Root = System.Math.Sqrt(System.Math.Abs(1.0 - Product))
            ' When Product is exactly 1, Root is zero and cells 5 to 7 stay empty, so no division
            ' by zero happens.
            If Root > 0.0 Then
                ' An entry whose Gamma equals -1.7E+308 leaves this cell empty. Otherwise Gamma
                ' times _context.Sensitivity is divided by Root, so Gamma 0.5, Sensitivity 2 and
                ' Root 0.632 give about 1.58 before formatting.
                If Entries(_rowIndex).Gamma <> -1.7E+308 Then
                    _rowValues2(5) = ListSamples.FormatNumberValue(Entries(_rowIndex).Gamma * _context.Sensitivity / Root, _formatCodes(10))
                End If
                If Entries(_rowIndex).Center <> -1.7E+308 Then
                    _rowValues2(6) = ListSamples.FormatNumberValue(Entries(_rowIndex).Center / Root, _formatCodes(10))
                End If
                _rowValues2(7) = ListSamples.FormatNumberValue(Product, _formatCodes(11))
            End If

            ' Every cell is followed by Padding, so empty cells still keep their column position
            ' in the row.
            AutoReportModule.AppendValues(_rowValues2(1), Padding, _rowValues2(2), Padding, _rowValues2(3), Padding, _rowValues2(4), Padding, _rowValues2(5), Padding, _rowValues2(6), Padding, _rowValues2(7), Padding, Report, "", 0)
        Next

        'End Section Output
        AutoReportModule.AppendRow(Report)
        ' The summary row puts 2 * NumActiveXs / _context.Skew in the last column; for example, 3
        ' active Xs and Skew 4 give 1.5.
        AutoReportModule.AppendValues(StringTable.ReadString(1291081), 0, "", 0, "", 0, "", 0, "", 0, "", 0, ListSamples.FormatNumberValue(2.0 * _subModel.NumActiveXs / _context.Skew, _formatCodes(11)), 0, Report, "", 0)
        ' This runs once after all rows, so the layout covers the whole section, including the
        ' summary row.
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

#End Region


#Region "Report 4"

    Private Sub WriteBasicRows()

        If _context.CountKind.Total > GlobalSettings.DefaultRowHeight Then
            Exit Sub
        End If

        'Counter starts at zero
        Batch = 0

        ' Same loop as WriteRiskReport, but without the Factor and Root calculation and without a
        ' summary row.
        For _rowIndex = 1 To _context.CountKind.Total

            'Check for escape at every 10th iteration
            If _rowIndex Mod 10 = 0 Then
                ChartHelpers.PollForCancel()
            End If

            'Test for a header, then increment printed row counter
            If Batch = 0 Then
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(14010), 0, Report)
                AutoReportModule.Invoke("", 0, _context.Footer, 0, StringTable.ReadString(567592), 0, StringTable.ReadString(1113732), 0, "", 0, "", 0, _context.Caption, 0, Report)
                AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1113765), 0, StringTable.ReadString(828940), 0, StringTable.ReadString(979461), 0, StringTable.ReadString(1113488), 0, Report)
            End If
            Batch += 1

            'Fill row array from storage
            ReDim _rowValues2(7)
            _rowValues2(1) = Entries(_rowIndex).Level
            _rowValues2(2) = ListSamples.FormatNumberValue(Entries(_rowIndex).Margin, _formatCodes(7))
            _rowValues2(3) = ListSamples.FormatNumberValue(Entries(_rowIndex).Upper, _formatCodes(9))
            _rowValues2(4) = ListSamples.FormatNumberValue(Entries(_rowIndex).Rho, _formatCodes(2))
            ' Only Gamma is checked against -1.7E+308; Center and Kappa are always formatted and
            ' are not divided by any root term.
            If Entries(_rowIndex).Gamma <> -1.7E+308 Then _rowValues2(5) = ListSamples.FormatNumberValue(Entries(_rowIndex).Gamma * _context.Sensitivity, _formatCodes(10))
            _rowValues2(6) = ListSamples.FormatNumberValue(Entries(_rowIndex).Center, _formatCodes(10))
            _rowValues2(7) = ListSamples.FormatNumberValue(Entries(_rowIndex).Kappa, _formatCodes(8))

            AutoReportModule.AppendValues(_rowValues2(1), Padding, _rowValues2(2), Padding, _rowValues2(3), Padding, _rowValues2(4), Padding, _rowValues2(5), Padding, _rowValues2(6), Padding, _rowValues2(7), Padding, Report, "", 0)

        Next

        'End Section Output
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub


#End Region


End Class
End Namespace
