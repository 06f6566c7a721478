Namespace Reporting
Partial Friend NotInheritable Class BeliefPropagator

    ''' <summary>
    ''' Writes the table that TypeCode selects. The rows (_columnOffset, mapped by _rowHeights)
    ''' and columns (_columnCount, mapped by _columnMap) are laid out first, in the shape
    ''' FillResultGrid reads them: the active variables for the covariance, correlation and
    ''' residual tables (1, 2, 9); a constant row above the active variables for the
    ''' coefficient tables (3, 7, 8); the active variables against the canonical dimensions for
    ''' the loadings (4, 5); the active variables plus a total row against the groups plus the
    ''' overall column for the means and counts (6, 11); and the groups for the group scores
    ''' (10) and, with a total row, the classification counts (12). The grid is then filled and
    ''' printed.
    ''' </summary>
    Private Sub WriteSection()
        Select Case TypeCode
            Case 1, 2, 9
                CopyPermutation()
            Case 3, 7, 8
                _columnOffset = ActiveCount + 1
                If TypeCode = 3 Then
                    _columnCount = _minDim
                Else
                    _columnCount = GroupCount
                End If
                InitializeOrdering()
            Case 4, 5
                _columnOffset = ActiveCount
                _columnCount = _minDim
                ResetOrdering()
            Case 6, 11
                ResizeOrdering()
            Case 10, 12
                If TypeCode = 10 Then
                    _columnOffset = GroupCount
                    _columnCount = _minDim
                Else
                    _columnOffset = GroupCount + 1
                    _columnCount = GroupCount
                End If
                ReDim _rowHeights(_columnOffset)
                ReDim _columnMap(_columnCount)
                For _columnIndex = 1 To _columnCount
                    _columnMap(_columnIndex) = _columnIndex
                Next _columnIndex
                ' In the classification table the last row holds the totals, kept in row 0.
                For LabelText = 1 To _columnOffset
                    If TypeCode = 12 And LabelText = _columnOffset Then
                        _rowHeights(LabelText) = 0
                    Else
                        _rowHeights(LabelText) = LabelText
                    End If
                Next LabelText
            Case Else
                Exit Sub
        End Select

        If _columnOffset < 1 Or _columnCount < 1 Then Exit Sub

        MatrixPrintHelpers.ResetPrintOptions(_matrixPrintType)
        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _matrixPrintType.SectionTitle)

        FillResultGrid()

        GlobalSettings.CurrentSheetFormat.ExtraRows = 8 + _columnOffset
        _matrixPrintType.SkipTotal = 1
        _matrixPrintType.Page = ExchangerType.Ptt
        _matrixPrintType.NumHeaders = 1
        _matrixPrintType.BoldRowLabels = True
        _matrixPrintType.BoldHeaders = True
        _matrixPrintType.UnderlineHeaders = True
        _matrixPrintType.NumRows = _columnOffset
        _matrixPrintType.NumColumns = _columnCount
        _matrixPrintType.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        _matrixPrintType.RowsPerCell = 1
        _matrixPrintType.UnderlineNextToLast = 0
        _matrixPrintType.MaxColumns = 5
        _matrixPrintType.LabelRuler = _rulers(8)
        _matrixPrintType.DataRuler = _rulers(8)

        AutoReportModule.PrintObjectMatrix(_matrixPrintType, _cellValues, ExchangerType, MatrixPrintHelpers.Defaults.Left)
    End Sub

End Class
End Namespace
