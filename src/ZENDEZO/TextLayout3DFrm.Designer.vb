#Region "Imports"

Imports System.ComponentModel
Imports System.Windows.Forms
Imports RenlevoControls

#End Region

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextLayout3DFrm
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
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.BlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.Panel_Rotation = New RenlevoControls.PanelNC()
        Me.Check_TextFlip = New RenlevoControls.CheckBoxNC()
        Me.Spin_Angle = New RenlevoControls.SpinBoxNC()
        Me.Label8 = New RenlevoControls.LabelNC()
        Me.DropDown_Rotation = New RenlevoControls.ComboBoxNC()
        Me.Label7 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.Panel_Shift = New RenlevoControls.PanelNC()
        Me.Spin_ShiftV = New RenlevoControls.SpinBoxNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.Spin_ShiftH = New RenlevoControls.SpinBoxNC()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.Panel_Margin = New RenlevoControls.PanelNC()
        Me.Spin_MarginBelow = New RenlevoControls.SpinBoxNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.Spin_MarginAbove = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.Panel_TextAlignment = New RenlevoControls.PanelNC()
        Me.DropDown_HAlign = New RenlevoControls.ComboBoxNC()
        Me.Label5 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.Panel_Location = New RenlevoControls.PanelNC()
        Me.TextBox_LocationH = New RenlevoControls.TextBoxNC()
        Me.TextBox_LocationV = New RenlevoControls.TextBoxNC()
        Me.HeadingUnderline6 = New RenlevoControls.HeadingUnderline()
        Me.Label3 = New RenlevoControls.LabelNC()
        Me.Label6 = New RenlevoControls.LabelNC()
        Me.Panel1 = New RenlevoControls.PanelNC()
        Me.Button1 = New RenlevoControls.ButtonNC()
        Me.Button2 = New RenlevoControls.ButtonNC()
        Me.PanelFormBack1.SuspendLayout()
        Me.BlueBorder1.SuspendLayout()
        Me.PanelBlueBorder1.SuspendLayout()
        Me.PanelNC1.SuspendLayout()
        Me.Panel_Rotation.SuspendLayout()
        CType(Me.Spin_Angle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Shift.SuspendLayout()
        CType(Me.Spin_ShiftV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Spin_ShiftH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Margin.SuspendLayout()
        CType(Me.Spin_MarginBelow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Spin_MarginAbove, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_TextAlignment.SuspendLayout()
        Me.Panel_Location.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.AutoSize = True
        Me.PanelFormBack1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelFormBack1.BackColor = System.Drawing.Color.Transparent
        Me.PanelFormBack1.Controls.Add(Me.BlueBorder1)
        Me.PanelFormBack1.Controls.Add(Me.Panel1)
        Me.PanelFormBack1.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelFormBack1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.PanelFormBack1.Size = New System.Drawing.Size(404, 602)
        Me.PanelFormBack1.TabIndex = 0
        '
        'BlueBorder1
        '
        Me.BlueBorder1.AutoSize = True
        Me.BlueBorder1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BlueBorder1.BackColor = System.Drawing.Color.Transparent
        Me.BlueBorder1.Controls.Add(Me.PanelBlueBorder1)
        Me.BlueBorder1.Location = New System.Drawing.Point(5, 5)
        Me.BlueBorder1.Name = "BlueBorder1"
        Me.BlueBorder1.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorder1.Size = New System.Drawing.Size(394, 552)
        Me.BlueBorder1.TabIndex = 0
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.AutoSize = True
        Me.PanelBlueBorder1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelBlueBorder1.Controls.Add(Me.PanelNC1)
        Me.PanelBlueBorder1.Location = New System.Drawing.Point(1, 1)
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder1.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder1.Size = New System.Drawing.Size(392, 550)
        Me.PanelBlueBorder1.TabIndex = 1
        '
        'PanelNC1
        '
        Me.PanelNC1.BackColor = System.Drawing.Color.White
        Me.PanelNC1.Controls.Add(Me.Panel_Rotation)
        Me.PanelNC1.Controls.Add(Me.Panel_Shift)
        Me.PanelNC1.Controls.Add(Me.Panel_Margin)
        Me.PanelNC1.Controls.Add(Me.Panel_TextAlignment)
        Me.PanelNC1.Controls.Add(Me.Panel_Location)
        Me.PanelNC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC1.Location = New System.Drawing.Point(1, 1)
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC1.Size = New System.Drawing.Size(390, 548)
        Me.PanelNC1.TabIndex = 558
        '
        'Panel_Rotation
        '
        Me.Panel_Rotation.AutoSize = True
        Me.Panel_Rotation.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Rotation.Controls.Add(Me.Check_TextFlip)
        Me.Panel_Rotation.Controls.Add(Me.Spin_Angle)
        Me.Panel_Rotation.Controls.Add(Me.Label8)
        Me.Panel_Rotation.Controls.Add(Me.DropDown_Rotation)
        Me.Panel_Rotation.Controls.Add(Me.Label7)
        Me.Panel_Rotation.Controls.Add(Me.HeadingUnderline4)
        Me.Panel_Rotation.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Rotation.Location = New System.Drawing.Point(0, 384)
        Me.Panel_Rotation.Name = "Panel_Rotation"
        Me.Panel_Rotation.Padding = New System.Windows.Forms.Padding(10, 10, 10, 0)
        Me.Panel_Rotation.Size = New System.Drawing.Size(390, 130)
        Me.Panel_Rotation.TabIndex = 4
        '
        'Check_TextFlip
        '
        Me.Check_TextFlip.AutoSize = True
        Me.Check_TextFlip.Location = New System.Drawing.Point(16, 106)
        Me.Check_TextFlip.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.Check_TextFlip.Name = "Check_TextFlip"
        Me.Check_TextFlip.Size = New System.Drawing.Size(110, 20)
        Me.Check_TextFlip.TabIndex = 2
        Me.Check_TextFlip.Tag = "UseOldLayout"
        Me.Check_TextFlip.Text = "New Layout"
        Me.Check_TextFlip.UseVisualStyleBackColor = True
        '
        'Spin_Angle
        '
        Me.Spin_Angle.Location = New System.Drawing.Point(115, 73)
        Me.Spin_Angle.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_Angle.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.Spin_Angle.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.Spin_Angle.Name = "Spin_Angle"
        Me.Spin_Angle.Size = New System.Drawing.Size(57, 24)
        Me.Spin_Angle.TabIndex = 1
        Me.Spin_Angle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 75)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 16)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Angle (degrees)"
        '
        'DropDown_Rotation
        '
        Me.DropDown_Rotation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DropDown_Rotation.FormattingEnabled = True
        Me.DropDown_Rotation.Items.AddRange(New Object() {"Normal", "Rotated 270o", "Vertical"})
        Me.DropDown_Rotation.Location = New System.Drawing.Point(115, 39)
        Me.DropDown_Rotation.Margin = New System.Windows.Forms.Padding(5)
        Me.DropDown_Rotation.Name = "DropDown_Rotation"
        Me.DropDown_Rotation.Size = New System.Drawing.Size(118, 24)
        Me.DropDown_Rotation.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 42)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 16)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Rotation"
        '
        'HeadingUnderline4
        '
        Me.HeadingUnderline4.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline4.LabelText = "Location AND Rotation"
        Me.HeadingUnderline4.Location = New System.Drawing.Point(10, 10)
        Me.HeadingUnderline4.Name = "HeadingUnderline4"
        Me.HeadingUnderline4.Size = New System.Drawing.Size(370, 21)
        Me.HeadingUnderline4.TabIndex = 1
        '
        'Panel_Shift
        '
        Me.Panel_Shift.AutoSize = True
        Me.Panel_Shift.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Shift.Controls.Add(Me.Spin_ShiftV)
        Me.Panel_Shift.Controls.Add(Me.Label2)
        Me.Panel_Shift.Controls.Add(Me.HeadingUnderline1)
        Me.Panel_Shift.Controls.Add(Me.Spin_ShiftH)
        Me.Panel_Shift.Controls.Add(Me.Label1)
        Me.Panel_Shift.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Shift.Location = New System.Drawing.Point(0, 279)
        Me.Panel_Shift.Name = "Panel_Shift"
        Me.Panel_Shift.Padding = New System.Windows.Forms.Padding(10, 10, 10, 0)
        Me.Panel_Shift.Size = New System.Drawing.Size(390, 105)
        Me.Panel_Shift.TabIndex = 6
        '
        'Spin_ShiftV
        '
        Me.Spin_ShiftV.Location = New System.Drawing.Point(140, 74)
        Me.Spin_ShiftV.Margin = New System.Windows.Forms.Padding(5, 5, 5, 7)
        Me.Spin_ShiftV.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.Spin_ShiftV.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.Spin_ShiftV.Name = "Spin_ShiftV"
        Me.Spin_ShiftV.Size = New System.Drawing.Size(57, 24)
        Me.Spin_ShiftV.TabIndex = 2
        Me.Spin_ShiftV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 76)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = ""
        '
        'HeadingUnderline1
        '
        Me.HeadingUnderline1.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline1.LabelText = "Extrusion AND Bevel"
        Me.HeadingUnderline1.Location = New System.Drawing.Point(10, 10)
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.HeadingUnderline1.Size = New System.Drawing.Size(370, 21)
        Me.HeadingUnderline1.TabIndex = 1
        '
        'Spin_ShiftH
        '
        Me.Spin_ShiftH.Location = New System.Drawing.Point(140, 40)
        Me.Spin_ShiftH.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_ShiftH.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.Spin_ShiftH.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.Spin_ShiftH.Name = "Spin_ShiftH"
        Me.Spin_ShiftH.Size = New System.Drawing.Size(57, 24)
        Me.Spin_ShiftH.TabIndex = 1
        Me.Spin_ShiftH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 42)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = ""
        '
        'Panel_Margin
        '
        Me.Panel_Margin.AutoSize = True
        Me.Panel_Margin.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Margin.Controls.Add(Me.Spin_MarginBelow)
        Me.Panel_Margin.Controls.Add(Me.LabelNC2)
        Me.Panel_Margin.Controls.Add(Me.Spin_MarginAbove)
        Me.Panel_Margin.Controls.Add(Me.HeadingUnderline2)
        Me.Panel_Margin.Controls.Add(Me.LabelNC1)
        Me.Panel_Margin.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Margin.Location = New System.Drawing.Point(0, 174)
        Me.Panel_Margin.Name = "Panel_Margin"
        Me.Panel_Margin.Padding = New System.Windows.Forms.Padding(10, 10, 10, 0)
        Me.Panel_Margin.Size = New System.Drawing.Size(390, 105)
        Me.Panel_Margin.TabIndex = 5
        '
        'Spin_MarginBelow
        '
        Me.Spin_MarginBelow.Location = New System.Drawing.Point(165, 74)
        Me.Spin_MarginBelow.Margin = New System.Windows.Forms.Padding(5, 5, 5, 7)
        Me.Spin_MarginBelow.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.Spin_MarginBelow.Name = "Spin_MarginBelow"
        Me.Spin_MarginBelow.Size = New System.Drawing.Size(57, 24)
        Me.Spin_MarginBelow.TabIndex = 2
        Me.Spin_MarginBelow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Spin_MarginBelow.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'LabelNC2
        '
        Me.LabelNC2.AutoSize = True
        Me.LabelNC2.Location = New System.Drawing.Point(13, 42)
        Me.LabelNC2.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC2.Name = "LabelNC2"
        Me.LabelNC2.Size = New System.Drawing.Size(142, 16)
        Me.LabelNC2.TabIndex = 3
        Me.LabelNC2.Text = "Margin Above Shape:"
        '
        'Spin_MarginAbove
        '
        Me.Spin_MarginAbove.Location = New System.Drawing.Point(165, 40)
        Me.Spin_MarginAbove.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_MarginAbove.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.Spin_MarginAbove.Name = "Spin_MarginAbove"
        Me.Spin_MarginAbove.Size = New System.Drawing.Size(57, 24)
        Me.Spin_MarginAbove.TabIndex = 1
        Me.Spin_MarginAbove.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Spin_MarginAbove.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'HeadingUnderline2
        '
        Me.HeadingUnderline2.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline2.LabelText = "Size AND Space"
        Me.HeadingUnderline2.Location = New System.Drawing.Point(10, 10)
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.HeadingUnderline2.Size = New System.Drawing.Size(370, 21)
        Me.HeadingUnderline2.TabIndex = 1
        '
        'LabelNC1
        '
        Me.LabelNC1.AutoSize = True
        Me.LabelNC1.Location = New System.Drawing.Point(13, 76)
        Me.LabelNC1.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelNC1.Name = "LabelNC1"
        Me.LabelNC1.Size = New System.Drawing.Size(141, 16)
        Me.LabelNC1.TabIndex = 2
        Me.LabelNC1.Text = "Margin Below Shape:"
        '
        'Panel_TextAlignment
        '
        Me.Panel_TextAlignment.AutoSize = True
        Me.Panel_TextAlignment.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_TextAlignment.Controls.Add(Me.DropDown_HAlign)
        Me.Panel_TextAlignment.Controls.Add(Me.Label5)
        Me.Panel_TextAlignment.Controls.Add(Me.HeadingUnderline3)
        Me.Panel_TextAlignment.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_TextAlignment.Location = New System.Drawing.Point(0, 104)
        Me.Panel_TextAlignment.Name = "Panel_TextAlignment"
        Me.Panel_TextAlignment.Padding = New System.Windows.Forms.Padding(10, 10, 10, 0)
        Me.Panel_TextAlignment.Size = New System.Drawing.Size(390, 70)
        Me.Panel_TextAlignment.TabIndex = 2
        '
        'DropDown_HAlign
        '
        Me.DropDown_HAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DropDown_HAlign.FormattingEnabled = True
        Me.DropDown_HAlign.Items.AddRange(New Object() {"Left", "Center", "Right"})
        Me.DropDown_HAlign.Location = New System.Drawing.Point(93, 39)
        Me.DropDown_HAlign.Margin = New System.Windows.Forms.Padding(5, 5, 5, 7)
        Me.DropDown_HAlign.Name = "DropDown_HAlign"
        Me.DropDown_HAlign.Size = New System.Drawing.Size(95, 24)
        Me.DropDown_HAlign.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 42)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 16)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Horizontal"
        '
        'HeadingUnderline3
        '
        Me.HeadingUnderline3.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline3.LabelText = "Text Alignment"
        Me.HeadingUnderline3.Location = New System.Drawing.Point(10, 10)
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.HeadingUnderline3.Size = New System.Drawing.Size(370, 21)
        Me.HeadingUnderline3.TabIndex = 1
        '
        'Panel_Location
        '
        Me.Panel_Location.AutoSize = True
        Me.Panel_Location.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Location.Controls.Add(Me.TextBox_LocationH)
        Me.Panel_Location.Controls.Add(Me.TextBox_LocationV)
        Me.Panel_Location.Controls.Add(Me.HeadingUnderline6)
        Me.Panel_Location.Controls.Add(Me.Label3)
        Me.Panel_Location.Controls.Add(Me.Label6)
        Me.Panel_Location.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Location.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Location.Name = "Panel_Location"
        Me.Panel_Location.Padding = New System.Windows.Forms.Padding(10, 10, 10, 0)
        Me.Panel_Location.Size = New System.Drawing.Size(390, 104)
        Me.Panel_Location.TabIndex = 1
        '
        'TextBox_LocationH
        '
        Me.TextBox_LocationH.Location = New System.Drawing.Point(140, 39)
        Me.TextBox_LocationH.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_LocationH.Name = "TextBox_LocationH"
        Me.TextBox_LocationH.Size = New System.Drawing.Size(135, 24)
        Me.TextBox_LocationH.TabIndex = 1
        '
        'TextBox_LocationV
        '
        Me.TextBox_LocationV.Location = New System.Drawing.Point(140, 73)
        Me.TextBox_LocationV.Margin = New System.Windows.Forms.Padding(5, 5, 5, 7)
        Me.TextBox_LocationV.Name = "TextBox_LocationV"
        Me.TextBox_LocationV.Size = New System.Drawing.Size(135, 24)
        Me.TextBox_LocationV.TabIndex = 2
        '
        'HeadingUnderline6
        '
        Me.HeadingUnderline6.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingUnderline6.LabelText = "Text Offset"
        Me.HeadingUnderline6.Location = New System.Drawing.Point(10, 10)
        Me.HeadingUnderline6.Name = "HeadingUnderline6"
        Me.HeadingUnderline6.Size = New System.Drawing.Size(370, 21)
        Me.HeadingUnderline6.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 76)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Y (Up/Down) Offset"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 42)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(117, 16)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "X (Left/Right) Offset"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(5, 557)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(394, 45)
        Me.Panel1.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(294, 5)
        Me.Button1.Margin = New System.Windows.Forms.Padding(5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 35)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Cancel"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(189, 5)
        Me.Button2.Margin = New System.Windows.Forms.Padding(5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 35)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "OK"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextLayout3DFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(404, 602)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TextLayout3DFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PowerPoint 3D Text Layout Settings"
        Me.PanelFormBack1.ResumeLayout(False)
        Me.PanelFormBack1.PerformLayout()
        Me.BlueBorder1.ResumeLayout(False)
        Me.BlueBorder1.PerformLayout()
        Me.PanelBlueBorder1.ResumeLayout(False)
        Me.PanelNC1.ResumeLayout(False)
        Me.PanelNC1.PerformLayout()
        Me.Panel_Rotation.ResumeLayout(False)
        Me.Panel_Rotation.PerformLayout()
        CType(Me.Spin_Angle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Shift.ResumeLayout(False)
        Me.Panel_Shift.PerformLayout()
        CType(Me.Spin_ShiftV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Spin_ShiftH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Margin.ResumeLayout(False)
        Me.Panel_Margin.PerformLayout()
        CType(Me.Spin_MarginBelow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Spin_MarginAbove, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_TextAlignment.ResumeLayout(False)
        Me.Panel_TextAlignment.PerformLayout()
        Me.Panel_Location.ResumeLayout(False)
        Me.Panel_Location.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelFormBack1 As PanelFormBack
    Friend WithEvents BlueBorder1 As PanelBlueBorder
    Friend WithEvents PanelBlueBorder1 As PanelBlueBorder
    Friend WithEvents PanelNC1 As PanelNC
    Friend WithEvents Label1 As LabelNC
    Friend WithEvents Panel1 As PanelNC
    Friend WithEvents Button1 As ButtonNC
    Friend WithEvents Button2 As ButtonNC
    Friend WithEvents Spin_ShiftV As SpinBoxNC
    Friend WithEvents Spin_ShiftH As SpinBoxNC
    Friend WithEvents Label2 As LabelNC
    Friend WithEvents Panel_Shift As PanelNC
    Friend WithEvents Panel_Margin As PanelNC
    Friend WithEvents Spin_MarginAbove As SpinBoxNC
    Friend WithEvents HeadingUnderline2 As HeadingUnderline
    Friend WithEvents HeadingUnderline1 As HeadingUnderline
    Friend WithEvents Panel_TextAlignment As PanelNC
    Friend WithEvents DropDown_HAlign As ComboBoxNC
    Friend WithEvents Label5 As LabelNC
    Friend WithEvents HeadingUnderline3 As HeadingUnderline
    Friend WithEvents Spin_Angle As SpinBoxNC
    Friend WithEvents Label8 As LabelNC
    Friend WithEvents Panel_Rotation As PanelNC
    Friend WithEvents DropDown_Rotation As ComboBoxNC
    Friend WithEvents Label7 As LabelNC
    Friend WithEvents HeadingUnderline4 As HeadingUnderline
    Friend WithEvents Panel_Location As PanelNC
    Friend WithEvents Label3 As LabelNC
    Friend WithEvents Label6 As LabelNC
    Friend WithEvents HeadingUnderline6 As HeadingUnderline
    Friend WithEvents TextBox_LocationH As TextBoxNC
    Friend WithEvents TextBox_LocationV As TextBoxNC
    Friend WithEvents LabelNC1 As LabelNC
    Friend WithEvents Spin_MarginBelow As SpinBoxNC
    Friend WithEvents LabelNC2 As LabelNC
    Friend WithEvents Check_TextFlip As CheckBoxNC
End Class
End Namespace
