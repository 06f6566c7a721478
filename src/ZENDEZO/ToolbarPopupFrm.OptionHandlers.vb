' Implements the popup's lifecycle and option controls, with layout and saving driven by
' _popupState. On load and show it sets up tooltips and the font combo while _closeRequested is
' False. The CheckedChanged handlers act only when that flag is True, so this setup does not
' trigger them. ResizeToContent uses _popupState to pick the width and the content panel whose
' height it adds. Closing the form by any route runs SaveChangedSettings, which in the ThirdOption
' state copies each changed control value into GlobalSettings and writes it to the ini store. The
' button handlers close the popup first, then ask the active form to filter or open the options
' dialog.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ToolbarPopupFrm
    Inherits Form

    ''' <summary>
    ''' SaveChangedSettings reads the checkboxes, spin boxes and FirstComboBox and SecondComboBox,
    ''' and each one maps to a single GlobalSettings value.
    ''' </summary>
    Friend WithEvents FirstCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents FirstHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents SecondHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents FirstSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents FirstLabel As RenlevoControls.LabelNC
    Friend WithEvents ThirdHeadingLine As RenlevoControls.HeadingLine
    Friend WithEvents SecondSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents SecondCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents FirstComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents SecondLabel As RenlevoControls.LabelNC
    Friend WithEvents ThirdLabel As RenlevoControls.LabelNC
    Friend WithEvents SecondComboBox As RenlevoControls.ComboBoxNC
    Friend WithEvents FourthLabel As RenlevoControls.LabelNC


    ''' <summary>
    ''' Runs on Load. _closeRequested is held False while ToolTipHelper works through the form's
    ''' controls, so a CheckedChanged handler fired meanwhile returns without calling the active
    ''' form. Setting it True at the end arms those handlers.
    ''' </summary>
    Private Sub UpdateToolTip(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _closeRequested = False

        'Make sure the tooltips for controls are set correctly
        Dim hint As ToolTip = ToolTipHint
        Dim ctrl As Control = Me
        ToolTipHelper.ApplyToolTips(hint, ctrl)
        ToolTipHint = hint

        _closeRequested = True
    End Sub


    ''' <summary>
    ''' Runs on Shown, after Load. Only the ThirdOption popup fills its font combo, setting it to
    ''' the current text line's font name. _closeRequested is False during the call, and that same
    ''' value is passed to SetComboText.
    ''' </summary>
    Private Sub OnFontComboChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        Select Case _popupState

            Case PopupState.ThirdOption
                _closeRequested = False
                ChartHelpers.SetComboText(FirstComboBox, GlobalSettings.CurrentTextLine.Font.FontName, "", _closeRequested)
                _closeRequested = True

        End Select

    End Sub


    ''' <summary>
    ''' Runs on every close, including the Me.Close calls in the button handlers, but only
    ''' ThirdOption saves. Each block compares a control with its GlobalSettings value. Only when
    ''' they differ does it update the setting and write it to the Default2 ini area under a key
    ''' read from StringTable, so an unchanged popup writes nothing.
    ''' </summary>
    Private Sub SaveChangedSettings(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        'Triggers updates to the settings

        Select Case _popupState

            Case PopupState.ThirdOption
                ' The combo's SelectedIndex is stored directly as the enum value, so the item
                ' order must match the AppEnums.DisplayStyle order.
                If DirectCast(SizeCombo, ComboBox).SelectedIndex <> GlobalSettings.PrimaryFontInfo Then
                    GlobalSettings.PrimaryFontInfo = CType(DirectCast(SizeCombo, ComboBox).SelectedIndex, AppEnums.DisplayStyle)
                    ImageFactory.WriteIniValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261497), CStr(CInt(GlobalSettings.PrimaryFontInfo)), True)
                End If

                If DirectCast(ThemeCombo, ComboBox).SelectedIndex <> GlobalSettings.SecondaryFontInfo Then
                    GlobalSettings.SecondaryFontInfo = CType(DirectCast(ThemeCombo, ComboBox).SelectedIndex, AppEnums.DisplayStyle)
                    ImageFactory.WriteIniValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261524), CStr(CInt(GlobalSettings.SecondaryFontInfo)), True)
                End If

                If DirectCast(SecondComboBox, ComboBox).SelectedIndex <> GlobalSettings.CurrentTemplateOptions Then
                    GlobalSettings.CurrentTemplateOptions = CType(DirectCast(SecondComboBox, ComboBox).SelectedIndex, AutoReportModule.PrintSettings)
                    ' The section state is reapplied after the new template setting is stored and
                    ' before it is written to the ini.
                    AutoReportModule.ApplySectionState(0)
                    ImageFactory.WriteIniValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261572), CStr(CInt(GlobalSettings.CurrentTemplateOptions)), True)
                End If

                ' In VB a checked box converts to -1 and an unchecked one to 0, so Math.Abs turns
                ' checked into 1. The setting therefore holds 0 or 1, for example checked gives
                ' CInt = -1, then Abs = 1.
                If Math.Abs(CInt(SecondCheckBox.Checked)) <> GlobalSettings.LegendFontSize Then
                    GlobalSettings.LegendFontSize = Math.Abs(CInt(SecondCheckBox.Checked))
                    ImageFactory.WriteIniValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260794), CStr(GlobalSettings.LegendFontSize), True)
                End If

                ' Or evaluates both comparisons. A change to either the size or the trimmed font
                ' name reapplies both to the current text line. Afterwards
                ' GlobalSettings.LastImportedPath, which ApplyFontToLine receives, is the value
                ' written.
                If SecondSpinBox.Value <> GlobalSettings.CurrentTextLine.Font.Size Or Trim(FirstComboBox.Text) <> GlobalSettings.CurrentTextLine.Font.FontName Then
                    ChartHelpers.ApplyFontToLine(Trim(FirstComboBox.Text), CInt(SecondSpinBox.Value), GlobalSettings.LastImportedPath, GlobalSettings.CurrentTextLine)
                    ImageFactory.WriteIniValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260734), GlobalSettings.LastImportedPath, True)
                End If

                If FirstSpinBox.Value <> GlobalSettings.TextLineIndex Then
                    ' CInt rounds the spin box value to a whole number before it is stored and
                    ' compared on the next close.
                    GlobalSettings.TextLineIndex = CInt(FirstSpinBox.Value)
                    ImageFactory.WriteIniValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260761), GlobalSettings.TextLineIndex.ToString, True)
                End If

                If Math.Abs(CInt(OptionCheck.Checked)) <> GlobalSettings.SampleSizeCombined Then
                    GlobalSettings.SampleSizeCombined = Math.Abs(CInt(OptionCheck.Checked))
                    ImageFactory.WriteIniValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261460), CStr(GlobalSettings.SampleSizeCombined), True)
                End If

                If Math.Abs(CInt(FirstCheckBox.Checked)) <> GlobalSettings.ConfidenceLevelIndex Then
                    GlobalSettings.ConfidenceLevelIndex = Math.Abs(CInt(FirstCheckBox.Checked))
                    ImageFactory.WriteIniValue(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261419), CStr(GlobalSettings.ConfidenceLevelIndex), True)
                End If

        End Select


    End Sub

    ''' <summary>
    ''' Closing fires FormClosing, so this button's only effect is SaveChangedSettings for the
    ''' ThirdOption popup.
    ''' </summary>
    Private Sub OnCancelClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Height starts from the header plus the vertical padding of FormBackdrop and LeftBorderPanel,
    ''' and each state then adds the height of its own content panel. Widths go through
    ''' ImageFactory.ScaleValue; for example, the ThirdOption popup asks for ScaleValue(400).
    ''' </summary>
    Private Sub ResizeToContent()
        Dim popupHeight As Integer = HeaderPanel.Height + FormBackdrop.Padding.Top + FormBackdrop.Padding.Bottom + LeftBorderPanel.Padding.Top + LeftBorderPanel.Padding.Bottom
        Dim popupWidth As Integer

        Select Case _popupState

            Case PopupState.FirstOption
                popupWidth = ImageFactory.ScaleValue(320)
                Me.Width = popupWidth
                ' A MaximumSize height of 0 leaves the height unlimited while capping the width at
                ' the button's width. Longer text in an auto-sized label then wraps instead of
                ' widening the popup.
                ErrorLabel.MaximumSize = New Size(CancelButton.Width, 0)
                VersionLabel.MaximumSize = ErrorLabel.MaximumSize
                popupHeight = popupHeight + BorderPanel.Height

            Case PopupState.SecondOption
                popupWidth = ImageFactory.ScaleValue(320)
                Me.Width = popupWidth
                CopyrightLabel.MaximumSize = New Size(ResetButton.Width, 0)
                popupHeight = popupHeight + TopBorderPanel.Height

            Case PopupState.ThirdOption
                popupWidth = ImageFactory.ScaleValue(400)
                popupHeight = popupHeight + RightBorderPanel.Height

            Case PopupState.FourthOption
                popupWidth = ImageFactory.ScaleValue(360)
                popupHeight = popupHeight + BottomBorderPanel.Height

        End Select

        ' If _popupState matches no case, popupWidth is still 0 here.
        Me.Size = New Size(popupWidth, popupHeight)
    End Sub

    ''' <summary>
    ''' Windows reads CreateParams when the window handle is created, so the drop shadow is added to
    ''' the base parameters at that point.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim baseParams As CreateParams = MyBase.CreateParams
            DropShadowHelper.ApplyDropShadow(baseParams)
            Return baseParams
        End Get
    End Property


    Private Sub OnOkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        'Close, so they can go back to the proper place in the menu
        Me.Close()
        ' The popup is closed first, which runs the FormClosing handler. Only then is the active
        ' form asked to filter with code 3 and the owner form.
        AppHost.Forms.GetActiveForm().FilterSubs(3, _ownerForm)
    End Sub

    ''' <summary>
    ''' Reacts only when _closeRequested is True, so the setup in Load and Shown does not call
    ''' FilterSubs. PrintCheck is usable only while ShowPagesCheck is checked. The label text is
    ''' refreshed before ResizeToContent so the new size is computed after it changes.
    ''' </summary>
    Private Sub OnSubsToggled(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowPagesCheck.CheckedChanged
        If _closeRequested = True Then
            AppHost.Forms.GetActiveForm().FilterSubs(2, _ownerForm)
            PrintCheck.Enabled = ShowPagesCheck.Checked
            RefreshErrorLabel()
            ResizeToContent()
        End If
    End Sub

    Private Sub OnHideSubsClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintCheck.CheckedChanged
        If _closeRequested = True Then
            AppHost.Forms.GetActiveForm().FilterSubs(4, _ownerForm)
        End If
    End Sub

    ''' <summary>
    ''' Reads the active form's FilterState. When all betas are valid, the error label shows
    ''' _cachedTitle, and the version label shows two StringTable texts joined with RowCount and
    ''' Rows, but only if there are row indices. Otherwise the version label is hidden and the error
    ''' label shows one of two StringTable messages, chosen by Status.HasError.
    ''' </summary>
    Private Sub RefreshErrorLabel()

        If AppHost.Forms.GetActiveForm().FilterState.AllBetasValid = True Then
            CType(ErrorLabel, Label).Text = _cachedTitle

            If AppHost.Forms.GetActiveForm().FilterState.HasRowIndices Then
                CType(VersionLabel, Label).Visible = True
                CType(VersionLabel, Label).Text = StringTable.ReadString(511806) & CStr(AppHost.Forms.GetActiveForm().FilterState.RowCount) & StringTable.ReadString(511829) & CStr(AppHost.Forms.GetActiveForm().FilterState.Rows)
            Else
                CType(VersionLabel, Label).Visible = False
            End If

        Else

            CType(VersionLabel, Label).Visible = False

            If AppHost.Forms.GetActiveForm().FilterState.Status.HasError Then
                CType(ErrorLabel, Label).Text = StringTable.ReadString(511854)
            Else
                CType(ErrorLabel, Label).Text = StringTable.ReadString(511877)
            End If

        End If

    End Sub

    Private Sub OnCloseSelected(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        'Close, so they can go back to the proper place in the menu
        Me.Close()
        ' Same order as OnOkClicked: close and save first, then call FilterTabSubs with code 3.
        AppHost.Forms.GetActiveForm().FilterTabSubs(3, _ownerForm)
    End Sub

    ''' <summary>
    ''' Guarded by _closeRequested like OnSubsToggled. It calls FilterTabSubs with code 2 and
    ''' resizes, without refreshing the labels.
    ''' </summary>
    Private Sub OnSubsTabChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AllPagesCheck.CheckedChanged
        If _closeRequested = True Then
            AppHost.Forms.GetActiveForm().FilterTabSubs(2, _ownerForm)
            ResizeToContent()
        End If
    End Sub

    Private Sub OnOptionsClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConfirmButton.Click
        Me.Close()
        ' ShowDialog blocks until the options form closes, so IsUpdateChecked is True for exactly
        ' the time that dialog is open.
        GlobalSettings.IsUpdateChecked = True
        AppHost.Forms.GetOptionsForm().ShowDialog()
        AppHost.Forms.GetOptionsForm().Dispose()
        GlobalSettings.IsUpdateChecked = False
    End Sub


End Class
End Namespace
