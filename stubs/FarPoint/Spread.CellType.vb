' Stand-in for FarPoint Spread's FarPoint.Win.Spread.CellType namespace (the commercial grid control is not
' served by any registry). Written from this program's callers: the cell types that format, parse and paint
' a cell's value, the header renderers, and the text-box editor the grid edits cells with.


Namespace FarPoint.Win.Spread.CellType

    ''' <summary>Base of every cell type: turns a value into text, text into a value, and paints the cell.</summary>
    Public MustInherit Class BaseCellType
        Implements ICloneable

        Private _editorValue As Object

        ''' <summary>The grid's editor while a cell of this type is edited (set by FpSpread).</summary>
        Friend EditorControl As Control

        ''' <summary>Text shown for a value.</summary>
        Friend Overridable Function FormatValue(ByVal value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If TypeOf value Is Double Then Return DirectCast(value, Double).ToString("G15", CultureInfo.CurrentCulture)
            If TypeOf value Is Single Then Return DirectCast(value, Single).ToString("G7", CultureInfo.CurrentCulture)
            Return Convert.ToString(value, CultureInfo.CurrentCulture)
        End Function

        ''' <summary>Value stored for typed text: numbers become Double, empty text clears the cell.</summary>
        Friend Overridable Function ParseText(ByVal text As String) As Object
            If text Is Nothing OrElse text.Length = 0 Then Return Nothing
            Dim d As Double
            If Double.TryParse(text, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d) Then Return d
            Return text
        End Function

        ''' <summary>Puts a value into the editor as text.</summary>
        Public Overridable Sub SetEditorValue(ByVal value As Object)
            _editorValue = value
            If EditorControl IsNot Nothing Then
                EditorControl.Text = If(value Is Nothing, "", If(TypeOf value Is String, CStr(value), Convert.ToString(value, CultureInfo.CurrentCulture)))
            End If
        End Sub

        ''' <summary>The value the editor's text stands for.</summary>
        Public Overridable Function GetEditorValue() As Object
            If EditorControl IsNot Nothing Then Return ParseText(EditorControl.Text)
            Return _editorValue
        End Function

        ''' <summary>Draws the value as text in the cell's rectangle with the appearance's colours and alignment.</summary>
        Public Overridable Sub PaintCell(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As FarPoint.Win.Spread.Appearance,
                                         ByVal value As Object, ByVal isSelected As Boolean, ByVal isLocked As Boolean, ByVal zoomFactor As Single)
            Dim text As String = FormatValue(value)
            CellPainter.DrawText(g, r, appearance, text, isSelected)
        End Sub

        Public Overridable Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Class

    ''' <summary>Shared drawing of text in a cell.</summary>
    Friend Module CellPainter
        Friend Sub DrawText(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As FarPoint.Win.Spread.Appearance, ByVal text As String, ByVal isSelected As Boolean)
            If appearance Is Nothing Then appearance = New FarPoint.Win.Spread.Appearance()
            Dim back As Color = appearance.BackColor
            If isSelected Then back = If(appearance.SelectionBackColor.IsEmpty, SystemColors.Highlight, appearance.SelectionBackColor)
            If Not back.IsEmpty Then
                Using b As New SolidBrush(back)
                    g.FillRectangle(b, r)
                End Using
            End If
            If String.IsNullOrEmpty(text) Then Return
            Dim fore As Color = If(appearance.ForeColor.IsEmpty, SystemColors.WindowText, appearance.ForeColor)
            If isSelected Then fore = SystemColors.HighlightText
            Dim font As Font = If(appearance.Font, SystemFonts.DefaultFont)
            Using sf As New StringFormat(StringFormatFlags.NoWrap)
                sf.Trimming = StringTrimming.Character
                Select Case appearance.HorizontalAlignment
                    Case FarPoint.Win.Spread.CellHorizontalAlignment.Right
                        sf.Alignment = StringAlignment.Far
                    Case FarPoint.Win.Spread.CellHorizontalAlignment.Center
                        sf.Alignment = StringAlignment.Center
                    Case FarPoint.Win.Spread.CellHorizontalAlignment.General
                        Dim d As Double
                        sf.Alignment = If(Double.TryParse(text, d), StringAlignment.Far, StringAlignment.Near)
                    Case Else
                        sf.Alignment = StringAlignment.Near
                End Select
                Select Case appearance.VerticalAlignment
                    Case FarPoint.Win.Spread.CellVerticalAlignment.Top
                        sf.LineAlignment = StringAlignment.Near
                    Case FarPoint.Win.Spread.CellVerticalAlignment.Bottom
                        sf.LineAlignment = StringAlignment.Far
                    Case Else
                        sf.LineAlignment = StringAlignment.Center
                End Select
                Using b As New SolidBrush(fore)
                    g.DrawString(text, font, b, New RectangleF(r.X + 1, r.Y, r.Width - 2, r.Height), sf)
                End Using
            End Using
        End Sub
    End Module

    ''' <summary>General cell: numbers and text, formatted through FormatString and NumberFormat.</summary>
    Public Class GeneralCellType
        Inherits BaseCellType

        Private _formatString As String = ""

        Public Overridable Property FormatString As String
            Get
                Return _formatString
            End Get
            Set(ByVal value As String)
                _formatString = value
            End Set
        End Property

        Public Property NumberFormat As NumberFormatInfo
        Public Property IsDateFormat As Boolean

        ''' <summary>Formats a value with FormatString (numbers) or as plain text.</summary>
        Public Overridable Function Format(ByVal value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Dim fs As String = FormatString
            If IsNumeric(value) AndAlso Not TypeOf value Is String AndAlso Not String.IsNullOrEmpty(fs) AndAlso Not String.Equals(fs, "General", StringComparison.OrdinalIgnoreCase) Then
                Try
                    Dim provider As IFormatProvider = If(CType(NumberFormat, IFormatProvider), CultureInfo.CurrentCulture)
                    Return Convert.ToDouble(value).ToString(fs, provider)
                Catch ex As FormatException
                End Try
            End If
            Return MyBase.FormatValue(value)
        End Function

        Friend Overrides Function FormatValue(ByVal value As Object) As String
            Return Format(value)
        End Function
    End Class

    ''' <summary>Text cell: keeps typed text as text.</summary>
    Public Class TextCellType
        Inherits BaseCellType

        Public Property MaxLength As Integer = 32767
        Public Property Multiline As Boolean
        Public Property WordWrap As Boolean
        Public Property [ReadOnly] As Boolean

        Friend Overrides Function ParseText(ByVal text As String) As Object
            If text Is Nothing OrElse text.Length = 0 Then Return Nothing
            If text.Length > MaxLength AndAlso MaxLength > 0 Then text = text.Substring(0, MaxLength)
            Return text
        End Function
    End Class

    ''' <summary>A button drawn in the cell.</summary>
    Public Class ButtonCellType
        Inherits BaseCellType

        Public Property Text As String = ""
        Public Property ShadowSize As Integer = 1
        Public Property TextOrientation As FarPoint.Win.TextOrientation = FarPoint.Win.TextOrientation.TextHorizontal
        Public Property Picture As Image

        Public Overrides Sub PaintCell(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As FarPoint.Win.Spread.Appearance,
                                       ByVal value As Object, ByVal isSelected As Boolean, ByVal isLocked As Boolean, ByVal zoomFactor As Single)
            ControlPaint.DrawButton(g, r, ButtonState.Normal)
            If Picture IsNot Nothing Then
                Dim s As Integer = Math.Min(Math.Min(r.Width, r.Height) - 2, Math.Max(Picture.Width, Picture.Height))
                If s > 0 Then g.DrawImage(Picture, r.X + (r.Width - s) \ 2, r.Y + (r.Height - s) \ 2, s, s)
            ElseIf Text.Length > 0 Then
                Dim a As New FarPoint.Win.Spread.Appearance With {.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center, .Font = If(appearance IsNot Nothing, appearance.Font, Nothing)}
                CellPainter.DrawText(g, r, a, Text, False)
            End If
        End Sub
    End Class

    ''' <summary>A check box cell; its value is a Boolean.</summary>
    Public Class CheckBoxCellType
        Inherits BaseCellType

        Public Property TextTrue As String = ""
        Public Property TextFalse As String = ""
        Public Property FocusRectangle As FarPoint.Win.FocusRectangle
        Public Property TextAlign As FarPoint.Win.ButtonTextAlign
        Private ReadOnly _pictures(5) As Image

        ''' <summary>The picture drawn for a state: 0 unchecked, 1 checked.</summary>
        Public Property Picture(ByVal state As Integer) As Image
            Get
                Return _pictures(state)
            End Get
            Set(ByVal value As Image)
                _pictures(state) = value
            End Set
        End Property

        Friend Overrides Function ParseText(ByVal text As String) As Object
            Dim b As Boolean
            If Boolean.TryParse(text, b) Then Return b
            Return String.Equals(text, TextTrue) AndAlso text <> ""
        End Function

        Friend Overrides Function FormatValue(ByVal value As Object) As String
            Dim isOn As Boolean = False
            Try
                isOn = value IsNot Nothing AndAlso CBool(value)
            Catch ex As InvalidCastException
            End Try
            Return If(isOn, TextTrue, TextFalse)
        End Function

        Public Overrides Sub PaintCell(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As FarPoint.Win.Spread.Appearance,
                                       ByVal value As Object, ByVal isSelected As Boolean, ByVal isLocked As Boolean, ByVal zoomFactor As Single)
            Dim isOn As Boolean = False
            Try
                isOn = value IsNot Nothing AndAlso CBool(value)
            Catch ex As InvalidCastException
            End Try
            Dim box As Integer = Math.Min(13, r.Height - 2)
            Dim pic As Image = _pictures(If(isOn, 1, 0))
            If box > 0 AndAlso pic IsNot Nothing Then
                g.DrawImage(pic, r.X + 2, r.Y + (r.Height - box) \ 2, box, box)
            ElseIf box > 0 Then
                ControlPaint.DrawCheckBox(g, r.X + 2, r.Y + (r.Height - box) \ 2, box, box, If(isOn, ButtonState.Checked, ButtonState.Normal))
            End If
            CellPainter.DrawText(g, New Rectangle(r.X + box + 4, r.Y, Math.Max(0, r.Width - box - 4), r.Height), appearance, FormatValue(value), False)
        End Sub
    End Class

    ''' <summary>A drop-down list cell; its value is the chosen item's text.</summary>
    Public Class ComboBoxCellType
        Inherits BaseCellType

        Public Property Items As String() = New String() {}
        Public Property Editable As Boolean
        Public Property EditorValue As EditorValue = EditorValue.String

        Friend Overrides Function FormatValue(ByVal value As Object) As String
            If EditorValue = EditorValue.Index AndAlso value IsNot Nothing AndAlso IsNumeric(value) Then
                Dim i As Integer = CInt(value)
                If i >= 0 AndAlso i < Items.Length Then Return Items(i)
            End If
            Return MyBase.FormatValue(value)
        End Function

        ''' <summary>Typed text becomes the item's text, or its position when EditorValue is Index.</summary>
        Friend Overrides Function ParseText(ByVal text As String) As Object
            If String.IsNullOrEmpty(text) Then Return Nothing
            If EditorValue = EditorValue.Index Then
                Dim i As Integer = Array.FindIndex(Items, Function(s) String.Equals(s, text, StringComparison.CurrentCultureIgnoreCase))
                If i >= 0 Then Return i
                Dim n As Integer
                If Integer.TryParse(text, n) Then Return n
                Return Nothing
            End If
            Return text
        End Function
    End Class

    ''' <summary>What a combo box cell stores: the item's data, its position or its text.</summary>
    Public Enum EditorValue
        ItemData = 0
        Index = 1
        [String] = 2
    End Enum

    ''' <summary>The text box the grid edits a cell with (FpSpread.EditingControl).</summary>
    Public Class GeneralEditor
        Inherits TextBox

        Public Property AcceptsArrowKeys As FarPoint.Win.SuperEdit.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.LeftRight
    End Class

    ''' <summary>Renderer of column header cells: the header text and an optional picture.</summary>
    Public Class ColumnHeaderRenderer
        Public Property Name As String = ""
        Public Property Picture As Image
        Public Property TextRotationAngle As Double
        Public Property WordWrap As Boolean
        Public Property ActiveBackgroundColor As Color
        Public Property NormalBackgroundColor As Color
        Public Property SelectedBackgroundColor As Color
        Public Property NormalForeColor As Color
        Public Property GridLineColor As Color
        Public Property NormalGridLineColor As Color
        Public Property SelectedGridLineColor As Color
        Public Property SelectedActiveBackgroundColor As Color
        Public Property TextAlign As ContentAlignment = ContentAlignment.MiddleCenter

        Friend Overridable Sub PaintHeader(ByVal g As Graphics, ByVal r As Rectangle, ByVal appearance As FarPoint.Win.Spread.Appearance, ByVal text As String, ByVal isSelected As Boolean)
            Dim back As Color = If(isSelected AndAlso Not SelectedBackgroundColor.IsEmpty, SelectedBackgroundColor, If(NormalBackgroundColor.IsEmpty, SystemColors.Control, NormalBackgroundColor))
            Using b As New SolidBrush(back)
                g.FillRectangle(b, r)
            End Using
            Dim textRect As Rectangle = r
            If Picture IsNot Nothing Then
                Dim s As Integer = Math.Min(r.Height - 2, Picture.Height)
                If s > 0 Then g.DrawImage(Picture, r.X + 2, r.Y + (r.Height - s) \ 2, s, s)
                textRect = New Rectangle(r.X + s + 4, r.Y, Math.Max(0, r.Width - s - 4), r.Height)
            End If
            Dim a As New FarPoint.Win.Spread.Appearance With {
                .Font = If(appearance IsNot Nothing, appearance.Font, Nothing),
                .ForeColor = If(NormalForeColor.IsEmpty, SystemColors.ControlText, NormalForeColor),
                .HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center,
                .VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center}
            CellPainter.DrawText(g, textRect, a, text, False)
            Dim line As Color = If(isSelected AndAlso Not SelectedGridLineColor.IsEmpty, SelectedGridLineColor, If(Not NormalGridLineColor.IsEmpty, NormalGridLineColor, GridLineColor))
            ControlPaint.DrawBorder(g, r, If(line.IsEmpty, SystemColors.ControlDark, line), ButtonBorderStyle.Solid)
        End Sub
    End Class

    Public Class EnhancedColumnHeaderRenderer
        Inherits ColumnHeaderRenderer
    End Class

    Public Class EnhancedRowHeaderRenderer
        Inherits ColumnHeaderRenderer
    End Class

End Namespace
