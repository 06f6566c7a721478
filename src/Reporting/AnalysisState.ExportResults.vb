' Writes residual listings into the report document. WriteBlocks splits the active X variables
' into groups of three and calls ExportResults once per group, passing the range through the
' shared fields FactorCount, StepCount and LineWidth. For each group, ExportResults walks the
' records and emits a two-row header before the first qualifying row. It then writes one row per
' record whose Censor is 1, holding a residual and a bar gauge per variable, and finishes by
' setting column spacing and layout. ProcessActiveXs separately builds one residual plot per
' active X.
Imports System.Math

Namespace Reporting
    Partial Friend NotInheritable Class AnalysisState

        Private Sub ExportResults()

            ' RulerCount = 1 selects the ResidS values and maxima throughout this method; any
            ' other value selects ResidSS.
            If RulerCount = 1 Then
                ClassCount = 38
            Else
                ClassCount = 41
            End If
            ' PageNumber counts rows written in this call. Zero means the header has not been
            ' emitted yet, so every group of variables gets its own header, and a group with no
            ' qualifying record gets none.
            PageNumber = 0
            For BarCount = 1 To _dataSet.EventColumn
                ' Polls for cancellation at every tenth record, e.g. at records 10, 20 and 30.
                If (BarCount Mod 10 = 0) Then ChartHelpers.PollForCancel()
                ' When TimeColumn is 1, records are listed in stored order; otherwise each
                ' record's Order field gives the index of the record to list.
                If _dataSet.TimeColumn = 1 Then
                    _rowIndex = BarCount
                Else
                    _rowIndex = _records(BarCount).Order
                End If
                With _records(_rowIndex)
                    ' MarginLeft flags whether this record produced a row; it is reset for each
                    ' record so that a skipped record writes nothing.
                    MarginLeft = 0
                    If .Censor = 1 Then
                        ReDim _rowValues(8)
                        _rowValues(1) = CStr(.Row)
                        If .Censor = 0 Then _rowValues(1) = _rowValues(1) _
                       & StringTable.ReadString(393449)
                        _rowValues(2) = ListSamples.FormatNumberValue(.Time, _formatStrings(8))
                        PageNumber2 = 1
                        ' Each variable fills two cells: a formatted residual, then a bar gauge of
                        ' its absolute value against the model's maximum for that variable.
                        ' PageNumber2 goes 3, 5, 7, so a full group of three fills cells 3 to 8
                        ' and a shorter last group leaves the rest empty.
                        For LevelCount = FactorCount To StepCount
                            PageNumber2 = PageNumber2 + 2
                            If RulerCount = 1 Then
                                _rowValues(PageNumber2) = ListSamples.FormatNumberValue(.ResidS(LevelCount), _formatStrings(7))
                                _rowValues(PageNumber2 + 1) = ListSamples.BuildBarGauge(Abs(.ResidS(LevelCount)), _
                               _model.MaxResidS(LevelCount), 15)
                            Else
                                _rowValues(PageNumber2) = ListSamples.FormatNumberValue(.ResidSS(LevelCount), _formatStrings(7))
                                _rowValues(PageNumber2 + 1) = ListSamples.BuildBarGauge(Abs(.ResidSS(LevelCount)), _
                               _model.MaxResidSS(LevelCount), 15)
                            End If
                        Next LevelCount
                        MarginLeft = 1
                    End If
                    If MarginLeft = 1 Then
                        If PageNumber = 0 Then
                            ' The title follows the residual type; for groups after the first
                            ' (LineWidth not 1), an extra string is appended.
                            If RulerCount = 1 Then
                                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(666649))
                                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(666649) & _
                               If(LineWidth <> 1, StringTable.ReadString(295487), ""), 0, Document)
                            Else
                                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(666690))
                                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(666690) & _
                               If(LineWidth <> 1, StringTable.ReadString(295487), ""), 0, Document)
                            End If
                            Call AutoReportModule.ApplyRulerJustifications(_rulers(16), Document)
                            ' CachedValues forms the first header row, with the same fixed string
                            ' over each variable column. ExtraValues forms the second, with the
                            ' data set caption and each variable's label.
                            ReDim CachedValues(8), ExtraValues(8)
                            ExtraValues(1) = StringTable.ReadString(525881)
                            CachedValues(2) = ""
                            ExtraValues(2) = _dataSet.Caption
                            PageNumber2 = 1
                            For LevelCount = FactorCount To StepCount
                                PageNumber2 = PageNumber2 + 2
                                CachedValues(PageNumber2) = StringTable.ReadString(58383)
                                ' Labels longer than 10 characters are replaced by a fixed string
                                ' followed by the variable's XDNum.
                                If Len(_dataSet.ModelKind.df(_model.XDNum(LevelCount)).Label) <= 10 Then
                                    ExtraValues(PageNumber2) = _dataSet.ModelKind.df(_model.XDNum(LevelCount)).Label
                                Else
                                    ExtraValues(PageNumber2) = StringTable.ReadString(2942) & CStr(_model.XDNum(LevelCount))
                                End If
                            Next LevelCount
                            Call AutoReportModule.Invoke(CachedValues(1), 0, CachedValues(2), 0, CachedValues(3), 0, CachedValues(4), 0, CachedValues(5), 0, CachedValues(6), 0, CachedValues(7), 0, CachedValues(8), 0, Document)
                            Call AutoReportModule.Invoke(ExtraValues(1), 0, ExtraValues(2), 0, ExtraValues(3), 0, ExtraValues(4), 0, ExtraValues(5), 0, ExtraValues(6), 0, ExtraValues(7), 0, ExtraValues(8), 0, Document)
                        End If
                        ' Column 1 and columns 4 to 8 are passed ValuePrecision, while columns 2
                        ' and 3 are passed 0.
                        Call AutoReportModule.AppendValues(_rowValues(1), ValuePrecision, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _rowValues(8), ValuePrecision, Document, "", 0)
                        PageNumber = PageNumber + 1
                    End If
                End With
            Next BarCount
            Dim tTABLE(2) As Integer
            tTABLE(0) = 3
            tTABLE(1) = 5
            tTABLE(2) = 7
            Call AutoReportModule.SetDefaultColumnSpacings(tTABLE, Document)
            ' The first group uses BlockKind.Default2 and later groups use ResidualStyle; all
            ' other layout arguments are identical.
            If LineWidth = 1 Then
                Call AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Else
                Call AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.ResidualStyle, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

        End Sub

        Private Sub WriteBlocks()

            ' Nothing is written when the data set's EventColumn exceeds the global
            ' DefaultRowHeight.
            If _dataSet.EventColumn > GlobalSettings.DefaultRowHeight Then Exit Sub

            MarginTop = 3
            Document.FirstSectionTitle = 1
            ' Example: with 7 active Xs, LineWidth takes 1, 4 and 7, giving ranges 1–3, 4–6 and
            ' 7–7 once StepCount is clamped.
            For LineWidth = 1 To _model.NumActiveXs Step MarginTop
                FactorCount = LineWidth
                StepCount = CInt(FactorCount + MarginTop - 1)
                If StepCount > _model.NumActiveXs Then StepCount = _model.NumActiveXs
                Call ExportResults()
            Next LineWidth

        End Sub

        ''' <summary>
        ''' Calls BuildResidualPlot once per active X in order, passing the same arguments each
        ''' time, so every call shares the same wmfName by reference.
        ''' </summary>
        Private Sub ProcessActiveXs(ByVal d1 As Integer, ByVal d2 As Integer, ByVal outputTitle As Integer, ByVal groupNum As Integer, ByRef wmfName As RegressionModule.WmfNameType)

            For j As Integer = 1 To _model.NumActiveXs
                BuildResidualPlot(j, d1, d2, outputTitle, groupNum, wmfName)
            Next

        End Sub

    End Class
End Namespace
