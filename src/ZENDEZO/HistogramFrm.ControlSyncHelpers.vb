' Helpers for a histogram settings form that carry values between the _histogram model and the
' form's controls. Most of them take a control and a stored value, attach change handlers while
' _initialized is False, and then load the value into the control. That lets the same call serve
' both the first load and any later refresh. UpdateAxisControls and UpdateBinTypeControls instead
' derive enabled states from the model or from radio selections, and UpdateBinTypeControls also
' writes the bin type back into HistoParameters. The two Toggle helpers read a combo's selection
' and hand a 0/1 result back through a ByRef argument.
Imports System.Math
Imports RenlevoControls
Imports Reporting
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pools axes 0 and 1 into one pair of major/minor flags and axes 2 and 3 into another. A flag
    ''' becomes 1 if any listed tick, grid or reference feature on either axis of its pair is
    ''' non-zero, and a Scale of 2 then clears that pair. Example: axis 0 GridMinor.Active = 1 but
    ''' axis 1 Scale = 2, so _hasAxis01Minor is set, then cleared, and Button7 ends disabled.
    ''' </summary>
    Private Sub UpdateAxisControls()

        ' The flags are reset first because every check below can only raise a flag to 1; without
        ' the reset, a 1 left by an earlier call would keep its button enabled.
        _hasAxis23Major = 0
        _hasAxis23Minor = 0
        _hasAxis01Major = 0
        _hasAxis01Minor = 0

        ' Minor flags count both minor ticks and minor grid lines on either axis of the pair.
        If _histogram.Axis(2).TickMinor.Active <> 0 Then _hasAxis23Minor = 1
        If _histogram.Axis(3).TickMinor.Active <> 0 Then _hasAxis23Minor = 1
        If _histogram.Axis(2).GridMinor.Active <> 0 Then _hasAxis23Minor = 1
        If _histogram.Axis(3).GridMinor.Active <> 0 Then _hasAxis23Minor = 1

        If _histogram.Axis(0).TickMinor.Active <> 0 Then _hasAxis01Minor = 1
        If _histogram.Axis(1).TickMinor.Active <> 0 Then _hasAxis01Minor = 1
        If _histogram.Axis(0).GridMinor.Active <> 0 Then _hasAxis01Minor = 1
        If _histogram.Axis(1).GridMinor.Active <> 0 Then _hasAxis01Minor = 1




        ' Major flags also count the axis reference line, not just major ticks and grid.
        If _histogram.Axis(2).TickMajor.Active <> 0 Then _hasAxis23Major = 1
        If _histogram.Axis(2).GridMajor.Active <> 0 Then _hasAxis23Major = 1
        If _histogram.Axis(2).Ref.Active <> 0 Then _hasAxis23Major = 1

        If _histogram.Axis(3).TickMajor.Active <> 0 Then _hasAxis23Major = 1
        If _histogram.Axis(3).GridMajor.Active <> 0 Then _hasAxis23Major = 1
        If _histogram.Axis(3).Ref.Active <> 0 Then _hasAxis23Major = 1

        If _histogram.Axis(0).TickMajor.Active <> 0 Then _hasAxis01Major = 1
        If _histogram.Axis(0).GridMajor.Active <> 0 Then _hasAxis01Major = 1
        If _histogram.Axis(0).Ref.Active <> 0 Then _hasAxis01Major = 1

        If _histogram.Axis(1).TickMajor.Active <> 0 Then _hasAxis01Major = 1
        If _histogram.Axis(1).GridMajor.Active <> 0 Then _hasAxis01Major = 1
        ' Unlike the other checks, this one counts axis 1's reference only when Active equals
        ' exactly 1, so another non-zero value there does not raise the flag.
        If _histogram.Axis(1).Ref.Active = 1 Then _hasAxis01Major = 1

        ' Only axis 1's scale governs the 0/1 pair, and only axis 2's scale governs the 2/3 pair.
        ' Scale 1 or any other value keeps the flags computed above, while Scale 2 clears both
        ' flags of the pair.
        Select Case _histogram.Axis(1).Scale
            Case 1
            Case 2
                _hasAxis01Major = 0
                _hasAxis01Minor = 0
        End Select


        Select Case _histogram.Axis(2).Scale
            Case 1
            Case 2
                _hasAxis23Major = 0
                _hasAxis23Minor = 0
        End Select


        ' Flag-to-button mapping: 2/3 major to GetButton10, 0/1 major to Button9, 2/3 minor to
        ' GetButton7, 0/1 minor to Button7.
        If _hasAxis23Major = 0 Then
            GetButton10.Enabled = False
        Else
            GetButton10.Enabled = True
        End If


        If _hasAxis01Major = 0 Then
            Button9.Enabled = False
        Else
            Button9.Enabled = True
        End If

        If _hasAxis23Minor = 0 Then
            GetButton7.Enabled = False
        Else
            GetButton7.Enabled = True
        End If


        If _hasAxis01Minor = 0 Then
            Button7.Enabled = False
        Else
            Button7.Enabled = True
        End If

    End Sub

    Private Sub SetClampedSpinBoxValue(ByRef d As SpinBoxNC, e As Integer)
        ' Handlers are attached only while _initialized is False, so every Set/Sync/Init helper
        ' here wires events on first load and only refreshes values afterwards. Calling one again
        ' before _initialized turns True adds the handler a second time, and it then runs twice
        ' per change.
        If Not _initialized Then AddHandler d.ValueChanged, AddressOf NumericValueChanged
        ' Out-of-range values are pinned to the nearest bound instead of being assigned as given.
        ' Example: Minimum 0, Maximum 100, e = 150 gives Value 100, and e = -3 gives 0.
        If e < d.Minimum Then
            d.Value = d.Minimum
        ElseIf e > d.Maximum Then
            d.Value = d.Maximum
        Else
            d.Value = e
        End If
    End Sub

    Private Sub AttachButtonClickHandler(ByRef d As Button)
        ' Only wires HandleLabelButtonClick; nothing is loaded into the button, so once
        ' _initialized is True this call has no effect.
        If Not _initialized Then AddHandler d.Click, AddressOf HandleLabelButtonClick
    End Sub

    Private Sub InitFillSplitButton(ByRef d As SplitButton, ByRef e As FillStructure)
        If Not _initialized Then
            AddHandler d.ButtonClicked, AddressOf FillStyleButton_Click
            AddHandler d.CustomButtonClicked, AddressOf FillButtonClick
            AddHandler d.GetWindowReady, AddressOf PickColorButtonClick
        End If
        ' The button image is redrawn on every call, not only on first load, so it follows the
        ' FillStructure currently passed in.
        PlotRenderer3.UpdateSplitButtonImage(1, 0, d, e)
    End Sub

    Private Sub SyncCheckBoxPanel(ByRef d As CheckBox, ByRef e As Panel, ByRef g As Integer)
        If Not _initialized Then AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
        ' Any non-zero g checks the box and enables its panel; zero unchecks it and disables the
        ' panel.
        If g = 0 Then
            e.Enabled = False
            d.Checked = False
        Else
            e.Enabled = True
            d.Checked = True
        End If
    End Sub

    Private Sub SyncCheckBoxPanels(ByRef d As CheckBox, ByRef e As Panel, ByRef g As Panel, ByRef i As Integer)
        If Not _initialized Then AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
        ' Same rule as SyncCheckBoxPanel, but one stored value drives two panels together.
        If i = 0 Then
            e.Enabled = False
            g.Enabled = False
            d.Checked = False
        Else
            e.Enabled = True
            g.Enabled = True
            d.Checked = True
        End If
    End Sub

    Private Sub SyncCheckBoxState(ByRef d As CheckBox, ByRef e As Integer)
        If Not _initialized Then AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
        ' Any non-zero value checks the box, so 2 behaves like 1.
        If e = 0 Then
            d.Checked = False
        Else
            d.Checked = True
        End If
    End Sub

    Private Sub SyncCheckBoxPair(ByRef d As CheckBox, ByRef e As CheckBox, ByRef g As Panel, ByRef i As Integer)
        If Not _initialized Then
            AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
            AddHandler e.CheckedChanged, AddressOf OnOptionCheckedChanged
        End If
        ' How the two boxes and the panel are set from i is left entirely to
        ' PlotRenderer3.SetCheckBoxesFromState; both boxes share one change handler.
        PlotRenderer3.SetCheckBoxesFromState(d, e, g, i)
    End Sub

    Private Sub SyncCheckBoxPairPanels(ByRef d As CheckBox, ByRef e As CheckBox, ByRef g As Panel, ByRef i As Panel, ByRef j As Integer)
        If Not _initialized Then
            AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
            AddHandler e.CheckedChanged, AddressOf OnOptionCheckedChanged
        End If
        ' Called once per panel with the same boxes and state, so both panels receive the same
        ' treatment and the boxes are set twice.
        PlotRenderer3.SetCheckBoxesFromState(d, e, g, j)
        PlotRenderer3.SetCheckBoxesFromState(d, e, i, j)
    End Sub

    Private Sub SyncInverseCheckBoxPanel(ByRef d As CheckBox, ByRef e As Panel, ByRef g As Integer)
        If Not _initialized Then AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
        ' Inverse of SyncCheckBoxPanel: a non-zero value checks the box but disables the panel,
        ' and zero unchecks it and enables the panel.
        If g = 0 Then
            e.Enabled = True
            d.Checked = False
        Else
            e.Enabled = False
            d.Checked = True
        End If
    End Sub

    Private Sub SetComboBoxSelectedIndex(ByRef d As ComboBoxNC, e As String, g As Integer)
        If Not _initialized Then
            AddHandler d.SelectedIndexChanged, AddressOf HistoType_SelectedIndexChanged
            ' Items are filled only on first load here, so the list stays fixed on later refreshes
            ' and g must index into that first list.
            ChartHelpers.FillComboFromDelimited(d, e)
        End If
        d.SelectedIndex = g
    End Sub

    Private Sub SetComboBoxTextFromValue(ByRef d As ComboBoxNC, e As String, g As Double)
        If Not _initialized Then
            ' Leave is wired to BinUnitChanged so typed text is handled when focus leaves, while
            ' list picks go through SelectedIndexChanged.
            AddHandler CType(d, Control).Leave, AddressOf BinUnitChanged
            AddHandler d.SelectedIndexChanged, AddressOf ComboSettingChanged
            ChartHelpers.FillComboFromDelimited(d, e)
        End If
        ' The value is shown as text through PlotRenderer3.DoubleToText, so a number that is not
        ' among the list items can still be displayed.
        d.Text = PlotRenderer3.DoubleToText(g)
    End Sub

    Private Sub SetComboBoxText(ByRef d As ComboBoxNC, e As String, g As String)
        If Not _initialized Then
            AddHandler CType(d, Control).Leave, AddressOf OnComboBoxChanged
            AddHandler CType(d, ListControl).SelectedValueChanged, AddressOf OnComboBoxChanged
        End If
        ' Unlike SetComboBoxSelectedIndex, the list is refilled on every call, so the delimited
        ' item string can change between refreshes.
        ChartHelpers.FillComboFromDelimited(d, e)
        ' Text is assigned after the refill, so the box ends up showing g whatever the fill left
        ' behind.
        d.Text = g
    End Sub

    Private Sub SetComboBoxIndexValue(ByRef d As ComboBoxNC, e As String, g As Integer)
        If Not _initialized Then
            AddHandler d.SelectedIndexChanged, AddressOf ComboSettingChanged
        End If
        ' Refilled on every call, then selected by index, so g is checked against the freshly
        ' filled list.
        ChartHelpers.FillComboFromDelimited(d, e)
        d.SelectedIndex = g
    End Sub

    Private Sub InitLineGroupsSplitButton(ByRef d As SplitButton, ByRef e As LineGroupsStructure)
        If Not _initialized Then
            AddHandler d.GetWindowReady, AddressOf ResetLineStyle_Click
            AddHandler d.ButtonClicked, AddressOf OnHistogramButtonClick
            AddHandler d.CustomButtonClicked, AddressOf OnSettingsButtonClick
        End If
        ' The line preview is redrawn on every call so it reflects the LineGroupsStructure passed
        ' in.
        PlotRenderer3.DrawLinePreview(0, d, e)
    End Sub

    Private Sub InitializeLegendRadios()
        ' All 25 legend radios share one handler; the outside group (Inside = 0) uses 16 of them
        ' and the inside group (Inside = 1) the other 9.
        If Not _initialized Then
            AddHandler GetRadioButton16.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton15.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton14.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton7.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton25.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton24.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton23.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton10.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton6.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton22.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton21.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton20.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton9.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton5.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton19.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton18.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton17.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton8.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton13.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton12.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton11.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton4.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton3.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton2.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler GetRadioButton1.CheckedChanged, AddressOf OnLegendPositionChanged
        End If
        ' A position with no matching button checks nothing, leaving the radios as they were.
        ' Example: Inside 1, Position 12 checks GetRadioButton21, but Inside 0, Position 12
        ' reaches an empty case. Inside values other than 0 or 1 change nothing either.
        Select Case _histogram.Legend.Inside
            Case 0
                Select Case _histogram.Legend.Position
                    Case 0
                        GetRadioButton16.Checked = True
                    Case 1
                        GetRadioButton15.Checked = True
                    Case 2
                        GetRadioButton14.Checked = True
                    Case 3
                        GetRadioButton13.Checked = True
                    Case 4
                        GetRadioButton12.Checked = True
                    Case 5
                        GetRadioButton11.Checked = True
                    Case 6
                        GetRadioButton7.Checked = True
                    Case 7
                        GetRadioButton6.Checked = True
                    Case 8
                        GetRadioButton5.Checked = True
                    Case 9
                        GetRadioButton10.Checked = True
                    Case 10
                        GetRadioButton9.Checked = True
                    Case 11
                        GetRadioButton8.Checked = True
                    Case 13
                        GetRadioButton4.Checked = True
                    Case 14
                        GetRadioButton3.Checked = True
                    Case 15
                        GetRadioButton2.Checked = True
                    Case 16
                        GetRadioButton1.Checked = True
                    Case 12
                End Select
            Case 1
                ' The inside group covers only positions 0 to 5, 7, 10 and 12; any other position
                ' selects no radio.
                Select Case _histogram.Legend.Position
                    Case 0
                        GetRadioButton25.Checked = True
                    Case 1
                        GetRadioButton24.Checked = True
                    Case 2
                        GetRadioButton23.Checked = True
                    Case 3
                        GetRadioButton19.Checked = True
                    Case 4
                        GetRadioButton18.Checked = True
                    Case 5
                        GetRadioButton17.Checked = True
                    Case 7
                        GetRadioButton22.Checked = True
                    Case 12
                        GetRadioButton21.Checked = True
                    Case 10
                        GetRadioButton20.Checked = True
                End Select
        End Select

    End Sub

    Private Sub SetRadioGroupChecked(ByRef d As RadioButtonNC, ByRef e As RadioButtonNC, ByRef g As RadioButtonNC, ByRef i As Integer)
        If Not _initialized Then
            AddHandler d.CheckedChanged, AddressOf BinType_CheckedChanged
            AddHandler e.CheckedChanged, AddressOf BinType_CheckedChanged
            AddHandler g.CheckedChanged, AddressOf BinType_CheckedChanged
        End If
        ' i = 0, 1 or 2 checks d, e or g respectively; any other value checks none of them.
        Select Case i
            Case 0
                d.Checked = True
            Case 1
                e.Checked = True
            Case 2
                g.Checked = True
        End Select
    End Sub

    Private Sub SetTextBoxValue(d As Integer, ByRef e As TextBoxNC, g As String)
        If Not _initialized Then
            ' d chooses when edits are reported: 0 fires TextSettingChanged once on Leave, and 1
            ' fires it on every TextChanged. Any other value attaches no handler.
            Select Case d
                Case 0
                    AddHandler CType(e, Control).Leave, AddressOf TextSettingChanged
                Case 1
                    AddHandler e.TextChanged, AddressOf TextSettingChanged
            End Select
        End If
        ' The text is loaded on every call regardless of d.
        e.Text = g
    End Sub

    Private Sub ToggleComboBoxVisibility(ByRef d As ComboBox, ByRef e As ComboBox, ByRef g As ComboBox, ByRef i As Integer)
        ' Index 0 returns i = 0 and shows e, hiding g. Any other index, including -1 when nothing
        ' is selected, returns i = 1 and shows g, hiding e.
        Select Case d.SelectedIndex
            Case 0
                i = 0
                e.Visible = True
                g.Visible = False
            Case Else
                i = 1
                e.Visible = False
                g.Visible = True
        End Select

    End Sub

    ''' <summary>
    ''' Checks the radios in the order One, Three, Two, and the first checked one decides: One gives
    ''' BinType 0 with the width spin enabled, Three gives 1 with GetPanelOne enabled, and Two gives
    ''' 2 with GetPanelThree enabled. If none is checked, BinType and all enabled states keep their
    ''' previous values.
    ''' </summary>
    Private Sub UpdateBinTypeControls()

        If GetRadioButtonOne.Checked Then
            _histogram.HistoParameters.BinType = 0
            GetPanelOne.Enabled = False
            GetPanelThree.Enabled = False
            BinWidthLabel.Enabled = True
            GetSpinBoxThree.Enabled = True
        ElseIf GetRadioButtonThree.Checked Then
            _histogram.HistoParameters.BinType = 1
            GetPanelOne.Enabled = True
            GetPanelThree.Enabled = False
            ' BinCountIn is copied from GetSpinBoxFour only once _initialized is True, so the
            ' stored count is not replaced while the controls are still being filled. Abs turns a
            ' spin value of -5 into a count of 5.
            If _initialized Then
                _histogram.HistoParameters.BinCountIn = Abs(Convert.ToInt32(GetSpinBoxFour.Value))
            End If
            BinWidthLabel.Enabled = False
            GetSpinBoxThree.Enabled = False
        ElseIf GetRadioButtonTwo.Checked Then
            _histogram.HistoParameters.BinType = 2
            GetPanelOne.Enabled = False
            GetPanelThree.Enabled = True
            BinWidthLabel.Enabled = False
            GetSpinBoxThree.Enabled = False
        End If

    End Sub

    Private Sub ToggleComboBoxEnabled(ByRef d As ComboBox, ByRef e As ComboBox, ByRef g As Integer)
        ' Index 0 returns g = 0 and disables e; any other index, including -1, returns g = 1 and
        ' enables e.
        Select Case d.SelectedIndex
            Case 0
                g = 0
                e.Enabled = False
            Case Else
                g = 1
                e.Enabled = True
        End Select
    End Sub

End Class
End Namespace
