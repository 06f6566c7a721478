' Writes two report tables from the state of _regression into _output: first the cross-product
' matrix beside its inverse with a determinant row, then the variance-covariance matrix. Each
' table follows the same call order: the report title, an indexed subtitle, two header rows
' through Invoke, data rows through AppendValues, and finally ApplyKeepTogetherLayout to lay out
' the block just written. Both tables branch on NoIntercept, and index 0 of every matrix is shown
' only when NoIntercept is 0. Every number passes through ListSamples.FormatNumberValue with
' FormatMatrix and is paired with DoubleFlag.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport2

    ''' <summary>
    ''' Text in titles, headers and row labels comes from StringTable by numeric id, so changing a
    ''' label means changing an id, not a literal.
    ''' </summary>
    Private Sub WriteReport2()
        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(649229), 0, _output)

        Call AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(1163685), 0, _output)

        ' The intercept case uses six columns: a label, three cross-product columns (indices 0 to
        ' 2) and two inverse columns (indices 0 and 1).
        If _regression.NoIntercept = 0 Then
            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1060445), 0, StringTable.ReadString(1060445), 0, StringTable.ReadString(1159770), 0, StringTable.ReadString(655761), 0, StringTable.ReadString(655761), 0, "", 0, _output)
            Call AutoReportModule.Invoke(StringTable.ReadString(449252), 0, StringTable.ReadString(5922), 0, StringTable.ReadString(28406), 0, StringTable.ReadString(20632), 0, StringTable.ReadString(5922), 0, StringTable.ReadString(28406), 0, "", 0, _output)
            ' Each value argument is followed by its own flag argument, so a column added here
            ' also needs a matching header entry in both Invoke calls above.
            Call AutoReportModule.AppendValues(StringTable.ReadString(5922), 0, ListSamples.FormatNumberValue(_regression.CrossProductMatrix(0, 0), _regression.FormatMatrix), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.CrossProductMatrix(0, 1), _regression.FormatMatrix), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.CrossProductMatrix(0, 2), _regression.FormatMatrix), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.InverseCrossProductMatrix(0, 0), _regression.FormatMatrix), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.InverseCrossProductMatrix(0, 1), _regression.FormatMatrix), _regression.DoubleFlag, _output, "", 0)
            Call AutoReportModule.AppendValues(StringTable.ReadString(28406), 0, ListSamples.FormatNumberValue(_regression.CrossProductMatrix(1, 0), _regression.FormatMatrix), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.CrossProductMatrix(1, 1), _regression.FormatMatrix), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.CrossProductMatrix(1, 2), _regression.FormatMatrix), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.InverseCrossProductMatrix(1, 0), _regression.FormatMatrix), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.InverseCrossProductMatrix(1, 1), _regression.FormatMatrix), _regression.DoubleFlag, _output, "", 0)
            ' The third row shows only the diagonal entry (2,2). Its other cross-product cells and
            ' both inverse cells are passed as empty strings.
            Call AutoReportModule.AppendValues(StringTable.ReadString(1159777), 0, "", _regression.DoubleFlag, "", _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.CrossProductMatrix(2, 2), _regression.FormatMatrix), _regression.DoubleFlag, "", _regression.DoubleFlag, "", _regression.DoubleFlag, _output, "", 0)

            ' _sumSqY is set to the 2x2 determinant of the inverse block. For example, an inverse
            ' of [[2,1],[1,3]] gives 2*3 - 1*1 = 5.
            _sumSqY = _regression.InverseCrossProductMatrix(0, 0) * _regression.InverseCrossProductMatrix(1, 1) - _regression.InverseCrossProductMatrix(1, 0) * _regression.InverseCrossProductMatrix(0, 1)
            ' The determinant row puts Determinant under the second cross-product column and
            ' _sumSqY under the second inverse column, leaving the other cells empty.
            Call AutoReportModule.AppendValues(StringTable.ReadString(858625), 0, "", 0, ListSamples.FormatNumberValue(_regression.Determinant, _regression.FormatMatrix), _regression.DoubleFlag, "", 0, "", 0, ListSamples.FormatNumberValue(_sumSqY, _regression.FormatMatrix), _regression.DoubleFlag, _output, "", 0)
        Else
            ' Without an intercept, index 0 is dropped, so the table has a label column, two
            ' cross-product columns (indices 1 and 2) and one inverse column.
            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1060445), 0, StringTable.ReadString(1159770), 0, StringTable.ReadString(655761), 0, _output)
            Call AutoReportModule.Invoke(StringTable.ReadString(449252), 0, StringTable.ReadString(28406), 0, StringTable.ReadString(20632), 0, StringTable.ReadString(28406), 0, _output)
            Call AutoReportModule.AppendValues(StringTable.ReadString(28406), 0, ListSamples.FormatNumberValue(_regression.CrossProductMatrix(1, 1), _regression.FormatMatrix), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.CrossProductMatrix(1, 2), _regression.FormatMatrix), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.InverseCrossProductMatrix(1, 1), _regression.FormatMatrix), _regression.DoubleFlag, _output, "", 0)
            Call AutoReportModule.AppendValues(StringTable.ReadString(1159777), 0, "", 0, ListSamples.FormatNumberValue(_regression.CrossProductMatrix(2, 2), _regression.FormatMatrix), _regression.DoubleFlag, _output, "", 0)
            ' The inverse here is a single entry, so its determinant is
            ' InverseCrossProductMatrix(1,1) itself, and _sumSqY is left unchanged.
            Call AutoReportModule.AppendValues(StringTable.ReadString(858625), 0, ListSamples.FormatNumberValue(_regression.Determinant, _regression.FormatMatrix), _regression.DoubleFlag, "", 0, ListSamples.FormatNumberValue(_regression.InverseCrossProductMatrix(1, 1), _regression.FormatMatrix), _regression.DoubleFlag, _output, "", 0)
        End If

        ' This value is set after the rows of the first table and before its layout call. The
        ' second table does not set it again.
        _output.AutoReport.LinesOnReportAdjustment = 12

        ' MatrixTable is the block kind for the cross-product table. The numeric spacing arguments
        ' are identical to those used for the covariance table at the end.
        Call AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.MatrixTable, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        ' The second table starts with the same title id as the first, so the title appears again
        ' above the covariance table.
        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(649229), 0, _output)

        Call AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(1163722), 0, _output)

        ' The covariance table follows the same intercept rule as the first table: a 2x2 block
        ' with an intercept, or only entry (1,1) without one.
        If _regression.NoIntercept = 0 Then
            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1159903), 0, StringTable.ReadString(1159903), 0, _output)
            Call AutoReportModule.Invoke(StringTable.ReadString(449252), 0, StringTable.ReadString(5922), 0, StringTable.ReadString(28406), 0, _output)
            Call AutoReportModule.AppendValues(StringTable.ReadString(1159914), 0, ListSamples.FormatNumberValue(_regression.VarianceCovariance(0, 0), _regression.FormatMatrix), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.VarianceCovariance(0, 1), _regression.FormatMatrix), _regression.DoubleFlag, _output, "", 0)
            Call AutoReportModule.AppendValues(StringTable.ReadString(1159929), 0, ListSamples.FormatNumberValue(_regression.VarianceCovariance(1, 0), _regression.FormatMatrix), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.VarianceCovariance(1, 1), _regression.FormatMatrix), _regression.DoubleFlag, _output, "", 0)
        Else
            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1159903), 0, _output)
            Call AutoReportModule.Invoke(StringTable.ReadString(449252), 0, StringTable.ReadString(28406), 0, _output)
            Call AutoReportModule.AppendValues(StringTable.ReadString(1159929), 0, ListSamples.FormatNumberValue(_regression.VarianceCovariance(1, 1), _regression.FormatMatrix), _regression.DoubleFlag, _output, "", 0)
        End If

        ' CovarianceTable marks this block, which closes the method's output. No state other than
        ' _output is changed after this call.
        Call AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.CovarianceTable, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

End Class
End Namespace
