Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
	Inherits System.Windows.Forms.Form

	Public WithEvents Menu_File As ToolStripMenuItem
	Public WithEvents Menu_File_OpenExample As ToolStripMenuItem

	Private Sub InitializeMenus()
		Dim item As Integer
		Dim Ctl As ToolStripItem

		get_MainMenu().ImageScalingSize = New Size(16, 16)

		' Index 0 stays Nothing so the eight recent-file items sit at 1 to 8, matching their Last1
		' to Last8 names.
		ReDim _recentFileMenuItems(8)

		_recentFileMenuItems(1) = Menu_File_Last1
		_recentFileMenuItems(2) = Menu_File_Last2
		_recentFileMenuItems(3) = Menu_File_Last3
		_recentFileMenuItems(4) = Menu_File_Last4
		_recentFileMenuItems(5) = Menu_File_Last5
		_recentFileMenuItems(6) = Menu_File_Last6
		_recentFileMenuItems(7) = Menu_File_Last7
		_recentFileMenuItems(8) = Menu_File_Last8

		' Slots 1 to 20 hold the favourite entries and slot 0 stays Nothing, so Array.IndexOf in
		' FileMenuClick returns 1 to 20.
		ReDim _favoritesMenuItems(20)

		For item = 1 To 20
			' Both text and name end in the entry number, which keeps each of the twenty items
			' distinct.
			_favoritesMenuItems(item) = New ToolStripMenuItem(StringTable.ReadString(265808) & item)
			_favoritesMenuItems(item).Name = StringTable.ReadString(268117) & item
			GetMenuItem173().DropDownItems.Add(_favoritesMenuItems(item))
		Next item

		_favoritesMenuItems(1).Image = ImageResources.File_OpenLast

		For Each Ctl In Menu_File.DropDownItems
			AttachClickHandlers(Ctl, MenuHelpers.MenuClickKind.FileItems)
		Next Ctl

		For Each Ctl In Menu_Edit.DropDownItems
			AttachClickHandlers(Ctl, MenuHelpers.MenuClickKind.EditItems)
		Next Ctl

		For Each Ctl In GetMenuItemOne().DropDownItems
			AttachClickHandlers(Ctl, MenuHelpers.MenuClickKind.ViewItems)
		Next Ctl

		For Each Ctl In GetMenuItem18().DropDownItems
			AttachClickHandlers(Ctl, MenuHelpers.MenuClickKind.ToolsItems)
		Next Ctl

		For Each Ctl In GetContextMenuMain().Items
			AttachClickHandlers(Ctl, MenuHelpers.MenuClickKind.ContextItems)
		Next Ctl

		For Each Ctl In GetEditContextMenu().Items
			AttachClickHandlers(Ctl, MenuHelpers.MenuClickKind.ContextItems)
		Next Ctl

		For Each Ctl In GetVarInfoContextMenu().Items
			AttachClickHandlers(Ctl, MenuHelpers.MenuClickKind.ContextItems)
		Next Ctl

		For Each Ctl In GetContextMenu().Items
			AttachClickHandlers(Ctl, MenuHelpers.MenuClickKind.ContextItems)
		Next Ctl

		'load all the little menu selection boxes
		ReDim MnuWindow(16)

		HelpMenuHandlers.AttachMenuHandlers(Me)

		Me.Menu_Window_Spreadsheet.Visible = False
		GetSeparator04().Visible = False

		For Each Ctl In Menu_Help.DropDownItems
			AttachClickHandlers(Ctl, MenuHelpers.MenuClickKind.HelpItems)
		Next Ctl

		' These two items are shown only under the Test licence kind.
		get_ClickMenuItem().Visible = GlobalSettings.CurrentProjectInfo.LicenseKind = Licensing.myLicense.Test

		GetTextBox().Visible = GlobalSettings.CurrentProjectInfo.LicenseKind = Licensing.myLicense.Test

		GetMenuItem11().Visible = GlobalSettings.IsTitleVisible
		' Purchase and video items are hidden once the project is licensed.
		Menu_Help_PurchaseInfo.Visible = Not GlobalSettings.CurrentProjectInfo.IsLicensed
		Menu_Help_DemoVideo.Visible = Not GlobalSettings.CurrentProjectInfo.IsLicensed
		Menu_Help_FeaturesVideo.Visible = Not GlobalSettings.CurrentProjectInfo.IsLicensed

	End Sub

	''' <summary>
	''' Items are matched by Name, and Select Case runs only the first matching case, so every
	''' routed item needs a distinct name.
	''' </summary>
	Private Sub FileMenuClick(ByVal d As Object, ByVal e As EventArgs)
		Dim SplitFName() As String
		' Processes pending window messages before any command starts.
		Application.DoEvents()
		Dim SplitIndex, LastItem, ExampleItem As Integer
		Dim sthe_Name As String = CType(d, ToolStripMenuItem).Name

		Select Case sthe_Name

			Case Menu_File_New.Name
				FileSubs(0)

			Case Menu_File_Open.Name
				' The previous selection's name is replaced before FileSubs(1) runs.
				_currentFileName = StringTable.ReadString(385320)
				FileSubs(1)

			Case Menu_File_OpenExample.Name

				_currentFileName = StringTable.ReadString(385320)

				FileSubs(21)

			Case get_MenuItemSlotB().Name, get_MenuItemSlotC().Name, get_MenuItemSlotE().Name, GetMenuItemSlot1().Name, GetMenuItemSlot2().Name, get_MenuItemSlotD().Name

				' The last part of the split item name becomes the upper-cased, trimmed file name.
				SplitIndex = SeriesModule.SplitByAnyChar(CType(d, ToolStripMenuItem).Name, StringTable.ReadString(78470), SplitFName)
				_currentFileName = Trim(UCase(SplitFName(SplitIndex)))

				FileSubs(2)

			Case Menu_File_Last1.Name, Menu_File_Last2.Name, Menu_File_Last3.Name, Menu_File_Last4.Name, Menu_File_Last5.Name, Menu_File_Last6.Name, Menu_File_Last7.Name, Menu_File_Last8.Name

				SplitIndex = SeriesModule.SplitByAnyChar(CType(d, ToolStripMenuItem).Name, StringTable.ReadString(78470), SplitFName)
				If Strings.Left(SplitFName(SplitIndex), 4) = StringTable.ReadString(280738) Then
					' The recent list index maps onto FileSubs codes 3 to 10, e.g. Menu_File_Last1
					' gives 1 + 2 = 3 and Menu_File_Last8 gives 10, between New/Open and Save
					' (11).
					LastItem = Array.IndexOf(_recentFileMenuItems, d)
					FileSubs(LastItem + 2)
				End If
			Case Menu_File_Save.Name
				FileSubs(11)
			Case Menu_File_SaveAs.Name
				FileSubs(12)
			Case GetMenuItem163().Name
				FileSubs(13)
			Case GetMenuItemSlot12().Name, GetMenuItemSlot5().Name, GetMenuItemSlot8().Name, GetMenuItemSlot9().Name, GetMenuItemSlot7().Name, GetMenuItemSlot6().Name, GetMenuItemSlot10().Name, GetMenuItemSlot11().Name, GetMenuItemSlot3().Name, GetMenuItemSlot4().Name
				SplitIndex = SeriesModule.SplitByAnyChar(CType(d, ToolStripMenuItem).Name, StringTable.ReadString(78470), SplitFName)
				_currentFilePath = Trim(UCase(SplitFName(SplitIndex)))

				FileSubs(14)

			Case GetMenuItem02().Name, GetMenuItem032().Name, GetMenuItem06().Name, GetMenuItem07().Name, GetMenuItem052().Name, GetMenuItem04().Name, GetMenuItem082().Name, GetMenuItem09().Name, GetMenuItem01().Name, GetMenuItem022().Name
				SplitIndex = SeriesModule.SplitByAnyChar(CType(d, ToolStripMenuItem).Name, StringTable.ReadString(78470), SplitFName)
				_currentFilePath = Trim(UCase(SplitFName(SplitIndex)))

				FileSubs(15)

			Case GetFileExportToRMenuItem().Name, GetFileExportSubsetToRMenuItem().Name
				FileSubs(51)

			Case Menu_File_Merge.Name
				FileSubs(50)

			Case Menu_File_Print.Name
				FileSubs(16)

			Case Menu_File_PrinterSetup.Name
				FileSubs(17)

			Case Menu_File_PrintSetup.Name
				FileSubs(18)

			' This file-menu item runs edit command 30 rather than a FileSubs code.
			Case GetMenuItemTwo().Name
				ExecuteEditCommand(30)

			Case GetPurchaseMenuItem().Name
				FileSubs(19)

			Case Menu_File_Exit.Name
				FileSubs(20)

			Case Else

				SplitIndex = SeriesModule.SplitByAnyChar(CType(d, ToolStripMenuItem).Name, StringTable.ReadString(78470), SplitFName)

				If Strings.Left(SplitFName(SplitIndex), 6) = StringTable.ReadString(265808) Then
					' Favourites map onto codes 22 to 41, e.g. entry 1 gives 1 + 21 = 22, just
					' above Open Example (21).
					ExampleItem = Array.IndexOf(_favoritesMenuItems, d)

					FileSubs(ExampleItem + 21)
				End If
		End Select

	End Sub

	Private Sub HandleNoOp(ByVal d As Object, ByVal e As EventArgs) Handles Menu_File.DropDownOpening
	End Sub

End Class
End Namespace
