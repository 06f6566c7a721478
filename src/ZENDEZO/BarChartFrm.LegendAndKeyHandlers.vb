' Rebuilds the chart legend's value labels and runs the form's options area, where orange selector
' buttons pick which panel is enabled and in front. InitializeButtonTexts reads the tab pages'
' labels, so it must run before ReparentTabControls moves those pages' controls into
' FooterBorderPanel. Buttons and panels are paired by the integer that
' SeriesModule.ParseIntegerField takes from their names. SelectOrangeButton reads
' _selectedTabButton without a null check, so that field must be set before it first runs; mouse
' clicks, the Up/Down keys and the initial selection all go through it.
Imports RENLEVO1
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
	Inherits Form

#Region " Screen Objects "
#Region " --------------------------------- VARIABLES -------------------------------- "


#End Region

#Region " ------------------------------ INITIALIZERS ----------------------------- "



#End Region

#Region " ------------------------------ ADJUSTERS --------------------------------- "

#End Region

#Region " ----------------------------- ERROR MESSAGES ----------------------------- "

#End Region

#Region " ------------------------------- OVERRIDES -------------------------------- "


#End Region

#End Region

#Region " CONTROL ROUTINES "
#Region " ------------------------- FORM AND CONTROL ROUTINES -------------------- "

	''' <summary>
	''' Keeps entries 0..Chart.NumLines as they are and rebuilds the extra-line entries after them.
	''' Each extra line reuses an old entry whose RefLineLabel matches its label, or gets default
	''' settings. Example: NumLines=3, old NumVLab=5 with RefLineLabels "B","C" at 4 and 5, and
	''' extra labels "A","B": index 4 gets defaults for "A" and index 5 is cloned from old index 4.
	''' </summary>
	Private Sub RebuildLegend()
		Dim Ndx1, Ndx2, NewNdx, OldNdx As Integer
		Dim OldNumVLab As Integer = Chart.Legend.NumVLab
		Dim OldLabels() As LegendStructures.LegendGroupType
		' Copies are cloned before the ReDim below discards the current array; the copy loop
		' assumes the old array holds at least NumLines+1 entries.
		ReDim OldLabels(OldNumVLab) 'to store data
		For Ndx0 As Integer = 0 To Chart.Legend.NumVLab
			OldLabels(Ndx0) = CType((Chart.Legend.ValueLabels2(Ndx0)).Clone(), LegendStructures.LegendGroupType)
		Next Ndx0
		Chart.Legend.NumVLab = Chart.NumLines + Chart.NumExtraLines
		ReDim Chart.Legend.ValueLabels2(Chart.Legend.NumVLab)
		For Ndx1 = 0 To Chart.NumLines
			Chart.Legend.ValueLabels2(Ndx1) = CType((OldLabels(Ndx1)).Clone(), LegendStructures.LegendGroupType)
		Next
		Ndx1 = Chart.NumLines
		For Ndx2 = 1 To Chart.NumExtraLines
			Dim NewLabel As String = Chart.ExtraLines(Ndx2).Label
			' Zero means no match, because the search starts above NumLines. With duplicate
			' matches the last one wins, since the loop does not exit early.
			NewNdx = 0 'Assume this label is different from the old labels
			For OldNdx = Chart.NumLines + 1 To OldNumVLab
				If NewLabel = OldLabels(OldNdx).RefLineLabel Then
					NewNdx = OldNdx
				End If
			Next OldNdx
			Ndx1 = Ndx1 + 1
			If NewNdx > 0 Then
				Chart.Legend.ValueLabels2(Ndx1) = CType((OldLabels(NewNdx)).Clone(), LegendStructures.LegendGroupType)
			Else
				With Chart.Legend.ValueLabels2(Ndx1)
					.TxT.SetText(1, NewLabel)
					.TxT.ApplyLayoutPreset(1)
					.Title.SetText(1, StringTable.ReadString(50523))
					.Title.ApplyLayoutPreset(1)
					.CustomFont = 0
					.CustomFont = 0
					.CustomLabel = 0
					.CustomLayout = 0
					.Length = 20
					.Show = 0
					.Width = 1
					.RefLineLabel = NewLabel
				End With
			End If
		Next Ndx2
		' Passes one less than the new upper index of ValueLabels2.
		FillVLabelList(Chart.Legend.NumVLab - 1)
	End Sub

	''' <summary>
	''' Moves every tab page's controls into FooterBorderPanel and wires the orange buttons. It then
	''' selects ButtonOrange1 to show its panel.
	''' </summary>
	Private Sub ReparentTabControls()
		Dim PanelCtl As Control
		Dim OldTab As TabPage

		For Each OldTab In ReportTabs.TabPages
			' The controls are copied into an ArrayList first, because adding a control to
			' FooterBorderPanel removes it from OldTab.Controls during the loop.
			For Each PanelCtl In New System.Collections.ArrayList(OldTab.Controls)
				FooterBorderPanel.Controls.Add(PanelCtl)
			Next
		Next OldTab
		For Each tempctl As Control In ContentPanel.Controls
			If TypeOf (tempctl) Is ButtonOrange Then
				' Counts the orange buttons while attaching the selection handler to each.
				_selectedTabIndex += 1
				AddHandler tempctl.MouseDown, AddressOf SelectOrangeButton
			End If
		Next
		ButtonOrange1.Text = _textB
		SelectOrangeButton(ButtonOrange1, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
	End Sub

	''' <summary>
	''' Fills two 12-slot text arrays whose slot 0 is unused. Each slot is indexed by the number in
	''' a control's name, so every Button in ContentPanel and every PanelLabelTop on a tab page must
	''' carry a number from 0 to 11.
	''' </summary>
	Private Sub InitializeButtonTexts()

		Dim TabPt As TabPage
		_loadedPageIndex = 11
		ReDim _savedSymbolNames(_loadedPageIndex)
		_savedSymbolNames(01) = _textA
		_savedSymbolNames(02) = StringTable.ReadString(26614)
		_savedSymbolNames(03) = StringTable.ReadString(16507)
		_savedSymbolNames(04) = StringTable.ReadString(24508)
		_savedSymbolNames(05) = StringTable.ReadString(71307)
		_savedSymbolNames(06) = StringTable.ReadString(72802)
		_savedSymbolNames(07) = StringTable.ReadString(6839)
		_savedSymbolNames(08) = StringTable.ReadString(40772)
		_savedSymbolNames(09) = StringTable.ReadString(64214)
		_savedSymbolNames(10) = StringTable.ReadString(83294)
		_savedSymbolNames(11) = StringTable.ReadString(64243)

		ReDim _savedLabelNames(_loadedPageIndex)
		_savedLabelNames(01) = _textA
		_savedLabelNames(02) = StringTable.ReadString(26614)
		_savedLabelNames(03) = StringTable.ReadString(16507)
		_savedLabelNames(04) = StringTable.ReadString(24508)
		_savedLabelNames(05) = StringTable.ReadString(71307)
		_savedLabelNames(06) = StringTable.ReadString(72802)
		_savedLabelNames(07) = StringTable.ReadString(6839)
		_savedLabelNames(08) = StringTable.ReadString(64402)
		_savedLabelNames(09) = StringTable.ReadString(64516)
		_savedLabelNames(10) = StringTable.ReadString(64310)
		_savedLabelNames(11) = StringTable.ReadString(64581)

		Dim ButtonObject As Control
		For Each ButtonObject In ContentPanel.Controls
			If TypeOf (ButtonObject) Is Button Then
				Dim Ndx As Integer = SeriesModule.ParseIntegerField(ButtonObject.Name)
				ButtonObject.Text = _savedSymbolNames(Ndx)
			End If
		Next

		Dim BodyCtl As Control
		For Each TabPt In ReportTabs.TabPages
			For Each BodyCtl In TabPt.Controls
				If TypeOf (BodyCtl) Is PanelLabelTop Then
					Dim Ndx As Integer = SeriesModule.ParseIntegerField(BodyCtl.Name)
					CType(BodyCtl, PanelLabelTop).LabelText = _savedLabelNames(Ndx)
				End If
			Next
		Next
	End Sub

	''' <summary>
	''' Keeps the fourth page (index 3) in _itemCollection, keyed by TabPage34's name, before taking
	''' it off TabControl1.
	''' </summary>
	Private Sub HideFourthTab()

		_currentTabPage = TabControl1.TabPages(3)
		_itemCollection.Add(_currentTabPage, TabPage34.Name)
		TabControl1.Controls.Remove(_currentTabPage)

	End Sub

#Region " ----------------------- Code to Select Different Regions ----------------------- "

	''' <summary>
	''' Only left clicks on a button other than the current one take effect. TabStop moves with the
	''' selection, so Tab reaches only the selected orange button.
	''' </summary>
	Private Sub SelectOrangeButton(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		If e.Button = MouseButtons.Left Then
			Dim ButtonObject As ButtonOrange = CType(sender, ButtonOrange)
			If ButtonObject IsNot _selectedTabButton Then
				_selectedTabButton.IsSelected = False
				_selectedTabButton.TabStop = False
				ButtonObject.TabStop = True
				ButtonObject.IsSelected = True
				_selectedTabButton = ButtonObject
				Dim SelectionNdx As Integer
				SelectionNdx = SeriesModule.ParseIntegerField(_selectedTabButton.Name)
				Dim PanelCtl As Control
				' The first panel whose name number matches the button's is enabled and raised.
				' The second pass then disables every panel with a different number.
				For Each PanelCtl In FooterBorderPanel.Controls
					Dim PtrVar As Integer = SeriesModule.ParseIntegerField(PanelCtl.Name)
					If SelectionNdx = PtrVar Then
						PanelCtl.Enabled = True
						PanelCtl.BringToFront()
						Exit For
					End If
				Next PanelCtl
				For Each PanelCtl In FooterBorderPanel.Controls
					Dim PtrVar As Integer = SeriesModule.ParseIntegerField(PanelCtl.Name)
					If SelectionNdx <> PtrVar Then
						PanelCtl.Enabled = False
					End If
				Next PanelCtl
			End If
		End If
	End Sub


#End Region

#End Region

#Region " ------------------------------- SPECIAL ROUTINES --------------------------------- "
	''' <summary>
	''' Up and Down are handled only while the selected orange button has focus. They move to a
	''' visible orange button in the band FifthHeadingLine.Height high just above or below it.
	''' Example: Top=100 and a height of 30 accept a button whose Bottom is between 70 and 100.
	''' </summary>
	Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
		Dim retVal As Boolean = False
		If keyData = Keys.Up Or keyData = Keys.Down Then
			If _selectedTabButton.Focused Then
				Select Case keyData

					Case Keys.Up

						For Each PanelCtl As Control In ContentPanel.Controls
							If PanelCtl IsNot _selectedTabButton And PanelCtl.Visible = True Then
								If TypeOf (PanelCtl) Is ButtonOrange Then
									If PanelCtl.Bottom <= _selectedTabButton.Top And PanelCtl.Bottom >= (_selectedTabButton.Top - FifthHeadingLine.Height) Then
										SelectOrangeButton(PanelCtl, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
										Dim FocusFlag As Boolean = PanelCtl.Focus()
										Exit For
									End If
								End If
							End If
						Next

					Case Keys.Down
						For Each PanelCtl As Control In ContentPanel.Controls
							If PanelCtl IsNot _selectedTabButton And PanelCtl.Visible = True Then
								If TypeOf (PanelCtl) Is ButtonOrange Then
									If PanelCtl.Top >= _selectedTabButton.Bottom And PanelCtl.Top <= (_selectedTabButton.Bottom + FifthHeadingLine.Height) Then
										SelectOrangeButton(PanelCtl, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
										Dim FocusFlag As Boolean = PanelCtl.Focus()
										Exit For
									End If
								End If
							End If
						Next

				End Select
				' The arrow key counts as handled even when no neighbour is found, so the base
				' class never sees it.
				retVal = True
			End If
		ElseIf keyData = Keys.Tab And GetSaveButton().Focused Then
			If GlobalSettings.PlotWidth = 0 Then
				Dim FocusFlag As Boolean = PrintButton.Focus()
				retVal = True
			End If

		End If
		If Not retVal Then
			retVal = MyBase.ProcessCmdKey(msg, keyData)
		End If
		Return retVal
	End Function


	''' <summary>
	''' Hover styling for the save button is applied on enter and removed on leave, and the styled
	''' button is written back through SetSaveButton2.
	''' </summary>
	Private Sub HandleEnableClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.MouseEnter
		Dim SaveBtn As Button = GetSaveButton()
		ChartHelpers.ApplyToggleButtonStyle(True, SaveBtn)
		SetSaveButton2(CType(SaveBtn, ButtonNC))
	End Sub
	Private Sub HandleDisableClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.MouseLeave
		Dim SaveBtn As Button = GetSaveButton()
		ChartHelpers.ApplyToggleButtonStyle(False, SaveBtn)
		SetSaveButton2(CType(SaveBtn, ButtonNC))
	End Sub

	''' <summary>
	''' The locals go to TogglePanelCollapse and are then assigned back, so the form's fields hold
	''' whatever the locals refer to after the call. The unlocked flag is true only when PlotWidth
	''' is 0.
	''' </summary>
	Private Sub HandlePanelMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SaveButton.MouseDown
		If e.Button = MouseButtons.Left Then
			Dim IsUnlocked As Boolean = (GlobalSettings.PlotWidth = 0)
			Dim SaveBtn As Button = GetSaveButton()
			Dim RoundedPnl As Panel = RoundedPanel
			Dim OptionsPnl As Panel = OptionsPanel
			Dim Splitter As SplitContainer = MainSplitter
			ChartHelpers.TogglePanelCollapse(IsUnlocked, SaveBtn, RoundedPnl, OptionsPnl, Splitter)
			MainSplitter = Splitter
			OptionsPanel = CType(OptionsPnl, PanelNC)
			RoundedPanel = CType(RoundedPnl, PanelCurvedNC)
			SetSaveButton2(CType(SaveBtn, ButtonNC))
		End If
	End Sub
	''' <summary>
	''' Space and Enter act like a left click on the save button.
	''' </summary>
	Private Sub HandleSelectKeyDown(sender As Object, e As KeyEventArgs) Handles SaveButton.KeyDown
		If e.KeyData = Keys.Space Or e.KeyData = Keys.Enter Then
			HandlePanelMouseDown(sender, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
		End If
	End Sub
	''' <summary>
	''' The first click changes PlotHeight from 0 to 1; later clicks show MetaDisplayFrm. Either way
	''' the current PlotHeight is logged and a redraw starts.
	''' </summary>
	Private Sub HandleNextClick(sender As Object, e As EventArgs) Handles Btn_Detach.Click
		If GlobalSettings.PlotHeight = 0 Then
			GlobalSettings.PlotHeight = 1
		Else
			ChartHelpers.ShowAndRestoreForm(My.Forms.MetaDisplayFrm)
		End If
		ImageFactory.AddUserLog(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
		StartRedraw()
	End Sub

	''' <summary>
	''' Has no Handles clause, so it runs only where attached with AddHandler; it forwards to
	''' PrintButton's click.
	''' </summary>
	Private Sub HandleProxyClick(sender As Object, e As EventArgs)
		PrintButton.PerformClick()
	End Sub
	'----------------------------------------------------


	Private Sub HandleCheckBoxChanged(sender As Object, e As EventArgs) Handles ShowLegendCheckBox2.CheckedChanged
		' CheckedChanged events raised while _isLoaded is False are ignored.
		If _isLoaded Then
			Dim IsChecked As Boolean = ShowLegendCheckBox2.Checked
			Dim LogoPicture As PictureBox = LogoPictureBox
			ChartHelpers.ApplyPictureDisplayMode(IsChecked, LogoPicture, 0)
			LogoPictureBox = CType(LogoPicture, PictureBoxNC)
		End If
	End Sub

	Private Sub HandleHelpClick(sender As System.Object, e As System.EventArgs) Handles SaveButton2.Click
		ResourceParser.LoadTextEntries()
	End Sub

	Private Sub HandleGraphicsTypeChanged(sender As Object, e As EventArgs) Handles ShowLegendCheckBox.CheckedChanged

		' Graphics init types 0 and 1 set the printing flag, and type 2 sets the saved flag. Any
		' other type leaves both flags unchanged.
		Select Case BoxPlot.SPL.GraphicsInitType
			Case 0, 1
				GlobalSettings.IsPrinting = ShowLegendCheckBox.Checked

			Case 2
				GlobalSettings.IsSaved = ShowLegendCheckBox.Checked

		End Select
	End Sub

#End Region

#End Region

End Class
End Namespace
