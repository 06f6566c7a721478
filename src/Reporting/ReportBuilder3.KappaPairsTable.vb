' Writes one report section: a title built with the sheet name, an optional subtitle, and then
' either a table or a single message row, depending on IsEnabled. The table has one row for each
' of PrimaryBoundary, SecondaryBoundary and TertiaryBoundary, then a KappaRatio row and a
' SimpleKappa footer. Every value passes through ListSamples.FormatNumberValue with Footnote, and
' every write goes through AutoReportModule with HeKind. Both branches finish with the same
' keep-together layout call.
Namespace Reporting

    Partial Friend NotInheritable Class ReportBuilder3

        Private Sub WriteReport()

            AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1409860), _sheetName, 0, HeKind)
            ' The subtitle is controlled by the LegendFontSize setting, so it is skipped when that
            ' setting is zero.
            If GlobalSettings.LegendFontSize <> 0 Then
                AutoReportModule.SetReportSubTitleIndexed(StringTable.ReadString(37525) + _sheetName + StringTable.ReadString(37224), 0, HeKind)
            End If
            If IsEnabled Then
                ' The justifications from _rulers(8) are applied before the header and data rows
                ' that follow.
                AutoReportModule.ApplyRulerJustifications(_rulers(8), HeKind)
                ' Two header lines are written, with each text cell paired with a 0. The last two
                ' cells of the first line put Proportion in front of the table text.
                AutoReportModule.Invoke(StringTable.ReadString(939687), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(837857), 0, Proportion & StringTable.ReadString(938485), 0, Proportion & StringTable.ReadString(938500), 0, HeKind)
                AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(830390), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, HeKind)
                ' Indices 0 to 5 are allocated, but only slots 1 to 5 are used, as the label
                ' column and four value columns. The array is reused for every row.
                ReDim _rowValues(5)
                _rowValues(1) = StringTable.ReadString(1409893)
                _rowValues(2) = ListSamples.FormatNumberValue(PrimaryBoundary.Kappa, Footnote)
                _rowValues(3) = ListSamples.FormatNumberValue(PrimaryBoundary.StandardError, Footnote)
                _rowValues(4) = ListSamples.FormatNumberValue(PrimaryBoundary.LowerLimit, Footnote)
                _rowValues(5) = ListSamples.FormatNumberValue(PrimaryBoundary.UpperLimit, Footnote)
                ' The label column gets 0 decimal places, and the four numeric columns get
                ' DecimalPlaces.
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DecimalPlaces, _rowValues(3), DecimalPlaces, _rowValues(4), DecimalPlaces, _rowValues(5), DecimalPlaces, HeKind, "", 0)
                'Pair two
                _rowValues(1) = StringTable.ReadString(1409904)
                _rowValues(2) = ListSamples.FormatNumberValue(SecondaryBoundary.Kappa, Footnote)
                _rowValues(3) = ListSamples.FormatNumberValue(SecondaryBoundary.StandardError, Footnote)
                _rowValues(4) = ListSamples.FormatNumberValue(SecondaryBoundary.LowerLimit, Footnote)
                _rowValues(5) = ListSamples.FormatNumberValue(SecondaryBoundary.UpperLimit, Footnote)
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DecimalPlaces, _rowValues(3), DecimalPlaces, _rowValues(4), DecimalPlaces, _rowValues(5), DecimalPlaces, HeKind, "", 0)
                'Pair three
                _rowValues(1) = StringTable.ReadString(1409951)
                _rowValues(2) = ListSamples.FormatNumberValue(TertiaryBoundary.Kappa, Footnote)
                _rowValues(3) = ListSamples.FormatNumberValue(TertiaryBoundary.StandardError, Footnote)
                _rowValues(4) = ListSamples.FormatNumberValue(TertiaryBoundary.LowerLimit, Footnote)
                _rowValues(5) = ListSamples.FormatNumberValue(TertiaryBoundary.UpperLimit, Footnote)
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DecimalPlaces, _rowValues(3), DecimalPlaces, _rowValues(4), DecimalPlaces, _rowValues(5), DecimalPlaces, HeKind, "", 0)
                ' Only slot 2 carries a value in this row. Slots 3 to 5 are blanked so the
                ' TertiaryBoundary figures left in them are not printed again.
                _rowValues(1) = StringTable.ReadString(1410004)
                _rowValues(2) = ListSamples.FormatNumberValue(PrimaryBoundary.KappaRatio, Footnote)
                _rowValues(3) = ""
                _rowValues(4) = ""
                _rowValues(5) = ""
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DecimalPlaces, _rowValues(3), DecimalPlaces, _rowValues(4), DecimalPlaces, _rowValues(5), DecimalPlaces, HeKind, "", 0)
                ' The footer joins a label and SimpleKappa into slot 1, and only that slot is
                ' written.
                _rowValues(1) = StringTable.ReadString(1410051) & ListSamples.FormatNumberValue(PrimaryBoundary.SimpleKappa, Footnote)
                AutoReportModule.AddFooterText(_rowValues(1), 0, HeKind, 0)
            Else
                ' When IsEnabled is false, this single row replaces the whole table and footer.
                AutoReportModule.WriteRow3(StringTable.ReadString(1410156), 0, HeKind, False, False, "", StringTable.ReadString(50523), 0)
            End If
            AutoReportModule.ApplyKeepTogetherLayout(HeKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
