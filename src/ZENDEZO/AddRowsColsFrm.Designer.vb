Imports RenlevoControls

Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddRowsColsFrm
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
        Me.FormBackPanel = New PanelFormBack()
        Me.BorderPanel = New PanelBlueBorder()
        Me.ContentPanel = New PanelNC()
        Me.NumRowsComboBox = New ComboBoxNC()
        Me.RowsLabel = New LabelNC()
        Me.NumColsComboBox = New ComboBoxNC()
        Me.QuestionLabel = New LabelNC()
        Me.ButtonsPanel = New PanelNC()
        Me.CancelButton = New ButtonNC()
        Me.OkButton = New ButtonNC()
        Me.FormBackPanel.SuspendLayout()
        Me.BorderPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.ButtonsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormBackPanel
        '
        Me.FormBackPanel.Controls.Add(Me.BorderPanel)
        Me.FormBackPanel.Controls.Add(Me.ButtonsPanel)
        Me.FormBackPanel.Location = New System.Drawing.Point(0, 0)
        Me.FormBackPanel.Name = "PanelFormBack1"
        Me.FormBackPanel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.FormBackPanel.Size = New System.Drawing.Size(474, 209)
        Me.FormBackPanel.TabIndex = 4
        '
        'BorderPanel
        '
        Me.BorderPanel.Controls.Add(Me.ContentPanel)
        Me.BorderPanel.Location = New System.Drawing.Point(5, 5)
        Me.BorderPanel.Name = "PanelBlueBorder1"
        Me.BorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BorderPanel.Size = New System.Drawing.Size(464, 159)
        Me.BorderPanel.TabIndex = 122
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.Color.White
        Me.ContentPanel.Controls.Add(Me.NumRowsComboBox)
        Me.ContentPanel.Controls.Add(Me.RowsLabel)
        Me.ContentPanel.Controls.Add(Me.NumColsComboBox)
        Me.ContentPanel.Controls.Add(Me.QuestionLabel)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentPanel.Location = New System.Drawing.Point(1, 1)
        Me.ContentPanel.Name = "PanelNC1"
        Me.ContentPanel.Padding = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.ContentPanel.Size = New System.Drawing.Size(462, 157)
        Me.ContentPanel.TabIndex = 0
        '
        'NumRowsComboBox
        '
        Me.NumRowsComboBox.FormattingEnabled = True
        Me.NumRowsComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "15", "20"})
        Me.NumRowsComboBox.Location = New System.Drawing.Point(15, 111)
        Me.NumRowsComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.NumRowsComboBox.Name = "ComboBox_NumRowsAdd"
        Me.NumRowsComboBox.Size = New System.Drawing.Size(130, 24)
        Me.NumRowsComboBox.TabIndex = 5
        '
        'RowsLabel
        '
        Me.RowsLabel.AutoSize = True
        Me.RowsLabel.Location = New System.Drawing.Point(12, 85)
        Me.RowsLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.RowsLabel.Name = "LabelNC1"
        Me.RowsLabel.Size = New System.Drawing.Size(374, 16)
        Me.RowsLabel.TabIndex = 4
        Me.RowsLabel.Text = "How many rows would you like to add at the end of the current data?"
        '
        'NumColsComboBox
        '
        Me.NumColsComboBox.FormattingEnabled = True
        Me.NumColsComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "15", "20"})
        Me.NumColsComboBox.Location = New System.Drawing.Point(15, 38)
        Me.NumColsComboBox.Margin = New System.Windows.Forms.Padding(5)
        Me.NumColsComboBox.Name = "ComboBox_NumColsAdd"
        Me.NumColsComboBox.Size = New System.Drawing.Size(130, 24)
        Me.NumColsComboBox.TabIndex = 3
        '
        'QuestionLabel
        '
        Me.QuestionLabel.AutoSize = True
        Me.QuestionLabel.Location = New System.Drawing.Point(12, 12)
        Me.QuestionLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.QuestionLabel.Name = "Label_Question"
        Me.QuestionLabel.Size = New System.Drawing.Size(394, 16)
        Me.QuestionLabel.TabIndex = 2
        Me.QuestionLabel.Text = "How many columns would you like to add to the right of the current data?"
        '
        'ButtonsPanel
        '
        Me.ButtonsPanel.Controls.Add(Me.CancelButton)
        Me.ButtonsPanel.Controls.Add(Me.OkButton)
        Me.ButtonsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonsPanel.Location = New System.Drawing.Point(5, 164)
        Me.ButtonsPanel.Name = "Panel_Buttons"
        Me.ButtonsPanel.Size = New System.Drawing.Size(464, 45)
        Me.ButtonsPanel.TabIndex = 121
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(364, 5)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(5)
        Me.CancelButton.Name = "Btn_Cancel"
        Me.CancelButton.Size = New System.Drawing.Size(100, 35)
        Me.CancelButton.TabIndex = 28
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(259, 5)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(5)
        Me.OkButton.Name = "Btn_OK"
        Me.OkButton.Size = New System.Drawing.Size(100, 35)
        Me.OkButton.TabIndex = 27
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'AddRowsColsFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(474, 209)
        Me.Controls.Add(Me.FormBackPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddRowsColsFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Add Rows or Columns to End"
        Me.FormBackPanel.ResumeLayout(False)
        Me.BorderPanel.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.ButtonsPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FormBackPanel As PanelFormBack
    Friend WithEvents BorderPanel As PanelBlueBorder
    Friend WithEvents ContentPanel As PanelNC
    Friend WithEvents QuestionLabel As LabelNC
    Friend WithEvents ButtonsPanel As PanelNC
    Friend Shadows WithEvents CancelButton As ButtonNC
    Friend WithEvents OkButton As ButtonNC
    Friend WithEvents NumColsComboBox As ComboBoxNC
    Friend WithEvents RowsLabel As LabelNC
    Friend WithEvents NumRowsComboBox As ComboBoxNC
End Class
End Namespace
