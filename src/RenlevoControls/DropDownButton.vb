Namespace RenlevoControls
    ''' <summary>
    ''' A button that drops down its window of picture buttons (DDWT) when clicked. GetWindowReady
    ''' is raised first, so that its handler can fill the pictures; a pick sets SelectedIndex (0 for
    ''' B(1)) and raises ButtonClicked; the window's custom button raises CustomButtonClicked. The
    ''' picker settings below are those of DDWT.
    ''' </summary>
    Public Class DropDownButton
        Inherits Button

        Public DDWT As New DDWindowType
        Public SelectedIndex As Integer = -1
        Public popupHelper As Object

        Public Event GetWindowReady As EventHandler
        Public Event ButtonClicked As EventHandler
        Public Event CustomButtonClicked As EventHandler

        Public Sub New()
            AddHandler DDWT.ButtonClicked, AddressOf OnWindowButtonClicked
            AddHandler DDWT.CustomButtonClicked, AddressOf OnWindowCustomButtonClicked
        End Sub

        Public Property ButtonCount As Integer
            Get
                Return DDWT.ButtonCount
            End Get
            Set(ByVal value As Integer)
                DDWT.ButtonCount = value
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return DDWT.ColumnCount
            End Get
            Set(ByVal value As Integer)
                DDWT.ColumnCount = value
            End Set
        End Property

        Public Property ButtonHeight As Integer
            Get
                Return DDWT.ButtonHeight
            End Get
            Set(ByVal value As Integer)
                DDWT.ButtonHeight = value
            End Set
        End Property

        Public Property ButtonWidth As Integer
            Get
                Return DDWT.ButtonWidth
            End Get
            Set(ByVal value As Integer)
                DDWT.ButtonWidth = value
            End Set
        End Property

        Public Property BorderWidth As Integer
            Get
                Return DDWT.BorderWidth
            End Get
            Set(ByVal value As Integer)
                DDWT.BorderWidth = value
            End Set
        End Property

        Public Property SeparatorHeight As Integer
            Get
                Return DDWT.SeparatorHeight
            End Get
            Set(ByVal value As Integer)
                DDWT.SeparatorHeight = value
            End Set
        End Property

        Public Property SeparatorColor As Color
            Get
                Return DDWT.SeparatorColor
            End Get
            Set(ByVal value As Color)
                DDWT.SeparatorColor = value
            End Set
        End Property

        Public Property ButtonTextColor As Color
            Get
                Return DDWT.ButtonTextColor
            End Get
            Set(ByVal value As Color)
                DDWT.ButtonTextColor = value
            End Set
        End Property

        Public Property ButtonTextString As String
            Get
                Return DDWT.ButtonTextString
            End Get
            Set(ByVal value As String)
                DDWT.ButtonTextString = value
            End Set
        End Property

        Public Property ButtonLayoutString As String
            Get
                Return DDWT.ButtonLayoutString
            End Get
            Set(ByVal value As String)
                DDWT.ButtonLayoutString = value
            End Set
        End Property

        Public Property LabelForeColor As Color
            Get
                Return DDWT.LabelForeColor
            End Get
            Set(ByVal value As Color)
                DDWT.LabelForeColor = value
            End Set
        End Property

        Public Property LabelBackgroundColor As Color
            Get
                Return DDWT.LabelBackgroundColor
            End Get
            Set(ByVal value As Color)
                DDWT.LabelBackgroundColor = value
            End Set
        End Property

        Public Property LabelLayoutString As String
            Get
                Return DDWT.LabelLayoutString
            End Get
            Set(ByVal value As String)
                DDWT.LabelLayoutString = value
            End Set
        End Property

        Public Property LabelTextString As String
            Get
                Return DDWT.LabelTextString
            End Get
            Set(ByVal value As String)
                DDWT.LabelTextString = value
            End Set
        End Property

        Public Property CustomButtonShow As Boolean
            Get
                Return DDWT.CustomButtonShow
            End Get
            Set(ByVal value As Boolean)
                DDWT.CustomButtonShow = value
            End Set
        End Property

        Public Property CustomButtonText As String
            Get
                Return DDWT.CustomButtonText
            End Get
            Set(ByVal value As String)
                DDWT.CustomButtonText = value
            End Set
        End Property

        ''' <summary>Raises GetWindowReady, then shows the window below the button.</summary>
        Public Sub ShowWindow()
            RaiseEvent GetWindowReady(Me, EventArgs.Empty)
            DDWT.ShowBelow(Me)
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            ShowWindow()
        End Sub

        ''' <summary>Raises Click alone, for SplitButton's button part.</summary>
        Protected Sub RaiseClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
        End Sub

        Private Sub OnWindowButtonClicked(ByVal index As Integer)
            SelectedIndex = index - 1
            RaiseEvent ButtonClicked(Me, EventArgs.Empty)
        End Sub

        Private Sub OnWindowCustomButtonClicked()
            RaiseEvent CustomButtonClicked(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Draws the drop-down arrow at the right edge.</summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim x As Integer = Width - 11, y As Integer = Height \ 2 - 1
            e.Graphics.FillPolygon(SystemBrushes.ControlText, New Point() {New Point(x, y), New Point(x + 6, y), New Point(x + 3, y + 3)})
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then DDWT.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
