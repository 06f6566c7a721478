' Loads and saves a filter design, held as a FilterType record, to a .RENLEVO file picked through
' a file dialog. OpenFilterFile and SaveFilterFile show the dialog, open a DataSession, hand it to
' ReadFilterType or WriteFilterType, report errors in message boxes and close the session. The
' reader and writer walk the same field sequence: the combine type, the statement and the
' condition count, then each condition's fields from index 1 upward. A change to one sequence must
' be made in the other too, or files already saved will no longer load.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Namespace Reporting
Partial Module FilterEvaluator


	''' <summary>
	''' Fills d from the chosen file. Any exception is shown in a message box and not rethrown, and
	''' fields read before the failure stay assigned in d.
	''' </summary>
	Public Sub OpenFilterFile(ByRef d As AppEnums.FilterType)
		Dim dialog1 As New OpenFileDialog
		Dim F As New DataSession

		With dialog1
			.InitialDirectory = ""
            .Title = "Select FILTER Design File"
            .Filter = "RENLEVO Data Files (*.RENLEVO) |*.RENLEVO"
			.DereferenceLinks = True
			.AddExtension = True
			.CheckFileExists = True
			.AutoUpgradeEnabled = True
			.FileName = ""
			If .ShowDialog() = Windows.Forms.DialogResult.OK Then
				Try
					F.OpenFile(PathHelper.OpenMode.Read2, .FileName, False)
					ReadFilterType(d, F)
				Catch ex As Exception
					Dim result As DialogResult = MessageBox.Show("File Open Attempt Failed." & vbLf & "File : " & ListSamples.Quote(.FileName, False), "File Open Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End Try
			End If
		End With
		' The session is closed only if it was opened, so a cancelled dialog or a failed open
		' leaves nothing to close.
		If F.IsOpen Then Call F.Close()
	End Sub

	Public Sub SaveFilterFile(ByRef d As AppEnums.FilterType)

		Dim dialog1 As New SaveFileDialog
		Dim F As New DataSession

		With dialog1
			.InitialDirectory = ""
            .Title = "Select Filename For Filter Design File Save"
            .Filter = "RENLEVO Data Files (*.RENLEVO) |*.RENLEVO"
            .DereferenceLinks = True
            .AddExtension = True
            .AutoUpgradeEnabled = True
            .OverwritePrompt = True
            .FileName = ""
			If .ShowDialog() = Windows.Forms.DialogResult.OK Then
				Try
                    ' A False return is reported as the file being locked by another user, and
                    ' nothing is written.
                    If F.OpenFile(PathHelper.OpenMode.Write2, .FileName, False) Then
						Call WriteFilterType(d, F)
                        Dim result As DialogResult = MessageBox.Show("The Filter design has been saved successfully." & vbLf & "File: " & ListSamples.Quote(.FileName, False), "File Save", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Dim result As DialogResult = MessageBox.Show("The Filter design was NOT saved, because another user" & vbLf & "already has " & ListSamples.Quote(.FileName, False) & " open." & vbLf & "Only one user can open a data file for saving.", "File Locked", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Catch ex As Exception
                    Dim result As DialogResult = MessageBox.Show("The Filter design was NOT saved, and the file may be incomplete." & vbLf & "File: " & ListSamples.Quote(.FileName, False) & vbLf & ex.Message, "File Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
			End If

			Call F.Close()
		End With
	End Sub

	Public Sub ReadFilterType(ByRef d As AppEnums.FilterType, ByVal F As DataSession)
		d.ConditionCombineType = F.ReadInt32()
		d.Statement = F.ReadString()

		d.NumConditions = F.ReadInt32()
		' ReDim takes NumConditions as the upper bound, so a count of 3 gives indices 0 to 3. Slot
		' 0 stays unused and the loop fills 1 to 3. A count of 0 leaves a single empty slot and
		' skips the loop.
		ReDim d.Conditions(d.NumConditions)
		Dim i As Integer
		For i = 1 To d.NumConditions
			With d.Conditions(i)
				.VarName = F.ReadString()
				.ConditionType = F.ReadInt32()
				.ListLogic = F.ReadInt32()
                ' Reading passes False as TransformFieldText's second argument, where
                ' WriteFilterType passes True. The third argument is True only for ListValues on
                ' both sides, and these pairings must stay matched.
                .ListValues = ProcDataHelpers.TransformFieldText(F.ReadString(), False, True)
                .RangeLogic1 = F.ReadInt32()
                .RangeLogic2 = F.ReadInt32()
                .RangeValue1 = ProcDataHelpers.TransformFieldText(F.ReadString(), False, False)
                .RangeValue2 = ProcDataHelpers.TransformFieldText(F.ReadString(), False, False)
                .RangeCombineType = F.ReadInt32()
                .AdvancedString = ProcDataHelpers.TransformFieldText(F.ReadString(), False, False)
                .ConditionString = ProcDataHelpers.TransformFieldText(F.ReadString(), False, False)
                .ConditionComplete = F.ReadBoolean()
            End With
		Next i
	End Sub

	Public Sub WriteFilterType(ByRef d As AppEnums.FilterType, ByVal F As DataSession)
		' Enum fields are cast with CInt so each is stored as an Int32, which matches the
		' ReadInt32 calls in ReadFilterType.
		Call F.Write(CInt(d.ConditionCombineType))
		Call F.Write(d.Statement)
		Call F.Write(d.NumConditions)
		Dim i As Integer
		For i = 1 To d.NumConditions
			With d.Conditions(i)
				Call F.Write(.VarName)
				Call F.Write(CInt(.ConditionType))
				Call F.Write(CInt(.ListLogic))
				Call F.Write(ProcDataHelpers.TransformFieldText(.ListValues, True, True))
				Call F.Write(CInt(.RangeLogic1))
				Call F.Write(CInt(.RangeLogic2))
				Call F.Write(ProcDataHelpers.TransformFieldText(.RangeValue1, True, False))
				Call F.Write(ProcDataHelpers.TransformFieldText(.RangeValue2, True, False))
				Call F.Write(CInt(.RangeCombineType))
				Call F.Write(ProcDataHelpers.TransformFieldText(.AdvancedString, True, False))
				Call F.Write(ProcDataHelpers.TransformFieldText(.ConditionString, True, False))
                Call F.Write(.ConditionComplete)
            End With
		Next i
	End Sub

End Module
End Namespace
