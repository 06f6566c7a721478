' Keeps the main splitter and inner split container consistent as the form resizes or the user
' drags, and shows an information dialog when the form first appears. The resize and splitter
' handlers share _savedSplitterDistance: a drag clamps and stores it, and each resize reapplies it
' unless _isDirty is set.
Imports Reporting
Imports Reporting.SurfacePlotBuilder

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
	Inherits System.Windows.Forms.Form

	Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
		Dim container As System.Windows.Forms.SplitContainer
		If Not _isDirty Then
			Call ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)
		End If
		container = SplitContainer01
		Call ChartHelpers.UpdateSplitFixedPanel(container)
		SplitContainer01 = container
	End Sub

	Private Sub ShowGraphicsInfo(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
		Dim Temp As Boolean
		Temp = _selectedTabButton.Focus
		Call AppHost.ActiveDataFactory.GetInformationFrm().ShowInformation(InputModel.PlotParams.GraphicsInitType, Me)
	End Sub

	Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitter.SplitterMoved
		If _eventsEnabled And Not _isDirty Then
			' Caps the drag at _splitterDistanceValue, so dragging to 350 with a cap of 300 snaps
			' back to 300 before the distance is saved.
			If MainSplitter.SplitterDistance > _splitterDistanceValue Then MainSplitter.SplitterDistance = _splitterDistanceValue
			_savedSplitterDistance = MainSplitter.SplitterDistance
			Call ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)
		End If
	End Sub
End Class 'SurfacePlot3DFrm
End Namespace
