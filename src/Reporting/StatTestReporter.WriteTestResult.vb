' Writes the report block for one test result. A label is chosen from the test type, and titles, a
' subheading and a footer summary are written. For test types 8 through 19, a one-row results
' table follows. Column headers whose layout depends on the type come last. Every step writes
' through AutoReportModule to the same Pr target, so the order of calls is the order of the
' output. InitializeTables separately sizes the result holder's arrays.
Namespace Reporting
Partial Module StatTestReporter
    Public Sub WriteTestResult(ByRef RENLEVOData As ResultHolder.ResultSet, ByRef Pr As Reporting2.HeType)

        Dim TypeLabel$

        ' TestType chooses the label. Types 8 through 16 share one leading string and append
        ' details about the comparison, while the other listed types each use a single fixed
        ' string.
        Select Case RENLEVOData.TestType
            Case 1
                TypeLabel = StringTable.ReadString(1263667)
            Case 2
                TypeLabel = StringTable.ReadString(1263734)
            Case 3
                TypeLabel = StringTable.ReadString(1263809)
            Case 4
                TypeLabel = StringTable.ReadString(1263884)
            Case 5
                TypeLabel = StringTable.ReadString(1263959)
            Case 6
                TypeLabel = StringTable.ReadString(1264028)
            Case 7
                TypeLabel = StringTable.ReadString(1264135)
            Case 8
                TypeLabel = StringTable.ReadString(1264232) & RENLEVOData.ControlText & Format$(RENLEVOData.Txi)
            Case 9, 10, 11, 12, 13
                TypeLabel = StringTable.ReadString(1264232)
                ' Txi values 1 to 5 append fixed suffixes. Any other value appends its formatted
                ' number, so Txi 7 appends "7".
                Select Case RENLEVOData.Txi
                    Case 1
                        TypeLabel = TypeLabel & StringTable.ReadString(851562)
                    Case 2
                        TypeLabel = TypeLabel & StringTable.ReadString(1264273)
                    Case 3
                        TypeLabel = TypeLabel & StringTable.ReadString(1264304)
                    Case 4
                        TypeLabel = TypeLabel & StringTable.ReadString(1264327)
                    Case 5
                        TypeLabel = TypeLabel & StringTable.ReadString(1264354)
                    Case Else
                        TypeLabel = TypeLabel & Format$(RENLEVOData.Txi)
                End Select
            Case 14
                TypeLabel = StringTable.ReadString(1264232)
                ' The first group is paired with group Txi+1. With Txi 2, GroupNames(1) is joined
                ' to GroupNames(3) by the separator string.
                TypeLabel = TypeLabel & RENLEVOData.GroupNames(1) & StringTable.ReadString(566694) & RENLEVOData.GroupNames(RENLEVOData.Txi + 1)
            Case 15
                TypeLabel = StringTable.ReadString(1264232)
                ' Group Txi is paired with the last group. With Txi 2 and NumGroups 4, this joins
                ' GroupNames(2) and GroupNames(4).
                TypeLabel = TypeLabel & RENLEVOData.GroupNames(RENLEVOData.Txi) & StringTable.ReadString(566694) & RENLEVOData.GroupNames(RENLEVOData.NumGroups)
            Case 16
                TypeLabel = StringTable.ReadString(1264232)
                TypeLabel = TypeLabel & StringTable.ReadString(1264389) & CStr(RENLEVOData.Txi)
            Case 20
                TypeLabel = StringTable.ReadString(1264426)
            Case 21
                TypeLabel = StringTable.ReadString(1264551)
            Case 22
                TypeLabel = StringTable.ReadString(1264664)
            Case 23
                TypeLabel = StringTable.ReadString(1264789)
            Case 24
                TypeLabel = StringTable.ReadString(1264929)
        End Select

        Dim Title1$, Title2$, TitleM$
        Dim Cmt As String, SdIter As Single

        Title1 = TypeLabel
        Title2 = TypeLabel
        ' Title1 stays the bare label. Title2 gains the control and ratio text only when IsEnabled
        ' is false.
        If RENLEVOData.IsEnabled Then
            Title2 += ""
        Else
            Title2 += StringTable.ReadString(49839) & RENLEVOData.ControlText & StringTable.ReadString(437982) & RENLEVOData.RatioText & StringTable.ReadString(37224)
        End If

        AutoReportModule.SetTreeReportTitle(Title1, Title2, 0, Pr)
        ' Non-blank RatioText produces the ratio subheading, prefixed with the control text when
        ' not enabled. Blank or whitespace-only RatioText shows SizeText under a different heading
        ' instead.
        If Trim(RENLEVOData.RatioText) <> "" Then
            AutoReportModule.AddSubheading1Pair(StringTable.ReadString(1263274), If(RENLEVOData.IsEnabled, "", RENLEVOData.ControlText & StringTable.ReadString(437982)) & RENLEVOData.RatioText, Pr, 3)
        Else
            AutoReportModule.AddSubheading1Pair(StringTable.ReadString(1263307), RENLEVOData.SizeText, Pr, 3)
        End If
        ' The footer joins alpha, control name, level count and mean square error, each pair
        ' separated by Values.PrimaryText and one shared separator string.
        TitleM = StringTable.ReadString(917929) & ListSamples.FormatNumberValue(RENLEVOData.Alpha, RENLEVOData.Format.AlphaTitle) & Values.PrimaryText & StringTable.ReadString(50523) & StringTable.ReadString(1263389) & RENLEVOData.ControlName & Values.PrimaryText & StringTable.ReadString(50523) & StringTable.ReadString(1263416) & RENLEVOData.LevelCount & Values.PrimaryText & StringTable.ReadString(50523) & StringTable.ReadString(1263427) & ListSamples.FormatNumberValue(RENLEVOData.MeanSquareError, RENLEVOData.Format.SD)
        Select Case RENLEVOData.TestType
            ' Only these types add the test statistic to the footer. Types 8 through 19 show it as
            ' a table cell instead.
            Case 3, 4, 5, 6, 7, 20, 21, 22
                TitleM = TitleM & Values.PrimaryText & StringTable.ReadString(1263440) & ListSamples.FormatNumberValue(RENLEVOData.TestValue, RENLEVOData.Format.TS)
        End Select
        AutoReportModule.AddFooterText(TitleM, 0, Pr, 0)
        Cmt = ""

        If RENLEVOData.TestType >= 8 And RENLEVOData.TestType < 20 Then
            If RENLEVOData.TestValue <> 0 Then
                ' SdIter is the absolute ratio of contrast to test value and is printed with the
                ' SD format. Contrast 3.0 with test value -1.5 gives 2.0. A zero test value yields
                ' 0 rather than dividing by zero.
                SdIter = Math.Abs(RENLEVOData.ContrastValue / RENLEVOData.TestValue)
            Else
                SdIter = 0
            End If
            ' The comparison is strict, so a probability exactly equal to Alpha gets the second
            ' decision string.
            If RENLEVOData.Prob < RENLEVOData.Alpha Then
                Cmt = StringTable.ReadString(202321)
            Else
                Cmt = StringTable.ReadString(202328)
            End If

            Dim CollTitle$
            CollTitle = ListSamples.FormatNumberValue(RENLEVOData.Alpha, RENLEVOData.Format.AlphaTitle)
            AutoReportModule.SetTableSubTitle(StringTable.ReadString(826099), Pr)
            ' The first header row fills only the sixth cell, with a confidence level of
            ' 100*(1-Alpha). Alpha 0.05 gives 95.
            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(991094) & ListSamples.FormatNumberValue(100 * (1 - RENLEVOData.Alpha), RENLEVOData.Format.AlphaTitle) & StringTable.ReadString(991125), 0, Pr)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1265036), 0, Pr)
            AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(1114844), 0, StringTable.ReadString(822485), 0, StringTable.ReadString(1265093), 0, Pr)
            AutoReportModule.Invoke(StringTable.ReadString(294819), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & CollTitle & StringTable.ReadString(244240), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Pr)

            ' The data row's cell order must match the header columns: contrast, SdIter,
            ' statistic, probability, decision text, lower limit, upper limit. Each value uses the
            ' format matching its column.
            AutoReportModule.AppendValues(ListSamples.FormatNumberValue(RENLEVOData.ContrastValue, RENLEVOData.Format.Mean), 0, ListSamples.FormatNumberValue(SdIter, RENLEVOData.Format.SD), 0, ListSamples.FormatNumberValue(RENLEVOData.TestValue, RENLEVOData.Format.TS), 0, ListSamples.FormatNumberValue(RENLEVOData.Prob, RENLEVOData.Format.Prob), 0, Cmt, 0, ListSamples.FormatNumberValue(RENLEVOData.LowerLimit, RENLEVOData.Format.Mean), 0, ListSamples.FormatNumberValue(RENLEVOData.UpperLimit, RENLEVOData.Format.Mean), 0, Pr, "", 0)

            ' This branch left-justifies column 5, while non-contrast types left-justify column 4.
            AutoReportModule.SetColumnJustificationAt(5, MatrixPrintHelpers.Defaults.Left, Pr)
            AutoReportModule.ApplyKeepTogetherLayout(Pr, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Table, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' The report title is reset to the bare label after the table layout, then an indexed
            ' subtitle is added.
            AutoReportModule.SetReportTitle(TypeLabel, 0, Pr)
            AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(919163), 0, Pr)
        Else
            AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, Pr)
        End If

        ' An extra header row is written only when n_Double_Headers is nonzero. Cells of T8v left
        ' unassigned are passed to Invoke as Nothing, and index 0 is never used.
        If RENLEVOData.n_Double_Headers <> 0 Then
            Dim T8v(4)
            If (RENLEVOData.TestType < 8) Or (RENLEVOData.TestType >= 20) Then
                T8v(4) = StringTable.ReadString(1265142)
            Else
                T8v(2) = StringTable.ReadString(694054)
            End If
            ' Types 6 and 20 or above also fill the first cell of the extra header row.
            If RENLEVOData.TestType >= 20 Or RENLEVOData.TestType = 6 Then T8v(1) = StringTable.ReadString(1265171)
            AutoReportModule.Invoke(T8v(1), 0, T8v(2), 0, T8v(3), 0, T8v(4), 0, Pr)
        End If

        Dim Temp3v(4)
        ' Non-contrast types put two shared strings in cells 2 and 3, with cells 1 and 4 depending
        ' on the type. Contrast types move those shared strings to cells 3 and 4 and use other
        ' strings in cells 1 and 2.
        If (RENLEVOData.TestType < 8) Or (RENLEVOData.TestType >= 20) Then
            Temp3v(2) = StringTable.ReadString(623568)
            Temp3v(3) = StringTable.ReadString(207229)
            Select Case RENLEVOData.TestType
                Case 6, 20, 21, 22
                    Temp3v(1) = StringTable.ReadString(1265192)
                    Temp3v(4) = StringTable.ReadString(808456)
                Case Else
                    Temp3v(1) = StringTable.ReadString(112786)
                    Temp3v(4) = StringTable.ReadString(26756)
            End Select
        Else
            Temp3v(1) = StringTable.ReadString(112786)
            Temp3v(3) = StringTable.ReadString(623568)
            Temp3v(4) = StringTable.ReadString(207229)
            Temp3v(2) = StringTable.ReadString(847827)
        End If
        AutoReportModule.Invoke(Temp3v(1), 0, Temp3v(2), 0, Temp3v(3), 0, Temp3v(4), 0, Pr)

    End Sub

    ''' <summary>
    ''' ReDim without Preserve discards any existing contents of these four arrays, so this must run
    ''' before they are filled. Each bound is an upper index, so Rpt(10) has 11 elements and
    ''' TitleGrid has 11 by 4.
    ''' </summary>
    Public Sub InitializeTables(ByRef RENLEVOData As ResultHolder.ResultSet)
        ReDim RENLEVOData.TitleGrid(10, 3)
        ReDim RENLEVOData.Research(3)
        ReDim RENLEVOData.Rulers(5)
        ReDim RENLEVOData.Rpt(10)
    End Sub

End Module
End Namespace
