' Builds the parameter correlation-matrix section of a fit report and loads the label texts the
' writer uses for its cells. WriteCorrelationSection does nothing unless correlations are
' requested. Otherwise it fills a matrix print description: a title chosen by the fit's Id, column
' formats, rulers and a square size taken from the parameter count. It then hands that
' description, G.Corr and the parameter names to FillMatrixTable, which does the printing.
' InitializeLabels fills _cellTexts from the string table.
Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter2

#Region " FitClass functions "
	Private Sub WriteCorrelationSection(ByRef G As RegressionModule.CFitType)

		' A zero ShowCorrs skips the whole section, including the section list below.
		If G.ShowCorrs = 0 Then Return

		Dim D As MatrixPrintHelpers.MatPrintType
		Dim RR As Reporting2.RulerType
		Dim TitleS As String
		Dim I As Integer

		AutoReportModule.WriteSectionList(156, 14, G.SectionCount, G.SectionList)
		' This reserves four rows plus one per parameter, so a five-parameter fit asks for nine
		' extra rows.
		GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + G.FPT.NumParms

		MatrixPrintHelpers.ResetPrintOptions(D)
		D.Page = _hypothesisType.Ptt

		' Id 0 and Id 1 each pick their own section title.
		Select Case G.Id
			Case 0 : TitleS = StringTable.ReadString(1108478)
			Case 1 : TitleS = StringTable.ReadString(1108571)
		End Select
		D.SectionTitle = TitleS

		D.Dbl = G.Dbl

		' All six printable columns share the same number format.
		For I = 1 To 6 : D.ColFormat(I) = StringTable.ReadString(917563) : Next I
		D.NumHeaders = 1
		D.BoldHeaders = True
		D.UnderlineHeaders = True

		D.BoldRowLabels = True
		D.MatFormat = 1
		' The correlation matrix is square, one row and column per parameter. That is why BetaName
		' is passed as both row and column labels below. Output is limited to six columns and the
		' sheet's maximum row count.
		D.NumRows = G.FPT.NumParms
		D.NumColumns = G.FPT.NumParms
		D.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
		D.MaxColumns = 6

		' The label and data rulers share the same seven tab positions. They differ only in the
		' last six arguments.
		AutoReportModule.SetTabs(RR, 7, 0.5, 1.75, 2.75, 3.75, 4.75, 5.75, 6.75, 0, 0, 0, 0, 0, 0, 0)
		D.LabelRuler = RR
		AutoReportModule.SetTabs(RR, 7, 0.5, 1.75, 2.75, 3.75, 4.75, 5.75, 6.75, 0, 3, 3, 3, 3, 3, 3)
		D.DataRuler = RR

		I = 0
		Call AutoReportModule.FillMatrixTable(I, D, G.Corr, G.BetaName, G.BetaName, G.BetaName, _hypothesisType, MatrixPrintHelpers.Defaults.Center)

	End Sub

	Private Sub InitializeLabels()

		' ReDim to 52 gives indices 0 to 52. Only 1 to 52 are filled, so the labels are read
		' 1-based and slot 0 stays unset.
		ReDim _cellTexts(52)

		_cellTexts(1) = StringTable.ReadString(1108692)
		_cellTexts(2) = StringTable.ReadString(824379)
		_cellTexts(3) = StringTable.ReadString(824394)
		_cellTexts(4) = StringTable.ReadString(837791)
		_cellTexts(5) = StringTable.ReadString(283687)
		_cellTexts(6) = StringTable.ReadString(583595)
		_cellTexts(7) = StringTable.ReadString(835720)
		_cellTexts(8) = StringTable.ReadString(822346)
		_cellTexts(9) = StringTable.ReadString(837840)
		_cellTexts(10) = StringTable.ReadString(837857)
		_cellTexts(11) = StringTable.ReadString(366056)
		_cellTexts(12) = StringTable.ReadString(397575)
		_cellTexts(13) = StringTable.ReadString(837878)
		_cellTexts(14) = StringTable.ReadString(837931)
		_cellTexts(15) = StringTable.ReadString(838018)
		_cellTexts(16) = StringTable.ReadString(838095)
		_cellTexts(17) = StringTable.ReadString(838114)
		_cellTexts(18) = StringTable.ReadString(306785)
		_cellTexts(19) = StringTable.ReadString(567592)
		_cellTexts(20) = StringTable.ReadString(14010)
		_cellTexts(21) = StringTable.ReadString(10584)
		_cellTexts(22) = StringTable.ReadString(838139)
		_cellTexts(23) = StringTable.ReadString(838192)
		_cellTexts(24) = StringTable.ReadString(838269)
		_cellTexts(25) = StringTable.ReadString(838320)
		_cellTexts(26) = StringTable.ReadString(567592)
		_cellTexts(27) = StringTable.ReadString(525881)
		_cellTexts(28) = StringTable.ReadString(834490)
		_cellTexts(29) = StringTable.ReadString(85551)
		_cellTexts(30) = StringTable.ReadString(838371)
		_cellTexts(31) = StringTable.ReadString(838390)
		_cellTexts(32) = StringTable.ReadString(838411)
		_cellTexts(33) = StringTable.ReadString(58383)
		_cellTexts(34) = StringTable.ReadString(294819)
		_cellTexts(35) = StringTable.ReadString(85614)
		_cellTexts(36) = StringTable.ReadString(575676)
		_cellTexts(37) = StringTable.ReadString(653860)
		_cellTexts(38) = StringTable.ReadString(825901)
		_cellTexts(39) = StringTable.ReadString(207229)
		_cellTexts(40) = StringTable.ReadString(825914)
		_cellTexts(41) = StringTable.ReadString(825203)
		_cellTexts(42) = StringTable.ReadString(825996)
		_cellTexts(43) = StringTable.ReadString(583595)
		_cellTexts(44) = StringTable.ReadString(525888)
		_cellTexts(45) = StringTable.ReadString(294830)
		_cellTexts(46) = StringTable.ReadString(838424)
		_cellTexts(47) = StringTable.ReadString(825473)
		_cellTexts(48) = StringTable.ReadString(838457)
		_cellTexts(49) = StringTable.ReadString(836596)
		_cellTexts(50) = StringTable.ReadString(836655)
		_cellTexts(51) = StringTable.ReadString(836714)
		_cellTexts(52) = StringTable.ReadString(838532)

	End Sub
#End Region

End Class
End Namespace
