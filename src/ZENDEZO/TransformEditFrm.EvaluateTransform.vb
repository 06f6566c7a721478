' Builds, parses and previews the conditional transform text edited in DescriptionBox.
' BuildIfThenText assembles a line from two parts, and ParseIfThenLine takes such a line apart
' again, using ParseOnIfThenSeparator to split it only at top-level occurrences of
' Values.PrimaryText. RefreshControls loads the form from _selectedVariable and the global
' settings. BuildOutputText queries EvaluateTransform once per field of the selected target and
' renders the collected text into previewBox. ApplyTextCommand inserts or wraps text at the
' DescriptionBox selection.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public Class TransformEditFrm
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Every edit command acts only on DescriptionBox, and any exception raised by a clipboard or
    ''' edit call is silently dropped.
    ''' </summary>
    Private Sub EditMenu_Click(sender As System.Object, e As System.EventArgs) Handles UndoMenuItem.Click, RedoMenuItem.Click, CutMenuItem.Click, CopyMenuItem.Click, PasteMenuItem.Click, DeleteMenuItem.Click, SelectAllMenuItem.Click
        Try
            Select Case CType(sender, ToolStripMenuItem).Name
                ' RedoMenuItem is the item shown as Undo (first in the menu, Ctrl+Z), and
                ' UndoMenuItem the one shown as Redo (Ctrl+Y).
                Case RedoMenuItem.Name
                    If DescriptionBox.CanUndo Then DescriptionBox.Undo()
                Case UndoMenuItem.Name
                    If DescriptionBox.CanRedo Then DescriptionBox.Redo()
                Case CutMenuItem.Name
                    If DescriptionBox.SelectedText <> "" Then DescriptionBox.Cut()
                Case CopyMenuItem.Name
                    If DescriptionBox.SelectedText <> "" Then DescriptionBox.Copy()
                Case PasteMenuItem.Name
                    ' Pasting is limited to the plain-text clipboard format, so other clipboard
                    ' content is never inserted.
                    Dim format As DataFormats.Format = DataFormats.GetFormat(DataFormats.Text)
                    If DescriptionBox.CanPaste(format) Then DescriptionBox.Paste(format)
                Case DeleteMenuItem.Name
                    If DescriptionBox.SelectedText <> "" Then DescriptionBox.SelectedText = ""
                Case SelectAllMenuItem.Name
                    DescriptionBox.SelectAll()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' With standard set, an empty part is replaced by its placeholder text (478504 or 478527);
    ''' otherwise two empty parts give "". A part that itself contains PrimaryText is wrapped in the
    ''' 37525/37224 pair, so ParseOnIfThenSeparator keeps it whole instead of splitting inside it.
    ''' </summary>
    Private Function BuildIfThenText(ByVal listvariable As String, ByVal functioname As String, Optional ByVal standard As Boolean = True) As String

        Dim inp As String
        inp = Trim(listvariable)
        Dim fu As String
        fu = Trim(functioname)
        If standard Then
            If inp = "" Then inp = StringTable.ReadString(478504)
            If fu = "" Then fu = StringTable.ReadString(478527)
        Else
            If (inp = "" And fu = "") Then
                BuildIfThenText = ""
                Exit Function
            End If
        End If
        If InStr(inp, Values.PrimaryText) <> 0 Then
            inp = StringTable.ReadString(37525) & inp & StringTable.ReadString(37224)
        End If
        If InStr(fu, Values.PrimaryText) <> 0 Then
            fu = StringTable.ReadString(37525) & fu & StringTable.ReadString(37224)
        End If

        BuildIfThenText = StringTable.ReadString(478544) & inp & Values.PrimaryText & StringTable.ReadString(50523) & fu & StringTable.ReadString(37224)

    End Function

''' <summary>
''' Both ByRef outputs are set only when the line passes every check and splits into exactly two
''' parts, and a part equal to its placeholder text comes back as "". Any other input falls through
''' and clears both outputs.
''' </summary>
Private Sub ParseIfThenLine(ParseString As String, ByRef FuncPartName As String, ByRef KWCODE As String)
    Dim HeadPart As String
    Dim HeadPartList() As String
    Dim TempParseString As String

    TempParseString = ParseString
    ' The keyword is compared case-insensitively against the first six characters, so a line
    ' shorter than six characters simply fails the check.
    HeadPart = VB.Left(TempParseString, 6)
    ReDim HeadPartList(0)

    If UCase(HeadPart) = StringTable.ReadString(478559) Then
        'remove the keyword from the head of the string
        TempParseString = VB.Right(TempParseString, Len(TempParseString) - 6)
        'remove the leading bracket
        If VB.Left(TempParseString, 1) = StringTable.ReadString(37525) Then
            TempParseString = VB.Right(TempParseString, Len(TempParseString) - 1)
            'remove the trailing bracket
            If VB.Right(TempParseString, 1) = StringTable.ReadString(37224) Then
                TempParseString = VB.Left(TempParseString, Len(TempParseString) - 1)

                Dim NumberOfParsedStrings As Integer
                NumberOfParsedStrings = ParseOnIfThenSeparator(TempParseString, HeadPartList)

                ' A count other than 2, as with an empty body or extra separators, leaves the
                ' outputs to be cleared at the end.
                If NumberOfParsedStrings = 2 Then
                    FuncPartName = Trim(HeadPartList(1))
                    KWCODE = Trim(HeadPartList(2))
                    If UCase(FuncPartName) = StringTable.ReadString(478504) Then
                        FuncPartName = ""
                    End If
                    If UCase(KWCODE) = StringTable.ReadString(478527) Then
                        KWCODE = ""
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End If


            End If
        End If

    End If


    FuncPartName = ""
    KWCODE = ""
