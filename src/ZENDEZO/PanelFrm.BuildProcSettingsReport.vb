' Collects the current values of a form's panel controls, page by page, into lists of label, value
' and row-type entries, and then writes those entries into the report held by RTypeC through
' AutoReportModule calls. The first pass reads each enabled, editable control on a page and turns
' it into rows: wrapped label/value rows of type 0, padded heading rows, blank spacer rows of type
' 28, or a single table row of type 101. It measures text with a Graphics and Font that are
' disposed before any output is written. The second pass tracks the row counters in
' GlobalSettings.CurrentSheetFormat and resets NumChoiceCheck to 0 when a block will not fit. That
' reset makes the next row start with the report title and section header again. Page titles come
' from _recentFileNames, and the column where values start comes from the widest label measured in
' the first pass.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Reporting

Namespace ZENDEZO
Partial Public Class PanelFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' RTypeC is the report being built and is passed ByRef. Every write below goes into it, and
	''' its TitleRuler and Color are set along the way.
	''' </summary>
	Friend Sub BuildProcSettingsReport(ByVal RFmtr As Integer, ByRef RTypeC As Reporting2.HeType)

		Dim FormatString As String
		Dim TempLength As Single
		Dim Ttl As Reporting2.CaptionHolder
		Dim Font1 As Font
		Dim Row1, Col1 As Integer
		Dim InBox As Boolean
		Dim Gr As Graphics
		Dim Row2 As Integer
		Dim LastType As Enums._ButtonType
		Dim Col2 As Integer
		Dim IsHeading As Enums._ButtonType
		Dim MaxPageLength As Single
		Dim CurrTen As Double
		Dim NumSpacesInLine, DataRow, DataCol As Integer
		Dim ListV As PanelLoader.OutputState
		Dim PageType As Reporting2.ProcSettingsReportType
		Dim TmpStr2 As String
		Dim TitleRuler As Reporting2.RulerType
		Dim RulerWidth As Double
		Dim TitleCount As Integer
		Dim S As String
		Dim NumChoiceCheck As Integer
		Dim GetSettings, WriteTitle As Boolean
		Dim iMod, JModel As Integer
		Dim SS, TTSt As String
		Dim TLength As Integer
		Dim TitleLine() As String
		Dim ValueLine() As String
		Dim NumThisTitleLines, NumThisValueLines As Integer
		Dim j, k, j1 As Integer
		Dim iPage, iSet As Integer
		Dim FormulaLines() As String
		Dim NumFormulaLines, jLine As Integer
		Dim RowCount, ColCount As Integer
		Dim RArry() As String
		Dim CArry() As String
		Dim DataArray(,) As Object
		Dim Tmp As SizeF
		Dim D1 As Single

		' Settings are auto-saved before the zero sample size check, so they are saved even when
		' nothing is written.
		Call AutoSaveProcSettings()

		If GlobalSettings.SampleSizeCombined = 0 Then
			Exit Sub
		End If

		Dim CurrentValue As String = ""
		NumChoiceCheck = 0

		' Declare the size of the PageType Array
		PageType.NumPages = SpecialFunctions.GetPageCount(_activeTabIndex, NumTabs)
		' The array runs from 0 to NumPages, but pages are filled and read from index 1 only.
		ReDim PageType.Page(PageType.NumPages)

		Dim Grid As GrdFrm = AppHost.Forms.GetActiveForm()

		' With group-by values in use, the section is written only once the group index reaches
		' NumBreaks. For example, with 3 breaks, calls at group indexes 1 and 2 exit here.
		If Grid._groupBy.Active > 0 And Grid._groupBy.GroupByValuesUsed Then

			If Grid._groupBy.GroupIndex < Grid._groupBy.Bp.NumBreaks Then
				Exit Sub
			End If
			Grid._groupBy.DoTitleAdd = False

			RTypeC.Ptt.Title = StringTable.ReadString(295200)
			RTypeC.FirstTopTitle = 1

			'Set ShowGroupsInReportSubHeading to False
			Grid._groupBy.ShowGroupsInReportSubheading = False

			AutoReportModule.UpdateTabState(RTypeC, True)

		End If

		RTypeC.FirstSectionTitle = 1

		'Measure the maximum length
		Gr = GlobalSettings.LastOutputForm.CreateGraphics
		Font1 = New Font(GlobalSettings.CurrentTextLine.Font.FontName, CSng(GlobalSettings.CurrentTextLine.Font.Size), FontStyle.Regular)
		' CurrTen serves as both the character limit for heading titles and the width that
		' headings are padded to. NumSpacesInLine starts as half of that width.
		CurrTen = ChartHelpers.ToPrintUnitsRounded(AutoReportModule.GetDefaultFontSize() - 0.5)
		NumSpacesInLine = CInt(ChartHelpers.ToPrintUnitsRounded(AutoReportModule.GetDefaultFontSize() - 0.5) / 2)
		S = ""
		' Appends the string table entry until the measured width reaches the target, then keeps
		' the character count. For example, with one-character pieces 8 units wide and a target of
		' 20, the loop stops at 3 pieces and the wrap width becomes 3.
		Do
			S = S & StringTable.ReadString(295249)
			Tmp = Gr.MeasureString(S, Font1)
			D1 = Tmp.Width
		Loop Until D1 >= NumSpacesInLine

		NumSpacesInLine = S.Length

		For iMod = 1 To PageType.NumPages
			PageType.Page(iMod).Title = _recentFileNames(iMod)
			' The three replacements go through a temporary entry. Text matching the first entry
			' ends up as the second entry, and any original occurrences of the second entry are
			' removed. Changing the order would also remove the converted text.
			PageType.Page(iMod).Title = Replace(PageType.Page(iMod).Title, StringTable.ReadString(202333), StringTable.ReadString(261249))
			PageType.Page(iMod).Title = Replace(PageType.Page(iMod).Title, StringTable.ReadString(202338), "")
			PageType.Page(iMod).Title = Replace(PageType.Page(iMod).Title, StringTable.ReadString(261249), StringTable.ReadString(202338))

			PageType.Page(iMod).Title = PageType.Page(iMod).Title & StringTable.ReadString(295252)

			' The arrays are sized with 100 spare slots because one control can add several
			' wrapped rows plus a spacer. Label, Value and Type are trimmed to NumSettings after
			' the control loop.
			ReDim PageType.Page(iMod).Label(_pendingCount + 100)
			ReDim PageType.Page(iMod).Value(_pendingCount + 100)
			ReDim PageType.Page(iMod).Type(_pendingCount + 100)
			ReDim PageType.Page(iMod).ControlIndex(_pendingCount + 100)

			For JModel = 1 To _pendingCount
				' Controls are reached through _rowHeights and then _columnWidths. A control is
				' used only if its zero-based Page matches this page, it is enabled, it is not
				' read-only and it has at least one control.
				With PanelObjects(_columnWidths(_rowHeights(JModel)))
					If .Page = iMod - 1 AndAlso (.Enabled = 1 And .IsReadOnly = 0 And .NumControls > 0) Then
						' The first control type decides how the value is read and whether
						' GetSettings records it. Empty text values are shown as a string table
						' placeholder.
						Select Case .ControlType(1)
							Case 0
								GetSettings = True
								CurrentValue = CStr(CType(Combobox1(_columnWidths(_rowHeights(JModel))), ComboBox).SelectedItem)
							Case 2, 5
								GetSettings = True
								CurrentValue = CStr(.V(0))
								If CurrentValue = "" Then
									CurrentValue = StringTable.ReadString(295261)
								End If
							Case 1, 4, 7
								GetSettings = True
								CurrentValue = CStr(.V(0))
								If CurrentValue = "" Then
									CurrentValue = StringTable.ReadString(295261)
								End If
							Case 3
								GetSettings = True
								' A value of 1 picks one string table entry, and any other value
								' picks the other.
								CurrentValue = If(.V(0) = 1, StringTable.ReadString(295295), StringTable.ReadString(295276))
							' A label control becomes a heading or subheading depending on which
							' marker its caption contains. A label with neither marker is skipped.
							Case 12
								GetSettings = True
								CurrentValue = ""
								Call RangeSolver.ReadLabelCaption(PanelObjects(_columnWidths(_rowHeights(JModel))), Ttl)
								If VB.InStr(.LblCaption, StringTable.ReadString(290736)) <> 0 Then
									IsHeading = Enums._ButtonType.HeadingPanel_36
								ElseIf VB.InStr(.LblCaption, StringTable.ReadString(290729)) <> 0 Then
									IsHeading = Enums._ButtonType.SubHeadingPanel_26
								Else
									GetSettings = False
								End If

							' This control type is recorded only when V(0) is 1, and its own
							' caption is then used as the value.
							Case 16
								If .V(0) = 1 Then
									GetSettings = True
									CurrentValue = .LblCaption
								Else
									GetSettings = False
								End If

							Case 18
								GetSettings = True
								CurrentValue = CStr(.V(0))
							Case 19
								GetSettings = True
								' V(0) holds an OLE Automation date number, which is converted to
								' a DateTime and shown as text.
								CurrentValue = CStr(System.DateTime.FromOADate(CDbl(.V(0))))

							Case 20
								GetSettings = True
								SS = ""
								' Every checked item is followed by the separator entry. A
								' non-empty result then has its last two characters cut, and an
								' empty selection stays empty.
								For Each TTSt In CheckedListbox1(_columnWidths(_rowHeights(JModel))).CheckedItems
									SS = SS & TTSt & StringTable.ReadString(193492)
								Next TTSt
								If SS <> "" Then
									SS = VB.Left(SS, SS.Length - 2)
								End If
								CurrentValue = SS

							Case Else
								GetSettings = False

						End Select

						' A row is recorded only when the control type produced a setting and the
						' output caption is not empty.
						If GetSettings And .LblCaptionOut <> "" Then

							If .ControlType(1) = 12 Then

								' A type 28 spacer row goes before a heading only when the page
								' already has rows and the previous row was not a heading. This
								' keeps consecutive headings together.
								If PageType.Page(iMod).NumSettings > 0 And LastType <> Enums._ButtonType.HeadingPanel_36 And LastType <> Enums._ButtonType.SubHeadingPanel_26 Then

									'Only add if there was an entry before this one
									PageType.Page(iMod).NumSettings = PageType.Page(iMod).NumSettings + 1
									PageType.Page(iMod).Label(PageType.Page(iMod).NumSettings) = ""
									PageType.Page(iMod).Value(PageType.Page(iMod).NumSettings) = ""
									PageType.Page(iMod).Type(PageType.Page(iMod).NumSettings) = 28
								End If

								' The title is cut to CurrTen characters, wrapped in the prefix
								' and suffix entries, and then filled with the pad entry until its
								' measured width reaches CurrTen.
								Ttl.Title = ChartHelpers.TruncateWithEllipsis(Ttl.Title, CInt(CurrTen))
								TLength = Ttl.Title.Length
								Select Case IsHeading
									Case Enums._ButtonType.HeadingPanel_36
										Ttl.Title = StringTable.ReadString(295310) & Ttl.Title & StringTable.ReadString(50523)
										Do
											Ttl.Title = Ttl.Title & StringTable.ReadString(295317)
											Tmp = Gr.MeasureString(Ttl.Title, Font1)
											D1 = Tmp.Width
										Loop Until D1 >= CurrTen

									Case Enums._ButtonType.SubHeadingPanel_26
										Ttl.Title = StringTable.ReadString(295320) & Ttl.Title & StringTable.ReadString(50523)
										Do
											Ttl.Title = Ttl.Title & StringTable.ReadString(295327)
											Tmp = Gr.MeasureString(Ttl.Title, Font1)
											D1 = Tmp.Width
										Loop Until D1 >= CurrTen

								End Select

								PageType.Page(iMod).NumSettings = PageType.Page(iMod).NumSettings + 1
								PageType.Page(iMod).Label(PageType.Page(iMod).NumSettings) = Ttl.Title
								PageType.Page(iMod).Value(PageType.Page(iMod).NumSettings) = ""
								PageType.Page(iMod).Type(PageType.Page(iMod).NumSettings) = CInt(IsHeading)

							' A table control stays as one type 101 row. It holds the raw value
							' text and the control index, which the output pass uses to load the
							' data and find its range options.
							ElseIf .ControlType(1) = 18 Then

								PageType.Page(iMod).NumSettings = PageType.Page(iMod).NumSettings + 1
								PageType.Page(iMod).Label(PageType.Page(iMod).NumSettings) = .LblCaptionOut
								PageType.Page(iMod).Value(PageType.Page(iMod).NumSettings) = CurrentValue
								PageType.Page(iMod).Type(PageType.Page(iMod).NumSettings) = 101
								PageType.Page(iMod).ControlIndex(PageType.Page(iMod).NumSettings) = _columnWidths(_rowHeights(JModel))

							Else

								' The caption and value are wrapped separately. The caption's
								' leading spaces are kept as an indent and are subtracted from its
								' wrap width.
								ReDim TitleLine(0)
								ReDim ValueLine(0)
								Call ListSamples.WrapText(NumSpacesInLine - (.LblCaptionOut.Length - Trim(.LblCaptionOut).Length), .LblCaptionOut, NumThisTitleLines, TitleLine)
								Call ListSamples.WrapText(NumSpacesInLine, CurrentValue, NumThisValueLines, ValueLine)

								' The number of rows is the larger of the two line counts. For
								' example, a 1-line caption with a 3-line value gives three rows:
								' the label appears only on the first row, and a value line
								' appears on each row.
								For j = 1 To Math.Max(NumThisTitleLines, NumThisValueLines)

									PageType.Page(iMod).NumSettings = PageType.Page(iMod).NumSettings + 1
									If j <= NumThisTitleLines Then
										PageType.Page(iMod).Label(PageType.Page(iMod).NumSettings) = Space(.LblCaptionOut.Length - Trim(.LblCaptionOut).Length) & TitleLine(j)
									End If
									'If the length of this label is the longest, redefine the longest label
									Tmp = Gr.MeasureString(PageType.Page(iMod).Label(PageType.Page(iMod).NumSettings), Font1)
									TempLength = Tmp.Width

									If TempLength > MaxPageLength Then
										MaxPageLength = TempLength
									End If
									If j <= NumThisValueLines Then
										CurrentValue = Space(.LblCaptionOut.Length - Trim(.LblCaptionOut).Length) & ValueLine(j)
										PageType.Page(iMod).Value(PageType.Page(iMod).NumSettings) = CurrentValue
									End If
									PageType.Page(iMod).Type(PageType.Page(iMod).NumSettings) = 0

								Next j

							End If
							' LastType holds the type of the last row added, and it drives the
							' spacer decision for the next heading.
							LastType = CType(PageType.Page(iMod).Type(PageType.Page(iMod).NumSettings), Enums._ButtonType)

						End If
					End If
				End With
			Next JModel

			ReDim Preserve PageType.Page(iMod).Label(PageType.Page(iMod).NumSettings)
			ReDim Preserve PageType.Page(iMod).Value(PageType.Page(iMod).NumSettings)
			ReDim Preserve PageType.Page(iMod).Type(PageType.Page(iMod).NumSettings)

		Next iMod

		' The font and graphics are only used for measuring, so they are released before output
		' starts.
		Font1.Dispose()
		Gr.Dispose()

		If GlobalSettings.CurrentSheetFormat.PageStarted = 0 Then
			GlobalSettings.CurrentSheetFormat.Anchored = 0
		End If

		' If LegendFontSize is nonzero and more than two thirds of the page is used, a page break
		' comes before the section title. For example, with MaxRowCount 60, an Anchored value of
		' 40 triggers it.
		If GlobalSettings.LegendFontSize <> 0 AndAlso GlobalSettings.CurrentSheetFormat.Anchored > 0.666 * GlobalSettings.CurrentSheetFormat.MaxRowCount Then
			GlobalSettings.CurrentSheetFormat.EndIndex = -1
			GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
			AutoReportModule.HandlePageBreak(RTypeC)
		End If

		AutoReportModule.WriteSectionTitleIfNeeded(RTypeC)

		WriteTitle = False
		FormatString = ""
		TmpStr2 = ""

		For iPage = 1 To PageType.NumPages
			With PageType.Page(iPage)

				' The value tab is placed at the widest label width, converted from print units,
				' plus 0.55.
				RulerWidth = ChartHelpers.FromPrintUnits(CInt(MaxPageLength)) + 0.55
				Call AutoReportModule.SetTabs(TitleRuler, 2L, 0.5, RulerWidth, 0, 0)
				Call AutoReportModule.ApplyTabsToParagraph(TitleRuler, RTypeC)
				RTypeC.TitleRuler = TitleRuler

				WriteTitle = True

				TitleCount = 0

				For iSet = 1 To .NumSettings

					' For a heading, ExtraRows estimates the size of its block. It counts 1 for
					' the heading and 1 for a pending page title, then each later non-heading row
					' until the next heading after content. A subheading right after a heading is
					' also counted. For example, heading, subheading, three values, heading gives
					' 1+1+1+3 = 6.
					If .Type(iSet) = Enums._ButtonType.HeadingPanel_36 Or .Type(iSet) = Enums._ButtonType.SubHeadingPanel_26 Then
						GlobalSettings.CurrentSheetFormat.ExtraRows = 1 + If(WriteTitle, 1, 0)
						InBox = False
						For k = iSet + 1 To .NumSettings
							If (.Type(k) <> Enums._ButtonType.HeadingPanel_36) And (.Type(k) <> Enums._ButtonType.SubHeadingPanel_26) Then
								GlobalSettings.CurrentSheetFormat.ExtraRows = GlobalSettings.CurrentSheetFormat.ExtraRows + 1
								InBox = True
							ElseIf k = iSet + 1 And .Type(iSet) = Enums._ButtonType.HeadingPanel_36 And .Type(k) = Enums._ButtonType.SubHeadingPanel_26 Then
								GlobalSettings.CurrentSheetFormat.ExtraRows = GlobalSettings.CurrentSheetFormat.ExtraRows + 1
								InBox = True
							ElseIf InBox Then
								Exit For
							End If
						Next k

						' A new header is forced only when the block overflows the page and the
						' page is already past two thirds. For example, with Anchored 45 of 60 and
						' ExtraRows 20, the total is 65 > 60 and 0.75 > 0.666.
						If GlobalSettings.CurrentSheetFormat.Anchored + GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.CurrentSheetFormat.MaxRowCount And GlobalSettings.CurrentSheetFormat.Anchored / GlobalSettings.CurrentSheetFormat.MaxRowCount > 0.666 Then
							NumChoiceCheck = 0
						End If

					ElseIf .Type(iSet) = 101 Then

						' By default the whole loaded table is used. A DefaultOptions entry with
						' the same control index overrides the range, selector and format.
						Call PanelLoader.LoadTableData(.Value(iSet), ListV, True)
						Col1 = 1
						Col2 = ListV.ColumnCount
						Row1 = 1
						Row2 = ListV.RowCount
						TmpStr2 = ""
						FormatString = ""
						For j1 = 1 To GlobalSettings.DefaultOptions.Count
							If GlobalSettings.DefaultOptions.Items(j1).ControlIndex = .ControlIndex(iSet) Then
								Col1 = GlobalSettings.DefaultOptions.Items(j1).Col1
								Col2 = GlobalSettings.DefaultOptions.Items(j1).Col2
								Row1 = GlobalSettings.DefaultOptions.Items(j1).Row1
								Row2 = GlobalSettings.DefaultOptions.Items(j1).Row2
								TmpStr2 = GlobalSettings.DefaultOptions.Items(j1).SelectorString
								FormatString = GlobalSettings.DefaultOptions.Items(j1).Format
								Exit For
							End If
						Next j1
						DataCol = Col2 - Col1 + 1
						DataRow = Row2 - Row1 + 1
						GlobalSettings.CurrentSheetFormat.ExtraRows = 3 + DataCol
						If GlobalSettings.CurrentSheetFormat.Anchored + GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.CurrentSheetFormat.MaxRowCount And GlobalSettings.CurrentSheetFormat.Anchored / GlobalSettings.CurrentSheetFormat.MaxRowCount > 0.666 Then
							NumChoiceCheck = 0
						End If

					ElseIf GlobalSettings.CurrentSheetFormat.Anchored = GlobalSettings.CurrentSheetFormat.MaxRowCount Then
						NumChoiceCheck = 0
					End If

					' While NumChoiceCheck is 0, the next row first gets the report title and
					' section header. On the very first row, notes are added depending on
					' ConfidenceLevelIndex.
					If NumChoiceCheck = 0 Then
						Call AutoReportModule.PrintTitle(RTypeC, 1)
						Call AutoReportModule.SetBoldAndUnderline(RTypeC, 1, 1)
						Call AutoReportModule.WriteSectionHeader(StringTable.ReadString(295200), "", 0, RTypeC)
						If GlobalSettings.TickFontSize = 0 Then
							Call AutoReportModule.FillLineToWidth(AutoReportModule.LineFit.Start2, 0, RTypeC, 0)
						End If

						If iPage = 1 And iSet = 1 And GlobalSettings.ConfidenceLevelIndex = 0 And GlobalSettings.CurrentSheetSettings.Index = 0 Then
							Call AutoReportModule.SetBoldAndUnderline(RTypeC, 0, 0)
							Call AutoReportModule.SetValues(StringTable.ReadString(295330), 0, RTypeC)
							If GlobalSettings.TickFontSize = 0 Then
								Call AutoReportModule.FillLineToWidth(AutoReportModule.LineFit.Start2, 0, RTypeC, 0)
							Else
								Call AutoReportModule.WriteBlankLine(RTypeC)
							End If
						End If

						NumChoiceCheck = 1

						If iPage = 1 And iSet = 1 And GlobalSettings.ConfidenceLevelIndex = 1 And GlobalSettings.CurrentSheetSettings.Index = 0 Then
							Call AutoReportModule.SetBoldAndUnderline(RTypeC, 1, 1)
							Call AutoReportModule.SetValues(StringTable.ReadString(295365), 0, RTypeC)
							Call AutoReportModule.SetBoldAndUnderline(RTypeC, 0, 0)
							' When SampleSizeOne is 1, the confidence formula is wrapped at 100
							' characters per line. Otherwise a fixed string table entry is
							' written.
							If GlobalSettings.SampleSizeOne = 1 Then
								ReDim FormulaLines(0)
								Call ListSamples.WrapText(100, GlobalSettings.ConfidenceFormula, NumFormulaLines, FormulaLines)
								For jLine = 1 To NumFormulaLines
									Call AutoReportModule.SetValues(FormulaLines(jLine), 0, RTypeC)
								Next jLine
							Else
								Call AutoReportModule.SetValues(StringTable.ReadString(295412), 0, RTypeC)
							End If
							If GlobalSettings.TickFontSize = 0 Then
								Call AutoReportModule.FillLineToWidth(AutoReportModule.LineFit.Start2, 0, RTypeC, 0)
							Else
								Call AutoReportModule.WriteBlankLine(RTypeC)
							End If
						End If

						If iPage > 1 And GlobalSettings.TickFontSize > 0 Then
							Call AutoReportModule.WriteBlankLine(RTypeC)
						End If

						WriteTitle = True
					End If

					' The page title is written once per page and again after every new header.
					' Repeats get a suffix entry because TitleCount is above 0.
					If WriteTitle Then
						Call AutoReportModule.SetBoldAndUnderline(RTypeC, 1, 1)
						Call AutoReportModule.SetValues(.Title & If(TitleCount > 0, StringTable.ReadString(295487), ""), 0, RTypeC)
						WriteTitle = False
						TitleCount = TitleCount + 1
					End If

					Call AutoReportModule.SetBoldAndUnderline(RTypeC, 0, 0)

					If .Type(iSet) = Enums._ButtonType.HeadingPanel_36 Or .Type(iSet) = Enums._ButtonType.SubHeadingPanel_26 Then

						' A heading label is written only if the next row exists and is not a
						' spacer, not a heading, and not the same type. So a subheading followed
						' by a heading, or a heading on the last row, is dropped.
						If iSet < .NumSettings Then
							If .Type(iSet + 1) <> 28 And .Type(iSet + 1) <> Enums._ButtonType.HeadingPanel_36 And .Type(iSet + 1) <> .Type(iSet) Then
								Call AutoReportModule.SetValues(.Label(iSet), 0, RTypeC)
							End If
						End If

					ElseIf .Type(iSet) = 101 Then

						ReDim DataArray(DataCol, DataRow)
						ReDim CArry(0)
						ReDim RArry(0)
						ColCount = 0
						RowCount = 0
						' Column headers come from the row above Row1, and row headers from the
						' column left of Col1. Each is used only when that row or column exists;
						' otherwise the array keeps its single empty slot.
						If Row1 - 1 > 0 Then
							ReDim CArry(DataCol)
							For j = Col1 To Col2
								ColCount = ColCount + 1
								CArry(ColCount) = ListV.Cells(j, Row1 - 1)
							Next j
						End If

						If Col1 - 1 > 0 Then
							ReDim RArry(DataRow)
							For k = Row1 To Row2
								RowCount = RowCount + 1
								RArry(RowCount) = ListV.Cells(Col1 - 1, k)
							Next k
						End If

						ColCount = 0
						RowCount = 0
						' DataArray and ListV.Cells are both indexed by column and then row.
						' DataArray starts from 1 within the chosen range.
						For j = Col1 To Col2
							ColCount = ColCount + 1
							RowCount = 0
							For k = Row1 To Row2
								RowCount = RowCount + 1
								DataArray(ColCount, RowCount) = ListV.Cells(j, k)
							Next k
						Next j

						Call AutoReportModule.WriteBlankLine(RTypeC)
						' The table colour comes from TitleFontSize read as an ARGB value and is
						' cleared afterwards. The title ruler is then applied again for the
						' label/value rows that follow.
						RTypeC.Color = Color.FromArgb(GlobalSettings.TitleFontSize)
						Call MatrixPrintHelpers.CreateSimpleTable(.Label(iSet), TmpStr2, FormatString, CArry, RArry, DataArray, RTypeC)
						RTypeC.Color = Nothing
						Call AutoReportModule.ApplyTabsToParagraph(TitleRuler, RTypeC)

					ElseIf GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test Then
						Call AutoReportModule.SetValues(Replace(.Label(iSet), StringTable.ReadString(244243), ""), 0, .Value(iSet), 0, RTypeC)
					Else
						Call AutoReportModule.SetValues(.Label(iSet), 0, .Value(iSet), 0, RTypeC)
					End If

				Next iSet

				' A blank line separates pages only when the current page is not full and
				' SkipPageGap is 0.
				If iPage < PageType.NumPages And GlobalSettings.CurrentSheetFormat.Anchored < GlobalSettings.CurrentSheetFormat.MaxRowCount And GlobalSettings.CurrentSheetFormat.SkipPageGap = 0 Then
					'Add Blank Line
					Call AutoReportModule.WriteBlankLine(RTypeC)
				End If

			End With
		Next iPage

		' The closing fill line uses the same TickFontSize condition as the fill lines written
		' after the headers.
		If GlobalSettings.TickFontSize = 0 Then
			Call AutoReportModule.FillLineToWidth(AutoReportModule.LineFit.Start2, 0, RTypeC, 0)
		End If

	End Sub

End Class
End Namespace
