' Routes option check-box changes on a chart settings form to the chart model. One shared handler
' reads the sender's Name, finds the matching check box, and passes that check box, a tied control
' and a chart flag to PlotRenderer3 helpers. Axis reference, tick and grid options also refresh
' the axis controls through UpdateAxisControls, and the 3D layout option refreshes the form
' through UpdateControlStates. Every event that passes the _eventsWired guard ends with
' RenderChart(False). The WithEvents fields hold the check boxes, panels, buttons and split
' buttons that the handler compares against or passes to the helpers.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Check boxes whose Name values the handler compares against; the handler casts its sender to
	''' CheckBox, so a control must be usable as a CheckBox for the Name lookup to run.
	''' </summary>
	Friend WithEvents CheckBox42 As CheckBoxNC
	Friend WithEvents Slot04 As CheckBoxNC
	Friend WithEvents Slot03 As CheckBoxNC
	Friend WithEvents CheckBox62 As CheckBoxNC
	Friend WithEvents CheckBox01 As CheckBoxNC
	Friend WithEvents CheckBox02 As CheckBoxNC
	Friend WithEvents CheckBox04 As CheckBoxNC
	Friend WithEvents CheckBox03 As CheckBoxNC
	Friend WithEvents CheckBox1 As CheckBoxNC
	Friend WithEvents ShowBorderCheckBox As CheckBoxNC
	Friend WithEvents ShowAxesCheckBox As CheckBoxNC
	Friend WithEvents CheckBox05 As CheckBoxNC
	Friend WithEvents CheckBox06 As CheckBoxNC
	Friend WithEvents Slot48 As CheckBoxNC
	Friend WithEvents ShowTitleCheckBox As CheckBoxNC
	Friend WithEvents EnableGradientCheckBox As CheckBoxNC
	Friend WithEvents CheckBox22 As CheckBoxNC
	Friend WithEvents CheckBox32 As CheckBoxNC
	Friend WithEvents Slot43 As CheckBoxNC
	Friend WithEvents EnableShadowCheckBox As CheckBoxNC
	Friend WithEvents ShowValuesCheckBox As CheckBoxNC
	Friend WithEvents CheckBox12 As CheckBoxNC
	Friend WithEvents Slot45 As CheckBoxNC
	Friend WithEvents ShowLegendCheckBox As CheckBoxNC
	Friend WithEvents ShowGridCheckBox As CheckBoxNC
	Friend WithEvents Slot13 As CheckBoxNC
	Friend WithEvents Slot25 As CheckBoxNC
	Friend WithEvents Slot24 As CheckBoxNC
	Friend WithEvents Slot34 As CheckBoxNC
	Friend WithEvents CheckBox10 As CheckBoxNC
	Friend WithEvents CheckBox9 As CheckBoxNC
	Friend WithEvents CheckBox8 As CheckBoxNC
	Friend WithEvents CheckBox7 As CheckBoxNC
	Friend WithEvents CheckBox6 As CheckBoxNC
	Friend WithEvents CheckGLabelCustomLabel As CheckBoxNC
	Friend WithEvents CheckGLabelCustomFont As CheckBoxNC
	Friend WithEvents CheckBoxNC5 As CheckBoxNC
	Friend WithEvents CheckBoxNC6 As CheckBoxNC
	Friend WithEvents ShowFootnoteCheckBox As CheckBoxNC
	Friend WithEvents Show3DCheckBox As CheckBoxNC
	Friend WithEvents CheckConnectBetweenGroups As CheckBoxNC
	Friend WithEvents CheckBox52 As CheckBoxNC
	Friend WithEvents CheckBoxWall2 As CheckBoxNC
	Friend WithEvents CheckBoxWall3 As CheckBoxNC
	Friend WithEvents Slot14 As CheckBoxNC
	Friend WithEvents Slot20 As CheckBoxNC
	Friend WithEvents Slot31 As CheckBoxNC

	''' <summary>
	''' Panels paired with check boxes in the handler; each is passed as the second argument to
	''' ToggleControlAndFlag.
	''' </summary>
	Friend WithEvents Panel103 As PanelNC
	Friend WithEvents Panel82 As PanelNC
	Friend WithEvents Panel01 As PanelNC
	Friend WithEvents ButtonPanel As PanelNC
	Friend WithEvents Panel07 As PanelNC
	Friend WithEvents Panel06 As PanelNC
	Friend WithEvents Panel24 As PanelNC
	Friend WithEvents BottomPanel As PanelNC
	Friend WithEvents TopPanel As PanelNC
	Friend WithEvents Panel09 As PanelNC
	Friend WithEvents Panel10 As PanelNC
	Friend WithEvents Slot49 As PanelNC
	Friend WithEvents OptionsPanel As PanelNC
	Friend WithEvents ToolbarPanel As PanelNC
	Friend WithEvents Panel32 As PanelNC
	Friend WithEvents Slot40 As PanelNC
	Friend WithEvents Panel9 As PanelNC
	Friend WithEvents Panel63 As PanelNC
	Friend WithEvents AxisPanel As PanelNC
	Friend WithEvents LegendPanel As PanelNC
	Friend WithEvents ChartPanel As PanelNC
	Friend WithEvents PreviewPanel As PanelNC
	Friend WithEvents Panel42 As PanelNC
	Friend WithEvents Panel7 As PanelNC
	Friend WithEvents Panel6 As PanelNC
	Friend WithEvents PanelWall3 As PanelNC
	Friend WithEvents Slot07 As PanelNC
	Friend WithEvents Slot16 As PanelNC
	Friend WithEvents Slot27 As PanelNC

	''' <summary>
	''' In the handler these buttons serve as the controls tied to tick options. For example,
	''' EnableShadowCheckBox pairs with FontButton for Axis(0) major ticks, and ShowGridCheckBox
	''' pairs with OkButton for Axis(1) minor ticks.
	''' </summary>
	Friend WithEvents FontButton As ButtonNC
	Friend WithEvents ColorButton As ButtonNC
	Friend WithEvents Button22 As ButtonNC
	Friend WithEvents Slot39 As ButtonNC
	Friend WithEvents ButtonCancel As ButtonNC
	Friend WithEvents OkButton As ButtonNC
	Friend WithEvents BtnGLabelFontI As ButtonNC

	''' <summary>
	''' Split buttons tied to frame, grid and light-colour options, such as Slot04 with
	''' SplitButton32 for the background frame and CheckBox5 with SplitButton1 for the custom light
	''' colour.
	''' </summary>
	Friend WithEvents SplitButton32 As SplitButton
	Friend WithEvents Slot11 As SplitButton
	Friend WithEvents Slot22 As SplitButton
	Friend WithEvents Slot21 As SplitButton
	Friend WithEvents Slot32 As SplitButton
	Friend WithEvents SplitButton22 As SplitButton
	Friend WithEvents SplitButton1 As SplitButton

	''' <summary>
	''' Text box and list box for legend group labels; the item selected in ListBoxGroupLegend
	''' decides which group's CustomLabel and CustomFont flags the two related check boxes change.
	''' </summary>
	Friend WithEvents TextBoxGLabelText As TextBoxNC
	Friend WithEvents ListBoxGroupLegend As CheckedListBox


