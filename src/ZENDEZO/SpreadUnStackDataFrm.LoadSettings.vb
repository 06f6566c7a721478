' Restores and drives the unstack dialog's options. LoadSettings reads each stored option into its
' control, and ResetDefaults puts the same controls back to fixed values. Checking any of the
' three mode radio buttons routes through OnSpreadModeChanged, which shows the panel for that
' mode. Each browse button and its text box's double-click open the same variable prompt, so both
' paths share one handler. The apply and close buttons act only while
' GlobalSettings.UpdateVersionMajor is zero.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SpreadUnStackDataFrm
    Inherits Form

    Private Sub LoadSettings()
        ' The stored text goes through CInt and then into the enum. Setting a radio button here
        ' raises OnSpreadModeChanged, so the panels match the restored mode before the dialog is
        ' shown.
        Dim unstackMode As AppEnums.SelectionMode2 = CType(CInt(ImageFactory.ReadSetting(ImageFactory.GridArea.Procedures, Me.Name, StringTable.ReadString(455684), CStr(2), 500)), AppEnums.SelectionMode2)
        ' If the stored value is not one of these three members, no radio button is set, and the
        ' panels stay as they were.
        Select Case unstackMode
            Case AppEnums.SelectionMode2.Extended
                ThirdRadioButton.Checked = True
            Case AppEnums.SelectionMode2.Multiple
                FirstRadioButton.Checked = True
            Case AppEnums.SelectionMode2.Single
                SecondRadioButton.Checked = True
        End Select

        FilterTextBox.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Procedures, Me.Name, StringTable.ReadString(455776), "", 500)
        ' The numeric and boolean options are saved as text and converted back with CInt or CBool.
        ' Their fallback arguments (2, True, True, False) are the same values ResetDefaults
        ' writes.
        QuantitySpinBox.Value = CInt(ImageFactory.ReadSetting(ImageFactory.GridArea.Procedures, Me.Name, StringTable.ReadString(475601), CStr(2), 500))
        NameTextBox.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Procedures, Me.Name, StringTable.ReadString(475622), "", 500)
        EmailTextBox.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Procedures, Me.Name, StringTable.ReadString(472271), "", 500)
        SearchTextBox.Text = ImageFactory.ReadSetting(ImageFactory.GridArea.Procedures, Me.Name, StringTable.ReadString(455793), "", 500)
        ComboBoxDataOrderType.SelectedIndex = CInt(ImageFactory.ReadSetting(ImageFactory.GridArea.Procedures, Me.Name, StringTable.ReadString(475641), StringTable.ReadString(5922), 500))
        ComboBoxLabelOrderType.SelectedIndex = CInt(ImageFactory.ReadSetting(ImageFactory.GridArea.Procedures, Me.Name, StringTable.ReadString(472317), StringTable.ReadString(5922), 500))

        CheckBoxRenameColumns.Checked = CBool(ImageFactory.ReadSetting(ImageFactory.GridArea.Procedures, Me.Name, StringTable.ReadString(455806), CStr(True), 500))
        CheckBoxWriteNotes.Checked = CBool(ImageFactory.ReadSetting(ImageFactory.GridArea.Procedures, Me.Name, StringTable.ReadString(38132), CStr(True), 500))
        CheckBoxRemoveMissingVals.Checked = CBool(ImageFactory.ReadSetting(ImageFactory.GridArea.Procedures, Me.Name, StringTable.ReadString(388165), CStr(False), 500))
    End Sub

    ''' <summary>
    ''' All three buttons share this handler. CheckedChanged also fires on the button being cleared,
    ''' so the Checked test lets only the newly checked button change the layout.
    ''' </summary>
    Private Sub OnSpreadModeChanged(sender As Object, e As EventArgs) Handles FirstRadioButton.CheckedChanged, SecondRadioButton.CheckedChanged, ThirdRadioButton.CheckedChanged
        Dim radio As RadioButton = CType(sender, RadioButton)
        If radio.Checked Then
            ' All three option panels are hidden first, so exactly one is visible after the
            ' Select. For example, checking ThirdRadioButton ends with ToolbarPanel and
            ' PanelExByGroup shown and MainPanel2 hidden.
            PanelExByGroup.Visible = False
            PanelExColByCol.Visible = False
            PanelExRowByRow.Visible = False
            Select Case radio.Name
                Case SecondRadioButton.Name
                    ToolbarPanel.Visible = False
                    MainPanel2.Visible = True
                    PanelExRowByRow.Visible = True
                Case FirstRadioButton.Name
                    ToolbarPanel.Visible = False
                    MainPanel2.Visible = True
                    PanelExColByCol.Visible = True
                Case ThirdRadioButton.Name
                    MainPanel2.Visible = False
                    ToolbarPanel.Visible = True
                    PanelExByGroup.Visible = True
            End Select
        End If
    End Sub

    Private Sub BrowseFirstWatermark(sender As Object, e As EventArgs) Handles ResetButton2.Click
        ' The browse handlers differ only in the text box they pass, the two Boolean flags and the
        ' prompt string. SearchTextBox is the only one passed with False, True.
        VarSelFrm.PromptForVariable(FilterTextBox.Text, True, False, StringTable.ReadString(475660), "", Me)
    End Sub

    Private Sub BrowseSecondWatermark(sender As Object, e As EventArgs) Handles ApplyButton2.Click
        VarSelFrm.PromptForVariable(NameTextBox.Text, True, False, StringTable.ReadString(475725), "", Me)
    End Sub

    Private Sub BrowseThirdWatermark(sender As Object, e As EventArgs) Handles CancelButton.Click
        VarSelFrm.PromptForVariable(SearchTextBox.Text, False, True, StringTable.ReadString(475786), "", Me)
    End Sub

    Private Sub BrowseFourthWatermark(sender As Object, e As EventArgs) Handles CloseButton2.Click
        VarSelFrm.PromptForVariable(EmailTextBox.Text, True, False, StringTable.ReadString(475889), "", Me)
    End Sub

    Private Sub ApplyWatermarks(sender As Object, e As EventArgs) Handles SecondaryButton.Click
        ' When UpdateVersionMajor is non-zero, the click does nothing. Otherwise ApplyUnstack runs
        ' first, and then each input box goes to ValidateInput, with SearchTextBox the only one
        ' passed False for the first flag.
        If GlobalSettings.UpdateVersionMajor = 0 Then
            ApplyUnstack()
            PanelLoader.ValidateInput(FilterTextBox, True, False, "")
            PanelLoader.ValidateInput(NameTextBox, True, False, "")
            PanelLoader.ValidateInput(EmailTextBox, True, False, "")
            PanelLoader.ValidateInput(SearchTextBox, False, False, "")
        End If
    End Sub

    Private Sub CloseOnClick(sender As Object, e As EventArgs) Handles PrimaryButton.Click
        If GlobalSettings.UpdateVersionMajor = 0 Then
            Me.Close()
        End If
    End Sub

    Private Sub ClickFirstButton(sender As Object, e As EventArgs) Handles FilterTextBox.DoubleClick
        ' Double-clicking a text box runs the matching button's Click handler through
        ' PerformClick, so the browse logic is defined once.
        ResetButton2.PerformClick()
    End Sub

    Private Sub ClickSecondButton(sender As Object, e As EventArgs) Handles NameTextBox.DoubleClick
        ApplyButton2.PerformClick()
    End Sub

    Private Sub ClickThirdButton(sender As Object, e As EventArgs) Handles SearchTextBox.DoubleClick
        CancelButton.PerformClick()
    End Sub

    Private Sub ClickFourthButton(sender As Object, e As EventArgs) Handles EmailTextBox.DoubleClick
        CloseButton2.PerformClick()
    End Sub

    Private Sub ResetDefaults(sender As Object, e As EventArgs) Handles BtnReset.Click
        ' Checking ThirdRadioButton raises OnSpreadModeChanged if it was not already checked,
        ' which switches the layout to the group panel along with the value reset.
        ThirdRadioButton.Checked = True
        FilterTextBox.Text = ""
        QuantitySpinBox.Value = 2
        NameTextBox.Text = ""
        EmailTextBox.Clear()
        SearchTextBox.Text = ""
        ComboBoxDataOrderType.SelectedIndex = 0
        ComboBoxLabelOrderType.SelectedIndex = 0
        CheckBoxRenameColumns.Checked = True
        CheckBoxWriteNotes.Checked = True
        CheckBoxRemoveMissingVals.Checked = False
    End Sub

    Private Sub ShowHelp(sender As Object, e As EventArgs) Handles BtnHelp.Click
        HelpLauncher.OpenHelpTopic(StringTable.ReadString(475936), 0)
    End Sub

End Class
End Namespace
