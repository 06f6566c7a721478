' Saves and manages the options of a fill-data dialog. When the form closes, each radio-button
' group is reduced to one number and written with several combo-box texts and a checkbox into user
' settings through ImageFactory.SaveSetting; each value is keyed by the form's Name and a key text
' read from StringTable. The CheckedChanged and TextChanged handlers keep panels, combos and
' labels visible or enabled to match the checked button in each group. When a change hides or
' rules out the selected option, they check a fallback option. ResetDefaults puts every option
' back to a starting value, and because it assigns Checked, the same handlers run.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SpreadFillDataFrm
    Inherits System.Windows.Forms.Form

    Private Sub SaveFormSettings(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Save dialog items
        Dim iOption As Integer

        ' The checks run in order and a later checked button overrides an earlier one; if none of
        ' the four is checked, iSummary keeps the enum's default value 0.
        Dim iSummary As AppEnums.FillKind
        If SecondRadioButton.Checked = True Then
            iSummary = AppEnums.FillKind.Count
        End If

        If FirstRadioButton.Checked = True Then
            iSummary = AppEnums.FillKind.Sum
        End If

        If ThirdRadioButton.Checked = True Then
            iSummary = AppEnums.FillKind.Mean
        End If

        If SecondRadio.Checked = True Then
            iSummary = AppEnums.FillKind.Variance
        End If

        ' The enum value is written as text with CStr, so whatever reads it back must turn the
        ' text back into a FillKind.
        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(461596), CStr(iSummary), True)

        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(460974), NinthComboBox.Text, True)
        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(459154), SeventhComboBox.Text, True)
        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(460901), EighthComboBox.Text, True)
        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(459271), FourthComboBox.Text, True)

        Dim iExtreme As AppEnums.FillKind
        ' iRange is 0 for SeventhRadioButton and 1 for EighthRadioButton, and stays 0 if neither
        ' is checked.
        Dim iRange As Integer

        If SeventhRadioButton.Checked = True Then
            iRange = 0
        End If

        If EighthRadioButton.Checked = True Then
            iRange = 1
        End If

        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(461613), CStr(iRange), True)

        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(459239), SecondComboBox.Text, True)
        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(460623), TenthComboBox.Text, True)
        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(460654), EleventhComboBox.Text, True)
        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(460681), TwelfthComboBox.Text, True)

        ' If neither ThirdRadio nor FourthRadio is checked, iExtreme keeps the default 0.
        If FourthRadio.Checked = True Then
            iExtreme = AppEnums.FillKind.Minimum
        End If

        If ThirdRadio.Checked = True Then
            iExtreme = AppEnums.FillKind.Maximum
        End If

        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(461638), CStr(iExtreme), True)

        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(460483), FilterCombo.Text, True)
        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(460510), RangeCombo.Text, True)
        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(460192), MonthCombo.Text, True)
        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(460232), YearCombo.Text, True)

        ' CInt on a Boolean in Visual Basic gives -1 for True and 0 for False, so this setting is
        ' stored as "-1" or "0", not "1".
        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(461659), CStr(CInt(IncludeHeaders.Checked)), True)

        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(459127), ThirdComboBox.Text, True)

        ' iOption numbers the four option buttons 0 to 3 and defaults to 0 when none is checked.
        If FifthRadioButton.Checked = True Then
            iOption = 0
        End If

        If SixthRadioButton.Checked = True Then
            iOption = 1
        End If

        If NinthRadioButton.Checked = True Then
            iOption = 2
        End If

        If FourthRadioButton.Checked = True Then
            iOption = 3
        End If

        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(461696), CStr(iOption), True)
        ImageFactory.SaveSetting(ImageFactory.GridArea.UserSettings, Name, StringTable.ReadString(459712), ColumnCombo.Text, True)

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the button losing its check and for the one gaining it; the
    ''' Checked test below lets only the newly checked button do the work, so the layout is rebuilt
    ''' once per switch.
    ''' </summary>
    Private Sub UpdateFillOptionVisibility(sender As Object, e As EventArgs) Handles FirstRadioButton.CheckedChanged, SecondRadioButton.CheckedChanged, ThirdRadioButton.CheckedChanged, SecondRadio.CheckedChanged

        If DirectCast(sender, RadioButton).Checked = True Then

            ' Every dependent panel is hidden first and GridPanel stays hidden until the end, so
            ' each switch starts from the same state.
            GridPanel.Visible = False
            FooterPanel.Visible = False
            ContentPanel2.Visible = False
            SidePanel2.Visible = False
            HeaderPanel2.Visible = False
            GroupPanel.Visible = False

            GroupPanel.Visible = SecondRadioButton.Checked
            HeaderPanel2.Visible = FirstRadioButton.Checked
            SidePanel2.Visible = ThirdRadioButton.Checked
            ContentPanel2.Visible = SecondRadio.Checked
            ' FooterPanel is shared by two modes: checking FirstRadioButton shows HeaderPanel2 and
            ' FooterPanel, and checking ThirdRadioButton shows SidePanel2 and FooterPanel.
            FooterPanel.Visible = FirstRadioButton.Checked Or ThirdRadioButton.Checked

            If FooterPanel.Visible Then FooterPanel.BringToFront()

            NinthRadioButton.Visible = ThirdRadioButton.Checked
            TitleLabel2.Visible = ThirdRadioButton.Checked
            ColumnCombo.Visible = ThirdRadioButton.Checked
            ' FourthRadioButton appears only in FirstRadioButton mode and only when EighthComboBox
            ' holds a number; for example "12" shows it and "abc" hides it.
            FourthRadioButton.Visible = FirstRadioButton.Checked And IsNumeric(EighthComboBox.Text)

            ' When the option checked now is not offered in the new mode, another one is checked
            ' in its place; setting Checked here also raises EnableGroupThreeControls, which
            ' updates the combos that depend on it.
            If SecondRadioButton.Checked = True Then
                If NinthRadioButton.Checked = True Or FourthRadioButton.Checked = True Then
                    FifthRadioButton.Checked = True
                End If
            ElseIf FirstRadioButton.Checked = True Then
                If NinthRadioButton.Checked = True Then
                    FifthRadioButton.Checked = True
                End If
            ElseIf ThirdRadioButton.Checked = True Then
                ' In ThirdRadioButton mode FourthRadioButton is hidden, so a checked
                ' FourthRadioButton gives way to NinthRadioButton, which this mode shows.
                If FourthRadioButton.Checked = True Then
                    NinthRadioButton.Checked = True
                End If
            ElseIf SecondRadio.Checked = True Then
                If NinthRadioButton.Checked = True Or FourthRadioButton.Checked = True Then
                    FifthRadioButton.Checked = True
                End If
            End If

            GridPanel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' SecondComboBox is enabled only for SeventhRadioButton, while the three combos and two labels
    ''' after it are enabled only for EighthRadioButton.
    ''' </summary>
    Private Sub EnableGroupOneControls(sender As Object, e As EventArgs) Handles SeventhRadioButton.CheckedChanged, EighthRadioButton.CheckedChanged

        If DirectCast(sender, RadioButton).Checked = True Then

            SecondComboBox.Enabled = SeventhRadioButton.Checked
            TenthComboBox.Enabled = EighthRadioButton.Checked
            WarningLabel.Enabled = EighthRadioButton.Checked
            EleventhComboBox.Enabled = EighthRadioButton.Checked
            ErrorLabel.Enabled = EighthRadioButton.Checked
            TwelfthComboBox.Enabled = EighthRadioButton.Checked
        End If

    End Sub

    ''' <summary>
    ''' MainPanel goes with ThirdRadio and ButtonPanel with FourthRadio, so only one of the two
    ''' panels is enabled at a time.
    ''' </summary>
    Private Sub EnableGroupTwoControls(sender As Object, e As EventArgs) Handles ThirdRadio.CheckedChanged, FourthRadio.CheckedChanged

        If DirectCast(sender, RadioButton).Checked = True Then

            MainPanel.Enabled = ThirdRadio.Checked
            ButtonPanel.Enabled = FourthRadio.Checked
        End If

    End Sub

    ''' <summary>
    ''' Each of three buttons enables its own combo and label. When FourthRadioButton is checked,
    ''' all three pairs are disabled.
    ''' </summary>
    Private Sub EnableGroupThreeControls(sender As Object, e As EventArgs) Handles FourthRadioButton.CheckedChanged, FifthRadioButton.CheckedChanged, SixthRadioButton.CheckedChanged, NinthRadioButton.CheckedChanged

        If DirectCast(sender, RadioButton).Checked = True Then

            FifthComboBox.Enabled = SixthRadioButton.Checked
            UnitLabel.Enabled = SixthRadioButton.Checked

            SixthComboBox.Enabled = FifthRadioButton.Checked
            ValueLabel2.Enabled = FifthRadioButton.Checked

            ColumnCombo.Enabled = NinthRadioButton.Checked
            TitleLabel2.Enabled = NinthRadioButton.Checked
        End If

    End Sub

    ''' <summary>
    ''' This does the same numeric test as UpdateFillOptionVisibility, but runs each time
    ''' EighthComboBox's text changes while FirstRadioButton mode is active.
    ''' </summary>
    Private Sub ValidateNumericOption(sender As Object, e As EventArgs) Handles EighthComboBox.TextChanged

        If FirstRadioButton.Checked = True Then
            If IsNumeric(EighthComboBox.Text) = True Then

                FourthRadioButton.Visible = True

            Else

                ' The check moves to SixthRadioButton before FourthRadioButton is hidden, so a
                ' hidden button is not left checked.
                If FourthRadioButton.Checked = True Then SixthRadioButton.Checked = True

                FourthRadioButton.Visible = False

            End If

        End If

    End Sub


    ''' <summary>
    ''' A double-click in the box acts like pressing SaveButton, so it runs EditWatermarkText.
    ''' </summary>
    Private Sub ClickButtonOnMouse(sender As Object, e As MouseEventArgs) Handles SearchWatermarkBox.MouseDoubleClick
        SaveButton.PerformClick()
    End Sub