#Region " Option Events Methods "

	''' <summary>
	''' Shared Checked-change handler: it identifies the sender by Name and, in one Select Case,
	''' pairs it with the control it toggles and the chart setting it sets, then re-renders. Because
	''' matching is by Name, two controls with the same Name would both hit the first matching Case.
	''' </summary>
	Private Sub CheckBoxChecked(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' While _eventsWired is False, the handler returns before any chart flag is touched or
		' RenderChart runs, so check states changed in that state leave the chart model unchanged.
		If Not _eventsWired Then Exit Sub
		Dim N As String, GO As Integer
		' CType throws InvalidCastException if the sender is not a CheckBox; only its Name is
		' read.
		N = CType(sender, CheckBox).Name
		' The Cases compare N with each control's current Name from top to bottom, and only the
		' first match runs.
		Select Case N
			Case CheckBox42.Name
				' ToggleControlAndFlag takes the check box, its tied control and the chart flag.
				' SetFlagFromCheckBox, used for options with no tied control, takes only the check
				' box and the flag.
				PlotRenderer3.ToggleControlAndFlag(CheckBox42, Panel3, Chart.DataLabel.Active)
			Case CheckBox3.Name
				PlotRenderer3.SetFlagFromCheckBox(CheckBox3, Chart.DataLabelOverrideColor)
			Case CheckBox2.Name
				PlotRenderer3.SetFlagFromCheckBox(CheckBox2, Chart.FrameDataLabels)
			Case CheckBoxSecond.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxSecond, ButtonFourth, Chart.BarS.ShowSymbol)
			Case CheckBoxThird.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxThird, ButtonSecond, Chart.BarS.ShowFill)
			Case CheckBoxFourth.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxFourth, ButtonThird, Chart.BarS.ShowBorder)
			Case CheckBoxFirst.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxFirst, ButtonFirst, Chart.BarS.ShowLine)
			Case Slot04.Name
				PlotRenderer3.ToggleControlAndFlag(Slot04, SplitButton32, Chart.PD.ShowBackgroundFrame)
			Case Slot03.Name
				PlotRenderer3.ToggleControlAndFlag(Slot03, Panel103, Chart.PD.ShowBackgroundFill)
			Case CheckBox62.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox62, Panel82, Chart.PD.ShowInteriorFill)
			Case CheckBox01.Name
				' Axis indices do not follow the control numbers: CheckBox04 maps to Axis(3) and
				' CheckBox03 to Axis(2). The same 0, 1, 3, 2, 4 axis order repeats for the line
				' and reference cases.
				PlotRenderer3.ToggleControlAndFlag(CheckBox01, Panel01, Chart.Axis(0).Label.Active)
			Case CheckBox02.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox02, ButtonPanel, Chart.Axis(1).Label.Active)
			Case CheckBox04.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox04, Panel07, Chart.Axis(3).Label.Active)
			Case CheckBox03.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox03, Panel06, Chart.Axis(2).Label.Active)
			Case CheckBox1.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox1, Panel24, Chart.Axis(4).Label.Active)
			Case ShowBorderCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(ShowBorderCheckBox, BottomPanel, Chart.Axis(0).Line.Active)
			Case ShowAxesCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(ShowAxesCheckBox, TopPanel, Chart.Axis(1).Line.Active)
			Case CheckBox05.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox05, Panel09, Chart.Axis(3).Line.Active)
			Case CheckBox06.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox06, Panel10, Chart.Axis(2).Line.Active)
			Case Slot48.Name
				PlotRenderer3.ToggleControlAndFlag(Slot48, Slot49, Chart.Axis(4).Line.Active)
			Case ShowTitleCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(ShowTitleCheckBox, OptionsPanel, Chart.Axis(0).Ref.Active)
				' Copies the reference flag to its label only after the toggle call, so the label
				' takes whatever Ref.Active holds at that point. UpdateAxisControls then refreshes
				' the axis-dependent controls.
				Chart.Axis(0).Ref.Label.Active = Chart.Axis(0).Ref.Active
				UpdateAxisControls()
			Case EnableGradientCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(EnableGradientCheckBox, ToolbarPanel, Chart.Axis(1).Ref.Active)
				Chart.Axis(1).Ref.Label.Active = Chart.Axis(1).Ref.Active
				UpdateAxisControls()
			Case CheckBox22.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox22, Panel2, Chart.Axis(3).Ref.Active)
				Chart.Axis(3).Ref.Label.Active = Chart.Axis(3).Ref.Active
				UpdateAxisControls()
			Case CheckBox32.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox32, Panel32, Chart.Axis(2).Ref.Active)
				Chart.Axis(2).Ref.Label.Active = Chart.Axis(2).Ref.Active
				UpdateAxisControls()
			Case Slot43.Name
				PlotRenderer3.ToggleControlAndFlag(Slot43, Slot40, Chart.Axis(4).Ref.Active)
				Chart.Axis(4).Ref.Label.Active = Chart.Axis(4).Ref.Active
				UpdateAxisControls()
			Case EnableShadowCheckBox.Name
				' Major-tick options cover axes 0, 1, 3, 2 and 4. The minor-tick cases below cover
				' only axes 0 and 1. The grid cases cover major grids on axes 2, 0 and 4 and the
				' minor grid on axis 0, and each of them also calls UpdateAxisControls.
				PlotRenderer3.ToggleControlAndFlag(EnableShadowCheckBox, FontButton, Chart.Axis(0).TickMajor.Active)
				UpdateAxisControls()
			Case ShowValuesCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(ShowValuesCheckBox, ColorButton, Chart.Axis(1).TickMajor.Active)
				UpdateAxisControls()
			Case CheckBox12.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox12, Button1, Chart.Axis(3).TickMajor.Active)
				UpdateAxisControls()
			Case CheckBox4.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox4, Button22, Chart.Axis(2).TickMajor.Active)
				UpdateAxisControls()
			Case Slot45.Name
				PlotRenderer3.ToggleControlAndFlag(Slot45, Slot39, Chart.Axis(4).TickMajor.Active)
				UpdateAxisControls()
			Case ShowLegendCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(ShowLegendCheckBox, ButtonCancel, Chart.Axis(0).TickMinor.Active)
				UpdateAxisControls()
			Case ShowGridCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(ShowGridCheckBox, OkButton, Chart.Axis(1).TickMinor.Active)
				UpdateAxisControls()
			Case Slot13.Name
				PlotRenderer3.ToggleControlAndFlag(Slot13, Slot11, Chart.Axis(2).GridMajor.Active)
				UpdateAxisControls()
			Case Slot25.Name
				PlotRenderer3.ToggleControlAndFlag(Slot25, Slot22, Chart.Axis(0).GridMajor.Active)
				UpdateAxisControls()
			Case Slot24.Name
				PlotRenderer3.ToggleControlAndFlag(Slot24, Slot21, Chart.Axis(0).GridMinor.Active)
				UpdateAxisControls()
			Case Slot34.Name
				PlotRenderer3.ToggleControlAndFlag(Slot34, Slot32, Chart.Axis(4).GridMajor.Active)
				UpdateAxisControls()
			Case CheckBox10.Name
				' Legend visibility uses SetFlagFromCheckBox, so it has no tied control, unlike
				' the legend label, frame and fill options that follow.
				PlotRenderer3.SetFlagFromCheckBox(CheckBox10, Chart.Legend.Active)
			Case CheckBox9.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox9, Panel8, Chart.Legend.Label.Active)
			Case CheckBox8.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox8, Panel9, Chart.Legend.Label2.Active)
			Case CheckBox7.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox7, SplitButton22, Chart.Legend.ShowFrame)
			Case CheckBox6.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox6, Panel63, Chart.Legend.ShowFill)
			Case CheckGLabelCustomLabel.Name
				' SelectedIndex is zero-based and GroupOrder is read at SelectedIndex + 1, so
				' selecting the first item reads GroupOrder(1). The value returned, GO, indexes
				' GroupLabels. With nothing selected, SelectedIndex is -1 and GroupOrder(0) is
				' read.
				GO = Chart.Legend.GroupOrder(ListBoxGroupLegend.SelectedIndex + 1)
				PlotRenderer3.ToggleControlAndFlag(CheckGLabelCustomLabel, TextBoxGLabelText, Chart.Legend.GroupLabels(GO).CustomLabel)
			Case CheckGLabelCustomFont.Name
				' Repeats the custom-label lookup, because GO is local and only the matching Case
				' assigns it.
				GO = Chart.Legend.GroupOrder(ListBoxGroupLegend.SelectedIndex + 1)
				PlotRenderer3.ToggleControlAndFlag(CheckGLabelCustomFont, BtnGLabelFontI, Chart.Legend.GroupLabels(GO).CustomFont)
			Case CheckBoxNC5.Name
				' Title1 and Title2 at index 3 go with AxisPanel and LegendPanel; at index 2 (two
				' cases down) they go with ChartPanel and PreviewPanel.
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNC5, AxisPanel, Chart.Labs.Title1(3).Active)
			Case CheckBoxNC6.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxNC6, LegendPanel, Chart.Labs.Title2(3).Active)
			Case ShowFootnoteCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(ShowFootnoteCheckBox, ChartPanel, Chart.Labs.Title1(2).Active)
			Case Show3DCheckBox.Name
				PlotRenderer3.ToggleControlAndFlag(Show3DCheckBox, PreviewPanel, Chart.Labs.Title2(2).Active)
			Case CheckConnectBetweenGroups.Name
				PlotRenderer3.ToggleControlAndFlag(CheckConnectBetweenGroups, PanelNC122, Chart.BarS.ShowConnectBetweenMeans)
			Case CheckBoxFifth.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxFifth, SplitButtonMain, Chart.ReferenceValueFrame.Active)
			Case CheckBox52.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox52, Panel42, Chart.ShowReferenceValueFill)
			Case CheckBoxControl04.Name
				' Wall indices run from 0 to 5; CheckBoxControl04 maps to Wall(5) and
				' CheckBoxControl03 to Wall(4).
				PlotRenderer3.ToggleControlAndFlag(CheckBoxControl04, PanelControl03, Chart.Wall(5).Visible)
			Case CheckBoxControl03.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxControl03, PanelControl02, Chart.Wall(4).Visible)
			Case CheckBoxControl01.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxControl01, Panel7, Chart.Wall(0).Visible)
			Case CheckBoxControl02.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxControl02, Panel6, Chart.Wall(1).Visible)
			Case CheckBoxWall2.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxWall2, Panel4, Chart.Wall(2).Visible)
			Case CheckBoxWall3.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBoxWall3, PanelWall3, Chart.Wall(3).Visible)
			Case CheckBox5.Name
				PlotRenderer3.ToggleControlAndFlag(CheckBox5, SplitButton1, Chart.UseCustomLightColor)
			Case CheckBoxControl05.Name
				' The 3D layout flag has no tied control. Instead, UpdateControlStates refreshes
				' the form's controls after the flag is set, and only this case calls it.
				PlotRenderer3.SetFlagFromCheckBox(CheckBoxControl05, Chart.Layout3D.Decision)
				UpdateControlStates()
			Case Slot14.Name
				' Fill strips 0, 1 and 2 pair with Slot07, Slot16 and Slot27 respectively.
				PlotRenderer3.ToggleControlAndFlag(Slot14, Slot07, Chart.FillStrip(0).Visible)
			Case Slot20.Name
				PlotRenderer3.ToggleControlAndFlag(Slot20, Slot16, Chart.FillStrip(1).Visible)
			Case Slot31.Name
				PlotRenderer3.ToggleControlAndFlag(Slot31, Slot27, Chart.FillStrip(2).Visible)

		End Select
		' Runs after the matching Case, and also when no Case matched, so every event that passed
		' the guard ends with RenderChart(False).
		RenderChart(False)

	End Sub

#End Region

End Class
End Namespace
