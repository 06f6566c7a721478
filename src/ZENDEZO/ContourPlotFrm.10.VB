Imports RenlevoControls
Imports Reporting
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports TXTextControl
Imports TXTextControl.Windows.Forms

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
	Inherits System.Windows.Forms.Form

	Private Sub OnNumericValueChanged(ByVal _defaultName As Object, ByVal e As EventArgs)
		If _initialized = True Then
			Dim i As Integer
			Dim _name As String

			_name = CType(_defaultName, SpinBoxNC).Name
			Select Case _name
				Case GetSpinBox1.Name
					ContourPlot.Labs.Comments(CheckedList06.SelectedIndex + 1).Rotation(ContourPlot.Labs.Comments(CheckedList06.SelectedIndex + 1).LayType) = CInt(GetSpinBox1.Value)

				Case GetSpinBox2.Name
					ContourPlot.Labs.Comments(CheckedList06.SelectedIndex + 1).ShiftV(ContourPlot.Labs.Comments(CheckedList06.SelectedIndex + 1).LayType) = CInt(GetSpinBox2.Value)

				Case GetSpinBox3.Name
					ContourPlot.Labs.Comments(CheckedList06.SelectedIndex + 1).ShiftH(ContourPlot.Labs.Comments(CheckedList06.SelectedIndex + 1).LayType) = CInt(GetSpinBox3.Value)

				Case GetSpinBox03.Name
					ContourPlot.PlotData.DataWidth = CInt(GetSpinBox03.Value)

				Case GetSpinBox04.Name
					ContourPlot.PlotData.DataHeight = CInt(GetSpinBox04.Value)

				Case GetSpinBox10.Name
					ContourPlot.Legend.MarginInside(0) = CInt(GetSpinBox10.Value)

				Case GetSpinBox9.Name
					ContourPlot.Legend.MarginInside(1) = CInt(GetSpinBox9.Value)

				Case GetSpinBox8.Name
					ContourPlot.Legend.MarginInside(2) = CInt(GetSpinBox8.Value)

				Case GetSpinBox7.Name
					ContourPlot.Legend.MarginInside(3) = CInt(GetSpinBox7.Value)

				Case GetSpinBox6.Name
					ContourPlot.Legend.MarginInsideBetweenColumns = CInt(GetSpinBox6.Value)

				Case SpinBox06.Name
					ContourPlot.Legend.MarginBetweenRowSections = CInt(SpinBox06.Value)

				Case SpinBox02.Name
					ContourPlot.Legend.MarginInsideBetweenSymText = CInt(SpinBox02.Value)

				Case GetSpinBox05.Name
					ContourPlot.Legend.Margin(0) = CInt(GetSpinBox05.Value)

				Case GetSpinBox32.Name
					ContourPlot.Legend.Margin(1) = CInt(GetSpinBox32.Value)

				Case GetSpinBox42.Name
					ContourPlot.Legend.Margin(2) = CInt(GetSpinBox42.Value)

				Case GetSpinBox5.Name
					ContourPlot.Legend.Margin(3) = CInt(GetSpinBox5.Value)

				Case GetSpinBox13.Name
					ContourPlot.Legend.SpacingAfter = CInt(GetSpinBox13.Value)

				Case GetSpinBox22.Name
					ContourPlot.Legend.SpacingBefore = CInt(GetSpinBox22.Value)

				Case GetSpinBox02.Name
					ContourPlot.Legend.ShiftV = CInt(GetSpinBox02.Value)

				Case GetSpinBox01.Name
					ContourPlot.Legend.ShiftH = CInt(GetSpinBox01.Value)

				Case SpinBox01.Name
					ContourPlot.Legend.SymbolLabels(0).SymbolSize = CInt(SpinBox01.Value)

				Case GetSpinBox11.Name
					ContourPlot.Legend.SymbolLabels(_sLabOrder(CheckedList01.SelectedIndex + 1)).SymbolSize = CInt(GetSpinBox11.Value)

				Case GetSpinBoxOne.Name
					ContourPlot.Legend.GroupLabels(0).Width = CInt(GetSpinBoxOne.Value)

				Case get_ContourSpinBox01.Name
					ContourPlot.Legend.GroupLabels(0).Length = CInt(get_ContourSpinBox01.Value)

				Case GetSpinBoxTwo.Name
					i = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
					ContourPlot.Legend.GroupLabels(i).Width = CInt(GetSpinBoxTwo.Value)

				Case GetSpinBoxThree.Name
					i = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
					ContourPlot.Legend.GroupLabels(i).Length = CInt(GetSpinBoxThree.Value)

				Case SpinBox03.Name
					i = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
					ContourPlot.Legend.GroupLabels(i).VerticalSpace = CInt(SpinBox03.Value)

				Case GetSpinBoxFour.Name
					ContourPlot.Legend.TextLabels(0).SymbolSize = CInt(GetSpinBoxFour.Value)

				Case SpinBox04.Name
					ContourPlot.Legend.ValueLabels2(_vLabOrder(CheckedList02.SelectedIndex + 1)).VerticalSpace = CInt(SpinBox04.Value)

				Case SpinBox05.Name
					ContourPlot.Legend.SymbolLabels(_sLabOrder(CheckedList01.SelectedIndex + 1)).VerticalSpace = CInt(SpinBox05.Value)

				Case get_ContourSpinBox04.Name
					ContourPlot.Legend.ValueLabels2(0).Width = CInt(get_ContourSpinBox04.Value)

				Case get_ContourSpinBox03.Name
					ContourPlot.Legend.ValueLabels2(_vLabOrder(CheckedList02.SelectedIndex + 1)).Width = CInt(get_ContourSpinBox03.Value)

				Case get_ContourSpinBox05.Name
					ContourPlot.Legend.ValueLabels2(0).Length = CInt(get_ContourSpinBox05.Value)

				Case get_ContourSpinBox02.Name
					ContourPlot.Legend.ValueLabels2(_vLabOrder(CheckedList02.SelectedIndex + 1)).Length = CInt(get_ContourSpinBox02.Value)

				Case GetSpinBox12.Name
					ContourPlot.PlotData.Margin(2) = CInt(GetSpinBox12.Value)

				Case GetSpinBox23.Name
					ContourPlot.PlotData.Margin(3) = CInt(GetSpinBox23.Value)

				Case GetSpinBox4.Name
					ContourPlot.PlotData.Margin(0) = CInt(GetSpinBox4.Value)

				Case GetSpinBox33.Name
					ContourPlot.PlotData.Margin(1) = CInt(GetSpinBox33.Value)

				Case get_SpinBoxNc02.Name
					ContourPlot.PlotData.BackgroundTransparency = CInt(get_SpinBoxNc02.Value)

				Case get_SpinBoxNc01.Name
					ContourPlot.PlotData.InteriorTransparency = CInt(get_SpinBoxNc01.Value)

				Case get_SpinBoxNc03.Name
					ContourPlot.Legend.Transparency = CInt(get_SpinBoxNc03.Value)

				Case GetSpinBox.Name
					_dataLimitsChanged = 1
					ContourPlot.DataLimits.NumPoints = CInt(GetSpinBox.Value)

				Case get_SpinBox25.Name
					ContourPlot.PlotData.XSlices = CInt(get_SpinBox25.Value)

					ContourPlot.PlotData.YSlices = CInt(get_SpinBox25.Value)

				Case get_SpinBox27.Name
					ContourPlot.PlotData.ZSlices = CInt(get_SpinBox27.Value)

				Case GetSpinBoxNCSlot12.Name
					ContourPlot.GradientTransparency = CInt(GetSpinBoxNCSlot12.Value)

				Case GetSpinBoxNCSlot06.Name
					ContourPlot.GradientResolution = CInt(GetSpinBoxNCSlot06.Value)

				Case GetSpinBoxNCSlot76.Name
					ContourPlot.GradientLegend.Width = CInt(GetSpinBoxNCSlot76.Value)

				Case GetSpinBoxNCSlot64.Name
					ContourPlot.GradientLegend.LabelNumber = CInt(GetSpinBoxNCSlot64.Value)

				Case GetSpinBoxNCSlot98.Name
					ContourPlot.GradientLegend.MarginInside = CInt(GetSpinBoxNCSlot98.Value)

				Case GetSpinBoxNCSlot94.Name
					ContourPlot.GradientLegend.MarginOutside = CInt(GetSpinBoxNCSlot94.Value)

				Case get_SpinBox9.Name
					ContourPlot.GradientLegend.MarginTitle = CInt(get_SpinBox9.Value)

				Case get_SpinBox7.Name
					ContourPlot.GradientLegend.TitleRightMargin = CInt(get_SpinBox7.Value)

				Case get_SpinBox13.Name
					ContourPlot.GradientLegend.MarginTickLabels = CInt(get_SpinBox13.Value)

				Case get_SpinBox11.Name
					ContourPlot.GradientLegend.LabelRightMargin = CInt(get_SpinBox11.Value)

			End Select

			Call StartPlotWorker()
		End If
	End Sub

End Class
End Namespace
