' Writes two reports on a fitted model's coefficients: a table of estimates with significance
' marks and a table of confidence bounds. Each method posts a note to the panel. It then walks
' Options.Indices from Options.Mdl.NoInt to Options.NAX, writes three header rows before the first
' data row only, and adds one row per coefficient through AutoReportModule using the shared
' _rowValues buffer. Both methods end by applying the same keep-together layout to Context, after
' every row and any footer have been added.
Namespace Reporting
Partial Friend NotInheritable Class ErrorBarPlotBuilder

    ''' <summary>
    ''' Row buffer shared by both tables; slot 0 is never filled, so columns start at index 1.
    ''' </summary>
    Private _rowValues As Object()

    ''' <summary>
    '''    Write Part 1 of the output.
    ''' </summary>
    Private Sub WriteCoefficientTable()

        Dim TStr As String

        Call StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(924304))

        ' Resetting the counter makes the header block print only before the first coefficient
        ' row; if NoInt exceeds NAX the loop never runs, and neither headers nor rows are written.
        _rowsWritten = 0

        ' Options.df is set from Options.DFe before any row is built.
        Options.df = Options.DFe

        ModelName = ""

        For CurrentCase = Options.Mdl.NoInt To Options.NAX

            ScanIndex = Options.Indices(CurrentCase)

            If _rowsWritten = 0 Then  'Write header line

                TStr = StringTable.ReadString(924369)
                AutoReportModule.SetReportTitleOnly(TStr, 0, Context)

                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(583595), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(924420), 0, "", 0, "", 0, Context)

                Call AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(924443), 0, "", 0, StringTable.ReadString(822485), 0, Context)
                'Header #3

                Call AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(924478), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(917988) + Options.AlphaTestsStr + StringTable.ReadString(923872), 0, Context)

            End If

            _rowsWritten = _rowsWritten + 1

            _significanceMark = ""

            ' A row whose t value equals this exact constant keeps an empty mark. Otherwise a p
            ' value at or below AlphaTests takes the first mark: 0.05 against 0.05 counts as at or
            ' below.
            If Options.Mat.TvBeta(ScanIndex) <> -1.7E+308 Then
                If Options.Mat.TpBeta(ScanIndex) <= Options.AlphaTests Then
                    _significanceMark = StringTable.ReadString(202321)
                Else
                    _significanceMark = StringTable.ReadString(202328)
                End If
            End If

            ' A fresh array for each row stops values from the previous coefficient carrying over
            ' into this one.
            _rowValues = New Object(0 To 6) {}
            _rowValues(1) = Options.Mdl.XLab(ScanIndex)
            _rowValues(2) = ListSamples.FormatNumberValue(Options.Mat.Beta(ScanIndex), Options.Fmt(1))
            _rowValues(3) = ListSamples.FormatNumberValue(Options.Mat.SeBeta(ScanIndex), Options.Fmt(10))
            _rowValues(4) = ListSamples.FormatNumberValue(Options.Mat.TvBeta(ScanIndex), Options.Fmt(12))
            _rowValues(5) = ListSamples.FormatNumberValue(Options.Mat.TpBeta(ScanIndex), Options.Fmt(8))
            _rowValues(6) = _significanceMark

            ' The column count 6 matches the highest filled index, and _lineCounter is passed
            ' along with each row.
            Call AutoReportModule.AddModelRow(6, Options.SkipChars, _rowValues, _lineCounter, Context)

        Next CurrentCase

        ' Only the mark column is left-justified, and only after all rows exist.
        Call AutoReportModule.SetColumnJustificationAt(6, MatrixPrintHelpers.Defaults.Left, Context)

        Call AutoReportModule.ApplyKeepTogetherLayout(Context, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

    ''' <summary>
    '''    Write Part 2a of the output.
    ''' </summary>
    Private Sub WriteConfidenceTable()

        Dim TStr As String

        Call StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(924499))

        ' The counter is reset again so this table gets its own header block before its first row.
        _rowsWritten = 0

        For CurrentCase = Options.Mdl.NoInt To Options.NAX

            ScanIndex = Options.Indices(CurrentCase)

            If _rowsWritten = 0 Then  'Write header line

                TStr = StringTable.ReadString(924590)
                AutoReportModule.SetReportTitleOnly(TStr, 0, Context)

                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(583595), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(370220) + Options.ConfLevelStr + StringTable.ReadString(29421), 0, StringTable.ReadString(370291) + Options.ConfLevelStr + StringTable.ReadString(29421), 0, Context)

                Call AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, Context)
                'Header #3

                Call AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(924667), 0, StringTable.ReadString(924667), 0, Context)


            End If

            _rowsWritten = _rowsWritten + 1

            ' Reallocating here matters: when SeBeta is not positive, columns 4 and 5 stay empty
            ' instead of showing the previous row's bounds.
            _rowValues = New Object(0 To 5) {}
            _rowValues(1) = Options.Mdl.XLab(ScanIndex)
            _rowValues(2) = ListSamples.FormatNumberValue(Options.Mat.Beta(ScanIndex), Options.Fmt(1))
            _rowValues(3) = ListSamples.FormatNumberValue(Options.Mat.SeBeta(ScanIndex), Options.Fmt(10))

            ' Bounds are Beta minus and plus TTValue times SeBeta; with Beta 2, SeBeta 0.5 and
            ' TTValue 2 they are 1 and 3.
            If Options.Mat.SeBeta(ScanIndex) > 0 Then
                _rowValues(4) = ListSamples.FormatNumberValue((Options.Mat.Beta(ScanIndex) - Options.TTValue * Options.Mat.SeBeta(ScanIndex)), Options.Fmt(1))
                _rowValues(5) = ListSamples.FormatNumberValue((Options.Mat.Beta(ScanIndex) + Options.TTValue * Options.Mat.SeBeta(ScanIndex)), Options.Fmt(1))
            End If

            Call AutoReportModule.AddModelRow(5, Options.SkipChars, _rowValues, _lineCounter, Context)

            ' The footer stating the TTValue used is added once, after the last coefficient row.
            If CurrentCase = Options.NAX Then
                Call AutoReportModule.AddFooterText(StringTable.ReadString(924682) & ListSamples.FormatNumberValue(Options.TTValue, Options.Fmt(12)) & StringTable.ReadString(201514), _lineCounter, Context, 0)
            End If

        Next CurrentCase

        Call AutoReportModule.ApplyKeepTogetherLayout(Context, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub
End Class
End Namespace
