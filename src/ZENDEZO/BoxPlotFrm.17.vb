Imports RenlevoControls

Namespace ZENDEZO
	Partial Public NotInheritable Class BoxPlotFrm
		Inherits Form

		''' <summary>
		''' Copies the settings held in _boxPlot into the controls of the options form and sets
		''' which controls are enabled or visible to match. Most controls go through a get, helper,
		''' set sequence. The getter returns the control, a helper such as SetControlEnabledOnCheck
		''' or SetComboTextValue updates it from the stored value, and the paired setter stores it
		''' back. Only the AddHandler blocks depend on _isReady; everything else is applied on every
		''' call.
		''' </summary>
		Private Sub LoadSettingsIntoControls()
			Dim legendColorItems, symbolSizeItems, symbolDisplayItems As String

			' Each gap is copied only when it clears its lower bound. GapAddedPlots and GapGroup
			' need 0 or more, while GapSubgroup accepts negatives down to -99. A value below its
			' bound leaves the spin box showing what it held before this call.
			If _boxPlot.GapAddedPlots >= 0 Then
				GetSpinBoxControl18().Value = CDec(_boxPlot.GapAddedPlots)
			End If
			If _boxPlot.GapSubgroup >= -99 Then
				GetSpinBoxNC4().Value = CDec(_boxPlot.GapSubgroup)
			End If
			If _boxPlot.GapGroup >= 0 Then
				GetSpinBoxNC3().Value = CDec(_boxPlot.GapGroup)
			End If
			' Side(0) fills GetSpinBox04 and GetSpinBoxNC1, and Side(1) fills GetSpinBox03 and
			' GetSpinBoxNC2. The numbers in the control names do not follow the side index.
			GetSpinBox04().Value = CDec(_boxPlot.Box.Side(0).CrossbarTick)
			GetSpinBox03().Value = CDec(_boxPlot.Box.Side(1).CrossbarTick)
			GetSpinBoxNC1().Value = CDec(_boxPlot.Box.Side(0).CrossbarPct)
			GetSpinBoxNC2().Value = CDec(_boxPlot.Box.Side(1).CrossbarPct)
			' The inner fence percent goes to GetSpinBox02 and the outer one to GetSpinBox01. The
			' inner and outer multipliers go to the whisker and width spin boxes. Go by these
			' assignments rather than the control names.
			GetSpinBox02().Value = CDec(_boxPlot.Box.PcntInnerFence)
			GetSpinBox01().Value = CDec(_boxPlot.Box.PcntOuterFence)
			get_WhiskerSpinBox().Value = CDec(_boxPlot.Box.MultInnerFence)
			get_WidthSpinBox().Value = CDec(_boxPlot.Box.MultOuterFence)
			' Fewer than 5 calculation points is never shown; the spin box gets 100 instead. A
			' stored 3 displays as 100, while a stored 5 or 250 displays as it is. This line does
			' not change _boxPlot.Density.NumCalcPoints.
			If _boxPlot.Density.NumCalcPoints >= 5 Then
				GetSpinBoxSlot2().Value = CDec(_boxPlot.Density.NumCalcPoints)
			Else
				GetSpinBoxSlot2().Value = 100
			End If
			' The width percent is loaded whatever IntWidthMethod holds. The Select Case below
			' only decides whether this spin box is enabled, which happens only for method 1.
			GetSpinBoxSlot3().Value = CDec(_boxPlot.Density.IntWidthPctRange)

			' Only 0 and 1 are handled. Any other SourceMedian leaves both radios and the enabled
			' state of GetButton03 as they were before this call. The same holds for the whisker,
			' crossbar, line source, fence type, width method and orientation blocks that follow.
			Select Case _boxPlot.Box.SourceMedian
				Case 0
					GetRadioButtonNC1().Checked = True
					GetButton03().Enabled = True
				Case 1
					GetRadioButtonNC2().Checked = True
					GetButton03().Enabled = False
			End Select

			' Side(0) uses GetButton07 with GetRadioButton05 and 06, and Side(1) below uses
			' GetButton09 with GetRadioButton03 and 04. The edit button is enabled only when the
			' source is 0.
			Select Case _boxPlot.Box.Side(0).SourceWhisker
				Case 0
					GetButton07().Enabled = True
					GetRadioButton05().Checked = True
				Case 1
					GetButton07().Enabled = False
					GetRadioButton06().Checked = True
			End Select

			Select Case _boxPlot.Box.Side(1).SourceWhisker
				Case 0
					GetButton09().Enabled = True
					GetRadioButton03().Checked = True
				Case 1
					GetButton09().Enabled = False
					GetRadioButton04().Checked = True
			End Select

			Select Case _boxPlot.Box.Side(0).SourceCrossbar
				Case 0
					GetButton112().Enabled = True
					GetRadioButton09().Checked = True
				Case 1
					GetButton112().Enabled = False
					GetRadioButton10().Checked = True
			End Select

			Select Case _boxPlot.Box.Side(1).SourceCrossbar
				Case 0
					GetButton10().Enabled = True
					GetRadioButton07().Checked = True
				Case 1
					GetButton10().Enabled = False
					GetRadioButton08().Checked = True
			End Select

			' The edit button is enabled for Custom and disabled for Parent. Any other LineSource
			' leaves it and both radios unchanged.
			Select Case _boxPlot.ErrBar.LineSource
				Case Enums._ParentCustom.Custom
					GetRadioButton1().Checked = True
					GetButtonControl44().Enabled = True
				Case Enums._ParentCustom.Parent
					GetRadioButton3().Checked = True
					GetButtonControl44().Enabled = False
			End Select

			' FenceType 0 shows GetPanel06 and hides GetPanel07, and 1 does the reverse. The four
			' fence spin boxes loaded above keep their values whichever panel is shown.
			Select Case _boxPlot.Box.FenceType
				Case 0
					GetRadioButton02().Checked = True
					GetPanel06().Visible = True
					GetPanel07().Visible = False
				Case 1
					GetRadioButton01().Checked = True
					GetPanel06().Visible = False
					GetPanel07().Visible = True
			End Select

			Select Case _boxPlot.Density.IntWidthMethod
				Case 0
					GetRadioButtonSlot2().Checked = True
					GetSpinBoxSlot3().Enabled = False
				Case 1
					GetRadioButtonSlot1().Checked = True
					GetSpinBoxSlot3().Enabled = True
			End Select

			' Orientation 1 checks GetRadioButtonNC8 and 0 checks GetRadioButtonNC10. The cases
			' are listed in the opposite order to the other blocks, so keep each value paired with
			' its control when editing.
			Select Case _boxPlot.PlotData.Orientation
				Case 1
					GetRadioButtonNC8().Checked = True
				Case 0
					GetRadioButtonNC10().Checked = True
			End Select

			' This runs before any Labs title text is copied into the combos below, so the combos
			' show the titles as they stand after this call.
			_boxPlot.SetLabelsOnScreen()

			Dim symbolDisplayIndex As Integer
			Dim legendTitleItems, G, G1, PlotSubGroupLab, scaleItems, logBaseItems, X1, Y1, binUnitItems, logFormatItems, binUnitTypeItems As String
			Dim spacingItems, vLabWidthItems, vertSpacingItems, showSymbolItems, displayAsSquaresItems, labelOrderItems As String
			Dim entryDirectionItems, numColumnsItems, maxRefItems, minRefItems, crossesItems, gridLineItems As String
			Dim shift As Integer

			Dim chk As CheckBox = GetCheckBox4()
			SetCheckBoxValue(chk, _boxPlot.Box.NumSections)
			SetCheckBox4(DirectCast(chk, CheckBoxNC))

			' Handlers are attached only while _isReady is False, so a repeat call does not attach
			' each one again and fire it twice per event. This block comes after the spin box and
			' radio assignments above, so on the first call those assignments raise no
			' ValueChanged or CheckedChanged handling. On any call where the handlers are already
			' attached, every assignment in this method can raise them, including those above this
			' block.
			If Not _isReady Then
				AddHandler GetRadioButtonSlot2().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButtonSlot1().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButtonNC8().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButtonNC10().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButtonNC2().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButtonNC1().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButton06().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButton05().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButton04().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButton03().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButton10().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButton09().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButton08().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButton07().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButton02().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButton01().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButton3().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButton1().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetCheckedList3().SelectedIndexChanged, AddressOf OnSymbolSelectionChanged2
				AddHandler GetCheckedList4().SelectedIndexChanged, AddressOf OnCommentSelectionChanged
				AddHandler GetCheckedList2().SelectedIndexChanged, AddressOf OnLineItemCheckChanged
				AddHandler GetCheckedList1().SelectedIndexChanged, AddressOf OnVerticalLabelSelectionChanged
				AddHandler GetCheckedListBoxControl58().SelectedIndexChanged, AddressOf OnBoxPlotLegendSelectionChanged
				AddHandler GetCheckedListBox50().SelectedIndexChanged, AddressOf OnLegendItemSelected
				AddHandler GetCheckedListBox09().SelectedIndexChanged, AddressOf OnLegendGroupItemCheckChanged
				AddHandler GetCheckedListBox49().SelectedIndexChanged, AddressOf OnLegendSelectionChanged
				AddHandler GetCheckedList1().ItemCheck, AddressOf OnItemCheck
				AddHandler GetCheckedListBox50().ItemCheck, AddressOf OnItemCheck
				AddHandler GetCheckedListBoxControl58().ItemCheck, AddressOf OnItemCheck
				AddHandler GetCheckedListBox09().ItemCheck, AddressOf OnItemCheck
				AddHandler GetCheckedListBox49().ItemCheck, AddressOf OnItemCheck
				AddHandler GetCheckedList2().ItemCheck, AddressOf OnItemCheck
				AddHandler GetCheckedList3().ItemCheck, AddressOf OnItemCheck
				AddHandler GetCheckedList4().ItemCheck, AddressOf OnItemCheck
				AddHandler get_ButtonNC().Click, AddressOf OnOptionButtonClick
				AddHandler GetButton110().Click, AddressOf OnOptionButtonClick
				AddHandler GetButtonSlot192().Click, AddressOf OnOptionButtonClick
				AddHandler GetButton22().Click, AddressOf OnOptionButtonClick
				AddHandler GetButtonSlot8().Click, AddressOf OnOptionButtonClick
				AddHandler GetButton34().Click, AddressOf OnOptionButtonClick
				AddHandler GetSpinBox04().ValueChanged, AddressOf OnParameterValueChanged
				AddHandler GetSpinBox03().ValueChanged, AddressOf OnParameterValueChanged
				AddHandler GetSpinBoxNC1().ValueChanged, AddressOf OnParameterValueChanged
				AddHandler GetSpinBoxNC2().ValueChanged, AddressOf OnParameterValueChanged
				AddHandler GetSpinBoxNC3().ValueChanged, AddressOf OnParameterValueChanged
				AddHandler GetSpinBoxNC4().ValueChanged, AddressOf OnParameterValueChanged
				AddHandler GetSpinBoxControl18().ValueChanged, AddressOf OnParameterValueChanged
				AddHandler get_WhiskerSpinBox().ValueChanged, AddressOf OnParameterValueChanged
				AddHandler get_WidthSpinBox().ValueChanged, AddressOf OnParameterValueChanged
				AddHandler GetSpinBox02().ValueChanged, AddressOf OnParameterValueChanged
				AddHandler GetSpinBox01().ValueChanged, AddressOf OnParameterValueChanged
				AddHandler GetSpinBoxSlot2().ValueChanged, AddressOf OnParameterValueChanged
				AddHandler GetSpinBoxSlot3().ValueChanged, AddressOf OnParameterValueChanged
			End If

			Dim radio1 As RadioButtonNC = GetRadioButton5()
			Dim radio2 As RadioButtonNC = GetRadioButton9()
			Dim radio3 As RadioButtonNC = GetRadioButton7()
			' SelectRadioByIndex checks one of the three radios from HP.BinType. The three are
			' then stored back in the reverse of the order they were fetched. ApplyBinType is
			' called only later, after these radios hold their state.
			SelectRadioByIndex(radio1, radio2, radio3, _boxPlot.HP.BinType)
			SetRadioButton8(radio3)
			SetRadioButton102(radio2)
			SetRadioButton6(radio1)

			chk = GetCheckBox063()
			Dim ctl As Control = GetPanelNC62()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title1(2).Active)
			SetPanelNC6(DirectCast(ctl, PanelNC))
			SetCheckBox06(DirectCast(chk, CheckBoxNC))

			' G and G1 are the texts passed with the outer title combos. A single factor uses one
			' pair of strings; any other NumFactors, including 0, uses the other pair.
			If _boxPlot.NumFactors = 1 Then
				G = Reporting.StringTable.ReadString(116187)
				G1 = Reporting.StringTable.ReadString(116254)
			Else
				G = Reporting.StringTable.ReadString(116309)
				G1 = Reporting.StringTable.ReadString(116412)
			End If

			PlotSubGroupLab = Reporting.StringTable.ReadString(116481)
			' For PlotKind.Slot1 with means or difference input, a suffix is appended to G and G1
			' and a prefix is put in front of PlotSubGroupLab. This must run before the eight
			' title combos below are filled, because they read these strings. Those combos get Tag
			' 494 only in this case; otherwise their Tag is left unchanged.
			If _boxPlot.PlotType = Reporting.LegendDrawing.PlotKind.Slot1 Then
				Select Case CurrentDataInputType
					Case Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
						G += Reporting.StringTable.ReadString(116572)
						G1 += Reporting.StringTable.ReadString(116572)
						PlotSubGroupLab = Reporting.StringTable.ReadString(116581) + PlotSubGroupLab
						GetComboBox07().Tag = 494
						GetComboBox06().Tag = 494
						GetComboBox05().Tag = 494
						GetComboBox04().Tag = 494
						GetComboBox43().Tag = 494
						GetComboBox40().Tag = 494
						GetComboBox35().Tag = 494
						GetComboBox32().Tag = 494
				End Select
			End If

			Dim cbo As ComboBoxNC = GetComboBox07()
			' Title indexes 2 and 0 take G for Title1 and G1 for Title2. Indexes 3 and 1 take
			' PlotSubGroupLab in both title arrays.
			SetComboTextValue(cbo, G, _boxPlot.Labs.Title1(2).Text)
			SetComboBox07(cbo)
			chk = GetCheckBox073()
			ctl = GetPanelNC5()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title2(2).Active)
			SetPanelNC52(DirectCast(ctl, PanelNC))
			SetCheckBox073(DirectCast(chk, CheckBoxNC))
			cbo = GetComboBox06()
			SetComboTextValue(cbo, G1, _boxPlot.Labs.Title2(2).Text)
			SetComboBox06(cbo)
			chk = GetCheckBox09()
			ctl = GetPanelNC4()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title1(3).Active)
			SetPanelNC42(DirectCast(ctl, PanelNC))
			SetCheckBox092(DirectCast(chk, CheckBoxNC))
			cbo = GetComboBox05()
			SetComboTextValue(cbo, PlotSubGroupLab, _boxPlot.Labs.Title1(3).Text)
			SetComboBox05(cbo)
			chk = GetCheckBox082()
			ctl = GetPanelNC3()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title2(3).Active)
			SetPanelNC3(DirectCast(ctl, PanelNC))
			SetCheckBox082(DirectCast(chk, CheckBoxNC))
			cbo = GetComboBox04()
			SetComboTextValue(cbo, PlotSubGroupLab, _boxPlot.Labs.Title2(3).Text)
			SetComboBox04(cbo)
			chk = GetCheckBox45()
			ctl = GetPanelNC2()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title1(0).Active)
			SetPanelNC23(DirectCast(ctl, PanelNC))
			SetCheckBox45(DirectCast(chk, CheckBoxNC))
			cbo = GetComboBox43()
			SetComboTextValue(cbo, G, _boxPlot.Labs.Title1(0).Text)
			SetComboBox43(cbo)
			chk = GetCheckBox46()
			ctl = GetPanelNC1()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title2(0).Active)
			SetPanelNC12(DirectCast(ctl, PanelNC))
			SetCheckBox46(DirectCast(chk, CheckBoxNC))
			cbo = GetComboBox40()
			SetComboTextValue(cbo, G1, _boxPlot.Labs.Title2(0).Text)
			SetComboBox40(cbo)
			chk = GetCheckBox37()
			ctl = GetPanelNC82()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title1(1).Active)
			SetPanelNC82(DirectCast(ctl, PanelNC))
			SetCheckBox37(DirectCast(chk, CheckBoxNC))
			cbo = GetComboBox35()
			SetComboTextValue(cbo, PlotSubGroupLab, _boxPlot.Labs.Title1(1).Text)
			SetComboBox35(cbo)
			chk = GetCheckBox382()
			ctl = GetPanelNC7()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title2(1).Active)
			SetPanelNC7(DirectCast(ctl, PanelNC))
			SetCheckBox382(DirectCast(chk, CheckBoxNC))
			cbo = GetComboBox32()
			SetComboTextValue(cbo, PlotSubGroupLab, _boxPlot.Labs.Title2(1).Text)
			SetComboBox32(cbo)

			chk = get_LegendCheckBox()
			ctl = GetButton052()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(0).ShowBoxFill)
			SetButton05(DirectCast(ctl, ButtonNC))
			SetCheckBox012(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox053()
			ctl = GetButton082()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(1).ShowBoxFill)
			SetButton082(DirectCast(ctl, ButtonNC))
			SetCheckBox052(DirectCast(chk, CheckBoxNC))
			chk = get_NotchCheckBox()
			ctl = GetButton042()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(0).ShowBoxBorder)
			SetButton04(DirectCast(ctl, ButtonNC))
			set_NotchCheckBox(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox092()
			ctl = GetButton122()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(1).ShowBoxBorder)
			SetButton122(DirectCast(ctl, ButtonNC))
			SetCheckBox09(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox072()
			ctl = GetPanel02()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(0).ShowWhisker)
			SetPanel02(DirectCast(ctl, PanelNC))
			SetCheckBox072(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox06()
			ctl = GetPanel03()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(1).ShowWhisker)
			SetPanel03(DirectCast(ctl, PanelNC))
			SetCheckBox063(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox08()
			ctl = GetPanel042()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(0).ShowCrossbar)
			SetPanel042(DirectCast(ctl, PanelNC))
			SetCheckBox08(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox022()
			ctl = GetPanel05()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(1).ShowCrossbar)
			SetPanel05(DirectCast(ctl, PanelNC))
			SetCheckBox022(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox03()
			ctl = GetPanelNC13()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.ShowMedianLine)
			SetPanelNC132(DirectCast(ctl, PanelNC))
			SetCheckBox03(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox042()
			ctl = GetButton062()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.ShowMedianSymbol)
			SetButton06(DirectCast(ctl, ButtonNC))
			SetCheckBox04(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox13()
			ctl = get_ResetButton()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.ShowDotPlot)
			set_ResetButton(DirectCast(ctl, ButtonOrange))
			SetCheckBox133(DirectCast(chk, CheckBoxNC))
			' For a means plot only, the button's visibility follows the Enabled state that
			' SetControlEnabledOnCheck gave it just above, and the panel follows the button. Moved
			' above that call, it would copy the state left from the previous load. The same
			' pattern repeats for the density, histogram, box plot, percentile and error bar
			' buttons below.
			If _isMeansPlot Then
				get_ResetButton().Visible = get_ResetButton().Enabled
				GetPanel16().Visible = get_ResetButton().Visible
			End If
			chk = GetCheckBoxSlot1()
			SetCheckBoxValue(chk, _boxPlot.Box.Jitter)
			SetCheckBoxSlot1(DirectCast(chk, CheckBoxNC))
			chk = get_MedianCheckBox()
			ctl = GetButton02()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(0).ShowMildOutliers)
			SetButton02(DirectCast(ctl, ButtonNC))
			set_MedianCheckBox(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox10()
			ctl = GetButton13()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(1).ShowMildOutliers)
			SetButton132(DirectCast(ctl, ButtonNC))
			SetCheckBox103(DirectCast(chk, CheckBoxNC))
			chk = get_OutlierCheckBox()
			ctl = GetButton01()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(0).ShowSevereOutliers)
			SetButton012(DirectCast(ctl, ButtonNC))
			set_OutlierCheckBox(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox112()
			ctl = GetButton143()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(1).ShowSevereOutliers)
			SetButton143(DirectCast(ctl, ButtonNC))
			SetCheckBox11(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox122()
			SetCheckBoxValue(chk, _boxPlot.Box.Notched)
			SetCheckBox122(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxControl1()
			ctl = GetPanelControl9()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.DataLabel.Active)
			SetPanelControl9(DirectCast(ctl, PanelNC))
			SetCheckBoxControl1(DirectCast(chk, CheckBoxNC))
			Dim btn As Button = GetButtonControl2()
			WireButtonClick(btn)
			SetButtonControl2(DirectCast(btn, ButtonNC))
			btn = GetButtonControl1()
			WireButtonClick(btn)
			SetButtonControl1(DirectCast(btn, ButtonNC))
			cbo = GetComboBoxControl3()
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(59413), _boxPlot.DataLabelPosition)
			SetComboBoxControl3(cbo)
			chk = GetCheckBoxSlot4()
			ctl = GetButtonOrange12()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Density.ShowDensity)
			SetButtonOrange12(DirectCast(ctl, ButtonOrange))
			SetCheckBoxSlot4(DirectCast(chk, CheckBoxNC))
			If _isMeansPlot Then
				GetButtonOrange12().Visible = GetButtonOrange12().Enabled
				GetPanelControl22().Visible = GetButtonOrange12().Visible
			End If
			chk = GetCheckBoxSlot2()
			ctl = GetButtonSlot3()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Density.ShowFill)
			SetButtonSlot3(DirectCast(ctl, ButtonNC))
			SetCheckBoxSlot2(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxSlot3()
			ctl = GetButtonSlot42()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Density.ShowBorder)
			SetButtonSlot4(DirectCast(ctl, ButtonNC))
			SetCheckBoxSlot3(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox11()
			ctl = GetButtonOrange5()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.HP.Active)
			SetButtonOrange5(DirectCast(ctl, ButtonOrange))
			SetCheckBox12(DirectCast(chk, CheckBoxNC))
			If _isMeansPlot Then
				GetButtonOrange5().Visible = GetButtonOrange5().Enabled
				GetPanel132().Visible = GetButtonOrange5().Visible
			End If
			chk = GetCheckBox7()
			ctl = GetButton1()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.HP.Histo.ActiveFill)
			SetButton24(DirectCast(ctl, ButtonNC))
			SetCheckBox8(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox9()
			ctl = GetPanel112()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.HP.Histo.ActiveLine)
			SetPanel123(DirectCast(ctl, PanelNC))
			SetCheckBox102(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox132()
			SetCheckBoxValue(chk, _boxPlot.HP.InteriorLines)
			SetCheckBox142(DirectCast(chk, CheckBoxNC))

			btn = GetButton04()
			WireButtonClick(btn)
			SetButton042(DirectCast(btn, ButtonNC))
			btn = GetButton06()
			WireButtonClick(btn)
			SetButton062(DirectCast(btn, ButtonNC))
			btn = GetButton072()
			WireButtonClick(btn)
			SetButton07(DirectCast(btn, ButtonNC))
			btn = GetButton05()
			WireButtonClick(btn)
			SetButton052(DirectCast(btn, ButtonNC))
			btn = GetButton14()
			WireButtonClick(btn)
			SetButton142(DirectCast(btn, ButtonNC))
			btn = GetButton16()
			WireButtonClick(btn)
			SetButton16(DirectCast(btn, ButtonNC))
			btn = GetButton153()
			WireButtonClick(btn)
			SetButton15(DirectCast(btn, ButtonNC))
			btn = GetButton132()
			WireButtonClick(btn)
			SetButton13(DirectCast(btn, ButtonNC))
			btn = GetButton44()
			WireButtonClick(btn)
			SetButton44(DirectCast(btn, ButtonNC))
			btn = GetButton41()
			WireButtonClick(btn)
			SetButton41(DirectCast(btn, ButtonNC))
			btn = GetButton36()
			WireButtonClick(btn)
			SetButton362(DirectCast(btn, ButtonNC))
			btn = GetButton33()
			WireButtonClick(btn)
			SetButton332(DirectCast(btn, ButtonNC))
			btn = GetButton42()
			WireButtonClick(btn)
			SetButton42(DirectCast(btn, ButtonNC))
			btn = GetButton39()
			WireButtonClick(btn)
			SetButton39(DirectCast(btn, ButtonNC))
			btn = GetButton342()
			WireButtonClick(btn)
			SetButton34(DirectCast(btn, ButtonNC))
			btn = GetButton31()
			WireButtonClick(btn)
			SetButton31(DirectCast(btn, ButtonNC))

			chk = GetCheckBox19()
			ctl = GetPanel032()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(0).Label.Active)
			SetPanel032(DirectCast(ctl, PanelNC))
			SetCheckBox19(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox18()
			ctl = GetPanel24()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(1).Label.Active)
			SetPanel24(DirectCast(ctl, PanelNC))
			SetCheckBox18(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox24()
			ctl = GetPanel10()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(2).Label.Active)
			SetPanel102(DirectCast(ctl, PanelNC))
			SetCheckBox242(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox172()
			ctl = GetPanel202()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(3).Label.Active)
			SetPanel203(DirectCast(ctl, PanelNC))
			SetCheckBox17(DirectCast(chk, CheckBoxNC))

			' X1 goes to axes 2 and 3, and Y1 goes to axes 0 and 1. Y1 is replaced only for
			' PlotKind.Slot1, where the data input type picks its text and the Tag of both Y-axis
			' combos. For other plot kinds those Tags are left as they were.
			X1 = Reporting.StringTable.ReadString(116590)
			Y1 = Reporting.StringTable.ReadString(116651)
			If _boxPlot.PlotType = Reporting.LegendDrawing.PlotKind.Slot1 Then
				Select Case CurrentDataInputType
					Case Enums._ProcDataInputType.Summary
						Y1 = Reporting.StringTable.ReadString(116738)
						GetComboBox08().Tag = 446
						GetComboBox26().Tag = 446
					Case Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
						Y1 = Reporting.StringTable.ReadString(116851)
						GetComboBox08().Tag = 504
						GetComboBox26().Tag = 504
					Case Else
						Y1 = Reporting.StringTable.ReadString(116985)
						GetComboBox08().Tag = 430
						GetComboBox26().Tag = 430
				End Select
			End If
			cbo = GetComboBox08()
			SetComboTextValue(cbo, Y1, _boxPlot.Axis(0).Label.Text)
			SetComboBox08(cbo)
			cbo = GetComboBox26()
			SetComboTextValue(cbo, Y1, _boxPlot.Axis(1).Label.Text)
			SetComboBox26(cbo)
			cbo = GetComboBox09()
			SetComboTextValue(cbo, X1, _boxPlot.Axis(2).Label.Text)
			SetComboBox09(cbo)
			cbo = GetComboBox222()
			SetComboTextValue(cbo, X1, _boxPlot.Axis(3).Label.Text)
			SetComboBox222(cbo)

			btn = GetButton08()
			WireButtonClick(btn)
			SetButton08(DirectCast(btn, ButtonNC))
			btn = GetButton12()
			WireButtonClick(btn)
			SetButton12(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot232()
			WireButtonClick(btn)
			SetButtonSlot23(DirectCast(btn, ButtonNC))
			btn = GetButton27()
			WireButtonClick(btn)
			SetButton27(DirectCast(btn, ButtonNC))
			btn = GetButton25()
			WireButtonClick(btn)
			SetButton25(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot29()
			WireButtonClick(btn)
			SetButtonSlot29(DirectCast(btn, ButtonNC))
			btn = GetButton092()
			WireButtonClick(btn)
			SetButton09(DirectCast(btn, ButtonNC))
			btn = GetButton11()
			WireButtonClick(btn)
			SetButton11(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot03()
			WireButtonClick(btn)
			SetButtonSlot03(DirectCast(btn, ButtonNC))
			btn = GetButton23()
			WireButtonClick(btn)
			SetButton23(DirectCast(btn, ButtonNC))
			btn = GetButton21()
			WireButtonClick(btn)
			SetButton21(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot07()
			WireButtonClick(btn)
			SetButtonSlot07(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot10()
			WireButtonClick(btn)
			SetButtonSlot112(DirectCast(btn, ButtonNC))

			' LoadComments(0) runs first. The fields below then always come from entry 1 of
			' Comments, so Comments needs at least two elements. The location, rotation and shift
			' arrays are indexed by that entry's own LayType, so each box shows the value for the
			' current layout only.
			LoadComments(0)
			Dim comments As Reporting.LegendStructures.TextLineStructure() = _boxPlot.Labs.Comments
			Dim commentIndex As Integer = 1
			Dim txt As TextBoxNC = GetTextBoxSlot11()
			SetTextBoxValue(0, txt, comments(commentIndex).Text)
			SetTextBoxSlot12(txt)
			txt = GetTextBoxSlot13()
			SetTextBoxValue(0, txt, comments(commentIndex).LocationV(comments(commentIndex).LayType))
			SetTextBoxSlot14(txt)
			txt = GetTextBoxSlot12()
			SetTextBoxValue(0, txt, comments(commentIndex).LocationH(comments(commentIndex).LayType))
			SetTextBoxSlot13(txt)
			Dim spin As SpinBoxNC = GetSpinBoxSlot14()
			SetSpinValue(spin, comments(commentIndex).Rotation(comments(commentIndex).LayType))
			SetSpinBoxSlot15(spin)
			spin = GetSpinBoxSlot162()
			SetSpinValue(spin, comments(commentIndex).ShiftV(comments(commentIndex).LayType))
			SetSpinBoxSlot17(spin)
			spin = GetSpinBoxSlot17()
			SetSpinValue(spin, comments(commentIndex).ShiftH(comments(commentIndex).LayType))
			SetSpinBoxSlot18(spin)

			scaleItems = Reporting.StringTable.ReadString(59565)
			logBaseItems = Reporting.StringTable.ReadString(59586)
			logFormatItems = Reporting.StringTable.ReadString(59659)
			cbo = GetComboBox12()
			' Axis Scale is stored one higher than the combo position. Scale 1 selects index 0,
			' and Scale 2 selects index 1.
			SetComboSelectedIndex(cbo, scaleItems, _boxPlot.Axis(0).Scale - 1)
			SetComboBox18(cbo)
			cbo = GetComboBox33()
			SetComboSelectedIndex(cbo, logFormatItems, _boxPlot.Axis(0).LogFormat)
			SetComboBox3(cbo)
			cbo = GetComboBox2()
			SetComboSelectedIndex(cbo, logBaseItems, _boxPlot.Axis(0).LogBaseId)
			SetComboBox2(cbo)
			binUnitItems = Reporting.StringTable.ReadString(117157)
			cbo = GetComboBox3()
			' Bin units are matched by text with SetComboText, while the bin unit type below is
			' matched by index.
			SetComboText(cbo, binUnitItems, _boxPlot.HP.BinUnitIn)
			SetComboBox4(cbo)
			binUnitTypeItems = Reporting.StringTable.ReadString(117289)
			cbo = GetComboBox1()
			SetComboSelectedIndex(cbo, binUnitTypeItems, _boxPlot.HP.BinUnitType)
			SetComboBox23(cbo)
			' minRefItems and maxRefItems are each read twice from different string table entries.
			' The first read serves the axis 0 hold values, the second the line strings of axes 3
			' and 0. Keep each read ahead of the combos that use it.
			minRefItems = Reporting.StringTable.ReadString(59688)
			cbo = GetComboBox5()
			SetComboTextValue(cbo, minRefItems, _boxPlot.Axis(0).Ref.MinHold)
			SetComboBox5(cbo)
			maxRefItems = Reporting.StringTable.ReadString(59763)
			cbo = GetComboBox4()
			SetComboTextValue(cbo, maxRefItems, _boxPlot.Axis(0).Ref.MaxHold)
			SetComboBox42(cbo)
			minRefItems = Reporting.StringTable.ReadString(59840)
			cbo = GetComboBox7()
			SetComboTextValue(cbo, minRefItems, _boxPlot.Axis(3).Ref.MinLineStr)
			SetComboBox7(cbo)
			cbo = GetComboBox9()
			SetComboTextValue(cbo, minRefItems, _boxPlot.Axis(0).Ref.MinLineStr)
			SetComboBox9(cbo)
			maxRefItems = Reporting.StringTable.ReadString(59925)
			cbo = GetComboBox6()
			SetComboTextValue(cbo, maxRefItems, _boxPlot.Axis(3).Ref.MaxLineStr)
			SetComboBox62(cbo)
			cbo = GetComboBox8()
			SetComboTextValue(cbo, maxRefItems, _boxPlot.Axis(0).Ref.MaxLineStr)
			SetComboBox8(cbo)
			crossesItems = Reporting.StringTable.ReadString(60012)
			cbo = GetComboBox10()
			SetComboTextValue(cbo, crossesItems, _boxPlot.Axis(0).CrossesAxis)
			SetComboBox10(cbo)
			cbo = GetComboBox11()
			SetComboTextValue(cbo, crossesItems, _boxPlot.Axis(1).CrossesAxis)
			SetComboBox11(cbo)
			cbo = GetComboBox13()
			SetComboTextValue(cbo, crossesItems, _boxPlot.Axis(3).CrossesAxis)
			SetComboBox13(cbo)
			cbo = GetComboBox122()
			SetComboTextValue(cbo, crossesItems, _boxPlot.Axis(2).CrossesAxis)
			SetComboBox12(cbo)
			gridLineItems = Reporting.StringTable.ReadString(60067)
			cbo = GetComboBox17()
			SetComboTextValue(cbo, gridLineItems, _boxPlot.GridLine1(0).Txt)
			SetComboBox17(cbo)
			cbo = GetComboBox14()
			SetComboTextValue(cbo, gridLineItems, _boxPlot.GridLine2(0).Txt)
			SetComboBox14(cbo)
			cbo = GetComboBox16()
			SetComboTextValue(cbo, gridLineItems, _boxPlot.GridLine1(1).Txt)
			SetComboBox16(cbo)
			cbo = GetComboBox15()
			SetComboTextValue(cbo, gridLineItems, _boxPlot.GridLine2(1).Txt)
			SetComboBox15(cbo)
			' This runs after the four grid line combos are filled and before RebuildLegend. It
			' receives both GridLine1 and GridLine2 at indexes 0 and 1.
			Reporting.PlotFormFactory.BuildExtraLines(_boxPlot.NumExtraLines, _boxPlot.ExtraLines, _boxPlot.ExtraLineAddEnds, _boxPlot.GridLine1(0), _boxPlot.GridLine2(0), _boxPlot.GridLine1(1), _boxPlot.GridLine2(1))
			RebuildLegend()

			chk = GetCheckBox212()
			ctl = GetPanel04()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(0).Line.Active)
			SetPanel04(DirectCast(ctl, PanelNC))
			SetCheckBox21(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox202()
			ctl = GetPanel28()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(1).Line.Active)
			SetPanel28(DirectCast(ctl, PanelNC))
			SetCheckBox202(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox232()
			ctl = GetPanelNC10()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(2).Line.Active)
			SetPanelNC10(DirectCast(ctl, PanelNC))
			SetCheckBox232(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox222()
			ctl = GetPanelNC93()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(3).Line.Active)
			SetPanelNC9(DirectCast(ctl, PanelNC))
			SetCheckBox222(DirectCast(chk, CheckBoxNC))
			Dim split As SplitButton = GetSplitButton03()
			ConfigureLineGroups(split, _boxPlot.Axis(0).Line)
			SetSplitButton12(split)
			split = GetSplitButton29()
			ConfigureLineGroups(split, _boxPlot.Axis(1).Line)
			SetSplitButton29(split)
			split = GetSplitButton30()
			ConfigureLineGroups(split, _boxPlot.Axis(2).Line)
			SetSplitButton30(split)
			split = GetSplitButton22()
			ConfigureLineGroups(split, _boxPlot.Axis(3).Line)
			SetSplitButton22(split)
			btn = GetButton4()
			WireButtonClick(btn)
			SetButton4(DirectCast(btn, ButtonNC))
			btn = GetButton37()
			WireButtonClick(btn)
			SetButton3(DirectCast(btn, ButtonNC))

			chk = GetCheckBoxSlot26()
			ctl = GetPanelSlot21()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(0).Ref.Active)
			SetPanelSlot212(DirectCast(ctl, PanelNC))
			SetCheckBoxSlot26(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxSlot33()
			ctl = GetPanelSlot27()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(1).Ref.Active)
			SetPanelSlot27(DirectCast(ctl, PanelNC))
			SetCheckBoxSlot33(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxSlot09()
			ctl = GetPanelSlot02()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(2).Ref.Active)
			SetPanelSlot02(DirectCast(ctl, PanelNC))
			SetCheckBoxSlot09(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox15()
			ctl = GetPanelSlot06()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(3).Ref.Active)
			SetPanelSlot06(DirectCast(ctl, PanelNC))
			SetCheckBoxSlot55(DirectCast(chk, CheckBoxNC))
			btn = GetButtonSlot24()
			WireButtonClick(btn)
			SetButtonSlot24(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot30()
			WireButtonClick(btn)
			SetButtonSlot30(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot04()
			WireButtonClick(btn)
			SetButtonSlot04(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot08()
			WireButtonClick(btn)
			SetButtonSlot08(DirectCast(btn, ButtonNC))
			chk = GetCheckBoxControl6()
			SetCheckBoxValue(chk, _boxPlot.ReverseGroupAxisOrder)
			SetCheckBoxControl6(DirectCast(chk, CheckBoxNC))
			btn = GetButtonSlot22()
			WireButtonClick(btn)
			SetButtonSlot22(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot28()
			WireButtonClick(btn)
			SetButtonSlot28(DirectCast(btn, ButtonNC))

			chk = GetCheckBoxSlot32()
			ctl = GetButtonSlot18()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(0).TickMajor.Active)
			SetButtonSlot18(DirectCast(ctl, ButtonNC))
			SetCheckBoxSlot32(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxSlot25()
			ctl = GetButtonSlot19()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(1).TickMajor.Active)
			SetButtonSlot19(DirectCast(ctl, ButtonNC))
			SetCheckBoxSlot25(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxSlot16()
			ctl = GetButtonSlot11()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(0).TickMinor.Active)
			SetButtonSlot11(DirectCast(ctl, ButtonNC))
			SetCheckBoxSlot16(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxSlot15()
			ctl = GetButtonSlot12()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(1).TickMinor.Active)
			SetButtonSlot12(DirectCast(ctl, ButtonNC))
			SetCheckBoxSlot15(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxSlot01()
			ctl = GetButton7()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(2).TickMajor.Active)
			SetButton8(DirectCast(ctl, ButtonNC))
			SetCheckBoxSlot01(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxSlot05()
			ctl = GetButton5()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(3).TickMajor.Active)
			SetButton6(DirectCast(ctl, ButtonNC))
			SetCheckBoxSlot05(DirectCast(chk, CheckBoxNC))
			btn = GetButtonSlot18()
			WireButtonClick(btn)
			SetButtonSlot18(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot11()
			WireButtonClick(btn)
			SetButtonSlot11(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot19()
			WireButtonClick(btn)
			SetButtonSlot19(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot12()
			WireButtonClick(btn)
			SetButtonSlot12(DirectCast(btn, ButtonNC))
			btn = GetButton7()
			WireButtonClick(btn)
			SetButton8(DirectCast(btn, ButtonNC))
			btn = GetButton5()
			WireButtonClick(btn)
			SetButton6(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot20()
			WireButtonClick(btn)
			SetButtonSlot202(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot13()
			WireButtonClick(btn)
			SetButtonSlot13(DirectCast(btn, ButtonNC))

			' Only entry 1 of ExtraSymbols.Ref and Group(1) is shown here, so both need at least
			' two elements. LoadSymbolGroups(0) runs after the location boxes are filled.
			Dim symbolRefs As Reporting.LegendStructures.SymbolRefStructure() = _boxPlot.ExtraSymbols.Ref
			Dim symbolIndex As Integer = 1
			txt = GetTextBoxSlot25()
			SetTextBoxValue(0, txt, symbolRefs(symbolIndex).LocationX)
			SetTextBoxSlot26(txt)
			txt = GetTextBoxSlot23()
			SetTextBoxValue(0, txt, symbolRefs(symbolIndex).LocationY)
			SetTextBoxSlot24(txt)
			split = GetSplitButtonSlot29()
			ApplySymbolImage(split, _boxPlot.ExtraSymbols.Group(1))
			SetSplitButtonSlot30(split)
			LoadSymbolGroups(0)
			btn = GetButtonSlot422()
			WireButtonClick(btn)
			SetButtonSlot42(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot41()
			WireButtonClick(btn)
			SetButtonSlot41(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot39()
			WireButtonClick(btn)
			SetButtonSlot39(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot38()
			WireButtonClick(btn)
			SetButtonSlot38(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot37()
			WireButtonClick(btn)
			SetButtonSlot37(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot36()
			WireButtonClick(btn)
			SetButtonSlot36(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot35()
			WireButtonClick(btn)
			SetButtonSlot352(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot34()
			WireButtonClick(btn)
			SetButtonSlot34(DirectCast(btn, ButtonNC))
			FillLegendList(0)
			FillOrderList(0)

			chk = GetCheckBox1()
			ctl = GetSplitButton12()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.PlotData.ShowBackgroundFrame)
			SetSplitButton1(DirectCast(ctl, SplitButton))
			SetCheckBox110(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox26()
			ctl = GetPanel62()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.PlotData.ShowBackgroundFill)
			set_MainPanel(DirectCast(ctl, PanelNC))
			SetCheckBox23(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox3()
			ctl = GetPanel53()
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.PlotData.ShowInteriorFill)
			SetPanel5(DirectCast(ctl, PanelNC))
			SetCheckBox3(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxControl24()
			SetCheckBoxValue(chk, _boxPlot.OverlayAddedPlots)
			SetCheckBoxControl25(DirectCast(chk, CheckBoxNC))
			' The panel is disabled only when OverlayAddedPlots is exactly 1. A value of 0, or any
			' other value, leaves it enabled.
			GetPanelControl4().Enabled = Not (_boxPlot.OverlayAddedPlots = 1)
			If _isMeansPlot Then
				GetCheckBoxControl24().Visible = True
				GetPanelControl4().Visible = True
			Else
				GetCheckBoxControl24().Visible = False
				GetPanelControl4().Visible = False
				' With the overlay check box hidden, GetCheckBoxControl5 takes its Top so no gap
				' is left. On a later call it gets the same Top again, so nothing changes.
				GetCheckBoxControl5().Top = GetCheckBoxControl24().Top
			End If
			' Both subgroup check boxes are shown only when NumFactors is more than 1. At 1 or 0
			' they are hidden but still loaded from _boxPlot.
			GetCheckBoxControl5().Visible = _boxPlot.NumFactors > 1
			chk = GetCheckBoxControl5()
			SetCheckBoxValue(chk, _boxPlot.OverlaySubgroups)
			SetCheckBoxControl5(DirectCast(chk, CheckBoxNC))
			GetCheckReverseSubgroupOrder().Visible = _boxPlot.NumFactors > 1
			chk = GetCheckReverseSubgroupOrder()
			SetCheckBoxValue(chk, _boxPlot.ReverseSubGroupOrder)
			SetCheckReverseSubgroupOrder(DirectCast(chk, CheckBoxNC))
			split = GetSplitButton12()
			ConfigureLineGroups(split, _boxPlot.PlotData.BackgroundFrame)
			SetSplitButton1(split)
			split = GetSplitButton02()
			ConfigureSplitFill(split, _boxPlot.PlotData.BackgroundFill)
			SetSplitButton02(split)
			split = GetSplitButton01()
			ConfigureSplitFill(split, _boxPlot.PlotData.InteriorFill)
			SetSplitButton01(split)
			spin = GetMaxSpin()
			SetSpinValue(spin, _boxPlot.PlotData.BackgroundTransparency)
			SetMaxSpin(spin)
			spin = GetMinSpin()
			SetSpinValue(spin, _boxPlot.PlotData.InteriorTransparency)
			SetMinSpin(spin)
			spin = GetSpinBox53()
			SetSpinValue(spin, _boxPlot.PlotData.Margin(2))
			SetSpinBox53(spin)
			spin = GetSpinBox54()
			SetSpinValue(spin, _boxPlot.PlotData.Margin(3))
			SetSpinBox54(spin)
			spin = GetSpinBox()
			SetSpinValue(spin, _boxPlot.PlotData.Margin(0))
			SetSpinBox(spin)
			spin = GetSpinBox55()
			SetSpinValue(spin, _boxPlot.PlotData.Margin(1))
			SetSpinBox55(spin)

			chk = GetCheckBoxNC8()
			ctl = GetSplitButton1()
			Dim ctl2 As Control = GetButtonNC3()
			SetTwoControlsEnabledOnCheck(chk, ctl, ctl2, _boxPlot.Box.Side(0).ShowConnectBetween)
			SetButtonNC3(DirectCast(ctl2, ButtonNC))
			SetSplitButton13(DirectCast(ctl, SplitButton))
			SetCheckBoxNC8(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC7()
			' From here on, ctl2 holds the split button and ctl the button, the reverse of the
			' block above. The call still passes the split button first, and each DirectCast
			' follows the variable, not its position in the call.
			ctl2 = GetSplitButton2()
			ctl = GetButtonNC1()
			SetTwoControlsEnabledOnCheck(chk, ctl2, ctl, _boxPlot.Box.ShowConnectBetween50)
			SetButtonNC1(DirectCast(ctl, ButtonNC))
			SetSplitButton2(DirectCast(ctl2, SplitButton))
			SetCheckBoxNC7(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC1()
			ctl2 = GetSplitButton3()
			ctl = GetButtonNC8()
			SetTwoControlsEnabledOnCheck(chk, ctl2, ctl, _boxPlot.Box.Side(1).ShowConnectBetween)
			SetButtonNC8(DirectCast(ctl, ButtonNC))
			SetSplitButton3(DirectCast(ctl2, SplitButton))
			SetCheckBoxNC1(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxControl34()
			ctl2 = GetSplitButtonControl30()
			ctl = GetButtonControl32()
			SetTwoControlsEnabledOnCheck(chk, ctl2, ctl, _boxPlot.Box.ShowConnectBetweenMeans)
			SetButtonControl332(DirectCast(ctl, ButtonNC))
			SetSplitButtonControl31(DirectCast(ctl2, SplitButton))
			SetCheckBoxControl35(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC3()
			ctl2 = GetButtonNC4()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.Side(0).ShowConnectWithin)
			SetButtonNC4(DirectCast(ctl2, ButtonNC))
			SetCheckBoxNC3(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC2()
			ctl2 = GetButtonNC2()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.ShowConnectWithin50)
			SetButtonNC2(DirectCast(ctl2, ButtonNC))
			SetCheckBoxNC2(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC9()
			ctl2 = GetButtonNC9()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.Side(1).ShowConnectWithin)
			SetButtonNC9(DirectCast(ctl2, ButtonNC))
			SetCheckBoxNC9(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxControl26()
			ctl2 = GetButtonControl28()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.ShowConnectWithinMeans)
			SetButtonControl29(DirectCast(ctl2, ButtonNC))
			SetCheckBoxControl272(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC4()
			ctl2 = GetButtonNC5()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.Side(0).ShowBoxExtensions)
			SetButtonNC5(DirectCast(ctl2, ButtonNC))
			SetCheckBoxNC4(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC5()
			ctl2 = GetButtonNC6()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.Side(1).ShowBoxExtensions)
			SetButtonNC6(DirectCast(ctl2, ButtonNC))
			SetCheckBoxNC5(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC6()
			ctl2 = GetButtonNC7()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.ShowMedianExtension)
			SetButtonNC7(DirectCast(ctl2, ButtonNC))
			SetCheckBoxNC6(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxControl36()
			ctl2 = GetButtonOrange01()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.ShowBoxPlot)
			SetButtonOrange01(DirectCast(ctl2, ButtonOrange))
			SetCheckBoxControl36(DirectCast(chk, CheckBoxNC))
			If _isMeansPlot Then
				GetButtonOrange01().Visible = GetButtonOrange01().Enabled
				GetPanel172().Visible = GetButtonOrange01().Visible
			End If
			chk = GetCheckBoxSlot5()
			ctl2 = GetButtonSlot5()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.PTile.OutLine.Active)
			SetButtonSlot5(DirectCast(ctl2, ButtonNC))
			SetCheckBoxSlot5(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxSlot6()
			ctl2 = get_ShowButton()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.PTile.ShowPercentilePlot)
			set_ShowButton(DirectCast(ctl2, ButtonOrange))
			SetCheckBoxSlot6(DirectCast(chk, CheckBoxNC))
			If _isMeansPlot Then
				get_ShowButton().Visible = get_ShowButton().Enabled
				GetPanel20().Visible = get_ShowButton().Visible
			End If
			btn = GetButtonSlot5()
			WireButtonClick(btn)
			SetButtonSlot5(DirectCast(btn, ButtonNC))

			' For summary, means and difference input, the raw-data and error bar type controls
			' are hidden and their values are not loaded. Only the other input types read
			' CenterType, ErrorBarType, Multiplier, CILevel and the percentiles.
			Dim chkShift As CheckBoxNC
			Dim pnlShift As PanelNC
			Select Case CurrentDataInputType
				Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
					GetPanelControl10().Visible = False
					GetCheckBoxControl3().Visible = False
					GetPanelControl11().Visible = False
					GetLabelControl48().Visible = False
					GetComboBoxControl47().Visible = False
					GetComboBoxControl8().Visible = False
					GetLabelControl502().Visible = False
					GetLabelControl9().Visible = False
					GetLabelControl82().Visible = False
					GetComboBoxControl49().Visible = False
					GetComboBoxControl4().Visible = False
					GetComboBoxControl7().Visible = False
					GetComboBoxControl6().Visible = False
					' shift must be measured before GetLabelControl43 moves, because the move
					' makes both Tops equal. Example: LabelControl43 at Top 200 and LabelControl48
					' at 150 give a shift of 50, so GetCheckBoxControl45 and GetPanelControl16
					' each move up by 50. On a repeat call the two labels already share a Top, so
					' shift is 0 and nothing moves twice.
					shift = GetLabelControl43().Top - GetLabelControl48().Top
					GetLabelControl43().Top = GetLabelControl48().Top
					GetComboBoxControl462().Top = GetComboBoxControl47().Top
					chkShift = GetCheckBoxControl45()
					chkShift.Top = chkShift.Top - shift
					pnlShift = GetPanelControl16()
					pnlShift.Top = pnlShift.Top - shift
				Case Else
					cbo = GetComboBoxControl5()
					SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(117410), _boxPlot.ErrBar.CenterType)
					SetComboBoxControl5(cbo)
					chk = GetCheckBoxControl3()
					ctl2 = GetPanelControl11()
					SetControlEnabledOnCheck(chk, ctl2, _boxPlot.ErrBar.ShowRawSymbol)
					SetPanelControl11(DirectCast(ctl2, PanelNC))
					SetCheckBoxControl3(DirectCast(chk, CheckBoxNC))
					btn = GetButtonControl4()
					WireButtonClick(btn)
					SetButtonControl4(DirectCast(btn, ButtonNC))
					chk = GetCheckBoxControl4()
					ctl2 = GetSpinBoxControl1()
					ctl = GetLabelControl7()
					' The check box enables the jitter spin box and its label together. The
					' percent is loaded just after, whatever JitterRawData holds.
					SetTwoControlsEnabledOnCheck(chk, ctl2, ctl, _boxPlot.ErrBar.JitterRawData)
					SetLabelControl72(DirectCast(ctl, LabelNC))
					SetSpinBoxControl1(DirectCast(ctl2, SpinBoxNC))
					SetCheckBoxControl4(DirectCast(chk, CheckBoxNC))
					spin = GetSpinBoxControl1()
					SetSpinValue(spin, _boxPlot.ErrBar.RawDataPercentJitter)
					SetSpinBoxControl1(spin)
					cbo = GetComboBoxControl47()
					SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(117433), _boxPlot.ErrBar.ErrorBarType)
					SetComboBoxControl472(cbo)
					cbo = GetComboBoxControl8()
					SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(117653), _boxPlot.ErrBar.ErrorBarTypeMedian)
					SetComboBoxControl8(cbo)
					cbo = GetComboBoxControl49()
					SetComboTextValue(cbo, Reporting.StringTable.ReadString(117720), _boxPlot.ErrBar.Multiplier)
					SetComboBoxControl49(cbo)
					cbo = GetComboBoxControl4()
					SetComboTextValue(cbo, Reporting.StringTable.ReadString(117767), _boxPlot.ErrBar.CILevel)
					SetComboBoxControl4(cbo)
					cbo = GetComboBoxControl7()
					SetComboTextValue(cbo, Reporting.StringTable.ReadString(117796), _boxPlot.ErrBar.PercentileLow)
					SetComboBoxControl7(cbo)
					cbo = GetComboBoxControl6()
					SetComboTextValue(cbo, Reporting.StringTable.ReadString(117861), _boxPlot.ErrBar.PercentileHigh)
					SetComboBoxControl6(cbo)
			End Select

			btn = GetButtonControl53()
			WireButtonClick(btn)
			SetButtonControl53(DirectCast(btn, ButtonNC))
			btn = GetButtonControl44()
			WireButtonClick(btn)
			SetButtonControl44(DirectCast(btn, ButtonNC))
			btn = GetButton()
			WireButtonClick(btn)
			SetButton(DirectCast(btn, ButtonNC))
			btn = GetButtonControl52()
			WireButtonClick(btn)
			SetButtonControl52(DirectCast(btn, ButtonNC))
			chk = GetCheckBox32()
			ctl2 = GetButtonOrange3()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.ErrBar.ShowErrorBar)
			SetButtonOrange3(DirectCast(ctl2, ButtonOrange))
			SetCheckBox32(DirectCast(chk, CheckBoxNC))
			If _isMeansPlot Then
				GetButtonOrange3().Visible = GetButtonOrange3().Enabled
				GetPanel192().Visible = GetButtonOrange3().Visible
			End If
			chk = GetCheckBoxControl54()
			ctl2 = GetButton()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.ErrBar.ShowSymbol)
			SetButton(DirectCast(ctl2, ButtonNC))
			SetCheckBoxControl54(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox14()
			ctl2 = GetButtonControl52()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.ErrBar.ShowFill)
			SetButtonControl52(DirectCast(ctl2, ButtonNC))
			SetCheckBox1(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox23()
			ctl2 = GetButtonControl53()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.ErrBar.ShowBorder)
			SetButtonControl53(DirectCast(ctl2, ButtonNC))
			SetCheckBox24(DirectCast(chk, CheckBoxNC))
			' This runs after the border check box and its button have been set.
			LoadErrorBarBorder()
			chk = GetCheckBoxControl41()
			ctl2 = GetPanelControl422()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.ErrBar.ShowLine)
			SetPanelControl42(DirectCast(ctl2, PanelNC))
			SetCheckBoxControl41(DirectCast(chk, CheckBoxNC))
			' These two controls are the ones moved up in the summary and means case above. They
			' are loaded for every input type.
			chk = GetCheckBoxControl45()
			ctl2 = GetPanelControl16()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.ErrBar.ShowCrossBar)
			SetPanelControl17(DirectCast(ctl2, PanelNC))
			SetCheckBoxControl45(DirectCast(chk, CheckBoxNC))
			cbo = GetComboBoxControl462()
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(117934), _boxPlot.ErrBar.LineDirection)
			SetComboBoxControl46(cbo)
			' This runs after the whole error bar section, including any layout shift made above.
			AlignControls()

			spin = GetWidthSpin()
			SetSpinValue(spin, _boxPlot.PlotData.DataHeight)
			SetWidthSpin(spin)
			spin = GetScaleSpin()
			SetSpinValue(spin, _boxPlot.PlotData.DataWidth)
			SetScaleSpin(spin)
			spin = GetSpinBox9()
			SetSpinValue(spin, _boxPlot.HP.MaxUniques)
			SetSpinBox10(spin)
			spin = GetSpinBox7()
			SetSpinValue(spin, _boxPlot.HP.BinCountIn)
			SetSpinBox8(spin)
			spin = GetSpinBoxSlot1()
			SetSpinValue(spin, _boxPlot.Box.PercentJitterWidth)
			SetSpinBoxSlot1(spin)
			spin = GetSpinBox14()
			SetSpinValue(spin, _boxPlot.Box.PercentWidth)
			SetSpinBox14(spin)
			spin = GetSpinBox22()
			SetSpinValue(spin, _boxPlot.ErrBar.PercentWidth)
			SetSpinBox23(spin)
			spin = GetSpinBoxControl142()
			SetSpinValue(spin, _boxPlot.ErrBar.CrossbarPercentWidth)
			SetSpinBoxControl15(spin)
			spin = GetSpinBoxControl4()
			SetSpinValue(spin, _boxPlot.Density.PercentWidth)
			SetSpinBoxControl5(spin)
			spin = GetSpinBox5()
			SetSpinValue(spin, _boxPlot.HP.PercentWidth)
			SetSpinBox6(spin)
			spin = GetSpinBox33()
			SetSpinValue(spin, _boxPlot.PTile.PercentWidth)
			SetSpinBox32(spin)
			' These seven panels are disabled on every call, whatever the stored settings hold.
			GetPanel102().Enabled = False
			GetPanelNC522().Enabled = False
			GetPanelControl42().Enabled = False
			GetPanelControl60().Enabled = False
			GetPanelSlot43().Enabled = False
			GetPanelNC322().Enabled = False
			GetPanel30().Enabled = False
			LoadGroups(0)
			LoadSymbolRefs(0)
			LoadLegendLabels(0)
			' SelectedIndex is set only on a non-empty list, since index 0 is out of range on an
			' empty one. The SelectedIndexChanged handlers from the first-use block are already
			' attached, so a selection that changes the index raises them here.
			If GetCheckedListBox50().Items.Count > 0 Then
				GetCheckedListBox50().SelectedIndex = 0
			End If
			If GetCheckedListBoxControl58().Items.Count > 0 Then
				GetCheckedListBoxControl58().SelectedIndex = 0
			End If
			btn = GetButton17()
			WireButtonClick(btn)
			SetButton17(DirectCast(btn, ButtonNC))
			btn = GetButton19()
			WireButtonClick(btn)
			SetButton19(DirectCast(btn, ButtonNC))
			WireLegendRadioButtons()

			chk = GetCheckBox2()
			ctl2 = GetPanel13()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.Label.Active)
			SetPanel1(DirectCast(ctl2, PanelNC))
			SetCheckBox2(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox17()
			ctl2 = GetPanel2()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.Label2.Active)
			SetPanel23(DirectCast(ctl2, PanelNC))
			SetCheckBox13(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox052()
			SetCheckBoxValue(chk, _boxPlot.Legend.Active)
			SetCheckBox053(DirectCast(chk, CheckBoxNC))
			chk = GetShowOutliersBox()
			ctl2 = GetExportSplitButton()
			' The split button enabled here gets its legend frame line settings further down,
			' after the legend title combos.
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ShowFrame)
			SetExportSplitButton(DirectCast(ctl2, SplitButton))
			SetShowOutliersBox(DirectCast(chk, CheckBoxNC))
			chk = GetLogScaleBox()
			ctl2 = GetChartPanel()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ShowFill)
			SetChartPanel(DirectCast(ctl2, PanelNC))
			SetLogScaleBox(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxSlot100()
			ctl2 = GetPanelSlot102()
			ctl = GetPanel32()
			SetTwoControlsEnabledOnCheck(chk, ctl2, ctl, _boxPlot.Legend.ShowGroups)
			SetPanel3(DirectCast(ctl, PanelNC))
			SetPanelSlot103(DirectCast(ctl2, PanelNC))
			SetCheckBoxSlot101(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox33()
			ctl2 = GetPanelControl382()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Active)
			SetPanelControl39(DirectCast(ctl2, PanelNC))
			SetCheckBox42(DirectCast(chk, CheckBoxNC))
			' The legend label arrays are read at index 1 for most settings and at index 0 only
			' for symbol size, width and length, so each needs at least two entries.
			chk = GetCheckBoxSlot54()
			SetCheckBoxValue(chk, _boxPlot.Legend.GroupLabels(1).NewColumn)
			SetCheckBoxSlot54(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC68()
			SetCheckBoxValue(chk, _boxPlot.Legend.TextLabels(1).NewColumn)
			SetCheckBoxNC69(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox22()
			SetCheckBoxValue(chk, _boxPlot.Legend.ValueLabels2(1).NewColumn)
			SetCheckBox22(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox40()
			SetCheckBoxValue(chk, _boxPlot.Legend.SymbolLabels(1).NewColumn)
			SetCheckBox40(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxSlot53()
			ctl2 = GetSpinBoxSlot44()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.GroupLabels(1).ShowVertSpace)
			SetSpinBoxSlot44(DirectCast(ctl2, SpinBoxNC))
			SetCheckBoxSlot53(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC66()
			ctl2 = GetSpinBoxNC64()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.TextLabels(1).ShowVertSpace)
			SetSpinBoxNC65(DirectCast(ctl2, SpinBoxNC))
			SetCheckBoxNC67(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox21()
			ctl2 = GetSpinBox11()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ValueLabels2(1).ShowVertSpace)
			SetSpinBox11(DirectCast(ctl2, SpinBoxNC))
			SetCheckBox212(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox39()
			ctl2 = GetSpinBox31()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.SymbolLabels(1).ShowVertSpace)
			SetSpinBox31(DirectCast(ctl2, SpinBoxNC))
			SetCheckBox39(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxSlot52()
			ctl2 = GetPanelSlot48()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.GroupLabels(1).CustomTitle)
			SetPanelSlot48(DirectCast(ctl2, PanelNC))
			SetCheckBoxSlot52(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC63()
			ctl2 = GetPanelNC54()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.TextLabels(1).CustomTitle)
			SetPanelNC55(DirectCast(ctl2, PanelNC))
			SetCheckBoxNC63(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox20()
			ctl2 = GetPanel162()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ValueLabels2(1).CustomTitle)
			SetPanel163(DirectCast(ctl2, PanelNC))
			SetCheckBox20(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox38()
			ctl2 = GetPanel34()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.SymbolLabels(1).CustomTitle)
			SetPanel34(DirectCast(ctl2, PanelNC))
			SetCheckBox38(DirectCast(chk, CheckBoxNC))
			legendTitleItems = Reporting.StringTable.ReadString(60160)
			cbo = GetComboBox03()
			SetComboTextValue(cbo, legendTitleItems, _boxPlot.Legend.Label.Text)
			SetComboBox03(cbo)
			cbo = GetComboBox42()
			SetComboTextValue(cbo, legendTitleItems, _boxPlot.Legend.Label2.Text)
			SetComboBox44(cbo)
			split = GetSaveSplitButton()
			ConfigureSplitFill(split, _boxPlot.Legend.Fill)
			SetSaveSplitButton(split)
			split = GetExportSplitButton()
			ConfigureLineGroups(split, _boxPlot.Legend.Frame)
			SetExportSplitButton(split)

			btn = GetButton032()
			WireButtonClick(btn)
			SetButton032(DirectCast(btn, ButtonNC))
			btn = GetButton2()
			WireButtonClick(btn)
			SetButton2(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot302()
			WireButtonClick(btn)
			SetButtonSlot31(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot46()
			WireButtonClick(btn)
			SetButtonSlot46(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot342()
			WireButtonClick(btn)
			SetButtonSlot35(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot45()
			WireButtonClick(btn)
			SetButtonSlot45(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot23()
			WireButtonClick(btn)
			SetButtonSlot2(DirectCast(btn, ButtonNC))
			btn = GetButtonNC76()
			WireButtonClick(btn)
			SetButtonNC77(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot1()
			WireButtonClick(btn)
			SetButtonSlot1(DirectCast(btn, ButtonNC))
			btn = GetButtonNC74()
			WireButtonClick(btn)
			SetButtonNC75(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot502()
			WireButtonClick(btn)
			SetButtonSlot51(DirectCast(btn, ButtonNC))
			btn = GetButton152()
			WireButtonClick(btn)
			SetButton153(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot49()
			WireButtonClick(btn)
			SetButtonSlot502(DirectCast(btn, ButtonNC))
			btn = GetButton142()
			WireButtonClick(btn)
			SetButton14(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot4()
			WireButtonClick(btn)
			SetButtonSlot52(DirectCast(btn, ButtonNC))
			btn = GetButton332()
			WireButtonClick(btn)
			SetButton33(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot2()
			WireButtonClick(btn)
			SetButtonSlot32(DirectCast(btn, ButtonNC))
			btn = GetButton32()
			WireButtonClick(btn)
			SetButton32(DirectCast(btn, ButtonNC))
			btn = GetButtonControl100()
			WireButtonClick(btn)
			SetButtonControl101(DirectCast(btn, ButtonNC))
			btn = GetButtonControl80()
			WireButtonClick(btn)
			SetButtonControl81(DirectCast(btn, ButtonNC))
			btn = GetButtonControl98()
			WireButtonClick(btn)
			SetButtonControl99(DirectCast(btn, ButtonNC))
			btn = GetButtonControl78()
			WireButtonClick(btn)
			SetButtonControl79(DirectCast(btn, ButtonNC))
			btn = GetButtonControl66()
			WireButtonClick(btn)
			SetButtonControl67(DirectCast(btn, ButtonNC))
			btn = GetButtonControl64()
			WireButtonClick(btn)
			SetButtonControl65(DirectCast(btn, ButtonNC))
			' This comes after the bin type radios were set near the top of the method and after
			' the bin combos were filled.
			ApplyBinType()

			spin = get_SpinBoxTwo()
			SetSpinValue(spin, _boxPlot.Ex.NumGroups)
			set_SpinBoxTwo(spin)
			spin = GetSpinBoxNC5()
			SetSpinValue(spin, _boxPlot.Ex.NumSubGroups)
			SetSpinBoxNC5(spin)
			' Unlike the first-use block above, these two handlers are attached before the Checked
			' assignments that follow. On the first call, setting either radio therefore raises
			' BoxPlotOptionChanged while the form is still loading. Later calls skip the
			' AddHandler, so neither handler is attached twice.
			If Not _isReady Then
				AddHandler GetRadioButtonControl2().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButtonControl1().CheckedChanged, AddressOf BoxPlotOptionChanged
			End If
			' Ex.Custom 0 disables GetPanelControl7 and 1 enables it. Any other value leaves both
			' radios and the panel unchanged.
			Select Case _boxPlot.Ex.Custom
				Case 0
					GetRadioButtonControl2().Checked = True
					GetPanelControl7().Enabled = False
				Case 1
					GetRadioButtonControl1().Checked = True
					GetPanelControl7().Enabled = True
			End Select
			cbo = GetComboBoxControl1()
			SetComboTextValue(cbo, Reporting.StringTable.ReadString(80702), CStr(_boxPlot.Ex.YMin))
			SetComboBoxControl1(cbo)
			cbo = GetComboBoxControl2()
			SetComboTextValue(cbo, Reporting.StringTable.ReadString(80813), CStr(_boxPlot.Ex.YMax))
			SetComboBoxControl2(cbo)
			btn = GetButtonSlot50()
			WireButtonClick(btn)
			SetButtonSlot50(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot492()
			WireButtonClick(btn)
			SetButtonSlot49(DirectCast(btn, ButtonNC))
			btn = GetButtonNC58()
			WireButtonClick(btn)
			SetButtonNC59(DirectCast(btn, ButtonNC))
			btn = GetButtonNC56()
			WireButtonClick(btn)
			SetButtonNC57(DirectCast(btn, ButtonNC))
			btn = GetButton18()
			WireButtonClick(btn)
			SetButton18(DirectCast(btn, ButtonNC))
			btn = GetButton172()
			WireButtonClick(btn)
			SetButton172(DirectCast(btn, ButtonNC))
			btn = GetButton362()
			WireButtonClick(btn)
			SetButton36(DirectCast(btn, ButtonNC))
			btn = GetButton35()
			WireButtonClick(btn)
			SetButton35(DirectCast(btn, ButtonNC))
			spin = GetWhiskerSpin()
			SetSpinValue(spin, _boxPlot.Legend.Transparency)
			SetWhiskerSpin(spin)

			spacingItems = Reporting.StringTable.ReadString(60321)
			vLabWidthItems = Reporting.StringTable.ReadString(117969)
			vertSpacingItems = Reporting.StringTable.ReadString(60730)
			showSymbolItems = Reporting.StringTable.ReadString(118030)
			displayAsSquaresItems = Reporting.StringTable.ReadString(60919)
			labelOrderItems = Reporting.StringTable.ReadString(118081)
			entryDirectionItems = Reporting.StringTable.ReadString(61168)
			numColumnsItems = Reporting.StringTable.ReadString(61201)
			cbo = GetComboBoxSlot88()
			SetComboSelectedIndex(cbo, vertSpacingItems, _boxPlot.Legend.VertSpacingType)
			SetComboBoxSlot89(cbo)
			' symbolDisplayIndex starts as the stored GLabSymDisplayType and is used directly as
			' the combo index. The exception is PlotKind.Slot1, where the lists are ordered
			' differently and the stored value is remapped.
			symbolDisplayIndex = _boxPlot.Legend.GLabSymDisplayType
			' For a PlotType that matches none of these cases, the three item strings are still
			' Nothing when passed to the combos below. In that case symbolDisplayIndex keeps the
			' stored value. Slot4 and Slot1 do not call ArrangeControls; every other listed kind
			' does.
			Select Case _boxPlot.PlotType
				Case Reporting.LegendDrawing.PlotKind.Slot0
					legendColorItems = Reporting.StringTable.ReadString(118188)
					symbolSizeItems = Reporting.StringTable.ReadString(118269)
					symbolDisplayItems = Reporting.StringTable.ReadString(118324)
					GetComboBoxSlot41().Tag = Reporting.StringTable.ReadString(118365)
					GetComboBoxSlot96().Tag = Reporting.StringTable.ReadString(116173)
					GetComboBoxSlot92().Tag = Reporting.StringTable.ReadString(116180)
					ArrangeControls()
				Case Reporting.LegendDrawing.PlotKind.Slot6
					legendColorItems = Reporting.StringTable.ReadString(118188)
					symbolSizeItems = Reporting.StringTable.ReadString(118269)
					symbolDisplayItems = Reporting.StringTable.ReadString(118324)
					GetComboBoxSlot41().Tag = Reporting.StringTable.ReadString(118365)
					ArrangeControls()
				Case Reporting.LegendDrawing.PlotKind.Slot2
					legendColorItems = Reporting.StringTable.ReadString(118372)
					symbolSizeItems = Reporting.StringTable.ReadString(118269)
					symbolDisplayItems = Reporting.StringTable.ReadString(118324)
					GetComboBoxSlot41().Tag = Reporting.StringTable.ReadString(118419)
					ArrangeControls()
				Case Reporting.LegendDrawing.PlotKind.Slot4
					legendColorItems = Reporting.StringTable.ReadString(118426)
					symbolSizeItems = Reporting.StringTable.ReadString(118499)
					symbolDisplayItems = Reporting.StringTable.ReadString(60753)
					GetComboBoxSlot41().Tag = Reporting.StringTable.ReadString(30943)
					GetComboBoxSlot96().Tag = Reporting.StringTable.ReadString(109256)
					GetComboBoxSlot92().Tag = Reporting.StringTable.ReadString(109270)
				Case Reporting.LegendDrawing.PlotKind.Slot1
					legendColorItems = Reporting.StringTable.ReadString(118554)
					symbolSizeItems = Reporting.StringTable.ReadString(118269)
					GetComboBoxSlot41().Tag = Reporting.StringTable.ReadString(118613)
					' The symbol display combo is made twice as wide as GetComboBoxSlot92, so a
					' width of 90 gives 180. It is measured from the other combo, so repeated
					' calls do not keep widening it.
					GetComboBoxSlot96().Width = GetComboBoxSlot92().Width * 2
					Select Case CurrentDataInputType
						Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
							GetComboBoxSlot96().Tag = Reporting.StringTable.ReadString(118620)
							symbolDisplayItems = Reporting.StringTable.ReadString(118627)
							' Maps the stored type to its position in the seven-item list. Stored
							' 0, 3, 5, 1, 4, 6 and 2 select positions 0 to 6 in that order, so a
							' stored 1 selects the fourth item. Any other value, including 7 and
							' 8, falls back to position 0.
							Select Case _boxPlot.Legend.GLabSymDisplayType
								Case 0
									symbolDisplayIndex = 0
								Case 3
									symbolDisplayIndex = 1
								Case 5
									symbolDisplayIndex = 2
								Case 1
									symbolDisplayIndex = 3
								Case 4
									symbolDisplayIndex = 4
								Case 6
									symbolDisplayIndex = 5
								Case 2
									symbolDisplayIndex = 6
								Case Else
									symbolDisplayIndex = 0
							End Select
						Case Else
							GetComboBoxSlot96().Tag = Reporting.StringTable.ReadString(118889)
							symbolDisplayItems = Reporting.StringTable.ReadString(118896)
							' Maps the stored type into the nine-item list. Stored 0, 3, 5, 7, 1,
							' 4, 6, 8 and 2 select positions 0 to 8 in that order, so a stored 7
							' selects position 3. Unknown values select position 0.
							Select Case _boxPlot.Legend.GLabSymDisplayType
								Case 0
									symbolDisplayIndex = 0
								Case 3
									symbolDisplayIndex = 1
								Case 5
									symbolDisplayIndex = 2
								Case 7
									symbolDisplayIndex = 3
								Case 1
									symbolDisplayIndex = 4
								Case 4
									symbolDisplayIndex = 5
								Case 6
									symbolDisplayIndex = 6
								Case 8
									symbolDisplayIndex = 7
								Case 2
									symbolDisplayIndex = 8
								Case Else
									symbolDisplayIndex = 0
							End Select
					End Select
				Case Reporting.LegendDrawing.PlotKind.Slot3
					legendColorItems = Reporting.StringTable.ReadString(119246)
					symbolSizeItems = Reporting.StringTable.ReadString(118269)
					symbolDisplayItems = Reporting.StringTable.ReadString(118324)
					GetComboBoxSlot41().Tag = Reporting.StringTable.ReadString(118419)
					ArrangeControls()
				Case Reporting.LegendDrawing.PlotKind.Slot5
					legendColorItems = Reporting.StringTable.ReadString(119297)
					symbolSizeItems = Reporting.StringTable.ReadString(118269)
					symbolDisplayItems = Reporting.StringTable.ReadString(118324)
					GetComboBoxSlot41().Tag = Reporting.StringTable.ReadString(118419)
					ArrangeControls()
			End Select

			cbo = GetComboBoxSlot41()
			SetComboSelectedIndex(cbo, legendColorItems, _boxPlot.Legend.GLabColorSource)
			SetComboBoxSlot42(cbo)
			cbo = GetComboBoxSlot96()
			SetComboSelectedIndex(cbo, symbolDisplayItems, symbolDisplayIndex)
			SetComboBoxSlot97(cbo)
			cbo = GetComboBoxSlot92()
			SetComboSelectedIndex(cbo, symbolSizeItems, _boxPlot.Legend.GLabUseActualSymSize)
			SetComboBoxSlot93(cbo)
			cbo = GetComboBoxSlot104()
			SetComboSelectedIndex(cbo, displayAsSquaresItems, _boxPlot.Legend.SLabDisplayAsSquares)
			SetComboBoxSlot105(cbo)
			cbo = GetComboBoxSlot108()
			SetComboSelectedIndex(cbo, symbolSizeItems, _boxPlot.Legend.SLabUseActualSymSize)
			SetComboBox1(cbo)
			cbo = GetComboBoxControl52()
			SetComboSelectedIndex(cbo, labelOrderItems, _boxPlot.LegendBP.Lab(1).LabelOrder)
			SetComboBoxControl53(cbo)
			txt = GetTextBoxNC40()
			SetTextBoxValue(1, txt, _boxPlot.Legend.TextLabels(1).CombiningText)
			SetTextBoxNC41(txt)
			txt = GetTextBoxControl48()
			SetTextBoxValue(1, txt, _boxPlot.LegendBP.Lab(1).CombiningText)
			SetTextBoxControl49(txt)
			cbo = GetComboBox22()
			SetComboSelectedIndex(cbo, numColumnsItems, _boxPlot.Legend.NumColumns)
			SetComboBox22(cbo)
			cbo = GetComboBox34()
			SetComboSelectedIndex(cbo, entryDirectionItems, _boxPlot.Legend.EntryDirection)
			SetComboBox33(cbo)
			cbo = GetComboBoxSlot1()
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(60469), _boxPlot.Legend.TLabColorSource)
			SetComboBoxSlot12(cbo)
			cbo = GetComboBoxControl96()
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(119350), _boxPlot.LegendBP.LabColorSource)
			SetComboBoxControl97(cbo)
			cbo = GetComboBoxControl106()
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(119399), _boxPlot.LegendBP.DisplayAs)
			SetComboBoxControl107(cbo)
			cbo = GetComboBoxNC106()
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(117969), _boxPlot.Legend.TLabWidthSource)
			SetComboBoxNC107(cbo)
			cbo = GetComboBoxControl46()
			SetComboSelectedIndex(cbo, showSymbolItems, _boxPlot.LegendBP.Lab(1).ShowSymbols)
			SetComboBoxControl47(cbo)
			cbo = GetComboBoxSlot48()
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(60469), _boxPlot.Legend.VLabColorSource)
			SetComboBoxSlot49(cbo)
			cbo = GetComboBoxSlot26()
			SetComboSelectedIndex(cbo, vLabWidthItems, _boxPlot.Legend.VLabWidthSource)
			SetComboBoxSlot27(cbo)
			cbo = GetComboBoxSlot54()
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(60539), _boxPlot.Legend.SLabColorSource)
			SetComboBoxSlot1(cbo)
			cbo = get_GroupComboBox2()
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(61312), _boxPlot.Legend.ActiveOnlyIfMultiGroups)
			set_GroupComboBox(cbo)
			cbo = GetComboBoxSlot2()
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(95339), _boxPlot.Density.SmoothMethod)
			SetComboBoxSlot2(cbo)
			cbo = GetComboBoxControl35()
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(119446), _boxPlot.Density.Shape)
			SetComboBoxControl35(cbo)
			cbo = GetComboBox52()
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(119688), _boxPlot.HP.Shape)
			SetComboBox6(cbo)
			UpdateSectionVisibility()
			' Each width panel is enabled only for a nonzero width source; 0 disables it.
			If _boxPlot.Legend.TLabWidthSource = 0 Then
				GetPanelNC94().Enabled = False
			Else
				GetPanelNC94().Enabled = True
			End If
			If _boxPlot.Legend.VLabWidthSource = 0 Then
				GetPanelSlot14().Enabled = False
			Else
				GetPanelSlot14().Enabled = True
			End If

			spin = GetSpinBoxControl72()
			SetSpinValue(spin, _boxPlot.LegendBP.Lab(1).VerticalSpace)
			SetSpinBoxControl73(spin)
			spin = GetSpinBoxSlot44()
			SetSpinValue(spin, _boxPlot.Legend.GroupLabels(1).VerticalSpace)
			SetSpinBoxSlot44(spin)
			spin = GetSpinBoxNC64()
			SetSpinValue(spin, _boxPlot.Legend.TextLabels(1).VerticalSpace)
			SetSpinBoxNC65(spin)
			spin = GetSpinBox11()
			SetSpinValue(spin, _boxPlot.Legend.ValueLabels2(1).VerticalSpace)
			SetSpinBox11(spin)
			spin = GetSpinBox31()
			SetSpinValue(spin, _boxPlot.Legend.SymbolLabels(1).VerticalSpace)
			SetSpinBox31(spin)
			spin = GetSpinBoxSlot38()
			SetSpinValue(spin, _boxPlot.Legend.GroupLabels(0).SymbolSize)
			SetSpinBoxSlot39(spin)
			spin = GetSpinBox022()
			SetSpinValue(spin, _boxPlot.Legend.GroupLabels(1).SymbolSize)
			SetSpinBox02(spin)
			spin = GetSpinBox12()
			SetSpinValue(spin, _boxPlot.Legend.SymbolLabels(0).SymbolSize)
			SetSpinBox1(spin)
			spin = GetSpinBox42()
			SetSpinValue(spin, _boxPlot.Legend.SymbolLabels(1).SymbolSize)
			SetSpinBox42(spin)
			spin = GetSpinBox1()
			SetSpinValue(spin, _boxPlot.LegendBP.Lab(0).SymbolSize)
			SetSpinBox22(spin)
			spin = GetSpinBox3()
			SetSpinValue(spin, _boxPlot.LegendBP.Lab(1).SymbolSize)
			SetSpinBox4(spin)
			txt = GetTextBox1()
			SetTextBoxValue(1, txt, _boxPlot.LegendBP.Lab(1).TxT.Text)
			SetTextBox2(txt)
			spin = GetSpinBoxNC96()
			SetSpinValue(spin, _boxPlot.Legend.TextLabels(0).Width)
			SetSpinBoxNC97(spin)
			spin = GetSpinBoxNC72()
			SetSpinValue(spin, _boxPlot.Legend.TextLabels(1).Width)
			SetSpinBoxNC73(spin)
			spin = GetSpinBoxNC100()
			SetSpinValue(spin, _boxPlot.Legend.TextLabels(0).Length)
			SetSpinBoxNC101(spin)
			spin = GetSpinBoxNC70()
			SetSpinValue(spin, _boxPlot.Legend.TextLabels(1).Length)
			SetSpinBoxNC71(spin)
			spin = GetSpinBoxSlot16()
			SetSpinValue(spin, _boxPlot.Legend.ValueLabels2(0).Width)
			SetSpinBoxSlot172(spin)
			spin = GetSpinBoxSlot20()
			SetSpinValue(spin, _boxPlot.Legend.ValueLabels2(0).Length)
			SetSpinBoxSlot21(spin)
			spin = GetSpinBox13()
			SetSpinValue(spin, _boxPlot.Legend.ValueLabels2(1).Width)
			SetSpinBox13(spin)
			spin = GetSpinBox122()
			SetSpinValue(spin, _boxPlot.Legend.ValueLabels2(1).Length)
			SetSpinBox12(spin)
			txt = GetTextBoxControl68()
			SetTextBoxValue(1, txt, _boxPlot.LegendBP.Lab(1).Title.Text)
			SetTextBoxControl69(txt)
			txt = GetTextBoxSlot51()
			SetTextBoxValue(1, txt, _boxPlot.Legend.GroupLabels(1).Title.Text)
			SetTextBoxSlot51(txt)
			txt = GetTextBoxNC60()
			SetTextBoxValue(1, txt, _boxPlot.Legend.TextLabels(1).Title.Text)
			SetTextBoxNC61(txt)
			txt = GetTextBox19()
			SetTextBoxValue(1, txt, _boxPlot.Legend.ValueLabels2(1).Title.Text)
			SetTextBox19(txt)
			txt = GetTextBox37()
			SetTextBoxValue(1, txt, _boxPlot.Legend.SymbolLabels(1).Title.Text)
			SetTextBox37(txt)
			txt = GetTextBoxSlot47()
			SetTextBoxValue(1, txt, _boxPlot.Legend.GroupLabels(1).TxT.Text)
			SetTextBoxSlot47(txt)
			cbo = GetComboBoxNC78()
			SetComboTextValue(cbo, Reporting.StringTable.ReadString(108328), _boxPlot.Legend.TextLabels(1).TxT.Text)
			SetComboBoxNC79(cbo)
			txt = GetTextBox23()
			SetTextBoxValue(1, txt, _boxPlot.Legend.ValueLabels2(1).TxT.Text)
			SetTextBox23(txt)
			txt = GetTextBox45()
			SetTextBoxValue(1, txt, _boxPlot.Legend.SymbolLabels(1).TxT.Text)
			SetTextBox45(txt)

			chk = GetCheckBox07()
			ctl2 = GetButtonSlot46()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.GroupLabels(1).CustomFont)
			SetButtonSlot46(DirectCast(ctl2, ButtonNC))
			SetCheckBox07(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox05()
			ctl2 = GetTextBoxSlot47()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.GroupLabels(1).CustomLabel)
			SetTextBoxSlot47(DirectCast(ctl2, TextBoxNC))
			SetCheckBox05(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox062()
			ctl2 = GetButtonSlot45()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.GroupLabels(1).CustomLayout)
			SetButtonSlot45(DirectCast(ctl2, ButtonNC))
			SetCheckBox062(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox04()
			ctl2 = GetPanel012()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.GroupLabels(1).CustomSize)
			SetPanel01(DirectCast(ctl2, PanelNC))
			SetCheckBox042(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxControl56()
			ctl2 = GetPanelControl44()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Lab(1).ShowByGroups)
			SetPanelControl45(DirectCast(ctl2, PanelNC))
			SetCheckBoxControl57(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox5()
			ctl2 = GetTextBox1()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Lab(1).CustomLabel)
			SetTextBox2(DirectCast(ctl2, TextBoxNC))
			SetCheckBox6(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxControl84()
			ctl2 = GetButtonControl80()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Lab(1).CustomFont)
			SetButtonControl81(DirectCast(ctl2, ButtonNC))
			SetCheckBoxControl85(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxControl82()
			ctl2 = GetButtonControl78()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Lab(1).CustomLayout)
			SetButtonControl79(DirectCast(ctl2, ButtonNC))
			SetCheckBoxControl83(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox16()
			ctl2 = GetPanel110()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Lab(1).CustomSize)
			SetPanel22(DirectCast(ctl2, PanelNC))
			SetCheckBox29(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxControl76()
			SetCheckBoxValue(chk, _boxPlot.LegendBP.Lab(1).NewColumn)
			SetCheckBoxControl77(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxControl74()
			ctl2 = GetSpinBoxControl72()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Lab(1).ShowVertSpace)
			SetSpinBoxControl73(DirectCast(ctl2, SpinBoxNC))
			SetCheckBoxControl75(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxControl70()
			ctl2 = GetPanelControl62()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Lab(1).CustomTitle)
			SetPanelControl63(DirectCast(ctl2, PanelNC))
			SetCheckBoxControl71(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC88()
			ctl2 = GetButtonNC76()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.TextLabels(1).CustomFont)
			SetButtonNC77(DirectCast(ctl2, ButtonNC))
			SetCheckBoxNC89(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC86()
			ctl2 = GetButtonNC74()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.TextLabels(1).CustomLayout)
			SetButtonNC75(DirectCast(ctl2, ButtonNC))
			SetCheckBoxNC87(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC84()
			ctl2 = GetSpinBoxNC72()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.TextLabels(1).CustomWidth)
			SetSpinBoxNC73(DirectCast(ctl2, SpinBoxNC))
			SetCheckBoxNC85(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC82()
			ctl2 = GetSpinBoxNC70()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.TextLabels(1).CustomLength)
			SetSpinBoxNC71(DirectCast(ctl2, SpinBoxNC))
			SetCheckBoxNC83(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox28()
			ctl2 = GetButton152()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ValueLabels2(1).CustomFont)
			SetButton153(DirectCast(ctl2, ButtonNC))
			SetCheckBox28(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox27()
			ctl2 = GetButton142()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ValueLabels2(1).CustomLayout)
			SetButton14(DirectCast(ctl2, ButtonNC))
			SetCheckBox27(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox262()
			ctl2 = GetSpinBox13()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ValueLabels2(1).CustomWidth)
			SetSpinBox13(DirectCast(ctl2, SpinBoxNC))
			SetCheckBox26(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox25()
			ctl2 = GetSpinBox122()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ValueLabels2(1).CustomLength)
			SetSpinBox12(DirectCast(ctl2, SpinBoxNC))
			SetCheckBox25(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox48()
			ctl2 = GetButton332()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.SymbolLabels(1).CustomFont)
			SetButton33(DirectCast(ctl2, ButtonNC))
			SetCheckBox48(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox47()
			ctl2 = GetButton32()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.SymbolLabels(1).CustomLayout)
			SetButton32(DirectCast(ctl2, ButtonNC))
			SetCheckBox47(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox44()
			ctl2 = GetPanel41()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.SymbolLabels(1).CustomSize)
			SetPanel41(DirectCast(ctl2, PanelNC))
			SetCheckBox44(DirectCast(chk, CheckBoxNC))

			spin = GetSpinBoxSlot86()
			SetSpinValue(spin, _boxPlot.Legend.MarginInside(0))
			SetSpinBoxSlot87(spin)
			spin = GetSpinBoxSlot84()
			SetSpinValue(spin, _boxPlot.Legend.MarginInside(1))
			SetSpinBoxSlot85(spin)
			spin = GetSpinBoxSlot82()
			SetSpinValue(spin, _boxPlot.Legend.MarginInside(2))
			SetSpinBoxSlot83(spin)
			spin = GetSpinBoxSlot80()
			SetSpinValue(spin, _boxPlot.Legend.MarginInside(3))
			SetSpinBoxSlot81(spin)
			spin = GetSpinBoxSlot78()
			SetSpinValue(spin, _boxPlot.Legend.MarginInsideBetweenColumns)
			SetSpinBoxSlot79(spin)
			spin = GetSpinBox2()
			SetSpinValue(spin, _boxPlot.Legend.MarginInsideBetweenSymText)
			SetSpinBox2(spin)
			spin = GetSpinBox32()
			SetSpinValue(spin, _boxPlot.Legend.MarginBetweenRowSections)
			SetSpinBox3(spin)
			spin = get_SpinBoxOne()
			SetSpinValue(spin, _boxPlot.Legend.Margin(0))
			set_SpinBoxOne(spin)
			spin = GetSpinBoxSlot62()
			SetSpinValue(spin, _boxPlot.Legend.Margin(1))
			SetSpinBoxSlot63(spin)
			spin = GetSpinBoxSlot68()
			SetSpinValue(spin, _boxPlot.Legend.Margin(2))
			SetSpinBoxSlot69(spin)
			spin = GetSpinBoxSlot74()
			SetSpinValue(spin, _boxPlot.Legend.Margin(3))
			SetSpinBoxSlot75(spin)
			spin = GetSpinBoxSlot442()
			SetSpinValue(spin, _boxPlot.Legend.SpacingAfter)
			SetSpinBoxSlot45(spin)
			spin = GetSpinBoxSlot48()
			SetSpinValue(spin, _boxPlot.Legend.SpacingBefore)
			SetSpinBoxSlot49(spin)
			spin = GetDecimalsSpin()
			SetSpinValue(spin, _boxPlot.Legend.ShiftV)
			SetDecimalsSpin(spin)
			spin = GetPrecisionSpin()
			SetSpinValue(spin, _boxPlot.Legend.ShiftH)
			SetPrecisionSpin(spin)
			' These calls run after every legend control above has been given its value, so each
			' one sees the loaded settings.
			FillLegend()
			RebuildSegmentList()
			UpdateLegendSymbols()
			LoadSegmentValues()
			UpdateSegmentLabels()

			btn = GetButton042()
			WireButtonClick(btn)
			SetButton04(DirectCast(btn, ButtonNC))
			btn = GetButton122()
			WireButtonClick(btn)
			SetButton122(DirectCast(btn, ButtonNC))
			btn = GetButton07()
			WireButtonClick(btn)
			SetButton072(DirectCast(btn, ButtonNC))
			btn = GetButton112()
			WireButtonClick(btn)
			SetButton112(DirectCast(btn, ButtonNC))
			btn = GetButton09()
			WireButtonClick(btn)
			SetButton092(DirectCast(btn, ButtonNC))
			btn = GetButton10()
			WireButtonClick(btn)
			SetButton10(DirectCast(btn, ButtonNC))
			btn = GetButton052()
			WireButtonClick(btn)
			SetButton05(DirectCast(btn, ButtonNC))
			btn = GetButton082()
			WireButtonClick(btn)
			SetButton082(DirectCast(btn, ButtonNC))
			btn = GetButton03()
			WireButtonClick(btn)
			SetButton03(DirectCast(btn, ButtonNC))
			btn = GetButtonNC3()
			WireButtonClick(btn)
			SetButtonNC3(DirectCast(btn, ButtonNC))
			btn = GetButtonNC1()
			WireButtonClick(btn)
			SetButtonNC1(DirectCast(btn, ButtonNC))
			btn = GetButtonNC8()
			WireButtonClick(btn)
			SetButtonNC8(DirectCast(btn, ButtonNC))
			btn = GetButtonControl32()
			WireButtonClick(btn)
			SetButtonControl332(DirectCast(btn, ButtonNC))
			btn = GetButtonNC4()
			WireButtonClick(btn)
			SetButtonNC4(DirectCast(btn, ButtonNC))
			btn = GetButtonNC2()
			WireButtonClick(btn)
			SetButtonNC2(DirectCast(btn, ButtonNC))
			btn = GetButtonNC9()
			WireButtonClick(btn)
			SetButtonNC9(DirectCast(btn, ButtonNC))
			btn = GetButtonControl28()
			WireButtonClick(btn)
			SetButtonControl29(DirectCast(btn, ButtonNC))
			split = GetSplitButton1()
			ConfigureLineGroups(split, _boxPlot.Box.Side(0).ConnectBetween.Line)
			SetSplitButton13(split)
			split = GetSplitButton2()
			ConfigureLineGroups(split, _boxPlot.Box.ConnectBetween50.Line)
			SetSplitButton2(split)
			split = GetSplitButton3()
			ConfigureLineGroups(split, _boxPlot.Box.Side(1).ConnectBetween.Line)
			SetSplitButton3(split)
			split = GetSplitButtonControl30()
			ConfigureLineGroups(split, _boxPlot.Box.ConnectBetweenMeans.Line)
			SetSplitButtonControl31(split)
			btn = GetButtonNC5()
			WireButtonClick(btn)
			SetButtonNC5(DirectCast(btn, ButtonNC))
			btn = GetButtonNC7()
			WireButtonClick(btn)
			SetButtonNC7(DirectCast(btn, ButtonNC))
			btn = GetButtonNC6()
			WireButtonClick(btn)
			SetButtonNC6(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot42()
			WireButtonClick(btn)
			SetButtonSlot4(DirectCast(btn, ButtonNC))
			btn = GetButtonSlot3()
			WireButtonClick(btn)
			SetButtonSlot3(DirectCast(btn, ButtonNC))
			btn = GetButton3()
			WireButtonClick(btn)
			SetButton43(DirectCast(btn, ButtonNC))
			btn = GetButton1()
			WireButtonClick(btn)
			SetButton24(DirectCast(btn, ButtonNC))
			txt = GetTextBox7()
			SetTextBoxValue(0, txt, _boxPlot.HP.BinIntMinStr)
			SetTextBox8(txt)
			txt = GetTextBox3()
			SetTextBoxValue(0, txt, _boxPlot.HP.BinNumMinStr)
			SetTextBox4(txt)
			txt = GetTextBox5()
			SetTextBoxValue(0, txt, _boxPlot.HP.BinNumMaxStr)
			SetTextBox6(txt)
			btn = GetButton062()
			WireButtonClick(btn)
			SetButton06(DirectCast(btn, ButtonNC))
			btn = GetButton15()
			WireButtonClick(btn)
			SetButton152(DirectCast(btn, ButtonNC))
			btn = GetButton02()
			WireButtonClick(btn)
			SetButton02(DirectCast(btn, ButtonNC))
			btn = GetButton01()
			WireButtonClick(btn)
			SetButton012(DirectCast(btn, ButtonNC))
			btn = GetButton13()
			WireButtonClick(btn)
			SetButton132(DirectCast(btn, ButtonNC))
			btn = GetButton143()
			WireButtonClick(btn)
			SetButton143(DirectCast(btn, ButtonNC))
			' These four text boxes are emptied on every load rather than filled from _boxPlot.
			' LoadLines(0) runs after them.
			txt = get_TextBoxFour()
			SetTextBoxValue(0, txt, "")
			set_TextBoxFour(txt)
			txt = get_TextBoxTwo()
			SetTextBoxValue(0, txt, "")
			set_TextBoxTwo(txt)
			txt = get_TextBoxThree()
			SetTextBoxValue(0, txt, "")
			set_TextBoxThree(txt)
			txt = get_TextBoxOne()
			SetTextBoxValue(0, txt, "")
			set_TextBoxOne(txt)
			LoadLines(0)
			split = get_SplitButton()
			' Only Line(1) is applied to this split button, and only after LoadLines(0).
			ConfigureLineGroups(split, _boxPlot.Line(1).Line)
			set_SplitButton(split)

			chk = GetCheckBox133()
			ctl2 = GetSplitButton6()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Axis(0).GridMajor.Active)
			SetSplitButton6(DirectCast(ctl2, SplitButton))
			SetCheckBox132(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox152()
			ctl2 = GetSplitButton5()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Axis(0).GridMinor.Active)
			SetSplitButton5(DirectCast(ctl2, SplitButton))
			SetCheckBox15(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox142()
			ctl2 = GetPanelNC14()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.GridLine1(1).Active)
			SetPanelNC14(DirectCast(ctl2, PanelNC))
			SetCheckBox14(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox12()
			ctl2 = GetPanelNC13()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.GridLine2(1).Active)
			SetPanelNC132(DirectCast(ctl2, PanelNC))
			SetCheckBox123(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox102()
			ctl2 = GetSplitButton9()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Axis(3).GridMajor.Active)
			SetSplitButton9(DirectCast(ctl2, SplitButton))
			SetCheckBox10(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBoxNC24()
			ctl2 = GetSplitButton26()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Axis(3).GridMinor.Active)
			SetSplitButton27(DirectCast(ctl2, SplitButton))
			SetCheckBoxNC25(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox113()
			ctl2 = GetPanelNC12()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.GridLine1(0).Active)
			SetPanelNC122(DirectCast(ctl2, PanelNC))
			SetCheckBox112(DirectCast(chk, CheckBoxNC))
			chk = GetCheckBox162()
			ctl2 = GetPanelNC152()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.GridLine2(0).Active)
			SetPanelNC15(DirectCast(ctl2, PanelNC))
			SetCheckBox16(DirectCast(chk, CheckBoxNC))
			split = GetSplitButton6()
			ConfigureLineGroups(split, _boxPlot.Axis(0).GridMajor.Line)
			SetSplitButton6(split)
			split = GetSplitButton5()
			ConfigureLineGroups(split, _boxPlot.Axis(0).GridMinor.Line)
			SetSplitButton5(split)
			split = GetSplitButton4()
			ConfigureLineGroups(split, _boxPlot.GridLine1(1).Line)
			SetSplitButton4(split)
			split = GetSplitButton32()
			ConfigureLineGroups(split, _boxPlot.GridLine2(1).Line)
			SetSplitButton32(split)
			split = GetSplitButton9()
			ConfigureLineGroups(split, _boxPlot.Axis(3).GridMajor.Line)
			SetSplitButton9(split)
			split = GetSplitButton26()
			ConfigureLineGroups(split, _boxPlot.Axis(3).GridMinor.Line)
			SetSplitButton27(split)
			split = GetSplitButton8()
			ConfigureLineGroups(split, _boxPlot.GridLine1(0).Line)
			SetSplitButton8(split)
			split = GetSplitButton7()
			ConfigureLineGroups(split, _boxPlot.GridLine2(0).Line)
			SetSplitButton7(split)

			' PlotWidth 1 collapses the panels. The image choice below is a separate test: 0 shows
			' the expand image, and any other value, including 1, shows the collapse image.
			Dim isCollapsed As Boolean = Reporting.GlobalSettings.PlotWidth = 1
			btn = get_RunButton()
			Dim curvedPanel As Panel = get_CurvedPanel()
			Dim legendPanel As Panel = get_LegendPanel()
			Dim contentSplit As SplitContainer = get_ContentSplit()
			Reporting.ChartHelpers.TogglePanelCollapse(isCollapsed, btn, curvedPanel, legendPanel, contentSplit)
			set_ContentSplit(contentSplit)
			set_LegendPanel(DirectCast(legendPanel, PanelNC))
			set_CurvedPanel(DirectCast(curvedPanel, PanelCurvedNC))
			set_RunButton(DirectCast(btn, ButtonNC))
			Dim plotWidth As Integer = Reporting.GlobalSettings.PlotWidth
			If plotWidth = 0 Then
				get_RunButton().Image = Reporting.ImageFactory.ScaleImage(Reporting.ImageResources.Panel_Expand_Dark, 1.0, True)
			Else
				get_RunButton().Image = Reporting.ImageFactory.ScaleImage(Reporting.ImageResources.Panel_Collapse_Dark, 1.0, True)
			End If
			' The axis scale handlers run last, after every axis combo and check box is loaded.
			' They run for axes 0 and 1 only.
			OnAxisScaleChanged(0)
			OnAxisScaleChanged(1)
			RefreshAxisOptions()
		End Sub

	End Class
End Namespace
