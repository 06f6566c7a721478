' Edits a scatter plot's settings held in _scatterPlot as the user changes combo boxes, and
' handles the dialog's menu and button commands. Each combo change copies its selected index into
' a matching settings property, and most changes end by calling StartRenderWorker to redraw.
' _isLoaded blocks combo events that arrive before the form is ready. _loadingFlag set to 1 marks
' changes made by code rather than the user, so error-bar layout is not recomputed while
' PopulateFormFromSettings fills the form. Load, Refresh and OK move settings between the form,
' _scatterPlot, files and ScatterPlotIn.
Imports System.IO
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves many combo boxes by comparing the sender's Name with each control's Name,
    ''' and the first matching Case wins. The chosen index is stored as is, so item order in each
    ''' combo must match the numeric codes. An empty selection gives -1. StartRenderWorker runs
    ''' after every event that passes the _isLoaded guard, even when no Case matched.
    ''' </summary>
    Private Sub ComboSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Selection events raised while the form is still being built are ignored, so the starting
        ' combo values do not overwrite _scatterPlot and no render starts.
        If Not _isLoaded Then
            Exit Sub
        End If

        With CType(sender, System.Windows.Forms.ComboBox)
            Select Case .Name
                Case CType(Combo01, Control).Name
                    _scatterPlot.YErrBar.Direction = CType(Combo01, ComboBox).SelectedIndex
                Case CType(Combo9, Control).Name
                    _scatterPlot.XErrBar.Direction = CType(Combo9, ComboBox).SelectedIndex
                Case CType(Combo08, Control).Name
                    _scatterPlot.YErrBar.CenterType = CType(Combo08, ComboBox).SelectedIndex
                    ' ApplyErrorBarLayout takes 0 for the Y error bar and 1 for the X error bar,
                    ' and these handlers use the same pairing. It runs only when _loadingFlag is
                    ' 0, so form population does not rebuild the layout.
                    If _loadingFlag = 0 Then
                        ApplyErrorBarLayout(0)
                    End If
                Case CType(Combo09, Control).Name
                    _scatterPlot.XErrBar.CenterType = CType(Combo09, ComboBox).SelectedIndex
                    If _loadingFlag = 0 Then
                        ApplyErrorBarLayout(1)
                    End If
                Case CType(Combo10, Control).Name
                    ' One combo sets RawDataLoc on both error bars, so the Y and X values always
                    ' stay equal.
                    _scatterPlot.YErrBar.RawDataLoc = CType(Combo10, ComboBox).SelectedIndex
                    _scatterPlot.XErrBar.RawDataLoc = CType(Combo10, ComboBox).SelectedIndex
                Case CType(GetCombo06(), Control).Name
                    _scatterPlot.YErrBar.ErrorBarType = CType(GetCombo06(), ComboBox).SelectedIndex
                    ' When CenterType is 0, error bar types 3 and 4 also select median index 0 and
                    ' 1. Other types leave the median combo as it is. Raising _loadingFlag stops
                    ' the nested selection event from calling ApplyErrorBarLayout, and the old
                    ' value is restored afterward. Example: the user picks Y type 4, Combo15 moves
                    ' to 1, ErrorBarTypeMedian becomes 1, and the layout is applied once below.
                    If _scatterPlot.YErrBar.CenterType = 0 Then
                        Dim OldSetting As Object = _loadingFlag
                        _loadingFlag = 1
                        Select Case _scatterPlot.YErrBar.ErrorBarType
                            Case 3
                                CType(GetCombo15(), ComboBox).SelectedIndex = 0
                            Case 4
                                CType(GetCombo15(), ComboBox).SelectedIndex = 1
                        End Select
                        _loadingFlag = OldSetting
                    End If
                    If _loadingFlag = 0 Then
                        ApplyErrorBarLayout(0)
                    End If
                Case CType(GetCombo03(), Control).Name
                    _scatterPlot.XErrBar.ErrorBarType = CType(GetCombo03(), ComboBox).SelectedIndex
                    ' Works like the Y branch but for X, using GetCombo16 and layout index 1.
                    ' Restoring the saved flag keeps it at 1 if this runs during population.
                    If _scatterPlot.XErrBar.CenterType = 0 Then
                        Dim OldSetting As Object = _loadingFlag
                        _loadingFlag = 1
                        Select Case _scatterPlot.XErrBar.ErrorBarType
                            Case 3
                                CType(GetCombo16(), ComboBox).SelectedIndex = 0
                            Case 4
                                CType(GetCombo16(), ComboBox).SelectedIndex = 1
                        End Select
                        _loadingFlag = OldSetting
                    End If
                    If _loadingFlag = 0 Then
                        ApplyErrorBarLayout(1)
                    End If
                Case CType(GetCombo15(), Control).Name
                    _scatterPlot.YErrBar.ErrorBarTypeMedian = CType(GetCombo15(), ComboBox).SelectedIndex
                    If _loadingFlag = 0 Then
                        ApplyErrorBarLayout(0)
                    End If
                Case CType(GetCombo16(), Control).Name
                    _scatterPlot.XErrBar.ErrorBarTypeMedian = CType(GetCombo16(), ComboBox).SelectedIndex
                    If _loadingFlag = 0 Then
                        ApplyErrorBarLayout(1)
                    End If
                Case CType(Combo2, Control).Name
                    _scatterPlot.ConnFill.FillDirection = CType(Combo2, ComboBox).SelectedIndex
                Case CType(Combo4, Control).Name
                    _scatterPlot.RegFill.FillDirection = CType(Combo4, ComboBox).SelectedIndex
                Case CType(Combo1, Control).Name
                    _scatterPlot.LoessFill.FillDirection = CType(Combo1, ComboBox).SelectedIndex
                Case CType(Combo5, Control).Name
                    _scatterPlot.MedSmoothFill.FillDirection = CType(Combo5, ComboBox).SelectedIndex
                Case CType(Combo3, Control).Name
                    _scatterPlot.PolyFill.FillDirection = CType(Combo3, ComboBox).SelectedIndex
                Case CType(Combo7, Control).Name
                    _scatterPlot.Line45FillDirection = CType(Combo7, ComboBox).SelectedIndex
                Case CType(Combo6, Control).Name
                    _scatterPlot.SplineFill.FillDirection = CType(Combo6, ComboBox).SelectedIndex
                Case CType(ComboBox222, Control).Name
                    _scatterPlot.ConnLine.Option1 = CType(ComboBox222, ComboBox).SelectedIndex
                Case CType(ComboBox52, Control).Name
                    _scatterPlot.Legend.VLabColorSource = CType(ComboBox52, ComboBox).SelectedIndex
                Case CType(ComboBoxNcSlot2, Control).Name
                    _scatterPlot.Legend.VLabWidthSource = CType(ComboBoxNcSlot2, ComboBox).SelectedIndex
                    ' PanelNcSlot9 can be used only when the width source is not 0.
                    If _scatterPlot.Legend.VLabWidthSource = 0 Then
                        CType(PanelNcSlot9, Control).Enabled = False
                    Else
                        CType(PanelNcSlot9, Control).Enabled = True
                    End If
                Case CType(ComboBoxNcSlot1, Control).Name
                    _scatterPlot.Legend.SLabColorSource = CType(ComboBoxNcSlot1, ComboBox).SelectedIndex
                Case CType(ScaleComboBox, Control).Name
                    _scatterPlot.Legend.ActiveOnlyIfMultiGroups = CType(ScaleComboBox, ComboBox).SelectedIndex
                Case CType(ComboBoxControl94, Control).Name
                    ' List position plus one indexes _groupIndexes, which gives the legend group
                    ' number. For example, the second list item (index 1) reads _groupIndexes(2).
                    ' With no selection, index 0 is read.
                    Dim LGrpNo As Integer = _groupIndexes(CheckedList1.SelectedIndex + 1)
                    With _scatterPlot.Legend.TextLabels(LGrpNo)
                        .ShowSymbols = CType(ComboBoxControl94, ComboBox).SelectedIndex
                    End With
                Case CType(ComboBoxControl100, Control).Name
                    Dim LGrpNo As Integer = _groupIndexes(CheckedList1.SelectedIndex + 1)
                    With _scatterPlot.Legend.TextLabels(LGrpNo)
                        .LabelOrder = CType(ComboBoxControl100, ComboBox).SelectedIndex
                    End With
                Case CType(ComboBox1, Control).Name
                    _scatterPlot.Legend.EntryDirection = CType(ComboBox1, ComboBox).SelectedIndex
                Case CType(ComboBoxControl106, Control).Name
                    _scatterPlot.Legend.NumColumns = CType(ComboBoxControl106, ComboBox).SelectedIndex
                Case CType(ComboBox32, Control).Name
                    _scatterPlot.Legend.TLabColorSource = CType(ComboBox32, ComboBox).SelectedIndex
                Case CType(ComboBox2, Control).Name
                    _scatterPlot.Legend.TLabWidthSource = CType(ComboBox2, ComboBox).SelectedIndex
                    ' Panel62 follows TLabWidthSource in the same way: it is disabled for index 0
                    ' and enabled otherwise.
                    If _scatterPlot.Legend.TLabWidthSource = 0 Then
                        CType(Panel62, Control).Enabled = False
                    Else
                        CType(Panel62, Control).Enabled = True
                    End If
                Case CType(ComboBox1, Control).Name
                    _scatterPlot.Legend.GLabColorSource = CType(ComboBox1, ComboBox).SelectedIndex
                Case CType(ComboBoxControl48, Control).Name
                    _scatterPlot.Legend.GLabUseActualSymSize = CType(ComboBoxControl48, ComboBox).SelectedIndex
                Case CType(ComboBoxControl52, Control).Name
                    ' For input type 4 the list position is stored directly. For other types the
                    ' positions map 0→0, 1→3, 2→5, 3→1, 4→4, 5→6 and 6→2. For example, picking the
                    ' second item stores 3. Indexes outside 0–6 leave GLabSymDisplayType
                    ' unchanged.
                    Select Case ScatterPlotIn.ScatterParms.ProcDataInputType
                        Case 4
                            _scatterPlot.Legend.GLabSymDisplayType = CType(ComboBoxControl52, ComboBox).SelectedIndex
                        Case Else
                            Select Case CType(ComboBoxControl52, ComboBox).SelectedIndex
                                Case 0
                                    _scatterPlot.Legend.GLabSymDisplayType = 0
                                Case 1
                                    _scatterPlot.Legend.GLabSymDisplayType = 3
                                Case 2
                                    _scatterPlot.Legend.GLabSymDisplayType = 5
                                Case 3
                                    _scatterPlot.Legend.GLabSymDisplayType = 1
                                Case 4
                                    _scatterPlot.Legend.GLabSymDisplayType = 4
                                Case 5
                                    _scatterPlot.Legend.GLabSymDisplayType = 6
                                Case 6
                                    _scatterPlot.Legend.GLabSymDisplayType = 2
                            End Select
                    End Select
                Case CType(ComboBoxControl80, Control).Name
                    _scatterPlot.Legend.SLabUseActualSymSize = CType(ComboBoxControl80, ComboBox).SelectedIndex
                Case CType(ComboBoxControl76, Control).Name
                    _scatterPlot.Legend.SLabDisplayAsSquares = CType(ComboBoxControl76, ComboBox).SelectedIndex
                Case CType(ComboBoxControl44, Control).Name
                    _scatterPlot.Legend.VertSpacingType = CType(ComboBoxControl44, ComboBox).SelectedIndex
                Case CType(ComboBox02, Control).Name
                    ' Axes 2 and 3 share the log base and log format. Axis 2 is set first and its
                    ' value is copied to axis 3. Axes 0 and 1 are paired the same way below.
                    With _scatterPlot.Axis(2)
                        .LogBaseId = CType(ComboBox02, ComboBox).SelectedIndex
                    End With
                    _scatterPlot.Axis(3).LogBaseId = _scatterPlot.Axis(2).LogBaseId
                Case CType(ComboBox03, Control).Name
                    With _scatterPlot.Axis(2)
                        .LogFormat = CType(ComboBox03, ComboBox).SelectedIndex
                    End With
                    _scatterPlot.Axis(3).LogFormat = _scatterPlot.Axis(2).LogFormat
                Case CType(ComboBox01, Control).Name
                    ' ApplyAxisScale is passed 0 for ComboBox01 and 1 for ComboBox22. It is given
                    ' no selected index.
                    ApplyAxisScale(0)
                Case CType(ComboBox3, Control).Name
                    With _scatterPlot.Axis(0)
                        .LogBaseId = CType(ComboBox3, ComboBox).SelectedIndex
                    End With
                    _scatterPlot.Axis(1).LogBaseId = _scatterPlot.Axis(0).LogBaseId
                Case CType(ComboBox42, Control).Name
                    With _scatterPlot.Axis(0)
                        .LogFormat = CType(ComboBox42, ComboBox).SelectedIndex
                    End With
                    _scatterPlot.Axis(1).LogFormat = _scatterPlot.Axis(0).LogFormat
                Case CType(ComboBox22, Control).Name
                    ApplyAxisScale(1)
                Case CType(Combo8, Control).Name
                    _scatterPlot.DataLabelPosition = CType(Combo8, ComboBox).SelectedIndex
            End Select
            StartRenderWorker()
        End With
    End Sub

    ''' <summary>
    ''' Reapplies the plot subtype and axis labels from ScatterPlotIn.ScatterParms, refills the form
    ''' and redraws. DoEvents handles pending window messages before the wait cursor appears.
    ''' </summary>
    Private Sub RefreshPlotClick(ByVal sender As Object, ByVal e As EventArgs) Handles Menu_File_New.Click
        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        _scatterPlot.ApplyPlotSubType(ScatterPlotIn.ScatterParms.PlotSubType)
        AxisHelper.ApplyAxisLabels(_scatterPlot.Axis, ScatterPlotIn.ScatterParms.Labels)
        ApplyPlotSubTypeLabels()
        ' While the flag is 1, the combo events raised by repopulation still write to _scatterPlot
        ' but skip ApplyErrorBarLayout.
        _loadingFlag = 1
        PopulateFormFromSettings() 'populates form off saved settings
        _loadingFlag = 0
        Cursor.Current = Cursors.Default
        StartRenderWorker()
    End Sub

    ''' <summary>
    ''' Reads the whole chosen file as text, turns it back into a stream and loads it into
    ''' _scatterPlot. Then the form is refilled and the plot redrawn. The folder of the chosen file
    ''' is written to GlobalSettings.CategoryNameFormat, and the next load or save dialog opens
    ''' there.
    ''' </summary>
    Private Sub OpenDataFileClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_File_Load.Click
        'Open the selected file
        Dim Fd As OpenFileDialog = New OpenFileDialog()
        Dim Stream As StreamReader
        Dim Text As String

        With Fd
            .Filter = StringTable.ReadString(352862)
            .Title = StringTable.ReadString(352994)
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                GlobalSettings.CategoryNameFormat = PathHelper.FilePathGet(.FileName)
                ' The file is read to the end before it is closed. If ReadToEnd throws, Close is
                ' not reached.
                Stream = New StreamReader(.FileName)
                Text = Stream.ReadToEnd
                Stream.Close()

                _scatterPlot.PlotSubType = ScatterPlotIn.ScatterParms.PlotSubType    'needed in case save & loaded from different series plot window (line vs bar)
                _scatterPlot.LoadSettings(FormatTextConverter.StringToStream(Text))
                _loadingFlag = 1
                ' Finally resets the flag even if population throws. If it stayed at 1, later user
                ' edits would never apply the error-bar layout.
                Try
                    PopulateFormFromSettings()
                Finally
                    _loadingFlag = 0
                End Try
                StartRenderWorker()
            End If
        End With
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Writes the same serialized settings that OK returns, and overwrites any existing file. The
    ''' default name is a string-table prefix followed by GlobalSettings.MinimumTrialCount. That
    ''' counter rises after each confirmed save, so a count of 3 suggests name 3 and the next save
    ''' suggests 4.
    ''' </summary>
    Private Sub SaveDataFileClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File_Save.Click
