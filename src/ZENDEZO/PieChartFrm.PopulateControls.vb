Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class PieChartFrm
        Inherits Form

        Private Sub PopulateControls()
            If Not _isLoaded Then
                AddHandler CheckedListBox18.SelectedIndexChanged, AddressOf SymbolSelectedIndexChanged
                AddHandler CheckedListBox20.SelectedIndexChanged, AddressOf CommentSelectedIndexChanged
                AddHandler CheckedListBox16.SelectedIndexChanged, AddressOf ActiveLineItemCheckChanged
                AddHandler CheckedListBox12.SelectedIndexChanged, AddressOf OnLegendItemSelected
                AddHandler CheckedList18.SelectedIndexChanged, AddressOf OnLabelSelectionChanged
                AddHandler CheckedList96.SelectedIndexChanged, AddressOf ConnectingLineItemCheckChanged
                AddHandler CheckedListBox12.ItemCheck, AddressOf OnLegendItemCheck
                AddHandler CheckedList18.ItemCheck, AddressOf OnLegendItemCheck
                AddHandler CheckedList96.ItemCheck, AddressOf OnLegendItemCheck
                AddHandler CheckedListBox16.ItemCheck, AddressOf OnLegendItemCheck
                AddHandler CheckedListBox18.ItemCheck, AddressOf OnLegendItemCheck
                AddHandler CheckedListBox20.ItemCheck, AddressOf OnLegendItemCheck
                AddHandler ButtonOne.Click, AddressOf HandleSettingsButtonClick
                AddHandler Button07.Click, AddressOf HandleSettingsButtonClick
                AddHandler ButtonFour.Click, AddressOf HandleSettingsButtonClick
                AddHandler Button08.Click, AddressOf HandleSettingsButtonClick
                AddHandler ButtonTwo.Click, AddressOf HandleSettingsButtonClick
                AddHandler Button09.Click, AddressOf HandleSettingsButtonClick
            End If

            'Titles
            SetCheckBoxEnabledState(ChkTitle1, PanelTitle1, _pieChart.Labs.Title1(2).Active)
            Dim titleItems1 As String = StringTable.ReadString(314650)
            Dim titleItems2 As String = StringTable.ReadString(314711)
            Dim titleItems3 As String = StringTable.ReadString(59350)
            SetComboBoxText(cboTitle1FontName, titleItems1, _pieChart.Labs.Title1(2).Text)
            SetCheckBoxEnabledState(ChkTitle2, PanelTitle2, _pieChart.Labs.Title2(2).Active)
            SetComboBoxText(cboTitle2FontName, titleItems2, _pieChart.Labs.Title2(2).Text)
            SetCheckBoxEnabledState(ChkTitle3, PanelTitle3, _pieChart.Labs.Title1(3).Active)
            SetComboBoxText(cboTitle3FontName, titleItems3, _pieChart.Labs.Title1(3).Text)
            SetCheckBoxEnabledState(ChkTitle4, PanelTitle4, _pieChart.Labs.Title2(3).Active)
            SetComboBoxText(cboTitle4FontName, titleItems3, _pieChart.Labs.Title2(3).Text)
            SetCheckBoxEnabledState(ChkTitle5, PanelTitle5, _pieChart.Labs.Title1(0).Active)
            SetComboBoxText(cboTitle5FontName, titleItems1, _pieChart.Labs.Title1(0).Text)
            SetCheckBoxEnabledState(ChkTitle6, PanelTitle6, _pieChart.Labs.Title2(0).Active)
            SetComboBoxText(cboTitle6FontName, titleItems2, _pieChart.Labs.Title2(0).Text)
            SetCheckBoxEnabledState(ChkTitle7, PanelTitle7, _pieChart.Labs.Title1(1).Active)
            SetComboBoxText(cboTitle7FontName, titleItems3, _pieChart.Labs.Title1(1).Text)
            SetCheckBoxEnabledState(ChkTitle8, PanelTitle8, _pieChart.Labs.Title2(1).Active)
            SetComboBoxText(cboTitle8FontName, titleItems3, _pieChart.Labs.Title2(1).Text)
            AttachButtonClick(btnTitleFormat1)
            AttachButtonClick(btnTitleFormat2)
            AttachButtonClick(btnTitleFormat3)
            AttachButtonClick(btnTitleFormat4)
            AttachButtonClick(btnTitleFormat5)
            AttachButtonClick(btnTitleFormat6)
            AttachButtonClick(btnTitleFormat7)
            AttachButtonClick(btnTitleFormat8)
            AttachButtonClick(btnTitleFormat9)
            AttachButtonClick(btnTitleFormat10)
            AttachButtonClick(btnTitleFormat11)
            AttachButtonClick(btnTitleFormat12)
            AttachButtonClick(btnTitleFormat13)
            AttachButtonClick(btnTitleFormat14)
            AttachButtonClick(btnTitleFormat15)
            AttachButtonClick(btnTitleFormat16)

            'Axis labels
            SetCheckBoxEnabledState(chkAxis1Label, PanelAxis1Label, _pieChart.Axis(0).Label.Active)
            SetCheckBoxEnabledState(chkAxis2Label, PanelAxis2Label, _pieChart.Axis(1).Label.Active)
            SetCheckBoxEnabledState(chkAxis3Label, PanelAxis3Label, _pieChart.Axis(2).Label.Active)
            SetCheckBoxEnabledState(chkAxis4Label, PanelAxis4Label, _pieChart.Axis(3).Label.Active)
            Dim axisLabelItems2 As String = StringTable.ReadString(163444)
            Dim axisLabelItems1 As String = StringTable.ReadString(116651)
            SetComboBoxText(cboAxis1Label, axisLabelItems1, _pieChart.Axis(0).Label.Text)
            SetComboBoxText(cboAxis2Label, axisLabelItems1, _pieChart.Axis(1).Label.Text)
            SetComboBoxText(cboAxis3Label, axisLabelItems2, _pieChart.Axis(2).Label.Text)
            SetComboBoxText(cboAxis4Label, axisLabelItems2, _pieChart.Axis(3).Label.Text)
            AttachButtonClick(btnAxisLabelFormat1)
            AttachButtonClick(btnAxisLabelFormat2)
            AttachButtonClick(btnAxisLabelFormat3)
            AttachButtonClick(btnAxisLabelFormat4)
            AttachButtonClick(btnAxisLabelFormat5)
            AttachButtonClick(btnAxisLabelFormat6)
            AttachButtonClick(btnAxisLabelFormat7)
            AttachButtonClick(btnAxisLabelFormat8)
            AttachButtonClick(btnAxisLabelFormat9)
            AttachButtonClick(btnAxisLabelFormat10)
            AttachButtonClick(btnAxisLabelFormat11)
            AttachButtonClick(btnAxisLabelFormat12)
            AttachButtonClick(ButtonThree)

            'Comments
            FillCommentItems(0)
            With _pieChart.Labs.Comments(1)
                SetTextBoxText(0, TextBoxOne, .Text)
                SetTextBoxText(0, TextBoxThree, .LocationV(.LayType))
                SetTextBoxText(0, TextBoxTwo, .LocationH(.LayType))
                SetSpinBoxValue(SpinBoxOne, .Rotation(.LayType))
                SetSpinBoxValue(SpinBoxTwo, .ShiftV(.LayType))
                SetSpinBoxValue(SpinBoxThree, .ShiftH(.LayType))
            End With

            'Axes
            Dim scaleItems As String = StringTable.ReadString(59565)
            Dim logBaseItems As String = StringTable.ReadString(59586)
            Dim logFormatItems As String = StringTable.ReadString(59659)
            SetComboBoxSelectedIndex(ComboBox01, scaleItems, _pieChart.Axis(2).Scale - 1)
            SetComboBoxSelectedIndex(ComboBox04, scaleItems, _pieChart.Axis(0).Scale - 1)
            SetComboBoxSelectedIndex(ComboBox03, logFormatItems, _pieChart.Axis(2).LogFormat)
            SetComboBoxSelectedIndex(ComboBox06, logFormatItems, _pieChart.Axis(0).LogFormat)
            SetComboBoxSelectedIndex(ComboBox02, logBaseItems, _pieChart.Axis(2).LogBaseId)
            SetComboBoxSelectedIndex(ComboBox05, logBaseItems, _pieChart.Axis(0).LogBaseId)
            Dim refMinItems As String = StringTable.ReadString(59688)
            SetComboBoxText(ComboBox08, refMinItems, _pieChart.Axis(3).Ref.MinHold)
            SetComboBoxText(ComboBox10, refMinItems, _pieChart.Axis(0).Ref.MinHold)
            Dim refMaxItems As String = StringTable.ReadString(59763)
            SetComboBoxText(ComboBox07, refMaxItems, _pieChart.Axis(3).Ref.MaxHold)
            SetComboBoxText(ComboBox09, refMaxItems, _pieChart.Axis(0).Ref.MaxHold)
            refMinItems = StringTable.ReadString(59840)
            SetComboBoxText(ComboBox12, refMinItems, _pieChart.Axis(3).Ref.MinLineStr)
            SetComboBoxText(ComboBox14, refMinItems, _pieChart.Axis(0).Ref.MinLineStr)
            refMaxItems = StringTable.ReadString(59925)
            SetComboBoxText(ComboBox11, refMaxItems, _pieChart.Axis(3).Ref.MaxLineStr)
            SetComboBoxText(ComboBox13, refMaxItems, _pieChart.Axis(0).Ref.MaxLineStr)
            'Crosses axis
            Dim crossesAxisItems As String = StringTable.ReadString(60012)
            SetComboBoxText(ComboBox15, crossesAxisItems, _pieChart.Axis(0).CrossesAxis)
            SetComboBoxText(ComboBox16, crossesAxisItems, _pieChart.Axis(1).CrossesAxis)
            SetComboBoxText(ComboBoxThird, crossesAxisItems, _pieChart.Axis(3).CrossesAxis)
            SetComboBoxText(ComboBoxSecond, crossesAxisItems, _pieChart.Axis(2).CrossesAxis)

            Dim gridTextItems As String = StringTable.ReadString(60067)
            SetComboBoxText(ComboBoxSeventh, gridTextItems, _pieChart.GridLine1(0).Txt)
            SetComboBoxText(ComboBoxFourth, gridTextItems, _pieChart.GridLine2(0).Txt)
            SetComboBoxText(ComboBoxSixth, gridTextItems, _pieChart.GridLine1(1).Txt)
            SetComboBoxText(ComboBoxFifth, gridTextItems, _pieChart.GridLine2(1).Txt)
            PlotFormFactory.BuildExtraLines(_pieChart.NumExtraLines, _pieChart.ExtraLines, _pieChart.ExtraLineAddEnds, _pieChart.GridLine1(0), _pieChart.GridLine2(0), _pieChart.GridLine1(1), _pieChart.GridLine2(1))
            RebuildLegendGroups()

            'Axis lines
            SetCheckBoxEnabledState(chkLineAxis1, PanelLineAxis1, _pieChart.Axis(0).Line.Active)
            SetCheckBoxEnabledState(chkLineAxis2, PanelLineAxis2, _pieChart.Axis(1).Line.Active)
            SetCheckBoxEnabledState(chkLineAxis3, PanelLineAxis3, _pieChart.Axis(2).Line.Active)
            SetCheckBoxEnabledState(chkLineAxis4, PanelLineAxis4, _pieChart.Axis(3).Line.Active)

            InitLineGroupButton(btnAxis1Line, _pieChart.Axis(0).Line)
            InitLineGroupButton(btnAxis2Line, _pieChart.Axis(1).Line)
            InitLineGroupButton(btnAxis3Line, _pieChart.Axis(2).Line)
            InitLineGroupButton(btnAxis4Line, _pieChart.Axis(3).Line)
            AttachButtonClick(btnAxisLineFormat1)
            AttachButtonClick(btnAxisLineFormat2)

            'Reference Lines
            SetCheckBoxEnabledState(chkRef1, PanelRef1, _pieChart.Axis(0).Ref.Active)
            SetCheckBoxEnabledState(chkRef2, PanelRef2, _pieChart.Axis(1).Ref.Active)
            SetCheckBoxEnabledState(chkRef3, PanelRef3, _pieChart.Axis(2).Ref.Active)
            SetCheckBoxEnabledState(chkRef4, PanelRef4, _pieChart.Axis(3).Ref.Active)
            AttachButtonClick(btnRefFormat1)
            AttachButtonClick(btnRefFormat2)
            AttachButtonClick(btnRefFormat3)
            AttachButtonClick(btnRefFormat4)

            Dim decimalsItems As String = StringTable.ReadString(298928)
            SetComboBoxSelectedIndex(cboAxis1RefDecimals, decimalsItems, _pieChart.Axis(0).Ref.DecimalsIn)
            SetComboBoxSelectedIndex(cboAxis2RefDecimals, decimalsItems, _pieChart.Axis(1).Ref.DecimalsIn)
            SetComboBoxSelectedIndex(cboAxis3RefDecimals, decimalsItems, _pieChart.Axis(2).Ref.DecimalsIn)
            SetComboBoxSelectedIndex(cboAxis4RefDecimals, decimalsItems, _pieChart.Axis(3).Ref.DecimalsIn)

            'Tick Major and Minor Lines
            SetCheckBoxEnabledState(chkTickMajor1, PanelTickMajor1, _pieChart.Axis(0).TickMajor.Active)
            SetCheckBoxEnabledState(chkTickMajor2, PanelTickMajor2, _pieChart.Axis(1).TickMajor.Active)
            SetCheckBoxEnabledState(chkTickMinor1, PanelTickMinor1, _pieChart.Axis(0).TickMinor.Active)
            SetCheckBoxEnabledState(chkTickMinor2, PanelTickMinor2, _pieChart.Axis(1).TickMinor.Active)
            SetCheckBoxEnabledState(chkTickMajor3, PanelTickMajor3, _pieChart.Axis(2).TickMajor.Active)
            SetCheckBoxEnabledState(chkTickMajor4, PanelTickMajor4, _pieChart.Axis(3).TickMajor.Active)
            SetCheckBoxEnabledState(chkTickMinor3, PanelTickMinor3, _pieChart.Axis(2).TickMinor.Active)
            SetCheckBoxEnabledState(chkTickMinor4, PanelTickMinor4, _pieChart.Axis(3).TickMinor.Active)
            AttachButtonClick(btnTickFormat1)
            AttachButtonClick(btnTickFormat2)
            AttachButtonClick(btnTickFormat3)
            AttachButtonClick(btnTickFormat4)
            AttachButtonClick(btnTickFormat5)
            AttachButtonClick(btnTickFormat6)
            AttachButtonClick(btnTickFormat7)
            AttachButtonClick(btnTickFormat8)
            AttachButtonClick(btnTickFormat9)
            AttachButtonClick(btnTickFormat10)
            AttachButtonClick(Button01)
            AttachButtonClick(Button02)

            'Extra symbols
            With _pieChart.ExtraSymbols.Ref(1)
                SetTextBoxText(0, TextBoxFive, .LocationX)
                SetTextBoxText(0, TextBoxFour, .LocationY)
            End With
            InitSymbolButton(SplitButtonSecond, _pieChart.ExtraSymbols.Group(1))
            FillExtraSymbolItems(0)
            AttachButtonClick(Button04)
            AttachButtonClick(Button03)
            AttachButtonClick(Button06)
            AttachButtonClick(Button05)
            AttachButtonClick(Button11)
            AttachButtonClick(Button10)
            AttachButtonClick(Button13)
            AttachButtonClick(Button12)
            RefreshLegendList(0)
            RefreshDataList(0)

            'Slices
            SetCheckBoxEnabledState(ShowLabelsCheck, ResetButton, _pieChart.PlotData.ShowSliceFill)
            SetCheckBoxEnabledState(ShowPercentCheck, SaveButton, _pieChart.PlotData.ShowSliceBorder)
            AttachButtonClick(ResetButton)
            AttachButtonClick(SaveButton)
            AttachButtonClick(BackButton)
            AttachButtonClick(NextButton)

            SetSpinBoxValue(spnPieLabelPercent, _pieChart.LegendLabelsOut.GLab(0).TxT.ExtraRadius(0))
            SetSpinBoxValue(spnPieLabelValue, _pieChart.LegendLabelsValues.GLab(0).TxT.ExtraRadius(0))
            SetSpinBoxValue(spnRadiusMatch, _pieChart.LegendLabelsPercents.GLab(0).TxT.ExtraRadius(0))

            'Background
            SetCheckBoxEnabledState(CheckBoxSecond, PanelThird, _pieChart.PlotData.ShowBackgroundFrame)
            SetCheckBoxEnabledState(CheckBoxThird, PanelSixth, _pieChart.PlotData.ShowBackgroundFill)
            SetCheckBoxEnabledState(CheckBoxFourth, PanelFifth, _pieChart.PlotData.ShowInteriorFill)
            InitLineGroupButton(SplitButtonFirst, _pieChart.PlotData.BackgroundFrame)
            InitFillButton(btnBackgroundFillColor, _pieChart.PlotData.BackgroundFill)
            InitFillButton(btnInteriorFillColor, _pieChart.PlotData.InteriorFill)

            'Layout
            SetSpinBoxValue(PieSizeSpin, _pieChart.PlotData.BackgroundTransparency)
            SetSpinBoxValue(spnInteriorTransparency, _pieChart.PlotData.InteriorTransparency)
            SetSpinBoxValue(spnGraphLayoutRight, _pieChart.PlotData.Margin(2))
            SetSpinBoxValue(spnGraphLayoutLeft, _pieChart.PlotData.Margin(3))
            SetSpinBoxValue(spnGraphLayoutTop, _pieChart.PlotData.Margin(0))
            SetSpinBoxValue(spnGraphLayoutBottom, _pieChart.PlotData.Margin(1))
            SetSpinBoxValue(LabelOffsetSpin, _pieChart.PlotData.DataHeight)
            SetSpinBoxValue(ExplodeOffsetSpin, _pieChart.PlotData.DataWidth)
            SetSpinBoxValue(SliceSpin, _pieChart.PlotData.StartAngle)

            Dim sliceDirectionItems As String = StringTable.ReadString(314784)
            SetComboBoxSelectedIndex(ColorCombo, sliceDirectionItems, _pieChart.PlotData.SliceDirection)
            AttachButtonClick(BtnValueFormat)
            AttachButtonClick(BtnPercentFormat)
            Panel3.Enabled = False
            FillGroupLabelItems(0)
            PanelSlot55.Enabled = False
            FillLegendLabelItems(0)
            AttachButtonClick(btnLegendFormat1)
            AttachButtonClick(btnLegendFormat2)
            SyncLegendRadioButtons()
            BindLabelRotationRadios()

            'Legend
            SetCheckBoxEnabledState(chkGroupLegendLabel, PanelGroupLegendLabel, _pieChart.Legend.Label.Active)
            SetCheckBoxEnabledState(chkGroupLegendLabel2, PanelGroupLegendLabel2, _pieChart.Legend.Label2.Active)
            SetCheckBoxChecked(chkGroupLegendActive, _pieChart.Legend.Active)
            SetCheckBoxEnabledState(ShowValuesCheck, ChartPanel, _pieChart.Legend.ShowFrame)
            SetCheckBoxEnabledState(ShowLegendCheck, LegendPanel, _pieChart.Legend.ShowFill)
            SetCheckBoxPairEnabled(chkGroupLegendGroups, PanelGroupLegendGroupsMain, PanelGroupLegendGroupsFunc, _pieChart.Legend.ShowGroups)

            SetCheckBoxEnabledState(chkGroupLegendLabelsGroups, PanelGroupLegendLabelsGroupsMain, _pieChart.LegendLabelsOut.ShowGroups)
            SetCheckBoxEnabledState(chkGroupLegendValuesGroups, PanelGroupLegendValuesGroupsMain, _pieChart.LegendLabelsValues.ShowGroups)
            SetCheckBoxEnabledState(chkGroupLegendPercentsGroups, PanelGroupLegendPercentsGroupsMain, _pieChart.LegendLabelsPercents.ShowGroups)
            UpdateEnabledWhenAnyChecked()
            FillLegendLabelItems(0)

            SetCheckBoxChecked(chkLegendNewColumn, _pieChart.Legend.GroupLabels(1).NewColumn)
            SetCheckBoxEnabledState(chkLegendAddVerticalLine, PanelLegendAddVerticalLine, _pieChart.Legend.GroupLabels(1).ShowVertSpace)
            SetCheckBoxEnabledState(chkLegendCustom, PanelLegendCustom, _pieChart.Legend.GroupLabels(1).CustomTitle)
            Dim legendLabelItems As String = StringTable.ReadString(60160)
            SetComboBoxText(cboGroupLegendLabelFontName, legendLabelItems, _pieChart.Legend.Label.Text)
            SetComboBoxText(cboGroupLegendLabelFontName2, legendLabelItems, _pieChart.Legend.Label2.Text)
            InitFillButton(PrintSplitButton, _pieChart.Legend.Fill)
            InitLineGroupButton(ExportSplitButton, _pieChart.Legend.Frame)
            AttachButtonClick(btnLegendFormat3)
            AttachButtonClick(btnLegendFormat4)
            AttachButtonClick(ButtonFive)
            AttachButtonClick(ButtonSlot52)
            AttachButtonClick(btnLegendFormat5)
            AttachButtonClick(btnLegendFormat6)
            AttachButtonClick(ButtonMain)
            AttachButtonClick(btnLegendFormat7)
            AttachButtonClick(ButtonSeven)
            AttachButtonClick(ButtonSix)

            'General Samples
            SetSpinBoxValue(SpinBoxSecond, _pieChart.DataLimits.NumGroups)

            'Fixed Range Y Axis 1 and Log Scales
            Dim rangeItems As String = StringTable.ReadString(60213)
            SetComboBoxText(ComboBoxNinth, rangeItems, CStr(_pieChart.DataLimits.YMin))
            SetComboBoxText(ComboBoxEighth, rangeItems, CStr(_pieChart.DataLimits.YMax))
            SetCheckBoxChecked(CheckBoxFirst, _pieChart.DataLimits.YIntsOnly)
            AttachButtonClick(ButtonFirst)

            If Not _isLoaded Then
                Select Case _pieChart.DataLimits.Custom
                    Case 0
                        RadioExampleAuto.Checked = True
                        PanelNC222.Enabled = False
                    Case 1
                        _radioExampleCustom.Checked = True
                        PanelNC222.Enabled = True
                End Select
                AddHandler RadioExampleAuto.CheckedChanged, AddressOf OnCustomModeChanged
            End If
            AttachButtonClick(btnCustomFormat1)
            AttachButtonClick(btnCustomFormat2)
            SetSpinBoxValue(LineWidthSpin, _pieChart.Legend.Transparency)

            Dim colorSourceItems As String = StringTable.ReadString(314837)
            Dim angleItems As String = StringTable.ReadString(314894)
            Dim symbolSizeItems As String = StringTable.ReadString(60687)
            Dim vertSpacingItems As String = StringTable.ReadString(60730)
            Dim symDisplayItems As String = StringTable.ReadString(314992)
            Dim entryDirectionItems As String = StringTable.ReadString(61168)
            Dim numColumnsItems As String = StringTable.ReadString(61201)
            SetComboBoxSelectedIndex(cboLegendSymDisplayType, symDisplayItems, _pieChart.Legend.GLabSymDisplayType)
            SetComboBoxSelectedIndex(ComboBox2, symbolSizeItems, _pieChart.Legend.GLabUseActualSymSize)
            SetComboBoxSelectedIndex(cboLegendNumColumns, numColumnsItems, _pieChart.Legend.NumColumns)
            SetComboBoxSelectedIndex(cboLegendEntryDirection, entryDirectionItems, _pieChart.Legend.EntryDirection)
            SetComboBoxSelectedIndex(cboLegendVertSpacing, vertSpacingItems, _pieChart.Legend.VertSpacingType)
            SetComboBoxSelectedIndex(ComboBoxOne, colorSourceItems, _pieChart.Legend.GLabColorSource)
            SetComboBoxSelectedIndex(ComboBoxSlot51, colorSourceItems, _pieChart.LegendLabelsOut.GLabColorSource)
            SetComboBoxSelectedIndex(cboValuesColorSource, colorSourceItems, _pieChart.LegendLabelsValues.GLabColorSource)
            SetComboBoxSelectedIndex(cboPercentsColorSource, colorSourceItems, _pieChart.LegendLabelsPercents.GLabColorSource)
            SetComboBoxSelectedIndex(cboLabelsOutAngle, angleItems, _pieChart.LegendLabelsOut.GLabAngleAll)
            SetComboBoxSelectedIndex(cboValuesAngle, angleItems, _pieChart.LegendLabelsValues.GLabAngleAll)
            SetComboBoxSelectedIndex(cboPercentsAngle, angleItems, _pieChart.LegendLabelsPercents.GLabAngleAll)
            Dim activeOnlyItems As String = StringTable.ReadString(61312)
            SetComboBoxSelectedIndex(SubjectCombo, activeOnlyItems, _pieChart.Legend.ActiveOnlyIfMultiGroups)
            SetSpinBoxValue(spnLegendVerticalSpace, _pieChart.Legend.GroupLabels(1).VerticalSpace)
            SetSpinBoxValue(spnLabelsOutRadius, _pieChart.LegendLabelsOut.GLab(1).TxT.ExtraRadius(0))
            SetSpinBoxValue(spnLabelsOutRotation, _pieChart.LegendLabelsOut.GLab(1).TxT.Rotation(0))
            SetSpinBoxValue(spnLabelsOutShiftH, _pieChart.LegendLabelsOut.GLab(1).TxT.ShiftH(0))
            SetSpinBoxValue(spnLabelsOutShiftV, _pieChart.LegendLabelsOut.GLab(1).TxT.ShiftV(0))
            SetSpinBoxValue(SpinBoxFour, _pieChart.Legend.GroupLabels(0).SymbolSize)
            SetSpinBoxValue(SpinBoxThird, _pieChart.Legend.GroupLabels(1).SymbolSize)
            SetTextBoxText(1, txtLegendTitle, _pieChart.Legend.GroupLabels(1).Title.Text)
            SetTextBoxText(1, TextBoxSix, _pieChart.Legend.GroupLabels(1).TxT.Text)
            SetTextBoxText(1, txtLabelsOutText, _pieChart.LegendLabelsOut.GLab(1).TxT.Text)

            SetCheckBoxEnabledState(CheckBoxTwo, PanelSeven, _pieChart.Legend.GroupLabels(1).CustomFont)
            SetCheckBoxEnabledState(chkLabelsOutCustomFont, PanelLabelsOutCustomFont, _pieChart.LegendLabelsOut.GLab(1).CustomFont)
            SetCheckBoxEnabledState(CheckBoxOne, Panel22, _pieChart.Legend.GroupLabels(1).CustomLabel)
            SetCheckBoxEnabledState(chkLabelsOutCustomLabel, PanelLabelsOutCustomLabel, _pieChart.LegendLabelsOut.GLab(1).CustomLabel)
            SetCheckBoxEnabledState(CheckBoxThree, PanelSix, _pieChart.Legend.GroupLabels(1).CustomLayout)
            SetCheckBoxEnabledState(chkLabelsOutCustomLayout, PanelLabelsOutCustomLayout, _pieChart.LegendLabelsOut.GLab(1).CustomLayout)
            SetCheckBoxEnabledState(CheckBox2, PanelLegendCustomSize, _pieChart.Legend.GroupLabels(1).CustomSize)

            SetSpinBoxValue(SpinBox10, _pieChart.Legend.MarginInside(0))
            SetSpinBoxValue(SpinBox9, _pieChart.Legend.MarginInside(1))
            SetSpinBoxValue(SpinBox8, _pieChart.Legend.MarginInside(2))
            SetSpinBoxValue(SpinBox7, _pieChart.Legend.MarginInside(3))
            SetSpinBoxValue(SpinBox6, _pieChart.Legend.MarginInsideBetweenColumns)
            SetSpinBoxValue(SpinBox11, _pieChart.Legend.MarginInsideBetweenSymText)
            SetSpinBoxValue(spnLegendRowSectionMargin, _pieChart.Legend.MarginBetweenRowSections)
            SetSpinBoxValue(SpinBoxFirst, _pieChart.Legend.Margin(0))
            SetSpinBoxValue(spnLegendMargin2, _pieChart.Legend.Margin(1))
            SetSpinBoxValue(spnLegendMargin3, _pieChart.Legend.Margin(2))
            SetSpinBoxValue(SpinBox5, _pieChart.Legend.Margin(3))
            SetSpinBoxValue(spnLegendSpacingAfter, _pieChart.Legend.SpacingAfter)
            SetSpinBoxValue(SpinBox2, _pieChart.Legend.SpacingBefore)
            SetSpinBoxValue(StartAngleSpin, _pieChart.Legend.ShiftV)
            SetSpinBoxValue(GapWidthSpin, _pieChart.Legend.ShiftH)

            'connecting lines
            SetCheckBoxEnabledState(CheckShowConnectingLines, PanelLineConnect, _pieChart.ConnectingLines.ShowGroups)
            UpdateEnabledWhenChecked()
            FillConnectingLineItems(0)
            Dim lineStartItems As String = StringTable.ReadString(315140)
            Dim lineEndItems As String = StringTable.ReadString(315163)
            SetComboBoxSelectedIndex(DropDownGLineStart, lineStartItems, _pieChart.ConnectingLines.GLine(0).StartReference)
            SetComboBoxSelectedIndex(DropDownGLineEnd, lineEndItems, _pieChart.ConnectingLines.GLine(0).EndReference)
            SetComboBoxSelectedIndex(DropDownGLineCustomStart, lineStartItems, _pieChart.ConnectingLines.GLine(1).StartReference)
            SetComboBoxSelectedIndex(DropDownGLineCustomEnd, lineEndItems, _pieChart.ConnectingLines.GLine(1).EndReference)

            'Custom
            SetSpinBoxValue(spnLineConnect2ShiftStartX, _pieChart.ConnectingLines.GLine(1).ShiftStartX)
            SetSpinBoxValue(spnLineConnect2ShiftStartY, _pieChart.ConnectingLines.GLine(1).ShiftStartY)
            SetSpinBoxValue(SpinCustomLineShiftEndX, _pieChart.ConnectingLines.GLine(1).ShiftEndX)
            SetSpinBoxValue(SpinCustomLineShiftEndY, _pieChart.ConnectingLines.GLine(1).ShiftEndY)

            'Format
            SetCheckBoxEnabledState(chkLineConnect2Format, PanelLineConnect2Format, _pieChart.ConnectingLines.GLine(1).CustomFormat)
            'Start
            SetCheckBoxEnabledState(chkLineConnect2Start, PanelLineConnect2Start, _pieChart.ConnectingLines.GLine(1).CustomStart)
            'End
            SetCheckBoxEnabledState(CheckGLineCustomEnd, PanelNC130, _pieChart.ConnectingLines.GLine(1).CustomEnd)
            InitLineGroupButton(BtnConnectingLineFormat, _pieChart.ConnectingLines.GLine(0).LineFormat)
            InitLineGroupButton(BtnGLineCustomConnectingLineFormat, _pieChart.ConnectingLines.GLine(1).LineFormat)

            SetTextBoxText(0, TextBoxFourth, "")
            SetTextBoxText(0, TextBoxSecond, "")
            SetTextBoxText(0, TextBoxThird, "")
            SetTextBoxText(0, TextBoxFirst, "")
            FillLineItems(0)
            InitLineGroupButton(SplitButtonMain, _pieChart.Line(1).Line)

            'Grids
            SetCheckBoxEnabledState(chkGridXMajor, PanelGridXMajor, _pieChart.Axis(0).GridMajor.Active)
            SetCheckBoxEnabledState(chkGridXMinor, PanelGridXMinor, _pieChart.Axis(0).GridMinor.Active)
            SetCheckBoxEnabledState(chkGridY1Major, PanelGridY1Major, _pieChart.GridLine1(1).Active)
            SetCheckBoxEnabledState(chkGridY1Minor, PanelGridY1Minor, _pieChart.GridLine2(1).Active)
            SetCheckBoxEnabledState(chkGridY2Major, PanelGridY2Major, _pieChart.Axis(3).GridMajor.Active)
            SetCheckBoxEnabledState(chkGridY2Minor, PanelGridY2Minor, _pieChart.Axis(3).GridMinor.Active)
            SetCheckBoxEnabledState(chkGridY3Major, PanelGridY3Major, _pieChart.GridLine1(0).Active)
            SetCheckBoxEnabledState(chkGridY3Minor, PanelGridY3Minor, _pieChart.GridLine2(0).Active)
            InitLineGroupButton(btnGridXMajor, _pieChart.Axis(0).GridMajor.Line)
            InitLineGroupButton(btnGridXMinor, _pieChart.Axis(0).GridMinor.Line)
            InitLineGroupButton(btnAxis4MajorGridAxis3, _pieChart.GridLine1(1).Line)
            InitLineGroupButton(btnAxis4MinorGridAxis3, _pieChart.GridLine2(1).Line)
            InitLineGroupButton(btnAxis2GridMax, _pieChart.Axis(3).GridMajor.Line)
            InitLineGroupButton(btnAxis2GridMin, _pieChart.Axis(3).GridMinor.Line)
            InitLineGroupButton(btnAxis4MajorGridAxis1, _pieChart.GridLine1(0).Line)
            InitLineGroupButton(btnAxis4MinorGridAxis1, _pieChart.GridLine2(0).Line)

            Dim collapsed As Boolean = (GlobalSettings.PlotWidth = 1)
            ChartHelpers.TogglePanelCollapse(collapsed, ButtonSecond, PanelCurvedFirst, PanelNinth, SplitContainerFirst)
            If GlobalSettings.PlotWidth = 0 Then
                ButtonSecond.Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1, True)
            Else
                ButtonSecond.Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1, True)
            End If
            OnScaleSelectionChanged(0)
            OnScaleSelectionChanged(1)
            UpdateAxisControls()
        End Sub
    End Class
End Namespace
