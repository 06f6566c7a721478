' Partial form code that reloads the plot-settings controls from the _probPlot model and connects
' those controls to the form's event handlers. The Populate methods clear and refill checked lists
' from the model's lines, legend labels, comments, groups and symbol references. _vLabIndexes and
' _sLabIndexes record which model index each list row stands for. The Bind overloads attach
' handlers only while _flagThree is False, then push a model value into the control, so a call
' with _flagThree False both wires and loads, while one with it True only loads.
' UpdateAxisControlsEnabled derives four 0/1 flags from the axis settings and enables four buttons
' from them.
Option Strict Off
Option Explicit On
Imports RenlevoControls
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Each _counter field acts as a 0/1 flag: 13 and 14 record any active minor tick or minor grid
	''' on axes 2–3 and 0–1, and 11 and 12 record any active major tick, major grid or reference
	''' line on the same axis pairs. Example: with only Axis(0).GridMinor active, _counter14 = 1, so
	''' ButtonSlot34 is enabled and the other three are disabled.
	''' </summary>
	Private Sub UpdateAxisControlsEnabled()
		_counter13 = 0
		_counter14 = 0
		If _probPlot.Axis(2).TickMinor.Active Then _counter13 = 1
		If _probPlot.Axis(3).TickMinor.Active Then _counter13 = 1
		If _probPlot.Axis(2).GridMinor.Active Then _counter13 = 1
		If _probPlot.Axis(3).GridMinor.Active Then _counter13 = 1
		If _probPlot.Axis(0).TickMinor.Active Then _counter14 = 1
		If _probPlot.Axis(1).TickMinor.Active Then _counter14 = 1
		If _probPlot.Axis(0).GridMinor.Active Then _counter14 = 1
		If _probPlot.Axis(1).GridMinor.Active Then _counter14 = 1

		_counter11 = 0
		_counter12 = 0
		If _probPlot.Axis(2).TickMajor.Active Then _counter11 = 1
		If _probPlot.Axis(2).GridMajor.Active Then _counter11 = 1
		If _probPlot.Axis(2).Ref.Active Then _counter11 = 1
		If _probPlot.Axis(3).TickMajor.Active Then _counter11 = 1
		If _probPlot.Axis(3).GridMajor.Active Then _counter11 = 1
		If _probPlot.Axis(3).Ref.Active Then _counter11 = 1
		If _probPlot.Axis(0).TickMajor.Active Then _counter12 = 1
		If _probPlot.Axis(0).GridMajor.Active Then _counter12 = 1
		If _probPlot.Axis(0).Ref.Active Then _counter12 = 1
		If _probPlot.Axis(1).TickMajor.Active Then _counter12 = 1
		If _probPlot.Axis(1).GridMajor.Active Then _counter12 = 1
		If _probPlot.Axis(1).Ref.Active = 1 Then _counter12 = 1

		' A Scale of 2 on Axis(1) forces both flags for axes 0–1 back to 0, and a Scale of 2 on
		' Axis(2) does the same for axes 2–3, whatever the checks above found; it must run after
		' them to take effect.
		Select Case _probPlot.Axis(1).Scale
			Case 1
				'do nothing
			Case 2
				_counter12 = 0
				_counter14 = 0
		End Select
		Select Case _probPlot.Axis(2).Scale
			Case 1
				'do nothing
			Case 2
				_counter11 = 0
				_counter13 = 0
		End Select

		' Flag-to-button mapping: _counter11 drives ButtonSlot17, _counter12 ButtonSlot18,
		' _counter13 ButtonSlot29 and _counter14 ButtonSlot34.
		If _counter11 = 0 Then
			ButtonSlot17.Enabled = False
		Else
			ButtonSlot17.Enabled = True
		End If
		If _counter12 = 0 Then
			ButtonSlot18.Enabled = False
		Else
			ButtonSlot18.Enabled = True
		End If

		If _counter13 = 0 Then
			ButtonSlot29.Enabled = False
		Else
			ButtonSlot29.Enabled = True
		End If
		If _counter14 = 0 Then
			ButtonSlot34.Enabled = False
		Else
			ButtonSlot34.Enabled = True
		End If

	End Sub
	Private Sub PopulateLineList(ByVal SelectedIndex As Integer)
		Dim i As Integer
		Dim t As Boolean

		' Clearing first lets the list be rebuilt on every call without duplicates; row i-1 stands
		' for Line(i) and is checked when its Active is nonzero.
		GetCheckedListBox5().Items.Clear()
		For i = 1 To _probPlot.NumLines
			If _probPlot.Line(i).Active = 0 Then
				t = False
			Else
				t = True
			End If
			GetCheckedListBox5().Items.Add(StringTable.ReadString(62018) & i.ToString, t)
		Next 
		' _flagFive is True only while this method moves the selection, which lets code that reads
		' it tell this change apart from a user's.
		_flagFive = True
		GetCheckedListBox5().SelectedIndex = SelectedIndex
		_flagFive = False

	End Sub
	Private Sub PopulateLegendLabels(ByVal SelectedIndex As Integer)
		Dim t As Boolean
		Dim count As Integer = 0
		Dim i As Integer

		GetCheckedListBox3().Items.Clear()
		ReDim Preserve _vLabIndexes(_probPlot.Legend.NumVLab)
		For i = 1 To _probPlot.NumLines
			If _probPlot.Line(i).Active = 1 Then
				count = count + 1
				_vLabIndexes(count) = i
				If _probPlot.Legend.ValueLabels2(i).Show = 0 Then
					t = False
				Else
					t = True
				End If
				GetCheckedListBox3().Items.Add(StringTable.ReadString(62018) & i.ToString, t)
			End If
		Next

		' Labels beyond the line count are listed whether or not they belong to an active line,
		' and they are shown by their RefLineLabel text rather than by a number.
		For i = _probPlot.NumLines + 1 To _probPlot.Legend.NumVLab
			count = count + 1
			_vLabIndexes(count) = i
			If _probPlot.Legend.ValueLabels2(i).Show = 0 Then
				t = False
			Else
				t = True
			End If
			GetCheckedListBox3().Items.Add(_probPlot.Legend.ValueLabels2(i).RefLineLabel, t)
		Next

		' The first row is selected whenever any row exists; an empty list keeps no selection.
		If count > 0 Then GetCheckedListBox3().SelectedIndex = 0

	End Sub
	Private Sub PopulateCommentList(ByVal SelectedIndex As Integer)
		Dim i As Integer
		Dim t As Boolean

		GetCheckedListBox7().Items.Clear()
		For i = 1 To _probPlot.Labs.NumComments
			If _probPlot.Labs.Comments(i).Active = 0 Then
				t = False
			Else
				t = True
			End If
			GetCheckedListBox7().Items.Add(_probPlot.Labs.Comments(i).Text, t)
		Next 

		' The row selected is the value SpecialFunctions.CountCombinations returns for the
		' requested index and the last row's index, not the requested index itself.
		SelectedIndex = SpecialFunctions.CountCombinations(SelectedIndex, _probPlot.Labs.NumComments - 1)
		GetCheckedListBox7().SelectedIndex = SelectedIndex

	End Sub
	Private Sub PopulateGroupList(ByVal SelectedIndex As Integer)
		Dim i As Integer
		Dim t As Boolean
		Dim txt As String

		GetCheckedListBox4().Items.Clear()
		' Rows follow GroupOrder, and each checkbox is read from the label of the group number
		' stored there, not from position i. Example: GroupOrder(1) = 2 makes the first row show
		' group 2 with GroupLabels(2).Show.
		For i = 1 To _probPlot.Legend.NumGLab
			txt = StringTable.ReadString(62041) & _probPlot.Legend.GroupOrder(i).ToString
			t = True
			If _probPlot.Legend.GroupLabels(_probPlot.Legend.GroupOrder(i)).Show = 0 Then t = False
			GetCheckedListBox4().Items.Add(txt, t)
		Next 
		GetCheckedListBox4().SelectedIndex = SelectedIndex

	End Sub
	Private Sub PopulateSymbolGroupList(ByVal SelectedIndex As Integer)
		Dim i As Integer
		Dim t As Boolean

		GetCheckedListBox6().Items.Clear()
		For i = 1 To _probPlot.ExtraSymbols.NumGroups
			' A row is checked when the Ref entry at the group's number has a nonzero Active.
			t = _probPlot.ExtraSymbols.Ref(i).Active <> 0
			GetCheckedListBox6().Items.Add(StringTable.ReadString(62054) & i.ToString, t)
		Next 

		' The selection applied is the result of SpecialFunctions.Add on the requested index minus
		' one and zero.
		SelectedIndex = SpecialFunctions.Add(SelectedIndex - 1, 0)
		GetCheckedListBox6().SelectedIndex = SelectedIndex

	End Sub
	Private Sub PopulateRefSymbolList(ByVal SelectedIndex As Integer)
		Dim Lines, SelectedText As Integer
		Dim t As Boolean
		Dim count As Integer = 0

		GetCheckedListBox2().Items.Clear()

		' Entry k of _sLabIndexes maps list row k-1 to a reference number, and only active
		' references get rows. SelectedIndex here is a reference number, which the loop below
		' converts to a row.
		ReDim Preserve _sLabIndexes(_probPlot.ExtraSymbols.NumRefs)
		For Lines = 1 To _probPlot.ExtraSymbols.NumRefs
			If _probPlot.ExtraSymbols.Ref(Lines).Active <> 0 Then
				count = count + 1
				_sLabIndexes(count) = Lines
				' The checkbox comes from Legend.SymbolLabels at the reference number, not at the
				' row.
				If _probPlot.Legend.SymbolLabels(Lines).Show = 0 Then
					t = False
				Else
					t = True
				End If
				GetCheckedListBox2().Items.Add(StringTable.ReadString(62054) & Lines.ToString, t)
			End If
		Next

		' Example: with active references 1 and 4 and SelectedIndex 4, _sLabIndexes(2) = 4, so row
		' 1 is selected. If 4 were inactive, row 0 would be tried instead and any exception from
		' that is discarded.
		If count > 0 Then
			_flagFour = True
			SelectedText = 0
			For Lines = 1 To count
				If _sLabIndexes(Lines) = SelectedIndex Then
					GetCheckedListBox2().SelectedIndex = Lines - 1
					SelectedText = 1
					Exit For
				End If
			Next
			If SelectedText = 0 Then
				Try
					GetCheckedListBox2().SelectedIndex = 0
				Catch
				End Try
			End If
			_flagFour = False
		End If

	End Sub
	''' <summary>
	''' The Bind overloads share a rule: with _flagThree False the handler is attached before the
	''' value is written, so writing the value can raise that handler. AddHandler keeps earlier
	''' subscriptions, so each such call adds one more.
	''' </summary>
	Private Sub BindSpinBox(ByRef SB As SpinBoxNC, ByVal Value As Double)
		If _flagThree = False Then AddHandler SB.ValueChanged, AddressOf OnSpinBoxValueChanged
		SB.Value = Value
	End Sub
	Private Sub BindSpinBox(ByRef SB As SpinBoxNC, ByVal Value As Integer)
		If _flagThree = False Then AddHandler SB.ValueChanged, AddressOf OnSpinBoxValueChanged
		SB.Value = Value
	End Sub
	Private Sub BindButton(ByRef SB As System.Windows.Forms.Button)
		If _flagThree = False Then AddHandler SB.Click, AddressOf Me.ButtonClick
	End Sub
	Private Sub BindFillSplitButton(ByRef SB As SplitButton, ByRef FS As LegendStructures.FillStructure)
		If _flagThree = False Then
			AddHandler SB.ButtonClicked, AddressOf Me.FillFromSplitBut_SelectionChanged
			AddHandler SB.CustomButtonClicked, AddressOf Me.ApplyFillColor
			AddHandler SB.GetWindowReady, AddressOf Me.PickButtonColor
		End If
		' The button image is redrawn from FS on every call, whatever _flagThree is.
		PlotRenderer3.UpdateSplitButtonImage(1, 0, SB, FS)
	End Sub
	''' <summary>
	''' A Value of 0 unchecks CB and disables ctl; any other value checks CB and enables ctl. The
	''' overloads that follow extend this to two or three dependent controls.
	''' </summary>
	Private Sub BindCheckBox(ByRef CB As System.Windows.Forms.CheckBox, ByRef ctl As System.Windows.Forms.Control, ByRef Value As Integer)
		If _flagThree = False Then AddHandler CB.CheckedChanged, AddressOf Me.DispatchCheckBoxChanged
		If Value = 0 Then
			ctl.Enabled = False
			CB.Checked = False
		Else
			ctl.Enabled = True
			CB.Checked = True
		End If
	End Sub
	Private Sub BindCheckBox(ByRef CB As System.Windows.Forms.CheckBox, ByRef ctl1 As System.Windows.Forms.Control, ByRef ctl2 As System.Windows.Forms.Control, ByRef Value As Integer)
		If _flagThree = False Then AddHandler CB.CheckedChanged, AddressOf Me.DispatchCheckBoxChanged
		If Value = 0 Then
			ctl1.Enabled = False
			ctl2.Enabled = False
			CB.Checked = False
		Else
			ctl1.Enabled = True
			ctl2.Enabled = True
			CB.Checked = True
		End If
	End Sub
	Private Sub BindCheckBox(ByRef CB As System.Windows.Forms.CheckBox, ByRef ctl1 As System.Windows.Forms.Panel, ByRef ctl2 As System.Windows.Forms.Panel, ByRef ctl3 As System.Windows.Forms.Panel, ByRef Value As Integer)
		If _flagThree = False Then AddHandler CB.CheckedChanged, AddressOf Me.DispatchCheckBoxChanged
		If Value = 0 Then
			ctl1.Enabled = False
			ctl2.Enabled = False
			ctl3.Enabled = False
			CB.Checked = False
		Else
			ctl1.Enabled = True
			ctl2.Enabled = True
			ctl3.Enabled = True
			CB.Checked = True
		End If
	End Sub
	Private Sub BindCheckBox(ByRef CB As System.Windows.Forms.CheckBox, ByRef Value As Integer)
		If _flagThree = False Then AddHandler CB.CheckedChanged, AddressOf Me.DispatchCheckBoxChanged
		If Value = 0 Then
			CB.Checked = False
		Else
			CB.Checked = True
		End If
	End Sub
	''' <summary>
	''' Both checkboxes share one handler, and PlotRenderer3.SetCheckBoxesFromState sets their state
	''' and the panel from Value.
	''' </summary>
	Private Sub BindCheckBox(ByRef CB As System.Windows.Forms.CheckBox, ByRef CB2 As System.Windows.Forms.CheckBox, ByRef ctl1 As System.Windows.Forms.Panel, ByRef Value As Integer)
		If _flagThree = False Then
			AddHandler CB.CheckedChanged, AddressOf Me.DispatchCheckBoxChanged
			AddHandler CB2.CheckedChanged, AddressOf Me.DispatchCheckBoxChanged
		End If
		PlotRenderer3.SetCheckBoxesFromState(CB, CB2, ctl1, Value)
	End Sub
	Private Sub BindCheckBox(ByRef CB As System.Windows.Forms.CheckBox, ByRef CB2 As System.Windows.Forms.CheckBox, ByRef ctl1 As System.Windows.Forms.Panel, ByRef ctl2 As System.Windows.Forms.Panel, ByRef Value As Integer)
		If _flagThree = False Then
			AddHandler CB.CheckedChanged, AddressOf Me.DispatchCheckBoxChanged
			AddHandler CB2.CheckedChanged, AddressOf Me.DispatchCheckBoxChanged
		End If
		' The same state call is repeated for each panel, passing the same two checkboxes each
		' time.
		PlotRenderer3.SetCheckBoxesFromState(CB, CB2, ctl1, Value)
		PlotRenderer3.SetCheckBoxesFromState(CB, CB2, ctl2, Value)
	End Sub
	''' <summary>
	''' Leave and SelectedValueChanged go to the same handler, so both leaving the box and changing
	''' its value reach ComboSelectionChanged. Items are loaded from Name before Text is set.
	''' </summary>
	Private Sub BindComboBoxText(ByRef CMB As RenlevoControls.ComboBoxNC, ByVal Name As String, ByVal Value As String)
		If _flagThree = False Then
			AddHandler CMB.Leave, AddressOf Me.ComboSelectionChanged
			AddHandler CMB.SelectedValueChanged, AddressOf Me.ComboSelectionChanged
		End If
		ChartHelpers.FillComboFromDelimited(CMB, Name)
		CMB.Text = Value
	End Sub
	Private Sub BindComboBoxIndex(ByRef CMB As RenlevoControls.ComboBoxNC, ByVal Name As String, ByVal Index As Integer)
		If _flagThree = False Then AddHandler CMB.SelectedIndexChanged, AddressOf Me.LegendOptionChanged
		ChartHelpers.FillComboFromDelimited(CMB, Name)
		' The index is set after filling so that it refers to the freshly loaded items.
		CMB.SelectedIndex = Index
	End Sub
	Private Sub BindLineGroupsButton(ByRef SB As SplitButton, ByRef LG As LegendStructures.LineGroupsStructure)
		If _flagThree = False Then
			AddHandler SB.GetWindowReady, AddressOf Me.AxisBackSplitButton_SelectionChanged
			AddHandler SB.ButtonClicked, AddressOf Me.ApplyLineFormat_Click
			AddHandler SB.CustomButtonClicked, AddressOf Me.ApplyLineLabel_Click
		End If
		' The line preview is redrawn from LG on every call, whatever _flagThree is.
		PlotRenderer3.DrawLinePreview(0, SB, LG)
	End Sub
	Private Sub BindSymbolButton(ByRef SB As SplitButton, ByRef SS As LegendStructures.SymbolStructure)
		If _flagThree = False Then
			AddHandler SB.ButtonClicked, AddressOf Me.UpdateGroupSymbolImage
			AddHandler SB.CustomButtonClicked, AddressOf Me.UpdateRefSymbolImage
			AddHandler SB.GetWindowReady, AddressOf Me.ChooseSplitButtonColor
		End If
		' The symbol described by SS is drawn into SB.Image on every call.
		PlotFormFactory.DrawSymbolImage(3, SS, SB.Image)
	End Sub
End Class
End Namespace
