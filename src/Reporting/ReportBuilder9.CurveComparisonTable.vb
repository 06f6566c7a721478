' Writes a two-curve comparison table into the report configured by HeTestOptions, then optionally
' adds a definition paragraph below it. It first applies the ruler, title and two header rows. It
' then appends eight rows of per-curve values and six rows that combine the curves' points. Each
' row goes through one freshly allocated ControlItems array passed to
' AutoReportModule.AppendValues. ZScore and EffectSize are set while the combined rows are built
' and are read again by the definition paragraph, so those rows must stay ahead of it.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder9
    ''' <summary>
    ''' Reads Curves(1) and Curves(2), each with Points(1), Points(2), Minimum and Maximum, and
    ''' needs all of them to be present. It overwrites the shared fields SelectedTest, ControlItems,
    ''' ZScore, EffectSize, LeftMargin, Divisions and _messageParts.
    ''' </summary>
    Private Sub BuildReport2()
        ' Ruler index 2 sets the column justification used by every row appended below, so it has
        ' to come before the title and header rows.
        AutoReportModule.ApplyRulerJustifications(_rulers(2), HeTestOptions)
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(996308), 0, HeTestOptions)
        ' The first header row leaves the first four columns blank and puts text only over the
        ' last three columns. The second header row labels all seven columns.
        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(925501), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(130270), 0, HeTestOptions)
        AutoReportModule.Invoke(StringTable.ReadString(996361), 0, StringTable.ReadString(852124), 0, StringTable.ReadString(687815), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(294830), 0, HeTestOptions)

        ' SelectedTest picks the curve whose point values fill columns 4 to 7 and is also written
        ' into column 1.
        SelectedTest = 1
        ' Only indexes 1 to 7 are used, one per table column, and index 0 stays empty. Allocating
        ' a new array for each row keeps a value from an earlier row from leaking into a column
        ' this row leaves unset.
        ControlItems = New Object(7) {}
        ControlItems(1) = SelectedTest
        ControlItems(2) = 1
        ControlItems(3) = Curves(1).Label
        ControlItems(4) = Curves(SelectedTest).Points(1).Value02
        ControlItems(5) = ListSamples.FormatNumberValue(Curves(SelectedTest).Points(1).Value03, NumberFormat)
        ControlItems(6) = ListSamples.FormatNumberValue(Curves(SelectedTest).Points(1).Value08, DepthFormat)
        ControlItems(7) = ListSamples.FormatNumberValue(Curves(SelectedTest).Points(1).Value09, DepthFormat)
        ' Columns 1 to 3 are passed with flag 0 and columns 4 to 7 with DefaultFlag. Column 4 goes
        ' in raw, column 5 uses NumberFormat, and columns 6 and 7 use DepthFormat.
        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

        ' Columns 4 to 7 come from curve 2's point 2, while column 3 still shows curve 1's label.
        ' Column 2 holds the point index.
        SelectedTest = 2
        ControlItems = New Object(7) {}
        ControlItems(1) = SelectedTest
        ControlItems(2) = 2
        ControlItems(3) = Curves(1).Label
        ControlItems(4) = Curves(SelectedTest).Points(2).Value02
        ControlItems(5) = ListSamples.FormatNumberValue(Curves(SelectedTest).Points(2).Value03, NumberFormat)
        ControlItems(6) = ListSamples.FormatNumberValue(Curves(SelectedTest).Points(2).Value08, DepthFormat)
        ControlItems(7) = ListSamples.FormatNumberValue(Curves(SelectedTest).Points(2).Value09, DepthFormat)
        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

        ' This row takes curve 1's point 2 values but puts curve 2's label in column 3.
        SelectedTest = 1
        ControlItems = New Object(7) {}
        ControlItems(1) = SelectedTest
        ControlItems(2) = 2
        ControlItems(3) = Curves(2).Label
        ControlItems(4) = Curves(SelectedTest).Points(2).Value02
        ControlItems(5) = ListSamples.FormatNumberValue(Curves(SelectedTest).Points(2).Value03, NumberFormat)
        ControlItems(6) = ListSamples.FormatNumberValue(Curves(SelectedTest).Points(2).Value08, DepthFormat)
        ControlItems(7) = ListSamples.FormatNumberValue(Curves(SelectedTest).Points(2).Value09, DepthFormat)
        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

        ' Curve 2's point 1 values are shown with curve 2's label, which completes the four
        ' curve/point rows.
        SelectedTest = 2
        ControlItems = New Object(7) {}
        ControlItems(1) = SelectedTest
        ControlItems(2) = 1
        ControlItems(3) = Curves(2).Label
        ControlItems(4) = Curves(SelectedTest).Points(1).Value02
        ControlItems(5) = ListSamples.FormatNumberValue(Curves(SelectedTest).Points(1).Value03, NumberFormat)
        ControlItems(6) = ListSamples.FormatNumberValue(Curves(SelectedTest).Points(1).Value08, DepthFormat)
        ControlItems(7) = ListSamples.FormatNumberValue(Curves(SelectedTest).Points(1).Value09, DepthFormat)
        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

        ' The Minimum rows for curves 1 and 2 share the same column 2 and column 3 text. Only
        ' columns 1 and 4 to 7 differ, because they follow SelectedTest.
        SelectedTest = 1
        ControlItems = New Object(7) {}
        ControlItems(1) = SelectedTest
        ControlItems(2) = StringTable.ReadString(834020)
        ' Column 3 joins curve 2's label, then curve 1's label, around three StringTable pieces.
        ControlItems(3) = StringTable.ReadString(37525) & Curves(2).Label & StringTable.ReadString(295317) & Curves(1).Label & StringTable.ReadString(996370)
        ControlItems(4) = Curves(SelectedTest).Minimum.Value02
        ControlItems(5) = ListSamples.FormatNumberValue(Curves(SelectedTest).Minimum.Value03, NumberFormat)
        ControlItems(6) = ListSamples.FormatNumberValue(Curves(SelectedTest).Minimum.Value08, DepthFormat)
        ControlItems(7) = ListSamples.FormatNumberValue(Curves(SelectedTest).Minimum.Value09, DepthFormat)
        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

        SelectedTest = 2
        ControlItems = New Object(7) {}
        ControlItems(1) = SelectedTest
        ControlItems(2) = StringTable.ReadString(834020)
        ControlItems(3) = StringTable.ReadString(37525) & Curves(2).Label & StringTable.ReadString(295317) & Curves(1).Label & StringTable.ReadString(996370)
        ControlItems(4) = Curves(SelectedTest).Minimum.Value02
        ControlItems(5) = ListSamples.FormatNumberValue(Curves(SelectedTest).Minimum.Value03, NumberFormat)
        ControlItems(6) = ListSamples.FormatNumberValue(Curves(SelectedTest).Minimum.Value08, DepthFormat)
        ControlItems(7) = ListSamples.FormatNumberValue(Curves(SelectedTest).Minimum.Value09, DepthFormat)
        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

        ' The Maximum rows mirror the Minimum rows but list curve 1's label first in column 3.
        SelectedTest = 1
        ControlItems = New Object(7) {}
        ControlItems(1) = SelectedTest
        ControlItems(2) = StringTable.ReadString(525888)
        ControlItems(3) = Curves(1).Label & StringTable.ReadString(393449) & Curves(2).Label
        ControlItems(4) = Curves(SelectedTest).Maximum.Value02
        ControlItems(5) = ListSamples.FormatNumberValue(Curves(SelectedTest).Maximum.Value03, NumberFormat)
        ControlItems(6) = ListSamples.FormatNumberValue(Curves(SelectedTest).Maximum.Value08, DepthFormat)
        ControlItems(7) = ListSamples.FormatNumberValue(Curves(SelectedTest).Maximum.Value09, DepthFormat)
        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

        SelectedTest = 2
        ControlItems = New Object(7) {}
        ControlItems(1) = SelectedTest
        ControlItems(2) = StringTable.ReadString(525888)
        ControlItems(3) = Curves(1).Label & StringTable.ReadString(393449) & Curves(2).Label
        ControlItems(4) = Curves(SelectedTest).Maximum.Value02
        ControlItems(5) = ListSamples.FormatNumberValue(Curves(SelectedTest).Maximum.Value03, NumberFormat)
        ControlItems(6) = ListSamples.FormatNumberValue(Curves(SelectedTest).Maximum.Value08, DepthFormat)
        ControlItems(7) = ListSamples.FormatNumberValue(Curves(SelectedTest).Maximum.Value09, DepthFormat)
        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

        ' The combined rows start here. Column 4 adds the two Value02 counts, and column 5
        ' averages the two Value03 values. For example, Value02 values of 10 and 12 give 22, and
        ' Value03 values of 0.4 and 0.6 give 0.5.
        ControlItems = New Object(7) {}
        ControlItems(1) = StringTable.ReadString(201514)
        ControlItems(2) = StringTable.ReadString(201514)
        ControlItems(3) = Curves(1).Label
        ControlItems(4) = Curves(1).Points(1).Value02 + Curves(2).Points(2).Value02
        ' If either Value03 equals -1.7E+308, columns 5 to 7 are left as Nothing for this row. The
        ' row is still appended after the If block.
        If Curves(1).Points(1).Value03 <> -1.7E+308 And Curves(2).Points(2).Value03 <> -1.7E+308 Then
            ' This pairs curve 1's point 1 with curve 2's point 2, passing each point's Value02
            ' and Value08. Column 7 then shows Divisions as it stands after this call.
            DescriptiveStatistics.ComputePooledStandardError(Curves(1).Points(1).Value02, Curves(1).Points(1).Value08, Curves(2).Points(2).Value02, Curves(2).Points(2).Value08, LeftMargin, Divisions)
            ' ZScore is kept for the definition paragraph further down, not only for column 5.
            ZScore = (Curves(1).Points(1).Value03 + Curves(2).Points(2).Value03) / 2.0
            ControlItems(5) = ListSamples.FormatNumberValue(ZScore, NumberFormat)
            ControlItems(6) = ListSamples.FormatNumberValue(-1.7E+308, DepthFormat)
            ControlItems(7) = ListSamples.FormatNumberValue(Divisions, DepthFormat)
        Else
            ' The Else branch stores -1.7E+308 in ZScore so the paragraph does not reuse a value
            ' from an earlier run. Columns 5 to 7 of this row still stay empty.
            ZScore = -1.7E+308
        End If
        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

        ' This row uses the opposite cross pairing, curve 1's point 2 with curve 2's point 1. Its
        ' Value03 average is kept in EffectSize.
        ControlItems = New Object(7) {}
        ControlItems(1) = StringTable.ReadString(201514)
        ControlItems(2) = StringTable.ReadString(201514)
        ControlItems(3) = Curves(2).Label
        ControlItems(4) = Curves(1).Points(2).Value02 + Curves(2).Points(1).Value02
        If Curves(1).Points(2).Value03 <> -1.7E+308 And Curves(2).Points(1).Value03 <> -1.7E+308 Then
            EffectSize = (Curves(1).Points(2).Value03 + Curves(2).Points(1).Value03) / 2.0
            ControlItems(5) = ListSamples.FormatNumberValue(EffectSize, NumberFormat)
            ' Here the average is computed before the pooled-error call, but column 7 is still
            ' only filled after Divisions is updated by that call.
            DescriptiveStatistics.ComputePooledStandardError(Curves(1).Points(2).Value02, Curves(1).Points(2).Value08, Curves(2).Points(1).Value02, Curves(2).Points(1).Value08, LeftMargin, Divisions)
            ControlItems(6) = ListSamples.FormatNumberValue(-1.7E+308, DepthFormat)
            ControlItems(7) = ListSamples.FormatNumberValue(Divisions, DepthFormat)
        Else
            EffectSize = -1.7E+308
        End If
        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

        ' These two rows combine the two points of a single curve. They call no pooled-error
        ' routine, and they have no Else branch, so nothing is assigned when a Value03 is missing.
        ControlItems = New Object(7) {}
        ControlItems(1) = StringTable.ReadString(28406)
        ControlItems(2) = StringTable.ReadString(201514)
        ControlItems(3) = StringTable.ReadString(201514)
        ControlItems(4) = Curves(1).Points(1).Value02 + Curves(1).Points(2).Value02
        If Curves(1).Points(1).Value03 <> -1.7E+308 And Curves(1).Points(2).Value03 <> -1.7E+308 Then
            ControlItems(5) = ListSamples.FormatNumberValue((Curves(1).Points(1).Value03 + Curves(1).Points(2).Value03) / 2.0, NumberFormat)
            ControlItems(6) = ListSamples.FormatNumberValue(-1.7E+308, DepthFormat)
            ControlItems(7) = ListSamples.FormatNumberValue(-1.7E+308, DepthFormat)
        End If
        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

        ControlItems = New Object(7) {}
        ControlItems(1) = StringTable.ReadString(20632)
        ControlItems(2) = StringTable.ReadString(201514)
        ControlItems(3) = StringTable.ReadString(201514)
        ' This row does the same as the row above for curve 2, adding Value02 for its points 1 and
        ' 2 and averaging their Value03.
        ControlItems(4) = Curves(2).Points(1).Value02 + Curves(2).Points(2).Value02
        If Curves(2).Points(1).Value03 <> -1.7E+308 And Curves(2).Points(2).Value03 <> -1.7E+308 Then
            ControlItems(5) = ListSamples.FormatNumberValue((Curves(2).Points(1).Value03 + Curves(2).Points(2).Value03) / 2.0, NumberFormat)
            ControlItems(6) = ListSamples.FormatNumberValue(-1.7E+308, DepthFormat)
            ControlItems(7) = ListSamples.FormatNumberValue(-1.7E+308, DepthFormat)
        End If
        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

        ' These two rows pair the same point index across both curves. Column 2 carries the marker
        ' string that column 1 held in the single-curve rows.
        ControlItems = New Object(7) {}
        ControlItems(1) = StringTable.ReadString(201514)
        ControlItems(2) = StringTable.ReadString(28406)
        ControlItems(3) = StringTable.ReadString(201514)
        ControlItems(4) = Curves(1).Points(1).Value02 + Curves(2).Points(1).Value02
        If Curves(1).Points(1).Value03 <> -1.7E+308 And Curves(2).Points(1).Value03 <> -1.7E+308 Then
            DescriptiveStatistics.ComputePooledStandardError(Curves(1).Points(1).Value02, Curves(1).Points(1).Value08, Curves(2).Points(1).Value02, Curves(2).Points(1).Value08, LeftMargin, Divisions)
            ControlItems(5) = ListSamples.FormatNumberValue((Curves(1).Points(1).Value03 + Curves(2).Points(1).Value03) / 2.0, NumberFormat)
            ControlItems(6) = ListSamples.FormatNumberValue(-1.7E+308, DepthFormat)
            ControlItems(7) = ListSamples.FormatNumberValue(Divisions, DepthFormat)
        End If

        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

        ControlItems = New Object(7) {}
        ControlItems(1) = StringTable.ReadString(201514)
        ControlItems(2) = StringTable.ReadString(20632)
        ControlItems(3) = StringTable.ReadString(201514)
        ControlItems(4) = Curves(1).Points(2).Value02 + Curves(2).Points(2).Value02
        If Curves(1).Points(2).Value03 <> -1.7E+308 And Curves(2).Points(2).Value03 <> -1.7E+308 Then
            DescriptiveStatistics.ComputePooledStandardError(Curves(1).Points(2).Value02, Curves(1).Points(2).Value08, Curves(2).Points(2).Value02, Curves(2).Points(2).Value08, LeftMargin, Divisions)
            ControlItems(5) = ListSamples.FormatNumberValue((Curves(1).Points(2).Value03 + Curves(2).Points(2).Value03) / 2.0, NumberFormat)
            ControlItems(6) = ListSamples.FormatNumberValue(-1.7E+308, DepthFormat)
            ControlItems(7) = ListSamples.FormatNumberValue(Divisions, DepthFormat)
        End If

        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, HeTestOptions, "", 0)

        ' The paragraph is added only when both curves' Minimum.Value02 are positive and
        ' ColumnWidth is nonzero. Otherwise the table ends with no definition text.
        If Curves(1).Minimum.Value02 > 0.0 And Curves(2).Minimum.Value02 > 0.0 And ColumnWidth <> 0 Then
            ' Only index 1 is used. The paragraph is built up there by appending seven StringTable
            ' pieces and both curve labels.
            _messageParts = New Object(1) {}
            _messageParts(1) = StringTable.ReadString(996377)
            _messageParts(1) &= StringTable.ReadString(994827) & Curves(1).Label & StringTable.ReadString(996625) & Curves(2).Label & StringTable.ReadString(996678)
            _messageParts(1) &= StringTable.ReadString(995354)
            _messageParts(1) &= StringTable.ReadString(995636)
            _messageParts(1) &= StringTable.ReadString(995788)
            _messageParts(1) &= StringTable.ReadString(995970)
            _messageParts(1) &= StringTable.ReadString(996699)
            ' ReplaceWithFallback is applied twice, once with the formatted ZScore and once with
            ' the formatted EffectSize. If either combined row was skipped, the -1.7E+308 value is
            ' what gets formatted here.
            _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567056), ListSamples.FormatNumberValue(ZScore, NumberFormat), "")
            _messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567065), ListSamples.FormatNumberValue(EffectSize, NumberFormat), "")
            ' The finished text is added to the report as definition parts, after every table row.
            AutoReportModule.AddDefinitionParts(_messageParts(1), HeTestOptions, 0)
        End If

        ' The keep-together layout is applied last, so it covers everything written above,
        ' including the optional paragraph.
        AutoReportModule.ApplyKeepTogetherLayout(HeTestOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
