' Copies the value of whichever spin box fired into the matching setting on _probPlot, then starts
' a background redraw so the plot reflects the edit. The sender's Name is compared against each
' known spin box's Name in a fixed ElseIf order, and the first match decides which property is
' written. Some settings apply to an item chosen in a checked list box, so the list's selection
' and index maps pick the target. Option Strict Off lets each Decimal from NumericUpDown.Value
' convert implicitly to the target property's type.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Imports Reporting
Imports RenlevoControls

Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.GraphicsCore
Imports Nevron.Dom

Imports Extreme.Statistics
Imports System.Drawing.Imaging
Imports TXTextControl

Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Shared ValueChanged handler for the form's spin boxes; the sender must be a
	''' RenlevoControls.SpinBoxNC, or the cast below throws InvalidCastException.
	''' </summary>
	Private Sub OnSpinBoxValueChanged(ByVal S As System.Object, ByVal E As System.EventArgs)
		'Save visual properties to customizing variables
		Dim i, Ind As Integer
		Dim Snam As String

		' While _flagThree is False the handler returns at once, so nothing is stored and no
		' redraw is started.
		If Not _flagThree Then Exit Sub

		' Branches match on the control's Name, not its reference, so two controls with the same
		' Name would both hit the first branch that matches.
		Snam = CType(S, RenlevoControls.SpinBoxNC).Name

		If Snam = SpinAlphaPL.Name Then
			_probPlot.ConfLineIndicator.Alpha = CType(SpinAlphaPL, NumericUpDown).Value

		ElseIf Snam = SpinNumCalc.Name Then
			_probPlot.ConfLineIndicator.NumCalcs = CType(SpinNumCalc, NumericUpDown).Value

		ElseIf Snam = SpinBox02.Name Then
			' SelectedIndex is zero-based but Comments is addressed from 1, so selecting the
			' second entry (index 1) edits Comments(2); with no selection, SelectedIndex is -1 and
			' Comments(0) is used.
			With _probPlot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1)
				' Rotation, ShiftV and ShiftH are indexed by the comment's own LayType, so only
				' the value for its current layout type changes.
				.Rotation(.LayType) = CType(SpinBox02, NumericUpDown).Value
			End With
		ElseIf Snam = SpinBox03.Name Then
			With _probPlot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1)
				.ShiftV(.LayType) = CType(SpinBox03, NumericUpDown).Value
			End With
		ElseIf Snam = SpinBox04.Name Then
			With _probPlot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1)
				.ShiftH(.LayType) = CType(SpinBox04, NumericUpDown).Value
			End With


		ElseIf Snam = SpinBox32.Name Then
			_probPlot.PlotData.DataWidth = CType(SpinBox32, NumericUpDown).Value

		ElseIf Snam = SpinBox4.Name Then
			_probPlot.PlotData.DataHeight = CType(SpinBox4, NumericUpDown).Value

		ElseIf Snam = SpinBox10.Name Then
			' The four MarginInside slots are filled by four separate spin boxes, SpinBox10,
			' SpinBox9, SpinBox8 and SpinBox7 writing slots 0 to 3.
			_probPlot.Legend.MarginInside(0) = CType(SpinBox10, NumericUpDown).Value

		ElseIf Snam = SpinBox9.Name Then
			_probPlot.Legend.MarginInside(1) = CType(SpinBox9, NumericUpDown).Value
		ElseIf Snam = SpinBox8.Name Then
			_probPlot.Legend.MarginInside(2) = CType(SpinBox8, NumericUpDown).Value
		ElseIf Snam = SpinBox7.Name Then
			_probPlot.Legend.MarginInside(3) = CType(SpinBox7, NumericUpDown).Value

		ElseIf Snam = SpinBox62.Name Then
			_probPlot.Legend.MarginInsideBetweenColumns = CType(SpinBox62, NumericUpDown).Value

		ElseIf Snam = SpinBox6.Name Then
			_probPlot.Legend.MarginBetweenRowSections = CType(SpinBox6, NumericUpDown).Value

		ElseIf Snam = SpinBox132.Name Then
			_probPlot.Legend.MarginInsideBetweenSymText = CType(SpinBox132, NumericUpDown).Value

		ElseIf Snam = SpinBox52.Name Then
			' Margin slots 0 to 3 are likewise written by SpinBox52, SpinBox3, SpinBox44 and
			' SpinBox54.
			_probPlot.Legend.Margin(0) = CType(SpinBox52, NumericUpDown).Value

		ElseIf Snam = SpinBox3.Name Then
			_probPlot.Legend.Margin(1) = CType(SpinBox3, NumericUpDown).Value

		ElseIf Snam = SpinBox44.Name Then
			_probPlot.Legend.Margin(2) = CType(SpinBox44, NumericUpDown).Value

		ElseIf Snam = SpinBox54.Name Then
			_probPlot.Legend.Margin(3) = CType(SpinBox54, NumericUpDown).Value

		ElseIf Snam = SpinBox14.Name Then
			_probPlot.Legend.SpacingAfter = CType(SpinBox14, NumericUpDown).Value

		ElseIf Snam = SpinBox22.Name Then
			_probPlot.Legend.SpacingBefore = CType(SpinBox22, NumericUpDown).Value

		ElseIf Snam = SpinBox2.Name Then
			_probPlot.Legend.ShiftV = CType(SpinBox2, NumericUpDown).Value

		ElseIf Snam = SpinBox12.Name Then
			_probPlot.Legend.ShiftH = CType(SpinBox12, NumericUpDown).Value

			'     CaseII objects need to save values to indicated case to visual properties
		ElseIf Snam = SpinBox122.Name Then
			' Slot 0 of SymbolLabels receives the value from its own spin box, apart from the
			' per-item entries chosen through the list below.
			With _probPlot.Legend.SymbolLabels(0)
				.SymbolSize = CType(SpinBox122, NumericUpDown).Value
			End With
		ElseIf Snam = GetSpinBox11().Name Then
			' _sLabIndexes maps the one-based list position to a SymbolLabels index, so the list
			' order need not match the collection order.
			With _probPlot.Legend.SymbolLabels(_sLabIndexes(GetCheckedListBox2().SelectedIndex + 1))
				.SymbolSize = CType(GetSpinBox11(), NumericUpDown).Value
			End With

			'     CaseIII objects need to save group number to indicated case to visual properties
		ElseIf Snam = SpinBox13.Name Then
			With _probPlot.Legend.GroupLabels(0)
				.SymbolSize = CType(SpinBox13, NumericUpDown).Value
			End With
		ElseIf Snam = SpinBox013.Name Then
			' GroupOrder converts the list position to a group label index; if GroupOrder(3) is 5,
			' choosing the third item edits GroupLabels(5).
			Ind = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
			With _probPlot.Legend.GroupLabels(Ind)
				.SymbolSize = CType(SpinBox013, NumericUpDown).Value
			End With
		ElseIf Snam = SpinBox1.Name Then
			' This uses the same GroupOrder lookup as the branch above, but changes VerticalSpace
			' instead of SymbolSize.
			i = _probPlot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
			With _probPlot.Legend.GroupLabels(i)
				.VerticalSpace = CType(SpinBox1, NumericUpDown).Value
			End With

			'     CaseIV objects need to save text number to indicated case to visual properties
		ElseIf Snam = SpinBox34.Name Then
			' _groupIndexMap turns the selected text-label position in CheckedListBox1 into a
			' TextLabels index.
			With _probPlot.Legend.TextLabels(_groupIndexMap(GetCheckedListBox1().SelectedIndex + 1))
				.VerticalSpace = CType(SpinBox34, NumericUpDown).Value
			End With

			'     CaseV objects need to save axis number to indicated case to visual properties
		ElseIf Snam = SpinBox43.Name Then
			' _vLabIndexes does the same for ValueLabels2, keyed by CheckedListBox3's selection.
			With _probPlot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox3().SelectedIndex + 1))
				.VerticalSpace = CType(SpinBox43, NumericUpDown).Value
			End With
		ElseIf Snam = SpinBox53.Name Then
			With _probPlot.Legend.SymbolLabels(_sLabIndexes(GetCheckedListBox2().SelectedIndex + 1))
				.VerticalSpace = CType(SpinBox53, NumericUpDown).Value
			End With
		ElseIf Snam = SpinBox5.Name Then
			' TextLabels(0) is written directly, without a list lookup, unlike the mapped
			' TextLabels entries.
			With _probPlot.Legend.TextLabels(0)
				.Width = CType(SpinBox5, NumericUpDown).Value
			End With
		ElseIf Snam = SpinBox23.Name Then
			With _probPlot.Legend.TextLabels(_groupIndexMap(GetCheckedListBox1().SelectedIndex + 1))
				.Width = CType(SpinBox23, NumericUpDown).Value
			End With
		ElseIf Snam = SpinBox42.Name Then
			With _probPlot.Legend.TextLabels(0)
				.Length = CType(SpinBox42, NumericUpDown).Value
			End With
		ElseIf Snam = SpinBox33.Name Then
			With _probPlot.Legend.TextLabels(_groupIndexMap(GetCheckedListBox1().SelectedIndex + 1))
				.Length = CType(SpinBox33, NumericUpDown).Value
			End With

		ElseIf Snam = SpinBox03.Name Then
			With _probPlot.Legend.ValueLabels2(0)
				.Width = CType(SpinBox03, NumericUpDown).Value
			End With
		ElseIf Snam = SpinBox02.Name Then
			With _probPlot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox3().SelectedIndex + 1))
				.Width = CType(SpinBox02, NumericUpDown).Value
			End With
		ElseIf Snam = SpinBox04.Name Then
			With _probPlot.Legend.ValueLabels2(0)
				.Length = CType(SpinBox04, NumericUpDown).Value
			End With
		ElseIf Snam = SpinBox01.Name Then
			With _probPlot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox3().SelectedIndex + 1))
				.Length = CType(SpinBox01, NumericUpDown).Value
			End With

			'Plot Details Margins changes
		ElseIf Snam = SpinBox012.Name Then
			' These four branches assign PlotData.Margin slots 2, 3, 0 and 1 in that order, so
			' each spin box is tied to a fixed slot.
			_probPlot.PlotData.Margin(2) = CType(SpinBox012, NumericUpDown).Value

		ElseIf Snam = SpinBox022.Name Then
			_probPlot.PlotData.Margin(3) = CType(SpinBox022, NumericUpDown).Value

		ElseIf Snam = SpinBox042.Name Then
			_probPlot.PlotData.Margin(0) = CType(SpinBox042, NumericUpDown).Value

		ElseIf Snam = SpinBox032.Name Then
			_probPlot.PlotData.Margin(1) = CType(SpinBox032, NumericUpDown).Value

			'Background color (BC)
		ElseIf Snam = SpinBoxNcSlot21.Name Then
			' Background and interior transparency are stored separately on PlotData, while the
			' legend has a single Transparency value.
			_probPlot.PlotData.BackgroundTransparency = CType(SpinBoxNcSlot21, NumericUpDown).Value

		ElseIf Snam = SpinBoxNcSlot20.Name Then
			_probPlot.PlotData.InteriorTransparency = CType(SpinBoxNcSlot20, NumericUpDown).Value

		ElseIf Snam = SpinBoxNcSlot30.Name Then
			_probPlot.Legend.Transparency = CType(SpinBoxNcSlot30, NumericUpDown).Value

		ElseIf Snam = SpinBox63.Name Then
			' _counter15 is set to 1 just before ExLimits.NumGroups is changed.
			_counter15 = 1
			_probPlot.ExLimits.NumGroups = CType(SpinBox63, NumericUpDown).Value
		ElseIf Snam = SpinBox01.Name Then
			_counter15 = 1
			_probPlot.ExLimits.NumPointsPerGroup = CType(SpinBox01, NumericUpDown).Value

		End If

		' This runs after any branch, and also when no branch matched, provided the _flagThree
		' check passed.
		StartBackgroundRedraw()
	End Sub
End Class
End Namespace
