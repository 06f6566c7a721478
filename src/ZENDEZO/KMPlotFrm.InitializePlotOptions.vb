' Fills the plot-options form from the current Plot object in one pass. Each section binds check
' boxes, combo boxes, spin boxes, split buttons and option buttons to the matching Plot setting
' through the Bind helpers. Caption and item lists for these controls are read from StringTable.
' Feature flags on Plot (Has1Group, HasRefLines, HasAtRiskTable, HasLegend and the symbol flags)
' decide which sections run, and the multi-group and single-group plot-line blocks never both run.
' Event handlers for the checked lists and one radio button are attached only while _isLoaded is
' false, so a second call does not add them again. The method ends by applying the axis scales and
' refreshing the axis controls after every axis combo has been bound.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Every section reads Plot directly, so Plot must be set before this runs. The sections run top
   ''' to bottom. The final axis steps come last so they run after all axis combos have been bound.
   ''' </summary>
   Private Sub InitializePlotOptions()
      ' These locals hold item or caption lists read from StringTable on each call and passed to
      ' the combo binds. Several are reused by more than one combo; for example,
      ' legendWidthSourceItems serves three legend combos. A variable assigned only inside a
      ' skipped branch keeps its default of Nothing.
      Dim titleUnits, scaleItems, logBaseItems, logFormatItems, horizontalCrossesItems, verticalCrossesItems As String
      Dim firstGridUnits, secondGridUnits, extentUnits, axis3MaxText, axis3MinText, axis0MaxText, axis0MinText As String
      Dim refValsUnits, atRiskLabelUnits, prefixUnits, atRiskColorItems, tableContentsItems, widthSourceItems As String
      Dim actualSizeItems, atRiskSpacingItems, lineLabelItems, multiGroupItems, lineSymItems As String
      Dim legendLabelUnits, legendColorItems, legendTextColorItems, legendWidthSourceItems, symbolColorItems As String
      Dim symbolSizeItems, legendActualSizeItems, legendSpacingItems, lineDisplayItems, symbolTypeItems As String
      Dim squareItems, labelOrderItems, entryDirectionItems, columnItems, legendMultiGroupItems, legendLineSymItems As String

      '==============================================================================
      '====================Plot Lines and Confidence Limits==========================
      '==============================================================================
      If Not Plot.Has1Group Then

         '     ===================Plot Line============================
         HeadingUnderline01.LabelText = _textD & StringTable.ReadString(221614)
         ' This is the multi-group branch. The single-group block further down runs only when
         ' Has1Group is true, so exactly one of the two control sets is bound on each call. The
         ' caption joins a prefix field with the same StringTable entry the heading above uses.
         CheckBoxTwo.Text = _textF & StringTable.ReadString(221614)
         ' BindCheckBox takes the check box, then zero to three companion controls, then the Plot
         ' setting it reflects. PlotLines(1) is the line bound without any count check, so it is
         ' present whenever this branch runs.
         BindCheckBox(CheckBoxTwo, ButtonNC01, Plot.PlotLines(1).PlotLine.Active)
         BindButton(ButtonNC01)

         '     ===================CL Lines========================
         BindCheckBox(CheckBoxThree, ButtonNC04, Plot.PlotLines(1).CLLine.Active)
         BindButton(ButtonNC04)

         '     ===============Plot Shade Lines===================
         BindCheckBox(CheckBoxOne, Button062, PlotLineShadeDirectionCombo, Plot.PlotLines(1).PlotLineShade.Active)
         BindButton(Button062)
         ' The fill-direction combo uses the same StringTable entry as the second line's shade
         ' combo and the single-group shade combo. All three therefore share one item order, so a
         ' stored FillDirection selects the same item in each.
         BindComboBoxIndex(PlotLineShadeDirectionCombo, StringTable.ReadString(61444), Plot.PlotLines(1).PlotLineShade.FillDirection)

         '     ================CL Shade========================
         BindCheckBox(CheckBox08, Button07, Plot.PlotLines(1).CLShade.Active)
         BindButton(Button07)

         ' The second plot line's controls are bound only when more than one line is displayed.
         ' With a single line, PlotLines(2) is not read here, and CheckBox32, Button103 and the
         ' other second-line controls keep whatever state they already had.
         If Plot.NumPlotLinesDisplayed > 1 Then
            Underline3.LabelText = _secondaryWrapperMarkup & StringTable.ReadString(221614)
            CheckBox32.Text = _textG & StringTable.ReadString(221614)
            BindCheckBox(CheckBox32, Button103, Plot.PlotLines(2).PlotLine.Active)
            BindButton(Button103)

            '     ===============CL Lines>=2===================
            BindCheckBox(CheckBox43, Button93, Plot.PlotLines(2).CLLine.Active)
            BindButton(Button93)

            '     ===============Plot Line Shade Lines>=2===================
            BindCheckBox(CheckBox110, Button74, ComboBox35, Plot.PlotLines(2).PlotLineShade.Active)
            BindButton(Button74)
            BindComboBoxIndex(ComboBox35, StringTable.ReadString(61444), Plot.PlotLines(2).PlotLineShade.FillDirection)

            '     ===============PlotLine CL Shade Lines>=2===================
            BindCheckBox(PlotLine2CLShadeCheck, Button8, Plot.PlotLines(2).CLShade.Active)
            BindButton(Button8)
         End If

         '==============================================================================
         '=========================Censor and Plot Symbols==============================
         '==============================================================================
         If Plot.HasCensorSyms Then
            ' Censor tick and censor symbol controls are bound only when the plot carries censor
            ' symbols. Otherwise these controls are left untouched, including the shift spin
            ' inside the same block.
            BindCheckBox(CheckBoxNC01, Button1, Plot.CensorTick.Active)
            BindButton(Button1)
            BindCheckBox(CheckBox16, Panel09, Plot.CensorSymbols.ShowSymbols)
            BindButton(Button102)

            '         Censor Symbol Shift
            BindSpinBox(SpinBox123, Plot.CensorSymShift)
         End If

         If Plot.HasDataSyms Then
            BindCheckBox(CheckBox2, Panel022, Plot.DataSymbols.ShowSymbols)

            ' For the Background, ConfidenceBand and MainFill data kinds, the data-symbol check
            ' box gets a different caption and Tag 919. Every other kind keeps the check box's
            ' existing caption and Tag.
            Select Case Plot.DataType
               Case KMPlotFileModule.DataKind.Background, KMPlotFileModule.DataKind.ConfidenceBand, KMPlotFileModule.DataKind.MainFill
                  CheckBox2.Text = StringTable.ReadString(221625)
                  CheckBox2.Tag = 919
            End Select

            '         Data Symbol Shift
            BindSpinBox(SpinBox142, Plot.DataSymShift)
            BindButton(Button03)
         End If

         ' In this branch the single reference line uses CheckBox54 and SplitButton12. The
         ' single-group branch binds the same RefLineSingle settings to CheckBoxSlot07 and
         ' SplitButtonSlot05 instead.
         If Plot.HasRefLineSingle Then
            BindCheckBox(CheckBox54, SplitButton12, Plot.RefLineSingle.Active)
            BindLineGroupsButton(SplitButton12, Plot.RefLineSingle.Line)
         End If
      End If

      '==============================================================================
      '=========================Ref Lines============================================
      '==============================================================================
      If Plot.HasRefLines Then

         ' AddHandler appends a delegate each time it runs, so without the _isLoaded guard a
         ' repeat call would make each event run its handler twice. Every ItemCheck event wired in
         ' this method goes to the one OnLegendItemCheck handler.
         If Not _isLoaded Then
            AddHandler CheckedListBox31.SelectedIndexChanged, AddressOf YRefValSelected
            AddHandler CheckedListBox40.SelectedIndexChanged, AddressOf XRefValSelected
            AddHandler CheckedListBox31.ItemCheck, AddressOf OnLegendItemCheck
            AddHandler CheckedListBox40.ItemCheck, AddressOf OnLegendItemCheck
         End If

         ' Captions and the horizontal ref-value item list depend on DataType. If DataType is none
         ' of these four kinds, the captions keep their previous text and refValsUnits is still
         ' Nothing when it reaches BindComboBoxText.
         Select Case Plot.DataType
            Case KMPlotFileModule.DataKind.Empty
               Underline2.LabelText = StringTable.ReadString(210446)
               CheckBox182.Text = StringTable.ReadString(210583)
               CheckBox17.Text = StringTable.ReadString(221670)
               refValsUnits = StringTable.ReadString(221755)
            ' Frame, Grid and ConfidenceBand all use the same ref-value list entry. Frame and Grid
            ' also share the vertical check box caption, while ConfidenceBand uses its own.
            Case KMPlotFileModule.DataKind.Frame
               Underline2.LabelText = StringTable.ReadString(221909)
               CheckBox182.Text = StringTable.ReadString(221994)
               CheckBox17.Text = StringTable.ReadString(222091)
               refValsUnits = StringTable.ReadString(222174)
            Case KMPlotFileModule.DataKind.Grid
               Underline2.LabelText = StringTable.ReadString(222336)
               CheckBox182.Text = StringTable.ReadString(222431)
               CheckBox17.Text = StringTable.ReadString(222091)
               refValsUnits = StringTable.ReadString(222174)
               ' For Grid and ConfidenceBand, ButtonNC03 is placed a scaled 10-unit gap past
               ' CheckBox182's right edge, so it follows the new caption's width. ButtonNC02 then
               ' copies that Left, which keeps both option buttons in one column.
               ButtonNC03.Left = CheckBox182.Right + ImageFactory.ScaleSize(10)
               ButtonNC02.Left = ButtonNC03.Left
            Case KMPlotFileModule.DataKind.ConfidenceBand
               Underline2.LabelText = StringTable.ReadString(222530)
               CheckBox182.Text = StringTable.ReadString(222627)
               Underline1.LabelText = StringTable.ReadString(222728)
               CheckBox17.Text = StringTable.ReadString(222789)
               ' Only the ConfidenceBand case also relabels Underline1 and tags CheckBox17 with
               ' 920.
               CheckBox17.Tag = 920
               refValsUnits = StringTable.ReadString(222174)
               ButtonNC03.Left = CheckBox182.Right + ImageFactory.ScaleSize(10)
               ButtonNC02.Left = ButtonNC03.Left
         End Select

         '     Horizontal ref vals
         BindCheckBox(CheckBox182, Panel03, ButtonNC03, Plot.YRefValsLine.Active)
         ' The item list here is the one chosen by the DataType switch above, so that switch has
         ' to run before this bind.
         BindComboBoxText(ComboBox242, refValsUnits, Plot.YRefValsLine.Txt)
         BindButton(ButtonNC03)

         '   Report RefVals Label Active
         BindCheckBox(CheckBox222, Panel15, Plot.YRefValsLabs.Active)
         BindButton(Button172)
         BindButton(Button16)
         BindButton(Button62)

         '   Report RefVals Custom Labels
         PopulateRefValueList(CheckedListBox31, Plot.YRefValsLabs)
         ' PopulateRefValueList fills the horizontal list before these binds. The per-value custom
         ' label, font and layout controls start on RefVals(1), and each check box is paired with
         ' the control it governs.
         BindCheckBox(CheckBox28, TextBox27, Plot.YRefValsLabs.RefVals(1).CustomLabel)
         BindCheckBox(CheckBox30, Button26, Plot.YRefValsLabs.RefVals(1).CustomFont)
         BindCheckBox(CheckBox29, Button322, Plot.YRefValsLabs.RefVals(1).CustomLayout)
         ' The text box receives RefVals(1)'s label text only after the custom-label check box has
         ' been bound.
         SetTextBoxValue(1, TextBox27, Plot.YRefValsLabs.RefVals(1).RefValTxt.Text)
         BindButton(Button26)
         BindButton(Button322)

         '     Vertical ref vals
         BindCheckBox(CheckBox17, Panel02, ButtonNC02, Plot.XRefValsLine.Active)
         ' Unlike the horizontal combo, whose list varies with DataType, the vertical ref-value
         ' combo always uses one fixed StringTable list.
         BindComboBoxText(ComboBox23, StringTable.ReadString(222862), Plot.XRefValsLine.Txt)
         BindButton(ButtonNC02)

         '   Report RefVals Label Active
         BindCheckBox(CheckBox18, XRefLabelsPanel, Plot.XRefValsLabs.Active)
         BindButton(Button21)
         BindButton(Button20)
         BindButton(Button52)

         '   Report RefVals Custom Labels
         PopulateRefValueList(CheckedListBox40, Plot.XRefValsLabs)
         ' The vertical per-value controls mirror the horizontal ones and also start on
         ' RefVals(1), after PopulateRefValueList has filled CheckedListBox40.
         BindCheckBox(CheckBox37, TextBox36, Plot.XRefValsLabs.RefVals(1).CustomLabel)
         BindCheckBox(CheckBox39, Button35, Plot.XRefValsLabs.RefVals(1).CustomFont)
         BindCheckBox(CheckBox38, Button34, Plot.XRefValsLabs.RefVals(1).CustomLayout)
         SetTextBoxValue(1, TextBox36, Plot.XRefValsLabs.RefVals(1).RefValTxt.Text)
         BindButton(Button35)
         BindButton(Button34)
      End If

      '==============================================================================
      '=========================Ref Lines, Legends and Symbols for 1 group============
      '==============================================================================
      If Plot.Has1Group Then
         ' This is the single-group branch. It binds PlotLines(1) to a separate set of controls
         ' that use split buttons in place of option buttons.
         Underline5.LabelText = _textD & StringTable.ReadString(221614)
         CheckBox103.Text = _textF & StringTable.ReadString(221614)
         BindCheckBox(CheckBox103, SplitButton4, Plot.PlotLines(1).PlotLine.Active)
         BindLineGroupsButton(SplitButton4, Plot.PlotLines(1).PlotLine.Line)

         ' Without a main-line fill, SplitButton4 moves a scaled 10-unit gap past CheckBox103's
         ' right edge; with a fill, it keeps its current place. Either way, SplitButton22 and
         ' SplitButtonSlot05 then copy its Left, so the symbol and reference-line buttons stay in
         ' one column with it.
         If Not Plot.HasMainLineFill Then
            SplitButton4.Left = CheckBox103.Right + ImageFactory.ScaleSize(10)
         End If
         SplitButton22.Left = SplitButton4.Left
         SplitButtonSlot05.Left = SplitButton4.Left

         '     Legend and PlotLine Shade Lines
         If Plot.HasMainLineFill Then
            BindCheckBox(CheckBox92, MainLineShadePanel, Plot.PlotLines(1).PlotLineShade.Active)
            ' Fill and transparency here read Group(0) of the shade, while the data-symbol button
            ' below reads Group(1) of DataSymbols.
            BindFillSplitButton(SplitButton3, Plot.PlotLines(1).PlotLineShade.Group(0).Fill)
            BindSpinBox(MainLineShadeTransparencySpin, Plot.PlotLines(1).PlotLineShade.Group(0).Transparency)
            BindComboBoxIndex(MainLineShadeDirectionCombo, StringTable.ReadString(61444), Plot.PlotLines(1).PlotLineShade.FillDirection)
         End If

         ' Confidence-limit line and shade controls are bound only when the plot has a main
         ' confidence interval.
         If Plot.HasMainCI Then
            BindCheckBox(CheckBox73, SplitButton6, Plot.PlotLines(1).CLLine.Active)
            BindLineGroupsButton(SplitButton6, Plot.PlotLines(1).CLLine.Line)
            BindCheckBox(CheckBox82, PanelSlot03, Plot.PlotLines(1).CLShade.Active)
            BindFillSplitButton(SplitButton5, Plot.PlotLines(1).CLShade.Group(0).Fill)
            BindSpinBox(MainCLShadeTransparencySpin, Plot.PlotLines(1).CLShade.Group(0).Transparency)
         End If

         '     Data Symbols for 1 group
         If Plot.HasDataSyms Then
            BindCheckBox(CheckBox6, SplitButton22, Plot.DataSymbols.ShowSymbols)
            BindSymbolButton(SplitButton22, Plot.DataSymbols.Group(1))
         End If

         '     Ref Line for 1 group
         If Plot.HasRefLineSingle Then
            ' The caption comes from Plot.RefLineSingleTitle rather than StringTable, so it
            ' follows the plot's own data.
            CheckBoxSlot07.Text = Plot.RefLineSingleTitle
            BindCheckBox(CheckBoxSlot07, SplitButtonSlot05, Plot.RefLineSingle.Active)
            BindLineGroupsButton(SplitButtonSlot05, Plot.RefLineSingle.Line)
         End If
      End If

      '==============================================================================
      '=========================At Risk Table========================================
      '==============================================================================
      If Plot.HasAtRiskTable Then
         ' The whole at-risk section runs only when HasAtRiskTable is true. If it is false, none
         ' of these controls are bound and none of the at-risk list handlers are attached.
         BindCheckBox(CheckBox3, Plot.AtRiskTable.Table.Active)
         BindButton(ButtonSlot53)

         tableContentsItems = StringTable.ReadString(222961)
         BindComboBoxIndex(ComboBoxSlot22, tableContentsItems, Plot.AtRiskTable.TableContents)

         '       Plot Region Margins for At Risk Table
         BindSpinBox(AtRiskMarginLeftSpin, Plot.AtRiskTable.Table.Margin(0))
         ' Going by the spin names, Margin index 0 is left, 1 is right and 3 is top, which leaves
         ' 2 for the bottom. The legend margins and plot-region margins further down use the same
         ' index order.
         BindSpinBox(AtRiskMarginRightSpin, Plot.AtRiskTable.Table.Margin(1))
         BindSpinBox(SpinBox32, Plot.AtRiskTable.Table.Margin(2))
         BindSpinBox(AtRiskMarginTopSpin, Plot.AtRiskTable.Table.Margin(3))
         BindSpinBox(SpinBox22, Plot.AtRiskTable.Table.ShiftV)
         BindSpinBox(SpinBox12, Plot.AtRiskTable.Table.ShiftH)

         '       At Risk table labels
         BindCheckBox(AtRiskLabelCheck, PanelSlot49, Plot.AtRiskTable.Table.Label.Active)
         BindCheckBox(CheckBox12, Panel1, Plot.AtRiskTable.Table.Label2.Active)
         ' One label list serves both at-risk label combos, so Label and Label2 offer the same
         ' preset items.
         atRiskLabelUnits = StringTable.ReadString(223707)
         BindComboBoxText(ComboBoxSlot51, atRiskLabelUnits, Plot.AtRiskTable.Table.Label.Text)
         BindComboBoxText(AtRiskLabel2TextCombo, atRiskLabelUnits, Plot.AtRiskTable.Table.Label2.Text)
         BindButton(ButtonSlot52)
         BindButton(AtRiskLabelButton2)
         BindButton(ButtonSlot50)
         BindButton(Button12)

         '       At Risk table frame and fill
         BindCheckBox(CheckBoxSlot47, SplitButtonSlot40, Plot.AtRiskTable.Table.ShowFrame)
         BindLineGroupsButton(SplitButtonSlot40, Plot.AtRiskTable.Table.Frame)
         BindCheckBox(CheckBoxSlot46, PanelSlot41, Plot.AtRiskTable.Table.ShowFill)
         BindFillSplitButton(SplitButtonSlot42, Plot.AtRiskTable.Table.Fill)
         BindSpinBox(SpinBoxSlot44, Plot.AtRiskTable.Table.Transparency)

         '       Label margins for At Risk Table
         BindSpinBox(SpinBox13, Plot.AtRiskTable.Table.MarginInside(0))
         ' MarginInside uses the same four index positions as Margin above.
         BindSpinBox(SpinBox10, Plot.AtRiskTable.Table.MarginInside(1))
         BindSpinBox(SpinBox11, Plot.AtRiskTable.Table.MarginInside(2))
         BindSpinBox(SpinBox9, Plot.AtRiskTable.Table.MarginInside(3))

         '    group indent
         BindSpinBox(SpinBoxSlot20, Plot.AtRiskTable.GroupIndent)
         BindSpinBox(AtRiskSymTextSpacingSpin, Plot.AtRiskTable.Table.MarginInsideBetweenSymText)
         BindSpinBox(SpinBox122, Plot.AtRiskTable.Table.MarginInsideBetweenColumns)
         BindSpinBox(SpinBox7, Plot.AtRiskTable.Table.SpacingAfter)
         BindSpinBox(SpinBox8, Plot.AtRiskTable.Table.SpacingBefore)

         ' The vertical-spacing list and the multi-group list are the same StringTable entries the
         ' legend section uses for its matching combos.
         atRiskSpacingItems = StringTable.ReadString(60730)
         BindComboBoxIndex(AtRiskSpacingTypeCombo, atRiskSpacingItems, Plot.AtRiskTable.Table.VertSpacingType)
         BindCheckBox(CheckShowGroupHeading, Plot.AtRiskTable.ShowGroupHeading)
         multiGroupItems = StringTable.ReadString(61312)
         BindComboBoxIndex(DropDownAtRiskTableShowGroups, multiGroupItems, Plot.AtRiskTable.Table.ActiveOnlyIfMultiGroups)

         ' The line-label list depends on whether censor or data symbols exist. Only the no-symbol
         ' case sets Tag 1492 on the combo. Or does not short-circuit, so both flags are read.
         If Plot.HasCensorSyms Or Plot.HasDataSyms Then
            lineLabelItems = StringTable.ReadString(223812)
         Else
            lineLabelItems = StringTable.ReadString(224052)
            ComboBoxSlot45.Tag = 1492
         End If
         BindComboBoxIndex(ComboBoxSlot45, lineLabelItems, Plot.AtRiskTable.GroupLineLabelType)
         ' This runs once the table-contents and line-label combos have been bound from
         ' AtRiskTable.
         UpdateAtRiskTableControls()

         BindButton(ButtonSlot12)
         BindButton(ButtonSlot11)
         BindButton(ButtonSlot17)

         ' The same color-source list fills both the group-label combo and the group-value combo.
         atRiskColorItems = StringTable.ReadString(138365)
         BindComboBoxIndex(ComboBoxSlot10, atRiskColorItems, Plot.AtRiskTable.Table.GLabColorSource)
         BindComboBoxIndex(ComboBoxSlot25, atRiskColorItems, Plot.AtRiskTable.GValueColorSource)

         '       Group label prefix
         BindCheckBox(CheckAtRiskTableShowGLabelPrefix, ComboBoxSlot54, Plot.AtRiskTable.ShowPrefix)
         prefixUnits = StringTable.ReadString(224175)
         BindComboBoxText(ComboBoxSlot54, prefixUnits, Plot.AtRiskTable.PrefixStr)

         widthSourceItems = StringTable.ReadString(138879)
         BindComboBoxIndex(ComboBoxSlot35, widthSourceItems, Plot.AtRiskTable.Table.GLabWidthSource)
         ' The panel's Enabled state is set from the loaded GLabWidthSource: a value of 0 disables
         ' PanelSlot502, and any other value enables it.
         If Plot.AtRiskTable.Table.GLabWidthSource = 0 Then
            PanelSlot502.Enabled = False
         Else
            PanelSlot502.Enabled = True
         End If
         ' Entry 0 of GroupLabels feeds these table-wide width and length spins. The per-group
         ' controls further down bind entry 1.
         BindSpinBox(SpinBoxSlot51, Plot.AtRiskTable.Table.GroupLabels(0).Width)
         BindSpinBox(SpinBoxSlot36, Plot.AtRiskTable.Table.GroupLabels(0).Length)

         ' With censor symbols, the symbol-source combo is bound and PanelSlot39 is disabled
         ' exactly when LineSymSource is LinearScale. Without them, the label is recaptioned,
         ' ComboBoxSlot41 moves a scaled 6-unit gap past the label, and PanelSlot39 moves to the
         ' left edge and is enabled.
         If Plot.HasCensorSyms Then
            lineSymItems = StringTable.ReadString(224315)
            BindComboBoxIndex(ComboBoxSlot43, lineSymItems, Plot.AtRiskTable.LineSymSource)
            PanelSlot39.Enabled = Not (Plot.AtRiskTable.LineSymSource = KMPlotFileModule.LegendSymbolSource.LinearScale)
         Else
            LabelSlot40.Text = StringTable.ReadString(30511)
            ComboBoxSlot41.Left = LabelSlot40.Right + ImageFactory.ScaleSize(6)
            PanelSlot39.Left = 0
            PanelSlot39.Enabled = True
         End If

         ' The actual-size list is the same entry the legend uses for ComboBox110.
         actualSizeItems = StringTable.ReadString(118269)
         BindComboBoxIndex(ComboBoxSlot41, actualSizeItems, Plot.AtRiskTable.Table.GLabUseActualSymSize)

         ' The group list's selection handler and the shared ItemCheck handler are attached on the
         ' first call only, before the list is filled.
         If Not _isLoaded Then
            AddHandler CheckedListBoxSlot07.SelectedIndexChanged, AddressOf OnAtRiskGroupChecked
            AddHandler CheckedListBoxSlot07.ItemCheck, AddressOf OnLegendItemCheck
         End If
         ' The list is filled with argument 0 before the per-group binds below, all of which start
         ' on group 1.
         PopulateAtRiskGroupList(0)
         BindButton(AtRiskGroupButton1)
         BindButton(AtRiskGroupButton2)

         '   At Risk table group label custom label, font, layout, width and length
         BindCheckBox(CheckBoxSlot03, TextBoxSlot02, Plot.AtRiskTable.Table.GroupLabels(1).CustomLabel)
         BindCheckBox(CheckBoxSlot05, ButtonSlot01, Plot.AtRiskTable.Table.GroupLabels(1).CustomFont)
         BindCheckBox(CheckBoxSlot04, AtRiskGroupLayoutButton, Plot.AtRiskTable.Table.GroupLabels(1).CustomLayout)
         ' This flag reads GValues(1) rather than GroupLabels(1), so the value layout is a
         ' separate setting from the group-label layout.
         BindCheckBox(CheckBoxSlot15, AtRiskValueLayoutButton, Plot.AtRiskTable.GValues(1).CustomLayout)
         BindCheckBox(AtRiskGroupWidthCheck, SpinBoxSlot29, Plot.AtRiskTable.Table.GroupLabels(1).CustomWidth)
         BindCheckBox(AtRiskGroupLengthCheck, SpinBoxSlot28, Plot.AtRiskTable.Table.GroupLabels(1).CustomLength)
         ' The text box receives group 1's label text after its custom-label flag is bound.
         SetTextBoxValue(1, TextBoxSlot02, Plot.AtRiskTable.Table.GroupLabels(1).TxT.Text)
         BindButton(ButtonSlot01)
         BindButton(AtRiskGroupLayoutButton)
         BindButton(AtRiskValueLayoutButton)
         ' These spins are the ones that AtRiskGroupWidthCheck and AtRiskGroupLengthCheck were
         ' paired with, and they now receive group 1's width and length.
         BindSpinBox(SpinBoxSlot29, Plot.AtRiskTable.Table.GroupLabels(1).Width)
         BindSpinBox(SpinBoxSlot28, Plot.AtRiskTable.Table.GroupLabels(1).Length)
      End If

      '==============================================================================
      '=========================Titles ==============================================
      '==============================================================================
      titleUnits = StringTable.ReadString(59350)

      ' Titles are bound for every plot, whatever the flags say. Title1 and Title2 each use
      ' entries 0 to 3. Entries 0 and 2 take their combo items from _textI or _textJ, while
      ' entries 1 and 3 share the titleUnits list.
      BindCheckBox(CheckBox04, Panel123, Plot.Labs.Title1(2).Active)
      BindComboBoxText(ComboBox07, _textI, Plot.Labs.Title1(2).Text)
      BindButton(Button04)
      BindButton(ButtonNC08)

      BindCheckBox(CheckBox05, Panel11, Plot.Labs.Title2(2).Active)
      BindComboBoxText(ComboBox06, _textJ, Plot.Labs.Title2(2).Text)
      BindButton(Button06)
      BindButton(ButtonNC10)

      BindCheckBox(CheckBox07, Panel10, Plot.Labs.Title1(3).Active)
      BindComboBoxText(ComboBox05, titleUnits, Plot.Labs.Title1(3).Text)
      BindButton(Button072)
      BindButton(ButtonNC09)

      BindCheckBox(CheckBox06, Title2FourthPanel, Plot.Labs.Title2(3).Active)
      BindComboBoxText(ComboBox04, titleUnits, Plot.Labs.Title2(3).Text)
      BindButton(Button05)
      BindButton(ButtonNC07)

      BindCheckBox(CheckBox35, Title1FirstPanel, Plot.Labs.Title1(0).Active)
      BindComboBoxText(ComboBox63, _textI, Plot.Labs.Title1(0).Text)
      BindButton(Button192)
      BindButton(Button182)

      BindCheckBox(CheckBox4, Panel7, Plot.Labs.Title2(0).Active)
      BindComboBoxText(ComboBox52, _textJ, Plot.Labs.Title2(0).Text)
      BindButton(Button173)
      BindButton(Button162)

      BindCheckBox(CheckBox14, Panel22, Plot.Labs.Title1(1).Active)
      BindComboBoxText(ComboBox42, titleUnits, Plot.Labs.Title1(1).Text)
      BindButton(Button15)
      BindButton(Button142)

      BindCheckBox(Title2SecondCheck, Panel132, Plot.Labs.Title2(1).Active)
      BindComboBoxText(ComboBox33, titleUnits, Plot.Labs.Title2(1).Text)
      BindButton(Button132)
      BindButton(Title2SecondOptionButton)

      '==============================================================================
      '=======================Legend ================================================
      '==============================================================================
      If Plot.HasLegend Then
         ' Everything down to the end of this block requires HasLegend. InitLegendRadios runs
         ' right after the master legend check box is bound.
         BindCheckBox(CheckBox03, Plot.Legend.Active)
         InitLegendRadios()

         ' Legend margins follow the index order noted for the at-risk table: 0 left, 1 right, 2
         ' bottom, 3 top by spin names.
         BindSpinBox(SpinBox5, Plot.Legend.Margin(0))
         BindSpinBox(LegendMarginRightSpin, Plot.Legend.Margin(1))
         BindSpinBox(SpinBox42, Plot.Legend.Margin(2))
         BindSpinBox(SpinBox54, Plot.Legend.Margin(3))
         BindSpinBox(SpinBox2, Plot.Legend.ShiftV)
         BindSpinBox(SpinBox1, Plot.Legend.ShiftH)

         BindCheckBox(LegendLabelCheck, LegendLabelPanel, Plot.Legend.Label.Active)
         BindCheckBox(CheckBox25, LegendLabel2Panel, Plot.Legend.Label2.Active)
         ' One label list serves both legend label combos.
         legendLabelUnits = StringTable.ReadString(60160)
         BindComboBoxText(ComboBox03, legendLabelUnits, Plot.Legend.Label.Text)
         BindComboBoxText(ComboBox36, legendLabelUnits, Plot.Legend.Label2.Text)
         BindButton(Button032)
         BindButton(LegendLabelButton2)
         BindButton(ButtonNC13)
         BindButton(Button18)

         '     Legend Frame and Color Fill
         BindCheckBox(LegendFrameCheck, SplitButton1, Plot.Legend.ShowFrame)
         BindLineGroupsButton(SplitButton1, Plot.Legend.Frame)
         BindCheckBox(CheckBox22, Panel19, Plot.Legend.ShowFill)
         BindFillSplitButton(SplitButton2, Plot.Legend.Fill)
         BindSpinBox(LegendTransparencySpin, Plot.Legend.Transparency)

         ' Legend Columns
         entryDirectionItems = StringTable.ReadString(61168)
         ' Column count and entry direction are bound by index, so each stored value selects the
         ' item at that position in its StringTable list.
         columnItems = StringTable.ReadString(61201)
         BindComboBoxIndex(ComboBox12, columnItems, Plot.Legend.NumColumns)
         BindComboBoxIndex(ComboBox27, entryDirectionItems, Plot.Legend.EntryDirection)

         ' Legend Label MarginInside
         BindSpinBox(LegendInsideMarginLeftSpin, Plot.Legend.MarginInside(0))
         BindSpinBox(LegendInsideMarginRightSpin, Plot.Legend.MarginInside(1))
         BindSpinBox(LegendInsideMarginBottomSpin, Plot.Legend.MarginInside(2))
         BindSpinBox(SpinBox72, Plot.Legend.MarginInside(3))
         BindSpinBox(SpinBox62, Plot.Legend.MarginInsideBetweenColumns)
         BindSpinBox(LegendSymTextSpacingSpin, Plot.Legend.MarginInsideBetweenSymText)
         BindSpinBox(SpinBox53, Plot.Legend.MarginBetweenRowSections)
         BindSpinBox(SpinBox14, Plot.Legend.SpacingAfter)
         BindSpinBox(SpinBox24, Plot.Legend.SpacingBefore)

         legendSpacingItems = StringTable.ReadString(60730)
         BindComboBoxIndex(ComboBox13, legendSpacingItems, Plot.Legend.VertSpacingType)
         BindButton(LegendSpacingButton)
         BindButton(Button44)
         ' FillLegendEntries runs after the legend spacing and margins are bound and before the
         ' group settings below.
         FillLegendEntries(0)

         ' This is the five-argument form: CheckBox52 is paired with two panels and the
         ' multi-group combo before the ShowGroups setting.
         BindCheckBox(CheckBox52, Panel43, LegendGroupsPanel, ScaleComboBox, Plot.Legend.ShowGroups)
         legendMultiGroupItems = StringTable.ReadString(61312)
         BindComboBoxIndex(ScaleComboBox, legendMultiGroupItems, Plot.Legend.ActiveOnlyIfMultiGroups)
         BindButton(Button25)
         BindButton(Button45)

         legendColorItems = StringTable.ReadString(138365)
         BindComboBoxIndex(ComboBox19, legendColorItems, Plot.Legend.GLabColorSource)

         ' As in the at-risk table, the list depends on whether censor or data symbols exist. The
         ' combo's Tag is set to 917 in the symbol case and 933 otherwise.
         If Plot.HasCensorSyms Or Plot.HasDataSyms Then
            lineDisplayItems = StringTable.ReadString(224396)
            ComboBox32.Tag = 917
         Else
            lineDisplayItems = StringTable.ReadString(138830)
            ComboBox32.Tag = 933
         End If
         BindComboBoxIndex(ComboBox32, lineDisplayItems, Plot.Legend.GLabLineDisplayType)

         ' Panel16 and Panel27 start from the loaded GLabLineDisplayType. A value of 0 enables
         ' only Panel27, 1 enables both, 2 enables only Panel16, and 3 or 4 disable both. Any
         ' other value leaves both panels as they were.
         Select Case Plot.Legend.GLabLineDisplayType
            Case 0
               Panel16.Enabled = False
               Panel27.Enabled = True
            Case 1
               Panel16.Enabled = True
               Panel27.Enabled = True
            Case 2
               Panel16.Enabled = True
               Panel27.Enabled = False
            Case 3, 4
               Panel16.Enabled = False
               Panel27.Enabled = False
         End Select

         ' The group length spin reads GroupLabels(0). The width-source list read next is reused
         ' below for the text-label and vertical-label combos.
         BindSpinBox(LegendGroupLengthSpin, Plot.Legend.GroupLabels(0).Length)
         legendWidthSourceItems = StringTable.ReadString(138879)
         BindComboBoxIndex(ComboBox24, legendWidthSourceItems, Plot.Legend.GLabWidthSource)
         ' Same rule as the at-risk table: a width source of 0 disables Panel45, and any other
         ' value enables it.
         If Plot.Legend.GLabWidthSource = 0 Then
            Panel45.Enabled = False
         Else
            Panel45.Enabled = True
         End If
         BindSpinBox(SpinBox46, Plot.Legend.GroupLabels(0).Width)

         ' This mirrors the at-risk handling with Label22, ComboBox110 and Panel4. Panel4 is
         ' disabled only when censor symbols exist and LegendLineSymSource is LinearScale.
         If Plot.HasCensorSyms Then
            legendLineSymItems = StringTable.ReadString(224315)
            BindComboBoxIndex(ComboBox54, legendLineSymItems, Plot.LegendLineSymSource)
            Panel4.Enabled = Not (Plot.LegendLineSymSource = KMPlotFileModule.LegendSymbolSource.LinearScale)
         Else
            Label22.Text = StringTable.ReadString(30511)
            ComboBox110.Left = Label22.Right + ImageFactory.ScaleSize(6)
            Panel4.Left = 0
            Panel4.Enabled = True
         End If

         legendActualSizeItems = StringTable.ReadString(118269)
         BindComboBoxIndex(ComboBox110, legendActualSizeItems, Plot.Legend.GLabUseActualSymSize)

         ' Handlers for the legend group list are attached on the first call only, before
         ' PopulateLegendGroupList fills it.
         If Not _isLoaded Then
            AddHandler CheckedList4.SelectedIndexChanged, AddressOf OnLegendGroupCheckChanged
            AddHandler CheckedList4.ItemCheck, AddressOf OnLegendItemCheck
         End If
         PopulateLegendGroupList(0)
         BindButton(Button37)
         BindButton(Button23)

         '    Legend group labels
         BindCheckBox(CheckBox15, TextBox32, Plot.Legend.GroupLabels(1).CustomLabel)
         BindCheckBox(CheckBox24, ButtonSlot48, Plot.Legend.GroupLabels(1).CustomFont)
         BindCheckBox(CheckBox34, LegendGroupLayoutButton, Plot.Legend.GroupLabels(1).CustomLayout)
         BindCheckBox(CheckBox51, SpinBox50, Plot.Legend.GroupLabels(1).CustomWidth)
         BindCheckBox(CheckBox53, SpinBox52, Plot.Legend.GroupLabels(1).CustomLength)
         BindCheckBox(CheckBox13, Plot.Legend.GroupLabels(1).NewColumn)
         BindCheckBox(CheckBox5, LegendGroupVertSpaceSpin, Plot.Legend.GroupLabels(1).ShowVertSpace)
         BindCheckBox(CheckBox9, Panel5, Plot.Legend.GroupLabels(1).CustomTitle)
         ' Label and title text are written for group 1 only after their custom flags have been
         ' bound.
         SetTextBoxValue(1, TextBox32, Plot.Legend.GroupLabels(1).TxT.Text)
         BindButton(ButtonSlot48)
         BindButton(LegendGroupLayoutButton)
         BindSpinBox(SpinBox50, Plot.Legend.GroupLabels(1).Width)
         BindSpinBox(SpinBox52, Plot.Legend.GroupLabels(1).Length)
         BindSpinBox(LegendGroupVertSpaceSpin, Plot.Legend.GroupLabels(1).VerticalSpace)
         SetTextBoxValue(1, TextBox22, Plot.Legend.GroupLabels(1).Title.Text)
         BindButton(Button43)
         BindButton(Button33)
         BindButton(Button63)
         BindButton(Button53)

         '    Legend text labels
         legendTextColorItems = StringTable.ReadString(60469)
         ' Text labels use their own color list, which the vertical labels below reuse. The width
         ' source reuses the legend width list.
         BindComboBoxIndex(ComboBox34, legendTextColorItems, Plot.Legend.TLabColorSource)
         BindComboBoxIndex(ComboBox25, legendWidthSourceItems, Plot.Legend.TLabWidthSource)
         ' A width source of 0 disables PanelSlot02, and any other value enables it.
         If Plot.Legend.TLabWidthSource = 0 Then
            PanelSlot02.Enabled = False
         Else
            PanelSlot02.Enabled = True
         End If
         BindSpinBox(TitleLabelDefaultWidthSpin, Plot.Legend.TextLabels(0).Width)
         BindSpinBox(TitleLabelDefaultLengthSpin, Plot.Legend.TextLabels(0).Length)
         BindComboBoxText(ComboBoxSlot03, "", Plot.Legend.TextLabels(1).TxT.Text)

         ' RefreshLegendControls is attached before RefreshPlotLineList fills the list, so the
         ' selection set just below raises it when the index changes.
         If Not _isLoaded Then
            AddHandler CheckedList1.SelectedIndexChanged, AddressOf RefreshLegendControls
            AddHandler CheckedList1.ItemCheck, AddressOf OnLegendItemCheck
         End If
         RefreshPlotLineList()
         ' Setting SelectedIndex to 0 on an empty list throws ArgumentOutOfRangeException, which
         ' the count check avoids. With items present, the first one is selected.
         If CheckedList1.Items.Count > 0 Then
            CheckedList1.SelectedIndex = 0
         End If

         ' The text-label per-item controls start on TextLabels(1), matching the first entry
         ' selected above.
         BindCheckBox(TitleLabelByGroupsCheck, Panel63, Plot.Legend.TextLabels(1).ShowByGroups)
         labelOrderItems = StringTable.ReadString(224503)
         BindComboBoxIndex(ComboBox62, labelOrderItems, Plot.Legend.TextLabels(1).LabelOrder)
         SetTextBoxValue(1, TextBox12, Plot.Legend.TextLabels(1).CombiningText)
         BindCheckBox(CheckBox55, Button83, Plot.Legend.TextLabels(1).CustomFont)
         BindCheckBox(CheckBox45, Button75, Plot.Legend.TextLabels(1).CustomLayout)
         BindCheckBox(CheckBox72, SpinBox43, Plot.Legend.TextLabels(1).CustomWidth)
         BindCheckBox(CheckBox64, TitleLabelLengthSpin, Plot.Legend.TextLabels(1).CustomLength)
         BindCheckBox(CheckBox44, Plot.Legend.TextLabels(1).NewColumn)
         BindCheckBox(CheckBox62, SpinBox23, Plot.Legend.TextLabels(1).ShowVertSpace)
         BindCheckBox(CheckBox102, Panel65, Plot.Legend.TextLabels(1).CustomTitle)
         BindButton(Button83)
         BindButton(Button75)
         BindSpinBox(SpinBox43, Plot.Legend.TextLabels(1).Width)
         BindSpinBox(TitleLabelLengthSpin, Plot.Legend.TextLabels(1).Length)
         BindSpinBox(SpinBox23, Plot.Legend.TextLabels(1).VerticalSpace)
         SetTextBoxValue(1, TextBox3, Plot.Legend.TextLabels(1).Title.Text)
         BindButton(TitleLabelOptionButton)
         BindButton(Button54)
         BindButton(ButtonSlot15)
         BindButton(ButtonSlot14)

         '    Legend vertical labels
         BindComboBoxIndex(ComboBoxSlot13, legendTextColorItems, Plot.Legend.VLabColorSource)
         ' Vertical labels reuse the text-label color list and the legend width-source list.
         BindComboBoxIndex(ComboBoxSlot42, legendWidthSourceItems, Plot.Legend.VLabWidthSource)
         ' A width source of 0 disables PanelSlot36, and any other value enables it.
         If Plot.Legend.VLabWidthSource = 0 Then
            PanelSlot36.Enabled = False
         Else
            PanelSlot36.Enabled = True
         End If
         BindSpinBox(SpinBoxSlot37, Plot.Legend.ValueLabels2(0).Width)
         BindSpinBox(SpinBoxSlot39, Plot.Legend.ValueLabels2(0).Length)

         If Not _isLoaded Then
            AddHandler CheckedList3.SelectedIndexChanged, AddressOf OnVerticalLabelChecked
            AddHandler CheckedList3.ItemCheck, AddressOf OnLegendItemCheck
         End If
         ' The vertical list is filled with argument 0. PanelSlot24 is then disabled whatever the
         ' loaded settings are.
         PopulateVerticalLegendList(0)
         PanelSlot24.Enabled = False
         ' Per-label controls for vertical labels start on ValueLabels2(1), while the spins above
         ' read entry 0.
         SetTextBoxValue(1, TextBoxSlot54, Plot.Legend.ValueLabels2(1).TxT.Text)
         BindCheckBox(CheckBoxSlot33, ButtonSlot28, Plot.Legend.ValueLabels2(1).CustomFont)
         BindCheckBox(CheckBoxSlot32, ButtonSlot27, Plot.Legend.ValueLabels2(1).CustomLayout)
         BindCheckBox(CheckBoxSlot31, SpinBoxSlot26, Plot.Legend.ValueLabels2(1).CustomWidth)
         BindCheckBox(CheckBoxSlot30, SpinBoxSlot25, Plot.Legend.ValueLabels2(1).CustomLength)
         BindCheckBox(CheckBox33, Plot.Legend.ValueLabels2(1).NewColumn)
         BindCheckBox(CheckBox7, SpinBox33, Plot.Legend.ValueLabels2(1).ShowVertSpace)
         BindCheckBox(CheckBox112, Panel73, Plot.Legend.ValueLabels2(1).CustomTitle)
         BindButton(ButtonSlot28)
         BindButton(ButtonSlot27)
         BindSpinBox(SpinBoxSlot26, Plot.Legend.ValueLabels2(1).Width)
         BindSpinBox(SpinBoxSlot25, Plot.Legend.ValueLabels2(1).Length)
         BindSpinBox(SpinBox33, Plot.Legend.ValueLabels2(1).VerticalSpace)
         SetTextBoxValue(1, TextBox4, Plot.Legend.ValueLabels2(1).Title.Text)
         BindButton(Button82)
         BindButton(Button72)
         BindButton(ButtonSlot21)
         BindButton(ButtonSlot20)

         '    Legend symbol labels
         symbolColorItems = StringTable.ReadString(138991)
         ' Symbol labels have their own color, size and square lists. Entry 0 of SymbolLabels
         ' feeds SymbolDefaultSizeSpin, and entry 1 feeds the per-label controls below.
         BindComboBoxIndex(ComboBoxSlot19, symbolColorItems, Plot.Legend.SLabColorSource)
         symbolTypeItems = StringTable.ReadString(139079)
         squareItems = StringTable.ReadString(60919)
         symbolSizeItems = StringTable.ReadString(139036)
         BindComboBoxIndex(ComboBox53, symbolSizeItems, Plot.Legend.SLabUseActualSymSize)
         BindSpinBox(SymbolDefaultSizeSpin, Plot.Legend.SymbolLabels(0).SymbolSize)
         BindComboBoxIndex(ComboBox43, squareItems, Plot.Legend.SLabDisplayAsSquares)

         If Not _isLoaded Then
            AddHandler CheckedList2.SelectedIndexChanged, AddressOf LegendGroupSelected
            AddHandler CheckedList2.ItemCheck, AddressOf OnLegendItemCheck
         End If
         ' After the symbol list is filled, ApplyLegendSymbols runs and PanelSlot45 starts
         ' disabled.
         PopulateRefSymbolList(0)
         ApplyLegendSymbols()
         PanelSlot45.Enabled = False
         ' The text box receives SymbolLabels(1)'s text before the custom flags for that label are
         ' bound.
         SetTextBoxValue(1, TextBoxSlot55, Plot.Legend.SymbolLabels(1).TxT.Text)
         BindCheckBox(CheckBoxSlot50, ButtonSlot47, Plot.Legend.SymbolLabels(1).CustomFont)
         BindCheckBox(CheckBoxSlot49, ButtonSlot46, Plot.Legend.SymbolLabels(1).CustomLayout)
         BindCheckBox(CheckBox63, Panel53, Plot.Legend.SymbolLabels(1).CustomSize)
         BindCheckBox(CheckBox42, Plot.Legend.SymbolLabels(1).NewColumn)
         BindCheckBox(CheckBox8, SymbolLabelVertSpaceSpin, Plot.Legend.SymbolLabels(1).ShowVertSpace)
         BindCheckBox(CheckBox1, Panel83, Plot.Legend.SymbolLabels(1).CustomTitle)
         BindButton(ButtonSlot47)
         BindButton(ButtonSlot46)
         BindSpinBox(SymbolLabelSizeSpin, Plot.Legend.SymbolLabels(1).SymbolSize)
         BindSpinBox(SymbolLabelVertSpaceSpin, Plot.Legend.SymbolLabels(1).VerticalSpace)
         SetTextBoxValue(1, TextBox1, Plot.Legend.SymbolLabels(1).Title.Text)
         BindButton(Button106)
         BindButton(Button94)
      End If

      '==============================================================================
      '============================= Axis Ranges ====================================
      '==============================================================================
      axis0MinText = StringTable.ReadString(224592)
      ' Range hold combos cover Axis(0) and Axis(3), each with its own caption list for MinHold
      ' and MaxHold.
      axis0MaxText = StringTable.ReadString(224689)
      axis3MinText = StringTable.ReadString(224786)
      axis3MaxText = StringTable.ReadString(224869)
      BindComboBoxText(ComboBox6, axis0MinText, Plot.Axis(0).Ref.MinHold)
      BindComboBoxText(ComboBox5, axis0MaxText, Plot.Axis(0).Ref.MaxHold)
      BindComboBoxText(ComboBox44, axis3MinText, Plot.Axis(3).Ref.MinHold)
      BindComboBoxText(Axis3MaxHoldCombo, axis3MaxText, Plot.Axis(3).Ref.MaxHold)
      BindButton(Button4)
      BindButton(Button5)

      '   Axis scale, log base and log format
      scaleItems = StringTable.ReadString(59565)
      logBaseItems = StringTable.ReadString(59586)
      logFormatItems = StringTable.ReadString(59659)
      ' Scale is stored one above the combo index, so a Scale of 1 selects item 0 and a Scale of 3
      ' selects item 2. Scale, log base and log format are bound for Axis(0) and Axis(2) only.
      BindComboBoxIndex(ComboBox4, scaleItems, Plot.Axis(0).Scale - 1)
      BindComboBoxIndex(ComboBox1, scaleItems, Plot.Axis(2).Scale - 1)
      BindComboBoxIndex(Axis0LogBaseCombo, logBaseItems, Plot.Axis(0).LogBaseId)
      BindComboBoxIndex(ComboBox2, logBaseItems, Plot.Axis(2).LogBaseId)
      BindComboBoxIndex(ComboBox26, logFormatItems, Plot.Axis(0).LogFormat)
      BindComboBoxIndex(ComboBox3, logFormatItems, Plot.Axis(2).LogFormat)

      '   Axis labels
      BindCheckBox(CheckBox21, Panel042, Plot.Axis(0).Label.Active)
      ' Label check boxes cover all four axes. Axes 0 and 1 share the _textK items, and axes 2 and
      ' 3 share _textL.
      BindCheckBox(CheckBox20, Panel18, Plot.Axis(1).Label.Active)
      BindCheckBox(CheckBoxNC16, PanelNC03, Plot.Axis(2).Label.Active)
      BindCheckBox(CheckBox19, PanelNC05, Plot.Axis(3).Label.Active)
      BindComboBoxText(ComboBox08, _textK, Plot.Axis(0).Label.Text)
      BindComboBoxText(ComboBox22, _textK, Plot.Axis(1).Label.Text)
      BindComboBoxText(ComboBox09, _textL, Plot.Axis(2).Label.Text)
      BindComboBoxText(ComboBox111, _textL, Plot.Axis(3).Label.Text)
      BindButton(Button08)
      BindButton(Button36)
      BindButton(Button09)
      BindButton(AxisLabelOptionButton)
      BindButton(ButtonNC06)
      BindButton(Button22)
      BindButton(ButtonNC05)
      BindButton(ButtonNC14)

      '   Axis lines
      BindCheckBox(CheckBox232, Panel05, Plot.Axis(0).Line.Active)
      ' Each of the four axes gets a line check box and a panel here; the matching line split
      ' buttons are bound right after.
      BindCheckBox(CheckBox223, Panel2, Plot.Axis(1).Line.Active)
      BindCheckBox(CheckBoxNC09, Panel42, Plot.Axis(2).Line.Active)
      BindCheckBox(CheckBoxNC08, Panel32, Plot.Axis(3).Line.Active)
      BindLineGroupsButton(SplitButton01, Plot.Axis(0).Line)
      BindLineGroupsButton(Axis1LineButton, Plot.Axis(1).Line)
      BindLineGroupsButton(Axis2LineButton, Plot.Axis(2).Line)
      BindLineGroupsButton(SplitButton02, Plot.Axis(3).Line)

      '   Axis crossing
      horizontalCrossesItems = StringTable.ReadString(224948)
      ' Axes 0 and 1 share the horizontal crossing list, and axes 2 and 3 share the vertical one.
      ' ComboBox14 binds Axis(3) and ComboBox132 binds Axis(2).
      verticalCrossesItems = StringTable.ReadString(225005)
      BindComboBoxText(ComboBox11, horizontalCrossesItems, Plot.Axis(0).CrossesAxis)
      BindComboBoxText(ComboBox122, horizontalCrossesItems, Plot.Axis(1).CrossesAxis)
      BindComboBoxText(ComboBox14, verticalCrossesItems, Plot.Axis(3).CrossesAxis)
      BindComboBoxText(ComboBox132, verticalCrossesItems, Plot.Axis(2).CrossesAxis)

      '   Axis reference line ranges
      axis3MinText = StringTable.ReadString(225106)
      ' The four axis text variables are reused with new StringTable entries for the
      ' reference-line range combos. Their earlier values were only needed for the hold binds
      ' above.
      axis0MinText = StringTable.ReadString(225193)
      BindComboBoxText(ComboBox8, axis3MinText, Plot.Axis(3).Ref.MinLineStr)
      BindComboBoxText(ComboBox10, axis0MinText, Plot.Axis(0).Ref.MinLineStr)
      axis3MaxText = StringTable.ReadString(225300)
      axis0MaxText = StringTable.ReadString(225389)
      BindComboBoxText(ComboBox7, axis3MaxText, Plot.Axis(3).Ref.MaxLineStr)
      BindComboBoxText(ComboBox9, axis0MaxText, Plot.Axis(0).Ref.MaxLineStr)

      '   Major tick marks
      BindCheckBox(CheckBoxNC03, Button122, Plot.Axis(0).TickMajor.Active)
      ' Major tick check boxes for axes 0 to 3 each pair with the button bound right after them.
      BindCheckBox(CheckBoxNC02, Button9, Plot.Axis(1).TickMajor.Active)
      BindCheckBox(CheckBoxNC13, Button11, Plot.Axis(2).TickMajor.Active)
      BindCheckBox(CheckBoxNC12, Button113, Plot.Axis(3).TickMajor.Active)
      BindButton(Button122)
      BindButton(Button9)
      BindButton(Button11)
      BindButton(Button113)
      BindButton(Button2)
      BindButton(Button3)

      '   Axis reference lines
      BindCheckBox(CheckBoxNC07, PanelNC01, Plot.Axis(0).Ref.Active)
      ' Reference-line Active flags for all four axes each pair with a panel.
      BindCheckBox(CheckBoxNC06, Panel35, Plot.Axis(1).Ref.Active)
      BindCheckBox(CheckBoxNC11, Panel44, Plot.Axis(2).Ref.Active)
      BindCheckBox(CheckBoxNC10, PanelNC02, Plot.Axis(3).Ref.Active)
      BindButton(Button14)
      BindButton(Button55)
      BindButton(Button7)
      BindButton(Button152)
      BindButton(ButtonNC11)
      BindButton(AxisOptionButton4)
      BindButton(Button64)
      BindButton(ButtonNC12)
      BindButton(Button17)
      BindButton(Button24)
      BindButton(Button32)
      BindButton(Button42)

      '   Minor tick marks
      BindCheckBox(CheckBoxNC05, Button13, Plot.Axis(0).TickMinor.Active)
      ' Minor ticks follow the same pairing of check box and button as the major ticks.
      BindCheckBox(CheckBoxNC04, Button85, Plot.Axis(1).TickMinor.Active)
      BindCheckBox(CheckBoxNC15, Button104, Plot.Axis(2).TickMinor.Active)
      BindCheckBox(CheckBoxNC14, Button105, Plot.Axis(3).TickMinor.Active)
      BindButton(Button13)
      BindButton(Button85)
      BindButton(Button104)
      BindButton(Button105)
      BindButton(Button6)
      BindButton(Button110)

      '==============================================================================
      '============================= Gridlines for both Axis ========================
      '==============================================================================
      BindCheckBox(CheckBox122, SplitButton06, Plot.Axis(0).GridMajor.Active)
      ' Axis(0) and Axis(3) each bind a major and a minor grid, and GridLine1 and GridLine2 each
      ' bind entries 0 and 1. Check boxes and split buttons are bound in separate passes.
      BindCheckBox(CheckBox142, SplitButton05, Plot.Axis(0).GridMinor.Active)
      BindCheckBox(CheckBox132, Panel8, Plot.GridLine1(1).Active)
      BindCheckBox(CheckBox11, Panel72, Plot.GridLine2(1).Active)
      BindCheckBox(CheckBox082, SplitButton10, Plot.Axis(3).GridMajor.Active)
      BindCheckBox(CheckBox09, SplitButton09, Plot.Axis(3).GridMinor.Active)
      BindCheckBox(CheckBox10, Panel62, Plot.GridLine1(0).Active)
      BindCheckBox(CheckBox152, Panel9, Plot.GridLine2(0).Active)
      BindLineGroupsButton(SplitButton06, Plot.Axis(0).GridMajor.Line)
      BindLineGroupsButton(SplitButton05, Plot.Axis(0).GridMinor.Line)
      BindLineGroupsButton(SplitButton04, Plot.GridLine1(1).Line)
      BindLineGroupsButton(SplitButton03, Plot.GridLine2(1).Line)
      BindLineGroupsButton(SplitButton10, Plot.Axis(3).GridMajor.Line)
      BindLineGroupsButton(SplitButton09, Plot.Axis(3).GridMinor.Line)
      BindLineGroupsButton(SplitButton08, Plot.GridLine1(0).Line)
      BindLineGroupsButton(SplitButton07, Plot.GridLine2(0).Line)

      ' Entry 0 of GridLine1 and GridLine2 shares firstGridUnits, and entry 1 shares
      ' secondGridUnits.
      secondGridUnits = StringTable.ReadString(225496)
      firstGridUnits = StringTable.ReadString(139144)
      BindComboBoxText(ComboBox18, firstGridUnits, Plot.GridLine1(0).Txt)
      BindComboBoxText(ComboBox15, firstGridUnits, Plot.GridLine2(0).Txt)
      BindComboBoxText(ComboBox17, secondGridUnits, Plot.GridLine1(1).Txt)
      BindComboBoxText(ComboBox16, secondGridUnits, Plot.GridLine2(1).Txt)

      '==============================================================================
      '=========================Background, Frame and Plot Region ===================
      '==============================================================================
      BindCheckBox(CheckBox23, FooterPanel, Plot.PD.ShowBackgroundFill)
      ' Background fill, background frame and interior fill each pair a check box with its split
      ' button and, for fills, a transparency spin.
      BindFillSplitButton(SplitButton022, Plot.PD.BackgroundFill)
      BindSpinBox(BackgroundTransparencySpin, Plot.PD.BackgroundTransparency)

      BindCheckBox(BackgroundFrameCheck, SplitButton14, Plot.PD.ShowBackgroundFrame)
      BindLineGroupsButton(SplitButton14, Plot.PD.BackgroundFrame)

      BindCheckBox(OptionCheckBox, ContentPanel, Plot.PD.ShowInteriorFill)
      BindFillSplitButton(SplitButton012, Plot.PD.InteriorFill)
      BindSpinBox(InteriorTransparencySpin, Plot.PD.InteriorTransparency)

      BindSpinBox(SpinBox4, Plot.PD.DataHeight)
      BindSpinBox(SpinBox3, Plot.PD.DataWidth)

      ' Plot-region margins use the same index order as the legend and at-risk margins, with index
      ' 2 on the bottom spin.
      BindSpinBox(PlotMarginBottomSpin, Plot.PD.Margin(2))
      BindSpinBox(SpinBoxSlot24, Plot.PD.Margin(3))
      BindSpinBox(SpinBoxSlot23, Plot.PD.Margin(0))
      BindSpinBox(SpinBoxSlot22, Plot.PD.Margin(1))
      BindButton(Button10)
      BindButton(Button92)
      BindButton(Button123)
      BindButton(Button112)
      ' FillSubOrderList(0) runs after every plot-region control is bound.
      FillSubOrderList(0)

      '==============================================================================
      '=========================Extra Lines, Symbols and Comments ===================
      '==============================================================================
      If Not _isLoaded Then
         ' Selection and shared ItemCheck handlers for the extra-line, extra-symbol and comment
         ' lists are attached on the first call only.
         AddHandler CheckedList5.SelectedIndexChanged, AddressOf OnLineListItemChecked
         AddHandler CheckedList6.SelectedIndexChanged, AddressOf ExtraSymbolSelected
         AddHandler CheckedList7.SelectedIndexChanged, AddressOf OnCommentSelectionChanged
         AddHandler CheckedList5.ItemCheck, AddressOf OnLegendItemCheck
         AddHandler CheckedList6.ItemCheck, AddressOf OnLegendItemCheck
         AddHandler CheckedList7.ItemCheck, AddressOf OnLegendItemCheck
      End If

      ' BuildExtraLines receives the extra-line count, the lines, their add-ends flags, and both
      ' entries of GridLine1 and GridLine2, the same gridlines bound above. RebuildLegend runs
      ' right after.
      PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))
      RebuildLegend()
      BindButton(ButtonSlot74)
      BindButton(Button65)
      ' The extra-line split button starts from Plot.Line(1). The four text boxes are then set
      ' through SetTextBoxValue with a first argument of 0, and PopulateLineList(0) fills the list
      ' last.
      BindLineGroupsButton(SplitButtonSlot72, Plot.Line(1).Line)
      SetTextBoxValue(0, TextBoxSlot70, "")
      SetTextBoxValue(0, TextBoxSlot62, "")
      SetTextBoxValue(0, TextBoxSlot66, "")
      SetTextBoxValue(0, TextBoxSlot58, "")
      PopulateLineList(0)

      '   Extra Symbols
      With Plot.ExtraSymbols.Ref(1)
         ' Inside the With block, unqualified members such as .LocationX belong to
         ' Plot.ExtraSymbols.Ref(1), while the symbol split button reads Group(1).
         BindButton(Button19)
         BindButton(Button73)
         BindSymbolButton(SplitButton13, Plot.ExtraSymbols.Group(1))
         SetTextBoxValue(0, TextBox2, .LocationX)
         SetTextBoxValue(0, TextBox1, .LocationY)
      End With
      PopulateExtraGroupList(0)

      '   Comment Labels
      With Plot.Labs.Comments(1)
         ' Inside this With block, members belong to Plot.Labs.Comments(1).
         BindButton(ButtonSlot92)
         BindButton(Button84)
         BindButton(ButtonSlot96)
         SetTextBoxValue(0, TextBoxSlot98, .Text)
         ' Location, rotation and shift are indexed by the comment's own LayType, so the controls
         ' show that layout's values. For example, a LayType of 2 reads LocationV(2), Rotation(2)
         ' and ShiftV(2).
         SetTextBoxValue(0, TextBoxSlot102, .LocationV(.LayType))
         SetTextBoxValue(0, TextBoxSlot100, .LocationH(.LayType))
         BindSpinBox(SpinBoxSlot104, .Rotation(.LayType))
         BindSpinBox(SpinBoxSlot108, .ShiftV(.LayType))
         BindSpinBox(CommentShiftHSpin, .ShiftH(.LayType))
      End With
      PopulateCommentList(0)

      '==============================================================================
      '=========================Plot Extents ========================================
      '==============================================================================
      BindSpinBox(SpinBox6, Plot.Ex.NumGroups)
      ' CustomSurvivalProbRepositionEvent is attached before the radio buttons are set, so setting
      ' Checked below can raise it whenever the check state actually changes.
      If Not _isLoaded Then
         AddHandler RadioButtonSlot202.CheckedChanged, AddressOf CustomSurvivalProbRepositionEvent
      End If
      ' Ex.Custom 0 checks RadioButtonSlot202 and disables PanelSlot10. A value of 1 checks
      ' RadioButtonSlot19 and enables PanelSlot10. Any other value leaves both radios and the
      ' panel unchanged.
      Select Case Plot.Ex.Custom
         Case 0
            RadioButtonSlot202.Checked = True
            PanelSlot10.Enabled = False
         Case 1
            RadioButtonSlot19.Checked = True
            PanelSlot10.Enabled = True
      End Select

      extentUnits = StringTable.ReadString(225593)
      ' The four extents share one caption list and are turned into text with CStr, which formats
      ' numbers using the current culture.
      BindComboBoxText(ComboBoxSlot17, extentUnits, CStr(Plot.Ex.XMin))
      BindComboBoxText(ComboBoxSlot16, extentUnits, CStr(Plot.Ex.XMax))
      BindComboBoxText(ComboBoxSlot11, extentUnits, CStr(Plot.Ex.YMin))
      BindComboBoxText(ExtentYMaxCombo, extentUnits, CStr(Plot.Ex.YMax))

      ' TogglePanelCollapse gets True only when PlotWidth is 1. The button image shows the expand
      ' icon for 0 and the collapse icon for every other value, including 1.
      ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 1, ApplyButton, CurvedPanel, ToolbarPanel, MainSplitContainer)
      Select Case GlobalSettings.PlotWidth
         Case 0
            ApplyButton.Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1.0, True)
         Case Else
            ApplyButton.Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1.0, True)
      End Select

      ' These run last, after every axis range, scale and crossing combo has been bound.
      ' ApplyAxisScale is called for indexes 0 and 1, then UpdateAxisControls runs once.
      ApplyAxisScale(0)
      ApplyAxisScale(1)
      UpdateAxisControls()
   End Sub

End Class
End Namespace
