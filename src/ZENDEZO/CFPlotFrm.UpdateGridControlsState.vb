' Refreshes the plot options form's controls from the current state of _scatterPlot.
' UpdateGridControlsState reduces the axes' tick, grid and reference-line settings to four 0/1
' flags and uses them to enable four buttons. The Fill… routines rebuild the checked lists from
' lines, legend labels, comments, group labels and extra symbols. Two of them record in
' _groupValues and _sLabIndex which plot item each list row stands for. The Bind…/Initialize…
' helpers attach event handlers only while _initialized is False and then push the current value
' into the control, so handlers are attached on calls made before _initialized becomes True and
' later calls only update what is shown.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
	Inherits System.Windows.Forms.Form

#Region "Grids"
    ''' <summary>
    ''' Reuses four form fields as flags that each end up 0 or 1. Axes 2 and 3 feed _groupIndex
    ''' (minor) and _seriesIndex (major). Axes 0 and 1 feed _itemIndex (minor) and _lowerMajorMarks
    ''' (major). A log scale then clears the flags, and the flags decide which buttons are enabled.
    ''' </summary>
    Private Sub UpdateGridControlsState()
        ' The checks below only ever set a flag to 1, so this reset is what lets a flag fall back
        ' to 0 once every matching setting is off.
        _seriesIndex = 0
        _groupIndex = 0
        _lowerMajorMarks = 0
        _itemIndex = 0

        'Minor grids
        If _scatterPlot.Axis(2).TickMinor.Active Then
            ' A minor tick or minor grid on either axis 2 or axis 3 is enough to raise
            ' _groupIndex.
            _groupIndex = 1
        End If
        If _scatterPlot.Axis(3).TickMinor.Active Then
            _groupIndex = 1
        End If

        If _scatterPlot.Axis(2).GridMinor.Active Then
            _groupIndex = 1
        End If
        If _scatterPlot.Axis(3).GridMinor.Active Then
            _groupIndex = 1
        End If

        If _scatterPlot.Axis(0).TickMinor.Active Then
            ' The same minor tick and minor grid test, applied to axes 0 and 1, raises _itemIndex.
            _itemIndex = 1
        End If
        If _scatterPlot.Axis(1).TickMinor.Active Then
            _itemIndex = 1
        End If

        If _scatterPlot.Axis(0).GridMinor.Active Then
            _itemIndex = 1
        End If
        If _scatterPlot.Axis(1).GridMinor.Active Then
            _itemIndex = 1
        End If

        'Major grids
        If _scatterPlot.Axis(2).TickMajor.Active Then
            ' A major tick, major grid or reference line on axis 2 or axis 3 raises _seriesIndex.
            _seriesIndex = 1
        End If
        If _scatterPlot.Axis(2).GridMajor.Active Then
            _seriesIndex = 1
        End If

        If _scatterPlot.Axis(2).Ref.Active Then
            _seriesIndex = 1
        End If

        If _scatterPlot.Axis(3).TickMajor.Active Then
            _seriesIndex = 1
        End If
        If _scatterPlot.Axis(3).GridMajor.Active Then
            _seriesIndex = 1
        End If
        If _scatterPlot.Axis(3).Ref.Active Then
            _seriesIndex = 1
        End If

        If _scatterPlot.Axis(0).TickMajor.Active Then
            ' A major tick, major grid or reference line on axis 0 or axis 1 raises
            ' _lowerMajorMarks.
            _lowerMajorMarks = 1
        End If
        If _scatterPlot.Axis(0).GridMajor.Active Then
            _lowerMajorMarks = 1
        End If
        If _scatterPlot.Axis(0).Ref.Active Then
            _lowerMajorMarks = 1
        End If

        If _scatterPlot.Axis(1).TickMajor.Active Then
            _lowerMajorMarks = 1
        End If
        If _scatterPlot.Axis(1).GridMajor.Active Then
            _lowerMajorMarks = 1
        End If
        If _scatterPlot.Axis(1).Ref.Active = 1 Then
            _lowerMajorMarks = 1
        End If

        'Turn off grids for log scales
        Select Case _scatterPlot.Axis(1).Scale
            ' Linear leaves the flags unchanged. Log on axis 1 clears both flags for the axis 0/1
            ' pair, for example axis 0 GridMajor on with axis 1 Log ends with Button9 disabled.
            Case ZENDEZO.Enums._AxisScale.Linear
            Case ZENDEZO.Enums._AxisScale.Log
                _lowerMajorMarks = 0
                _itemIndex = 0
        End Select

        Select Case _scatterPlot.Axis(2).Scale
            Case ZENDEZO.Enums._AxisScale.Linear
            ' Log on axis 2 likewise clears both flags for the axis 2/3 pair, whatever was found
            ' above.
            Case ZENDEZO.Enums._AxisScale.Log
                _seriesIndex = 0
                _groupIndex = 0
        End Select

        ' Flag to button mapping: _seriesIndex to Button8, _lowerMajorMarks to Button9,
        ' _groupIndex to Button122, _itemIndex to Button012.
        If _seriesIndex = 0 Then
            Button8.Enabled = False
        Else
            Button8.Enabled = True
        End If

        If _lowerMajorMarks = 0 Then
            Button9.Enabled = False
        Else
            Button9.Enabled = True
        End If

        If _groupIndex = 0 Then
            Button122.Enabled = False
        Else
            Button122.Enabled = True
        End If

        If _itemIndex = 0 Then
            Button012.Enabled = False
        Else
            Button012.Enabled = True
        End If

    End Sub
#End Region

#Region "Lists"
    Private Sub FillLineList(ByVal n As Integer)
		Dim i As Integer
		Dim tempStr As String
		Dim lineOn As Boolean

		CheckedList5.Items.Clear()

		For i = 1 To _scatterPlot.NumLines
			If _scatterPlot.Line(i).Active = 0 Then
				lineOn = False
			Else
				lineOn = True
			End If

			' Each caption is string table entry 62018 followed by the line number.
			tempStr = Reporting.StringTable.ReadString(62018) & i.ToString
			CheckedList5.Items.Add(tempStr, lineOn)
		Next i

		' _isRefreshing is True only while the selection is set programmatically.
		_isRefreshing = True
		CheckedList5.SelectedIndex = n
		_isRefreshing = False
	End Sub

	Private Sub FillLegendVerticalLabels(ByVal n As Integer)
		Dim i As Integer
		Dim tempStr As String
		Dim vlab As Boolean
		Dim index As Integer = 0

		CheckedList3.Items.Clear()
		' ReDim gives upper bound NumVLab. Slot 0 is never written, and _groupValues(k) holds the
		' source number for list row k-1.
		ReDim Preserve _groupValues(_scatterPlot.Legend.NumVLab)

		For i = 1 To _scatterPlot.NumLines
			If _scatterPlot.Line(i).Active = 1 Then
				index += 1
				_groupValues(index) = i
				If _scatterPlot.Legend.ValueLabels2(i).Show = 0 Then
					vlab = False
				Else
					vlab = True
				End If
				tempStr = Reporting.StringTable.ReadString(62018) & i.ToString
				CheckedList3.Items.Add(tempStr, vlab)
			End If
		Next i

		' Entries past the line count are always listed, whatever their Active state, and use
		' their RefLineLabel as the caption.
		For i = _scatterPlot.NumLines + 1 To _scatterPlot.Legend.NumVLab
			index += 1
			_groupValues(index) = i
			If _scatterPlot.Legend.ValueLabels2(i).Show = 0 Then
				vlab = False
			Else
				vlab = True
			End If
            CheckedList3.Items.Add(_scatterPlot.Legend.ValueLabels2(i).RefLineLabel, vlab)
		Next i


		' The first row is selected only when at least one row was added, since an empty list has
		' no row 0.
		If index > 0 Then
			CheckedList3.SelectedIndex = 0
		End If
	End Sub

	''' <summary>
	''' One row per comment, captioned with the comment text and checked when Active is nonzero.
	''' </summary>
	Private Sub FillCommentList(ByVal n As Integer)
		Dim i As Integer
        Dim active As Boolean

		CheckedList7.Items.Clear()

		For i = 1 To _scatterPlot.Labs.NumComments
            active = _scatterPlot.Labs.Comments(i).Active <> 0

            CheckedList7.Items.Add(_scatterPlot.Labs.Comments(i).Text, active)
        Next i

		' The row to select comes from SpecialFunctions.CountCombinations applied to n and the
		' last zero-based row index. The result must be a valid row or -1.
		n = Reporting.SpecialFunctions.CountCombinations(n, _scatterPlot.Labs.NumComments - 1)
		CheckedList7.SelectedIndex = n
	End Sub

	''' <summary>
	''' Walks the groups in display order through GroupOrder. Caption and check state both use the
	''' group number rather than the position. For example, GroupOrder(1) = 3 gives a first row
	''' captioned 62041 &amp; "3" and checked from GroupLabels(3).
	''' </summary>
	Private Sub FillGroupLabelList(ByVal n As Integer)
		Dim i As Integer
		Dim tempStr As String
		Dim glabOn As Boolean

		CheckedList4.Items.Clear()

		For i = 1 To _scatterPlot.Legend.NumGLab
			tempStr = Reporting.StringTable.ReadString(62041) & _scatterPlot.Legend.GroupOrder(i).ToString
			glabOn = True

			If _scatterPlot.Legend.GroupLabels(_scatterPlot.Legend.GroupOrder(i)).Show = 0 Then glabOn = False
            CheckedList4.Items.Add(tempStr, glabOn)
		Next i

		CheckedList4.SelectedIndex = n
	End Sub

	Private Sub FillExtraGroupList(ByVal d As Integer)

		Dim i As Integer
		Dim index As Integer
		Dim tempBool As Boolean

		'Loads the combo box of different kinds of reference lines with a check mark
		'corresponding to whether or not that reference line is active.

		CheckedList6.Items.Clear()

		' Groups are numbered from 1, and row i-1 takes its check mark from
		' ExtraSymbols.Ref(i).Active.
		For i = 1 To _scatterPlot.ExtraSymbols.NumGroups
			tempBool = _scatterPlot.ExtraSymbols.Ref(i).Active <> 0
            CheckedList6.Items.Add(Reporting.StringTable.ReadString(62054) & i.ToString, tempBool)
        Next i

        ' The zero-based row is obtained from SpecialFunctions.Add with d - 1 and 0, then applied
        ' as the selection.
        index = Reporting.SpecialFunctions.Add(d - 1, 0)
        CheckedList6.SelectedIndex = index
    End Sub

	''' <summary>
	''' Lists only the active extra symbols and then tries to select the one numbered which.
	''' _sLabIndex(k) records the symbol number shown at row k-1, with slot 0 unused.
	''' </summary>
	Private Sub FillExtraSymbolList(ByVal which As Integer)
		Dim i As Integer
		Dim tempStr As String
		Dim j As Integer
		Dim sbOn As Boolean
		Dim index As Integer = 0

		CheckedList2.Items.Clear()
		ReDim Preserve _sLabIndex(_scatterPlot.ExtraSymbols.NumRefs)

		' Check marks come from Legend.SymbolLabels(i), using the same number i as
		' ExtraSymbols.Ref(i).
		For i = 1 To _scatterPlot.ExtraSymbols.NumRefs
			If _scatterPlot.ExtraSymbols.Ref(i).Active <> 0 Then
				index += 1
				_sLabIndex(index) = i
				tempStr = Reporting.StringTable.ReadString(62054) & i.ToString
				If _scatterPlot.Legend.SymbolLabels(i).Show = 0 Then
					sbOn = False
				Else
					sbOn = True
				End If

                CheckedList2.Items.Add(tempStr, sbOn)
            End If
        Next i

        ' For example, with active symbols 2 and 4, _sLabIndex(1..2) is 2, 4 and which = 4 selects
        ' row 1. A number that isn't listed falls back to row 0. _isUpdating stays True throughout
        ' the selection.
        If index > 0 Then
            _isUpdating = True

            j = 0
            For i = 1 To index
                If _sLabIndex(i) = which Then
                    CheckedList2.SelectedIndex = i - 1
                    j = 1
                    Exit For
                End If
            Next i

            If j = 0 Then
                Try
                    CheckedList2.SelectedIndex = 0
                Catch
                End Try
            End If
            _isUpdating = False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The handler is attached before the value is assigned. The Double and Integer overloads
    ''' differ only in the type passed to Value.
    ''' </summary>
    Private Sub SetSpinBoxValue(ByRef ud As SpinBoxNC, ByVal value As Double)
        If Not _initialized Then
            AddHandler ud.ValueChanged, AddressOf OnSettingChanged
        End If

        ud.Value = value
    End Sub

    Private Sub SetSpinBoxValue(ByRef ud As SpinBoxNC, ByVal value As Integer)
        If Not _initialized Then
            AddHandler ud.ValueChanged, AddressOf OnSettingChanged
        End If

        ud.Value = value
    End Sub

    ''' <summary>
    ''' Only attaches OnButtonClick and sets no state, so calling it once _initialized is True does
    ''' nothing.
    ''' </summary>
    Private Sub WireButtonClick(ByRef btn As Button)
        If Not _initialized Then
            AddHandler btn.Click, AddressOf OnButtonClick
        End If
    End Sub

    ''' <summary>
    ''' Events are attached only before initialization, but the button image is redrawn from Fill on
    ''' every call.
    ''' </summary>
    Private Sub InitializeFillSplitButton(ByRef btn As SplitButton, ByRef Fill As Reporting.LegendStructures.FillStructure)
        If Not _initialized Then
            'Hook the Split Button events
            AddHandler btn.ButtonClicked, AddressOf HandleFillFormatClick
            AddHandler btn.CustomButtonClicked, AddressOf ChooseFillColor
            AddHandler btn.GetWindowReady, AddressOf PickButtonColor
        End If

        ' Updates the SplitButton to accurately reflect the current state of the fill
        Reporting.PlotRenderer3.UpdateSplitButtonImage(1, 0, btn, Fill)

    End Sub

    ''' <summary>
    ''' c = 0 unchecks the box and disables the dependent control. Any other value, such as 2,
    ''' checks it and enables the control.
    ''' </summary>
    Private Sub BindCheckBoxState(ByRef chk As CheckBox, ByRef sender As System.Windows.Forms.Control, ByRef c As Integer)
        If Not _initialized Then
            AddHandler chk.CheckedChanged, AddressOf PlotCheckBoxChanged
        End If

        If c = 0 Then
            sender.Enabled = False
            chk.Checked = False
        Else
            sender.Enabled = True
            chk.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the single-control overload, applied to two panels at once.
    ''' </summary>
    Private Sub BindCheckBoxState(ByRef chk As CheckBox, ByRef sender1 As Panel, ByRef sender2 As Panel, ByRef c As Integer)
        ' Panel overload
        If Not _initialized Then
            AddHandler chk.CheckedChanged, AddressOf PlotCheckBoxChanged
        End If

        If c = 0 Then
            sender1.Enabled = False
            sender2.Enabled = False
            chk.Checked = False
        Else
            sender1.Enabled = True
            sender2.Enabled = True
            chk.Checked = True
        End If
    End Sub

    Private Sub BindCheckBoxState(ByRef chk As CheckBox, ByRef sender1 As Panel, ByRef sender2 As Panel, ByRef sender3 As Panel, ByRef c As Integer)
        ' Panel overload
        If Not _initialized Then
            AddHandler chk.CheckedChanged, AddressOf PlotCheckBoxChanged
        End If

        If c = 0 Then
            sender1.Enabled = False
            sender2.Enabled = False
            sender3.Enabled = False
            chk.Checked = False
        Else
            sender1.Enabled = True
            sender2.Enabled = True
            sender3.Enabled = True
            chk.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the box for any nonzero c, without enabling or disabling anything.
    ''' </summary>
    Private Sub BindCheckBoxState(ByRef chk As CheckBox, ByRef c As Integer)
        'Overload for checkBoxes that just change their selected property
        If Not _initialized Then
            AddHandler chk.CheckedChanged, AddressOf PlotCheckBoxChanged
        End If

        If c = 0 Then
            chk.Checked = False
        Else
            chk.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The check boxes and the panel are set by PlotRenderer3.SetCheckBoxesFromState from c.
    ''' </summary>
    Private Sub BindCheckBoxState(ByRef chk1 As CheckBox, ByRef chk2 As CheckBox, ByRef sender As Panel, ByRef c As Integer)
        If Not _initialized Then
            'Assign Handlers
            AddHandler chk1.CheckedChanged, AddressOf PlotCheckBoxChanged
            AddHandler chk2.CheckedChanged, AddressOf PlotCheckBoxChanged
        End If

        Reporting.PlotRenderer3.SetCheckBoxesFromState(chk1, chk2, sender, c)
    End Sub

    Private Sub BindCheckBoxState(ByRef chk1 As CheckBox, ByRef chk2 As CheckBox, ByRef sender1 As Panel, ByRef sender2 As Panel, ByRef c As Integer)
        If Not _initialized Then
            'Assign Handlers
            AddHandler chk1.CheckedChanged, AddressOf PlotCheckBoxChanged
            AddHandler chk2.CheckedChanged, AddressOf PlotCheckBoxChanged
        End If
        ' The same pair of boxes and the same c are applied once per panel, so both panels follow
        ' one state.
        Reporting.PlotRenderer3.SetCheckBoxesFromState(chk1, chk2, sender1, c)
        Reporting.PlotRenderer3.SetCheckBoxesFromState(chk1, chk2, sender2, c)
    End Sub

    ''' <summary>
    ''' Each box drives its own control from its own value. SyncCheckBoxesWithFlags then sets the
    ''' shared control from both values together.
    ''' </summary>
    Private Sub BindCheckBoxState(ByRef chk1 As CheckBox, ByRef chk2 As CheckBox, ByRef sender1 As Control, ByRef sender2 As Control, ByRef sender3 As Control, ByRef v1 As Integer, ByRef v2 As Integer)
        If Not _initialized Then
            'Assign Handlers
            AddHandler chk1.CheckedChanged, AddressOf PlotCheckBoxChanged
            AddHandler chk2.CheckedChanged, AddressOf PlotCheckBoxChanged
        End If
        Reporting.PlotRenderer3.SetControlFromCheckBox(chk1, sender1, v1)
        Reporting.PlotRenderer3.SetControlFromCheckBox(chk2, sender2, v2)
        Reporting.PlotRenderer3.SyncCheckBoxesWithFlags(chk1, chk2, sender3, v1, v2)
    End Sub

    ''' <summary>
    ''' Unlike the other overloads, state is pushed before the handlers are attached.
    ''' </summary>
    Private Sub BindCheckBoxState(ByRef chk1 As CheckBox, ByRef chk2 As CheckBox, ByRef sender1 As Panel, ByRef sender2 As Panel, ByRef sender3 As Panel, ByRef sender4 As Panel, ByRef v1 As Integer, ByRef v2 As Integer)
        'This turns on a pair of controls
        Reporting.PlotRenderer3.SetControlFromCheckBox(chk1, sender1, v1)
        Reporting.PlotRenderer3.SetControlFromCheckBox(chk2, sender2, v2)

        'This enables the group box if any of the check boxes is on.
        If (v1 Or v2) Then
            sender3.Enabled = True
            sender4.Enabled = True
        Else
            sender3.Enabled = False
            sender4.Enabled = False
        End If

        If Not _initialized Then
            'Assign Handlers
            AddHandler chk1.CheckedChanged, AddressOf PlotCheckBoxChanged
            AddHandler chk2.CheckedChanged, AddressOf PlotCheckBoxChanged
        End If
    End Sub

#Region "Combo boxes"
    ''' <summary>
    ''' Leave and SelectedValueChanged both route to ComboBoxChanged. The items come from the
    ''' delimited itemText, and the entry is chosen by its text rather than its position.
    ''' </summary>
    Private Sub BindComboText(ByRef cbo As RenlevoControls.ComboBoxNC, ByVal itemText As String, ByVal comboText As String)
        'This overload is to be used when setting a value by the name not index.
        If Not _initialized Then
            AddHandler cbo.Leave, AddressOf ComboBoxChanged
            AddHandler cbo.SelectedValueChanged, AddressOf ComboBoxChanged
        End If

        Dim tempComboBox As System.Windows.Forms.ComboBox = cbo

        Reporting.ChartHelpers.FillComboFromDelimited(tempComboBox, itemText)

        cbo = tempComboBox

        cbo.Text = comboText
    End Sub

    ''' <summary>
    ''' Items come from the delimited comboText, and idx must be a valid zero-based item or -1.
    ''' </summary>
    Private Sub BindComboIndex(ByRef cbo As RenlevoControls.ComboBoxNC, ByVal comboText As String, ByVal idx As Integer)
        If Not _initialized Then
            AddHandler cbo.SelectedIndexChanged, AddressOf ComboBoxChanged2
        End If

        Dim tempComboBox As System.Windows.Forms.ComboBox = cbo

        Reporting.ChartHelpers.FillComboFromDelimited(tempComboBox, comboText)

        cbo = tempComboBox

        cbo.SelectedIndex = idx
    End Sub
