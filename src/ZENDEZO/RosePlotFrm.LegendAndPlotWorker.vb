' Sets the rose plot form's localized captions, its tab-like page switching, its legend lists and
' its background rendering. Controls are matched by the integer that
' SeriesModule.ParseIntegerField takes from their names: a button with number n gets caption n and
' shows the page control with the same number, and label panels get their text the same way. Plot
' requests go through StartPlotWorker, which either starts PlotWorker or, while a run is busy,
' records one pending request that PlotCompleted replays after loading the rendered image.
' ApplyLabelTexts must run before InitializeButtons, because InitializeButtons moves every control
' out of the tab pages.
Imports System.ComponentModel
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
	Inherits System.Windows.Forms.Form

	Private Sub ApplyLabelTexts()
		'Put language dependent text here

		_entryCount = 16
		' Both arrays run from 0 to 16 and index 0 is never filled, so a control whose name parses
		' to 0 gets Nothing, and a number above 16 throws IndexOutOfRangeException.
		ReDim _buttonTexts(_entryCount)
		_buttonTexts(1) = StringTable.ReadString(16507)
		_buttonTexts(2) = StringTable.ReadString(40126)
		_buttonTexts(3) = StringTable.ReadString(6839)
		_buttonTexts(4) = StringTable.ReadString(9382)
		_buttonTexts(5) = StringTable.ReadString(24508)
		_buttonTexts(6) = StringTable.ReadString(331339)
		_buttonTexts(7) = StringTable.ReadString(64153)
		_buttonTexts(8) = StringTable.ReadString(64166)
		_buttonTexts(9) = StringTable.ReadString(201753)
		_buttonTexts(10) = StringTable.ReadString(40772)
		_buttonTexts(11) = StringTable.ReadString(338896)
		_buttonTexts(12) = StringTable.ReadString(64214)
		_buttonTexts(13) = StringTable.ReadString(39563)
		_buttonTexts(14) = StringTable.ReadString(64268)
		_buttonTexts(15) = StringTable.ReadString(64243)
		_buttonTexts(16) = StringTable.ReadString(64268)

		ReDim _labelTexts2(_entryCount)
		_labelTexts2(1) = StringTable.ReadString(16507)
		_labelTexts2(2) = StringTable.ReadString(40126)
		_labelTexts2(3) = StringTable.ReadString(6839)
		_labelTexts2(4) = StringTable.ReadString(331310)
		_labelTexts2(5) = StringTable.ReadString(24508)
		_labelTexts2(6) = StringTable.ReadString(331339)
		_labelTexts2(7) = StringTable.ReadString(64310)
		_labelTexts2(8) = StringTable.ReadString(64373)
		_labelTexts2(9) = StringTable.ReadString(201753)
		_labelTexts2(10) = StringTable.ReadString(64402)
		_labelTexts2(11) = StringTable.ReadString(338923)
		_labelTexts2(12) = StringTable.ReadString(64516)
		_labelTexts2(13) = StringTable.ReadString(39563)
		_labelTexts2(14) = StringTable.ReadString(64268)
		_labelTexts2(15) = StringTable.ReadString(64581)
		_labelTexts2(16) = StringTable.ReadString(64268)

		Dim I As Integer
		Dim J As Integer
		' Each button's caption is chosen by the number in its name, not by its position in the
		' panel.
		For Each Ctrl As Control In GetNcPanel().Controls
			If TypeOf (Ctrl) Is Button Then
				J = SeriesModule.ParseIntegerField(Ctrl.Name)
				Ctrl.Text = _buttonTexts(J)
			End If
		Next Ctrl

		'------------------------------------------------------------------------------------
		For Each Page As TabPage In MainTabControl.TabPages
			' Labels are only found while they are still children of the tab pages, which
			' InitializeButtons later empties.
			For Each Ctrl As Control In Page.Controls
				If TypeOf Ctrl Is PanelLabelTop Then
					I = SeriesModule.ParseIntegerField(Ctrl.Name)
					CType(Ctrl, PanelLabelTop).LabelText = _labelTexts2(I)
				End If
			Next Ctrl
		Next Page

		'------------------------------------------------------------------------------------------

	End Sub

