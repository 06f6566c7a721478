Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class NumberFormatFrm
    Inherits System.Windows.Forms.Form

#Region "Declare Variables"

    Friend WithEvents _dateMenuDelete As ToolStripMenuItem
    Friend WithEvents _btnPresetListsDate As DropDownButton
    Friend WithEvents _labelDateInfo3 As LabelNC
    Friend WithEvents _labelDateInfo2 As LabelNC
    Friend WithEvents _panelDataNoneNum As PanelNC
    Friend WithEvents _labelDataNum As LabelNC
    Friend WithEvents _labelNoneNum As LabelNC
    Friend WithEvents _panelDataNoneDate As PanelNC
    Friend WithEvents _labelNoneDate As LabelNC
    Friend WithEvents _labelDataDate As LabelNC

    '/// Set to False at form load and to True after all code has been set to prevent control events from firing prematurely.

    '/// DateFormat Sheet variables:
    '/// Array with the ListView indices that should be displayed for each date format sub category:

#End Region

#Region "Form's Subs and Functions"
    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' _isUpdating works the other way round from its name: every handler that checks it exits
        ' while it is False. It stays False for the whole load sequence and is set True only as
        ' the last step, so keep any new load steps between these two assignments.
        _isUpdating = False

        '/// Set color:
        BackColor = GlobalSettings.ColorPalette.Color_FormLoad

        '/// Set size:
        Width = 600
        Height = 700

        '/// Load form values:
        LoadFormValues()

        '/// Use older CommandButton layout if option chosen:
        ImageFactory.UseOlderButtons(Me, True)

        '==================================================
        '/// Set Number Format Sheet with information ///
        '==================================================

        '/// SpreadSheet:
        Spread.Skin = AppHost.ActiveDataFactory.GetActiveForm().CustomSkin.Skin

        '/// Set SpreadSheet with information:
        InitializeLabelSheet(Spread, SheetView)

        '==================================================
        '/// Set Date Format Sheet with information ///
        '==================================================

        '/// SpreadSheet:
        SecondSpread.Skin = AppHost.ActiveDataFactory.GetActiveForm().CustomSkin.Skin

        '/// Set SpreadSheet with information:
        InitializeLabelSheet(SecondSpread, SecondSheetView)

        '/// Tooltips:
        Call ToolTipHelper.SetupTooltips(ToolTip, Me)

        '/// Set _isUpdating to True to indicate form load is now complete, and control event may fire:
        _isUpdating = True

    End Sub

    Private Sub OnCancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click

        '/// Set IsDirty to False as Cancel button is clicked. This will be used in the calling code to determine how forms were closed.
        IsDirty = False

        Me.Close()

    End Sub

    Private Sub OnOkClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click

        '/// Set IsDirty to True as OK button is clicked. This will be used in the calling code to determine how forms were closed.
        IsDirty = True

        Me.Close()

    End Sub

#End Region

#Region "Form's Subs and Functions"


