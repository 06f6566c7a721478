' Parses the arguments of spec statements and loads macros for panels, sharing state through the
' GlobalSettings.CurrentSheetSettings record. LoadMacroAt and ResolveCellValue read the statement
' at RecordId, so RecordId must point at the current statement before either runs.
' ResolveCellValue turns one argument into a procedure number according to its Position kind.
' ParseTokenType sorts one text token into a numeric kind code by its last character. Failures
' raise error 33000, with a description built from StringTable text.
#Region "Imports"
Imports System.IO
Imports ZENDEZO
#End Region

Namespace Reporting
Partial Module ImportSpecParser

#Region "ExecuteCommand"

	''' <summary>
	''' Gives every token from firstIndex through lastIndex a new Arguments array indexed 0 to 100.
	''' Because ReDim runs without Preserve, any earlier arguments are dropped. When firstIndex is
	''' greater than lastIndex, the loop does nothing.
	''' </summary>
	Public Sub AllocateCellRange(ByRef firstIndex As Integer, ByRef lastIndex As Integer, ByRef tokens() As SpecToken)
		For index As Integer = firstIndex To lastIndex
			ReDim tokens(index).Arguments(100)
		Next index
	End Sub

	Public Sub OpenMacroOnStartup()

		' The startup macro runs only at level 0 with a non-blank DataPath. Its path joins
		' Description, the trimmed DataPath and two string-table pieces, and it runs only when
		' PathHelper.IsEmptyName returns nonzero.
		If GlobalSettings.CurrentSheetSettings.Level = 0 Then
			Dim macroPath As String = Trim(GlobalSettings.CurrentSheetSettings.DataPath)
			If Len(macroPath) > 0 Then
				macroPath = GlobalSettings.CurrentSheetSettings.Description & StringTable.ReadString(163827) & macroPath & StringTable.ReadString(243487)
				If PathHelper.IsEmptyName(macroPath) <> 0 Then
					RunWithErrorDialog(macroPath)
				End If
			End If
		End If
	End Sub

#End Region

#Region "Macros"

	Public Sub SwitchPanel(ByRef panelIndex As Short, ByRef panel As PanelFrm)
		Dim macrosEnabled As Integer = 0

		' This branch places the macro form to the right of the panel, stores the form back in the
		' factory and shows it. Because panel is ByRef, it receives hostForm back as a PanelFrm.
		If macrosEnabled = 1 Then
			GlobalSettings.CurrentSheetSettings.VarNamesRow = 0
			Dim hostForm As Form = panel
			Dim factory As AppHost.FormFactory = AppHost.Forms
			Dim macroForm As Form = factory.GetMacroForm()
			ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.RightOf, hostForm, macroForm)
			factory.SetMacroForm(CType(macroForm, MacroFrm))
			panel = CType(hostForm, PanelFrm)
			AppHost.Forms.GetMacroForm().Show()
		Else
			Dim answer As MsgBoxResult = MsgBox(StringTable.ReadString(517420), MsgBoxStyle.OkOnly, StringTable.ReadString(517495))
		End If
	End Sub

	Public Sub ResetPanelHook()

	End Sub

	Public Sub ReservePanelHook(ByRef panel As PanelFrm)

	End Sub

	Public Sub GrowMacroList()
		' When Length passes Rows, VariableNames grows with 100 spare slots, so it is not resized
		' on every call. For example, Rows 50 and Length going from 50 to 51 gives Rows 151.
		GlobalSettings.CurrentSheetSettings.Length += 1
		If GlobalSettings.CurrentSheetSettings.Length > GlobalSettings.CurrentSheetSettings.Rows Then
			GlobalSettings.CurrentSheetSettings.Rows = GlobalSettings.CurrentSheetSettings.Length + 100
			ReDim Preserve GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Rows)
		End If
	End Sub

#End Region

#Region "Macro"
	''' <summary>
	''' Reads the macro name from argument 2 of the current statement and uppercases it. Two
	''' reserved names reset the panel instead of loading anything. A name without a folder is
	''' placed under Description. The resolved path is left in Prefix before LoadMacro is called,
	''' and a message box shows that path when the file is missing.
	''' </summary>
	Public Sub LoadMacroAt(ByRef panelIndex As Integer)
		If panelIndex <= 0 Then Exit Sub
		Dim macroName As String

		If RangeSolver.HasPanelName(panelIndex) Then
			Dim fileTitle, folder As String
			With GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId)
				If .ArgumentCount < 2 Then Exit Sub
				macroName = GetCellText(.Arguments(2))
			End With
			macroName = UCase(Trim(macroName))
			If Len(macroName) > 0 Then
				Select Case macroName
					Case StringTable.ReadString(517542), StringTable.ReadString(517557)
						GlobalSettings.OpenPanels(panelIndex).PanelResetStuff()

					Case Else
						folder = ""
						fileTitle = ""
						PathHelper.SplitPath(macroName, folder, fileTitle)
						If folder.Length = 0 Then
							GlobalSettings.CurrentSheetSettings.Prefix = Path.Combine(GlobalSettings.CurrentSheetSettings.Description, macroName)
						Else
							GlobalSettings.CurrentSheetSettings.Prefix = macroName
						End If
						If File.Exists(GlobalSettings.CurrentSheetSettings.Prefix) Then
							GlobalSettings.OpenPanels(panelIndex).LoadMacro()
						Else
							Dim answer As MsgBoxResult = MsgBox(StringTable.ReadString(517564) & GlobalSettings.CurrentSheetSettings.Prefix, MsgBoxStyle.Exclamation, StringTable.ReadString(517704))
						End If
				End Select
			End If
		End If
	End Sub

	Public Function TrySelectMacro(ByRef panelIndex As Integer) As Boolean
		' The error log's load type is set to Macro before the panel is opened. Width records
		' panelIndex only when OpenPanel succeeds.
		GlobalSettings.CurrentLicenseInfo.ErrorLog.SetLoadType(ErrorCodes.PHProcLoadType.Macro)
		If RangeSolver.OpenPanel(panelIndex) Then
			GlobalSettings.CurrentSheetSettings.Width = panelIndex
			TrySelectMacro = True
		Else
			TrySelectMacro = False
		End If
	End Function

#End Region

#Region "ParseStuff"
	''' <summary>
	''' Both outputs start at 0. Position 1 uses Weight as the number, position 2 matches Unit
	''' against ProcName ignoring case, position 3 uses the numeric value, and position 4 accepts
	''' either form as text. For example, with MaxProcedureCount 5, a value of 2.6 gives CInt 3,
	''' while 0.5 leaves 0 and raises.
	''' </summary>
	Public Sub ResolveCellValue(ByRef argIndex As Integer, ByRef tokenIndex As Integer, ByRef procIndex As Integer, ByRef activeFlag As Integer)
		Dim counter As Integer, entry As Integer, upperName As String, number As Double
		procIndex = 0
		activeFlag = 0
		With GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId)
			If argIndex > .ArgumentCount Then
				Err.Description = StringTable.ReadString(517775) & .FileName
				Err.Raise(33000, Nothing, Nothing, Nothing, Nothing)
			End If

			counter = 0
			ParseCell(counter, .Tokens(tokenIndex), .Arguments(argIndex), .FileName)
			Select Case .Arguments(argIndex).Position
				Case 1
					procIndex = CInt(.Arguments(argIndex).Weight)
					If procIndex < 1 Or procIndex > GlobalSettings.MaxProcedureCount Then
						procIndex = 0
					End If

				Case 2
					upperName = Trim(UCase(.Arguments(argIndex).Unit))
					procIndex = 0
					For entry = 1 To GlobalSettings.MaxProcedureCount
						If upperName = UCase(GlobalSettings.ProcedureEntries(entry).ProcName) Then
							procIndex = entry
							Exit For
						End If
					Next entry

				Case 3
					number = GetNumericValue(.Arguments(argIndex))
					If number >= 1.0 And number <= GlobalSettings.MaxProcedureCount Then procIndex = CInt(number)

				Case 4
					upperName = UCase(GetCellText(.Arguments(argIndex)))
					If IsNumeric(upperName) Then
						number = CDbl(upperName)
						If number >= 1.0 And number <= GlobalSettings.MaxProcedureCount Then procIndex = CInt(number)
					Else
						procIndex = 0
						For entry = 1 To GlobalSettings.MaxProcedureCount
							If upperName = UCase(GlobalSettings.ProcedureEntries(entry).ProcName) Then
								procIndex = entry
								Exit For
							End If
						Next entry
					End If
			End Select

			If procIndex = 0 Then
				Err.Description = StringTable.ReadString(517820) & .FileName
				Err.Raise(33000, Nothing, Nothing, Nothing, Nothing)
			Else
				' The resolved number is written back into Weight, so the argument now holds the
				' procedure index.
				.Arguments(argIndex).Weight = procIndex
			End If

			' activeFlag becomes 1 only when the entry at procIndex has a nonzero Active.
			If procIndex > 0 Then
				For counter = 1 To GlobalSettings.MaxProcedureCount
					If GlobalSettings.ProcedureEntries(counter).Active <> 0 Then
						If counter = procIndex Then
							activeFlag = 1
							Exit Sub
						End If
					End If
				Next counter
			End If
		End With
	End Sub

	''' <summary>
	''' Kind codes are 0 for empty, 10 for numeric (value is set), 6 for other single characters,
	''' and 9, 8 or 11 by trailing marker character. Everything else is 12. A lone marker character
	''' raises. For non-numeric kinds other than 0, value is left unchanged. For example, " 42 "
	''' gives kind 10 and value 42.
	''' </summary>
	Public Sub ParseTokenType(ByRef text As String, ByRef kind As Integer, ByRef token As String, ByRef value As Double)
		Dim trimmed As String
		Dim textLength As Integer

		trimmed = Trim(text)
		textLength = Len(trimmed)
		Select Case textLength
			Case 0
				kind = 0
				token = ""
				value = 0.0

			Case 1
				If trimmed = StringTable.ReadString(517849) Or trimmed = StringTable.ReadString(383243) Or trimmed = StringTable.ReadString(388185) Then
					Err.Description = StringTable.ReadString(517820) & text
					Err.Raise(33000, Nothing, Nothing, Nothing, Nothing)
				End If
				token = trimmed
				If IsNumeric(token) Then
					kind = 10
					value = CDbl(token)
				Else
					kind = 6
				End If

			Case Else
				token = trimmed
				Select Case Right(trimmed, 1)
					Case StringTable.ReadString(517849)
						kind = 9

					Case StringTable.ReadString(383243)
						kind = 8

					Case StringTable.ReadString(388185)
						kind = 11

					Case Else
						If IsNumeric(token) Then
							kind = 10
							value = CDbl(token)
						Else
							kind = 12
						End If
				End Select
		End Select
	End Sub

#End Region

End Module
End Namespace
