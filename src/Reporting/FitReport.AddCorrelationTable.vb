' Writes a fit model's parameter correlation matrix into the report document as a formatted square
' table, and loads a 52-entry label array from the string table. AddCorrelationTable does nothing
' when ShowCorrs is zero. Otherwise it writes the model's section list and reserves sheet rows,
' then sets up a MatPrintType: title by Id, column formats, header styles and two rulers. It hands
' that, with Corr and BetaName, to FillMatrixTable and ends with two blank lines.
Imports Reporting.AutoReportModule
Imports Reporting.Reporting2
Imports Reporting.GlobalSettings
Imports Reporting.RegressionModule
Imports Reporting.MatrixPrintHelpers
Imports Reporting.StringTable

Namespace Reporting
Partial Friend NotInheritable Class FitReport
	Private Sub AddCorrelationTable(ByRef Mdl As CFitType)
		' A zero ShowCorrs skips everything, including the section list.
		If Mdl.ShowCorrs = 0 Then
			Exit Sub
		End If
		Dim Mat As MatPrintType
		Dim Ruler As RulerType
		Dim CorrTitle As String
		Dim I As Integer
		Dim Dummy As Integer
		Dummy = 156
        Dim ColCnt As Integer = 14
        WriteSectionList(Dummy, ColCnt, Mdl.SectionCount, Mdl.SectionList)
        ' The reserve grows with the parameter count; for example, 5 parameters give 9 extra rows.
        CurrentSheetFormat.ExtraRows = 4 + Mdl.FPT.NumParms
		Call ResetPrintOptions(Mat)
		Mat.Page = _document.Ptt
		' Only Id 0 and 1 pick a title; any other Id leaves CorrTitle as Nothing.
		Select Case Mdl.Id
			Case 0
				CorrTitle = ReadString(1108478)
			Case 1
				CorrTitle = ReadString(1108571)
		End Select
		Mat.SectionTitle = CorrTitle
		Mat.Dbl = Mdl.Dbl
		' All six columns get the same format, matching MaxColumns of 6 below.
		For I = 1 To 6
			Mat.ColFormat(I) = ReadString(917563)
		Next I
		Mat.NumHeaders = 1
		Mat.BoldHeaders = -1
		Mat.UnderlineHeaders = -1
		Mat.BoldRowLabels = -1
		Mat.MatFormat = 1
		Mat.NumRows = Mdl.FPT.NumParms
		Mat.NumColumns = Mdl.FPT.NumParms
		Mat.MaxRows = CurrentSheetFormat.MaxRowCount
		Mat.MaxColumns = 6
		' Both rulers share the same seven stops; the label ruler's trailing values are 0, while
		' the data ruler's are 3.
		SetTabs(Ruler, 7, 0.5, 1.75, 2.75, 3.75, 4.75, 5.75, 6.75, 0, 0, 0, 0, 0, 0, 0)
		Mat.LabelRuler = Ruler
		SetTabs(Ruler, 7, 0.5, 1.75, 2.75, 3.75, 4.75, 5.75, 6.75, 0, 3, 3, 3, 3, 3, 3)
		Mat.DataRuler = Ruler
		' ColCnt is 14 for WriteSectionList and is set back to 0 here for the table.
		ColCnt = 0
		' BetaName is passed three times, so rows and columns carry the same parameter labels.
		FillMatrixTable(ColCnt, Mat, Mdl.Corr, Mdl.BetaName, Mdl.BetaName, Mdl.BetaName, _document, Defaults.Center)
		Call WriteBlankLine(_document)
		Call WriteBlankLine(_document)
	End Sub
	Private Sub InitLabelTexts()
		' Indices 0 to 52 exist but only 1 to 52 are filled; entries 19 and 26, and 6 and 43, read
		' the same string id.
		ReDim _names(52)
		_names(1) = ReadString(1108692)
		_names(2) = ReadString(824379)
		_names(3) = ReadString(824394)
		_names(4) = ReadString(837791)
		_names(5) = ReadString(283687)
		_names(6) = ReadString(583595)
		_names(7) = ReadString(835720)
		_names(8) = ReadString(822346)
		_names(9) = ReadString(837840)
		_names(10) = ReadString(837857)
		_names(11) = ReadString(366056)
		_names(12) = ReadString(397575)
		_names(13) = ReadString(837878)
		_names(14) = ReadString(837931)
		_names(15) = ReadString(838018)
		_names(16) = ReadString(838095)
		_names(17) = ReadString(838114)
		_names(18) = ReadString(306785)
		_names(19) = ReadString(567592)
		_names(20) = ReadString(14010)
		_names(21) = ReadString(10584)
		_names(22) = ReadString(838139)
		_names(23) = ReadString(838192)
		_names(24) = ReadString(838269)
		_names(25) = ReadString(838320)
		_names(26) = ReadString(567592)
		_names(27) = ReadString(525881)
		_names(28) = ReadString(834490)
		_names(29) = ReadString(85551)
		_names(30) = ReadString(838371)
		_names(31) = ReadString(838390)
		_names(32) = ReadString(838411)
		_names(33) = ReadString(58383)
		_names(34) = ReadString(294819)
		_names(35) = ReadString(85614)
		_names(36) = ReadString(575676)
		_names(37) = ReadString(653860)
		_names(38) = ReadString(825901)
		_names(39) = ReadString(207229)
		_names(40) = ReadString(825914)
		_names(41) = ReadString(825203)
		_names(42) = ReadString(825996)
		_names(43) = ReadString(583595)
		_names(44) = ReadString(525888)
		_names(45) = ReadString(294830)
		_names(46) = ReadString(838424)
		_names(47) = ReadString(825473)
		_names(48) = ReadString(838457)
		_names(49) = ReadString(836596)
		_names(50) = ReadString(836655)
		_names(51) = ReadString(836714)
		_names(52) = ReadString(838532)
	End Sub
End Class
End Namespace
