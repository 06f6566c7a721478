' Writes two report tables into Context: a descriptive table with one row per term, then an
' analysis-of-variance table. Each table also adds a progress line to the notes panel. Both tables
' fill the shared _rowValues array, pass it to AutoReportModule.AddModelRow (advancing
' _lineCounter and _rowsWritten), and end with the same keep-together layout call. WriteTermTable
' reads Options. WriteAnovaTable reads ModelBackup for its model, term, error and total rows, and
' takes only the alpha level and its label from Options. A statistic that cannot be computed is
' stored as the value -1.7E+308 rather than leaving its row out.
Namespace Reporting
Partial Friend NotInheritable Class ErrorBarPlotBuilder

    Private Sub WriteTermTable()
        Dim labelCount As Integer
        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(715283))
        labelCount = RegressionEngine.CountLongLabels(Options.MC, 1, Options.Mdl.XLab, Options.SkipChars)
        AutoReportModule.WriteSectionList(144, 6, SectionCount, Sections)
        ' _rowsWritten starts at zero so that the title and both header rows are written in the
        ' first iteration only. If Options.MC is below 1, no headers or rows are written at all.
        _rowsWritten = 0
        For ScanIndex = 1 To Options.MC
            ' Reallocated on every pass so that no value from the previous term carries over. Slot
            ' 0 is unused; slots 1 to 6 fill the six columns.
            ReDim _rowValues(6)
            If _rowsWritten = 0 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, Context)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, Context)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, Context)
            End If
            _rowValues(1) = Options.Mdl.XLab(ScanIndex)
            _rowValues(2) = Options.N
            _rowValues(3) = ListSamples.FormatNumberValue(Options.Mat.Mean(ScanIndex), Options.Fmt(5))
            ' IR and IC give the position of this term's diagonal entry in ScaledMatrix.
            ErrorCode = Options.IR(ScanIndex, ScanIndex) : RowIndex = Options.IC(ScanIndex, ScanIndex)
            ' The spread column is sqrt(|diag / (N - 1)|). For example, a diagonal of 36 with N =
            ' 10 gives sqrt(4) = 2. If the diagonal is not positive, or N is 1 or less, -1.7E+308
            ' is stored instead, which also avoids dividing by zero.
            If Options.Mat.ScaledMatrix(ErrorCode, RowIndex) > 0 And Options.N > 1 Then
                _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Math.Abs(Options.Mat.ScaledMatrix(ErrorCode, RowIndex) / (Options.N - 1))), Options.Fmt(9))
            Else
                _rowValues(4) = -1.7E+308
            End If
            _rowValues(5) = Options.Mat.MinHold(ScanIndex)
            _rowValues(6) = Options.Mat.MaxHold(ScanIndex)
            AutoReportModule.AddModelRow(6, Options.SkipChars, _rowValues, _lineCounter, Context)
            _rowsWritten += 1
        Next ScanIndex
        AutoReportModule.ApplyKeepTogetherLayout(Context, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End Sub

    Private Sub WriteAnovaTable()
        Dim didFootnote As Boolean
        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(622086))
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(661362), 0, Context)
        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, "", 0, "", 0, StringTable.ReadString(923849), 0, Context)
        AutoReportModule.Invoke(StringTable.ReadString(825203), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825996), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(917988) & Options.AlphaTestsStr & StringTable.ReadString(923872), 0, Context)
        Deviation = -1.7E+308

        ' The model's critical F uses NAX numerator and DFe denominator degrees of freedom at 1 -
        ' AlphaTests. It is computed only when the model F is not -1.7E+308 and DFe is positive;
        ' otherwise MinValue keeps its earlier value.
        If ModelBackup.FRatio <> -1.7E+308 Then
            ThirdFactorB = ModelBackup.NAX
            SpanValue = ModelBackup.DFe
            If SpanValue > 0 Then MinValue = DistributionFunctions.FQuantile(1 - ModelBackup.AlphaTests, ThirdFactorB, SpanValue)
        End If
        ' The mark compares the model p-value with Options.AlphaTests. A p-value of -1.7E+308
        ' leaves the mark empty.
        If ModelBackup.FFProb = -1.7E+308 Then
            _significanceMark = ""
        ElseIf ModelBackup.FFProb <= Options.AlphaTests Then
            _significanceMark = StringTable.ReadString(202321)
        Else
            _significanceMark = StringTable.ReadString(202328)
        End If
        ' Analysis code 428 leaves out the model row, yet the row counter below still starts at 1.
        Select Case _analysisCode
            Case 428
            Case Else
                AutoReportModule.AppendValues(StringTable.ReadString(583595), 0, ModelBackup.NAX, _lineCounter, ListSamples.FormatNumberValue(ModelBackup.SSModel, ModelBackup.Fmt(6)), _lineCounter, ListSamples.FormatNumberValue(ModelBackup.MSModel, ModelBackup.Fmt(6)), _lineCounter, ListSamples.FormatNumberValue(ModelBackup.FRatio, ModelBackup.Fmt(12)), _lineCounter, ListSamples.FormatNumberValue(ModelBackup.FFProb, ModelBackup.Fmt(8)), _lineCounter, _significanceMark, _lineCounter, Context, "", 0)
        End Select
        _rowsWritten = 1
        didFootnote = False
        ' With NoInt = 0 the loop starts at term 2, so term 1 gets no row. With NoInt = 1 it
        ' starts at term 1.
        For ScanIndex = 2 - ModelBackup.Mdl.NoInt To ModelBackup.Mdl.NumTerms
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(923877) & CStr(ScanIndex) & StringTable.ReadString(278327) & CStr(ModelBackup.Mdl.NumTerms))
            Slot = 0
            ' A term gets a row only if one of the first NAX entries of Indices, shifted up by one
            ' when NoInt is 0, points to a df entry whose Term is this term. The search stops at
            ' the first match.
            For Column = 1 To ModelBackup.NAX
                Height = ModelBackup.Indices(Column) + (1 - ModelBackup.Mdl.NoInt)
                If ModelBackup.Mdl.df(Height).Term = ScanIndex Then Slot = 1 : Exit For
            Next Column
            If Slot = 1 Then
                ' The term's sum of squares is SSModel minus R2 times SST, clamped at zero. For
                ' SSModel = 50, R2 = 0.3 and SST = 100 it is 20, and with NumDF = 2 the mean
                ' square is 10.
                Weight = ModelBackup.SSModel - ModelBackup.Mdl.Terms(ScanIndex).R2 * ModelBackup.SST
                If Weight < 0 Then Weight = 0
                ThirdFactorA = ModelBackup.Mdl.Terms(ScanIndex).NumDF
                Alpha = Weight / ThirdFactorA
                ' With MSError = 4, that example gives F = 2.5. The p-value is the upper tail, 1
                ' minus the F cdf at (NumDF, DFe). Without a positive MSError, F and p are set to
                ' -1.7E+308 and the mark is left empty.
                If ModelBackup.MSError > 0 Then
                    StepValue = Alpha / ModelBackup.MSError
                    MaxValue = 1 - DistributionFunctions.FDistributionCdf(StepValue, ThirdFactorA, ModelBackup.DFe)
                    If ModelBackup.DFe > 0 Then MinValue = DistributionFunctions.FQuantile(1 - ModelBackup.AlphaTests, ThirdFactorA, ModelBackup.DFe)
                    If MaxValue <= Options.AlphaTests Then _significanceMark = StringTable.ReadString(202321) Else _significanceMark = StringTable.ReadString(202328)
                Else
                    StepValue = -1.7E+308 : MaxValue = -1.7E+308 : _significanceMark = ""
                End If
                ' For codes 429 and 430, a two-variable term that carries the 202328 mark gets an
                ' extra marker appended. The footnote for that marker is written after the total
                ' row.
                Select Case _analysisCode
                    Case 429, 430
                        If ModelBackup.Mdl.Terms(ScanIndex).NumVars = 2 Then
                            If _significanceMark = StringTable.ReadString(202328) Then
                                _significanceMark &= StringTable.ReadString(195739)
                                didFootnote = True
                            End If
                        End If

                End Select
                ReDim _rowValues(8)
                _rowValues(1) = ModelBackup.Mdl.Terms(ScanIndex).NameCase
                _rowValues(2) = ThirdFactorA
                _rowValues(3) = ListSamples.FormatNumberValue(Weight, ModelBackup.Fmt(6))
                _rowValues(4) = ListSamples.FormatNumberValue(Alpha, ModelBackup.Fmt(6))
                _rowValues(5) = ListSamples.FormatNumberValue(StepValue, ModelBackup.Fmt(12))
                _rowValues(6) = ListSamples.FormatNumberValue(MaxValue, ModelBackup.Fmt(8))
                _rowValues(7) = _significanceMark
                AutoReportModule.AddModelRow(7, ModelBackup.SkipChars, _rowValues, _lineCounter, Context)
                _rowsWritten += 1
            End If


        Next ScanIndex
        ' The error row uses DFe with the error sums of squares. The total row's degrees of
        ' freedom are N - 1 when NoInt is 0 and N when NoInt is 1.
        AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, ModelBackup.DFe, _lineCounter, ListSamples.FormatNumberValue(ModelBackup.SSError, ModelBackup.Fmt(6)), _lineCounter, ListSamples.FormatNumberValue(ModelBackup.MSError, ModelBackup.Fmt(6)), _lineCounter, Context, "", 0)
        ' _rowValues(3) is reused to hold the total row's label.
        _rowValues(3) = StringTable.ReadString(876557)
        AutoReportModule.AppendValues(_rowValues(3), 0, ModelBackup.N + ModelBackup.Mdl.NoInt - 1, _lineCounter, ListSamples.FormatNumberValue(ModelBackup.SSTotal, ModelBackup.Fmt(6)), _lineCounter, ListSamples.FormatNumberValue(ModelBackup.MSTotal, ModelBackup.Fmt(6)), _lineCounter, Context, "", 0)
        If didFootnote Then AutoReportModule.AddFooterText(StringTable.ReadString(923918) & CStr(Options.AlphaTests) & StringTable.ReadString(924064), _lineCounter, Context, 0)
        ' Column 7, which holds the significance marks, is left-justified before the shared layout
        ' is applied.
        AutoReportModule.SetColumnJustificationAt(7, MatrixPrintHelpers.Defaults.Left, Context) : AutoReportModule.ApplyKeepTogetherLayout(Context, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

End Class
End Namespace
