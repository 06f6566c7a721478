' Keeps the splitter from moving past its starting distance and requests a plot on load, both only
' while _eventsEnabled is set.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
	Inherits System.Windows.Forms.Form

	Private Sub OnSplitterMoved(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.SplitterEventArgs) Handles MainSplitter.SplitterMoved
		If Not _eventsEnabled Then Exit Sub

		' A drag beyond the initial distance is pulled back to it.
		If MainSplitter.SplitterDistance > _initialSplitterDistance Then MainSplitter.SplitterDistance = _initialSplitterDistance

		' Saved after clamping, so the stored value is within the initial limit.
		_savedSplitterDistance = MainSplitter.SplitterDistance
		ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)

	End Sub

	Private Sub HandleFormLoad2(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If Not _eventsEnabled Then Exit Sub

		RequestPlot()
	End Sub

End Class
End Namespace
