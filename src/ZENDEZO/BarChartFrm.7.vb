Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
	Inherits System.Windows.Forms.Form
	
	Private Sub OnComboChanged(ByVal Sender As Object, ByVal e As EventArgs)
		
		' Changes made while the form is still loading are skipped, so filling the combos does not
		' overwrite the chart.
		If Not _isLoaded Then Exit Sub
		
		' The sender is matched by Name, so every combo must have a distinct Name or the first
		' matching Case wins.
		Select Case CType(Sender, ComboBox).Name
			Case CType(GetComboBox5(), Control).Name
				Chart.Axis(0).Label.Text = CType(GetComboBox5(), ComboBox).Text
			Case CType(GetComboBox8(), Control).Name
				Chart.Axis(1).Label.Text = CType(GetComboBox8(), ComboBox).Text
			Case CType(GetComboBox6(), Control).Name
				Chart.Axis(2).Label.Text = CType(GetComboBox6(), ComboBox).Text
			Case CType(GetComboBox7(), Control).Name
				Chart.Axis(3).Label.Text = CType(GetComboBox7(), ComboBox).Text
			Case CType(GetComboBox4(), Control).Name
				Chart.Labs.Title1(2).Text = CType(GetComboBox4(), ComboBox).Text
			Case CType(GetComboBox3(), Control).Name
				Chart.Labs.Title2(2).Text = CType(GetComboBox3(), ComboBox).Text
			Case CType(GetComboBox2(), Control).Name
				Chart.Labs.Title1(3).Text = CType(GetComboBox2(), ComboBox).Text
			Case CType(GetComboBox1(), Control).Name
				Chart.Labs.Title2(3).Text = CType(GetComboBox1(), ComboBox).Text
			Case CType(GetComboSlot3(), Control).Name
				Chart.Labs.Title1(0).Text = CType(GetComboSlot3(), ComboBox).Text
			Case CType(GetComboSlot2(), Control).Name
				Chart.Labs.Title2(0).Text = CType(GetComboSlot2(), ComboBox).Text
			Case CType(GetComboSlot1(), Control).Name
				Chart.Labs.Title1(1).Text = CType(GetComboSlot1(), ComboBox).Text
			Case CType(GetComboBox9(), Control).Name
				Chart.Labs.Title2(1).Text = CType(GetComboBox9(), ComboBox).Text
			Case CType(get_YearCombo(), Control).Name
				Chart.Legend.Label.Text = CType(get_YearCombo(), ComboBox).Text
			Case CType(GetComboBox078(), Control).Name
				Chart.Legend.Label2.Text = CType(GetComboBox078(), ComboBox).Text
			Case CType(GetModeComboBox(), Control).Name
				Chart.Axis(0).Ref.MaxHold = CType(GetModeComboBox(), ComboBox).Text
				' Axis 1 always takes the value axis 0 was given, so the two never differ after
				' this edit.
				Chart.Axis(1).Ref.MaxHold = Chart.Axis(0).Ref.MaxHold
			Case CType(GetScaleComboBox(), Control).Name
				Chart.Axis(0).Ref.MinHold = CType(GetScaleComboBox(), ComboBox).Text
				Chart.Axis(1).Ref.MinHold = Chart.Axis(0).Ref.MinHold
			Case CType(GetAxisComboBox(), Control).Name
				Chart.Axis(0).Ref.MaxLineStr = CType(GetAxisComboBox(), ComboBox).Text
				Chart.Axis(1).Ref.MaxLineStr = Chart.Axis(0).Ref.MaxLineStr
			Case CType(GetFontComboBox(), Control).Name
				Chart.Axis(0).Ref.MinLineStr = CType(GetFontComboBox(), ComboBox).Text
				Chart.Axis(1).Ref.MinLineStr = Chart.Axis(0).Ref.MinLineStr
			Case CType(GetColorComboBox(), Control).Name
				Chart.Axis(3).Ref.MaxLineStr = CType(GetColorComboBox(), ComboBox).Text
				' Axis 2 mirrors axis 3 here, the reverse of the axis 0/1 pairing above.
				Chart.Axis(2).Ref.MaxLineStr = Chart.Axis(3).Ref.MaxLineStr
			Case CType(GetSeriesComboBox(), Control).Name
				Chart.Axis(3).Ref.MinLineStr = CType(GetSeriesComboBox(), ComboBox).Text
				Chart.Axis(2).Ref.MinLineStr = Chart.Axis(3).Ref.MinLineStr
			Case CType(GetTypeComboBox(), Control).Name
				Chart.Axis(3).CrossesAxis = CType(GetTypeComboBox(), ComboBox).Text
			Case CType(GetLegendComboBox(), Control).Name
				Chart.Axis(2).CrossesAxis = CType(GetLegendComboBox(), ComboBox).Text
			Case CType(GetGridComboBox(), Control).Name
				Chart.Axis(0).CrossesAxis = CType(GetGridComboBox(), ComboBox).Text
			Case CType(GetSortComboBox(), Control).Name
				Chart.Axis(1).CrossesAxis = CType(GetSortComboBox(), ComboBox).Text
			Case CType(GetComboBox094(), Control).Name
				_columnIndexA = 1
				Call NumberParser.ParseNumberOrZero(CType(GetComboBox094(), ComboBox).Text, Chart.AxisLimits.YMin)
			Case CType(GetComboBox098(), Control).Name
				_columnIndexA = 1
				Call NumberParser.ParseNumberOrZero(CType(GetComboBox098(), ComboBox).Text, Chart.AxisLimits.YMax)
			Case CType(GetComboBox020(), Control).Name
				Chart.GridLine1(0).Txt = CType(GetComboBox020(), ComboBox).Text
				' The extra lines are rebuilt from all four gridline texts, so this runs after the
				' new text is stored. The legend is then rebuilt from the new lines.
				Call PlotFormFactory.BuildExtraLines(Chart.NumExtraLines, Chart.ExtraLines, Chart.ExtraLineAddEnds, Chart.GridLine1(0), Chart.GridLine2(0), Chart.GridLine1(1), Chart.GridLine2(1))
				Call RebuildLegend()
			Case CType(GetComboBox014(), Control).Name
				Chart.GridLine2(0).Txt = CType(GetComboBox014(), ComboBox).Text
				Call PlotFormFactory.BuildExtraLines(Chart.NumExtraLines, Chart.ExtraLines, Chart.ExtraLineAddEnds, Chart.GridLine1(0), Chart.GridLine2(0), Chart.GridLine1(1), Chart.GridLine2(1))
				Call RebuildLegend()
			Case CType(GetComboBox048(), Control).Name
				Chart.GridLine1(1).Txt = CType(GetComboBox048(), ComboBox).Text
				Call PlotFormFactory.BuildExtraLines(Chart.NumExtraLines, Chart.ExtraLines, Chart.ExtraLineAddEnds, Chart.GridLine1(0), Chart.GridLine2(0), Chart.GridLine1(1), Chart.GridLine2(1))
				Call RebuildLegend()
			Case CType(GetComboBox038(), Control).Name
				Chart.GridLine2(1).Txt = CType(GetComboBox038(), ComboBox).Text
				Call PlotFormFactory.BuildExtraLines(Chart.NumExtraLines, Chart.ExtraLines, Chart.ExtraLineAddEnds, Chart.GridLine1(0), Chart.GridLine2(0), Chart.GridLine1(1), Chart.GridLine2(1))
				Call RebuildLegend()
			Case CType(GetComboBoxNC1(), Control).Name
				' Leading and trailing blanks are trimmed only for this field.
				Chart.BarExtendLine.Txt = Trim(CType(GetComboBoxNC1(), ComboBox).Text)
		End Select
		
		' The redraw runs for every combo change, including a sender that matches no Case.
		Call StartRedraw()
		
	End Sub
	
	Private Sub OnItemCheck(ByVal Sender As Object, ByVal e As ItemCheckEventArgs)
		Dim Item As Integer
		
		' While _counterB is 1, check changes leave the chart and panels untouched.
		If _counterB = 1 Then Exit Sub
		
		Select Case CType(Sender, CheckedListBox).Name
			Case GetCheckedListBox094().Name
				With Chart.Legend
					' ItemCheck fires before the list applies the change, so e.NewValue is the
					' state being set. Any value other than Unchecked, including Indeterminate,
					' counts as shown.
					If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
						' e.Index is zero-based and the legend arrays start at 1, hence the +1.
						' GroupOrder maps the list position to the GLab slot.
						.GroupLabels(.GroupOrder(e.Index + 1)).Show = 0
						CType(GetPanel12(), Control).Enabled = False
					Else
						.GroupLabels(.GroupOrder(e.Index + 1)).Show = 1
						CType(GetPanel12(), Control).Enabled = True
					End If
				End With
				
				Call StartRedraw()
				
			Case GetCheckedListBox092().Name
				' _vLabIndexes maps list rows to VLab slots. A slot of 0 or above NumVLab is
				' ignored, and in that case there is no redraw.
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
				' _indexMapC maps list rows to SLab slots, with the same 1..NumSLab bounds as the
				' VLab list.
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
				
				' Line activity changed, so the value-label list is refilled.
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
				
				' Symbol activity changed, so the legend selection is applied again before
				' drawing.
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
