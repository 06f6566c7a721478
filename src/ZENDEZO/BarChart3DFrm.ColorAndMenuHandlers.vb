' Event handlers that connect the form's color split buttons, numeric shortcut menus and legend
' group list to the Chart model. Both color handlers find the clicked SplitButton by comparing its
' Name with each known button in turn. They pass that button and its matching Chart color to
' PlotRenderer3, store the button back through its setter or field, and then redraw with
' RenderChart(False). ColorButtonClick also stores a code in _ghostAction before it opens the
' color editor. UpdateLabelTexts reloads headings and the legend color-source list from
' StringTable, based on the factor count and on bar or dot mode.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
    Inherits Form

    'Private Variables

    Private Sub OnFillButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim TempButton As Button
        Dim ButtonName As SplitButton
        Dim i As New Integer
        ' CType throws InvalidCastException if this handler is attached to anything other than a
        ' SplitButton.
        ButtonName = CType(sender, SplitButton)
        ' SelectedIndex is zero-based, so i is one-based: picking the first drop-down entry gives
        ' i = 1, and with nothing selected (-1) i becomes 0.
        i = ButtonName.SelectedIndex + 1

        ' Case expressions are evaluated top to bottom until one matches, so every getter ahead of
        ' the matching case also runs. The first button whose Name equals the sender's wins, and
        ' an unmatched name goes straight to the redraw.
        Select Case ButtonName.Name
            Case GetSlot02().Name
                ' Each case repeats the same three steps: take the button, pass it to
                ' RenderColorButton with the index and the chart color it controls, then cast it
                ' back to SplitButton and store it.
                TempButton = GetSlot02()
                PlotRenderer3.RenderColorButton(i, TempButton, Chart.PD.BackgroundFill.SolidColor)
                SetSlot02(CType(TempButton, SplitButton))
            Case GetSplitButton2().Name
                TempButton = GetSplitButton2()
                PlotRenderer3.RenderColorButton(i, TempButton, Chart.PD.InteriorFill.SolidColor)
                SetSplitButton2(CType(TempButton, SplitButton))
            Case GetSplitButton3().Name
                TempButton = GetSplitButton3()
                PlotRenderer3.RenderColorButton(i, TempButton, Chart.Legend.Fill.SolidColor)
                SetSplitButton32(CType(TempButton, SplitButton))
                'Main Graph Background
            Case SplitButton7.Name
                ' Each wall index from 0 to 5 has its own split button, handled the same way.
                TempButton = SplitButton7
                PlotRenderer3.RenderColorButton(i, TempButton, Chart.Wall(0).FillFormat.Fill.SolidColor)
                SplitButton7 = CType(TempButton, SplitButton)

            Case SplitButton5.Name
                TempButton = SplitButton5
                PlotRenderer3.RenderColorButton(i, TempButton, Chart.Wall(1).FillFormat.Fill.SolidColor)
                SplitButton5 = CType(TempButton, SplitButton)
            Case SplitButton3.Name
                TempButton = SplitButton3
                PlotRenderer3.RenderColorButton(i, TempButton, Chart.Wall(2).FillFormat.Fill.SolidColor)
                SplitButton3 = CType(TempButton, SplitButton)
            Case SplitButton1.Name
                TempButton = SplitButton1
                PlotRenderer3.RenderColorButton(i, TempButton, Chart.Wall(3).FillFormat.Fill.SolidColor)
                SplitButton1 = CType(TempButton, SplitButton)
            Case SplitButtonControl02.Name
                TempButton = SplitButtonControl02
                PlotRenderer3.RenderColorButton(i, TempButton, Chart.Wall(4).FillFormat.Fill.SolidColor)
                SplitButtonControl02 = CType(TempButton, SplitButton)
            Case SplitButtonControl04.Name
                TempButton = SplitButtonControl04
                PlotRenderer3.RenderColorButton(i, TempButton, Chart.Wall(5).FillFormat.Fill.SolidColor)
                SplitButtonControl04 = CType(TempButton, SplitButton)

            Case Light_Color_Button().Name
                TempButton = Light_Color_Button()
                PlotRenderer3.RenderColorButton(i, TempButton, Chart.CustomLightColor.SolidColor)
                SetSplitButton1(CType(TempButton, SplitButton))

                'FillStripBackground
            Case GetSlot08().Name
                ' Fill strips 0 to 2 each have one split button, in index order.
                TempButton = GetSlot08()
                PlotRenderer3.RenderColorButton(i, TempButton, Chart.FillStrip(0).FillFormat.Fill.SolidColor)
                SetSlot08(CType(TempButton, SplitButton))
            Case GetSlot17().Name
                TempButton = GetSlot17()
                PlotRenderer3.RenderColorButton(i, TempButton, Chart.FillStrip(1).FillFormat.Fill.SolidColor)
                SetSlot17(CType(TempButton, SplitButton))
            Case GetSlot28().Name
                TempButton = GetSlot28()
                PlotRenderer3.RenderColorButton(i, TempButton, Chart.FillStrip(2).FillFormat.Fill.SolidColor)
                SetSlot28(CType(TempButton, SplitButton))

            Case GetSplitButton1().Name
                TempButton = GetSplitButton1()
                PlotRenderer3.RenderColorButton(i, TempButton, Chart.ReferenceValueFill.SolidColor)
                SetSplitButton12(CType(TempButton, SplitButton))
        End Select
        ' The chart is redrawn once after the Select, whether or not any case matched.
        RenderChart(False)
    End Sub

    '-------------------------
    Private Sub ColorButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim TempButton As Button
        Dim ButtonName As SplitButton
        'Capturing Button That is Calling for Color Box to Show
        ButtonName = CType(sender, SplitButton)

        ' Uses the same name matching as OnFillButtonClick, but calls EditColor with FormType
        ' instead of using a drop-down index.
        Select Case ButtonName.Name
            Case GetSplitButton3().Name
                ' _ghostAction is assigned before EditColor is called, so it already holds this
                ' button's value while the editor is open. Walls use 70 to 75 and fill strips 77
                ' to 79, in index order.
                _ghostAction = 43
                TempButton = GetSplitButton3()
                PlotRenderer3.EditColor(TempButton, Chart.Legend.Fill.SolidColor, FormType)
                SetSplitButton32(CType(TempButton, SplitButton))
            ' Of the three fills that are not walls, the legend takes 43 (above), the background
            ' 44 here, and the interior fill 45.
            Case GetSlot02().Name
                _ghostAction = 44
                TempButton = GetSlot02()
                PlotRenderer3.EditColor(TempButton, Chart.PD.BackgroundFill.SolidColor, FormType)
                SetSlot02(CType(TempButton, SplitButton))
            Case GetSplitButton2().Name
                _ghostAction = 45
                TempButton = GetSplitButton2()
                PlotRenderer3.EditColor(TempButton, Chart.PD.InteriorFill.SolidColor, FormType)
                SetSplitButton2(CType(TempButton, SplitButton))
            Case SplitButton7.Name
                _ghostAction = 70
                TempButton = SplitButton7
                PlotRenderer3.EditColor(TempButton, Chart.Wall(0).FillFormat.Fill.SolidColor, FormType)
                SplitButton7 = CType(TempButton, SplitButton)
            Case SplitButton5.Name
                _ghostAction = 71
                TempButton = SplitButton5
                PlotRenderer3.EditColor(TempButton, Chart.Wall(1).FillFormat.Fill.SolidColor, FormType)
                SplitButton5 = CType(TempButton, SplitButton)
            Case SplitButton3.Name
                _ghostAction = 72
                TempButton = SplitButton3
                PlotRenderer3.EditColor(TempButton, Chart.Wall(2).FillFormat.Fill.SolidColor, FormType)
                SplitButton3 = CType(TempButton, SplitButton)
            Case SplitButton1.Name
                _ghostAction = 73
                TempButton = SplitButton1
                PlotRenderer3.EditColor(TempButton, Chart.Wall(3).FillFormat.Fill.SolidColor, FormType)
                SplitButton1 = CType(TempButton, SplitButton)
            Case SplitButtonControl02.Name
                _ghostAction = 74
                TempButton = SplitButtonControl02
                PlotRenderer3.EditColor(TempButton, Chart.Wall(4).FillFormat.Fill.SolidColor, FormType)
                SplitButtonControl02 = CType(TempButton, SplitButton)
            Case SplitButtonControl04.Name
                _ghostAction = 75
                TempButton = SplitButtonControl04
                PlotRenderer3.EditColor(TempButton, Chart.Wall(5).FillFormat.Fill.SolidColor, FormType)
                SplitButtonControl04 = CType(TempButton, SplitButton)

            Case Light_Color_Button().Name
                ' The custom light color takes 76, which sits between the wall codes and the fill
                ' strip codes.
                _ghostAction = 76
                TempButton = Light_Color_Button()
                PlotRenderer3.EditColor(TempButton, Chart.CustomLightColor.SolidColor, FormType)
                SetSplitButton1(CType(TempButton, SplitButton))
                'Fill Strip Colors
            Case GetSlot08().Name
                _ghostAction = 77
                TempButton = GetSlot08()
                PlotRenderer3.EditColor(TempButton, Chart.FillStrip(0).FillFormat.Fill.SolidColor, FormType)
                SetSlot08(CType(TempButton, SplitButton))
            Case GetSlot17().Name
                _ghostAction = 78
                TempButton = GetSlot17()
                PlotRenderer3.EditColor(TempButton, Chart.FillStrip(1).FillFormat.Fill.SolidColor, FormType)
                SetSlot17(CType(TempButton, SplitButton))
            Case GetSlot28().Name
                _ghostAction = 79
                TempButton = GetSlot28()
                PlotRenderer3.EditColor(TempButton, Chart.FillStrip(2).FillFormat.Fill.SolidColor, FormType)
                SetSlot28(CType(TempButton, SplitButton))
            Case GetSplitButton1().Name
                ' The reference value fill takes the last code, 80.
                _ghostAction = 80
                TempButton = GetSplitButton1()
                PlotRenderer3.EditColor(TempButton, Chart.ReferenceValueFill.SolidColor, FormType)
                SetSplitButton12(CType(TempButton, SplitButton))

        End Select
        ' As in OnFillButtonClick, the redraw runs after the Select even when no button name
        ' matched.
        RenderChart(False)
    End Sub

    '----------------------------------------------------------------------
    'Color  Tab
    '----------------------------------------------------------------------
    Private Sub OnColorButtonDropDown(ByVal sender As Object, ByVal e As EventArgs)
        Dim ButtonName As SplitButton
        ButtonName = CType(sender, SplitButton)
        ' All drop-down setup is delegated; the sender is the split button whose drop-down is
        ' opening.
        PlotRenderer3.ConfigureSplitButton(ButtonName)
    End Sub

    Private Sub OnNumericMenuItemClick(sender As Object, e As EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
        Dim Scrollbar As ContextMenuStrip
        Dim NumericBox As NumericUpDown
        Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Owner is the ContextMenuStrip that holds the clicked item, and its SourceControl is the
        ' control the menu was opened from. That control must be a NumericUpDown or the cast
        ' throws.
        Scrollbar = CType(menuItem.Owner, ContextMenuStrip)
        NumericBox = CType(Scrollbar.SourceControl, NumericUpDown)
        ' CInt rounds text such as "2.5" to 2 (banker's rounding) and throws on text that is not
        ' numeric. A value outside the box's Minimum to Maximum raises
        ' ArgumentOutOfRangeException.
        NumericBox.Value = CInt(menuItem.Text)
    End Sub


    ''' <summary>
    ''' Same lookup as OnNumericMenuItemClick, for the second set of eleven items, so one menu can
    ''' set whichever box it was opened on.
    ''' </summary>
    Private Sub OnNumericMenuItemClickCopy(sender As Object, e As EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
        Dim Scrollbar As ContextMenuStrip
        Dim NumericBox As NumericUpDown
        Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Scrollbar = CType(menuItem.Owner, ContextMenuStrip)
        NumericBox = CType(Scrollbar.SourceControl, NumericUpDown)
        NumericBox.Value = CInt(menuItem.Text)
    End Sub

    Private Sub OnLegendGroupCheckedChanged(sender As Object, e As EventArgs)
        Dim ii As Integer
        Dim isChecked As Boolean
        ' List rows are zero-based while GroupOrder is read from 1, so the selected row is shifted
        ' by one and mapped to its group label index; row 0 reads GroupOrder(1). This line and the
        ' next need a selected row to read meaningful data.
        ii = Chart.Legend.GroupOrder(GetListBoxGroupLegend().SelectedIndex + 1)
        isChecked = GetListBoxGroupLegend().GetItemChecked(GetListBoxGroupLegend().SelectedIndex)
        With Chart.Legend.GroupLabels(ii)
            ' Unchecking hides the group label and disables its settings panel; checking shows the
            ' label and enables the panel.
            If isChecked = False Then
                .Show = Enums._ShowType.Hide
                GetPanelNC92().Enabled = False
            Else : .Show = Enums._ShowType.Show
                GetPanelNC92().Enabled = True
            End If
            'If the custom font is set, show the checkbox checked
            If .CustomFont = Enums._TrueFalse.False Then
                GetCheckGLabelCustomFont().Checked = False
            Else
                GetCheckGLabelCustomFont().Checked = True
            End If
            'If the custom Label is set, show the checkbox checked
            If .CustomLabel = Enums._TrueFalse.False Then
                GetCheckGLabelCustomLabel().Checked = False
            Else
                GetCheckGLabelCustomLabel().Checked = True
            End If
            'The text is set to his value
            GetTextBoxGLabelText().Text = .TxT.Text
        End With

    End Sub

    Private Sub UpdateLabelTexts()
        ' Exactly one factor selects the first pair of heading strings and hides combo box 5. Any
        ' other count, including zero, uses the second pair and shows the combo box.
        If Chart.NumFactors = 1 Then
            HeadingUnderline38.LabelText = StringTable.ReadString(31207)
            HeadingUnderline39.LabelText = StringTable.ReadString(30546)
            GetComboBox5().Visible = False
        Else
            HeadingUnderline38.LabelText = StringTable.ReadString(79352)
            HeadingUnderline39.LabelText = StringTable.ReadString(79383)
            GetComboBox5().Visible = True
        End If
        ' These three labels are set the same way whatever the factor count.
        LabelNC41.Text = StringTable.ReadString(30511)
        LabelNC65.Text = StringTable.ReadString(30708)
        Label180.Text = StringTable.ReadString(30206)
        Dim ColorSourceBox As ComboBoxNC
        ' Bar and Dot fill the color-source list from different StringTable entries, each with
        ' Chart.Legend.GLabColorSource. The list is read through its getter and written back
        ' through its setter. Any other BarOrDot value leaves the list unchanged.
        Select Case Chart.BarS.BarOrDot
            Case Enums._BarOrDot.Bar
                ColorSourceBox = GetDropDownGLabelColorSource()
                BindComboBoxIndex(ColorSourceBox, StringTable.ReadString(79416), Chart.Legend.GLabColorSource)
                SetDropDownGLabelColorSource(ColorSourceBox)
            Case Enums._BarOrDot.Dot
                ColorSourceBox = GetDropDownGLabelColorSource()
                BindComboBoxIndex(ColorSourceBox, StringTable.ReadString(79445), Chart.Legend.GLabColorSource)
                SetDropDownGLabelColorSource(ColorSourceBox)
        End Select

    End Sub


End Class
End Namespace
