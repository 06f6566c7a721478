' Loads the scatter-plot settings in _scatterPlot into the dialog's controls and writes check-box
' changes back to them. Each Bind routine attaches a shared event handler only while _isLoaded is
' False, so the first load wires each control once and later calls only refresh its value or
' image. The Populate routines rebuild the checked lists, and two of them fill the position maps
' _vLabIndexes and _sLabIndexes. CheckBoxChanged later reads those maps as map(SelectedIndex + 1)
' to find the legend entry behind the selected list row. CheckBoxChanged does nothing until
' _isLoaded is True; after that, every change it receives ends in StartRenderWorker.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Imports GrapeCity.Spreadsheet

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Derives four 0/1 flags that gate the tick, grid and reference buttons. X flags come from
	''' axes 2 and 3 and Y flags from axes 0 and 1. Minor flags look at minor ticks and minor grids;
	''' major flags also count reference lines. The Scale checks further down can then clear a pair
	''' of flags. Example: Axis(0).GridMajor is active and Axis(1).Scale is 2, so _axisYMajorActive
	''' goes to 1, is cleared back to 0, and Button04 ends disabled.
	''' </summary>
	Private Sub UpdateControlStates()
		'This code sets the initial value for the tick-mark, reflines, 
		'	references and axis line check boxes
		_axisXMajorActive = 0
		_axisXMinorActive = 0
		_axisYMajorActive = 0
		_axisYMinorActive = 0

		With _scatterPlot
			' Each test relies on Option Strict Off, so an Integer Active value counts as True
			' when it is nonzero.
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
			' This test counts only an Active value of exactly 1, while the tests above count any
			' nonzero value.
			If .Axis(1).Ref.Active = 1 Then
				_axisYMajorActive = 1
			End If

			' A Scale of 2 on axis 1 clears both Y flags, whatever the checks above found. Case 1
			' and any other value leave the flags as they are.
			Select Case .Axis(1).Scale

				Case 1

				Case 2

					_axisYMajorActive = 0
					_axisYMinorActive = 0
			End Select

			' Same rule for the X side, keyed on axis 2 alone. A Scale of 2 there clears both X
			' flags.
			Select Case .Axis(2).Scale
				Case 1

				Case 2

					_axisXMajorActive = 0
					_axisXMinorActive = 0
			End Select

			' Each Integer flag converts to Boolean: Button03 follows X major, Button04 follows Y
			' major, Button07 follows X minor and Button111 follows Y minor.
			If _axisXMajorActive Then
				Button03.Enabled = True
			Else
				Button03.Enabled = False
			End If
			If _axisYMajorActive Then
				Button04.Enabled = True
			Else
				Button04.Enabled = False
			End If

			If _axisXMinorActive Then
				Button07.Enabled = True
			Else
				Button07.Enabled = False
			End If
			If _axisYMinorActive Then
				Button111.Enabled = True
			Else
				Button111.Enabled = False
			End If

		End With

	End Sub

	''' <summary>
	''' Rebuilds the line list with one row per plot line, in line order, so list position nLine - 1
	''' is line nLine. Each row is checked when that line's Active value is nonzero. Its caption is
	''' string-table entry 62018 followed by the 1-based line number.
	''' </summary>
	Private Sub PopulateLineList(ByVal iDefault As Integer)

		Dim bValue As Boolean
		Dim nLine As Integer
		Dim aV As Integer

		Me.CheckedList5.Items.Clear()
		For nLine = 1 To _scatterPlot.NumLines
			If _scatterPlot.Line(nLine).Active = 0 Then
				bValue = False
			Else
				bValue = True
			End If
			aV = Me.CheckedList5.Items.Add(Reporting.StringTable.ReadString(62018) + nLine.ToString, bValue)
		Next nLine

		' _isCalculating is True only while the selection is assigned, so any code that reads it
		' during the resulting selection change sees it raised.
		_isCalculating = True
		' iDefault is used directly as a 0-based list position. It must be below NumLines, or -1
		' for no selection.
		Me.CheckedList5.SelectedIndex = iDefault

		_isCalculating = False

	End Sub

	''' <summary>
	''' Builds the value-label list in two parts. First come rows for lines whose Active is exactly
	''' 1; then come rows for every value label numbered above NumLines, captioned with its
	''' RefLineLabel. _vLabIndexes(j) records the label number shown at list position j - 1. The
	''' list selects its first row whenever it has any rows.
	''' </summary>
	Private Sub PopulateLegendLabelList(ByVal iDefault As Integer)
		Dim b As Integer
		Dim i As Integer
		Dim j As Integer
		Dim bValue As Boolean

		Me.CheckedList3.Items.Clear()
		' Preserve keeps the earlier entries. Slot 0 is never written here, and slots past the
		' final j keep whatever they held before.
		ReDim Preserve _vLabIndexes(_scatterPlot.Legend.NumVLab)

		j = 0
		For i = 1 To _scatterPlot.NumLines
			If _scatterPlot.Line(i).Active = 1 Then
				j = j + 1
				_vLabIndexes(j) = i

				' The checked state comes from ValueLabels2(i).Show, where 0 means unchecked and
				' any other value checked.
				If _scatterPlot.Legend.ValueLabels2(i).Show = 0 Then
					bValue = False
				Else
					bValue = True
				End If

				b = CheckedList3.Items.Add(Reporting.StringTable.ReadString(62018) + i.ToString, bValue)

			End If
		Next i

		' Labels numbered above NumLines are listed whatever the Active state, because they are
		' not tied to a plot line. If NumVLab is not above NumLines, this loop runs zero times.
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

	''' <summary>
	''' Lists every comment in order, captioned with its own text and checked when its Active value
	''' is nonzero.
	''' </summary>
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

		' The requested row is passed through Reporting.SpecialFunctions.CountCombinations
		' together with the last valid position, NumComments - 1, and its result becomes the
		' selection. With no comments that bound is -1.
		iDefault = Reporting.SpecialFunctions.CountCombinations(iDefault, (_scatterPlot.Labs.NumComments - 1))
		Me.CheckedList7.SelectedIndex = iDefault

	End Sub

	''' <summary>
	''' Lists legend groups in display order, not by number. Row i - 1 shows the group
	''' GroupOrder(i), captioned with string-table entry 62041 plus that group number. Example:
	''' GroupOrder(1..3) = 3, 1, 2 puts group 3 on row 0. CheckBoxChanged applies the same
	''' GroupOrder(SelectedIndex + 1) lookup, so the two must stay in step.
	''' </summary>
	Private Sub PopulateGroupList(ByVal iDefault As Integer)
		Dim bValue As Boolean
		Dim i As Integer
		Dim st As String

		Me.CheckedList4.Items.Clear()

		For i = 1 To _scatterPlot.Legend.NumGLab

			st = Reporting.StringTable.ReadString(62041) + _scatterPlot.Legend.GroupOrder(i).ToString

			bValue = True
			' The Show lookup also goes through GroupOrder, so each row's check mark belongs to
			' the group named in its caption.
			If _scatterPlot.Legend.GroupLabels(_scatterPlot.Legend.GroupOrder(i)).Show = 0 Then
				bValue = False
			End If
			Me.CheckedList4.Items.Add(st, bValue)
		Next i
		Me.CheckedList4.SelectedIndex = iDefault

	End Sub

	''' <summary>
	''' Lists every extra-symbol group, captioned with string-table entry 62054 plus its number.
	''' Each row is checked when Ref(i).Active is nonzero.
	''' </summary>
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

		' iDefault is taken as a 1-based group number; subtracting one turns it into the 0-based
		' list position before Reporting.SpecialFunctions.Add is applied.
		iDefault = Reporting.SpecialFunctions.Add((iDefault - 1), 0)
		Me.CheckedList6.SelectedIndex = iDefault
	End Sub

	''' <summary>
	''' Lists only the active extra-symbol references and records each one's reference number in
	''' _sLabIndexes, using the same j-to-row scheme as _vLabIndexes. Here iDefault is a reference
	''' number, not a row.
	''' </summary>
	Private Sub PopulateExtraSymbolList(ByVal iDefault As Integer)
		Dim bValue As Boolean
		Dim i As Integer
		Dim j As Integer

		Me.CheckedList2.Items.Clear()
		' The upper bound NumRefs covers the worst case where every reference is active. Slot 0 is
		' never written here.
		ReDim Preserve _sLabIndexes(_scatterPlot.ExtraSymbols.NumRefs)

		j = 0
		For i = 1 To _scatterPlot.ExtraSymbols.NumRefs
			If _scatterPlot.ExtraSymbols.Ref(i).Active Then
				j = j + 1
				_sLabIndexes(j) = i

				' The check mark comes from Legend.SymbolLabels(i), indexed by the reference
				' number rather than by the list row.
				If _scatterPlot.Legend.SymbolLabels(i).Show = 0 Then
					bValue = False
				Else
					bValue = True
				End If

				Me.CheckedList2.Items.Add(Reporting.StringTable.ReadString(62054) + i.ToString, bValue)
			End If
		Next i

		If j > 0 Then
			' _isDirty is True only while the selection is set below, and it is cleared
			' afterwards.
			_isDirty = True

			Dim iX As Integer
			iX = 0
			' Searches the map for the row showing reference iDefault. Example: references 2 and 4
			' active and iDefault = 4 gives _sLabIndexes(1..2) = 2, 4, so row 1 is selected.
			For i = 1 To j
				If _sLabIndexes(i) = iDefault Then
					Me.CheckedList2.SelectedIndex = i - 1
					iX = 1
					Exit For
				End If
			Next i

			' When iDefault is inactive or out of range, the first row is chosen instead. Any
			' exception from that assignment is swallowed, so the method still returns normally.
			If iX = 0 Then
				Try
					Me.CheckedList2.SelectedIndex = 0
				Catch
				End Try
			End If

			_isDirty = False
		End If
	End Sub

	''' <summary>
	''' Attaching the handler only before load finishes stops repeated binds from adding it again; a
	''' second AddHandler would make SpinBoxValueChanged run twice per change. The value is assigned
	''' on every call so that a re-bind refreshes the box.
	''' </summary>
	Private Sub BindSpinBox(ByRef aBox As RenlevoControls.SpinBoxNC, ByVal A As Double)

		If _isLoaded = False Then
			AddHandler aBox.ValueChanged, AddressOf SpinBoxValueChanged
		End If
		aBox.Value = A

	End Sub

	''' <summary>
	''' Integer form of the same binding. It has the same once-only handler rule and always assigns
	''' the value.
	''' </summary>
	Private Sub BindSpinBox(ByRef aBox As RenlevoControls.SpinBoxNC, ByVal iA As Integer)

		If _isLoaded = False Then
			AddHandler aBox.ValueChanged, AddressOf SpinBoxValueChanged
		End If
		aBox.Value = iA

	End Sub

	''' <summary>
	''' Only wires the click to OptionButton_Click on first load; it sets no state.
	''' </summary>
	Private Sub BindButtonClick(ByRef cmd As System.Windows.Forms.Button)

		If _isLoaded = False Then
			AddHandler cmd.Click, AddressOf OptionButton_Click
		End If

	End Sub

	''' <summary>
	''' Wires the split button's three events once, then redraws its fill swatch from the passed
	''' FillStructure on every call, so a re-bind after a fill change refreshes the picture.
	''' </summary>
	Private Sub BindFillButton(ByRef Sp As RenlevoControls.SplitButton, ByRef [aS] As Reporting.LegendStructures.FillStructure)

		If _isLoaded = False Then
			AddHandler Sp.ButtonClicked, AddressOf OnFillColorClick
			AddHandler Sp.CustomButtonClicked, AddressOf OnColorTargetClicked
			AddHandler Sp.GetWindowReady, AddressOf OnPickerButtonClick
		End If

		Reporting.PlotRenderer3.UpdateSplitButtonImage(1, 0, Sp, [aS])

	End Sub

	''' <summary>
	''' An iFlag of 0 unchecks the box and disables its dependent control; any other value checks it
	''' and enables the control. Setting Checked raises CheckedChanged only when the value actually
	''' changes. During the first load CheckBoxChanged ignores it because _isLoaded is still False;
	''' a re-bind after load reaches CheckBoxChanged and starts a render.
	''' </summary>
	Private Sub BindCheckBox(ByRef chkBox As System.Windows.Forms.CheckBox, ByRef ctlControl As System.Windows.Forms.Control, ByRef iFlag As Integer)
		If _isLoaded = False Then
			AddHandler chkBox.CheckedChanged, AddressOf CheckBoxChanged
		End If

		If iFlag = 0 Then
			ctlControl.Enabled = False
			chkBox.Checked = False
		Else
			ctlControl.Enabled = True
			chkBox.Checked = True
		End If

	End Sub

	''' <summary>
	''' Same rule as the single-control form, applied to two dependent controls.
	''' </summary>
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

	''' <summary>
	''' Same rule again, applied to three dependent controls.
	''' </summary>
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

	''' <summary>
	''' Sets only the box from the flag, where zero means unchecked; no other control follows it.
	''' </summary>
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

	''' <summary>
	''' Two boxes share one flag. How the flag is split between them and the control is left to
	''' PlotRenderer3.SetCheckBoxesFromState.
	''' </summary>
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

		' The shared helper runs once per dependent control with the same boxes and flag, so both
		' controls are set by the same rule.
		Reporting.PlotRenderer3.SetCheckBoxesFromState(chkBox, chkBox2, ctlControl, iFlag)
		Reporting.PlotRenderer3.SetCheckBoxesFromState(chkBox, chkBox2, ctlControl2, iFlag)

	End Sub

	''' <summary>
	''' Each box is tied to its own flag and control. The third control is then set from both flags
	''' through SyncCheckBoxesWithFlags.
	''' </summary>
	Private Sub BindCheckBoxPair(ByRef chkBox As System.Windows.Forms.CheckBox, ByRef chkBox2 As System.Windows.Forms.CheckBox, ByRef ctlControl As System.Windows.Forms.Control, ByRef ctlControl2 As System.Windows.Forms.Control, ByRef ctlControl3 As System.Windows.Forms.Control, ByRef iFlag1 As Integer, ByRef iFlag2 As Integer)
		If _isLoaded = False Then
			AddHandler chkBox.CheckedChanged, AddressOf CheckBoxChanged
			AddHandler chkBox2.CheckedChanged, AddressOf CheckBoxChanged
		End If

		Reporting.PlotRenderer3.SetControlFromCheckBox(chkBox, ctlControl, iFlag1)
		Reporting.PlotRenderer3.SetControlFromCheckBox(chkBox2, ctlControl2, iFlag2)
		Reporting.PlotRenderer3.SyncCheckBoxesWithFlags(chkBox, chkBox2, ctlControl3, iFlag1, iFlag2)

	End Sub

	''' <summary>
	''' Unlike the other overloads, this one applies the state before attaching the handlers. Any
	''' CheckedChanged raised while the state is applied therefore does not reach CheckBoxChanged,
	''' even on the first load.
	''' </summary>
	Private Sub BindCheckBoxPair(ByRef chkBox As System.Windows.Forms.CheckBox, ByRef chkBox2 As System.Windows.Forms.CheckBox, ByRef ctlControl As System.Windows.Forms.Control, ByRef ctlControl2 As System.Windows.Forms.Control, ByRef ctlControl3 As System.Windows.Forms.Control, ByRef ctlControl4 As System.Windows.Forms.Control, ByRef iFlag1 As Integer, ByRef iFlag2 As Integer)

		Reporting.PlotRenderer3.SetControlFromCheckBox(chkBox, ctlControl, iFlag1)
		Reporting.PlotRenderer3.SetControlFromCheckBox(chkBox2, ctlControl2, iFlag2)

		' The flags are combined with a bitwise Or and the result is converted to Boolean. For
		' example, 1 Or 0 gives 1, which enables both shared controls, while 0 Or 0 disables them.
		' This covers settings that need either part switched on.
		If (iFlag1 Or iFlag2) Then
			ctlControl3.Enabled = True
			ctlControl4.Enabled = True
		Else
			ctlControl3.Enabled = False
			ctlControl4.Enabled = False
		End If

		If _isLoaded = False Then
			AddHandler chkBox.CheckedChanged, AddressOf CheckBoxChanged
			AddHandler chkBox2.CheckedChanged, AddressOf CheckBoxChanged
		End If

	End Sub

	''' <summary>
	''' Routing both Leave and SelectedValueChanged to ComboBoxValueChanged makes it run when a list
	''' entry is picked and also when focus leaves after typing, which raises no selection change.
	''' The items are refilled from the delimited string s before t is written, so t lands on the
	''' freshly filled box.
	''' </summary>
	Private Sub BindComboBoxText(ByRef cbox As RenlevoControls.ComboBoxNC, ByVal s As String, ByVal t As String)

		If _isLoaded = False Then
			AddHandler cbox.Leave, AddressOf ComboBoxValueChanged
			AddHandler cbox.SelectedValueChanged, AddressOf ComboBoxValueChanged
		End If

		Reporting.ChartHelpers.FillComboFromDelimited(cbox, s)

		cbox.Text = t

	End Sub

	''' <summary>
	''' Refills the items from s first, because iIndex is a position within that new list.
	''' </summary>
	Private Sub BindComboBoxIndex(ByRef cbox As RenlevoControls.ComboBoxNC, ByVal s As String, ByVal iIndex As Integer)

		If _isLoaded = False Then
			AddHandler cbox.SelectedIndexChanged, AddressOf ComboSelectionChanged
		End If

		Reporting.ChartHelpers.FillComboFromDelimited(cbox, s)

		cbox.SelectedIndex = iIndex

	End Sub

	''' <summary>
	''' Wires the line-style split button's events once and redraws its line preview from the
	''' LineGroupsStructure on every call.
	''' </summary>
	Private Sub BindLineGroupsButton(ByRef Sp As RenlevoControls.SplitButton, ByRef [aS] As Reporting.LegendStructures.LineGroupsStructure)
		'This uses a slightly different structure to setup the panel

		If _isLoaded = False Then
			AddHandler Sp.GetWindowReady, AddressOf ResetButtonStyle
			AddHandler Sp.ButtonClicked, AddressOf ApplySelectedLine
			AddHandler Sp.CustomButtonClicked, AddressOf EditSelectedLine
		End If

		Call Reporting.PlotRenderer3.DrawLinePreview(0, Sp, [aS])

	End Sub

	''' <summary>
	''' Wires the symbol split button once, then redraws the symbol from aS into the button's
	''' current Image on every call.
	''' </summary>
	Private Sub BindSymbolButton(ByRef Sp As RenlevoControls.SplitButton, ByRef [aS] As Reporting.LegendStructures.SymbolStructure)

		If _isLoaded = False Then
			AddHandler Sp.ButtonClicked, AddressOf OnSymbolImageClick
			AddHandler Sp.CustomButtonClicked, AddressOf OnExtraSymbolClick
			AddHandler Sp.GetWindowReady, AddressOf OnImageButtonClick

		End If

		Call Reporting.PlotFormFactory.DrawSymbolImage(3, [aS], Sp.Image)

	End Sub
    ''' <summary>
    ''' Shared CheckedChanged handler for the option boxes the bind routines wire. Each box writes
    ''' its flag back to the setting it was loaded from (the selected legend entry for the legend
    ''' boxes), enables or disables the controls it was bound with, and the plot is redrawn once.
    ''' </summary>
    Private Sub CheckBoxChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' While the Bind routines are still setting initial check states, this early exit keeps
        ' those assignments from writing back to the plot or starting renders.
        If Not _isLoaded Then Exit Sub
        ' Boxes are matched by Name, so every box handled here needs a distinct Name; a box with
        ' no matching case still reaches the render call at the end.
        Select Case CType(sender, System.Windows.Forms.CheckBox).Name
            Case Check1.Name
                PlotRenderer3.ToggleControlAndFlag(Check1, Split1, _scatterPlot.Line45.Active)
            Case Check5.Name
                PlotRenderer3.ToggleControlAndFlag(Check5, Panel4Alt, _scatterPlot.Line45FillActive)
            Case Check02.Name
                _scatterPlot.CombineGroups = If(Check02.Checked, 1, 0)
            Case CheckBox36.Name
                _scatterPlot.NoInt = If(CheckBox36.Checked, 1, 0)
            Case CheckBox113.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox113, PanelSlot10, _scatterPlot.Labs.Title1(2).Active)
            Case CheckBox122.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox122, PanelSlot9, _scatterPlot.Labs.Title2(2).Active)
            Case CheckBox14.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox14, PanelSlot8, _scatterPlot.Labs.Title1(3).Active)
            Case CheckBox13.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox13, PanelSlot7, _scatterPlot.Labs.Title2(3).Active)
            Case CheckBoxNc5.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc5, PanelSlot6, _scatterPlot.Labs.Title1(0).Active)
            Case CheckBoxNc7.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc7, PanelSlot5, _scatterPlot.Labs.Title2(0).Active)
            Case CheckBoxNc1.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc1, PanelSlot12, _scatterPlot.Labs.Title1(1).Active)
            Case CheckBoxNc3.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc3, PanelSlot11, _scatterPlot.Labs.Title2(1).Active)
            Case CheckBox162.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox162, Panel032, _scatterPlot.Axis(0).Label.Active)
            Case CheckBox15.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox15, PanelNc1, _scatterPlot.Axis(1).Label.Active)
            Case CheckBox3Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox3Alt, Panel3Alt, _scatterPlot.Axis(2).Label.Active)
            Case CheckBox142.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox142, Panel82, _scatterPlot.Axis(3).Label.Active)
            Case Check9.Name
                PlotRenderer3.ToggleControlAndFlag(Check9, Panel6Alt, _scatterPlot.DataLabel.Active)
            Case Check7.Name
                _scatterPlot.DataLabelOverrideColor = If(Check7.Checked, 1, 0)
            Case Check6.Name
                _scatterPlot.DataLabelOverrideSize = If(Check6.Checked, 1, 0)
            Case CheckBox18.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox18, Panel04, _scatterPlot.Axis(0).Line.Active)
            Case CheckBox172.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox172, PanelNc3, _scatterPlot.Axis(1).Line.Active)
            Case CheckBox29.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox29, PanelSlot20, _scatterPlot.Axis(2).Line.Active)
            Case CheckBox28.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox28, PanelSlot19, _scatterPlot.Axis(3).Line.Active)
            Case CheckBox27.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox27, Panel13, _scatterPlot.Axis(0).Ref.Active)
            Case CheckBox26.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox26, PanelNc5, _scatterPlot.Axis(1).Ref.Active)
            Case CheckBox31.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox31, PanelNc7, _scatterPlot.Axis(2).Ref.Active)
            Case CheckBox30.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox30, Panel23, _scatterPlot.Axis(3).Ref.Active)
            Case CheckBox23.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox23, PanelSlot16, _scatterPlot.Axis(0).TickMajor.Active)
            Case CheckBox22.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox22, PanelSlot14, _scatterPlot.Axis(1).TickMajor.Active)
            Case CheckBox252.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox252, PanelSlot15, _scatterPlot.Axis(0).TickMinor.Active)
            Case CheckBox242.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox242, PanelSlot13, _scatterPlot.Axis(1).TickMinor.Active)
            Case CheckBox33.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox33, PanelSlot24, _scatterPlot.Axis(2).TickMajor.Active)
            Case CheckBox32.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox32, PanelSlot22, _scatterPlot.Axis(3).TickMajor.Active)
            Case CheckBox2Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox2Alt, PanelSlot23, _scatterPlot.Axis(2).TickMinor.Active)
            Case CheckBox1Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox1Alt, PanelSlot21, _scatterPlot.Axis(3).TickMinor.Active)
            Case CheckBox01Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox01Alt, CloseButton, _scatterPlot.Symbols.ShowSymbols)
            Case Check01.Name
                PlotRenderer3.ToggleControlAndFlag(Check01, Button012Alt, _scatterPlot.RawDataSymbols.ShowSymbols)
                ' Combo10 follows this box directly, in addition to the control managed by the
                ' helper.
                Combo10.Enabled = Check01.Checked
            Case Check2.Name
                PlotRenderer3.ToggleControlAndFlag(Check2, Panel022Alt, _scatterPlot.YErrBar.ShowErrorBars)
            Case Check4.Name
                PlotRenderer3.ToggleControlAndFlag(Check4, Panel72, _scatterPlot.YErrBar.ShowCrossBars)
            Case Check3.Name
                PlotRenderer3.ToggleControlAndFlag(Check3, Panel032Alt, _scatterPlot.XErrBar.ShowErrorBars)
            Case Check8.Name
                PlotRenderer3.ToggleControlAndFlag(Check8, Panel04Alt, _scatterPlot.XErrBar.ShowCrossBars)
            Case CheckBox062.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox062, Panel033, _scatterPlot.DataLine(0).Active)
            Case CheckBox12.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox12, Panel043, _scatterPlot.DataLine(1).Active)
            Case CheckBox07.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox07, Panel024, _scatterPlot.DataLine(2).Active)
            Case CheckBox132.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox132, Panel012, _scatterPlot.DataLine(3).Active)
            Case CheckBox052.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox052, Panel05, _scatterPlot.DataTick(0).Active)
            Case CheckBox20.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox20, Panel082, _scatterPlot.DataTick(1).Active)
            Case CheckBox19.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox19, Panel07, _scatterPlot.DataTick(2).Active)
            Case CheckBox21.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox21, Panel062, _scatterPlot.DataTick(3).Active)
            Case CheckBox25.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox25, Panel11, _scatterPlot.DataBar(0).Active)
            Case CheckBox024.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox024, Panel12, _scatterPlot.DataBar(1).Active)
            Case CheckBox03.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox03, Panel10, _scatterPlot.DataBar(2).Active)
            Case CheckBox04.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox04, Panel092, _scatterPlot.DataBar(3).Active)
            Case CheckBox16.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox16, Panel19, _scatterPlot.BorderBoxVert.Active)
            Case CheckBox152.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox152, Panel18, _scatterPlot.BorderBoxHort.Active)
            Case CheckBox09.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox09, Panel17, _scatterPlot.BorderDotVert.Active)
            Case CheckBox082.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox082, Panel16, _scatterPlot.BorderDotHort.Active)
            Case CheckBox044.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox044, Panel21, _scatterPlot.BorderDTraceVert.Active)
            Case CheckBox053.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox053, Panel20, _scatterPlot.BorderDTraceHort.Active)
            Case CheckBox023.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox023, Panel15, _scatterPlot.BorderHistoVert.Active)
            Case CheckBox033.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox033, Panel14, _scatterPlot.BorderHistoHort.Active)
            Case CheckBox032.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox032, Panel03, _scatterPlot.PD.ShowBackgroundFrame)
            Case CheckBox042.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox042, Panel06, _scatterPlot.PD.ShowBackgroundFill)
            Case CheckBox054.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox054, Panel052, _scatterPlot.PD.ShowInteriorFill)
            Case ShowPointsCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowPointsCheckBox, StatusPanel2, _scatterPlot.Sun.Active)
            Case CheckBox3.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox3, Panel1, _scatterPlot.Legend.Label.Active)
            Case CheckBox2.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox2, Panel2, _scatterPlot.Legend.Label2.Active)
            Case CheckBox102.Name
                _scatterPlot.Legend.Active = If(CheckBox102.Checked, 1, 0)
            Case ShowGridCheck.Name
                PlotRenderer3.ToggleControlAndFlag(ShowGridCheck, OptionsPanel, _scatterPlot.Legend.ShowFrame)
            Case ShowErrorBarsCheck.Name
                PlotRenderer3.ToggleControlAndFlag(ShowErrorBarsCheck, ButtonPanel, _scatterPlot.Legend.ShowFill)
            Case CheckBoxControl64.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl64, Panel1Ctl, _scatterPlot.Legend.ShowGroups)
                ' Panel8 and ErrorPanel follow the show-groups box, so all group-legend editing is
                ' disabled together when groups are hidden.
                Panel8.Enabled = CheckBoxControl64.Checked
                ErrorPanel.Enabled = CheckBoxControl64.Checked
            Case CheckBox1.Name
                ' The legend-entry cases work on the row selected in their list, mapped to an
                ' entry number: CheckedList4 through GroupOrder, CheckedList1 through
                ' _groupIndexes, CheckedList3 through _vLabIndexes and CheckedList2 through
                ' _sLabIndexes, each at SelectedIndex + 1. They depend on the matching Populate
                ' routine having filled that map for the current list.
                _scatterPlot.Legend.GLab(_scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)).NewColumn = If(CheckBox1.Checked, 1, 0)
            Case CheckBox4.Name
                _scatterPlot.Legend.TLab(_groupIndexes(CheckedList1.SelectedIndex + 1)).NewColumn = If(CheckBox4.Checked, 1, 0)
            Case CheckBoxControl60.Name
                _scatterPlot.Legend.VLab(_vLabIndexes(CheckedList3.SelectedIndex + 1)).NewColumn = If(CheckBoxControl60.Checked, 1, 0)
            Case CheckBoxControl62.Name
                _scatterPlot.Legend.SLab(_sLabIndexes(CheckedList2.SelectedIndex + 1)).NewColumn = If(CheckBoxControl62.Checked, 1, 0)
            Case CheckBox5.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox5, Panel3, _scatterPlot.Legend.GLab(_scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)).ShowVertSpace)
            Case CheckBox6.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox6, Panel4, _scatterPlot.Legend.TLab(_groupIndexes(CheckedList1.SelectedIndex + 1)).ShowVertSpace)
            Case CheckBox7.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox7, Panel5, _scatterPlot.Legend.VLab(_vLabIndexes(CheckedList3.SelectedIndex + 1)).ShowVertSpace)
            Case CheckBox8.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox8, Panel6, _scatterPlot.Legend.SLab(_sLabIndexes(CheckedList2.SelectedIndex + 1)).ShowVertSpace)
            Case CheckBox9.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox9, Panel9, _scatterPlot.Legend.GLab(_scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)).CustomTitle)
            Case CheckBox103.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox103, Panel103, _scatterPlot.Legend.TLab(_groupIndexes(CheckedList1.SelectedIndex + 1)).CustomTitle)
            Case CheckBox112.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox112, Panel112, _scatterPlot.Legend.VLab(_vLabIndexes(CheckedList3.SelectedIndex + 1)).CustomTitle)
            Case CheckBox012.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox012, Panel122, _scatterPlot.Legend.SLab(_sLabIndexes(CheckedList2.SelectedIndex + 1)).CustomTitle)
            Case CheckBox013.Name
                _scatterPlot.Ex.XIntsOnly = If(CheckBox013.Checked, 1, 0)
            Case CheckBox022.Name
                _scatterPlot.Ex.YIntsOnly = If(CheckBox022.Checked, 1, 0)
            Case CheckBox22Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox22Alt, Panel10Alt, _scatterPlot.Legend.GLab(_scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)).CustomFont)
            Case CheckBox1Ctl.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox1Ctl, Panel11Alt, _scatterPlot.Legend.GLab(_scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)).CustomLabel)
            Case CheckBox32Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox32Alt, Panel9Alt, _scatterPlot.Legend.GLab(_scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)).CustomLayout)
            Case CheckBoxControl56.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl56, PanelControl58, _scatterPlot.Legend.GLab(_scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)).CustomSize)
            Case CheckBoxNcSlot7.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNcSlot7, PanelControl98, _scatterPlot.Legend.TLab(_groupIndexes(CheckedList1.SelectedIndex + 1)).ShowByGroups)
            Case CheckBox5Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox5Alt, Panel15Alt, _scatterPlot.Legend.TLab(_groupIndexes(CheckedList1.SelectedIndex + 1)).CustomFont)
            Case CheckBox4Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox4Alt, Panel14Alt, _scatterPlot.Legend.TLab(_groupIndexes(CheckedList1.SelectedIndex + 1)).CustomLayout)
            Case CheckBox7Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox7Alt, Panel132, _scatterPlot.Legend.TLab(_groupIndexes(CheckedList1.SelectedIndex + 1)).CustomWidth)
            Case CheckBox6Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox6Alt, Panel122Alt, _scatterPlot.Legend.TLab(_groupIndexes(CheckedList1.SelectedIndex + 1)).CustomLength)
            Case CheckBoxNcSlot4.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNcSlot4, PanelNcSlot7, _scatterPlot.Legend.VLab(_vLabIndexes(CheckedList3.SelectedIndex + 1)).CustomFont)
            Case CheckBoxNcSlot3.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNcSlot3, PanelNcSlot6, _scatterPlot.Legend.VLab(_vLabIndexes(CheckedList3.SelectedIndex + 1)).CustomLayout)
            Case CheckBoxNcSlot2.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNcSlot2, PanelNcSlot5, _scatterPlot.Legend.VLab(_vLabIndexes(CheckedList3.SelectedIndex + 1)).CustomWidth)
            Case CheckBoxNcSlot1.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNcSlot1, PanelNcSlot4, _scatterPlot.Legend.VLab(_vLabIndexes(CheckedList3.SelectedIndex + 1)).CustomLength)
            Case CheckBoxNcSlot6.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNcSlot6, PanelNcSlot13, _scatterPlot.Legend.SLab(_sLabIndexes(CheckedList2.SelectedIndex + 1)).CustomFont)
            Case CheckBoxNcSlot5.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNcSlot5, PanelNcSlot12, _scatterPlot.Legend.SLab(_sLabIndexes(CheckedList2.SelectedIndex + 1)).CustomLayout)
            Case CheckBoxControl74.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl74, PanelControl68, _scatterPlot.Legend.SLab(_sLabIndexes(CheckedList2.SelectedIndex + 1)).CustomSize)
            Case CheckBox16Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox16Alt, Button182, _scatterPlot.RobRegM.Active)
            Case CheckBox17Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox17Alt, Button152, _scatterPlot.RobRegQ.Active)
            Case ShowLegendCheckBox2.Name
                PlotRenderer3.ToggleControlAndFlag(ShowLegendCheckBox2, SaveButton, _scatterPlot.LinRegXY.Active)
            Case ShowGridCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowGridCheckBox, BrowseButton, _scatterPlot.OrthReg.Active)
            Case ShowLabelsCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowLabelsCheckBox, Button12Alt, _scatterPlot.RegLine.Active)
            Case CheckBox39.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox39, Panel37, _scatterPlot.RegFill.Active)
            Case CheckBox05.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox05, Button112, _scatterPlot.ResidLine.Active)
            Case CheckBox043.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox043, Button102Alt, _scatterPlot.CLInd.Active)
                SpinBox08.Enabled = (_scatterPlot.CLInd.Active <> 0 Or _scatterPlot.CLIndFill.Active <> 0)
            Case CheckBox05Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox05Alt, Button02Alt, _scatterPlot.CLIndFill.Active)
                SpinBox08.Enabled = (_scatterPlot.CLInd.Active <> 0 Or _scatterPlot.CLIndFill.Active <> 0)
            Case ShowErrorsCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowErrorsCheckBox, HelpButton, _scatterPlot.ConBand.Active)
                SpinBox12.Enabled = (_scatterPlot.ConBand.Active <> 0 Or _scatterPlot.ConBandFill.Active <> 0)
            Case CheckBox012Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox012Alt, NextButton, _scatterPlot.ConBandFill.Active)
                SpinBox12.Enabled = (_scatterPlot.ConBand.Active <> 0 Or _scatterPlot.ConBandFill.Active <> 0)
            Case CheckBox034.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox034, Button9Alt, _scatterPlot.CLMean.Active)
                SpinBox11.Enabled = (_scatterPlot.CLMean.Active <> 0 Or _scatterPlot.CLMeanFill.Active <> 0)
            Case CheckBox04Alt.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox04Alt, Button032Alt, _scatterPlot.CLMeanFill.Active)
                SpinBox11.Enabled = (_scatterPlot.CLMean.Active <> 0 Or _scatterPlot.CLMeanFill.Active <> 0)
            Case UseLogScaleCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(UseLogScaleCheckBox, CopyButton, _scatterPlot.ProbEllipse.Active)
                SpinBox13.Enabled = (_scatterPlot.ProbEllipse.Active <> 0 Or _scatterPlot.ProbEllipseFill.Active <> 0)
            Case AutoScaleCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(AutoScaleCheckBox, DeleteButton, _scatterPlot.ProbEllipseFill.Active)
                SpinBox13.Enabled = (_scatterPlot.ProbEllipse.Active <> 0 Or _scatterPlot.ProbEllipseFill.Active <> 0)
            Case CheckBox02.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox02, Button8Alt, _scatterPlot.Poly.Active)
                ' The polynomial line and fill share Panel322. The same either-one rule is applied
                ' from both cases so that the order of toggling does not matter.
                Panel322.Enabled = (_scatterPlot.Poly.Active <> 0 Or _scatterPlot.PolyFill.Active <> 0)
            Case CheckBox47.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox47, Panel51, _scatterPlot.PolyFill.Active)
                Panel322.Enabled = (_scatterPlot.Poly.Active <> 0 Or _scatterPlot.PolyFill.Active <> 0)
            Case CheckBox01.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox01, Button7Alt, _scatterPlot.Loess.Active)
                Panel31.Enabled = (_scatterPlot.Loess.Active <> 0 Or _scatterPlot.LoessFill.Active <> 0)
            Case CheckBox45.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox45, Panel50, _scatterPlot.LoessFill.Active)
                Panel31.Enabled = (_scatterPlot.Loess.Active <> 0 Or _scatterPlot.LoessFill.Active <> 0)
            Case ShowTrendCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowTrendCheckBox, Button6Alt, _scatterPlot.MedSmooth.Active)
                Panel35.Enabled = (_scatterPlot.MedSmooth.Active <> 0 Or _scatterPlot.MedSmoothFill.Active <> 0)
            Case CheckBox41.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox41, Panel48, _scatterPlot.MedSmoothFill.Active)
                Panel35.Enabled = (_scatterPlot.MedSmooth.Active <> 0 Or _scatterPlot.MedSmoothFill.Active <> 0)
            Case ShowLegendCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowLegendCheckBox, Button55, _scatterPlot.Spline.Active)
                Panel332.Enabled = (_scatterPlot.Spline.Active <> 0 Or _scatterPlot.SplineFill.Active <> 0)
            Case CheckBox43.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox43, Panel49, _scatterPlot.SplineFill.Active)
                Panel332.Enabled = (_scatterPlot.Spline.Active <> 0 Or _scatterPlot.SplineFill.Active <> 0)
            Case ShowGridCheckBox2.Name
                PlotRenderer3.ToggleControlAndFlag(ShowGridCheckBox2, Button43, _scatterPlot.ConnLine.Active)
                Panel12Alt.Enabled = (_scatterPlot.ConnLine.Active <> 0 Or _scatterPlot.ConnFill.Active <> 0)
            Case CheckBox54.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox54, Panel522, _scatterPlot.ConnFill.Active)
                Panel12Alt.Enabled = (_scatterPlot.ConnLine.Active <> 0 Or _scatterPlot.ConnFill.Active <> 0)
            Case CheckBox11.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox11, Panel022, _scatterPlot.MeanLineVert.Active)
            Case CheckBox10.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox10, Panel01, _scatterPlot.MeanLineHort.Active)
            Case CheckBox212.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox212, PanelSlot18, _scatterPlot.Axis(0).GridMajor.Active)
            Case CheckBox232.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox232, PanelSlot17, _scatterPlot.Axis(0).GridMinor.Active)
            Case CheckBox222.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox222, PanelSlot30, _scatterPlot.GridLine1(1).Active)
            Case CheckBox202.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox202, PanelSlot29, _scatterPlot.GridLine2(1).Active)
            Case CheckBox17.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox17, PanelSlot26, _scatterPlot.Axis(3).GridMajor.Active)
            Case CheckBox182.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox182, PanelSlot25, _scatterPlot.Axis(3).GridMinor.Active)
            Case CheckBox192.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox192, PanelSlot28, _scatterPlot.GridLine1(0).Active)
            Case CheckBox24.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox24, PanelSlot31, _scatterPlot.GridLine2(0).Active)
        End Select
        ' A render is started after every handled change and after any box that matched no case,
        ' so each click redraws the plot once.
        StartRenderWorker()
    End Sub
End Class
End Namespace
