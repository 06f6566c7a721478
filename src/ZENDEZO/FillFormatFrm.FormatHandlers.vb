' Handles the fill-format dialog's menu commands and control events: resetting, loading from file,
' loading factory values and saving the per-group fills, switching the format source, and editing
' one group's transparency, preset or custom fill. Most handlers write into FillGroups, first
' setting GroupIndex and then changing Group(i). For groups 0 to DefaultStartIndex they also
' redraw the matching _fillButtons entry, and they finish with RefreshView, which rebuilds the
' preview. IsBulkMode picks the solid-color path over the full fill-structure path throughout.
' Most handlers do nothing while _isInitialized is False, and the per-group button and spin-box
' handlers are attached once, on the first UpdateTimer tick.
Imports System.IO
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class FillFormatFrm
        Inherits Form

#Region "Declarations"
#End Region

#Region "Events"
        ''' <summary>
        ''' Dispatches on the clicked item's Name, so an item matching none of the four cases does
        ''' nothing. Every loop covers groups 0 to DefaultEndIndex inclusive, but only indices up to
        ''' DefaultStartIndex get a button redraw. This matches OnFormShown, which wires buttons
        ''' only for those indices.
        ''' </summary>
        Private Sub HandleFormatMenuClick(sender As Object, e As EventArgs)
            If _isInitialized Then
                Select Case CType(sender, ToolStripMenuItem).Name
                    Case Menu_ResetDefault.Name
                        ' In bulk mode only SolidColor is replaced from DefaultMargin.Colors and
                        ' the rest of each fill stays. Otherwise the whole fill becomes a clone of
                        ' the DefaultPadding entry, so the group does not hold the default's own
                        ' instance.
                        If IsBulkMode Then
                            For g As Integer = 0 To GlobalSettings.DefaultEndIndex
                                ' GroupIndex is rewritten on every pass, so after the loop it is
                                ' left at DefaultEndIndex. For example, with DefaultEndIndex 5 it
                                ' ends at 5.
                                FillGroups.GroupIndex = g
                                FillGroups.Group(g).Fill.SolidColor = GlobalSettings.DefaultMargin.Colors(g)
                                If g <= GlobalSettings.DefaultStartIndex Then
                                    PlotRenderer3.RenderColorButton(0, _fillButtons(g), FillGroups.Group(g).Fill.SolidColor)
                                End If
                            Next
                        Else
                            For i As Integer = 0 To GlobalSettings.DefaultEndIndex
                                FillGroups.GroupIndex = i
                                FillGroups.Group(i).Fill = CType(GlobalSettings.DefaultPadding.Fills(i).Clone(), LegendStructures.FillStructure)
                                If i <= GlobalSettings.DefaultStartIndex Then
                                    PlotRenderer3.UpdateSplitButtonImage(1, 0, _fillButtons(i), FillGroups.Group(i).Fill)
                                End If
                            Next
                        End If
                        RefreshView()

                    ' The dialog starts in the folder stored in GlobalSettings.CategoryNameFormat,
                    ' and the chosen file's directory is written back there. If the dialog is
                    ' cancelled, nothing changes, not even the stored folder.
                    Case Menu_LoadFillsFile.Name
                        Dim openDialog As New OpenFileDialog
                        With openDialog
                            If IsBulkMode Then
                                .Filter = StringTable.ReadString(179659)
                                .Title = StringTable.ReadString(179734)
                            Else
                                .Filter = StringTable.ReadString(179777)
                                .Title = StringTable.ReadString(179836)
                            End If
                            .InitialDirectory = GlobalSettings.CategoryNameFormat
                            If .ShowDialog() = DialogResult.OK Then
                                GlobalSettings.CategoryNameFormat = PathHelper.GetDirectory(.FileName)
                                ' The file text goes through FormatTextConverter.Decode before
                                ' Parse, the inverse of the Encode step in the save case. The loop
                                ' then reads Fills(0) to Fills(DefaultEndIndex), so the file must
                                ' supply at least that many fills.
                                Using reader As New StreamReader(.FileName)
                                    Dim fileText As String
                                    Dim fileList As LegendStructures.FillList
                                    fileText = reader.ReadToEnd()
                                    fileList.Parse(FormatTextConverter.Decode(fileText))
                                    For r As Integer = 0 To GlobalSettings.DefaultEndIndex
                                        FillGroups.GroupIndex = r
                                        FillGroups.Group(r).Fill = CType(fileList.Fills(r).Clone(), LegendStructures.FillStructure)
                                        If r <= GlobalSettings.DefaultStartIndex Then
                                            If IsBulkMode Then
                                                PlotRenderer3.RenderColorButton(0, _fillButtons(r), FillGroups.Group(r).Fill.SolidColor)
                                            Else
                                                PlotRenderer3.UpdateSplitButtonImage(1, 0, _fillButtons(r), FillGroups.Group(r).Fill)
                                            End If
                                        End If
                                    Next
                                    RefreshView()
                                End Using
                            End If
                        End With

                    ' Reset fills factoryList with its built-in values. Unlike the reset-default
                    ' case, both modes here take the whole fill structure, and only the button
                    ' redraw differs by mode.
                    Case Menu_LoadFactory.Name
                        Dim factoryList As LegendStructures.FillList
                        factoryList.Reset()
                        For y As Integer = 0 To GlobalSettings.DefaultEndIndex
                            FillGroups.GroupIndex = y
                            FillGroups.Group(y).Fill = CType(factoryList.Fills(y).Clone(), LegendStructures.FillStructure)
                            If y <= GlobalSettings.DefaultStartIndex Then
                                If IsBulkMode Then
                                    PlotRenderer3.RenderColorButton(0, _fillButtons(y), FillGroups.Group(y).Fill.SolidColor)
                                Else
                                    PlotRenderer3.UpdateSplitButtonImage(1, 0, _fillButtons(y), FillGroups.Group(y).Fill)
                                End If
                            End If
                        Next
                        RefreshView()

                    ' The suggested file name is a string-table prefix plus MinimumTrialCount. The
                    ' count is raised only after the user confirms, so with a count of 3 the name
                    ' ends in "3", and the next save suggests "4". A cancelled save leaves the
                    ' count as it was.
                    Case Menu_SaveAsFile.Name
                        Dim saveDialog As New SaveFileDialog
                        With saveDialog
                            If IsBulkMode Then
                                .Filter = StringTable.ReadString(179659)
                                .Title = StringTable.ReadString(179867)
                                .FileName = StringTable.ReadString(179910) & CStr(GlobalSettings.MinimumTrialCount)
                            Else
                                .Filter = StringTable.ReadString(179777)
                                .Title = StringTable.ReadString(179929)
                                .FileName = StringTable.ReadString(8818) & CStr(GlobalSettings.MinimumTrialCount)
                            End If
                            .InitialDirectory = GlobalSettings.CategoryNameFormat
                            If .ShowDialog() = DialogResult.OK Then
                                GlobalSettings.CategoryNameFormat = PathHelper.GetDirectory(.FileName)
                                GlobalSettings.MinimumTrialCount += 1
                                ' Append is False, so an existing file is overwritten, not
                                ' extended.
                                Using writer As New StreamWriter(saveDialog.FileName, False)
                                    Dim saveList As LegendStructures.FillList
                                    ' Starting from a clone of DefaultPadding keeps every non-fill
                                    ' field at its default value. Entries 0 to saveList.LastIndex
                                    ' are then replaced by clones of the current group fills, so
                                    ' FillGroups must hold at least LastIndex + 1 groups.
                                    saveList = CType(GlobalSettings.DefaultPadding.Clone(), LegendStructures.FillList)
                                    For ca As Integer = 0 To saveList.LastIndex
                                        saveList.Fills(ca) = CType(FillGroups.Group(ca).Fill.Clone(), LegendStructures.FillStructure)
                                    Next
                                    writer.Write(FormatTextConverter.Encode(saveList.Serialize()))
                                End Using
                            End If
                        End With
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Only the radio button that is now checked acts, so an event from a button being
        ''' unchecked does nothing. All three panels are hidden first and then one is shown, which
        ''' keeps exactly one panel visible and FormatSource in step with it.
        ''' </summary>
        Private Sub OnFormatSourceChecked(sender As Object, e As EventArgs)
            If _isInitialized Then
                If CType(sender, RadioButton).Checked Then
                    Panel_SingleStyleWGroupFills.Visible = False
                    PanelToolbar.Visible = False
                    PanelContent.Visible = False
                    Select Case CType(sender, RadioButton).Name
                        Case Radio_SingleFill.Name
                            PanelToolbar.Visible = True
                            FillGroups.FormatSource = Enums._ObjectFormatSource.SingleBase
                        Case Radio_MultipleFills.Name
                            PanelContent.Visible = True
                            FillGroups.FormatSource = Enums._ObjectFormatSource.Multiple
                        Case Radio_SingleStyleWGroupFills.Name
                            Panel_SingleStyleWGroupFills.Visible = True
                            FillGroups.FormatSource = Enums._ObjectFormatSource.Group
                    End Select
                    RefreshView()
                End If
            End If
        End Sub

        ''' <summary>
        ''' SplitTrailingInteger writes the number at the end of the spin box's name straight into
        ''' FillGroups.GroupIndex. A name ending in "3" therefore sets group 3's Transparency from
        ''' _spinBoxes(3). The value is read from the array, not from sender, so the name's suffix
        ''' must equal the box's array position.
        ''' </summary>
        Private Sub OnTransparencyChanged(sender As Object, e As EventArgs)
            If _isInitialized Then
                Dim prefix As String = ""
                Dim spinBox As RenlevoControls.SpinBoxNC = CType(sender, RenlevoControls.SpinBoxNC)
                SeriesModule.SplitTrailingInteger(spinBox.Name, prefix, FillGroups.GroupIndex)
                FillGroups.Group(FillGroups.GroupIndex).Transparency = Convert.ToInt32(_spinBoxes(FillGroups.GroupIndex).Value)
                RefreshView()
            End If
        End Sub

        ''' <summary>
        ''' There is no _isInitialized check here, so this runs even while the defaults dialog is
        ''' open. The drop-down's SelectedIndex is shifted by one, so the first entry (index 0) is
        ''' passed as 1. In normal mode LoadFillPreset writes the preset into the group's fill, and
        ''' the button image is then redrawn from that fill.
        ''' </summary>
        Private Sub OnGroupButtonClicked(sender As Object, e As EventArgs)
            Dim prefix As String
            Dim clickedButton As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
            prefix = ""
            SeriesModule.SplitTrailingInteger(clickedButton.Name, prefix, FillGroups.GroupIndex)
            If IsBulkMode Then
                PlotRenderer3.RenderColorButton(clickedButton.SelectedIndex + 1, clickedButton, FillGroups.Group(FillGroups.GroupIndex).Fill.SolidColor)
            Else
                PlotRenderer3.LoadFillPreset(clickedButton.SelectedIndex + 1, FillGroups.Group(FillGroups.GroupIndex).Fill)
                PlotRenderer3.UpdateSplitButtonImage(1, 0, clickedButton, FillGroups.Group(FillGroups.GroupIndex).Fill)
            End If
            RefreshView()
        End Sub

        ''' <summary>
        ''' Bulk mode edits only SolidColor in a color editor. Otherwise the dialog caption depends
        ''' on position: one text for group 0, another for the last group (DefaultEndIndex), and for
        ''' groups in between the index is embedded between two texts. For example, group 2 gives
        ''' _sourcePath, a text, "2", then a closing text.
        ''' </summary>
        Private Sub OnGroupCustomButtonClicked(sender As Object, e As EventArgs)
            Dim clickedButton As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
            Dim prefix As String = ""
            Dim caption As String = ""
            SeriesModule.SplitTrailingInteger(clickedButton.Name, prefix, FillGroups.GroupIndex)
            If IsBulkMode Then
                PlotRenderer3.EditColor(clickedButton, FillGroups.Group(FillGroups.GroupIndex).Fill.SolidColor, CInt(_currentFormType))
            Else
                If FillGroups.GroupIndex = 0 Then
                    caption = _sourcePath & StringTable.ReadString(179960)
                ElseIf FillGroups.GroupIndex = GlobalSettings.DefaultEndIndex Then
                    caption = _sourcePath & StringTable.ReadString(179973)
                Else
                    caption = _sourcePath & StringTable.ReadString(179990) & CStr(FillGroups.GroupIndex) & StringTable.ReadString(37224)
                End If
                AxisHelper.ShowFillColorDialog(caption, clickedButton, FillGroups.Group(FillGroups.GroupIndex).Fill, CInt(_currentFormType))
            End If
            RefreshView()
        End Sub

        ''' <summary>
        ''' Fills the split button's drop-down when it is about to open: a color setup in bulk mode,
        ''' preset fill images otherwise.
        ''' </summary>
        Private Sub OnGroupWindowReady(sender As Object, e As EventArgs)
            If IsBulkMode Then
                PlotRenderer3.ConfigureSplitButton(CType(sender, RenlevoControls.SplitButton))
            Else
                PlotRenderer3.PopulateSplitButtonImages(CType(sender, RenlevoControls.SplitButton))
            End If
        End Sub

        Private Sub OnCancelClick(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
            ' As FillDefaultFrm's FillEnabled: True (the start value) keeps the caller's fills, and
            ' only OK's False hands the edited FillGroups back (AxisHelper.ShowFillDialog).
            IsAccepted = True
            Close()
        End Sub

        Private Sub OnOkClick(sender As Object, e As EventArgs) Handles Btn_OK.Click
            IsAccepted = False
            Close()
        End Sub

        ''' <summary>
        ''' _isInitialized is cleared while the defaults dialog pushes values into _fillButtons,
        ''' _spinBoxes and FillGroups. This way the guarded handlers (transparency, format source,
        ''' menu) ignore the changes it causes, and the view is rebuilt once afterwards.
        ''' </summary>
        Private Sub OnFormatLoad(sender As Object, e As EventArgs) Handles Btn_ChangeAll.Click
            Dim title As String = StringTable.ReadString(180007)
            _isInitialized = False
            AxisHelper.ShowFillDefaultsDialog(title, _fillButtons, _spinBoxes, FillGroups, _outputPath, _editedFillGroups, _isSaved, CInt(_currentFormType), IsBulkMode)
            _isInitialized = True
            RefreshView()
        End Sub

        ''' <summary>
        ''' Reapplies the stored splitter position after a resize, so the collapse state follows
        ''' _selectedStyleIndex rather than the new size.
        ''' </summary>
        Private Sub OnSplitContainerResize(sender As Object, e As EventArgs) Handles Me.Resize
            ChartHelpers.SetSplitPanelCollapse(_selectedStyleIndex, MainSplitter)
        End Sub

        ''' <summary>
        ''' _selectedPageIndex caps the splitter distance. For example, with a cap of 200, dragging
        ''' to 250 sets it back to 200, and 200 is stored in _selectedStyleIndex.
        ''' </summary>
        Private Sub OnSplitterMoved(sender As Object, e As SplitterEventArgs) Handles MainSplitter.SplitterMoved
            If _isInitialized Then
                If MainSplitter.SplitterDistance > _selectedPageIndex Then
                    MainSplitter.SplitterDistance = _selectedPageIndex
                End If
                _selectedStyleIndex = MainSplitter.SplitterDistance
                ChartHelpers.SetSplitPanelCollapse(_selectedStyleIndex, MainSplitter)
            End If
        End Sub

        ''' <summary>
        ''' The timer is switched off first, so this runs once each time UpdateTimer is enabled.
        ''' _isLoaded makes sure the AddHandler calls happen only on the first run; a second run
        ''' would attach duplicates and fire each handler twice per event. Spin boxes are wired for
        ''' all groups through DefaultEndIndex, buttons only through DefaultStartIndex.
        ''' </summary>
        Private Sub OnFormShown(sender As Object, e As EventArgs) Handles UpdateTimer.Tick
            UpdateTimer.Enabled = False
            If Not _isLoaded Then
                For g As Integer = 0 To GlobalSettings.DefaultEndIndex
                    If g <= GlobalSettings.DefaultStartIndex Then
                        AddHandler _fillButtons(g).ButtonClicked, AddressOf OnGroupButtonClicked
                        AddHandler _fillButtons(g).CustomButtonClicked, AddressOf OnGroupCustomButtonClicked
                        AddHandler _fillButtons(g).GetWindowReady, AddressOf OnGroupWindowReady
                    End If
                    AddHandler _spinBoxes(g).ValueChanged, AddressOf OnTransparencyChanged
                Next
            End If
            _isLoaded = True
            RefreshView()
        End Sub
#End Region

        ''' <summary>
        ''' Every change ends here: the preview is rebuilt from the current FillGroups, and
        ''' _selectedGroupIndex is reset to 0 each time.
        ''' </summary>
        Private Sub RefreshView()
            PlotFormFactory.CreatePlotForm(_isInitialized, _formType, FillGroups)
            _selectedGroupIndex = 0
        End Sub

        ''' <summary>
        ''' Restores the group at the current FillGroups.GroupIndex. Bulk mode rebuilds only
        ''' SolidColor from _selectedFillIndex as an ARGB integer. Otherwise the whole group entry,
        ''' not just its Fill, is replaced by a clone of _fillFormat.
        ''' </summary>
        Public Sub GhostReset()
            If IsBulkMode Then
                FillGroups.Group(FillGroups.GroupIndex).Fill.SolidColor = Color.FromArgb(_selectedFillIndex)
            Else
                FillGroups.Group(FillGroups.GroupIndex) = CType(_fillFormat.Clone(), LegendStructures.FillFormatStructure)
            End If
            RefreshView()
        End Sub
    End Class
End Namespace
