' Turns raw cell values and variable settings into display text for reports. Per-variable settings
' come from GetActiveCellValue, keyed by a SettingKey and a variable number. FormatValue is the
' hub. The overloads that take a variable number build a temporary FactorType from GetDataType and
' GetValueLabelText, then delegate to the factor-based version. InitializeFactors fills factor
' arrays the same way. ParseDataType and DataTypeToString map between raw input or text and
' Values.DataKind. The two label builders collect one text per column, indexed 1 to
' GlobalSettings.FirstRowIndex, and pass them to BuildColumnLabels.
Namespace Reporting
Partial Module ProcDataHelpers

	''' <summary>
	''' A positive variable number reads the kind stored under SettingKey.Two for that variable; any
	''' other number is not looked up and yields Primary.
	''' </summary>
	Public Function GetDataType(ByRef varNo As Integer) As Values.DataKind
		If varNo > 0 Then
			GetDataType = CType(GetActiveCellValue(AppEnums.SettingKey.Two, varNo), Values.DataKind)
		Else
			GetDataType = Values.DataKind.Primary
		End If

	End Function

	''' <summary>
	''' Style picks the output. Style 0 and unknown styles give the formatted value. Style 1 gives
	''' the factor's label, falling back to the formatted value. Style 2 combines label and value,
	''' ordered by position. For example, with label "Yes" for value 3, position 0 gives "3",
	''' separator, "Yes", and position 1 gives "Yes", separator, "3". labelOut is cleared first, so
	''' it holds a label only after style 2 with position -1.
	''' </summary>
	Public Function FormatValue(ByRef value As Object, ByRef factor As Factors.FactorType, ByRef style As Integer, ByRef position As Integer, ByRef emptyText As String, ByRef labelOut As Object) As String
		labelOut = ""

		' The comparison is guarded by IsNumeric so text values are not compared with a number.
		' Because value is ByRef, the caller's variable is blanked as well.
		If IsNumeric(value) Then
			If value = -1.7E+308 Then value = ""
		End If

		' Empty values, including those blanked above, return emptyText as is, with no formatting
		' or label lookup.
		If CStr(value) = "" Then
			FormatValue = emptyText
		Else
			Select Case style
				Case 0
					FormatValue = CStr(ListSamples.FormatByVariantType(value, factor.Var.Format, factor.Var.DataType))

				Case 1
					FormatValue = CStr(LabelFormatter.GetFactorLabel(value, factor))

					If FormatValue = "" Then
						FormatValue = CStr(ListSamples.FormatByVariantType(value, factor.Var.Format, factor.Var.DataType))
					End If

				Case 2
					FormatValue = CStr(LabelFormatter.GetFactorLabel(value, factor))

					If FormatValue = "" Then
						FormatValue = CStr(ListSamples.FormatByVariantType(value, factor.Var.Format, factor.Var.DataType))
						' With no label there is nothing to combine, so position is ignored and
						' labelOut stays "".
						Exit Function
					End If

					Dim valueText As String = CStr(ListSamples.FormatByVariantType(value, factor.Var.Format, factor.Var.DataType))

					Select Case position
						Case -1
							labelOut = FormatValue
							FormatValue = valueText

						Case 0
							FormatValue = valueText & StringTable.ReadString(50523) & FormatValue

						Case Else
							FormatValue = FormatValue & StringTable.ReadString(50523) & valueText
					End Select

				Case Else
					FormatValue = CStr(ListSamples.FormatByVariantType(value, factor.Var.Format, factor.Var.DataType))
			End Select
		End If

	End Function

	''' <summary>
	''' The style comes from GlobalSettings.SecondaryFontInfo, with position 0 and an empty
	''' emptyText.
	''' </summary>
	Public Function FormatValue(ByRef value As Object, ByRef factor As Factors.FactorType) As String
		Return FormatValue(value, factor, GlobalSettings.SecondaryFontInfo, 0, "", "")
	End Function

	''' <summary>
	''' For a variable number of zero or less, no factor is built and the raw value's ToString is
	''' returned, skipping emptyText and style handling.
	''' </summary>
	Public Function FormatValue(ByRef value As Object, ByRef varNo As Integer, ByRef style As Integer, ByRef position As Integer, ByRef emptyText As String, ByRef labelOut As Object) As String
		If varNo > 0 Then
			Dim factor As New Factors.FactorType
			factor.Var.VarNo = varNo
			factor.Var.DataType = GetDataType(varNo)
			factor.Var.Format = GetValueLabelText(varNo)
			Return FormatValue(value, factor, style, position, emptyText, labelOut)
		Else
			Return value.ToString
		End If

	End Function

	Public Function FormatValue(ByRef value As Object, ByRef varNo As Integer) As String
		Return FormatValue(value, varNo, GlobalSettings.SecondaryFontInfo, 0, "", "")
	End Function

	Public Function FormatValueObject(ByRef value As Object, ByRef factor As Factors.FactorType, ByRef style As Integer, ByRef position As Integer, ByRef emptyText As String, ByRef labelOut As Object) As Object

		FormatValueObject = FormatValue(value, factor, style, position, emptyText, labelOut)

	End Function

	''' <summary>
	''' Rereads the factor's variable settings through ReadDataType.
	''' </summary>
	Public Sub ResetVariable(ByRef factor As Factors.FactorType)

		ReadDataType(factor.Var)

	End Sub

	''' <summary>
	''' Parses spec into column indices for one matrix row. The loop bound is read from counts(row)
	''' after the parse call, which receives it ByRef. Column 0 is never written.
	''' </summary>
	Public Sub FillValueMatrix(ByRef row As Integer, ByRef spec As String, ByRef counts As Integer(), ByRef matrix As Integer(,))
		Dim col As Integer
		Dim upper As Integer
		Dim indices(0) As Integer
		Dim status As Integer = 0

		Call SpecParser.ParseIndexList(status, CStr(spec), GlobalSettings.FirstRowIndex, counts(row), indices, False, "")

		For col = 1 To counts(row)

			upper = UBound(matrix, 2)

			' ReDim Preserve may only resize the last dimension, so only the column count grows,
			' to counts(row), and the existing rows are kept.
			If col > upper Then
				ReDim Preserve matrix(UBound(matrix, 1), counts(row))
			End If

			matrix(row, col) = indices(col)

		Next col

	End Sub

	''' <summary>
	''' Uses the item text itself as emptyText. The factor gets defaults from
	''' CellClassifier.SetFactorDefaults rather than the settings lookups used by FormatValue.
	''' </summary>
	Public Sub BuildLabelArray(ByRef varNo As Integer, ByRef style As Integer, ByRef count As Integer, ByRef items() As String, ByRef labels() As String)
		Dim index As Integer
		ReDim labels(count)

		Dim labelOut As Object
		Dim factor As New Factors.FactorType
		factor.Var.VarNo = varNo
		Call CellClassifier.SetFactorDefaults(factor)

		For index = 1 To count

			labels(index) = FormatValue(items(index), factor, style, 0, items(index), labelOut)

		Next index

	End Sub

	''' <summary>
	''' Parses varList into variable numbers and count. A count of zero leaves factorList as it was.
	''' The constant is applied only when nonzero, and the power only when positive.
	''' </summary>
	Public Sub InitializeFactors(ByRef varList As Object, ByRef constant As Object, ByRef power As Object, ByRef count As Integer, ByRef factorList() As Factors.FactorType)
		Dim index As Integer
		Dim varNos(0) As Integer
		Dim addConstant As Double
		Dim powerTrans As Integer


		Call SpecParser.ParseIndexList(0, varList, GlobalSettings.FirstRowIndex, count, varNos, False, "")

		If SpecialFunctions.ToDouble2(constant) <> 0 Then
			addConstant = SpecialFunctions.ToDouble2(constant)
		End If

		If SpecialFunctions.ToDouble2(power) > 0 Then powerTrans = power

		If count > 0 Then

			ReDim factorList(count)

			For index = 1 To count

				factorList(index).Var.VarNo = varNos(index)
				factorList(index).Var.DataType = GetDataType(varNos(index))
				factorList(index).Var.Format = GetValueLabelText(varNos(index))
				' VarName is built from the constant and power before VarNameLabel, which reads
				' the whole factor, including VarName.
				factorList(index).VarName = FormatValueLabel(0, addConstant, powerTrans, factorList(index).Var.VarNo)
				factorList(index).VarLabel = GetLabelText(factorList(index).Var.VarNo)
				factorList(index).VarNameLabel = GetVarDisplayName(factorList(index), GlobalSettings.PrimaryFontInfo, 0)
				ParseValueOrder(factorList(index).Var)

				If SpecialFunctions.ToDouble2(power) > 0 Then factorList(index).Var.powertrans = powerTrans
				If SpecialFunctions.ToDouble2(constant) <> 0 Then factorList(index).Var.addconstant = addConstant

			Next index

		End If

	End Sub

	''' <summary>
	''' The search uppercases and trims only the input, so it matches only RowNames entries stored
	''' in that form. It returns 0 when nothing matches.
	''' </summary>
	Public Function FindVariableIndex(ByVal name As String) As Integer
		Dim index As Integer

		name = Trim(UCase(name))
		FindVariableIndex = 0

		For index = 1 To GlobalSettings.FirstRowIndex

			If name = GlobalSettings.RowNames(index) Then
				FindVariableIndex = index
				Exit For
			End If

		Next index

	End Function

	''' <summary>
	''' Builds ValOrder from the SettingKey.Five text, trimming each part and skipping blank ones.
	''' For example, parts "a", "", "b" give ValOrder(1)="a", ValOrder(2)="b" and an upper bound of
	''' 2. Empty setting text leaves ValOrder unchanged.
	''' </summary>
	Public Sub ParseValueOrder(ByRef variable As Values.ValueType)
		Dim orderText As String
		Dim parts(0) As String
		Dim index As Integer
		Dim count As Integer
		Dim kept As Integer

		orderText = CStr(GetActiveCellValue(AppEnums.SettingKey.Five, variable.VarNo))

		If orderText <> "" Then
			Call SpecParser.SplitNested(orderText, count, parts)

			ReDim variable.ValOrder(count)

			For index = 1 To count
				If parts(index) <> "" Then

					kept = kept + 1
					variable.ValOrder(kept) = Trim(parts(index))

				End If
			Next index

			ReDim Preserve variable.ValOrder(kept)
		End If
	End Sub

	Public Function ToDataType(ByVal index As Integer) As Values.DataKind
		ToDataType = GlobalSettings.ProcedureRecords(index)
	End Function

	''' <summary>
	''' Numbers are matched against the Secondary and Tertiary enum values, and any other number
	''' gives Primary. Text is uppercased and compared with string-table entries; anything unmatched
	''' gives Primary.
	''' </summary>
	Public Function ParseDataType(ByVal value As Object) As Values.DataKind
		Dim text As String
		Dim number As Object

		If IsNumeric(value) Then
			number = value

			If number = Values.DataKind.Secondary Then
				ParseDataType = Values.DataKind.Secondary
				Exit Function

			ElseIf number = Values.DataKind.Tertiary Then
				ParseDataType = Values.DataKind.Tertiary
				Exit Function
			End If

			ParseDataType = Values.DataKind.Primary
			Exit Function
		End If

		text = CStr(value)

		Select Case UCase(text)

			Case StringTable.ReadString(306726), StringTable.ReadString(533104), StringTable.ReadString(2962), StringTable.ReadString(1442125), StringTable.ReadString(533104)
				ParseDataType = Values.DataKind.Secondary

			Case StringTable.ReadString(2885), StringTable.ReadString(1442136), StringTable.ReadString(1442141), StringTable.ReadString(1442150), StringTable.ReadString(1442167), StringTable.ReadString(1442186), StringTable.ReadString(1442209), StringTable.ReadString(1442230), StringTable.ReadString(1442251), StringTable.ReadString(1442260), StringTable.ReadString(1442283), StringTable.ReadString(1442302), StringTable.ReadString(1442323)
				ParseDataType = Values.DataKind.Tertiary

			Case Else
				ParseDataType = Values.DataKind.Primary
		End Select

	End Function

	''' <summary>
	''' Kinds other than Secondary and Tertiary all map to the Primary text.
	''' </summary>
	Public Function DataTypeToString(ByVal kind As Values.DataKind) As String

		Select Case kind

			Case Values.DataKind.Secondary
				Return StringTable.ReadString(45512)

			Case Values.DataKind.Tertiary
				Return StringTable.ReadString(434247)

			Case Else
				Return StringTable.ReadString(24607)

		End Select

	End Function

	''' <summary>
	''' Zero and Twenty leave every column label empty. Two shows each column's data kind name. Any
	''' other key shows the column's non-empty setting text, cut to 30 characters and wrapped in
	''' string-table prefix and suffix text.
	''' </summary>
	Friend Sub BuildValueLabels(ByRef names() As String, ByRef labels() As String, ByVal withSeparator As Boolean, ByVal key As AppEnums.SettingKey)
		Dim separator As String
		Dim index As Integer
		Dim column As Integer
		Dim columnLabels(GlobalSettings.FirstRowIndex) As String

		If withSeparator Then
			separator = StringTable.ReadString(50523)
		Else
			separator = ""
		End If

		Select Case key

			Case AppEnums.SettingKey.Zero, AppEnums.SettingKey.Twenty
				' NA

			Case AppEnums.SettingKey.Two

				For index = 1 To GlobalSettings.FirstRowIndex
					columnLabels(index) = DataTypeToString(CType(GetActiveCellValue(key, index), Values.DataKind))
				Next index

			Case Else

				For column = 1 To GlobalSettings.FirstRowIndex
					Dim cellText As String
					cellText = CStr(GetActiveCellValue(key, column))

					If cellText <> "" Then
						columnLabels(column) = StringTable.ReadString(1241052) & ChartHelpers.TruncateWithEllipsis(cellText, 30) & StringTable.ReadString(279562)
					End If
				Next

		End Select

		Call BuildColumnLabels(names, labels, columnLabels, separator, key)
	End Sub

	''' <summary>
	''' Conditions of List kind are skipped. The others append their text, each after
	''' Values.SecondaryText, to the label of the column their variable name resolves to. A name
	''' that is not found resolves to slot 0, which the loop below never reads.
	''' </summary>
	Friend Sub BuildFilterLabels(ByRef names() As String, ByRef labels() As String, ByRef filter As AppEnums.FilterType)
		Dim conditionText As String
		Dim varIndex As Integer
		Dim condIndex As Integer
		Dim column As Integer
		Dim columnLabels(GlobalSettings.FirstRowIndex) As String

		For condIndex = 1 To filter.NumConditions

			With filter.Conditions(condIndex)

				If .ConditionType <> AppEnums.ConditionKind.List Then
					varIndex = FindVariableIndex(.VarName)
					conditionText = FilterEvaluator.BuildConditionText(filter.Conditions(condIndex), AppEnums.EncodingChoice.Ascii)

					If conditionText <> "" Then
						columnLabels(varIndex) = columnLabels(varIndex) & Values.SecondaryText & conditionText
					End If
				End If

			End With

		Next condIndex

		For column = 1 To GlobalSettings.FirstRowIndex

			If columnLabels(column) <> "" Then
				' Drops the first character, where the first appended Values.SecondaryText begins.
				columnLabels(column) = columnLabels(column).Remove(0, 1)
				columnLabels(column) = StringTable.ReadString(1241052) & ChartHelpers.TruncateWithEllipsis(columnLabels(column), 30) & StringTable.ReadString(279562)
			End If

		Next column

		Call BuildColumnLabels(names, labels, columnLabels, StringTable.ReadString(50523), AppEnums.SettingKey.Nine)
	End Sub

End Module
End Namespace
