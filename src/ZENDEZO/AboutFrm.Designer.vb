Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class AboutFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If (Not (components) Is Nothing) Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutFrm))
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.LabelUserCompany = New RenlevoControls.LabelNC()
        Me.LabelUserName = New RenlevoControls.LabelNC()
        Me.LabelLicensedTo = New RenlevoControls.LabelNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.ButtonPurchaseInfo = New RenlevoControls.ButtonNC()
        Me.TextBoxLicenseAgreement = New RenlevoControls.TextBoxNC()
        Me.LabelCopyRight = New RenlevoControls.LabelNC()
        Me.LabelLicenseAgreement = New RenlevoControls.LabelNC()
        Me.ButtonContactUs = New RenlevoControls.ButtonNC()
        Me.ButtonCitation = New RenlevoControls.ButtonNC()
        Me.ButtonUpdates = New RenlevoControls.ButtonNC()
        Me.ButtonSupport = New RenlevoControls.ButtonNC()
        Me.ButtonRegistration = New RenlevoControls.ButtonNC()
        Me.ButtonSysInfo = New RenlevoControls.ButtonNC()
        Me.LabelReleaseDate = New RenlevoControls.LabelNC()
        Me.LabelVersion = New RenlevoControls.LabelNC()
        Me.LabelAppName = New RenlevoControls.LabelNC()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.PictureBoxNC1 = New RenlevoControls.PictureBoxNC()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.ButtonClose = New RenlevoControls.ButtonNC()
        Me.LabelNC3 = New RenlevoControls.LabelNC()
        Me.LabelWindowsVersion = New RenlevoControls.LabelNC()
        Me.PanelFormBack1.SuspendLayout()
        Me.PanelBlueBorder1.SuspendLayout()
        Me.PanelNC2.SuspendLayout()
        Me.PanelNC4.SuspendLayout()
        CType(Me.PictureBoxNC1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelNC1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.PanelBlueBorder1)
        Me.PanelFormBack1.Controls.Add(Me.PanelNC1)
        Me.PanelFormBack1.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelFormBack1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.PanelFormBack1.Size = New System.Drawing.Size(855, 566)
        Me.PanelFormBack1.TabIndex = 0
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.Controls.Add(Me.PanelNC2)
        Me.PanelBlueBorder1.Location = New System.Drawing.Point(5, 5)
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder1.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder1.Size = New System.Drawing.Size(845, 516)
        Me.PanelBlueBorder1.TabIndex = 1
        '
        'PanelNC2
        '
        Me.PanelNC2.BackColor = System.Drawing.Color.White
        Me.PanelNC2.Controls.Add(Me.LabelUserCompany)
        Me.PanelNC2.Controls.Add(Me.LabelUserName)
        Me.PanelNC2.Controls.Add(Me.LabelLicensedTo)
        Me.PanelNC2.Controls.Add(Me.LabelNC2)
        Me.PanelNC2.Controls.Add(Me.LabelNC1)
        Me.PanelNC2.Controls.Add(Me.ButtonPurchaseInfo)
        Me.PanelNC2.Controls.Add(Me.TextBoxLicenseAgreement)
        Me.PanelNC2.Controls.Add(Me.LabelCopyRight)
        Me.PanelNC2.Controls.Add(Me.LabelLicenseAgreement)
        Me.PanelNC2.Controls.Add(Me.ButtonContactUs)
        Me.PanelNC2.Controls.Add(Me.ButtonCitation)
        Me.PanelNC2.Controls.Add(Me.ButtonUpdates)
        Me.PanelNC2.Controls.Add(Me.ButtonSupport)
        Me.PanelNC2.Controls.Add(Me.ButtonRegistration)
        Me.PanelNC2.Controls.Add(Me.ButtonSysInfo)
        Me.PanelNC2.Controls.Add(Me.LabelReleaseDate)
        Me.PanelNC2.Controls.Add(Me.LabelVersion)
        Me.PanelNC2.Controls.Add(Me.LabelAppName)
        Me.PanelNC2.Controls.Add(Me.PanelNC4)
        Me.PanelNC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC2.Location = New System.Drawing.Point(1, 1)
        Me.PanelNC2.Name = "PanelNC2"
        Me.PanelNC2.Size = New System.Drawing.Size(843, 514)
        Me.PanelNC2.TabIndex = 0
        '
        'LabelUserCompany
        '
        Me.LabelUserCompany.AutoSize = True
        Me.LabelUserCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.6!, System.Drawing.FontStyle.Bold)
        Me.LabelUserCompany.Location = New System.Drawing.Point(162, 152)
        Me.LabelUserCompany.Name = "LabelUserCompany"
        Me.LabelUserCompany.Size = New System.Drawing.Size(89, 16)
        Me.LabelUserCompany.TabIndex = 19
        Me.LabelUserCompany.Text = "Version"
        '
        'LabelUserName
        '
        Me.LabelUserName.AutoSize = True
        Me.LabelUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.6!, System.Drawing.FontStyle.Bold)
        Me.LabelUserName.Location = New System.Drawing.Point(162, 136)
        Me.LabelUserName.Name = "LabelUserName"
        Me.LabelUserName.Size = New System.Drawing.Size(98, 16)
        Me.LabelUserName.TabIndex = 18
        Me.LabelUserName.Text = "Release Date"
        '
        'LabelLicensedTo
        '
        Me.LabelLicensedTo.AutoSize = True
        Me.LabelLicensedTo.Location = New System.Drawing.Point(162, 120)
        Me.LabelLicensedTo.Name = "LabelLicensedTo"
        Me.LabelLicensedTo.Size = New System.Drawing.Size(162, 16)
        Me.LabelLicensedTo.TabIndex = 17
        Me.LabelLicensedTo.Text = "TEST LAB COMPANY 2: Final"
        '
        'LabelNC2
        '
        Me.LabelNC2.AutoSize = True
        Me.LabelNC2.Location = New System.Drawing.Point(162, 82)
        Me.LabelNC2.Name = "LabelNC2"
        Me.LabelNC2.Size = New System.Drawing.Size(65, 16)
        Me.LabelNC2.TabIndex = 14
        Me.LabelNC2.Text = "UserName"
        '
        'LabelNC1
        '
        Me.LabelNC1.AutoSize = True
        Me.LabelNC1.Location = New System.Drawing.Point(162, 60)
        Me.LabelNC1.Name = "LabelNC1"
        Me.LabelNC1.Size = New System.Drawing.Size(56, 16)
        Me.LabelNC1.TabIndex = 13
        Me.LabelNC1.Text = "Version"
        '
        'ButtonPurchaseInfo
        '
        Me.ButtonPurchaseInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPurchaseInfo.Location = New System.Drawing.Point(398, 181)
        Me.ButtonPurchaseInfo.Name = "ButtonPurchaseInfo"
        Me.ButtonPurchaseInfo.Size = New System.Drawing.Size(135, 32)
        Me.ButtonPurchaseInfo.TabIndex = 1
        Me.ButtonPurchaseInfo.Text = "Updates / Install"
        Me.ButtonPurchaseInfo.UseVisualStyleBackColor = True
        '
        'TextBoxLicenseAgreement
        '
        Me.TextBoxLicenseAgreement.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBoxLicenseAgreement.BackColor = System.Drawing.Color.White
        Me.TextBoxLicenseAgreement.Location = New System.Drawing.Point(165, 285)
        Me.TextBoxLicenseAgreement.Multiline = True
        Me.TextBoxLicenseAgreement.Name = "TextBoxLicenseAgreement"
        Me.TextBoxLicenseAgreement.ReadOnly = True
        Me.TextBoxLicenseAgreement.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxLicenseAgreement.Size = New System.Drawing.Size(654, 205)
        Me.TextBoxLicenseAgreement.TabIndex = 12
        Me.TextBoxLicenseAgreement.Text = resources.GetString("TextBox_LicenseAgreement.Text")
        '
        'LabelCopyRight
        '
        Me.LabelCopyRight.AutoSize = True
        Me.LabelCopyRight.Location = New System.Drawing.Point(162, 230)
        Me.LabelCopyRight.Name = "LabelCopyRight"
        Me.LabelCopyRight.Size = New System.Drawing.Size(333, 16)
        Me.LabelCopyRight.TabIndex = 10
        Me.LabelCopyRight.Text = "NOTICE: This program is protected by software licensing laws."
        '
        'LabelLicenseAgreement
        '
        Me.LabelLicenseAgreement.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelLicenseAgreement.AutoSize = True
        Me.LabelLicenseAgreement.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.6!, System.Drawing.FontStyle.Bold)
        Me.LabelLicenseAgreement.Location = New System.Drawing.Point(162, 262)
        Me.LabelLicenseAgreement.Name = "LabelLicenseAgreement"
        Me.LabelLicenseAgreement.Size = New System.Drawing.Size(169, 16)
        Me.LabelLicenseAgreement.TabIndex = 9
        Me.LabelLicenseAgreement.Text = "How to Cite RENLEVO in Articles"
        '
        'ButtonContactUs
        '
        Me.ButtonContactUs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonContactUs.Location = New System.Drawing.Point(685, 94)
        Me.ButtonContactUs.Name = "ButtonContactUs"
        Me.ButtonContactUs.Size = New System.Drawing.Size(135, 32)
        Me.ButtonContactUs.TabIndex = 4
        Me.ButtonContactUs.Text = "Updates"
        Me.ButtonContactUs.UseVisualStyleBackColor = True
        '
        'ButtonCitation
        '
        Me.ButtonCitation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCitation.Location = New System.Drawing.Point(685, 56)
        Me.ButtonCitation.Name = "ButtonCitation"
        Me.ButtonCitation.Size = New System.Drawing.Size(135, 32)
        Me.ButtonCitation.TabIndex = 3
        Me.ButtonCitation.Text = "Technical Support"
        Me.ButtonCitation.UseVisualStyleBackColor = True
        '
        'ButtonUpdates
        '
        Me.ButtonUpdates.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonUpdates.Location = New System.Drawing.Point(685, 230)
        Me.ButtonUpdates.Name = "ButtonUpdates"
        Me.ButtonUpdates.Size = New System.Drawing.Size(135, 32)
        Me.ButtonUpdates.TabIndex = 7
        Me.ButtonUpdates.Text = "Citation"
        Me.ButtonUpdates.UseVisualStyleBackColor = True
        '
        'ButtonSupport
        '
        Me.ButtonSupport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSupport.Location = New System.Drawing.Point(685, 192)
        Me.ButtonSupport.Name = "ButtonSupport"
        Me.ButtonSupport.Size = New System.Drawing.Size(135, 32)
        Me.ButtonSupport.TabIndex = 6
        Me.ButtonSupport.Text = "Purchasing"
        Me.ButtonSupport.UseVisualStyleBackColor = True
        '
        'ButtonRegistration
        '
        Me.ButtonRegistration.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRegistration.Location = New System.Drawing.Point(685, 18)
        Me.ButtonRegistration.Name = "ButtonRegistration"
        Me.ButtonRegistration.Size = New System.Drawing.Size(135, 32)
        Me.ButtonRegistration.TabIndex = 2
        Me.ButtonRegistration.Text = "Support"
        Me.ButtonRegistration.UseVisualStyleBackColor = True
        '
        'ButtonSysInfo
        '
        Me.ButtonSysInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSysInfo.Location = New System.Drawing.Point(685, 132)
        Me.ButtonSysInfo.Name = "ButtonSysInfo"
        Me.ButtonSysInfo.Size = New System.Drawing.Size(135, 32)
        Me.ButtonSysInfo.TabIndex = 5
        Me.ButtonSysInfo.Text = "Publications"
        Me.ButtonSysInfo.UseVisualStyleBackColor = True
        '
        'LabelReleaseDate
        '
        Me.LabelReleaseDate.AutoSize = True
        Me.LabelReleaseDate.Location = New System.Drawing.Point(233, 82)
        Me.LabelReleaseDate.Name = "LabelReleaseDate"
        Me.LabelReleaseDate.Size = New System.Drawing.Size(106, 16)
        Me.LabelReleaseDate.TabIndex = 5
        Me.LabelReleaseDate.Text = "LicenseExpires"
        '
        'LabelVersion
        '
        Me.LabelVersion.AutoSize = True
        Me.LabelVersion.Location = New System.Drawing.Point(233, 60)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(44, 16)
        Me.LabelVersion.TabIndex = 4
        Me.LabelVersion.Text = "CopyR"
        '
        'LabelAppName
        '
        Me.LabelAppName.AutoSize = True
        Me.LabelAppName.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.6!, System.Drawing.FontStyle.Bold)
        Me.LabelAppName.Location = New System.Drawing.Point(162, 26)
        Me.LabelAppName.MaximumSize = New System.Drawing.Size(520, 0)
        Me.LabelAppName.Name = "LabelAppName"
        Me.LabelAppName.Size = New System.Drawing.Size(216, 16)
        Me.LabelAppName.TabIndex = 3
        Me.LabelAppName.Text = "LickeyBIcky"
        '
        'PanelNC4
        '
        Me.PanelNC4.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelNC4.Controls.Add(Me.PictureBoxNC1)
        Me.PanelNC4.Controls.Add(Me.Panel1)
        Me.PanelNC4.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelNC4.Location = New System.Drawing.Point(0, 0)
        Me.PanelNC4.Name = "PanelNC4"
        Me.PanelNC4.Size = New System.Drawing.Size(148, 514)
        Me.PanelNC4.TabIndex = 2
        '
        'PictureBoxNC1
        '
        Me.PictureBoxNC1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxNC1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBoxNC1.Image = Global.Reporting.ImageResources.About_Form_Checker
        Me.PictureBoxNC1.Location = New System.Drawing.Point(9, 9)
        Me.PictureBoxNC1.Name = "PictureBoxNC1"
        Me.PictureBoxNC1.Size = New System.Drawing.Size(130, 130)
        Me.PictureBoxNC1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxNC1.TabIndex = 2
        Me.PictureBoxNC1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkGray
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(147, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1, 514)
        Me.Panel1.TabIndex = 3
        '
        'PanelNC1
        '
        Me.PanelNC1.Controls.Add(Me.ButtonClose)
        Me.PanelNC1.Controls.Add(Me.LabelNC3)
        Me.PanelNC1.Controls.Add(Me.LabelWindowsVersion)
        Me.PanelNC1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelNC1.Location = New System.Drawing.Point(5, 521)
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC1.Size = New System.Drawing.Size(845, 45)
        Me.PanelNC1.TabIndex = 2
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Location = New System.Drawing.Point(745, 5)
        Me.ButtonClose.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(100, 35)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.Tag = "1"
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'LabelNC3
        '
        Me.LabelNC3.AutoSize = True
        Me.LabelNC3.Location = New System.Drawing.Point(84, 14)
        Me.LabelNC3.Name = "LabelNC3"
        Me.LabelNC3.Size = New System.Drawing.Size(112, 16)
        Me.LabelNC3.TabIndex = 15
        Me.LabelNC3.Text = "License Updated"
        Me.LabelNC3.Visible = False
        '
        'LabelWindowsVersion
        '
        Me.LabelWindowsVersion.AutoSize = True
        Me.LabelWindowsVersion.Location = New System.Drawing.Point(202, 14)
        Me.LabelWindowsVersion.Name = "LabelWindowsVersion"
        Me.LabelWindowsVersion.Size = New System.Drawing.Size(71, 16)
        Me.LabelWindowsVersion.TabIndex = 16
        Me.LabelWindowsVersion.Text = "CompanyID"
        Me.LabelWindowsVersion.Visible = False
        '
        'AboutFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(855, 566)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.PanelFormBack1.ResumeLayout(False)
        Me.PanelBlueBorder1.ResumeLayout(False)
        Me.PanelNC2.ResumeLayout(False)
        Me.PanelNC2.PerformLayout()
        Me.PanelNC4.ResumeLayout(False)
        CType(Me.PictureBoxNC1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelNC1.ResumeLayout(False)
        Me.PanelNC1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents ButtonClose As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC4 As RenlevoControls.PanelNC
    Friend WithEvents PictureBoxNC1 As RenlevoControls.PictureBoxNC
    Friend WithEvents ButtonSupport As RenlevoControls.ButtonNC
    Friend WithEvents ButtonRegistration As RenlevoControls.ButtonNC
    Friend WithEvents ButtonSysInfo As RenlevoControls.ButtonNC
    Friend WithEvents LabelVersion As RenlevoControls.LabelNC
    Friend WithEvents LabelAppName As RenlevoControls.LabelNC
    Friend WithEvents ButtonUpdates As RenlevoControls.ButtonNC
    Friend WithEvents ButtonContactUs As RenlevoControls.ButtonNC
    Friend WithEvents ButtonCitation As RenlevoControls.ButtonNC
    Friend WithEvents LabelCopyRight As RenlevoControls.LabelNC
    Friend WithEvents LabelLicenseAgreement As RenlevoControls.LabelNC
    Friend WithEvents TextBoxLicenseAgreement As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC2 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC1 As RenlevoControls.LabelNC
    Friend WithEvents LabelReleaseDate As RenlevoControls.LabelNC
    Friend WithEvents ButtonPurchaseInfo As RenlevoControls.ButtonNC
    Friend WithEvents LabelWindowsVersion As RenlevoControls.LabelNC
    Friend WithEvents LabelNC3 As RenlevoControls.LabelNC
    Friend WithEvents LabelUserCompany As RenlevoControls.LabelNC
    Friend WithEvents LabelUserName As RenlevoControls.LabelNC
    Friend WithEvents LabelLicensedTo As RenlevoControls.LabelNC
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
End Namespace
