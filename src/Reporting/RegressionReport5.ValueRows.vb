' Builds two report sections from the fitted model. The first has summary rows for the intercept
' and each variable across a set of alpha levels. It then adds rows for cases whose response is
' missing, footer lines for method, interval type, replicate count and seed, and a group of rows
' filled by FillBoostRows. The second is a table of variance inflation values for each variable.
' Both methods write into the shared _reportState through AutoReportModule. They also reset the
' shared HeaderCount, which decides when a title or heading block comes before the first row.
' BuildReport3 fills the XAlf array once and hands the same array to every summary row, so all
' rows share one set of alpha columns.
Namespace Reporting

    Partial Friend NotInheritable Class RegressionReport5

#Region "BoxCox Normality Tests"

        Private Sub BuildReport3()
            Dim ATextMod As String
            Dim XAlf() As Double
            Dim Nr() As Integer

            ATextMod = StringTable.ReadString(1270691)
            With _panel
                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1214631))
            End With
            ' The cell count is six plus one per alpha level, so three alphas give 9.
            _alphaCellCount = SpecialFunctions.Add(6, _model.BT.NAlphas)
            AutoReportModule.WriteSectionList(213, 213, SectionIndex, _sectionLists)

            HeaderCount = 0

            ' XAlf is filled from index 1 to NAlphas, and slot 0 is left at zero.
            ReDim XAlf(_model.BT.NAlphas)

            For _columnIndex = 1 To _model.BT.NAlphas
                ' An alpha strictly between 0 and 1 becomes a confidence percentage: 0.05 gives (1
                ' - 0.05) * 100 = 95. Any other value stores -1.7E+308, so every slot still holds
                ' a number.
                If _model.BT.Alpha(_columnIndex) > 0.0 And _model.BT.Alpha(_columnIndex) < 1.0 Then     '---we have an exponent between (0,1)
                    XAlf(_columnIndex) = (1.0 - _model.BT.Alpha(_columnIndex)) * 100.0
                Else
                    XAlf(_columnIndex) = -1.7E+308
                End If
            Next

            ' Pass 0 is the intercept. Passes 1 to NAX map through _model.Indices to the position
            ' used for both the label and the coefficient.
            For _loopIndex = 0 To _model.NAX
                If HeaderCount = 0 Then
                    WriteTitlePage(ATextMod)
                    ' When Trouble is nonzero, only a blank row and a message row are written
                    ' under the title before the block is laid out. The method then returns, so
                    ' the missing-response rows, footers and FillBoostRows are all skipped.
                    If _model.BT.Trouble <> 0 Then
                        AutoReportModule.AppendFormattedNumber("", 0, _reportState, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(953577), 0, _reportState, 3)

                        AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                        Exit Sub
                    End If
                End If

                If _loopIndex = 0 Then
                    ' With NoInt nonzero no intercept row is written and HeaderCount stays 0, so
                    ' the first variable pass writes the title page.
                    If _model.BT.NoInt = 0.0 Then
                        RegressionReport3.WriteBootSummaryRows(StringTable.ReadString(341265), _model.Fmt(1), _model.Fmt(8), _model.Fmt(7), _model.BT.MRB.B(0), _model.BT.NAlphas, XAlf, DefaultInt, _reportState)
                        HeaderCount = HeaderCount + 1
                    End If
                Else
                    RowIndex = _model.Indices(_loopIndex)             '----RowIndex IS THE POSITION OF THE CURRENT VARIABLE
                    _currentLine = StringTable.ReadString(1268968) & _model.Mdl.XLab(RowIndex) & StringTable.ReadString(37224)
                    RegressionReport3.WriteBootSummaryRows(_currentLine, _model.Fmt(1), _model.Fmt(8), _model.Fmt(7), _model.BT.MRB.B(RowIndex), _model.BT.NAlphas, XAlf, DefaultInt, _reportState)
                    HeaderCount = HeaderCount + 1
                End If
            Next
            ' Columns 2 and 3 are passed to ScaleColumnSpacings with a factor of 0.5. The same
            ' pair is set again before the footer block.
            ReDim Nr(1)
            Nr(0) = 2
            Nr(1) = 3
            AutoReportModule.ScaleColumnSpacings(Nr, 0.5F, _reportState)

            AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Alternative, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' Each missing-response row produces two lines, one from YCL and one from YPL. Both
            ' use Fmt(14) and are labelled with the response name and the row number from RowNY.
            If _model.NumRows.YMissing > 0 Then
                HeaderCount = 0

                ATextMod = StringTable.ReadString(1270758)
                For _columnIndex = 1 To _model.NumRows.YMissing
                    If HeaderCount = 0 Then WriteTitlePage(ATextMod)
                    _currentLine = StringTable.ReadString(953831) & _model.Mdl.VLab(_model.YPos) & StringTable.ReadString(1270833) & _model.ArrayData.RowNY(_columnIndex)
                    RegressionReport3.WriteBootSummaryRows(_currentLine, _model.Fmt(14), _model.Fmt(8), _model.Fmt(7), _model.BT.MRB.YCL(_columnIndex), _model.BT.NAlphas, XAlf, DefaultInt, _reportState)

                    HeaderCount = HeaderCount + 1
                Next

                ' HeaderCount is not reset between the two loops, so the title for this block is
                ' written at most once.
                For _columnIndex = 1 To _model.NumRows.YMissing
                    If HeaderCount = 0 Then WriteTitlePage(ATextMod)
                    _currentLine = StringTable.ReadString(1162270) & _model.Mdl.VLab(_model.YPos) & StringTable.ReadString(1270833) & _model.ArrayData.RowNY(_columnIndex)
                    RegressionReport3.WriteBootSummaryRows(_currentLine, _model.Fmt(14), _model.Fmt(8), _model.Fmt(7), _model.BT.MRB.YPL(_columnIndex), _model.BT.NAlphas, XAlf, DefaultInt, _reportState)
                    HeaderCount = HeaderCount + 1
                Next
            End If

            If _model.BT.Method = 0 Then
                _currentLine = StringTable.ReadString(868294)
            Else
                _currentLine = StringTable.ReadString(58383)
            End If
            If _model.BT.CL_Type = 0 Then
                _clTypeText = StringTable.ReadString(148695)
            Else
                _clTypeText = StringTable.ReadString(954008)
            End If
            ' The footer joins the method text, the interval type text and the replicate count Nb
            ' into one line. The seed goes on a second line.
            _currentLine = StringTable.ReadString(954029) & _currentLine & StringTable.ReadString(954066) & _clTypeText & StringTable.ReadString(954119) & _model.BT.Nb & StringTable.ReadString(201514)
            AutoReportModule.AddFooterText(_currentLine, 0, _reportState, 0)
            _currentLine = TextBuilder.FormatSeed(_model.BT.RandomSeed, _model.BT.SeedWasGenerated, StringTable.ReadString(566560)) & StringTable.ReadString(201514)
            AutoReportModule.AddFooterText(_currentLine, 0, _reportState, 0)

            ' Clearing these shared fields keeps this section's text out of them.
            _currentLine = ""
            _clTypeText = ""

            ReDim Nr(1)
            Nr(0) = 2
            Nr(1) = 3
            AutoReportModule.ScaleColumnSpacings(Nr, 0.5F, _reportState)

            AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Alternative, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' ReDim without Preserve gives _groupNames five fresh slots (0 to 4) before
            ' FillBoostRows.
            ReDim _groupNames(4)
            FillBoostRows()
            ' SyncState runs only when _pageRows is positive after FillBoostRows. With zero rows
            ' the section is never registered.
            If _pageRows > 0 Then
                _reportState.PictureSizeFlag = _model.PictureSizeFlag
                _reportState.FirstSectionTitle = 1
                AutoReportModule.SyncState(_pageRows, StringTable.ReadString(657735), 212, 212, 3, _groupNames, SectionIndex, SectionTitles, _rulers, _sectionLists, _reportState)
            End If
        End Sub

        ''' <summary>
        ''' Writes a note line, then one row per variable: its label, its variance inflation value,
        ''' and 1 - 1/VIF in the third column.
        ''' </summary>
        Private Sub WriteValueRows()
            With _panel
                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(887352))
            End With
            HeaderCount = 0

            For _loopIndex = 1 To _model.NAX
                RowIndex = _model.Indices(_loopIndex)

                ' The title and three heading lines are written only before the first variable
                ' row.
                If HeaderCount = 0 Then
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887352), 0, _reportState)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(423052), 0, StringTable.ReadString(656345), 0, _reportState)
                    AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(877102), 0, StringTable.ReadString(1214778), 0, _reportState)
                    AutoReportModule.Invoke(StringTable.ReadString(1211891), 0, StringTable.ReadString(843851), 0, StringTable.ReadString(1211952), 0, _reportState)
                End If

                HeaderCount = HeaderCount + 1
                ' ReDim without Preserve clears the array on every row. Column 3 therefore stays
                ' blank, rather than keeping the previous variable's value, when VIF is not
                ' positive.
                ReDim _rowValues(6)
                _rowValues(1) = _model.Mdl.XLab(RowIndex)
                _rowValues(2) = ListSamples.FormatNumberValue(_model.Mat.VarianceInflation(RowIndex), _model.Fmt(8))
                ' The guard prevents division by zero. For example, a VIF of 4 gives 1 - 1/4 =
                ' 0.75.
                If _model.Mat.VarianceInflation(RowIndex) > 0.0 Then
                    _rowValues(3) = ListSamples.FormatNumberValue(1.0 - 1.0 / _model.Mat.VarianceInflation(RowIndex), _model.Fmt(2))
                End If

                AutoReportModule.AddModelRow(3, _model.SkipChars, _rowValues, DefaultInt, _reportState)

            Next

            AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Standard, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

#End Region  '-----BOX COX NORMALITY TESTS

    End Class

End Namespace
