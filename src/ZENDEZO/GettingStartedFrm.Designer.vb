Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GettingStartedFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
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
        Me.CheckBox_NoMoreMessage = New RenlevoControls.CheckBoxNC()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.GettingStartedTitle = New System.Windows.Forms.Label()
        Me.Btn_Documentation = New RenlevoControls.ButtonOrange()
        Me.Btn_GettingStartedVideo = New RenlevoControls.ButtonOrange()
        Me.Btn_TrainingVideos = New RenlevoControls.ButtonOrange()
        Me.Btn_DemoVideo = New RenlevoControls.ButtonOrange()
        Me.CheckBox_CheckForUpdates = New RenlevoControls.CheckBoxNC()
        Me.PanelNC2.SuspendLayout()
        Me.PanelNC3.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox_NoMoreMessage
        '
        Me.CheckBox_NoMoreMessage.AutoSize = True
        Me.CheckBox_NoMoreMessage.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_NoMoreMessage.Checked = True
        Me.CheckBox_NoMoreMessage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_NoMoreMessage.Location = New System.Drawing.Point(23, 358)
        Me.CheckBox_NoMoreMessage.Name = "CheckBox_NoMoreMessage"
        Me.CheckBox_NoMoreMessage.Size = New System.Drawing.Size(197, 20)
        Me.CheckBox_NoMoreMessage.TabIndex = 10
        Me.CheckBox_NoMoreMessage.Text = "&Don't show this message again."
        Me.CheckBox_NoMoreMessage.UseVisualStyleBackColor = False
        '
        'PanelNC2
        '
        Me.PanelNC2.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.PanelNC2.Controls.Add(Me.PanelNC3)
        Me.PanelNC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC2.Location = New System.Drawing.Point(0, 0)
        Me.PanelNC2.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelNC2.Name = "PanelNC2"
        Me.PanelNC2.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.PanelNC2.Size = New System.Drawing.Size(857, 398)
        Me.PanelNC2.TabIndex = 0
        '
        'PanelNC3
        '
        Me.PanelNC3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelNC3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PanelNC3.Controls.Add(Me.GettingStartedTitle)
        Me.PanelNC3.Controls.Add(Me.Btn_Documentation)
        Me.PanelNC3.Controls.Add(Me.Btn_GettingStartedVideo)
        Me.PanelNC3.Controls.Add(Me.Btn_TrainingVideos)
        Me.PanelNC3.Controls.Add(Me.Btn_DemoVideo)
        Me.PanelNC3.Controls.Add(Me.CheckBox_NoMoreMessage)
        Me.PanelNC3.Controls.Add(Me.CheckBox_CheckForUpdates)
        Me.PanelNC3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC3.Location = New System.Drawing.Point(0, 1)
        Me.PanelNC3.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelNC3.Name = "PanelNC3"
        Me.PanelNC3.Size = New System.Drawing.Size(857, 397)
        Me.PanelNC3.TabIndex = 14
        '
        'GettingStartedTitle
        '
        Me.GettingStartedTitle.AutoSize = True
        Me.GettingStartedTitle.BackColor = System.Drawing.Color.Transparent
        Me.GettingStartedTitle.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GettingStartedTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GettingStartedTitle.Location = New System.Drawing.Point(204, 37)
        Me.GettingStartedTitle.Name = "GettingStartedTitle"
        Me.GettingStartedTitle.Size = New System.Drawing.Size(437, 36)
        Me.GettingStartedTitle.TabIndex = 127
        Me.GettingStartedTitle.Text = "Below are a few links to get you started."
        '
        'Btn_Documentation
        '
        Me.Btn_Documentation.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Documentation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Btn_Documentation.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Btn_Documentation.FlatAppearance.BorderSize = 0
        Me.Btn_Documentation.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Btn_Documentation.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Btn_Documentation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Documentation.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Documentation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Btn_Documentation.Image = CType(Global.Reporting.ImageResources.GettingStarted_Doc, System.Drawing.Image)
        Me.Btn_Documentation.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Documentation.Location = New System.Drawing.Point(623, 140)
        Me.Btn_Documentation.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_Documentation.Name = "Btn_Documentation"
        Me.Btn_Documentation.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Btn_Documentation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_Documentation.Size = New System.Drawing.Size(178, 136)
        Me.Btn_Documentation.TabIndex = 126
        Me.Btn_Documentation.TabStop = False
        Me.Btn_Documentation.Text = "Documentation"
        Me.Btn_Documentation.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_Documentation.UseVisualStyleBackColor = False
        '
        'Btn_GettingStartedVideo
        '
        Me.Btn_GettingStartedVideo.BackColor = System.Drawing.Color.Transparent
        Me.Btn_GettingStartedVideo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Btn_GettingStartedVideo.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Btn_GettingStartedVideo.FlatAppearance.BorderSize = 0
        Me.Btn_GettingStartedVideo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Btn_GettingStartedVideo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Btn_GettingStartedVideo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_GettingStartedVideo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_GettingStartedVideo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Btn_GettingStartedVideo.Image = CType(Global.Reporting.ImageResources.GettingStarted_Video, System.Drawing.Image)
        Me.Btn_GettingStartedVideo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_GettingStartedVideo.Location = New System.Drawing.Point(53, 140)
        Me.Btn_GettingStartedVideo.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_GettingStartedVideo.Name = "Btn_GettingStartedVideo"
        Me.Btn_GettingStartedVideo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Btn_GettingStartedVideo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_GettingStartedVideo.Size = New System.Drawing.Size(178, 136)
        Me.Btn_GettingStartedVideo.TabIndex = 123
        Me.Btn_GettingStartedVideo.TabStop = False
        Me.Btn_GettingStartedVideo.Text = "Getting Started Video"
        Me.Btn_GettingStartedVideo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_GettingStartedVideo.UseVisualStyleBackColor = False
        '
        'Btn_TrainingVideos
        '
        Me.Btn_TrainingVideos.BackColor = System.Drawing.Color.Transparent
        Me.Btn_TrainingVideos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Btn_TrainingVideos.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Btn_TrainingVideos.FlatAppearance.BorderSize = 0
        Me.Btn_TrainingVideos.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Btn_TrainingVideos.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Btn_TrainingVideos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_TrainingVideos.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_TrainingVideos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Btn_TrainingVideos.Image = CType(Global.Reporting.ImageResources.GettingStarted_Training, System.Drawing.Image)
        Me.Btn_TrainingVideos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_TrainingVideos.Location = New System.Drawing.Point(433, 140)
        Me.Btn_TrainingVideos.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_TrainingVideos.Name = "Btn_TrainingVideos"
        Me.Btn_TrainingVideos.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Btn_TrainingVideos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_TrainingVideos.Size = New System.Drawing.Size(178, 136)
        Me.Btn_TrainingVideos.TabIndex = 125
        Me.Btn_TrainingVideos.TabStop = False
        Me.Btn_TrainingVideos.Text = "Training Videos"
        Me.Btn_TrainingVideos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_TrainingVideos.UseVisualStyleBackColor = False
        '
        'Btn_DemoVideo
        '
        Me.Btn_DemoVideo.BackColor = System.Drawing.Color.Transparent
        Me.Btn_DemoVideo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Btn_DemoVideo.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Btn_DemoVideo.FlatAppearance.BorderSize = 0
        Me.Btn_DemoVideo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Btn_DemoVideo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Btn_DemoVideo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_DemoVideo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_DemoVideo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Btn_DemoVideo.Image = CType(Global.Reporting.ImageResources.GettingStarted_Video_Demo, System.Drawing.Image)
        Me.Btn_DemoVideo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_DemoVideo.Location = New System.Drawing.Point(243, 140)
        Me.Btn_DemoVideo.Margin = New System.Windows.Forms.Padding(5)
        Me.Btn_DemoVideo.Name = "Btn_DemoVideo"
        Me.Btn_DemoVideo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.Btn_DemoVideo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Btn_DemoVideo.Size = New System.Drawing.Size(178, 136)
        Me.Btn_DemoVideo.TabIndex = 124
        Me.Btn_DemoVideo.TabStop = False
        Me.Btn_DemoVideo.Text = "Demo Video"
        Me.Btn_DemoVideo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_DemoVideo.UseVisualStyleBackColor = False
        '
        'CheckBox_CheckForUpdates
        '
        Me.CheckBox_CheckForUpdates.AutoSize = True
        Me.CheckBox_CheckForUpdates.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_CheckForUpdates.Checked = True
        Me.CheckBox_CheckForUpdates.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_CheckForUpdates.Location = New System.Drawing.Point(568, 358)
        Me.CheckBox_CheckForUpdates.Name = "CheckBox_CheckForUpdates"
        Me.CheckBox_CheckForUpdates.Size = New System.Drawing.Size(271, 20)
        Me.CheckBox_CheckForUpdates.TabIndex = 12
        Me.CheckBox_CheckForUpdates.Text = "&Automatically check for updates on startup."
        Me.CheckBox_CheckForUpdates.UseVisualStyleBackColor = False
        '
        'GettingStartedFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(857, 398)
        Me.Controls.Add(Me.PanelNC2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GettingStartedFrm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Getting Started"
        Me.PanelNC2.ResumeLayout(False)
        Me.PanelNC3.ResumeLayout(False)
        Me.PanelNC3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CheckBox_NoMoreMessage As RenlevoControls.CheckBoxNC
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC3 As RenlevoControls.PanelNC
    Friend WithEvents CheckBox_CheckForUpdates As RenlevoControls.CheckBoxNC
    Friend WithEvents GettingStartedTitle As System.Windows.Forms.Label
    Friend WithEvents Btn_Documentation As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_GettingStartedVideo As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_TrainingVideos As RenlevoControls.ButtonOrange
    Friend WithEvents Btn_DemoVideo As RenlevoControls.ButtonOrange
End Class
End Namespace
