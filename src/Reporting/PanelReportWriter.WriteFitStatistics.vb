' Writes two report blocks for a fitted model into the panel's notes box and the auto report: a
' table of fit statistics and a table of normality tests. Both methods follow the same steps in
' this order: append a note line, set a report title and column headers through AutoReportModule,
' add rows built from _model fields, and finish with ApplyKeepTogetherLayout. ClassifyProbability
' supports the normality table. It formats each statistic and its probability and returns a code
' from 1 to 3 that picks the decision text for that row. All labels come from StringTable.
Namespace Reporting
Partial Friend NotInheritable Class PanelReportWriter

#Region " Fit Statistics "

	  ''' <summary>
	  ''' Fills a four-column grid and then writes its rows side by side. Columns 1 and 2 hold
	  ''' label/value pairs, and columns 3 and 4 hold row counts. Rows are counted from 1, so row 0
	  ''' and column 0 of Cells are never used.
	  ''' </summary>
	  Private Sub WriteFitStatistics()

    Dim LastRow, X As Integer
    Dim Cells(,) As String
    Dim I As Integer

    With _panelForm

    Call StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(680020))
    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, HeaderInfo)
    Call AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0, HeaderInfo)

    ReDim Cells(11, 4)
    X = 0
    LastRow = 0

    X = X + 1
    Cells(X, 1) = StringTable.ReadString(1164389)
    Cells(X, 2) = _model.Mdl.VLab(_model.YPos)

    X = X + 1
    Cells(X, 1) = StringTable.ReadString(1267270)
    Cells(X, 2) = CStr(_model.NAX)

    ' When IsVisible is False, extra rows are added: the frequency variable, CV, root MSE and
    ' AAPError on the left, and FMissing and SumWeights on the right. The frequency row shows the
    ' label at FreqPos if frequency variables exist, else a fixed fallback text. StatusText is
    ' borrowed here and reassigned before the status row.
    If Not IsVisible Then
        If _model.NumFVars > 0 Then
            StatusText = _model.Mdl.VLab(_model.FreqPos)
        Else
            StatusText = StringTable.ReadString(167297)
        End If
        X = X + 1
        Cells(X, 1) = StringTable.ReadString(614229)
        Cells(X, 2) = StatusText
    End If

    X = X + 1
    Cells(X, 1) = StringTable.ReadString(656345)
    Cells(X, 2) = ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2))

    X = X + 1
    Cells(X, 1) = StringTable.ReadString(1267341)
    Cells(X, 2) = ListSamples.FormatNumberValue(_model.RBar, _model.Fmt(2))

    If Not IsVisible Then
        X = X + 1
        Cells(X, 1) = StringTable.ReadString(876668)
        Cells(X, 2) = ListSamples.FormatNumberValue(_model.CV, _model.Fmt(2))
    End If

    X = X + 1
    Cells(X, 1) = StringTable.ReadString(1164483)
    Cells(X, 2) = ListSamples.FormatNumberValue(_model.MSE, _model.Fmt(6))

    If Not IsVisible Then
        X = X + 1
        Cells(X, 1) = StringTable.ReadString(923473)
        Cells(X, 2) = ListSamples.FormatNumberValue(_model.RootMSE, _model.Fmt(6))

        X = X + 1
        Cells(X, 1) = StringTable.ReadString(1143084)
        Cells(X, 2) = ListSamples.FormatNumberValue(_model.AAPError, _model.Fmt(12))
    End If

    ' The checks run in sequence, so a form error overrides a warning, and a warning overrides the
    ' default text.
    StatusText = StringTable.ReadString(923217)
    If Len(_model.Warning) > 0 Then StatusText = StringTable.ReadString(923252)
    If Len(_model.FormError) > 0 Then StatusText = StringTable.ReadString(923283)

    X = X + 1
    Cells(X, 1) = StringTable.ReadString(923592)
    Cells(X, 2) = StatusText
    ' LastRow bounds the output loop, and the right-hand side never has more rows than the left.
    ' With IsVisible True, the left has 6 rows and the right has 4 or 5. With IsVisible False, the
    ' left has 10 rows and the right has at most 7. So both sides fit within LastRow.
    LastRow = X

    'Row counts go in the right-hand columns.
    X = 0
    X = X + 1
    Cells(X, 3) = StringTable.ReadString(923314)
    Cells(X, 4) = CStr(_model.NumRows.Total)

    X = X + 1
    Cells(X, 3) = StringTable.ReadString(923510)
    Cells(X, 4) = CStr(_model.NumRows.Used)

    ' The filtered-row count is listed only when a filter is active or grouping setup is complete.
    If AppHost.ActiveDataFactory.GetActiveForm().FilterState.IsActive Or AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.SetupComplete Then
        X = X + 1
        Cells(X, 3) = StringTable.ReadString(923356)
        Cells(X, 4) = CStr(_model.NumRows.Filtered)
    End If

    X = X + 1
    Cells(X, 3) = StringTable.ReadString(923430)
    Cells(X, 4) = CStr(_model.NumRows.XMissing)

    X = X + 1
    Cells(X, 3) = StringTable.ReadString(923391)
    Cells(X, 4) = CStr(_model.NumRows.YMissing)

    If Not IsVisible And _model.NumFVars > 0 Then
        X = X + 1
        Cells(X, 3) = StringTable.ReadString(1267364)
        Cells(X, 4) = CStr(_model.NumRows.FMissing)

        X = X + 1
        Cells(X, 3) = StringTable.ReadString(1161519)
        Cells(X, 4) = ListSamples.FormatNumberValue(_model.SumWeights, _model.Fmt(12))
    End If

    For I = 1 To LastRow
        ' Right-hand cells below the last count row were never assigned and are still Nothing when
        ' passed here.
        Call AutoReportModule.WriteValues(Cells(I, 1), Cells(I, 2), Cells(I, 3), Cells(I, 4), HeaderInfo, "", 0)
    Next I

    Call AutoReportModule.ScaleColumnSpacing(2, 2, HeaderInfo)
    Call AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End With

	  End Sub

#End Region      'Fit Statistics

#Region " Normality Tests "

    ''' <summary>
    ''' Formats a statistic and its probability and sets NCrit. NCrit is 1 when there is no
    ''' probability or it equals -1.7E+308, 2 when it is below AlphaVal, and 3 otherwise. VarType
    ''' &gt; 1 excludes Empty and Null. Both formats start as DBNull, so a missing value cannot keep
    ''' text from a previous call. For example, with AlphaVal 0.05, a Prob of 0.03 gives 2 and a
    ''' Prob of exactly 0.05 gives 3.
    ''' </summary>
    Private Sub ClassifyProbability(ByRef Value As Object, ByRef Prob As Object, ByRef CellValueFormat As Object, _
                      ByRef CellProbFormat As Object, ByRef AlphaVal As Double, ByRef NCrit As Integer, ByVal ValueFormat$, ByVal ProbFormat$)

	  CellValueFormat = DBNull.Value
	  CellProbFormat = DBNull.Value

    If VarType(Value) > 1 Then CellValueFormat = ListSamples.FormatNumberValue(Value, ValueFormat)     'Set the cell format for this result.

	  'If there is a result, see if it valid.
	  If VarType(Prob) > 1 Then
	  CellProbFormat = ListSamples.FormatNumberValue(Prob, ProbFormat)                   'Set the cell format for this result.
	  If Prob = -1.7E+308 Then
	      NCrit = 1
	  ElseIf Prob < AlphaVal Then
	      NCrit = 2
	  Else
	      NCrit = 3
	  End If
	  Else : NCrit = 1
	  End If

	  End Sub

	  ''' <summary>
	  ''' Writes three header rows, then one row per test holding the name, statistic, probability
	  ''' and decision text. Context, Extra and Position are shared fields reused for every test.
	  ''' ClassifyProbability assigns all three on each call, so no value carries over from the
	  ''' previous test.
	  ''' </summary>
	  Private Sub ComputeNormalityReport()

    With _panelForm

    Call StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(931242))
    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(656239), 0, HeaderInfo)

    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1267413), 0, "", 0, "", 0, HeaderInfo)
    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(830729), 0, "", 0, StringTable.ReadString(822485), 0, HeaderInfo)
    Call AutoReportModule.Invoke(StringTable.ReadString(917969), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & _model.AlphaAssumptionsStr & StringTable.ReadString(244240), 0, HeaderInfo)

    'Shapiro-Wilk test.
    Call ClassifyProbability(_model.SWilk, _model.SWilkProb, Context, Extra, _model.AlphaAssumptions, Position, _model.Fmt(12), _model.Fmt(8))
    ' Choose maps NCrit to the decision column: 1 yields an empty string, while 2 and 3 select the
    ' two fixed texts.
    Call AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, Context, _rowCount, Extra, _rowCount, Choose(Position, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, HeaderInfo, "", 0)

    'Anderson-Darling Test.
    Call ClassifyProbability(_model.AD, _model.ADProb, Context, Extra, _model.AlphaAssumptions, Position, _model.Fmt(12), _model.Fmt(8))
    Call AutoReportModule.AppendValues(StringTable.ReadString(842562), 0, Context, _rowCount, Extra, _rowCount, Choose(Position, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, HeaderInfo, "", 0)

    'D'Agostino - Skewness Test.
    Call ClassifyProbability(_model.Ntd.SkewnessB1Z, _model.Ntd.Sb1Prob, Context, Extra, _model.AlphaAssumptions, Position, _model.Fmt(12), _model.Fmt(8))
    Call AutoReportModule.AppendValues(StringTable.ReadString(918355), 0, Context, _rowCount, Extra, _rowCount, Choose(Position, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, HeaderInfo, "", 0)

    'D'Agostino - Kurtosis Test.
    Call ClassifyProbability(_model.Ntd.KurtosisB2Z, _model.Ntd.B2prob, Context, Extra, _model.AlphaAssumptions, Position, _model.Fmt(12), _model.Fmt(8))
    Call AutoReportModule.AppendValues(StringTable.ReadString(918394), 0, Context, _rowCount, Extra, _rowCount, Choose(Position, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, HeaderInfo, "", 0)

    'D'Agostino-Pearson K2 Test.
    Call ClassifyProbability(_model.Ntd.OmniK, _model.Ntd.OmniProb, Context, Extra, _model.AlphaAssumptions, Position, _model.Fmt(12), _model.Fmt(8))
    Call AutoReportModule.AppendValues(StringTable.ReadString(1161138), 0, Context, _rowCount, Extra, _rowCount, Choose(Position, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, HeaderInfo, "", 0)

    ' Column 4 holds the decision text under the alpha-level header. It is justified separately
    ' here, apart from the default passed to the layout call below.
    Call AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, HeaderInfo)
    Call AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End With

	  End Sub

#End Region      'Normality Tests

  End Class
End Namespace
