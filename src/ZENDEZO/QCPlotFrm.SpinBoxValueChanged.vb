' Pushes each spin box edit on the plot-settings form into the matching property of the shared
' Plot object and then calls RunPlotWorker. One handler serves every spin box: it identifies the
' sender by its Name, writes the box's Value into one field of Plot (comment labels, plot area,
' legend margins and labels, or plot line shading), and the worker runs after each handled change.
' Per-item settings depend on the current selection in a companion checked list, so that list must
' point at the intended item before the spin box changes.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
	Inherits System.Windows.Forms.Form
	

    ''' <summary>
    ''' Every spin box routes its ValueChanged event here, so each edit costs one worker run.
    ''' </summary>
    Private Sub SpinBoxValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Ignores changes raised while _initialized is False, so loading values into the boxes
        ' does not write them back into Plot or start the worker.
        If _initialized = False Then
            Exit Sub
        End If

        Dim i As Integer
        ' The sender is matched by Name against each box in turn, and the first equal Case wins,
        ' so each box needs a unique Name. A sender that is not a SpinBoxNC makes the CType throw.
        Select Case CType(sender, RenlevoControls.SpinBoxNC).Name
            Case GetSpinBox1().Name
                ' The comment to edit is the selected list item's SelectedIndex + 1. Rotation,
                ' like ShiftV and ShiftH below, keeps one value per LayType, and only the
                ' comment's current LayType slot is written.
                Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1).Rotation(Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1).LayType) = GetSpinBox1().Value
            Case GetSpinBox2().Name
                Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1).ShiftV(Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1).LayType) = GetSpinBox2().Value
            Case GetSpinBox3().Name
                Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1).ShiftH(Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1).LayType) = GetSpinBox3().Value
            Case MaxSpinBox.Name
                Plot.PD.DataWidth = MaxSpinBox.Value
            Case StepSpinBox.Name
                Plot.PD.DataHeight = StepSpinBox.Value
            Case SpinBoxNC6.Name
                ' MarginInside, Margin and PD.Margin each take four entries at indices 0 to 3, and
                ' each entry has its own spin box.
                Plot.Legend.MarginInside(0) = SpinBoxNC6.Value
            Case SpinBoxNC52.Name
                Plot.Legend.MarginInside(1) = SpinBoxNC52.Value
            Case SpinBoxNC4.Name
                Plot.Legend.MarginInside(2) = SpinBoxNC4.Value
            Case SpinBoxNC32.Name
                Plot.Legend.MarginInside(3) = SpinBoxNC32.Value
            Case SpinBoxNC2.Name
                Plot.Legend.MarginInsideBetweenColumns = SpinBoxNC2.Value
            Case SpinBoxNC14.Name
                Plot.Legend.MarginBetweenRowSections = SpinBoxNC14.Value
            Case SpinBoxNC9.Name
                Plot.Legend.MarginInsideBetweenSymText = SpinBoxNC9.Value
            Case LineWidthSpinBox.Name
                Plot.Legend.Margin(0) = LineWidthSpinBox.Value
            Case SpinBoxNC13.Name
                Plot.Legend.Margin(1) = SpinBoxNC13.Value
            Case SpinBoxNC15.Name
                Plot.Legend.Margin(2) = SpinBoxNC15.Value
            Case SpinBoxNC1.Name
                Plot.Legend.Margin(3) = SpinBoxNC1.Value
            Case SpinBoxNC92.Name
                Plot.Legend.SpacingAfter = SpinBoxNC92.Value
            Case SpinBoxNC112.Name
                Plot.Legend.SpacingBefore = SpinBoxNC112.Value
            Case MinSpinBox.Name
                Plot.Legend.ShiftV = MinSpinBox.Value
            Case ZoomSpinBox.Name
                Plot.Legend.ShiftH = ZoomSpinBox.Value
            Case SpinBoxNC8.Name
                ' Element 0 is written directly here, apart from the entries reached through a
                ' list selection.
                Plot.Legend.SymbolLabels(0).SymbolSize = SpinBoxNC8.Value
            Case GetSpinBoxNC7().Name
                ' The list position is turned into a SymbolLabels index through _sLabIndexes. For
                ' example, SelectedIndex 2 reads _sLabIndexes(3). With nothing selected,
                ' SelectedIndex is -1, so position 0 is read.
                Plot.Legend.SymbolLabels(_sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)).SymbolSize = GetSpinBoxNC7().Value
            Case SpinBox32.Name
                Plot.Legend.GroupLabels(0).SymbolSize = SpinBox32.Value
            Case GetSpinBox23().Name
                ' The selected position is turned into a group index through GroupOrder, so the
                ' size goes to that group's label and not to the label at the raw list position.
                i = Plot.Legend.GroupOrder(GetCheckedListTwo().SelectedIndex + 1)
                Plot.Legend.GroupLabels(i).SymbolSize = GetSpinBox23().Value
            Case GetSpinBoxNC10().Name
                i = Plot.Legend.GroupOrder(GetCheckedListTwo().SelectedIndex + 1)
                Plot.Legend.GroupLabels(i).VerticalSpace = GetSpinBoxNC10().Value
            Case GetSpinBoxNC11().Name
                ' _labelIndexMap plays the same part for TextLabels that _vLabIndexes plays for
                ' ValueLabels2.
                Plot.Legend.TextLabels(_labelIndexMap(GetCheckedListBox1().SelectedIndex + 1)).VerticalSpace = GetSpinBoxNC11().Value
            Case GetSpinBoxNC12().Name
                Plot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListOne().SelectedIndex + 1)).VerticalSpace = GetSpinBoxNC12().Value
            Case GetSpinBoxNC132().Name
                Plot.Legend.SymbolLabels(_sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)).VerticalSpace = GetSpinBoxNC132().Value
            Case SpinBoxNcB4.Name
                Plot.Legend.TextLabels(0).Width = SpinBoxNcB4.Value
            Case SpinBoxNcB1.Name
                Plot.Legend.TextLabels(_labelIndexMap(GetCheckedListBox1().SelectedIndex + 1)).Width = SpinBoxNcB1.Value
            Case SpinBoxNcB3.Name
                Plot.Legend.TextLabels(0).Length = SpinBoxNcB3.Value
            Case SpinBoxNcB2.Name
                Plot.Legend.TextLabels(_labelIndexMap(GetCheckedListBox1().SelectedIndex + 1)).Length = SpinBoxNcB2.Value
            Case SpinBoxNC5.Name
                Plot.Legend.ValueLabels2(0).Width = SpinBoxNC5.Value
            Case GetSpinBoxNC3().Name
                Plot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListOne().SelectedIndex + 1)).Width = GetSpinBoxNC3().Value
            Case SpinBoxNC72.Name
                Plot.Legend.ValueLabels2(0).Length = SpinBoxNC72.Value
            Case GetSpinBoxNC16().Name
                Plot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListOne().SelectedIndex + 1)).Length = GetSpinBoxNC16().Value
            Case SpinBox5.Name
                Plot.PD.Margin(2) = SpinBox5.Value
            Case SpinBox4.Name
                Plot.PD.Margin(3) = SpinBox4.Value
            Case SpinBox33.Name
                Plot.PD.Margin(0) = SpinBox33.Value
            Case SpinBox22.Name
                Plot.PD.Margin(1) = SpinBox22.Value
            ' The three transparency boxes are tied to the plot area, the chart area and the
            ' legend, as their trailing comments say.
            Case SpinBoxSlot25.Name 'Plot area
                Plot.PD.BackgroundTransparency = SpinBoxSlot25.Value
            Case SpinBoxSlot24.Name 'Chart area
                Plot.PD.InteriorTransparency = SpinBoxSlot24.Value
            Case SpinBoxSlot33.Name 'legend
                Plot.Legend.Transparency = SpinBoxSlot33.Value

            Case MinSpinBox.Name
                Plot.PlotLines(1).PlotLineShade.Group(0).Transparency = MinSpinBox.Value
            Case SpinBox12.Name
                Plot.PlotLines(2).PlotLineShade.Group(0).Transparency = SpinBox12.Value
            Case PrecisionSpinBox.Name
                Plot.PlotLines(4).PlotLineShade.Group(0).Transparency = PrecisionSpinBox.Value
            Case OffsetSpinBox.Name
                Plot.PlotLines(5).PlotLineShade.Group(0).Transparency = OffsetSpinBox.Value
            Case SpinBox13.Name
                Plot.PlotLines(9).PlotLineShade.Group(0).Transparency = SpinBox13.Value
            Case HeightSpinBox.Name
                Plot.PlotLines(3).PlotLineShade.Group(0).Transparency = HeightSpinBox.Value
            Case WidthSpinBox.Name
                Plot.PlotLines(6).PlotLineShade.Group(0).Transparency = WidthSpinBox.Value
            Case StepSpinBox.Name
                Plot.PlotLines(7).PlotLineShade.Group(0).Transparency = StepSpinBox.Value
            Case MaxSpinBox.Name
                Plot.PlotLines(8).PlotLineShade.Group(0).Transparency = MaxSpinBox.Value
        End Select

        ' Runs whether or not a Case matched, so the plot is rebuilt from the current Plot state
        ' after every initialized change.
        RunPlotWorker()

    End Sub
	
	
End Class
End Namespace
