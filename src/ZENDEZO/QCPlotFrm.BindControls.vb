Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Form Propeties"

    'These are used to set the maximum number of sub-menus for the Grid, ticks, and reference menus
    '   that doesn't have a entry in the object lists.
#End Region

#Region "Utility Routines"


    Private Sub RefreshAxisControls()
        'This sub, enables/disable the options to add ticks, grid lines and reference lines depending
        'upon whether or not the Axis has such features active.
        '
        _hasMajorXTicks = 0       'Set variables to their default and assume no more Tick, Grid or
        _hasMinorXTicks = 0       ' Reference lines can be added and that the features are removed
        _columnWidth = 0          ' from the option list.
        _hasMinorYTicks = 0

        ' Each flag becomes 1 if any listed feature on either axis of the pair is active. Axes 2
        ' and 3 feed the X flags, and axes 0 and 1 feed the Y flags.
        If Plot.Axis(2).TickMinor.Active Then _hasMinorXTicks = 1
        If Plot.Axis(3).TickMinor.Active Then _hasMinorXTicks = 1
        If Plot.Axis(2).GridMinor.Active Then _hasMinorXTicks = 1
        If Plot.Axis(3).GridMinor.Active Then _hasMinorXTicks = 1

        If Plot.Axis(0).TickMinor.Active Then _hasMinorYTicks = 1
        If Plot.Axis(1).TickMinor.Active Then _hasMinorYTicks = 1
        If Plot.Axis(0).GridMinor.Active Then _hasMinorYTicks = 1
        If Plot.Axis(1).GridMinor.Active Then _hasMinorYTicks = 1

        If Plot.Axis(2).TickMajor.Active Then _hasMajorXTicks = 1
        If Plot.Axis(2).GridMajor.Active Then _hasMajorXTicks = 1
        If Plot.Axis(2).Ref.Active Then _hasMajorXTicks = 1
        If Plot.Axis(3).TickMajor.Active Then _hasMajorXTicks = 1
        If Plot.Axis(3).GridMajor.Active Then _hasMajorXTicks = 1
        If Plot.Axis(3).Ref.Active Then _hasMajorXTicks = 1

        If Plot.Axis(0).TickMajor.Active Then _columnWidth = 1
        If Plot.Axis(0).GridMajor.Active Then _columnWidth = 1
        If Plot.Axis(0).Ref.Active Then _columnWidth = 1
        If Plot.Axis(1).TickMajor.Active Then _columnWidth = 1
        If Plot.Axis(1).GridMajor.Active Then _columnWidth = 1
        If Plot.Axis(1).Ref.Active = 1 Then _columnWidth = 1

        ' A Scale of 2 on Axis(1) clears both Y flags even when ticks, grids or references are
        ' active. Scale 1 and any other value leave the flags as set above. Only Axis(1) is tested
        ' for the Y side.
        Select Case Plot.Axis(1).Scale
            Case 1      'Linear
            Case 2      'Log-Base-10
                _columnWidth = 0
                _hasMinorYTicks = 0
        End Select

        ' Likewise a Scale of 2 on Axis(2) clears both X flags; the scale of Axis(3) is not
        ' tested.
        Select Case Plot.Axis(2).Scale
            Case 1      'Linear
            Case 2      'Log-Base-10
                _hasMajorXTicks = 0
                _hasMinorXTicks = 0
        End Select

        ' Update
        If _hasMajorXTicks = 0 Then         'Disable the addition of an additional X-Ref, Grid Line or Tick
            Button92.Enabled = False
        Else
            Button92.Enabled = True
        End If

        If _columnWidth = 0 Then         'Disable the addition of an additional Y-Ref, Grid Line or Tick
            Button103.Enabled = False
        Else
            Button103.Enabled = True
        End If

        If _hasMinorXTicks = 0 Then         'Disable the addition of an additional X-Ref, Grid Line or Tick
            Button12.Enabled = False
        Else
            Button12.Enabled = True
        End If

        If _hasMinorYTicks = 0 Then         'Disable the addition of an additional Y-Ref, Grid Line or Tick
            Button25.Enabled = False
        Else
            Button25.Enabled = True
        End If

    End Sub

    Private Sub FillLinesList(ByVal SelCurve As Integer)
        'This sub, fill the curve list box with a range of line values that are either displayed/ or not
        '   based upon whether each line is active.
        Dim i As Integer
        Dim Chk As Boolean

        ' List item i-1 stands for line i, and every line is listed whether active or not.
        GetCheckedListThree().Items.Clear()                                    'Remove the previous curve numbers
        For i = 1 To Plot.NumLines Step 1
            If Plot.Line(i).Active = False Then
                Chk = False
            Else
                Chk = True
            End If
            GetCheckedListThree().Items.Add("Line: " & i.ToString, Chk)
        Next

        ' _isSaving is True while the selection changes, so any handler raised by this assignment
        ' sees it set. SelCurve is a 0-based list position, meaning line SelCurve+1, and must be
        ' -1 to NumLines-1.
        _isSaving = True
        GetCheckedListThree().SelectedIndex = SelCurve                          'Set the Default value to the first index value.
        _isSaving = False
    End Sub

    Private Sub FillLegendList(ByVal SelCurve As Integer)
        'This sub, fill the legend list box with the active lines followed by the reference value
        '   line labels.
        Dim i As Integer
        Dim j As Integer
        Dim Jb As Boolean

        GetCheckedListOne().Items.Clear()                                 'Remove the previous curve numbers
        ReDim Preserve _vLabIndexes(Plot.Legend.NumVLab)

        Dim RLCt As Integer = 0

        For i = 1 To Plot.NumLines Step 1
            If Plot.Line(i).Active = 1 Then
                RLCt = RLCt + 1
                _vLabIndexes(RLCt) = i
                If Plot.Legend.ValueLabels2(i).Show = 0 Then
                    Jb = False
                Else
                    Jb = True
                End If
                GetCheckedListOne().Items.Add("Line: " & i.ToString, Jb)
            End If
        Next

        ' Entries past NumLines are reference value labels. They are listed whether or not they
        ' are shown.
        For j = Plot.NumLines + 1 To Plot.Legend.NumVLab Step 1
            RLCt = RLCt + 1
            _vLabIndexes(RLCt) = j
            If Plot.Legend.ValueLabels2(j).Show = 0 Then
                Jb = False
            Else
                Jb = True
            End If
            GetCheckedListOne().Items.Add(Plot.Legend.ValueLabels2(j).RefLineLabel, Jb)
        Next

        ' The selection always goes to the first entry; with no entries it is left unset.
        If RLCt > 0 Then
            GetCheckedListOne().SelectedIndex = 0                          'Set the Default value to the first index value.
        End If

    End Sub

    Private Sub FillCommentsList(ByVal SelIndex As Integer)
        'This sub, fill the comments list box with the comment texts.
        Dim i As Integer
        Dim Chk As Boolean

        GetCheckedListFive().Items.Clear()
        For i = 1 To Plot.Labs.NumComments Step 1
            Chk = Plot.Labs.Comments(i).Active <> 0
            GetCheckedListFive().Items.Add(Plot.Labs.Comments(i).Text, Chk)
        Next

        ' The resulting SelIndex must be -1 or a valid position in the comment list, else the
        ' ListBox throws ArgumentOutOfRangeException.
        SelIndex = Reporting.SpecialFunctions.CountCombinations(SelIndex, Plot.Labs.NumComments - 1)
        GetCheckedListFive().SelectedIndex = SelIndex
    End Sub

    Private Sub FillGroupsList(ByVal SelIndex As Integer)
        'This sub, fill the groups list box in the order of the legend groups.
        GetCheckedListTwo().Items.Clear()
        Dim GroupName As String = Nothing
        Dim GroupCt As Integer

        ' When ActiveLines holds no 0, the last group in GroupOrder is left out of the list.
        If Plot.ActiveLines.Contains(0) Then
            GroupCt = Plot.Legend.NumGLab
        Else
            GroupCt = Plot.Legend.NumGLab - 1
        End If

        Dim Chk As Boolean
        Dim j As Integer
        For j = 1 To GroupCt Step 1
            ' A GroupOrder value outside 1 to 3 leaves GroupName as set for the previous entry, or
            ' Nothing for the first.
            Select Case Plot.Legend.GroupOrder(j)
                Case 1
                    GroupName = Reporting.ResourceStrings.GetString(328493)
                Case 2
                    GroupName = Reporting.ResourceStrings.GetString(328514)
                Case 3
                    GroupName = Reporting.ResourceStrings.GetString(101561)
            End Select
            Chk = True
            If Plot.Legend.GroupLabels(Plot.Legend.GroupOrder(j)).Show = 0 Then
                Chk = False
            End If
            GetCheckedListTwo().Items.Add(GroupName, Chk)
        Next

        ' SelIndex must be -1 or a valid position in the rebuilt list, else the ListBox throws
        ' ArgumentOutOfRangeException.
        GetCheckedListTwo().SelectedIndex = SelIndex
    End Sub

    Private Sub FillSymbolsList(ByVal SelIndex As Integer)
        'This sub, fill the symbols list box with the extra symbol groups.
        GetCheckedListFour().Items.Clear()
        Dim NewIndex As Integer
        Dim Chk As Boolean
        Dim i As Integer

        For i = 1 To Plot.ExtraSymbols.NumGroups Step 1
            Chk = Plot.ExtraSymbols.Ref(i).Active <> 0
            GetCheckedListFour().Items.Add(Reporting.ResourceStrings.GetString(62054) & i.ToString, Chk)
        Next

        ' NewIndex must be -1 or a valid position in the symbol list, else the ListBox throws
        ' ArgumentOutOfRangeException.
        NewIndex = Reporting.SpecialFunctions.Add(SelIndex - 1, 0)
        GetCheckedListFour().SelectedIndex = NewIndex
    End Sub

    Private Sub FillRefValsList(ByVal Target As System.Windows.Forms.CheckedListBox, ByVal RefVals As Reporting.LegendStructures.RefValsStructure)
        'This sub, fill the given list box with the reference values.
        Target.Items.Clear()
        Dim Chk As Boolean
        Dim i As Integer

        ' List item i-1 stands for reference value i, and a nonzero Active counts as checked.
        For i = 1 To RefVals.NumRefVals Step 1
            Chk = RefVals.RefVals(i).RefValTxt.Active <> 0
            Target.Items.Add(Reporting.ResourceStrings.GetString(62041) & i.ToString, Chk)
        Next

        ' Selecting index 0 needs at least one reference value; with an empty list the ListBox
        ' throws ArgumentOutOfRangeException.
        Target.SelectedIndex = 0
    End Sub

    Private Sub FillRefsList(ByVal SelRef As Integer)
        'This sub, fill the symbol reference list box with the active extra symbol references.
        Dim Chk As Boolean
        Dim RefCt As Integer = 0

        GetCheckedListBox2().Items.Clear()
        ' Slot n holds the Ref index of list item n-1, so SelRef is matched as a Ref index, not as
        ' a list position.
        ReDim Preserve _sLabIndexes(Plot.ExtraSymbols.NumRefs)

        Dim i As Integer
        Dim Found As Integer
        Dim k As Integer

        For i = 1 To Plot.ExtraSymbols.NumRefs Step 1
            If Plot.ExtraSymbols.Ref(i).Active <> 0 Then
                RefCt = RefCt + 1
                _sLabIndexes(RefCt) = i
                If Plot.Legend.SymbolLabels(i).Show = 0 Then
                    Chk = False
                Else
                    Chk = True
                End If
                GetCheckedListBox2().Items.Add(Reporting.ResourceStrings.GetString(62054) & i.ToString, Chk)
            End If
        Next

        If RefCt > 0 Then
            ' _isPreviewMode is True only while the selection is being set here.
            _isPreviewMode = True
            Found = 0
            For k = 1 To RefCt Step 1
                If _sLabIndexes(k) = SelRef Then
                    GetCheckedListBox2().SelectedIndex = k - 1
                    Found = 1
                    Exit For
                End If
            Next
            ' When SelRef is not among the active references, the first entry is selected instead.
            If Found = 0 Then
                Try
                    GetCheckedListBox2().SelectedIndex = 0
                Catch ex As Exception
                End Try
            End If
            _isPreviewMode = False
        End If
    End Sub

    Private Sub BindSpinBox(ByRef Parent As SpinBoxNC, ByVal ValToSet As Integer)
        'These sub routines are used to suppress the events when creating the controls
        'Suppress Event
        If _initialized = False Then
            AddHandler Parent.ValueChanged, AddressOf Me.SpinBoxValueChanged
        End If

        ' The handler is attached before the value is set, so this assignment can raise
        ' SpinBoxValueChanged during setup.
        Parent.Value = ValToSet

    End Sub

    Private Sub BindButton(ByRef Parent As System.Windows.Forms.Button)
        'Suppress Event
        If _initialized = False Then AddHandler Parent.Click, AddressOf Me.HandleChartButtonClick

    End Sub

    Private Sub BindFillSplitButton(ByRef Parent As SplitButton, ByRef Fill As Reporting.LegendStructures.FillStructure)

        'Suppress Event
        If _initialized = False Then
            AddHandler Parent.ButtonClicked, AddressOf Me.OnColorItemSelected
            AddHandler Parent.CustomButtonClicked, AddressOf Me.OnColorItemClicked
            AddHandler Parent.GetWindowReady, AddressOf Me.ResetSplitButtonSelection
        End If

        Reporting.PlotRenderer3.UpdateSplitButtonImage(1, 0, Parent, Fill)

    End Sub

    Private Sub SetCheckBoxState(ByRef Parent As CheckBox, ByRef Target As Control, ByRef KeyVal As Integer)
        'Suppress Event
        If _initialized = False Then AddHandler Parent.CheckedChanged, AddressOf Me.OnOptionCheckChanged

        ' KeyVal is compared with False, which converts to 0, so only 0 disables; any other value,
        ' such as 1 or -1, enables the targets and checks the box.
        If KeyVal = False Then
            Target.Enabled = False                                 'Disable the control
            ' Checked is set after the handler is attached, so a change of state raises
            ' OnOptionCheckChanged during setup.
            Parent.Checked = False
        Else
            Target.Enabled = True                                  'Enable the control
            Parent.Checked = True
        End If
    End Sub

    Private Sub SetCheckBoxState(ByRef Parent As CheckBox, ByRef Target As Control, ByRef Target2 As Control, ByRef KeyVal As Integer)
        'Suppress Event
        If _initialized = False Then AddHandler Parent.CheckedChanged, AddressOf Me.OnOptionCheckChanged

        If KeyVal = False Then
            Target.Enabled = False                                 'Disable the control
            Target2.Enabled = False
            Parent.Checked = False
        Else
            Target.Enabled = True                                  'Enable the control
            Target2.Enabled = True
            Parent.Checked = True
        End If
    End Sub

    Private Sub SetCheckBoxState(ByRef Parent As CheckBox, ByRef Target As Control, ByRef Target2 As Control, ByRef Target3 As Control, ByRef KeyVal As Integer)
        'Suppress Event
        If _initialized = False Then AddHandler Parent.CheckedChanged, AddressOf Me.OnOptionCheckChanged

        If KeyVal = False Then
            Target.Enabled = False                                 'Disable the control
            Target2.Enabled = False
            Target3.Enabled = False
            Parent.Checked = False
        Else
            Target.Enabled = True                                  'Enable the control
            Target2.Enabled = True
            Target3.Enabled = True
            Parent.Checked = True
        End If
    End Sub

    Private Sub SetCheckBoxState(ByRef Parent As CheckBox, ByRef Target As Control, ByRef Target2 As Control, ByRef Target3 As Control, ByRef Target4 As Control, ByRef Target5 As Control, ByRef KeyVal As Integer)
        'Suppress Event
        If _initialized = False Then AddHandler Parent.CheckedChanged, AddressOf Me.OnOptionCheckChanged

        If KeyVal = False Then
            Target.Enabled = False                                 'Disable the control
            Target2.Enabled = False
            Target3.Enabled = False
            Target4.Enabled = False
            Target5.Enabled = False
            Parent.Checked = False
        Else
            Target.Enabled = True                                  'Enable the control
            Target2.Enabled = True
            Target3.Enabled = True
            Target4.Enabled = True
            Target5.Enabled = True
            Parent.Checked = True
        End If
    End Sub


    Private Sub SetCheckBoxState(ByRef Parent As CheckBox, ByRef KeyVal As Integer)
        'Suppress Event
        If _initialized = False Then AddHandler Parent.CheckedChanged, AddressOf Me.OnOptionCheckChanged

        If KeyVal = False Then
            Parent.Checked = False
        Else
            Parent.Checked = True
        End If
    End Sub

    Private Sub SetCheckBoxState(ByRef Parent As CheckBox, ByRef Parent2 As CheckBox, ByRef Target As System.Windows.Forms.Panel, ByRef KeyVal As Integer)
        'Suppress Event
        If _initialized = False Then
            AddHandler Parent.CheckedChanged, AddressOf Me.OnOptionCheckChanged
            AddHandler Parent2.CheckedChanged, AddressOf Me.OnOptionCheckChanged
        End If

        Reporting.PlotRenderer3.SetCheckBoxesFromState(Parent, Parent2, Target, KeyVal)

    End Sub

    Private Sub SetCheckBoxState(ByRef Parent As CheckBox, ByRef Parent2 As CheckBox, ByRef Target As System.Windows.Forms.Panel, ByRef Target2 As System.Windows.Forms.Panel, ByRef KeyVal As Integer)
        'Suppress Event
        If _initialized = False Then
            AddHandler Parent.CheckedChanged, AddressOf Me.OnOptionCheckChanged
            AddHandler Parent2.CheckedChanged, AddressOf Me.OnOptionCheckChanged
        End If

        ' The same pair of check boxes and KeyVal are applied to each panel in turn.
        Reporting.PlotRenderer3.SetCheckBoxesFromState(Parent, Parent2, Target, KeyVal)
        Reporting.PlotRenderer3.SetCheckBoxesFromState(Parent, Parent2, Target2, KeyVal)

    End Sub

    Private Sub BindComboBoxText(ByRef Parent As ComboBoxNC, ByVal ListArr As String, ByVal LabelTxt As String)
        'This sub routine is used to suppress the events when creating the controls
        'Suppress Event
        If _initialized = False Then
            ' Enter goes to ComboTextChanged, while Leave and a new selection both go to
            ' OnComboTextChanged.
            AddHandler Parent.Enter, AddressOf Me.ComboTextChanged
            AddHandler Parent.Leave, AddressOf Me.OnComboTextChanged
            AddHandler Parent.SelectedValueChanged, AddressOf Me.OnComboTextChanged
        End If
        Reporting.ChartHelpers.FillComboFromDelimited(Parent, ListArr)
        Parent.Text = LabelTxt

    End Sub

    Private Sub BindComboBoxIndex(ByRef Parent As ComboBoxNC, ByVal ListArr As String, ByVal SetNum1 As Integer)
        'This sub routine is used to suppress the events when creating the controls
        'Suppress Event
        If _initialized = False Then AddHandler Parent.SelectedIndexChanged, AddressOf Me.ComboBoxSelectionChanged
        ' The list must be filled first, because SetNum1 must be -1 or a valid position in the new
        ' list.
        Reporting.ChartHelpers.FillComboFromDelimited(Parent, ListArr)
        Parent.SelectedIndex = SetNum1

    End Sub

    Private Sub BindLineGroupsButton(ByRef Parent As SplitButton, ByRef Fill As Reporting.LegendStructures.LineGroupsStructure)

        'Suppress Event
        If _initialized = False Then
            AddHandler Parent.GetWindowReady, AddressOf Me.OnSplitButtonClick
            AddHandler Parent.ButtonClicked, AddressOf Me.OnLineSelectionChanged
            AddHandler Parent.CustomButtonClicked, AddressOf Me.OnLineOptionClick
        End If

        Reporting.PlotRenderer3.DrawLinePreview(0, Parent, Fill)

    End Sub

    Private Sub BindSymbolButton(ByRef Parent As SplitButton, ByRef Fill As Reporting.LegendStructures.SymbolStructure)

        'Suppress Event
        If _initialized = False Then
            AddHandler Parent.ButtonClicked, AddressOf Me.ApplySymbolImage
            AddHandler Parent.CustomButtonClicked, AddressOf Me.ApplyDefaultSymbol
            AddHandler Parent.GetWindowReady, AddressOf Me.ShowSplitButtonMenu
        End If

        Reporting.PlotFormFactory.DrawSymbolImage(3, Fill, Parent.Image)

    End Sub

#End Region

End Class
End Namespace
