' Sets up the line-format dialog when it loads and runs its file-menu commands. On load it shows
' or hides panels and radios according to the edit-only and simple-mode flags. It shows the panel
' that matches LineGroups.FormatSource, starts the refresh timer and copies the end-addition
' values into the spinners. On the first load only, it wires the menu, radio and spinner handlers.
' OnToolbarButtonClick dispatches on the clicked menu item to reset, load or save either whole
' line structures or only their fills, then redraws the previews and refreshes the view. The
' shared _isLoaded flag keeps the handlers from acting before loading has finished and keeps the
' handlers from being added twice.
Imports System.IO
Imports Reporting
Imports Reporting.LegendStructures
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class LineFormatFrm1
    Inherits Form

    Private Sub InitializeFormState(d As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = BaseTitle
        ' When no end additions are active, the row is hidden and both its container and the form
        ' shrink by its height so no gap is left; the Else branch restores no height.
        If (LineAddEnds.Active = 0) Then
            PanelNC11.Visible = False
            PanelMultipleLineFormat.Height -= PanelNC11.Height
            Me.Height -= PanelNC11.Height
        Else
            PanelNC11.Visible = True
        End If
        ' All three format panels are hidden first so that only the one chosen below becomes
        ' visible.
        PanelSingleStyleWGroupFills.Visible = False
        PanelSingleLineFormat.Visible = False
        PanelMultipleLineFormat.Visible = False
        ' Without edit-only permission a Group source falls back to SingleBase and the group-fills
        ' radio is hidden. The other two radios then move up into the freed slots: multiple takes
        ' single's position, and single takes the group-fills position.
        If Not AllowEditOnly Then
            If LineGroups.FormatSource = Enums._ObjectFormatSource.Group Then LineGroups.FormatSource = Enums._ObjectFormatSource.SingleBase
            RadioSingleStyleWGroupFills.Visible = False
            RadioMultipleLines.Top = RadioSingleLine.Top
            RadioSingleLine.Top = RadioSingleStyleWGroupFills.Top
        End If
        ' On the first load, setting Checked here happens before the CheckedChanged handlers are
        ' attached further down. In simple mode the single-line panel is used whatever
        ' FormatSource holds.
        If Not IsSimpleMode Then
            Select Case LineGroups.FormatSource
                Case Enums._ObjectFormatSource.Group
                    PanelSingleStyleWGroupFills.Visible = True
                    RadioSingleStyleWGroupFills.Checked = True
                Case Enums._ObjectFormatSource.SingleBase
                    PanelSingleLineFormat.Visible = True
                    RadioSingleLine.Checked = True
                Case Enums._ObjectFormatSource.Multiple
                    PanelMultipleLineFormat.Visible = True
                    RadioMultipleLines.Checked = True
            End Select
        Else
            PanelSingleLineFormat.Visible = True
            RadioSingleLine.Checked = True
        End If
        RadioSingleStyleWGroupFills.Text = StringTable.ReadString(240619) & ButtonSuffix
        RefreshTimer.Interval = 10
        RefreshTimer.Enabled = True
        ' The stored additions are converted with CDec before being given to the spinners.
        SpinAddStart.Value = CDec(LineAddEnds.AddToStart)
        SpinAddEnd.Value = CDec(LineAddEnds.AddToEnd)
        ' Simple mode hides the defaults button, the file menu and a panel, relabels the heading
        ' and narrows the form using DPI-scaled sizes.
        If IsSimpleMode Then
            ButtonCopyToDefaults.Visible = False
            MenuFile.Visible = False
            PanelNC12.Visible = False
            HeadingUnderlineControl.LabelText = StringTable.ReadString(240690)
            SplitContainer1.SplitterDistance = ImageFactory.ScaleToDpi(350)
            Me.Width = ImageFactory.ScaleToDpi(550)
        End If
        ' Handlers are attached only while _isLoaded is still False, so a repeated Load does not
        ' wire them twice and make each click run twice.
        If Not _isLoaded Then
            AddHandler MenuResetLinesDefaults.Click, AddressOf OnToolbarButtonClick
            AddHandler MenuLoadLines.Click, AddressOf OnToolbarButtonClick
            AddHandler MenuSaveLines.Click, AddressOf OnToolbarButtonClick
            AddHandler MenuLoadFills.Click, AddressOf OnToolbarButtonClick
            AddHandler MenuLoadFactory.Click, AddressOf OnToolbarButtonClick
            AddHandler MenuSaveFills.Click, AddressOf OnToolbarButtonClick

            AddHandler RadioSingleLine.CheckedChanged, AddressOf OnFormatSourceChanged
            AddHandler RadioMultipleLines.CheckedChanged, AddressOf OnFormatSourceChanged
            AddHandler RadioSingleStyleWGroupFills.CheckedChanged, AddressOf OnFormatSourceChanged

            AddHandler SpinAddStart.ValueChanged, AddressOf OnAddValueChanged
            AddHandler SpinAddEnd.ValueChanged, AddressOf OnAddValueChanged
            StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)

            ' The designer splitter distance is passed through ScaleToDpi and kept as both the
            ' initial and the saved value. In simple mode, the value scaled here is the one set a
            ' few lines above.
            InitialSplitterDistance = ImageFactory.ScaleToDpi(SplitContainer1.SplitterDistance)
            SavedSplitterDistance = InitialSplitterDistance
            SplitContainer1.SplitterDistance = InitialSplitterDistance
            SplitContainer1.IsSplitterFixed = False
        End If
        ' This runs on every load, before _isLoaded is set to True.
        CreateSplitButtons()
        _isLoaded = True
    End Sub

    Private Sub OnToolbarButtonClick(d As Object, e As EventArgs)
        ' Clicks that arrive before the first load has completed are ignored.
        If Not _isLoaded Then Exit Sub
        Dim fFile As OpenFileDialog
        Dim fStream As StreamReader
        Dim fStr As String
        Dim fSP As Alignment
        Dim fg As Integer
        Dim fFileS As SaveFileDialog
        Dim fWriter As StreamWriter
        Dim fP1 As Alignment
        Dim fg1 As Integer
        Dim fFactory As Alignment

        ' The sender must be a ToolStripMenuItem, or DirectCast throws. Its Name is compared with
        ' each menu item's Name to pick the command.
        Select Case DirectCast(d, ToolStripMenuItem).Name
            Case MenuResetLinesDefaults.Name
                ' Every group from 0 to DefaultEndIndex is replaced, but previews are redrawn only
                ' up to DefaultStartIndex. For example, with 3 and 7, groups 0–7 change and
                ' buttons 0–3 are redrawn. Grp is set to the index before each assignment.
                For fg = 0 To GlobalSettings.DefaultEndIndex
                    LineGroups.Grp = fg
                    If UseAlternateMode Then
                        LineGroups.Group(fg) = CType(GlobalSettings.FooterAlignment.Children(fg).Clone, LineStructure)
                    Else
                        LineGroups.Group(fg) = CType(GlobalSettings.TitleAlignment.Children(fg).Clone, LineStructure)
                    End If
                    If fg <= GlobalSettings.DefaultStartIndex Then AxisHelper.DrawLinePreview(LineGroups, SplitButtons(fg))
                Next
                RefreshView()
            Case MenuLoadLines.Name
                fFile = New OpenFileDialog
                With fFile
                    If UseAlternateMode Then
                        .Filter = StringTable.ReadString(240713)
                        .Title = StringTable.ReadString(240780)
                    Else
                        .Filter = StringTable.ReadString(240837)
                        .Title = StringTable.ReadString(240896)
                    End If
                    ' The dialog opens in the folder stored in CategoryNameFormat. After OK, the
                    ' directory part of the chosen file is written back so the next dialog opens
                    ' there.
                    .InitialDirectory = GlobalSettings.CategoryNameFormat
                    If .ShowDialog = DialogResult.OK Then
                        GlobalSettings.CategoryNameFormat = PathHelper.GetDirectory(.FileName)
                        ' The file text is decoded by FormatTextConverter before parsing. Using
                        ' closes the reader even if parsing throws, and nothing here catches that
                        ' exception.
                        fStream = New StreamReader(.FileName)
                        Using fStream
                            fStr = fStream.ReadToEnd()
                            fSP.Parse(FormatTextConverter.Decode(fStr))
                            For fg = 0 To GlobalSettings.DefaultEndIndex
                                LineGroups.Grp = fg
                                LineGroups.Group(fg) = CType(fSP.Children(fg).Clone, LineStructure)
                                If fg <= GlobalSettings.DefaultStartIndex Then AxisHelper.DrawLinePreview(LineGroups, SplitButtons(fg))
                            Next
                        End Using
                        RefreshView()
                    End If
                End With
            Case MenuSaveLines.Name
                fFileS = New SaveFileDialog
                With fFileS
                    If UseAlternateMode Then
                        .Filter = StringTable.ReadString(240713)
                        .Title = StringTable.ReadString(240927)
                        ' The suggested name is a base string followed by MinimumTrialCount. The
                        ' counter is raised only when the user confirms, so the next suggestion
                        ' differs by one.
                        .FileName = StringTable.ReadString(240984) & CStr(GlobalSettings.MinimumTrialCount)
                    Else
                        .Filter = StringTable.ReadString(240837)
                        .Title = StringTable.ReadString(240997)
                        .FileName = StringTable.ReadString(10077) & CStr(GlobalSettings.MinimumTrialCount)
                    End If
                    .InitialDirectory = GlobalSettings.CategoryNameFormat
                    If .ShowDialog = DialogResult.OK Then
                        GlobalSettings.CategoryNameFormat = PathHelper.GetDirectory(.FileName)
                        GlobalSettings.MinimumTrialCount += 1
                        ' Passing False for append makes the writer overwrite any existing file.
                        fWriter = New StreamWriter(fFileS.FileName, False)
                        Using fWriter
                            ' A copy of the global footer or title alignment serves as the
                            ' template. Its children 0 to Count10 inclusive are replaced by the
                            ' current groups before it is serialized, encoded and written.
                            If UseAlternateMode Then fP1 = CType(GlobalSettings.FooterAlignment.Clone, Alignment) Else fP1 = CType(GlobalSettings.TitleAlignment.Clone, Alignment)
                            For fg1 = 0 To fP1.Count10
                                fP1.Children(fg1) = CType(LineGroups.Group(fg1).Clone, LineStructure)
                            Next
                            fWriter.Write(FormatTextConverter.Encode(fP1.Serialize()))

                        End Using
                    End If
                End With
            Case MenuLoadFills.Name
                Dim fRow As Integer
                Dim fFills As FillList
                fFile = New OpenFileDialog
                With fFile
                    If UseAlternateMode Then
                        .Filter = StringTable.ReadString(179659)
                        .Title = StringTable.ReadString(179734)
                    Else
                        .Filter = StringTable.ReadString(179777)
                        .Title = StringTable.ReadString(179836)
                    End If
                    .InitialDirectory = GlobalSettings.CategoryNameFormat
                    If .ShowDialog = DialogResult.OK Then
                        GlobalSettings.CategoryNameFormat = PathHelper.GetDirectory(.FileName)
                        fStream = New StreamReader(.FileName)
                        Using fStream
                            fStr = fStream.ReadToEnd()
                            ' Only the Fill of each group is replaced, so other line properties
                            ' stay as they were. Here RefreshView runs inside the Using block,
                            ' while the stream is still open.
                            fFills.Parse(FormatTextConverter.Decode(fStr))
                            For fRow = 0 To GlobalSettings.DefaultEndIndex
                                LineGroups.Grp = fRow
                                LineGroups.Group(fRow).Fill = CType(fFills.Fills(fRow).Clone, FillStructure)
                                If fRow <= GlobalSettings.DefaultStartIndex Then AxisHelper.DrawLinePreview(LineGroups, SplitButtons(fRow))
                            Next
                            RefreshView()
                        End Using
                    End If
                End With
            Case MenuLoadFactory.Name
                ' The local fFactory is filled by ResetLines or ResetLinesFilled, depending on
                ' UseAlternateMode. Its children then go through the same copy-and-preview loop as
                ' the reset command.
                If UseAlternateMode Then fFactory.ResetLines() Else fFactory.ResetLinesFilled()
                For fg = 0 To GlobalSettings.DefaultEndIndex
                    LineGroups.Grp = fg
                    LineGroups.Group(fg) = CType(fFactory.Children(fg).Clone, LineStructure)
                    If fg <= GlobalSettings.DefaultStartIndex Then AxisHelper.DrawLinePreview(LineGroups, SplitButtons(fg))
                Next
                RefreshView()
            Case MenuSaveFills.Name
                fFileS = New SaveFileDialog
                With fFileS
                    If UseAlternateMode Then
                        .Filter = StringTable.ReadString(179659)
                        .Title = StringTable.ReadString(179867)
                        .FileName = StringTable.ReadString(179910) & CStr(GlobalSettings.MinimumTrialCount)
                    Else
                        .Filter = StringTable.ReadString(179777)
                        .Title = StringTable.ReadString(179929)
                        .FileName = StringTable.ReadString(8818) & CStr(GlobalSettings.MinimumTrialCount)
                    End If
                    .InitialDirectory = GlobalSettings.CategoryNameFormat
                    If .ShowDialog = DialogResult.OK Then
                        GlobalSettings.CategoryNameFormat = PathHelper.GetDirectory(.FileName)
                        GlobalSettings.MinimumTrialCount += 1
                        fWriter = New StreamWriter(fFileS.FileName, False)
                        Using fWriter
                            Dim fPC As FillList
                            ' A copy of DefaultPadding is the template. Fills 0 to LastIndex
                            ' inclusive are taken from the current groups, so the loop reads as
                            ' many groups as the template has fills.
                            fPC = CType(GlobalSettings.DefaultPadding.Clone, FillList)
                            For fg1 = 0 To fPC.LastIndex
                                fPC.Fills(fg1) = CType(LineGroups.Group(fg1).Fill.Clone, FillStructure)
                            Next
                            fWriter.Write(FormatTextConverter.Encode(fPC.Serialize()))

                        End Using
                    End If
                End With
        End Select
    End Sub
End Class
End Namespace
