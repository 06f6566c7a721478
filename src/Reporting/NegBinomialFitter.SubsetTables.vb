' Writes three report tables for a negative binomial regression with subset selection into the
' shared _reportDocument: a per-term pseudo-R2 table, a stepwise history and a best-subset
' summary. Each routine resets _rowCounter, writes the title and header rows on its first pass,
' fills a fresh _rowValues buffer for each row (index 0 is unused), appends the row and then
' applies a keep-together layout. Pseudo-R2 is the share of the log-likelihood gap between
' LogLike0 and LogLikeMax that a fit closes. The step and subset tables read _detailSteps,
' _stepCount and _summarySteps, so these must be filled before those calls.
Imports ZENDEZO

Namespace Reporting
Partial Friend NotInheritable Class NegBinomialFitter

#Region "Text Files"


    ''' <summary>
    ''' Writes one row per model term, then a model row and a maximum row. It also stores the
    ''' overall pseudo-R2 back into the caller's SumX.R2 through ByRef.
    ''' </summary>
    Private Sub WriteTermR2Table(ByRef SumX As NBRegSumType, ByRef SubModel As NBSubModelType)
        Dim R2 As Double
        _rowCounter = 0
        ' R2 is computed only when the fit improves on LogLike0. For example, with LogLike0 -120,
        ' LogLike -100 and LogLikeMax -80, R2 is 20/40 = 0.5. Otherwise it is set to 0.
        If (SumX.LogLike0 < SumX.LogLike) Then
            SumX.R2 = Math.Abs(SumX.LogLike0 - SumX.LogLike) / Math.Abs(SumX.LogLikeMax - SumX.LogLike0)
        Else
            SumX.R2 = 0.0#
        End If
        ' Values 1 to NumTerms of J are the terms, NumTerms+1 is the fitted-model row and
        ' NumTerms+2 is the maximum-likelihood row.
        For J As Integer = 1 To SumX.Mdl.NumTerms + 2
            ' _rowCounter becomes 1 after the first row and is not reset inside the loop, so the
            ' header rows are written once.
            If _rowCounter = 0 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659456), 0, _reportDocument)
                AutoReportModule.Invoke(StringTable.ReadString(525666), 0, StringTable.ReadString(121311), 0, "", 0, "", 0, "", 0, _reportDocument)
                AutoReportModule.Invoke(StringTable.ReadString(583595), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(1114423), 0, "", 0, StringTable.ReadString(1114470), 0, _reportDocument)
                AutoReportModule.Invoke(StringTable.ReadString(1114174), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(938607), 0, StringTable.ReadString(1114519), 0, StringTable.ReadString(1114536), 0, _reportDocument)
            End If
            _rowCounter = _rowCounter + 1
            ' Reallocating the buffer clears the previous row, so any column a branch does not set
            ' is written empty.
            ReDim _rowValues(9)
            ' With an intercept, the first term is shown under a fixed label with the null
            ' log-likelihood instead of a term log-likelihood.
            If J = 1 And SumX.Mdl.Intercept = 1 Then
                _termDf = SumX.Mdl.Terms(J).NumDF
                _rowValues(1) = StringTable.ReadString(1114185)
                _rowValues(2) = _termDf
                _rowValues(3) = ListSamples.FormatNumberValue(SumX.LogLike0, _formatStrings(6))
            ElseIf J = SumX.Mdl.NumTerms + 2 Then
                _rowValues(1) = StringTable.ReadString(1114565)
                _rowValues(2) = SumX.SumWeights
                _rowValues(3) = ListSamples.FormatNumberValue(SumX.LogLikeMax, _formatStrings(6))
                _rowValues(5) = ListSamples.FormatNumberValue(1.0#, _formatStrings(13))
            ElseIf J = SumX.Mdl.NumTerms + 1 Then
                _rowValues(1) = StringTable.ReadString(1114214)
                _termDf = SubModel.NumActiveXs
                _rowValues(2) = _termDf
                _rowValues(3) = ListSamples.FormatNumberValue(SumX.LogLike, _formatStrings(6))
                _rowValues(5) = ListSamples.FormatNumberValue(SumX.R2, _formatStrings(13))
            Else
                _termDf = SumX.Mdl.Terms(J).NumDF
                _rowValues(1) = SumX.Mdl.Terms(J).NameCase
                _rowValues(2) = _termDf
                _rowValues(3) = ListSamples.FormatNumberValue(SumX.Mdl.Terms(J).LogLike, _formatStrings(6))
                ' Column 4 is the term's own share of the gap and column 5 is the model R2 minus
                ' that share. For example, a term log-likelihood of -110 with the numbers above
                ' gives 10/40 = 0.25 and 0.5 - 0.25 = 0.25. If the term does not beat the null
                ' fit, both columns stay empty.
                If SumX.LogLike0 < SumX.Mdl.Terms(J).LogLike Then
                    R2 = Math.Abs(SumX.LogLike0 - SumX.Mdl.Terms(J).LogLike) / Math.Abs(SumX.LogLikeMax - SumX.LogLike0)
                    _rowValues(4) = ListSamples.FormatNumberValue(R2, _formatStrings(13))
                    _rowValues(5) = ListSamples.FormatNumberValue(SumX.R2 - R2, _formatStrings(13))
                Else
                    R2 = -1.7E+308
                End If
            End If
            ' A label longer than SkipChars gets its own cell, and its values follow on the next
            ' line with a blank first column.
            If Len(_rowValues(1)) > SumX.SkipChars Then
                AutoReportModule.WriteCell(_rowValues(1), 0, _reportDocument, 2, False, False, "", StringTable.ReadString(50523), 0)
                AutoReportModule.AppendValues("", 0, _rowValues(2), 0, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _rowValues(5), _defaultAlignment, _rowValues(6), _defaultAlignment, _reportDocument, "", 0)
            Else
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _defaultAlignment, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _rowValues(5), _defaultAlignment, _rowValues(6), _defaultAlignment, _reportDocument, "", 0)
            End If
        Next J
        ' Models without an intercept get a footer note under the table.
        If SumX.Mdl.Intercept = 0 Then
            _rowValues(1) = StringTable.ReadString(1114592)
            AutoReportModule.AddFooterText(_rowValues(1), 0, _reportDocument, 0)
        End If

        AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
    ''' <summary>
    ''' Writes one row for each recorded step, from _detailSteps(1) to _detailSteps(_stepCount).
    ''' </summary>
    Private Sub WriteStepTable(ByRef SumX As NBRegSumType)
        Dim R2Inc As Double

        _rowCounter = 0
        For J As Integer = 1 To _stepCount
            If _rowCounter = 0 Then
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659279), 0, _reportDocument)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(990400) & _ccString, 0, _reportDocument, 3)
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(990453), 0, "", 0, StringTable.ReadString(980044), 0, StringTable.ReadString(1114726), 0, StringTable.ReadString(990488), 0, "", 0, _reportDocument)
                AutoReportModule.Invoke(StringTable.ReadString(829292), 0, StringTable.ReadString(856164), 0, StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(856239), 0, StringTable.ReadString(856254), 0, _reportDocument)
            End If
            _rowCounter = _rowCounter + 1
            ReDim _rowValues(8)
            If J <> 0 Then
                _rowValues(1) = J
                ' Action 1 takes one label. Any other action takes the second label and also
                ' reports the term removed in column 8.
                If _detailSteps(J).Action = 1 Then
                    _rowValues(2) = StringTable.ReadString(490193)
                Else
                    _rowValues(2) = StringTable.ReadString(980071)
                End If
                _rowValues(3) = _detailSteps(J).NumTerms
                _rowValues(4) = _detailSteps(J).MX
                _rowValues(5) = ListSamples.FormatNumberValue(_detailSteps(J).LogLike, _formatStrings(6))
                ' Without an intercept, R2Inc keeps the -1.7E+308 sentinel, and that value is
                ' passed to the formatter.
                R2Inc = -1.7E+308
                If SumX.Mdl.Intercept = 1 Then
                    If SumX.LogLikeMax > SumX.LogLike0 Then
                        ' For example, a step log-likelihood of -90 with LogLike0 -120 and
                        ' LogLikeMax -80 gives 30/40 = 0.75. When LogLikeMax is not above LogLike0
                        ' the result is 0, which avoids a zero or negative divisor.
                        R2Inc = (_detailSteps(J).LogLike - SumX.LogLike0) / (SumX.LogLikeMax - SumX.LogLike0)
                    Else
                        R2Inc = 0.0#
                    End If
                End If
                _rowValues(6) = ListSamples.FormatNumberValue(R2Inc, _formatStrings(13))
                _rowValues(7) = SumX.Mdl.Terms(_detailSteps(J).Varin).NameCase
                If _detailSteps(J).Action <> 1 Then
                    _rowValues(8) = SumX.Mdl.Terms(_detailSteps(J).VarOut).NameCase
                End If
            End If
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _rowValues(5), 0, _rowValues(6), _defaultAlignment, _rowValues(7), 0, _rowValues(8), 0, _reportDocument, "", 0)
        Next J

        ' Columns 5 and 6 are explicitly centred, while the block layout below uses Left
        ' alignment.
        Dim Cols() As Integer = New Integer(1) {}
        Cols(0) = 5
        Cols(1) = 6
        AutoReportModule.SetColumnJustifications(Cols, MatrixPrintHelpers.Defaults.Center, _reportDocument)
        AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
    ''' <summary>
    ''' Writes one row per subset size J, using the log-likelihood stored in _summarySteps(J) for
    ''' that size.
    ''' </summary>
    Private Sub WriteSubsetSummary(ByRef SumX As NBRegSumType, ByRef SubModel As NBSubModelType)
        Dim MinVars As Integer
        Dim R2 As Double
        Dim Deviance As Double
        Dim AIC As Double
        _rowCounter = 0
        ' Deviance and AIC are reported from size 2 when there is an intercept and from size 1
        ' without one. Smaller sizes leave those columns empty.
        MinVars = 2
        If SumX.Mdl.Intercept = 0 Then
            MinVars = 1
        End If
        For J As Integer = 1 To SumX.SSMaxVars
            If _rowCounter = 0 Then
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659230), 0, _reportDocument)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(990400) & _ccString, 0, _reportDocument, 3)
                AutoReportModule.Invoke(StringTable.ReadString(866020), 0, StringTable.ReadString(980044), 0, StringTable.ReadString(1114726), 0, "", 0, "", 0, _reportDocument)
                AutoReportModule.Invoke(StringTable.ReadString(980053), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(979461), 0, StringTable.ReadString(1114741), 0, _reportDocument)
            End If
            _rowCounter = _rowCounter + 1
            ReDim _rowValues(7)
            _rowValues(1) = J

            _rowValues(2) = ListSamples.FormatNumberValue(_summarySteps(J).LogLike, _formatStrings(6))
            ' As in the step table, R2 stays at the sentinel value when there is no intercept.
            R2 = -1.7E+308
            If SumX.Mdl.Intercept = 1 Then
                If SumX.LogLikeMax > SumX.LogLike0 Then
                    R2 = (_summarySteps(J).LogLike - SumX.LogLike0) / (SumX.LogLikeMax - SumX.LogLike0)
                Else
                    R2 = 0.0#
                End If
            End If

            _rowValues(3) = ListSamples.FormatNumberValue(R2, _formatStrings(13))

            If J >= MinVars Then
                ' Deviance is twice the gap to LogLikeMax, and AIC works out to -2·LogLike +
                ' 2·NumXs. For example, LogLike -100 with NumXs 3 and LogLikeMax -80 gives a
                ' deviance of 40 and an AIC of 206.
                Deviance = 2.0# * (SumX.LogLikeMax - _summarySteps(J).LogLike)
                AIC = -2.0# * (_summarySteps(J).LogLike - _summarySteps(J).NumXs)
                _rowValues(4) = ListSamples.FormatNumberValue(Deviance, _formatStrings(10))
                _rowValues(5) = ListSamples.FormatNumberValue(AIC, _formatStrings(11))
            End If

            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _defaultAlignment, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _rowValues(5), _defaultAlignment, _reportDocument, "", 0)
            ' The loop stops after the row for the sub-model's active predictor count, even when
            ' SSMaxVars is larger.
            If J = SubModel.NumActiveXs Then Exit For
        Next J

        AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

#End Region 'Text Files

End Class
End Namespace
