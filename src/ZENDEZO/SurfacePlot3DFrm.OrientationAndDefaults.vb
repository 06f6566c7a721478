Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form


#Region " Private Subroutines "
    Private Sub ShowMetaDisplay3D(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Detach.Click
        ' LegendColumns is set to 1 before ExecuteProgram reads it, so the program always receives
        ' "1" here.
        GlobalSettings.LegendColumns = 1
        Dim MF As MetaDisplay3DFrm = AppHost.Forms.GetMetaDisplay3DForm()
        MF.CurrentView = CType(SurfacePlot.Layout3D.Clone, ChartBuilder.Layout3DSettings)
        AppHost.Forms.GetMetaDisplay3DForm()._formType = FormType

        Dim Factory As AppHost.FormFactory = AppHost.Forms
        Dim DisplayForm As Form = Factory.GetMetaDisplay3DForm()
        ' The display window is shown before the program runs and the plot refreshes. Its size and
        ' mode box are set only afterwards.
        ChartHelpers.ShowAndRestoreForm(DisplayForm)
        Factory.SetMetaDisplay3DForm(CType(DisplayForm, MetaDisplay3DFrm))

        ImageFactory.ExecuteProgram(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(76553), CStr(GlobalSettings.LegendColumns), True)
        RefreshPlot(True)

        AppHost.Forms.GetMetaDisplay3DForm().DisplayWidth = SurfacePlot.PlotWidth
        AppHost.Forms.GetMetaDisplay3DForm().DisplayHeight = SurfacePlot.PlotHeight
        ' The display's mode box mirrors CheckBox034, the same box RedrawPlot reads to show
        ' labels.
        CType(AppHost.Forms.GetMetaDisplay3DForm().ModeCheckBox, CheckBox).Checked = CType(CheckBox034, CheckBox).Checked
    End Sub

    Private Sub TriggerButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' PerformClick raises Click only when the export button can be selected, so a hidden or
        ' disabled button does nothing.
        CType(ExportButton(), Button).PerformClick()
    End Sub

    Private Sub RedrawPlot(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox034.CheckedChanged
        ' Redraws are skipped entirely while _eventsEnabled is False.
        If _eventsEnabled = False Then Exit Sub

        Dim Chart As Nevron.Chart.WinForm.NChartControl = ChartControl()
        ChartBuilder.FitChartToContent(SurfacePlot.PlotData, SurfacePlot.Legend, SurfacePlot.PlotWidth, SurfacePlot.PlotHeight, Chart, True)
        ChartControl = Chart
        Dim ShowLabels As Boolean = CType(CheckBox034, CheckBox).Checked
        Chart = ChartControl()
        ChartHelpers.ApplyChartDock(ShowLabels, Chart, True, 0)
        ChartControl = Chart
    End Sub

    Private Sub HandleMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartControl.MouseUp
        ' The spin boxes are synced from the projection before the refresh, so the redraw uses the
        ' angles the user just dragged to.
        UpdateOrientationControls()

        RefreshPlot(True)
    End Sub

    Private Sub HandleChartMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartControl.MouseDown
        ' A left-button press only copies the current view angles into the spin boxes. Any other
        ' button falls through to the hit test, which sets the cursor for the element under the
        ' pointer.
        If e.Button = System.Windows.Forms.MouseButtons.Left = True Then
            UpdateOrientationControls()
            Exit Sub
        End If

        Dim Element As Nevron.Chart.ChartElement = ChartControl().HitTest(e.X, e.Y).ChartElement
        Dim Chart As Nevron.Chart.WinForm.NChartControl = ChartControl()
        ChartBuilder.SetCursorForElement(Element, Chart)
        ChartControl = Chart
    End Sub

    Public Sub UpdateOrientationControls()
        Dim P As Nevron.GraphicsCore.NProjection = ChartControl().Charts(0).Projection
        _initialized = False
        ' Copies the first chart's rotation and elevation into the two orientation spin boxes,
        ' within each box's Minimum to Maximum. Charts(0) assumes the control holds at least one
        ' chart. _initialized stays False while both boxes are written.
        ChartBuilder.WrapAngleRange(CType(CType(GetSpinBox042(), NumericUpDown).Minimum, Single), CType(CType(GetSpinBox042(), NumericUpDown).Maximum, Single), P.Rotation, CType(GetSpinBox042(), NumericUpDown).Value)
        ChartBuilder.WrapAngleRange(CType(CType(GetSpinBox108(), NumericUpDown).Minimum, Single), CType(CType(GetSpinBox108(), NumericUpDown).Maximum, Single), P.Elevation, CType(GetSpinBox108(), NumericUpDown).Value)
        _initialized = True
        P = Nothing
    End Sub

    Private Sub InvokeAuxiliaryAction(ByVal sender As Object, ByVal e As System.EventArgs) Handles RunButton.Click
        ResourceParser.LoadTextEntries()
    End Sub

    Private Sub StoreGraphicsOption(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridCheckBox.CheckedChanged
        ' GraphicsInitType 0 or 1 stores the grid box in IsPrinting, and 2 stores it in IsSaved.
        ' Any other value changes neither setting.
        Select Case InputModel.PlotParams.GraphicsInitType
            Case 0, 1
                GlobalSettings.IsPrinting = CType(GridCheckBox(), CheckBox).Checked
            Case 2
                GlobalSettings.IsSaved = CType(GridCheckBox(), CheckBox).Checked
        End Select
    End Sub

#End Region

#Region " Internal Subroutines "
    Friend Sub ResetControls(ByVal SettingGroupValueChanged As Boolean)
        ' _initialized is held False while the controls are rewritten. It is set back to True
        ' before the single optional refresh at the end.
        _initialized = False

        CType(GetComboBox082(), ComboBox).Text = StringTable.ReadString(350196)
        CType(GetComboBox84(), ComboBox).Text = StringTable.ReadString(350196)

        CType(CheckBox24, CheckBox).Checked = False
        CType(CheckBox7, CheckBox).Checked = False
        CType(CheckBox4, CheckBox).Checked = False
        CType(CheckBox26, CheckBox).Checked = False
        CType(CheckBox6, CheckBox).Checked = False

        CType(GetComboBox05(), ComboBox).Text = StringTable.ReadString(350196)
        CType(GetComboBox88(), ComboBox).Text = StringTable.ReadString(350196)

        CType(CheckBox15, CheckBox).Checked = False
        CType(CheckBox132, CheckBox).Checked = False
        CType(CheckBox17, CheckBox).Checked = False
        CType(CheckBox21, CheckBox).Checked = False
        CType(CheckBox192, CheckBox).Checked = False

        CType(DecimalsComboBox, ComboBox).Text = StringTable.ReadString(350196)
        CType(GetComboBox78(), ComboBox).Text = StringTable.ReadString(350196)

        CType(CheckBox182, CheckBox).Checked = False
        CType(CheckBox16, CheckBox).Checked = False
        CType(CheckBox05, CheckBox).Checked = False
        CType(CheckBox062, CheckBox).Checked = False
        CType(CheckBox033, CheckBox).Checked = False
        CType(CheckBox04, CheckBox).Checked = False

        _initialized = True
        If SettingGroupValueChanged = True Then RefreshPlot(False)
    End Sub

    Friend Sub ApplyDefaultControls(ByVal SettingGroupValueChanged As Boolean)
        _initialized = False


        CType(GetComboBox082(), ComboBox).Text = StringTable.ReadString(83264)
        CType(GetComboBox84(), ComboBox).Text = StringTable.ReadString(83264)

        CType(CheckBox24, CheckBox).Checked = False
        CType(CheckBox7, CheckBox).Checked = False
        CType(CheckBox4, CheckBox).Checked = False
        CType(CheckBox26, CheckBox).Checked = False
        CType(CheckBox6, CheckBox).Checked = False

        CType(GetComboBox05(), ComboBox).Text = StringTable.ReadString(83264)
        CType(GetComboBox88(), ComboBox).Text = StringTable.ReadString(83264)

        CType(CheckBox15, CheckBox).Checked = False
        CType(CheckBox132, CheckBox).Checked = False
        CType(CheckBox17, CheckBox).Checked = False
        CType(CheckBox21, CheckBox).Checked = False
        CType(CheckBox192, CheckBox).Checked = False

        ' Unlike the plain reset, the defaults give the decimals box its own string and tick
        ' CheckBox182, CheckBox05 and CheckBox033.
        CType(DecimalsComboBox, ComboBox).Text = StringTable.ReadString(83279)
        CType(GetComboBox78(), ComboBox).Text = StringTable.ReadString(83264)

        CType(CheckBox182, CheckBox).Checked = True
        CType(CheckBox16, CheckBox).Checked = False
        CType(CheckBox05, CheckBox).Checked = True
        CType(CheckBox062, CheckBox).Checked = False
        CType(CheckBox033, CheckBox).Checked = True
        CType(CheckBox04, CheckBox).Checked = False

        _initialized = True
        If SettingGroupValueChanged = True Then RefreshPlot(False)
    End Sub

    Friend Sub LoadLayoutIntoControls(ByVal SettingGroupValueChanged As Boolean)
        _initialized = False

        SurfacePlot.Layout3D.ResetDefaults(False)
        ' A 2-D display always gets rotation 0, elevation 90 and a zero third value. These are the
        ' same numbers ResetOrientationDefaults uses. They are written to Layout3D after
        ' ResetDefaults, so they replace whatever the reset left there.
        If SurfacePlot.Layout3D.Display = Enums._Display.Show_2D Then
            SurfacePlot.Layout3D.Minimum = 0
            SurfacePlot.Layout3D.Maximum = 90
            SurfacePlot.Layout3D.Mean = 0
        End If
        ' NumericUpDown.Value throws ArgumentOutOfRangeException when the value lies outside the
        ' box's Minimum to Maximum, so each Layout3D value must fit its box's range.
        CType(GetSpinBox042(), NumericUpDown).Value = CType(SurfacePlot.Layout3D.Minimum, Decimal)
        CType(GetSpinBox108(), NumericUpDown).Value = CType(SurfacePlot.Layout3D.Maximum, Decimal)
        CType(GetSpinBox02(), NumericUpDown).Value = CType(SurfacePlot.Layout3D.Mean, Decimal)
        CType(GetSpinBox052(), NumericUpDown).Value = CType(SurfacePlot.Layout3D.Median, Decimal)
        CType(GetSpinBox032(), NumericUpDown).Value = CType(SurfacePlot.Layout3D.Height, Decimal)
        CType(GetSpinBox07(), NumericUpDown).Value = CType(SurfacePlot.Layout3D.Depth, Decimal)
        CType(GetSpinBox08(), NumericUpDown).Value = CType(SurfacePlot.Layout3D.Scale, Decimal)
        CType(GetSpinBox06(), NumericUpDown).Value = CType(SurfacePlot.Layout3D.Gap, Decimal)

        _initialized = True
        If SettingGroupValueChanged = True Then RefreshPlot(False)
    End Sub

    Friend Sub ResetOrientationDefaults(ByVal SettingGroupValueChanged As Boolean)
        _initialized = False

        CType(GetSpinBox042(), NumericUpDown).Value = 0
        CType(GetSpinBox108(), NumericUpDown).Value = 90
        CType(GetSpinBox02(), NumericUpDown).Value = 0

        _initialized = True
        If SettingGroupValueChanged = True Then RefreshPlot(False)
    End Sub

#End Region

End Class
End Namespace
