' Builds the control layout for one report screen by filling a string array with control
' definitions produced by the layout builder's methods. BuildScreenLayout handles only case 201.
' For that case it writes the report title and last item index back to the caller, resizes the
' items array and fills chosen slots in a fixed order. Interleave composes the repeated list text
' that each pressure row hands to JoinColumnNames. The builder calls depend on order: Push opens
' each section, every Deactivate is followed by an Activate, and SaveState/RestoreState and
' CaptureSnapshot/RestoreSnapshot enclose the two-column blocks.
#Region "Imports"

Imports ZENDEZO.Enums


#End Region

Namespace Reporting
Module ScreenModule

	''' <summary>
	''' Returns eight segments joined without separators. Slots 1–4 and 6–7 add rightv, slot 5 adds
	''' leftv and slot 8 adds midv. For a="PressureA", b="P", the result is four copies of
	''' "P"+S2+"PressureA"+S1, then "PressureA"+S1, then two more copies, then a final "P". S1 and
	''' S2 are table strings 37484 and 50523.
	''' </summary>
	Function Interleave(a_NumVar As String, b_PVar As String) As String

		' Starts empty, so the first pass leaves NumString equal to rightv alone.
		Dim NumString As String = ""
		Dim leftv As String
		Dim rightv As String
		Dim midv As String

		' leftv and rightv both end with table string 37484, so every segment except the last,
		' midv, ends with it.
		leftv = a_NumVar & StringTable.ReadString(37484)
		midv = b_PVar
		rightv = b_PVar & StringTable.ReadString(50523) & a_NumVar & StringTable.ReadString(37484)

		' The Select below depends on the loop running exactly 1 to 8; changing the bounds changes
		' how many segments the result has.
		For shift As Integer = 1 To 8
			Select Case shift
				Case 1, 2, 3, 4, 6, 7
					NumString = NumString & rightv
				Case 5
					NumString = NumString & leftv
				Case 8
					NumString = NumString & midv
				Case Else
					NumString = NumString & rightv
			End Select
		Next

		Return NumString

	End Function

	''' <summary>
	''' Every parameter is ByRef. The title, the last item index and the resized items array reach
	''' the caller through them. For any p0_Case other than 201, none of them is assigned and items
	''' keeps its incoming contents.
	''' </summary>
	Sub BuildScreenLayout(
		ByRef p0_Case As Integer,
		ByRef p1_ReportTitle As String,
		ByRef p2_LastReportItem As Integer,
		ByRef items As String(),
		ByRef layout As PanelLoader.LayoutState)

		Dim SoftWhiteTop As Integer
		Dim ComboWidthPixels As Integer
		Dim ComboLeftAxis As Integer
		Dim ComboTopAxis As Integer
		Dim ComboHeight As Integer
		Dim TableColumns As Integer
		Dim RowsLeft As Integer
		Dim TableTop As Integer
		Dim RColumnTabItemLeft As Integer
		Dim StarWidth As Integer
		Dim RadioWidthPixels As Integer
		Dim DropListLeft As Integer
		Dim TabWidthPixels As Integer
		Dim PrecisionText As Integer
		Dim ListText As String
		Dim ChangeItem As String
		Dim ChangeList As String

		' Every call that starts with a dot goes to layout. The builder keeps state between calls,
		' so moving a line to another place changes the positions of the controls built after it.
		With layout
			Select Case p0_Case
				Case 201
					p1_ReportTitle = "Kardio Kymograph"
					p2_LastReportItem = 258
					TabWidthPixels = 120
					ComboWidthPixels = 150
					StarWidth = 176
					RadioWidthPixels = 125
					DropListLeft = 350
					PrecisionText = 3
					RowsLeft = 3
					ComboTopAxis = 140
					ComboLeftAxis = 95
					' Derived positions: ComboHeight = 95 + 140 + 40 = 275, SoftWhiteTop = 276,
					' TableTop = 301 and TableColumns = 301 + 125 + 5 = 431.
					ComboHeight = ComboLeftAxis + ComboTopAxis + 40
					SoftWhiteTop = ComboHeight + 1
					TableTop = SoftWhiteTop + 25
					TableColumns = TableTop + RadioWidthPixels + 5
					RColumnTabItemLeft = 130
					' ReDim without Preserve drops any previous contents and gives slots 0 to 258.
					' The highest slot written below is 258, so any new slot number must not
					' exceed p2_LastReportItem. Slots that are never assigned stay Nothing.
					ReDim items(p2_LastReportItem)


					' Opens the first section. The first heading and the formula list are built
					' after this call.
					.Push(125, 200, True)
#Region "Control Fields"
					items(229) = .BuildHeadingPanel("Formulae", 0, 0, 0)
					items(1) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, "DataFile", "", 427, ComboWidthPixels + 50, 0, 80, "", 0, 0, 0)
					' PictureChoice_51 holds six entries separated by table string 37484. The
					' first entry joins parts 6 down to 1 and adds a tail string. Each later entry
					' drops the lowest-numbered part still present. The sixth entry is part 6
					' alone followed by table string 535946.
					Dim PicturePart1 As String = StringTable.ReadString(693602)
					Dim PicturePart2 As String = StringTable.ReadString(693643)
					Dim PicturePart3 As String = StringTable.ReadString(693680)
					Dim PicturePart4 As String = StringTable.ReadString(693721)
					Dim PicturePart5 As String = StringTable.ReadString(693762)
					Dim PicturePart6 As String = StringTable.ReadString(693803)
					Dim PictureChoice_51 As String = PicturePart6 & PicturePart5 & PicturePart4 & PicturePart3 & PicturePart2 & PicturePart1 & StringTable.ReadString(693844)
					PictureChoice_51 = PictureChoice_51 & StringTable.ReadString(37484) & PicturePart6 & PicturePart5 & PicturePart4 & PicturePart3 & PicturePart2
					PictureChoice_51 = PictureChoice_51 & StringTable.ReadString(37484) & PicturePart6 & PicturePart5 & PicturePart4 & PicturePart3
					PictureChoice_51 = PictureChoice_51 & StringTable.ReadString(37484) & PicturePart6 & PicturePart5 & PicturePart4
					PictureChoice_51 = PictureChoice_51 & StringTable.ReadString(37484) & PicturePart6 & PicturePart5
					PictureChoice_51 = PictureChoice_51 & StringTable.ReadString(37484) & PicturePart6 & StringTable.ReadString(535946)
					' The part variables are reused for a second set of table strings.
					' PictureChoice_52 is then built with the same six-entry shape as
					' PictureChoice_51.
					PicturePart1 = StringTable.ReadString(693869)
					PicturePart2 = StringTable.ReadString(693886)
					PicturePart3 = StringTable.ReadString(693903)
					PicturePart4 = StringTable.ReadString(693920)
					PicturePart5 = StringTable.ReadString(693937)
					PicturePart6 = StringTable.ReadString(693954)
					Dim PictureChoice_52 As String = PicturePart6 & PicturePart5 & PicturePart4 & PicturePart3 & PicturePart2 & PicturePart1 & StringTable.ReadString(693971)
					PictureChoice_52 = PictureChoice_52 & StringTable.ReadString(37484) & PicturePart6 & PicturePart5 & PicturePart4 & PicturePart3 & PicturePart2
					PictureChoice_52 = PictureChoice_52 & StringTable.ReadString(37484) & PicturePart6 & PicturePart5 & PicturePart4 & PicturePart3
					PictureChoice_52 = PictureChoice_52 & StringTable.ReadString(37484) & PicturePart6 & PicturePart5 & PicturePart4
					PictureChoice_52 = PictureChoice_52 & StringTable.ReadString(37484) & PicturePart6 & PicturePart5
					PictureChoice_52 = PictureChoice_52 & StringTable.ReadString(37484) & PicturePart6 & StringTable.ReadString(535946)
					Dim PictureChoiceIndex As Integer
					Dim PictureChoiceMargin As Integer
					Dim PictureChoiceWidth As Integer
					Dim PictureChoiceLeft As Integer
					Dim PictureChoiceTop As Integer
					Dim PictureChoiceHeight As Integer
					' These values are passed by position to the pressure rows below: the index to
					' each text box and the margin and width to each list and positioned line.
					' TabWidthPixels is set to the same 120 it already holds.
					PictureChoiceIndex = 3
					PictureChoiceMargin = 1
					PictureChoiceWidth = 65
					TabWidthPixels = 120
					PictureChoiceLeft = 140
					PictureChoiceTop = 110
					PictureChoiceHeight = 230

					items(243) = .BuildHeadingPanel("NSTime", 0, 0, 0)
					items(68) = .BuildSpacer(-6)
					items(61) = .BuildLabelTitle("Variables", 0, 0, 0, 0)

					.Deactivate()

					' The three labels take their positions from the derived values: 95, 276 − 6 =
					' 270 and 301 − 3 = 298.
					items(230) = .BuildLabelTitle("PressureA", ComboLeftAxis, 0, 0, 0)
					items(160) = .BuildLabelTitle("AfterPause", SoftWhiteTop - 6, 0, 0, 0)
					items(231) = .BuildLabelTitle("PressureB", TableTop - 3, 0, 0, 0)
					.Activate()

					' Slot 27 receives the six-entry PictureChoice_51 text through
					' JoinColumnNames. Slot 28 further down receives PictureChoice_52 in the same
					' way.
					items(27) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "Pressures", 1, 1385, 424, 42, 0, 4, .JoinColumnNames(PictureChoice_51, ""), 0, 0, 0)

					' ListText is shared by all six pressure blocks. Each block must recompute it
					' before its own list row is built, or that row shows the previous pressure's
					' text.
					ListText = Interleave(a_NumVar:="PressureA", b_PVar:="P")

					.Deactivate()

					' Each pressure block repeats one pattern: a labelled text box, then a
					' checkbox, a list using ListText, a positioned text box and a combo with
					' table string 694288. Last comes one more combo with empty text at the same
					' coordinates, built after Activate. In this first block the text box is built
					' while inactive. In blocks B to F it is built before the Deactivate.
					items(130) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694120), "", 428, ComboTopAxis, ComboLeftAxis, PictureChoiceIndex, "Pressure A (mmHg)", 0, 0, 0)
					items(161) = .BuildCheckBox("", 0, 426, SoftWhiteTop, "", 0, 0)
					items(4) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "A", 0, 1219, 2697, RadioWidthPixels, TableTop, PictureChoiceMargin, .JoinColumnNames(ListText, ""), 0, 0, 0)
					items(144) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, "X", "", 2698, 0, RColumnTabItemLeft, TableColumns, PictureChoiceWidth, "", 0, 0, 0, 0)
					items(34) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", StringTable.ReadString(694288), 1222, 2699, StarWidth, TableColumns, 20, "", 0, 0, 0)

					.Activate()

					items(35) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "", 1222, 2699, StarWidth, TableColumns, 20, "", 0, 0, 0)

					ListText = Interleave(a_NumVar:="PressureB", b_PVar:="PB")

					items(60) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694329), "", 428, ComboTopAxis, ComboLeftAxis, PictureChoiceIndex, "Pressure B (mmHg)", 0, 0, 0)

					.Deactivate()

					items(162) = .BuildCheckBox("", 0, 426, SoftWhiteTop, "", 0, 0)
					items(7) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "A", 0, 1219, 2697, RadioWidthPixels, TableTop, PictureChoiceMargin, .JoinColumnNames(ListText, ""), 0, 0, 0)
					items(36) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, "X", "", 2698, 0, RColumnTabItemLeft, TableColumns, PictureChoiceWidth, "", 0, 0, 0, 0)
					items(38) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", StringTable.ReadString(694288), 1222, 2699, StarWidth, TableColumns, 20, "", 0, 0, 0)

					.Activate()

					items(39) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "", 1222, 2699, StarWidth, TableColumns, 20, "", 0, 0, 0)

					' Block C takes its second name from table string 93026, not a literal. The
					' same table string also feeds slots 200 and 248.
					ListText = Interleave(a_NumVar:="PressureC", b_PVar:=StringTable.ReadString(93026))

					items(149) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694394), "", 428, ComboTopAxis, ComboLeftAxis, PictureChoiceIndex, "Pressure C (mmHg)", 0, 0, 0)

					.Deactivate()

					items(163) = .BuildCheckBox("", 0, 426, SoftWhiteTop, "", 0, 0)
					items(10) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "A", 0, 1219, 2697, RadioWidthPixels, TableTop, PictureChoiceMargin, .JoinColumnNames(ListText, ""), 0, 0, 0)
					items(40) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, "X", "", 2698, 0, RColumnTabItemLeft, TableColumns, PictureChoiceWidth, "", 0, 0, 0, 0)
					items(42) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", StringTable.ReadString(694288), 1222, 2699, StarWidth, TableColumns, 20, "", 0, 0, 0)

					.Activate()

					items(43) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "", 1222, 2699, StarWidth, TableColumns, 20, "", 0, 0, 0)

					ListText = Interleave(a_NumVar:="PressureD", b_PVar:="PD")

					items(150) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694461), "", 428, ComboTopAxis, ComboLeftAxis, PictureChoiceIndex, "Pressure D (mmHg)", 0, 0, 0)

					.Deactivate()

					items(164) = .BuildCheckBox("", 0, 426, SoftWhiteTop, "", 0, 0)
					items(16) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "A", 0, 1219, 2697, RadioWidthPixels, TableTop, PictureChoiceMargin, .JoinColumnNames(ListText, ""), 0, 0, 0)
					items(44) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, "X", "", 2698, 0, RColumnTabItemLeft, TableColumns, PictureChoiceWidth, "", 0, 0, 0, 0)
					items(50) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", StringTable.ReadString(694288), 1222, 2699, StarWidth, TableColumns, 20, "", 0, 0, 0)

					.Activate()

					items(51) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "", 1222, 2699, StarWidth, TableColumns, 20, "", 0, 0, 0)

					ListText = Interleave(a_NumVar:="PressureE", b_PVar:="PE")

					items(151) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694528), "", 428, ComboTopAxis, ComboLeftAxis, PictureChoiceIndex, "Pressure E (mmHg)", 0, 0, 0)

					.Deactivate()

					items(165) = .BuildCheckBox("", 0, 426, SoftWhiteTop, "", 0, 0)
					items(19) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "A", 0, 1219, 2697, RadioWidthPixels, TableTop, PictureChoiceMargin, .JoinColumnNames(ListText, ""), 0, 0, 0)
					items(52) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, "X", "", 2698, 0, RColumnTabItemLeft, TableColumns, PictureChoiceWidth, "", 0, 0, 0, 0)
					items(54) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", StringTable.ReadString(694288), 1222, 2699, StarWidth, TableColumns, 20, "", 0, 0, 0)

					.Activate()

					items(55) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "", 1222, 2699, StarWidth, TableColumns, 20, "", 0, 0, 0)

					ListText = Interleave(a_NumVar:="PressureF", b_PVar:="PF")

					items(152) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694595), "", 428, ComboTopAxis, ComboLeftAxis, PictureChoiceIndex, "Pressure F (mmHg)", 0, 0, 0)

					.Deactivate()

					items(166) = .BuildCheckBox("", 0, 426, SoftWhiteTop, "", 0, 0)
					items(22) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "A", 0, 1219, 2697, RadioWidthPixels, TableTop, PictureChoiceMargin, .JoinColumnNames(ListText, ""), 0, 0, 0)
					items(56) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, "X", "", 2698, 0, RColumnTabItemLeft, TableColumns, PictureChoiceWidth, "", 0, 0, 0, 0)
					items(58) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", StringTable.ReadString(694288), 1222, 2699, StarWidth, TableColumns, 20, "", 0, 0, 0)

					.Activate()

					items(59) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "", 1222, 2699, StarWidth, TableColumns, 20, "", 0, 0, 0)
					' Starts a second heading section whose controls mirror the first one. Its two
					' labels are placed at ComboLeftAxis (95) and ComboHeight (275).
					items(244) = .BuildHeadingPanel("NSTime", 0, 0, 0)
					items(69) = .BuildSpacer(-6)
					items(62) = .BuildLabelTitle("Variables", 0, 0, 0, 0)

					.Deactivate()

					items(256) = .BuildLabelTitle("PressureA", ComboLeftAxis, 0, 0, 0)
					items(257) = .BuildLabelTitle("PressureB", ComboHeight, 0, 0, 0)

					.Activate()

					items(28) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "Pressures", 1, 1385, 425, 42, 0, 4, .JoinColumnNames(PictureChoice_52, ""), 0, 0, 0)


					.Deactivate()

					' The data-file rows alternate: the text box and combo in one pair are built
					' inactive, and the text box in the next pair is built active. Each combo sits
					' at left 350 and top 275 and receives PrecisionText 3 as a positional
					' argument. RowsLeft (3) takes the place that PictureChoiceIndex held in the
					' earlier text boxes.
					items(148) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694120), "", 429, ComboTopAxis, ComboLeftAxis, RowsLeft, "Data File", 0, 0, 0)
					items(180) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "DataFile", 1220, 430, DropListLeft, ComboHeight, PrecisionText, "", 0, 0, 0)

					.Activate()

					items(203) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694329), "", 429, ComboTopAxis, ComboLeftAxis, RowsLeft, "Pressure A", 0, 0, 0)

					.Deactivate()

					items(204) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "DataFile", 1220, 430, DropListLeft, ComboHeight, PrecisionText, "", 0, 0, 0)

					.Activate()

					items(205) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694394), "", 429, ComboTopAxis, ComboLeftAxis, RowsLeft, "Pressure B", 0, 0, 0)

					.Deactivate()

					items(206) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "DataFile", 1220, 430, DropListLeft, ComboHeight, PrecisionText, "", 0, 0, 0)

					.Activate()

					items(211) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694461), "", 429, ComboTopAxis, ComboLeftAxis, RowsLeft, "Pressure C", 0, 0, 0)

					.Deactivate()

					items(212) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "DataFile", 1220, 430, DropListLeft, ComboHeight, PrecisionText, "", 0, 0, 0)

					.Activate()

					items(216) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694528), "", 429, ComboTopAxis, ComboLeftAxis, RowsLeft, "Pressure D", 0, 0, 0)

					.Deactivate()

					items(217) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "DataFile", 1220, 430, DropListLeft, ComboHeight, PrecisionText, "", 0, 0, 0)

					.Activate()

					items(220) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694595), "", 429, ComboTopAxis, ComboLeftAxis, RowsLeft, "Pressure E", 0, 0, 0)

					.Deactivate()

					items(221) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "DataFile", 1220, 430, DropListLeft, ComboHeight, PrecisionText, "", 0, 0, 0)

					.Activate()

					items(235) = .BuildHeadingPanel("Changes", 0, 0, 0)
					ChangeItem = StringTable.ReadString(694867)
					' ChangeList is a head string, then four copies of ChangeItem, then a tail
					' string. Changing the count of copies changes the number of entries in the
					' Initial list.
					ChangeList = StringTable.ReadString(694886) & ChangeItem & ChangeItem & ChangeItem & ChangeItem & StringTable.ReadString(694897)
					items(167) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "Initial", 0, 1371, 431, 150, 0, 60, ChangeList, 0, 0, 0)

					.Deactivate()

					' These tops are offsets from the builder's current Padding, so they move with
					' it: 320 for the AnalysSpecs combo and 240 for the list below.
					items(169) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "AnalysSpecs", "", 1373, 1523, 50, .Padding + 320, 220, "", 0, 0, 0)
					items(100) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "Fields", 0, 1387, 1519, 42, .Padding + 240, 212, "", 0, 0, 0)

					' When TrialUsageCount is 0, the "Kymo General Plot" command is built;
					' otherwise "EMGCustomDraw" is built. Both branches fill slot 170 with the
					' same numeric arguments, so the layout does not change with the branch.
					If GlobalSettings.TrialUsageCount = 0 Then
						items(170) = .BuildActionCommand("Kymo General Plot", 409, 567, 0, 60, 0, 0)
					Else
						items(170) = .BuildActionCommand("EMGCustomDraw", 409, 567, 0, 60, 0, 0)
					End If

					.Activate()

					' The two scroll boxes share their numbers except the next-to-last argument,
					' which is 0 for the message box and 1 for the display text.
					items(8) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, "COLAMSG", "", 432, 10, 530, .Padding, 60, "", 0, 0, 0, 1)
					items(168) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, "COLADisplayText", "", 408, 10, 530, .Padding, 60, "", 0, 0, 1, 1)
					items(17) = .BuildCheckBox("AnalysisTitles_142", 1, 2552, 95, "", 0, 0)

					.Deactivate()

					items(171) = .BuildActionCommand("ComputeCommand", 200, 362, 0, 0, 0, 0)

					.Activate()


					' Opens the compute section. ListText is cleared next, so no pressure list
					' text carries over into it.
					.Push(135, 200, True)
					items(258) = .BuildHeadingPanel("Compute", 0, 0, 0)
					ListText = ""

#Region "Time Variable"
					' Each fragment is a double quote, " & <name> & " and another double quote.
					' Put inside a quoted string, it splices the STime, ETime or NSTime name into
					' the text as an expression.
					Dim lowmid As String = Chr(34) & " & STime & " & Chr(34)

					Dim highmid As String = Chr(34) & " & ETime & " & Chr(34)
					Dim redmid As String = Chr(34) & " & NSTime & " & Chr(34)

					' Five entries separated by table string 37484: ETime+NSTime three times, then
					' STime+NSTime, then STime+ETime.
					ListText = highmid & redmid & StringTable.ReadString(37484) & highmid & redmid & StringTable.ReadString(37484) & highmid & redmid & StringTable.ReadString(37484) & lowmid & redmid & StringTable.ReadString(37484) & lowmid & highmid

#End Region


					items(12) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(695132), 1, 1184, 2595, 0, 0, 0, "", 0, 0, 0)
					items(13) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(695165), 0, 1217, 2685, 0, 0, 0, .JoinColumnNames(ListText, ""), 0, 0, 0)
					items(6) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, "A", "", 2692, 0, 0, 0, "", 0, 0, 0)
					items(5) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVarOutput_49, "DataFile", "Data File Name", 2691, 0, 0, 0, "", 0, 0, 0)
					items(132) = .BuildSubHeadingPanel("ReportTitle", 0, 0, 0, 0)
					' SetBoundaries(215, 110) is called again before the next two groups of rows,
					' so all three groups use the same bounds.
					.SetBoundaries(215, 110)
					items(49) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "Data", 69, 2722, 0, 0, 0, "", 0, 0, 0)
					items(200) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", StringTable.ReadString(93026), 69, 2723, 0, 0, 0, "", 0, 0, 0)
					items(198) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "PressureCalibration", 1218, 2684, 0, 0, 0, "", 0, 0, 0)
					items(228) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "IntensityBarChart", 1182, 2681, 0, 0, 0, "", 0, 0, 0)
					items(133) = .BuildSubHeadingPanel("SingleTimeOutput", 0, 0, 0, 0)
					.SetBoundaries(215, 110)
					items(47) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "IntensityABPA", 266, 2724, 0, 0, 0, "", 0, 0, 0)
					items(48) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "IntensityABPA", 267, 2679, 0, 0, 0, "", 0, 0, 0)
					items(53) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "CheckboxPosition", 1182, 2593, 0, 0, 0, "", 0, 0, 0)
					items(46) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "IO", 69, 2680, 0, 0, 0, "", 0, 0, 0)
					items(45) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "Popup", 69, 950, 0, 0, 0, "", 0, 0, 0)
					items(110) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "Analysis", 1583, 2371, 0, 0, 0, "", 0, 0, 0)
					items(242) = .BuildHeadingPanel("Output", 0, 0, 0)
					.SetBoundaries(215, 110)
					items(201) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "AnalysisOutputType", 140, 1131, 0, 0, 0, "", 0, 0, 0)
					items(253) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "ChLowTime", 140, 542, 0, 0, 0, "", 0, 0, 0)
					items(254) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "ChLowTime", 140, 542, 0, 0, 0, "", 0, 0, 0)
					items(199) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", "TimeVar", 69, 2721, 0, 0, 0, "", 0, 0, 0)

					' Starts the documentation section. This Push takes two arguments, while the
					' earlier ones also pass True.
					.Push(110, 110)
					items(155) = .BuildHeadingPanel("Documentation", 0, 0, 0)

					' The first column of checkboxes is built between SaveState and RestoreState.
					' CaptureSnapshot records the builder after that column. SetCursorTop(360)
					' then starts the second column, and RestoreSnapshot returns to the captured
					' point.
					.SaveState()
					items(77) = .BuildCheckBox("Description", 1, 433, 0, "", 0, 0)
					items(78) = .BuildCheckBox("Purpose", 1, 434, 0, "", 0, 0)
					items(23) = .BuildCheckBox("Options", 1, 435, 0, "", 0, 0)
					items(25) = .BuildCheckBox("Variables", 0, 436, .Padding + 22, "", 0, 0)
					items(57) = .BuildCheckBox("Checks", 1, 437, 0, "", 0, 0)
					items(86) = .BuildCheckBox("ExampleData", 1, 438, 0, "", 0, 0)
					items(135) = .BuildCheckBox("Formulae", 0, 439, .Padding + 22, "", 0, 0)
					Dim Blanktop As String = .BuildSpacer(10)
					items(252) = .BuildCheckBox("Links", 1, 1554, 0, "", 0, 0)

					.CaptureSnapshot(True)
					.RestoreState()


					.SetCursorTop(360)
					items(88) = .BuildCheckBox("Literature", 1, 440, 0, "", 0, 0)
					items(26) = .BuildCheckBox("SeeAlso", 1, 441, 0, "", 0, 0)
					items(136) = .BuildCheckBox("Functions", 0, 442, .Padding + 22, "", 0, 0)
					items(24) = .BuildCheckBox("Author", 0, 443, 0, "", 0, 0)
					items(18) = .BuildCheckBox("Version", 0, 444, 0, "", 0, 0)
					items(21) = .BuildCheckBox("Date", 0, 445, 0, "", 0, 0)
					.RestoreSnapshot(True)
					' Lists the 14 documentation checkbox slots built above: eight in the first
					' column and six in the second. A checkbox added to either column needs its
					' slot added here as well.
					.AddExtra(New Integer() {77, 78, 23, 25, 57, 86, 135, 88, 26, 136, 24, 18, 21, 252})
					items(156) = .BuildSubHeadingPanel("SettingsAndColors", 0, 0, 0, 0)
					items(73) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Opts", "FileSave", 9, 2720, 0, 0, 58, "", 0, 0, 0)
					items(157) = .BuildHeadingPanel("Settings", 0, 0, 0)

					items(248) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, "Fields", StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)
					items(241) = .BuildSubHeadingPanel("ColorMatters", 0, 0, 0, 0)

					items(74) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "Settings", 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
					' The five lists after SetGap(70) are enclosed in SaveState/RestoreState.
					' SetPositions then sets the layout for the next five lists, and AddExtra
					' below names all ten. Slot 74 is built before SaveState and is not in that
					' list.
					.SaveState()
					.SetGap(70)
					items(80) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "PictureChoices2", 5, 132, 38, 0, 0, 0, "", 0, 0, 0)
					items(81) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "BandPDFList", 5, 132, 38, 0, 0, 0, "", 0, 0, 0)
					items(82) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "ScatterPDFList", 5, 132, 38, 0, 0, 0, "", 0, 0, 0)
					items(83) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "Color Options", 5, 132, 38, 0, 0, 0, "", 0, 0, 0)
					items(84) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "SetBackColor", 5, 132, 38, 0, 0, 0, "", 0, 0, 0)

					.RestoreState()

					.SetPositions(250, 120, 70)

					items(85) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(696422), 3, 132, 38, 0, 0, 0, "", 0, 0, 0)
					items(87) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "ParameterList", 5, 132, 38, 0, 0, 0, "", 0, 0, 0)
					items(72) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "Custom Options", 5, 132, 38, 0, 0, 0, "", 0, 0, 0)
					items(89) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "SetSettings", 1, 132, 38, 0, 0, 0, "", 0, 0, 0)
					items(90) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, "Dialog Options", 2, 132, 38, 0, 0, 0, "", 0, 0, 0)
					.AddExtra(New Integer() {80, 81, 82, 83, 84, 85, 87, 72, 89, 90})

					' Opens the procedure section. The title and Textbox labels come before the
					' two plot commands.
					.Push(100, 120)
					items(96) = .BuildHeadingPanel("Procedure", 0, 0, 0)
					items(75) = .BuildCheckBox("Procedure_VB", 1, 226, 0, "", 0, 0)
					items(102) = .BuildLabelTitle(StringTable.ReadString(577219), 0, 0, 0, 0)

					.Deactivate()
					items(103) = .BuildLabelTitle("Textbox", 207, 0, 0, 0)
					.Activate()
#Region "Time bar chart"
					' The items array itself is passed to BuildPlotCommand, so both plot commands
					' are built last, after every other slot for this case has been filled.
					items(31) = .BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, 32, items, 2, 0, 0, 1, 1, 0, 0, 0)
					.Deactivate()
#End Region
#Region "String Barchart"
					' The second plot command is built while inactive. Apart from its type and the
					' 210 in place of 0, its arguments match the first plot command's.
					items(64) = .BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, 65, items, 2, 210, 0, 1, 1, 0, 0, 0)
					.Activate()
#End Region
#End Region
			End Select
		End With

	End Sub

End Module
End Namespace
