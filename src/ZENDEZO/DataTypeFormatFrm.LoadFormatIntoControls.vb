' Sorts the current variable's stored format string into one of the dialog's format categories and
' sets the matching list, radio, check, spin and text controls. For the Primary kind the format is
' split into at most two sections. A category is confirmed by rebuilding the format from the
' options it detected and comparing the result with the original. Any mismatch falls back to the
' custom entry, which holds the raw text. For the Tertiary kind the format is looked up in a fixed
' table, then in three sample lists loaded one after another into the date list view.
#Region "Imports"
Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class DataTypeFormatFrm
	Inherits Form

#Region "Members"

#End Region
	''' <summary>
	''' Reads _currentVarInfo and writes only control state. Secondary formats and unknown kinds
	''' leave every control as it is.
	''' </summary>
	Private Sub LoadFormatIntoControls()

		Dim Option1 As Integer
		Dim Pointer As Integer
		Dim IPart As Integer
		Dim Temp As String
		Dim Found As Boolean
		Dim Str As String
		Dim StrPart(), NumPart(), DateParts() As String
		Dim NoSpace As Boolean
		Dim Minus As Boolean
		Dim Format As String
		Dim LII As ListViewItem
		Dim X As Object
		Dim LHidden As Boolean
		Dim furniture As Boolean
		Dim FI As Object
		Dim PI As Integer
		Dim LStars As Boolean
		Dim D_FI As String
		Dim Index As Integer
		Dim LFormatted As Boolean
		Dim LRight As Boolean
		Dim S As Object
		Dim DateIndex As Integer
		Dim DateFound As Boolean
		Dim ItemIndex As Integer
		Dim ListNo As Integer
		Dim DateItem As Object
		Dim Entry As Object

		' Every comparison below uses the trimmed text, but the Primary custom text box receives
		' the untrimmed original.
		Format = Trim(_currentVarInfo.Format)
		D_FI = ""

		Try
			Select Case _currentVarInfo.DataType
				Case Values.DataKind.Primary
					ReDim StrPart(0)
					ReDim NumPart(0)
					' 6 is the custom category, and it stays the result unless a branch below
					' recognises the format.
					Option1 = 6
					' The return value is used as the section count, and the sections are read at
					' indices 1 up to that count.
					PI = SeriesModule.SplitByAnyChar(Format, StringTable.ReadString(78222), StrPart)
					' No category can rebuild more than two sections, so classification is skipped
					' and the raw text is shown as custom.
					If PI > 2 Then
						Option1 = 6
						CType(TextBox1, TextBox).Text = _currentVarInfo.Format
					Else
						' Category 0 is the default: an empty format or either of two fixed
						' keywords, compared case-insensitively.
						If UCase(Format) = StringTable.ReadString(383206) Or UCase(Format) = StringTable.ReadString(383191) Or Format = "" Then
							Option1 = 0

						ElseIf InStr(StrPart(1), StringTable.ReadString(29421)) <> 0 Then
							Option1 = 3

						ElseIf InStr(UCase(StrPart(1)), StringTable.ReadString(383234)) <> 0 Then
							Option1 = 4

							'Check for preset date and other formats
						Else
							' A format equal to a preset's second column, after special characters
							' are stripped from that column, becomes preset category 5. Its row
							' index is kept for selection later.
							For Each LII In formatSpecialListView.Items
								Str = ListSamples.StripSpecialCharacters(LII.SubItems(1).Text)
								If Str = Format Then
									Found = True
									Option1 = 5
									Index = LII.Index
									Exit For
								End If
							Next

							' Without a preset match, the first section picks category 1 if it
							' holds the digit placeholder. Category 2 overrides that if the
							' section contains any ComboBox1 item.
							If Not Found Then
								If InStr(StrPart(1), StringTable.ReadString(5922)) <> 0 Then
									Option1 = 1
								End If

								For Each X In CType(ComboBox1, ComboBox).Items
									If InStr(StrPart(1), CStr(X)) <> 0 Then
										D_FI = CStr(X)
										CType(ComboBox1, ComboBox).SelectedItem = X
										Option1 = 2

										' The scan stops at the first matching item unless that
										' item is one particular entry. After that entry it keeps
										' going, so a later match replaces D_FI and the selection.
										If X <> StringTable.ReadString(383243) Then Exit For
									End If
								Next
							End If
						End If

						' A marker in the second section sets LHidden, and three marker strings
						' are removed from that section. Format is then rebuilt without them, so
						' the comparisons below match the marker-free text.
						If PI = 2 Then
							If InStr(UCase(StrPart(2)), StringTable.ReadString(383246)) <> 0 Then

								LHidden = True
								StrPart(2) = Replace(StrPart(2), StringTable.ReadString(383257), "")
								StrPart(2) = Replace(StrPart(2), StringTable.ReadString(383268), "")
								StrPart(2) = Replace(StrPart(2), StringTable.ReadString(383246), "")

								Format = StrPart(1) & StringTable.ReadString(78222) & StrPart(2)
							End If
						End If

						' Categories 1 to 4 each rebuild the format they would produce from the
						' detected options and accept it only if it equals Format exactly.
						' Otherwise the result drops to custom category 6 with the raw text.
						Select Case Option1
							Case 0
							Case 1

								' NoSpace comes from the first section and is passed to
								' AddIntegerPart, which yields the integer part the rebuild starts
								' from.
								If InStr(StrPart(1), StringTable.ReadString(383184)) <> 0 Then NoSpace = True

								Str = AddIntegerPart(NoSpace)

								'Check for remaining digits
								IPart = SeriesModule.SplitByAnyChar(StrPart(1), StringTable.ReadString(201514), NumPart)
								' A count above 1 means a decimal separator is present, and
								' Pointer is the length of the last piece. The tail is rebuilt
								' only when that piece is all placeholders: three placeholders
								' give Pointer 3 and a tail of the separator plus three
								' placeholders. Any other character leaves the tail out, so the
								' comparison fails.
								If IPart > 1 Then
									Pointer = Len(NumPart(IPart))
									NumPart(IPart) = Replace(NumPart(IPart), StringTable.ReadString(5922), "")
									If Len(NumPart(IPart)) = 0 Then
										Str = Str & StringTable.ReadString(201514) & StrDup(Pointer, StringTable.ReadString(5922))
									End If
								End If

								' A second section must repeat the first. It is either wrapped
								' between two fixed strings, which sets LFormatted, or placed
								' after the plain section separator.
								If PI = 2 Then
									If InStr(StrPart(2), StringTable.ReadString(37525)) <> 0 Then
										LFormatted = True
										Str = Str & StringTable.ReadString(383279) & Str & StringTable.ReadString(37224)
									Else
										Str = Str & StringTable.ReadString(78222) & Str
									End If
								End If

								' On a match, LHidden and LFormatted together pick one of four
								' radio buttons, and Pointer sets the decimal count. Categories 2
								' to 4 repeat this pattern.
								If Format = Str Then

									If NoSpace Then CType(CheckBox1, CheckBox).Checked = True
									If LHidden Then
										If LFormatted Then
											CType(RadioButton8, RadioButton).Checked = True
										Else
											CType(RadioButton9, RadioButton).Checked = True
										End If
									Else
										If LFormatted Then
											CType(RadioButton5, RadioButton).Checked = True
										Else
											CType(RadioButton4, RadioButton).Checked = True
										End If
									End If
									CType(SpinBox1, NumericUpDown).Value = Pointer
								Else
									Option1 = 6
									CType(TextBox1, TextBox).Text = _currentVarInfo.Format
								End If

							Case 2
								'Special Format

								If Strings.Right(StrPart(1), Len(D_FI)) = D_FI Then
									' Whether the first section ends with the ComboBox1 item
									' decides which side that item sits on. An adjoining extra
									' string widens D_FI, so the two are removed and restored
									' together.
									LRight = True
									If Strings.Right(StrPart(1), Len(D_FI) + 1) = StringTable.ReadString(50523) & D_FI Then
										furniture = True
										D_FI = StringTable.ReadString(50523) & D_FI
									End If
								Else
									LRight = False
									If Strings.Left(StrPart(1), Len(D_FI) + 1) = D_FI & StringTable.ReadString(50523) Then
										furniture = True
										D_FI = D_FI & StringTable.ReadString(50523)
									End If
								End If


								' The affix is stripped before the decimal count is measured, then
								' put back on the same side when the expected format is rebuilt.
								Str = StringTable.ReadString(383184)
								StrPart(1) = Replace(StrPart(1), D_FI, "")
								IPart = SeriesModule.SplitByAnyChar(StrPart(1), StringTable.ReadString(201514), NumPart)
								If IPart > 1 Then
									Pointer = Len(NumPart(IPart))
									NumPart(IPart) = Replace(NumPart(IPart), StringTable.ReadString(5922), "")
									If Len(NumPart(IPart)) = 0 Then
										Str = Str & StringTable.ReadString(201514) & StrDup(Pointer, StringTable.ReadString(5922))
									End If
								End If

								If LRight Then
									Str = Str & D_FI
								Else
									Str = D_FI & Str
								End If

								If PI = 2 Then
									If InStr(StrPart(2), StringTable.ReadString(37525)) <> 0 Then
										LFormatted = True
										Str = Str & StringTable.ReadString(383279) & Str & StringTable.ReadString(37224)
									Else
										Str = Str & StringTable.ReadString(78222) & Str
									End If
								End If

								If Format = Str Then

									If furniture Then CType(CheckBox2, CheckBox).Checked = True
									If LRight Then
										CType(RadioButton6, RadioButton).Checked = True
									Else
										CType(RadioButton7, RadioButton).Checked = True
									End If


									' This rescan re-derives D_FI from the already stripped first
									' section; Option1 is already 2 here.
									For Each FI In CType(ComboBox1, ComboBox).Items
										If InStr(StrPart(1), CStr(FI)) <> 0 Then
											D_FI = CStr(FI)
											Option1 = 2
											Exit For
										End If
									Next

									If LHidden Then
										If LFormatted Then
											CType(RadioButton8, RadioButton).Checked = True
										Else
											CType(RadioButton9, RadioButton).Checked = True
										End If
									Else
										If LFormatted Then
											CType(RadioButton5, RadioButton).Checked = True
										Else
											CType(RadioButton4, RadioButton).Checked = True
										End If
									End If
									CType(SpinBox1, NumericUpDown).Value = Pointer
								Else

									Option1 = 6
									CType(TextBox1, TextBox).Text = _currentVarInfo.Format
								End If

							Case 3
								'Minus or Dash

								If InStr(StrPart(1), StringTable.ReadString(383284)) <> 0 Then
									' Whichever of the two markers is present is removed and then
									' appended after the rebuilt digits. The comparison therefore
									' succeeds only when the marker ended the first section.
									Minus = True
									Temp = StringTable.ReadString(383284)
								Else
									Minus = False
									Temp = StringTable.ReadString(29421)
								End If

								Str = StringTable.ReadString(5922)
								StrPart(1) = Replace(StrPart(1), Temp, "")
								IPart = SeriesModule.SplitByAnyChar(StrPart(1), StringTable.ReadString(201514), NumPart)
								If IPart > 1 Then
									Pointer = Len(NumPart(IPart))
									NumPart(IPart) = Replace(NumPart(IPart), StringTable.ReadString(5922), "")
									If Len(NumPart(IPart)) = 0 Then
										Str = Str & StringTable.ReadString(201514) & StrDup(Pointer, StringTable.ReadString(5922))
									End If
								End If

								Str = Str & Temp

								If PI = 2 Then
									If InStr(StrPart(2), StringTable.ReadString(37525)) <> 0 Then
										LFormatted = True
										Str = Str & StringTable.ReadString(383279) & Str & StringTable.ReadString(37224)
									Else
										Str = Str & StringTable.ReadString(78222) & Str
									End If
								End If

								If Format = Str Then

									If Minus Then CType(CheckBox3, CheckBox).Checked = True
									If LHidden Then
										If LFormatted Then
											CType(RadioButton8, RadioButton).Checked = True
										Else
											CType(RadioButton9, RadioButton).Checked = True
										End If
									Else
										If LFormatted Then
											CType(RadioButton5, RadioButton).Checked = True
										Else
											CType(RadioButton4, RadioButton).Checked = True
										End If
									End If
									CType(SpinBox1, NumericUpDown).Value = Pointer

								Else
									Option1 = 6
									CType(TextBox1, TextBox).Text = _currentVarInfo.Format
								End If


							' Follows the same steps as category 3 with a different pair of
							' markers. LStars records which marker was present and drives
							' CheckBox4.
							Case 4
								'Word Wrap and Aligned Word wrap

								If InStr(StrPart(1), StringTable.ReadString(383289)) <> 0 Then
									LStars = True
									Temp = StringTable.ReadString(383289)
								Else
									LStars = False
									Temp = StringTable.ReadString(383234)
								End If

								Str = StringTable.ReadString(5922)
								StrPart(1) = Replace(StrPart(1), Temp, "")
								IPart = SeriesModule.SplitByAnyChar(StrPart(1), StringTable.ReadString(201514), NumPart)
								If IPart > 1 Then
									Pointer = Len(NumPart(IPart))
									NumPart(IPart) = Replace(NumPart(IPart), StringTable.ReadString(5922), "")
									If Len(NumPart(IPart)) = 0 Then
										Str = Str & StringTable.ReadString(201514) & StrDup(Pointer, StringTable.ReadString(5922))
									End If
								End If

								Str = Str & Temp

								If PI = 2 Then
									If InStr(StrPart(2), StringTable.ReadString(37525)) <> 0 Then
										LFormatted = True
										Str = Str & StringTable.ReadString(383279) & Str & StringTable.ReadString(37224)
									Else
										Str = Str & StringTable.ReadString(78222) & Str
									End If
								End If

								If Format = Str Then

									If LStars Then CType(CheckBox4, CheckBox).Checked = True
									If LHidden Then
										If LFormatted Then
											CType(RadioButton8, RadioButton).Checked = True
										Else
											CType(RadioButton9, RadioButton).Checked = True
										End If
									Else
										If LFormatted Then
											CType(RadioButton5, RadioButton).Checked = True
										Else
											CType(RadioButton4, RadioButton).Checked = True
										End If
									End If
									CType(SpinBox1, NumericUpDown).Value = Pointer

								Else
									Option1 = 6
									CType(TextBox1, TextBox).Text = _currentVarInfo.Format
								End If


							Case 5
								'Preset Format

								formatSpecialListView.Items(Index).Selected = True
								' Selects and scrolls to the preset row remembered by the match
								' loop. Index stays 0 unless that loop found a match.
								formatSpecialListView.Items(Index).Focused = True
								ChartHelpers.ScrollToItem(Index, formatSpecialListView)

							Case 6
								CType(TextBox1, TextBox).Text = _currentVarInfo.Format

						End Select
					End If


					' ListBox2's index equals the category number, so categories 0 to 6 map to its
					' first seven entries.
					CType(ListBox2, ListBox).SelectedIndex = Option1
					' For custom formats, the first ListBox1 entry identical to the text is
					' selected. If none matches, ListBox1 is left unchanged.
					If Option1 = 6 Then
						For Each S In CType(ListBox1, ListBox).Items
							If CType(TextBox1, TextBox).Text = S Then
								CType(ListBox1, ListBox).SelectedItem = S
								Exit For
							End If
						Next
						Exit Sub
					End If

				Case Values.DataKind.Secondary
					Exit Sub

				Case Values.DataKind.Tertiary
					' Known formats map to a category and a row in the date list view. The default
					' uses DateIndex -1, which means no row is selected.
					ReDim DateParts(0)
					If UCase(Format) = StringTable.ReadString(383191) Or Format = "" Then
						Option1 = 0
						DateIndex = -1
						DateFound = True
					ElseIf Format = StringTable.ReadString(383032) Then
						Option1 = 1
						DateIndex = 0
						DateFound = True
					ElseIf Format = StringTable.ReadString(2885) Then
						Option1 = 1
						DateIndex = 1
						DateFound = True
					ElseIf Format = StringTable.ReadString(383035) Then
						Option1 = 2
						DateIndex = 0
						DateFound = True
					ElseIf Format = StringTable.ReadString(306726) Then
						Option1 = 2
						DateIndex = 1
						DateFound = True
					ElseIf Format = StringTable.ReadString(383038) Then
						Option1 = 3
						DateIndex = 0
						DateFound = True
					ElseIf Format = StringTable.ReadString(372941) Then
						Option1 = 3
						DateIndex = 1
						DateFound = True
					ElseIf Format = StringTable.ReadString(383041) Then
						Option1 = 3
						DateIndex = 2
						DateFound = True
					ElseIf Format = StringTable.ReadString(306711) Then
						Option1 = 3
						DateIndex = 3
						DateFound = True
					End If


					' Otherwise sample lists 1 to 3 are loaded in turn, and each item's property
					' named by a table string is read late-bound. The first equal value makes the
					' list number the category and the item's position DateIndex. After a failed
					' search the view holds list 3.
					If Not DateFound Then
						For ListNo = 1 To 3
							ItemIndex = 0
							ListSamples.FillListView(ListNo, listViewFormatDate)
							For Each DateItem In listViewFormatDate.Items
								If CallByName(DateItem, StringTable.ReadString(45512), CallType.Get) = Format Then
									DateFound = True
									Option1 = ListNo
									DateIndex = ItemIndex
									Exit For
								End If
								ItemIndex += 1
							Next
							If DateFound Then Exit For
						Next
					End If


					' A found format selects its category and, unless DateIndex is -1, also
					' selects and scrolls to its row.
					If DateFound Then
						CType(ListBox2, ListBox).SelectedIndex = Option1
						If DateIndex >= 0 Then
							listViewFormatDate.Items(DateIndex).Selected = True
							listViewFormatDate.Items(DateIndex).Focused = True
							ChartHelpers.ScrollToItem(DateIndex, listViewFormatDate)
						End If
					Else
						' Unmatched formats go to custom index 4. The trimmed format is shown, and
						' an identical ListBox1 entry is selected if one exists.
						CType(ListBox2, ListBox).SelectedIndex = 4
						CType(TextBox1, TextBox).Text = Format
						For Each Entry In CType(ListBox1, ListBox).Items
							If CType(TextBox1, TextBox).Text = Entry Then
								CType(ListBox1, ListBox).SelectedItem = Entry
								Exit For
							End If
						Next
					End If


				Case Else

			End Select

		Catch ex As Exception
			' Any failure resets the category list to its first entry, including a section index
			' beyond the split result. Control changes made before the failure are not undone.
			CType(ListBox2, ListBox).SelectedIndex = 0
		End Try
	End Sub
End Class
End Namespace