#Region "Functions"

    ''' <summary>
    ''' TopMost is cleared while the variable prompt is open so this form does not stay above it;
    ''' afterwards it is set to True whatever its earlier value was.
    ''' </summary>
    Private Sub EditWatermarkText(sender As Object, e As EventArgs) Handles SaveButton.Click

        TopMost = False

        VarSelFrm.PromptForVariable(SearchWatermarkBox.Text, True, True, StringTable.ReadString(461514), "", Me)

        TopMost = True

    End Sub
    ''' <summary>
    ''' Assigning Checked raises the CheckedChanged handlers above, so panel visibility and enabled
    ''' states follow the defaults; the texts come from StringTable entries, and several fields
    ''' share the same entry.
    ''' </summary>
    Private Sub ResetDefaults(sender As Object, e As EventArgs)

        FirstRadioButton.Checked = True

        NinthComboBox.Text = StringTable.ReadString(28406)
        SeventhComboBox.Text = StringTable.ReadString(28406)
        EighthComboBox.Text = StringTable.ReadString(460924)
        FourthComboBox.Text = StringTable.ReadString(28406)

        SeventhRadioButton.Checked = True

        SecondComboBox.Text = StringTable.ReadString(459260)
        TenthComboBox.Text = StringTable.ReadString(28406)
        EleventhComboBox.Text = StringTable.ReadString(20647)
        TwelfthComboBox.Text = StringTable.ReadString(28406)

        FourthRadio.Checked = True

        FilterCombo.Text = StringTable.ReadString(5922)
        RangeCombo.Text = StringTable.ReadString(28406)
        MonthCombo.Text = StringTable.ReadString(5922)
        YearCombo.Text = StringTable.ReadString(28406)

        IncludeHeaders.Checked = False
        ThirdComboBox.Text = StringTable.ReadString(28406)
    End Sub

#End Region

End Class
End Namespace
