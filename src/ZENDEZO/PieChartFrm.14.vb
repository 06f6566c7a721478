Imports System.Math
Imports RenlevoControls
Imports Reporting
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
	Inherits System.Windows.Forms.Form

    Private Sub SetSpinBoxValue(ByRef spin As SpinBoxNC, ByVal ofVal As Integer)
        ' Handlers are attached only on the first fill, while _isLoaded is False. A later refill
        ' that called AddHandler again would attach the handler a second time, and it would then
        ' run twice for every change.
        If _isLoaded = False Then
            ' The handler is attached before the value is assigned. If assigning the value raises
            ' ValueChanged, the handler therefore already runs during the fill and must cope with
            ' that.
            AddHandler spin.ValueChanged, AddressOf ApplySpinBoxValue
        End If
        spin.Value = ofVal
    End Sub
    Private Sub AttachButtonClick(ByRef btnFill As Button)
        If _isLoaded = False Then
            AddHandler btnFill.Click, AddressOf HandleSettingsButtonClick
        End If
    End Sub
    Private Sub InitFillButton(ByRef btnFillSymbol As SplitButton, ByRef Fill As FillStructure)
        If _isLoaded = False Then
            AddHandler btnFillSymbol.ButtonClicked, AddressOf ApplyFillColor
            AddHandler btnFillSymbol.CustomButtonClicked, AddressOf PickFillColor
            AddHandler btnFillSymbol.GetWindowReady, AddressOf ShowFillPicker
        End If

        ' The preview image is redrawn on every call, but the handlers are attached only once.
        PlotRenderer3.UpdateSplitButtonImage(1, 0, btnFillSymbol, Fill)
    End Sub
    Private Sub SetCheckBoxEnabledState(ByRef chk As CheckBox, ByRef cntrl As Control, ByRef ofVal As Integer)
        If _isLoaded = False Then
            ' Because the handler is attached before Checked is set, CheckedChanged fires during
            ' the fill whenever the stored state differs from the designer state.
            AddHandler chk.CheckedChanged, AddressOf OnLabelOptionCheckChanged
        End If

        ' Zero means off. Any nonzero value, including negative ones, turns the option on and
        ' enables the dependent control.
        If ofVal = 0 Then
            cntrl.Enabled = False
            chk.Checked = False
        Else
            cntrl.Enabled = True
            chk.Checked = True
        End If
    End Sub
    Private Sub SetCheckBoxPairEnabled(ByRef chk As CheckBox, ByRef cntrl1 As Control, ByRef cntrl2 As Control, ByRef ofVal As Integer)
        If _isLoaded = False Then
            AddHandler chk.CheckedChanged, AddressOf OnLabelOptionCheckChanged
        End If

        ' Both dependent controls are enabled and disabled together with the checkbox.
        If ofVal = 0 Then
            cntrl1.Enabled = False
            cntrl2.Enabled = False
            chk.Checked = False
        Else
            cntrl1.Enabled = True
            cntrl2.Enabled = True
            chk.Checked = True
        End If
    End Sub
    Private Sub SetCheckBoxChecked(ByRef chk As CheckBox, ByRef ofVal As Integer)
        If _isLoaded = False Then
            AddHandler chk.CheckedChanged, AddressOf OnLabelOptionCheckChanged
        End If

        If ofVal = 0 Then
            chk.Checked = False
        Else
            chk.Checked = True
        End If
    End Sub
    Private Sub SyncCheckBoxesWithPanel(ByRef chkCustom As CheckBox, ByRef chkOrder As CheckBox, ByRef pCustom As Panel, ByRef ofVal As Integer)
        If _isLoaded = False Then
            AddHandler chkCustom.CheckedChanged, AddressOf OnLabelOptionCheckChanged
            AddHandler chkOrder.CheckedChanged, AddressOf OnLabelOptionCheckChanged
        End If

        PlotRenderer3.SetCheckBoxesFromState(chkCustom, chkOrder, pCustom, ofVal)
    End Sub
    Private Sub SyncCheckBoxesWithPanels(ByRef chkCustom As CheckBox, ByRef chkOrder As CheckBox, ByRef pCustom As Panel, ByRef pOrder As Panel, ByRef ofVal As Integer)
        If _isLoaded = False Then
            AddHandler chkCustom.CheckedChanged, AddressOf OnLabelOptionCheckChanged
            AddHandler chkOrder.CheckedChanged, AddressOf OnLabelOptionCheckChanged
        End If

        PlotRenderer3.SetCheckBoxesFromState(chkCustom, chkOrder, pCustom, ofVal)
        ' The same pair of checkboxes sets the state of both panels from one value.
        PlotRenderer3.SetCheckBoxesFromState(chkCustom, chkOrder, pOrder, ofVal)
    End Sub

    Private Sub SetComboBoxText(ByRef cmbox As ComboBoxNC, ByVal ofVal As String, ByVal tyText As String)
        If _isLoaded = False Then
            ' Leave and SelectedValueChanged share one handler, so both typed text and a picked
            ' item are caught.
            AddHandler cmbox.Leave, AddressOf OnComboBoxTextChanged
            AddHandler cmbox.SelectedValueChanged, AddressOf OnComboBoxTextChanged
        End If

        ChartHelpers.FillComboFromDelimited(cmbox, ofVal)
        ' The text is set after the list is filled so that the fill does not replace it. The text
        ' need not be one of the items.
        cmbox.Text = tyText
    End Sub
    Private Sub SetComboBoxSelectedIndex(ByRef cmbox As ComboBoxNC, ByVal ofVal As String, ByVal index As Integer)
        If _isLoaded = False Then
            AddHandler cmbox.SelectedIndexChanged, AddressOf ChartOptionChanged
        End If

        ChartHelpers.FillComboFromDelimited(cmbox, ofVal)
        ' The index refers to the items just loaded from ofVal, so it must be set after the fill.
        cmbox.SelectedIndex = index
    End Sub
    Private Sub InitLineGroupButton(ByRef btn As SplitButton, ByRef st As LineGroupsStructure)
        If _isLoaded = False Then
            AddHandler btn.GetWindowReady, AddressOf ResetFillColor
            AddHandler btn.ButtonClicked, AddressOf ApplyLineFormatSelection
            AddHandler btn.CustomButtonClicked, AddressOf ShowLineFormatDialog
        End If
        PlotRenderer3.DrawLinePreview(0, btn, st)
    End Sub
    Private Sub InitSymbolButton(ByRef btnFont As SplitButton, ByRef st As SymbolStructure)
        If _isLoaded = False Then
            AddHandler btnFont.ButtonClicked, AddressOf ApplySymbolImage
            AddHandler btnFont.CustomButtonClicked, AddressOf ApplySymbolLabel
            AddHandler btnFont.GetWindowReady, AddressOf ShowSymbolPicker
        End If
        PlotFormFactory.DrawSymbolImage(3, st, btnFont.Image)
    End Sub

    Private Sub SyncLegendRadioButtons()
        If _isLoaded = False Then
            AddHandler GetRadioButtonThirteenth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonTwelfth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonEleventh().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonFourth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonFirst().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonTwentyFirst().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonTwentieth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonSeventh().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonThird().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonNineteenth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonEighteenth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonSeventeenth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonSixth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonSecond().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonSixteenth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonFifteenth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonFourteenth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonFifth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonTenth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonNinth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButtonEighth().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButton4().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButton3().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButton2().CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GetRadioButton1().CheckedChanged, AddressOf LegendPositionChanged
        End If

        ' Inside picks one of two radio sets: 0 uses the first set and 1 the second. Any other
        ' Inside value, or a Position not listed under its set, checks no button and leaves the
        ' previous choice as it was.
        Select Case _pieChart.Legend.Inside
            Case 0
                ' Position numbers do not follow the button names in order. For example, 3 checks
                ' Tenth and 6 checks Fourth, so match each case by its number.
                Select Case _pieChart.Legend.Position
                    Case 0
                        GetRadioButtonThirteenth().Checked = True
                    Case 1
                        GetRadioButtonTwelfth().Checked = True
                    Case 2
                        GetRadioButtonEleventh().Checked = True
                    Case 3
                        GetRadioButtonTenth().Checked = True
                    Case 4
                        GetRadioButtonNinth().Checked = True
                    Case 5
                        GetRadioButtonEighth().Checked = True
                    Case 6
                        GetRadioButtonFourth().Checked = True
                    Case 7
                        GetRadioButtonThird().Checked = True
                    Case 8
                        GetRadioButtonSecond().Checked = True
                    Case 9
                        GetRadioButtonSeventh().Checked = True
                    Case 10
                        GetRadioButtonSixth().Checked = True
                    Case 11
                        GetRadioButtonFifth().Checked = True
                    Case 13
                        GetRadioButton4().Checked = True
                    Case 14
                        GetRadioButton3().Checked = True
                    Case 15
                        GetRadioButton2().Checked = True
                    Case 16
                        GetRadioButton1().Checked = True

                End Select
            Case 1
                Select Case _pieChart.Legend.Position
                    Case 0
                        GetRadioButtonFirst().Checked = True
                    Case 1
                        GetRadioButtonTwentyFirst().Checked = True
                    Case 2
                        GetRadioButtonTwentieth().Checked = True
                    Case 3
                        GetRadioButtonSixteenth().Checked = True
                    Case 4
                        GetRadioButtonFifteenth().Checked = True
                    Case 5
                        GetRadioButtonFourteenth().Checked = True
                    Case 7
                        GetRadioButtonNineteenth().Checked = True
                    Case 12
                        GetRadioButtonEighteenth().Checked = True
                    Case 10
                        GetRadioButtonSeventeenth().Checked = True
                End Select
        End Select
    End Sub
    Private Sub BindLabelRotationRadios()
        If _isLoaded = False Then
            AddHandler GetRadioButton54().CheckedChanged, AddressOf OnLabelRotationChanged
            AddHandler GetRadioButton52().CheckedChanged, AddressOf OnLabelRotationChanged
        End If

        ' The rotation type is read from element 1 of GLab only. A value other than 0 or 1 leaves
        ' both radios unchanged.
        Select Case _pieChart.LegendLabelsOut.GLab(1).TxT.CustomRotationType
            Case 0
                GetRadioButton54().Checked = True
            Case 1
                GetRadioButton52().Checked = True
        End Select
    End Sub
    Private Sub SetTextBoxText(ByVal index As Integer, ByRef txt As TextBoxNC, ByVal ofVal As String)
        If _isLoaded = False Then
            ' Index 0 reacts only when the box loses focus, and 1 reacts on every keystroke. Any
            ' other index attaches no handler, although the text is still set.
            Select Case index
                Case 0
                    AddHandler txt.Leave, AddressOf OnFieldModified
                Case 1
                    AddHandler txt.TextChanged, AddressOf OnFieldModified
            End Select
        End If
        txt.Text = ofVal
    End Sub

    Private Sub OnLegendItemSelected(sender As Object, e As EventArgs)
        Dim chk As Boolean
        Dim index As Integer
        Dim gr As LegendGroupType()
        ' The list is zero-based and GroupOrder is one-based: selecting the first row (index 0)
        ' reads GroupOrder(1). The result is the group's position in GLab, not the row number.
        index = _pieChart.Legend.GroupOrder(GetCheckedListBox12().SelectedIndex + 1)
        ' This requires a selected row. With SelectedIndex -1, GetItemChecked has no valid row to
        ' read.
        chk = GetCheckedListBox12().GetItemChecked(GetCheckedListBox12().SelectedIndex)
        gr = _pieChart.Legend.GroupLabels

        ' The row's check state is written back to the group as Show 0 or 1. The group's option
        ' panel is enabled only while the group is shown.
        If chk = False Then
            gr(index).Show = 0
            GetPanel3().Enabled = False
        Else
            gr(index).Show = 1
            GetPanel3().Enabled = True
        End If

        ' From here the controls are loaded from the group's stored flags, where a zero flag
        ' leaves the checkbox unchecked.
        If gr(index).CustomFont = 0 Then
            get_CheckBoxTwo().Checked = False
        Else
            get_CheckBoxTwo().Checked = True
        End If

        If gr(index).CustomLabel = 0 Then
            get_CheckBoxOne().Checked = False
        Else
            get_CheckBoxOne().Checked = True
        End If

        If gr(index).CustomLayout = 0 Then
            get_CheckBoxThree().Checked = False
        Else
            get_CheckBoxThree().Checked = True
        End If

        If gr(index).CustomTitle = 0 Then
            GetCheckBoxNC28().Checked = False
        Else
            GetCheckBoxNC28().Checked = True
        End If

        If gr(index).CustomSize = 0 Then
            GetCheckBox2().Checked = False
        Else
            GetCheckBox2().Checked = True
        End If

        If gr(index).NewColumn = 0 Then
            GetCheckBox4().Checked = False
        Else
            GetCheckBox4().Checked = True
        End If

        If gr(index).ShowVertSpace = 0 Then
            GetCheckBoxNC6().Checked = False
        Else
            GetCheckBoxNC6().Checked = True
        End If
        get_TextBoxSix().Text = gr(index).TxT.Text
        GetTextBoxNC26().Text = gr(index).Title.Text
        GetSpinBoxThird().Value = gr(index).SymbolSize
        GetSpinBoxNC4().Value = gr(index).VerticalSpace
    End Sub
End Class
End Namespace
