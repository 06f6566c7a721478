' Copies the value of whichever spin box changed into the matching setting of Plot, then starts a
' background redraw so the plot shows it. One handler serves many spin boxes: it identifies the
' sender by its Name and runs the first Case whose control has that name. Settings for an item
' picked in a checked list (a comment, group, symbol, text or value label) use that list's
' selected row, shifted by one and, for most of them, passed through an order array. Nothing
' happens until _isLoaded is True.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
	Inherits System.Windows.Forms.Form
#Region "KMPlot"


	Private Sub SpinBoxValueChanged(ByVal brug As Object, ByVal e As System.EventArgs)
		' While _isLoaded is False, a value change neither writes to Plot nor triggers a redraw,
		' so spin boxes can be filled in without side effects.
		If _isLoaded Then
			' Option Strict Off lets the Object sender convert implicitly here; a sender of any
			' other type throws InvalidCastException at this step.
			Dim CastSenderToControls_NC As RenlevoControls.SpinBoxNC = brug
			Dim Control_Renamed As String = CastSenderToControls_NC.Name
			' Select Case tests the cases from top to bottom and runs only the first one whose
			' Name equals the sender's, so the order of the cases decides which setting a control
			' drives.
			Select Case Control_Renamed
				Case SpinBoxSlot104.Name
					' The list's zero-based SelectedIndex is shifted by one to address Comments:
					' the first row gives Comments(1), and no selection (-1) gives Comments(0).
					' Rotation is stored per lay type, so only the entry for the comment's current
					' LayType changes.
					Plot.Labs.Comments(GetCheckedList7().SelectedIndex + 1).Rotation(Plot.Labs.Comments(GetCheckedList7().SelectedIndex + 1).LayType) = SpinBoxSlot104.Value
				Case SpinBoxSlot108.Name
					Plot.Labs.Comments(GetCheckedList7().SelectedIndex + 1).ShiftV(Plot.Labs.Comments(GetCheckedList7().SelectedIndex + 1).LayType) = SpinBoxSlot108.Value
				Case SpinBox22.Name
					Plot.Labs.Comments(GetCheckedList7().SelectedIndex + 1).ShiftH(Plot.Labs.Comments(GetCheckedList7().SelectedIndex + 1).LayType) = SpinBox22.Value
				Case SpinBox3().Name
					Plot.PD.DataWidth = SpinBox3().Value
				Case SpinBox4().Name
					Plot.PD.DataHeight = SpinBox4().Value
				Case SpinBox5.Name
					' Margin and MarginInside each take four entries, indexes 0 to 3, and each
					' entry has its own spin box.
					Plot.AtRiskTable.Table.Margin(0) = SpinBox5.Value
				Case SpinBox4.Name
					Plot.AtRiskTable.Table.Margin(1) = SpinBox4.Value
				Case SpinBox32.Name
					Plot.AtRiskTable.Table.Margin(2) = SpinBox32.Value
				Case SpinBox6.Name
					Plot.AtRiskTable.Table.Margin(3) = SpinBox6.Value
				Case SpinBox22.Name
					Plot.AtRiskTable.Table.ShiftV = SpinBox22.Value
				Case SpinBox12.Name
					Plot.AtRiskTable.Table.ShiftH = SpinBox12.Value
				Case SpinBoxSlot44.Name
					Plot.AtRiskTable.Table.Transparency = SpinBoxSlot44.Value
				Case SpinBox13.Name
					Plot.AtRiskTable.Table.MarginInside(0) = SpinBox13.Value
				Case SpinBox10.Name
					Plot.AtRiskTable.Table.MarginInside(1) = SpinBox10.Value
				Case SpinBox11.Name
					Plot.AtRiskTable.Table.MarginInside(2) = SpinBox11.Value
				Case SpinBox9.Name
					Plot.AtRiskTable.Table.MarginInside(3) = SpinBox9.Value
				Case SpinBoxSlot20.Name
					Plot.AtRiskTable.GroupIndent = SpinBoxSlot20.Value
				Case SpinBoxSlot26.Name
					Plot.AtRiskTable.Table.MarginInsideBetweenSymText = SpinBoxSlot26.Value
				Case SpinBox122.Name
					Plot.AtRiskTable.Table.MarginInsideBetweenColumns = SpinBox122.Value
				Case SpinBox7.Name
					Plot.AtRiskTable.Table.SpacingAfter = SpinBox7.Value
				Case SpinBox8.Name
					Plot.AtRiskTable.Table.SpacingBefore = SpinBox8.Value
				Case SpinBoxSlot51.Name
					' Index 0 of GroupLabels is set directly here, while the two cases below write
					' the entry for the row chosen in GetCheckedListBoxSlot07.
					Plot.AtRiskTable.Table.GroupLabels(0).Width = SpinBoxSlot51.Value
				Case SpinBoxSlot36.Name
					Plot.AtRiskTable.Table.GroupLabels(0).Length = SpinBoxSlot36.Value
				Case SpinBoxSlot29.Name
					' GroupOrder maps a list position to a group index: with the third row
					' selected, SelectedIndex 2 becomes position 3 and G = GroupOrder(3).
					Dim G As Integer = Plot.AtRiskTable.Table.GroupOrder(GetCheckedListBoxSlot07().SelectedIndex + 1)
					Plot.AtRiskTable.Table.GroupLabels(G).Width = SpinBoxSlot29.Value
				Case SpinBoxSlot28.Name
					Dim G As Integer = Plot.AtRiskTable.Table.GroupOrder(GetCheckedListBoxSlot07().SelectedIndex + 1)
					Plot.AtRiskTable.Table.GroupLabels(G).Length = SpinBoxSlot28.Value

				Case SpinBox10.Name
					' These Legend settings mirror the at-risk table settings above, with Margin
					' and MarginInside again indexed 0 to 3.
					Plot.Legend.MarginInside(0) = SpinBox10.Value
				Case SpinBox9.Name
					Plot.Legend.MarginInside(1) = SpinBox9.Value
				Case SpinBox8.Name
					Plot.Legend.MarginInside(2) = SpinBox8.Value
				Case SpinBox72.Name
					Plot.Legend.MarginInside(3) = SpinBox72.Value
				Case SpinBox62.Name
					Plot.Legend.MarginInsideBetweenColumns = SpinBox62.Value
				Case SpinBox53.Name
					Plot.Legend.MarginBetweenRowSections = SpinBox53.Value
				Case SpinBox13.Name
					Plot.Legend.MarginInsideBetweenSymText = SpinBox13.Value

				Case SpinBox5().Name
					Plot.Legend.Margin(0) = SpinBox5().Value
				Case SpinBox32.Name
					Plot.Legend.Margin(1) = SpinBox32.Value
				Case SpinBox42.Name
					Plot.Legend.Margin(2) = SpinBox42.Value
				Case SpinBox54.Name
					Plot.Legend.Margin(3) = SpinBox54.Value
				Case SpinBox14.Name
					Plot.Legend.SpacingAfter = SpinBox14.Value
				Case SpinBox24.Name
					Plot.Legend.SpacingBefore = SpinBox24.Value
				Case SpinBox2().Name
					Plot.Legend.ShiftV = SpinBox2().Value
				Case SpinBox1().Name
					Plot.Legend.ShiftH = SpinBox1().Value
				Case SpinBox122.Name
					Plot.Legend.SymbolLabels(0).SymbolSize = SpinBox122.Value
				Case GetSpinBox11().Name
					' _intArrayB maps the selected list row to a symbol label index, as GroupOrder
					' does for groups; _groupIndexMap and _vLabOrder do the same below for text
					' and value labels.
					Plot.Legend.SymbolLabels(_intArrayB(GetCheckedList2().SelectedIndex + 1)).SymbolSize = GetSpinBox11().Value
				Case SpinBox46.Name
					Plot.Legend.GroupLabels(0).Width = SpinBox46.Value
				Case SpinBox3.Name
					Plot.Legend.GroupLabels(0).Length = SpinBox3.Value
				Case SpinBox50.Name
					' Legend group labels use the same lookup as the table: the row from
					' GetCheckedList4 plus one, passed through Legend.GroupOrder.
					Dim G As Integer = Plot.Legend.GroupOrder(GetCheckedList4().SelectedIndex + 1)
					Plot.Legend.GroupLabels(G).Width = SpinBox50.Value
				Case SpinBox52.Name
					Dim G As Integer = Plot.Legend.GroupOrder(GetCheckedList4().SelectedIndex + 1)
					Plot.Legend.GroupLabels(G).Length = SpinBox52.Value
				Case SpinBox1.Name
					Dim G As Integer = Plot.Legend.GroupOrder(GetCheckedList4().SelectedIndex + 1)
					Plot.Legend.GroupLabels(G).VerticalSpace = SpinBox1.Value
				Case SpinBox23.Name
					Plot.Legend.TextLabels(_groupIndexMap(GetCheckedList1().SelectedIndex + 1)).VerticalSpace = SpinBox23.Value
				Case SpinBox33.Name
					Plot.Legend.ValueLabels2(_vLabOrder(GetCheckedList3().SelectedIndex + 1)).VerticalSpace = SpinBox33.Value
				Case SpinBox4.Name
					Plot.Legend.SymbolLabels(_intArrayB(GetCheckedList2().SelectedIndex + 1)).VerticalSpace = SpinBox4.Value
				Case SpinBox7.Name
					Plot.Legend.TextLabels(0).Width = SpinBox7.Value
				Case SpinBox43.Name
					Plot.Legend.TextLabels(_groupIndexMap(GetCheckedList1().SelectedIndex + 1)).Width = SpinBox43.Value
				Case SpinBox6.Name
					Plot.Legend.TextLabels(0).Length = SpinBox6.Value
				Case SpinBox5.Name
					Plot.Legend.TextLabels(_groupIndexMap(GetCheckedList1().SelectedIndex + 1)).Length = SpinBox5.Value
				Case SpinBoxSlot37().Name
					Plot.Legend.ValueLabels2(0).Width = SpinBoxSlot37().Value
				Case SpinBoxSlot26().Name
					Plot.Legend.ValueLabels2(_vLabOrder(GetCheckedList3().SelectedIndex + 1)).Width = SpinBoxSlot26().Value
				Case SpinBoxSlot39().Name
					Plot.Legend.ValueLabels2(0).Length = SpinBoxSlot39().Value
				Case SpinBoxSlot25().Name
					Plot.Legend.ValueLabels2(_vLabOrder(GetCheckedList3().SelectedIndex + 1)).Length = SpinBoxSlot25().Value
				Case SpinBoxSlot25.Name
					Plot.PD.Margin(2) = SpinBoxSlot25.Value
				Case SpinBoxSlot24.Name
					Plot.PD.Margin(3) = SpinBoxSlot24.Value
				Case SpinBoxSlot23.Name
					Plot.PD.Margin(0) = SpinBoxSlot23.Value
				Case SpinBoxSlot22.Name
					Plot.PD.Margin(1) = SpinBoxSlot22.Value
				Case SpinBox2.Name
					Plot.PD.BackgroundTransparency = SpinBox2.Value
				Case SpinBox1.Name
					Plot.PD.InteriorTransparency = SpinBox1.Value
				Case SpinBox3.Name
					Plot.Legend.Transparency = SpinBox3.Value
				Case SpinBox6().Name
					' _dataLimitsChanged is raised before NumGroups takes the new value, and this
					' is the only case in the method that sets it.
					_dataLimitsChanged = True
					Plot.Ex.NumGroups = SpinBox6().Value
				Case SpinBox142.Name
					Plot.DataSymShift = SpinBox142.Value
				Case SpinBox123.Name
					Plot.CensorSymShift = SpinBox123.Value
				Case SpinBox12.Name
					Plot.PlotLines(1).PlotLineShade.Group(0).Transparency = SpinBox12.Value
				Case SpinBox2.Name
					Plot.PlotLines(1).CLShade.Group(0).Transparency = SpinBox2.Value
			End Select

			' Runs after every change once the form is loaded, even when the sender's name matches
			' no case.
			StartBackgroundRedraw()
		End If
	End Sub

#End Region

End Class
End Namespace
