' Sets up the import form's layout for the kind of source file and then loads a text preview of
' that file. InitializeLayout hides every optional panel, styles the preview grid as two frozen
' setting rows above numbered locked data rows, and re-shows panels and grows the form height
' according to SourceFile.Type. It sets _layoutStep to 1 for the fixed, delimited and CSV text
' types and to 2 otherwise, then copies that value into _columnCount2. LoadFilePreview reads up to
' 200 lines through _reader, counts them in _firstRow and shows them in NotesEditor. For delimited
' files it also picks a delimiter option from the first line, and on any exception it shows a
' message and sets HasError.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Namespace Reporting
Partial Friend NotInheritable Class ImportForm
    Inherits System.Windows.Forms.Form

    '
    Private Sub InitializeLayout()
        '
        Height = 350 + ContentPanel2.Height
        ' Width is fixed, while height starts at 350 plus ContentPanel2's height and is increased
        ' further for each file type below.
        Width = 900
        '
        'hide some panels
        '
        MainPanel.Visible = False
        SidePanel.Visible = False
        ToolbarPanel.Visible = False
        SubHeadingUnderlinePanel.Visible = False
        FooterPanel.Visible = False
        ImportInfoPanel.Visible = False
        EncodingPanel.Visible = False
        DataPreviewPanel.Visible = False
        HeadingUnderlinePanel.Visible = False
        ProgressPanel.Visible = False
        '
        HeadingUnderlinePanel.Dock = DockStyle.Fill
        '
        'default buttons, etc...
        '
        ApplyButton.Enabled = False
        '
        'row header renderer takes the colors of the active form
        '
        With _rowHeaderRenderer
            ' The header renderer takes its word wrap and colors from the active form's ECRHR2, so
            ' the preview grid matches that form's headers.
            .WordWrap = AppHost.Forms.GetActiveForm().ECRHR2.WordWrap
            .ActiveBackgroundColor = AppHost.Forms.GetActiveForm().ECRHR2.ActiveBackgroundColor
            .NormalBackgroundColor = AppHost.Forms.GetActiveForm().ECRHR2.NormalBackgroundColor
            .NormalGridLineColor = AppHost.Forms.GetActiveForm().ECRHR2.NormalGridLineColor
            ' The selected states reuse the normal colors, so a selected header looks the same as
            ' an unselected one.
            .SelectedActiveBackgroundColor = .NormalBackgroundColor
            .SelectedBackgroundColor = .NormalBackgroundColor
            .SelectedGridLineColor = .NormalGridLineColor
        End With
        '
        ' Checkbox for the header row
        '
        Dim checkReq As New CheckBoxCellType
        With checkReq
            .FocusRectangle = FarPoint.Win.FocusRectangle.Cultural
            .TextAlign = FarPoint.Win.ButtonTextAlign.TextRightPictureLeft
            .TextTrue = StringTable.ReadString(202321)
            .TextFalse = StringTable.ReadString(202328)
            ' The four pictures alternate between the not-accepted and accepted images, each faded
            ' with factor 0.4, so even indices show one image and odd indices the other.
            .Picture(0) = ImageFactory.FadeImage(ImageResources.License_NotAccepted, 0.4, True)
            .Picture(1) = ImageFactory.FadeImage(ImageResources.License_Accepted, 0.4, True)
            .Picture(2) = ImageFactory.FadeImage(ImageResources.License_NotAccepted, 0.4, True)
            .Picture(3) = ImageFactory.FadeImage(ImageResources.License_Accepted, 0.4, True)
        End With
        '
        ' Combo box for the second row
        '
        Dim missValComboType As New ComboBoxCellType
        With missValComboType
            ' The combo has three items; because EditorValue is set to Index further down, the
            ' cell stores the item's position (0, 1 or 2), not its text.
            .Items = New String() {StringTable.ReadString(24607), StringTable.ReadString(45512), StringTable.ReadString(434247)}
        End With
        ' The skin is copied from the active form's DataSpread so both grids look alike.
        PreviewSpread.Skin = AppHost.Forms.GetActiveForm().DataSpread.Skin
        With PreviewSheet
            '
            'general spread stuff
            '
            .DefaultStyle.Font = PreviewSpread.Font
            .ColumnHeader.DefaultStyle.Renderer = _rowHeaderRenderer
            .RowHeader.DefaultStyle.Renderer = _rowHeaderRenderer
            .DefaultStyle.CellType = AppHost.Forms.GetActiveForm().TextCellType

            .Rows.Default.Height = ImageFactory.[Get](22)
            '
            'header
            '
            .ColumnHeader.Rows(0).Font = New Font(PreviewSpread.Font, FontStyle.Bold)
            '
            'rows
            '
            .RowCount = 2 + MaxRowsPerPass
            .FrozenRowCount = 2
            ' Data rows are numbered from 1 after the two setting rows, for example i = 3 labels
            ' row index 2 as "1", and they are locked so only the top two rows are meant for
            ' editing.
            For i As Integer = 3 To .RowCount
                .Rows(i - 1).Label = CStr(i - 2)
                .Rows(i - 1).Locked = True
            Next
            ' Checkbox for the header row
            .Rows(0).CellType = checkReq
            .Rows(0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Rows(0).BackColor = Color.LightYellow
            .Rows(0).ForeColor = Color.Black
            .RowHeader.Cells(0, 0).Font = New Font(PreviewSpread.Font, FontStyle.Bold)
            .RowHeader.Cells(0, 0).ForeColor = Color.DarkGreen

            'Combobox for the second row
            .Rows(1).CellType = missValComboType

            missValComboType.EditorValue = EditorValue.Index

            .Rows(1).BackColor = Color.LightYellow
            .Rows(1).HorizontalAlignment = CellHorizontalAlignment.Center
            .RowHeader.Cells(1, 0).Font = New Font(PreviewSpread.Font, FontStyle.Bold)
            .RowHeader.Cells(1, 0).ForeColor = Color.DarkGreen
        End With

        ' 2 is the default step for non-text sources; the text branches below lower it to 1.
        _layoutStep = 2
        _displayMode = 3

        Me.Text = StringTable.ReadString(434264) & SourceFile.Name(3) & StringTable.ReadString(279562)

        DataPreviewPanel.LabelText = StringTable.ReadString(434299) & _
                              ListSamples.Quote(SourceFile.Name(6), False) & _
                              StringTable.ReadString(434322)

        HeadingUnderlinePanel.LabelText = StringTable.ReadString(434299) & _
                             ListSamples.Quote(SourceFile.Name(6), False) & StringTable.ReadString(434355)

        ' Each branch shows the panels that file type needs and adds height for them on top of the
        ' base set above.
        Select Case SourceFile.Type
            Case Values._FileList.ASCII_Fixed, _
            Values._FileList.ASCII_Delimited
                '
                HeaderPanel.LabelText = StringTable.ReadString(434390)
                'need to decide delimiter
                ToolbarPanel.Visible = True
                SubHeadingUnderlinePanel.Visible = True
                HeadingUnderlinePanel.Visible = True
                '
                SubHeadingUnderlinePanel.LabelText = StringTable.ReadString(434435)
                '
                NameTextBox.Text = GlobalSettings.DefaultSheetName
                HintLabel.Text = StringTable.ReadString(434486)
                '
                FixedUpdateButton.Enabled = False
                ' Fixed and delimited files also show the toolbar, so its height is added here,
                ' while the CSV branch adds only the subheading's height.
                Height += ImageFactory.[Get](200) + ToolbarPanel.Height + SubHeadingUnderlinePanel.Height
                ' In the text formats, Enter triggers the reset button.
                AcceptButton = ResetButton
                _layoutStep = 1
            Case Values._FileList.ASCII_CSV
                '
                HeaderPanel.LabelText = StringTable.ReadString(434944)
                '
                SubHeadingUnderlinePanel.Visible = True
                HeadingUnderlinePanel.Visible = True
                '
                SubHeadingUnderlinePanel.LabelText = StringTable.ReadString(435007)
                '
                Height += ImageFactory.[Get](200) + SubHeadingUnderlinePanel.Height
                '
                AcceptButton = ResetButton
                _layoutStep = 1
            Case Else
                '
                DataPreviewPanel.Visible = True
                DataPreviewNotesLabel.Visible = False
                DataPreviewHeadingPanel.Visible = False
                HeaderPanel.LabelText = StringTable.ReadString(435044)
                ' Sources with tables or sheets get the footer with the choice list; otherwise
                ' only the import-info space plus 230 is added.
                If SourceFile.HasTables Or SourceFile.HasSheets Then
                    FooterPanel.Visible = True
                    TablesUpdateButton.Enabled = False
                    AcceptButton = CancelButton
                    ' A column width of a quarter of the client width fits about four choice
                    ' columns side by side.
                    ChoiceList.ColumnWidth = ChoiceList.ClientSize.Width / 4
                    If SourceFile.HasTables Then
                        TitleLabel.Text = StringTable.ReadString(435105)
                        SaveButton.Visible = False
                        FooterLabel.Visible = False
                        ' The footer shrinks by 35 first and the form then grows by twice its new
                        ' height, e.g. a 100-pixel footer becomes 65 and the form grows by 130.
                        FooterPanel.Height -= 35
                        Height += 2 * FooterPanel.Height
                    Else
                        TitleLabel.Text = StringTable.ReadString(435172)
                        SaveButton.Visible = True
                        FooterLabel.Visible = True
                        ' Sheets keep the full footer and grow by 1.6 times its height, rounded by
                        ' CInt, e.g. a 100-pixel footer adds 160.
                        Height = CInt(Height + 1.6 * FooterPanel.Height)
                    End If
                Else
                    Height += ImportInfoPanel.Height + 230
                End If
        End Select
        '
        'need to get first few lines of ASCII file
        '
        If SourceFile.NeedsEncoding Then
            FillDelimiterList()
            EncodingPanel.Visible = True
        End If

        _columnCount2 = _layoutStep

    End Sub
    '
    Private Sub LoadFilePreview()
        Try
            Dim opened As Boolean = _reader.OpenFile(PathHelper.OpenMode.Input, _filePath, False)
            Dim line As String = ""
            ' The bounds 0 to 200 give 201 slots; reading fills slots 1 to 200 and leaves slot 0
            ' unused.
            Dim lines(200) As String
            ' An empty file skips reading and goes straight to the count check with _firstRow
            ' unchanged.
            If _reader.AtEndOfText Then GoTo 100
            For i As Integer = 1 To 200
                _reader.ReadLineInto(line)
                ' Each line has one string-table text replaced by another before it is stored, and
                ' the delimiter test below looks for the replacement text.
                line = Replace(line, StringTable.ReadString(279731), StringTable.ReadString(435247))
                '
                lines(i) = line
                ' _firstRow and _dataRowStart both end up holding the number of lines read, at
                ' most 200.
                _firstRow = i
                _dataRowStart = i
                If _reader.AtEndOfText Then Exit For
            Next


            GoTo 100


99:
            ' When fewer than two lines were read, an extra entry is appended and the count
            ' bumped, then checked again at 100; e.g. a one-line file gets lines(2) filled and a
            ' count of 2.
            lines(_firstRow + 1) = StringTable.ReadString(199251)
            _firstRow = _firstRow + 1
100:

            'NOTE!!!!!!!  _firstRow has the total # of rows
            If _firstRow < 2 Then GoTo 99

            ' RecordCount is capped at MaxRowsPerPass, e.g. 200 lines with a cap of 100 gives 100.
            RecordCount = SpecialFunctions.MinOf(_firstRow, MaxRowsPerPass)
            '
            For i As Integer = 1 To _firstRow - 1
                NotesEditor.Text = _
                        NotesEditor.Text & lines(i) & StringTable.ReadString(199251)
            Next
            NotesEditor.Text = NotesEditor.Text & _
                                lines(_firstRow)
            '
            'figure out the delimiter (even if not used)
            '
            If SourceFile.Type = _
                Values._FileList.ASCII_Delimited Then
                '
                'delimited
                '
                If InStr(lines(1), StringTable.ReadString(435247)) Then
                    OptionThree.Checked = True
                    SourceFile.Delimiter = StringTable.ReadString(279731)
                ElseIf InStr(lines(1), _
                    Values.PrimaryText) Then
                    ' When PrimaryText equals the text tested in the fourth case, option four is
                    ' checked; otherwise option five is.
                    If Values.PrimaryText = StringTable.ReadString(78222) Then
                        OptionFour.Checked = True
                    Else
                        OptionFive.Checked = True
                    End If
                    SourceFile.Delimiter = Values.PrimaryText
                ElseIf InStr(lines(1), StringTable.ReadString(37484)) Then
                    OptionFive.Checked = True
                    SourceFile.Delimiter = StringTable.ReadString(37484)
                ElseIf InStr(lines(1), StringTable.ReadString(50523)) Then
                    OptionTwo.Checked = True
                    SourceFile.Delimiter = StringTable.ReadString(50523)
                ElseIf InStr(lines(1), StringTable.ReadString(78222)) Then
                    OptionFour.Checked = True
                    SourceFile.Delimiter = StringTable.ReadString(78222)
                Else
                    ' With no known delimiter found, the text typed in ValueTextBox is used as the
                    ' delimiter.
                    OptionOne.Checked = True
                    SourceFile.Delimiter = ValueTextBox.Text
                End If
            End If


        Catch ex As Exception
            ' The preview area is replaced with a fixed notice so no partly read text remains.
            NotesEditor.Text = StringTable.ReadString(435250)

            ' The cursor is reset before the modal message so it does not stay busy while the box
            ' is open.
            Cursor.Current = Cursors.Default
            Dim response As MsgBoxResult
            ' The message joins a stored update message with the error number and its text, both
            ' taken from Err.
            response = MsgBox(GlobalSettings.UpdateMessages(484) & StringTable.ReadString(280206) & _
                        Format(Err.Number) & StringTable.ReadString(50523) & _
                             ErrorToString(Err.Number), MsgBoxStyle.OkOnly)

            ' HasError lets other code see that the preview failed.
            HasError = True
        End Try

        ' The reader is closed after both the normal path and the error path, since this line is
        ' outside the Try block.
        Dim closed As Boolean = _reader.Close()

    End Sub

End Class
End Namespace
