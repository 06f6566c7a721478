' Copies the settings held in _boxPlot into the controls of the box plot options form. The
' settings cover box, whisker, crossbar, density, histogram, percentile and error bar, then
' titles, axes, grid lines, comments, symbols and the legend. Most controls are filled through
' small helpers: the form field is copied into a local, passed with a value from _boxPlot, and the
' local is written back to the field. Change handlers for the radio buttons, spin boxes and
' checked lists are attached in blocks guarded by _isReady. Sub-loaders such as LoadComments,
' LoadGroups, FillLegend and LoadLines run at fixed points, and the method ends with the panel
' collapse state and an axis options refresh.
Imports RenlevoControls

Namespace ZENDEZO
	Partial Public NotInheritable Class BoxPlotFrm
		Inherits Form

		''' <summary>
		''' The steps run top to bottom with no early exit, so each step sees every control an
		''' earlier step has already set. CurrentDataInputType, _isMeansPlot, NumFactors and
		''' PlotType decide which labels, Tags, positions and visibility the controls get.
		''' </summary>
		Private Sub LoadSettingsIntoControls()
			' These three lists are chosen per plot kind in the Select on PlotType near the end,
			' and they then feed the legend group label combos. In the Slot1 branch,
			' symbolDisplayItems is also chosen by the data input type.
			Dim legendColorItems, symbolSizeItems, symbolDisplayItems As String

			' A negative GapAddedPlots leaves SpinBoxControl18 at whatever value it already held,
			' whether from the designer or from an earlier call. A value of 0 or more is converted
			' with CDec and shown.
			If _boxPlot.GapAddedPlots >= 0 Then
				SpinBoxControl18.Value = CDec(_boxPlot.GapAddedPlots)
			End If
			' The subgroup gap accepts values down to -99, unlike the other two gaps, which need 0
			' or more. A stored -50 is shown, while -100 leaves SpinBoxNC4 unchanged.
			If _boxPlot.GapSubgroup >= -99 Then
				SpinBoxNC4.Value = CDec(_boxPlot.GapSubgroup)
			End If
			' The same pattern applies to the group gap: a negative value keeps the spin box's
			' previous value.
			If _boxPlot.GapGroup >= 0 Then
				SpinBoxNC3.Value = CDec(_boxPlot.GapGroup)
			End If
			' Side(0) fills SpinBox04 and SpinBoxNC1, and Side(1) fills SpinBox03 and
			' SpinBoxNC2. The numbers in the control names do not follow the side index.
			SpinBox04.Value = CDec(_boxPlot.Box.Side(0).CrossbarTick)
			SpinBox03.Value = CDec(_boxPlot.Box.Side(1).CrossbarTick)
			SpinBoxNC1.Value = CDec(_boxPlot.Box.Side(0).CrossbarPct)
			SpinBoxNC2.Value = CDec(_boxPlot.Box.Side(1).CrossbarPct)
			' The inner fence percent goes to SpinBox02 and the outer one to SpinBox01. The
			' inner and outer multipliers go to the whisker and width spin boxes. Go by these
			' assignments rather than the control names.
			SpinBox02.Value = CDec(_boxPlot.Box.PcntInnerFence)
			SpinBox01.Value = CDec(_boxPlot.Box.PcntOuterFence)
			WhiskerSpinBox.Value = CDec(_boxPlot.Box.MultInnerFence)
			WidthSpinBox.Value = CDec(_boxPlot.Box.MultOuterFence)
			' A NumCalcPoints below 5 is not shown. The spin box gets 100 instead, so a stored 3
			' shows 100, while 5 or 250 is shown as it is. Nothing is written back to _boxPlot at
			' this point.
			If _boxPlot.Density.NumCalcPoints >= 5 Then
				SpinBoxSlot2.Value = CDec(_boxPlot.Density.NumCalcPoints)
			Else
				SpinBoxSlot2.Value = 100
			End If
			' The interval width percent is loaded whatever the method is. Whether its spin box
			' can be edited is decided by the IntWidthMethod block further down.
			GetSpinBoxSlot3().Value = CDec(_boxPlot.Density.IntWidthPctRange)

			' SourceMedian 0 checks RadioButtonNC1 and enables the median edit button, and 1
			' checks RadioButtonNC2 and disables it. Any other value matches no branch, so both
			' radios and the button keep their previous state. The same holds for every Select
			' Case in this method that has no Case Else.
			Select Case _boxPlot.Box.SourceMedian
				Case 0
					RadioButtonNC1.Checked = True
					GetButton03().Enabled = True
				Case 1
					RadioButtonNC2.Checked = True
					GetButton03().Enabled = False
			End Select

			' Side(0) uses GetButton07 with RadioButton05 and 06, and Side(1) below uses
			' GetButton09 with RadioButton03 and 04. The edit button is enabled only when the
			' source is 0.
			Select Case _boxPlot.Box.Side(0).SourceWhisker
				Case 0
					GetButton07().Enabled = True
					RadioButton05.Checked = True
				Case 1
					GetButton07().Enabled = False
					RadioButton06.Checked = True
			End Select

			Select Case _boxPlot.Box.Side(1).SourceWhisker
				Case 0
					GetButton09().Enabled = True
					RadioButton03.Checked = True
				Case 1
					GetButton09().Enabled = False
					RadioButton04.Checked = True
			End Select

			' The crossbar sources follow the same 0/1 rule as the whiskers. Side(0) pairs
			' GetButton112 with RadioButton09 and 10, and Side(1) pairs GetButton10 with
			' RadioButton07 and 08.
			Select Case _boxPlot.Box.Side(0).SourceCrossbar
				Case 0
					GetButton112().Enabled = True
					RadioButton09.Checked = True
				Case 1
					GetButton112().Enabled = False
					RadioButton10.Checked = True
			End Select

			Select Case _boxPlot.Box.Side(1).SourceCrossbar
				Case 0
					GetButton10().Enabled = True
					RadioButton07.Checked = True
				Case 1
					GetButton10().Enabled = False
					RadioButton08.Checked = True
			End Select

			' The error bar line source is compared with the _ParentCustom enum rather than a
			' number. Custom enables ButtonControl44 and Parent disables it, which matches the
			' enabled-on-own-settings pattern of the blocks above.
			Select Case _boxPlot.ErrBar.LineSource
				Case Enums._ParentCustom.Custom
					GetRadioButton1().Checked = True
					GetButtonControl44().Enabled = True
				Case Enums._ParentCustom.Parent
					GetRadioButton3().Checked = True
					GetButtonControl44().Enabled = False
			End Select

			' FenceType 0 checks RadioButton02, shows Panel06 and hides Panel07, and 1 does the
			' reverse with RadioButton01. For either listed value, exactly one of the two fence
			' panels ends up visible.
			Select Case _boxPlot.Box.FenceType
				Case 0
					RadioButton02.Checked = True
					GetPanel06().Visible = True
					GetPanel07().Visible = False
				Case 1
					RadioButton01.Checked = True
					GetPanel06().Visible = False
					GetPanel07().Visible = True
			End Select

			' IntWidthMethod 1 enables the interval width spin box loaded above, and 0 disables
			' it, keeping its value.
			Select Case _boxPlot.Density.IntWidthMethod
				Case 0
					RadioButtonSlot2.Checked = True
					GetSpinBoxSlot3().Enabled = False
				Case 1
					RadioButtonSlot1.Checked = True
					GetSpinBoxSlot3().Enabled = True
			End Select

			' Orientation 1 checks RadioButtonNC8 and 0 checks RadioButtonNC10. The cases
			' are listed in the opposite order to the other blocks, so keep each value paired with
			' its control when editing.
			Select Case _boxPlot.PlotData.Orientation
				Case 1
					RadioButtonNC8.Checked = True
				Case 0
					RadioButtonNC10.Checked = True
			End Select

			' SetLabelsOnScreen is called on the plot object after the radio and spin setup and
			' before any title, axis label or legend control is filled from Labs and Axis.
			_boxPlot.SetLabelsOnScreen()

			Dim symbolDisplayIndex As Integer
			Dim legendTitleItems, G, G1, PlotSubGroupLab, scaleItems, logBaseItems, X1, Y1, binUnitItems, logFormatItems, binUnitTypeItems As String
			Dim spacingItems, vLabWidthItems, vertSpacingItems, showSymbolItems, displayAsSquaresItems, labelOrderItems As String
			Dim entryDirectionItems, numColumnsItems, maxRefItems, minRefItems, crossesItems, gridLineItems As String
			' shift is used only in the Summary and means branch of the error bar layout further
			' down, where it moves two controls up by the same distance.
			Dim shift As Integer

			' This is the helper pattern used throughout the method. The field is copied into chk,
			' handed to the helper, and then cast back. If chk no longer held a CheckBoxNC after
			' the call, the DirectCast would throw InvalidCastException, so the helper must leave
			' a control of the field's type in the local.
			Dim chk As CheckBox = checkBox4
			SetCheckBoxValue(chk, _boxPlot.Box.NumSections)
			checkBox4 = DirectCast(chk, CheckBoxNC)

			' Handlers are attached only while _isReady is False. VB's AddHandler adds one more
			' delegate each time it runs, so without this guard a repeated call would run each
			' handler once more per event. The controls at the top of the method are set before
			' this block. On a first pass those assignments therefore reach none of these
			' handlers, but on a later pass they do.
			If Not _isReady Then
				AddHandler RadioButtonSlot2.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButtonSlot1.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButtonNC8.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButtonNC10.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButtonNC2.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButtonNC1.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButton06.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButton05.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButton04.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButton03.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButton10.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButton09.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButton08.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButton07.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButton02.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButton01.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButton3().CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler GetRadioButton1().CheckedChanged, AddressOf BoxPlotOptionChanged
				' Each checked list sends SelectedIndexChanged to its own handler, while the
				' ItemCheck events of all eight lists share OnItemCheck.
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
				' Six buttons share OnOptionButtonClick. Each of the thirteen spin boxes filled at
				' the top of the method is tied to OnParameterValueChanged. All eighteen radio
				' buttons checked there are tied to BoxPlotOptionChanged.
				AddHandler ButtonNC.Click, AddressOf OnOptionButtonClick
				AddHandler Button110.Click, AddressOf OnOptionButtonClick
				AddHandler ButtonSlot192.Click, AddressOf OnOptionButtonClick
				AddHandler Button22.Click, AddressOf OnOptionButtonClick
				AddHandler ButtonSlot8.Click, AddressOf OnOptionButtonClick
				AddHandler Button34.Click, AddressOf OnOptionButtonClick
				AddHandler SpinBox04.ValueChanged, AddressOf OnParameterValueChanged
				AddHandler SpinBox03.ValueChanged, AddressOf OnParameterValueChanged
				AddHandler SpinBoxNC1.ValueChanged, AddressOf OnParameterValueChanged
				AddHandler SpinBoxNC2.ValueChanged, AddressOf OnParameterValueChanged
				AddHandler SpinBoxNC3.ValueChanged, AddressOf OnParameterValueChanged
				AddHandler SpinBoxNC4.ValueChanged, AddressOf OnParameterValueChanged
				AddHandler SpinBoxControl18.ValueChanged, AddressOf OnParameterValueChanged
				AddHandler WhiskerSpinBox.ValueChanged, AddressOf OnParameterValueChanged
				AddHandler WidthSpinBox.ValueChanged, AddressOf OnParameterValueChanged
				AddHandler SpinBox02.ValueChanged, AddressOf OnParameterValueChanged
				AddHandler SpinBox01.ValueChanged, AddressOf OnParameterValueChanged
				AddHandler SpinBoxSlot2.ValueChanged, AddressOf OnParameterValueChanged
				AddHandler GetSpinBoxSlot3().ValueChanged, AddressOf OnParameterValueChanged
			End If

			' Keep the argument order when editing. The three radios go in as RadioButton5,
			' RadioButton9, RadioButton7 together with HP.BinType. The write-backs after the call
			' run in reverse order, which has no effect because each one goes to its own field.
			Dim radio1 As RadioButtonNC = RadioButton5
			Dim radio2 As RadioButtonNC = RadioButton9
			Dim radio3 As RadioButtonNC = RadioButton7
			SelectRadioByIndex(radio1, radio2, radio3, _boxPlot.HP.BinType)
			RadioButton7 = radio3
			RadioButton9 = radio2
			RadioButton5 = radio1

			' CheckBox063 and PanelNC62 follow Title1(2).Active. The matching combo, ComboBox07,
			' is filled only after G is settled below.
			chk = CheckBox063
			Dim ctl As Control = PanelNC62
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title1(2).Active)
			PanelNC62 = DirectCast(ctl, PanelNC)
			CheckBox063 = DirectCast(chk, CheckBoxNC)

			' A NumFactors of exactly 1 picks one pair of default strings for G and G1. Any other
			' count, including 0, picks the other pair.
			If _boxPlot.NumFactors = 1 Then
				G = Reporting.StringTable.ReadString(116187)
				G1 = Reporting.StringTable.ReadString(116254)
			Else
				G = Reporting.StringTable.ReadString(116309)
				G1 = Reporting.StringTable.ReadString(116412)
			End If

			' PlotSubGroupLab gets its default here. It is the label offered for title indices 1
			' and 3, and it may gain a prefix just below.
			PlotSubGroupLab = Reporting.StringTable.ReadString(116481)
			' For PlotKind.Slot1 with input type MeansPlot, DiffsPlot or DiffsPlot1, the same
			' suffix string is appended to both G and G1. PlotSubGroupLab becomes prefix plus
			' base, and all eight title combos get Tag 494. Any other input type or plot kind
			' leaves the labels and the combos' existing Tags as they were.
			If _boxPlot.PlotType = Reporting.LegendDrawing.PlotKind.Slot1 Then
				Select Case CurrentDataInputType
					Case Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
						G += Reporting.StringTable.ReadString(116572)
						G1 += Reporting.StringTable.ReadString(116572)
						PlotSubGroupLab = Reporting.StringTable.ReadString(116581) + PlotSubGroupLab
						ComboBox07.Tag = 494
						ComboBox06.Tag = 494
						ComboBox05.Tag = 494
						ComboBox04.Tag = 494
						ComboBox43.Tag = 494
						ComboBox40.Tag = 494
						ComboBox35.Tag = 494
						ComboBox32.Tag = 494
				End Select
			End If

			' Title indices 0 and 2 use G for Title1 and G1 for Title2, through ComboBox43/40 and
			' ComboBox07/06. Indices 1 and 3 use PlotSubGroupLab for both rows, through
			' ComboBox35/32 and ComboBox05/04. Each combo has its own Active check box and panel
			' pair.
			Dim cbo As ComboBoxNC = ComboBox07
			SetComboTextValue(cbo, G, _boxPlot.Labs.Title1(2).Text)
			ComboBox07 = cbo
			chk = CheckBox073
			ctl = PanelNC5
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title2(2).Active)
			PanelNC5 = DirectCast(ctl, PanelNC)
			CheckBox073 = DirectCast(chk, CheckBoxNC)
			cbo = ComboBox06
			SetComboTextValue(cbo, G1, _boxPlot.Labs.Title2(2).Text)
			ComboBox06 = cbo
			chk = CheckBox09
			ctl = PanelNC4
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title1(3).Active)
			PanelNC4 = DirectCast(ctl, PanelNC)
			CheckBox09 = DirectCast(chk, CheckBoxNC)
			cbo = ComboBox05
			SetComboTextValue(cbo, PlotSubGroupLab, _boxPlot.Labs.Title1(3).Text)
			ComboBox05 = cbo
			chk = CheckBox082
			ctl = PanelNC3
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title2(3).Active)
			PanelNC3 = DirectCast(ctl, PanelNC)
			CheckBox082 = DirectCast(chk, CheckBoxNC)
			cbo = ComboBox04
			SetComboTextValue(cbo, PlotSubGroupLab, _boxPlot.Labs.Title2(3).Text)
			ComboBox04 = cbo
			chk = CheckBox45
			ctl = PanelNC2
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title1(0).Active)
			PanelNC2 = DirectCast(ctl, PanelNC)
			CheckBox45 = DirectCast(chk, CheckBoxNC)
			cbo = ComboBox43
			SetComboTextValue(cbo, G, _boxPlot.Labs.Title1(0).Text)
			ComboBox43 = cbo
			chk = CheckBox46
			ctl = PanelNC1
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title2(0).Active)
			PanelNC1 = DirectCast(ctl, PanelNC)
			CheckBox46 = DirectCast(chk, CheckBoxNC)
			cbo = ComboBox40
			SetComboTextValue(cbo, G1, _boxPlot.Labs.Title2(0).Text)
			ComboBox40 = cbo
			chk = CheckBox37
			ctl = PanelNC82
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title1(1).Active)
			PanelNC82 = DirectCast(ctl, PanelNC)
			CheckBox37 = DirectCast(chk, CheckBoxNC)
			cbo = ComboBox35
			SetComboTextValue(cbo, PlotSubGroupLab, _boxPlot.Labs.Title1(1).Text)
			ComboBox35 = cbo
			chk = CheckBox382
			ctl = panelNC7
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Labs.Title2(1).Active)
			panelNC7 = DirectCast(ctl, PanelNC)
			CheckBox382 = DirectCast(chk, CheckBoxNC)
			cbo = ComboBox32
			SetComboTextValue(cbo, PlotSubGroupLab, _boxPlot.Labs.Title2(1).Text)
			ComboBox32 = cbo

			' The check box names in this run do not match their settings, so go by the arguments.
			' LegendCheckBox carries Side(0).ShowBoxFill, and NotchCheckBox carries
			' Side(0).ShowBoxBorder. CheckBox053 and CheckBox092 carry the same two flags for
			' Side(1).
			chk = LegendCheckBox
			ctl = Button052
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(0).ShowBoxFill)
			Button052 = DirectCast(ctl, ButtonNC)
			LegendCheckBox = DirectCast(chk, CheckBoxNC)
			chk = CheckBox053
			ctl = Button082
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(1).ShowBoxFill)
			Button082 = DirectCast(ctl, ButtonNC)
			CheckBox053 = DirectCast(chk, CheckBoxNC)
			chk = NotchCheckBox
			ctl = Button042
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(0).ShowBoxBorder)
			Button042 = DirectCast(ctl, ButtonNC)
			NotchCheckBox = DirectCast(chk, CheckBoxNC)
			chk = CheckBox092
			ctl = Button122
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(1).ShowBoxBorder)
			Button122 = DirectCast(ctl, ButtonNC)
			CheckBox092 = DirectCast(chk, CheckBoxNC)
			' The whisker and crossbar show flags are loaded per side, and each side gates its own
			' panel. The whisker panels are Panel02 and Panel03, and the crossbar panels are
			' Panel042 and Panel05.
			chk = CheckBox072
			ctl = Panel02
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(0).ShowWhisker)
			Panel02 = DirectCast(ctl, PanelNC)
			CheckBox072 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox06
			ctl = Panel03
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(1).ShowWhisker)
			Panel03 = DirectCast(ctl, PanelNC)
			CheckBox06 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox08
			ctl = Panel042
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(0).ShowCrossbar)
			Panel042 = DirectCast(ctl, PanelNC)
			CheckBox08 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox022
			ctl = Panel05
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(1).ShowCrossbar)
			Panel05 = DirectCast(ctl, PanelNC)
			CheckBox022 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox03
			ctl = PanelNC13
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.ShowMedianLine)
			PanelNC13 = DirectCast(ctl, PanelNC)
			CheckBox03 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox042
			ctl = Button062
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.ShowMedianSymbol)
			Button062 = DirectCast(ctl, ButtonNC)
			CheckBox042 = DirectCast(chk, CheckBoxNC)
			' CheckBox13 carries Box.ShowDotPlot and gates ResetButton, despite the button's name.
			chk = CheckBox13
			ctl = ResetButton
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.ShowDotPlot)
			ResetButton = DirectCast(ctl, ButtonOrange)
			CheckBox13 = DirectCast(chk, CheckBoxNC)
			' For a means plot, Visible copies Enabled as it stands after the call above, so a
			' section that is turned off hides both its button and Panel16. This line must stay
			' after that call. For any other plot, visibility is not touched here.
			If _isMeansPlot Then
				ResetButton.Visible = ResetButton.Enabled
				Panel16.Visible = ResetButton.Visible
			End If
			' Jitter is a plain check box value with no control tied to it.
			chk = CheckBoxSlot1
			SetCheckBoxValue(chk, _boxPlot.Box.Jitter)
			CheckBoxSlot1 = DirectCast(chk, CheckBoxNC)
			' MedianCheckBox and OutlierCheckBox hold the mild and severe outlier flags of
			' Side(0), gating Button02 and Button01. CheckBox10 and CheckBox112 hold the same
			' flags for Side(1), gating Button13 and Button143.
			chk = MedianCheckBox
			ctl = Button02
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(0).ShowMildOutliers)
			Button02 = DirectCast(ctl, ButtonNC)
			MedianCheckBox = DirectCast(chk, CheckBoxNC)
			chk = CheckBox10
			ctl = Button13
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(1).ShowMildOutliers)
			Button13 = DirectCast(ctl, ButtonNC)
			CheckBox10 = DirectCast(chk, CheckBoxNC)
			chk = OutlierCheckBox
			ctl = Button01
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(0).ShowSevereOutliers)
			Button01 = DirectCast(ctl, ButtonNC)
			OutlierCheckBox = DirectCast(chk, CheckBoxNC)
			chk = CheckBox112
			ctl = Button143
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Box.Side(1).ShowSevereOutliers)
			Button143 = DirectCast(ctl, ButtonNC)
			CheckBox112 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox122
			SetCheckBoxValue(chk, _boxPlot.Box.Notched)
			CheckBox122 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxControl1
			ctl = PanelControl9
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.DataLabel.Active)
			PanelControl9 = DirectCast(ctl, PanelNC)
			CheckBoxControl1 = DirectCast(chk, CheckBoxNC)
			' These WireButtonClick calls sit outside the _isReady guard, so they run on every
			' call to this method. Only the AddHandler blocks are limited to the pass where
			' _isReady is False.
			Dim btn As Button = ButtonControl2
			WireButtonClick(btn)
			ButtonControl2 = DirectCast(btn, ButtonNC)
			btn = ButtonControl1
			WireButtonClick(btn)
			ButtonControl1 = DirectCast(btn, ButtonNC)
			cbo = ComboBoxControl3
			' DataLabelPosition is passed through as the selected index with no offset, unlike the
			' axis scale further down.
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(59413), _boxPlot.DataLabelPosition)
			ComboBoxControl3 = cbo
			chk = CheckBoxSlot4
			ctl = GetButtonOrange12()
			' ShowDensity gates the orange density button. For a means plot, the means-plot rule
			' then makes that button and PanelControl22 visible only when it is enabled.
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Density.ShowDensity)
			ButtonOrange12 = DirectCast(ctl, ButtonOrange)
			CheckBoxSlot4 = DirectCast(chk, CheckBoxNC)
			If _isMeansPlot Then
				GetButtonOrange12().Visible = GetButtonOrange12().Enabled
				PanelControl22.Visible = GetButtonOrange12().Visible
			End If
			' The density fill and border flags gate ButtonSlot3 and ButtonSlot42. Both buttons
			' are wired much later in the method.
			chk = CheckBoxSlot2
			ctl = ButtonSlot3
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Density.ShowFill)
			ButtonSlot3 = DirectCast(ctl, ButtonNC)
			CheckBoxSlot2 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxSlot3
			ctl = ButtonSlot42
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Density.ShowBorder)
			ButtonSlot42 = DirectCast(ctl, ButtonNC)
			CheckBoxSlot3 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox11
			ctl = GetButtonOrange5()
			' HP.Active gates ButtonOrange5. For a means plot, Panel132 then follows that button's
			' visibility, by the same Enabled-to-Visible copy used for the other orange buttons.
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.HP.Active)
			ButtonOrange5 = DirectCast(ctl, ButtonOrange)
			CheckBox11 = DirectCast(chk, CheckBoxNC)
			If _isMeansPlot Then
				GetButtonOrange5().Visible = GetButtonOrange5().Enabled
				Panel132.Visible = GetButtonOrange5().Visible
			End If
			' The histogram fill flag gates button1, and the line flag gates Panel112.
			' InteriorLines below is a plain check box value.
			chk = CheckBox7
			ctl = button1
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.HP.Histo.ActiveFill)
			button1 = DirectCast(ctl, ButtonNC)
			CheckBox7 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox9
			ctl = Panel112
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.HP.Histo.ActiveLine)
			Panel112 = DirectCast(ctl, PanelNC)
			CheckBox9 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox132
			SetCheckBoxValue(chk, _boxPlot.HP.InteriorLines)
			CheckBox132 = DirectCast(chk, CheckBoxNC)

			btn = Button04
			WireButtonClick(btn)
			Button04 = DirectCast(btn, ButtonNC)
			btn = Button06
			WireButtonClick(btn)
			Button06 = DirectCast(btn, ButtonNC)
			btn = Button072
			WireButtonClick(btn)
			Button072 = DirectCast(btn, ButtonNC)
			btn = Button05
			WireButtonClick(btn)
			Button05 = DirectCast(btn, ButtonNC)
			btn = Button14
			WireButtonClick(btn)
			Button14 = DirectCast(btn, ButtonNC)
			btn = Button16
			WireButtonClick(btn)
			Button16 = DirectCast(btn, ButtonNC)
			btn = Button153
			WireButtonClick(btn)
			Button153 = DirectCast(btn, ButtonNC)
			btn = Button132
			WireButtonClick(btn)
			Button132 = DirectCast(btn, ButtonNC)
			btn = Button44
			WireButtonClick(btn)
			Button44 = DirectCast(btn, ButtonNC)
			btn = Button41
			WireButtonClick(btn)
			Button41 = DirectCast(btn, ButtonNC)
			btn = Button36
			WireButtonClick(btn)
			Button36 = DirectCast(btn, ButtonNC)
			btn = Button33
			WireButtonClick(btn)
			Button33 = DirectCast(btn, ButtonNC)
			btn = Button42
			WireButtonClick(btn)
			Button42 = DirectCast(btn, ButtonNC)
			btn = Button39
			WireButtonClick(btn)
			Button39 = DirectCast(btn, ButtonNC)
			btn = Button342
			WireButtonClick(btn)
			Button342 = DirectCast(btn, ButtonNC)
			btn = Button31
			WireButtonClick(btn)
			Button31 = DirectCast(btn, ButtonNC)

			' The label Active flags of axes 0 to 3 go to CheckBox19, 18, 24 and 172, each gating
			' its own panel.
			chk = CheckBox19
			ctl = Panel032
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(0).Label.Active)
			Panel032 = DirectCast(ctl, PanelNC)
			CheckBox19 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox18
			ctl = Panel24
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(1).Label.Active)
			Panel24 = DirectCast(ctl, PanelNC)
			CheckBox18 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox24
			ctl = Panel10
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(2).Label.Active)
			Panel10 = DirectCast(ctl, PanelNC)
			CheckBox24 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox172
			ctl = Panel202
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(3).Label.Active)
			Panel202 = DirectCast(ctl, PanelNC)
			CheckBox172 = DirectCast(chk, CheckBoxNC)

			' X1 is the default label text for axes 2 and 3, and Y1 is the default for axes 0 and
			' 1. Y1 is replaced only for PlotKind.Slot1, choosing by input type among Summary, the
			' MeansPlot/DiffsPlot/DiffsPlot1 group, and all others. Each choice also gives
			' ComboBox08 and ComboBox26 their own Tag of 446, 504 or 430.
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
			' Axes 0 and 1 share Y1 as their default list. Axes 2 and 3 share X1, through
			' ComboBox09 and ComboBox222.
			cbo = GetComboBox08()
			SetComboTextValue(cbo, Y1, _boxPlot.Axis(0).Label.Text)
			ComboBox08 = cbo
			cbo = GetComboBox26()
			SetComboTextValue(cbo, Y1, _boxPlot.Axis(1).Label.Text)
			ComboBox26 = cbo
			cbo = ComboBox09
			SetComboTextValue(cbo, X1, _boxPlot.Axis(2).Label.Text)
			ComboBox09 = cbo
			cbo = ComboBox222
			SetComboTextValue(cbo, X1, _boxPlot.Axis(3).Label.Text)
			ComboBox222 = cbo

			' These buttons are wired right after the axis labels they sit beside, and like all
			' WireButtonClick calls they run on every pass.
			btn = Button08
			WireButtonClick(btn)
			Button08 = DirectCast(btn, ButtonNC)
			btn = Button12
			WireButtonClick(btn)
			Button12 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot232
			WireButtonClick(btn)
			ButtonSlot232 = DirectCast(btn, ButtonNC)
			btn = Button27
			WireButtonClick(btn)
			Button27 = DirectCast(btn, ButtonNC)
			btn = Button25
			WireButtonClick(btn)
			Button25 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot29
			WireButtonClick(btn)
			ButtonSlot29 = DirectCast(btn, ButtonNC)
			btn = Button092
			WireButtonClick(btn)
			Button092 = DirectCast(btn, ButtonNC)
			btn = Button11
			WireButtonClick(btn)
			Button11 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot03
			WireButtonClick(btn)
			ButtonSlot03 = DirectCast(btn, ButtonNC)
			btn = Button23
			WireButtonClick(btn)
			Button23 = DirectCast(btn, ButtonNC)
			btn = Button21
			WireButtonClick(btn)
			Button21 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot07
			WireButtonClick(btn)
			ButtonSlot07 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot10
			WireButtonClick(btn)
			ButtonSlot10 = DirectCast(btn, ButtonNC)

			' LoadComments(0) runs before the fields of comment element 1 are read. LocationV,
			' LocationH, Rotation, ShiftV and ShiftH are each indexed by that comment's own
			' LayType, so for a LayType of 2 the value at index 2 of every array is shown. Each
			' array must therefore be long enough to cover LayType.
			LoadComments(0)
			Dim comments As Reporting.LegendStructures.TextLineStructure() = _boxPlot.Labs.Comments
			Dim commentIndex As Integer = 1
			Dim txt As TextBoxNC = GetTextBoxSlot11()
			SetTextBoxValue(0, txt, comments(commentIndex).Text)
			TextBoxSlot11 = txt
			txt = TextBoxSlot13
			SetTextBoxValue(0, txt, comments(commentIndex).LocationV(comments(commentIndex).LayType))
			TextBoxSlot13 = txt
			txt = TextBoxSlot12
			SetTextBoxValue(0, txt, comments(commentIndex).LocationH(comments(commentIndex).LayType))
			TextBoxSlot12 = txt
			Dim spin As SpinBoxNC = SpinBoxSlot14
			SetSpinValue(spin, comments(commentIndex).Rotation(comments(commentIndex).LayType))
			SpinBoxSlot14 = spin
			spin = SpinBoxSlot162
			SetSpinValue(spin, comments(commentIndex).ShiftV(comments(commentIndex).LayType))
			SpinBoxSlot162 = spin
			spin = SpinBoxSlot17
			SetSpinValue(spin, comments(commentIndex).ShiftH(comments(commentIndex).LayType))
			SpinBoxSlot17 = spin

			' Axis(0).Scale is shifted down by one to make a zero-based index, so Scale 1 selects
			' item 0 and Scale 2 selects item 1. LogFormat and LogBaseId are passed with no
			' offset.
			scaleItems = Reporting.StringTable.ReadString(59565)
			logBaseItems = Reporting.StringTable.ReadString(59586)
			logFormatItems = Reporting.StringTable.ReadString(59659)
			cbo = GetComboBox12()
			SetComboSelectedIndex(cbo, scaleItems, _boxPlot.Axis(0).Scale - 1)
			ComboBox12 = cbo
			cbo = ComboBox33
			SetComboSelectedIndex(cbo, logFormatItems, _boxPlot.Axis(0).LogFormat)
			ComboBox33 = cbo
			cbo = ComboBox2
			SetComboSelectedIndex(cbo, logBaseItems, _boxPlot.Axis(0).LogBaseId)
			ComboBox2 = cbo
			' BinUnitIn goes through SetComboText rather than SetComboTextValue, while the bin
			' unit type that follows is passed as an index.
			binUnitItems = Reporting.StringTable.ReadString(117157)
			cbo = ComboBox3
			SetComboText(cbo, binUnitItems, _boxPlot.HP.BinUnitIn)
			ComboBox3 = cbo
			binUnitTypeItems = Reporting.StringTable.ReadString(117289)
			cbo = ComboBox1
			SetComboSelectedIndex(cbo, binUnitTypeItems, _boxPlot.HP.BinUnitType)
			ComboBox1 = cbo
			' minRefItems and maxRefItems are each read twice from different string ids. The first
			' pair fills the axis 0 MinHold and MaxHold combos. The second pair fills MinLineStr
			' and MaxLineStr for axes 3 and 0. Any use of the first lists must come before the
			' reassignment.
			minRefItems = Reporting.StringTable.ReadString(59688)
			cbo = ComboBox5
			SetComboTextValue(cbo, minRefItems, _boxPlot.Axis(0).Ref.MinHold)
			ComboBox5 = cbo
			maxRefItems = Reporting.StringTable.ReadString(59763)
			cbo = ComboBox4
			SetComboTextValue(cbo, maxRefItems, _boxPlot.Axis(0).Ref.MaxHold)
			ComboBox4 = cbo
			minRefItems = Reporting.StringTable.ReadString(59840)
			cbo = ComboBox7
			SetComboTextValue(cbo, minRefItems, _boxPlot.Axis(3).Ref.MinLineStr)
			ComboBox7 = cbo
			cbo = ComboBox9
			SetComboTextValue(cbo, minRefItems, _boxPlot.Axis(0).Ref.MinLineStr)
			ComboBox9 = cbo
			maxRefItems = Reporting.StringTable.ReadString(59925)
			cbo = ComboBox6
			SetComboTextValue(cbo, maxRefItems, _boxPlot.Axis(3).Ref.MaxLineStr)
			ComboBox6 = cbo
			cbo = ComboBox8
			SetComboTextValue(cbo, maxRefItems, _boxPlot.Axis(0).Ref.MaxLineStr)
			ComboBox8 = cbo
			' One crossesItems list serves all four axes. The combos run ComboBox10, 11, 13 and
			' 122 for axes 0, 1, 3 and 2.
			crossesItems = Reporting.StringTable.ReadString(60012)
			cbo = ComboBox10
			SetComboTextValue(cbo, crossesItems, _boxPlot.Axis(0).CrossesAxis)
			ComboBox10 = cbo
			cbo = ComboBox11
			SetComboTextValue(cbo, crossesItems, _boxPlot.Axis(1).CrossesAxis)
			ComboBox11 = cbo
			cbo = ComboBox13
			SetComboTextValue(cbo, crossesItems, _boxPlot.Axis(3).CrossesAxis)
			ComboBox13 = cbo
			cbo = ComboBox122
			SetComboTextValue(cbo, crossesItems, _boxPlot.Axis(2).CrossesAxis)
			ComboBox122 = cbo
			' GridLine1(0) and GridLine2(0) texts go to ComboBox17 and 14, and the index 1 entries
			' go to ComboBox16 and 15.
			gridLineItems = Reporting.StringTable.ReadString(60067)
			cbo = ComboBox17
			SetComboTextValue(cbo, gridLineItems, _boxPlot.GridLine1(0).Txt)
			ComboBox17 = cbo
			cbo = ComboBox14
			SetComboTextValue(cbo, gridLineItems, _boxPlot.GridLine2(0).Txt)
			ComboBox14 = cbo
			cbo = ComboBox16
			SetComboTextValue(cbo, gridLineItems, _boxPlot.GridLine1(1).Txt)
			ComboBox16 = cbo
			cbo = ComboBox15
			SetComboTextValue(cbo, gridLineItems, _boxPlot.GridLine2(1).Txt)
			ComboBox15 = cbo
			' BuildExtraLines receives the extra line count, the extra line arrays and the four
			' grid line entries after those entries' text combos are filled. RebuildLegend runs
			' immediately after it.
			Reporting.PlotFormFactory.BuildExtraLines(_boxPlot.NumExtraLines, _boxPlot.ExtraLines, _boxPlot.ExtraLineAddEnds, _boxPlot.GridLine1(0), _boxPlot.GridLine2(0), _boxPlot.GridLine1(1), _boxPlot.GridLine2(1))
			RebuildLegend()

			' The axis line Active flags of axes 0 to 3 gate four panels. SplitButton03, 29, 30
			' and 22 then take the line settings of the same axes in that order.
			chk = CheckBox212
			ctl = Panel04
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(0).Line.Active)
			Panel04 = DirectCast(ctl, PanelNC)
			CheckBox212 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox202
			ctl = panel28
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(1).Line.Active)
			panel28 = DirectCast(ctl, PanelNC)
			CheckBox202 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox232
			ctl = panelNC10
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(2).Line.Active)
			panelNC10 = DirectCast(ctl, PanelNC)
			CheckBox232 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox222
			ctl = PanelNC93
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(3).Line.Active)
			PanelNC93 = DirectCast(ctl, PanelNC)
			CheckBox222 = DirectCast(chk, CheckBoxNC)
			Dim split As SplitButton = SplitButton03
			ConfigureLineGroups(split, _boxPlot.Axis(0).Line)
			SplitButton03 = split
			split = SplitButton29
			ConfigureLineGroups(split, _boxPlot.Axis(1).Line)
			SplitButton29 = split
			split = SplitButton30
			ConfigureLineGroups(split, _boxPlot.Axis(2).Line)
			SplitButton30 = split
			split = SplitButton22
			ConfigureLineGroups(split, _boxPlot.Axis(3).Line)
			SplitButton22 = split
			btn = Button4
			WireButtonClick(btn)
			Button4 = DirectCast(btn, ButtonNC)
			btn = Button37
			WireButtonClick(btn)
			Button37 = DirectCast(btn, ButtonNC)

			' The reference Active flags of axes 0 to 3 gate PanelSlot21, 27, 02 and 06.
			chk = CheckBoxSlot26
			ctl = PanelSlot21
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(0).Ref.Active)
			PanelSlot21 = DirectCast(ctl, PanelNC)
			CheckBoxSlot26 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxSlot33
			ctl = PanelSlot27
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(1).Ref.Active)
			PanelSlot27 = DirectCast(ctl, PanelNC)
			CheckBoxSlot33 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxSlot09
			ctl = PanelSlot02
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(2).Ref.Active)
			PanelSlot02 = DirectCast(ctl, PanelNC)
			CheckBoxSlot09 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox15
			ctl = PanelSlot06
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(3).Ref.Active)
			PanelSlot06 = DirectCast(ctl, PanelNC)
			CheckBox15 = DirectCast(chk, CheckBoxNC)
			btn = ButtonSlot24
			WireButtonClick(btn)
			ButtonSlot24 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot30
			WireButtonClick(btn)
			ButtonSlot30 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot04
			WireButtonClick(btn)
			ButtonSlot04 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot08
			WireButtonClick(btn)
			ButtonSlot08 = DirectCast(btn, ButtonNC)
			' ReverseGroupAxisOrder is a plain check box value with no control tied to it.
			chk = CheckBoxControl6
			SetCheckBoxValue(chk, _boxPlot.ReverseGroupAxisOrder)
			CheckBoxControl6 = DirectCast(chk, CheckBoxNC)
			btn = ButtonSlot22
			WireButtonClick(btn)
			ButtonSlot22 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot28
			WireButtonClick(btn)
			ButtonSlot28 = DirectCast(btn, ButtonNC)

			' Major and minor ticks are loaded for axes 0 and 1, and only major ticks for axes 2
			' and 3. The same buttons are passed to WireButtonClick straight after, so each one is
			' both gated and wired.
			chk = CheckBoxSlot32
			ctl = ButtonSlot18
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(0).TickMajor.Active)
			ButtonSlot18 = DirectCast(ctl, ButtonNC)
			CheckBoxSlot32 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxSlot25
			ctl = ButtonSlot19
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(1).TickMajor.Active)
			ButtonSlot19 = DirectCast(ctl, ButtonNC)
			CheckBoxSlot25 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxSlot16
			ctl = ButtonSlot11
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(0).TickMinor.Active)
			ButtonSlot11 = DirectCast(ctl, ButtonNC)
			CheckBoxSlot16 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxSlot15
			ctl = ButtonSlot12
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(1).TickMinor.Active)
			ButtonSlot12 = DirectCast(ctl, ButtonNC)
			CheckBoxSlot15 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxSlot01
			ctl = Button7
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(2).TickMajor.Active)
			Button7 = DirectCast(ctl, ButtonNC)
			CheckBoxSlot01 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxSlot05
			ctl = Button5
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.Axis(3).TickMajor.Active)
			Button5 = DirectCast(ctl, ButtonNC)
			CheckBoxSlot05 = DirectCast(chk, CheckBoxNC)
			btn = ButtonSlot18
			WireButtonClick(btn)
			ButtonSlot18 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot11
			WireButtonClick(btn)
			ButtonSlot11 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot19
			WireButtonClick(btn)
			ButtonSlot19 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot12
			WireButtonClick(btn)
			ButtonSlot12 = DirectCast(btn, ButtonNC)
			btn = Button7
			WireButtonClick(btn)
			Button7 = DirectCast(btn, ButtonNC)
			btn = Button5
			WireButtonClick(btn)
			Button5 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot20
			WireButtonClick(btn)
			ButtonSlot20 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot13
			WireButtonClick(btn)
			ButtonSlot13 = DirectCast(btn, ButtonNC)

			' As with the comments, element 1 of ExtraSymbols.Ref and Group(1) is what these
			' controls show. LoadSymbolGroups(0) runs after those fields are set.
			Dim symbolRefs As Reporting.LegendStructures.SymbolRefStructure() = _boxPlot.ExtraSymbols.Ref
			Dim symbolIndex As Integer = 1
			txt = GetTextBoxSlot25()
			SetTextBoxValue(0, txt, symbolRefs(symbolIndex).LocationX)
			TextBoxSlot25 = txt
			txt = GetTextBoxSlot23()
			SetTextBoxValue(0, txt, symbolRefs(symbolIndex).LocationY)
			TextBoxSlot23 = txt
			split = SplitButtonSlot29
			ApplySymbolImage(split, _boxPlot.ExtraSymbols.Group(1))
			SplitButtonSlot29 = split
			LoadSymbolGroups(0)
			btn = ButtonSlot422
			WireButtonClick(btn)
			ButtonSlot422 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot41
			WireButtonClick(btn)
			ButtonSlot41 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot39
			WireButtonClick(btn)
			ButtonSlot39 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot38
			WireButtonClick(btn)
			ButtonSlot38 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot37
			WireButtonClick(btn)
			ButtonSlot37 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot36
			WireButtonClick(btn)
			ButtonSlot36 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot35
			WireButtonClick(btn)
			ButtonSlot35 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot34
			WireButtonClick(btn)
			ButtonSlot34 = DirectCast(btn, ButtonNC)
			' FillLegendList(0) and then FillOrderList(0) run once the symbol buttons are wired.
			FillLegendList(0)
			FillOrderList(0)

			' The background frame, background fill and interior fill flags go to CheckBox1,
			' CheckBox26 and checkBox3. SplitButton12 is gated here, and its line groups are set
			' further down.
			chk = CheckBox1
			ctl = SplitButton12
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.PlotData.ShowBackgroundFrame)
			SplitButton12 = DirectCast(ctl, SplitButton)
			CheckBox1 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox26
			ctl = panel62
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.PlotData.ShowBackgroundFill)
			panel62 = DirectCast(ctl, PanelNC)
			CheckBox26 = DirectCast(chk, CheckBoxNC)
			chk = checkBox3
			ctl = Panel53
			SetControlEnabledOnCheck(chk, ctl, _boxPlot.PlotData.ShowInteriorFill)
			Panel53 = DirectCast(ctl, PanelNC)
			checkBox3 = DirectCast(chk, CheckBoxNC)
			chk = GetCheckBoxControl24()
			SetCheckBoxValue(chk, _boxPlot.OverlayAddedPlots)
			CheckBoxControl24 = DirectCast(chk, CheckBoxNC)
			' PanelControl4 is enabled for any OverlayAddedPlots value other than 1. A value of 0
			' or 2 enables it, and 1 disables it.
			PanelControl4.Enabled = Not (_boxPlot.OverlayAddedPlots = 1)
			If _isMeansPlot Then
				GetCheckBoxControl24().Visible = True
				PanelControl4.Visible = True
			Else
				GetCheckBoxControl24().Visible = False
				PanelControl4.Visible = False
				' With the overlay check box hidden, CheckBoxControl5 takes its Top so no gap
				' is left. On a later call it gets the same Top again, so nothing changes.
				CheckBoxControl5.Top = GetCheckBoxControl24().Top
			End If
			' CheckBoxControl5 and CheckReverseSubgroupOrder are visible only when NumFactors is
			' greater than 1. Their values are still loaded when they are hidden.
			CheckBoxControl5.Visible = _boxPlot.NumFactors > 1
			chk = CheckBoxControl5
			SetCheckBoxValue(chk, _boxPlot.OverlaySubgroups)
			CheckBoxControl5 = DirectCast(chk, CheckBoxNC)
			CheckReverseSubgroupOrder.Visible = _boxPlot.NumFactors > 1
			chk = CheckReverseSubgroupOrder
			SetCheckBoxValue(chk, _boxPlot.ReverseSubGroupOrder)
			CheckReverseSubgroupOrder = DirectCast(chk, CheckBoxNC)
			split = SplitButton12
			ConfigureLineGroups(split, _boxPlot.PlotData.BackgroundFrame)
			SplitButton12 = split
			split = SplitButton02
			ConfigureSplitFill(split, _boxPlot.PlotData.BackgroundFill)
			SplitButton02 = split
			split = SplitButton01
			ConfigureSplitFill(split, _boxPlot.PlotData.InteriorFill)
			SplitButton01 = split
			' The names here do not match the values: MaxSpin shows BackgroundTransparency, and
			' MinSpin shows InteriorTransparency.
			spin = MaxSpin
			SetSpinValue(spin, _boxPlot.PlotData.BackgroundTransparency)
			MaxSpin = spin
			spin = MinSpin
			SetSpinValue(spin, _boxPlot.PlotData.InteriorTransparency)
			MinSpin = spin
			' The plot margins are loaded in the order 2, 3, 0, 1, into SpinBox53, SpinBox54,
			' SpinBox and SpinBox55.
			spin = SpinBox53
			SetSpinValue(spin, _boxPlot.PlotData.Margin(2))
			SpinBox53 = spin
			spin = SpinBox54
			SetSpinValue(spin, _boxPlot.PlotData.Margin(3))
			SpinBox54 = spin
			spin = SpinBox
			SetSpinValue(spin, _boxPlot.PlotData.Margin(0))
			SpinBox = spin
			spin = SpinBox55
			SetSpinValue(spin, _boxPlot.PlotData.Margin(1))
			SpinBox55 = spin

			' Each between-connection flag gates a split button and a button together. The locals
			' ctl and ctl2 swap roles after this first call, but every call still receives the
			' split button first and the button second.
			chk = GetCheckBoxNC8()
			ctl = GetSplitButton1()
			Dim ctl2 As Control = GetButtonNC3()
			SetTwoControlsEnabledOnCheck(chk, ctl, ctl2, _boxPlot.Box.Side(0).ShowConnectBetween)
			ButtonNC3 = DirectCast(ctl2, ButtonNC)
			SplitButton1 = DirectCast(ctl, SplitButton)
			CheckBoxNC8 = DirectCast(chk, CheckBoxNC)
			chk = GetCheckBoxNC7()
			ctl2 = GetSplitButton2()
			ctl = GetButtonNC1()
			SetTwoControlsEnabledOnCheck(chk, ctl2, ctl, _boxPlot.Box.ShowConnectBetween50)
			buttonNC1 = DirectCast(ctl, ButtonNC)
			SplitButton2 = DirectCast(ctl2, SplitButton)
			CheckBoxNC7 = DirectCast(chk, CheckBoxNC)
			chk = GetCheckBoxNC1()
			ctl2 = GetSplitButton3()
			ctl = GetButtonNC8()
			SetTwoControlsEnabledOnCheck(chk, ctl2, ctl, _boxPlot.Box.Side(1).ShowConnectBetween)
			ButtonNC8 = DirectCast(ctl, ButtonNC)
			SplitButton3 = DirectCast(ctl2, SplitButton)
			CheckBoxNC1 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxControl34
			ctl2 = GetSplitButtonControl30()
			ctl = GetButtonControl32()
			SetTwoControlsEnabledOnCheck(chk, ctl2, ctl, _boxPlot.Box.ShowConnectBetweenMeans)
			ButtonControl32 = DirectCast(ctl, ButtonNC)
			SplitButtonControl30 = DirectCast(ctl2, SplitButton)
			CheckBoxControl34 = DirectCast(chk, CheckBoxNC)
			' The within-connection, box extension and median extension flags each gate a single
			' button.
			chk = GetCheckBoxNC3()
			ctl2 = ButtonNC4
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.Side(0).ShowConnectWithin)
			ButtonNC4 = DirectCast(ctl2, ButtonNC)
			CheckBoxNC3 = DirectCast(chk, CheckBoxNC)
			chk = GetCheckBoxNC2()
			ctl2 = ButtonNC2
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.ShowConnectWithin50)
			ButtonNC2 = DirectCast(ctl2, ButtonNC)
			CheckBoxNC2 = DirectCast(chk, CheckBoxNC)
			chk = GetCheckBoxNC9()
			ctl2 = ButtonNC9
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.Side(1).ShowConnectWithin)
			ButtonNC9 = DirectCast(ctl2, ButtonNC)
			CheckBoxNC9 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxControl26
			ctl2 = GetButtonControl28()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.ShowConnectWithinMeans)
			ButtonControl28 = DirectCast(ctl2, ButtonNC)
			CheckBoxControl26 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxNC4
			ctl2 = ButtonNC5
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.Side(0).ShowBoxExtensions)
			ButtonNC5 = DirectCast(ctl2, ButtonNC)
			CheckBoxNC4 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxNC5
			ctl2 = ButtonNC6
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.Side(1).ShowBoxExtensions)
			ButtonNC6 = DirectCast(ctl2, ButtonNC)
			CheckBoxNC5 = DirectCast(chk, CheckBoxNC)
			chk = GetCheckBoxNC6()
			ctl2 = ButtonNC7
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.ShowMedianExtension)
			ButtonNC7 = DirectCast(ctl2, ButtonNC)
			CheckBoxNC6 = DirectCast(chk, CheckBoxNC)
			' ShowBoxPlot gates ButtonOrange01. For a means plot, that button and Panel172 are
			' then shown only when the button is enabled.
			chk = CheckBoxControl36
			ctl2 = GetButtonOrange01()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Box.ShowBoxPlot)
			ButtonOrange01 = DirectCast(ctl2, ButtonOrange)
			CheckBoxControl36 = DirectCast(chk, CheckBoxNC)
			If _isMeansPlot Then
				GetButtonOrange01().Visible = GetButtonOrange01().Enabled
				Panel172.Visible = GetButtonOrange01().Visible
			End If
			' The percentile outline flag gates ButtonSlot5, and ShowPercentilePlot gates
			' ShowButton. For a means plot, ShowButton and _panel20 follow ShowButton's enabled
			' state.
			chk = CheckBoxSlot5
			ctl2 = ButtonSlot5
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.PTile.OutLine.Active)
			ButtonSlot5 = DirectCast(ctl2, ButtonNC)
			CheckBoxSlot5 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxSlot6
			ctl2 = ShowButton
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.PTile.ShowPercentilePlot)
			ShowButton = DirectCast(ctl2, ButtonOrange)
			CheckBoxSlot6 = DirectCast(chk, CheckBoxNC)
			If _isMeansPlot Then
				ShowButton.Visible = ShowButton.Enabled
				_panel20.Visible = ShowButton.Visible
			End If
			btn = ButtonSlot5
			WireButtonClick(btn)
			ButtonSlot5 = DirectCast(btn, ButtonNC)

			Dim chkShift As CheckBoxNC
			Dim pnlShift As PanelNC
			' For Summary, MeansPlot, DiffsPlot and DiffsPlot1, the raw data and error bar type
			' controls are hidden and are never filled from ErrBar. Every other input type fills
			' them instead, and nothing is hidden in that case.
			Select Case CurrentDataInputType
				Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
					PanelControl10.Visible = False
					CheckBoxControl3.Visible = False
					PanelControl11.Visible = False
					LabelControl48.Visible = False
					GetComboBoxControl47().Visible = False
					GetComboBoxControl8().Visible = False
					GetLabelControl502().Visible = False
					GetLabelControl9().Visible = False
					GetLabelControl82().Visible = False
					GetComboBoxControl49().Visible = False
					GetComboBoxControl4().Visible = False
					GetComboBoxControl7().Visible = False
					GetComboBoxControl6().Visible = False
					' shift must be measured before LabelControl43 moves, because the move
					' makes both Tops equal. Example: LabelControl43 at Top 200 and LabelControl48
					' at 150 give a shift of 50, so CheckBoxControl45 and PanelControl16
					' each move up by 50. On a repeat call the two labels already share a Top, so
					' shift is 0 and nothing moves twice.
					shift = LabelControl43.Top - LabelControl48.Top
					LabelControl43.Top = LabelControl48.Top
					' The line direction combo follows the label by taking the Top of
					' ComboBoxControl47, which was just hidden.
					GetComboBoxControl462().Top = GetComboBoxControl47().Top
					chkShift = CheckBoxControl45
					chkShift.Top = chkShift.Top - shift
					pnlShift = PanelControl16
					pnlShift.Top = pnlShift.Top - shift
				' Other input types load the center type, raw symbol, jitter, both error bar
				' types, the multiplier, the CI level and the low and high percentiles.
				Case Else
					cbo = ComboBoxControl5
					SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(117410), _boxPlot.ErrBar.CenterType)
					ComboBoxControl5 = cbo
					chk = CheckBoxControl3
					ctl2 = PanelControl11
					SetControlEnabledOnCheck(chk, ctl2, _boxPlot.ErrBar.ShowRawSymbol)
					PanelControl11 = DirectCast(ctl2, PanelNC)
					CheckBoxControl3 = DirectCast(chk, CheckBoxNC)
					btn = ButtonControl4
					WireButtonClick(btn)
					ButtonControl4 = DirectCast(btn, ButtonNC)
					' JitterRawData gates both the jitter percent spin box and its label. The spin
					' value is set after the enabling call, through the same getter.
					chk = CheckBoxControl4
					ctl2 = GetSpinBoxControl1()
					ctl = LabelControl7
					SetTwoControlsEnabledOnCheck(chk, ctl2, ctl, _boxPlot.ErrBar.JitterRawData)
					LabelControl7 = DirectCast(ctl, LabelNC)
					SpinBoxControl1 = DirectCast(ctl2, SpinBoxNC)
					CheckBoxControl4 = DirectCast(chk, CheckBoxNC)
					spin = GetSpinBoxControl1()
					SetSpinValue(spin, _boxPlot.ErrBar.RawDataPercentJitter)
					SpinBoxControl1 = spin
					cbo = GetComboBoxControl47()
					SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(117433), _boxPlot.ErrBar.ErrorBarType)
					ComboBoxControl47 = cbo
					cbo = GetComboBoxControl8()
					SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(117653), _boxPlot.ErrBar.ErrorBarTypeMedian)
					ComboBoxControl8 = cbo
					cbo = GetComboBoxControl49()
					SetComboTextValue(cbo, Reporting.StringTable.ReadString(117720), _boxPlot.ErrBar.Multiplier)
					ComboBoxControl49 = cbo
					cbo = GetComboBoxControl4()
					SetComboTextValue(cbo, Reporting.StringTable.ReadString(117767), _boxPlot.ErrBar.CILevel)
					ComboBoxControl4 = cbo
					cbo = GetComboBoxControl7()
					SetComboTextValue(cbo, Reporting.StringTable.ReadString(117796), _boxPlot.ErrBar.PercentileLow)
					ComboBoxControl7 = cbo
					cbo = GetComboBoxControl6()
					SetComboTextValue(cbo, Reporting.StringTable.ReadString(117861), _boxPlot.ErrBar.PercentileHigh)
					ComboBoxControl6 = cbo
			End Select

			' These four buttons are wired before their check boxes below gate them, whichever
			' input type branch ran.
			btn = ButtonControl53
			WireButtonClick(btn)
			ButtonControl53 = DirectCast(btn, ButtonNC)
			btn = GetButtonControl44()
			WireButtonClick(btn)
			ButtonControl44 = DirectCast(btn, ButtonNC)
			btn = Button
			WireButtonClick(btn)
			Button = DirectCast(btn, ButtonNC)
			btn = ButtonControl52
			WireButtonClick(btn)
			ButtonControl52 = DirectCast(btn, ButtonNC)
			chk = CheckBox32
			ctl2 = GetButtonOrange3()
			' ShowErrorBar gates ButtonOrange3. For a means plot, that button and Panel192 are
			' then shown only when the button is enabled.
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.ErrBar.ShowErrorBar)
			ButtonOrange3 = DirectCast(ctl2, ButtonOrange)
			CheckBox32 = DirectCast(chk, CheckBoxNC)
			If _isMeansPlot Then
				GetButtonOrange3().Visible = GetButtonOrange3().Enabled
				Panel192.Visible = GetButtonOrange3().Visible
			End If
			chk = CheckBoxControl54
			ctl2 = Button
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.ErrBar.ShowSymbol)
			Button = DirectCast(ctl2, ButtonNC)
			CheckBoxControl54 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox14
			ctl2 = ButtonControl52
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.ErrBar.ShowFill)
			ButtonControl52 = DirectCast(ctl2, ButtonNC)
			CheckBox14 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox23
			ctl2 = ButtonControl53
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.ErrBar.ShowBorder)
			ButtonControl53 = DirectCast(ctl2, ButtonNC)
			CheckBox23 = DirectCast(chk, CheckBoxNC)
			' LoadErrorBarBorder runs after the error bar border flag is loaded and before the
			' line and crossbar flags.
			LoadErrorBarBorder()
			chk = CheckBoxControl41
			ctl2 = PanelControl422
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.ErrBar.ShowLine)
			PanelControl422 = DirectCast(ctl2, PanelNC)
			CheckBoxControl41 = DirectCast(chk, CheckBoxNC)
			' CheckBoxControl45 and PanelControl16 are gated here whichever branch ran, including
			' after the shift above moved them.
			chk = CheckBoxControl45
			ctl2 = PanelControl16
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.ErrBar.ShowCrossBar)
			PanelControl16 = DirectCast(ctl2, PanelNC)
			CheckBoxControl45 = DirectCast(chk, CheckBoxNC)
			cbo = GetComboBoxControl462()
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(117934), _boxPlot.ErrBar.LineDirection)
			ComboBoxControl462 = cbo
			' AlignControls runs after every error bar control has been shown, hidden or moved
			' above.
			AlignControls()

			' WidthSpin shows DataHeight and ScaleSpin shows DataWidth, so go by these assignments
			' rather than the control names.
			spin = WidthSpin
			SetSpinValue(spin, _boxPlot.PlotData.DataHeight)
			WidthSpin = spin
			spin = ScaleSpin
			SetSpinValue(spin, _boxPlot.PlotData.DataWidth)
			ScaleSpin = spin
			spin = GetSpinBox9()
			SetSpinValue(spin, _boxPlot.HP.MaxUniques)
			SpinBox9 = spin
			spin = GetSpinBox7()
			SetSpinValue(spin, _boxPlot.HP.BinCountIn)
			SpinBox7 = spin
			spin = SpinBoxSlot1
			SetSpinValue(spin, _boxPlot.Box.PercentJitterWidth)
			SpinBoxSlot1 = spin
			spin = SpinBox14
			SetSpinValue(spin, _boxPlot.Box.PercentWidth)
			SpinBox14 = spin
			spin = SpinBox22
			SetSpinValue(spin, _boxPlot.ErrBar.PercentWidth)
			SpinBox22 = spin
			spin = SpinBoxControl142
			SetSpinValue(spin, _boxPlot.ErrBar.CrossbarPercentWidth)
			SpinBoxControl142 = spin
			spin = SpinBoxControl4
			SetSpinValue(spin, _boxPlot.Density.PercentWidth)
			SpinBoxControl4 = spin
			spin = SpinBox5
			SetSpinValue(spin, _boxPlot.HP.PercentWidth)
			SpinBox5 = spin
			spin = SpinBox33
			SetSpinValue(spin, _boxPlot.PTile.PercentWidth)
			SpinBox33 = spin
			' These seven panels are disabled on every call, before the group, symbol reference
			' and legend label lists are loaded.
			GetPanel102().Enabled = False
			GetPanelNC522().Enabled = False
			GetPanelControl42().Enabled = False
			GetPanelControl60().Enabled = False
			PanelSlot43.Enabled = False
			GetPanelNC322().Enabled = False
			GetPanel30().Enabled = False
			LoadGroups(0)
			LoadSymbolRefs(0)
			LoadLegendLabels(0)
			' Index 0 is selected only when the list has items, because setting SelectedIndex to 0
			' on an empty list throws ArgumentOutOfRangeException. If the SelectedIndexChanged
			' handlers were attached by this method, a change of index raises them here.
			If GetCheckedListBox50().Items.Count > 0 Then
				GetCheckedListBox50().SelectedIndex = 0
			End If
			If GetCheckedListBoxControl58().Items.Count > 0 Then
				GetCheckedListBoxControl58().SelectedIndex = 0
			End If
			btn = Button17
			WireButtonClick(btn)
			Button17 = DirectCast(btn, ButtonNC)
			btn = Button19
			WireButtonClick(btn)
			Button19 = DirectCast(btn, ButtonNC)
			WireLegendRadioButtons()

			' Legend.Label and Label2 go to checkBox2 and CheckBox17. ShowOutliersBox carries
			' Legend.ShowFrame and gates ExportSplitButton, while LogScaleBox carries
			' Legend.ShowFill and gates ChartPanel, despite their names.
			chk = checkBox2
			ctl2 = Panel13
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.Label.Active)
			Panel13 = DirectCast(ctl2, PanelNC)
			checkBox2 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox17
			ctl2 = panel2
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.Label2.Active)
			panel2 = DirectCast(ctl2, PanelNC)
			CheckBox17 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox052
			SetCheckBoxValue(chk, _boxPlot.Legend.Active)
			CheckBox052 = DirectCast(chk, CheckBoxNC)
			chk = ShowOutliersBox
			ctl2 = ExportSplitButton
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ShowFrame)
			ExportSplitButton = DirectCast(ctl2, SplitButton)
			ShowOutliersBox = DirectCast(chk, CheckBoxNC)
			chk = LogScaleBox
			ctl2 = ChartPanel
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ShowFill)
			ChartPanel = DirectCast(ctl2, PanelNC)
			LogScaleBox = DirectCast(chk, CheckBoxNC)
			' ShowGroups gates two panels together: PanelSlot102 is passed first and panel32
			' second.
			chk = CheckBoxSlot100
			ctl2 = PanelSlot102
			ctl = panel32
			SetTwoControlsEnabledOnCheck(chk, ctl2, ctl, _boxPlot.Legend.ShowGroups)
			panel32 = DirectCast(ctl, PanelNC)
			PanelSlot102 = DirectCast(ctl2, PanelNC)
			CheckBoxSlot100 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox33
			ctl2 = PanelControl382
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Active)
			PanelControl382 = DirectCast(ctl2, PanelNC)
			CheckBox33 = DirectCast(chk, CheckBoxNC)
			' For GroupLabels, TextLabels, ValueLabels2 and SymbolLabels, element 1 supplies
			' NewColumn, ShowVertSpace and CustomTitle. Element 0 is read only for symbol sizes
			' and widths further down.
			chk = CheckBoxSlot54
			SetCheckBoxValue(chk, _boxPlot.Legend.GroupLabels(1).NewColumn)
			CheckBoxSlot54 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxNC68
			SetCheckBoxValue(chk, _boxPlot.Legend.TextLabels(1).NewColumn)
			CheckBoxNC68 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox22
			SetCheckBoxValue(chk, _boxPlot.Legend.ValueLabels2(1).NewColumn)
			CheckBox22 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox40
			SetCheckBoxValue(chk, _boxPlot.Legend.SymbolLabels(1).NewColumn)
			CheckBox40 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxSlot53
			ctl2 = GetSpinBoxSlot44()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.GroupLabels(1).ShowVertSpace)
			SpinBoxSlot44 = DirectCast(ctl2, SpinBoxNC)
			CheckBoxSlot53 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxNC66
			ctl2 = GetSpinBoxNC64()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.TextLabels(1).ShowVertSpace)
			SpinBoxNC64 = DirectCast(ctl2, SpinBoxNC)
			CheckBoxNC66 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox21
			ctl2 = GetSpinBox11()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ValueLabels2(1).ShowVertSpace)
			SpinBox11 = DirectCast(ctl2, SpinBoxNC)
			CheckBox21 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox39
			ctl2 = GetSpinBox31()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.SymbolLabels(1).ShowVertSpace)
			SpinBox31 = DirectCast(ctl2, SpinBoxNC)
			CheckBox39 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxSlot52
			ctl2 = PanelSlot48
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.GroupLabels(1).CustomTitle)
			PanelSlot48 = DirectCast(ctl2, PanelNC)
			CheckBoxSlot52 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxNC63
			ctl2 = PanelNC54
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.TextLabels(1).CustomTitle)
			PanelNC54 = DirectCast(ctl2, PanelNC)
			CheckBoxNC63 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox20
			ctl2 = Panel162
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ValueLabels2(1).CustomTitle)
			Panel162 = DirectCast(ctl2, PanelNC)
			CheckBox20 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox38
			ctl2 = Panel34
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.SymbolLabels(1).CustomTitle)
			Panel34 = DirectCast(ctl2, PanelNC)
			CheckBox38 = DirectCast(chk, CheckBoxNC)
			' One legendTitleItems list serves both legend title combos, one for Label and one for
			' Label2.
			legendTitleItems = Reporting.StringTable.ReadString(60160)
			cbo = ComboBox03
			SetComboTextValue(cbo, legendTitleItems, _boxPlot.Legend.Label.Text)
			ComboBox03 = cbo
			cbo = ComboBox42
			SetComboTextValue(cbo, legendTitleItems, _boxPlot.Legend.Label2.Text)
			ComboBox42 = cbo
			' SaveSplitButton takes the legend fill, and ExportSplitButton takes the legend frame
			' lines. ExportSplitButton was gated by Legend.ShowFrame above.
			split = SaveSplitButton
			ConfigureSplitFill(split, _boxPlot.Legend.Fill)
			SaveSplitButton = split
			split = ExportSplitButton
			ConfigureLineGroups(split, _boxPlot.Legend.Frame)
			ExportSplitButton = split

			btn = Button032
			WireButtonClick(btn)
			Button032 = DirectCast(btn, ButtonNC)
			btn = Button2
			WireButtonClick(btn)
			Button2 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot302
			WireButtonClick(btn)
			ButtonSlot302 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot46
			WireButtonClick(btn)
			ButtonSlot46 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot342
			WireButtonClick(btn)
			ButtonSlot342 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot45
			WireButtonClick(btn)
			ButtonSlot45 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot23
			WireButtonClick(btn)
			ButtonSlot23 = DirectCast(btn, ButtonNC)
			btn = ButtonNC76
			WireButtonClick(btn)
			ButtonNC76 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot1
			WireButtonClick(btn)
			ButtonSlot1 = DirectCast(btn, ButtonNC)
			btn = ButtonNC74
			WireButtonClick(btn)
			ButtonNC74 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot502
			WireButtonClick(btn)
			ButtonSlot502 = DirectCast(btn, ButtonNC)
			btn = Button152
			WireButtonClick(btn)
			Button152 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot49
			WireButtonClick(btn)
			ButtonSlot49 = DirectCast(btn, ButtonNC)
			btn = Button142
			WireButtonClick(btn)
			Button142 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot4
			WireButtonClick(btn)
			ButtonSlot4 = DirectCast(btn, ButtonNC)
			btn = Button332
			WireButtonClick(btn)
			Button332 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot2
			WireButtonClick(btn)
			ButtonSlot2 = DirectCast(btn, ButtonNC)
			btn = Button32
			WireButtonClick(btn)
			Button32 = DirectCast(btn, ButtonNC)
			btn = ButtonControl100
			WireButtonClick(btn)
			ButtonControl100 = DirectCast(btn, ButtonNC)
			btn = ButtonControl80
			WireButtonClick(btn)
			ButtonControl80 = DirectCast(btn, ButtonNC)
			btn = ButtonControl98
			WireButtonClick(btn)
			ButtonControl98 = DirectCast(btn, ButtonNC)
			btn = ButtonControl78
			WireButtonClick(btn)
			ButtonControl78 = DirectCast(btn, ButtonNC)
			btn = ButtonControl66
			WireButtonClick(btn)
			ButtonControl66 = DirectCast(btn, ButtonNC)
			btn = ButtonControl64
			WireButtonClick(btn)
			ButtonControl64 = DirectCast(btn, ButtonNC)
			' ApplyBinType runs after the bin type radios and bin spin boxes are set, but before
			' the bin minimum and maximum text boxes are filled further down.
			ApplyBinType()

			' Ex.NumGroups and Ex.NumSubGroups are loaded into SpinBoxTwo and SpinBoxNC5.
			spin = SpinBoxTwo
			SetSpinValue(spin, _boxPlot.Ex.NumGroups)
			SpinBoxTwo = spin
			spin = GetSpinBoxNC5()
			SetSpinValue(spin, _boxPlot.Ex.NumSubGroups)
			SpinBoxNC5 = spin
			' This second guarded block attaches the Ex.Custom radio handlers before the radios
			' are checked, unlike the first block, where radios were checked first. On a first
			' pass, checking RadioButtonControl2 or 1 just below can therefore raise
			' BoxPlotOptionChanged if the state actually changes.
			If Not _isReady Then
				AddHandler RadioButtonControl2.CheckedChanged, AddressOf BoxPlotOptionChanged
				AddHandler RadioButtonControl1.CheckedChanged, AddressOf BoxPlotOptionChanged
			End If
			' Ex.Custom 0 checks RadioButtonControl2 and disables PanelControl7, and 1 checks
			' RadioButtonControl1 and enables it.
			Select Case _boxPlot.Ex.Custom
				Case 0
					RadioButtonControl2.Checked = True
					GetPanelControl7().Enabled = False
				Case 1
					RadioButtonControl1.Checked = True
					GetPanelControl7().Enabled = True
			End Select
			cbo = ComboBoxControl1
			' YMin and YMax are turned into text with CStr before they reach the two combos.
			SetComboTextValue(cbo, Reporting.StringTable.ReadString(80702), CStr(_boxPlot.Ex.YMin))
			ComboBoxControl1 = cbo
			cbo = ComboBoxControl2
			SetComboTextValue(cbo, Reporting.StringTable.ReadString(80813), CStr(_boxPlot.Ex.YMax))
			ComboBoxControl2 = cbo
			btn = ButtonSlot50
			WireButtonClick(btn)
			ButtonSlot50 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot492
			WireButtonClick(btn)
			ButtonSlot492 = DirectCast(btn, ButtonNC)
			btn = ButtonNC58
			WireButtonClick(btn)
			ButtonNC58 = DirectCast(btn, ButtonNC)
			btn = ButtonNC56
			WireButtonClick(btn)
			ButtonNC56 = DirectCast(btn, ButtonNC)
			btn = Button18
			WireButtonClick(btn)
			Button18 = DirectCast(btn, ButtonNC)
			btn = Button172
			WireButtonClick(btn)
			Button172 = DirectCast(btn, ButtonNC)
			btn = Button362
			WireButtonClick(btn)
			Button362 = DirectCast(btn, ButtonNC)
			btn = Button35
			WireButtonClick(btn)
			Button35 = DirectCast(btn, ButtonNC)
			' WhiskerSpin holds Legend.Transparency, not a whisker setting.
			spin = WhiskerSpin
			SetSpinValue(spin, _boxPlot.Legend.Transparency)
			WhiskerSpin = spin

			' These item lists are read once here. They are used by the legend combos after the
			' plot-kind Select below, except for spacingItems.
			spacingItems = Reporting.StringTable.ReadString(60321)
			vLabWidthItems = Reporting.StringTable.ReadString(117969)
			vertSpacingItems = Reporting.StringTable.ReadString(60730)
			showSymbolItems = Reporting.StringTable.ReadString(118030)
			displayAsSquaresItems = Reporting.StringTable.ReadString(60919)
			labelOrderItems = Reporting.StringTable.ReadString(118081)
			entryDirectionItems = Reporting.StringTable.ReadString(61168)
			numColumnsItems = Reporting.StringTable.ReadString(61201)
			cbo = ComboBoxSlot88
			SetComboSelectedIndex(cbo, vertSpacingItems, _boxPlot.Legend.VertSpacingType)
			ComboBoxSlot88 = cbo
			' symbolDisplayIndex starts as the stored GLabSymDisplayType and is remapped only in
			' the Slot1 branch below.
			symbolDisplayIndex = _boxPlot.Legend.GLabSymDisplayType
			' Each plot kind picks the three item lists and the Tag of ComboBoxSlot41. Slot0 and
			' Slot4 also set the Tags of ComboBoxSlot96 and ComboBoxSlot92. ArrangeControls is
			' called for Slot0, Slot6, Slot2, Slot3 and Slot5, but not for Slot4 or Slot1.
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
					' ComboBoxSlot96 is made twice as wide as ComboBoxSlot92, so a width of 90
					' gives 180. A repeat call gives the same 180, because the source width is
					' ComboBoxSlot92's, not its own.
					GetComboBoxSlot96().Width = GetComboBoxSlot92().Width * 2
					Select Case CurrentDataInputType
						Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
							GetComboBoxSlot96().Tag = Reporting.StringTable.ReadString(118620)
							symbolDisplayItems = Reporting.StringTable.ReadString(118627)
							' The stored type is turned into a position in the shorter list. Type
							' 5 shows item 2, type 1 shows item 3, and type 2 shows the last item,
							' 6. Types with no case, such as 7 or 8, fall back to item 0.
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
							' The longer list also places types 7 and 8. Type 7 shows item 3, type
							' 8 shows item 7, and type 2 shows the last item, 8. Any unlisted type
							' shows item 0.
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

			' The lists chosen above and symbolDisplayIndex now feed the three group label combos.
			' GLabColorSource and GLabUseActualSymSize are passed as indices with no mapping.
			cbo = GetComboBoxSlot41()
			SetComboSelectedIndex(cbo, legendColorItems, _boxPlot.Legend.GLabColorSource)
			ComboBoxSlot41 = cbo
			cbo = GetComboBoxSlot96()
			SetComboSelectedIndex(cbo, symbolDisplayItems, symbolDisplayIndex)
			ComboBoxSlot96 = cbo
			cbo = GetComboBoxSlot92()
			SetComboSelectedIndex(cbo, symbolSizeItems, _boxPlot.Legend.GLabUseActualSymSize)
			ComboBoxSlot92 = cbo
			cbo = ComboBoxSlot104
			SetComboSelectedIndex(cbo, displayAsSquaresItems, _boxPlot.Legend.SLabDisplayAsSquares)
			ComboBoxSlot104 = cbo
			cbo = ComboBoxSlot108
			SetComboSelectedIndex(cbo, symbolSizeItems, _boxPlot.Legend.SLabUseActualSymSize)
			ComboBoxSlot108 = cbo
			cbo = ComboBoxControl52
			SetComboSelectedIndex(cbo, labelOrderItems, _boxPlot.LegendBP.Lab(1).LabelOrder)
			ComboBoxControl52 = cbo
			txt = TextBoxNC40
			SetTextBoxValue(1, txt, _boxPlot.Legend.TextLabels(1).CombiningText)
			TextBoxNC40 = txt
			txt = TextBoxControl48
			SetTextBoxValue(1, txt, _boxPlot.LegendBP.Lab(1).CombiningText)
			TextBoxControl48 = txt
			cbo = ComboBox22
			SetComboSelectedIndex(cbo, numColumnsItems, _boxPlot.Legend.NumColumns)
			ComboBox22 = cbo
			cbo = ComboBox34
			SetComboSelectedIndex(cbo, entryDirectionItems, _boxPlot.Legend.EntryDirection)
			ComboBox34 = cbo
			cbo = ComboBoxSlot1
			' TLabColorSource and VLabColorSource are filled from the same string id.
			' TLabWidthSource uses the same id as vLabWidthItems.
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(60469), _boxPlot.Legend.TLabColorSource)
			ComboBoxSlot1 = cbo
			cbo = ComboBoxControl96
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(119350), _boxPlot.LegendBP.LabColorSource)
			ComboBoxControl96 = cbo
			cbo = ComboBoxControl106
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(119399), _boxPlot.LegendBP.DisplayAs)
			ComboBoxControl106 = cbo
			cbo = ComboBoxNC106
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(117969), _boxPlot.Legend.TLabWidthSource)
			ComboBoxNC106 = cbo
			cbo = ComboBoxControl46
			SetComboSelectedIndex(cbo, showSymbolItems, _boxPlot.LegendBP.Lab(1).ShowSymbols)
			ComboBoxControl46 = cbo
			cbo = ComboBoxSlot48
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(60469), _boxPlot.Legend.VLabColorSource)
			ComboBoxSlot48 = cbo
			cbo = ComboBoxSlot26
			SetComboSelectedIndex(cbo, vLabWidthItems, _boxPlot.Legend.VLabWidthSource)
			ComboBoxSlot26 = cbo
			cbo = ComboBoxSlot54
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(60539), _boxPlot.Legend.SLabColorSource)
			ComboBoxSlot54 = cbo
			cbo = GroupComboBox2
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(61312), _boxPlot.Legend.ActiveOnlyIfMultiGroups)
			GroupComboBox2 = cbo
			cbo = ComboBoxSlot2
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(95339), _boxPlot.Density.SmoothMethod)
			ComboBoxSlot2 = cbo
			cbo = ComboBoxControl35
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(119446), _boxPlot.Density.Shape)
			ComboBoxControl35 = cbo
			cbo = ComboBox52
			SetComboSelectedIndex(cbo, Reporting.StringTable.ReadString(119688), _boxPlot.HP.Shape)
			ComboBox52 = cbo
			' UpdateSectionVisibility runs once all legend combos are set.
			UpdateSectionVisibility()
			' A TLabWidthSource of 0 disables PanelNC94, and any other value enables it.
			' VLabWidthSource ties to PanelSlot14 by the same rule just below.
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

			' The vertical space values are filled after the check boxes that gate these spin
			' boxes were set earlier. The value is loaded whether or not the spin box is enabled.
			spin = SpinBoxControl72
			SetSpinValue(spin, _boxPlot.LegendBP.Lab(1).VerticalSpace)
			SpinBoxControl72 = spin
			spin = GetSpinBoxSlot44()
			SetSpinValue(spin, _boxPlot.Legend.GroupLabels(1).VerticalSpace)
			SpinBoxSlot44 = spin
			spin = GetSpinBoxNC64()
			SetSpinValue(spin, _boxPlot.Legend.TextLabels(1).VerticalSpace)
			SpinBoxNC64 = spin
			spin = GetSpinBox11()
			SetSpinValue(spin, _boxPlot.Legend.ValueLabels2(1).VerticalSpace)
			SpinBox11 = spin
			spin = GetSpinBox31()
			SetSpinValue(spin, _boxPlot.Legend.SymbolLabels(1).VerticalSpace)
			SpinBox31 = spin
			' Symbol sizes are read for elements 0 and 1 of GroupLabels, SymbolLabels and
			' LegendBP.Lab.
			spin = SpinBoxSlot38
			SetSpinValue(spin, _boxPlot.Legend.GroupLabels(0).SymbolSize)
			SpinBoxSlot38 = spin
			spin = SpinBox022
			SetSpinValue(spin, _boxPlot.Legend.GroupLabels(1).SymbolSize)
			SpinBox022 = spin
			spin = SpinBox12
			SetSpinValue(spin, _boxPlot.Legend.SymbolLabels(0).SymbolSize)
			SpinBox12 = spin
			spin = GetSpinBox42()
			SetSpinValue(spin, _boxPlot.Legend.SymbolLabels(1).SymbolSize)
			spinBox42 = spin
			spin = SpinBox1
			SetSpinValue(spin, _boxPlot.LegendBP.Lab(0).SymbolSize)
			SpinBox1 = spin
			spin = SpinBox3
			SetSpinValue(spin, _boxPlot.LegendBP.Lab(1).SymbolSize)
			SpinBox3 = spin
			' TextBox1 gets the LegendBP.Lab(1) text here. checkBox5 gates that text box further
			' down through CustomLabel.
			txt = GetTextBox1()
			SetTextBoxValue(1, txt, _boxPlot.LegendBP.Lab(1).TxT.Text)
			TextBox1 = txt
			spin = SpinBoxNC96
			SetSpinValue(spin, _boxPlot.Legend.TextLabels(0).Width)
			SpinBoxNC96 = spin
			spin = GetSpinBoxNC72()
			SetSpinValue(spin, _boxPlot.Legend.TextLabels(1).Width)
			SpinBoxNC72 = spin
			spin = SpinBoxNC100
			SetSpinValue(spin, _boxPlot.Legend.TextLabels(0).Length)
			SpinBoxNC100 = spin
			spin = GetSpinBoxNC70()
			SetSpinValue(spin, _boxPlot.Legend.TextLabels(1).Length)
			SpinBoxNC70 = spin
			spin = SpinBoxSlot16
			SetSpinValue(spin, _boxPlot.Legend.ValueLabels2(0).Width)
			SpinBoxSlot16 = spin
			spin = SpinBoxSlot20
			SetSpinValue(spin, _boxPlot.Legend.ValueLabels2(0).Length)
			SpinBoxSlot20 = spin
			spin = GetSpinBox13()
			SetSpinValue(spin, _boxPlot.Legend.ValueLabels2(1).Width)
			SpinBox13 = spin
			spin = GetSpinBox122()
			SetSpinValue(spin, _boxPlot.Legend.ValueLabels2(1).Length)
			SpinBox122 = spin
			txt = TextBoxControl68
			SetTextBoxValue(1, txt, _boxPlot.LegendBP.Lab(1).Title.Text)
			TextBoxControl68 = txt
			txt = TextBoxSlot51
			SetTextBoxValue(1, txt, _boxPlot.Legend.GroupLabels(1).Title.Text)
			TextBoxSlot51 = txt
			txt = TextBoxNC60
			SetTextBoxValue(1, txt, _boxPlot.Legend.TextLabels(1).Title.Text)
			TextBoxNC60 = txt
			txt = TextBox19
			SetTextBoxValue(1, txt, _boxPlot.Legend.ValueLabels2(1).Title.Text)
			TextBox19 = txt
			txt = GetTextBox37()
			SetTextBoxValue(1, txt, _boxPlot.Legend.SymbolLabels(1).Title.Text)
			TextBox37 = txt
			txt = GetTextBoxSlot47()
			SetTextBoxValue(1, txt, _boxPlot.Legend.GroupLabels(1).TxT.Text)
			TextBoxSlot47 = txt
			' The TextLabels(1) text goes to a combo with its own list, while the other label
			' texts go to text boxes.
			cbo = ComboBoxNC78
			SetComboTextValue(cbo, Reporting.StringTable.ReadString(108328), _boxPlot.Legend.TextLabels(1).TxT.Text)
			ComboBoxNC78 = cbo
			txt = TextBox23
			SetTextBoxValue(1, txt, _boxPlot.Legend.ValueLabels2(1).TxT.Text)
			TextBox23 = txt
			txt = GetTextBox45()
			SetTextBoxValue(1, txt, _boxPlot.Legend.SymbolLabels(1).TxT.Text)
			TextBox45 = txt

			' The GroupLabels(1) custom flags are font, label, layout and size. CustomLabel gates
			' TextBoxSlot47, which was filled just above.
			chk = CheckBox07
			ctl2 = ButtonSlot46
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.GroupLabels(1).CustomFont)
			ButtonSlot46 = DirectCast(ctl2, ButtonNC)
			CheckBox07 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox05
			ctl2 = GetTextBoxSlot47()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.GroupLabels(1).CustomLabel)
			TextBoxSlot47 = DirectCast(ctl2, TextBoxNC)
			CheckBox05 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox062
			ctl2 = ButtonSlot45
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.GroupLabels(1).CustomLayout)
			ButtonSlot45 = DirectCast(ctl2, ButtonNC)
			CheckBox062 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox04
			ctl2 = Panel012
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.GroupLabels(1).CustomSize)
			Panel012 = DirectCast(ctl2, PanelNC)
			CheckBox04 = DirectCast(chk, CheckBoxNC)
			' The LegendBP.Lab(1) flags gate their panel, text box, buttons and spin box.
			' NewColumn is a plain check box value.
			chk = CheckBoxControl56
			ctl2 = PanelControl44
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Lab(1).ShowByGroups)
			PanelControl44 = DirectCast(ctl2, PanelNC)
			CheckBoxControl56 = DirectCast(chk, CheckBoxNC)
			chk = checkBox5
			ctl2 = GetTextBox1()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Lab(1).CustomLabel)
			TextBox1 = DirectCast(ctl2, TextBoxNC)
			checkBox5 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxControl84
			ctl2 = ButtonControl80
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Lab(1).CustomFont)
			ButtonControl80 = DirectCast(ctl2, ButtonNC)
			CheckBoxControl84 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxControl82
			ctl2 = ButtonControl78
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Lab(1).CustomLayout)
			ButtonControl78 = DirectCast(ctl2, ButtonNC)
			CheckBoxControl82 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox16
			ctl2 = Panel110
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Lab(1).CustomSize)
			Panel110 = DirectCast(ctl2, PanelNC)
			CheckBox16 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxControl76
			SetCheckBoxValue(chk, _boxPlot.LegendBP.Lab(1).NewColumn)
			CheckBoxControl76 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxControl74
			ctl2 = SpinBoxControl72
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Lab(1).ShowVertSpace)
			SpinBoxControl72 = DirectCast(ctl2, SpinBoxNC)
			CheckBoxControl74 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxControl70
			ctl2 = PanelControl62
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.LegendBP.Lab(1).CustomTitle)
			PanelControl62 = DirectCast(ctl2, PanelNC)
			CheckBoxControl70 = DirectCast(chk, CheckBoxNC)
			' The TextLabels(1) and ValueLabels2(1) custom font, layout, width and length flags
			' each gate the button or spin box filled for that element above.
			chk = CheckBoxNC88
			ctl2 = ButtonNC76
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.TextLabels(1).CustomFont)
			ButtonNC76 = DirectCast(ctl2, ButtonNC)
			CheckBoxNC88 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxNC86
			ctl2 = ButtonNC74
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.TextLabels(1).CustomLayout)
			ButtonNC74 = DirectCast(ctl2, ButtonNC)
			CheckBoxNC86 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxNC84
			ctl2 = GetSpinBoxNC72()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.TextLabels(1).CustomWidth)
			SpinBoxNC72 = DirectCast(ctl2, SpinBoxNC)
			CheckBoxNC84 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxNC82
			ctl2 = GetSpinBoxNC70()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.TextLabels(1).CustomLength)
			SpinBoxNC70 = DirectCast(ctl2, SpinBoxNC)
			CheckBoxNC82 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox28
			ctl2 = Button152
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ValueLabels2(1).CustomFont)
			Button152 = DirectCast(ctl2, ButtonNC)
			CheckBox28 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox27
			ctl2 = Button142
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ValueLabels2(1).CustomLayout)
			Button142 = DirectCast(ctl2, ButtonNC)
			CheckBox27 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox262
			ctl2 = GetSpinBox13()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ValueLabels2(1).CustomWidth)
			SpinBox13 = DirectCast(ctl2, SpinBoxNC)
			CheckBox262 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox25
			ctl2 = GetSpinBox122()
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.ValueLabels2(1).CustomLength)
			SpinBox122 = DirectCast(ctl2, SpinBoxNC)
			CheckBox25 = DirectCast(chk, CheckBoxNC)
			' The SymbolLabels(1) custom font, layout and size flags gate Button332, Button32 and
			' Panel41.
			chk = CheckBox48
			ctl2 = Button332
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.SymbolLabels(1).CustomFont)
			Button332 = DirectCast(ctl2, ButtonNC)
			CheckBox48 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox47
			ctl2 = Button32
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.SymbolLabels(1).CustomLayout)
			Button32 = DirectCast(ctl2, ButtonNC)
			CheckBox47 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox44
			ctl2 = Panel41
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Legend.SymbolLabels(1).CustomSize)
			Panel41 = DirectCast(ctl2, PanelNC)
			CheckBox44 = DirectCast(chk, CheckBoxNC)

			' The inner margins 0 to 3 go to SpinBoxSlot86, 84, 82 and 80. The outer margins 0 to
			' 3 go to SpinBoxOne and SpinBoxSlot62, 68 and 74.
			spin = SpinBoxSlot86
			SetSpinValue(spin, _boxPlot.Legend.MarginInside(0))
			SpinBoxSlot86 = spin
			spin = SpinBoxSlot84
			SetSpinValue(spin, _boxPlot.Legend.MarginInside(1))
			SpinBoxSlot84 = spin
			spin = SpinBoxSlot82
			SetSpinValue(spin, _boxPlot.Legend.MarginInside(2))
			SpinBoxSlot82 = spin
			spin = SpinBoxSlot80
			SetSpinValue(spin, _boxPlot.Legend.MarginInside(3))
			SpinBoxSlot80 = spin
			spin = SpinBoxSlot78
			SetSpinValue(spin, _boxPlot.Legend.MarginInsideBetweenColumns)
			SpinBoxSlot78 = spin
			spin = SpinBox2
			SetSpinValue(spin, _boxPlot.Legend.MarginInsideBetweenSymText)
			SpinBox2 = spin
			spin = SpinBox32
			SetSpinValue(spin, _boxPlot.Legend.MarginBetweenRowSections)
			SpinBox32 = spin
			spin = SpinBoxOne
			SetSpinValue(spin, _boxPlot.Legend.Margin(0))
			SpinBoxOne = spin
			spin = SpinBoxSlot62
			SetSpinValue(spin, _boxPlot.Legend.Margin(1))
			SpinBoxSlot62 = spin
			spin = SpinBoxSlot68
			SetSpinValue(spin, _boxPlot.Legend.Margin(2))
			SpinBoxSlot68 = spin
			spin = SpinBoxSlot74
			SetSpinValue(spin, _boxPlot.Legend.Margin(3))
			SpinBoxSlot74 = spin
			spin = SpinBoxSlot442
			SetSpinValue(spin, _boxPlot.Legend.SpacingAfter)
			SpinBoxSlot442 = spin
			spin = SpinBoxSlot48
			SetSpinValue(spin, _boxPlot.Legend.SpacingBefore)
			SpinBoxSlot48 = spin
			' DecimalsSpin shows Legend.ShiftV and PrecisionSpin shows Legend.ShiftH, whatever
			' their names say.
			spin = DecimalsSpin
			SetSpinValue(spin, _boxPlot.Legend.ShiftV)
			DecimalsSpin = spin
			spin = PrecisionSpin
			SetSpinValue(spin, _boxPlot.Legend.ShiftH)
			PrecisionSpin = spin
			' The legend is rebuilt in this order once every legend control above holds its value:
			' FillLegend, RebuildSegmentList, UpdateLegendSymbols, LoadSegmentValues,
			' UpdateSegmentLabels.
			FillLegend()
			RebuildSegmentList()
			UpdateLegendSymbols()
			LoadSegmentValues()
			UpdateSegmentLabels()

			' The box edit buttons are wired here. Their Enabled state was already set by the
			' source radios near the top and by the show flags.
			btn = Button042
			WireButtonClick(btn)
			Button042 = DirectCast(btn, ButtonNC)
			btn = Button122
			WireButtonClick(btn)
			Button122 = DirectCast(btn, ButtonNC)
			btn = GetButton07()
			WireButtonClick(btn)
			Button07 = DirectCast(btn, ButtonNC)
			btn = GetButton112()
			WireButtonClick(btn)
			Button112 = DirectCast(btn, ButtonNC)
			btn = GetButton09()
			WireButtonClick(btn)
			Button09 = DirectCast(btn, ButtonNC)
			btn = GetButton10()
			WireButtonClick(btn)
			button10 = DirectCast(btn, ButtonNC)
			btn = Button052
			WireButtonClick(btn)
			Button052 = DirectCast(btn, ButtonNC)
			btn = Button082
			WireButtonClick(btn)
			Button082 = DirectCast(btn, ButtonNC)
			btn = GetButton03()
			WireButtonClick(btn)
			Button03 = DirectCast(btn, ButtonNC)
			btn = GetButtonNC3()
			WireButtonClick(btn)
			ButtonNC3 = DirectCast(btn, ButtonNC)
			btn = GetButtonNC1()
			WireButtonClick(btn)
			buttonNC1 = DirectCast(btn, ButtonNC)
			btn = GetButtonNC8()
			WireButtonClick(btn)
			ButtonNC8 = DirectCast(btn, ButtonNC)
			btn = GetButtonControl32()
			WireButtonClick(btn)
			ButtonControl32 = DirectCast(btn, ButtonNC)
			btn = ButtonNC4
			WireButtonClick(btn)
			ButtonNC4 = DirectCast(btn, ButtonNC)
			btn = ButtonNC2
			WireButtonClick(btn)
			ButtonNC2 = DirectCast(btn, ButtonNC)
			btn = ButtonNC9
			WireButtonClick(btn)
			ButtonNC9 = DirectCast(btn, ButtonNC)
			btn = GetButtonControl28()
			WireButtonClick(btn)
			ButtonControl28 = DirectCast(btn, ButtonNC)
			' The four between-connection split buttons get their line groups here, after
			' SetTwoControlsEnabledOnCheck gated them earlier.
			split = GetSplitButton1()
			ConfigureLineGroups(split, _boxPlot.Box.Side(0).ConnectBetween.Line)
			SplitButton1 = split
			split = GetSplitButton2()
			ConfigureLineGroups(split, _boxPlot.Box.ConnectBetween50.Line)
			SplitButton2 = split
			split = GetSplitButton3()
			ConfigureLineGroups(split, _boxPlot.Box.Side(1).ConnectBetween.Line)
			SplitButton3 = split
			split = GetSplitButtonControl30()
			ConfigureLineGroups(split, _boxPlot.Box.ConnectBetweenMeans.Line)
			SplitButtonControl30 = split
			btn = ButtonNC5
			WireButtonClick(btn)
			ButtonNC5 = DirectCast(btn, ButtonNC)
			btn = ButtonNC7
			WireButtonClick(btn)
			ButtonNC7 = DirectCast(btn, ButtonNC)
			btn = ButtonNC6
			WireButtonClick(btn)
			ButtonNC6 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot42
			WireButtonClick(btn)
			ButtonSlot42 = DirectCast(btn, ButtonNC)
			btn = ButtonSlot3
			WireButtonClick(btn)
			ButtonSlot3 = DirectCast(btn, ButtonNC)
			btn = Button3
			WireButtonClick(btn)
			Button3 = DirectCast(btn, ButtonNC)
			btn = button1
			WireButtonClick(btn)
			button1 = DirectCast(btn, ButtonNC)
			' The histogram bin interval and number bounds are loaded as strings into TextBox7,
			' TextBox3 and TextBox5.
			txt = TextBox7
			SetTextBoxValue(0, txt, _boxPlot.HP.BinIntMinStr)
			TextBox7 = txt
			txt = TextBox3
			SetTextBoxValue(0, txt, _boxPlot.HP.BinNumMinStr)
			TextBox3 = txt
			txt = TextBox5
			SetTextBoxValue(0, txt, _boxPlot.HP.BinNumMaxStr)
			TextBox5 = txt
			btn = Button062
			WireButtonClick(btn)
			Button062 = DirectCast(btn, ButtonNC)
			btn = Button15
			WireButtonClick(btn)
			Button15 = DirectCast(btn, ButtonNC)
			btn = Button02
			WireButtonClick(btn)
			Button02 = DirectCast(btn, ButtonNC)
			btn = Button01
			WireButtonClick(btn)
			Button01 = DirectCast(btn, ButtonNC)
			btn = Button13
			WireButtonClick(btn)
			Button13 = DirectCast(btn, ButtonNC)
			btn = Button143
			WireButtonClick(btn)
			Button143 = DirectCast(btn, ButtonNC)
			txt = TextBoxFour
			SetTextBoxValue(0, txt, "")
			TextBoxFour = txt
			txt = TextBoxTwo
			SetTextBoxValue(0, txt, "")
			TextBoxTwo = txt
			txt = TextBoxThree
			SetTextBoxValue(0, txt, "")
			TextBoxThree = txt
			txt = TextBoxOne
			SetTextBoxValue(0, txt, "")
			TextBoxOne = txt
			' LoadLines(0) runs before SplitButton takes the line of element 1 of _boxPlot.Line.
			LoadLines(0)
			split = SplitButton
			ConfigureLineGroups(split, _boxPlot.Line(1).Line)
			SplitButton = split

			' The grid flags cover the major and minor grids of axes 0 and 3 and GridLine1 and
			' GridLine2 at indices 0 and 1. Each gates its own split button or panel, and the
			' split buttons take their line groups after all the flags are loaded.
			chk = CheckBox133
			ctl2 = SplitButton6
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Axis(0).GridMajor.Active)
			SplitButton6 = DirectCast(ctl2, SplitButton)
			CheckBox133 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox152
			ctl2 = SplitButton5
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Axis(0).GridMinor.Active)
			SplitButton5 = DirectCast(ctl2, SplitButton)
			CheckBox152 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox142
			ctl2 = panelNC14
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.GridLine1(1).Active)
			panelNC14 = DirectCast(ctl2, PanelNC)
			CheckBox142 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox12
			ctl2 = PanelNC13
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.GridLine2(1).Active)
			PanelNC13 = DirectCast(ctl2, PanelNC)
			CheckBox12 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox102
			ctl2 = SplitButton9
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Axis(3).GridMajor.Active)
			SplitButton9 = DirectCast(ctl2, SplitButton)
			CheckBox102 = DirectCast(chk, CheckBoxNC)
			chk = CheckBoxNC24
			ctl2 = SplitButton26
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.Axis(3).GridMinor.Active)
			SplitButton26 = DirectCast(ctl2, SplitButton)
			CheckBoxNC24 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox113
			ctl2 = PanelNC12
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.GridLine1(0).Active)
			PanelNC12 = DirectCast(ctl2, PanelNC)
			CheckBox113 = DirectCast(chk, CheckBoxNC)
			chk = CheckBox162
			ctl2 = PanelNC152
			SetControlEnabledOnCheck(chk, ctl2, _boxPlot.GridLine2(0).Active)
			PanelNC152 = DirectCast(ctl2, PanelNC)
			CheckBox162 = DirectCast(chk, CheckBoxNC)
			split = SplitButton6
			ConfigureLineGroups(split, _boxPlot.Axis(0).GridMajor.Line)
			SplitButton6 = split
			split = SplitButton5
			ConfigureLineGroups(split, _boxPlot.Axis(0).GridMinor.Line)
			SplitButton5 = split
			split = SplitButton4
			ConfigureLineGroups(split, _boxPlot.GridLine1(1).Line)
			SplitButton4 = split
			split = SplitButton32
			ConfigureLineGroups(split, _boxPlot.GridLine2(1).Line)
			SplitButton32 = split
			split = SplitButton9
			ConfigureLineGroups(split, _boxPlot.Axis(3).GridMajor.Line)
			SplitButton9 = split
			split = SplitButton26
			ConfigureLineGroups(split, _boxPlot.Axis(3).GridMinor.Line)
			SplitButton26 = split
			split = SplitButton8
			ConfigureLineGroups(split, _boxPlot.GridLine1(0).Line)
			SplitButton8 = split
			split = SplitButton7
			ConfigureLineGroups(split, _boxPlot.GridLine2(0).Line)
			SplitButton7 = split

			' isCollapsed is True only when PlotWidth is 1. The four controls go through
			' TogglePanelCollapse in locals, which are written back afterwards.
			Dim isCollapsed As Boolean = Reporting.GlobalSettings.PlotWidth = 1
			btn = RunButton
			Dim curvedPanel As Panel = Me.CurvedPanel
			Dim legendPanel As Panel = Me.LegendPanel
			Dim contentSplit As SplitContainer = Me.ContentSplit
			Reporting.ChartHelpers.TogglePanelCollapse(isCollapsed, btn, curvedPanel, legendPanel, contentSplit)
			ContentSplit = contentSplit
			LegendPanel = DirectCast(legendPanel, PanelNC)
			CurvedPanel = DirectCast(curvedPanel, PanelCurvedNC)
			RunButton = DirectCast(btn, ButtonNC)
			Dim plotWidth As Integer = Reporting.GlobalSettings.PlotWidth
			' A PlotWidth of 0 shows the expand image, and any other value shows the collapse
			' image, so both 1 and 2 show collapse.
			If plotWidth = 0 Then
				RunButton.Image = Reporting.ImageFactory.ScaleImage(Reporting.ImageResources.Panel_Expand_Dark, 1.0, True)
			Else
				RunButton.Image = Reporting.ImageFactory.ScaleImage(Reporting.ImageResources.Panel_Collapse_Dark, 1.0, True)
			End If
			' OnAxisScaleChanged runs for axes 0 and 1 after the axis scale and log combos are
			' loaded. RefreshAxisOptions runs last.
			OnAxisScaleChanged(0)
			OnAxisScaleChanged(1)
			RefreshAxisOptions()
		End Sub

	End Class
End Namespace