End Sub

''' <summary>
''' Copies S into TKN one character at a time, turning each top-level PrimaryText into the 478572
''' separator and then splitting on it. For example, the text a, PrimaryText, b gives a, separator,
''' b, which is two parts.
''' </summary>
Function ParseOnIfThenSeparator(ByVal S As String, ByRef Ary() As String) As Integer
' on entry: S contains the if-then-else string
' on exit: Ary contains the parsed parts
' Return value of function: number of parsed strings
'
    Dim C As String
    Dim InParse As Boolean, InOutput As Boolean
    Dim OneAdded As Boolean
    Dim NEsters As Integer, NBrackets As Integer
    Dim TKN As String = "" 'token
    Dim I, J As Integer

    I = S.Length
    For J = 1 To I 'do INPUT Loop
        C = Mid(S, J, 1)

        ' Character 388185 toggles list mode. While it is set, PrimaryText and both brackets pass
        ' through unchanged.
        If C = StringTable.ReadString(388185) Then

            If InParse Then ' the character is within a list

                If Not (OneAdded) Then
                    NBrackets += 1
                Else
                    NBrackets -= 1
                End If
                If NBrackets = 0 Then
                    InParse = False ' end of reading of list
                End If
            Else
                InParse = True ' start reading list
                NBrackets = 1
            End If
            TKN += StringTable.ReadString(388185)
        ElseIf C = Values.PrimaryText Then

            ' PrimaryText found inside a list or inside brackets is kept literally, so only a
            ' top-level one separates parts.
            If InParse Or InOutput Or NEsters > 0 Then
                TKN += C

            Else

                TKN += StringTable.ReadString(478572)
            End If

        ElseIf C = StringTable.ReadString(37525) Then

            If InParse Then
                TKN += C
            Else

                ' Only the outermost opening bracket becomes the temporary 261249 marker, and
                ' inner ones are kept and counted in NEsters.
                If NEsters > 0 Then

                    NEsters = NEsters + 1
                    TKN += C

                Else
                    NEsters = 1
                    TKN += StringTable.ReadString(261249)
                End If
            End If

        ElseIf C = StringTable.ReadString(37224) Then

            If InParse Then
                TKN += C

            ElseIf NEsters = 1 Then
                NEsters = 0
                TKN += StringTable.ReadString(388016)

            Else
                NEsters = NEsters - 1
                TKN += C
            End If

        ElseIf InParse Then
            OneAdded = True
            TKN += C
        Else
            TKN += C

        End If

    Next J

    ' Both markers are removed here, so the outermost bracket pair disappears from the parts while
    ' inner brackets stay.
    Dim ii As String = StringTable.ReadString(261249)
    ListSamples.RemoveAllOccurrences(TKN, ii)
    ii = StringTable.ReadString(388016)
    ListSamples.RemoveAllOccurrences(TKN, ii)


    ParseOnIfThenSeparator = SeriesModule.SplitByAnyChar(TKN, StringTable.ReadString(478572), Ary)


End Function

Private Sub RefreshControls()
    ' The global settings are initialised first when RowCount is still zero, because the
    ' list-filling code below reads them.
    If GlobalSettings.RowCount = 0 Then InputParser.EnsureInitialized()

    ' Each control goes through a local of its base type that is handed to the helper and then
    ' cast back, so the field holds whatever the helper leaves in the local.
    Dim cntrlPt As Control = NameTextBox
    ChartHelpers.SetTextBoxMode(cntrlPt, ChartHelpers.TextBoxMode.[ReadOnly])
    NameTextBox = CType(cntrlPt, TextBoxNC)

    DescriptionBox.Text = _selectedVariable.Transform
    If _suppressEvents Then
        VisibleCheckBox.Checked = True
    Else
        VisibleCheckBox.Checked = False
    End If

    ' When there are changes, the option, left and right panels are hidden. The target list grows
    ' by the left panel's height plus 2, and the form shrinks by the other two panel heights.
    If HasChanges Then
        OptionsPanel.Visible = False
        RightPanel.Visible = False
        TargetList.Height += LeftPanel.Height + 2
        LeftPanel.Visible = False
        Me.Height = Me.Height - OptionsPanel.Height
        Me.Height = Me.Height - RightPanel.Height
    Else
        ShowNameInTextBox()
    End If

    SourceList.Items.Clear()
    ProcDataHelpers.BuildValueLabels(_variableNames, _functionNames, False, AppEnums.SettingKey.Zero)
    EnableCheckBox.Checked = GlobalSettings.UseThousandSeparator
    Dim lst As ListBox
    ' The UseThousandSeparator setting chooses the source list's contents: function names when
    ' set, variable names otherwise.
    If GlobalSettings.UseThousandSeparator Then
        lst = SourceList
        ChartHelpers.AddItemsToListBox(lst, _functionNames, 1, GlobalSettings.FirstRowIndex)
        SourceList = CType(lst, ListBoxNC)
    Else
        lst = SourceList
        ChartHelpers.AddItemsToListBox(lst, _variableNames, 1, GlobalSettings.FirstRowIndex)
        SourceList = CType(lst, ListBoxNC)
    End If

    TransformComboBox.Items.Clear()
    Dim cmb As ComboBox = TransformComboBox
    ChartHelpers.FillComboFromResource(cmb, 1567)
    TransformComboBox = CType(cmb, ComboBoxNC)
    TransformComboBox.SelectedIndex = 0

    SourceList.SelectedIndex = 0

End Sub

Private Sub ShowNameInTextBox()


    NameTextBox.Text = ChartHelpers.TruncateToDefaultLength(_selectedVariable.Name, 20)
End Sub

''' <summary>
''' NameVar and TypeVar go to MapCNameType, which fills a 500-space buffer (capacity passed as 499)
''' and returns the length used. A thrown exception is treated as a length of zero, which gives an
''' empty result.
''' </summary>
Private Function EvaluateTransform(ByRef NameVar As String, ByRef TypeVar As String) As String
    Dim ErrN As Integer
    Dim NCSStyleOut As String = Space(500)
    Try
        ErrN = ImageFactory.MapCNameType(NameVar, TypeVar, "", NCSStyleOut, 499, GlobalSettings.ReportSubtitle & StringTable.ReadString(478575))
    Catch ex As Exception
        ErrN = 0
    End Try
    NCSStyleOut = Trim(VB.Left(NCSStyleOut, ErrN))
    ' For the 478499 and 478614 query types, the 78222 and 37484 sequences are mapped onto
    ' SecondaryText and PrimaryText.
    Select Case TypeVar
        Case StringTable.ReadString(478499)
            NCSStyleOut = Replace(NCSStyleOut, StringTable.ReadString(78222), Values.SecondaryText, 1, -1, CompareMethod.Binary)
            NCSStyleOut = Replace(NCSStyleOut, StringTable.ReadString(37484), Values.PrimaryText, 1, -1, CompareMethod.Binary)
        Case StringTable.ReadString(478614)
            NCSStyleOut = Replace(NCSStyleOut, StringTable.ReadString(78222), Values.SecondaryText, 1, -1, CompareMethod.Binary)
            NCSStyleOut = Replace(NCSStyleOut, StringTable.ReadString(37484), Values.PrimaryText, 1, -1, CompareMethod.Binary)
    End Select
    EvaluateTransform = NCSStyleOut
