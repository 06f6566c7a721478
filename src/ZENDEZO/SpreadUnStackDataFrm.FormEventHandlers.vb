' Handles the unstack form's load, activation and closing events: restoring and saving its
' settings and laying it out. On the first load it resizes controls for high DPI, shortens the
' window by the height of MainPanel2 and calls LoadSettings. On every load it places the form
' beside GrdFrm and sets the IsInitialized and IsDirty flags. Each activation re-runs input
' validation on four text boxes. Closing saves the radio, text, spin, combo and check box states
' under the form's name, then clears IsDirty.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SpreadUnStackDataFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents BtnLabelColumns As RenlevoControls.ButtonNC
    Friend WithEvents ComboBoxDataOrderType As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC18 As RenlevoControls.LabelNC
    Friend WithEvents PanelLabelColumns As RenlevoControls.PanelNC
    Friend WithEvents ComboBoxLabelOrderType As RenlevoControls.ComboBoxNC
    Friend WithEvents LabelNC19 As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxRenameColumns As RenlevoControls.CheckBoxNC
    Friend WithEvents BtnReset As RenlevoControls.ButtonNC
    Friend WithEvents PanelExRowByRow As RenlevoControls.PanelNC
    Friend WithEvents PanelExColByCol As RenlevoControls.PanelNC
    Friend WithEvents LabelNC20 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC21 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC22 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC23 As RenlevoControls.LabelNC
    Friend WithEvents PanelExByGroup As RenlevoControls.PanelNC
    Friend WithEvents CheckBoxRemoveMissingVals As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBoxWriteNotes As RenlevoControls.CheckBoxNC
    Friend WithEvents BtnHelp As RenlevoControls.ButtonOrange

    ''' <summary>True from loading until the window closes; Startup.ShutdownApplication closes it then.</summary>
    Friend IsUnstackOpen As Boolean

    ''' <summary>
    ''' The IsInitialized guard keeps the high-DPI scaling, height reduction and LoadSettings to the
    ''' first load. A second pass would subtract MainPanel2.Height again and shrink the window
    ''' further.
    ''' </summary>
    Private Sub HandleFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        IsUnstackOpen = True
        If Not IsInitialized Then
            If GlobalSettings.CurrentUserInfo.IsHighDpi Then
                ImageFactory.ScaleForm(Me, True)
                ' Each small button is squared to its text box's height plus 2 and placed one
                ' pixel above the box. For example, a 23-pixel box gives a 25 by 25 button.
                ResetButton2.Top = FilterTextBox.Top - 1
                ResetButton2.Height = FilterTextBox.Height + 2
                ResetButton2.Width = ResetButton2.Height

                ApplyButton2.Top = NameTextBox.Top - 1
                ApplyButton2.Size = ResetButton2.Size

                CloseButton2.Top = EmailTextBox.Top - 1
                CloseButton2.Size = ResetButton2.Size

                CancelButton.Top = SearchTextBox.Top - 1
                CancelButton.Size = ResetButton2.Size
            End If
            ' Removes MainPanel2's height from the window, so the form opens without room for that
            ' panel.
            Me.Height = Me.Height - MainPanel2.Height
            LoadSettings()
        End If

        ' Runs on every load, unlike the block above, so the form is placed beside GrdFrm each
        ' time it is shown.
        ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.RightOf, My.Forms.GrdFrm, Me)

        IsInitialized = True
        IsDirty = True
    End Sub

    ''' <summary>
    ''' Activated fires each time the form gains focus, so validation runs again after the user
    ''' returns from another window. The search box is the only one passed False as the second
    ''' argument.
    ''' </summary>
    Private Sub ApplyWatermarks2(sender As Object, e As EventArgs) Handles Me.Activated
        PanelLoader.ValidateInput(FilterTextBox, True, False, "")
        PanelLoader.ValidateInput(NameTextBox, True, False, "")
        PanelLoader.ValidateInput(EmailTextBox, True, False, "")
        PanelLoader.ValidateInput(SearchTextBox, False, False, "")
    End Sub

    Private Sub HandleFormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        IsUnstackOpen = False
        ' If no radio button is checked, layout keeps the enum's default value. If more than one
        ' is checked, the later test wins, so Single overrides Multiple, which overrides Extended.
        Dim layout As AppEnums.SelectionMode2
        If ThirdRadioButton.Checked Then
            layout = AppEnums.SelectionMode2.Extended
        End If
        If FirstRadioButton.Checked Then
            layout = AppEnums.SelectionMode2.Multiple
        End If
        If SecondRadioButton.Checked Then
            layout = AppEnums.SelectionMode2.Single
        End If

        ' Every setting goes to the Forms area, keyed by this form's Name and a key string read
        ' from StringTable. Values are converted to text with CStr.
        ImageFactory.SaveSetting(ImageFactory.GridArea.Forms, Me.Name, StringTable.ReadString(455684), CStr(layout), True)

        ImageFactory.SaveSetting(ImageFactory.GridArea.Forms, Me.Name, StringTable.ReadString(455776), FilterTextBox.Text, True)
        ImageFactory.SaveSetting(ImageFactory.GridArea.Forms, Me.Name, StringTable.ReadString(475601), CStr(QuantitySpinBox.Value), True)

        ImageFactory.SaveSetting(ImageFactory.GridArea.Forms, Me.Name, StringTable.ReadString(475622), NameTextBox.Text, True)

        ImageFactory.SaveSetting(ImageFactory.GridArea.Forms, Me.Name, StringTable.ReadString(472271), EmailTextBox.Text, True)

        ImageFactory.SaveSetting(ImageFactory.GridArea.Forms, Me.Name, StringTable.ReadString(455793), SearchTextBox.Text, True)
        ' SelectedIndex is stored as text and is -1 when nothing is selected.
        ImageFactory.SaveSetting(ImageFactory.GridArea.Forms, Me.Name, StringTable.ReadString(475641), CStr(ComboBoxDataOrderType.SelectedIndex), True)
        ImageFactory.SaveSetting(ImageFactory.GridArea.Forms, Me.Name, StringTable.ReadString(472317), CStr(ComboBoxLabelOrderType.SelectedIndex), True)

        ImageFactory.SaveSetting(ImageFactory.GridArea.Forms, Me.Name, StringTable.ReadString(455806), CStr(CheckBoxRenameColumns.Checked), True)
        ImageFactory.SaveSetting(ImageFactory.GridArea.Forms, Me.Name, StringTable.ReadString(38132), CStr(CheckBoxWriteNotes.Checked), True)
        ImageFactory.SaveSetting(ImageFactory.GridArea.Forms, Me.Name, StringTable.ReadString(388165), CStr(CheckBoxRemoveMissingVals.Checked), True)

        ' Cleared only after all settings have been written.
        IsDirty = False
    End Sub
End Class
End Namespace
