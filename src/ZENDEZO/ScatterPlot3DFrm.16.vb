Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

#Region "Enable/Disable Options Called In Properties"
    Private Sub UpdateControlStates()
        Dim jtemp As Boolean
        ' Label102, SpinBox52 and Label9 stay enabled unless CheckBox1 and RadioButton2 are both
        ' checked.
        jtemp = Not (CheckBox1.Checked And GetRadioButton2().Checked)
        Label102.Enabled = jtemp
        GetSpinBox52().Enabled = jtemp
        Label9.Enabled = jtemp
        ' The CheckBox1 group depends on RadioButton2 alone, whatever CheckBox1 holds.
        jtemp = GetRadioButton2().Checked
        CheckBox1.Enabled = jtemp
        Label82.Enabled = jtemp
        GetSpinBox4().Enabled = jtemp
        Label72.Enabled = jtemp
        GetSpinBox12().Enabled = jtemp
        Label5.Enabled = jtemp
        GetSpinBox3().Enabled = jtemp
        Label11.Enabled = jtemp
        GetSpinBox7().Enabled = jtemp
        Label162.Enabled = jtemp
    End Sub
    Private Sub UpdateGridControls()
        ' All six flags are reset first, so a flag set on an earlier call cannot keep a button
        ' enabled.
        _intValue13 = 0
        _intValue16 = 0
        _intValue14 = 0
        _intValue17 = 0
        _auxMajorEnabled = 0
        _auxMinorEnabled = 0

        'Start setting whether option should be available
        'Minor grid and ticks
        If Plot.Axis(3).TickMinor.Active <> 0 Then _intValue16 = 1
        If Plot.Axis(2).TickMinor.Active <> 0 Then _intValue16 = 1
        If Plot.Axis(3).GridMinor.Active <> 0 Then _intValue16 = 1
        If Plot.Axis(2).GridMinor.Active <> 0 Then _intValue16 = 1
        If Plot.Axis(0).TickMinor.Active <> 0 Then _intValue17 = 1
        If Plot.Axis(1).TickMinor.Active <> 0 Then _intValue17 = 1
        If Plot.Axis(0).GridMinor.Active <> 0 Then _intValue17 = 1
        If Plot.Axis(1).GridMinor.Active <> 0 Then _intValue17 = 1
        If Plot.Axis(4).TickMinor.Active <> 0 Then _auxMinorEnabled = 1
        If Plot.Axis(4).GridMinor.Active <> 0 Then _auxMinorEnabled = 1

        'Major Grid and Ticks
        If Plot.Axis(3).TickMajor.Active <> 0 Then _intValue13 = 1
        If Plot.Axis(3).GridMajor.Active <> 0 Then _intValue13 = 1
        If Plot.Axis(3).Ref.Active <> 0 Then _intValue13 = 1
        If Plot.Axis(2).TickMajor.Active <> 0 Then _intValue13 = 1
        If Plot.Axis(2).GridMajor.Active <> 0 Then _intValue13 = 1
        If Plot.Axis(2).Ref.Active <> 0 Then _intValue13 = 1

        If Plot.Axis(0).TickMajor.Active <> 0 Then _intValue14 = 1
        If Plot.Axis(0).GridMajor.Active <> 0 Then _intValue14 = 1
        If Plot.Axis(0).Ref.Active <> 0 Then _intValue14 = 1
        If Plot.Axis(1).TickMajor.Active <> 0 Then _intValue14 = 1
        If Plot.Axis(1).GridMajor.Active <> 0 Then _intValue14 = 1
        If Plot.Axis(1).Ref.Active <> 0 Then _intValue14 = 1

        If Plot.Axis(4).TickMajor.Active <> 0 Then _auxMajorEnabled = 1
        If Plot.Axis(4).GridMajor.Active <> 0 Then _auxMajorEnabled = 1
        If Plot.Axis(4).Ref.Active <> 0 Then _auxMajorEnabled = 1

        'Adjust options for log scale
        Select Case Plot.Axis(1).Scale
            Case 1
            Case 2
                _intValue14 = 0
                _intValue17 = 0
        End Select
        Select Case Plot.Axis(3).Scale
            Case 1
            Case 2
                _intValue13 = 0
                _intValue16 = 0
        End Select
        Select Case Plot.Axis(4).Scale
            Case 1
            Case 2
                _auxMajorEnabled = 0
                _auxMinorEnabled = 0
        End Select

        'Finally, disable or enable the option
        If _intValue13 = 0 Then
            ScatterButton11.Enabled = False
        Else
            ScatterButton11.Enabled = True
        End If
        If _intValue14 = 0 Then
            ScatterButton12.Enabled = False
        Else
            ScatterButton12.Enabled = True
        End If
        If _auxMajorEnabled = 0 Then
            ButtonSlot26.Enabled = False
        Else
            ButtonSlot26.Enabled = True
        End If

        If _intValue16 = 0 Then
            ScatterButton15.Enabled = False
        Else
            ScatterButton15.Enabled = True
        End If
        If _intValue17 = 0 Then
            ButtonFirst.Enabled = False
        Else
            ButtonFirst.Enabled = True
        End If
        If _auxMinorEnabled = 0 Then
            ButtonSlot21.Enabled = False
        Else
            ButtonSlot21.Enabled = True
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Maps the two boxes to 1..4, with d weighted 2 and e weighted 1, plus 1. For example, d
    ''' checked and e unchecked gives 3.
    ''' </summary>
    Private Sub GetCheckState(ByRef d As CheckBox, ByRef e As CheckBox, ByRef g As Integer)
        If d.Checked Then
            If e.Checked Then
                g = 4
            Else
                g = 3
            End If
        Else
            If e.Checked Then
                g = 2
            Else
                g = 1
            End If
        End If
    End Sub
    Private Sub FillLineList(ByVal d As Integer)
		GetCheckedListBoxNc5().Items.Clear()
		Dim ia As Integer
		Dim c1temp As Boolean
		For ia = 1 To Plot.NumLines
            If Plot.Line(ia).Active = 0 Then
                c1temp = False
            Else
                c1temp = True
            End If
            ' Item positions are zero-based while line numbers start at 1, so item k is line k+1.
            GetCheckedListBoxNc5().Items.Add(StringTable.ReadString(62018) & ia.ToString, c1temp)
        Next
        ' _flag5 is True only while SelectedIndex is set here. That assignment can raise
        ' SelectedIndexChanged before this method returns.
        _flag5 = True
        ' d is a zero-based list index. A value outside -1..Count-1, including 0 on an empty list,
        ' throws.
        GetCheckedListBoxNc5().SelectedIndex = d
        _flag5 = False
    End Sub

    Private Sub FillLegendList(ByVal d As Integer)
        GetCheckedListBoxNc3().Items.Clear()
        Dim c1temp As Boolean
        Dim index As Integer = 0
        ' _vertLabIndex maps list position (from 1) to VLab number, and slot 0 is unused. Preserve
        ' keeps earlier entries past the new count, so only 1..index are filled by this call.
        ReDim Preserve _vertLabIndex(Plot.Legend.NumVLab)
        For i = 1 To Plot.NumLines
            ' Only lines with Active exactly 1 get a legend entry, so list positions and line
            ' numbers can differ.
            If Plot.Line(i).Active = 1 Then
                index += 1
                _vertLabIndex(index) = i
                If Plot.Legend.ValueLabels2(i).Show = 0 Then
                    c1temp = False
                Else
                    c1temp = True
                End If
                GetCheckedListBoxNc3().Items.Add(StringTable.ReadString(62018) & i.ToString, c1temp)
            End If
        Next
        ' VLab entries past NumLines are always listed, and they use their RefLineLabel text.
        For i = Plot.NumLines + 1 To Plot.Legend.NumVLab
            index += 1
            _vertLabIndex(index) = i
            If Plot.Legend.ValueLabels2(i).Show = 0 Then
                c1temp = False
            Else
                c1temp = True
            End If
            GetCheckedListBoxNc3().Items.Add(Plot.Legend.ValueLabels2(i).RefLineLabel, c1temp)
        Next
        If index > 0 Then
            GetCheckedListBoxNc3().SelectedIndex = 0
        End If
    End Sub

	Private Sub FillCommentList(ByVal d As Integer)
		GetCheckedListBoxNc7().Items.Clear()
		Dim ia As Integer
		Dim c1temp As Boolean
		For ia = 1 To Plot.Labs.NumComments
			c1temp = Not (Plot.Labs.Comments(ia).Active = 0)
			GetCheckedListBoxNc7().Items.Add(Plot.Labs.Comments(ia).Text, c1temp)
		Next
		d = SpecialFunctions.CountCombinations(d, Plot.Labs.NumComments - 1)
		GetCheckedListBoxNc7().SelectedIndex = d
	End Sub
	Private Sub FillGroupList(ByVal d As Integer)
		GetCheckedListBoxNc4().Items.Clear()
		Dim i As Integer
		Dim ctemp As String
		Dim c1temp As Boolean
		For i = 1 To Plot.Legend.NumGLab
			' Groups are listed in GroupOrder sequence. The label and the Show flag both come from
			' the group number, not the list position.
			ctemp = StringTable.ReadString(62041) & Plot.Legend.GroupOrder(i).ToString
			c1temp = True
			If Plot.Legend.GroupLabels(Plot.Legend.GroupOrder(i)).Show = 0 Then c1temp = False
			GetCheckedListBoxNc4().Items.Add(ctemp, c1temp)
		Next i
		GetCheckedListBoxNc4().SelectedIndex = d
	End Sub
	Private Sub FillSymbolGroupList(ByVal d As Integer)
		Dim i As Integer
		Dim b1temp As Boolean
		GetCheckedListBoxNc6().Items.Clear()

        For i = 1 To Plot.ExtraSymbols.NumGroups
            b1temp = Plot.ExtraSymbols.Ref(i).Active <> 0
            GetCheckedListBoxNc6().Items.Add(StringTable.ReadString(62054) & i.ToString, b1temp)
        Next i

        ' d is one-based here, while SelectedIndex is zero-based.
        Dim temp As Integer = SpecialFunctions.Add(d - 1, 0)
        GetCheckedListBoxNc6().SelectedIndex = temp
    End Sub
	Private Sub FillRefList(ByVal d As Integer)
		Dim f1temp As Boolean
		Dim index As Integer = 0

		GetCheckedListBoxNc2().Items.Clear()

		' _intArray2 maps list position (from 1) to reference number, covering active refs only.
		ReDim Preserve _intArray2(Plot.ExtraSymbols.NumRefs)

		For i = 1 To Plot.ExtraSymbols.NumRefs
			If Plot.ExtraSymbols.Ref(i).Active <> 0 Then
				index += 1
				_intArray2(index) = i

				' The check state comes from Legend.SLab, while inclusion is decided by
				' ExtraSymbols.Ref.
				If Plot.Legend.SymbolLabels(i).Show = 0 Then
					f1temp = False
				Else
					f1temp = True
				End If

                GetCheckedListBoxNc2().Items.Add(StringTable.ReadString(62054) & i.ToString, f1temp)
            End If
        Next i

		' _flag4 is only raised when the list has items, and it covers both selection attempts.
		If index > 0 Then
			_flag4 = True
			Dim didit As Integer = 0
			' d is a reference number, not a list index. If ref 5 sits in position 2, item 1 is
			' selected.
			For i = 1 To index
				If _intArray2(i) = d Then
                    GetCheckedListBoxNc2().SelectedIndex = i - 1
					didit = 1
					Exit For
				End If
			Next i
            ' If d is not listed, the first item is selected instead, and any exception from that
            ' is discarded.
            If didit = 0 Then
                Try
                    GetCheckedListBoxNc2().SelectedIndex = 0
                Catch
                End Try

            End If
            _flag4 = False
        End If
	End Sub
    Private Sub BindSpinBoxValue(ByRef d As SpinBoxNC, ByVal e As Double)
        ' Handlers are attached only before _isInitialized is set, so refilling the form does not
        ' attach them twice. Each Bind/Set helper follows this rule.
        If Not _isInitialized Then
            AddHandler d.ValueChanged, AddressOf OnNumericValueChanged
        End If
        ' Values outside Minimum..Maximum are skipped, and the spin box keeps its previous value.
        If e <= (d.Maximum) And e >= (d.Minimum) Then d.Value = e
    End Sub
    ''' <summary>
    ''' The Integer overload assigns without a range check.
    ''' </summary>
    Private Sub BindSpinBoxValue(ByRef d As SpinBoxNC, ByVal e As Integer)
		If Not _isInitialized Then
			AddHandler d.ValueChanged, AddressOf OnNumericValueChanged
		End If
		d.Value = e
	End Sub
	Private Sub BindButtonClick(ByRef d As Button)
		If Not _isInitialized Then
			AddHandler d.Click, AddressOf OnOptionButtonClick
		End If
	End Sub
	Private Sub BindFillSplitButton(ByRef d As SplitButton, ByRef e As LegendStructures.FillStructure)
		If Not _isInitialized Then
			AddHandler d.ButtonClicked, AddressOf OnFillTargetClicked
			AddHandler d.CustomButtonClicked, AddressOf OnFillTargetSelected
			AddHandler d.GetWindowReady, AddressOf PickColorForButton
		End If
		' This runs on every call, so the image follows e even after initialization.
		PlotRenderer3.UpdateSplitButtonImage(1, 0, d, e)
	End Sub
	Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As Control, ByRef g As Integer)
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
		' g = 0 unchecks the box and disables e, while any other value checks it and enables e.
		If g = 0 Then
			e.Enabled = False
			d.Checked = False
		Else
			e.Enabled = True
			d.Checked = True
		End If
	End Sub
    Private Sub BindInverseCheckBox(ByRef d As CheckBox, ByRef e As Control, ByRef g As Integer)
        If Not _isInitialized Then
            AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
        End If
        ' This is the reverse of BindCheckBox: a checked box disables e.
        If g = 0 Then
            e.Enabled = True
            d.Checked = False
        Else
            e.Enabled = False
            d.Checked = True
        End If
    End Sub
    Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As Control, ByRef g As Control, ByRef i As Integer)
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
		If i = 0 Then
			e.Enabled = False
			g.Enabled = False
			d.Checked = False
		Else
			e.Enabled = True
			g.Enabled = True
			d.Checked = True
		End If
	End Sub
	Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As Control, ByRef g As Control, ByRef i As Control, ByRef j As Integer)
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
		If j = 0 Then
			e.Enabled = False
			g.Enabled = False
			i.Enabled = False
			d.Checked = False
		Else
			e.Enabled = True
			g.Enabled = True
			i.Enabled = True
			d.Checked = True
		End If
	End Sub
	Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As Integer)
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
		If e = 0 Then
			d.Checked = False
		Else
			d.Checked = True
		End If
	End Sub
	Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As CheckBox, ByRef g As Control, ByRef i As Integer)
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
			AddHandler e.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
		PlotRenderer3.SetCheckBoxesFromState(d, e, g, i)
	End Sub
	Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As CheckBox, ByRef g As Control, ByRef i As Control, ByRef j As Integer)
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
			AddHandler e.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
		' The same state j is applied once for g and once for i.
		PlotRenderer3.SetCheckBoxesFromState(d, e, g, j)
		PlotRenderer3.SetCheckBoxesFromState(d, e, i, j)
	End Sub
	Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As CheckBox, ByRef g As Control, ByRef i As Control, ByRef j As Control, ByRef m As Integer, ByRef n As Integer)
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
			AddHandler e.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
		PlotRenderer3.SetControlFromCheckBox(d, g, m)
		PlotRenderer3.SetControlFromCheckBox(e, i, n)
		PlotRenderer3.SyncCheckBoxesWithFlags(d, e, j, m, n)
	End Sub
	''' <summary>
	''' Here the state is applied before the handlers are attached, unlike in the other overloads.
	''' </summary>
	Private Sub BindCheckBox(ByRef d As CheckBox, ByRef e As CheckBox, ByRef g As Control, ByRef i As Control, ByRef j As Control, ByRef m As Control, ByRef n As Integer, ByRef o As Integer)
		PlotRenderer3.SetControlFromCheckBox(d, g, n)
		PlotRenderer3.SetControlFromCheckBox(e, i, o)
		' j and m stay enabled when either n or o is nonzero.
		If (n Or o) <> 0 Then
			j.Enabled = True
			m.Enabled = True
		Else
			j.Enabled = False
			m.Enabled = False
		End If
		If Not _isInitialized Then
			AddHandler d.CheckedChanged, AddressOf OnOptionCheckedChanged
			AddHandler e.CheckedChanged, AddressOf OnOptionCheckedChanged
		End If
	End Sub
	Private Sub SetComboText(ByRef d As ComboBoxNC, ByVal e As String, ByVal g As String)
		If Not _isInitialized Then
			AddHandler d.Leave, AddressOf ComboBoxTextChanged
			AddHandler d.SelectedValueChanged, AddressOf ComboBoxTextChanged
		End If
		ChartHelpers.FillComboFromDelimited(d, e)
		' Text is set after the list is filled, so g may also be a value that is not in the list.
		d.Text = g
	End Sub

	Private Sub SplitComboTexts(ByRef d As ComboBoxNC, ByRef e As ComboBoxNC, ByVal g As String, ByVal i As String)
		Dim k() As String = {StringTable.ReadString(2962)}
		Dim m As Integer = SeriesModule.SplitByAnyChar(i, StringTable.ReadString(78222), k)
		Dim n As String
		' m is the count of parts found and k is read from index 1. A missing first or second part
		' becomes an empty string.
		If m >= 1 Then
			n = k(1)
		Else
			n = ""
		End If
		Dim o As String
		If m >= 2 Then
			o = k(2)
		Else
			o = ""
		End If
		SetComboText(d, g, n)
		SetComboText(e, g, o)
	End Sub

	Private Sub SetComboIndex(ByRef d As ComboBoxNC, ByVal e As String, ByVal g As Integer)
		If Not _isInitialized Then
			AddHandler d.SelectedIndexChanged, AddressOf OnSettingComboChanged
		End If
		ChartHelpers.FillComboFromDelimited(d, e)
		' g must be a valid index into the list just filled from e.
		d.SelectedIndex = g
	End Sub

	Private Sub BindLineGroupButton(ByRef d As SplitButton, ByRef e As LegendStructures.LineGroupsStructure)
		If Not _isInitialized Then
			AddHandler d.GetWindowReady, AddressOf OnPanelButtonClick
			AddHandler d.ButtonClicked, AddressOf OnSplitButtonSelected
			AddHandler d.CustomButtonClicked, AddressOf OnSplitButtonClick
		End If
		PlotRenderer3.DrawLinePreview(0, d, e)

	End Sub

	Private Sub ApplySymbolImage(ByRef d As SplitButton, ByRef e As LegendStructures.SymbolStructure)
		If Not _isInitialized Then
			AddHandler d.ButtonClicked, AddressOf OnExtraSymbolImageChanged
			AddHandler d.CustomButtonClicked, AddressOf OnExtraSymbolSelected
			AddHandler d.GetWindowReady, AddressOf ChooseSymbolForButton
		End If
		PlotFormFactory.DrawSymbolImage(3, e, d.Image)
	End Sub

End Class
End Namespace
