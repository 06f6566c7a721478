' Writes two sections of a regression report: a fit-statistics table and a normality-test table.
' Each section adds a line to the panel's notes box, sets a title and header row through
' AutoReportModule, writes rows taken from _model, and then applies a keep-together layout to what
' it wrote. WriteFitStatistics first fills a string grid and then writes it row by row.
' RunNormalityTests calls ClassifyTestResult before each row; that call fills the shared fields
' _statText, _probText and _testDecision, which the next AppendValues reads. Every label comes
' from StringTable by numeric key.
Namespace Reporting

    Partial Friend NotInheritable Class RegressionReport5

        Private Sub WriteFitStatistics()

            Dim Pnl As ZENDEZO.PanelFrm
            Pnl = _panel
            ' The note line goes into the panel's notes box before any table output for this
            ' section.
            Call StyleMapper.AppendLine(Pnl.RichTextBox_Notes, StringTable.ReadString(680020))

            ' The title is set first, and then a single header row of four label columns is
            ' written.
            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, _reportState)
            Call AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0, _reportState)

            ' Rows and columns are used from index 1, so row 0 and column 0 stay empty. Columns 1
            ' and 2 hold the left label and value pair, and columns 3 and 4 hold the right pair.
            Dim TabStr(11, 4) As String
            Dim i As Integer, tend As Integer

            Dim I2 As Integer

            '***

            I = 0
            tend = 0

            I += 1 : TabStr(I, 1) = StringTable.ReadString(1146812) : TabStr(I, 2) = _model.Mdl.VLab(_model.YPos)
            I += 1 : TabStr(I, 1) = StringTable.ReadString(1267270) : TabStr(I, 2) = _model.NAX
            I += 1 : TabStr(I, 1) = StringTable.ReadString(656345) : TabStr(I, 2) = ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2))
            I += 1 : TabStr(I, 1) = StringTable.ReadString(1267341) : TabStr(I, 2) = ListSamples.FormatNumberValue(_model.RBar, _model.Fmt(2))
            I += 1 : TabStr(I, 1) = StringTable.ReadString(876668) : TabStr(I, 2) = ListSamples.FormatNumberValue(_model.CV, _model.Fmt(2))
            I += 1 : TabStr(I, 1) = StringTable.ReadString(1164483) : TabStr(I, 2) = ListSamples.FormatNumberValue(_model.MSE, _model.Fmt(6))
            I += 1 : TabStr(I, 1) = StringTable.ReadString(923473) : TabStr(I, 2) = ListSamples.FormatNumberValue(_model.RootMSE, _model.Fmt(6))
            I += 1 : TabStr(I, 1) = StringTable.ReadString(1143084) : TabStr(I, 2) = ListSamples.FormatNumberValue(_model.AAPError, _model.Fmt(2))

            ' The status text starts at its default. A non-empty Warning replaces it, and a
            ' non-empty FormError replaces it after that, so an error wins when both are set.
            _currentLine = StringTable.ReadString(923217)
            If Len(_model.Warning) > 0 Then _currentLine = StringTable.ReadString(923252)
            If Len(_model.FormError) > 0 Then _currentLine = StringTable.ReadString(923283)

            I += 1 : TabStr(I, 1) = StringTable.ReadString(923592) : TabStr(I, 2) = _currentLine
            tend = I

            I = 0

            I += 1 : TabStr(I, 3) = StringTable.ReadString(923314) : TabStr(I, 4) = _model.NumRows.Total
            I += 1 : TabStr(I, 3) = StringTable.ReadString(923510) : TabStr(I, 4) = _model.NumRows.Used

            ' The filtered count gets a row only while a filter is active or grouping is set up;
            ' otherwise the missing-X and missing-Y rows each move up one. Or evaluates both
            ' operands, so GetActiveForm is called twice.
            If AppHost.ActiveDataFactory.GetActiveForm().FilterState.IsActive Or AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.SetupComplete Then
                I += 1 : TabStr(I, 3) = StringTable.ReadString(923356) : TabStr(I, 4) = _model.NumRows.Filtered
            End If

            I += 1 : TabStr(I, 3) = StringTable.ReadString(923430) : TabStr(I, 4) = _model.NumRows.XMissing
            I += 1 : TabStr(I, 3) = StringTable.ReadString(1270088) : TabStr(I, 4) = _model.NumRows.YMissing

            ' Rows 6 to 9 have no right-side values, so columns 3 and 4 are passed still
            ' unassigned, which means Nothing.
            For I2 = 1 To tend
                Call AutoReportModule.WriteValues(TabStr(I2, 1), TabStr(I2, 2), TabStr(I2, 3), TabStr(I2, 4), _reportState, "", 0)
            Next I2


            '** Table 1 End

            Call AutoReportModule.ScaleColumnSpacing(2, 2.0F, _reportState)
            ' The layout is applied after column 2's spacing has been scaled, with left alignment
            ' for this table.
            Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Formats a test statistic into Status and its probability into Msg. It sets ShowTest to a
        ''' 1-based index for Choose: 1 when there is no usable probability, 2 when the probability
        ''' is below PValue, and 3 otherwise.
        ''' </summary>
        Private Sub ClassifyTestResult(ByRef Dist As Object, ByRef Prob As Object, ByRef Status As Object, _
                        ByRef Msg As Object, ByRef PValue As Double, ByRef ShowTest As Integer, _
                        ByVal ZFmt As String, ByVal ProbFmt As String)

            ' Both outputs reset to DBNull, so a value that was not supplied cannot carry over
            ' from the previous test.
            Status = DBNull.Value
            Msg = DBNull.Value

            ' VarType above vbNull excludes Empty and Null, so an unset or DBNull statistic stays
            ' DBNull.
            If VarType(Dist) > vbNull Then
                Status = ListSamples.FormatNumberValue(Dist, ZFmt)

            End If

            If VarType(Prob) > vbNull Then
                Msg = ListSamples.FormatNumberValue(Prob, ProbFmt)
                ' The probability is compared exactly with -1.7E+308 and gives index 1. For
                ' example, Prob 0.03 with PValue 0.05 gives 2, and Prob 0.2 gives 3.
                If Prob = -1.7E+308 Then
                    ShowTest = 1
                ElseIf Prob < PValue Then
                    ShowTest = 2
                Else
                    ShowTest = 3
                End If
            Else
                ShowTest = 1
            End If

        End Sub

        Private Sub RunNormalityTests()

            Dim Pnl As ZENDEZO.PanelFrm
            Pnl = _panel

            '***************************************************
            Call StyleMapper.AppendLine(Pnl.RichTextBox_Notes, StringTable.ReadString(931242))

            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(656239), 0, _reportState)
            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1267413), 0, "", 0, "", 0, _reportState)
            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(830729), 0, "", 0, StringTable.ReadString(822485), 0, _reportState)
            ' The fourth header cell joins the model's alpha text between two fixed strings.
            Call AutoReportModule.Invoke(StringTable.ReadString(917969), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & _model.AlphaAssumptionsStr & StringTable.ReadString(244240), 0, _reportState)

            ' Each classification must come just before its AppendValues call, because all five
            ' tests share _statText, _probText and _testDecision.
            Call ClassifyTestResult(_model.SWilk, _model.SWilkProb, _statText, _probText, _model.AlphaAssumptions, _testDecision, _model.Fmt(12), _model.Fmt(8))
            ' Choose maps _testDecision 1, 2 and 3 to a blank, string 202321 and string 202328. An
            ' index outside 1 to 3 would make Choose return Nothing.
            Call AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, _statText, DefaultInt, _probText, DefaultInt, Choose(_testDecision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _reportState, "", 0)

            Call ClassifyTestResult(_model.AD, _model.ADProb, _statText, _probText, _model.AlphaAssumptions, _testDecision, _model.Fmt(12), _model.Fmt(8))
            Call AutoReportModule.AppendValues(StringTable.ReadString(842562), 0, _statText, DefaultInt, _probText, DefaultInt, Choose(_testDecision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _reportState, "", 0)

            Call ClassifyTestResult(_model.Ntd.SkewnessB1Z, _model.Ntd.Sb1Prob, _statText, _probText, _model.AlphaAssumptions, _testDecision, _model.Fmt(12), _model.Fmt(8))
            Call AutoReportModule.AppendValues(StringTable.ReadString(918355), 0, _statText, DefaultInt, _probText, DefaultInt, Choose(_testDecision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _reportState, "", 0)

            Call ClassifyTestResult(_model.Ntd.KurtosisB2Z, _model.Ntd.B2prob, _statText, _probText, _model.AlphaAssumptions, _testDecision, _model.Fmt(12), _model.Fmt(8))
            Call AutoReportModule.AppendValues(StringTable.ReadString(918394), 0, _statText, DefaultInt, _probText, DefaultInt, Choose(_testDecision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _reportState, "", 0)

            'Omnibus normality test
            Call ClassifyTestResult(_model.Ntd.OmniK, _model.Ntd.OmniProb, _statText, _probText, _model.AlphaAssumptions, _testDecision, _model.Fmt(12), _model.Fmt(8))
            Call AutoReportModule.AppendValues(StringTable.ReadString(1161138), 0, _statText, DefaultInt, _probText, DefaultInt, Choose(_testDecision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _reportState, "", 0)

            '******

            Call AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _reportState)
            ' Column 4 is set to left justification first, and the block is then laid out
            ' centered, unlike the fit table.
            Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class

End Namespace