End Function

Private Sub BuildOutputText()

    Dim PP As Integer
    Dim Doc As StyleMapper.DocumentState
    Dim NS, N As String

    N = CStr(TargetList.SelectedItem)

    ' Text from the first 37525 onward is cut off only when something comes before it (PP greater
    ' than 1). Three cut names are then mapped to the names the evaluator is queried with.
    PP = InStr(N, StringTable.ReadString(37525)) 'check if there is something after the bracket
    If PP > 1 Then
        N = VB.Left(N, PP - 1) 'remove the part following the bracket

        If N = StringTable.ReadString(478619) Then
            N = StringTable.ReadString(478628)
        ElseIf N = StringTable.ReadString(478635) Then
            N = StringTable.ReadString(478644)
        ElseIf N = StringTable.ReadString(478651) Then
            N = StringTable.ReadString(478660)
        End If
    End If

    _originalFormula = EvaluateTransform(N, StringTable.ReadString(478499))

    Doc.Text = StringTable.ReadString(478667) & _originalFormula & StringTable.ReadString(199251)

    NS = EvaluateTransform(N, StringTable.ReadString(478674))

    Doc.Text = Doc.Text & NS & StringTable.ReadString(199251)

    Doc.Text = Doc.Text & StringTable.ReadString(478679)

    Doc.Text = Doc.Text & StringTable.ReadString(478692)

    Dim NIFThenArgs As String
    NIFThenArgs = EvaluateTransform(N, StringTable.ReadString(388180))

    Dim NIFThen As Integer  ' number of if .. then pairs
    Dim SNOfIFThens As String
    ' The 388180 query returns the number of condition/result pairs as text, and at most five
    ' pairs are added to the preview.
    NIFThen = CInt(NIFThenArgs)

    Dim I As Integer, ConditionString As String = ""
    For I = 1 To 5

        If NIFThen < I Then Exit For

        SNOfIFThens = StringTable.ReadString(181898) & CStr(I)
        ConditionString = EvaluateTransform(N, SNOfIFThens)
        ListSamples.RemoveAllOccurrences(ConditionString, StringTable.ReadString(439064))
        SNOfIFThens = StringTable.ReadString(2885) & CStr(I)
        NIFThenArgs = EvaluateTransform(N, SNOfIFThens)
        ListSamples.RemoveAllOccurrences(NIFThenArgs, StringTable.ReadString(439064))

        Doc.Text = Doc.Text & StringTable.ReadString(478725) & ConditionString & StringTable.ReadString(50523) & NIFThenArgs & StringTable.ReadString(199251)

    Next I
    ' The 478614 query is added with its heading lines only when it returns non-empty text after
    ' cleaning.
    SNOfIFThens = StringTable.ReadString(478614)
    NIFThenArgs = EvaluateTransform(N, SNOfIFThens)
    ListSamples.RemoveAllOccurrences(NIFThenArgs, StringTable.ReadString(439064))
    If Len(NIFThenArgs) > 0 Then
        Doc.Text = Doc.Text & StringTable.ReadString(478679)
        Doc.Text = Doc.Text & StringTable.ReadString(478732)
        Doc.Text = Doc.Text & StringTable.ReadString(478761) & NIFThenArgs
    End If

    Dim previewBox As RichTextBox = Me.previewBox
    StyleMapper.RenderDocument(previewBox, Doc)
    Me.previewBox = previewBox

    previewBox.Refresh()

