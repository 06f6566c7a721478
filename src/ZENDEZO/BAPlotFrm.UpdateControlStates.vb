' Keeps the plot options form and the _plot settings object in step in both directions. The fill
' routines rebuild the checked lists from _plot. For the value-label and reference lists, they
' also record in _intArrayC and _intArrayB which setting each visible row stands for, and
' OnCheckBoxChanged later reads those maps to write an edit back to the right entry. The
' SetSpinValue, BindCheckState, SetCombo and Wire routines load a control's value and attach its
' handler only while _initialized is False, so calling them again afterwards refreshes values
' without attaching a second handler. OnCheckBoxChanged ignores events until _initialized is set,
' then stores the new flag and starts a background render.
Namespace ZENDEZO
Partial Class BAPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "


    ''' <summary>
    ''' Derives four on/off flags from the axis settings and uses them to enable four buttons. Each
    ''' flag starts at 0 and becomes 1 when any feature in its group is anything other than Off.
    ''' Later checks only raise a flag, so the order of the If blocks within a group does not
    ''' matter. Example: if axis 2 minor ticks are Off but axis 3 minor grid is On, _plotIndexC
    ''' becomes 1 and buttonNc7 is enabled, unless axis 2 uses a Log scale.
    ''' </summary>
    Private Sub UpdateControlStates()

        _plotIndexA = 0 ' positive if there is a bottom/Top axis
        _plotIndexC = 0 ' positive if there is a bottom/top minor
        _lowerMajorActive = 0 ' positive if there is a left/Right axis
        _lowerMinorActive = 0 ' positive if there is a left/Right minor

        ' Axes 2 and 3 feed _plotIndexA and _plotIndexC. Axes 0 and 1 feed _lowerMajorActive and
        ' _lowerMinorActive.
        If _plot.Axis(2).TickMinor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _plotIndexC = 1
        End If
        If _plot.Axis(3).TickMinor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _plotIndexC = 1
        End If

        If _plot.Axis(2).GridMinor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _plotIndexC = 1
        End If
        If _plot.Axis(3).GridMinor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _plotIndexC = 1
        End If

        ' The minor group for the lower pair counts a minor tick or a minor grid on axis 0 or axis
        ' 1.
        If _plot.Axis(0).TickMinor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _lowerMinorActive = 1
        End If
        If _plot.Axis(1).TickMinor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _lowerMinorActive = 1
        End If

        If _plot.Axis(0).GridMinor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _lowerMinorActive = 1
        End If
        If _plot.Axis(1).GridMinor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _lowerMinorActive = 1
        End If

        ' The major group counts a major tick, a major grid or a reference line on either axis of
        ' the pair.
        If _plot.Axis(2).TickMajor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _plotIndexA = 1
        End If
        If _plot.Axis(2).GridMajor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _plotIndexA = 1
        End If
        If _plot.Axis(2).Ref.Active <> Reporting.PlotPresets.OffOn.Off Then
            _plotIndexA = 1
        End If

        If _plot.Axis(3).TickMajor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _plotIndexA = 1
        End If
        If _plot.Axis(3).GridMajor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _plotIndexA = 1
        End If
        If _plot.Axis(3).Ref.Active <> Reporting.PlotPresets.OffOn.Off Then
            _plotIndexA = 1
        End If

        If _plot.Axis(0).TickMajor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _lowerMajorActive = 1
        End If
        If _plot.Axis(0).GridMajor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _lowerMajorActive = 1
        End If
        If _plot.Axis(0).Ref.Active <> Reporting.PlotPresets.OffOn.Off Then
            _lowerMajorActive = 1
        End If

        If _plot.Axis(1).TickMajor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _lowerMajorActive = 1
        End If
        If _plot.Axis(1).GridMajor.Active <> Reporting.PlotPresets.OffOn.Off Then
            _lowerMajorActive = 1
        End If
        If _plot.Axis(1).Ref.Active = Reporting.PlotPresets.OffOn.On Then
            _lowerMajorActive = 1
        End If

        ' Only the scale of axis 1 is checked for the lower pair. A Log scale clears both lower
        ' flags even if one was raised above; Linear or any other scale leaves them as they are.
        Select Case _plot.Axis(1).Scale
            Case Enums._AxisScale.Linear ' (Linear)
            Case Enums._AxisScale.Log ' (Log)
                _lowerMajorActive = 0
                _lowerMinorActive = 0
        End Select

        ' In the same way, only the scale of axis 2 decides whether _plotIndexA and _plotIndexC
        ' are cleared.
        Select Case _plot.Axis(2).Scale
            Case Enums._AxisScale.Linear ' (Linear)
            Case Enums._AxisScale.Log ' (Log)
                _plotIndexA = 0
                _plotIndexC = 0
        End Select

        ' Each button follows one flag, 0 disabling it and 1 enabling it: ButtonNC3 follows
        ' _plotIndexA, ButtonNC4 _lowerMajorActive, buttonNc7 _plotIndexC and ButtonSlot19
        ' _lowerMinorActive.
        If _plotIndexA = 0 Then
            ButtonNC3.Enabled = False
        Else
            ButtonNC3.Enabled = True
        End If

        If _lowerMajorActive = 0 Then
            ButtonNC4.Enabled = False
        Else
            ButtonNC4.Enabled = True
        End If

        If _plotIndexC = 0 Then
            buttonNc7.Enabled = False
        Else
            buttonNc7.Enabled = True
        End If

        If _lowerMinorActive = 0 Then
            ButtonSlot19.Enabled = False
        Else
            ButtonSlot19.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the line list with one row per plot line, checked unless the line is Off. Row k-1
    ''' shows line k, so rows run from 0 to NumLines-1, and with no lines the list stays empty.
    ''' selectedIndex is a zero-based row and must be -1 or below NumLines, because ListBox rejects
    ''' an index beyond its items.
    ''' </summary>
    Private Sub FillLineList(ByVal selectedIndex As Integer)

        Dim isChecked As Boolean
        Dim lineIndex As Integer

        ' Clearing first lets repeated calls rebuild the list instead of appending duplicate rows.
        GetCheckedListBox5().Items.Clear()

        For lineIndex = 1 To _plot.NumLines
            If _plot.Line(lineIndex).Active = Reporting.PlotPresets.OffOn.Off Then
                isChecked = False
            Else
                isChecked = True
            End If
            ' The row text is a string-table prefix followed by the line number.
            GetCheckedListBox5().Items.Add(Reporting.StringTable.ReadString(62018) & lineIndex.ToString, isChecked)
        Next lineIndex

        ' Setting SelectedIndex raises the list's selection events at once. A handler reached from
        ' that assignment therefore sees _isDirty as True, and it is False again once the
        ' assignment returns.
        _isDirty = True
        GetCheckedListBox5().SelectedIndex = selectedIndex
        _isDirty = False

    End Sub

    ''' <summary>
    ''' Rebuilds the value-label list from two sources: first the active plot lines (1 to NumLines),
    ''' then the extra labels numbered NumLines+1 to Legend.NumVLab. _intArrayC(row+1) records which
    ''' ValueLabels2 entry each zero-based row shows, and OnCheckBoxChanged reads it to edit the
    ''' matching VLab entry.
    ''' </summary>
    Private Sub FillVLabelList(ByVal selectedIndex As Integer)

        Dim isChecked As Boolean
        Dim count As Integer = 0
        Dim lineIndex As Integer
        Dim labelIndex As Integer

        GetCheckedListBox3().Items.Clear()

        ' ReDim Preserve sizes the map to slots 0 through NumVLab and keeps the values already
        ' stored. Rows are stored from slot 1 upward.
        ReDim Preserve _intArrayC(_plot.Legend.NumVLab)

        For lineIndex = 1 To _plot.NumLines
            If _plot.Line(lineIndex).Active = Reporting.PlotPresets.OffOn.On Then
                count = count + 1
                _intArrayC(count) = lineIndex
                If _plot.Legend.ValueLabels2(lineIndex).Show = Reporting.PlotPresets.OffOn.Off Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                GetCheckedListBox3().Items.Add(Reporting.StringTable.ReadString(62018) & lineIndex.ToString, isChecked)
            End If
        Next lineIndex

        ' Labels beyond the plot lines are listed whatever their line state and are captioned with
        ' their RefLineLabel, not a numbered prefix. If NumVLab does not exceed NumLines this loop
        ' does not run.
        For labelIndex = _plot.NumLines + 1 To _plot.Legend.NumVLab
            count = count + 1
            _intArrayC(count) = labelIndex
            If _plot.Legend.ValueLabels2(labelIndex).Show = Reporting.PlotPresets.OffOn.Off Then
                isChecked = False
            Else
                isChecked = True
            End If
            GetCheckedListBox3().Items.Add(_plot.Legend.ValueLabels2(labelIndex).RefLineLabel, isChecked)
        Next labelIndex

        ' A list with no rows is left without a selection; otherwise the first row is selected.
        If count > 0 Then
            GetCheckedListBox3().SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the comment list, using each comment's own text as its row and checking it unless
    ''' that comment is Off.
    ''' </summary>
    Private Sub FillCommentList(ByVal selectedIndex As Integer)

        Dim isChecked As Boolean
        Dim commentIndex As Integer

        GetCheckedListBox7().Items.Clear()

        For commentIndex = 1 To _plot.Labs.NumComments
            isChecked = (_plot.Labs.Comments(commentIndex).Active <> Reporting.PlotPresets.OffOn.Off)
            GetCheckedListBox7().Items.Add(_plot.Labs.Comments(commentIndex).Text, isChecked)
        Next commentIndex

        ' The requested row is passed through SpecialFunctions.CountCombinations together with the
        ' last valid row (NumComments - 1), and the returned value is the one selected.
        selectedIndex = Reporting.SpecialFunctions.CountCombinations(selectedIndex, _plot.Labs.NumComments - 1)
        GetCheckedListBox7().SelectedIndex = selectedIndex

    End Sub

    ''' <summary>
    ''' Lists the legend groups in display order. Row r shows group GroupOrder(r+1), captioned with
    ''' a string-table prefix and that group's number. Example: GroupOrder(1) = 3 makes the first
    ''' row read the prefix plus 3 and take its check from GroupLabels(3). OnCheckBoxChanged maps
    ''' the selected row back through GroupOrder in the same way.
    ''' </summary>
    Private Sub FillGroupList(ByVal selectedIndex As Integer)

        Dim isChecked As Boolean
        Dim label As String

        GetCheckedListBox4().Items.Clear()

        Dim groupIndex As Integer
        For groupIndex = 1 To _plot.Legend.NumGLab
            label = Reporting.StringTable.ReadString(62041) & _plot.Legend.GroupOrder(groupIndex).ToString
            ' The row starts checked and is cleared only when the label is exactly Off, so any
            ' other value counts as shown.
            isChecked = True
            If _plot.Legend.GroupLabels(_plot.Legend.GroupOrder(groupIndex)).Show = Reporting.PlotPresets.OffOn.Off Then isChecked = False
            GetCheckedListBox4().Items.Add(label, isChecked)
        Next groupIndex

        ' The caller's row is applied as given, so it must be -1 or below NumGLab.
        GetCheckedListBox4().SelectedIndex = selectedIndex

    End Sub

    ''' <summary>
    ''' Adds one row per extra-symbol group, checked unless that group's reference entry is Off.
    ''' </summary>
    Private Sub FillRefGroupList(ByVal selectedIndex As Integer)

        Dim isChecked As Boolean
        Dim groupIndex As Integer

        GetCheckedListBox6().Items.Clear()

        For groupIndex = 1 To _plot.ExtraSymbols.NumGroups
            isChecked = (_plot.ExtraSymbols.Ref(groupIndex).Active <> Reporting.PlotPresets.OffOn.Off)
            GetCheckedListBox6().Items.Add(Reporting.StringTable.ReadString(62054) & groupIndex.ToString, isChecked)
        Next groupIndex

        ' The caller's value is lowered by one and passed with 0 through SpecialFunctions.Add
        ' before being used as the zero-based row.
        selectedIndex = Reporting.SpecialFunctions.Add(selectedIndex - 1, 0)
        GetCheckedListBox6().SelectedIndex = selectedIndex

    End Sub

    ''' <summary>
    ''' Rebuilds the reference list with rows only for references that are not Off and records each
    ''' row's reference number in _intArrayB. It then reselects the row for selectedRef, which is a
    ''' reference number, not a row. A row's check comes from the matching legend symbol label, not
    ''' from the reference itself.
    ''' </summary>
    Private Sub FillRefList(ByVal selectedRef As Integer)

        Dim isChecked As Boolean
        Dim count As Integer = 0
        Dim refIndex As Integer

        GetCheckedListBox2().Items.Clear()

        ReDim Preserve _intArrayB(_plot.ExtraSymbols.NumRefs)

        ' Example: with four references and only reference 2 Off, _intArrayB(1..3) = 1, 3, 4. A
        ' selectedRef of 3 is found at position 2, which selects row 1.
        For refIndex = 1 To _plot.ExtraSymbols.NumRefs
            If _plot.ExtraSymbols.Ref(refIndex).Active <> Reporting.PlotPresets.OffOn.Off Then
                count = count + 1
                _intArrayB(count) = refIndex
                If _plot.Legend.SymbolLabels(refIndex).Show = Reporting.PlotPresets.OffOn.Off Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                GetCheckedListBox2().Items.Add(Reporting.StringTable.ReadString(62054) & refIndex.ToString, isChecked)
            End If
        Next refIndex

        If count > 0 Then
            ' _isLoading is held True while the selection is set, so any event raised by that
            ' assignment fires with it raised. When the list is empty, _isLoading is not touched.
            _isLoading = True
            Dim found As Integer = 0
            Dim position As Integer
            ' The map is 1-based while list rows are 0-based, hence position - 1.
            For position = 1 To count
                If _intArrayB(position) = selectedRef Then
                    GetCheckedListBox2().SelectedIndex = position - 1
                    found = 1
                    Exit For
                End If
            Next position
            ' When selectedRef has no row, for example because that reference is Off, the first
            ' row is selected instead. Any exception from that assignment or from handlers it
            ' triggers is swallowed, so the rebuild finishes and _isLoading is reset.
            If found = 0 Then
                Try
                    GetCheckedListBox2().SelectedIndex = 0
                Catch
                End Try
            End If

            _isLoading = False
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Loads a spin box from a Double. Before initialization the ValueChanged handler is attached
    ''' first, so it is in place for any change event the assignment raises; after initialization
    ''' only the value is updated. CDec throws OverflowException for a Double outside the Decimal
    ''' range.
    ''' </summary>
    Private Sub SetSpinValue(ByRef spinBox As RenlevoControls.SpinBoxNC, ByVal value As Double)

        If Not _initialized Then AddHandler spinBox.ValueChanged, AddressOf NumericUpDownValueChanged
        spinBox.Value = CDec(value)

    End Sub

    ''' <summary>
    ''' This Integer overload wires the box the same way and converts with CDec, which cannot
    ''' overflow for an Integer.
    ''' </summary>
    Private Sub SetSpinValue(ByRef spinBox As RenlevoControls.SpinBoxNC, ByVal value As Integer)

        If Not _initialized Then AddHandler spinBox.ValueChanged, AddressOf NumericUpDownValueChanged
        spinBox.Value = CDec(value)

    End Sub

    ''' <summary>
    ''' Attaches ListButtonClick during loading only; once _initialized is set, a call does nothing.
    ''' </summary>
    Private Sub WireButtonClick(ByRef button As System.Windows.Forms.Button)

        If Not _initialized Then AddHandler button.Click, AddressOf ListButtonClick

    End Sub

    ''' <summary>
    ''' Attaches the three split-button events once. It redraws the button's picture from the fill
    ''' settings on every call, so calling it again after a fill change refreshes the image.
    ''' </summary>
    Private Sub WireSplitButtonFill(ByRef button As RenlevoControls.SplitButton, ByRef fill As Reporting.LegendStructures.FillStructure)


        If Not _initialized Then
            AddHandler button.ButtonClicked, AddressOf OnFillColorClick
            AddHandler button.CustomButtonClicked, AddressOf OnFillPickerClick
            AddHandler button.GetWindowReady, AddressOf OnChooseFillClick
        End If
        Reporting.PlotRenderer3.UpdateSplitButtonImage(1, 0, button, fill)

    End Sub

    ''' <summary>
    ''' The BindCheckState overloads share one rule: a state of 0 unchecks the box and disables its
    ''' dependent controls, and any nonzero value checks the box and enables them. The controls are
    ''' switched before Checked is set, so by the time CheckedChanged fires they already match the
    ''' state. This overload has one dependent control.
    ''' </summary>
    Private Sub BindCheckState(ByRef checkBox As System.Windows.Forms.CheckBox, ByRef control1 As System.Windows.Forms.Control, ByRef state As Integer)

        If Not _initialized Then AddHandler checkBox.CheckedChanged, AddressOf OnCheckBoxChanged

        ' Only 0 means off; 1, -1 or any other value shows the box checked.
        If state = 0 Then
            control1.Enabled = False
            checkBox.Checked = False
        Else
            control1.Enabled = True
            checkBox.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Applies the same rule with two dependent controls.
    ''' </summary>
    Private Sub BindCheckState(ByRef checkBox As System.Windows.Forms.CheckBox, ByRef control1 As System.Windows.Forms.Control, ByRef control2 As System.Windows.Forms.Control, ByRef state As Integer)

        If Not _initialized Then AddHandler checkBox.CheckedChanged, AddressOf OnCheckBoxChanged

        If state = 0 Then
            control1.Enabled = False
            control2.Enabled = False
            checkBox.Checked = False
        Else
            control1.Enabled = True
            control2.Enabled = True
            checkBox.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Applies the same rule with three dependent controls.
    ''' </summary>
    Private Sub BindCheckState(ByRef checkBox As System.Windows.Forms.CheckBox, ByRef control1 As System.Windows.Forms.Control, ByRef control2 As System.Windows.Forms.Control, ByRef control3 As System.Windows.Forms.Control, ByRef state As Integer)

        If Not _initialized Then AddHandler checkBox.CheckedChanged, AddressOf OnCheckBoxChanged

        If state = 0 Then
            control1.Enabled = False
            control2.Enabled = False
            control3.Enabled = False
            checkBox.Checked = False
        Else
            control1.Enabled = True
            control2.Enabled = True
            control3.Enabled = True
            checkBox.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Applies the same rule with no dependent controls, so only the box is set.
    ''' </summary>
    Private Sub BindCheckState(ByRef checkBox As System.Windows.Forms.CheckBox, ByRef state As Integer)

        If Not _initialized Then AddHandler checkBox.CheckedChanged, AddressOf OnCheckBoxChanged

        If state = 0 Then
            checkBox.Checked = False
        Else
            checkBox.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Two boxes share one state value. The pair, the control and that state are handed to
    ''' PlotRenderer3.SetCheckBoxesFromState.
    ''' </summary>
    Private Sub BindCheckState(ByRef checkBox1 As System.Windows.Forms.CheckBox, ByRef checkBox2 As System.Windows.Forms.CheckBox, ByRef control1 As System.Windows.Forms.Control, ByRef state As Integer)

        If Not _initialized Then
            AddHandler checkBox1.CheckedChanged, AddressOf OnCheckBoxChanged
            AddHandler checkBox2.CheckedChanged, AddressOf OnCheckBoxChanged
        End If
        Reporting.PlotRenderer3.SetCheckBoxesFromState(checkBox1, checkBox2, control1, state)

        'Two check boxes, one control, one variable
    End Sub

    ''' <summary>
    ''' Works as the overload above but with two controls. The helper is called once per control,
    ''' with the same two boxes and the same state each time.
    ''' </summary>
    Private Sub BindCheckState(ByRef checkBox1 As System.Windows.Forms.CheckBox, ByRef checkBox2 As System.Windows.Forms.CheckBox, ByRef control1 As System.Windows.Forms.Control, ByRef control2 As System.Windows.Forms.Control, ByRef state As Integer)

        If Not _initialized Then
            AddHandler checkBox1.CheckedChanged, AddressOf OnCheckBoxChanged
            AddHandler checkBox2.CheckedChanged, AddressOf OnCheckBoxChanged
        End If
        Reporting.PlotRenderer3.SetCheckBoxesFromState(checkBox1, checkBox2, control1, state)
        Reporting.PlotRenderer3.SetCheckBoxesFromState(checkBox1, checkBox2, control2, state)
        'two checkboxes, two controls, one variable
    End Sub

    ''' <summary>
    ''' Each box is handed with its own control and state to SetControlFromCheckBox. Both states and
    ''' the third control then go together to SyncCheckBoxesWithFlags.
    ''' </summary>
    Private Sub BindCheckState(ByRef checkBox1 As System.Windows.Forms.CheckBox, ByRef checkBox2 As System.Windows.Forms.CheckBox, ByRef control1 As System.Windows.Forms.Control, ByRef control2 As System.Windows.Forms.Control, ByRef control3 As System.Windows.Forms.Control, ByRef state1 As Integer, ByRef state2 As Integer)

        If Not _initialized Then
            AddHandler checkBox1.CheckedChanged, AddressOf OnCheckBoxChanged
            AddHandler checkBox2.CheckedChanged, AddressOf OnCheckBoxChanged
        End If
        Reporting.PlotRenderer3.SetControlFromCheckBox(checkBox1, control1, state1)
        Reporting.PlotRenderer3.SetControlFromCheckBox(checkBox2, control2, state2)
        Reporting.PlotRenderer3.SyncCheckBoxesWithFlags(checkBox1, checkBox2, control3, state1, state2)
        '8/29/06 two checkboxes, three controls, two variables
    End Sub

    ''' <summary>
    ''' Each box drives its own control, and control3 and control4 are enabled when either state is
    ''' nonzero. Unlike the other overloads, the handlers are attached after the values are set, so
    ''' on the first call these changes raise no OnCheckBoxChanged.
    ''' </summary>
    Private Sub BindCheckState(ByRef checkBox1 As System.Windows.Forms.CheckBox, ByRef checkBox2 As System.Windows.Forms.CheckBox, ByRef control1 As System.Windows.Forms.Control, ByRef control2 As System.Windows.Forms.Control, ByRef control3 As System.Windows.Forms.Control, ByRef control4 As System.Windows.Forms.Control, ByRef state1 As Integer, ByRef state2 As Integer)

        Reporting.PlotRenderer3.SetControlFromCheckBox(checkBox1, control1, state1)
        Reporting.PlotRenderer3.SetControlFromCheckBox(checkBox2, control2, state2)
        ' Or on Integers is bitwise, and the result is nonzero exactly when at least one operand
        ' is nonzero. Example: states 0 and 1 give 1, enabling both controls; states 0 and 0 give
        ' 0, disabling both.
        If (state1 Or state2) <> 0 Then
            control3.Enabled = True
            control4.Enabled = True
        Else
            control3.Enabled = False
            control4.Enabled = False
        End If

        If Not _initialized Then
            AddHandler checkBox1.CheckedChanged, AddressOf OnCheckBoxChanged
            AddHandler checkBox2.CheckedChanged, AddressOf OnCheckBoxChanged
        End If
        'Two Check boxes, four controls, 2 variables.

    End Sub

    ''' <summary>
    ''' Fills the combo from a delimited item list, then sets its text. Leave and
    ''' SelectedValueChanged both go to HandleLabelTextChanged, so a change reaches that handler
    ''' whether the user picks an item or types and then leaves the box.
    ''' </summary>
    Private Sub SetComboText(ByRef comboBox As RenlevoControls.ComboBoxNC, ByVal itemList As String, ByVal comboText As String)
        If Not _initialized Then
            AddHandler comboBox.Leave, AddressOf HandleLabelTextChanged
            AddHandler comboBox.SelectedValueChanged, AddressOf HandleLabelTextChanged
        End If

        Reporting.ChartHelpers.FillComboFromDelimited(comboBox, itemList)

        comboBox.Text = comboText

    End Sub

    ''' <summary>
    ''' The items are loaded before the index is set because SelectedIndex must refer to an existing
    ''' item. index must be -1 or below the number of items the list produces, or the assignment
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub SetComboIndex(ByRef comboBox As RenlevoControls.ComboBoxNC, ByVal itemList As String, ByVal index As Integer)

        If Not _initialized Then
            AddHandler comboBox.SelectedIndexChanged, AddressOf OnOptionComboChanged
        End If

        Reporting.ChartHelpers.FillComboFromDelimited(comboBox, itemList)

        comboBox.SelectedIndex = index

    End Sub

    ''' <summary>
    ''' Attaches the three split-button events once and redraws the line preview from the line-group
    ''' settings on every call.
    ''' </summary>
    Private Sub WireLineGroupsButton(ByRef button As RenlevoControls.SplitButton, ByRef lineGroups As Reporting.LegendStructures.LineGroupsStructure)

        If Not _initialized Then
            AddHandler button.GetWindowReady, AddressOf OnResetFillClick
            AddHandler button.ButtonClicked, AddressOf OnSplitButtonSelected
            AddHandler button.CustomButtonClicked, AddressOf OnLineButtonClick
        End If

        Reporting.PlotRenderer3.DrawLinePreview(0, button, lineGroups)

    End Sub

    ''' <summary>
    ''' Follows the same pattern for a symbol button: events are attached once, then the symbol is
    ''' drawn onto the button's current Image on every call.
    ''' </summary>
    Private Sub ApplySymbolImage(ByRef button As RenlevoControls.SplitButton, ByRef symbol As Reporting.LegendStructures.SymbolStructure)

        If Not _initialized Then
            AddHandler button.ButtonClicked, AddressOf OnSymbolImageClick
            AddHandler button.CustomButtonClicked, AddressOf OnSymbolSelected
            AddHandler button.GetWindowReady, AddressOf OnSymbolResetClick
        End If

        Reporting.PlotFormFactory.DrawSymbolImage(3, symbol, button.Image)

    End Sub
    ''' <summary>
    ''' Shared CheckedChanged handler for the option boxes the bind routines wire. Each box writes
    ''' its flag back to the setting it was loaded from (the selected legend entry for the legend
    ''' boxes), enables or disables the controls it was bound with, and the plot is redrawn once.
    ''' </summary>
    Private Sub OnCheckBoxChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' While loading, the bind routines set Checked, which raises this event. Returning here
        ' stops those loads from writing back to _plot or starting a render.
        If Not _initialized Then Exit Sub
        ' Boxes are matched by Name, so each handled box needs a distinct Name. A box whose name
        ' matches no case still triggers the render at the end.
        Select Case CType(sender, System.Windows.Forms.CheckBox).Name
            Case CheckBox32Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox32Alt, SplitButton28, _plot.Line45.Active)
            Case CheckBox38.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox38, Panel34, _plot.Line45FillActive)
            Case CombineGroupsCheckBox.Name
                ' Boxes without a dependent panel store 1 or 0 directly instead of going through
                ' ToggleControlAndFlag.
                _plot.CombineGroups = If(CombineGroupsCheckBox.Checked, 1, 0)
            Case CheckBox06Extra.Name
                _plot.NoInt = If(CheckBox06Extra.Checked, 1, 0)
            Case CheckBox11.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox11, PanelSlot09, _plot.Labs.Title1(2).Active)
            Case CheckBox122.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox122, PanelSlot08, _plot.Labs.Title2(2).Active)
            Case CheckBox14.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox14, PanelSlot07, _plot.Labs.Title1(3).Active)
            Case CheckBox13.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox13, PanelSlot06, _plot.Labs.Title2(3).Active)
            Case CheckBoxNC3.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC3, PanelSlot05, _plot.Labs.Title1(0).Active)
            Case CheckBoxNC4.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC4, PanelSlot04, _plot.Labs.Title2(0).Active)
            Case CheckBoxNC1.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC1, PanelSlot11, _plot.Labs.Title1(1).Active)
            Case CheckBoxNC2.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC2, PanelSlot10, _plot.Labs.Title2(1).Active)
            Case CheckBox222Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox222Alt, Panel153, _plot.Axis(0).Label.Active)
            Case CheckBox21Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox21Alt, PanelNC1, _plot.Axis(1).Label.Active)
            Case CheckBox3.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox3, Panel3, _plot.Axis(2).Label.Active)
            Case CheckBox202.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox202, Panel82, _plot.Axis(3).Label.Active)
            Case CheckBox58.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox58, Panel48, _plot.DataLabel.Active)
            Case CheckBox64.Name
                _plot.DataLabelOverrideColor = If(CheckBox64.Checked, 1, 0)
            Case CheckBox622.Name
                _plot.DataLabelOverrideSize = If(CheckBox622.Checked, 1, 0)
            Case CheckBox25Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox25Alt, Panel23, _plot.Axis(0).Line.Active)
            Case CheckBox24Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox24Alt, PanelNC2, _plot.Axis(1).Line.Active)
            Case CheckBox49.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox49, PanelSlot19, _plot.Axis(2).Line.Active)
            Case CheckBox48.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox48, PanelSlot18, _plot.Axis(3).Line.Active)
            Case CheckBox47.Name
                ' The reference, tick and grid flags stored by these cases are read by
                ' UpdateControlStates. This handler does not call it, so ButtonNC3, ButtonNC4,
                ' buttonNc7 and ButtonSlot19 keep their state until UpdateControlStates runs
                ' again.
                PlotRenderer3.ToggleControlAndFlag(CheckBox47, Panel12, _plot.Axis(0).Ref.Active)
            Case CheckBox46.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox46, PanelNC3, _plot.Axis(1).Ref.Active)
            Case CheckBox51.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox51, PanelNC4, _plot.Axis(2).Ref.Active)
            Case CheckBox50.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox50, Panel2, _plot.Axis(3).Ref.Active)
            Case CheckBox43.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox43, PanelSlot15, _plot.Axis(0).TickMajor.Active)
            Case CheckBox42Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox42Alt, PanelSlot13, _plot.Axis(1).TickMajor.Active)
            Case CheckBox452.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox452, PanelSlot14, _plot.Axis(0).TickMinor.Active)
            Case CheckBox442.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox442, PanelSlot12, _plot.Axis(1).TickMinor.Active)
            Case CheckBox532.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox532, PanelSlot23, _plot.Axis(2).TickMajor.Active)
            Case CheckBox522.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox522, PanelSlot21, _plot.Axis(3).TickMajor.Active)
            Case CheckBox2.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox2, PanelSlot22, _plot.Axis(2).TickMinor.Active)
            Case CheckBox12.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox12, PanelSlot20, _plot.Axis(3).TickMinor.Active)
            Case CheckBoxNc1Extra.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc1Extra, ResetButton2, _plot.Symbols.ShowSymbols)
            Case CheckBox05.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox05, Panel36, _plot.DataLine(0).Active)
            Case CheckBox132.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox132, Panel45, _plot.DataLine(1).Active)
            Case CheckBox06.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox06, Panel27, _plot.DataLine(2).Active)
            Case CheckBox142.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox142, Panel14Alt, _plot.DataLine(3).Active)
            Case CheckBox04.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox04, Panel5, _plot.DataTick(0).Active)
            Case CheckBox35.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox35, Panel83, _plot.DataTick(1).Active)
            Case CheckBox332.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox332, Panel7, _plot.DataTick(2).Active)
            Case CheckBox36.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox36, Panel65, _plot.DataTick(3).Active)
            Case CheckBox25.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox25, Panel11Alt, _plot.DataBar(0).Active)
            Case CheckBox01.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox01, Panel123, _plot.DataBar(1).Active)
            Case CheckBox02.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox02, Panel10Alt, _plot.DataBar(2).Active)
            Case CheckBox03.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox03, Panel93, _plot.DataBar(3).Active)
            Case CheckBox16.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox16, Panel192, _plot.BorderBoxVert.Active)
            Case CheckBox15.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox15, Panel18, _plot.BorderBoxHort.Active)
            Case CheckBox08.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox08, Panel17Alt, _plot.BorderDotVert.Active)
            Case CheckBox07.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox07, Panel16Alt, _plot.BorderDotHort.Active)
            Case CheckBox44.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox44, Panel21, _plot.BorderDTraceVert.Active)
            Case CheckBox53.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox53, Panel202, _plot.BorderDTraceHort.Active)
            Case CheckBox23Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox23Alt, Panel152, _plot.BorderHistoVert.Active)
            Case CheckBox33Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox33Alt, Panel142, _plot.BorderHistoHort.Active)
            Case CheckBox52Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox52Alt, Panel54, _plot.PD.ShowBackgroundFrame)
            Case CheckBox62Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox62Alt, Panel70, _plot.PD.ShowBackgroundFill)
            Case CheckBox68.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox68, Panel642, _plot.PD.ShowInteriorFill)
            Case ShowLegendCheckBoxAlt.Name
                PlotRenderer3.ToggleControlAndFlag(ShowLegendCheckBoxAlt, ToolbarPanel2, _plot.Sun.Active)
            Case CheckBox3Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox3Alt, Panel1, _plot.Legend.Label.Active)
            Case CheckBox26Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox26Alt, Panel25, _plot.Legend.Label2.Active)
            Case CheckBox10.Name
                _plot.Legend.Active = If(CheckBox10.Checked, 1, 0)
            Case CheckBoxFirst.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxFirst, PanelSecond, _plot.Legend.ShowFrame)
            Case CheckBoxSecond.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSecond, PanelThird, _plot.Legend.ShowFill)
            Case CheckBox4Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox4Alt, Panel12Alt, _plot.Legend.ShowGroups)
                ' Two further panels follow the ShowGroups box, in addition to the one passed to
                ' the helper.
                Panel82Alt.Enabled = CheckBox4Alt.Checked
                LeftPanelAlt.Enabled = CheckBox4Alt.Checked
            Case CheckBox1Alt.Name
                ' Legend-entry boxes act on the entry under the current selection of their list.
                ' The zero-based row plus one indexes the map built when that list was filled
                ' (GroupOrder, _intArrayA, _intArrayC or _intArrayB) to get the entry number.
                ' Example: with _intArrayB(1..3) = 1, 3, 4 and row 1 selected, CheckBox34 edits
                ' SLab(3). A row must be selected for the lookup to reach a stored entry.
                _plot.Legend.GLab(_plot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)).NewColumn = If(CheckBox1Alt.Checked, 1, 0)
            Case CheckBox45.Name
                _plot.Legend.TLab(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).NewColumn = If(CheckBox45.Checked, 1, 0)
            Case CheckBox2Alt.Name
                _plot.Legend.VLab(_intArrayC(GetCheckedListBox3().SelectedIndex + 1)).NewColumn = If(CheckBox2Alt.Checked, 1, 0)
            Case CheckBox34.Name
                _plot.Legend.SLab(_intArrayB(GetCheckedListBox2().SelectedIndex + 1)).NewColumn = If(CheckBox34.Checked, 1, 0)
            Case CheckBox5Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox5Alt, Panel3Alt, _plot.Legend.GLab(_plot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)).ShowVertSpace)
            Case CheckBox6.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox6, Panel44, _plot.Legend.TLab(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).ShowVertSpace)
            Case CheckBox72Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox72Alt, Panel55, _plot.Legend.VLab(_intArrayC(GetCheckedListBox3().SelectedIndex + 1)).ShowVertSpace)
            Case CheckBox8.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox8, Panel63, _plot.Legend.SLab(_intArrayB(GetCheckedListBox2().SelectedIndex + 1)).ShowVertSpace)
            Case CheckBox9.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox9, Panel9Alt, _plot.Legend.GLab(_plot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)).CustomTitle)
            Case CheckBox102.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox102, Panel103, _plot.Legend.TLab(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).CustomTitle)
            Case CheckBox11Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox11Alt, Panel113, _plot.Legend.VLab(_intArrayC(GetCheckedListBox3().SelectedIndex + 1)).CustomTitle)
            Case CheckBox13Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox13Alt, Panel125, _plot.Legend.SLab(_intArrayB(GetCheckedListBox2().SelectedIndex + 1)).CustomTitle)
            Case CheckBox18Alt.Name
                _plot.Ex.XIntsOnly = If(CheckBox18Alt.Checked, 1, 0)
            Case CheckBox20Alt.Name
                _plot.Ex.YIntsOnly = If(CheckBox20Alt.Checked, 1, 0)
            Case CheckBox26.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox26, Panel10, _plot.Legend.GLab(_plot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)).CustomFont)
            Case CheckBox15Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox15Alt, Panel11, _plot.Legend.GLab(_plot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)).CustomLabel)
            Case CheckBox32.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox32, Panel9, _plot.Legend.GLab(_plot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)).CustomLayout)
            Case CheckBox14Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox14Alt, Panel43, _plot.Legend.GLab(_plot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)).CustomSize)
            Case CheckBox7.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox7, Panel74, _plot.Legend.TLab(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).ShowByGroups)
            Case CheckBox52.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox52, Panel15, _plot.Legend.TLab(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).CustomFont)
            Case CheckBox42.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox42, Panel14, _plot.Legend.TLab(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).CustomLayout)
            Case CheckBox72.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox72, Panel13, _plot.Legend.TLab(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).CustomWidth)
            Case CheckBox62.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox62, Panel122, _plot.Legend.TLab(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).CustomLength)
            Case CheckBox410.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox410, Panel73, _plot.Legend.VLab(_intArrayC(GetCheckedListBox3().SelectedIndex + 1)).CustomFont)
            Case CheckBox37.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox37, Panel6Alt, _plot.Legend.VLab(_intArrayC(GetCheckedListBox3().SelectedIndex + 1)).CustomLayout)
            Case CheckBox22Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox22Alt, Panel56, _plot.Legend.VLab(_intArrayC(GetCheckedListBox3().SelectedIndex + 1)).CustomWidth)
            Case CheckBox12Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox12Alt, Panel4, _plot.Legend.VLab(_intArrayC(GetCheckedListBox3().SelectedIndex + 1)).CustomLength)
            Case CheckBox63.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox63, Panel13Alt, _plot.Legend.SLab(_intArrayB(GetCheckedListBox2().SelectedIndex + 1)).CustomFont)
            Case CheckBox55.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox55, Panel122Alt, _plot.Legend.SLab(_intArrayB(GetCheckedListBox2().SelectedIndex + 1)).CustomLayout)
            Case CheckBox54.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox54, Panel64, _plot.Legend.SLab(_intArrayB(GetCheckedListBox2().SelectedIndex + 1)).CustomSize)
            Case DiffLineCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(DiffLineCheckBox, Button84, _plot.DiffLine.Active)
            Case LowerLineCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(LowerLineCheckBox, Button90, _plot.LowerLine.Active)
            Case UpperLineCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(UpperLineCheckBox, Button862, _plot.UpperLine.Active)
            Case DiffCILineCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(DiffCILineCheckBox, Button92, _plot.DiffCILine.Active)
            Case LowerCILineCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(LowerCILineCheckBox, Button88, _plot.LowerCILine.Active)
            Case UpperCILineCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(UpperCILineCheckBox, Button822, _plot.UpperCILine.Active)
            Case LimitsFillCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(LimitsFillCheckBox, LimitsFillButton, _plot.LimitsFill.Active)
            Case DiffCIFillCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(DiffCIFillCheckBox, Button96, _plot.DiffCIFill.Active)
            Case LowerCIFillCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(LowerCIFillCheckBox, Button94, _plot.LowerCIFill.Active)
            Case CheckBox100.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox100, Button98, _plot.UpperCIFill.Active)
            Case CheckBox04Extra.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox04Extra, Button04, _plot.RobRegM.Active)
            Case CheckBox05Extra.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox05Extra, Button03, _plot.RobRegQ.Active)
            Case ShowLegendCheckBox2.Name
                PlotRenderer3.ToggleControlAndFlag(ShowLegendCheckBox2, RunButtonAlt, _plot.LinRegXY.Active)
            Case ShowGridCheckBoxAlt.Name
                PlotRenderer3.ToggleControlAndFlag(ShowGridCheckBoxAlt, BrowseButtonAlt, _plot.OrthReg.Active)
            Case ShowGridCheckBox2.Name
                PlotRenderer3.ToggleControlAndFlag(ShowGridCheckBox2, Button12, _plot.RegLine.Active)
            Case CheckBox07Extra.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox07Extra, Panel06, _plot.RegFill.Active)
            Case CheckBox5.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox5, Button11, _plot.ResidLine.Active)
            Case CheckBox4.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox4, Button10, _plot.CLInd.Active)
                ' SpinBox01 is shared by the CLInd line and its fill, so both cases recompute it
                ' after storing their flag. It stays enabled while either flag is nonzero.
                SpinBox01.Enabled = (_plot.CLInd.Active <> 0 Or _plot.CLIndFill.Active <> 0)
            Case CheckBox03Extra.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox03Extra, Button01, _plot.CLIndFill.Active)
                SpinBox01.Enabled = (_plot.CLInd.Active <> 0 Or _plot.CLIndFill.Active <> 0)
            Case EnableCheckBoxAlt.Name
                PlotRenderer3.ToggleControlAndFlag(EnableCheckBoxAlt, CancelButtonAlt, _plot.ConBand.Active)
                ' The same either-active rule keeps SpinBox04 tied to the confidence band line and
                ' its fill.
                SpinBox04.Enabled = (_plot.ConBand.Active <> 0 Or _plot.ConBandFill.Active <> 0)
            Case CheckBox01Extra.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox01Extra, CloseButtonAlt, _plot.ConBandFill.Active)
                SpinBox04.Enabled = (_plot.ConBand.Active <> 0 Or _plot.ConBandFill.Active <> 0)
            Case CheckBox33.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox33, Button9, _plot.CLMean.Active)
                SpinBox03.Enabled = (_plot.CLMean.Active <> 0 Or _plot.CLMeanFill.Active <> 0)
            Case CheckBox02Extra.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox02Extra, Button02, _plot.CLMeanFill.Active)
                SpinBox03.Enabled = (_plot.CLMean.Active <> 0 Or _plot.CLMeanFill.Active <> 0)
            Case ShowAxesCheckBoxAlt.Name
                PlotRenderer3.ToggleControlAndFlag(ShowAxesCheckBoxAlt, StopButtonAlt, _plot.ProbEllipse.Active)
                SpinBox05.Enabled = (_plot.ProbEllipse.Active <> 0 Or _plot.ProbEllipseFill.Active <> 0)
            Case LogScaleCheckBoxAlt.Name
                PlotRenderer3.ToggleControlAndFlag(LogScaleCheckBoxAlt, ApplyButtonAlt, _plot.ProbEllipseFill.Active)
                SpinBox05.Enabled = (_plot.ProbEllipse.Active <> 0 Or _plot.ProbEllipseFill.Active <> 0)
            Case CheckBox22.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox22, Button8, _plot.Poly.Active)
                ' The remaining line and fill pairs (Poly, Loess, MedSmooth, Spline, ConnLine)
                ' share one panel each under the same rule.
                Panel03.Enabled = (_plot.Poly.Active <> 0 Or _plot.PolyFill.Active <> 0)
            Case CheckBox11Extra.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox11Extra, Panel10Extra, _plot.PolyFill.Active)
                Panel03.Enabled = (_plot.Poly.Active <> 0 Or _plot.PolyFill.Active <> 0)
            Case CheckBox1.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox1, Button7, _plot.Loess.Active)
                Panel02.Enabled = (_plot.Loess.Active <> 0 Or _plot.LoessFill.Active <> 0)
            Case CheckBox10Extra.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox10Extra, Panel09, _plot.LoessFill.Active)
                Panel02.Enabled = (_plot.Loess.Active <> 0 Or _plot.LoessFill.Active <> 0)
            Case ShowTrendCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowTrendCheckBox, Button6, _plot.MedSmooth.Active)
                Panel05.Enabled = (_plot.MedSmooth.Active <> 0 Or _plot.MedSmoothFill.Active <> 0)
            Case CheckBox08Extra.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox08Extra, Panel07, _plot.MedSmoothFill.Active)
                Panel05.Enabled = (_plot.MedSmooth.Active <> 0 Or _plot.MedSmoothFill.Active <> 0)
            Case ShowValuesCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowValuesCheckBox, Button52, _plot.Spline.Active)
                Panel04.Enabled = (_plot.Spline.Active <> 0 Or _plot.SplineFill.Active <> 0)
            Case CheckBox09Extra.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox09Extra, Panel08, _plot.SplineFill.Active)
                Panel04.Enabled = (_plot.Spline.Active <> 0 Or _plot.SplineFill.Active <> 0)
            Case ShowLabelsCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowLabelsCheckBox, Button42, _plot.ConnLine.Active)
                Panel20.Enabled = (_plot.ConnLine.Active <> 0 Or _plot.ConnFill.Active <> 0)
            Case CheckBox12Extra.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox12Extra, Panel11Extra, _plot.ConnFill.Active)
                Panel20.Enabled = (_plot.ConnLine.Active <> 0 Or _plot.ConnFill.Active <> 0)
            Case CheckBox10Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox10Alt, Panel124, _plot.MeanLineVert.Active)
            Case CheckBox09.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox09, Panel112, _plot.MeanLineHort.Active)
            Case CheckBox21.Name
                ' Grid boxes for axes 0 and 3 write the axis GridMajor and GridMinor flags. The
                ' other grid boxes write entries 0 and 1 of GridLine1 and GridLine2.
                PlotRenderer3.ToggleControlAndFlag(CheckBox21, PanelSlot17, _plot.Axis(0).GridMajor.Active)
            Case CheckBox23.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox23, PanelSlot16, _plot.Axis(0).GridMinor.Active)
            Case CheckBox222.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox222, PanelSlot29, _plot.GridLine1(1).Active)
            Case CheckBox20.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox20, PanelSlot28, _plot.GridLine2(1).Active)
            Case CheckBox17.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox17, PanelSlot25, _plot.Axis(3).GridMajor.Active)
            Case CheckBox18.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox18, PanelSlot24, _plot.Axis(3).GridMinor.Active)
            Case CheckBox19.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox19, PanelSlot27, _plot.GridLine1(0).Active)
            Case CheckBox24.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox24, PanelSlot30, _plot.GridLine2(0).Active)
        End Select
        ' Runs after every case, including a name that matches none, so each change that gets past
        ' the initialization check requests exactly one render.
        StartBackgroundRender()
    End Sub
End Class
End Namespace
