' Turns tagged help and status text into formatted RichTextBox content, and wires controls so that
' hovering over or focusing them shows their help. Text is split into lines. Each line's leading
' tag, such as <TF> or <T>, picks a font size, color, style, alignment and indent. Consecutive
' lines with the same tag merge into one segment, and RenderDocument writes the segments into the
' box in order. Inside a segment, BuildSegments strips paired inline tags and records their
' ranges, and ApplyInlineFormatting then restyles those ranges, so the two must run in that order.
' The attach routines walk a control tree and add enter handlers to tagged leaf controls; these
' resolve the Tag to help text and render it into the form's box named HelpRTB.
Namespace Reporting
Friend Module StyleMapper
    ''' <summary>
    ''' Last text rendered through the hover path or the append routines. ShowHelpFor compares
    ''' against it to skip redrawing identical help, and the attach routines clear it so the next
    ''' hover always renders.
    ''' </summary>
    Private LastDisplayedText As String
    Private TextFontName As String = ""
    ''' <summary>
    ''' Point sizes chosen by ApplyFormat according to each segment's StyleTargets value.
    ''' </summary>
    Private TitleFontSize As Single = 9.0F
    Private HeadingFontSize As Single = 8.0F
    Private BodyFontSize As Single = 8.0F
    Private SmallFontSize As Single = 3.0F
    ''' <summary>
    ''' The plain colors are used when DocumentState.IsHighlighted is False, and the matching
    ''' highlight colors are used when it is True; tags with fixed colors ignore both.
    ''' </summary>
    Private TitleColor As Color = Color.FromArgb(20, 20, 20)
    Private HeadingColor As Color = Color.FromArgb(20, 20, 20)
    Private BodyColor As Color = Color.FromArgb(40, 40, 40)
    Private TitleHighlightColor As Color = Color.FromArgb(60, 60, 60)
    Private HeadingHighlightColor As Color = Color.FromArgb(60, 60, 60)
    Private BodyHighlightColor As Color = Color.FromArgb(75, 75, 75)

    ''' <summary>
    ''' Parallel arrays describing inline markup found in one line, used from index 1 to Count.
    ''' StartIndexes and EndIndexes are 1-based positions in the box text followed by the line being
    ''' added.
    ''' </summary>
    Friend Structure SegmentTable
        Dim Count As Integer
        Dim Names() As String
        Dim Lengths() As Integer
        Dim StartIndexes() As Integer
        Dim EndIndexes() As Integer

    End Structure
    ''' <summary>
    ''' Whole document to render: raw Text in, Segments filled by ParseSegments.
    ''' </summary>
    Friend Structure DocumentState
        Dim Text As String                 ' The displayed value
        Dim SegmentCount As Integer        ' Number of items in TVSA
        ''' <summary>
        ''' Filled from index 1 to SegmentCount; index 0 is never used.
        ''' </summary>
        Dim Segments() As FormatState      ' Array contained all the text to display
        Dim Bounds As Size
        Dim IsHighlighted As Boolean
    End Structure
    Friend Structure FormatState ' To define each line of the object displayed value
        Dim Text As String                 ' Original value
        Dim Tag As String                  ' Prefix
        Dim Style As StyleTargets          ' Type of text
        Dim SpaceBefore As Integer
        Dim SpaceAfter As Integer
        Dim Font As Font                   ' Font drawn
        Dim Color As Color                 ' Font color
        Dim Alignment As HorizontalAlignment ' Alignment
        Dim Indent As Integer              ' Indentation
        Dim Bullet As Boolean              ' Bullet point
        Dim BulletIndent As Integer        ' Indent of bulleted list (between the sign and the text)
    End Structure
    ''' <summary>
    ''' ApplyFormat picks the font size from this value, and RenderDocument adds a small spacer line
    ''' after each Title segment.
    ''' </summary>
    Friend Enum StyleTargets
        Normal = 0      ' Text
        Title           ' Title 1
        Heading         ' Title 2
        Small           ' Tip
    End Enum
    ''' <summary>
    ''' Primary resolves numeric keys through GlobalSettings.UpdateTitles. Secondary resolves them
    ''' through UpdateFileNames and reads the Tag as "key tip".
    ''' </summary>
    Friend Enum ControlPosition
        Primary
        Secondary
    End Enum
    ''' <summary>
    ''' Keeping a single unused slot lets every 1-to-SegmentCount loop run zero times after a reset.
    ''' </summary>
    Friend Sub ResetDocument(ByRef state As DocumentState)  ' To be used to clear the object
        state.Text = ""
        state.SegmentCount = 0
        ReDim state.Segments(0)
    End Sub
    ''' <summary>
    ''' ParseSegments splits Text into lines, groups consecutive lines sharing a prefix tag into
    ''' segments, and styles each segment once from that tag. When keepTags is False the tag is
    ''' removed from the text; when it is True untagged lines gain an explicit &lt;T&gt;.
    ''' </summary>
    Friend Sub ParseSegments(ByRef state As DocumentState, Optional keepTags As Boolean = False)  ' Rebuild TVSA from TVSV and Seperate the Title Items, to be applied on first startup when the text is loaded into TVSV
        Try
            Dim lines(0) As String
            Dim previousPrefix As String = ""
            ' Collapses a CRLF followed by LF into one LF before normalising the remaining CRLFs,
            ' so "a\r\n\nb" becomes "a\nb".
            state.Text = Replace(state.Text, $"{vbCrLf}{vbLf}", vbLf)
            state.Text = Replace(state.Text, vbCrLf, vbLf)
            ' The result is read from index 1 to lineCount.
            Dim lineCount As Integer = SeriesModule.SplitByAnyChar(state.Text, vbLf, lines)
            ' Each line can start at most one segment, so lineCount bounds the segment count; the
            ' array is shrunk to fit at the end.
            ReDim state.Segments(lineCount)
            For i As Integer = 1 To lineCount
                Dim tagEnd As Integer
                Dim prefix As String
                ' tagEnd is the position of the first ">" and is only non-zero when the line
                ' starts with a tag, for example 4 for "<TF>Intro".
                Dim isTag As Boolean = IsOpeningTag(lines(i), tagEnd)
                If isTag = True Then
                    If tagEnd > 0 Then
                        prefix = Strings.Left(lines(i), tagEnd)
                        If keepTags = False Then
                            lines(i) = Strings.Right(lines(i), Len(lines(i)) - tagEnd)
                        End If
                    End If
                Else
                    ' Untagged lines are treated as plain body text.
                    prefix = "<T>"
                    If keepTags = True Then
                        lines(i) = "<T>" & lines(i)
                    End If
                End If
                ' Upper-casing makes "<tf>" and "<TF>" merge and match the same style case.
                prefix = UCase(prefix)
                ' Same prefix as the previous line: the line joins the current segment with a line
                ' feed and keeps the style set when the segment opened.
                If previousPrefix = prefix Then
                    state.Segments(state.SegmentCount).Text &= vbLf & lines(i)
                Else
                    state.SegmentCount += 1
                    state.Segments(state.SegmentCount).Text = lines(i) ' Original value
                    state.Segments(state.SegmentCount).Tag = prefix   ' Prefix
                    ' The style depends on the prefix, so it is applied only when a new segment
                    ' starts.
                    ApplyPrefixStyle(state.Segments(state.SegmentCount), prefix, state.IsHighlighted)
                End If
                previousPrefix = prefix
            Next
            ' Trims the over-allocated array to the number of segments actually created.
            ReDim Preserve state.Segments(state.SegmentCount)
            For i As Integer = 1 To state.SegmentCount
                ' Blank lines are removed only in pairs, so a leading "\n\n\nx" becomes "\nx".
                Do While Strings.Left(state.Segments(i).Text, 2) = vbLf & vbLf
                    state.Segments(i).Text = Strings.Right(state.Segments(i).Text, Len(state.Segments(i).Text) - 2)
                Loop
                Do While Strings.Right(state.Segments(i).Text, 2) = vbLf & vbLf
                    state.Segments(i).Text = Strings.Left(state.Segments(i).Text, Len(state.Segments(i).Text) - 2)
                Loop
            Next
        Catch ex As Exception
            ' Any failure leaves an empty document rather than partial segments.
            ResetDocument(state)
        End Try
    End Sub
    ''' <summary>
    ''' Walks the control tree depth first. Each leaf control with a non-empty Tag gets MouseEnter
    ''' and Enter handlers for the given position, so help appears on hover and on keyboard focus.
    ''' Calling this again on the same controls attaches the handlers again.
    ''' </summary>
    Friend Sub AttachHoverHandlers(ByRef parent As Control, position As ControlPosition) ' Set the type of display the help viewer
        LastDisplayedText = ""
        For Each child As Control In parent.Controls
            If Not IsContainer(child) Then
                ' A Tag of length zero means the control has no help, so no handler is added.
                Select Case Len(child.Tag)
                    Case 0
                    Case Else
                        Select Case position
                            Case ControlPosition.Primary
                                AddHandler child.MouseEnter, AddressOf OnPrimaryHoverEnter
                                AddHandler child.Enter, AddressOf OnPrimaryHoverEnter
                            Case ControlPosition.Secondary
                                AddHandler child.MouseEnter, AddressOf OnSecondaryHoverEnter
                                AddHandler child.Enter, AddressOf OnSecondaryHoverEnter
                        End Select
                End Select
                ' Help boxes made of RichTextBox leaves get clickable URLs whether or not they
                ' carry a Tag.
                Select Case True
                    Case TypeOf child Is RichTextBox
                        Dim box As RichTextBox = child
                        box.DetectUrls = True
                        AddHandler box.LinkClicked, AddressOf OpenLink  ' Need to add the link for the rtf
                End Select
            Else
                ' Containers receive no handlers themselves; only their leaf descendants do.
                AttachHoverHandlers(child, position)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same walk as AttachHoverHandlers, but every tagged leaf uses OnLabelHoverEnter, which also
    ''' updates the form's secondary label.
    ''' </summary>
    Friend Sub AttachTooltipHandlers(ByRef parent As Control) ' Recursively search for all the controls to apply help
        LastDisplayedText = ""
        Dim child As Control
        For Each child In parent.Controls
            If IsContainer(child) = False Then
                Select Case Len(child.Tag)
                    Case 0
                    Case Else
                        AddHandler child.MouseEnter, AddressOf OnLabelHoverEnter
                        AddHandler child.Enter, AddressOf OnLabelHoverEnter
                End Select
                Select Case True
                    Case TypeOf child Is RichTextBox
                        Dim box As RichTextBox = child
                        box.DetectUrls = True
                        AddHandler box.LinkClicked, AddressOf OpenLink  ' Need to add the link for the rtf
                End Select
            Else
                AttachTooltipHandlers(child)
            End If
        Next
    End Sub
    ''' <summary>
    ''' A line counts as an opening prefix tag when it has at least 3 characters, starts with "&lt;"
    ''' and has a "&gt;" later, the name between them is not empty, and the line does not also
    ''' contain a line feed followed by the matching closing tag. Any other line falls through and
    ''' returns False. For "&lt;TF&gt;Intro", tagEnd is 4, the name is "TF" and the result is True.
    ''' </summary>
    Public Function IsOpeningTag(line As String, ByRef tagEnd As Integer) As Boolean ' Return true and bracket position if the current line is a title
        tagEnd = 0 ' Bracket ending  position
        If line.Length >= 3 Then
            If Strings.Left(line, 1) = "<" Then
                Dim closePos As Integer = InStr(line, ">")
                If closePos > 0 Then
                    tagEnd = closePos
                    ' The name lies between the "<" at position 1 and the ">" at tagEnd, so it is
                    ' tagEnd - 2 characters long.
                    Dim tagName As String = Mid(line, 2, tagEnd - 2)
                    Dim closingTag As String = vbLf & "</" & tagName & ">"
                    ' A matching closing tag after a line feed marks inline markup handled by
                    ' BuildSegments rather than a line prefix.
                    If InStr(line, closingTag) > 0 Then
                        Return False
                    Else
                        If tagName = "" Then Return False
                        Return True
                    End If
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' The returned tip number is used only by OnLabelHoverEnter.
    ''' </summary>
    Friend Sub OnPrimaryHoverEnter(sender As Object, e As EventArgs)
        Dim tipNumber As Integer = ShowHelpFor(sender, ControlPosition.Primary)
    End Sub
    Friend Sub OnSecondaryHoverEnter(sender As Object, e As EventArgs)
        Dim tipNumber As Integer = ShowHelpFor(sender, ControlPosition.Secondary)
    End Sub
    Friend Sub OnLabelHoverEnter(sender As Object, e As EventArgs) ' When in focus, display the description of the control
        ' The Tag is read as "key tip", and a non-zero tip number is shown on the form's secondary
        ' label.
        Dim tipNumber As Integer = ShowHelpFor(sender, ControlPosition.Secondary)
        If tipNumber > 0 Then
            ' The sender's form is expected to be a ZENDEZO.PanelFrm.
            Dim panel As ZENDEZO.PanelFrm = CType(CType(sender, Control).FindForm(), ZENDEZO.PanelFrm)
            CType(panel.GetLabelSecondary(), Label).Text = "Tips " & tipNumber
        End If
    End Sub
    ''' <summary>
    ''' Numeric text is treated as a key and resolved through GlobalSettings.UpdateFileNames;
    ''' anything else is rendered as given. A fresh state means IsHighlighted is False.
    ''' </summary>
    Friend Sub SetDocumentText(ByRef box As RichTextBox, Optional text As String = "")
        Dim state As DocumentState
        If IsNumeric(text) Then
            state.Text = GlobalSettings.UpdateFileNames(text)
        Else
            state.Text = text
        End If
        RenderDocument(box, state)
    End Sub
    ''' <summary>
    ''' Starts the clicked link text as a process, so the system's handler for that URL opens it.
    ''' </summary>
    Friend Sub OpenLink(sender As Object, e As LinkClickedEventArgs)  ' For display of links in the help viewer
        Dim p As Process
        p = System.Diagnostics.Process.Start(e.LinkText)
    End Sub
    ''' <summary>
    ''' The "&lt;T&gt;" prefix styles the first line as plain body text. RenderDocument clears the
    ''' box first, so the box ends up showing only this text.
    ''' </summary>
    Friend Sub AppendLine(ByRef box As RichTextBox, text As String)
        Dim state As DocumentState
        state.Text = "<T>" & text
        LastDisplayedText = state.Text
        RenderDocument(box, state)
        ChartHelpers.PollForCancel()
    End Sub
    Friend Sub AppendLineEvery(interval As Integer, index As Integer, ByRef box As RichTextBox, text As String)
        ' Renders on the first index and on every multiple of interval; with interval 10, indexes
        ' 1, 10, 20 and so on render. Or does not short-circuit, so an interval of 0 raises a
        ' division error even when index is 1.
        If index Mod interval = 0 Or index = 1 Then
            Dim state As DocumentState
            state.Text = "<T>" & text
            LastDisplayedText = state.Text
            RenderDocument(box, state)
            ChartHelpers.PollForCancel()
        End If
    End Sub
    ''' <summary>
    ''' Same as AppendLine without the PollForCancel call.
    ''' </summary>
    Friend Sub AppendText2(ByRef box As RichTextBox, text As String)
        Dim state As DocumentState
        state.Text = "<T>" & text
        LastDisplayedText = state.Text
        RenderDocument(box, state)
    End Sub
    ''' <summary>
    ''' Maps an upper-cased prefix tag to a style, size, color, alignment, indent and bullet. Only
    ''' some body and title colors switch with highlighted; fixed colors such as Purple, Green or
    ''' Red stay the same.
    ''' </summary>
    Private Sub ApplyPrefixStyle(ByRef segment As FormatState, prefix As String, highlighted As Boolean)    ' To set the style of the item according to the prefix
        Select Case prefix
            Case "<TF>"
                ApplyFormat(segment, StyleTargets.Title,
                            If(highlighted = True, TitleHighlightColor, TitleColor), FontStyle.Bold)
            Case "<TBF>", "<TB>"
                ApplyFormat(segment, StyleTargets.Title, Color.Purple, FontStyle.Bold)
            Case "<TFFO>"
                ApplyFormat(segment, StyleTargets.Title, Color.Black, FontStyle.Bold)
            Case "<TFO>"
                ApplyFormat(segment, StyleTargets.Heading, If(highlighted = True, HeadingHighlightColor, HeadingColor), FontStyle.Bold)
            Case "<TBF2>", "<TB2>"
                ApplyFormat(segment, StyleTargets.Heading, Color.Purple, FontStyle.Bold)
            Case "<TF2>"
                ApplyFormat(segment, StyleTargets.Heading, Color.Black, FontStyle.Bold)
            Case "<C>"
                ApplyFormat(segment, StyleTargets.Normal, If(highlighted = True, BodyHighlightColor, BodyColor), FontStyle.Bold, HorizontalAlignment.Left, 0, True)
            Case "<LJ>"
                ApplyFormat(segment, StyleTargets.Normal, If(highlighted = True, BodyHighlightColor, BodyColor), FontStyle.Regular, HorizontalAlignment.Left, 0, True)
            Case "<ND>"
                ApplyFormat(segment, StyleTargets.Normal, If(highlighted = True, BodyHighlightColor, BodyColor), FontStyle.Regular, HorizontalAlignment.Left, 20, True)
            Case "<ND1>"
                ApplyFormat(segment, StyleTargets.Normal, If(highlighted = True, BodyHighlightColor, BodyColor), FontStyle.Regular, HorizontalAlignment.Left, 11, False)
            Case "<G>", "<NPP>"
                ApplyFormat(segment, StyleTargets.Normal, Color.Green, FontStyle.Regular, HorizontalAlignment.Left, 11)
            Case "<RE>", "<RED>"
                ApplyFormat(segment, StyleTargets.Normal, Color.DarkRed, FontStyle.Regular, HorizontalAlignment.Left, 11)
            Case "<BLUE>"
                ApplyFormat(segment, StyleTargets.Normal, If(highlighted = True, BodyHighlightColor, Color.DarkBlue), FontStyle.Regular, HorizontalAlignment.Left, 11)  ' Reference
            Case "<CP>"
                ApplyFormat(segment, StyleTargets.Normal, Color.Purple, FontStyle.Regular, HorizontalAlignment.Center)
            Case "<NP>", "<PC>"
                ApplyFormat(segment, StyleTargets.Normal, Color.Purple, FontStyle.Regular)
            Case "<R>"
                ApplyFormat(segment, StyleTargets.Normal, Color.Red, FontStyle.Regular)
            Case "<LG>"
                ApplyFormat(segment, StyleTargets.Normal, Color.Green, FontStyle.Regular)
            Case "<LB>"
                ApplyFormat(segment, StyleTargets.Normal, Color.Blue, FontStyle.Regular)
            Case "<GY>"
                ApplyFormat(segment, StyleTargets.Normal, Color.Gray, FontStyle.Regular)
            Case "<BF>"
                ApplyFormat(segment, StyleTargets.Normal, If(highlighted = True, BodyHighlightColor, BodyColor), (FontStyle.Bold))
            Case "<IT>"
                ApplyFormat(segment, StyleTargets.Normal, If(highlighted = True, BodyHighlightColor, BodyColor), FontStyle.Italic)
            Case "<UL>"
                ApplyFormat(segment, StyleTargets.Normal, If(highlighted = True, BodyHighlightColor, BodyColor), FontStyle.Underline)
            Case "<UBF>", "<BFU>"
                ApplyFormat(segment, StyleTargets.Normal, If(highlighted = True, BodyHighlightColor, BodyColor), FontStyle.Bold Or FontStyle.Underline)
            Case "<BFI>", "<IBT>"
                ApplyFormat(segment, StyleTargets.Normal, If(highlighted = True, BodyHighlightColor, BodyColor), FontStyle.Bold Or FontStyle.Italic)
            Case "<T>"
                ApplyFormat(segment, StyleTargets.Normal, If(highlighted = True, BodyHighlightColor, BodyColor), FontStyle.Regular)
            Case "<NM>"
                ApplyFormat(segment, StyleTargets.Normal, If(highlighted = True, BodyHighlightColor, BodyColor), FontStyle.Regular, HorizontalAlignment.Left, 5)
            Case "<NL>"
                ApplyFormat(segment, StyleTargets.Small, If(highlighted = True, BodyHighlightColor, BodyColor), FontStyle.Regular)
            ' Unknown tags render as regular body text, the same as "<T>".
            Case Else
                ApplyFormat(segment, StyleTargets.Normal, If(highlighted = True, BodyHighlightColor, BodyColor), FontStyle.Regular)
        End Select
    End Sub
    ''' <summary>
    ''' Every caller in this module omits bulletIndent, so it stays 0. A new Font object is built on
    ''' each call.
    ''' </summary>
    Private Sub ApplyFormat(ByRef segment As FormatState, target As StyleTargets, foreColor As Color, fontStyle As FontStyle,
                            Optional alignment As HorizontalAlignment = HorizontalAlignment.Left, Optional ByVal indent As Integer = 0, Optional bullet As Boolean = False, Optional bulletIndent As Integer = 0)
        ' Set the items characteristics
        segment.Style = target
        segment.Color = foreColor
        segment.Alignment = alignment
        segment.Indent = indent
        segment.Bullet = bullet
        segment.BulletIndent = bulletIndent
        ' The target only selects which module font size is used; the style flags come from the
        ' caller.
        Select Case target
            Case StyleTargets.Title
                segment.Font = New Font(TextFontName, TitleFontSize, fontStyle)
            Case StyleTargets.Heading
                segment.Font = New Font(TextFontName, HeadingFontSize, fontStyle)
            Case StyleTargets.Normal
                segment.Font = New Font(TextFontName, BodyFontSize, fontStyle)
            Case StyleTargets.Small
                segment.Font = New Font(TextFontName, SmallFontSize, fontStyle)
        End Select
    End Sub
    ''' <summary>
    ''' Resolves the sender's Tag into help text and renders it into the form's HelpRTB box unless
    ''' it matches LastDisplayedText. It returns the tip number, which is non-zero only for
    ''' Secondary tags with a second word.
    ''' </summary>
    Private Function ShowHelpFor(sender As Object, position As ControlPosition) As Integer
        Dim state As DocumentState
        ' Tag is converted to a string here; Primary uses it as the key directly.
        Dim helpKey As String = Trim(CType(sender, Control).Tag)
        Dim tipNumber As Integer
        ' Secondary tags are "key tip". For example, "12 3" gives key "12" and tip 3.
        If position = ControlPosition.Secondary Then
            If Len(helpKey) > 0 Then
                Dim parts() As String
                Dim partCount As Integer = SeriesModule.SplitByAnyChar(helpKey, " ", parts)
                Select Case partCount
                    Case 0
                        helpKey = ""
                    Case 1
                        ' Val turns a non-numeric first word into 0, so the key becomes "0" and
                        ' still takes the numeric path below.
                        helpKey = Val(parts(1))
                    Case Else
                        helpKey = Val(parts(1))
                        tipNumber = Val(parts(2))
                End Select
            End If
        End If
        ' Numeric keys are looked up and then have their %name_N: variables expanded; other tags
        ' are shown as literal text.
        If IsNumeric(helpKey) = True Then
            Select Case position
                Case ControlPosition.Primary
                    state.Text = GlobalSettings.UpdateTitles(helpKey)
                Case ControlPosition.Secondary
                    state.Text = GlobalSettings.UpdateFileNames(helpKey)
            End Select
            ReplaceVariables(state.Text, position)
        Else
            state.Text = helpKey
        End If
        ' Moving between controls with the same help text causes no redraw.
        If LastDisplayedText <> state.Text Then
            LastDisplayedText = state.Text
            Dim ownerForm As Control = CType(sender, Control).FindForm()
            ' If the form has no RichTextBox named HelpRTB, this is Nothing and the render stops
            ' inside RenderDocument's Try.
            Dim box As RichTextBox = FindHelpBox(ownerForm)
            RenderDocument(box, state)
        End If
        Return tipNumber
    End Function
    ''' <summary>
    ''' Expands markers of the form %name_N:, where N is numeric, using the same lookup as position.
    ''' For example, "%FILE_7:" becomes the Secondary lookup of "7". Replace swaps every copy of the
    ''' marker, and the search restarts from the first "%" each time.
    ''' </summary>
    Private Sub ReplaceVariables(ByRef text As String, position As ControlPosition) ' Find text variables in the string begining with a % and replace the value
        Dim marker As String = "%"
        Dim start As Integer = InStr(text, marker)
        Dim colon As Integer
        Dim parts(0) As String
        Dim partCount As Integer
        Dim variableName As String
        Do While start > 0
            ' The variable ends at the first ":" after the "%". With no colon, no more variables
            ' are expanded.
            colon = InStr(start, text, ":")
            If colon = 0 Then Exit Do
            variableName = Mid(text, start + 1, colon - start - 1)
            partCount = SeriesModule.SplitByAnyChar(variableName, "_", parts)
            ' The first "%" that does not fit the pattern stops the whole loop, so later variables
            ' are left as they are. "%A_B_3:" stops because its second part, "B", is not numeric.
            If partCount < 2 Then Exit Do
            If Not IsNumeric(parts(2)) Then Exit Do
            Dim variable As String = marker & variableName & ":"
            Select Case position
                Case ControlPosition.Primary
                    text = Replace(text, variable, GlobalSettings.UpdateTitles(parts(2)))
                Case ControlPosition.Secondary
                    text = Replace(text, variable, GlobalSettings.UpdateFileNames(parts(2)))
            End Select
            ' Searching again from the start picks up the next marker now that the previous one
            ' has been replaced.
            start = InStr(text, marker)
        Loop
    End Sub
    ''' <summary>
    ''' Parses the state (changing it through ByRef), clears the box, and writes each segment at the
    ''' running insertion point with that segment's format. Any exception ends rendering silently,
    ''' and the box keeps whatever was written before the failure.
    ''' </summary>
    Friend Sub RenderDocument(ByRef box As RichTextBox, ByRef state As DocumentState) ' Display the class on the rich text box
        ParseSegments(state)    ' Break the class into title and no title categories
        Dim segments As SegmentTable
        Try
            Dim line As String
            Dim position As Integer = 0
            ' Clearing first means every call replaces the box contents rather than appending.
            box.Clear()
            For j As Integer = 1 To state.SegmentCount
                With state.Segments(j)
                    ' A zero-length selection at the end makes the following Selection* settings
                    ' apply to the text inserted next.
                    box.Select(position, 0)
                    box.SelectionFont = .Font
                    box.SelectionColor = .Color
                    box.SelectionAlignment = .Alignment
                    box.SelectionIndent = .Indent
                    box.SelectionBullet = .Bullet
                    box.BulletIndent = .BulletIndent
                    Dim trimmed As String = Trim(.Text)
                    ' Each segment is trimmed, and every segment except the last ends with a line
                    ' feed.
                    line = trimmed & If(j >= state.SegmentCount, "", vbLf)                    ' To prevent a CR on the last line
                    If line.Length > 0 Then
                        ' BuildSegments removes the inline tag pairs from line before it is
                        ' inserted and records where they were; it must run while the box still
                        ' lacks this line.
                        BuildSegments(line, segments, box)
                        ' position advances by the length of the text actually inserted, which is
                        ' the line with its inline tags removed.
                        box.SelectedText &= line
                        position += line.Length
                        ' Uses the ranges recorded by BuildSegments to restyle parts of the text
                        ' just inserted.
                        ApplyInlineFormatting(segments, .Font, box)
                    End If
                    ' Titles are followed by a 3-point line of a single space to add a little gap
                    ' below them.
                    If .Style = StyleTargets.Title Then
                        box.Select(position, 0)
                        box.SelectionFont = New Font(.Font.FontFamily, 3, FontStyle.Regular)
                        line = Space(1) & vbLf
                        box.SelectedText = line
                        position += line.Length
                    End If
                End With

            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Finds inline markup written as "&lt;name&gt;text" followed by a line feed and
    ''' "&lt;/name&gt;", records where it sits, and removes both tags (the closing one with its line
    ''' feed) from line. The search runs over the existing box text plus the line, so recorded
    ''' positions are box character positions. It stops at the first "&lt;" without a "&gt;" or
    ''' without a matching closing tag.
    ''' </summary>
    Public Sub BuildSegments(ByRef line As String, ByRef table As SegmentTable, ByRef box As RichTextBox) ' Init the expression array and calculate the values (Excluding %) to replace within <T> </T>
        Dim closePos As Integer
        Dim openPos As Integer
        Dim openTag As String
        Dim tagName As String
        Dim closingTag As String
        Dim nameLength As Integer
        ' Angle brackets already in the box are masked so that only tags in the new line can
        ' match.
        Dim source As String = Replace(box.Text, "<", "_")  ' Find the text to parse
        source = Replace(source, ">", "_")
        source &= line
        nameLength = 0
        ' Line feeds become "_" in the search text, so the closing tag is matched as "_</name>"
        ' there while the removal below matches the real line feed.
        source = Replace(source, vbLf, "_")
        ' Find the locations
        table.Count = 0
        ReDim table.StartIndexes(0)
        ReDim table.EndIndexes(0)
        ReDim table.Names(0)
        ReDim table.Lengths(0)
        ' Lines shorter than 3 characters cannot hold a tag pair and produce an empty table.
        If line.Length >= 3 Then
            Do
                openPos = InStr(source, "<")
                If openPos <= 0 Then Exit Do
                closePos = InStr(openPos, source, ">")
                If closePos <= 0 Then Exit Do
                nameLength = closePos - openPos - 1  ' To remove the <>
                tagName = Mid(source, openPos + 1, nameLength)
                openTag = "<" & tagName & ">"
                closingTag = vbLf & "</" & tagName & ">"
                If InStr(source, Replace(closingTag, vbLf, "_")) = 0 Then Exit Do  ' Syntax error if start is not equal end
                table.Count += 1
                ReDim Preserve table.StartIndexes(table.Count)
                ReDim Preserve table.EndIndexes(table.Count)
                ReDim Preserve table.Names(table.Count)
                ReDim Preserve table.Lengths(table.Count)
                table.Names(table.Count) = tagName
                table.Lengths(table.Count) = tagName.Length
                ' With an empty box and line "<B>Hi\n</B>", the source is "<B>Hi_</B>", so start
                ' is 1, end is 6, and line becomes "Hi".
                table.StartIndexes(table.Count) = InStr(source, openTag)
                table.EndIndexes(table.Count) = InStr(source, Replace(closingTag, vbLf, "_"))
                If table.StartIndexes(table.Count) > 0 And table.EndIndexes(table.Count) > 0 Then
                    ' Only the first copy of each tag is removed, so repeated pairs are found one
                    ' per loop pass.
                    line = Replace(line, openTag, "", 1, 1)
                    line = Replace(line, closingTag, "", 1, 1)
                End If
                ' The source is rebuilt from the shortened line so that the next search sees the
                ' tags that remain.
                source = box.Text & line
                source = Replace(source, vbLf, "_")
            Loop
        End If
    End Sub

    Public Sub ApplyInlineFormatting(ByRef table As SegmentTable, ByRef baseFont As Font, ByRef box As RichTextBox) ' to process the found array
        Dim parts() As String
        Dim hasColor As Boolean
        Dim hasStyle As Boolean
        Dim partCount As Integer
        Dim style As FontStyle
        Dim textColor As Color
        Dim part As String
        style = baseFont.Style
        If table.Count > 0 Then
            For t As Integer = 1 To table.Count
                ' Converts the 1-based start to a 0-based index; the length drops the opening tag
                ' (name plus 2 brackets). With start 1, end 6 and name "B", this selects 2
                ' characters from 0.
                box.Select(table.StartIndexes(t) - 1, table.EndIndexes(t) - table.StartIndexes(t) - (table.Lengths(t) + 2))
                ' Styles do not carry over between ranges; each starts from the segment font's
                ' style.
                style = baseFont.Style
                partCount = SeriesModule.SplitByAnyChar(table.Names(t), "_", parts)
                hasStyle = False
                hasColor = False
                For u As Integer = 1 To partCount
                    part = UCase(parts(u))
                    ' For a name like "B_CP_BLUE", "B" sets bold, "CP" joins with "BLUE" to make
                    ' "CP_BLUE" (dark blue), and the lone "BLUE" that follows matches nothing.
                    If u < partCount AndAlso Not (part = "B" Or part = "U" Or part = "I") Then part &= "_" & UCase(parts(u + 1))
                    Select Case part
                        Case "B"
                            hasStyle = True
                            style = style Or FontStyle.Bold
                        Case "U"
                            hasStyle = True
                            style = style Or FontStyle.Underline
                        Case "I"
                            hasStyle = True
                            style = style Or FontStyle.Italic
                        Case "R_RED"
                            hasColor = True
                            textColor = Color.DarkRed
                        Case "CP_BLUE"
                            hasColor = True
                            textColor = Color.DarkBlue
                        Case "G_GREEN"
                            hasColor = True
                            textColor = Color.Green
                        Case "CP_PURPLE", "PC_PURPLE"
                            hasColor = True
                            textColor = Color.Purple
                        Case "RE_RED", "RED_RED"
                            hasColor = True
                            textColor = Color.DarkRed
                            hasStyle = True
                            style = style Or FontStyle.Bold
                        Case "BLUE_PURPLE", "BLUE_BLUE"
                            hasColor = True
                            textColor = Color.Purple
                            hasStyle = True
                            style = style Or FontStyle.Bold
                    End Select
                Next u
                ' The font and color are changed only when some part matched, so unknown names
                ' leave the text as inserted.
                If hasStyle = True Then
                    box.SelectionFont = New Font(baseFont, style)
                End If
                If hasColor = True Then
                    box.SelectionColor = textColor
                End If
            Next t
        End If
    End Sub
    ''' <summary>
    ''' Depth-first search returning the first RichTextBox named "HelpRTB", or Nothing when no such
    ''' box exists.
    ''' </summary>
    Private Function FindHelpBox(ByRef parent As Control) As RichTextBox
        For Each child As Control In parent.Controls
            If IsContainer(child) = False Then
                Select Case True
                    Case TypeOf child Is RichTextBox
                        If child.Name = "HelpRTB" Then
                            Return child
                        End If
                End Select
            Else
                Dim found As RichTextBox = FindHelpBox(child)
                If Not found Is Nothing Then
                    Return found
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Controls with children count as containers, which the walks descend into instead of handling
    ''' them as leaves.
    ''' </summary>
    Public Function IsContainer(ctl As Control) As Boolean ' Will return true if there are children controls in the Control
        If ctl.HasChildren Then
            Select Case True
                ' These two control types have internal children but are treated as leaves, so
                ' they get handlers themselves and their inner controls are not walked.
                Case TypeOf ctl Is NumericUpDown Or TypeOf ctl Is FarPoint.Win.Spread.FpSpread
                    Return False  ' Need to exclude them, otherwise they get screwed up
            End Select
            Return True
        Else
            Return False
        End If
    End Function
End Module
End Namespace