End Sub

''' <summary>
''' Command 0 strips every 195739 and trims the text, and 1 trims it and may select its first
''' argument. Command 2 inserts the text unchanged, 3 replaces it with the quoted selection, and 4
''' wraps the selection in 37525/37224.
''' </summary>
Private Sub ApplyTextCommand(ByVal command As Integer, Optional ByVal selectInserted As Boolean = False, Optional ByVal insertText As String = "")
    Dim selLength As Integer
    Dim newStart, start, lastPos, vectorOpenPos, vectorClosePos, openPos, closePos, firstPos As Integer

    With DescriptionBox
        start = .SelectionStart
        ' A selection ending in 50523 is shortened by one, so that character survives the
        ' replacement.
        If VB.Right(.SelectedText, 1) = StringTable.ReadString(50523) Then
            .SelectionLength = .SelectionLength - 1
        End If
        ' newStart is taken from the untrimmed insertText length. Only command 1 can change it
        ' again, so with selectInserted the others put the caret at start plus the original
        ' length.
        newStart = start + Len(insertText)
        Select Case command
            Case 0
                insertText = Trim(Replace(insertText, StringTable.ReadString(195739), "", 1, -1, CompareMethod.Binary))
            Case 1
                insertText = Trim(insertText)
                openPos = InStr(insertText, StringTable.ReadString(37525))
                closePos = InStr(insertText, StringTable.ReadString(37224))
                vectorClosePos = InStr(insertText, StringTable.ReadString(37484))
                vectorOpenPos = InStr(insertText, StringTable.ReadString(78222))
                If openPos > 0 Then
                    firstPos = openPos + 1
                Else
                    firstPos = 1
                End If
                If closePos > 0 Then
                    lastPos = closePos - 1
                Else
                    lastPos = Len(insertText)
                End If
                ' A 37484 or 78222 found before the closing bracket ends the first argument early.
                ' The later of the two checks wins when both are present.
                If vectorClosePos > 0 AndAlso vectorClosePos < closePos Then
                    lastPos = vectorClosePos - 1
                End If
                If vectorOpenPos > 0 AndAlso vectorOpenPos < closePos Then
                    lastPos = vectorOpenPos - 1
                End If
                ' select the first argument of the inserted text
                If lastPos > 1 And firstPos > 1 Then
                    If lastPos >= firstPos Then
                        newStart = start + firstPos - 1
                        selLength = lastPos - firstPos + 1
                    End If
                End If
            Case 2
            Case 3
                insertText = ListSamples.Quote(.SelectedText, False)
            Case 4
                insertText = StringTable.ReadString(37525) & .SelectedText & StringTable.ReadString(37224)
        End Select
        ' Assigning SelectedText replaces the current selection with insertText and moves the
        ' caret after it.
        .SelectedText = insertText
        If selectInserted Then
            .SelectionStart = newStart
            .SelectionLength = selLength
        Else
            .SelectionLength = 0
        End If
        .Focus()
        .ScrollToCaret()
    End With
End Sub
End Class
End Namespace
