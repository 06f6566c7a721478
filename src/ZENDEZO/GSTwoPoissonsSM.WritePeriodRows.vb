' Writes the report block for one look D of a two-Poisson sequential design: a title, the
' information, information ratio and power figures, a two-line column heading, one row per enabled
' delta with its conditional power, then a footer and a keep-together layout. Rows are built in
' the shared _row buffer and sent to _output through AutoReportModule. Through GC the caller
' learns how many delta entries were counted.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsSM

    Private Sub WritePeriodRows(D As Integer, ByRef GC As Integer)

        Dim wd1 As Object
        Dim Head1() As String, Head2() As String
        Dim SheCount As Integer, i As Integer, j As Integer

        ' Looks at or beyond _lookCount have no data, so nothing is written and GC keeps the
        ' caller's value.
        If D >= _lookCount Then
            Exit Sub
        End If

        ' GC is reset here and then counts rows per delta, so the header test below sees zero
        ' until a row is counted.
        GC = 0

        _looks(D).BE.LoSpentCum(0) = 0.0
        wd1 = SpecialFunctions.CountCombinations(D, _lookCount - 1)
        j = 0

        ' Delta 1 is the design delta and delta 2 the data delta, each skipped when its flag in
        ' look 0 is off; entries from 3 upward are custom deltas.
        For i = 1 To _looks(0).NumDels
            If (i = 1) And (_looks(0).DelDesignFlag = 0) Then
                Continue For
            End If

            If (i = 2) And (_looks(0).DelDataFlag = 0) Then
                Continue For
            End If

            ' The header is written on the first delta that is not skipped, and again on a later
            ' pass only while GC is still zero, because no row has yet been counted.
            If GC = 0 Or j = 0 Then

                j = 1

                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & D.ToString, 0, _output)

                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(D).InfoMaxVal(D), ValueFormat), 0, _output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(_looks(D).InfoVal(D), ValueFormat), 0, _output, 3)


                ' The information ratio is printed only when the maximum is positive, which avoids
                ' dividing by zero.
                If _looks(D).InfoMaxVal(D) > 0.0 Then
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(_looks(D).InfoVal(D) / _looks(D).InfoMaxVal(D), RatioFormat), 0, _output, 3)
                End If

                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_looks(D).PPwr, PowerFormat), 0, _output, 3)


                Head1 = {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}

                Head2 = {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}


                AutoReportModule.Invoke(Head1(0), 0, Head1(1), 0, Head1(2), 0, _output)

                AutoReportModule.Invoke(Head2(0), 0, Head2(1), 0, Head2(2), 0, _output)

            End If

            ' Only slots 1 to 3 of _row are filled, as label, delta and conditional power; slot 0
            ' stays empty.
            ReDim _row(10)
            SheCount = 0
            If D > 0 Then
                Select Case i
                    Case 1
                        If _looks(0).DelDesignFlag <> 0 Then
                            SheCount += 1
                            _row(SheCount) = StringTable.ReadString(602227)
                            SheCount += 1
                            _row(SheCount) = ListSamples.FormatNumberValue(_looks(D).Del(i).Delta, PowerFormat)
                            SheCount += 1
                            _row(SheCount) = ListSamples.FormatNumberValue(_looks(D).CPwr(i), PowerFormat)
                        End If
                    Case 2
                        If _looks(0).DelDataFlag <> 0 Then
                            SheCount += 1
                            _row(SheCount) = StringTable.ReadString(201744)
                            SheCount += 1
                            _row(SheCount) = ListSamples.FormatNumberValue(_looks(D).Del(i).Delta, PowerFormat)
                            SheCount += 1
                            _row(SheCount) = ListSamples.FormatNumberValue(_looks(D).CPwr(i), PowerFormat)
                        End If
                    Case Else
                        If _looks(0).DelCustomFlag <> 0 Then
                            SheCount += 1
                            ' Custom labels are numbered from 1, so i = 3 gives suffix 1 and i = 4
                            ' gives 2.
                            _row(SheCount) = StringTable.ReadString(1123867) & (i - 2).ToString
                            SheCount += 1
                            _row(SheCount) = ListSamples.FormatNumberValue(_looks(D).Del(i).Delta, PowerFormat)
                            SheCount += 1
                            _row(SheCount) = ListSamples.FormatNumberValue(_looks(D).CPwr(i), PowerFormat)
                        End If
                End Select

                ' A row is sent only if its flag filled it; a custom delta with DelCustomFlag off
                ' adds nothing to GC.
                If SheCount > 0 Then
                    GC += 1
                    AutoReportModule.AppendValues(_row(1), 0, _row(2), 0, _row(3), 0, _output, "", 0)
                End If
            Else
                ' At look 0 no rows are written, but each delta that is not skipped still adds one
                ' to GC.
                GC += 1
            End If

        Next

        ' The footer and layout are applied once after all deltas, so the whole block is kept
        ' together.
        AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, _output, 0)
        AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2,
         Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
