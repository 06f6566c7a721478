' Writes one look's block into Report. The block has a title and summary figures (information
' values, their ratio and part power), a three-column header, then one row per enabled delta
' option giving its label, delta and power. The flags on _looks(0) decide which options appear,
' while the printed numbers come from _looks(VbsI). VbsCount returns the number of passes counted,
' and the block ends with a footer and a keep-together layout.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT

    ''' <summary>
    ''' When VbsI is not below ItemCount nothing is written and VbsCount keeps the caller's value;
    ''' otherwise it is reset to zero and recounted.
    ''' </summary>
    Private Sub AppendLookRows(VbsI As Integer, ByRef VbsCount As Integer)
        '//-------  AppendLookRows    ----------------

        If VbsI < ItemCount Then
            Dim KsPlSeq As Integer, TDX As Integer = 0
            Dim LcPstr As Object

            VbsCount = 0
            '// Initialise the index values :
            _looks(VbsI).BE.LoSpentCum(0) = 0.0

            LcPstr = SpecialFunctions.CountCombinations(VbsI, ItemCount - 1)
            ' Sequence 1 is the design delta, 2 the data delta, and 3 upward are custom deltas; a
            ' disabled design or data entry jumps straight to SkipDText, so it neither writes a
            ' header nor counts.
            For KsPlSeq = 1 To _looks(0).NumDels
                If KsPlSeq = 1 And _looks(0).DelDesignFlag = 0 Then GoTo SkipDText
                If KsPlSeq = 2 And _looks(0).DelDataFlag = 0 Then GoTo SkipDText
                ' The header block is written on the first pass that gets this far; TDX records
                ' that it has been written.
                If VbsCount = 0 Or TDX = 0 Then
                    TDX = 1
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & VbsI, 0, Report)
                    AutoReportModule.AppendFormattedNumber("InfoMaxVal", 0, ListSamples.FormatNumberValue(_looks(VbsI).InfoMaxVal(VbsI), MaxValFormat), 0, Report, 3)
                    AutoReportModule.AppendFormattedNumber("InfoVal", 0, ListSamples.FormatNumberValue(_looks(VbsI).InfoVal(VbsI), MaxValFormat), 0, Report, 3)
                    ' The guard avoids dividing by zero; for example InfoVal 0.3 over InfoMaxVal
                    ' 1.2 prints a remaining fraction of 0.25.
                    If _looks(VbsI).InfoMaxVal(VbsI) > 0 Then
                        AutoReportModule.AppendFormattedNumber("Inf. Fraction Remaining", 0, ListSamples.FormatNumberValue(_looks(VbsI).InfoVal(VbsI) / _looks(VbsI).InfoMaxVal(VbsI), PropsActFormat), 0, Report, 3)
                    End If
                    AutoReportModule.AppendFormattedNumber("Part Pwr", 0, ListSamples.FormatNumberValue(_looks(VbsI).PPwr, CumulativeFormat), 0, Report, 3)
                    Call AutoReportModule.Invoke("#", 0, "Design", 0, "Data", 0, Report)
                    Call AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1123844), 0, Report)
                End If
                ' Reallocated on each pass so no cell from the previous delta carries over; cells
                ' 1 to 3 hold label, delta and power, and index 0 stays empty.
                ReDim RowBuffer(10)
                Dim LcDX As Integer = 0
                If (VbsI > 0) Then
                    Select Case KsPlSeq
                        Case 1
                            If (_looks(0).DelDesignFlag) Then
                                LcDX = LcDX + 1
                                RowBuffer(LcDX) = "Design"
                                LcDX = LcDX + 1
                                RowBuffer(LcDX) = ListSamples.FormatNumberValue(_looks(VbsI).Del(KsPlSeq).Delta, CumulativeFormat)
                                LcDX = LcDX + 1
                                RowBuffer(LcDX) = ListSamples.FormatNumberValue(_looks(VbsI).CPwr(KsPlSeq), CumulativeFormat)
                            End If
                        Case 2
                            If (_looks(0).DelDataFlag) Then
                                LcDX = LcDX + 1
                                RowBuffer(LcDX) = "Data"
                                LcDX = LcDX + 1
                                RowBuffer(LcDX) = ListSamples.FormatNumberValue(_looks(VbsI).Del(KsPlSeq).Delta, CumulativeFormat)
                                LcDX = LcDX + 1
                                RowBuffer(LcDX) = ListSamples.FormatNumberValue(_looks(VbsI).CPwr(KsPlSeq), CumulativeFormat)
                            End If
                        ' Custom deltas are numbered from 1, so KsPlSeq 3 is labelled "Del 1" and
                        ' KsPlSeq 4 "Del 2".
                        Case Else
                            If (_looks(0).DelCustomFlag) Then
                                LcDX = LcDX + 1
                                RowBuffer(LcDX) = "Del " & KsPlSeq - 2
                                LcDX = LcDX + 1
                                RowBuffer(LcDX) = ListSamples.FormatNumberValue(_looks(VbsI).Del(KsPlSeq).Delta, CumulativeFormat)
                                LcDX = LcDX + 1
                                RowBuffer(LcDX) = ListSamples.FormatNumberValue(_looks(VbsI).CPwr(KsPlSeq), CumulativeFormat)
                            End If
                    End Select
                    ' Only a filled buffer becomes a row, so a custom delta with DelCustomFlag off
                    ' is neither printed nor counted.
                    If (LcDX > 0) Then
                        VbsCount = VbsCount + 1
                        AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, Report, "", 0)
                    End If
                Else
                    ' For look 0 no delta row is printed, but the pass is still counted.
                    VbsCount = VbsCount + 1
                End If

SkipDText:
            Next KsPlSeq

            ' Footer and layout are applied once, after all rows, so the whole block is kept
            ' together on the page.
            AutoReportModule.AddFooterText(StringTable.ReadString(1123870), 0, Report, 0)
            Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub

End Class
End Namespace
