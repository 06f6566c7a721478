' Writes two sections of a regression fit report into the shared _document, and each one is
' skipped when its flag on d is zero. The normality section rebuilds each observation's residual
' through ComputeStatistics and divides it by StnRes. It packs the usable ones into Res, passes
' them to ShapiroWilk.zNormality, and writes one row with a verdict at the 0.05 level. The
' residual section writes its header rows on the first pass of its loop, then one nine-cell row
' per observation. Both methods use d.Row1 as their loop counter and share the _rowValues buffer,
' and both end with ApplyKeepTogetherLayout.
Namespace Reporting
    Partial Friend NotInheritable Class FitReport

        Private Sub WriteNormalityTest(ByRef d As RegressionModule.CFitType, ByRef E As RegressionModule.CFitType)
            '******************************************************************************
            'This subroutine displays the normality section.
            '******************************************************************************

            If (d.ShowNormalityTest = 0) Then
                Exit Sub
            End If
            'Generate residuals
            Dim Tcrit As Double
            Dim Bsup As Double
            Dim StnRes As Double
            Dim Res() As Double
            Dim nOk As Integer
            ' Res is filled from index 1 upward and only for usable observations, so nOk counts
            ' the filled entries and is handed to zNormality together with the array.
            nOk = 0
            ReDim Res(d.FPT.NumObs)
            ' d.Row1 is a field of the fit object passed ByRef, so the loop leaves it at NumObs +
            ' 1 for whatever reads d afterwards.
            For d.Row1 = 1 To d.FPT.NumObs
                ' Here the last three arguments receive Tcrit, Bsup and StnRes. Only Bsup and
                ' StnRes are used below.
                ComputeStatistics(d.XRaw(d.Row1), 50.0#, d, Tcrit, Bsup, StnRes)
                Dim et As Double
                et = -1.7E+308
                ' An observation is kept only when transformed y and Bsup both differ from
                ' -1.7E+308 and StnRes is positive, which also rules out dividing by zero.
                ' Example: YTran 12, Bsup 10 and StnRes 0.5 store 4 in Res.
                If ((d.YTran(d.Row1) <> -1.7E+308) And (Bsup <> -1.7E+308) And (StnRes > 0)) Then
                    et = d.YTran(d.Row1) - Bsup
                    nOk = nOk + 1
                    Res(nOk) = et / StnRes
                End If
            Next
            Dim LSkew As Double
            Dim NProb As Double
            Dim NTest As Integer
            ' Both results start at -1.7E+308, the same value the verdict check below tests for,
            ' so if zNormality leaves NProb at it the verdict cell stays blank.
            LSkew = -1.7E+308
            NProb = -1.7E+308
            NTest = 0
            ShapiroWilk.zNormality(nOk, Res, LSkew, NProb, NTest)

            'Allocate space for the text.
            AutoReportModule.WriteSectionList(144, 15, d.SectionCount, d.SectionList)

            'Fill the column header
            _headerWritten = 1
            Dim gStr As String
            gStr = StringTable.ReadString(1106406)
            AutoReportModule.SetReportTitleOnly(gStr, 0, _document)

            'Fill the column title row
            AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(939687), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(826242), 0, _document)
            AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(1106485), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(772886), 0, _document)
            AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(1106504), 0, _document)

            'Display the lines one by one.
            ReDim _rowValues(5)
            ' Fills a single row: a label cell, the statistic in the test-statistic format and the
            ' probability in the probability format.
            _rowValues(1) = StringTable.ReadString(918330)
            _rowValues(2) = ListSamples.FormatNumberValue(LSkew, d.FmtTS)
            _rowValues(3) = ListSamples.FormatNumberValue(NProb, d.FmtPr)

            ' The verdict depends on NProb. A value of 0.03 falls below 0.05 and gets the first
            ' string, while 0.05 or 0.2 get the second.
            If (NProb = -1.7E+308) Then
                _rowValues(4) = ""
            ElseIf ((NProb) < 0.05) Then
                _rowValues(4) = StringTable.ReadString(202321)
            Else
                _rowValues(4) = StringTable.ReadString(202328)
            End If
            ' Index 0 of _rowValues is never filled, so the cells start at 1.
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _document, "", 0)

            'Now that each line is entered, justify it.
            AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _document)

            AutoReportModule.ApplyKeepTogetherLayout(_document, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)


        End Sub

        ''' <summary>
        ''' Writes the per-observation residual listing. E is passed in to match
        ''' WriteNormalityTest's signature.
        ''' </summary>
        Private Sub WriteResidualTable(ByRef d As RegressionModule.CFitType, ByRef E As RegressionModule.CFitType)
            '******************************************************************************
            'This subroutine displays the residuals section.
            '******************************************************************************

            If (d.ShowResid = 0) Then
                Exit Sub
            End If

            Dim gStr As String 'Hold strings prior to entering into the table
            Dim Resid As Double
            Dim Bsup As Double, SQE As Double, Prz As Double
            Dim StnRes As Double
            Dim TextSDY As String 'Printed value of s.d. of y
            Dim TextDF As String 'Printed value of d.f
            Dim TextLSD As String
            Dim TextYVariable As String

            'Allocate space for the text.
            AutoReportModule.WriteSectionList(144, 15, d.SectionCount, d.SectionList)

            'Initialize
            _headerWritten = 0

            'Display the lines one by one.
            For d.Row1 = 1 To d.FPT.NumObs

                ' _headerWritten is zeroed just before the loop, so the three header rows go out
                ' with the first observation only. If NumObs is below 1, no header or rows are
                ' written, but the layout call still runs.
                If (_headerWritten = 0) Then
                    'First time, put in column headings.
                    _headerWritten = 1
                    gStr = StringTable.ReadString(1106529)
                    TextYVariable = d.FPT.LabY
                    AutoReportModule.SetReportTitleOnly(gStr, 0, _document)

                    'Put in the title
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(578386), 0, _modelName + StringTable.ReadString(566560) + d.FPT.Mdl0, 0, _document, 3)

                    'Calculate 1-Alpha in units of "%"
                    TextSDY = Format(100.0 * (1 - d.FPT.Alpha), StringTable.ReadString(921559)) + StringTable.ReadString(29421)

                    ' TextDF carries the X label, and it heads the second column in the second
                    ' header row.
                    TextDF = d.FPT.LabX

                    ' TextLSD is repeated across the last four columns of the third header row.
                    TextLSD = StringTable.ReadString(1106612) + _modelName

                    'Put in the table header.
                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(200780), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(939687), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(1106619), 0, StringTable.ReadString(919226), 0, StringTable.ReadString(971314), 0, StringTable.ReadString(971314), 0, _document)
                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(525881), 0, TextDF, 0, TextYVariable, 0, StringTable.ReadString(567592), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(1106636), 0, StringTable.ReadString(1106651), 0, _document)
                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(834490), 0, StringTable.ReadString(1106666), 0, StringTable.ReadString(1106677), 0, StringTable.ReadString(1106688), 0, StringTable.ReadString(1106707), 0, TextLSD, 0, TextLSD, 0, TextLSD, 0, TextLSD, 0, _document)
                End If

                ' This call fills Bsup (the fitted value printed in cell 4), SQE (subtracted from
                ' transformed y) and StnRes.
                ComputeStatistics(d.XRaw(d.Row1), 50.0#, d, Bsup, SQE, StnRes)

                'Locals
                Dim StudentizedResidual As Double 'Studentized Residual.

                ' ReDim without Preserve clears every cell on each row. Cells 5 and 6 therefore
                ' stay empty when skipped, instead of showing the previous row's values.
                ReDim _rowValues(9)
                _rowValues(1) = d.Row1.ToString

                'Obtain the numeric formats for the rows.
                _rowValues(2) = ListSamples.FormatNumberValue(d.XRaw(d.Row1), d.FmtX)
                _rowValues(3) = ListSamples.FormatNumberValue(d.YRaw(d.Row1), d.FmtY)
                _rowValues(4) = ListSamples.FormatNumberValue(Bsup, d.FmtY)

                ' Both values start at -1.7E+308 so the later checks can tell whether they were
                ' computed.
                Resid = -1.7E+308
                StudentizedResidual = -1.7E+308
                ' The residual is raw y minus the fitted value. For example, y 15 and Bsup 12 give
                ' 3.
                If ((d.YRaw(d.Row1) <> -1.7E+308) And (Bsup <> -1.7E+308)) Then
                    Resid = d.YRaw(d.Row1) - Bsup
                    _rowValues(5) = ListSamples.FormatNumberValue(Resid, d.FmtY) 'Residual
                End If

                'Studentized Residual.
                If ((d.YTran(d.Row1) <> -1.7E+308) And (SQE <> -1.7E+308)) Then
                    ' This value uses transformed y minus SQE. It is printed multiplied by
                    ' d.ScaleFactor, but the unscaled value feeds Prz.
                    StudentizedResidual = d.YTran(d.Row1) - SQE
                    _rowValues(6) = ListSamples.FormatNumberValue(StudentizedResidual * d.ScaleFactor, d.FmtY) 'Studentized Residual.
                End If

                _rowValues(7) = ListSamples.FormatNumberValue(StnRes, d.FmtY) 'Standardized Residual
                Prz = -1.7E+308
                ' Prz is computed only when StudentizedResidual was set and StnRes is positive.
                ' Example: 1.2 / 0.6 gives Prz 2.
                If ((StudentizedResidual) <> -1.7E+308) And (StnRes > 0) Then
                    Prz = StudentizedResidual / StnRes
                End If
                _rowValues(8) = ListSamples.FormatNumberValue(Prz, d.FmtTS) 'Student Res.
                Dim Prb As Double
                Prb = -1.7E+308
                ' Prb is the standard normal CDF of Prz, about 0.977 when Prz is 2. It stays at
                ' -1.7E+308 when Prz was not computed.
                If (Prz <> -1.7E+308) Then
                    Prb = DistributionFunctions.NormalCdf(Prz)
                End If
                _rowValues(9) = ListSamples.FormatNumberValue(Prb, d.FmtPr) 'Prob

                ' Writes the nine cells in the same order as the three header rows above.
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, _rowValues(9), 0, _document, "", 0)

            Next


            'Justify the columns.
            AutoReportModule.ApplyKeepTogetherLayout(_document, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

        End Sub
    End Class
End Namespace
