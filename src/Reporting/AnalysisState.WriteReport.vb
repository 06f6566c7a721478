' Writes a chi-square table of log-likelihood comparisons into Document. The loop writes the model
' row first, then one row for each term, then a closing row built from LowerBound. The heading is
' written once, on the first pass. Each row is built in _rowValues and then appended. The footer
' and the layout settings are applied after the last row.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Namespace Reporting
Partial Friend NotInheritable Class AnalysisState

    Private Sub WriteReport()

        Dim rowheader, colheader As Integer

        'Required variables
        rowheader = 36
        ' Both values are fixed at 36 and are used only to set up the section list before any rows
        ' are written.
        colheader = 36

        'Initialize the report
        AutoReportModule.WriteSectionList(rowheader, colheader, SectionCount, _sections)

        'Set up column 1
        PageNumber = 0

        'Loop through the terms, reporting the results
        For DisplayMode = 0 To _dataSet.ModelKind.NumTerms + 1

            ' PageNumber is set to zero just before the loop and goes up on every pass, so this
            ' heading block runs only on the first iteration.
            If PageNumber = 0 Then
                'Get the heading ready
                AutoReportModule.ApplyRulerJustifications(_rulers(13), Document)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659415), 0, Document)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(990086), 0, "", 0, Document)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(990103), 0, "", 0, Document)
                AutoReportModule.Invoke(StringTable.ReadString(979698), 0, "", 0, StringTable.ReadString(979736), 0, StringTable.ReadString(979461), 0, "", 0, Document)
                AutoReportModule.Invoke(StringTable.ReadString(878435), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(990124), 0, StringTable.ReadString(828110), 0, Document)
            End If
            PageNumber += 1
            ' ReDim clears every cell on each pass, so cells left unset for a row are appended
            ' empty; index 6 is never assigned here.
            ReDim _rowValues(6)
            'For the first and last lines there are special cases.
            If (DisplayMode = 0) Then

                ' First Line
                ActiveXs = _model.NumActiveXs
                _rowValues(1) = StringTable.ReadString(979808)
                _rowValues(2) = ActiveXs
                _rowValues(3) = ListSamples.FormatNumberValue(-2 * _dataSet.UpperBound, _formatStrings(6))
                ' For example, with LowerBound -120 and UpperBound -100, MeanValue is 40, and with
                ' 3 active Xs the p-value is 1 - ChiSquareCdf(40, 3).
                MeanValue = 2 * Math.Abs(_dataSet.LowerBound - _dataSet.UpperBound)
                PoissonRate = 1 - DistributionFunctions.ChiSquareCdf(MeanValue, ActiveXs)
                _rowValues(4) = ListSamples.FormatNumberValue(MeanValue, _formatStrings(3))
                _rowValues(5) = ListSamples.FormatNumberValue(PoissonRate, _formatStrings(5))

            ElseIf (DisplayMode = _dataSet.ModelKind.NumTerms + 1) Then

                'Last line
                _rowValues(1) = StringTable.ReadString(979827)
                ActiveXs = _model.NumActiveXs
                _rowValues(2) = ActiveXs
                ' The closing row sets only the name, degrees of freedom and -2 times LowerBound,
                ' so its statistic and p-value cells stay empty.
                _rowValues(3) = ListSamples.FormatNumberValue(-2.0# * _dataSet.LowerBound, _formatStrings(6))

            Else
                'Line for a term
                ActiveXs = _dataSet.ModelKind.Terms(DisplayMode).NumDF
                _rowValues(1) = _dataSet.ModelKind.Terms(DisplayMode).NameCase
                _rowValues(2) = ActiveXs
                _rowValues(3) = ListSamples.FormatNumberValue(-2 * _dataSet.ModelKind.Terms(DisplayMode).LogLike, _formatStrings(6))
                ' Math.Abs gives the same statistic whichever of the term's LogLike and LowerBound
                ' is larger.
                MeanValue = 2.0# * Math.Abs(_dataSet.ModelKind.Terms(DisplayMode).LogLike - _dataSet.LowerBound)
                PoissonRate = 1 - DistributionFunctions.ChiSquareCdf(MeanValue, ActiveXs)
                _rowValues(4) = ListSamples.FormatNumberValue(MeanValue, _formatStrings(3))
                _rowValues(5) = ListSamples.FormatNumberValue(PoissonRate, _formatStrings(5))
            End If
            ' A name longer than Bandwidth is written in its own cell first, and then the numbers
            ' follow on a row whose first column is empty.
            If Len(_rowValues(1)) > _dataSet.Bandwidth Then
                AutoReportModule.WriteCell(_rowValues(1), 0, Document, 2, False, False, "", StringTable.ReadString(50523), 0)
                AutoReportModule.AppendValues("", 0, _rowValues(2), 0, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Document, "", 0)
            Else
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Document, "", 0)
            End If

        Next DisplayMode

        'Finish the Report
        _rowValues(1) = StringTable.ReadString(990137)
        ' The footer is written once, after the last row.
        AutoReportModule.AddFooterText(_rowValues(1), 0, Document, 0)
        ' The layout is applied last, once all rows and the footer are already in Document.
        AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