#Region "World"

	Private Sub PlotDoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles PlotWorker.DoWork
		'Thread: Does all the actual Graphics Loading in the background...'

		Dim Ex As LegendStructures.RosePlotInType
		Dim Spl As LegendStructures.RosePlotType
		' Argument slot 0 holds the plot settings and slot 1 holds the input, matching the array
		' StartPlotWorker passes, so the renderer is given clones rather than the objects the form
		' keeps editing.
		Spl = CType(CType(e.Argument(0), LegendStructures.RosePlotType).Clone(), LegendStructures.RosePlotType)
		Ex = CType(CType(e.Argument(1), LegendStructures.RosePlotInType).Clone(), LegendStructures.RosePlotInType)

		Dim Worker As BackgroundWorker = PlotWorker
		RosePlotRenderer.BuildRosePlot(Ex, Spl, Worker)
		PlotWorker = Worker

	End Sub

	Private Sub PlotCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles PlotWorker.RunWorkerCompleted
		'Thread: Update Form when Graphics changed in the back ground...'
		'This runs on the FORM's thread and therefore can modify the forms objects...  

		If e.Cancelled = True Then
		Else
			' The image is only loaded while handlers are active and the window is not minimized,
			' but the completed run is counted in _counterM either way.
			If _handlersActive = True Then
				If Me.WindowState <> FormWindowState.Minimized Then
					Dim Picture As PictureBox = PlotPictureBox
					ChartHelpers.LoadImageFile(Input.SPL.MetaFileName, Picture)
					PlotPictureBox = CType(Picture, PictureBoxNC)
				End If
			End If
			_counterM += 1
		End If

		'-----------------------------------------------------------------------------------------------
		_counterQ = 0
		' _counterQ is cleared first so that StartPlotWorker sees no run in progress; otherwise a
		' pending request would only set _counterR again and never restart.
		If _counterR = 1 Then
			StartPlotWorker()
		End If
		If _isInitialized = True Then
			' Once initialized, any metafiles left under the input's metafile name are deleted
			' after each completed or cancelled run.
			If PathHelper.NMetaFiles(Input.SPL.MetaFileName) <> 0 Then
				PathHelper.KillMetafiles(Input.SPL.MetaFileName)
			End If
		End If
		'------------------------------------------------------------------------------------------------
	End Sub

#End Region

	Private Sub ToggleComboVisibility(ByRef Selector As ComboBox, ByRef FirstCombo As ComboBox, ByRef SecondCombo As ComboBox, ByRef Mode As Integer)
		Dim Selected As Integer = Selector.SelectedIndex
		' Only index 0 selects mode 0; every other index, including -1 when nothing is selected,
		' selects mode 1 and shows the second combo. The mode is written back to the caller
		' through ByRef.
		If Selected = 0 Then
			Mode = 0
			FirstCombo.Visible = True
			SecondCombo.Visible = False
		Else
			Mode = 1
			FirstCombo.Visible = False
			SecondCombo.Visible = True
		End If
	End Sub

	Private Sub ToggleComboEnabled(ByRef Selector As ComboBox, ByRef Target As ComboBox, ByRef Mode As Integer)
		Dim Selected As Integer = Selector.SelectedIndex
		' Index 0 disables the target and sets mode 0; any other index, including -1, enables it
		' and sets mode 1.
		If Selected = 0 Then
			Mode = 0
			Target.Enabled = False
		Else
			Mode = 1
			Target.Enabled = True
		End If
	End Sub

	Private Sub HandleModeChanged(ByVal Selected As Integer)
		Select Case Selected
			Case 0
			Case 1
		End Select

		' UpdateGridFlags runs whatever value Selected has.
		UpdateGridFlags()
	End Sub

	Private Sub FillListBox(ByVal SelectedItem As Integer)
		GetListBox1().Items.Clear()
		Dim Order() As Integer
		Dim Count As Integer
		Dim Names() As String
		RosePlotRenderer.LoadCompassNames(Names)
		RosePlotRenderer.BuildOrderIndex(Count, Order)
		' The loop includes Count, so it adds Count + 1 entries. Each entry goes through two
		' lookups: _rosePlot.Order picks a slot in Order, and that slot picks the compass name.
		For J As Integer = 0 To Count
			GetListBox1().Items.Add(Names(Order(_rosePlot.Order(J))))
		Next J
		' SelectedItem must lie between -1 and Count, or ListBox throws
		' ArgumentOutOfRangeException.
		GetListBox1().SelectedIndex = SelectedItem
	End Sub

	Private Sub OnSelectionIgnored(ByVal Level As Integer)
	End Sub

	Private Sub DisableSecondaryControl()
		PanelNC5.Enabled = False
	End Sub

	Private Sub UpdateLegendSymbols()
		Dim SubGraph As Integer
		' No selection gives -1 + 1 = 0, which skips the mapping. Selected index 2 gives 3, which
		' is then mapped through _indexesB(3).
		SubGraph = CheckedListBox1.SelectedIndex + 1

		If SubGraph > 0 Then
			SubGraph = _indexesB(SubGraph)
		End If
		'----------------------
		GetPanelSlot34().Enabled = False

		_rosePlot.Legend.NumSLab = _rosePlot.ExtraSymbols.NumRefs
		' ReDim Preserve keeps the existing symbol labels and resizes the array to 0..NumRefs, so
		' it adds empty entries or drops trailing ones to match the reference count.
		ReDim Preserve _rosePlot.Legend.SymbolLabels(_rosePlot.ExtraSymbols.NumRefs)

		FillSymbolList(SubGraph)
	End Sub

