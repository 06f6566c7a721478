' Builds the form's menus and sends their clicks to numbered file and edit actions.
' InitializeMenus fills two lookup arrays and attaches click handlers to each menu and context
' menu, and FileMenuClick later uses those arrays to turn a clicked item into a FileSubs code.
' Recent-file and favorite items are matched by their position in the arrays. InitializeMenus must
' therefore run before any file menu click is handled. Most actions pass their data to FileSubs
' through shared fields set just before the call.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' WithEvents is what lets the Handles clause on HandleNoOp bind to Menu_File's DropDownOpening
	''' event.
	''' </summary>
	Public WithEvents Menu_File As ToolStripMenuItem
	Public WithEvents Menu_File_OpenExample As ToolStripMenuItem

	''' <summary>
	''' Called once to set up the menus; FileMenuClick relies on the arrays it fills here.
	''' </summary>
	Private Sub InitializeMenus()
		Dim item As Integer
		Dim Ctl As ToolStripItem

		MainMenu.ImageScalingSize = New Size(16, 16)

		' Slots 1 to 8 hold the recent-file items and slot 0 is left empty. This way an item's
		' array index is its 1-based position, which FileMenuClick uses to work out the FileSubs
		' code.
		ReDim _recentFileMenuItems(8)

		_recentFileMenuItems(1) = Menu_File_Last1
		_recentFileMenuItems(2) = Menu_File_Last2
		_recentFileMenuItems(3) = Menu_File_Last3
		_recentFileMenuItems(4) = Menu_File_Last4
		_recentFileMenuItems(5) = Menu_File_Last5
		_recentFileMenuItems(6) = Menu_File_Last6
		_recentFileMenuItems(7) = Menu_File_Last7
		_recentFileMenuItems(8) = Menu_File_Last8

		' Slots 1 to 20 get new items appended to Menu_File_Recent in order, and slot 0 stays
		' empty. Each item's text and Name end in its number, so item 7's Name is a string-table
		' prefix followed by 7.
		ReDim _favoritesMenuItems(20)

		For item = 1 To 20
			_favoritesMenuItems(item) = New ToolStripMenuItem(StringTable.ReadString(265808) & item)
			_favoritesMenuItems(item).Name = StringTable.ReadString(268117) & item
			Menu_File_Recent.DropDownItems.Add(_favoritesMenuItems(item))
		Next item

		' Only the first of the twenty generated items gets an icon.
		_favoritesMenuItems(1).Image = ImageResources.File_OpenLast

		' Each menu's items are registered with a category, so one dispatcher can tell File, Edit
		' and other clicks apart; all four context menus share a single category.
		For Each Ctl In Menu_File.DropDownItems
			AttachClickHandlers(Ctl, MenuEvents.MenuClickKind.FileMenu)
		Next Ctl

		For Each Ctl In Menu_Edit.DropDownItems
			AttachClickHandlers(Ctl, MenuEvents.MenuClickKind.EditMenu)
		Next Ctl

		For Each Ctl In Menu_View.DropDownItems
			AttachClickHandlers(Ctl, MenuEvents.MenuClickKind.DataMenu)
		Next Ctl

		For Each Ctl In Menu_Data.DropDownItems
			AttachClickHandlers(Ctl, MenuEvents.MenuClickKind.AnalysisMenu)
		Next Ctl

		For Each Ctl In Context_FormulaBox.Items
			AttachClickHandlers(Ctl, MenuEvents.MenuClickKind.ContextMenu)
		Next Ctl

		For Each Ctl In Context_Edit.Items
			AttachClickHandlers(Ctl, MenuEvents.MenuClickKind.ContextMenu)
		Next Ctl

		For Each Ctl In Context_EditVI.Items
			AttachClickHandlers(Ctl, MenuEvents.MenuClickKind.ContextMenu)
		Next Ctl

		For Each Ctl In Context_FPSDS.Items
			AttachClickHandlers(Ctl, MenuEvents.MenuClickKind.ContextMenu)
		Next Ctl

		'load all the little menu selection boxes
		ReDim MnuWindow(16)

		HelpMenuHandlers.AttachMenuHandlers(Me)

		Me.Menu_Window_Spreadsheet.Visible = False
		Separator04.Visible = False

		For Each Ctl In Menu_Help.DropDownItems
			AttachClickHandlers(Ctl, MenuEvents.MenuClickKind.HelpMenu)
		Next Ctl
		' The shared help items go to HelpMenuHandlers, which tells them apart by Name.
		For Each Ctl In New ToolStripItem() {Menu_Help_MoreHelp_QuickStart, Menu_Help_MoreHelp_References, Menu_Help_LicenseKey, Menu_Help_PurchaseInfo, Menu_Help_Citation, GetMenuItem10(), Menu_Help_Support, Menu_Help_Updates, Menu_Help_About, GetMenuItem11(), GetMenuItem9(), GetMenuItem7(), GetMenuItem8(), Menu_Help_DemoVideo, Menu_Help_FeaturesVideo, GetMenuItem6(), GetMenuItem103(), GetMenuItem112(), GetMenuItem123(), GetMenuItem132(), GetMenuItem143(), GetMenuItem152(), GetMenuItem16(), GetMenuItem17()}
			AddHandler Ctl.Click, AddressOf HelpMenuHandlers.OnHelpMenuItemClick
		Next Ctl

		' The two items are shown only when the project license equals Licensing.myLicense.Test,
		' and are hidden for every other license value.
		ClickMenuItem.Visible = GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test

		GetTextBox().Visible = GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test

		GetMenuItem11().Visible = GlobalSettings.IsTitleVisible
		' Purchase and video entries appear only while the project is not active.
		Menu_Help_PurchaseInfo.Visible = Not GlobalSettings.CurrentProjectInfo.IsActive
		Menu_Help_DemoVideo.Visible = Not GlobalSettings.CurrentProjectInfo.IsActive
		Menu_Help_FeaturesVideo.Visible = Not GlobalSettings.CurrentProjectInfo.IsActive

	End Sub

	''' <summary>
	''' Matches the clicked item's Name against the known File items and calls FileSubs with a fixed
	''' code. For example, Save gives 11 and Exit gives 20. The sender must be a ToolStripMenuItem,
	''' or the cast below throws.
	''' </summary>
	Private Sub FileMenuClick(ByVal d As Object, ByVal e As EventArgs)
		Dim SplitFName() As String
		' Lets pending window messages run before the selected action begins.
		Application.DoEvents()
		Dim SplitIndex, LastItem, ExampleItem As Integer
		Dim sthe_Name As String = CType(d, ToolStripMenuItem).Name

		Select Case sthe_Name

			Case Menu_File_New.Name
				FileSubs(0)

			Case Menu_File_Open.Name
				' Sets the shared file name before FileSubs runs, because FileSubs receives only a
				' code.
				_currentFileName = StringTable.ReadString(385320)
				FileSubs(1)

			Case Menu_File_OpenExample.Name

				_currentFileName = StringTable.ReadString(385320)

				FileSubs(21)

			Case Menu_File_OpenOther_Access.Name, Menu_File_OpenOther_Excel.Name, Menu_File_OpenOther_Text.Name, Menu_File_OpenOther_Other.Name, Menu_File_OpenOther_s0.Name, Menu_File_OpenOther_s0z.Name

				' Splits the item's Name on the string-table separator characters. The piece at
				' the returned index, trimmed and upper-cased, becomes the file name FileSubs
				' works with.
				SplitIndex = SeriesModule.SplitByAnyChar(CType(d, ToolStripMenuItem).Name, StringTable.ReadString(78470), SplitFName)
				_currentFileName = Trim(UCase(SplitFName(SplitIndex)))

				FileSubs(2)

			Case Menu_File_Last1.Name, Menu_File_Last2.Name, Menu_File_Last3.Name, Menu_File_Last4.Name, Menu_File_Last5.Name, Menu_File_Last6.Name, Menu_File_Last7.Name, Menu_File_Last8.Name

				SplitIndex = SeriesModule.SplitByAnyChar(CType(d, ToolStripMenuItem).Name, StringTable.ReadString(78470), SplitFName)
				If Strings.Left(SplitFName(SplitIndex), 4) = StringTable.ReadString(280738) Then
					' Array.IndexOf gives the slot 1 to 8, so Menu_File_Last3 yields 3 and calls
					' FileSubs(5); recent items map to codes 3 through 10.
					LastItem = Array.IndexOf(_recentFileMenuItems, d)
					FileSubs(LastItem + 2)
				End If
			Case Menu_File_Save.Name
				FileSubs(11)
			Case Menu_File_SaveAs.Name
				FileSubs(12)
			Case Menu_File_SaveSubset.Name
				FileSubs(13)
			Case Menu_File_Export_s0.Name, Menu_File_Export_s0z.Name, Menu_File_Export_Access97.Name, Menu_File_Export_Excel97.Name, Menu_File_Export_Excel.Name, Menu_File_Export_csv.Name, Menu_File_Export_Delimited.Name, Menu_File_Export_Fixed.Name, Menu_File_Export_Other.Name, Menu_File_Export_Access.Name
				SplitIndex = SeriesModule.SplitByAnyChar(CType(d, ToolStripMenuItem).Name, StringTable.ReadString(78470), SplitFName)
				_currentFilePath = Trim(UCase(SplitFName(SplitIndex)))

				FileSubs(14)

			Case Menu_File_ExportSubset_s0.Name, Menu_File_ExportSubset_s0z.Name, Menu_File_ExportSubset_Access97.Name, Menu_File_ExportSubset_Excel97.Name, Menu_File_ExportSubset_Excel.Name, Menu_File_ExportSubset_csv.Name, Menu_File_ExportSubset_Delimited.Name, Menu_File_ExportSubset_Fixed.Name, Menu_File_ExportSubset_Other.Name, Menu_File_ExportSubset_Access.Name
				SplitIndex = SeriesModule.SplitByAnyChar(CType(d, ToolStripMenuItem).Name, StringTable.ReadString(78470), SplitFName)
				_currentFilePath = Trim(UCase(SplitFName(SplitIndex)))

				FileSubs(15)

			Case Menu_File_Export_ToR.Name, Menu_File_ExportSubset_ToR.Name
				FileSubs(51)

			Case Menu_File_Merge.Name
				FileSubs(50)

			Case Menu_File_Print.Name
				FileSubs(16)

			Case Menu_File_PrinterSetup.Name
				FileSubs(17)

			Case Menu_File_PrintSetup.Name
				FileSubs(18)

			' Options sits on the File menu but runs edit command 30 rather than a FileSubs code.
			Case Menu_File_Options.Name
				ExecuteEditCommand(30)

			Case Menu_File_Description.Name
				FileSubs(19)

			Case Menu_File_Exit.Name
				FileSubs(20)

			Case Else

				' Catches the generated favorite items, which have no Case of their own; the first
				' six characters of the split Name must match the string-table prefix.
				SplitIndex = SeriesModule.SplitByAnyChar(CType(d, ToolStripMenuItem).Name, StringTable.ReadString(78470), SplitFName)

				If Strings.Left(SplitFName(SplitIndex), 6) = StringTable.ReadString(265808) Then
					' The slot 1 to 20 is offset by 21, so favorite 1 calls FileSubs(22). This
					' keeps favorites above code 21, which Open Example uses.
					ExampleItem = Array.IndexOf(_favoritesMenuItems, d)

					FileSubs(ExampleItem + 21)
				End If
		End Select

	End Sub

	''' <summary>
	''' Bound through Handles so the File menu's opening event has a handler; it does nothing.
	''' </summary>
	Private Sub HandleNoOp(ByVal d As Object, ByVal e As EventArgs) Handles Menu_File.DropDownOpening
	End Sub

End Class
End Namespace
