Imports RenlevoControls

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class OptionsFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents PanelFormBack1 As PanelFormBack
    Friend WithEvents PanelBlueBorder1 As PanelBlueBorder
    Friend WithEvents PanelNC5 As PanelNC
    Friend WithEvents PanelNC6 As PanelNC
    Friend WithEvents TabControlNC1 As TabControlNC
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PanelBlueBorder3 As PanelBlueBorder
    Friend WithEvents PanelNC1 As PanelNC
    Friend WithEvents Context_Edit_ChiSquare As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ChiSquare_Menu_Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChiSquare_Menu_Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChiSquare_Menu_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ChiSquare_Menu_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChiSquare_Menu_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChiSquare_Menu_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChiSquare_Menu_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ChiSquare_Menu_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChiSquare_Menu_Reset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Context_Edit_Mult As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Mult_Menu_Undo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mult_Menu_Redo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mult_Menu_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Mult_Menu_Cut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mult_Menu_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mult_Menu_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mult_Menu_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Mult_Menu_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mult_Menu_Reset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Check_PageNumbers As RenlevoControls.CheckBoxNC
    Friend WithEvents TextBox_Title As RenlevoControls.TextBoxNC
    Friend WithEvents Check_Title As CheckBoxNC
    Friend WithEvents Check_CenterTitle As CheckBoxNC
    Friend WithEvents Check_PageBreaks As CheckBoxNC
    Friend WithEvents Check_TimeDate As CheckBoxNC
    Friend WithEvents Label191 As LabelNC
    Friend WithEvents Spin_Prec As SpinBoxNC
    Friend WithEvents LabelNC9 As LabelNC
    Friend WithEvents LabelNC12 As LabelNC
    Friend WithEvents Spin_MaxPoissonN As SpinBoxNC
    Friend WithEvents LabelNC11 As LabelNC
    Friend WithEvents LabelNC10 As LabelNC
    Friend WithEvents Spin_AzeroI As SpinBoxNC
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents LabelNC13 As LabelNC
    Friend WithEvents LabelNC14 As LabelNC
    Friend WithEvents Spin_NumSpreadRows As SpinBoxNC
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Check_ExitWindow As CheckBoxNC
    Friend WithEvents Spin_NumSpreadCols As SpinBoxNC
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents LabelNC5 As LabelNC
    Friend WithEvents PanelNC110 As PanelNC
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelNC4 As PanelNC
    Friend WithEvents PanelHeadingUnderlineTop3 As PanelHeadingUnderlineTop
    Friend WithEvents PanelHeadingUnderlineTop2 As PanelHeadingUnderlineTop
    Friend WithEvents PanelHeadingUnderlineTop1 As PanelHeadingUnderlineTop
    Friend WithEvents PanelHeadingUnderlineTop4 As PanelHeadingUnderlineTop
    Friend WithEvents Label_Azero As LabelNC
    Friend WithEvents Label_Prec As LabelNC
    Friend WithEvents PanelHeadingUnderlineTop6 As PanelHeadingUnderlineTop
    Friend WithEvents PanelHeadingUnderlineTop8 As PanelHeadingUnderlineTop
    Friend WithEvents PanelHeadingUnderlineTop9 As PanelHeadingUnderlineTop
    Friend WithEvents Check_ProcInfo As CheckBoxNC
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents PanelHeadingUnderlineTop11 As PanelHeadingUnderlineTop
    Friend WithEvents LabelNC18 As LabelNC
    Friend WithEvents LabelNC16 As LabelNC
    Friend WithEvents LabelNC15 As LabelNC
    Friend WithEvents Label_TempDirectory As LabelNC
    Friend WithEvents Label_UserDataDirectory As LabelNC
    Friend WithEvents Label_InstallDirectory As LabelNC
    Friend WithEvents Btn_ChangeTempDataDir As ButtonNC
    Friend WithEvents Btn_ChangeUserDataDir As ButtonNC
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Check_3DHighRes As CheckBoxNC
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents PanelHeadingUnderlineTop5 As PanelHeadingUnderlineTop
    Friend WithEvents Check_SymbolDropDownBorder As CheckBoxNC
    Friend WithEvents PanelHeadingUnderlineTop10 As PanelHeadingUnderlineTop
    Friend WithEvents Spin_Radius As SpinBoxNC
    Friend WithEvents LabelNC4 As LabelNC
    Friend WithEvents Check_Filter As CheckBoxNC
    Friend WithEvents Check_DatabaseName As CheckBoxNC
    Friend WithEvents Label_PCAAzero As LabelNC
    Friend WithEvents LabelNC8 As LabelNC
    Friend WithEvents Spin_PCAAzeroI As SpinBoxNC
    Friend WithEvents LabelNC19 As LabelNC
    Friend WithEvents Spin_QuantIters As SpinBoxNC
    Friend WithEvents LabelNC22 As LabelNC
    Friend WithEvents Spin_MaxLists As SpinBoxNC
    Friend WithEvents LabelNC21 As LabelNC
    Friend WithEvents Spin_MaxNonPar As SpinBoxNC
    Friend WithEvents LabelNC20 As LabelNC
    Friend WithEvents PanelHeadingUnderlineTop7 As PanelHeadingUnderlineTop
    Friend WithEvents PanelHeadingUnderlineTop12 As PanelHeadingUnderlineTop
    Friend WithEvents LabelNC3 As LabelNC
    Friend WithEvents Spin_NumFilterListVals As SpinBoxNC
    Friend WithEvents PanelHeadingUnderlineTop13 As PanelHeadingUnderlineTop
    Friend WithEvents Check_Tooltips As CheckBoxNC
    Friend WithEvents Btn_GotoAppDataFolder As ButtonNC
    Friend WithEvents Btn_GotoMacrosFolder As ButtonNC
    Friend WithEvents Btn_GotoInstallFolder As ButtonNC
    Friend WithEvents Label_DocumentsDirectory As LabelNC
    Friend WithEvents LabelNC6 As LabelNC
    Friend WithEvents Btn_GotoMyDocsFolder As ButtonNC
    Friend WithEvents Check_EditDuringRun As CheckBoxNC
    Friend WithEvents LabelNC7 As LabelNC
    Friend WithEvents Spin_LinesPerPageAdjustment As SpinBoxNC
    Friend WithEvents PanelHeadingUnderlineTop14 As PanelHeadingUnderlineTop
    Friend WithEvents Check_StartupWelcome As CheckBoxNC
    Friend WithEvents LabelNC23 As LabelNC
    Friend WithEvents Check_Version As CheckBoxNC
    Friend WithEvents Spin_MinItems3DRenderGC As SpinBoxNC
    Friend WithEvents LabelNC24 As LabelNC
    Friend WithEvents PanelHeadingUnderlineTop15 As PanelHeadingUnderlineTop
    Friend WithEvents LabelNC25 As LabelNC
    Friend WithEvents Check_AutoRecoverActive As CheckBoxNC
    Friend WithEvents Spin_AutoSaveFrequency As SpinBoxNC
    Friend WithEvents Btn_GotoAutoRecoverFolder As ButtonNC
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents PanelHeadingUnderlineTop16 As PanelHeadingUnderlineTop
    Friend WithEvents Check_AutosaveProcSettings As CheckBoxNC
    Friend WithEvents Label_AutosaveSettingsFolder As LabelNC
    Friend WithEvents LabelNC26 As LabelNC
    Friend WithEvents Btn_GotoAutosaveSettingsFolder As ButtonNC
    Friend WithEvents Btn_ChangeAutosaveSettingsFolder As ButtonNC
    Friend WithEvents Check_OutputProcSettings As CheckBoxNC
    Friend WithEvents LabelNC27 As LabelNC
    Friend WithEvents PanelHeadingUnderlineTop17 As PanelHeadingUnderlineTop
    Friend WithEvents LabelNC29 As LabelNC
    Friend WithEvents Btn_PageTitleColor As SplitButton
    Friend WithEvents Btn_TableTextColor As SplitButton
    Friend WithEvents Btn_TableLineColor As SplitButton
    Friend WithEvents Btn_PageHeaderColor As SplitButton
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents PanelHeadingUnderlineTop18 As PanelHeadingUnderlineTop
    Friend WithEvents Btn_Update As ButtonNC
    Friend WithEvents Check_CheckForUpdates As CheckBoxNC
    Friend WithEvents LabelNC30 As LabelNC
    Friend WithEvents DropDown_UpdateCheckFreq As ComboBoxNC
    Friend WithEvents LabelNC34 As LabelNC
    Friend WithEvents DropDown_PageOrientation As ComboBoxNC
    Friend WithEvents LabelNC31 As LabelNC
    Friend WithEvents LabelNC32 As LabelNC
    Friend WithEvents DropDown_ValueLabels As ComboBoxNC
    Friend WithEvents DropDown_VariableNames As ComboBoxNC
    Friend WithEvents LabelNC33 As LabelNC
    Friend WithEvents DropDown_PageSize As ComboBoxNC
    Friend WithEvents PanelHeadingUnderlineTop19 As PanelHeadingUnderlineTop
    Friend WithEvents Check_VarValueLabel As CheckBoxNC
    Friend WithEvents DropDown_TableLines As ComboBoxNC
    Friend WithEvents LabelNC1 As LabelNC
    Friend WithEvents PanelHeadingUnderlineTop20 As PanelHeadingUnderlineTop
    Friend WithEvents ComboBox_FontName As ComboBoxNC
    Friend WithEvents Spin_ReportFontSize As SpinBoxNC
    Friend WithEvents LabelNC2 As LabelNC
    Friend WithEvents Spin_FootnoteFontSize As SpinBoxNC
    Friend WithEvents LabelNC17 As LabelNC
    Friend WithEvents LabelNC35 As LabelNC
    Friend WithEvents Btn_TableTitleColor As SplitButton
    Friend WithEvents LabelNC36 As LabelNC
    Friend WithEvents LabelNC37 As LabelNC

    Private _lastSelectedTab As Integer
    Private _isDirty As Boolean
    Private _checkValue1 As Integer
    Private _checkValue2 As Integer
    Private _checkValue3 As Integer
    Private _minFontSize As Integer
    Private _maxFontSize As Integer
    Private _checkValue5 As Integer
    Private _defaultDecimals As Integer
    Private _floatValue1 As Single
    Private _marginTop As Single
    Private _marginBottom As Single
    Private _checkValue6 As Integer
    Private _checkValue7 As Integer
    Private _pageTitleColor As Color
    Private _tableTextColor As Color
    Private _tableLineColor As Color
    Private _pageHeaderColor As Color
    Private _tableTitleColor As Color
    Private _checkValue8 As Integer
    Private _checkValue9 As Integer
    Private _defaultTempPath As String
    Private _autoSaveMinutes As Integer
    Private _checkValue11 As Integer
    Private _checkValue12 As Integer
    Private _checkValue13 As Integer
    Private _checkValue14 As Integer
    Private _checkValue15 As Integer
    Private _checkValue16 As Integer
    Private _checkValue17 As Integer
    Private _azeroValue As Double
    Private _doubleValue2 As Double
    Private _doubleValue3 As Double
    Private _doubleValue4 As Double
    Private _maxPoissonN As Integer
    Private _azeroIndex As Integer
    Private _pcaAzeroIndex As Integer
    Private _linesPerPageAdjustment As Integer
    Private _autoSaveFrequency As Integer
    Private _reportFontSize As Integer
    Private _fontName As String
    Private _footnoteFontSize As Integer
    Private _spinValue11 As Integer
    Private _reportSettings As Reporting.AutoReportModule.ReportSettings
    Private _printSettings As Reporting.AutoReportModule.PrintSettings
    Private _displayStyleFirst As Reporting.AppEnums.DisplayStyle
    Private _displayStyleSecond As Reporting.AppEnums.DisplayStyle
    Private _macrosFolder As String
    Private _installFolder As String
    Private _documentsFolder As String
    Private _spinValue6 As Integer
    Private _checkValue18 As Integer
    Private _installDirectoryIndex As Integer
    Private _autosaveSettingsFolder As String
    Private _checkValue19 As Integer
    Private _checkValue20 As Integer
    Private _checkValue21 As Integer
    Private _outputDigitLimit As Integer
    Friend _isUpdateAvailable As Boolean
End Class
End Namespace
