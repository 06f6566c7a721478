' Writes one report block for entry KStud into Me.Buffer. It writes a header with the entry's
' maximum and actual information values, their ratio and a power figure. It then writes one
' three-cell row for each enabled delta kind (design, sample, custom parameter), followed by a
' footer and a keep-together layout. The flags and index count on entry 0 decide which delta
' indices are walked, while the printed values come from entry KStud. NumDels is returned by
' reference as the number of indices counted.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneProp

    Private Sub WriteLookupRows(ByVal KStud As Integer, ByRef NumDels As Integer)
        ' An out-of-range KStud writes nothing and returns before NumDels is reset, so the
        ' caller's value is left as it was.
        If KStud >= Me.Count Then Exit Sub
        Dim q As Integer
        Dim ix As Object
        Dim NumDel As Integer
        Dim qLst As Integer = 0
        NumDels = 0
        Me._looks(KStud).BE.LoSpentCum(0) = 0.0#
        ix = Reporting.SpecialFunctions.CountCombinations(KStud, Me.Count - 1)
        q = 0
        ' Index 1 is the design delta, 2 is the data delta, and 3 upward are custom parameters;
        ' the count and all the flags are read from entry 0.
        For Index As Integer = 1 To Me._looks(0).NumDels
            If (Index = 1) And (Me._looks(0).DelDesignFlag = 0) Then
                GoTo NextIndex
            End If
            If (Index = 2) And (Me._looks(0).DelDataFlag = 0) Then
                GoTo NextIndex
            End If
            ' qLst becomes 1 on the first index that is not skipped, but the header is written
            ' again on any later index reached while NumDels is still zero.
            If (((NumDels = 0)) Or (qLst = 0)) Then
                qLst = 1
                Reporting.AutoReportModule.SetReportTitleOnly("V " & KStud.ToString, 0, Me.Buffer)
                Reporting.AutoReportModule.AppendFormattedNumber("V1", 0, Reporting.ListSamples.FormatNumberValue(Me._looks(KStud).InfoMaxVal(KStud), Me.ValueFormat), 0, Me.Buffer, 3)
                Reporting.AutoReportModule.AppendFormattedNumber("V2", 0, Reporting.ListSamples.FormatNumberValue(Me._looks(KStud).InfoVal(KStud), Me.ValueFormat), 0, Me.Buffer, 3)
                ' V3 is written only when the maximum is positive, so a zero maximum omits the
                ' ratio instead of dividing by zero.
                If Me._looks(KStud).InfoMaxVal(KStud) > 0.0# Then
                    Reporting.AutoReportModule.AppendFormattedNumber("V3", 0, Reporting.ListSamples.FormatNumberValue(Me._looks(KStud).InfoVal(KStud) / Me._looks(KStud).InfoMaxVal(KStud), Me.PropsFormat), 0, Me.Buffer, 3)
                End If
                Reporting.AutoReportModule.AppendFormattedNumber("V4", 0, Reporting.ListSamples.FormatNumberValue(Me._looks(KStud).PPwr, Me.TotalFormat), 0, Me.Buffer, 3)
                ' These arrays emit a label row of V, V1 and V2, followed by a row of empty
                ' strings.
                Dim R As String() = {"V", "V1", "V2"}
                Dim C As String() = {"", "", ""}
                Reporting.AutoReportModule.Invoke(R(0), 0, R(1), 0, R(2), 0, Me.Buffer)
                Reporting.AutoReportModule.Invoke(C(0), 0, C(1), 0, C(2), 0, Me.Buffer)
            End If
            ' Cells is reallocated on each pass, so no text from an earlier index carries over;
            ' only slots 1 to 3 are filled.
            ReDim Me.Cells(10)
            NumDel = 0
            If KStud > 0 Then
                Select Case Index
                    Case 1
                        ' With Option Strict Off, a nonzero numeric flag is taken as True.
                        If Me._looks(0).DelDesignFlag Then ' Design run delta
                            NumDel = NumDel + 1
                            Me.Cells(NumDel) = ("Design")
                            NumDel = NumDel + 1
                            Me.Cells(NumDel) = Reporting.ListSamples.FormatNumberValue(Me._looks(KStud).Del(Index).Delta, Me.TotalFormat)
                            NumDel = NumDel + 1
                            Me.Cells(NumDel) = Reporting.ListSamples.FormatNumberValue(Me._looks(KStud).CPwr(Index), Me.TotalFormat)
                        End If
                    Case 2
                        If Me._looks(0).DelDataFlag Then ' Data run delta
                            NumDel = NumDel + 1
                            Me.Cells(NumDel) = ("Sample")
                            NumDel = NumDel + 1
                            Me.Cells(NumDel) = Reporting.ListSamples.FormatNumberValue(Me._looks(KStud).Del(Index).Delta, Me.TotalFormat)
                            NumDel = NumDel + 1
                            Me.Cells(NumDel) = Reporting.ListSamples.FormatNumberValue(Me._looks(KStud).CPwr(Index), Me.TotalFormat)
                        End If
                    Case Else
                        If Me._looks(0).DelCustomFlag Then ' Custom delta parameter samples
                            NumDel = NumDel + 1
                            ' Custom labels count from 1: Index 3 gives Par.1, and Index 4 gives
                            ' Par.2.
                            Me.Cells(NumDel) = ("Par." & (Index - 2).ToString)
                            NumDel = NumDel + 1
                            Me.Cells(NumDel) = Reporting.ListSamples.FormatNumberValue(Me._looks(KStud).Del(Index).Delta, Me.TotalFormat)
                            NumDel = NumDel + 1
                            Me.Cells(NumDel) = Reporting.ListSamples.FormatNumberValue(Me._looks(KStud).CPwr(Index), Me.TotalFormat)
                        End If
                End Select
                ' A row is appended and counted only if the case filled cells, so custom indices
                ' add nothing when DelCustomFlag is zero.
                If NumDel > 0 Then
                    NumDels = NumDels + 1
                    Reporting.AutoReportModule.AppendValues(Me.Cells(1), 0, Me.Cells(2), 0, Me.Cells(3), 0, Me.Buffer, "", 0)
                End If
            Else
                ' For entry 0 no row is written, yet every index that is not skipped is still
                ' counted.
                NumDels = NumDels + 1

            End If
NextIndex:
        Next Index
        ' The Chr(253) footer closes the block before the layout call groups the buffer.
        Reporting.AutoReportModule.AddFooterText(Chr(253), 0, Me.Buffer, 0)
        Reporting.AutoReportModule.ApplyKeepTogetherLayout(Me.Buffer, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 1/4, 1/2, 1, 1/2, 1/2, 1/2, 1/2, 1/4, 1/4, 1/4, 1/2, 1/2)
    End Sub
End Class
End Namespace
