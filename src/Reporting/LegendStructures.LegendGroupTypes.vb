' Holds the value types for legend layout and label settings in reports, plus a label-substitution
' structure. That structure fills its fields from the string table and from variable metadata on
' the active sheet. LegendGroupType is the building block: LegendBPType holds an array of it, and
' LegendType holds four arrays of it with property aliases over them. Each legend type implements
' ICloneable by copying field by field, with nested text lines and arrays copied through their own
' Clone methods. LegendBPType also has a delimited text form, where Serialize and LoadFromString
' must write and read the same fields in the same order.
Namespace Reporting
Partial Module LegendStructures
#Region "Label Substitutes Type"

	''' <summary>
	''' Used to make substitutions in labels
	''' </summary>
	Partial Public Structure LabelSubstitutesType
		Implements ICloneable

		''' <summary>
		''' Assigns every substitution field from the string table by a fixed id. It reads nothing
		''' else, so calling it again resets these fields to the table's values.
		''' </summary>
		Sub LoadLabels()
			LabelA = StringTable.ReadString(566928)
			LabelB = StringTable.ReadString(566935)
			CaptionLabel = StringTable.ReadString(565694)
			FooterLabel = StringTable.ReadString(566942)
			DateValue = StringTable.ReadString(566949)
			Distribution = StringTable.ReadString(566962)
			EntryLabel = StringTable.ReadString(566991)
			FrameLabel = StringTable.ReadString(566998)
			GroupLabel = StringTable.ReadString(564978)
			GroupValue = StringTable.ReadString(567005)
			HeaderLabel = StringTable.ReadString(567014)
			InfoLabel = StringTable.ReadString(567021)
			ItemLabel = StringTable.ReadString(567028)
			KeyLabel = StringTable.ReadString(567035)
			LabelL = StringTable.ReadString(567042)
			LabelM = StringTable.ReadString(567049)
			MinLabel = StringTable.ReadString(567056)
			MaxLabel = StringTable.ReadString(567065)
			MidX = StringTable.ReadString(567074)
			MidY = StringTable.ReadString(565783)
			Model = StringTable.ReadString(567087)
			LabelN = StringTable.ReadString(567102)
			LabelO = StringTable.ReadString(567109)
			LabelP = StringTable.ReadString(567116)
			LabelQ = StringTable.ReadString(567123)
			LabelR = StringTable.ReadString(567130)
			LabelS = StringTable.ReadString(567137)
			LabelT = StringTable.ReadString(564964)
			TextLabel1 = StringTable.ReadString(567144)
			TextLabel2 = StringTable.ReadString(230843)
			TextLabel3 = StringTable.ReadString(567153)
			TextLabel4 = StringTable.ReadString(567162)
			TimeValue = StringTable.ReadString(567171)
			LabelU = StringTable.ReadString(567184)
			LabelV = StringTable.ReadString(567191)
			LabelW = StringTable.ReadString(567198)
			LabelX = StringTable.ReadString(564971)
			XErr = StringTable.ReadString(567205)
			XVar = StringTable.ReadString(567224)
			LabelY = StringTable.ReadString(207165)
			YErr = StringTable.ReadString(565764)
			YVar = StringTable.ReadString(567249)
			LabelZ = StringTable.ReadString(565078)
			ZErr = StringTable.ReadString(567274)
			ZVar = StringTable.ReadString(567293)
		End Sub

		''' <summary>
		''' Stores the three variable numbers first. For each number above zero, it copies that
		''' variable's data type, resolved value label and format from the active sheet. A number of
		''' zero or less, which is the default, resets that axis to DataKind.Primary with an empty
		''' label and format. For example, LoadVariableInfo(3) fills the X fields from variable 3
		''' and resets Y and Z.
		''' </summary>
		Friend Sub LoadVariableInfo(Optional ByVal XVariableNumber As Integer = 0, Optional ByVal YVariableNumber As Integer = 0, Optional ByVal ZVariableNumber As Integer = 0)
			Dim returnValue As Boolean
			Dim VarInfo As AppEnums.VarInfoType
			Dim VarInfo1 As AppEnums.VarInfoType
			Dim VarInfo2 As AppEnums.VarInfoType
			' Any exception is caught and dropped. Axes handled before the failure keep their new
			' values, and later axes keep whatever they held before the call.
			Try
				XVarNo = XVariableNumber
				YVarNo = YVariableNumber
				ZVarNo = ZVariableNumber

				If XVarNo > 0 Then
					Select Case returnValue
						Case Else
							' The sheet data arrives through the VarInfo argument. XVarValueLabel
							' stores the result of LabelFormatter.ResolveLabelReference, not the
							' raw ValueLabel.
							ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, XVarNo, VarInfo)
							XVarDataType = VarInfo.DataType
							XVarValueLabel = LabelFormatter.ResolveLabelReference(VarInfo.ValueLabel)
							XVarFormat = VarInfo.Format
					End Select
				Else
					' Without an X variable the axis is reset explicitly, so values left from an
					' earlier call do not remain.
					XVarDataType = Values.DataKind.Primary  '2015 OCT 04
					XVarValueLabel = ""
					XVarFormat = ""
				End If

				If YVarNo > 0 Then
					Select Case returnValue
						Case Else
							ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, YVarNo, VarInfo1)
							YVarDataType = VarInfo1.DataType
							YVarValueLabel = LabelFormatter.ResolveLabelReference(VarInfo1.ValueLabel)
							YVarFormat = VarInfo1.Format
					End Select
				Else
					YVarDataType = Values.DataKind.Primary '2015 OCT 04
					YVarValueLabel = ""
					YVarFormat = ""
				End If

				If ZVarNo > 0 Then
					Select Case returnValue
						Case Else
							ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, ZVarNo, VarInfo2)
							ZVarDataType = VarInfo2.DataType
							ZVarValueLabel = LabelFormatter.ResolveLabelReference(VarInfo2.ValueLabel)
							ZVarFormat = VarInfo2.Format
					End Select

				Else
					ZVarDataType = Values.DataKind.Primary '2015 OCT 04
					ZVarValueLabel = ""
					ZVarFormat = ""
				End If

			Catch ex As Exception
			End Try
		End Sub
	End Structure
