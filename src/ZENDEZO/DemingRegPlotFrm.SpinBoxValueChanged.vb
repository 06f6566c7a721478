' Pushes a spin box's new value into the matching setting of the form's Plot object. It does so
' only while _eventsEnabled is set, and finds the sender by comparing its Name with each known
' spin box in turn. Most branches copy the value straight across. Legend and comment branches
' first turn the selected row of a checked list box into an entry index, through GroupOrder,
' GroupIndexes, _indexArrayB or _indexArrayC. Data-limit changes also raise the shared
' _exRangeChanged flag, and CheckFormCode runs after every handled event.
Option Strict Off
Option Explicit On

Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
	Inherits System.Windows.Forms.Form


	Private Sub SpinBoxValueChanged(ByVal d As Object, ByVal e As EventArgs)
		' When _eventsEnabled is false the change is ignored completely, and CheckFormCode is not
		' called either.
		If _eventsEnabled Then
			' Option Strict Off lets the Object sender convert to SpinBoxNC implicitly; a sender
			' of any other type fails this cast at run time.
			Dim sb As SpinBoxNC = d
			Dim TestItem As Integer
			Dim gn As Integer
			' Branches are tested top to bottom by Name string, and only the first one whose name
			' matches runs.
			Dim item As String = sb.Name
			If item = SpinBoxNC6.Name Then
				' The value is stored one lower, so a spin box showing 1 is stored as 0.
				Plot.Spline.Option1 = SpinBoxNC6.Value - 1
			ElseIf item = SpinBoxNC5.Name Then
				Plot.Loess.Option2 = SpinBoxNC5.Value - 1
			ElseIf item = SpinBoxNC3.Name Then
				Plot.Loess.Option1 = SpinBoxNC3.Value
			ElseIf item = SpinBoxNC2.Name Then
				Plot.Loess.Option3 = SpinBoxNC2.Value
			ElseIf item = SpinBoxNC4.Name Then
				Plot.Loess.NumCalcs = SpinBoxNC4.Value
			ElseIf item = SpinBoxNC7.Name Then
				Plot.Line45FillTransparency = SpinBoxNC7.Value
			ElseIf item = ToleranceSpinBox.Name Then
				Plot.Poly.Option1 = ToleranceSpinBox.Value
			ElseIf item = SpinBoxNC1.Name Then
				Plot.MedSmooth.Option1 = SpinBoxNC1.Value
			ElseIf item = GetPrecisionSpinBox().Name Then
				' A single precision value is copied into the NumCalcs of eight plot elements, so
				' they always share one calculation count.
				Plot.CLInd.NumCalcs = GetPrecisionSpinBox().Value
				Plot.CLMean.NumCalcs = GetPrecisionSpinBox().Value
				Plot.ConBand.NumCalcs = GetPrecisionSpinBox().Value
				Plot.ProbEllipse.NumCalcs = GetPrecisionSpinBox().Value
				Plot.Poly.NumCalcs = GetPrecisionSpinBox().Value
				Plot.Spline.NumCalcs = GetPrecisionSpinBox().Value
				Plot.MedSmooth.NumCalcs = GetPrecisionSpinBox().Value
				Plot.DemingCLMeanLine.NumCalcs = GetPrecisionSpinBox().Value
			ElseIf item = SpinBox5.Name Then
				Plot.CLInd.Alpha = SpinBox5.Value
			ElseIf item = SpinBox4.Name Then
				Plot.ConBand.Alpha = SpinBox4.Value
			ElseIf item = SpinBox1.Name Then
				Plot.DemingCLMeanLine.Alpha = SpinBox1.Value
			ElseIf item = SpinBox3.Name Then
				Plot.CLMean.Alpha = SpinBox3.Value
			ElseIf item = SpinBox2.Name Then
				Plot.ProbEllipse.Alpha = SpinBox2.Value
			ElseIf item = SpinBox12.Name Then
				' SelectedIndex + 1 turns the zero-based list row into a Comments index, so the
				' third row (index 2) edits Comments(3). Rotation is indexed by that comment's own
				' LayType, so only the entry for its current layout changes.
				Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1).Rotation(Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1).LayType) = SpinBox12.Value
			ElseIf item = SpinBox2.Name Then
				Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1).ShiftV(Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1).LayType) = SpinBox2.Value
			ElseIf item = SpinBox3.Name Then
				Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1).ShiftH(Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1).LayType) = SpinBox3.Value
			ElseIf item = SpinBox72.Name Then
				Plot.PlotData.DataWidth = SpinBox72.Value
			ElseIf item = SpinBox74.Name Then
				Plot.PlotData.DataHeight = SpinBox74.Value
			ElseIf item = SpinBoxNc8.Name Then
				' MarginInside takes indices 0 to 3, each set from its own spin box.
				Plot.Legend.MarginInside(0) = SpinBoxNc8.Value
			ElseIf item = SpinBoxNC7.Name Then
				Plot.Legend.MarginInside(1) = SpinBoxNC7.Value
			ElseIf item = SpinBoxNC6.Name Then
				Plot.Legend.MarginInside(2) = SpinBoxNC6.Value
			ElseIf item = SpinBoxNC5.Name Then
				Plot.Legend.MarginInside(3) = SpinBoxNC5.Value
			ElseIf item = SpinBoxNC4.Name Then
				Plot.Legend.MarginInsideBetweenColumns = SpinBoxNC4.Value
			ElseIf item = SpinBox05.Name Then
				Plot.Legend.MarginBetweenRowSections = SpinBox05.Value
			ElseIf item = SpinBoxNc11.Name Then
				Plot.Legend.MarginInsideBetweenSymText = SpinBoxNc11.Value
			ElseIf item = SpinBox1.Name Then
				Plot.Legend.Margin(0) = SpinBox1.Value
			ElseIf item = SpinBoxNC1.Name Then
				Plot.Legend.Margin(1) = SpinBoxNC1.Value
			ElseIf item = SpinBoxNC2.Name Then
				Plot.Legend.Margin(2) = SpinBoxNC2.Value
			ElseIf item = SpinBoxNC3.Name Then
				Plot.Legend.Margin(3) = SpinBoxNC3.Value
			ElseIf item = SpinBox49.Name Then
				Plot.Legend.SpacingAfter = SpinBox49.Value
			ElseIf item = SpinBox51.Name Then
				Plot.Legend.SpacingBefore = SpinBox51.Value
			ElseIf item = SpinBox70.Name Then
				Plot.Legend.ShiftV = SpinBox70.Value
			ElseIf item = SpinBox68.Name Then
				Plot.Legend.ShiftH = SpinBox68.Value
			ElseIf item = SpinBoxNc10.Name Then
				' Entry 0 of SymbolLabels takes its own spin box; the next branch edits the
				' selected entry instead.
				Plot.Legend.SymbolLabels(0).SymbolSize = SpinBoxNc10.Value
			ElseIf item = GetSpinBoxNc9().Name Then
				' The selected row goes through _indexArrayB, so row 0 edits
				' SymbolLabels(_indexArrayB(1)).
				Plot.Legend.SymbolLabels(_indexArrayB(GetCheckedListBox02().SelectedIndex + 1)).SymbolSize = GetSpinBoxNc9().Value
			ElseIf item = SpinBox15.Name Then
				Plot.Legend.GroupLabels(0).SymbolSize = SpinBox15.Value
			ElseIf item = SpinBox35.Name Then
				' GroupOrder maps the selected list position to the group number whose symbol size
				' changes.
				gn = Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)
				Plot.Legend.GroupLabels(gn).SymbolSize = SpinBox35.Value
			ElseIf item = SpinBox01.Name Then
				TestItem = Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)
				Plot.Legend.GroupLabels(TestItem).VerticalSpace = SpinBox01.Value
			ElseIf item = SpinBox02.Name Then
				' GroupIndexes maps the selected row of list 01 to a TextLabels entry;
				' ValueLabels2 entries use _indexArrayC with list 03 in the same way.
				Plot.Legend.TextLabels(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).VerticalSpace = SpinBox02.Value
			ElseIf item = SpinBox03.Name Then
				Plot.Legend.ValueLabels2(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).VerticalSpace = SpinBox03.Value
			ElseIf item = SpinBox04.Name Then
				Plot.Legend.SymbolLabels(_indexArrayB(GetCheckedListBox02().SelectedIndex + 1)).VerticalSpace = SpinBox04.Value
			ElseIf item = SpinBox5.Name Then
				Plot.Legend.TextLabels(0).Width = SpinBox5.Value
			ElseIf item = SpinBox24.Name Then
				Plot.Legend.TextLabels(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).Width = SpinBox24.Value
			ElseIf item = SpinBox4.Name Then
				Plot.Legend.TextLabels(0).Length = SpinBox4.Value
			ElseIf item = SpinBox32.Name Then
				Plot.Legend.TextLabels(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).Length = SpinBox32.Value
			ElseIf item = SpinBox22.Name Then
				Plot.Legend.ValueLabels2(0).Width = SpinBox22.Value
			ElseIf item = SpinBox09.Name Then
				Plot.Legend.ValueLabels2(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).Width = SpinBox09.Value
			ElseIf item = SpinBox24.Name Then
				Plot.Legend.ValueLabels2(0).Length = SpinBox24.Value
			ElseIf item = SpinBox07.Name Then
				Plot.Legend.ValueLabels2(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).Length = SpinBox07.Value
			ElseIf item = SpinBox17.Name Then
				' PlotData.Margin is filled from four separate spin boxes, one for each of indices
				' 0 to 3.
				Plot.PlotData.Margin(2) = SpinBox17.Value
			ElseIf item = SpinBox22.Name Then
				Plot.PlotData.Margin(3) = SpinBox22.Value
			ElseIf item = SpinBox42.Name Then
				Plot.PlotData.Margin(0) = SpinBox42.Value
			ElseIf item = SpinBox33.Name Then
				Plot.PlotData.Margin(1) = SpinBox33.Value
			ElseIf item = SpinBox16.Name Then
				Plot.PlotData.BackgroundTransparency = SpinBox16.Value
			ElseIf item = SpinBox14.Name Then
				Plot.PlotData.InteriorTransparency = SpinBox14.Value
			ElseIf item = SpinBox34.Name Then
				Plot.Legend.Transparency = SpinBox34.Value
			ElseIf item = SpinBox1().Name Then
				Plot.SunFlower.NumXBins = SpinBox1().Value
			ElseIf item = SpinBox2().Name Then
				Plot.SunFlower.NumYBins = SpinBox2().Value
			ElseIf item = SpinBox4().Name Then
				Plot.SunFlower.NumZBins = SpinBox4().Value
			ElseIf item = SpinBox3().Name Then
				Plot.SunFlower.MaxPetals = SpinBox3().Value
			ElseIf item = SpinBox23.Name Then
				' _exRangeChanged is set to 1 before either data-limit count changes, recording
				' the change for code outside this handler.
				_exRangeChanged = 1
				Plot.DataLimits.NumGroups = SpinBox23.Value
			ElseIf item = SpinBox13.Name Then
				_exRangeChanged = 1
				Plot.DataLimits.NumPointsPerGroup = SpinBox13.Value
			End If
			' This runs after any spin box change while events are enabled, including a change
			' from a spin box that matched no branch.
			CheckFormCode()
		End If
	End Sub


End Class
End Namespace
