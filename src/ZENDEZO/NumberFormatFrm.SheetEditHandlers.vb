' Event handlers for a form with two spreadsheet grids: Spread with SheetView, and SecondSpread
' with SecondSheetView. Each grid has its own context menu. When a cell is being edited, the menu
' items act on the in-cell editor; otherwise they act on the grid's UndoManager and clipboard.
' Entering edit mode attaches the menu to the editor, disables undo until the editor reports a
' change, and hands the active cell's value to FormatParser.SetArrowKeyHandling; leaving edit mode
' hands it 0. Two buttons refill SecondSheetView after a confirmation and then call
' SaveLabelList(1), while cell edits save only when _isUpdating is set and _isLoaded is clear.
Option Strict Off
Option Explicit On

Imports Reporting
Imports FarPoint.Win.Spread.CellType

Namespace ZENDEZO
Partial Public NotInheritable Class NumberFormatFrm
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' The six menu items share this handler and are told apart by comparing the sender's Name, so
	''' the item names must stay distinct.
	''' </summary>
	Private Sub EditMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstMenuItem.Click, SecondMenuItem.Click, ThirdMenuItem.Click, FourthMenuItem.Click, FifthMenuItem.Click, SixthMenuItem.Click


        ' In edit mode only cut, copy, paste and undo are handled by the editor; redo and
        ' SixthMenuItem fall through the Select and do nothing.
        If Spread.EditMode Then
            Dim TypedEditor As GeneralEditor
            ' With Option Strict Off, EditingControl is converted to GeneralEditor at run time, so
            ' this assumes the active cell type supplies that editor.
            TypedEditor = Spread.EditingControl
            With TypedEditor
                Select Case DirectCast(sender, ToolStripMenuItem).Name
                    Case ThirdMenuItem.Name
                        .Cut()
                    Case FourthMenuItem.Name
                        .Copy()
                    Case FifthMenuItem.Name
                        .Paste()
                    Case FirstMenuItem.Name
                        .Undo()
                        ' After one editor undo the item stays disabled until
                        ' EnableUndoOnEditorNotify turns it back on at the next EditChange.
                        FirstMenuItem.Enabled = False
                End Select
            End With
        Else
            Dim undoAction As FarPoint.Win.Spread.UndoRedo.ClipboardCutUndoAction
            Dim undo2 As FarPoint.Win.Spread.UndoRedo.ClipboardPasteUndoAction
            Dim undo3 As PasteRangeUndoAction

            ' Cut, paste and range paste go through UndoManager.PerformUndoAction so the grid can
            ' later undo them; the Boolean results are stored but never read.
            Select Case DirectCast(sender, ToolStripMenuItem).Name
                Case ThirdMenuItem.Name
                    undoAction = New FarPoint.Win.Spread.UndoRedo.ClipboardCutUndoAction
                    Dim unused As Boolean = Spread.UndoManager.PerformUndoAction(undoAction)

                Case FourthMenuItem.Name
                    ' Copy changes no cells, so it bypasses the undo manager.
                    SheetView.ClipboardCopy()

                Case FifthMenuItem.Name
                    undo2 = New FarPoint.Win.Spread.UndoRedo.ClipboardPasteUndoAction
                    Dim unused As Boolean = Spread.UndoManager.PerformUndoAction(undo2)

                Case SixthMenuItem.Name
                    undo3 = New PasteRangeUndoAction
                    Dim undo3answer As Boolean = Spread.UndoManager.PerformUndoAction(undo3)

                Case FirstMenuItem.Name
                    ' Undo and redo here work on the grid-level history built by the
                    ' PerformUndoAction calls above, not on the in-cell editor.
                    Dim answer As Boolean = Spread.UndoManager.Undo

                Case SecondMenuItem.Name
                    Dim answer As Boolean = Spread.UndoManager.Redo
            End Select
        End If


    End Sub

	''' <summary>
	''' Any change in the editor makes the undo item available again after entering edit mode or an
	''' editor undo disabled it.
	''' </summary>
	Private Sub EnableUndoOnEditorNotify(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles Spread.EditChange
		FirstMenuItem.Enabled = True
	End Sub

	Private Sub OnEditStarting(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Spread.EditModeOn
		' The editing control is created for each edit session, so the menu has to be attached
		' again every time editing starts.
		Spread.EditingControl.ContextMenuStrip = ContextMenu
		FirstMenuItem.Enabled = False

        Dim SpreadRef As FarPoint.Win.Spread.FpSpread = DirectCast(sender, FarPoint.Win.Spread.FpSpread)
        ' The active cell's current value is passed to the helper; ResetNumberFormat passes 0 when
        ' editing ends.
        Call FormatParser.SetArrowKeyHandling(SpreadRef, DirectCast(sender, FarPoint.Win.Spread.FpSpread).ActiveSheet.ActiveCell.Value)

	End Sub

	Private Sub ResetNumberFormat(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Spread.EditModeOff

        Dim SpreadRef As FarPoint.Win.Spread.FpSpread = DirectCast(sender, FarPoint.Win.Spread.FpSpread)
        Call FormatParser.SetArrowKeyHandling(SpreadRef, 0)

	End Sub

	Private Sub UseFirstFocusRenderer(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Spread.GotFocus
		' The grid shows the active form's marquee renderer while focused and its dotted renderer
		' after losing focus.
		Spread.FocusRenderer = AppHost.ActiveDataFactory.GetActiveForm().ActiveMarquee
	End Sub

	Private Sub UseSecondFocusRenderer(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Spread.LostFocus
		Spread.FocusRenderer = AppHost.ActiveDataFactory.GetActiveForm().ActiveDotted
	End Sub

	Private Sub OnValueLabelCellChanged(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.SheetViewEventArgs) Handles SheetView.CellChanged

		' Saving happens only while _isUpdating is set, and it is skipped during a bulk load,
		' which ApplyNumberFormat marks by setting _isLoaded.
		If _isUpdating Then

            ' When this grid's labels source is Off, its edits are saved with argument 0; the date
            ' grid's handler uses 1.
            If Not _isLoaded AndAlso FormatSettings.NumValueLabelsType = LegendStructures.LabelsSource.Off Then

                SaveLabelList(0)
            End If
        End If

    End Sub

    Private Sub ApplyNumberFormat(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondButton.Click
        Dim SaveOK As Boolean = True

        ' If SecondSheetView already has filled rows, the user must confirm with Yes, and any
        ' other answer leaves the sheet untouched.
        If ProcDataHelpers.GetLastFilledRowInColumns(SecondSheetView, 0, 1) > 0 Then
            If MessageBox.Show(StringTable.ReadString(452896), StringTable.ReadString(453166), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
                SaveOK = False
            End If
        End If

        If SaveOK Then
			' Setting _isLoaded while the sheet is filled makes OnDateCellChanged skip a save on
			' every cell write.
			_isLoaded = True

            Dim SheetRef As FarPoint.Win.Spread.SheetView = SecondSheetView
            Call FillDistinctValues(FormatSettings.VarNo, SheetRef)
            ' The local copy is assigned back after the call, so a sheet the helper hands back
            ' through a ByRef argument becomes the property's value.
            SecondSheetView = SheetRef

            ' With the flag cleared, one explicit save stores the whole list instead of one save
            ' per changed cell.
            _isLoaded = False
            SaveLabelList(1)

        End If
    End Sub

	Private Sub BuildDatedValueLabels(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PresetListsDateButton.ButtonClicked
        ' SelectedIndex picks the preset list; any index other than 0 to 6 leaves ValueLabelList
        ' at its defaults, with a count of 0 and no arrays, before it is written.
        Dim Answer As Integer = PresetListsDateButton.SelectedIndex
		Dim SaveOK As Boolean = True

		' This uses the same overwrite check as ApplyNumberFormat but tests columns 0 and 2 and
		' shows a different warning text.
		If ProcDataHelpers.GetLastFilledRowInColumns(SecondSheetView, 0, 2) > 0 Then

			If MessageBox.Show(StringTable.ReadString(453193), StringTable.ReadString(453166), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
				SaveOK = False
			End If
		End If

		If SaveOK Then
			Dim CurDate As Date = Date.Now
			Dim ValueLabelList As AppEnums.ValueLabelListType

			Select Case Answer
				Case 0
					ValueLabelList.NumValueLabels = 12
					' ReDim with the count gives indices 0 to 12, and index 0 is never filled, so
					' entries are 1-based, for example Values(12) and Labels(12) for the twelfth
					' month.
					ReDim ValueLabelList.Values(ValueLabelList.NumValueLabels)
					ReDim ValueLabelList.Labels(ValueLabelList.NumValueLabels)
					For I As Integer = 1 To ValueLabelList.NumValueLabels
						ValueLabelList.Values(I) = Format(DateSerial(Year(CurDate), I, 1), StringTable.ReadString(383032))
						ValueLabelList.Labels(I) = MonthName(I, False)
					Next I
				Case 1
					ValueLabelList.NumValueLabels = 12
					ReDim ValueLabelList.Values(ValueLabelList.NumValueLabels)
					ReDim ValueLabelList.Labels(ValueLabelList.NumValueLabels)
					For I As Integer = 1 To ValueLabelList.NumValueLabels
						ValueLabelList.Values(I) = Format(DateSerial(Year(CurDate), I, 1), StringTable.ReadString(383032))
						ValueLabelList.Labels(I) = MonthName(I, True)
					Next I
				Case 2
					ValueLabelList.NumValueLabels = 7
					ReDim ValueLabelList.Values(ValueLabelList.NumValueLabels)
					ReDim ValueLabelList.Labels(ValueLabelList.NumValueLabels)
					For I As Integer = 1 To ValueLabelList.NumValueLabels
						ValueLabelList.Values(I) = Nothing
						' Weekday entries have no value, and FirstDayOfWeek.System makes I = 1 the
						' system's first day of the week, so the order of labels follows regional
						' settings.
						ValueLabelList.Labels(I) = WeekdayName(I, False, FirstDayOfWeek.System)
					Next I
				Case 3
					ValueLabelList.NumValueLabels = 7
					ReDim ValueLabelList.Values(ValueLabelList.NumValueLabels)
					ReDim ValueLabelList.Labels(ValueLabelList.NumValueLabels)
					For I As Integer = 1 To ValueLabelList.NumValueLabels
						ValueLabelList.Values(I) = Nothing
						ValueLabelList.Labels(I) = WeekdayName(I, True, FirstDayOfWeek.System)
					Next I
				Case 4
					ValueLabelList.NumValueLabels = 4
					ReDim ValueLabelList.Values(ValueLabelList.NumValueLabels)
					ReDim ValueLabelList.Labels(ValueLabelList.NumValueLabels)
					ValueLabelList.Values(1) = Nothing
					ValueLabelList.Labels(1) = StringTable.ReadString(453411)
					ValueLabelList.Values(2) = Nothing
					ValueLabelList.Labels(2) = StringTable.ReadString(453434)
					ValueLabelList.Values(3) = Nothing
					ValueLabelList.Labels(3) = StringTable.ReadString(453457)
					ValueLabelList.Values(4) = Nothing
					ValueLabelList.Labels(4) = StringTable.ReadString(453480)
				Case 5
					ValueLabelList.NumValueLabels = 4
					ReDim ValueLabelList.Values(ValueLabelList.NumValueLabels)
					ReDim ValueLabelList.Labels(ValueLabelList.NumValueLabels)
					For I As Integer = 1 To ValueLabelList.NumValueLabels
						ValueLabelList.Values(I) = Nothing
						' The labels are one string-table text followed by the index, giving four
						' labels ending in 1, 2, 3 and 4.
						ValueLabelList.Labels(I) = StringTable.ReadString(453503) + CStr(I)
					Next I
				Case 6
					' The count comes from parsing the stored value-label text, which also fills
					' the Values and Labels arrays passed in.
					ValueLabelList.NumValueLabels = LabelFormatter.ParseLabelPairs(FormatSettings.VarValueLabel, ValueLabelList.Values, ValueLabelList.Labels, True)
			End Select

			Dim SheetRef As FarPoint.Win.Spread.SheetView = SecondSheetView
			Call WriteValueLabelsToSheet(ValueLabelList, SheetRef)
			SecondSheetView = SheetRef

			' Unlike ApplyNumberFormat, this does not set _isLoaded while writing, so
			' OnDateCellChanged may also save during the write when its conditions hold.
			SaveLabelList(1)

		End If
	End Sub

	Private Sub ContextMenuOpening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SecondContextMenu.Opening

		' In edit mode the redo item, TwelfthMenuItem and the separator are hidden and the undo
		' item gets editor-specific text; all of them are restored when the menu opens outside
		' edit mode.
		If SecondSpread.EditMode Then
			EighthMenuItem.Visible = False
			SeventhMenuItem.Text = StringTable.ReadString(414799)
			TwelfthMenuItem.Visible = False
			FourthSeparator.Visible = False
		Else
			TwelfthMenuItem.Visible = True
			EighthMenuItem.Visible = True
			FourthSeparator.Visible = True
			SeventhMenuItem.Text = StringTable.ReadString(122925)

			' Undo and redo are enabled from the grid's UndoManager each time the menu opens, so
			' they match the current history.
			If SecondSpread.UndoManager.CanUndo Then
				SeventhMenuItem.Enabled = True
			Else
				SeventhMenuItem.Enabled = False
			End If

			If SecondSpread.UndoManager.CanRedo Then
				EighthMenuItem.Enabled = True
			Else
				EighthMenuItem.Enabled = False
			End If
		End If

	End Sub

	Private Sub SheetOnEditStarting(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondSpread.EditModeOn
		' This mirrors OnEditStarting for the second grid, attaching SecondContextMenu to its new
		' editing control.
		SecondSpread.EditingControl.ContextMenuStrip = SecondContextMenu
		SeventhMenuItem.Enabled = False

        Dim SecondSpreadRef As FarPoint.Win.Spread.FpSpread = DirectCast(sender, FarPoint.Win.Spread.FpSpread)

        Call FormatParser.SetArrowKeyHandling(SecondSpreadRef, DirectCast(sender, FarPoint.Win.Spread.FpSpread).ActiveSheet.ActiveCell.Value)
	End Sub

	Private Sub SheetResetNumberFormat(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondSpread.EditModeOff

        Dim SecondSpreadRef As FarPoint.Win.Spread.FpSpread = DirectCast(sender, FarPoint.Win.Spread.FpSpread)
        ' Passing 0 when editing ends matches ResetNumberFormat for the first grid.
        Call FormatParser.SetArrowKeyHandling(SecondSpreadRef, 0)

	End Sub

	''' <summary>
	''' This routes menu items the same way EditMenuItemClick does, with SeventhMenuItem as undo,
	''' EighthMenuItem as redo, NinthMenuItem to EleventhMenuItem as cut, copy and paste, and
	''' TwelfthMenuItem as range paste.
	''' </summary>
	Private Sub SheetEditMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeventhMenuItem.Click, EighthMenuItem.Click, NinthMenuItem.Click, TenthMenuItem.Click, EleventhMenuItem.Click, TwelfthMenuItem.Click

        If SecondSpread.EditMode Then

            Dim TypedEditor As GeneralEditor
            TypedEditor = SecondSpread.EditingControl
            With TypedEditor
                Select Case DirectCast(sender, ToolStripMenuItem).Name
                    Case NinthMenuItem.Name
                        .Cut()
                    Case TenthMenuItem.Name
                        .Copy()
                    Case EleventhMenuItem.Name
                        .Paste()
                    Case SeventhMenuItem.Name
                        .Undo()
                        ' After this undo the item stays disabled until
                        ' SheetEnableUndoOnEditorNotify runs.
                        SeventhMenuItem.Enabled = False
                End Select
            End With

        Else

            Dim undoAction As FarPoint.Win.Spread.UndoRedo.ClipboardCutUndoAction
            Dim undo2 As FarPoint.Win.Spread.UndoRedo.ClipboardPasteUndoAction
            Dim undo3 As PasteRangeUndoAction

            ' Outside edit mode, cut and both pastes are recorded in SecondSpread's undo history,
            ' which ContextMenuOpening reads through CanUndo and CanRedo.
            Select Case DirectCast(sender, ToolStripMenuItem).Name
                Case NinthMenuItem.Name
                    undoAction = New FarPoint.Win.Spread.UndoRedo.ClipboardCutUndoAction
                    Dim unused As Boolean = SecondSpread.UndoManager.PerformUndoAction(undoAction)

                Case TenthMenuItem.Name
                    SecondSheetView.ClipboardCopy()

                Case EleventhMenuItem.Name
                    undo2 = New FarPoint.Win.Spread.UndoRedo.ClipboardPasteUndoAction
                    Dim unused As Boolean = SecondSpread.UndoManager.PerformUndoAction(undo2)

                Case TwelfthMenuItem.Name
                    undo3 = New PasteRangeUndoAction

                    Dim undo3answer As Boolean = SecondSpread.UndoManager.PerformUndoAction(undo3)

                Case SeventhMenuItem.Name
                    Dim answer As Boolean = SecondSpread.UndoManager.Undo

                Case EighthMenuItem.Name
                    Dim answer As Boolean = SecondSpread.UndoManager.Redo
            End Select

        End If

    End Sub

	''' <summary>
	''' An editor change re-enables the undo item that SheetOnEditStarting disabled.
	''' </summary>
	Private Sub SheetEnableUndoOnEditorNotify(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles SecondSpread.EditChange
		SeventhMenuItem.Enabled = True
	End Sub

	''' <summary>
	''' SecondSpread uses the same marquee and dotted renderers as the first grid.
	''' </summary>
	Private Sub SheetUseFirstFocusRenderer(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondSpread.GotFocus
		SecondSpread.FocusRenderer = AppHost.ActiveDataFactory.GetActiveForm().ActiveMarquee
	End Sub

	Private Sub SheetUseSecondFocusRenderer(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondSpread.LostFocus
		SecondSpread.FocusRenderer = AppHost.ActiveDataFactory.GetActiveForm().ActiveDotted
	End Sub

	Private Sub OnDateCellChanged(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.SheetViewEventArgs) Handles SecondSheetView.CellChanged

        ' Both conditions use the same flags as OnValueLabelCellChanged, but they test
        ' DateValueLabelsType and save with argument 1.
        If _isUpdating Then

            If Not _isLoaded AndAlso FormatSettings.DateValueLabelsType = LegendStructures.LabelsSource.Off Then

                SaveLabelList(1)
            End If
        End If

    End Sub

End Class
End Namespace
