Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
	Inherits System.Windows.Forms.Form
	

    Private Sub SpinBoxValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The handler also fires while the form fills its spin boxes, so until setup finishes,
        ' changes are neither stored in the settings nor redrawn.
        If _initialized = False Then
            Exit Sub
        End If

        Dim i As Integer
        ' Dispatch is by control Name and the first matching Case wins, so every spin box needs a
        ' distinct Name or later cases never run.
        Select Case CType(sender, RenlevoControls.SpinBoxNC).Name
            Case GetSpinBox1().Name
                ' List positions are zero-based and this collection is read from one, hence the
                ' +1. The value is stored only under the comment's current LayType.
                Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1).Rotation(Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1).LayType) = GetSpinBox1().Value
            Case GetSpinBox2().Name
                Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1).ShiftV(Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1).LayType) = GetSpinBox2().Value
            Case GetSpinBox3().Name
                Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1).ShiftH(Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1).LayType) = GetSpinBox3().Value
            Case GetMaxSpinBox().Name
                ' With Option Strict Off, each spin value is converted implicitly to the target
                ' property's type.
                Plot.PD.DataWidth = GetMaxSpinBox().Value
            Case GetStepSpinBox().Name
                Plot.PD.DataHeight = GetStepSpinBox().Value
            Case GetSpinBoxNC6().Name
                Plot.Legend.MarginInside(0) = GetSpinBoxNC6().Value
            Case GetSpinBoxNC52().Name
                Plot.Legend.MarginInside(1) = GetSpinBoxNC52().Value
            Case GetSpinBoxNC4().Name
                Plot.Legend.MarginInside(2) = GetSpinBoxNC4().Value
            Case GetSpinBoxNC32().Name
                Plot.Legend.MarginInside(3) = GetSpinBoxNC32().Value
            Case GetSpinBoxNC2().Name
                Plot.Legend.MarginInsideBetweenColumns = GetSpinBoxNC2().Value
            Case GetSpinBoxNC14().Name
                Plot.Legend.MarginBetweenRowSections = GetSpinBoxNC14().Value
            Case GetSpinBoxNC9().Name
                Plot.Legend.MarginInsideBetweenSymText = GetSpinBoxNC9().Value
            Case GetLineWidthSpinBox().Name
                Plot.Legend.Margin(0) = GetLineWidthSpinBox().Value
            Case GetSpinBoxNC13().Name
                Plot.Legend.Margin(1) = GetSpinBoxNC13().Value
            Case GetSpinBoxNC15().Name
                Plot.Legend.Margin(2) = GetSpinBoxNC15().Value
            Case GetSpinBoxNC1().Name
                Plot.Legend.Margin(3) = GetSpinBoxNC1().Value
            Case GetSpinBoxNC92().Name
                Plot.Legend.SpacingAfter = GetSpinBoxNC92().Value
            Case GetSpinBoxNC112().Name
                Plot.Legend.SpacingBefore = GetSpinBoxNC112().Value
            Case GetMinSpinBox().Name
                Plot.Legend.ShiftV = GetMinSpinBox().Value
            Case GetZoomSpinBox().Name
                Plot.Legend.ShiftH = GetZoomSpinBox().Value
            Case GetSpinBoxNC8().Name
                ' Index 0 is edited by its own box, while the box below edits the entry the list
                ' selection maps to.
                Plot.Legend.SymbolLabels(0).SymbolSize = GetSpinBoxNC8().Value
            Case GetSpinBoxNC7().Name
                ' _sLabIndexes is read at list position + 1 to find the SLab entry, so it must be
                ' refilled whenever the list contents change.
                Plot.Legend.SymbolLabels(_sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)).SymbolSize = GetSpinBoxNC7().Value
            Case GetSpinBox32().Name
                Plot.Legend.GroupLabels(0).SymbolSize = GetSpinBox32().Value
            Case GetSpinBox23().Name
                ' GroupOrder turns the displayed position into the GLab index, so reordering
                ' groups needs no change here.
                i = Plot.Legend.GroupOrder(GetCheckedListTwo().SelectedIndex + 1)
                Plot.Legend.GroupLabels(i).SymbolSize = GetSpinBox23().Value
            Case GetSpinBoxNC10().Name
                i = Plot.Legend.GroupOrder(GetCheckedListTwo().SelectedIndex + 1)
                Plot.Legend.GroupLabels(i).VerticalSpace = GetSpinBoxNC10().Value
            Case GetSpinBoxNC11().Name
                ' _labelIndexMap does the same mapping from list position to TLab entry.
                Plot.Legend.TextLabels(_labelIndexMap(GetCheckedListBox1().SelectedIndex + 1)).VerticalSpace = GetSpinBoxNC11().Value
            Case GetSpinBoxNC12().Name
                Plot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListOne().SelectedIndex + 1)).VerticalSpace = GetSpinBoxNC12().Value
            Case GetSpinBoxNC132().Name
                Plot.Legend.SymbolLabels(_sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)).VerticalSpace = GetSpinBoxNC132().Value
            Case GetSpinBoxNcB4().Name
                Plot.Legend.TextLabels(0).Width = GetSpinBoxNcB4().Value
            Case GetSpinBoxNcB1().Name
                Plot.Legend.TextLabels(_labelIndexMap(GetCheckedListBox1().SelectedIndex + 1)).Width = GetSpinBoxNcB1().Value
            Case GetSpinBoxNcB3().Name
                Plot.Legend.TextLabels(0).Length = GetSpinBoxNcB3().Value
            Case GetSpinBoxNcB2().Name
                Plot.Legend.TextLabels(_labelIndexMap(GetCheckedListBox1().SelectedIndex + 1)).Length = GetSpinBoxNcB2().Value
            Case GetSpinBoxNC5().Name
                Plot.Legend.ValueLabels2(0).Width = GetSpinBoxNC5().Value
            Case GetSpinBoxNC3().Name
                Plot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListOne().SelectedIndex + 1)).Width = GetSpinBoxNC3().Value
            Case GetSpinBoxNC72().Name
                Plot.Legend.ValueLabels2(0).Length = GetSpinBoxNC72().Value
            Case GetSpinBoxNC16().Name
                Plot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListOne().SelectedIndex + 1)).Length = GetSpinBoxNC16().Value
            Case GetSpinBox5().Name
                ' Margin slots are set here in the order 2, 3, 0, 1, so each box stays tied to its
                ' own slot index.
                Plot.PD.Margin(2) = GetSpinBox5().Value
            Case GetSpinBox4().Name
                Plot.PD.Margin(3) = GetSpinBox4().Value
            Case GetSpinBox33().Name
                Plot.PD.Margin(0) = GetSpinBox33().Value
            Case GetSpinBox22().Name
                Plot.PD.Margin(1) = GetSpinBox22().Value
            Case GetSpinBoxSlot25().Name 'Plot area
                Plot.PD.BackgroundTransparency = GetSpinBoxSlot25().Value
            Case GetSpinBoxSlot24().Name 'Chart area
                Plot.PD.InteriorTransparency = GetSpinBoxSlot24().Value
            Case GetSpinBoxSlot33().Name 'legend
                Plot.Legend.Transparency = GetSpinBoxSlot33().Value

            ' MinSpinBox and MaxSpinBox are different controls from those returned by
            ' GetMinSpinBox() and GetMaxSpinBox(). Their PlotLines indices are not in order.
            Case MinSpinBox.Name
                Plot.PlotLines(1).PlotLineShade.Group(0).Transparency = MinSpinBox.Value
            Case GetSpinBox12().Name
                Plot.PlotLines(2).PlotLineShade.Group(0).Transparency = GetSpinBox12().Value
            Case PrecisionSpinBox.Name
                Plot.PlotLines(4).PlotLineShade.Group(0).Transparency = PrecisionSpinBox.Value
            Case OffsetSpinBox.Name
                Plot.PlotLines(5).PlotLineShade.Group(0).Transparency = OffsetSpinBox.Value
            Case GetSpinBox13().Name
                Plot.PlotLines(9).PlotLineShade.Group(0).Transparency = GetSpinBox13().Value
            Case HeightSpinBox.Name
                Plot.PlotLines(3).PlotLineShade.Group(0).Transparency = HeightSpinBox.Value
            Case WidthSpinBox.Name
                Plot.PlotLines(6).PlotLineShade.Group(0).Transparency = WidthSpinBox.Value
            Case StepSpinBox.Name
                Plot.PlotLines(7).PlotLineShade.Group(0).Transparency = StepSpinBox.Value
            Case MaxSpinBox.Name
                Plot.PlotLines(8).PlotLineShade.Group(0).Transparency = MaxSpinBox.Value
        End Select

        ' The chart is redrawn after every change, even when no case matched.
        RunPlotWorker()

    End Sub
	
	
End Class
End Namespace
