' Declares every control and state field of a Windows Forms window built around three FarPoint
' Spread grids and their sheets. Around the grids it holds a formula text box, a main menu,
' several context menus, toolbar and status-bar buttons, split containers and panels, and a
' BackgroundWorker with a timer named for autosave. Each control field from MenuStrip1 through
' ToolStripSeparator25 is Friend WithEvents, so handlers bind by field name to whatever instance
' the field holds, and NotInheritable means no derived form can reach or replace them. The plain
' fields below the controls track loading, editing, filtering, grouping, searching and file state.
' Only the three ContextMenuStrip lists have initializers, so every other field starts at its
' type's default when the form is constructed.
Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each Friend WithEvents field is wrapped in a property so that Handles clauses in the other
    ''' parts of this partial class attach to whatever instance is assigned. Replacing a control
    ''' instance rewires its handlers without any extra code.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' A SheetView holds one sheet's data and display state. FpSpread is the control that shows
    ''' sheets, so FPS_Data, FPSVI_Short, FPSVI_Long and FPSDS_Data appear only once they are in
    ''' some FpSpread's Sheets collection.
    ''' </summary>
    Friend WithEvents FPS_Data As FarPoint.Win.Spread.SheetView
    ''' <summary>
    ''' An FpSpread shows one sheet at a time, chosen through ActiveSheet or ActiveSheetIndex. A
    ''' SheetView that stays in the Sheets collection keeps its cells while another sheet is active,
    ''' so switching between sheets does not have to rebuild the hidden one.
    ''' </summary>
    Friend WithEvents FPSVI As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FPSVI_Short As FarPoint.Win.Spread.SheetView
    ''' <summary>
    ''' FPS, FPSVI and FPSDS are three separate FpSpread controls, each with its own Sheets
    ''' collection, selection and events. A handler written for one grid's event does not run for
    ''' the other two unless its Handles clause names them as well.
    ''' </summary>
    Friend WithEvents FPS As FarPoint.Win.Spread.FpSpread
    ''' <summary>
    ''' A ToolStripSeparator only draws a dividing line. Its Visible is independent of its
    ''' neighbours, so hiding the items between two separators can leave them side by side, or leave
    ''' one at the top or bottom of a menu, unless the separator is hidden too.
    ''' </summary>
    Friend WithEvents _MnuFile_7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_PrinterSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_PrintSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Print As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_SaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Export As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MnuFile_15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Exit As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These are seven fixed fields, Last2 through Last8, so the number of such entries is set by
    ''' the declarations and not by any list. Because they are WithEvents, one method can name all
    ''' seven in its Handles clause and use the sender argument, which is the clicked
    ''' ToolStripMenuItem, to tell them apart.
    ''' </summary>
    Friend WithEvents Menu_File_Last2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Last3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Last4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Last5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Last6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Last7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Last8 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A top-level menu item raises DropDownOpening each time its list is about to appear. That is
    ''' the last point at which Enabled or Checked can be set on its child items so they match the
    ''' current grid or text box before the user sees them.
    ''' </summary>
    Friend WithEvents Menu_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Databases As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Analysis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Graphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SC_FormulaSheet As RenlevoControls.SplitContainerNC
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    ''' <summary>
    ''' One ToolTip component can carry text for any number of controls. SetToolTip keys the text to
    ''' each control separately, and passing Nothing or an empty string for a control removes that
    ''' control's tip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents _MnuFile_3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Test As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Clicking an item that owns a drop-down still raises that item's own Click event. Any Click
    ''' handler attached to this parent therefore runs as well as the submenu opening.
    ''' </summary>
    Friend WithEvents Menu_File_OpenOther As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_OpenOther_Access As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_OpenOther_Excel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_OpenOther_Text As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_OpenOther_Other As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_OpenOther_s0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_OpenOther_s0z As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Export_s0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Export_s0z As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The export items here and the ExportSubset items further down form two parallel sets with
    ''' matching suffixes. Each item is its own field and event source, so a handler, Enabled rule
    ''' or shortcut set on one set is not mirrored on the other.
    ''' </summary>
    Friend WithEvents Menu_File_Export_Access97 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Export_Excel97 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Export_Excel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem52 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Export_csv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Export_Delimited As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Export_Fixed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem53 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Export_Other As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Redo appears as six separate objects: this item, four context-menu items and the Btn_Redo
    ''' toolbar button. A ToolStripItem can belong to only one ToolStrip at a time, so each menu
    ''' needs its own instance, and enabling or disabling Redo has to touch each one.
    ''' </summary>
    Friend WithEvents Menu_Edit_Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _MnuEdit_1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _MnuEdit_14 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A ContextMenuStrip raises Opening before it appears. Setting Cancel on that event's
    ''' CancelEventArgs stops the menu from showing, which is how a strip can be suppressed for
    ''' cells or states where none of its commands apply.
    ''' </summary>
    Friend WithEvents Context_Edit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Context_Edit_Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Context_Edit_VarInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Edit_RowsCols As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' RichTextBox.Text reports line breaks as a bare line feed, not carriage return plus line
    ''' feed. Text read back from it can therefore differ from the string that was assigned.
    ''' </summary>
    Friend WithEvents FormulaTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents SC_FPS As RenlevoControls.SplitContainerNC
    ''' <summary>
    ''' Context_Edit, Context_EditVI, Context_FormulaBox and Context_FPSDS are four distinct strips.
    ''' While a strip is shown, its SourceControl property reports which control was right-clicked.
    ''' A submenu item reaches the strip through OwnerItem and Owner, not through SourceControl
    ''' directly.
    ''' </summary>
    Friend WithEvents Context_EditVI As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Context_EditVI_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_EditVI_Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FPSVI_Long As FarPoint.Win.Spread.SheetView
    Friend WithEvents Context_EditVI_ValueLabelHome As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripMenuItem flips its Checked state by itself only when CheckOnClick is True.
    ''' Otherwise a Click handler has to set Checked, and an item whose state can also change
    ''' elsewhere must be refreshed from that state before its menu opens.
    ''' </summary>
    Friend WithEvents Context_EditVI_FilterActive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_EditVI_HideFilteredRows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_SeparatorTop As RenlevoControls.PanelNC
    Friend WithEvents Panel_MenuBar As RenlevoControls.PanelNC
    Friend WithEvents Btn_FormulaView As RenlevoControls.ButtonNC
    Friend WithEvents Btn_VarInfo As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The declarations make no link between Btn_VarInfo or Btn_RotateVIView and the View menu's
    ''' VarInfo and RotateVIView items. Any pressed or checked look has to be set on the button and
    ''' on the menu item separately so the two stay consistent.
    ''' </summary>
    Friend WithEvents Btn_RotateVIView As RenlevoControls.ButtonOrange
    Friend WithEvents Panel_StatusBar As RenlevoControls.PanelNC
    Friend WithEvents PanelNC8 As RenlevoControls.PanelNC
    Friend WithEvents ZoomPercentBox1 As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' TrackBar.Value must lie between Minimum and Maximum. Setting it outside that range throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    ''' <summary>
    ''' StatusStrip.SizingGrip draws a resize grip in the lower-right corner. The grip takes effect
    ''' only when the form's border style lets the user resize the window.
    ''' </summary>
    Friend WithEvents SizeGripStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents PanelNC211 As RenlevoControls.PanelNC
    Friend WithEvents Panel_LeftOfFormulaBar As RenlevoControls.PanelNC
    Friend WithEvents PanelNC9 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC6 As RenlevoControls.PanelNC
    Friend WithEvents PanelCurved_VITab As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelNC15 As RenlevoControls.PanelNC
    Friend WithEvents Panel_VIHardBottom As RenlevoControls.PanelNC
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents Panel_FormulaWhiteBack As RenlevoControls.PanelNC
    Friend WithEvents Panel_FormulaGrayBack As RenlevoControls.PanelNC
    Friend WithEvents PanelCurved_FormulaView As RenlevoControls.PanelCurvedNC
    ''' <summary>
    ''' A RichTextBox, unlike a TextBox, shows no built-in right-click menu. Any cut, copy, paste or
    ''' redo commands on right-click for a rich text box must come from a ContextMenuStrip like this
    ''' one.
    ''' </summary>
    Friend WithEvents Context_FormulaBox As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Context_Formula_Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Formula_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Context_Formula_Expand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Formula_Collapse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_OutputSaved3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_OutputSaved4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_OutputSaved5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator54 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Window_Favorites As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The Recent and Favorites items here are menu entries, separate from the RecentList and
    ''' FavoritesList strips declared further down. Items built at run time for either one are wired
    ''' through AddHandler, as the array fields note.
    ''' </summary>
    Friend WithEvents Menu_Window_Recent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_Separator As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Six fixed window slots, Last1 to Last6, and five saved-output slots above them.
    ''' </summary>
    Friend WithEvents Menu_Window_Last1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_Last2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_Last3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_Last4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_Last5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Window_Last6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_Help As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_New As RenlevoControls.ButtonOrange
    Friend WithEvents PanelNC224 As RenlevoControls.PanelNC
    Friend WithEvents Btn_Open As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Last As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Save As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_NavWindow As RenlevoControls.ButtonOrange
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    Friend WithEvents Btn_EditVI As RenlevoControls.ButtonOrange
    Friend WithEvents PanelNC11 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC13 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC215 As RenlevoControls.PanelNC
    ''' <summary>
    ''' By default, clicking a ToolStripButton does not move keyboard focus away from the control
    ''' that had it. The form's ActiveControl is therefore still the grid or text box the user was
    ''' in when Cut, Copy, Paste, Undo or Redo is clicked.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Btn_Cut As System.Windows.Forms.ToolStripButton
    Friend WithEvents Btn_Copy As System.Windows.Forms.ToolStripButton
    Friend WithEvents Btn_Paste As System.Windows.Forms.ToolStripButton
    Friend WithEvents Btn_Undo As System.Windows.Forms.ToolStripButton
    Friend WithEvents Btn_Redo As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel_EditButtonsCover As RenlevoControls.PanelNC
    Friend WithEvents Btn_Fill As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Sort As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_Output As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_OutputGallery As RenlevoControls.ButtonOrange
    Friend WithEvents PanelCurved_EditBar As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelNC5 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC10 As RenlevoControls.PanelNC
    Friend WithEvents PanelCurvedNC3 As RenlevoControls.PanelCurvedNC
    Friend WithEvents PanelNC16 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC12 As RenlevoControls.PanelNC
    Friend WithEvents Menu_View As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_Options As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem51 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View_VarInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_RotateVIView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem55 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View_Toolbar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_BottomBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem56 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View_Zoom As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The nine zoom items run from 40 to 400 in their names. Menu items in a drop-down do not act
    ''' as a radio group, so any code that checks one zoom level must clear Checked on the other
    ''' eight itself.
    ''' </summary>
    Friend WithEvents Menu_View_Zoom_40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_75 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_125 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_150 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_300 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_View_Zoom_400 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator51 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Help_ContactUs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem57 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem58 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Help_MoreHelp_Import As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_MoreHelp_Export As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_MoreHelp_Transformations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_MoreHelp_Filters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem59 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View_FormulaBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem50 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A TableLayoutPanel places each child by its row and column. Hiding a child in an AutoSize
    ''' row or column collapses that row or column, while rows and columns with absolute or percent
    ''' sizes keep their space.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents StatusLabel_Row As RenlevoControls.LabelNC
    Friend WithEvents StatusLabel_Column As RenlevoControls.LabelNC
    Friend WithEvents StatusBtn_RecalcAll As RenlevoControls.ButtonOrange
    Friend WithEvents PanelNC18 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC19 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC20 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC7 As RenlevoControls.PanelNC
    Friend WithEvents StatusPanel_GroupByTransSep As RenlevoControls.PanelNC
    Friend WithEvents PanelNC22 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC23 As RenlevoControls.PanelNC
    Friend WithEvents StatusPanel_TransCommentsSep As RenlevoControls.PanelNC
    Friend WithEvents PanelNC24 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC27 As RenlevoControls.PanelNC
    Friend WithEvents StatusPanel_FilterGroupBySep As RenlevoControls.PanelNC
    Friend WithEvents PanelNC25 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC26 As RenlevoControls.PanelNC
    Friend WithEvents Menu_File_SaveSubset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem62 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_ExportSubset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_ExportSubset_s0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_ExportSubset_s0z As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_ExportSubset_Access97 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_ExportSubset_Excel97 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_ExportSubset_Excel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_ExportSubset_csv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_ExportSubset_Delimited As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_ExportSubset_Fixed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_ExportSubset_Other As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem67 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StatusBtn_Filter As RenlevoControls.ButtonOrange
    Friend WithEvents StatusBtn_Trans As RenlevoControls.ButtonOrange
    Friend WithEvents ToolStripMenuItem71 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_139_SurvParmConvTool_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem72 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem74 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem77 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Help_HelpUpdater As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Edit_VarInfo_ValueOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Edit_VarInfo_Note As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Edit_VarInfo_Filter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Help As RenlevoControls.PanelNC
    Friend WithEvents Btn_ShowHideToolbar As RenlevoControls.ButtonOrange
    Friend WithEvents ToolStripMenuItem46 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Context_EditVI_Rename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Edit_Rename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Recent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_Rename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_VariableInfo_GroupOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_VariableInfo_Note As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_VariableInfo_Filter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_Filter_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem61 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Data_Filter_Activate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_Filter_HideRows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_Transformations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_Transformations_RecodeEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem60 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Data_Transformations_AutoRecalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_ValueLabels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_ValueLabels_ListManager As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_Stack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_Unstack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Description As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem47 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelNC225 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC14 As RenlevoControls.PanelNC
    Friend WithEvents Menu_Edit_AddRowsCols As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem45 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Context_Edit_AddRowsCols As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Edit_Filter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Edit_Filter_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Context_Edit_Filter_Activate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Edit_Filter_HideRows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Edit_Transformations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Edit_Transformations_RecodeEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Context_Edit_Transformations_Autorecalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_File_Export_Access As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_ExportSubset_Access As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View_ShowValueLabels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Data_BoxCoxTransformations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_300_BoxCoxSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_301_BoxCoxMultiGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_302_BoxCoxLinReg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_DemoVideo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_FeaturesVideo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator50 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Every other field named ToolStripMenuItem plus a number in this class is a separator. This
    ''' one is a full ToolStripMenuItem, so it can hold child items and raise Click.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_DataWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator52 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Help_Videos_GettingStarted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator53 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Help_Videos_AllVideos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_GettingStartedWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_HelpVideos As RenlevoControls.ButtonOrange
    Friend WithEvents Menu_Help_Videos_RenamingColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_ColumnLabels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_DataTypeFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_ValueLabels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_ValueOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_Transformations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_Filters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help_Videos_DataFillTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_Purchase As RenlevoControls.ButtonOrange
    Friend WithEvents Menu_Data_Contrasts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem79 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Tools_BoxCoxTransformation As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This item and P_300_BoxCoxSingle are separate objects with matching prefixes, as are the
    ''' MultiGroup and LinReg pairs next to it. One method can name both Click events in its Handles
    ''' clause so the two menus run the same code.
    ''' </summary>
    Friend WithEvents P_300_BoxCoxSingle3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_301_BoxCoxMultiGroup3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_302_BoxCoxLinReg3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so code there must not touch FPS, FPSVI, FPSDS or any
    ''' other control on this form. ProgressChanged and RunWorkerCompleted come back on the thread
    ''' that called RunWorkerAsync, which is the UI thread when the call is made from the form.
    ''' Calling RunWorkerAsync while IsBusy is True throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents AutosaveThread As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread. It keeps ticking while a previous
    ''' autosave is still running, so a tick can arrive while AutosaveThread is busy.
    ''' </summary>
    Friend WithEvents AutoSaveTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' FPSDS and FPSDS_Data follow the same split as FPS and FPS_Data. The SheetView holds the
    ''' cells and the FpSpread displays it, and the FPSDS control gets its own right-click strip,
    ''' Context_FPSDS.
    ''' </summary>
    Friend WithEvents FPSDS As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FPSDS_Data As FarPoint.Win.Spread.SheetView
    Friend WithEvents SC_FPSDS As RenlevoControls.SplitContainerNC
    Friend WithEvents Panel_Bottom_Spacer As RenlevoControls.PanelNC
    Friend WithEvents PanelNC17 As RenlevoControls.PanelNC
    Friend WithEvents ToolStripSeparator143 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_View_DescStat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelCurved_DescStatOpen As RenlevoControls.PanelCurvedNC
    Friend WithEvents Btn_DescStatClose As RenlevoControls.ButtonNC
    Friend WithEvents PanelCurved_DescStatCollapsed As RenlevoControls.PanelCurvedNC
    Friend WithEvents Btn_DescStatOpen As RenlevoControls.ButtonNC
    Friend WithEvents Panel_DescStatOpen As RenlevoControls.PanelNC
    Friend WithEvents Btn_DescStatOptions As RenlevoControls.ButtonOrange
    Friend WithEvents TextBoxNC1 As RenlevoControls.TextBoxNC
    Friend WithEvents P_397_DescStatSumList2 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This strip carries its own Redo, Rename and hide-table items, separate from the matching
    ''' items on the other strips. Clicking Context_FPSDS_Redo runs only handlers attached to that
    ''' item.
    ''' </summary>
    Friend WithEvents Context_FPSDS As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Context_FPSDS_Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator148 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Context_FPSDS_Rename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator147 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator149 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator151 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Context_EditVI_HideTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator150 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Context_FPSDS_ChooseStatistics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_FPSDS_HideTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_FPSDS_Format As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator152 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator153 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator65 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator156 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator144 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Data_DataMatching As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem49 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' P_311_GrubbsTest1b and P_311_GrubbsTest1c are two separate menu items with matching
    ''' prefixes. Each raises its own Click, so a handler has to name or be added to both for either
    ''' menu to respond.
    ''' </summary>
    Friend WithEvents P_311_GrubbsTest1b As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_397_DescStatSumList1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_ClustRand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_424_ClustMeans_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_425_ClustProps_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_426_ClustRates_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_311_GrubbsTest1c As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Tools_DataMatching As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Tools_ClustRand As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The _2 cluster items mirror the _1 items declared above them. They are distinct objects, so
    ''' a handler, Enabled rule or Visible rule applied to one copy is not applied to the other.
    ''' </summary>
    Friend WithEvents P_424_ClustMeans_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_425_ClustProps_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_426_ClustRates_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator145 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator157 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel_UpgradeAd As RenlevoControls.PanelNC
    Friend WithEvents Btn_CloseUpgradeAd As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_UpgradeAd As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC22 As RenlevoControls.LabelNC
    Friend WithEvents PanelNC21 As RenlevoControls.PanelNC
    Friend WithEvents Menu_Data_RandomSampling As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The sampling items come in _1 and _2 copies like the cluster items. They are separate
    ''' fields, each of which needs its own wiring.
    ''' </summary>
    Friend WithEvents P_512_SRS_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_513_StratRS_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem98 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_514_SRSGroup_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_515_StratRSGroup_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator163 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Tools_RandomSampling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_512_SRS_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_513_StratRS_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator164 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_514_SRSGroup_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P_515_StratRSGroup_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator165 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Data_VariableInfo_GroupBy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Edit_VarInfo_GroupBy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_GroupBy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_GroupBy_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator170 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Data_GroupBy_Activate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Data_Filter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBtn_GroupBy As RenlevoControls.ButtonOrange
    Friend WithEvents Context_Edit_GroupBy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Edit_GroupBy_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator171 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Context_Edit_GroupBy_Activate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_EditVI_GroupByActive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_GroupBy As RenlevoControls.DropDownButtonOrangeCustomPopup
    Friend WithEvents Btn_Filter As RenlevoControls.DropDownButtonOrangeCustomPopup
    Friend WithEvents Btn_Transformation As RenlevoControls.DropDownButtonOrangeCustomPopup
    Friend WithEvents PanelNC223 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC222 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC221 As RenlevoControls.PanelNC
    Friend WithEvents Menu_File_Export_ToR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_File_ExportSubset_ToR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' P_537_ExportToR_1 and P_537_ExportToR are two separate menu items with matching prefixes.
    ''' Each raises its own Click event.
    ''' </summary>
    Friend WithEvents P_537_ExportToR_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_537_ExportToR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents P_140_DataEntrySearch_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Btn_DataEntrySearch As RenlevoControls.ButtonOrange
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Public fields can be written from anywhere without any notification. All the Boolean flags
    ''' in this block start False, and the Integer counters start at 0.
    ''' </summary>
    Public GrdFrmLoadedFlag As Boolean
    Public VarInfoShowingFlag As Boolean
    Public DescStatShowingFlag As Boolean
    Public UpdateFPSVIShortFlag As Boolean
    Public FPSVIEditedFlag As Boolean
    ''' <summary>
    ''' Friend fields can be read and written by any code in the same assembly, while the Private
    ''' flags further down can be changed only by code within GrdFrm.
    ''' </summary>
    Friend _sheetDirtyFlag As Boolean
    Friend _autoRecalcFlag As Boolean
    Friend _dataLoadingFlag As Boolean
    ''' <summary>
    ''' A flag that is set before some work and cleared after it stays True if an exception escapes
    ''' in between, unless the clearing is done in a Finally block. Later code that checks the flag
    ''' would then keep skipping its work.
    ''' </summary>
    Friend _zoomChangingFlag As Boolean
    ''' <summary>
    ''' An Integer, not a Boolean, so it can hold more than two states. It starts at 0.
    ''' </summary>
    Public CompatibilityFlag As Integer
    ''' <summary>
    ''' Being Private, this flag and the one below can be set and cleared only by code within
    ''' GrdFrm, unlike the Friend flags above.
    ''' </summary>
    Private _formulaEditingFlag As Boolean
    Private _suppressEventsFlag As Boolean
    ''' <summary>
    ''' Starts at 0 with the form and is not reset by anything shown here.
    ''' </summary>
    Private _autoSaveCounter As Integer

