' Event handlers for a bar chart settings form: legend, line, comment and symbol list selections,
' plus the background chart render. Each list handler turns the list's 0-based SelectedIndex into
' a 1-based entry of the Chart model, sometimes through GroupOrder, _vLabIndexes or _indexMapC.
' Most of them write the item's check state into Show or Active, enable the matching panel and
' copy the entry's settings into the editing controls. Several then call StartRedraw, which leads
' to RenderWorker; its DoWork and completion handlers render and then load the resulting metafile
' image. ApplyLocalizedCaptions sets captions and combo contents from StringTable, based on
' NumFactors and BarOrDot.
Imports System.ComponentModel
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits System.Windows.Forms.Form
    Private Sub OnGroupLegendItemChecked(ByVal d As Object, ByVal e As System.EventArgs)
        Dim Lab As Integer
        Dim tempActive As Boolean
        ' GroupOrder is read 1-based and maps a list row to a group label index. For example,
        ' picking the third row (SelectedIndex 2) reads GroupOrder(3) to find the label to edit.
        Lab = Chart.Legend.GroupOrder(GetCheckedListBox094().SelectedIndex + 1)

        tempActive = GetCheckedListBox094().GetItemChecked(GetCheckedListBox094().SelectedIndex)
        With Chart.Legend.GroupLabels(Lab)
            ' The checkbox state is stored as an integer: unchecked gives Show = 0 and disables
            ' the edit panel, checked gives Show = 1.
            If Not tempActive Then
                .Show = 0
                GetPanel12().Enabled = False
            Else
                .Show = 1
                GetPanel12().Enabled = True
            End If
            ' The Custom*, NewColumn and ShowVertSpace flags are integers where 0 means off and
            ' any other value means on, so each nonzero flag ticks its checkbox.
            If .CustomFont = 0 Then
                CheckBox23.Checked = False
            Else
                CheckBox23.Checked = True
            End If
            If .CustomLabel = 0 Then
                CheckBox1.Checked = False
            Else
                CheckBox1.Checked = True
            End If
            If .CustomLayout = 0 Then
                CheckBox32.Checked = False
            Else
                CheckBox32.Checked = True
            End If
            If .CustomTitle = 0 Then
                CheckBoxNC2.Checked = False
            Else
                CheckBoxNC2.Checked = True
            End If
            If .CustomSize = 0 Then
                GetCheckBox032().Checked = False
            Else
                GetCheckBox032().Checked = True
            End If
            If .NewColumn = 0 Then
                CheckBox066.Checked = False
            Else
                CheckBox066.Checked = True
            End If
            If .ShowVertSpace = 0 Then
                CheckBox086.Checked = False
            Else
                CheckBox086.Checked = True
            End If
            ' This handler does not call StartRedraw, so changing Show only takes effect on the
            ' chart at the next redraw from elsewhere.
            GetTextBox10().Text = .TxT.Text
            GetTextBox108().Text = .Title.Text
            GetSpinBox33().Value = .SymbolSize
            GetSpinBox084().Value = .VerticalSpace
        End With
    End Sub
    Private Sub OnLineItemChecked(ByVal d As Object, ByVal e As System.EventArgs)
        Dim tempActive As Boolean
        Dim Lab As Integer
        ' The same 0-based index reads the check state, and plus one it selects Chart.Line, so row
        ' 0 edits Line(1).
        Lab = GetCheckedListBox098().SelectedIndex
        tempActive = GetCheckedListBox098().GetItemChecked(Lab)
        With Chart.Line(Lab + 1)
            If Not tempActive Then
                .Active = 0
                GetPanel15().Enabled = False
            Else
                .Active = 1
                GetPanel15().Enabled = True
            End If
            ' The two endpoint coordinate pairs are shown as text in four boxes.
            GetTextBox4().Text = .X12
            GetTextBox2().Text = .X22
            GetTextBox3().Text = .Y12
            GetTextBox1().Text = .Y22
            Dim LineButton As SplitButton = GetSplitButton1()
            ' The preview is drawn into the button fetched here, and SplitButton1 then stores
            ' that button back.
            PlotRenderer3.DrawLinePreview(0, LineButton, .Line)
            SplitButton1 = LineButton
        End With
        ' After the line's Active flag changes, the vertical label list is rebuilt for NumLines -
        ' 1 lines. DisableFirstOption runs next, and StartRedraw runs last so the chart reflects
        ' the change.
        FillVLabelList(Chart.NumLines - 1)
        DisableFirstOption()
        StartRedraw()
    End Sub
    Private Sub OnTextLineSelected(ByVal d As Object, ByVal e As System.EventArgs)
        Dim Lab As Integer
        ' With no selection (-1), the handler returns before Comments(0) would be read.
        If Not GetCheckedListBox102().SelectedIndex > -1 Then
            Exit Sub
        End If

        Lab = GetCheckedListBox102().SelectedIndex
        With Chart.Labs.Comments(Lab + 1)
            ' Only Active is read here, so the panel shows whether the comment is on, but
            ' selecting a row does not change its state.
            If .Active = 0 Then
                GetPanel32().Enabled = False
            Else
                GetPanel32().Enabled = True
            End If
            GetTextBox5().Text = .Text
            ' Location, rotation and shift are held for each layout type, and the comment's own
            ' LayType picks which set the controls show.
            GetTextBox7().Text = .LocationV(.LayType)
            GetTextBox6().Text = .LocationH(.LayType)
            GetSpinBox12().Value = .Rotation(.LayType)
            GetSpinBox22().Value = .ShiftV(.LayType)
            GetSpinBox3().Value = .ShiftH(.LayType)
        End With
        StartRedraw()
    End Sub
    Private Sub OnVerticalLabelChecked(ByVal d As Object, ByVal e As System.EventArgs)
        Dim Lab, Lab2 As Integer
        Dim tempActive As Boolean
        Lab = GetCheckedListBox092().SelectedIndex
        tempActive = GetCheckedListBox092().GetItemChecked(Lab)
        ' _vLabIndexes maps the 1-based list row to a ValueLabels2 index. A mapped value of 0 or
        ' above NumVLab returns before any label or control is touched, so the check state is then
        ' not stored.
        Lab2 = _vLabIndexes(Lab + 1)
        If Lab2 > Chart.Legend.NumVLab Or Lab2 <= 0 Then
            Exit Sub
        End If
        With Chart.Legend.ValueLabels2(Lab2)
            If Not tempActive Then
                .Show = 0
                GetPanelNC7().Enabled = False
            Else
                .Show = 1
                GetPanelNC7().Enabled = True
            End If
            If .CustomFont = 0 Then
                CheckBoxNC9.Checked = False
            Else
                CheckBoxNC9.Checked = True
            End If
            If .CustomLayout = 0 Then
                CheckBoxNC8.Checked = False
            Else
                CheckBoxNC8.Checked = True
            End If
            If .CustomTitle = 0 Then
                CheckBoxNC3.Checked = False
            Else
                CheckBoxNC3.Checked = True
            End If
            If .CustomWidth = 0 Then
                CheckBoxNC7.Checked = False
            Else
                CheckBoxNC7.Checked = True
            End If
            If .CustomLength = 0 Then
                CheckBoxNC6.Checked = False
            Else
                CheckBoxNC6.Checked = True
            End If
            If .NewColumn = 0 Then
                CheckBoxNC5.Checked = False
            Else
                CheckBoxNC5.Checked = True
            End If
            If .ShowVertSpace = 0 Then
                CheckBoxNC4.Checked = False
            Else
                CheckBoxNC4.Checked = True
            End If
            GetTextBoxNC2().Text = .TxT.Text
            GetTextBoxNC1().Text = .Title.Text
            GetSpinBoxNC3().Value = .Width
            GetSpinBoxNC2().Value = .Length
            GetSpinBoxNC1().Value = .VerticalSpace
        End With
    End Sub
    Private Sub OnSymbolLabelChecked(ByVal d As Object, ByVal e As System.EventArgs)
        Dim tempActive As Boolean
        Dim Lab, Lab2 As Integer
        Lab = GetCheckedListControl28().SelectedIndex
        tempActive = GetCheckedListControl28().GetItemChecked(Lab)
        ' _indexMapC does the same mapping for symbol labels, bounded by NumSLab. Out-of-range
        ' rows exit before StartRedraw.
        Lab2 = _indexMapC(Lab + 1)
        If Lab2 > Chart.Legend.NumSLab Or Lab2 <= 0 Then
            Exit Sub
        End If
        With Chart.Legend.SymbolLabels(Lab2)
            If Not tempActive Then
                .Show = 0
                GetPanelNC10().Enabled = False
            Else
                .Show = 1
                GetPanelNC10().Enabled = True
            End If
            If .CustomFont = 0 Then
                CheckBoxControl26.Checked = False
            Else
                CheckBoxControl26.Checked = True
            End If
            If .CustomLayout = 0 Then
                CheckBoxControl24.Checked = False
            Else
                CheckBoxControl24.Checked = True
            End If
            If .CustomTitle = 0 Then
                CheckBoxControl6.Checked = False
            Else
                CheckBoxControl6.Checked = True
            End If
            If .CustomSize = 0 Then
                CheckBoxControl18.Checked = False
            Else
                CheckBoxControl18.Checked = True
            End If
            GetTextBoxControl20().Text = .TxT.Text
            GetTextBoxControl4().Text = .Title.Text
            ' A SymbolSize of zero or less is replaced by 100 in the model before it is shown, so
            ' the spin box never receives a non-positive size from here. For example, a stored 0
            ' becomes 100 in both.
            If .SymbolSize > 0 Then
                GetSpinBoxControl14().Value = .SymbolSize
            Else
                .SymbolSize = 100
                GetSpinBoxControl14().Value = .SymbolSize
            End If
            If .NewColumn = 0 Then
                CheckBoxControl10.Checked = False
            Else
                CheckBoxControl10.Checked = True
            End If
            If .ShowVertSpace = 0 Then
                CheckBoxControl8.Checked = False
            Else
                CheckBoxControl8.Checked = True
            End If
            GetSpinBoxNC4().Value = .VerticalSpace
            ' ApplyLegendSelection is skipped while _flagA is set, but the redraw below still
            ' runs.
            If Not _flagA Then
                ApplyLegendSelection()
            End If
        End With
        StartRedraw()
    End Sub
    Private Sub OnSymbolRefSelected(ByVal d As Object, ByVal e As System.EventArgs)
        Dim Lab As Integer
        ' Lab is already 1-based here, and the same index selects both the reference position and
        ' its symbol group.
        Lab = GetCheckedListBox100().SelectedIndex + 1
        With Chart.ExtraSymbols.Ref(Lab)
            If .Active = 0 Then
                GetPanel4().Enabled = False
            Else
                GetPanel4().Enabled = True
            End If
            GetTextBox9().Text = .LocationX
            GetTextBox8().Text = .LocationY
            ' The symbol image for this entry's group is drawn into SplitButton22's image.
            PlotFormFactory.DrawSymbolImage(3, Chart.ExtraSymbols.Group(Lab), SplitButton22.Image)
        End With
    End Sub

    Private Sub BuildChartInBackground(ByVal d As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles RenderWorker.DoWork
        ' Argument 0 must hold the chart structure and argument 1 the box-plot structure. Each is
        ' cast and Clone is called, and Render receives the clones rather than the passed objects.
        Dim DTA As BarChartRenderer.BarChartStructure = CType(e.Argument(0), BarChartRenderer.BarChartStructure).Clone()
        Dim DTA2 As LegendDrawing.BoxPlotInStructure = CType(e.Argument(1), LegendDrawing.BoxPlotInStructure).Clone()
        ' The worker is passed to Render through a local and then stored back into RenderWorker.
        Dim Worker As BackgroundWorker = RenderWorker
        BarChartRenderer.Render(DTA2, DTA, Worker)
        RenderWorker = Worker
    End Sub

    Private Sub OnChartBuildCompleted(ByVal d As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles RenderWorker.RunWorkerCompleted
        ' A cancelled render skips both the image load and the _controlCount increment.
        If Not e.Cancelled Then
            ' The metafile is loaded only when the form is loaded and not minimized. _controlCount
            ' still counts every completed render, shown or not.
            If _isLoaded Then
                If Not Me.WindowState = FormWindowState.Minimized Then
                    Dim LogoBox As PictureBox = LogoPictureBox
                    ChartHelpers.LoadImageFile(BoxPlot.SPL.MetaFileName, LogoBox) 'this is at end after gif created
                    LogoPictureBox = CType(LogoBox, PictureBoxNC)
                End If
            End If
            _controlCount += 1
        End If
        ' _valueD is cleared after every completion, including cancelled ones. A _valueE of 1
        ' starts another render at once.
        _valueD = 0
        If _valueE = 1 Then
            StartRedraw()
        End If

        ' While _isLoading2 is set, the metafile is deleted after use whenever IsEmptyName returns
        ' nonzero for its name.
        If _isLoading2 Then
            If PathHelper.IsEmptyName(BoxPlot.SPL.MetaFileName) <> 0 Then
                PathHelper.DeleteFile(BoxPlot.SPL.MetaFileName)
            End If
        End If
    End Sub


    Private Sub ApplyLocalizedCaptions()
        ' Get the label list for the current setting of NumFactors.
        If Chart.NumFactors = 1 Then
            TabPage2.Text = StringTable.ReadString(26756)
            HeadingUnderline32.LabelText = StringTable.ReadString(31207)
            HeadingUnderline05.LabelText = StringTable.ReadString(30546)
            CheckBox036.Text = StringTable.ReadString(31164)
        Else
            TabPage2.Text = StringTable.ReadString(89439)
            HeadingUnderline32.LabelText = StringTable.ReadString(79352)
            HeadingUnderline05.LabelText = StringTable.ReadString(79383)
            CheckBox036.Text = StringTable.ReadString(85256)
        End If
        Label026.Text = StringTable.ReadString(30511)
        Label030.Text = StringTable.ReadString(30708)
        Label03.Text = StringTable.ReadString(30206)
        GetCheckBox032().Text = StringTable.ReadString(29476)

        ' The combo is fetched into a local, filled from the localized string with the stored
        ' GLabSymDisplayType as its selection, and then assigned to ComboBox029.
        Dim Combo As ComboBoxNC = GetComboBox028()
        SetComboSelection(Combo, StringTable.ReadString(60753), Chart.Legend.GLabSymDisplayType)
        ComboBox029 = Combo

        ' BarOrDot picks which localized lists fill the group and symbol color-source combos. A
        ' value other than Bar or Dot leaves both combos unchanged.
        Select Case Chart.BarS.BarOrDot
            Case Enums._BarOrDot.Bar
                Combo = GetComboBox07()
                SetComboSelection(Combo, StringTable.ReadString(89458), Chart.Legend.GLabColorSource)
                ComboBox07 = Combo
                Combo = GetComboBox21()
                SetComboSelection(Combo, StringTable.ReadString(89485), Chart.Legend.SLabColorSource)
                ComboBox21 = Combo
            Case Enums._BarOrDot.Dot
                Combo = GetComboBox07()
                SetComboSelection(Combo, StringTable.ReadString(89536), Chart.Legend.GLabColorSource)
                ComboBox07 = Combo
                Combo = GetComboBox21()
                SetComboSelection(Combo, StringTable.ReadString(60539), Chart.Legend.SLabColorSource)
                ComboBox21 = Combo

        End Select
    End Sub

End Class
End Namespace
