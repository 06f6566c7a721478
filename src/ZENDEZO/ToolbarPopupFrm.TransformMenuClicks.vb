' Button and check-box handlers on a toolbar popup pass each action to the form returned by
' Reporting.AppHost.ActiveDataFactory.GetActiveForm(). Each button handler closes the popup first,
' then calls EditTransform or ExecuteEditCommand on that form. The check-box handler toggles that
' form's auto-recalc transform state and refreshes ApplyButton.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Namespace ZENDEZO
Partial Public NotInheritable Class ToolbarPopupFrm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Aliases share values, so GroupBy and Action both equal 1; a stored state identifies the
	''' panel slot, not the name used.
	''' </summary>
	Friend Enum PopupState As Integer
		FirstOption = 0
		SecondOption = 1
		ThirdOption = 2
		FourthOption = 3
		' The toolbar buttons open the same four panels under these names.
		Filter2 = FirstOption
		GroupBy = SecondOption
		ReportOptions = ThirdOption
		Transformation = FourthOption
		This = FirstOption
		Action = SecondOption
		More = ThirdOption
	End Enum
	
	
	Private Sub OnEditTransformZeroClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpenButton.Click
		Close()
		' The first argument is 0 in all three handlers; only the second (0, 1 or 2) differs.
		Reporting.AppHost.ActiveDataFactory.GetActiveForm().EditTransform(0, 0)
	End Sub
	
	Private Sub OnEditTransformOneClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExportButton.Click
		Close()
		Reporting.AppHost.ActiveDataFactory.GetActiveForm().EditTransform(0, 1)
	End Sub
	
	Private Sub OnEditTransformTwoClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BrowseButton.Click
		Close()
		Reporting.AppHost.ActiveDataFactory.GetActiveForm().EditTransform(0, 2)
	End Sub
	
	
	Private Sub OnSetValueFifteenClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ApplyButton.Click
		Close()
		Dim grid As GrdFrm = Reporting.AppHost.ActiveDataFactory.GetActiveForm()
		Dim command As Integer = 15
		grid.ExecuteEditCommand(command)
	End Sub
	
	Private Sub OnAutoRecalcToggleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HelpCheck.CheckedChanged
		' The toggle runs only while _closeRequested is set.
		If _closeRequested Then
			Reporting.AppHost.ActiveDataFactory.GetActiveForm().ToggleAutoRecalcTransState()
			' This is read after the toggle, so ApplyButton is disabled whenever bDataRankOrTrans
			' is now true.
			ApplyButton.Enabled = Not Reporting.AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.bDataRankOrTrans
			ApplyButton.Font = New Font(ApplyButton.Font, Drawing.FontStyle.Regular)
		End If
	End Sub
	
End Class
End Namespace
