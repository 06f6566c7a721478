' Renders one report section for Materials(k). When Left is nonzero, the first pass of the outer
' loop writes a header block. Then, for each table index j2, it writes a summary row followed by
' one row for every other index j1, carrying the pairwise values read at (j2, j1). A footer is
' added if any pairwise standardized ridge-trace value lies between 0 and multicolinearity. When
' Left is zero, a single fallback row is written instead, and both paths finish with the same
' keep-together layout call.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder3
    ''' <summary>
    ''' Cell buffer for the row being built; this method fills indices 1 to 7 and re-dimensions it
    ''' before every row, so no cell value carries over from the previous row.
    ''' </summary>
    Private _rowValues As Object()

    Private Sub RenderRow(ByVal k As Integer)
        ' Once-only switch so the header is written on the first j2 pass only; if TableCount is
        ' below 1 the loop never runs, so neither header nor rows appear, yet the layout call at
        ' the end still runs.
        Dim out As Integer = 0
        Dim flagged, j1, j2 As Integer
        Dim RulerStructure As Reporting2.RulerType
        If Left <> 0 Then
            Dim s1 As String
            With Materials(k)
                ' Reset for each call; any single qualifying pair in the inner loop sets it, and
                ' it decides whether the footer is written.
                flagged = 0
                For j2 = 1 To .TableCount
                    If out = 0 Then
                        ' The title, and the three extra header lines below, are written only for
                        ' the first entry (k = 1).
                        If k = 1 Then
                            AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1408494), _sheetName, 0, HeKind)
                        End If
                        If GlobalSettings.LegendFontSize <> 0 Then
                            AutoReportModule.SetReportSubTitleIndexed(StringTable.ReadString(37525) & _sheetName & StringTable.ReadString(37224), 0, HeKind)
                        End If

                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1406538), _
                        0, StringTable.ReadString(1408666), _
                        0, HeKind, 3)
                        ' Chooses which column label is paired with ColumnLabels(0): label 1 when
                        ' standardize is zero, otherwise label 2.
                        If Material.standardize = 0 Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1406584), _
                            0, "" & (.ColumnLabels(0) & StringTable.ReadString(566560) & .ColumnLabels(1)), _
                            0, HeKind, 3)
                        Else
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1406584), _
                            0, "" & (.ColumnLabels(0) & StringTable.ReadString(566560) & .ColumnLabels(2)), _
                            0, HeKind, 3)
                        End If

                        ' Eight tab stops spaced 0.8 apart, from 0.5 to 6.9, each followed by a
                        ' flag; the first flag is 0 and the other seven are 1.
                        AutoReportModule.SetEightTabs(RulerStructure, 8, 0.5, 2.1, 2.9, 3.7, _
                        4.5, 5.3, 6.1, 6.9, 0, 1, 1, 1, 1, 1, 1, 1)
                        AutoReportModule.ApplyRulerJustifications(RulerStructure, HeKind)
                        If k = 1 Then
                            s1 = ListSamples.FormatNumberValue((1 - .multicolinearity) * 100, StringTable.ReadString(119942)) & StringTable.ReadString(29421)
                            AutoReportModule.Invoke(StringTable.ReadString(941689), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(1408783), 0, StringTable.ReadString(1406694), 0, StringTable.ReadString(940043), 0, HeKind)
                            AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(1406709), 0, StringTable.ReadString(417243), 0, StringTable.ReadString(1406718), 0, StringTable.ReadString(940043), 0, HeKind)
                            AutoReportModule.Invoke(StringTable.ReadString(1406742), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(1406709), 0, StringTable.ReadString(830499), 0, StringTable.ReadString(830499), 0, StringTable.ReadString(1406763), 0, StringTable.ReadString(828110), 0, HeKind)
                        End If
                        out = 1
                    End If
                    ' ReDim allocates a fresh array of 11 elements (indices 0 to 10), which clears
                    ' the previous row's cells.
                    ReDim _rowValues(10)
                    _rowValues(1) = .RowLabels(j2)
                    _rowValues(2) = ListSamples.FormatNumberValue(.UpperValues(j2), StringTable.ReadString(5922))
                    _rowValues(3) = ListSamples.FormatNumberValue(.VarianceValues(j2), Summary)
                    AutoReportModule.AppendValues(_rowValues(1), _
                    0, _rowValues(2), _
                    DecimalPlaces, _rowValues(3), _
                    DecimalPlaces, HeKind, StringTable.ReadString(530886), 0)
                    ' Skipping j1 = j2 means that with TableCount = 3, each j2 produces one
                    ' summary row plus two pair rows.
                    For j1 = 1 To .TableCount
                        If j1 <> j2 Then
                            ReDim _rowValues(10)
                            _rowValues(1) = StringTable.ReadString(493431) & .RowLabels(j1)
                            _rowValues(2) = ListSamples.FormatNumberValue(.UpperValues(j1), StringTable.ReadString(5922))
                            _rowValues(3) = ListSamples.FormatNumberValue(.VarianceValues(j1), Material.numberformat)
                            ' The pairwise tables are indexed by the current summary row first
                            ' (j2) and the other index second (j1).
                            _rowValues(4) = ListSamples.FormatNumberValue(.varianceinflationfactor(j2, j1), Material.numberformat)
                            _rowValues(5) = ListSamples.FormatNumberValue(.condition(j2, j1), Material.numberformat)
                            _rowValues(6) = ListSamples.FormatNumberValue(.ridgetrace(j2, j1), Subtitle)
                            _rowValues(7) = ListSamples.FormatNumberValue(.standardizedridgetrace(j2, j1), Summary)
                            ' Example: with multicolinearity 0.1, a value of 0.05 gets the marker
                            ' text and sets flagged, while values of -0.01 or 0.2 do neither.
                            If .standardizedridgetrace(j2, j1) >= 0 AndAlso .standardizedridgetrace(j2, j1) <= .multicolinearity Then
                                flagged = 1
                                _rowValues(7) &= StringTable.ReadString(195739)
                            End If
                            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _
                            DecimalPlaces, _rowValues(3), _
                            DecimalPlaces, _rowValues(4), _
                            DecimalPlaces, _rowValues(5), 0, _rowValues(6), 0, _rowValues(7), 0, HeKind, "", 0)
                        End If
                    Next j1
                    ' Ends the group of rows for the current j2.
                    AutoReportModule.AppendRow(HeKind)
                Next j2
            End With
            If flagged = 1 Then
                ' The threshold is inserted with CStr, so it follows the current culture rather
                ' than the number formats used for the table cells.
                AutoReportModule.AddFooterText(StringTable.ReadString(1406793) & CStr(Materials(k).multicolinearity) & _
                StringTable.ReadString(1406894), _
                0, HeKind, 0)
            End If
        Else
            AutoReportModule.WriteRow3(StringTable.ReadString(1406988), _
            0, HeKind, False, False, "", StringTable.ReadString(50523), 0)
        End If
        ' Runs on both branches, so the fallback row gets the same layout as a full table.
        AutoReportModule.ApplyKeepTogetherLayout(HeKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub

End Class
End Namespace
