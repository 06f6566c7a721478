' Reads the edited transformation text, strips its line breaks and, when something changed,
' applies it to the selected variable through the main form's undo manager, so the edit can be
' undone.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

Namespace ZENDEZO
Partial Public NotInheritable Class TransformEditFrm
	Inherits System.Windows.Forms.Form

	Private Sub UpdateTransformWithUndo()

		Dim NewInfo As Reporting.AppEnums.VarInfoType

		'Store the current transformation.
		NewInfo.Transform = Replace(Trim(DescriptionBox.Text), vbCrLf, "")
        ' Removing CRLF first and then any lone LF leaves a single line whatever line endings the
        ' box held.
        NewInfo.Transform = Replace(NewInfo.Transform, vbLf, "")

        'Generate the undo/redo object and use it.
        Dim ChangedFlag As Boolean = False
		If NewInfo.Transform <> _selectedVariable.Transform Then ChangedFlag = True
		If CType(VisibleCheckBox, CheckBox).Checked <> _suppressEvents Then ChangedFlag = True

		' The prefix is added after the change test, so it never affects whether an undo action is
		' made, and an empty transform gets no prefix.
		If NewInfo.Transform <> "" Then
			If CType(VisibleCheckBox, CheckBox).Checked Then
				NewInfo.Transform = Reporting.StringTable.ReadString(201028) & NewInfo.Transform
			End If
		End If

		If ChangedFlag Then
            Dim UR As New Reporting.RangeUndoAction(Reporting.AppEnums.SettingKey.Six, _selectedIndex, NewInfo)
			Dim Result As Boolean = Reporting.AppHost.ActiveDataFactory.GetActiveForm().GetMainForm().UndoManager.PerformUndoAction(UR)
		End If

	End Sub

End Class
End Namespace
