' Builds the row labels of a panel report from its label template. The template's tokens are first
' mapped onto a smaller set of canonical tokens. For each section, those tokens are then filled
' with the section name and index and with the row, column and page positions and labels that
' match that section's values. Every row of the section gets that text plus an item number, and
' numbering flags choose where the item counter comes from. Results land in
' _panelSettings.RowLabels, starting at index 1.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports TXTextControl

Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.Presentation
Imports System.Drawing.Printing

Namespace Reporting
Partial Friend NotInheritable Class PanelReportBuilder3

    Private Sub BuildFormulaRows()
        ReDim _panelSettings.RowLabels(_panelSettings.RowCount)

        Dim Factor As Integer
        Dim Output_Format As String
        Dim P As Integer
        Dim Item As Integer
        Dim Number() As Integer
        Dim NumberXY() As Integer
        Dim C2 As Integer
        Dim NC As Integer
        Dim NP As Integer
        Dim nCount As Integer = 0
        Dim Output As String
        Dim Factor_Alpha As String

        Item = 0

        ' The item-number format has as many characters as RowCount has digits. It comes from a
        ' run of that many spaces in which a string-table entry is replaced with "0". For example,
        ' RowCount 250 starts from three spaces.
        Output_Format = Replace(Space(CStr(_panelSettings.RowCount).Length), StringTable.ReadString(50523), CStr(0))
        ' Counters hold one slot per row value (Number) and one per column-and-page pair
        ' (NumberXY). Both are 1-based and start at zero, so the first row in each group gets item
        ' 1.
        ReDim Number(_rowDimension.Count)
        ReDim NumberXY(_columnDimension.Count * _pageDimension.Count)
        Factor_Alpha = _panelSettings.LabelTemplate

        Output = ""
        Factor = 0

        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1311868), StringTable.ReadString(1311881))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1311894), StringTable.ReadString(1311881))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(810829), StringTable.ReadString(1311907))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1311918), StringTable.ReadString(1311907))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1311929), StringTable.ReadString(1311950))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1311971), StringTable.ReadString(1311950))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1311992), StringTable.ReadString(1312009))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312026), StringTable.ReadString(1312009))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312043), StringTable.ReadString(1312070))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312095), StringTable.ReadString(1312070))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312122), StringTable.ReadString(1312070))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312149), StringTable.ReadString(1312070))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312176), StringTable.ReadString(1312070))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312201), StringTable.ReadString(1312070))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312226), StringTable.ReadString(1312070))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312251), StringTable.ReadString(1312070))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312276), StringTable.ReadString(1312285))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312294), StringTable.ReadString(1312311))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312328), StringTable.ReadString(1312311))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312345), StringTable.ReadString(1312311))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312362), StringTable.ReadString(1312311))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312379), StringTable.ReadString(1312311))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312398), StringTable.ReadString(1312311))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312417), StringTable.ReadString(1312311))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312436), StringTable.ReadString(1312311))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312455), StringTable.ReadString(1312464))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312473), StringTable.ReadString(1312490))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312507), StringTable.ReadString(1312490))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312524), StringTable.ReadString(1312490))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312541), StringTable.ReadString(1312490))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312558), StringTable.ReadString(1312490))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312577), StringTable.ReadString(1312490))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312596), StringTable.ReadString(1312490))
        Factor_Alpha = Replace(Factor_Alpha, StringTable.ReadString(1312615), StringTable.ReadString(1312490))

        Dim O As Integer
        Dim I1 As Integer
        Dim I2a As Integer
        Dim Row As Integer
        Dim Col As Integer
        Dim I2b As Integer
        Dim iRow As Integer

        'now fill
        For _currentIndex = 1 To _panelSettings.SectionCount
            ' Finds P, the 1-based position of this section's row value. If nothing matches, P
            ' keeps the previous section's value, or 0 for the first section.
            For O = 1 To _rowDimension.Count
                If _panelSettings.RowValues(_currentIndex) = _rowDimension.Values(O) Then
                    P = O
                    Exit For
                End If
            Next O
            ' Factor counts (column, page) pairs in column-major order, so NP is
            ' (column-1)*pageCount + page. For example, column 2 and page 3 with 4 pages gives 4 +
            ' 3 = 7. C2 and NC record the column and page positions on their own and, like P,
            ' persist when unmatched.
            Factor = 0
            For I1 = 1 To _columnDimension.Count
                If _panelSettings.ColumnValues(_currentIndex) = _columnDimension.Values(I1) Then
                    C2 = I1
                End If

                For I2a = 1 To _pageDimension.Count
                    If _panelSettings.PageValues(_currentIndex) = _pageDimension.Values(I2a) Then
                        NC = I2a
                    End If

                    Factor = Factor + 1
                    If _panelSettings.ColumnValues(_currentIndex) = _columnDimension.Values(I1) And _panelSettings.PageValues(_currentIndex) = _pageDimension.Values(I2a) Then
                        NP = Factor
                        Exit For
                    End If
                Next I2a

            Next I1

            ' When both flags are 1, numbering restarts at 1 in every section. With neither flag
            ' set, Item is not reset, so numbering runs on across all sections.
            If _panelSettings.NumberByRow = 1 And _panelSettings.NumberByCell = 1 Then
                Item = 0
            ElseIf _panelSettings.NumberByRow = 1 Then
                ' Per-row-value numbering resumes from the count saved for this row value by an
                ' earlier section.
                For Row = 1 To _rowDimension.Count
                    If _panelSettings.RowValues(_currentIndex) = _rowDimension.Values(Row) Then
                        Item = Number(Row)
                        Exit For
                    End If
                Next Row
            ElseIf _panelSettings.NumberByCell = 1 Then
                Factor = 0
                For Col = 1 To _columnDimension.Count
                    For I2b = 1 To _pageDimension.Count
                        Factor = Factor + 1
                        If _panelSettings.ColumnValues(_currentIndex) = _columnDimension.Values(Col) And _panelSettings.PageValues(_currentIndex) = _pageDimension.Values(I2b) Then
                            Item = NumberXY(Factor)
                            Exit For
                        End If
                    Next I2b
                Next Col
            End If

            ' Fills the section-level tokens before the per-row loop, so every row of the section
            ' shares this text.
            Output = Replace(Factor_Alpha, StringTable.ReadString(1311881), _panelSettings.SectionNames(_currentIndex))
            Output = Replace(Output, StringTable.ReadString(1311907), CStr(_currentIndex))
            ' A dimension with a single value contributes neither number nor label, and its tokens
            ' are replaced with empty text so that no placeholder is left behind.
            If _rowDimension.Count > 1 Then
                Output = Replace(Output, StringTable.ReadString(1312009), CStr(P))
                Output = Replace(Output, StringTable.ReadString(1312070), _rowDimension.Labels(P))
            Else
                Output = Replace(Output, StringTable.ReadString(1312009), "")
                Output = Replace(Output, StringTable.ReadString(1312070), "")
            End If
            If _columnDimension.Count > 1 Then
                Output = Replace(Output, StringTable.ReadString(1312285), CStr(C2))
                Output = Replace(Output, StringTable.ReadString(1312311), _columnDimension.Labels(C2))
            Else
                Output = Replace(Output, StringTable.ReadString(1312285), "")
                Output = Replace(Output, StringTable.ReadString(1312311), "")
            End If
            If _pageDimension.Count > 1 Then
                Output = Replace(Output, StringTable.ReadString(1312464), CStr(NC))
                Output = Replace(Output, StringTable.ReadString(1312490), _pageDimension.Labels(NC))
            Else
                Output = Replace(Output, StringTable.ReadString(1312464), "")
                Output = Replace(Output, StringTable.ReadString(1312490), "")
            End If

            ' nCount is the running label index across all sections, while Item is the number
            ' shown. Item depends on the numbering mode, and nCount never resets.
            For iRow = 1 To _panelSettings.Sections(_currentIndex).RowCount
                nCount = nCount + 1
                Item = Item + 1
                _panelSettings.RowLabels(nCount) = Output & Format(Item, Output_Format)
                ' The row-count token is filled per row, after the item number is appended. It
                ' takes nCount, the overall label position, and replaces every occurrence using
                ' case-sensitive matching.
                _panelSettings.RowLabels(nCount) = Replace(_panelSettings.RowLabels(nCount), StringTable.ReadString(1311950), CStr(nCount), 1, -1, Microsoft.VisualBasic.CompareMethod.Binary)
            Next

            ' With both flags set, the counters are never read back, so nothing is saved.
            If _panelSettings.NumberByRow = 1 And _panelSettings.NumberByCell = 1 Then
                Continue For
            End If
            ' Saves the last item number so a later section with the same row value, or the same
            ' column-and-page pair, continues from it.
            If _panelSettings.NumberByRow = 1 Then
                Number(P) = Item
            ElseIf _panelSettings.NumberByCell = 1 Then
                NumberXY(NP) = Item
            End If
        Next _currentIndex

    End Sub
End Class
End Namespace
