' Sets up and maintains a form whose layout depends on a list kind stored in the FormState enum.
' On load it builds menus, tree nodes and buttons, sizes and places controls, and restores the
' saved list kind and panel visibility from ini settings; on closing it writes the window size and
' those two values back under the same keys. Each resize hides top-right-anchored toolbar controls
' that would collide with the controls on their left. SetListKind switches the state and
' navigates, while ApplyButtonStyle copies a template button's look onto a button and relies on
' LayoutButtonContent to size its height to the text.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PasswordForm
	Inherits Form

	Public WithEvents Menu_Analysis As ToolStripMenuItem
	Public WithEvents Menu_Graphics As ToolStripMenuItem
	Public WithEvents P_140_DataEntrySearch_3 As ToolStripMenuItem
	Public WithEvents RecentList As ContextMenuStrip = New ContextMenuStrip()
	Public WithEvents FavoritesList As ContextMenuStrip = New ContextMenuStrip()
	Public WithEvents CurrentsList As ContextMenuStrip = New ContextMenuStrip()

	Private Sub InitializeForm(sendr As Object, e As EventArgs) Handles MyBase.Load
		' Layout stays suspended until the end of the handler so that the many size and position
		' changes below do not each trigger a layout pass.
		SuspendLayout()

		'INITIALIZE LAYOUT HELPER
		ToolTipHelper.P_594_ToolTip_InitializeLoadCtrl(HelpToolTip, Me)

		'START TREE AND SIDE STUFF
		ReDim ButtonCats(0)
		WireMenuEvents()
		BuildEntries()
		BuildTreeNodes()
		PopulateComboBox()
		InitializeMenus()
		InitializeButtons()

		' The three context menus take the font of FavoritesMenuItem, so their drop-downs match
		' that menu item.
		RecentList.Font = FavoritesMenuItem.Font
		FavoritesList.Font = FavoritesMenuItem.Font
		CurrentsList.Font = FavoritesMenuItem.Font

		'OPTS FORM
		ImageFactory.P_31_OptsForm_InitializeLoad(Me, False)

		Opts_SplitMainSndPnl.SplitterDistance = ImageFactory.P_93_ScaleInt(300)
		ImageFactory.P_99_Form_SetSizes(Me, 1130, 886, 830, 530, "")

		' Places PanelSlot01 as a square inset one pixel from the top, bottom and right edges of
		' the combo; a combo 24 high at Right=300 gives a 22x22 panel with Left=277.
		PanelSlot01.Top = DataEntrySearchCombo.Top + 1
		PanelSlot01.Height = DataEntrySearchCombo.Height - 2
		PanelSlot01.Width = PanelSlot01.Height
		PanelSlot01.Left = DataEntrySearchCombo.Right - PanelSlot01.Width - 1
		DataEntrySearchBtn.Padding = New Padding(0, 0, 1, 1)
		DataEntrySearchBtn.Image = ImageFactory.P_03_CreateColorized(DataEntrySearchBtn.Image, 0.95, True)

		Dim surv_font As FormState
		' The stored list kind is read as an integer, falling back to "2" when no value is stored,
		' and is then cast to FormState.
		Dim surv_str = CInt(ImageFactory.ReadIniSetting(GridArea.General, Me.Name, StringTable.ReadString(302210), CStr(2), 500))
		surv_font = CType(surv_str, FormState)

		' Must be set before SetListKind, because SetListKind navigates to _currentProcedure.
		_currentProcedure = CStr(2)

		' SetListKind does nothing when the restored value equals the current _formState, so in
		' that case no check mark is set and no navigation happens here.
		SetListKind(surv_font)

		Trv_MainTree.ItemHeight = ImageFactory.[Get](24)
		Trv_MainTree.ImageList = New ImageList
		Trv_MainTree.ImageList.ColorDepth = ColorDepth.Depth32Bit
		Trv_MainTree.ImageList.TransparentColor = Color.WhiteSmoke
		' At 96 DPI the tree icons stay at a fixed 16x16; at any other DPI both sides are scaled
		' from 22.
		If GlobalSettings.CurrentUserInfo.DpiX <> 96 Then
			Trv_MainTree.ImageList.ImageSize = New Size(ImageFactory.P_93_ScaleInt(22), ImageFactory.[Get](22))
		Else
			Trv_MainTree.ImageList.ImageSize = New Size(16, 16)
		End If
		' Images are keyed "0" to "3"; ImageIndex 1 makes the light blue circle the default node
		' image.
		Trv_MainTree.ImageList.Images.Add(CStr(0), ImageResources.TreeCircle_Gold)
		Trv_MainTree.ImageList.Images.Add(CStr(1), ImageResources.TreeCircle_LightBlue)
		Trv_MainTree.ImageList.Images.Add(CStr(2), ImageResources.TreeCircle_DarkBlue)
		Trv_MainTree.ImageList.Images.Add(CStr(3), ImageResources.TreeCircle_Blue)
		Trv_MainTree.ImageIndex = 1

		Me.SetPanelVisible(CBool(ImageFactory.ReadIniSetting(GridArea.General, Me.Name, StringTable.ReadString(278336), CStr(True), 500)))

		Me.Text = StringTable.ReadString(302227)

		_isInitializing = True
		_isToolbarHidden = True

		ResumeLayout()

	End Sub

	Private Sub SaveFormState(sendr As Object, e As FormClosingEventArgs) Handles Me.FormClosing

		ImageFactory.P_10_SetWindowSize(Me)
		' Both values go under the same keys that InitializeForm reads, so the next load restores
		' this state.
		ImageFactory.WriteIniSetting(GridArea.General, Me.Name, StringTable.ReadString(302210), CStr(_formState), True)
		ImageFactory.WriteIniSetting(GridArea.General, Me.Name, StringTable.ReadString(278336), _isFavoritesVisible.ToString, True)

		Application.DoEvents()

	End Sub

	Private Sub UpdateAnchoredControls(sendr As Object, e As EventArgs) Handles Me.Resize

		'CHECK FOR CTRLS TO HIDE, STARTING WITH NAVTOOLSTRIP
		If Me.WindowState <> FormWindowState.Minimized Then
			For Each ctrl As Control In ToolPanel.Controls
				' Only controls anchored exactly Top and Right can be hidden; one is hidden when
				' its left edge, less a scaled margin, falls left of NextButton's right edge, e.g.
				' Right=400 and Left=405 with a margin of 10 gives 400 > 395.
				If ctrl.Anchor = (AnchorStyles.Top Or AnchorStyles.Right) Then
					If NextButton.Right > (ctrl.Left - ImageFactory.P_93_ScaleInt(10)) Then
						ctrl.Visible = False
					Else
						ctrl.Visible = True
					End If
				Else
					ctrl.Visible = True
				End If
			Next
			If Pic_AprioriBkgd.Right > (Btn_Apriori.Left - ImageFactory.P_93_ScaleInt(10)) Then
				Btn_Apriori.Visible = False
			Else
				Btn_Apriori.Visible = True
			End If

			'NCTREE
			Me.UpdateSideControls()
			ImageFactory.P_0591_ResizePanel(ToolPanel)

			'IMPORTANT TO REFRESH
			ToolPanel.Refresh()
			Pic_NCTreeBkgd.Refresh()

		End If

	End Sub

	Private Sub UpdateSideControls()

		'CHECK FOR CTRLS TO HIDE, STARTING WITH NAVTOOLSTRIP
		For Each ctrl As Control In Pic_NavToolStripBkgd.Controls
			If ctrl.Anchor = (AnchorStyles.Top Or AnchorStyles.Right) Then
				If RateLabel.Right > (ctrl.Left - ImageFactory.P_93_ScaleInt(10)) Then
					ctrl.Visible = False
				Else
					ctrl.Visible = True
				End If
			Else
				ctrl.Visible = True
			End If
		Next
		' This runs after the loop, so a collapsed tree keeps ActiveButton hidden even if the loop
		' just showed it.
		If _isTreeExpanded = False Then ActiveButton.Visible = False

		Pic_NavToolStripBkgd.Refresh()

	End Sub

	Private Sub RefreshPanel(sendr As Object, e As EventArgs) Handles Me.Shown
		ImageFactory.P_0591_ResizePanel(ToolPanel)
	End Sub

	Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean

		Dim handled As Boolean = False

		'SEARCH COMBO
		If DataEntrySearchCombo.Focused Then
			Select Case keyData
				Case Keys.Enter
					DataEntrySearchBtn.PerformClick()
					' Returning True stops the base class from handling the same key again.
					handled = True
			End Select
		ElseIf Trv_MainTree.Focused Then
			Select Case keyData
				Case Keys.Enter, Keys.Space
					' Keyboard selection is reported as ByMouse so that it runs through the same
					' handler as a click.
					Me.OnTreeSelectByMouse(Trv_MainTree, New TreeViewEventArgs(Trv_MainTree.SelectedNode, TreeViewAction.ByMouse))
					handled = True
			End Select
		End If

		If Not handled Then handled = MyBase.ProcessCmdKey(msg, keyData)
		Return handled
	End Function

	Private Sub SetListKind(ByVal new_selected_type As FormState)

		' The state is applied only when it changes: all three options are first re-enabled, then
		' the one matching the new state is disabled and its drop-down button checked.
		If _formState <> new_selected_type Then
			_formState = new_selected_type

			LoadCat_ChkBx.Enabled = True
			LoadCat_LinkRadbtn.Enabled = True
			LoadCat_WebRadBtn.Enabled = True

			UncheckSubButtons()

			Select Case new_selected_type
				Case FormState.First : LoadCat_ChkBx.Enabled = False : NavTool_FileLoadCatDD_DropDownButton.Checked = True
				Case FormState.Second : LoadCat_LinkRadbtn.Enabled = False : NavTool_FileOpenCatDD_DropDownButton.Checked = True
				Case FormState.Third : LoadCat_WebRadBtn.Enabled = False : NavTool_FileWebCatDD_DropDownButton.Checked = True
			End Select

			NavigateToKey(_currentProcedure)

		End If

	End Sub

	Private Sub ApplyButtonStyle(ByRef ctrl As Button, ByVal sz As FormState)

		' L is a template button whose size and alignment are copied onto ctrl; a state outside
		' the three cases leaves the fresh default instance.
		Dim L As ButtonOrange = New ButtonOrange

		Select Case sz

			Case FormState.First
				Me.BackButton.Width = Btn_SM.Width - ImageFactory.P_93_ScaleInt(30)
				L = BackButton
				' ctrl.Tag holds the index into ProcedureEntries that selects the image; the
				' medium image is used as is, the large one is colorized at 0.5 or 1.
				ctrl.Image = GlobalSettings.ProcedureEntries(CType(ctrl.Tag, Integer)).MediumImage

			Case FormState.Second
				L = Btn_LRG
				ctrl.Image = ImageFactory.P_03_CreateColorized(GlobalSettings.ProcedureEntries(CType(ctrl.Tag, Integer)).LargeImage, 0.5, True)

			Case FormState.Third
				L = Btn_XL
				ctrl.Image = ImageFactory.P_03_CreateColorized(GlobalSettings.ProcedureEntries(CType(ctrl.Tag, Integer)).LargeImage, 1, True)

		End Select

		LayoutButtonContent(ctrl, sz)

		ctrl.Width = L.Width
		ctrl.TextAlign = L.TextAlign
		ctrl.ForeColor = L.ForeColor
		ctrl.Padding = New Padding(L.Padding.Left, L.Padding.Top, L.Padding.Right, L.Padding.Bottom)
		ctrl.ImageAlign = L.ImageAlign
		ctrl.TextImageRelation = L.TextImageRelation

	End Sub

	Private Sub LayoutButtonContent(ByRef ctrl As Button, ByVal sz As FormState)

		Dim L As ButtonOrange = New ButtonOrange
		Dim g As Graphics
		Dim ctrl_width As Single
		Dim min_lines As Integer

		Select Case sz

			Case FormState.First
				L = BackButton
				' Text width is the template width minus the image, the padding and a scaled
				' 16-pixel margin; the Third case subtracts no image width.
				ctrl_width = L.Width - ctrl.Image.Width - ctrl.Padding.Left - ctrl.Padding.Right - ImageFactory.P_93_ScaleInt(16)
				min_lines = 1

			Case FormState.Second
				L = Btn_LRG
				ctrl_width = L.Width - ctrl.Image.Width - ctrl.Padding.Left - ctrl.Padding.Right - ImageFactory.P_93_ScaleInt(16)
				min_lines = 4

			Case FormState.Third
				L = Btn_XL
				ctrl_width = L.Width - ctrl.Padding.Left - ctrl.Padding.Right - ImageFactory.P_93_ScaleInt(10)
				min_lines = 3

		End Select

		g = ctrl.CreateGraphics

		Dim num_lines As Integer = ListSamples.MeasureLineCount(ctrl_width, ctrl.Text, g, ctrl.Font)

		' Each line beyond the minimum adds one line height; with min_lines 1, three measured
		' lines and a 15-pixel line, the height becomes L.Height + 2 * 16.
		If num_lines > min_lines Then

			Dim num_extra_lines As Integer = num_lines - min_lines
			' The unconstrained text height plus one is taken as the height of one line.
			Dim extra_height As Single = g.MeasureString(ctrl.Text, ctrl.Font).Height + 1

			ctrl.Height = CInt(L.Height + extra_height * num_extra_lines)
		Else
			ctrl.Height = L.Height
		End If

		' The Graphics from CreateGraphics is disposed here once the measuring is finished.
		g.Dispose()

	End Sub

End Class
End Namespace
