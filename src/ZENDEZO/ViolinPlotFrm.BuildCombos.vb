' Builds and refreshes the violin plot form's option controls from the plot model held in
' _violinPlot. UpdateTickGridStates derives four on/off flags from axis tick, grid and reference
' settings, and uses two of them to enable buttons. CreateSegmentControls gathers the designer's
' per-segment controls into arrays indexed by segment number, wires their events, then calls
' InitLocalPtile to load each segment's stored state. Each Build method clears one checked list,
' refills it from the model with a check per item, and restores a selection. Two of them also
' record in _vLabIndexMap or _sLabIndexMap which model entry each list position stands for.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
   Inherits Form

#Region " Window Variable Declarations "

   'Variables used for axis creation and setup.

#End Region

#Region " Common Window Procedures Window Procedures"

   ''' <summary>
   ''' Derives _rowIndex, _groupIndex, _columnIndex and _segmentIndex as 0/1 flags. Axes 2 and 3
   ''' feed the row flag (major tick, major grid, reference) and the group flag (minor tick, minor
   ''' grid). Axes 0 and 1 feed the column and segment flags the same way. Only the column and
   ''' segment flags drive buttons here.
   ''' </summary>
   Private Sub UpdateTickGridStates()

      ' Reset first so that a flag left at 1 by an earlier call drops back to 0 once every setting
      ' that feeds it has been turned off.
      _rowIndex = 0
      _groupIndex = 0
      _columnIndex = 0
      _segmentIndex = 0

      If _violinPlot.Axis(2).TickMinor.Active <> 0 Then _groupIndex = 1
      If _violinPlot.Axis(3).TickMinor.Active <> 0 Then _groupIndex = 1
      If _violinPlot.Axis(2).GridMinor.Active <> 0 Then _groupIndex = 1
      If _violinPlot.Axis(3).GridMinor.Active <> 0 Then _groupIndex = 1
      If _violinPlot.Axis(0).TickMinor.Active <> 0 Then _segmentIndex = 1
      If _violinPlot.Axis(1).TickMinor.Active <> 0 Then _segmentIndex = 1
      If _violinPlot.Axis(0).GridMinor.Active <> 0 Then _segmentIndex = 1
      If _violinPlot.Axis(1).GridMinor.Active <> 0 Then _segmentIndex = 1

      If _violinPlot.Axis(2).TickMajor.Active <> 0 Then _rowIndex = 1
      If _violinPlot.Axis(2).GridMajor.Active <> 0 Then _rowIndex = 1
      If _violinPlot.Axis(2).Ref.Active <> 0 Then _rowIndex = 1
      If _violinPlot.Axis(3).TickMajor.Active <> 0 Then _rowIndex = 1
      If _violinPlot.Axis(3).GridMajor.Active <> 0 Then _rowIndex = 1
      If _violinPlot.Axis(3).Ref.Active <> 0 Then _rowIndex = 1

      If _violinPlot.Axis(0).TickMajor.Active <> 0 Then _columnIndex = 1
      If _violinPlot.Axis(0).GridMajor.Active <> 0 Then _columnIndex = 1
      If _violinPlot.Axis(0).Ref.Active <> 0 Then _columnIndex = 1
      If _violinPlot.Axis(1).TickMajor.Active <> 0 Then _columnIndex = 1
      If _violinPlot.Axis(1).GridMajor.Active <> 0 Then _columnIndex = 1
      If _violinPlot.Axis(1).Ref.Active = 1 Then _columnIndex = 1

      ' A Scale of 2 on axis 1 overrides the activity tests and clears both column-side flags;
      ' scale 1 and any other value leave them as computed. For example, Axis(0).TickMajor.Active
      ' = 1 gives _columnIndex = 1, but with Axis(1).Scale = 2 it ends at 0 and Button106 is
      ' disabled.
      Select Case _violinPlot.Axis(1).Scale
         Case 1
         Case 2
            _columnIndex = 0
            _segmentIndex = 0
      End Select

      ' Same override for the row-side flags, keyed on axis 2's scale.
      Select Case _violinPlot.Axis(2).Scale
         Case 1
         Case 2
            _rowIndex = 0
            _groupIndex = 0
      End Select

      ' Button106 follows the column flag and Button922 follows the segment flag.
      If _columnIndex = 0 Then
         Button106.Enabled = False
      Else
         Button106.Enabled = True
      End If

      If _segmentIndex = 0 Then
         Button922.Enabled = False
      Else
         Button922.Enabled = True
      End If

   End Sub

   ''' <summary>
   ''' Runs its body only while _isReady is False; this method does not set that flag itself.
   ''' </summary>
   Private Sub CreateSegmentControls()
      If Not _isReady Then

         ' VB array bounds are upper limits, so each array holds NumSegments + 1 slots and slot 0
         ' stays empty, letting segment number i index directly. Slots 1 to 15 are filled by name,
         ' so NumSegments must be at least 15, and the loop below expects a control in every slot
         ' up to NumSegments.
         _checkBoxes = New CheckBoxNC(_violinPlot.PTile.NumSegments) {}
         _checkBoxes(1) = CheckBoxControl11
         _checkBoxes(2) = CheckBox82
         _checkBoxes(3) = CheckBox73
         _checkBoxes(4) = CheckBox64
         _checkBoxes(5) = CheckBox55
         _checkBoxes(6) = CheckBox45
         _checkBoxes(7) = CheckBox34
         _checkBoxes(8) = CheckBox25
         _checkBoxes(9) = CheckBox15
         _checkBoxes(10) = CheckBox85
         _checkBoxes(11) = CheckBox75
         _checkBoxes(12) = CheckBox65
         _checkBoxes(13) = checkBox5
         _checkBoxes(14) = CheckBox42
         _checkBoxes(15) = CheckBox36

         _labels = New LabelNC(_violinPlot.PTile.NumSegments) {}
         _labels(1) = LabelControl132
         _labels(2) = LabelControl22
         _labels(3) = Label75
         _labels(4) = Label62
         _labels(5) = Label57
         _labels(6) = Label43
         _labels(7) = Label3
         _labels(8) = Label2
         _labels(9) = Label17
         _labels(10) = label72
         _labels(11) = Label6
         _labels(12) = Label52
         _labels(13) = Label4
         _labels(14) = Label37
         _labels(15) = Label29

         _segmentLowerSpinBoxes = New SpinBoxNC(_violinPlot.PTile.NumSegments) {}
         _segmentLowerSpinBoxes(1) = SpinBoxControl14
         _segmentLowerSpinBoxes(2) = SpinBoxControl3
         _segmentLowerSpinBoxes(3) = SpinBox152
         _segmentLowerSpinBoxes(4) = SpinBox13
         _segmentLowerSpinBoxes(5) = SpinBox112
         _segmentLowerSpinBoxes(6) = SpinBox9
         _segmentLowerSpinBoxes(7) = SpinBox72
         _segmentLowerSpinBoxes(8) = SpinBox53
         _segmentLowerSpinBoxes(9) = SpinBox35
         _segmentLowerSpinBoxes(10) = SpinBox122
         _segmentLowerSpinBoxes(11) = SpinBox102
         _segmentLowerSpinBoxes(12) = SpinBox82
         _segmentLowerSpinBoxes(13) = SpinBox6
         _segmentLowerSpinBoxes(14) = SpinBox42
         _segmentLowerSpinBoxes(15) = SpinBox23

         _segmentUpperSpinBoxes = New SpinBoxNC(_violinPlot.PTile.NumSegments) {}
         _segmentUpperSpinBoxes(1) = SpinBoxControl16
         _segmentUpperSpinBoxes(2) = SpinBoxControl5
         _segmentUpperSpinBoxes(3) = SpinBox16
         _segmentUpperSpinBoxes(4) = SpinBox142
         _segmentUpperSpinBoxes(5) = SpinBox12
         _segmentUpperSpinBoxes(6) = SpinBox103
         _segmentUpperSpinBoxes(7) = SpinBox8
         _segmentUpperSpinBoxes(8) = SpinBox63
         _segmentUpperSpinBoxes(9) = SpinBox4
         _segmentUpperSpinBoxes(10) = SpinBox2
         _segmentUpperSpinBoxes(11) = SpinBox113
         _segmentUpperSpinBoxes(12) = SpinBox93
         _segmentUpperSpinBoxes(13) = SpinBox7
         _segmentUpperSpinBoxes(14) = SpinBox54
         _segmentUpperSpinBoxes(15) = SpinBox3

         _buttons = New ButtonNC(_violinPlot.PTile.NumSegments) {}
         _buttons(1) = ButtonControl17
         _buttons(2) = ButtonControl6
         _buttons(3) = Button8
         _buttons(4) = Button7
         _buttons(5) = Button63
         _buttons(6) = Button54
         _buttons(7) = Button45
         _buttons(8) = Button34
         _buttons(9) = Button23
         _buttons(10) = Button113
         _buttons(11) = Button85
         _buttons(12) = Button73
         _buttons(13) = Button64
         _buttons(14) = Button52
         _buttons(15) = Button42

         _comboBoxes = New ComboBoxNC(_violinPlot.PTile.NumSegments) {}
         _comboBoxes(1) = ComboBoxControl152
         _comboBoxes(2) = ComboBoxControl42
         _comboBoxes(3) = ComboBox8
         _comboBoxes(4) = ComboBox7
         _comboBoxes(5) = ComboBox63
         _comboBoxes(6) = ComboBox52
         _comboBoxes(7) = ComboBox43
         _comboBoxes(8) = ComboBox33
         _comboBoxes(9) = ComboBox23
         _comboBoxes(10) = ComboBox13
         _comboBoxes(11) = ComboBox6
         _comboBoxes(12) = ComboBox5
         _comboBoxes(13) = ComboBox42
         _comboBoxes(14) = ComboBox3
         _comboBoxes(15) = ComboBox2

         _panels = New PanelNC(_violinPlot.PTile.NumSegments) {}
         _panels(1) = PanelControl12
         _panels(2) = Panel83
         _panels(3) = Panel77
         _panels(4) = Panel67
         _panels(5) = Panel57
         _panels(6) = Panel45
         _panels(7) = Panel37
         _panels(8) = Panel2
         _panels(9) = Panel15
         _panels(10) = Panel10
         _panels(11) = Panel93
         _panels(12) = Panel8
         _panels(13) = Panel74
         _panels(14) = Panel6
         _panels(15) = Panel53

         ' One item list, read from the string table, is shared by every segment's shape combo.
         Dim ShapeCombo_T As String
         ShapeCombo_T = StringTable.ReadString(120341)

         Dim i As Integer
         ' Handlers are attached before InitLocalPtile writes Checked and Value, so those writes
         ' can raise ChkPtile_CheckedChanged and OnSettingValueChanged whenever a value actually
         ' changes. The combo items must also be filled here before InitLocalPtile sets
         ' SelectedIndex from each segment's Shape.
         For i = 1 To _violinPlot.PTile.NumSegments
            AddHandler _checkBoxes(i).CheckedChanged, AddressOf ChkPtile_CheckedChanged
            AddHandler _segmentLowerSpinBoxes(i).ValueChanged, AddressOf OnSettingValueChanged
            AddHandler _segmentUpperSpinBoxes(i).ValueChanged, AddressOf OnSettingValueChanged
            SetComboIndexOnly(_comboBoxes(i), ShapeCombo_T, 0)
            AddHandler _buttons(i).Click, AddressOf BinButt_ClickStyle
         Next i        'ptile options

         'INSTEAD OF DOING A BUNCH OF CODE HERE, WE JUST CALL THIS ONE PROCEDURE THAT DOES IT ALL
         InitLocalPtile()
         UpdateSegmentLabels()
      End If

   End Sub

   ''' <summary>
   ''' Copies each segment's stored state into its row of controls. Active = 0 unchecks the box and
   ''' disables the panel; any other value checks and enables them. Requires the arrays built in
   ''' CreateSegmentControls.
   ''' </summary>
   Private Sub InitLocalPtile()

      Dim ii As Integer
      For ii = 1 To _violinPlot.PTile.NumSegments
         If _violinPlot.PTile.Seg(ii).Active = 0 Then
            _panels(ii).Enabled = False
            _checkBoxes(ii).Checked = False
         Else
            _panels(ii).Enabled = True
            _checkBoxes(ii).Checked = True
         End If

         _segmentLowerSpinBoxes(ii).Value = CDec(_violinPlot.PTile.Seg(ii).UpperBoundary)
         _segmentUpperSpinBoxes(ii).Value = CDec(_violinPlot.PTile.Seg(ii).PercentWidth)
         ' Shape is used directly as the combo position, so it must fall within the shape list
         ' filled in CreateSegmentControls.
         _comboBoxes(ii).SelectedIndex = CInt(_violinPlot.PTile.Seg(ii).Shape)
      Next ii
   End Sub

   ''' <summary>
   ''' Lists every line, active or not, so list position k maps to line k + 1; iSelect is a
   ''' zero-based list position.
   ''' </summary>
   Private Sub BuildLineVLabCombo(ByVal iSelect As Integer)
      GetCheckedList02().Items.Clear()
      For iForje As Integer = 1 To _violinPlot.NumLines
         Dim Add_iB As Boolean
         If _violinPlot.Line(iForje).Active = 0 Then
            Add_iB = False
         Else
            Add_iB = True
         End If
         Dim iCE As Integer = GetCheckedList02().Items.Add(StringTable.ReadString(62018) & iForje.ToString, Add_iB)
      Next iForje

      ' _isUpdating is True only while the selection is applied, so code that reads the flag
      ' during that change can tell it came from this rebuild.
      _isUpdating = True
      GetCheckedList02().SelectedIndex = iSelect
      _isUpdating = False

   End Sub

   Private Sub BuildRefVLabCombo(ByVal iSelect As Integer)
      GetCheckedList01().Items.Clear()

      Dim Add_iB As Boolean = False
      Dim icount As Integer = 0
      ReDim Preserve _vLabIndexMap(_violinPlot.Legend.NumVLab)
      For i As Integer = 1 To _violinPlot.NumLines
         If _violinPlot.Line(i).Active = 1 Then
            icount = icount + 1
            _vLabIndexMap(icount) = i

            'test to see if it is on the legend
            If _violinPlot.Legend.ValueLabels2(i).Show = 0 Then
               Add_iB = False
            Else
               Add_iB = True
            End If


            Dim ICE As Integer = GetCheckedList01().Items.Add(StringTable.ReadString(62018) & i.ToString, Add_iB)
         End If
      Next i

      Dim i2 As Integer
      For i2 = _violinPlot.NumLines + 1 To _violinPlot.Legend.NumVLab
         icount = icount + 1
         _vLabIndexMap(icount) = i2

         'test to see if it is on the legend
         If _violinPlot.Legend.ValueLabels2(i2).Show = 0 Then
            Add_iB = False
         Else
            Add_iB = True
         End If

         Dim ICE As Integer = GetCheckedList01().Items.Add(_violinPlot.Legend.ValueLabels2(i2).RefLineLabel, Add_iB)
      Next i2

      ' The first item is selected whenever the list is not empty.
      If icount > 0 Then
         GetCheckedList01().SelectedIndex = 0
      End If

   End Sub

   ''' <summary>
   ''' Lists every comment, checked when Active is non-zero. The incoming selection is passed
   ''' through SpecialFunctions.CountCombinations together with the last zero-based index before it
   ''' is applied.
   ''' </summary>
   Private Sub BuildCommentCombo(ByVal iSelect As Integer)

      GetCheckedList04().Items.Clear()
      For L As Integer = 1 To _violinPlot.Labs.NumComments
         Dim Add_B As Boolean = _violinPlot.Labs.Comments(L).Active <> 0

         Dim iCE As Integer = GetCheckedList04().Items.Add(_violinPlot.Labs.Comments(L).Text, Add_B)
      Next L

      iSelect = SpecialFunctions.CountCombinations(iSelect, _violinPlot.Labs.NumComments - 1)

      GetCheckedList04().SelectedIndex = iSelect

   End Sub

   ''' <summary>
   ''' The item prefix depends on whether there is exactly one factor.
   ''' </summary>
   Private Sub BuildGroupLabCombo(ByVal iSelect As Integer)

      GetCheckList1().Items.Clear()
      Dim sPrefix As String
      If _violinPlot.NumFactors = 1 Then
         sPrefix = StringTable.ReadString(62041)
      Else
         sPrefix = StringTable.ReadString(83098)
      End If

      ' Items follow GroupOrder. Both the number shown and the GroupLabels entry whose Show sets
      ' the check use the group number at position j, not j itself. With GroupOrder 3, 1, 2, the
      ' first item shows group 3 and its Show value.
      For j As Integer = 1 To _violinPlot.Legend.NumGLab
         Dim sItem As String = sPrefix & _violinPlot.Legend.GroupOrder(j).ToString
         Dim Add_iB As Boolean = True
         If _violinPlot.Legend.GroupLabels(_violinPlot.Legend.GroupOrder(j)).Show = 0 Then
            Add_iB = False
         End If
         Dim iCE As Integer = GetCheckList1().Items.Add(sItem, Add_iB)
      Next j

      If _violinPlot.Legend.NumGLab > 0 Then
         GetCheckList1().SelectedIndex = iSelect
      End If

   End Sub

   ''' <summary>
   ''' Lists every group, each checked from the ExtraSymbols.Ref entry with the same number.
   ''' </summary>
   Private Sub BuildSymbolGroupCombo(ByVal iSelect As Integer)

      GetCheckedList03().Items.Clear()
      Dim iIndex As Integer
      For i As Integer = 1 To _violinPlot.ExtraSymbols.NumGroups
         Dim Add_B As Boolean = _violinPlot.ExtraSymbols.Ref(i).Active <> 0
         Dim iCE As Integer = GetCheckedList03().Items.Add(StringTable.ReadString(62054) & i.ToString, Add_B)
      Next i

      ' iSelect is one-based here; subtracting 1 gives the list position before it passes through
      ' SpecialFunctions.Add.
      iIndex = SpecialFunctions.Add(iSelect - 1, 0)
      GetCheckedList03().SelectedIndex = iIndex

   End Sub

   ''' <summary>
   ''' Lists only active refs, and _sLabIndexMap records which ref each position stands for. iSelect
   ''' is a ref number, not a list position.
   ''' </summary>
   Private Sub BuildSymbolLabCombo(ByVal iSelect As Integer)

      Dim Add_iB As Boolean
      Dim icount As Integer = 0
      GetCheckedListBox01().Items.Clear()
      ReDim Preserve _sLabIndexMap(_violinPlot.ExtraSymbols.NumRefs)
      For i As Integer = 1 To _violinPlot.ExtraSymbols.NumRefs
         If _violinPlot.ExtraSymbols.Ref(i).Active <> 0 Then
            icount = icount + 1
            _sLabIndexMap(icount) = i

            'test to see if it is on the legend
            If _violinPlot.Legend.SymbolLabels(i).Show = 0 Then
               Add_iB = False
            Else
               Add_iB = True
            End If

            Dim iCE As Integer = GetCheckedListBox01().Items.Add(StringTable.ReadString(62054) & i.ToString, Add_iB)
         End If
      Next i

      ' _isFormLoaded is True while the selection is applied and is left False afterwards,
      ' whatever it held before.
      If icount > 0 Then
         _isFormLoaded = True
         Dim iFound As Integer = 0
         ' Searches the map for iSelect. With active refs 2 and 5 the map holds 2, 5, so iSelect =
         ' 5 selects position 1.
         For m As Integer = 1 To icount
            If _sLabIndexMap(m) = iSelect Then
               GetCheckedListBox01().SelectedIndex = m - 1
               iFound = 1
               Exit For
            End If
         Next m

         ' When iSelect is not among the listed refs, the first item is selected, and any
         ' exception from that is caught and ignored.
         If iFound = 0 Then
            Try
               GetCheckedListBox01().SelectedIndex = 0
            Catch ex As Exception
            End Try
         End If
         _isFormLoaded = False
      End If

   End Sub

#End Region

End Class
End Namespace
