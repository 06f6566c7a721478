' Writes two report sections for a zero-inflated negative binomial regression into the shared
' _outputDocument: a summary table of the variables and a table of count coefficients with their
' exponentiated values and confidence limits. Both methods read a ZINBRegSumType whose Models(0)
' and Models(1) hold the two submodels' variables. Rows are built in the shared _printBuffer
' array, whose slots 1 onward are reused for each row, and passed to AutoReportModule. Each
' section closes with ApplyKeepTogetherLayout using the same fixed margins.
Namespace Reporting

    Partial Friend NotInheritable Class ZinbAnalysis

#Region "Report"

        ''' <summary>
        ''' Writes one row for the response variable, then optional frequency and third-variable
        ''' rows, then one row per regressor of each submodel. In Mean, MinHold and MaxHold, slots 1
        ''' to NumNXVars are regressors and the next three slots hold the response, frequency and
        ''' third variable. For example, NumNXVars = 3 puts these in slots 4, 5 and 6.
        ''' </summary>
        Private Sub WriteVariableSummary(ByRef rs As ZENDEZO.ZINBRegSumType)
            Dim iD As Integer
            Dim WorkStr As String

            'Data Summary
            '-----------------------------------------------------------------------------------------------------------------
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(108516), 0, _outputDocument)

            AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, _outputDocument)


            ' A zero weight total ends the section after the title and header. No rows or layout
            ' call follow, which also avoids dividing by zero below.
            If rs.Models(0).SumWeights = 0 Then
                Exit Sub
            End If


            ' ReDim clears every slot, so a mean skipped by the check below stays empty rather
            ' than keeping an earlier value.
            ReDim _printBuffer(4)
            iD = rs.Models(0).NumNXVars + 1
            _printBuffer(1) = rs.Models(0).Vars(rs.Models(0).YPos).VarNameLabel


            If (rs.Models(0).SumWeights > 0) Then
                ' Mean holds a weighted total, and dividing by SumWeights gives the weighted
                ' average.
                _printBuffer(2) = ListSamples.FormatNumberValue(rs.Models(0).Mean(iD) / rs.Models(0).SumWeights, _formatMasks(12))
            End If


            _printBuffer(3) = ListSamples.FormatNumberValue(rs.Models(0).MinHold(iD), _formatMasks(12))


            _printBuffer(4) = ListSamples.FormatNumberValue(rs.Models(0).MaxHold(iD), _formatMasks(12))

            AutoReportModule.AppendValues(_printBuffer(1), 0, _printBuffer(2), _displayFlags, _printBuffer(3), _displayFlags, _printBuffer(4), _displayFlags, _outputDocument, "", 0)

            If (rs.Models(0).NumFreqs > 0) Then


                ' The frequency variable's average divides by the case count N, not by the weight
                ' total.
                iD = rs.Models(0).NumNXVars + 2
                _printBuffer(1) = rs.Models(0).Vars(rs.Models(0).FPos).VarNameLabel


                If (rs.Models(0).N > 0) Then
                    _printBuffer(2) = ListSamples.FormatNumberValue(rs.Models(0).Mean(iD) / rs.Models(0).N, _formatMasks(12))
                End If


                _printBuffer(3) = ListSamples.FormatNumberValue(rs.Models(0).MinHold(iD), _formatMasks(12))


                _printBuffer(4) = ListSamples.FormatNumberValue(rs.Models(0).MaxHold(iD), _formatMasks(12))

                WorkStr = ""
                ' The extra cell text is added only when the frequency variable has a positive
                ' position in Vars.
                If (rs.Models(0).FPos > 0) Then WorkStr = StringTable.ReadString(1413408)
                AutoReportModule.AppendValues(_printBuffer(1), 0, _printBuffer(2), _displayFlags, _printBuffer(3), _displayFlags, _printBuffer(4), _displayFlags, WorkStr, 0, _outputDocument, "", 0)
            End If

            If rs.Models(0).NumTVars > 0 Then
                iD = rs.Models(0).NumNXVars + 3
                _printBuffer(1) = rs.Models(0).Vars(rs.Models(0).TPos).VarNameLabel

                If (rs.Models(0).SumWeights > 0) Then
                    _printBuffer(2) = ListSamples.FormatNumberValue(rs.Models(0).Mean(iD) / rs.Models(0).SumWeights, _formatMasks(12))
                End If

                _printBuffer(3) = ListSamples.FormatNumberValue(rs.Models(0).MinHold(iD), _formatMasks(12))
                _printBuffer(4) = ListSamples.FormatNumberValue(rs.Models(0).MaxHold(iD), _formatMasks(12))

                AutoReportModule.AppendValues(_printBuffer(1), 0, _printBuffer(2), _displayFlags, _printBuffer(3), _displayFlags, _printBuffer(4), _displayFlags, _outputDocument, "", 0)
            End If

            ' A blank row separates the special variables from the first submodel's regressors.
            AutoReportModule.AppendRow(_outputDocument)

            ' Each regressor label gets a fixed prefix from the string table. Vars is read from
            ' index 1, matching the slot layout of Mean.
            For iD = 1 To rs.Models(0).NumNXVars
                ReDim _printBuffer(4)
                _printBuffer(1) = StringTable.ReadString(1411887) + rs.Models(0).Vars(iD).VarNameLabel
                If (rs.Models(0).SumWeights > 0) Then
                    _printBuffer(2) = ListSamples.FormatNumberValue(rs.Models(0).Mean(iD) / rs.Models(0).SumWeights, _formatMasks(12))
                End If
                _printBuffer(3) = ListSamples.FormatNumberValue(rs.Models(0).MinHold(iD), _formatMasks(12))
                _printBuffer(4) = ListSamples.FormatNumberValue(rs.Models(0).MaxHold(iD), _formatMasks(12))
                AutoReportModule.AppendValues(_printBuffer(1), 0, _printBuffer(2), _displayFlags, _printBuffer(3), _displayFlags, _printBuffer(4), _displayFlags, _outputDocument, "", 0)
            Next iD


            AutoReportModule.AppendRow(_outputDocument)

            For iD = 1 To rs.Models(1).NumNXVars
                ReDim _printBuffer(4)
                _printBuffer(1) = StringTable.ReadString(1411894) + rs.Models(1).Vars(iD).VarNameLabel

                If (rs.Models(0).SumWeights > 0) Then
                    ' The second submodel's averages are divided by the first submodel's weight
                    ' total.
                    _printBuffer(2) = ListSamples.FormatNumberValue(rs.Models(1).Mean(iD) / rs.Models(0).SumWeights, _formatMasks(12))
                End If
                _printBuffer(3) = ListSamples.FormatNumberValue(rs.Models(1).MinHold(iD), _formatMasks(12))
                _printBuffer(4) = ListSamples.FormatNumberValue(rs.Models(1).MaxHold(iD), _formatMasks(12))
                AutoReportModule.AppendValues(_printBuffer(1), 0, _printBuffer(2), _displayFlags, _printBuffer(3), _displayFlags, _printBuffer(4), _displayFlags, _outputDocument, "", 0)
            Next iD

            Call AutoReportModule.ApplyKeepTogetherLayout(_outputDocument, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
        End Sub

        ''' <summary>
        ''' Prints one row per active coefficient of Mdl, with labels looked up in rs.Models. The
        ''' header is written only before the first row, because _printedRowCount is reset here and
        ''' incremented for every coefficient.
        ''' </summary>
        Private Sub WriteCountCoefficients(ByRef rs As ZENDEZO.ZINBRegSumType, ByRef Mdl As ZENDEZO.ZINBSubModelType)
            Dim ivar As Integer
            Dim X, ZD, ZU As Double
            _printedRowCount = 0
            Dim First As Integer = 0
            Dim start As Integer = 1
            ' When Models(0) has an intercept, the loop starts at 2 so coefficient 1 is not
            ' printed.
            If rs.Models(0).Intercept = 1 Then start = 2
            For ivar = start To Mdl.NumActiveXs
                If (_printedRowCount = 0) Then
                    ' Cancellation is polled once, before the header is built.
                    ChartHelpers.PollForCancel()

                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659326), 0, _outputDocument)
                    ' The confidence-level text rs.CcStr is placed between two fixed strings in
                    ' the header.
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(971145), 0, StringTable.ReadString(991094) & rs.CcStr & StringTable.ReadString(991125), 0, _outputDocument)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(847827), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(1113997), 0, _outputDocument)

                    AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(980351), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _outputDocument)
                    AutoReportModule.WriteCell(StringTable.ReadString(770670), 0, _outputDocument, rs.Models(0).NumXs + 2, False, True, "", StringTable.ReadString(50523), 0)
                End If

                _printedRowCount = _printedRowCount + 1

                ReDim _printBuffer(5)
                If ivar = 0 Then
                    _printBuffer(1) = StringTable.ReadString(579400)
                ElseIf ivar <= rs.Models(0).NumXs Then
                    _printBuffer(1) = rs.Models(0).df(ivar).Label
                Else
                    ' First makes sure the separating heading cell is written only once, before
                    ' the first coefficient of the second submodel. That cell spans NumActiveXs -
                    ' ivar + 3 columns.
                    If (First = 0) Then
                        AutoReportModule.WriteCell(StringTable.ReadString(1413471), 0, _outputDocument, Mdl.NumActiveXs - ivar + 3, True, True, "", StringTable.ReadString(50523), 0)
                        First = 1
                    End If
                    _printBuffer(1) = rs.Models(1).df(ivar - rs.Models(0).NumXs).Label
                End If
                _printBuffer(2) = ListSamples.FormatNumberValue(Mdl.Beta(ivar), _formatMasks(1))


                ' Coefficients above 100 are not exponentiated. All three derived columns get the
                ' fixed value -1.7E+308 instead.
                If (Mdl.Beta(ivar) > 100) Then
                    _printBuffer(3) = -1.7E+308
                    _printBuffer(4) = -1.7E+308
                    _printBuffer(5) = -1.7E+308
                Else
                    _printBuffer(3) = ListSamples.FormatNumberValue(Math.Exp(Mdl.Beta(ivar)), _formatMasks(14))


                    ' The diagonal of the inverse Hessian is the coefficient's variance. A value
                    ' of zero or below gives no square root, so both limits take the fixed value.
                    X = Mdl.HessInv(ivar, ivar)
                    If X > 0 Then
                        X = Math.Sqrt(X)

                        ' The limits are Beta ± ZAlpha·SE, then exponentiated. For example, Beta =
                        ' 0.5, variance 0.04, SE 0.2 and ZAlpha 1.96 give 0.108 and 0.892, which
                        ' print as 1.114 and 2.440, with exp(Beta) = 1.649.
                        ZD = Mdl.Beta(ivar) - rs.ZAlpha * X
                        ZU = Mdl.Beta(ivar) + rs.ZAlpha * X

                        ' Each limit is checked against 100 on its own, so one limit can print
                        ' while the other gets the fixed value.
                        If ZD < 100 Then ZD = Math.Exp(ZD) Else ZD = -1.7E+308
                        If ZU < 100 Then ZU = Math.Exp(ZU) Else ZU = -1.7E+308
                        _printBuffer(4) = ListSamples.FormatNumberValue(ZD, _formatMasks(14))
                        _printBuffer(5) = ListSamples.FormatNumberValue(ZU, _formatMasks(14))
                    Else

                        _printBuffer(4) = -1.7E+308
                        _printBuffer(5) = -1.7E+308

                    End If
                End If


                ' Rows whose label equals this string-table entry are skipped but still counted in
                ' _printedRowCount.
                If _printBuffer(1) <> StringTable.ReadString(1413522) Then
                    ' A label longer than rs.SkipChars gets its own two-column cell. The numbers
                    ' then follow on a row with an empty label.
                    If Len(_printBuffer(1)) > rs.SkipChars Then ' Long var name
                        AutoReportModule.WriteCell(_printBuffer(1), 0, _outputDocument, 2, False, False, "", StringTable.ReadString(50523), 0)
                        AutoReportModule.AppendValues("", 0, _printBuffer(2), _displayFlags, _printBuffer(3), _displayFlags, _printBuffer(4), _displayFlags, _printBuffer(5), _displayFlags, _outputDocument, "", 0)
                    Else
                        AutoReportModule.AppendValues(_printBuffer(1), 0, _printBuffer(2), _displayFlags, _printBuffer(3), _displayFlags, _printBuffer(4), _displayFlags, _printBuffer(5), _displayFlags, _outputDocument, "", 0)
                    End If
                End If

            Next ivar

            ' The footer is added once after every coefficient row, even when the loop ran zero
            ' times.
            AutoReportModule.AddFooterText(StringTable.ReadString(1114054), 0, _outputDocument, 0)

            AutoReportModule.ApplyKeepTogetherLayout(_outputDocument, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)


        End Sub

#End Region

    End Class

End Namespace
