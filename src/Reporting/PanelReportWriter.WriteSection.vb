' Builds a stepwise R-square table and draws bootstrap histograms for a fitted regression model.
' BuildReport2 walks the terms in the order given by _model.Indices and writes one table row per
' term: the R-square reached at that step, an F test for it, and an F test for the terms still to
' come. The header goes in before the first row and the footer after the last, then the block is
' laid out. WriteSection chooses which histograms to draw from iY and does nothing when the
' bootstrap is inactive.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class PanelReportWriter

    Private Sub BuildReport2()
        With _panelForm
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(887979))
        End With

        ' Reset so the two header rows are written only on the first pass of the loop.
        PassCounter = 0
        For _loopIndex = 1 To _model.NAX
            _currentIndex = _model.Indices(_loopIndex)

            ' Reallocated each pass so no values carry over from the previous term; slots 1 to 7
            ' match the column count passed to AddModelRow, and slot 0 is not used.
            ReDim _rowValues(7)

            If PassCounter = 0 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887979), 0, HeaderInfo)

                AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(1266441), 0, "", 0, "", 0, StringTable.ReadString(1266474), 0, "", 0, "", 0, HeaderInfo)

                AutoReportModule.Invoke(StringTable.ReadString(980269), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, HeaderInfo)
            End If

            PassCounter += 1

            _rowValues(1) = _model.Mdl.XLab(_currentIndex)

            StepDf = _loopIndex ' Between D.F.
            ' For example, N=25 with NoInt=0 at the second step gives 25+0-2-1=22.
            WithinDf = _model.N + _model.Mdl.NoInt - _loopIndex - 1 ' Within D.F.

            TermsLeft = _model.NAX - _loopIndex ' Numerator D.F. of rsquare increment
            ResidualDf = _model.DFe

            ' F-Ratio

            StepF = -1.7E+308
            StepFProb = -1.7E+308

            RemainingF = -1.7E+308
            RemainingFProb = -1.7E+308

            If StepDf > 0 AndAlso WithinDf > 0 Then
                If 1 - _model.Mat.SquaredR2(_currentIndex) > 0 Then
                    ' The R-square is split by its degrees of freedom, the remainder by WithinDf.
                    ' For example, R²=0.5 with StepDf=2 and WithinDf=20 gives 0.25/0.025=10.
                    StepF = _model.Mat.SquaredR2(_currentIndex) / StepDf / ((1 - _model.Mat.SquaredR2(_currentIndex)) / WithinDf)
                    StepFProb = 1 - DistributionFunctions.FDistributionCdf(StepF, StepDf, WithinDf)

                End If
            End If

            If TermsLeft > 0 AndAlso ResidualDf > 0 Then
                If 1 - _model.RSquare > 0 Then
                    ' This tests the R-square the remaining terms add to the full model. For
                    ' example, RSquare=0.8, SquaredR2=0.5, TermsLeft=1 and ResidualDf=20 give
                    ' 0.3/(0.2/20)=30.
                    RemainingF = (_model.RSquare - _model.Mat.SquaredR2(_currentIndex)) / TermsLeft / ((1 - _model.RSquare) / ResidualDf)
                    RemainingFProb = 1 - DistributionFunctions.FDistributionCdf(RemainingF, TermsLeft, ResidualDf)
                End If
            End If

            _rowValues(2) = ListSamples.FormatNumberValue(_model.Mat.SquaredR2(_currentIndex), _model.Fmt(2))
            _rowValues(3) = ListSamples.FormatNumberValue(StepF, _model.Fmt(12))
            _rowValues(4) = ListSamples.FormatNumberValue(StepFProb, _model.Fmt(8)) ' p-value
            ' Same difference as the numerator of RemainingF, so this column and the next two
            ' describe one increment.
            _rowValues(5) = ListSamples.FormatNumberValue(_model.RSquare - _model.Mat.SquaredR2(_currentIndex), _model.Fmt(2))
            _rowValues(6) = ListSamples.FormatNumberValue(RemainingF, _model.Fmt(12))
            _rowValues(7) = ListSamples.FormatNumberValue(RemainingFProb, _model.Fmt(8)) ' p-value

            AutoReportModule.AddModelRow(7, _model.SkipChars, _rowValues, _rowCount, HeaderInfo)
            ' Footer text is added only after the final term's row.
            If _loopIndex = _model.NAX Then
                AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, HeaderInfo, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(888045), 0, HeaderInfo, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(888211), 0, HeaderInfo, 0)
            End If
        Next
        AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
    Private Sub WriteSection(iY As Integer)
        Dim RP1 As String
        Dim RP2 As String
        Spacing = 0

        ' Every case depends on bootstrap results, so the method returns early when there are
        ' none.
        If _model.BT.Active = 0 Then Exit Sub

        Select Case iY
            Case 0
                ' The B(0) histogram is drawn only when NoInt is 0, before the per-term ones.
                If _model.Mdl.NoInt = 0 Then

                    PlotRenderer2.ShowHistogram("", _panelObjects(270).V(0), _panelObjects(271).V(0), _panelObjects(270).PlotSubType, Spacing, Names, _model.BT.Nb, _model.BT.MRB.B(0).X, StringTable.ReadString(1266505), StringTable.ReadString(1266560), _panelForm, 0)
                End If

                ' Terms are visited in the same Indices order as the table rows, and B is indexed
                ' by the term number, not by the loop position.
                For _loopIndex = 1 To _model.NAX
                    _currentIndex = _model.Indices(_loopIndex)
                    PlotRenderer2.ShowHistogram("", _panelObjects(270).V(0), _panelObjects(271).V(0), _panelObjects(270).PlotSubType, Spacing, Names, _model.BT.Nb, _model.BT.MRB.B(_currentIndex).X, StringTable.ReadString(1266589) & _model.Mdl.XLab(_currentIndex) & StringTable.ReadString(37224), StringTable.ReadString(1266640) & _model.Mdl.XLab(_currentIndex) & StringTable.ReadString(37224), _panelForm, 0)
                Next
            Case 1
                ' Cases 1 and 2 draw one histogram per row counted in YMissing, taking the data
                ' from YCL and YPL respectively, and label each with the row's RowNY value.
                For _loopIndex = 1 To _model.NumRows.YMissing
                    RP2 = StringTable.ReadString(1165373) & _model.Mdl.VLab(_model.YPos) & StringTable.ReadString(1266665) & _model.ArrayData.RowNY(_loopIndex)
                    RP1 = StringTable.ReadString(1167369) & _model.Mdl.VLab(_model.YPos) & StringTable.ReadString(1266665) & _model.ArrayData.RowNY(_loopIndex)
                    PlotRenderer2.ShowHistogram("", _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, Spacing, Names, _model.BT.Nb, _model.BT.MRB.YCL(_loopIndex).X, StringTable.ReadString(943908) & RP1, RP2, _panelForm, 0)
                Next
            Case 2
                For _loopIndex = 1 To _model.NumRows.YMissing
                    RP2 = StringTable.ReadString(1050181) & _model.Mdl.VLab(_model.YPos) & StringTable.ReadString(1266665) & _model.ArrayData.RowNY(_loopIndex)
                    RP1 = StringTable.ReadString(1050181) & _model.Mdl.VLab(_model.YPos) & StringTable.ReadString(1266690) & _model.ArrayData.RowNY(_loopIndex)
                    PlotRenderer2.ShowHistogram("", _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, Spacing, Names, _model.BT.Nb, _model.BT.MRB.YPL(_loopIndex).X, StringTable.ReadString(943908) & RP1, RP2, _panelForm, 0)
                Next
            ' Any other iY draws nothing.
            Case Else : Exit Sub
        End Select
    End Sub

End Class


End Namespace
