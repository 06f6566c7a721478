' Stand-in for the word-processor control of TX Text Control (namespace TXTextControl): the
' TextControl that the report window writes its reports into, and the RulerBar beside it.
' Written from the program's calls only; not the vendor's code. The TextControl is a RichTextBox:
' it shows the text and tables the report writers put in, keeps the character and paragraph format
' they set, keeps document targets, images and tables at their places while text is written, and
' loads, saves and appends RTF (and plain text). Pages are counted from the page size, margins and
' line height; printing draws the plain text of each page under its header.


Namespace TXTextControl

    Public Class TextControl
        Inherits RichTextBox

        Public Event Changed As EventHandler
        Public Event InputPositionChanged As EventHandler
        Public Event Zoomed As EventHandler
        Public Event PageFormatChanged As EventHandler
        Public Event ImageRightClicked(ByVal sender As Object, ByVal e As ImageEventArgs)
        Public Event ImageDoubleClicked(ByVal sender As Object, ByVal e As ImageEventArgs)

        Private ReadOnly _selection As Selection
        Private ReadOnly _targets As DocumentTargetCollection
        Private ReadOnly _images As ImageCollection
        Private ReadOnly _tables As TableCollection
        Private ReadOnly _headers As New HeaderFooterCollection()
        Private ReadOnly _lines As LineCollection
        Private ReadOnly _fonts As New Dictionary(Of String, Font)
        Private _pageSize As New PageSize(850, 1100)
        Private _pageMargins As New PageMargins()
        Private _landscape As Boolean
        Private _viewMode As ViewMode = ViewMode.PageView
        Private _zoom As Integer = 100
        Private _allowUndo As Boolean = True
        Private _internalEdit As Boolean
        Private _lastLength As Integer
        Private _version As Integer
        Private _lineStartsVersion As Integer = -1
        Private _lineStarts As New List(Of Integer)
        Private _printPage As Integer
        Private _lastWriteEnd As Integer = -1
        Private _lastFormatKey As String
        Friend _extraRanges As List(Of Point)

        Public Sub New()
            MyBase.New()
            HideSelection = False
            DetectUrls = False
            AcceptsTab = True
            ' Report lines stay as written: once the window is shown, Mono's RichTextBox loses the
            ' chain of lines it wraps, and setting a paragraph's alignment then fails.
            WordWrap = False
            _selection = New Selection(Me)
            _targets = New DocumentTargetCollection(Me)
            _images = New ImageCollection(Me)
            _tables = New TableCollection(Me)
            _lines = New LineCollection(Me)
        End Sub

#Region " Document parts "

        Public ReadOnly Property Selection As Selection
            Get
                Return _selection
            End Get
        End Property

        ''' <summary>The format of the current paragraph; the same one the selection reports.</summary>
        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return _selection.ParagraphFormat
            End Get
        End Property

        Public ReadOnly Property DocumentTargets As DocumentTargetCollection
            Get
                Return _targets
            End Get
        End Property

        Public ReadOnly Property Images As ImageCollection
            Get
                Return _images
            End Get
        End Property

        Public ReadOnly Property Tables As TableCollection
            Get
                Return _tables
            End Get
        End Property

        Public ReadOnly Property HeadersAndFooters As HeaderFooterCollection
            Get
                Return _headers
            End Get
        End Property

        ''' <summary>The document's lines, numbered from 1; each paragraph is one line.</summary>
        Public Shadows ReadOnly Property Lines As LineCollection
            Get
                Return _lines
            End Get
        End Property

        Public Property RulerBar As RulerBar
        Public Property DocumentTargetMarkers As Boolean

        Public Property AllowUndo As Boolean
            Get
                Return _allowUndo
            End Get
            Set(ByVal value As Boolean)
                ' Edits made while undo was off are not left to undo.
                If value AndAlso Not _allowUndo Then ClearUndo()
                _allowUndo = value
            End Set
        End Property

        Public ReadOnly Property CanCopy As Boolean
            Get
                Return SelectionLength > 0
            End Get
        End Property

        Public Shadows ReadOnly Property CanPaste As Boolean
            Get
                Try
                    Return Clipboard.ContainsText() OrElse Clipboard.ContainsImage()
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property

