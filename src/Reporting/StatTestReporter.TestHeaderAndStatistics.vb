' Builds the title, footer and column headings of a report for result sets whose test type is 23
' to 26, and computes shared statistics before handing off to a reporter chosen by test type.
' InitializeData copies caller-supplied texts into the result set and resets Mode and Status.
' WriteTestHeader reads those texts, along with Alpha, MeanSquareError and group data, and writes
' its headings through AutoReportModule calls that all share the same he handle. ComputeStatistics
' fills SortOrder, NonEmptyCount, HarmonicN and StdError in the result set, then dispatches on
' TestType to pairwise, multiple-comparison or contrast reporting.
Namespace Reporting
    Partial Module StatTestReporter


        ''' <summary>
        ''' Writes the report title, an optional subheading, a footer and column-heading rows into
        ''' he, each chosen by state.TestType; headerMode 1 is the only value that adds the
        ''' subheading.
        ''' </summary>
        Public Sub WriteTestHeader(ByVal headerMode As Integer, ByRef state As ResultHolder.ResultSet, ByRef he As Reporting2.HeType)
            Dim percentText As String, title As String
            Select Case state.TestType
                Case 23
                    title = StringTable.ReadString(1262627)
                Case 24
                    title = StringTable.ReadString(1262799)
                Case 25
                    title = StringTable.ReadString(1262957)
                Case 26
                    title = StringTable.ReadString(1263165)
            End Select
            Dim reportName As String = title
            Dim treeName As String = title
            With state
                ' When IsEnabled is false, the tree title gets a suffix built from ControlText and
                ' RatioText between table strings; when it is true the suffix is empty, so the
                ' tree and report titles match.
                Dim text As String = If(Not .IsEnabled, StringTable.ReadString(49839) + .ControlText + StringTable.ReadString(437982) + .RatioText + StringTable.ReadString(37224), "")
                AutoReportModule.SetTreeReportTitle(reportName, treeName + text, 0, he)

                If headerMode = 1 Then
                    ' Trim$ makes a RatioText of only spaces count as blank, so the subheading
                    ' then falls back to SizeText.
                    If Trim$(.RatioText) <> "" Then
                        AutoReportModule.AddSubheading1Pair(StringTable.ReadString(1263274), CStr(If(Not .IsEnabled, .ControlText + StringTable.ReadString(437982), "") _
                                                           + .RatioText), he, 3)
                    Else
                        AutoReportModule.AddSubheading1Pair(StringTable.ReadString(1263307), .SizeText, he, 3)
                    End If
                End If

                ' Only type 23 gets a table subtitle, and it names the group that CurrentGroup
                ' indexes in GroupNames.
                Select Case .TestType
                    Case 23
                        AutoReportModule.SetTableSubTitle(StringTable.ReadString(1263350) + .GroupNames(.CurrentGroup), he)
                End Select

                ' Type 26 gets no footer. For the other types, the footer items are joined with
                ' PrimaryText and a table string. Type 23 adds the exact range value for the
                ' current group, type 25 adds the single TestValue, and type 24 adds neither.
                If .TestType <> 26 Then
                    text = StringTable.ReadString(917929) + ListSamples.FormatNumberValue(.Alpha, .Format.AlphaTitle) + Values.PrimaryText + StringTable.ReadString(50523)
                    text = text + StringTable.ReadString(1263389) + .ControlName + Values.PrimaryText + StringTable.ReadString(50523)
                    text = text + StringTable.ReadString(1263416) + CStr(.LevelCount) + Values.PrimaryText + StringTable.ReadString(50523)
                    text = text + StringTable.ReadString(1263427) + ListSamples.FormatNumberValue(.MeanSquareError, .Format.SD)
                    Select Case .TestType
                        Case 23
                            text = text + Values.PrimaryText + StringTable.ReadString(1263440) + ListSamples.FormatNumberValue(.ExactRangeValues(.CurrentGroup), .Format.TS)
                        Case 24
                        Case 25
                            text = text + Values.PrimaryText + StringTable.ReadString(1263440) + ListSamples.FormatNumberValue(.TestValue, .Format.TS)
                        Case 26
                    End Select
                    AutoReportModule.AddFooterText(text, 0, he, 0)
                End If

                text = ""
                ' Turns Alpha into a percentage before formatting, e.g. Alpha 0.05 gives 100 * (1
                ' - 0.05) = 95, formatted with the AlphaTitle format and followed by a table
                ' string.
                percentText = ListSamples.FormatNumberValue(100 * (1 - .Alpha), .Format.AlphaTitle) + StringTable.ReadString(29421)
                ' Each Invoke call adds one heading row, with its arguments given as text-and-zero
                ' pairs and he last. Types 23 to 25 add four rows, the first of which carries the
                ' percentage text; type 26 adds two rows.
                Select Case .TestType
                    Case 23
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(991094) + percentText + StringTable.ReadString(1263477), 0, he)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1263504), 0, "", 0, "", 0, he)
                        AutoReportModule.Invoke(StringTable.ReadString(687815), 0, "", 0, "", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1263569), 0, "", 0, StringTable.ReadString(301959), 0, he)
                        AutoReportModule.Invoke(StringTable.ReadString(112786), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(1263620), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1048707), 0, he)
                    Case 24
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(991094) + percentText + StringTable.ReadString(1263477), 0, he)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1263504), 0, "", 0, "", 0, he)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(83264), 0, StringTable.ReadString(1263569), 0, "", 0, StringTable.ReadString(1263645), 0, he)
                        AutoReportModule.Invoke(StringTable.ReadString(112786), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(294819), 0, he)
                    Case 25
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(991094) + percentText + StringTable.ReadString(1263477), 0, he)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1263504), 0, he)
                        AutoReportModule.Invoke(StringTable.ReadString(694054), 0, "", 0, "", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(1263569), 0, he)
                        AutoReportModule.Invoke(StringTable.ReadString(26756), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(828110), 0, he)
                    Case 26
                        AutoReportModule.Invoke(StringTable.ReadString(694054), 0, "", 0, "", 0, he)
                        AutoReportModule.Invoke(StringTable.ReadString(26756), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(11769), 0, StringTable.ReadString(1263662), 0, StringTable.ReadString(828110), 0, he)
                End Select
            End With
        End Sub


        ''' <summary>
        ''' Stores the three caller texts for WriteTestHeader to read later, sets Mode to 1 and
        ''' clears Status to 0.
        ''' </summary>
        Public Sub InitializeData(ByRef option1 As Integer, ByRef option2 As Integer, ByRef sizeText As String, ByRef controlText As String, ByRef ratioText As String, ByRef state As ResultHolder.ResultSet)
            state.SizeText = sizeText
            state.ControlText = controlText
            state.RatioText = ratioText
            state.Mode = 1
            state.Status = 0
        End Sub


        ''' <summary>
        ''' Leaves the result set untouched and reports nothing when there are fewer than two groups
        ''' or fewer than two levels.
        ''' </summary>
        Public Sub ComputeStatistics(ByRef state As ResultHolder.ResultSet, ByRef he As Reporting2.HeType)
            If (state.NumGroups <= 1 Or state.LevelCount <= 1) Then Exit Sub
            ' SortOrder is sized so that indexes 1 to NumGroups can be used, and it starts as the
            ' identity order 1, 2, ..., NumGroups.
            ReDim state.SortOrder(state.NumGroups)
            For index As Integer = 1 To state.NumGroups
                state.SortOrder(index) = index
            Next

            '            Compute Average Sample Size
            state.HarmonicN = 0
            state.NonEmptyCount = 0
            For index As Integer = 1 To state.NumGroups
                ' Groups with a zero count are skipped, so they neither add to NonEmptyCount nor
                ' pull down the harmonic mean.
                If state.GroupCounts(index) > 0 Then
                    state.NonEmptyCount = state.NonEmptyCount + 1
                    state.HarmonicN = state.HarmonicN + 1.0 / state.GroupCounts(index)
                End If

            Next
            ' Takes the harmonic mean of the non-empty group sizes, e.g. counts 4, 6 and 12 give
            ' reciprocals summing to 0.25 + 0.1667 + 0.0833 = 0.5, so HarmonicN = 3 / 0.5 = 6.
            state.HarmonicN = state.NonEmptyCount / state.HarmonicN

            state.StdError = 0

            ' StdError becomes the square root of MeanSquareError / HarmonicN, e.g. 24 / 6 = 4
            ' gives 2. It stays 0 unless both MeanSquareError and HarmonicN are positive.
            If state.MeanSquareError > 0.0 Then
                If state.HarmonicN > 0.0 Then
                    state.StdError = state.MeanSquareError / state.HarmonicN
                    If state.StdError > 0.0 Then state.StdError = Math.Sqrt(state.StdError)
                End If
            End If
            ' Types 23 to 26, the same ones WriteTestHeader titles, go to
            ' ReportMultipleComparisons. Any value not listed, including 0 and negatives, falls
            ' through to RunContrastAnalysis.
            Select Case state.TestType
                Case 1 To 7, 20 To 22
                    ReportPairwiseComparisons(state, he)
                Case 23 To 26
                    ReportMultipleComparisons(state, he)
                Case Else
                    RunContrastAnalysis(state, he)
            End Select
        End Sub


    End Module
End Namespace
