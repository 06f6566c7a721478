' Writes one pairwise-comparison section of a report from the table held in Materials(tableIndex).
' Headers, title and column rulers are emitted once, before the first item. Then each item gets
' its own line followed by one comparison line against every other item. A footer explaining the
' significance mark is added only if some p-value qualified. When Left is zero, a single message
' row is written instead. The keep-together layout is applied after both branches.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder3

    Private Sub WriteSection2(ByVal tableIndex As Integer)

        ' Everything except the single fallback row depends on Left being nonzero.
        If (Left <> 0) Then

            Dim PrecisionStr As String

            ' Set to 1 by the first comparison that gets the significance mark; it decides whether
            ' the footer is written after the loop.
            Dim TotalFlag As Integer
            ' Local and starting at 0, so the header block runs only on the first pass of the item
            ' loop. With TableCount of 0 the loop never runs, and no header or rows are written.
            Dim count As Integer

            TotalFlag = 0

            ' The ruler is filled by SetEightTabs and then passed on to ApplyRulerJustifications,
            ' so the tab layout is in place before any column row is written.
            Dim vPoint As Reporting2.RulerType

            'Write the header
            With Materials(tableIndex)
                Dim n As Integer
                Dim r As Integer

                For n = 1 To .TableCount

                    'Write the report
                    If count = 0 Then

                        'Print title
                        Select Case tableIndex
                            ' Only tableIndex 1 has a title here; other indexes go straight to the
                            ' subtitle and option lines.
                            Case 1 : AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1408301), _sheetName, 0, HeKind)
                        End Select

                        ' The subtitle line is skipped when GlobalSettings.LegendFontSize is 0.
                        If GlobalSettings.LegendFontSize <> 0 Then
                            AutoReportModule.SetReportSubTitleIndexed(StringTable.ReadString(37525) + _sheetName + StringTable.ReadString(37224), 0, HeKind)
                        End If

                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1406538), 0, StringTable.ReadString(1408457), 0, HeKind, 3)
                        ' LabelOption picks the second label shown after ColumnLabels(0): 0 uses
                        ' ColumnLabels(1), any other value uses ColumnLabels(2).
                        If Material.LabelOption = 0 Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1406584), 0, .ColumnLabels(0) + StringTable.ReadString(566560) + .ColumnLabels(1), 0, HeKind, 3)
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1406584), 0, .ColumnLabels(0) + StringTable.ReadString(566560) + .ColumnLabels(2), 0, HeKind, 3)
                        End If
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1406613), 0, Material.OptionValue.ToString(), 0, HeKind, 3)

                        'Initialize the ruler
                        AutoReportModule.SetEightTabs(vPoint, 8, 0.5, 2.1, 2.9, 3.7, 4.5, 5.3, 6.1, 6.9, 0, 1, 1, 1, 1, 1, 1, 1)
                        AutoReportModule.ApplyRulerJustifications(vPoint, HeKind)

                        Select Case tableIndex
                            Case 1
                                ' The confidence level is derived from Alpha; for example, Alpha
                                ' 0.05 gives (1 - 0.05) * 100 = 95, formatted and then suffixed.
                                PrecisionStr = ListSamples.FormatNumberValue((1 - .Alpha) * 100, StringTable.ReadString(119942)) + StringTable.ReadString(29421)
                                ' The four Invoke calls write the multi-line column headings for
                                ' tableIndex 1. The second heading row repeats PrecisionStr over
                                ' the last two columns, which hold the limits.
                                AutoReportModule.Invoke(StringTable.ReadString(941689), 0, _
                                                        StringTable.ReadString(525666), 0, _
                                                        StringTable.ReadString(934605), 0, _
                                                        StringTable.ReadString(934605), 0, _
                                                        StringTable.ReadString(940043), 0, _
                                                        StringTable.ReadString(940043), 0, _
                                                        StringTable.ReadString(1406660), 0, _
                                                        StringTable.ReadString(1406677), 0, HeKind)
                                AutoReportModule.Invoke(StringTable.ReadString(941689), 0, _
                                                        StringTable.ReadString(525666), 0, _
                                                        StringTable.ReadString(934605), 0, _
                                                        StringTable.ReadString(934605), 0, _
                                                        StringTable.ReadString(1406694), 0, _
                                                        StringTable.ReadString(940043), 0, _
                                                        PrecisionStr, 0, _
                                                        PrecisionStr, 0, HeKind)
                                AutoReportModule.Invoke(StringTable.ReadString(694054), 0, _
                                                        StringTable.ReadString(525666), 0, _
                                                        StringTable.ReadString(934605), 0, _
                                                        StringTable.ReadString(1406709), 0, _
                                                        StringTable.ReadString(1406718), 0, _
                                                        StringTable.ReadString(940043), 0, _
                                                        StringTable.ReadString(1406733), 0, _
                                                        StringTable.ReadString(1406733), 0, HeKind)
                                AutoReportModule.Invoke(StringTable.ReadString(1406742), 0, _
                                                        StringTable.ReadString(623568), 0, _
                                                        StringTable.ReadString(1406709), 0, _
                                                        StringTable.ReadString(830499), 0, _
                                                        StringTable.ReadString(1406763), 0, _
                                                        StringTable.ReadString(828110), 0, _
                                                        StringTable.ReadString(848905), 0, _
                                                        StringTable.ReadString(848905), 0, HeKind)
                        End Select

                        ' Set after the header block so later items skip the headers.
                        count = 1
                    End If

                    ' Re-dimensioning clears the array (indices 0 to 10), so no text from an
                    ' earlier row is carried into this one. The item's own line fills only slots 1
                    ' to 3.
                    ReDim _rowValues(10)
                    _rowValues(1) = .RowLabels(n)
                    _rowValues(2) = ListSamples.FormatNumberValue(.UpperValues(n), StringTable.ReadString(5922))
                    _rowValues(3) = ListSamples.FormatNumberValue(.VarianceValues(n), Material.ValueFormat)

                    ' The item's own line carries only its label, upper value and variance.
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DecimalPlaces, _rowValues(3), DecimalPlaces, HeKind, StringTable.ReadString(530886), 0)

                    ' The item is compared against every other item, so each item produces 1 +
                    ' (TableCount - 1) lines. With TableCount 3 the section has 9 data lines, and
                    ' every pair appears twice, once from each side.
                    For r = 1 To .TableCount
                        If r <> n Then
                            ReDim _rowValues(10)
                            _rowValues(1) = StringTable.ReadString(493431) + .RowLabels(r)
                            _rowValues(2) = ListSamples.FormatNumberValue(.UpperValues(r), StringTable.ReadString(5922))
                            _rowValues(3) = ListSamples.FormatNumberValue(.VarianceValues(r), Material.ValueFormat)
                            ' Two-dimensional values are read as (n, r), the current item against
                            ' the compared one.
                            _rowValues(4) = ListSamples.FormatNumberValue(.Differences(n, r), Material.ValueFormat)
                            _rowValues(5) = ListSamples.FormatNumberValue(.Statistics(n, r), Subtitle)
                            _rowValues(6) = ListSamples.FormatNumberValue(.PValues(n, r), Summary)

                            'Mark the significant comparisons
                            If .PValues(n, r) >= 0 Then
                                ' A p-value is marked only when it is non-negative and at most
                                ' Alpha. With Alpha 0.05, p = 0.03 gets the suffix, while p = 0.07
                                ' or a negative value does not.
                                If .PValues(n, r) <= .Alpha Then
                                    TotalFlag = 1
                                    _rowValues(6) &= StringTable.ReadString(195739)
                                End If
                            End If

                            ' The lower and upper limits are formatted with the same value format
                            ' as the differences.
                            _rowValues(7) = ListSamples.FormatNumberValue(.LowerLimits(n, r), Material.ValueFormat)
                            _rowValues(8) = ListSamples.FormatNumberValue(.UpperLimits(n, r), Material.ValueFormat)

                            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DecimalPlaces, _rowValues(3), DecimalPlaces, _rowValues(4), DecimalPlaces, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, _rowValues(8), 0, HeKind, "", 0)

                        End If
                    Next r

                    ' Closes the group of lines for item n before the next item starts.
                    AutoReportModule.AppendRow(HeKind)

                Next n

                'Finish off the report
                If (TotalFlag = 1) Then
                    ' Alpha is inserted with CStr, not with the number formatter used for the
                    ' table cells.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1406793) + CStr(.Alpha) + StringTable.ReadString(1406894), 0, HeKind, 0)
                End If

            End With

        Else
            ' Fallback when Left is 0: a single row replaces the whole table.
            AutoReportModule.WriteRow3(StringTable.ReadString(1406988), 0, HeKind, False, False, "", StringTable.ReadString(50523), 0)
        End If

        'Finish report
        AutoReportModule.ApplyKeepTogetherLayout(HeKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub


End Class
End Namespace
