' Two private routines write the text form of a fitted regression's results into the shared
' _reportTable, and each also adds one note line to the panel form's notes box. WriteModelSummary
' builds a table of degrees of freedom, share of variation, sums of squares, mean squares, F ratio
' and probability. WriteDataSummary builds a two-column block of fit statistics beside row counts.
' Both read _modelResults, so it must be filled before either is called. Each sets the title
' first, then header and value rows, and ends with ApplyKeepTogetherLayout; WriteModelSummary also
' leaves _lastRowValue, _errorDegrees, _pValueAlpha and _rowValues set on the class.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReportBuilder

#Region "TXT"

#Region "Obsolete"

        Private Sub WriteModelSummary()
            '******************************************************************
            'Displays the text report on the PanelFrms
            '******************************************************************

            'Setup Output Screen
            With _panelForm
                ' The note goes to the form's notes box, while the table goes to _reportTable: the
                ' title comes first, then three header rows whose columns the value rows below
                ' must match.
                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1267095))

                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1267166), 0, _reportTable)
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1266974), 0, "", 0, "", 0, "", 0, _reportTable)
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1266989), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, "", 0, _reportTable)
                AutoReportModule.Invoke(StringTable.ReadString(825203), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(856254), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825996), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, _reportTable)

                ' _rowValues is re-created with indices 0 to 8 on each call; only index 3 is used
                ' here, as scratch text for the share column.
                ReDim _rowValues(8)
                ' The mean row appears only when NoInt is 0, so its degrees of freedom, 1 - NoInt,
                ' always come to 1 here; SSMean fills both the sum-of-squares and mean-square
                ' columns.
                If _modelResults.Mdl.NoInt = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1 - _modelResults.Mdl.NoInt, _zeroValue, "", 0, ListSamples.FormatNumberValue(_modelResults.SSMean, _modelResults.FmtMS), _zeroValue, ListSamples.FormatNumberValue(_modelResults.SSMean, _modelResults.FmtMS), _zeroValue, _reportTable, "", 0)
                End If
                ' -1.7E+308 marks an F ratio that was not computed; in that case the three fields
                ' below keep whatever values they already held.
                If _modelResults.FRatio <> -1.7E+308 Then
                    _lastRowValue = _modelResults.NAX
                    _errorDegrees = _modelResults.DFe
                    If _errorDegrees > 0 Then
                        ' This is the critical F at 1 - AlphaTests with NAX and DFe degrees of
                        ' freedom, e.g. AlphaTests 0.05, NAX 3, DFe 16 gives the 0.95 quantile of
                        ' F(3,16). With DFe of zero or less, _pValueAlpha is left unchanged, and
                        ' the value is not written to this table.
                        _pValueAlpha = DistributionFunctions.FQuantile(1 - _modelResults.AlphaTests, _lastRowValue, _errorDegrees)
                    End If
                End If

                ' The model row's share column is RSquare itself; a negative RSquare blanks this
                ' cell and the error row's cell below.
                If _modelResults.RSquare >= 0 Then _rowValues(3) = ListSamples.FormatNumberValue(_modelResults.RSquare, _modelResults.FmtCorr) Else _rowValues(3) = ""
                AutoReportModule.AppendValues(_messageTable(19), 0, _modelResults.NAX, _zeroValue, _rowValues(3), _zeroValue, ListSamples.FormatNumberValue(_modelResults.SSModel, _modelResults.FmtMS), _zeroValue, ListSamples.FormatNumberValue(_modelResults.MSModel, _modelResults.FmtMS), _zeroValue, ListSamples.FormatNumberValue(_modelResults.FRatio, _modelResults.FmtT), _zeroValue, ListSamples.FormatNumberValue(_modelResults.FFProb, _modelResults.FmtPr), _zeroValue, _reportTable, "", 0)
                ' The error row gets the complement, e.g. RSquare 0.8 shows 0.2 here; this row has
                ' no F or probability columns.
                If _modelResults.RSquare >= 0 Then _rowValues(3) = ListSamples.FormatNumberValue(1 - _modelResults.RSquare, _modelResults.FmtCorr) Else _rowValues(3) = ""
                AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, _modelResults.DFe, _zeroValue, _rowValues(3), _zeroValue, ListSamples.FormatNumberValue(_modelResults.SSError, _modelResults.FmtMS), _zeroValue, ListSamples.FormatNumberValue(_modelResults.MSError, _modelResults.FmtMS), _zeroValue, _reportTable, "", 0)

                ' The label for the total row depends on NoInt, as does its degrees of freedom on
                ' the next line.
                If _modelResults.Mdl.NoInt = 0 Then _rowValues(3) = StringTable.ReadString(876557) Else _rowValues(3) = StringTable.ReadString(525888)
                ' Total degrees of freedom are N + NoInt - 1: for N = 20 that is 19 when NoInt is
                ' 0 and 20 when it is 1; the share column is fixed at 1.
                AutoReportModule.AppendValues(_rowValues(3), 0, _modelResults.N + (_modelResults.Mdl.NoInt) - 1, _zeroValue, ListSamples.FormatNumberValue(1, _modelResults.FmtCorr), _zeroValue, ListSamples.FormatNumberValue(_modelResults.SSTotal, _modelResults.FmtMS), _zeroValue, ListSamples.FormatNumberValue(_modelResults.MSTotal, _modelResults.FmtMS), _zeroValue, _reportTable, "", 0)

                ' Centered layout closes the table; the block in WriteDataSummary uses the same
                ' settings but left alignment.
                AutoReportModule.ApplyKeepTogetherLayout(_reportTable, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
                'End of Table
            End With
        End Sub

        Private Sub WriteDataSummary()

            Dim I As Integer
            Dim Vars(,) As String
            Dim N As Integer
            Dim NLines As Integer

            'Setup Output Screen
            With _panelForm
                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(680020))

                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, _reportTable)
                AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0, _reportTable)

                '--------------------------------------------------------------------------------
                Vars = New String(11, 4) {}
                ' Vars has rows 0 to 11 and columns 0 to 4, and row and column 0 stay unused.
                ' Columns 1–2 hold the left label/value pairs and columns 3–4 the right pairs; N
                ' is the row cursor and restarts at 0 for the right side.
                N = 0

                'row 1
                NLines = 0
                N = N + 1
                Vars(N, 1) = StringTable.ReadString(1164389)
                Vars(N, 2) = CStr(_modelResults.Mdl.VLab(_modelResults.YPos))

                '2
                N = N + 1
                Vars(N, 1) = StringTable.ReadString(1267270)
                Vars(N, 2) = CStr(_modelResults.NAX)

                '4
                N = N + 1
                Vars(N, 1) = StringTable.ReadString(656345)
                Vars(N, 2) = ListSamples.FormatNumberValue(_modelResults.RSquare, _modelResults.FmtCorr)

                '3
                N = N + 1
                Vars(N, 1) = StringTable.ReadString(1267341)
                Vars(N, 2) = ListSamples.FormatNumberValue(_modelResults.RBar, _modelResults.FmtCorr)

                '5
                N = N + 1
                Vars(N, 1) = StringTable.ReadString(876668)
                Vars(N, 2) = ListSamples.FormatNumberValue(_modelResults.CV, _modelResults.FmtCorr)

                '5
                N = N + 1
                Vars(N, 1) = StringTable.ReadString(1164483)
                Vars(N, 2) = ListSamples.FormatNumberValue(_modelResults.MSE, _modelResults.FmtMS)

                '5
                N = N + 1
                Vars(N, 1) = StringTable.ReadString(923473)
                Vars(N, 2) = ListSamples.FormatNumberValue(_modelResults.RootMSE, _modelResults.FmtMS)

                '5
                N = N + 1
                Vars(N, 1) = StringTable.ReadString(1143084)
                Vars(N, 2) = ListSamples.FormatNumberValue(_modelResults.AAPError, _modelResults.FmtT)

                '5
                N = N + 1
                Vars(N, 1) = StringTable.ReadString(1271442)
                Vars(N, 2) = ListSamples.FormatNumberValue(_modelResults.CO.Rho, _modelResults.FmtCorr)

                '5 warning
                _stepCaption = StringTable.ReadString(923217)
                ' The status caption starts at a default, is replaced when a warning exists, and
                ' FormError is checked last, so it wins when both texts are non-empty.
                If Len(_modelResults.Warning) > 0 Then _stepCaption = StringTable.ReadString(923252)
                If Len(_modelResults.FormError) > 0 Then _stepCaption = StringTable.ReadString(923283)
                '---------------
                N = N + 1
                Vars(N, 1) = StringTable.ReadString(923592)
                Vars(N, 2) = _stepCaption
                ' NLines fixes the printed row count at the 10 left-hand rows. The right side
                ' fills only 4 or 5 rows, so its cells in later rows stay Nothing.
                NLines = N

                '5
                N = 0
                N = N + 1
                Vars(N, 3) = StringTable.ReadString(923314)
                Vars(N, 4) = CStr(_modelResults.NumRows.Total)

                '5
                N = N + 1
                Vars(N, 3) = StringTable.ReadString(923510)
                Vars(N, 4) = CStr(_modelResults.NumRows.Used)

                '5
                If AppHost.ActiveDataFactory.GetActiveForm().FilterState.Enabled _
                Or AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.SetupComplete Then
                    ' The filtered count is listed only when the active form has filtering enabled
                    ' or grouping set up; otherwise the X-missing and Y-missing counts move up one
                    ' row.
                    N = N + 1
                    Vars(N, 3) = StringTable.ReadString(923356)
                    Vars(N, 4) = CStr(_modelResults.NumRows.Filtered)
                End If

                '5
                N = N + 1
                Vars(N, 3) = StringTable.ReadString(923430)
                Vars(N, 4) = CStr(_modelResults.NumRows.XMissing)

                '5
                N = N + 1
                Vars(N, 3) = StringTable.ReadString(923391)
                Vars(N, 4) = CStr(_modelResults.NumRows.YMissing)

                ' Each printed row joins one left pair and one right pair. Only rows 1 to NLines
                ' are written, which covers every right-hand entry because the right side never
                ' outgrows the left.
                For I = 1 To NLines
                    AutoReportModule.WriteValues(Vars(I, 1), Vars(I, 2), Vars(I, 3), Vars(I, 4), _reportTable, "", 0)
                Next 'I

                AutoReportModule.ScaleColumnSpacing(2, 2.0!, _reportTable)
                AutoReportModule.ApplyKeepTogetherLayout(_reportTable, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
                'End of Table

            End With

        End Sub


#End Region

#End Region

    End Class

End Namespace
