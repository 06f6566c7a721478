' Writes two blocks of a Cox model report through AutoReportModule, with both methods sending
' their output to the shared _heResult. WriteTermTable writes a header and then NumTerms + 2 rows:
' a boundary row, one row per model term, and a closing boundary row. Each row's cells are built
' in _rowValues before being appended. WriteLabelLine joins every active coefficient with its term
' label into one expression line, then adds two footer texts. Both methods end with the same
' keep-together layout call, and both read _parameters, _coxModel and _formats, which must already
' be filled.
Namespace Reporting
    Partial Friend NotInheritable Class CoxReportWriter

        ''' <summary>
        ''' Holds one row's cells and is reallocated with slots 0 to 6 on each pass; slots 0 and 6
        ''' are never assigned, so they are passed on as Nothing.
        ''' </summary>
        Dim _rowValues As Object()

        Private Sub WriteTermTable()

            'Initialize
            Call AutoReportModule.WriteSectionList(37, 37, _sectionCount2, _sections)
            ' Resetting the counter to zero makes the header block below run on the first pass
            ' only, because the counter is incremented on every pass.
            _printedCount = 0

            ' Index 0 and index NumTerms + 1 are boundary rows, and indices 1 to NumTerms address
            ' Terms directly. For example, with NumTerms = 3 the loop writes rows 0, 1, 2, 3 and
            ' 4.
            For _termIndex = 0 To _parameters.ModelKind.NumTerms + 1

                If _printedCount = 0 Then
                    Call AutoReportModule.ApplyRulerJustifications(_rulers(14), _heResult)
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659456), 0, _heResult)
                    Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(990325), 0, StringTable.ReadString(990336), 0, _heResult)
                    Call AutoReportModule.Invoke(StringTable.ReadString(979698), 0, "", 0, StringTable.ReadString(980044), 0, StringTable.ReadString(990355), 0, StringTable.ReadString(990374), 0, _heResult)
                    Call AutoReportModule.Invoke(StringTable.ReadString(878435), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(979698), 0, StringTable.ReadString(990383), 0, _heResult)
                End If
                _printedCount = _printedCount + 1

                'Fill the array with values to be printed
                _rowValues = New Object(6) {}

                ' The opening row pairs UpperBound with 0 in column 4 and Scale in column 5; the
                ' closing row pairs LowerBound with these two values swapped.
                If _termIndex = 0 Then

                    _rowValues(1) = StringTable.ReadString(979808)
                    _rowValues(2) = _coxModel.NumActiveXs
                    _rowValues(3) = ListSamples.FormatNumberValue(_parameters.UpperBound, _formats(6))
                    _rowValues(4) = ListSamples.FormatNumberValue(0.0, _formats(13))
                    _rowValues(5) = ListSamples.FormatNumberValue(_parameters.Scale, _formats(13))

                ElseIf _termIndex = _parameters.ModelKind.NumTerms + 1 Then

                    _rowValues(1) = StringTable.ReadString(979827)
                    _activeCount = _coxModel.NumActiveXs
                    _rowValues(2) = _activeCount
                    _rowValues(3) = ListSamples.FormatNumberValue(_parameters.LowerBound, _formats(6))
                    _rowValues(4) = ListSamples.FormatNumberValue(_parameters.Scale, _formats(13))
                    _rowValues(5) = ListSamples.FormatNumberValue(0.0, _formats(13))

                    'Term
                Else
                    _activeCount = _parameters.ModelKind.Terms(_termIndex).NumDF
                    _rowValues(1) = _parameters.ModelKind.Terms(_termIndex).NameCase
                    _rowValues(2) = _activeCount
                    _rowValues(3) = ListSamples.FormatNumberValue(_parameters.ModelKind.Terms(_termIndex).LogLike, _formats(6))

                    ' The correction is nonzero only when a term's LogLike exceeds UpperBound,
                    ' which makes the exponent negative if Alpha2 + Beta is positive. For example,
                    ' with Alpha2 + Beta = 2, UpperBound = 10 and LogLike = 11, the correction is
                    ' 1 - exp(1 * -1), about 0.632, and column 5 shows Scale - 0.632.
                    If _parameters.UpperBound < _parameters.ModelKind.Terms(_termIndex).LogLike Then
                        _correction = 1.0 - Math.Exp(2.0 / (_parameters.Alpha2 + _parameters.Beta) * (_parameters.UpperBound - _parameters.ModelKind.Terms(_termIndex).LogLike))
                    Else
                        _correction = 0.0
                    End If

                    _rowValues(4) = ListSamples.FormatNumberValue(_correction, _formats(13))
                    _rowValues(5) = ListSamples.FormatNumberValue(_parameters.Scale - _correction, _formats(13))
                End If

                'Display
                If Len(_rowValues(1)) > _parameters.Bandwidth Then
                    ' A label longer than Bandwidth gets its own cell line, and its values follow
                    ' on a line with an empty first cell; a shorter label shares one line with its
                    ' values.
                    Call AutoReportModule.WriteCell(_rowValues(1), 0, _heResult, 2, False, False, "", StringTable.ReadString(50523), 0)
                    Call AutoReportModule.AppendValues("", 0, _rowValues(2), 0, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _
                        _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _heResult, "", 0)
                Else
                    Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _
                        _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _heResult, "", 0)
                End If
            Next _termIndex

            ' Applies the keep-together layout with fixed spacing values to the whole table once
            ' all rows are written.
            Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub
        Private Sub WriteLabelLine()

            _outputPath = ""
            ' The first coefficient is written without a separator. Each later one adds an extra
            ' string only when it is non-negative, because a negative value's trimmed text already
            ' begins with its minus sign.
            For _activeIndex = 1 To _coxModel.NumActiveXs
                If Len(_outputPath) = 0 Then
                    ' B is read from index 1, and XDNum maps an active index to the df entry whose
                    ' Label is written after the coefficient.
                    _outputPath = Trim(_coxModel.B(_activeIndex)) + StringTable.ReadString(195739) + _parameters.ModelKind.df(_coxModel.XDNum(_activeIndex)).Label
                Else
                    If _coxModel.B(_activeIndex) >= 0 Then _outputPath = _outputPath + StringTable.ReadString(990534)
                    _outputPath = _outputPath + StringTable.ReadString(50523) + Trim(_coxModel.B(_activeIndex)) + StringTable.ReadString(195739) + _parameters.ModelKind.df(_coxModel.XDNum(_activeIndex)).Label
                End If
            Next _activeIndex
            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(666423), 0, _heResult)
            ' The prefix and suffix strings are wrapped around the finished expression only after
            ' the title has been set.
            _outputPath = StringTable.ReadString(990539) + _outputPath + StringTable.ReadString(560032)

            Call AutoReportModule.WriteRow3(_outputPath, 0, _heResult, False, False, "", StringTable.ReadString(50523), 0)
            Call AutoReportModule.AddFooterText(StringTable.ReadString(990550), 0, _heResult, 0)
            Call AutoReportModule.AddFooterText(StringTable.ReadString(990591), 0, _heResult, 0)

            Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            ' The field is cleared after the line is written, so the expression does not remain in
            ' it.
            _outputPath = ""

        End Sub
    End Class
End Namespace
