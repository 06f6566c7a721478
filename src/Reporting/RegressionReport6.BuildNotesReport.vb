' Builds a notes table of per-step R-squared F-tests and draws histograms of bootstrap results,
' both following the predictor order held in _model.Indices. BuildNotesReport writes a heading to
' the notes box, then emits one report row per step, with header rows before the first row and
' footer text after the last, and ends by applying a keep-together layout. WriteSection plots
' nothing unless the bootstrap object is active. Its sectionType picks either coefficient
' histograms or one histogram per missing-Y row. Both methods share the class fields _blockIndex
' and _rowIndex as loop state.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport6

    Private Sub BuildNotesReport()

        Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(887979))
        ' TableRowCount is zero only before the first row, so the header rows are written once per
        ' call.
        TableRowCount = 0

        ' Steps run from 1 to NAX, and Indices maps each step to the row used in XLab and
        ' SquaredR2. If NAX is below 1, no table or footer is written, but the layout call still
        ' runs.
        For _blockIndex = 1 To _model.NAX
            _rowIndex = _model.Indices(_blockIndex)
            ' A fresh array is made for each step, with indices 0 to 7. Slot 0 is left unset, and
            ' AddModelRow is given 7 values.
            ReDim _rowValues2(7)
            If TableRowCount = 0 Then
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887979), 0, _reportWriter)
                Call AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(1266441), 0, "", 0, "", 0, StringTable.ReadString(1266474), 0, "", 0, "", 0, _reportWriter)
                Call AutoReportModule.Invoke(StringTable.ReadString(980269), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, _reportWriter)
            End If

            TableRowCount = TableRowCount + 1
            _rowValues2(1) = _model.Mdl.XLab(_rowIndex)
            _stepDf = _blockIndex
            ' This is the denominator degrees of freedom of the step test. With N=20 and NoInt=0,
            ' step 1 gives 20+0-1-1=18.
            _withinDf = _model.N + _model.Mdl.NoInt - _blockIndex - 1
            _remainingDf = _model.NAX - _blockIndex
            _errorDf = _model.DFe
            ' These four values start near the lowest Double and keep that value whenever the
            ' guards below fail, so a row is still written.
            _stepF = -1.7E+308
            _stepFProb = -1.7E+308
            _remainingF = -1.7E+308
            _changeProbability = -1.7E+308

            ' _stepDf equals _blockIndex and so is at least 1. The guards that matter are withinDf
            ' and 1-R² being above 0, which prevents division by zero.
            If _stepDf > 0 AndAlso _withinDf > 0 Then
                If 1 - _model.Mat.SquaredR2(_rowIndex) > 0 Then
                    ' F = (R²/df1)/((1-R²)/df2). For example, R²=0.3, df1=1 and df2=18 give
                    ' 0.3/(0.7/18) ≈ 7.71, and the probability is the upper-tail area.
                    _stepF = _model.Mat.SquaredR2(_rowIndex) / _stepDf / ((1 - _model.Mat.SquaredR2(_rowIndex)) / _withinDf)
                    _stepFProb = 1 - DistributionFunctions.FDistributionCdf(_stepF, _stepDf, _withinDf)
                End If
            End If

            If _remainingDf > 0 AndAlso _errorDf > 0 Then
                If 1 - _model.RSquare > 0 Then
                    ' This tests what the remaining predictors add: full RSquare=0.5, step R²=0.3,
                    ' remainingDf=2 and DFe=16 give (0.2/2)/(0.5/16) = 3.2. On the last step
                    ' remainingDf is 0, so the value keeps its preset.
                    _remainingF = (_model.RSquare - _model.Mat.SquaredR2(_rowIndex)) / _remainingDf / ((1 - _model.RSquare) / _errorDf)
                    _changeProbability = 1 - DistributionFunctions.FDistributionCdf(_remainingF, _remainingDf, _errorDf)
                End If
            End If

            _rowValues2(2) = ListSamples.FormatNumberValue(_model.Mat.SquaredR2(_rowIndex), _model.Fmt(2))
            _rowValues2(3) = ListSamples.FormatNumberValue(_stepF, _model.Fmt(12))
            _rowValues2(4) = ListSamples.FormatNumberValue(_stepFProb, _model.Fmt(8))
            ' This is the R² still to be gained after this step, the same numerator used for
            ' _remainingF.
            _rowValues2(5) = ListSamples.FormatNumberValue(_model.RSquare - _model.Mat.SquaredR2(_rowIndex), _model.Fmt(2))
            _rowValues2(6) = ListSamples.FormatNumberValue(_remainingF, _model.Fmt(12))
            _rowValues2(7) = ListSamples.FormatNumberValue(_changeProbability, _model.Fmt(8))

            Call AutoReportModule.AddModelRow(7, _model.SkipChars, _rowValues2, ZeroPad, _reportWriter)

            ' Footer notes follow only the last step's row.
            If _blockIndex = _model.NAX Then
                Call AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _reportWriter, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(888045), 0, _reportWriter, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(888211), 0, _reportWriter, 0)
            End If

        Next _blockIndex

        Call AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.00000000000000, 0.250000000000000, 0.500000000000000, 1, 0.500000000000000, 0.500000000000000, 0.500000000000000, 0.500000000000000, 0.250000000000000, 0.250000000000000, 0.250000000000000, 0.500000000000000, 0.500000000000000)

    End Sub
    Private Sub WriteSection(ByVal sectionType As Integer)

        Dim titleText As String
        Dim labelText As String

        ' The counter is reset before the Active check, so it is zero even when nothing is
        ' plotted.
        _lineCount2 = 0

        If _model.BT.Active = 0 Then
            Exit Sub
        End If


        Select Case sectionType


            Case 0

                ' The intercept histogram, built from B(0), is drawn only when NoInt is 0.
                If _model.Mdl.NoInt = 0 Then
                    Call PlotRenderer2.ShowHistogram("", _panelObjects(270).V(0), _panelObjects(271).V(0), _panelObjects(270).PlotSubType, _lineCount2, _labelNames, _model.BT.Nb, _model.BT.MRB.B(0).X, StringTable.ReadString(1266505), StringTable.ReadString(1266560), _panel, 0)
                End If

                For _blockIndex = 1 To _model.NAX
                    _rowIndex = _model.Indices(_blockIndex)
                    ' B is indexed by the mapped row, not by the step number, so the histograms
                    ' follow step order.
                    Call PlotRenderer2.ShowHistogram("", _panelObjects(270).V(0), _panelObjects(271).V(0), _panelObjects(270).PlotSubType, _lineCount2, _labelNames, _model.BT.Nb, _model.BT.MRB.B(_rowIndex).X, StringTable.ReadString(1266589) + _model.Mdl.XLab(_rowIndex) + StringTable.ReadString(37224), StringTable.ReadString(1266640) + _model.Mdl.XLab(_rowIndex) + StringTable.ReadString(37224), _panel, 0)
                Next _blockIndex


            Case 1

                ' One histogram is drawn per entry of RowNY up to YMissing, labelled with the
                ' response name and that row number, using YCL data.
                For _blockIndex = 1 To _model.NumRows.YMissing
                    labelText = StringTable.ReadString(1165373) + _model.Mdl.VLab(_model.YPos) + StringTable.ReadString(1266665) + CStr(_model.ArrayData.RowNY(_blockIndex))
                    titleText = StringTable.ReadString(1167369) + _model.Mdl.VLab(_model.YPos) + StringTable.ReadString(1266665) + CStr(_model.ArrayData.RowNY(_blockIndex))
                    Call PlotRenderer2.ShowHistogram("", _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _lineCount2, _labelNames, _model.BT.Nb, _model.BT.MRB.YCL(_blockIndex).X, StringTable.ReadString(943908) + titleText, labelText, _panel, 0)
                Next _blockIndex


            Case 2

                ' This case repeats case 1 with YPL data, and its title uses a different joining
                ' string.
                For _blockIndex = 1 To _model.NumRows.YMissing
                    labelText = StringTable.ReadString(1050181) + _model.Mdl.VLab(_model.YPos) + StringTable.ReadString(1266665) + CStr(_model.ArrayData.RowNY(_blockIndex))
                    titleText = StringTable.ReadString(1050181) + _model.Mdl.VLab(_model.YPos) + StringTable.ReadString(1266690) + CStr(_model.ArrayData.RowNY(_blockIndex))
                    Call PlotRenderer2.ShowHistogram("", _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _lineCount2, _labelNames, _model.BT.Nb, _model.BT.MRB.YPL(_blockIndex).X, StringTable.ReadString(943908) + titleText, labelText, _panel, 0)
                Next _blockIndex


        End Select

    End Sub

End Class
End Namespace
