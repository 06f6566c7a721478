' Lets the user restyle each line of a QC plot from split buttons and opens a help topic from the
' menu. When a button's selection changes, its Name is used to find the plot line structure it
' controls. The one-based selection and that structure go to PlotRenderer3.DrawLinePreview, and
' then RunPlotWorker redraws the plot. Grid line edits made on one axis are cloned onto the paired
' axis, so the two stay matched.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
	Inherits Form

	''' <summary>
	''' Each of these buttons edits one line element of Plot, and OnLineSelectionChanged matches the
	''' event sender to the right button by comparing Name values.
	''' </summary>
	Friend WithEvents SplitButton142 As SplitButton
	Friend WithEvents SplitButton13 As SplitButton
	Friend WithEvents SplitButton12 As SplitButton
	Friend WithEvents SplitButton14 As SplitButton
	Friend WithEvents SplitButton11 As SplitButton
	Friend WithEvents SplitButton10 As SplitButton
	Friend WithEvents SplitButton9 As SplitButton
	Friend WithEvents SplitButton8 As SplitButton
	Friend WithEvents BackgroundFrameSplitButton As SplitButton
	Friend WithEvents Axis0LineSplitButton As SplitButton
	Friend WithEvents Axis1LineSplitButton As SplitButton
	Friend WithEvents Axis2LineSplitButton As SplitButton
	Friend WithEvents Axis3LineSplitButton As SplitButton
	Friend WithEvents SplitButtonSlot32 As SplitButton
	Friend WithEvents MajorGridSplitButton As SplitButton
	Friend WithEvents MinorGridSplitButton As SplitButton
	Friend WithEvents VertMajorGridSplitButton As SplitButton
	Friend WithEvents VertMinorGridSplitButton As SplitButton
	Friend WithEvents HorzGridLines1SplitButton As SplitButton
	Friend WithEvents HorzGridLines2SplitButton As SplitButton
	Friend WithEvents VertGridLines1SplitButton As SplitButton
	Friend WithEvents VertGridLines2SplitButton As SplitButton
	Friend WithEvents SplitButton3 As SplitButton
	Friend WithEvents SplitButton15 As SplitButton
	''' <summary>
	''' Its SelectedIndex plus one picks which Plot.Line entry SplitButton15 restyles, so it must be
	''' set before that button is used.
	''' </summary>
	Friend WithEvents CheckedListThree As CheckedListBox

	''' <summary>
	''' Reads the topic string by its numeric key from StringTable and passes it, with 0, to
	''' HelpLauncher.OpenHelpTopic.
	''' </summary>
	Private Sub ShowMessageClick(ByVal d As Object, ByVal e As EventArgs) Handles Menu_Help_CommonComponents.Click

		'Help
		Dim topic As String = StringTable.ReadString(55222)
		HelpLauncher.OpenHelpTopic(topic, 0)

	End Sub

	''' <summary>
	''' There is no Handles clause, so this runs only for buttons attached with AddHandler. The
	''' sender must be a SplitButton, or the CType throws InvalidCastException.
	''' </summary>
	Private Sub ResetSplitButtonClick(ByVal d As Object, ByVal e As EventArgs)

		Dim button As SplitButton = CType(d, SplitButton)
		PlotRenderer3.ConfigureSplitButton(button)

	End Sub

	Private Sub OnLineSelectionChanged(ByVal d As Object, ByVal e As EventArgs)

		'Dialog Box Support
		Dim button As SplitButton = CType(d, SplitButton)
		' The index is zero-based but DrawLinePreview receives a one-based value, so picking the
		' third entry (SelectedIndex 2) passes 3.
		Dim NewValue As Integer = button.SelectedIndex + 1  'Integer value of the new selection
		Dim buttonName As String = button.Name

		' Matching is by Name, so two buttons that share a Name would both take the first matching
		' branch. A sender that matches no branch changes nothing but still triggers the redraw.
		If buttonName = SaveSplitButton.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, SaveSplitButton, Plot.PlotLines(1).PlotLine.Line)
		ElseIf buttonName = SplitButton142.Name Then
			' PlotLines indices do not follow the button numbers: SplitButton142 maps to 2,
			' SplitButton11 to 3, SplitButton14 to 9. Check this table before renumbering any
			' button.
			PlotRenderer3.DrawLinePreview(NewValue, SplitButton142, Plot.PlotLines(2).PlotLine.Line)
		ElseIf buttonName = SplitButton13.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, SplitButton13, Plot.PlotLines(4).PlotLine.Line)
		ElseIf buttonName = SplitButton12.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, SplitButton12, Plot.PlotLines(5).PlotLine.Line)
		ElseIf buttonName = SplitButton14.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, SplitButton14, Plot.PlotLines(9).PlotLine.Line)
		ElseIf buttonName = SplitButton11.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, SplitButton11, Plot.PlotLines(3).PlotLine.Line)
		ElseIf buttonName = SplitButton10.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, SplitButton10, Plot.PlotLines(6).PlotLine.Line)
		ElseIf buttonName = SplitButton9.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, SplitButton9, Plot.PlotLines(7).PlotLine.Line)
		ElseIf buttonName = SplitButton8.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, SplitButton8, Plot.PlotLines(8).PlotLine.Line)
		ElseIf buttonName = BackgroundFrameSplitButton.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, BackgroundFrameSplitButton, Plot.PD.BackgroundFrame)
		ElseIf buttonName = Axis0LineSplitButton.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, Axis0LineSplitButton, Plot.Axis(0).Line)
		ElseIf buttonName = Axis1LineSplitButton.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, Axis1LineSplitButton, Plot.Axis(1).Line)
		ElseIf buttonName = Axis2LineSplitButton.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, Axis2LineSplitButton, Plot.Axis(2).Line)
		ElseIf buttonName = Axis3LineSplitButton.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, Axis3LineSplitButton, Plot.Axis(3).Line)
		ElseIf buttonName = SplitButtonSlot32.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, SplitButtonSlot32, Plot.Legend.Frame)
		ElseIf buttonName = MajorGridSplitButton.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, MajorGridSplitButton, Plot.Axis(0).GridMajor.Line)
			' Axis 1 gets a clone of axis 0's style rather than the same reference, so the two
			' axes show the same grid but later changes to one do not alter the other.
			Plot.Axis(1).GridMajor.Line = DirectCast(Plot.Axis(0).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
		ElseIf buttonName = MinorGridSplitButton.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, MinorGridSplitButton, Plot.Axis(0).GridMinor.Line)
			Plot.Axis(1).GridMinor.Line = DirectCast(Plot.Axis(0).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)
		ElseIf buttonName = VertMajorGridSplitButton.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, VertMajorGridSplitButton, Plot.Axis(3).GridMajor.Line)
			' For vertical grids the roles swap: axis 3 is edited and axis 2 receives the copy.
			Plot.Axis(2).GridMajor.Line = DirectCast(Plot.Axis(3).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
		ElseIf buttonName = VertMinorGridSplitButton.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, VertMinorGridSplitButton, Plot.Axis(3).GridMinor.Line)
			Plot.Axis(2).GridMinor.Line = DirectCast(Plot.Axis(3).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)
		ElseIf buttonName = HorzGridLines1SplitButton.Name Then
			' Horizontal buttons use index 1 of GridLine1 and GridLine2, and vertical buttons use
			' index 0.
			PlotRenderer3.DrawLinePreview(NewValue, HorzGridLines1SplitButton, Plot.GridLine1(1).Line)
		ElseIf buttonName = HorzGridLines2SplitButton.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, HorzGridLines2SplitButton, Plot.GridLine2(1).Line)
		ElseIf buttonName = VertGridLines1SplitButton.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, VertGridLines1SplitButton, Plot.GridLine1(0).Line)
		ElseIf buttonName = VertGridLines2SplitButton.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, VertGridLines2SplitButton, Plot.GridLine2(0).Line)
		ElseIf buttonName = SplitButton3.Name Then
			PlotRenderer3.DrawLinePreview(NewValue, SplitButton3, Plot.GridLineStage(0).Line)
		ElseIf buttonName = SplitButton15.Name Then
			' If CheckedListThree has no selection, SelectedIndex is -1, and this edits
			' Plot.Line(0).
			PlotRenderer3.DrawLinePreview(NewValue, SplitButton15, Plot.Line(CheckedListThree.SelectedIndex + 1).Line)
		End If

		'Redraw
		RunPlotWorker()

	End Sub

End Class
End Namespace
