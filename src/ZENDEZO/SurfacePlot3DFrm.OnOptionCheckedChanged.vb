' Reacts to the form's option check boxes through one shared handler. The handler reads the
' sender's Name, finds the matching field, and passes that check box to PlotRenderer3 together
' with a setting of SurfacePlot, plus a companion control in most cases. Some cases add links
' between settings: contour projection keeps two panels enabled, and a reference line's label
' copies the reference state. Reference, tick and grid cases then call UpdateAxisOptions, and
' legend label cases pick their entry through an index map. Any case, including no match, ends
' with RefreshPlot(False), and nothing runs while _eventsEnabled is False.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Every option control here is declared WithEvents. Many check boxes are listed beside the
	''' panel, button, split button or combo box that OnOptionCheckedChanged hands to PlotRenderer3
	''' together with them.
	''' </summary>
	Friend WithEvents CheckBox022 As CheckBoxNC
	Friend WithEvents Panel063 As PanelNC
	Friend WithEvents CheckBox03 As CheckBoxNC
	Friend WithEvents CheckBox042 As CheckBoxNC
	Friend WithEvents OverlayCheckBox As CheckBoxNC
	Friend WithEvents PlotPanel2 As PanelNC
	Friend WithEvents SurfaceCheckBox As CheckBoxNC
	Friend WithEvents LabelCheckBox As CheckBoxNC
	Friend WithEvents OptionsSplitButton As SplitButton
	Friend WithEvents GridCheckBox As CheckBoxNC
	Friend WithEvents LegendComboBox As ComboBoxNC
	Friend WithEvents Check03 As CheckBoxNC
	Friend WithEvents Split02 As SplitButton
	Friend WithEvents Check02 As CheckBoxNC
	Friend WithEvents Panel043 As PanelNC
	Friend WithEvents Check01 As CheckBoxNC
	Friend WithEvents Panel023 As PanelNC
	Friend WithEvents CheckBox14 As CheckBoxNC
	Friend WithEvents Panel014 As PanelNC
	Friend WithEvents CheckBox132 As CheckBoxNC
	Friend WithEvents CheckBox7 As CheckBoxNC
	Friend WithEvents CheckBox12 As CheckBoxNC
	Friend WithEvents Axis4LabelCheckBox As CheckBoxNC
	Friend WithEvents Axis4LabelPanel As PanelNC
	Friend WithEvents CheckBox162 As CheckBoxNC
	Friend WithEvents Panel02 As PanelNC
	Friend WithEvents CheckBox15 As CheckBoxNC
	Friend WithEvents Panel6 As PanelNC
	Friend WithEvents CheckBox24 As CheckBoxNC
	Friend WithEvents CheckBox23 As CheckBoxNC
	Friend WithEvents Axis4LineCheckBox As CheckBoxNC
	Friend WithEvents Axis4LinePanel As PanelNC
	Friend WithEvents CheckBox22 As CheckBoxNC
	Friend WithEvents CheckBox21 As CheckBoxNC
	Friend WithEvents Panel72 As PanelNC
	Friend WithEvents CheckBox26 As CheckBoxNC
	Friend WithEvents CheckBox25 As CheckBoxNC
	Friend WithEvents Axis4RefCheckBox As CheckBoxNC
	Friend WithEvents Axis4RefPanel As PanelNC
	Friend WithEvents CheckBox18 As CheckBoxNC
	Friend WithEvents Button112 As ButtonNC
	Friend WithEvents CheckBox17 As CheckBoxNC
	Friend WithEvents Button19 As ButtonNC
	Friend WithEvents Button21 As ButtonNC
	Friend WithEvents Axis4MajorTickCheckBox As CheckBoxNC
	Friend WithEvents Axis4MajorTickButton As ButtonNC
	Friend WithEvents CheckBox20 As CheckBoxNC
	Friend WithEvents Button12 As ButtonNC
	Friend WithEvents CheckBox192 As CheckBoxNC
	Friend WithEvents Button18 As ButtonNC
	Friend WithEvents CheckBox6 As CheckBoxNC
	Friend WithEvents Button09 As ButtonNC
	Friend WithEvents Button20 As ButtonNC
	Friend WithEvents Axis4MinorTickCheckBox As CheckBoxNC
	Friend WithEvents Axis4MinorTickButton As ButtonNC
	Friend WithEvents CheckBox08 As CheckBoxNC
	Friend WithEvents SplitButton6 As SplitButton
	Friend WithEvents CheckBox09 As CheckBoxNC
	Friend WithEvents SplitButton5 As SplitButton
	Friend WithEvents CheckBox10 As CheckBoxNC
	Friend WithEvents SplitButton4 As SplitButton
	Friend WithEvents CheckBox11 As CheckBoxNC
	Friend WithEvents SplitButton3 As SplitButton
	Friend WithEvents CheckBox02 As CheckBoxNC
	Friend WithEvents Axis4MajorGridSplitButton As SplitButton
	Friend WithEvents Axis4MinorGridCheckBox As CheckBoxNC
	Friend WithEvents Axis4MinorGridSplitButton As SplitButton
	Friend WithEvents CheckBox182 As CheckBoxNC
	Friend WithEvents Panel09 As PanelNC
	Friend WithEvents CheckBox16 As CheckBoxNC
	Friend WithEvents Panel08 As PanelNC
	Friend WithEvents CheckBox05 As CheckBoxNC
	Friend WithEvents Panel062 As PanelNC
	Friend WithEvents CheckBox062 As CheckBoxNC
	Friend WithEvents Panel052 As PanelNC
	Friend WithEvents CheckBox033 As CheckBoxNC
	Friend WithEvents Panel03 As PanelNC
	Friend WithEvents CheckBox04 As CheckBoxNC
	Friend WithEvents Panel025 As PanelNC
	Friend WithEvents CheckBox44 As CheckBoxNC
	Friend WithEvents SplitButton36 As SplitButton
	Friend WithEvents CheckBox01 As CheckBoxNC
	Friend WithEvents CheckBox50 As CheckBoxNC
	Friend WithEvents Panel54 As PanelNC
	Friend WithEvents CheckBox52 As CheckBoxNC
	Friend WithEvents Panel68 As PanelNC
	Friend WithEvents CheckBox46 As CheckBoxNC
	Friend WithEvents Panel60 As PanelNC
	Friend WithEvents CheckBox032 As CheckBoxNC
	Friend WithEvents CheckBox37 As CheckBoxNC
	Friend WithEvents Panel31 As PanelNC
	Friend WithEvents CheckBox32 As CheckBoxNC
	Friend WithEvents CheckBox1 As CheckBoxNC
	Friend WithEvents SplitButton13 As SplitButton
	Friend WithEvents CheckBox13 As CheckBoxNC
	Friend WithEvents CheckedListBox45 As System.Windows.Forms.CheckedListBox
	Friend WithEvents CheckBox142 As CheckBoxNC
	Friend WithEvents CheckedListBox44 As System.Windows.Forms.CheckedListBox
	Friend WithEvents CheckBox40 As CheckBoxNC
	Friend WithEvents Panel38 As PanelNC
	Friend WithEvents CheckBox43 As CheckBoxNC
	Friend WithEvents Panel41 As PanelNC
	Friend WithEvents CheckBox53 As CheckBoxNC
	Friend WithEvents Panel49 As PanelNC
	Friend WithEvents CheckBoxA As CheckBoxNC
	Friend WithEvents Panel542 As PanelNC
	Friend WithEvents CheckBoxControl36 As CheckBoxNC
	Friend WithEvents PanelControl30 As PanelNC
	Friend WithEvents CheckBoxControl35 As CheckBoxNC
	Friend WithEvents PanelControl28 As PanelNC
	Friend WithEvents CheckBoxControl34 As CheckBoxNC
	Friend WithEvents PanelControl26 As PanelNC
	Friend WithEvents CheckBoxControl33 As CheckBoxNC
	Friend WithEvents PanelControl24 As PanelNC
	Friend WithEvents CheckBoxControl55 As CheckBoxNC
	Friend WithEvents PanelControl51 As PanelNC
	Friend WithEvents CheckBoxControl54 As CheckBoxNC
	Friend WithEvents PanelControl49 As PanelNC
	Friend WithEvents CheckBox19 As CheckBoxNC
	Friend WithEvents CheckBox043 As CheckBoxNC
	Friend WithEvents CheckBox052 As CheckBoxNC
	Friend WithEvents CheckBox07 As CheckBoxNC
	Friend WithEvents CheckBox06 As CheckBoxNC
	Friend WithEvents CheckBox013 As CheckBoxNC
	Friend WithEvents CheckBox024 As CheckBoxNC
	Friend WithEvents Check04 As CheckBoxNC

	''' <summary>
	''' The sender is cast to CheckBox, so a sender of any other type makes CType throw
	''' InvalidCastException before any setting is touched.
	''' </summary>
	Private Sub OnOptionCheckedChanged(sender As Object, e As EventArgs)

		' When _eventsEnabled is False, the handler returns before changing any setting or
		' redrawing. Check states changed during that time therefore have no side effects here.
		If Not _eventsEnabled Then Exit Sub
		Dim objname As String = CType(sender, CheckBox).Name

		' Matching is by Name string, not by object reference. The first Case whose control name
		' equals the sender's name wins, so controls sharing a name would all run that first case.
		' A name that matches no case skips every branch but still reaches the redraw at the end.
		Select Case objname

			Case CheckBox022.Name
				' The toggle is called first, and the projection test comes after it. So the
				' enable below overrides whatever the toggle did to Panel063.
				PlotRenderer3.ToggleControlAndFlag(CheckBox022, Panel063, SurfacePlot.ShowGradientFill)
				' While ShowContourProjection is Yes, Panel063 is forced enabled after the toggle.
				' For example, unchecking CheckBox022 with projection on still leaves Panel063
				' enabled.
				If SurfacePlot.ShowContourProjection = Enums._YesNo.Yes Then
					Panel063.Enabled = True
				End If

			Case CheckBox03.Name
				' This is a plain flag update with no companion control to enable or disable. The
				' same holds for the next case and for SurfaceCheckBox.
				PlotRenderer3.SetFlagFromCheckBox(CheckBox03, SurfacePlot.SmoothGradient)

			Case CheckBox042.Name
				PlotRenderer3.SetFlagFromCheckBox(CheckBox042, SurfacePlot.SmoothShading)

			Case OverlayCheckBox.Name
				' This follows the same pattern as CheckBox022. Surface lines toggle with
				' PlotPanel2, and the projection test that follows keeps PlotPanel2 enabled while
				' projection is Yes.
				PlotRenderer3.ToggleControlAndFlag(OverlayCheckBox, PlotPanel2, SurfacePlot.ShowSurfaceLines)
				If SurfacePlot.ShowContourProjection = Enums._YesNo.Yes Then
					PlotPanel2.Enabled = True
				End If

			Case SurfaceCheckBox.Name
				PlotRenderer3.SetFlagFromCheckBox(SurfaceCheckBox, SurfacePlot.SurfaceLineColorFromGradient)

			Case LabelCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(LabelCheckBox, OptionsSplitButton, SurfacePlot.DataSymbols.ShowSymbols)

			Case GridCheckBox.Name
				' The contour projection flag is tested right after this call. So the branch below
				' depends on the value the flag holds once the toggle has run.
				PlotRenderer3.ToggleControlAndFlag(GridCheckBox, LegendComboBox, SurfacePlot.ShowContourProjection)

				' With projection Yes, both dependent panels are enabled whatever their own check
				' boxes show.
				If SurfacePlot.ShowContourProjection = Enums._YesNo.Yes Then
					Panel063.Enabled = True
					PlotPanel2.Enabled = True
				Else
					' With projection off, the two toggles run again from CheckBox022 and
					' OverlayCheckBox. Each panel's state then comes from its own check box
					' instead of the forced enable.
					PlotRenderer3.ToggleControlAndFlag(CheckBox022, Panel063, SurfacePlot.ShowGradientFill)
					PlotRenderer3.ToggleControlAndFlag(OverlayCheckBox, PlotPanel2, SurfacePlot.ShowSurfaceLines)
				End If

			'Frames
			Case Check03.Name
				' These are the plot data's background frame, background fill and interior fill.
				' Each is paired with one companion control and has no further links.
				PlotRenderer3.ToggleControlAndFlag(Check03, Split02, SurfacePlot.PlotData.ShowBackgroundFrame)

			Case Check02.Name
				PlotRenderer3.ToggleControlAndFlag(Check02, Panel043, SurfacePlot.PlotData.ShowBackgroundFill)

			Case Check01.Name
				PlotRenderer3.ToggleControlAndFlag(Check01, Panel023, SurfacePlot.PlotData.ShowInteriorFill)

			'Show Labels
			Case CheckBox14.Name
				' Axis indices do not follow the order of the cases: CheckBox7 drives Axis(3)
				' while CheckBox12 drives Axis(2). The same 0, 1, 3, 2, 4 order repeats for line,
				' reference and tick cases, so check the index before editing a case.
				PlotRenderer3.ToggleControlAndFlag(CheckBox14, Panel014, SurfacePlot.Axis(0).Label.Active)

			Case CheckBox132.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox132, Panel5, SurfacePlot.Axis(1).Label.Active)

			Case CheckBox7.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox7, Panel3, SurfacePlot.Axis(3).Label.Active)

			Case CheckBox12.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox12, Panel4, SurfacePlot.Axis(2).Label.Active)

			Case Axis4LabelCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(Axis4LabelCheckBox, Axis4LabelPanel, SurfacePlot.Axis(4).Label.Active)

			Case CheckBox162.Name
				' These are the axis line switches, in the same 0, 1, 3, 2, 4 axis order as the
				' label cases above. None of them calls UpdateAxisOptions.
				PlotRenderer3.ToggleControlAndFlag(CheckBox162, Panel02, SurfacePlot.Axis(0).Line.Active)

			Case CheckBox15.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox15, Panel6, SurfacePlot.Axis(1).Line.Active)

			Case CheckBox24.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox24, PanelNc7, SurfacePlot.Axis(3).Line.Active)

			Case CheckBox23.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox23, PanelNc6, SurfacePlot.Axis(2).Line.Active)

			Case Axis4LineCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(Axis4LineCheckBox, Axis4LinePanel, SurfacePlot.Axis(4).Line.Active)

			Case CheckBox22.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox22, Panel1, SurfacePlot.Axis(0).Ref.Active)
				' The reference label's Active is copied from Ref.Active only after the toggle
				' call. The label therefore takes whatever reference state that call left;
				' swapping these two steps would copy the earlier value.
				SurfacePlot.Axis(0).Ref.Label.Active = SurfacePlot.Axis(0).Ref.Active
				' UpdateAxisOptions follows every reference, tick and grid change, but it is not
				' called for label or line changes.
				UpdateAxisOptions()

			Case CheckBox21.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox21, Panel72, SurfacePlot.Axis(1).Ref.Active)
				SurfacePlot.Axis(1).Ref.Label.Active = SurfacePlot.Axis(1).Ref.Active
				UpdateAxisOptions()

			Case CheckBox26.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox26, Panel8, SurfacePlot.Axis(3).Ref.Active)
				SurfacePlot.Axis(3).Ref.Label.Active = SurfacePlot.Axis(3).Ref.Active
				UpdateAxisOptions()

			Case CheckBox25.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox25, Panel2, SurfacePlot.Axis(2).Ref.Active)
				SurfacePlot.Axis(2).Ref.Label.Active = SurfacePlot.Axis(2).Ref.Active
				UpdateAxisOptions()

			Case Axis4RefCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(Axis4RefCheckBox, Axis4RefPanel, SurfacePlot.Axis(4).Ref.Active)
				' Axis(4) keeps the same order of steps as axes 0 to 3: toggle, copy the reference
				' state into its label, then update the axis options.
				SurfacePlot.Axis(4).Ref.Label.Active = SurfacePlot.Axis(4).Ref.Active
				UpdateAxisOptions()

			'Tic marks and gridlines
			Case CheckBox18.Name
				' Each major tick switch is paired with a button rather than a panel.
				' UpdateAxisOptions is then called, just as in the reference cases.
				PlotRenderer3.ToggleControlAndFlag(CheckBox18, Button112, SurfacePlot.Axis(0).TickMajor.Active)
				UpdateAxisOptions()

			Case CheckBox17.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox17, Button19, SurfacePlot.Axis(1).TickMajor.Active)
				UpdateAxisOptions()

			Case CheckBox4.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox4, Button10, SurfacePlot.Axis(3).TickMajor.Active)
				UpdateAxisOptions()

			Case CheckBox3.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox3, Button21, SurfacePlot.Axis(2).TickMajor.Active)
				UpdateAxisOptions()

			Case Axis4MajorTickCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(Axis4MajorTickCheckBox, Axis4MajorTickButton, SurfacePlot.Axis(4).TickMajor.Active)
				UpdateAxisOptions()

			Case CheckBox20.Name
				' These are the minor tick switches for axes 0, 1, 3, 2 and 4 in that order. Each
				' is again paired with a button, followed by UpdateAxisOptions.
				PlotRenderer3.ToggleControlAndFlag(CheckBox20, Button12, SurfacePlot.Axis(0).TickMinor.Active)
				UpdateAxisOptions()

			Case CheckBox192.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox192, Button18, SurfacePlot.Axis(1).TickMinor.Active)
				UpdateAxisOptions()

			Case CheckBox6.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox6, Button09, SurfacePlot.Axis(3).TickMinor.Active)
				UpdateAxisOptions()

			Case CheckBox5.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox5, Button20, SurfacePlot.Axis(2).TickMinor.Active)
				UpdateAxisOptions()

			Case Axis4MinorTickCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(Axis4MinorTickCheckBox, Axis4MinorTickButton, SurfacePlot.Axis(4).TickMinor.Active)
				UpdateAxisOptions()

			Case CheckBox08.Name
				' Grid lines are handled only for Axis(2), Axis(0) and Axis(4), each with a major
				' and a minor case. Axes 1 and 3 have no grid case in this handler.
				PlotRenderer3.ToggleControlAndFlag(CheckBox08, SplitButton6, SurfacePlot.Axis(2).GridMajor.Active)
				UpdateAxisOptions()

			Case CheckBox09.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox09, SplitButton5, SurfacePlot.Axis(2).GridMinor.Active)
				UpdateAxisOptions()

			Case CheckBox10.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox10, SplitButton4, SurfacePlot.Axis(0).GridMajor.Active)
				UpdateAxisOptions()

			Case CheckBox11.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox11, SplitButton3, SurfacePlot.Axis(0).GridMinor.Active)
				UpdateAxisOptions()

			Case CheckBox02.Name
				' The Axis(4) major grid is driven by CheckBox02, while its minor grid uses
				' Axis4MinorGridCheckBox.
				PlotRenderer3.ToggleControlAndFlag(CheckBox02, Axis4MajorGridSplitButton, SurfacePlot.Axis(4).GridMajor.Active)
				UpdateAxisOptions()

			Case Axis4MinorGridCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(Axis4MinorGridCheckBox, Axis4MinorGridSplitButton, SurfacePlot.Axis(4).GridMinor.Active)
				UpdateAxisOptions()

			'Walls
			Case CheckBox182.Name
				' Wall indices run 5, 4, 0, 1, 2, 3 in case order. Each wall's Visible flag is
				' paired with its own panel, and no wall case calls UpdateAxisOptions.
				PlotRenderer3.ToggleControlAndFlag(CheckBox182, Panel09, SurfacePlot.Wall(5).Visible)
			Case CheckBox16.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox16, Panel08, SurfacePlot.Wall(4).Visible)
			Case CheckBox05.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox05, Panel062, SurfacePlot.Wall(0).Visible)
			Case CheckBox062.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox062, Panel052, SurfacePlot.Wall(1).Visible)
			Case CheckBox033.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox033, Panel03, SurfacePlot.Wall(2).Visible)
			Case CheckBox04.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox04, Panel025, SurfacePlot.Wall(3).Visible)

			'3D Layout
			Case CheckBox44.Name
				' The custom light color flag is paired with SplitButton36.
				PlotRenderer3.ToggleControlAndFlag(CheckBox44, SplitButton36, SurfacePlot.UseCustomLightColor)
			Case CheckBox01.Name
				' Layout3D.Decision is set without a companion control. UpdateControlStates is
				' then called, and this is the only case in the handler that calls it.
				PlotRenderer3.SetFlagFromCheckBox(CheckBox01, SurfacePlot.Layout3D.Decision)
				UpdateControlStates()

			Case CheckBox50.Name
				' The fill strips use indices 0, 1 and 2, each paired with its own panel.
				PlotRenderer3.ToggleControlAndFlag(CheckBox50, Panel54, SurfacePlot.FillStrip(0).Visible)
			Case CheckBox52.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox52, Panel68, SurfacePlot.FillStrip(1).Visible)
			Case CheckBox46.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox46, Panel60, SurfacePlot.FillStrip(2).Visible)

			Case CheckBox032.Name
				' Legend.Active is set alone. Toggling the legend itself enables or disables no
				' control in this handler.
				PlotRenderer3.SetFlagFromCheckBox(CheckBox032, SurfacePlot.Legend.Active)

			Case CheckBox37.Name
				' These are the legend title label, the second label, the frame and the fill. Each
				' flag is paired with its own companion control.
				PlotRenderer3.ToggleControlAndFlag(CheckBox37, Panel31, SurfacePlot.Legend.Label.Active)
			Case CheckBox32.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox32, Panel33, SurfacePlot.Legend.Label2.Active)
			Case CheckBox1.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox1, SplitButton13, SurfacePlot.Legend.ShowFrame)
			Case CheckBox2.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox2, PanelNc17, SurfacePlot.Legend.ShowFill)

			Case CheckBox13.Name
				' The list box's SelectedIndex is shifted by one before the map lookup. Selecting
				' the first item (index 0) reads key 1, and with nothing selected (index -1) the
				' key is 0. The mapped value, not the list position, indexes ValueLabels2, so the
				' map has to stay in step with the items of CheckedListBox45.
				Dim lv As Integer = _vLabIndexMap(CheckedListBox45.SelectedIndex + 1)
				PlotRenderer3.SetFlagFromCheckBox(CheckBox13, SurfacePlot.Legend.ValueLabels2(lv).NewColumn)
			Case CheckBox142.Name
				' Symbol labels follow the same pattern as value labels, using CheckedListBox44
				' and _sLabIndexMap to pick the SymbolLabels entry.
				Dim slv As Integer = _sLabIndexMap(CheckedListBox44.SelectedIndex + 1)
				PlotRenderer3.SetFlagFromCheckBox(CheckBox142, SurfacePlot.Legend.SymbolLabels(slv).NewColumn)
			Case CheckBox40.Name
				' Each legend label case reads the list selection at the moment its check box
				' changes. The setting therefore lands on whichever entry is selected then;
				' changing the selection afterwards does not move it.
				Dim lv As Integer = _vLabIndexMap(CheckedListBox45.SelectedIndex + 1)
				PlotRenderer3.ToggleControlAndFlag(CheckBox40, Panel38, SurfacePlot.Legend.ValueLabels2(lv).ShowVertSpace)
			Case CheckBox43.Name
				Dim slv As Integer = _sLabIndexMap(CheckedListBox44.SelectedIndex + 1)
				PlotRenderer3.ToggleControlAndFlag(CheckBox43, Panel41, SurfacePlot.Legend.SymbolLabels(slv).ShowVertSpace)
			Case CheckBox53.Name
				Dim lv As Integer = _vLabIndexMap(CheckedListBox45.SelectedIndex + 1)
				PlotRenderer3.ToggleControlAndFlag(CheckBox53, Panel49, SurfacePlot.Legend.ValueLabels2(lv).CustomTitle)
			Case CheckBoxA.Name
				Dim slv As Integer = _sLabIndexMap(CheckedListBox44.SelectedIndex + 1)
				PlotRenderer3.ToggleControlAndFlag(CheckBoxA, Panel542, SurfacePlot.Legend.SymbolLabels(slv).CustomTitle)
			Case CheckBoxControl36.Name
				Dim lv As Integer = _vLabIndexMap(CheckedListBox45.SelectedIndex + 1)
				' Custom font, layout, width and length each switch one value label option and
				' pair it with its own panel.
				PlotRenderer3.ToggleControlAndFlag(CheckBoxControl36, PanelControl30, SurfacePlot.Legend.ValueLabels2(lv).CustomFont)
			Case CheckBoxControl35.Name
				Dim lv As Integer = _vLabIndexMap(CheckedListBox45.SelectedIndex + 1)
				PlotRenderer3.ToggleControlAndFlag(CheckBoxControl35, PanelControl28, SurfacePlot.Legend.ValueLabels2(lv).CustomLayout)
			Case CheckBoxControl34.Name
				Dim lv As Integer = _vLabIndexMap(CheckedListBox45.SelectedIndex + 1)
				PlotRenderer3.ToggleControlAndFlag(CheckBoxControl34, PanelControl26, SurfacePlot.Legend.ValueLabels2(lv).CustomWidth)
			Case CheckBoxControl33.Name
				Dim lv As Integer = _vLabIndexMap(CheckedListBox45.SelectedIndex + 1)
				PlotRenderer3.ToggleControlAndFlag(CheckBoxControl33, PanelControl24, SurfacePlot.Legend.ValueLabels2(lv).CustomLength)
			Case CheckBoxControl55.Name
				Dim slv As Integer = _sLabIndexMap(CheckedListBox44.SelectedIndex + 1)
				' Symbol labels have custom font, layout and size cases here. There is no width or
				' length case for them.
				PlotRenderer3.ToggleControlAndFlag(CheckBoxControl55, PanelControl51, SurfacePlot.Legend.SymbolLabels(slv).CustomFont)
			Case CheckBoxControl54.Name
				Dim slv As Integer = _sLabIndexMap(CheckedListBox44.SelectedIndex + 1)
				PlotRenderer3.ToggleControlAndFlag(CheckBoxControl54, PanelControl49, SurfacePlot.Legend.SymbolLabels(slv).CustomLayout)
			Case CheckBox19.Name
				Dim slv As Integer = _sLabIndexMap(CheckedListBox44.SelectedIndex + 1)
				PlotRenderer3.ToggleControlAndFlag(CheckBox19, Panel16, SurfacePlot.Legend.SymbolLabels(slv).CustomSize)

			Case CheckBox043.Name
				' Title1 and Title2 are switched at index 3 by the first two cases and at index 2
				' by the next two. Each is paired with its own panel.
				PlotRenderer3.ToggleControlAndFlag(CheckBox043, PanelNc5, SurfacePlot.Labs.Title1(3).Active)
			Case CheckBox052.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox052, PanelNc4, SurfacePlot.Labs.Title2(3).Active)

			Case CheckBox07.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox07, PanelNc3, SurfacePlot.Labs.Title1(2).Active)
			Case CheckBox06.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox06, PanelNc2, SurfacePlot.Labs.Title2(2).Active)

			Case CheckBox013.Name
				' _numPointsFlag is set to 1 before each of the three integer-only limits changes,
				' for X, Y and Z alike. This handler never resets it.
				_numPointsFlag = 1
				PlotRenderer3.SetFlagFromCheckBox(CheckBox013, SurfacePlot.ContourLimits.XIntsOnly)

			Case CheckBox024.Name
				_numPointsFlag = 1
				PlotRenderer3.SetFlagFromCheckBox(CheckBox024, SurfacePlot.ContourLimits.YIntsOnly)

			Case Check04.Name
				_numPointsFlag = 1
				PlotRenderer3.SetFlagFromCheckBox(Check04, SurfacePlot.ContourLimits.ZIntsOnly)
		End Select

		' The redraw runs after every event that passes the _eventsEnabled guard, including names
		' that matched no case. It always receives False.
		RefreshPlot(False)

	End Sub

End Class

End Namespace