#End Region

    ''' <summary>
    ''' The three SplitButton events are attached only before initialization, but the line preview
    ''' is redrawn from ls on every call.
    ''' </summary>
    Private Sub InitializeLineGroupsButton(ByRef btn As SplitButton, ByRef ls As Reporting.LegendStructures.LineGroupsStructure)
        If Not _initialized Then
            ' We hook the different lineSplitButtons to the window controls.
            AddHandler btn.GetWindowReady, AddressOf HandleResetClick
            AddHandler btn.ButtonClicked, AddressOf OnSplitButtonSelected
            AddHandler btn.CustomButtonClicked, AddressOf OnSplitButtonApply
        End If

        Reporting.PlotRenderer3.DrawLinePreview(0, btn, ls)
    End Sub

    ''' <summary>
    ''' The symbol image is redrawn from ss on every call, and the event wiring happens only before
    ''' initialization.
    ''' </summary>
    Private Sub InitializeSymbolButton(ByRef btn As SplitButton, ByRef ss As Reporting.LegendStructures.SymbolStructure)
        If Not _initialized Then
            ' Hook the SymbolSplitButton events ( buttonClicks )
            AddHandler btn.ButtonClicked, AddressOf UpdateSymbolImage
            AddHandler btn.CustomButtonClicked, AddressOf UpdateGroupSymbol
            AddHandler btn.GetWindowReady, AddressOf PickSymbolColor
        End If

        Reporting.PlotFormFactory.DrawSymbolImage(3, ss, btn.Image)
    End Sub

End Class
End Namespace
