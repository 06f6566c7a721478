' Loads the plot's settings into the dialog's controls and keeps the enabled state of dependent
' controls in step with them. The list fillers rebuild checked list boxes from the plot's lines,
' legend value labels, comments, extra-symbol groups and symbol refs. Two of them record which
' item number sits at each list position in _vLabIndexMap and _sLabIndexMap. The wiring helpers
' attach change handlers only while _eventsEnabled is False, then copy a stored value or flag into
' the control. Once _eventsEnabled is True, the same calls only refresh values and add no further
' handlers. UpdateAxisOptions derives six tick flags from the axis settings and uses them to
' enable the zoom tick buttons.
Imports RenlevoControls
Imports Reporting
Imports System.Math
Imports System.Convert

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
  Inherits Form

#Region " Variables "

#End Region

#Region " Set controls "

  ''' <summary>
  ''' Recomputes the enabled state of two control groups from the current state of CheckBox01 and
  ''' the Radio02 option, so it has to run again whenever either of them changes.
  ''' </summary>
  Private Sub UpdateControlStates()

    Dim enableOption As Boolean
    ' Enable the dependent controls when the box is unchecked
    Dim enableMain As Boolean = Not CheckBox01.Checked

    Label023.Enabled = enableMain
    GetSpinBox052().Enabled = enableMain
    Label012.Enabled = enableMain

    ' Enable the dependent controls when the option is selected
    enableOption = GetRadio02().Checked
    Label98.Enabled = enableOption
    GetSpinBox032().Enabled = enableOption
    Label053.Enabled = enableOption
    GetSpinBox08().Enabled = enableOption
    Label072.Enabled = enableOption
  End Sub

#End Region

