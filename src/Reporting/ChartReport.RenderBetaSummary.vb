' Builds two report sections on the shared ChartSettingsState, which every AutoReportModule call
' here receives. WriteSummary emits a title, header and a run of labelled value rows, adds footer
' text when the slope is not positive, and closes the block. RenderBetaSummary writes one row per
' beta entry, then an optional listing of included rows and an optional text section. Each
' section's closing block kind depends on whether a later section will follow. The HeaderPending
' flag makes each table print its header once, just before its first row.
Namespace Reporting
Partial Friend NotInheritable Class ChartReport

    Private Sub WriteSummary()
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, ChartSettingsState)
        AutoReportModule.ApplyRulerJustifications(Rulers(3), ChartSettingsState)
        AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, ChartSettingsState)
        AutoReportModule.AppendValues(StringTable.ReadString(583595), 0, StringTable.ReadString(984754) & TargetName & StringTable.ReadString(566560) & Data.Method, 0, ChartSettingsState, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1144898), 0, Data.Label29 & StringTable.ReadString(49839) & Data.Caption & StringTable.ReadString(37224), 0, ChartSettingsState, "", 0)

        ' The caption is joined onto a table string to form this row's label. The same caption is
        ' also used inside the text on the row above.
        Dim tempText1 As String = StringTable.ReadString(1144933) & Data.Caption
        ' LowerBound4 is formatted as text with PercentFormat before it reaches the report, while
        ' ValuePrecision is still passed beside it.
        AutoReportModule.AppendValues(tempText1, 0, ListSamples.FormatNumberValue(Data.LowerBound4, PercentFormat), ValuePrecision, ChartSettingsState, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1144964), 0, Data.Slope, ValuePrecision, ChartSettingsState, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1145017), 0, ExportFlag, 0, ChartSettingsState, "", 0)
        ' Called with no values, between the first group of rows and the dimension and count group
        ' below.
        AutoReportModule.AppendRow(ChartSettingsState)
        AutoReportModule.AppendValues(StringTable.ReadString(1145054), 0, Data.Dimension, 0, ChartSettingsState, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1145103), 0, Data.Flags, 0, ChartSettingsState, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1145162), 0, Data.Count, 0, ChartSettingsState, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1145201), 0, Data.Level, 0, ChartSettingsState, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1145252), 0, Data.MaxLag, 0, ChartSettingsState, "", 0)

        ' The two footer lines are added only when Slope is zero or negative. For example, a slope
        ' of 0.3 adds no footer.
        If Data.Slope <= 0 Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1145303), 0, ChartSettingsState, 0)
            AutoReportModule.AddFooterText(StringTable.ReadString(1145416), 0, ChartSettingsState, 0)
        End If

        ' Closes the summary block with the same Default2 kind that RenderBetaSummary uses when
        ' nothing follows its beta table.
        AutoReportModule.ApplyKeepTogetherLayout(ChartSettingsState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    Private Sub RenderBetaSummary()
        ' Cleared so the header block below is written just before the first beta row. When
        ' Data.Flags is below 1, no header or rows are written, but the block is still closed.
        HeaderPending = 0
        ' Betas is read from index 1 through Data.Flags inclusive, so Data.Flags serves as the
        ' entry count here.
        For BetaIndex = 1 To Data.Flags
            If HeaderPending = 0 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1145708), 0, ChartSettingsState)
                AutoReportModule.ApplyRulerJustifications(Rulers(7), ChartSettingsState)
                AutoReportModule.SetTableSubTitle(StringTable.ReadString(1145793), ChartSettingsState)
                AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(294197), 0, StringTable.ReadString(294197), 0, StringTable.ReadString(822346), 0, StringTable.ReadString(1145832), 0, StringTable.ReadString(822346), 0, ChartSettingsState)
                AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(455684), 0, StringTable.ReadString(397575), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1145849), 0, ChartSettingsState)
                HeaderPending = 1
            End If
            With Data.Betas(BetaIndex)
                ' Only an exact match with -1.0E+9 is replaced by table text. A bound of -1.0E+8
                ' is printed as a number.
                If .LowerBound = -1.0E+9 Then
                    LowerBoundValue = StringTable.ReadString(951252)
                Else
                    LowerBoundValue = .LowerBound
                End If
                If .UpperBound = 1.0E+9 Then
                    UpperBoundValue = StringTable.ReadString(2942)
                Else
                    UpperBoundValue = .UpperBound
                End If
                ' UpperBoundValue is reused to hold the combined range text. A lower bound of
                ' -1.0E+9 and an upper bound of 5 give the table text, then the separator, then
                ' "5".
                UpperBoundValue = LowerBoundValue & StringTable.ReadString(946523) & UpperBoundValue

                AutoReportModule.AppendValues(.BetaName, 0, .Name, 0, .XVar.VarNameLabel, 0, .Beta, ValuePrecision, .StartValue, ValuePrecision, UpperBoundValue, ValuePrecision, ChartSettingsState, "", 0)
            End With
        Next

        ' The beta table is closed as Continued if either later section will run, and as Default2
        ' otherwise. For example, HasPrimaryData = 0 with HasSecondaryData = 1 gives Continued.
        If HasPrimaryData <> 0 Or HasSecondaryData <> 0 Then
            AutoReportModule.ApplyKeepTogetherLayout(ChartSettingsState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Continued, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        Else
            AutoReportModule.ApplyKeepTogetherLayout(ChartSettingsState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
        ChartHelpers.PollForCancel()

        If HasPrimaryData <> 0 Then
            HeaderPending = 0
            ' Rows run from 0 through Data.LastRow inclusive. A row is listed only when its
            ' IncludeFlags value is exactly 1.
            For LoopIndex = 0 To Data.LastRow
                If IncludeFlags(LoopIndex) = 1 Then
                    If HeaderPending = 0 Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1145708), 0, ChartSettingsState)
                        AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(583595), 0, ChartSettingsState)
                        AutoReportModule.Invoke(StringTable.ReadString(843851), 0, StringTable.ReadString(1145862), 0, ChartSettingsState)
                        HeaderPending = 1
                    End If
                    AutoReportModule.AppendValues(Data.Names(LoopIndex), 0, StringTable.ReadString(1145875) & SeriesNames(LoopIndex), 0, ChartSettingsState, "", 0)
                End If
            Next
            ' When the secondary section follows, this block closes as ContinuedSection. Otherwise
            ' it is the last block and closes as Final.
            If HasSecondaryData <> 0 Then
                AutoReportModule.ApplyKeepTogetherLayout(ChartSettingsState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.ContinuedSection, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Else
                AutoReportModule.ApplyKeepTogetherLayout(ChartSettingsState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Final, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If
        End If

        If HasSecondaryData <> 0 Then
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1145708), 0, ChartSettingsState)
            AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(955085), 0, ChartSettingsState)
            ' XLabel is written as a single text line in this section, which closes as Final
            ' because no section comes after it.
            AutoReportModule.WriteTextLine(XLabel, 0, ChartSettingsState, False, "", StringTable.ReadString(50523), 0)
            AutoReportModule.ApplyKeepTogetherLayout(ChartSettingsState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Final, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If

        ' Both strings are reset to empty at the end, whichever sections were written, so the next
        ' render starts without leftover text.
        XLabel = ""
        NoteText = ""
    End Sub

End Class
End Namespace
