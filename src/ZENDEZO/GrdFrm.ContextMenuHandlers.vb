' Context-menu clicks are forwarded to the matching main-menu items, a tooltip session flag is
' switched on and off, and click handlers are wired onto whole menu trees. OnContextMenuItemClick
' compares the sender's Name against groups of context items and calls PerformClick on one
' main-menu item, so each action's logic runs through the main-menu handlers. AttachClickHandlers
' walks a menu item's drop-downs depth-first and attaches one handler, chosen by menu kind, to
' each ToolStripMenuItem that has no drop-down items. For the ContextMenu kind it attaches
' OnContextMenuItemClick. BeginEditSession and EndEditSession only set ToolTipHelper.SessionActive
' to True and False.
Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
Inherits System.Windows.Forms.Form
''' <summary>
''' Main-menu items like these are the PerformClick targets of OnContextMenuItemClick, so their own
''' Click handlers do the actual work.
''' </summary>
Public WithEvents Menu_Edit_Undo As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Menu_Edit_Cut As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Menu_Edit_Copy As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Menu_Edit_Paste As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Menu_Edit_PasteRotated As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Menu_Edit_Clear As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Menu_Edit_Find As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Menu_Edit_Replace As System.Windows.Forms.ToolStripMenuItem
''' <summary>
''' Context items are matched only by Name, so each must have a Name distinct from every other item
''' listed in the dispatcher.
''' </summary>
Public WithEvents Context_Edit_Undo As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_Edit_Cut As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_Edit_Copy As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_Edit_Paste As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_Edit_PasteRotated As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_Edit_Clear As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_Edit_Find As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_Edit_Replace As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_Edit_Font As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_Edit_ResizeRC_Defaults As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_Edit_ResizeRC_DataTitles As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_Edit_ResizeRC_Data As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_EditVI_Undo As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_EditVI_Cut As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_EditVI_Copy As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_EditVI_Paste As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_EditVI_PasteRotated As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_EditVI_Clear As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Menu_Edit_CopyWithFilter As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_Edit_CopyWithFilter As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Menu_Edit_ConditionalSearch As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_Edit_DataEntrySearch As System.Windows.Forms.ToolStripMenuItem
Public WithEvents Context_Edit_ConditionalSearch As System.Windows.Forms.ToolStripMenuItem
''' <summary>
''' Routes a context-menu click by the clicked item's Name; the sender must be a ToolStripMenuItem,
''' or the CType below throws InvalidCastException.
''' </summary>
Private Sub OnContextMenuItemClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Pending window messages are processed before dispatching, so other queued handlers can
        ' run at this point, before the forwarded action.
        System.Windows.Forms.Application.DoEvents()
        Dim i As Integer
        
        ' VB takes only the first Case that matches, and any Name not listed falls into the empty
        ' Case Else and does nothing.
        Select Case CType(eventSender, System.Windows.Forms.ToolStripMenuItem).Name
            
            Case Context_Edit_Undo.Name, Context_EditVI_Undo.Name, Context_Formula_Undo.Name, Context_FPSDS_Undo.Name
                Menu_Edit_Undo.PerformClick()
            ' The four items here, including Context_FPSDS_Redo, all forward to whatever item
            ' GetMenuItemSlot12 returns; the accessors are called each time this Select is
            ' evaluated.
            Case GetMenuItemSlot13().Name, GetMenuItemSlot15().Name, GetMenuItemTertiary().Name, Context_FPSDS_Redo.Name
                GetMenuItemSlot12().PerformClick()
            Case Context_Edit_Cut.Name, Context_EditVI_Cut.Name, Context_Formula_Cut.Name
                Menu_Edit_Cut.PerformClick()
            Case Context_Edit_Copy.Name, Context_EditVI_Copy.Name, Context_Formula_Copy.Name, Context_FPSDS_Copy.Name
                Menu_Edit_Copy.PerformClick()
            Case Context_Edit_CopyAll.Name, Context_EditVI_CopyAll.Name, Context_FPSDS_CopyAll.Name
                Menu_Edit_CopyAll.PerformClick()
            Case Context_Edit_CopyWithFilter.Name
                Menu_Edit_CopyWithFilter.PerformClick()
            Case Context_Edit_CopyAllWithFilter.Name
                Menu_Edit_CopyAllWithFilter.PerformClick()
            Case Context_Edit_Paste.Name, Context_EditVI_Paste.Name, Context_Formula_Paste.Name
                Menu_Edit_Paste.PerformClick()
            Case Context_Edit_PasteRotated.Name, Context_EditVI_PasteRotated.Name
                Menu_Edit_PasteRotated.PerformClick()
            Case GetMenuItemQuaternary().Name, GetMenuItemQuinary().Name
                ' Rather than PerformClick, the collapse logic is invoked directly with a
                ' synthetic left-button, one-click mouse-up at (0,0) on the button from
                ' GetHoverButtonPrimary.
                OnCollapseButtonMouseUp(GetHoverButtonPrimary(), New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
            Case Context_Edit_Clear.Name, Context_EditVI_Clear.Name
                Menu_Edit_Clear.PerformClick()
            Case Context_Edit_Find.Name
                Menu_Edit_Find.PerformClick()
            Case Context_Edit_Replace.Name
                Menu_Edit_Replace.PerformClick()
            ' Rename items and Context_Edit_VarInfo_Name below trigger the same
            ' Menu_Data_VariableInfo_Name item.
            Case Context_Edit_Rename.Name, Context_EditVI_Rename.Name, Context_FPSDS_Rename.Name
                Menu_Data_VariableInfo_Name.PerformClick()
            Case Context_Edit_VarInfo_Name.Name
                Menu_Data_VariableInfo_Name.PerformClick()
            Case Context_Edit_VarInfo_Label.Name
                Menu_Data_VariableInfo_Label.PerformClick()
            Case Context_Edit_VarInfo_DataType.Name
                Menu_Data_VariableInfo_DataType.PerformClick()
            Case Context_Edit_VarInfo_Format.Name
                Menu_Data_VariableInfo_Format.PerformClick()
            Case Context_Edit_VarInfo_ValueLabels.Name
                Menu_Data_VariableInfo_ValueLabel.PerformClick()
            Case Context_Edit_VarInfo_ValueOrder.Name
                Menu_Data_VariableInfo_GroupOrder.PerformClick()
            Case Context_Edit_VarInfo_Transformation.Name
                Menu_Data_VariableInfo_Transformation.PerformClick()
            Case Context_Edit_VarInfo_Note.Name
                Menu_Data_VariableInfo_Note.PerformClick()
            Case Context_Edit_VarInfo_GroupBy.Name
                Menu_Data_VariableInfo_GroupBy.PerformClick()
            Case Context_Edit_VarInfo_Filter.Name
                Menu_Data_VariableInfo_Filter.PerformClick()
            ' The index that picks the action comes from the active row of PreviewSheet when
            ' SplitMode is Disabled, otherwise from the active column of GetSheetView2.
            Case GetMenuItemSlot14().Name
                If SplitMode = AppEnums.DataStore.Disabled Then
                    i = PreviewSheet.ActiveRowIndex
                Else
                    i = GetSheetView2().ActiveColumnIndex
                End If
                ' Indexes 0 to 9 map to the VariableInfo items in the same order as the explicit
                ' cases above, and 10 calls FilterSubs(6, Me). For example, active column 4
                ' triggers ValueLabel. Any other index, such as -1 or 11, does nothing.
                Select Case i
                    Case 0
                        Menu_Data_VariableInfo_Name.PerformClick()
                    Case 1
                        Menu_Data_VariableInfo_Label.PerformClick()
                    Case 2
                        Menu_Data_VariableInfo_DataType.PerformClick()
                    Case 3
                        Menu_Data_VariableInfo_Format.PerformClick()
                    Case 4
                        Menu_Data_VariableInfo_ValueLabel.PerformClick()
                    Case 5
                        Menu_Data_VariableInfo_GroupOrder.PerformClick()
                    Case 6
                        Menu_Data_VariableInfo_Transformation.PerformClick()
                    Case 7
                        Menu_Data_VariableInfo_Note.PerformClick()
                    Case 8
                        Menu_Data_VariableInfo_GroupBy.PerformClick()
                    Case 9
                        Menu_Data_VariableInfo_Filter.PerformClick()
                    Case 10
                        FilterSubs(6, Me)
                    Case Else
                End Select
            Case Context_Edit_Font.Name
                Menu_Data_Font.PerformClick()
            Case Context_Edit_Filter_Edit.Name
                Menu_Data_Filter_Edit.PerformClick()
            ' A second item from GetMenuItemPrimary shares this target, as GetMenuItemSecondary
            ' and GetAmber do in the next cases.
            Case Context_Edit_Filter_Activate.Name, GetMenuItemPrimary().Name
                Menu_Data_Filter_Activate.PerformClick()
            Case Context_Edit_Filter_HideRows.Name, GetMenuItemSecondary().Name
                Menu_Data_Filter_HideRows.PerformClick()
            Case Context_Edit_GroupBy_Edit.Name
                Menu_Data_GroupBy_Edit.PerformClick()
            Case Context_Edit_GroupBy_Activate.Name, GetAmber().Name
                Menu_Data_GroupBy_Activate.PerformClick()
            Case Context_Edit_Transformations_Edit.Name
                Menu_Data_Transformations_Edit.PerformClick()
            Case Context_Edit_Transformations_IfThenEdit.Name
                Menu_Data_Transformations_IfThenEdit.PerformClick()
            Case Context_Edit_Transformations_RecodeEdit.Name
                Menu_Data_Transformations_RecodeEdit.PerformClick()
            Case Context_Edit_Transformations_Autorecalc.Name
                Menu_Data_Transformations_AutoRecalc.PerformClick()
            Case Context_Edit_Transformations_RecalcAll.Name
                Menu_Data_Transformations_RecalcAll.PerformClick()
            ' Value-label list management is reachable from the context menu only through the item
            ' returned by GetMenuItemSlot16.
            Case GetMenuItemSlot16().Name
                Menu_Data_ValueLabels_ListManager.PerformClick()
            Case Context_Edit_AddRowsCols.Name
                Menu_Edit_AddRowsCols.PerformClick()
            Case Context_Edit_Insert.Name, Context_EditVI_Insert.Name, Context_FPSDS_Insert.Name
                Menu_Edit_Insert.PerformClick()
            Case Context_Edit_Delete.Name, Context_EditVI_Delete.Name, Context_FPSDS_Delete.Name
                Menu_Edit_Delete.PerformClick()
            Case Context_Edit_ResizeRC_Data.Name
                Menu_Edit_ResizeRC_Data.PerformClick()
            Case Context_Edit_ResizeRC_DataTitles.Name
                Menu_Edit_ResizeRC_DataTitles.PerformClick()
            Case Context_Edit_ResizeRC_Defaults.Name
                Menu_Edit_ResizeRC_Defaults.PerformClick()
            Case Context_Edit_Sort.Name
                Menu_Data_Sort.PerformClick()
            Case Context_Edit_Fill.Name
                Menu_Data_Fill.PerformClick()
            Case Context_Edit_ConditionalSearch.Name
                Menu_Edit_ConditionalSearch.PerformClick()
            Case Context_Edit_DataEntrySearch.Name
                Menu_Data_DataEntrySearch.PerformClick()
            ' The two HideTable items forward to different targets, GetMenuItem23 and
            ' GetMenuItemThree, not to one shared menu item.
            Case Context_FPSDS_HideTable.Name
                GetMenuItem23().PerformClick()
            Case Context_EditVI_HideTable.Name
                GetMenuItemThree().PerformClick()
            Case Context_FPSDS_ChooseStatistics.Name, Context_FPSDS_Format.Name
                ' GetOrangeButton's result is cast to Button before clicking, and both
                ' ChooseStatistics and Format trigger that same button.
                CType(GetOrangeButton(), System.Windows.Forms.Button).PerformClick()
            Case Else
        End Select
        
    End Sub
    
    ''' <summary>
    ''' Sets the shared tooltip flag; it stays True until EndEditSession runs.
    ''' </summary>
    Private Sub BeginEditSession(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ToolTipHelper.SessionActive = True
    End Sub
    
    
    ''' <summary>
    ''' Clears the flag set by BeginEditSession.
    ''' </summary>
    Private Sub EndEditSession(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ToolTipHelper.SessionActive = False
    End Sub
    
    
    ''' <summary>
    ''' Recursive wiring step: leaf menu items get exactly one handler for MHandler, and parent menu
    ''' items pass MHandler to each child. Since AddHandler does not skip duplicates, wiring the
    ''' same item twice makes one click run its handler twice.
    ''' </summary>
    Private Sub AttachClickHandlers(ByRef ctl As System.Windows.Forms.ToolStripItem, ByVal MHandler As MenuEvents.MenuClickKind)
        
        Dim itIsADropDownMenu As Boolean
        Dim ddMenuIsEmpty As Boolean
        
        ' Only ToolStripMenuItem counts here; any other ToolStripItem type leaves both flags
        ' False, so the method reaches the end and attaches nothing.
        If TypeOf ctl Is System.Windows.Forms.ToolStripMenuItem Then
            itIsADropDownMenu = True
            If CType(ctl, System.Windows.Forms.ToolStripMenuItem).DropDownItems.Count = 0 Then
                ddMenuIsEmpty = True
            End If
        End If
        
        ' A leaf is a ToolStripMenuItem with zero drop-down items; it gets its handler and the
        ' method exits without recursing.
        If ddMenuIsEmpty = True Then
            Select Case MHandler
                Case MenuEvents.MenuClickKind.FileMenu
                    AddHandler ctl.Click, AddressOf FileMenuClick
                Case MenuEvents.MenuClickKind.EditMenu
                    AddHandler ctl.Click, AddressOf EditMenuClick
                Case MenuEvents.MenuClickKind.DataMenu
                    AddHandler ctl.Click, AddressOf DispatchMenuClick
                Case MenuEvents.MenuClickKind.AnalysisMenu
                    ' Analysis items whose first two Name characters equal the StringTable entry
                    ' are passed to MenuEvents.AddHandlerForControlActal with the SharedHelp kind
                    ' instead. Strings.Left returns the whole Name when it has fewer than two
                    ' characters.
                    If Strings.Left(ctl.Name, 2) = StringTable.ReadString(419571) Then
                        MenuEvents.AddHandlerForControlActal(ctl, MenuEvents.MenuClickKind.SharedHelp)
                    Else
                        AddHandler ctl.Click, AddressOf OnMenuItemClick
                    End If
                Case MenuEvents.MenuClickKind.SharedHelp
                    AddHandler ctl.Click, AddressOf HelpMenuHandlers.OnMenuItemClicked
                Case MenuEvents.MenuClickKind.HelpMenu
                    AddHandler ctl.Click, AddressOf OnHelpMenuClick
                Case MenuEvents.MenuClickKind.ContextMenu
                    AddHandler ctl.Click, AddressOf OnContextMenuItemClick
                ' Toolbar, StatusStrip, TabPage, NoHandler and unlisted kinds attach nothing here,
                ' but the Exit Sub below still ends the call, so such leaves stay unwired by this
                ' method.
                Case MenuEvents.MenuClickKind.Toolbar
                    
                Case MenuEvents.MenuClickKind.StatusStrip
                    
                Case MenuEvents.MenuClickKind.TabPage
                    
                Case MenuEvents.MenuClickKind.NoHandler
                    
                Case Else

            End Select
            Exit Sub
        End If
        ' Parent items never get a handler themselves, and the same MHandler goes to the whole
        ' subtree. For example, with a File item holding a Recent submenu of three entries, File
        ' and Recent get none and the three entries each get FileMenuClick.
        If itIsADropDownMenu Then
            Dim item As System.Windows.Forms.ToolStripItem
            ' The recursive calls only add handlers and never change DropDownItems, so enumerating
            ' the collection during recursion is unaffected.
            For Each item In CType(ctl, System.Windows.Forms.ToolStripMenuItem).DropDownItems
                AttachClickHandlers(item, MHandler)
            Next item
        End If
    End Sub
    
End Class
End Namespace