#End Region

#Region " Page layout and view "

        ''' <summary>In hundredths of an inch.</summary>
        Public Property PageSize As PageSize
            Get
                Return _pageSize
            End Get
            Set(ByVal value As PageSize)
                _pageSize = value
                RaiseEvent PageFormatChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>In hundredths of an inch.</summary>
        Public Property PageMargins As PageMargins
            Get
                Return _pageMargins
            End Get
            Set(ByVal value As PageMargins)
                _pageMargins = value
                RaiseEvent PageFormatChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Landscape As Boolean
            Get
                Return _landscape
            End Get
            Set(ByVal value As Boolean)
                _landscape = value
                RaiseEvent PageFormatChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ViewMode As ViewMode
            Get
                Return _viewMode
            End Get
            Set(ByVal value As ViewMode)
                _viewMode = value
            End Set
        End Property

        ''' <summary>Zoom in percent, from 10 to 400.</summary>
        Public Shadows Property ZoomFactor As Integer
            Get
                Return _zoom
            End Get
            Set(ByVal value As Integer)
                _zoom = Math.Max(10, Math.Min(400, value))
                Try
                    MyBase.ZoomFactor = _zoom / 100.0F
                Catch ex As Exception
                End Try
            End Set
        End Property

        ''' <summary>Height of one line in twips.</summary>
        Friend ReadOnly Property LineHeight As Integer
            Get
                Return Math.Max(1, Font.Height * 15)
            End Get
        End Property

        Friend ReadOnly Property LinesPerPage As Integer
            Get
                Dim height As Double = If(_landscape, _pageSize.Width, _pageSize.Height) - _pageMargins.Top - _pageMargins.Bottom
                Return Math.Max(1, CInt(Math.Floor(height / 100.0 * 1440.0 / LineHeight)))
            End Get
        End Property

        Public ReadOnly Property Pages As Integer
            Get
                Return Math.Max(1, (LineStarts.Count + LinesPerPage - 1) \ LinesPerPage)
            End Get
        End Property

        Public Function GetPages() As PageCollection
            Return New PageCollection(Me)
        End Function

        ''' <summary>The top left corner of the shown part of the document, in twips.</summary>
        Public Property ScrollLocation As Point
            Get
                Dim first As Integer = 0
                If IsHandleCreated Then first = GetLineIndex(GetCharIndexFromPosition(New Point(1, 1))) - 1
                Return New Point(0, first * LineHeight)
            End Get
            Set(ByVal value As Point)
                Dim line As Integer = Math.Max(0, Math.Min(LineStarts.Count - 1, value.Y \ LineHeight))
                Dim savedStart As Integer = SelectionStart
                Dim savedLength As Integer = SelectionLength
                MyBase.Select(LineStarts(line), 0)
                ScrollToCaret()
                MyBase.Select(savedStart, savedLength)
            End Set
        End Property

        Public Property InputPosition As InputPosition
            Get
                Dim ip As New InputPosition(SelectionStart)
                ip._owner = Me
                Return ip
            End Get
            Set(ByVal value As InputPosition)
                Dim pos As Integer
                If value._textPosition >= 0 Then
                    pos = value._textPosition
                Else
                    Dim line As Integer = (value._page - 1) * LinesPerPage + value._line
                    line = Math.Max(1, Math.Min(LineStarts.Count, line))
                    pos = LineStarts(line - 1) + value._column
                End If
                MyBase.Select(Math.Max(0, Math.Min(TextLength, pos)), 0)
            End Set
        End Property

#End Region

