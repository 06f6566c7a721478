' Copies each edited control on the histogram settings form into the matching property of
' _histogram, then asks for a redraw through StartBackgroundRedraw. Every handler returns at once
' while _initialized is False, so values set while the form is being filled never change
' _histogram or start a redraw. A handler finds the sending control by comparing its Name with the
' Name of controls returned by the Get accessors. Edits driven by a list selection use the list
' box's zero-based SelectedIndex plus one, either as a one-based position in _histogram's
' collections or as a key into _tLabIndexes or _vLabIndexes.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
	Inherits System.Windows.Forms.Form
#Region "Variables"
#End Region
#Region "Tabs Event Handlers"

#Region "Legend Tab"

	''' <summary>
	''' OnLegendPositionChanged
	''' </summary>
	Private Sub OnLegendPositionChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' While _initialized is False, no handler here changes _histogram or starts a redraw.
		If _initialized = False Then Return
		' CheckedChanged fires for the button losing the check and for the one gaining it, so only
		' the newly checked button updates the legend and redraws.
		If CType(eventSender, RadioButton).Checked Then
			Select Case CType(eventSender, RadioButton).Name
				Case GetRadioButton16().Name
					' The first sixteen buttons set Inside 0 and the last nine set Inside 1.
					' Positions don't follow the button order: the Inside 0 set uses 0–11 and
					' 13–16, and the Inside 1 set uses 0–5, 7, 12 and 10.
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 0
				Case GetRadioButton15().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 1
				Case GetRadioButton14().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 2
				Case GetRadioButton13().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 3
				Case GetRadioButton12().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 4
				Case GetRadioButton11().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 5
				Case GetRadioButton7().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 6
				Case GetRadioButton6().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 7
				Case GetRadioButton5().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 8
				Case GetRadioButton10().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 9
				Case GetRadioButton9().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 10
				Case GetRadioButton8().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 11
				Case GetRadioButton4().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 13
				Case GetRadioButton3().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 14
				Case GetRadioButton2().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 15
				Case GetRadioButton1().Name
					_histogram.Legend.Inside = 0
					_histogram.Legend.Position = 16
				Case GetRadioButton25().Name
					_histogram.Legend.Inside = 1
					_histogram.Legend.Position = 0
				Case GetRadioButton24().Name
					_histogram.Legend.Inside = 1
					_histogram.Legend.Position = 1
				Case GetRadioButton23().Name
					_histogram.Legend.Inside = 1
					_histogram.Legend.Position = 2
				Case GetRadioButton19().Name
					_histogram.Legend.Inside = 1
					_histogram.Legend.Position = 3
				Case GetRadioButton18().Name
					_histogram.Legend.Inside = 1
					_histogram.Legend.Position = 4
				Case GetRadioButton17().Name
					_histogram.Legend.Inside = 1
					_histogram.Legend.Position = 5
				Case GetRadioButton22().Name
					_histogram.Legend.Inside = 1
					_histogram.Legend.Position = 7
				Case GetRadioButton21().Name
					_histogram.Legend.Inside = 1
					_histogram.Legend.Position = 12
				Case GetRadioButton20().Name
					_histogram.Legend.Inside = 1
					_histogram.Legend.Position = 10
			End Select
			' A checked button that matches no case changes nothing but still starts a redraw.
			StartBackgroundRedraw()
		End If
	End Sub

	Private Sub BinType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If _initialized = False Then Return
		If CType(eventSender, RadioButton).Checked Then
			Select Case CType(eventSender, RadioButton).Name
				' All three bin-type buttons make the same call, and this handler never writes a
				' bin type into _histogram itself.
				Case GetRadioButtonOne().Name
					UpdateBinTypeControls()
				Case GetRadioButtonThree().Name
					UpdateBinTypeControls()
				Case GetRadioButtonTwo().Name
					UpdateBinTypeControls()
			End Select
			StartBackgroundRedraw()
		End If
	End Sub

	''' <summary>
	'''  ComboSettingChanged
	''' </summary>
	Private Sub ComboSettingChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' Change receives the TextLabels index that _tLabIndexes maps the selected list position
		' to.
		Dim Change As Integer
		If _initialized = False Then Return
		Select Case CType(eventSender, ComboBox).Name
			Case GetComboBoxNC1().Name
				_histogram.Legend.VLabColorSource = GetComboBoxNC1().SelectedIndex
			Case GetComboBoxControl106().Name
				_histogram.Legend.VLabWidthSource = GetComboBoxControl106().SelectedIndex
				' Width source index 0 disables the panel, and any other index enables it. The
				' panel only follows the combo when this case runs.
				If _histogram.Legend.VLabWidthSource = 0 Then
					GetPanelControl94().Enabled = False
				Else
					GetPanelControl94().Enabled = True
				End If
			Case GetComboBoxThree().Name
				_histogram.Legend.ActiveOnlyIfMultiGroups = GetComboBoxThree().SelectedIndex
			Case GetComboBox42().Name
				' If the third list item is selected, SelectedIndex is 2, so _tLabIndexes(3) gives
				' the TextLabels entry to edit. With no selection, SelectedIndex is -1 and
				' _tLabIndexes(0) is read.
				Change = _tLabIndexes(GetCheckedListBox1().SelectedIndex + 1)
				_histogram.Legend.TextLabels(Change).ShowSymbols = GetComboBox42().SelectedIndex
			Case GetComboBox53().Name
				Change = _tLabIndexes(GetCheckedListBox1().SelectedIndex + 1)
				_histogram.Legend.TextLabels(Change).LabelOrder = GetComboBox53().SelectedIndex
			Case GetComboBox222().Name
				_histogram.Legend.EntryDirection = GetComboBox222().SelectedIndex
			Case GetComboBox21().Name
				_histogram.Legend.NumColumns = GetComboBox21().SelectedIndex
			Case GetComboBoxControl26().Name
				_histogram.Legend.TLabColorSource = GetComboBoxControl26().SelectedIndex
			Case GetComboBoxControl18().Name
				_histogram.Legend.TLabWidthSource = GetComboBoxControl18().SelectedIndex
				If _histogram.Legend.TLabWidthSource = 0 Then
					GetPanelControl06().Enabled = False
				Else
					GetPanelControl06().Enabled = True
				End If
			Case GetComboBox33().Name
				_histogram.Legend.GLabColorSource = GetComboBox33().SelectedIndex
			Case GetComboBox2().Name
				_histogram.Legend.GLabUseActualSymSize = GetComboBox2().SelectedIndex
			Case GetComboBox1().Name
				_histogram.Legend.GLabSymDisplayType = GetComboBox1().SelectedIndex
			Case GetComboBox().Name
				_histogram.Legend.VertSpacingType = GetComboBox().SelectedIndex
			Case GetComboBox32().Name
				_histogram.HistoParameters.HistoScale = GetComboBox32().SelectedIndex
			Case GetComboBoxOne().Name
				_histogram.HistoParameters.BinUnitType = GetComboBoxOne().SelectedIndex
			Case GetComboBoxTwo().Name
				' This combo is read through its Text rather than SelectedIndex, so a typed value
				' counts. The text goes through Reporting.PlotRenderer3.ParseAbsoluteDouble before
				' it is stored.
				_histogram.HistoParameters.BinUnitIn = Reporting.PlotRenderer3.ParseAbsoluteDouble(GetComboBoxTwo().Text)
		End Select
		' The redraw is unconditional, so it also runs for a combo that matched no case.
		Call StartBackgroundRedraw()
	End Sub

	Private Sub HistoType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If _initialized = False Then Return
		Select Case CType(eventSender, ComboBox).Name
			Case GetComboBoxSelector().Name
				' Only this one combo is matched, and its SelectedIndex is stored directly as
				' HistoType.
				_histogram.HistoParameters.HistoType = GetComboBoxSelector().SelectedIndex
		End Select
		Call StartBackgroundRedraw()
	End Sub

	Private Sub Trans_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If _initialized = False Then Return
		Select Case CType(eventSender, NumericUpDown).Name
			Case GetSpinBox13().Name
				' Only fill group 0 gets the transparency. CInt turns the Decimal Value into an
				' Integer, rounding halves to the nearest even number.
				_histogram.HistoParameters.Histo.FillG.Group(0).Transparency = CInt(GetSpinBox13().Value)
		End Select
		Call StartBackgroundRedraw()
	End Sub

	Private Sub TextSettingChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If _initialized = False Then Return
		' Clearing Modified right away means that a later event with no new typing does nothing,
		' so each edit is applied and redrawn once.
		If CType(eventSender, TextBox).Modified Then
			With CType(eventSender, TextBox)
				.Modified = False
			End With
			Dim Change As Integer
			Select Case CType(eventSender, TextBox).Name
				Case GetTextBoxOne().Name
					_histogram.HistoParameters.BinNumMinStr = GetTextBoxOne().Text
				Case GetTextBoxThree().Name
					_histogram.HistoParameters.BinIntMinStr = GetTextBoxThree().Text
				Case GetTextBoxTwo().Name
					_histogram.HistoParameters.BinNumMaxStr = GetTextBoxTwo().Text
				Case GetTextBoxNC4().Name
					' The text is assigned as it stands to the line selected in CheckedListBox12.
					' Under Option Strict Off, any conversion it needs happens at run time.
					_histogram.Line(GetCheckedListBox12().SelectedIndex + 1).X1 = GetTextBoxNC4().Text
				Case GetTextBoxNC3().Name
					_histogram.Line(GetCheckedListBox12().SelectedIndex + 1).X2 = GetTextBoxNC3().Text
				Case GetTextBoxNC2().Name
					_histogram.Line(GetCheckedListBox12().SelectedIndex + 1).Y1 = GetTextBoxNC2().Text
				Case GetTextBoxNC1().Name
					_histogram.Line(GetCheckedListBox12().SelectedIndex + 1).Y2 = GetTextBoxNC1().Text
				Case GetTextBox07().Name
					_histogram.Labs.Comments(GetCheckedListBox2().SelectedIndex + 1).Text = GetTextBox07().Text
					' The list item is rewritten as well, so the comment list shows the new text.
					GetCheckedListBox2().Items.Item(GetCheckedListBox2().SelectedIndex) = GetTextBox07().Text
				Case GetTextBoxNC5().Name
					With _histogram.Labs.Comments(GetCheckedListBox2().SelectedIndex + 1)
						' LocationV is indexed by the comment's own LayType, so only the value for
						' its current layout type changes.
						.LocationV(.LayType) = GetTextBoxNC5().Text
					End With
				Case GetTextBox03().Name
					With _histogram.Labs.Comments(GetCheckedListBox2().SelectedIndex + 1)
						.LocationH(.LayType) = GetTextBox03().Text
					End With
				Case GetTextBox1().Name
					' TextLabels entries are resolved through _tLabIndexes from CheckedListBox1.
					' The ValueLabels2 cases below use _vLabIndexes from CheckedListBoxControl40
					' instead.
					_histogram.Legend.TextLabels(_tLabIndexes(GetCheckedListBox1().SelectedIndex + 1)).CombiningText = GetTextBox1().Text
				Case GetTextBoxControl62().Name
					_histogram.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBoxControl40().SelectedIndex + 1)).TxT.Text = GetTextBoxControl62().Text
				Case GetTextBox2().Name
					_histogram.Legend.TextLabels(_tLabIndexes(GetCheckedListBox1().SelectedIndex + 1)).Title.Text = GetTextBox2().Text
				Case GetTextBoxControl50().Name
					_histogram.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBoxControl40().SelectedIndex + 1)).Title.Text = GetTextBoxControl50().Text
				Case Else
					' Any text box not named above lands here. Its edit takes the GroupOrder entry
					' for the item selected in CheckedListBox55 and passes it to
					' ReservedIndexHandler, so a new text box left out of the cases also ends up
					' here.
					Change = _histogram.Legend.GroupOrder(GetCheckedListBox55().SelectedIndex + 1)
					ReservedIndexHandler(Change)
			End Select
			' The redraw happens only for a text box that was modified, unlike the combo handlers,
			' which always redraw.
			Call StartBackgroundRedraw()
		End If
	End Sub

#End Region
#End Region
End Class
End Namespace
