' Writes the report block for one look, Row: a title, the look's information values, their ratio
' and power, a two-line column header, then one line per deletion case with its delta and
' conditional power. _looks(0) holds the flags and the case count that decide which cases exist,
' while _looks(Row) supplies the printed values. The ByRef Col returns how many cases were
' counted, and _rowValues is a shared buffer rebuilt for each case.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTNI

#Region " Variables "
#End Region

#Region " Methods "
    ''' <summary>
    ''' Col is reset to zero on entry, so the caller reads it only as an output.
    ''' </summary>
    Private Sub WriteLookupRow(Row As Integer, ByRef Col As Integer)
        Dim iRow As Integer
        Dim sTemp As String
        Dim sSDelta As String
        Dim sRow1() As String
        Dim sRow2() As String

        Dim iCount As Integer
        Dim HERow As Integer
        Dim icol As Integer
        Dim lTemp As Object
        Dim j As Integer

        ' A Row at or past StageCount has no look to report, so nothing is written and Col is left
        ' unchanged.
        If Row >= StageCount Then Exit Sub

        j = 0
        Col = 0
        _looks(Row).BE.LoSpentCum(0) = 0
        lTemp = SpecialFunctions.CountCombinations(Row, StageCount - 1)

        HERow = icol

        ' Case 1 is the design deletion, case 2 the data deletion, and each higher index a custom
        ' deletion numbered from 1, so iRow 3 prints as custom 1.
        For iRow = 1 To _looks(0).NumDels
            'Skip the extra cases for deletions that skip Ph I or II
            If iRow = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
            If iRow = 2 And _looks(0).DelDataFlag = 0 Then Continue For

            ' j is zero only on the first pass, so the header is written then. It is written again
            ' on a later pass while Col is still zero because no line has been counted yet.
            If (Col = 0) Or (j = 0) Then
                j = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & Row.ToString, 0, _heType)
                sTemp = StringTable.ReadString(1119230)
                sSDelta = ListSamples.FormatNumberValue(_looks(Row).InfoMaxVal(Row), _formatPattern)
                AutoReportModule.AppendFormattedNumber(sTemp, 0, sSDelta, 0, _heType, 3)

                sTemp = StringTable.ReadString(1123657)
                sSDelta = ListSamples.FormatNumberValue(_looks(Row).InfoVal(Row), _formatPattern)
                AutoReportModule.AppendFormattedNumber(sTemp, 0, sSDelta, 0, _heType, 3)

                ' The ratio of information to its maximum is printed only when the maximum is
                ' positive, which avoids dividing by zero; e.g. 0.5 over 2 prints 0.25.
                If _looks(Row).InfoMaxVal(Row) > 0 Then
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(_looks(Row).InfoVal(Row) / _looks(Row).InfoMaxVal(Row), _propsFormat), 0, _heType, 3)
                End If

                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_looks(Row).PPwr, _powerFormat), 0, _heType, 3)

                sRow1 = New String() {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
                sRow2 = New String() {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
                AutoReportModule.Invoke(sRow1(0), 0, sRow1(1), 0, sRow1(2), 0, _heType)
                AutoReportModule.Invoke(sRow2(0), 0, sRow2(1), 0, sRow2(2), 0, _heType)
            End If    'If (Col = 0) Or (j = 0) Then

            ' ReDim clears the shared buffer for each case; slots 1 to 3 hold the label, delta and
            ' conditional power, and slot 0 is not used.
            ReDim _rowValues(10)
            iCount = 0
            ' For look 0 no line is written, but Col still counts each pass, so the caller gets
            ' the number of cases visited.
            If Row > 0 Then
                Select Case iRow
                    Case 1  'Design
                        If _looks(0).DelDesignFlag Then
                            iCount = iCount + 1
                            _rowValues(iCount) = StringTable.ReadString(602227)
                            iCount = iCount + 1

                            _rowValues(iCount) = ListSamples.FormatNumberValue(_looks(Row).Del(iRow).Delta, _powerFormat)

                            iCount = iCount + 1
                            _rowValues(iCount) = ListSamples.FormatNumberValue(_looks(Row).CPwr(iRow), _powerFormat)
                        End If
                    Case 2 'Data
                        If _looks(0).DelDataFlag Then
                            iCount = iCount + 1
                            _rowValues(iCount) = StringTable.ReadString(201744)
                            iCount = iCount + 1
                            _rowValues(iCount) = ListSamples.FormatNumberValue(_looks(Row).Del(iRow).Delta, _powerFormat)
                            iCount = iCount + 1
                            _rowValues(iCount) = ListSamples.FormatNumberValue(_looks(Row).CPwr(iRow), _powerFormat)
                        End If
                    Case Else   'Custom deletions
                        If _looks(0).DelCustomFlag Then
                            iCount = iCount + 1
                            _rowValues(iCount) = StringTable.ReadString(1123867) & (iRow - 2).ToString
                            iCount = iCount + 1
                            _rowValues(iCount) = ListSamples.FormatNumberValue(_looks(Row).Del(iRow).Delta, _powerFormat)
                            iCount = iCount + 1
                            _rowValues(iCount) = ListSamples.FormatNumberValue(_looks(Row).CPwr(iRow), _powerFormat)
                        End If
                End Select

                ' Only a filled buffer is written and counted, so a custom case with DelCustomFlag
                ' off adds nothing to Col.
                If iCount > 0 Then
                    Col = Col + 1
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _heType, "", 0)
                End If

            Else
                Col = Col + 1
            End If

        Next
        ' The footer and layout are applied once, after the loop, so they cover the complete
        ' block.
        AutoReportModule.AddFooterText(StringTable.ReadString(1123870), 0, _heType, 0)
        AutoReportModule.ApplyKeepTogetherLayout(_heType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub
#End Region

End Class
End Namespace