#Region " Lines and pages "

        ''' <summary>0-based positions where each line starts.</summary>
        Friend ReadOnly Property LineStarts As List(Of Integer)
            Get
                If _lineStartsVersion <> _version Then
                    Dim text As String = Me.Text
                    _lineStarts = New List(Of Integer) From {0}
                    Dim i As Integer = text.IndexOf(ChrW(10))
                    While i >= 0
                        _lineStarts.Add(i + 1)
                        i = text.IndexOf(ChrW(10), i + 1)
                    End While
                    _lineStartsVersion = _version
                End If
                Return _lineStarts
            End Get
        End Property

        ''' <summary>The 1-based number of the line holding a 0-based text position.</summary>
        Friend Function GetLineIndex(ByVal position As Integer) As Integer
            Dim starts As List(Of Integer) = LineStarts
            Dim i As Integer = starts.BinarySearch(Math.Max(0, position))
            If i < 0 Then i = (Not i) - 1
            Return Math.Max(0, i) + 1
        End Function

        Friend Function MakeLine(ByVal number As Integer) As Line
            Dim starts As List(Of Integer) = LineStarts
            Dim start As Integer = starts(number - 1)
            Dim finish As Integer = If(number < starts.Count, starts(number), TextLength)
            Dim line As New Line()
            line._number = number
            line._start = start + 1
            line._length = finish - start
            line._text = Text.Substring(start, Math.Min(finish, TextLength) - start)
            line._font = Font
            line._top = (number - 1) * LineHeight
            line._height = LineHeight
            Return line
        End Function

        Friend Function LineAtPosition(ByVal position As Integer) As Line
            For Each t As Table In _tables._items
                Dim cell As TableCell = t.CellAt(Math.Max(0, position - 1))
                If cell IsNot Nothing Then
                    Dim line As New Line()
                    line._number = GetLineIndex(cell.Start - 1)
                    line._start = cell.Start
                    line._length = cell.Length
                    line._text = cell.Text
                    line._font = Font
                    line._top = (line._number - 1) * LineHeight
                    line._height = LineHeight
                    Return line
                End If
            Next
            Return MakeLine(GetLineIndex(position))
        End Function

        Friend Function MakePage(ByVal number As Integer) As Page
            If number < 1 OrElse number > Pages Then Throw New ArgumentOutOfRangeException(NameOf(number))
            Dim starts As List(Of Integer) = LineStarts
            Dim firstLine As Integer = (number - 1) * LinesPerPage
            Dim lastLine As Integer = Math.Min(starts.Count, number * LinesPerPage)
            Dim page As New Page()
            page._start = If(firstLine < starts.Count, starts(firstLine), TextLength) + 1
            page._length = If(lastLine < starts.Count, starts(lastLine), TextLength) - (page._start - 1)
            Return page
        End Function

#End Region

