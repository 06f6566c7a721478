' Pushes stored chart settings from _dendroStructure into the form's controls, and attaches each
' control's change handler the first time a setter runs. Almost every setter follows one pattern:
' while _isInitialized is False it attaches handlers, and for combo boxes fills their items; then
' it applies the value on every call. This keeps handlers from being attached twice when settings
' are reloaded, but it only holds if _isInitialized is set after the first full pass. The three
' selection handlers at the end read the highlighted row of a checked list and copy the matching
' 1-based record into the editing controls.
Option Strict Off
Option Explicit On

Imports Reporting
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the first call attaches OnResizeRefresh and fills the items; later calls just move the
    ''' selection, so the item list from the first call stays and index must fit it.
    ''' </summary>
    Private Sub SetComboSelection(ByRef comboBox As ComboBoxNC, ByVal items As String, ByVal index As Integer)
        If Not _isInitialized Then
            AddHandler comboBox.SelectedIndexChanged, AddressOf OnResizeRefresh
            ChartHelpers.FillComboFromDelimited(comboBox, items)
        End If
        ' Runs after the handler is attached, so if the index differs from the current one,
        ' OnResizeRefresh can run during this assignment.
        comboBox.SelectedIndex = index
    End Sub

    ''' <summary>
    ''' Routes later edits to NumericValueChanged; value is applied on every call, while the handler
    ''' is attached only once.
    ''' </summary>
    Private Sub SetSpinValue(ByRef spinBox As SpinBoxNC, ByVal value As Integer)
        If Not _isInitialized Then
            AddHandler spinBox.ValueChanged, AddressOf NumericValueChanged
        End If
        spinBox.Value = value
    End Sub

    ''' <summary>
    ''' Same as SetSpinValue except for the argument type; both send changes to the same
    ''' NumericValueChanged handler.
    ''' </summary>
    Private Sub SetSpinValueFromDouble(ByRef spinBox As SpinBoxNC, ByVal value As Double)
        If Not _isInitialized Then
            AddHandler spinBox.ValueChanged, AddressOf NumericValueChanged
        End If
        spinBox.Value = value
    End Sub

    ''' <summary>
    ''' Sets no value; once _isInitialized is True this does nothing.
    ''' </summary>
    Private Sub WireButtonClick(ByRef button As Button)
        If Not _isInitialized Then
            AddHandler button.Click, AddressOf OnButtonClick
        End If
    End Sub

    ''' <summary>
    ''' Each of the three split-button events gets its own handler, but only once; the color image
    ''' is redrawn from colorValue on every call, with 0 as the first RenderColorButton argument.
    ''' </summary>
    Private Sub UpdateSplitButton(ByRef splitBtn As SplitButton, ByRef colorValue As Integer)
        If Not _isInitialized Then
            AddHandler splitBtn.ButtonClicked, AddressOf ReadIndexAndNameAndRefresh
            AddHandler splitBtn.CustomButtonClicked, AddressOf ReadControlNameAndRefresh
            AddHandler splitBtn.GetWindowReady, AddressOf ReadControlName
        End If
        PlotRenderer3.RenderColorButton(0, splitBtn, colorValue)
    End Sub

    ''' <summary>
    ''' Same wiring pattern as UpdateSplitButton, but with fill handlers; the preview image is
    ''' rebuilt from fill each time through UpdateSplitButtonImage.
    ''' </summary>
    Private Sub ApplyFillStyle(ByRef splitBtn As SplitButton, ByRef fill As LegendStructures.FillStructure)
        If Not _isInitialized Then
            AddHandler splitBtn.ButtonClicked, AddressOf ApplyFillIndexClick
            AddHandler splitBtn.CustomButtonClicked, AddressOf PickFillColorClick
            AddHandler splitBtn.GetWindowReady, AddressOf ResetSplitButtonClick
        End If
        PlotRenderer3.UpdateSplitButtonImage(1, 0, splitBtn, fill)
    End Sub

    ''' <summary>
    ''' Any nonzero state, for example 2 or -1, counts as on: the target is enabled and the box
    ''' checked; only 0 disables and unchecks.
    ''' </summary>
    Private Sub SetCheckAndControlEnabled(ByRef check As CheckBox, ByRef target As Control, ByRef state As Integer)
        If Not _isInitialized Then
            AddHandler check.CheckedChanged, AddressOf HandleOptionCheckChanged
        End If
        ' Enabled is set before Checked, so a CheckedChanged handler raised by the assignment
        ' already sees the target in its new state.
        If state = 0 Then
            target.Enabled = False
            check.Checked = False
        Else
            target.Enabled = True
            check.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Panel variant of SetCheckAndControlEnabled: 0 gives an unchecked box and a disabled panel,
    ''' and any other value gives checked and enabled.
    ''' </summary>
    Private Sub SetCheckAndPanelEnabled(ByRef check As CheckBox, ByRef panel As Panel, ByRef state As Integer)
        If Not _isInitialized Then
            AddHandler check.CheckedChanged, AddressOf HandleOptionCheckChanged
        End If
        If state = 0 Then
            panel.Enabled = False
            check.Checked = False
        Else
            panel.Enabled = True
            check.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Inverted mapping: a checked box disables the panel. For example, state 1 gives Checked True
    ''' and Enabled False, and state 0 gives an enabled panel.
    ''' </summary>
    Private Sub SetCheckAndPanelInverted(ByRef check As CheckBox, ByRef panel As Panel, ByRef state As Integer)
        If Not _isInitialized Then
            AddHandler check.CheckedChanged, AddressOf HandleOptionCheckChanged
        End If
        If state = 0 Then
            panel.Enabled = True
            check.Checked = False
        Else
            panel.Enabled = False
            check.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Both panels follow the one state together; 0 disables both, and any nonzero value enables
    ''' both.
    ''' </summary>
    Private Sub SetCheckAndTwoPanelsEnabled(ByRef check As CheckBox, ByRef panel1 As Panel, ByRef panel2 As Panel, ByRef state As Integer)
        If Not _isInitialized Then
            AddHandler check.CheckedChanged, AddressOf HandleOptionCheckChanged
        End If
        If state = 0 Then
            panel1.Enabled = False
            panel2.Enabled = False
            check.Checked = False
        Else
            panel1.Enabled = True
            panel2.Enabled = True
            check.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Only the check state is set; nonzero means checked.
    ''' </summary>
    Private Sub SetCheckOnly(ByRef check As CheckBox, ByRef state As Integer)
        If Not _isInitialized Then
            AddHandler check.CheckedChanged, AddressOf HandleOptionCheckChanged
        End If
        If state = 0 Then
            check.Checked = False
        Else
            check.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Both boxes share HandleOptionCheckChanged; how state splits between the two boxes and the
    ''' panel is decided inside SetCheckBoxesFromState.
    ''' </summary>
    Private Sub SetTwoChecksAndPanel(ByRef check1 As CheckBox, ByRef check2 As CheckBox, ByRef panel As Panel, ByRef state As Integer)
        If Not _isInitialized Then
            AddHandler check1.CheckedChanged, AddressOf HandleOptionCheckChanged
            AddHandler check2.CheckedChanged, AddressOf HandleOptionCheckChanged
        End If
        PlotRenderer3.SetCheckBoxesFromState(check1, check2, panel, state)
    End Sub

    Private Sub SetTwoChecksAndTwoPanels(ByRef check1 As CheckBox, ByRef check2 As CheckBox, ByRef panel1 As Panel, ByRef panel2 As Panel, ByRef state As Integer)
        If Not _isInitialized Then
            AddHandler check1.CheckedChanged, AddressOf HandleOptionCheckChanged
            AddHandler check2.CheckedChanged, AddressOf HandleOptionCheckChanged
        End If
        ' The same state is applied once per panel, so both check boxes are set twice with
        ' identical values; the second call affects only panel2's enabled state.
        PlotRenderer3.SetCheckBoxesFromState(check1, check2, panel1, state)
        PlotRenderer3.SetCheckBoxesFromState(check1, check2, panel2, state)
    End Sub

    Private Sub SetCheckAndPanelNegated(ByRef check As CheckBox, ByRef panel As Panel, ByRef state As Integer)
        If Not _isInitialized Then
            AddHandler check.CheckedChanged, AddressOf HandleOptionCheckChanged
        End If
        If state = 0 Then
            panel.Enabled = True
            check.Checked = False
        Else
            panel.Enabled = False
            check.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Items are filled only on the first call, and the displayed text comes from the numeric value
    ''' through DoubleToText rather than from an item index.
    ''' </summary>
    Private Sub SetComboTextFromValue(ByRef comboBox As ComboBoxNC, ByVal items As String, ByVal value As Double)
        If Not _isInitialized Then
            ' Leaving the box and picking an item go to different handlers: Leave redraws, and a
            ' selection change is treated as a legend setting change.
            AddHandler comboBox.Leave, AddressOf OnComboBoxRedraw
            AddHandler comboBox.SelectedIndexChanged, AddressOf LegendSettingChanged
            ChartHelpers.FillComboFromDelimited(comboBox, items)
        End If
        comboBox.Text = PlotRenderer3.DoubleToText(value)
    End Sub

    ''' <summary>
    ''' Unlike SetComboTextFromValue, this fills the items on every call, not just the first; the
    ''' text is assigned after filling.
    ''' </summary>
    Private Sub SetComboTextAndValue(ByRef comboBox As ComboBoxNC, ByVal items As String, ByVal text As String)
        If Not _isInitialized Then
            AddHandler comboBox.Leave, AddressOf OnComboBoxTextChanged
            AddHandler comboBox.SelectedValueChanged, AddressOf OnComboBoxTextChanged
        End If
        ChartHelpers.FillComboFromDelimited(comboBox, items)
        comboBox.Text = text
    End Sub

    ''' <summary>
    ''' Items are filled on every call before the index is set, so index refers to the list just
    ''' filled.
    ''' </summary>
    Private Sub SetComboIndex(ByRef comboBox As ComboBoxNC, ByVal items As String, ByVal index As Integer)
        If Not _isInitialized Then
            AddHandler comboBox.SelectedIndexChanged, AddressOf LegendSettingChanged
        End If
        ChartHelpers.FillComboFromDelimited(comboBox, items)
        comboBox.SelectedIndex = index
    End Sub

    ''' <summary>
    ''' Combines SetComboIndex with a panel whose enabled state depends on the chosen index.
    ''' </summary>
    Private Sub SetComboIndexAndPanel(ByRef comboBox As ComboBoxNC, ByRef panel As Panel, ByVal items As String, ByVal index As Integer)
        If Not _isInitialized Then
            AddHandler comboBox.SelectedIndexChanged, AddressOf LegendSettingChanged
        End If
        ChartHelpers.FillComboFromDelimited(comboBox, items)
        comboBox.SelectedIndex = index
        ' Only index 1 enables the panel; 0 and any other value, such as -1 or 2, leave it
        ' disabled.
        Select Case index
            Case 0
                panel.Enabled = False
            Case 1
                panel.Enabled = True
            Case Else
                panel.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Wires the line-style split button once; the line preview image is redrawn from lineGroups on
    ''' every call.
    ''' </summary>
    Private Sub ApplyLineGroups(ByRef splitBtn As SplitButton, ByRef lineGroups As LegendStructures.LineGroupsStructure)
        If Not _isInitialized Then
            AddHandler splitBtn.GetWindowReady, AddressOf ResetFillColorClick
            AddHandler splitBtn.ButtonClicked, AddressOf SplitButtonSelectedIndexChanged
            AddHandler splitBtn.CustomButtonClicked, AddressOf HandleLineButtonClick
        End If
        PlotRenderer3.DrawLinePreview(0, splitBtn, lineGroups)
    End Sub

    ''' <summary>
    ''' The symbol is drawn into the button's existing Image with 3 as the first argument, so the
    ''' button must already have an image for DrawSymbolImage to draw on.
    ''' </summary>
    Private Sub ApplySymbolImage(ByRef splitBtn As SplitButton, ByRef symbol As LegendStructures.SymbolStructure)
        If Not _isInitialized Then
            AddHandler splitBtn.ButtonClicked, AddressOf SymbolImageClick
            AddHandler splitBtn.CustomButtonClicked, AddressOf OnSymbolButtonClick
            AddHandler splitBtn.GetWindowReady, AddressOf OnPickerButtonClick
        End If
        PlotFormFactory.DrawSymbolImage(3, symbol, splitBtn.Image)
    End Sub

    ''' <summary>
    ''' Attaches LegendPositionChanged to all 25 position radio buttons once, then checks the one
    ''' button that matches the stored Inside and Position values.
    ''' </summary>
    Private Sub SyncLegendRadioButtons()
        If Not _isInitialized Then
            AddHandler OuterPosRadio0.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler OuterPosRadio1.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler OuterPosRadio2.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler OuterPosRadio6.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler InnerPosRadio0.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler InnerPosRadio1.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler InnerPosRadio2.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler OuterPosRadio9.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler OuterPosRadio7.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler InnerPosRadio7.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler InnerPosRadio12.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler InnerPosRadio10.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler OuterPosRadio10.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler OuterPosRadio8.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler InnerPosRadio3.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler InnerPosRadio4.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler InnerPosRadio5.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler OuterPosRadio11.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler OuterPosRadio3.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler OuterPosRadio4.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler OuterPosRadio5.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton4.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton3.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton2.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButton1.CheckedChanged, AddressOf LegendPositionChanged
        End If

        ' Inside 0 selects the outer button set and Inside 1 the inner set; any other Inside value
        ' checks nothing, leaving the previous selection.
        Select Case _dendroStructure.Legend.Inside
            Case 0
                Select Case _dendroStructure.Legend.Position
                    Case 0
                        OuterPosRadio0.Checked = True
                    Case 1
                        OuterPosRadio1.Checked = True
                    Case 2
                        OuterPosRadio2.Checked = True
                    Case 3
                        OuterPosRadio3.Checked = True
                    Case 4
                        OuterPosRadio4.Checked = True
                    Case 5
                        OuterPosRadio5.Checked = True
                    Case 6
                        OuterPosRadio6.Checked = True
                    Case 7
                        OuterPosRadio7.Checked = True
                    Case 8
                        OuterPosRadio8.Checked = True
                    Case 9
                        OuterPosRadio9.Checked = True
                    Case 10
                        OuterPosRadio10.Checked = True
                    Case 11
                        OuterPosRadio11.Checked = True
                    ' Outer position 12 has no button, and 13 to 16 map to RadioButton4 down to
                    ' RadioButton1 in reverse order; for example, Position 14 checks RadioButton3.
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
                ' The inner set covers only positions 0 to 5, 7, 10 and 12; any other inner
                ' position leaves the radio buttons as they were.
                Select Case _dendroStructure.Legend.Position
                    Case 0
                        InnerPosRadio0.Checked = True
                    Case 1
                        InnerPosRadio1.Checked = True
                    Case 2
                        InnerPosRadio2.Checked = True
                    Case 3
                        InnerPosRadio3.Checked = True
                    Case 4
                        InnerPosRadio4.Checked = True
                    Case 5
                        InnerPosRadio5.Checked = True
                    Case 7
                        InnerPosRadio7.Checked = True
                    Case 12
                        InnerPosRadio12.Checked = True
                    Case 10
                        InnerPosRadio10.Checked = True
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' mode 0 applies the edit when the box loses focus, mode 1 on every text change, and any other
    ''' mode attaches no handler at all.
    ''' </summary>
    Private Sub SetTextBoxText(ByVal mode As Integer, ByRef textBox As TextBoxNC, ByVal text As String)
        If Not _isInitialized Then
            Select Case mode
                Case 0
                    AddHandler textBox.Leave, AddressOf ApplyEditedText
                Case 1
                    AddHandler textBox.TextChanged, AddressOf ApplyEditedText
            End Select
        End If
        textBox.Text = text
    End Sub

    ''' <summary>
    ''' Loads the highlighted legend group into the editor, and also writes the list's check state
    ''' back into that group's Show flag.
    ''' </summary>
    Private Sub OnLegendGroupSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim isChecked As Boolean
        If GetCheckedListBox21().SelectedIndex < 0 Then Exit Sub
        ' GroupOrder maps a 0-based list row to a group number through a 1-based index; for
        ' example, row 0 reads GroupOrder(1).
        Dim groupIndex As Integer = _dendroStructure.Legend.GroupOrder(GetCheckedListBox21().SelectedIndex + 1)
        isChecked = GetCheckedListBox21().GetItemChecked(GetCheckedListBox21().SelectedIndex)
        With _dendroStructure.Legend.GroupLabels(groupIndex)
            ' The check mark in the list is the source of truth here: it overwrites .Show, rather
            ' than .Show setting the check.
            If Not isChecked Then
                .Show = 0
                GetPanel104().Enabled = False
            Else
                .Show = 1
                GetPanel104().Enabled = True
            End If
            ' Each stored flag maps 0 to unchecked and any other value to checked; setting these
            ' boxes can raise their own CheckedChanged handlers while the group is loading.
            If .CustomFont = 0 Then
                CheckBox76.Checked = False
            Else
                CheckBox76.Checked = True
            End If
            If .CustomLabel = 0 Then
                CheckBox74.Checked = False
            Else
                CheckBox74.Checked = True
            End If
            If .CustomLayout = 0 Then
                CheckBox78.Checked = False
            Else
                CheckBox78.Checked = True
            End If
            If .CustomTitle = 0 Then
                CheckBox29.Checked = False
            Else
                CheckBox29.Checked = True
            End If
            If .CustomSize = 0 Then
                CheckBoxSlot29.Checked = False
            Else
                CheckBoxSlot29.Checked = True
            End If
            If .NewColumn = 0 Then
                CheckBoxSlot52.Checked = False
            Else
                CheckBoxSlot52.Checked = True
            End If
            If .ShowVertSpace = 0 Then
                CheckBox10.Checked = False
            Else
                CheckBox10.Checked = True
            End If
            GetTextBox60().Text = .TxT.Text
            GetTextBox28().Text = .Title.Text
            ' Spin values are assigned straight from the stored record, without the one-time
            ' wiring that the setters above do.
            SymbolSizeSpinBox.Value = .SymbolSize
            GetSpinBox09().Value = .VerticalSpace
        End With
    End Sub

    ''' <summary>
    ''' List row n edits Line(n + 1), and, as with legend groups, the row's check mark is written
    ''' back into the line's Active flag.
    ''' </summary>
    Private Sub OnLineSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim isChecked As Boolean
        Dim lineIndex As Integer = GetCheckedListBox23().SelectedIndex
        If lineIndex < 0 Then Exit Sub
        isChecked = GetCheckedListBox23().GetItemChecked(lineIndex)
        With _dendroStructure.Line(lineIndex + 1)
            If Not isChecked Then
                .Active = 0
                LinePanel.Enabled = False
            Else
                .Active = 1
                LinePanel.Enabled = True
            End If
            LineX1TextBox.Text = .X12
            LineX2TextBox.Text = .X22
            LineY1TextBox.Text = .Y12
            LineY2TextBox.Text = .Y22
            ' The button passes through a local and is assigned back afterwards, so whatever
            ' DrawLinePreview leaves in the local ends up in LineSplitButton.
            Dim lineButton As SplitButton = LineSplitButton
            PlotRenderer3.DrawLinePreview(0, lineButton, .Line)
            LineSplitButton = lineButton
        End With
        ' Only after the editor is loaded are the legend labels refilled with NumLines - 1, the
        ' selection button disabled and the background work started, in that order.
        FillLegendLabels(_dendroStructure.NumLines - 1)
        DisableSelectionButton()
        StartBackgroundWork()
    End Sub

    ''' <summary>
    ''' Unlike OnLineSelected, the panel's enabled state comes from the stored Active flag, and
    ''' nothing is written back to the comment.
    ''' </summary>
    Private Sub OnCommentSelected(ByVal sender As Object, ByVal e As EventArgs)
        If GetCheckedListBox25().SelectedIndex > -1 Then
            ' Comments are 1-based, so list row 0 shows Comments(1).
            With _dendroStructure.Labs.Comments(GetCheckedListBox25().SelectedIndex + 1)
                If .Active = 0 Then
                    GetPanel142().Enabled = False
                Else
                    GetPanel142().Enabled = True
                End If
                GetTextBox18().Text = .Text
                ' LayType picks which layout's position, rotation and shifts are shown; for
                ' example, LayType 2 reads LocationV(2) and ShiftH(2).
                GetTextBox22().Text = .LocationV(.LayType)
                GetTextBox20().Text = .LocationH(.LayType)
                GetSpinBox24().Value = .Rotation(.LayType)
                GetSpinBox28().Value = .ShiftV(.LayType)
                GetSpinBox30().Value = .ShiftH(.LayType)
            End With
            StartBackgroundWork()
        End If
    End Sub

End Class
End Namespace
