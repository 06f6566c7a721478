' Loads the rose plot's stored settings into the form's controls and reacts to selections in three
' checked lists. Each binding helper attaches its control's event handlers only while
' _handlersActive is False, and then writes the stored value into the control. This lets the same
' helpers be called again to refresh values without stacking duplicate subscriptions. Because a
' handler is attached before the value is written, that first assignment can already raise the
' handler. The selection handlers read the chosen list entry and copy its fields into the editing
' controls; the legend and line handlers also store the entry's checked state back into _rosePlot.
Imports System.Math
Imports RenlevoControls
Imports Reporting
Imports Reporting.LegendStructures
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace ZENDEZO
Partial Public Class RosePlotFrm
    Inherits System.Windows.Forms.Form


#Region "Plot Tab"

#Region "Update Control Subroutines"


    ''' <summary>
    ''' Subscribes NumericValueChanged only on a first binding pass, then assigns A. Since the
    ''' handler is already attached, the assignment itself can run it when A differs from the
    ''' current value.
    ''' </summary>
    Private Sub SetSpinBoxValue(ByRef Num As SpinBoxNC, ByVal A As Integer)
        If _handlersActive = False Then AddHandler Num.ValueChanged, AddressOf NumericValueChanged
        Num.Value = A
    End Sub


    ''' <summary>
    ''' Subscribes the rose button click handler on a first pass only; unlike the other helpers,
    ''' there is no stored value to write.
    ''' </summary>
    Private Sub WireButtonClick(ByRef Button As System.Windows.Forms.Button)
        If _handlersActive = False Then AddHandler Button.Click, AddressOf HandleRoseButtonClick
    End Sub


    ''' <summary>
    ''' Wires the split button's main click, custom-button click and window-ready events to the fill
    ''' handlers on a first pass. It redraws the image from FillData on every call, so a refresh
    ''' keeps the image in step with the stored fill.
    ''' </summary>
    Private Sub InitFillSplitButton(ByRef Button As RenlevoControls.SplitButton, ByRef FillData As FillStructure)
        If _handlersActive = False Then
            AddHandler Button.ButtonClicked, AddressOf OnFillColorSelected
            AddHandler Button.CustomButtonClicked, AddressOf ApplyFillColor
            AddHandler Button.GetWindowReady, AddressOf ResetFillSelection
        End If
        PlotRenderer3.UpdateSplitButtonImage(1, 0, Button, FillData)
    End Sub


    ''' <summary>
    ''' Maps a stored flag onto a check box and the panel it governs. Zero unchecks the box and
    ''' disables the panel; any other value, for example 1 or even -1, checks it and enables the
    ''' panel. ArrayLoc is passed ByRef but is only read here.
    ''' </summary>
    Private Sub BindCheckToPanel(ByRef Box As CheckBox, ByRef PanelBox As Panel, ByRef ArrayLoc As Integer)
        If _handlersActive = False Then AddHandler Box.CheckedChanged, AddressOf RoseOptionChanged
        If ArrayLoc = 0 Then
            PanelBox.Enabled = False
            Box.Checked = False
        Else
            PanelBox.Enabled = True
            Box.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as BindCheckToPanel, with two panels following one check box; for example,
    ''' ArrayLoc 0 disables both panels.
    ''' </summary>
    Private Sub BindCheckToPanels(ByRef Box As CheckBox, ByRef PanelBox As Panel, ByRef PanelBox2 As Panel, ByRef ArrayLoc As Integer)
        If _handlersActive = False Then AddHandler Box.CheckedChanged, AddressOf RoseOptionChanged
        If ArrayLoc = 0 Then
            PanelBox.Enabled = False
            PanelBox2.Enabled = False
            Box.Checked = False
        Else
            PanelBox.Enabled = True
            PanelBox2.Enabled = True
            Box.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Check-box-only form of the same zero/nonzero rule, for settings that have no dependent
    ''' panel.
    ''' </summary>
    Private Sub BindCheckToState(ByRef ChBox1 As CheckBox, ByRef i As Integer)
        If _handlersActive = False Then AddHandler ChBox1.CheckedChanged, AddressOf RoseOptionChanged
        If i = 0 Then
            ChBox1.Checked = False
        Else
            ChBox1.Checked = True
        End If
    End Sub


    ''' <summary>
    ''' Both boxes share RoseOptionChanged; PlotRenderer3.SetCheckBoxesFromState decides how the
    ''' pair and the panel are set from ArrayLoc.
    ''' </summary>
    Private Sub BindCheckPairToPanel(ByRef ChBox1 As CheckBox, ByRef ChBox2 As CheckBox, ByRef PanelBox As Panel, ByRef ArrayLoc As Integer)
        If _handlersActive = False Then
            AddHandler ChBox1.CheckedChanged, AddressOf RoseOptionChanged
            AddHandler ChBox2.CheckedChanged, AddressOf RoseOptionChanged
        End If

        PlotRenderer3.SetCheckBoxesFromState(ChBox1, ChBox2, PanelBox, ArrayLoc)

    End Sub

    Private Sub BindCheckPairToPanels(ByRef one As CheckBox, ByRef two As CheckBox, ByRef PanelBox As Panel, ByRef PanelBox2 As Panel, ByRef ArrayLoc As Integer)
        If _handlersActive = False Then
            AddHandler one.CheckedChanged, AddressOf RoseOptionChanged
            AddHandler two.CheckedChanged, AddressOf RoseOptionChanged
        End If
        ' The state helper takes one panel, so it runs once per panel with the same boxes and
        ' flag. The boxes get the same state twice, and each panel is set once.
        PlotRenderer3.SetCheckBoxesFromState(one, two, PanelBox, ArrayLoc)
        PlotRenderer3.SetCheckBoxesFromState(one, two, PanelBox2, ArrayLoc)
    End Sub

    ''' <summary>
    ''' Num holds the delimited item list and Text the value to show; the list is filled before Text
    ''' is assigned. Both leaving the box and a changed selection route to OnSettingComboChanged.
    ''' </summary>
    Private Sub SetComboBoxText(ByRef Box As ComboBoxNC, ByVal Num As String, ByVal Text As String)
        If _handlersActive = False Then
            AddHandler Box.Leave, AddressOf OnSettingComboChanged
            AddHandler Box.SelectedValueChanged, AddressOf OnSettingComboChanged
        End If
        ChartHelpers.FillComboFromDelimited(Box, Num)
        Box.Text = Text
    End Sub

    ''' <summary>
    ''' Fills the items before setting SelectedIndex, since a WinForms combo box rejects an index
    ''' outside -1 to Count-1. Index must therefore fit the list built from Num.
    ''' </summary>
    Private Sub SetComboBoxIndex(ByRef Box As ComboBoxNC, ByVal Num As String, ByVal Index As Integer)
        If _handlersActive = False Then
            AddHandler Box.SelectedIndexChanged, AddressOf OnLegendSettingChanged
        End If
        ChartHelpers.FillComboFromDelimited(Box, Num)
        Box.SelectedIndex = Index
    End Sub


    ''' <summary>
    ''' Line-style counterpart of InitLineGroupButton's fill sibling: handlers are attached on the
    ''' first pass, then a fresh line preview is drawn from Line on each call.
    ''' </summary>
    Private Sub InitLineGroupButton(ByRef Button As RenlevoControls.SplitButton, ByRef Line As LineGroupsStructure)
        If _handlersActive = False Then
            AddHandler Button.GetWindowReady, AddressOf ClearElementSelection
            AddHandler Button.ButtonClicked, AddressOf OnElementSelectionChanged
            AddHandler Button.CustomButtonClicked, AddressOf ApplyElementFrame
        End If
        PlotRenderer3.DrawLinePreview(0, Button, Line)
    End Sub


    Private Sub ApplySymbolImage(ByRef Button As RenlevoControls.SplitButton, ByRef FillData As SymbolStructure)
        If _handlersActive = False Then
            AddHandler Button.ButtonClicked, AddressOf OnSymbolImageSelected
            AddHandler Button.CustomButtonClicked, AddressOf ApplySymbolImage
            AddHandler Button.GetWindowReady, AddressOf ResetSymbolSelection
        End If
        PlotFormFactory.DrawSymbolImage(3, FillData, Button.Image)

    End Sub


    ''' <summary>
    ''' Selects the legend-position radio button that matches Legend.Inside and Legend.Position,
    ''' after subscribing all 25 buttons to OnLegendPositionChanged on the first pass.
    ''' </summary>
    Private Sub SyncLegendRadioButtons()

        If _handlersActive = False Then

            AddHandler ThirteenthRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler TwelfthRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler EleventhRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler FourthRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler FirstRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler TwentyFirstRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler TwentiethRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler SeventhRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler ThirdRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler NineteenthRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler EighteenthRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler SeventeenthRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler SixthRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler SecondRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler SixteenthRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler FifteenthRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler FourteenthRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler FifthRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler TenthRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler NinthRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler EighthRadioButton.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler RadioButton06.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler RadioButton04.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler RadioButton02.CheckedChanged, AddressOf OnLegendPositionChanged
            AddHandler RadioButton01.CheckedChanged, AddressOf OnLegendPositionChanged

        End If

        ' Inside 0 has buttons for positions 0 to 11 and 13 to 16, while Inside 1 has them only
        ' for 0 to 5, 7, 10 and 12. For example, Inside 1 with Position 12 checks
        ' EighteenthRadioButton. A pair with no case, such as Inside 0 with Position 12 or any
        ' Inside other than 0 or 1, checks no button.
        Select Case _rosePlot.Legend.Inside
            Case 0
                Select Case _rosePlot.Legend.Position
                    Case 0
                        ThirteenthRadioButton.Checked = True
                    Case 1
                        TwelfthRadioButton.Checked = True
                    Case 2
                        EleventhRadioButton.Checked = True
                    Case 3
                        TenthRadioButton.Checked = True
                    Case 4
                        NinthRadioButton.Checked = True
                    Case 5
                        EighthRadioButton.Checked = True
                    Case 6
                        FourthRadioButton.Checked = True
                    Case 7
                        ThirdRadioButton.Checked = True
                    Case 8
                        SecondRadioButton.Checked = True
                    Case 9
                        SeventhRadioButton.Checked = True
                    Case 10
                        SixthRadioButton.Checked = True
                    Case 11
                        FifthRadioButton.Checked = True
                    Case 13
                        RadioButton06.Checked = True
                    Case 14
                        RadioButton04.Checked = True
                    Case 15
                        RadioButton02.Checked = True
                    Case 16
                        RadioButton01.Checked = True
                End Select

            Case 1
                Select Case _rosePlot.Legend.Position
                    Case 0
                        FirstRadioButton.Checked = True
                    Case 1
                        TwentyFirstRadioButton.Checked = True
                    Case 2
                        TwentiethRadioButton.Checked = True
                    Case 3
                        SixteenthRadioButton.Checked = True
                    Case 4
                        FifteenthRadioButton.Checked = True
                    Case 5
                        FourteenthRadioButton.Checked = True
                    Case 7
                        NineteenthRadioButton.Checked = True
                    Case 12
                        EighteenthRadioButton.Checked = True
                    Case 10
                        SeventeenthRadioButton.Checked = True
                End Select
        End Select
    End Sub


#End Region

#Region "Axis & Grid Lines Tab"
    ''' <summary>
    ''' Num picks the event that marks a label edit: 0 fires OnLabelTextModified when focus leaves,
    ''' 1 fires it on every text change, and any other value attaches nothing. With Num 1, the
    ''' assignment below can itself raise the handler.
    ''' </summary>
    Private Sub SetTextBoxText(ByVal Num As Integer, ByRef Text As TextBoxNC, ByVal Data As String)
        If _handlersActive = False Then
            Select Case Num
                Case 0
                    AddHandler Text.Leave, AddressOf OnLabelTextModified
                Case 1
                    AddHandler Text.TextChanged, AddressOf OnLabelTextModified
            End Select
        End If
        Text.Text = Data
    End Sub