#Region " Writing "

        ''' <summary>
        ''' Replaces part of the text and moves the document targets, images and tables behind it;
        ''' those inside a removed part go with it. The caret ends after the new text.
        ''' </summary>
        Friend Sub ReplaceRange(ByVal start As Integer, ByVal length As Integer, ByVal text As String, ByVal editedTable As Table)
            Dim oldLength As Integer = TextLength
            _lastWriteEnd = -1
            _internalEdit = True
            Try
                MyBase.Select(start, length)
                SelectedText = text
            Finally
                _internalEdit = False
            End Try
            _lastLength = TextLength
            ShiftMarks(start, length, text.Length, editedTable, oldLength)
            MyBase.Select(start + text.Length, 0)
        End Sub

        Private Sub ShiftMarks(ByVal start As Integer, ByVal removed As Integer, ByVal inserted As Integer, ByVal editedTable As Table, ByVal oldLength As Integer)
            If start = 0 AndAlso removed >= oldLength AndAlso removed > 0 Then
                ' The whole document was replaced.
                _targets._items.Clear()
                _images._items.Clear()
                _tables._items.Clear()
                Exit Sub
            End If
            Dim delta As Integer = inserted - removed
            Dim finish As Integer = start + removed
            For Each target As DocumentTarget In _targets._items.ToArray()
                If removed > 0 AndAlso target._position >= start AndAlso target._position < finish Then
                    _targets._items.Remove(target)
                ElseIf target._position >= finish Then
                    target._position += delta
                End If
            Next
            For Each img As Image In _images._items.ToArray()
                If removed > 0 AndAlso img._position >= start AndAlso img._position < finish Then
                    _images._items.Remove(img)
                ElseIf img._position >= finish Then
                    img._position += delta
                End If
            Next
            For Each t As Table In _tables._items.ToArray()
                If t Is editedTable Then Continue For
                If removed > 0 AndAlso t._start >= start AndAlso t._start < finish Then
                    If t._start + t.BlockLength <= finish Then _tables._items.Remove(t)
                ElseIf t._start >= finish Then
                    t._start += delta
                End If
            Next
        End Sub

        ''' <summary>Writes text over the selection in the selection's character and paragraph format.</summary>
        Friend Sub WriteText(ByVal value As String, ByVal sel As Selection)
            value = value.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
            Dim start As Integer = SelectionStart
            ' New text takes the format of the text before it, and the paragraph format of the
            ' paragraph it goes into; the range is formatted only when its format differs.
            Dim key As String = FormatKey(sel)
            Dim sameFormat As Boolean = start = _lastWriteEnd AndAlso SelectionLength = 0 AndAlso key = _lastFormatKey
            ReplaceRange(start, SelectionLength, value, Nothing)
            If value.Length = 0 Then Exit Sub
            If Not sameFormat Then
                MyBase.Select(start, value.Length)
                SetRangeFormat(sel)
                MyBase.Select(start + value.Length, 0)
            End If
            _lastWriteEnd = start + value.Length
            _lastFormatKey = key
        End Sub

        Private Shared Function FormatKey(ByVal sel As Selection) As String
            Return sel._fontName & "|" & sel._fontSize & "|" & sel._bold & sel._italic & sel.IsUnderlined & "|" & sel._foreColor.ToArgb()
        End Function

        Friend Function GetFont(ByVal sel As Selection) As Font
            Dim style As FontStyle = FontStyle.Regular
            If sel._bold Then style = style Or FontStyle.Bold
            If sel._italic Then style = style Or FontStyle.Italic
            If sel.IsUnderlined Then style = style Or FontStyle.Underline
            Dim key As String = sel._fontName & "|" & sel._fontSize & "|" & CInt(style)
            Dim result As Font = Nothing
            If Not _fonts.TryGetValue(key, result) Then
                Try
                    result = New Font(sel._fontName, sel._fontSize / 20.0F, style, GraphicsUnit.Point)
                Catch ex As Exception
                    result = New Font(Font, style)
                End Try
                _fonts(key) = result
            End If
            Return result
        End Function

        Private Sub SetRangeFormat(ByVal sel As Selection)
            SelectionFont = GetFont(sel)
            ' Text colours have no transparency: a colour read from a setting as 0 shows black.
            SelectionColor = Color.FromArgb(255, sel._foreColor)
        End Sub

        ''' <summary>Formats the selected text (and the other cells of a selected column) as the selection says.</summary>
        Friend Sub ApplyCharacterFormat(ByVal sel As Selection)
            If _extraRanges IsNot Nothing OrElse SelectionLength > 0 Then _lastWriteEnd = -1
            If _extraRanges IsNot Nothing Then
                Dim savedStart As Integer = SelectionStart
                Dim savedLength As Integer = SelectionLength
                Dim ranges As List(Of Point) = _extraRanges
                For Each range As Point In ranges
                    If range.Y > 0 Then
                        MyBase.Select(range.X, range.Y)
                        SetRangeFormat(sel)
                    End If
                Next
                MyBase.Select(savedStart, savedLength)
                _extraRanges = ranges
            ElseIf SelectionLength > 0 Then
                SetRangeFormat(sel)
            End If
        End Sub

        ''' <summary>
        ''' Gives the paragraphs the selection touches the attribute just set (text written later in
        ''' them, or in paragraphs split from them, keeps it). Inside a table the cells stay on the
        ''' table's tab stops.
        ''' </summary>
        Friend Sub ApplyParagraphFormat(ByVal format As ParagraphFormat, ByVal attribute As String)
            If InTable(SelectionStart) Then Exit Sub
            Select Case attribute
                Case "Alignment"
                    Select Case format._alignment
                        Case HorizontalAlignment.Right : SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Right
                        Case HorizontalAlignment.Center : SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Center
                        Case Else : SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Left
                    End Select
                Case "Indent"
                    ' Twips to pixels; the hanging indent places the first line relative to the left indent.
                    SelectionIndent = Math.Max(0, (format._leftIndent + format._hangingIndent) \ 15)
                    SelectionHangingIndent = -format._hangingIndent \ 15
                    SelectionRightIndent = Math.Max(0, format._rightIndent \ 15)
                Case "Tabs"
                    If format._tabPositions IsNot Nothing Then
                        SelectionTabs = format._tabPositions.Where(Function(t) t > 0).Take(32).Select(Function(t) t \ 15).ToArray()
                    End If
            End Select
        End Sub

        Friend Sub SetTabStops(ByVal start As Integer, ByVal length As Integer, ByVal twips As Integer())
            Dim savedStart As Integer = SelectionStart
            Dim savedLength As Integer = SelectionLength
            MyBase.Select(start, Math.Max(0, length - 1))
            SelectionTabs = twips.Take(32).Select(Function(t) Math.Max(1, t \ 15)).ToArray()
            MyBase.Select(savedStart, savedLength)
        End Sub

        Private Function InTable(ByVal position As Integer) As Boolean
            Return _tables._items.Any(Function(t) t.Contains(position))
        End Function

        ''' <summary>Inserts an empty table block at the input position and leaves the caret in its first cell.</summary>
        Friend Function InsertTable(ByVal rows As Integer, ByVal columns As Integer, ByVal id As Integer) As Table
            Dim pos As Integer = SelectionStart
            If pos > 0 AndAlso Text(pos - 1) <> ChrW(10) Then
                ReplaceRange(pos, 0, vbLf, Nothing)
                pos += 1
            End If
            Dim usable As Double = If(_landscape, _pageSize.Height, _pageSize.Width) - _pageMargins.Left - _pageMargins.Right
            Dim table As New Table(Me, rows, columns, id, CInt(usable / 100.0 * 1440.0 / columns))
            table._start = pos
            ReplaceRange(pos, 0, table.BlockText(), Nothing)
            _tables._items.Add(table)
            table.ApplyTabStops()
            MyBase.Select(pos, 0)
            Return table
        End Function

        ''' <summary>Reads the image's file and puts the picture in the text.</summary>
        Friend Function InsertImage(ByVal image As Image, ByVal position As Integer) As Boolean
            Try
                image._picture = System.Drawing.Image.FromFile(image.FileName)
            Catch ex As Exception
                Return False
            End Try
            Dim pos As Integer = If(position < 0 OrElse position > TextLength, SelectionStart, position)
            Dim size As Size = image.Size
            Dim width As Integer = Math.Max(1, CInt(size.Width / 15.0 * image.HorizontalScaling / 100.0))
            Dim height As Integer = Math.Max(1, CInt(size.Height / 15.0 * image.VerticalScaling / 100.0))
            Dim oldLength As Integer = TextLength
            ' Mono's RichTextBox does not read pictures from RTF; there the mark alone stands for it.
            If Type.GetType("Mono.Runtime") Is Nothing Then
                _internalEdit = True
                Try
                    MyBase.Select(pos, 0)
                    SelectedRtf = PictureRtf(image._picture, width, height)
                Catch ex As Exception
                Finally
                    _internalEdit = False
                End Try
            End If
            Dim inserted As Integer = TextLength - oldLength
            If inserted <= 0 Then
                ' No picture could be shown: a mark character holds its place.
                ReplaceRange(pos, 0, ChrW(&HA4), Nothing)
                inserted = 1
            Else
                _lastLength = TextLength
                ShiftMarks(pos, 0, inserted, Nothing, oldLength)
            End If
            image._position = pos
            _images._items.Add(image)
            MyBase.Select(pos + inserted, 0)
            Return True
        End Function

        Private Shared Function PictureRtf(ByVal picture As System.Drawing.Image, ByVal width As Integer, ByVal height As Integer) As String
            Dim bytes As Byte()
            Using bmp As New Bitmap(width, height)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    g.DrawImage(picture, 0, 0, width, height)
                End Using
                Using ms As New System.IO.MemoryStream()
                    bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                    bytes = ms.ToArray()
                End Using
            End Using
            Dim sb As New System.Text.StringBuilder()
            sb.Append("{\rtf1{\pict\pngblip\picw").Append(width).Append("\pich").Append(height)
            sb.Append("\picwgoal").Append(width * 15).Append("\pichgoal").Append(height * 15).Append(" ")
            For Each b As Byte In bytes
                sb.Append(b.ToString("x2"))
            Next
            sb.Append("}}")
            Return sb.ToString()
        End Function

        Friend Sub RemoveImage(ByVal image As Image)
            _images._items.Remove(image)
            If image._position >= 0 AndAlso image._position < TextLength Then ReplaceRange(image._position, 1, "", Nothing)
        End Sub

        ''' <summary>Deletes the selected text.</summary>
        Public Shadows Sub Clear()
            If SelectionLength > 0 Then ReplaceRange(SelectionStart, SelectionLength, "", Nothing)
        End Sub

        ''' <summary>Empties the document: text, targets, images, tables, headers and footers.</summary>
        Public Sub ResetContents()
            _internalEdit = True
            Try
                MyBase.Clear()
            Finally
                _internalEdit = False
            End Try
            _lastLength = 0
            _targets._items.Clear()
            _images._items.Clear()
            _tables._items.Clear()
            _headers.Clear()
        End Sub

#End Region

#Region " Loading and saving "

        Public Sub Load(ByVal path As String, ByVal streamType As StreamType)
            Dim content As String = System.IO.File.ReadAllText(path)
            _internalEdit = True
            Try
                _targets._items.Clear()
                _images._items.Clear()
                _tables._items.Clear()
                If streamType = StreamType.RichTextFormat AndAlso content.TrimStart().StartsWith("{\rtf") Then
                    Rtf = content
                Else
                    Text = content
                End If
            Finally
                _internalEdit = False
            End Try
            _lastLength = TextLength
            MyBase.Select(0, 0)
        End Sub

        ''' <summary>Saves the document; images to be saved as file references are written to SaveSettings.ImageSavePath.</summary>
        Public Sub Save(ByVal path As String, ByVal streamType As StreamType, Optional ByVal saveSettings As SaveSettings = Nothing)
            If saveSettings IsNot Nothing AndAlso Not String.IsNullOrEmpty(saveSettings.ImageSavePath) Then
                For Each img As Image In _images._items
                    If img.SaveMode = ImageSaveMode.SaveAsFileReference Then img.Export(saveSettings.ImageSavePath)
                Next
            End If
            If streamType = StreamType.RichTextFormat Then
                System.IO.File.WriteAllText(path, Rtf, New System.Text.UTF8Encoding(False))
            Else
                System.IO.File.WriteAllText(path, Text.Replace(vbLf, vbCrLf), New System.Text.UTF8Encoding(False))
            End If
        End Sub

        ''' <summary>Adds a document from a file at the end of this one.</summary>
        Public Sub Append(ByVal path As String, ByVal streamType As StreamType, ByVal settings As AppendSettings)
            Dim content As String = System.IO.File.ReadAllText(path)
            MyBase.Select(TextLength, 0)
            If streamType = StreamType.RichTextFormat AndAlso content.TrimStart().StartsWith("{\rtf") Then
                _internalEdit = True
                Try
                    SelectedRtf = content
                Finally
                    _internalEdit = False
                End Try
                _lastLength = TextLength
            Else
                ReplaceRange(TextLength, 0, content.Replace(vbCrLf, vbLf), Nothing)
            End If
        End Sub

#End Region

#Region " Dialogs and printing "

        ''' <summary>Asks for a text and selects its next occurrence after the selection.</summary>
        Public Shadows Function Find() As Boolean
            Dim what As String = InputBox("Find what:", "Find")
            If what = "" Then Return False
            Dim found As Integer = MyBase.Find(what, Math.Min(TextLength, SelectionStart + SelectionLength), RichTextBoxFinds.None)
            If found < 0 Then found = MyBase.Find(what, 0, RichTextBoxFinds.None)
            Return found >= 0
        End Function

        ''' <summary>Asks for a text and its replacement and replaces every occurrence.</summary>
        Public Function Replace() As Boolean
            Dim what As String = InputBox("Find what:", "Replace")
            If what = "" Then Return False
            Dim [with] As String = InputBox("Replace with:", "Replace")
            Dim pos As Integer = Text.IndexOf(what, StringComparison.CurrentCultureIgnoreCase)
            Dim count As Integer = 0
            While pos >= 0
                ReplaceRange(pos, what.Length, [with], Nothing)
                count += 1
                pos = Text.IndexOf(what, pos + [with].Length, StringComparison.CurrentCultureIgnoreCase)
            End While
            Return count > 0
        End Function

        ''' <summary>Shows a font dialog and gives the chosen font to the selection.</summary>
        Public Function FontDialog() As DialogResult
            Using dlg As New System.Windows.Forms.FontDialog()
                dlg.ShowColor = True
                dlg.Font = GetFont(_selection)
                dlg.Color = _selection.ForeColor
                Dim result As DialogResult = dlg.ShowDialog(Me)
                If result = DialogResult.OK Then
                    _selection._fontName = dlg.Font.Name
                    _selection._fontSize = CInt(dlg.Font.SizeInPoints * 20)
                    _selection._bold = dlg.Font.Bold
                    _selection._italic = dlg.Font.Italic
                    _selection._underline = If(dlg.Font.Underline, FontUnderlineStyle.Single, FontUnderlineStyle.None)
                    _selection.ForeColor = dlg.Color
                End If
                Return result
            End Using
        End Function

        ''' <summary>Shows a page setup dialog for the page size, orientation and margins.</summary>
        Public Function SectionFormatDialog(ByVal startTab As Integer) As DialogResult
            Try
                Using dlg As New PageSetupDialog()
                    Dim settings As New PageSettings()
                    settings.PaperSize = New PaperSize("Custom", CInt(_pageSize.Width), CInt(_pageSize.Height))
                    settings.Landscape = _landscape
                    settings.Margins = New Margins(CInt(_pageMargins.Left), CInt(_pageMargins.Right), CInt(_pageMargins.Top), CInt(_pageMargins.Bottom))
                    dlg.PageSettings = settings
                    dlg.EnableMetric = False
                    Dim result As DialogResult = dlg.ShowDialog(Me)
                    If result = DialogResult.OK Then
                        _pageSize = New PageSize(settings.PaperSize.Width, settings.PaperSize.Height)
                        _pageMargins = New PageMargins(settings.Margins.Left, settings.Margins.Top, settings.Margins.Right, settings.Margins.Bottom)
                        Landscape = settings.Landscape
                    End If
                    Return result
                End Using
            Catch ex As Exception
                Return DialogResult.Cancel
            End Try
        End Function

        Public Sub Print(ByVal documentName As String)
            Using doc As New PrintDocument()
                doc.DocumentName = documentName
                Print(doc)
            End Using
        End Sub

        ''' <summary>Prints the pages: each page's header, then its lines in the control's font.</summary>
        Public Sub Print(ByVal document As PrintDocument)
            AddHandler document.BeginPrint, AddressOf OnBeginPrint
            AddHandler document.PrintPage, AddressOf OnPrintPage
            Try
                document.Print()
            Finally
                RemoveHandler document.BeginPrint, AddressOf OnBeginPrint
                RemoveHandler document.PrintPage, AddressOf OnPrintPage
            End Try
        End Sub

        Public Sub PrintPreview(ByVal documentName As String)
            Using doc As New PrintDocument(), dlg As New PrintPreviewDialog()
                doc.DocumentName = documentName
                AddHandler doc.BeginPrint, AddressOf OnBeginPrint
                AddHandler doc.PrintPage, AddressOf OnPrintPage
                dlg.Document = doc
                dlg.ShowDialog(Me)
            End Using
        End Sub

        Private Sub OnBeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs)
            _printPage = 1
        End Sub

        Private Sub OnPrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim page As Page = MakePage(_printPage)
            Dim lineHeight As Single = Font.GetHeight(e.Graphics)
            Dim x As Single = e.MarginBounds.Left
            Dim y As Single = e.MarginBounds.Top
            Dim header As HeaderFooter = _headers.GetItem(HeaderFooterType.Header)
            If header IsNot Nothing Then
                e.Graphics.DrawString(header.PrintedText(_printPage).Replace(vbTab, "    "), Font, Brushes.Black, x, y - 2 * lineHeight)
            End If
            Dim body As String = Text.Substring(page.Start - 1, page.Length)
            For Each lineText As String In body.Split(ChrW(10))
                e.Graphics.DrawString(lineText.Replace(vbTab, "    "), Font, Brushes.Black, x, y)
                y += lineHeight
            Next
            _printPage += 1
            e.HasMorePages = _printPage <= Pages
        End Sub

