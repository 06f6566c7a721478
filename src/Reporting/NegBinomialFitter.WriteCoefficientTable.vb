' Two private report writers share the class fields _rowCounter, _rowValues, _formatStrings,
' _defaultAlignment and _reportDocument, and each fills one table through AutoReportModule.
' WriteCoefficientTable writes one row per active coefficient: its estimate, its exponentiated
' value and exponentiated bounds taken from the inverse Hessian diagonal. WriteTermTests writes
' likelihood-based rows for the intercept, for each term and for the full model. Each writer
' resets _rowCounter, writes its header block before the first row, fills _rowValues row by row,
' and ends with a footer and a keep-together layout. The value -1.7E+308 marks an unavailable cell
' or input.
Namespace Reporting

    Partial Friend NotInheritable Class NegBinomialFitter

        ''' <summary>
        ''' Rows run from index minvar to Sub_renamed.NumActiveXs, so the intercept coefficient is
        ''' left out when Data.Mdl.Intercept is 1.
        ''' </summary>
        Private Sub WriteCoefficientTable(ByRef Data As ZENDEZO.NBRegSumType, ByRef Sub_renamed As ZENDEZO.NBSubModelType)

            Dim SEP As Double
            Dim BL As Double
            Dim BU As Double
            ' The header block is keyed to _rowCounter being 0, and the loop increments it on
            ' every row, so the header is written once per table.
            _rowCounter = 0
            Dim minvar As Integer = 1
            ' With NumActiveXs = 4, an intercept flag of 1 gives rows 2 to 4, and any other flag
            ' gives rows 1 to 4.
            If (Data.Mdl.Intercept = 1) Then minvar = 2

            For i As Integer = minvar To Sub_renamed.NumActiveXs
                If _rowCounter = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659326), 0, _reportDocument)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(971145), 0, StringTable.ReadString(991094) & Data.CcStr & StringTable.ReadString(991125), 0, _reportDocument)
                    AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(1113997), 0, _reportDocument)
                    AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(980351), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _reportDocument)
                End If
                _rowCounter += 1
                ' ReDim clears the previous row's values, and only slots 1 to 5 are read
                ' afterwards.
                ReDim _rowValues(5)
                If (i = 0) Then
                    _rowValues(1) = StringTable.ReadString(579400)
                Else
                    ' IXD maps the active coefficient index to its entry in Data.Mdl.df, and that
                    ' entry supplies the row label.
                    _rowValues(1) = Data.Mdl.df(Sub_renamed.IXD(i)).Label
                End If
                _rowValues(2) = ListSamples.FormatNumberValue(Sub_renamed.Beta(i), _formatStrings(1))

                ' Coefficients above 100 are not exponentiated, and all three ratio columns get
                ' the unavailable marker instead. Large negative coefficients still pass through
                ' to Math.Exp.
                If Sub_renamed.Beta(i) > 100.0# Then
                    _rowValues(3) = -1.7E+308
                    _rowValues(4) = -1.7E+308
                    _rowValues(5) = -1.7E+308
                Else
                    _rowValues(3) = ListSamples.FormatNumberValue(Math.Exp(Sub_renamed.Beta(i)), _formatStrings(14))
                    ' The diagonal entry of the inverse Hessian is the variance used for the
                    ' interval. A zero or negative entry leaves both bounds unavailable. Example:
                    ' Beta 0.5, variance 0.04 and ZAlpha 1.96 give SE 0.2 and bounds 0.108 and
                    ' 0.892, which exponentiate to about 1.114 and 2.440.
                    SEP = Sub_renamed.HessInv(i, i)
                    If (SEP > 0) Then
                        SEP = Math.Sqrt(SEP)
                        BL = Sub_renamed.Beta(i) - Data.ZAlpha * SEP
                        BU = Sub_renamed.Beta(i) + Data.ZAlpha * SEP
                        ' Each bound is checked against 100 on its own, so one bound can be
                        ' reported while the other is marked unavailable.
                        If (BL < 100.0#) Then
                            BL = Math.Exp(BL)
                        Else
                            BL = -1.7E+308
                        End If
                        If (BU < 100.0#) Then
                            BU = Math.Exp(BU)
                        Else
                            BU = -1.7E+308
                        End If
                        _rowValues(4) = ListSamples.FormatNumberValue(BL, _formatStrings(14))
                        _rowValues(5) = ListSamples.FormatNumberValue(BU, _formatStrings(14))
                    Else
                        _rowValues(4) = -1.7E+308
                        _rowValues(5) = -1.7E+308
                    End If
                End If
                ' A label longer than Data.SkipChars is written in its own cell. The values then
                ' follow on a row with an empty first column, while shorter labels share the
                ' values row.
                If (Len(_rowValues(1)) > Data.SkipChars) Then
                    AutoReportModule.WriteCell(_rowValues(1), 0, _reportDocument, 2, False, False, "", StringTable.ReadString(50523), 0)
                    AutoReportModule.AppendValues("", 0, _rowValues(2), _defaultAlignment, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _rowValues(5), _defaultAlignment, _reportDocument, "", 0)
                Else
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _defaultAlignment, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _rowValues(5), _defaultAlignment, _reportDocument, "", 0)
                End If
            Next i

            ' Footer and layout are applied once, after every row has been appended.
            AutoReportModule.AddFooterText(StringTable.ReadString(1114054), 0, _reportDocument, 0)
            AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Builds NumTerms + 1 rows. Row 1 is the intercept row only when Data.Mdl.Intercept is 1,
        ''' the last row is the full model, and every other row is a single term.
        ''' </summary>
        Private Sub WriteTermTests(ByRef Data As ZENDEZO.NBRegSumType, ByRef Sub_renamed As ZENDEZO.NBSubModelType)

            Dim ChiLL0 As Double
            Dim ChiLLFull As Double
            Dim ChiLL As Double
            Dim DiffLogLike As Double
            Dim ProbChiX As Double
            ' Reset so the header block is emitted once, before the first row.
            _rowCounter = 0
            For model_subscript As Integer = 1 To Data.Mdl.NumTerms + 1
                If (_rowCounter = 0) Then
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659415), 0, _reportDocument)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(990086), 0, "", 0, _reportDocument)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1114153), 0, "", 0, _reportDocument)
                    AutoReportModule.Invoke(StringTable.ReadString(583595), 0, "", 0, "", 0, StringTable.ReadString(979751), 0, "", 0, _reportDocument)
                    AutoReportModule.Invoke(StringTable.ReadString(1114174), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(979461), 0, StringTable.ReadString(990124), 0, StringTable.ReadString(828110), 0, _reportDocument)
                End If
                _rowCounter += 1
                ' Six slots are allocated. Columns 4 and 5 are filled only for term rows, so the
                ' intercept and full-model rows leave them empty.
                ReDim _rowValues(6)
                If (model_subscript = 1) And (Data.Mdl.Intercept = 1) Then
                    _termDf = Data.Mdl.Terms(model_subscript).NumDF
                    _rowValues(1) = StringTable.ReadString(1114185)
                    _rowValues(2) = _termDf
                    ChiLL0 = -1.7E+308
                    ' The statistic is computed only when neither log-likelihood carries the
                    ' unavailable marker. Example: LogLikeMax -100 and LogLike0 -130 give 60.
                    If (Not (Data.LogLikeMax = -1.7E+308)) And (Not (Data.LogLike0 = -1.7E+308)) Then
                        ChiLL0 = 2.0# * (Data.LogLikeMax - Data.LogLike0)
                    End If
                    _rowValues(3) = ListSamples.FormatNumberValue(ChiLL0, _formatStrings(10))
                ElseIf (model_subscript = Data.Mdl.NumTerms + 1) Then
                    _rowValues(1) = StringTable.ReadString(1114214)
                    ' The full-model row uses the count of active coefficients as its degrees of
                    ' freedom instead of a term's NumDF.
                    _termDf = Sub_renamed.NumActiveXs
                    _rowValues(2) = _termDf
                    ChiLLFull = -1.7E+308
                    If (Not (Data.LogLikeMax = -1.7E+308)) And (Not (Data.LogLike = -1.7E+308)) Then
                        ChiLLFull = 2.0# * (Data.LogLikeMax - Data.LogLike)
                    End If
                    _rowValues(3) = ListSamples.FormatNumberValue(ChiLLFull, _formatStrings(10))
                Else
                    _termDf = Data.Mdl.Terms(model_subscript).NumDF
                    _rowValues(1) = Data.Mdl.Terms(model_subscript).NameCase
                    _rowValues(2) = _termDf
                    DiffLogLike = -1.7E+308
                    ' Same marker guard as the other rows, here using the term's own LogLike.
                    If (Not (Data.LogLikeMax = -1.7E+308)) And (Not (Data.Mdl.Terms(model_subscript).LogLike = -1.7E+308)) Then
                        DiffLogLike = 2.0# * (Data.LogLikeMax - Data.Mdl.Terms(model_subscript).LogLike)
                    End If
                    _rowValues(3) = ListSamples.FormatNumberValue(DiffLogLike, _formatStrings(10))
                    ' The absolute difference makes the statistic non-negative whichever
                    ' log-likelihood is larger. Example: term LogLike -125 and model LogLike -120
                    ' give 10.
                    ChiLL = 2.0# * Math.Abs(Data.Mdl.Terms(model_subscript).LogLike - Data.LogLike)
                    ' The reported probability is the upper tail: one minus the value ChiSquareCdf
                    ' returns for the statistic and the term's degrees of freedom.
                    ProbChiX = 1.0# - DistributionFunctions.ChiSquareCdf(ChiLL, _termDf)
                    _rowValues(4) = ListSamples.FormatNumberValue(ChiLL, _formatStrings(3))
                    _rowValues(5) = ListSamples.FormatNumberValue(ProbChiX, _formatStrings(5))
                End If
                If (Len(_rowValues(1)) > Data.SkipChars) Then
                    AutoReportModule.WriteCell(_rowValues(1), 0, _reportDocument, 2, False, False, "", StringTable.ReadString(50523), 0)
                    AutoReportModule.AppendValues("", 0, _rowValues(2), 0, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _rowValues(5), _defaultAlignment, _rowValues(6), _defaultAlignment, _reportDocument, "", 0)
                Else
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _defaultAlignment, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _rowValues(5), _defaultAlignment, _rowValues(6), _defaultAlignment, _reportDocument, "", 0)
                End If
            Next model_subscript

            ' The footer text is staged in _rowValues(1) after the last row has been written.
            _rowValues(1) = StringTable.ReadString(1114239)
            AutoReportModule.AddFooterText(_rowValues(1), 0, _reportDocument, 0)
            AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
