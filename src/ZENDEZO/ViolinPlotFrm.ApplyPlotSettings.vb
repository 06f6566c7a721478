' Sets up the violin plot settings form from the shared _violinPlot object, which all three
' methods read and update. ApplyPlotSettings initializes the plot for the current form and data
' input types, then shows, relabels, retags and moves controls according to plot kind, factor
' count and input type. ArrangeErrorBarControls stacks alternative error-bar combo boxes in shared
' positions and picks which ones show from the center and error-bar types. UpdateSegmentLabels
' walks the segment table to build each active segment's range label for the form and the legend,
' and turns boundaries that are out of order red.
Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds range labels for active segments. Each active segment's lower bound is the
	''' UpperBoundary of the next active segment further down the list, or 0 if there is none. The
	''' label and the segment's lower spin box turn red when that lower bound exceeds the segment's
	''' own upper boundary.
	''' </summary>
	Private Sub UpdateSegmentLabels()
		Dim segIndex As Integer
		Dim nextBoundary As Double
		Dim nextIndex As Integer
		' After the loop, _tabLeft holds the number of active segments.
		_tabLeft = 0
		For segIndex = 1 To _violinPlot.PTile.NumSegments
			' Reset for every segment so that the last active segment, which has no later active
			' neighbour, gets 0 as its lower bound.
			nextBoundary = 0
			If _violinPlot.PTile.Seg(segIndex).Active = 1 Then
				_tabLeft += 1
				' Inactive segments in between are skipped, so a gap in the list does not break
				' the chain of bounds.
				For nextIndex = segIndex + 1 To _violinPlot.PTile.NumSegments
					If _violinPlot.PTile.Seg(nextIndex).Active = 1 Then
						nextBoundary = _violinPlot.PTile.Seg(nextIndex).UpperBoundary
						Exit For
					End If
				Next nextIndex
				' Example: active segment 1 has upper 10, segment 2 is inactive and active segment
				' 3 has upper 5, so segment 1 gets 5 and stays black. If segment 3's upper were
				' 20, segment 1 would turn red. The last active segment turns red only when its
				' own upper is below 0.
				If nextBoundary > _violinPlot.PTile.Seg(segIndex).UpperBoundary Then
					_labels(segIndex).ForeColor = Color.Red
					_segmentLowerSpinBoxes(segIndex).ForeColor = Color.Red
				Else
					_labels(segIndex).ForeColor = Color.Black
					_segmentLowerSpinBoxes(segIndex).ForeColor = Color.Black
				End If
				' The label shows only the lower bound, formatted with a resource format string
				' plus a suffix. The legend entry appends a resource separator and the segment's
				' own upper boundary in the same format.
				_labels(segIndex).Text = Format(nextBoundary, Reporting.ResourceStrings.ReadString(119942)) & Reporting.ResourceStrings.ReadString(119949)
				' The legend entry is written only for active segments, so entries for inactive
				' ones keep whatever they held before.
				_violinPlot.LegendBP.SegLabel(segIndex) = _labels(segIndex).Text & Reporting.ResourceStrings.ReadString(50523) & Format(_violinPlot.PTile.Seg(segIndex).UpperBoundary, Reporting.ResourceStrings.ReadString(119942))
			Else
				' Inactive segments get no new bound text and keep their previous colors. Only
				' their current label text is passed to NormalizeSeparator.
				Reporting.PanelLoader.NormalizeSeparator(_labels(segIndex).Text)
			End If
		Next segIndex
	End Sub

	''' <summary>
	''' Decides which error-bar controls are visible and enabled. The choice comes from
	''' ErrBar.CenterType: 0 uses the ErrorBarType branch and 1 uses the ErrorBarTypeMedian branch.
	''' </summary>
	Private Sub ArrangeErrorBarControls()
		Select Case DataInputType
			' For these summary-style input types the error-bar controls are left exactly as they
			' are.
			Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
			Case Else
				' The alternative combo boxes are moved onto ComboBoxControl30's and
				' ComboBoxControl28's positions, so each case below only has to toggle visibility
				' for the right control to appear in place.
				GetComboBox53().Top = GetComboBoxControl30().Top
				GetComboBox4().Top = GetComboBox53().Top
				GetComboBox22().Location = GetComboBoxControl30().Location
				ComboBox62.Location = ComboBoxControl28.Location
				' A CenterType other than 0 or 1 changes no visibility, but the selection reset
				' below still runs.
				Select Case _violinPlot.ErrBar.CenterType
					Case 0
						ComboBox62.Visible = False
						ComboBoxControl28.Visible = True
						Select Case _violinPlot.ErrBar.ErrorBarType
							' Type 2 shows the single ComboBox22 with Label47.
							Case 2
								GetLabelControl31().Enabled = True
								GetLabelControl31().Text = Reporting.ResourceStrings.ReadString(119956)
								GetComboBoxControl30().Visible = False
								GetComboBox53().Visible = False
								GetComboBox4().Visible = False
								GetComboBox22().Visible = True
								GetLabel47().Visible = True
								GetLabel32().Visible = False
							' Type 3 shows ComboBoxControl30 but disabled, together with a
							' disabled caption. The same layout is used for median type 0.
							Case 3
								GetLabelControl31().Enabled = False
								GetLabelControl31().Text = Reporting.ResourceStrings.ReadString(101364)
								GetComboBox22().Visible = False
								GetComboBoxControl30().Enabled = False
								GetComboBoxControl30().Visible = True
								GetComboBox53().Visible = False
								GetComboBox4().Visible = False
								GetLabel47().Visible = False
								GetLabel32().Visible = False
							' Type 4 shows the ComboBox53/ComboBox4 pair with both labels. The
							' same layout is used for median type 1.
							Case 4
								GetLabelControl31().Enabled = True
								GetLabelControl31().Text = Reporting.ResourceStrings.ReadString(119981)
								GetComboBox22().Visible = False
								GetComboBoxControl30().Visible = False
								GetComboBox53().Visible = True
								GetComboBox4().Visible = True
								GetLabel47().Visible = True
								GetLabel32().Visible = True
							' This enables ComboBoxControl30 again, which undoes the disabling
							' done by type 3 on a previous call.
							Case Else
								GetLabelControl31().Enabled = True
								GetLabelControl31().Text = Reporting.ResourceStrings.ReadString(101364)
								GetComboBox22().Visible = False
								GetComboBox53().Visible = False
								GetComboBox4().Visible = False
								GetComboBoxControl30().Enabled = True
								GetComboBoxControl30().Visible = True
								GetLabel47().Visible = False
								GetLabel32().Visible = False
						End Select
					Case 1
						ComboBoxControl28.Visible = False
						ComboBox62.Visible = True
						' Median types other than 0 or 1 leave the visibility from the previous
						' call in place.
						Select Case _violinPlot.ErrBar.ErrorBarTypeMedian
							Case 0
								GetLabelControl31().Enabled = False
								GetLabelControl31().Text = Reporting.ResourceStrings.ReadString(101364)
								GetComboBox22().Visible = False
								GetComboBoxControl30().Enabled = False
								GetComboBoxControl30().Visible = True
								GetComboBox53().Visible = False
								GetComboBox4().Visible = False
								GetLabel47().Visible = False
								GetLabel32().Visible = False
							Case 1
								GetLabelControl31().Enabled = True
								GetLabelControl31().Text = Reporting.ResourceStrings.ReadString(119981)
								GetComboBox22().Visible = False
								GetComboBoxControl30().Visible = False
								GetComboBox53().Visible = True
								GetComboBox4().Visible = True
								GetLabel47().Visible = True
								GetLabel32().Visible = True
						End Select
				End Select
				' Clears the highlighted text in all four combo boxes, whichever of them ended up
				' visible.
				GetComboBox22().SelectionLength = 0
				GetComboBoxControl30().SelectionLength = 0
				GetComboBox53().SelectionLength = 0
				GetComboBox4().SelectionLength = 0
		End Select
	End Sub

	''' <summary>
	''' Initializes the plot for the current FormType and DataInputType. The branches below read
	''' PlotType and NumFactors only after Initialize has run, and each later Select can override
	''' visibility set by an earlier one.
	''' </summary>
	Private Sub ApplyPlotSettings()
		_violinPlot.Formtype = FormType
		_violinPlot.Initialize(FormType, DataInputType)
		_controlsVisible = True
		' All six plot-kind panels are made visible here, whatever the plot kind.
		Panel66.Visible = _controlsVisible
		Panel102.Visible = _controlsVisible
		Panel5.Visible = _controlsVisible
		Panel89.Visible = _controlsVisible
		Panel87.Visible = _controlsVisible
		Panel94.Visible = _controlsVisible
		Select Case _violinPlot.PlotType
			Case Enums.PlotKind.First2
				Panel66.Visible = True
				' Each plot kind stores its own pair of captions in _captionOne and _captionTwo.
				_captionOne = Reporting.ResourceStrings.ReadString(120006)
				_captionTwo = Reporting.ResourceStrings.ReadString(120013)
			Case Enums.PlotKind.Third
				Panel102.Visible = True
				_captionOne = Reporting.ResourceStrings.ReadString(515419)
				_captionTwo = Reporting.ResourceStrings.ReadString(181724)
			Case Enums.PlotKind.Fifth
				Panel5.Visible = True
				' With a single factor, the Fifth kind also hides Panel06.
				If _violinPlot.NumFactors = 1 Then
					Panel06.Visible = False
				End If
				_captionOne = Reporting.ResourceStrings.ReadString(120055)
				_captionTwo = Reporting.ResourceStrings.ReadString(120062)
			Case Enums.PlotKind.Second
				Panel89.Visible = True
				_captionOne = Reporting.ResourceStrings.ReadString(120069)
				_captionTwo = Reporting.ResourceStrings.ReadString(120078)
			Case Enums.PlotKind.Fourth
				Panel87.Visible = True
				_captionOne = Reporting.ResourceStrings.ReadString(120095)
				_captionTwo = Reporting.ResourceStrings.ReadString(120104)
			Case Enums.PlotKind.Sixth
				Panel94.Visible = True
				_captionOne = Reporting.ResourceStrings.ReadString(120113)
				_captionTwo = Reporting.ResourceStrings.ReadString(120120)
		End Select
		' One factor uses the SplitButton set, and any other factor count uses the plain Button
		' set. Each branch hides the set it does not use.
		Select Case _violinPlot.NumFactors
			Case 1
				CheckBox51.Text = Reporting.ResourceStrings.ReadString(31164)
				HeadingUnderline78.LabelText = Reporting.ResourceStrings.ReadString(30546)
				HeadingUnderline66.LabelText = Reporting.ResourceStrings.ReadString(31207)
				SettingsTabPage.Text = Reporting.ResourceStrings.ReadString(26756)
				PanelSlot7.Visible = False
				Panel09.Visible = False
				Button33.Visible = False
				Button112.Visible = False
				Button84.Visible = False
				GetButton25().Visible = False
				SplitButton1.Visible = True
				SplitButton2.Visible = True
				SplitButton32.Visible = True
				SplitButton42.Visible = True
				Label16.Visible = False
				GetSpinBox44().Visible = False
			Case Else
				CheckBox51.Text = Reporting.ResourceStrings.ReadString(85256)
				HeadingUnderline78.LabelText = Reporting.ResourceStrings.ReadString(79383)
				HeadingUnderline66.LabelText = Reporting.ResourceStrings.ReadString(79352)
				SettingsTabPage.Text = Reporting.ResourceStrings.ReadString(89439)
				PanelSlot7.Visible = True
				Panel09.Visible = True
				SplitButton1.Visible = False
				SplitButton2.Visible = False
				SplitButton32.Visible = False
				SplitButton42.Visible = False
				Button33.Visible = True
				Button112.Visible = True
				Button84.Visible = True
				GetButton25().Visible = True
				' Each multi-factor control is moved onto the position of a matching control, so
				' the two alternatives occupy the same place on the form.
				CheckBox86.Location = CheckBox33.Location
				GetCheckBox72().Location = GetCheckBox22().Location
				CheckBox13.Location = CheckBox9.Location
				CheckBox32.Location = CheckBox23.Location
				Button33.Location = Button44.Location
				Button112.Location = Button2.Location
				Button84.Location = Button92.Location
				GetButton25().Location = Button110.Location
				Label16.Visible = True
				GetSpinBox44().Visible = True
		End Select
		' This runs after the factor block, so the hides below win even where the multi-factor
		' branch just made those controls visible.
		Select Case DataInputType
			Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
				CheckBox86.Text = Reporting.ResourceStrings.ReadString(120131)
				' Each checkbox gets a numeric Tag, and the values differ by input type. Summary,
				' MeansPlot and the Diffs types each use their own set.
				CheckBox86.Tag = 451
				Select Case DataInputType
					Case Enums._ProcDataInputType.Summary
						GetCheckBox72().Text = Reporting.ResourceStrings.ReadString(83455)
						GetCheckBox72().Tag = 449
						GetCheckBox22().Text = Reporting.ResourceStrings.ReadString(83455)
						GetCheckBox22().Tag = 450
						GetCheckBox62().Text = Reporting.ResourceStrings.ReadString(120156)
						GetCheckBox62().Tag = 456
					Case Enums._ProcDataInputType.MeansPlot
						GetCheckBox72().Text = Reporting.ResourceStrings.ReadString(108516)
						GetCheckBox72().Tag = 458
						GetCheckBox22().Text = Reporting.ResourceStrings.ReadString(108516)
						GetCheckBox22().Tag = 459
						GetCheckBox62().Text = Reporting.ResourceStrings.ReadString(120185)
						GetCheckBox62().Tag = 460
					' DiffsPlot and DiffsPlot1 share the same texts and tags.
					Case Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
						GetCheckBox72().Text = Reporting.ResourceStrings.ReadString(120202)
						GetCheckBox72().Tag = 726
						GetCheckBox22().Text = Reporting.ResourceStrings.ReadString(120202)
						GetCheckBox22().Tag = 727
						GetCheckBox62().Text = Reporting.ResourceStrings.ReadString(120225)
						GetCheckBox62().Tag = 728
				End Select
				CheckBox13.Text = Reporting.ResourceStrings.ReadString(120254)
				CheckBox13.Tag = 452
				CheckBox32.Visible = False
				SplitButton42.Visible = False
				GetButton25().Visible = False
				CheckBox33.Text = Reporting.ResourceStrings.ReadString(120131)
				CheckBox33.Tag = 453
				CheckBox9.Text = Reporting.ResourceStrings.ReadString(120254)
				CheckBox9.Tag = 454
				CheckBox23.Visible = False
				Button110.Visible = False
				CheckBox46.Text = Reporting.ResourceStrings.ReadString(120279)
				CheckBox46.Tag = 455
				CheckBox53.Text = Reporting.ResourceStrings.ReadString(120310)
				CheckBox53.Tag = 457
		End Select
		' The window title is the plot title, a resource separator, and a suffix that depends on
		' whether there is one factor or several.
		Me.Text = _violinPlot.PlotTitle & Reporting.ResourceStrings.ReadString(82976) & If(_violinPlot.NumFactors = 1, Reporting.ResourceStrings.ReadString(83042), Reporting.ResourceStrings.ReadString(82997))
		AboutMenuItem.Text = _violinPlot.PlotTitle & Reporting.ResourceStrings.ReadString(83085)
	End Sub
End Class
End Namespace
