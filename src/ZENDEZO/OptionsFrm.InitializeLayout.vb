' The Load handler sizes the window from stored window info, picks the starting tab, sets up the
' option controls and only then sets _isDirty and _isUpdateAvailable to True. _isDirty works as a
' gate: the shared check box, button, combo box and text box handlers exit while it is False, so
' change events raised during setup are ignored. Each handler finds its sender by comparing
' control names and writes the new value into a private field. On closing, window info is saved,
' settings may be saved, and page layout is reapplied to output forms whose editor documents are
' not dirty.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class OptionsFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PrimarySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents PrimaryLabel As RenlevoControls.LabelNC
    Friend WithEvents SecondarySpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents TertiaryLabel As RenlevoControls.LabelNC
    Friend WithEvents QuaternaryLabel As RenlevoControls.LabelNC
    Friend WithEvents SplitButton As RenlevoControls.SplitButton
    Friend WithEvents QuinaryLabel As RenlevoControls.LabelNC
    Friend WithEvents SenaryLabel As RenlevoControls.LabelNC

    Private Sub InitializeLayout(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hover handlers are attached only while _isDirty is still False, which is before this
        ' handler has finished once.
        If Not _isDirty Then
            StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Secondary)
        End If

        ' Passes 830 by 815 as both size pairs, plus the current tab index and the text "0", so
        ' stored window info has defaults to work from.
        ImageFactory.SetWinInfo(Me, 830, 815, 830, 815, TabControlNC1.SelectedIndex, CStr(0))

        ' Width goes through ScaleWidth and height through Get, both starting from the same 830 by
        ' 815 design size.
        Me.Width = ImageFactory.ScaleWidth(830)
        Me.Height = ImageFactory.[Get](815)

        ' When IsUpdateChecked is set, the form opens on the first tab, which overrides any tab
        ' restored above.
        If GlobalSettings.IsUpdateChecked Then
            TabControlNC1.SelectedIndex = 0
        End If

        If GlobalSettings.CurrentUserInfo.IsHighDpi Then
            ' On high-DPI displays, control heights are adjusted using SpinBox3's height plus 3
            ' pixels.
            ImageFactory.AdjustControlHeights(Me, SpinBox3.Height + 3)
        End If

        ' This call runs before _isDirty becomes True, so any change events it fires reach
        ' handlers that exit at once.
        ConfigureOptionControls()

        _isDirty = True
        _isUpdateAvailable = True
    End Sub


    Private Sub HandleFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saves the window info with the selected tab index, converted to a string.
        ImageFactory.SaveWinInfo(Me, CStr(TabControlNC1.SelectedIndex))
        _isUpdateAvailable = False

        ' The form is hidden before SaveSettings, so it disappears before saving begins.
        If Not _isSettingsLoaded Then
            Me.Hide()
            SaveSettings()
        End If


        ' Page layout is reapplied only when the output form's editor has no unsaved document
        ' changes. The active form and the last form are checked separately.
        If Not GlobalSettings.ActiveOutputForm.Editor.DocumentDirty Then
            AutoReportModule.ApplyPageLayout(GlobalSettings.ActiveOutputForm)
        End If

        If Not GlobalSettings.LastOutputForm.Editor.DocumentDirty Then
            AutoReportModule.ApplyPageLayout(GlobalSettings.LastOutputForm)
        End If

    End Sub

    Private Sub OnCheckBoxChanged(sender As Object, ByVal e As System.EventArgs)
        Dim T1str As String

        If Not _isDirty Then
            Exit Sub
        End If

        ' The sender is cast to CheckBox and matched by Name, so each check box wired here needs a
        ' distinct name and must be a CheckBox.
        T1str = CType(sender, CheckBox).Name

        If T1str = CheckBox22.Name Then
            ' Each branch passes the check box and its backing field to
            ' PlotRenderer3.SetFlagFromCheckBox.
            PlotRenderer3.SetFlagFromCheckBox(CheckBox22, _checkValue1)
        ElseIf T1str = CheckBox12.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox12, _checkValue2)
        ElseIf T1str = CheckBox4.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox4, _checkValue3)
        ElseIf T1str = CheckBox02.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox02, _checkValue5)
        ElseIf T1str = CheckBox52.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox52, _checkValue6)
        ElseIf T1str = CheckBox3.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox3, _checkValue7)
        ElseIf T1str = CheckBox05.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox05, _checkValue8)
        ElseIf T1str = CheckBox04.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox04, _checkValue9)
        ElseIf T1str = CheckBox32.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox32, _autoSaveMinutes)
        ElseIf T1str = CheckBox6.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox6, _checkValue11)
        ElseIf T1str = CheckBox1.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox1, _checkValue12)
        ElseIf T1str = CheckBox8.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox8, _checkValue13)
        ElseIf T1str = CheckBox2.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox2, _checkValue14)
        ElseIf T1str = CheckBox06.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox06, _checkValue15)
        ElseIf T1str = CheckBox01.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox01, _checkValue16)
        ElseIf T1str = CheckBox03.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox03, _checkValue17)
        ElseIf T1str = CheckBox42.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox42, _checkValue18)
        ElseIf T1str = CheckBox5.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox5, _checkValue19)
        ElseIf T1str = CheckBox62.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox62, _checkValue20)
        ElseIf T1str = CheckBox7.Name Then
            PlotRenderer3.SetFlagFromCheckBox(CheckBox7, _checkValue21)
            ' Label11 and ComboBox1 follow CheckBox7. For example, a value of 0 in _checkValue21
            ' disables both.
            Label11.Enabled = _checkValue21 <> 0
            ComboBox1.Enabled = _checkValue21 <> 0
        End If
    End Sub

    ''' <summary>
    ''' Handlers are attached only before load completes. A call made after _isDirty is True does
    ''' nothing, and two calls made before it would attach the handler twice.
    ''' </summary>
    Private Sub SubscribeButtonClick(ByRef ctl As Button)
        If Not _isDirty Then
            AddHandler ctl.Click, AddressOf HandleButtonClick
        End If
    End Sub


    Private Sub HandleButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim launch As Process
        Dim Error_Status As Boolean = True

        If Not _isDirty Then
            Exit Sub
        End If

        Dim T1str As String = CType(sender, Button).Name


        ' The browse buttons update a folder field and then refresh the label that shows it.
        If T1str = Button02.Name Then
            PathHelper.BrowseForFolder(_documentsFolder, StringTable.ReadString(260084))
            BindLabel(Label08, _documentsFolder, "")

        ElseIf T1str = Button01.Name Then
            PathHelper.BrowseForFolder(_macrosFolder, StringTable.ReadString(260153))
            BindLabel(Label07, _macrosFolder, "")

        ElseIf T1str = Button5.Name Then
            PathHelper.BrowseForFolder(_autosaveSettingsFolder, StringTable.ReadString(260248))
            BindLabel(Label7, _autosaveSettingsFolder, "")

        ElseIf T1str = Button1.Name Then
            ' The open buttons pass a file or folder path to Process.Start, so the shell opens it
            ' with its default handler.
            launch = System.Diagnostics.Process.Start(GlobalSettings.ExportFileName)

        ElseIf T1str = Button04.Name Then
            launch = System.Diagnostics.Process.Start(_documentsFolder)
        ElseIf T1str = Button03.Name Then
            launch = System.Diagnostics.Process.Start(_macrosFolder)
        ElseIf T1str = Button2.Name Then
            launch = System.Diagnostics.Process.Start(_installFolder)
        ElseIf T1str = Button3.Name Then
            launch = System.Diagnostics.Process.Start(GlobalSettings.SeriesNameFormat)
        ElseIf T1str = Button4.Name Then
            launch = System.Diagnostics.Process.Start(_autosaveSettingsFolder)

        ElseIf T1str = Button6.Name Then
            ' The license expiry check is started but not awaited, so this handler returns before
            ' the check finishes.
            Dim task As Task(Of Boolean) = LicenseNotice.CheckExpiryAsync(False)
        End If
    End Sub

    Private Sub HandleComboBoxChanged(sender As Object, ByVal e As System.EventArgs)
        If Not _isDirty Then
            Exit Sub
        End If

        Dim T1str As String = CType(sender, ComboBox).Name

        ' Each combo box stores its SelectedIndex, which is -1 when nothing is selected.
        If T1str = ComboBox4.Name Then
            _displayStyleFirst = ComboBox4.SelectedIndex
        ElseIf T1str = ComboBox3.Name Then
            _displayStyleSecond = ComboBox3.SelectedIndex
        ElseIf T1str = ComboBox5.Name Then
            _reportSettings = ComboBox5.SelectedIndex
        ElseIf T1str = ComboBox2.Name Then
            _printSettings = ComboBox2.SelectedIndex
        ElseIf T1str = ComboBox1.Name Then
            _outputDigitLimit = ComboBox1.SelectedIndex
        ElseIf T1str = ComboBox6.Name Then
            _minFontSize = ComboBox6.SelectedIndex
            ' ComboBox6 also refreshes the enabled state of dependent controls after storing its
            ' index.
            UpdateEnabledState()

        End If

    End Sub

    Private Sub HandleTextBoxModified(sender As Object, e As EventArgs)
        If Not _isDirty Then
            Exit Sub
        End If

        Dim tb As TextBox = CType(sender, TextBox)


        ' Modified is set only by user edits and is cleared here, so each edit is handled once.
        ' Text set from code leaves Modified False and is skipped.
        If tb.Modified Then
            tb.Modified = False
        Else
            Exit Sub
        End If


        Dim T1str As String = CType(sender, TextBox).Name

        If T1str = TextBox1.Name Then
            _defaultTempPath = TextBox1.Text
        End If

    End Sub

End Class
End Namespace
