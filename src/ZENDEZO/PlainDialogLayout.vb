Namespace ZENDEZO
''' <summary>
''' The controls the plain editing dialogs share (the forms that AppHost hands out and that are not
''' in the first commit): a top-down panel, a number box, a colour swatch button that asks through
''' the system colour dialog, and the OK and Cancel buttons.
''' </summary>
Friend Module PlainDialogLayout

    ''' <summary>Clears the form and gives it one top-down panel that sizes the form to its content.</summary>
    Friend Function NewPanel(ByVal owner As System.Windows.Forms.Form) As System.Windows.Forms.FlowLayoutPanel
        owner.Controls.Clear()
        owner.AutoSize = True
        owner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        owner.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        owner.MaximizeBox = False
        owner.MinimizeBox = False
        owner.ShowInTaskbar = False
        owner.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Dim panel As New System.Windows.Forms.FlowLayoutPanel()
        panel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        panel.AutoSize = True
        panel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        panel.Padding = New System.Windows.Forms.Padding(8)
        owner.Controls.Add(panel)
        Return panel
    End Function

    ''' <summary>A labelled whole-number box; the label is the name of the field it edits.</summary>
    Friend Function AddNumber(ByVal panel As System.Windows.Forms.Control, ByVal fieldName As String, ByVal value As Decimal, ByVal minimum As Decimal, ByVal maximum As Decimal) As System.Windows.Forms.NumericUpDown
        Dim row As New System.Windows.Forms.FlowLayoutPanel()
        row.AutoSize = True
        Dim caption As New System.Windows.Forms.Label()
        caption.Text = fieldName
        caption.AutoSize = True
        caption.Anchor = System.Windows.Forms.AnchorStyles.Left
        Dim box As New System.Windows.Forms.NumericUpDown()
        box.Minimum = minimum
        box.Maximum = maximum
        box.Value = Math.Min(maximum, Math.Max(minimum, value))
        row.Controls.Add(caption)
        row.Controls.Add(box)
        panel.Controls.Add(row)
        Return box
    End Function

    ''' <summary>
    ''' A swatch button showing color, named by the field it edits; a click lets the user pick
    ''' another colour, kept as its BackColor.
    ''' </summary>
    Friend Function AddColorButton(ByVal panel As System.Windows.Forms.Control, ByVal fieldName As String, ByVal color As System.Drawing.Color) As System.Windows.Forms.Button
        Dim swatch As New System.Windows.Forms.Button()
        swatch.Size = New System.Drawing.Size(160, 24)
        swatch.Text = fieldName
        swatch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        swatch.BackColor = System.Drawing.Color.FromArgb(255, color)
        AddHandler swatch.Click, AddressOf PickSwatchColor
        panel.Controls.Add(swatch)
        Return swatch
    End Function

    Private Sub PickSwatchColor(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim swatch As System.Windows.Forms.Button = CType(sender, System.Windows.Forms.Button)
        Using picker As New System.Windows.Forms.ColorDialog()
            picker.Color = swatch.BackColor
            picker.FullOpen = True
            If picker.ShowDialog(swatch.FindForm()) = System.Windows.Forms.DialogResult.OK Then swatch.BackColor = picker.Color
        End Using
    End Sub

    ''' <summary>OK runs accept and closes; Cancel (and Escape) only closes.</summary>
    Friend Sub AddOkCancel(ByVal owner As System.Windows.Forms.Form, ByVal panel As System.Windows.Forms.Control, ByVal accept As System.EventHandler)
        Dim row As New System.Windows.Forms.FlowLayoutPanel()
        row.AutoSize = True
        Dim okButton As New System.Windows.Forms.Button()
        okButton.Text = "OK"
        Dim cancelButton As New System.Windows.Forms.Button()
        cancelButton.Text = "Cancel"
        cancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        AddHandler okButton.Click, accept
        AddHandler okButton.Click, Sub(s As Object, a As System.EventArgs)
                                       owner.DialogResult = System.Windows.Forms.DialogResult.OK
                                       owner.Close()
                                   End Sub
        row.Controls.Add(okButton)
        row.Controls.Add(cancelButton)
        panel.Controls.Add(row)
        owner.AcceptButton = okButton
        owner.CancelButton = cancelButton
    End Sub
End Module
End Namespace
