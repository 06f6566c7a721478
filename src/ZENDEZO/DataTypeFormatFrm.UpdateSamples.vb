' Refreshes the sample previews on the format dialog for whichever of three radio buttons is
' checked: numeric, text or date. For numbers, a format string comes from the ListBox2 style and
' helper methods, is parsed, then applied separately to a positive, negative and zero sample so
' each gets its own section format and color. For dates, a fixed timestamp is formatted through
' the criteria parsed from the chosen string. Every branch writes its format string back to
' FormatNewLabel, which date styles 1 to 3 read as their input.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DataTypeFormatFrm
	Inherits System.Windows.Forms.Form

	Private Sub UpdateSamples()

		Dim formatString As String

		Try

			If RadioButton3.Checked = True Then

				Dim posColor, negColor, zeroColor As Color
				Dim posFmt, negFmt, zeroFmt As String

				Dim x, y As Double

				Dim fmt As Values.NumberFormat2

				' Each color starts black before ApplyConditionalFormat receives it for its
				' section.
				posColor = Color.Black
				negColor = posColor
				zeroColor = posColor

				Label11.Visible = True
				Label12.Visible = True
				Label9.Visible = True
				Label6.Visible = True
				Label10.Visible = True
				Label7.Visible = True
				LabelNC6.Visible = True
				SampleZeroLabel.Visible = True

				Label9.Text = "Number Styles:"
				' Places the text sample row 21 pixels below the zero sample row.
				LabelNC19.Top = LabelNC6.Top + 21
				SampleTextLabel.Top = LabelNC19.Top
				Select Case ListBox2.SelectedIndex
					Case 0
						y = 12345.678901234567#
						x = 0.98765432

						formatString = "#,##0.00"

					Case 1

						y = 12345.678901234567#
						x = 0.98765432
						formatString = AddIntegerPart(CheckBox1.Checked) + AddDecimalPart()
						AddNegativePart(formatString)

					Case 2
						'"Currency"

						y = 12345.678901234567#
						x = 0.98765432

						formatString = "" & AddDecimalPart()

						AddCurrencySym(formatString)

						AddNegativePart(formatString)

					Case 3
						'"Percent"

						y = 12345.678901234567#
						y = 0.98765432

						formatString = "" & AddDecimalPart()

						AddPercentSym(formatString)

						AddNegativePart(formatString)

					Case 4
						'"Scientific"

						y = 12345.678901234567#

						formatString = "" & AddDecimalPart()

						AddExponentE(formatString)

						AddNegativePart(formatString)

					Case 5
						'"Special"

						y = 123456789.0
						formatString = AddSpecialFormat()

						Label7.Visible = False

					Case 6

						y = 12345.678901234567#

						formatString = TextBox1.Text

				End Select

				' The parsed fmt is evaluated three times, with y, -y and 0, so a sectioned format
				' can give the negative and zero samples a different pattern and color from the
				' positive one.
				Call FormatParser.ParseFormatSpec(formatString, fmt)
				Call FormatParser.ApplyConditionalFormat(y, posColor, posFmt, fmt)

				Call FormatParser.ApplyConditionalFormat(-y, negColor, negFmt, fmt)

				Call FormatParser.ApplyConditionalFormat(0.0, zeroColor, zeroFmt, fmt)

				' A "General" or empty section falls back to "#,##0.00", so y = 12345.678901234567
				' shows as 12,345.68 in a culture using comma grouping.
				If UCase(posFmt) = "GENERAL" Or posFmt = "" Then
					posFmt = "#,##0.00"
				End If

				If UCase(negFmt) = "GENERAL" Or negFmt = "" Then
					negFmt = "#,##0.00"
				End If

				If UCase(zeroFmt) = "GENERAL" Or zeroFmt = "" Then
					zeroFmt = "#,##0.00"
				End If

				Label6.ForeColor = posColor
				Label6.Text = Format(y, posFmt)
				Label7.ForeColor = negColor

				Label7.Text = Format(-y, negFmt)

				SampleZeroLabel.ForeColor = zeroColor

				SampleZeroLabel.Text = Format(0.0, zeroFmt)

				SampleTextLabel.ForeColor = fmt.DefaultForeColor

				Label12.Text = CStr(y)

				' Only the first five number styles refresh the radio-button previews, formatting
				' 1234.5678901234567 with the positive section, twice with " [Black] @" appended.
				If ListBox2.SelectedIndex <= 4 Then

					RadioButton4.Text = Format(1234.5678901234567#, "" + posFmt)
					RadioButton5.Text = Format(1234.5678901234567#, "" + posFmt + " [Black] @")
					RadioButton9.Text = Format(1234.5678901234567#, "" + posFmt)
					RadioButton8.Text = Format(1234.5678901234567#, "" + posFmt + " [Black] @")

				End If

			ElseIf RadioButton2.Checked = True Then

				' Text mode hides all numeric sample labels and moves the text sample up to
				' Label11's row.
				formatString = "#,##0.00"

				Label11.Visible = False
				Label12.Visible = False
				Label9.Visible = False
				Label6.Visible = False
				Label10.Visible = False
				Label7.Visible = False
				LabelNC6.Visible = False
				SampleZeroLabel.Visible = False

				LabelNC19.Top = Label11.Top
				SampleTextLabel.Top = LabelNC19.Top

			ElseIf RadioButton1.Checked Then

				Dim dt As Date
				Dim formatStringDate As String
				Dim dateColor As Color
				Dim ex As Values.DateFormat

				dateColor = Color.Black
				' A fixed timestamp keeps every date preview comparable.
				dt = #5/22/2002 7:32:15 AM#

				Label11.Visible = True
				Label12.Visible = True
				Label9.Visible = True
				Label6.Visible = True
				Label10.Visible = False
				Label7.Visible = False
				LabelNC6.Visible = False
				SampleZeroLabel.Visible = False

				Label9.Text = "Date Styles:"
				LabelNC19.Top = Label10.Top
				SampleTextLabel.Top = LabelNC19.Top
				Label12.Text = Format(dt, "M/d/yy h:mm:ss AM/PM")
				Select Case ListBox2.SelectedIndex

					Case 0
						formatString = "#,##0.00"

						Label6.Text = Format(dt, "M/d/yy h:mm AM/PM")

					Case 1
						' Date styles 1 to 3 reuse the format last written to FormatNewLabel by
						' this method.
						formatString = FormatNewLabel.Text

					Case 2
						formatString = FormatNewLabel.Text

					Case 3
						formatString = FormatNewLabel.Text

					Case 4
						'"Custom"

						formatString = TextBox1.Text

				End Select

				Call ProcDataHelpers.ParseCriteria(formatString, ex)

				Call FormatParser.ApplyConditionalFormat(dt, dateColor, formatStringDate, ex)

				' When the criteria yield the numeric default, a date pattern replaces it so
				' Label6 shows "5/22/02 7:32 AM" rather than a number.
				If formatStringDate = "#,##0.00" Then
					formatStringDate = "M/d/yy h:mm AM/PM"
				End If

				Label6.Text = Format(dt, formatStringDate)
				Label6.ForeColor = dateColor
				SampleTextLabel.ForeColor = ex.DefaultForeColor
			End If

			' Runs after any branch, so the string built above becomes the one later date
			' selections read back.
			FormatNewLabel.Text = formatString

		Catch Exc As Exception

		End Try

	End Sub

End Class
End Namespace
