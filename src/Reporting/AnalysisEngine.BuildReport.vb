' Builds a tabular report of model terms plus the header section that precedes it, writing through
' AutoReportModule with the shared HeSetting. BuildReport resets RecordCount, adds header rows,
' then fills the shared Buffer once per emitted term and appends it as a row before adding footer
' and layout. WriteHeader2 picks its title, section sizes and header row by whether Data.RowIndex
' is zero.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Partial Friend NotInheritable Class AnalysisEngine


	''' <summary>
	''' Row cells for BuildReport. Only indices 1 to 5 are filled, and it is reallocated for every
	''' row.
	''' </summary>
	Private Buffer As Object()


	Private Sub BuildReport()
		RecordCount = 0
		AddHeaderRows()

		For ColumnPos = 1 To ErrorTerm

			' A row is written for each term flagged 1 in UsedFlags, and always for the final
			' ErrorTerm position.
			If UsedFlags(ColumnPos) = 1 Or ColumnPos = ErrorTerm Then
				' Reallocating clears the previous row, so Buffer(3) stays empty when there is no
				' link or for the ErrorTerm row.
				ReDim Buffer(5)

				If IsRequired(ColumnPos) = 0 Then
					Buffer(5) = ErrorTexts(46)
				Else
					Buffer(5) = ErrorTexts(47)
				End If

				If ColumnPos < ErrorTerm Then

					If Links(ColumnPos) > 0 Then
						Buffer(3) = TermNames(Links(ColumnPos), 0)
					End If
				End If

				Buffer(1) = TermNames(ColumnPos, 0)

				' Both branches rewrite the name the same way: the name, then a separator string,
				' then the VarNames entry at the late-bound call's result minus 64.
				If Len(Buffer(1)) = 1 And ColumnPos < ErrorTerm Then
					Dim prefix As Object = Buffer(1) & StringTable.ReadString(437982)
					Dim args As Object() = {Buffer(1)}
					Dim copyBack As Boolean() = {True}
					Dim code As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(921196), args, Nothing, Nothing, copyBack)
					If copyBack(0) Then Buffer(1) = args(0)
					Buffer(1) = prefix & VarNames(CInt(code - 64))

				ElseIf InStr(CStr(Buffer(1)), StringTable.ReadString(37525)) = 2 And ColumnPos < ErrorTerm Then
					Dim prefix As Object = Buffer(1) & StringTable.ReadString(437982)
					Dim args As Object() = {Buffer(1)}
					Dim copyBack As Boolean() = {True}
					Dim code As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(921196), args, Nothing, Nothing, copyBack)
					If copyBack(0) Then Buffer(1) = args(0)
					Buffer(1) = prefix & VarNames(CInt(code - 64))
				End If

				Buffer(2) = TermDF(ColumnPos)
				Buffer(4) = Messages(ColumnPos)
				' Cells are passed in the order 1, 2, 5, 3, 4.
				AutoReportModule.AppendValues(Buffer(1), 0, Buffer(2), 0, Buffer(5), 0, Buffer(3), 0, Buffer(4), 0, HeSetting, "", 0)
			End If

		Next ColumnPos
		AutoReportModule.AddFooterText(ErrorTexts(23), 0, HeSetting, 0)
		AutoReportModule.SetColumnJustificationAt(2, MatrixPrintHelpers.Defaults.Center, HeSetting)
		AutoReportModule.ApplyKeepTogetherLayout(HeSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
	End Sub
	Private Sub WriteHeader2()
		Dim sizeA As Integer
		Dim sizeB As Integer

		' The two cases swap the section list sizes (88 and 14) and write different titles and
		' header rows.
		If Data.RowIndex = 0 Then
			AutoReportModule.SetReportTitle(StringTable.ReadString(634712), 0, HeSetting)
			sizeA = 88
			sizeB = 14

			AutoReportModule.WriteSectionList(sizeA, sizeB, Offset2, Sections)
			AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, HeSetting)
			AutoReportModule.Invoke(StringTable.ReadString(825464), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(294830), 0, HeSetting)
		Else
			AutoReportModule.SetTreeReportTitle(StringTable.ReadString(597835), StringTable.ReadString(597835), 0, HeSetting)
			sizeB = 88
			sizeA = 14

			AutoReportModule.WriteSectionList(sizeB, sizeA, Offset2, Sections)
			AutoReportModule.Invoke(StringTable.ReadString(825464), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, HeSetting)
		End If

	End Sub


End Class
End Namespace
