' Binds the box-plot form's per-segment controls and fills its checked lists from the _boxPlot
' model. CreateSegmentControls gathers designer controls into parallel arrays indexed by segment
' number, attaches event handlers, then calls LoadSegmentValues and UpdateSegmentLabels so the
' controls show the model's segment settings. Each Load method clears one checked list and re-adds
' one entry per model item, with the check state taken from that item's Active or Show flag, then
' picks a selection from d. LoadLegendLabels and LoadSymbolRefs also fill index maps from list
' position to model index, because they skip inactive items.
Imports Reporting
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Does nothing once _isReady is true. Each array is resized to NumSegments, slot 0 is left
  ''' empty, and the same index in every array refers to the same segment row, so a row's check box,
  ''' spins, combo, button and panel must share that number.
  ''' </summary>
  Private Sub CreateSegmentControls()
    If Not _isReady Then
      Dim i As Integer
      ' ReDim drops any earlier contents, so all six arrays are rebuilt together here.
      ReDim _segmentChecks(_boxPlot.PTile.NumSegments)
      _segmentChecks(1) = CheckBoxControl27
      _segmentChecks(2) = CheckBoxControl16
      _segmentChecks(3) = CheckBoxControl09
      _segmentChecks(4) = CheckBoxControl02
      _segmentChecks(5) = CheckBox7
      _segmentChecks(6) = CheckBox6
      _segmentChecks(7) = CheckBox5
      _segmentChecks(8) = CheckBox4
      _segmentChecks(9) = CheckBox3
      _segmentChecks(10) = CheckBox2
      _segmentChecks(11) = CheckBox1
      _segmentChecks(12) = CheckBoxSlot10
      _segmentChecks(13) = CheckBoxSlot9
      _segmentChecks(14) = CheckBoxSlot8
      _segmentChecks(15) = CheckBoxSlot7
      ReDim _segmentLabels(_boxPlot.PTile.NumSegments)
      _segmentLabels(1) = LabelControl29
      _segmentLabels(2) = LabelControl18
      _segmentLabels(3) = LabelControl11
      _segmentLabels(4) = LabelControl04
      _segmentLabels(5) = Label8
      _segmentLabels(6) = Label7
      _segmentLabels(7) = Label6
      _segmentLabels(8) = Label5
      _segmentLabels(9) = Label4
      _segmentLabels(10) = Label3
      _segmentLabels(11) = Label2
      _segmentLabels(12) = Label1
      _segmentLabels(13) = LabelSlot7
      _segmentLabels(14) = LabelSlot62
      _segmentLabels(15) = LabelSlot52
      ReDim _segmentValueSpins(_boxPlot.PTile.NumSegments)
      _segmentValueSpins(1) = SpinBoxControl30
      _segmentValueSpins(2) = SpinBoxControl19
      _segmentValueSpins(3) = SpinBoxControl12
      _segmentValueSpins(4) = SpinBoxControl05
      _segmentValueSpins(5) = SpinBox15
      _segmentValueSpins(6) = SpinBox13
      _segmentValueSpins(7) = SpinBox11
      _segmentValueSpins(8) = SpinBox9
      _segmentValueSpins(9) = SpinBox7
      _segmentValueSpins(10) = SpinBox5
      _segmentValueSpins(11) = SpinBox3
      _segmentValueSpins(12) = SpinBox1
      _segmentValueSpins(13) = SpinBoxSlot8
      _segmentValueSpins(14) = SpinBoxSlot6
      _segmentValueSpins(15) = SpinBoxSlot4
      ReDim _segmentScaleSpins(_boxPlot.PTile.NumSegments)
      _segmentScaleSpins(1) = SpinBoxControl32
      _segmentScaleSpins(2) = SpinBoxControl21
      _segmentScaleSpins(3) = SpinBoxControl14
      _segmentScaleSpins(4) = SpinBoxControl07
      _segmentScaleSpins(5) = SpinBox16
      _segmentScaleSpins(6) = SpinBox14
      _segmentScaleSpins(7) = SpinBox12
      _segmentScaleSpins(8) = SpinBox10
      _segmentScaleSpins(9) = SpinBox8
      _segmentScaleSpins(10) = SpinBox6
      _segmentScaleSpins(11) = SpinBox4
      _segmentScaleSpins(12) = SpinBox2
      _segmentScaleSpins(13) = SpinBoxSlot9
      _segmentScaleSpins(14) = SpinBoxSlot7
      _segmentScaleSpins(15) = SpinBoxSlot5
      ReDim _segmentButtons(_boxPlot.PTile.NumSegments)
      _segmentButtons(1) = ButtonControl33
      _segmentButtons(2) = ButtonControl22
      _segmentButtons(3) = ButtonControl15
      _segmentButtons(4) = ButtonControl08
      _segmentButtons(5) = ButtonControl01
      _segmentButtons(6) = Button7
      _segmentButtons(7) = Button6
      _segmentButtons(8) = Button5
      _segmentButtons(9) = Button4
      _segmentButtons(10) = Button3
      _segmentButtons(11) = Button2
      _segmentButtons(12) = Button1
      _segmentButtons(13) = ButtonSlot82
      _segmentButtons(14) = ButtonSlot7
      _segmentButtons(15) = ButtonSlot6
      ReDim _segmentCombos(_boxPlot.PTile.NumSegments)
      _segmentCombos(1) = ComboBoxControl31
      _segmentCombos(2) = ComboBoxControl20
      _segmentCombos(3) = ComboBoxControl13
      _segmentCombos(4) = ComboBoxControl06
      _segmentCombos(5) = ComboBox8
      _segmentCombos(6) = ComboBox7
      _segmentCombos(7) = ComboBox6
      _segmentCombos(8) = ComboBox5
      _segmentCombos(9) = ComboBox4
      _segmentCombos(10) = ComboBox3
      _segmentCombos(11) = ComboBox2
      _segmentCombos(12) = ComboBox1
      _segmentCombos(13) = ComboBoxSlot5
      _segmentCombos(14) = ComboBoxSlot4
      _segmentCombos(15) = ComboBoxSlot3
      ReDim _segmentPanels(_boxPlot.PTile.NumSegments)
      _segmentPanels(1) = PanelControl28
      _segmentPanels(2) = PanelControl17
      _segmentPanels(3) = PanelControl102
      _segmentPanels(4) = PanelControl03
      _segmentPanels(5) = Panel8
      _segmentPanels(6) = Panel7
      _segmentPanels(7) = Panel6
      _segmentPanels(8) = Panel5
      _segmentPanels(9) = Panel4
      _segmentPanels(10) = Panel3
      _segmentPanels(11) = Panel2
      _segmentPanels(12) = Panel1
      _segmentPanels(13) = PanelSlot82
      _segmentPanels(14) = PanelSlot7
      _segmentPanels(15) = PanelSlot6
      ' Each combo first gets this string with 0 through SetComboSelectedIndex. LoadSegmentValues
      ' then replaces SelectedIndex with the model's Shape.
      Dim NoneStr As String = StringTable.ReadString(120341)
      For i = 1 To _boxPlot.PTile.NumSegments
        AddHandler _segmentChecks(i).CheckedChanged, AddressOf PGHControl_CheckedChanged
        ' The value spin and the scale spin share one handler, so that handler receives both kinds
        ' of change.
        AddHandler _segmentValueSpins(i).ValueChanged, AddressOf HandleSpinBoxValueChanged
        AddHandler _segmentScaleSpins(i).ValueChanged, AddressOf HandleSpinBoxValueChanged
        SetComboSelectedIndex(_segmentCombos(i), NoneStr, 0)
        AddHandler _segmentButtons(i).Click, AddressOf PGSqueezeButtonClick
      Next i

      ' Handlers are already attached here, so setting Checked and Value during this load can
      ' raise them.
      LoadSegmentValues()
      UpdateSegmentLabels()
    End If
  End Sub

  ''' <summary>
  ''' Active 0 means off and any other value means on, and the row's panel is enabled to match.
  ''' Shape is used directly as a combo item position, so it must fall inside the combo's item
  ''' range.
  ''' </summary>
  Private Sub LoadSegmentValues()
    Dim i As Integer
    For i = 1 To _boxPlot.PTile.NumSegments
      With _boxPlot.PTile.Seg(i)
        If .Active = 0 Then
          _segmentPanels(i).Enabled = False
          _segmentChecks(i).Checked = False
        Else
          _segmentPanels(i).Enabled = True
          _segmentChecks(i).Checked = True
        End If
        _segmentValueSpins(i).Value = .UpperBoundary
        _segmentScaleSpins(i).Value = .PercentWidth
        _segmentCombos(i).SelectedIndex = .Shape
      End With
    Next i
  End Sub

  ''' <summary>
  ''' Adds one item for each line from 1 to NumLines, including inactive ones, so list position p is
  ''' line p + 1. d is a 0-based list position.
  ''' </summary>
  Private Sub LoadLines(ByVal d As Integer)
    GetCheckedList2().Items.Clear()
    Dim i As Integer
    Dim j As Integer
    Dim IsChecked As Boolean
    For i = 1 To _boxPlot.NumLines
      If _boxPlot.Line(i).Active = 0 Then
        IsChecked = False
      Else
        IsChecked = True
      End If
      j = GetCheckedList2().Items.Add(StringTable.ReadString(62018) & i.ToString, IsChecked)
    Next i
    ' _isGridVisible is true only while SelectedIndex is assigned, so any code run by that
    ' assignment sees it set.
    _isGridVisible = True
    GetCheckedList2().SelectedIndex = d
    _isGridVisible = False
  End Sub

  Private Sub LoadLegendLabels(ByVal d As Integer)
    GetCheckedList1().Items.Clear()
    Dim IsChecked As Boolean
    Dim k As Integer = 0
    ReDim Preserve _vLabIndexMap(_boxPlot.Legend.NumVLab)
    Dim i, j, n As Integer
    For i = 1 To _boxPlot.NumLines
      If _boxPlot.Line(i).Active = 1 Then
        k = k + 1
        _vLabIndexMap(k) = i
        If _boxPlot.Legend.ValueLabels2(i).Show = 0 Then
          IsChecked = False
        Else
          IsChecked = True
        End If
        n = GetCheckedList1().Items.Add(StringTable.ReadString(62018) & i.ToString, IsChecked)
      End If
    Next i
    ' Value labels beyond the line count are always listed and use RefLineLabel as their text
    ' instead of a numbered prefix.
    For j = _boxPlot.NumLines + 1 To _boxPlot.Legend.NumVLab
      k = k + 1
      _vLabIndexMap(k) = j
      If _boxPlot.Legend.ValueLabels2(j).Show = 0 Then
        IsChecked = False
      Else
        IsChecked = True
      End If
      n = GetCheckedList1().Items.Add(_boxPlot.Legend.ValueLabels2(j).RefLineLabel, IsChecked)
    Next j
    ' An empty list gets no selection. Otherwise the first entry is selected.
    If k > 0 Then
      GetCheckedList1().SelectedIndex = 0
    End If
  End Sub

  Private Sub LoadComments(ByVal d As Integer)
    GetCheckedList4().Items.Clear()
    Dim i As Integer
    Dim j As Integer
    Dim IsChecked As Boolean
    For i = 1 To _boxPlot.Labs.NumComments
      ' Any non-zero Active value counts as checked.
      IsChecked = _boxPlot.Labs.Comments(i).Active <> 0
      j = GetCheckedList4().Items.Add(_boxPlot.Labs.Comments(i).Text, IsChecked)
    Next i
    ' d is combined with the last valid position, NumComments - 1, through
    ' SpecialFunctions.CountCombinations, and the result becomes the selected position.
    d = SpecialFunctions.CountCombinations(d, _boxPlot.Labs.NumComments - 1)
    GetCheckedList4().SelectedIndex = d
  End Sub

  Private Sub LoadGroups(ByVal d As Integer)
    GetCheckedListBox09().Items.Clear()
    Dim Prefix As String
    ' The item prefix depends on whether exactly one factor is in use.
    If _boxPlot.NumFactors = 1 Then
      Prefix = StringTable.ReadString(62041)
    Else
      Prefix = StringTable.ReadString(83098)
    End If
    Dim IsChecked As Boolean
    Dim ItemText As String
    Dim i As Integer
    Dim j As Integer
    ' Items follow GroupOrder. Both the text and the Show flag come from the group number stored
    ' there. For example, if GroupOrder(1) is 3, the first item names group 3 and is checked from
    ' GroupLabels(3).Show.
    For i = 1 To _boxPlot.Legend.NumGLab
      ItemText = Prefix & _boxPlot.Legend.GroupOrder(i).ToString
      IsChecked = True
      If _boxPlot.Legend.GroupLabels(_boxPlot.Legend.GroupOrder(i)).Show = 0 Then
        IsChecked = False
      End If
      j = GetCheckedListBox09().Items.Add(ItemText, IsChecked)
    Next i
    ' Selection is only set when at least one group label exists.
    If _boxPlot.Legend.NumGLab > 0 Then
      GetCheckedListBox09().SelectedIndex = d
    End If
  End Sub

  Private Sub LoadSymbolGroups(ByVal d As Integer)
    GetCheckedList3().Items.Clear()
    Dim IsChecked As Boolean
    Dim i As Integer
    Dim j As Integer
    i = 1
    ' The loop runs to NumGroups, but each check state is read from Ref(i).Active.
    While i <= _boxPlot.ExtraSymbols.NumGroups
      If _boxPlot.ExtraSymbols.Ref(i).Active = 0 Then
        IsChecked = False
      Else
        IsChecked = True
      End If
      j = GetCheckedList3().Items.Add(StringTable.ReadString(62054) & i.ToString, IsChecked)
      i = i + 1
    End While
    ' Here d is treated as 1-based. d - 1 goes through SpecialFunctions.Add with 0 before it
    ' becomes the 0-based selection.
    j = SpecialFunctions.Add(d - 1, 0)
    GetCheckedList3().SelectedIndex = j
  End Sub

  ''' <summary>
  ''' Only active refs are listed, and _sLabIndexMap(k) holds the ref number shown at list position
  ''' k - 1. d is a ref number, not a list position.
  ''' </summary>
  Private Sub LoadSymbolRefs(ByVal d As Integer)
    Dim i, j, k As Integer
    Dim IsChecked As Boolean
    k = 0
    GetCheckedListBox49().Items.Clear()
    ' ReDim Preserve keeps entries left over from earlier loads, so only slots 1 to k are valid
    ' after this call.
    ReDim Preserve _sLabIndexMap(_boxPlot.ExtraSymbols.NumRefs)
    For i = 1 To _boxPlot.ExtraSymbols.NumRefs
      If _boxPlot.ExtraSymbols.Ref(i).Active <> 0 Then
        k = k + 1
        _sLabIndexMap(k) = i
        If _boxPlot.Legend.SymbolLabels(i).Show = 0 Then
          IsChecked = False
        Else
          IsChecked = True
        End If
        j = GetCheckedListBox49().Items.Add(StringTable.ReadString(62054) & i.ToString, IsChecked)
      End If
    Next i
    If k > 0 Then
      _isOutlierShown = True
      j = 0
      ' Finds the list position of ref d. For example, if the active refs are 2, 5 and 7 and d is
      ' 5, then _sLabIndexMap(2) = 5 and position 1 is selected.
      For i = 1 To k
        If _sLabIndexMap(i) = d Then
          GetCheckedListBox49().SelectedIndex = i - 1
          j = 1
          Exit For
        End If
      Next i
      ' When d is inactive or absent, the selection falls back to the first entry, and any
      ' exception from that assignment is swallowed.
      If j = 0 Then
        Try
          GetCheckedListBox49().SelectedIndex = 0
        Catch
        End Try
      End If
      ' _isOutlierShown is true only while the selection is being set, and only when the list is
      ' non-empty.
      _isOutlierShown = False
    End If
  End Sub

End Class
End Namespace
