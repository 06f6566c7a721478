' Writes two report blocks into the shared Report from the fit values held in _context and
' _subModel. One block is a three-row comparison table and the other is a two-row chi-square table
' with a footnote. Both follow the same order: reset Batch, poll for cancel, set the title and
' headers, append the rows, then apply one shared layout. Along the way they store intermediate
' results in class fields such as _alphaLevel, _sigmaEstimate and _deviance.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ExcelVBACode
Imports ZENDEZO.SharedProceduresAndConstants

Namespace Reporting
Partial Friend NotInheritable Class LikelihoodCalculator2

    Private Sub WriteSweepReport()

        Batch = 0
        ChartHelpers.PollForCancel()

        'SET UP HEADERS
        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(601222), 0, Report)
        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(920339), 0, "", 0, StringTable.ReadString(980044), 0, "", 0, "", 0, StringTable.ReadString(849965), 0, Report)
        Call AutoReportModule.Invoke(StringTable.ReadString(583595), 0, StringTable.ReadString(583595), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(979461), 0, StringTable.ReadString(1237639), 0, StringTable.ReadString(656345), 0, Report)

        'FILL REPORT TEXT
        'Set Up Constants
        _alphaLevel = 2 * (_context.Cv - _context.Sd)
        ' Doubles the gap between Cv and Power, the same way _alphaLevel is built from Sd.
        _powerTarget = 2 * (_context.Cv - _context.Power)
        _effectSize = 0
        _confidenceLow = 0
        _scale = 1
        ' Ratio is the share of the Cv−Sd gap that Power covers, for example Cv=10, Sd=4, Power=7
        ' gives 3/6 = 0.5.
        If _context.Cv - _context.Sd > 0 Then
            Ratio = (_context.Power - _context.Sd) / (_context.Cv - _context.Sd)
        Else
            ' With no positive gap the division is skipped, and this large negative value fills
            ' the column instead.
            Ratio = -1.7E+308
        End If

        ' The first row counts 1 parameter with Skew−1 left over, so its last statistic adds 2×1
        ' to _alphaLevel.
        Call AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1, Padding, _context.Skew - 1, 0, ListSamples.FormatNumberValue(_context.Sd, _formatCodes(6)), Padding, ListSamples.FormatNumberValue(_alphaLevel, _formatCodes(6)), Padding, ListSamples.FormatNumberValue(_alphaLevel + 2, _formatCodes(6)), Padding, ListSamples.FormatNumberValue(_confidenceLow, _formatCodes(13)), Padding, Report, "", 0)

        ' The middle row uses the active submodel, with NumActiveXs parameters and
        ' Skew−NumActiveXs left over. For Skew=5 and NumActiveXs=2 the counts are 2 and 3, and the
        ' penalty is 2×2.
        Call AutoReportModule.AppendValues(StringTable.ReadString(583595), 0, _subModel.NumActiveXs, Padding, _context.Skew - _subModel.NumActiveXs, 0, ListSamples.FormatNumberValue(_context.Power, _formatCodes(6)), Padding, ListSamples.FormatNumberValue(_powerTarget, _formatCodes(6)), Padding, ListSamples.FormatNumberValue(_powerTarget + 2 * _subModel.NumActiveXs, _formatCodes(6)), Padding, ListSamples.FormatNumberValue(Ratio, _formatCodes(13)), Padding, Report, "", 0)

        ' The last row uses all Skew parameters with 0 left over, so its penalty is 2×Skew on
        ' _effectSize.
        Call AutoReportModule.AppendValues(StringTable.ReadString(83279), 0, _context.Skew, Padding, 0.0#, 0, ListSamples.FormatNumberValue(_context.Cv, _formatCodes(6)), Padding, ListSamples.FormatNumberValue(_effectSize, _formatCodes(6)), Padding, ListSamples.FormatNumberValue(_effectSize + 2 * _context.Skew, _formatCodes(6)), Padding, ListSamples.FormatNumberValue(_scale, _formatCodes(13)), Padding, Report, "", 0)

        Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

    Private Sub WriteIntroSection()

        Batch = 0
        ' Lists the sections before any headers are written.
        Call AutoReportModule.WriteSectionList(5, 5, RowCount, Sections)
        ChartHelpers.PollForCancel()

        'SET UP HEADERS
        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659380), 0, Report)
        Call AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(918865), 0, StringTable.ReadString(828110), 0, Report)

        'FOR ANOVA
        _standardDeviation = _context.Skew - _subModel.NumActiveXs
        ' Gives the upper-tail probability of Exposure, using Skew−NumActiveXs degrees of freedom.
        _sigmaEstimate = 1 - DistributionFunctions.ChiSquareCdf(_context.Exposure, _standardDeviation)
        ' Gives the same tail probability for twice Threshold, with the same degrees of freedom as
        ' the row above.
        _deviance = 1 - DistributionFunctions.ChiSquareCdf(_context.Threshold + _context.Threshold, _standardDeviation)

        'Row 1
        Call AutoReportModule.AppendValues(StringTable.ReadString(828940), 0, _context.Skew - _subModel.NumActiveXs, Padding, ListSamples.FormatNumberValue(_context.Exposure, _formatCodes(3)), Padding, ListSamples.FormatNumberValue(_sigmaEstimate, _formatCodes(5)), Padding, Report, "", 0)
        'Row 2
        Call AutoReportModule.AppendValues(StringTable.ReadString(1291601), 0, _context.Skew - _subModel.NumActiveXs, Padding, ListSamples.FormatNumberValue(_context.Threshold + _context.Threshold, _formatCodes(3)), Padding, ListSamples.FormatNumberValue(_deviance, _formatCodes(5)), Padding, Report, "", 0)

        'Put Footnote
        Call AutoReportModule.AddFooterText(StringTable.ReadString(1291624), 0, Report, 0)

        ' Uses the same layout arguments as the sweep table, so both blocks print alike.
        Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub
End Class
End Namespace
