' Keeps the pie chart form's option controls in step with the chart object. It enables axis
' buttons from the tick, grid and reference settings that are active. It rebuilds checked list
' boxes from the chart's one-based collections, then selects an index based on the caller's value.
' Two handlers copy a context menu item's number into the NumericUpDown that opened the menu. On
' closing, it saves splitter and plot-height settings, then either cancels background work or
' deletes metafiles depending on _pieFieldO.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports TXTextControl
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
	Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region
#Region " FP "
	''' <summary>
	''' All four flags are reset first, so each call recomputes them from the chart. A flag becomes
	''' 1 if any feature it covers is active on either axis of its pair. Minor flags cover TickMinor
	''' and GridMinor. Major flags also cover Ref.
	''' </summary>
	Private Sub UpdateAxisControls()
		_majorAxis23Flag = 0
		_minorAxis23Flag = 0
		_majorAxis01Flag = 0
		_minorAxis01Flag = 0
		If _pieChart.Axis(2).TickMinor.Active Then
			_minorAxis23Flag = 1
		End If
		If _pieChart.Axis(3).TickMinor.Active Then
			_minorAxis23Flag = 1
		End If
		If _pieChart.Axis(2).GridMinor.Active Then
			_minorAxis23Flag = 1
		End If
		If _pieChart.Axis(3).GridMinor.Active Then
			_minorAxis23Flag = 1
		End If
		If _pieChart.Axis(0).TickMinor.Active Then
			_minorAxis01Flag = 1
		End If
		If _pieChart.Axis(1).TickMinor.Active Then
			_minorAxis01Flag = 1
		End If
		If _pieChart.Axis(0).GridMinor.Active Then
			_minorAxis01Flag = 1
		End If
		If _pieChart.Axis(1).GridMinor.Active Then
			_minorAxis01Flag = 1
		End If

		If _pieChart.Axis(2).TickMajor.Active Then
			_majorAxis23Flag = 1
		End If
		If _pieChart.Axis(2).GridMajor.Active Then
			_majorAxis23Flag = 1
		End If
		If _pieChart.Axis(2).Ref.Active Then
			_majorAxis23Flag = 1
		End If
		If _pieChart.Axis(3).TickMajor.Active Then
			_majorAxis23Flag = 1
		End If
		If _pieChart.Axis(3).GridMajor.Active Then
			_majorAxis23Flag = 1
		End If
		If _pieChart.Axis(3).Ref.Active Then
			_majorAxis23Flag = 1
		End If
		If _pieChart.Axis(0).TickMajor.Active Then
			_majorAxis01Flag = 1
		End If
		If _pieChart.Axis(0).GridMajor.Active Then
			_majorAxis01Flag = 1
		End If
		If _pieChart.Axis(0).Ref.Active Then
			_majorAxis01Flag = 1
		End If
		If _pieChart.Axis(1).TickMajor.Active Then
			_majorAxis01Flag = 1
		End If
		If _pieChart.Axis(1).GridMajor.Active Then
			_majorAxis01Flag = 1
		End If
		If _pieChart.Axis(1).Ref.Active = 1 Then
			_majorAxis01Flag = 1
		End If
		' A Scale of 2 on axis 1 clears both 0/1 flags, and on axis 2 both 2/3 flags, whatever is
		' active. For example, Axis(0).TickMajor active with Axis(1).Scale = 2 still disables
		' ButtonNC84. Other Scale values leave the flags as computed.
		Select Case _pieChart.Axis(1).Scale
			Case 1
			Case 2
				_majorAxis01Flag = 0
				_minorAxis01Flag = 0
		End Select
		Select Case _pieChart.Axis(2).Scale
			Case 1
			Case 2
				_majorAxis23Flag = 0
				_minorAxis23Flag = 0
		End Select
        ' ButtonNC82 follows the major 2/3 flag, ButtonNC84 major 0/1, Button01 minor 2/3 and
        ' Button02 minor 0/1.
        If _majorAxis23Flag = 0 Then
            ButtonNC82.Enabled = False
        Else
            ButtonNC82.Enabled = True
        End If
        If _majorAxis01Flag = 0 Then
            ButtonNC84.Enabled = False
        Else
            ButtonNC84.Enabled = True
        End If
        If _minorAxis23Flag = 0 Then
            Button01.Enabled = False
        Else
            Button01.Enabled = True
        End If
        If _minorAxis01Flag = 0 Then
            Button02.Enabled = False
        Else
            Button02.Enabled = True
        End If
    End Sub
	''' <summary>
	''' The context menu's SourceControl must be a NumericUpDown and the item text must be numeric,
	''' or a cast fails. A number outside the control's Minimum..Maximum makes the Value assignment
	''' throw.
	''' </summary>
	Private Sub OnNumericMenuItemClicked(ByVal sender As Object, ByVal e As EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
		Dim Menu As ToolStripMenuItem
		Dim Sheet As ContextMenuStrip
		Menu = CType(sender, ToolStripMenuItem) 'this is the selected menu item
		Sheet = CType(Menu.Owner, ContextMenuStrip) 'that item belongs to this menu
		Dim Name As NumericUpDown
		Name = CType(Sheet.SourceControl, NumericUpDown)
		Name.Value = CInt(Menu.Text)
	End Sub
	''' <summary>
	''' Same steps as OnNumericMenuItemClicked, for the TSM2 item set.
	''' </summary>
	Private Sub OnNumericMenuItemSelected(ByVal sender As Object, ByVal e As EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
		Dim Menu As ToolStripMenuItem
		Dim Sheet As ContextMenuStrip
		Menu = CType(sender, ToolStripMenuItem) 'this is the selected menu item
		Sheet = CType(Menu.Owner, ContextMenuStrip) 'that item belongs to this menu
		Dim Name As NumericUpDown
		Name = CType(Sheet.SourceControl, NumericUpDown)
		Name.Value = CInt(Menu.Text)
	End Sub

	Private Sub FillLineItems(ByVal D As Integer)
		GetCheckedListBox16().Items.Clear()
		Dim I As Integer
		For I = 1 To _pieChart.NumLines
			Dim Message As String
			Dim Chk As Boolean
			Message = "Line " + I.ToString
			If _pieChart.Line(I).Active Then Chk = True Else Chk = False
			GetCheckedListBox16().Items.Add(Message, Chk)
		Next I
		' _isPieFlagD is True only while SelectedIndex is set, the step that raises
		' selection-change events.
		_isPieFlagD = True
		GetCheckedListBox16().SelectedIndex = D
		_isPieFlagD = False
	End Sub
	Private Sub FillCommentItems(ByVal D As Integer)
		GetCheckedListBox20().Items.Clear()
		Dim I As Integer
		For I = 1 To _pieChart.Labs.NumComments
			Dim Message As String
			Dim Chk As Boolean
			Message = _pieChart.Labs.Comments(I).Text 'label text
			If _pieChart.Labs.Comments(I).Active Then Chk = True Else Chk = False
			GetCheckedListBox20().Items.Add(Message, Chk)
		Next I
		' D goes through SpecialFunctions.CountCombinations together with the last zero-based
		' index, NumComments - 1, and the result is what gets selected.
		D = SpecialFunctions.CountCombinations(D, _pieChart.Labs.NumComments - 1)
		GetCheckedListBox20().SelectedIndex = D
	End Sub
	''' <summary>
	''' Items follow GroupOrder, and each item's check state is read from GroupLabels at that group
	''' number, not at I. With GroupOrder 3,1,2 the items are Group 3, Group 1, Group 2, and item 0
	''' reflects GroupLabels(3).
	''' </summary>
	Private Sub FillGroupLabelItems(ByVal D As Integer)
		GetCheckedListBox12().Items.Clear()
		Dim I As Integer
		For I = 1 To _pieChart.Legend.NumGLab
			Dim Message As String, Chk As Boolean
			Message = "Group " + _pieChart.Legend.GroupOrder(I).ToString
			Chk = True
			If _pieChart.Legend.GroupLabels(_pieChart.Legend.GroupOrder(I)).Show = False Then Chk = False
			GetCheckedListBox12().Items.Add(Message, Chk)
		Next I
		GetCheckedListBox12().SelectedIndex = D
	End Sub

	''' <summary>
	''' For each group index, up to three items are added in the order Labels, Values, Percents, one
	''' for each enabled kind, so the kinds interleave per group. With Labels and Percents enabled
	''' and two groups, the list is G1 Labels, G1 Percents, G2 Labels, G2 Percents. If the opening
	''' test fails, the list stays empty and no selection is made.
	''' </summary>
	Private Sub FillLegendLabelItems(ByVal D As Integer)
		GetCheckedList18().Items.Clear()
		If _pieChart.LegendLabelsOut.ShowGroups + _pieChart.LegendLabelsValues.ShowGroups + _pieChart.LegendLabelsPercents.ShowGroups > 0 Then
			Dim I As Integer
			For I = 1 To _pieChart.LegendLabelsOut.NumGLab
				Dim Message As String
				Dim Chk As Boolean
				If _pieChart.LegendLabelsOut.ShowGroups Then
					Message = "Group " + _pieChart.LegendLabelsOut.GroupOrder(I).ToString + " Labels"
					Chk = True
					If _pieChart.LegendLabelsOut.GLab(_pieChart.LegendLabelsOut.GroupOrder(I)).Show = False Then Chk = False
					GetCheckedList18().Items.Add(Message, Chk)
				End If

				If _pieChart.LegendLabelsValues.ShowGroups Then
					Message = "Group " + _pieChart.LegendLabelsValues.GroupOrder(I).ToString + " Values"
					Chk = True
					If _pieChart.LegendLabelsValues.GLab(_pieChart.LegendLabelsValues.GroupOrder(I)).Show = False Then Chk = False
					GetCheckedList18().Items.Add(Message, Chk)
				End If
				If _pieChart.LegendLabelsPercents.ShowGroups Then
					Message = "Group " + _pieChart.LegendLabelsPercents.GroupOrder(I).ToString + " Percents"
					Chk = True
					If _pieChart.LegendLabelsPercents.GLab(_pieChart.LegendLabelsPercents.GroupOrder(I)).Show = False Then Chk = False
					GetCheckedList18().Items.Add(Message, Chk)
				End If
			Next I
			GetCheckedList18().SelectedIndex = D
		End If
	End Sub
	Private Sub FillConnectingLineItems(ByVal D As Integer)
		GetCheckedList96().Items.Clear()
		If _pieChart.ConnectingLines.ShowGroups Then
			Dim I As Integer
			For I = 1 To _pieChart.ConnectingLines.NumGLab
				Dim Message As String, Chk As Boolean
				Message = "Group " + I.ToString + " Lines"
				Chk = True
				If _pieChart.ConnectingLines.GLine(I).Show = False Then Chk = False
				GetCheckedList96().Items.Add(Message, Chk)
			Next I
			GetCheckedList96().SelectedIndex = D
		End If
	End Sub
	Private Sub FillExtraSymbolItems(ByVal D As Integer)
		GetCheckedListBox18().Items.Clear()
		Dim I As Integer
		For I = 1 To _pieChart.ExtraSymbols.NumGroups
			Dim Message As String
			Dim Chk As Boolean
			Message = "Group " + I.ToString
			If _pieChart.ExtraSymbols.Ref(I).Active Then Chk = True Else Chk = False
			GetCheckedListBox18().Items.Add(Message, Chk)
		Next
		' D - 1 and 0 go to SpecialFunctions.Add, and the result becomes the selected index.
		D = SpecialFunctions.Add(D - 1, 0)
		GetCheckedListBox18().SelectedIndex = D
	End Sub
#End Region

	Private Sub OnExitClicked(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.FormClosing
		Me.Hide()
		Application.DoEvents()
		Dim Tempf As Integer
		' PlotHeight is held across closing the spread form so the value saved below is the one
		' from before that close.
		Tempf = GlobalSettings.PlotHeight
		AppHost.Forms.SpreadForm.Close()
		GlobalSettings.PlotHeight = Tempf
		ImageFactory.SaveSplitterSetting(Me, CStr(SplitContainerFirst.SplitterDistance))
		ImageFactory.SaveAppSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
		_isPieFlagA = True
		If _pieFieldO = 1 Then
			' CancelAsync only requests cancellation, and the worker sees it through
			' CancellationPending.
			BackgroundWorkerFirst.CancelAsync()
		End If
		' Metafiles are deleted only when no background work was running (_pieFieldO = 0) and
		' IsEmptyName returns nonzero for the name.
		If PathHelper.IsEmptyName(ChartInput.SpInParms.MetaFileName) <> 0 Then
			If _pieFieldO = 0 Then
				PathHelper.DeleteMetaFiles(ChartInput.SpInParms.MetaFileName)
			End If
		End If
	End Sub

	''' <summary>
	''' This runs on every resize, reapplying the collapse state from _pieFieldL to
	''' MainSplitContainer and then the fixed-panel setting of SplitContainerFirst.
	''' </summary>
	Private Sub OnSplitterChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles Me.Resize
		Dim R As Integer
		R = _pieFieldL
		ChartHelpers.SetSplitPanelCollapse(R, MainSplitContainer)
		ChartHelpers.UpdateSplitFixedPanel(SplitContainerFirst)
	End Sub
End Class
End Namespace
