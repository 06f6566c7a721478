' Runs the plot form's lifecycle: loading, closing, resizing, showing and splitter moves. On load
' it builds the plot in one of three setup modes, applies axis labels, text, styling and saved
' layout, sets up the splitters on first load only, and then starts a background redraw. On
' closing it hides the form, keeps PlotHeight across closing the shared form instance, and saves
' layout and metafile settings. It then either cancels the worker or finishes the metafile. The
' splitter handlers share SavedSplitterDistance and DefaultSplitterDistance, so the main splitter
' never opens wider than its default.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub HandleFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' IsLoading stays 1 through all setup and goes back to 0 only just before the background
        ' redraw starts.
        IsLoading = 1
        PlotInput.SPL.Formtype = FormType
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        AutoScaleCheckBox.Checked = GlobalSettings.ShowLegend
        ButtonSlot31.Visible = (GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test)
        ChartHelpers.ApplyPictureDisplayMode(GlobalSettings.ShowLegend, PlotPictureBox, 0)
        CurveFitting.AddVideoMenuItems(OptionsPanel, RunButton, HelpMenuItem)
        UpdateControlVisibility()

        ' Mode 0 builds the plot from defaults. Modes 1 and 2 read it from InString. Only modes 0
        ' and 1 call FillPlotData. Any other value skips all three branches and leaves Plot as it
        ' was.
        Select Case PlotInput.SPL.GraphicsInitType
            Case 0
                Plot.ApplyDefaults()
                KMPlotFileModule.FillPlotData(Plot, PlotInput)
                ApplyButton.Text = StringTable.ReadString(44165)
            Case 1
                CurveFitting.UniqueNameCounter += 1
                With CheckBoxSlot33
                    .Visible = True
                    .Checked = GlobalSettings.IsPrinting
                    .Text = GlobalSettings.LocalizedTextTwo
                End With
                PlotInput.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))
                ' When InString equals this string, the defaults are written into it.
                ' ReadFromString then always gets a full settings text.
                If PlotInput.InString = StringTable.ReadString(47331) Then
                    Plot.ApplyDefaults()
                    PlotInput.InString = Plot.SaveToText()
                End If
                Plot.ReadFromString(PlotInput.InString)
                KMPlotFileModule.FillPlotData(Plot, PlotInput)
                ApplyButton.Text = StringTable.ReadString(44165)
            Case 2
                With CheckBoxSlot33
                    .Visible = True
                    .Checked = False
                    .Text = GlobalSettings.LocalizedTextOne
                End With
                PlotInput.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))
                ' Same substitution as in mode 1, so mode 2 also reads a complete settings text.
                If PlotInput.InString = StringTable.ReadString(47331) Then
                    Plot.ApplyDefaults()
                    PlotInput.InString = Plot.SaveToText()
                End If
                Plot.ReadFromString(PlotInput.InString)
                Button1.Visible = False
                RightHeadingLine.Visible = False
                ApplyButton.Text = StringTable.ReadString(47361)
        End Select

        AxisHelper.ApplyAxisLabels(Plot.Axis, PlotInput.SPL.Labels)
        LoadLocalizedTexts()
        MoveControlsToTabs()
        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        ImageFactory.ApplyFormStyle(Me, True)
        InitializePlotOptions()
        Me.BackColor = GlobalSettings.DefaultBorder.BackColor
        ImageFactory.RestoreFormLayout(Me, 957, 760, 618, 760, MainSplitContainer.SplitterDistance, CStr(ImageFactory.ScaleX(404)))

        ' First-load-only setup. _isLoaded stays True afterwards, so loading the same instance
        ' again does not scale and offset the controls a second time.
        If Not _isLoaded Then
            ' This value is also the upper limit that OnSplitterMoved enforces on the main
            ' splitter.
            DefaultSplitterDistance = ImageFactory.ScaleX(605)
            SavedSplitterDistance = DefaultSplitterDistance
            MainSplitter.SplitterDistance = DefaultSplitterDistance
            SecondarySplitter.SplitterDistance = ImageFactory.ScaleX(117)
            MainSplitter.IsSplitterFixed = False
            SecondarySplitter.IsSplitterFixed = True
            MainSplitContainer.IsSplitterFixed = False
            MainSplitContainer.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            MainSplitContainer.Panel2MinSize = 0
            If GlobalSettings.CurrentUserInfo.IsHighDpi Then
                ' The shape's position and size are scaled for high DPI, and it is moved one extra
                ' pixel down.
                RectangleShapeSlot34.Location = New Point(ImageFactory.ScaleX(RectangleShapeSlot34.Left), ImageFactory.ScaleY(RectangleShapeSlot34.Top) + 1)
                RectangleShapeSlot34.Size = New Size(ImageFactory.ScaleX(RectangleShapeSlot34.Width), ImageFactory.ScaleY(RectangleShapeSlot34.Height))
                ImageFactory.OffsetControls(Me, ComboBox07.Height + 2)
            End If
        End If

        _isLoaded = True
        IsLoading = 0
        StartBackgroundRedraw()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub OnCloseButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.FormClosing
        Me.Hide()
        Application.DoEvents()

        Dim LastForm As Integer
        ' PlotHeight is captured before the shared form instance is closed and restored
        ' afterwards. Any change the close makes to it is therefore dropped before DoMeta writes
        ' it out.
        LastForm = GlobalSettings.PlotHeight
        AppHost.Forms.KMPlotFrm_Pointer.Close()

        GlobalSettings.PlotHeight = LastForm

        ImageFactory.SaveSplitterLocation(Me, CStr(MainSplitContainer.SplitterDistance))

        ImageFactory.DoMeta(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)

        _isFlagA = True

        ' With _countH at 1 the worker is cancelled. At 0 the metafile is finished instead, and
        ' only when IsEmptyName returns True.
        If _countH = 1 Then
            PlotWorker.CancelAsync()
        End If

        'Check to see if we are running a metafile
        If PathHelper.IsEmptyName(PlotInput.SPL.MetaFileName) Then
            If _countH = 0 Then
                PathHelper.FinishMetafile(PlotInput.SPL.MetaFileName)
            End If
        End If 'Running metafile

    End Sub

    Private Sub OnSplitterLayoutChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        ' On every resize the saved splitter distance is reapplied and the fixed panel is updated.
        ChartHelpers.SetSplitPanelCollapse(SavedSplitterDistance, MainSplitter)
        ChartHelpers.UpdateSplitFixedPanel(MainSplitContainer)
    End Sub

    Private Sub OnInfoButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Shown
        ' Focus moves first, then the information form opens with the current setup mode and this
        ' form.
        Call _extraTabButton.Focus()

        Call AppHost.Forms.InformationFrm.ShowInformation(PlotInput.SPL.GraphicsInitType, Me)

    End Sub

    Private Sub OnSplitterMoved(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.SplitterEventArgs) Handles MainSplitter.SplitterMoved
        ' Moves before load finishes are ignored, because _isLoaded is only set near the end of
        ' HandleFormLoad.
        If _isLoaded Then
            ' If DefaultSplitterDistance is 605 and the splitter is dragged to 700, it snaps back
            ' to 605, and 605 becomes the saved distance.
            If MainSplitter.SplitterDistance > DefaultSplitterDistance Then
                MainSplitter.SplitterDistance = DefaultSplitterDistance
            End If
            SavedSplitterDistance = MainSplitter.SplitterDistance
            ChartHelpers.SetSplitPanelCollapse(SavedSplitterDistance, MainSplitter)
        End If
    End Sub

End Class
End Namespace