#End Region

#Region " Events "

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            _version += 1
            If Not _internalEdit Then
                ' An edit made in the window: the marks behind the caret move with the text.
                Dim delta As Integer = TextLength - _lastLength
                If delta <> 0 Then
                    Dim pos As Integer = Math.Max(0, SelectionStart - Math.Max(delta, 0))
                    ShiftMarks(pos, Math.Max(-delta, 0), Math.Max(delta, 0), Nothing, _lastLength)
                End If
                _lastLength = TextLength
            End If
            MyBase.OnTextChanged(e)
            RaiseEvent Changed(Me, e)
        End Sub

        Protected Overrides Sub OnSelectionChanged(ByVal e As EventArgs)
            _extraRanges = Nothing
            MyBase.OnSelectionChanged(e)
            RaiseEvent InputPositionChanged(Me, e)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            If (ModifierKeys And Keys.Control) = Keys.Control Then
                ZoomFactor = _zoom + If(e.Delta > 0, 10, -10)
                RaiseEvent Zoomed(Me, EventArgs.Empty)
            Else
                MyBase.OnMouseWheel(e)
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal mevent As MouseEventArgs)
            MyBase.OnMouseUp(mevent)
            If mevent.Button = MouseButtons.Right Then
                Dim image As Image = ImageAt(GetCharIndexFromPosition(mevent.Location))
                If image IsNot Nothing Then
                    MyBase.Select(image._position, 1)
                    RaiseEvent ImageRightClicked(Me, New ImageEventArgs(image))
                End If
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim image As Image = ImageAt(GetCharIndexFromPosition(e.Location))
            If image IsNot Nothing Then
                MyBase.Select(image._position, 1)
                RaiseEvent ImageDoubleClicked(Me, New ImageEventArgs(image))
            End If
        End Sub

        Private Function ImageAt(ByVal position As Integer) As Image
            For Each img As Image In _images._items
                If img._position = position Then Return img
            Next
            Return Nothing
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                For Each f As Font In _fonts.Values
                    f.Dispose()
                Next
                _fonts.Clear()
            End If
            MyBase.Dispose(disposing)
        End Sub

#End Region

    End Class

    ''' <summary>A plain horizontal ruler: a strip with inch and half-inch marks.</summary>
    Public Class RulerBar
        Inherits Control

        Public Sub New()
            Height = 25
            BackColor = SystemColors.Control
            DoubleBuffered = True
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim inch As Single = e.Graphics.DpiX
            Dim x As Single = 0
            Dim n As Integer = 0
            While x < Width
                Dim mark As Single = If(n Mod 2 = 0, Height / 2.0F, Height / 4.0F)
                e.Graphics.DrawLine(SystemPens.ControlDark, x, Height - mark, x, Height - 1)
                x += inch / 2
                n += 1
            End While
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, Height - 1, Width, Height - 1)
        End Sub
    End Class

End Namespace