#Enable Warning IDE1006 ' Naming Styles
        Dim F1 As New SaveFileDialog()
        With F1
            .Filter = StringTable.ReadString(352862)
            .Title = StringTable.ReadString(353091)
            .FileName = StringTable.ReadString(353186) & CStr(GlobalSettings.MinimumTrialCount)
            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                GlobalSettings.CategoryNameFormat = PathHelper.FilePathGet(.FileName)
                ' The counter is increased only when the dialog returns OK. Cancelled saves do not
                ' use up a number.
                GlobalSettings.MinimumTrialCount = GlobalSettings.MinimumTrialCount + 1
                Dim Stream As StreamWriter = New StreamWriter(F1.FileName, False)
                Stream.Write(FormatTextConverter.StreamToString(_scatterPlot.SerializeWithErrorBars()))
                Stream.Close()
            End If
        End With
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Puts the current settings, error bars included, into ScatterPlotIn.InString, which carries
    ''' the edited settings back out of this form. Then the form closes.
    ''' </summary>
    Private Sub OkClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
#Enable Warning IDE1006 ' Naming Styles
        _dialogAccepted = False
        ScatterPlotIn.InString = _scatterPlot.SerializeWithErrorBars()
        Me.Close()
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Closes the form without writing ScatterPlotIn.InString, so the last value stored there
    ''' remains.
    ''' </summary>
    Private Sub CancelClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
#Enable Warning IDE1006 ' Naming Styles
        _dialogAccepted = True
        Me.Close()
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Opens a help topic whose key comes from the string table. Both help handlers pass 0 as the
    ''' second argument.
    ''' </summary>
    Private Sub ShowHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Help_Plot.Click
#Enable Warning IDE1006 ' Naming Styles
        HelpLauncher.OpenHelpTopic(StringTable.ReadString(158889), 0)
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    Private Sub ShowHelpAltClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_Help_CommonComponents.Click
#Enable Warning IDE1006 ' Naming Styles
        HelpLauncher.OpenHelpTopic(StringTable.ReadString(55222), 0)
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' The CType cast throws InvalidCastException if the sender is not a SplitButton. Setting up
    ''' the button is left to PlotRenderer3.ConfigureSplitButton.
    ''' </summary>
    Private Sub SplitButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
#Enable Warning IDE1006 ' Naming Styles
        Dim SPB As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        PlotRenderer3.ConfigureSplitButton(SPB)
    End Sub

End Class
End Namespace
