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

    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents CheckBox22 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox12 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox52 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox32 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox6 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox1 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox8 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox42 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox62 As RenlevoControls.CheckBoxNC
    Friend WithEvents CheckBox7 As RenlevoControls.CheckBoxNC
    Friend WithEvents ComboBox1 As RenlevoControls.ComboBoxNC
    Friend WithEvents Button5 As RenlevoControls.ButtonNC
    Friend WithEvents Label7 As RenlevoControls.LabelNC
    Friend WithEvents Button1 As RenlevoControls.ButtonNC
    Friend WithEvents Button2 As RenlevoControls.ButtonNC
    Friend WithEvents Button3 As RenlevoControls.ButtonNC
    Friend WithEvents Button4 As RenlevoControls.ButtonNC
    Friend WithEvents Button6 As RenlevoControls.ButtonNC
    Friend WithEvents ComboBox4 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox3 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox5 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox2 As RenlevoControls.ComboBoxNC
    Friend WithEvents ComboBox6 As RenlevoControls.ComboBoxNC
    Friend WithEvents TextBox1 As RenlevoControls.TextBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents Label9 As RenlevoControls.LabelNC
    Friend WithEvents ComboBox7 As RenlevoControls.ComboBoxNC
    Friend WithEvents UpdateLabel As RenlevoControls.LabelNC
    Friend WithEvents Label1 As RenlevoControls.LabelNC

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeOptionsDesigner()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.TabControlNC1 = New RenlevoControls.TabControlNC()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.Context_Edit_ChiSquare = New System.Windows.Forms.ContextMenuStrip()
        Me.ChiSquare_Menu_Undo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChiSquare_Menu_Redo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChiSquare_Menu_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChiSquare_Menu_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChiSquare_Menu_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChiSquare_Menu_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChiSquare_Menu_Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChiSquare_Menu_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChiSquare_Menu_Reset = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Edit_Mult = New System.Windows.Forms.ContextMenuStrip()
        Me.Mult_Menu_Undo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mult_Menu_Redo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mult_Menu_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Mult_Menu_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mult_Menu_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mult_Menu_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mult_Menu_Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Mult_Menu_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mult_Menu_Reset = New System.Windows.Forms.ToolStripMenuItem()
        Me.Check_PageNumbers = New RenlevoControls.CheckBoxNC()
        Me.TextBox_Title = New RenlevoControls.TextBoxNC()
        Me.Check_Title = New RenlevoControls.CheckBoxNC()
        Me.Check_CenterTitle = New RenlevoControls.CheckBoxNC()
        Me.Check_PageBreaks = New RenlevoControls.CheckBoxNC()
        Me.Check_TimeDate = New RenlevoControls.CheckBoxNC()
        Me.Label191 = New RenlevoControls.LabelNC()
        Me.Spin_Prec = New RenlevoControls.SpinBoxNC()
        Me.LabelNC9 = New RenlevoControls.LabelNC()
        Me.LabelNC12 = New RenlevoControls.LabelNC()
        Me.Spin_MaxPoissonN = New RenlevoControls.SpinBoxNC()
        Me.LabelNC11 = New RenlevoControls.LabelNC()
        Me.LabelNC10 = New RenlevoControls.LabelNC()
        Me.Spin_AzeroI = New RenlevoControls.SpinBoxNC()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.LabelNC13 = New RenlevoControls.LabelNC()
        Me.LabelNC14 = New RenlevoControls.LabelNC()
        Me.Spin_NumSpreadRows = New RenlevoControls.SpinBoxNC()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Check_ExitWindow = New RenlevoControls.CheckBoxNC()
        Me.Spin_NumSpreadCols = New RenlevoControls.SpinBoxNC()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.LabelNC5 = New RenlevoControls.LabelNC()
        Me.PanelNC110 = New RenlevoControls.PanelNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.PanelHeadingUnderlineTop3 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeadingUnderlineTop2 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeadingUnderlineTop1 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeadingUnderlineTop4 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Label_Azero = New RenlevoControls.LabelNC()
        Me.Label_Prec = New RenlevoControls.LabelNC()
        Me.PanelHeadingUnderlineTop6 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeadingUnderlineTop8 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeadingUnderlineTop9 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Check_ProcInfo = New RenlevoControls.CheckBoxNC()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.PanelHeadingUnderlineTop11 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.LabelNC18 = New RenlevoControls.LabelNC()
        Me.LabelNC16 = New RenlevoControls.LabelNC()
        Me.LabelNC15 = New RenlevoControls.LabelNC()
        Me.Label_TempDirectory = New RenlevoControls.LabelNC()
        Me.Label_UserDataDirectory = New RenlevoControls.LabelNC()
        Me.Label_InstallDirectory = New RenlevoControls.LabelNC()
        Me.Btn_ChangeTempDataDir = New RenlevoControls.ButtonNC()
        Me.Btn_ChangeUserDataDir = New RenlevoControls.ButtonNC()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Check_3DHighRes = New RenlevoControls.CheckBoxNC()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.PanelHeadingUnderlineTop5 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Check_SymbolDropDownBorder = New RenlevoControls.CheckBoxNC()
        Me.PanelHeadingUnderlineTop10 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Spin_Radius = New RenlevoControls.SpinBoxNC()
        Me.LabelNC4 = New RenlevoControls.LabelNC()
        Me.Check_Filter = New RenlevoControls.CheckBoxNC()
        Me.Check_DatabaseName = New RenlevoControls.CheckBoxNC()
        Me.Label_PCAAzero = New RenlevoControls.LabelNC()
        Me.LabelNC8 = New RenlevoControls.LabelNC()
        Me.Spin_PCAAzeroI = New RenlevoControls.SpinBoxNC()
        Me.LabelNC19 = New RenlevoControls.LabelNC()
        Me.Spin_QuantIters = New RenlevoControls.SpinBoxNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.Spin_MaxLists = New RenlevoControls.SpinBoxNC()
        Me.LabelNC21 = New RenlevoControls.LabelNC()
        Me.Spin_MaxNonPar = New RenlevoControls.SpinBoxNC()
        Me.LabelNC20 = New RenlevoControls.LabelNC()
        Me.PanelHeadingUnderlineTop7 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeadingUnderlineTop12 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.Spin_NumFilterListVals = New RenlevoControls.SpinBoxNC()
        Me.PanelHeadingUnderlineTop13 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Check_Tooltips = New RenlevoControls.CheckBoxNC()
        Me.Btn_GotoAppDataFolder = New RenlevoControls.ButtonNC()
        Me.Btn_GotoMacrosFolder = New RenlevoControls.ButtonNC()
        Me.Btn_GotoInstallFolder = New RenlevoControls.ButtonNC()
        Me.Label_DocumentsDirectory = New RenlevoControls.LabelNC()
        Me.LabelNC6 = New RenlevoControls.LabelNC()
        Me.Btn_GotoMyDocsFolder = New RenlevoControls.ButtonNC()
        Me.Check_EditDuringRun = New RenlevoControls.CheckBoxNC()
        Me.LabelNC7 = New RenlevoControls.LabelNC()
        Me.Spin_LinesPerPageAdjustment = New RenlevoControls.SpinBoxNC()
        Me.PanelHeadingUnderlineTop14 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Check_StartupWelcome = New RenlevoControls.CheckBoxNC()
        Me.LabelNC23 = New RenlevoControls.LabelNC()
        Me.Check_Version = New RenlevoControls.CheckBoxNC()
        Me.Spin_MinItems3DRenderGC = New RenlevoControls.SpinBoxNC()
        Me.LabelNC24 = New RenlevoControls.LabelNC()
        Me.PanelHeadingUnderlineTop15 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.LabelNC25 = New RenlevoControls.LabelNC()
        Me.Check_AutoRecoverActive = New RenlevoControls.CheckBoxNC()
        Me.Spin_AutoSaveFrequency = New RenlevoControls.SpinBoxNC()
        Me.Btn_GotoAutoRecoverFolder = New RenlevoControls.ButtonNC()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.PanelHeadingUnderlineTop16 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Check_AutosaveProcSettings = New RenlevoControls.CheckBoxNC()
        Me.Label_AutosaveSettingsFolder = New RenlevoControls.LabelNC()
        Me.LabelNC26 = New RenlevoControls.LabelNC()
        Me.Btn_GotoAutosaveSettingsFolder = New RenlevoControls.ButtonNC()
        Me.Btn_ChangeAutosaveSettingsFolder = New RenlevoControls.ButtonNC()
        Me.Check_OutputProcSettings = New RenlevoControls.CheckBoxNC()
        Me.LabelNC27 = New RenlevoControls.LabelNC()
        Me.PanelHeadingUnderlineTop17 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.LabelNC29 = New RenlevoControls.LabelNC()
        Me.Btn_PageTitleColor = New RenlevoControls.SplitButton()
        Me.Btn_TableTextColor = New RenlevoControls.SplitButton()
        Me.Btn_TableLineColor = New RenlevoControls.SplitButton()
        Me.Btn_PageHeaderColor = New RenlevoControls.SplitButton()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.PanelHeadingUnderlineTop18 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Btn_Update = New RenlevoControls.ButtonNC()
        Me.Check_CheckForUpdates = New RenlevoControls.CheckBoxNC()
        Me.LabelNC30 = New RenlevoControls.LabelNC()
        Me.DropDown_UpdateCheckFreq = New RenlevoControls.ComboBoxNC()
        Me.LabelNC34 = New RenlevoControls.LabelNC()
        Me.DropDown_PageOrientation = New RenlevoControls.ComboBoxNC()
        Me.LabelNC31 = New RenlevoControls.LabelNC()
        Me.LabelNC32 = New RenlevoControls.LabelNC()
        Me.DropDown_ValueLabels = New RenlevoControls.ComboBoxNC()
        Me.DropDown_VariableNames = New RenlevoControls.ComboBoxNC()
        Me.LabelNC33 = New RenlevoControls.LabelNC()
        Me.DropDown_PageSize = New RenlevoControls.ComboBoxNC()
        Me.PanelHeadingUnderlineTop19 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Check_VarValueLabel = New RenlevoControls.CheckBoxNC()
        Me.DropDown_TableLines = New RenlevoControls.ComboBoxNC()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.PanelHeadingUnderlineTop20 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.ComboBox_FontName = New RenlevoControls.ComboBoxNC()
        Me.Spin_ReportFontSize = New RenlevoControls.SpinBoxNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.Spin_FootnoteFontSize = New RenlevoControls.SpinBoxNC()
        Me.LabelNC17 = New RenlevoControls.LabelNC()
        Me.LabelNC35 = New RenlevoControls.LabelNC()
        Me.Btn_TableTitleColor = New RenlevoControls.SplitButton()
        Me.LabelNC36 = New RenlevoControls.LabelNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.PrimarySpinBox = New RenlevoControls.SpinBoxNC()
        Me.PrimaryLabel = New RenlevoControls.LabelNC()
        Me.SecondarySpinBox = New RenlevoControls.SpinBoxNC()
        Me.TertiaryLabel = New RenlevoControls.LabelNC()
        Me.QuaternaryLabel = New RenlevoControls.LabelNC()
        Me.SplitButton = New RenlevoControls.SplitButton()
        Me.QuinaryLabel = New RenlevoControls.LabelNC()
        Me.SenaryLabel = New RenlevoControls.LabelNC()
        Me.panelFormBack = New RenlevoControls.PanelFormBack()
        Me.contextEditChiSquare = New System.Windows.Forms.ContextMenuStrip()
        Me.chiSquareMenuUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.chiSquareMenuRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.chiSquareMenuSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.chiSquareMenuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.chiSquareMenuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.chiSquareMenuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.chiSquareMenuSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.chiSquareMenuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.chiSquareMenuReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextEditMult = New System.Windows.Forms.ContextMenuStrip()
        Me.multMenuUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.multMenuRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.multMenuSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.multMenuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.multMenuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.multMenuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.multMenuSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.multMenuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.multMenuReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.checkPageNumbers = New RenlevoControls.CheckBoxNC()
        Me.textBoxTitle = New RenlevoControls.TextBoxNC()
        Me.checkTitle = New RenlevoControls.CheckBoxNC()
        Me.checkCenterTitle = New RenlevoControls.CheckBoxNC()
        Me.checkPageBreaks = New RenlevoControls.CheckBoxNC()
        Me.checkTimeDate = New RenlevoControls.CheckBoxNC()
        Me.spinPrec = New RenlevoControls.SpinBoxNC()
        Me.spinMaxPoissonN = New RenlevoControls.SpinBoxNC()
        Me.spinAzeroI = New RenlevoControls.SpinBoxNC()
        Me.spinNumSpreadRows = New RenlevoControls.SpinBoxNC()
        Me.checkExitWindow = New RenlevoControls.CheckBoxNC()
        Me.spinNumSpreadCols = New RenlevoControls.SpinBoxNC()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.ActionButton = New System.Windows.Forms.Button()
        Me.Label01 = New RenlevoControls.LabelNC()
        Me.Panel01 = New RenlevoControls.PanelNC()
        Me.RichTextBox01 = New System.Windows.Forms.RichTextBox()
        Me.Panel02 = New RenlevoControls.PanelNC()
        Me.PanelHeading01 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeading02 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeading03 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeading04 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Label02 = New RenlevoControls.LabelNC()
        Me.Label03 = New RenlevoControls.LabelNC()
        Me.PanelHeading05 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeading06 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeading07 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.TabPage01 = New System.Windows.Forms.TabPage()
        Me.PanelHeading08 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Label04 = New RenlevoControls.LabelNC()
        Me.Label05 = New RenlevoControls.LabelNC()
        Me.Label06 = New RenlevoControls.LabelNC()
        Me.Label07 = New RenlevoControls.LabelNC()
        Me.Label08 = New RenlevoControls.LabelNC()
        Me.Label09 = New RenlevoControls.LabelNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.TableLayout01 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.TabPage02 = New System.Windows.Forms.TabPage()
        Me.PanelHeading09 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.PanelHeading10 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.Label11 = New RenlevoControls.LabelNC()
        Me.Label12 = New RenlevoControls.LabelNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.Label13 = New RenlevoControls.LabelNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.Label15 = New RenlevoControls.LabelNC()
        Me.SpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.Label16 = New RenlevoControls.LabelNC()
        Me.PanelHeading11 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.PanelHeading12 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.Label17 = New RenlevoControls.LabelNC()
        Me.SpinBox06 = New RenlevoControls.SpinBoxNC()
        Me.PanelHeading13 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
        Me.btnGotoInstallFolder = New RenlevoControls.ButtonNC()
        Me.labelDocumentsDirectory = New RenlevoControls.LabelNC()
        Me.btnGotoMyDocsFolder = New RenlevoControls.ButtonNC()
        Me.checkEditDuringRun = New RenlevoControls.CheckBoxNC()
        Me.spinLinesPerPageAdjustment = New RenlevoControls.SpinBoxNC()
        Me.checkStartupWelcome = New RenlevoControls.CheckBoxNC()
        Me.checkVersion = New RenlevoControls.CheckBoxNC()
        Me.spinMinItems3DRenderGC = New RenlevoControls.SpinBoxNC()
        Me.checkAutoRecoverActive = New RenlevoControls.CheckBoxNC()
        Me.spinAutoSaveFrequency = New RenlevoControls.SpinBoxNC()
        Me.btnGotoAutoRecoverFolder = New RenlevoControls.ButtonNC()
        Me.checkAutosaveProcSettings = New RenlevoControls.CheckBoxNC()
        Me.labelAutosaveSettingsFolder = New RenlevoControls.LabelNC()
        Me.btnGotoAutosaveSettingsFolder = New RenlevoControls.ButtonNC()
        Me.btnChangeAutosaveSettingsFolder = New RenlevoControls.ButtonNC()
        Me.checkOutputProcSettings = New RenlevoControls.CheckBoxNC()
        Me.btnPageTitleColor = New RenlevoControls.SplitButton()
        Me.btnTableTextColor = New RenlevoControls.SplitButton()
        Me.btnTableLineColor = New RenlevoControls.SplitButton()
        Me.btnPageHeaderColor = New RenlevoControls.SplitButton()
        Me.btnUpdate = New RenlevoControls.ButtonNC()
        Me.checkCheckForUpdates = New RenlevoControls.CheckBoxNC()
        Me.dropDownUpdateCheckFreq = New RenlevoControls.ComboBoxNC()
        Me.dropDownPageOrientation = New RenlevoControls.ComboBoxNC()
        Me.dropDownValueLabels = New RenlevoControls.ComboBoxNC()
        Me.dropDownVariableNames = New RenlevoControls.ComboBoxNC()
        Me.dropDownPageSize = New RenlevoControls.ComboBoxNC()
        Me.checkVarValueLabel = New RenlevoControls.CheckBoxNC()
        Me.dropDownTableLines = New RenlevoControls.ComboBoxNC()
        Me.comboBoxFontName = New RenlevoControls.ComboBoxNC()
        Me.spinReportFontSize = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox22 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox12 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox4 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox52 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox3 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox32 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox6 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox1 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox8 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox2 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox42 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox5 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox62 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox7 = New RenlevoControls.CheckBoxNC()
        Me.ComboBox1 = New RenlevoControls.ComboBoxNC()
        Me.Button5 = New RenlevoControls.ButtonNC()
        Me.Label7 = New RenlevoControls.LabelNC()
        Me.Button1 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.Button3 = New RenlevoControls.ButtonNC()
        Me.Button4 = New RenlevoControls.ButtonNC()
        Me.Button6 = New RenlevoControls.ButtonNC()
        Me.ComboBox4 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox3 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox5 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox2 = New RenlevoControls.ComboBoxNC()
        Me.ComboBox6 = New RenlevoControls.ComboBoxNC()
        Me.TextBox1 = New RenlevoControls.TextBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.Label9 = New RenlevoControls.LabelNC()
        Me.ComboBox7 = New RenlevoControls.ComboBoxNC()
        Me.UpdateLabel = New RenlevoControls.LabelNC()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.SuspendLayout()
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.Controls.Add(Me.PanelFormBack1)
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.Controls.Add(Me.PanelBlueBorder1)
        '
        'PanelNC5
        '
        Me.PanelNC5.Name = "PanelNC5"
        Me.Controls.Add(Me.PanelNC5)
        '
        'PanelNC6
        '
        Me.PanelNC6.Name = "PanelNC6"
        Me.Controls.Add(Me.PanelNC6)
        '
        'TabControlNC1
        '
        Me.TabControlNC1.Name = "TabControlNC1"
        Me.Controls.Add(Me.TabControlNC1)
        '
        'TabPage1
        '
        Me.TabPage1.Name = "TabPage1"
        Me.TabControlNC1.Controls.Add(Me.TabPage1)
        '
        'TabPage2
        '
        Me.TabPage2.Name = "TabPage2"
        Me.TabControlNC1.Controls.Add(Me.TabPage2)
        '
        'PanelBlueBorder3
        '
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.Controls.Add(Me.PanelBlueBorder3)
        '
        'PanelNC1
        '
        Me.PanelNC1.Name = "PanelNC1"
        Me.Controls.Add(Me.PanelNC1)
        '
        'Context_Edit_ChiSquare
        '
        Me.Context_Edit_ChiSquare.Name = "Context_Edit_ChiSquare"
        '
        'ChiSquare_Menu_Undo
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.ChiSquare_Menu_Undo)
        Me.ChiSquare_Menu_Undo.Name = "ChiSquare_Menu_Undo"
        '
        'ChiSquare_Menu_Redo
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.ChiSquare_Menu_Redo)
        Me.ChiSquare_Menu_Redo.Name = "ChiSquare_Menu_Redo"
        '
        'ChiSquare_Menu_Separator1
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.ChiSquare_Menu_Separator1)
        Me.ChiSquare_Menu_Separator1.Name = "ChiSquare_Menu_Separator1"
        '
        'ChiSquare_Menu_Cut
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.ChiSquare_Menu_Cut)
        Me.ChiSquare_Menu_Cut.Name = "ChiSquare_Menu_Cut"
        '
        'ChiSquare_Menu_Copy
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.ChiSquare_Menu_Copy)
        Me.ChiSquare_Menu_Copy.Name = "ChiSquare_Menu_Copy"
        '
        'ChiSquare_Menu_Paste
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.ChiSquare_Menu_Paste)
        Me.ChiSquare_Menu_Paste.Name = "ChiSquare_Menu_Paste"
        '
        'ChiSquare_Menu_Separator2
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.ChiSquare_Menu_Separator2)
        Me.ChiSquare_Menu_Separator2.Name = "ChiSquare_Menu_Separator2"
        '
        'ChiSquare_Menu_Delete
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.ChiSquare_Menu_Delete)
        Me.ChiSquare_Menu_Delete.Name = "ChiSquare_Menu_Delete"
        '
        'ChiSquare_Menu_Reset
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.ChiSquare_Menu_Reset)
        Me.ChiSquare_Menu_Reset.Name = "ChiSquare_Menu_Reset"
        '
        'Context_Edit_Mult
        '
        Me.Context_Edit_Mult.Name = "Context_Edit_Mult"
        '
        'Mult_Menu_Undo
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.Mult_Menu_Undo)
        Me.Mult_Menu_Undo.Name = "Mult_Menu_Undo"
        '
        'Mult_Menu_Redo
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.Mult_Menu_Redo)
        Me.Mult_Menu_Redo.Name = "Mult_Menu_Redo"
        '
        'Mult_Menu_Separator1
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.Mult_Menu_Separator1)
        Me.Mult_Menu_Separator1.Name = "Mult_Menu_Separator1"
        '
        'Mult_Menu_Cut
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.Mult_Menu_Cut)
        Me.Mult_Menu_Cut.Name = "Mult_Menu_Cut"
        '
        'Mult_Menu_Copy
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.Mult_Menu_Copy)
        Me.Mult_Menu_Copy.Name = "Mult_Menu_Copy"
        '
        'Mult_Menu_Paste
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.Mult_Menu_Paste)
        Me.Mult_Menu_Paste.Name = "Mult_Menu_Paste"
        '
        'Mult_Menu_Separator2
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.Mult_Menu_Separator2)
        Me.Mult_Menu_Separator2.Name = "Mult_Menu_Separator2"
        '
        'Mult_Menu_Delete
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.Mult_Menu_Delete)
        Me.Mult_Menu_Delete.Name = "Mult_Menu_Delete"
        '
        'Mult_Menu_Reset
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.Mult_Menu_Reset)
        Me.Mult_Menu_Reset.Name = "Mult_Menu_Reset"
        '
        'Check_PageNumbers
        '
        Me.Check_PageNumbers.Name = "Check_PageNumbers"
        Me.Controls.Add(Me.Check_PageNumbers)
        '
        'TextBox_Title
        '
        Me.TextBox_Title.Name = "TextBox_Title"
        Me.Controls.Add(Me.TextBox_Title)
        '
        'Check_Title
        '
        Me.Check_Title.Name = "Check_Title"
        Me.Controls.Add(Me.Check_Title)
        '
        'Check_CenterTitle
        '
        Me.Check_CenterTitle.Name = "Check_CenterTitle"
        Me.Controls.Add(Me.Check_CenterTitle)
        '
        'Check_PageBreaks
        '
        Me.Check_PageBreaks.Name = "Check_PageBreaks"
        Me.Controls.Add(Me.Check_PageBreaks)
        '
        'Check_TimeDate
        '
        Me.Check_TimeDate.Name = "Check_TimeDate"
        Me.Controls.Add(Me.Check_TimeDate)
        '
        'Label191
        '
        Me.Label191.Name = "Label191"
        Me.Controls.Add(Me.Label191)
        '
        'Spin_Prec
        '
        Me.Spin_Prec.Name = "Spin_Prec"
        Me.Controls.Add(Me.Spin_Prec)
        '
        'LabelNC9
        '
        Me.LabelNC9.Name = "LabelNC9"
        Me.Controls.Add(Me.LabelNC9)
        '
        'LabelNC12
        '
        Me.LabelNC12.Name = "LabelNC12"
        Me.Controls.Add(Me.LabelNC12)
        '
        'Spin_MaxPoissonN
        '
        Me.Spin_MaxPoissonN.Name = "Spin_MaxPoissonN"
        Me.Controls.Add(Me.Spin_MaxPoissonN)
        '
        'LabelNC11
        '
        Me.LabelNC11.Name = "LabelNC11"
        Me.Controls.Add(Me.LabelNC11)
        '
        'LabelNC10
        '
        Me.LabelNC10.Name = "LabelNC10"
        Me.Controls.Add(Me.LabelNC10)
        '
        'Spin_AzeroI
        '
        Me.Spin_AzeroI.Name = "Spin_AzeroI"
        Me.Controls.Add(Me.Spin_AzeroI)
        '
        'TabPage3
        '
        Me.TabPage3.Name = "TabPage3"
        Me.TabControlNC1.Controls.Add(Me.TabPage3)
        '
        'LabelNC13
        '
        Me.LabelNC13.Name = "LabelNC13"
        Me.Controls.Add(Me.LabelNC13)
        '
        'LabelNC14
        '
        Me.LabelNC14.Name = "LabelNC14"
        Me.Controls.Add(Me.LabelNC14)
        '
        'Spin_NumSpreadRows
        '
        Me.Spin_NumSpreadRows.Name = "Spin_NumSpreadRows"
        Me.Controls.Add(Me.Spin_NumSpreadRows)
        '
        'TabPage4
        '
        Me.TabPage4.Name = "TabPage4"
        Me.TabControlNC1.Controls.Add(Me.TabPage4)
        '
        'Check_ExitWindow
        '
        Me.Check_ExitWindow.Name = "Check_ExitWindow"
        Me.Controls.Add(Me.Check_ExitWindow)
        '
        'Spin_NumSpreadCols
        '
        Me.Spin_NumSpreadCols.Name = "Spin_NumSpreadCols"
        Me.Controls.Add(Me.Spin_NumSpreadCols)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Controls.Add(Me.Btn_Cancel)
        '
        'Btn_OK
        '
        Me.Btn_OK.Name = "Btn_OK"
        Me.Controls.Add(Me.Btn_OK)
        '
        'LabelNC5
        '
        Me.LabelNC5.Name = "LabelNC5"
        Me.Controls.Add(Me.LabelNC5)
        '
        'PanelNC110
        '
        Me.PanelNC110.Name = "PanelNC110"
        Me.Controls.Add(Me.PanelNC110)
        '
        'RichTextBox_Notes
        '
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.Controls.Add(Me.RichTextBox_Notes)
        '
        'PanelNC4
        '
        Me.PanelNC4.Name = "PanelNC4"
        Me.Controls.Add(Me.PanelNC4)
        '
        'PanelHeadingUnderlineTop3
        '
        Me.PanelHeadingUnderlineTop3.Name = "PanelHeadingUnderlineTop3"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop3)
        '
        'PanelHeadingUnderlineTop2
        '
        Me.PanelHeadingUnderlineTop2.Name = "PanelHeadingUnderlineTop2"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop2)
        '
        'PanelHeadingUnderlineTop1
        '
        Me.PanelHeadingUnderlineTop1.Name = "PanelHeadingUnderlineTop1"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop1)
        '
        'PanelHeadingUnderlineTop4
        '
        Me.PanelHeadingUnderlineTop4.Name = "PanelHeadingUnderlineTop4"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop4)
        '
        'Label_Azero
        '
        Me.Label_Azero.Name = "Label_Azero"
        Me.Controls.Add(Me.Label_Azero)
        '
        'Label_Prec
        '
        Me.Label_Prec.Name = "Label_Prec"
        Me.Controls.Add(Me.Label_Prec)
        '
        'PanelHeadingUnderlineTop6
        '
        Me.PanelHeadingUnderlineTop6.Name = "PanelHeadingUnderlineTop6"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop6)
        '
        'PanelHeadingUnderlineTop8
        '
        Me.PanelHeadingUnderlineTop8.Name = "PanelHeadingUnderlineTop8"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop8)
        '
        'PanelHeadingUnderlineTop9
        '
        Me.PanelHeadingUnderlineTop9.Name = "PanelHeadingUnderlineTop9"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop9)
        '
        'Check_ProcInfo
        '
        Me.Check_ProcInfo.Name = "Check_ProcInfo"
        Me.Controls.Add(Me.Check_ProcInfo)
        '
        'TabPage5
        '
        Me.TabPage5.Name = "TabPage5"
        Me.TabControlNC1.Controls.Add(Me.TabPage5)
        '
        'PanelHeadingUnderlineTop11
        '
        Me.PanelHeadingUnderlineTop11.Name = "PanelHeadingUnderlineTop11"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop11)
        '
        'LabelNC18
        '
        Me.LabelNC18.Name = "LabelNC18"
        Me.Controls.Add(Me.LabelNC18)
        '
        'LabelNC16
        '
        Me.LabelNC16.Name = "LabelNC16"
        Me.Controls.Add(Me.LabelNC16)
        '
        'LabelNC15
        '
        Me.LabelNC15.Name = "LabelNC15"
        Me.Controls.Add(Me.LabelNC15)
        '
        'Label_TempDirectory
        '
        Me.Label_TempDirectory.Name = "Label_TempDirectory"
        Me.Controls.Add(Me.Label_TempDirectory)
        '
        'Label_UserDataDirectory
        '
        Me.Label_UserDataDirectory.Name = "Label_UserDataDirectory"
        Me.Controls.Add(Me.Label_UserDataDirectory)
        '
        'Label_InstallDirectory
        '
        Me.Label_InstallDirectory.Name = "Label_InstallDirectory"
        Me.Controls.Add(Me.Label_InstallDirectory)
        '
        'Btn_ChangeTempDataDir
        '
        Me.Btn_ChangeTempDataDir.Name = "Btn_ChangeTempDataDir"
        Me.Controls.Add(Me.Btn_ChangeTempDataDir)
        '
        'Btn_ChangeUserDataDir
        '
        Me.Btn_ChangeUserDataDir.Name = "Btn_ChangeUserDataDir"
        Me.Controls.Add(Me.Btn_ChangeUserDataDir)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.Controls.Add(Me.TableLayoutPanel1)
        '
        'Check_3DHighRes
        '
        Me.Check_3DHighRes.Name = "Check_3DHighRes"
        Me.Controls.Add(Me.Check_3DHighRes)
        '
        'TabPage6
        '
        Me.TabPage6.Name = "TabPage6"
        Me.TabControlNC1.Controls.Add(Me.TabPage6)
        '
        'PanelHeadingUnderlineTop5
        '
        Me.PanelHeadingUnderlineTop5.Name = "PanelHeadingUnderlineTop5"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop5)
        '
        'Check_SymbolDropDownBorder
        '
        Me.Check_SymbolDropDownBorder.Name = "Check_SymbolDropDownBorder"
        Me.Controls.Add(Me.Check_SymbolDropDownBorder)
        '
        'PanelHeadingUnderlineTop10
        '
        Me.PanelHeadingUnderlineTop10.Name = "PanelHeadingUnderlineTop10"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop10)
        '
        'Spin_Radius
        '
        Me.Spin_Radius.Name = "Spin_Radius"
        Me.Controls.Add(Me.Spin_Radius)
        '
        'LabelNC4
        '
        Me.LabelNC4.Name = "LabelNC4"
        Me.Controls.Add(Me.LabelNC4)
        '
        'Check_Filter
        '
        Me.Check_Filter.Name = "Check_Filter"
        Me.Controls.Add(Me.Check_Filter)
        '
        'Check_DatabaseName
        '
        Me.Check_DatabaseName.Name = "Check_DatabaseName"
        Me.Controls.Add(Me.Check_DatabaseName)
        '
        'Label_PCAAzero
        '
        Me.Label_PCAAzero.Name = "Label_PCAAzero"
        Me.Controls.Add(Me.Label_PCAAzero)
        '
        'LabelNC8
        '
        Me.LabelNC8.Name = "LabelNC8"
        Me.Controls.Add(Me.LabelNC8)
        '
        'Spin_PCAAzeroI
        '
        Me.Spin_PCAAzeroI.Name = "Spin_PCAAzeroI"
        Me.Controls.Add(Me.Spin_PCAAzeroI)
        '
        'LabelNC19
        '
        Me.LabelNC19.Name = "LabelNC19"
        Me.Controls.Add(Me.LabelNC19)
        '
        'Spin_QuantIters
        '
        Me.Spin_QuantIters.Name = "Spin_QuantIters"
        Me.Controls.Add(Me.Spin_QuantIters)
        '
        'LabelNC22
        '
        Me.LabelNC22.Name = "LabelNC22"
        Me.Controls.Add(Me.LabelNC22)
        '
        'Spin_MaxLists
        '
        Me.Spin_MaxLists.Name = "Spin_MaxLists"
        Me.Controls.Add(Me.Spin_MaxLists)
        '
        'LabelNC21
        '
        Me.LabelNC21.Name = "LabelNC21"
        Me.Controls.Add(Me.LabelNC21)
        '
        'Spin_MaxNonPar
        '
        Me.Spin_MaxNonPar.Name = "Spin_MaxNonPar"
        Me.Controls.Add(Me.Spin_MaxNonPar)
        '
        'LabelNC20
        '
        Me.LabelNC20.Name = "LabelNC20"
        Me.Controls.Add(Me.LabelNC20)
        '
        'PanelHeadingUnderlineTop7
        '
        Me.PanelHeadingUnderlineTop7.Name = "PanelHeadingUnderlineTop7"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop7)
        '
        'PanelHeadingUnderlineTop12
        '
        Me.PanelHeadingUnderlineTop12.Name = "PanelHeadingUnderlineTop12"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop12)
        '
        'LabelNC3
        '
        Me.LabelNC3.Name = "LabelNC3"
        Me.Controls.Add(Me.LabelNC3)
        '
        'Spin_NumFilterListVals
        '
        Me.Spin_NumFilterListVals.Name = "Spin_NumFilterListVals"
        Me.Controls.Add(Me.Spin_NumFilterListVals)
        '
        'PanelHeadingUnderlineTop13
        '
        Me.PanelHeadingUnderlineTop13.Name = "PanelHeadingUnderlineTop13"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop13)
        '
        'Check_Tooltips
        '
        Me.Check_Tooltips.Name = "Check_Tooltips"
        Me.Controls.Add(Me.Check_Tooltips)
        '
        'Btn_GotoAppDataFolder
        '
        Me.Btn_GotoAppDataFolder.Name = "Btn_GotoAppDataFolder"
        Me.Controls.Add(Me.Btn_GotoAppDataFolder)
        '
        'Btn_GotoMacrosFolder
        '
        Me.Btn_GotoMacrosFolder.Name = "Btn_GotoMacrosFolder"
        Me.Controls.Add(Me.Btn_GotoMacrosFolder)
        '
        'Btn_GotoInstallFolder
        '
        Me.Btn_GotoInstallFolder.Name = "Btn_GotoInstallFolder"
        Me.Controls.Add(Me.Btn_GotoInstallFolder)
        '
        'Label_DocumentsDirectory
        '
        Me.Label_DocumentsDirectory.Name = "Label_DocumentsDirectory"
        Me.Controls.Add(Me.Label_DocumentsDirectory)
        '
        'LabelNC6
        '
        Me.LabelNC6.Name = "LabelNC6"
        Me.Controls.Add(Me.LabelNC6)
        '
        'Btn_GotoMyDocsFolder
        '
        Me.Btn_GotoMyDocsFolder.Name = "Btn_GotoMyDocsFolder"
        Me.Controls.Add(Me.Btn_GotoMyDocsFolder)
        '
        'Check_EditDuringRun
        '
        Me.Check_EditDuringRun.Name = "Check_EditDuringRun"
        Me.Controls.Add(Me.Check_EditDuringRun)
        '
        'LabelNC7
        '
        Me.LabelNC7.Name = "LabelNC7"
        Me.Controls.Add(Me.LabelNC7)
        '
        'Spin_LinesPerPageAdjustment
        '
        Me.Spin_LinesPerPageAdjustment.Name = "Spin_LinesPerPageAdjustment"
        Me.Controls.Add(Me.Spin_LinesPerPageAdjustment)
        '
        'PanelHeadingUnderlineTop14
        '
        Me.PanelHeadingUnderlineTop14.Name = "PanelHeadingUnderlineTop14"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop14)
        '
        'Check_StartupWelcome
        '
        Me.Check_StartupWelcome.Name = "Check_StartupWelcome"
        Me.Controls.Add(Me.Check_StartupWelcome)
        '
        'LabelNC23
        '
        Me.LabelNC23.Name = "LabelNC23"
        Me.Controls.Add(Me.LabelNC23)
        '
        'Check_Version
        '
        Me.Check_Version.Name = "Check_Version"
        Me.Controls.Add(Me.Check_Version)
        '
        'Spin_MinItems3DRenderGC
        '
        Me.Spin_MinItems3DRenderGC.Name = "Spin_MinItems3DRenderGC"
        Me.Controls.Add(Me.Spin_MinItems3DRenderGC)
        '
        'LabelNC24
        '
        Me.LabelNC24.Name = "LabelNC24"
        Me.Controls.Add(Me.LabelNC24)
        '
        'PanelHeadingUnderlineTop15
        '
        Me.PanelHeadingUnderlineTop15.Name = "PanelHeadingUnderlineTop15"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop15)
        '
        'LabelNC25
        '
        Me.LabelNC25.Name = "LabelNC25"
        Me.Controls.Add(Me.LabelNC25)
        '
        'Check_AutoRecoverActive
        '
        Me.Check_AutoRecoverActive.Name = "Check_AutoRecoverActive"
        Me.Controls.Add(Me.Check_AutoRecoverActive)
        '
        'Spin_AutoSaveFrequency
        '
        Me.Spin_AutoSaveFrequency.Name = "Spin_AutoSaveFrequency"
        Me.Controls.Add(Me.Spin_AutoSaveFrequency)
        '
        'Btn_GotoAutoRecoverFolder
        '
        Me.Btn_GotoAutoRecoverFolder.Name = "Btn_GotoAutoRecoverFolder"
        Me.Controls.Add(Me.Btn_GotoAutoRecoverFolder)
        '
        'TabPage7
        '
        Me.TabPage7.Name = "TabPage7"
        Me.TabControlNC1.Controls.Add(Me.TabPage7)
        '
        'PanelHeadingUnderlineTop16
        '
        Me.PanelHeadingUnderlineTop16.Name = "PanelHeadingUnderlineTop16"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop16)
        '
        'Check_AutosaveProcSettings
        '
        Me.Check_AutosaveProcSettings.Name = "Check_AutosaveProcSettings"
        Me.Controls.Add(Me.Check_AutosaveProcSettings)
        '
        'Label_AutosaveSettingsFolder
        '
        Me.Label_AutosaveSettingsFolder.Name = "Label_AutosaveSettingsFolder"
        Me.Controls.Add(Me.Label_AutosaveSettingsFolder)
        '
        'LabelNC26
        '
        Me.LabelNC26.Name = "LabelNC26"
        Me.Controls.Add(Me.LabelNC26)
        '
        'Btn_GotoAutosaveSettingsFolder
        '
        Me.Btn_GotoAutosaveSettingsFolder.Name = "Btn_GotoAutosaveSettingsFolder"
        Me.Controls.Add(Me.Btn_GotoAutosaveSettingsFolder)
        '
        'Btn_ChangeAutosaveSettingsFolder
        '
        Me.Btn_ChangeAutosaveSettingsFolder.Name = "Btn_ChangeAutosaveSettingsFolder"
        Me.Controls.Add(Me.Btn_ChangeAutosaveSettingsFolder)
        '
        'Check_OutputProcSettings
        '
        Me.Check_OutputProcSettings.Name = "Check_OutputProcSettings"
        Me.Controls.Add(Me.Check_OutputProcSettings)
        '
        'LabelNC27
        '
        Me.LabelNC27.Name = "LabelNC27"
        Me.Controls.Add(Me.LabelNC27)
        '
        'PanelHeadingUnderlineTop17
        '
        Me.PanelHeadingUnderlineTop17.Name = "PanelHeadingUnderlineTop17"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop17)
        '
        'LabelNC29
        '
        Me.LabelNC29.Name = "LabelNC29"
        Me.Controls.Add(Me.LabelNC29)
        '
        'Btn_PageTitleColor
        '
        Me.Btn_PageTitleColor.Name = "Btn_PageTitleColor"
        Me.Controls.Add(Me.Btn_PageTitleColor)
        '
        'Btn_TableTextColor
        '
        Me.Btn_TableTextColor.Name = "Btn_TableTextColor"
        Me.Controls.Add(Me.Btn_TableTextColor)
        '
        'Btn_TableLineColor
        '
        Me.Btn_TableLineColor.Name = "Btn_TableLineColor"
        Me.Controls.Add(Me.Btn_TableLineColor)
        '
        'Btn_PageHeaderColor
        '
        Me.Btn_PageHeaderColor.Name = "Btn_PageHeaderColor"
        Me.Controls.Add(Me.Btn_PageHeaderColor)
        '
        'TabPage8
        '
        Me.TabPage8.Name = "TabPage8"
        Me.TabControlNC1.Controls.Add(Me.TabPage8)
        '
        'PanelHeadingUnderlineTop18
        '
        Me.PanelHeadingUnderlineTop18.Name = "PanelHeadingUnderlineTop18"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop18)
        '
        'Btn_Update
        '
        Me.Btn_Update.Name = "Btn_Update"
        Me.Controls.Add(Me.Btn_Update)
        '
        'Check_CheckForUpdates
        '
        Me.Check_CheckForUpdates.Name = "Check_CheckForUpdates"
        Me.Controls.Add(Me.Check_CheckForUpdates)
        '
        'LabelNC30
        '
        Me.LabelNC30.Name = "LabelNC30"
        Me.Controls.Add(Me.LabelNC30)
        '
        'DropDown_UpdateCheckFreq
        '
        Me.DropDown_UpdateCheckFreq.Name = "DropDown_UpdateCheckFreq"
        Me.Controls.Add(Me.DropDown_UpdateCheckFreq)
        '
        'LabelNC34
        '
        Me.LabelNC34.Name = "LabelNC34"
        Me.Controls.Add(Me.LabelNC34)
        '
        'DropDown_PageOrientation
        '
        Me.DropDown_PageOrientation.Name = "DropDown_PageOrientation"
        Me.Controls.Add(Me.DropDown_PageOrientation)
        '
        'LabelNC31
        '
        Me.LabelNC31.Name = "LabelNC31"
        Me.Controls.Add(Me.LabelNC31)
        '
        'LabelNC32
        '
        Me.LabelNC32.Name = "LabelNC32"
        Me.Controls.Add(Me.LabelNC32)
        '
        'DropDown_ValueLabels
        '
        Me.DropDown_ValueLabels.Name = "DropDown_ValueLabels"
        Me.Controls.Add(Me.DropDown_ValueLabels)
        '
        'DropDown_VariableNames
        '
        Me.DropDown_VariableNames.Name = "DropDown_VariableNames"
        Me.Controls.Add(Me.DropDown_VariableNames)
        '
        'LabelNC33
        '
        Me.LabelNC33.Name = "LabelNC33"
        Me.Controls.Add(Me.LabelNC33)
        '
        'DropDown_PageSize
        '
        Me.DropDown_PageSize.Name = "DropDown_PageSize"
        Me.Controls.Add(Me.DropDown_PageSize)
        '
        'PanelHeadingUnderlineTop19
        '
        Me.PanelHeadingUnderlineTop19.Name = "PanelHeadingUnderlineTop19"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop19)
        '
        'Check_VarValueLabel
        '
        Me.Check_VarValueLabel.Name = "Check_VarValueLabel"
        Me.Controls.Add(Me.Check_VarValueLabel)
        '
        'DropDown_TableLines
        '
        Me.DropDown_TableLines.Name = "DropDown_TableLines"
        Me.Controls.Add(Me.DropDown_TableLines)
        '
        'LabelNC1
        '
        Me.LabelNC1.Name = "LabelNC1"
        Me.Controls.Add(Me.LabelNC1)
        '
        'PanelHeadingUnderlineTop20
        '
        Me.PanelHeadingUnderlineTop20.Name = "PanelHeadingUnderlineTop20"
        Me.Controls.Add(Me.PanelHeadingUnderlineTop20)
        '
        'ComboBox_FontName
        '
        Me.ComboBox_FontName.Name = "ComboBox_FontName"
        Me.Controls.Add(Me.ComboBox_FontName)
        '
        'Spin_ReportFontSize
        '
        Me.Spin_ReportFontSize.Name = "Spin_ReportFontSize"
        Me.Controls.Add(Me.Spin_ReportFontSize)
        '
        'LabelNC2
        '
        Me.LabelNC2.Name = "LabelNC2"
        Me.Controls.Add(Me.LabelNC2)
        '
        'Spin_FootnoteFontSize
        '
        Me.Spin_FootnoteFontSize.Name = "Spin_FootnoteFontSize"
        Me.Controls.Add(Me.Spin_FootnoteFontSize)
        '
        'LabelNC17
        '
        Me.LabelNC17.Name = "LabelNC17"
        Me.Controls.Add(Me.LabelNC17)
        '
        'LabelNC35
        '
        Me.LabelNC35.Name = "LabelNC35"
        Me.Controls.Add(Me.LabelNC35)
        '
        'Btn_TableTitleColor
        '
        Me.Btn_TableTitleColor.Name = "Btn_TableTitleColor"
        Me.Controls.Add(Me.Btn_TableTitleColor)
        '
        'LabelNC36
        '
        Me.LabelNC36.Name = "LabelNC36"
        Me.Controls.Add(Me.LabelNC36)
        '
        'LabelNC37
        '
        Me.LabelNC37.Name = "LabelNC37"
        Me.Controls.Add(Me.LabelNC37)
        '
        'PrimarySpinBox
        '
        Me.PrimarySpinBox.Name = "PrimarySpinBox"
        Me.Controls.Add(Me.PrimarySpinBox)
        '
        'PrimaryLabel
        '
        Me.PrimaryLabel.Name = "PrimaryLabel"
        Me.Controls.Add(Me.PrimaryLabel)
        '
        'SecondarySpinBox
        '
        Me.SecondarySpinBox.Name = "SecondarySpinBox"
        Me.Controls.Add(Me.SecondarySpinBox)
        '
        'TertiaryLabel
        '
        Me.TertiaryLabel.Name = "TertiaryLabel"
        Me.Controls.Add(Me.TertiaryLabel)
        '
        'QuaternaryLabel
        '
        Me.QuaternaryLabel.Name = "QuaternaryLabel"
        Me.Controls.Add(Me.QuaternaryLabel)
        '
        'SplitButton
        '
        Me.SplitButton.Name = "SplitButton"
        Me.Controls.Add(Me.SplitButton)
        '
        'QuinaryLabel
        '
        Me.QuinaryLabel.Name = "QuinaryLabel"
        Me.Controls.Add(Me.QuinaryLabel)
        '
        'SenaryLabel
        '
        Me.SenaryLabel.Name = "SenaryLabel"
        Me.Controls.Add(Me.SenaryLabel)
        '
        'panelFormBack
        '
        Me.panelFormBack.Name = "panelFormBack"
        Me.Controls.Add(Me.panelFormBack)
        '
        'contextEditChiSquare
        '
        Me.contextEditChiSquare.Name = "contextEditChiSquare"
        '
        'chiSquareMenuUndo
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.chiSquareMenuUndo)
        Me.chiSquareMenuUndo.Name = "chiSquareMenuUndo"
        '
        'chiSquareMenuRedo
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.chiSquareMenuRedo)
        Me.chiSquareMenuRedo.Name = "chiSquareMenuRedo"
        '
        'chiSquareMenuSeparator1
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.chiSquareMenuSeparator1)
        Me.chiSquareMenuSeparator1.Name = "chiSquareMenuSeparator1"
        '
        'chiSquareMenuCut
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.chiSquareMenuCut)
        Me.chiSquareMenuCut.Name = "chiSquareMenuCut"
        '
        'chiSquareMenuCopy
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.chiSquareMenuCopy)
        Me.chiSquareMenuCopy.Name = "chiSquareMenuCopy"
        '
        'chiSquareMenuPaste
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.chiSquareMenuPaste)
        Me.chiSquareMenuPaste.Name = "chiSquareMenuPaste"
        '
        'chiSquareMenuSeparator2
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.chiSquareMenuSeparator2)
        Me.chiSquareMenuSeparator2.Name = "chiSquareMenuSeparator2"
        '
        'chiSquareMenuDelete
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.chiSquareMenuDelete)
        Me.chiSquareMenuDelete.Name = "chiSquareMenuDelete"
        '
        'chiSquareMenuReset
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.chiSquareMenuReset)
        Me.chiSquareMenuReset.Name = "chiSquareMenuReset"
        '
        'contextEditMult
        '
        Me.contextEditMult.Name = "contextEditMult"
        '
        'multMenuUndo
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.multMenuUndo)
        Me.multMenuUndo.Name = "multMenuUndo"
        '
        'multMenuRedo
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.multMenuRedo)
        Me.multMenuRedo.Name = "multMenuRedo"
        '
        'multMenuSeparator1
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.multMenuSeparator1)
        Me.multMenuSeparator1.Name = "multMenuSeparator1"
        '
        'multMenuCut
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.multMenuCut)
        Me.multMenuCut.Name = "multMenuCut"
        '
        'multMenuCopy
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.multMenuCopy)
        Me.multMenuCopy.Name = "multMenuCopy"
        '
        'multMenuPaste
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.multMenuPaste)
        Me.multMenuPaste.Name = "multMenuPaste"
        '
        'multMenuSeparator2
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.multMenuSeparator2)
        Me.multMenuSeparator2.Name = "multMenuSeparator2"
        '
        'multMenuDelete
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.multMenuDelete)
        Me.multMenuDelete.Name = "multMenuDelete"
        '
        'multMenuReset
        '
        Me.Context_Edit_ChiSquare.Items.Add(Me.multMenuReset)
        Me.multMenuReset.Name = "multMenuReset"
        '
        'checkPageNumbers
        '
        Me.checkPageNumbers.Name = "checkPageNumbers"
        Me.Controls.Add(Me.checkPageNumbers)
        '
        'textBoxTitle
        '
        Me.textBoxTitle.Name = "textBoxTitle"
        Me.Controls.Add(Me.textBoxTitle)
        '
        'checkTitle
        '
        Me.checkTitle.Name = "checkTitle"
        Me.Controls.Add(Me.checkTitle)
        '
        'checkCenterTitle
        '
        Me.checkCenterTitle.Name = "checkCenterTitle"
        Me.Controls.Add(Me.checkCenterTitle)
        '
        'checkPageBreaks
        '
        Me.checkPageBreaks.Name = "checkPageBreaks"
        Me.Controls.Add(Me.checkPageBreaks)
        '
        'checkTimeDate
        '
        Me.checkTimeDate.Name = "checkTimeDate"
        Me.Controls.Add(Me.checkTimeDate)
        '
        'spinPrec
        '
        Me.spinPrec.Name = "spinPrec"
        Me.Controls.Add(Me.spinPrec)
        '
        'spinMaxPoissonN
        '
        Me.spinMaxPoissonN.Name = "spinMaxPoissonN"
        Me.Controls.Add(Me.spinMaxPoissonN)
        '
        'spinAzeroI
        '
        Me.spinAzeroI.Name = "spinAzeroI"
        Me.Controls.Add(Me.spinAzeroI)
        '
        'spinNumSpreadRows
        '
        Me.spinNumSpreadRows.Name = "spinNumSpreadRows"
        Me.Controls.Add(Me.spinNumSpreadRows)
        '
        'checkExitWindow
        '
        Me.checkExitWindow.Name = "checkExitWindow"
        Me.Controls.Add(Me.checkExitWindow)
        '
        'spinNumSpreadCols
        '
        Me.spinNumSpreadCols.Name = "spinNumSpreadCols"
        Me.Controls.Add(Me.spinNumSpreadCols)
        '
        'btnCancel
        '
        Me.btnCancel.Name = "btnCancel"
        Me.Controls.Add(Me.btnCancel)
        '
        'btnOK
        '
        Me.btnOK.Name = "btnOK"
        Me.Controls.Add(Me.btnOK)
        '
        'ActionButton
        '
        Me.ActionButton.Name = "ActionButton"
        Me.Controls.Add(Me.ActionButton)
        '
        'Label01
        '
        Me.Label01.Name = "Label01"
        Me.Controls.Add(Me.Label01)
        '
        'Panel01
        '
        Me.Panel01.Name = "Panel01"
        Me.Controls.Add(Me.Panel01)
        '
        'RichTextBox01
        '
        Me.RichTextBox01.Name = "RichTextBox01"
        Me.Controls.Add(Me.RichTextBox01)
        '
        'Panel02
        '
        Me.Panel02.Name = "Panel02"
        Me.Controls.Add(Me.Panel02)
        '
        'PanelHeading01
        '
        Me.PanelHeading01.Name = "PanelHeading01"
        Me.Controls.Add(Me.PanelHeading01)
        '
        'PanelHeading02
        '
        Me.PanelHeading02.Name = "PanelHeading02"
        Me.Controls.Add(Me.PanelHeading02)
        '
        'PanelHeading03
        '
        Me.PanelHeading03.Name = "PanelHeading03"
        Me.Controls.Add(Me.PanelHeading03)
        '
        'PanelHeading04
        '
        Me.PanelHeading04.Name = "PanelHeading04"
        Me.Controls.Add(Me.PanelHeading04)
        '
        'Label02
        '
        Me.Label02.Name = "Label02"
        Me.Controls.Add(Me.Label02)
        '
        'Label03
        '
        Me.Label03.Name = "Label03"
        Me.Controls.Add(Me.Label03)
        '
        'PanelHeading05
        '
        Me.PanelHeading05.Name = "PanelHeading05"
        Me.Controls.Add(Me.PanelHeading05)
        '
        'PanelHeading06
        '
        Me.PanelHeading06.Name = "PanelHeading06"
        Me.Controls.Add(Me.PanelHeading06)
        '
        'PanelHeading07
        '
        Me.PanelHeading07.Name = "PanelHeading07"
        Me.Controls.Add(Me.PanelHeading07)
        '
        'CheckBox01
        '
        Me.CheckBox01.Name = "CheckBox01"
        Me.Controls.Add(Me.CheckBox01)
        '
        'TabPage01
        '
        Me.TabPage01.Name = "TabPage01"
        Me.TabControlNC1.Controls.Add(Me.TabPage01)
        '
        'PanelHeading08
        '
        Me.PanelHeading08.Name = "PanelHeading08"
        Me.Controls.Add(Me.PanelHeading08)
        '
        'Label04
        '
        Me.Label04.Name = "Label04"
        Me.Controls.Add(Me.Label04)
        '
        'Label05
        '
        Me.Label05.Name = "Label05"
        Me.Controls.Add(Me.Label05)
        '
        'Label06
        '
        Me.Label06.Name = "Label06"
        Me.Controls.Add(Me.Label06)
        '
        'Label07
        '
        Me.Label07.Name = "Label07"
        Me.Controls.Add(Me.Label07)
        '
        'Label08
        '
        Me.Label08.Name = "Label08"
        Me.Controls.Add(Me.Label08)
        '
        'Label09
        '
        Me.Label09.Name = "Label09"
        Me.Controls.Add(Me.Label09)
        '
        'Button01
        '
        Me.Button01.Name = "Button01"
        Me.Controls.Add(Me.Button01)
        '
        'Button02
        '
        Me.Button02.Name = "Button02"
        Me.Controls.Add(Me.Button02)
        '
        'TableLayout01
        '
        Me.TableLayout01.Name = "TableLayout01"
        Me.Controls.Add(Me.TableLayout01)
        '
        'CheckBox02
        '
        Me.CheckBox02.Name = "CheckBox02"
        Me.Controls.Add(Me.CheckBox02)
        '
        'TabPage02
        '
        Me.TabPage02.Name = "TabPage02"
        Me.TabControlNC1.Controls.Add(Me.TabPage02)
        '
        'PanelHeading09
        '
        Me.PanelHeading09.Name = "PanelHeading09"
        Me.Controls.Add(Me.PanelHeading09)
        '
        'CheckBox03
        '
        Me.CheckBox03.Name = "CheckBox03"
        Me.Controls.Add(Me.CheckBox03)
        '
        'PanelHeading10
        '
        Me.PanelHeading10.Name = "PanelHeading10"
        Me.Controls.Add(Me.PanelHeading10)
        '
        'SpinBox01
        '
        Me.SpinBox01.Name = "SpinBox01"
        Me.Controls.Add(Me.SpinBox01)
        '
        'Label10
        '
        Me.Label10.Name = "Label10"
        Me.Controls.Add(Me.Label10)
        '
        'CheckBox04
        '
        Me.CheckBox04.Name = "CheckBox04"
        Me.Controls.Add(Me.CheckBox04)
        '
        'CheckBox05
        '
        Me.CheckBox05.Name = "CheckBox05"
        Me.Controls.Add(Me.CheckBox05)
        '
        'Label11
        '
        Me.Label11.Name = "Label11"
        Me.Controls.Add(Me.Label11)
        '
        'Label12
        '
        Me.Label12.Name = "Label12"
        Me.Controls.Add(Me.Label12)
        '
        'SpinBox02
        '
        Me.SpinBox02.Name = "SpinBox02"
        Me.Controls.Add(Me.SpinBox02)
        '
        'Label13
        '
        Me.Label13.Name = "Label13"
        Me.Controls.Add(Me.Label13)
        '
        'SpinBox03
        '
        Me.SpinBox03.Name = "SpinBox03"
        Me.Controls.Add(Me.SpinBox03)
        '
        'Label14
        '
        Me.Label14.Name = "Label14"
        Me.Controls.Add(Me.Label14)
        '
        'SpinBox04
        '
        Me.SpinBox04.Name = "SpinBox04"
        Me.Controls.Add(Me.SpinBox04)
        '
        'Label15
        '
        Me.Label15.Name = "Label15"
        Me.Controls.Add(Me.Label15)
        '
        'SpinBox05
        '
        Me.SpinBox05.Name = "SpinBox05"
        Me.Controls.Add(Me.SpinBox05)
        '
        'Label16
        '
        Me.Label16.Name = "Label16"
        Me.Controls.Add(Me.Label16)
        '
        'PanelHeading11
        '
        Me.PanelHeading11.Name = "PanelHeading11"
        Me.Controls.Add(Me.PanelHeading11)
        '
        'PanelHeading12
        '
        Me.PanelHeading12.Name = "PanelHeading12"
        Me.Controls.Add(Me.PanelHeading12)
        '
        'Label17
        '
        Me.Label17.Name = "Label17"
        Me.Controls.Add(Me.Label17)
        '
        'SpinBox06
        '
        Me.SpinBox06.Name = "SpinBox06"
        Me.Controls.Add(Me.SpinBox06)
        '
        'PanelHeading13
        '
        Me.PanelHeading13.Name = "PanelHeading13"
        Me.Controls.Add(Me.PanelHeading13)
        '
        'CheckBox06
        '
        Me.CheckBox06.Name = "CheckBox06"
        Me.Controls.Add(Me.CheckBox06)
        '
        'Button03
        '
        Me.Button03.Name = "Button03"
        Me.Controls.Add(Me.Button03)
        '
        'Button04
        '
        Me.Button04.Name = "Button04"
        Me.Controls.Add(Me.Button04)
        '
        'btnGotoInstallFolder
        '
        Me.btnGotoInstallFolder.Name = "btnGotoInstallFolder"
        Me.Controls.Add(Me.btnGotoInstallFolder)
        '
        'labelDocumentsDirectory
        '
        Me.labelDocumentsDirectory.Name = "labelDocumentsDirectory"
        Me.Controls.Add(Me.labelDocumentsDirectory)
        '
        'btnGotoMyDocsFolder
        '
        Me.btnGotoMyDocsFolder.Name = "btnGotoMyDocsFolder"
        Me.Controls.Add(Me.btnGotoMyDocsFolder)
        '
        'checkEditDuringRun
        '
        Me.checkEditDuringRun.Name = "checkEditDuringRun"
        Me.Controls.Add(Me.checkEditDuringRun)
        '
        'spinLinesPerPageAdjustment
        '
        Me.spinLinesPerPageAdjustment.Name = "spinLinesPerPageAdjustment"
        Me.Controls.Add(Me.spinLinesPerPageAdjustment)
        '
        'checkStartupWelcome
        '
        Me.checkStartupWelcome.Name = "checkStartupWelcome"
        Me.Controls.Add(Me.checkStartupWelcome)
        '
        'checkVersion
        '
        Me.checkVersion.Name = "checkVersion"
        Me.Controls.Add(Me.checkVersion)
        '
        'spinMinItems3DRenderGC
        '
        Me.spinMinItems3DRenderGC.Name = "spinMinItems3DRenderGC"
        Me.Controls.Add(Me.spinMinItems3DRenderGC)
        '
        'checkAutoRecoverActive
        '
        Me.checkAutoRecoverActive.Name = "checkAutoRecoverActive"
        Me.Controls.Add(Me.checkAutoRecoverActive)
        '
        'spinAutoSaveFrequency
        '
        Me.spinAutoSaveFrequency.Name = "spinAutoSaveFrequency"
        Me.Controls.Add(Me.spinAutoSaveFrequency)
        '
        'btnGotoAutoRecoverFolder
        '
        Me.btnGotoAutoRecoverFolder.Name = "btnGotoAutoRecoverFolder"
        Me.Controls.Add(Me.btnGotoAutoRecoverFolder)
        '
        'checkAutosaveProcSettings
        '
        Me.checkAutosaveProcSettings.Name = "checkAutosaveProcSettings"
        Me.Controls.Add(Me.checkAutosaveProcSettings)
        '
        'labelAutosaveSettingsFolder
        '
        Me.labelAutosaveSettingsFolder.Name = "labelAutosaveSettingsFolder"
        Me.Controls.Add(Me.labelAutosaveSettingsFolder)
        '
        'btnGotoAutosaveSettingsFolder
        '
        Me.btnGotoAutosaveSettingsFolder.Name = "btnGotoAutosaveSettingsFolder"
        Me.Controls.Add(Me.btnGotoAutosaveSettingsFolder)
        '
        'btnChangeAutosaveSettingsFolder
        '
        Me.btnChangeAutosaveSettingsFolder.Name = "btnChangeAutosaveSettingsFolder"
        Me.Controls.Add(Me.btnChangeAutosaveSettingsFolder)
        '
        'checkOutputProcSettings
        '
        Me.checkOutputProcSettings.Name = "checkOutputProcSettings"
        Me.Controls.Add(Me.checkOutputProcSettings)
        '
        'btnPageTitleColor
        '
        Me.btnPageTitleColor.Name = "btnPageTitleColor"
        Me.Controls.Add(Me.btnPageTitleColor)
        '
        'btnTableTextColor
        '
        Me.btnTableTextColor.Name = "btnTableTextColor"
        Me.Controls.Add(Me.btnTableTextColor)
        '
        'btnTableLineColor
        '
        Me.btnTableLineColor.Name = "btnTableLineColor"
        Me.Controls.Add(Me.btnTableLineColor)
        '
        'btnPageHeaderColor
        '
        Me.btnPageHeaderColor.Name = "btnPageHeaderColor"
        Me.Controls.Add(Me.btnPageHeaderColor)
        '
        'btnUpdate
        '
        Me.btnUpdate.Name = "btnUpdate"
        Me.Controls.Add(Me.btnUpdate)
        '
        'checkCheckForUpdates
        '
        Me.checkCheckForUpdates.Name = "checkCheckForUpdates"
        Me.Controls.Add(Me.checkCheckForUpdates)
        '
        'dropDownUpdateCheckFreq
        '
        Me.dropDownUpdateCheckFreq.Name = "dropDownUpdateCheckFreq"
        Me.Controls.Add(Me.dropDownUpdateCheckFreq)
        '
        'dropDownPageOrientation
        '
        Me.dropDownPageOrientation.Name = "dropDownPageOrientation"
        Me.Controls.Add(Me.dropDownPageOrientation)
        '
        'dropDownValueLabels
        '
        Me.dropDownValueLabels.Name = "dropDownValueLabels"
        Me.Controls.Add(Me.dropDownValueLabels)
        '
        'dropDownVariableNames
        '
        Me.dropDownVariableNames.Name = "dropDownVariableNames"
        Me.Controls.Add(Me.dropDownVariableNames)
        '
        'dropDownPageSize
        '
        Me.dropDownPageSize.Name = "dropDownPageSize"
        Me.Controls.Add(Me.dropDownPageSize)
        '
        'checkVarValueLabel
        '
        Me.checkVarValueLabel.Name = "checkVarValueLabel"
        Me.Controls.Add(Me.checkVarValueLabel)
        '
        'dropDownTableLines
        '
        Me.dropDownTableLines.Name = "dropDownTableLines"
        Me.Controls.Add(Me.dropDownTableLines)
        '
        'comboBoxFontName
        '
        Me.comboBoxFontName.Name = "comboBoxFontName"
        Me.Controls.Add(Me.comboBoxFontName)
        '
        'spinReportFontSize
        '
        Me.spinReportFontSize.Name = "spinReportFontSize"
        Me.Controls.Add(Me.spinReportFontSize)
        '
        'SpinBox3
        '
        Me.SpinBox3.Name = "SpinBox3"
        Me.Controls.Add(Me.SpinBox3)
        '
        'CheckBox22
        '
        Me.CheckBox22.Name = "CheckBox22"
        Me.Controls.Add(Me.CheckBox22)
        '
        'CheckBox12
        '
        Me.CheckBox12.Name = "CheckBox12"
        Me.Controls.Add(Me.CheckBox12)
        '
        'CheckBox4
        '
        Me.CheckBox4.Name = "CheckBox4"
        Me.Controls.Add(Me.CheckBox4)
        '
        'CheckBox52
        '
        Me.CheckBox52.Name = "CheckBox52"
        Me.Controls.Add(Me.CheckBox52)
        '
        'CheckBox3
        '
        Me.CheckBox3.Name = "CheckBox3"
        Me.Controls.Add(Me.CheckBox3)
        '
        'CheckBox32
        '
        Me.CheckBox32.Name = "CheckBox32"
        Me.Controls.Add(Me.CheckBox32)
        '
        'CheckBox6
        '
        Me.CheckBox6.Name = "CheckBox6"
        Me.Controls.Add(Me.CheckBox6)
        '
        'CheckBox1
        '
        Me.CheckBox1.Name = "CheckBox1"
        Me.Controls.Add(Me.CheckBox1)
        '
        'CheckBox8
        '
        Me.CheckBox8.Name = "CheckBox8"
        Me.Controls.Add(Me.CheckBox8)
        '
        'CheckBox2
        '
        Me.CheckBox2.Name = "CheckBox2"
        Me.Controls.Add(Me.CheckBox2)
        '
        'CheckBox42
        '
        Me.CheckBox42.Name = "CheckBox42"
        Me.Controls.Add(Me.CheckBox42)
        '
        'CheckBox5
        '
        Me.CheckBox5.Name = "CheckBox5"
        Me.Controls.Add(Me.CheckBox5)
        '
        'CheckBox62
        '
        Me.CheckBox62.Name = "CheckBox62"
        Me.Controls.Add(Me.CheckBox62)
        '
        'CheckBox7
        '
        Me.CheckBox7.Name = "CheckBox7"
        Me.Controls.Add(Me.CheckBox7)
        '
        'ComboBox1
        '
        Me.ComboBox1.Name = "ComboBox1"
        Me.Controls.Add(Me.ComboBox1)
        '
        'Button5
        '
        Me.Button5.Name = "Button5"
        Me.Controls.Add(Me.Button5)
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Controls.Add(Me.Label7)
        '
        'Button1
        '
        Me.Button1.Name = "Button1"
        Me.Controls.Add(Me.Button1)
        '
        'Button2
        '
        Me.Button2.Name = "Button2"
        Me.Controls.Add(Me.Button2)
        '
        'Button3
        '
        Me.Button3.Name = "Button3"
        Me.Controls.Add(Me.Button3)
        '
        'Button4
        '
        Me.Button4.Name = "Button4"
        Me.Controls.Add(Me.Button4)
        '
        'Button6
        '
        Me.Button6.Name = "Button6"
        Me.Controls.Add(Me.Button6)
        '
        'ComboBox4
        '
        Me.ComboBox4.Name = "ComboBox4"
        Me.Controls.Add(Me.ComboBox4)
        '
        'ComboBox3
        '
        Me.ComboBox3.Name = "ComboBox3"
        Me.Controls.Add(Me.ComboBox3)
        '
        'ComboBox5
        '
        Me.ComboBox5.Name = "ComboBox5"
        Me.Controls.Add(Me.ComboBox5)
        '
        'ComboBox2
        '
        Me.ComboBox2.Name = "ComboBox2"
        Me.Controls.Add(Me.ComboBox2)
        '
        'ComboBox6
        '
        Me.ComboBox6.Name = "ComboBox6"
        Me.Controls.Add(Me.ComboBox6)
        '
        'TextBox1
        '
        Me.TextBox1.Name = "TextBox1"
        Me.Controls.Add(Me.TextBox1)
        '
        'SpinBox5
        '
        Me.SpinBox5.Name = "SpinBox5"
        Me.Controls.Add(Me.SpinBox5)
        '
        'SpinBox4
        '
        Me.SpinBox4.Name = "SpinBox4"
        Me.Controls.Add(Me.SpinBox4)
        '
        'SpinBox1
        '
        Me.SpinBox1.Name = "SpinBox1"
        Me.Controls.Add(Me.SpinBox1)
        '
        'SpinBox2
        '
        Me.SpinBox2.Name = "SpinBox2"
        Me.Controls.Add(Me.SpinBox2)
        '
        'SpinBox22
        '
        Me.SpinBox22.Name = "SpinBox22"
        Me.Controls.Add(Me.SpinBox22)
        '
        'SpinBox12
        '
        Me.SpinBox12.Name = "SpinBox12"
        Me.Controls.Add(Me.SpinBox12)
        '
        'SpinBox32
        '
        Me.SpinBox32.Name = "SpinBox32"
        Me.Controls.Add(Me.SpinBox32)
        '
        'SpinBox42
        '
        Me.SpinBox42.Name = "SpinBox42"
        Me.Controls.Add(Me.SpinBox42)
        '
        'SplitButton4
        '
        Me.SplitButton4.Name = "SplitButton4"
        Me.Controls.Add(Me.SplitButton4)
        '
        'SplitButton1
        '
        Me.SplitButton1.Name = "SplitButton1"
        Me.Controls.Add(Me.SplitButton1)
        '
        'SplitButton3
        '
        Me.SplitButton3.Name = "SplitButton3"
        Me.Controls.Add(Me.SplitButton3)
        '
        'SplitButton2
        '
        Me.SplitButton2.Name = "SplitButton2"
        Me.Controls.Add(Me.SplitButton2)
        '
        'Label9
        '
        Me.Label9.Name = "Label9"
        Me.Controls.Add(Me.Label9)
        '
        'ComboBox7
        '
        Me.ComboBox7.Name = "ComboBox7"
        Me.Controls.Add(Me.ComboBox7)
        '
        'UpdateLabel
        '
        Me.UpdateLabel.Name = "UpdateLabel"
        Me.Controls.Add(Me.UpdateLabel)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Controls.Add(Me.Label1)
        '
        'OptionsFrm
        '
        Me.Name = "OptionsFrm"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
