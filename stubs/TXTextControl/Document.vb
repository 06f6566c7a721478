' Stand-in for the document parts of TX Text Control (namespace TXTextControl): the selection and
' paragraph format, input position, lines, pages, document targets, images, headers and footers,
' page size and margins, save settings and the enumerations the program names. Written from the
' program's calls only; the TextControl in TextControl.vb keeps the document these parts read.
' Units follow the callers: font sizes, indents, tab positions and locations in twips
' (1/1440 inch), page sizes and margins in hundredths of an inch, text positions 0-based and
' Start values of lines, cells and targets 1-based.

Namespace TXTextControl

    Public Enum StreamType
        RichTextFormat = 1
        PlainText = 2
    End Enum

    Public Enum AppendSettings
        None = 0
    End Enum

    Public Enum ViewMode
        FloatingText = 0
        ' OutputFrm reads 256 as the page view and 512 as the normal (continuous) view.
        PageView = 256
        Normal = 512
    End Enum

    Public Enum HorizontalAlignment
        Left = 0
        Right = 1
        Center = 2
    End Enum

    Public Enum VerticalAlignment
        Top = 0
        Center = 1
        Bottom = 2
    End Enum

    ''' <summary>The report writers set 16912 for underlined text and 20992 for plain text.</summary>
    Public Enum FontUnderlineStyle
        [Single] = 16912
        None = 20992
    End Enum

    ''' <summary>Kinds of tab stops; the report writers pass 1 and 2.</summary>
    Public Enum TabType
        LeftTab = 1
        RightTab = 2
    End Enum

    Public Enum ImageSaveMode
        SaveAsData = 0
        SaveAsFileReference = 1
    End Enum

    Public Enum HeaderFooterType
        Header = 1
    End Enum

    Public Enum NumberFormat
        ArabicNumbers = 0
    End Enum

    Public Enum TableAddPosition
        After = 1
    End Enum

    <Flags()>
    Public Enum FindOptions
        None = 0
    End Enum

    Public Class PageSize
        Public Property Width As Single
        Public Property Height As Single

        Public Sub New(ByVal width As Single, ByVal height As Single)
            Me.Width = width
            Me.Height = height
        End Sub
    End Class

    Public Class PageMargins
        Public Property Left As Single
        Public Property Top As Single
        Public Property Right As Single
        Public Property Bottom As Single

        Public Sub New()
            Me.New(100, 100, 100, 100)
        End Sub

        Public Sub New(ByVal left As Single, ByVal top As Single, ByVal right As Single, ByVal bottom As Single)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub
    End Class

    Public Class SaveSettings
        ''' <summary>Folder that images saved as file references are written to.</summary>
        Public Property ImageSavePath As String = ""
        Public Property ImageSaveMode As ImageSaveMode = ImageSaveMode.SaveAsData
    End Class

    ''' <summary>
    ''' A caret place: either a text position, or a page, line and column that the control turns
    ''' into a text position when it is assigned.
    ''' </summary>
    Public Class InputPosition
        Friend _textPosition As Integer = -1
        Friend _page As Integer
        Friend _line As Integer
        Friend _column As Integer
        ' Set when the control reports its caret: line, page, column and location are then worked out on demand.
        Friend _owner As TextControl

        Public Sub New(ByVal textPosition As Integer)
            _textPosition = textPosition
        End Sub

        Public Sub New(ByVal page As Integer, ByVal line As Integer, ByVal column As Integer)
            _page = page
            _line = line
            _column = column
        End Sub

        Public ReadOnly Property TextPosition As Integer
            Get
                Return _textPosition
            End Get
        End Property

        Public ReadOnly Property Page As Integer
            Get
                If _owner Is Nothing Then Return _page
                Return (Line - 1) \ _owner.LinesPerPage + 1
            End Get
        End Property

        ''' <summary>The 1-based line number in the document.</summary>
        Public ReadOnly Property Line As Integer
            Get
                If _owner Is Nothing Then Return _line
                Return _owner.GetLineIndex(_textPosition)
            End Get
        End Property

        ''' <summary>The caret's place in the document, in twips.</summary>
        Public ReadOnly Property Location As Point
            Get
                If _owner Is Nothing Then Return Point.Empty
                Return New Point(0, (Line - 1) * _owner.LineHeight)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The current selection, or the insertion point with the character format that text
    ''' written there gets. Without a control it edits a plain text (a header or footer).
    ''' </summary>
    Public Class Selection
        Friend ReadOnly _owner As TextControl
        Private ReadOnly _plain As System.Text.StringBuilder
        Private _plainStart As Integer
        Private _plainLength As Integer

        Friend _bold As Boolean
        Friend _italic As Boolean
        Friend _underline As FontUnderlineStyle = FontUnderlineStyle.None
        Friend _foreColor As Color = Color.Black
        Friend _fontName As String = "Arial"
        Friend _fontSize As Integer = 200
        Private ReadOnly _paragraphFormat As ParagraphFormat

        Friend Sub New(ByVal owner As TextControl)
            _owner = owner
            If owner Is Nothing Then _plain = New System.Text.StringBuilder()
            If owner IsNot Nothing Then
                _fontName = owner.Font.Name
                _fontSize = CInt(owner.Font.SizeInPoints * 20)
            End If
            _paragraphFormat = New ParagraphFormat(owner, True)
        End Sub

        Public Property Start As Integer
            Get
                If _owner Is Nothing Then Return _plainStart
                Return _owner.SelectionStart
            End Get
            Set(ByVal value As Integer)
                If _owner Is Nothing Then
                    _plainStart = If(value < 0 OrElse value > _plain.Length, _plain.Length, value)
                    _plainLength = 0
                Else
                    ' -1 puts the caret at the end of the document.
                    _owner.Select(If(value < 0, _owner.TextLength, Math.Min(value, _owner.TextLength)), 0)
                End If
            End Set
        End Property

        Public Property Length As Integer
            Get
                If _owner Is Nothing Then Return _plainLength
                Return _owner.SelectionLength
            End Get
            Set(ByVal value As Integer)
                If _owner Is Nothing Then
                    _plainLength = Math.Max(0, Math.Min(value, _plain.Length - _plainStart))
                Else
                    _owner.SelectionLength = Math.Max(0, value)
                End If
            End Set
        End Property

        ''' <summary>The selected text; setting it replaces the selection and leaves the caret after it.</summary>
        Public Property Text As String
            Get
                If _owner Is Nothing Then Return _plain.ToString(_plainStart, _plainLength)
                Return _owner.SelectedText
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                If _owner Is Nothing Then
                    _plain.Remove(_plainStart, _plainLength)
                    _plain.Insert(_plainStart, value)
                    _plainStart += value.Length
                    _plainLength = 0
                Else
                    _owner.WriteText(value, Me)
                End If
            End Set
        End Property

        Public Property Bold As Boolean
            Get
                Return _bold
            End Get
            Set(ByVal value As Boolean)
                _bold = value
                ApplyToSelection()
            End Set
        End Property

        Public Property Italic As Boolean
            Get
                Return _italic
            End Get
            Set(ByVal value As Boolean)
                _italic = value
                ApplyToSelection()
            End Set
        End Property

        Public Property Underline As FontUnderlineStyle
            Get
                Return _underline
            End Get
            Set(ByVal value As FontUnderlineStyle)
                _underline = value
                ApplyToSelection()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(ByVal value As Color)
                _foreColor = value
                ApplyToSelection()
            End Set
        End Property

        Public Property FontName As String
            Get
                Return _fontName
            End Get
            Set(ByVal value As String)
                If String.IsNullOrEmpty(value) Then Exit Property
                _fontName = value
                ApplyToSelection()
            End Set
        End Property

        ''' <summary>The font size in twips (points times 20).</summary>
        Public Property FontSize As Integer
            Get
                Return _fontSize
            End Get
            Set(ByVal value As Integer)
                If value <= 0 Then Exit Property
                _fontSize = value
                ApplyToSelection()
            End Set
        End Property

        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return _paragraphFormat
            End Get
        End Property

        Friend ReadOnly Property IsUnderlined As Boolean
            Get
                Return _underline <> FontUnderlineStyle.None AndAlso _underline <> 0
            End Get
        End Property

        Private Sub ApplyToSelection()
            If _owner IsNot Nothing Then _owner.ApplyCharacterFormat(Me)
        End Sub
    End Class

    ''' <summary>
    ''' Paragraph format of the selection (or of the control's current paragraph); a value set is
    ''' applied at once to the paragraphs the selection touches and to text written afterwards.
    ''' </summary>
    Public Class ParagraphFormat
        Private ReadOnly _owner As TextControl
        Private ReadOnly _ofSelection As Boolean
        Friend _alignment As HorizontalAlignment = HorizontalAlignment.Left
        Friend _leftIndent As Integer
        Friend _rightIndent As Integer
        Friend _hangingIndent As Integer
        Friend _tabPositions As Integer()
        Friend _tabTypes As TabType()

        Friend Sub New(ByVal owner As TextControl, ByVal ofSelection As Boolean)
            _owner = owner
            _ofSelection = ofSelection
        End Sub

        Public Property Alignment As HorizontalAlignment
            Get
                Return _alignment
            End Get
            Set(ByVal value As HorizontalAlignment)
                _alignment = value
                Apply("Alignment")
            End Set
        End Property

        ''' <summary>In twips.</summary>
        Public Property LeftIndent As Integer
            Get
                Return _leftIndent
            End Get
            Set(ByVal value As Integer)
                _leftIndent = value
                Apply("Indent")
            End Set
        End Property

        ''' <summary>In twips.</summary>
        Public Property RightIndent As Integer
            Get
                Return _rightIndent
            End Get
            Set(ByVal value As Integer)
                _rightIndent = value
                Apply("Indent")
            End Set
        End Property

        ''' <summary>In twips; negative values move the first line left of the paragraph.</summary>
        Public Property HangingIndent As Integer
            Get
                Return _hangingIndent
            End Get
            Set(ByVal value As Integer)
                _hangingIndent = value
                Apply("Indent")
            End Set
        End Property

        ''' <summary>Tab stop positions in twips.</summary>
        Public Property TabPositions As Integer()
            Get
                Return _tabPositions
            End Get
            Set(ByVal value As Integer())
                _tabPositions = value
                Apply("Tabs")
            End Set
        End Property

        ''' <summary>Kinds of the tab stops; the stand-in keeps them, and all stops align left.</summary>
        Public Property TabTypes As TabType()
            Get
                Return _tabTypes
            End Get
            Set(ByVal value As TabType())
                _tabTypes = value
            End Set
        End Property

        Private Sub Apply(ByVal attribute As String)
            If _owner IsNot Nothing Then _owner.ApplyParagraphFormat(Me, attribute)
        End Sub
    End Class

    Public Class Line
        Friend _start As Integer
        Friend _length As Integer
        Friend _number As Integer
        Friend _text As String = ""
        Friend _font As Font
        Friend _top As Integer
        Friend _height As Integer

        ''' <summary>1-based position of the line's first character.</summary>
        Public ReadOnly Property Start As Integer
            Get
                Return _start
            End Get
        End Property

        ''' <summary>Characters in the line, its line break included.</summary>
        Public ReadOnly Property Length As Integer
            Get
                Return _length
            End Get
        End Property

        ''' <summary>The space the line's text takes, in twips.</summary>
        Public ReadOnly Property TextBounds As Rectangle
            Get
                Dim width As Integer = 0
                Dim shown As String = _text.TrimEnd(ChrW(10), ChrW(13))
                If shown.Length > 0 AndAlso _font IsNot Nothing Then
                    width = TextRenderer.MeasureText(shown, _font, Size.Empty, TextFormatFlags.NoPadding Or TextFormatFlags.ExpandTabs).Width * 15
                End If
                Return New Rectangle(0, _top, width, _height)
            End Get
        End Property
    End Class

    Public Class LineCollection
        Implements IEnumerable

        Private ReadOnly _owner As TextControl

        Friend Sub New(ByVal owner As TextControl)
            _owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _owner.LineStarts.Count
            End Get
        End Property

        ''' <summary>The line with the given 1-based number.</summary>
        Default Public ReadOnly Property Item(ByVal number As Integer) As Line
            Get
                Return _owner.MakeLine(Math.Max(1, Math.Min(number, Count)))
            End Get
        End Property

        ''' <summary>The line holding the given text position; inside a table cell, the cell's text.</summary>
        Public Function GetItem(ByVal textPosition As Integer) As Line
            Return _owner.LineAtPosition(textPosition)
        End Function

        Public Function GetEnumerator() As LineEnumerator
            Return New LineEnumerator(Me)
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Class LineEnumerator
            Implements IEnumerator

            Private ReadOnly _lines As LineCollection
            Private _index As Integer

            Friend Sub New(ByVal lines As LineCollection)
                _lines = lines
            End Sub

            Public ReadOnly Property Current As Object Implements IEnumerator.Current
                Get
                    Return _lines(_index)
                End Get
            End Property

            Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
                _index += 1
                Return _index <= _lines.Count
            End Function

            Public Sub Reset() Implements IEnumerator.Reset
                _index = 0
            End Sub
        End Class
    End Class

    Public Class Page
        Friend _start As Integer
        Friend _length As Integer

        ''' <summary>1-based position of the page's first character.</summary>
        Public ReadOnly Property Start As Integer
            Get
                Return _start
            End Get
        End Property

        Public ReadOnly Property Length As Integer
            Get
                Return _length
            End Get
        End Property
    End Class

    Public Class PageCollection
        Private ReadOnly _owner As TextControl

        Friend Sub New(ByVal owner As TextControl)
            _owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _owner.Pages
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal number As Integer) As Page
            Get
                Return _owner.MakePage(number)
            End Get
        End Property
    End Class

    ''' <summary>A named place in the document (a bookmark) that the report outline points at.</summary>
    Public Class DocumentTarget
        Friend _position As Integer
        Private _targetName As String

        Public Sub New(ByVal targetName As String)
            _targetName = targetName
        End Sub

        Public Property TargetName As String
            Get
                Return _targetName
            End Get
            Set(ByVal value As String)
                _targetName = value
            End Set
        End Property

        Public Property Name As String
        Public Property ID As Integer

        ''' <summary>1-based position of the target in the document.</summary>
        Public ReadOnly Property Start As Integer
            Get
                Return _position + 1
            End Get
        End Property
    End Class

    Public MustInherit Class TextFieldCollectionBase
        Implements IEnumerable

        Friend ReadOnly _items As New List(Of Object)

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Friend Overridable Function Ordered() As List(Of Object)
            Return New List(Of Object)(_items)
        End Function

        Public Function GetEnumerator() As TextFieldEnumerator
            Return New TextFieldEnumerator(Ordered())
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Class TextFieldEnumerator
            Implements IEnumerator

            Private ReadOnly _list As List(Of Object)
            Private _index As Integer = -1

            Friend Sub New(ByVal list As List(Of Object))
                _list = list
            End Sub

            Public ReadOnly Property Current As Object Implements IEnumerator.Current
                Get
                    Return _list(_index)
                End Get
            End Property

            Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
                _index += 1
                Return _index < _list.Count
            End Function

            Public Sub Reset() Implements IEnumerator.Reset
                _index = -1
            End Sub
        End Class
    End Class

    ''' <summary>The document's targets, enumerated in the order they stand in the text.</summary>
    Public Class DocumentTargetCollection
        Inherits TextFieldCollectionBase

        Private ReadOnly _owner As TextControl

        Friend Sub New(ByVal owner As TextControl)
            _owner = owner
        End Sub

        ''' <summary>Adds the target at the input position.</summary>
        Public Function Add(ByVal target As DocumentTarget) As Boolean
            If target Is Nothing OrElse _items.Contains(target) Then Return False
            target._position = _owner.SelectionStart
            _items.Add(target)
            Return True
        End Function

        Friend Overrides Function Ordered() As List(Of Object)
            Return _items.OrderBy(Function(t) CType(t, DocumentTarget)._position).ToList()
        End Function
    End Class

    Public Class PageNumberField
        Public Property NumberFormat As NumberFormat
        Public Property StartNumber As Integer = 1
    End Class

    Public Class PageNumberFieldCollection
        Friend ReadOnly _items As New List(Of PageNumberField)

        Public Function Add(ByVal field As PageNumberField) As Boolean
            If field Is Nothing Then Return False
            _items.Add(field)
            Return True
        End Function
    End Class

    ''' <summary>A page header or footer: its text and page number fields, printed on every page.</summary>
    Public Class HeaderFooter
        Private ReadOnly _selection As New Selection(Nothing)
        Private ReadOnly _pageNumberFields As New PageNumberFieldCollection()

        Public ReadOnly Property Selection As Selection
            Get
                Return _selection
            End Get
        End Property

        Public ReadOnly Property PageNumberFields As PageNumberFieldCollection
            Get
                Return _pageNumberFields
            End Get
        End Property

        ''' <summary>The line printed at the top of the given page.</summary>
        Friend Function PrintedText(ByVal page As Integer) As String
            Dim saved As Integer = _selection.Start
            _selection.Start = 0
            _selection.Length = Integer.MaxValue
            Dim text As String = _selection.Text
            _selection.Start = saved
            For Each field As PageNumberField In _pageNumberFields._items
                text &= " " & CStr(field.StartNumber + page - 1)
            Next
            Return text
        End Function
    End Class

    Public Class HeaderFooterCollection
        Private ReadOnly _items As New Dictionary(Of HeaderFooterType, HeaderFooter)

        Public Function Add(ByVal type As HeaderFooterType) As Boolean
            If _items.ContainsKey(type) Then Return False
            _items(type) = New HeaderFooter()
            Return True
        End Function

        Public Function GetItem(ByVal type As HeaderFooterType) As HeaderFooter
            Dim item As HeaderFooter = Nothing
            _items.TryGetValue(type, item)
            Return item
        End Function

        Friend Sub Clear()
            _items.Clear()
        End Sub
    End Class

    ''' <summary>
    ''' An image in the document: the file it was read from, its scaling in percent, and the way a
    ''' save writes it (embedded, or as a file named by ExportFileName in SaveSettings.ImageSavePath).
    ''' </summary>
    Public Class Image
        Friend _position As Integer = -1
        Friend _picture As System.Drawing.Image

        Public Property FileName As String = ""
        Public Property FilterIndex As Integer
        Public Property SaveMode As ImageSaveMode = ImageSaveMode.SaveAsData
        Public Property ExportFileName As String = ""
        Public Property ExportFilterIndex As Integer
        Public Property HorizontalScaling As Double = 100
        Public Property VerticalScaling As Double = 100

        ''' <summary>0-based text position of the image in the document.</summary>
        Public ReadOnly Property TextPosition As Integer
            Get
                Return _position
            End Get
        End Property

        ''' <summary>The picture's own size in twips, before scaling.</summary>
        Public ReadOnly Property Size As Size
            Get
                If _picture Is Nothing Then Return Size.Empty
                Return New Size(CInt(_picture.Width * 1440.0 / Math.Max(1.0F, _picture.HorizontalResolution)),
                                CInt(_picture.Height * 1440.0 / Math.Max(1.0F, _picture.VerticalResolution)))
            End Get
        End Property

        ''' <summary>Writes the picture to a file in the format the export filter index names.</summary>
        Friend Sub Export(ByVal folder As String)
            If _picture Is Nothing OrElse String.IsNullOrEmpty(ExportFileName) Then Exit Sub
            Dim format As System.Drawing.Imaging.ImageFormat
            Select Case ExportFilterIndex
                Case 3 : format = System.Drawing.Imaging.ImageFormat.Png
                Case 5 : format = System.Drawing.Imaging.ImageFormat.Bmp
                Case Else : format = System.Drawing.Imaging.ImageFormat.Png
            End Select
            Using bmp As New Bitmap(_picture.Width, _picture.Height)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    g.DrawImage(_picture, 0, 0, _picture.Width, _picture.Height)
                End Using
                bmp.Save(System.IO.Path.Combine(folder, ExportFileName), format)
            End Using
        End Sub
    End Class

    Public Class ImageCollection
        Implements IEnumerable

        Private ReadOnly _owner As TextControl
        Friend ReadOnly _items As New List(Of Image)

        Friend Sub New(ByVal owner As TextControl)
            _owner = owner
        End Sub

        ''' <summary>Inserts the image read from its FileName at a text position, -1 for the input position.</summary>
        Public Function Add(ByVal image As Image, ByVal textPosition As Integer) As Boolean
            If image Is Nothing OrElse _items.Contains(image) Then Return False
            Return _owner.InsertImage(image, textPosition)
        End Function

        Public Function Remove(ByVal image As Image) As Boolean
            If image Is Nothing OrElse Not _items.Contains(image) Then Return False
            _owner.RemoveImage(image)
            Return True
        End Function

        ''' <summary>The selected image (the selection is the image alone), or Nothing.</summary>
        Public Function GetItem() As Image
            If _owner.SelectionLength <> 1 Then Return Nothing
            For Each img As Image In _items
                If img._position = _owner.SelectionStart Then Return img
            Next
            Return Nothing
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    Public Class ImageEventArgs
        Inherits EventArgs

        Public Sub New(ByVal image As Image)
            Me.Image = image
        End Sub

        Public ReadOnly Property Image As Image
    End Class

    ''' <summary>A link to a document target.</summary>
    Public Class DocumentLink
        Private ReadOnly _owner As TextControl
        Private ReadOnly _target As DocumentTarget

        Public Sub New(ByVal owner As TextControl, ByVal target As DocumentTarget)
            _owner = owner
            _target = target
        End Sub

        ''' <summary>Moves the caret to the linked target and scrolls it into view.</summary>
        Public Function ScrollTo() As Boolean
            If _owner Is Nothing OrElse _target Is Nothing Then Return False
            _owner.Select(Math.Min(_target._position, _owner.TextLength), 0)
            _owner.ScrollToCaret()
            Return True
        End Function
    End Class

    Public Class DocumentLinkEventArgs
        Inherits EventArgs

        Public Sub New(ByVal link As DocumentLink)
            DocumentLink = link
        End Sub

        Public ReadOnly Property DocumentLink As DocumentLink
    End Class

    ''' <summary>A link to an address outside the document.</summary>
    Public Class HypertextLink
        Public Sub New(ByVal target As String)
            Me.Target = target
        End Sub

        Public ReadOnly Property Target As String
    End Class

    Public Class HypertextLinkEventArgs
        Inherits EventArgs

        Public Sub New(ByVal link As HypertextLink)
            HypertextLink = link
        End Sub

        Public ReadOnly Property HypertextLink As HypertextLink
    End Class

End Namespace
