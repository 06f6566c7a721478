Option Strict Off
Option Explicit On

Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
	Inherits System.Windows.Forms.Form


	Private Sub SpinBoxValueChanged(ByVal d As Object, ByVal e As EventArgs)
		' When events are disabled, the change is ignored completely: nothing is stored and the
		' preview is not redrawn.
		If _eventsEnabled Then
			' With Option Strict Off this is an implicit conversion, so a sender that is not a
			' SpinBoxNC throws here.
			Dim sb As SpinBoxNC = d
			Dim TestItem As Integer
			Dim gn As Integer
			' Branches match on control name, and the first match wins. Every spin box handled
			' here needs a distinct Name, or later branches are never reached.
			Dim item As String = sb.Name
			If item = GetSpinBoxNC6().Name Then
				' The stored value is one less than the spinner shows, e.g. 3 on screen stores 2.
				' Loess.Option2 below uses the same offset.
				Plot.Spline.Option1 = GetSpinBoxNC6().Value - 1
			ElseIf item = GetSpinBoxNC5().Name Then
				Plot.Loess.Option2 = GetSpinBoxNC5().Value - 1
			ElseIf item = GetSpinBoxNC3().Name Then
				Plot.Loess.Option1 = GetSpinBoxNC3().Value
			ElseIf item = GetSpinBoxNC2().Name Then
				Plot.Loess.Option3 = GetSpinBoxNC2().Value
			ElseIf item = GetSpinBoxNC4().Name Then
				Plot.Loess.NumCalcs = GetSpinBoxNC4().Value
			ElseIf item = GetSpinBoxNC7().Name Then
				Plot.Line45FillTransparency = GetSpinBoxNC7().Value
			ElseIf item = GetToleranceSpinBox().Name Then
				Plot.Poly.Option1 = GetToleranceSpinBox().Value
			ElseIf item = GetSpinBoxNC1().Name Then
				Plot.MedSmooth.Option1 = GetSpinBoxNC1().Value
			ElseIf item = GetPrecisionSpinBox().Name Then
				' One spinner sets NumCalcs on eight components at once. Loess.NumCalcs is set
				' only by its own spinner above and is not touched here.
				Plot.CLInd.NumCalcs = GetPrecisionSpinBox().Value
				Plot.CLMean.NumCalcs = GetPrecisionSpinBox().Value
				Plot.ConBand.NumCalcs = GetPrecisionSpinBox().Value
				Plot.ProbEllipse.NumCalcs = GetPrecisionSpinBox().Value
				Plot.Poly.NumCalcs = GetPrecisionSpinBox().Value
				Plot.Spline.NumCalcs = GetPrecisionSpinBox().Value
				Plot.MedSmooth.NumCalcs = GetPrecisionSpinBox().Value
				Plot.DemingCLMeanLine.NumCalcs = GetPrecisionSpinBox().Value
			ElseIf item = get_SpinBox5().Name Then
				Plot.CLInd.Alpha = get_SpinBox5().Value
			ElseIf item = get_SpinBox4().Name Then
				Plot.ConBand.Alpha = get_SpinBox4().Value
			ElseIf item = get_SpinBox1().Name Then
				Plot.DemingCLMeanLine.Alpha = get_SpinBox1().Value
			ElseIf item = get_SpinBox3().Name Then
				Plot.CLMean.Alpha = get_SpinBox3().Value
			ElseIf item = get_SpinBox2().Name Then
				Plot.ProbEllipse.Alpha = get_SpinBox2().Value
			ElseIf item = GetSpinBox12().Name Then
				' SelectedIndex + 1 maps the list position onto Comments, so list item 0 edits
				' Comments(1). The value is stored only for that comment's current LayType.
				Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1).Rotation(Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1).LayType) = GetSpinBox12().Value
			ElseIf item = GetSpinBox2().Name Then
				Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1).ShiftV(Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1).LayType) = GetSpinBox2().Value
			ElseIf item = GetSpinBox3().Name Then
				Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1).ShiftH(Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1).LayType) = GetSpinBox3().Value
			ElseIf item = GetSpinBox72().Name Then
				Plot.PlotData.DataWidth = GetSpinBox72().Value
			ElseIf item = GetSpinBox74().Name Then
				Plot.PlotData.DataHeight = GetSpinBox74().Value
			ElseIf item = GetSpinBoxNc8().Name Then
				Plot.Legend.MarginInside(0) = GetSpinBoxNc8().Value
			ElseIf item = GetSpinBoxNc7().Name Then
				Plot.Legend.MarginInside(1) = GetSpinBoxNc7().Value
			ElseIf item = GetSpinBoxNc6().Name Then
				Plot.Legend.MarginInside(2) = GetSpinBoxNc6().Value
			ElseIf item = GetSpinBoxNc5().Name Then
				Plot.Legend.MarginInside(3) = GetSpinBoxNc5().Value
			ElseIf item = GetSpinBoxNc4().Name Then
				Plot.Legend.MarginInsideBetweenColumns = GetSpinBoxNc4().Value
			ElseIf item = GetSpinBox05().Name Then
				Plot.Legend.MarginBetweenRowSections = GetSpinBox05().Value
			ElseIf item = GetSpinBoxNc11().Name Then
				Plot.Legend.MarginInsideBetweenSymText = GetSpinBoxNc11().Value
			ElseIf item = GetSpinBox1().Name Then
				Plot.Legend.Margin(0) = GetSpinBox1().Value
			ElseIf item = GetSpinBoxNc1().Name Then
				Plot.Legend.Margin(1) = GetSpinBoxNc1().Value
			ElseIf item = GetSpinBoxNc2().Name Then
				Plot.Legend.Margin(2) = GetSpinBoxNc2().Value
			ElseIf item = GetSpinBoxNc3().Name Then
				Plot.Legend.Margin(3) = GetSpinBoxNc3().Value
			ElseIf item = ReadSpinBox49().Name Then
				Plot.Legend.SpacingAfter = ReadSpinBox49().Value
			ElseIf item = ReadSpinBox51().Name Then
				Plot.Legend.SpacingBefore = ReadSpinBox51().Value
			ElseIf item = GetSpinBox70().Name Then
				Plot.Legend.ShiftV = GetSpinBox70().Value
			ElseIf item = GetSpinBox68().Name Then
				Plot.Legend.ShiftH = GetSpinBox68().Value
			ElseIf item = GetSpinBoxNc10().Name Then
				Plot.Legend.SymbolLabels(0).SymbolSize = GetSpinBoxNc10().Value
			ElseIf item = GetSpinBoxNc9().Name Then
				' Legend label index 0 is set by its own spinners. A list selection reaches its
				' entry through _indexArrayB at SelectedIndex + 1, so the array's first used slot
				' is 1.
				Plot.Legend.SymbolLabels(_indexArrayB(GetCheckedListBox02().SelectedIndex + 1)).SymbolSize = GetSpinBoxNc9().Value
			ElseIf item = GetSpinBox15().Name Then
				Plot.Legend.GroupLabels(0).SymbolSize = GetSpinBox15().Value
			ElseIf item = GetSpinBox35().Name Then
				' GroupOrder turns the selected list position into a group number before GLab is
				' indexed.
				gn = Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)
				Plot.Legend.GroupLabels(gn).SymbolSize = GetSpinBox35().Value
			ElseIf item = GetSpinBox01().Name Then
				TestItem = Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)
				Plot.Legend.GroupLabels(TestItem).VerticalSpace = GetSpinBox01().Value
			ElseIf item = GetSpinBox02().Name Then
				Plot.Legend.TextLabels(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).VerticalSpace = GetSpinBox02().Value
			ElseIf item = GetSpinBox03().Name Then
				Plot.Legend.ValueLabels2(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).VerticalSpace = GetSpinBox03().Value
			ElseIf item = GetSpinBox04().Name Then
				Plot.Legend.SymbolLabels(_indexArrayB(GetCheckedListBox02().SelectedIndex + 1)).VerticalSpace = GetSpinBox04().Value
			ElseIf item = GetSpinBox5().Name Then
				Plot.Legend.TextLabels(0).Width = GetSpinBox5().Value
			ElseIf item = GetSpinBox24().Name Then
				Plot.Legend.TextLabels(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).Width = GetSpinBox24().Value
			ElseIf item = GetSpinBox4().Name Then
				Plot.Legend.TextLabels(0).Length = GetSpinBox4().Value
			ElseIf item = GetSpinBox32().Name Then
				Plot.Legend.TextLabels(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).Length = GetSpinBox32().Value
			ElseIf item = ReadSpinBox22().Name Then
				Plot.Legend.ValueLabels2(0).Width = ReadSpinBox22().Value
			ElseIf item = ReadSpinBox09().Name Then
				Plot.Legend.ValueLabels2(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).Width = ReadSpinBox09().Value
			ElseIf item = ReadSpinBox24().Name Then
				Plot.Legend.ValueLabels2(0).Length = ReadSpinBox24().Value
			ElseIf item = ReadSpinBox07().Name Then
				Plot.Legend.ValueLabels2(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).Length = ReadSpinBox07().Value
			ElseIf item = GetSpinBox17().Name Then
				Plot.PlotData.Margin(2) = GetSpinBox17().Value
			ElseIf item = GetSpinBox22().Name Then
				Plot.PlotData.Margin(3) = GetSpinBox22().Value
			ElseIf item = GetSpinBox42().Name Then
				Plot.PlotData.Margin(0) = GetSpinBox42().Value
			ElseIf item = GetSpinBox33().Name Then
				Plot.PlotData.Margin(1) = GetSpinBox33().Value
			ElseIf item = GetSpinBox16().Name Then
				Plot.PlotData.BackgroundTransparency = GetSpinBox16().Value
			ElseIf item = GetSpinBox14().Name Then
				Plot.PlotData.InteriorTransparency = GetSpinBox14().Value
			ElseIf item = GetSpinBox34().Name Then
				Plot.Legend.Transparency = GetSpinBox34().Value
			ElseIf item = SpinBox1().Name Then
				Plot.SunFlower.NumXBins = SpinBox1().Value
			ElseIf item = SpinBox2().Name Then
				Plot.SunFlower.NumYBins = SpinBox2().Value
			ElseIf item = SpinBox4().Name Then
				Plot.SunFlower.NumZBins = SpinBox4().Value
			ElseIf item = SpinBox3().Name Then
				Plot.SunFlower.MaxPetals = SpinBox3().Value
			ElseIf item = GetSpinBox23().Name Then
				' The flag is set before the size changes, and only the two example-size spinners
				' set it.
				_exRangeChanged = 1
				Plot.DataLimits.NumGroups = GetSpinBox23().Value
			ElseIf item = GetSpinBox13().Name Then
				_exRangeChanged = 1
				Plot.DataLimits.NumPointsPerGroup = GetSpinBox13().Value
			End If
			' This redraw runs after every enabled change, even when the sender's name matches no
			' branch and nothing was stored.
			SetGraphExamples()
		End If
	End Sub


End Class
End Namespace
