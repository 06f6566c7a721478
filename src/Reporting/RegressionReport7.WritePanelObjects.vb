' Draws histograms onto _panel from the bootstrap result arrays in _linReg.BootstrapType.LRB, one
' histogram per array. Every call shares the plot settings from _panelObjects(122) and (123), the
' sample count Nb and the same first label string. The calls run in a fixed order, and B0 and Bo0
' are drawn only when NoIntercept is 0, so that case gives five histograms instead of seven.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport7

	Private Sub WritePanelObjects()
		' _modelCount is reset before the early exit, so it holds 0 even when nothing is drawn.
		_modelCount = 0
		' A zero first value in _panelObjects(6) turns off every histogram.
		If _panelObjects(6).V(0) = 0 Then
			Exit Sub
		End If

		If _linReg.NoIntercept = 0 Then
			PlotRenderer2.ShowHistogram("", _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _modelCount, _headerLabels, _linReg.BootstrapType.Nb, _linReg.BootstrapType.LRB.B0.X, StringTable.ReadString(39448), StringTable.ReadString(1162353), _panel, 0)
		End If

		PlotRenderer2.ShowHistogram("", _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _modelCount, _headerLabels, _linReg.BootstrapType.Nb, _linReg.BootstrapType.LRB.B1.X, StringTable.ReadString(39448), StringTable.ReadString(1162394), _panel, 0)

		PlotRenderer2.ShowHistogram("", _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _modelCount, _headerLabels, _linReg.BootstrapType.Nb, _linReg.BootstrapType.LRB.r.X, StringTable.ReadString(39448), StringTable.ReadString(1162427), _panel, 0)

		PlotRenderer2.ShowHistogram("", _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _modelCount, _headerLabels, _linReg.BootstrapType.Nb, _linReg.BootstrapType.LRB.R2.X, StringTable.ReadString(39448), StringTable.ReadString(1162472), _panel, 0)

		PlotRenderer2.ShowHistogram("", _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _modelCount, _headerLabels, _linReg.BootstrapType.Nb, _linReg.BootstrapType.LRB.S.X, StringTable.ReadString(39448), StringTable.ReadString(1162513), _panel, 0)

		' Bo0 uses the same NoIntercept check as B0 above, so both are skipped together.
		If _linReg.NoIntercept = 0 Then
			PlotRenderer2.ShowHistogram("", _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _modelCount, _headerLabels, _linReg.BootstrapType.Nb, _linReg.BootstrapType.LRB.Bo0.X, StringTable.ReadString(39448), StringTable.ReadString(1162568), _panel, 0)
		End If

		PlotRenderer2.ShowHistogram("", _panelObjects(122).V(0), _panelObjects(123).V(0), _panelObjects(122).PlotSubType, _modelCount, _headerLabels, _linReg.BootstrapType.Nb, _linReg.BootstrapType.LRB.Bo1.X, StringTable.ReadString(39448), StringTable.ReadString(1162621), _panel, 0)

	End Sub

End Class
End Namespace