#End Region

#End Region

    ''' <summary>
    ''' Loads the legend group picked in the first checked list into the group editor. The list
    ''' position plus one is looked up in GroupOrder to get the GroupLabels index, so list order can
    ''' differ from storage order; selecting the first row reads GroupOrder(1). An item must be
    ''' selected, since the checked state is read at SelectedIndex.
    ''' </summary>
    Private Sub OnLegendGroupSelected(ByVal sender As Object, ByVal e As EventArgs)

        Dim CIndex As Integer = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
        Dim Checked As Boolean = GetCheckedList1().GetItemChecked(GetCheckedList1().SelectedIndex)

        ' The row's check box is the source here: its state is written into Show before the other
        ' fields are read back, and Panel09 follows it.
        If Checked = False Then
            _rosePlot.Legend.GroupLabels(CIndex).Show = 0
            GetPanel09().Enabled = False
        Else
            _rosePlot.Legend.GroupLabels(CIndex).Show = 1
            GetPanel09().Enabled = True
        End If


        ' Each stored flag shows as checked when nonzero, matching the zero/nonzero rule of the
        ' binding helpers above.
        If _rosePlot.Legend.GroupLabels(CIndex).CustomFont = 0 Then
            GetCheckBox02().Checked = False
        Else
            GetCheckBox02().Checked = True
        End If

        If _rosePlot.Legend.GroupLabels(CIndex).CustomLabel = 0 Then
            GetCheckBox01().Checked = False
        Else
            GetCheckBox01().Checked = True
        End If

        If _rosePlot.Legend.GroupLabels(CIndex).CustomLayout = 0 Then
            GetCheckBox03().Checked = False
        Else
            GetCheckBox03().Checked = True
        End If

        If _rosePlot.Legend.GroupLabels(CIndex).CustomTitle = 0 Then
            GetCheckBox1().Checked = False
        Else
            GetCheckBox1().Checked = True
        End If

        If _rosePlot.Legend.GroupLabels(CIndex).CustomSize = 0 Then
            GetCheckBox62().Checked = False
        Else
            GetCheckBox62().Checked = True
        End If

        If _rosePlot.Legend.GroupLabels(CIndex).NewColumn = 0 Then
            GetCheckBox82().Checked = False
        Else
            GetCheckBox82().Checked = True
        End If

        If _rosePlot.Legend.GroupLabels(CIndex).ShowVertSpace = 0 Then
            GetCheckBox104().Checked = False
        Else
            GetCheckBox104().Checked = True
        End If

        GetTextBox06().Text = _rosePlot.Legend.GroupLabels(CIndex).TxT.Text
        GetTextBox12().Text = _rosePlot.Legend.GroupLabels(CIndex).Title.Text

        GetThirdSpinBox().Value = _rosePlot.Legend.GroupLabels(CIndex).SymbolSize
        GetSpinBox102().Value = _rosePlot.Legend.GroupLabels(CIndex).VerticalSpace

    End Sub


    ''' <summary>
    ''' Loads the custom line picked in the second checked list into the line editor and stores the
    ''' row's checked state as that line's Active flag; EighthPanel is enabled only for an active
    ''' line. An item must be selected; selecting row 0 edits Line(1).
    ''' </summary>
    Private Sub OnLineSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim ind As Integer
        Dim Checked As Boolean
        ind = GetCheckedList2().SelectedIndex
        Checked = GetCheckedList2().GetItemChecked(ind)
        'Set Index of 1 because base 0 starts with the Axes. Base 1 starts with the first custom line
        ind += 1
        If Checked = False Then
            _rosePlot.Line(ind).Active = 0
            EighthPanel.Enabled = False
        Else
            _rosePlot.Line(ind).Active = 1
            EighthPanel.Enabled = True
        End If

        GetFourthTextBox().Text = _rosePlot.Line(ind).X12
        GetSecondTextBox().Text = _rosePlot.Line(ind).X22
        GetThirdTextBox().Text = _rosePlot.Line(ind).Y12
        GetFirstTextBox().Text = _rosePlot.Line(ind).Y22

        ' The button goes through a local and is written back afterwards, so any reference the
        ' preview call leaves in the local replaces SplitButton.
        Dim lineButton As RenlevoControls.SplitButton = SplitButton
        PlotRenderer3.DrawLinePreview(0, lineButton, _rosePlot.Line(ind).Line)
        SplitButton = lineButton

    End Sub


    ''' <summary>
    ''' Loads the comment label picked in the fourth checked list; with no selection (index -1),
    ''' nothing happens. Row n edits Comments(n+1). Unlike the other two selection handlers, it only
    ''' reads Active to set Panel02 and does not write the row's checked state back.
    ''' </summary>
    Private Sub OnTextLabelSelected(ByVal sender As Object, ByVal e As EventArgs)
        If GetCheckedList4().SelectedIndex > -1 Then
            Dim ind As Integer = GetCheckedList4().SelectedIndex + 1
            With _rosePlot.Labs.Comments(ind)
                If .Active = 0 Then Panel02.Enabled = False Else Panel02.Enabled = True
                GetTextBox01().Text = .Text

                ' Location, rotation and shift are stored per layout type, so the values shown
                ' belong to the comment's current LayType; for example, LayType 1 shows
                ' LocationV(1) and LocationH(1).
                GetTextBox03().Text = .LocationV(.LayType)
                GetTextBox02().Text = .LocationH(.LayType)
                GetSpinBox01().Value = .Rotation(.LayType)
                GetSpinBox02().Value = .ShiftV(.LayType)
                GetSpinBox03().Value = .ShiftH(.LayType)

                ' Starts the plot worker only after every control holds the selected comment's
                ' values.
                StartPlotWorker()
            End With
        End If
    End Sub

End Class
End Namespace
