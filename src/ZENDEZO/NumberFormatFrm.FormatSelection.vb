' Turns the user's picks in the date-format list, custom text box and sample list into fields of
' FormatSettings. RefreshFormat then rebuilds the output format strings on a copy, shows either
' number labels or date samples, and passes the settings to ApplyNumberFormat. SelectFormatItem
' works the other way, selecting the list row that matches the current output date format. Each
' event handler does its work only while _isUpdating is True.
Option Explicit On

Imports RENLEVO

Namespace ZENDEZO
Partial Public NotInheritable Class NumberFormatFrm
    Inherits System.Windows.Forms.Form

	' Declare variables


	Private Sub FormatListSelectionChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HistoryListView.SelectedIndexChanged

		' When _isUpdating is False the change is ignored and FormatSettings stays as it is.
		If Not _isUpdating Then Exit Sub
		If HistoryListView.SelectedIndices Is Nothing Then Exit Sub
		' An empty selection or a multiple selection is ignored, so exactly one row is handled.
		If HistoryListView.SelectedIndices.Count <> 1 Then Exit Sub

		' The chosen row is stored per category, using the category's integer value as the array
		' index.
		DateSelectedIndices(CInt(FormatSettings.DateFormatCategory)) = HistoryListView.SelectedIndices(0)

		' In each category the first rows map to fixed strings, and any later row uses its own
		' text. For example, in Time, row 1 gives "Hmmss" and row 5 gives that row's text. These
		' row-to-string pairs must stay in step with SelectFormatItem.
		Select Case FormatSettings.DateFormatCategory
			Case Enums._DateFormatCategory.Date
				If HistoryListView.SelectedIndices(0) = 0 Then
					FormatSettings.DateFormatString = "dd-MMM-yyyy"
				ElseIf HistoryListView.SelectedIndices(0) = 1 Then
					FormatSettings.DateFormatString = "M/d/yyyy"
				Else
					FormatSettings.DateFormatString = HistoryListView.SelectedItems(0).Text
				End If
			Case Enums._DateFormatCategory.Time
				If HistoryListView.SelectedIndices(0) = 0 Then
					FormatSettings.DateFormatString = "hh:mm:ss"
				ElseIf HistoryListView.SelectedIndices(0) = 1 Then
					FormatSettings.DateFormatString = "Hmmss"
				Else
					FormatSettings.DateFormatString = HistoryListView.SelectedItems(0).Text
				End If
			Case Enums._DateFormatCategory.DateTime
				If HistoryListView.SelectedIndices(0) = 0 Then
					FormatSettings.DateFormatString = "dd-MMM-yyyy HH:mm"
				ElseIf HistoryListView.SelectedIndices(0) = 1 Then
					FormatSettings.DateFormatString = "M/d/yyyy H:mm:ss"
				ElseIf HistoryListView.SelectedIndices(0) = 2 Then
					FormatSettings.DateFormatString = "yyyy-MM-dd HH:mm"
				ElseIf HistoryListView.SelectedIndices(0) = 3 Then
					FormatSettings.DateFormatString = "M/d/yyyy H:mm"
				Else
					FormatSettings.DateFormatString = HistoryListView.SelectedItems(0).Text
				End If
		End Select

		DescriptionLabel.Text = FormatSettings.DateFormatString
		' Mode 1 shows date samples instead of number labels.
		RefreshFormat(1)

	End Sub

	Private Sub CustomFormatTextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AmountTextBox.TextChanged

		' Update the structure if we have a new date number format.
		If Not _isUpdating Then Exit Sub

		' The typed text is stored as the custom date format, and the output strings are then
		' rebuilt.
		FormatSettings.CustomDateFormatString = AmountTextBox.Text
		RefreshFormat(1)

	End Sub

	Private Sub ShowSelectedFormatSample(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UnitListBox.SelectedIndexChanged

		' Create a new custom format string based on the item that was selected.

		Dim S As String = CStr(UnitListBox.SelectedItem)
		Dim formats() As String
		Dim index As Integer

		' Get the index and format strings.
		index = Reporting.SeriesModule.SplitByAnyChar(S, "Positive" & ";" & "0", formats)
		' The second piece of the split becomes the custom text. Assigning it raises
		' CustomFormatTextChanged when the text actually changes.
		AmountTextBox.Text = formats(1)

	End Sub

	' This routine is called when you have changed one of the format information fields and the structure needs to be updated.
	Friend Sub RefreshFormat(ByVal executionMode As Integer)
		Dim tNumberFormat As Reporting.LegendStructures.NumberFormatStructure

		' Make a copy of the number format structure.
        tNumberFormat = CType(FormatSettings.Clone(), Reporting.LegendStructures.NumberFormatStructure)

		' If decimals are not automatic then put the custom count into the structure.
		If Not tNumberFormat.DecimalsAuto Then tNumberFormat.NumDecimals = FormatSettings.NumCustomDecimals
		tNumberFormat.BuildFormatStrings()

		FormatSettings.OutNumberFormatString = tNumberFormat.OutNumberFormatString
		FormatSettings.OutDateFormatString = tNumberFormat.OutDateFormatString

		' Mode 0 refreshes the number labels, and any other value shows the date samples.
		If executionMode = 0 Then
			UpdateFormatLabels()
		Else
			ShowDateFormatSamples()
		End If

		' The rebuilt settings are passed on with the active category cast to the form type.
		Reporting.PlotFormFactory.ApplyNumberFormat(_isUpdating, CType(ActiveCategory, Enums._FormType), FormatSettings)

	End Sub

	Private Function ParseFormatEntry(ByVal s As String) As String

		Dim ss(0) As String
		Dim ps As Integer
		' The piece at the index returned by the split is taken, with special characters stripped.
		ps = Reporting.SeriesModule.SplitByAnyChar(s, "Positive" & ";" & "0", ss)
		ParseFormatEntry = Reporting.ListSamples.StripSpecialCharacters(ss(ps))

	End Function


	Private Function ValidateFormatString(ByVal s As String) As String
		Dim OutS As String
		OutS = s
		Try
			' The string is tested by formatting the largest value, the smallest value and zero.
			' If any of these throws, the prefixed message is returned. Otherwise the input comes
			' back unchanged, so "0.00" returns "0.00".
			Dim junk1 As String = Format(Double.MaxValue, OutS)
			Dim junk2 As String = Format(Double.MinValue, OutS)
			Dim junk3 As String = Format(0#, OutS)

		Catch eee As Exception
			OutS = "Format invalid string: " & OutS
		End Try

		ValidateFormatString = OutS
	End Function

	' Select the list item that matches the current date format.
	Private Sub SelectFormatItem()

		' This compares OutDateFormatString, not DateFormatString, against the same fixed strings
		' that FormatListSelectionChanged assigns.
		Select Case FormatSettings.DateFormatCategory
			Case Enums._DateFormatCategory.Date
				If FormatSettings.OutDateFormatString = "dd-MMM-yyyy" Then
					HistoryListView.Items(0).Selected = True
					Exit Sub
				End If
				If FormatSettings.OutDateFormatString = "M/d/yyyy" Then
					HistoryListView.Items(1).Selected = True
					Exit Sub
				End If
			Case Enums._DateFormatCategory.Time
				If FormatSettings.OutDateFormatString = "hh:mm:ss" Then
					HistoryListView.Items(0).Selected = True
					Exit Sub
				End If
				If FormatSettings.OutDateFormatString = "Hmmss" Then
					HistoryListView.Items(1).Selected = True
					Exit Sub
				End If
			Case Enums._DateFormatCategory.DateTime
				If FormatSettings.OutDateFormatString = "dd-MMM-yyyy HH:mm" Then
					HistoryListView.Items(0).Selected = True
					Exit Sub
				End If
				If FormatSettings.OutDateFormatString = "M/d/yyyy H:mm:ss" Then
					HistoryListView.Items(1).Selected = True
					Exit Sub
				End If
				If FormatSettings.OutDateFormatString = "yyyy-MM-dd HH:mm" Then
					HistoryListView.Items(2).Selected = True
					Exit Sub
				End If
				If FormatSettings.OutDateFormatString = "M/d/yyyy H:mm" Then
					HistoryListView.Items(3).Selected = True
					Exit Sub
				End If
			Case Else
				' For any other category nothing is selected.
				Exit Sub
		End Select

		' Otherwise look for the format among the list items.
		Dim entry As Object
		' entry is an Object, so Text and Index are resolved at run time. The first row whose text
		' matches is selected, focused and scrolled into view. If no row matches, the selection is
		' left unchanged.
		For Each entry In HistoryListView.Items
			If FormatSettings.OutDateFormatString = entry.Text Then
				HistoryListView.Items(entry.Index).Selected = True
				HistoryListView.Items(entry.Index).Focused = True
				Reporting.ChartHelpers.ScrollToItem(CInt(entry.Index), HistoryListView)
				Exit Sub
			End If
		Next

	End Sub
End Class
End Namespace
