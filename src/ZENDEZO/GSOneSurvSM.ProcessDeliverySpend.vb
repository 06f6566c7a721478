' Writes one look's section of a report: a title block of summary values, then one three-column
' row for each enabled deletion class, then a footer and a keep-together layout. Row values come
' from Looks(i), while the on/off flags and the class count come from Looks(0). All output goes
' through AutoReportModule into the shared _reportState. iFl returns to the caller how many
' classes were counted.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvSM


    ''' <summary>
    ''' Nothing happens unless i is below NumLooks, and then iFl is left as the caller passed it.
    ''' </summary>
    Private Sub ProcessDeliverySpend(ByVal i As Integer, ByRef iFl As Integer)

        Dim iGo As Integer                  ' Set once the look header is written
        Dim k As Integer                    ' Cell counter
        Dim iNum As Integer
        Dim oLoc As Object
        Dim iDel As Integer                 ' Delete Counter
        Dim asHead1() As String
        Dim asHead2() As String

        If i < NumLooks Then

            ' Resetting iFl drops whatever the caller passed in, and iGo starts clear so the first
            ' enabled class writes the title block.
            iGo = 0 : iFl = 0
            Looks(i).BE.LoSpentCum(0) = 0.0
            oLoc = SpecialFunctions.CountCombinations(i, NumLooks - 1)
            iNum = 0

            ' Class 1 is design deletion and class 2 is data deletion. Every index from 3 up is a
            ' custom deletion. The flags of Looks(0) decide which classes run.
            For iDel = 1 To Looks(0).NumDels

                ' Skip the deletion classes that are turned off
                If iDel = 1 And Looks(0).DelDesignFlag = 0 Then Continue For
                If iDel = 2 And Looks(0).DelDataFlag = 0 Then Continue For


                ' The title block is written on the first enabled class. It is written again on a
                ' later class while iFl is still zero, because iFl only grows once a class is
                ' counted.
                If iFl = 0 Or iGo = 0 Then
                    iGo = 1
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & i.ToString, 0, _reportState)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(i).InfoMaxVal(i), _maxValSuffix), 0, _reportState, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(Looks(i).InfoVal(i), _maxValSuffix), 0, _reportState, 3)
                    ' The ratio line is skipped when the maximum is zero or less, which avoids
                    ' dividing by zero.
                    If Looks(i).InfoMaxVal(i) > 0.0 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(Looks(i).InfoVal(i) / Looks(i).InfoMaxVal(i), _propsActSuffix), 0, _reportState, 3)
                    End If

                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(Looks(i).PPwr, _powerKey), 0, _reportState, 3)
                    asHead1 = New String() {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
                    asHead2 = New String() {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
                    AutoReportModule.Invoke(asHead1(0), 0, asHead1(1), 0, asHead1(2), 0, _reportState)
                    AutoReportModule.Invoke(asHead2(0), 0, asHead2(1), 0, asHead2(2), 0, _reportState)
                End If


                ' Eleven slots are allocated. Since k is raised before each store, the row fills
                ' slots 1 to 3 and slot 0 stays empty.
                _rowValues = New Object(10) {}
                k = 0
                If i > 0 Then
                    Select Case iDel


                        Case 1 ' Design deletion

                            If Looks(0).DelDesignFlag Then
                                k += 1 : _rowValues(k) = StringTable.ReadString(602227)
                                k += 1 : _rowValues(k) = ListSamples.FormatNumberValue(Looks(i).Del(iDel).Delta, _powerKey)
                                k += 1 : _rowValues(k) = ListSamples.FormatNumberValue(Looks(i).CPwr(iDel), _powerKey)
                            End If


                        Case 2 ' Data deletion

                            If Looks(0).DelDataFlag Then
                                k += 1 : _rowValues(k) = StringTable.ReadString(201744)
                                k += 1 : _rowValues(k) = ListSamples.FormatNumberValue(Looks(i).Del(iDel).Delta, _powerKey)
                                k += 1 : _rowValues(k) = ListSamples.FormatNumberValue(Looks(i).CPwr(iDel), _powerKey)
                            End If


                        Case Else ' Custom deletions

                            If Looks(0).DelCustomFlag Then
                                ' Custom classes are numbered from 1, so iDel 3 is labelled with 1
                                ' and iDel 4 with 2.
                                k += 1 : _rowValues(k) = StringTable.ReadString(1123867) & (iDel - 2).ToString
                                k += 1 : _rowValues(k) = ListSamples.FormatNumberValue(Looks(i).Del(iDel).Delta, _powerKey)
                                k += 1 : _rowValues(k) = ListSamples.FormatNumberValue(Looks(i).CPwr(iDel), _powerKey)
                            End If

                    End Select

                    ' k stays zero when the custom flag is off, so no row is written and iFl is
                    ' not raised.
                    If k > 0 Then
                        iFl = iFl + 1
                        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _reportState, "", 0)
                    End If


                Else ' i = 0
                    ' Look 0 writes no rows, yet each enabled class still counts toward iFl.
                    iFl = iFl + 1
                End If
            Next iDel

            ' The footer and layout are applied once after the loop, even when no row was written.
            AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, _reportState, 0)
            AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End If

    End Sub


End Class
End Namespace
