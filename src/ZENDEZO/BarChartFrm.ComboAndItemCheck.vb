' Copies edits from the form's combo boxes and checked lists into the shared Chart settings, then
' requests a redraw through StartRedraw. OnComboChanged finds the sending combo by its control
' Name and writes its text into one axis label, title slot, legend label, axis reference value,
' axis limit or grid-line text. OnItemCheck does the same for checkbox changes, setting Show or
' Active flags on legend groups, value and symbol labels, lines, extra symbols and comments, and
' enabling the matching panel. Both handlers return early while their guard fields say so. Some
' branches rebuild derived data, such as extra lines, the legend or the value-label list, before
' the redraw.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' The sender is matched by Name only, so if two controls share a Name, the first matching Case
	''' wins. A sender that matches no Case still reaches StartRedraw.
	''' </summary>
	Private Sub OnComboChanged(ByVal Sender As Object, ByVal e As EventArgs)
		
		' Until _isLoaded is set, every change is ignored, including the redraw.
		If Not _isLoaded Then Exit Sub
		
		Select Case CType(Sender, ComboBox).Name
			Case CType(ComboBox5, Control).Name
				Chart.Axis(0).Label.Text = CType(ComboBox5, ComboBox).Text
			Case CType(ComboBox8, Control).Name
				Chart.Axis(1).Label.Text = CType(ComboBox8, ComboBox).Text
			Case CType(ComboBox6, Control).Name
				Chart.Axis(2).Label.Text = CType(ComboBox6, ComboBox).Text
			Case CType(ComboBox7, Control).Name
				Chart.Axis(3).Label.Text = CType(ComboBox7, ComboBox).Text
			Case CType(ComboBox4, Control).Name
				Chart.Labs.Title1(2).Text = CType(ComboBox4, ComboBox).Text
			Case CType(ComboBox3, Control).Name
				Chart.Labs.Title2(2).Text = CType(ComboBox3, ComboBox).Text
			Case CType(ComboBox2, Control).Name
				Chart.Labs.Title1(3).Text = CType(ComboBox2, ComboBox).Text
			Case CType(ComboBox1, Control).Name
				Chart.Labs.Title2(3).Text = CType(ComboBox1, ComboBox).Text
			Case CType(ComboSlot3, Control).Name
				Chart.Labs.Title1(0).Text = CType(ComboSlot3, ComboBox).Text
			Case CType(ComboSlot2, Control).Name
				Chart.Labs.Title2(0).Text = CType(ComboSlot2, ComboBox).Text
			Case CType(ComboSlot1, Control).Name
				Chart.Labs.Title1(1).Text = CType(ComboSlot1, ComboBox).Text
			Case CType(ComboBox9, Control).Name
				Chart.Labs.Title2(1).Text = CType(ComboBox9, ComboBox).Text
			Case CType(YearCombo, Control).Name
				Chart.Legend.Label.Text = CType(YearCombo, ComboBox).Text
			Case CType(ComboBox078, Control).Name
				Chart.Legend.Label2.Text = CType(ComboBox078, ComboBox).Text
			Case CType(ModeComboBox, Control).Name
				' Axes 0 and 1 are kept as a pair: the value set on axis 0 is copied to axis 1.
				' The Color and Series branches below pair axis 3 with axis 2 the same way.
				Chart.Axis(0).Ref.MaxHold = CType(ModeComboBox, ComboBox).Text
				Chart.Axis(1).Ref.MaxHold = Chart.Axis(0).Ref.MaxHold
			Case CType(ScaleComboBox, Control).Name
				Chart.Axis(0).Ref.MinHold = CType(ScaleComboBox, ComboBox).Text
				Chart.Axis(1).Ref.MinHold = Chart.Axis(0).Ref.MinHold
			Case CType(AxisComboBox, Control).Name
				Chart.Axis(0).Ref.MaxLineStr = CType(AxisComboBox, ComboBox).Text
				Chart.Axis(1).Ref.MaxLineStr = Chart.Axis(0).Ref.MaxLineStr
			Case CType(FontComboBox, Control).Name
				Chart.Axis(0).Ref.MinLineStr = CType(FontComboBox, ComboBox).Text
				Chart.Axis(1).Ref.MinLineStr = Chart.Axis(0).Ref.MinLineStr
			Case CType(ColorComboBox, Control).Name
				Chart.Axis(3).Ref.MaxLineStr = CType(ColorComboBox, ComboBox).Text
				Chart.Axis(2).Ref.MaxLineStr = Chart.Axis(3).Ref.MaxLineStr
			Case CType(SeriesComboBox, Control).Name
				Chart.Axis(3).Ref.MinLineStr = CType(SeriesComboBox, ComboBox).Text
				Chart.Axis(2).Ref.MinLineStr = Chart.Axis(3).Ref.MinLineStr
			Case CType(TypeComboBox, Control).Name
				Chart.Axis(3).CrossesAxis = CType(TypeComboBox, ComboBox).Text
			Case CType(LegendComboBox, Control).Name
				Chart.Axis(2).CrossesAxis = CType(LegendComboBox, ComboBox).Text
			Case CType(GridComboBox, Control).Name
				Chart.Axis(0).CrossesAxis = CType(GridComboBox, ComboBox).Text
			Case CType(SortComboBox, Control).Name
				Chart.Axis(1).CrossesAxis = CType(SortComboBox, ComboBox).Text
			Case CType(ComboBox094, Control).Name
				_columnIndexA = 1
				' For both YMin and YMax edits, _columnIndexA is set to 1 before the combo text is
				' passed to ParseNumberOrZero together with the limit field.
				Call NumberParser.ParseNumberOrZero(CType(ComboBox094, ComboBox).Text, Chart.AxisLimits.YMin)
			Case CType(ComboBox098, Control).Name
				_columnIndexA = 1
				Call NumberParser.ParseNumberOrZero(CType(ComboBox098, ComboBox).Text, Chart.AxisLimits.YMax)
			Case CType(ComboBox020, Control).Name
				Chart.GridLine1(0).Txt = CType(ComboBox020, ComboBox).Text
				' Any of the four grid-line texts feeds BuildExtraLines, which always gets all
				' four grid lines. The legend is then rebuilt, so a single edit refreshes every
				' derived extra line.
				Call PlotFormFactory.BuildExtraLines(Chart.NumExtraLines, Chart.ExtraLines, Chart.ExtraLineAddEnds, Chart.GridLine1(0), Chart.GridLine2(0), Chart.GridLine1(1), Chart.GridLine2(1))
				Call RebuildLegend()
			Case CType(ComboBox014, Control).Name
				Chart.GridLine2(0).Txt = CType(ComboBox014, ComboBox).Text
				Call PlotFormFactory.BuildExtraLines(Chart.NumExtraLines, Chart.ExtraLines, Chart.ExtraLineAddEnds, Chart.GridLine1(0), Chart.GridLine2(0), Chart.GridLine1(1), Chart.GridLine2(1))
				Call RebuildLegend()
			Case CType(ComboBox048, Control).Name
				Chart.GridLine1(1).Txt = CType(ComboBox048, ComboBox).Text
				Call PlotFormFactory.BuildExtraLines(Chart.NumExtraLines, Chart.ExtraLines, Chart.ExtraLineAddEnds, Chart.GridLine1(0), Chart.GridLine2(0), Chart.GridLine1(1), Chart.GridLine2(1))
				Call RebuildLegend()
			Case CType(ComboBox038, Control).Name
				Chart.GridLine2(1).Txt = CType(ComboBox038, ComboBox).Text
				Call PlotFormFactory.BuildExtraLines(Chart.NumExtraLines, Chart.ExtraLines, Chart.ExtraLineAddEnds, Chart.GridLine1(0), Chart.GridLine2(0), Chart.GridLine1(1), Chart.GridLine2(1))
				Call RebuildLegend()
			Case CType(GetComboBoxNC1(), Control).Name
				' This is the only branch that trims the combo text before storing it.
				Chart.BarExtendLine.Txt = Trim(CType(GetComboBoxNC1(), ComboBox).Text)
		End Select
		
		Call StartRedraw()
		
	End Sub
	
	''' <summary>
	''' In WinForms, ItemCheck fires before the item's checked state changes. That is why each
	''' branch reads e.NewValue instead of the list's current state.
	''' </summary>
	Private Sub OnItemCheck(ByVal Sender As Object, ByVal e As ItemCheckEventArgs)
		Dim Item As Integer
		
		' While _counterB equals 1, check changes are not applied to the chart.
		If _counterB = 1 Then Exit Sub
		
		Select Case CType(Sender, CheckedListBox).Name
			Case GetCheckedListBox094().Name
				With Chart.Legend
					If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
						' Chart collections here are indexed from 1, while list rows start at 0,
						' hence e.Index + 1. Group labels are also mapped through GroupOrder, so
						' row 0 toggles GroupLabels(GroupOrder(1)).
						.GroupLabels(.GroupOrder(e.Index + 1)).Show = 0
						' The panel's Enabled state follows the item that was just checked or
						' unchecked.
						CType(GetPanel12(), Control).Enabled = False
					Else
						.GroupLabels(.GroupOrder(e.Index + 1)).Show = 1
						CType(GetPanel12(), Control).Enabled = True
					End If
				End With
				
				Call StartRedraw()
				
			Case GetCheckedListBox092().Name
				' _vLabIndexes maps a list row to a value-label number. If the mapped number is 0
				' or above NumVLab, nothing changes and no redraw happens.
				Item = _vLabIndexes(e.Index + 1)
				If Item <= Chart.Legend.NumVLab And Item > 0 Then
					With Chart.Legend
						If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
							.ValueLabels2(Item).Show = 0
							CType(GetPanelNC7(), Control).Enabled = False
						Else
							.ValueLabels2(Item).Show = 1
							CType(GetPanelNC7(), Control).Enabled = True
						End If
					End With
					
					Call StartRedraw()
				End If
			Case GetCheckedListControl28().Name
				' Here _indexMapC maps a list row to a symbol label, checked against NumSLab. An
				' out-of-range entry is skipped without a redraw.
				Item = _indexMapC(e.Index + 1)
				If Item <= Chart.Legend.NumSLab And Item > 0 Then
					With Chart.Legend
						If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
							.SymbolLabels(Item).Show = 0
							CType(GetPanelNC10(), Control).Enabled = False
						Else
							.SymbolLabels(Item).Show = 1
							CType(GetPanelNC10(), Control).Enabled = True
						End If
					End With
					
					Call StartRedraw()
				End If
			Case GetCheckedListBox098().Name
				With Chart
					If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
						.Line(e.Index + 1).Active = 0
						CType(GetPanel15(), Control).Enabled = False
					Else
						.Line(e.Index + 1).Active = 1
						CType(GetPanel15(), Control).Enabled = True
					End If
				End With
				
				' After a line is toggled, the value-label list is refilled, passing one less than
				' NumLines.
				Call FillVLabelList(Chart.NumLines - 1)
				
				Call StartRedraw()
				
			Case GetCheckedListBox100().Name
				With Chart.ExtraSymbols
					If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
						.Ref(e.Index + 1).Active = 0
						CType(GetPanel4(), Control).Enabled = False
					Else
						.Ref(e.Index + 1).Active = 1
						CType(GetPanel4(), Control).Enabled = True
					End If
				End With
				
				' Only extra-symbol toggles call ApplyLegendSelection, and it runs before the
				' redraw.
				Call ApplyLegendSelection()
				Call StartRedraw()
			Case GetCheckedListBox102().Name
				With Chart.Labs
					If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
						.Comments(e.Index + 1).Active = 0
						CType(GetPanel32(), Control).Enabled = False
					Else
						.Comments(e.Index + 1).Active = 1
						CType(GetPanel32(), Control).Enabled = True
					End If
				End With
				
				Call StartRedraw()
		End Select
	End Sub
End Class
End Namespace
