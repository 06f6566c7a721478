' Builds one report section: it sets up the tab stops on the ruler at index 4, writes a title and
' two heading rows, then appends one row for CurrentSample and one for SelectedSample. An
' explanatory note comparing both samples against ResidualValue is added only under a condition.
' Keep-together layout is applied last. ControlItems and _messageParts are class-level scratch
' arrays, and each is re-dimensioned before it is filled.
Imports Reporting.AutoReportModule
Imports Reporting.StringTable
Imports Reporting.ListSamples

Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder9

        Private ControlItems As Object()
        Private _messageParts As Object()

        Private Sub BuildReport4()
            ' Seven positions follow the leading 7, then seven further values, so the two groups
            ' line up one to one.
            SetTabs(_rulers(4), 7, 0.5, 2.6, 3.5, 4.4, 5, 5.9, 6.2, 0, 1, 1, 1, 1, 1, 0)
            ApplyRulerJustifications(_rulers(4), HeTestOptions)
            SetReportTitleOnly(ReadString(638286), 0, HeTestOptions)
            Invoke("", 0, "", 0, ReadString(130270), 0, "", 0, "", 0, ReadString(825929), 0, ReadString(822485), 0, HeTestOptions)
            Invoke(ReadString(822346), 0, ReadString(837840), 0, ReadString(294830), 0, ReadString(826559), 0, ReadString(818300), 0, ReadString(825938), 0, FileName, 0, HeTestOptions)

            ' ReDim discards the previous contents. Index 0 is left empty, slots 1 to 7 supply the
            ' seven row cells, and slot 8 is unused.
            ReDim ControlItems(8)
            ControlItems(1) = ReadString(994342)
            ControlItems(2) = FormatNumberValue(CurrentSample.Value02, NumberFormat)
            ControlItems(3) = FormatNumberValue(CurrentSample.Value03, DepthFormat)
            ControlItems(4) = FormatNumberValue(CurrentSample.Value04, CoordinateFormat)
            ControlItems(5) = Format(CurrentSample.Value10, "")
            ControlItems(6) = FormatNumberValue(CurrentSample.Value06, ValueFormat)
            ' The comparison is strict, so a Value06 exactly equal to ResidualValue gets the
            ' second string.
            ControlItems(7) = If(CurrentSample.Value06 < ResidualValue, ReadString(202321), ReadString(202328))
            AppendValues(ControlItems(1), 0, ControlItems(2), DefaultFlag, ControlItems(3), DefaultFlag, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

            ' Re-dimensioning again clears the current-sample row, so no cell carries over into
            ' the selected-sample row.
            ReDim ControlItems(8)
            ControlItems(1) = ReadString(994431)
            ControlItems(2) = FormatNumberValue(SelectedSample.Value02, NumberFormat)
            ControlItems(3) = FormatNumberValue(SelectedSample.Value03, DepthFormat)
            ControlItems(4) = FormatNumberValue(SelectedSample.Value04, CoordinateFormat)
            ControlItems(5) = Format(SelectedSample.Value10, "")
            ControlItems(6) = FormatNumberValue(SelectedSample.Value06, ValueFormat)
            ControlItems(7) = If(SelectedSample.Value06 < ResidualValue, ReadString(202321), ReadString(202328))
            AppendValues(ControlItems(1), 0, ControlItems(2), DefaultFlag, ControlItems(3), DefaultFlag, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

            ' Because this uses And rather than AndAlso, all three operands are always evaluated,
            ' including both Curves lookups. The note appears only when both minimums are positive
            ' and ColumnWidth is nonzero.
            If Curves(1).Minimum.Value > 0 And Curves(2).Minimum.Value > 0 And ColumnWidth <> 0 Then
                ReDim _messageParts(1)
                _messageParts(1) = ReadString(998022)
                ' The text is assembled from four pieces first, and its placeholders are then
                ' substituted one by one.
                _messageParts(1) &= ReadString(998210)
                _messageParts(1) &= ReadString(998293)
                _messageParts(1) &= ReadString(998487)
                If CurrentSample.Value06 < ResidualValue Then
                    ' This applies the same strict less-than test as the table row, so the note
                    ' and the row choose matching strings.
                    _messageParts(1) = ReplaceWithFallback(_messageParts(1), ReadString(998572), ReadString(998581), "")
                Else
                    _messageParts(1) = ReplaceWithFallback(_messageParts(1), ReadString(998572), ReadString(998598), "")
                End If
                _messageParts(1) = ReplaceWithFallback(_messageParts(1), ReadString(912192), FormatNumberValue(CurrentSample.Value06, ValueFormat), "")
                If SelectedSample.Value06 < ResidualValue Then
                    _messageParts(1) = ReplaceWithFallback(_messageParts(1), ReadString(998631), ReadString(998581), "")
                Else
                    _messageParts(1) = ReplaceWithFallback(_messageParts(1), ReadString(998631), ReadString(998598), "")
                End If
                _messageParts(1) = ReplaceWithFallback(_messageParts(1), ReadString(998640), FormatNumberValue(SelectedSample.Value06, ValueFormat), "")
                ' ResidualValue gets the same empty-format Format call that column 5 uses.
                _messageParts(1) = ReplaceWithFallback(_messageParts(1), ReadString(566928), Format(ResidualValue, ""), "")
                AddDefinitionParts(_messageParts(1), HeTestOptions, 0)
            End If

            ' This runs whether or not the note was added, so it covers whatever content the
            ' section ended up with.
            ApplyKeepTogetherLayout(HeTestOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
    End Class
End Namespace
