Namespace RenlevoControls
    ''' <summary>
    ''' The window that a DropDownButton or SplitButton drops down: a grid of ButtonCount picture
    ''' buttons, ColumnCount to a row, with an optional label beside each row and an optional custom
    ''' button below. B(1) to B(ButtonCount) hold the pictures; B(0) is unused. A click on button n
    ''' raises ButtonClicked(n); the custom button raises CustomButtonClicked.
    ''' </summary>
    Public Class DDWindowType
        Inherits Form

        Public Structure ButtonSlot
            Public Image As Image
            ''' <summary>The slot's caption, shown on a slot with no picture.</summary>
            Public Text As String
        End Structure

        Public B() As ButtonSlot = New ButtonSlot(1) {}
        Public ColumnCount As Integer = 5
        Public ButtonHeight As Integer = 24
        Public ButtonWidth As Integer = 24
        Public ButtonHeightInc As Integer
        Public ButtonWidthInc As Integer
        Public BorderWidth As Integer = 1
        Public SeparatorHeight As Integer
        Public SeparatorColor As Color = Color.LightGray
        Public ButtonTextColor As Color = SystemColors.ControlText
        Public ButtonTextFont As Font
        Public ButtonTextString As String = ""
        Public ButtonLayoutString As String = ""
        Public LabelFont As Font
        Public LabelForeColor As Color = SystemColors.ControlText
        Public LabelBackgroundColor As Color = SystemColors.Control
        Public LabelLayoutString As String = ""
        Public LabelTextString As String = ""
        Public CustomButtonShow As Boolean = True
        Public CustomButtonText As String = ""
        Public CustomButtonHeight As Integer = 26
        Public CustomButtonImageAlign As ContentAlignment = ContentAlignment.MiddleCenter
        Public CustomButtonPadding As Padding

        Public Event ButtonClicked(ByVal index As Integer)
        Public Event CustomButtonClicked()

        Private _buttonCount As Integer

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            KeyPreview = True
        End Sub

        ''' <summary>Setting the count makes room in B for it; the pictures already there stay.</summary>
        Public Property ButtonCount As Integer
            Get
                Return _buttonCount
            End Get
            Set(ByVal value As Integer)
                _buttonCount = value
                If B Is Nothing OrElse UBound(B) <= value Then ReDim Preserve B(value + 1)
            End Set
        End Property

        ''' <summary>Builds the grid from the current settings and shows it below the owner.</summary>
        Public Sub ShowBelow(ByVal owner As Control)
            If Visible Then Hide()
            While Controls.Count > 0
                Controls(0).Dispose()
            End While
            BackColor = SeparatorColor
            Padding = New Padding(BorderWidth)
            Dim cols As Integer = Math.Max(1, ColumnCount)
            Dim cellW As Integer = ButtonWidth + ButtonWidthInc, cellH As Integer = ButtonHeight + ButtonHeightInc
            Dim labels() As String = LabelTextString.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim labelW As Integer = If(labels.Length > 0, 30, 0)
            Dim rows As Integer = (_buttonCount + cols - 1) \ cols
            For r As Integer = 0 To Math.Min(rows, labels.Length) - 1
                Controls.Add(New Label With {.Text = labels(r), .Bounds = New Rectangle(BorderWidth, BorderWidth + r * cellH, labelW, cellH),
                    .TextAlign = ContentAlignment.MiddleRight, .ForeColor = LabelForeColor, .BackColor = LabelBackgroundColor, .Font = If(LabelFont, Font)})
            Next
            For i As Integer = 1 To Math.Min(_buttonCount, UBound(B))
                Dim btn As New Button With {.FlatStyle = FlatStyle.Flat, .Tag = i, .Image = B(i).Image, .BackColor = SystemColors.Window,
                    .Text = If(B(i).Image Is Nothing, If(String.IsNullOrEmpty(B(i).Text), ButtonTextString, B(i).Text), ""), .ForeColor = ButtonTextColor, .Font = If(ButtonTextFont, Font),
                    .Bounds = New Rectangle(BorderWidth + labelW + ((i - 1) Mod cols) * cellW, BorderWidth + ((i - 1) \ cols) * cellH, cellW, cellH)}
                btn.FlatAppearance.BorderSize = 0
                AddHandler btn.Click, AddressOf OnGridButtonClick
                Controls.Add(btn)
            Next
            Dim height As Integer = BorderWidth + rows * cellH + SeparatorHeight
            Dim width As Integer = 2 * BorderWidth + labelW + cols * cellW
            If CustomButtonShow Then
                Dim custom As New Button With {.Text = CustomButtonText, .ImageAlign = CustomButtonImageAlign, .Padding = CustomButtonPadding,
                    .BackColor = SystemColors.Window, .Bounds = New Rectangle(BorderWidth, height, width - 2 * BorderWidth, CustomButtonHeight)}
                AddHandler custom.Click, AddressOf OnCustomButtonClick
                Controls.Add(custom)
                height += CustomButtonHeight
            End If
            ClientSize = New Size(width, height + BorderWidth)
            Location = owner.PointToScreen(New Point(0, owner.Height))
            Show(owner.FindForm())
            Activate()
        End Sub

        Private Sub OnGridButtonClick(ByVal sender As Object, ByVal e As EventArgs)
            Hide()
            RaiseEvent ButtonClicked(CInt(CType(sender, Control).Tag))
        End Sub

        Private Sub OnCustomButtonClick(ByVal sender As Object, ByVal e As EventArgs)
            Hide()
            RaiseEvent CustomButtonClicked()
        End Sub

        Protected Overrides Sub OnDeactivate(ByVal e As EventArgs)
            MyBase.OnDeactivate(e)
            Hide()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Escape Then Hide()
        End Sub
    End Class
End Namespace