#Region "Num Range Format - Menus"

    ''' <summary>
    ''' This handler has no _isUpdating check, so it also runs when the category list changes while
    ''' the form is still loading.
    ''' </summary>
    Private Sub OnNumberCategoryChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolListBox.SelectedIndexChanged

        '/// Which category is selected:
        Select Case SymbolListBox.SelectedIndex
            ' Indices 0 to 5 are cast straight to the enum, so the first six list entries must
            ' stay in the same order as enum values 0 to 5. An index outside 0 to 8, such as -1
            ' when nothing is selected, leaves the category unchanged.
            Case 0 To 5
                FormatSettings.NumFormatCategory = CType(SymbolListBox.SelectedIndex, Enums._NumFormatCategory)
            Case 6
                FormatSettings.NumFormatCategory = Enums._NumFormatCategory.CustomLabels
            Case 7
                FormatSettings.NumFormatCategory = Enums._NumFormatCategory.DataFormat
            Case 8
                FormatSettings.NumFormatCategory = Enums._NumFormatCategory.None

        End Select

        '/// Visiblity
        LeftPanel.Visible = False
        ' Every category panel and label is hidden first, then only the ones for the chosen
        ' category are shown. A new category control has to be added both here and in the Select
        ' Case below, or it stays visible after switching.
        RightPanel.Visible = False
        LeftPanel.Visible = False
        NegativeCheckBox.Visible = False
        DecimalCheckBox.Visible = False
        ZeroCheckBox.Visible = False
        RoundCheckBox.Visible = False
        FooterPanel.Visible = False
        CommandPanel.Visible = False
        _panelDataNoneNum.Visible = False
        _labelDataNum.Visible = False
        _labelNoneNum.Visible = False

        '/// Setup Visiblity
        Select Case FormatSettings.NumFormatCategory

            Case Enums._NumFormatCategory.Number

                LeftPanel.Visible = True
                DecimalCheckBox.Visible = True

            Case Enums._NumFormatCategory.Currency

                LeftPanel.Visible = True
                DecimalCheckBox.Visible = True
                FooterPanel.Visible = True

            Case Enums._NumFormatCategory.Percentage

                LeftPanel.Visible = True
                DecimalCheckBox.Visible = True
                NegativeCheckBox.Visible = True

            Case Enums._NumFormatCategory.Scientific

                LeftPanel.Visible = True
                ZeroCheckBox.Visible = True
                RoundCheckBox.Visible = True

            Case Enums._NumFormatCategory.Special

                LeftPanel.Visible = True

            Case Enums._NumFormatCategory.Custom

                RightPanel.Visible = True

            Case Enums._NumFormatCategory.CustomLabels

                CommandPanel.Visible = True

            Case Enums._NumFormatCategory.DataFormat

                _panelDataNoneNum.Visible = True
                _labelDataNum.Visible = True

            Case Enums._NumFormatCategory.None

                _panelDataNoneNum.Visible = True
                _labelNoneNum.Visible = True

        End Select

        '/// Set Last Text:
        RefreshFormat(0)

    End Sub

    Private Sub OnDecimalsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DecimalSpinBox.ValueChanged

        '/// Skip If form is being setup:
        If _isUpdating = False Then Exit Sub

        FormatSettings.NumCustomDecimals = CInt(DecimalSpinBox.Value)

        '/// Set Last Text:
        RefreshFormat(0)


    End Sub

    Private Sub OnCurrencySymbolChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CurrencyComboBox.SelectedIndexChanged

        '/// Skip If form is being setup:
        If _isUpdating = False Then Exit Sub

        FormatSettings.CurrencySymbol = CStr(CurrencyComboBox.SelectedItem)

        '/// Set Last Text:
        RefreshFormat(0)

    End Sub

    Private Sub OnNegativeOptionChecked(ByVal sender As Object, ByVal e As EventArgs) Handles FixedRadioButton.CheckedChanged, ScientificRadioButton.CheckedChanged, NegativeRadioButton.CheckedChanged, PercentRadioButton.CheckedChanged, FractionRadio.CheckedChanged, PercentRadio.CheckedChanged
        '/// Is the radio button that was clicked now checked? Only respond if checked:

        '/// Skip if not ready:
        If _isUpdating = False Then Exit Sub

        ' A radio button raises this event both when it is checked and when it is unchecked.
        ' Acting only on the checked one means each click writes the setting once.
        If CType(sender, RadioButton).Checked = True Then

            Select Case CType(sender, RadioButton).Name

                ' Each pair of radio buttons writes one flag: the first pair sets NegParenth and
                ' the second pair sets CurrencySymAfter.
                Case FixedRadioButton.Name : FormatSettings.NegParenth = False
                Case ScientificRadioButton.Name : FormatSettings.NegParenth = True
                Case NegativeRadioButton.Name : FormatSettings.CurrencySymAfter = False
                Case PercentRadioButton.Name : FormatSettings.CurrencySymAfter = True
                Case FractionRadio.Name
                    ' With automatic decimals on, the spin box is disabled, so NumCustomDecimals
                    ' keeps its last value.
                    FormatSettings.DecimalsAuto = True
                    DecimalSpinBox.Enabled = False
                Case PercentRadio.Name
                    FormatSettings.DecimalsAuto = False
                    DecimalSpinBox.Enabled = True

            End Select

            '/// Set Last Text:
            RefreshFormat(0)

        End If

    End Sub

    Private Sub OnCheckBoxChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NegativeCheckBox.CheckedChanged, DecimalCheckBox.CheckedChanged, ZeroCheckBox.CheckedChanged, RoundCheckBox.CheckedChanged, ThousandsCheckBox.CheckedChanged
        '/// Skip If form is being setup:
        If _isUpdating = False Then Exit Sub

        ' Senders are matched by Name, so these check boxes need unique names. An unmatched sender
        ' changes no setting but still refreshes the preview.
        Select Case CType(sender, CheckBox).Name
            Case NegativeCheckBox.Name : FormatSettings.SpaceBeforePercent = NegativeCheckBox.Checked
            Case DecimalCheckBox.Name : FormatSettings.UseThousandsSep = DecimalCheckBox.Checked
            Case ZeroCheckBox.Name : FormatSettings.LowerCaseE = ZeroCheckBox.Checked
            Case RoundCheckBox.Name : FormatSettings.SpaceBeforeE = RoundCheckBox.Checked
            Case ThousandsCheckBox.Name : FormatSettings.CurrencySymAddSpace = ThousandsCheckBox.Checked
        End Select

        '/// Set Last Text:
        RefreshFormat(0)

    End Sub

    Private Sub OnCustomFormatSelected(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResultListView.SelectedIndexChanged

        '/// Skip If form is being setup:
        If _isUpdating = False Then Exit Sub

        If ResultListView.SelectedIndices IsNot Nothing Then
            ' Only a single selection is applied. With no selection or several selected items, the
            ' format string and preview are left as they are. The second column holds the format
            ' entry.
            If ResultListView.SelectedIndices.Count = 1 Then
                FormatSettings.SpecialNumFormatString = ParseFormatEntry(CStr(ResultListView.SelectedItems(0).SubItems(1).Text))
                '/// Set Last Text:
                RefreshFormat(0)
            End If
        End If


    End Sub

    Private Sub OnCustomFormatTextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DecimalsTextBox.TextChanged

        '/// Skip If form is being setup:
        If _isUpdating = False Then Exit Sub

        ' The validated text is stored, not the raw text the user typed.
        FormatSettings.CustomNumFormatString = ValidateFormatString(DecimalsTextBox.Text)

        '/// Set Last Text:
        RefreshFormat(0)

    End Sub

    Private Sub OnCustomFormatListSelected(ByVal sender As Object, ByVal e As EventArgs) Handles FormatListBox.SelectedIndexChanged

        ' This handler only copies the list entry into the text box and does not write to
        ' FormatSettings itself.
        DecimalsTextBox.Text = CStr(FormatListBox.SelectedItem)

    End Sub

    Private Sub OnNumValueLabelsTypeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox.SelectedIndexChanged

        '/// Skip If form is being setup:
        If _isUpdating = False Then Exit Sub

        ' SelectedIndex is cast directly, so the combo box order must match the LabelsSource
        ' values. The setting is stored before ConfigureSheet reads it.
        FormatSettings.NumValueLabelsType = CType(ComboBox.SelectedIndex, LegendStructures.LabelsSource)
        ConfigureSheet(FormatSettings.NumValueLabelsType, Spread, SheetView)

        RefreshFormat(0)

    End Sub


#End Region

#Region "Date Range Format - Menu"

    Private Sub OnDateValueLabelsTypeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SecondComboBox.SelectedIndexChanged

        '/// Skip If form is being setup:
        If _isUpdating = False Then Exit Sub

        FormatSettings.DateValueLabelsType = CType(SecondComboBox.SelectedIndex, LegendStructures.LabelsSource)
        ConfigureSheet(FormatSettings.DateValueLabelsType, SecondSpread, SecondSheetView)

        '/// Set Last Text:
        RefreshFormat(1)

    End Sub

    Private Sub OnDateCategoryChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PrecisionListBox.SelectedIndexChanged

        '/// Which category is selected:
        Select Case PrecisionListBox.SelectedIndex
            ' As with the number list, indices 0 to 3 must match the first four enum values in
            ' order.
            Case 0 To 3
                FormatSettings.DateFormatCategory = CType(PrecisionListBox.SelectedIndex, Enums._DateFormatCategory)
            Case 4
                FormatSettings.DateFormatCategory = Enums._DateFormatCategory.CustomLabels
            Case 5
                FormatSettings.DateFormatCategory = Enums._DateFormatCategory.DataFormat
            Case 6
                FormatSettings.DateFormatCategory = Enums._DateFormatCategory.None

        End Select

        '/// Visiblity
        FormatPanel.Visible = False
        InputPanel.Visible = False
        Panel.Visible = False
        _panelDataNoneDate.Visible = False
        _labelDataDate.Visible = False
        _labelNoneDate.Visible = False

        '/// Setup Visiblity
        Select Case FormatSettings.DateFormatCategory

            Case Enums._DateFormatCategory.Date, Enums._DateFormatCategory.Time, Enums._DateFormatCategory.DateTime

                ' The list number is the category value plus one, so category 2 fills list 3. The
                ' list is filled before selecting because filling replaces its items.
                ListSamples.FillListView(CInt(FormatSettings.DateFormatCategory) + 1, HistoryListView)
                ' DateSelectedIndices needs an entry for each of these categories, and each entry
                ' must lie within the filled list, or Items() throws.
                HistoryListView.Items(DateSelectedIndices(FormatSettings.DateFormatCategory)).Selected = True
                HistoryListView.Items(DateSelectedIndices(FormatSettings.DateFormatCategory)).Focused = True
                ChartHelpers.ScrollToItem(DateSelectedIndices(FormatSettings.DateFormatCategory), HistoryListView)
                InputPanel.Visible = True

            Case Enums._DateFormatCategory.Custom

                FormatPanel.Visible = True

            Case Enums._DateFormatCategory.CustomLabels

                Panel.Visible = True

            Case Enums._DateFormatCategory.DataFormat

                _panelDataNoneDate.Visible = True
                _labelDataDate.Visible = True

            Case Enums._DateFormatCategory.None

                _panelDataNoneDate.Visible = True
                _labelNoneDate.Visible = True

        End Select

        '/// Set Last Text:
        RefreshFormat(1)

    End Sub

#End Region

#End Region
End Class
End Namespace
