' Keeps the option controls of a 3D bar chart form in step with the chart settings and redraws the
' chart. Each initializer adds its handlers only while _eventsWired is False and then loads the
' current chart value into its control, so a second call refreshes the control without adding the
' handlers again. RenderChart does nothing until both _eventsWired and _isDirty are set, and it
' uses _offsetX to refuse nested redraws. LoadLabels sets the captions of the buttons and the
' tab-page panels. GatherButtons then moves every tab-page control onto one panel, where
' OnButtonMouseDown shows the single control whose name number matches the selected orange button.
Option Strict Off
Option Explicit On

Imports Nevron.Chart.WinForm
Imports RenlevoControls
Imports TXTextControl
Imports System.Math
Imports System.Object
Imports Nevron.Chart
Imports System.Windows.Forms
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' DrawLinePreview runs on every call, so calling this again after LG changes refreshes the
	''' preview without adding the handlers twice.
	''' </summary>
	Private Sub InitializeSplitButton(ByRef SB As SplitButton, ByRef LG As Reporting.LegendStructures.LineGroupsStructure)
		If _eventsWired = False Then
			AddHandler SB.GetWindowReady, AddressOf HandleFrameButtonClick
			AddHandler SB.ButtonClicked, AddressOf LineStyleChanged
			AddHandler SB.CustomButtonClicked, AddressOf OnChartButtonClick
		End If
		Reporting.PlotRenderer3.DrawLinePreview(0, SB, LG)
	End Sub
	Private Sub InitializeLegendPosition()
		If _eventsWired = False Then
			AddHandler RadioButton12.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton11.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton10.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton3.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton21.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton20.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton19.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton6.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton2.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton18.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton17.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton16.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton5.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton1.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton15.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton14.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton13.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton4.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton9.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton8.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton7.CheckedChanged, AddressOf LegendPositionChanged
		End If
		' The handlers are added before this point, so setting Checked here raises
		' LegendPositionChanged. An Inside value of 0 maps Position 0 to 11 onto twelve buttons. A
		' value of 1 maps only positions 0 to 5, 7, 10 and 12; for example, Position 12 checks
		' RadioButton17. Any other value leaves every button as it was.
		Select Case Chart.Legend.Inside
			Case 0 'not inside plot region
				Select Case Chart.Legend.Position
					Case 0 : RadioButton12.Checked = True
					Case 1 : RadioButton11.Checked = True
					Case 2 : RadioButton10.Checked = True
					Case 3 : RadioButton9.Checked = True
					Case 4 : RadioButton8.Checked = True
					Case 5 : RadioButton7.Checked = True
					Case 6 : RadioButton3.Checked = True
					Case 7 : RadioButton2.Checked = True
					Case 8 : RadioButton1.Checked = True
					Case 9 : RadioButton6.Checked = True
					Case 10 : RadioButton5.Checked = True
					Case 11 : RadioButton4.Checked = True
				End Select
			Case 1
				Select Case Chart.Legend.Position
					Case 0 : RadioButton21.Checked = True
					Case 1 : RadioButton20.Checked = True
					Case 2 : RadioButton19.Checked = True
					Case 3 : RadioButton15.Checked = True
					Case 4 : RadioButton14.Checked = True
					Case 5 : RadioButton13.Checked = True
					Case 7 : RadioButton18.Checked = True
					Case 12 : RadioButton17.Checked = True
					Case 10 : RadioButton16.Checked = True
				End Select
		End Select
	End Sub
	''' <summary>
	''' x picks when edits are reported: 0 means on Leave and 1 means on each TextChanged. Any other
	''' x wires nothing. The text is set after the handlers are added, so with x = 1 a changed value
	''' already raises OnLegendTextModified.
	''' </summary>
	Private Sub SetTextBoxValue(ByVal x As Integer, ByRef CB As TextBoxNC, ByVal DS As String)
		If _eventsWired = False Then
			Select Case x
				Case 0 : AddHandler CB.Leave, AddressOf OnLegendTextModified
				Case 1 : AddHandler CB.TextChanged, AddressOf OnLegendTextModified
			End Select
		End If
		CB.Text = DS
	End Sub
	''' <summary>
	''' Only x = 1 changes the scale, and both axes get the combo index plus one, so index 0 gives
	''' scale 1 and index 1 gives scale 2. UpdateAxisControls runs for every x.
	''' </summary>
	Private Sub UpdateAxisScale(ByVal x As Integer)
		Select Case x
			Case 1
				Chart.Axis(0).Scale = GetComboBox03().SelectedIndex + 1
				Chart.Axis(1).Scale = GetComboBox03().SelectedIndex + 1
				' Scale 1 disables Panel03 and enables the reset and export buttons. Scale 2 does
				' the reverse, and any other scale leaves them unchanged.
				Select Case Chart.Axis(1).Scale
					Case 1
						Panel03.Enabled = False
						GetResetButton().Enabled = True
						GetExportButton().Enabled = True
					Case 2
						Panel03.Enabled = True
						GetResetButton().Enabled = False
						GetExportButton().Enabled = False
				End Select
		End Select
		UpdateAxisControls()
	End Sub
	Friend Sub RenderChart(Optional ByVal EXL As Boolean = False)
		If _eventsWired = False Then Exit Sub
		If _isDirty = False Then Exit Sub
		' _offsetX stays at 1 for the whole redraw. A call that arrives during the redraw, or
		' while LoadStage is not 0, only sets _offsetY to 1.
		If _offsetX = 0 And LoadStage = 0 Then
			_offsetX = 1
			' The box plot data is rebuilt only when the groups have changed. The flag is then
			' cleared, so later renders skip the rebuild.
			If BoxPlotData.SPL.GraphicsInitType = 1 AndAlso _groupsChanged = 1 Then
				Reporting.BarChartRenderer.FillBoxPlotData(Chart.Ex, BoxPlotData, Chart.PlotType)
				_groupsChanged = 0
			End If
			_offsetY = 0
			' With EXL True the main ChartControl is not redrawn, but the MetaDisplay3DFrm view
			' below is still refreshed.
			If EXL = False Then Reporting.BarChart3DBuilder.RedrawChart(Chart, BoxPlotData, ChartControl, Reporting.GlobalSettings.ShowYAxis)
			If Me.WindowState <> FormWindowState.Minimized Then
				If Reporting.GlobalSettings.LegendColumns = 1 Then
					' The display form gets a clone of the 3D layout, not the chart's own Layout3D
					' object.
					MetaDisplay3DFrm.CurrentView = CType(Chart.Layout3D.Clone, Reporting.ChartBuilder.Layout3DSettings)
					MetaDisplay3DFrm.InitializeControls()
					Reporting.BarChart3DBuilder.RedrawChart(Chart, BoxPlotData, MetaDisplay3DFrm.ChartView, Reporting.GlobalSettings.ShowTicks)
					MetaDisplay3DFrm.ToggleLabelVisibility()
					MetaDisplay3DFrm.ToggleLegendVisibility()
					' The fit to content happens only once, because _isEnabled is cleared right
					' after. The fitted PlotWidth and PlotHeight are copied to the display form.
					If _isEnabled = True Then
						Call Reporting.ChartBuilder.FitChartToContent(Chart.PD, Chart.Legend, Chart.PlotWidth, Chart.PlotHeight, MetaDisplay3DFrm.ChartView, False)
						MetaDisplay3DFrm.DisplayWidth = Chart.PlotWidth
						MetaDisplay3DFrm.DisplayHeight = Chart.PlotHeight
						_isEnabled = False
					End If
				End If
			End If
			_offsetX = 0
		Else
			_offsetY = 1
		End If
	End Sub
	''' <summary>
	''' LoadLabels reaches the PanelLabelTop controls only through the tab pages, so it must run
	''' before this method empties them.
	''' </summary>
	Private Sub GatherButtons()
		Dim C As Control
		For Each TPage As TabPage In TabControl.TabPages
			' The controls are copied into an ArrayList first, because adding a control to another
			' parent removes it from TPage.Controls, which would change the collection during the
			' loop.
			For Each C In New System.Collections.ArrayList(TPage.Controls)
				GetPanelBlueBorder2().Controls.Add(C)
			Next
		Next
		For Each C In GetPanelNC1().Controls
			If TypeOf C Is ButtonOrange Then
				' _selectedIndex is increased for each orange button on top of its current value,
				' not reset first.
				_selectedIndex += 1
				AddHandler C.MouseDown, AddressOf OnButtonMouseDown
			End If
		Next
		ButtonOrangeFirst.Text = _colorName
		' This simulated left click selects ButtonOrangeFirst and brings its matching panel to the
		' front. It does nothing if that button is already _buttonOrange.
		OnButtonMouseDown(ButtonOrangeFirst, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
	End Sub
	''' <summary>
	''' Both arrays use indexes 1 to 11, and index 0 is unused. They differ only at 10 and 11, where
	''' the button captions and the panel titles use different strings.
	''' </summary>
	Private Sub LoadLabels()
		Dim C As Control
		Dim Z As Integer
		_maxValue = 11
		ReDim LabelTexts(_maxValue)
		LabelTexts(1) = _fontName
		LabelTexts(2) = Reporting.StringTable.ReadString(64815)
		LabelTexts(3) = Reporting.StringTable.ReadString(64804)
		LabelTexts(4) = Reporting.StringTable.ReadString(16507)
		LabelTexts(5) = Reporting.StringTable.ReadString(24508)
		LabelTexts(6) = Reporting.StringTable.ReadString(64744)
		' Entries 7 and 8 depend on FormType; for any other form type they stay Nothing.
		Select Case FormType
			Case Enums._FormType.BarChart3DFrm1
				LabelTexts(7) = Reporting.StringTable.ReadString(83117)
				LabelTexts(8) = Reporting.StringTable.ReadString(83146)
			Case Enums._FormType.BarChart3DFrm2
				LabelTexts(7) = Reporting.StringTable.ReadString(64711)
				LabelTexts(8) = Reporting.StringTable.ReadString(64678)
		End Select
		LabelTexts(9) = Reporting.StringTable.ReadString(6839)
		LabelTexts(10) = Reporting.StringTable.ReadString(40772)
		LabelTexts(11) = Reporting.StringTable.ReadString(64243)
		ReDim _labelTexts(_maxValue)
		_labelTexts(1) = _fontName
		_labelTexts(2) = Reporting.StringTable.ReadString(64815)
		_labelTexts(3) = Reporting.StringTable.ReadString(64804)
		_labelTexts(4) = Reporting.StringTable.ReadString(16507)
		_labelTexts(5) = Reporting.StringTable.ReadString(24508)
		_labelTexts(6) = Reporting.StringTable.ReadString(64744)
		Select Case FormType
			Case Enums._FormType.BarChart3DFrm1
				_labelTexts(7) = Reporting.StringTable.ReadString(83117)
				_labelTexts(8) = Reporting.StringTable.ReadString(83146)
			Case Enums._FormType.BarChart3DFrm2
				_labelTexts(7) = Reporting.StringTable.ReadString(64711)
				_labelTexts(8) = Reporting.StringTable.ReadString(64678)
		End Select
		_labelTexts(9) = Reporting.StringTable.ReadString(6839)
		_labelTexts(10) = Reporting.StringTable.ReadString(83175)
		_labelTexts(11) = Reporting.StringTable.ReadString(64581)
		' Each button takes the caption at the index that ParseIntegerField reads from its name,
		' so a button whose name yields 3 gets LabelTexts(3).
		For Each C In GetPanelNC1().Controls
			If TypeOf C Is Button Then
				Z = Reporting.SeriesModule.ParseIntegerField(C.Name)
				C.Text = LabelTexts(Z)
			End If
		Next
		For Each TPage As TabPage In TabControl.TabPages
			For Each C In TPage.Controls
				If TypeOf C Is PanelLabelTop Then
					Dim Indx As Integer = Reporting.SeriesModule.ParseIntegerField(C.Name)
					' Panels whose name number is above _maxValue keep their existing LabelText.
					If (Indx <= _maxValue) Then
						CType(C, PanelLabelTop).LabelText = _labelTexts(Indx)
					End If
				End If
			Next
		Next
	End Sub
	''' <summary>
	''' _buttonOrange must already refer to a button before the first call, since its IsSelected is
	''' changed before the new button is stored.
	''' </summary>
	Private Sub OnButtonMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		If e.Button = System.Windows.Forms.MouseButtons.Left Then
			Dim B As ButtonOrange = CType(sender, ButtonOrange)
			' Clicking the button that is already selected changes nothing.
			If B Is Me._buttonOrange Then Exit Sub
			Me._buttonOrange.IsSelected = False
			Me._buttonOrange.TabStop = False
			B.TabStop = True
			B.IsSelected = True
			Me._buttonOrange = B
			Dim Indx As Integer = Reporting.SeriesModule.ParseIntegerField(Me._buttonOrange.Name)
			' The first loop enables the first control whose name number equals the button's
			' number and brings it to the front. The second loop disables all the others, so only
			' that control stays usable.
			For Each C As Control In GetPanelBlueBorder2().Controls
				Dim ci As Integer = Reporting.SeriesModule.ParseIntegerField(C.Name)
				If Indx = ci Then
					C.Enabled = True
					C.BringToFront()
					Exit For
				End If
			Next
			For Each C As Control In GetPanelBlueBorder2().Controls
				Dim ci As Integer = Reporting.SeriesModule.ParseIntegerField(C.Name)
				If Indx <> ci Then C.Enabled = False
			Next
		End If
	End Sub
End Class
End Namespace
