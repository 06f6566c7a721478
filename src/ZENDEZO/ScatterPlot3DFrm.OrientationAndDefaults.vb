Option Strict Off
Option Explicit On

Imports Nevron.GraphicsCore
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
	Inherits System.Windows.Forms.Form
	
	
	
	Private Sub OnShowMetaDisplayClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Btn_Detach.Click
		
        ' Legend columns are reset to 1 before the dialog opens, and the value is stored only
        ' after it has been shown, so a change made in the dialog is what gets saved.
        GlobalSettings.LegendColumns = 1
		
        Dim metaForm As MetaDisplay3DFrm = AppHost.Forms.GetMetaDisplay3DForm()
        ' The dialog gets a clone of the layout, not Plot.Layout3D itself.
        metaForm.CurrentView = CType(Plot.Layout3D.Clone(), ChartBuilder.Layout3DSettings)
        AppHost.Forms.GetMetaDisplay3DForm()._formType = _formType

        Dim factory As AppHost.FormFactory = AppHost.Forms
        Dim shownForm As System.Windows.Forms.Form = factory.GetMetaDisplay3DForm()
        ChartHelpers.ShowAndRestoreForm(shownForm)
        factory.SetMetaDisplay3DForm(CType(shownForm, MetaDisplay3DFrm))

        ImageFactory.StoreSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(76553), CStr(GlobalSettings.LegendColumns), True)
		' Redraw comes after the setting is stored, so the chart uses the saved legend column
		' count.
		RedrawChart(True)

        ' The plot size and legend state are handed to the dialog after the redraw, so it reflects
        ' the chart as just drawn.
        AppHost.Forms.GetMetaDisplay3DForm().DisplayWidth = Plot.PlotWidth
        AppHost.Forms.GetMetaDisplay3DForm().DisplayHeight = Plot.PlotHeight
        AppHost.Forms.GetMetaDisplay3DForm().ModeCheckBox.Checked = GetShowLegendCheckBox().Checked
	End Sub
	
	
	Private Sub OnRelayButtonClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
		
		' Runs the export button's own Click path, so both buttons behave the same.
		ExportButton.PerformClick()
		
	End Sub
	Private Sub OnRefreshChartClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ShowLegendCheckBox.CheckedChanged
		
		' Before initialization this does nothing.
		If _isInitialized Then
			
            ' The chart is fetched, changed by the helper and written back with SetChart1; the
            ' legend dock step below repeats that cycle.
            Dim chart As NChartControl = GetChart1()
            ChartBuilder.FitChartToContent(Plot.PlotData, Plot.Legend, Plot.PlotWidth, Plot.PlotHeight, chart, True)
            Chart1 = chart

            Dim showLegend As Boolean = GetShowLegendCheckBox().Checked
            chart = GetChart1()
            ChartHelpers.ApplyChartDock(showLegend, chart, True, 0)
            Chart1 = chart

		End If
		
	End Sub
	
	Private Sub OnOrientationRadioMouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseUp
		
		
		'Update the plot orientation controls
		If GetRadioButton2().Checked Then
			UpdateOrientationControls()
			RedrawChart(True)
		End If
		
	End Sub
	
    Private Sub OnChartMouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseDown
        
        ' A left button release only syncs the spinners, and only in RadioButton2 mode; any other
        ' button sets the cursor for the element under the mouse.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then
            If GetRadioButton2().Checked Then
                UpdateOrientationControls()
            End If
        Else
            'find out which chart element is under the mouse
            Dim chartElement As ChartElement = GetChart1().HitTest(eventArgs.X, eventArgs.Y).ChartElement

            Dim chart As NChartControl = GetChart1()
            ChartBuilder.SetCursorForElement(chartElement, chart)
            Chart1 = chart
        End If
        
    End Sub
    ''' <summary>
    ''' Copies the chart's current view into the spinners: rotation into SpinBox4 and elevation into
    ''' SpinBox12, each bounded by that spinner's Minimum and Maximum.
    ''' </summary>
    Public Sub UpdateOrientationControls()
		
        Dim projection As NProjection = GetChart1().Charts(0).Projection

        ' _flag7 is False only while the spinners are written in code and is True again
        ' afterwards.
        _flag7 = False

        ChartBuilder.WrapAngleRange(CSng(GetSpinBox4().Minimum), CSng(GetSpinBox4().Maximum), projection.Rotation, GetSpinBox4().Value)
        ChartBuilder.WrapAngleRange(CSng(GetSpinBox12().Minimum), CSng(GetSpinBox12().Maximum), projection.Elevation, GetSpinBox12().Value)

        _flag7 = True

        projection = Nothing
		
	End Sub
	
	Private Sub OnDefaultsClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Button32.Click
		
		ResourceParser.LoadTextEntries()
		
	End Sub
	
	Private Sub OnGraphicsInitTypeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBox6.CheckedChanged
		
        ' Types 0 and 1 tie CheckBox6 to IsPrinting, type 2 to IsSaved; any other value changes
        ' nothing.
        Select Case _plotSettings.Params.GraphicsInitType
            Case 0, 1
                GlobalSettings.IsPrinting = GetCheckBox6().Checked
            Case 2
                GlobalSettings.IsSaved = GetCheckBox6().Checked
        End Select

	End Sub
	
    ''' <summary>
    ''' Restores every label control to its default text with all boxes cleared; passing False skips
    ''' the redraw.
    ''' </summary>
    Friend Sub SetDefaultControls(ByVal bUpdate As Boolean)

        _flag7 = False


        GetComboBoxEleventh().Text = StringTable.ReadString(350196)
        GetComboBox3().Text = StringTable.ReadString(350196)

        CheckBoxNc11.Checked = False
        CheckBoxNc18.Checked = False
        CheckBoxNc15.Checked = False
        CheckBoxNc13.Checked = False
        CheckBoxNc17.Checked = False

        GetComboBoxEighth().Text = StringTable.ReadString(350196)
        GetComboBox4().Text = StringTable.ReadString(350196)

        CheckBox28.Checked = False
        CheckBox26.Checked = False
        CheckBoxNc04.Checked = False
        CheckBoxNc08.Checked = False
        CheckBoxNc06.Checked = False

        GetComboBoxSlot40().Text = StringTable.ReadString(350196)
        GetComboBoxNC108().Text = StringTable.ReadString(350196)

        CheckBoxNC48.Checked = False
        CheckBoxNC46.Checked = False
        CheckBoxNC08Alt.Checked = False
        CheckBoxNC10.Checked = False
        CheckBoxNc76.Checked = False
        CheckBoxNc78.Checked = False

        _flag7 = True
        If bUpdate Then
            RedrawChart(False)
        End If

    End Sub
	
    ''' <summary>
    ''' Same controls as SetDefaultControls, but with the alternate text and NC48, NC08Alt and Nc76
    ''' checked.
    ''' </summary>
    Friend Sub SetAlternateControls(ByVal bUpdate As Boolean)

        _flag7 = False


        GetComboBoxEleventh().Text = StringTable.ReadString(83264)
        GetComboBox3().Text = StringTable.ReadString(83264)

        CheckBoxNc11.Checked = False
        CheckBoxNc18.Checked = False
        CheckBoxNc15.Checked = False
        CheckBoxNc13.Checked = False
        CheckBoxNc17.Checked = False

        GetComboBoxEighth().Text = StringTable.ReadString(83264)
        GetComboBox4().Text = StringTable.ReadString(83264)

        CheckBox28.Checked = False
        CheckBox26.Checked = False
        CheckBoxNc04.Checked = False
        CheckBoxNc08.Checked = False
        CheckBoxNc06.Checked = False

        GetComboBoxSlot40().Text = StringTable.ReadString(83279)
        GetComboBoxNC108().Text = StringTable.ReadString(83264)

        CheckBoxNC48.Checked = True
        CheckBoxNC46.Checked = False
        CheckBoxNC08Alt.Checked = True
        CheckBoxNC10.Checked = False
        CheckBoxNc76.Checked = True
        CheckBoxNc78.Checked = False

        _flag7 = True
        If bUpdate Then
            RedrawChart(False)
        End If

    End Sub
	
    Friend Sub LoadLayoutValues(ByVal bUpdate As Boolean)

        _flag7 = False

        ' Defaults are reset first, so the spinners receive the fresh values.
        Plot.Layout3D.ResetDefaults(False)
        GetSpinBox4().Value = CDec(Plot.Layout3D.Minimum)
        GetSpinBox12().Value = CDec(Plot.Layout3D.Maximum)
        GetSpinBox22().Value = CDec(Plot.Layout3D.Mean)
        GetSpinBox52().Value = CDec(Plot.Layout3D.Median)
        GetSpinBox3().Value = CDec(Plot.Layout3D.Height)
        GetSpinBox7().Value = CDec(Plot.Layout3D.Depth)
        GetSpinBox8().Value = CDec(Plot.Layout3D.Scale)
        GetSpinBox6().Value = CDec(Plot.Layout3D.Gap)

        _flag7 = True
        If bUpdate Then
            RedrawChart(False)
        End If

    End Sub
	
End Class
End Namespace
