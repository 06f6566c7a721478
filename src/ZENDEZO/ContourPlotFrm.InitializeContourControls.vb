' Loads the settings held in ContourPlot into this form's controls, one section at a time: contour
' lines and labels, data symbols, slices, span, sensitivity, gradient fill and its legend, titles,
' the main legend with its group, variable and symbol lists, axes, grids, background, extra lines,
' extra symbols, comment lines and data limits. Most values pass through the shared Bind* and
' SetTextBoxValue helpers, and each combo box's choice list is read from StringTable by a numeric
' id. Where a stored mode chooses between alternatives, the code checks the matching radio button
' and enables or disables the dependent panels and text boxes itself. List handlers are attached
' only while _initialized is false, and the routine ends with ApplyAxisScale and
' UpdateControlStates.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pushes model values into controls and attaches list handlers. It reads ContourPlot but
    ''' assigns no ContourPlot member itself. Because the handler wiring is guarded by _initialized,
    ''' the routine can run again to refresh the controls without attaching duplicate handlers.
    ''' </summary>
    Private Sub InitializeContourControls()

        'This routine sets up the form a first time.

        'Contour Lines
        BindCheckBox(CheckBox50, Button41, ContourPlot.ContourLines.Active)
        BindButton(Button41)

        'Contour Value Labels
        BindCheckBox(CheckBox51, Panel42, ContourPlot.ContourValLabs.Active)
        BindButton(Button49)
        BindButton(Button48)
        BindButton(Button47)
        Dim customFontItems As String = StringTable.ReadString(138365)
        ' Only element 0 of RefVals feeds these two combo boxes. Its CustomFont and CustomLabel
        ' values are passed as selected indexes, not as text.
        BindComboBoxIndex(ComboBox46, customFontItems, ContourPlot.ContourValLabs.RefVals(0).CustomFont)
        Dim customLabelItems As String = StringTable.ReadString(138394)
        BindComboBoxIndex(ComboBox44, customLabelItems, ContourPlot.ContourValLabs.RefVals(0).CustomLabel)

        'Data symbols
        BindCheckBox(CheckBox14, SplitButton, ContourPlot.ShowDataSymbol)
        ' SplitButton was passed to the ShowDataSymbol check box just above, and here it is bound
        ' to the symbol settings themselves.
        BindSymbolSplitButton(SplitButton, ContourPlot.DataSymbol)

        'X and Z slices
        BindSpinBox(SpinBox25, ContourPlot.PlotData.XSlices)
        BindSpinBox(SpinBox27, ContourPlot.PlotData.ZSlices)
        ' Automatic mode checks RadioButton22, enables the slice-count panel and locks TextBox24.
        ' Any other mode does the reverse, so the custom contour values loaded into TextBox24
        ' below can be edited only outside automatic mode.
        If ContourPlot.PlotData.ZSliceType = ContourRenderer.ZSliceMode.Automatic Then
            RadioButton22.Checked = True
            Panel26.Enabled = True
            TextBox24.Enabled = False
        Else
            RadioButton21.Checked = True
            Panel26.Enabled = False
            TextBox24.Enabled = True
        End If

        'Span
        SetTextBoxValue(0, TextBox30, ContourPlot.ZAxis.Ref.MinHold)
        SetTextBoxValue(0, TextBox28, ContourPlot.ZAxis.Ref.MaxHold)
        ' TextBox24 receives its value whether or not it was disabled above, so the stored custom
        ' values stay visible while automatic slicing is active.
        SetTextBoxValue(0, TextBox24, ContourPlot.CustomContourVals)

        'Sensitivity
        Dim gridPointItems As String = StringTable.ReadString(138465)
        Dim smoothItems As String = StringTable.ReadString(117720)
        ' ObsPerGridPt and SmoothFactor are converted with CStr because BindComboBoxText takes a
        ' string to select or display, unlike BindComboBoxIndex.
        BindComboBoxText(ComboBox39, gridPointItems, CStr(ContourPlot.ObsPerGridPt))
        BindComboBoxText(ComboBox37, smoothItems, CStr(ContourPlot.SmoothFactor))

        'Gradient
        BindCheckBox(CheckBoxNCSlot08, PanelNCSlot10, ContourPlot.ShowGradientFill)
        BindGradientSplitButton(SplitButtonSlot16, ContourPlot.GradientFill)
        BindSpinBox(SpinBoxNCSlot12, ContourPlot.GradientTransparency)
        BindSpinBox(SpinBoxNCSlot06, ContourPlot.GradientResolution)
        ' Range types 0 and 1 each check their own radio button and disable PanelNCSlot46. Any
        ' other value, for example 2, checks RadioButtonNCSlot38 and enables the panel so the
        ' custom minimum and maximum below can be edited.
        Select Case ContourPlot.GradientRangeType
            Case 0
                PanelNCSlot46.Enabled = False
                RadioButtonNCSlot44.Checked = True
            Case 1
                PanelNCSlot46.Enabled = False
                RadioButtonNCSlot42.Checked = True
            Case Else
                PanelNCSlot46.Enabled = True
                RadioButtonNCSlot38.Checked = True
        End Select
        ' The custom range bounds are always filled in, even when range type 0 or 1 has disabled
        ' their panel, so switching to the custom option shows the stored values.
        SetTextBoxValue(0, TextBoxNCSlot52, CStr(ContourPlot.GradientRangeCustomMin))
        SetTextBoxValue(0, TextBoxNCSlot48, CStr(ContourPlot.GradientRangeCustomMax))

        'Gradient Legend
        BindCheckBox(CheckBoxNCSlot22, PanelNCSlot74, ContourPlot.GradientLegend.ShowGradientLegend)

        'Frame
        BindCheckBox(CheckBoxNCSlot28, SplitButtonSlot24, ContourPlot.GradientLegend.ShowFrame)

        'Title
        BindCheckBox(CheckBoxNCSlot80, PanelNCSlot82, ContourPlot.GradientLegend.ShowTitle)

        'Labels
        BindCheckBox(CheckBoxNCSlot32, PanelNCSlot92, ContourPlot.GradientLegend.ShowLabels)
        Dim locationItems As String = StringTable.ReadString(138556)
        ' String id 138556 is read three times, once for each location combo box, so each combo
        ' box gets its own string variable with the same list.
        BindComboBoxIndex(ComboBoxNCSlot36, locationItems, ContourPlot.GradientLegend.Location)
        Dim orientationItems As String = StringTable.ReadString(138577)
        BindComboBoxIndex(ComboBoxNCSlot86, orientationItems, ContourPlot.GradientLegend.TitleOrientation)
        Dim titleLocationItems As String = StringTable.ReadString(138556)
        BindComboBoxIndex(ComboBox5, titleLocationItems, ContourPlot.GradientLegend.TitleLocation)
        Dim labelLocationItems As String = StringTable.ReadString(138556)
        BindComboBoxIndex(ComboBox6, labelLocationItems, ContourPlot.GradientLegend.LabelLocation)
        BindSpinBox(SpinBoxNCSlot76, ContourPlot.GradientLegend.Width)
        BindSpinBox(SpinBoxNCSlot64, ContourPlot.GradientLegend.LabelNumber)
        ' SplitButtonSlot24 was paired earlier with the gradient legend's ShowFrame check box, and
        ' here it receives the legend's line settings.
        BindLineGroupsSplitButton(SplitButtonSlot24, ContourPlot.GradientLegend.Line)
        Dim gradientTitleItems As String = StringTable.ReadString(138592)
        BindComboBoxText(ComboBoxNCSlot88, gradientTitleItems, ContourPlot.GradientLegend.Title.Text)

        BindButton(ButtonNCSlot90)
        BindButton(ButtonNCSlot30)
        SetTextBoxValue(0, TextBoxNCSlot70, ContourPlot.GradientLegend.LabelNumberMin)

        SetTextBoxValue(0, TextBoxNCSlot66, ContourPlot.GradientLegend.LabelNumberMax)
        SetTextBoxValue(0, TextBoxNCSlot60, ContourPlot.GradientLegend.LabelList)
        ' Label type 0 enables the panel holding the numeric label range and disables the explicit
        ' list box TextBoxNCSlot60. Any non-zero type checks RadioButtonNCSlot56 and reverses both
        ' states.
        Select Case ContourPlot.GradientLegend.LabelType
            Case 0
                PanelNCSlot62.Enabled = True
                RadioButtonNCSlot58.Checked = True
                TextBoxNCSlot60.Enabled = False
            Case Else
                PanelNCSlot62.Enabled = False
                RadioButtonNCSlot56.Checked = True

                TextBoxNCSlot60.Enabled = True

        End Select


        BindSpinBox(SpinBoxNCSlot98, ContourPlot.GradientLegend.MarginInside)
        BindSpinBox(SpinBoxNCSlot94, ContourPlot.GradientLegend.MarginOutside)
        BindSpinBox(SpinBox9, ContourPlot.GradientLegend.MarginTitle)
        BindSpinBox(SpinBox7, ContourPlot.GradientLegend.TitleRightMargin)
        BindSpinBox(SpinBox13, ContourPlot.GradientLegend.MarginTickLabels)
        BindSpinBox(SpinBox11, ContourPlot.GradientLegend.LabelRightMargin)
        BindButton(Button15)

        'Titles
        Dim title1Items As String = StringTable.ReadString(138631)
        Dim title2Items As String = StringTable.ReadString(138736)
        ' title3Items serves four combo boxes: Title1 and Title2 at indexes 3 and 1. The
        ' title1Items and title2Items lists serve only indexes 2 and 0.
        Dim title3Items As String = StringTable.ReadString(59350)
        ' Each title slot follows the same pattern: a check box paired with its panel, a text
        ' combo box, then two buttons. The indexes run 2, 3, 0, 1, not in order.
        BindCheckBox(CheckBox02, Panel9, ContourPlot.Labs.Title1(2).Active)
        BindComboBoxText(ComboBox04, title1Items, ContourPlot.Labs.Title1(2).Text)
        BindButton(Button02)
        BindButton(ButtonFour2)
        BindCheckBox(CheckBox03, Panel8, ContourPlot.Labs.Title2(2).Active)
        BindComboBoxText(ComboBox03, title2Items, ContourPlot.Labs.Title2(2).Text)
        BindButton(Button04)
        BindButton(ButtonSix)

        BindCheckBox(CheckBox05, Panel74, ContourPlot.Labs.Title1(3).Active)
        BindComboBoxText(ComboBox02, title3Items, ContourPlot.Labs.Title1(3).Text)
        BindButton(Button05)
        BindButton(ButtonFive)
        BindCheckBox(CheckBox04, Panel62, ContourPlot.Labs.Title2(3).Active)
        BindComboBoxText(ComboBox01, title3Items, ContourPlot.Labs.Title2(3).Text)
        BindButton(Button03)
        BindButton(ButtonThree)

        BindCheckBox(CheckBox3, Panel5, ContourPlot.Labs.Title1(0).Active)
        BindComboBoxText(ComboBox4, title1Items, ContourPlot.Labs.Title1(0).Text)
        BindButton(TitleButton11)
        BindButton(TitleButton10)
        BindCheckBox(CheckBox42, Panel4, ContourPlot.Labs.Title2(0).Active)
        BindComboBoxText(ComboBox3, title2Items, ContourPlot.Labs.Title2(0).Text)
        BindButton(Button9)
        BindButton(Button8)

        BindCheckBox(CheckBox1, Panel11, ContourPlot.Labs.Title1(1).Active)
        BindComboBoxText(ComboBox22, title3Items, ContourPlot.Labs.Title1(1).Text)
        BindButton(Button7)
        BindButton(Button6)
        BindCheckBox(CheckBox2, Panel10, ContourPlot.Labs.Title2(1).Active)
        BindComboBoxText(ComboBox12, title3Items, ContourPlot.Labs.Title2(1).Text)
        BindButton(Button5)
        BindButton(Button42)

        'Legend
        BindCheckBox(CheckBox01, ContourPlot.Legend.Active)
        Dim multiGroupItems As String = StringTable.ReadString(61312)
        ' ActiveOnlyIfMultiGroups is used as a list index, so its stored value must be a valid
        ' position in the list read from id 61312.
        BindComboBoxIndex(PaletteComboBox, multiGroupItems, ContourPlot.Legend.ActiveOnlyIfMultiGroups)
        LoadLegendPosition()
        ' Margin elements 0 through 3 each go to their own spin box. The pairing between the four
        ' spin boxes and the four sides is fixed here, so changing it means swapping the controls
        ' in these lines.
        BindSpinBox(SpinBox05, ContourPlot.Legend.Margin(0))
        BindSpinBox(SpinBox32, ContourPlot.Legend.Margin(1))
        BindSpinBox(SpinBox42, ContourPlot.Legend.Margin(2))
        BindSpinBox(SpinBox5, ContourPlot.Legend.Margin(3))
        BindSpinBox(SpinBox02, ContourPlot.Legend.ShiftV)
        BindSpinBox(SpinBox01, ContourPlot.Legend.ShiftH)

        BindCheckBox(LegendCheckBox04, LegendPanel01, ContourPlot.Legend.Label.Active)
        BindCheckBox(LegendCheckBox03, LegendPanel02, ContourPlot.Legend.Label2.Active)

        Dim legendLabelItems As String = StringTable.ReadString(138765)
        ' The same label list from id 138765 serves both legend label combo boxes.
        BindComboBoxText(FifthComboBoxNc, legendLabelItems, ContourPlot.Legend.Label.Text)
        BindComboBoxText(LegendComboBox05, legendLabelItems, ContourPlot.Legend.Label2.Text)
        BindButton(Button01)
        BindButton(LegendButton02)
        BindButton(ButtonNine)
        BindButton(LegendButton01)

        BindCheckBox(CheckBoxNc01, SplitButton012, ContourPlot.Legend.ShowFrame)
        BindLineGroupsSplitButton(SplitButton012, ContourPlot.Legend.Frame)
        BindCheckBox(CheckBoxNc02, PanelNc12, ContourPlot.Legend.ShowFill)
        BindFillSplitButton(SplitButton02, ContourPlot.Legend.Fill)
        BindSpinBox(SpinBoxNc03, ContourPlot.Legend.Transparency)

        Dim directionItems As String = StringTable.ReadString(61168)
        Dim columnItems As String = StringTable.ReadString(61201)
        ' directionItems is read before columnItems, but the column combo box is bound first; the
        ' order of these reads has no effect on the result.
        BindComboBoxIndex(LegendComboBox03, columnItems, ContourPlot.Legend.NumColumns)
        BindComboBoxIndex(LegendComboBox04, directionItems, ContourPlot.Legend.EntryDirection)

        'Margins
        BindSpinBox(SpinBox10, ContourPlot.Legend.MarginInside(0))
        BindSpinBox(LegendSpinBox9, ContourPlot.Legend.MarginInside(1))
        BindSpinBox(SpinBox8, ContourPlot.Legend.MarginInside(2))
        BindSpinBox(LegendSpinBox7, ContourPlot.Legend.MarginInside(3))
        BindSpinBox(SpinBox6, ContourPlot.Legend.MarginInsideBetweenColumns)
        BindSpinBox(LegendSpinBox02, ContourPlot.Legend.MarginInsideBetweenSymText)
        BindSpinBox(SpinBox06, ContourPlot.Legend.MarginBetweenRowSections)
        BindSpinBox(LegendSpinBox13, ContourPlot.Legend.SpacingAfter)
        BindSpinBox(SpinBox22, ContourPlot.Legend.SpacingBefore)
        'Vertical Spacing Type
        Dim spacingItems As String = StringTable.ReadString(60730)
        BindComboBoxIndex(ComboBox2, spacingItems, ContourPlot.Legend.VertSpacingType)

        BindButton(ButtonE)
        BindButton(ButtonD)
        ' Fills the legend entry list before the ShowGroups check box, which is paired with two
        ' controls, Panel72 and Panel03, through the three-control overload.
        FillLegendEntryList(0)
        BindCheckBox(CheckBox6, Panel72, Panel03, ContourPlot.Legend.ShowGroups)

        BindButton(ContourButton01)
        BindButton(ContourButton03)
        BindButton(ButtonFive2)
        Dim groupColorItems As String = StringTable.ReadString(138365)
        BindComboBoxIndex(ContourComboBox01, groupColorItems, ContourPlot.Legend.GLabColorSource)
        Dim lineDisplayItems As String = StringTable.ReadString(138830)
        ' Passing -1 loads the item list without choosing a stored index. The selection is then
        ' set from GLabLineDisplayType, whose stored codes do not match list positions.
        BindComboBoxIndex(ComboBox42, lineDisplayItems, -1)

        ' Codes map to list positions as 0→0, 3→1 and 4→2. For example, a stored 3 selects the
        ' second item and disables PanelThree2. Code 0 is the only one that enables PanelThree2.
        ' Any other code leaves both the selection and PanelThree2 as they were.
        Select Case ContourPlot.Legend.GLabLineDisplayType
            Case 0
                ComboBox42.SelectedIndex = 0
                PanelThree2.Enabled = True
            Case 3
                ComboBox42.SelectedIndex = 1
                PanelThree2.Enabled = False
            Case 4
                ComboBox42.SelectedIndex = 2
                PanelThree2.Enabled = False
        End Select

        BindSpinBox(ContourSpinBox01, ContourPlot.Legend.GroupLabels(0).Length)
        Dim widthSourceItems As String = StringTable.ReadString(138879)
        BindComboBoxIndex(ComboBox32, widthSourceItems, ContourPlot.Legend.GLabWidthSource)
        ' A width source of 0 disables PanelTwo2 and any other value enables it. The same rule
        ' applies to ContourPanel11 for the variable labels further down.
        If ContourPlot.Legend.GLabWidthSource = 0 Then
            PanelTwo2.Enabled = False
        Else
            PanelTwo2.Enabled = True
        End If
        BindSpinBox(SpinBoxOne, ContourPlot.Legend.GroupLabels(0).Width)

        ' AddHandler does not replace an earlier subscription: attaching twice would make each
        ' event run its handler twice. The _initialized check prevents that on repeat calls. Every
        ' checked list shares OnItemCheckChanged for ItemCheck.
        If Not _initialized Then
            AddHandler CheckedList03.SelectedIndexChanged, AddressOf LoadLegendGroupSettings
            AddHandler CheckedList03.ItemCheck, AddressOf OnItemCheckChanged
        End If
        ' The handlers are attached before the group list is populated, so any selection change
        ' made while populating reaches LoadLegendGroupSettings.
        PopulateGroupList(0)
        BindButton(ButtonC)
        BindButton(ButtonB)

        BindCheckBox(ContourCheckBox01, ContourTextBox01, ContourPlot.Legend.GroupLabels(1).CustomLabel)
        BindCheckBox(ContourCheckBox02, GroupButton13, ContourPlot.Legend.GroupLabels(1).CustomFont)
        BindCheckBox(ContourCheckBox03, ContourButton02, ContourPlot.Legend.GroupLabels(1).CustomLayout)
        BindCheckBox(CheckBoxOne, SpinBoxTwo, ContourPlot.Legend.GroupLabels(1).CustomWidth)
        BindCheckBox(CheckBoxTwo, SpinBoxThree, ContourPlot.Legend.GroupLabels(1).CustomLength)
        BindCheckBox(GroupCheckBox02, ContourPlot.Legend.GroupLabels(1).NewColumn)
        BindCheckBox(GroupCheckBox05, GroupSpinBox03, ContourPlot.Legend.GroupLabels(1).ShowVertSpace)
        BindCheckBox(GroupCheckBox08, Panel04, ContourPlot.Legend.GroupLabels(1).CustomTitle)

        ' The leading 1 passed to SetTextBoxValue here differs from the 0 used in the span and
        ' gradient sections. Text boxes that show GroupLabels, ValueLabels2 and SymbolLabels
        ' element 1 use 1.
        SetTextBoxValue(1, ContourTextBox01, ContourPlot.Legend.GroupLabels(1).TxT.Text)
        BindButton(GroupButton13)
        BindButton(ContourButton02)
        BindSpinBox(SpinBoxTwo, ContourPlot.Legend.GroupLabels(1).Width)
        BindSpinBox(SpinBoxThree, ContourPlot.Legend.GroupLabels(1).Length)
        BindSpinBox(GroupSpinBox03, ContourPlot.Legend.GroupLabels(1).VerticalSpace)
        SetTextBoxValue(1, TextBox01, ContourPlot.Legend.GroupLabels(1).Title.Text)

        BindButton(GroupButton04)
        BindButton(GroupButton03)

        'Legend Title
        BindCheckBox(CheckBoxThree2, PanelSix, PanelFour2, ContourPlot.Legend.TextLabels(0).Show)
        Dim legendTitleItems As String = StringTable.ReadString(138924)
        BindComboBoxText(ComboBoxNCSlot02, legendTitleItems, ContourPlot.Legend.TextLabels(0).TxT.Text)
        BindButton(ButtonSeven2)
        BindButton(ButtonSix2)
        Dim titleColorItems As String = StringTable.ReadString(138991)
        BindComboBoxIndex(ComboBoxThree, titleColorItems, ContourPlot.Legend.TLabColorSource)
        'Symbols
        Dim titleSquareItems As String = StringTable.ReadString(60753)
        Dim titleSymbolSizeItems As String = StringTable.ReadString(139036)
        ' The symbol size and square-display options are bound as list indexes. Their lists come
        ' from ids 139036 and 60753, which the symbol labels section reuses for the same options
        ' (139036 again, and 60919 for squares).
        BindComboBoxIndex(ComboBoxOne, titleSymbolSizeItems, ContourPlot.Legend.TLabUseActualSymSize)
        BindSpinBox(SpinBoxFour, ContourPlot.Legend.TextLabels(0).SymbolSize)
        BindComboBoxIndex(ComboBoxTwo, titleSquareItems, ContourPlot.Legend.TLabDisplayAsSquares)

        BindButton(ContourButton05)
        BindButton(ContourButton04)

        'Variables
        Dim variableColorItems As String = StringTable.ReadString(60469)
        BindComboBoxIndex(ContourComboBox02, variableColorItems, ContourPlot.Legend.VLabColorSource)

        BindComboBoxIndex(ComboBox1, widthSourceItems, ContourPlot.Legend.VLabWidthSource)
        If ContourPlot.Legend.VLabWidthSource = 0 Then
            ContourPanel11.Enabled = False
        Else
            ContourPanel11.Enabled = True
        End If

        BindSpinBox(ContourSpinBox04, ContourPlot.Legend.ValueLabels2(0).Width)
        BindSpinBox(ContourSpinBox05, ContourPlot.Legend.ValueLabels2(0).Length)
        If Not _initialized Then
            AddHandler CheckedList02.SelectedIndexChanged, AddressOf LoadVerticalLabelSettings
            AddHandler CheckedList02.ItemCheck, AddressOf OnItemCheckChanged
        End If

        ' PopulateLegendLabelList runs after the handlers are attached, so
        ' LoadVerticalLabelSettings can respond to selection changes it makes.
        PopulateLegendLabelList(0)

        ' ContourPanel09 starts disabled on every run. Nothing in this routine enables it again.
        ContourPanel09.Enabled = False
        SetTextBoxValue(1, TextBox1, ContourPlot.Legend.ValueLabels2(1).TxT.Text)
        BindCheckBox(ContourCheckBox07, ContourButton09, ContourPlot.Legend.ValueLabels2(1).CustomFont)
        BindCheckBox(ContourCheckBox06, ContourButton08, ContourPlot.Legend.ValueLabels2(1).CustomLayout)

        BindCheckBox(ContourCheckBox05, ContourSpinBox03, ContourPlot.Legend.ValueLabels2(1).CustomWidth)
        BindCheckBox(ContourCheckBox04, ContourSpinBox02, ContourPlot.Legend.ValueLabels2(1).CustomLength)

        ' CheckBox4 has no paired control: NewColumn is bound to the check box alone.
        BindCheckBox(CheckBox4, ContourPlot.Legend.ValueLabels2(1).NewColumn)

        BindCheckBox(VariableCheckBox06, VariableSpinBox04, ContourPlot.Legend.ValueLabels2(1).ShowVertSpace)

        BindCheckBox(VariableCheckBox09, Panel05, ContourPlot.Legend.ValueLabels2(1).CustomTitle)

        'Subset Label
        BindButton(ContourButton09)
        BindButton(ContourButton08)

        BindSpinBox(ContourSpinBox03, ContourPlot.Legend.ValueLabels2(1).Width)
        BindSpinBox(ContourSpinBox02, ContourPlot.Legend.ValueLabels2(1).Length)
        BindSpinBox(VariableSpinBox04, ContourPlot.Legend.ValueLabels2(1).VerticalSpace)

        SetTextBoxValue(1, TextBox02, ContourPlot.Legend.ValueLabels2(1).Title.Text)
        BindButton(VariableButton06)
        BindButton(VariableButton05)
        BindButton(ContourButton07)
        BindButton(ContourButton06)
        'Source
        Dim symbolColorItems As String = StringTable.ReadString(138991)
        ' The symbol color source uses the same list (id 138991) as the legend title's color
        ' source.
        BindComboBoxIndex(ContourComboBox03, symbolColorItems, ContourPlot.Legend.SLabColorSource)

        'Symbols
        Dim symbolSquareItems As String = StringTable.ReadString(60919)
        Dim symbolSizeItems As String = StringTable.ReadString(139036)
        BindComboBoxIndex(SymbolComboBox02, symbolSizeItems, ContourPlot.Legend.SLabUseActualSymSize)
        BindSpinBox(SymbolSpinBox01, ContourPlot.Legend.SymbolLabels(0).SymbolSize)
        BindComboBoxIndex(SymbolComboBox01, symbolSquareItems, ContourPlot.Legend.SLabDisplayAsSquares)
        If Not _initialized Then
            AddHandler CheckedList01.SelectedIndexChanged, AddressOf LoadSymbolLabelSettings
            AddHandler CheckedList01.ItemCheck, AddressOf OnItemCheckChanged
        End If

        ' PopulateRefSymbolList runs before SyncSymbolLabels, and Panel24 is then disabled without
        ' a condition. The subset controls below bind SymbolLabels element 1.
        PopulateRefSymbolList(0)
        SyncSymbolLabels()
        Panel24.Enabled = False

        'Subset Label
        SetTextBoxValue(1, TextBox2, ContourPlot.Legend.SymbolLabels(1).TxT.Text)
        BindCheckBox(SymbolCheckBox22, Button24, ContourPlot.Legend.SymbolLabels(1).CustomFont)
        BindCheckBox(SymbolCheckBox12, SymbolButton12, ContourPlot.Legend.SymbolLabels(1).CustomLayout)

        BindCheckBox(SymbolCheckBox01, Panel82, ContourPlot.Legend.SymbolLabels(1).CustomSize)

        BindCheckBox(CheckBox5, ContourPlot.Legend.SymbolLabels(1).NewColumn)

        BindCheckBox(SymbolCheckBox07, SymbolSpinBox05, ContourPlot.Legend.SymbolLabels(1).ShowVertSpace)

        BindCheckBox(SymbolCheckBox10, Panel06, ContourPlot.Legend.SymbolLabels(1).CustomTitle)

        BindButton(Button24)
        BindButton(SymbolButton12)
        ' SymbolSpinBox11 binds the SymbolSize of element 1, while SymbolSpinBox01 above binds the
        ' SymbolSize of element 0.
        BindSpinBox(SymbolSpinBox11, ContourPlot.Legend.SymbolLabels(1).SymbolSize)
        BindSpinBox(SymbolSpinBox05, ContourPlot.Legend.SymbolLabels(1).VerticalSpace)
        SetTextBoxValue(1, TextBox03, ContourPlot.Legend.SymbolLabels(1).Title.Text)
        BindButton(SymbolButton08)
        BindButton(SymbolButton07)

        'X and Y Axis
        Dim firstMinItems As String = StringTable.ReadString(59688)
        Dim firstMaxItems As String = StringTable.ReadString(59763)
        Dim secondMinItems As String = StringTable.ReadString(59688)
        Dim secondMaxItems As String = StringTable.ReadString(59763)
        BindComboBoxText(ComboBoxD, firstMinItems, ContourPlot.Axis(0).Ref.MinHold)
        BindComboBoxText(ComboBoxC, firstMaxItems, ContourPlot.Axis(0).Ref.MaxHold)
        ' Axis(0) and Axis(3) supply the min and max hold values, while the scale and log options
        ' below use Axis(0) and Axis(2).
        BindComboBoxText(ComboBoxB, secondMinItems, ContourPlot.Axis(3).Ref.MinHold)
        BindComboBoxText(ComboBoxA, secondMaxItems, ContourPlot.Axis(3).Ref.MaxHold)
        BindButton(Button33)
        BindButton(Button43)

        Dim scaleItems As String = StringTable.ReadString(59565)
        Dim logBaseItems As String = StringTable.ReadString(59586)
        Dim logFormatItems As String = StringTable.ReadString(59659)
        ' The stored Scale counts from 1 but combo positions count from 0, so 1 is subtracted. For
        ' example, Scale 2 selects list item 1. A stored Scale of 0 would give -1.
        BindComboBoxIndex(ComboBox43, scaleItems, ContourPlot.Axis(0).Scale - 1)
        BindComboBoxIndex(ComboBox13, scaleItems, ContourPlot.Axis(2).Scale - 1)
        BindComboBoxIndex(AxisComboBox5, logBaseItems, ContourPlot.Axis(0).LogBaseId)
        BindComboBoxIndex(ComboBox23, logBaseItems, ContourPlot.Axis(2).LogBaseId)
        BindComboBoxIndex(AxisComboBox6, logFormatItems, ContourPlot.Axis(0).LogFormat)
        BindComboBoxIndex(ComboBox33, logFormatItems, ContourPlot.Axis(2).LogFormat)

        'Axis labels
        BindCheckBox(CheckBox17, Panel01, ContourPlot.Axis(0).Label.Active)
        BindCheckBox(CheckBox16, PanelSix2, ContourPlot.Axis(1).Label.Active)
        BindCheckBox(CheckBoxEight, PanelThree, ContourPlot.Axis(2).Label.Active)
        BindCheckBox(CheckBox15, PanelFive2, ContourPlot.Axis(3).Label.Active)

        Dim axisLabelItems As String = StringTable.ReadString(139122)
        Dim otherAxisLabelItems As String = StringTable.ReadString(139133)
        ' otherAxisLabelItems serves axes 0 and 1, and axisLabelItems serves axes 2 and 3.
        BindComboBoxText(ComboBox05, otherAxisLabelItems, ContourPlot.Axis(0).Label.Text)
        BindComboBoxText(ComboBoxTwo2, otherAxisLabelItems, ContourPlot.Axis(1).Label.Text)
        BindComboBoxText(ComboBox06, axisLabelItems, ContourPlot.Axis(2).Label.Text)
        BindComboBoxText(ComboBoxOne2, axisLabelItems, ContourPlot.Axis(3).Label.Text)

        'Axis Label Custom Font
        BindButton(Button06)
        BindButton(ButtonThirteen)
        BindButton(Button07)
        BindButton(ButtonEleven)

        'Axis Label Custom Layout
        BindButton(ButtonTwo)
        BindButton(ButtonTwelve)
        BindButton(ButtonOne2)
        BindButton(ButtonTen)

        'Axis Line
        BindCheckBox(CheckBox19, Panel02, ContourPlot.Axis(0).Line.Active)
        BindCheckBox(CheckBox18, PanelSeven, ContourPlot.Axis(1).Line.Active)
        BindCheckBox(CheckBox27, Panel132, ContourPlot.Axis(2).Line.Active)
        BindCheckBox(CheckBox26, Panel12, ContourPlot.Axis(3).Line.Active)
        ' Each axis line split button is bound to the same Axis(n).Line whose Active flag was
        ' paired with a panel just above.
        BindLineGroupsSplitButton(SplitButtonOne, ContourPlot.Axis(0).Line)
        BindLineGroupsSplitButton(SplitButtonEleven, ContourPlot.Axis(1).Line)
        BindLineGroupsSplitButton(SplitButtonTwelve, ContourPlot.Axis(2).Line)
        BindLineGroupsSplitButton(SplitButtonTwo, ContourPlot.Axis(3).Line)

        Dim crossesItems As String = StringTable.ReadString(60012)
        ' CrossesAxis is bound as text, not as an index. The four combo boxes are bound in axis
        ' order 0, 1, 3, 2.
        BindComboBoxText(ComboBoxI, crossesItems, ContourPlot.Axis(0).CrossesAxis)
        BindComboBoxText(ComboBoxJ, crossesItems, ContourPlot.Axis(1).CrossesAxis)
        BindComboBoxText(ComboBoxL, crossesItems, ContourPlot.Axis(3).CrossesAxis)
        BindComboBoxText(ComboBoxK, crossesItems, ContourPlot.Axis(2).CrossesAxis)

        'Defining Points
        secondMinItems = StringTable.ReadString(59840)
        secondMaxItems = StringTable.ReadString(59925)
        BindComboBoxText(ComboBoxF, secondMinItems, ContourPlot.Axis(3).Ref.MinLineStr)
        BindComboBoxText(ComboBoxH, secondMinItems, ContourPlot.Axis(0).Ref.MinLineStr)

        BindComboBoxText(ComboBoxE, secondMaxItems, ContourPlot.Axis(3).Ref.MaxLineStr)
        BindComboBoxText(ComboBoxG, secondMaxItems, ContourPlot.Axis(0).Ref.MaxLineStr)

        'Major Ticks
        BindCheckBox(CheckBox21, Button10, ContourPlot.Axis(0).TickMajor.Active)
        BindCheckBox(CheckBox20, ButtonNineteen, ContourPlot.Axis(1).TickMajor.Active)
        BindCheckBox(CheckBoxFive, Button09, ContourPlot.Axis(2).TickMajor.Active)
        BindCheckBox(CheckBoxFour2, Button32, ContourPlot.Axis(3).TickMajor.Active)
        BindButton(Button10)
        BindButton(ButtonNineteen)
        BindButton(Button09)
        BindButton(Button32)
        BindButton(Button1)
        BindButton(Button2)

        'Defining Points
        BindCheckBox(CheckBox25, PanelOne, ContourPlot.Axis(0).Ref.Active)
        BindCheckBox(CheckBox24, PanelEight, ContourPlot.Axis(1).Ref.Active)
        BindCheckBox(CheckBoxThree, PanelNine, ContourPlot.Axis(2).Ref.Active)
        BindCheckBox(CheckBoxTwo2, PanelTwo, ContourPlot.Axis(3).Ref.Active)

        BindButton(Button12)
        BindButton(ButtonFifteen)
        BindButton(ButtonSeventeen)
        BindButton(Button13)
        BindButton(ButtonSeven)
        BindButton(ButtonFourteen)
        BindButton(ButtonSixteen)
        BindButton(ButtonEight)
        BindButton(ButtonOne)
        BindButton(ButtonTwo2)
        BindButton(ButtonThree2)
        BindButton(ButtonFour)


        'Minor Ticks
        BindCheckBox(CheckBox23, Button11, ContourPlot.Axis(0).TickMinor.Active)
        BindCheckBox(CheckBox22, ButtonEighteen, ContourPlot.Axis(1).TickMinor.Active)
        BindCheckBox(CheckBoxSeven, Button08, ContourPlot.Axis(2).TickMinor.Active)
        BindCheckBox(CheckBoxSix, Button23, ContourPlot.Axis(3).TickMinor.Active)

        BindButton(Button11)
        BindButton(ButtonEighteen)
        BindButton(Button08)
        BindButton(Button23)
        BindButton(Button52)
        BindButton(ButtonA)

        'Grid Major
        BindCheckBox(CheckBox10, SplitButtonSix, ContourPlot.Axis(0).GridMajor.Active)
        ' Axis(0) and Axis(3) carry the major and minor grid settings. GridLine1 and GridLine2, at
        ' indexes 0 and 1, supply four more grid lines, each with its own check box, panel and
        ' split button.
        BindCheckBox(CheckBox12, SplitButtonFive, ContourPlot.Axis(0).GridMinor.Active)

        BindCheckBox(CheckBox11, PanelNc01, ContourPlot.GridLine1(1).Active)
        BindCheckBox(CheckBox09, Panel16, ContourPlot.GridLine2(1).Active)

        BindCheckBox(CheckBox06, SplitButtonTen, ContourPlot.Axis(3).GridMajor.Active)
        BindCheckBox(CheckBox07, SplitButtonNine, ContourPlot.Axis(3).GridMinor.Active)

        BindCheckBox(CheckBox08, Panel15, ContourPlot.GridLine1(0).Active)
        BindCheckBox(CheckBox13, PanelNc02, ContourPlot.GridLine2(0).Active)


        BindLineGroupsSplitButton(SplitButtonSix, ContourPlot.Axis(0).GridMajor.Line)
        BindLineGroupsSplitButton(SplitButtonFive, ContourPlot.Axis(0).GridMinor.Line)
        BindLineGroupsSplitButton(SplitButtonFour, ContourPlot.GridLine1(1).Line)
        BindLineGroupsSplitButton(SplitButtonThree, ContourPlot.GridLine2(1).Line)
        BindLineGroupsSplitButton(SplitButtonTen, ContourPlot.Axis(3).GridMajor.Line)
        BindLineGroupsSplitButton(SplitButtonNine, ContourPlot.Axis(3).GridMinor.Line)
        BindLineGroupsSplitButton(SplitButtonEight, ContourPlot.GridLine1(0).Line)
        BindLineGroupsSplitButton(SplitButtonSeven, ContourPlot.GridLine2(0).Line)

        Dim gridLineItems As String = StringTable.ReadString(139144)
        ' All four grid line captions share one text list read from id 139144.
        BindComboBoxText(ComboBoxP, gridLineItems, ContourPlot.GridLine1(0).Txt)
        BindComboBoxText(ComboBoxM, gridLineItems, ContourPlot.GridLine2(0).Txt)
        BindComboBoxText(ComboBoxO, gridLineItems, ContourPlot.GridLine1(1).Txt)
        BindComboBoxText(ComboBoxN, gridLineItems, ContourPlot.GridLine2(1).Txt)

        'Background Fill
        BindCheckBox(LabelsCheckBox, FooterPanel, ContourPlot.PlotData.ShowBackgroundFill)

        BindFillSplitButton(SplitButton022, ContourPlot.PlotData.BackgroundFill)
        BindSpinBox(SpinBoxNc02, ContourPlot.PlotData.BackgroundTransparency)
        BindCheckBox(GridCheckBox, RunSplitButton, ContourPlot.PlotData.ShowBackgroundFrame)
        BindLineGroupsSplitButton(RunSplitButton, ContourPlot.PlotData.BackgroundFrame)

        'Interior Shaded
        BindCheckBox(SmoothCheckBox, LegendPanel, ContourPlot.PlotData.ShowInteriorFill)
        BindFillSplitButton(SplitButton01, ContourPlot.PlotData.InteriorFill)
        BindSpinBox(SpinBoxNc01, ContourPlot.PlotData.InteriorTransparency)
        BindSpinBox(SpinBox04, ContourPlot.PlotData.DataHeight)
        BindSpinBox(SpinBox03, ContourPlot.PlotData.DataWidth)
        ' Plot Margin elements are bound in the order 2, 3, 0, 1, each to a fixed spin box.
        BindSpinBox(SpinBox12, ContourPlot.PlotData.Margin(2))
        BindSpinBox(SpinBox23, ContourPlot.PlotData.Margin(3))
        BindSpinBox(SpinBox4, ContourPlot.PlotData.Margin(0))
        BindSpinBox(SpinBox33, ContourPlot.PlotData.Margin(1))
        BindButton(ButtonJ)
        BindButton(ButtonI)
        BindButton(ButtonL)
        BindButton(ButtonK)

        FillOrderListBox(0)
        'Set up some status event handlers
        If Not _initialized Then
            AddHandler CheckedList04.SelectedIndexChanged, AddressOf LoadLineSettings
            AddHandler CheckedList05.SelectedIndexChanged, AddressOf LoadReferenceSymbolSettings
            AddHandler CheckedList06.SelectedIndexChanged, AddressOf LoadCommentSettings

            AddHandler CheckedList04.ItemCheck, AddressOf OnItemCheckChanged
            AddHandler CheckedList05.ItemCheck, AddressOf OnItemCheckChanged
            AddHandler CheckedList06.ItemCheck, AddressOf OnItemCheckChanged
        End If
        ' BuildExtraLines receives the extra-line count, the line array, the add-ends setting and
        ' all four grid lines. It runs after those grid lines are bound, and RebuildVerticalLabels
        ' follows it.
        PlotFormFactory.BuildExtraLines(ContourPlot.NumExtraLines, ContourPlot.ExtraLines, ContourPlot.ExtraLineAddEnds, ContourPlot.GridLine1(0), ContourPlot.GridLine2(0), ContourPlot.GridLine1(1), ContourPlot.GridLine2(1))
        RebuildVerticalLabels()

        'Extra Line
        BindButton(Button22)
        BindButton(ButtonF)

        BindLineGroupsSplitButton(SplitButton1, ContourPlot.Line(1).Line)

        'Put empty stuff in the extra line cells
        SetTextBoxValue(0, TextBox4, "")
        SetTextBoxValue(0, TextBox22, "")
        SetTextBoxValue(0, TextBox3, "")
        SetTextBoxValue(0, TextBox12, "")
        PopulateLineList(0)

        'Extra symbols
        Dim refSymbols As LegendStructures.SymbolRefStructure() = ContourPlot.ExtraSymbols.Ref
        Dim refIndex As Integer = 1
        BindButton(Button53)
        BindButton(ButtonG)

        ' ContourSplitButton01 shows Group(1) of the extra symbols, which matches the element 1
        ' used for the location text boxes.
        BindSymbolSplitButton(ContourSplitButton01, ContourPlot.ExtraSymbols.Group(1))
        SetTextBoxValue(0, TextBox9, refSymbols(refIndex).LocationX)
        SetTextBoxValue(0, TextBox8, refSymbols(refIndex).LocationY)
        PopulateSymbolGroupList(0)

        'Text lines
        Dim commentLines As LegendStructures.TextLineStructure() = ContourPlot.Labs.Comments
        ' As with the symbols, comment element 1 is shown. Comments must therefore hold at least
        ' two entries.
        Dim commentIndex As Integer = 1

        BindButton(Button3)
        BindButton(ButtonH)

        BindButton(Button4)

        'Put in the correct comment lines
        SetTextBoxValue(0, TextBox5, commentLines(commentIndex).Text)
        ' LayType picks which layout's values are shown from the per-layout arrays. For example,
        ' if LayType is 2, TextBox7 shows LocationV(2), and the rotation and shift spin boxes show
        ' element 2 as well.
        SetTextBoxValue(0, TextBox7, commentLines(commentIndex).LocationV(commentLines(commentIndex).LayType))
        SetTextBoxValue(0, TextBox6, commentLines(commentIndex).LocationH(commentLines(commentIndex).LayType))
        BindSpinBox(SpinBox1, commentLines(commentIndex).Rotation(commentLines(commentIndex).LayType))
        BindSpinBox(SpinBox2, commentLines(commentIndex).ShiftV(commentLines(commentIndex).LayType))
        BindSpinBox(SpinBox3, commentLines(commentIndex).ShiftH(commentLines(commentIndex).LayType))
        PopulateCommentList(0)

        'extra line screen stuff
        BindSpinBox(SpinBox, ContourPlot.DataLimits.NumPoints)
        Dim rangeItems As String = StringTable.ReadString(139201)
        BindComboBoxText(ComboBoxR, rangeItems, CStr(ContourPlot.DataLimits.XMin))
        BindComboBoxText(ComboBoxQ, rangeItems, CStr(ContourPlot.DataLimits.XMax))
        BindComboBoxText(LevelComboBox, rangeItems, CStr(ContourPlot.DataLimits.YMin))
        BindComboBoxText(UnitComboBox, rangeItems, CStr(ContourPlot.DataLimits.YMax))
        BindComboBoxText(ComboBoxFive, rangeItems, CStr(ContourPlot.DataLimits.ZMin))
        BindComboBoxText(ComboBoxFour, rangeItems, CStr(ContourPlot.DataLimits.ZMax))
        ' The three integers-only flags are bound to check boxes that have no paired control.
        BindCheckBox(CheckBoxA, ContourPlot.DataLimits.XIntsOnly)
        BindCheckBox(CheckBoxB, ContourPlot.DataLimits.YIntsOnly)
        BindCheckBox(CheckBoxFour, ContourPlot.DataLimits.ZIntsOnly)

        BindButton(ExportButton)

        ' The collapse helper receives True only when PlotWidth is 1. The button image is the
        ' expand image only for PlotWidth 0; any other value, including 1, shows the collapse
        ' image.
        ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 1, HelpButton, CurvedPanel, AxisPanel, MainSplitContainer)
        Select Case GlobalSettings.PlotWidth
            Case 0
                HelpButton.Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1, True)
            Case Else
                HelpButton.Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1, True)
        End Select

        ' Axis scales 0 and 1 are applied and control states updated only after every value above
        ' is loaded. Running them earlier would act on values not yet loaded.
        ApplyAxisScale(0)
        ApplyAxisScale(1)
        UpdateControlStates()

    End Sub

End Class
End Namespace
