' Writes a table comparing two coefficient estimates, Beta and BetaOLS, row by row, with standard
' errors taken from the diagonals of VC and VCOLS. For rows whose TypeStr matches one string-table
' entry, it also adds a z test of their difference. The header block is written when _linesOnPage
' is 0, which the reset before the loop guarantees for the first row. After the last row it
' appends the Hausman summary lines and footers, then sets the table's alignment and layout.
Option Strict Off
Option Explicit On

Namespace Reporting
    Partial Friend NotInheritable Class TwoStageRegression

        Private Sub WriteCoefficientTable()
            ' With detail shown, two extra rows are reserved on the current sheet format before
            ' any output is written.
            If _showDetail Then GlobalSettings.CurrentSheetFormat.ExtraRows = GlobalSettings.CurrentSheetFormat.ExtraRows + 2
            ' Starting at zero makes the title and the four header rows print before the first
            ' coefficient row.
            _linesOnPage = 0

            Dim nResp As Integer
            Dim b1, b2, bpr As Double
            Dim bvariance As Double, bse As Double, bdiff As Double, bz As Double

            AutoReportModule.WriteSectionList(146, 3, _pageLength, _sectionList)

            _coefficientText = ""

            'Output structure
            For nResp = 1 To _model.Kx

                If _linesOnPage = 0 Then
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1403036), 0, _heOutput)
                    AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(1403168), 0, StringTable.ReadString(1403191), 0, StringTable.ReadString(1403214), 0, StringTable.ReadString(1403235), 0, StringTable.ReadString(50523), 0, _heOutput)
                    AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(980165), 0, StringTable.ReadString(980165), 0, StringTable.ReadString(940621), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(1403252), 0, _heOutput)
                    AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(939357), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(1031689), 0, StringTable.ReadString(980233), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(940043), 0, _heOutput)
                    AutoReportModule.Invoke(StringTable.ReadString(455684), 0, StringTable.ReadString(294197), 0, StringTable.ReadString(1403273), 0, StringTable.ReadString(1403296), 0, StringTable.ReadString(1403319), 0, StringTable.ReadString(1403340), 0, StringTable.ReadString(1403359), 0, StringTable.ReadString(1403021), 0, _heOutput)
                End If

                _linesOnPage += 1

                ' ReDim gives each row a fresh buffer, so columns 5–8 stay blank whenever their
                ' conditions below fail. Index 0 is never filled.
                ReDim _rowBuffer(8)
                ' TypeStr and Collab are read one position ahead of nResp, and only the first
                ' three characters of the type are shown.
                _rowBuffer(1) = _model.TypeStr(nResp + 1).Substring(0, 3)
                _rowBuffer(2) = _model.Collab(nResp + 1)
                _rowBuffer(3) = ListSamples.FormatNumberValue(_model.Beta(nResp), _numberFormats(3))
                _rowBuffer(4) = ListSamples.FormatNumberValue(_model.BetaOLS(nResp), _numberFormats(3))
                ' A standard error is printed only for a non-negative variance; a negative
                ' diagonal leaves the cell empty.
                If _model.VC(nResp, nResp) >= 0.0 Then b1 = Math.Sqrt(Math.Abs(_model.VC(nResp, nResp))) : _rowBuffer(5) = ListSamples.FormatNumberValue(b1, _numberFormats(4))
                If _model.VCOLS(nResp, nResp) >= 0.0 Then b2 = Math.Sqrt(Math.Abs(_model.VCOLS(nResp, nResp))) : _rowBuffer(6) = ListSamples.FormatNumberValue(b2, _numberFormats(4))

                'z test of the difference and its probability
                If _model.TypeStr(nResp + 1) = StringTable.ReadString(1401939) Then
                    If _model.VC(nResp, nResp) > 0 And _model.VCOLS(nResp, nResp) > 0 Then
                        ' The variance of the difference is the absolute gap of the two diagonals.
                        ' Example: VC = 0.09 and VCOLS = 0.05 give 0.04, so bse = 0.2.
                        bvariance = Math.Abs(_model.VC(nResp, nResp) - _model.VCOLS(nResp, nResp))
                        bse = Math.Sqrt(bvariance)
                        ' Equal variances give bse = 0, so no z or probability is written, which
                        ' avoids dividing by zero.
                        If bse > 0 Then
                            bdiff = _model.Beta(nResp) - _model.BetaOLS(nResp)
                            ' Continuing the example, Beta 1.5 and BetaOLS 1.1 give bdiff = 0.4
                            ' and bz = 2.0.
                            bz = bdiff / bse
                            _rowBuffer(7) = ListSamples.FormatNumberValue(bz, _numberFormats(5))
                            ' Two-sided normal probability: for bz = 2.0, 2*(1−Φ(2)) ≈ 0.0455.
                            bpr = 2 * (1 - DistributionFunctions.NormalCdf(Math.Abs(bz)))
                            _rowBuffer(8) = ListSamples.FormatNumberValue(bpr, _numberFormats(6))
                        End If
                    End If
                End If

                ' Every cell is passed with the same output precision; empty buffer entries print
                ' as blanks.
                AutoReportModule.AppendValues(_rowBuffer(1), _outputPrecision, _rowBuffer(2), _outputPrecision, _rowBuffer(3), _outputPrecision, _rowBuffer(4), _outputPrecision, _rowBuffer(5), _outputPrecision, _rowBuffer(6), _outputPrecision, _rowBuffer(7), _outputPrecision, _rowBuffer(8), _outputPrecision, _heOutput, "", 0)

                ' The summary is written only after the final row. If Kx is below 1, the loop does
                ' not run, so neither rows nor summary nor footers appear.
                If nResp = _model.Kx Then
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1403378), 0, _heOutput, 0)
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _heOutput, 0)

                    ' The Hausman statistic, Ken and the Hausman probability are written between
                    ' two lines of the same string entry.
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1403461), 0, ListSamples.FormatNumberValue(_model.HausmanX2, _numberFormats(5)), 0, _heOutput, 0)
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(818300), 0, _model.Ken, 0, _heOutput, 0)
                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(828110), 0, ListSamples.FormatNumberValue(_model.HausmanPr, _numberFormats(6)), 0, _heOutput, 0)

                    AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _heOutput, 0)
                    WriteFooters()
                End If
            Next

            ' Column 2, holding Collab, is left-justified once all rows exist.
            AutoReportModule.SetColumnJustificationAt(2, MatrixPrintHelpers.Defaults.Left, _heOutput)
            AutoReportModule.ApplyKeepTogetherLayout(_heOutput, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
