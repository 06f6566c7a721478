' Writes one look's section of a report, once per call, and leaves in Count how many delta entries
' it handled. It writes a header block of information and power values, then a table with one row
' per enabled delta: design, data, and numbered custom deltas. At the end it adds a footer and
' applies the keep-together layout. All output goes to the shared _report, and each row is built
' in the shared _cells buffer. Looks with D outside 0 to LookCount-1 produce no output and leave
' Count unchanged.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM

    Private Sub ProcessRow(ByVal D As Integer, ByRef Count As Integer)

        If (D < LookCount) Then
            Dim SumElapsedPoints, ElapsedPoint As Integer
            Dim clr As Object
            Dim Title(2) As String
            Dim K2(2) As String

            ' Count is reset here, so on return it counts only this look's rows. For D = 0 it
            ' counts every delta that was not skipped.
            Count = 0
            SumElapsedPoints = 0
            ' Clears the first cumulative spent entry for this look before its section is written.
            _looks(D).BE.LoSpentCum(0) = 0.0#
            clr = Reporting.SpecialFunctions.CountCombinations(D, LookCount - 1)
            ElapsedPoint = 0
            ' Enable flags are always read from look 0, so every look shows the same set of delta
            ' kinds.
            For J = 1 To _looks(0).NumDels
                ' Delta design not used.
                If ((J = 1) And (_looks(0).DelDesignFlag = 0)) Then
                    Continue For
                End If
                If ((J = 2) And (_looks(0).DelDataFlag = 0)) Then
                    Continue For
                End If
                ' The header and column titles are written while no row has been counted yet. If
                ' the first deltas of a look with D > 0 add no row, the header is written again on
                ' the next pass.
                If (Count = 0) Or
                    (SumElapsedPoints = 0) Then
                    SumElapsedPoints = 1
                    Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1123558) + D.ToString(), 0, _report)
                    Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1119230), 0, Reporting.ListSamples.FormatNumberValue(_looks(D).InfoMaxVal(D), _diffFormat), 0, _report, 3)
                    Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123657), 0, Reporting.ListSamples.FormatNumberValue(_looks(D).InfoVal(D), _diffFormat), 0, _report, 3)
                    ' The ratio is only written when the maximum is positive, which avoids
                    ' dividing by zero.
                    If (_looks(D).InfoMaxVal(D) > 0.0#) Then
                        Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123704), 0, Reporting.ListSamples.FormatNumberValue((_looks(D).InfoVal(D) / _looks(D).InfoMaxVal(D)), _percentFormat), 0, _report, 3)
                    End If
                    Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123773), 0, Reporting.ListSamples.FormatNumberValue(_looks(D).PPwr, _powerFormat), 0, _report, 3)
                    Title(0) = Reporting.StringTable.ReadString(1123808)
                    Title(1) = Reporting.StringTable.ReadString(943570)
                    Title(2) = Reporting.StringTable.ReadString(1123821)
                    K2(0) = Reporting.StringTable.ReadString(397575)
                    K2(1) = Reporting.StringTable.ReadString(294819)
                    K2(2) = Reporting.StringTable.ReadString(1123844)
                    Reporting.AutoReportModule.Invoke(Title(0), 0, Title(1), 0, Title(2), 0, _report)
                    Reporting.AutoReportModule.Invoke(K2(0), 0, K2(1), 0, K2(2), 0, _report)
                End If
                ' Reallocating the buffer clears cells left by the previous delta. Only indexes 1
                ' to 3 are filled.
                ReDim _cells(10)
                ElapsedPoint = 0

                If (D > 0) Then
                    ' J = 1 is the design delta and J = 2 is the data delta. Every higher J is a
                    ' custom delta, labeled by its own index: J = 3 gives custom 1 and J = 4 gives
                    ' custom 2.
                    Select Case J
                        Case 1
                            If (_looks(0).DelDesignFlag <> 0) Then
                                ElapsedPoint = ElapsedPoint + 1
                                _cells(ElapsedPoint) = Reporting.StringTable.ReadString(602227)
                                ElapsedPoint = ElapsedPoint + 1
                                _cells(ElapsedPoint) = Reporting.ListSamples.FormatNumberValue(_looks(D).Del(J).Delta, _powerFormat)
                                ElapsedPoint = ElapsedPoint + 1
                                _cells(ElapsedPoint) = Reporting.ListSamples.FormatNumberValue(_looks(D).CPwr(J), _powerFormat)
                            End If
                        Case 2
                            If (_looks(0).DelDataFlag <> 0) Then
                                ElapsedPoint = ElapsedPoint + 1
                                _cells(ElapsedPoint) = Reporting.StringTable.ReadString(201744)
                                ElapsedPoint = ElapsedPoint + 1
                                _cells(ElapsedPoint) = Reporting.ListSamples.FormatNumberValue(_looks(D).Del(J).Delta, _powerFormat)
                                ElapsedPoint = ElapsedPoint + 1
                                _cells(ElapsedPoint) = Reporting.ListSamples.FormatNumberValue(_looks(D).CPwr(J), _powerFormat)
                            End If
                        Case Else
                            If (_looks(0).DelCustomFlag <> 0) Then
                                ElapsedPoint = ElapsedPoint + 1
                                _cells(ElapsedPoint) = Reporting.StringTable.ReadString(1123867) + (J - 2).ToString()
                                ElapsedPoint = ElapsedPoint + 1
                                _cells(ElapsedPoint) = Reporting.ListSamples.FormatNumberValue(_looks(D).Del(J).Delta, _powerFormat)
                                ElapsedPoint = ElapsedPoint + 1
                                _cells(ElapsedPoint) = Reporting.ListSamples.FormatNumberValue(_looks(D).CPwr(J), _powerFormat)
                            End If
                    End Select
                    ' A row is appended only if its flag allowed any cells. Example: D = 2,
                    ' NumDels = 4, design on, data off, custom on gives rows for J = 1, 3 and 4,
                    ' so Count = 3.
                    If ElapsedPoint > 0 Then
                        Count = Count + 1
                        Reporting.AutoReportModule.AppendValues(_cells(1), 0, _cells(2), 0, _cells(3), 0, _report, "", 0)
                    End If
                Else
                    ' Look 0 writes no table rows, yet each delta that was not skipped still
                    ' counts.
                    Count = Count + 1
                End If
            Next J
            ' The footer and layout are applied after the loop for every valid look, even when no
            ' rows were written.
            Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1127263), 0, _report, 0)
            Reporting.AutoReportModule.ApplyKeepTogetherLayout(_report, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub
End Class
End Namespace
