' Commits the options dialog: it copies the pending values held in the form's fields into the
' shared GlobalSettings, derives three power-of-ten scale factors, and triggers a few refresh
' calls. It then writes most of those values to stored settings through ImageFactory.WriteSetting
' under four section keys. Every write reads back from GlobalSettings, so the assignments must
' come first. Last, for each of three folders whose new value differs and is not empty, it asks a
' Yes/No question and passes the folder and the answer to an ImageFactory setter.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class OptionsFrm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Runs in three fixed phases: assign, persist, then prompt about folders. The persistence
        ''' calls serialize GlobalSettings rather than the form fields. If a write moved above its
        ''' assignment, it would store the old value. No input is range-checked here; values are
        ''' stored as the fields hold them.
        ''' </summary>
        Private Sub SaveSettings()
            GlobalSettings.BarWidth = _checkValue1
            GlobalSettings.PreviousTextLineIndex = _checkValue2
            GlobalSettings.LegendFontSize = _checkValue3
            GlobalSettings.TickFontSize = _minFontSize
            GlobalSettings.LineWidth = _checkValue5
            GlobalSettings.MaxVariableCount = _defaultDecimals
            GlobalSettings.TopMarginValue = _checkValue6
            GlobalSettings.BottomMarginValue = _checkValue7
            ' Five colors are stored as ARGB integers in these properties, whatever the property
            ' names suggest. An opaque color has alpha 255 in the high byte, so its integer is
            ' negative; opaque black gives -16777216.
            GlobalSettings.HeaderHeight = _pageTitleColor.ToArgb()
            GlobalSettings.FooterHeight = _tableTextColor.ToArgb()
            GlobalSettings.ColumnGap = _tableLineColor.ToArgb()
            GlobalSettings.RowGap = _pageHeaderColor.ToArgb()
            GlobalSettings.TitleFontSize = _tableTitleColor.ToArgb()
            GlobalSettings.ValueFontSize = _checkValue8
            GlobalSettings.RightMarginValue = _checkValue9
            GlobalSettings.LeftMarginValue = _autoSaveMinutes
            GlobalSettings.LicenseDaysRemaining = _checkValue11
            GlobalSettings.LicenseUsageCount = _checkValue12
            If GlobalSettings.SelectedIndex <> _checkValue13 Then
                GlobalSettings.IsLabelVisible = False
            End If
            GlobalSettings.SelectedIndex = _checkValue13
            GlobalSettings.LicenseStatusCode = _checkValue14
            GlobalSettings.ConfidenceLevelIndex = _checkValue19
            GlobalSettings.SampleSizeCombined = _checkValue20
            GlobalSettings.LicenseTypeCode = _checkValue15
            GlobalSettings.TrialDaysLeft = _checkValue16
            GlobalSettings.MarkerSize = _maxFontSize
            GlobalSettings.ChartWidth = _checkValue17
            ' Runs after the assignments above, so any of those settings it reads already hold the
            ' new values.
            NumberParser2.InitializeStyleTable()
            GlobalSettings.LastSavedPath = _defaultTempPath
            GlobalSettings.PlotLeft = _pcaAzeroIndex
            GlobalSettings.PlotScale = 10 ^ GlobalSettings.PlotLeft
            GlobalSettings.ChartTop = _azeroIndex
            GlobalSettings.ChartScale = 10 ^ GlobalSettings.ChartTop
            GlobalSettings.PlotTop = _maxPoissonN
            ' Placed between PlotTop and PlotRatio, but it has no effect on the ratio, which reads
            ' only PlotTop.
            GlobalSettings.UpdateTimeoutSeconds = _floatValue1
            GlobalSettings.PlotRatio = 10 ^ GlobalSettings.PlotTop
            GlobalSettings.BarSpacing = _azeroValue
            ' CInt rounds to the nearest integer and sends halves to the even neighbour, so 2.5
            ' becomes 2 and 3.5 becomes 4. It raises an overflow if the value is outside the
            ' Integer range.
            GlobalSettings.MaximumRowHeight = CInt(_doubleValue2)
            GlobalSettings.DefaultRowHeight = CInt(_doubleValue3)
            GlobalSettings.ZoomFactor = _doubleValue4
            GlobalSettings.PrimaryFontInfo = _displayStyleFirst
            GlobalSettings.SecondaryFontInfo = _displayStyleSecond
            GlobalSettings.CurrentTemplate = _reportSettings
            GlobalSettings.CurrentTemplateOptions = _printSettings
            AutoReportModule.ApplySectionState(0)
            ' The cast throws if ComboBox7 is not a ComboBox. Trim drops leading and trailing
            ' spaces, so "  Name " becomes "Name" before it is stored in _fontName and passed on.
            _fontName = Trim(CType(ComboBox7, System.Windows.Forms.ComboBox).Text)
            ChartHelpers.ApplyFontToLine(_fontName, _footnoteFontSize, GlobalSettings.LastImportedPath, GlobalSettings.CurrentTextLine)
            GlobalSettings.TextLineIndex = _spinValue11
            GlobalSettings.ActiveFontIndex = _spinValue6
            GlobalSettings.ChartHeight = _autoSaveFrequency
            GlobalSettings.ChartLeft = _reportFontSize
            GlobalSettings.DecimalPlaces = _checkValue18
            GlobalSettings.SignificantDigits = _installDirectoryIndex
            ' Called after the settings above are assigned, so the timer update sees the new
            ' values.
            ProcDataHelpers.UpdateAutoRecoverTimer()
            GlobalSettings.UpdateCheckIndex = _checkValue21
            GlobalSettings.UpdateSettings = CType(_outputDigitLimit, ImageFactory.ViewMode2)

            'Persist the settings
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(184420), GlobalSettings.UpdateCheckIndex.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(260684), CInt(GlobalSettings.UpdateSettings).ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260715), GlobalSettings.BarWidth.ToString(), True)
            ' This value is already a string, so it is written as is, with no conversion.
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260734), GlobalSettings.LastImportedPath, True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260761), GlobalSettings.TextLineIndex.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260794), GlobalSettings.LegendFontSize.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260823), GlobalSettings.TickFontSize.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260850), GlobalSettings.LineWidth.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260889), GlobalSettings.MaxVariableCount.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260926), GlobalSettings.PreviousTextLineIndex.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260957), GlobalSettings.TopMarginValue.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260974), GlobalSettings.BottomMarginValue.ToString(), True)
            ' CStr turns the signed ARGB integer into decimal text, so opaque black is stored as
            ' "-16777216". Code that reads it back must parse a signed number.
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260997), CStr(GlobalSettings.HeaderHeight), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261020), CStr(GlobalSettings.FooterHeight), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261045), CStr(GlobalSettings.ColumnGap), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261064), CStr(GlobalSettings.RowGap), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261085), CStr(GlobalSettings.TitleFontSize), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261108), GlobalSettings.ValueFontSize.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261141), GlobalSettings.RightMarginValue.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261162), GlobalSettings.MarkerSize.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261207), GlobalSettings.LeftMarginValue.ToString(), True)
            ' Every occurrence of one StringTable string in the path is replaced by another before
            ' the path is written. The in-memory LastSavedPath keeps its original form.
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261230), Replace(GlobalSettings.LastSavedPath, StringTable.ReadString(199251), StringTable.ReadString(261249)), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261252), CStr(GlobalSettings.ActiveFontIndex), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261291), CStr(GlobalSettings.ChartHeight), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261320), CStr(GlobalSettings.ChartLeft), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261349), CStr(GlobalSettings.DecimalPlaces), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261384), CStr(GlobalSettings.SignificantDigits), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261419), GlobalSettings.ConfidenceLevelIndex.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261460), GlobalSettings.SampleSizeCombined.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261497), CStr(GlobalSettings.PrimaryFontInfo), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261524), CStr(GlobalSettings.SecondaryFontInfo), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261547), CStr(GlobalSettings.CurrentTemplate), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261572), CStr(GlobalSettings.CurrentTemplateOptions), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(164603), GlobalSettings.LicenseDaysRemaining.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(207632), GlobalSettings.LicenseUsageCount.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261603), GlobalSettings.SelectedIndex.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(184391), GlobalSettings.LicenseStatusCode.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261660), GlobalSettings.LicenseTypeCode.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261685), GlobalSettings.TrialDaysLeft.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261710), GlobalSettings.TrialUsageCount.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261755), GlobalSettings.ChartWidth.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261808), GlobalSettings.PlotLeft.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261827), GlobalSettings.ChartTop.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261840), GlobalSettings.PlotTop.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261851), GlobalSettings.UpdateTimeoutSeconds.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(261876), StringTable.ReadString(261889), GlobalSettings.BarSpacing.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(261876), StringTable.ReadString(261912), GlobalSettings.MaximumRowHeight.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(261876), StringTable.ReadString(261941), GlobalSettings.DefaultRowHeight.ToString(), True)
            ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(261876), StringTable.ReadString(261960), GlobalSettings.ZoomFactor.ToString(), True)

            'Ask whether existing files should follow a changed folder
            Dim response As System.Windows.Forms.DialogResult
            ' Shared by the three folder prompts below; each prompt builds its message from three
            ' StringTable pieces and takes its title from a fourth.
            Dim message As String
            ' The folders are compared with UCase, so two paths differing only in letter case
            ' count as unchanged and no prompt appears. An empty new folder also skips the prompt,
            ' so the current folder stays set. And is not short-circuiting, so both comparisons
            ' are evaluated.
            If UCase(GlobalSettings.CurrentSheetSettings.DocumentsFolder) <> UCase(_documentsFolder) And _documentsFolder <> "" Then
                message = StringTable.ReadString(261993)
                message += StringTable.ReadString(262090)
                message += StringTable.ReadString(262220)
                ' MsgBox returns a MsgBoxResult. Yes has the value 6 in both MsgBoxResult and
                ' DialogResult, so after the cast the comparison on the next line still detects
                ' Yes.
                response = CType(MsgBox(message, MsgBoxStyle.YesNo, StringTable.ReadString(262560)), System.Windows.Forms.DialogResult)
                ' The new folder is passed whether the user answers Yes or No; the Boolean
                ' argument is True only for Yes.
                ImageFactory.SetDocumentsFolder(_documentsFolder, response = System.Windows.Forms.DialogResult.Yes)
            End If
            ' Same pattern for the macros folder, which is compared against the current
            ' GlobalSettings.XAxisLabel.
            If UCase(GlobalSettings.XAxisLabel) <> UCase(_macrosFolder) And _macrosFolder <> "" Then
                message = StringTable.ReadString(262585)
                message += StringTable.ReadString(262686)
                message += StringTable.ReadString(262822)
                response = CType(MsgBox(message, MsgBoxStyle.YesNo, StringTable.ReadString(263136)), System.Windows.Forms.DialogResult)
                ImageFactory.SetMacrosFolder(_macrosFolder, response = System.Windows.Forms.DialogResult.Yes)
            End If
            ' Same pattern for the autosave folder, which is compared against the current
            ' GlobalSettings.ConfidenceLabel.
            If UCase(GlobalSettings.ConfidenceLabel) <> UCase(_autosaveSettingsFolder) And _autosaveSettingsFolder <> "" Then
                message = StringTable.ReadString(263165)
                message += StringTable.ReadString(263303)
                message += StringTable.ReadString(263479)
                response = CType(MsgBox(message, MsgBoxStyle.YesNo, StringTable.ReadString(263875)), System.Windows.Forms.DialogResult)
                ImageFactory.SetAutosaveFolder(_autosaveSettingsFolder, response = System.Windows.Forms.DialogResult.Yes)
            End If
        End Sub

    End Class
End Namespace
