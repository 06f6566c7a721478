Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend Class ReportBuilder10


#Region "   Reports: Three-Sample T-Tests"

  ''' <summary>
  ''' Reads the two-sample summary statistics and report options from the panel, then runs the
  ''' t-tests at the hypothesized difference and at both bounds. It writes each report whose panel
  ''' switch is nonzero into _currentDocument, in a fixed order.
  ''' </summary>
  Friend Sub Calculate(ByRef procedureId As Integer, ByRef panelObjects As Reporting2.PanelObjType(), ByRef panelForm As ZENDEZO.PanelFrm)

    _panelObjects = panelObjects
    _panelForm = panelForm

    AutoReportModule.InitRuler(_currentDocument.TitleRuler)

    Cursor.Current = Cursors.WaitCursor
    GlobalSettings.UpdateErrorCode = 0
    ' This must be set before the patterns below are built, because it is passed to
    ' BuildPatternForLevel and also as the per-value argument in many AppendValues calls.
    _fontSize = 2
    ' From here on, any runtime error jumps to ErrorTrap. The cursor and output view are then
    ' restored through Finish.
    On Error GoTo ErrorTrap

    'This call clears abort flag and displays wait screen
    StringTables2.LoadStringTable(procedureId, _labels)

    'Retrieve values from panel
    _yAxisLabel = ListSamples.BuildPatternForLevel(_panelObjects(17).V(0), _fontSize)
    _xAxisLabel = ListSamples.BuildPatternForLevel(_panelObjects(18).V(0), _fontSize)
    _legendText = ListSamples.BuildPatternForLevel(_panelObjects(19).V(0), _fontSize)
    _commentText = ListSamples.BuildPatternForLevel(_panelObjects(44).V(0), _fontSize)
    ' Entries 29 to 43 are read as numbers. Most are report switches, where nonzero enables the
    ' matching block below. _startRow (31) selects the interval sidedness and _endColumn (36)
    ' selects which hypothesis rows are written.
    _rowHeight = _panelObjects(29).V(0)
    _columnWidth = _panelObjects(30).V(0)
    _startRow = _panelObjects(31).V(0)
    _endRow = _panelObjects(32).V(0)
    _startColumn = _panelObjects(33).V(0)
    _endColumn = _panelObjects(36).V(0)
    _fontWeight = _panelObjects(37).V(0)
    _alignment = _panelObjects(38).V(0)
    _sortOrder = _panelObjects(39).V(0)
    _decimalPlaces = _panelObjects(40).V(0)
    _precision = _panelObjects(41).V(0)
    _tickCount = _panelObjects(42).V(0)
    _colorIndex = _panelObjects(43).V(0)

    'Determine fixed bounds
    If Len(_panelObjects(10).V(0)) > 0 Then
      ' Abs makes the first bound non-negative. Only the second bound can be entered as a negative
      ' value.
      _baselineValue = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(10).V(0)))
      If Len(Trim(_panelObjects(11).V(0))) > 0 Then
        _ratio = SpecialFunctions.ToDouble2(_panelObjects(11).V(0))
      Else
        ' With no second bound the lower bound mirrors the first. Entering 3 gives 3 and -3.
        _ratio = -_baselineValue
      End If
      ' After this step _baselineValue holds the larger bound and _ratio the smaller. The B report
      ' relies on that order: _ratio is the lower limit and _baselineValue the upper.
      If _baselineValue < _ratio Then SpecialFunctions.Swap(_baselineValue, _ratio)
      ' Equal bounds would give a zero-width range, so the lower one is mirrored about zero.
      ' Entering 2 and 2 gives an upper bound of 2 and a lower bound of -2.
      If _baselineValue = _ratio Then
        _baselineValue = Math.Abs(_baselineValue)
        _ratio = -_baselineValue
      End If
      ' Both bounds zero, for example 0 with the second field empty, falls back to an upper bound
      ' of 1 and a lower bound of -1.
      If _baselineValue = 0.0# And _ratio = 0.0# Then
        _baselineValue = 1
        _ratio = -1
      End If
    Else
      ' Without a first bound there is no range to test, so the B report switch is cleared even if
      ' it was ticked.
      _tickCount = 0
    End If

    _scaleFactor = SpecialFunctions.ToDouble2(_panelObjects(9).V(0))
    ' The panel entry is a percentage and the alpha is its complement. 95 gives 0.05. An entry of
    ' 0 or 100, or one past either end, falls outside (0, 1) and uses 0.05.
    _bottomMargin = 1.0# - SpecialFunctions.ToDouble2(_panelObjects(20).V(0)) / 100.0#
    If _bottomMargin <= 0.0# Or _bottomMargin >= 1.0# Then _bottomMargin = 0.05
    ' The raw percentage, such as 95, is kept separately because the table headings below
    ' concatenate it as text.
    _fileName = SpecialFunctions.ToDouble2(_panelObjects(20).V(0))
    ' This level is read directly as a fraction such as 0.05, with no percent conversion. The
    ' power, B and Z reports compare their probabilities against it.
    _topMargin = SpecialFunctions.ToDouble2(_panelObjects(21).V(0))
    If _topMargin <= 0.0# Or _topMargin >= 1.0# Then _topMargin = 0.05

    AutoReportModule.ResetDocumentState(_currentDocument)

    GlobalSettings.CurrentSheetFormat.ExtraRows = 100

    'Retrieve summary statistics for sample 1
    _meanResultOne.Alpha = _bottomMargin
    ' Abs turns a negative count into a positive one. The same rule applies to the SD and SE
    ' entries below.
    _meanResultOne.N = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(1).V(0)))
    _meanResultOne.Mean = SpecialFunctions.ToDouble2(_panelObjects(2).V(0))
    ' The SD, SE and sum of squares are assigned only when N exceeds 1, since N - 1 degrees of
    ' freedom must be positive.
    If _meanResultOne.N > 1.0# Then
      ' These hold string lengths, and under Option Strict Off a nonzero length tests as True. An
      ' entered SD therefore wins over an entered SE when both are given.
      _itemIndex = Len(Trim(_panelObjects(3).V(0)))
      _lineIndex = Len(Trim(_panelObjects(4).V(0)))
      If _itemIndex Then
        ' With SD 4 and N 16, the SE is 4 / 4 = 1.
        _meanResultOne.StdDev = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(3).V(0)))
        _meanResultOne.SE = _meanResultOne.StdDev / Math.Sqrt(_meanResultOne.N)
      ElseIf _lineIndex Then
        _meanResultOne.SE = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(4).V(0)))
        ' With SE 1 and N 16, the SD is 1 * 4 = 4.
        _meanResultOne.StdDev = _meanResultOne.SE * Math.Sqrt(_meanResultOne.N)
      Else
        _meanResultOne.SE = 0.0#
        _meanResultOne.StdDev = 0.0#
      End If
      ' This equals SD squared times (N - 1). With SD 4 and N 16 it is 16 * 15 = 240.
      _meanResultOne.SumSquares = (_meanResultOne.StdDev * Math.Sqrt(_meanResultOne.N - 1.0#)) ^ 2.0#
    End If

    'Retrieve summary statistics for sample 2
    _meanResultTwo.Alpha = _bottomMargin
    ' Sample 2 follows the same rules as sample 1 with panel entries 5 to 8.
    _meanResultTwo.N = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(5).V(0)))
    _meanResultTwo.Mean = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
    If _meanResultTwo.N > 1.0# Then
      _itemIndex = Len(Trim(_panelObjects(7).V(0)))
      _lineIndex = Len(Trim(_panelObjects(8).V(0)))
      If _itemIndex Then
        _meanResultTwo.StdDev = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(7).V(0)))
        _meanResultTwo.SE = _meanResultTwo.StdDev / Math.Sqrt(_meanResultTwo.N)
      ElseIf _lineIndex Then
        _meanResultTwo.SE = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(8).V(0)))
        _meanResultTwo.StdDev = _meanResultTwo.SE * Math.Sqrt(_meanResultTwo.N)
      Else
        _meanResultTwo.SE = 0.0#
        _meanResultTwo.StdDev = 0.0#
      End If
      _meanResultTwo.SumSquares = (_meanResultTwo.StdDev * Math.Sqrt(_meanResultTwo.N - 1.0#)) ^ 2.0#
    End If

    'Compute other statistics
    MultiGroupAnalysis.ComputeMeanInterval(_meanResultOne)
    MultiGroupAnalysis.ComputeMeanInterval(_meanResultTwo)

    'Compute unconstrained t reports
    _tTestPrimary.Equal.HypoValue = _scaleFactor
    _tTestPrimary.Equal.Alpha = _bottomMargin
    _tTestPrimary.Unequal.HypoValue = _scaleFactor
    _tTestPrimary.Unequal.Alpha = _bottomMargin
    ' The two sample SDs are held in these fields and passed to every TwoMeansTTest call. The Z
    ' report later prints them as its second and third columns.
    _offsetY = _meanResultOne.StdDev
    _minValue = _meanResultTwo.StdDev
    MultiGroupAnalysis.TwoMeansTTest(_meanResultOne, _meanResultTwo, _tTestPrimary, _startRow, _bottomMargin, _offsetY, _minValue)
    ' These assignments must follow the primary test, so the secondary and tertiary results start
    ' from its computed values. Their hypothesized values and alphas are then overwritten for the
    ' bound tests.
    _tTestSecondary = _tTestPrimary
    _tTestTertiary = _tTestPrimary

    'Adjust reports for right-tailed and left-tailed bounds
    _tTestSecondary.Equal.HypoValue = _baselineValue
    _tTestSecondary.Unequal.HypoValue = _baselineValue
    _tTestTertiary.Equal.HypoValue = _ratio
    _tTestTertiary.Unequal.HypoValue = _ratio
    ' The doubling must come first, because the three lines after it copy their alpha from this
    ' field. With an alpha of 0.05, each one-sided bound test then runs at 0.10.
    _tTestTertiary.Equal.Alpha = _tTestTertiary.Equal.Alpha * 2.0#
    ' The unequal-variance bound tests take the doubled equal-variance alpha, so both variants of
    ' the bound tests share one level.
    _tTestTertiary.Unequal.Alpha = _tTestTertiary.Equal.Alpha
    _tTestSecondary.Equal.Alpha = _tTestTertiary.Equal.Alpha
    _tTestSecondary.Unequal.Alpha = _tTestTertiary.Equal.Alpha
    ' The bound tests are rerun with their own hypothesized value and alpha. _tTestSecondary tests
    ' against the upper bound and _tTestTertiary against the lower bound.
    MultiGroupAnalysis.TwoMeansTTest(_meanResultOne, _meanResultTwo, _tTestSecondary, _startRow, _bottomMargin, _offsetY, _minValue)
    MultiGroupAnalysis.TwoMeansTTest(_meanResultOne, _meanResultTwo, _tTestTertiary, _startRow, _bottomMargin, _offsetY, _minValue)

    'Print heading
    With _panelForm
      StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(824048))
    End With

    'Write summary statistics and assumptions report
    If _rowHeight Then
      SetTitle(8)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(839360), 0, _currentDocument)
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1398139) & _fileName & StringTable.ReadString(1207072), 0, "", 0, _currentDocument)
      AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(112786), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, _currentDocument)
      ReDim _values(7)
      _values(1) = StringTable.ReadString(28406)
      _values(2) = _meanResultOne.N
      _values(3) = ListSamples.FormatNumberValue(_meanResultOne.Mean, _yAxisLabel)
      _values(4) = ListSamples.FormatNumberValue(_meanResultOne.StdDev, _commentText)
      _values(5) = ListSamples.FormatNumberValue(_meanResultOne.SE, _commentText)
      _values(6) = ListSamples.FormatNumberValue(_meanResultOne.LCL, _yAxisLabel)
      _values(7) = ListSamples.FormatNumberValue(_meanResultOne.UCL, _yAxisLabel)
      AutoReportModule.AppendValues(_values(1), 0, _values(2), _fontSize, _values(3), _fontSize, _values(4), _fontSize, _values(5), _fontSize, _values(6), _fontSize, _values(7), _fontSize, _currentDocument, "", 0)
      ReDim _values(7)
      _values(1) = StringTable.ReadString(20632)
      _values(2) = _meanResultTwo.N
      _values(3) = ListSamples.FormatNumberValue(_meanResultTwo.Mean, _yAxisLabel)
      _values(4) = ListSamples.FormatNumberValue(_meanResultTwo.StdDev, _commentText)
      _values(5) = ListSamples.FormatNumberValue(_meanResultTwo.SE, _commentText)
      _values(6) = ListSamples.FormatNumberValue(_meanResultTwo.LCL, _yAxisLabel)
      _values(7) = ListSamples.FormatNumberValue(_meanResultTwo.UCL, _yAxisLabel)
      AutoReportModule.AppendValues(_values(1), 0, _values(2), _fontSize, _values(3), _fontSize, _values(4), _fontSize, _values(5), _fontSize, _values(6), _fontSize, _values(7), _fontSize, _currentDocument, "", 0)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If

    'Write equal variance t-report
    If _columnWidth Then
      SetTitle(8)
      ' The title must match the limit selection at the Select Case below, which branches on the
      ' same value.
      Select Case _startRow
        Case 0 : AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1397749), 0, _currentDocument)
        Case 1 : AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1397832), 0, _currentDocument)
        Case Else : AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1397927), 0, _currentDocument)
      End Select
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, _fileName & StringTable.ReadString(29421), 0, _fileName & StringTable.ReadString(29421), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(423052), 0, "", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(1209351), 0, StringTable.ReadString(1209364), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(826312), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(994286), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(834020), 0, _currentDocument)
      ReDim _values(8)
      _values(1) = StringTable.ReadString(837536)
      _values(2) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.df, StringTable.ReadString(5922))
      _values(3) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Diff, _yAxisLabel)
      _values(4) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.StdDev, _commentText)
      _values(5) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.SE, _commentText)
      _values(6) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.TAlpha, _legendText)
      ' The limits shown follow _startRow in the same way as the title above. 0 shows both limits,
      ' 1 replaces the lower limit with a fixed table entry, and any other value replaces the
      ' upper limit.
      Select Case _startRow
        Case 0
          _values(7) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.LCL, _yAxisLabel)
          _values(8) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.UCL, _yAxisLabel)
        Case 1
          _values(7) = StringTable.ReadString(167297)
          _values(8) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.UCL, _yAxisLabel)
        Case Else
          _values(7) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.LCL, _yAxisLabel)
          _values(8) = StringTable.ReadString(167297)
      End Select
      AutoReportModule.AppendValues(_values(1), 0, _values(2), 0, _values(3), 0, _values(5), 0, _values(6), 0, _values(7), 0, _values(8), 0, _currentDocument, "", 0)
      ReDim _values(8)
      _values(1) = StringTable.ReadString(837569)
      _values(2) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.df, StringTable.ReadString(560258))
      _values(3) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Diff, _yAxisLabel)
      _values(4) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.StdDev, _commentText)
      _values(5) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.SE, _commentText)
      _values(6) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.TAlpha, _legendText)
      Select Case _startRow
        Case 0
          _values(7) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.LCL, _yAxisLabel)
          _values(8) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.UCL, _yAxisLabel)
        Case 1
          _values(7) = StringTable.ReadString(167297)
          _values(8) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.UCL, _yAxisLabel)
        Case Else
          _values(7) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.LCL, _yAxisLabel)
          _values(8) = StringTable.ReadString(167297)
      End Select
      AutoReportModule.AppendValues(_values(1), 0, _values(2), 0, _values(3), 0, _values(5), 0, _values(6), 0, _values(7), 0, _values(8), 0, _currentDocument, "", 0)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                  AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If

    'Write equal variance F-report
    If _endRow Then
      SetTitle(8)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(839626), 0, _currentDocument)
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1398139) & _fileName & StringTable.ReadString(1207787), 0, "", 0, _currentDocument)
      AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(865845), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, _currentDocument)
      ReDim _values(7)
      _values(1) = StringTable.ReadString(28406)
      _values(2) = ListSamples.FormatNumberValue(_meanResultOne.N, StringTable.ReadString(5922))
      _values(3) = ListSamples.FormatNumberValue(_meanResultOne.Mean, _yAxisLabel)
      _values(4) = ListSamples.FormatNumberValue(_meanResultOne.StdDev, _commentText)
      _values(5) = ListSamples.FormatNumberValue(_meanResultOne.SE, _commentText)
      ' Each sample's two values use N - 1 degrees of freedom, at probabilities 1 - alpha/2 and
      ' alpha/2. With alpha 0.05 these are 0.975 and 0.025.
      _lineSpacing = DistributionFunctions.TruncatedMean(1.0# - (_bottomMargin / 2.0#), _meanResultOne.N - 1.0#)
      _leftMargin = DistributionFunctions.TruncatedMean(_bottomMargin / 2.0#, _meanResultOne.N - 1.0#)
      ' Abs keeps the square-root argument non-negative. A zero divisor produces an infinite or
      ' NaN double rather than raising an error, so it does not reach ErrorTrap.
      _lineWidth = Math.Sqrt(Math.Abs(_meanResultOne.SumSquares / _lineSpacing))
      _rightMargin = Math.Sqrt(Math.Abs(_meanResultOne.SumSquares / _leftMargin))
      _values(6) = ListSamples.FormatNumberValue(_lineWidth, _commentText)
      _values(7) = ListSamples.FormatNumberValue(_rightMargin, _commentText)
      AutoReportModule.AppendValues(_values(1), 0, _values(2), _fontSize, _values(3), _fontSize, _values(4), _fontSize, _values(5), _fontSize, _values(6), _fontSize, _values(7), _fontSize, _currentDocument, "", 0)
      ReDim _values(7)
      _values(1) = StringTable.ReadString(20632)
      _values(2) = ListSamples.FormatNumberValue(_meanResultTwo.N, StringTable.ReadString(5922))
      _values(3) = ListSamples.FormatNumberValue(_meanResultTwo.Mean, _yAxisLabel)
      _values(4) = ListSamples.FormatNumberValue(_meanResultTwo.StdDev, _commentText)
      _values(5) = ListSamples.FormatNumberValue(_meanResultTwo.SE, _commentText)
      _lineSpacing = DistributionFunctions.TruncatedMean(1.0# - (_bottomMargin / 2.0#), _meanResultTwo.N - 1.0#)
      _leftMargin = DistributionFunctions.TruncatedMean(_bottomMargin / 2.0#, _meanResultTwo.N - 1.0#)
      _lineWidth = Math.Sqrt(Math.Abs(_meanResultTwo.SumSquares / _lineSpacing))
      _rightMargin = Math.Sqrt(Math.Abs(_meanResultTwo.SumSquares / _leftMargin))
      _values(6) = ListSamples.FormatNumberValue(_lineWidth, _commentText)
      _values(7) = ListSamples.FormatNumberValue(_rightMargin, _commentText)
      AutoReportModule.AppendValues(_values(1), 0, _values(2), _fontSize, _values(3), _fontSize, _values(4), _fontSize, _values(5), _fontSize, _values(6), _fontSize, _values(7), _fontSize, _currentDocument, "", 0)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If

    'Write unequal variance t and df report
    If _startColumn Then
      SetTitle(7)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1398022), 0, _currentDocument)
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1398139) & _fileName & StringTable.ReadString(1398160), 0, _currentDocument)
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(1398197), 0, StringTable.ReadString(1398204), 0, StringTable.ReadString(1398211), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, _currentDocument)
      ReDim _values(8)
      _values(1) = ListSamples.FormatNumberValue(_meanResultOne.N, StringTable.ReadString(5922))
      _values(8) = ListSamples.FormatNumberValue(_meanResultTwo.N, StringTable.ReadString(5922))
      _values(2) = ListSamples.FormatNumberValue(_meanResultOne.StdDev, _commentText)
      _values(3) = ListSamples.FormatNumberValue(_meanResultTwo.StdDev, _commentText)
      ' The ratio is formed only when the second SD is positive, which avoids dividing by zero.
      ' Otherwise columns 4 to 6 stay at the defaults left by the ReDim.
      If _meanResultTwo.StdDev > 0.0# Then
        _offsetX = _meanResultOne.StdDev / _meanResultTwo.StdDev
        _values(4) = ListSamples.FormatNumberValue(_offsetX, _commentText)
        ' This is the F quantile at 1 - alpha/2 with (N1 - 1, N2 - 1) degrees of freedom. Dividing
        ' the SD ratio by its square root gives the lower limit. With a ratio of 2 and a quantile
        ' of 4, the lower limit is 1.
        _lineSpacing = DistributionFunctions.FQuantile(1.0# - (_bottomMargin / 2.0#), _meanResultOne.N - 1.0#, _meanResultTwo.N - 1.0#)
        ' A non-positive quantile would make the square root or the division meaningless, so that
        ' limit is left blank.
        If _lineSpacing > 0.0# Then
          _lineWidth = _offsetX / Math.Sqrt(_lineSpacing)
          _values(5) = ListSamples.FormatNumberValue(_lineWidth, _commentText)
        End If
        ' The quantile with the degrees of freedom swapped gives the upper limit as ratio times
        ' its square root. With a ratio of 2 and a quantile of 4, the upper limit is 4.
        _leftMargin = DistributionFunctions.FQuantile(1.0# - (_bottomMargin / 2.0#), _meanResultTwo.N - 1.0#, _meanResultOne.N - 1.0#)
        If _leftMargin > 0.0# Then
          _rightMargin = _offsetX * Math.Sqrt(_leftMargin)
          _values(6) = ListSamples.FormatNumberValue(_rightMargin, _commentText)
        End If
      End If
      ' The array slots are not in column order. Slot 8 holds N2 and is written as the second
      ' column.
      AutoReportModule.AppendValues(_values(1), 0, _values(8), 0, _values(2), _fontSize, _values(3), _fontSize, _values(4), _fontSize, _values(5), _fontSize, _values(6), _fontSize, _currentDocument, "", 0)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If

    'Write unequal variance power report
    If _fontWeight Then
      SetTitle(9)
      ' Each row label carries the hypothesized difference. The same three labels are rebuilt in
      ' every power report because the fields are shared.
      _headerText = StringTable.ReadString(1398230) & Format(_tTestPrimary.Equal.HypoValue)
      _captionText = StringTable.ReadString(1398251) & Format(_tTestPrimary.Equal.HypoValue)
      _noteText = StringTable.ReadString(1398272) & Format(_tTestPrimary.Equal.HypoValue)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(584957), 0, _currentDocument)
      _subtitleText = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(_topMargin, StringTable.ReadString(293613))
      AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(130270), 0, "", 0, "", 0, "", 0, "", 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(931403), 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(822485), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(1400163), 0, StringTable.ReadString(825938), 0, _subtitleText, 0, _currentDocument)
      ' The three calls differ only in the probability passed in: two-sided, lower-tail and
      ' upper-tail. Each fills its own output fields, so the three rows stay independent.
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Equal.TValue, _tTestPrimary.Equal.TprobBoth, _sourceData, _selectionState, _topMargin, _columnCount)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Equal.TValue, _tTestPrimary.Equal.TprobLower, _dataTable, _modelState, _topMargin, _rowCount)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Equal.TValue, _tTestPrimary.Equal.TprobUpper, _resultCache, _tagValue, _topMargin, _pageNumber)
      ReDim _values(12)
      _values(1) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Diff, _yAxisLabel)
      _values(2) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.SE, _commentText)
      _values(3) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.df, StringTable.ReadString(5922))
      _values(4) = ListSamples.FormatNumberValue(_sourceData, _legendText)
      _values(5) = ListSamples.FormatNumberValue(_dataTable, _legendText)
      _values(6) = ListSamples.FormatNumberValue(_resultCache, _legendText)
      _values(7) = ListSamples.FormatNumberValue(_selectionState, _xAxisLabel)
      _values(8) = ListSamples.FormatNumberValue(_modelState, _xAxisLabel)
      _values(9) = ListSamples.FormatNumberValue(_tagValue, _xAxisLabel)
      ' Choose maps an index of 1 to an empty cell and 2 or 3 to the two decision strings. An
      ' index outside 1 to 3 makes Choose return Nothing.
      _values(10) = Choose(_columnCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      _values(11) = Choose(_rowCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      _values(12) = Choose(_pageNumber, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      ' _endColumn selects the rows. 0 writes the row built from the two-sided results, 1 the
      ' lower-tail row and 2 the upper-tail row. Any other value writes all three.
      Select Case _endColumn
        Case 0
          AutoReportModule.AppendValues(_headerText, 0, _values(1), 0, _values(2), 0, _values(4), 0, _values(3), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
        Case 1
          AutoReportModule.AppendValues(_captionText, 0, _values(1), 0, _values(2), 0, _values(5), 0, _values(3), 0, _values(8), 0, _values(11), 0, _currentDocument, "", 0)
        Case 2
          AutoReportModule.AppendValues(_noteText, 0, _values(1), 0, _values(2), 0, _values(6), 0, _values(3), 0, _values(9), 0, _values(12), 0, _currentDocument, "", 0)
        Case Else
          AutoReportModule.AppendValues(_headerText, 0, _values(1), 0, _values(2), 0, _values(4), 0, _values(3), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_captionText, 0, _values(1), 0, _values(2), 0, _values(5), 0, _values(3), 0, _values(8), 0, _values(11), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_noteText, 0, _values(1), 0, _values(2), 0, _values(6), 0, _values(3), 0, _values(9), 0, _values(12), 0, _currentDocument, "", 0)
      End Select
      Dim columns() As Integer
      ReDim columns(2)
      columns(0) = 4
      columns(1) = 5
      columns(2) = 6
      AutoReportModule.SetColumnJustifications(columns, MatrixPrintHelpers.Defaults.Center, _currentDocument)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If

    'Write assuming equal variances power report
    If _alignment Then
      SetTitle(10)
      ' Columns come from the equal-variance power results at both levels. Which tail is shown
      ' follows the same _endColumn rule as the other power reports.
      _headerText = StringTable.ReadString(1398230) & Format(_tTestPrimary.Equal.HypoValue)
      _captionText = StringTable.ReadString(1398251) & Format(_tTestPrimary.Equal.HypoValue)
      _noteText = StringTable.ReadString(1398272) & Format(_tTestPrimary.Equal.HypoValue)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(824122), 0, _currentDocument)
      AutoReportModule.AddFooterText(StringTable.ReadString(1399103), 0, _currentDocument, 0)

      AutoReportModule.InvokeWithArguments(StringTable.ReadString(823507), 0, "", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(823362), 0, StringTable.ReadString(823362), 0, _currentDocument)
      AutoReportModule.InvokeWithArguments(StringTable.ReadString(823530), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, _
        StringTable.ReadString(1399309), 0, StringTable.ReadString(1399314), 0, StringTable.ReadString(1134810), 0, StringTable.ReadString(1134815), 0, StringTable.ReadString(1208104), 0, _
        StringTable.ReadString(1208125), 0, _currentDocument)
      ReDim _values(10)
      _values(1) = ListSamples.FormatNumberValue(_meanResultOne.Mean, _yAxisLabel)
      _values(2) = ListSamples.FormatNumberValue(_meanResultTwo.Mean, _yAxisLabel)
      _values(3) = ListSamples.FormatNumberValue(_meanResultOne.StdDev, _commentText)
      _values(4) = ListSamples.FormatNumberValue(_meanResultTwo.StdDev, _commentText)
      _values(5) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Power05.Both, _xAxisLabel)
      _values(6) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Power05.Lower, _xAxisLabel)
      _values(7) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Power05.Upper, _xAxisLabel)
      _values(8) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Power01.Both, _xAxisLabel)
      _values(9) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Power01.Lower, _xAxisLabel)
      _values(10) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Power01.Upper, _xAxisLabel)
      Select Case _endColumn
        Case 0
          AutoReportModule.AppendValues(_headerText, 0, _meanResultOne.N, _fontSize, _meanResultTwo.N, _fontSize, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(8), 0, _currentDocument, "", 0)
        Case 1
          AutoReportModule.AppendValues(_captionText, 0, _meanResultOne.N, _fontSize, _meanResultTwo.N, _fontSize, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(6), 0, _values(9), 0, _currentDocument, "", 0)
        Case 2
          AutoReportModule.AppendValues(_noteText, 0, _meanResultOne.N, _fontSize, _meanResultTwo.N, _fontSize, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
        Case Else
          AutoReportModule.AppendValues(_headerText, 0, _meanResultOne.N, _fontSize, _meanResultTwo.N, _fontSize, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(8), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_captionText, 0, _meanResultOne.N, _fontSize, _meanResultTwo.N, _fontSize, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(6), 0, _values(9), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_noteText, 0, _meanResultOne.N, _fontSize, _meanResultTwo.N, _fontSize, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
      End Select
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If

    'Write unassuming equal variances power report
    If _sortOrder Then
      SetTitle(10)
      _headerText = StringTable.ReadString(1398230) & Format(_tTestPrimary.Equal.HypoValue)
      _captionText = StringTable.ReadString(1398251) & Format(_tTestPrimary.Equal.HypoValue)
      _noteText = StringTable.ReadString(1398272) & Format(_tTestPrimary.Equal.HypoValue)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(823373), 0, _currentDocument)
      _subtitleText = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(_topMargin, StringTable.ReadString(293613))
      AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(130270), 0, "", 0, "", 0, "", 0, "", 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(931403), 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(822485), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(1400163), 0, StringTable.ReadString(825938), 0, _subtitleText, 0, _currentDocument)
      ' This block repeats the power report layout with the unequal-variance t value and
      ' probabilities.
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Unequal.TValue, _tTestPrimary.Unequal.TprobBoth, _sourceData, _selectionState, _topMargin, _columnCount)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Unequal.TValue, _tTestPrimary.Unequal.TprobLower, _dataTable, _modelState, _topMargin, _rowCount)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Unequal.TValue, _tTestPrimary.Unequal.TprobUpper, _resultCache, _tagValue, _topMargin, _pageNumber)
      ReDim _values(12)
      _values(1) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Diff, _yAxisLabel)
      _values(2) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.SE, _commentText)
      _values(3) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.df, StringTable.ReadString(560258))
      _values(4) = ListSamples.FormatNumberValue(_sourceData, _legendText)
      _values(5) = ListSamples.FormatNumberValue(_dataTable, _legendText)
      _values(6) = ListSamples.FormatNumberValue(_resultCache, _legendText)
      _values(7) = ListSamples.FormatNumberValue(_selectionState, _xAxisLabel)
      _values(8) = ListSamples.FormatNumberValue(_modelState, _xAxisLabel)
      _values(9) = ListSamples.FormatNumberValue(_tagValue, _xAxisLabel)
      _values(10) = Choose(_columnCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      _values(11) = Choose(_rowCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      _values(12) = Choose(_pageNumber, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      Select Case _endColumn
        Case 0
          AutoReportModule.AppendValues(_headerText, 0, _values(1), 0, _values(2), 0, _values(4), 0, _values(3), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
        Case 1
          AutoReportModule.AppendValues(_captionText, 0, _values(1), 0, _values(2), 0, _values(5), 0, _values(3), 0, _values(8), 0, _values(11), 0, _currentDocument, "", 0)
        Case 2
          AutoReportModule.AppendValues(_noteText, 0, _values(1), 0, _values(2), 0, _values(6), 0, _values(3), 0, _values(9), 0, _values(12), 0, _currentDocument, "", 0)
        Case Else
          AutoReportModule.AppendValues(_headerText, 0, _values(1), 0, _values(2), 0, _values(4), 0, _values(3), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_captionText, 0, _values(1), 0, _values(2), 0, _values(5), 0, _values(3), 0, _values(8), 0, _values(11), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_noteText, 0, _values(1), 0, _values(2), 0, _values(6), 0, _values(3), 0, _values(9), 0, _values(12), 0, _currentDocument, "", 0)
      End Select
      Dim columns() As Integer
      ReDim columns(2)
      columns(0) = 4
      columns(1) = 5
      columns(2) = 6
      AutoReportModule.SetColumnJustifications(columns, MatrixPrintHelpers.Defaults.Center, _currentDocument)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If

    'Write equal variance z and df report
    If _decimalPlaces Then
      SetTitle(10)
      _headerText = StringTable.ReadString(1398230) & Format(_tTestPrimary.Equal.HypoValue)
      _captionText = StringTable.ReadString(1398251) & Format(_tTestPrimary.Equal.HypoValue)
      _noteText = StringTable.ReadString(1398272) & Format(_tTestPrimary.Equal.HypoValue)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(824193), 0, _currentDocument)
      AutoReportModule.AddFooterText(StringTable.ReadString(1399103), 0, _currentDocument, 0)

      AutoReportModule.InvokeWithArguments(StringTable.ReadString(823507), 0, "", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(823362), 0, StringTable.ReadString(823362), 0, _currentDocument)
      AutoReportModule.InvokeWithArguments(StringTable.ReadString(823530), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, _
          StringTable.ReadString(1399309), 0, StringTable.ReadString(1399314), 0, StringTable.ReadString(1134810), 0, StringTable.ReadString(1134815), 0, StringTable.ReadString(1208104), 0, _
          StringTable.ReadString(1208125), 0, _currentDocument)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Unequal.TValue, _tTestPrimary.Unequal.TprobBoth, _sourceData, _selectionState, _topMargin, _columnCount)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Unequal.TValue, _tTestPrimary.Unequal.TprobLower, _dataTable, _modelState, _topMargin, _rowCount)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Unequal.TValue, _tTestPrimary.Unequal.TprobUpper, _resultCache, _tagValue, _topMargin, _pageNumber)
      ReDim _values(10)
      _values(1) = ListSamples.FormatNumberValue(_meanResultOne.Mean, _yAxisLabel)
      _values(2) = ListSamples.FormatNumberValue(_meanResultTwo.Mean, _yAxisLabel)
      _values(3) = ListSamples.FormatNumberValue(_meanResultOne.StdDev, _yAxisLabel)
      _values(4) = ListSamples.FormatNumberValue(_meanResultTwo.StdDev, _yAxisLabel)
      _values(5) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Power05.Both, _xAxisLabel)
      _values(6) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Power05.Lower, _xAxisLabel)
      _values(7) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Power05.Upper, _xAxisLabel)
      _values(8) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Power01.Both, _xAxisLabel)
      _values(9) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Power01.Lower, _xAxisLabel)
      _values(10) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Power01.Upper, _xAxisLabel)
      Select Case _endColumn
        Case 0
          AutoReportModule.AppendValues(_headerText, 0, _meanResultOne.N, _fontSize, _meanResultTwo.N, _fontSize, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(8), 0, _currentDocument, "", 0)
        Case 1
          AutoReportModule.AppendValues(_captionText, 0, _meanResultOne.N, _fontSize, _meanResultTwo.N, _fontSize, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(6), 0, _values(9), 0, _currentDocument, "", 0)
        Case 2
          AutoReportModule.AppendValues(_noteText, 0, _meanResultOne.N, _fontSize, _meanResultTwo.N, _fontSize, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
        Case Else
          AutoReportModule.AppendValues(_headerText, 0, _meanResultOne.N, _fontSize, _meanResultTwo.N, _fontSize, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(8), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_captionText, 0, _meanResultOne.N, _fontSize, _meanResultTwo.N, _fontSize, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(6), 0, _values(9), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_noteText, 0, _meanResultOne.N, _fontSize, _meanResultTwo.N, _fontSize, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
      End Select
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If
    'Write equal variance F-test report
    If _precision Then
      SetTitle(9)
      _headerText = StringTable.ReadString(1398230) & Format(_tTestPrimary.Equal.HypoValue)
      _captionText = StringTable.ReadString(1398251) & Format(_tTestPrimary.Equal.HypoValue)
      _noteText = StringTable.ReadString(1398272) & Format(_tTestPrimary.Equal.HypoValue)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(585205), 0, _currentDocument)
      _subtitleText = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(_topMargin, StringTable.ReadString(293613))
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, "", 0, "", 0, "", 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, "", 0, "", 0, StringTable.ReadString(931403), 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(822485), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1134810), 0, _
        StringTable.ReadString(1134815), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1114908), 0, StringTable.ReadString(825938), 0, _subtitleText, 0, _currentDocument)
      ' The Z variant of the primary test supplies the values here. The two SDs printed in columns
      ' 2 and 3 are the ones passed into TwoMeansTTest.
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Z.TValue, _tTestPrimary.Z.TprobBoth, _sourceData, _selectionState, _topMargin, _columnCount)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Z.TValue, _tTestPrimary.Z.TprobLower, _dataTable, _modelState, _topMargin, _rowCount)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Z.TValue, _tTestPrimary.Z.TprobUpper, _resultCache, _tagValue, _topMargin, _pageNumber)
      ReDim _values(13)
      _values(1) = ListSamples.FormatNumberValue(_tTestPrimary.Z.Diff, _yAxisLabel)
      _values(2) = ListSamples.FormatNumberValue(_offsetY, _yAxisLabel)
      _values(3) = ListSamples.FormatNumberValue(_minValue, _yAxisLabel)
      _values(4) = ListSamples.FormatNumberValue(_tTestPrimary.Z.SE, _yAxisLabel)
      _values(5) = ListSamples.FormatNumberValue(_sourceData, _legendText)
      _values(6) = ListSamples.FormatNumberValue(_dataTable, _legendText)
      _values(7) = ListSamples.FormatNumberValue(_resultCache, _legendText)
      _values(8) = ListSamples.FormatNumberValue(_selectionState, _xAxisLabel)
      _values(9) = ListSamples.FormatNumberValue(_modelState, _xAxisLabel)
      _values(10) = ListSamples.FormatNumberValue(_tagValue, _xAxisLabel)
      _values(11) = Choose(_columnCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      _values(12) = Choose(_rowCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      _values(13) = Choose(_pageNumber, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      Select Case _endColumn
        Case 0
          AutoReportModule.AppendValues(_headerText, 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(8), 0, _values(11), 0, _currentDocument, "", 0)
        Case 1
          AutoReportModule.AppendValues(_captionText, 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(6), 0, _values(9), 0, _values(12), 0, _currentDocument, "", 0)
        Case 2
          AutoReportModule.AppendValues(_noteText, 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(7), 0, _values(10), 0, _values(13), 0, _currentDocument, "", 0)
        Case Else
          AutoReportModule.AppendValues(_headerText, 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(8), 0, _values(11), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_captionText, 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(6), 0, _values(9), 0, _values(12), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_noteText, 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(7), 0, _values(10), 0, _values(13), 0, _currentDocument, "", 0)
      End Select
      Dim columns() As Integer
      ReDim columns(1)
      columns(0) = 6
      columns(1) = 7
      AutoReportModule.SetColumnJustifications(columns, MatrixPrintHelpers.Defaults.Center, _currentDocument)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If

    'Write B report
    If _tickCount Then
      SetTitle(11)
      _subtitleText = StringTable.ReadString(1206740) & ListSamples.FormatNumberValue(_topMargin, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
      Dim titleParts(4) As String
      titleParts(0) = StringTable.ReadString(1400172)
      titleParts(1) = ListSamples.FormatNumberValue(_ratio, _yAxisLabel)
      titleParts(2) = StringTable.ReadString(1400259)
      titleParts(3) = ListSamples.FormatNumberValue(_baselineValue, _yAxisLabel)
      titleParts(4) = StringTable.ReadString(1400288)
      AutoReportModule.SetReportTitleOnly(titleParts(0) & titleParts(1) & titleParts(2) & titleParts(3) & titleParts(4), 0, _currentDocument)
      Dim diffText As String
      diffText = StringTable.ReadString(1400337) & ListSamples.FormatNumberValue(_tTestPrimary.Equal.Diff, _yAxisLabel)
      AutoReportModule.AppendFormattedNumber(diffText, 0, _currentDocument, 3)
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(826242), 0, _currentDocument)

      AutoReportModule.Invoke("", 0, StringTable.ReadString(1400416) & ListSamples.FormatNumberValue(_ratio, _yAxisLabel) & StringTable.ReadString(1400481), 0, "", 0, StringTable.ReadString(1400490) & ListSamples.FormatNumberValue(_baselineValue, _yAxisLabel) & StringTable.ReadString(1400481), 0, "", 0, "", 0, StringTable.ReadString(1400555), 0, _currentDocument)

      AutoReportModule.Invoke("", 0, StringTable.ReadString(1400578) & ListSamples.FormatNumberValue(_ratio, _yAxisLabel), 0, "", 0, StringTable.ReadString(1400629) & ListSamples.FormatNumberValue(_baselineValue, _yAxisLabel), 0, "", 0, StringTable.ReadString(680633), 0, StringTable.ReadString(993712), 0, _currentDocument)

      AutoReportModule.Invoke(StringTable.ReadString(423052), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1400680), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(826312), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(825938), 0, _subtitleText, 0, _currentDocument)
      ReDim _values(6)
      ' The lower-bound test reports its upper-tail probability and the upper-bound test its
      ' lower-tail probability, one of each per variance assumption.
      _values(1) = ListSamples.FormatNumberValue(_tTestTertiary.Equal.TValue, _legendText)
      _values(2) = ListSamples.FormatNumberValue(_tTestTertiary.Equal.TprobUpper, _xAxisLabel)
      _values(3) = ListSamples.FormatNumberValue(_tTestSecondary.Equal.TValue, _legendText)
      _values(4) = ListSamples.FormatNumberValue(_tTestSecondary.Equal.TprobLower, _xAxisLabel)
      ' The two one-sided probabilities are combined here: the upper tail of the lower-bound test
      ' and the lower tail of the upper-bound test. The result is compared with the significance
      ' level.
      _stepSize = SpecialFunctions.Add(_tTestSecondary.Equal.TprobLower, _tTestTertiary.Equal.TprobUpper)
      _values(5) = ListSamples.FormatNumberValue(_stepSize, _xAxisLabel)
      ' A combined value equal to the level still takes the first decision string. The Z report
      ' below uses a strict comparison instead.
      If _stepSize <= _topMargin Then
        _values(6) = StringTable.ReadString(202321)
      Else
        _values(6) = StringTable.ReadString(202328)
      End If
      AutoReportModule.AppendValues(StringTable.ReadString(837536), 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(6), 0, _currentDocument, "", 0)
      ReDim _values(6)
      _values(1) = ListSamples.FormatNumberValue(_tTestTertiary.Unequal.TValue, _legendText)
      _values(2) = ListSamples.FormatNumberValue(_tTestTertiary.Unequal.TprobUpper, _xAxisLabel)
      _values(3) = ListSamples.FormatNumberValue(_tTestSecondary.Unequal.TValue, _legendText)
      _values(4) = ListSamples.FormatNumberValue(_tTestSecondary.Unequal.TprobLower, _xAxisLabel)
      _stepSize = SpecialFunctions.Add(_tTestSecondary.Unequal.TprobLower, _tTestTertiary.Unequal.TprobUpper)
      _values(5) = ListSamples.FormatNumberValue(_stepSize, _xAxisLabel)
      If _stepSize <= _topMargin Then
        _values(6) = StringTable.ReadString(202321)
      Else
        _values(6) = StringTable.ReadString(202328)
      End If
      AutoReportModule.AppendValues(StringTable.ReadString(837569), 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(6), 0, _currentDocument, "", 0)
      AutoReportModule.SetColumnJustificationAt(7, MatrixPrintHelpers.Defaults.Left, _currentDocument)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Center, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If
    'Write Z report
    If _colorIndex Then
      SetTitle(7)
      _subtitleText = StringTable.ReadString(1206740) & ListSamples.FormatNumberValue(_topMargin, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(593441), 0, _currentDocument)

      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1400705), 0, _currentDocument)

      AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1400740), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(830758), 0, StringTable.ReadString(830765), 0, StringTable.ReadString(854222), 0, StringTable.ReadString(825938), 0, _subtitleText, 0, _currentDocument)
      ReDim _values(5)
      ' Degrees of freedom are written as plain numbers, N - 1 for each sample.
      _values(1) = _meanResultOne.N - 1.0#
      _values(2) = _meanResultTwo.N - 1.0#
      _values(3) = ListSamples.FormatNumberValue(_tTestPrimary.FRatio, _legendText)
      _values(4) = ListSamples.FormatNumberValue(_tTestPrimary.FProb, _xAxisLabel)
      ' An FProb exactly equal to the level takes the second decision string.
      If _tTestPrimary.FProb < _topMargin Then
        _values(5) = StringTable.ReadString(202321)
      Else
        _values(5) = StringTable.ReadString(202328)
      End If
      AutoReportModule.AppendValues(_values(1), _fontSize, _values(2), _fontSize, _values(3), _fontSize, _values(4), _fontSize, _values(5), _fontSize, _currentDocument, "", 0)
      Dim columns() As Integer
      ReDim columns(1)
      columns(0) = 3
      columns(1) = 4
      AutoReportModule.SetColumnJustifications(columns, MatrixPrintHelpers.Defaults.Center, _currentDocument)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If
    ' A cancel request is checked once, after all reports have been written and before the
    ' settings report is built.
    ChartHelpers.PollForCancel()

    AutoReportModule.ReadSectionList(0, _sectionIndex, _sectionLists, _labels)
    _panelForm.BuildProcSettingsReport(1, _currentDocument)

' Reached both on normal completion and through Resume Finish, so the output view is restored on
' either path.
Finish:
    'This call shows the cursor and stops the animation
    AutoReportModule.RestoreOutputView(True)
    Cursor.Current = Cursors.Default
    Exit Sub

ErrorTrap:

    Cursor.Current = Cursors.Default
    SeriesModule.ShowErrorMessage()
    ' Resume clears the error state and continues at Finish. The cursor is reset a second time
    ' there.
    Resume Finish

  End Sub

#End Region

End Class
End Namespace
