' Routes the grid form's Data and Help menu clicks to dialogs, edit commands and help topics, and
' relabels the Data menu each time it opens. Both click handlers read the sender's Name and
' compare it against the Name of each known menu item, so a handler only works for senders that
' are ToolStripMenuItem instances. The row-number handler turns the text from GetTextBox into a
' procedure index and opens that entry through RangeSolver.OpenPanel, the same call the data-entry
' search item uses.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread.Model
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Declared WithEvents so the item can raise events to handlers on this form; OnMenuItemClick
    ''' matches it by Name and opens panel 140 through RangeSolver.
    ''' </summary>
    Public WithEvents Menu_Data_DataEntrySearch As System.Windows.Forms.ToolStripMenuItem
	
    ''' <summary>
    ''' Branches are tested in order and the first name that matches wins; a sender whose name
    ''' matches none of them falls through and nothing happens. Casting a sender of any other type
    ''' throws InvalidCastException.
    ''' </summary>
    Private Sub OnMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Windows.Forms.Application.DoEvents()
        Dim Name As String
        Name = CType(sender, ToolStripMenuItem).Name
        Dim NLFrm As NameLabelFrm
        Dim VLFrm As ValueLabelFrm
        ' Rename and the variable-info Name item open the same dialog with True, while the Label
        ' item below passes False. Each NameLabelFrm or ValueLabelFrm built here is disposed right
        ' after its modal ShowDialog returns.
        If Name = Menu_Data_Rename.Name OrElse Name = Menu_Data_VariableInfo_Name.Name Then
            NLFrm = New NameLabelFrm(0, True)
            Dim response As System.Windows.Forms.DialogResult
            response = NLFrm.ShowDialog()
            NLFrm.Dispose()
        ElseIf Name = Menu_Data_VariableInfo_Label.Name Then
            NLFrm = New NameLabelFrm(0, False)
            Dim response As System.Windows.Forms.DialogResult
            response = NLFrm.ShowDialog()
            NLFrm.Dispose()
        ElseIf Name = Menu_Data_VariableInfo_DataType.Name Then
            'not sure when this code is ever called b/c data type and format were consolidated into a single Column Edit formatting
            Dim response As System.Windows.Forms.DialogResult
            response = AppHost.ActiveDataFactory.GetFormatForm().ShowDialog()
        ElseIf Name = Menu_Data_VariableInfo_Format.Name Then
            'not sure when this code is ever called b/c data type and format were consolidated into a single Column Edit formatting
            Dim response As System.Windows.Forms.DialogResult
            response = AppHost.ActiveDataFactory.GetFormatForm().ShowDialog()
        ElseIf Name = Menu_Data_VariableInfo_ValueLabel.Name Then
            VLFrm = New ValueLabelFrm
            Dim response As System.Windows.Forms.DialogResult
            response = VLFrm.ShowDialog()
            VLFrm.Dispose()
        ElseIf Name = Menu_Data_VariableInfo_GroupOrder.Name Then
            Dim response As System.Windows.Forms.DialogResult
            response = AppHost.ActiveDataFactory.GetNoteForm().ShowDialog()
        ElseIf Name = Menu_Data_VariableInfo_Transformation.Name Then
            ' Only this entry passes the active column number. The Transformations submenu entries
            ' below pass 0 and differ only in the second argument (0, 1 or 2).
            EditTransform(ProcDataHelpers.GetActiveColumnNumber(), 0)
        ElseIf Name = Menu_Data_VariableInfo_Note.Name Then
            AppHost.ActiveDataFactory.GetDatabase().EditVarInfoNote()
		ElseIf Name = Menu_Data_VariableInfo_GroupBy.Name Then
			Call RunGroupBySubCommand(5, CType(Me, System.Windows.Forms.Form))
		ElseIf Name = Menu_Data_VariableInfo_Filter.Name Then
			Call FilterSubs(5, CType(Me, System.Windows.Forms.Form))
		ElseIf Name = Menu_Data_Font.Name Then
			Call ExecuteEditCommand(19)
		ElseIf Name = Menu_Data_GroupBy_Edit.Name Then
			Call RunGroupBySubCommand(3, CType(Me, System.Windows.Forms.Form))
		ElseIf Name = Menu_Data_GroupBy_Activate.Name Then
			Call RunGroupBySubCommand(2, CType(Me, System.Windows.Forms.Form))
		ElseIf Name = Menu_Data_Filter_Edit.Name Then
			Call FilterSubs(3, CType(Me, System.Windows.Forms.Form))
		ElseIf Name = Menu_Data_Filter_Activate.Name Then
			Call FilterSubs(2, CType(Me, System.Windows.Forms.Form))
		ElseIf Name = Menu_Data_Filter_HideRows.Name Then
			Call FilterSubs(4, CType(Me, System.Windows.Forms.Form))
		ElseIf Name = Menu_Data_Transformations_Edit.Name Then
			EditTransform(0, 0)
		ElseIf Name = Menu_Data_Transformations_IfThenEdit.Name Then
			EditTransform(0, 1)
		ElseIf Name = Menu_Data_Transformations_RecodeEdit.Name Then
			EditTransform(0, 2)
		ElseIf Name = Menu_Data_Transformations_AutoRecalc.Name Then
			ToggleAutoRecalcTransState()
		ElseIf Name = Menu_Data_Transformations_RecalcAll.Name Then
			Call ExecuteEditCommand(15)
		ElseIf Name = Menu_Data_ValueLabels_ListManager.Name Then
			' The list manager builds ValueLabelFrm with this form as its argument, whereas the
			' variable-info Value Label entry uses the parameterless constructor.
			VLFrm = New ValueLabelFrm(CType(Me, System.Windows.Forms.Form))
			Dim response As System.Windows.Forms.DialogResult
			response = VLFrm.ShowDialog()
			VLFrm.Dispose()
        ElseIf Name = Menu_Data_Sort.Name Then
            ShowSortDialog()
        ElseIf Name = Menu_Data_Fill.Name Then
            Call ExecuteEditCommand(17)
        ElseIf Name = Menu_Data_Stack.Name Then
			Call ExecuteEditCommand(20)
		ElseIf Name = Menu_Data_Unstack.Name Then
			Call ExecuteEditCommand(21)
		ElseIf Name = Menu_Data_Contrasts.Name Then
			Call ExecuteEditCommand(22)
		ElseIf Name = Menu_Data_DataEntrySearch.Name Then
			Dim ret As Boolean
			ret = RangeSolver.OpenPanel(140)
		End If
	End Sub
	
	''' <summary>
	''' Runs on Data menu DropDownOpening, so the labels show the current active column number every
	''' time the menu is opened rather than a value fixed at startup.
	''' </summary>
	Private Sub UpdateMenuText(ByVal sender As System.Object, ByVal e As EventArgs) Handles Menu_Data.DropDownOpening
		Dim VC As Integer
		VC = ProcDataHelpers.GetActiveColumnNumber()
        Menu_Data_Rename.Text = StringTable.ReadString(419391) & VC
		Menu_Data_VariableInfo.Text = StringTable.ReadString(419422) & VC & StringTable.ReadString(419439)
		' The Font item is only visible while PreviewSpread holds focus; its text is still
		' refreshed below either way.
		Menu_Data_Font.Visible = PreviewSpread.ContainsFocus
		Dim CR As CellRange = FormatParser.GetSelectionOrActiveCell(Sheet, 0)
		' A selection whose Column is -1 or that spans two or more columns gets the generic label.
		' A single-column selection gets a label built around VC, the active column number, not
		' CR.Column.
		If CR.Column = - 1 Or CR.ColumnCount > 1 Then
			Menu_Data_Font.Text = StringTable.ReadString(419450)
		Else
			Menu_Data_Font.Text = StringTable.ReadString(419475) & VC & StringTable.ReadString(419492)
		End If
	End Sub

    Private Sub OnHelpMenuClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Windows.Forms.Application.DoEvents()
        Dim Name As String
        Name = CType(sender, ToolStripMenuItem).Name
        ' Unmatched names fall out of the Select Case and open no topic; each help topic is opened
        ' with 0 as its second argument.
        Select Case Name
            Case Menu_Help_SpreadsheetHelp.Name
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(419503), 0)
            Case Menu_Help_MoreHelp_Import.Name
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(419520), 0)
            Case Menu_Help_MoreHelp_Export.Name
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(419537), 0)
            Case Menu_Help_MoreHelp_Transformations.Name
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(419554), 0)
            Case Menu_Help_MoreHelp_Filters.Name
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(397325), 0)
        End Select
    End Sub

    Private Sub ValidateRowNumber(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClickMenuItem.Click
        ' Comparing a string to Nothing in VB treats Nothing as the empty string, so blank or
        ' whitespace-only text leaves without doing anything.
        If Trim(GetTextBox().Text) = Nothing Then Exit Sub
        If IsNumeric(GetTextBox().Text) = False Then Exit Sub
        Dim Idx As Integer
        If Math.Abs(CDbl(GetTextBox().Text)) >= Integer.MaxValue Then Exit Sub
        ' Option Strict Off lets this assignment convert the text implicitly. IsNumeric accepts
        ' "2.6", which rounds to 3, and text beyond the Integer range is ignored by the line
        ' above.
        Idx = GetTextBox().Text
        ' Accepts indexes from 1 up to and including MaxProcedureCount. For example, "-3" passes
        ' IsNumeric and the magnitude check, becomes -3, and is rejected here.
        If Idx > GlobalSettings.MaxProcedureCount Or Idx <= 0 Then Exit Sub
        ' The index must also name an entry whose CommandName is set. Because this is checked
        ' after the range test, ProcedureEntries is indexed only with values that passed it.
        If GlobalSettings.ProcedureEntries(Idx).CommandName = Nothing Then Exit Sub
        Dim ret As Boolean
        ret = RangeSolver.OpenPanel(Idx)
    End Sub

End Class
End Namespace
