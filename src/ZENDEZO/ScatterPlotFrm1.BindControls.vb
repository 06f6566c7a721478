' Loads the scatter-plot options form from the _scatterPlot settings and connects its controls to
' shared handlers. The Populate routines rebuild the checked list boxes for lines, legend labels,
' comments, groups and extra symbols, and fill the index maps that CheckBoxCheck later uses to
' find the legend entry behind a list position. Each Bind routine adds its handlers only while
' _isInitialized is False and then pushes the current setting into the control, so a later call
' refreshes values without adding handlers again. UpdateAxisControls derives four flags from the
' axis settings and enables four buttons from them. CheckBoxCheck writes check-box changes back
' and requests a redraw.
#Region "Imports"

Imports RenlevoControls
Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "




#End Region


    ''' <summary>
    ''' Works out from the four axes whether each of ButtonC2, ButtonD2, ButtonG2 and Button01 has
    ''' anything to act on. Axes 0 and 1 feed _intFieldR and _intFieldT, axes 2 and 3 feed
    ''' _intFieldQ and _intFieldS. A flag becomes 1 as soon as any of its settings is active, and a
    ''' scale of 2 then clears its pair again.
    ''' </summary>
    Private Sub UpdateAxisControls()

        ' The four flags are reset on every call, so a feature switched off since the last call
        ' leaves its button disabled.
        _intFieldT = 0
        _intFieldS = 0
        _intFieldR = 0
        _intFieldQ = 0

        ' Minor ticks or minor grid lines on axis 2 or 3 set _intFieldS.
        If _scatterPlot.Axis(2).TickMinor.Active Then _intFieldS = 1
        If _scatterPlot.Axis(3).TickMinor.Active Then _intFieldS = 1
        If _scatterPlot.Axis(2).GridMinor.Active Then _intFieldS = 1
        If _scatterPlot.Axis(3).GridMinor.Active Then _intFieldS = 1
        ' Minor ticks or minor grid lines on axis 0 or 1 set _intFieldT.
        If _scatterPlot.Axis(0).TickMinor.Active Then _intFieldT = 1
        If _scatterPlot.Axis(1).TickMinor.Active Then _intFieldT = 1
        If _scatterPlot.Axis(0).GridMinor.Active Then _intFieldT = 1
        If _scatterPlot.Axis(1).GridMinor.Active Then _intFieldT = 1

        ' Major ticks, major grid lines or reference lines on axis 2 or 3 set _intFieldQ.
        If _scatterPlot.Axis(2).TickMajor.Active Then _intFieldQ = 1
        If _scatterPlot.Axis(2).GridMajor.Active Then _intFieldQ = 1
        If _scatterPlot.Axis(2).Ref.Active Then _intFieldQ = 1
        If _scatterPlot.Axis(3).TickMajor.Active Then _intFieldQ = 1
        If _scatterPlot.Axis(3).GridMajor.Active Then _intFieldQ = 1
        If _scatterPlot.Axis(3).Ref.Active Then _intFieldQ = 1
        ' Major ticks, major grid lines or reference lines on axis 0 or 1 set _intFieldR.
        If _scatterPlot.Axis(0).TickMajor.Active Then _intFieldR = 1
        If _scatterPlot.Axis(0).GridMajor.Active Then _intFieldR = 1
        If _scatterPlot.Axis(0).Ref.Active Then _intFieldR = 1
        If _scatterPlot.Axis(1).TickMajor.Active Then _intFieldR = 1
        If _scatterPlot.Axis(1).GridMajor.Active Then _intFieldR = 1
        If _scatterPlot.Axis(1).Ref.Active = 1 Then _intFieldR = 1

        ' A scale of 2 on axis 1 clears both flags for axes 0 and 1, whatever the loop above
        ' found. Scale 1 and any other value leave them as set. For example, axis 0 with major
        ' ticks active and axis 1 at scale 2 ends with _intFieldR = 0, so ButtonD2 is disabled.
        Select Case _scatterPlot.Axis(1).Scale
            Case 1
            Case 2
                _intFieldR = 0
                _intFieldT = 0
        End Select

        ' The same rule for the second axis pair, keyed on the scale of axis 2. Scale 2 clears
        ' _intFieldQ and _intFieldS.
        Select Case _scatterPlot.Axis(2).Scale
            Case 1
            Case 2
                _intFieldQ = 0
                _intFieldS = 0
        End Select

        ' Each flag enables exactly one button: Q enables ButtonC2, R enables ButtonD2, S enables
        ' ButtonG2 and T enables Button01.
        If _intFieldQ = 0 Then
            ButtonC2.Enabled = False
        Else
            ButtonC2.Enabled = True
        End If

        If _intFieldR = 0 Then
            ButtonD2.Enabled = False
        Else
            ButtonD2.Enabled = True
        End If

        If _intFieldS = 0 Then
            ButtonG2.Enabled = False
        Else
            ButtonG2.Enabled = True
        End If

        If _intFieldT = 0 Then
            Button01.Enabled = False
        Else
            Button01.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Lists every plot line, active or not, as string 62018 followed by its 1-based number,
    ''' checked when the line is active. List position J - 1 therefore corresponds to line J.
    ''' </summary>
    Private Sub PopulateLineList(ByVal curline As Integer)
        'sets the items of Line List box

        Dim Activ As Boolean

        ' The list is cleared first, so repeated calls rebuild it rather than appending duplicate
        ' entries.
        SelectedSeriesListBox.Items.Clear()
        For J = 1 To _scatterPlot.NumLines
            If _scatterPlot.Line(J).Active = False Then
                Activ = False
            Else
                Activ = True
            End If
            ' The second argument of Items.Add is the item's check state, so each line's Active
            ' flag shows as a tick.
            SelectedSeriesListBox.Items.Add(StringTable.ReadString(62018) & J.ToString, Activ)
        Next J
        ' _boolFieldE is True only while SelectedIndex is assigned. Any SelectedIndexChanged
        ' handler raised synchronously by that assignment sees the flag set, and it is cleared
        ' again straight afterwards.
        _boolFieldE = True
        ' curline is a 0-based list position. It must be -1 or lie below NumLines, because a
        ' standard ListBox rejects an index past its item count.
        SelectedSeriesListBox.SelectedIndex = curline
        _boolFieldE = False
    End Sub

    ''' <summary>
    ''' Builds the value-label legend list and the _vLabIndexes map from list position to legend
    ''' entry. Active plot lines come first, followed by every legend entry numbered above NumLines.
    ''' CheckBoxCheck reads the map through YVariableListBox.SelectedIndex + 1.
    ''' </summary>
    Private Sub PopulateVerticalLegendList(ByVal curLine As Integer)

        Dim curY As Integer
        Dim Activ As Boolean

        YVariableListBox.Items.Clear()
        curY = 0
        ' Preserve keeps earlier contents while the array is resized to an upper bound of NumVLab.
        ' Slot 0 is never written, and slots 1 to curY hold the entries for the list as it is now.
        ReDim Preserve _vLabIndexes(_scatterPlot.Legend.NumVLab)
        For A = 1 To _scatterPlot.NumLines
            If _scatterPlot.Line(A).Active = 1 Then
                curY += 1
                _vLabIndexes(curY) = A
                If _scatterPlot.Legend.ValueLabels2(A).Show = False Then
                    Activ = False
                Else
                    Activ = True
                End If
                ' Line entries are captioned with string 62018 plus the line number. The entries
                ' after the lines use their RefLineLabel text instead.
                YVariableListBox.Items.Add(StringTable.ReadString(62018) & A.ToString, Activ)
            End If
        Next A
        ' This loop runs for legend entries above NumLines whether or not any lines are active.
        ' When NumVLab is not above NumLines it adds nothing.
        For A = _scatterPlot.NumLines + 1 To _scatterPlot.Legend.NumVLab
            curY += 1
            _vLabIndexes(curY) = A
            If _scatterPlot.Legend.ValueLabels2(A).Show = False Then
                Activ = False
            Else
                Activ = True
            End If
            YVariableListBox.Items.Add(_scatterPlot.Legend.ValueLabels2(A).RefLineLabel, Activ)
        Next A
        ' The first item is selected only when at least one was added, because setting
        ' SelectedIndex = 0 on an empty list would fail.
        If curY > 0 Then
            YVariableListBox.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Lists every comment by its text, ticked when its Active value is nonzero. The selection
    ''' comes from SpecialFunctions.CountCombinations applied to the caller's index and NumComments
    ''' - 1, so the caller's value is not used directly.
    ''' </summary>
    Private Sub PopulateCommentList(ByVal curY As Integer)

        Dim Activ As Boolean

        ColorListBox.Items.Clear()
        For J = 1 To _scatterPlot.Labs.NumComments
            ' Only exactly 0 counts as inactive here. Any other value shows ticked.
            If _scatterPlot.Labs.Comments(J).Active = 0 Then
                Activ = False
            Else
                Activ = True
            End If
            ColorListBox.Items.Add(_scatterPlot.Labs.Comments(J).Text, Activ)
        Next
        curY = SpecialFunctions.CountCombinations(curY, _scatterPlot.Labs.NumComments - 1)
        ColorListBox.SelectedIndex = curY
    End Sub

    ''' <summary>
    ''' Lists group labels in display order. Position A shows the group number stored in
    ''' GroupOrder(A), not A itself, and takes its tick from that group's Show flag. For example,
    ''' GroupOrder(1) = 3 puts group 3 first. CheckBoxCheck undoes this through
    ''' GroupOrder(GroupVariableListBox.SelectedIndex + 1).
    ''' </summary>
    Private Sub PopulateGroupList(ByVal curY As Integer)

        Dim TempStr As String

        GroupVariableListBox.Items.Clear()
        For A = 1 To _scatterPlot.Legend.NumGLab
            TempStr = StringTable.ReadString(62041) & _scatterPlot.Legend.GroupOrder(A).ToString
            ' Activ is declared inside the loop and starts True on each pass, so only an explicit
            ' Show = False clears the tick.
            Dim Activ As Boolean = True
            If _scatterPlot.Legend.GroupLabels(_scatterPlot.Legend.GroupOrder(A)).Show = False Then
                Activ = False
            End If
            GroupVariableListBox.Items.Add(TempStr, Activ)
        Next A
        ' curY is used as a 0-based position in the rebuilt list, so it must be -1 or lie below
        ' NumGLab.
        GroupVariableListBox.SelectedIndex = curY

    End Sub


    ''' <summary>
    ''' Lists each extra symbol group 1 to NumGroups with caption string 62054 plus its number,
    ''' ticked when Ref(J).Active is nonzero. The tick is read from ExtraSymbols.Ref by group
    ''' number.
    ''' </summary>
    Private Sub PopulateExtraGroupList(ByVal curY As Integer)

        Dim Activ As Boolean

        AvailableSeriesListBox.Items.Clear()
        For J = 1 To _scatterPlot.ExtraSymbols.NumGroups
            If _scatterPlot.ExtraSymbols.Ref(J).Active <> 0 Then
                Activ = True
            Else
                Activ = False
            End If
            AvailableSeriesListBox.Items.Add(StringTable.ReadString(62054) & J.ToString, Activ)
        Next J
        ' The caller's value minus one is passed through SpecialFunctions.Add with a second
        ' argument of 0, and the result becomes the selected index.
        curY = SpecialFunctions.Add(curY - 1, 0)
        AvailableSeriesListBox.SelectedIndex = curY

    End Sub

    ''' <summary>
    ''' Lists only the active extra-symbol references and records in _sLabIndexes which reference
    ''' each list position stands for. It then reselects the reference numbered curleng if it is
    ''' still listed. CheckBoxCheck resolves XVariableListBox positions through this map.
    ''' </summary>
    Private Sub PopulateRefLineList(ByVal curleng As Integer)

        Dim curY As Integer
        Dim Activ As Boolean
        Dim Found As Integer

        curY = 0
        XVariableListBox.Items.Clear()
        ' Sized to NumRefs, the most entries the loop can add. Slots 1 to curY are valid after the
        ' loop.
        ReDim Preserve _sLabIndexes(_scatterPlot.ExtraSymbols.NumRefs)
        For A = 1 To _scatterPlot.ExtraSymbols.NumRefs
            If _scatterPlot.ExtraSymbols.Ref(A).Active Then
                curY = curY + 1
                _sLabIndexes(curY) = A
                ' The tick comes from Legend.SymbolLabels under the reference number, while
                ' whether the row appears at all comes from ExtraSymbols.Ref.
                If _scatterPlot.Legend.SymbolLabels(A).Show Then
                    Activ = True
                Else
                    Activ = False
                End If
                XVariableListBox.Items.Add(StringTable.ReadString(62054) & A.ToString, Activ)
            End If
        Next A
        ' Nothing is selected, and _boolFieldD is left untouched, when no reference is active.
        If curY > 0 Then
            ' _boolFieldD is held True for the whole reselection, so any SelectedIndexChanged
            ' handler raised by these assignments sees it set.
            _boolFieldD = True
            Found = 0
            ' Searches the map for curleng and converts the 1-based map slot to a 0-based list
            ' index. For example, with references 1 and 3 active and curleng = 3, the map is 1→1,
            ' 2→3, so index 1 is selected.
            For M = 1 To curY
                If _sLabIndexes(M) = curleng Then
                    XVariableListBox.SelectedIndex = M - 1
                    Found = 1
                    Exit For
                End If
            Next M
            ' When the old reference is no longer listed, the first row is chosen instead. Any
            ' exception from that assignment is swallowed, so the method still finishes and resets
            ' _boolFieldD.
            If Found = 0 Then
                Try
                    XVariableListBox.SelectedIndex = 0
                Catch
                End Try
            End If
            _boolFieldD = False
        End If

    End Sub

    ''' <summary>
    ''' Attaches ApplySpinBoxValue once, before initialisation, and then loads Val. On later calls
    ''' only the value is refreshed. This overload takes a Double and the next one takes an Integer.
    ''' </summary>
    Private Sub BindSpinBox(ByRef ctl As SpinBoxNC, ByVal Val As Double)

        ' The handler is added before Value is assigned, so the first call of each control has its
        ' handler in place when the value is set.
        If _isInitialized = False Then AddHandler ctl.ValueChanged, AddressOf ApplySpinBoxValue
        ctl.Value = Val

    End Sub

    Private Sub BindSpinBox(ByRef ctl As SpinBoxNC, ByVal Val As Integer)

        If _isInitialized = False Then AddHandler ctl.ValueChanged, AddressOf ApplySpinBoxValue
        ctl.Value = Val

    End Sub

    ''' <summary>
    ''' Buttons carry no value, so this only attaches the shared click handler, and only before
    ''' initialisation.
    ''' </summary>
    Private Sub BindButton(ByRef ctl As Button)

        If _isInitialized = False Then AddHandler ctl.Click, AddressOf HandleOptionButtonClick

    End Sub

    ''' <summary>
    ''' Wires the three split-button events to the fill-colour routines once, then redraws the
    ''' button face from FillButs on every call, so the image follows the current fill settings even
    ''' after initialisation.
    ''' </summary>
    Private Sub BindSplitButtonFill(ByRef ctl As SplitButton, ByRef FillButs As LegendStructures.FillStructure)

        If _isInitialized = False Then

            AddHandler ctl.ButtonClicked, AddressOf ApplyFillColorFromButton
            AddHandler ctl.CustomButtonClicked, AddressOf PickFillColorForButton
            AddHandler ctl.GetWindowReady, AddressOf SelectFillColorButton

        End If

        PlotRenderer3.UpdateSplitButtonImage(1, 0, ctl, FillButs)

    End Sub

    ''' <summary>
    ''' Sets one option box and the control it governs from an integer setting. 0 means unchecked
    ''' and disabled, and any other value, such as 1 or -1, means checked and enabled. result is
    ''' passed ByRef but only read.
    ''' </summary>
    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef ctl As Control, ByRef result As Integer)

        ' The handler is attached before Checked is assigned, so a change to Checked during
        ' loading raises CheckedChanged. CheckBoxCheck exits at once while _isInitialized is
        ' False, so loading neither writes settings back nor redraws.
        If _isInitialized = False Then AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck

        If result = 0 Then
            ctl.Enabled = False
            box1.Checked = False
        Else
            ctl.Enabled = True
            box1.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Same rule as the single-control version, applied to two dependent controls that always share
    ''' the box's state.
    ''' </summary>
    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef ctl As Control, ByRef ctl1 As Control, ByRef result As Integer)

        If _isInitialized = False Then AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck

        If result = 0 Then
            ctl.Enabled = False
            ctl1.Enabled = False
            box1.Checked = False
        Else
            ctl.Enabled = True
            ctl1.Enabled = True
            box1.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Same rule again, with three dependent controls enabled or disabled together.
    ''' </summary>
    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef ctl As Control, ByRef ctl1 As Control, ByRef ctl2 As Control, ByRef result As Integer)

        If _isInitialized = False Then AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck

        If result = 0 Then
            ctl.Enabled = False
            ctl1.Enabled = False
            ctl2.Enabled = False
            box1.Checked = False
        Else
            ctl.Enabled = True
            ctl1.Enabled = True
            ctl2.Enabled = True
            box1.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' For a box with no dependent control, only the check state is set from result: 0 unchecks it
    ''' and any other value checks it.
    ''' </summary>
    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef result As Integer)

        If _isInitialized = False Then AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck

        If result = 0 Then
            box1.Checked = False
        Else
            box1.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Two boxes share one setting and one dependent control. Both boxes feed CheckBoxCheck, and
    ''' PlotRenderer3.SetCheckBoxesFromState applies result to the two boxes and the control.
    ''' </summary>
    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef box2 As CheckBox, ByRef ctl As Control, ByRef result As Integer)

        If _isInitialized = False Then
            AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck
            AddHandler box2.CheckedChanged, AddressOf CheckBoxCheck
        End If

        PlotRenderer3.SetCheckBoxesFromState(box1, box2, ctl, result)

    End Sub

    ''' <summary>
    ''' Two boxes and two dependent controls. The state helper runs once per control with the same
    ''' boxes and result, so both controls get the same treatment.
    ''' </summary>
    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef box2 As CheckBox, ByRef ctl As Control, ByRef ctl1 As Control, ByRef result As Integer)

        If _isInitialized = False Then
            AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck
            AddHandler box2.CheckedChanged, AddressOf CheckBoxCheck
        End If

        PlotRenderer3.SetCheckBoxesFromState(box1, box2, ctl, result)
        PlotRenderer3.SetCheckBoxesFromState(box1, box2, ctl1, result)

    End Sub

    ''' <summary>
    ''' Each box has its own setting and its own control: box1 with ctl and result, box2 with ctl1
    ''' and result1. ctl2 depends on both flags and is handled by
    ''' PlotRenderer3.SyncCheckBoxesWithFlags.
    ''' </summary>
    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef box2 As CheckBox, ByRef ctl As Control, ByRef ctl1 As Control,
                                   ByRef ctl2 As Control, ByRef result As Integer, ByRef result1 As Integer)

        If _isInitialized = False Then
            AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck
            AddHandler box2.CheckedChanged, AddressOf CheckBoxCheck
        End If

        PlotRenderer3.SetControlFromCheckBox(box1, ctl, result)
        PlotRenderer3.SetControlFromCheckBox(box2, ctl1, result1)
        PlotRenderer3.SyncCheckBoxesWithFlags(box1, box2, ctl2, result, result1)

    End Sub

    ''' <summary>
    ''' Each box drives its own control from its own flag, and ctl2 and ctl3 stay enabled while
    ''' either flag is nonzero. For example, result = 0 and result1 = 1 leaves both enabled, and
    ''' only 0 and 0 disables them.
    ''' </summary>
    Private Sub BindCheckBox(ByRef box1 As CheckBox, ByRef box2 As CheckBox, ByRef ctl As Control, ByRef ctl1 As Control,
                                   ByRef ctl2 As Control, ByRef ctl3 As Control, ByRef result As Integer, ByRef result1 As Integer)

        PlotRenderer3.SetControlFromCheckBox(box1, ctl, result)
        PlotRenderer3.SetControlFromCheckBox(box2, ctl1, result1)

        If result = 0 AndAlso result1 = 0 Then
            ctl2.Enabled = False
            ctl3.Enabled = False
        Else
            ctl2.Enabled = True
            ctl3.Enabled = True
        End If

        ' Unlike the other overloads, handlers are attached after the values are applied, so
        ' check-state changes made above during this call never reach CheckBoxCheck.
        If _isInitialized = False Then
            AddHandler box1.CheckedChanged, AddressOf CheckBoxCheck
            AddHandler box2.CheckedChanged, AddressOf CheckBoxCheck
        End If

    End Sub

    ''' <summary>
    ''' The combo box reports through ComboBoxValueChanged both when focus leaves it and when its
    ''' selected value changes. str1 is split into the item list by
    ''' ChartHelpers.FillComboFromDelimited, and str2 becomes the displayed text.
    ''' </summary>
    Private Sub BindComboBoxText(ByRef cb1 As ComboBoxNC, ByVal str1 As String, ByVal str2 As String)

        If _isInitialized = False Then
            AddHandler cb1.Leave, AddressOf ComboBoxValueChanged
            AddHandler cb1.SelectedValueChanged, AddressOf ComboBoxValueChanged
        End If

        ' The items are rebuilt before the text is set, so the text is applied against the current
        ' item list.
        ChartHelpers.FillComboFromDelimited(cb1, str1)
        cb1.Text = str2

    End Sub

    ''' <summary>
    ''' Fills the combo box from the delimited str1 and selects by position. val1 counts from 0 in
    ''' the order the delimited items were added. Changes go to OnOptionSelectionChanged, attached
    ''' only before initialisation.
    ''' </summary>
    Private Sub BindComboBoxIndex(ByRef cb1 As ComboBoxNC, ByVal str1 As String, ByVal val1 As Integer)

        If _isInitialized = False Then
            AddHandler cb1.SelectedIndexChanged, AddressOf OnOptionSelectionChanged
        End If

        ChartHelpers.FillComboFromDelimited(cb1, str1)
        cb1.SelectedIndex = val1

    End Sub

    ''' <summary>
    ''' Wires the line-group split button to the item selection and edit handlers once, then redraws
    ''' its preview from GroupBut on every call.
    ''' </summary>
    Private Sub BindSplitButtonLineGroups(ByRef ctl As SplitButton, ByRef GroupBut As LegendStructures.LineGroupsStructure)

        If _isInitialized = False Then
            AddHandler ctl.GetWindowReady, AddressOf ClearButtonSelection
            AddHandler ctl.ButtonClicked, AddressOf OnItemSelected
            AddHandler ctl.CustomButtonClicked, AddressOf OnItemEditRequested
        End If

        PlotRenderer3.DrawLinePreview(0, ctl, GroupBut)

    End Sub

    ''' <summary>
    ''' Wires the symbol split button once and on every call redraws the symbol from SymbolButton
    ''' into the button's current Image through PlotFormFactory.DrawSymbolImage.
    ''' </summary>
    Private Sub BindSplitButtonSymbol(ByRef ctl As SplitButton, ByRef SymbolButton As LegendStructures.SymbolStructure)

        If _isInitialized = False Then
            AddHandler ctl.ButtonClicked, AddressOf ApplySymbolImage
            AddHandler ctl.CustomButtonClicked, AddressOf UpdateExtraSymbolImage
            AddHandler ctl.GetWindowReady, AddressOf PickSymbolImage
        End If

        PlotFormFactory.DrawSymbolImage(3, SymbolButton, ctl.Image)

    End Sub
    ''' <summary>
    ''' Shared CheckedChanged handler for the option boxes the bind routines wire. Each box writes
    ''' its flag back to the setting it was loaded from (the selected legend entry for the legend
    ''' boxes), enables or disables the controls it was bound with, and the plot is redrawn once.
    ''' </summary>
    Private Sub CheckBoxCheck(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Check changes made while the form is still being loaded are ignored, so the Bind
        ' routines can set boxes without writing to _scatterPlot or starting a redraw.
        If Not _isInitialized Then Exit Sub
        ' The box is identified by its Name. Select Case takes the first matching case, so each
        ' box name must be unique among these cases. A box whose name matches no case writes
        ' nothing but still triggers the redraw at the end.
        Select Case CType(sender, System.Windows.Forms.CheckBox).Name
            Case GridLinesCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(GridLinesCheckBox, ApplySplitButton, _scatterPlot.Line45.Active)
            Case ShowLabelsCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowLabelsCheckBox, FooterPanelB, _scatterPlot.Line45FillActive)
            Case ReverseAxisCheckBox.Name
                ' A few settings have no dependent control, and for these the tick is stored
                ' directly as 1 or 0.
                _scatterPlot.CombineGroups = If(ReverseAxisCheckBox.Checked, 1, 0)
            Case CheckBox062.Name
                _scatterPlot.NoInt = If(CheckBox062.Checked, 1, 0)
            Case CheckBox11.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox11, VLabelPanel, _scatterPlot.Labs.Title1(2).Active)
            Case CheckBox22.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox22, HLabelPanel, _scatterPlot.Labs.Title2(2).Active)
            Case CheckBox24.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox24, SLabelPanel, _scatterPlot.Labs.Title1(3).Active)
            Case CheckBox23.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox23, SLabel2Panel, _scatterPlot.Labs.Title2(3).Active)
            Case CheckBoxSlot34.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot34, Title1Panel, _scatterPlot.Labs.Title1(0).Active)
            Case CheckBoxSlot35.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot35, Title2Panel, _scatterPlot.Labs.Title2(0).Active)
            Case CheckBoxSlot26.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot26, Subtitle1Panel, _scatterPlot.Labs.Title1(1).Active)
            Case CheckBoxSlot27.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot27, Subtitle2Panel, _scatterPlot.Labs.Title2(1).Active)
            Case CheckBox44.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox44, Panel30, _scatterPlot.Axis(0).Label.Active)
            Case CheckBox42.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox42, PanelSlot03, _scatterPlot.Axis(1).Label.Active)
            Case CheckBox3.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox3, Panel3, _scatterPlot.Axis(2).Label.Active)
            Case CheckBox40.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox40, Panel73, _scatterPlot.Axis(3).Label.Active)
            Case AutoScaleCheckBoxB.Name
                PlotRenderer3.ToggleControlAndFlag(AutoScaleCheckBoxB, ToolPanel, _scatterPlot.DataLabel.Active)
            Case ShowTrendCheckBox.Name
                _scatterPlot.DataLabelOverrideColor = If(ShowTrendCheckBox.Checked, 1, 0)
            Case ShowMarkersCheckBox.Name
                _scatterPlot.DataLabelOverrideSize = If(ShowMarkersCheckBox.Checked, 1, 0)
            Case CheckBox50.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox50, Panel46, _scatterPlot.Axis(0).Line.Active)
            Case CheckBox48.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox48, PanelSlot07, _scatterPlot.Axis(1).Line.Active)
            Case CheckBox98.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox98, AxisLine3Panel, _scatterPlot.Axis(2).Line.Active)
            Case CheckBox96.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox96, AxisLine4Panel, _scatterPlot.Axis(3).Line.Active)
            Case CheckBox94.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox94, Panel12, _scatterPlot.Axis(0).Ref.Active)
            Case CheckBox92.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox92, PanelSlot10, _scatterPlot.Axis(1).Ref.Active)
            Case CheckBox102.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox102, PanelSlot13, _scatterPlot.Axis(2).Ref.Active)
            Case CheckBox100.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox100, Panel2, _scatterPlot.Axis(3).Ref.Active)
            Case CheckBox86.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox86, MajorTick1Panel, _scatterPlot.Axis(0).TickMajor.Active)
            Case CheckBox84.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox84, MajorTick2Panel, _scatterPlot.Axis(1).TickMajor.Active)
            Case CheckBox90.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox90, MinorTick1Panel, _scatterPlot.Axis(0).TickMinor.Active)
            Case CheckBox88.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox88, MinorTick2Panel, _scatterPlot.Axis(1).TickMinor.Active)
            Case CheckBox106.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox106, MajorTick3Panel, _scatterPlot.Axis(2).TickMajor.Active)
            Case CheckBox104.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox104, MajorTick4Panel, _scatterPlot.Axis(3).TickMajor.Active)
            Case CheckBox22B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox22B, MinorTick3Panel, _scatterPlot.Axis(2).TickMinor.Active)
            Case CheckBox13B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox13B, MinorTick4Panel, _scatterPlot.Axis(3).TickMinor.Active)
            Case CheckBoxA.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxA, SecondaryButton, _scatterPlot.Symbols.ShowSymbols)
            Case CheckBox10B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox10B, Panel33, _scatterPlot.DataLine(0).Active)
            Case CheckBox26.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox26, Panel410, _scatterPlot.DataLine(1).Active)
            Case CheckBox12B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox12B, Panel23, _scatterPlot.DataLine(2).Active)
            Case CheckBox28.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox28, Panel1, _scatterPlot.DataLine(3).Active)
            Case CheckBox08.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox08, Panel5, _scatterPlot.DataTick(0).Active)
            Case CheckBox70.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox70, Panel82, _scatterPlot.DataTick(1).Active)
            Case CheckBox66.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox66, Panel7, _scatterPlot.DataTick(2).Active)
            Case CheckBox72.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox72, Panel62, _scatterPlot.DataTick(3).Active)
            Case CheckBox25.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox25, Panel11, _scatterPlot.DataBar(0).Active)
            Case CheckBox022.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox022, Panel122, _scatterPlot.DataBar(1).Active)
            Case CheckBox04B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox04B, Panel102, _scatterPlot.DataBar(2).Active)
            Case CheckBox06.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox06, Panel9, _scatterPlot.DataBar(3).Active)
            Case CheckBox13.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox13, Panel192, _scatterPlot.BorderBoxVert.Active)
            Case CheckBox12.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox12, Panel18, _scatterPlot.BorderBoxHort.Active)
            Case CheckBox16B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox16B, Panel17, _scatterPlot.BorderDotVert.Active)
            Case CheckBox142.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox142, Panel16, _scatterPlot.BorderDotHort.Active)
            Case CheckBox43.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox43, Panel21, _scatterPlot.BorderDTraceVert.Active)
            Case CheckBox5.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox5, Panel20, _scatterPlot.BorderDTraceHort.Active)
            Case CheckBox23B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox23B, Panel15, _scatterPlot.BorderHistoVert.Active)
            Case CheckBox33.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox33, Panel14, _scatterPlot.BorderHistoHort.Active)
            Case CheckBoxNC3.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC3, PanelNC3, _scatterPlot.PD.ShowBackgroundFrame)
            Case CheckBoxNC4.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC4, PanelNC6, _scatterPlot.PD.ShowBackgroundFill)
            Case CheckBoxNC5.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC5, PanelNC5, _scatterPlot.PD.ShowInteriorFill)
            Case OptionCheckBox1.Name
                PlotRenderer3.ToggleControlAndFlag(OptionCheckBox1, ContentPanel5, _scatterPlot.Sun.Active)
            Case ShowTrendLineCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowTrendLineCheckBox, ChartPanel, _scatterPlot.Legend.Label.Active)
            Case ShowLegendCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowLegendCheckBox, LegendPanel, _scatterPlot.Legend.Label2.Active)
            Case CheckBox10.Name
                ' The legend on/off flag is stored as 1 or 0 without changing any panel.
                _scatterPlot.Legend.Active = If(CheckBox10.Checked, 1, 0)
            Case GridCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(GridCheckBox, OptionsPanel2, _scatterPlot.Legend.ShowFrame)
            Case LegendCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(LegendCheckBox, LegendPanel2, _scatterPlot.Legend.ShowFill)
            Case CheckBox4.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox4, PanelA, _scatterPlot.Legend.ShowGroups)
                ' Besides its own panel, the show-groups box also enables ToolbarPanel and
                ' FourthPanel straight from its check state.
                ToolbarPanel.Enabled = CheckBox4.Checked
                FourthPanel.Enabled = CheckBox4.Checked
            Case ShowGridCheckBox.Name
                ' Legend cases act on the entry selected in the matching list. The 0-based
                ' SelectedIndex plus 1 gives the 1-based map slot: GroupOrder for
                ' GroupVariableListBox, _groupIndexes for VariableListBox, _vLabIndexes for
                ' YVariableListBox and _sLabIndexes for XVariableListBox. The Populate routines
                ' must therefore have built the maps for the lists as they are now shown.
                _scatterPlot.Legend.GLab(_scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)).NewColumn = If(ShowGridCheckBox.Checked, 1, 0)
            Case LogScaleCheckBox.Name
                _scatterPlot.Legend.TLab(_groupIndexes(VariableListBox.SelectedIndex + 1)).NewColumn = If(LogScaleCheckBox.Checked, 1, 0)
            Case CheckBox2.Name
                _scatterPlot.Legend.VLab(_vLabIndexes(YVariableListBox.SelectedIndex + 1)).NewColumn = If(CheckBox2.Checked, 1, 0)
            Case CheckBox34.Name
                _scatterPlot.Legend.SLab(_sLabIndexes(XVariableListBox.SelectedIndex + 1)).NewColumn = If(CheckBox34.Checked, 1, 0)
            Case ShowPointLabelsCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowPointLabelsCheckBox, OptionsPanel, _scatterPlot.Legend.GLab(_scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)).ShowVertSpace)
            Case ConfidenceCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ConfidenceCheckBox, GroupPanel, _scatterPlot.Legend.TLab(_groupIndexes(VariableListBox.SelectedIndex + 1)).ShowVertSpace)
            Case ShowRegressionCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowRegressionCheckBox, ResultPanel, _scatterPlot.Legend.VLab(_vLabIndexes(YVariableListBox.SelectedIndex + 1)).ShowVertSpace)
            Case AutoScaleCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(AutoScaleCheckBox, AxisPanel, _scatterPlot.Legend.SLab(_sLabIndexes(XVariableListBox.SelectedIndex + 1)).ShowVertSpace)
            Case ShowAxesCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowAxesCheckBox, FooterPanel, _scatterPlot.Legend.GLab(_scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)).CustomTitle)
            Case ShowMeanCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowMeanCheckBox, BottomPanel, _scatterPlot.Legend.TLab(_groupIndexes(VariableListBox.SelectedIndex + 1)).CustomTitle)
            Case ShowCorrelationCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowCorrelationCheckBox, HeaderPanel, _scatterPlot.Legend.VLab(_vLabIndexes(YVariableListBox.SelectedIndex + 1)).CustomTitle)
            Case CheckBox1.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox1, SidePanel, _scatterPlot.Legend.SLab(_sLabIndexes(XVariableListBox.SelectedIndex + 1)).CustomTitle)
            Case CheckBoxNC1.Name
                _scatterPlot.Ex.XIntsOnly = If(CheckBoxNC1.Checked, 1, 0)
            Case CheckBoxNC2.Name
                _scatterPlot.Ex.YIntsOnly = If(CheckBoxNC2.Checked, 1, 0)
            Case CheckBox24B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox24B, Panel44, _scatterPlot.Legend.GLab(_scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)).CustomFont)
            Case CheckA.Name
                PlotRenderer3.ToggleControlAndFlag(CheckA, Panel45, _scatterPlot.Legend.GLab(_scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)).CustomLabel)
            Case CheckBox32.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox32, Panel432, _scatterPlot.Legend.GLab(_scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)).CustomLayout)
            Case CheckBox14B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox14B, Panel43, _scatterPlot.Legend.GLab(_scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)).CustomSize)
            Case CheckBoxNC96.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC96, Panel72, _scatterPlot.Legend.TLab(_groupIndexes(VariableListBox.SelectedIndex + 1)).ShowByGroups)
            Case CheckBox143.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox143, Panel49, _scatterPlot.Legend.TLab(_groupIndexes(VariableListBox.SelectedIndex + 1)).CustomFont)
            Case CheckBox132.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox132, Panel48, _scatterPlot.Legend.TLab(_groupIndexes(VariableListBox.SelectedIndex + 1)).CustomLayout)
            Case CheckBox322.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox322, Panel47, _scatterPlot.Legend.TLab(_groupIndexes(VariableListBox.SelectedIndex + 1)).CustomWidth)
            Case CheckBox31.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox31, Panel462, _scatterPlot.Legend.TLab(_groupIndexes(VariableListBox.SelectedIndex + 1)).CustomLength)
            Case CheckBoxNC46.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC46, PanelNC34, _scatterPlot.Legend.VLab(_vLabIndexes(YVariableListBox.SelectedIndex + 1)).CustomFont)
            Case CheckBoxNC44.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC44, PanelNC30, _scatterPlot.Legend.VLab(_vLabIndexes(YVariableListBox.SelectedIndex + 1)).CustomLayout)
            Case CheckBoxNC42.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC42, PanelNC26, _scatterPlot.Legend.VLab(_vLabIndexes(YVariableListBox.SelectedIndex + 1)).CustomWidth)
            Case CheckBoxNC40.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC40, PanelNC22, _scatterPlot.Legend.VLab(_vLabIndexes(YVariableListBox.SelectedIndex + 1)).CustomLength)
            Case CheckBoxNC84.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC84, PanelNC76, _scatterPlot.Legend.SLab(_sLabIndexes(XVariableListBox.SelectedIndex + 1)).CustomFont)
            Case CheckBoxNC82.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC82, PanelNC72, _scatterPlot.Legend.SLab(_sLabIndexes(XVariableListBox.SelectedIndex + 1)).CustomLayout)
            Case CheckBox52.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox52, Panel6, _scatterPlot.Legend.SLab(_sLabIndexes(XVariableListBox.SelectedIndex + 1)).CustomSize)
            Case CheckBox042.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox042, Button05B, _scatterPlot.RobRegM.Active)
            Case CheckBox05B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox05B, Button04B, _scatterPlot.RobRegQ.Active)
            Case ThirdCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ThirdCheckBox, NinthNavButton, _scatterPlot.LinRegXY.Active)
            Case SecondCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(SecondCheckBox, EighthNavButton, _scatterPlot.OrthReg.Active)
            Case OptionCheckBox2.Name
                PlotRenderer3.ToggleControlAndFlag(OptionCheckBox2, Button1, _scatterPlot.RegLine.Active)
            Case CheckBox07.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox07, Panel06, _scatterPlot.RegFill.Active)
            Case CheckBox05.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox05, Button112, _scatterPlot.ResidLine.Active)
            Case CheckBox04.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox04, Button10, _scatterPlot.CLInd.Active)
                ' A plain line and its fill band share one width or level control, which stays
                ' enabled while either is on. For example, CLInd off with CLIndFill on keeps
                ' SpinBox01 enabled. The shared control is recomputed from both flags after the
                ' flag written here is updated.
                SpinBox01.Enabled = (_scatterPlot.CLInd.Active <> 0 Or _scatterPlot.CLIndFill.Active <> 0)
            Case CheckBox03B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox03B, Button02, _scatterPlot.CLIndFill.Active)
                SpinBox01.Enabled = (_scatterPlot.CLInd.Active <> 0 Or _scatterPlot.CLIndFill.Active <> 0)
            Case FirstCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(FirstCheckBox, SeventhNavButton, _scatterPlot.ConBand.Active)
                SpinBox04.Enabled = (_scatterPlot.ConBand.Active <> 0 Or _scatterPlot.ConBandFill.Active <> 0)
            Case CheckBox01B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox01B, TwelfthNavButton, _scatterPlot.ConBandFill.Active)
                SpinBox04.Enabled = (_scatterPlot.ConBand.Active <> 0 Or _scatterPlot.ConBandFill.Active <> 0)
            Case CheckBox03.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox03, Button9, _scatterPlot.CLMean.Active)
                SpinBox03.Enabled = (_scatterPlot.CLMean.Active <> 0 Or _scatterPlot.CLMeanFill.Active <> 0)
            Case CheckBox02B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox02B, Button03B, _scatterPlot.CLMeanFill.Active)
                SpinBox03.Enabled = (_scatterPlot.CLMean.Active <> 0 Or _scatterPlot.CLMeanFill.Active <> 0)
            Case FourthCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(FourthCheckBox, TenthNavButton, _scatterPlot.ProbEllipse.Active)
                SpinBox05.Enabled = (_scatterPlot.ProbEllipse.Active <> 0 Or _scatterPlot.ProbEllipseFill.Active <> 0)
            Case FifthCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(FifthCheckBox, EleventhNavButton, _scatterPlot.ProbEllipseFill.Active)
                SpinBox05.Enabled = (_scatterPlot.ProbEllipse.Active <> 0 Or _scatterPlot.ProbEllipseFill.Active <> 0)
            Case CheckBox02.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox02, Button82, _scatterPlot.Poly.Active)
                ' The smoother and connecting-line pairs below follow the same rule: the shared
                ' panel is enabled while either the line or its fill is active, and is recomputed
                ' after each change.
                Panel032.Enabled = (_scatterPlot.Poly.Active <> 0 Or _scatterPlot.PolyFill.Active <> 0)
            Case CheckBox11B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox11B, Panel10, _scatterPlot.PolyFill.Active)
                Panel032.Enabled = (_scatterPlot.Poly.Active <> 0 Or _scatterPlot.PolyFill.Active <> 0)
            Case CheckBox01.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox01, Button7, _scatterPlot.Loess.Active)
                Panel02.Enabled = (_scatterPlot.Loess.Active <> 0 Or _scatterPlot.LoessFill.Active <> 0)
            Case CheckBox103.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox103, Panel092, _scatterPlot.LoessFill.Active)
                Panel02.Enabled = (_scatterPlot.Loess.Active <> 0 Or _scatterPlot.LoessFill.Active <> 0)
            Case OptionCheckBox5.Name
                PlotRenderer3.ToggleControlAndFlag(OptionCheckBox5, Button6, _scatterPlot.MedSmooth.Active)
                Panel052.Enabled = (_scatterPlot.MedSmooth.Active <> 0 Or _scatterPlot.MedSmoothFill.Active <> 0)
            Case CheckBox082.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox082, Panel072, _scatterPlot.MedSmoothFill.Active)
                Panel052.Enabled = (_scatterPlot.MedSmooth.Active <> 0 Or _scatterPlot.MedSmoothFill.Active <> 0)
            Case OptionCheckBox4.Name
                PlotRenderer3.ToggleControlAndFlag(OptionCheckBox4, Button53, _scatterPlot.Spline.Active)
                Panel04.Enabled = (_scatterPlot.Spline.Active <> 0 Or _scatterPlot.SplineFill.Active <> 0)
            Case CheckBox09.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox09, Panel08, _scatterPlot.SplineFill.Active)
                Panel04.Enabled = (_scatterPlot.Spline.Active <> 0 Or _scatterPlot.SplineFill.Active <> 0)
            Case OptionCheckBox3.Name
                PlotRenderer3.ToggleControlAndFlag(OptionCheckBox3, Button42, _scatterPlot.ConnLine.Active)
                OptionsPanelB.Enabled = (_scatterPlot.ConnLine.Active <> 0 Or _scatterPlot.ConnFill.Active <> 0)
            Case CheckBox122.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox122, Panel113, _scatterPlot.ConnFill.Active)
                OptionsPanelB.Enabled = (_scatterPlot.ConnLine.Active <> 0 Or _scatterPlot.ConnFill.Active <> 0)
            Case CheckBox20B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox20B, Panel24, _scatterPlot.MeanLineVert.Active)
            Case CheckBox18B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox18B, Panel22, _scatterPlot.MeanLineHort.Active)
            Case CheckBox18.Name
                ' Grid and grid-line boxes only toggle their own panel and flag. The buttons that
                ' UpdateAxisControls enables are not recomputed here.
                PlotRenderer3.ToggleControlAndFlag(CheckBox18, GridMajor1Panel, _scatterPlot.Axis(0).GridMajor.Active)
            Case CheckBox20.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox20, GridMinor1Panel, _scatterPlot.Axis(0).GridMinor.Active)
            Case CheckBox19.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox19, GridLine1bPanel, _scatterPlot.GridLine1(1).Active)
            Case CheckBox17.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox17, GridLine2bPanel, _scatterPlot.GridLine2(1).Active)
            Case CheckBox14.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox14, GridMajor4Panel, _scatterPlot.Axis(3).GridMajor.Active)
            Case CheckBox15.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox15, GridMinor4Panel, _scatterPlot.Axis(3).GridMinor.Active)
            Case CheckBox16.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox16, GridLine1aPanel, _scatterPlot.GridLine1(0).Active)
            Case CheckBox21.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox21, GridLine2aPanel, _scatterPlot.GridLine2(0).Active)
        End Select
        ' Every case, including a name that matched none, ends with one redraw request, so each
        ' user click on a bound box starts exactly one redraw.
        StartBackgroundRedraw()
    End Sub
End Class
End Namespace
