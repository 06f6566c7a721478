' Keeps the forest plot form's controls in step with the PlotStructure settings. Visibility
' helpers show or hide panels and set button availability from bar/dot mode, factor count and axis
' options. The Fill routines rebuild checked lists from lines, legend labels, comments, groups and
' extra symbols. Two of them record in _vLabOrder and _sLabOrder which line or ref number each
' list row stands for. The Bind helpers attach event handlers only while _isInitialized2 is False,
' so the same routines serve both the first wiring pass and later refreshes that only push values
' into controls.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form
'' Objective of this form/tab:
'Enter information to make a forest plot

#Region " Declarations used on this form"

#End Region

#Region " Handling of Status and GUI details"
    ''' <summary>
    ''' Bar mode shows HeaderBandPanel and Dot mode shows InfoPanel; the shown panel is moved to
    ''' Left = 6, so either one takes the same spot. Any other BarOrDot value leaves visibility
    ''' unchanged.
    ''' </summary>
    Private Sub ApplyBarOrDotVisibility()
        Select Case PlotStructure.BarS.BarOrDot
            Case Enums._BarOrDot.Bar
                FooterHeadingRule.LabelText = "Dot And Line Options ..."
                HeaderBandPanel.Visible = True
                InfoPanel.Visible = False
                HeaderBandPanel.Left = 6
            Case Enums._BarOrDot.Dot
                FooterHeadingRule.LabelText = "Dot And Line Options ..."
                HeaderBandPanel.Visible = False
                InfoPanel.Visible = True
                InfoPanel.Left = 6
        End Select
    End Sub

    ''' <summary>
    ''' With a single factor, the second-level controls (the two labels, spin box and LegendPanel)
    ''' are hidden; with any other factor count they are shown.
    ''' </summary>
    Private Sub UpdateFactorControls()
        If PlotStructure.NumFactors = 1 Then
            Label102.Visible = False
            Label9.Visible = False
            GetSpinBox1().Visible = False
            LegendPanel.Visible = False
            DetailPanel.Height = 106
        Else
            Label102.Visible = True
            Label9.Visible = True
            GetSpinBox1().Visible = True
            LegendPanel.Visible = True
            DetailPanel.Height = 106
        End If
    End Sub

    ''' <summary>
    ''' All four flags restart at 0, so each call recomputes them from the current axis state rather
    ''' than keeping earlier results.
    ''' </summary>
    Private Sub UpdateAxisOptionStates()
        _endRow = 0
        _endColumn = 0
        _majorTicksOn01 = 0
        _dataOffset = 0
        ' Minor ticks or minor grid on axis 2 or 3 set _endColumn, and the same on axis 0 or 1 set
        ' _dataOffset.
        If PlotStructure.Axis(2).TickMinor.Active Then _endColumn = 1
        If PlotStructure.Axis(3).TickMinor.Active Then _endColumn = 1
        If PlotStructure.Axis(2).GridMinor.Active Then _endColumn = 1
        If PlotStructure.Axis(3).GridMinor.Active Then _endColumn = 1
        If PlotStructure.Axis(0).TickMinor.Active Then _dataOffset = 1
        If PlotStructure.Axis(1).TickMinor.Active Then _dataOffset = 1
        If PlotStructure.Axis(0).GridMinor.Active Then _dataOffset = 1
        If PlotStructure.Axis(1).GridMinor.Active Then _dataOffset = 1
        ' Major ticks, major grid or a reference line set _endRow for axes 2 and 3 and
        ' _majorTicksOn01 for axes 0 and 1.
        If PlotStructure.Axis(2).TickMajor.Active Then _endRow = 1
        If PlotStructure.Axis(2).GridMajor.Active Then _endRow = 1
        If PlotStructure.Axis(2).Ref.Active Then _endRow = 1
        If PlotStructure.Axis(3).TickMajor.Active Then _endRow = 1
        If PlotStructure.Axis(3).GridMajor.Active Then _endRow = 1
        If PlotStructure.Axis(3).Ref.Active Then _endRow = 1
        If PlotStructure.Axis(0).TickMajor.Active Then _majorTicksOn01 = 1
        If PlotStructure.Axis(0).GridMajor.Active Then _majorTicksOn01 = 1
        If PlotStructure.Axis(0).Ref.Active Then _majorTicksOn01 = 1
        If PlotStructure.Axis(1).TickMajor.Active Then _majorTicksOn01 = 1
        If PlotStructure.Axis(1).GridMajor.Active Then _majorTicksOn01 = 1
        If PlotStructure.Axis(1).Ref.Active = 1 Then _majorTicksOn01 = 1
        ' A scale of 2 on axis 1 clears both axis 0/1 flags whatever was found above. For example,
        ' Axis(0).TickMajor active with Axis(1).Scale = 2 sets _majorTicksOn01 to 1 and then back
        ' to 0, which disables GetButtonSlot1.
        Select Case PlotStructure.Axis(1).Scale
            Case 1
            Case 2
                _majorTicksOn01 = 0
                _dataOffset = 0
        End Select
        ' A scale of 2 on axis 2 likewise clears both axis 2/3 flags; scale 1 and other values
        ' keep them.
        Select Case PlotStructure.Axis(2).Scale
            Case 1
            Case 2
                _endRow = 0
                _endColumn = 0
        End Select
        If _majorTicksOn01 = 0 Then
            GetButtonSlot1().Enabled = False
        Else
            GetButtonSlot1().Enabled = True
        End If
        If _dataOffset = 0 Then
            ButtonSlot4.Enabled = False
        Else
            ButtonSlot4.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' List row iLine - 1 holds line iLine, and its box is checked whenever the line's Active value
    ''' is nonzero. CurR is a zero-based row index.
    ''' </summary>
    Private Sub FillLineList(ByVal CurR As Integer)
        Dim tb As Boolean
        GetCheckedListBox20().Items.Clear()
        For iLine = 1 To PlotStructure.NumLines
            If PlotStructure.Line(iLine).Active = 0 Then
                tb = False
            Else
                tb = True
            End If
            GetCheckedListBox20().Items.Add(c_NL & iLine.ToString, tb)
        Next
        ' _isInitialized is True only while this programmatic selection is made and is reset
        ' straight after.
        _isInitialized = True
        GetCheckedListBox20().SelectedIndex = CurR
        _isInitialized = False
    End Sub

    Private Sub FillLegendLabelList(ByVal CurR As Integer)
        Dim tb As Boolean
        GetCheckedListBox17().Items.Clear()
        Dim iRefCount As Integer = 0
        ' The array is sized to NumVLab, which the two loops together assume is at least the
        ' number of rows they add.
        ReDim Preserve _vLabOrder(PlotStructure.Legend.NumVLab)
        Dim iStart As Integer = 1
        Dim iEnd As Integer = PlotStructure.NumLines
        For iLine = iStart To iEnd
            If PlotStructure.Line(iLine).Active = 1 Then
                iRefCount += 1
                _vLabOrder(iRefCount) = iLine
                If PlotStructure.Legend.ValueLabels2(iLine).Show = 0 Then
                    tb = False
                Else
                    tb = True
                End If
                GetCheckedListBox17().Items.Add(c_NL & iLine.ToString, tb)
            End If
        Next
        For iLine = PlotStructure.NumLines + 1 To PlotStructure.Legend.NumVLab
            iRefCount += 1
            _vLabOrder(iRefCount) = iLine
            If PlotStructure.Legend.ValueLabels2(iLine).Show = 0 Then
                tb = False
            Else
                tb = True
            End If
            GetCheckedListBox17().Items.Add(PlotStructure.Legend.ValueLabels2(iLine).RefLineLabel, tb)
        Next iLine
        ' The first row is selected only when at least one row was added, since an empty list
        ' cannot take index 0.
        If iRefCount > 0 Then GetCheckedListBox17().SelectedIndex = 0
    End Sub
    Private Sub FillCommentList(ByVal CurR As Integer)
        Dim tb As Boolean
        GetCheckedListBox22().Items.Clear()
        For iLine = 1 To PlotStructure.Labs.NumComments
            If PlotStructure.Labs.Comments(iLine).Active = 0 Then
                tb = False
            Else
                tb = True
            End If
            GetCheckedListBox22().Items.Add((PlotStructure.Labs.Comments(iLine).Text), (tb))
        Next
        ' The list holds NumComments rows, so a valid selection lies between 0 and NumComments -
        ' 1; the requested index is passed through SpecialFunctions.CountCombinations before it is
        ' applied.
        CurR = SpecialFunctions.CountCombinations(CurR, PlotStructure.Labs.NumComments - 1)
        GetCheckedListBox22().SelectedIndex = CurR
    End Sub
    ''' <summary>
    ''' With a single factor, rows are named "Factor" plus the group number, otherwise "Group" plus
    ''' the number.
    ''' </summary>
    Private Sub FillGroupList(ByVal CurR As Integer)
        GetCheckedListBox18().Items.Clear()
        Dim CurLab As String
        If PlotStructure.NumFactors = 1 Then
            CurLab = "Factor"
        Else
            CurLab = "Group"
        End If
        For iLine = 1 To PlotStructure.Legend.NumGLab
            ' Rows follow Legend.GroupOrder, and the Show flag is read by group number rather than
            ' by row, so with GroupOrder(1) = 2 the first row is Group2 and uses GroupLabels(2).
            Dim ItemLab As String = CurLab & PlotStructure.Legend.GroupOrder(iLine).ToString
            Dim tb As Boolean = True
            If PlotStructure.Legend.GroupLabels(PlotStructure.Legend.GroupOrder(iLine)).Show = 0 Then tb = False
            GetCheckedListBox18().Items.Add(ItemLab, tb)
        Next
        ' A selection is set only when there are group labels; an empty list would reject any
        ' index.
        If PlotStructure.Legend.NumGLab > 0 Then GetCheckedListBox18().SelectedIndex = CurR
    End Sub
    Private Sub FillExtraGroupList(ByVal CurR As Integer)
        Dim tb As Boolean
        GetCheckedListBox21().Items.Clear()
        For Ite = 1 To PlotStructure.ExtraSymbols.NumGroups
            tb = False
            If PlotStructure.ExtraSymbols.Ref(Ite).Active Then tb = True
            GetCheckedListBox21().Items.Add(c_NS & Ite.ToString, (tb))
        Next Ite
        ' The incoming index goes through SpecialFunctions.Add with CurR - 1 before it is used as
        ' the zero-based selection.
        CurR = SpecialFunctions.Add(CurR - 1, 0)
        GetCheckedListBox21().SelectedIndex = CurR
    End Sub

    ''' <summary>
    ''' OnSetR is a ref number, not a row index. Only active refs are listed, and _sLabOrder(n)
    ''' records which ref sits at row n - 1.
    ''' </summary>
    Private Sub FillExtraRefList(ByVal OnSetR As Integer)
        Dim tb As Boolean
        Dim i, Ite As Integer
        Dim iset As Integer = 0
        GetCheckedListBox16().Items.Clear()

        ReDim Preserve _sLabOrder(PlotStructure.ExtraSymbols.NumRefs)
        For Ite = 1 To PlotStructure.ExtraSymbols.NumRefs
            If PlotStructure.ExtraSymbols.Ref(Ite).Active Then
                iset = iset + 1
                _sLabOrder(iset) = Ite
                If PlotStructure.Legend.SymbolLabels(Ite).Show = 0 Then
                    tb = False
                Else
                    tb = True
                End If
                GetCheckedListBox16().Items.Add(c_NS & Ite.ToString, (tb))
            End If
        Next
        If iset > 0 Then
            ' _isLoading stays True for the whole selection step, including the fallback, and is
            ' cleared afterwards.
            _isLoading = True

            'Try to find the number in the list if not just set to first
            Dim bDone As Integer = 0

            ' The search turns the ref number back into a row. For example, with refs 2 and 4
            ' active and OnSetR = 4, _sLabOrder(2) = 4 matches and row 1 is selected.
            For i = 1 To iset
                If _sLabOrder(i) = OnSetR Then
                    GetCheckedListBox16().SelectedIndex = i - 1
                    bDone = 1
                    Exit For
                End If
            Next
            ' When OnSetR is not among the active refs, the first row is chosen instead, and any
            ' exception from that selection is discarded.
            If bDone = 0 Then
                Try
                    GetCheckedListBox16().SelectedIndex = 0
                Catch 'throw away
                End Try
            End If
            _isLoading = False
        End If

    End Sub

    ''' <summary>
    ''' Handlers are attached and the items filled from s only on the first pass, so later calls
    ''' with a different s keep the old items and only move SelectedIndex. Attaching a handler again
    ''' would make .NET run it once per attachment.
    ''' </summary>
    Private Sub BindComboBox(ByRef ctrl As ComboBoxNC, ByVal s As String, ByVal v As Integer)
        If Not _isInitialized2 Then
            AddHandler ctrl.SelectedIndexChanged, AddressOf OnOptionChanged
            ChartHelpers.FillComboFromDelimited(ctrl, s)
        End If
        ' The handler is attached before the index is assigned, so this assignment can raise
        ' OnOptionChanged when the index actually changes.
        ctrl.SelectedIndex = v
    End Sub

    Private Sub BindSpinBox(ByRef ctrl As SpinBoxNC, ByVal v As Integer)
        If Not _isInitialized2 Then
            AddHandler ctrl.ValueChanged, AddressOf SpinBoxValueChanged
        End If
        ctrl.Value = v
    End Sub

    Private Sub BindButton(ByRef SB As Button)
        If Not _isInitialized2 Then
            AddHandler SB.Click, AddressOf ChartOptionClick
        End If
    End Sub

    ''' <summary>
    ''' Both SplitButtonClick and SplitButtonInit listen to GetWindowReady, and a multicast event
    ''' runs them in the order they were added.
    ''' </summary>
    Private Sub BindSplitButton(ByRef SB As SplitButton, ByRef w As Integer)
        If Not _isInitialized2 Then
            AddHandler SB.ButtonClicked, AddressOf SplitButtonIndexChanged
            AddHandler SB.CustomButtonClicked, AddressOf SplitButtonNameChanged
            AddHandler SB.GetWindowReady, AddressOf SplitButtonClick
            AddHandler SB.GetWindowReady, AddressOf SplitButtonInit
        End If
        PlotRenderer3.RenderColorButton(0, SB, w)
    End Sub
    Private Sub BindSplitButtonFill(ByRef SB As SplitButton, ByRef FS As LegendStructures.FillStructure)
        If Not _isInitialized2 Then
            AddHandler SB.ButtonClicked, AddressOf FillColorButton_Click
            AddHandler SB.CustomButtonClicked, AddressOf FillColorPicker_Click
            AddHandler SB.GetWindowReady, AddressOf OpenColorSelector_Click
        End If
        PlotRenderer3.UpdateSplitButtonImage(1, 0, SB, FS)
    End Sub
    ''' <summary>
    ''' A zero value unchecks the box and disables Ctrl; any nonzero value checks it and enables
    ''' Ctrl.
    ''' </summary>
    Private Sub BindCheckBoxEnable(ByRef CB As CheckBox, ByRef Ctrl As Control, ByRef value As Integer)
        If Not _isInitialized2 Then
            AddHandler CB.CheckedChanged, AddressOf ApplyCheckBoxSelection
        End If
        If value = 0 Then
            Ctrl.Enabled = False
            CB.Checked = False
        Else
            Ctrl.Enabled = True
            CB.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The inverse pairing: a nonzero value checks the box but disables Ctrl, and zero leaves Ctrl
    ''' enabled.
    ''' </summary>
    Private Sub BindCheckBoxInverseEnable(ByRef CB As CheckBox, ByRef Ctrl As Control, ByRef value As Integer)
        If Not _isInitialized2 Then
            AddHandler CB.CheckedChanged, AddressOf ApplyCheckBoxSelection
        End If
        If value = 0 Then
            Ctrl.Enabled = True
            CB.Checked = False
        Else
            Ctrl.Enabled = False
            CB.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Both panels follow the one stored value together, enabled exactly when the box is checked.
    ''' </summary>
    Private Sub BindCheckBoxPanels(ByRef CB As CheckBox, ByRef Pan1 As Panel, ByRef Pan2 As Panel, ByRef value As Integer)
        If Not _isInitialized2 Then
            AddHandler CB.CheckedChanged, AddressOf ApplyCheckBoxSelection
        End If
        If value = 0 Then
            Pan1.Enabled = False
            Pan2.Enabled = False
            CB.Checked = False
        Else
            Pan1.Enabled = True
            Pan2.Enabled = True
            CB.Checked = True
        End If
    End Sub
    Private Sub BindCheckBox(ByRef CB As CheckBox, ByRef value As Integer)
        If Not _isInitialized2 Then
            AddHandler CB.CheckedChanged, AddressOf ApplyCheckBoxSelection
        End If
        If value = 0 Then
            CB.Checked = False
        Else
            CB.Checked = True
        End If
    End Sub

    Private Sub BindCheckBoxPair(ByRef CB1 As CheckBox, ByRef CB2 As CheckBox, ByRef Pan3 As Panel, ByRef value As Integer)
        If Not _isInitialized2 Then
            AddHandler CB1.CheckedChanged, AddressOf ApplyCheckBoxSelection
            AddHandler CB2.CheckedChanged, AddressOf ApplyCheckBoxSelection
        End If
        PlotRenderer3.SetCheckBoxesFromState(CB1, CB2, Pan3, value)
    End Sub

    ''' <summary>
    ''' The same two boxes and value are applied once per panel, so Pan3 and Pan4 each get the state
    ''' that SetCheckBoxesFromState derives.
    ''' </summary>
    Private Sub BindCheckBoxPairPanels(ByRef CB1 As CheckBox, ByRef CB2 As CheckBox, ByRef Pan3 As Panel, ByRef Pan4 As Panel, ByRef value As Integer)
        If Not _isInitialized2 Then
            AddHandler CB1.CheckedChanged, AddressOf ApplyCheckBoxSelection
            AddHandler CB2.CheckedChanged, AddressOf ApplyCheckBoxSelection
        End If
        PlotRenderer3.SetCheckBoxesFromState(CB1, CB2, Pan3, value)
        PlotRenderer3.SetCheckBoxesFromState(CB1, CB2, Pan4, value)
    End Sub

    ''' <summary>
    ''' A checked box (nonzero value) disables Pan, and an unchecked box leaves it enabled.
    ''' </summary>
    Private Sub BindCheckBoxInversePanel(ByRef CB As CheckBox, ByRef Pan As Panel, ByRef value As Integer)
        If Not _isInitialized2 Then
            AddHandler CB.CheckedChanged, AddressOf ApplyCheckBoxSelection
        End If
        If value = 0 Then
            Pan.Enabled = True
            CB.Checked = False
        Else
            Pan.Enabled = False
            CB.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Unlike BindComboBox, the items are refilled on every call, and the selection is made by
    ''' text, so SIndex is matched against item text rather than used as a position.
    ''' </summary>
    Private Sub BindComboBoxText(ByRef CBO As ComboBoxNC, ByVal s As String, ByVal SIndex As String)
        If Not _isInitialized2 Then
            AddHandler CBO.Leave, AddressOf HandleComboChanged
            AddHandler CBO.SelectedValueChanged, AddressOf HandleComboChanged
        End If
        ChartHelpers.FillComboFromDelimited(CBO, s)
        CBO.Text = SIndex
    End Sub
    ''' <summary>
    ''' Items are refilled on every call and the stored index is reapplied afterwards, so the list
    ''' always reflects the current s.
    ''' </summary>
    Private Sub BindComboBoxIndex(ByRef CBO As ComboBoxNC, ByVal s As String, ByVal SIndex As Integer)
        If Not _isInitialized2 Then
            AddHandler CBO.SelectedIndexChanged, AddressOf OnLegendSettingChanged
        End If
        ChartHelpers.FillComboFromDelimited(CBO, s)
        CBO.SelectedIndex = SIndex
    End Sub

    Private Sub BindComboBoxPanelToggle(ByRef CBO As ComboBoxNC, ByRef Pan1 As Panel, ByVal s As String, ByVal SIndex As Integer)
        If Not _isInitialized2 Then
            AddHandler CBO.SelectedIndexChanged, AddressOf OnLegendSettingChanged
        End If
        ChartHelpers.FillComboFromDelimited(CBO, s)
        CBO.SelectedIndex = SIndex
        ' Only index 1 enables Pan1; index 0 and any other index leave it disabled.
        Select Case SIndex
            Case 0
                Pan1.Enabled = False
            Case 1
                Pan1.Enabled = True
            Case Else
                Pan1.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' The handlers are wired once, while the preview image is redrawn from LineSet on every call.
    ''' </summary>
    Private Sub BindLineGroupButtons(ByRef SB As SplitButton, ByRef LineSet As LegendStructures.LineGroupsStructure)
        If Not _isInitialized2 Then
            AddHandler SB.GetWindowReady, AddressOf ClearSelection_Click
            AddHandler SB.ButtonClicked, AddressOf HandleMenuSelection
            AddHandler SB.CustomButtonClicked, AddressOf SplitButtonClicked
        End If
        PlotRenderer3.DrawLinePreview(0, SB, LineSet)
    End Sub
    Private Sub BindSymbolButton(ByRef SB As SplitButton, ByRef Symbs As LegendStructures.SymbolStructure)
        If Not _isInitialized2 Then
            AddHandler SB.ButtonClicked, AddressOf SymbolImage_Click
            AddHandler SB.CustomButtonClicked, AddressOf SymbolNameChanged
            AddHandler SB.GetWindowReady, AddressOf OnSplitButtonClick
        End If
        ' The button image is redrawn from Symbs on every call, including refreshes after the
        ' first pass.
        PlotFormFactory.DrawSymbolImage(3, Symbs, SB.Image)
    End Sub
#End Region

End Class
End Namespace