#Region " Zoom Area Tickmarks "

  ''' <summary>
  ''' Axes 2 and 3 share one pair of flags, axes 0 and 1 share another, and axis 4 has its own.
  ''' Every flag is reset to 0 first, so a value left by an earlier call cannot carry over. Each
  ''' check after that can only raise a flag to 1, which makes the result an OR over all the
  ''' settings tested, whatever their order.
  ''' </summary>
  Private Sub UpdateAxisOptions()
    _majorTicksAxis23 = 0
    _minorTicksAxis23 = 0
    _majorTicksAxis01 = 0
    _minorTicksAxis01 = 0
    _majorTicksAxis4 = 0
    _minorTicksAxis4 = 0

    'Determine if there are minor tickmarks in the zoom region
    'Minor ticks can be active when major ticks are inactive

    ' First search for active minor ticks and gridlines on pair of vertical planes
    If SurfacePlot.Axis(3).TickMinor.Active <> 0 Then _minorTicksAxis23 = 1
    ' A single nonzero minor tick or minor grid setting on either axis of the pair is enough to
    ' set the pair's minor flag.
    If SurfacePlot.Axis(2).TickMinor.Active <> 0 Then _minorTicksAxis23 = 1
    If SurfacePlot.Axis(3).GridMinor.Active <> 0 Then _minorTicksAxis23 = 1
    If SurfacePlot.Axis(2).GridMinor.Active <> 0 Then _minorTicksAxis23 = 1

    If SurfacePlot.Axis(0).TickMinor.Active <> 0 Then _minorTicksAxis01 = 1
    If SurfacePlot.Axis(1).TickMinor.Active <> 0 Then _minorTicksAxis01 = 1
    If SurfacePlot.Axis(0).GridMinor.Active <> 0 Then _minorTicksAxis01 = 1
    If SurfacePlot.Axis(1).GridMinor.Active <> 0 Then _minorTicksAxis01 = 1

    ' Axis with index 4
    If SurfacePlot.Axis(4).TickMinor.Active <> 0 Then _minorTicksAxis4 = 1
    If SurfacePlot.Axis(4).GridMinor.Active <> 0 Then _minorTicksAxis4 = 1

    ' Search for active major ticks, grids, ref and reflinelabel in zoom area for bottom and upper planes
    If SurfacePlot.Axis(3).TickMajor.Active <> 0 Then _majorTicksAxis23 = 1
    If SurfacePlot.Axis(3).GridMajor.Active <> 0 Then _majorTicksAxis23 = 1
    If SurfacePlot.Axis(3).Ref.Active <> 0 Then _majorTicksAxis23 = 1

    If SurfacePlot.Axis(2).TickMajor.Active <> 0 Then _majorTicksAxis23 = 1
    If SurfacePlot.Axis(2).GridMajor.Active <> 0 Then _majorTicksAxis23 = 1
    If SurfacePlot.Axis(2).Ref.Active <> 0 Then _majorTicksAxis23 = 1

    If SurfacePlot.Axis(0).TickMajor.Active <> 0 Then _majorTicksAxis01 = 1
    If SurfacePlot.Axis(0).GridMajor.Active <> 0 Then _majorTicksAxis01 = 1
    If SurfacePlot.Axis(0).Ref.Active <> 0 Then _majorTicksAxis01 = 1

    If SurfacePlot.Axis(1).TickMajor.Active <> 0 Then _majorTicksAxis01 = 1
    If SurfacePlot.Axis(1).GridMajor.Active <> 0 Then _majorTicksAxis01 = 1
    If SurfacePlot.Axis(1).Ref.Active <> 0 Then _majorTicksAxis01 = 1

    If SurfacePlot.Axis(4).TickMajor.Active <> 0 Then _majorTicksAxis4 = 1
    If SurfacePlot.Axis(4).GridMajor.Active <> 0 Then _majorTicksAxis4 = 1
    If SurfacePlot.Axis(4).Ref.Active <> 0 Then _majorTicksAxis4 = 1

    ' Look at scaling: with scale type 2 the flags of the axis pair are cleared
    Select Case SurfacePlot.Axis(1).Scale
      ' Scale 1 and any value other than 2 leave the flags as found. Only axis 1's scale decides
      ' the 0/1 pair; the scale of axis 0 is never read.
      Case 1
      Case 2
        _majorTicksAxis01 = 0
        _minorTicksAxis01 = 0
    End Select

    Select Case SurfacePlot.Axis(3).Scale
      ' For the 2/3 pair only axis 3's scale is consulted.
      Case 1
      Case 2
        _majorTicksAxis23 = 0
        _minorTicksAxis23 = 0
    End Select

    Select Case SurfacePlot.Axis(4).Scale
      Case 1
      Case 2
        _majorTicksAxis4 = 0
        _minorTicksAxis4 = 0
    End Select

    ' Set field appearance with regard to flags: if active ticks are not found disable button
    If _majorTicksAxis23 = 0 Then
      ' Example: Axis(2).TickMajor.Active = 1 sets _majorTicksAxis23 to 1, but Axis(3).Scale = 2
      ' clears it again, so ButtonC ends up disabled.
      ButtonC.Enabled = False
    Else
      ButtonC.Enabled = True
    End If

    If _majorTicksAxis01 = 0 Then
      ButtonD.Enabled = False
    Else
      ButtonD.Enabled = True
    End If

    If _majorTicksAxis4 = 0 Then
      VerticalMajorButton.Enabled = False
    Else
      VerticalMajorButton.Enabled = True
    End If

    ' The minor flags drive ButtonG for the 2/3 pair, Button014 for the 0/1 pair and
    ' VerticalMinorButton for axis 4.
    If _minorTicksAxis23 = 0 Then
      ButtonG.Enabled = False
    Else
      ButtonG.Enabled = True
    End If

    If _minorTicksAxis01 = 0 Then
      Button014.Enabled = False
    Else
      Button014.Enabled = True
    End If

    If _minorTicksAxis4 = 0 Then
      VerticalMinorButton.Enabled = False
    Else
      VerticalMinorButton.Enabled = True
    End If

  End Sub

  ''' <summary>
  ''' Adds one item per line, 1 to NumLines, named from string 62018 plus the line number and
  ''' checked when the line's Active is nonzero. index is a zero-based list position and has to lie
  ''' between -1 and NumLines - 1, or the SelectedIndex assignment throws.
  ''' </summary>
  Private Sub PopulateLineList(ByVal index As Integer)
    GetCheckedListBox46().Items.Clear()
    For i As Integer = 1 To SurfacePlot.NumLines
      Dim isChecked As Boolean
      If SurfacePlot.Line(i).Active = 0 Then isChecked = False Else isChecked = True
      GetCheckedListBox46().Items.Add(StringTable.ReadString(62018) & i.ToString, isChecked)
    Next
    ' _isUpdating is True only around the selection change, so any handler that runs during this
    ' assignment sees it set.
    _isUpdating = True
    GetCheckedListBox46().SelectedIndex = index
    _isUpdating = False
  End Sub

  Private Sub PopulateLegendList(ByVal index As Integer)

    Dim isChecked As Boolean
    Dim count As Integer = 0

    GetCheckedListBox45().Items.Clear()
    ReDim Preserve _vLabIndexMap(SurfacePlot.Legend.NumVLab)

    ' Fill with line numbers (and labels from the legend field) of active lines
    For i As Integer = 1 To SurfacePlot.NumLines
      ' Only lines whose Active is exactly 1 are listed, unlike the other fillers, which test for
      ' nonzero.
      If SurfacePlot.Line(i).Active = 1 Then
        count = count + 1
        _vLabIndexMap(count) = i  'Save index
        If SurfacePlot.Legend.ValueLabels2(i).Show = 0 Then isChecked = False Else isChecked = True
        GetCheckedListBox45().Items.Add(StringTable.ReadString(62018) & i.ToString, isChecked)
      End If
    Next

    ' List also the labels of hidden lines in the legend field
    For i As Integer = SurfacePlot.NumLines + 1 To SurfacePlot.Legend.NumVLab
      count = count + 1
      _vLabIndexMap(count) = i
      If SurfacePlot.Legend.ValueLabels2(i).Show = 0 Then isChecked = False Else isChecked = True
      ' Labels beyond the line count have no line number, so the list shows their RefLineLabel
      ' text instead.
      GetCheckedListBox45().Items.Add(SurfacePlot.Legend.ValueLabels2(i).RefLineLabel, isChecked)
    Next

    ' The first item is always selected when the list is not empty; the index argument plays no
    ' part in the selection.
    If count > 0 Then GetCheckedListBox45().SelectedIndex = 0

  End Sub

  ''' <summary>
  ''' Each comment's own text becomes the list item, checked when its Active is nonzero. The
  ''' requested index is passed through SpecialFunctions before it is used as the selection.
  ''' </summary>
  Private Sub PopulateCommentList(ByVal index As Integer)
    GetCheckedListBox48().Items.Clear()
    For i As Integer = 1 To SurfacePlot.Labs.NumComments
      Dim isChecked As Boolean = SurfacePlot.Labs.Comments(i).Active <> 0
      GetCheckedListBox48().Items.Add(SurfacePlot.Labs.Comments(i).Text, isChecked)
    Next
    index = SpecialFunctions.CountCombinations(index, SurfacePlot.Labs.NumComments - 1)      'Make sure index is valid
    GetCheckedListBox48().SelectedIndex = index                                               'Display new comments
  End Sub

  ''' <summary>
  ''' Groups appear as string 62054 plus the group number and are checked when the matching
  ''' ExtraSymbols.Ref entry is active. One is subtracted from index before it reaches
  ''' SpecialFunctions.Add.
  ''' </summary>
  Private Sub PopulateGroupList(ByVal index As Integer)
    GetCheckedListBox47().Items.Clear()
    Dim newIndex As Integer
    For i As Integer = 1 To SurfacePlot.ExtraSymbols.NumGroups         'Repopulate the list
      Dim isChecked As Boolean = SurfacePlot.ExtraSymbols.Ref(i).Active <> 0
      GetCheckedListBox47().Items.Add(StringTable.ReadString(62054) & i.ToString, isChecked)
    Next
    newIndex = SpecialFunctions.Add(index - 1, 0)    'Make sure index is valid
    GetCheckedListBox47().SelectedIndex = newIndex                    'Display new extrasymbols
  End Sub

  ''' <summary>
  ''' Unlike the other fillers, index here is a symbol ref number, not a list position. The search
  ''' below converts it to a position through _sLabIndexMap. When no ref is active the list stays
  ''' empty, no selection is made and _isInitialized is left untouched.
  ''' </summary>
  Private Sub PopulateRefList(ByVal index As Integer)
    Dim isChecked As Boolean
    Dim count As Integer = 0

    GetCheckedListBox44().Items.Clear()

    ReDim Preserve _sLabIndexMap(SurfacePlot.ExtraSymbols.NumRefs)    'Resize the array containing the reference numbers of the active symbol refs

    'Fill with symbol reference numbers of active symbols
    For i As Integer = 1 To SurfacePlot.ExtraSymbols.NumRefs
      If SurfacePlot.ExtraSymbols.Ref(i).Active <> 0 Then
        count = count + 1
        _sLabIndexMap(count) = i      'Save index
        ' Which refs are listed depends on ExtraSymbols.Ref(i).Active, but the check mark comes
        ' from the legend's SymbolLabels(i).Show.
        If SurfacePlot.Legend.SymbolLabels(i).Show = 0 Then
          isChecked = False
        Else
          isChecked = True
        End If
        GetCheckedListBox44().Items.Add(StringTable.ReadString(62054) & i.ToString, isChecked)
      End If
    Next

    If count > 0 Then
      ' _isInitialized is True only while the selection below is made, then reset to False.
      _isInitialized = True
      Dim found As Integer = 0
      For i As Integer = 1 To count
        ' Example: refs 1 to 4 with only 2 and 4 active give the map 2, 4. With index = 4 the
        ' match is at i = 2, so list position 1 is selected.
        If _sLabIndexMap(i) = index Then
          'Select the current reference
          GetCheckedListBox44().SelectedIndex = i - 1
          found = 1
          Exit For
        End If
      Next

      'In case of current index not in the index map, select first available value to avoid crash due to invalid index
      If found = 0 Then
        ' Any exception raised while selecting the first item is caught and ignored.
        Try
          GetCheckedListBox44().SelectedIndex = 0
        Catch
        End Try
      End If
      _isInitialized = False
    End If

  End Sub

  ''' <summary>
  ''' The handler is attached before the value is set, so once wired, a changed value reaches
  ''' OnSettingChanged. Out-of-range values are dropped silently: with Minimum 0 and Maximum 10, a
  ''' value of 12.5 leaves the spin box unchanged.
  ''' </summary>
  Private Sub SetSpinBoxValue(ByRef spinBox As SpinBoxNC, ByVal value As Double)
    If Not _eventsEnabled Then AddHandler spinBox.ValueChanged, AddressOf OnSettingChanged
    If value <= ToDecimal(spinBox.Maximum) And value >= ToDecimal(spinBox.Minimum) Then spinBox.Value = ToDecimal(value)
  End Sub

  ' Set the value of a nud
  Private Sub SetSpinBoxValue(ByRef spinBox As SpinBoxNC, ByVal value As Integer)
    ' Integer arguments resolve to this overload, which assigns the value without the range check
    ' made by the Double overload.
    If Not _eventsEnabled Then AddHandler spinBox.ValueChanged, AddressOf OnSettingChanged
    spinBox.Value = value
  End Sub

