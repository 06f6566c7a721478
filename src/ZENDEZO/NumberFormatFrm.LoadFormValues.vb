' Loads the saved number and date format settings into this dialog's controls. BuildFormatStrings
' runs first, then the number side is set up: the category list, decimals and sign options,
' currency, the preset match, the value-label sheet and the preset drop-down. The date side
' follows the same steps. Last, the tab is chosen from the variable's data kind. The Fill helpers
' clear and refill the category and value-label lists, so their item order must match the indexes
' that LoadFormValues assigns.
Imports FarPoint.Win.Spread
Imports Reporting

Namespace ZENDEZO
Partial Class NumberFormatFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists must be filled before any SelectedIndex is set, or the index has no item to point to.
    ''' </summary>
    Private Sub LoadFormValues()
        Dim foundNumFormat As Boolean
        Dim foundDateFormat As Boolean
        Dim j As Integer
        Dim o As Integer

        ' Runs first because OutNumberFormatString and OutDateFormatString are read throughout
        ' this method.
        FormatSettings.BuildFormatStrings()
        ErrorLabel.Text = FormatSettings.OutNumberFormatString
        ' Gives the overlapping number panels one shared location so they occupy the same area of
        ' the form.
        RightPanel.Location = LeftPanel.Location
        LeftPanel.Location = LeftPanel.Location
        CommandPanel.Location = LeftPanel.Location
        DataNoneNumPanel.Location = LeftPanel.Location
        NoneNumLabel.Location = DataNumLabel.Location
        FillNumFormatCategories()

        ListSamples.FillCurrencyCombo(CurrencyComboBox)
        ' The list view goes through a local and is written back after the call, so the property
        ' ends up holding whatever reference the helper left.
        Dim resultList As ListView = ResultListView
        ListSamples.SetupTwoColumnListView(resultList)
        ResultListView = resultList
        ListSamples.FillListBox(0, False, FormatListBox)

        ' CustomLabels, DataFormat and None use fixed positions 6, 7 and 8, the last three items
        ' FillNumFormatCategories adds. For example, DataFormat selects index 7, the eighth item.
        ' The other six categories use their own integer value as the index, so those enum values
        ' must line up with the first six list positions.
        Select Case FormatSettings.NumFormatCategory
            Case Enums._NumFormatCategory.Number, Enums._NumFormatCategory.Currency, Enums._NumFormatCategory.Percentage, Enums._NumFormatCategory.Scientific, Enums._NumFormatCategory.Special, Enums._NumFormatCategory.Custom
                SymbolListBox.SelectedIndex = CInt(FormatSettings.NumFormatCategory)
            Case Enums._NumFormatCategory.CustomLabels
                SymbolListBox.SelectedIndex = 6
            Case Enums._NumFormatCategory.DataFormat
                SymbolListBox.SelectedIndex = 7
            Case Enums._NumFormatCategory.None
                SymbolListBox.SelectedIndex = 8
        End Select

        ' The two radio buttons mirror DecimalsAuto, and the spin box is enabled only when
        ' decimals are not automatic.
        FractionRadio.Checked = FormatSettings.DecimalsAuto
        PercentRadio.Checked = Not FormatSettings.DecimalsAuto
        DecimalSpinBox.Enabled = Not FormatSettings.DecimalsAuto
        DecimalSpinBox.Value = FormatSettings.NumCustomDecimals

        ' The caption wraps the current culture's group separator between two string-table pieces.
        DecimalCheckBox.Text = StringTable.ReadString(449295) & Values.NumberFormat.NumberGroupSeparator & StringTable.ReadString(37224)
        ' These checkbox pairs share positions, so each pair occupies one slot on the panel.
        ZeroCheckBox.Location = DecimalCheckBox.Location
        RoundCheckBox.Location = NegativeCheckBox.Location
        DecimalCheckBox.Checked = FormatSettings.UseThousandsSep
        NegativeCheckBox.Checked = FormatSettings.SpaceBeforePercent
        ZeroCheckBox.Checked = FormatSettings.LowerCaseE
        RoundCheckBox.Checked = FormatSettings.SpaceBeforeE
        ScientificRadioButton.Checked = FormatSettings.NegParenth
        FixedRadioButton.Checked = Not FormatSettings.NegParenth

        ' Each currency item is compared with the symbol format applied to zero, and the first
        ' match is selected. If nothing matches, the selection left by FillCurrencyCombo stays.
        For Each currencyItem As Object In CurrencyComboBox.Items
            If Format(0, FormatSettings.CurrencySymbol) = currencyItem Then
                CurrencyComboBox.SelectedItem = currencyItem
                Exit For
            End If
        Next
        PercentRadioButton.Checked = FormatSettings.CurrencySymAfter
        ThousandsCheckBox.Checked = FormatSettings.CurrencySymAddSpace

        ' For Special, each row is read by late binding: a member taken with argument 1, then a
        ' member of that result. The text is passed through ParseFormatEntry and compared with the
        ' built format string. On the first match, two members of the matching entry are set to
        ' True and the list scrolls to its index.
        If FormatSettings.NumFormatCategory = Enums._NumFormatCategory.Special Then
            For Each listItem As Object In ResultListView.Items
                If FormatSettings.OutNumberFormatString = ParseFormatEntry(CStr(CallByName(CallByName(listItem, StringTable.ReadString(449348), CallType.Get, 1), StringTable.ReadString(45512), CallType.Get))) Then
                    CallByName(CallByName(ResultListView.Items, StringTable.ReadString(449243), CallType.Get, CallByName(listItem, StringTable.ReadString(449252), CallType.Get)), StringTable.ReadString(449263), CallType.Let, True)
                    CallByName(CallByName(ResultListView.Items, StringTable.ReadString(449243), CallType.Get, CallByName(listItem, StringTable.ReadString(449252), CallType.Get)), StringTable.ReadString(449280), CallType.Let, True)
                    Dim itemIndex As Integer = CInt(CallByName(listItem, StringTable.ReadString(449252), CallType.Get))
                    resultList = ResultListView
                    ChartHelpers.ScrollToItem(itemIndex, resultList)
                    ResultListView = resultList
                    Exit For
                End If
            Next
        ElseIf FormatSettings.NumFormatCategory = Enums._NumFormatCategory.Custom Then
            For Each formatItem As Object In FormatListBox.Items
                If FormatSettings.OutNumberFormatString = formatItem Then
                    FormatListBox.SelectedItem = formatItem
                    foundNumFormat = True
                    Exit For
                End If
            Next
            ' A custom format that matches no list item is shown as raw text instead.
            If Not foundNumFormat Then
                DecimalsTextBox.Text = FormatSettings.OutNumberFormatString
            End If
        End If

        FillNumValueLabels()
        ' FillNumValueLabels adds only two items, so NumValueLabelsType must cast to 0 or 1. Any
        ' other value makes setting SelectedIndex throw.
        ComboBox.SelectedIndex = CInt(FormatSettings.NumValueLabelsType)
        Dim spread As FpSpread = Me.Spread
        Dim sheet As SheetView = SheetView
        ' The spread and sheet go through locals and are written back after ConfigureSheet.
        ConfigureSheet(FormatSettings.NumValueLabelsType, spread, sheet)
        SheetView = sheet
        Me.Spread = spread

        With DropDownButton
            j = 0
            ' Twelve buttons, or thirteen when VarNo is positive. The counter is incremented
            ' before each assignment, so labels fill indexes 1 through 12. For example, VarNo = 3
            ' gives a count of 13, and index 13 gets the extra label.
            .DDWT.ButtonCount = 12
            If FormatSettings.VarNo > 0 Then
                .DDWT.ButtonCount += 1
            End If
            .ButtonTextString = ""
            j += 1
            .DDWT.B(j).Text = StringTable.ReadString(449365)
            j += 1
            .DDWT.B(j).Text = StringTable.ReadString(449384)
            j += 1
            .DDWT.B(j).Text = StringTable.ReadString(449431)
            j += 1
            .DDWT.B(j).Text = StringTable.ReadString(449468)
            j += 1
            .DDWT.B(j).Text = StringTable.ReadString(449533)
            j += 1
            .DDWT.B(j).Text = StringTable.ReadString(449554)
            j += 1
            .DDWT.B(j).Text = StringTable.ReadString(449603)
            j += 1
            .DDWT.B(j).Text = StringTable.ReadString(449718)
            j += 1
            .DDWT.B(j).Text = StringTable.ReadString(449833)
            j += 1
            .DDWT.B(j).Text = StringTable.ReadString(449950)
            j += 1
            .DDWT.B(j).Text = StringTable.ReadString(450067)
            j += 1
            .DDWT.B(j).Text = StringTable.ReadString(450184)
            If FormatSettings.VarNo > 0 Then
                j += 1
                .DDWT.B(j).Text = StringTable.ReadString(450301)
            End If
        End With

        FillDateFormatCategories()
        ValueLabel.Text = FormatSettings.OutDateFormatString
        Dim unitList As ListBox = UnitListBox
        ' The first argument is 1 here and 0 for FormatListBox above, so each list gets its own
        ' set of entries.
        ListSamples.FillListBox(1, False, unitList)
        UnitListBox = CType(unitList, RenlevoControls.ListBoxNC)

        ' CustomLabels, DataFormat and None use positions 4, 5 and 6, matching the last three
        ' items FillDateFormatCategories adds. The other four categories index by their integer
        ' value.
        Select Case FormatSettings.DateFormatCategory
            Case Enums._DateFormatCategory.[Date], Enums._DateFormatCategory.Time, Enums._DateFormatCategory.DateTime, Enums._DateFormatCategory.Custom
                PrecisionListBox.SelectedIndex = CInt(FormatSettings.DateFormatCategory)
            Case Enums._DateFormatCategory.CustomLabels
                PrecisionListBox.SelectedIndex = 4
            Case Enums._DateFormatCategory.DataFormat
                PrecisionListBox.SelectedIndex = 5
            Case Enums._DateFormatCategory.None
                PrecisionListBox.SelectedIndex = 6
        End Select

        FormatPanel.Location = InputPanel.Location
        Panel.Location = InputPanel.Location
        DataNoneDatePanel.Location = InputPanel.Location
        NoneDateLabel.Location = DataDateLabel.Location

        ' None, CustomLabels and DataFormat need nothing here. Custom mirrors the number-side
        ' lookup, falling back to AmountTextBox.
        Select Case FormatSettings.DateFormatCategory
            Case Enums._DateFormatCategory.None
            Case Enums._DateFormatCategory.Custom
                For Each unitItem As Object In UnitListBox.Items
                    If FormatSettings.OutDateFormatString = unitItem Then
                        UnitListBox.SelectedItem = unitItem
                        foundDateFormat = True
                        Exit For
                    End If
                Next
                If Not foundDateFormat Then
                    AmountTextBox.Text = FormatSettings.OutDateFormatString
                End If
            Case Enums._DateFormatCategory.CustomLabels
            Case Enums._DateFormatCategory.DataFormat
            Case Else
                ' Other categories call SelectFormatItem, then store HistoryListView's index in
                ' this category's DateSelectedIndices slot. The slot stays 0 unless exactly one
                ' item is selected.
                SelectFormatItem()
                DateSelectedIndices(CInt(FormatSettings.DateFormatCategory)) = 0
                If HistoryListView.SelectedIndices IsNot Nothing Then
                    If HistoryListView.SelectedIndices.Count = 1 Then
                        DateSelectedIndices(CInt(FormatSettings.DateFormatCategory)) = HistoryListView.SelectedIndices(0)
                    End If
                End If
        End Select

        FillDateValueLabels()
        SecondComboBox.SelectedIndex = CInt(FormatSettings.DateValueLabelsType)
        spread = SecondSpread
        sheet = SecondSheetView
        ConfigureSheet(FormatSettings.DateValueLabelsType, spread, sheet)
        SecondSheetView = sheet
        SecondSpread = spread

        With PresetListsDateButton
            o = 0
            ' Six buttons, plus one when VarNo is positive. They reuse the first six labels and
            ' the extra label of the number drop-down.
            .DDWT.ButtonCount = 6
            If FormatSettings.VarNo > 0 Then
                .DDWT.ButtonCount += 1
            End If
            .ButtonTextString = ""
            o += 1
            .DDWT.B(o).Text = StringTable.ReadString(449365)
            o += 1
            .DDWT.B(o).Text = StringTable.ReadString(449384)
            o += 1
            .DDWT.B(o).Text = StringTable.ReadString(449431)
            o += 1
            .DDWT.B(o).Text = StringTable.ReadString(449468)
            o += 1
            .DDWT.B(o).Text = StringTable.ReadString(449533)
            o += 1
            .DDWT.B(o).Text = StringTable.ReadString(449554)
            If FormatSettings.VarNo > 0 Then
                o += 1
                .DDWT.B(o).Text = StringTable.ReadString(450301)
            End If
        End With

        ' Only the Tertiary data kind opens the second tab; every other kind opens the first.
        If FormatSettings.VarDataType = Values.DataKind.Tertiary Then
            MainTabs.SelectedIndex = 1
        Else
            MainTabs.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Nine categories. The last three positions (6 to 8) are the fixed indexes LoadFormValues
    ''' uses.
    ''' </summary>
    Private Sub FillNumFormatCategories()
        With SymbolListBox.Items
            .Clear()
            .Add(StringTable.ReadString(132686))
            .Add(StringTable.ReadString(363929))
            .Add(StringTable.ReadString(383095))
            .Add(StringTable.ReadString(383116))
            .Add(StringTable.ReadString(383137))
            .Add(StringTable.ReadString(65200))
            .Add(StringTable.ReadString(450412))
            .Add(StringTable.ReadString(450435))
            .Add(StringTable.ReadString(167297))
        End With
    End Sub

    ''' <summary>
    ''' Seven categories. The last three positions (4 to 6) are the fixed indexes LoadFormValues
    ''' uses. Positions 3 to 6 repeat the entries used for the number side.
    ''' </summary>
    Private Sub FillDateFormatCategories()
        With PrecisionListBox.Items
            .Clear()
            .Add(StringTable.ReadString(383152))
            .Add(StringTable.ReadString(193483))
            .Add(StringTable.ReadString(383161))
            .Add(StringTable.ReadString(65200))
            .Add(StringTable.ReadString(450412))
            .Add(StringTable.ReadString(450435))
            .Add(StringTable.ReadString(167297))
        End With
    End Sub

    ''' <summary>
    ''' Two entries, so SelectedIndex can only be 0 or 1.
    ''' </summary>
    Private Sub FillNumValueLabels()
        With ComboBox.Items
            .Clear()
            .Add(StringTable.ReadString(450462))
            .Add(StringTable.ReadString(450533))
        End With
    End Sub

    ''' <summary>
    ''' Same two entries as FillNumValueLabels, for the date sheet.
    ''' </summary>
    Private Sub FillDateValueLabels()
        With SecondComboBox.Items
            .Clear()
            .Add(StringTable.ReadString(450462))
            .Add(StringTable.ReadString(450533))
        End With
    End Sub

End Class
End Namespace
