' Event handlers for the bar chart form's split buttons and numeric context menus. Most handlers
' cast the sender to SplitButton and compare its Name with known buttons to pick a chart part.
' They then record an action code in _ghostAction (and sometimes a row in _rowIndexA) and pass
' that part's line, fill or symbol structure to an AxisHelper or PlotRenderer3 editor. Most then
' call StartRedraw. List selections are zero-based while the chart collections they feed are
' indexed from one, so selected indices are shifted up by one. The two menu handlers copy a
' clicked item's number into the NumericUpDown that opened the menu.
Imports Reporting
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Buttons are told apart by Name, so each branch must compare against a distinct button name.
	''' Each branch sets its own _ghostAction code before opening the line style dialog on that
	''' chart part's Line and LineAddEnds.
	''' </summary>
	Private Sub ChartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim SB As SplitButton = DirectCast(sender, SplitButton)
		Select Case SB.Name
			Case Me.SplitButton2.Name
				_ghostAction = 301
				' Axis indices 0 to 3 are edited from SplitButton2, SplitButton4, SplitButton5 and
				' SplitButton3, in that order.
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55254), Me.SplitButton2, Chart.Axis(0).Line, Chart.Axis(0).LineAddEnds, FormType)
			Case Me.SplitButton4.Name
				_ghostAction = 302
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55297), Me.SplitButton4, Chart.Axis(1).Line, Chart.Axis(1).LineAddEnds, FormType)
			Case Me.SplitButton5.Name
				_ghostAction = 303
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55342), Me.SplitButton5, Chart.Axis(2).Line, Chart.Axis(2).LineAddEnds, FormType)
			Case Me.SplitButton3.Name
				_ghostAction = 304
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55383), Me.SplitButton3, Chart.Axis(3).Line, Chart.Axis(3).LineAddEnds, FormType)
			Case Me.SplitButton14.Name
				_ghostAction = 573
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88694), Me.SplitButton14, Chart.BarS.ConnectBetweenMeans.Line, Chart.BarS.ConnectBetweenMeans.LineAddEnds, FormType)
				'*******************************************************************
			Case Me.SplitButton032.Name
				_ghostAction = 305
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88771), Me.SplitButton032, Chart.Axis(0).GridMajor.Line, Chart.Axis(0).GridMajor.LineAddEnds, FormType)
				' Axis 0's major grid is edited in the dialog, and then a clone of its Line is
				' assigned to axis 1. The two axes get the same style as separate objects, so
				' later edits to one do not reach the other. LineAddEnds is not copied.
				Chart.Axis(1).GridMajor.Line = CType(Chart.Axis(0).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
			Case Me.SplitButton030.Name
				_ghostAction = 306
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88852), Me.SplitButton030, Chart.Axis(0).GridMinor.Line, Chart.Axis(0).GridMinor.LineAddEnds, FormType)
				' Minor grid follows the same pattern: axis 0 is the source and axis 1 gets a
				' clone.
				Chart.Axis(1).GridMinor.Line = CType(Chart.Axis(0).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)
			Case Me.SplitButton004.Name
				_ghostAction = 307
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88933), Me.SplitButton004, Chart.Axis(3).GridMajor.Line, Chart.Axis(3).GridMajor.LineAddEnds, FormType)
				' Axis 3 is the edited source here and axis 2 receives the clone.
				Chart.Axis(2).GridMajor.Line = CType(Chart.Axis(3).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
			Case Me.SplitButton002.Name
				_ghostAction = 308
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88990), Me.SplitButton002, Chart.Axis(3).GridMinor.Line, Chart.Axis(3).GridMinor.LineAddEnds, FormType)
				Chart.Axis(2).GridMinor.Line = CType(Chart.Axis(3).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)


			Case Me.SplitButton24.Name
				_ghostAction = 333
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89075), Me.SplitButton24, Chart.BarExtendLine.Line, Chart.BarExtendLine.LineAddEnds, FormType)

			Case Me.SplitButton046.Name
				_ghostAction = 309
				' SplitButton046 and SplitButton018 edit GridLine1 at indices 1 and 0 and share
				' title string 89132. The GridLine2 buttons below use separate titles.
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89132), Me.SplitButton046, Chart.GridLine1(1).Line, Chart.GridLine1(1).LineAddEnds, FormType)
			Case Me.SplitButton036.Name
				_ghostAction = 310
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89211), Me.SplitButton036, Chart.GridLine2(1).Line, Chart.GridLine2(1).LineAddEnds, FormType)
			Case Me.SplitButton018.Name
				_ghostAction = 311
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89132), Me.SplitButton018, Chart.GridLine1(0).Line, Chart.GridLine1(0).LineAddEnds, FormType)
			Case Me.SplitButton012.Name
				_ghostAction = 312
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89290), Me.SplitButton012, Chart.GridLine2(0).Line, Chart.GridLine2(0).LineAddEnds, FormType)
				'*********************************
			Case Me.SplitButton058.Name
				_ghostAction = 329
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55907), Me.SplitButton058, Chart.PlotData.BackgroundFrame, Chart.PlotData.BackgroundFrameAddEnds, FormType)
			Case Me.SplitButton13.Name
				_ghostAction = 319
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55964), Me.SplitButton13, Chart.Legend.Frame, Chart.Legend.FrameAddEnds, FormType)
			Case Me.SplitButton1.Name
				' The list is zero-based and Chart.Line is indexed from one, so the first entry,
				' SelectedIndex 0, edits Chart.Line(1).
				Dim Index As Integer = Me.CheckedListBox098.SelectedIndex + 1
				_ghostAction = 320
				' The dialog title is built from two table strings around the line number. For
				' SelectedIndex 2 the title contains 3, and Chart.Line(3) is edited.
				Call AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56013) & Index.ToString & StringTable.ReadString(55239), Me.SplitButton1, Chart.Line(Index).Line, Chart.Line(Index).LineAddEnds, FormType)
		End Select
		' A redraw is started even when the sender matched no branch.
		Call Me.StartRedraw()
	End Sub

	''' <summary>
	''' The button's variant is always reset to index 0, whatever the button currently shows.
	''' </summary>
	Private Sub ResetSymbolSelection(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim ThisIndex As Integer = 0
		Dim ThisSplitButton As SplitButton = DirectCast(sender, SplitButton)
		Call PlotRenderer3.ConfigureSplitButtonVariant(ThisIndex, ThisSplitButton)
	End Sub

	Private Sub OnPatternSelected(ByVal sender As System.Object, ByVal e As System.EventArgs)

		Dim ThisSplitButton As SplitButton = DirectCast(sender, SplitButton)
		' Patterns are numbered from one, so SelectedIndex 0 becomes pattern 1. The leading 1
		' passed below is the same for all three buttons.
		Dim ThisIndex As Integer = ThisSplitButton.SelectedIndex + 1
		Select Case ThisSplitButton.Name
			Case Me.SplitButton066.Name
				Call PlotRenderer3.UpdateSplitButtonImage(1, ThisIndex, Me.SplitButton066, Chart.PlotData.BackgroundFill)
			Case Me.SplitButton12.Name
				Call PlotRenderer3.UpdateSplitButtonImage(1, ThisIndex, Me.SplitButton12, Chart.PlotData.InteriorFill)
			Case Me.SplitButton23.Name
				Call PlotRenderer3.UpdateSplitButtonImage(1, ThisIndex, Me.SplitButton23, Chart.Legend.Fill)
		End Select
		Call Me.StartRedraw()

	End Sub
	''' <summary>
	''' The same three buttons as OnPatternSelected lead to the same three fills here, but this
	''' handler opens the fill editor and records action codes 45, 44 and 43.
	''' </summary>
	Private Sub OnFillColorOpening(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim ThisSplitButton As SplitButton = DirectCast(sender, SplitButton)
		Select Case ThisSplitButton.Name
			Case Me.SplitButton066.Name
				_ghostAction = 44
				Call PlotRenderer3.EditFill(Me.SplitButton066, Chart.PlotData.BackgroundFill, FormType)
			Case Me.SplitButton12.Name
				_ghostAction = 45
				Call PlotRenderer3.EditFill(Me.SplitButton12, Chart.PlotData.InteriorFill, FormType)
			Case Me.SplitButton23.Name
				_ghostAction = 43
				Call PlotRenderer3.EditFill(Me.SplitButton23, Chart.Legend.Fill, FormType)
		End Select
		Call Me.StartRedraw()
	End Sub

	Private Sub ShowFillPicker(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim ThisSplitButton As SplitButton = DirectCast(sender, SplitButton)
		' Only the button's image list is filled; no redraw is started.
		Call PlotRenderer3.PopulateSplitButtonImages(ThisSplitButton)
	End Sub

	Private Sub OnSymbolImageChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim ThisSplitButton As SplitButton = DirectCast(sender, SplitButton)
		' Two indices meet here: the picked symbol comes from this button, and the group it is
		' written to comes from the extra symbol list.
		Dim ThisIndex0 As Integer = ThisSplitButton.SelectedIndex + 1
		Dim ThisIndex As Integer
		Select Case ThisSplitButton.Name
			Case Me.SplitButton22.Name
				' The first list entry selects Chart.ExtraSymbols.Group(1).
				ThisIndex = Me.CheckedListBox100.SelectedIndex + 1
				' The symbol structure is loaded before the image is drawn, so the button shows
				' the newly chosen symbol.
				Call AxisHelper.LoadSymbolStructureByIndex(ThisIndex0, Chart.ExtraSymbols.Group(ThisIndex))
				Call PlotFormFactory.DrawSymbolImage(3, Chart.ExtraSymbols.Group(ThisIndex), Me.SplitButton22.Image)
		End Select
		Call Me.StartRedraw()
	End Sub
	''' <summary>
	''' SplitButton22 edits the extra symbol group chosen in CheckedListBox100. _rowIndexA stores
	''' that group number, so SelectedIndex 0 stores 1.
	''' </summary>
	Private Sub OnSymbolSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim ThisSplitButton As SplitButton = DirectCast(sender, SplitButton)
		Dim ThisIndex As Integer
		Select Case ThisSplitButton.Name
			Case Me.SplitButton22.Name
				ThisIndex = Me.CheckedListBox100.SelectedIndex + 1
				_ghostAction = 46
				_rowIndexA = ThisIndex
				Call PlotRenderer3.EditSymbol(Chart.ExtraSymbols.Group(ThisIndex), StringTable.ReadString(56079) + ThisIndex.ToString, FormType)
				' The button image is redrawn after the editor returns, so it matches the edited
				' group.
				Call PlotFormFactory.DrawSymbolImage(3, Chart.ExtraSymbols.Group(ThisIndex), Me.SplitButton22.Image)
			Case Else
				Dim T As Integer
				Dim Trace As String
				' For any other button, T is derived from the button's name by
				' SplitTrailingInteger.
				SeriesModule.SplitTrailingInteger(ThisSplitButton.Name, Trace, T)
				' T equal to 0 selects one fixed title. Any other T selects a second title with T
				' appended; for T = 2 that is string 89408 followed by "2".
				If T = 0 Then
					Trace = StringTable.ReadString(89365)
				Else
					Trace = StringTable.ReadString(89408) + T.ToString
				End If
				_ghostAction = 47
				' The number taken from the name is stored as the row for action 47.
				_rowIndexA = T
		End Select
		Call Me.StartRedraw()
	End Sub

	Private Sub ShowSymbolPicker(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim ThisSplitButton As SplitButton = DirectCast(sender, SplitButton)
		' Only the button's extended images are loaded; no redraw is started.
		Call PlotRenderer3.LoadExtendedButtons(ThisSplitButton)
	End Sub

	''' <summary>
	''' The menu item's Owner is the ContextMenuStrip, and SourceControl is the control it was
	''' opened from, which must be a NumericUpDown. The item text must convert to an integer, for
	''' example "5" sets Value to 5. A text that CInt cannot convert throws, and a number outside
	''' the control's Minimum to Maximum range is rejected by NumericUpDown.
	''' </summary>
	Private Sub OnMenuValueClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
		Dim Menus As System.Windows.Forms.ContextMenuStrip = DirectCast(DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).Owner, System.Windows.Forms.ContextMenuStrip)
		Dim Numeric As NumericUpDown = DirectCast(Menus.SourceControl, NumericUpDown)
		Numeric.Value = CInt(DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).Text)
	End Sub

	''' <summary>
	''' The same steps as OnMenuValueClicked apply to the TSM2 menu items, so either menu can drive
	''' whichever NumericUpDown opened it.
	''' </summary>
	Private Sub OnMenuValueSelected(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
		Dim Menus As System.Windows.Forms.ContextMenuStrip = DirectCast(DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).Owner, System.Windows.Forms.ContextMenuStrip)
		Dim Numeric As NumericUpDown = DirectCast(Menus.SourceControl, NumericUpDown)
		Numeric.Value = CInt(DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).Text)
	End Sub
End Class
End Namespace
