Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Sets the caption and fill group for the current plot type. Valid is False when the type has
    ''' no fill. For any PlotType not listed below, all three ByRef arguments keep the values the
    ''' caller passed in.
    ''' </summary>
    Private Sub ResolvePlotFill(ByRef HeaderStr As String, ByRef FillG As LegendStructures.FillGroupsStructure, ByRef Valid As Boolean, ByVal TB As Enums._TopBottom)
        Select Case _boxPlot.PlotType
            Case LegendDrawing.PlotKind.Slot0
                ' With no sections, the single fill is always Side(0). With sections, Bottom uses
                ' Side(1) and every other TB value uses Side(0).
                If _boxPlot.Box.NumSections = 0 Then
                    HeaderStr = StringTable.ReadString(112423)
                    FillG = _boxPlot.Box.Side(0).BoxFill
                Else
                    If TB = Enums._TopBottom.Bottom Then
                        HeaderStr = StringTable.ReadString(112749)
                        FillG = _boxPlot.Box.Side(1).BoxFill
                    Else
                        HeaderStr = StringTable.ReadString(112519)
                        FillG = _boxPlot.Box.Side(0).BoxFill
                    End If
                End If
                Valid = True
            Case LegendDrawing.PlotKind.Slot1
                HeaderStr = StringTable.ReadString(114300)
                FillG = _boxPlot.ErrBar.Fill
                Valid = True
            Case LegendDrawing.PlotKind.Slot3
                HeaderStr = StringTable.ReadString(120527)
                FillG = _boxPlot.HP.Histo.FillG
                Valid = True
            Case LegendDrawing.PlotKind.Slot2
                HeaderStr = StringTable.ReadString(114120)
                FillG = _boxPlot.Density.Fill
                Valid = True
            Case LegendDrawing.PlotKind.Slot4
                HeaderStr = StringTable.ReadString(120556)
                FillG = AxisHelper.ToFillGroups(_boxPlot.DotPlot)
                Valid = True
            ' This type has no fill group, so the caption is blank, FillG is Nothing and Valid is
            ' False. Callers must check Valid before using FillG.
            Case LegendDrawing.PlotKind.Slot5
                HeaderStr = ""
                FillG = Nothing
                Valid = False
            ' Any plot type is resolved by temporarily setting PlotType to the first plot that is
            ' shown, in the order percentile, box, density, dot, error bar, histogram, with Slot0
            ' when none is shown. The method then recurses once and restores Slot6. The recursion
            ' ends because the temporary type is never Slot6.
            Case LegendDrawing.PlotKind.Slot6
                ' The percentile plot has no fill of its own here, so it falls back to the box
                ' fill, the same as Slot0.
                If _boxPlot.PTile.ShowPercentilePlot = 1 Then
                    _boxPlot.PlotType = LegendDrawing.PlotKind.Slot0
                ElseIf _boxPlot.Box.ShowBoxPlot = 1 Then
                    _boxPlot.PlotType = LegendDrawing.PlotKind.Slot0
                ElseIf _boxPlot.Density.ShowDensity = 1 Then
                    _boxPlot.PlotType = LegendDrawing.PlotKind.Slot2
                ElseIf _boxPlot.Box.ShowDotPlot = 1 Then
                    _boxPlot.PlotType = LegendDrawing.PlotKind.Slot4
                ElseIf _boxPlot.ErrBar.ShowErrorBar = 1 Then
                    _boxPlot.PlotType = LegendDrawing.PlotKind.Slot1
                ElseIf _boxPlot.HP.Active = 1 Then
                    _boxPlot.PlotType = LegendDrawing.PlotKind.Slot3
                Else
                    _boxPlot.PlotType = LegendDrawing.PlotKind.Slot0
                End If
                ResolvePlotFill(HeaderStr, FillG, Valid, TB)
                _boxPlot.PlotType = LegendDrawing.PlotKind.Slot6
        End Select
    End Sub
#Region "GUI Interface"
    Private Sub SetComboBoxIndex(ByRef Xcombo As RenlevoControls.ComboBoxNC, ByVal Header As String, ByVal Value As Integer)
        'Purpose: This procedure manually loads the control

        'Local variables
        'None

        'Body of Procedure
        If Not _isReady Then
            AddHandler Xcombo.SelectedIndexChanged, AddressOf Me.OnSplitterResizeRedraw
            'Load the combobox
            ChartHelpers.FillComboFromDelimited(Xcombo, Header)
        End If
        Xcombo.SelectedIndex = Value
    End Sub
    Private Sub SetSpinValue(ByRef Xtext As RenlevoControls.SpinBoxNC, ByVal Value As Integer)
        'Purpose: This procedure manually loads the control

        'Local variables
        'None

        'Body of Procedure
        If Not _isReady Then
            AddHandler Xtext.ValueChanged, AddressOf Me.HandleSpinBoxValueChanged
        End If
        Xtext.Value = Value
    End Sub
    ''' <summary>
    ''' This only wires the click. There is no state to load.
    ''' </summary>
    Private Sub WireButtonClick(ByRef Xbutton As System.Windows.Forms.Button)
        If Not _isReady Then
            AddHandler Xbutton.Click, AddressOf Me.ActionButton_Click
        End If
    End Sub
    ''' <summary>
    ''' Handlers are attached once. The button image is redrawn from Value on every load.
    ''' </summary>
    Private Sub SetSplitButtonState(ByRef SpinBtn As RenlevoControls.SplitButton, ByRef Value As Integer)
        If Not _isReady Then
            AddHandler SpinBtn.ButtonClicked, AddressOf OnSelectorIndexChanged
            AddHandler SpinBtn.CustomButtonClicked, AddressOf OnSelectorRefresh
            AddHandler SpinBtn.GetWindowReady, AddressOf OnSelectorEnter
        End If
        PlotRenderer3.RenderColorButton(0, SpinBtn, Value)
    End Sub
    ''' <summary>
    ''' Handlers are attached once. The fill image is redrawn from FS on every load.
    ''' </summary>
    Private Sub ConfigureSplitFill(ByRef FillButton As RenlevoControls.SplitButton, ByRef FS As LegendStructures.FillStructure)
        If Not _isReady Then
            AddHandler FillButton.ButtonClicked, AddressOf OnFillButtonClick
            AddHandler FillButton.CustomButtonClicked, AddressOf OnFillPickerClick
            AddHandler FillButton.GetWindowReady, AddressOf OnPickerResetClick
        End If
        PlotRenderer3.UpdateSplitButtonImage(1, 0, FillButton, FS)
    End Sub

    ''' <summary>
    ''' A Value of 0 clears the check and disables the dependent control. Any nonzero Value, for
    ''' example 1, -1 or 2, checks it and enables the control.
    ''' </summary>
    Private Sub SetControlEnabledOnCheck(ByRef Xcheck As System.Windows.Forms.CheckBox, _
                          ByRef xcontrol As Control, ByRef Value As Integer)
        'Purpose: This procedure manually loads the control

        'Body of Procedure
        If Not _isReady Then AddHandler Xcheck.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
        If Value = 0 Then
            xcontrol.Enabled = False
            Xcheck.Checked = False
        Else
            xcontrol.Enabled = True
            Xcheck.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' This is the inverse of SetControlEnabledOnCheck: a checked box disables the dependent
    ''' control, and 0 leaves it enabled.
    ''' </summary>
    Private Sub SetControlEnabledOnUncheck(ByRef Xcheck As System.Windows.Forms.CheckBox, _
                           ByRef xcontrol As Control, ByRef Value As Integer)
        'Purpose: This procedure manually loads the control

        'Body of Procedure
        If Not _isReady Then AddHandler Xcheck.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
        If Value = 0 Then
            xcontrol.Enabled = True
            Xcheck.Checked = False
        Else
            xcontrol.Enabled = False
            Xcheck.Checked = True
        End If
    End Sub
    Private Sub SetTwoControlsEnabledOnCheck(ByRef Xcheck As System.Windows.Forms.CheckBox, _
                               ByRef xcontrol1 As Control, ByRef xcontrol2 As Control, ByRef Value As Integer)
        'Purpose: This procedure manually loads the control

        'Body of Procedure
        If Not _isReady Then AddHandler Xcheck.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
        If Value = 0 Then
            xcontrol1.Enabled = False
            xcontrol2.Enabled = False
            Xcheck.Checked = False
        Else
            xcontrol1.Enabled = True
            xcontrol2.Enabled = True
            Xcheck.Checked = True
        End If
    End Sub
    Private Sub SetCheckBoxValue(ByRef Xcheck As System.Windows.Forms.CheckBox, _
                               ByRef Value As Integer)
        'Purpose: This procedure manually loads the control

        'Body of Procedure
        If Not _isReady Then AddHandler Xcheck.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
        If Value = 0 Then
            Xcheck.Checked = False
        Else
            Xcheck.Checked = True
        End If
    End Sub
    Private Sub ConfigureCheckBoxPair(ByRef X1 As System.Windows.Forms.CheckBox, ByRef x2 As System.Windows.Forms.CheckBox, _
                               ByRef xcontrol As Control, ByRef Value As Integer)
        'Purpose: This procedure manually loads the control

        'Body of Procedure
        If Not _isReady Then
            AddHandler X1.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
            AddHandler x2.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
        End If
        Call PlotRenderer3.SetCheckBoxesFromState(X1, x2, xcontrol, Value)
    End Sub

    ''' <summary>
    ''' Both dependent controls take their state from the same pair of boxes and the same Value,
    ''' applied once per control.
    ''' </summary>
    Private Sub ConfigureCheckBoxGroup(ByRef C1 As System.Windows.Forms.CheckBox, ByRef c2 As System.Windows.Forms.CheckBox, _
                                  ByRef xcontrol1 As Control, ByRef xcontrol2 As Control, ByRef Value As Integer)
        'Purpose: This procedure manually loads the control

        'Body of Procedure
        If Not _isReady Then
            AddHandler C1.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
            AddHandler c2.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
        End If
        Call PlotRenderer3.SetCheckBoxesFromState(C1, c2, xcontrol1, Value)
        Call PlotRenderer3.SetCheckBoxesFromState(C1, c2, xcontrol2, Value)
    End Sub
    ''' <summary>
    ''' Behaves the same as SetControlEnabledOnUncheck.
    ''' </summary>
    Private Sub SetControlEnabledOnUncheckAlt(ByRef Xcheck As System.Windows.Forms.CheckBox, _
                          ByRef xcontrol As Control, ByRef Value As Integer)
        'Purpose: This procedure manually loads the control

        'Body of Procedure
        If Not _isReady Then
            AddHandler Xcheck.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
        End If
        If Value = 0 Then
            xcontrol.Enabled = True
            Xcheck.Checked = False
        Else
            xcontrol.Enabled = False
            Xcheck.Checked = True
        End If
    End Sub

    Private Sub SetComboText(ByRef Xcombo As RenlevoControls.ComboBoxNC, ByVal Header As String, ByVal Value As Double)
        'Purpose: This procedure manually loads the control

        'Local variables
        'None

        'Body of Procedure
        If Not _isReady Then
            AddHandler Xcombo.Leave, AddressOf Me.OnBinUnitChanged
            AddHandler Xcombo.SelectedIndexChanged, AddressOf Me.OnComboSelectionChanged
            'Load the combobox
            ChartHelpers.FillComboFromDelimited(Xcombo, Header)
        End If
        ' The Double goes through DoubleToText so the combo shows the same number format as
        ' elsewhere. Handlers run on Leave and on a list pick, so typed text is handled once focus
        ' moves.
        Xcombo.Text = PlotRenderer3.DoubleToText(Value)
    End Sub
    Private Sub SetComboTextValue(ByRef Xcombo As RenlevoControls.ComboBoxNC, ByVal Header As String, ByVal Value As String)
        'Purpose: This procedure manually loads the control

        'Local variables
        'None

        'Body of Procedure
        If Not _isReady Then
            ' Both Leave and a change of list value route to the same handler, so a pick followed
            ' by leaving the box can invoke it twice.
            AddHandler Xcombo.Leave, AddressOf Me.OnInputTextChanged
            AddHandler Xcombo.SelectedValueChanged, AddressOf Me.OnInputTextChanged
        End If
        ' Unlike SetComboBoxIndex and SetComboText, the fill here runs on every call, not only the
        ' first.
        ChartHelpers.FillComboFromDelimited(Xcombo, Header)
        Xcombo.Text = Value
    End Sub
    Private Sub SetComboSelectedIndex(ByRef Xcombo As RenlevoControls.ComboBoxNC, ByVal Header As String, ByVal Value As Integer)
        'Purpose: This procedure manually loads the control

        'Local variables
        'None

        'Body of Procedure
        If Not _isReady Then
            AddHandler Xcombo.SelectedIndexChanged, AddressOf Me.OnComboSelectionChanged
        End If
        ' The fill runs on every call, as in SetComboTextValue.
        ChartHelpers.FillComboFromDelimited(Xcombo, Header)
        Xcombo.SelectedIndex = Value
    End Sub
    Private Sub SetComboSelectionPanel(ByRef Xcombo As RenlevoControls.ComboBoxNC, ByRef Xpanel As Panel, ByVal Header As String, ByVal Value As Integer)
        'Purpose: This procedure manually loads the control

        'Local variables
        'None

        'Body of Procedure
        If Not _isReady Then
            AddHandler Xcombo.SelectedIndexChanged, AddressOf Me.OnComboSelectionChanged
        End If
        ChartHelpers.FillComboFromDelimited(Xcombo, Header)
        Xcombo.SelectedIndex = Value
        ' The panel is enabled only for Value 1. A Value of 0, and any other value including -1,
        ' disables it.
        Select Case Value
            Case 0
                Xpanel.Enabled = False
            Case 1
                Xpanel.Enabled = True
            Case Else
                Xpanel.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' Handlers are attached once. The line preview is redrawn from LS on every load.
    ''' </summary>
    Private Sub ConfigureLineGroups(ByRef LineBtn As RenlevoControls.SplitButton, ByRef LS As LegendStructures.LineGroupsStructure)
        If Not _isReady Then
            AddHandler LineBtn.GetWindowReady, AddressOf OnSymbolResetClick
            AddHandler LineBtn.ButtonClicked, AddressOf HandleSplitButtonClick
            AddHandler LineBtn.CustomButtonClicked, AddressOf OnLineStyleButtonClick
        End If
        PlotRenderer3.DrawLinePreview(0, LineBtn, LS)
    End Sub
    ''' <summary>
    ''' The symbol image is drawn into the button's existing Image, so the button must already have
    ''' one.
    ''' </summary>
    Private Sub ApplySymbolImage(ByRef SpinBtn As RenlevoControls.SplitButton, ByRef Symbol As LegendStructures.SymbolStructure)
        If Not _isReady Then
            AddHandler SpinBtn.ButtonClicked, AddressOf OnSymbolImageChanged
            AddHandler SpinBtn.CustomButtonClicked, AddressOf OnSymbolNameChanged
            AddHandler SpinBtn.GetWindowReady, AddressOf OnSymbolSelectionChanged
        End If
        PlotFormFactory.DrawSymbolImage(3, Symbol, SpinBtn.Image)
    End Sub

    ''' <summary>
    ''' Selects the legend position button from Legend.Inside and Legend.Position. The button names
    ''' do not follow the position numbers.
    ''' </summary>
    Private Sub WireLegendRadioButtons()
        'Purpose: This procedure manually loads the option buttons in the box

        'Local variables
        'None

        'Body of Procedure
        If Not _isReady Then
            AddHandler RadioButtonThirteen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonTwelve.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonEleven.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonFour.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonOne.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonTwentyOne.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonTwenty.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSeven.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonThree.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonNineteen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonEighteen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSeventeen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSix.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonTwo.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSixteen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonFifteen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonFourteen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonFive.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonTen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonNine.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonEight.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot40.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot38.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot36.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot34.CheckedChanged, AddressOf LegendPositionChanged
        End If
        ' An Inside value other than 0 or 1 changes no button.
        Select Case _boxPlot.Legend.Inside
            ' Outside positions 0 to 11 and 13 to 16 have buttons. Position 12 or any other value
            ' checks nothing and leaves the previous selection.
            Case 0
                Select Case _boxPlot.Legend.Position
                    Case 0
                        RadioButtonThirteen.Checked = True
                    Case 1
                        RadioButtonTwelve.Checked = True
                    Case 2
                        RadioButtonEleven.Checked = True
                    Case 3
                        RadioButtonTen.Checked = True
                    Case 4
                        RadioButtonNine.Checked = True
                    Case 5
                        RadioButtonEight.Checked = True
                    Case 6
                        RadioButtonFour.Checked = True
                    Case 7
                        RadioButtonThree.Checked = True
                    Case 8
                        RadioButtonTwo.Checked = True
                    Case 9
                        RadioButtonSeven.Checked = True
                    Case 10
                        RadioButtonSix.Checked = True
                    Case 11
                        RadioButtonFive.Checked = True
                    Case 13
                        RadioButtonSlot40.Checked = True
                    Case 14
                        RadioButtonSlot38.Checked = True
                    Case 15
                        RadioButtonSlot36.Checked = True
                    Case 16
                        RadioButtonSlot34.Checked = True
                End Select
            ' Inside positions 0 to 5, 7, 10 and 12 have buttons. Any other position leaves the
            ' previous selection.
            Case 1
                Select Case _boxPlot.Legend.Position
                    Case 0
                        RadioButtonOne.Checked = True
                    Case 1
                        RadioButtonTwentyOne.Checked = True
                    Case 2
                        RadioButtonTwenty.Checked = True
                    Case 3
                        RadioButtonSixteen.Checked = True
                    Case 4
                        RadioButtonFifteen.Checked = True
                    Case 5
                        RadioButtonFourteen.Checked = True
                    Case 7
                        RadioButtonNineteen.Checked = True
                    Case 12
                        RadioButtonEighteen.Checked = True
                    Case 10
                        RadioButtonSeventeen.Checked = True
                End Select
        End Select
    End Sub
    Private Sub SelectRadioByIndex(ByRef OptionButton1 As RenlevoControls.RadioButtonNC, _
                                      ByRef OptionButton2 As RenlevoControls.RadioButtonNC, _
                                      ByRef OptionButton3 As RenlevoControls.RadioButtonNC, _
                                      ByRef Value As Integer)
        If Not _isReady Then
            AddHandler OptionButton1.CheckedChanged, AddressOf BoxPlotOptionChanged
            AddHandler OptionButton2.CheckedChanged, AddressOf BoxPlotOptionChanged
            AddHandler OptionButton3.CheckedChanged, AddressOf BoxPlotOptionChanged
        End If
        ' Only 0, 1 and 2 select a button. Any other Value leaves all three unchanged.
        Select Case Value
            Case 0
                OptionButton1.Checked = True
            Case 1
                OptionButton2.Checked = True
            Case 2
                OptionButton3.Checked = True
        End Select
    End Sub

    Private Sub SetTextBoxValue(ByVal Order As Integer, ByRef Xtext As RenlevoControls.TextBoxNC, ByVal Value As String)
        'Purpose: This procedure manually loads the control
        'Local variables
        'None
        'Body of Procedure
        If Not _isReady Then
            ' Order 0 reacts only when focus leaves the box. Order 1 reacts on every keystroke, so
            ' assigning Text below can invoke it on later loads. Any other Order attaches no
            ' handler.
            Select Case Order
                Case 0
                    AddHandler Xtext.Leave, AddressOf Me.OnTextBoxModified
                Case 1
                    AddHandler Xtext.TextChanged, AddressOf Me.OnTextBoxModified
            End Select
        End If
        Xtext.Text = Value
    End Sub
    Private Sub SyncComboVisibility(ByRef CBX As System.Windows.Forms.ComboBox, _
   ByRef PB As System.Windows.Forms.ComboBox, _
   ByRef CBXY As System.Windows.Forms.ComboBox, _
   ByRef section As Integer)
        ' Index 0 selects section 0 and shows PB. Every other index, including -1 when nothing is
        ' selected, selects section 1 and shows CBXY. Exactly one of the two is visible.
        Select Case CBX.SelectedIndex
            Case 0
                section = 0
                PB.Visible = True
                CBXY.Visible = False
            Case Else
                section = 1
                PB.Visible = False
                CBXY.Visible = True
        End Select
    End Sub
    Private Sub SyncComboEnabled(ByRef CBX As System.Windows.Forms.ComboBox, _
   ByRef CBXY As System.Windows.Forms.ComboBox, _
   ByRef section As Integer)
        ' Index 0, section 0, disables CBXY. Every other index, including -1, selects section 1
        ' and enables it.
        Select Case CBX.SelectedIndex
            Case 0
                section = 0
                CBXY.Enabled = False
            Case Else
                section = 1
                CBXY.Enabled = True
        End Select
    End Sub
#End Region
End Class
End Namespace
