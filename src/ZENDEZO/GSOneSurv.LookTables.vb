' Builds two report tables for a look index t by writing rows through AutoReportModule into
' Output, with all labels read from StringTable. WriteSummaryRows emits one row for each look 1 to
' t, taking counts from look t and means and differences from each look i. WriteRow emits one row
' for each look 1 to LastIndex, mixing values from look t, from the pooled entry Looks(0) and a
' fixed Sig2K value. Both methods reuse the shared _row buffer, write the header only before the
' first row, and finish with the same keep-together layout call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurv

    ''' <summary>
    ''' Scratch row buffer shared by both methods and reallocated for every row; slot 0 is never
    ''' filled, so values sit at indices 1 onward.
    ''' </summary>
    Dim _row As Object()
    ''' <summary>
    ''' ErrorRow is reset to 0 and returned as the number of rows appended; when t is below 1 the
    ''' loop is skipped, so no header or rows are written and only the layout call runs.
    ''' </summary>
    Private Sub WriteSummaryRows(t As Integer, ByRef ErrorRow As Integer)
        Dim New_RepSheet As Integer
        New_RepSheet = 0
        ErrorRow = 0
        For i = 1 To t
            ' Both flags are 0 only on the first pass, so the title and the three header rows are
            ' written once per table.
            If (ErrorRow = 0) Or (New_RepSheet = 0) Then
                New_RepSheet = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) + t.ToString, 0, Output)
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1132370), 0, "", 0, "", 0, "", 0, "", 0, Output)
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(623568), 0, "", 0, "", 0, "", 0, "", 0, Output)
                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(435369), 0,
                   StringTable.ReadString(1132381), 0, StringTable.ReadString(1132384), 0, StringTable.ReadString(1132389), 0,
                   StringTable.ReadString(423047), 0, Output)
            End If

            _row = New Object(10) {}
            Dim j As Integer
            j = 0
            ' N1 and EventCount1 come from look t at index i, while the means, Diff and Dif spread
            ' come from look i itself.
            With Looks(t)
                j = j + 1
                _row(j) = i.ToString
                j = j + 1
                _row(j) = ListSamples.FormatNumberValue(.N1(i), 0)
                j = j + 1
                _row(j) = ListSamples.FormatNumberValue(.EventCount1(i), 0)
                j = j + 1
                _row(j) = ListSamples.FormatNumberValue(Looks(i).M1.Mean, Sig1Format)
                j = j + 1
                _row(j) = ListSamples.FormatNumberValue(Looks(i).M2.Mean, Sig1Format)
                j = j + 1
                _row(j) = ListSamples.FormatNumberValue(Looks(i).Diff, Sig1Format)
                j = j + 1
                _row(j) = ListSamples.FormatNumberValue(Looks(i).Dif.StdDev, Sig1Format)
            End With
            ' Counting the row here makes the header test false on every later pass.
            ErrorRow = ErrorRow + 1
            AutoReportModule.AppendValues(_row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _row(7), 0, Output, "", 0)
        Next i
        ' Runs once after all rows so the whole table is laid out as one block.
        AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double,
           1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
    ''' <summary>
    ''' Unlike WriteSummaryRows, this loop always runs to LastIndex, so looks after t also get rows.
    ''' </summary>
    Private Sub WriteRow(t As Integer, ByRef ErrorRow As Integer)
        Dim New_RepSheet As Integer
        New_RepSheet = 0
        ErrorRow = 0
        For i = 1 To LastIndex
            If (ErrorRow = 0) Or (New_RepSheet = 0) Then
                New_RepSheet = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) + t.ToString, 0, Output)

                ' Header values: look t's InfoMaxVal at t, the alternative-hypothesis text from
                ' Looks(0), and CurrentValue.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(t).InfoMaxVal(t), MaxValFormat), 0, Output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(CurrentValue, StatFormat), 0, Output, 3)

                Dim TopTitles As String() = {
                    StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237),
                    StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311),
                    StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                Dim MiddleTitles As String() = {
                    StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437),
                    StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311),
                    StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                Dim BottomTitles As String() = {
                    StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249),
                    StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(193410),
                    StringTable.ReadString(1132381), StringTable.ReadString(1132384)}
                ' Each header row passes only entries 0 to 7 of its array, matching the eight row
                ' values.
                AutoReportModule.Invoke(TopTitles(0), 0, TopTitles(1), 0, TopTitles(2), 0, TopTitles(3), 0, TopTitles(4), 0, TopTitles(5), 0, TopTitles(6), 0, TopTitles(7), 0, Output)
                AutoReportModule.Invoke(MiddleTitles(0), 0, MiddleTitles(1), 0, MiddleTitles(2), 0, MiddleTitles(3), 0, MiddleTitles(4), 0, MiddleTitles(5), 0, MiddleTitles(6), 0, MiddleTitles(7), 0, Output)
                AutoReportModule.Invoke(BottomTitles(0), 0, BottomTitles(1), 0, BottomTitles(2), 0, BottomTitles(3), 0, BottomTitles(4), 0, BottomTitles(5), 0, BottomTitles(6), 0, BottomTitles(7), 0, Output)
            End If

            _row = New Object(10) {}
            Dim j As Integer
            j = 0
            With Looks(t)
                Dim Tiptxt As String
                ' Rows for looks beyond t get a leading marker; with t = 2 and LastIndex = 4, rows
                ' 3 and 4 are prefixed.
                If i > t Then
                    Tiptxt = StringTable.ReadString(195739)
                Else
                    Tiptxt = ""
                End If

                j = j + 1
                _row(j) = i.ToString
                j = j + 1
                _row(j) = ListSamples.FormatNumberValue(Looks(0).InfoPropsAct(i), PropsActFormat)

                ' Only when there is a single look and it is the last one is this cell replaced by
                ' the marker plus the ratio of that look's InfoVal to the pooled InfoVal, e.g. 30
                ' / 60 gives 0.5.
                If (t = LastIndex) And (i = LastIndex) And (LastIndex = FirstIndex) Then
                    j += 1
                    _row(j) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(Looks(LastIndex).InfoVal(LastIndex) / Looks(0).InfoVal(LastIndex), PropsActFormat)
                Else
                    j += 1
                    _row(j) = Tiptxt & ListSamples.FormatNumberValue(.InfoPropsAct(i), PropsActFormat)
                End If
                Dim SurvStg As Double
                ' Sentinel kept when the pooled maximum is not positive or the pooled proportion
                ' is negative.
                SurvStg = -1.7E+308
                ' VB's And evaluates both sides; with InfoPropsAct(i) = 0.5 and InfoMaxVal(t) =
                ' 200 the cell shows 100.
                If ((Looks(0).InfoMaxVal(i) > 0.0) And (Looks(0).InfoPropsAct(i) >= 0.0)) Then SurvStg = Looks(0).InfoPropsAct(i) * Looks(0).InfoMaxVal(t)
                j = j + 1
                _row(j) = ListSamples.FormatNumberValue(SurvStg, MaxValFormat)
                j = j + 1
                _row(j) = Tiptxt & ListSamples.FormatNumberValue(.InfoVal(i), MaxValFormat)
                j = j + 1
                _row(j) = Tiptxt & ListSamples.FormatNumberValue(.N1(i), N1Format)
                j = j + 1
                _row(j) = Tiptxt & ListSamples.FormatNumberValue(.Sig1Stg(i), Sig1Format)
                j = j + 1
                ' The same Sig2K(0) value from Looks(0) is repeated on every row.
                _row(j) = Tiptxt & ListSamples.FormatNumberValue(Looks(0).Sig2K(0), Sig2KFormat)
            End With
            ErrorRow = ErrorRow + 1
            AutoReportModule.AppendValues(_row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _row(7), 0, _row(8), 0, Output, "", 0)
        Next i

        ' Footer depends on position: earlier looks get one note, a lone final look gets another,
        ' and the last of several looks gets none.
        If t < LastIndex Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, Output, 0)
        ElseIf ((t = LastIndex) And (LastIndex = FirstIndex)) Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, Output, 0)
        End If

        AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double,
           1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
    End Class
End Namespace
