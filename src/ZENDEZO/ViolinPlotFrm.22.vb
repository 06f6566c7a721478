Option Strict Off
Option Explicit On

Imports RenlevoControls
Imports Reporting
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Outputs are ByRef and are written only for the plot kinds listed; any other PlotType leaves
    ''' mess, FillGroup and HasFill as the caller passed them in.
    ''' </summary>
    Private Sub GetPlotFill(ByRef mess As String, ByRef FillGroup As FillGroupsStructure, ByRef HasFill As Boolean, ByVal TopBottom As Enums._TopBottom)
        Select Case _violinPlot.PlotType
            Case Enums.PlotKind.BoxPlot2
                ' With no sections the box has a single side, so Side(0) is used whatever
                ' TopBottom asks for.
                If _violinPlot.Box.NumSections = 0 Then
                    mess = StringTable.ReadString(112423)
                    FillGroup = _violinPlot.Box.Side(0).BoxFill
                ElseIf TopBottom = Enums._TopBottom.Bottom Then
                    mess = StringTable.ReadString(112749)
                    FillGroup = _violinPlot.Box.Side(1).BoxFill
                Else
                    mess = StringTable.ReadString(112519)
                    FillGroup = _violinPlot.Box.Side(0).BoxFill
                End If
                HasFill = True
            Case Enums.PlotKind.ViolinPlot
                mess = StringTable.ReadString(114300)
                FillGroup = _violinPlot.ErrBar.Fill
                HasFill = True
            Case Enums.PlotKind.Histogram2
                mess = StringTable.ReadString(120527)
                FillGroup = _violinPlot.HP.Histo.FillG
                HasFill = True
            Case Enums.PlotKind.Density2
                mess = StringTable.ReadString(515188)
                FillGroup = _violinPlot.Density.Fill
                HasFill = True
            Case Enums.PlotKind.Dot2
                mess = StringTable.ReadString(120556)
                FillGroup = AxisHelper.ToFillGroups(_violinPlot.DotPlot)
                HasFill = True
            Case Enums.PlotKind.Percentile2
                ' Percentile plots have no fill, so callers must check HasFill before using
                ' FillGroup.
                mess = ""
                FillGroup = Nothing
                HasFill = False
        End Select
    End Sub

    Private Sub SetComboBoxIndex(ByRef ComboCtrl As ComboBoxNC, ByVal ItemList As String, ByVal IndexPosition As Integer)
        '******************************************************************
        'This routine sets combo boxes to proper setting without generating
        '   the combo click event event which can recreate the plot
        '******************************************************************
        If _isReady = False Then
            ' Items are loaded only on the first call, so later calls must pass an IndexPosition
            ' that is valid for that first item list; a changed ItemList is ignored.
            AddHandler ComboCtrl.SelectedIndexChanged, AddressOf HandleResizeRedraw
            ChartHelpers.FillComboFromDelimited(ComboCtrl, ItemList)
        End If

        ComboCtrl.SelectedIndex = IndexPosition
    End Sub

    Private Sub SetSpinBoxValue(ByRef SpinCtrl As SpinBoxNC, ByVal Value As Integer)
        '****************************************************************************
        'This routine sets spin boxes to proper setting without generating
        '   the OnChain events which can recreate the plot
        '****************************************************************************
        If _isReady = False Then AddHandler SpinCtrl.ValueChanged, AddressOf OnSettingValueChanged

        SpinCtrl.Value = Value
    End Sub

    Private Sub WireButtonClick(ByRef Btn As Button)
        ' Only attaches the click handler on first load; calls after that do nothing.
        If _isReady = False Then AddHandler Btn.Click, AddressOf HandleButtonClick
    End Sub

    Private Sub SetSplitButtonValue(ByRef SplitBtn As SplitButton, ByRef ColorValue As Integer)
        If _isReady = False Then
            ' Handlers are attached once; the button image is redrawn from ColorValue on every
            ' call.
            AddHandler SplitBtn.ButtonClicked, AddressOf OnSplitButtonSelectionChanged
            AddHandler SplitBtn.CustomButtonClicked, AddressOf OnSplitButtonDropDown
            AddHandler SplitBtn.GetWindowReady, AddressOf OnSplitButtonNamed
        End If
        PlotRenderer3.RenderColorButton(0, SplitBtn, ColorValue)
    End Sub

    Private Sub SetSplitButtonFill(ByRef SplitBtn As SplitButton, ByRef FillRecord As FillStructure)
        '*****************************************************************************
        'This routine fills the Split Button for Fill.
        '******************************************************************************
        If _isReady = False Then
            ' Handlers are attached once; the fill image is redrawn on every call.
            AddHandler SplitBtn.ButtonClicked, AddressOf HandleFillIndexChanged
            AddHandler SplitBtn.CustomButtonClicked, AddressOf HandleFillColorClick
            AddHandler SplitBtn.GetWindowReady, AddressOf HandleSelectionClick
        End If

        PlotRenderer3.UpdateSplitButtonImage(1, 0, SplitBtn, FillRecord)
    End Sub

    Private Sub SetCheckEnabled(ByRef Check As CheckBox, ByRef Control As Control, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value and enables
        ' the control
        '************************************************************************************************************
        If _isReady = False Then AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
        ' Any non-zero value counts as checked, e.g. -1 or 2 both check the box and enable the
        ' control.
        If Variable = 0 Then
            Control.Enabled = False : Check.Checked = False
        Else
            Control.Enabled = True : Check.Checked = True
        End If
    End Sub

    Private Sub SetCheckAlwaysEnabled(ByRef Check As CheckBox, ByRef Control As Control, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value and enables
        ' the control
        '************************************************************************************************************
        If _isReady = False Then AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
        ' The control stays enabled in both states; only the check mark follows the value.
        If Variable = 0 Then
            Control.Enabled = True : Check.Checked = False
        Else
            Control.Enabled = True : Check.Checked = True
        End If
    End Sub

    Private Sub SetCheckInverseEnabled(ByRef Check As CheckBox, ByRef Control As Control, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value and enables
        ' the control
        '************************************************************************************************************
        If _isReady = False Then AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
        ' Inverse of SetCheckEnabled: a checked box disables the control.
        If Variable = 0 Then
            Control.Enabled = True : Check.Checked = False
        Else
            Control.Enabled = False : Check.Checked = True
        End If
    End Sub

    Private Sub SetCheckPairEnabled(ByRef Check As CheckBox, ByRef Control As Control, ByRef Control2 As Control, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value and enables
        ' the control
        '************************************************************************************************************
        If _isReady = False Then AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
        ' Both controls always share the check box's enabled state.
        If Variable = 0 Then
            Control.Enabled = False : Control2.Enabled = False : Check.Checked = False
        Else
            Control.Enabled = True : Control2.Enabled = True : Check.Checked = True
        End If
    End Sub

    Private Sub SetCheckState(ByRef Check As CheckBox, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value
        '************************************************************************************************************
        If _isReady = False Then AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
        ' Any non-zero value checks the box.
        If Variable = 0 Then
            Check.Checked = False
        Else
            Check.Checked = True
        End If
    End Sub

    Private Sub SetDualCheckState(ByRef Check As CheckBox, ByRef Check2 As CheckBox, ByRef Control As Control, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value and enables
        ' the control
        '************************************************************************************************************
        If _isReady = False Then
            AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
            AddHandler Check2.CheckedChanged, AddressOf HandleCheckChanged
        End If
        ' Both boxes get handlers, but how Variable maps to their states is decided by
        ' SetCheckBoxesFromState.
        PlotRenderer3.SetCheckBoxesFromState(Check, Check2, Control, Variable)
    End Sub

    Private Sub SetDualCheckGroup(ByRef Check As CheckBox, ByRef Check2 As CheckBox, ByRef Control1 As Control, ByRef ControlWords As Control, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value and enables
        ' the control
        '************************************************************************************************************
        If _isReady = False Then
            AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
            AddHandler Check2.CheckedChanged, AddressOf HandleCheckChanged
        End If
        ' The same pair of boxes is applied twice with the same value, once for each control, so
        ' both controls follow one state.
        PlotRenderer3.SetCheckBoxesFromState(Check, Check2, Control1, Variable)
        PlotRenderer3.SetCheckBoxesFromState(Check, Check2, ControlWords, Variable)
    End Sub


    Private Sub SetCheckInvertEnabled(ByRef Check As CheckBox, ByRef Control As Control, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value and enables
        ' the control
        '************************************************************************************************************
        If _isReady = False Then AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
        ' Same behaviour as SetCheckInverseEnabled: a non-zero value checks the box and disables
        ' the control.
        If Variable = 0 Then
            Control.Enabled = True : Check.Checked = False
        Else
            Control.Enabled = False : Check.Checked = True
        End If
    End Sub

    Private Sub SetComboText(ByRef ComboCtrl As ComboBoxNC, ByVal ItemList As String, ByVal Contents As Double)
        '****************************************************************************************
        ' This sub loads the combo's texts box with what is supposed to be there and
        ' makes sure the are no events associated with it.
        '****************************************************************************************
        If _isReady = False Then
            AddHandler ComboCtrl.Leave, AddressOf BinUnitChanged
            AddHandler ComboCtrl.SelectedIndexChanged, AddressOf HandleSettingChanged
            ' As in SetComboBoxIndex, the item list is loaded only on the first call; later calls
            ' change only the edit text.
            ChartHelpers.FillComboFromDelimited(ComboCtrl, ItemList)
        End If
        ' The stored number is shown as text, so the combo can hold a value that is not one of its
        ' items.
        ComboCtrl.Text = PlotRenderer3.DoubleToText(Contents)
    End Sub

    Private Sub SetComboValueText(ByRef ComboCtrl As ComboBoxNC, ByVal Combo As String, ByVal TextValue As String)
        '****************************************************************************************
        ' This sub loads the combo's texts box with what is supposed to be there and
        ' makes sure the are no events associated with it.
        '****************************************************************************************
        If _isReady = False Then
            AddHandler ComboCtrl.Leave, AddressOf ComboBoxTextChanged
            AddHandler ComboCtrl.SelectedValueChanged, AddressOf ComboBoxTextChanged
        End If
        ' Unlike SetComboText, the items are reloaded on every call, while the handlers are still
        ' attached only once.
        ChartHelpers.FillComboFromDelimited(ComboCtrl, Combo)
        ComboCtrl.Text = TextValue
    End Sub

    Private Sub SetComboIndexOnly(ByRef ComboCtrl As ComboBoxNC, ByVal ItemList As String, ByVal Position As Integer)
        '******************************************************************
        'This routine sets combo boxes to proper setting without generating
        '   the combo click event event but enables difference from
        '   SetComboBoxIndex
        '******************************************************************
        If _isReady = False Then AddHandler ComboCtrl.SelectedIndexChanged, AddressOf HandleSettingChanged
        ' The list is reloaded on every call before the index is set, so Position must be valid
        ' for this call's ItemList.
        ChartHelpers.FillComboFromDelimited(ComboCtrl, ItemList)
        ComboCtrl.SelectedIndex = Position
    End Sub

    Private Sub SetComboIndexPanel(ByRef ComboCtrl As ComboBoxNC, ByRef Panel As Panel, ByVal ItemList As String, ByVal IndexPosition As Integer)
        '******************************************************************
        'This routine sets combo boxes to proper setting without generating
        '   the combo click event event which can recreate the plot
        '   (SHOULD ONLY BE USED FOR AXES FAMILY OPTION NUMBERS)
        '******************************************************************
        If _isReady = False Then AddHandler ComboCtrl.SelectedIndexChanged, AddressOf HandleSettingChanged
        ChartHelpers.FillComboFromDelimited(ComboCtrl, ItemList)
        ComboCtrl.SelectedIndex = IndexPosition
        ' Only index 1 enables the panel; 0, -1 and anything above 1 leave it disabled.
        Select Case IndexPosition
            Case 0 : Panel.Enabled = False
            Case 1 : Panel.Enabled = True
            Case Else : Panel.Enabled = False
        End Select
    End Sub

    Private Sub SetSplitButtonLines(ByRef SplitBtn As SplitButton, ByRef LineBack As LineGroupsStructure)
        If _isReady = False Then
            ' Handlers are attached once; the line preview is redrawn on every call.
            AddHandler SplitBtn.GetWindowReady, AddressOf ClearSelectionClick
            AddHandler SplitBtn.ButtonClicked, AddressOf SplitButtonSelected
            AddHandler SplitBtn.CustomButtonClicked, AddressOf OnSplitButtonClick
        End If
        PlotRenderer3.DrawLinePreview(0, SplitBtn, LineBack)
    End Sub

    Private Sub SetSplitButtonSymbol(ByRef SplitBtn As SplitButton, ByRef HoldSym As SymbolStructure)
        '*****************************************************************************
        'This routine fills the Split Button for Symbols.
        '******************************************************************************
        If _isReady = False Then
            ' Handlers are attached once; the symbol is drawn into the button's current image on
            ' every call.
            AddHandler SplitBtn.ButtonClicked, AddressOf HandleSymbolImageChanged
            AddHandler SplitBtn.CustomButtonClicked, AddressOf HandleCustomSymbolClick
            AddHandler SplitBtn.GetWindowReady, AddressOf HandleItemClick
        End If
        PlotFormFactory.DrawSymbolImage(3, HoldSym, SplitBtn.Image)
    End Sub

    Private Sub InitLegendPositionRadios()
        '***************************************************************************
        'This routine puts the address into the code that indicates the legend
        ' location.  This will then be plotted as part of the plot procedure.
        '***************************************************************************
        If _isReady = False Then
            ' All 25 position radios share one handler, which is attached only on first load.
            AddHandler ThirteenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler TwelfthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler EleventhRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler FourthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler FirstRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler TwentyFirstRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler TwentiethRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler SeventhRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler ThirdRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler NineteenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler EighteenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler SeventeenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler SixthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler SecondRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler SixteenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler FifteenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler FourteenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler FifthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler TenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler NinthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler EighthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler RadioButton21.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler RadioButton20.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler RadioButton19.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler RadioButton18.CheckedChanged, AddressOf OnLegendRadioChanged
        End If

        ' Inside 0 and 1 pick different radio sets; any other Inside value checks nothing and
        ' leaves the previous selection.
        Select Case _violinPlot.Legend.Inside
            Case 0
                ' Position 12 has no radio outside the plot and is skipped, as are values above
                ' 16, leaving the previous selection.
                Select Case _violinPlot.Legend.Position
                    Case 0 : ThirteenthRadioButton.Checked = True
                    Case 1 : TwelfthRadioButton.Checked = True
                    Case 2 : EleventhRadioButton.Checked = True
                    Case 3 : TenthRadioButton.Checked = True
                    Case 4 : NinthRadioButton.Checked = True
                    Case 5 : EighthRadioButton.Checked = True
                    Case 6 : FourthRadioButton.Checked = True
                    Case 7 : ThirdRadioButton.Checked = True
                    Case 8 : SecondRadioButton.Checked = True
                    Case 9 : SeventhRadioButton.Checked = True
                    Case 10 : SixthRadioButton.Checked = True
                    Case 11 : FifthRadioButton.Checked = True
                    ' Positions 13 to 16 use the RadioButton21 to RadioButton18 set, in descending
                    ' order.
                    Case 13 : RadioButton21.Checked = True
                    Case 14 : RadioButton20.Checked = True
                    Case 15 : RadioButton19.Checked = True
                    Case 16 : RadioButton18.Checked = True
                End Select
            Case 1
                ' Inside the plot only positions 0 to 5, 7, 10 and 12 have a radio; other values
                ' leave the previous selection.
                Select Case _violinPlot.Legend.Position
                    Case 0 : FirstRadioButton.Checked = True
                    Case 1 : TwentyFirstRadioButton.Checked = True
                    Case 2 : TwentiethRadioButton.Checked = True
                    Case 3 : SixteenthRadioButton.Checked = True
                    Case 4 : FifteenthRadioButton.Checked = True
                    Case 5 : FourteenthRadioButton.Checked = True
                    Case 7 : NineteenthRadioButton.Checked = True
                    Case 10 : SeventeenthRadioButton.Checked = True
                    Case 12 : EighteenthRadioButton.Checked = True
                End Select
        End Select
    End Sub

    Private Sub SetRadioSelection(ByRef Radio0 As RadioButtonNC, ByRef Radio1 As RadioButtonNC, ByRef Radio2 As RadioButtonNC, ByRef Var As Integer)
        If _isReady = False Then
            AddHandler Radio0.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler Radio1.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler Radio2.CheckedChanged, AddressOf OnPlotOptionRadioChanged
        End If
        ' A Var outside 0 to 2 checks none of the three radios and leaves the earlier choice in
        ' place.
        Select Case Var
            Case 0 : Radio0.Checked = True
            Case 1 : Radio1.Checked = True
            Case 2 : Radio2.Checked = True
        End Select
    End Sub

    Private Sub SetTextBoxText(ByVal Grupa As Integer, ByRef TextCtrl As TextBoxNC, ByVal Contents As String)
        If _isReady = False Then
            ' Group 0 reacts only when focus leaves the box, group 1 on every text change; any
            ' other group gets no handler.
            Select Case Grupa
                Case 0 : AddHandler TextCtrl.Leave, AddressOf OnTextBoxModified
                Case 1 : AddHandler TextCtrl.TextChanged, AddressOf OnTextBoxModified
            End Select
        End If

        ' The text is assigned after the handler is attached, so on first load it can reach a
        ' group 1 handler.
        TextCtrl.Text = Contents
    End Sub

    Private Sub SetComboVisibility(ByRef XAxes As ComboBox, ByRef YAxes As ComboBox, ByRef ZAxes As ComboBox, ByRef AxesVarbl As Integer)
        Dim VariableLocation1 As Integer

        ' This reads the combo's current selection, so it must run after the combo has been
        ' loaded.
        VariableLocation1 = XAxes.SelectedIndex()
        Select Case VariableLocation1
            Case 0 : AxesVarbl = 0 : YAxes.Visible = True : ZAxes.Visible = False
            ' Every index other than 0, including -1 for no selection, sets 1 and shows the Z
            ' combo instead of Y.
            Case Else : AxesVarbl = 1 : YAxes.Visible = False : ZAxes.Visible = True
        End Select
    End Sub

    Private Sub SetComboEnableState(ByRef Combo As ComboBox, ByRef TargetCombo As ComboBox, ByRef Variable As Integer)
        Dim VariableLocation1 As Integer

        ' Index 0 stores 0 and disables the target; every other index, including -1, stores 1 and
        ' enables it.
        VariableLocation1 = Combo.SelectedIndex
        Select Case VariableLocation1
            Case 0
                Variable = 0 : TargetCombo.Enabled = False
            Case Else
                Variable = 1 : TargetCombo.Enabled = True
        End Select
    End Sub

    Private Sub ApplyAxisScale(ByVal AxisOption As Integer)
        Select Case AxisOption
            ' Option 0 changes no scale, but the tick and grid update below still runs.
            Case 0
            Case 1
                ' Both axes get the same scale, one more than the combo index, e.g. index 0 gives
                ' 1 and index 1 gives 2.
                _violinPlot.Axis(0).Scale = ComboBoxControl1.SelectedIndex + 1
                _violinPlot.Axis(1).Scale = ComboBoxControl1.SelectedIndex + 1
                ' Only scales 1 and 2 change the panel and button states; any other value, such as
                ' 0 from an index of -1, leaves them as they were.
                Select Case _violinPlot.Axis(1).Scale
                    Case 1
                        PanelControl2.Enabled = False
                        button1.Enabled = True
                        Button43.Enabled = True
                    Case 2
                        PanelControl2.Enabled = True
                        button1.Enabled = False
                        Button43.Enabled = False
                End Select
        End Select
        ' Runs for every option, including those that changed nothing.
        UpdateTickGridStates()
    End Sub
End Class
End Namespace
