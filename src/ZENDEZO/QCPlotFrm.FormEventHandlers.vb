' Event handlers for the plot form's lifecycle. On load, the form configures the plot from
' PlotInput according to GraphicsInitType, applies fonts, colors and size, lays out the splitters
' once, and then starts the background plot worker. On closing, it saves the layout and the plot
' height, and it either cancels the worker or deletes the metafile. Resize and splitter-move
' handlers keep the outer splitter no wider than its default width. _initialized gates the
' splitter handling until the first load finishes, and _lineWidth carries the outer splitter width
' between those handlers.
Option Explicit On
Imports RENLEVO1
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' _isLoading stays at 1 through all of the setup below and is reset to 0 just before the
        ' worker starts.
        _isLoading = 1
        PlotInput.SPL.Formtype = LineVariant
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Button47.Visible = GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test
        NoUIChkBx.Checked = GlobalSettings.ShowLegend
        Dim bytes As Boolean = GlobalSettings.ShowLegend
        ChartHelpers.ApplyPictureDisplayMode(bytes, PictureBox, 0)
        CurveFitting.AddVideoMenuItems(PlotPanel, OrangeButton2, UndoMenuItem)
        UpdateActiveLineControls()
        ' Case 0 uses plot defaults only. Cases 1 and 2 generate a unique metafile name and parse
        ' the stored settings. Only case 2 skips FillPlotData, hides the legend line and hides
        ' OrangeButton50.
        Select Case PlotInput.SPL.GraphicsInitType
            Case 0
                Plot.ApplyDefaults()
                ChartPresets.FillPlotData(Plot, PlotInput)
                StartWaitLbl.Text = StringTable.ReadString(324700)
            Case 1
                CurveFitting.UniqueNameCounter += 1
                With GetCheckBox52()
                    .Visible = True
                    .Checked = GlobalSettings.IsPrinting
                    .Text = GlobalSettings.LocalizedTextTwo
                End With
                PlotInput.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))
                ' When InString equals the string from entry 47331, defaults are applied and
                ' serialized back into InString, so ParseSettings always receives a full settings
                ' string.
                If PlotInput.InString = StringTable.ReadString(47331) Then
                    Plot.ApplyDefaults()
                    PlotInput.InString = Plot.Serialize()
                End If
                Plot.ParseSettings(PlotInput.InString)
                ChartPresets.FillPlotData(Plot, PlotInput)
                StartWaitLbl.Text = StringTable.ReadString(324700)
            Case 2
                With GetCheckBox52()
                    .Visible = True
                    .Checked = False
                    .Text = GlobalSettings.LocalizedTextOne
                End With
                PlotInput.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))
                If PlotInput.InString = StringTable.ReadString(47331) Then
                    Plot.ApplyDefaults()
                    PlotInput.InString = Plot.Serialize()
                End If
                Plot.ParseSettings(PlotInput.InString)
                OrangeButton50.Visible = False
                LegendLine.Visible = False
                StartWaitLbl.Text = StringTable.ReadString(47361)
        End Select
        AxisHelper.ApplyAxisLabels(Plot.Axis, PlotInput.SPL.Labels)
        LoadLocalizedTexts()
        SetupButtonGroup()
        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        ImageFactory.ApplyFormFont(Me, True)
        BindPlotSettingsControls()
        BackColor = GlobalSettings.ColorPalette.FormColor
        ImageFactory.FormResize(Me, 957, 760, 618, 760, SplitContainer1.SplitterDistance, CStr(ImageFactory.ScaleX(404)))
        ' The splitter layout runs only on the first load, using DPI-scaled sizes, so a repeated
        ' load keeps the splitter positions already in place.
        If Not _initialized Then
            _defaultSplitterDistance = ImageFactory.ScaleX(605)
            ' _lineWidth starts at the default width, so HandleResize has a value before any
            ' splitter is moved.
            _lineWidth = _defaultSplitterDistance
            OuterSplitContainer.SplitterDistance = _defaultSplitterDistance
            InnerSplitContainer.SplitterDistance = ImageFactory.ScaleX(117)
            OuterSplitContainer.IsSplitterFixed = False
            InnerSplitContainer.IsSplitterFixed = True
            SplitContainer1.IsSplitterFixed = False
            SplitContainer1.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            SplitContainer1.Panel2MinSize = 0
            If GlobalSettings.DpiOptions.IsScaled Then
                rectangleShape1.Location = New Point(ImageFactory.ScaleX(rectangleShape1.Left), ImageFactory.ScaleY(rectangleShape1.Top) + 1)
                rectangleShape1.Size = New System.Drawing.Size(ImageFactory.ScaleX(rectangleShape1.Width), ImageFactory.ScaleY(rectangleShape1.Height))
                ImageFactory.SetControlHeight(Me, GetComboBox17().Height + 2)
            End If
        End If
        ' _initialized is set only after the splitter distances above are assigned, so
        ' HandleSplitterMoved ignores any moves those assignments trigger.
        _initialized = True
        _isLoading = 0
        ' The worker is started last, after every control and the plot settings are in place.
        RunPlotWorker()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub HandleFormClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        Me.Hide()
        Application.DoEvents()
        ' PlotHeight is captured before MainFrm.Close and restored afterward, so the value saved
        ' below is the one held before that close ran.
        Dim screenguideline As Integer = GlobalSettings.PlotHeight
        AppHost.Forms.MainFrm.Close()
        GlobalSettings.PlotHeight = screenguideline
        ImageFactory.SaveFormLayout(Me, CStr(SplitContainer1.SplitterDistance))
        ImageFactory.SaveSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
        _isLoading2 = True
        ' A _legendColumnCount of 1 cancels the running worker. The metafile is deleted only when
        ' the count is 0 and IsEmptyName returns nonzero.
        If _legendColumnCount = 1 Then PlotWorker.CancelAsync()
        If PathHelper.IsEmptyName(PlotInput.SPL.MetaFileName) <> 0 AndAlso _legendColumnCount = 0 Then PathHelper.DeleteFile(PlotInput.SPL.MetaFileName)

    End Sub
    Private Sub HandleResize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim iFrmWidth As Integer = _lineWidth
        ' The stored width is reapplied on every resize, so the outer split follows the last
        ' accepted splitter position rather than the new form width.
        ChartHelpers.SetSplitPanelCollapse(iFrmWidth, OuterSplitContainer)
        ChartHelpers.UpdateSplitFixedPanel(SplitContainer1)
    End Sub
    Private Sub HandleHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Runs on Shown, despite its name. It focuses the selected tab button, then shows
        ' information for the current init type with this form as owner.
        _selectedTabButton.Focus()
        AppHost.Forms.InformationFrm.ShowInformation(PlotInput.SPL.GraphicsInitType, Me)
    End Sub
    Private Sub HandleSplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles OuterSplitContainer.SplitterMoved
        'if opening form or splitter distance hasn't been set yet, exit
        If Not _initialized Then Exit Sub

        'reset splitter if out of bounds
        If OuterSplitContainer.SplitterDistance > _defaultSplitterDistance Then
            ' This clamps the splitter. For example, with a default of 605, dragging it to 700
            ' snaps back to 605, while dragging it to 500 keeps 500.
            OuterSplitContainer.SplitterDistance = _defaultSplitterDistance
        End If
        ' The accepted distance becomes the width that HandleResize reuses.
        _lineWidth = OuterSplitContainer.SplitterDistance
        Dim currentWidth As Integer = _lineWidth
        ChartHelpers.SetSplitPanelCollapse(currentWidth, OuterSplitContainer)
    End Sub
End Class
End Namespace
