' Sets up and refreshes the bar chart dialog's controls from the Chart settings object. It shows
' or hides panels and options by form type, factor count, plot kind and bar-or-dot mode, and picks
' caption strings. It enables axis-option buttons from the active ticks, grids and reference
' lines, and refills the checked lists for lines, value labels, comments, groups and symbols.
' ApplyFormType sets Chart.NumFactors before UpdateCaptions reads it. The Init helpers attach
' handlers only while _isLoaded is false and then load a value, so calling them again after
' loading updates values without adding duplicate handlers.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
	Inherits System.Windows.Forms.Form

#Region " Resize Dialog "
	''' <summary>
	''' Panel 6 is first aligned with panel 5 so that whichever panel is shown sits in the same
	''' place. Exactly one of the two is then made visible and the heading text is switched. If
	''' BarOrDot matches neither case, visibility and heading stay as they were.
	''' </summary>
	Private Sub UpdateBarOrDotView()
		GetPanelNC6().Left = GetPanelNC5().Left
		Select Case Chart.BarS.BarOrDot
			Case Enums._BarOrDot.Bar
				FirstHeadingUnderline.LabelText = StringTable.ReadString(66896)
				GetPanelNC6().Visible = False
				GetPanelNC5().Visible = True
			Case Enums._BarOrDot.Dot
				FirstHeadingUnderline.LabelText = StringTable.ReadString(9382)
				GetPanelNC5().Visible = False
				GetPanelNC6().Visible = True
		End Select
	End Sub
#End Region

	''' <summary>
	''' Only the two listed form types set NumFactors; any other form type keeps the existing
	''' NumFactors, and the visibility rules below follow from it.
	''' </summary>
	Private Sub ApplyFormType()
		Select Case FormType
			Case Enums._FormType.BarChartFrm1
				Chart.NumFactors = 1
			Case Enums._FormType.BarChartFrm2
				Chart.NumFactors = 2
		End Select

		If Chart.NumFactors = 1 Then
			SecondLabel.Visible = False
			SixthLabel.Visible = False
			GetSecondSpinBox().Visible = False
			OutlineCheckBox.Visible = False
			FifthCheckBox.Visible = False
			FifthButton.Visible = False
			' The space left by the hidden spin box is taken back by shrinking the panel by that
			' box's height plus the value from ImageFactory.Get(10).
			SeventhPanel.Height -= (GetThirdSpinBox().Height + ImageFactory.Get(10))
			GetButtonNC2().Visible = False
			GetSplitButton14().Visible = True
			FirstLabel.Visible = False
			GetThirdSpinBox().Visible = False
			GridPanel.Visible = False
		Else
			SecondLabel.Visible = True
			SixthLabel.Visible = True
			GetSecondSpinBox().Visible = True
			OutlineCheckBox.Visible = True
			FifthCheckBox.Visible = True
			FifthButton.Visible = True
			GetButtonNC2().Visible = True
			GetSplitButton14().Visible = False
			' With two factors, ButtonNC2 replaces the hidden split button 14 and takes its
			' horizontal position.
			GetButtonNC2().Left = GetSplitButton14().Left
			FirstLabel.Visible = True
			GetThirdSpinBox().Visible = True
			GridPanel.Visible = True
			' BarRadio is shown here but is not hidden in the single-factor branch.
			BarRadio.Visible = True
		End If

		' Grouped plots hide these panels and options; nothing in this method makes them visible
		' again for other plot kinds.
		If Chart.PlotType = BarChartRenderer.PlotKind.Grouped Then
			FifthPanel.Visible = False
			SecondPanel.Visible = False
			FirstCheckBox.Visible = False
			FirstButton.Visible = False
			PanelNC2.Visible = False
			PanelNC3.Visible = False
			EighthPanel.Visible = False
		End If

		' This must come after NumFactors is set, because the captions are chosen by factor count.
		UpdateCaptions()
	End Sub

	''' <summary>
	''' The caption fields _textA to _textH are loaded from the string table by plot kind, with
	''' _textE and _textF also chosen by factor count. _textB equals _textA except for Grouped
	''' plots. If PlotType matches no case, the fields keep their previous values and the title is
	''' built from those.
	''' </summary>
	Private Sub UpdateCaptions()
		Select Case Chart.PlotType
			Case BarChartRenderer.PlotKind.Extended
				_textA = StringTable.ReadString(83342)
				_textB = _textA
				_textC = StringTable.ReadString(89653)
				_textD = StringTable.ReadString(89668)
				If Chart.NumFactors = 1 Then
					_textE = StringTable.ReadString(81210)
					_textF = StringTable.ReadString(81333)
				Else
					_textE = StringTable.ReadString(81378)
					_textF = StringTable.ReadString(81576)
				End If
				_textH = StringTable.ReadString(89683)
				_textG = StringTable.ReadString(81754)

			Case BarChartRenderer.PlotKind.Paired, BarChartRenderer.PlotKind.Combined
				_textA = StringTable.ReadString(89746)
				_textB = _textA
				_textC = StringTable.ReadString(89653)
				_textD = StringTable.ReadString(89668)
				If Chart.NumFactors = 1 Then
					_textE = StringTable.ReadString(81897)
					_textF = StringTable.ReadString(82107)
				Else
					_textE = StringTable.ReadString(82160)
					_textF = StringTable.ReadString(82448)
				End If
				_textH = StringTable.ReadString(89683)
				_textG = StringTable.ReadString(89767)

			Case BarChartRenderer.PlotKind.Grouped
				_textA = StringTable.ReadString(89850)
				_textB = StringTable.ReadString(82606)
				_textC = StringTable.ReadString(82631)
				_textD = StringTable.ReadString(82646)
				If Chart.NumFactors = 1 Then
					_textE = StringTable.ReadString(82661)
					_textF = StringTable.ReadString(81333)
				Else
					_textE = StringTable.ReadString(82774)
					_textF = StringTable.ReadString(81576)
				End If
				_textH = StringTable.ReadString(89683)
				_textG = StringTable.ReadString(89899)
		End Select

		' The window title is _textA, then a fixed separator string, then one of two suffixes
		' picked by factor count; the menu item also reuses _textA.
		Me.Text = _textA & StringTable.ReadString(82976) & If(Chart.NumFactors = 1, StringTable.ReadString(83042), StringTable.ReadString(82997))
		FifthMenuItem.Text = _textA & StringTable.ReadString(83085)
	End Sub

	''' <summary>
	''' Each flag becomes 1 when any element of its axis pair is active. Minor flags come from minor
	''' ticks or grids, and major flags from major ticks, grids or reference lines. Axis(1).Ref
	''' counts only when Active equals 1. For example, if only Axis(0).GridMinor is active and
	''' Axis(1).Scale is 1, ButtonControl38 is enabled and ButtonControl52 is disabled.
	''' </summary>
	Private Sub UpdateAxisControls()
		_majorFlagsAxis2And3 = 0
		_minorFlagsAxis2And3 = 0
		_majorFlagsAxis0And1 = 0
		_minorFlagsAxis0And1 = 0
		If Chart.Axis(2).TickMinor.Active <> 0s Then _minorFlagsAxis2And3 = 1
		If Chart.Axis(3).TickMinor.Active <> 0s Then _minorFlagsAxis2And3 = 1
		If Chart.Axis(2).GridMinor.Active <> 0s Then _minorFlagsAxis2And3 = 1
		If Chart.Axis(3).GridMinor.Active <> 0s Then _minorFlagsAxis2And3 = 1
		If Chart.Axis(0).TickMinor.Active <> 0s Then _minorFlagsAxis0And1 = 1
		If Chart.Axis(1).TickMinor.Active <> 0s Then _minorFlagsAxis0And1 = 1
		If Chart.Axis(0).GridMinor.Active <> 0s Then _minorFlagsAxis0And1 = 1
		If Chart.Axis(1).GridMinor.Active <> 0s Then _minorFlagsAxis0And1 = 1
		If Chart.Axis(2).TickMajor.Active <> 0s Then _majorFlagsAxis2And3 = 1
		If Chart.Axis(2).GridMajor.Active <> 0s Then _majorFlagsAxis2And3 = 1
		If Chart.Axis(2).Ref.Active <> 0s Then _majorFlagsAxis2And3 = 1
		If Chart.Axis(3).TickMajor.Active <> 0s Then _majorFlagsAxis2And3 = 1
		If Chart.Axis(3).GridMajor.Active <> 0s Then _majorFlagsAxis2And3 = 1
		If Chart.Axis(3).Ref.Active <> 0s Then _majorFlagsAxis2And3 = 1
		If Chart.Axis(0).TickMajor.Active <> 0s Then _majorFlagsAxis0And1 = 1
		If Chart.Axis(0).GridMajor.Active <> 0s Then _majorFlagsAxis0And1 = 1
		If Chart.Axis(0).Ref.Active <> 0s Then _majorFlagsAxis0And1 = 1
		If Chart.Axis(1).TickMajor.Active <> 0s Then _majorFlagsAxis0And1 = 1
		If Chart.Axis(1).GridMajor.Active <> 0s Then _majorFlagsAxis0And1 = 1
		If Chart.Axis(1).Ref.Active = 1s Then _majorFlagsAxis0And1 = 1
		' A Scale of 2 on axis 1 clears both flags for axes 0 and 1, and a Scale of 2 on axis 2
		' clears those for axes 2 and 3. Only the axis 0 and 1 flags drive buttons here.
		Select Case Chart.Axis(1).Scale
			Case 1
			Case 2
				_majorFlagsAxis0And1 = 0
				_minorFlagsAxis0And1 = 0
		End Select

		Select Case Chart.Axis(2).Scale
			Case 1
			Case 2
				_majorFlagsAxis2And3 = 0
				_minorFlagsAxis2And3 = 0
		End Select

		If _majorFlagsAxis0And1 = 0 Then
			ButtonControl52.Enabled = False
		Else
			ButtonControl52.Enabled = True
		End If

		If _minorFlagsAxis0And1 = 0 Then
			ButtonControl38.Enabled = False
		Else
			ButtonControl38.Enabled = True
		End If
	End Sub

	''' <summary>
	''' Row r shows line r + 1 and is checked when that line is active. d is the zero-based row to
	''' select.
	''' </summary>
	Private Sub FillLineList(d As Integer)
		GetCheckedListBox098().Items.Clear()
		Dim ii As Integer
		Dim incrOn As Boolean
		ii = 1
		For i As Integer = ii To Chart.NumLines
			incrOn = Chart.Line(i).Active <> 0s
			Dim BCT = GetCheckedListBox098().Items.Add(StringTable.ReadString(62018) & i.ToString, incrOn)
		Next i

		' _flagB is true only while the selection is being set from code.
		_flagB = True
		GetCheckedListBox098().SelectedIndex = d
		_flagB = False
	End Sub

	Private Sub FillVLabelList(d As Integer)
		GetCheckedListBox092().Items.Clear()
		Dim legStr As String
		Dim i As Integer = 0
		Dim legOn As Boolean
		ReDim Preserve _vLabIndexes(Chart.Legend.NumVLab)
		For ii As Integer = 1 To Chart.NumLines
			If Chart.Line(ii).Active = 1s Then
				i += 1
				_vLabIndexes(i) = ii
				If Chart.Legend.ValueLabels2(ii).Show = 0s Then
					legOn = False
				Else
					legOn = True
				End If
				Dim BCT = GetCheckedListBox092().Items.Add(StringTable.ReadString(62018) & ii.ToString, legOn)
			End If
		Next ii
		' These extra entries show their RefLineLabel text instead of a numbered caption.
		For jj As Integer = Chart.NumLines + 1 To Chart.Legend.NumVLab
			i += 1
			_vLabIndexes(i) = jj
			If Chart.Legend.ValueLabels2(jj).Show = 0s Then
				legOn = False
			Else
				legOn = True
			End If
			legStr = Chart.Legend.ValueLabels2(jj).RefLineLabel

			Dim BCT = GetCheckedListBox092().Items.Add(legStr, legOn)
		Next jj
		If i > 0 Then
			GetCheckedListBox092().SelectedIndex = 0
		End If
	End Sub

	Private Sub FillCommentList(d As Integer)
		GetCheckedListBox102().Items.Clear()
		Dim BCom As Boolean
		For ii As Integer = 1 To Chart.Labs.NumComments
			BCom = Chart.Labs.Comments(ii).Active <> 0s
			Dim BCT = GetCheckedListBox102().Items.Add(Chart.Labs.Comments(ii).Text, BCom)
		Next ii
		' Before selection, d is passed through SpecialFunctions.CountCombinations with
		' NumComments - 1, and the result must be a valid row index.
		d = SpecialFunctions.CountCombinations(d, Chart.Labs.NumComments - 1)
		GetCheckedListBox102().SelectedIndex = d
	End Sub

	''' <summary>
	''' Rows follow Chart.Legend.GroupOrder, not group number, and the caption prefix depends on
	''' factor count. A row is checked unless that group's label has Show = 0, and selection is
	''' skipped when there are no group labels.
	''' </summary>
	Private Sub FillGroupList(d As Integer)
		GetCheckedListBox094().Items.Clear()
		Dim fillStr As String
		If Chart.NumFactors = 1 Then
			fillStr = StringTable.ReadString(62041)
		Else
			fillStr = StringTable.ReadString(83098)
		End If

		Dim groupLab As Boolean
		Dim combo As String
		For jj As Integer = 1 To Chart.Legend.NumGLab
			combo = fillStr & Chart.Legend.GroupOrder(jj).ToString
			groupLab = True
			If Chart.Legend.GroupLabels(Chart.Legend.GroupOrder(jj)).Show = 0s Then
				groupLab = False
			End If
			Dim BCT = GetCheckedListBox094().Items.Add(combo, groupLab)
		Next jj
		If Chart.Legend.NumGLab > 0 Then
			GetCheckedListBox094().SelectedIndex = d
		End If
	End Sub

	Private Sub FillExtraSymbolList(d As Integer)
		GetCheckedListBox100().Items.Clear()
		Dim Extra1 As Boolean
		For m As Integer = 1 To Chart.ExtraSymbols.NumGroups
			Extra1 = Chart.ExtraSymbols.Ref(m).Active <> 0s
			Dim BCT = GetCheckedListBox100().Items.Add(StringTable.ReadString(62054) & m.ToString, Extra1)
		Next m
		' The row selected is SpecialFunctions.Add(d - 1, 0), so the result must fall within the
		' list's rows.
		Dim y = SpecialFunctions.Add(d - 1, 0)
		GetCheckedListBox100().SelectedIndex = y
	End Sub

	''' <summary>
	''' Only active references get rows, and _indexMapC(row + 1) holds the reference number. The row
	''' whose reference equals d is selected. Example: with references 1 to 4 and reference 2
	''' inactive, the map is 1, 3, 4, so d = 3 selects row 1.
	''' </summary>
	Private Sub FillSymbolList(d As Integer)
		Dim extraRefOn As Boolean
		Dim symbCount As Integer = 0
		GetCheckedListControl28().Items.Clear()
		ReDim Preserve _indexMapC(Chart.ExtraSymbols.NumRefs)
		For jj As Integer = 1 To Chart.ExtraSymbols.NumRefs
			If Chart.ExtraSymbols.Ref(jj).Active <> 0s Then
				symbCount += 1
				_indexMapC(symbCount) = jj
				If Chart.Legend.SymbolLabels(jj).Show = 0s Then
					extraRefOn = False
				Else
					extraRefOn = True
				End If
				Dim BCT = GetCheckedListControl28().Items.Add(StringTable.ReadString(62054) & jj.ToString, extraRefOn)
			End If
		Next jj

		If symbCount > 0 Then
			_flagA = True
			Dim ii = 0
			For jj As Integer = 1 To symbCount
				If _indexMapC(jj) = d Then
					GetCheckedListControl28().SelectedIndex = jj - 1
					ii = 1
					Exit For
				End If
			Next jj
			' If d matches no listed reference, the first row is selected instead, and any
			' exception from that is ignored.
			If ii = 0 Then
				Try
					GetCheckedListControl28().SelectedIndex = 0
				Catch
				End Try
			End If
			_flagA = False
		End If
	End Sub

	''' <summary>
	''' On first load, the handler is attached and the items are filled from the delimited string s.
	''' The index d is set on every call, and once the handler is attached this raises the layout
	''' handler.
	''' </summary>
	Private Sub InitComboBox(ByRef c As RenlevoControls.ComboBoxNC, s As String, d As Integer)
		If Not _isLoaded Then
			AddHandler c.SelectedIndexChanged, AddressOf HandleLayoutChanged
			ChartHelpers.FillComboFromDelimited(c, s)
		End If

		c.SelectedIndex = d
	End Sub

	Private Sub InitSpinBox(ByRef sp As RenlevoControls.SpinBoxNC, i As Integer)
		If Not _isLoaded Then AddHandler sp.ValueChanged, AddressOf SpinBoxValueChanged
		sp.Value = i
	End Sub

	Private Sub InitButton(ByRef b As Button)
		If Not _isLoaded Then AddHandler b.Click, AddressOf OnSettingButtonClick
	End Sub

	''' <summary>
	''' Three handlers are attached on first load only, and the button's color image is redrawn from
	''' index on every call.
	''' </summary>
	Private Sub InitSplitButton(ByRef Fill As RenlevoControls.SplitButton, ByRef index As Integer)
		If Not _isLoaded Then
			AddHandler Fill.ButtonClicked, AddressOf OnSplitButtonIndexChanged
			AddHandler Fill.CustomButtonClicked, AddressOf OnSplitButtonRefreshed
			AddHandler Fill.GetWindowReady, AddressOf OnSplitButtonSelected
		End If

		PlotRenderer3.RenderColorButton(0, Fill, index)
	End Sub

	''' <summary>
	''' The same pattern as InitSplitButton, but the fill picker handlers are used and the image is
	''' drawn from the fill structure.
	''' </summary>
	Private Sub InitFillSplitButton(ByRef fill As RenlevoControls.SplitButton, ByRef fillst As LegendStructures.FillStructure)
		If Not _isLoaded Then
			AddHandler fill.ButtonClicked, AddressOf OnPatternSelected
			AddHandler fill.CustomButtonClicked, AddressOf OnFillColorOpening
			AddHandler fill.GetWindowReady, AddressOf ShowFillPicker
		End If
		PlotRenderer3.UpdateSplitButtonImage(1, 0, fill, fillst)
	End Sub

	''' <summary>
	''' A nonzero value checks the box and enables ctrl, and zero does the opposite. Changing
	''' Checked after the handler is attached raises OnChartOptionCheckChanged.
	''' </summary>
	Private Sub InitCheckBoxEnable(ByRef chkS As System.Windows.Forms.CheckBox, ByRef ctrl As Control, ByRef value As Integer)
		If Not _isLoaded Then AddHandler chkS.CheckedChanged, AddressOf OnChartOptionCheckChanged
		If value = 0 Then
			ctrl.Enabled = False
			chkS.Checked = False
		Else
			ctrl.Enabled = True
			chkS.Checked = True
		End If
	End Sub

	''' <summary>
	''' This is the inverse of InitCheckBoxEnable: a checked box disables ctrl, and an unchecked box
	''' enables it.
	''' </summary>
	Private Sub InitCheckBoxDisable(ByRef chkS As System.Windows.Forms.CheckBox, ByRef ctrl As Control, ByRef value As Integer)
		If Not _isLoaded Then AddHandler chkS.CheckedChanged, AddressOf OnChartOptionCheckChanged
		If value = 0 Then
			ctrl.Enabled = True
			chkS.Checked = False
		Else
			ctrl.Enabled = False
			chkS.Checked = True
		End If
	End Sub

End Class
End Namespace