#Region "Graphics"
	'------------------------------------------------------------------------------------------
	' Procedure Graphics
	'------------------------------------------------------------------------------------------
	Private Sub StartPlotWorker()

		If _handlersActive = True Then

			' Both counters must be zero to launch a run. _counterQ stays 1 until PlotCompleted
			' clears it, so extra requests during a run collapse into a single pending rerun.
			If _counterQ = 0 And _counterP = 0 Then
				_counterQ = 1

				' Plot data is rebuilt from the extents only for init type 1 and only once per
				' axis range change, because the flag is cleared here.
				If Input.SPL.GraphicsInitType = 1 AndAlso _axisRangeChanged = 1 Then
					RosePlotRenderer.BuildPlotData(_rosePlot.Extents, Input)
					_axisRangeChanged = 0
				End If
				_counterR = 0
				PlotWorker.RunWorkerAsync(New Object() {_rosePlot, Input})

			Else
				' The request is remembered, not dropped, and PlotCompleted starts it when the
				' current run ends.
				_counterR = 1
			End If
		End If

	End Sub

#End Region

	Private Sub RebuildLegendLines()
		Dim LineIndex As Integer
		Dim OldCount As Integer = _rosePlot.Legend.NumVLab
		Dim OldLabels(OldCount) As LegendStructures.LegendGroupType
		Dim I As Integer
		Dim J As Integer
		Dim Match As Integer
		Dim N As Integer
		Dim Label As String
		Dim R As Integer

		' A snapshot of the old labels is taken because the ReDim below replaces the array. The
		' copy loop over indices 0..NumLines assumes the old count was at least NumLines.
		For I = 0 To _rosePlot.Legend.NumVLab
			OldLabels(I) = CType(_rosePlot.Legend.ValueLabels2(I).Clone(), LegendStructures.LegendGroupType)
		Next I

		_rosePlot.Legend.NumVLab = _rosePlot.NumLines + _rosePlot.NumExtraLines
		ReDim _rosePlot.Legend.ValueLabels2(_rosePlot.Legend.NumVLab)

		For J = 0 To _rosePlot.NumLines
			_rosePlot.Legend.ValueLabels2(J) = CType(OldLabels(J).Clone(), LegendStructures.LegendGroupType)
		Next J

		LineIndex = _rosePlot.NumLines
		For N = 1 To _rosePlot.NumExtraLines
			Label = _rosePlot.ExtraLines(N).Label
			Match = 0
			' Old entries after the base lines are matched to extra lines by label text, and the
			' last match wins. Example: with NumLines 2 and old extras "A" and "B" at indices 3
			' and 4, new extras "B" and "C" reuse index 4's settings for "B" and give "C" the
			' defaults.
			For R = _rosePlot.NumLines + 1 To OldCount
				If Label = OldLabels(R).RefLineLabel Then
					Match = R
				End If
			Next R
			LineIndex += 1
			If Match > 0 Then
				_rosePlot.Legend.ValueLabels2(LineIndex) = CType(OldLabels(Match).Clone(), LegendStructures.LegendGroupType)
			Else
				With _rosePlot.Legend.ValueLabels2(LineIndex)
					.TxT.SetText(1, Label)
					.TxT.ApplyLayoutPreset(1)
					.Title.SetText(1, StringTable.ReadString(50523))
					.Title.ApplyLayoutPreset(1)
					.CustomFont = 0
					.CustomLabel = 0
					.CustomLayout = 0
					.Length = 20
					.Show = 0
					.Width = 1
					.RefLineLabel = Label
				End With
			End If
		Next N

		PopulateLegendList(_rosePlot.Legend.NumVLab - 1)
	End Sub

	Private Sub InitializeButtons()
		For Each Page As TabPage In MainTabControl.TabPages
			' The controls are copied into an ArrayList first because adding a control to another
			' parent removes it from Page.Controls, which would change the collection while it is
			' being enumerated.
			For Each Ctrl As Control In New System.Collections.ArrayList(Page.Controls)
				BottomBlueBorderPanel.Controls.Add(Ctrl)
			Next Ctrl
		Next Page

		For Each Ctrl As Control In GetNcPanel().Controls
			If TypeOf Ctrl Is ButtonOrange Then
				_selectedTabIndex += 1
				AddHandler Ctrl.MouseDown, AddressOf SelectOrangeButton
			End If
		Next Ctrl

		' A left click on CloseButton2 is simulated to pick the starting page. _selectedTabButton
		' must already hold a button, because SelectOrangeButton dereferences it.
		Me.SelectOrangeButton(CloseButton2, New System.Windows.Forms.MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
	End Sub

	Private Sub SelectOrangeButton(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		If e.Button = MouseButtons.Left Then
			Dim Clicked As ButtonOrange = CType(sender, ButtonOrange)
			' Clicking the button that is already selected changes nothing. Only the selected
			' button keeps TabStop, so Tab reaches a single page button.
			If Clicked IsNot _selectedTabButton Then
				_selectedTabButton.IsSelected = False
				_selectedTabButton.TabStop = False
				Clicked.TabStop = True
				Clicked.IsSelected = True
				_selectedTabButton = Clicked
				Dim Index As Integer = SeriesModule.ParseIntegerField(_selectedTabButton.Name)

				' The first pass shows the first page control whose number matches, and the second
				' pass disables every other control, so only the matching page accepts input.
				For Each Ctrl As Control In BottomBlueBorderPanel.Controls
					Dim CtrlIndex As Integer = SeriesModule.ParseIntegerField(Ctrl.Name)
					If Index = CtrlIndex Then
						Ctrl.Enabled = True
						Ctrl.BringToFront()
						Exit For
					End If
				Next Ctrl

				For Each Ctrl As Control In BottomBlueBorderPanel.Controls
					Dim CtrlIndex As Integer = SeriesModule.ParseIntegerField(Ctrl.Name)
					If Index <> CtrlIndex Then
						Ctrl.Enabled = False
					End If
				Next Ctrl
			End If
		End If
	End Sub

	Private Sub ShowInformation(sender As Object, e As EventArgs) Handles Me.Shown
		_selectedTabButton.Focus()
		Dim MyHelpClass As InformationFrm = AppHost.Forms.InformationFrm
		MyHelpClass.ShowInformation(CType(Input.SPL.GraphicsInitType, Enums._GraphicsInitType), Me)
	End Sub

	Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
		' Code to handle the key here...
		Dim DoneMenuKey As Boolean

		DoneMenuKey = False

		' Up and Down move to a visible page button no more than XAxisLine.Height away. Example:
		' with the selected Top at 100 and a height of 4, Up accepts a button whose Bottom is 96
		' to 100 but not one at 90. The key is consumed even when no neighbour is found.
		If keyData = Keys.Up Or keyData = Keys.Down Then
			If _selectedTabButton.Focused Then
				Select Case keyData
					Case Keys.Up
						For Each Comp As Control In GetNcPanel().Controls
							If Comp IsNot _selectedTabButton And Comp.Visible Then
								If TypeOf Comp Is ButtonOrange Then
									If Comp.Bottom <= _selectedTabButton.Top And Comp.Bottom >= _selectedTabButton.Top - XAxisLine.Height Then
										SelectOrangeButton(Comp, New System.Windows.Forms.MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
										Comp.Focus()
										Exit For
									End If
								End If
							End If
						Next
					Case Keys.Down
						For Each Comp As Control In GetNcPanel().Controls
							If Comp IsNot _selectedTabButton And Comp.Visible Then
								If TypeOf Comp Is ButtonOrange Then
									If Comp.Top >= _selectedTabButton.Bottom And Comp.Top <= _selectedTabButton.Bottom + XAxisLine.Height Then
										SelectOrangeButton(Comp, New System.Windows.Forms.MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
										Comp.Focus()
										Exit For
									End If
								End If
							End If
						Next
				End Select
				DoneMenuKey = True
			End If
		ElseIf keyData = Keys.Tab And GetOkButton().Focused Then
			If GlobalSettings.PlotWidth = 0 Then
				SecondaryActionButton.Focus()
				DoneMenuKey = True
			End If
		End If
		If Not DoneMenuKey Then
			DoneMenuKey = MyBase.ProcessCmdKey(msg, keyData)
		End If
		Return DoneMenuKey
	End Function

#Region "Popout"

	Private Sub ActivateNcButton(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OkButton.MouseEnter
		Dim Target As Button = GetOkButton()
		' MouseEnter applies the active toggle style to the OK button, and MouseLeave below
		' applies the inactive one.
		ChartHelpers.ApplyToggleButtonStyle(True, Target)
		OkButton2 = CType(Target, ButtonNC)
	End Sub

	Private Sub DeactivateNcButton(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OkButton.MouseLeave
		Dim Target As Button = GetOkButton()
		ChartHelpers.ApplyToggleButtonStyle(False, Target)
		OkButton2 = CType(Target, ButtonNC)
	End Sub
#End Region

End Class
End Namespace
