' Sets up, lays out and tears down a contour plot window. On load, the graphics init type chooses
' how the contour model is built: from defaults with random data, or by parsing the input string.
' Load then restores layout, starts the plot worker and relabels controls for the plot subtype.
' Closing hides the window, keeps the plot height across closing the report form, saves the
' splitter position, and then either cancels the worker or deletes the metafile, depending on the
' current level. Resize and splitter-moved handlers keep the main splitter at or below the maximum
' distance recorded on first load.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    Private WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

    Private _focusButton As RENLEVO1.ButtonOrange


#Region "Form Events"

    Private Sub HandleFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim RS As Boolean

        ' Marks load as in progress; it is set back to 0 just before the plot worker is started.
        _loadPhase = 1

        PlotInput.SPL.Formtype = CType(FormType, Enums._FormType)

        Cursor.Current = Cursors.WaitCursor

        Button34.Visible = GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test

        ContoursCheckBox.Checked = GlobalSettings.ShowLegend

        RS = GlobalSettings.ShowLegend

        ChartHelpers.ApplyPictureDisplayMode(RS, PreviewPictureBox, 0)

        CurveFitting.AddVideoMenuItems(ContentPanel, OrangeButton, SecondaryMenuItem)

        ' Type 0 builds from defaults with random data. Types 1 and 2 parse the input string and
        ' name a metafile, but only type 1 adds random data and keeps the orange button and
        ' heading visible. Any other value skips model setup entirely.
        Select Case PlotInput.SPL.GraphicsInitType
            Case 0
                ContourPlot.SetDefaults()
                ContourRenderer.FillRandomContourData(ContourPlot.DataLimits, PlotInput)
                OrangeButton01.Visible = True
                HeadingLineFour.Visible = True
                HelpButton.Text = StringTable.ReadString(44165)
            Case 1
                CurveFitting.UniqueNameCounter += 1
                With Check_CancelInteractive
                    .Visible = True
                    .Checked = GlobalSettings.IsPrinting
                    .Text = GlobalSettings.LocalizedTextTwo
                End With
                PlotInput.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))
                ' When the input equals this marker string, it is replaced with serialized
                ' defaults so the parse that follows reads a default model instead of the marker.
                If PlotInput.InString = StringTable.ReadString(47331) Then
                    ContourPlot.SetDefaults()
                    PlotInput.InString = ContourPlot.Serialize()
                End If
                ContourPlot.ParseFromString(PlotInput.InString)
                ContourRenderer.FillRandomContourData(ContourPlot.DataLimits, PlotInput)
                OrangeButton01.Visible = True
                HeadingLineFour.Visible = True
                HelpButton.Text = StringTable.ReadString(44165)
            Case 2
                With Check_CancelInteractive
                    .Visible = True
                    .Checked = False
                    .Text = GlobalSettings.LocalizedTextOne
                End With
                PlotInput.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))
                If PlotInput.InString = StringTable.ReadString(47331) Then
                    ContourPlot.SetDefaults()
                    PlotInput.InString = ContourPlot.Serialize()
                End If
                ContourPlot.ParseFromString(PlotInput.InString)
                OrangeButton01.Visible = False
                HeadingLineFour.Visible = False
                HelpButton.Text = StringTable.ReadString(47361)
        End Select

        'Set the axis labels from their prior values.
        AxisHelper.ApplyAxisLabels(ContourPlot.Axis, PlotInput.SPL.Labels)

        InitializeLabels()

        WireUpControls()

        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)

        ImageFactory.ApplyFormStyle(Me, True)

        InitializeContourControls()

        Me.BackColor = GlobalSettings.DefaultBorder.FormBackColor

        'Set up the splitters.
        ImageFactory.SetSplitters(Me, 957, 810, 618, 810, MainSplitContainer.SplitterDistance, CStr(ImageFactory.ScaleValue(404)))

        ' Splitter distances are set only on the first load. While _initialized is still False,
        ' OnSplitterMoved returns at once, so setting the distances here does not trigger its
        ' clamping.
        If Not _initialized Then
            ' This scaled value becomes the upper limit that OnSplitterMoved enforces on the main
            ' splitter; the saved distance starts at the same value.
            _splitterDistance = ImageFactory.ScaleValue(605)
            _savedSplitterDistance = _splitterDistance

            MainSplitter.SplitterDistance = _splitterDistance
            SecondarySplitter.SplitterDistance = ImageFactory.ScaleValue(117)

            MainSplitter.IsSplitterFixed = False
            SecondarySplitter.IsSplitterFixed = True
            MainSplitContainer.IsSplitterFixed = False
            MainSplitContainer.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            MainSplitContainer.Panel2MinSize = 0

            ' On high DPI, the rectangle's position and size are rescaled from their current
            ' values, with its top shifted down by one pixel.
            If GlobalSettings.CurrentUserInfo.IsHighDpi Then
                RectangleShape1.Location = New Point(ImageFactory.ScaleValue(RectangleShape1.Left), ImageFactory.[Get](RectangleShape1.Top) + 1)
                RectangleShape1.Size = New Size(ImageFactory.ScaleValue(RectangleShape1.Width), ImageFactory.[Get](RectangleShape1.Height))
                ImageFactory.SetFormHeight(Me, ComboBox04.Height + 2)
            End If
        End If

        _initialized = True

        _loadPhase = 0

        StartPlotWorker()

        ' The RSRegression subtype blanks the second label of each pair and hides all four combo
        ' boxes. Subtypes other than these two leave the labels as they were.
        Select Case ContourPlot.PlotSubType
            'Contour
            Case Enums._ContourSubType.Plot
                Label152.Text = StringTable.ReadString(19619)
                Label64.Text = StringTable.ReadString(19677)
                ComboBoxB.Visible = True
                ComboBoxA.Visible = True
                Label16.Text = StringTable.ReadString(19619)
                Label17.Text = StringTable.ReadString(19677)
                ComboBoxD.Visible = True
                ComboBoxC.Visible = True

            Case Enums._ContourSubType.RSRegression
                Label152.Text = StringTable.ReadString(137325)
                Label64.Text = ""
                ComboBoxB.Visible = False
                ComboBoxA.Visible = False
                Label16.Text = StringTable.ReadString(137325)
                Label17.Text = ""
                ComboBoxD.Visible = False
                ComboBoxC.Visible = False

        End Select

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub OnExitClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.FormClosing

        Dim SavedPlotHeight As Integer

        Me.Hide()

        Application.DoEvents() 'Required so hide goes into effect.

        ' The plot height is captured before the report form closes and restored afterwards, so
        ' the value written out below is the one held before the close.
        SavedPlotHeight = GlobalSettings.PlotHeight
        AppHost.Forms.ReportFrm.Close()
        GlobalSettings.PlotHeight = SavedPlotHeight

        ImageFactory.SaveSplitterSetting(Me, CStr(MainSplitContainer.SplitterDistance))

        ImageFactory.AddMessage(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)

        _boolSetting2 = True

        ' At level 1 the running render worker is cancelled. At level 0 the metafile is deleted
        ' instead, provided the name check returns nonzero.
        If _currentLevel = 1 Then RenderWorker.CancelAsync()

        'Remove the metafile, if any.
        If PathHelper.IsEmptyName(PlotInput.SPL.MetaFileName) <> 0 AndAlso _currentLevel = 0 Then
            PathHelper.DeleteFile(PlotInput.SPL.MetaFileName)
        End If

    End Sub

    Private Sub OnResizeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize

        ' Each resize reapplies the panel collapse state from the last accepted splitter distance
        ' rather than the one the resize produced.
        ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)

        ChartHelpers.UpdateSplitFixedPanel(MainSplitContainer)

    End Sub

    Private Sub OnInformationClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Shown

        ' Focus is set before the information form is shown with this form as its owner, passing
        ' the init type so it can pick what to display.
        _activeOrangeButton.Focus()

        AppHost.Forms.InformationFrm.ShowInformation(CType(PlotInput.SPL.GraphicsInitType, Enums._GraphicsInitType), Me)

    End Sub

#End Region

#Region "SplitContainer"

    Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitter.SplitterMoved

        If Not _initialized Then Exit Sub

        ' Drags beyond the first-load limit are pulled back. For example, with a limit of 605 and
        ' a drag to 700, the distance is reset to 605, and 605 is what gets saved.
        If MainSplitter.SplitterDistance > _splitterDistance Then MainSplitter.SplitterDistance = _splitterDistance

        _savedSplitterDistance = MainSplitter.SplitterDistance

        ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitter)

    End Sub

#End Region

End Class
End Namespace
