' These are the chart form's lifecycle handlers. Load picks a setup branch from
' BoxPlot.SPL.GraphicsInitType, restores chart state from BoxPlot.InString, then lays out and
' styles the form. Closing saves window and plot sizes and cancels or cleans up rendering. Resize
' and splitter moves keep the chart split panel at or below the distance fixed on first load. The
' handlers share _isLoading, _isLoaded, _splitterDistance, _savedSplitterDistance and _valueD, and
' the split handlers only act once Load has set _isLoaded.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits Form

    Friend WithEvents TopUnderline As RenlevoControls.HeadingUnderline
    Friend WithEvents LegendCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents ChartPanel2 As RenlevoControls.PanelNC
    Friend WithEvents GridPanel As RenlevoControls.PanelNC
    Friend WithEvents AxisLabel As RenlevoControls.LabelNC
    Friend WithEvents BarRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents LineRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents PieRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents OptionsPanel2 As RenlevoControls.PanelNC
    Friend WithEvents SaveButton2 As RenlevoControls.ButtonNC
    Friend WithEvents ExportMenuItem As ToolStripMenuItem
    Friend WithEvents ShowLegendCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents LegendPanel2 As RenlevoControls.PanelNC
    Friend WithEvents SortCheckBox As RenlevoControls.CheckBoxNC
    Friend WithEvents SubHeadingUnderline As RenlevoControls.HeadingUnderline
    Private WithEvents DividerShape As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Private WithEvents ShapeContainer As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents OutlineCheckBox As RenlevoControls.CheckBoxNC

    Private Sub HandleLoad(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Raised for the whole of Load and cleared just before the first redraw.
        _isLoading = 1
        BoxPlot.SPL.Formtype = FormType

        SaveButton2.Visible = GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test
        ' Shows the wait cursor for the rest of Load; the cursor is reset to the default at the
        ' end.
        RangeSolver.ShowWaitCursor()

        ShowLegendCheckBox2.Checked = GlobalSettings.ShowLegend
        ChartHelpers.ApplyPictureDisplayMode(GlobalSettings.ShowLegend, LogoPictureBox, 0)

        CurveFitting.AddVideoMenuItems(MainPanel2, OrangeButton, FourthMenuItem)
        ApplyFormType()

        ' Case 0 always starts from defaults. Cases 1 and 2 load from the serialized
        ' BoxPlot.InString, except when it equals a fixed table string, where defaults are
        ' serialized into it first. Case 2 skips FillBoxPlotData and hides two extra controls.
        Select Case BoxPlot.SPL.GraphicsInitType
            Case 0
                Chart.ResetToDefaults(FormType)
                BarChartRenderer.FillBoxPlotData(Chart.AxisLimits, BoxPlot, Chart.PlotType)
                SaveButton.Text = StringTable.ReadString(44165)
            Case 1
                ' The counter is bumped before GenerateUniqueName, so each case-1 load asks for a
                ' name with a fresh counter value.
                CurveFitting.UniqueNameCounter = CurveFitting.UniqueNameCounter + 1
                With ShowLegendCheckBox
                    .Visible = True
                    .Checked = GlobalSettings.IsPrinting
                    .Text = GlobalSettings.LocalizedTextTwo
                End With
                BoxPlot.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47322))
                If BoxPlot.InString = StringTable.ReadString(47331) Then
                    Chart.ResetToDefaults(FormType)
                    BoxPlot.InString = Chart.Serialize()
                End If
                Chart.LoadFromParts(CInt(FormType), BoxPlot.InString)
                BarChartRenderer.FillBoxPlotData(Chart.AxisLimits, BoxPlot, Chart.PlotType)
                SaveButton.Text = StringTable.ReadString(44165)
            Case 2
                With ShowLegendCheckBox
                    .Visible = True
                    .Checked = False
                    .Text = GlobalSettings.LocalizedTextOne
                End With
                BoxPlot.SPL.MetaFileName = CurveFitting.GenerateUniqueName(StringTable.ReadString(47352))
                If BoxPlot.InString = StringTable.ReadString(47331) Then
                    Chart.ResetToDefaults(FormType)
                    BoxPlot.InString = Chart.Serialize()
                End If
                Chart.LoadFromParts(CInt(FormType), BoxPlot.InString)
                OrangeSlot2.Visible = False
                ThirdHeadingLine.Visible = False
                SaveButton.Text = StringTable.ReadString(47361)
        End Select
        AxisHelper.ApplyAxisLabels(Chart.Axis, BoxPlot.SPL.Labels)      'Make sure all the Labels have been setup !!!

        InitializeButtonTexts()
        ReparentTabControls()

        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        ImageFactory.ApplyFormStyle(Me, True)
        BindControls()

        Me.BackColor = GlobalSettings.ColorPalette.FormBackground
        ' Uses MainSplitter's current distance, so the stored window size reflects the splitter as
        ' it stands before the first-load setup below.
        ImageFactory.SetWindowSize(Me, 957, 790, 618, 790, MainSplitter.SplitterDistance, CStr(ImageFactory.ScaleValue(404)))

        ' Splitter limits and high-DPI shape scaling run only on the first Load. _isLoaded stays
        ' True afterwards, so a later Load keeps whatever the user set.
        If Not _isLoaded Then
            ' This scaled value becomes the maximum the chart splitter may reach;
            ' HandleSplitterMoved clamps to it.
            _splitterDistance = ImageFactory.ScaleValue(610)
            _savedSplitterDistance = _splitterDistance
            ChartSplitContainer.SplitterDistance = _splitterDistance
            OptionsSplitContainer.SplitterDistance = ImageFactory.ScaleValue(117)
            ChartSplitContainer.IsSplitterFixed = False
            OptionsSplitContainer.IsSplitterFixed = True
            MainSplitter.IsSplitterFixed = False
            MainSplitter.Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            MainSplitter.Panel2MinSize = 0

            If GlobalSettings.DpiOptions.IsHighDpi Then
                ' Position and size are scaled separately, and the top gets one extra pixel, so
                ' the divider lines up under high DPI.
                DividerShape.Location = New Point(ImageFactory.ScaleValue(DividerShape.Left), ImageFactory.Get(DividerShape.Top) + 1)
                DividerShape.Size = New Size(ImageFactory.ScaleValue(DividerShape.Width), ImageFactory.Get(DividerShape.Height))
                ImageFactory.AdjustShapeTop(Me, ComboBox4.Height + 2)
            End If
        End If

        _isLoaded = True
        _isLoading = 0
        StartRedraw()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub HandleExitClick(sender As Object, e As EventArgs) Handles Me.FormClosing

        Me.Hide()
        System.Windows.Forms.Application.DoEvents()
        ' PlotHeight is saved and put back around closing the box plot panel form. The value
        ' stored next is the one held before that close, whatever the close does to it.
        Dim savedHeight As Integer = GlobalSettings.PlotHeight
        AppHost.Forms.GetBoxPlotPanelFrm().Close()
        GlobalSettings.PlotHeight = savedHeight

        ImageFactory.SaveWindowSize(Me, CStr(MainSplitter.SplitterDistance))
        ImageFactory.StoreSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)

        ' With _valueD at 1 the background render is cancelled. With it at 0 the metafile may be
        ' deleted instead, so only one of the two happens per close.
        _isLoading2 = True
        If _valueD = 1 Then RenderWorker.CancelAsync()
        If PathHelper.IsEmptyName(BoxPlot.SPL.MetaFileName) <> 0 AndAlso _valueD = 0 Then
            PathHelper.DeleteFile(BoxPlot.SPL.MetaFileName)
        End If

    End Sub

    Private Sub HandleSplitPanelResize(sender As Object, e As EventArgs) Handles Me.Resize

        ' Reapplies the collapse state from the last accepted splitter distance, so resizing does
        ' not lose the user's chart split.
        ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, ChartSplitContainer)
        ChartHelpers.UpdateSplitFixedPanel(MainSplitter)

    End Sub

    Private Sub HandleHelpClick2(sender As Object, e As EventArgs) Handles Me.Shown
        ' Runs on Shown, not Load, so focus and the information window apply once the form is
        ' visible.
        _selectedTabButton.Focus()
        AppHost.Forms.GetInformationFrm().ShowInformation(CType(BoxPlot.SPL.GraphicsInitType, Enums._GraphicsInitType), Me)
    End Sub

    Private Sub HandleSplitterMoved(sender As Object, e As SplitterEventArgs) Handles ChartSplitContainer.SplitterMoved
        If _isLoaded Then
            ' Dragging past the first-load distance snaps back. For example, if _splitterDistance
            ' is 610 and the splitter is dropped at 700, it is reset to 610, and 610 is what gets
            ' saved.
            If ChartSplitContainer.SplitterDistance > _splitterDistance Then ChartSplitContainer.SplitterDistance = _splitterDistance
            _savedSplitterDistance = ChartSplitContainer.SplitterDistance
            ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, ChartSplitContainer)
        End If
    End Sub

    Private Sub HandleLayoutChanged(sender As Object, e As EventArgs)
        ' Ignored until Load completes, which avoids redraws while controls are still being set
        ' up.
        If _isLoaded Then StartRedraw()
    End Sub

End Class
End Namespace
