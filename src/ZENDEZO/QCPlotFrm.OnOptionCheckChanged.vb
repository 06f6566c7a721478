' Applies a check box change on the plot options form to the form's Plot settings and then
' re-renders the plot. OnOptionCheckChanged identifies the changed box by its Name. It hands that
' box, the control or controls it governs, and the matching Plot flag to a PlotRenderer3 helper.
' Some groups then refresh dependent controls through RefreshLineList or RefreshAxisControls, or
' rebuild the extra line set through PlotFormFactory.BuildExtraLines. Legend label options first
' map the selected list row to a label index. Once _initialized is True, every call ends in
' RunPlotWorker, so all option edits share one redraw path.
Option Strict Off
Option Explicit On

Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
	Inherits System.Windows.Forms.Form
#Region "Events"


	''' <summary>
	''' Single handler for many option check boxes. The sender must be the CheckBox whose state
	''' changed, and e is never read. The flag set, the controls passed along and any follow-up
	''' refresh depend only on which box fired.
	''' </summary>
	Private Sub OnOptionCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		' While _initialized is False the handler does nothing at all. Check state changes made
		' then leave Plot as it is and start no redraw.
		If Me._initialized Then
			' Each index names a slot in one of the Legend label arrays, resolved from the
			' selected row of the matching list box. Only the variable for the case that runs gets
			' assigned, and it lives just for this call.
			Dim gLabColumnIndex, tLabColumnIndex, vLabColumnIndex, sLabColumnIndex, gLabSpaceIndex, tLabSpaceIndex, vLabSpaceIndex, sLabSpaceIndex, gLabTitleIndex, tLabTitleIndex, vLabTitleIndex, sLabTitleIndex, gLabFontIndex, gLabLabelIndex, gLabLayoutIndex, gLabSizeIndex, tLabFontIndex, tLabLayoutIndex, tLabWidthIndex, tLabLengthIndex, vLabFontIndex, vLabLayoutIndex, vLabWidthIndex, vLabLengthIndex, sLabFontIndex, sLabLayoutIndex, sLabSizeIndex As Integer
			' Option Strict Off lets this implicit conversion from Object compile. A sender that
			' is not a CheckBox throws InvalidCastException here, before any case runs. A Nothing
			' sender gets through the conversion but fails on the Name read below.
			Dim senderBox As System.Windows.Forms.CheckBox = sender
			Dim senderName As String = senderBox.Name
			' Cases compare Name strings, not control references, and Select Case runs only the
			' first matching case. Two controls sharing a Name would therefore both land in the
			' earlier case. A Name matching no case goes straight to the redraw.
			Select Case senderName
				Case CheckBox42.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox42, Panel11, Plot.LineValLabs.Active)
				Case LegendCheckBox.Name
					' Each plot line has a pair of boxes. This one drives
					' PlotLines(n).PlotLine.Active with one control and then calls
					' RefreshLineList. The next one drives the line's shade through
					' SetDualControlsEnabled with a split button and a spin box. Shade changes do
					' not call RefreshLineList.
					PlotRenderer3.ToggleControlAndFlag(LegendCheckBox, SaveSplitButton, Plot.PlotLines(1).PlotLine.Active)
					RefreshLineList()
				Case LabelCheckBox.Name
					PlotRenderer3.SetDualControlsEnabled(LabelCheckBox, ZoomSplitButton, MinSpinBox, Plot.PlotLines(1).PlotLineShade.Active)
				Case CheckBox8.Name
					' The pairs are not in index order: they cover PlotLines 1, 2, 4, 5, 9, 3, 6,
					' 7 and 8. To change a line, find its case by the index inside PlotLines, not
					' by its position in this list.
					PlotRenderer3.ToggleControlAndFlag(CheckBox8, SplitButton142, Plot.PlotLines(2).PlotLine.Active)
					RefreshLineList()
				Case CheckBox72.Name
					PlotRenderer3.SetDualControlsEnabled(CheckBox72, SplitButton7, SpinBox12, Plot.PlotLines(2).PlotLineShade.Active)
				Case CheckBox14.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox14, SplitButton13, Plot.PlotLines(4).PlotLine.Active)
					RefreshLineList()
				Case CheckBox13.Name
					PlotRenderer3.SetDualControlsEnabled(CheckBox13, SplitButton6, PrecisionSpinBox, Plot.PlotLines(4).PlotLineShade.Active)
				Case CheckBox122.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox122, SplitButton12, Plot.PlotLines(5).PlotLine.Active)
					RefreshLineList()
				Case CheckBox11.Name
					PlotRenderer3.SetDualControlsEnabled(CheckBox11, SplitButton5, OffsetSpinBox, Plot.PlotLines(5).PlotLineShade.Active)
				Case CheckBox2.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox2, SplitButton14, Plot.PlotLines(9).PlotLine.Active)
					RefreshLineList()
				Case CheckBox3.Name
					PlotRenderer3.SetDualControlsEnabled(CheckBox3, SplitButton23, SpinBox13, Plot.PlotLines(9).PlotLineShade.Active)
				Case CheckBox10.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox10, SplitButton11, Plot.PlotLines(3).PlotLine.Active)
					RefreshLineList()
				Case CheckBox9.Name
					PlotRenderer3.SetDualControlsEnabled(CheckBox9, SplitButton4, HeightSpinBox, Plot.PlotLines(3).PlotLineShade.Active)
				Case CheckBox6.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox6, SplitButton10, Plot.PlotLines(6).PlotLine.Active)
					RefreshLineList()
				Case CheckBox5.Name
					PlotRenderer3.SetDualControlsEnabled(CheckBox5, SplitButton32, WidthSpinBox, Plot.PlotLines(6).PlotLineShade.Active)
				Case CheckBox4.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox4, SplitButton9, Plot.PlotLines(7).PlotLine.Active)
					RefreshLineList()
				Case CheckBox33.Name
					PlotRenderer3.SetDualControlsEnabled(CheckBox33, SplitButton2, StepSpinBox, Plot.PlotLines(7).PlotLineShade.Active)
				Case CheckBox29.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox29, SplitButton8, Plot.PlotLines(8).PlotLine.Active)
					RefreshLineList()
				Case CheckBox1.Name
					PlotRenderer3.SetDualControlsEnabled(CheckBox1, SplitButton1, MaxSpinBox, Plot.PlotLines(8).PlotLineShade.Active)
				Case CheckBox18.Name
					' CheckBox18 and Panel4 are also the second and third controls of the
					' GridCheckBox case below. The data label box is therefore itself one of the
					' controls handed over when GridCheckBox changes.
					PlotRenderer3.ToggleControlAndFlag(CheckBox18, Panel4, Plot.DataLabel.Active)
				Case CheckBox62.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox62, Panel15, Plot.DataPointLabel.Active)
				Case CheckBox17.Name
					' SetFlagFromCheckBox receives no governed control; only the box and the Plot
					' flag are passed.
					PlotRenderer3.SetFlagFromCheckBox(CheckBox17, Plot.ShowLabelOutsideLimits)
				Case CheckBox162.Name
					PlotRenderer3.SetFlagFromCheckBox(CheckBox162, Plot.ShowLabelRuns)
				Case GridCheckBox.Name
					' SetThreeControlsEnabled gets three controls for Plot.ShowMeanSymbols:
					' AxisPanel plus the CheckBox18 and Panel4 pair from the data label case.
					PlotRenderer3.SetThreeControlsEnabled(GridCheckBox, AxisPanel, CheckBox18, Panel4, Plot.ShowMeanSymbols)
				Case AxisCheckBox.Name
					PlotRenderer3.ToggleControlAndFlag(AxisCheckBox, ThemeSplitButton, Plot.ShowRawDataSymbols)
				Case BackgroundFrameCheckBox.Name
					' The background frame and both fill flags live on Plot.PD rather than
					' directly on Plot.
					PlotRenderer3.ToggleControlAndFlag(BackgroundFrameCheckBox, BackgroundFrameSplitButton, Plot.PD.ShowBackgroundFrame)
				Case BackgroundFillCheckBox.Name
					PlotRenderer3.ToggleControlAndFlag(BackgroundFillCheckBox, BackgroundFillPanel, Plot.PD.ShowBackgroundFill)
				Case InteriorFillCheckBox.Name
					PlotRenderer3.ToggleControlAndFlag(InteriorFillCheckBox, InteriorFillPanel, Plot.PD.ShowInteriorFill)
				Case CheckBox36.Name
					' Axis options index Plot.Axis from 0 to 3. The label and line boxes for each
					' axis pass only their flag and panel and trigger no follow-up refresh.
					PlotRenderer3.ToggleControlAndFlag(CheckBox36, Panel29, Plot.Axis(0).Label.Active)
				Case CheckBox35.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox35, Axis1LabelPanel, Plot.Axis(1).Label.Active)
				Case Axis2LabelCheckBox.Name
					PlotRenderer3.ToggleControlAndFlag(Axis2LabelCheckBox, Axis2LabelPanel, Plot.Axis(2).Label.Active)
				Case CheckBox34.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox34, Axis3LabelPanel, Plot.Axis(3).Label.Active)
				Case CheckBox39.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox39, Panel37, Plot.Axis(0).Line.Active)
				Case CheckBox38.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox38, Axis1LinePanel, Plot.Axis(1).Line.Active)
				Case Axis2LineCheckBox.Name
					PlotRenderer3.ToggleControlAndFlag(Axis2LineCheckBox, NcPanel44, Plot.Axis(2).Line.Active)
				Case Axis3LineCheckBox.Name
					PlotRenderer3.ToggleControlAndFlag(Axis3LineCheckBox, NcPanel43, Plot.Axis(3).Line.Active)
				Case Axis0RefCheckBox.Name
					' The reference label's visibility is tied to its reference line. Copying
					' Ref.Active into Ref.Label.Active must come after the toggle so it reads the
					' updated value. RefreshAxisControls then runs with both flags already set.
					PlotRenderer3.ToggleControlAndFlag(Axis0RefCheckBox, Axis0RefPanel, Plot.Axis(0).Ref.Active)
					Plot.Axis(0).Ref.Label.Active = Plot.Axis(0).Ref.Active
					RefreshAxisControls()
				Case CheckBox54.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox54, Axis1RefPanel, Plot.Axis(1).Ref.Active)
					Plot.Axis(1).Ref.Label.Active = Plot.Axis(1).Ref.Active
					RefreshAxisControls()
				Case Axis2RefCheckBox.Name
					PlotRenderer3.ToggleControlAndFlag(Axis2RefCheckBox, Axis2RefPanel, Plot.Axis(2).Ref.Active)
					Plot.Axis(2).Ref.Label.Active = Plot.Axis(2).Ref.Active
					RefreshAxisControls()
				Case Axis3RefCheckBox.Name
					PlotRenderer3.ToggleControlAndFlag(Axis3RefCheckBox, Axis3RefPanel, Plot.Axis(3).Ref.Active)
					Plot.Axis(3).Ref.Label.Active = Plot.Axis(3).Ref.Active
					RefreshAxisControls()
				Case CheckBox51.Name
					' Tick and grid toggles are followed by RefreshAxisControls, unlike the axis
					' label and line toggles above.
					PlotRenderer3.ToggleControlAndFlag(CheckBox51, Button422, Plot.Axis(0).TickMajor.Active)
					RefreshAxisControls()
				Case CheckBox50.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox50, NcButton03, Plot.Axis(1).TickMajor.Active)
					RefreshAxisControls()
				Case Axis2TickMajorCheckBox.Name
					PlotRenderer3.ToggleControlAndFlag(Axis2TickMajorCheckBox, Button41, Plot.Axis(2).TickMajor.Active)
					RefreshAxisControls()
				Case Axis3TickMajorCheckBox.Name
					PlotRenderer3.ToggleControlAndFlag(Axis3TickMajorCheckBox, NcButton05, Plot.Axis(3).TickMajor.Active)
					RefreshAxisControls()
				Case CheckBox53.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox53, Button43, Plot.Axis(0).TickMinor.Active)
					RefreshAxisControls()
				Case CheckBox522.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox522, NcButton02, Plot.Axis(1).TickMinor.Active)
					RefreshAxisControls()
				Case Axis2TickMinorCheckBox.Name
					PlotRenderer3.ToggleControlAndFlag(Axis2TickMinorCheckBox, Button40, Plot.Axis(2).TickMinor.Active)
					RefreshAxisControls()
				Case Axis3TickMinorCheckBox.Name
					PlotRenderer3.ToggleControlAndFlag(Axis3TickMinorCheckBox, NcButton04, Plot.Axis(3).TickMinor.Active)
					RefreshAxisControls()
				Case CheckBox21.Name
					' Grid major and minor boxes exist here only for axes 3 and 0.
					PlotRenderer3.ToggleControlAndFlag(CheckBox21, Axis3GridMajorSplitButton, Plot.Axis(3).GridMajor.Active)
					RefreshAxisControls()
				Case CheckBox22.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox22, Axis3GridMinorSplitButton, Plot.Axis(3).GridMinor.Active)
					RefreshAxisControls()
				Case CheckBox25.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox25, Axis0GridMajorSplitButton, Plot.Axis(0).GridMajor.Active)
					RefreshAxisControls()
				Case CheckBox27.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox27, Axis0GridMinorSplitButton, Plot.Axis(0).GridMinor.Active)
					RefreshAxisControls()
				Case CheckBox262.Name
					' Each of the five grid line flags (GridLine1 and GridLine2 at 0 and 1, plus
					' GridLineStage(0)) is followed by the same BuildExtraLines call, which
					' receives all five. The extra line set is therefore rebuilt from the full
					' current state after any one of them changes.
					PlotRenderer3.ToggleControlAndFlag(CheckBox262, NcPanel48, Plot.GridLine1(1).Active)
					PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLineStage(0), Plot.GridLine1(1), Plot.GridLine2(1))
				Case CheckBox24.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox24, NcPanel47, Plot.GridLine2(1).Active)
					PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLineStage(0), Plot.GridLine1(1), Plot.GridLine2(1))
				Case CheckBox23.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox23, NcPanel46, Plot.GridLine1(0).Active)
					PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLineStage(0), Plot.GridLine1(1), Plot.GridLine2(1))
				Case CheckBox28.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox28, NcPanel49, Plot.GridLine2(0).Active)
					PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLineStage(0), Plot.GridLine1(1), Plot.GridLine2(1))
				Case CheckBox7.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox7, Panel16, Plot.GridLineStage(0).Active)
					PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLineStage(0), Plot.GridLine1(1), Plot.GridLine2(1))
				Case CheckBox07.Name
					' The legend's own Active flag is set without a governed control, while its
					' labels, frame and fill below each pass one.
					PlotRenderer3.SetFlagFromCheckBox(CheckBox07, Plot.Legend.Active)
				Case CheckBoxNC6.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBoxNC6, PanelNC4, Plot.Legend.Label.Active)
				Case CheckBoxNC52.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBoxNC52, PanelNC52, Plot.Legend.Label2.Active)
				Case CheckBoxSlot31.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot31, SplitButtonSlot32, Plot.Legend.ShowFrame)
				Case CheckBoxSlot36.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot36, PanelSlot37, Plot.Legend.ShowFill)
				Case CheckBoxNC4.Name
					' Group label options find the storage index through Plot.Legend.GroupOrder;
					' text, value and symbol labels use _labelIndexMap, _vLabIndexes and
					' _sLabIndexes. The +1 shifts the zero-based list selection to the map's
					' position. Picking the first row (SelectedIndex 0) reads GroupOrder(1), and
					' if that holds 3, GroupLabels(3) is changed. With no selection, SelectedIndex
					' is -1 and element 0 is read.
					gLabColumnIndex = Plot.Legend.GroupOrder(CheckedListTwo.SelectedIndex + 1)
					PlotRenderer3.SetFlagFromCheckBox(CheckBoxNC4, Plot.Legend.GroupLabels(gLabColumnIndex).NewColumn)
				Case CheckBoxNC7.Name
					tLabColumnIndex = _labelIndexMap(CheckedListBox1.SelectedIndex + 1)
					PlotRenderer3.SetFlagFromCheckBox(CheckBoxNC7, Plot.Legend.TextLabels(tLabColumnIndex).NewColumn)
				Case CheckBoxNC1.Name
					vLabColumnIndex = _vLabIndexes(CheckedListOne.SelectedIndex + 1)
					PlotRenderer3.SetFlagFromCheckBox(CheckBoxNC1, Plot.Legend.ValueLabels2(vLabColumnIndex).NewColumn)
				Case CheckBoxNC2.Name
					sLabColumnIndex = _sLabIndexes(CheckedListBox2.SelectedIndex + 1)
					PlotRenderer3.SetFlagFromCheckBox(CheckBoxNC2, Plot.Legend.SymbolLabels(sLabColumnIndex).NewColumn)
				Case CheckBoxNC8.Name
					gLabSpaceIndex = Plot.Legend.GroupOrder(CheckedListTwo.SelectedIndex + 1)
					' The ShowVertSpace, title, font, label, layout, size, width and length
					' options use the same lookup. Each one changes the label currently selected
					' in its list box, not a fixed label.
					PlotRenderer3.ToggleControlAndFlag(CheckBoxNC8, SpinBoxNC10, Plot.Legend.GroupLabels(gLabSpaceIndex).ShowVertSpace)
				Case CheckBoxNC9.Name
					tLabSpaceIndex = _labelIndexMap(CheckedListBox1.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBoxNC9, SpinBoxNC11, Plot.Legend.TextLabels(tLabSpaceIndex).ShowVertSpace)
				Case CheckBoxNC10.Name
					vLabSpaceIndex = _vLabIndexes(CheckedListOne.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBoxNC10, SpinBoxNC12, Plot.Legend.ValueLabels2(vLabSpaceIndex).ShowVertSpace)
				Case CheckBoxNC11.Name
					sLabSpaceIndex = _sLabIndexes(CheckedListBox2.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBoxNC11, SpinBoxNC132, Plot.Legend.SymbolLabels(sLabSpaceIndex).ShowVertSpace)
				Case CheckBox12.Name
					gLabTitleIndex = Plot.Legend.GroupOrder(CheckedListTwo.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBox12, Panel1, Plot.Legend.GroupLabels(gLabTitleIndex).CustomTitle)
				Case CheckBox26.Name
					tLabTitleIndex = _labelIndexMap(CheckedListBox1.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBox26, Panel25, Plot.Legend.TextLabels(tLabTitleIndex).CustomTitle)
				Case CheckBox32.Name
					vLabTitleIndex = _vLabIndexes(CheckedListOne.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBox32, Panel32, Plot.Legend.ValueLabels2(vLabTitleIndex).CustomTitle)
				Case CheckBox43.Name
					sLabTitleIndex = _sLabIndexes(CheckedListBox2.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBox43, Panel45, Plot.Legend.SymbolLabels(sLabTitleIndex).CustomTitle)
				Case GLabFontCheckBox.Name
					gLabFontIndex = Plot.Legend.GroupOrder(CheckedListTwo.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(GLabFontCheckBox, Button15, Plot.Legend.GroupLabels(gLabFontIndex).CustomFont)
				Case GLabLabelCheckBox.Name
					gLabLabelIndex = Plot.Legend.GroupOrder(CheckedListTwo.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(GLabLabelCheckBox, TextBox10, Plot.Legend.GroupLabels(gLabLabelIndex).CustomLabel)
				Case GLabLayoutCheckBox.Name
					gLabLayoutIndex = Plot.Legend.GroupOrder(CheckedListTwo.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(GLabLayoutCheckBox, Button7, Plot.Legend.GroupLabels(gLabLayoutIndex).CustomLayout)
				Case CheckBox15.Name
					gLabSizeIndex = Plot.Legend.GroupOrder(CheckedListTwo.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBox15, Panel14, Plot.Legend.GroupLabels(gLabSizeIndex).CustomSize)
				Case TLabFontCheckBox.Name
					tLabFontIndex = _labelIndexMap(CheckedListBox1.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(TLabFontCheckBox, ButtonNc5, Plot.Legend.TextLabels(tLabFontIndex).CustomFont)
				Case TLabLayoutCheckBox.Name
					tLabLayoutIndex = _labelIndexMap(CheckedListBox1.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(TLabLayoutCheckBox, TLabLayoutButton, Plot.Legend.TextLabels(tLabLayoutIndex).CustomLayout)
				Case TLabWidthCheckBox.Name
					tLabWidthIndex = _labelIndexMap(CheckedListBox1.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(TLabWidthCheckBox, SpinBoxNc1, Plot.Legend.TextLabels(tLabWidthIndex).CustomWidth)
				Case TLabLengthCheckBox.Name
					tLabLengthIndex = _labelIndexMap(CheckedListBox1.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(TLabLengthCheckBox, SpinBoxNc2, Plot.Legend.TextLabels(tLabLengthIndex).CustomLength)
				Case CheckBoxNC72.Name
					vLabFontIndex = _vLabIndexes(CheckedListOne.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBoxNC72, ButtonNC6, Plot.Legend.ValueLabels2(vLabFontIndex).CustomFont)
				Case CheckBoxNC5.Name
					vLabLayoutIndex = _vLabIndexes(CheckedListOne.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBoxNC5, ButtonNC4, Plot.Legend.ValueLabels2(vLabLayoutIndex).CustomLayout)
				Case CheckBoxNC3.Name
					vLabWidthIndex = _vLabIndexes(CheckedListOne.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBoxNC3, SpinBoxNC3, Plot.Legend.ValueLabels2(vLabWidthIndex).CustomWidth)
				Case CheckBoxNC12.Name
					vLabLengthIndex = _vLabIndexes(CheckedListOne.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBoxNC12, SpinBoxNC16, Plot.Legend.ValueLabels2(vLabLengthIndex).CustomLength)
				Case CheckBoxNC112.Name
					sLabFontIndex = _sLabIndexes(CheckedListBox2.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBoxNC112, ButtonNC10, Plot.Legend.SymbolLabels(sLabFontIndex).CustomFont)
				Case CheckBoxNC92.Name
					sLabLayoutIndex = _sLabIndexes(CheckedListBox2.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBoxNC92, ButtonNC8, Plot.Legend.SymbolLabels(sLabLayoutIndex).CustomLayout)
				Case CheckBoxNC32.Name
					sLabSizeIndex = _sLabIndexes(CheckedListBox2.SelectedIndex + 1)
					PlotRenderer3.ToggleControlAndFlag(CheckBoxNC32, PanelNC32, Plot.Legend.SymbolLabels(sLabSizeIndex).CustomSize)
				Case CheckBox08.Name
					' Title1 and Title2 are indexed from 0 to 3. Each title has its own box and
					' panel, with no follow-up refresh.
					PlotRenderer3.ToggleControlAndFlag(CheckBox08, NcPanel40, Plot.Labs.Title1(2).Active)
				Case CheckBox123.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox123, NcPanel39, Plot.Labs.Title2(2).Active)
				Case CheckBox16.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox16, NcPanel38, Plot.Labs.Title1(3).Active)
				Case CheckBox152.Name
					PlotRenderer3.ToggleControlAndFlag(CheckBox152, NcPanel37, Plot.Labs.Title2(3).Active)
				Case NcCheckBox20.Name
					PlotRenderer3.ToggleControlAndFlag(NcCheckBox20, NcPanel36, Plot.Labs.Title1(0).Active)
				Case NcCheckBox21.Name
					PlotRenderer3.ToggleControlAndFlag(NcCheckBox21, NcPanel35, Plot.Labs.Title2(0).Active)
				Case NcCheckBox12.Name
					PlotRenderer3.ToggleControlAndFlag(NcCheckBox12, NcPanel42, Plot.Labs.Title1(1).Active)
				Case NcCheckBox13.Name
					PlotRenderer3.ToggleControlAndFlag(NcCheckBox13, NcPanel41, Plot.Labs.Title2(1).Active)
			End Select
			' Runs once per event whatever the sender, including Names that matched no case. Every
			' Plot change above reaches the rendered plot through this single call.
			Me.RunPlotWorker()
		End If
	End Sub


#End Region


End Class
End Namespace
