' Writes the report block for one look of a group sequential design. It opens with a heading that
' shows the look number, the information values and the power. It then writes one row for each
' enabled delta, giving its label, its delta value and its conditional power, and it ends with a
' footer and a keep-together layout. The flags on _looks(0) decide which deltas appear for every
' look.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonNI

#Region " Private Variables (Report Specific) "

#End Region

#Region " ProcessUnit "

    ''' <summary>
    ''' LineCnt is passed ByRef, so the caller gets back the number of delta rows counted for this
    ''' look. Looks at or beyond _lookCount write nothing and leave LineCnt unchanged.
    ''' </summary>
    Private Overloads Sub ProcessUnit(
   ByVal J As Integer,
   ByRef LineCnt As Integer)

        Dim K As Integer
        Dim IVal As Object
        Dim CntPow As Integer
        ' FirstPow starts at zero on every call, so the heading block is written for the first
        ' delta that is not skipped.
        Dim FirstPow As Integer


        If J < _lookCount Then

            LineCnt = 0

            ' Sets the first cumulative lower-spending entry of this look to zero before any
            ' output is written.
            _looks(J).BE.LoSpentCum(0) = 0.0#

            IVal = SpecialFunctions.CountCombinations(J, _lookCount - 1)

            CntPow = 0


            'Write Info Values Columns
            For K = 1 To _looks(0).NumDels
                ' Delta 1 depends on DelDesignFlag and delta 2 on DelDataFlag. A zero flag skips
                ' that delta completely, so it gets no heading check and no row.
                If K = 1 And _looks(0).DelDesignFlag = 0 Then GoTo SKIP1
                If K = 2 And _looks(0).DelDataFlag = 0 Then GoTo SKIP1

                ' The heading is written while no row has been counted yet or when no heading has
                ' been written in this call.
                If LineCnt = 0 Or FirstPow = 0 Then

                    FirstPow = 1

                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) + J.ToString, 0, _report)



                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(J).InfoMaxVal(J), NumberFormat), 0, _report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(_looks(J).InfoVal(J), NumberFormat), 0, _report, 3)


                    ' The ratio is shown only when the maximum is positive, which avoids dividing
                    ' by zero. For example, InfoVal 0.5 and InfoMaxVal 2 give 0.25.
                    If _looks(J).InfoMaxVal(J) > 0.0# Then

                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(
                 _looks(J).InfoVal(J) /
                 _looks(J).InfoMaxVal(J), _propsActFormat), 0, _report, 3)

                    End If

                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_looks(J).PPwr, ValueFormat), 0, _report, 3)

                    ' Each array holds three label cells that are written as one row of column
                    ' headings.
                    Dim Str2() As String = {
                        StringTable.ReadString(1123808),
                        StringTable.ReadString(943570),
                        StringTable.ReadString(1123821)}

                    Dim Str3() As String = {
                        StringTable.ReadString(397575),
                        StringTable.ReadString(294819),
                        StringTable.ReadString(1123844)}

                    AutoReportModule.Invoke(Str2(0), 0, Str2(1), 0, Str2(2), 0, _report)
                    AutoReportModule.Invoke(Str3(0), 0, Str3(1), 0, Str3(2), 0, _report)


                End If

                ' ReDim clears the buffer on every pass. Only slots 1 to 3 are filled, and they
                ' match the three cells that AppendValues writes.
                ReDim _rowBuffer(10)
                CntPow = 0

                ' Look 0 writes no delta rows, but it still counts each delta that is not skipped
                ' in LineCnt.
                If J > 0 Then
                    Select Case K
                        Case 1
                            If _looks(0).DelDesignFlag <> 0 Then
                                CntPow = CntPow + 1
                                _rowBuffer(CntPow) = StringTable.ReadString(602227)
                                CntPow = CntPow + 1
                                _rowBuffer(CntPow) = ListSamples.FormatNumberValue(_looks(J).Del(K).Delta, ValueFormat)
                                CntPow = CntPow + 1
                                _rowBuffer(CntPow) = ListSamples.FormatNumberValue(_looks(J).CPwr(K), ValueFormat)
                            End If

                        Case 2
                            If _looks(0).DelDataFlag <> 0 Then

                                CntPow = CntPow + 1
                                _rowBuffer(CntPow) = StringTable.ReadString(201744)
                                CntPow = CntPow + 1
                                _rowBuffer(CntPow) = ListSamples.FormatNumberValue(_looks(J).Del(K).Delta, ValueFormat)
                                CntPow = CntPow + 1
                                _rowBuffer(CntPow) = ListSamples.FormatNumberValue(_looks(J).CPwr(K), ValueFormat)
                            End If

                        ' Deltas from 3 up are custom deltas and are numbered from 1. For example,
                        ' K = 4 is labeled with suffix 2.
                        Case Else

                            If _looks(0).DelCustomFlag <> 0 Then

                                CntPow = CntPow + 1
                                _rowBuffer(CntPow) = StringTable.ReadString(1123867) + (K - 2).ToString
                                CntPow = CntPow + 1
                                _rowBuffer(CntPow) = ListSamples.FormatNumberValue(_looks(J).Del(K).Delta, ValueFormat)
                                CntPow = CntPow + 1
                                _rowBuffer(CntPow) = ListSamples.FormatNumberValue(_looks(J).CPwr(K), ValueFormat)
                            End If
                    End Select

                    ' A row is appended only when its flag filled the buffer.
                    If CntPow > 0 Then
                        LineCnt = LineCnt + 1

                        AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _report, "", 0)


                    End If
                Else


                    LineCnt = LineCnt + 1


                End If
SKIP1:
            Next K


            ' The footer and layout are applied once, after all deltas for this look.
            AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, _report, 0)

            AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

        End If

    End Sub

#End Region

End Class
End Namespace
