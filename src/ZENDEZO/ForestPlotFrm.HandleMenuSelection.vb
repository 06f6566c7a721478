' Applies a line style picked from a split button's drop-down to the matching line of the plot
' structure, so the chart can then be redrawn. One shared handler works out which button raised
' the event by its name. It passes the chosen index, the button and the target line to
' PlotRenderer3.DrawLinePreview, then writes the button back. For the major and minor grid lines
' of one axis, the style is copied to the paired axis.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
	Inherits System.Windows.Forms.Form
	
#Region " Line Events for this template "
	
	''' <summary>
	''' Select Case tests the cases in order and runs only the first whose button name equals the
	''' sender's name, so buttons must have distinct names.
	''' </summary>
	Private Sub HandleMenuSelection(ByVal sender As Object, ByVal e As System.EventArgs)
		' The sender is converted implicitly from Object, so a sender that is not a SplitButton
		' fails at run time.
		Dim LT As SplitButton = sender
		' SelectedIndex is zero-based, so the first item gives I = 1, and no selection (-1) gives
		' I = 0.
		Dim I As Integer = LT.SelectedIndex + 1
		Dim m As SplitButton
		Select Case LT.Name
			Case SplitButton01().Name
				m = SplitButton01()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.PlotData.BackgroundFrame)
				SplitButton01 = m
			Case GetSplitButton01().Name
				m = GetSplitButton01()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.Axis(0).Line)
				SplitButton01 = m
			Case GetSplitButton10().Name
				m = GetSplitButton10()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.Axis(1).Line)
				SplitButton10 = m
			Case GetSplitButton11().Name
				m = GetSplitButton11()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.Axis(2).Line)
				SplitButton11 = m
			Case GetSplitButton02().Name
				m = GetSplitButton02()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.Axis(3).Line)
				SplitButton02 = m
			Case GetExportSplitButton().Name
				m = GetExportSplitButton()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.BarS.ConnectBetweenMeans.Line)
				ExportSplitButton = m
			Case GetSplitButtonA().Name
				m = GetSplitButtonA()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.Legend.Frame)
				SplitButtonA = m
			Case GetSplitButton06().Name
				m = GetSplitButton06()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.Axis(0).GridMajor.Line)
				SplitButton06 = m
				' A clone, not a shared reference, lets the two axes' grid styles be edited apart
				' later.
				PlotStructure.Axis(1).GridMajor.Line = CType(PlotStructure.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
			Case GetSplitButton05().Name
				m = GetSplitButton05()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.Axis(0).GridMinor.Line)
				SplitButton05 = m
				PlotStructure.Axis(1).GridMinor.Line = CType(PlotStructure.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
			Case GetSplitButton09().Name
				m = GetSplitButton09()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.Axis(3).GridMajor.Line)
				SplitButton09 = m
				' Here the copy runs from axis 3 to axis 2, the reverse of the axis 0 to 1 pairing
				' above.
				PlotStructure.Axis(2).GridMajor.Line = CType(PlotStructure.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
			Case GetSplitButton12().Name
				m = GetSplitButton12()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.Axis(3).GridMinor.Line)
				SplitButton12 = m
				PlotStructure.Axis(2).GridMinor.Line = CType(PlotStructure.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
			Case GetPrintSplitButton().Name
				m = GetPrintSplitButton()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.BarExtendLine.Line)
				PrintSplitButton = m
			Case GetSplitButton04().Name
				m = GetSplitButton04()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.GridLine1(1).Line)
				SplitButton04 = m
			Case GetSplitButton03().Name
				m = GetSplitButton03()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.GridLine2(1).Line)
				SplitButton03 = m
			Case GetSplitButton08().Name
				m = GetSplitButton08()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.GridLine1(0).Line)
				SplitButton08 = m
			Case GetSplitButton07().Name
				m = GetSplitButton07()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.GridLine2(0).Line)
				SplitButton07 = m
			Case GetForestSplitButton().Name
				m = GetForestSplitButton()
				' The line follows the list's selection, so item index 2 styles Line(3).
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.Line(GetCheckedListBox20().SelectedIndex + 1).Line)
				ForestSplitButton = m
			Case GetPrintPreviewSplitButton().Name
				m = GetPrintPreviewSplitButton()
				PlotRenderer3.DrawLinePreview(I, m, PlotStructure.AverageLine)
				PrintPreviewSplitButton = m
		End Select
		' The redraw runs even when no case matched.
		StartRedraw()
	End Sub
	
#End Region
	
End Class
End Namespace
