' Builds a two-group bootstrap report. BuildReport sizes the page from the alpha count, writes the
' title, three bootstrap tables (Diff, M1, M2), footer text and layout settings. When MarginLeft
' is nonzero it calls FillPlotLabels for the matching histograms, then calls SyncState only if
' LabelColumn ended above zero. LabelColumn and GroupTwoLabels are the fields the two methods
' share.
Imports Reporting.Reporting2
Imports Reporting.PlotStructures

Namespace Reporting
Partial Friend NotInheritable Class BoxPlotBuilder4

	Private Sub FillPlotLabels()

		Dim S As String
		' BuildReport reads LabelColumn after this method returns to decide whether to call
		' SyncState, so resetting it here keeps an earlier run's value from counting.
		LabelColumn = 0

        ' When Active is zero, no histogram is drawn and LabelColumn stays 0, so BuildReport skips
        ' SyncState.
        If SeriesItems(0).Boot.Active <> 0 Then
            S = ""

            ' The three calls differ only in the X values (Diff, then M1, then M2) and the caption
            ' string, in the same order as the tables in BuildReport.
            PlotRenderer2.ShowHistogram(S, PanelObjects(44).V(0), PanelObjects(45).V(0), PanelObjects(44).PlotSubType, LabelColumn, GroupTwoLabels, SeriesItems(0).Boot.Nb, SeriesItems(0).Boot.T2B.Diff.X, StringTable.ReadString(39448), StringTable.ReadString(1209151), ReportPanel, 0)

            S = ""

            PlotRenderer2.ShowHistogram(S, PanelObjects(44).V(0), PanelObjects(45).V(0), PanelObjects(44).PlotSubType, LabelColumn, GroupTwoLabels, SeriesItems(0).Boot.Nb, SeriesItems(0).Boot.T2B.M1.X, StringTable.ReadString(39448), StringTable.ReadString(1397486), ReportPanel, 0)

            S = ""

            PlotRenderer2.ShowHistogram(S, PanelObjects(44).V(0), PanelObjects(45).V(0), PanelObjects(44).PlotSubType, LabelColumn, GroupTwoLabels, SeriesItems(0).Boot.Nb, SeriesItems(0).Boot.T2B.M2.X, StringTable.ReadString(39448), StringTable.ReadString(1397541), ReportPanel, 0)
        End If

    End Sub

 Private Sub BuildReport()

		' PageHeight has a floor of 6, e.g. NAlphas 3 gives SetupRulers(5 + 6 * 4) = 29, while
		' NAlphas 10 gives 45.
		If SeriesItems(0).Boot.NAlphas < 6 Then
			PageHeight = 6
		Else
			PageHeight = SeriesItems(0).Boot.NAlphas
		End If
		SetupRulers(5 + PageHeight * 4)
		WriteSectionList(57, 57, RulerCount, Sections)
		ChartHelpers.PollForCancel()
		SetReportTitleOnly(StringTable.ReadString(584370), 0, HeSettings)
		ApplyRulerJustifications(Rulers(12), HeSettings)
		Invoke(StringTable.ReadString(1208970), 0, "d = o_1 - o_2", 0, "", 0, StringTable.ReadString(1209027), 0, HeSettings)
		Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(244252), 0, StringTable.ReadString(954416), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HeSettings)

        ResultTextTwo = StringTable.ReadString(560267)
        ResultSummary = StringTable.ReadString(560258)
        'Print Summary REPORT
        'At each level of alpha.
        MultiGroupAnalysis.WriteBootstrapTableWithExtraRow(StringTable.ReadString(834020), ResultTextTwo, ResultSummary, SeriesItems(0).Boot.T2B.Diff, SeriesItems(0).Boot.NAlphas, SeriesItems(0).Boot.Alpha, ValuePrecision, HeSettings)

        MultiGroupAnalysis.WriteBootstrapTableWithExtraRow(StringTable.ReadString(1134757), ResultTextTwo, ResultSummary, SeriesItems(0).Boot.T2B.M1, SeriesItems(0).Boot.NAlphas, SeriesItems(0).Boot.Alpha, ValuePrecision, HeSettings)

        MultiGroupAnalysis.WriteBootstrapTableWithExtraRow(StringTable.ReadString(1134770), ResultTextTwo, ResultSummary, SeriesItems(0).Boot.T2B.M2, SeriesItems(0).Boot.NAlphas, SeriesItems(0).Boot.Alpha, ValuePrecision, HeSettings)

		' A CL_Type of 0 selects one folder string, and any other value selects the other.
		If SeriesItems(0).Boot.CL_Type = 0 Then
			ExportFolder = StringTable.ReadString(148695)
        Else
            ExportFolder = StringTable.ReadString(954008)
        End If
        ' The footer text joins table strings with the chosen folder and Nb.
        ExportFileName = StringTable.ReadString(1397596) & ExportFolder & StringTable.ReadString(954119) & SeriesItems(0).Boot.Nb & StringTable.ReadString(201514)
        AutoReportModule.AddFooterText(ExportFileName, 0, HeSettings, 0)

        AutoReportModule.AddFooterText(TextBuilder.FormatSeed(Percentage, IsComplete, StringTable.ReadString(566560)), 0, HeSettings, 0)

		' Both are cleared once the footer has used them.
		ExportFileName = ""
		ExportFolder = ""
		Dim matrixinfo(1) As Integer
		matrixinfo(0) = 2
		matrixinfo(1) = 3
		' Both entries of matrixinfo (2 and 3) are passed with a factor of 0.5.
		AutoReportModule.ScaleColumnSpacings(matrixinfo, 0.5!, HeSettings)

        AutoReportModule.ApplyKeepTogetherLayout(HeSettings, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

		If MarginLeft <> 0 Then
			' Without Preserve, this gives a fresh five-element array (indexes 0 to 4) before
			' FillPlotLabels passes it to each histogram call.
			ReDim GroupTwoLabels(4)
			FillPlotLabels()

			' SyncState runs only when the histogram calls left LabelColumn above zero.
			If LabelColumn > 0 Then

				HeSettings.PictureSizeFlag = 0
				HeSettings.FirstSectionTitle = 1
				SyncState(LabelColumn, _
																			  StringTable.ReadString(657735), _
																			  58, _
																			  58, _
																			  6, _
																			  GroupTwoLabels, _
																			  RulerCount, _
																			  NoteTexts, _
																			  Rulers, _
																			  Sections, _
																			  HeSettings)

			End If

		End If

	End Sub

End Class
End Namespace
