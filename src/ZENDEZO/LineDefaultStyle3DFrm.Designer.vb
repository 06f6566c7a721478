Imports RENLEVO1
Imports Reporting

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LineDefaultStyle3DFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Btn_Cancel = New RENLEVO1.ButtonNC()
        Me.Btn_OK = New RENLEVO1.ButtonNC()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Btn_Save = New RENLEVO1.ButtonNC()
        Me.Btn_Presets = New RENLEVO1.DropDownButton()
        Me.PanelFormBack1 = New RENLEVO1.PanelFormBack()
        Me.PanelBlueBorder1 = New RENLEVO1.PanelBlueBorder()
        Me.Panel_Background = New RENLEVO1.PanelNC()
        Me.Panel_WidthStyle = New RENLEVO1.PanelNC()
        Me.Panel_Style = New RENLEVO1.PanelNC()
        Me.LabelNC7 = New RENLEVO1.LabelNC()
        Me.Btn_StartCaps = New RENLEVO1.DropDownButton()
        Me.Btn_EndCaps = New RENLEVO1.DropDownButton()
        Me.LabelNC2 = New RENLEVO1.LabelNC()
        Me.Btn_Pattern = New RENLEVO1.DropDownButton()
        Me.LabelNC3 = New RENLEVO1.LabelNC()
        Me.Panel_Width = New RENLEVO1.PanelNC()
        Me.LabelNC1 = New RENLEVO1.LabelNC()
        Me.Spin_Width = New RENLEVO1.SpinBoxNC()
        Me.HeadingUnderline2 = New RENLEVO1.HeadingUnderline()
        Me.Panel_Color = New RENLEVO1.PanelNC()
        Me.Panel_Transparency = New RENLEVO1.PanelNC()
        Me.LabelNC9 = New RENLEVO1.LabelNC()
        Me.Spin_Transparency = New RENLEVO1.SpinBoxNC()
        Me.Panel_Fill = New RENLEVO1.PanelNC()
        Me.Label_NoFillAvailable = New RENLEVO1.LabelNC()
        Me.Panel_FillChangeAll = New RENLEVO1.PanelNC()
        Me.Radio_Groups = New RENLEVO1.RadioButtonNC()
        Me.Radio_Defaults = New RENLEVO1.RadioButtonNC()
        Me.Radio_SingleCustom = New RENLEVO1.RadioButtonNC()
        Me.LabelNC6 = New RENLEVO1.LabelNC()
        Me.Btn_Fill = New RenlevoControls.SplitButton()
        Me.HeadingUnderline1 = New RENLEVO1.HeadingUnderline()
        Me.Panel_QuickLines = New RENLEVO1.PanelNC()
        Me.Btn_ResetChangeAll = New RENLEVO1.ButtonNC()
        Me.LabelNC11 = New RENLEVO1.LabelNC()
        Me.Panel_SelectProperties = New RENLEVO1.PanelNC()
        Me.Check_Extensions = New RENLEVO1.CheckBoxNC()
        Me.Check_Style = New RENLEVO1.CheckBoxNC()
        Me.Check_Width = New RENLEVO1.CheckBoxNC()
        Me.Check_Transparency = New RENLEVO1.CheckBoxNC()
        Me.Check_Fill = New RENLEVO1.CheckBoxNC()
        Me.LabelNC12 = New RENLEVO1.LabelNC()
        Me.PanelNC1 = New RENLEVO1.PanelNC()
        Me.LabelNC5 = New RENLEVO1.LabelNC()
        Me.LabelNC4 = New RENLEVO1.LabelNC()
        Me.PanelBlueBorder3 = New RENLEVO1.PanelBlueBorder()
        Me.PicBox_Current = New RENLEVO1.PictureBoxNC()
        Me.PanelBlueBorder2 = New RENLEVO1.PanelBlueBorder()
        Me.NewPicBox = New RENLEVO1.PictureBoxNC()
        Me.PanelFormBack2 = New RENLEVO1.PanelFormBack()
        Me.PanelFormBack1.SuspendLayout()
        Me.PanelBlueBorder1.SuspendLayout()
        Me.Panel_Background.SuspendLayout()
        Me.Panel_WidthStyle.SuspendLayout()
        Me.Panel_Style.SuspendLayout()
        Me.Panel_Width.SuspendLayout()
        CType(Me.Spin_Width, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Color.SuspendLayout()
        Me.Panel_Transparency.SuspendLayout()
        CType(Me.Spin_Transparency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Fill.SuspendLayout()
        Me.Panel_FillChangeAll.SuspendLayout()
        Me.Panel_QuickLines.SuspendLayout()
        Me.Panel_SelectProperties.SuspendLayout()
        Me.PanelNC1.SuspendLayout()
        Me.PanelBlueBorder3.SuspendLayout()
        CType(Me.PicBox_Current, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBlueBorder2.SuspendLayout()
        CType(Me.NewPicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFormBack2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(565, 5)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 35)
        Me.Btn_Cancel.TabIndex = 4
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Btn_OK.Location = New System.Drawing.Point(460, 5)
        Me.Btn_OK.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(100, 35)
        Me.Btn_OK.TabIndex = 3
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Save
        '
        Me.Btn_Save.Location = New System.Drawing.Point(0, 5)
        Me.Btn_Save.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_Save.Name = "Btn_Save"
        Me.Btn_Save.Size = New System.Drawing.Size(160, 35)
        Me.Btn_Save.TabIndex = 5
        Me.Btn_Save.Text = "Select Properties"
        Me.ToolTip1.SetToolTip(Me.Btn_Save, "Click to select which line properties to modify for all groups.")
        Me.Btn_Save.UseVisualStyleBackColor = True
        Me.Btn_Save.Visible = False
        '
        'Btn_Presets
        '
        Me.Btn_Presets.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Presets.ButtonCount = 36
        Me.Btn_Presets.ButtonHeight = 30
        Me.Btn_Presets.ButtonTextColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Presets.ButtonWidth = 30
        Me.Btn_Presets.ColumnCount = 9
        Me.Btn_Presets.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Btn_Presets.FlatAppearance.BorderSize = 0
        Me.Btn_Presets.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Btn_Presets.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Btn_Presets.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Presets.Image = CType(Global.Reporting.ImageResources.Quick_Lines, System.Drawing.Image)
        Me.Btn_Presets.Location = New System.Drawing.Point(105, 7)
        Me.Btn_Presets.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_Presets.Name = "Btn_Presets"
        Me.Btn_Presets.popupHelper = Nothing
        Me.Btn_Presets.Size = New System.Drawing.Size(56, 36)
        Me.Btn_Presets.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Btn_Presets, "Use presets to change all group line styles.")
        Me.Btn_Presets.UseVisualStyleBackColor = True
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.PanelBlueBorder1)
        Me.PanelFormBack1.Controls.Add(Me.PanelNC1)
        Me.PanelFormBack1.Controls.Add(Me.PanelFormBack2)
        Me.PanelFormBack1.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelFormBack1.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.PanelFormBack1.Size = New System.Drawing.Size(674, 834)
        Me.PanelFormBack1.TabIndex = 0
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.Controls.Add(Me.Panel_Background)
        Me.PanelBlueBorder1.Location = New System.Drawing.Point(5, 5)
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder1.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder1.Size = New System.Drawing.Size(492, 784)
        Me.PanelBlueBorder1.TabIndex = 0
        '
        'Panel_Background
        '
        Me.Panel_Background.BackColor = System.Drawing.Color.White
        Me.Panel_Background.Controls.Add(Me.Panel_WidthStyle)
        Me.Panel_Background.Controls.Add(Me.Panel_Color)
        Me.Panel_Background.Controls.Add(Me.Panel_QuickLines)
        Me.Panel_Background.Controls.Add(Me.Panel_SelectProperties)
        Me.Panel_Background.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Background.Location = New System.Drawing.Point(1, 1)
        Me.Panel_Background.Name = "Panel_Background"
        Me.Panel_Background.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel_Background.Size = New System.Drawing.Size(490, 782)
        Me.Panel_Background.TabIndex = 1
        '
        'Panel_WidthStyle
        '
        Me.Panel_WidthStyle.AutoSize = True
        Me.Panel_WidthStyle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_WidthStyle.Controls.Add(Me.Panel_Style)
        Me.Panel_WidthStyle.Controls.Add(Me.Panel_Width)
        Me.Panel_WidthStyle.Controls.Add(Me.HeadingUnderline2)
        Me.Panel_WidthStyle.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_WidthStyle.Location = New System.Drawing.Point(10, 434)
        Me.Panel_WidthStyle.Name = "Panel_WidthStyle"
        Me.Panel_WidthStyle.Padding = New System.Windows.Forms.Padding(0, 0, 0, 20)
        Me.Panel_WidthStyle.Size = New System.Drawing.Size(470, 208)
        Me.Panel_WidthStyle.TabIndex = 17
        '
        'Panel_Style
        '
        Me.Panel_Style.AutoSize = True
        Me.Panel_Style.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Style.Controls.Add(Me.LabelNC7)
        Me.Panel_Style.Controls.Add(Me.Btn_StartCaps)
        Me.Panel_Style.Controls.Add(Me.Btn_EndCaps)
        Me.Panel_Style.Controls.Add(Me.LabelNC2)
        Me.Panel_Style.Controls.Add(Me.Btn_Pattern)
        Me.Panel_Style.Controls.Add(Me.LabelNC3)
        Me.Panel_Style.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Style.Location = New System.Drawing.Point(0, 55)
        Me.Panel_Style.Name = "Panel_Style"
        Me.Panel_Style.Size = New System.Drawing.Size(470, 133)
        Me.Panel_Style.TabIndex = 5
        '
        'LabelNC7
        '
        Me.LabelNC7.AutoSize = True
        Me.LabelNC7.Location = New System.Drawing.Point(7, 107)
        Me.LabelNC7.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC7.Name = "LabelNC7"
        Me.LabelNC7.Size = New System.Drawing.Size(60, 16)
        Me.LabelNC7.TabIndex = 3
        Me.LabelNC7.Text = "Quicklines"
        Me.LabelNC7.Visible = False
        '
        'Btn_StartCaps
        '
        Me.Btn_StartCaps.ButtonTextColor = System.Drawing.SystemColors.ControlText
        Me.Btn_StartCaps.Location = New System.Drawing.Point(105, 53)
        Me.Btn_StartCaps.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_StartCaps.Name = "Btn_StartCaps"
        Me.Btn_StartCaps.popupHelper = Nothing
        Me.Btn_StartCaps.Size = New System.Drawing.Size(56, 36)
        Me.Btn_StartCaps.TabIndex = 1
        Me.Btn_StartCaps.UseVisualStyleBackColor = True
        Me.Btn_StartCaps.Visible = False
        '
        'Btn_EndCaps
        '
        Me.Btn_EndCaps.ButtonTextColor = System.Drawing.SystemColors.ControlText
        Me.Btn_EndCaps.Location = New System.Drawing.Point(105, 97)
        Me.Btn_EndCaps.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Btn_EndCaps.Name = "Btn_EndCaps"
        Me.Btn_EndCaps.popupHelper = Nothing
        Me.Btn_EndCaps.Size = New System.Drawing.Size(56, 36)
        Me.Btn_EndCaps.TabIndex = 2
        Me.Btn_EndCaps.UseVisualStyleBackColor = True
        Me.Btn_EndCaps.Visible = False
        '
        'LabelNC2
        '
        Me.LabelNC2.AutoSize = True
        Me.LabelNC2.Location = New System.Drawing.Point(7, 20)
        Me.LabelNC2.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC2.Name = "LabelNC2"
        Me.LabelNC2.Size = New System.Drawing.Size(54, 16)
        Me.LabelNC2.TabIndex = 5
        Me.LabelNC2.Text = "Custom"
        '
        'Btn_Pattern
        '
        Me.Btn_Pattern.ButtonTextColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Pattern.Location = New System.Drawing.Point(105, 10)
        Me.Btn_Pattern.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_Pattern.Name = "Btn_Pattern"
        Me.Btn_Pattern.popupHelper = Nothing
        Me.Btn_Pattern.Size = New System.Drawing.Size(145, 36)
        Me.Btn_Pattern.TabIndex = 0
        Me.Btn_Pattern.UseVisualStyleBackColor = True
        '
        'LabelNC3
        '
        Me.LabelNC3.AutoSize = True
        Me.LabelNC3.Location = New System.Drawing.Point(7, 63)
        Me.LabelNC3.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC3.Name = "LabelNC3"
        Me.LabelNC3.Size = New System.Drawing.Size(70, 16)
        Me.LabelNC3.TabIndex = 1
        Me.LabelNC3.Text = StringTable.ReadString(234447)
        Me.LabelNC3.Visible = False
        '
        'Panel_Width
        '
        Me.Panel_Width.AutoSize = True
        Me.Panel_Width.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Width.Controls.Add(Me.LabelNC1)
        Me.Panel_Width.Controls.Add(Me.Spin_Width)
        Me.Panel_Width.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Width.Location = New System.Drawing.Point(0, 21)
        Me.Panel_Width.Name = "Panel_Width"
        Me.Panel_Width.Size = New System.Drawing.Size(470, 34)
        Me.Panel_Width.TabIndex = 4
        '
        'LabelNC1
        '
        Me.LabelNC1.AutoSize = True
        Me.LabelNC1.Location = New System.Drawing.Point(7, 12)
        Me.LabelNC1.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC1.Name = "LabelNC1"
        Me.LabelNC1.Size = New System.Drawing.Size(46, 16)
        Me.LabelNC1.TabIndex = 3
        Me.LabelNC1.Text = "Pattern"
        '
        'Spin_Width
        '
        Me.Spin_Width.Location = New System.Drawing.Point(106, 10)
        Me.Spin_Width.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Spin_Width.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Spin_Width.Name = "Spin_Width"
        Me.Spin_Width.Size = New System.Drawing.Size(55, 24)
        Me.Spin_Width.TabIndex = 2
        Me.Spin_Width.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'HeadingUnderline2
        '
        Me.HeadingUnderline2.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline2.LabelText = "Line Style"
        Me.HeadingUnderline2.Location = New System.Drawing.Point(0, 0)
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.HeadingUnderline2.Size = New System.Drawing.Size(470, 21)
        Me.HeadingUnderline2.TabIndex = 1
        '
        'Panel_Color
        '
        Me.Panel_Color.AutoSize = True
        Me.Panel_Color.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Color.Controls.Add(Me.Panel_Transparency)
        Me.Panel_Color.Controls.Add(Me.Panel_Fill)
        Me.Panel_Color.Controls.Add(Me.HeadingUnderline1)
        Me.Panel_Color.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Color.Location = New System.Drawing.Point(10, 227)
        Me.Panel_Color.Name = "Panel_Color"
        Me.Panel_Color.Padding = New System.Windows.Forms.Padding(0, 0, 0, 20)
        Me.Panel_Color.Size = New System.Drawing.Size(470, 207)
        Me.Panel_Color.TabIndex = 16
        '
        'Panel_Transparency
        '
        Me.Panel_Transparency.AutoSize = True
        Me.Panel_Transparency.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Transparency.Controls.Add(Me.LabelNC9)
        Me.Panel_Transparency.Controls.Add(Me.Spin_Transparency)
        Me.Panel_Transparency.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Transparency.Location = New System.Drawing.Point(0, 153)
        Me.Panel_Transparency.Name = "Panel_Transparency"
        Me.Panel_Transparency.Size = New System.Drawing.Size(470, 34)
        Me.Panel_Transparency.TabIndex = 3
        '
        'LabelNC9
        '
        Me.LabelNC9.AutoSize = True
        Me.LabelNC9.Location = New System.Drawing.Point(7, 12)
        Me.LabelNC9.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC9.Name = "LabelNC9"
        Me.LabelNC9.Size = New System.Drawing.Size(91, 16)
        Me.LabelNC9.TabIndex = 8
        Me.LabelNC9.Text = StringTable.ReadString(24710)
        '
        'Spin_Transparency
        '
        Me.Spin_Transparency.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Spin_Transparency.Location = New System.Drawing.Point(106, 10)
        Me.Spin_Transparency.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Spin_Transparency.Name = "Spin_Transparency"
        Me.Spin_Transparency.Size = New System.Drawing.Size(53, 24)
        Me.Spin_Transparency.TabIndex = 1
        '
        'Panel_Fill
        '
        Me.Panel_Fill.AutoSize = True
        Me.Panel_Fill.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Fill.Controls.Add(Me.Label_NoFillAvailable)
        Me.Panel_Fill.Controls.Add(Me.Panel_FillChangeAll)
        Me.Panel_Fill.Controls.Add(Me.LabelNC6)
        Me.Panel_Fill.Controls.Add(Me.Btn_Fill)
        Me.Panel_Fill.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Fill.Location = New System.Drawing.Point(0, 21)
        Me.Panel_Fill.Name = "Panel_Fill"
        Me.Panel_Fill.Size = New System.Drawing.Size(470, 132)
        Me.Panel_Fill.TabIndex = 2
        '
        'Label_NoFillAvailable
        '
        Me.Label_NoFillAvailable.AutoSize = True
        Me.Label_NoFillAvailable.ForeColor = System.Drawing.Color.DimGray
        Me.Label_NoFillAvailable.Location = New System.Drawing.Point(183, 20)
        Me.Label_NoFillAvailable.Margin = New System.Windows.Forms.Padding(0)
        Me.Label_NoFillAvailable.Name = "Label_NoFillAvailable"
        Me.Label_NoFillAvailable.Size = New System.Drawing.Size(107, 16)
        Me.Label_NoFillAvailable.TabIndex = 556
        Me.Label_NoFillAvailable.Text = StringTable.ReadString(234549)
        '
        'Panel_FillChangeAll
        '
        Me.Panel_FillChangeAll.AutoSize = True
        Me.Panel_FillChangeAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_FillChangeAll.Controls.Add(Me.Radio_Groups)
        Me.Panel_FillChangeAll.Controls.Add(Me.Radio_Defaults)
        Me.Panel_FillChangeAll.Controls.Add(Me.Radio_SingleCustom)
        Me.Panel_FillChangeAll.Location = New System.Drawing.Point(105, 57)
        Me.Panel_FillChangeAll.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel_FillChangeAll.Name = "Panel_FillChangeAll"
        Me.Panel_FillChangeAll.Size = New System.Drawing.Size(191, 75)
        Me.Panel_FillChangeAll.TabIndex = 555
        '
        'Radio_Groups
        '
        Me.Radio_Groups.AutoSize = True
        Me.Radio_Groups.Location = New System.Drawing.Point(0, 0)
        Me.Radio_Groups.Name = "Radio_Groups"
        Me.Radio_Groups.Size = New System.Drawing.Size(149, 20)
        Me.Radio_Groups.TabIndex = 0
        Me.Radio_Groups.TabStop = True
        Me.Radio_Groups.Text = StringTable.ReadString(234582)
        Me.Radio_Groups.UseVisualStyleBackColor = True
        '
        'Radio_Defaults
        '
        Me.Radio_Defaults.AutoSize = True
        Me.Radio_Defaults.Location = New System.Drawing.Point(0, 52)
        Me.Radio_Defaults.Name = "Radio_Defaults"
        Me.Radio_Defaults.Size = New System.Drawing.Size(188, 20)
        Me.Radio_Defaults.TabIndex = 0
        Me.Radio_Defaults.TabStop = True
        Me.Radio_Defaults.Text = StringTable.ReadString(234621)
        Me.Radio_Defaults.UseVisualStyleBackColor = True
        '
        'Radio_SingleCustom
        '
        Me.Radio_SingleCustom.AutoSize = True
        Me.Radio_SingleCustom.Location = New System.Drawing.Point(0, 26)
        Me.Radio_SingleCustom.Name = "Radio_SingleCustom"
        Me.Radio_SingleCustom.Size = New System.Drawing.Size(185, 20)
        Me.Radio_SingleCustom.TabIndex = 0
        Me.Radio_SingleCustom.TabStop = True
        Me.Radio_SingleCustom.Text = StringTable.ReadString(234676)
        Me.Radio_SingleCustom.UseVisualStyleBackColor = True
        '
        'LabelNC6
        '
        Me.LabelNC6.AutoSize = True
        Me.LabelNC6.Location = New System.Drawing.Point(7, 20)
        Me.LabelNC6.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC6.Name = "LabelNC6"
        Me.LabelNC6.Size = New System.Drawing.Size(43, 16)
        Me.LabelNC6.TabIndex = 1
        Me.LabelNC6.Text = StringTable.ReadString(94149)
        '
        'Btn_Fill
        '
        Me.Btn_Fill.ButtonCount = 36
        Me.Btn_Fill.ButtonHeight = 30
        Me.Btn_Fill.ButtonTextColor = System.Drawing.SystemColors.ControlText
        Me.Btn_Fill.ButtonWidth = 30
        Me.Btn_Fill.ColumnCount = 9
        Me.Btn_Fill.CustomButtonShow = True
        Me.Btn_Fill.CustomButtonText = "Custom"
        Me.Btn_Fill.Location = New System.Drawing.Point(105, 10)
        Me.Btn_Fill.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Btn_Fill.Name = "Btn_Fill"
        Me.Btn_Fill.Padding = New System.Windows.Forms.Padding(4)
        Me.Btn_Fill.popupHelper = Nothing
        Me.Btn_Fill.Size = New System.Drawing.Size(56, 36)
        Me.Btn_Fill.TabIndex = 0
        Me.Btn_Fill.UseVisualStyleBackColor = True
        '
        'HeadingUnderline1
        '
        Me.HeadingUnderline1.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline1.LabelText = "Fill Color"
        Me.HeadingUnderline1.Location = New System.Drawing.Point(0, 0)
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.HeadingUnderline1.Size = New System.Drawing.Size(470, 21)
        Me.HeadingUnderline1.TabIndex = 0
        '
        'Panel_QuickLines
        '
        Me.Panel_QuickLines.AutoSize = True
        Me.Panel_QuickLines.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_QuickLines.Controls.Add(Me.Btn_ResetChangeAll)
        Me.Panel_QuickLines.Controls.Add(Me.LabelNC11)
        Me.Panel_QuickLines.Controls.Add(Me.Btn_Presets)
        Me.Panel_QuickLines.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_QuickLines.Location = New System.Drawing.Point(10, 159)
        Me.Panel_QuickLines.Name = "Panel_QuickLines"
        Me.Panel_QuickLines.Padding = New System.Windows.Forms.Padding(0, 0, 0, 20)
        Me.Panel_QuickLines.Size = New System.Drawing.Size(470, 68)
        Me.Panel_QuickLines.TabIndex = 1
        '
        'Btn_ResetChangeAll
        '
        Me.Btn_ResetChangeAll.Location = New System.Drawing.Point(209, 7)
        Me.Btn_ResetChangeAll.Name = "Btn_ResetChangeAll"
        Me.Btn_ResetChangeAll.Size = New System.Drawing.Size(232, 36)
        Me.Btn_ResetChangeAll.TabIndex = 32
        Me.Btn_ResetChangeAll.Text = "New Fill Color will overwrite current color       "
        Me.Btn_ResetChangeAll.UseVisualStyleBackColor = True
        '
        'LabelNC11
        '
        Me.LabelNC11.AutoSize = True
        Me.LabelNC11.Location = New System.Drawing.Point(-3, 17)
        Me.LabelNC11.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC11.Name = "LabelNC11"
        Me.LabelNC11.Size = New System.Drawing.Size(77, 16)
        Me.LabelNC11.TabIndex = 31
        Me.LabelNC11.Text = StringTable.ReadString(234766)
        '
        'Panel_SelectProperties
        '
        Me.Panel_SelectProperties.AutoSize = True
        Me.Panel_SelectProperties.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_SelectProperties.Controls.Add(Me.Check_Extensions)
        Me.Panel_SelectProperties.Controls.Add(Me.Check_Style)
        Me.Panel_SelectProperties.Controls.Add(Me.Check_Width)
        Me.Panel_SelectProperties.Controls.Add(Me.Check_Transparency)
        Me.Panel_SelectProperties.Controls.Add(Me.Check_Fill)
        Me.Panel_SelectProperties.Controls.Add(Me.LabelNC12)
        Me.Panel_SelectProperties.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_SelectProperties.Location = New System.Drawing.Point(10, 10)
        Me.Panel_SelectProperties.Name = "Panel_SelectProperties"
        Me.Panel_SelectProperties.Padding = New System.Windows.Forms.Padding(0, 0, 0, 20)
        Me.Panel_SelectProperties.Size = New System.Drawing.Size(470, 149)
        Me.Panel_SelectProperties.TabIndex = 0
        '
        'Check_Extensions
        '
        Me.Check_Extensions.AutoSize = True
        Me.Check_Extensions.Location = New System.Drawing.Point(308, 28)
        Me.Check_Extensions.Name = "Check_Extensions"
        Me.Check_Extensions.Size = New System.Drawing.Size(90, 20)
        Me.Check_Extensions.TabIndex = 36
        Me.Check_Extensions.Text = StringTable.ReadString(234824)
        Me.Check_Extensions.UseVisualStyleBackColor = True
        Me.Check_Extensions.Visible = False
        '
        'Check_Style
        '
        Me.Check_Style.AutoSize = True
        Me.Check_Style.Location = New System.Drawing.Point(10, 106)
        Me.Check_Style.Name = "Check_Style"
        Me.Check_Style.Size = New System.Drawing.Size(58, 20)
        Me.Check_Style.TabIndex = 35
        Me.Check_Style.Text = "Style"
        Me.Check_Style.UseVisualStyleBackColor = True
        '
        'Check_Width
        '
        Me.Check_Width.AutoSize = True
        Me.Check_Width.Location = New System.Drawing.Point(10, 80)
        Me.Check_Width.Name = "Check_Width"
        Me.Check_Width.Size = New System.Drawing.Size(63, 20)
        Me.Check_Width.TabIndex = 34
        Me.Check_Width.Text = "Cover"
        Me.Check_Width.UseVisualStyleBackColor = True
        '
        'Check_Transparency
        '
        Me.Check_Transparency.AutoSize = True
        Me.Check_Transparency.Location = New System.Drawing.Point(10, 54)
        Me.Check_Transparency.Name = "Check_Transparency"
        Me.Check_Transparency.Size = New System.Drawing.Size(108, 20)
        Me.Check_Transparency.TabIndex = 33
        Me.Check_Transparency.Text = "Interior/Marker"
        Me.Check_Transparency.UseVisualStyleBackColor = True
        '
        'Check_Fill
        '
        Me.Check_Fill.AutoSize = True
        Me.Check_Fill.Location = New System.Drawing.Point(10, 28)
        Me.Check_Fill.Name = "Check_Fill"
        Me.Check_Fill.Size = New System.Drawing.Size(60, 20)
        Me.Check_Fill.TabIndex = 32
        Me.Check_Fill.Text = "Fill Color"
        Me.Check_Fill.UseVisualStyleBackColor = True
        '
        'LabelNC12
        '
        Me.LabelNC12.AutoSize = True
        Me.LabelNC12.Font = New System.Drawing.Font(StringTable.ReadString(261), 7.6!, System.Drawing.FontStyle.Bold)
        Me.LabelNC12.Location = New System.Drawing.Point(-3, 4)
        Me.LabelNC12.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC12.Name = "LabelNC12"
        Me.LabelNC12.Size = New System.Drawing.Size(420, 16)
        Me.LabelNC12.TabIndex = 31
        Me.LabelNC12.Text = StringTable.ReadString(234902)
        '
        'PanelNC1
        '
        Me.PanelNC1.Controls.Add(Me.LabelNC5)
        Me.PanelNC1.Controls.Add(Me.LabelNC4)
        Me.PanelNC1.Controls.Add(Me.PanelBlueBorder3)
        Me.PanelNC1.Controls.Add(Me.PanelBlueBorder2)
        Me.PanelNC1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelNC1.Location = New System.Drawing.Point(497, 5)
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC1.Size = New System.Drawing.Size(177, 784)
        Me.PanelNC1.TabIndex = 3
        '
        'LabelNC5
        '
        Me.LabelNC5.Location = New System.Drawing.Point(5, 381)
        Me.LabelNC5.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC5.Name = "LabelNC5"
        Me.LabelNC5.Size = New System.Drawing.Size(166, 19)
        Me.LabelNC5.TabIndex = 549
        Me.LabelNC5.Text = "Current Style : "
        Me.LabelNC5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelNC4
        '
        Me.LabelNC4.Location = New System.Drawing.Point(5, 0)
        Me.LabelNC4.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC4.Name = "LabelNC4"
        Me.LabelNC4.Size = New System.Drawing.Size(166, 19)
        Me.LabelNC4.TabIndex = 548
        Me.LabelNC4.Text = StringTable.ReadString(125827)
        Me.LabelNC4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelBlueBorder3
        '
        Me.PanelBlueBorder3.Controls.Add(Me.PicBox_Current)
        Me.PanelBlueBorder3.Dock = System.Windows.Forms.DockStyle.None
        Me.PanelBlueBorder3.Location = New System.Drawing.Point(5, 202)
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelBlueBorder3.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder3.Size = New System.Drawing.Size(167, 176)
        Me.PanelBlueBorder3.TabIndex = 533
        '
        'PicBox_Current
        '
        Me.PicBox_Current.BackColor = System.Drawing.Color.White
        Me.PicBox_Current.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicBox_Current.Location = New System.Drawing.Point(1, 1)
        Me.PicBox_Current.Name = "PicBox_Current"
        Me.PicBox_Current.Padding = New System.Windows.Forms.Padding(1)
        Me.PicBox_Current.Size = New System.Drawing.Size(165, 174)
        Me.PicBox_Current.TabIndex = 0
        Me.PicBox_Current.TabStop = False
        '
        'PanelBlueBorder2
        '
        Me.PanelBlueBorder2.Controls.Add(Me.NewPicBox)
        Me.PanelBlueBorder2.Dock = System.Windows.Forms.DockStyle.None
        Me.PanelBlueBorder2.Location = New System.Drawing.Point(5, 22)
        Me.PanelBlueBorder2.Name = "PanelBlueBorder2"
        Me.PanelBlueBorder2.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder2.Size = New System.Drawing.Size(167, 176)
        Me.PanelBlueBorder2.TabIndex = 532
        '
        'NewPicBox
        '
        Me.NewPicBox.BackColor = System.Drawing.Color.White
        Me.NewPicBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NewPicBox.Location = New System.Drawing.Point(1, 1)
        Me.NewPicBox.Name = "NewPicBox"
        Me.NewPicBox.Padding = New System.Windows.Forms.Padding(1)
        Me.NewPicBox.Size = New System.Drawing.Size(165, 174)
        Me.NewPicBox.TabIndex = 0
        Me.NewPicBox.TabStop = False
        '
        'PanelFormBack2
        '
        Me.PanelFormBack2.Controls.Add(Me.Btn_Cancel)
        Me.PanelFormBack2.Controls.Add(Me.Btn_Save)
        Me.PanelFormBack2.Controls.Add(Me.Btn_OK)
        Me.PanelFormBack2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelFormBack2.Location = New System.Drawing.Point(5, 789)
        Me.PanelFormBack2.Name = "PanelFormBack2"
        Me.PanelFormBack2.Padding = New System.Windows.Forms.Padding(10, 10, 10, 0)
        Me.PanelFormBack2.Size = New System.Drawing.Size(669, 45)
        Me.PanelFormBack2.TabIndex = 2
        '
        'LineDefaultStyle3DFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(674, 834)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LineDefaultStyle3DFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Change Line Style"
        Me.PanelFormBack1.ResumeLayout(False)
        Me.PanelBlueBorder1.ResumeLayout(False)
        Me.Panel_Background.ResumeLayout(False)
        Me.Panel_Background.PerformLayout()
        Me.Panel_WidthStyle.ResumeLayout(False)
        Me.Panel_WidthStyle.PerformLayout()
        Me.Panel_Style.ResumeLayout(False)
        Me.Panel_Style.PerformLayout()
        Me.Panel_Width.ResumeLayout(False)
        Me.Panel_Width.PerformLayout()
        CType(Me.Spin_Width, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Color.ResumeLayout(False)
        Me.Panel_Color.PerformLayout()
        Me.Panel_Transparency.ResumeLayout(False)
        Me.Panel_Transparency.PerformLayout()
        CType(Me.Spin_Transparency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Fill.ResumeLayout(False)
        Me.Panel_Fill.PerformLayout()
        Me.Panel_FillChangeAll.ResumeLayout(False)
        Me.Panel_FillChangeAll.PerformLayout()
        Me.Panel_QuickLines.ResumeLayout(False)
        Me.Panel_QuickLines.PerformLayout()
        Me.Panel_SelectProperties.ResumeLayout(False)
        Me.Panel_SelectProperties.PerformLayout()
        Me.PanelNC1.ResumeLayout(False)
        Me.PanelBlueBorder3.ResumeLayout(False)
        CType(Me.PicBox_Current, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBlueBorder2.ResumeLayout(False)
        CType(Me.NewPicBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFormBack2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_Cancel As ButtonNC
    Friend WithEvents Btn_OK As ButtonNC
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelFormBack1 As PanelFormBack
    Friend WithEvents PanelBlueBorder1 As PanelBlueBorder
    Friend WithEvents Spin_Width As SpinBoxNC
    Friend WithEvents LabelNC3 As LabelNC
    Friend WithEvents LabelNC2 As LabelNC
    Friend WithEvents LabelNC1 As LabelNC
    Friend WithEvents PanelFormBack2 As PanelFormBack
    Friend WithEvents PanelNC1 As PanelNC
    Friend WithEvents Btn_Fill As SplitButton
    Friend WithEvents LabelNC6 As LabelNC
    Friend WithEvents Btn_Presets As DropDownButton
    Friend WithEvents Btn_Save As ButtonNC
    Friend WithEvents LabelNC5 As LabelNC
    Friend WithEvents LabelNC4 As LabelNC
    Friend WithEvents PanelBlueBorder3 As PanelBlueBorder
    Friend WithEvents PicBox_Current As PictureBoxNC
    Friend WithEvents PanelBlueBorder2 As PanelBlueBorder
    Friend WithEvents NewPicBox As PictureBoxNC
    Friend WithEvents Btn_Pattern As DropDownButton
    Friend WithEvents Btn_EndCaps As DropDownButton
    Friend WithEvents Btn_StartCaps As DropDownButton
    Friend WithEvents LabelNC7 As LabelNC
    Friend WithEvents LabelNC9 As LabelNC
    Friend WithEvents Spin_Transparency As SpinBoxNC
    Friend WithEvents Panel_Background As PanelNC
    Friend WithEvents Panel_QuickLines As PanelNC
    Friend WithEvents LabelNC11 As LabelNC
    Friend WithEvents Panel_SelectProperties As PanelNC
    Friend WithEvents Check_Extensions As CheckBoxNC
    Friend WithEvents Check_Style As CheckBoxNC
    Friend WithEvents Check_Width As CheckBoxNC
    Friend WithEvents Check_Transparency As CheckBoxNC
    Friend WithEvents Check_Fill As CheckBoxNC
    Friend WithEvents LabelNC12 As LabelNC
    Friend WithEvents Panel_Transparency As PanelNC
    Friend WithEvents Panel_Fill As PanelNC
    Friend WithEvents Panel_Color As PanelNC
    Friend WithEvents HeadingUnderline1 As HeadingUnderline
    Friend WithEvents Panel_WidthStyle As PanelNC
    Friend WithEvents Panel_Style As PanelNC
    Friend WithEvents Panel_Width As PanelNC
    Friend WithEvents HeadingUnderline2 As HeadingUnderline
    Friend WithEvents Btn_ResetChangeAll As ButtonNC
    Friend WithEvents Radio_SingleCustom As RadioButtonNC
    Friend WithEvents Radio_Defaults As RadioButtonNC
    Friend WithEvents Panel_FillChangeAll As PanelNC
    Friend WithEvents Radio_Groups As RadioButtonNC
    Friend WithEvents Label_NoFillAvailable As LabelNC
End Class
End Namespace
