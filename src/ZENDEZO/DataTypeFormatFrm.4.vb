Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DataTypeFormatFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Refreshes the previews for the selected data type and style, then stores the resulting
	''' format code in formatNewLabel for the date styles to read back.
	''' </summary>
	Private Sub UpdateSamples()

		Dim formatString As String

		Try

			If GetRadioButton3().Checked = True Then

				Dim posColor, negColor, zeroColor As Color
				Dim posFmt, negFmt, zeroFmt As String

				Dim x, y As Double

				Dim fmt As Values.NumberFormat2

				posColor = Color.Black
				negColor = posColor
				zeroColor = posColor

				GetLabel11().Visible = True
				GetLabel12().Visible = True
				GetLabel9().Visible = True
				GetLabel6().Visible = True
				GetLabel10().Visible = True
				GetLabel7().Visible = True
				get_labelNc6().Visible = True
				get_sampleZeroLabel().Visible = True

				GetLabel9().Text = "Number Styles:"
				get_labelNc19().Top = get_labelNc6().Top + 21
				get_sampleTextLabel().Top = get_labelNc19().Top
				Select Case GetListBox2().SelectedIndex
					Case 0
						y = 12345.678901234567#
						x = 0.98765432

						formatString = "#,##0.00"

					Case 1

						y = 12345.678901234567#
						x = 0.98765432
						formatString = AddIntegerPart(GetCheckBox1().Checked) + AddDecimalPart()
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

						GetLabel7().Visible = False

					Case 6

						y = 12345.678901234567#

						formatString = GetTextBox1().Text

				End Select

				' fmt must be filled before the three calls below pick the positive, negative and
				' zero sections and their colours from it.
				Call FormatParser.ParseFormatSpec(formatString, fmt)
				Call FormatParser.ApplyConditionalFormat(y, posColor, posFmt, fmt)

				Call FormatParser.ApplyConditionalFormat(-y, negColor, negFmt, fmt)

				Call FormatParser.ApplyConditionalFormat(0.0, zeroColor, zeroFmt, fmt)

				' A "General" or empty section falls back to "#,##0.00", so 12345.678901234567
				' previews as "12,345.68".
				If UCase(posFmt) = "GENERAL" Or posFmt = "" Then
					posFmt = "#,##0.00"
				End If

				If UCase(negFmt) = "GENERAL" Or negFmt = "" Then
					negFmt = "#,##0.00"
				End If

				If UCase(zeroFmt) = "GENERAL" Or zeroFmt = "" Then
					zeroFmt = "#,##0.00"
				End If

				GetLabel6().ForeColor = posColor
				GetLabel6().Text = Format(y, posFmt)
				GetLabel7().ForeColor = negColor

				' The negative sample uses -y so that the negative section and its colour apply.
				GetLabel7().Text = Format(-y, negFmt)

				get_sampleZeroLabel().ForeColor = zeroColor

				get_sampleZeroLabel().Text = Format(0.0, zeroFmt)

				get_sampleTextLabel().ForeColor = fmt.DefaultForeColor

				GetLabel12().Text = CStr(y)

				' Only the first five styles refresh the radio button captions.
				If GetListBox2().SelectedIndex <= 4 Then

					GetRadioButton4().Text = Format(1234.5678901234567#, "" + posFmt)
					GetRadioButton5().Text = Format(1234.5678901234567#, "" + posFmt + " [Black] @")
					GetRadioButton9().Text = Format(1234.5678901234567#, "" + posFmt)
					GetRadioButton8().Text = Format(1234.5678901234567#, "" + posFmt + " [Black] @")

				End If

			ElseIf GetRadioButton2().Checked = True Then

				formatString = "#,##0.00"

				GetLabel11().Visible = False
				GetLabel12().Visible = False
				GetLabel9().Visible = False
				GetLabel6().Visible = False
				GetLabel10().Visible = False
				GetLabel7().Visible = False
				get_labelNc6().Visible = False
				get_sampleZeroLabel().Visible = False

				get_labelNc19().Top = GetLabel11().Top
				get_sampleTextLabel().Top = get_labelNc19().Top

			ElseIf GetRadioButton1().Checked Then

				Dim dt As Date
				Dim formatStringDate As String
				Dim dateColor As Color
				Dim ex As Values.DateFormat

				dateColor = Color.Black
				dt = #5/22/2002 7:32:15 AM#

				GetLabel11().Visible = True
				GetLabel12().Visible = True
				GetLabel9().Visible = True
				GetLabel6().Visible = True
				GetLabel10().Visible = False
				GetLabel7().Visible = False
				get_labelNc6().Visible = False
				get_sampleZeroLabel().Visible = False

				GetLabel9().Text = "Date Styles:"
				get_labelNc19().Top = GetLabel10().Top
				get_sampleTextLabel().Top = get_labelNc19().Top
				GetLabel12().Text = Format(dt, "M/d/yy h:mm:ss AM/PM")
				Select Case GetListBox2().SelectedIndex

					Case 0
						formatString = "#,##0.00"

						GetLabel6().Text = Format(dt, "M/d/yy h:mm AM/PM")

					Case 1
						formatString = get_formatNewLabel().Text

					Case 2
						formatString = get_formatNewLabel().Text

					Case 3
						formatString = get_formatNewLabel().Text

					Case 4
						'"Custom"

						formatString = GetTextBox1().Text

				End Select

				Call ProcDataHelpers.ParseCriteria(formatString, ex)

				Call FormatParser.ApplyConditionalFormat(dt, dateColor, formatStringDate, ex)

				' The number default means no date pattern was chosen, so a date pattern replaces
				' it for the preview.
				If formatStringDate = "#,##0.00" Then
					formatStringDate = "M/d/yy h:mm AM/PM"
				End If

				GetLabel6().Text = Format(dt, formatStringDate)
				GetLabel6().ForeColor = dateColor
				get_sampleTextLabel().ForeColor = ex.DefaultForeColor
			End If

			' This runs after every branch, so the text branch also stores "#,##0.00".
			get_formatNewLabel().Text = formatString

		Catch Exc As Exception

		End Try

	End Sub

End Class
End Namespace
