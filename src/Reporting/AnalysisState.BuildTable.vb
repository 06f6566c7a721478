' Writes two blocks into Document: a table with one row per step from 0 to _dataSet.Depth, then a
' single expression line built from the model's active terms. The table shares instance fields
' across iterations: PlotWidth is the loop counter, PageNumber makes the header print once, and
' ScaleY carries the previous row's dispersion so each row can show its change. Each block ends
' with the same keep-together layout call, applied after all its content is written.
Imports System.Math

Namespace Reporting

    Partial Friend NotInheritable Class AnalysisState
        '**************************************************************************************************
        'Support Subroutines
        '**************************************************************************************************

        Private Sub BuildTable()
            ' Reset to zero so the header branch below fires on the first pass only.
            PageNumber = 0
            Call AutoReportModule.WriteSectionList(6, 6, SectionCount, _sections)

            ' Starting at zero makes the first row's change column equal its own dispersion.
            ScaleY = 0.0#

            For PlotWidth = 0 To _dataSet.Depth
                If PageNumber = 0 Then
                    Call ChartHelpers.PollForCancel()
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659230), 0, Document)
                    Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(990400) & CaptionText, 0, Document, 3)
                    Call AutoReportModule.ApplyRulerJustifications(_rulers(8), Document)
                    Call AutoReportModule.Invoke(StringTable.ReadString(990453), 0, "", 0, StringTable.ReadString(980044), 0, StringTable.ReadString(990513), 0, "", 0, Document)
                    Call AutoReportModule.Invoke(StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(259411), 0, Document)
                End If
                PageNumber += 1

                ' A fresh eight-slot array (indices 0 to 7) each row; only slots 1 to 5 get
                ' values.
                ReDim _rowValues(7)
                _rowValues(1) = PlotWidth
                ' Row 0 is a baseline that shows UpperBound itself, a count of 0 and zero
                ' dispersion.
                If PlotWidth = 0 Then
                    _rowValues(3) = ListSamples.FormatNumberValue(_dataSet.UpperBound, _formatStrings(6))
                    PoissonDispersion = 0.0#
                    _rowValues(2) = PlotWidth
                Else
                    _rowValues(2) = PoissonSummaries(PlotWidth).NumXs
                    _rowValues(3) = ListSamples.FormatNumberValue(PoissonSummaries(PlotWidth).LogLike, _formatStrings(6))
                    ' Only when LogLike exceeds UpperBound is the exponent negative; with positive
                    ' Alpha2 + Beta the result then lies between 0 and 1. Example: Alpha2 + Beta =
                    ' 10, UpperBound = -50, LogLike = -45 gives exp(0.2 * -5) = exp(-1), so 1 -
                    ' 0.368 = 0.632.
                    If _dataSet.UpperBound < PoissonSummaries(PlotWidth).LogLike Then
                        PoissonDispersion = 1.0# - Exp(2.0# / (_dataSet.Alpha2 + _dataSet.Beta) * (_dataSet.UpperBound - PoissonSummaries(PlotWidth).LogLike))
                    Else
                        PoissonDispersion = 0.0#
                    End If
                End If

                _rowValues(4) = ListSamples.FormatNumberValue(PoissonDispersion, _formatStrings(13))
                ' Change from the previous row, so 0.632 followed by 0.700 shows 0.068.
                _rowValues(5) = ListSamples.FormatNumberValue(PoissonDispersion - ScaleY, _formatStrings(13))
                ScaleY = PoissonDispersion
                Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, Document, "", 0)

            Next PlotWidth
            Call AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        ''' <summary>
        ''' Joins each active term as its trimmed coefficient, a separator string and the label
        ''' found through XDNum; with NumActiveXs at 0 only the wrapping strings are written.
        ''' </summary>
        Private Sub BuildLabel()
            FormulaText = ""

            For PlotWidth = 1 To _model.NumActiveXs

                ' Empty text marks the first term, which gets no leading joiner.
                If Len(FormulaText) = 0 Then
                    FormulaText = Trim(_model.B(PlotWidth)) & StringTable.ReadString(195739) & _dataSet.ModelKind.df(_model.XDNum(PlotWidth)).Label
                Else
                    ' Only non-negative coefficients get this extra string, because the text of a
                    ' negative coefficient already starts with its minus sign.
                    If _model.B(PlotWidth) >= 0.0# Then FormulaText = FormulaText & StringTable.ReadString(990534)
                    FormulaText = FormulaText & StringTable.ReadString(50523) & Trim(_model.B(PlotWidth)) & StringTable.ReadString(195739) & _dataSet.ModelKind.df(_model.XDNum(PlotWidth)).Label
                End If
            Next PlotWidth
            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(666423), 0, Document)
            FormulaText = StringTable.ReadString(990539) & FormulaText & StringTable.ReadString(560032)
            Call AutoReportModule.WriteRow3(FormulaText, 0, Document, False, False, "", StringTable.ReadString(50523), 0)
            Call AutoReportModule.AddFooterText(StringTable.ReadString(990550), 0, Document, 0)
            Call AutoReportModule.AddFooterText(StringTable.ReadString(990591), 0, Document, 0)
            Call AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            ' Cleared so the shared field holds no leftover text after the block is written.
            FormulaText = ""
        End Sub

    End Class

End Namespace
