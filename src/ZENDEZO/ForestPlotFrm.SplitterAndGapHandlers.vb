' Event handlers for the forest plot form. On closing, it hides the form, closes the current
' output and saves the form size, splitter distance and plot height, then cancels the background
' worker if one is running. The resize and splitter handlers re-apply the stored splitter
' distance, capped at _maxValue. The option and gap handlers do nothing until _isInitialized2 is
' True, and then call StartRedraw.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
	Inherits Form

	Private Sub CloseButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing
		Me.Hide()
		System.Windows.Forms.Application.DoEvents()
		' Plot height is captured before closing the current output and restored afterwards, so
		' the value written below is the form's own.
		Dim CurOutput As Integer = GlobalSettings.PlotHeight
        AppHost.Forms.CurrentOutput.Close()
        GlobalSettings.PlotHeight = CurOutput
        ImageFactory.SetFormSizeCoords(Me, CType(SplitContainer01.SplitterDistance, String))
		ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
		_isBusy = True
		If _markerCount = 1 Then ' background procedure running
			BackgroundWorker01.CancelAsync()
		End If
		If PathHelper.IsEmptyName(PlotInput.SPL.MetaFileName) <> 0 Then
			' The metafile is deleted only when _markerCount is 0; when it is 1, the worker has
			' just been cancelled and the file is left in place.
			If _markerCount = 0 Then
				PathHelper.DeleteFile(PlotInput.SPL.MetaFileName)
			End If
		End If
	End Sub
	Private Sub ResetSplitter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		Dim PanelDiv As Integer = _minValue
        ChartHelpers.SetSplitPanelCollapse(PanelDiv, MainSplitter)
		ChartHelpers.UpdateSplitFixedPanel(SplitContainer01)
	End Sub
	Private Sub ShowInformation(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
		Dim PanelReturn As Boolean = _buttonOrangeExtra.Focus()
        AppHost.Forms.InformationForm.ShowInformation(CType(PlotInput.SPL.GraphicsInitType, Enums._GraphicsInitType), Me)
	End Sub

	Private Sub SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitter.SplitterMoved
        If _isInitialized2 = True Then
            ' For example, with _maxValue 300, dragging to 350 resets the distance to 300, and 300
            ' is stored in _minValue.
            If MainSplitter.SplitterDistance > _maxValue Then
                MainSplitter.SplitterDistance = _maxValue
            End If

            _minValue = MainSplitter.SplitterDistance
            Dim PanelDiv As Integer = _minValue
            ChartHelpers.SetSplitPanelCollapse(PanelDiv, MainSplitter)
        End If
    End Sub
	Private Sub OnOptionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		If _isInitialized2 = True Then
			Call StartRedraw()
		End If
	End Sub
	Private Sub GapValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		If _isInitialized2 = True Then
            ' Spin boxes are told apart by control Name, so a sender that is not a NumericUpDown
            ' would fail the cast.
            Dim name As String = CType(sender, NumericUpDown).Name
            Select Case name
                Case SpinBox2.Name
                    PlotStructure.GapGroup = CType(SpinBox2.Value, Integer)
                Case GetSpinBox1.Name
                    PlotStructure.GapSubgroup = CType(GetSpinBox1.Value, Integer)
            End Select
            StartRedraw()
        End If
	End Sub
End Class
End Namespace
