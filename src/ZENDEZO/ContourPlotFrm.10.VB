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

				Case SpinBox03.Name
					ContourPlot.PlotData.DataWidth = CInt(SpinBox03.Value)

				Case SpinBox04.Name
					ContourPlot.PlotData.DataHeight = CInt(SpinBox04.Value)

				Case SpinBox10.Name
					ContourPlot.Legend.MarginInside(0) = CInt(SpinBox10.Value)

				Case SpinBox9.Name
					ContourPlot.Legend.MarginInside(1) = CInt(SpinBox9.Value)

				Case SpinBox8.Name
					ContourPlot.Legend.MarginInside(2) = CInt(SpinBox8.Value)

				Case SpinBox7.Name
					ContourPlot.Legend.MarginInside(3) = CInt(SpinBox7.Value)

				Case SpinBox6.Name
					ContourPlot.Legend.MarginInsideBetweenColumns = CInt(SpinBox6.Value)

				Case SpinBox06.Name
					ContourPlot.Legend.MarginBetweenRowSections = CInt(SpinBox06.Value)

				Case SpinBox02.Name
					ContourPlot.Legend.MarginInsideBetweenSymText = CInt(SpinBox02.Value)

				Case SpinBox05.Name
					ContourPlot.Legend.Margin(0) = CInt(SpinBox05.Value)

				Case SpinBox32.Name
					ContourPlot.Legend.Margin(1) = CInt(SpinBox32.Value)

				Case SpinBox42.Name
					ContourPlot.Legend.Margin(2) = CInt(SpinBox42.Value)

				Case SpinBox5.Name
					ContourPlot.Legend.Margin(3) = CInt(SpinBox5.Value)

				Case SpinBox13.Name
					ContourPlot.Legend.SpacingAfter = CInt(SpinBox13.Value)

				Case SpinBox22.Name
					ContourPlot.Legend.SpacingBefore = CInt(SpinBox22.Value)

				Case SpinBox02.Name
					ContourPlot.Legend.ShiftV = CInt(SpinBox02.Value)

				Case SpinBox01.Name
					ContourPlot.Legend.ShiftH = CInt(SpinBox01.Value)

				Case SpinBox01.Name
					ContourPlot.Legend.SymbolLabels(0).SymbolSize = CInt(SpinBox01.Value)

				Case GetSpinBox11.Name
					ContourPlot.Legend.SymbolLabels(_sLabOrder(CheckedList01.SelectedIndex + 1)).SymbolSize = CInt(GetSpinBox11.Value)

				Case SpinBoxOne.Name
					ContourPlot.Legend.GroupLabels(0).Width = CInt(SpinBoxOne.Value)

				Case ContourSpinBox01.Name
					ContourPlot.Legend.GroupLabels(0).Length = CInt(ContourSpinBox01.Value)

				Case GetSpinBoxTwo.Name
					i = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
					ContourPlot.Legend.GroupLabels(i).Width = CInt(GetSpinBoxTwo.Value)

				Case GetSpinBoxThree.Name
					i = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
					ContourPlot.Legend.GroupLabels(i).Length = CInt(GetSpinBoxThree.Value)

				Case SpinBox03.Name
					i = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
					ContourPlot.Legend.GroupLabels(i).VerticalSpace = CInt(SpinBox03.Value)

				Case SpinBoxFour.Name
					ContourPlot.Legend.TextLabels(0).SymbolSize = CInt(SpinBoxFour.Value)

				Case SpinBox04.Name
					ContourPlot.Legend.ValueLabels2(_vLabOrder(CheckedList02.SelectedIndex + 1)).VerticalSpace = CInt(SpinBox04.Value)

				Case SpinBox05.Name
					ContourPlot.Legend.SymbolLabels(_sLabOrder(CheckedList01.SelectedIndex + 1)).VerticalSpace = CInt(SpinBox05.Value)

				Case ContourSpinBox04.Name
					ContourPlot.Legend.ValueLabels2(0).Width = CInt(ContourSpinBox04.Value)

				Case ContourSpinBox03.Name
					ContourPlot.Legend.ValueLabels2(_vLabOrder(CheckedList02.SelectedIndex + 1)).Width = CInt(ContourSpinBox03.Value)

				Case ContourSpinBox05.Name
					ContourPlot.Legend.ValueLabels2(0).Length = CInt(ContourSpinBox05.Value)

				Case ContourSpinBox02.Name
					ContourPlot.Legend.ValueLabels2(_vLabOrder(CheckedList02.SelectedIndex + 1)).Length = CInt(ContourSpinBox02.Value)

				Case SpinBox12.Name
					ContourPlot.PlotData.Margin(2) = CInt(SpinBox12.Value)

				Case SpinBox23.Name
					ContourPlot.PlotData.Margin(3) = CInt(SpinBox23.Value)

				Case SpinBox4.Name
					ContourPlot.PlotData.Margin(0) = CInt(SpinBox4.Value)

				Case SpinBox33.Name
					ContourPlot.PlotData.Margin(1) = CInt(SpinBox33.Value)

				Case SpinBoxNc02.Name
					ContourPlot.PlotData.BackgroundTransparency = CInt(SpinBoxNc02.Value)

				Case SpinBoxNc01.Name
					ContourPlot.PlotData.InteriorTransparency = CInt(SpinBoxNc01.Value)

				Case SpinBoxNc03.Name
					ContourPlot.Legend.Transparency = CInt(SpinBoxNc03.Value)

				Case SpinBox.Name
					_dataLimitsChanged = 1
					ContourPlot.DataLimits.NumPoints = CInt(SpinBox.Value)

				Case SpinBox25.Name
					ContourPlot.PlotData.XSlices = CInt(SpinBox25.Value)

					ContourPlot.PlotData.YSlices = CInt(SpinBox25.Value)

				Case SpinBox27.Name
					ContourPlot.PlotData.ZSlices = CInt(SpinBox27.Value)

				Case SpinBoxNCSlot12.Name
					ContourPlot.GradientTransparency = CInt(SpinBoxNCSlot12.Value)

				Case SpinBoxNCSlot06.Name
					ContourPlot.GradientResolution = CInt(SpinBoxNCSlot06.Value)

				Case SpinBoxNCSlot76.Name
					ContourPlot.GradientLegend.Width = CInt(SpinBoxNCSlot76.Value)

				Case SpinBoxNCSlot64.Name
					ContourPlot.GradientLegend.LabelNumber = CInt(SpinBoxNCSlot64.Value)

				Case SpinBoxNCSlot98.Name
					ContourPlot.GradientLegend.MarginInside = CInt(SpinBoxNCSlot98.Value)

				Case SpinBoxNCSlot94.Name
					ContourPlot.GradientLegend.MarginOutside = CInt(SpinBoxNCSlot94.Value)

				Case SpinBox9.Name
					ContourPlot.GradientLegend.MarginTitle = CInt(SpinBox9.Value)

				Case SpinBox7.Name
					ContourPlot.GradientLegend.TitleRightMargin = CInt(SpinBox7.Value)

				Case SpinBox13.Name
					ContourPlot.GradientLegend.MarginTickLabels = CInt(SpinBox13.Value)

				Case SpinBox11.Name
					ContourPlot.GradientLegend.LabelRightMargin = CInt(SpinBox11.Value)

			End Select

			Call StartPlotWorker()
		End If
	End Sub

End Class
End Namespace
