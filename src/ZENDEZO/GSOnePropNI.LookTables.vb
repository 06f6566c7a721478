' Builds two report tables for look P, writing into the shared Output through AutoReportModule.
' Each method writes a title and headings once, then one seven-cell row per index, then applies a
' centered keep-together layout. UpdateMeanRows lists indices 1 to P, taking counts from _looks(P)
' and means and spreads from _looks(I). WriteRows lists every stage up to _stageCount, mixing
' baseline values from _looks(0) with those of _looks(P). Both refill the class field _rowCells
' for each row and return the row count through Iret.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropNI

    ''' <summary>
    ''' Iret ends equal to P. When P is below 1 no title or row is written, yet the closing layout
    ''' call still runs.
    ''' </summary>
    Private Sub UpdateMeanRows(ByVal P As Integer, ByRef Iret As Integer)

        Dim FirstRun As Integer = 0
        Iret = 0

        For I As Integer = 1 To P

            ' Iret grows on every pass, so this holds only on the first pass and the heading is
            ' written once.
            If Iret = 0 Or FirstRun = 0 Then
                FirstRun = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & P.ToString, 0, Output)
                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(306732), 0, StringTable.ReadString(200787), 0, StringTable.ReadString(1129259), 0, StringTable.ReadString(1129264), 0, StringTable.ReadString(423047), 0, Output)
            End If

            ' Cells start at index 1, leaving slot 0 and slots 8 to 10 unused. Reallocating per
            ' row keeps values from carrying over.
            ReDim _rowCells(10)
            Dim xh As Integer = 0

            With _looks(P)
                xh = xh + 1
                _rowCells(xh) = I.ToString
                xh = xh + 1
                _rowCells(xh) = ListSamples.FormatNumberValue(.N1(I), 0)
                xh = xh + 1
                _rowCells(xh) = ListSamples.FormatNumberValue(.N1(I) * _looks(I).M1.Mean, 0)
                xh = xh + 1
                _rowCells(xh) = ListSamples.FormatNumberValue(_looks(I).M1.Mean, _numberFormat)
                xh = xh + 1
                _rowCells(xh) = ListSamples.FormatNumberValue(_looks(I).M2.Mean, _numberFormat)
                xh = xh + 1
                _rowCells(xh) = ListSamples.FormatNumberValue(_looks(I).Diff, _numberFormat)
                xh = xh + 1
                _rowCells(xh) = ListSamples.FormatNumberValue(_looks(I).Dif.StdDev, _numberFormat)
            End With
            Iret = Iret + 1

            AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, Output, "", 0)

        Next I

        ' Runs after all rows are appended; WriteRows closes its table with the same arguments.
        AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
    ''' <summary>
    ''' Iret ends equal to _stageCount whatever P is. With P = 2 and _stageCount = 4, rows 1 and 2
    ''' are plain while rows 3 and 4 get the ThisStr prefix.
    ''' </summary>
    Private Sub WriteRows(ByVal P As Integer, ByRef Iret As Integer)

        Dim FirstRun As Integer = 0
        Iret = 0

        For I As Integer = 1 To _stageCount
            Dim ThisStr As String

            If Iret = 0 Or FirstRun = 0 Then
                FirstRun = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & P.ToString, 0, Output)
                ' Header values come from look P's maximum, then _looks(0) text and NIM, then
                ' _accumulator.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(P).InfoMaxVal(P), _maxValueFormat), 0, Output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, Output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_accumulator, _accumulatorFormat), 0, Output, 3)

                ' Only elements 0 through 6 of each heading array are passed, matching the seven
                ' data cells.
                Dim HeadingRow1() As String = {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                Dim HeadingRow2() As String = {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                Dim HeadingRow3() As String = {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(193410), StringTable.ReadString(1129259)}

                AutoReportModule.Invoke(HeadingRow1(0), 0, HeadingRow1(1), 0, HeadingRow1(2), 0, HeadingRow1(3), 0, HeadingRow1(4), 0, HeadingRow1(5), 0, HeadingRow1(6), 0, Output)
                AutoReportModule.Invoke(HeadingRow2(0), 0, HeadingRow2(1), 0, HeadingRow2(2), 0, HeadingRow2(3), 0, HeadingRow2(4), 0, HeadingRow2(5), 0, HeadingRow2(6), 0, Output)
                AutoReportModule.Invoke(HeadingRow3(0), 0, HeadingRow3(1), 0, HeadingRow3(2), 0, HeadingRow3(3), 0, HeadingRow3(4), 0, HeadingRow3(5), 0, HeadingRow3(6), 0, Output)
            End If

            ReDim _rowCells(10)
            Dim xh As Integer = 0

            With _looks(P)
                If I > P Then
                    ThisStr = StringTable.ReadString(195739)
                Else
                    ThisStr = ""
                End If

                xh = xh + 1
                _rowCells(xh) = I.ToString
                xh = xh + 1
                _rowCells(xh) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(I), _propsActFormat)

                If P = _stageCount And I = _stageCount And _stageCount = SectionCount Then
                    xh = xh + 1
                    _rowCells(xh) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(_looks(_stageCount).InfoVal(_stageCount) / _looks(0).InfoVal(_stageCount), _propsActFormat)
                Else
                    xh = xh + 1
                    _rowCells(xh) = ThisStr & ListSamples.FormatNumberValue(.InfoPropsAct(I), _propsActFormat)
                End If

                Dim ThisFormattedValue As Double = -1.7E+308

                If _looks(0).InfoMaxVal(I) > 0 And _looks(0).InfoPropsAct(I) >= 0 Then
                    ThisFormattedValue = (_looks(0).InfoPropsAct(I) * _looks(0).InfoMaxVal(P))
                End If
                xh = xh + 1
                _rowCells(xh) = ListSamples.FormatNumberValue(ThisFormattedValue, _maxValueFormat)
                xh = xh + 1
                _rowCells(xh) = ThisStr & ListSamples.FormatNumberValue(.InfoVal(I), _maxValueFormat)
                xh = xh + 1
                _rowCells(xh) = ThisStr & ListSamples.FormatNumberValue(.N1(I), _n1Format)
                xh = xh + 1
                ' The same baseline Sig2K(0) appears on every row.
                _rowCells(xh) = ListSamples.FormatNumberValue(_looks(0).Sig2K(0), _numberFormat)
            End With

            Iret = Iret + 1

            AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, Output, "", 0)

        Next I

        ' Earlier looks get one footer text and the last look with _stageCount equal to
        ' SectionCount gets another. Any other case gets no footer.
        If P < _stageCount Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, Output, 0)
        ElseIf P = _stageCount And _stageCount = SectionCount Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, Output, 0)
        End If

        AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub


End Class
End Namespace
