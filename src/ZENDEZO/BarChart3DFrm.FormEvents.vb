' Handles the load, closing, resize, shown and splitter events of a chart form. Load reads
' GraphicsInitType to choose how the chart is built: either fresh for FormType or restored from a
' saved string. It then applies layout and styling, renders the chart and may show the companion
' meta display 3D form. The shared _eventsWired flag means the splitters are laid out only on the
' first load, and splitter moves are ignored until that flag is set. _savedSplitterDistance
' carries the user's splitter position from HandleSplitterMoved to HandleResize, while closing
' shuts the companion form, persists splitter and legend settings and may delete the metafile.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

#Region " SNAPSHOT FORM CODE "
#End Region

    ''' <summary>
    ''' Case 0 starts a new chart for FormType, while cases 1 and 2 load it from
    ''' BoxPlotData.InString; a GraphicsInitType outside 0 to 2 skips chart setup, but the rest of
    ''' the load still runs. LoadStage stays 1 through the layout work and is reset to 0 just before
    ''' the first render.
    ''' </summary>
    Private Sub HandleFormLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        LoadStage = 1
        BoxPlotData.SPL.Formtype = FormType

        ' The action button is shown only when the project license equals
        ' Licensing.myLicense.Test.
        ActionButton.Visible = (GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test)

        ' The wait cursor stays until the end of this handler, where Cursor.Current is set back to
        ' the default.
        RangeSolver.ShowWaitCursor()
        GetChartCheckBox().Checked = GlobalSettings.ShowYAxis
        ApplyFormType()

        Select Case BoxPlotData.SPL.GraphicsInitType
            Case 0
                Chart.SetFormType(FormType)
                BarChartRenderer.FillBoxPlotData(Chart.Ex, BoxPlotData, Chart.PlotType)
                GetActionButton().Text = StringTable.ReadString(76433)
            Case 1
                ' Only case 1 increments the shared CurveFitting name counter.
                CurveFitting.UniqueNameCounter = CurveFitting.UniqueNameCounter + 1
                With CheckBox1
                    .Visible = True
                    .Checked = GlobalSettings.IsPrinting
                    .Text = GlobalSettings.LocalizedTextTwo
                End With

                BoxPlotData.SPL.MetaFileName = ""

                ' When the stored string equals this string-table entry, a default chart for
                ' FormType is serialized into InString first, so LoadFromString below always has
                ' chart data to read.
                If BoxPlotData.InString = StringTable.ReadString(47331) Then
                    Chart.SetFormType(FormType)
                    BoxPlotData.InString = Chart.SaveToString()
                End If
                Chart.LoadFromString(FormType, BoxPlotData.InString)
                BarChartRenderer.FillBoxPlotData(Chart.Ex, BoxPlotData, Chart.PlotType)
                GetActionButton().Text = StringTable.ReadString(76433)

            Case 2

                With CheckBox1
                    .Visible = True
                    .Checked = False
                    .Text = GlobalSettings.LocalizedTextOne
                End With

                BoxPlotData.SPL.MetaFileName = ""

                ' Same default-string substitution as in case 1.
                If BoxPlotData.InString = StringTable.ReadString(47331) Then
                    Chart.SetFormType(FormType)
                    BoxPlotData.InString = Chart.SaveToString()
                End If

                ' Unlike case 1, case 2 does not refill BoxPlotData from the chart, and it hides
                ' the color button and the second heading line.
                Chart.LoadFromString(FormType, BoxPlotData.InString)
                ColorButton.Visible = False
                HeadingLineSecond.Visible = False
                GetActionButton().Text = StringTable.ReadString(76494)
        End Select

        AxisHelper.ApplyAxisLabels(Chart.Axis, BoxPlotData.SPL.Labels)

        LoadLabels()
        GatherButtons()
        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        ImageFactory.ScaleForm(Me, True)
        BindSettingsToControls()
        Me.BackColor = GlobalSettings.DefaultBorder.FormBackColor

        ImageFactory.SetTheSizes(Me, 1100, 790, 618, 790, GetSplitContainer().SplitterDistance, ImageFactory.ScaleX(450))

        ' Splitter sizes, fixed flags and minimum sizes are set on the first load only. Because
        ' _eventsWired is still False here, HandleSplitterMoved ignores any SplitterMoved events
        ' these assignments raise.
        If Not _eventsWired Then
            _defaultSplitterDistance = ImageFactory.ScaleX(610)
            _savedSplitterDistance = _defaultSplitterDistance 'defaults to 610

            ' _defaultSplitterDistance is the upper limit for this splitter; HandleSplitterMoved pulls any
            ' larger distance back to it.
            GetSplitContainer1().SplitterDistance = _defaultSplitterDistance

            SplitContainer2.SplitterDistance = ImageFactory.ScaleX(117)

            GetSplitContainer1().IsSplitterFixed = False
            SplitContainer2.IsSplitterFixed = True
            GetSplitContainer().IsSplitterFixed = False

            GetSplitContainer().Panel1MinSize = GlobalSettings.DefaultUpdateCheckDays
            GetSplitContainer().Panel2MinSize = 0

            If GlobalSettings.CurrentUserInfo.IsScaled Then
                'We are doing the snapshots so we need to adjust the shape and the panel size.
                rectangleShape1.Location = New System.Drawing.Point(ImageFactory.ScaleX(rectangleShape1.Left), ImageFactory.[Get](rectangleShape1.Top) + 1)
                rectangleShape1.Size = New System.Drawing.Size(ImageFactory.ScaleX(rectangleShape1.Width), ImageFactory.[Get](rectangleShape1.Height))
                ImageFactory.SetSnapshotHeight(Me, ChartStyleComboBox.Height + 2)
            End If

        End If

        ' From this point on, splitter moves are clamped and saved by HandleSplitterMoved.
        _eventsWired = True
        _isDirty = True
        LoadStage = 0

        RenderChart(False)
        ChartControl.Refresh()

        ChartBuilder.FitChartToContent(Chart.PD, Chart.Legend, Chart.PlotWidth, Chart.PlotHeight, ChartControl, True)

        ChartHelpers.ApplyChartDock(GlobalSettings.ShowYAxis, ChartControl, False, 0)

        ' The three controls pass through locals to AddVideoMenuItems and are assigned back to the
        ' form's properties afterwards, so whatever instances the locals hold after the call end
        ' up on the form.
        Dim resultPanel As Panel = Me.ResultPanel
        Dim orangeButton As RenlevoControls.ButtonOrange = Me.OrangeButton
        Dim viewMenuItem As ToolStripMenuItem = Me.ViewMenuItem
        CurveFitting.AddVideoMenuItems(resultPanel, orangeButton, viewMenuItem)
        ViewMenuItem = viewMenuItem
        ClickableOrangeButton = orangeButton
        ResultPanel = CType(resultPanel, RenlevoControls.PanelNC)

        ' With LegendColumns at 1, the companion form gets the same chart fitting, docking that
        ' follows the Y-axis checkbox, this form's FormType, and a clone of Layout3D rather than
        ' the same object; then it is shown and restored.
        If GlobalSettings.LegendColumns = 1 Then
            ChartBuilder.FitChartToContent(Chart.PD, Chart.Legend, Chart.PlotWidth, Chart.PlotHeight, AppHost.Forms.GetMetaDisplay3DForm().ChartView, True)
            ChartHelpers.ApplyChartDock(GetChartCheckBox().Checked, AppHost.Forms.GetMetaDisplay3DForm().ChartView, False, 0)
            AppHost.Forms.GetMetaDisplay3DForm()._formType = FormType

            AppHost.Forms.GetMetaDisplay3DForm().CurrentView = CType(Chart.Layout3D.Clone(), ChartBuilder.Layout3DSettings)

            Dim formFactory As AppHost.FormFactory = AppHost.Forms
            Dim metaForm As Form = formFactory.GetMetaDisplay3DForm()
            ChartHelpers.ShowAndRestoreForm(metaForm)
            formFactory.SetMetaDisplay3DForm(CType(metaForm, MetaDisplay3DFrm))
        End If

        Cursor.Current = Cursors.Default

    End Sub

    '------------------------------------------------------------------------------------------------------
    Private Sub HandleFormClosing(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.FormClosing

        'Hide the form window
        Me.Hide()
        ' The window disappears and pending messages are processed before the slower closing work
        ' runs.
        Application.DoEvents()

        'We close this third form.
        '---------------------------------
        Dim intTemp As Integer = GlobalSettings.LegendColumns

        AppHost.Forms.GetMetaDisplay3DForm().Close()

        GlobalSettings.LegendColumns = intTemp
        '---------------------------------

        ImageFactory.SaveSplitterDistance(Me, CStr(GetSplitContainer().SplitterDistance))

        ImageFactory.WriteRegistryValues(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(76553), CStr(GlobalSettings.LegendColumns), True)

        _showBorders = True

        ' The metafile is deleted only when IsEmptyName returns nonzero for its name and _offsetX
        ' is 0.
        If PathHelper.IsEmptyName(BoxPlotData.SPL.MetaFileName) <> 0 Then
            If _offsetX = 0 Then
                PathHelper.DeleteMetafile(BoxPlotData.SPL.MetaFileName)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unless _hasChanges is set, SplitContainer1 is returned to the distance last saved by
    ''' HandleSplitterMoved, and the main container's fixed panel is updated on every resize.
    ''' </summary>
    Private Sub HandleResize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Dim splitContainer As SplitContainer
        If Not _hasChanges Then
            splitContainer = GetSplitContainer1()
            ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, splitContainer)
            SplitContainer1 = splitContainer
        End If
        splitContainer = GetSplitContainer()
        ChartHelpers.UpdateSplitFixedPanel(splitContainer)
        SetSplitContainer(splitContainer)
    End Sub

    '------------------------------------------------------------------------------------------------------
    Private Sub HandleInfoClick(eventSender As Object, eventArgs As EventArgs) Handles Me.Shown

        ' On first show, focus moves to the orange button and the information form is shown for
        ' the current GraphicsInitType.
        Dim dummy As Boolean

        dummy = _buttonOrange.Focus()

        Dim F As InformationFrm = AppHost.Forms.GetInformationForm()
        F.ShowInformation(BoxPlotData.SPL.GraphicsInitType, Me)

    End Sub


    Private Sub HandleSplitterMoved(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved

        ' Moves raised before the first load has finished its layout are ignored.
        If _eventsWired Then
            ' The splitter may not move past _defaultSplitterDistance. The distance it ends at becomes
            ' _savedSplitterDistance, which HandleResize reuses.
            If GetSplitContainer1().SplitterDistance > _defaultSplitterDistance Then
                ' For example, a drag ending at 700 with a default of 610 is set back to 610, and
                ' 610 is the value saved below.
                GetSplitContainer1().SplitterDistance = _defaultSplitterDistance
            End If
            _savedSplitterDistance = GetSplitContainer1().SplitterDistance
            Dim splitContainer As SplitContainer = GetSplitContainer1()
            ' The collapse state is reapplied with the distance just saved, the same call
            ' HandleResize makes.
            ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, splitContainer)
            SplitContainer1 = splitContainer
        End If

    End Sub

End Class
End Namespace
