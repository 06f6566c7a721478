Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Imports GrapeCity.Spreadsheet

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Recomputes the four Integer flags from scratch on every call and enables the X/Y major and
	''' minor buttons from them. Axes 2 and 3 feed the X flags, and axes 0 and 1 feed the Y flags.
	''' </summary>
	Private Sub UpdateControlStates()
		'This code sets the initial value for the tick-mark, reflines, 
		'	references and axis line check boxes
		_axisXMajorActive = 0
		_axisXMinorActive = 0
		_axisYMajorActive = 0
		_axisYMinorActive = 0

		With _scatterPlot
			If .Axis(2).TickMinor.Active Then
				_axisXMinorActive = 1
			End If
			If .Axis(3).TickMinor.Active Then
				_axisXMinorActive = 1
			End If
			If .Axis(2).GridMinor.Active Then
				_axisXMinorActive = 1
			End If
			If .Axis(3).GridMinor.Active Then
				_axisXMinorActive = 1
			End If

			If .Axis(0).TickMinor.Active Then
				_axisYMinorActive = 1
			End If
			If .Axis(1).TickMinor.Active Then
				_axisYMinorActive = 1
			End If
			If .Axis(0).GridMinor.Active Then
				_axisYMinorActive = 1
			End If
			If .Axis(1).GridMinor.Active Then
				_axisYMinorActive = 1
			End If

			If .Axis(2).TickMajor.Active Then
				_axisXMajorActive = 1
			End If
			If .Axis(2).GridMajor.Active Then
				_axisXMajorActive = 1
			End If
			If .Axis(2).Ref.Active Then
				_axisXMajorActive = 1
			End If

			If .Axis(3).TickMajor.Active Then
				_axisXMajorActive = 1
			End If
			If .Axis(3).GridMajor.Active Then
				_axisXMajorActive = 1
			End If
			If .Axis(3).Ref.Active Then
				_axisXMajorActive = 1
			End If

			If .Axis(0).TickMajor.Active Then
				_axisYMajorActive = 1
			End If
			If .Axis(0).GridMajor.Active Then
				_axisYMajorActive = 1
			End If
			If .Axis(0).Ref.Active Then
				_axisYMajorActive = 1
			End If

			If .Axis(1).TickMajor.Active Then
				_axisYMajorActive = 1
			End If
			If .Axis(1).GridMajor.Active Then
				_axisYMajorActive = 1
			End If
			' Unlike the checks above, this one needs Ref.Active to equal exactly 1 rather than
			' just be non-zero.
			If .Axis(1).Ref.Active = 1 Then
				_axisYMajorActive = 1
			End If

			' These run after all the checks above, so a Scale of 2 turns both flags off whatever
			' the tick, grid or reference settings are.
			Select Case .Axis(1).Scale

				Case 1

				Case 2

					_axisYMajorActive = 0
					_axisYMinorActive = 0
			End Select

			Select Case .Axis(2).Scale
				Case 1

				Case 2

					_axisXMajorActive = 0
					_axisXMinorActive = 0
			End Select

			' The Integer flags act as Booleans here, so any non-zero value enables the button.
			If _axisXMajorActive Then
				GetButton03().Enabled = True
			Else
				GetButton03().Enabled = False
			End If
			If _axisYMajorActive Then
				GetButton04().Enabled = True
			Else
				GetButton04().Enabled = False
			End If

			If _axisXMinorActive Then
				GetButton07().Enabled = True
			Else
				GetButton07().Enabled = False
			End If
			If _axisYMinorActive Then
				GetButton111().Enabled = True
			Else
				GetButton111().Enabled = False
			End If

		End With

	End Sub

	Private Sub PopulateLineList(ByVal iDefault As Integer)

		Dim bValue As Boolean
		Dim nLine As Integer
		Dim aV As Integer

		Me.CheckedList5.Items.Clear()
		For nLine = 1 To _scatterPlot.NumLines
			' Any non-zero Active counts as checked. Item k of the list is line k+1.
			If _scatterPlot.Line(nLine).Active = 0 Then
				bValue = False
			Else
				bValue = True
			End If
			aV = Me.CheckedList5.Items.Add(Reporting.StringTable.ReadString(62018) + nLine.ToString, bValue)
		Next nLine

		' _isCalculating is True only while the selection is set from code here.
		_isCalculating = True
		' iDefault must be -1 or a valid item index, or SelectedIndex throws
		' ArgumentOutOfRangeException.
		Me.CheckedList5.SelectedIndex = iDefault

		_isCalculating = False

	End Sub

	Private Sub PopulateLegendLabelList(ByVal iDefault As Integer)
		Dim b As Integer
		Dim i As Integer
		Dim j As Integer
		Dim bValue As Boolean

		Me.CheckedList3.Items.Clear()
		' _vLabIndexes maps a 1-based list position to a VLab index, and element 0 is unused. List
		' item k is VLab _vLabIndexes(k + 1).
		ReDim Preserve _vLabIndexes(_scatterPlot.Legend.NumVLab)

		j = 0
		For i = 1 To _scatterPlot.NumLines
			' Only lines whose Active is exactly 1 get a label entry. This differs from
			' PopulateLineList, which treats any non-zero value as active.
			If _scatterPlot.Line(i).Active = 1 Then
				j = j + 1
				_vLabIndexes(j) = i

				If _scatterPlot.Legend.ValueLabels2(i).Show = 0 Then
					bValue = False
				Else
					bValue = True
				End If

				b = CheckedList3.Items.Add(Reporting.StringTable.ReadString(62018) + i.ToString, bValue)

			End If
		Next i

		' Labels past NumLines are always listed, whatever their line state, and show their
		' RefLineLabel text instead of a numbered name.
		For i = _scatterPlot.NumLines + 1 To _scatterPlot.Legend.NumVLab
			j = j + 1
			_vLabIndexes(j) = i

			If _scatterPlot.Legend.ValueLabels2(i).Show = 0 Then
				bValue = False
			Else
				bValue = True
			End If

			b = CheckedList3.Items.Add(_scatterPlot.Legend.ValueLabels2(i).RefLineLabel, bValue)

		Next i

		If j > 0 Then
			Me.CheckedList3.SelectedIndex = 0
		End If


	End Sub

	Private Sub PopulateCommentList(ByVal iDefault As Integer)
		Dim bValue As Boolean
		Dim i As Integer

		Me.CheckedList7.Items.Clear()

		For i = 1 To _scatterPlot.Labs.NumComments

			If _scatterPlot.Labs.Comments(i).Active = 0 Then
				bValue = False
			Else
				bValue = True
			End If

			Me.CheckedList7.Items.Add(_scatterPlot.Labs.Comments(i).Text, bValue)

		Next i

		' The adjusted value must still be a valid index into the comment list, or the next line
		' throws.
		iDefault = Reporting.SpecialFunctions.CountCombinations(iDefault, (_scatterPlot.Labs.NumComments - 1))
		Me.CheckedList7.SelectedIndex = iDefault

	End Sub

	Private Sub PopulateGroupList(ByVal iDefault As Integer)
		Dim bValue As Boolean
		Dim i As Integer
		Dim st As String

		Me.CheckedList4.Items.Clear()

		For i = 1 To _scatterPlot.Legend.NumGLab

			' The name shows the group number from GroupOrder, not the list position, so items
			' appear in GroupOrder sequence.
			st = Reporting.StringTable.ReadString(62041) + _scatterPlot.Legend.GroupOrder(i).ToString

			bValue = True
			If _scatterPlot.Legend.GroupLabels(_scatterPlot.Legend.GroupOrder(i)).Show = 0 Then
				bValue = False
			End If
			Me.CheckedList4.Items.Add(st, bValue)
		Next i
		Me.CheckedList4.SelectedIndex = iDefault

	End Sub

	Private Sub PopulateExtraGroupList(ByVal iDefault As Integer)
		Dim bValue As Boolean
		Dim i As Integer
		Dim st As String

		Me.CheckedList6.Items.Clear()

		For i = 1 To _scatterPlot.ExtraSymbols.NumGroups
			If _scatterPlot.ExtraSymbols.Ref(i).Active = 0 Then
				bValue = False
			Else
				bValue = True
			End If
			st = Reporting.StringTable.ReadString(62054) + i.ToString
			Me.CheckedList6.Items.Add(st, bValue)
		Next i

		' The result must be -1 or a valid item index for the next line.
		iDefault = Reporting.SpecialFunctions.Add((iDefault - 1), 0)
		Me.CheckedList6.SelectedIndex = iDefault
	End Sub

	Private Sub PopulateExtraSymbolList(ByVal iDefault As Integer)
		Dim bValue As Boolean
		Dim i As Integer
		Dim j As Integer

		Me.CheckedList2.Items.Clear()
		' _sLabIndexes maps a 1-based list position to an ExtraSymbols.Ref index, and only active
		' refs are listed.
		ReDim Preserve _sLabIndexes(_scatterPlot.ExtraSymbols.NumRefs)

		j = 0
		For i = 1 To _scatterPlot.ExtraSymbols.NumRefs
			If _scatterPlot.ExtraSymbols.Ref(i).Active Then
				j = j + 1
				_sLabIndexes(j) = i

				' Whether an item is listed depends on Ref(i).Active, but its check state comes
				' from Legend.SLab(i).Show.
				If _scatterPlot.Legend.SymbolLabels(i).Show = 0 Then
					bValue = False
				Else
					bValue = True
				End If

				Me.CheckedList2.Items.Add(Reporting.StringTable.ReadString(62054) + i.ToString, bValue)
			End If
		Next i

		If j > 0 Then
			' _isDirty is True only while the selection below is made, and it is set only when the
			' list has items.
			_isDirty = True

			Dim iX As Integer
			iX = 0
			' iDefault is a Ref number, not a list position. For example, if refs 1, 3 and 4 are
			' active and iDefault is 3, _sLabIndexes(1..3) holds 1, 3 and 4, so SelectedIndex
			' becomes 1.
			For i = 1 To j
				If _sLabIndexes(i) = iDefault Then
					Me.CheckedList2.SelectedIndex = i - 1
					iX = 1
					Exit For
				End If
			Next i

			' If iDefault is not among the listed refs, the first item is selected instead.
			If iX = 0 Then
				Try
					Me.CheckedList2.SelectedIndex = 0
				Catch
				End Try
			End If

			_isDirty = False
		End If
	End Sub

	Private Sub BindSpinBox(ByRef aBox As RenlevoControls.SpinBoxNC, ByVal A As Double)

		' Handlers are attached only before the form is loaded. Calling a Bind method again later
		' refreshes the value without adding a duplicate handler.
		If _isLoaded = False Then
			AddHandler aBox.ValueChanged, AddressOf SpinBoxValueChanged
		End If
		aBox.Value = A

	End Sub

	Private Sub BindSpinBox(ByRef aBox As RenlevoControls.SpinBoxNC, ByVal iA As Integer)

		If _isLoaded = False Then
			AddHandler aBox.ValueChanged, AddressOf SpinBoxValueChanged
		End If
		aBox.Value = iA

	End Sub

	Private Sub BindButtonClick(ByRef cmd As System.Windows.Forms.Button)

		If _isLoaded = False Then
			AddHandler cmd.Click, AddressOf cmdClick
		End If

	End Sub

	Private Sub BindFillButton(ByRef Sp As RenlevoControls.SplitButton, ByRef [aS] As Reporting.LegendStructures.FillStructure)

		If _isLoaded = False Then
			AddHandler Sp.ButtonClicked, AddressOf OnFillColorClick
			AddHandler Sp.CustomButtonClicked, AddressOf OnColorTargetClicked
			AddHandler Sp.GetWindowReady, AddressOf OnPickerButtonClick
		End If

		Reporting.PlotRenderer3.UpdateSplitButtonImage(1, 0, Sp, [aS])

	End Sub

	Private Sub BindCheckBox(ByRef chkBox As System.Windows.Forms.CheckBox, ByRef ctlControl As System.Windows.Forms.Control, ByRef iFlag As Integer)
		If _isLoaded = False Then
			' The handler is attached before Checked is set, so on the first bind CheckBoxChanged
			' runs whenever the new state differs from the current one.
			AddHandler chkBox.CheckedChanged, AddressOf CheckBoxChanged
		End If

		' Zero unchecks the box and disables the dependent control, and any non-zero value checks
		' and enables them.
		If iFlag = 0 Then
			ctlControl.Enabled = False
			chkBox.Checked = False
		Else
			ctlControl.Enabled = True
			chkBox.Checked = True
		End If

	End Sub

	Private Sub BindCheckBox(ByRef chkBox As System.Windows.Forms.CheckBox, ByRef ctlControl As System.Windows.Forms.Control, ByRef ctlControl2 As System.Windows.Forms.Control, ByRef iFlag As Integer)
		If _isLoaded = False Then
			AddHandler chkBox.CheckedChanged, AddressOf CheckBoxChanged
		End If

		If iFlag = 0 Then
			ctlControl.Enabled = False
			ctlControl2.Enabled = False
			chkBox.Checked = False
		Else
			ctlControl.Enabled = True
			ctlControl2.Enabled = True
			chkBox.Checked = True
		End If

	End Sub

	Private Sub BindCheckBox(ByRef chkBox As System.Windows.Forms.CheckBox, ByRef ctlControl As System.Windows.Forms.Control, ByRef ctlControl2 As System.Windows.Forms.Control, ByRef ctlControl3 As System.Windows.Forms.Control, ByRef iFlag As Integer)
		If _isLoaded = False Then
			AddHandler chkBox.CheckedChanged, AddressOf CheckBoxChanged
		End If

		If iFlag = 0 Then
			ctlControl.Enabled = False
			ctlControl2.Enabled = False
			ctlControl3.Enabled = False
			chkBox.Checked = False
		Else
			ctlControl.Enabled = True
			ctlControl2.Enabled = True
			ctlControl3.Enabled = True
			chkBox.Checked = True
		End If

	End Sub

	Private Sub BindCheckBox(ByRef chkBox As System.Windows.Forms.CheckBox, ByRef iFlag As Integer)
		If _isLoaded = False Then
			AddHandler chkBox.CheckedChanged, AddressOf CheckBoxChanged
		End If

		If iFlag = 0 Then
			chkBox.Checked = False
		Else
			chkBox.Checked = True
		End If

	End Sub

	Private Sub BindCheckBoxPair(ByRef chkBox As System.Windows.Forms.CheckBox, ByRef chkBox2 As System.Windows.Forms.CheckBox, ByRef ctlControl As System.Windows.Forms.Control, ByRef iFlag As Integer)
		If _isLoaded = False Then
			AddHandler chkBox.CheckedChanged, AddressOf CheckBoxChanged
			AddHandler chkBox2.CheckedChanged, AddressOf CheckBoxChanged
		End If

		Reporting.PlotRenderer3.SetCheckBoxesFromState(chkBox, chkBox2, ctlControl, iFlag)

	End Sub

	Private Sub BindCheckBoxPair(ByRef chkBox As System.Windows.Forms.CheckBox, ByRef chkBox2 As System.Windows.Forms.CheckBox, ByRef ctlControl As System.Windows.Forms.Control, ByRef ctlControl2 As System.Windows.Forms.Control, ByRef iFlag As Integer)

		If _isLoaded = False Then
			AddHandler chkBox.CheckedChanged, AddressOf CheckBoxChanged
			AddHandler chkBox2.CheckedChanged, AddressOf CheckBoxChanged
		End If

		Reporting.PlotRenderer3.SetCheckBoxesFromState(chkBox, chkBox2, ctlControl, iFlag)
		' The same iFlag drives both dependent controls.
		Reporting.PlotRenderer3.SetCheckBoxesFromState(chkBox, chkBox2, ctlControl2, iFlag)

	End Sub

	Private Sub BindCheckBoxPair(ByRef chkBox As System.Windows.Forms.CheckBox, ByRef chkBox2 As System.Windows.Forms.CheckBox, ByRef ctlControl As System.Windows.Forms.Control, ByRef ctlControl2 As System.Windows.Forms.Control, ByRef ctlControl3 As System.Windows.Forms.Control, ByRef iFlag1 As Integer, ByRef iFlag2 As Integer)
		If _isLoaded = False Then
			AddHandler chkBox.CheckedChanged, AddressOf CheckBoxChanged
			AddHandler chkBox2.CheckedChanged, AddressOf CheckBoxChanged
		End If

		Reporting.PlotRenderer3.SetControlFromCheckBox(chkBox, ctlControl, iFlag1)
		Reporting.PlotRenderer3.SetControlFromCheckBox(chkBox2, ctlControl2, iFlag2)
		Reporting.PlotRenderer3.SyncCheckBoxesWithFlags(chkBox, chkBox2, ctlControl3, iFlag1, iFlag2)

	End Sub

	Private Sub BindCheckBoxPair(ByRef chkBox As System.Windows.Forms.CheckBox, ByRef chkBox2 As System.Windows.Forms.CheckBox, ByRef ctlControl As System.Windows.Forms.Control, ByRef ctlControl2 As System.Windows.Forms.Control, ByRef ctlControl3 As System.Windows.Forms.Control, ByRef ctlControl4 As System.Windows.Forms.Control, ByRef iFlag1 As Integer, ByRef iFlag2 As Integer)

		Reporting.PlotRenderer3.SetControlFromCheckBox(chkBox, ctlControl, iFlag1)
		Reporting.PlotRenderer3.SetControlFromCheckBox(chkBox2, ctlControl2, iFlag2)

		' Or acts bitwise on the Integer flags, so the result is non-zero when either flag is. For
		' example, 1 Or 0 = 1 enables both controls, and 0 Or 0 = 0 disables them.
		If (iFlag1 Or iFlag2) Then
			ctlControl3.Enabled = True
			ctlControl4.Enabled = True
		Else
			ctlControl3.Enabled = False
			ctlControl4.Enabled = False
		End If

		' Unlike the other overloads, handlers are attached after the controls are set, so the
		' changes made above do not reach CheckBoxChanged on the first bind.
		If _isLoaded = False Then
			AddHandler chkBox.CheckedChanged, AddressOf CheckBoxChanged
			AddHandler chkBox2.CheckedChanged, AddressOf CheckBoxChanged
		End If

	End Sub

	Private Sub BindComboBoxText(ByRef cbox As RenlevoControls.ComboBoxNC, ByVal s As String, ByVal t As String)

		If _isLoaded = False Then
			' Leave goes to the same handler as SelectedValueChanged, so text typed without
			' picking an item is still handled when focus leaves.
			AddHandler cbox.Leave, AddressOf ComboBoxValueChanged
			AddHandler cbox.SelectedValueChanged, AddressOf ComboBoxValueChanged
		End If

		Reporting.ChartHelpers.FillComboFromDelimited(cbox, s)

		cbox.Text = t

	End Sub

	Private Sub BindComboBoxIndex(ByRef cbox As RenlevoControls.ComboBoxNC, ByVal s As String, ByVal iIndex As Integer)

		If _isLoaded = False Then
			AddHandler cbox.SelectedIndexChanged, AddressOf ComboSelectionChanged
		End If

		Reporting.ChartHelpers.FillComboFromDelimited(cbox, s)

		' The list is filled first, so iIndex must be -1 or a valid index into the new items.
		cbox.SelectedIndex = iIndex

	End Sub

	Private Sub BindLineGroupsButton(ByRef Sp As RenlevoControls.SplitButton, ByRef [aS] As Reporting.LegendStructures.LineGroupsStructure)
		'This uses a slightly different structure to setup the panel

		If _isLoaded = False Then
			AddHandler Sp.GetWindowReady, AddressOf ResetButtonStyle
			AddHandler Sp.ButtonClicked, AddressOf ApplySelectedLine
			AddHandler Sp.CustomButtonClicked, AddressOf EditSelectedLine
		End If

		Call Reporting.PlotRenderer3.DrawLinePreview(0, Sp, [aS])

	End Sub

	Private Sub BindSymbolButton(ByRef Sp As RenlevoControls.SplitButton, ByRef [aS] As Reporting.LegendStructures.SymbolStructure)

		If _isLoaded = False Then
			AddHandler Sp.ButtonClicked, AddressOf OnSymbolImageClick
			AddHandler Sp.CustomButtonClicked, AddressOf OnExtraSymbolClick
			AddHandler Sp.GetWindowReady, AddressOf OnImageButtonClick

		End If

		Call Reporting.PlotFormFactory.DrawSymbolImage(3, [aS], Sp.Image)

	End Sub

End Class
End Namespace
