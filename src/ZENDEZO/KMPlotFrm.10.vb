Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
	Inherits System.Windows.Forms.Form
#Region "KMPlot"


	''' <summary>
	''' Shared ValueChanged handler for all of the plot's spin boxes. It picks the setting by the
	''' sender's Name and does nothing until _isLoaded is true, so values set before then are
	''' neither stored nor redrawn.
	''' </summary>
	Private Sub SpinBoxValueChanged(ByVal brug As Object, ByVal e As System.EventArgs)
		If _isLoaded Then
			' With Option Strict Off this conversion happens at run time, so a sender that is not
			' a SpinBoxNC throws InvalidCastException.
			Dim CastSenderToControls_NC As RenlevoControls.SpinBoxNC = brug
			Dim Control_Renamed As String = CastSenderToControls_NC.Name
			' Select Case takes only the first Name that matches, so every wired box needs a
			' distinct name or later cases are never reached.
			Select Case Control_Renamed
				Case GetSpinBoxSlot104().Name
					' The list's SelectedIndex starts at 0 and Comments is read from 1, hence the
					' +1. The current LayType chooses the slot, so each layout keeps its own
					' rotation and shifts.
					Plot.Labs.Comments(GetCheckedList7().SelectedIndex + 1).Rotation(Plot.Labs.Comments(GetCheckedList7().SelectedIndex + 1).LayType) = GetSpinBoxSlot104().Value
				Case GetSpinBoxSlot108().Name
					Plot.Labs.Comments(GetCheckedList7().SelectedIndex + 1).ShiftV(Plot.Labs.Comments(GetCheckedList7().SelectedIndex + 1).LayType) = GetSpinBoxSlot108().Value
				Case GetSpinBox22().Name
					Plot.Labs.Comments(GetCheckedList7().SelectedIndex + 1).ShiftH(Plot.Labs.Comments(GetCheckedList7().SelectedIndex + 1).LayType) = GetSpinBox22().Value
				Case SpinBox3().Name
					Plot.PD.DataWidth = SpinBox3().Value
				Case SpinBox4().Name
					Plot.PD.DataHeight = SpinBox4().Value
				Case get_SpinBox5().Name
					Plot.AtRiskTable.Table.Margin(0) = get_SpinBox5().Value
				Case get_SpinBox4().Name
					Plot.AtRiskTable.Table.Margin(1) = get_SpinBox4().Value
				Case get_SpinBox32().Name
					Plot.AtRiskTable.Table.Margin(2) = get_SpinBox32().Value
				Case get_SpinBox6().Name
					Plot.AtRiskTable.Table.Margin(3) = get_SpinBox6().Value
				Case get_SpinBox22().Name
					Plot.AtRiskTable.Table.ShiftV = get_SpinBox22().Value
				Case get_SpinBox12().Name
					Plot.AtRiskTable.Table.ShiftH = get_SpinBox12().Value
				Case GetSpinBoxSlot44().Name
					Plot.AtRiskTable.Table.Transparency = GetSpinBoxSlot44().Value
				Case get_SpinBox13().Name
					Plot.AtRiskTable.Table.MarginInside(0) = get_SpinBox13().Value
				Case get_SpinBox10().Name
					Plot.AtRiskTable.Table.MarginInside(1) = get_SpinBox10().Value
				Case get_SpinBox11().Name
					Plot.AtRiskTable.Table.MarginInside(2) = get_SpinBox11().Value
				Case get_SpinBox9().Name
					Plot.AtRiskTable.Table.MarginInside(3) = get_SpinBox9().Value
				Case GetSpinBoxSlot20().Name
					Plot.AtRiskTable.GroupIndent = GetSpinBoxSlot20().Value
				Case GetSpinBoxSlot26().Name
					Plot.AtRiskTable.Table.MarginInsideBetweenSymText = GetSpinBoxSlot26().Value
				Case get_SpinBox122().Name
					Plot.AtRiskTable.Table.MarginInsideBetweenColumns = get_SpinBox122().Value
				Case get_SpinBox7().Name
					Plot.AtRiskTable.Table.SpacingAfter = get_SpinBox7().Value
				Case get_SpinBox8().Name
					Plot.AtRiskTable.Table.SpacingBefore = get_SpinBox8().Value
				Case GetSpinBoxSlot51().Name
					' GLab(0) has its own pair of boxes. The per-group boxes below address the
					' other entries.
					Plot.AtRiskTable.Table.GroupLabels(0).Width = GetSpinBoxSlot51().Value
				Case GetSpinBoxSlot36().Name
					Plot.AtRiskTable.Table.GroupLabels(0).Length = GetSpinBoxSlot36().Value
				Case GetSpinBoxSlot29().Name
					' A list position is turned into a group number through GroupOrder. For
					' example, row 0 reads GroupOrder(1), so the GLab index can differ from the
					' row shown.
					Dim G As Integer = Plot.AtRiskTable.Table.GroupOrder(GetCheckedListBoxSlot07().SelectedIndex + 1)
					Plot.AtRiskTable.Table.GroupLabels(G).Width = GetSpinBoxSlot29().Value
				Case GetSpinBoxSlot28().Name
					Dim G As Integer = Plot.AtRiskTable.Table.GroupOrder(GetCheckedListBoxSlot07().SelectedIndex + 1)
					Plot.AtRiskTable.Table.GroupLabels(G).Length = GetSpinBoxSlot28().Value

				Case GetSpinBox10().Name
					Plot.Legend.MarginInside(0) = GetSpinBox10().Value
				Case GetSpinBox9().Name
					Plot.Legend.MarginInside(1) = GetSpinBox9().Value
				Case GetSpinBox8().Name
					Plot.Legend.MarginInside(2) = GetSpinBox8().Value
				Case GetSpinBox72().Name
					Plot.Legend.MarginInside(3) = GetSpinBox72().Value
				Case GetSpinBox62().Name
					Plot.Legend.MarginInsideBetweenColumns = GetSpinBox62().Value
				Case GetSpinBox53().Name
					Plot.Legend.MarginBetweenRowSections = GetSpinBox53().Value
				Case GetSpinBox13().Name
					Plot.Legend.MarginInsideBetweenSymText = GetSpinBox13().Value

				Case SpinBox5().Name
					Plot.Legend.Margin(0) = SpinBox5().Value
				Case GetSpinBox32().Name
					Plot.Legend.Margin(1) = GetSpinBox32().Value
				Case GetSpinBox42().Name
					Plot.Legend.Margin(2) = GetSpinBox42().Value
				Case GetSpinBox54().Name
					Plot.Legend.Margin(3) = GetSpinBox54().Value
				Case GetSpinBox14().Name
					Plot.Legend.SpacingAfter = GetSpinBox14().Value
				Case GetSpinBox24().Name
					Plot.Legend.SpacingBefore = GetSpinBox24().Value
				Case SpinBox2().Name
					Plot.Legend.ShiftV = SpinBox2().Value
				Case SpinBox1().Name
					Plot.Legend.ShiftH = SpinBox1().Value
				Case GetSpinBox122().Name
					Plot.Legend.SymbolLabels(0).SymbolSize = GetSpinBox122().Value
				Case GetSpinBox11().Name
					' _intArrayB maps the list row to an SLab index, just as _groupIndexMap and
					' _vLabOrder do for TLab and VLab.
					Plot.Legend.SymbolLabels(_intArrayB(GetCheckedList2().SelectedIndex + 1)).SymbolSize = GetSpinBox11().Value
				Case GetSpinBox46().Name
					Plot.Legend.GroupLabels(0).Width = GetSpinBox46().Value
				Case GetSpinBox3().Name
					Plot.Legend.GroupLabels(0).Length = GetSpinBox3().Value
				Case GetSpinBox50().Name
					Dim G As Integer = Plot.Legend.GroupOrder(GetCheckedList4().SelectedIndex + 1)
					Plot.Legend.GroupLabels(G).Width = GetSpinBox50().Value
				Case GetSpinBox52().Name
					Dim G As Integer = Plot.Legend.GroupOrder(GetCheckedList4().SelectedIndex + 1)
					Plot.Legend.GroupLabels(G).Length = GetSpinBox52().Value
				Case GetSpinBox1().Name
					Dim G As Integer = Plot.Legend.GroupOrder(GetCheckedList4().SelectedIndex + 1)
					Plot.Legend.GroupLabels(G).VerticalSpace = GetSpinBox1().Value
				Case GetSpinBox23().Name
					Plot.Legend.TextLabels(_groupIndexMap(GetCheckedList1().SelectedIndex + 1)).VerticalSpace = GetSpinBox23().Value
				Case GetSpinBox33().Name
					Plot.Legend.ValueLabels2(_vLabOrder(GetCheckedList3().SelectedIndex + 1)).VerticalSpace = GetSpinBox33().Value
				Case GetSpinBox4().Name
					Plot.Legend.SymbolLabels(_intArrayB(GetCheckedList2().SelectedIndex + 1)).VerticalSpace = GetSpinBox4().Value
				Case GetSpinBox7().Name
					Plot.Legend.TextLabels(0).Width = GetSpinBox7().Value
				Case GetSpinBox43().Name
					Plot.Legend.TextLabels(_groupIndexMap(GetCheckedList1().SelectedIndex + 1)).Width = GetSpinBox43().Value
				Case GetSpinBox6().Name
					Plot.Legend.TextLabels(0).Length = GetSpinBox6().Value
				Case GetSpinBox5().Name
					Plot.Legend.TextLabels(_groupIndexMap(GetCheckedList1().SelectedIndex + 1)).Length = GetSpinBox5().Value
				Case SpinBoxSlot37().Name
					Plot.Legend.ValueLabels2(0).Width = SpinBoxSlot37().Value
				Case SpinBoxSlot26().Name
					Plot.Legend.ValueLabels2(_vLabOrder(GetCheckedList3().SelectedIndex + 1)).Width = SpinBoxSlot26().Value
				Case SpinBoxSlot39().Name
					Plot.Legend.ValueLabels2(0).Length = SpinBoxSlot39().Value
				Case SpinBoxSlot25().Name
					Plot.Legend.ValueLabels2(_vLabOrder(GetCheckedList3().SelectedIndex + 1)).Length = SpinBoxSlot25().Value
				Case GetSpinBoxSlot25().Name
					' The box slots do not follow margin index order (25→2, 24→3, 23→0, 22→1).
					' Keep these pairings when editing.
					Plot.PD.Margin(2) = GetSpinBoxSlot25().Value
				Case GetSpinBoxSlot24().Name
					Plot.PD.Margin(3) = GetSpinBoxSlot24().Value
				Case GetSpinBoxSlot23().Name
					Plot.PD.Margin(0) = GetSpinBoxSlot23().Value
				Case GetSpinBoxSlot22().Name
					Plot.PD.Margin(1) = GetSpinBoxSlot22().Value
				Case get_SpinBox2().Name
					Plot.PD.BackgroundTransparency = get_SpinBox2().Value
				Case get_SpinBox1().Name
					Plot.PD.InteriorTransparency = get_SpinBox1().Value
				Case get_SpinBox3().Name
					Plot.Legend.Transparency = get_SpinBox3().Value
				Case SpinBox6().Name
					' This is the only case that sets _dataLimitsChanged, and it is set before the
					' group count changes.
					_dataLimitsChanged = True
					Plot.Ex.NumGroups = SpinBox6().Value
				Case GetSpinBox142().Name
					Plot.DataSymShift = GetSpinBox142().Value
				Case GetSpinBox123().Name
					Plot.CensorSymShift = GetSpinBox123().Value
				Case GetSpinBox12().Name
					' Only group 0 of PlotLines(1) is edited here, for both the line shade and the
					' CL shade.
					Plot.PlotLines(1).PlotLineShade.Group(0).Transparency = GetSpinBox12().Value
				Case GetSpinBox2().Name
					Plot.PlotLines(1).CLShade.Group(0).Transparency = GetSpinBox2().Value
			End Select

			' A redraw starts after every change once loaded, even when the sender's name matches
			' no case.
			StartBackgroundRedraw()
		End If
	End Sub

#End Region

End Class
End Namespace
