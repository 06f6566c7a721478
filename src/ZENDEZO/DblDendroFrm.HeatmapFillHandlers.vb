' Event handlers for the form's split buttons: each casts the sender to
' RenlevoControls.SplitButton, so it may only be wired to such controls. Most handlers turn the
' zero-based SelectedIndex into a one-based value and pass it, with a part of the shared
' _dendroStructure, to a PlotRenderer3 helper. Most then call StartBackgroundWork so the plot is
' rebuilt from the updated structure.
Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
	Inherits System.Windows.Forms.Form

	Private Sub ReadControlName(sender As Object, e As EventArgs)
		Dim MyButton As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
		Dim Name As String = MyButton.Name
	End Sub

	''' <summary>
	''' Selecting the first entry (SelectedIndex 0) gives NewIndex 1. The gradient is written into
	''' _dendroStructure.HeatmapFill and shown on btnHeatMapColors before the background work
	''' starts.
	''' </summary>
	Private Sub ApplyHeatmapFillByIndex(sender As Object, e As EventArgs)
		Dim MyButton As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
		Dim NewIndex As Integer = MyButton.SelectedIndex + 1

		Reporting.PlotRenderer3.ApplyGradientToButton((1), (NewIndex), btnHeatMapColors, _dendroStructure.HeatmapFill)

		StartBackgroundWork()
	End Sub

	Private Sub ApplyHeatmapFillByForm(sender As Object, e As EventArgs)
		Dim MyButton As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)

		' The field is set before EditGradient and StartBackgroundWork run, so any code that reads
		' it during those calls sees the new value.
		_ghostAction = 322

		Reporting.PlotRenderer3.EditGradient(btnHeatMapColors, _dendroStructure.HeatmapFill, _formType)

		StartBackgroundWork()
	End Sub

	Private Sub ReadIndexAndNameAndRefresh(sender As Object, e As EventArgs)
		Dim MyButton As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
		Dim NewIndex As Integer = MyButton.SelectedIndex + 1
		Dim Name As String = MyButton.Name
		StartBackgroundWork()
	End Sub

	Private Sub ReadControlNameAndRefresh(sender As Object, e As EventArgs)
		Dim MyButton As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
		Dim Name As String = MyButton.Name
		StartBackgroundWork()
	End Sub

	''' <summary>
	''' Unlike the other handlers, this one only hands the button to ConfigureSplitButton and starts
	''' no background work.
	''' </summary>
	Private Sub ClearSplitButtonState(sender As Object, e As EventArgs)
		Dim MyButton As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
		Reporting.PlotRenderer3.ConfigureSplitButton(MyButton)
	End Sub

	''' <summary>
	''' Chooses the target line structure by comparing the sender's Name with each known control's
	''' Name. If two controls share a name, the first matching Case wins. A sender whose name
	''' matches no Case changes nothing but still triggers the refresh at the end.
	''' </summary>
	Private Sub SplitButtonSelectedIndexChanged(sender As Object, e As EventArgs)
		Dim MyButton As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
		Dim NewIndex As Integer = MyButton.SelectedIndex + 1
		Dim Name As String = MyButton.Name

		Select Case Name
			Case Me.LineNonClusterHorSB.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), LineNonClusterHorSB, (_dendroStructure.Parms.NonClusterLineRows))
			Case Me.LineNonClusterVertSB.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), LineNonClusterVertSB, (_dendroStructure.Parms.NonClusterLineVars))
			Case Me.BackgroundFrameSB.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), BackgroundFrameSB, (_dendroStructure.PlotData.BackgroundFrame))
			Case Me.AxisTick1LineSB.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), AxisTick1LineSB, (_dendroStructure.Axis(0).Line))
			Case Me.AxisTick2LineSB.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), AxisTick2LineSB, (_dendroStructure.Axis(1).Line))
			Case Me.AxisTick3LineSB.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), AxisTick3LineSB, (_dendroStructure.Axis(2).Line))
			Case Me.AxisTick4LineSB.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), AxisTick4LineSB, (_dendroStructure.Axis(3).Line))
			Case Me.LegendFrameLineSB.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), LegendFrameLineSB, (_dendroStructure.Legend.Frame))
			Case Me.SplitButton2.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), SplitButton2, (_dendroStructure.Axis(0).GridMajor.Line))
				' Axis 1 gets a cloned copy of axis 0's major grid line, not the same object.
				' Without the clone, both axes would share one instance, and a later edit to
				' either would change both.
				_dendroStructure.Axis(1).GridMajor.Line = DirectCast(_dendroStructure.Axis(0).GridMajor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
			Case Me.SplitButton3.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), SplitButton3, (_dendroStructure.Axis(0).GridMinor.Line))
				_dendroStructure.Axis(1).GridMinor.Line = DirectCast(_dendroStructure.Axis(0).GridMinor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
			Case Me.GridLineAxis4MajorSB.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), GridLineAxis4MajorSB, (_dendroStructure.Axis(3).GridMajor.Line))
				' The copy runs from axis 3 to axis 2, the reverse of the axis 0 to axis 1 pairing
				' above.
				_dendroStructure.Axis(2).GridMajor.Line = DirectCast(_dendroStructure.Axis(3).GridMajor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
			Case Me.SplitButton4.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), SplitButton4, (_dendroStructure.Axis(3).GridMinor.Line))
				_dendroStructure.Axis(2).GridMinor.Line = DirectCast(_dendroStructure.Axis(3).GridMinor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
			Case Me.SplitButton1.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), SplitButton1, (_dendroStructure.GridLine1(1).Line))
			Case Me.GridLine2line1IsSB.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), GridLine2line1IsSB, (_dendroStructure.GridLine2(1).Line))
			Case Me.GridLine1Of0SB.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), GridLine1Of0SB, (_dendroStructure.GridLine1(0).Line))
			Case Me.GridLine2Of0SB.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), GridLine2Of0SB, (_dendroStructure.GridLine2(0).Line))
			Case Me.LineThickness41SB.Name
				' The entry index comes from LineThickness41CB, also offset by one. Combo index 2
				' selects Line(3), and a combo with no selection (-1) selects Line(0).
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), LineThickness41SB, (_dendroStructure.Line(LineThickness41CB.SelectedIndex + 1).Line))
			Case Me.SplitButton25.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), SplitButton25, (_dendroStructure.GL.Line))
			Case Me.Btn_HeatMapFrame.Name
				Reporting.PlotRenderer3.DrawLinePreview((NewIndex), Btn_HeatMapFrame, (_dendroStructure.HeatMapFrame))
		End Select

		' Runs after every case and after no match, so each selection ends in a rebuild.
		StartBackgroundWork()
	End Sub

End Class
End Namespace
