Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
	Partial Public NotInheritable Class HistogramFrm
		Inherits System.Windows.Forms.Form

		Private Sub InitializeComponent()

			' Set up feature events.

			If Not _initialized Then
				AddHandler GetCheckedListBox2().SelectedIndexChanged, AddressOf LoadCommentSettings
				AddHandler GetCheckedListBox12().SelectedIndexChanged, AddressOf LoadLineSettings
				AddHandler GetCheckedListBoxControl40().SelectedIndexChanged, AddressOf LoadVertLabelSettings
				AddHandler GetCheckedListBox1().SelectedIndexChanged, AddressOf LoadLegendGroupSettings
				AddHandler GetCheckedListBox55().SelectedIndexChanged, AddressOf OnPlaceholderClick
				AddHandler GetCheckedListBoxControl40().ItemCheck, AddressOf CheckedItemChanged
				AddHandler GetCheckedListBox1().ItemCheck, AddressOf CheckedItemChanged
				AddHandler GetCheckedListBox55().ItemCheck, AddressOf CheckedItemChanged
				AddHandler GetCheckedListBox12().ItemCheck, AddressOf CheckedItemChanged
				AddHandler GetCheckedListBox2().ItemCheck, AddressOf CheckedItemChanged
				AddHandler ButtonNC4.Click, AddressOf HandleLabelButtonClick
				AddHandler ButtonNC3.Click, AddressOf HandleLabelButtonClick
				AddHandler ButtonNC6.Click, AddressOf HandleLabelButtonClick
				AddHandler ButtonNC5.Click, AddressOf HandleLabelButtonClick
			End If

			_stringArray4(1) = StringTable.ReadString(39448)
			_stringArray4(2) = StringTable.ReadString(39416)
			_stringArray4(3) = StringTable.ReadString(205089)
			_stringArray4(4) = StringTable.ReadString(205124)

			Dim legendLabelList, title1List, title2List, axisTitleList, histoScaleList, depthLabelList, axisLabelList, binUnitList, binUnitTypeList, groupColorList, spareList1, textList, colorSourceList, widthSourceList, spareList2, symbolSizeList, vertSpacingList, symbolDisplayList, showSymbolsList, spareList3, labelOrderList, entryDirectionList, numColumnsList, printWhenList, exampleRangeList, maxList, minList, crossesList, gridTextList As String

			Dim chk As CheckBox
			Dim pnl As Panel
			Dim pnl2 As Panel
			Dim cbo As ComboBoxNC
			Dim spn As SpinBoxNC
			Dim splitBtn As SplitButton
			Dim txt As TextBoxNC
			Dim btn As Button
			Dim splitCtl As SplitContainer
			Dim radioOne, radioThree, radioTwo As RadioButtonNC

			' Histogram type

			Select Case _histogram.GroupType
				Case 100
					cbo = GetComboBoxSelector()
					SetComboBoxSelectedIndex(cbo, StringTable.ReadString(207083), _histogram.HistoParameters.HistoType)
					ComboBoxSelector = cbo
				Case 1
					GetComboBoxSelector().Visible = False
					Label15.Visible = False
			End Select

			chk = CheckBoxTwo
			SyncCheckBoxState(chk, _histogram.HistoParameters.CumulativeScale)
			CheckBoxTwo = chk

			' Bins

			radioOne = GetRadioButtonOne()
			radioThree = GetRadioButtonThree()
			radioTwo = GetRadioButtonTwo()
			SetRadioGroupChecked(radioOne, radioThree, radioTwo, _histogram.HistoParameters.BinType)
			RadioButtonTwo = radioTwo
			RadioButtonThree = radioThree
			RadioButtonOne = radioOne

			spn = GetSpinBoxFour()
			SetClampedSpinBoxValue(spn, _histogram.HistoParameters.BinCountIn)
			SpinBoxFour = spn
			spn = GetSpinBoxThree()
			SetClampedSpinBoxValue(spn, _histogram.HistoParameters.MaxUniques)
			SpinBoxThree = spn

			splitBtn = SplitButton2
			InitFillSplitButton(splitBtn, _histogram.HistoParameters.Histo.FillG.Group(0).Fill)
			SplitButton2 = splitBtn
			splitBtn = GetSplitButton14()
			InitLineGroupsSplitButton(splitBtn, _histogram.HistoParameters.Histo.Border.Line)
			SplitButton1 = splitBtn

			txt = GetTextBoxThree()
			SetTextBoxValue(0, txt, _histogram.HistoParameters.BinIntMinStr)
			TextBoxThree = txt
			txt = GetTextBoxOne()
			SetTextBoxValue(0, txt, _histogram.HistoParameters.BinNumMinStr)
			TextBoxOne = txt
			txt = GetTextBoxTwo()
			SetTextBoxValue(0, txt, _histogram.HistoParameters.BinNumMaxStr)
			TextBoxTwo = txt

			If Not _initialized Then
				AddHandler GetSpinBox13().ValueChanged, AddressOf Trans_ValueChanged
			End If

			chk = CheckBox1
			pnl = Panel23
			SyncCheckBoxPanel(chk, pnl, _histogram.HistoParameters.Histo.ActiveFill)
			Panel22 = pnl
			CheckBox1 = chk
			chk = CheckBox23
			pnl = Panel16
			SyncCheckBoxPanel(chk, pnl, _histogram.HistoParameters.Histo.ActiveLine)
			Panel1 = pnl
			CheckBox22 = chk
			chk = CheckBoxOne
			SyncCheckBoxState(chk, _histogram.HistoParameters.InteriorLines)
			CheckBoxOne = chk

			' Titles

			chk = CheckBox43
			pnl = NcPanel8
			SyncCheckBoxPanel(chk, pnl, _histogram.Labs.Title1(2).Active)
			NcPanel8 = pnl
			CheckBox4 = chk
			title1List = StringTable.ReadString(207132)
			title2List = StringTable.ReadString(207165)
			axisTitleList = StringTable.ReadString(59350)
			cbo = NcComboBox5
			SetComboBoxText(cbo, title1List, _histogram.Labs.Title1(2).Text)
			NcComboBox5 = cbo
			chk = CheckBox13
			pnl = panel2
			SyncCheckBoxPanel(chk, pnl, _histogram.Labs.Title2(2).Active)
			Panel23 = pnl
			CheckBox13 = chk
			cbo = GetComboBox23()
			SetComboBoxText(cbo, title2List, _histogram.Labs.Title2(2).Text)
			ComboBox2 = cbo
			chk = CheckBox22
			pnl = Panel33
			SyncCheckBoxPanel(chk, pnl, _histogram.Labs.Title1(3).Active)
			Panel36 = pnl
			CheckBox23 = chk
			cbo = GetComboBox3()
			SetComboBoxText(cbo, axisTitleList, _histogram.Labs.Title1(3).Text)
			ComboBox32 = cbo
			chk = CheckBox3
			pnl = Panel15
			SyncCheckBoxPanel(chk, pnl, _histogram.Labs.Title2(3).Active)
			Panel12 = pnl
			CheckBox3 = chk
			cbo = GetComboBox12()
			SetComboBoxText(cbo, axisTitleList, _histogram.Labs.Title2(3).Text)
			ComboBox1 = cbo
			chk = NcCheckBox2
			pnl = NcPanel5
			SyncCheckBoxPanel(chk, pnl, _histogram.Labs.Title1(0).Active)
			NcPanel5 = pnl
			NcCheckBox2 = chk
			cbo = NcComboBox3
			SetComboBoxText(cbo, title1List, _histogram.Labs.Title1(0).Text)
			NcComboBox3 = cbo
			chk = NcCheckBox3
			pnl = NcPanel6
			SyncCheckBoxPanel(chk, pnl, _histogram.Labs.Title2(0).Active)
			NcPanel6 = pnl
			NcCheckBox3 = chk
			cbo = NcComboBox4
			SetComboBoxText(cbo, title2List, _histogram.Labs.Title2(0).Text)
			NcComboBox4 = cbo
			chk = NcCheckBox1
			pnl = NcPanel4
			SyncCheckBoxPanel(chk, pnl, _histogram.Labs.Title1(1).Active)
			NcPanel4 = pnl
			NcCheckBox1 = chk
			cbo = NcComboBox2
			SetComboBoxText(cbo, axisTitleList, _histogram.Labs.Title1(1).Text)
			NcComboBox2 = cbo
			chk = NcCheckBox4
			pnl = NcPanel3
			SyncCheckBoxPanel(chk, pnl, _histogram.Labs.Title2(1).Active)
			NcPanel3 = pnl
			NcCheckBox4 = chk
			cbo = NcComboBox1
			SetComboBoxText(cbo, axisTitleList, _histogram.Labs.Title2(1).Text)
			NcComboBox1 = cbo

			' Title fonts

			btn = NcButton10
			AttachButtonClickHandler(btn)
			NcButton10 = btn
			btn = GetButton4()
			AttachButtonClickHandler(btn)
			Button42 = btn
			btn = GetButton62()
			AttachButtonClickHandler(btn)
			Button6 = btn
			btn = GetButton2()
			AttachButtonClickHandler(btn)
			Button25 = btn
			btn = NcButton9
			AttachButtonClickHandler(btn)
			NcButton9 = btn
			btn = Button3
			AttachButtonClickHandler(btn)
			Button3 = btn
			btn = Button5
			AttachButtonClickHandler(btn)
			Button52 = btn
			btn = Button14
			AttachButtonClickHandler(btn)
			Button1 = btn
			btn = NcButton6
			AttachButtonClickHandler(btn)
			NcButton6 = btn
			btn = NcButton8
			AttachButtonClickHandler(btn)
			NcButton8 = btn
			btn = NcButton4
			AttachButtonClickHandler(btn)
			NcButton4 = btn
			btn = NcButton2
			AttachButtonClickHandler(btn)
			NcButton2 = btn
			btn = NcButton5
			AttachButtonClickHandler(btn)
			NcButton5 = btn
			btn = NcButton7
			AttachButtonClickHandler(btn)
			NcButton7 = btn
			btn = NcButton3
			AttachButtonClickHandler(btn)
			NcButton3 = btn
			btn = NcButton1
			AttachButtonClickHandler(btn)
			NcButton1 = btn

			' Axes labels

			chk = CheckBox29
			pnl = Panel25
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(0).Label.Active)
			Panel25 = pnl
			CheckBox29 = chk
			chk = CheckBox30
			pnl = Panel20
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(1).Label.Active)
			Panel20 = pnl
			CheckBox30 = chk
			chk = CheckBox4
			pnl = Panel4
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(2).Label.Active)
			Panel4 = pnl
			CheckBox4 = chk
			chk = CheckBox3
			pnl = Panel3
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(3).Label.Active)
			Panel3 = pnl
			CheckBox3 = chk
			depthLabelList = StringTable.ReadString(163444)
			axisLabelList = StringTable.ReadString(116651)
			cbo = GetComboBox27()
			SetComboBoxText(cbo, axisLabelList, _histogram.Axis(0).Label.Text)
			ComboBox27 = cbo
			cbo = GetComboBox22()
			SetComboBoxText(cbo, axisLabelList, _histogram.Axis(1).Label.Text)
			ComboBox22 = cbo
			cbo = ComboBox4
			SetComboBoxText(cbo, depthLabelList, _histogram.Axis(2).Label.Text)
			ComboBox4 = cbo
			cbo = ComboBox3
			SetComboBoxText(cbo, depthLabelList, _histogram.Axis(3).Label.Text)
			ComboBox3 = cbo

			btn = GetButton28()
			AttachButtonClickHandler(btn)
			Button28 = btn
			btn = Button26
			AttachButtonClickHandler(btn)
			Button262 = btn
			btn = Button10
			AttachButtonClickHandler(btn)
			Button10 = btn
			btn = GetButton232()
			AttachButtonClickHandler(btn)
			Button23 = btn
			btn = Button21
			AttachButtonClickHandler(btn)
			Button21 = btn
			btn = Button13
			AttachButtonClickHandler(btn)
			Button13 = btn
			btn = Button4
			AttachButtonClickHandler(btn)
			Button4 = btn
			btn = Button3
			AttachButtonClickHandler(btn)
			Button3 = btn
			btn = Button11
			AttachButtonClickHandler(btn)
			Button11 = btn
			btn = Button2
			AttachButtonClickHandler(btn)
			Button2 = btn
			btn = Button1
			AttachButtonClickHandler(btn)
			Button1 = btn
			btn = Button142
			AttachButtonClickHandler(btn)
			Button14 = btn
			btn = GetButton06()
			AttachButtonClickHandler(btn)
			Button06 = btn

			' Comments

			PopulateCommentList(0)
			With _histogram.Labs.Comments(1)
				txt = GetTextBox07()
				SetTextBoxValue(0, txt, .Text)
				TextBox07 = txt
				txt = GetTextBoxNC5()
				SetTextBoxValue(0, txt, .LocationV(.LayType))
				TextBoxNC5 = txt
				txt = GetTextBox03()
				SetTextBoxValue(0, txt, .LocationH(.LayType))
				TextBox03 = txt
				spn = GetSpinBox05()
				SetClampedSpinBoxValue(spn, .Rotation(.LayType))
				SpinBox052 = spn
				spn = GetSpinBoxNC1()
				SetClampedSpinBoxValue(spn, .ShiftV(.LayType))
				SpinBoxNC1 = spn
				spn = GetSpinBoxNC2()
				SetClampedSpinBoxValue(spn, .ShiftH(.LayType))
				SpinBox012 = spn
			End With

			' Bin units and scale

			binUnitTypeList = StringTable.ReadString(117289)
			cbo = GetComboBoxOne()
			SetComboBoxIndexValue(cbo, binUnitTypeList, _histogram.HistoParameters.BinUnitType)
			ComboBoxOne = cbo
			histoScaleList = StringTable.ReadString(207172)
			cbo = GetComboBox32()
			SetComboBoxIndexValue(cbo, histoScaleList, _histogram.HistoParameters.HistoScale)
			ComboBox322 = cbo
			binUnitList = StringTable.ReadString(117157)
			cbo = GetComboBoxTwo()
			SetComboBoxTextFromValue(cbo, binUnitList, _histogram.HistoParameters.BinUnitIn)
			ComboBoxTwo = cbo

			' References

			minList = StringTable.ReadString(59688)
			cbo = ComboBox6
			SetComboBoxText(cbo, minList, _histogram.Axis(3).Ref.MinHold)
			ComboBox6 = cbo
			maxList = StringTable.ReadString(59763)
			cbo = ComboBox5
			SetComboBoxText(cbo, maxList, _histogram.Axis(3).Ref.MaxHold)
			ComboBox5 = cbo
			cbo = GetComboBox36()
			SetComboBoxText(cbo, maxList, _histogram.Axis(0).Ref.MaxHold)
			ComboBox36 = cbo
			minList = StringTable.ReadString(59840)
			cbo = GetComboBox5()
			SetComboBoxText(cbo, minList, _histogram.Axis(3).Ref.MinLineStr)
			ComboBox5 = cbo
			cbo = GetComboBox05()
			SetComboBoxText(cbo, minList, _histogram.Axis(0).Ref.MinLineStr)
			ComboBox05 = cbo
			maxList = StringTable.ReadString(59925)
			cbo = GetComboBox4()
			SetComboBoxText(cbo, maxList, _histogram.Axis(3).Ref.MaxLineStr)
			ComboBox4 = cbo
			cbo = GetComboBox03()
			SetComboBoxText(cbo, maxList, _histogram.Axis(0).Ref.MaxLineStr)
			ComboBox03 = cbo

			' Axes crossing

			crossesList = StringTable.ReadString(60012)
			cbo = GetComboBox13()
			SetComboBoxText(cbo, crossesList, _histogram.Axis(0).CrossesAxis)
			ComboBox13 = cbo
			cbo = GetComboBox15()
			SetComboBoxText(cbo, crossesList, _histogram.Axis(1).CrossesAxis)
			ComboBox15 = cbo
			cbo = ComboBox2
			SetComboBoxText(cbo, crossesList, _histogram.Axis(3).CrossesAxis)
			ComboBox2 = cbo
			cbo = ComboBox1
			SetComboBoxText(cbo, crossesList, _histogram.Axis(2).CrossesAxis)
			ComboBox1 = cbo

			' Grid line labels

			gridTextList = StringTable.ReadString(60067)
			cbo = GetComboBoxNc16()
			SetComboBoxText(cbo, gridTextList, _histogram.GridLine1(0).Txt)
			ComboBoxNc16 = cbo
			cbo = GetComboBoxNc11()
			SetComboBoxText(cbo, gridTextList, _histogram.GridLine2(0).Txt)
			ComboBoxNc11 = cbo
			cbo = GetComboBox52()
			SetComboBoxText(cbo, gridTextList, _histogram.GridLine1(1).Txt)
			ComboBox52 = cbo
			cbo = GetComboBox47()
			SetComboBoxText(cbo, gridTextList, _histogram.GridLine2(1).Txt)
			ComboBox47 = cbo

			PlotFormFactory.BuildExtraLines(_histogram.NumExtraLines, _histogram.ExtraLines, _histogram.ExtraLineAddEnds, _histogram.GridLine1(0), _histogram.GridLine2(0), _histogram.GridLine1(1), _histogram.GridLine2(1))
			RebuildLegendGroups()

			' Axes lines

			chk = CheckBox09
			pnl = Panel10
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(0).Line.Active)
			Panel103 = pnl
			CheckBox09 = chk
			chk = CheckBox18
			pnl = Panel14
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(1).Line.Active)
			Panel14 = pnl
			CheckBox18 = chk
			chk = CheckBox2
			pnl = Panel132
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(2).Line.Active)
			Panel132 = pnl
			CheckBox2 = chk
			chk = CheckBox1
			pnl = Panel1
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(3).Line.Active)
			Panel1 = pnl
			CheckBox1 = chk
			splitBtn = GetSplitButton12()
			InitLineGroupsSplitButton(splitBtn, _histogram.Axis(0).Line)
			SplitButton122 = splitBtn
			splitBtn = GetSplitButton16()
			InitLineGroupsSplitButton(splitBtn, _histogram.Axis(1).Line)
			SplitButton16 = splitBtn
			splitBtn = GetSplitButton1()
			InitLineGroupsSplitButton(splitBtn, _histogram.Axis(2).Line)
			SplitButton12 = splitBtn
			splitBtn = SplitButton1
			InitLineGroupsSplitButton(splitBtn, _histogram.Axis(3).Line)
			SplitButton1 = splitBtn
			btn = Button5
			AttachButtonClickHandler(btn)
			Button5 = btn
			btn = Button38
			AttachButtonClickHandler(btn)
			Button38 = btn

			' Reference lines

			chk = CheckBox8
			pnl = Panel10
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(0).Ref.Active)
			Panel10 = pnl
			CheckBox8 = chk
			chk = CheckBox10
			pnl = Panel12
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(1).Ref.Active)
			Panel12 = pnl
			CheckBox10 = chk
			chk = CheckBox10
			pnl = panel8
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(2).Ref.Active)
			Panel82 = pnl
			CheckBox10 = chk
			chk = CheckBox72
			pnl = Panel103
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(3).Ref.Active)
			Panel10 = pnl
			CheckBox72 = chk
			btn = Button11
			AttachButtonClickHandler(btn)
			Button11 = btn
			btn = Button14
			AttachButtonClickHandler(btn)
			Button14 = btn
			btn = GetButton12()
			AttachButtonClickHandler(btn)
			Button12 = btn
			btn = GetButton15()
			AttachButtonClickHandler(btn)
			Button152 = btn
			btn = LeftRefLabFormat
			AttachButtonClickHandler(btn)
			LeftRefLabFormat = btn
			btn = RightRefLabFormat
			AttachButtonClickHandler(btn)
			RightRefLabFormat = btn
			btn = TopRefLabFormat
			AttachButtonClickHandler(btn)
			TopRefLabFormat = btn
			btn = BottomRefLabFormat
			AttachButtonClickHandler(btn)
			BottomRefLabFormat = btn

			' Tick marks

			chk = CheckBox9
			pnl = Panel13
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(0).TickMajor.Active)
			PanelExtra = pnl
			CheckBox9 = chk
			chk = CheckBox7
			pnl = Panel11
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(1).TickMajor.Active)
			Panel11 = pnl
			CheckBox7 = chk
			chk = CheckBox6
			pnl = panel8
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(0).TickMinor.Active)
			panel8 = pnl
			CheckBox6 = chk
			chk = CheckBox5
			pnl = Panel7
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(1).TickMinor.Active)
			Panel7 = pnl
			CheckBox5 = chk
			chk = CheckBox82
			pnl = Panel9
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(2).TickMajor.Active)
			Panel9 = pnl
			CheckBox83 = chk
			chk = CheckBox92
			pnl = Panel11
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(3).TickMajor.Active)
			Panel112 = pnl
			CheckBox9 = chk
			chk = CheckBox6
			pnl = Panel62
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(2).TickMinor.Active)
			Panel62 = pnl
			CheckBox62 = chk
			chk = CheckBox5
			pnl = panel5
			SyncCheckBoxPanel(chk, pnl, _histogram.Axis(3).TickMinor.Active)
			Panel52 = pnl
			CheckBox56 = chk

			btn = GetButton01()
			AttachButtonClickHandler(btn)
			Button01 = btn
			btn = Button8
			AttachButtonClickHandler(btn)
			Button8 = btn
			btn = Button12
			AttachButtonClickHandler(btn)
			Button12 = btn
			btn = Button6
			AttachButtonClickHandler(btn)
			Button6 = btn
			btn = GetButton13()
			AttachButtonClickHandler(btn)
			Button13 = btn
			btn = GetButton9()
			AttachButtonClickHandler(btn)
			Button9 = btn
			btn = GetButton16()
			AttachButtonClickHandler(btn)
			Button16 = btn
			btn = GetButton8()
			AttachButtonClickHandler(btn)
			Button8 = btn
			btn = GetButton10()
			AttachButtonClickHandler(btn)
			Button10 = btn
			btn = Button9
			AttachButtonClickHandler(btn)
			Button9 = btn
			btn = GetButton7()
			AttachButtonClickHandler(btn)
			Button7 = btn
			btn = Button7
			AttachButtonClickHandler(btn)
			Button7 = btn
			btn = Button302
			AttachButtonClickHandler(btn)
			Button30 = btn
			btn = Button29
			AttachButtonClickHandler(btn)
			Button29 = btn
			btn = Button262
			AttachButtonClickHandler(btn)
			Button26 = btn
			btn = Button242
			AttachButtonClickHandler(btn)
			Button24 = btn
			btn = Button24
			AttachButtonClickHandler(btn)
			Button2 = btn
			btn = Button1
			AttachButtonClickHandler(btn)
			Button17 = btn
			btn = Button23
			AttachButtonClickHandler(btn)
			Button232 = btn
			btn = Button222
			AttachButtonClickHandler(btn)
			Button222 = btn
			btn = Button19
			AttachButtonClickHandler(btn)
			Button19 = btn
			btn = Button18
			AttachButtonClickHandler(btn)
			Button18 = btn

			PopulateBorderList(0)
			PopulateLegendList(0)
			PopulateOrderList(0)

			' Border

			chk = CheckBox28
			pnl = Panel21
			SyncCheckBoxPanel(chk, pnl, _histogram.BorderBoxHort.Active)
			Panel21 = pnl
			CheckBox28 = chk
			chk = CheckBox25
			pnl = Panel19
			SyncCheckBoxPanel(chk, pnl, _histogram.BorderDotHort.Active)
			Panel19 = pnl
			CheckBox25 = chk

			' Density trace, frequency polygon and normal curve

			splitBtn = SplitButton3
			InitFillSplitButton(splitBtn, _histogram.DTraceLine.FillG.Group(0).Fill)
			SplitButton3 = splitBtn
			splitBtn = SplitButton7
			InitFillSplitButton(splitBtn, _histogram.FreqPoly.FillG.Group(0).Fill)
			SplitButton7 = splitBtn
			splitBtn = SplitButton5
			InitFillSplitButton(splitBtn, _histogram.Normal.FillG.Group(0).Fill)
			SplitButton5 = splitBtn

			spn = GetSpinBoxTwo()
			SetClampedSpinBoxValue(spn, _histogram.DTracePcntData)
			SpinBoxTwo = spn
			spn = GetSpinBox22()
			SetClampedSpinBoxValue(spn, _histogram.DTraceLine.FillG.Group(0).Transparency)
			SpinBox2 = spn
			spn = GetSpinBoxOne()
			SetClampedSpinBoxValue(spn, _histogram.DTraceNumCalcs)
			SpinBoxOne = spn
			spn = GetSpinBox42()
			SetClampedSpinBoxValue(spn, _histogram.FreqPoly.FillG.Group(0).Transparency)
			SpinBox44 = spn
			spn = GetSpinBox33()
			SetClampedSpinBoxValue(spn, _histogram.Normal.FillG.Group(0).Transparency)
			SpinBox3 = spn
			spn = GetSpinBox5()
			SetClampedSpinBoxValue(spn, _histogram.NormalNumCalcs)
			SpinBox52 = spn

			chk = CheckBox4
			pnl = Panel63
			SyncCheckBoxPanel(chk, pnl, _histogram.DTraceLine.ActiveLine)
			Panel63 = pnl
			CheckBox43 = chk
			chk = CheckBox32
			pnl = Panel42
			SyncCheckBoxPanel(chk, pnl, _histogram.DTraceLine.ActiveFill)
			Panel42 = pnl
			CheckBox35 = chk
			chk = CheckBox8
			pnl = Panel133
			SyncCheckBoxPanel(chk, pnl, _histogram.FreqPoly.ActiveLine)
			Panel133 = pnl
			CheckBox8 = chk
			chk = CheckBox7
			pnl = Panel112
			SyncCheckBoxPanel(chk, pnl, _histogram.FreqPoly.ActiveFill)
			Panel11 = pnl
			CheckBox7 = chk
			chk = CheckBox62
			pnl = Panel102
			SyncCheckBoxPanel(chk, pnl, _histogram.Normal.ActiveLine)
			Panel104 = pnl
			CheckBox63 = chk
			chk = CheckBox52
			pnl = Panel82
			SyncCheckBoxPanel(chk, pnl, _histogram.Normal.ActiveFill)
			Panel83 = pnl
			CheckBox55 = chk
			chk = CheckBox9
			pnl = Panel142
			SyncCheckBoxPanel(chk, pnl, _histogram.MeanLineHort.ActiveLine)
			Panel143 = pnl
			CheckBox92 = chk

			' Plot area

			chk = CheckBox45
			pnl = Panel46
			SyncCheckBoxPanel(chk, pnl, _histogram.PlotDataSet.ShowBackgroundFrame)
			Panel46 = pnl
			CheckBox45 = chk
			chk = CheckBox442
			pnl = Panel40
			SyncCheckBoxPanel(chk, pnl, _histogram.PlotDataSet.ShowBackgroundFill)
			Panel40 = pnl
			CheckBox44 = chk
			chk = CheckBox37
			pnl = Panel332
			SyncCheckBoxPanel(chk, pnl, _histogram.PlotDataSet.ShowInteriorFill)
			Panel33 = pnl
			CheckBox37 = chk
			splitBtn = GetSplitButton47()
			InitLineGroupsSplitButton(splitBtn, _histogram.PlotDataSet.BackgroundFrame)
			SplitButton47 = splitBtn
			splitBtn = SplitButton43
			InitFillSplitButton(splitBtn, _histogram.PlotDataSet.BackgroundFill)
			SplitButton43 = splitBtn
			splitBtn = SplitButton35
			InitFillSplitButton(splitBtn, _histogram.PlotDataSet.InteriorFill)
			SplitButton35 = splitBtn
			spn = GetSpinBox41()
			SetClampedSpinBoxValue(spn, _histogram.PlotDataSet.BackgroundTransparency)
			SpinBox41 = spn
			spn = GetSpinBox36()
			SetClampedSpinBoxValue(spn, _histogram.PlotDataSet.InteriorTransparency)
			SpinBox36 = spn
			spn = GetSpinBox06()
			SetClampedSpinBoxValue(spn, _histogram.PlotDataSet.Margin(2))
			SpinBox06 = spn
			spn = GetSpinBox052()
			SetClampedSpinBoxValue(spn, _histogram.PlotDataSet.Margin(3))
			SpinBox05 = spn
			spn = GetSpinBox04()
			SetClampedSpinBoxValue(spn, _histogram.PlotDataSet.Margin(0))
			SpinBox04 = spn
			spn = GetSpinBox03()
			SetClampedSpinBoxValue(spn, _histogram.PlotDataSet.Margin(1))
			SpinBox03 = spn
			spn = GetSpinBox50()
			SetClampedSpinBoxValue(spn, _histogram.PlotDataSet.DataHeight)
			SpinBox50 = spn
			spn = GetSpinBox51()
			SetClampedSpinBoxValue(spn, _histogram.PlotDataSet.DataWidth)
			SpinBox51 = spn

			GetPanelControl42().Enabled = False
			GetPanel83().Enabled = False
			Panel31.Enabled = False
			GetPanel6().Enabled = False

			ReservedIndexHandler(0)
			PopulateLegendList2(0)

			If GetCheckedListBox1().Items.Count > 0 Then
				GetCheckedListBox1().SelectedIndex = 0
			End If

			btn = ButtonNc40
			AttachButtonClickHandler(btn)
			ButtonNc40 = btn
			btn = ButtonNc45
			AttachButtonClickHandler(btn)
			ButtonNc45 = btn

			' Legend

			InitializeLegendRadios()

			chk = CheckBoxNc48
			pnl = PanelNC39
			SyncCheckBoxPanel(chk, pnl, _histogram.Legend.Label.Active)
			PanelNC39 = pnl
			CheckBoxNc48 = chk
			chk = CheckBoxNc43
			pnl = panelNC44
			SyncCheckBoxPanel(chk, pnl, _histogram.Legend.Label2.Active)
			panelNC44 = pnl
			CheckBoxNc43 = chk
			chk = CheckBoxNc53
			SyncCheckBoxState(chk, _histogram.Legend.Active)
			CheckBoxNc53 = chk
			chk = CheckBoxNc37
			pnl = panelNC35
			SyncCheckBoxPanel(chk, pnl, _histogram.Legend.ShowFrame)
			panelNC35 = pnl
			CheckBoxNc37 = chk
			chk = CheckBoxNc34
			pnl = PanelNC29
			SyncCheckBoxPanel(chk, pnl, _histogram.Legend.ShowFill)
			PanelNC29 = pnl
			CheckBoxNc34 = chk

			' Groups

			chk = CheckBox12
			pnl = Panel27
			pnl2 = Panel3
			SyncCheckBoxPanels(chk, pnl, pnl2, _histogram.Legend.ShowGroups)
			Panel34 = pnl2
			Panel27 = pnl
			CheckBox12 = chk
			chk = CheckBox55
			SyncCheckBoxState(chk, _histogram.Legend.TextLabels(1).NewColumn)
			CheckBox5 = chk
			chk = CheckBoxControl60
			SyncCheckBoxState(chk, _histogram.Legend.ValueLabels2(1).NewColumn)
			CheckBoxControl61 = chk
			chk = CheckBox42
			pnl2 = Panel104
			SyncCheckBoxPanel(chk, pnl2, _histogram.Legend.TextLabels(1).ShowVertSpace)
			Panel102 = pnl2
			CheckBox42 = chk
			chk = CheckBoxControl58
			pnl2 = PanelControl54
			SyncCheckBoxPanel(chk, pnl2, _histogram.Legend.ValueLabels2(1).ShowVertSpace)
			PanelControl55 = pnl2
			CheckBoxControl59 = chk
			chk = CheckBox33
			pnl2 = Panel93
			SyncCheckBoxPanel(chk, pnl2, _histogram.Legend.TextLabels(1).CustomTitle)
			Panel92 = pnl2
			CheckBox33 = chk
			chk = CheckBoxControl52
			pnl2 = PanelControl44
			SyncCheckBoxPanel(chk, pnl2, _histogram.Legend.ValueLabels2(1).CustomTitle)
			PanelControl45 = pnl2
			CheckBoxControl53 = chk

			' Label

			legendLabelList = StringTable.ReadString(60160)
			cbo = GetComboBoxNc41()
			SetComboBoxText(cbo, legendLabelList, _histogram.Legend.Label.Text)
			ComboBoxNc41 = cbo
			cbo = GetComboBoxNc46()
			SetComboBoxText(cbo, legendLabelList, _histogram.Legend.Label2.Text)
			ComboBoxNc46 = cbo
			splitBtn = SplitButton30
			InitFillSplitButton(splitBtn, _histogram.Legend.Fill)
			SplitButton30 = splitBtn
			splitBtn = GetSplitButton36()
			InitLineGroupsSplitButton(splitBtn, _histogram.Legend.Frame)
			SplitButton36 = splitBtn

			btn = GetButtonNc42()
			AttachButtonClickHandler(btn)
			ButtonNc42 = btn
			btn = GetButtonNc47()
			AttachButtonClickHandler(btn)
			ButtonNc47 = btn
			btn = Button25
			AttachButtonClickHandler(btn)
			Button27 = btn
			btn = Button48
			AttachButtonClickHandler(btn)
			Button48 = btn
			btn = Button17
			AttachButtonClickHandler(btn)
			Button15 = btn
			btn = Button46
			AttachButtonClickHandler(btn)
			Button46 = btn
			btn = GetButtonControl30()
			AttachButtonClickHandler(btn)
			ButtonControl31 = btn
			btn = GetButton6()
			AttachButtonClickHandler(btn)
			Button62 = btn
			btn = ButtonControl28
			AttachButtonClickHandler(btn)
			ButtonControl29 = btn
			btn = Button52
			AttachButtonClickHandler(btn)
			Button5 = btn
			btn = GetButtonNC2()
			AttachButtonClickHandler(btn)
			ButtonNC2 = btn
			btn = GetButtonControl78()
			AttachButtonClickHandler(btn)
			ButtonControl79 = btn
			btn = ButtonNC1
			AttachButtonClickHandler(btn)
			ButtonNC1 = btn
			btn = ButtonControl74
			AttachButtonClickHandler(btn)
			ButtonControl75 = btn

			' Example data

			spn = GetSpinBox46()
			SetClampedSpinBoxValue(spn, _histogram.ExtentLimits.NumGroups)
			SpinBox46 = spn
			spn = GetSpinBox45()
			SetClampedSpinBoxValue(spn, _histogram.ExtentLimits.NumPointsPerGroup)
			SpinBox45 = spn
			exampleRangeList = StringTable.ReadString(60213)
			cbo = GetComboBox41()
			SetComboBoxText(cbo, exampleRangeList, CStr(_histogram.ExtentLimits.XMin))
			ComboBox41 = cbo
			cbo = GetComboBox40()
			SetComboBoxText(cbo, exampleRangeList, CStr(_histogram.ExtentLimits.XMax))
			ComboBox40 = cbo
			chk = CheckBox322
			SyncCheckBoxState(chk, _histogram.ExtentLimits.XIntsOnly)
			CheckBox32 = chk

			btn = Button30
			AttachButtonClickHandler(btn)
			Button302 = btn
			btn = Button34
			AttachButtonClickHandler(btn)
			Button34 = btn
			btn = Button33
			AttachButtonClickHandler(btn)
			Button33 = btn
			btn = GetButton42()
			AttachButtonClickHandler(btn)
			Button4 = btn
			btn = Button32
			AttachButtonClickHandler(btn)
			Button32 = btn
			btn = GetButtonControl48()
			AttachButtonClickHandler(btn)
			ButtonControl49 = btn
			btn = ButtonControl46
			AttachButtonClickHandler(btn)
			ButtonControl47 = btn

			spn = GetSpinBoxNc32()
			SetClampedSpinBoxValue(spn, _histogram.Legend.Transparency)
			SpinBoxNc32 = spn

			' Legend layout

			groupColorList = StringTable.ReadString(60260)
			spareList1 = StringTable.ReadString(60321)
			colorSourceList = StringTable.ReadString(60469)
			widthSourceList = StringTable.ReadString(138879)
			spareList2 = StringTable.ReadString(60539)
			symbolSizeList = StringTable.ReadString(60687)
			vertSpacingList = StringTable.ReadString(60730)
			symbolDisplayList = StringTable.ReadString(60753)
			showSymbolsList = StringTable.ReadString(139079)
			spareList3 = StringTable.ReadString(60919)
			labelOrderList = StringTable.ReadString(60966)
			entryDirectionList = StringTable.ReadString(61168)
			numColumnsList = StringTable.ReadString(61201)

			cbo = GetComboBox1()
			SetComboBoxIndexValue(cbo, symbolDisplayList, _histogram.Legend.GLabSymDisplayType)
			ComboBox12 = cbo
			cbo = GetComboBox2()
			SetComboBoxIndexValue(cbo, symbolSizeList, _histogram.Legend.GLabUseActualSymSize)
			ComboBox23 = cbo
			cbo = GetComboBox53()
			SetComboBoxIndexValue(cbo, labelOrderList, _histogram.Legend.TextLabels(1).LabelOrder)
			ComboBox53 = cbo
			txt = GetTextBox1()
			SetTextBoxValue(1, txt, _histogram.Legend.TextLabels(1).CombiningText)
			TextBox1 = txt
			cbo = GetComboBox21()
			SetComboBoxIndexValue(cbo, numColumnsList, _histogram.Legend.NumColumns)
			ComboBox21 = cbo
			cbo = GetComboBox222()
			SetComboBoxIndexValue(cbo, entryDirectionList, _histogram.Legend.EntryDirection)
			ComboBox222 = cbo
			cbo = GetComboBox()
			SetComboBoxIndexValue(cbo, vertSpacingList, _histogram.Legend.VertSpacingType)
			ComboBox = cbo
			cbo = GetComboBoxControl26()
			SetComboBoxIndexValue(cbo, colorSourceList, _histogram.Legend.TLabColorSource)
			ComboBoxControl27 = cbo
			cbo = GetComboBoxControl18()
			SetComboBoxIndexValue(cbo, widthSourceList, _histogram.Legend.TLabWidthSource)
			ComboBoxControl19 = cbo
			cbo = GetComboBox33()
			SetComboBoxIndexValue(cbo, groupColorList, _histogram.Legend.GLabColorSource)
			ComboBox3 = cbo
			cbo = GetComboBox42()
			SetComboBoxIndexValue(cbo, showSymbolsList, _histogram.Legend.TextLabels(1).ShowSymbols)
			ComboBox42 = cbo
			cbo = GetComboBoxNC1()
			SetComboBoxIndexValue(cbo, colorSourceList, _histogram.Legend.VLabColorSource)
			ComboBoxNC1 = cbo
			cbo = GetComboBoxControl106()
			SetComboBoxIndexValue(cbo, widthSourceList, _histogram.Legend.VLabWidthSource)
			ComboBoxControl107 = cbo
			printWhenList = StringTable.ReadString(61312)
			cbo = GetComboBoxThree()
			SetComboBoxIndexValue(cbo, printWhenList, _histogram.Legend.ActiveOnlyIfMultiGroups)
			ComboBoxThree = cbo

			If _histogram.Legend.TLabWidthSource = 0 Then
				GetPanelControl06().Enabled = False
			Else
				GetPanelControl06().Enabled = True
			End If
			If _histogram.Legend.VLabWidthSource = 0 Then
				GetPanelControl94().Enabled = False
			Else
				GetPanelControl94().Enabled = True
			End If

			spn = GetSpinBox2()
			SetClampedSpinBoxValue(spn, _histogram.Legend.TextLabels(1).VerticalSpace)
			SpinBox23 = spn
			spn = GetSpinBoxControl56()
			SetClampedSpinBoxValue(spn, _histogram.Legend.ValueLabels2(1).VerticalSpace)
			SpinBoxControl57 = spn
			spn = GetSpinBoxControl08()
			SetClampedSpinBoxValue(spn, _histogram.Legend.TextLabels(0).Width)
			SpinBoxControl09 = spn
			spn = GetSpinBox43()
			SetClampedSpinBoxValue(spn, _histogram.Legend.TextLabels(1).Width)
			SpinBox4 = spn
			spn = GetSpinBoxControl12()
			SetClampedSpinBoxValue(spn, _histogram.Legend.TextLabels(0).Length)
			SpinBoxControl13 = spn
			spn = GetSpinBox32()
			SetClampedSpinBoxValue(spn, _histogram.Legend.TextLabels(1).Length)
			SpinBox32 = spn
			spn = GetSpinBoxControl96()
			SetClampedSpinBoxValue(spn, _histogram.Legend.ValueLabels2(0).Width)
			SpinBoxControl97 = spn
			spn = GetSpinBoxControl100()
			SetClampedSpinBoxValue(spn, _histogram.Legend.ValueLabels2(0).Length)
			SpinBoxControl101 = spn
			spn = GetSpinBoxControl70()
			SetClampedSpinBoxValue(spn, _histogram.Legend.ValueLabels2(1).Width)
			SpinBoxControl71 = spn
			spn = GetSpinBoxControl66()
			SetClampedSpinBoxValue(spn, _histogram.Legend.ValueLabels2(1).Length)
			SpinBoxControl67 = spn

			txt = GetTextBox2()
			SetTextBoxValue(1, txt, _histogram.Legend.TextLabels(1).Title.Text)
			TextBox2 = txt
			txt = GetTextBoxControl50()
			SetTextBoxValue(1, txt, _histogram.Legend.ValueLabels2(1).Title.Text)
			TextBoxControl51 = txt
			textList = StringTable.ReadString(207021)
			cbo = GetComboBox6()
			SetComboBoxText(cbo, textList, _histogram.Legend.TextLabels(1).TxT.Text)
			ComboBox6 = cbo
			txt = GetTextBoxControl62()
			SetTextBoxValue(1, txt, _histogram.Legend.ValueLabels2(1).TxT.Text)
			TextBoxControl63 = txt

			chk = CheckBox2
			pnl2 = Panel7
			SyncCheckBoxPanel(chk, pnl2, _histogram.Legend.TextLabels(1).ShowByGroups)
			Panel7 = pnl2
			CheckBox2 = chk
			chk = CheckBox93
			pnl2 = Panel144
			SyncCheckBoxPanel(chk, pnl2, _histogram.Legend.TextLabels(1).CustomFont)
			Panel144 = pnl2
			CheckBoxControl01 = chk
			chk = CheckBox83
			pnl2 = Panel13
			SyncCheckBoxPanel(chk, pnl2, _histogram.Legend.TextLabels(1).CustomLayout)
			Panel13 = pnl2
			CheckBox82 = chk
			chk = CheckBox73
			pnl2 = Panel122
			SyncCheckBoxPanel(chk, pnl2, _histogram.Legend.TextLabels(1).CustomWidth)
			Panel123 = pnl2
			CheckBox73 = chk
			chk = CheckBox63
			pnl2 = Panel113
			SyncCheckBoxPanel(chk, pnl2, _histogram.Legend.TextLabels(1).CustomLength)
			Panel113 = pnl2
			CheckBox6 = chk
			chk = CheckBoxControl88
			pnl2 = PanelControl76
			SyncCheckBoxPanel(chk, pnl2, _histogram.Legend.ValueLabels2(1).CustomFont)
			PanelControl77 = pnl2
			CheckBoxControl89 = chk
			chk = CheckBoxControl86
			pnl2 = PanelControl72
			SyncCheckBoxPanel(chk, pnl2, _histogram.Legend.ValueLabels2(1).CustomLayout)
			PanelControl73 = pnl2
			CheckBoxControl87 = chk
			chk = CheckBoxControl84
			pnl2 = PanelControl68
			SyncCheckBoxPanel(chk, pnl2, _histogram.Legend.ValueLabels2(1).CustomWidth)
			PanelControl69 = pnl2
			CheckBoxControl85 = chk
			chk = CheckBoxControl82
			pnl2 = PanelControl64
			SyncCheckBoxPanel(chk, pnl2, _histogram.Legend.ValueLabels2(1).CustomLength)
			PanelControl65 = pnl2
			CheckBoxControl83 = chk

			' Legend margins

			spn = GetSpinBox132()
			SetClampedSpinBoxValue(spn, _histogram.Legend.MarginInside(0))
			SpinBox132 = spn
			spn = GetSpinBox09()
			SetClampedSpinBoxValue(spn, _histogram.Legend.MarginInside(1))
			SpinBox09 = spn
			spn = GetSpinBox10()
			SetClampedSpinBoxValue(spn, _histogram.Legend.MarginInside(2))
			SpinBox10 = spn
			spn = GetSpinBox08()
			SetClampedSpinBoxValue(spn, _histogram.Legend.MarginInside(3))
			SpinBox08 = spn
			spn = GetSpinBox16()
			SetClampedSpinBoxValue(spn, _histogram.Legend.MarginInsideBetweenColumns)
			SpinBox16 = spn
			spn = GetSpinBox122()
			SetClampedSpinBoxValue(spn, _histogram.Legend.MarginInsideBetweenSymText)
			SpinBox12 = spn
			spn = GetSpinBox11()
			SetClampedSpinBoxValue(spn, _histogram.Legend.MarginBetweenRowSections)
			SpinBox11 = spn
			spn = GetSpinBox4()
			SetClampedSpinBoxValue(spn, _histogram.Legend.Margin(0))
			SpinBox43 = spn
			spn = GetSpinBox3()
			SetClampedSpinBoxValue(spn, _histogram.Legend.Margin(1))
			SpinBox33 = spn
			spn = GetSpinBox23()
			SetClampedSpinBoxValue(spn, _histogram.Legend.Margin(2))
			SpinBox22 = spn
			spn = GetSpinBox52()
			SetClampedSpinBoxValue(spn, _histogram.Legend.Margin(3))
			SpinBox5 = spn
			spn = GetSpinBox6()
			SetClampedSpinBoxValue(spn, _histogram.Legend.SpacingAfter)
			SpinBox6 = spn
			spn = GetSpinBox01()
			SetClampedSpinBoxValue(spn, _histogram.Legend.SpacingBefore)
			SpinBox01 = spn
			spn = GetSpinBox1()
			SetClampedSpinBoxValue(spn, _histogram.Legend.ShiftV)
			SpinBox14 = spn
			spn = GetSpinBoxNc52()
			SetClampedSpinBoxValue(spn, _histogram.Legend.ShiftH)
			SpinBoxNc52 = spn

			RefreshLineList()

			' Annotations

			btn = GetButton22()
			AttachButtonClickHandler(btn)
			Button22 = btn
			btn = GetButton20()
			AttachButtonClickHandler(btn)
			Button20 = btn

			txt = GetTextBoxNC4()
			SetTextBoxValue(0, txt, "")
			TextBoxNC4 = txt
			txt = GetTextBoxNC3()
			SetTextBoxValue(0, txt, "")
			TextBoxNC3 = txt
			txt = GetTextBoxNC2()
			SetTextBoxValue(0, txt, "")
			TextBoxNC2 = txt
			txt = GetTextBoxNC1()
			SetTextBoxValue(0, txt, "")
			TextBoxNC1 = txt

			' Lines

			PopulateLineList(0)
			splitBtn = GetSplitButton13()
			InitLineGroupsSplitButton(splitBtn, _histogram.Line(1).Line)
			SplitButton14 = splitBtn

			' Grid lines

			chk = CheckBox53
			pnl2 = PanelNc04
			SyncCheckBoxPanel(chk, pnl2, _histogram.Axis(0).GridMajor.Active)
			PanelNc04 = pnl2
			CheckBox532 = chk
			chk = CheckBox49
			pnl2 = PanelNc01
			SyncCheckBoxPanel(chk, pnl2, _histogram.Axis(0).GridMinor.Active)
			PanelNc01 = pnl2
			CheckBox49 = chk
			chk = CheckBox54
			pnl2 = Panel50
			SyncCheckBoxPanel(chk, pnl2, _histogram.GridLine1(1).Active)
			Panel50 = pnl2
			CheckBox54 = chk
			chk = CheckBoxNc03
			pnl2 = Panel45
			SyncCheckBoxPanel(chk, pnl2, _histogram.GridLine2(1).Active)
			Panel452 = pnl2
			CheckBoxNc03 = chk
			chk = CheckBoxNc18
			pnl2 = PanelNC20
			SyncCheckBoxPanel(chk, pnl2, _histogram.Axis(3).GridMajor.Active)
			PanelNC20 = pnl2
			CheckBoxNc18 = chk
			chk = CheckBoxNc08
			pnl2 = PanelNC12
			SyncCheckBoxPanel(chk, pnl2, _histogram.Axis(3).GridMinor.Active)
			PanelNC12 = pnl2
			CheckBoxNc08 = chk
			chk = CheckBoxNc17
			pnl2 = panelNC14
			SyncCheckBoxPanel(chk, pnl2, _histogram.GridLine1(0).Active)
			panelNC14 = pnl2
			CheckBoxNc17 = chk
			chk = CheckBoxNc19
			pnl2 = PanelNc09
			SyncCheckBoxPanel(chk, pnl2, _histogram.GridLine2(0).Active)
			PanelNc09 = pnl2
			CheckBoxNc19 = chk

			splitBtn = GetSplitButton05()
			InitLineGroupsSplitButton(splitBtn, _histogram.Axis(0).GridMajor.Line)
			SplitButton05 = splitBtn
			splitBtn = GetSplitButton02()
			InitLineGroupsSplitButton(splitBtn, _histogram.Axis(0).GridMinor.Line)
			SplitButton02 = splitBtn
			splitBtn = GetSplitButton51()
			InitLineGroupsSplitButton(splitBtn, _histogram.GridLine1(1).Line)
			SplitButton51 = splitBtn
			splitBtn = GetSplitButton46()
			InitLineGroupsSplitButton(splitBtn, _histogram.GridLine2(1).Line)
			SplitButton46 = splitBtn
			splitBtn = GetSplitButton21()
			InitLineGroupsSplitButton(splitBtn, _histogram.Axis(3).GridMajor.Line)
			SplitButton21 = splitBtn
			splitBtn = GetSplitButton132()
			InitLineGroupsSplitButton(splitBtn, _histogram.Axis(3).GridMinor.Line)
			SplitButton13 = splitBtn
			splitBtn = GetSplitButton15()
			InitLineGroupsSplitButton(splitBtn, _histogram.GridLine1(0).Line)
			SplitButton15 = splitBtn
			splitBtn = GetSplitButton10()
			InitLineGroupsSplitButton(splitBtn, _histogram.GridLine2(0).Line)
			SplitButton10 = splitBtn

			' Borders of the density trace, frequency polygon, normal curve and mean line

			splitBtn = GetSplitButton4()
			InitLineGroupsSplitButton(splitBtn, _histogram.DTraceLine.Border.Line)
			SplitButton4 = splitBtn
			splitBtn = GetSplitButton8()
			InitLineGroupsSplitButton(splitBtn, _histogram.FreqPoly.Border.Line)
			SplitButton8 = splitBtn
			splitBtn = GetSplitButton6()
			InitLineGroupsSplitButton(splitBtn, _histogram.Normal.Border.Line)
			SplitButton6 = splitBtn
			splitBtn = GetSplitButton9()
			InitLineGroupsSplitButton(splitBtn, _histogram.MeanLineHort.Border.Line)
			SplitButton9 = splitBtn

			UpdateBinTypeControls()

			' Panel collapse state

			Dim isCollapsed As Boolean = GlobalSettings.PlotWidth = 1
			btn = GetPrimaryButton()
			pnl2 = CurvedPanel
			pnl = TitlePanel
			splitCtl = SplitContainer53
			ChartHelpers.TogglePanelCollapse(isCollapsed, btn, pnl2, pnl, splitCtl)
			SplitContainer53 = splitCtl
			TitlePanel = pnl
			CurvedPanel = pnl2
			SetPrimaryButton(btn)

			Select Case GlobalSettings.PlotWidth
				Case 0
					GetPrimaryButton().Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1.0, True)
				Case Else
					GetPrimaryButton().Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1.0, True)
			End Select

			UpdateAxisControls()

		End Sub

	End Class
End Namespace
