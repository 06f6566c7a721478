' Loads the pie chart's stored settings into the form's option controls. Each helper adds the
' control's event handlers only while _isLoaded is False, then writes the stored value into the
' control. The value write runs on every call, so a later call refreshes the control without
' adding its handlers again. Integer flags are read as zero for off and any other value for on.
' The legend position radios are chosen from the Legend Inside and Position pair, and
' OnLegendItemSelected copies one legend group's flags and values into a set of shared detail
' controls.
Imports System.Math
Imports RenlevoControls
Imports Reporting
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handler is attached before Value is written, so on the first pass this assignment can
    ''' already reach ApplySpinBoxValue if SpinBoxNC raises ValueChanged when it is set in code.
    ''' </summary>
    Private Sub SetSpinBoxValue(ByRef spin As SpinBoxNC, ByVal ofVal As Integer)
        If _isLoaded = False Then
            AddHandler spin.ValueChanged, AddressOf ApplySpinBoxValue
        End If
        spin.Value = ofVal
    End Sub
    ''' <summary>
    ''' Only wires the click handler. No stored value goes with the button, so after loading this
    ''' call does nothing.
    ''' </summary>
    Private Sub AttachButtonClick(ByRef btnFill As Button)
        If _isLoaded = False Then
            AddHandler btnFill.Click, AddressOf HandleSettingsButtonClick
        End If
    End Sub
    ''' <summary>
    ''' Three events of the split button get separate handlers: the main click, the custom click,
    ''' and GetWindowReady.
    ''' </summary>
    Private Sub InitFillButton(ByRef btnFillSymbol As SplitButton, ByRef Fill As FillStructure)
        If _isLoaded = False Then
            AddHandler btnFillSymbol.ButtonClicked, AddressOf ApplyFillColor
            AddHandler btnFillSymbol.CustomButtonClicked, AddressOf PickFillColor
            AddHandler btnFillSymbol.GetWindowReady, AddressOf ShowFillPicker
        End If

        ' The image is redrawn from Fill on every call, so the button keeps showing the current
        ' fill even after the handlers exist.
        PlotRenderer3.UpdateSplitButtonImage(1, 0, btnFillSymbol, Fill)
    End Sub
    ''' <summary>
    ''' A zero ofVal disables cntrl and clears chk. Any other value, for example 1 or -1, enables
    ''' cntrl and checks chk. Enabled is set before Checked, so cntrl already matches when
    ''' CheckedChanged is raised.
    ''' </summary>
    Private Sub SetCheckBoxEnabledState(ByRef chk As CheckBox, ByRef cntrl As Control, ByRef ofVal As Integer)
        If _isLoaded = False Then
            AddHandler chk.CheckedChanged, AddressOf OnLabelOptionCheckChanged
        End If

        If ofVal = 0 Then
            cntrl.Enabled = False
            chk.Checked = False
        Else
            cntrl.Enabled = True
            chk.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Same mapping as SetCheckBoxEnabledState, applied to two dependent controls that always share
    ''' one enabled state.
    ''' </summary>
    Private Sub SetCheckBoxPairEnabled(ByRef chk As CheckBox, ByRef cntrl1 As Control, ByRef cntrl2 As Control, ByRef ofVal As Integer)
        If _isLoaded = False Then
            AddHandler chk.CheckedChanged, AddressOf OnLabelOptionCheckChanged
        End If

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
    ''' <summary>
    ''' Same zero/nonzero mapping with no dependent control; only the check mark follows ofVal.
    ''' </summary>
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
    ''' <summary>
    ''' Both check boxes report to the same handler. How ofVal becomes check marks and panel state
    ''' is decided inside PlotRenderer3.SetCheckBoxesFromState.
    ''' </summary>
    Private Sub SyncCheckBoxesWithPanel(ByRef chkCustom As CheckBox, ByRef chkOrder As CheckBox, ByRef pCustom As Panel, ByRef ofVal As Integer)
        If _isLoaded = False Then
            AddHandler chkCustom.CheckedChanged, AddressOf OnLabelOptionCheckChanged
            AddHandler chkOrder.CheckedChanged, AddressOf OnLabelOptionCheckChanged
        End If

        PlotRenderer3.SetCheckBoxesFromState(chkCustom, chkOrder, pCustom, ofVal)
    End Sub
    ''' <summary>
    ''' The same check boxes and ofVal are applied once for each panel, so both panels get the state
    ''' for one value, and the check boxes are written twice with identical input.
    ''' </summary>
    Private Sub SyncCheckBoxesWithPanels(ByRef chkCustom As CheckBox, ByRef chkOrder As CheckBox, ByRef pCustom As Panel, ByRef pOrder As Panel, ByRef ofVal As Integer)
        If _isLoaded = False Then
            AddHandler chkCustom.CheckedChanged, AddressOf OnLabelOptionCheckChanged
            AddHandler chkOrder.CheckedChanged, AddressOf OnLabelOptionCheckChanged
        End If

        PlotRenderer3.SetCheckBoxesFromState(chkCustom, chkOrder, pCustom, ofVal)
        PlotRenderer3.SetCheckBoxesFromState(chkCustom, chkOrder, pOrder, ofVal)
    End Sub

    ''' <summary>
    ''' Leave and SelectedValueChanged share one handler, so both a typed entry (on focus loss) and
    ''' a pick from the list are reported. The list is rebuilt from the delimited ofVal, and Text is
    ''' then set to tyText, which need not be one of the items.
    ''' </summary>
    Private Sub SetComboBoxText(ByRef cmbox As ComboBoxNC, ByVal ofVal As String, ByVal tyText As String)
        If _isLoaded = False Then
            AddHandler cmbox.Leave, AddressOf OnComboBoxTextChanged
            AddHandler cmbox.SelectedValueChanged, AddressOf OnComboBoxTextChanged
        End If

        ChartHelpers.FillComboFromDelimited(cmbox, ofVal)
        cmbox.Text = tyText
    End Sub
    ''' <summary>
    ''' The list is filled before SelectedIndex is set, so index counts into the new items. A
    ''' standard combo box accepts only -1 up to the item count minus one and throws
    ''' ArgumentOutOfRangeException for any other value.
    ''' </summary>
    Private Sub SetComboBoxSelectedIndex(ByRef cmbox As ComboBoxNC, ByVal ofVal As String, ByVal index As Integer)
        If _isLoaded = False Then
            AddHandler cmbox.SelectedIndexChanged, AddressOf ChartOptionChanged
        End If

        ChartHelpers.FillComboFromDelimited(cmbox, ofVal)
        cmbox.SelectedIndex = index
    End Sub
    ''' <summary>
    ''' GetWindowReady is wired to ResetFillColor here rather than to a line-specific handler. The
    ''' preview is redrawn from st on every call.
    ''' </summary>
    Private Sub InitLineGroupButton(ByRef btn As SplitButton, ByRef st As LineGroupsStructure)
        If _isLoaded = False Then
            AddHandler btn.GetWindowReady, AddressOf ResetFillColor
            AddHandler btn.ButtonClicked, AddressOf ApplyLineFormatSelection
            AddHandler btn.CustomButtonClicked, AddressOf ShowLineFormatDialog
        End If
        PlotRenderer3.DrawLinePreview(0, btn, st)
    End Sub
    ''' <summary>
    ''' The symbol is drawn into the button's existing Image, so the button must already have an
    ''' image when this runs.
    ''' </summary>
    Private Sub InitSymbolButton(ByRef btnFont As SplitButton, ByRef st As SymbolStructure)
        If _isLoaded = False Then
            AddHandler btnFont.ButtonClicked, AddressOf ApplySymbolImage
            AddHandler btnFont.CustomButtonClicked, AddressOf ApplySymbolLabel
            AddHandler btnFont.GetWindowReady, AddressOf ShowSymbolPicker
        End If
        PlotFormFactory.DrawSymbolImage(3, st, btnFont.Image)
    End Sub

    ''' <summary>
    ''' All 25 radio buttons share LegendPositionChanged, so a single handler has to tell the
    ''' placements apart by sender.
    ''' </summary>
    Private Sub SyncLegendRadioButtons()
        If _isLoaded = False Then
            AddHandler RadioButtonThirteenth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonTwelfth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonEleventh.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonFourth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonFirst.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonTwentyFirst.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonTwentieth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSeventh.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonThird.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonNineteenth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonEighteenth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSeventeenth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSixth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSecond.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSixteenth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonFifteenth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonFourteenth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonFifth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonTenth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonNinth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonEighth.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton4.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton3.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton2.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton1.CheckedChanged, AddressOf LegendPositionChanged
        End If

        ' Inside 0 maps Position 0–11 and 13–16 to a radio button, and Position 12 has no match.
        ' Inside 1 maps only 0–5, 7, 10 and 12; for example, Inside 1 with Position 12 checks
        ' RadioButtonEighteenth. Any other Inside value, or an unlisted Position, checks nothing
        ' and leaves the previous selection in place.
        Select Case _pieChart.Legend.Inside
            Case 0
                Select Case _pieChart.Legend.Position
                    Case 0
                        RadioButtonThirteenth.Checked = True
                    Case 1
                        RadioButtonTwelfth.Checked = True
                    Case 2
                        RadioButtonEleventh.Checked = True
                    Case 3
                        RadioButtonTenth.Checked = True
                    Case 4
                        RadioButtonNinth.Checked = True
                    Case 5
                        RadioButtonEighth.Checked = True
                    Case 6
                        RadioButtonFourth.Checked = True
                    Case 7
                        RadioButtonThird.Checked = True
                    Case 8
                        RadioButtonSecond.Checked = True
                    Case 9
                        RadioButtonSeventh.Checked = True
                    Case 10
                        RadioButtonSixth.Checked = True
                    Case 11
                        RadioButtonFifth.Checked = True
                    Case 13
                        RadioButton4.Checked = True
                    Case 14
                        RadioButton3.Checked = True
                    Case 15
                        RadioButton2.Checked = True
                    Case 16
                        RadioButton1.Checked = True

                End Select
            Case 1
                Select Case _pieChart.Legend.Position
                    Case 0
                        RadioButtonFirst.Checked = True
                    Case 1
                        RadioButtonTwentyFirst.Checked = True
                    Case 2
                        RadioButtonTwentieth.Checked = True
                    Case 3
                        RadioButtonSixteenth.Checked = True
                    Case 4
                        RadioButtonFifteenth.Checked = True
                    Case 5
                        RadioButtonFourteenth.Checked = True
                    Case 7
                        RadioButtonNineteenth.Checked = True
                    Case 12
                        RadioButtonEighteenth.Checked = True
                    Case 10
                        RadioButtonSeventeenth.Checked = True
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Only the GLab(1) entry decides the selection. CustomRotationType 0 checks RadioButton54 and
    ''' 1 checks RadioButton52. Any other value leaves both radios as they were.
    ''' </summary>
    Private Sub BindLabelRotationRadios()
        If _isLoaded = False Then
            AddHandler RadioButton54.CheckedChanged, AddressOf OnLabelRotationChanged
            AddHandler RadioButton52.CheckedChanged, AddressOf OnLabelRotationChanged
        End If

        Select Case _pieChart.LegendLabelsOut.GLab(1).TxT.CustomRotationType
            Case 0
                RadioButton54.Checked = True
            Case 1
                RadioButton52.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' index picks when edits are reported. With 0, OnFieldModified runs once when focus leaves.
    ''' With 1, it runs on every text change. Any other index adds no handler but still writes the
    ''' text.
    ''' </summary>
    Private Sub SetTextBoxText(ByVal index As Integer, ByRef txt As TextBoxNC, ByVal ofVal As String)
        If _isLoaded = False Then
            Select Case index
                Case 0
                    AddHandler txt.Leave, AddressOf OnFieldModified
                Case 1
                    AddHandler txt.TextChanged, AddressOf OnFieldModified
            End Select
        End If
        txt.Text = ofVal
    End Sub

    ''' <summary>
    ''' Shows the settings of the legend group selected in the checked list box, using the shared
    ''' check boxes, text boxes and spin boxes.
    ''' </summary>
    Private Sub OnLegendItemSelected(sender As Object, e As EventArgs)
        Dim chk As Boolean
        Dim index As Integer
        Dim gr As LegendGroupType()
        ' With nothing selected (SelectedIndex -1) there is no group to show, so the controls keep
        ' their current values.
        If GetCheckedListBox12().SelectedIndex < 0 Then Return
        ' GroupOrder is read one-based. List row 0 reads GroupOrder(1) and row 2 reads
        ' GroupOrder(3), and the value found there is the index into GroupLabels, so list order
        ' and label storage order can differ.
        index = _pieChart.Legend.GroupOrder(GetCheckedListBox12().SelectedIndex + 1)
        chk = GetCheckedListBox12().GetItemChecked(GetCheckedListBox12().SelectedIndex)
        gr = _pieChart.Legend.GroupLabels

        ' The item's check mark is written back into the group's Show flag as 0 or 1, and Panel3
        ' is enabled only for a shown group.
        If chk = False Then
            gr(index).Show = 0
            Panel3.Enabled = False
        Else
            gr(index).Show = 1
            Panel3.Enabled = True
        End If

        ' Each stored flag follows the same rule as the helpers above: zero clears its check box,
        ' and any other value checks it.
        If gr(index).CustomFont = 0 Then
            CheckBoxTwo.Checked = False
        Else
            CheckBoxTwo.Checked = True
        End If

        If gr(index).CustomLabel = 0 Then
            CheckBoxOne.Checked = False
        Else
            CheckBoxOne.Checked = True
        End If

        If gr(index).CustomLayout = 0 Then
            CheckBoxThree.Checked = False
        Else
            CheckBoxThree.Checked = True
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
        ' The text, title, symbol size and vertical spacing are copied last, after all the flag
        ' check boxes are set. SpinBox values must lie within each spin box's range.
        TextBoxSix.Text = gr(index).TxT.Text
        TextBoxNC26.Text = gr(index).Title.Text
        SpinBoxThird.Value = gr(index).SymbolSize
        SpinBoxNC4.Value = gr(index).VerticalSpace
    End Sub
End Class
End Namespace
