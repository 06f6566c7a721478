' Writes one stage's power section of a report to Output. It starts with a header block holding
' the stage's information values and power, then adds one three-column row per enabled delta
' (design, data, then numbered custom ones), and ends with a footer and layout settings. The
' caller passes a stage index in SpendFlag and gets back in DNum how many deltas were counted.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropNI


    Private Sub WritePowerReport(ByVal SpendFlag As Integer, ByRef DNum As Integer)

        Dim D, I As Integer
        ' Stage indices at or beyond _stageCount write nothing, and DNum keeps whatever value the
        ' caller passed, because it is only reset after this check.
        If SpendFlag >= _stageCount Then Exit Sub

        Dim SpendLoop As Integer = 0
        DNum = 0
        ' Resets the stage's first cumulative spending entry to zero before anything is written.
        _looks(SpendFlag).BE.LoSpentCum(0) = 0

        ' Members used: DelDesignFlag, DelDataFlag, DelCustomFlag
        Dim NoMoneySp As Object
        NoMoneySp = SpecialFunctions.CountCombinations(SpendFlag, _stageCount - 1)
        Dim Digits As Integer = 0
        '-------------------------------------------------------------\
        '                        NonInf Section
        '-------------------------------------------------------------/
        For D = 1 To CInt(_looks(0).NumDels)

            ' Skip to next design if necessary

            If D = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
            ' Only design (D=1) and data (D=2) are skipped here; custom deltas (D>=3) get through
            ' and are filtered by DelCustomFlag further down. All three flags are read from stage
            ' 0, not from the reported stage.
            If D = 2 And _looks(0).DelDataFlag = 0 Then Continue For

            ' SpendLoop turns 1 on the first pass, so the header normally appears once, at the
            ' first unskipped delta. Because of the Or, it is written again on any later pass
            ' while DNum is still zero.
            If DNum = 0 Or SpendLoop = 0 Then

                SpendLoop = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & SpendFlag.ToString, 0, Output)

                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(SpendFlag).InfoMaxVal(SpendFlag), _maxValueFormat), 0, Output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(_looks(SpendFlag).InfoVal(SpendFlag), _maxValueFormat), 0, Output, 3)

                ' The ratio line is added only when the maximum is positive, which avoids dividing
                ' by zero; for example, a value of 0.3 against a maximum of 0.6 prints 0.5.
                If _looks(SpendFlag).InfoMaxVal(SpendFlag) > 0 Then AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(_looks(SpendFlag).InfoVal(SpendFlag) / _looks(SpendFlag).InfoMaxVal(SpendFlag), _propsActFormat), 0, Output, 3)

                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_looks(SpendFlag).PPwr, _accumulatorFormat), 0, Output, 3)

                ' Fixed Section
                '-------------------------------------------------------------\
                Dim HeadA() As String = {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
                Dim HeadB() As String = {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
                ' Two caption lines of three columns each, matching the three cells written per
                ' delta row.
                AutoReportModule.Invoke(HeadA(0), 0, HeadA(1), 0, HeadA(2), 0, Output)
                AutoReportModule.Invoke(HeadB(0), 0, HeadB(1), 0, HeadB(2), 0, Output)
                '-------------------------------------------------------------/
                'End of Fixed Section

            End If

            ' A fresh array is created for each delta; only cells 1 to 3 are used, and Digits
            ' counts how many were filled.
            ReDim _rowCells(10)
            Digits = 0
            If SpendFlag > 0 Then


                Select Case D

                    Case 1

                        If _looks(0).DelDesignFlag <> 0 Then

                            Digits = Digits + 1
                            _rowCells(Digits) = StringTable.ReadString(602227)
                            Digits = Digits + 1
                            _rowCells(Digits) = ListSamples.FormatNumberValue(_looks(SpendFlag).Del(D).Delta, _accumulatorFormat)
                            Digits = Digits + 1
                            _rowCells(Digits) = ListSamples.FormatNumberValue(_looks(SpendFlag).CPwr(D), _accumulatorFormat)

                        End If

                    Case 2

                        If _looks(0).DelDataFlag <> 0 Then

                            Digits = Digits + 1
                            _rowCells(Digits) = StringTable.ReadString(201744)
                            Digits = Digits + 1
                            _rowCells(Digits) = ListSamples.FormatNumberValue(_looks(SpendFlag).Del(D).Delta, _accumulatorFormat)
                            Digits = Digits + 1
                            _rowCells(Digits) = ListSamples.FormatNumberValue(_looks(SpendFlag).CPwr(D), _accumulatorFormat)

                        End If

                    Case Else

                        If _looks(0).DelCustomFlag <> 0 Then

                            Digits = Digits + 1
                            ' Custom deltas are numbered from 1, so D=3 gets the suffix 1 and D=4
                            ' gets 2.
                            _rowCells(Digits) = StringTable.ReadString(1123867) & (D - 2).ToString
                            Digits = Digits + 1
                            _rowCells(Digits) = ListSamples.FormatNumberValue(_looks(SpendFlag).Del(D).Delta, _accumulatorFormat)
                            Digits = Digits + 1
                            _rowCells(Digits) = ListSamples.FormatNumberValue(_looks(SpendFlag).CPwr(D), _accumulatorFormat)

                        End If

                End Select

                ' Digits ends at either 3 or 0, so a row is written and counted only when its flag
                ' was set.
                If Digits > 0 Then

                    DNum = DNum + 1
                    AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, Output, "", 0)

                End If

            Else

                ' At stage 0 no rows are printed, but every unskipped delta is still counted in
                ' DNum.
                DNum = DNum + 1

            End If

        Next D
        ' The footer and layout are applied even when no header was written, for example when
        ' NumDels is below 1.
        AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, Output, 0)

        AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)


    End Sub


End Class
End Namespace
