' Drives a dialog that edits 101 value groups through one spin box per group, a single/multi radio
' pair and a drop-down of bulk actions. Mode decides whether the values are brush transparency (0
' to 200) or Z values (1 to 500). FormLoad clamps each stored value into its spin box range and
' sets _flag1 last. The radio, spin box and splitter-move handlers ignore events while _flag1 is
' False, and DropDownButtonClicked clears it while it writes spin boxes in bulk. Each change is
' stored in _valueGroups1 and then pushed out through RefreshState, and GhostReset restores from
' _valueGroups2.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ValuesFrm
    Inherits System.Windows.Forms.Form

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BackColor = GlobalSettings.DefaultBorder.BackColor
        Text = _text1

        ' _flag2 records whether _text2 has any text, and DropDownButtonClicked uses it to
        ' renumber the drop-down entries.
        If _text2.Length = 0 Then
            _flag2 = False
        Else
            _flag2 = True
        End If

        ' The timer is re-enabled with a 10 ms interval on every load.
        RefreshTimer.Interval = 10
        RefreshTimer.Enabled = True

        ' Only group 0's ValueType is read here; RadioCheckedChanged keeps all 101 groups on the
        ' same type, so group 0 stands for all of them.
        If _valueGroups1.Group(0).ValueType = Enums._ValueType.SingleValue Then
            InnerPanel4.Visible = False
            InnerPanel3.Visible = True
            Radio_SingleColor.Checked = True
        Else
            InnerPanel3.Visible = False
            InnerPanel4.Visible = True
            Radio_MultiColors.Checked = True
        End If

        ' _flag1 is still False only on the first load, so handlers are attached once and the
        ' splitter starts from the computed distance only then; later loads keep the earlier
        ' splitter state.
        If Not _flag1
        AddHandler Radio_SingleColor.CheckedChanged, AddressOf RadioCheckedChanged
        AddHandler Radio_MultiColors.CheckedChanged, AddressOf RadioCheckedChanged

        StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
        AddHandler ExpandButton.ButtonClicked, AddressOf DropDownButtonClicked

        'initial splitter distance
        _index4 = ImageFactory.GetSplitDistance(MainSplitContainer.SplitterDistance)

        ' _index4 is the cap that SplitterMoved enforces, and _index3 is the current distance that
        ' the Resize handler reapplies.
        _index3 = _index4
        MainSplitContainer.SplitterDistance = _index4
        MainSplitContainer.IsSplitterFixed = False
        End If

        ' ConfigureDropDownButton returns at once when _flag1 is True, so calling it here before
        ' _flag1 is set is what makes it run.
        ConfigureDropDownButton()
        InitializeSpinBoxes()
        ApplyExtraTags()

        Dim Index As Integer

        For Index = 0 To 100
            ' Index 0 to 100 covers 101 groups, and each needs a matching entry in SpinBoxes.
            _valueGroups1.Grp = Index
            Dim SBox As RenlevoControls.SpinBoxNC
            Dim VGValue As Integer

            SBox = SpinBoxes(Index)
            VGValue = _valueGroups1.Group(Index).Value

            Select Case Mode
                Case Enums._ValueGroupType.BrushTransparencyStruct
                    SBox.Minimum = 0
                    SBox.Maximum = 200
                    SBox.Increment = 5
                Case Enums._ValueGroupType.ZValueStruct
                    SBox.Minimum = 1
                    SBox.Maximum = 500
                    SBox.Increment = 1
                Case Else
            End Select

            ' Out-of-range stored values are written back clamped. For example, a Z value of 0
            ' becomes 1 in both the spin box and the group, and 650 becomes 500.
            If VGValue < SBox.Minimum Then
                VGValue = SBox.Minimum
                _valueGroups1.Group(Index).Value = SBox.Minimum
            End If

            If VGValue > SBox.Maximum Then
                VGValue = SBox.Maximum
                _valueGroups1.Group(Index).Value = SBox.Maximum
            End If
            SBox.Value = VGValue

            SBox = Nothing
            ' _isLoading is True after the first load, so ValueChanged handlers are added only
            ' once. Without this guard, each reload would attach another copy of the handler.
            If Not _isLoading
                AddHandler SpinBoxes(Index).ValueChanged, AddressOf SpinBoxValueChanged
            End If

        Next

        _isLoading = True

        _flag1 = True
    End Sub

    Private Sub RadioCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _flag1
            Exit Sub
        End If
        Dim Radio As System.Windows.Forms.RadioButton

        Radio = sender

        ' Switching radios raises CheckedChanged on both buttons, so only the newly checked one
        ' acts.
        If Not Radio.Checked Then
            Exit Sub
        End If

        Dim Name As String
        Dim Index As Integer
        Name = Radio.Name
        Select Case Name
            Case Radio_SingleColor.Name
                InnerPanel4.Visible = False
                InnerPanel3.Visible = True

                For Index = 0 to 100
                    _valueGroups1.Group(Index).ValueType = Enums._ValueType.SingleValue
                Next

            Case Radio_MultiColors.Name
                InnerPanel3.Visible = False
                InnerPanel4.Visible = True
                Dim Count As Integer
                For Count = 0 to 100
                    _valueGroups1.Group(Count).ValueType = Enums._ValueType.MultiValue
                Next

            Case Else
        End Select

        RefreshState()
    End Sub

    Private Sub SpinBoxValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _flag1
            Exit Sub
        End If

        Dim SBox As RenlevoControls.SpinBoxNC
        SBox = sender
        ' The group index comes from the control name once the string-table text is removed from
        ' it. A name whose remainder is not numeric is ignored.
        Dim str As String = ListSamples.ReplaceAll(SBox.Name, StringTable.ReadString(514224), "")

        Dim Index As Integer

        If (Not IsNumeric(str)) Then
            Exit Sub
        End If
        Index = CInt(str)

        _valueGroups1.Group(Index).Value = CInt(SpinBoxes(Index).Value)

       RefreshState()
    End Sub

    'The is the main change method for the Dropdown changed event
    Private Sub DropDownButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' With _flag2 False the drop-down has no second entry, so SelectedIndex 1 gives LevelIndex
        ' 3. Entries past the first are shifted up by one this way so that the Case numbers stay
        ' the same.
        Dim LevelIndex As Integer
        LevelIndex = ExpandButton.SelectedIndex + 1
        ' Clearing _flag1 keeps the spin box writes below from each firing SpinBoxValueChanged and
        ' RefreshState; a single RefreshState runs at the end instead.
        _flag1 = False

        If Not _flag2
            If LevelIndex > 1 Then LevelIndex = LevelIndex + 1
        End If

        Select Case LevelIndex
            Case 1
                _valueGroups1.Grp = 0
                Dim Result As Boolean = True
                Dim FirstEntryValue As Integer
                Dim OriginalValue As Integer
                FirstEntryValue = _valueGroups1.Group(0).Value
                OriginalValue = _valueGroups1.Group(0).Value

                Dim Index As Integer
                Dim Min As Integer
                Dim Max As Integer
                Dim Loc As Integer
                Dim WindowTitle As String
                Dim LabelString As String
                Dim Extra1 As Integer
                Dim Extra2 As Integer
                Dim Extra3 As Integer
                Dim ExtraValue As Double
                Select Case Mode
                    Case Enums._ValueGroupType.BrushTransparencyStruct
                        WindowTitle = StringTable.ReadString(514243)
                        LabelString = StringTable.ReadString(514288)
                        Min = 0
                        Max = 200
                        Loc = 0
                        Index = 609
                    Case Enums._ValueGroupType.ZValueStruct
                        WindowTitle = StringTable.ReadString(514303)
                        LabelString = StringTable.ReadString(65744)
                        Min = 1
                        Max = 500
                        Loc = 100
                        Index = 610
                    Case Else
                End Select

                ' The mode's range, Loc and Index are passed with group 0's value. Result reports
                ' the outcome of the edit.
                PlotRenderer3.EditSpinValue(0, WindowTitle, LabelString, Min, Max, Loc, Index, FirstEntryValue, _
                            Extra1, Extra2, Extra3, ExtraValue, _
                            _index1, Result)

                ' On a False Result, group 0 gets OriginalValue back, and groups 1 to 100 and
                ' their spin boxes all take FirstEntryValue.
                If False = Result Then
                    _valueGroups1.Group(0).Value = OriginalValue
                    For Count = 1 To 100
                        _valueGroups1.Group(Count).Value = FirstEntryValue
                        SpinBoxes(Count).Value = _valueGroups1.Group(Count).Value
                    Next
                End If
            ' Sets groups 1 to 100 to a fixed value: 0 for transparency or 100 for Z. Group 0 is
            ' left as it is.
            Case 3
                Select Case Mode
                    Case Enums._ValueGroupType.BrushTransparencyStruct
                        For Count = 1 To 100
                            _valueGroups1.Group(Count).Value = 0
                            SpinBoxes(Count).Value = _valueGroups1.Group(Count).Value
                        Next
                    Case Enums._ValueGroupType.ZValueStruct
                        For Count = 1 To 100
                            _valueGroups1.Group(Count).Value = 100
                            SpinBoxes(Count).Value = _valueGroups1.Group(Count).Value
                        Next
                    Case Else
                End Select
            Case Else
        End Select

        _flag1 = True

        RefreshState()
    End Sub

    'the secondary setup for dropdown
    Private Sub ConfigureDropDownButton()
        If _flag1 Then
            Exit Sub
        End If

        With ExpandButton
            ' The settings give two buttons in one column, each 265 wide; the label and button
            ' text depend on Mode.
            .DDWT.ButtonHeightInc = 7
            .DDWT.ButtonWidthInc = 7
            .DDWT.ColumnCount = 1
            .DDWT.ButtonHeight = 0
            .DDWT.ButtonWidth = 265
            .DDWT.CustomButtonShow = False
            .DDWT.ButtonCount = 2
            .DDWT.LabelLayoutString = StringTable.ReadString(28406)
            'load the definitions for each dropdown type
            Select Case Mode
                Case Enums._ValueGroupType.BrushTransparencyStruct
                    .DDWT.LabelTextString = StringTable.ReadString(514344)
                    .DDWT.ButtonTextString = StringTable.ReadString(514387)
                Case Enums._ValueGroupType.ZValueStruct
                    .DDWT.LabelTextString = StringTable.ReadString(514434)
                    .DDWT.ButtonTextString = StringTable.ReadString(514473)
                Case Else
            End Select
        End With
    End Sub

    Private Sub CancelButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' _isActive records which button closed the form: False when Btn_OK closes it, and True
        ' when Btn_Cancel does below.
        _isActive = False
        Me.Close()
    End Sub

    Private Sub OkButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        _isActive = True
        Me.Close()
    End Sub

    Private Sub RefreshState()
        ' Every edit ends here, so the current _flag1 state, the form type from _value1 and the
        ' whole group set are passed on together. _index2 is then reset to 0.
        PlotFormFactory.OpenPieChartWithValueGroups(_flag1, CType(_value1, Enums._FormType), _valueGroups1)

        _index2 = 0
    End Sub

    Private Sub SplitterPanelResized(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' A resize reapplies the last distance stored by SplitterMoved or FormLoad, not the
        ' container's own current distance.
        Dim Distance As Integer = _index3
        Dim Container As SplitContainer = MainSplitContainer
        ChartHelpers.SetSplitPanelCollapse(Distance, Container)

        MainSplitContainer = Container
    End Sub
    'reset the original values
    Public Sub GhostReset()
        ' Replaces the working groups with a clone of _valueGroups2, so later edits do not change
        ' the copy kept for resetting.
        _valueGroups1 = _valueGroups2.Clone()
        RefreshState()
    End Sub

    'Set the split when the splitter moved.
    Private Sub SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitContainer.SplitterMoved
        If Not _flag1 Then
            Exit Sub
        End If

        ' The splitter may move left but not beyond the distance set at first load. For example,
        ' with _index4 at 300, dragging to 350 snaps back to 300, and _index3 becomes 300.
        If MainSplitContainer.SplitterDistance > _index4 Then
            MainSplitContainer.SplitterDistance = _index4
        End If

        _index3 = MainSplitContainer.SplitterDistance
        Dim Container As SplitContainer = MainSplitContainer
        ChartHelpers.SetSplitPanelCollapse(_index3, Container)
        MainSplitContainer = Container
    End Sub
End Class
End Namespace
