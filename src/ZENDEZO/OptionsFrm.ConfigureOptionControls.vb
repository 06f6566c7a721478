' Fills the options dialog's controls from GlobalSettings in one pass. Each step hands a control,
' the setting it shows and a form field to a Bind helper picked by control kind: spin box, check
' box, combo box, split button, text box or label. Some steps read a field right after its Bind
' call, so the order of calls matters. The scale labels and the update controls' enabled state
' depend on fields bound just above them. Click handlers for the listed buttons are attached along
' the way, most of them at the end.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class OptionsFrm
	Inherits System.Windows.Forms.Form

    Private Sub ConfigureOptionControls()
        ' The font name combo is set through ChartHelpers.SetComboText instead of BindComboBox,
        ' and it takes _isDirty along with _fontName.
        ChartHelpers.SetComboText(ComboBox7, GlobalSettings.CurrentTextLine.Font.FontName, _fontName, _isDirty)
        BindSpinBox(SpinBox42, GlobalSettings.CurrentTextLine.Font.Size, _footnoteFontSize)
        BindSpinBox(SecondarySpinBox, GlobalSettings.TextLineIndex, _spinValue11)

        BindCheckBox(CheckBox22, GlobalSettings.BarWidth, _checkValue1)
        BindCheckBox(CheckBox12, GlobalSettings.PreviousTextLineIndex, _checkValue2)
        BindCheckBox(CheckBox4, GlobalSettings.LegendFontSize, _checkValue3)

        BindComboBox(ComboBox6, GlobalSettings.UpdateNotes(1909), GlobalSettings.TickFontSize, _minFontSize)
        ' UpdateEnabledState runs here, after ComboBox6 is bound and before the controls below, so
        ' it sees only the values bound up to this point.
        UpdateEnabledState()

        BindSpinBox(SpinBox12, GlobalSettings.MarkerSize, _maxFontSize)
        BindCheckBox(CheckBox02, GlobalSettings.LineWidth, _checkValue5)
        BindSpinBox(SpinBox22, GlobalSettings.MaxVariableCount, _defaultDecimals)
        BindCheckBox(CheckBox52, GlobalSettings.TopMarginValue, _checkValue6)
        BindCheckBox(CheckBox3, GlobalSettings.BottomMarginValue, _checkValue7)

        BindSplitButton(SplitButton1, GlobalSettings.RowGap, _pageHeaderColor)
        BindSplitButton(SplitButton4, GlobalSettings.HeaderHeight, _pageTitleColor)
        BindSplitButton(SplitButton, GlobalSettings.FooterHeight, _tableTextColor)
        BindSplitButton(SplitButton3, GlobalSettings.ColumnGap, _tableLineColor)
        BindSplitButton(SplitButton2, GlobalSettings.TitleFontSize, _tableTitleColor)

        BindCheckBox(CheckBox05, GlobalSettings.ValueFontSize, _checkValue8)
        BindCheckBox(CheckBox04, GlobalSettings.RightMarginValue, _checkValue9)
        BindCheckBox(CheckBox32, GlobalSettings.LeftMarginValue, _autoSaveMinutes)
        BindCheckBox(CheckBox6, GlobalSettings.LicenseDaysRemaining, _checkValue11)
        BindCheckBox(CheckBox1, GlobalSettings.LicenseUsageCount, _checkValue12)
        BindCheckBox(CheckBox8, GlobalSettings.SelectedIndex, _checkValue13)
        BindCheckBox(CheckBox2, GlobalSettings.LicenseStatusCode, _checkValue14)
        BindCheckBox(CheckBox06, GlobalSettings.LicenseTypeCode, _checkValue15)
        BindCheckBox(CheckBox01, GlobalSettings.TrialDaysLeft, _checkValue16)
        BindCheckBox(CheckBox03, GlobalSettings.ChartWidth, _checkValue17)

        BindTextBox(1, TextBox1, GlobalSettings.LastSavedPath, _defaultTempPath)

        BindSpinBox(SpinBox3, GlobalSettings.ChartTop, _azeroIndex)
        ' Each of the three scale labels joins the same StringTable entry with FormatScale of the
        ' field passed to the spin box bound on the line before it. Each label must therefore stay
        ' after its spin box call.
        BindLabel(Label02, StringTable.ReadString(243395) & FormatScale(_azeroIndex), "")
        BindSpinBox(SpinBox02, GlobalSettings.PlotLeft, _pcaAzeroIndex)
        BindLabel(Label11, StringTable.ReadString(243395) & FormatScale(_pcaAzeroIndex), "")
        BindSpinBox(SpinBox01, GlobalSettings.UpdateTimeoutSeconds, _floatValue1)
        BindSpinBox(SpinBox1, GlobalSettings.PlotTop, _maxPoissonN)
        BindLabel(Label03, StringTable.ReadString(243395) & FormatScale(_maxPoissonN), "")
        BindSpinBox(SpinBox5, GlobalSettings.ChartHeight, _autoSaveFrequency)
        BindSpinBox(SpinBox4, GlobalSettings.ChartLeft, _reportFontSize)

        BindCheckBox(CheckBox42, GlobalSettings.DecimalPlaces, _checkValue18)
        BindSpinBox(SpinBox32, GlobalSettings.SignificantDigits, _installDirectoryIndex)
        BindCheckBox(CheckBox5, GlobalSettings.ConfidenceLevelIndex, _checkValue19)
        BindCheckBox(CheckBox62, GlobalSettings.SampleSizeCombined, _checkValue20)

        SubscribeButtonClick(Button3)

        BindCheckBox(CheckBox7, GlobalSettings.UpdateCheckIndex, _checkValue21)
        ' Unlike the other combo boxes, ComboBox1 takes its second argument from StringTable
        ' rather than from UpdateNotes.
        BindComboBox(ComboBox1, StringTable.ReadString(260368), GlobalSettings.UpdateSettings, _outputDigitLimit)
        ' These two lines read _checkValue21 only after CheckBox7 is bound. A value of zero
        ' disables both UpdateLabel and ComboBox1, and any other value, such as 1, enables both.
        UpdateLabel.Enabled = _checkValue21 <> 0
        ComboBox1.Enabled = _checkValue21 <> 0

        SubscribeButtonClick(Button6)

        BindSpinBox(SpinBox2, GlobalSettings.BarSpacing, _azeroValue)
        BindSpinBox(SpinBox05, GlobalSettings.MaximumRowHeight, _doubleValue2)
        BindSpinBox(SpinBox04, GlobalSettings.DefaultRowHeight, _doubleValue3)
        BindSpinBox(SpinBox03, GlobalSettings.ZoomFactor, _doubleValue4)
        BindSpinBox(SpinBox06, GlobalSettings.ActiveFontIndex, _spinValue6)

        ' Each of these four combo boxes takes a separate UpdateNotes entry, paired with a font or
        ' template setting and its own field.
        BindComboBox(ComboBox4, GlobalSettings.UpdateNotes(1901), GlobalSettings.PrimaryFontInfo, _displayStyleFirst)
        BindComboBox(ComboBox3, GlobalSettings.UpdateNotes(1902), GlobalSettings.SecondaryFontInfo, _displayStyleSecond)
        BindComboBox(ComboBox5, GlobalSettings.UpdateNotes(1904), GlobalSettings.CurrentTemplate, _reportSettings)
        BindComboBox(ComboBox2, GlobalSettings.UpdateNotes(1903), GlobalSettings.CurrentTemplateOptions, _printSettings)

        BindLabel(Label08, GlobalSettings.CurrentSheetSettings.DocumentsFolder, _documentsFolder)
        BindLabel(Label07, GlobalSettings.XAxisLabel, _macrosFolder)
        ' Among the folder and file labels, Label09 alone passes an empty string instead of a
        ' field as its last argument.
        BindLabel(Label09, GlobalSettings.ExportFileName, "")
        ' Label1's text joins three parts: the report file filter, a StringTable entry and the
        ' source file path.
        BindLabel(Label1, GlobalSettings.ReportFileFilter & StringTable.ReadString(163827) & GlobalSettings.SourceFilePath, _installFolder)
        BindLabel(Label7, GlobalSettings.ConfidenceLabel, _autosaveSettingsFolder)

        ' The remaining buttons are wired last, after every control above has been filled.
        SubscribeButtonClick(Button02)
        SubscribeButtonClick(Button01)
        SubscribeButtonClick(Button1)
        SubscribeButtonClick(Button04)
        SubscribeButtonClick(Button03)
        SubscribeButtonClick(Button2)
        SubscribeButtonClick(Button4)
        SubscribeButtonClick(Button5)
    End Sub

End Class
End Namespace
