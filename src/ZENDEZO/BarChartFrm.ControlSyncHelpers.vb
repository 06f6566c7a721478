' Copies chart settings into the form's controls and, on the pass made while _isLoaded is False,
' attaches each control's change handler, so later calls only refresh values. Most helpers take an
' integer state (0 or non-zero, or an index) and turn it into Checked, Enabled, Visible or
' SelectedIndex on one or two controls. The list fillers map the chart's stored order codes to
' label strings. StartRedraw gates background rendering: _valueD marks a render in progress, and
' _valueE records a redraw asked for while one could not start.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits Form

#Region " EVENTS "

 Private Sub SyncCheckAndEnable(ByRef N1 As CheckBox, ByRef C1 As Control, ByRef C2 As Control, ByRef H1 As Integer)
  ' The handler is attached before Checked is set, so on the loading pass a changed Checked value
  ' raises CheckedChanged into OnChartOptionCheckChanged.
  If _isLoaded = False Then AddHandler N1.CheckedChanged, AddressOf OnChartOptionCheckChanged
  ' H1 = 0 unchecks N1 and disables both controls; any non-zero value, including negatives, checks
  ' and enables them.
  If H1 = 0 Then
   C1.Enabled = False : C2.Enabled = False : N1.Checked = False
  Else
   C1.Enabled = True : C2.Enabled = True : N1.Checked = True
  End If
 End Sub
 Private Sub SyncCheckState(ByRef N1 As CheckBox, ByRef H1 As Integer)
  If _isLoaded = False Then AddHandler N1.CheckedChanged, AddressOf OnChartOptionCheckChanged
  ' Any non-zero H1 counts as checked, so 2 and -1 both give Checked = True.
  If H1 = 0 Then N1.Checked = False Else N1.Checked = True
 End Sub
 Private Sub SyncCheckPair(ByRef N1 As CheckBox, ByRef N2 As CheckBox, ByRef C2 As Control, ByRef H1 As Integer)
  If _isLoaded = False Then
    AddHandler N1.CheckedChanged, AddressOf OnChartOptionCheckChanged : AddHandler N2.CheckedChanged, AddressOf OnChartOptionCheckChanged
  End If
  ' SetCheckBoxesFromState sets both boxes and C2 from the one state value H1.
  PlotRenderer3.SetCheckBoxesFromState(N1, N2, C2, H1)
 End Sub
 Private Sub SyncCheckPairAll(ByRef N1 As CheckBox, ByRef N2 As CheckBox, ByRef C1 As Control, ByRef C2 As Control, ByRef H1 As Integer)
  If _isLoaded = False Then
    AddHandler N1.CheckedChanged, AddressOf OnChartOptionCheckChanged : AddHandler N2.CheckedChanged, AddressOf OnChartOptionCheckChanged
  End If
  ' The same state and checkbox pair are applied twice, once with C1 and once with C2, so both
  ' controls follow H1.
  PlotRenderer3.SetCheckBoxesFromState(N1, N2, C1, H1) : PlotRenderer3.SetCheckBoxesFromState(N1, N2, C2, H1)
 End Sub
 Private Sub SetEnabledFromIndex(ByRef N1 As CheckBox, ByRef C1 As Control, ByRef H1 As Integer)
  If _isLoaded = False Then AddHandler N1.CheckedChanged, AddressOf OnChartOptionCheckChanged
  ' This is the inverse of SyncCheckAndEnable: H1 = 0 enables C1 and unchecks N1, and any other
  ' value disables C1 and checks N1.
  If H1 = 0 Then C1.Enabled = True : N1.Checked = False Else C1.Enabled = False : N1.Checked = True
 End Sub
 Private Sub SetEnabledPairFromIndex(ByRef N1 As CheckBox, ByRef C1 As Control, ByRef C2 As Control, ByRef H1 As Integer)
  If _isLoaded = False Then AddHandler N1.CheckedChanged, AddressOf OnChartOptionCheckChanged
  ' As in SetEnabledFromIndex, a checked box means both controls are disabled.
  If H1 = 0 Then
   C1.Enabled = True : C2.Enabled = True : N1.Checked = False
  Else
   C1.Enabled = False : C2.Enabled = False : N1.Checked = True
  End If
 End Sub
 Private Sub SetComboText(ByRef N1 As ComboBoxNC, ST1 As String, ST2 As String)
  If _isLoaded = False Then AddHandler N1.Leave, AddressOf OnComboChanged : AddHandler N1.SelectedValueChanged, AddressOf OnComboChanged
  ' ST1 is split into the item list first, then Text is set to ST2, so the shown text need not be
  ' one of the items.
  ChartHelpers.FillComboFromDelimited(N1, ST1) : N1.Text = ST2
 End Sub
 Private Sub SetComboSelection(ByRef N1 As ComboBoxNC, S1 As String, L1 As Integer)
  If _isLoaded = False Then AddHandler N1.SelectedIndexChanged, AddressOf OnLegendSettingChanged
  ' L1 must be -1 or a valid index into the items just loaded from S1.
  ChartHelpers.FillComboFromDelimited(N1, S1) : N1.SelectedIndex = L1
 End Sub
 Private Sub SetComboSelectionAndPanel(ByRef N1 As ComboBoxNC, ByRef P1 As Panel, ST1 As String, L1 As Integer)
  If _isLoaded = False Then AddHandler N1.SelectedIndexChanged, AddressOf OnLegendSettingChanged
  ChartHelpers.FillComboFromDelimited(N1, ST1) : N1.SelectedIndex = L1
  ' Only L1 = 1 enables the panel. Example: L1 = 2 loads and selects the third item but leaves P1
  ' disabled.
  Select Case L1
   Case 0 : P1.Enabled = False
   Case 1 : P1.Enabled = True
   Case Else : P1.Enabled = False
  End Select
 End Sub
 Private Sub InitLineGroupButton(ByRef N1 As SplitButton, ByRef C As LegendStructures.LineGroupsStructure)
  If _isLoaded = False Then AddHandler N1.GetWindowReady, AddressOf ResetSymbolSelection : AddHandler N1.ButtonClicked, AddressOf OnLineSettingChanged : AddHandler N1.CustomButtonClicked, AddressOf ChartButton_Click
  ' The preview is drawn whether or not handlers were attached, so repeated calls redraw from the
  ' current structure C.
  PlotRenderer3.DrawLinePreview(0, N1, C)
 End Sub
 Private Sub InitSymbolButton(ByRef N1 As SplitButton, ByRef C As LegendStructures.SymbolStructure)
  If _isLoaded = False Then AddHandler N1.ButtonClicked, AddressOf OnSymbolImageChanged : AddHandler N1.CustomButtonClicked, AddressOf OnSymbolSelectionChanged : AddHandler N1.GetWindowReady, AddressOf ShowSymbolPicker
  ' The symbol image is drawn into the button's existing Image.
  PlotFormFactory.DrawSymbolImage(3, C, N1.Image)
 End Sub
 Private Sub InitializeLegendRadios()
  If _isLoaded = False Then
    ' Every position radio shares OnLegendPositionChecked, so that one handler serves all legend
    ' placements.
    AddHandler GetRadioButton13().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton12().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton11().CheckedChanged, AddressOf OnLegendPositionChecked
    AddHandler GetRadioButton4().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton1().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton21().CheckedChanged, AddressOf OnLegendPositionChecked
    AddHandler GetRadioButton20().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton7().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton3().CheckedChanged, AddressOf OnLegendPositionChecked
    AddHandler GetRadioButton19().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton18().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton17().CheckedChanged, AddressOf OnLegendPositionChecked
    AddHandler GetRadioButton6().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton2().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton16().CheckedChanged, AddressOf OnLegendPositionChecked
    AddHandler GetRadioButton15().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton14().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton5().CheckedChanged, AddressOf OnLegendPositionChecked
    AddHandler GetRadioButton10().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton9().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton8().CheckedChanged, AddressOf OnLegendPositionChecked
    AddHandler GetRadioButton41().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton40().CheckedChanged, AddressOf OnLegendPositionChecked : AddHandler GetRadioButton39().CheckedChanged, AddressOf OnLegendPositionChecked
    AddHandler GetRadioButton38().CheckedChanged, AddressOf OnLegendPositionChecked
  End If
  ' Inside = 0 and Inside = 1 use separate radio sets for the same Position numbers. Example:
  ' Inside = 1 with Position = 12 checks RadioButton18, while Inside = 0 with Position = 12
  ' matches no case.
  Select Case Chart.Legend.Inside
   Case 0
    Select Case Chart.Legend.Position
     Case 0 : GetRadioButton13().Checked = True
     Case 1 : GetRadioButton12().Checked = True
     Case 2 : GetRadioButton11().Checked = True
     Case 3 : GetRadioButton10().Checked = True
     Case 4 : GetRadioButton9().Checked = True
     Case 5 : GetRadioButton8().Checked = True
     Case 6 : GetRadioButton4().Checked = True
     Case 7 : GetRadioButton3().Checked = True
     Case 8 : GetRadioButton2().Checked = True
     Case 9 : GetRadioButton7().Checked = True
     Case 10 : GetRadioButton6().Checked = True
     Case 11 : GetRadioButton5().Checked = True
     Case 13 : GetRadioButton41().Checked = True
     Case 14 : GetRadioButton40().Checked = True
     Case 15 : GetRadioButton39().Checked = True
     Case 16 : GetRadioButton38().Checked = True
     ' Unmapped positions leave every radio as it was, so the previous selection stays shown.
     Case Else
    End Select
   Case 1
    Select Case Chart.Legend.Position
     Case 0 : GetRadioButton1().Checked = True
     Case 1 : GetRadioButton21().Checked = True
     Case 2 : GetRadioButton20().Checked = True
     Case 3 : GetRadioButton16().Checked = True
     Case 4 : GetRadioButton15().Checked = True
     Case 5 : GetRadioButton14().Checked = True
     Case 7 : GetRadioButton19().Checked = True
     Case 12 : GetRadioButton18().Checked = True
     Case 10 : GetRadioButton17().Checked = True
    End Select
   ' Any Inside value other than 0 or 1 changes no radio.
   Case Else
  End Select
 End Sub
 Private Sub SetTextBoxValue(i As Integer, ByRef N1 As TextBoxNC, ST As String)
  If _isLoaded = False Then
   ' Mode 0 reacts only when focus leaves the box, and mode 1 reacts on every edit. Any other mode
   ' attaches nothing.
   Select Case i
    Case 0 : AddHandler N1.Leave, AddressOf OnTextBoxModified
    Case 1 : AddHandler N1.TextChanged, AddressOf OnTextBoxModified
   End Select
  End If
  N1.Text = ST
 End Sub
 ''' <summary>
 ''' IV is an output: 0 when the first item is selected, otherwise 1. No selection (SelectedIndex =
 ''' -1) falls to Case Else, giving IV = 1, with N3 shown and N2 hidden.
 ''' </summary>
 Private Sub SyncVisibilityWithSelection(ByRef N1 As ComboBox, ByRef N2 As ComboBox, ByRef N3 As ComboBox, ByRef IV As Integer)
  Select Case N1.SelectedIndex
   Case 0 : IV = 0 : N2.Visible = True : N3.Visible = False
   Case Else : IV = 1 : N2.Visible = False : N3.Visible = True
  End Select
 End Sub
 Private Sub SyncEnabledWithSelection(ByRef N1 As ComboBox, ByRef N2 As ComboBox, ByRef IV As Integer)
  ' IV = 0 disables N2. Any other index, including -1, gives IV = 1 and enables N2.
  Select Case N1.SelectedIndex
   Case 0 : IV = 0 : N2.Enabled = False
   Case Else : IV = 1 : N2.Enabled = True
  End Select
 End Sub
 Private Sub ApplyAxisScale(i As Integer)
  ' Only i = 1 applies a scale. Any other i skips to UpdateAxisControls.
  Select Case i
   Case 0
   Case 1
    ' Combo index 0 becomes scale 1 and index 1 becomes scale 2, and both axes get the same value.
    Chart.Axis(0).Scale = GetComboBoxNc76().SelectedIndex + 1
    Chart.Axis(1).Scale = GetComboBoxNc76().SelectedIndex + 1
    ' Scale 1 enables the two buttons and disables the panel, and scale 2 does the reverse. Other
    ' scale values leave all three unchanged.
    Select Case Chart.Axis(1).Scale
     Case 1
      panelNc78.Enabled = False : ButtonControl56.Enabled = True : ButtonControl68.Enabled = True
     Case 2
      panelNc78.Enabled = True : ButtonControl56.Enabled = False : ButtonControl68.Enabled = False
    End Select
  End Select
  UpdateAxisControls()
 End Sub
 Private Sub FillOrderList(i As Integer)
  ListBoxNc106.Items.Clear()
  Dim Nr As Integer = Chart.NumOrder
  ' The array's upper bound is NumOrder, so it holds NumOrder + 1 labels, indexed by order code.
  Dim ST(Chart.NumOrder) As String
  ST(0) = StringTable.ReadString(16507) : ST(1) = StringTable.ReadString(8223) : ST(2) = StringTable.ReadString(89958) : ST(3) = StringTable.ReadString(90011) : ST(4) = StringTable.ReadString(90068) : ST(5) = StringTable.ReadString(90099) : ST(6) = StringTable.ReadString(90134)
  ST(7) = StringTable.ReadString(90167) : ST(8) = StringTable.ReadString(90202) : ST(9) = StringTable.ReadString(90241) : ST(10) = StringTable.ReadString(53405) : ST(11) = StringTable.ReadString(90278) : ST(12) = StringTable.ReadString(90307) : ST(13) = StringTable.ReadString(90348)
  ST(14) = StringTable.ReadString(65665) : ST(15) = StringTable.ReadString(26792) : ST(16) = StringTable.ReadString(26815) : ST(17) = StringTable.ReadString(38132) : ST(18) = StringTable.ReadString(24508)
  ' Rows follow Chart.Order rather than label order. Example: if Order(0) = 3, the first row shows
  ' ST(3). Index i is then selected.
  For II As Integer = 0 To Nr : Dim Nc = ListBoxNc106.Items.Add(ST(Chart.Order(II))) : Next II : ListBoxNc106.SelectedIndex = i
 End Sub
 Private Sub FillLegendEntries(i As Integer)
  ListBoxNc96.Items.Clear()
  Dim ST(Chart.Legend.NumEntryOrder) As String
  ' Only label 0 depends on the factor count; labels 1 and 2 are the same in both branches.
  If Chart.NumFactors = 1 Then
   ST(0) = StringTable.ReadString(26756) : ST(1) = StringTable.ReadString(26792) : ST(2) = StringTable.ReadString(26815)
  Else
   ST(0) = StringTable.ReadString(89439) : ST(1) = StringTable.ReadString(26792) : ST(2) = StringTable.ReadString(26815)
  End If
  ' Each row shows the label for the code stored at that position of EntryOrder, and i is then
  ' selected.
  For II As Integer = 0 To Chart.Legend.NumEntryOrder : Dim Nc = ListBoxNc96.Items.Add(ST(Chart.Legend.EntryOrder(II))) : Next II : ListBoxNc96.SelectedIndex = i
 End Sub
 Private Sub DisableFirstOption()
  GetPanelNC7().Enabled = False
 End Sub
 Private Sub ApplyLegendSelection()
  ' Adding 1 makes "no selection" (-1) into 0, which skips the _indexMapC lookup and passes 0 on.
  Dim sm As Integer = GetCheckedListControl28().SelectedIndex + 1
  If sm > 0 Then sm = _indexMapC(sm)
  GetPanelNC10().Enabled = False
  Chart.Legend.NumSLab = Chart.ExtraSymbols.NumRefs
  ' Resizes the label array to NumRefs as its upper bound, keeping existing labels, so NumSLab and
  ' the array stay matched.
  ReDim Preserve Chart.Legend.SymbolLabels(Chart.ExtraSymbols.NumRefs)
  FillSymbolList(sm)
 End Sub
 Private Sub StartRedraw()
  ' No rendering happens before the form has finished loading.
  If Not _isLoaded Then Return
  ' A worker run starts only when no render is marked running and no load is in progress;
  ' otherwise the request is only noted in _valueE.
  If _valueD = 0 And _isLoading = 0 Then
   ' Marked before the worker starts, so a second call cannot start RenderWorker while it is
   ' already running.
   _valueD = 1
   ' Box-plot data is rebuilt only when both flags ask for it, and _columnIndexA is cleared so the
   ' rebuild happens once.
   If BoxPlot.SPL.GraphicsInitType = 1 AndAlso _columnIndexA = 1 Then
    BarChartRenderer.FillBoxPlotData(Chart.AxisLimits, BoxPlot, Chart.PlotType)
    _columnIndexA = 0
   End If
   _valueE = 0
   ' Chart and BoxPlot are passed together as one object array for the worker.
   RenderWorker.RunWorkerAsync(New Object() {Chart, BoxPlot})
  Else
   ' This records that a redraw was asked for but could not start.
   _valueE = 1
  End If
 End Sub
#End Region
End Class
End Namespace
