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
        Me.TabControlNC1 = New RenlevoControls.TabControlNC()
        Me.SecondarySpinBox = New RenlevoControls.SpinBoxNC()
        Me.SplitButton = New RenlevoControls.SplitButton()
        Me.panelFormBack = New RenlevoControls.PanelFormBack()
        Me.Label02 = New RenlevoControls.LabelNC()
        Me.Label03 = New RenlevoControls.LabelNC()
        Me.CheckBox01 = New RenlevoControls.CheckBoxNC()
        Me.Label07 = New RenlevoControls.LabelNC()
        Me.Label08 = New RenlevoControls.LabelNC()
        Me.Label09 = New RenlevoControls.LabelNC()
        Me.Button01 = New RenlevoControls.ButtonNC()
        Me.Button02 = New RenlevoControls.ButtonNC()
        Me.CheckBox02 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox03 = New RenlevoControls.CheckBoxNC()
        Me.SpinBox01 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox04 = New RenlevoControls.CheckBoxNC()
        Me.CheckBox05 = New RenlevoControls.CheckBoxNC()
        Me.Label11 = New RenlevoControls.LabelNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox06 = New RenlevoControls.SpinBoxNC()
        Me.CheckBox06 = New RenlevoControls.CheckBoxNC()
        Me.Button03 = New RenlevoControls.ButtonNC()
        Me.Button04 = New RenlevoControls.ButtonNC()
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
        'TabControlNC1
        '
        Me.TabControlNC1.Name = "TabControlNC1"
        Me.TabControlNC1.Location = New System.Drawing.Point(10, 10)
        Me.Controls.Add(Me.TabControlNC1)
        '
        'SecondarySpinBox
        '
        Me.SecondarySpinBox.Name = "SecondarySpinBox"
        Me.SecondarySpinBox.Location = New System.Drawing.Point(10, 40)
        Me.Controls.Add(Me.SecondarySpinBox)
        '
        'SplitButton
        '
        Me.SplitButton.Name = "SplitButton"
        Me.SplitButton.Location = New System.Drawing.Point(10, 70)
        Me.Controls.Add(Me.SplitButton)
        '
        'panelFormBack
        '
        Me.panelFormBack.Name = "panelFormBack"
        Me.panelFormBack.Location = New System.Drawing.Point(10, 100)
        Me.Controls.Add(Me.panelFormBack)
        '
        'Label02
        '
        Me.Label02.Name = "Label02"
        Me.Label02.Location = New System.Drawing.Point(10, 130)
        Me.Controls.Add(Me.Label02)
        '
        'Label03
        '
        Me.Label03.Name = "Label03"
        Me.Label03.Location = New System.Drawing.Point(10, 160)
        Me.Controls.Add(Me.Label03)
        '
        'CheckBox01
        '
        Me.CheckBox01.Name = "CheckBox01"
        Me.CheckBox01.Location = New System.Drawing.Point(10, 190)
        Me.Controls.Add(Me.CheckBox01)
        '
        'Label07
        '
        Me.Label07.Name = "Label07"
        Me.Label07.Location = New System.Drawing.Point(10, 220)
        Me.Controls.Add(Me.Label07)
        '
        'Label08
        '
        Me.Label08.Name = "Label08"
        Me.Label08.Location = New System.Drawing.Point(10, 250)
        Me.Controls.Add(Me.Label08)
        '
        'Label09
        '
        Me.Label09.Name = "Label09"
        Me.Label09.Location = New System.Drawing.Point(10, 280)
        Me.Controls.Add(Me.Label09)
        '
        'Button01
        '
        Me.Button01.Name = "Button01"
        Me.Button01.Location = New System.Drawing.Point(10, 310)
        Me.Controls.Add(Me.Button01)
        '
        'Button02
        '
        Me.Button02.Name = "Button02"
        Me.Button02.Location = New System.Drawing.Point(10, 340)
        Me.Controls.Add(Me.Button02)
        '
        'CheckBox02
        '
        Me.CheckBox02.Name = "CheckBox02"
        Me.CheckBox02.Location = New System.Drawing.Point(10, 370)
        Me.Controls.Add(Me.CheckBox02)
        '
        'CheckBox03
        '
        Me.CheckBox03.Name = "CheckBox03"
        Me.CheckBox03.Location = New System.Drawing.Point(10, 400)
        Me.Controls.Add(Me.CheckBox03)
        '
        'SpinBox01
        '
        Me.SpinBox01.Name = "SpinBox01"
        Me.SpinBox01.Location = New System.Drawing.Point(10, 430)
        Me.Controls.Add(Me.SpinBox01)
        '
        'CheckBox04
        '
        Me.CheckBox04.Name = "CheckBox04"
        Me.CheckBox04.Location = New System.Drawing.Point(10, 460)
        Me.Controls.Add(Me.CheckBox04)
        '
        'CheckBox05
        '
        Me.CheckBox05.Name = "CheckBox05"
        Me.CheckBox05.Location = New System.Drawing.Point(10, 490)
        Me.Controls.Add(Me.CheckBox05)
        '
        'Label11
        '
        Me.Label11.Name = "Label11"
        Me.Label11.Location = New System.Drawing.Point(10, 520)
        Me.Controls.Add(Me.Label11)
        '
        'SpinBox02
        '
        Me.SpinBox02.Name = "SpinBox02"
        Me.SpinBox02.Location = New System.Drawing.Point(10, 550)
        Me.Controls.Add(Me.SpinBox02)
        '
        'SpinBox03
        '
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox03.Location = New System.Drawing.Point(10, 580)
        Me.Controls.Add(Me.SpinBox03)
        '
        'SpinBox04
        '
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox04.Location = New System.Drawing.Point(160, 10)
        Me.Controls.Add(Me.SpinBox04)
        '
        'SpinBox05
        '
        Me.SpinBox05.Name = "SpinBox05"
        Me.SpinBox05.Location = New System.Drawing.Point(160, 40)
        Me.Controls.Add(Me.SpinBox05)
        '
        'SpinBox06
        '
        Me.SpinBox06.Name = "SpinBox06"
        Me.SpinBox06.Location = New System.Drawing.Point(160, 70)
        Me.Controls.Add(Me.SpinBox06)
        '
        'CheckBox06
        '
        Me.CheckBox06.Name = "CheckBox06"
        Me.CheckBox06.Location = New System.Drawing.Point(160, 100)
        Me.Controls.Add(Me.CheckBox06)
        '
        'Button03
        '
        Me.Button03.Name = "Button03"
        Me.Button03.Location = New System.Drawing.Point(160, 130)
        Me.Controls.Add(Me.Button03)
        '
        'Button04
        '
        Me.Button04.Name = "Button04"
        Me.Button04.Location = New System.Drawing.Point(160, 160)
        Me.Controls.Add(Me.Button04)
        '
        'SpinBox3
        '
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox3.Location = New System.Drawing.Point(160, 190)
        Me.Controls.Add(Me.SpinBox3)
        '
        'CheckBox22
        '
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Location = New System.Drawing.Point(160, 220)
        Me.Controls.Add(Me.CheckBox22)
        '
        'CheckBox12
        '
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Location = New System.Drawing.Point(160, 250)
        Me.Controls.Add(Me.CheckBox12)
        '
        'CheckBox4
        '
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Location = New System.Drawing.Point(160, 280)
        Me.Controls.Add(Me.CheckBox4)
        '
        'CheckBox52
        '
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox52.Location = New System.Drawing.Point(160, 310)
        Me.Controls.Add(Me.CheckBox52)
        '
        'CheckBox3
        '
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Location = New System.Drawing.Point(160, 340)
        Me.Controls.Add(Me.CheckBox3)
        '
        'CheckBox32
        '
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Location = New System.Drawing.Point(160, 370)
        Me.Controls.Add(Me.CheckBox32)
        '
        'CheckBox6
        '
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Location = New System.Drawing.Point(160, 400)
        Me.Controls.Add(Me.CheckBox6)
        '
        'CheckBox1
        '
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Location = New System.Drawing.Point(160, 430)
        Me.Controls.Add(Me.CheckBox1)
        '
        'CheckBox8
        '
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Location = New System.Drawing.Point(160, 460)
        Me.Controls.Add(Me.CheckBox8)
        '
        'CheckBox2
        '
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Location = New System.Drawing.Point(160, 490)
        Me.Controls.Add(Me.CheckBox2)
        '
        'CheckBox42
        '
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox42.Location = New System.Drawing.Point(160, 520)
        Me.Controls.Add(Me.CheckBox42)
        '
        'CheckBox5
        '
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Location = New System.Drawing.Point(160, 550)
        Me.Controls.Add(Me.CheckBox5)
        '
        'CheckBox62
        '
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox62.Location = New System.Drawing.Point(160, 580)
        Me.Controls.Add(Me.CheckBox62)
        '
        'CheckBox7
        '
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Location = New System.Drawing.Point(310, 10)
        Me.Controls.Add(Me.CheckBox7)
        '
        'ComboBox1
        '
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Location = New System.Drawing.Point(310, 40)
        Me.Controls.Add(Me.ComboBox1)
        '
        'Button5
        '
        Me.Button5.Name = "Button5"
        Me.Button5.Location = New System.Drawing.Point(310, 70)
        Me.Controls.Add(Me.Button5)
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(310, 100)
        Me.Controls.Add(Me.Label7)
        '
        'Button1
        '
        Me.Button1.Name = "Button1"
        Me.Button1.Location = New System.Drawing.Point(310, 130)
        Me.Controls.Add(Me.Button1)
        '
        'Button2
        '
        Me.Button2.Name = "Button2"
        Me.Button2.Location = New System.Drawing.Point(310, 160)
        Me.Controls.Add(Me.Button2)
        '
        'Button3
        '
        Me.Button3.Name = "Button3"
        Me.Button3.Location = New System.Drawing.Point(310, 190)
        Me.Controls.Add(Me.Button3)
        '
        'Button4
        '
        Me.Button4.Name = "Button4"
        Me.Button4.Location = New System.Drawing.Point(310, 220)
        Me.Controls.Add(Me.Button4)
        '
        'Button6
        '
        Me.Button6.Name = "Button6"
        Me.Button6.Location = New System.Drawing.Point(310, 250)
        Me.Controls.Add(Me.Button6)
        '
        'ComboBox4
        '
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Location = New System.Drawing.Point(310, 280)
        Me.Controls.Add(Me.ComboBox4)
        '
        'ComboBox3
        '
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Location = New System.Drawing.Point(310, 310)
        Me.Controls.Add(Me.ComboBox3)
        '
        'ComboBox5
        '
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Location = New System.Drawing.Point(310, 340)
        Me.Controls.Add(Me.ComboBox5)
        '
        'ComboBox2
        '
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Location = New System.Drawing.Point(310, 370)
        Me.Controls.Add(Me.ComboBox2)
        '
        'ComboBox6
        '
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Location = New System.Drawing.Point(310, 400)
        Me.Controls.Add(Me.ComboBox6)
        '
        'TextBox1
        '
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Location = New System.Drawing.Point(310, 430)
        Me.Controls.Add(Me.TextBox1)
        '
        'SpinBox5
        '
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox5.Location = New System.Drawing.Point(310, 460)
        Me.Controls.Add(Me.SpinBox5)
        '
        'SpinBox4
        '
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox4.Location = New System.Drawing.Point(310, 490)
        Me.Controls.Add(Me.SpinBox4)
        '
        'SpinBox1
        '
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox1.Location = New System.Drawing.Point(310, 520)
        Me.Controls.Add(Me.SpinBox1)
        '
        'SpinBox2
        '
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox2.Location = New System.Drawing.Point(310, 550)
        Me.Controls.Add(Me.SpinBox2)
        '
        'SpinBox22
        '
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox22.Location = New System.Drawing.Point(310, 580)
        Me.Controls.Add(Me.SpinBox22)
        '
        'SpinBox12
        '
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox12.Location = New System.Drawing.Point(460, 10)
        Me.Controls.Add(Me.SpinBox12)
        '
        'SpinBox32
        '
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox32.Location = New System.Drawing.Point(460, 40)
        Me.Controls.Add(Me.SpinBox32)
        '
        'SpinBox42
        '
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox42.Location = New System.Drawing.Point(460, 70)
        Me.Controls.Add(Me.SpinBox42)
        '
        'SplitButton4
        '
        Me.SplitButton4.Name = "SplitButton4"
        Me.SplitButton4.Location = New System.Drawing.Point(460, 100)
        Me.Controls.Add(Me.SplitButton4)
        '
        'SplitButton1
        '
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.Location = New System.Drawing.Point(460, 130)
        Me.Controls.Add(Me.SplitButton1)
        '
        'SplitButton3
        '
        Me.SplitButton3.Name = "SplitButton3"
        Me.SplitButton3.Location = New System.Drawing.Point(460, 160)
        Me.Controls.Add(Me.SplitButton3)
        '
        'SplitButton2
        '
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.Location = New System.Drawing.Point(460, 190)
        Me.Controls.Add(Me.SplitButton2)
        '
        'Label9
        '
        Me.Label9.Name = "Label9"
        Me.Label9.Location = New System.Drawing.Point(460, 220)
        Me.Controls.Add(Me.Label9)
        '
        'ComboBox7
        '
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Location = New System.Drawing.Point(460, 250)
        Me.Controls.Add(Me.ComboBox7)
        '
        'UpdateLabel
        '
        Me.UpdateLabel.Name = "UpdateLabel"
        Me.UpdateLabel.Location = New System.Drawing.Point(460, 280)
        Me.Controls.Add(Me.UpdateLabel)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(460, 310)
        Me.Controls.Add(Me.Label1)
        '
        'OptionsFrm
        '
        Me.ClientSize = New System.Drawing.Size(620, 620)
        Me.Name = "OptionsFrm"
        Me.ResumeLayout(False)
    End Sub

    Friend Function GetTabControl() As RenlevoControls.TabControlNC
        Return TabControlNC1
    End Function
End Class
End Namespace
