' Two event handlers copy user edits from the contour plot form's checked lists and text boxes
' into the ContourPlot model, then call StartPlotWorker to redraw. OnItemCheckChanged turns a
' check or uncheck into a Show or Active flag on the matching legend group, value label, symbol
' label, line, extra symbol or comment, and enables or disables that item's settings panel to
' match. OnEditorTextModified writes a changed text box's text into the field it edits, choosing
' the target element from the selected index of the related checked list. Both handlers turn
' zero-based list positions into one-based model indexes by adding one, going through GroupOrder,
' _vLabOrder or _sLabOrder where the list order differs from the model order.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Namespace ZENDEZO
Partial Public Class ContourPlotFrm
	Inherits System.Windows.Forms.Form

	'------------------------------------------------------------------------------------------------------'
	'------------------------------------------------------------------------------------------------------'
	''' <summary>
	''' on control Item Checking to save current value
	''' </summary>
	Private Sub OnItemCheckChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

		' With Option Strict Off the Object sender is converted implicitly, so a sender that is
		' not a CheckedListBox fails at run time with an invalid cast.
		Dim List As CheckedListBox = sender
		Dim Ctrl As String = List.Name
		Dim Index As Integer
		Dim I As Integer

		Select Case Ctrl
			Case CheckedList03().Name 'Shows various legend elements
				' ItemCheck is raised before the item's state changes, so e.NewValue, not the
				' list's current state, decides the new flag.
				If e.NewValue = CheckState.Unchecked Then
					' The first list row (e.Index 0) maps through GroupOrder(1) to the actual
					' group number.
					ContourPlot.Legend.GroupLabels(ContourPlot.Legend.GroupOrder(e.Index + 1)).Show = _YesNo.No 'This is on or off
					ContourPanel05.Enabled = False 'Unchecked
				Else
					ContourPlot.Legend.GroupLabels(ContourPlot.Legend.GroupOrder(e.Index + 1)).Show = _YesNo.Yes
					ContourPanel05.Enabled = True
				End If
				StartPlotWorker()
				''''''''''''''''''''''''''''''''''
			Case CheckedList02().Name
				Index = _vLabOrder(e.Index + 1)
				' An order entry of 0 or above NumVLab skips both the update and the redraw, so an
				' unmapped row does nothing.
				If Index <= ContourPlot.Legend.NumVLab And Index > 0 Then
					If e.NewValue = CheckState.Unchecked Then
						ContourPlot.Legend.ValueLabels2(Index).Show = _YesNo.No
						ContourPanel09.Enabled = False
					Else
						ContourPlot.Legend.ValueLabels2(Index).Show = _YesNo.Yes
						ContourPanel09.Enabled = True
					End If
					StartPlotWorker()
				End If
				'''''''''''''''''''''''''
			Case CheckedList01().Name 'goes with Slab items
				Index = _sLabOrder(e.Index + 1)
				' Same bounds rule as the value labels, checked against NumSLab.
				If Index <= ContourPlot.Legend.NumSLab And Index > 0 Then
					If e.NewValue = CheckState.Unchecked Then
						ContourPlot.Legend.SymbolLabels(Index).Show = _YesNo.No
						GetPanel24().Enabled = False
					Else
						ContourPlot.Legend.SymbolLabels(Index).Show = _YesNo.Yes
						GetPanel24().Enabled = True
					End If
					StartPlotWorker()
				End If
				'''''''''''''''''''''''''
			Case CheckedList04().Name
				Index = e.Index + 1
				If e.NewValue = CheckState.Unchecked Then
					ContourPlot.Line(Index).Active = 0 'False
					GetPanel43().Enabled = False
				Else
					ContourPlot.Line(Index).Active = 1 'True
					GetPanel43().Enabled = True
				End If
				' The legend label list is rebuilt after a line's Active flag changes, before the
				' redraw.
				PopulateLegendLabelList(ContourPlot.NumLines - 1)
				StartPlotWorker()
				'''''''''''''''''''''''''''
			Case CheckedList05().Name
				Index = e.Index + 1
				If e.NewValue = CheckState.Unchecked Then
					ContourPlot.ExtraSymbols.Ref(Index).Active = 0 'False
					GetPanel7().Enabled = False
				Else
					ContourPlot.ExtraSymbols.Ref(Index).Active = 1 'True
					GetPanel7().Enabled = True
				End If
				' Symbol labels are synced to the changed Active flag before the redraw.
				SyncSymbolLabels()
				'--------
				StartPlotWorker()
			Case CheckedList06().Name
				Index = e.Index + 1
				If e.NewValue = CheckState.Unchecked Then
					ContourPlot.Labs.Comments(Index).Active = 0 'False
					GetPanel6().Enabled = False
				Else
					ContourPlot.Labs.Comments(Index).Active = 1 'True
					GetPanel6().Enabled = True
				End If
				StartPlotWorker()
		End Select

	End Sub

	''' <summary>
	''' on control change text in text box to save current value
	''' </summary>
	Private Sub OnEditorTextModified(ByVal sender As Object, ByVal e As System.EventArgs)

		' Text changes raised before _initialized is set are ignored.
		If _initialized Then
			Dim Txt As TextBox = sender 'Casting Transmogrification
			' Assigning Text from code clears Modified, so only user edits pass. Resetting it here
			' means the next event passes only after another edit.
			If Txt.Modified Then
				Txt.Modified = False
				'..................
				Dim TextBoxName As String = Txt.Name
				Dim i As Integer
				Dim k As Integer
				Dim Pn As Integer 'Pane Number
				Select Case TextBoxName
					Case TextBox24.Name 'Custom Values for contour
						ContourPlot.CustomContourVals = TextBox24.Text
					Case TextBox30.Name
						ContourPlot.ZAxis.Ref.MinHold = TextBox30.Text
					Case TextBox28.Name
						ContourPlot.ZAxis.Ref.MaxHold = TextBox28.Text
					Case GetTextBox4().Name 'Usual line from values (X1,Y1) to (X2,Y2), with NumLines
						' The line number is the selected row of CheckedList04 plus one. With
						' nothing selected SelectedIndex is -1, giving index 0.
						ContourPlot.Line(CheckedList04().SelectedIndex + 1).X12 = GetTextBox4().Text
					Case GetTextBox22().Name
						ContourPlot.Line(CheckedList04().SelectedIndex + 1).X22 = GetTextBox22().Text
					Case GetTextBox3().Name
						ContourPlot.Line(CheckedList04().SelectedIndex + 1).Y12 = GetTextBox3().Text
					Case GetTextBox12().Name
						ContourPlot.Line(CheckedList04().SelectedIndex + 1).Y22 = GetTextBox12().Text
					Case GetTextBox5().Name
						ContourPlot.Labs.Comments(CheckedList06().SelectedIndex + 1).Text = GetTextBox5().Text
						' The visible list item is renamed as well, so the comment list shows the
						' new text.
						CheckedList06().Items(CheckedList06().SelectedIndex) = GetTextBox5().Text
					Case GetTextBox7().Name
						' The position is stored under the comment's own LayType, so each layout
						' type keeps a separate location.
						ContourPlot.Labs.Comments(CheckedList06().SelectedIndex + 1).LocationV(ContourPlot.Labs.Comments(CheckedList06().SelectedIndex + 1).LayType) = GetTextBox7().Text
					Case GetTextBox6().Name
						ContourPlot.Labs.Comments(CheckedList06().SelectedIndex + 1).LocationH(ContourPlot.Labs.Comments(CheckedList06().SelectedIndex + 1).LayType) = GetTextBox6().Text
					Case GetTextBox9().Name
						i = CheckedList05().SelectedIndex + 1
						With ContourPlot.ExtraSymbols.Ref(i)
							.LocationX = GetTextBox9().Text
						End With
					Case GetTextBox8().Name
						i = CheckedList05().SelectedIndex + 1
						With ContourPlot.ExtraSymbols.Ref(i)
							.LocationY = GetTextBox8().Text
						End With

					Case ContourTextBox01.Name 'For labels
						' The selected row goes through GroupOrder, as in the check handler, to
						' reach the group being edited.
						Pn = ContourPlot.Legend.GroupOrder(CheckedList03().SelectedIndex + 1)
						ContourPlot.Legend.GroupLabels(Pn).TxT.Text = ContourTextBox01.Text
					Case GetTextBox1().Name
						ContourPlot.Legend.ValueLabels2(_vLabOrder(CheckedList02().SelectedIndex + 1)).TxT.Text = GetTextBox1().Text
					Case GetTextBox2().Name
						ContourPlot.Legend.SymbolLabels(_sLabOrder(CheckedList01().SelectedIndex + 1)).TxT.Text = GetTextBox2().Text
					Case TextBox01().Name 'For labels
						Pn = ContourPlot.Legend.GroupOrder(CheckedList03().SelectedIndex + 1)
						ContourPlot.Legend.GroupLabels(Pn).Title.Text = TextBox01().Text
					Case TextBox02().Name
						ContourPlot.Legend.ValueLabels2(_vLabOrder(CheckedList02().SelectedIndex + 1)).Title.Text = TextBox02().Text
					Case TextBox03().Name
						ContourPlot.Legend.SymbolLabels(_sLabOrder(CheckedList01().SelectedIndex + 1)).Title.Text = TextBox03().Text

					Case GetTextBoxNCSlot52().Name
						' Non-numeric input such as "abc" stores 0 as the custom gradient minimum
						' instead of raising a conversion error.
						If IsNumeric(GetTextBoxNCSlot52().Text) Then
							ContourPlot.GradientRangeCustomMin = GetTextBoxNCSlot52().Text
						Else
							ContourPlot.GradientRangeCustomMin = 0
						End If
					Case GetTextBoxNCSlot48().Name
						If IsNumeric(GetTextBoxNCSlot48().Text) Then
							ContourPlot.GradientRangeCustomMax = GetTextBoxNCSlot48().Text
						Else
							ContourPlot.GradientRangeCustomMax = 0
						End If
					Case TextBoxNCSlot70.Name
						ContourPlot.GradientLegend.LabelNumberMin = TextBoxNCSlot70.Text
					Case TextBoxNCSlot66.Name
						ContourPlot.GradientLegend.LabelNumberMax = TextBoxNCSlot66.Text
					Case GetTextBoxNCSlot60().Name
						ContourPlot.GradientLegend.LabelList = GetTextBoxNCSlot60().Text
					' Any other text box rebuilds the group list for the selected group instead of
					' storing its text.
					Case Else
						Pn = ContourPlot.Legend.GroupOrder(CheckedList03().SelectedIndex + 1)
						PopulateGroupList(Pn)
				End Select

				' A redraw follows every handled edit, including the Case Else path.
				StartPlotWorker()
			End If
		End If
	End Sub

End Class
End Namespace