#End Region

#Region " Wire controls "

  ''' <summary>
  ''' Only wires HistoryClick to the button; no state is copied into it.
  ''' </summary>
  Private Sub WireButtonClick(ByRef button As Button)
    If Not _eventsEnabled Then
      AddHandler button.Click, AddressOf HistoryClick
    End If
  End Sub

  ''' <summary>
  ''' The handlers are attached only once, but the button image is redrawn from the fill on every
  ''' call.
  ''' </summary>
  Private Sub InitFillSplitButton(ByRef splitButton As SplitButton, ByRef fill As LegendStructures.FillStructure)
    If Not _eventsEnabled Then
      AddHandler splitButton.ButtonClicked, AddressOf HandleColorSelect
      AddHandler splitButton.CustomButtonClicked, AddressOf ColorButtonClick
      AddHandler splitButton.GetWindowReady, AddressOf OnFillColorReset
    End If
    PlotRenderer3.UpdateSplitButtonImage(1, 0, splitButton, fill)
  End Sub

  ''' <summary>
  ''' Same pattern as the fill button, using the gradient handlers and drawing the gradient onto the
  ''' button image.
  ''' </summary>
  Private Sub InitGradientSplitButton(ByRef splitButton As SplitButton, ByRef gradient As LegendStructures.GradientStructure)
    If Not _eventsEnabled Then
      AddHandler splitButton.ButtonClicked, AddressOf OnGradientFillSelected
      AddHandler splitButton.CustomButtonClicked, AddressOf OnGradientPreview
      AddHandler splitButton.GetWindowReady, AddressOf OnGradientReset
    End If
    PlotRenderer3.ApplyGradientToButton(1, 0, splitButton, gradient)
  End Sub

  Private Sub SyncCheckBoxState(ByRef box As CheckBox, ByRef target As Control, ByRef state As Integer)
    If Not _eventsEnabled Then
      AddHandler box.CheckedChanged, AddressOf OnOptionCheckedChanged
    End If
    ' A state of 0 unchecks the box and disables the target, and any nonzero state does the
    ' opposite. The handler is attached first, so when Checked actually changes,
    ' OnOptionCheckedChanged runs during the sync.
    If state = 0 Then
      target.Enabled = False
      box.Checked = False
    Else
      target.Enabled = True
      box.Checked = True
    End If
  End Sub

  Private Sub SyncInverseCheckBoxState(ByRef box As CheckBox, ByRef target As Control, ByRef state As Integer)
    If Not _eventsEnabled Then
      AddHandler box.CheckedChanged, AddressOf OnOptionCheckedChanged
    End If
    ' Inverted rule: a nonzero state checks the box but disables the target.
    If state = 0 Then
      target.Enabled = True
      box.Checked = False
    Else
      target.Enabled = False
      box.Checked = True
    End If
  End Sub

  Private Sub SyncCheckBoxState(ByRef box As CheckBox, ByRef target1 As Control, ByRef target2 As Control, ByRef state As Integer)
    If Not _eventsEnabled Then
      AddHandler box.CheckedChanged, AddressOf OnOptionCheckedChanged
    End If
    ' Same rule as the single-target overload, applied to both targets at once.
    If state = 0 Then
      target1.Enabled = False
      target2.Enabled = False
      box.Checked = False
    Else
      target1.Enabled = True
      target2.Enabled = True
      box.Checked = True
    End If
  End Sub

  Private Sub SyncCheckBoxState(ByRef box As CheckBox, ByRef target1 As Control, ByRef target2 As Control, ByRef target3 As Control, ByRef state As Integer)
    If Not _eventsEnabled Then
      AddHandler box.CheckedChanged, AddressOf OnOptionCheckedChanged
    End If
    ' Same rule again, applied to three targets.
    If state = 0 Then
      target1.Enabled = False
      target2.Enabled = False
      target3.Enabled = False
      box.Checked = False
    Else
      target1.Enabled = True
      target2.Enabled = True
      target3.Enabled = True
      box.Checked = True
    End If
  End Sub

  Private Sub SyncCheckBoxState(ByRef box As CheckBox, ByRef state As Integer)
    If Not _eventsEnabled Then
      AddHandler box.CheckedChanged, AddressOf OnOptionCheckedChanged
    End If
    ' Sets only the check mark, for boxes that have no dependent control.
    If state = 0 Then
      box.Checked = False
    Else
      box.Checked = True
    End If
  End Sub

  Private Sub SyncCheckBoxState(ByRef box1 As CheckBox, ByRef box2 As CheckBox, ByRef target As Control, ByRef state As Integer)
    If Not _eventsEnabled Then
      AddHandler box1.CheckedChanged, AddressOf OnOptionCheckedChanged
      AddHandler box2.CheckedChanged, AddressOf OnOptionCheckedChanged
    End If
    ' How the two boxes and the target are set from state is left to
    ' PlotRenderer3.SetCheckBoxesFromState.
    PlotRenderer3.SetCheckBoxesFromState(box1, box2, target, state)
  End Sub

  Private Sub SyncCheckBoxState(ByRef box1 As CheckBox, ByRef box2 As CheckBox, ByRef target1 As Control, ByRef target2 As Control, ByRef state As Integer)
    If Not _eventsEnabled Then
      AddHandler box1.CheckedChanged, AddressOf OnOptionCheckedChanged
      AddHandler box2.CheckedChanged, AddressOf OnOptionCheckedChanged
    End If
    ' The same state is applied twice, once for each target.
    PlotRenderer3.SetCheckBoxesFromState(box1, box2, target1, state)
    PlotRenderer3.SetCheckBoxesFromState(box1, box2, target2, state)
  End Sub

  Private Sub SyncCheckBoxState(ByRef box1 As CheckBox, ByRef box2 As CheckBox, ByRef target1 As Control, ByRef target2 As Control, ByRef sharedTarget As Control, ByRef state1 As Integer, ByRef state2 As Integer)
    If Not _eventsEnabled Then
      AddHandler box1.CheckedChanged, AddressOf OnOptionCheckedChanged
      AddHandler box2.CheckedChanged, AddressOf OnOptionCheckedChanged
    End If
    ' Each box and its own target follow their own state, and the shared target is then settled
    ' from both states together.
    PlotRenderer3.SetControlFromCheckBox(box1, target1, state1)
    PlotRenderer3.SetControlFromCheckBox(box2, target2, state2)
    PlotRenderer3.SyncCheckBoxesWithFlags(box1, box2, sharedTarget, state1, state2)
  End Sub

  Private Sub SyncCheckBoxState(ByRef box1 As CheckBox, ByRef box2 As CheckBox, ByRef target1 As Control, ByRef target2 As Control, ByRef sharedTarget1 As Control, ByRef sharedTarget2 As Control, ByRef state1 As Integer, ByRef state2 As Integer)
    PlotRenderer3.SetControlFromCheckBox(box1, target1, state1)
    PlotRenderer3.SetControlFromCheckBox(box2, target2, state2)
    ' The shared targets are enabled when either state is nonzero, for example state1 = 0 and
    ' state2 = 4 gives 4. Unlike the other overloads, the handlers are attached only after the
    ' boxes are set, so on the first wiring call, changing Checked here does not reach
    ' OnOptionCheckedChanged.
    If (state1 Or state2) <> 0 Then
      sharedTarget1.Enabled = True
      sharedTarget2.Enabled = True
    Else
      sharedTarget1.Enabled = False
      sharedTarget2.Enabled = False
    End If
    If Not _eventsEnabled Then
      AddHandler box1.CheckedChanged, AddressOf OnOptionCheckedChanged
      AddHandler box2.CheckedChanged, AddressOf OnOptionCheckedChanged
    End If
  End Sub

  Private Sub SetComboText(ByRef combo As ComboBoxNC, ByVal items As String, ByVal text As String)
    If Not _eventsEnabled Then
      ' Leaving the combo and changing its selected value both go to OnComboBoxChanged.
      AddHandler combo.Leave, AddressOf OnComboBoxChanged
      AddHandler combo.SelectedValueChanged, AddressOf OnComboBoxChanged
    End If
    ' The items are filled before Text is assigned, so the text is set against the current item
    ' list.
    ChartHelpers.FillComboFromDelimited(combo, items)
    combo.Text = text
  End Sub

  Private Sub SplitComboTexts(ByRef combo1 As ComboBoxNC, ByRef combo2 As ComboBoxNC, ByVal items As String, ByVal texts As String)
    Dim parts() As String = {StringTable.ReadString(2962)}
    Dim count As Integer
    Dim first, second As String
    ' texts is split on the separator characters from string 78222, and the parts are read from
    ' index 1. A missing first or second part becomes an empty string, and any parts after the
    ' second are ignored. Both combos receive the same item list.
    count = SeriesModule.SplitByAnyChar(texts, StringTable.ReadString(78222), parts)
    If count >= 1 Then
      first = parts(1)
    Else
      first = ""
    End If
    If count >= 2 Then
      second = parts(2)
    Else
      second = ""
    End If
    SetComboText(combo1, items, first)
    SetComboText(combo2, items, second)
  End Sub

  Private Sub SetComboSelectedIndex(ByRef combo As ComboBoxNC, ByVal items As String, ByVal index As Integer)
    If Not _eventsEnabled Then
      ' This helper wires ComboBoxChanged, not OnComboBoxChanged, and index has to be valid for
      ' the refilled list.
      AddHandler combo.SelectedIndexChanged, AddressOf ComboBoxChanged
    End If
    ChartHelpers.FillComboFromDelimited(combo, items)
    combo.SelectedIndex = index
  End Sub

  Private Sub InitLineGroupsSplitButton(ByRef splitButton As SplitButton, ByRef lineGroups As LegendStructures.LineGroupsStructure)
    If Not _eventsEnabled Then
      AddHandler splitButton.GetWindowReady, AddressOf HandleSplitButtonLayout
      AddHandler splitButton.ButtonClicked, AddressOf HandleLineSelection
      AddHandler splitButton.CustomButtonClicked, AddressOf HandleLineStyleClick
    End If
    ' The handlers are attached once, while the line preview is redrawn from lineGroups on every
    ' call.
    PlotRenderer3.DrawLinePreview(0, splitButton, lineGroups)
  End Sub

  Private Sub InitSymbolSplitButton(ByRef splitButton As SplitButton, ByRef symbol As LegendStructures.SymbolStructure)
    If Not _eventsEnabled Then
      AddHandler splitButton.ButtonClicked, AddressOf OnSymbolImageSelected
      AddHandler splitButton.CustomButtonClicked, AddressOf OnSymbolDataChanged
      AddHandler splitButton.GetWindowReady, AddressOf OnSymbolReset
    End If
    ' The symbol image is drawn straight into the button's existing Image on every call.
    PlotFormFactory.DrawSymbolImage(3, symbol, splitButton.Image)
  End Sub

#End Region

End Class
End Namespace
