' Writes two kinds of per-look tables into the shared report state. The first is a baseline table
' of sample sizes, event counts, means, difference and its spread for looks 1 through I. The
' second is a survey table that covers every look from 1 to NumLooks as seen from look I. Each
' method writes a title and header rows into _reportState before its first data row. It then fills
' the shared _rowValues buffer from slot 1 upward and appends it as one row per look. Both methods
' end with the same keep-together layout call, so headers, rows and any footer have to be appended
' before it.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvSM
  Private Sub WriteBaselineRows(ByVal I As Integer, ByRef RCount As Integer)
    Dim ColVal As Integer
    ColVal = 0
    RCount = 0
    For J As Integer = 1 To I
      ' The header block is written only on the first pass, because ColVal becomes 1 and RCount
      ' grows after every row.
      If RCount = 0 Or ColVal = 0 Then
        ColVal = 1
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) + I.ToString(), 0, _reportState)
        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1132370), 0, "", 0,
       "", 0, "", 0, "", 0, _reportState)
        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(623568), 0, "", 0,
       "", 0, "", 0, "", 0, _reportState)
        ' These seven column captions line up with the seven values appended for each row below.
        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(435369), 0,
       StringTable.ReadString(1132381), 0,
       StringTable.ReadString(1132384), 0, StringTable.ReadString(1132389), 0,
       StringTable.ReadString(423047), 0,
       _reportState)
      End If
      ' Each row gets a fresh 11-slot array. Slot 0 stays unused and JTemp counts up from 1, so
      ' slot k holds column k.
      _rowValues = New Object(10) {}
      Dim JTemp As Integer = 0
      With Looks(I)
        JTemp += 1
        _rowValues(JTemp) = J.ToString()
        JTemp += 1
        ' Sample size and event count come from look I's arrays indexed by J. The means, the
        ' difference and its standard deviation come from look J's own object.
        _rowValues(JTemp) = ListSamples.FormatNumberValue(.N1(J), "0")
        JTemp += 1
        _rowValues(JTemp) = ListSamples.FormatNumberValue(.EventCount1(J), "0")
        JTemp += 1
        _rowValues(JTemp) = ListSamples.FormatNumberValue(Looks(J).M1.Mean, DecimalFormat)
        JTemp += 1
        _rowValues(JTemp) = ListSamples.FormatNumberValue(Looks(J).M2.Mean, DecimalFormat)
        JTemp += 1
        _rowValues(JTemp) = ListSamples.FormatNumberValue(Looks(J).Diff, DecimalFormat)
        JTemp += 1
        _rowValues(JTemp) = ListSamples.FormatNumberValue(Looks(J).Dif.StdDev, DecimalFormat)
      End With
      RCount += 1
      AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0,
      _rowValues(7), 0, _reportState, "", 0)
    Next J
    AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2,
      Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
  End Sub
  Private Sub WriteSurveyRow(ByVal I As Integer, ByRef RCount As Integer)
    Dim ColVal As Integer
    ColVal = 0
    RCount = 0
    Dim TitleRow1() As String
    Dim TitleRow2() As String
    Dim TitleRow3() As String
    Dim SpC1 As Double
    For J As Integer = 1 To NumLooks
      If RCount = 0 Or ColVal = 0 Then
        ColVal = 1
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) + I.ToString(), 0, _reportState)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(I).InfoMaxVal(I), _maxValSuffix), 0,
      _reportState, 3)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624),
         0, Looks(0).AltHypoStr, 0, _reportState, 3)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, Looks(0).NIM, 0,
      _reportState, 3)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_probeValue, _powerKey), 0, _reportState, 3)
        ' The first two title rows hold nine entries and the third holds eight. Only indices 0 to
        ' 7 of each are passed, which gives eight header columns to match the eight values per
        ' row.
        TitleRow1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(294841),
       StringTable.ReadString(294841), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311),
       StringTable.ReadString(121311)}
        TitleRow2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1127214),
       StringTable.ReadString(1127237), StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311),
       StringTable.ReadString(121311)}
        TitleRow3 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249), StringTable.ReadString(193437),
       StringTable.ReadString(193437), StringTable.ReadString(193410), StringTable.ReadString(1132381), StringTable.ReadString(1132384)}
        AutoReportModule.Invoke(TitleRow1(0), 0, TitleRow1(1), 0, TitleRow1(2), 0, TitleRow1(3), 0, TitleRow1(4), 0, TitleRow1(5), 0,
       TitleRow1(6), 0, TitleRow1(7), 0, _reportState)
        AutoReportModule.Invoke(TitleRow2(0), 0, TitleRow2(1), 0, TitleRow2(2), 0, TitleRow2(3), 0, TitleRow2(4), 0, TitleRow2(5), 0,
       TitleRow2(6), 0, TitleRow2(7), 0, _reportState)
        AutoReportModule.Invoke(TitleRow3(0), 0, TitleRow3(1), 0, TitleRow3(2), 0, TitleRow3(3), 0, TitleRow3(4), 0, TitleRow3(5), 0,
       TitleRow3(6), 0, TitleRow3(7), 0, _reportState)
      End If
      _rowValues = New Object(10) {}
      Dim JTemp As Integer = 0
      Dim ThisTemp As String = ""
      With Looks(I)
        ' For looks after I, the columns that read look I's values get this prefix, which sets
        ' them apart from looks already reached.
        If J > I Then
          ThisTemp = StringTable.ReadString(195739)
        End If
        JTemp += 1
        _rowValues(JTemp) = J.ToString()
        JTemp += 1
        _rowValues(JTemp) = ListSamples.FormatNumberValue(Looks(0).InfoPropsAct(J), _propsActSuffix)
        ' On the last look of the last table, and only when NumLooks equals InterimStageCount, the
        ' third column becomes the prefixed ratio of that look's information to look 0's
        ' information at the same look.
        If I = NumLooks And J = NumLooks And NumLooks = InterimStageCount Then
          JTemp += 1
          _rowValues(JTemp) = StringTable.ReadString(195739) + ListSamples.FormatNumberValue(Looks(NumLooks).InfoVal(NumLooks) / Looks(0).InfoVal(NumLooks), _propsActSuffix)
        Else
          JTemp += 1
          _rowValues(JTemp) = ThisTemp + ListSamples.FormatNumberValue(.InfoPropsAct(J), _propsActSuffix)
        End If
        ' SpC1 starts at a large negative value. It is replaced only when look 0's max value at J
        ' is positive and its proportion is not negative. For example, a proportion of 0.5 times
        ' InfoMaxVal(I) of 200 gives 100.
        SpC1 = -1.7E+308
        If Looks(0).InfoMaxVal(J) > 0.0 And Looks(0).InfoPropsAct(J) >= 0.0 Then SpC1 = Looks(0).InfoPropsAct(J) * Looks(0).InfoMaxVal(I)
        JTemp += 1
        _rowValues(JTemp) = ListSamples.FormatNumberValue(SpC1, _maxValSuffix)
        JTemp += 1
        _rowValues(JTemp) = ThisTemp + ListSamples.FormatNumberValue(.InfoVal(J), _maxValSuffix)
        JTemp += 1
        _rowValues(JTemp) = ThisTemp + ListSamples.FormatNumberValue(.N1(J), _n1Suffix)
        JTemp += 1
        _rowValues(JTemp) = ThisTemp + ListSamples.FormatNumberValue(.Sig1Stg(J), DecimalFormat)
        JTemp += 1
        ' The last column repeats look 0's Sig2K(0) on every row.
        _rowValues(JTemp) = ThisTemp + ListSamples.FormatNumberValue(Looks(0).Sig2K(0), _sig2Suffix)
      End With
      RCount = RCount + 1
      AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0,
        _rowValues(8), 0, _reportState, "", 0)
    Next J
    ' Tables before the last look get one footer text. The final table gets another, but only when
    ' NumLooks equals InterimStageCount; otherwise no footer is added.
    If I < NumLooks Then
      AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, _reportState, 0)
    ElseIf I = NumLooks And NumLooks = InterimStageCount Then
      AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, _reportState, 0)
    End If
    AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2,
      Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
  End Sub
End Class
End Namespace
