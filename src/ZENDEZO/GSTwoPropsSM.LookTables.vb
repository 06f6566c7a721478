' Builds two report tables for one look, writing into the shared Report through AutoReportModule.
' Each method writes a title and its header rows once, on the first pass. It then fills the shared
' RowValues buffer (slots 1 to 9) for each row, appends it, and counts the rows into the caller's
' nRow. Both end with the same keep-together layout call. ReportFirstScenario lists stages up to
' the look, while ReportSecondScenario lists every stage up to StageCount and compares the look
' with _looks(0).
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsSM

    ''' <summary>
    ''' Writes one row per stage from 1 to nLook, and nRow is reset and returned holding the number
    ''' of rows written. An nLook below 1 yields 0 rows and no title or headers, but the layout call
    ''' still runs.
    ''' </summary>
    Private Sub ReportFirstScenario(ByVal nLook As Integer, ByRef nRow As Integer)
        Dim mergeType As Integer = 0
        Dim nFld As Integer
        nRow = 0
        For nPass As Integer = 1 To nLook
            ' mergeType becomes 1 on the first pass and nRow is nonzero after it, so the title and
            ' the three header rows are written only once. VB's Or evaluates both sides, and
            ' neither side has an effect here.
            If nRow = 0 Or mergeType = 0 Then
                mergeType = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & nLook.ToString(), 0, Report)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1137152), 0, "", 0,
                                        "", 0, "", 0, "", 0, Report)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1134505), 0, "", 0, StringTable.ReadString(1137199), 0, "",
                                        0, StringTable.ReadString(1137238), 0, "", 0, StringTable.ReadString(1134696), 0, Report)

                AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(1134747), 0,
                                           StringTable.ReadString(1134752), 0, StringTable.ReadString(671654), 0, StringTable.ReadString(671681), 0,
                                           StringTable.ReadString(686114), 0, StringTable.ReadString(686119), 0, StringTable.ReadString(834020), 0,
                                           StringTable.ReadString(1134793), 0, Report)
            End If
            ' ReDim drops the previous row's strings. Only slots 1 to 9 are filled, so slots 0 and
            ' 10 stay Nothing.
            ReDim RowValues(10)
            nFld = 0

            With _looks(nLook)

                nFld += 1
                RowValues(nFld) = nPass.ToString()
                nFld += 1
                ' The counts come from the chosen look's arrays indexed by stage, while the means
                ' and differences below come from the look indexed by the stage. For nLook 3 and
                ' nPass 2, column 4 is _looks(3).N1(2) times _looks(2).M1.Mean.
                RowValues(nFld) = ListSamples.FormatNumberValue(.N1(nPass), CStr(0))
                nFld += 1
                RowValues(nFld) = ListSamples.FormatNumberValue(.N2(nPass), CStr(0))
                nFld += 1
                RowValues(nFld) = ListSamples.FormatNumberValue(.N1(nPass) * _looks(nPass).M1.Mean, CStr(0))
                nFld += 1
                RowValues(nFld) = ListSamples.FormatNumberValue(.N2(nPass) * _looks(nPass).M2.Mean, CStr(0))
                nFld += 1
                RowValues(nFld) = ListSamples.FormatNumberValue(_looks(nPass).M1.Mean, NumberFormat)
                nFld += 1
                RowValues(nFld) = ListSamples.FormatNumberValue(_looks(nPass).M2.Mean, NumberFormat)
                nFld += 1
                RowValues(nFld) = ListSamples.FormatNumberValue(_looks(nPass).Diff, NumberFormat)
                nFld += 1
                RowValues(nFld) = ListSamples.FormatNumberValue(_looks(nPass).Dif.StdDev, NumberFormat)

                nRow += 1
                ' The nine values go in the same order as the nine labels in the last header row.
                AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0,
                                              RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, RowValues(9), 0, Report, "", 0)
            End With
        Next nPass
        'end of comparisons
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "",
                                        "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' Writes one row per stage up to StageCount whatever nLook is, so nRow comes back as
    ''' StageCount, or 0 when StageCount is below 1.
    ''' </summary>
    Private Sub ReportSecondScenario(ByVal nLook As Integer, ByRef nRow As Integer)
        Dim mergeType As Integer = 0
        Dim nFld As Integer
        Dim sHead3() As String
        Dim sHead2() As String
        Dim sHead1() As String
        Dim rJunk As Double
        Dim sPrefix As String
        nRow = 0
        For nPass As Integer = 1 To StageCount

            If nRow = 0 Or mergeType = 0 Then
                mergeType = 1

                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & nLook.ToString(), 0, Report)
                ' Before the headers come four labelled summary lines: the look's InfoMaxVal at
                ' index nLook, then the hypothesis text, SM and _baseValue, taken from _looks(0)
                ' and the class field.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0,
                                           ListSamples.FormatNumberValue(_looks(nLook).InfoMaxVal(nLook), _deltaFormat), 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).SM, 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0,
                                           ListSamples.FormatNumberValue(_baseValue, _powerFormat), 0, Report, 3)

                ' The three arrays hold nine labels each and become three stacked header rows over
                ' the nine columns. A label repeated across neighbouring entries spans those
                ' columns.
                sHead1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237),
                                       StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311),
                                       StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                sHead2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437),
                                       StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311),
                                       StringTable.ReadString(121311), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                sHead3 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249),
                                       StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1134747),
                                       StringTable.ReadString(1134752), StringTable.ReadString(686114), StringTable.ReadString(686119)}

                AutoReportModule.InvokeWithArguments(sHead1(0), 0, sHead1(1), 0, sHead1(2), 0, sHead1(3), 0, sHead1(4), 0,
                                           sHead1(5), 0, sHead1(6), 0, sHead1(7), 0, sHead1(8), 0, Report)
                AutoReportModule.InvokeWithArguments(sHead2(0), 0, sHead2(1), 0, sHead2(2), 0, sHead2(3), 0, sHead2(4), 0,
                                           sHead2(5), 0, sHead2(6), 0, sHead2(7), 0, sHead2(8), 0, Report)
                AutoReportModule.InvokeWithArguments(sHead3(0), 0, sHead3(1), 0, sHead3(2), 0, sHead3(3), 0, sHead3(4), 0,
                                           sHead3(5), 0, sHead3(6), 0, sHead3(7), 0, sHead3(8), 0, Report)

            End If
            ReDim RowValues(10)
            nFld = 0
            With _looks(nLook)
                ' Stages after the look carry this prefix on the look-based columns. It does not
                ' apply to the stage number, to column 2 (taken from _looks(0)), or to the
                ' computed column 4.
                If nPass > nLook Then
                    sPrefix = StringTable.ReadString(195739)
                Else
                    sPrefix = ""
                End If
                nFld += 1
                RowValues(nFld) = nPass.ToString()
                nFld += 1
                ' Column 2 always reads _looks(0), regardless of which look is being reported.
                RowValues(nFld) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(nPass), _propsFormat)

                ' This case applies only on the last row of the last look when StageCount equals
                ' _finalStage. Column 3 then shows the prefix plus the look's InfoVal divided by
                ' _looks(0)'s InfoVal at that stage, instead of the look's InfoPropsAct. A zero
                ' divisor gives Infinity or NaN for Double rather than an exception.
                If nLook = StageCount And nPass = StageCount And StageCount = _finalStage Then
                    nFld += 1
                    RowValues(nFld) = StringTable.ReadString(195739) &
                                      ListSamples.FormatNumberValue(_looks(StageCount).InfoVal(StageCount) / _looks(0).InfoVal(StageCount), _propsFormat)
                Else
                    nFld += 1
                    RowValues(nFld) = sPrefix & ListSamples.FormatNumberValue(.InfoPropsAct(nPass), _propsFormat)
                End If
                ' The sentinel stays when _looks(0).InfoMaxVal at this stage is not positive or
                ' its InfoPropsAct is negative. Otherwise the value is the fraction times the
                ' maximum at nLook; for example, 0.5 and 20 give 10.
                rJunk = -1.7E+308
                If _looks(0).InfoMaxVal(nPass) > 0 And _looks(0).InfoPropsAct(nPass) >= 0 Then
                    rJunk = _looks(0).InfoPropsAct(nPass) * _looks(0).InfoMaxVal(nLook)
                End If
                nFld += 1
                RowValues(nFld) = ListSamples.FormatNumberValue(rJunk, _deltaFormat)
                nFld += 1
                RowValues(nFld) = sPrefix & ListSamples.FormatNumberValue(.InfoVal(nPass), _deltaFormat)
                nFld += 1
                RowValues(nFld) = sPrefix & ListSamples.FormatNumberValue(.N1(nPass), _meanFormat)
                nFld += 1
                RowValues(nFld) = sPrefix & ListSamples.FormatNumberValue(.N2(nPass), _meanFormat)
                nFld += 1
                RowValues(nFld) = sPrefix & ListSamples.FormatNumberValue(.Sig1Stg(nPass), NumberFormat)
                nFld += 1
                RowValues(nFld) = sPrefix & ListSamples.FormatNumberValue(.Sig2Stg(nPass), NumberFormat)

                nRow += 1
                AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0,
                                              RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, RowValues(9), 0, Report, "", 0)
            End With
        Next nPass
        ' An interim look gets one footer text, and the last look gets another when StageCount
        ' equals _finalStage. An nLook above StageCount, or equal to it while StageCount differs
        ' from _finalStage, gets no footer.
        If nLook < StageCount Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, Report, 0)
        ElseIf nLook = StageCount And StageCount = _finalStage Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, Report, 0)
        End If
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "",
                                        "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F,
                                        0.5F, 0.5F)
    End Sub
End Class
End Namespace
