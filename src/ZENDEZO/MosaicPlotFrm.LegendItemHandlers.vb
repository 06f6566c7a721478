' Event handlers for a mosaic plot editor form. When the user selects or checks an entry in one of
' the lists of group labels, lines, comments, value labels, symbol labels or extra symbols, the
' handler copies that entry's stored settings into the editing controls, and for checkable lists
' writes the checked state back into the settings. List positions are 0-based and the settings
' collections are 1-based, so most lookups add one, and some pass through an order array first.
' Rendering runs on a BackgroundWorker that works on cloned settings, and its completion handler
' loads the resulting metafile into the preview.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
    Inherits Form

    ''' <summary>
    ''' The list row is mapped through GroupOrder, so display order can differ from storage order;
    ''' for example, SelectedIndex 0 reads GroupOrder(1). The checked state is stored in Show as 0
    ''' or 1 and also enables Panel4, so the per-label options can be edited only while the label is
    ''' shown.
    ''' </summary>
    Private Sub OnGroupLegendItemChecked(ByVal sender As System.Object, ByVal e As EventArgs)
        Dim isChecked As Boolean
        Dim index As Integer = MosaicPlot.Legend.GroupOrder(GetCheckedListBox2().SelectedIndex + 1)
        isChecked = GetCheckedListBox2().GetItemChecked(GetCheckedListBox2().SelectedIndex)
        With MosaicPlot.Legend.GroupLabels(index)
            If (isChecked = False) Then
                .Show = 0
                GetPanel4().Enabled = False
            Else
                .Show = 1
                GetPanel4().Enabled = True
            End If
            ' Each Custom flag is an integer, and any nonzero value ticks its check box.
            If (.CustomFont = 0) Then
                CheckBox54.Checked = False
            Else
                CheckBox54.Checked = True
            End If
            If (.CustomLabel = 0) Then
                CheckBox53.Checked = False
            Else
                CheckBox53.Checked = True
            End If
            If (.CustomLayout = 0) Then
                CheckBox55.Checked = False
            Else
                CheckBox55.Checked = True
            End If
            If (.CustomTitle = 0) Then
                CheckBox13.Checked = False
            Else
                CheckBox13.Checked = True
            End If
            If (.CustomSize = 0) Then
                CheckBox12.Checked = False
            Else
                CheckBox12.Checked = True
            End If
            If (.NewColumn = 0) Then
                CheckBox3.Checked = False
            Else
                CheckBox3.Checked = True
            End If
            If (.ShowVertSpace = 0) Then
                CheckBox6.Checked = False
            Else
                CheckBox6.Checked = True
            End If
            GetTextBox46().Text = .TxT.Text
            GetTextBox1().Text = .Title.Text
            GetSpinBox35().Value = .SymbolSize
            GetSpinBox10().Value = .VerticalSpace
        End With
    End Sub

    ''' <summary>
    ''' Lines are not reordered: list row 0 is Line(1). Checking stores Active as 0 or 1 and toggles
    ''' Panel43 in the same way.
    ''' </summary>
    Private Sub OnLineItemChecked(ByVal sender As System.Object, ByVal e As EventArgs)
        Dim isChecked As Boolean
        Dim index As Integer = GetCheckedListBox3().SelectedIndex
        isChecked = GetCheckedListBox3().GetItemChecked(index)
        With MosaicPlot.Line(index + 1)
            If (isChecked = False) Then
                .Active = 0
                GetPanel43().Enabled = False
            Else
                .Active = 1
                GetPanel43().Enabled = True
            End If
            GetTextBox11().Text = .X12
            GetTextBox7().Text = .X22
            GetTextBox9().Text = .Y12
            GetTextBox5().Text = .Y22
            ' The preview is drawn onto the button returned by the getter, and that button is then
            ' assigned back to the SplitButton12 property.
            Dim lineButton As SplitButton = GetSplitButton12()
            PlotRenderer3.DrawLinePreview(0, lineButton, .Line)
            SplitButton12 = lineButton
        End With
        ' Toggling a line also rebuilds the legend items from NumLines - 1, disables the options
        ' panel and requests a redraw, so the change shows at once.
        LoadLegendItems(MosaicPlot.NumLines - 1)
        DisableOptionsPanel()
        RequestPlot()
    End Sub

    Private Sub OnCommentSelectionChanged(ByVal sender As System.Object, ByVal e As EventArgs)
        ' SelectedIndex is -1 when nothing is selected, and the guard skips both the lookup and
        ' the redraw in that case.
        If (GetCheckedListBox5().SelectedIndex > -1) Then
            With MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1)
                If (.Active = 0) Then
                    GetPanel232().Enabled = False
                Else
                    GetPanel232().Enabled = True
                End If
                GetTextBox25().Text = .Text
                ' Location, rotation and shift are arrays indexed by the comment's LayType, so
                ' each layout type keeps its own placement and only the current one is displayed.
                GetTextBox27().Text = .LocationV(.LayType)
                GetTextBox26().Text = .LocationH(.LayType)
                GetSpinBox28().Value = .Rotation(.LayType)
                GetSpinBox30().Value = .ShiftV(.LayType)
                GetSpinBox31().Value = .ShiftH(.LayType)
            End With
            RequestPlot()
        End If
    End Sub

    Private Sub OnVerticalLabelChecked(ByVal sender As System.Object, ByVal e As EventArgs)
        Dim isChecked As Boolean
        Dim index As Integer = GetCheckedListBox1().SelectedIndex
        isChecked = GetCheckedListBox1().GetItemChecked(index)
        ' _rowOrder maps the list row to a ValueLabels2 index. The range check 1..NumVLab silently
        ' ignores rows that map to zero or beyond the label count.
        Dim labIndex As Integer = _rowOrder(index + 1)
        If (labIndex <= MosaicPlot.Legend.NumVLab And labIndex > 0) Then
            With MosaicPlot.Legend.ValueLabels2(labIndex)
                If (isChecked = False) Then
                    .Show = 0
                    GetControlsPanel().Enabled = False
                Else
                    .Show = 1
                    GetControlsPanel().Enabled = True
                End If
                ' Flags are paired with check boxes by this code and not by their names:
                ' CustomFont drives FillCheckBox, CustomLayout BorderCheckBox, CustomTitle
                ' SmoothCheckBox, CustomWidth ShadeCheckBox, CustomLength NormalizeCheckBox,
                ' NewColumn LabelCheckBox and ShowVertSpace OutlineCheckBox.
                If (.CustomFont = 0) Then
                    FillCheckBox.Checked = False
                Else
                    FillCheckBox.Checked = True
                End If
                If (.CustomLayout = 0) Then
                    BorderCheckBox.Checked = False
                Else
                    BorderCheckBox.Checked = True
                End If
                If (.CustomTitle = 0) Then
                    SmoothCheckBox.Checked = False
                Else
                    SmoothCheckBox.Checked = True
                End If
                If (.CustomWidth = 0) Then
                    ShadeCheckBox.Checked = False
                Else
                    ShadeCheckBox.Checked = True
                End If
                If (.CustomLength = 0) Then
                    NormalizeCheckBox.Checked = False
                Else
                    NormalizeCheckBox.Checked = True
                End If
                If (.NewColumn = 0) Then
                    LabelCheckBox.Checked = False
                Else
                    LabelCheckBox.Checked = True
                End If
                If (.ShowVertSpace = 0) Then
                    OutlineCheckBox.Checked = False
                Else
                    OutlineCheckBox.Checked = True
                End If
                GetMinValueTextBox().Text = .TxT.Text
                GetTitleTextBox().Text = .Title.Text
                ' The pairing is crossed here too: Width goes to the gap spin box, Length to the
                ' height spin box and VerticalSpace to the width spin box.
                GetGapSpinBox().Value = .Width
                GetHeightSpinBox().Value = .Length
                GetWidthSpinBox().Value = .VerticalSpace
            End With
        End If
    End Sub

    Private Sub OnSymbolLabelChecked(ByVal sender As System.Object, ByVal e As EventArgs)
        Dim isChecked As Boolean
        Dim index As Integer = GetCheckedListBox28().SelectedIndex
        isChecked = GetCheckedListBox28().GetItemChecked(index)
        ' Symbol labels use _sLabIndexMap and the same 1..NumSLab bounds check as value labels.
        Dim labIndex As Integer = _sLabIndexMap(index + 1)
        If (labIndex <= MosaicPlot.Legend.NumSLab And labIndex > 0) Then
            With MosaicPlot.Legend.SymbolLabels(labIndex)
                If (isChecked = False) Then
                    .Show = 0
                    GetStatusPanel().Enabled = False
                Else
                    .Show = 1
                    GetStatusPanel().Enabled = True
                End If
                If (.CustomFont = 0) Then
                    CheckBox26.Checked = False
                Else
                    CheckBox26.Checked = True
                End If
                If (.CustomLayout = 0) Then
                    CheckBox24.Checked = False
                Else
                    CheckBox24.Checked = True
                End If
                If (.CustomTitle = 0) Then
                    CheckBox63.Checked = False
                Else
                    CheckBox63.Checked = True
                End If
                If (.CustomSize = 0) Then
                    CheckBox182.Checked = False
                Else
                    CheckBox182.Checked = True
                End If
                GetTextBox20().Text = .TxT.Text
                GetTextBox4().Text = .Title.Text
                ' A SymbolSize of zero or less is replaced by 100 in the stored label itself, so
                ' selecting the label repairs the setting as well as displaying it.
                If (.SymbolSize > 0) Then
                    GetSpinBox14().Value = .SymbolSize
                Else
                    .SymbolSize = 100
                    GetSpinBox14().Value = .SymbolSize
                End If
                If (.NewColumn = 0) Then
                    CheckBox10.Checked = False
                Else
                    CheckBox10.Checked = True
                End If
                If (.ShowVertSpace = 0) Then
                    CheckBox8.Checked = False
                Else
                    CheckBox8.Checked = True
                End If
                GetOpacitySpinBox().Value = .VerticalSpace
                ' Legend symbols are refreshed only while _isInitialized is False. A redraw is
                ' requested in every case that passes the bounds check.
                If (_isInitialized = False) Then
                    UpdateLegendSymbols()
                End If
                RequestPlot()
            End With
        End If
    End Sub

    Private Sub OnExtraSymbolSelected(ByVal sender As System.Object, ByVal e As EventArgs)
        ' Unlike the comment handler, this does not check for SelectedIndex -1, and the index is
        ' shared by Ref and Group.
        Dim index As Integer = GetCheckedListBox4().SelectedIndex + 1
        With MosaicPlot.ExtraSymbols.Ref(index)
            If (.Active = 0) Then
                GetPanel34().Enabled = False
            Else
                GetPanel34().Enabled = True
            End If
            GetTextBox39().Text = .LocationX
            GetTextBox37().Text = .LocationY
        End With
        ' The symbol preview is drawn from the entry's Group value into the image of the split
        ' button.
        PlotFormFactory.DrawSymbolImage(3, MosaicPlot.ExtraSymbols.Group(index), GetSplitButton43().Image)
    End Sub

	'******************************************************************************
	' Procedure:			BuildPlotInBackground
	' Purpose:				Do the background thread recalculation
	'******************************************************************************
    Private Sub BuildPlotInBackground(ByVal sender As System.Object, ByVal e As DoWorkEventArgs) Handles Worker.DoWork
        Dim pPF As MosaicPlotting.MosaicPlotStructure
        Dim pPD As MosaicPlotting.MosaicInStructure
        ' The argument is indexed with the plot settings at position 0 and the input structure at
        ' position 1, so the caller must pack them in that order. Both are cloned so that the
        ' worker thread computes from a snapshot while the UI keeps editing the originals.
        pPF = CType(e.Argument(0), MosaicPlotting.MosaicPlotStructure).Clone
        pPD = CType(e.Argument(1), MosaicPlotting.MosaicInStructure).Clone
        Dim worker As BackgroundWorker = GetWorker()
        ' The worker is passed along with the cloned data and then assigned back to the Worker
        ' property.
        MosaicPlotting.DispatchByFactorCount(pPD, pPF, worker)
        Worker = worker
    End Sub


	'******************************************************************************
	' Procedure:			OnPlotCompleted
	' Purpose:				Show the finished plot and remove its temporary file
	'******************************************************************************
    Private Sub OnPlotCompleted(ByVal sender As System.Object, ByVal e As RunWorkerCompletedEventArgs) Handles Worker.RunWorkerCompleted
        Dim Metafilename As String
        ' A cancelled run shows nothing and leaves _controlCount unchanged. A finished run is
        ' loaded into the preview only when events are enabled and the form is not minimized, but
        ' it is counted either way.
        If (e.Cancelled = False) Then
            If (_eventsEnabled = True) Then
                If (Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized) Then
                    Metafilename = InStructure.SPL.MetaFileName
                    Dim preview As PictureBox = GetPictureBox()
                    ' The metafile path is read from the live InStructure rather than from the
                    ' clone used by the worker.
                    ChartHelpers.LoadImageFile(Metafilename, preview)
                    PictureBox = CType(preview, PictureBoxNC)
                End If
            End If
            _controlCount = _controlCount + 1
        End If
        ' _tickCount is reset whether or not the run was cancelled.
        _tickCount = 0
        ' When _legendCount is 1, another plot is requested as soon as this one completes.
        If (_legendCount = 1) Then
            RequestPlot()
        End If
        ' When _isDirty is set, the metafile is deleted after loading, but only when
        ' PathHelper.IsEmptyName returns nonzero for its name.
        If (_isDirty = True) Then
            If (PathHelper.IsEmptyName(InStructure.SPL.MetaFileName) <> 0) Then
                PathHelper.DeleteFile(InStructure.SPL.MetaFileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each combo box is filled from a string-table entry and preselected from the matching legend
    ''' property, then assigned back to a form property.
    ''' </summary>
    Private Sub PopulateComboBoxes()
        Dim comboBox As ComboBoxNC = GetComboBox33()
        Me.BindComboBoxIndex(comboBox, StringTable.ReadString(247301), MosaicPlot.Legend.GLabSymDisplayType)
        ComboBox34 = comboBox
        ' The two color-source combos are bound only for bar plots and are left untouched for
        ' other BarOrDot values.
        If (MosaicPlot.BarS.BarOrDot = Enums._BarOrDot.Bar) Then
            comboBox = GetComboBox13()
            Me.BindComboBoxIndex(comboBox, StringTable.ReadString(247360), MosaicPlot.Legend.GLabColorSource)
            ComboBox12 = comboBox
            comboBox = GetComboBox3()
            Me.BindComboBoxIndex(comboBox, StringTable.ReadString(89485), MosaicPlot.Legend.SLabColorSource)
            ComboBox33 = comboBox
        End If
	End Sub

End Class
End Namespace
