' Handles a change of selection on any of the form's line-style split buttons. It works out which
' chart line or frame that button controls and passes it, with the chosen entry number, to
' PlotRenderer3.DrawLinePreview. It then starts a background redraw of the chart. The major and
' minor grid-line buttons also copy the edited axis grid line onto a paired axis through Clone, so
' that both axes of each pair end up alike.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public Class ParetoFrm
	Inherits System.Windows.Forms.Form

	Friend WithEvents ExportSplit As RenlevoControls.SplitButton
	Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
	Friend WithEvents SplitButton10 As RenlevoControls.SplitButton
	Friend WithEvents SplitButton11 As RenlevoControls.SplitButton
	Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
	Friend WithEvents SplitButton13 As RenlevoControls.SplitButton
	Friend WithEvents SplitButtonFirst As RenlevoControls.SplitButton
	Friend WithEvents SplitButton6 As RenlevoControls.SplitButton
	Friend WithEvents SplitButton5 As RenlevoControls.SplitButton
	Friend WithEvents SplitButton9 As RenlevoControls.SplitButton
	Friend WithEvents SplitButton As RenlevoControls.SplitButton
	Friend WithEvents SplitButton23 As RenlevoControls.SplitButton
	Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
	Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
	Friend WithEvents SplitButton8 As RenlevoControls.SplitButton
	Friend WithEvents SplitButton7 As RenlevoControls.SplitButton
	Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
	Friend WithEvents ParetoCheckedList04 As System.Windows.Forms.CheckedListBox

#Region "Colors - Fonts Dialog"

	Private Sub OnLineSplitButtonChanged(ByVal D As Object, ByVal E As EventArgs)
		Dim Item As Integer
		Dim W As RenlevoControls.SplitButton
		' Option Strict Off lets the Object sender be assigned to a SplitButton without a cast, so
		' a sender of any other type fails here at run time rather than at compile time.
		W = D
		'Which button was pressed?
		Item = W.SelectedIndex + 1
		' Buttons are matched by Name, so each button needs a distinct name, because if two shared
		' a name only the first matching Case would run.
		Select Case W.Name
			Case ExportSplit.Name
				PlotRenderer3.DrawLinePreview(Item, ExportSplit, _barChart.PlotData.BackgroundFrame)
			Case SplitButton1.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButton1, _barChart.Axis(0).Line)
			Case SplitButton10.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButton10, _barChart.Axis(1).Line)
			Case SplitButton11.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButton11, _barChart.Axis(2).Line)
			Case SplitButton2.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButton2, _barChart.Axis(3).Line)
			Case SplitButton13.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButton13, _barChart.BarS.ConnectBetweenMeans.Line)
			Case SplitButtonFirst.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButtonFirst, _barChart.Legend.Frame)
			Case SplitButton6.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButton6, _barChart.Axis(0).GridMajor.Line)
				' Axis 1's major grid line is kept equal to axis 0's, and the next case does the
				' same for the minor grid line.
				_barChart.Axis(1).GridMajor.Line = _barChart.Axis(0).GridMajor.Line.Clone
			Case SplitButton5.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButton5, _barChart.Axis(0).GridMinor.Line)
				_barChart.Axis(1).GridMinor.Line = _barChart.Axis(0).GridMinor.Line.Clone
			Case SplitButton9.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButton9, _barChart.Axis(3).GridMajor.Line)
				' Here the copy runs the other way, from axis 3 to axis 2, for both major and
				' minor grid lines.
				_barChart.Axis(2).GridMajor.Line = _barChart.Axis(3).GridMajor.Line.Clone
			Case SplitButton.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButton, _barChart.Axis(3).GridMinor.Line)
				_barChart.Axis(2).GridMinor.Line = _barChart.Axis(3).GridMinor.Line.Clone
			Case SplitButton23.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButton23, _barChart.CumLine.Line)
			Case SplitButton4.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButton4, _barChart.GridLine1(1).Line)
			Case SplitButton3.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButton3, _barChart.GridLine2(1).Line)
			Case SplitButton8.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButton8, _barChart.GridLine1(0).Line)
			Case SplitButton7.Name
				PlotRenderer3.DrawLinePreview(Item, SplitButton7, _barChart.GridLine2(0).Line)
			Case SplitButton12.Name
				' The checked list's position picks the series line, with list position 0 mapping
				' to Line(1).
				PlotRenderer3.DrawLinePreview(Item, SplitButton12, _barChart.Line(ParetoCheckedList04.SelectedIndex + 1).Line)
		End Select
		' The redraw runs after every selection change, even when no Case matched the button.
		Call StartBackgroundRedraw()

	End Sub
#End Region
End Class
End Namespace
