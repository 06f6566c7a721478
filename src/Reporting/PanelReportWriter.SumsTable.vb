' Writes three blocks of a panel report, mirroring each block's heading into the notes rich text
' box. WriteSumsTable and FillPoissonTable follow one pattern: note the heading, reset
' PassCounter, write the section list, emit header rows on the first pass only, append one row per
' model entry, then call ApplyKeepTogetherLayout. WriteEquation assembles a coefficient-and-label
' expression into the shared Name field, writes it under the response label, then clears it. The
' methods share class fields such as _currentIndex, _rowValues, PassCounter and HeaderInfo, so
' each one resets what it reads before use.
Namespace Reporting
    Partial Friend NotInheritable Class PanelReportWriter

        ''' <summary>
        ''' Rows run over indices 1 to _model.SSMaxVars, showing NumTerms, NumXs, the R2 of each
        ''' entry and its gain over the previous entry's R2.
        ''' </summary>
        Private Sub WriteSumsTable()
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1267981))
            PassCounter = 0
            AutoReportModule.WriteSectionList(211, 211, RulerCount, Sections)

            ' Start at Section 1
            Deviation = 0.0#

            For _currentIndex = 1 To _model.SSMaxVars
                ' PassCounter is only incremented inside the loop, so the cancel poll and header
                ' rows run once, before the first row.
                If PassCounter = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659230), 0, HeaderInfo)
                    AutoReportModule.Invoke(StringTable.ReadString(834490), 0, StringTable.ReadString(834490), 0, StringTable.ReadString(653860), 0, StringTable.ReadString(653860), 0, HeaderInfo)
                    AutoReportModule.Invoke(StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(259411), 0, HeaderInfo)
                End If

                PassCounter += 1

                ' A fresh six-slot array per row keeps the previous row's values from leaking in;
                ' only slots 1 to 4 are filled.
                _rowValues = New Object(5) {}
                _rowValues(1) = _model.PS(_currentIndex).NumTerms
                _rowValues(2) = _model.PS(_currentIndex).NumXs
                _rowValues(3) = ListSamples.FormatNumberValue(_model.PS(_currentIndex).R2, _model.Fmt(2))

                ' The gain must be taken before Deviation is overwritten, otherwise it would
                ' always be zero. Example: R2 values 0.40 then 0.55 give gains 0.40 and 0.15.
                Variance = _model.PS(_currentIndex).R2 - Deviation
                Deviation = _model.PS(_currentIndex).R2

                _rowValues(4) = ListSamples.FormatNumberValue(Variance, _model.Fmt(2))

                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), _rowCount, _rowValues(4), _rowCount, HeaderInfo, "", 0)

            Next
            ' Same layout arguments as the other blocks, except that this table is centered rather
            ' than left aligned.
            AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        ''' <summary>
        ''' Rows run over indices 1 to _model.iPD. Column 1 is the index minus Mdl.Intercept, so
        ''' with Intercept 1 the rows are numbered from 0.
        ''' </summary>
        Private Sub FillPoissonTable()
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1268024))
            PassCounter = 0
            AutoReportModule.WriteSectionList(210, 210, RulerCount, Sections)

            For _currentIndex = 1 To _model.iPD
                If PassCounter = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659279), 0, HeaderInfo)
                    ' Seven tab stops are set on Rulers(13) and justified before the two header
                    ' rows, so the headers use the same columns as the data rows.
                    AutoReportModule.SetTabs(Rulers(13), 7L, 0.5, 1.5, 2.1, 2.6, 3.5, 3.6, 6.0, 0, 0, 1, 1, 1, 0, 0)
                    AutoReportModule.ApplyRulerJustifications(Rulers(13), HeaderInfo)
                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(834537), 0, StringTable.ReadString(834537), 0, "", 0, StringTable.ReadString(825464), 0, StringTable.ReadString(825464), 0, HeaderInfo)
                    AutoReportModule.Invoke(StringTable.ReadString(829292), 0, StringTable.ReadString(856164), 0, StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(856239), 0, StringTable.ReadString(856254), 0, HeaderInfo)

                End If

                PassCounter += 1
                ' Slots 5 and 7 are filled only conditionally and otherwise stay Nothing, which
                ' leaves those cells blank.
                _rowValues = New Object(7) {}
                _rowValues(1) = _currentIndex - _model.Mdl.Intercept

                ' A positive Varin is used as an index into Mdl.Terms. When the row number is 0,
                ' the counts are written as the string "0" rather than read from PD.
                If _model.PD(_currentIndex).Varin > 0 Then
                    _rowValues(6) = _model.Mdl.Terms(_model.PD(_currentIndex).Varin).NameCase
                    If _currentIndex - _model.Mdl.Intercept <> 0 Then
                        _rowValues(3) = _model.PD(_currentIndex).NumTerms
                        _rowValues(4) = _model.PD(_currentIndex).MX
                    Else
                        _rowValues(3) = CStr(0)
                        _rowValues(4) = CStr(0)
                    End If
                Else
                    ' With no Varin, the term column gets a fixed string and the counts are fixed
                    ' at 1 and 0.
                    _rowValues(6) = StringTable.ReadString(341265)
                    _rowValues(3) = 1
                    _rowValues(4) = 0
                End If

                ' Only when Action is not 1 is VarOut read, and it must then be a valid Terms
                ' index.
                If _model.PD(_currentIndex).Action = 1 Then
                    _rowValues(2) = StringTable.ReadString(490193)
                Else
                    _rowValues(2) = StringTable.ReadString(980071)
                    _rowValues(7) = _model.Mdl.Terms(_model.PD(_currentIndex).VarOut).NameCase
                End If

                ' R2 is shown only when SSTotal is positive.
                If _model.SSTotal > 0.0# Then
                    _rowValues(5) = ListSamples.FormatNumberValue(_model.PD(_currentIndex).R2, _model.Fmt(2))
                End If

                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _rowCount, _rowValues(3), _rowCount, _rowValues(4), _rowCount, _rowValues(5), 0, _rowValues(6), _rowCount, _rowValues(7), _rowCount, HeaderInfo, "", 0)
            Next
            AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        ''' <summary>
        ''' Terms are visited from Mdl.NoInt to NAX through Indices, so the order of Indices sets
        ''' the order of the expression.
        ''' </summary>
        Private Sub WriteEquation()
            Name = ""
            Dim heading As String
            For _loopIndex = _model.Mdl.NoInt To _model.NAX
                _currentIndex = _model.Indices(_loopIndex)
                ' An index of 0 replaces Name outright, so any terms added before it are dropped.
                If _currentIndex = 0 Then
                    'for intercept, show the coefficient alone
                    Name = CStr(_model.Mat.Beta(_currentIndex))
                ElseIf Len(Name) = 0 Then
                    ' The first term written has no leading joiner.
                    Name = _model.Mat.Beta(_currentIndex).ToString() & StringTable.ReadString(1149670) & _model.Mdl.XLab(_currentIndex)
                ElseIf _model.Mat.Beta(_currentIndex) >= 0.0# Then
                    Name = Name & StringTable.ReadString(293499) & _model.Mat.Beta(_currentIndex).ToString() & StringTable.ReadString(1149670) & _model.Mdl.XLab(_currentIndex)
                Else
                    'do not show minus sign for Beta(i)
                    Name = Name & StringTable.ReadString(1753) & Math.Abs(_model.Mat.Beta(_currentIndex)).ToString() & StringTable.ReadString(1149670) & _model.Mdl.XLab(_currentIndex)
                End If
            Next
            heading = StringTable.ReadString(656202)

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, heading)
            PassCounter = 0

            AutoReportModule.SetReportTitleOnly(heading, 0, HeaderInfo)
            ' The first row is the response label from VLab(YPos); the second row is the assembled
            ' expression.
            AutoReportModule.WriteRow3(_model.Mdl.VLab(_model.YPos) & StringTable.ReadString(481406), 0, HeaderInfo, False, False, "", StringTable.ReadString(50523), 0)
            AutoReportModule.WriteRow3(Name, 0, HeaderInfo, False, False, "", StringTable.ReadString(50523), 0)

            ' Name is a class field, so it is cleared here to keep this text out of later uses.
            Name = ""

            AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
