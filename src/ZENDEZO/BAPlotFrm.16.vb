Namespace ZENDEZO
Partial Class BAPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "


    ''' <summary>
    ''' Derives four 0/1 flags from the plot's axis settings and enables one button per flag. A flag
    ''' becomes 1 when any of its tick, grid or ref switches is not Off.
    ''' </summary>
    Private Sub UpdateControlStates()

        _plotIndexA = 0 ' positive if there is a bottom/Top axis
        _plotIndexC = 0 ' positive if there is a bottom/top minor
        _lowerMajorActive = 0 ' positive if there is a left/Right axis
        _lowerMinorActive = 0 ' positive if there is a left/Right minor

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

        ' Log scale on Axis(1) clears both left/right flags even when its ticks, grids or refs are
        ' on. These overrides must stay after all the activity checks, or a later check would set
        ' a flag back to 1.
        Select Case _plot.Axis(1).Scale
            Case Reporting.PlotPresets.AxisScale.Linear ' (Linear)
            Case Reporting.PlotPresets.AxisScale.Log ' (Log)
                _lowerMajorActive = 0
                _lowerMinorActive = 0
        End Select

        ' Log scale on Axis(2) likewise clears both bottom/top flags. Any scale other than Linear
        ' or Log leaves the flags as computed above.
        Select Case _plot.Axis(2).Scale
            Case Reporting.PlotPresets.AxisScale.Linear ' (Linear)
            Case Reporting.PlotPresets.AxisScale.Log ' (Log)
                _plotIndexA = 0
                _plotIndexC = 0
        End Select

        If _plotIndexA = 0 Then
            GetButtonNc3().Enabled = False
        Else
            GetButtonNc3().Enabled = True
        End If

        If _lowerMajorActive = 0 Then
            GetButtonNc4().Enabled = False
        Else
            GetButtonNc4().Enabled = True
        End If

        If _plotIndexC = 0 Then
            GetButtonNc7().Enabled = False
        Else
            GetButtonNc7().Enabled = True
        End If

        If _lowerMinorActive = 0 Then
            GetButtonSlot19().Enabled = False
        Else
            GetButtonSlot19().Enabled = True
        End If

    End Sub

    Private Sub FillLineList(ByVal selectedIndex As Integer)

        Dim isChecked As Boolean
        Dim lineIndex As Integer

        GetCheckedListBox5().Items.Clear()

        ' NumLines of 0 leaves the list empty.
        For lineIndex = 1 To _plot.NumLines
            If _plot.Line(lineIndex).Active = Reporting.PlotPresets.OffOn.Off Then
                isChecked = False
            Else
                isChecked = True
            End If
            GetCheckedListBox5().Items.Add(Reporting.StringTable.ReadString(62018) & lineIndex.ToString, isChecked)
        Next lineIndex

        ' _isDirty is True only while the selection is set and is False again on return.
        _isDirty = True
        ' SelectedIndex must be -1 or below NumLines, otherwise the list box throws
        ' ArgumentOutOfRangeException. List index n shows line n+1.
        GetCheckedListBox5().SelectedIndex = selectedIndex
        _isDirty = False

    End Sub

    Private Sub FillVLabelList(ByVal selectedIndex As Integer)

        Dim isChecked As Boolean
        Dim count As Integer = 0
        Dim lineIndex As Integer
        Dim labelIndex As Integer

        GetCheckedListBox3().Items.Clear()

        ' Slots 1..NumVLab map a list position to a label number, and slot 0 is unused. Every
        ' entry fits only while active lines plus labels beyond NumLines do not exceed NumVLab.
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

        ' Labels after NumLines are always listed, under their RefLineLabel text, whatever the
        ' state of the lines.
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

        ' The first item is selected whatever selectedIndex holds. An empty list keeps no
        ' selection.
        If count > 0 Then
            GetCheckedListBox3().SelectedIndex = 0
        End If

    End Sub

    Private Sub FillCommentList(ByVal selectedIndex As Integer)

        Dim isChecked As Boolean
        Dim commentIndex As Integer

        GetCheckedListBox7().Items.Clear()

        For commentIndex = 1 To _plot.Labs.NumComments
            isChecked = (_plot.Labs.Comments(commentIndex).Active <> Reporting.PlotPresets.OffOn.Off)
            GetCheckedListBox7().Items.Add(_plot.Labs.Comments(commentIndex).Text, isChecked)
        Next commentIndex

        ' The value given to SelectedIndex must be -1 or below NumComments, or the list box throws
        ' ArgumentOutOfRangeException.
        selectedIndex = Reporting.SpecialFunctions.CountCombinations(selectedIndex, _plot.Labs.NumComments - 1)
        GetCheckedListBox7().SelectedIndex = selectedIndex

    End Sub

    Private Sub FillGroupList(ByVal selectedIndex As Integer)

        Dim isChecked As Boolean
        Dim label As String

        GetCheckedListBox4().Items.Clear()

        Dim groupIndex As Integer
        ' Items follow GroupOrder, and each label shows the group number stored there, not the
        ' list position. For example, GroupOrder(1) = 3 puts group 3 first, and GLab(3) decides
        ' its tick.
        For groupIndex = 1 To _plot.Legend.NumGLab
            label = Reporting.StringTable.ReadString(62041) & _plot.Legend.GroupOrder(groupIndex).ToString
            isChecked = True
            If _plot.Legend.GroupLabels(_plot.Legend.GroupOrder(groupIndex)).Show = Reporting.PlotPresets.OffOn.Off Then isChecked = False
            GetCheckedListBox4().Items.Add(label, isChecked)
        Next groupIndex

        GetCheckedListBox4().SelectedIndex = selectedIndex

    End Sub

    Private Sub FillRefGroupList(ByVal selectedIndex As Integer)

        Dim isChecked As Boolean
        Dim groupIndex As Integer

        GetCheckedListBox6().Items.Clear()

        For groupIndex = 1 To _plot.ExtraSymbols.NumGroups
            isChecked = (_plot.ExtraSymbols.Ref(groupIndex).Active <> Reporting.PlotPresets.OffOn.Off)
            GetCheckedListBox6().Items.Add(Reporting.StringTable.ReadString(62054) & groupIndex.ToString, isChecked)
        Next groupIndex

        ' List positions are 0-based, while group numbers start at 1.
        selectedIndex = Reporting.SpecialFunctions.Add(selectedIndex - 1, 0)
        GetCheckedListBox6().SelectedIndex = selectedIndex

    End Sub

    Private Sub FillRefList(ByVal selectedRef As Integer)

        Dim isChecked As Boolean
        Dim count As Integer = 0
        Dim refIndex As Integer

        GetCheckedListBox2().Items.Clear()

        ' Slots 1..NumRefs map a list position to a ref number, and slot 0 is unused. Only refs
        ' that are not Off get a slot.
        ReDim Preserve _intArrayB(_plot.ExtraSymbols.NumRefs)

        ' Example: refs 1-4 with ref 2 Off give _intArrayB(1..3) = 1, 3, 4, so selectedRef 3
        ' selects list index 1.
        For refIndex = 1 To _plot.ExtraSymbols.NumRefs
            If _plot.ExtraSymbols.Ref(refIndex).Active <> Reporting.PlotPresets.OffOn.Off Then
                count = count + 1
                _intArrayB(count) = refIndex
                ' Whether a ref is listed depends on ExtraSymbols.Ref, but its tick comes from
                ' Legend.SLab.
                If _plot.Legend.SymbolLabels(refIndex).Show = Reporting.PlotPresets.OffOn.Off Then
                    isChecked = False
                Else
                    isChecked = True
                End If
                GetCheckedListBox2().Items.Add(Reporting.StringTable.ReadString(62054) & refIndex.ToString, isChecked)
            End If
        Next refIndex

        If count > 0 Then
            ' _isLoading stays True only while the selection is set here.
            _isLoading = True
            Dim found As Integer = 0
            Dim position As Integer
            For position = 1 To count
                If _intArrayB(position) = selectedRef Then
                    GetCheckedListBox2().SelectedIndex = position - 1
                    found = 1
                    Exit For
                End If
            Next position
            ' When selectedRef is not listed, the first item is chosen instead, and any exception
            ' from that assignment is discarded.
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
    ''' The handler is attached before Value is set, so on the first pass a changed value already
    ''' raises NumericUpDownValueChanged. Handlers are added only while _initialized is False, so
    ''' repeated calls do not stack them.
    ''' </summary>
    Private Sub SetSpinValue(ByRef spinBox As RenlevoControls.SpinBoxNC, ByVal value As Double)

        If Not _initialized Then AddHandler spinBox.ValueChanged, AddressOf NumericUpDownValueChanged
        spinBox.Value = CDec(value)

    End Sub

    Private Sub SetSpinValue(ByRef spinBox As RenlevoControls.SpinBoxNC, ByVal value As Integer)

        If Not _initialized Then AddHandler spinBox.ValueChanged, AddressOf NumericUpDownValueChanged
        spinBox.Value = CDec(value)

    End Sub

    Private Sub WireButtonClick(ByRef button As System.Windows.Forms.Button)

        If Not _initialized Then AddHandler button.Click, AddressOf OnButtonClick

    End Sub

    Private Sub WireSplitButtonFill(ByRef button As RenlevoControls.SplitButton, ByRef fill As Reporting.LegendStructures.FillStructure)


        If Not _initialized Then
            AddHandler button.ButtonClicked, AddressOf OnFillColorClick
            AddHandler button.CustomButtonClicked, AddressOf OnFillPickerClick
            AddHandler button.GetWindowReady, AddressOf OnChooseFillClick
        End If
        ' The image is redrawn on every call, while handlers are attached only on the first pass.
        Reporting.PlotRenderer3.UpdateSplitButtonImage(1, 0, button, fill)

    End Sub

    ''' <summary>
    ''' Any nonzero state checks the box and enables the control, and 0 unchecks and disables it.
    ''' The handler is attached first, so changing Checked raises OnCheckBoxChanged.
    ''' </summary>
    Private Sub BindCheckState(ByRef checkBox As System.Windows.Forms.CheckBox, ByRef control1 As System.Windows.Forms.Control, ByRef state As Integer)

        If Not _initialized Then AddHandler checkBox.CheckedChanged, AddressOf OnCheckBoxChanged

        If state = 0 Then
            control1.Enabled = False
            checkBox.Checked = False
        Else
            control1.Enabled = True
            checkBox.Checked = True
        End If

    End Sub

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

    Private Sub BindCheckState(ByRef checkBox As System.Windows.Forms.CheckBox, ByRef state As Integer)

        If Not _initialized Then AddHandler checkBox.CheckedChanged, AddressOf OnCheckBoxChanged

        If state = 0 Then
            checkBox.Checked = False
        Else
            checkBox.Checked = True
        End If

    End Sub

    Private Sub BindCheckState(ByRef checkBox1 As System.Windows.Forms.CheckBox, ByRef checkBox2 As System.Windows.Forms.CheckBox, ByRef control1 As System.Windows.Forms.Control, ByRef state As Integer)

        If Not _initialized Then
            AddHandler checkBox1.CheckedChanged, AddressOf OnCheckBoxChanged
            AddHandler checkBox2.CheckedChanged, AddressOf OnCheckBoxChanged
        End If
        ' Both check boxes get their handlers before the shared state is applied to them and the
        ' control.
        Reporting.PlotRenderer3.SetCheckBoxesFromState(checkBox1, checkBox2, control1, state)

        'Two check boxes, one control, one variable
    End Sub

    Private Sub BindCheckState(ByRef checkBox1 As System.Windows.Forms.CheckBox, ByRef checkBox2 As System.Windows.Forms.CheckBox, ByRef control1 As System.Windows.Forms.Control, ByRef control2 As System.Windows.Forms.Control, ByRef state As Integer)

        If Not _initialized Then
            AddHandler checkBox1.CheckedChanged, AddressOf OnCheckBoxChanged
            AddHandler checkBox2.CheckedChanged, AddressOf OnCheckBoxChanged
        End If
        Reporting.PlotRenderer3.SetCheckBoxesFromState(checkBox1, checkBox2, control1, state)
        Reporting.PlotRenderer3.SetCheckBoxesFromState(checkBox1, checkBox2, control2, state)
        'two checkboxes, two controls, one variable
    End Sub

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
    ''' Unlike the other overloads, handlers are attached here after the states are applied. On the
    ''' first pass, the Checked changes made by these calls do not reach OnCheckBoxChanged.
    ''' </summary>
    Private Sub BindCheckState(ByRef checkBox1 As System.Windows.Forms.CheckBox, ByRef checkBox2 As System.Windows.Forms.CheckBox, ByRef control1 As System.Windows.Forms.Control, ByRef control2 As System.Windows.Forms.Control, ByRef control3 As System.Windows.Forms.Control, ByRef control4 As System.Windows.Forms.Control, ByRef state1 As Integer, ByRef state2 As Integer)

        Reporting.PlotRenderer3.SetControlFromCheckBox(checkBox1, control1, state1)
        Reporting.PlotRenderer3.SetControlFromCheckBox(checkBox2, control2, state2)
        ' Or is bitwise on the two integers, so control3 and control4 are enabled when either
        ' state is nonzero. For example, 0 Or 2 = 2.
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

    Private Sub SetComboText(ByRef comboBox As RenlevoControls.ComboBoxNC, ByVal itemList As String, ByVal comboText As String)
        If Not _initialized Then
            AddHandler comboBox.Leave, AddressOf HandleLabelTextChanged
            AddHandler comboBox.SelectedValueChanged, AddressOf HandleLabelTextChanged
        End If

        Reporting.ChartHelpers.FillComboFromDelimited(comboBox, itemList)

        ' Text is assigned after the list is filled and need not match any listed item.
        comboBox.Text = comboText

    End Sub

    Private Sub SetComboIndex(ByRef comboBox As RenlevoControls.ComboBoxNC, ByVal itemList As String, ByVal index As Integer)

        If Not _initialized Then
            AddHandler comboBox.SelectedIndexChanged, AddressOf OnOptionComboChanged
        End If

        Reporting.ChartHelpers.FillComboFromDelimited(comboBox, itemList)

        ' index must be -1 or below the number of filled items, or the combo box throws
        ' ArgumentOutOfRangeException.
        comboBox.SelectedIndex = index

    End Sub

    Private Sub WireLineGroupsButton(ByRef button As RenlevoControls.SplitButton, ByRef lineGroups As Reporting.LegendStructures.LineGroupsStructure)

        If Not _initialized Then
            AddHandler button.GetWindowReady, AddressOf OnResetFillClick
            AddHandler button.ButtonClicked, AddressOf OnSplitButtonSelected
            AddHandler button.CustomButtonClicked, AddressOf OnLineButtonClick
        End If

        Reporting.PlotRenderer3.DrawLinePreview(0, button, lineGroups)

    End Sub

    Private Sub ApplySymbolImage(ByRef button As RenlevoControls.SplitButton, ByRef symbol As Reporting.LegendStructures.SymbolStructure)

        If Not _initialized Then
            AddHandler button.ButtonClicked, AddressOf OnSymbolImageClick
            AddHandler button.CustomButtonClicked, AddressOf OnSymbolSelected
            AddHandler button.GetWindowReady, AddressOf OnSymbolResetClick
        End If

        Reporting.PlotFormFactory.DrawSymbolImage(3, symbol, button.Image)

    End Sub

End Class
End Namespace
