' Builds the WinForms controls for one panel entry, picked by VarNbr from PanelObjects, and places
' them in the row container LayoutPanel1(rowNbr). LoadPanel1 branches on ButtonType, a numeric
' layout code. Each branch creates one or more controls into the form's per-entry arrays
' (Textbox1, Button1 to Button4, Combobox1, Checkbox1, Picturebox1 and others, all indexed by
' VarNbr), sizes and positions them from ColPosition, SubColPosition, width and height, copies
' Tag, TabIndex and Disabled from the entry, and attaches the form's event handlers. Most branches
' first call AddLabel, and PositionControl runs after the Select for the same entry. Some branches
' also set shared state: PanelObjects(VarNbr).Active, _panelOffsetX and _selectedColumn.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' rowNbr picks the LayoutPanel1 container that receives the controls. VarNbr indexes both
    ''' PanelObjects and every control array, so one entry owns one slot in each array. ColNbr and
    ''' Lbl go to AddLabel and PositionControl, Lbl is also searched by case 36, and ColNbr is the
    ''' base for Top in case 38. SubColPosition 0 selects the fixed 280 px indent. Any other value
    ''' replaces that indent. Type codes with no Case create nothing.
    ''' </summary>
    Private Sub LoadPanel1(ByVal rowNbr As Integer, ByVal ButtonType As Integer, ByVal VarNbr As Integer, ByVal Lbl As String, ByVal ColNbr As Integer, ByVal ColPosition As Integer, ByVal SubColPosition As Integer, ByVal height As Integer, ByVal width As Integer)
        ' Only the caption-driven branches (2, 6/27, 14/21, 17, 25, 29, 36, 38, 51, 97) pass this
        ' holder to ReadLabelCaption and then read its DecString, ColorIndex and NbrDecs. The
        ' other branches leave it untouched.
        Dim LblInfo As Reporting.Reporting2.CaptionHolder
        Dim CtlFontStyle As FontStyle
        ' Starts as Regular on each call and turns Bold only in a branch where LblInfo.NbrDecs is
        ' -1. It is a local, so a bold caption on one entry cannot carry over to the next call.
        CtlFontStyle = FontStyle.Regular

        'Label sections
        Dim YIndent As Integer = 20
        ' Offset from the shifted column start to the input control when SubColPosition is 0. It
        ' leaves a 280 px band on the left of the field. The companion buttons add the same
        ' offset, so they stay beside the field.
        Dim FullCtrlIndent As Integer = 280
        ' Gap between the right edge of a field and its small companion button. Example:
        ' ColPosition 40, width 200, SubColPosition 0 gives the field Left 320 and the button Left
        ' 40 + 200 + 3 + 280 = 523, which is 3 px past the field's right edge at 520.
        Dim ColorIndent As Integer = 3
        ' Amount removed from the incoming ColPosition below. It is also part of HeadingIndent.
        Dim XIndent As Integer = 10
        ' Comes to 15. Only the underlined heading in case 36 uses it, to widen that heading past
        ' the given width.
        Dim HeadingIndent As Integer = XIndent + 5
        ' The column start moves 10 px left before any use, so AddLabel and every Left computed
        ' below get the shifted value. Example: ColPosition 50 becomes 40, so a plain checkbox in
        ' case 2 lands at Left 40.
        ColPosition = ColPosition - XIndent

        ' There is no Case Else. Codes with no matching Case, such as 26, 28, 55, 76 and 87 to 93,
        ' create no control, and only PositionControl runs for them. Cases are tested in order, so
        ' a code listed in an earlier Case never reaches the large plot-button range at the end.
        Select Case ButtonType
            ' Multi-line watermark text field with a variable-select button to its right.
            Case 0, 30, 99
                ' The label is added before the field. The field's own Left comes from
                ' FullCtrlIndent or SubColPosition, not from the label.
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition, height, width)
                ' The watermark comes from the entry. Marking the entry Active = 1 happens in this
                ' branch and in 1/40/42, 100, 102, 5/13/31/49 and 15, but not in the other
                ' branches.
                Textbox1(VarNbr) = New RenlevoControls.TextBoxWatermarkNC(PanelObjects(VarNbr).WaterMark)
                PanelObjects(VarNbr).Active = 1
                With Textbox1(VarNbr)
                    .Multiline = True
                    .Font = GetSearchTextBox().Font
                    ' SubColPosition 0 means use the standard 280 px indent. A non-zero value is
                    ' an explicit offset from the shifted column start. Example: ColPosition 40
                    ' and SubColPosition 150 give Left 190 instead of 320.
                    If SubColPosition = 0 Then
                        .Left = ColPosition + FullCtrlIndent
                    Else
                        .Left = ColPosition + SubColPosition
                    End If
                    ' The field height is the value of Reporting.SpecialFunctions.Add for height
                    ' and 24, converted with CInt. The same expression sizes the other text, date
                    ' and spreadsheet fields below.
                    .Height = CInt(Reporting.SpecialFunctions.Add(height, 24))
                    .Width = width
                    .Tag = PanelObjects(VarNbr).Tag
                    .Visible = True
                    .ScrollBars = ScrollBars.Vertical
                    ' YIndent (20) serves here as a tab spacing factor. Entry tab order 3 becomes
                    ' TabIndex 60, and its companion buttons take 61 or 62. The gaps keep one
                    ' entry's controls together and ahead of the next entry's at 80.
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    ' A disabled entry greys the field and gives it the system Control back
                    ' colour. The companion button below is only disabled, with no colour change.
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    ' The field joins its row container before its handlers are attached. All
                    ' properties are set before AddHandler, so building the control raises none of
                    ' the handlers.
                    Me.LayoutPanel1(rowNbr).Controls.Add(Textbox1(VarNbr))

                    ' This handler set (OnFieldTextChanged, OnEntryChanged, OnTextBoxEnter,
                    ' OnTextBoxGotFocus, OnTextBoxMouseDown, OnTextBoxMouseUp) is shared with case
                    ' 5/13/31/49, except that those cases use different TextChanged and
                    ' DoubleClick handlers.
                    AddHandler .TextChanged, AddressOf OnFieldTextChanged
                    AddHandler .DoubleClick, AddressOf OnEntryChanged
                    AddHandler .Enter, AddressOf OnTextBoxEnter
                    AddHandler .Leave, AddressOf OnTextBoxGotFocus
                    AddHandler .MouseDown, AddressOf OnTextBoxMouseDown
                    AddHandler .MouseUp, AddressOf OnTextBoxMouseUp

                End With

                ' Companion button for the text field. It is 27 px wide, so with the example above
                ' it spans 523 to 550.
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + width + ColorIndent + FullCtrlIndent
                    Else
                        .Left = ColPosition + width + ColorIndent + SubColPosition
                    End If
                    .Width = 27
                    .Height = 26
                    .Visible = True
                    ' Tag 754 is shared with case 5/13/31/49. Several button kinds below share
                    ' HandlePanelButtonClick and differ here only by Tag: 754, 228, 2114, 2745, or
                    ' the entry's own Tag.
                    .Tag = 754 'variable select
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    ' The image is set after the button joins the container, unlike case 5, where
                    ' it is set first. Both orders give the same visible result.
                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.Variable_Selection_Button, 1, True)
                    AddHandler .Click, AddressOf HandlePanelButtonClick

                End With

            ' Checked list with four stacked action buttons.
            Case 102
                ' The label gets ColNbr reduced by 3, unlike most branches, which pass ColNbr
                ' unchanged.
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr - 3, ColPosition, height, width)
                CheckedListbox1(VarNbr) = New CheckedListBox
                PanelObjects(VarNbr).Active = 1
                With CheckedListbox1(VarNbr)
                    ' IntegralHeight snaps the height down to whole rows of items. MultiColumn
                    ' lays items out in columns, and CheckOnClick toggles a check with a single
                    ' click instead of needing a second click.
                    .IntegralHeight = True
                    .MultiColumn = True
                    .CheckOnClick = True
                    .ScrollAlwaysVisible = False
                    ' Font comes from the form's CheckedList01 control rather than the search text
                    ' box the text fields use.
                    .Font = CheckedList01.Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + FullCtrlIndent
                    Else
                        .Left = ColPosition + SubColPosition
                    End If
                    .Height = CInt(Reporting.SpecialFunctions.Add(height, 24))
                    .Width = width
                    .Tag = PanelObjects(VarNbr).Tag
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent

                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(CheckedListbox1(VarNbr))

                    ' SelectedIndexChanged fires on selection. Because CheckOnClick is on, a click
                    ' both selects and checks, so the handler sees the click that changes the
                    ' check.
                    AddHandler .SelectedIndexChanged, AddressOf OnCheckItemChanged

                End With

                ' All four buttons in this branch get the same Left, Width 27, TabIndex (entry ×
                ' 20 + 1) and container. Any vertical spacing among them is not set here. With
                ' equal TabIndex, the container breaks the tie by child order, which is the order
                ' they are added.
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + width + ColorIndent + FullCtrlIndent
                    Else
                        .Left = ColPosition + width + ColorIndent + SubColPosition
                    End If
                    .Width = 27
                    .Height = 27
                    .Visible = True
                    ' Tags 2346 to 2349 tell the four buttons apart. Each also has its own click
                    ' handler.
                    .Tag = 2346 'check all for listbox
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.Check_All, 1, True)
                    ' CheckAllItems handles this button. The next three use UncheckAllItems,
                    ' CheckSelectedItem and UncheckSelectedItem.
                    AddHandler .Click, AddressOf CheckAllItems

                End With

                ' Same geometry as Button1 except the height, so it occupies the same spot until
                ' it is repositioned.
                Button2(VarNbr) = New RenlevoControls.ButtonNC
                With Button2(VarNbr)
                    .Font = GetRefreshButton().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + width + ColorIndent + FullCtrlIndent
                    Else
                        .Left = ColPosition + width + ColorIndent + SubColPosition
                    End If
                    .Width = 27
                    .Height = 27
                    .Visible = True
                    .Tag = 2347 'uncheck all for listbox
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button2(VarNbr))

                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.Uncheck_All, 1, True)
                    AddHandler .Click, AddressOf UncheckAllItems

                End With

                ' The third and fourth buttons are 26 px tall, against 27 for the first two.
                Button3(VarNbr) = New RenlevoControls.ButtonNC
                With Button3(VarNbr)
                    .Font = GetRefreshButton().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + width + ColorIndent + FullCtrlIndent
                    Else
                        .Left = ColPosition + width + ColorIndent + SubColPosition
                    End If
                    .Width = 27
                    .Height = 26
                    .Visible = True
                    .Tag = 2348 'up to bump up
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button3(VarNbr))

                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.Variable_Up, 1, True)
                    AddHandler .Click, AddressOf CheckSelectedItem

                End With

                Button4(VarNbr) = New RenlevoControls.ButtonNC
                With Button4(VarNbr)
                    .Font = GetRefreshButton().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + width + ColorIndent + FullCtrlIndent
                    Else
                        .Left = ColPosition + width + ColorIndent + SubColPosition
                    End If
                    .Width = 27
                    .Height = 26
                    .Visible = True
                    .Tag = 2349 'down to bump down
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button4(VarNbr))

                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.Variable_Down, 1, True)
                    AddHandler .Click, AddressOf UncheckSelectedItem

                End With

            ' Pick-only dropdown.
            Case 1, 40, 42
                'single select
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition, height, width)
                PanelObjects(VarNbr).Active = 1
                Combobox1(VarNbr) = New RenlevoControls.ComboBoxNC
                With Combobox1(VarNbr)
                    .Font = GetFilterComboBox().Font
                    ' DropDownList stops typed text, so the value can only be one of the loaded
                    ' items. Cases 4/41, 43/44 and 45 keep the default style, which allows typing.
                    .DropDownStyle = ComboBoxStyle.DropDownList
                    If SubColPosition = 0 Then
                        .Left = ColPosition + FullCtrlIndent
                    Else
                        .Left = ColPosition + SubColPosition
                    End If
                    ' Height is applied, though a WinForms combo box normally sizes its height
                    ' from its font.
                    .Height = height
                    .Width = width
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .Visible = True

                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Combobox1(VarNbr))

                    ' Only selection changes are handled here. The editable combos below listen to
                    ' TextChanged, DropDown and DropDownClosed instead.
                    AddHandler .SelectedIndexChanged, AddressOf OnComboSelectionChanged

                End With

                ' Items are loaded from the entry's ComboList after the handler is attached, so
                ' any selection the fill sets also reaches OnComboSelectionChanged.
                Reporting.ChartHelpers.FillComboFromResource(Combobox1(VarNbr), PanelObjects(VarNbr).ComboList)

            ' Same combo as case 1, but with a bold label and a background strip.
            Case 100
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition, height, width)
                'single select
                Label1(VarNbr).Font = New Font(StatusLabel.Font, FontStyle.Bold)
                Label1(VarNbr).BackColor = GetPanel1().BackColor
                PanelObjects(VarNbr).Active = 1
                Combobox1(VarNbr) = New RenlevoControls.ComboBoxNC
                With Combobox1(VarNbr)
                    .Font = GetFilterComboBox().Font
                    .DropDownStyle = ComboBoxStyle.DropDownList
                    If SubColPosition = 0 Then
                        .Left = ColPosition + FullCtrlIndent
                    Else
                        .Left = ColPosition + SubColPosition
                    End If
                    .Height = height
                    .Width = width
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .Visible = True

                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        ' A disabled entry here takes the panel's back colour instead of
                        ' SystemColors.Control, so it blends with the strip below.
                        .BackColor = GetPanel1().BackColor
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Combobox1(VarNbr))

                    AddHandler .SelectedIndexChanged, AddressOf OnComboSelectionChanged

                End With


                Reporting.ChartHelpers.FillComboFromResource(Combobox1(VarNbr), PanelObjects(VarNbr).ComboList)

                'dummy pabel to utilize blue border
                PanelBlue1(VarNbr) = New RenlevoControls.PanelNC()
                ' An empty panel in the panel colour, docked to the top of the row container with
                ' the given height. It is added after the combo box, so it is the later child in
                ' the container.
                With PanelBlue1(VarNbr)
                    .BackColor = GetPanel1().BackColor
                    ' Dock Top stretches the strip across the container, so its width comes from
                    ' the row, not from width.
                    .Dock = DockStyle.Top
                    .Height = height

                    Me.LayoutPanel1(rowNbr).Controls.Add(PanelBlue1(VarNbr))
                End With
            ' Stand-alone checkbox whose text comes from the caption holder instead of AddLabel.
            ' No separate label is created.
            Case 2  'checkbox
                Checkbox1(VarNbr) = New RenlevoControls.CheckBoxNC
                With Checkbox1(VarNbr)
                    .Font = GetAutoSaveCheckBox().Font
                    .Left = ColPosition
                    .Width = width

                    ' ReadLabelCaption receives the entry and the holder. Text, colour and bold
                    ' state below are then read from LblInfo.
                    Reporting.RangeSolver.ReadLabelCaption(PanelObjects(VarNbr), LblInfo)
                    .Text = LblInfo.DecString
                    .Tag = PanelObjects(VarNbr).Tag
                    ' ColorIndex selects an integer from Reporting.GlobalSettings.CharacterWidths.
                    ' Color.FromArgb reads that integer as a packed ARGB colour. The same lookup
                    ' colours cases 14/21, 17, 25, 29 and 38.
                    .ForeColor = Color.FromArgb(Reporting.GlobalSettings.CharacterWidths(LblInfo.ColorIndex))
                    .BackColor = Color.Transparent

                    ' NbrDecs = -1 is the caption holder's signal for bold text. Any other value
                    ' leaves the Regular style.
                    If LblInfo.NbrDecs = -1 Then
                        CtlFontStyle = FontStyle.Bold
                    End If
                    ' A new Font is built from the current font plus the chosen style. Setting
                    ' Style on the existing font is not possible, because Font objects are
                    ' immutable.
                    .Font = New Font(.Font, CtlFontStyle)

                    ' With AutoSize on, the checkbox resizes to fit its text, so the width set
                    ' above is replaced by the size of the caption.
                    .AutoSize = True
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    ' The Disabled branch runs after the Transparent back colour, so a disabled
                    ' checkbox shows the Control colour instead.
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Checkbox1(VarNbr))

                    AddHandler .CheckStateChanged, AddressOf CheckBoxClicked

                End With

            ' Checkbox drawn as a toggle button with an image.
            Case 29  'checkbox with button
                Checkbox1(VarNbr) = New RenlevoControls.CheckBoxNC
                With Checkbox1(VarNbr)
                    ' Appearance.Button makes the checkbox look like a push button that stays
                    ' pressed while checked.
                    .Appearance = System.Windows.Forms.Appearance.Button
                    .Font = GetAutoSaveCheckBox().Font
                    .ImageAlign = ContentAlignment.MiddleCenter
                    .TextAlign = ContentAlignment.MiddleCenter
                    ' Only the unchecked image is set here.
                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.Checkbox_False, 1, True)
                    .Left = ColPosition
                    .Width = width

                    Reporting.RangeSolver.ReadLabelCaption(PanelObjects(VarNbr), LblInfo)
                    .Text = LblInfo.DecString
                    ' With an empty caption the image overlays the centred area. Otherwise the
                    ' image sits before the text.
                    .TextImageRelation = If(.Text <> "", TextImageRelation.ImageBeforeText, TextImageRelation.Overlay)
                    .Tag = PanelObjects(VarNbr).Tag
                    .ForeColor = Color.FromArgb(Reporting.GlobalSettings.CharacterWidths(LblInfo.ColorIndex))
                    .BackColor = Color.Transparent

                    If LblInfo.NbrDecs = -1 Then
                        CtlFontStyle = FontStyle.Bold
                    End If
                    .Font = New Font(.Font, CtlFontStyle)

                    .AutoSize = True
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Checkbox1(VarNbr))

                    AddHandler .CheckStateChanged, AddressOf CheckBoxClicked

                End With

            ' Plain text field without a watermark. Code 33 adds a vertical scroll bar.
            Case 3, 33
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition, height, width)
                Textbox1(VarNbr) = New RenlevoControls.TextBoxNC
                With Textbox1(VarNbr)
                    ' IsReadOnly keeps the field enabled but not editable, with an off-white back
                    ' colour. A Disabled flag checked later replaces that colour with
                    ' SystemColors.Control.
                    If PanelObjects(VarNbr).IsReadOnly = 1 Then
                        .ReadOnly = True
                        .BackColor = Color.FromArgb(251, 251, 251)
                    End If
                    ' AcceptsReturn lets Enter insert a new line in this multi-line field instead
                    ' of activating the form's default button.
                    If PanelObjects(VarNbr).AcceptsReturn = 1 Then
                        .AcceptsReturn = True
                    End If
                    .Multiline = True
                    .Font = GetSearchTextBox().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + FullCtrlIndent
                    Else
                        .Left = ColPosition + SubColPosition
                    End If
                    .Height = CInt(Reporting.SpecialFunctions.Add(height, 24))
                    .Width = width
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .Visible = True
                    ' The scroll bar choice is the only difference between codes 3 and 33.
                    .ScrollBars = If(ButtonType = 33, ScrollBars.Vertical, ScrollBars.None)

                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Textbox1(VarNbr))

                    ' This handler set (OnTextBoxLeave, OpenFileForTextBox, OnTextBoxEnterSelect,
                    ' OnTextBoxLeft, OnTextBoxPress, OnTextBoxRelease) is also used by cases 15
                    ' and 32. Cases 8 to 12 use its first two.
                    AddHandler .TextChanged, AddressOf OnTextBoxLeave
                    AddHandler .DoubleClick, AddressOf OpenFileForTextBox
                    AddHandler .Enter, AddressOf OnTextBoxEnterSelect
                    AddHandler .Leave, AddressOf OnTextBoxLeft
                    AddHandler .MouseDown, AddressOf OnTextBoxPress
                    AddHandler .MouseUp, AddressOf OnTextBoxRelease

                End With

            ' Date picker with the short date format.
            Case 98  'DateTimePicker
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition, height, width)
                DateTime1(VarNbr) = New DateTimePicker
                With DateTime1(VarNbr)
                    ' For a date picker, IsReadOnly changes only the back colour. The control
                    ' stays editable unless Disabled is also 1.
                    If PanelObjects(VarNbr).IsReadOnly = 1 Then
                        .BackColor = Color.FromArgb(251, 251, 251)
                    End If
                    .Font = GetSearchTextBox().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + FullCtrlIndent
                    Else
                        .Left = ColPosition + SubColPosition
                    End If
                    .Height = CInt(Reporting.SpecialFunctions.Add(height, 24))
                    .Width = width
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .Visible = True
                    .Format = DateTimePickerFormat.Short

                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(DateTime1(VarNbr))

                    ' Changes are tracked through TextChanged, which the picker raises when its
                    ' displayed date changes.
                    AddHandler .TextChanged, AddressOf OnDateValueChanged

                End With
            ' Embedded FpSpread grid in a bordered panel, plus a text button at its top right.
            Case 101  'FpSpread spreadsheet

                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition, height, width)
                ' The grid and its new SheetView are created together. The sheet is added to the
                ' grid before either is configured.
                Spreadsheet(VarNbr) = New FpSpread
                Dim sheetView1 As FarPoint.Win.Spread.SheetView
                sheetView1 = New FarPoint.Win.Spread.SheetView
                With Spreadsheet(VarNbr)
                    ' Records this entry's index in the form field _panelOffsetX. A later
                    ' spreadsheet entry on the same form replaces the value.
                    _panelOffsetX = VarNbr
                    .Tag = PanelObjects(VarNbr).Tag
                    ' Dock Fill makes the grid fill its wrapper panel. Position and size therefore
                    ' come from SpreadsheetPanel, not from the grid.
                    .Dock = DockStyle.Fill
                    .ContextMenuStrip = Context_Edit_Spreadsheet
                    ' Font family name comes from string-table entry 261, at 7.6 points.
                    .Font = New Font(Reporting.StringTable.ReadString(261), 7.6F)
                    Dim idx As Integer

                    ' Sheets.Add puts sheetView1 into the grid before ConfigureSpread and
                    ' ConfigureSheet run, so both work on a grid that already has this sheet.
                    idx = .Sheets.Add(sheetView1)
                    ' Focus, edit and column-width events are attached to the grid. Cell changes
                    ' are attached to the sheet further down.
                    AddHandler .GotFocus, AddressOf OnSpreadEnter
                    AddHandler .LostFocus, AddressOf OnSpreadLeave
                    AddHandler .EditChange, AddressOf OnEditorNotify
                    AddHandler .EditModeOn, AddressOf OnEditingStarted
                    AddHandler .EditModeOff, AddressOf OnCellLeave
                    AddHandler .ColumnWidthChanged, AddressOf OnColumnWidthChanged

                End With

                ' Grid-wide settings are applied after the sheet is added and before the
                ' sheet-level setup. The three flags are passed as False, True, True.
                Reporting.ProcDataHelpers.ConfigureSpread(Spreadsheet(VarNbr), False, True, True)

                With sheetView1
                    ' ConfigureSheet gets the entry index and the sheet, and runs before the
                    ' sheet's Tag and CellChanged handler are set.
                    ConfigureSheet(VarNbr, sheetView1)  'need non-conditional part of readinfo first
                    .Tag = PanelObjects(VarNbr).Tag
                    ' CellChanged is attached after configuration, so changes made while building
                    ' the sheet do not reach OnCellChanged.
                    AddHandler .CellChanged, AddressOf OnCellChanged
                End With

                ' The wrapper carries the position, size and tab slot the other branches put on
                ' the field itself.
                SpreadsheetPanel(VarNbr) = New RenlevoControls.PanelBlueBorder()  'use this to get the blue line and minimum size
                With SpreadsheetPanel(VarNbr)
                    ' Dock None lets the Left, Width and Height below take effect.
                    .Dock = DockStyle.None
                    If SubColPosition = 0 Then
                        .Left = ColPosition + FullCtrlIndent
                    Else
                        .Left = ColPosition + SubColPosition
                    End If
                    .Height = CInt(Reporting.SpecialFunctions.Add(height, 24))
                    .Width = width
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .Visible = True
                End With
                ' The grid goes into the wrapper, and only the wrapper is added to the row
                ' container.
                SpreadsheetPanel(VarNbr).Controls.Add(Spreadsheet(VarNbr))

                LayoutPanel1(rowNbr).Controls.Add(SpreadsheetPanel(VarNbr))

                ' Focus drawing uses the renderer stored in Reporting.Values.SolidFocusRenderer.
                Spreadsheet(VarNbr).FocusRenderer = Reporting.Values.SolidFocusRenderer

                'VarSheets button to Variable setup
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                ' Text button, 100 × 26, right-aligned to the grid's wrapper.
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    .Width = 100
                    .Height = 26

                    If SubColPosition = 0 Then
                        ' The usual companion offset minus the button width and 2. Example:
                        ' ColPosition 40, width 400, no SubColPosition: Left = 40 + 400 + 3 + 280
                        ' − 100 − 2 = 621, so the button ends at 721, one pixel past the wrapper's
                        ' right edge at 320 + 400 = 720.
                        .Left = ColPosition + width + ColorIndent + FullCtrlIndent - .Width - 2
                    Else
                        .Left = ColPosition + width + ColorIndent + SubColPosition - .Width - 2
                    End If
                    .Visible = True
                    .Tag = 2298 'VarSheets button to variable setup
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    ' Caption from string-table entry 290779. Tag 2298 marks the button, and its
                    ' clicks go to OnButtonClick2.
                    .Text = Reporting.StringTable.ReadString(290779)
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    AddHandler .Click, AddressOf OnButtonClick2

                End With

            ' Editable combo box.
            Case 4, 41 'combobox with lost focus
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition, height, width)
                ' DropDownStyle is left at its default, DropDown, so users can type a value as
                ' well as pick one.
                Combobox1(VarNbr) = New RenlevoControls.ComboBoxNC()
                With Combobox1(VarNbr)
                    .Font = GetFilterComboBox().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + FullCtrlIndent
                    Else
                        .Left = ColPosition + SubColPosition
                    End If
                    .Height = height
                    .Width = width
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .Visible = True

                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Combobox1(VarNbr))

                    ' TextChanged catches typing and picks. DropDown and DropDownClosed bracket
                    ' list use.
                    AddHandler .TextChanged, AddressOf ComboBoxChanged
                    AddHandler .DropDown, AddressOf ComboBoxEntered
                    AddHandler .DropDownClosed, AddressOf ComboBoxValidated

                End With

                ' Items are loaded after the handlers are attached, so text set while filling can
                ' raise ComboBoxChanged.
                Reporting.ChartHelpers.FillComboFromResource(Combobox1(VarNbr), PanelObjects(VarNbr).ComboList)

            ' Single-line watermark text field with a variable-select button. Code 13 also gets a
            ' hidden second button.
            Case 5, 13, 31, 49
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition, height, width)
                'textbox single
                Textbox1(VarNbr) = New RenlevoControls.TextBoxWatermarkNC(PanelObjects(VarNbr).WaterMark)
                PanelObjects(VarNbr).Active = 1
                With Textbox1(VarNbr)
                    ' Single-line mode. A single-line TextBox normally keeps its height fitted to
                    ' the font, so the computed height below may not show.
                    .Multiline = False
                    .Font = GetSearchTextBox().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + FullCtrlIndent
                    Else
                        .Left = ColPosition + SubColPosition
                    End If
                    .Height = CInt(Reporting.SpecialFunctions.Add(height, 24))
                    .Width = width
                    .Tag = PanelObjects(VarNbr).Tag
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Textbox1(VarNbr))

                    ' Uses OnTextBoxLeave2 and OpenPickerForTextBox in place of the TextChanged
                    ' and DoubleClick handlers of case 0. The other four handlers match case 0.
                    AddHandler .TextChanged, AddressOf OnTextBoxLeave2
                    AddHandler .DoubleClick, AddressOf OpenPickerForTextBox
                    AddHandler .Enter, AddressOf OnTextBoxEnter
                    AddHandler .Leave, AddressOf OnTextBoxGotFocus
                    AddHandler .MouseDown, AddressOf OnTextBoxMouseDown
                    AddHandler .MouseUp, AddressOf OnTextBoxMouseUp

                End With

                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + width + ColorIndent + FullCtrlIndent
                    Else
                        .Left = ColPosition + width + ColorIndent + SubColPosition
                    End If
                    .Width = 27
                    .Height = 26
                    .Visible = True
                    .Tag = 754 'variable select
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    ' The image is set before the button joins its container. Tag 754 and
                    ' HandlePanelButtonClick match case 0.
                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.Variable_Selection_Button, 1, True)
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    AddHandler .Click, AddressOf HandlePanelButtonClick

                End With

                ' Only code 13 adds the second button, tagged 775 and handled by Button2Click.
                If ButtonType = 13 Then
                    Button2(VarNbr) = New RenlevoControls.ButtonNC
                    With Button2(VarNbr)
                        .Font = GetRefreshButton().Font
                        ' This Left has no FullCtrlIndent or SubColPosition. Example: ColPosition
                        ' 40 and width 200 give Left 269.
                        .Left = ColPosition + width + 29
                        .Width = 21
                        .Height = 21
                        ' Created hidden. It takes tab slot +2, after the select button.
                        .Visible = False
                        .Tag = 775 'open file
                        .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 2
                        If PanelObjects(VarNbr).Disabled = 1 Then
                            .Enabled = False
                        End If
                        Me.LayoutPanel1(rowNbr).Controls.Add(Button2(VarNbr))

                        AddHandler .Click, AddressOf Button2Click

                    End With
                End If

            ' Caption-only label built here directly. AddLabel is not called for this branch.
            Case 6, 27
                'label type 
                Label1(VarNbr) = New RenlevoControls.LabelNC
                With Label1(VarNbr)
                    .Font = StatusLabel.Font
                    .Left = ColPosition
                    ' Height is fixed at 17, but AutoSize further down resizes the label to its
                    ' text.
                    .Height = 17

                    Reporting.RangeSolver.ReadLabelCaption(PanelObjects(VarNbr), LblInfo)
                    ' A non-zero LblColor replaces the default text colour with the colour
                    ' Reporting.PanelLoader.GetStatusColor returns for it. A zero LblColor keeps
                    ' the font's default colour.
                    If PanelObjects(VarNbr).LblColor <> 0 Then
                        .ForeColor = Reporting.PanelLoader.GetStatusColor(PanelObjects(VarNbr).LblColor)
                    End If
                    .Text = LblInfo.DecString

                    If LblInfo.NbrDecs = -1 Then
                        CtlFontStyle = FontStyle.Bold
                    End If
                    .Font = New Font(.Font, CtlFontStyle)

                    .AutoSize = True
                    .Visible = True
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        ' Only Enabled changes for a disabled label. Its colours are kept.
                        Label1(VarNbr).Enabled = False
                    End If
                    ' The label is added to the container before the tag check, because
                    ' BringToFront below acts on its place within that container.
                    Me.LayoutPanel1(rowNbr).Controls.Add(Label1(VarNbr))
                    'change backcolor for comma to match panel
                    If PanelObjects(VarNbr).Tag > "" Then
                        If Mid(PanelObjects(VarNbr).Tag, 1, 3) = Reporting.StringTable.ReadString(38637) Then
                            Label1(VarNbr).BackColor = GetPanel1().BackColor
                            ' On a match the label takes the panel colour and moves to the top of
                            ' the z-order, so it paints over overlapping controls.
                            .BringToFront()
                        End If
                    End If

                End With


            ' Multi-line text field with no companion button.
            Case 7
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition, height, width)
                Textbox1(VarNbr) = New RenlevoControls.TextBoxNC
                With Textbox1(VarNbr)
                    .Multiline = True
                    .Font = GetSearchTextBox().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + FullCtrlIndent
                    Else
                        .Left = ColPosition + SubColPosition
                    End If
                    .Height = CInt(Reporting.SpecialFunctions.Add(height, 24))
                    .Width = width
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .Visible = True
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Textbox1(VarNbr))

                    ' Only TextChanged is wired, to OnTextBoxLostFocusTrim. No enter, leave, mouse
                    ' or double-click handlers are attached.
                    AddHandler .TextChanged, AddressOf OnTextBoxLostFocusTrim
                End With

            ' Text field placed at the column start, followed by a small button.
            Case 8 To 12  '2 textbox and a button
                ' The label uses ColNbr − 20 and ColPosition − 3. Cases 15, 34, 35 and 39 use the
                ' same offsets.
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr - 20, ColPosition - 3, height, width)
                'textbox#1
                Textbox1(VarNbr) = New RenlevoControls.TextBoxNC
                With Textbox1(VarNbr)
                    .Multiline = True
                    .Font = GetSearchTextBox().Font
                    ' No FullCtrlIndent or SubColPosition here. The field starts at the shifted
                    ' column start itself.
                    .Left = ColPosition
                    .Height = CInt(Reporting.SpecialFunctions.Add(height, 24))
                    .Width = width
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .Visible = True

                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Textbox1(VarNbr))

                    AddHandler .TextChanged, AddressOf OnTextBoxLeave
                    AddHandler .DoubleClick, AddressOf OpenFileForTextBox

                End With

                'button #1 -- calc 1 spreadsheet
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    ' A 4 px gap instead of ColorIndent. Example: ColPosition 40 and width 120 put
                    ' the 21 px button at 164.
                    .Left = ColPosition + width + 4
                    .Width = 21
                    .Height = 21
                    .Visible = True
                    ' Tag 228 marks this button for the shared HandlePanelButtonClick.
                    .Tag = 228 'open spreadsheet
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    AddHandler .Click, AddressOf HandlePanelButtonClick

                End With

            ' Checkbox, colour swatch and small button stacked at the same column.
            Case 14, 21     'checkbox with button, using separate image
                Checkbox1(VarNbr) = New RenlevoControls.CheckBoxNC
                With Checkbox1(VarNbr)
                    .Font = GetAutoSaveCheckBox().Font
                    .Left = ColPosition
                    ' Height 16 is set, then AutoSize further down lets the checkbox size itself
                    ' to its caption.
                    .Height = 16

                    .Width = width

                    Reporting.RangeSolver.ReadLabelCaption(PanelObjects(VarNbr), LblInfo)
                    .Text = LblInfo.DecString
                    .Tag = PanelObjects(VarNbr).Tag
                    .ForeColor = Color.FromArgb(Reporting.GlobalSettings.CharacterWidths(LblInfo.ColorIndex))

                    If LblInfo.NbrDecs = -1 Then
                        CtlFontStyle = FontStyle.Bold
                    End If
                    .Font = New Font(.Font, CtlFontStyle)

                    .AutoSize = True
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Checkbox1(VarNbr))

                    AddHandler .CheckStateChanged, AddressOf CheckBoxClicked
                End With

                ' The swatch gets the same Left as the checkbox, and 24 × 36 px. No Top is set
                ' here, so the two overlap unless they are moved.
                Picturebox1(VarNbr) = New RenlevoControls.PictureBoxNC
                With Picturebox1(VarNbr)
                    .Font = GetPictureBoxView().Font
                    ' Tag 777 is used for the colour swatch here and, by default, in cases 19, 20,
                    ' 38 and in 23, 34 and 39 when the entry tag is empty. Clicks go to
                    ' PictureBoxClicked.
                    .Tag = 777 'color selection
                    .Left = ColPosition
                    .Height = 24
                    .Width = 36
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    .BackColor = Color.Firebrick
                    Me.LayoutPanel1(rowNbr).Controls.Add(Picturebox1(VarNbr))

                    AddHandler .Click, AddressOf PictureBoxClicked

                End With
                ' Button placed 40 px right of the column start, 4 px past the 36 px swatch. Tag
                ' 778 with ButtonClicked matches the other swatch buttons.
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    .Left = ColPosition + 40
                    .Width = 21
                    .Height = 21
                    .Visible = True
                    .Tag = 778 'random color
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 2
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    AddHandler .Click, AddressOf ButtonClicked

                End With

            ' Real text field with a file-select button to its right.
            Case 15
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr - 20, ColPosition - 3, height, width)
                'real textbox
                Textbox1(VarNbr) = New RenlevoControls.TextBoxNC
                PanelObjects(VarNbr).Active = 1
                With Textbox1(VarNbr)
                    .Multiline = True
                    .Font = GetSearchTextBox().Font
                    ' The field sits at the shifted column start with no indent, as in cases 8 to
                    ' 12.
                    .Left = ColPosition
                    .Height = CInt(Reporting.SpecialFunctions.Add(height, 24))
                    .Width = width
                    .Tag = PanelObjects(VarNbr).Tag
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Textbox1(VarNbr))

                    AddHandler .TextChanged, AddressOf OnTextBoxLeave
                    AddHandler .DoubleClick, AddressOf OpenFileForTextBox
                    AddHandler .Enter, AddressOf OnTextBoxEnterSelect
                    AddHandler .Leave, AddressOf OnTextBoxLeft
                    AddHandler .MouseDown, AddressOf OnTextBoxPress
                    AddHandler .MouseUp, AddressOf OnTextBoxRelease

                End With
                Button2(VarNbr) = New RenlevoControls.ButtonNC
                With Button2(VarNbr)
                    .Font = GetRefreshButton().Font
                    ' Button 4 px past the field. Tag 775 and Button2Click match the hidden button
                    ' of case 13.
                    .Left = ColPosition + width + 4
                    .Width = 21
                    .Height = 21
                    .Visible = True
                    .Tag = 775 'open file select
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button2(VarNbr))

                    AddHandler .Click, AddressOf Button2Click

                End With

            ' Swatch with a small button beside it, both tagged from the entry.
            Case 16
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition - 3, height, width)
                'a button then picture box
                Picturebox1(VarNbr) = New RenlevoControls.PictureBoxNC
                With Picturebox1(VarNbr)
                    .Font = GetPictureBoxView().Font
                    ' Unlike most swatches, this one and its button both carry the entry's own
                    ' Tag, not 777 or 778.
                    .Tag = PanelObjects(VarNbr).Tag
                    .Left = ColPosition
                    .Height = 31
                    .Width = 31
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .BackColor = Color.HotPink
                    Me.LayoutPanel1(rowNbr).Controls.Add(Picturebox1(VarNbr))

                    AddHandler .Click, AddressOf PictureBoxClicked

                End With
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    ' The 31 px swatch plus a 5 px gap puts the button at ColPosition + 36.
                    .Left = ColPosition + 36
                    .Width = 21
                    .Height = 21
                    .Visible = True
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    AddHandler .Click, AddressOf ButtonClicked

                End With

            ' Full-width caption button with no separate label.
            Case 17 'Separator line label click button
                Button2(VarNbr) = New RenlevoControls.ButtonNC
                With Button2(VarNbr)
                    .Font = GetRefreshButton().Font
                    .Left = ColPosition
                    .Height = 29
                    .Width = width
                    ' Lbl is assigned first, then DecString from the caption holder replaces it,
                    ' so the visible text is LblInfo.DecString.
                    .Text = Lbl
                    .Tag = PanelObjects(VarNbr).Tag
                    .Visible = True

                    Reporting.RangeSolver.ReadLabelCaption(PanelObjects(VarNbr), LblInfo)
                    .Text = LblInfo.DecString
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .ForeColor = Color.FromArgb(Reporting.GlobalSettings.CharacterWidths(LblInfo.ColorIndex))

                    If LblInfo.NbrDecs = -1 Then
                        CtlFontStyle = FontStyle.Bold
                    End If
                    .Font = New Font(.Font, CtlFontStyle)

                    ' Clicks go to Button2Click, the same handler as the file buttons in cases 13
                    ' and 15.
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button2(VarNbr))

                    AddHandler .Click, AddressOf Button2Click

                End With

            ' 42 × 25 swatch and a small button. Cases 19 and 20 use the same layout.
            Case 18  'color selection small with three colors
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition - 3, height, width)
                'a button then picture box
                Picturebox1(VarNbr) = New RenlevoControls.PictureBoxNC
                With Picturebox1(VarNbr)
                    .Font = GetPictureBoxView().Font
                    .Tag = PanelObjects(VarNbr).Tag
                    .Left = ColPosition
                    .Height = 25
                    .Width = 42
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .BackColor = Color.DarkGreen
                    Me.LayoutPanel1(rowNbr).Controls.Add(Picturebox1(VarNbr))

                    AddHandler .Click, AddressOf PictureBoxClicked

                End With
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    ' The 42 px swatch plus 4 px puts the button at ColPosition + 46. Cases 19 and
                    ' 20 use the same offset.
                    .Left = ColPosition + 46
                    .Width = 21
                    .Height = 21
                    .Visible = True
                    .Tag = 778 'random color carousel
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    AddHandler .Click, AddressOf ButtonClicked

                End With
            ' Same as case 18 except the swatch uses tag 777 and a different colour.
            Case 19  'color selection small with third option
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition - 3, height, width)
                'a button then picture box
                Picturebox1(VarNbr) = New RenlevoControls.PictureBoxNC
                With Picturebox1(VarNbr)
                    .Font = GetPictureBoxView().Font
                    .Tag = 777 'color selection
                    .Left = ColPosition
                    .Height = 25
                    .Width = 42
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .BackColor = Color.DodgerBlue
                    Me.LayoutPanel1(rowNbr).Controls.Add(Picturebox1(VarNbr))

                    AddHandler .Click, AddressOf PictureBoxClicked

                End With
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    .Left = ColPosition + 46
                    .Width = 21
                    .Height = 21
                    .Visible = True
                    .Tag = 778 'random color
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    AddHandler .Click, AddressOf ButtonClicked

                End With
            ' Same geometry and tags as case 19.
            Case 20  'color single selection small with three options
                'a button then picture box
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition - 3, height, width)
                Picturebox1(VarNbr) = New RenlevoControls.PictureBoxNC
                With Picturebox1(VarNbr)
                    .Font = GetPictureBoxView().Font
                    .Tag = 777 'color selection small
                    .Left = ColPosition
                    .Height = 25
                    .Width = 42
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .BackColor = Color.DodgerBlue
                    Me.LayoutPanel1(rowNbr).Controls.Add(Picturebox1(VarNbr))

                    AddHandler .Click, AddressOf PictureBoxClicked

                End With
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    .Left = ColPosition + 46
                    .Width = 21
                    .Height = 21
                    .Visible = True
                    .Tag = 778 'random color
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    AddHandler .Click, AddressOf ButtonClicked

                End With

            ' Creates nothing for code 22. Only PositionControl runs after the Select.
            Case 22

            ' A 36 × 24 swatch whose tag falls back to 777 when the entry tag is empty, followed
            ' by the random-colour button 40 px to the right.
            Case 23 'single color selection small with third option
                'a button then picture box
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition - 3, height, width)
                Picturebox1(VarNbr) = New RenlevoControls.PictureBoxNC
                With Picturebox1(VarNbr)
                    .Font = GetPictureBoxView().Font
                    If PanelObjects(VarNbr).Tag = "" Then
                        .Tag = 777 'color selection
                    Else
                        .Tag = PanelObjects(VarNbr).Tag
                    End If
                    .Left = ColPosition
                    .Height = 24
                    .Width = 36
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .BackColor = Color.Brown
                    Me.LayoutPanel1(rowNbr).Controls.Add(Picturebox1(VarNbr))

                    AddHandler .Click, AddressOf PictureBoxClicked

                End With
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    .Left = ColPosition + 40
                    .Width = 21
                    .Height = 21
                    .Visible = True
                    .Tag = 778 'random color
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    AddHandler .Click, AddressOf ButtonClicked

                End With

            ' Stand-alone action button sized by width and height, with an optional icon chosen
            ' from its caption.
            Case 24, 48  'button only
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    .Left = ColPosition
                    .Width = width
                    .Height = height
                    .Visible = True
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    ' Or evaluates both sides. The caption either equals string-table entry 290802
                    ' or contains entry 290813 anywhere, since InStr returns 0 only when it is
                    ' absent.
                    If PanelObjects(VarNbr).LblCaption = Reporting.StringTable.ReadString(290802) Or InStr(PanelObjects(VarNbr).LblCaption, Reporting.StringTable.ReadString(290813)) > 0 Then
                        'set the image for spreadsheet
                        .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.Spreadsheet, 1, True)
                        ' The button is widened by 4 px to fit the image.
                        .Width = .Width + 4  'at one point, it was raised, so made room for an image.  In the end, that did not work.
                    Else
                        'check for images to paste in
                        Select Case PanelObjects(VarNbr).LblCaption
                            ' Captions that match no Case here get no image. Matching is by exact
                            ' string equality with the string-table entries.
                            Case Reporting.StringTable.ReadString(290836), Reporting.StringTable.ReadString(290841), Reporting.StringTable.ReadString(290890)
                                .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.Calculator_ChiSquare, 1, True)
                            Case Reporting.StringTable.ReadString(290955), Reporting.StringTable.ReadString(200787), Reporting.StringTable.ReadString(290960)
                                .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.Calculator_Props, 1, True)
                            Case Reporting.StringTable.ReadString(291033), Reporting.StringTable.ReadString(291038), Reporting.StringTable.ReadString(291079)
                                .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.Calculator_Survival, 1, True)
                            Case Reporting.StringTable.ReadString(291148)
                                .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.Calculator_Sm, 1, True)
                            Case Reporting.StringTable.ReadString(291203), Reporting.StringTable.ReadString(291208), Reporting.StringTable.ReadString(291233)
                                .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.Calculator_SD, 1, True)
                        End Select
                    End If

                    ' Overlay draws the image and text in the same area instead of side by side.
                    .TextImageRelation = TextImageRelation.Overlay
                    .ForeColor = Color.Black
                    ' GetToolTip2 returns the tooltip, Reporting.ToolTipHelper.ToolTips sets this
                    ' button's tip from the caption, and SetToolTip4 receives the tooltip back.
                    ' The plot buttons at the end repeat these three steps.
                    Dim tip As ToolTip = GetToolTip2()
                    Reporting.ToolTipHelper.ToolTips(tip, Button1(VarNbr), PanelObjects(VarNbr).LblCaption)
                    SetToolTip4(tip)
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    AddHandler .Click, AddressOf HandlePanelButtonClick
                    ' Moved to the top of the container's z-order after it is added, so it paints
                    ' over anything sharing its area.
                    Button1(VarNbr).BringToFront()
                End With

            ' Plain text button whose size depends on which of width and height are zero.
            Case 97    'Button that does not use a separate image (plain button)
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    ' One pixel left of the shifted column start, unlike case 24, which uses it
                    ' exactly.
                    .Left = ColPosition - 1
                    Reporting.RangeSolver.ReadLabelCaption(PanelObjects(VarNbr), LblInfo)
                    .Text = LblInfo.DecString

                    ' Zero means size that side to the content. Example: width 0 and height 30
                    ' give AutoSize, MinimumSize 0 × 30 and Height 30, so the button widens to its
                    ' text but stays at least 30 tall. With both zero, the minimum height is 26.
                    If width = 0 And height = 0 Then
                        .AutoSize = True
                        .MinimumSize = New System.Drawing.Size(0, 26)
                    ElseIf width = 0 Then
                        .AutoSize = True
                        .MinimumSize = New System.Drawing.Size(0, height)
                        .Height = height
                    ElseIf height = 0 Then
                        .AutoSize = True
                        .MinimumSize = New System.Drawing.Size(width, 26)
                        .Width = width
                    Else
                        .Width = width
                        .Height = height
                    End If

                    .Visible = True
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    ' Handled by Button1Click, not HandlePanelButtonClick.
                    AddHandler .Click, AddressOf Button1Click
                    Button1(VarNbr).BringToFront()

                End With


            ' Radio button built like the plain checkbox of case 2.
            Case 25     'Radio Button
                RadioButton1(VarNbr) = New RenlevoControls.RadioButtonNC
                With RadioButton1(VarNbr)
                    .Font = GetAutoSaveCheckBox().Font
                    .Left = ColPosition
                    .Width = width

                    Reporting.RangeSolver.ReadLabelCaption(PanelObjects(VarNbr), LblInfo)
                    .Text = LblInfo.DecString
                    .Tag = PanelObjects(VarNbr).Tag
                    .ForeColor = Color.FromArgb(Reporting.GlobalSettings.CharacterWidths(LblInfo.ColorIndex))
                    .BackColor = Color.Transparent

                    If LblInfo.NbrDecs = -1 Then
                        CtlFontStyle = FontStyle.Bold
                    End If
                    .Font = New Font(.Font, CtlFontStyle)

                    .AutoSize = True
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(RadioButton1(VarNbr))

                    ' CheckedChanged fires on both check and uncheck, so a switch within a group
                    ' raises it on both buttons.
                    AddHandler .CheckedChanged, AddressOf RadioButtonClicked

                End With
            ' Watermark text field with a file-open button. Its handlers are the same six as cases
            ' 3/33 and 15.
            Case 32 '1 textbox and a button
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition, height, width)
                'textbox
                Textbox1(VarNbr) = New RenlevoControls.TextBoxWatermarkNC(PanelObjects(VarNbr).WaterMark)
                With Textbox1(VarNbr)
                    .Font = GetSearchTextBox().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + FullCtrlIndent
                    Else
                        .Left = ColPosition + SubColPosition
                    End If
                    .Height = CInt(Reporting.SpecialFunctions.Add(height, 24))
                    .Width = width
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .Visible = True

                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Textbox1(VarNbr))

                    AddHandler .TextChanged, AddressOf OnTextBoxLeave
                    AddHandler .DoubleClick, AddressOf OpenFileForTextBox
                    AddHandler .Enter, AddressOf OnTextBoxEnterSelect
                    AddHandler .Leave, AddressOf OnTextBoxLeft
                    AddHandler .MouseDown, AddressOf OnTextBoxPress
                    AddHandler .MouseUp, AddressOf OnTextBoxRelease

                End With

                'button
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + width + ColorIndent + FullCtrlIndent
                    Else
                        .Left = ColPosition + width + ColorIndent + SubColPosition
                    End If
                    .Width = 27
                    .Height = 26
                    .Visible = True
                    ' Tag 2114 marks this button for HandlePanelButtonClick, and it shows the
                    ' small file-open image.
                    .Tag = 2114
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.File_OpenSmall, 1, True)
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    AddHandler .Click, AddressOf HandlePanelButtonClick

                End With
            ' Swatch only, 36 × 19, with a tag default of 777.
            Case 34
                'tiny 6 block heading
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr - 20, ColPosition - 3, height, width)
                Picturebox1(VarNbr) = New RenlevoControls.PictureBoxNC
                With Picturebox1(VarNbr)
                    .Font = GetPictureBoxView().Font
                    If PanelObjects(VarNbr).Tag = "" Then
                        .Tag = 777 'color selection
                    Else
                        .Tag = PanelObjects(VarNbr).Tag
                    End If
                    .Left = ColPosition
                    .Height = 19
                    .Width = 36
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .BackColor = Color.Orange
                    Me.LayoutPanel1(rowNbr).Controls.Add(Picturebox1(VarNbr))

                    AddHandler .Click, AddressOf PictureBoxClicked

                End With
            ' Swatch only, 42 × 25, with the entry's tag.
            Case 35
                'small 6 block heading
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr - 20, ColPosition - 3, height, width)
                Picturebox1(VarNbr) = New RenlevoControls.PictureBoxNC
                With Picturebox1(VarNbr)
                    .Font = GetPictureBoxView().Font
                    .Tag = PanelObjects(VarNbr).Tag
                    .Left = ColPosition
                    .Height = 25
                    .Width = 42
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .BackColor = Color.Lavender
                    Me.LayoutPanel1(rowNbr).Controls.Add(Picturebox1(VarNbr))

                    AddHandler .Click, AddressOf PictureBoxClicked

                End With

            ' Heading line whose style depends on text found in Lbl.
            Case 36 'Latest heading
                'line heading underscored
                If InStr(Lbl, Reporting.StringTable.ReadString(290736)) <> 0 Then
                    HeadingPanel1(VarNbr) = New RenlevoControls.HeadingUnderline
                    With HeadingPanel1(VarNbr)
                        ' The underlined heading is 15 px wider than width and starts 5 px right
                        ' of the shifted column. Example: width 300 and ColPosition 40 give Width
                        ' 315 at Left 45.
                        .Width = width + HeadingIndent
                        .Left = ColPosition + 5
                        Reporting.RangeSolver.ReadLabelCaption(PanelObjects(VarNbr), LblInfo)
                        .LabelText = LblInfo.DecString
                        .LabelColor = Color.FromArgb(38, 89, 158)
                        ' LineColor is set after the heading joins its container.
                        Me.LayoutPanel1(rowNbr).Controls.Add(HeadingPanel1(VarNbr))
                        .LineColor = Color.FromArgb(134, 173, 226)
                    End With
                Else
                    HeadingPanel2(VarNbr) = New RenlevoControls.HeadingLine
                    With HeadingPanel2(VarNbr)
                        ' Lbl containing string-table entry 291290 turns the heading text blue.
                        ' Otherwise it is black.
                        If InStr(Lbl, Reporting.StringTable.ReadString(291290)) = 0 Then
                            .LabelColor = Color.Black
                        Else
                            .LabelColor = Color.FromArgb(51, 117, 206)
                        End If
                        .Width = width
                        .Left = ColPosition
                        Reporting.RangeSolver.ReadLabelCaption(PanelObjects(VarNbr), LblInfo)
                        .LabelText = LblInfo.DecString
                        .LineColor = Color.FromArgb(199, 217, 241)
                        ' DashStyle.Dot draws the rule as dots.
                        .LineStyle = System.Drawing.Drawing2D.DashStyle.Dot 'sets the line dashed

                        If LblInfo.NbrDecs = -1 Then
                            CtlFontStyle = FontStyle.Bold
                        End If
                        ' Bold comes from NbrDecs = -1, as for the checkboxes, and is applied to
                        ' LabelFont rather than Font.
                        .LabelFont = New Font(.LabelFont, CtlFontStyle)
                        Me.LayoutPanel1(rowNbr).Controls.Add(HeadingPanel2(VarNbr))
                    End With
                End If
            ' Creates nothing for code 37. Only PositionControl runs after the Select.
            Case 37

            ' Checkbox, swatch and random-colour button at one column.
            Case 38 'Checkbox to bump down to line below, line separator, and up/down
                Checkbox1(VarNbr) = New RenlevoControls.CheckBoxNC
                With Checkbox1(VarNbr)
                    .Font = GetAutoSaveCheckBox().Font
                    .Left = ColPosition + 6
                    .Height = 16
                    ' Set to 16 × 16, then AutoSize further down fits the checkbox to its caption.
                    .Width = 16

                    Reporting.RangeSolver.ReadLabelCaption(PanelObjects(VarNbr), LblInfo)
                    .Text = LblInfo.DecString
                    .Tag = PanelObjects(VarNbr).Tag
                    .ForeColor = Color.FromArgb(Reporting.GlobalSettings.CharacterWidths(LblInfo.ColorIndex))

                    If LblInfo.NbrDecs = -1 Then
                        CtlFontStyle = FontStyle.Bold
                    End If
                    .Font = New Font(.Font, CtlFontStyle)

                    .AutoSize = True
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Checkbox1(VarNbr))

                    AddHandler .CheckStateChanged, AddressOf CheckBoxClicked
                End With
                Picturebox1(VarNbr) = New RenlevoControls.PictureBoxNC
                With Picturebox1(VarNbr)
                    .Font = GetPictureBoxView().Font
                    .Tag = 777 'color selection small
                    .Left = ColPosition
                    .Height = 29
                    .Width = 29
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    .BackColor = Color.Cyan
                    Me.LayoutPanel1(rowNbr).Controls.Add(Picturebox1(VarNbr))

                    AddHandler .Click, AddressOf PictureBoxClicked

                End With
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    ' The only Top set in this method. It is derived from ColNbr. Example: ColNbr
                    ' 100 puts the button at Top 152.
                    .Top = ColNbr + 52
                    .Left = ColPosition + 4
                    .Width = 21
                    .Height = 21
                    .Visible = True
                    .Tag = 778 'random color
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 2
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    AddHandler .Click, AddressOf ButtonClicked

                End With
            ' Swatch sized from width and height, with its button at the right end.
            Case 39
                'tiny 6 block color heading with button to switch back
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr - 20, ColPosition - 3, height, width)
                Picturebox1(VarNbr) = New RenlevoControls.PictureBoxNC
                With Picturebox1(VarNbr)
                    If Me.PanelObjects(VarNbr).Tag = "" Then
                        .Tag = 777 'color selection large
                    Else
                        .Tag = PanelObjects(VarNbr).Tag
                    End If
                    .Left = ColPosition
                    .Height = height
                    ' The swatch leaves 25 px for the button. Example: width 100 gives a 75 px
                    ' swatch.
                    .Width = width - 25
                    .Visible = True
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .BackColor = Color.PaleGreen
                    Me.LayoutPanel1(rowNbr).Controls.Add(Picturebox1(VarNbr))

                    AddHandler .Click, AddressOf PictureBoxClicked

                End With
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    ' Example: width 100 puts the 21 px button at ColPosition + 78, ending 1 px
                    ' inside the given width.
                    .Left = ColPosition + width - 22
                    .Width = 21
                    .Height = 21
                    .Visible = True
                    .Tag = 778 'RandomColor
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    AddHandler .Click, AddressOf ButtonClicked

                End With
            ' Editable combo followed by a variable-select button.
            Case 43, 44 ' Picker with button on left and textbox -- 44 is from loading support, not controls

                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition, height, width)
                ' btnWidth stays 0, so the subtractions below leave the combo width equal to width
                ' and move the button Left by nothing.
                Dim btnWidth As Integer = 0


                Combobox1(VarNbr) = New RenlevoControls.ComboBoxNC()
                With Combobox1(VarNbr)
                    .Font = GetFilterComboBox().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + FullCtrlIndent
                    Else
                        .Left = ColPosition + SubColPosition
                    End If
                    .Height = height
                    .Width = width - btnWidth
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .Visible = True

                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Combobox1(VarNbr))

                    AddHandler .TextChanged, AddressOf ComboBoxChanged
                    AddHandler .DropDown, AddressOf ComboBoxEntered
                    AddHandler .DropDownClosed, AddressOf ComboBoxValidated

                End With

                Reporting.ChartHelpers.FillComboFromResource(Combobox1(VarNbr), PanelObjects(VarNbr).ComboList)

                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    If SubColPosition = 0 Then
                        ' Gap of 1 px instead of ColorIndent. Example: ColPosition 40 and width
                        ' 200 give Left 521 with no SubColPosition.
                        .Left = ColPosition + width + 1 + FullCtrlIndent - btnWidth
                    Else
                        .Left = ColPosition + width + 1 + SubColPosition - btnWidth
                    End If
                    .Width = 27
                    .Height = 26
                    .Visible = True
                    ' Both branches set Tag 2745, so codes 43 and 44 produce the same button.
                    If ButtonType = 43 Then
                        .Tag = 2745 'variable select with extra output sign
                    Else
                        .Tag = 2745 'no sign
                    End If
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent + 1
                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.Variable_Selection_Button, 1, True)
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))

                    AddHandler .Click, AddressOf HandlePanelButtonClick

                End With

            ' Editable combo with no companion button.
            Case 45 'picker and combobox for rvar, rxvar, rivar
                AddLabel(rowNbr, VarNbr, Lbl, ColNbr, ColPosition, height, width)
                'row variable

                Combobox1(VarNbr) = New RenlevoControls.ComboBoxNC()
                With Combobox1(VarNbr)
                    .Font = GetFilterComboBox().Font
                    If SubColPosition = 0 Then
                        .Left = ColPosition + FullCtrlIndent
                    Else
                        .Left = ColPosition + SubColPosition
                    End If
                    .Height = height
                    .Width = width
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    .Visible = True

                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                        .BackColor = SystemColors.Control
                    End If
                    Me.LayoutPanel1(rowNbr).Controls.Add(Combobox1(VarNbr))

                    AddHandler .TextChanged, AddressOf ComboBoxChanged
                    AddHandler .DropDown, AddressOf ComboBoxEntered
                    AddHandler .DropDownClosed, AddressOf ComboBoxValidated
                    ' The combo list is also stored in the form field _selectedColumn before
                    ' filling. A later code-45 entry replaces it.
                    _selectedColumn = PanelObjects(VarNbr).ComboList
                    Reporting.ChartHelpers.FillComboFromResource(Combobox1(VarNbr), _selectedColumn)

                End With

            ' Underlined heading with white text and a light grey rule. It starts 2 px right of
            ' the shifted column and is exactly width wide.
            Case 51 'underline
                HeadingPanel1(VarNbr) = New RenlevoControls.HeadingUnderline
                With HeadingPanel1(VarNbr)
                    .Width = width
                    .Left = ColPosition + 2
                    Reporting.RangeSolver.ReadLabelCaption(PanelObjects(VarNbr), LblInfo)
                    .LabelText = LblInfo.DecString
                    .LabelColor = Color.White
                    Me.LayoutPanel1(rowNbr).Controls.Add(HeadingPanel1(VarNbr))
                    .LineColor = Color.LightGray
                End With


            ' Plot buttons. Each code in this range gets a transparent button whose image comes
            ' from ButtonType and, for some codes, from PlotSubType. Codes 48, 49, 51 and 55 fall
            ' outside the range or are caught earlier, and 76 is not listed.
            Case 46 To 47, 50, 52 To 54, 56 To 75, 77 To 86, 94 To 96, 103 To 109
                Button1(VarNbr) = New RenlevoControls.ButtonNC
                With Button1(VarNbr)
                    .Font = GetRefreshButton().Font
                    .Left = ColPosition
                    .Width = width
                    .Height = height
                    .Visible = True
                    .Tag = PanelObjects(VarNbr).Tag
                    .TabIndex = PanelObjects(VarNbr).TabIndex * YIndent
                    ' Dock None keeps the explicit Left, Width and Height in effect.
                    .Dock = DockStyle.None
                    .BackColor = Color.Transparent
                    ' Each code in the outer range has a Case here. Where a nested Select has no
                    ' Case Else, a subtype it does not list leaves the button without an image.
                    Select Case ButtonType
                        Case 46
                            ' For code 46, unlisted subtypes fall back to the plain scatterplot
                            ' image, so this nested Select sets an image for every subtype.
                            Select Case PanelObjects(VarNbr).PlotSubType
                                Case 13
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_LinePlot_Multiple, 1, True)
                                Case 24
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_LagPlot, 1, True)
                                Case 22
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_BoxCox, 1, True)
                                Case 2, 4, 5, 27, 29
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Residuals, 1, True)
                                Case 1, 3, 6
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Residuals_NoLine, 1, True)
                                Case 34
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_ScatterGroupsWithLines, 1, True)
                                Case 35
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_ScatterTwoGroupsWithLines, 1, True)
                                Case 36
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_ScatterGroupsNoLine, 1, True)
                                Case Else
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Scatterplot, 1, True)
                            End Select
                        ' Code 54 is listed after 46, but Select Case picks by value, so the order
                        ' of these cases does not matter.
                        Case 54 'Scatterplot
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Scatterplot, 1, True)
                        Case 47 'histogram
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Histogram, 1, True)
                        Case 50 'GroupSequential
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential, 1, True)
                        Case 52 'scatter3d
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_3DScatter, 1, True)
                        Case 53 'Surface
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Surface, 1, True)
                        ' Codes 56 and 57 map subtypes 0 to 3 to bar, dot and line images. The
                        ' vertical or horizontal variant depends on the code.
                        Case 56 '3Dbar, vertical
                            Select Case PanelObjects(VarNbr).PlotSubType
                                Case 0 '3Dbar
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_3DBar, 1, True)
                                Case 2, 3 '3Dline
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_3DLine, 1, True)
                                Case 1 'vertical Dot
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_DotScatter_4, 1, True)
                            End Select
                        Case 57 '3D line horizontal
                            Select Case PanelObjects(VarNbr).PlotSubType
                                Case 0 '3Dbar
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_3DBar_2, 1, True)
                                Case 2, 3 '3Dline
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_3DLine_2, 1, True)
                                Case 1 'horizontal Dot
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_DotScatter_3, 1, True)
                            End Select
                        Case 58 'Deming Regression
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Deming_Reg, 1, True)
                        Case 59 'bland Altman
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Bland_Altman, 1, True)
                        Case 60 'probability plot
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_ProbPlot, 1, True)
                        Case 61 'boxplot
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_BoxPlot, 1, True)
                        Case 62 '2dBoxplot
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_BoxPlot_2, 1, True)
                        Case 63 '1d density
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Density, 1, True)
                        Case 64 '2d1d density
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Density_2, 1, True)
                        Case 65 ' scatter mult horizontal
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_DotScatter11, 1, True)
                        Case 66 ' scatter mult vertical
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_DotScatter_2, 1, True)
                        Case 67 '1d error bar
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_ErrorBar, 1, True)
                        Case 68 '2d1d error bar
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_ErrorBar_2, 1, True)
                        Case 103 ' means plot one factor
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_MeansPlot_OneFactor, 1, True)
                        Case 104 ' means plot two
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_MeansPlot_TwoFactors, 1, True)
                        Case 105 ' mc plot one factor
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_MCPlot_OneFactor, 1, True)
                        Case 106 ' mc plot two
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_MCPlot_TwoFactors, 1, True)
                        Case 107 ' hilo plot three
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_CIPlot, 1, True)
                        Case 69 ' Percentile 1d
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Percentile, 1, True)
                        Case 70 ' Percentile 2d
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Percentile_2, 1, True)
                        Case 71 'Flower Bar plot
                            ' Code 71 maps subtypes 0 to 3. Other subtypes get no image.
                            Select Case PanelObjects(VarNbr).PlotSubType
                                Case 0 'bar
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_BarChart, 1, True)
                                Case 2 'line
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_LinePlot, 1, True)
                                Case 3 'dual
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_LinePlotMultiColor, 1, True)
                                Case 1 'vertical Dot
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_DotScatter_4, 1, True)
                            End Select
                        Case 72 'horizontal Dot plot
                            Select Case PanelObjects(VarNbr).PlotSubType
                                Case 0  'bar
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_BarChart_2, 1, True)
                                Case 2 'mean plot
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_MeansPlot, 1, True)
                                Case 3 'dual
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_LinePlot_Multiple_MultiColor, 1, True)
                                Case 1 'horizontal Dot
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_DotScatter_3, 1, True)
                            End Select
                        Case 73 'Pareto
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Pareto, 1, True)
                        Case 74
                            ' The nine group-sequential images repeat by subtype. For 1 to 90,
                            ' image number is ((subtype − 1) Mod 9) + 1. Example: subtype 40 gives
                            ' 39 Mod 9 = 3, the fourth image (Eff_Fut), as 13 and 67 do. Subtype 0
                            ' or above 90 gets no image.
                            Select Case PanelObjects(VarNbr).PlotSubType
                                Case 1, 28
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_1_Efficacy, 1, True)
                                Case 2, 29
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_2_Efficacy2, 1, True)
                                Case 3, 30
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_3_Efficacy2Asym, 1, True)
                                Case 4, 31
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_4_Eff_Fut, 1, True)
                                Case 5, 32
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_5_Eff_Fut2, 1, True)
                                Case 6, 33
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_6_Eff_Fut2Asym, 1, True)
                                Case 7, 34
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_7_Futility, 1, True)
                                Case 8, 35
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_8_Futility2, 1, True)
                                Case 9, 36
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_9_Futility2Asym, 1, True)

                                Case 10, 37
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_1_Efficacy, 1, True)
                                Case 11, 38
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_2_Efficacy2, 1, True)
                                Case 12, 39
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_3_Efficacy2Asym, 1, True)
                                Case 13, 40
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_4_Eff_Fut, 1, True)
                                Case 14, 41
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_5_Eff_Fut2, 1, True)
                                Case 15, 42
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_6_Eff_Fut2Asym, 1, True)
                                Case 16, 43
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_7_Futility, 1, True)
                                Case 17, 44
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_8_Futility2, 1, True)
                                Case 18, 45
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_9_Futility2Asym, 1, True)

                                Case 19, 46
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_1_Efficacy, 1, True)
                                Case 20, 47
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_2_Efficacy2, 1, True)
                                Case 21, 48
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_3_Efficacy2Asym, 1, True)
                                Case 22, 49
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_4_Eff_Fut, 1, True)
                                Case 23, 50
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_5_Eff_Fut2, 1, True)
                                Case 24, 51
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_6_Eff_Fut2Asym, 1, True)
                                Case 25, 52
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_7_Futility, 1, True)
                                Case 26, 53
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_8_Futility2, 1, True)
                                Case 27, 54
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_9_Futility2Asym, 1, True)
                                ' From 55 on, each image takes four subtypes nine apart. Example:
                                ' 58, 67, 76 and 85 all select Eff_Fut.
                                Case 55, 64, 73, 82
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_1_Efficacy, 1, True)
                                Case 56, 65, 74, 83
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_2_Efficacy2, 1, True)
                                Case 57, 66, 75, 84
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_3_Efficacy2Asym, 1, True)
                                Case 58, 67, 76, 85
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_4_Eff_Fut, 1, True)
                                Case 59, 68, 77, 86
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_5_Eff_Fut2, 1, True)
                                Case 60, 69, 78, 87
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_6_Eff_Fut2Asym, 1, True)
                                Case 61, 70, 79, 88
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_7_Futility, 1, True)
                                Case 62, 71, 80, 89
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_8_Futility2, 1, True)
                                Case 63, 72, 81, 90
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_GroupSequential_9_Futility2Asym, 1, True)
                            End Select
                        Case 75
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_DoubleDendrogram, 1, True)
                        Case 77 ' Pie plot
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_PieChart, 1, True)
                        Case 78  'contour plot
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Contour, 1, True)
                        Case 79
                            ' Code 79 covers subtypes 0 to 30, with several subtypes sharing an
                            ' image (0, 4, 5, 11 and 14 give the survival image). Subtypes above
                            ' 30 get no image.
                            Select Case PanelObjects(VarNbr).PlotSubType
                                Case 0
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Survival, 1, True)
                                Case 1
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_CumHazard, 1, True)
                                Case 2
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_HazardRate, 1, True)
                                Case 3
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_CumIncidence, 1, True)
                                Case 4
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Survival, 1, True)
                                Case 11
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Survival, 1, True)
                                Case 12
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_CumHazard, 1, True)
                                Case 13
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_HazardRate, 1, True)
                                Case 5
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Survival, 1, True)
                                Case 6
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_CumHazard, 1, True)
                                Case 7
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Survival_Fit, 1, True)
                                Case 8
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Survival_Fit, 1, True)
                                Case 9
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_CumHazard_Fit, 1, True)
                                Case 10
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_HazardRate_Fit, 1, True)
                                Case 14
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Survival, 1, True)
                                Case 15
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_CumHazard, 1, True)
                                Case 16
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Survival_Fit, 1, True)
                                Case 17, 28
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_ROC, 1, True)
                                Case 29
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_PropCorrVsCutoff, 1, True)
                                Case 18
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_FunctionPlot, 1, True)
                                Case 19
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Autocorrelation, 1, True)
                                Case 20
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Forecast, 1, True)
                                Case 21
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_DataPlot, 1, True)
                                Case 22
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Spectrum, 1, True)
                                Case 23
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_CrossCorr, 1, True)
                                Case 24
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Forecast2, 1, True)
                                Case 25
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Decomp_Ratio, 1, True)
                                Case 26
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Forecast_Residual, 1, True)
                                Case 27
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Nondetects, 1, True)
                                Case 30
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_RunsPlot, 1, True)
                            End Select
                        Case 80 'Rose
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Rose, 1, True)
                        Case 81 'Histogram 1 col
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Histogram_1, 1, True)
                        Case 82 'Histogram 2 col
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Histogram_2, 1, True)
                        Case 83 'dendrogram
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Dendrogram, 1, True)
                        Case 84 'forest plot
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Forest, 1, True)
                        Case 85
                            ' Code 85 lists subtypes 0 to 5, 7 and 9 to 12. Subtypes 6, 8 and
                            ' those above 12 get no image.
                            Select Case PanelObjects(VarNbr).PlotSubType
                                Case 0
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Xbar, 1, True)
                                Case 1
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_EWMAXbar, 1, True)
                                Case 2
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_MovingAvgXbar, 1, True)
                                Case 3
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Cusum, 1, True)
                                Case 4
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Rchart, 1, True)
                                Case 5
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_EWMARchart, 1, True)
                                Case 9 To 12        'Attribute charts
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_AttributeChart, 1, True)
                                Case 7
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_LeveyJennings, 1, True)
                            End Select
                        Case 86 'Mosaic
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Mosaic, 1, True)
                        Case 94
                            ' The integer subtype is cast to Enums._PlotSubType. Only
                            ' MichaelisMenten has its own image, and every other value gets the
                            ' curve-fitting image.
                            Select Case CType(PanelObjects(VarNbr).PlotSubType, Enums._PlotSubType)
                                Case Enums._PlotSubType.MichaelisMenten
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Michaelis_Menten, 1, True)
                                Case Else
                                    .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_CurveFitting, 1, True)
                            End Select
                        Case 95
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_ComboPlot, 1, True)
                        Case 96
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_ComboPlot_2, 1, True)
                        Case 108 'violin 1 group
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Violin, 1, True)
                        Case 109 'violin 2 group
                            ' Codes 108 and 109 share the violin image.
                            .Image = Reporting.ImageFactory.GetImageKey(Reporting.ImageResources.PlotSetup_Violin, 1, True)

                    End Select
                    Dim tip As ToolTip = GetToolTip2()
                    Reporting.ToolTipHelper.ToolTips(tip, Button1(VarNbr), PanelObjects(VarNbr).LblCaption)
                    SetToolTip4(tip)
                    If PanelObjects(VarNbr).Disabled = 1 Then
                        .Enabled = False
                    End If
                    ' An exception while adding the button to its container is caught and dropped,
                    ' so execution continues to the handler attachment and PositionControl.
                    Try
                        Me.LayoutPanel1(rowNbr).Controls.Add(Button1(VarNbr))
                    Catch
                    End Try

                    ' The click handler is attached even when the add above failed.
                    AddHandler .Click, AddressOf OpenPlotFormOnClick

                End With
        End Select

        ' Runs after the Select for any ButtonType, matched or not, unless a step above throws. It
        ' receives the same type, entry index, ColNbr and Lbl, and works on the controls this call
        ' stored in the arrays.
        PositionControl(ButtonType, VarNbr, ColNbr, Lbl)

    End Sub

End Class
End Namespace
