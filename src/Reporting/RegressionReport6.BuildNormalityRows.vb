' Writes a normality-test section to the report through _reportWriter and adds a note line to the
' panel. It writes a title and three header rows, then five result rows, then sets column
' justification and a keep-together layout. Each result row runs FormatCells and then
' AppendValues, and the two calls share the _lastResult, _cachedValue and _alphaLevel fields.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport6

        Private Sub BuildNormalityRows()
            ' This note goes to the panel's notes box, not to _reportWriter.
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(931242))
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(656239), 0, _reportWriter)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(1267413), 0, "", 0, "", 0, _reportWriter)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(830729), 0, "", 0, StringTable.ReadString(822485), 0, _reportWriter)
            ' The fourth header cell places _model.AlphaAssumptionsStr between two table strings.
            AutoReportModule.Invoke(StringTable.ReadString(917969), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & _model.AlphaAssumptionsStr & StringTable.ReadString(244240), 0, _reportWriter)

            ' The statistic is formatted with _model.Fmt(12) and its probability with
            ' _model.Fmt(8). The same fields are then read by the AppendValues call below, so
            ' these two calls must stay paired and in this order.
            FormatCells(_model.SWilk, _model.SWilkProb, _lastResult, _cachedValue, _model.AlphaAssumptions, _alphaLevel, _model.Fmt(12), _model.Fmt(8))
            ' Choose is 1-based: an _alphaLevel of 1 gives an empty cell, 2 gives the first table
            ' string and 3 the second. Any other value gives Nothing.
            AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, _lastResult, ZeroPad, _cachedValue, ZeroPad, Choose(_alphaLevel, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _reportWriter, "", 0)

            FormatCells(_model.AD, _model.ADProb, _lastResult, _cachedValue, _model.AlphaAssumptions, _alphaLevel, _model.Fmt(12), _model.Fmt(8))
            AutoReportModule.AppendValues(StringTable.ReadString(842562), 0, _lastResult, ZeroPad, _cachedValue, ZeroPad, Choose(_alphaLevel, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _reportWriter, "", 0)

            ' The next three rows take their statistic and probability from _model.Ntd.
            FormatCells(_model.Ntd.SkewnessB1Z, _model.Ntd.Sb1Prob, _lastResult, _cachedValue, _model.AlphaAssumptions, _alphaLevel, _model.Fmt(12), _model.Fmt(8))
            AutoReportModule.AppendValues(StringTable.ReadString(918355), 0, _lastResult, ZeroPad, _cachedValue, ZeroPad, Choose(_alphaLevel, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _reportWriter, "", 0)

            FormatCells(_model.Ntd.KurtosisB2Z, _model.Ntd.B2prob, _lastResult, _cachedValue, _model.AlphaAssumptions, _alphaLevel, _model.Fmt(12), _model.Fmt(8))
            AutoReportModule.AppendValues(StringTable.ReadString(918394), 0, _lastResult, ZeroPad, _cachedValue, ZeroPad, Choose(_alphaLevel, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _reportWriter, "", 0)

            FormatCells(_model.Ntd.OmniK, _model.Ntd.OmniProb, _lastResult, _cachedValue, _model.AlphaAssumptions, _alphaLevel, _model.Fmt(12), _model.Fmt(8))
            AutoReportModule.AppendValues(StringTable.ReadString(1161138), 0, _lastResult, ZeroPad, _cachedValue, ZeroPad, Choose(_alphaLevel, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _reportWriter, "", 0)

            ' The fourth column is set to left justification after all five rows are added.
            AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _reportWriter)
            AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
