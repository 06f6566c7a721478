' Writes one report section for group Ty: a header with the group's information values and power,
' then one row per enabled delta giving its label, delta and power, then a footer and a
' keep-together layout. The flags on _looks(0) decide which deltas appear, and the numbers come
' from _looks(Ty). The row count is returned through J.
#Region "Imports"

Imports System
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansSM

	''' <summary>
	''' J is reset to zero and ends as the number of rows written, or, when Ty is zero or less, the
	''' number of deltas that passed the flag checks.
	''' </summary>
	Private Sub WritePeriodRows(ByVal Ty As Integer, ByRef J As Integer)
        Dim Len1, Len2, Len3 As Integer
        Dim Len4 As Object
        Dim I As Integer
        Dim Hdr1() As String
        Dim Hdr2() As String

        ' A Ty at or beyond GroupCount writes nothing and leaves J unchanged.
        If Ty >= GroupCount Then Exit Sub
        J = 0
        _looks(Ty).BE.LoSpentCum(0) = 0

        Len4 = SpecialFunctions.CountCombinations(Ty, GroupCount - 1)
        Len1 = 0
        Len2 = 0
        For I = 1 To _looks(0).NumDels
            ' Index 1 is the design delta and index 2 the data delta; each is skipped entirely,
            ' header included, when its flag on _looks(0) is zero.
            If I = 1 And _looks(0).DelDesignFlag = 0 Then GoTo NextI
            If I = 2 And _looks(0).DelDataFlag = 0 Then GoTo NextI
            ' Len2 records that the header was written, but the test on J also lets it repeat on
            ' later deltas while no row has yet been counted.
            If J = 0 Or Len2 = 0 Then
                ' Create the header for the expected power and spent information.
                Len2 = 1
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & Ty.ToString(), 0, Report)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Ty).InfoMaxVal(Ty), MaxValFormat), 0, Report, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(_looks(Ty).InfoVal(Ty), MaxValFormat), 0, Report, 3)
                ' The value-to-maximum ratio is printed only when the maximum is positive, so a
                ' zero maximum never causes a division.
                If (_looks(Ty).InfoMaxVal(Ty) > 0) Then _
                    Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(_looks(Ty).InfoVal(Ty) / _looks(Ty).InfoMaxVal(Ty), PropsFormat), 0, Report, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_looks(Ty).PPwr, TotalFormat), 0, Report, 3)

                Hdr1 = New String() {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
                Hdr2 = New String() {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
                Call AutoReportModule.Invoke(Hdr1(0), 0, Hdr1(1), 0, Hdr1(2), 0, Report)
                Call AutoReportModule.Invoke(Hdr2(0), 0, Hdr2(1), 0, Hdr2(2), 0, Report)
            End If
            ReDim RowBuffer(10)
            Len3 = 0
            ' For Ty of zero or less the header is written but no data row, yet the delta still
            ' counts in J.
            If Ty <= 0 Then GoTo SkipLn
            Select Case I
                Case 1
                    If _looks(0).DelDesignFlag = 0 Then Exit Select
                    Len3 = Len3 + 1
                    RowBuffer(Len3) = StringTable.ReadString(602227)
                    Len3 = Len3 + 1
                    RowBuffer(Len3) = ListSamples.FormatNumberValue(_looks(Ty).Del(I).Delta, TotalFormat)
                    Len3 = Len3 + 1
                    RowBuffer(Len3) = ListSamples.FormatNumberValue(_looks(Ty).CPwr(I), TotalFormat)
                Case 2
                    If _looks(0).DelDataFlag = 0 Then Exit Select
                    Len3 = Len3 + 1
                    RowBuffer(Len3) = StringTable.ReadString(201744)
                    Len3 = Len3 + 1
                    RowBuffer(Len3) = ListSamples.FormatNumberValue(_looks(Ty).Del(I).Delta, TotalFormat)
                    Len3 = Len3 + 1
                    RowBuffer(Len3) = ListSamples.FormatNumberValue(_looks(Ty).CPwr(I), TotalFormat)
                Case Else
                    If _looks(0).DelCustomFlag = 0 Then Exit Select
                    Len3 = Len3 + 1
                    ' Indices from 3 upward are custom deltas numbered from 1, so I = 3 is
                    ' labelled with suffix 1 and I = 5 with suffix 3.
                    RowBuffer(Len3) = StringTable.ReadString(1123867) & (I - 2).ToString
                    Len3 = Len3 + 1
                    RowBuffer(Len3) = ListSamples.FormatNumberValue(_looks(Ty).Del(I).Delta, TotalFormat)
                    Len3 = Len3 + 1
                    RowBuffer(Len3) = ListSamples.FormatNumberValue(_looks(Ty).CPwr(I), TotalFormat)
            End Select
            ' Len3 stays zero when the case's flag is off, so no empty row is appended and J does
            ' not advance.
            If Len3 > 0 Then
                J = J + 1
                Call AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, Report, "", 0)
            End If
            GoTo SkipIt
SkipLn:
            J = J + 1
SkipIt:
NextI:
        Next I
Done:
        ' The footer and layout are written even when every delta was skipped and no header
        ' appeared.
        Call AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, Report, 0)
        Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
