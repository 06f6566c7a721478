' Writes bootstrap summary sections and a predictor table into the shared report object _header
' for a regression report. WriteReportSection uses dd to choose one of three row sets: coefficient
' rows (dd = 0), per-row values from YCL (dd = 1) or per-row values from YPL (dd = 2). It writes
' each row through RegressionReport3.WriteBootSummaryRows, then adds footers and applies the block
' layout. WriteHeader builds a table with one row per independent variable. Both methods read
' _results and change class fields such as HeaderCount, the loop counters and the scratch labels,
' so these fields hold the values of the last call when the method returns.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class RegressionReport

    ''' <summary>
    ''' dd selects the section: 0 writes coefficient rows, 1 uses BT.MRB.YCL and 2 uses BT.MRB.YPL.
    ''' When dd = 0 and BT.Trouble is set, only a short message block is written and the method
    ''' returns before any footer or extra section.
    ''' </summary>
    Private Sub WriteReportSection(ByVal dd As Integer)

        'This routine generates PIPS

        If (dd = 1 Or dd = 2) And _results.NumRows.YMissing <= 0 Then
            Exit Sub
        End If

        Dim Alpha As Double()

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1214631))
        ' HeaderCount counts the rows written by this call and is reset here, so each section
        ' starts its count from zero.
        _alphaLimit = SpecialFunctions.Add(6, _results.BT.NAlphas)
        HeaderCount = 0
        ' Alpha is indexed from 1 to NAlphas, and element 0 stays unused. Each level strictly
        ' between 0 and 1 becomes a percentage, so 0.05 gives (1 - 0.05) * 100 = 95. Any other
        ' level, including 0 or 1, is stored as -1.7E+308 and passed on unchanged to
        ' WriteBootSummaryRows.
        ReDim Alpha(_results.BT.NAlphas)
        For _cellCount = 1 To _results.BT.NAlphas
            If _results.BT.Alpha(_cellCount) > 0.0 And _results.BT.Alpha(_cellCount) < 1.0 Then
                Alpha(_cellCount) = (1.0 - _results.BT.Alpha(_cellCount)) * 100.0
            Else
                Alpha(_cellCount) = -1.7E+308
            End If
        Next

        Select Case dd
            Case 0 'omni test

                WriteTitlePage(StringTable.ReadString(1165951)) 'Omnibus test

                ' In this branch the Trouble block gets its own layout call, which is needed
                ' because the Exit Sub skips the shared layout call further down.
                If _results.BT.Trouble Then
                    AutoReportModule.AppendFormattedNumber("", 0, _header, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1164993), 0, _header, 3)

                    AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, _
                                      1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                    Exit Sub
                End If
                ' Indices(_rowIndex) maps a report row to the coefficient position in BT.MRB.B.
                ' Position 0 is used directly for the intercept, so the intercept row is written
                ' only when NoInt is 0.
                For _rowIndex = 0 To _results.NAX  'test - 0 is the intercept, >0 is an independent variable
                    If _rowIndex = 0 Then
                        If _results.BT.NoInt = 0.0 Then

                            RegressionReport3.WriteBootSummaryRows(StringTable.ReadString(341265), _results.Fmt(1), _results.Fmt(8), _results.Fmt(7), _results.BT.MRB.B(0), _
                                          _results.BT.NAlphas, Alpha, _sampleCount, _header) 'Intercept

                            HeaderCount = HeaderCount + 1

                        End If
                    Else
                        _currentIndex = _results.Indices(_rowIndex)
                        _freqLabel = StringTable.ReadString(1268968) & _results.Mdl.XLab(_currentIndex) & StringTable.ReadString(37224)

                        RegressionReport3.WriteBootSummaryRows(_freqLabel, _results.Fmt(1), _results.Fmt(8), _results.Fmt(7), _results.BT.MRB.B(_currentIndex), _
                                          _results.BT.NAlphas, Alpha, _sampleCount, _header)

                        HeaderCount = HeaderCount + 1

                    End If
                Next

            Case 1

                WriteTitlePage(StringTable.ReadString(1268973))
                ' Each iteration builds the label from the Y variable name and the row name
                ' RowNY(_cellCount), and passes the value at that row from YCL.
                For _cellCount = 1 To _results.NumRows.YMissing '    each value one at a time is the y-intercept
                    _freqLabel = StringTable.ReadString(1165373) & _results.Mdl.VLab(_results.YPos) & StringTable.ReadString(1266665) & _results.ArrayData.RowNY(_cellCount)  'y=row name

                    RegressionReport3.WriteBootSummaryRows(_freqLabel, _results.Fmt(14), _results.Fmt(8), _results.Fmt(7), _results.BT.MRB.YCL(_cellCount), _
                                      _results.BT.NAlphas, Alpha, _sampleCount, _header)

                    HeaderCount = HeaderCount + 1

                Next

            Case 2
                WriteTitlePage(StringTable.ReadString(1269074))

                ' This loop repeats the one for dd = 1 but reads BT.MRB.YPL instead of YCL. The
                ' label prefix and the title strings also differ.
                For _cellCount = 1 To _results.NumRows.YMissing  '..for each value in turn
                    _freqLabel = StringTable.ReadString(1050181) & _results.Mdl.VLab(_results.YPos) & StringTable.ReadString(1266665) & _results.ArrayData.RowNY(_cellCount)

                    RegressionReport3.WriteBootSummaryRows(_freqLabel, _results.Fmt(14), _results.Fmt(8), _results.Fmt(7), _results.BT.MRB.YPL(_cellCount), _
                                      _results.BT.NAlphas, Alpha, _sampleCount, _header)

                    HeaderCount = HeaderCount + 1

                Next
        End Select

        ' The first footer combines the replication count Nb with the text chosen by BT.Method and
        ' the text chosen by BT.CL_Type.
        If _results.BT.Method = 0 Then
            _freqLabel = StringTable.ReadString(868294)
        Else
            _freqLabel = StringTable.ReadString(58383)
        End If

        If _results.BT.CL_Type = 0 Then
            _labelText = StringTable.ReadString(148695)
        Else
            _labelText = StringTable.ReadString(954008)
        End If

        _freqLabel = StringTable.ReadString(1165410) & _results.BT.Nb & StringTable.ReadString(1165471) & _freqLabel & StringTable.ReadString(1165512) & _labelText & StringTable.ReadString(37484)
        AutoReportModule.AddFooterText(_freqLabel, 0, _header, 0)

        ' The second footer gives the random seed, and FormatSeed also receives SeedWasGenerated.
        _freqLabel = TextBuilder.FormatSeed(_results.BT.RandomSeed, _results.BT.SeedWasGenerated, StringTable.ReadString(566560)) & StringTable.ReadString(201514)
        AutoReportModule.AddFooterText(_freqLabel, 0, _header, 0)

        ' _freqLabel and _labelText are class-level scratch strings that WriteHeader and later
        ' calls also use, so they are cleared once the footers are written.
        _freqLabel = ""
        _labelText = ""
        ' Columns 2 and 3 get their spacing scaled by 0.5, and SetColumnFormats is called with 4
        ' and None2 before the whole block is laid out.
        AutoReportModule.ScaleColumnSpacings(New Integer() {2, 3}, 0.5F, _header)
        AutoReportModule.SetColumnFormats(4, AutoReportModule.AutoDecimalFormatSpec.None2, _header)

        AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, _
                          1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        ' The extra section is written only when the first value of _panelObjects(3) is nonzero.
        ' _formatStrings is reset to five empty entries before WriteSection(dd) runs, and
        ' SyncState runs only when _endRow is above 0 after that call.
        If _panelObjects(3).V(0) <> 0 Then

            ReDim _formatStrings(4)
            WriteSection(dd)
            If _endRow > 0 Then
                _header.PictureSizeFlag = _results.PictureSizeFlag
                _header.FirstSectionTitle = 1

                ' Each dd value passes its own title string to SyncState. All other arguments are
                ' the same across the three cases.
                Select Case dd
                    Case 0 'OmniBus
                        AutoReportModule.SyncState(_endRow, StringTable.ReadString(1165575), 212, 212, 3, _formatStrings, _sectionCount, _
                        _sectionTitles, _rulers, _sectionLists, _header)

                    Case 1 'YInt
                        AutoReportModule.SyncState(_endRow, StringTable.ReadString(1269187), 212, 212, 3, _formatStrings, _sectionCount, _
                        _sectionTitles, _rulers, _sectionLists, _header)

                    Case 2
                        AutoReportModule.SyncState(_endRow, StringTable.ReadString(1269266), 212, 212, 3, _formatStrings, _sectionCount, _
                        _sectionTitles, _rulers, _sectionLists, _header)

                End Select
            End If

        End If

    End Sub

    ''' <summary>
    ''' Writes one row per independent variable, from index 1 to NAX. The title and the three column
    ''' header rows are written only once, when HeaderCount is still 0 at the first predictor. When
    ''' NAX is below 1, only the layout call runs.
    ''' </summary>
    Private Sub WriteHeader()

        'This routine generates PIPS for the results

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(887352)) 'Predictors
        HeaderCount = 0
        For _rowIndex = 1 To _results.NAX                              '..for each independent variable
            _currentIndex = _results.Indices(_rowIndex)
            If HeaderCount = 0 Then                                '..initialize first routine
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887352), 0, _header)

                AutoReportModule.Invoke("", 0, StringTable.ReadString(423052), 0, StringTable.ReadString(656345), 0, "", 0, StringTable.ReadString(888635), 0, _header)
                AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(877102), 0, StringTable.ReadString(1214778), 0, "", 0, StringTable.ReadString(1060780), 0, _header)
                AutoReportModule.Invoke(StringTable.ReadString(1211891), 0, StringTable.ReadString(843851), 0, StringTable.ReadString(1211952), 0, StringTable.ReadString(877146), 0, StringTable.ReadString(1214816), 0, _header)
            End If

            HeaderCount = HeaderCount + 1

            ' Cells 1 to 5 are used. Cell 3 holds 1 - 1/VIF and cell 4 holds 1 - (1 - 1/VIF), so a
            ' VIF of 4 gives 0.75 and 0.25.
            ReDim _rowValues(6)
            _rowValues(1) = _results.Mdl.XLab(_currentIndex)
            _rowValues(2) = ListSamples.FormatNumberValue(_results.Mat.VarianceInflation(_currentIndex), _results.Fmt(8)) 'VIF

            ' When the VIF is 0 or negative, the division is skipped, and cells 3 and 4 keep the
            ' default values left by the ReDim.
            If _results.Mat.VarianceInflation(_currentIndex) > 0.0 Then
                _rowValues(3) = ListSamples.FormatNumberValue((1.0 - 1.0 / _results.Mat.VarianceInflation(_currentIndex)), _results.Fmt(2))
                _rowValues(4) = ListSamples.FormatNumberValue((1.0 - (1.0 - 1.0 / _results.Mat.VarianceInflation(_currentIndex))), _results.Fmt(2))
            End If
            _rowValues(5) = ListSamples.FormatNumberValue(_results.Mat.InvDiag(_currentIndex), _results.Fmt(13))

            ' The row is written with 5 cells. _results.SkipChars and _sampleCount are also passed
            ' to AddModelRow.
            AutoReportModule.AddModelRow(5, _results.SkipChars, _rowValues, _sampleCount, _header)

        Next
        AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, _
                          1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
