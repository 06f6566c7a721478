' Two event handlers on the plot form copy edits from its combo boxes and checked lists into the
' shared _scatterPlot object, then start a background redraw. ComboBoxChanged finds the sender by
' comparing its Name against each known control. It then writes the text into an axis label,
' title, legend label, reference limit or line, axis crossing, explicit range or grid-line text.
' CheckItemChanged turns a checked-list row into a legend label, line, extra symbol or comment,
' sets its Show or Active flag to 0 or 1, and enables or disables the matching editing panel. Rows
' are 0-based while the plot arrays and lookup tables are read at index + 1.
Namespace ZENDEZO
	Partial Public NotInheritable Class CFPlotFrm
		Inherits System.Windows.Forms.Form

		Private Sub ComboBoxChanged(ByVal sender As Object, ByVal e As System.EventArgs)
			Dim Z As String
			' Until _initialized is set, any combo change is ignored completely: nothing is
			' written and no redraw starts.
			If Not _initialized Then Exit Sub

			' Branches are chosen by control Name, so only the first branch whose control name
			' matches runs.
			Z = CType(sender, System.Windows.Forms.ComboBox).Name

			If Z = GetComboBox22().Name Then
				' CheckedList1's selection picks which text label is renamed: selecting row 0
				' edits TextLabels(_groupIds(1)).
				_scatterPlot.Legend.TextLabels(_groupIds(CheckedList1.SelectedIndex + 1)).TxT.Text = CType(GetComboBox22(), System.Windows.Forms.ComboBox).Text
			ElseIf Z = ComboBox013.Name Then
				_scatterPlot.Axis(0).Label.Text = CType(ComboBox013, System.Windows.Forms.ComboBox).Text
			ElseIf Z = ComboBox2.Name Then
				_scatterPlot.Axis(1).Label.Text = CType(ComboBox2, System.Windows.Forms.ComboBox).Text
			ElseIf Z = ComboBox02.Name Then
				_scatterPlot.Axis(2).Label.Text = CType(ComboBox02, System.Windows.Forms.ComboBox).Text
			ElseIf Z = ComboBox19.Name Then
				_scatterPlot.Axis(3).Label.Text = CType(ComboBox19, System.Windows.Forms.ComboBox).Text

				'Titles
			ElseIf Z = ComboBoxNC31.Name Then
				_scatterPlot.Labs.Title1(2).Text = CType(ComboBoxNC31, System.Windows.Forms.ComboBox).Text
			ElseIf Z = ComboBoxNC28.Name Then
				_scatterPlot.Labs.Title2(2).Text = CType(ComboBoxNC28, System.Windows.Forms.ComboBox).Text

			ElseIf Z = ComboBoxNC27.Name Then
				_scatterPlot.Labs.Title1(3).Text = CType(ComboBoxNC27, System.Windows.Forms.ComboBox).Text
			ElseIf Z = ComboBoxNC25.Name Then
				_scatterPlot.Labs.Title2(3).Text = CType(ComboBoxNC25, System.Windows.Forms.ComboBox).Text

			ElseIf Z = ComboSlot18.Name Then
				_scatterPlot.Labs.Title1(0).Text = CType(ComboSlot18, System.Windows.Forms.ComboBox).Text
			ElseIf Z = ComboSlot15.Name Then
				_scatterPlot.Labs.Title2(0).Text = CType(ComboSlot15, System.Windows.Forms.ComboBox).Text

			ElseIf Z = ComboSlot10.Name Then
				_scatterPlot.Labs.Title1(1).Text = CType(ComboSlot10, System.Windows.Forms.ComboBox).Text
			ElseIf Z = ComboSlot07.Name Then
				_scatterPlot.Labs.Title2(1).Text = CType(ComboSlot07, System.Windows.Forms.ComboBox).Text

			ElseIf Z = ComboBoxNC18.Name Then
				_scatterPlot.Legend.Label.Text = CType(ComboBoxNC18, System.Windows.Forms.ComboBox).Text
			ElseIf Z = ComboBoxTen().Name Then
				_scatterPlot.Legend.Label2.Text = CType(ComboBoxTen(), System.Windows.Forms.ComboBox).Text
			ElseIf Z = ComboBox08.Name Then
				' Axes 0 and 1 share their hold limits: axis 0 takes the text and axis 1 copies
				' it. _exUpdateFlag is set to 1 for every hold-limit change.
				_scatterPlot.Axis(0).Ref.MaxHold = CType(ComboBox08, System.Windows.Forms.ComboBox).Text
				_scatterPlot.Axis(1).Ref.MaxHold = _scatterPlot.Axis(0).Ref.MaxHold
				_exUpdateFlag = 1
			ElseIf Z = ComboBox09.Name Then
				_scatterPlot.Axis(0).Ref.MinHold = CType(ComboBox09, System.Windows.Forms.ComboBox).Text
				_scatterPlot.Axis(1).Ref.MinHold = _scatterPlot.Axis(0).Ref.MinHold
				_exUpdateFlag = 1
			ElseIf Z = ComboBox06.Name Then
				' For the other pair, axis 3 takes the text and axis 2 copies it, which is the
				' reverse of the 0/1 pair above.
				_scatterPlot.Axis(3).Ref.MaxHold = CType(ComboBox06, System.Windows.Forms.ComboBox).Text
				_scatterPlot.Axis(2).Ref.MaxHold = _scatterPlot.Axis(3).Ref.MaxHold
				_exUpdateFlag = 1
			ElseIf Z = ComboBox07.Name Then
				_scatterPlot.Axis(3).Ref.MinHold = CType(ComboBox07, System.Windows.Forms.ComboBox).Text
				_scatterPlot.Axis(2).Ref.MinHold = _scatterPlot.Axis(3).Ref.MinHold
				_exUpdateFlag = 1

			ElseIf Z = ComboBox122.Name Then
				' Reference line strings are mirrored with the same pairs as the hold limits (0→1
				' and 3→2), but they do not set _exUpdateFlag.
				_scatterPlot.Axis(0).Ref.MaxLineStr = CType(ComboBox122, System.Windows.Forms.ComboBox).Text
				_scatterPlot.Axis(1).Ref.MaxLineStr = _scatterPlot.Axis(0).Ref.MaxLineStr
			ElseIf Z = ComboBox13.Name Then
				_scatterPlot.Axis(0).Ref.MinLineStr = CType(ComboBox13, System.Windows.Forms.ComboBox).Text
				_scatterPlot.Axis(1).Ref.MinLineStr = _scatterPlot.Axis(0).Ref.MinLineStr
			ElseIf Z = ComboBox10.Name Then
				_scatterPlot.Axis(3).Ref.MaxLineStr = CType(ComboBox10, System.Windows.Forms.ComboBox).Text
				_scatterPlot.Axis(2).Ref.MaxLineStr = _scatterPlot.Axis(3).Ref.MaxLineStr
			ElseIf Z = ComboBox11.Name Then
				_scatterPlot.Axis(3).Ref.MinLineStr = CType(ComboBox11, System.Windows.Forms.ComboBox).Text
				_scatterPlot.Axis(2).Ref.MinLineStr = _scatterPlot.Axis(3).Ref.MinLineStr

			ElseIf Z = ComboBox17.Name Then
				' Crossing settings are stored per axis with no mirroring, unlike the hold limits
				' and line strings.
				_scatterPlot.Axis(3).CrossesAxis = CType(ComboBox17, System.Windows.Forms.ComboBox).Text
			ElseIf Z = ComboBox16.Name Then
				_scatterPlot.Axis(2).CrossesAxis = CType(ComboBox16, System.Windows.Forms.ComboBox).Text

			ElseIf Z = ComboBox14.Name Then
				_scatterPlot.Axis(0).CrossesAxis = CType(ComboBox14, System.Windows.Forms.ComboBox).Text
			ElseIf Z = ComboBox15.Name Then
				_scatterPlot.Axis(1).CrossesAxis = CType(ComboBox15, System.Windows.Forms.ComboBox).Text

			ElseIf Z = SelectionBox5.Name Then
				' Empty or non-numeric text is skipped, and the flag is set only with the value.
				If IsNumeric(CType(SelectionBox5, System.Windows.Forms.ComboBox).Text) Then
					_exUpdateFlag = 1
					_scatterPlot.Ex.XMin = CDbl(CType(SelectionBox5, System.Windows.Forms.ComboBox).Text)
				End If
			ElseIf Z = SelectionBox4.Name Then
				If IsNumeric(CType(SelectionBox4, System.Windows.Forms.ComboBox).Text) Then
					_exUpdateFlag = 1
					_scatterPlot.Ex.XMax = CDbl(CType(SelectionBox4, System.Windows.Forms.ComboBox).Text)
				End If

			ElseIf Z = SelectionBox7.Name Then
				If IsNumeric(CType(SelectionBox7, System.Windows.Forms.ComboBox).Text) Then
					_exUpdateFlag = 1
					_scatterPlot.Ex.YMin = CDbl(CType(SelectionBox7, System.Windows.Forms.ComboBox).Text)
				End If
			ElseIf Z = SelectionBox6.Name Then
				If IsNumeric(CType(SelectionBox6, System.Windows.Forms.ComboBox).Text) Then
					_exUpdateFlag = 1
					_scatterPlot.Ex.YMax = CDbl(CType(SelectionBox6, System.Windows.Forms.ComboBox).Text)
				End If

			ElseIf Z = SelectionBox3.Name Then
				' Each of the four grid-line texts triggers the same rebuild. Extra lines are
				' regenerated from all four grid lines (GridLine1 and GridLine2 at indexes 0 and
				' 1), then the legend is rebuilt so it matches the new lines.
				_scatterPlot.GridLine1(0).Txt = CType(SelectionBox3, System.Windows.Forms.ComboBox).Text
				Call Reporting.PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
				Call RebuildLegend()
			ElseIf Z = ComboBox18.Name Then
				_scatterPlot.GridLine2(0).Txt = CType(ComboBox18, System.Windows.Forms.ComboBox).Text
				Call Reporting.PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
				Call RebuildLegend()

			ElseIf Z = SelectionBox2.Name Then
				_scatterPlot.GridLine1(1).Txt = CType(SelectionBox2, System.Windows.Forms.ComboBox).Text
				Call Reporting.PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
				Call RebuildLegend()
			ElseIf Z = SelectionBox1.Name Then
				_scatterPlot.GridLine2(1).Txt = CType(SelectionBox1, System.Windows.Forms.ComboBox).Text
				Call Reporting.PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
				Call RebuildLegend()

			End If

			' This runs after every branch, including when no name matched or a numeric check
			' skipped the value, so any combo change after initialization starts a redraw.
			Call StartBackgroundRedraw()

		End Sub

		''' <summary>
		''' This is an ItemCheck handler, which fires before the list changes the item's checked
		''' state, so e.NewValue gives the state being applied. Unlike ComboBoxChanged, it has no
		''' _initialized guard.
		''' </summary>
		Private Sub CheckItemChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
			Dim Z As String
			Z = CType(sender, System.Windows.Forms.CheckedListBox).Name

			If Z = CheckedList4.Name Then
				' GroupOrder maps a display row to a group label: row 0 toggles
				' GroupLabels(GroupOrder(1)). The panel's enabled state follows the check.
				With _scatterPlot.Legend.GroupLabels(_scatterPlot.Legend.GroupOrder(e.Index + 1))
					If e.NewValue = CheckState.Unchecked Then
						.Show = 0
						GetPanel36().Enabled = False
					Else
						.Show = 1
						GetPanel36().Enabled = True
					End If
				End With
				Call StartBackgroundRedraw()
			ElseIf Z = CheckedList1.Name Then
				Dim k As Integer
				' _groupIds turns the row into a text-label id. Ids outside 1..NumTLab are
				' ignored, and then no redraw happens. For example, with NumTLab = 3, an id of 0
				' or 5 changes nothing.
				k = _groupIds(e.Index + 1)
				If ((k <= _scatterPlot.Legend.NumTLab) And (k > 0)) Then
					With _scatterPlot.Legend.TextLabels(k)
						If e.NewValue = CheckState.Unchecked Then
							.Show = 0
							GetPanel35().Enabled = False
							Panel4.Enabled = False
						Else
							.Show = 1
							GetPanel35().Enabled = True
							Panel4.Enabled = True
						End If
					End With
					Call StartBackgroundRedraw()
				End If
			ElseIf Z = CheckedList3.Name Then
				Dim k As Integer
				' Same pattern for value labels: _groupValues gives the id, which must lie in
				' 1..NumVLab before ValueLabels2 is touched.
				k = _groupValues(e.Index + 1)
				If ((k <= _scatterPlot.Legend.NumVLab) And (k > 0)) Then
					With _scatterPlot.Legend.ValueLabels2(k)
						If e.NewValue = CheckState.Unchecked Then
							.Show = 0
							GetPanel50().Enabled = False
						Else
							.Show = 1
							GetPanel50().Enabled = True
						End If
					End With
					Call StartBackgroundRedraw()
				End If
			ElseIf Z = CheckedList2.Name Then
				Dim k As Integer
				' Symbol-label rows go through _sLabIndex and are bounded by NumSLab in the same
				' way.
				k = _sLabIndex(e.Index + 1)
				If ((k <= _scatterPlot.Legend.NumSLab) And (k > 0)) Then
					With _scatterPlot.Legend.SymbolLabels(k)
						If e.NewValue = CheckState.Unchecked Then
							.Show = 0
							GetPanel63().Enabled = False
						Else
							.Show = 1
							GetPanel63().Enabled = True
						End If
					End With
					Call StartBackgroundRedraw()
				End If

			ElseIf Z = CheckedList5.Name Then
				' Line rows have no lookup table: row i toggles Line(i + 1) directly.
				With _scatterPlot.Line(e.Index + 1)
					If e.NewValue = CheckState.Unchecked Then
						.Active = 0
						ContentPanel.Enabled = False
					Else
						.Active = 1
						ContentPanel.Enabled = True
					End If
				End With

				' Vertical legend labels are refilled after the Active flag changes, so the legend
				' reflects the new set of active lines before redrawing.
				Call FillLegendVerticalLabels(_scatterPlot.NumLines - 1)
				Call StartBackgroundRedraw()
			ElseIf Z = CheckedList6.Name Then
				' Extra-symbol rows map directly to ExtraSymbols.Ref(i + 1). The legend symbols
				' are then re-applied so they match the new active set.
				With _scatterPlot.ExtraSymbols.Ref(e.Index + 1)
					If e.NewValue = CheckState.Unchecked Then
						.Active = 0
						GetPanel03().Enabled = False
					Else
						.Active = 1
						GetPanel03().Enabled = True
					End If
				End With
				Call ApplyLegendSymbols()
				Call StartBackgroundRedraw()
			ElseIf Z = CheckedList7.Name Then
				' Comment rows map directly to Labs.Comments(i + 1). Only the Active flag and
				' panel change before the redraw.
				With _scatterPlot.Labs.Comments(e.Index + 1)
					If e.NewValue = CheckState.Unchecked Then
						.Active = 0
						GetPanel02().Enabled = False
					Else
						.Active = 1
						GetPanel02().Enabled = True
					End If
				End With
				Call StartBackgroundRedraw()
			End If

		End Sub

	End Class
End Namespace
