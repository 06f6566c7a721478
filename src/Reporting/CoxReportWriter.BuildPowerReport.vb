' Builds the power section of a Cox model report. It writes a title, a description of the two
' compared levels and a hypothesis block, then a table for one coefficient: its hazard ratio,
' interval, z statistic, p value and a verdict. _defaultCount picks the layout. Modes 421 and 422
' give one one-sided test against _logReference, in the direction set by _alternativeHypothesis.
' Mode 423 gives one test against _significance, one against _epsilon, and a combined row. All
' output goes to _heResult through AutoReportModule, and intermediate results are stored in class
' fields rather than locals.
Namespace Reporting
Partial Friend NotInheritable Class CoxReportWriter

    ''' <summary>
    ''' Reads _parameters, _coxModel, _formats and _interactions, so these must be filled before the
    ''' call.
    ''' </summary>
    Private Sub BuildPowerReport()

        Dim alphaText As String
        Dim firstLevel As String
        Dim secondLevel As String
        Dim comparisonText As String
        Dim hypothesisText As String
        Dim headerText As String
        ' Initializations
        Dim Rpt As Reporting2.RulerType
        ' Resets the printed counter and writes the section list before anything else is appended
        ' to _heResult.
        _printedCount = 0
        Call AutoReportModule.WriteSectionList(7, 7, _sectionCount2, _sections)
        ' _logCap is ln(10000), about 9.2103. A log value at or above it is not exponentiated;
        ' 10000 is stored instead and later shown as a fixed string.
        _logCap = Math.Log(10000)
        ' The examined term sits directly after the covariates, so with 2 covariates _activeIndex
        ' is 3. It indexes both B and the diagonal of Var.
        _activeIndex = _parameters.CovariateCount + 1
        Call ChartHelpers.PollForCancel()
        alphaText = StringTable.ReadString(918874) & Format(_parameters.Alpha, "") & StringTable.ReadString(244240)
        firstLevel = ListSamples.Quote(ProcDataHelpers.FormatValue(_parameters.ModelKind.Cat(1).C(1), _interactions(1)), False)
        secondLevel = ListSamples.Quote(ProcDataHelpers.FormatValue(_parameters.ModelKind.Cat(1).C(2), _interactions(1)), False)
        ' When the term's first level value is 2, the two category labels are swapped, so the
        ' comparison reads second level against first; otherwise it reads first against second.
        If _parameters.ModelKind.df(_activeIndex).Lvl(1) = 2 Then
            comparisonText = StringTable.ReadString(992696) & _parameters.ModelKind.df(_activeIndex).NameVars(1) & StringTable.ReadString(241810) & secondLevel & StringTable.ReadString(992711) & _parameters.ModelKind.df(_activeIndex).NameVars(1) & StringTable.ReadString(241810) & firstLevel & StringTable.ReadString(37224)
        Else
            comparisonText = StringTable.ReadString(992696) & _parameters.ModelKind.df(_activeIndex).NameVars(1) & StringTable.ReadString(241810) & firstLevel & StringTable.ReadString(992711) & _parameters.ModelKind.df(_activeIndex).NameVars(1) & StringTable.ReadString(241810) & secondLevel & StringTable.ReadString(37224)
        End If

        ' Each mode writes its own title followed by the comparison line. Mode 423 puts a
        ' different lead-in string before the comparison.
        Select Case _defaultCount

            Case 421
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(668918), 0, _heResult)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992734) & comparisonText, 0, _heResult, 3)
                ' The covariate note and the group note are added only when _defaultIndex is
                ' nonzero, and each only when there are covariates or more than one group.
                If _defaultIndex <> 0 Then
                    If _parameters.CovariateCount > 0 Then Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992775), 0, _notes, 0, _heResult, 3)
                    If _parameters.GroupCount > 1 Then Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992822), 0, _description, 0, _heResult, 3)
                End If
                ' The direction picks the hypothesis strings. hypothesisText keeps the label that
                ' later becomes the first cell of the result row. For any other direction nothing
                ' is written and hypothesisText stays empty.
                Select Case _alternativeHypothesis
                    Case ZENDEZO.Enums._AlternativeHypo.GreaterThan
                        Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992877), 0, _heResult, 3)
                        Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992928), 0, StringTable.ReadString(992983) & Format(_logReference, ""), 0, _heResult, 3)
                        hypothesisText = StringTable.ReadString(992983) & Format(_logReference, "")
                    Case ZENDEZO.Enums._AlternativeHypo.LessThan
                        Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992994), 0, _heResult, 3)
                        Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992928), 0, StringTable.ReadString(993043) & Format(_logReference, ""), 0, _heResult, 3)
                        hypothesisText = StringTable.ReadString(993043) & Format(_logReference, "")
                End Select
                headerText = StringTable.ReadString(993054)
            ' Mode 422 follows the same steps as 421 but uses its own title, hypothesis lead-in
            ' and column header.
            Case 422
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(993085), 0, _heResult)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992734) & comparisonText, 0, _heResult, 3)
                If _defaultIndex <> 0 Then
                    If _parameters.CovariateCount > 0 Then Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992775), 0, _notes, 0, _heResult, 3)
                    If _parameters.GroupCount > 1 Then Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992822), 0, _description, 0, _heResult, 3)
                End If
                Select Case _alternativeHypothesis
                    Case ZENDEZO.Enums._AlternativeHypo.GreaterThan
                        Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992877), 0, _heResult, 3)
                        Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(993241), 0, StringTable.ReadString(992983) & Format(_logReference, ""), 0, _heResult, 3)
                        hypothesisText = StringTable.ReadString(992983) & Format(_logReference, "")
                    Case ZENDEZO.Enums._AlternativeHypo.LessThan
                        Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992994), 0, _heResult, 3)
                        Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(993241), 0, StringTable.ReadString(993043) & Format(_logReference, ""), 0, _heResult, 3)
                        hypothesisText = StringTable.ReadString(993043) & Format(_logReference, "")
                End Select
                headerText = StringTable.ReadString(993288)
            Case 423
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(993311), 0, _heResult)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(993473) & comparisonText, 0, _heResult, 3)
                If _defaultIndex <> 0 Then
                    If _parameters.CovariateCount > 0 Then Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992775), 0, _notes, 0, _heResult, 3)
                    If _parameters.GroupCount > 1 Then Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(992822), 0, _description, 0, _heResult, 3)
                End If
                ' Mode 423 states both bounds, _significance then _epsilon, in place of a single
                ' reference value.
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(993484), 0, Format(_significance, "") & StringTable.ReadString(993531) & Format(_epsilon, ""), 0, _heResult, 3)
                headerText = StringTable.ReadString(822485)
        End Select

        ' Mode 423 has an extra leading column for the row label. It therefore needs eight tab
        ' stops and an eight-cell row, where the one-sided modes use seven.
        If _defaultCount = 423 Then
            Call AutoReportModule.SetEightTabs(Rpt, 8, 0.5, 1.7, 3.4, 4.2, 5, 5.8, 6.5, 6.7, 0, 0, 1, 1, 1, 1, 1, 0)
            Call AutoReportModule.ApplyRulerJustifications(Rpt, _heResult)
            Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(938649), 0, StringTable.ReadString(991094) & _hypothesisName & StringTable.ReadString(991125), 0, "", 0, "", 0, "", 0, "", 0, _heResult)
            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(823507), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(993548), 0, "", 0, StringTable.ReadString(993589), 0, "", 0, headerText, 0, _heResult)
            Call AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(823530), 0, StringTable.ReadString(993624), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(828110), 0, alphaText, 0, _heResult)

            ' exp(B) is computed only when B is below the cap. For example, B = 0.5 gives about
            ' 1.6487, while B = 12 stores 10000.
            If _coxModel.B(_activeIndex) < _logCap Then
                _expValue = Math.Exp(_coxModel.B(_activeIndex))
            Else
                _expValue = 10000
            End If
            ' The standard error is the square root of the variance diagonal entry; Abs keeps a
            ' slightly negative entry from giving NaN. For example, Var = 0.04 gives 0.2.
            _offset = Math.Sqrt(Math.Abs(_coxModel.Var(_activeIndex, _activeIndex)))
            ' The interval on the log scale is B ± _maximumEffect·SE. With B = 0.5, SE = 0.2 and
            ' _maximumEffect = 1.96 it runs from 0.108 to 0.892, which exponentiate to about 1.114
            ' and 2.440.
            _beta = _coxModel.B(_activeIndex) - _maximumEffect * _offset
            _power = _coxModel.B(_activeIndex) + _maximumEffect * _offset
            If _beta < _logCap Then
                _expLowerBound = Math.Exp(_beta)
            Else
                _expLowerBound = 10000
            End If
            If _power < _logCap Then
                _expUpperBound = Math.Exp(_power)
            Else
                _expUpperBound = 10000
            End If

            ' A zero standard error leaves no z to form. Every statistic is then set to -1.7E+308,
            ' and the matching cells are left blank.
            If _offset > 0.0# Then
                ' Each bound gets its own z on the log scale, z = (B − ln bound)/SE. With B = 0,
                ' SE = 0.1 and _significance = 0.8, z ≈ 0.2231/0.1 = 2.231 and the upper-tail p ≈
                ' 0.0128. With _epsilon = 1.25, z ≈ −2.231 and the lower-tail p ≈ 0.0128.
                _lowerLimit = (_coxModel.B(_activeIndex) - Math.Log(_significance)) / _offset
                _stepSize = (_coxModel.B(_activeIndex) - Math.Log(_epsilon)) / _offset
                _upperLimit = 1 - DistributionFunctions.NormalCdf(_lowerLimit)
                _priorWeight = DistributionFunctions.NormalCdf(_stepSize)
            Else
                _lowerLimit = -1.7E+308
                _upperLimit = -1.7E+308
                _stepSize = -1.7E+308
                _priorWeight = -1.7E+308
            End If

            ' ReDim without Preserve creates fresh cells set to Nothing. Slots 1 to 8 are used and
            ' slot 0 is ignored.
            ReDim _rowValues(8)

            ' Columns 3 to 5 hold the ratio and its interval. They are filled once here and reused
            ' unchanged by the next two rows.
            If _expValue = 10000 Then _rowValues(3) = StringTable.ReadString(980370) Else _rowValues(3) = ListSamples.FormatNumberValue(_expValue, _formats(7))
            If _expLowerBound = 10000 Then _rowValues(4) = StringTable.ReadString(980370) Else _rowValues(4) = ListSamples.FormatNumberValue(_expLowerBound, _formats(7))
            If _expUpperBound = 10000 Then _rowValues(5) = StringTable.ReadString(980370) Else _rowValues(5) = ListSamples.FormatNumberValue(_expUpperBound, _formats(7))
            _rowValues(1) = StringTable.ReadString(993631)
            _rowValues(2) = StringTable.ReadString(992983) & Format(_significance, "")
            ' The verdict column compares each p value with _parameters.Alpha and shows one of two
            ' fixed strings.
            If _lowerLimit <> -1.7E+308 Then
                _rowValues(6) = ListSamples.FormatNumberValue(_lowerLimit, _formats(3))
            Else
                _rowValues(6) = ""
            End If
            If _upperLimit <> -1.7E+308 Then
                _rowValues(7) = ListSamples.FormatNumberValue(_upperLimit, _formats(5))
                If _upperLimit < _parameters.Alpha Then _rowValues(8) = StringTable.ReadString(202321) Else _rowValues(8) = StringTable.ReadString(202328)
            Else
                _rowValues(7) = ""
                _rowValues(8) = ""
            End If
            Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _rowValues(8), ValuePrecision, _heResult, "", 0)

            ' The second row tests against _epsilon using the lower tail. Only the label, the
            ' bound and columns 6 to 8 change from the first row.
            _rowValues(1) = StringTable.ReadString(993660)
            _rowValues(2) = StringTable.ReadString(993043) & Format(_epsilon, "")
            If _stepSize <> -1.7E+308 Then
                _rowValues(6) = ListSamples.FormatNumberValue(_stepSize, _formats(3))
            Else
                _rowValues(6) = ""
            End If
            If _priorWeight <> -1.7E+308 Then
                _rowValues(7) = ListSamples.FormatNumberValue(_priorWeight, _formats(5))
                If _priorWeight < _parameters.Alpha Then _rowValues(8) = StringTable.ReadString(202321) Else _rowValues(8) = StringTable.ReadString(202328)
            Else
                _rowValues(7) = ""
                _rowValues(8) = ""
            End If
            Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _rowValues(8), ValuePrecision, _heResult, "", 0)

            ' The third row combines the two p values through SpecialFunctions.Add. It has no z,
            ' so column 6 is cleared, and columns 7 and 8 are blank when either p value was not
            ' computed.
            _rowValues(1) = StringTable.ReadString(993689)
            _rowValues(2) = Format(_significance, "") & StringTable.ReadString(993531) & Format(_epsilon, "")
            _rowValues(6) = ""
            If _upperLimit <> -1.7E+308 And _priorWeight <> -1.7E+308 Then
                _rowValues(7) = ListSamples.FormatNumberValue(SpecialFunctions.Add(_upperLimit, _priorWeight), _formats(5))
                If SpecialFunctions.Add(_upperLimit, _priorWeight) < _parameters.Alpha Then _rowValues(8) = StringTable.ReadString(202321) Else _rowValues(8) = StringTable.ReadString(202328)
            Else
                _rowValues(7) = ""
                _rowValues(8) = ""
            End If
            Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _rowValues(8), ValuePrecision, _heResult, "", 0)
        Else
            ' The one-sided layout uses seven tab stops, and header rows are written only for
            ' modes 421 and 422.
            Call AutoReportModule.SetTabs(Rpt, 7, 0.5, 2.2, 3.2, 4.2, 5, 5.8, 6, 0, 1, 1, 1, 1, 1, 0)
            Call AutoReportModule.ApplyRulerJustifications(Rpt, _heResult)
            Select Case _defaultCount
                Case 421
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(938649), 0, StringTable.ReadString(991094) & _hypothesisName & StringTable.ReadString(991125), 0, "", 0, "", 0, "", 0, StringTable.ReadString(993712), 0, _heResult)
                    Call AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(993548), 0, "", 0, StringTable.ReadString(993589), 0, "", 0, headerText, 0, _heResult)
                    Call AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(993624), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(828110), 0, alphaText, 0, _heResult)
                Case 422
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(938649), 0, StringTable.ReadString(991094) & _hypothesisName & StringTable.ReadString(991125), 0, "", 0, "", 0, "", 0, StringTable.ReadString(993712), 0, _heResult)
                    Call AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(993548), 0, "", 0, StringTable.ReadString(993589), 0, "", 0, headerText, 0, _heResult)
                    Call AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(993624), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(828110), 0, alphaText, 0, _heResult)
            End Select

            ' Computes the ratio, standard error and interval the same way as in mode 423.
            If _coxModel.B(_activeIndex) < _logCap Then
                _expValue = Math.Exp(_coxModel.B(_activeIndex))
            Else
                _expValue = 10000
            End If
            _offset = Math.Sqrt(Math.Abs(_coxModel.Var(_activeIndex, _activeIndex)))
            _beta = _coxModel.B(_activeIndex) - _maximumEffect * _offset
            _power = _coxModel.B(_activeIndex) + _maximumEffect * _offset
            If _beta < _logCap Then
                _expLowerBound = Math.Exp(_beta)
            Else
                _expLowerBound = 10000
            End If
            If _power < _logCap Then
                _expUpperBound = Math.Exp(_power)
            Else
                _expUpperBound = 10000
            End If

            If _offset > 0.0# Then
                ' A single z is taken against _logReference; GreaterThan uses the upper tail and
                ' LessThan the lower. For example, B = 0.5, SE = 0.2 and _logReference = 1 give z
                ' = 2.5, and GreaterThan gives p ≈ 0.0062.
                _defaultScale = (_coxModel.B(_activeIndex) - Math.Log(_logReference)) / _offset
                Select Case _alternativeHypothesis
                    Case ZENDEZO.Enums._AlternativeHypo.GreaterThan
                        _defaultOffset = 1 - DistributionFunctions.NormalCdf(_defaultScale)
                    Case ZENDEZO.Enums._AlternativeHypo.LessThan
                        _defaultOffset = DistributionFunctions.NormalCdf(_defaultScale)
                End Select
            Else
                _defaultScale = -1.7E+308
                _defaultOffset = -1.7E+308
            End If

            ' Seven cells: the hypothesis label first, then ratio, interval, z, p and verdict.
            ' Cells 5 to 7 stay Nothing when the statistics were not computed.
            ReDim _rowValues(7)
            _rowValues(1) = hypothesisText
            If _expValue = 10000 Then _rowValues(2) = StringTable.ReadString(980370) Else _rowValues(2) = ListSamples.FormatNumberValue(_expValue, _formats(7))
            If _expLowerBound = 10000 Then _rowValues(3) = StringTable.ReadString(980370) Else _rowValues(3) = ListSamples.FormatNumberValue(_expLowerBound, _formats(7))
            If _expUpperBound = 10000 Then _rowValues(4) = StringTable.ReadString(980370) Else _rowValues(4) = ListSamples.FormatNumberValue(_expUpperBound, _formats(7))
            If _defaultScale <> -1.7E+308 Then
                _rowValues(5) = ListSamples.FormatNumberValue(_defaultScale, _formats(3))
            End If
            If _defaultOffset <> -1.7E+308 Then
                _rowValues(6) = ListSamples.FormatNumberValue(_defaultOffset, _formats(5))
                If _defaultOffset < _parameters.Alpha Then _rowValues(7) = StringTable.ReadString(202321) Else _rowValues(7) = StringTable.ReadString(202328)
            End If
            Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _heResult, "", 0)

        End If

        ' The footer and the keep-together layout are applied in both branches, after the table is
        ' complete.
        Call AutoReportModule.AddFooterText(StringTable.ReadString(993729), 0, _heResult, 3)

        Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