#End Region


	''' <summary>
	''' Used to hold the legend information for each entry.
	''' </summary>
	<Serializable()>
	Public Structure LegendEntryStructure
#Region "Legend Entry"
		Implements ICloneable
		''' <summary>
		''' Measurements for one legend entry during layout. Every field is a number, so copying the
		''' structure shares no state.
		''' </summary>
		Public Height As Single
		Public TitleHeight As Single
		Public TitleWidth As Single
		Public MaxHeight As Single
		Public MaxTitleHeight As Single
		Public WidthText As Single
		Public WidthSymbol As Single
		Public WidthEntry As Single
		Public Vert As Single
		Public Hort As Single
		Public HortText As Single
		Public HortSymbol As Single
		Public SymbolSpace As Single
		Public VerticalSpace As Integer

		''' <summary>
		''' Copies each field into a new structure and returns it boxed as Object, so callers must
		''' DirectCast it back. Because every field is numeric, the result equals a plain assignment
		''' copy.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim R As LegendEntryStructure
			R.Height = Height
			R.TitleHeight = TitleHeight
			R.TitleWidth = TitleWidth
			R.MaxHeight = maxHeight
			R.MaxTitleHeight = maxTitleHeight
			R.WidthText = WidthText
			R.WidthSymbol = WidthSymbol
			R.WidthEntry = WidthEntry
			R.Vert = Vert
			R.Hort = hort
			R.HortText = HortText
			R.HortSymbol = HortSymbol
			R.SymbolSpace = SymbolSpace
			R.VerticalSpace = VerticalSpace
			Return R
		End Function

#End Region
	End Structure
End Module

#Region "Legend Types"
Partial Module LegendStructures
	''' <summary>
	''' Settings for one legend label group: its text and title lines, Custom and Show flags held as
	''' integers, and measured sizes. It is the element type of every label array in LegendBPType
	''' and LegendType.
	''' </summary>
	<Serializable()>
	Public Structure LegendGroupType
		Implements ICloneable
		Public Version As Integer
		Public TxT As TextLineStructure              'text
		Public Title As TextLineStructure            'Title
		Public CustomFont As Integer
		Public CustomLabel As Integer
		Public CustomLayout As Integer
		Public CustomLength As Integer
		Public CustomSize As Integer
		Public CustomWidth As Integer
		Public CustomTitle As Integer
		Public RefLineLabel As String
		Public NewColumn As Integer
		Public Show As Integer
		Public ShowByGroups As Integer
		Public ShowSymbols As Integer
		Public SymbolSize As Integer
		Public TWidth As Single
		Public THeight As Single
		Public TitleWidth As Single
		Public TitleHeight As Single
		Public Width As Integer
		Public Length As Integer
		Public LabelOrder As Integer
		Public CombiningText As String
		Public LineLength As Single
		Public LineWidth As Single
		Public SymRadius As Single
		Public SymWidth As Single
		Public SymRadiusTrend As Single
		Public ShowVertSpace As Integer
		Public VerticalSpace As Integer
		Public ShowGroup As Boolean
		''' <summary>
		''' Copies every field, but TxT and Title go through their own Clone methods instead of
		''' direct assignment.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim rtn As LegendGroupType
			rtn.Version = Version

			Dim Temp As Object = TxT.Clone()
			Dim TempTxT As TextLineStructure
			' If Clone returns Nothing, TempTxT keeps the default value of its declared type, and
			' that default is what the copy receives.
			If Temp Is Nothing Then
			Else
				TempTxT = DirectCast(Temp, TextLineStructure)
			End If

			rtn.TxT = TempTxT

			Dim Temp2 As Object = Title.Clone()
			Dim TempTitle As TextLineStructure
			If Temp2 Is Nothing Then
			Else
				TempTitle = DirectCast(Temp2, TextLineStructure)
			End If

			rtn.Title = TempTitle

			rtn.CustomFont = CustomFont
			rtn.CustomLabel = CustomLabel
			rtn.CustomLayout = CustomLayout
			rtn.CustomLength = CustomLength
			rtn.CustomSize = CustomSize
			rtn.CustomWidth = CustomWidth
			rtn.CustomTitle = CustomTitle
			' RefLineLabel and CombiningText are strings, which are immutable, so sharing them
			' between source and copy cannot let one change the other.
			rtn.RefLineLabel = RefLineLabel
			rtn.NewColumn = NewColumn
			rtn.Show = Show
			rtn.ShowByGroups = ShowByGroups
			rtn.ShowSymbols = ShowSymbols
			rtn.SymbolSize = SymbolSize
			rtn.TWidth = TWidth
			rtn.THeight = THeight
			rtn.TitleWidth = TitleWidth
			rtn.TitleHeight = TitleHeight
			rtn.Width = Width
			rtn.Length = Length
			rtn.LabelOrder = LabelOrder
			rtn.CombiningText = CombiningText
			rtn.LineLength = LineLength
			rtn.LineWidth = LineWidth
			rtn.SymRadius = SymRadius
			rtn.SymWidth = SymWidth
			rtn.SymRadiusTrend = SymRadiusTrend
			rtn.ShowVertSpace = ShowVertSpace
			rtn.VerticalSpace = VerticalSpace
			rtn.ShowGroup = ShowGroup
			Return rtn
		End Function
	End Structure

	''' <summary>
	''' Mirrors LegendGroupType, except its text line is a TextPieLineStructure and it has no
	''' Version or ShowGroup field. Values of the two types therefore cannot be assigned to each
	''' other.
	''' </summary>
	<Serializable()>
	Public Structure LegendPieLabelGroupType
		Implements ICloneable
		Public TxT As TextPieLineStructure              'text
		Public Title As TextLineStructure            'Title
		Public CustomFont As Integer
		Public CustomLabel As Integer
		Public CustomLayout As Integer
		Public CustomLength As Integer
		Public CustomSize As Integer
		Public CustomWidth As Integer
		Public CustomTitle As Integer
		Public RefLineLabel As String
		Public NewColumn As Integer
		Public Show As Integer
		Public ShowByGroups As Integer
		Public ShowSymbols As Integer
		Public SymbolSize As Integer
		Public TWidth As Single
		Public THeight As Single
		Public TitleWidth As Single
		Public TitleHeight As Single
		Public Width As Integer
		Public Length As Integer
		Public LabelOrder As Integer
		Public CombiningText As String
		Public LineLength As Single
		Public LineWidth As Single
		Public SymRadius As Single
		Public SymWidth As Single
		Public SymRadiusTrend As Single
		Public ShowVertSpace As Integer
		Public VerticalSpace As Integer

		''' <summary>
		''' Clones TxT and Title with the same fallback to the default value when a Clone returns
		''' Nothing, then copies the remaining fields one by one.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim Temp As Object = TxT.Clone()
			Dim TempTxT As TextPieLineStructure
			If Temp Is Nothing Then
			Else
				TempTxT = DirectCast(Temp, TextPieLineStructure)
			End If

			Dim rtn As LegendPieLabelGroupType
			rtn.TxT = TempTxT

			Dim Temp2 As Object = Title.Clone()
			Dim TempTitle As TextLineStructure
			If Temp2 Is Nothing Then
			Else
				TempTitle = DirectCast(Temp2, TextLineStructure)
			End If

			rtn.Title = TempTitle

			rtn.CustomFont = CustomFont
			rtn.CustomLabel = CustomLabel
			rtn.CustomLayout = CustomLayout
			rtn.CustomLength = CustomLength
			rtn.CustomSize = CustomSize
			rtn.CustomWidth = CustomWidth
			rtn.CustomTitle = CustomTitle
			rtn.RefLineLabel = RefLineLabel
			rtn.NewColumn = NewColumn
			rtn.Show = Show
			rtn.ShowByGroups = ShowByGroups
			rtn.ShowSymbols = ShowSymbols
			rtn.SymbolSize = SymbolSize
			rtn.TWidth = TWidth
			rtn.THeight = THeight
			rtn.TitleWidth = TitleWidth
			rtn.TitleHeight = TitleHeight
			rtn.Width = Width
			rtn.Length = Length
			rtn.LabelOrder = LabelOrder
			rtn.CombiningText = CombiningText
			rtn.LineLength = LineLength
			rtn.LineWidth = LineWidth
			rtn.SymRadius = SymRadius
			rtn.SymWidth = SymWidth
			rtn.SymRadiusTrend = SymRadiusTrend
			rtn.ShowVertSpace = ShowVertSpace
			rtn.VerticalSpace = VerticalSpace
			Return rtn
		End Function
	End Structure

	''' <summary>
	''' Label settings with their own label array and segment names, storable as one delimited
	''' string through Serialize and LoadFromString.
	''' </summary>
	<Serializable()>
	Public Structure LegendBPType
		Implements ICloneable
		Public Version As Integer
		Public Active As Integer
		Public LabColorSource As Integer
		Public NumLab As Integer                     'number of labels for the sections
		Public DisplayAs As Integer
		''' <summary>
		''' LoadFromString sizes Lab with ReDim Lab(NumLab), giving indices 0 to NumLab, and
		''' Serialize expects at least that many elements.
		''' </summary>
		Public Lab() As LegendGroupType
		Public SegLabel() As String
		''' <summary>
		''' Clones each Lab element separately so the nested text lines go through their own Clone.
		''' SegLabel uses Array.Clone, a shallow copy that is enough because its elements are
		''' immutable strings. An array that is Nothing stays Nothing in the copy.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim rtn As LegendBPType
			rtn.Version = Version
			rtn.Active = Active
			rtn.LabColorSource = LabColorSource
			rtn.NumLab = NumLab
			rtn.DisplayAs = DisplayAs
			If Not Lab Is Nothing Then
				Dim ub As Integer = Lab.GetUpperBound(0)
				ReDim rtn.Lab(ub)
				For i As Integer = 0 To ub
					rtn.Lab(i) = DirectCast(Lab(i).Clone(), LegendGroupType)
				Next
			End If
			If Not SegLabel Is Nothing Then
				rtn.SegLabel = DirectCast(SegLabel.Clone(), String())
			End If
			Return rtn
		End Function

		''' <summary>
		''' Splits inLine on the localized separator. A small piece count loads built-in defaults;
		''' otherwise fields are read in the exact order Serialize writes them.
		''' </summary>
		Friend Sub LoadFromString(ByVal inLine As String)
			Dim D() As String = {StringTable.ReadString(2962)}
			Dim NumVals As Integer = SeriesModule.SplitByString(inLine, GlobalSettings.LocalizedTextSixtyOne, D)
			' A count of four or less is treated as no stored record, and every field is set to
			' its default instead of being parsed.
			Select Case NumVals
				Case Is <= 4
					Version = 0 ' current version
					Active = 0
					DisplayAs = 0
					LabColorSource = 0
					' With the default of 15, ReDim Lab(15) creates 16 groups, indexed 0 to 15.
					NumLab = 15
					ReDim Lab(NumLab)
					For i As Integer = 0 To NumLab
						With Lab(i)
							' Each default text line is one table string followed by the group's
							' index, so the group at index 3 ends in "3"; all titles share a
							' single table string.
							.TxT.InitPlainText8(1, StringTable.ReadString(567318) & i.ToString)
							.Title.InitPlainText8(1, StringTable.ReadString(29079))
							.TxT.ApplyLayoutPreset(2)
							.Title.ApplyLayoutPreset(2)
							.Show = 1
							.CustomLabel = 0
							.CustomFont = 0
							.CustomWidth = 0
							.CustomLength = 0
							.CustomLayout = 0
							.CustomTitle = 0
							.ShowByGroups = 0
							' Besides Show = 1, SymbolSize = 100 and VerticalSpace = 10 are the
							' only nonzero numeric defaults.
							.SymbolSize = 100
							.LabelOrder = 0
							.CombiningText = StringTable.ReadString(437982)
							.ShowSymbols = 0
							.NewColumn = 0
							.ShowVertSpace = 0
							.VerticalSpace = 10
						End With
					Next
				Case Else
					' s starts at 0 and is increased before every read, so the first field taken
					' is D(1) and D(0) is never read. The header order is Version, Active,
					' DisplayAs, LabColorSource, NumLab.
					Dim s As Integer = 0
					s += 1
					Version = CInt(NumberParser2.ParseNumericText(D(s)))
					s += 1
					Active = CInt(NumberParser2.ParseNumericText(D(s)))
					s += 1
					DisplayAs = CInt(NumberParser2.ParseNumericText(D(s)))
					s += 1
					LabColorSource = CInt(NumberParser2.ParseNumericText(D(s)))
					s += 1
					' NumLab comes from the text, and ReDim Lab(NumLab) creates NumLab + 1 groups,
					' each consuming 16 pieces. For example, NumLab = 1 gives 2 groups: group 0
					' reads D(6) to D(21) and group 1 reads D(22) to D(37).
					NumLab = CInt(NumberParser2.ParseNumericText(D(s)))
					ReDim Lab(NumLab)
					For i As Integer = 0 To NumLab
						With Lab(i)
							s += 1
							' TxT and Title are each rebuilt from a single piece, so their own
							' serialized text must not contain the separator.
							.TxT.Parse(D(s))
							s += 1
							.Title.Parse(D(s))
							s += 1
							.CustomFont = CInt(NumberParser2.ParseNumericText(D(s)))
							s += 1
							.CustomLabel = CInt(NumberParser2.ParseNumericText(D(s)))
							s += 1
							.CustomLayout = CInt(NumberParser2.ParseNumericText(D(s)))
							s += 1
							.CustomSize = CInt(NumberParser2.ParseNumericText(D(s)))
							s += 1
							.CustomTitle = CInt(NumberParser2.ParseNumericText(D(s)))
							s += 1
							.Show = CInt(NumberParser2.ParseNumericText(D(s)))
							s += 1
							.ShowByGroups = CInt(NumberParser2.ParseNumericText(D(s)))
							s += 1
							.LabelOrder = CInt(NumberParser2.ParseNumericText(D(s)))
							s += 1
							' CombiningText is taken as raw text without parsing, so it too must
							' not contain the separator.
							.CombiningText = D(s)
							s += 1
							.ShowSymbols = CInt(NumberParser2.ParseNumericText(D(s)))
							s += 1
							.SymbolSize = CInt(NumberParser2.ParseNumericText(D(s)))
							s += 1
							.NewColumn = CInt(NumberParser2.ParseNumericText(D(s)))
							s += 1
							.ShowVertSpace = CInt(NumberParser2.ParseNumericText(D(s)))
							s += 1
							.VerticalSpace = CInt(NumberParser2.ParseNumericText(D(s)))
							' RefLineLabel is not stored and is reset to empty on every load.
							' Because the ReDim above does not preserve, CustomLength, CustomWidth
							' and the measured sizes stay at their defaults.
							.RefLineLabel = ""
						End With
					Next
			End Select
		End Sub

		''' <summary>
		''' Writes the five header values and then 16 pieces per group, in the order LoadFromString
		''' reads them. For NumLab = 1 that is 5 + 2 × 16 = 37 values.
		''' </summary>
		Friend Function Serialize() As String
			' This must be the same separator LoadFromString splits on; changing only one side
			' breaks the round trip.
			Dim delim As String = GlobalSettings.LocalizedTextSixtyOne ' separator
			Dim rtn As String = Version.ToString
			rtn &= delim & Active.ToString
			rtn &= delim & DisplayAs.ToString
			rtn &= delim & LabColorSource.ToString
			rtn &= delim & NumLab.ToString
			' The loop runs to NumLab, not to Lab's upper bound, so Lab must hold at least NumLab
			' + 1 elements or indexing fails.
			For i As Integer = 0 To NumLab
				With Lab(i)
					rtn &= delim & .TxT.Serialize()
					rtn &= delim & .Title.Serialize()
					rtn &= delim & .CustomFont.ToString
					rtn &= delim & .CustomLabel.ToString
					rtn &= delim & .CustomLayout.ToString
					rtn &= delim & .CustomSize.ToString
					rtn &= delim & .CustomTitle.ToString
					rtn &= delim & .Show.ToString
					rtn &= delim & .ShowByGroups.ToString
					rtn &= delim & .LabelOrder.ToString
					rtn &= delim & .CombiningText
					rtn &= delim & .ShowSymbols.ToString
					rtn &= delim & .SymbolSize.ToString
					rtn &= delim & .NewColumn.ToString
					rtn &= delim & .ShowVertSpace.ToString
					rtn &= delim & .VerticalSpace.ToString
				End With
			Next
			Return rtn
		End Function
	End Structure

	<Serializable()>
	Partial Public Structure LegendType
		Implements ICloneable
		Public Version As Integer
		Public Active As Integer
		''' <summary>
		''' Legend is turned off at the graph level if this is enabled
		''' unless there are multiple groups.
		''' </summary>
		''' <remarks>2008 Oct 23</remarks>
		Public ActiveOnlyIfMultiGroups As Integer
		Public EntryDirection As Integer
		Public EntryOrder() As Integer
		Public Fill As FillStructure
		Public Frame As LineGroupsStructure
		Public FrameAddEnds As LineAddEndsType
		''' <summary>
		''' GroupLabels, SymbolLabels, TextLabels and ValueLabels2 are the storage behind the GLab,
		''' SLab, TLab and VLab properties below.
		''' </summary>
		Public GroupLabels() As LegendGroupType     'Labels for the Groups
		Public GroupOrder() As Integer    'Group
		Public GLabColorSource As Integer
		Public GLabWidthSource As Integer
		Public GLabTextSource As Integer
		Public GLabSymDisplayType As Integer
		Public GLabUseActualSymSize As Integer
		Public GLabLineDisplayType As Integer
		Public GLabLineSymSource As Integer
		Public VertSpacingType As Integer
		Public Height As Integer
		Public Inside As Integer
		Public Label As TextLineStructure
		Public Label2 As TextLineStructure
		Public Left As Integer
		Public MarginInsideBetweenColumns As Integer
		Public MarginInsideBetweenSymText As Integer
		Public Margin() As Integer
		Public MarginInside() As Integer
		Public MarginBetweenRowSections As Integer
		Public MaxTWidth As Single   'The max width of the symbols and the text labels (not including the title)
		Public MaxTHeight As Single  'The max height of the symbol and text labels (not including the title)
		Public MaxBoxHeight As Single
		Public TWidthTitle As Single 'Width and height of the group which includes the symbols, labels and the title.
		Public THeightTitle As Single
		Public NumGLab As Integer
		Public NumGroups As Integer
		Public NumSLab As Integer
		Public NumTLab As Integer
		Public NumVLab As Integer
		Public NumColumns As Integer
		Public NumEntryOrder As Integer
		Public Order As Integer
		Public Position As Integer
		Public ShiftH As Integer
		Public ShiftV As Integer
		Public ShowGroups As Integer
		Public ShowFrame As Integer
		Public ShowFill As Integer
		Public SymbolLabels() As LegendGroupType
		Public SLabColorSource As Integer
		Public SLabDisplayAsSquares As Integer
		Public SLabUseActualSymSize As Integer
		Public SpacingAfter As Integer
		Public SpacingBefore As Integer
		Public TextLabels() As LegendGroupType
		Public TLabColorSource As Integer
		Public TLabDisplayAsSquares As Integer
		Public TLabUseActualSymSize As Integer
		Public TLabWidthSource As Integer
		Public Top As Integer
		Public Transparency As Integer
		Public ValueLabels2() As LegendGroupType
		Public VLabColorSource As Integer
		Public VLabWidthSource As Integer
		Public Width As Integer
		Public NumSections As Integer          'number of sections in the legend box
		Public SectionCount() As Integer   'number of entries in each section of the legend box

		Public VertPosition As Integer
		Public HortPosition As Integer
		Public NumEntries As Integer
		Public EntryId As Integer
		Public Entry() As LegendEntryStructure
		Public Orientation As Integer
		Public ShowLegend As Integer
		Public ShowGroupsInLegend As Boolean

		''' <summary>GroupLabels, as most callers name it (NumGLab counts it).</summary>
		Public Property GLab As LegendGroupType()
			Get
				' Returns the same array reference, so changing an element through GLab changes
				' GroupLabels too. LegendType is a structure, so setting GLab on a copy leaves the
				' original's field unchanged.
				Return GroupLabels
			End Get
			Set(value As LegendGroupType())
				' Replaces the field's array reference rather than copying the contents of value
				' into it.
				GroupLabels = value
			End Set
		End Property

		''' <summary>SymbolLabels, as most callers name it (NumSLab counts it).</summary>
		Public Property SLab As LegendGroupType()
			Get
				' Shares one array with SymbolLabels, exactly as GLab does with GroupLabels.
				Return SymbolLabels
			End Get
			Set(value As LegendGroupType())
				SymbolLabels = value
			End Set
		End Property

		''' <summary>TextLabels, as most callers name it (NumTLab counts it).</summary>
		Public Property TLab As LegendGroupType()
			Get
				Return TextLabels
			End Get
			Set(value As LegendGroupType())
				TextLabels = value
			End Set
		End Property

		''' <summary>ValueLabels2, as most callers name it (NumVLab counts it).</summary>
		Public Property VLab As LegendGroupType()
			Get
				Return ValueLabels2
			End Get
			Set(value As LegendGroupType())
				' Assigning Nothing through VLab also clears ValueLabels2, since both names use
				' one storage field.
				ValueLabels2 = value
			End Set
		End Property
	End Structure
End Module
#End Region
End Namespace
