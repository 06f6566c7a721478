' Writes the heading block for one hypothesis section of a report, once per hypothesis. The code
' key e picks a lead-in phrase, an optional symbol and a row layout. The hypothesis index d picks
' which estimate or count from the options record is formatted into the subtitle. The
' per-hypothesis flags in g are then checked and set, so only the first call for H0, H1 or H2
' writes the title, subtitle and three table-header rows. Later calls for the same hypothesis
' format the subtitle but emit nothing.
Namespace Reporting
Partial Module HypothesisReport

    ''' <summary>
    ''' g is passed ByRef so that setting um_H0_analysis, um_H1_analysis or um_H2_analysis here
    ''' persists into the caller's options and suppresses repeat headings. j is the output target
    ''' handed to every AutoReportModule call.
    ''' </summary>
    Public Sub BuildReport(ByVal d As Integer, ByVal e As Integer, ByRef g As LogLinearModels.AnalysisOptions, ByRef i As PlotStructures.BootType, ByRef j As Reporting2.HeType)

        Dim s As String
        ' Set to 1 only when this call is the first for its hypothesis; it gates all output at the
        ' end.
        Dim tmp_No As Integer = 0
        ' Layout selector: stays 0 except for event-count codes 19 to 21, which switch to the
        ' alternate column preset.
        Dim n As Integer = 0

        Dim r As Double()
        Dim t As Double()

        Dim tmp_text As String = ""
        Dim tmp_title_df As String = ""
        Dim tmp_title_n1 As String = ""
        Dim tmp_figs As String = ""
        Dim tmp_addtext As String = ""
        Dim tmp_symbol As String = ""

        ' Lead-in text depends only on e, not on d, so codes sharing a phrase (for example 4, 6
        ' and 8) are grouped regardless of which hypothesis they belong to.
        Select Case e

            Case 2
                tmp_addtext = StringTable.ReadString(1305727)
            Case 0
                tmp_addtext = StringTable.ReadString(1305748)
            Case 1
                tmp_addtext = StringTable.ReadString(1305781)
            Case 4, 6, 8
                tmp_addtext = StringTable.ReadString(1305814)
            Case 5, 7, 9
                tmp_addtext = StringTable.ReadString(1305859)
            Case 10, 12, 14
                tmp_addtext = StringTable.ReadString(1305904)
            Case 11, 13, 15
                tmp_addtext = StringTable.ReadString(1305941)
            ' Codes 16 to 18 reuse the lead-in of code 2 and are the only ones that add a trailing
            ' symbol to the title.
            Case 16, 17, 18
                tmp_addtext = StringTable.ReadString(1305727)
                tmp_symbol = StringTable.ReadString(1305978)
            ' Setting n here is the only way the ten-column event layout below gets selected.
            Case 19, 20, 21
                tmp_addtext = StringTable.ReadString(1306045)
                n = 1

        End Select

        ' Shared middle part of the title, placed between the lead-in and the hypothesis-specific
        ' suffix.
        Dim tmp_text_common As String = StringTable.ReadString(1306070)
        Dim tmp_text_df, tmp_text_n2 As String

        ' d chooses the hypothesis block; any value other than 0, 1 or 2 falls through without
        ' touching the flags, so nothing is written.
        Select Case d
            Case 0

                Select Case e
                    Case 0
                        s = StringTable.ReadString(1306097) ' hybrid text

                    Case 1
                        s = StringTable.ReadString(1306152) ' hybrid text

                    Case 2
                        s = StringTable.ReadString(1306207) ' hybrid text

                    ' Subtitle cases that carry a number splice the same formatted value into two
                    ' places, so the figure appears twice in s.
                    Case 16
                        ' Hypothesis 0 formats with um_NumberFormat0, while blocks 1 and 2 use
                        ' um_NumberFormat1, so the same kind of value can print with different
                        ' precision per hypothesis.
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Counter_Rate_N1, g.um_NumberFormat0)
                        s = StringTable.ReadString(1302327) & tmp_text_df & StringTable.ReadString(1302356) & tmp_text_df

                    Case 4
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Estimate0_4, g.um_NumberFormat0)
                        s = StringTable.ReadString(1303189) & tmp_text_df & StringTable.ReadString(1303218) & tmp_text_df

                    Case 5
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Estimate0_5, g.um_NumberFormat0)
                        s = StringTable.ReadString(1303592) & tmp_text_df & StringTable.ReadString(1303621) & tmp_text_df

                    Case 10
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Estimate0_10, g.um_NumberFormat0)
                        s = StringTable.ReadString(1303189) & tmp_text_df & StringTable.ReadString(1303218) & tmp_text_df

                    Case 11
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Estimate0_11, g.um_NumberFormat0)
                        s = StringTable.ReadString(1303592) & tmp_text_df & StringTable.ReadString(1303621) & tmp_text_df

                    ' The event-count subtitle combines two separate counts, so both tmp_text_df
                    ' and tmp_text_n2 are used, followed by a closing fragment shared with codes
                    ' 20 and 21.
                    Case 19
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Number_of_Events_n1_t1_n1x, g.um_NumberFormat0)
                        tmp_text_n2 = ListSamples.FormatNumberValue(g.um_Number_of_Events_n2_x_t1_t2_n1x, g.um_NumberFormat0)

                        s = StringTable.ReadString(1303592) & tmp_text_df & StringTable.ReadString(1303681) & tmp_text_n2 & StringTable.ReadString(1306262) 'hybrid text
                End Select

                ' Worked case: first call with d = 0 and e = 19 finds the flag at 0, builds the
                ' title, sets the flag to 1 and sets tmp_No, so the n = 1 layout is written. A
                ' second call with d = 0 and any e finds the flag at 1 and writes nothing.
                If g.um_H0_analysis = 0 Then

                    tmp_text = tmp_addtext & tmp_text_common & StringTable.ReadString(1306305) & tmp_symbol
                    tmp_title_df = StringTable.ReadString(1302443)
                    tmp_title_n1 = StringTable.ReadString(1137321)
                    tmp_figs = StringTable.ReadString(834020)

                    ' Marking the hypothesis as reported must happen here, before output, so a
                    ' later call in the same run sees it and skips the heading.
                    g.um_H0_analysis = 1
                    tmp_No = 1
                End If

            Case 1

                Select Case e
                    Case 0
                        s = StringTable.ReadString(1306346) ' hybrid text

                    Case 1
                        s = StringTable.ReadString(1306409) ' hybrid text

                    Case 2
                        s = StringTable.ReadString(1306472) ' hybrid text

                    Case 17
                        ' Code 17 pairs with hypothesis 1 and uses the second counter rate rather
                        ' than the first.
                        tmp_text_n2 = ListSamples.FormatNumberValue(g.um_Counter_Rate_N2, g.um_NumberFormat1)
                        s = StringTable.ReadString(1304238) & tmp_text_n2 & StringTable.ReadString(1304263) & tmp_text_n2

                    Case 6
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Estimate1_6, g.um_NumberFormat1)
                        s = StringTable.ReadString(1304712) & tmp_text_df & StringTable.ReadString(1304737) & tmp_text_df

                    Case 7
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Estimate1_7, g.um_NumberFormat1)
                        s = StringTable.ReadString(1305059) & tmp_text_df & StringTable.ReadString(1305084) & tmp_text_df

                    Case 12
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Estimate1_12, g.um_NumberFormat1)
                        s = StringTable.ReadString(1304712) & tmp_text_df & StringTable.ReadString(1304737) & tmp_text_df

                    Case 13
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Estimate1_13, g.um_NumberFormat1)
                        s = StringTable.ReadString(1305059) & tmp_text_df & StringTable.ReadString(1305084) & tmp_text_df

                    ' Note the order: the n2 count goes first and the n1 count second, unlike code
                    ' 19 in block 0.
                    Case 20
                        tmp_text_n2 = ListSamples.FormatNumberValue(g.um_Number_of_Events_n2_s1, g.um_NumberFormat1)
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Number_of_Events_n1_s_t1_n1x, g.um_NumberFormat1)

                        s = StringTable.ReadString(1305059) & tmp_text_n2 & StringTable.ReadString(1305222) & tmp_text_df & StringTable.ReadString(1306262) ' hybrid text
                End Select

                ' Same once-only guard as block 0, but on the H1 flag; each hypothesis is tracked
                ' independently.
                If g.um_H1_analysis = 0 Then

                    tmp_text = tmp_addtext & tmp_text_common & StringTable.ReadString(1306535) & tmp_symbol
                    tmp_title_df = StringTable.ReadString(1303916)
                    tmp_title_n1 = StringTable.ReadString(1303927)
                    tmp_figs = StringTable.ReadString(850397)
                    g.um_H1_analysis = 1
                    tmp_No = 1

                End If

            Case 2
                Select Case e
                    Case 0
                        s = StringTable.ReadString(1306562) ' hybrid text

                    Case 1
                        s = StringTable.ReadString(1306625) ' hybrid text

                    Case 2
                        s = StringTable.ReadString(1306688) ' hybrid text

                    ' Block 2 uses its own set of subtitle strings, while blocks 0 and 1 share
                    ' templates across estimate codes, for example 4 with 10 and 6 with 12.
                    Case 18
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Counter_Rate_N1_d2, g.um_NumberFormat1)
                        s = StringTable.ReadString(1306751) & tmp_text_df & StringTable.ReadString(1306776) & tmp_text_df

                    Case 8
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Estimate2_8, g.um_NumberFormat1)
                        s = StringTable.ReadString(1306811) & tmp_text_df & StringTable.ReadString(1306836) & tmp_text_df

                    Case 9
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Estimate2_9, g.um_NumberFormat1)
                        s = StringTable.ReadString(1306871) & tmp_text_df & StringTable.ReadString(1306896) & tmp_text_df

                    Case 14
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Estimate2_14, g.um_NumberFormat1)
                        s = StringTable.ReadString(1306811) & tmp_text_df & StringTable.ReadString(1306836) & tmp_text_df

                    Case 15
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Estimate2_15, g.um_NumberFormat1)
                        s = StringTable.ReadString(1306871) & tmp_text_df & StringTable.ReadString(1306896) & tmp_text_df

                    ' Second value comes from um_Counter_Rate_N1__b2_, not from an event count
                    ' field, even though the subtitle follows the same pattern as codes 19 and 20.
                    Case 21
                        tmp_text_n2 = ListSamples.FormatNumberValue(g.um_Number_of_Events_n2_s1_t2, g.um_NumberFormat1)
                        tmp_text_df = ListSamples.FormatNumberValue(g.um_Counter_Rate_N1__b2_, g.um_NumberFormat1)

                        s = StringTable.ReadString(1306871) & tmp_text_n2 & StringTable.ReadString(1306931) & tmp_text_df & StringTable.ReadString(1306262) ' hybrid text
                End Select

                ' Guard for hypothesis 2; as in the other blocks, tmp_title_df, tmp_title_n1 and
                ' tmp_figs are filled only when the heading will actually be written.
                If g.um_H2_analysis = 0 Then

                    tmp_text = tmp_addtext & tmp_text_common & StringTable.ReadString(1306956) & tmp_symbol
                    tmp_title_df = StringTable.ReadString(1305119)
                    tmp_title_n1 = StringTable.ReadString(1305130)
                    tmp_figs = StringTable.ReadString(247848)

                    g.um_H2_analysis = 1
                    tmp_No = 1

                End If

        End Select

        ' tmp_No is an Integer tested as a condition, so any nonzero value writes output; here it
        ' is only ever 0 or 1.
        If tmp_No Then

            Select Case n

                Case 1

                    ' Tab stops for the event layout: the leading 0 is followed by column widths
                    ' or offsets, with a wide third column (2.05) holding the row labels.
                    r = {0, 0.5, 2.05, 0.85, 0.85, 0.85, 0.85, 0.85, 0.2, 0.8}

                    ' The preset number differs between layouts (4 here, 3 below), and the ruler
                    ' is rebuilt into g.um_Ruler before justifications are applied from it, so
                    ' this order matters.
                    AutoReportModule.ApplyTabPreset(4, r, g.um_Ruler)
                    AutoReportModule.ApplyRulerJustifications(g.um_Ruler, j)

                    ' Title first, then the formatted subtitle, then the three header rows; the
                    ' writer receives them in this order.
                    AutoReportModule.SetReportTitleOnly(tmp_text, 0, j)
                    AutoReportModule.AppendFormattedNumber(s, 0, j, 3)
                    ' Each Invoke writes one header row of seven cells, each text paired with a 0
                    ' argument, followed by the target j.
                    AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(980504), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(980523), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1303827), 0, StringTable.ReadString(826242), 0, j)
                    ' The second row places the hypothesis-specific figure reference in the second
                    ' cell; in the other layout it sits in the fourth cell.
                    AutoReportModule.Invoke(StringTable.ReadString(301959), 0, tmp_figs, 0, StringTable.ReadString(1106485), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(1106485), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(1213158), 0, j)
                    ' The last cell wraps the caller-supplied um_LabelText between two fixed
                    ' fragments; this cell is the same in both layouts.
                    AutoReportModule.Invoke(StringTable.ReadString(397575), 0, tmp_title_df, 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(825938), 0, (StringTable.ReadString(917929) & g.um_LabelText & StringTable.ReadString(244240)), 0, j)

                Case 0

                    ' Ten stops again but with wider value columns (1.0) and a narrow eighth
                    ' column (0.3), matching the estimate-style header below.
                    t = {0, 0.5, 2.4, 1.0, 1.0, 0.9, 0.9, 0.3, 0.7, 0.7}

                    ' Uses preset 3, with the same ruler-then-justify order as the event layout.
                    AutoReportModule.ApplyTabPreset(3, t, g.um_Ruler)
                    AutoReportModule.ApplyRulerJustifications(g.um_Ruler, j)

                    AutoReportModule.SetReportTitleOnly(tmp_text, 0, j)
                    AutoReportModule.AppendFormattedNumber(s, 0, j, 3)
                    AutoReportModule.Invoke(StringTable.ReadString(1302395), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(1106485), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(826242), 0, j)
                    AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, tmp_figs, 0, StringTable.ReadString(294134), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(1213158), 0, j)
                    ' Here tmp_title_df goes in the fourth cell; tmp_title_n1 is set above but no
                    ' row in either layout writes it.
                    AutoReportModule.Invoke(StringTable.ReadString(1302414), 0, StringTable.ReadString(1302433), 0, StringTable.ReadString(1302438), 0, tmp_title_df, 0, StringTable.ReadString(1140076), 0, StringTable.ReadString(825938), 0, (StringTable.ReadString(917929) & g.um_LabelText & StringTable.ReadString(244240)), 0, j)

            End Select
        End If
    End Sub

End Module
End Namespace