#Region " Row Header Renderers "

#End Region

    ''' <summary>
    ''' Object fields hold value types boxed. CInt on an Object that is Nothing gives 0, so a
    ''' missing cached value reads back the same as a stored zero.
    ''' </summary>
    Private _undoStateCache As Object
    ''' <summary>
    ''' Like the field above it, this starts as Nothing. Member access on it, when Option Strict is
    ''' Off, is resolved only at run time, so a wrong member name fails while running and not when
    ''' compiling.
    ''' </summary>
    Private _cellValue As Object
    ''' <summary>
    ''' Starts at 0, which Spread's zero-based indexing reads as the first row. The default value
    ''' therefore looks exactly like a real anchor on row 0.
    ''' </summary>
    Private _anchorRow As Integer
    ''' <summary>
    ''' Same rule as the row anchor: 0 is the first column, a real cell, and not an empty marker.
    ''' </summary>
    Private _anchorColumn As Integer

    Friend _activeViewKind As Reporting.AppEnums.ActiveTarget

    Private _anchorPosition As Reporting.Values.CellLocation
    Private _sortDirection As Integer
    Private _secondaryPosition As Reporting.Values.CellLocation

    ''' <summary>
    ''' This flag and _sheetDirtyFlag are separate Booleans. Setting one leaves the other unchanged,
    ''' so any code that marks a change has to set each flag it means to affect.
    ''' </summary>
    Private _saveRequiredFlag As Boolean

    ''' <summary>
    ''' Strings start as Nothing, not an empty string. Code reading the current name or path before
    ''' a file is loaded or saved gets Nothing.
    ''' </summary>
    Private _currentFileName As String
    ''' <summary>
    ''' Path.Combine throws ArgumentNullException if either argument is Nothing, while
    ''' Path.GetFileName(Nothing) returns Nothing. Code combining these fields before a file is
    ''' loaded or saved has to allow for both behaviours.
    ''' </summary>
    Private _currentFilePath As String

    Friend _currentFile As Reporting.AppEnums.FileInfoType
    Friend _backupFile As Reporting.AppEnums.FileInfoType
    Friend _lastSavedFileInfo As Reporting.AppEnums.FileInfoType

    Friend _exportPendingFlag As Boolean
    Friend _printPendingFlag As Boolean
    Friend _mergeFlag As Boolean
    Friend _groupByActiveFlag As Boolean

    ''' <summary>
    ''' An array field stays Nothing until it is sized with ReDim or assigned, and UBound on Nothing
    ''' throws. Handles clauses only work on WithEvents fields, so menu items held in this array and
    ''' the next get Click only through AddHandler.
    ''' </summary>
    Private _recentFileMenuItems() As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ReDim _favoritesMenuItems(9) gives ten slots, 0 to 9, each Nothing until assigned. ReDim
    ''' without Preserve discards the existing items, while ReDim Preserve keeps them when only the
    ''' last bound changes.
    ''' </summary>
    Private _favoritesMenuItems() As System.Windows.Forms.ToolStripMenuItem

#Region " Window Menu "
    ''' <summary>
    ''' Public and not WithEvents, so the items stored here cannot be wired with Handles and need
    ''' AddHandler. The array is Nothing until it is filled.
    ''' </summary>
    Public MnuWindow() As System.Windows.Forms.ToolStripMenuItem

#End Region

    Friend _groupByDefinition As Reporting.AppEnums.GroupByDefinition
    Friend _groupBy As Reporting.AppEnums.GroupBySystemType
    Friend _columnSelection As Reporting.AppEnums.ColumnSelection
    Private _restoringStateFlag As Boolean
    Friend _exportOptions As Reporting.AppEnums.ExportOptions

    Friend _timingActiveFlag As Boolean
    ''' <summary>
    ''' A Long tick difference turned into Integer with CInt throws OverflowException above
    ''' 2,147,483,647 when integer checks are on, as they are by default.
    ''' </summary>
    Friend _loadStartTicks As Long
    ''' <summary>
    ''' DateTime ticks count 100-nanosecond units, so a difference of 25,000,000 is 2.5 seconds.
    ''' Stopwatch.GetTimestamp values use Stopwatch.Frequency instead, so start and end values must
    ''' come from the same clock before they are subtracted.
    ''' </summary>
    Friend _loadEndTicks As Long

    ''' <summary>
    ''' WithEvents fields are properties in VB. Assigning a new instance moves every Handles-bound
    ''' handler from the old object to the new one, and assigning Nothing detaches them all.
    ''' </summary>
    Public WithEvents RecentList As System.Windows.Forms.ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip()
    ''' <summary>
    ''' Field initializers run in the constructor after the base Form constructor and before the
    ''' rest of the constructor body. These strips therefore already exist before anything else in
    ''' the constructor touches them.
    ''' </summary>
    Public WithEvents FavoritesList As System.Windows.Forms.ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip()
    Public WithEvents CurrentsList As System.Windows.Forms.ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip()

    ''' <summary>
    ''' Delegate equality compares target and method. RemoveHandler therefore detaches using either
    ''' this stored delegate or a fresh AddressOf to the same method on the same instance.
    ''' </summary>
    Private _undoRedoHandler As FarPoint.Win.Spread.UndoRedo.UndoRedoEventHandler
    ''' <summary>
    ''' Nothing until the first search or replace. The case flag below starts False.
    ''' </summary>
    Private _lastSearchText As String
    ''' <summary>
    ''' Like _lastSearchText, this starts as Nothing. Len on a Nothing string returns 0, but calling
    ''' .Length on it throws NullReferenceException.
    ''' </summary>
    Private _lastReplaceText As String
    Private _searchCaseFlag As Boolean

    Friend _dataProcessor As Reporting.AppEnums.DataProcessor
    Friend _outputProcessor As Reporting.AppEnums.OutputProcessor
    Private _analysisSession As Reporting.AppEnums.AnalysisSession

    Private _menuRefreshFlag As Boolean
    Private _toolbarVisibleFlag As Boolean
    Private _viewLockedFlag As Boolean

    Friend LookupData As Reporting.ProcDataHelpers.AnalysisOptions
    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Private _maxRecentFiles As Integer

End Class
End Namespace
