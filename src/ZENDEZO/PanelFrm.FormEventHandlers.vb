' Runs a procedure panel window through its lifetime. On load it builds menus and the title,
' selects the first tab, and restores splitter and panel states from saved window settings. On
' activation it fills the controls from PanelObjects. On closing it writes those states back, and
' once closed it removes the panel from GlobalSettings.OpenPanels. UseDpiScaling stays False
' during load, so the resize and splitter handlers do nothing until layout is restored. Arrow and
' Tab keys are rerouted between tabs, buttons and the spreadsheet.
Imports FarPoint.Win.Spread
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
	Inherits Form

#Region "Form Data"
	Public WithEvents P_140_DataEntrySearch_3 As ToolStripMenuItem

	Public WithEvents RecentList As ContextMenuStrip
	Public WithEvents FavoritesList As ContextMenuStrip
	Public WithEvents CurrentsList As ContextMenuStrip

#End Region

#Region "Window Open Section"
	''' <summary>
	''' Resize and SplitterMoved events that fire during this setup are ignored, because
	''' UseDpiScaling is False until near the end.
	''' </summary>
	Private Sub OnFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		SuspendLayout()

		UseDpiScaling = False
		AdvancedModeEnabled = False
		ActiveTabIndex=0
		InitializeMenus()

		_guideState.UnselectedColor = Color.White
		_guideState.HighlightColor = Color.Yellow

		' The title joins the procedure's long name, a string-table separator and the project help
		' title, then the © sign is rewritten as "(c)".
		Text = Trim(GlobalSettings.ProcedureEntries(ProcIdNum).LongName & StringTable.ReadString(50523) & GlobalSettings.CurrentProjectInfo.HelpTitle)
		Text = Replace(Text, "©", "(c)")
		' Load reports the negated procedure id, and OnFormClosed reports the id plus 6000.
		ImportSpecParser.ReportStatus(-ProcIdNum)

		'------------------------ Tabs
		TabButton_MouseDown(TabButton1(1), New MouseEventArgs(MouseButtons.Left,1,0,0,0))

		'------------------------SplitContainer1.Panel1 - maximize the width so it looks better
		If Not UseDpiScaling Then
			' UseDpiScaling was just set False, so this branch always runs on load: tab height and
			' width both start at the scaled 654, and OnSplitterMoved later caps the splitter at
			' that height.
			_tabHeight = ImageFactory.ScaleX(654)
			_tabWidth = _tabHeight
			GetMainSplitContainer().SplitterDistance = _tabHeight
		End If
		' This key and "Panel2Collapsed" both default to True and are written back in
		' OnFormClosing.
		SetLowerPanelState(CBool(ImageFactory.ReadWindowSetting(ImageFactory.GridArea.FormSettings, Me.Name, StringTable.ReadString(278336), CStr(True), 500)))
		ApplyDisplayMode()
		' The minimums are set before the saved SplitterDistance is applied, so the restored
		' distance has to fit within them.
		GetSplitContainer1().Panel1MinSize = ImageFactory.Get(92)
		GetSplitContainer1().Panel2MinSize = ImageFactory.Get(310)
		' The saved distance is stored as text, so it is parsed as a Double and rounded by CInt;
		' without a saved value it falls back to ImageFactory.Get(DefaultPanelHeight).
		GetSplitContainer1().SplitterDistance = CInt(SpecialFunctions.ParseDouble(ImageFactory.ReadWindowSetting(ImageFactory.GridArea.FormSettings, Me.Name, "SplitContainer1.SplitterDistance", CStr(ImageFactory.Get(DefaultPanelHeight)), 500)))
		SetSplitPanelState(CBool(ImageFactory.ReadWindowSetting(ImageFactory.GridArea.FormSettings, Me.Name, "Panel2Collapsed", CStr(True), 500)))

		ImageFactory.RestoreFormSize(Me, 1130, 886, 830, 530, "")
		' Only under the Test license is the documentation box checked, and then only when
		' MaxFontCount equals 1.
		If GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test Then
			CheckBox_Documentation.Checked = GlobalSettings.MaxFontCount = 1
		End If

		' From this point on, resize and splitter events take effect.
		UseDpiScaling = True
		OutlineUpdater.ResetSelection()
		ResumeLayout()

		AdvancedModeEnabled = True
		' Procedures 201, 202 and 203 load their panel values as soon as the form opens.
		Select Case ProcIdNum
		Case Is = 201, 202, 203
			LoadPanelValues()
			Cursor.Current = Cursors.Default
		End Select


	End Sub
	''' <summary>
	''' Runs on every activation, not just the first, so the panel is refilled from PanelObjects
	''' each time; procedure 393 also refreshes its tables each time.
	''' </summary>
	Private Sub OnPanelActivated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		PanelLoader.PopulatePanel(PanelObjects, NumFields, Me)

		ArrangeControls()
		_buttonDefault.Focus()
		UpdateControlVisibility()
		NoOpHandler()
		IsInitialized = True

		Select Case ProcIdNum
		Case Is = 393
			RefreshTables()
		End Select

	End Sub

	''' <summary>
	''' The procedure id is recorded in UpdateVersionMinor before values are loaded, and panel rules
	''' are applied only while IsPValueShown is False.
	''' </summary>
	Private Sub OnSaveClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		GlobalSettings.UpdateVersionMinor = ProcIdNum
		LoadPanelValues()
		If Not GlobalSettings.IsPValueShown Then
			PanelLoader.ApplyPanelRules(PanelLoader.PanelKind.Standard, ProcIdNum)
		End If
	End Sub
	''' <summary>
	''' Does nothing while minimized or during load; otherwise it reapplies the collapse width and
	''' rechecks overlap, since the width changed.
	''' </summary>
	Private Sub OnFormResize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		If Me.WindowState <> FormWindowState.Minimized Then
			If UseDpiScaling Then
				Dim container As SplitContainer = GetMainSplitContainer()
				ChartHelpers.SetSplitPanelCollapse(_tabWidth, container)
				' Assigning the WithEvents field hooks OnSplitterMoved to this container.
				splitContainerNc1 = container
				RichTextBox_Notes.Refresh()
				UpdateControlVisibility()
				NoOpHandler()
			End If
		End If
	End Sub

	''' <summary>
	''' Uses the same three keys that OnFormLoad reads, so the next open restores this state.
	''' </summary>
	Private Sub OnFormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		'------------------------------------------
		'SAVING THE FORM SIZE AND STATE
		'------------------------------------------
		ImageFactory.SaveWindowPosition(Me)
		ImageFactory.SaveWindowSetting(ImageFactory.GridArea.FormSettings, Me.Name, StringTable.ReadString(278336), _isPanelVisible.ToString(), True)
		ImageFactory.SaveWindowSetting(ImageFactory.GridArea.FormSettings, Me.Name, "Panel2Collapsed", _isHelpVisible.ToString(), True)
		ImageFactory.SaveWindowSetting(ImageFactory.GridArea.FormSettings, Me.Name, "SplitContainer1.SplitterDistance", GetSplitContainer1().SplitterDistance.ToString(), True)
	End Sub
	Private Sub OnFormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Uses the same UpdateVersionMajor = 0 condition as LoadDefaultProcSettings, so defaults
		' are only saved where they would be loaded.
		If GlobalSettings.UpdateVersionMajor = 0 Then
			ImportSpecParser.ReportStatus(ProcIdNum + 6000)
			SaveDefaultProcSettingsFile()
		End If
		GlobalSettings.ProcedureEntries(ProcIdNum).ProcessingComplete = 0
		If Not GlobalSettings.IsTrialMode Then
			OutlineUpdater.ResetSelection()
		End If
		' The form is disposed through its OpenPanels slot, and the slot is then cleared.
		GlobalSettings.OpenPanels(ProcIdNum).Dispose()
		GlobalSettings.OpenPanels(ProcIdNum) = Nothing
		System.GC.Collect()
	End Sub

	'------------------------SplitContainer1.Panel1 - maximize the width so it looks better
	Private Sub OnSplitterMoved(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.SplitterEventArgs) Handles splitContainerNc1.SplitterMoved
		If (UseDpiScaling) Then
			' Caps the drag: with _tabHeight at 654, a drag to 700 snaps back to 654, and
			' _tabWidth then follows the actual distance for later resizes.
			If GetMainSplitContainer().SplitterDistance > _tabHeight Then
				GetMainSplitContainer().SplitterDistance = _tabHeight
			End If
			_tabWidth = GetMainSplitContainer().SplitterDistance
			Dim container As SplitContainer = GetMainSplitContainer()
			ChartHelpers.SetSplitPanelCollapse(_tabWidth, container)
			splitContainerNc1 = container
		End If
	End Sub

	Private Sub OnPanelEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		CType(eventSender, Panel).Focus()
	End Sub
#End Region

	Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
		Dim Handled As Boolean

		Handled = False
		' Up and Down step through tabs 1 to NumTabs only while _buttonDefault has focus, so Up on
		' tab 1 does nothing yet still counts as handled.
		If keyData = Keys.Up Or keyData = Keys.Down Then
			If _buttonDefault.Focused Then

				Select Case keyData
				Case  Keys.Up
					If ActiveTabIndex > 1 Then
						TabButton_MouseDown(TabButton1(ActiveTabIndex - 1), New MouseEventArgs(MouseButtons.Left,1,0,0,0))
					End If
				Case    Keys.Down
					If ActiveTabIndex < NumTabs Then
						TabButton_MouseDown(TabButton1(ActiveTabIndex + 1), New MouseEventArgs(MouseButtons.Left,1,0,0,0))
					End If
				End Select
				_layoutChanged = True
				_buttonDefault.Focus()
				Handled = True
			End If
		ElseIf keyData = Keys.Tab Or keyData = Keys.Tab + Keys.Shift Then
			_layoutChanged = True
			If GetButton1().Focused Then
				If Not _isHelpVisible Then
					If keyData = Keys.Tab Then
						GetGreenButton().Focus()
					Else
						SelectNextControl(GetButton1(), False, True, True, True)
					End If
					Handled = True
				End If
			ElseIf _panelOffsetX > 0 Then
				If Spreadsheet(_panelOffsetX).Focused Then
					If keyData = Keys.Tab Then
						SelectNextControl(Spreadsheet(_panelOffsetX), True, True, True, True)
					Else
						SelectNextControl(Spreadsheet(_panelOffsetX), False, True, True, True)
					End If
					Handled = True

				End If
			End If
		End If
		' Keys not handled above get the normal form processing.
		If Not Handled Then
			Handled = MyBase.ProcessCmdKey(msg, keyData)
		End If
		Return Handled

	End Function

	Private Sub UpdateControlVisibility()
		Dim I As Control
		For Each I In GetContentPanel().Controls
			' Top-right-anchored controls are hidden when they would crowd popup36: with its right
			' edge at 300, a control at left 305 gives 300 > 295, so it is hidden.
			If I.Anchor = (AnchorStyles.Top Or AnchorStyles.Right) Then
				Select Case True
				Case GetCustomPopup36().Right > I.Left - ImageFactory.ScaleX(10)
					I.Visible = False
				Case Else
					I.Visible = True
				End Select
			Else
				' CheckBox_Documentation keeps its current visibility; every other control here is
				' shown.
				If I Is CheckBox_Documentation Then

				Else
					I.Visible = True
				End If
			End If
		Next

		Dim contentPanel As Panel = GetContentPanel()
		' Auto-scroll is recalculated after visibility changes, since hidden controls alter the
		' scroll extent.
		ImageFactory.UpdateAutoScroll(contentPanel)
		SetContentPanel(CType(contentPanel, PanelNC))
		GetContentPanel().Refresh()
	End Sub

#Region " ButtonPanel Changes "
	Private Sub NoOpHandler()
	End Sub
#End Region

	Private Sub LoadDefaultProcSettings()
		If GlobalSettings.UpdateVersionMajor = 0 Then
			GlobalSettings.UpdateVersionBuild = 0
			Dim fileName As String = StringTable.ReadString(290613)
			' Current values are copied before the defaults file is loaded over PanelObjects, and
			' the panel is then refilled from them.
			PanelLoader.CopyPanelValues(PanelObjects, NumFields)
			PanelLoader.LoadPanel(fileName, NumFields, ProcIdNum, PanelObjects)
			StyleMapper.AppendLine(RichTextBox_Notes, StringTable.ReadString(290628))
			TempID = ""
			PanelLoader.PopulatePanel(PanelObjects, NumFields, Me)
		End If
	End Sub
	Public Sub SaveDefaultProcSettingsFile()
		Dim tFileNum As Integer
		Try
			' UpdateVersionBuild is set to 1 for saving, versus 0 when loading, and any exception
			' during the save is dropped without notice.
			GlobalSettings.UpdateVersionBuild = 1
			tfilename = StringTable.ReadString(290613)
			PanelLoader.SavePanel(tFileNum, 1, tfilename, NumFields, PanelObjects, ProcIdNum)
		Catch ex As Exception
		End Try
	End Sub

End Class
End Namespace
