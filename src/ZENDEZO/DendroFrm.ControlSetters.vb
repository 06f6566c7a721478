' Copies stored chart settings into the editing controls and subscribes each control to the form's
' change handlers. Each setter attaches its handlers only while _isInitialized is False, then
' assigns the value. Once the flag is set, later calls refresh the displayed values without adding
' duplicate subscriptions. Handlers are attached before values are assigned, so the first
' assignment can already raise the new handler. The three Load*Settings handlers run when an item
' is picked in a checked list. They copy that item's model data from _dendro into the edit
' controls, and the legend-group and line handlers also write the item's checked state back into
' the model.
Imports Reporting
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
    Inherits Form


    ''' <summary>
    ''' Items are filled from LabelName only on the first pass, unlike InitComboBoxIndex and
    ''' SetComboBoxPanelVisibility, which refill on every call. Selection changes go to
    ''' DendroFrm_Resize, so setting SelectedIndex here can trigger that handler when the index
    ''' actually changes.
    ''' </summary>
    Private Sub SetComboBoxSelection(ByRef CB As RenlevoControls.ComboBoxNC, LabelName As String, index As Integer)
        If Not _isInitialized Then
            AddHandler CB.SelectedIndexChanged, AddressOf DendroFrm_Resize
            ChartHelpers.FillComboFromDelimited(CB, LabelName)
        End If
        CB.SelectedIndex = index
    End Sub


    ''' <summary>
    ''' The Integer overload; despite its name, index is the value shown, not a position. Both
    ''' overloads share OnSpinBoxValueChanged.
    ''' </summary>
    Private Sub SetSpinBoxValue(ByRef CB As RenlevoControls.SpinBoxNC, index As Integer)
        If Not _isInitialized Then AddHandler CB.ValueChanged, AddressOf OnSpinBoxValueChanged
        CB.Value = index
    End Sub

    ''' <summary>
    ''' The Double overload, for fractional values; otherwise identical to the Integer version.
    ''' </summary>
    Private Sub SetSpinBoxValue(ByRef CB As RenlevoControls.SpinBoxNC, index As Double)
        If Not _isInitialized Then AddHandler CB.ValueChanged, AddressOf OnSpinBoxValueChanged
        CB.Value = index
    End Sub


    ''' <summary>
    ''' Only subscribes the click handler; a button has no stored value to push.
    ''' </summary>
    Private Sub WireButtonClick(ByRef B As Button)
        If Not _isInitialized Then AddHandler B.Click, AddressOf OnOptionButtonClick
    End Sub


    ''' <summary>
    ''' value is the stored colour setting. The button image is rendered on every call, but the
    ''' three handlers are wired only once.
    ''' </summary>
    Private Sub InitSplitButton(ByRef SB As RenlevoControls.SplitButton, ByRef value As Integer)

        If Not _isInitialized Then
            AddHandler SB.ButtonClicked, AddressOf OnSplitButtonIndexChanged
            AddHandler SB.CustomButtonClicked, AddressOf OnSplitButtonClicked
            AddHandler SB.GetWindowReady, AddressOf OnSplitButtonSelected
        End If

        Call PlotRenderer3.RenderColorButton(0, SB, value)
    End Sub


    ''' <summary>
    ''' Counterpart of InitSplitButton for a fill: the fill structure, not a single integer, drives
    ''' the button image via UpdateSplitButtonImage.
    ''' </summary>
    Private Sub ApplyFillSettings(ByRef SB As RenlevoControls.SplitButton, ByRef structure1 As FillStructure)

        If Not _isInitialized Then
            AddHandler SB.ButtonClicked, AddressOf OnFillColorChanged
            AddHandler SB.CustomButtonClicked, AddressOf OnFillColorClick
            AddHandler SB.GetWindowReady, AddressOf OnSeriesButtonClick
        End If

        Call PlotRenderer3.UpdateSplitButtonImage(1, 0, SB, structure1)
    End Sub



    ''' <summary>
    ''' Maps a 0/non-zero flag to a checkbox and its dependent panel: 0 unchecks the box and
    ''' disables the panel, and any other value (including negatives) checks it and enables the
    ''' panel. The panel is updated before Checked, so a CheckedChanged handler raised by the
    ''' assignment already sees the panel in the matching state.
    ''' </summary>
    Private Sub SetCheckBoxState(ByRef CB As CheckBox, ByRef PN As Panel, ByRef value As Integer)
        If Not _isInitialized Then AddHandler CB.CheckedChanged, AddressOf OnOptionCheckedChanged
        If value = 0 Then
            PN.Enabled = False
            CB.Checked = False
        Else
            PN.Enabled = True
            CB.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Opposite panel mapping to SetCheckBoxState: a checked box (non-zero value) disables the
    ''' panel, and 0 leaves the panel editable. SetReversedCheckBoxState applies the same mapping.
    ''' </summary>
    Private Sub SetInvertedCheckBoxState(ByRef CB As CheckBox, ByRef PN As Panel, ByRef value As Integer)
        If Not _isInitialized Then AddHandler CB.CheckedChanged, AddressOf OnOptionCheckedChanged
        If value = 0 Then
            PN.Enabled = True
            CB.Checked = False
        Else
            PN.Enabled = False
            CB.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the single-panel version, applied to two panels that always share one enabled
    ''' state.
    ''' </summary>
    Private Sub SetCheckBoxState(ByRef CB As CheckBox, ByRef PN As Panel, ByRef Pn2 As Panel, ByRef value As Integer)
        If Not _isInitialized Then AddHandler CB.CheckedChanged, AddressOf OnOptionCheckedChanged
        If value = 0 Then
            PN.Enabled = False
            Pn2.Enabled = False
            CB.Checked = False
        Else
            PN.Enabled = True
            Pn2.Enabled = True
            CB.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Flag-only variant: 0 unchecks and any non-zero value checks, with no panel to toggle.
    ''' </summary>
    Private Sub SetCheckBoxState(ByRef CB As CheckBox, ByRef value As Integer)
        If Not _isInitialized Then AddHandler CB.CheckedChanged, AddressOf OnOptionCheckedChanged
        If value = 0 Then
            CB.Checked = False
        Else
            CB.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Two related checkboxes share one handler; how value maps onto both boxes and the panel is
    ''' decided in SetCheckBoxesFromState.
    ''' </summary>
    Private Sub SetCheckBoxState(ByRef CB As CheckBox, ByRef CB2 As CheckBox, ByRef Pn As Panel, ByRef value As Integer)
        If Not _isInitialized Then
            AddHandler CB.CheckedChanged, AddressOf OnOptionCheckedChanged
            AddHandler CB2.CheckedChanged, AddressOf OnOptionCheckedChanged
        End If
        Call PlotRenderer3.SetCheckBoxesFromState(CB, CB2, Pn, value)
    End Sub

    Private Sub SetCheckBoxState(ByRef CB As CheckBox, ByRef CB2 As CheckBox, ByRef Pn As Panel, ByRef Pn2 As Panel, ByRef value As Integer)
        If Not _isInitialized Then
            AddHandler CB.CheckedChanged, AddressOf OnOptionCheckedChanged
            AddHandler CB2.CheckedChanged, AddressOf OnOptionCheckedChanged
        End If

        ' Each panel gets its own call with the same boxes and value, so the checkbox state is
        ' applied twice and both panels end up governed by the same value.
        Call PlotRenderer3.SetCheckBoxesFromState(CB, CB2, Pn, value)
        Call PlotRenderer3.SetCheckBoxesFromState(CB, CB2, Pn2, value)
    End Sub



    ''' <summary>
    ''' Same mapping as SetInvertedCheckBoxState: value 0 keeps the panel enabled with the box
    ''' unchecked, and non-zero checks the box and disables the panel.
    ''' </summary>
    Private Sub SetReversedCheckBoxState(ByRef CB As CheckBox, ByRef PN As Panel, ByRef value As Integer)
        If Not _isInitialized Then AddHandler CB.CheckedChanged, AddressOf OnOptionCheckedChanged
        If value = 0 Then
            PN.Enabled = True
            CB.Checked = False
        Else
            PN.Enabled = False
            CB.Checked = True
        End If
    End Sub


    ''' <summary>
    ''' Shows a numeric value as text instead of selecting an item, so a value absent from the list
    ''' can still be displayed. Leaving the box requests a redraw, while picking an item goes to
    ''' OnLegendComboChanged. Items are filled only on the first pass.
    ''' </summary>
    Private Sub SetComboBoxText(ByRef CB As RenlevoControls.ComboBoxNC, LabelName As String, SelectedValue As Double)

        If Not _isInitialized Then
            AddHandler CB.Leave, AddressOf OnComboRedrawRequested
            AddHandler CB.SelectedIndexChanged, AddressOf OnLegendComboChanged
            ChartHelpers.FillComboFromDelimited(CB, LabelName)
        End If
        CB.Text = PlotRenderer3.DoubleToText(SelectedValue)
    End Sub

    ''' <summary>
    ''' Both leaving the box and changing the selected value route to ComboBoxChanged. The items are
    ''' refilled before Text is assigned, so SelectedName can match an entry of the fresh list.
    ''' </summary>
    Private Sub SetComboBoxValueText(ByRef CB As RenlevoControls.ComboBoxNC, LabelName As String, SelectedName As String)

        If Not _isInitialized Then
            AddHandler CB.Leave, AddressOf ComboBoxChanged
            AddHandler CB.SelectedValueChanged, AddressOf ComboBoxChanged
        End If
        ChartHelpers.FillComboFromDelimited(CB, LabelName)
        CB.Text = SelectedName
    End Sub

    ''' <summary>
    ''' Refills the items on every call, then selects by position.
    ''' </summary>
    Private Sub InitComboBoxIndex(ByRef CB As RenlevoControls.ComboBoxNC, LabelName As String, index As Integer)
        If Not _isInitialized Then
            AddHandler CB.SelectedIndexChanged, AddressOf OnLegendComboChanged
        End If
        ChartHelpers.FillComboFromDelimited(CB, LabelName)
        CB.SelectedIndex = index
    End Sub

    ''' <summary>
    ''' Only index 1 enables the panel. Index 0, -1 or any other value disables it. For example,
    ''' index 2 selects the third item but leaves P disabled.
    ''' </summary>
    Private Sub SetComboBoxPanelVisibility(ByRef CB As RenlevoControls.ComboBoxNC, ByRef P As Panel, LabelName As String, index As Integer)
        If Not _isInitialized Then
            AddHandler CB.SelectedIndexChanged, AddressOf OnLegendComboChanged
        End If
        ChartHelpers.FillComboFromDelimited(CB, LabelName)
        CB.SelectedIndex = index
        Select Case index
            Case 0 : P.Enabled = False
            Case 1 : P.Enabled = True
            Case Else : P.Enabled = False
        End Select

    End Sub


    ''' <summary>
    ''' The preview is redrawn from lineStyle on every call. The three split-button events are wired
    ''' once.
    ''' </summary>
    Private Sub ApplyLineGroups(ByRef CB As RenlevoControls.SplitButton, ByRef lineStyle As LineGroupsStructure)
        If Not _isInitialized Then
            AddHandler CB.GetWindowReady, AddressOf OnFillResetClick
            AddHandler CB.ButtonClicked, AddressOf OnLineSplitButtonClicked
            AddHandler CB.CustomButtonClicked, AddressOf LineButton_Click
        End If
        Call PlotRenderer3.DrawLinePreview(0, CB, lineStyle)
    End Sub

    ''' <summary>
    ''' Unlike the other split-button setters, the symbol is drawn into the button's existing Image
    ''' through PlotFormFactory rather than through PlotRenderer3.
    ''' </summary>
    Private Sub ApplySymbolImage(ByRef CB As RenlevoControls.SplitButton, ByRef symbolStyle As SymbolStructure)
        If Not _isInitialized Then
            AddHandler CB.ButtonClicked, AddressOf OnSymbolImageChanged
            AddHandler CB.CustomButtonClicked, AddressOf OnSymbolNameChanged
            AddHandler CB.GetWindowReady, AddressOf OnSymbolButtonClick
        End If
        Call PlotFormFactory.DrawSymbolImage(3, symbolStyle, CB.Image)

    End Sub


    ''' <summary>
    ''' Wires 25 position radio buttons to one handler, then checks the one matching Legend.Inside
    ''' and Legend.Position.
    ''' </summary>
    Private Sub SyncLegendRadioButtons()
        If Not _isInitialized Then
            AddHandler GetRadioButtonM().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonL().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonK().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonD().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonA().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonU().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonT().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonG().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonC().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonS().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonR().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonQ().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonF().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonB().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonP().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonO().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonN().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonE().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonJ().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonI().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonH().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonFour().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonThree().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonTwo().CheckedChanged, AddressOf OnLegendPositionChecked
            AddHandler GetRadioButtonOne().CheckedChanged, AddressOf OnLegendPositionChecked
        End If

        ' When Inside is 0, positions 0 to 11 and 13 to 16 each have a button and position 12 has
        ' none. When Inside is 1, only positions 0 to 5, 7, 10 and 12 are mapped. Any unmapped
        ' pair, or an Inside value other than 0 or 1, checks nothing and leaves the previous
        ' choice standing. Example: Inside 1 and Position 7 checks S.
        Select Case _dendro.Legend.Inside
            Case 0
                Select Case _dendro.Legend.Position
                    Case 0 : GetRadioButtonM().Checked = True
                    Case 1 : GetRadioButtonL().Checked = True
                    Case 2 : GetRadioButtonK().Checked = True
                    Case 3 : GetRadioButtonJ().Checked = True
                    Case 4 : GetRadioButtonI().Checked = True
                    Case 5 : GetRadioButtonH().Checked = True
                    Case 6 : GetRadioButtonD().Checked = True
                    Case 7 : GetRadioButtonC().Checked = True
                    Case 8 : GetRadioButtonB().Checked = True
                    Case 9 : GetRadioButtonG().Checked = True
                    Case 10 : GetRadioButtonF().Checked = True
                    Case 11 : GetRadioButtonE().Checked = True
                    Case 13 : GetRadioButtonFour().Checked = True
                    Case 14 : GetRadioButtonThree().Checked = True
                    Case 15 : GetRadioButtonTwo().Checked = True
                    Case 16 : GetRadioButtonOne().Checked = True
                End Select
            Case 1
                Select Case _dendro.Legend.Position
                    Case 0 : GetRadioButtonA().Checked = True
                    Case 1 : GetRadioButtonU().Checked = True
                    Case 2 : GetRadioButtonT().Checked = True
                    Case 3 : GetRadioButtonP().Checked = True
                    Case 4 : GetRadioButtonO().Checked = True
                    Case 5 : GetRadioButtonN().Checked = True
                    Case 7 : GetRadioButtonS().Checked = True
                    Case 10 : GetRadioButtonQ().Checked = True
                    Case 12 : GetRadioButtonR().Checked = True
                End Select
        End Select
    End Sub


    ''' <summary>
    ''' rbInt selects one of three orientation buttons (0, 1 or 2). Any other value leaves all three
    ''' unchanged.
    ''' </summary>
    Private Sub SelectRadioButtonByIndex(ByRef rb1 As RenlevoControls.RadioButtonNC, ByRef rb2 As RenlevoControls.RadioButtonNC, ByRef rb3 As RenlevoControls.RadioButtonNC, ByRef rbInt As Integer)
        If Not _isInitialized Then
            AddHandler rb1.CheckedChanged, AddressOf OnOrientationChanged
            AddHandler rb2.CheckedChanged, AddressOf OnOrientationChanged
            AddHandler rb3.CheckedChanged, AddressOf OnOrientationChanged
        End If

        Select Case rbInt
            Case 0 : rb1.Checked = True
            Case 1 : rb2.Checked = True
            Case 2 : rb3.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' whichtextboxEvent chooses the trigger: 0 reports edits when focus leaves, 1 on every
    ''' keystroke, and any other value wires nothing. With TextChanged wired, the assignment below
    ''' already raises TextBoxModified on the first pass if the text differs.
    ''' </summary>
    Private Sub SetTextBoxValue(whichtextboxEvent As Integer, ByRef ST As RenlevoControls.TextBoxNC, s As String)
        If Not _isInitialized Then
            Select Case whichtextboxEvent
                Case 0 : AddHandler ST.Leave, AddressOf TextBoxModified
                Case 1 : AddHandler ST.TextChanged, AddressOf TextBoxModified
            End Select
        End If
        ST.Text = s
    End Sub

    Private Sub LoadLegendGroupSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim show As Boolean
        Dim labNum As Integer
        ' Nothing is selected when SelectedIndex is -1, so there is no group to load.
        If CheckedListThird().SelectedIndex <= -1 Then Exit Sub
        ' The list index is 0-based but GroupOrder is read one higher, and its entry picks the
        ' label record. Example: selecting the first item reads GroupOrder(1), and if that holds
        ' 3, GroupLabels(3) is loaded.
        labNum = _dendro.Legend.GroupOrder(CheckedListThird().SelectedIndex + 1)

        show = CheckedListThird().GetItemChecked(CheckedListThird().SelectedIndex)

        ' Writes the item's checked state back into the model as Show (0 or 1) before the
        ' remaining fields are copied out to the controls.
        With _dendro.Legend.GroupLabels(labNum)
            If show = False Then
                .Show = 0
                Panel102.Enabled = False
            Else
                .Show = 1
                Panel102.Enabled = True
            End If

            ' Each stored flag becomes a checkbox state: 0 unchecks and any other value checks.
            ' These assignments may raise the checkboxes' own handlers.
            If .CustomFont = 0 Then CheckBox2.Checked = False Else CheckBox2.Checked = True
            If .CustomLabel = 0 Then CheckBox1.Checked = False Else CheckBox1.Checked = True
            If .CustomLayout = 0 Then CheckBox3.Checked = False Else CheckBox3.Checked = True
            If .CustomTitle = 0 Then CheckBoxFifth().Checked = False Else CheckBoxFifth().Checked = True
            If .CustomSize = 0 Then CheckBoxControl1.Checked = False Else CheckBoxControl1.Checked = True
            If .NewColumn = 0 Then CheckBoxControl6.Checked = False Else CheckBoxControl6.Checked = True
            If .ShowVertSpace = 0 Then CheckBoxSecond().Checked = False Else CheckBoxSecond().Checked = True

            GetTextBox6().Text = .TxT.Text
            TextBoxFirst().Text = .Title.Text
            GetSpinBoxB().Value = .SymbolSize
            SpinBoxFirst().Value = .VerticalSpace
        End With
    End Sub


    Private Sub LoadLineSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim show As Boolean
        Dim labNum As Integer
        If CheckedListFourth().SelectedIndex <= -1 Then Exit Sub
        ' The line list is 0-based while _dendro.Line is read at labNum + 1, so the first item
        ' edits Line(1).
        labNum = CheckedListFourth().SelectedIndex
        show = CheckedListFourth().GetItemChecked(labNum)
        ' As with legend groups, the checked state is stored back into Active, and the line's
        ' panel is enabled to match.
        With _dendro.Line(labNum + 1)
            If show = False Then
                .Active = 0
                GetPanelG().Enabled = False
            Else
                .Active = 1
                GetPanelG().Enabled = True
            End If

            ' The endpoint fields go to the text boxes in the order D, B, C, A. Changing the
            ' control layout means keeping this pairing.
            GetTextBoxD().Text = .X12
            GetTextBoxB().Text = .X22
            GetTextBoxC().Text = .Y12
            GetTextBoxA().Text = .Y22

            ' The preview is drawn onto the button returned by GetSplitButtonA, and that button is
            ' then stored back in SplitButtonA.
            Dim lineButton As RenlevoControls.SplitButton = GetSplitButtonA()
            PlotRenderer3.DrawLinePreview(0, lineButton, .Line)
            SplitButtonA = lineButton
            ' After the controls are loaded, the label list is rebuilt from NumLines - 1, the
            ' other tabs are refreshed and the analysis reruns, so all of this happens on each
            ' line selection.
            PopulateVerticalLabelList(_dendro.NumLines - 1)
            pEverythingExceptLabelsTab()
            RunAnalysis()

        End With
    End Sub

    ''' <summary>
    ''' Unlike the group and line loaders, this one only reads: a comment's Active flag sets its
    ''' panel but is never written back from the list.
    ''' </summary>
    Private Sub LoadCommentSettings(ByVal sender As Object, ByVal e As System.EventArgs)
        If CheckedListSixth().SelectedIndex <= -1 Then Exit Sub

        ' The 0-based list index is read one higher in Comments.
        With _dendro.Labs.Comments(CheckedListSixth().SelectedIndex + 1)

            If .Active = 0 Then GetPanel1().Enabled = False Else GetPanel1().Enabled = True
            GetTextBox1().Text = .Text
            ' Location, rotation and shift are arrays indexed by the comment's LayType, so the
            ' controls show the values for its current layout type only.
            GetTextBox3().Text = .LocationV(.LayType)
            GetTextBox2().Text = .LocationH(.LayType)
            GetSpinBox1().Value = .Rotation(.LayType)
            GetSpinBox2().Value = .ShiftV(.LayType)
            GetSpinBox3().Value = .ShiftH(.LayType)
            RunAnalysis()

        End With
    End Sub

End Class
End Namespace
