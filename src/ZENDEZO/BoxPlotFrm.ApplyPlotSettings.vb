' Configures a box-plot options form for the current plot kind, factor count and data input type,
' then enables the Y-axis tick buttons from the plot's axis state. ApplyPlotSettings pushes the
' form type into _boxPlot, reads back its plot kind, shows the panel for that kind, picks axis
' label strings and swaps the one-factor and multi-factor control sets. It then relabels and
' re-tags check boxes for summary-style inputs and sets the window and exit-menu titles.
' RefreshAxisOptions reduces the four axes to four on/off tick flags, which must be current before
' the buttons' Enabled state is trusted.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO 
Partial Public NotInheritable Class BoxPlotFrm
	Inherits System.Windows.Forms.Form
	
	Private Sub ApplyPlotSettings()
		
		' FormType is assigned before ApplyFormSettings runs, and PlotType is only read after
		' both, so the rest of the method works from the applied settings.
		_boxPlot.FormType = CurrentFormType
		_boxPlot.ApplyFormSettings()
		
		' Hides all six plot-kind panels, or shows all six when the plot kind is Slot6. The Select
		' below then turns on only the panel for the current kind.
		_isMeansPlot = (_boxPlot.PlotType = LegendDrawing.PlotKind.Slot6)
		Panel172.Visible = _isMeansPlot
		PanelControl22.Visible = _isMeansPlot
		Panel16.Visible = _isMeansPlot
		Panel192.Visible = _isMeansPlot
		Panel132.Visible = _isMeansPlot
		_panel20.Visible = _isMeansPlot
		
		Select Case _boxPlot.PlotType
			Case LegendDrawing.PlotKind.Slot0
				Panel172.Visible = True
				_xLabel = StringTable.ReadString(120006)
				_yLabel = StringTable.ReadString(120013)
				
			' No panel is switched on here because all six are already visible for this kind.
			Case LegendDrawing.PlotKind.Slot6
				_xLabel = StringTable.ReadString(120020)
				_yLabel = StringTable.ReadString(120037)
				
			Case LegendDrawing.PlotKind.Slot2
				PanelControl22.Visible = True
				_xLabel = StringTable.ReadString(120048)
				_yLabel = StringTable.ReadString(39416)
				
			Case LegendDrawing.PlotKind.Slot4
				Panel16.Visible = True
				' In the Slot4 case with one factor, PanelControl2 is hidden on top of showing
				' Panel16.
				If _boxPlot.NumFactors = 1 Then PanelControl2.Visible = False
				_xLabel = StringTable.ReadString(120055)
				_yLabel = StringTable.ReadString(120062)
				
			Case LegendDrawing.PlotKind.Slot1
				Panel192.Visible = True
				_xLabel = StringTable.ReadString(120069)
				_yLabel = StringTable.ReadString(120078)
				
			Case LegendDrawing.PlotKind.Slot3
				Panel132.Visible = True
				_xLabel = StringTable.ReadString(120095)
				_yLabel = StringTable.ReadString(120104)
				
			Case LegendDrawing.PlotKind.Slot5
				_panel20.Visible = True
				_xLabel = StringTable.ReadString(120113)
				_yLabel = StringTable.ReadString(120120)
				
		End Select
		
		' One factor shows the split buttons and hides the plain buttons, the two panels,
		' LabelNC22 and the spin box. More than one factor does the reverse.
		If _boxPlot.NumFactors = 1 Then
			CheckBoxSlot100.Text = StringTable.ReadString(31164)
			HeadingUnderlineSlot39.LabelText = StringTable.ReadString(30546)
			HeadingUnderlineSlot33.LabelText = StringTable.ReadString(31207)
			TabPageTwo.Text = StringTable.ReadString(26756)
			
			PanelNC162.Visible = False
			PanelControl5.Visible = False
			GetButtonNC3().Visible = False
			GetButtonNC1().Visible = False
			GetButtonNC8().Visible = False
			GetButtonControl32().Visible = False
			GetSplitButton1().Visible = True
			GetSplitButton2().Visible = True
			GetSplitButton3().Visible = True
			GetSplitButtonControl30().Visible = True
			
			LabelNC22.Visible = False
			GetSpinBoxNC5().Visible = False
		Else
			CheckBoxSlot100.Text = StringTable.ReadString(85256)
			HeadingUnderlineSlot39.LabelText = StringTable.ReadString(79383)
			HeadingUnderlineSlot33.LabelText = StringTable.ReadString(79352)
			TabPageTwo.Text = StringTable.ReadString(89439)
			
			PanelNC162.Visible = True
			PanelControl5.Visible = True
			
			GetSplitButton1().Visible = False
			GetSplitButton2().Visible = False
			GetSplitButton3().Visible = False
			GetSplitButtonControl30().Visible = False
			GetButtonNC3().Visible = True
			GetButtonNC1().Visible = True
			GetButtonNC8().Visible = True
			GetButtonControl32().Visible = True
			' Each multi-factor check box and button is moved onto the location of a matching
			' control, so the visible set takes the same places in the layout.
			GetCheckBoxNC8().Location = GetCheckBoxNC3().Location
			GetCheckBoxNC7().Location = GetCheckBoxNC2().Location
			GetCheckBoxNC1().Location = GetCheckBoxNC9().Location
			CheckBoxControl34.Location = CheckBoxControl26.Location
			GetButtonNC3().Location = ButtonNC4.Location
			GetButtonNC1().Location = ButtonNC2.Location
			GetButtonNC8().Location = ButtonNC9.Location
			GetButtonControl32().Location = GetButtonControl28().Location
			
			LabelNC22.Visible = True
			GetSpinBoxNC5().Visible = True
		End If
		
		
		' Only the Summary, MeansPlot and both Diffs input types change the check boxes. For any
		' other input type they keep the text and tags they already had.
		Select Case CurrentDataInputType
				
			Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
				
				GetCheckBoxNC8().Text = StringTable.ReadString(120131)
				' Each check box gets its own numeric Tag, and the numbers differ between input
				' types. For example, CheckBoxNC7 gets 449 for Summary, 458 for MeansPlot and 726
				' for either Diffs type.
				GetCheckBoxNC8().Tag = 451
				' CheckBoxNC7 and CheckBoxNC2 get the same caption string but different tags.
				Select Case CurrentDataInputType
					Case Enums._ProcDataInputType.Summary
						GetCheckBoxNC7().Text = StringTable.ReadString(83455)
						GetCheckBoxNC7().Tag = 449
						GetCheckBoxNC2().Text = StringTable.ReadString(83455)
						GetCheckBoxNC2().Tag = 450
						GetCheckBoxNC6().Text = StringTable.ReadString(120156)
						GetCheckBoxNC6().Tag = 456
					Case Enums._ProcDataInputType.MeansPlot
						GetCheckBoxNC7().Text = StringTable.ReadString(108516)
						GetCheckBoxNC7().Tag = 458
						GetCheckBoxNC2().Text = StringTable.ReadString(108516)
						GetCheckBoxNC2().Tag = 459
						GetCheckBoxNC6().Text = StringTable.ReadString(120185)
						GetCheckBoxNC6().Tag = 460
					Case Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
						GetCheckBoxNC7().Text = StringTable.ReadString(120202)
						GetCheckBoxNC7().Tag = 726
						GetCheckBoxNC2().Text = StringTable.ReadString(120202)
						GetCheckBoxNC2().Tag = 727
						GetCheckBoxNC6().Text = StringTable.ReadString(120225)
						GetCheckBoxNC6().Tag = 728
				End Select
				GetCheckBoxNC1().Text = StringTable.ReadString(120254)
				GetCheckBoxNC1().Tag = 452
				' These assignments run after the factor-count block, so for these input types
				' they hide CheckBoxControl34, the split button and the button even when that
				' block has just made them visible.
				CheckBoxControl34.Visible = False
				GetSplitButtonControl30().Visible = False
				GetButtonControl32().Visible = False
				
				GetCheckBoxNC3().Text = StringTable.ReadString(120131)
				GetCheckBoxNC3().Tag = 453
				GetCheckBoxNC9().Text = StringTable.ReadString(120254)
				GetCheckBoxNC9().Tag = 454
				CheckBoxControl26.Visible = False
				GetButtonControl28().Visible = False
				
				CheckBoxNC4.Text = StringTable.ReadString(120279)
				CheckBoxNC4.Tag = 455
				CheckBoxNC5.Text = StringTable.ReadString(120310)
				CheckBoxNC5.Tag = 457
				
				
		End Select
		
		
		' The window title joins the plot title, a separator string and a suffix that depends on
		' whether NumFactors is 1.
		Me.Text = _boxPlot.PlotTitle & StringTable.ReadString(82976) & If(_boxPlot.NumFactors = 1, StringTable.ReadString(83042), StringTable.ReadString(82997))
		ExitMenuItem.Text = _boxPlot.PlotTitle & StringTable.ReadString(83085)
		
	End Sub
	
	''' <summary>
	''' Sets _xMajorTicks, _xMinorTicks, _yMajorTicks and _yMinorTicks to 1 or 0. X uses Axis(2) and
	''' Axis(3), and Y uses Axis(0) and Axis(1).
	''' </summary>
	Private Sub RefreshAxisOptions()
		
		' All four flags start at 0, so a flag is 1 only if some element read in this call is
		' active.
		_xMajorTicks = 0
		_xMinorTicks = 0
		_yMajorTicks = 0
		_yMinorTicks = 0
		
		'Get details of X axis
		If _boxPlot.Axis(2).TickMinor.Active <> 0 Then
			' A minor flag turns on when the minor tick or the minor grid is active on either axis
			' of its pair.
			_xMinorTicks = 1
		End If
		If _boxPlot.Axis(3).TickMinor.Active <> 0 Then
			_xMinorTicks = 1
		End If
		
		If _boxPlot.Axis(2).GridMinor.Active <> 0 Then
			_xMinorTicks = 1
		End If
		If _boxPlot.Axis(3).GridMinor.Active <> 0 Then
			_xMinorTicks = 1
		End If
		
		If _boxPlot.Axis(0).TickMinor.Active <> 0 Then
			_yMinorTicks = 1
		End If
		If _boxPlot.Axis(1).TickMinor.Active <> 0 Then
			_yMinorTicks = 1
		End If
		
		If _boxPlot.Axis(0).GridMinor.Active <> 0 Then
			_yMinorTicks = 1
		End If
		If _boxPlot.Axis(1).GridMinor.Active <> 0 Then
			_yMinorTicks = 1
		End If
		
		' A major flag also counts the axis Ref element, along with the major tick and the major
		' grid.
		If _boxPlot.Axis(2).TickMajor.Active <> 0 Then
			_xMajorTicks = 1
		End If
		If _boxPlot.Axis(2).GridMajor.Active <> 0 Then
			_xMajorTicks = 1
		End If
		If _boxPlot.Axis(2).Ref.Active <> 0 Then
			_xMajorTicks = 1
		End If
		
		If _boxPlot.Axis(3).TickMajor.Active <> 0 Then
			_xMajorTicks = 1
		End If
		If _boxPlot.Axis(3).GridMajor.Active <> 0 Then
			_xMajorTicks = 1
		End If
		If _boxPlot.Axis(3).Ref.Active <> 0 Then
			_xMajorTicks = 1
		End If
		
		'Now for Y axis
		If _boxPlot.Axis(0).TickMajor.Active <> 0 Then
			_yMajorTicks = 1
		End If
		If _boxPlot.Axis(0).GridMajor.Active <> 0 Then
			_yMajorTicks = 1
		End If
		If _boxPlot.Axis(0).Ref.Active <> 0 Then
			_yMajorTicks = 1
		End If
		
		If _boxPlot.Axis(1).TickMajor.Active <> 0 Then
			_yMajorTicks = 1
		End If
		If _boxPlot.Axis(1).GridMajor.Active <> 0 Then
			_yMajorTicks = 1
		End If
		If _boxPlot.Axis(1).Ref.Active = 1 Then
			_yMajorTicks = 1
		End If
		
		' When Axis(1).Scale is 2, both Y flags are cleared, and when Axis(2).Scale is 2, both X
		' flags are cleared. For example, an active Axis(0) minor tick sets _yMinorTicks to 1, but
		' with Axis(1).Scale = 2 it goes back to 0 and ButtonSlot13 is disabled.
		Select Case _boxPlot.Axis(1).Scale
			Case 1
			Case 2
				_yMajorTicks = 0
				_yMinorTicks = 0
		End Select
		
		Select Case _boxPlot.Axis(2).Scale
			Case 1
			Case 2
				_xMajorTicks = 0
				_xMinorTicks = 0
		End Select
		
		' Only the Y flags drive buttons here. ButtonSlot20 follows _yMajorTicks, and the X flags
		' are only stored in their fields.
		If _yMajorTicks = 0 Then
			ButtonSlot20.Enabled = False
		Else
			ButtonSlot20.Enabled = True
		End If
		
		' ButtonSlot13 is enabled exactly when _yMinorTicks is nonzero.
		If _yMinorTicks = 0 Then
			ButtonSlot13.Enabled = False
		Else
			ButtonSlot13.Enabled = True
		End If
		
	End Sub
	
End Class
End Namespace
