Namespace Reporting
Partial Module PanelLoader
	' Set up objects on current dialog (panel) based on Spreadsheet row, type, etc.

	Public Sub PopulatePanel(ByRef objects() As Reporting2.PanelObjType, ByRef count As Integer, ByRef panel As ZENDEZO.PanelFrm)

		'Slow part of the code! Called for nearly every opening of a dialog window

		Dim tabIndex As Integer
		Dim fieldIndex As Integer
		Dim tabNumber As Integer

		Dim frm As ZENDEZO.PanelFrm
		frm = panel

		frm.SuppressUpdates = True

		' Every tab is enabled while fields are filled, and all but the active tab are disabled
		' again at the end.
		For tabIndex = 1 To frm.NumTabs
			frm.LayoutPanel1(tabIndex).Enabled = True 'Enable all and disable a few below
		Next tabIndex

		' Input fields
		For fieldIndex = 1 To count
			' An error on one field skips to the next statement, so later fields are still filled.
			On Error Resume Next

			Select Case objects(fieldIndex).Type
				Case 0, 3, 5, 8 To 13, 15, 30 To 33, 49, 99
					If Len(objects(fieldIndex).V(0)) = 0 Then
						frm.Textbox1(fieldIndex).Text = StringTable.ReadString(50523)
						frm.Textbox1(fieldIndex).Text = "" 'Force _Change event 
					Else
						frm.Textbox1(fieldIndex).Text = objects(fieldIndex).V(0)
					End If

				Case 98
					If Len(objects(fieldIndex).V(0)) = 0 Then
						frm.DateTime1(fieldIndex).Value = StringTable.ReadString(50523)
						frm.DateTime1(fieldIndex).Value = ""
					Else
						' The stored value is an OLE Automation date number.
						frm.DateTime1(fieldIndex).Value = Date.FromOADate(objects(fieldIndex).V(0))
					End If

				Case 102
					frm.LoadComboList(fieldIndex, objects(fieldIndex).V(0))

				Case 101
					frm.LoadPanel(fieldIndex, objects(fieldIndex).V(0), True) 'input matrix

				Case 1, 40, 42, 100
					frm.Combobox1(fieldIndex).SelectedIndex = objects(fieldIndex).V(0)

				Case 2, 29
					frm.Checkbox1(fieldIndex).Checked = objects(fieldIndex).V(0)
					' On first load, an unchecked box with children is toggled on and off so its
					' change handler runs and sets the dependent controls.
					If Not panel.IsInitialized Then
						If objects(fieldIndex).NChild > 0 Then
							If Not frm.Checkbox1(fieldIndex).Checked Then
								frm.Checkbox1(fieldIndex).Checked = True
								frm.Checkbox1(fieldIndex).Checked = False
							End If
						End If
					End If

				Case 4, 41, 43 To 45
					If Len(objects(fieldIndex).V(0)) = 0 Then
						'If combo box is not showing then showing it builds the dropdown list
						'If it hasn't been built already then this delay slows down scripts
						'if the combo box is remaining hidden.  
							frm.Combobox1(fieldIndex).Text = StringTable.ReadString(50523)
							frm.Combobox1(fieldIndex).Text = "" 'Force _Change event 
					Else
						' A hidden combo under DPI scaling is shown only while its Text is set,
						' with layout suspended so the form does not reflow.
						If Not (frm.Combobox1(fieldIndex).Visible) And frm.UseDpiScaling Then
							frm.Combobox1(fieldIndex).SuspendLayout()
							frm.Combobox1(fieldIndex).Visible = True
							frm.Combobox1(fieldIndex).Text = objects(fieldIndex).V(0)
							frm.Combobox1(fieldIndex).Visible = False
							frm.Combobox1(fieldIndex).ResumeLayout()
						Else
							frm.Combobox1(fieldIndex).Text = objects(fieldIndex).V(0)
						End If
					End If

				Case 6, 27, 36, 37
					' Tables

				Case 7
					frm.Textbox1(fieldIndex).Text = objects(fieldIndex).V(0)

				Case 14, 21
					frm.Checkbox1(fieldIndex).Checked = objects(fieldIndex).V(0)

				Case 16
				Case 18, 19, 23, 35
				Case 20, 34
					' Set list is called elsewhere

				Case 38
					frm.Checkbox1(fieldIndex).Checked = objects(fieldIndex).V(0)

				Case 25 'Radio boxes 
					' Any nonzero stored value checks the radio button.
					Select Case objects(fieldIndex).V(0)
						Case 0
							frm.RadioButton1(fieldIndex).Checked = False
						Case Else
							frm.RadioButton1(fieldIndex).Checked = True
					End Select

				Case 39
					'Button
					NumberParser2.ResetPanelObject(fieldIndex, objects(fieldIndex), panel)

				Case Else
					'Other types 

			End Select

		Next fieldIndex

		' Update the Num Groups caption in the dialog
		Call ApplyPanelRules(PanelKind.GroupCount, panel.ProcIdNum)

		' Disable other screens than one we copied to
		For tabNumber = 1 To frm.NumTabs
			If tabNumber <> frm.ActiveTabIndex Then
				frm.LayoutPanel1(tabNumber).Enabled = False
			End If
		Next tabNumber

		frm.SuppressUpdates = False

		frm = Nothing

	End Sub

	Public Sub ParseIndexPair(ByRef text As String, ByRef first As Integer, ByRef second As Integer)
		' Used to read AlphaFirstLevels... etc.  If input is just a number, then the second is 0.
		' If input has a second part, then it is returned.
		Dim partCount As Integer
		Dim parts() As String

		partCount = SeriesModule.SplitOnSpaces(text, parts)
		' Parts are 1-based; a single token gives second = 0, and tokens after the second are
		' ignored, e.g. "3 2 9" gives 3 and 2.
		If partCount = 1 Then
			first = CInt(SpecialFunctions.ParseDouble(text))
			second = 0
		Else
			first = CInt(SpecialFunctions.ParseDouble(parts(1)))
			second = CInt(SpecialFunctions.ParseDouble(parts(2)))
		End If

	End Sub

	Public Sub ComplementFractions(ByRef text As String)
		'Converts   .25 to ".75"
		'Converts  .25 Score "" to .75 Score ""
		'There is a spaces around the word Score but the entire word must be given

		Dim k As Integer
		Dim parseErr As Integer
		Dim firstPos As Integer
		Dim secondPos As Integer
		Dim firstErr As Integer
		Dim secondErr As Integer
		Dim firstValue As Double
		Dim secondValue As Double
		Dim partCount As Integer
		Dim values() As Double
		Dim parts() As String

		'Is this a comma separated list
		Dim upperText As String
		upperText = Trim(UCase(text))

		If Len(upperText) = 0 Then Exit Sub

		firstPos = InStr(upperText, StringTable.ReadString(533681), CompareMethod.Binary)

		secondPos = InStr(upperText, StringTable.ReadString(533686), CompareMethod.Binary)
		' In VB, CInt(True) is -1, so Abs turns each match test into a 0 or 1 flag.
		firstPos = Math.Abs(CInt(firstPos > 0))
		secondPos = Math.Abs(CInt(secondPos > 0))
		' Exactly one of the two markers leaves the text unchanged; both must be present or
		' neither.
		If firstPos + secondPos = 1 Then Exit Sub 'If only one is a score There must be both of them are.
		If firstPos + secondPos = 2 Then
			'There is a score and a string

			'Spaces required around Score and the word score must be completely spelled out
			partCount = SeriesModule.SplitOnSpaces(upperText, parts)

			' The scored form must have exactly five tokens, so the markers have to be separate
			' words.
			If Not partCount = 5 Then Exit Sub

			If Trim(parts(2)) = StringTable.ReadString(533686) And Trim(parts(4)) = StringTable.ReadString(533681) Then

				SpecialFunctions.ReadNumber(parts(1), firstValue, firstErr)

				SpecialFunctions.ReadNumber(parts(3), secondValue, secondErr)

				If firstErr + secondErr + k > 0 Then Exit Sub

				' Both values must lie strictly between 0 and 1; anything else leaves the text
				' unchanged.
				If firstValue <= 0 Or firstValue >= 1 Then Exit Sub
				If secondValue <= 0 Or secondValue >= 1 Then Exit Sub

				' The two values swap places as well as being complemented, e.g. ".25 … .4 …"
				' becomes ".6 … .75 …".
				partCount = SeriesModule.SplitOnSpaces(Trim(text), parts)
				parts(1) = CStr(1 - secondValue)
				parts(3) = CStr(1 - firstValue)

				text = parts(1) & StringTable.ReadString(978210) & parts(3) & StringTable.ReadString(1436404) & parts(5)

			End If

		Else

			partCount = SeriesModule.NormalizeAndSplit(upperText, parts)
			If partCount < 1 Then Exit Sub

			ReDim values(partCount)

			For k = 1 To partCount
				'Doesn't do a good job of rounding, but works in all cases here
				SpecialFunctions.ReadNumber(parts(k), values(k), parseErr)
				' The text is only reassigned after every entry parses, so one bad entry leaves
				' the whole list as it was.
				If parseErr = 1 Then Exit Sub

			Next k

			text = ""
			' The list is written back in reverse order with each value complemented, e.g. ".1 .3"
			' becomes ".7 .9".
			For k = partCount To 1 Step -1
				text = text & (1 - values(k)) & StringTable.ReadString(50523)
			Next k
			text = Trim(text)

		End If


	End Sub


	Public Function ApplyLocalSeparator(ByVal text As String) As String
		'If Standard font (invisible marker), change marker so it prints correctly
		If GlobalSettings.PrinterName <> StringTable.ReadString(201514) Then
			Return Replace(text, StringTable.ReadString(201514), GlobalSettings.PrinterName)

		Else
			Return text

		End If

	End Function
	Public Sub SplitEnclosedText(ByVal text As String, ByRef display As String, ByRef plain As String)

		' Only text that both starts and ends with the markers is split; every occurrence of
		' either marker is then removed, and display is left empty.
		If Left(text, 1) = StringTable.ReadString(424612) And Right(text, 1) = StringTable.ReadString(279562) Then

			'Titles have been read in and reversed for right justify.  Need to be turned back on right end for left justify
			display = ""
			plain = Replace(text, StringTable.ReadString(424612), "", 1, -1, CompareMethod.Binary)
			plain = Replace(plain, StringTable.ReadString(279562), "", 1, -1, CompareMethod.Binary)

		Else
			' In this branch plain keeps whatever the caller passed in.
			display = ApplyLocalSeparator(text)

		End If


	End Sub
	Public Sub RenumberVariables(ByVal count As Integer, ByRef objects() As Reporting2.PanelObjType)
		'May now support multiple groups.

		'Search for beta_1, replace with beta1
		Dim searchText As String
		Dim longName As String
		Dim prefix As String
		Dim replacement As String
		Dim k As Integer
		Dim valueIndex As Integer
		Dim digit As Integer
		Dim otherIndex As Integer
		Dim otherDigit As Integer

		'Create replace strings such as Beta_1  and beta_1
		longName = objects(0).V(2)	'Beta
		prefix = objects(0).V(1)	'Beta_

		For k = 1 To count
			Select Case objects(k).Type
				' For these types every value slot from 0 to Nd is rewritten, whatever its type.
				Case 46 To 48, 50, 52 To 54, 56 To 75, 77 To 86, 94 To 96, 103 To 109
					For valueIndex = 0 To objects(k).Nd
						If InStr(objects(k).V(valueIndex), prefix) > 0 Then
							' Digits 0 to 9 are tried in turn, and the loop stops as soon as no
							' prefix remains.
							For digit = 0 To 9
								searchText = prefix & digit
								replacement = GlobalSettings.PrinterName & digit
								'These are replace strings, not original data
								objects(k).V(valueIndex) = Replace(objects(k).V(valueIndex), searchText, replacement)

								If InStr(objects(k).V(valueIndex), prefix) = 0 Then Exit For
							Next
						End If
					Next valueIndex

				' Type 102 is left untouched.
				Case 102
				Case Else
					For otherIndex = 0 To objects(k).Nd
						' Other types only have their string values rewritten.
						If VarType(objects(k).V(otherIndex)) = VariantType.String Then
							If InStr(objects(k).V(otherIndex), prefix) > 0 Then
								'The replace below is for Beta_0, changing it to "Com" otherwise it converts to Beta0
								objects(k).V(otherIndex) = Replace(objects(k).V(otherIndex), longName, StringTable.ReadString(534395))
								For otherDigit = 0 To 9
									searchText = prefix & otherDigit
									replacement = GlobalSettings.PrinterName & otherDigit
									'These are replace strings, not original data
									objects(k).V(otherIndex) = Replace(objects(k).V(otherIndex), searchText, replacement)
									If InStr(objects(k).V(otherIndex), prefix) = 0 Then Exit For
								Next 'otherDigit
								'Add back the Beta long form replaced above
								objects(k).V(otherIndex) = Replace(objects(k).V(otherIndex), StringTable.ReadString(534395), Values.PrimaryText)
							End If
						End If
					Next otherIndex
			End Select
		Next k

	End Sub
	Public Function GetStatusColor(ByVal code As Integer) As Color
		'This function creates a color for each number.
		Dim result As Color = Color.Black
		Select Case code

			Case 101
				result = Color.Brown
			Case 201
				result = Color.Brown
			Case 109
				result = Color.Blue
			Case 209
				result = Color.Blue
			Case 110
				result = Color.Green
			Case 210
				result = Color.Green
			Case 111
				result = Color.Purple
			Case 211
				result = Color.Purple
			Case 112
				result = Color.Red
			Case 212
				result = Color.Red
			Case 113
				result = Color.Orange
			Case 213
				result = Color.Orange
			Case 114
				result = Color.LightGray 'Light Grey
			Case 214
				result = Color.LightGray
			Case 215
				result = Color.FromArgb(38, 89, 158)
			Case 115
				result = Color.DarkRed
			Case 216
				result = Color.DarkRed
			Case 217
				result = Color.DarkGreen
			Case 118
				result = Color.Gray
			Case 119
				result = Color.FromArgb(100, 100, 100)

		End Select

		Return result

	End Function

	Public Sub NormalizeSeparator(ByRef text As String)
		'Used for data put directly visible grid and not stored in GridData, only in Visible Grid.
		'If the string is Nothing set it to ""

		If GlobalSettings.PrinterName <> StringTable.ReadString(201514) Then
			If text <> "" Then text = Replace(text, StringTable.ReadString(201514), GlobalSettings.PrinterName)

		End If

		' A Nothing text skips the Replace above and comes back as an empty string.
		If IsNothing(text) Then text = ""

	End Sub

	Friend Sub LoadTableData(ByVal text As String, ByRef state As OutputState, Optional ByVal skipBetas As Boolean = False)

		'Declare input objects

		Dim parts(0) As String
		Dim items(0) As String
		Dim col As Integer

		Dim partSeparator As String = StringTable.ReadString(293506)
		Dim itemSeparator As String = StringTable.ReadString(293509)

		Try
			'Initialize screen field
			If Len(text) > 0 Then

				' Read size
				' The format for the string is
				' "Number of Rows=Value"+itemSeparator+"Number of Columns"+itemSeparator+"Matrix Elements"


				Dim partCount As Integer	'Number of strings found
				' Parts are 1-based: rows, columns, matrix items, non-zero count, then index/value
				' pairs.
				partCount = SeriesModule.SplitByAnyChar(text, partSeparator, parts)

				' Each non-zero index read below must be no more than VariableCount + 1, or the
				' Catch resets the matrix.
				If Not skipBetas Then ReDim state.BetaValues(state.VariableCount + 1)

				state.RowCount = 0
				state.ColumnCount = 0

				' A non-numeric size throws on conversion and ends in the Catch.
				If partCount >= 1 Then state.RowCount = parts(1)
				If partCount >= 2 Then state.ColumnCount = parts(2)

				'Dimension matrix to the size read above.
				'May produce a blank dialog box window if there is an error.  Sorry.
				state.Matrix = New String(state.RowCount, state.ColumnCount) {}

				If partCount >= 3 Then
					If state.ColumnCount > 0 Then
						If state.RowCount > 0 Then
							Dim itemCount As Integer	'# of numbers
							Dim itemIndex As Integer	'#of strings
							Dim row As Integer	'Vector Row number

							row = 1 'Vector Row number
							col = 0	'Vector Column number

							itemCount = SeriesModule.SplitByAnyChar(parts(3), itemSeparator, items)
							' Items fill the matrix row by row; with 2 columns, items a b c go to
							' (1,1), (1,2), (2,1). More items than rows × columns go out of range
							' and end in the Catch.
							For itemIndex = 1 To itemCount
								col = col + 1
								If col > state.ColumnCount Then
									row = row + 1
									col = 1
								End If
								' Numeric items are stored as CDbl's text, so "0.50" is kept as
								' "0.5".
								If IsNumeric(items(itemIndex)) Then
									state.Matrix(row, col) = CStr(CDbl(items(itemIndex)))
								Else
									state.Matrix(row, col) = items(itemIndex)
								End If
							Next itemIndex
						End If
					End If
				End If

				If Not skipBetas Then
					state.NonZeroCount = 0
					If partCount >= 4 Then state.NonZeroCount = parts(4) 'since the value for 'number of non-zero Beta values' has to be calculated in the analysis of the RScript command, more memory will be needed in this function
					ReDim state.NonZeroIndex(state.NonZeroCount)
					ReDim state.NonZeroValue(state.NonZeroCount)
					If partCount >= 5 Then
						If state.NonZeroCount > 0 Then
							Dim pairCount As Integer	'# of numbers
							Dim pairIndex As Integer	'#of strings

							pairCount = SeriesModule.SplitByAnyChar(parts(5), itemSeparator, items)
							col = 0

							' Items are read as index/value pairs, e.g. "3 0.5" sets BetaValues(3)
							' = 0.5. An odd item count goes out of range and ends in the Catch.
							For pairIndex = 1 To pairCount Step 2
								col = col + 1
								state.NonZeroIndex(col) = CInt(items(pairIndex))
								state.NonZeroValue(col) = CSng(items(pairIndex + 1))
								state.BetaValues(state.NonZeroIndex(col)) = state.NonZeroValue(col)
							Next pairIndex
						End If
					End If
				End If
			Else
				' Empty text gives a 1×1 matrix with zero sizes and leaves the Beta arrays
				' untouched.
				state.RowCount = 0
				state.ColumnCount = 0
				state.Matrix = New String(0, 0) {}
			End If

		Catch ex As Exception
			' Any failure resets the matrix to the empty form, but Beta arrays filled before the
			' error keep their values.
			state.RowCount = 0
			state.ColumnCount = 0
			state.Matrix = New String(0, 0) {}
		End Try

	End Sub



End Module
End Namespace
