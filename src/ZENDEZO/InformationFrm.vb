Namespace ZENDEZO
''' <summary>
''' The program's information window. LicenseNotice and ProcDataHelpers show their messages in it
''' through ShowInformation and ShowMessage: a caption, a text, an icon, a size, an owner window, a
''' check box whose state comes in and goes back through checkValue (nonzero is checked; it comes
''' back 1 or 0), and the buttons that answer. It is not in the first commit; this is its plainest
''' form, written from those callers.
''' </summary>
Partial Public NotInheritable Class InformationFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents IconBox As System.Windows.Forms.PictureBox
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents OptionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonPanel As System.Windows.Forms.FlowLayoutPanel

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.IconBox = New System.Windows.Forms.PictureBox()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.OptionCheckBox = New System.Windows.Forms.CheckBox()
        Me.ButtonPanel = New System.Windows.Forms.FlowLayoutPanel()
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IconBox
        '
        Me.IconBox.Location = New System.Drawing.Point(12, 12)
        Me.IconBox.Name = "IconBox"
        Me.IconBox.Size = New System.Drawing.Size(32, 32)
        Me.IconBox.TabStop = False
        '
        'MessageLabel
        '
        Me.MessageLabel.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.MessageLabel.Location = New System.Drawing.Point(56, 12)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(372, 150)
        '
        'OptionCheckBox
        '
        Me.OptionCheckBox.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.OptionCheckBox.AutoSize = True
        Me.OptionCheckBox.Location = New System.Drawing.Point(56, 170)
        Me.OptionCheckBox.Name = "OptionCheckBox"
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(6)
        Me.ButtonPanel.Size = New System.Drawing.Size(440, 42)
        '
        'InformationFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(440, 240)
        Me.Controls.Add(Me.IconBox)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.OptionCheckBox)
        Me.Controls.Add(Me.ButtonPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InformationFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public Function ShowInformation(ByVal caption As String, ByVal message As String, ByVal icon As System.Drawing.Icon, ByVal width As Integer, ByVal height As Integer, ByVal owner As System.Windows.Forms.Form, ByVal showCheck As Boolean, ByRef checkValue As Integer, ByVal checkText As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons) As System.Windows.Forms.DialogResult
        Text = caption
        MessageLabel.Text = message
        IconBox.Image = If(icon Is Nothing, Nothing, icon.ToBitmap())
        Size = New System.Drawing.Size(width, height)
        OptionCheckBox.Visible = showCheck
        OptionCheckBox.Text = checkText
        OptionCheckBox.Checked = checkValue <> 0

        ButtonPanel.Controls.Clear()
        Dim answers() As System.Windows.Forms.DialogResult
        Select Case buttons
            Case System.Windows.Forms.MessageBoxButtons.OKCancel
                answers = {System.Windows.Forms.DialogResult.Cancel, System.Windows.Forms.DialogResult.OK}
            Case System.Windows.Forms.MessageBoxButtons.YesNo
                answers = {System.Windows.Forms.DialogResult.No, System.Windows.Forms.DialogResult.Yes}
            Case System.Windows.Forms.MessageBoxButtons.YesNoCancel
                answers = {System.Windows.Forms.DialogResult.Cancel, System.Windows.Forms.DialogResult.No, System.Windows.Forms.DialogResult.Yes}
            Case Else
                answers = {System.Windows.Forms.DialogResult.OK}
        End Select
        For Each answer As System.Windows.Forms.DialogResult In answers
            ' The answer's own name is the caption: the program's button texts are in the string
            ' table, under offsets that no caller names.
            Dim btn As New System.Windows.Forms.Button()
            btn.Text = answer.ToString()
            btn.DialogResult = answer
            ButtonPanel.Controls.Add(btn)
        Next
        AcceptButton = CType(ButtonPanel.Controls(ButtonPanel.Controls.Count - 1), System.Windows.Forms.Button)

        Dim result As System.Windows.Forms.DialogResult = ShowDialog(owner)
        checkValue = If(OptionCheckBox.Checked, 1, 0)
        Return result
    End Function

    ''' <summary>
    ''' The plot windows call this when they are first shown, with the way their graphics were
    ''' set up and themselves as owner. A plot opened from the procedure window (any set-up other
    ''' than None) gets this window beside it, without a wait; the program's text for it is in the
    ''' string table, under an offset that no caller names, so the message stays empty.
    ''' </summary>
    Public Sub ShowInformation(ByVal initType As Enums._GraphicsInitType, ByVal owner As System.Windows.Forms.Form)
        If initType = Enums._GraphicsInitType.None OrElse Visible Then Return
        Text = owner.Text
        MessageLabel.Text = ""
        OptionCheckBox.Visible = False
        ButtonPanel.Controls.Clear()
        Dim btn As New System.Windows.Forms.Button()
        btn.Text = System.Windows.Forms.DialogResult.OK.ToString()
        AddHandler btn.Click, Sub() Close()
        ButtonPanel.Controls.Add(btn)
        Show(owner)
    End Sub

    Public Function ShowMessage(ByVal caption As String, ByVal message As String, ByVal icon As System.Drawing.Icon, ByVal width As Integer, ByVal height As Integer, ByVal owner As System.Windows.Forms.Form, ByVal showCheck As Boolean, ByRef checkValue As Integer, ByVal checkText As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons) As System.Windows.Forms.DialogResult
        Return ShowInformation(caption, message, icon, width, height, owner, showCheck, checkValue, checkText, buttons)
    End Function
End Class
End Namespace
