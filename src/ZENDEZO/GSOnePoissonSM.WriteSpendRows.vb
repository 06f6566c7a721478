' Writes one report section for a single look index: a header with that look's information values
' and power, then one row per enabled delta giving its delta and power, then a footer and a layout
' setting. Which deltas qualify is decided by the flags on look 0, while the printed values come
' from the selected look. The caller gets back, through the ByRef argument, how many deltas were
' counted.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM

    ' Global Variables

    Private Sub WriteSpendRows(ByVal ciopsm_ABC As Integer, _
                       ByRef ciopsm_numinfor As Integer)

        ' Indices at or beyond LookCount write nothing and leave the ByRef count unchanged.
        If ciopsm_ABC < LookCount Then

            Dim ciopsm_Maxflag As Integer
            Dim ciopsm_perc As Object
            Dim ciopsm_flag As Integer = 0
            Dim cid_delcnt As Integer
            Dim cid_sexnum As Integer

            ' The count is reset first, so for a valid index the caller sees only this call's
            ' total.
            ciopsm_numinfor = 0
            _lookTypes(ciopsm_ABC).BE.LoSpentCum(0) = 0

            ciopsm_perc = SpecialFunctions.CountCombinations(ciopsm_ABC,
                                       LookCount - 1)

            'find flag
            ciopsm_Maxflag = 0
            ' Deltas are numbered from one: 1 is the design delta, 2 the data delta, and 3 onward
            ' are custom deltas.
            For cid_sexnum = 1 To _lookTypes(0).NumDels
                ' The empty branches skip a disabled design or data delta without writing or
                ' counting anything.
                If cid_sexnum = 1 And _lookTypes(0).DelDesignFlag = 0 Then
                ElseIf cid_sexnum = 2 And _lookTypes(0).DelDataFlag = 0 Then
                Else
                    ' The header is written on the first qualifying delta. It is written again on
                    ' later deltas for as long as no row has been counted yet.
                    If (ciopsm_numinfor = 0 Or ciopsm_flag = 0) Then
                        ciopsm_flag = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & ciopsm_ABC.ToString, 0, _heReport)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_lookTypes(ciopsm_ABC).InfoMaxVal(ciopsm_ABC), _deltaFormat), 0, _heReport, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(_lookTypes(ciopsm_ABC).InfoVal(ciopsm_ABC), _deltaFormat), 0, _heReport, 3)
                        ' This check prevents division by zero. For example, with InfoVal 30 and
                        ' InfoMaxVal 120, the ratio written is 0.25.
                        If _lookTypes(ciopsm_ABC).InfoMaxVal(ciopsm_ABC) > 0 Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(_lookTypes(ciopsm_ABC).InfoVal(ciopsm_ABC) / _lookTypes(ciopsm_ABC).InfoMaxVal(ciopsm_ABC), _propsActText), 0, _heReport, 3)
                        End If

                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_lookTypes(ciopsm_ABC).PPwr, _powerFormat), 0, _heReport, 3)

                        Dim RC As String() = {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
                        Dim CC As String() = {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
                        AutoReportModule.Invoke(RC(0), 0, RC(1), 0, RC(2), 0, _heReport)
                        AutoReportModule.Invoke(CC(0), 0, CC(1), 0, CC(2), 0, _heReport)
                    End If

                    ' Each delta gets a fresh buffer, so cells from an earlier row cannot carry
                    ' over. Only slots 1 to 3 are filled.
                    ReDim _rowBuffer(10)
                    cid_delcnt = 0
                    If ciopsm_ABC > 0 Then

                        Select Case cid_sexnum

                            Case 1
                                If _lookTypes(0).DelDesignFlag <> 0 Then
                                    cid_delcnt += 1
                                    _rowBuffer(cid_delcnt) = StringTable.ReadString(602227)
                                    cid_delcnt += 1
                                    _rowBuffer(cid_delcnt) = ListSamples.FormatNumberValue(_lookTypes(ciopsm_ABC).Del(cid_sexnum).Delta, _powerFormat)
                                    cid_delcnt += 1
                                    _rowBuffer(cid_delcnt) = ListSamples.FormatNumberValue(_lookTypes(ciopsm_ABC).CPwr(cid_sexnum), _powerFormat)
                                End If

                            Case 2
                                If _lookTypes(0).DelDataFlag <> 0 Then
                                    cid_delcnt += 1
                                    _rowBuffer(cid_delcnt) = StringTable.ReadString(201744)
                                    cid_delcnt += 1
                                    _rowBuffer(cid_delcnt) = ListSamples.FormatNumberValue(_lookTypes(ciopsm_ABC).Del(cid_sexnum).Delta, _powerFormat)
                                    cid_delcnt += 1
                                    _rowBuffer(cid_delcnt) = ListSamples.FormatNumberValue(_lookTypes(ciopsm_ABC).CPwr(cid_sexnum), _powerFormat)
                                End If

                            Case Else
                                If _lookTypes(0).DelCustomFlag <> 0 Then
                                    cid_delcnt += 1
                                    ' Custom labels are numbered from one, so delta 3 is labelled
                                    ' 1 and delta 4 is labelled 2.
                                    _rowBuffer(cid_delcnt) = StringTable.ReadString(1123867) & (cid_sexnum - 2).ToString
                                    cid_delcnt += 1
                                    _rowBuffer(cid_delcnt) = ListSamples.FormatNumberValue(_lookTypes(ciopsm_ABC).Del(cid_sexnum).Delta, _powerFormat)
                                    cid_delcnt += 1
                                    _rowBuffer(cid_delcnt) = ListSamples.FormatNumberValue(_lookTypes(ciopsm_ABC).CPwr(cid_sexnum), _powerFormat)
                                End If

                        End Select
                        ' A row is appended only when a branch filled cells. A custom delta with
                        ' DelCustomFlag at zero leaves cid_delcnt at zero, so it is neither
                        ' written nor counted.
                        If cid_delcnt > 0 Then
                            ciopsm_numinfor = ciopsm_numinfor + 1
                            AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _heReport, "", 0)
                        End If

                    Else
                        ' For look 0, no row is written, but each qualifying delta still adds one
                        ' to the count.
                        ciopsm_numinfor = ciopsm_numinfor + 1
                    End If
                End If
            Next

            ' The footer follows the last row.
            AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, _heReport, 0)

            ' Applies a centered keep-together layout to the section written above.
            AutoReportModule.ApplyKeepTogetherLayout(_heReport, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End If
    End Sub

End Class
End Namespace
