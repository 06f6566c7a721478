' Takes summary statistics typed into a panel for two samples (count, mean, and SD or SE), plus a
' hypothesized difference, optional bounds, a confidence percent and a test level. It derives
' per-sample figures and runs the two-means t-test routine three times: once against the
' hypothesized difference, and once each against the upper and lower bound. It then appends each
' report block whose panel switch is nonzero to the current document. Everything runs in one pass
' through Calculate, and the results pass between steps in class fields that later blocks read.
' Any runtime error jumps to a trap that restores the cursor, shows a message and resumes at the
' shared exit.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend Class ReportBuilder10


#Region "   Reports: Three-Sample T-Tests"

  ''' <summary>
  ''' Panel entries are addressed by fixed index and always through element V(0). The report blocks
  ''' depend on the computation section having filled the mean, t-test and format fields first, so
  ''' moving a block above the computations would print stale or default values.
  ''' </summary>
  Friend Sub Calculate(ByRef procedureId As Integer, ByRef panelObjects As Reporting2.PanelObjType(), ByRef panelForm As ZENDEZO.PanelFrm)

    ' The panel array and form are kept in fields, so the rest of the method reads entries through
    ' _panelObjects and writes the heading through _panelForm.
    _panelObjects = panelObjects
    _panelForm = panelForm

    ' The title ruler is initialised before any report title is set below.
    AutoReportModule.InitRuler(_currentDocument.TitleRuler)

    ' The wait cursor set here is put back to the default both at Finish and in ErrorTrap, so it
    ' is reset whichever way the method ends.
    Cursor.Current = Cursors.WaitCursor
    ' The global error code is cleared before any work starts.
    GlobalSettings.UpdateErrorCode = 0
    ' _decimals (2) is both the decimals argument to BuildPatternForLevel and the number passed
    ' after each numeric cell in the AppendValues calls that carry raw numbers.
    _decimals = 2
    ' From here on, any runtime error goes to ErrorTrap. That trap restores the cursor and resumes
    ' at Finish, so the output view is restored even when a computation or report call fails part
    ' way.
    On Error GoTo ErrorTrap

    'This call clears abort flag and displays wait screen
    StringTables2.LoadStringTable(procedureId, _labels)

    'Retrieve values from panel
    _meanFormat = ListSamples.BuildPatternForLevel(_panelObjects(17).V(0), _decimals)
    ' Four format patterns come from panel levels 17, 18, 19 and 44. _meanFormat is used for
    ' means, differences, limits and bounds, _probFormat for probabilities and power, _statFormat
    ' for t, z and F statistics, and _sdFormat for SDs, SEs and SD ratios.
    _probFormat = ListSamples.BuildPatternForLevel(_panelObjects(18).V(0), _decimals)
    _statFormat = ListSamples.BuildPatternForLevel(_panelObjects(19).V(0), _decimals)
    _sdFormat = ListSamples.BuildPatternForLevel(_panelObjects(44).V(0), _decimals)
    ' Entries 29 to 43 are read as numbers. Most are report switches, where nonzero enables the
    ' matching block below. _intervalType (31) selects the interval sidedness and _tailSelection (36)
    ' selects which hypothesis rows are written.
    _showSummaryReport = _panelObjects(29).V(0)
    _showTTestReport = _panelObjects(30).V(0)
    _intervalType = _panelObjects(31).V(0)
    _showSdLimitsReport = _panelObjects(32).V(0)
    _showSdRatioReport = _panelObjects(33).V(0)
    _tailSelection = _panelObjects(36).V(0)
    _showEqualVarTestReport = _panelObjects(37).V(0)
    _showEqualVarPowerReport = _panelObjects(38).V(0)
    _showUnequalVarTestReport = _panelObjects(39).V(0)
    _showUnequalVarPowerReport = _panelObjects(40).V(0)
    _showZTestReport = _panelObjects(41).V(0)
    _showBoundsReport = _panelObjects(42).V(0)
    _showFTestReport = _panelObjects(43).V(0)

    'Determine fixed bounds
    If Len(_panelObjects(10).V(0)) > 0 Then
      ' Bounds exist only when entry 10 has text. The upper bound is its absolute value, so an
      ' entry of -3 gives 3. A nonblank entry 11 is taken with its sign as the lower bound. A
      ' blank entry 11 mirrors the upper bound, giving -3.
      _upperBound = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(10).V(0)))
      If Len(Trim(_panelObjects(11).V(0))) > 0 Then
        ' A lower entry of 5 with an upper entry of 2 gives upper 2 and lower 5 here. The swap
        ' below then turns this into upper 5 and lower 2.
        _lowerBound = SpecialFunctions.ToDouble2(_panelObjects(11).V(0))
      Else
        _lowerBound = -_upperBound
      End If
      ' After this step _upperBound holds the larger bound and _lowerBound the smaller. The B report
      ' relies on that order: _lowerBound is the lower limit and _upperBound the upper.
      If _upperBound < _lowerBound Then SpecialFunctions.Swap(_upperBound, _lowerBound)
      ' Equal bounds are widened to a symmetric pair. For example, upper 4 and lower 4 become
      ' upper 4 and lower -4. Because the upper bound is never negative after Math.Abs, only a
      ' nonnegative lower entry can reach this case.
      If _upperBound = _lowerBound Then
        _upperBound = Math.Abs(_upperBound)
        _lowerBound = -_upperBound
      End If
      ' Both bounds are still zero only when entry 10 is 0 and entry 11 is blank or 0. They then
      ' become -1 and 1, so the bounds table never tests against a zero-width interval.
      If _upperBound = 0.0# And _lowerBound = 0.0# Then
        _upperBound = 1
        _lowerBound = -1
      End If
    Else
      ' Without an upper bound entry the bounds table is switched off, whatever entry 42 says.
      ' _upperBound and _lowerBound are not assigned on this path, yet the secondary and tertiary
      ' tests below still run with whatever those fields hold. Their results are printed only in
      ' the bounds table, which is now off.
      _showBoundsReport = 0
    End If

    ' The hypothesized difference from entry 9 becomes the null value of the primary t-tests and
    ' appears in every tail label below.
    _hypoDiff = SpecialFunctions.ToDouble2(_panelObjects(9).V(0))
    ' Entry 20 is a percent, so 95 gives alpha 0.05. Entries of 0, 100 or 120 would give alpha 1,
    ' 0 or -0.2, and each of these falls back to 0.05.
    _alpha = 1.0# - SpecialFunctions.ToDouble2(_panelObjects(20).V(0)) / 100.0#
    If _alpha <= 0.0# Or _alpha >= 1.0# Then _alpha = 0.05
    ' The confidence percent is kept as entered and printed in headings. When alpha fell back to
    ' 0.05, the heading still shows the raw entry.
    _confidencePercent = SpecialFunctions.ToDouble2(_panelObjects(20).V(0))
    ' Entry 21 is read as a fraction, not a percent. An entry of 0.01 is kept, while 5 or 0 falls
    ' back to 0.05. Every decision column and test-level subtitle below compares against this
    ' value.
    _testLevel = SpecialFunctions.ToDouble2(_panelObjects(21).V(0))
    If _testLevel <= 0.0# Or _testLevel >= 1.0# Then _testLevel = 0.05

    ' The document state is reset once, after the string table is loaded and before the first
    ' report block writes to _currentDocument.
    AutoReportModule.ResetDocumentState(_currentDocument)

    ' ExtraRows on the shared sheet format is set to 100 for the output this method produces.
    GlobalSettings.CurrentSheetFormat.ExtraRows = 100

    'Retrieve summary statistics for sample 1
    _meanResultOne.Alpha = _alpha
    ' N is made nonnegative, but the mean keeps its sign. The SD, SE and sum of squares are
    ' assigned only when N exceeds 1. With N of 0 or 1 those members are not written here and keep
    ' whatever they held before.
    _meanResultOne.N = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(1).V(0)))
    _meanResultOne.Mean = SpecialFunctions.ToDouble2(_panelObjects(2).V(0))
    If _meanResultOne.N > 1.0# Then
      ' The SD and SE entries are tested by trimmed length, and a nonzero length counts as true.
      ' When both are filled, the SD wins. For example, N 25 with SD 10 gives SE 10/5 = 2, and N
      ' 25 with only SE 2 gives SD 2*5 = 10.
      _sdEntered = Len(Trim(_panelObjects(3).V(0)))
      _seEntered = Len(Trim(_panelObjects(4).V(0)))
      If _sdEntered Then
        _meanResultOne.StdDev = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(3).V(0)))
        _meanResultOne.SE = _meanResultOne.StdDev / Math.Sqrt(_meanResultOne.N)
      ElseIf _seEntered Then
        _meanResultOne.SE = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(4).V(0)))
        _meanResultOne.StdDev = _meanResultOne.SE * Math.Sqrt(_meanResultOne.N)
      Else
        ' When neither SD nor SE is entered, both are zero. The sum of squares, SD limits and SD
        ' ratio derived from them then come out as zero, or are skipped where a zero divisor is
        ' checked.
        _meanResultOne.SE = 0.0#
        _meanResultOne.StdDev = 0.0#
      End If
      ' This is SD squared times (N - 1). For example, SD 10 and N 25 give 100 * 24 = 2400, the
      ' value the SD limits report divides by its quantiles.
      _meanResultOne.SumSquares = (_meanResultOne.StdDev * Math.Sqrt(_meanResultOne.N - 1.0#)) ^ 2.0#
    End If

    'Retrieve summary statistics for sample 2
    _meanResultTwo.Alpha = _alpha
    ' Sample two follows the same rules as sample one, reading N, mean, SD and SE from entries 5
    ' to 8. _sdEntered and _seEntered are reused, so their values after this block refer to sample
    ' two.
    _meanResultTwo.N = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(5).V(0)))
    _meanResultTwo.Mean = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
    If _meanResultTwo.N > 1.0# Then
      _sdEntered = Len(Trim(_panelObjects(7).V(0)))
      _seEntered = Len(Trim(_panelObjects(8).V(0)))
      If _sdEntered Then
        _meanResultTwo.StdDev = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(7).V(0)))
        _meanResultTwo.SE = _meanResultTwo.StdDev / Math.Sqrt(_meanResultTwo.N)
      ElseIf _seEntered Then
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
    _tTestPrimary.Equal.HypoValue = _hypoDiff
    _tTestPrimary.Equal.Alpha = _alpha
    _tTestPrimary.Unequal.HypoValue = _hypoDiff
    _tTestPrimary.Unequal.Alpha = _alpha
    ' The SDs are also passed as separate fields. The Z table prints _sdOne and _sdTwo as they
    ' stand after this call, not the sample records.
    _sdOne = _meanResultOne.StdDev
    _sdTwo = _meanResultTwo.StdDev
    MultiGroupAnalysis.TwoMeansTTest(_meanResultOne, _meanResultTwo, _tTestPrimary, _intervalType, _alpha, _sdOne, _sdTwo)
    ' The secondary and tertiary results start from the primary results. Only their hypothesis
    ' values and alphas are changed before the routine is rerun on each of them.
    _tTestSecondary = _tTestPrimary
    _tTestTertiary = _tTestPrimary

    'Adjust reports for right-tailed and left-tailed bounds
    _tTestSecondary.Equal.HypoValue = _upperBound
    _tTestSecondary.Unequal.HypoValue = _upperBound
    _tTestTertiary.Equal.HypoValue = _lowerBound
    _tTestTertiary.Unequal.HypoValue = _lowerBound
    ' Both bound tests use twice the tertiary Equal alpha: a base alpha of 0.05 becomes 0.10. This
    ' line must come first, because the next three lines copy the already doubled value. The
    ' _alpha argument passed to the routine itself is not changed.
    _tTestTertiary.Equal.Alpha = _tTestTertiary.Equal.Alpha * 2.0#
    _tTestTertiary.Unequal.Alpha = _tTestTertiary.Equal.Alpha
    _tTestSecondary.Equal.Alpha = _tTestTertiary.Equal.Alpha
    _tTestSecondary.Unequal.Alpha = _tTestTertiary.Equal.Alpha
    ' Both reruns use the same sample records and interval type as the primary run, so only the
    ' null value and alpha differ between the three results.
    MultiGroupAnalysis.TwoMeansTTest(_meanResultOne, _meanResultTwo, _tTestSecondary, _intervalType, _alpha, _sdOne, _sdTwo)
    MultiGroupAnalysis.TwoMeansTTest(_meanResultOne, _meanResultTwo, _tTestTertiary, _intervalType, _alpha, _sdOne, _sdTwo)

    'Print heading
    With _panelForm
      ' A heading line is appended to the notes box on the panel form, not to the report document.
      StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(824048))
    End With

    'Write summary statistics and assumptions report
    If _showSummaryReport Then
      ' Summary table: three heading rows (each Invoke takes seven text/number pairs and the
      ' document), then one row per sample with label, N, mean, SD, SE and the two confidence
      ' limits.
      SetTitle(8)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(839360), 0, _currentDocument)
      ' The confidence percent is spliced between two string-table fragments to form the heading
      ' text.
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1398139) & _confidencePercent & StringTable.ReadString(1207072), 0, "", 0, _currentDocument)
      AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(112786), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, _currentDocument)
      ' Every ReDim creates a new array, so no cell carries over from the previous row. Slot 0 is
      ' never filled, and cells start at index 1.
      ReDim _values(7)
      _values(1) = StringTable.ReadString(28406)
      ' N is stored as a raw number rather than formatted text, and the _decimals passed after it
      ' in AppendValues goes with that number.
      _values(2) = _meanResultOne.N
      _values(3) = ListSamples.FormatNumberValue(_meanResultOne.Mean, _meanFormat)
      _values(4) = ListSamples.FormatNumberValue(_meanResultOne.StdDev, _sdFormat)
      _values(5) = ListSamples.FormatNumberValue(_meanResultOne.SE, _sdFormat)
      _values(6) = ListSamples.FormatNumberValue(_meanResultOne.LCL, _meanFormat)
      _values(7) = ListSamples.FormatNumberValue(_meanResultOne.UCL, _meanFormat)
      AutoReportModule.AppendValues(_values(1), 0, _values(2), _decimals, _values(3), _decimals, _values(4), _decimals, _values(5), _decimals, _values(6), _decimals, _values(7), _decimals, _currentDocument, "", 0)
      ReDim _values(7)
      _values(1) = StringTable.ReadString(20632)
      _values(2) = _meanResultTwo.N
      _values(3) = ListSamples.FormatNumberValue(_meanResultTwo.Mean, _meanFormat)
      _values(4) = ListSamples.FormatNumberValue(_meanResultTwo.StdDev, _sdFormat)
      _values(5) = ListSamples.FormatNumberValue(_meanResultTwo.SE, _sdFormat)
      _values(6) = ListSamples.FormatNumberValue(_meanResultTwo.LCL, _meanFormat)
      _values(7) = ListSamples.FormatNumberValue(_meanResultTwo.UCL, _meanFormat)
      AutoReportModule.AppendValues(_values(1), 0, _values(2), _decimals, _values(3), _decimals, _values(4), _decimals, _values(5), _decimals, _values(6), _decimals, _values(7), _decimals, _currentDocument, "", 0)
      ' Each report block ends with this layout call using the same argument list, except the
      ' bounds table, which passes Center instead of Left.
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If

    'Write equal variance t-report
    If _showTTestReport Then
      ' The title follows _intervalType by the same three-way rule as the limit cells below: 0, 1,
      ' or any other value.
      SetTitle(8)
      Select Case _intervalType
        Case 0 : AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1397749), 0, _currentDocument)
        Case 1 : AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1397832), 0, _currentDocument)
        Case Else : AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1397927), 0, _currentDocument)
      End Select
      ' The top heading row puts the confidence percent, each time followed by the same
      ' string-table fragment, over the two limit columns.
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, _confidencePercent & StringTable.ReadString(29421), 0, _confidencePercent & StringTable.ReadString(29421), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(423052), 0, "", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(1209351), 0, StringTable.ReadString(1209364), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(826312), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(994286), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(834020), 0, _currentDocument)
      ReDim _values(8)
      _values(1) = StringTable.ReadString(837536)
      ' Degrees of freedom use a fixed pattern from the string table rather than a panel level.
      ' The unequal-variance row below uses a different fixed pattern.
      _values(2) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.df, StringTable.ReadString(5922))
      _values(3) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Diff, _meanFormat)
      _values(4) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.StdDev, _sdFormat)
      _values(5) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.SE, _sdFormat)
      _values(6) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.TAlpha, _statFormat)
      ' The limits shown follow _intervalType in the same way as the title above. 0 shows both limits,
      ' 1 replaces the lower limit with a fixed table entry, and any other value replaces the
      ' upper limit.
      Select Case _intervalType
        Case 0
          _values(7) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.LCL, _meanFormat)
          _values(8) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.UCL, _meanFormat)
        Case 1
          _values(7) = StringTable.ReadString(167297)
          _values(8) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.UCL, _meanFormat)
        Case Else
          _values(7) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.LCL, _meanFormat)
          _values(8) = StringTable.ReadString(167297)
      End Select
      ' Seven cells are passed in the order label, df, difference, SE, critical t, lower cell and
      ' upper cell. Every cell is already text here, and each is followed by 0 rather than
      ' _decimals.
      AutoReportModule.AppendValues(_values(1), 0, _values(2), 0, _values(3), 0, _values(5), 0, _values(6), 0, _values(7), 0, _values(8), 0, _currentDocument, "", 0)
      ReDim _values(8)
      ' The second row repeats the same layout from the Unequal results, with its own label and df
      ' pattern.
      _values(1) = StringTable.ReadString(837569)
      _values(2) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.df, StringTable.ReadString(560258))
      _values(3) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Diff, _meanFormat)
      _values(4) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.StdDev, _sdFormat)
      _values(5) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.SE, _sdFormat)
      _values(6) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.TAlpha, _statFormat)
      Select Case _intervalType
        Case 0
          _values(7) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.LCL, _meanFormat)
          _values(8) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.UCL, _meanFormat)
        Case 1
          _values(7) = StringTable.ReadString(167297)
          _values(8) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.UCL, _meanFormat)
        Case Else
          _values(7) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.LCL, _meanFormat)
          _values(8) = StringTable.ReadString(167297)
      End Select
      AutoReportModule.AppendValues(_values(1), 0, _values(2), 0, _values(3), 0, _values(5), 0, _values(6), 0, _values(7), 0, _values(8), 0, _currentDocument, "", 0)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                  AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If

    'Write equal variance F-report
    If _showSdLimitsReport Then
      ' SD limits table: the same heading layout as the summary table, but the last two columns
      ' hold limits for each sample's SD instead of its mean.
      SetTitle(8)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(839626), 0, _currentDocument)
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1398139) & _confidencePercent & StringTable.ReadString(1207787), 0, "", 0, _currentDocument)
      AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(865845), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, _currentDocument)
      ReDim _values(7)
      _values(1) = StringTable.ReadString(28406)
      ' Here N is formatted with the fixed df pattern, while the summary table stores N as a raw
      ' number.
      _values(2) = ListSamples.FormatNumberValue(_meanResultOne.N, StringTable.ReadString(5922))
      _values(3) = ListSamples.FormatNumberValue(_meanResultOne.Mean, _meanFormat)
      _values(4) = ListSamples.FormatNumberValue(_meanResultOne.StdDev, _sdFormat)
      _values(5) = ListSamples.FormatNumberValue(_meanResultOne.SE, _sdFormat)
      ' Both quantiles come from DistributionFunctions.TruncatedMean with N - 1 as the second
      ' argument. The quantile at 1 - alpha/2 divides the sum of squares for _lowerSdLimit, and
      ' the one at alpha/2 divides it for _upperSdLimit. For example, a sum of squares of 2400 and
      ' a quantile of 40 give a limit of sqrt(60), about 7.75.
      _lowerLimitQuantile = DistributionFunctions.TruncatedMean(1.0# - (_alpha / 2.0#), _meanResultOne.N - 1.0#)
      _upperLimitQuantile = DistributionFunctions.TruncatedMean(_alpha / 2.0#, _meanResultOne.N - 1.0#)
      ' Math.Abs keeps the square root real when a quantile comes back negative.
      _lowerSdLimit = Math.Sqrt(Math.Abs(_meanResultOne.SumSquares / _lowerLimitQuantile))
      _upperSdLimit = Math.Sqrt(Math.Abs(_meanResultOne.SumSquares / _upperLimitQuantile))
      _values(6) = ListSamples.FormatNumberValue(_lowerSdLimit, _sdFormat)
      _values(7) = ListSamples.FormatNumberValue(_upperSdLimit, _sdFormat)
      AutoReportModule.AppendValues(_values(1), 0, _values(2), _decimals, _values(3), _decimals, _values(4), _decimals, _values(5), _decimals, _values(6), _decimals, _values(7), _decimals, _currentDocument, "", 0)
      ReDim _values(7)
      _values(1) = StringTable.ReadString(20632)
      _values(2) = ListSamples.FormatNumberValue(_meanResultTwo.N, StringTable.ReadString(5922))
      _values(3) = ListSamples.FormatNumberValue(_meanResultTwo.Mean, _meanFormat)
      _values(4) = ListSamples.FormatNumberValue(_meanResultTwo.StdDev, _sdFormat)
      _values(5) = ListSamples.FormatNumberValue(_meanResultTwo.SE, _sdFormat)
      ' Sample two repeats the same calculation with its own N and sum of squares. The quantile
      ' fields are overwritten, so they hold sample two's values after this block.
      _lowerLimitQuantile = DistributionFunctions.TruncatedMean(1.0# - (_alpha / 2.0#), _meanResultTwo.N - 1.0#)
      _upperLimitQuantile = DistributionFunctions.TruncatedMean(_alpha / 2.0#, _meanResultTwo.N - 1.0#)
      _lowerSdLimit = Math.Sqrt(Math.Abs(_meanResultTwo.SumSquares / _lowerLimitQuantile))
      _upperSdLimit = Math.Sqrt(Math.Abs(_meanResultTwo.SumSquares / _upperLimitQuantile))
      _values(6) = ListSamples.FormatNumberValue(_lowerSdLimit, _sdFormat)
      _values(7) = ListSamples.FormatNumberValue(_upperSdLimit, _sdFormat)
      AutoReportModule.AppendValues(_values(1), 0, _values(2), _decimals, _values(3), _decimals, _values(4), _decimals, _values(5), _decimals, _values(6), _decimals, _values(7), _decimals, _currentDocument, "", 0)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If

    'Write unequal variance t and df report
    If _showSdRatioReport Then
      ' SD ratio table: one row with N1, N2, SD1, SD2, the ratio SD1/SD2 and its two limits. N2 is
      ' stored in slot 8 but passed second, right after N1.
      SetTitle(7)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1398022), 0, _currentDocument)
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1398139) & _confidencePercent & StringTable.ReadString(1398160), 0, _currentDocument)
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, StringTable.ReadString(1398197), 0, StringTable.ReadString(1398204), 0, StringTable.ReadString(1398211), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, _currentDocument)
      ReDim _values(8)
      _values(1) = ListSamples.FormatNumberValue(_meanResultOne.N, StringTable.ReadString(5922))
      _values(8) = ListSamples.FormatNumberValue(_meanResultTwo.N, StringTable.ReadString(5922))
      _values(2) = ListSamples.FormatNumberValue(_meanResultOne.StdDev, _sdFormat)
      _values(3) = ListSamples.FormatNumberValue(_meanResultTwo.StdDev, _sdFormat)
      ' The ratio and both limits are computed only when SD2 is positive. Otherwise slots 4 to 6
      ' stay as the ReDim left them, and those cells are passed through as is.
      If _meanResultTwo.StdDev > 0.0# Then
        _sdRatio = _meanResultOne.StdDev / _meanResultTwo.StdDev
        _values(4) = ListSamples.FormatNumberValue(_sdRatio, _sdFormat)
        ' The lower limit divides the ratio by the square root of the F quantile at 1 - alpha/2
        ' with (N1-1, N2-1) degrees of freedom. The upper limit multiplies it by the square root
        ' of the quantile with the degrees of freedom swapped. For example, ratio 1.5 with
        ' quantiles 2.25 and 4 gives 1.0 and 3.0.
        _lowerLimitQuantile = DistributionFunctions.FQuantile(1.0# - (_alpha / 2.0#), _meanResultOne.N - 1.0#, _meanResultTwo.N - 1.0#)
        ' A quantile that is not positive leaves its limit cell empty rather than dividing by zero
        ' or taking the root of a negative.
        If _lowerLimitQuantile > 0.0# Then
          _lowerSdLimit = _sdRatio / Math.Sqrt(_lowerLimitQuantile)
          _values(5) = ListSamples.FormatNumberValue(_lowerSdLimit, _sdFormat)
        End If
        _upperLimitQuantile = DistributionFunctions.FQuantile(1.0# - (_alpha / 2.0#), _meanResultTwo.N - 1.0#, _meanResultOne.N - 1.0#)
        If _upperLimitQuantile > 0.0# Then
          _upperSdLimit = _sdRatio * Math.Sqrt(_upperLimitQuantile)
          _values(6) = ListSamples.FormatNumberValue(_upperSdLimit, _sdFormat)
        End If
      End If
      AutoReportModule.AppendValues(_values(1), 0, _values(8), 0, _values(2), _decimals, _values(3), _decimals, _values(4), _decimals, _values(5), _decimals, _values(6), _decimals, _currentDocument, "", 0)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If

    'Write unequal variance power report
    If _showEqualVarTestReport Then
      ' Equal-variance test table: one row per selected tail. Each row holds the tail label with
      ' the hypothesized value, difference, SE, test statistic, df, probability and a decision
      ' cell.
      SetTitle(9)
      _labelBoth = StringTable.ReadString(1398230) & Format(_tTestPrimary.Equal.HypoValue)
      _labelLower = StringTable.ReadString(1398251) & Format(_tTestPrimary.Equal.HypoValue)
      _labelUpper = StringTable.ReadString(1398272) & Format(_tTestPrimary.Equal.HypoValue)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(584957), 0, _currentDocument)
      ' The subtitle joins a fixed text to the test level formatted with a fixed pattern, and it
      ' sits over the decision column.
      _subtitleText = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(_testLevel, StringTable.ReadString(293613))
      AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(130270), 0, "", 0, "", 0, "", 0, "", 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(931403), 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(822485), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(1400163), 0, StringTable.ReadString(825938), 0, _subtitleText, 0, _currentDocument)
      ' The three calls share the same t value but take the two-sided, lower and upper
      ' probabilities. Each writes a statistic text, a probability text and a decision code into
      ' the fields read just below.
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Equal.TValue, _tTestPrimary.Equal.TprobBoth, _statTextBoth, _probTextBoth, _testLevel, _decisionBoth)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Equal.TValue, _tTestPrimary.Equal.TprobLower, _statTextLower, _probTextLower, _testLevel, _decisionLower)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Equal.TValue, _tTestPrimary.Equal.TprobUpper, _statTextUpper, _probTextUpper, _testLevel, _decisionUpper)
      ReDim _values(12)
      _values(1) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Diff, _meanFormat)
      _values(2) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.SE, _sdFormat)
      _values(3) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.df, StringTable.ReadString(5922))
      _values(4) = ListSamples.FormatNumberValue(_statTextBoth, _statFormat)
      _values(5) = ListSamples.FormatNumberValue(_statTextLower, _statFormat)
      _values(6) = ListSamples.FormatNumberValue(_statTextUpper, _statFormat)
      _values(7) = ListSamples.FormatNumberValue(_probTextBoth, _probFormat)
      _values(8) = ListSamples.FormatNumberValue(_probTextLower, _probFormat)
      _values(9) = ListSamples.FormatNumberValue(_probTextUpper, _probFormat)
      ' Choose maps decision code 1 to an empty cell, 2 to the first decision string and 3 to the
      ' second. Any other code yields Nothing from Choose.
      _values(10) = Choose(_decisionBoth, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      _values(11) = Choose(_decisionLower, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      _values(12) = Choose(_decisionUpper, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      ' _tailSelection selects the rows. 0 writes the row built from the two-sided results, 1 the
      ' lower-tail row and 2 the upper-tail row. Any other value writes all three.
      Select Case _tailSelection
        Case 0
          ' In every row the statistic comes before df, so the cell order differs from the slot
          ' order.
          AutoReportModule.AppendValues(_labelBoth, 0, _values(1), 0, _values(2), 0, _values(4), 0, _values(3), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
        Case 1
          AutoReportModule.AppendValues(_labelLower, 0, _values(1), 0, _values(2), 0, _values(5), 0, _values(3), 0, _values(8), 0, _values(11), 0, _currentDocument, "", 0)
        Case 2
          AutoReportModule.AppendValues(_labelUpper, 0, _values(1), 0, _values(2), 0, _values(6), 0, _values(3), 0, _values(9), 0, _values(12), 0, _currentDocument, "", 0)
        Case Else
          AutoReportModule.AppendValues(_labelBoth, 0, _values(1), 0, _values(2), 0, _values(4), 0, _values(3), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_labelLower, 0, _values(1), 0, _values(2), 0, _values(5), 0, _values(3), 0, _values(8), 0, _values(11), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_labelUpper, 0, _values(1), 0, _values(2), 0, _values(6), 0, _values(3), 0, _values(9), 0, _values(12), 0, _currentDocument, "", 0)
      End Select
      ' The statistic, df and probability columns (4, 5 and 6) are centred.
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
    If _showEqualVarPowerReport Then
      SetTitle(10)
      ' Columns come from the equal-variance power results at both levels. Which tail is shown
      ' follows the same _tailSelection rule as the other power reports.
      _labelBoth = StringTable.ReadString(1398230) & Format(_tTestPrimary.Equal.HypoValue)
      _labelLower = StringTable.ReadString(1398251) & Format(_tTestPrimary.Equal.HypoValue)
      _labelUpper = StringTable.ReadString(1398272) & Format(_tTestPrimary.Equal.HypoValue)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(824122), 0, _currentDocument)
      ' A footer text is attached to this table before its heading rows are written.
      AutoReportModule.AddFooterText(StringTable.ReadString(1399103), 0, _currentDocument, 0)

      ' Both heading rows take nine text/number pairs, matching the nine cells in each data row:
      ' label, N1, N2, two means, two SDs and two power values.
      AutoReportModule.InvokeWithArguments(StringTable.ReadString(823507), 0, "", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(823362), 0, StringTable.ReadString(823362), 0, _currentDocument)
      AutoReportModule.InvokeWithArguments(StringTable.ReadString(823530), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, _
        StringTable.ReadString(1399309), 0, StringTable.ReadString(1399314), 0, StringTable.ReadString(1134810), 0, StringTable.ReadString(1134815), 0, StringTable.ReadString(1208104), 0, _
        StringTable.ReadString(1208125), 0, _currentDocument)
      ' Power05 and Power01 each carry Both, Lower and Upper values. The tail chosen by
      ' _tailSelection decides which pair reaches the row.
      ReDim _values(10)
      _values(1) = ListSamples.FormatNumberValue(_meanResultOne.Mean, _meanFormat)
      _values(2) = ListSamples.FormatNumberValue(_meanResultTwo.Mean, _meanFormat)
      _values(3) = ListSamples.FormatNumberValue(_meanResultOne.StdDev, _sdFormat)
      _values(4) = ListSamples.FormatNumberValue(_meanResultTwo.StdDev, _sdFormat)
      _values(5) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Power05.Both, _probFormat)
      _values(6) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Power05.Lower, _probFormat)
      _values(7) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Power05.Upper, _probFormat)
      _values(8) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Power01.Both, _probFormat)
      _values(9) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Power01.Lower, _probFormat)
      _values(10) = ListSamples.FormatNumberValue(_tTestPrimary.Equal.Power01.Upper, _probFormat)
      Select Case _tailSelection
        Case 0
          ' N1 and N2 go in as raw numbers with _decimals, while all other cells are preformatted
          ' text followed by 0.
          AutoReportModule.AppendValues(_labelBoth, 0, _meanResultOne.N, _decimals, _meanResultTwo.N, _decimals, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(8), 0, _currentDocument, "", 0)
        Case 1
          AutoReportModule.AppendValues(_labelLower, 0, _meanResultOne.N, _decimals, _meanResultTwo.N, _decimals, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(6), 0, _values(9), 0, _currentDocument, "", 0)
        Case 2
          AutoReportModule.AppendValues(_labelUpper, 0, _meanResultOne.N, _decimals, _meanResultTwo.N, _decimals, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
        Case Else
          AutoReportModule.AppendValues(_labelBoth, 0, _meanResultOne.N, _decimals, _meanResultTwo.N, _decimals, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(8), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_labelLower, 0, _meanResultOne.N, _decimals, _meanResultTwo.N, _decimals, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(6), 0, _values(9), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_labelUpper, 0, _meanResultOne.N, _decimals, _meanResultTwo.N, _decimals, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
      End Select
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If

    'Write unassuming equal variances power report
    If _showUnequalVarTestReport Then
      ' Unequal-variance test table: the same headings, classification and row layout as the
      ' equal-variance table, but the values come from the Unequal results and the df uses the
      ' other fixed pattern.
      SetTitle(10)
      _labelBoth = StringTable.ReadString(1398230) & Format(_tTestPrimary.Equal.HypoValue)
      _labelLower = StringTable.ReadString(1398251) & Format(_tTestPrimary.Equal.HypoValue)
      _labelUpper = StringTable.ReadString(1398272) & Format(_tTestPrimary.Equal.HypoValue)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(823373), 0, _currentDocument)
      _subtitleText = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(_testLevel, StringTable.ReadString(293613))
      AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(130270), 0, "", 0, "", 0, "", 0, "", 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(931403), 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(822485), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(1400163), 0, StringTable.ReadString(825938), 0, _subtitleText, 0, _currentDocument)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Unequal.TValue, _tTestPrimary.Unequal.TprobBoth, _statTextBoth, _probTextBoth, _testLevel, _decisionBoth)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Unequal.TValue, _tTestPrimary.Unequal.TprobLower, _statTextLower, _probTextLower, _testLevel, _decisionLower)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Unequal.TValue, _tTestPrimary.Unequal.TprobUpper, _statTextUpper, _probTextUpper, _testLevel, _decisionUpper)
      ReDim _values(12)
      _values(1) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Diff, _meanFormat)
      _values(2) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.SE, _sdFormat)
      _values(3) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.df, StringTable.ReadString(560258))
      _values(4) = ListSamples.FormatNumberValue(_statTextBoth, _statFormat)
      _values(5) = ListSamples.FormatNumberValue(_statTextLower, _statFormat)
      _values(6) = ListSamples.FormatNumberValue(_statTextUpper, _statFormat)
      _values(7) = ListSamples.FormatNumberValue(_probTextBoth, _probFormat)
      _values(8) = ListSamples.FormatNumberValue(_probTextLower, _probFormat)
      _values(9) = ListSamples.FormatNumberValue(_probTextUpper, _probFormat)
      _values(10) = Choose(_decisionBoth, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      _values(11) = Choose(_decisionLower, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      _values(12) = Choose(_decisionUpper, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      Select Case _tailSelection
        Case 0
          AutoReportModule.AppendValues(_labelBoth, 0, _values(1), 0, _values(2), 0, _values(4), 0, _values(3), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
        Case 1
          AutoReportModule.AppendValues(_labelLower, 0, _values(1), 0, _values(2), 0, _values(5), 0, _values(3), 0, _values(8), 0, _values(11), 0, _currentDocument, "", 0)
        Case 2
          AutoReportModule.AppendValues(_labelUpper, 0, _values(1), 0, _values(2), 0, _values(6), 0, _values(3), 0, _values(9), 0, _values(12), 0, _currentDocument, "", 0)
        Case Else
          AutoReportModule.AppendValues(_labelBoth, 0, _values(1), 0, _values(2), 0, _values(4), 0, _values(3), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_labelLower, 0, _values(1), 0, _values(2), 0, _values(5), 0, _values(3), 0, _values(8), 0, _values(11), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_labelUpper, 0, _values(1), 0, _values(2), 0, _values(6), 0, _values(3), 0, _values(9), 0, _values(12), 0, _currentDocument, "", 0)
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
    If _showUnequalVarPowerReport Then
      ' Unequal-variance power table: the same nine-cell layout as the equal-variance power table,
      ' with power values taken from the Unequal results.
      SetTitle(10)
      _labelBoth = StringTable.ReadString(1398230) & Format(_tTestPrimary.Equal.HypoValue)
      _labelLower = StringTable.ReadString(1398251) & Format(_tTestPrimary.Equal.HypoValue)
      _labelUpper = StringTable.ReadString(1398272) & Format(_tTestPrimary.Equal.HypoValue)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(824193), 0, _currentDocument)
      AutoReportModule.AddFooterText(StringTable.ReadString(1399103), 0, _currentDocument, 0)

      AutoReportModule.InvokeWithArguments(StringTable.ReadString(823507), 0, "", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(823362), 0, StringTable.ReadString(823362), 0, _currentDocument)
      AutoReportModule.InvokeWithArguments(StringTable.ReadString(823530), 0, StringTable.ReadString(1134747), 0, StringTable.ReadString(1134752), 0, _
          StringTable.ReadString(1399309), 0, StringTable.ReadString(1399314), 0, StringTable.ReadString(1134810), 0, StringTable.ReadString(1134815), 0, StringTable.ReadString(1208104), 0, _
          StringTable.ReadString(1208125), 0, _currentDocument)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Unequal.TValue, _tTestPrimary.Unequal.TprobBoth, _statTextBoth, _probTextBoth, _testLevel, _decisionBoth)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Unequal.TValue, _tTestPrimary.Unequal.TprobLower, _statTextLower, _probTextLower, _testLevel, _decisionLower)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Unequal.TValue, _tTestPrimary.Unequal.TprobUpper, _statTextUpper, _probTextUpper, _testLevel, _decisionUpper)
      ' Slots 1 to 4 hold the two means and two SDs, here both formatted with _meanFormat. Slots 5
      ' to 10 hold the Unequal power values in the order Power05 then Power01, each with Both,
      ' Lower and Upper.
      ReDim _values(10)
      _values(1) = ListSamples.FormatNumberValue(_meanResultOne.Mean, _meanFormat)
      _values(2) = ListSamples.FormatNumberValue(_meanResultTwo.Mean, _meanFormat)
      _values(3) = ListSamples.FormatNumberValue(_meanResultOne.StdDev, _meanFormat)
      _values(4) = ListSamples.FormatNumberValue(_meanResultTwo.StdDev, _meanFormat)
      _values(5) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Power05.Both, _probFormat)
      _values(6) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Power05.Lower, _probFormat)
      _values(7) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Power05.Upper, _probFormat)
      _values(8) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Power01.Both, _probFormat)
      _values(9) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Power01.Lower, _probFormat)
      _values(10) = ListSamples.FormatNumberValue(_tTestPrimary.Unequal.Power01.Upper, _probFormat)
      Select Case _tailSelection
        Case 0
          AutoReportModule.AppendValues(_labelBoth, 0, _meanResultOne.N, _decimals, _meanResultTwo.N, _decimals, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(8), 0, _currentDocument, "", 0)
        Case 1
          AutoReportModule.AppendValues(_labelLower, 0, _meanResultOne.N, _decimals, _meanResultTwo.N, _decimals, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(6), 0, _values(9), 0, _currentDocument, "", 0)
        Case 2
          AutoReportModule.AppendValues(_labelUpper, 0, _meanResultOne.N, _decimals, _meanResultTwo.N, _decimals, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
        Case Else
          AutoReportModule.AppendValues(_labelBoth, 0, _meanResultOne.N, _decimals, _meanResultTwo.N, _decimals, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(8), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_labelLower, 0, _meanResultOne.N, _decimals, _meanResultTwo.N, _decimals, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(6), 0, _values(9), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_labelUpper, 0, _meanResultOne.N, _decimals, _meanResultTwo.N, _decimals, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(7), 0, _values(10), 0, _currentDocument, "", 0)
      End Select
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If
    'Write equal variance F-test report
    If _showZTestReport Then
      ' Z test table: each row holds label, difference, SD1, SD2, SE, z statistic, probability and
      ' decision. The values come from the Z results, with _sdOne and _sdTwo as the SDs.
      SetTitle(9)
      _labelBoth = StringTable.ReadString(1398230) & Format(_tTestPrimary.Equal.HypoValue)
      _labelLower = StringTable.ReadString(1398251) & Format(_tTestPrimary.Equal.HypoValue)
      _labelUpper = StringTable.ReadString(1398272) & Format(_tTestPrimary.Equal.HypoValue)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(585205), 0, _currentDocument)
      _subtitleText = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(_testLevel, StringTable.ReadString(293613))
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, "", 0, "", 0, "", 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, "", 0, "", 0, StringTable.ReadString(931403), 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(822485), 0, _currentDocument)
      ' The heading rows here take eight text/number pairs, one per cell of the eight-cell data
      ' rows.
      AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1134810), 0, _
        StringTable.ReadString(1134815), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1114908), 0, StringTable.ReadString(825938), 0, _subtitleText, 0, _currentDocument)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Z.TValue, _tTestPrimary.Z.TprobBoth, _statTextBoth, _probTextBoth, _testLevel, _decisionBoth)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Z.TValue, _tTestPrimary.Z.TprobLower, _statTextLower, _probTextLower, _testLevel, _decisionLower)
      MultiGroupAnalysis.ClassifyBound(_tTestPrimary.Z.TValue, _tTestPrimary.Z.TprobUpper, _statTextUpper, _probTextUpper, _testLevel, _decisionUpper)
      ReDim _values(13)
      _values(1) = ListSamples.FormatNumberValue(_tTestPrimary.Z.Diff, _meanFormat)
      _values(2) = ListSamples.FormatNumberValue(_sdOne, _meanFormat)
      _values(3) = ListSamples.FormatNumberValue(_sdTwo, _meanFormat)
      _values(4) = ListSamples.FormatNumberValue(_tTestPrimary.Z.SE, _meanFormat)
      _values(5) = ListSamples.FormatNumberValue(_statTextBoth, _statFormat)
      _values(6) = ListSamples.FormatNumberValue(_statTextLower, _statFormat)
      _values(7) = ListSamples.FormatNumberValue(_statTextUpper, _statFormat)
      _values(8) = ListSamples.FormatNumberValue(_probTextBoth, _probFormat)
      _values(9) = ListSamples.FormatNumberValue(_probTextLower, _probFormat)
      _values(10) = ListSamples.FormatNumberValue(_probTextUpper, _probFormat)
      _values(11) = Choose(_decisionBoth, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      _values(12) = Choose(_decisionLower, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      _values(13) = Choose(_decisionUpper, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
      ' The tails are selected by the same _tailSelection rule as the t tables. Only the
      ' statistic, probability and decision cells change between rows.
      Select Case _tailSelection
        Case 0
          AutoReportModule.AppendValues(_labelBoth, 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(8), 0, _values(11), 0, _currentDocument, "", 0)
        Case 1
          AutoReportModule.AppendValues(_labelLower, 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(6), 0, _values(9), 0, _values(12), 0, _currentDocument, "", 0)
        Case 2
          AutoReportModule.AppendValues(_labelUpper, 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(7), 0, _values(10), 0, _values(13), 0, _currentDocument, "", 0)
        Case Else
          AutoReportModule.AppendValues(_labelBoth, 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(8), 0, _values(11), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_labelLower, 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(6), 0, _values(9), 0, _values(12), 0, _currentDocument, "", 0)
          AutoReportModule.AppendValues(_labelUpper, 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(7), 0, _values(10), 0, _values(13), 0, _currentDocument, "", 0)
      End Select
      ' The statistic and probability columns (6 and 7) are centred.
      Dim columns() As Integer
      ReDim columns(1)
      columns(0) = 6
      columns(1) = 7
      AutoReportModule.SetColumnJustifications(columns, MatrixPrintHelpers.Defaults.Center, _currentDocument)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If

    'Write B report
    If _showBoundsReport Then
      ' Bounds table: the title is assembled from five parts, with the lower and upper bounds
      ' between fixed texts. Then come a line with the observed difference and four heading rows
      ' of seven pairs each.
      SetTitle(11)
      _subtitleText = StringTable.ReadString(1206740) & ListSamples.FormatNumberValue(_testLevel, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
      Dim titleParts(4) As String
      titleParts(0) = StringTable.ReadString(1400172)
      titleParts(1) = ListSamples.FormatNumberValue(_lowerBound, _meanFormat)
      titleParts(2) = StringTable.ReadString(1400259)
      titleParts(3) = ListSamples.FormatNumberValue(_upperBound, _meanFormat)
      titleParts(4) = StringTable.ReadString(1400288)
      AutoReportModule.SetReportTitleOnly(titleParts(0) & titleParts(1) & titleParts(2) & titleParts(3) & titleParts(4), 0, _currentDocument)
      Dim diffText As String
      diffText = StringTable.ReadString(1400337) & ListSamples.FormatNumberValue(_tTestPrimary.Equal.Diff, _meanFormat)
      AutoReportModule.AppendFormattedNumber(diffText, 0, _currentDocument, 3)
      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(826242), 0, _currentDocument)

      AutoReportModule.Invoke("", 0, StringTable.ReadString(1400416) & ListSamples.FormatNumberValue(_lowerBound, _meanFormat) & StringTable.ReadString(1400481), 0, "", 0, StringTable.ReadString(1400490) & ListSamples.FormatNumberValue(_upperBound, _meanFormat) & StringTable.ReadString(1400481), 0, "", 0, "", 0, StringTable.ReadString(1400555), 0, _currentDocument)

      AutoReportModule.Invoke("", 0, StringTable.ReadString(1400578) & ListSamples.FormatNumberValue(_lowerBound, _meanFormat), 0, "", 0, StringTable.ReadString(1400629) & ListSamples.FormatNumberValue(_upperBound, _meanFormat), 0, "", 0, StringTable.ReadString(680633), 0, StringTable.ReadString(993712), 0, _currentDocument)

      AutoReportModule.Invoke(StringTable.ReadString(423052), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1400680), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(826312), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(825938), 0, _subtitleText, 0, _currentDocument)
      ReDim _values(6)
      ' Each row shows the test against the lower bound (tertiary t and its upper-tail
      ' probability), then the test against the upper bound (secondary t and its lower-tail
      ' probability). It ends with the two probabilities combined by SpecialFunctions.Add.
      _values(1) = ListSamples.FormatNumberValue(_tTestTertiary.Equal.TValue, _statFormat)
      _values(2) = ListSamples.FormatNumberValue(_tTestTertiary.Equal.TprobUpper, _probFormat)
      _values(3) = ListSamples.FormatNumberValue(_tTestSecondary.Equal.TValue, _statFormat)
      _values(4) = ListSamples.FormatNumberValue(_tTestSecondary.Equal.TprobLower, _probFormat)
      _combinedProb = SpecialFunctions.Add(_tTestSecondary.Equal.TprobLower, _tTestTertiary.Equal.TprobUpper)
      _values(5) = ListSamples.FormatNumberValue(_combinedProb, _probFormat)
      ' The comparison is inclusive. A combined value of 0.05 against a test level of 0.05 takes
      ' the first decision string, while 0.051 takes the second.
      If _combinedProb <= _testLevel Then
        _values(6) = StringTable.ReadString(202321)
      Else
        _values(6) = StringTable.ReadString(202328)
      End If
      AutoReportModule.AppendValues(StringTable.ReadString(837536), 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(6), 0, _currentDocument, "", 0)
      ReDim _values(6)
      ' The second row repeats the same steps with the Unequal results of both bound tests.
      _values(1) = ListSamples.FormatNumberValue(_tTestTertiary.Unequal.TValue, _statFormat)
      _values(2) = ListSamples.FormatNumberValue(_tTestTertiary.Unequal.TprobUpper, _probFormat)
      _values(3) = ListSamples.FormatNumberValue(_tTestSecondary.Unequal.TValue, _statFormat)
      _values(4) = ListSamples.FormatNumberValue(_tTestSecondary.Unequal.TprobLower, _probFormat)
      _combinedProb = SpecialFunctions.Add(_tTestSecondary.Unequal.TprobLower, _tTestTertiary.Unequal.TprobUpper)
      _values(5) = ListSamples.FormatNumberValue(_combinedProb, _probFormat)
      If _combinedProb <= _testLevel Then
        _values(6) = StringTable.ReadString(202321)
      Else
        _values(6) = StringTable.ReadString(202328)
      End If
      AutoReportModule.AppendValues(StringTable.ReadString(837569), 0, _values(1), 0, _values(2), 0, _values(3), 0, _values(4), 0, _values(5), 0, _values(6), 0, _currentDocument, "", 0)
      ' Only the decision column (7) is left-justified. The block layout call below is centred,
      ' unlike every other block.
      AutoReportModule.SetColumnJustificationAt(7, MatrixPrintHelpers.Defaults.Left, _currentDocument)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Center, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If
    'Write Z report
    If _showFTestReport Then
      ' F test table: one five-cell row with the two degrees of freedom, the F ratio, its
      ' probability and the decision.
      SetTitle(7)
      _subtitleText = StringTable.ReadString(1206740) & ListSamples.FormatNumberValue(_testLevel, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
      AutoReportModule.SetReportTitleOnly(StringTable.ReadString(593441), 0, _currentDocument)

      AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1400705), 0, _currentDocument)

      AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1400740), 0, _currentDocument)
      AutoReportModule.Invoke(StringTable.ReadString(830758), 0, StringTable.ReadString(830765), 0, StringTable.ReadString(854222), 0, StringTable.ReadString(825938), 0, _subtitleText, 0, _currentDocument)
      ReDim _values(5)
      ' The degrees of freedom are N - 1 as raw numbers. For example, N1 25 and N2 16 give 24 and
      ' 15.
      _values(1) = _meanResultOne.N - 1.0#
      _values(2) = _meanResultTwo.N - 1.0#
      _values(3) = ListSamples.FormatNumberValue(_tTestPrimary.FRatio, _statFormat)
      _values(4) = ListSamples.FormatNumberValue(_tTestPrimary.FProb, _probFormat)
      ' Unlike the bounds table, this test is strict. An FProb exactly equal to the test level
      ' takes the second decision string.
      If _tTestPrimary.FProb < _testLevel Then
        _values(5) = StringTable.ReadString(202321)
      Else
        _values(5) = StringTable.ReadString(202328)
      End If
      AutoReportModule.AppendValues(_values(1), _decimals, _values(2), _decimals, _values(3), _decimals, _values(4), _decimals, _values(5), _decimals, _currentDocument, "", 0)
      Dim columns() As Integer
      ReDim columns(1)
      ' The F ratio and probability columns (3 and 4) are centred.
      columns(0) = 3
      columns(1) = 4
      AutoReportModule.SetColumnJustifications(columns, MatrixPrintHelpers.Defaults.Center, _currentDocument)
      AutoReportModule.ApplyKeepTogetherLayout(_currentDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End If
    ' The cancel check runs once, after every selected block has been written and before the
    ' section list and settings report are added.
    ChartHelpers.PollForCancel()

    ' The section list is read with the labels loaded at the start of the method.
    AutoReportModule.ReadSectionList(0, _sectionIndex, _sectionLists, _labels)
    ' The procedure settings report goes into the same document, after all statistical tables.
    _panelForm.BuildProcSettingsReport(1, _currentDocument)

' Both the normal path and Resume from ErrorTrap arrive here. Exit Sub keeps a successful run from
' falling into the trap.
Finish:
    'This call shows the cursor and stops the animation
    AutoReportModule.RestoreOutputView(True)
    Cursor.Current = Cursors.Default
    Exit Sub

ErrorTrap:

    Cursor.Current = Cursors.Default
    ' After the message, Resume Finish clears the error state and continues at Finish, so the
    ' output view is restored even when the report is incomplete.
    SeriesModule.ShowErrorMessage()
    Resume Finish

  End Sub

#End Region

End Class
End Namespace
