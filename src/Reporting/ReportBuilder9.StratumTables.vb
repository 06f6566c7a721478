' Builds a statistics report page of three boxes of table rows plus an optional definitions
' paragraph, all sent to AutoReportModule under the shared HeTestOptions. Each box begins with a
' whole-sample row (StartSample, CurrentSample, SelectedSample). Box 1 and Box 2 add two stratum
' rows that combine one point from each of Curves(1) and Curves(2), and Box 3 adds each curve's
' Maximum. The value -1.7E+308 is used as a missing-value marker throughout. ControlItems,
' Divisions, ZScore and EffectSize are class state reused from row to row, so each row must
' rebuild or reset them before it is appended.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder9


    Private Sub BuildTables()

        'Put Main Title at Top of Page
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(994213), 0, HeTestOptions)

        ' Three header lines come before any data row, each passing eight text/width pairs; the
        ' third line carries the column headings that the eight-column rows below follow.
        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HeTestOptions)

        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(822346), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(130270), 0, "", 0, Title, 0, Title, 0, HeTestOptions)

        AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(994286), 0, StringTable.ReadString(994291), 0, StringTable.ReadString(994291), 0, HeTestOptions)

        ' Index 0 is never used, and index 3 stays empty because each row passes its estimate as a
        ' separate local string; those strings are reused later in the definitions text.
        ControlItems = New Object(8) {}


        ControlItems(1) = StringTable.ReadString(994148) '                      Box 1

        ControlItems(2) = StartSample.Count

        Dim selectedEstimate, strata1Mean, strata2Mean, box2Strata1Mean, box2Strata2Mean, currentEstimate, curve1MaxMean, curve2MaxMean, startEstimate As String

        ' startEstimate is kept in a local rather than in ControlItems(3) so the definitions
        ' paragraph can quote the same formatted text after ControlItems has been replaced.
        startEstimate = ListSamples.FormatNumberValue(StartSample.Estimate, NumberFormat)
        ControlItems(4) = ListSamples.FormatNumberValue(StartSample.StdDev, DepthFormat)
        ControlItems(5) = ListSamples.FormatNumberValue(StartSample.StdError, DepthFormat)
        ControlItems(6) = ListSamples.FormatNumberValue(StartSample.TestValue, CoordinateFormat)
        ControlItems(7) = ListSamples.FormatNumberValue(StartSample.LowerLimit, NumberFormat)
        ControlItems(8) = ListSamples.FormatNumberValue(StartSample.UpperLimit, NumberFormat)

        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), DefaultFlag, startEstimate, DefaultFlag, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, ControlItems(8), DefaultFlag, HeTestOptions, "", 0)




        ' Box 1 pairs the curves crosswise, Curves(1).Points(1) with Curves(2).Points(2); the row
        ' is computed only when neither mean is the missing marker. The operator is And, not
        ' AndAlso, so both sides are always evaluated.
        If Curves(1).Points(1).Mean <> -1.7E+308 And Curves(2).Points(2).Mean <> -1.7E+308 Then

            ' Only the Divisions value is read after this call; it becomes the row's column 5.
            DescriptiveStatistics.ComputePooledStandardError(Curves(1).Points(1).Count, Curves(1).Points(1).StdDev, Curves(2).Points(2).Count, Curves(2).Points(2).StdDev, LeftMargin, Divisions)

            ' This is a plain average of the two means, not weighted by count: means 10 and 14
            ' give 12 whether the counts are 5 and 50 or 30 and 30.
            ZScore = (Curves(1).Points(1).Mean + Curves(2).Points(2).Mean) / 2

        Else

            ' Divisions is reset here as well as ZScore, because it is shared between rows;
            ' otherwise an earlier row's pooled value would be printed in this row.
            ZScore = -1.7E+308

            Divisions = -1.7E+308

        End If

        ControlItems = New Object(8) {}

        ControlItems(1) = StringTable.ReadString(994296) + Curves(1).Label + StringTable.ReadString(37224)  '     Strata 1

        ' The count column is the sum of both points' counts, for example 5 + 50 = 55.
        ControlItems(2) = Curves(1).Points(1).Count + Curves(2).Points(2).Count

        strata1Mean = ListSamples.FormatNumberValue(ZScore, NumberFormat)

        ' Columns that have no meaning for a stratum row get the missing marker, so the row still
        ' supplies all eight values in the same formats as a sample row.
        ControlItems(4) = ListSamples.FormatNumberValue(-1.7E+308, DepthFormat)

        ControlItems(5) = ListSamples.FormatNumberValue(Divisions, DepthFormat)

        ControlItems(6) = ListSamples.FormatNumberValue(-1.7E+308, CoordinateFormat)

        ControlItems(7) = ListSamples.FormatNumberValue(-1.7E+308, NumberFormat)

        ControlItems(8) = ListSamples.FormatNumberValue(-1.7E+308, NumberFormat)

        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), DefaultFlag, strata1Mean, DefaultFlag, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, ControlItems(8), DefaultFlag, HeTestOptions, "", 0)


        ' The second Box 1 stratum uses the opposite cross pair, Curves(1).Points(2) with
        ' Curves(2).Points(1), and stores its mean in EffectSize rather than ZScore.
        If Curves(1).Points(2).Mean <> -1.7E+308 And Curves(2).Points(1).Mean <> -1.7E+308 Then

            EffectSize = (Curves(1).Points(2).Mean + Curves(2).Points(1).Mean) / 2

            DescriptiveStatistics.ComputePooledStandardError(Curves(1).Points(2).Count, Curves(1).Points(2).StdDev, Curves(2).Points(1).Count, Curves(2).Points(1).StdDev, LeftMargin, Divisions)

        Else

            EffectSize = -1.7E+308

            Divisions = -1.7E+308

        End If

        ControlItems = New Object(8) {}

        ControlItems(1) = StringTable.ReadString(994319) + Curves(2).Label + StringTable.ReadString(37224)    ' Strata 2

        ControlItems(2) = Curves(1).Points(2).Count + Curves(2).Points(1).Count

        ' strata1Mean and strata2Mean both come from the crosswise Box 1 pairs, and the
        ' definitions paragraph quotes those values rather than the Box 2 ones.
        strata2Mean = ListSamples.FormatNumberValue(EffectSize, NumberFormat)

        ControlItems(4) = ListSamples.FormatNumberValue(-1.7E+308, DepthFormat)

        ControlItems(5) = ListSamples.FormatNumberValue(Divisions, DepthFormat)

        ControlItems(6) = ListSamples.FormatNumberValue(-1.7E+308, CoordinateFormat)

        ControlItems(7) = ListSamples.FormatNumberValue(-1.7E+308, NumberFormat)

        ControlItems(8) = ListSamples.FormatNumberValue(-1.7E+308, NumberFormat)

        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), DefaultFlag, strata2Mean, DefaultFlag, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, ControlItems(8), DefaultFlag, HeTestOptions, "", 0)

        ' AppendRow is called only between box groups, here after the Box 1 stratum rows and
        ' before Box 2 begins.
        AutoReportModule.AppendRow(HeTestOptions)

        ControlItems = New Object(8) {}

        ControlItems(1) = StringTable.ReadString(994342)  '                      Box 2

        ControlItems(2) = CurrentSample.Count

        currentEstimate = ListSamples.FormatNumberValue(CurrentSample.Estimate, NumberFormat)
        ControlItems(4) = ListSamples.FormatNumberValue(CurrentSample.StdDev, DepthFormat)
        ControlItems(5) = ListSamples.FormatNumberValue(CurrentSample.StdError, DepthFormat)
        ControlItems(6) = ListSamples.FormatNumberValue(CurrentSample.TestValue, CoordinateFormat)
        ControlItems(7) = ListSamples.FormatNumberValue(CurrentSample.LowerLimit, NumberFormat)
        ControlItems(8) = ListSamples.FormatNumberValue(CurrentSample.UpperLimit, NumberFormat)

        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), DefaultFlag, currentEstimate, DefaultFlag, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, ControlItems(8), DefaultFlag, HeTestOptions, "", 0)


        ' Box 2 pairs like with like, Points(1) of both curves for its first stratum, unlike Box
        ' 1's crosswise pairing.
        If Curves(1).Points(1).Mean <> -1.7E+308 And Curves(2).Points(1).Mean <> -1.7E+308 Then


            DescriptiveStatistics.ComputePooledStandardError(Curves(1).Points(1).Count, Curves(1).Points(1).StdDev, Curves(2).Points(1).Count, Curves(2).Points(1).StdDev, LeftMargin, Divisions)

            ZScore = (Curves(1).Points(1).Mean + Curves(2).Points(1).Mean) / 2

        Else

            ZScore = -1.7E+308

            Divisions = -1.7E+308

        End If

        ControlItems = New Object(8) {}

        ControlItems(1) = StringTable.ReadString(994369)  ' Strata 1

        ' As in Box 1, the count is the sum of the two paired counts, and the mean on the next
        ' line is the unweighted average computed above.
        ControlItems(2) = Curves(1).Points(1).Count + Curves(2).Points(1).Count

        box2Strata1Mean = ListSamples.FormatNumberValue(ZScore, NumberFormat)

        ControlItems(4) = ListSamples.FormatNumberValue(-1.7E+308, DepthFormat)

        ControlItems(5) = ListSamples.FormatNumberValue(Divisions, DepthFormat)

        ControlItems(6) = ListSamples.FormatNumberValue(-1.7E+308, CoordinateFormat)

        ControlItems(7) = ListSamples.FormatNumberValue(-1.7E+308, NumberFormat)

        ControlItems(8) = ListSamples.FormatNumberValue(-1.7E+308, NumberFormat)

        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), DefaultFlag, box2Strata1Mean, DefaultFlag, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, ControlItems(8), DefaultFlag, HeTestOptions, "", 0)


        ' The second Box 2 stratum pairs Points(2) of both curves; the same reset-on-missing rule
        ' keeps Divisions from carrying over from the row above.
        If Curves(1).Points(2).Mean <> -1.7E+308 And Curves(2).Points(2).Mean <> -1.7E+308 Then

            DescriptiveStatistics.ComputePooledStandardError(Curves(1).Points(2).Count, Curves(1).Points(2).StdDev, Curves(2).Points(2).Count, Curves(2).Points(2).StdDev, LeftMargin, Divisions)

            EffectSize = (Curves(1).Points(2).Mean + Curves(2).Points(2).Mean) / 2

        Else

            EffectSize = -1.7E+308

            Divisions = -1.7E+308

        End If

        ControlItems = New Object(8) {}

        ControlItems(1) = StringTable.ReadString(994400)  ' Strata 2

        ControlItems(2) = Curves(1).Points(2).Count + Curves(2).Points(2).Count

        box2Strata2Mean = ListSamples.FormatNumberValue(EffectSize, NumberFormat)

        ControlItems(4) = ListSamples.FormatNumberValue(-1.7E+308, DepthFormat)

        ControlItems(5) = ListSamples.FormatNumberValue(Divisions, DepthFormat)

        ControlItems(6) = ListSamples.FormatNumberValue(-1.7E+308, CoordinateFormat)

        ControlItems(7) = ListSamples.FormatNumberValue(-1.7E+308, NumberFormat)

        ControlItems(8) = ListSamples.FormatNumberValue(-1.7E+308, NumberFormat)

        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), DefaultFlag, box2Strata2Mean, DefaultFlag, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, ControlItems(8), DefaultFlag, HeTestOptions, "", 0)


        ' Closes the Box 2 group before the Box 3 sample row is appended.
        AutoReportModule.AppendRow(HeTestOptions)

        ControlItems = New Object(8) {}

        ControlItems(1) = StringTable.ReadString(994431)  '                      Box 3

        ControlItems(2) = SelectedSample.Count

        ' selectedEstimate is kept for the definitions paragraph, as startEstimate and
        ' currentEstimate are.
        selectedEstimate = ListSamples.FormatNumberValue(SelectedSample.Estimate, NumberFormat)
        ControlItems(4) = ListSamples.FormatNumberValue(SelectedSample.StdDev, DepthFormat)
        ControlItems(5) = ListSamples.FormatNumberValue(SelectedSample.StdError, DepthFormat)
        ControlItems(6) = ListSamples.FormatNumberValue(SelectedSample.TestValue, CoordinateFormat)
        ControlItems(7) = ListSamples.FormatNumberValue(SelectedSample.LowerLimit, NumberFormat)
        ControlItems(8) = ListSamples.FormatNumberValue(SelectedSample.UpperLimit, NumberFormat)

        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), DefaultFlag, selectedEstimate, DefaultFlag, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, ControlItems(8), DefaultFlag, HeTestOptions, "", 0)

        ControlItems = New Object(8) {}

        ' Both curve labels go into the row label; this row and the next differ only in the
        ' closing string, which tells the Curves(1) Maximum apart from the Curves(2) Maximum.
        ControlItems(1) = StringTable.ReadString(994464) & Curves(1).Label & StringTable.ReadString(393449) & Curves(2).Label & StringTable.ReadString(994473)
        ' The Maximum rows give their own count, mean, StdDev and StdError, unlike the stratum
        ' rows; only the last three columns get the missing marker.
        ControlItems(2) = Curves(1).Maximum.Count
        curve1MaxMean = ListSamples.FormatNumberValue(Curves(1).Maximum.Mean, NumberFormat)

        ControlItems(4) = ListSamples.FormatNumberValue(Curves(1).Maximum.StdDev, DepthFormat)
        ControlItems(5) = ListSamples.FormatNumberValue(Curves(1).Maximum.StdError, DepthFormat)
        ControlItems(6) = ListSamples.FormatNumberValue(-1.7E+308, CoordinateFormat)
        ControlItems(7) = ListSamples.FormatNumberValue(-1.7E+308, NumberFormat)
        ControlItems(8) = ListSamples.FormatNumberValue(-1.7E+308, NumberFormat)

        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), DefaultFlag, curve1MaxMean, DefaultFlag, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, ControlItems(8), DefaultFlag, HeTestOptions, "", 0)

        ControlItems = New Object(8) {}

        ControlItems(1) = StringTable.ReadString(994464) & Curves(1).Label & StringTable.ReadString(393449) & Curves(2).Label & StringTable.ReadString(994492)
        ControlItems(2) = Curves(2).Maximum.Count
        curve2MaxMean = ListSamples.FormatNumberValue(Curves(2).Maximum.Mean, NumberFormat)

        ControlItems(4) = ListSamples.FormatNumberValue(Curves(2).Maximum.StdDev, DepthFormat)
        ControlItems(5) = ListSamples.FormatNumberValue(Curves(2).Maximum.StdError, DepthFormat)
        ControlItems(6) = ListSamples.FormatNumberValue(-1.7E+308, CoordinateFormat)
        ControlItems(7) = ListSamples.FormatNumberValue(-1.7E+308, NumberFormat)
        ControlItems(8) = ListSamples.FormatNumberValue(-1.7E+308, NumberFormat)

        AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), DefaultFlag, curve2MaxMean, DefaultFlag, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, ControlItems(7), DefaultFlag, ControlItems(8), DefaultFlag, HeTestOptions, "", 0)

        ' The definitions text is added only when both curves' Minimum counts are positive and
        ' ColumnWidth is nonzero; if not, the page ends with the tables and the layout call. And
        ' evaluates all three tests.
        If Curves(1).Minimum.Count > 0 And Curves(2).Minimum.Count > 0 And ColumnWidth <> 0 Then


            ' Only index 1 is used; the whole paragraph is built by string concatenation into that
            ' one slot.
            _messageParts = New Object(1) {}

            _messageParts(1) = StringTable.ReadString(994511)

            ' This first sentence quotes each curve label with the Box 1 stratum means formatted
            ' earlier, so the text matches the numbers printed in the table.
            _messageParts(1) &= StringTable.ReadString(994827) & Curves(1).Label & StringTable.ReadString(994900) & strata1Mean & StringTable.ReadString(994909) & Curves(2).Label & StringTable.ReadString(994900) & strata2Mean & StringTable.ReadString(379157)

            ' This part quotes the Box 1 sample estimate; the curve labels appear here in reverse
            ' order, Curves(2) before Curves(1).
            _messageParts(1) &= StringTable.ReadString(994946) & Curves(2).Label & StringTable.ReadString(994204) & Curves(1).Label & StringTable.ReadString(995021) & startEstimate & StringTable.ReadString(379157)

            _messageParts(1) &= StringTable.ReadString(995066) & currentEstimate & StringTable.ReadString(379157)

            ' Both curve labels are inserted twice here, around fixed strings, before the Box 3
            ' selected-sample estimate.
            _messageParts(1) &= StringTable.ReadString(995210) & Curves(1).Label & StringTable.ReadString(393449) & Curves(2).Label & StringTable.ReadString(995259) & _
            Curves(1).Label & StringTable.ReadString(393449) & Curves(2).Label & StringTable.ReadString(995290) & StringTable.ReadString(995297) & selectedEstimate & StringTable.ReadString(379157)

            ' The remaining pieces are fixed strings with no computed values in them, appended in
            ' this order.
            _messageParts(1) &= StringTable.ReadString(995354)
            _messageParts(1) &= StringTable.ReadString(995636)
            _messageParts(1) &= StringTable.ReadString(995788)
            _messageParts(1) &= StringTable.ReadString(995970)
            _messageParts(1) &= StringTable.ReadString(996142)

            ' The finished paragraph is passed as one string with the same HeTestOptions as the
            ' tables.
            AutoReportModule.AddDefinitionParts(_messageParts(1), HeTestOptions, 0)

        End If

        ' The keep-together layout is applied last, after every row and the optional definitions
        ' have been appended, so it covers the whole page built above; the numeric margin and
        ' spacing arguments are passed as literals.
        AutoReportModule.ApplyKeepTogetherLayout(HeTestOptions, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

End Class
End Namespace
