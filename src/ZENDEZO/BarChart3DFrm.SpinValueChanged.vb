' Routes a change in any of the form's spin boxes to the matching chart setting and then redraws
' the chart. The handler identifies the sender by its Name, compares it against each known spin
' box in turn, and writes that control's value into a size, margin, transparency, group count or
' 3D layout property of Chart. Nothing happens until _eventsWired is set. Changes to the group or
' subgroup count also set _groupsChanged for other code of the form to read.
Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
  Inherits System.Windows.Forms.Form

  Private Sub SpinValueChanged(ByVal d As Object, ByVal e As System.EventArgs)
' While _eventsWired is False, value changes (for example while controls are being filled) neither
' touch the chart nor redraw it.
If _eventsWired Then
	' CType throws InvalidCastException if the sender is not a SpinBoxNC. Select Case takes the
	' first Case whose Name matches, so if two controls shared a Name only the earlier branch
	' would ever run.
	Dim Text As String = CType(d, RENLEVO1.SpinBoxNC).Name
	Select Case Text
		Case SpinBoxFirst.Name
			' If the control's value carries a fraction, Convert.ToInt32 rounds it to the nearest
			' whole number, halves to even (2.5 becomes 2, 3.5 becomes 4).
			Chart.WidthPercent = Convert.ToInt32(SpinBoxFirst.Value)
		Case GetSpinBox1().Name
			Chart.DepthPercent = Convert.ToInt32(GetSpinBox1().Value)

		Case GetSpinBox7().Name
			Chart.PD.DataWidth = Convert.ToInt32(GetSpinBox7().Value)
		Case GetSpinBox6().Name
			Chart.PD.DataHeight = Convert.ToInt32(GetSpinBox6().Value)

		Case GetSpinBox43().Name
			' Each spin box writes its own fixed slot, and the slots are not in control order (0,
			' 1, 3, 2), so the index pairing must be kept as it stands when controls are
			' rearranged.
			Chart.Legend.MarginInside(0) = Convert.ToInt32(GetSpinBox43().Value)
		Case GetSpinBox23().Name
			Chart.Legend.MarginInside(1) = Convert.ToInt32(GetSpinBox23().Value)
		Case GetSpinBox3().Name
			Chart.Legend.MarginInside(3) = Convert.ToInt32(GetSpinBox3().Value)
		Case GetSpinBox13().Name
			Chart.Legend.MarginInside(2) = Convert.ToInt32(GetSpinBox13().Value)
		Case GetSpinBox53().Name
			Chart.Legend.MarginInsideBetweenColumns = Convert.ToInt32(GetSpinBox53().Value)
		Case GetSpinBox62().Name
			Chart.Legend.MarginInsideBetweenSymText = Convert.ToInt32(GetSpinBox62().Value)

		Case GetSpinBox5().Name
			Chart.Legend.Margin(0) = Convert.ToInt32(GetSpinBox5().Value)
		Case GetSpinBox4().Name
			Chart.Legend.Margin(1) = Convert.ToInt32(GetSpinBox4().Value)
		Case GetSpinBox33().Name
			Chart.Legend.Margin(3) = Convert.ToInt32(GetSpinBox33().Value)
		Case GetSpinBox63().Name
			Chart.Legend.Margin(2) = Convert.ToInt32(GetSpinBox63().Value)

		Case GetSpinGLabelSymbolSize().Name
			With Chart.Legend.GroupLabels(0)
				.SymbolSize = Convert.ToInt32(GetSpinGLabelSymbolSize().Value)
			End With

		Case GetSpinBox52().Name
			Chart.PD.Margin(3) = Convert.ToInt32(GetSpinBox52().Value)
		Case GetSpinBox42().Name
			Chart.PD.Margin(2) = Convert.ToInt32(GetSpinBox42().Value)
		Case GetSpinBox32().Name
			Chart.PD.Margin(0) = Convert.ToInt32(GetSpinBox32().Value)
		Case GetSpinBox22().Name
			Chart.PD.Margin(1) = Convert.ToInt32(GetSpinBox22().Value)
		Case GetSpinBox9().Name
			Chart.PD.BackgroundTransparency = Convert.ToInt32(GetSpinBox9().Value)
		Case GetSpinBox8().Name
			Chart.PD.InteriorTransparency = Convert.ToInt32(GetSpinBox8().Value)
		Case GetSpinBox2().Name
			Chart.Legend.Transparency = Convert.ToInt32(GetSpinBox2().Value)

		Case GetSpinBox().Name
			' The flag is only ever set to 1 here and never cleared, and it is raised before the
			' new count is assigned.
			_groupsChanged = 1
			Chart.Ex.NumGroups = Convert.ToInt32(GetSpinBox().Value)
		Case SpinBoxSecond.Name
			_groupsChanged = 1
			Chart.Ex.NumSubGroups = Convert.ToInt32(SpinBoxSecond.Value)

		Case SpinBox7.Name
			' Each of Wall(0) to Wall(5) has two controls: this group sets the wall's own
			' Transparency, and the later group sets its FillFormat.Transparency.
			With Chart.Wall(0)
				.Transparency = Convert.ToInt32(SpinBox7.Value)
			End With
		Case SpinBox5.Name
			With Chart.Wall(1)
				.Transparency = Convert.ToInt32(SpinBox5.Value)
			End With
		Case SpinBox3.Name
			With Chart.Wall(2)
				.Transparency = Convert.ToInt32(SpinBox3.Value)
			End With
		Case SpinBox1.Name
			With Chart.Wall(3)
				.Transparency = Convert.ToInt32(SpinBox1.Value)
			End With
		Case SpinBoxControl01.Name
			With Chart.Wall(4)
				.Transparency = Convert.ToInt32(SpinBoxControl01.Value)
			End With
		Case SpinBoxControl03.Name
			With Chart.Wall(5)
				.Transparency = Convert.ToInt32(SpinBoxControl03.Value)
			End With

		Case SpinBox8.Name
			Chart.Wall(0).FillFormat.Transparency = Convert.ToInt32(SpinBox8.Value)
		Case SpinBox6.Name
			Chart.Wall(1).FillFormat.Transparency = Convert.ToInt32(SpinBox6.Value)
		Case SpinBox4.Name
			Chart.Wall(2).FillFormat.Transparency = Convert.ToInt32(SpinBox4.Value)
		Case SpinBox2.Name
			Chart.Wall(3).FillFormat.Transparency = Convert.ToInt32(SpinBox2.Value)
		Case SpinBoxControl02.Name
			Chart.Wall(4).FillFormat.Transparency = Convert.ToInt32(SpinBoxControl02.Value)
		Case SpinBoxControl04.Name
			Chart.Wall(5).FillFormat.Transparency = Convert.ToInt32(SpinBoxControl04.Value)

		Case GetSlot10().Name
			Chart.FillStrip(0).FillFormat.Transparency = Convert.ToInt32(GetSlot10().Value)
		Case GetSlot19().Name
			Chart.FillStrip(1).FillFormat.Transparency = Convert.ToInt32(GetSlot19().Value)
		Case GetSlot30().Name
			Chart.FillStrip(2).FillFormat.Transparency = Convert.ToInt32(GetSlot30().Value)
		Case GetDepthSpinBox().Name 'Layout3D
			Chart.Layout3D.Minimum = Convert.ToDouble(GetDepthSpinBox().Value)
		Case GetWidthSpinBox().Name
			Chart.Layout3D.Maximum = Convert.ToDouble(GetWidthSpinBox().Value)
		Case GetHeightSpinBox().Name
			Chart.Layout3D.Mean = Convert.ToDouble(GetHeightSpinBox().Value)
		Case SpinBoxControl05.Name
			Chart.Layout3D.Height = Convert.ToDouble(SpinBoxControl05.Value)
		Case SpinBoxControl06.Name
			Chart.Layout3D.Median = Convert.ToDouble(SpinBoxControl06.Value)
		Case SpinBoxControl08.Name
			Chart.Layout3D.Scale = Convert.ToDouble(SpinBoxControl08.Value)
		Case SpinBoxControl09.Name
			Chart.Layout3D.Gap = Convert.ToDouble(SpinBoxControl09.Value)
		Case SpinBoxControl07.Name
			Chart.Layout3D.Depth = Convert.ToDouble(SpinBoxControl07.Value)

		Case GetSpinBox12().Name
			Chart.ReferenceValueFillTransparency = Convert.ToInt32(GetSpinBox12().Value)

	End Select
	' Runs after the Select even when no Case matched, so any spin box change redraws the chart
	' once events are wired.
	RenderChart(False)
End If
End Sub

End Class
End Namespace
