' Prepares the mosaic/bar chart options form from the state held in MosaicPlot, and wires its
' controls to their handlers. ApplyFormTypeLayout sets the factor count from FormKind, shows the
' matching controls, then calls UpdateCaptions, which reads that count, so the count must be set
' first. The Load*Items methods rebuild the checked lists from lines, legend labels, comments,
' groups and symbols. Two lists also fill the index maps _rowOrder and _sLabIndexMap, which link
' each list row back to its source item. The Bind* helpers attach handlers only while
' _eventsEnabled is False and then push the stored value into the control.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub ShowLoadingPanel()

        ' Lines LegendPanel2 up with ChartPanel before hiding it, so it sits at the same left edge
        ' if it is shown again later.
        LegendPanel2.Left = ChartPanel.Left
        TitleUnderline.LabelText = StringTable.ReadString(246263)

        LegendPanel2.Visible = False
        ChartPanel.Visible = True


    End Sub

    Private Sub ApplyFormTypeLayout()

        ' Any other FormKind leaves NumFactors unchanged, and the branch below then uses whatever
        ' value it already had.
        Select Case FormKind
            Case Enums._FormType.BarChartFrm1
                MosaicPlot.NumFactors = 1
            Case Enums._FormType.BarChartFrm2
                MosaicPlot.NumFactors = 2
        End Select

        If MosaicPlot.NumFactors = 1 Then
            XAxisLabel2.Visible = False
            GetColumnSpinBox().Visible = False
            AxisCheckBox.Visible = False
            HelpButton2.Visible = False

            Dim H As RenlevoControls.PanelNC = SidePanel
            ' Shrinks the side panel by the scale spin box height plus ImageFactory.Get(10). For
            ' example, a 24-pixel spin box and a returned 10 give 34 pixels. Each call takes this
            ' height away again, so it is not undone by running the two-factor branch.
            H.Height = H.Height - (GetScaleSpinBox().Height + ImageFactory.[Get](10))
            GetResetButton2().Visible = False
            GetSplitButton().Visible = True
            TitleLabel2.Visible = False
            GetScaleSpinBox().Visible = False
            LegendPanel.Visible = False
        Else
            XAxisLabel2.Visible = True
            GetColumnSpinBox().Visible = True
            AxisCheckBox.Visible = True
            HelpButton2.Visible = True
            GetResetButton2().Visible = True
            GetSplitButton().Visible = False
            ' The split button is hidden in two-factor mode, so the reset button moves into its
            ' place.
            GetResetButton2().Left = GetSplitButton().Left
            TitleLabel2.Visible = True
            GetScaleSpinBox().Visible = True
            LegendPanel.Visible = True
            ' BarRadio is made visible only here; the one-factor branch does not change it.
            BarRadio.Visible = True
        End If

        ' Independent of the factor count, PlotKind.Second hides the header, input, options, data
        ' and toolbar areas.
        If MosaicPlot.PlotType = BarChartRenderer.PlotKind.Second Then
            HeaderPanel.Visible = False
            InputPanel.Visible = False
            GridCheckBox.Visible = False
            PlotButton.Visible = False
            OptionsPanel.Visible = False
            DataPanel.Visible = False
            ToolbarPanel2.Visible = False
        End If

        ' UpdateCaptions reads NumFactors, so it must run after the Select above.
        UpdateCaptions()

    End Sub

    Private Sub UpdateCaptions()

        ' Only PlotKind.First sets the caption fields. For other kinds the fields keep their
        ' previous values, and the form caption below is still built from _axisTitleTop.
        Select Case MosaicPlot.PlotType
            Case BarChartRenderer.PlotKind.First
                _axisTitleTop = StringTable.ReadString(247434)
                _axisTitleBottom = _axisTitleTop
                _axisTitleLeft = StringTable.ReadString(247457)
                _axisTitleRight = StringTable.ReadString(247470)

                ' Legend title and comment text depend on NumFactors, so ApplyFormTypeLayout sets
                ' the count before calling this.
                If MosaicPlot.NumFactors = 1 Then
                    _legendTitleText = StringTable.ReadString(247483)
                    _commentText = StringTable.ReadString(81333)
                Else
                    _legendTitleText = StringTable.ReadString(247554)
                    _commentText = StringTable.ReadString(81576)
                End If
                _errorBarText = StringTable.ReadString(89683)
                _symbolLabel = StringTable.ReadString(81754)
        End Select

        Text = _axisTitleTop & StringTable.ReadString(247700)
        ResetMenuItem.Text = _axisTitleTop & StringTable.ReadString(83085)

    End Sub

    ''' <summary>
    ''' Turns the axis element flags into 0/1 fields and uses them to enable two buttons. Axes 0 and
    ''' 1 feed _plotStage (major ticks, major grid, reference) and _columnIndex (minor ticks and
    ''' grid). Axes 2 and 3 feed _dataColumns and _horizontalMinorActive the same way.
    ''' </summary>
    Private Sub UpdateControlStates()

        _dataColumns = 0
        _horizontalMinorActive = 0
        _plotStage = 0
        _columnIndex = 0

        If MosaicPlot.Axis(2).TickMinor.Active Then _horizontalMinorActive = 1
        If MosaicPlot.Axis(3).TickMinor.Active Then _horizontalMinorActive = 1

        If MosaicPlot.Axis(2).GridMinor.Active Then _horizontalMinorActive = 1
        If MosaicPlot.Axis(3).GridMinor.Active Then _horizontalMinorActive = 1

        If MosaicPlot.Axis(0).TickMinor.Active Then _columnIndex = 1
        If MosaicPlot.Axis(1).TickMinor.Active Then _columnIndex = 1

        If MosaicPlot.Axis(0).GridMinor.Active Then _columnIndex = 1
        If MosaicPlot.Axis(1).GridMinor.Active Then _columnIndex = 1


        If MosaicPlot.Axis(2).TickMajor.Active Then _dataColumns = 1
        If MosaicPlot.Axis(2).GridMajor.Active Then _dataColumns = 1
        If MosaicPlot.Axis(2).Ref.Active Then _dataColumns = 1
        If MosaicPlot.Axis(3).TickMajor.Active Then _dataColumns = 1
        If MosaicPlot.Axis(3).GridMajor.Active Then _dataColumns = 1
        If MosaicPlot.Axis(3).Ref.Active Then _dataColumns = 1

        If MosaicPlot.Axis(0).TickMajor.Active Then _plotStage = 1
        If MosaicPlot.Axis(0).GridMajor.Active Then _plotStage = 1
        If MosaicPlot.Axis(0).Ref.Active Then _plotStage = 1
        If MosaicPlot.Axis(1).TickMajor.Active Then _plotStage = 1
        If MosaicPlot.Axis(1).GridMajor.Active Then _plotStage = 1
        If MosaicPlot.Axis(1).Ref.Active = 1 Then _plotStage = 1

        ' Scale 2 on axis 1 clears both axis 0/1 flags, even when axis 0 has active elements. For
        ' example, axis 0 TickMajor active sets _plotStage to 1, axis 1 Scale 2 resets it to 0,
        ' and Button52 ends up disabled. Scale 1 leaves the flags alone.
        Select Case MosaicPlot.Axis(1).Scale
            Case 1
            Case 2
                _plotStage = 0
                _columnIndex = 0
        End Select

        ' Scale 2 on axis 2 clears the flags for axes 2 and 3 in the same way.
        Select Case MosaicPlot.Axis(2).Scale
            Case 1
            Case 2
                _dataColumns = 0
                _horizontalMinorActive = 0
        End Select

        If _plotStage = 0 Then
            Button52.Enabled = False
        Else
            Button52.Enabled = True
        End If

        If _columnIndex = 0 Then
            Button382.Enabled = False
        Else
            Button382.Enabled = True
        End If


    End Sub

    Private Sub LoadLineItems(ByVal Num As Integer)

        GetCheckedListBox3().Items.Clear()

        Dim I As Integer
        ' Lines are 1-based, so list row I-1 shows line I. Any nonzero Active shows as checked.
        For I = 1 To MosaicPlot.NumLines
            Dim LineChecked As Boolean
            If MosaicPlot.Line(I).Active = 0 Then
                LineChecked = False
            Else
                LineChecked = True
            End If

            GetCheckedListBox3().Items.Add(StringTable.ReadString(62018) & I.ToString(), LineChecked)

        Next I
        ' The selection change is raised while _isRedrawing is True. This lets the handler tell
        ' this reload apart from a user click. Num is a zero-based row.
        _isRedrawing = True
        GetCheckedListBox3().SelectedIndex = Num
        _isRedrawing = False

    End Sub

    Private Sub LoadLegendItems(ByVal Num As Integer)

        GetCheckedListBox1().Items.Clear()
        Dim NumLines As Integer = 0
        Dim Checked As Boolean
        ' _rowOrder maps a 1-based visible row to a line or label index, and slot 0 is unused.
        ' List row k therefore belongs to _rowOrder(k+1).
        ReDim Preserve _rowOrder(MosaicPlot.Legend.NumVLab)
        Dim I As Integer
        For I = 1 To MosaicPlot.NumLines
            ' Only lines with Active exactly 1 are listed, and inactive lines get no row.
            If MosaicPlot.Line(I).Active = 1 Then
                NumLines = NumLines + 1
                _rowOrder(NumLines) = I
                If MosaicPlot.Legend.ValueLabels2(I).Show = 0 Then
                    Checked = False
                Else
                    Checked = True
                End If

                GetCheckedListBox1().Items.Add(StringTable.ReadString(62018) & I.ToString(), Checked)
            End If
        Next I
        For I = MosaicPlot.NumLines + 1 To MosaicPlot.Legend.NumVLab
            NumLines = NumLines + 1
            _rowOrder(NumLines) = I
            If MosaicPlot.Legend.ValueLabels2(I).Show = 0 Then
                Checked = False
            Else
                Checked = True
            End If
            GetCheckedListBox1().Items.Add((MosaicPlot.Legend.ValueLabels2(I).RefLineLabel), Checked)

        Next I

        ' Selection always resets to the first row whatever Num is, and only when at least one row
        ' exists.
        If NumLines > 0 Then
            GetCheckedListBox1().SelectedIndex = 0
        End If

    End Sub

    Private Sub LoadCommentItems(ByVal Num As Integer)

        GetCheckedListBox5().Items.Clear()

        Dim I As Integer
        For I = 1 To MosaicPlot.Labs.NumComments
            Dim CmtChecked As Boolean
            If MosaicPlot.Labs.Comments(I).Active = 0 Then
                CmtChecked = False
            Else
                CmtChecked = True
            End If

            GetCheckedListBox5().Items.Add(MosaicPlot.Labs.Comments(I).Text, CmtChecked)
        Next I
        ' The selected row is derived from Num and the last zero-based comment index through the
        ' helper, not used directly.
        Num = SpecialFunctions.CountCombinations(Num, MosaicPlot.Labs.NumComments - 1)
        GetCheckedListBox5().SelectedIndex = Num

    End Sub

    Private Sub LoadGroupItems(ByVal Num As Integer)

        GetCheckedListBox2().Items.Clear()
        Dim Txt As String = StringTable.ReadString(247717)
        Dim I As Integer
        For I = 1 To MosaicPlot.Legend.NumGLab
            Dim GLab As String = Txt & MosaicPlot.Legend.GroupOrder(I).ToString
            Dim Show As Boolean = True
            If MosaicPlot.Legend.GroupLabels(MosaicPlot.Legend.GroupOrder(I)).Show = 0 Then Show = False
            GetCheckedListBox2().Items.Add(GLab, Show)

        Next I

        ' Guarded so an empty list is never given a selection index.
        If MosaicPlot.Legend.NumGLab > 0 Then GetCheckedListBox2().SelectedIndex = Num

    End Sub

    Private Sub LoadSymbolGroups(ByVal Num As Integer)

        GetCheckedListBox4().Items.Clear()

        Dim I As Integer
        For I = 1 To MosaicPlot.ExtraSymbols.NumGroups
            Dim SRefChecked As Boolean
            If MosaicPlot.ExtraSymbols.Ref(I).Active = 0 Then
                SRefChecked = False
            Else
                SRefChecked = True
            End If

            GetCheckedListBox4().Items.Add(StringTable.ReadString(62054) & I.ToString, SRefChecked)

        Next I
        Dim X As Integer
        ' Num is treated as 1-based here, so the helper receives Num - 1 as the zero-based start.
        X = SpecialFunctions.Add(Num - 1, 0)

        GetCheckedListBox4().SelectedIndex = X

    End Sub

    Private Sub LoadExtraSymbolItems(ByVal Num As Integer)

        Dim Checked As Boolean
        Dim NumLines As Integer = 0
        GetCheckedListBox28().Items.Clear()
        ' _sLabIndexMap maps a 1-based visible row to its reference number, for references that
        ' are active.
        ReDim Preserve _sLabIndexMap(MosaicPlot.ExtraSymbols.NumRefs)
        Dim I As Integer
        For I = 1 To MosaicPlot.ExtraSymbols.NumRefs
            ' Any nonzero Active counts as active in this test.
            If MosaicPlot.ExtraSymbols.Ref(I).Active Then
                NumLines = NumLines + 1
                _sLabIndexMap(NumLines) = I
                If MosaicPlot.Legend.SymbolLabels(I).Show = 0 Then
                    Checked = False
                Else
                    Checked = True
                End If
                GetCheckedListBox28().Items.Add(StringTable.ReadString(62054) & I.ToString, Checked)

            End If
        Next I
        If NumLines > 0 Then
            ' _isInitialized is True while the selection below is set, so handlers raised by it
            ' run with the flag on. It is cleared afterwards.
            _isInitialized = True
            Dim SomeFound As Integer = 0
            ' Num is a reference number, not a row. For example, with references 1 to 4 and Active
            ' 1, 0, 1, 1, the map holds 1, 3, 4, and Num 3 selects row 1.
            For I = 1 To NumLines
                If _sLabIndexMap(I) = Num Then
                    GetCheckedListBox28().SelectedIndex = I - 1
                    SomeFound = 1
                    Exit For
                End If
            Next I

            ' If the requested reference is hidden or missing, the first row is selected instead.
            ' Any exception from that assignment is swallowed.
            If SomeFound = 0 Then
                Try
                    GetCheckedListBox28().SelectedIndex = 0
                Catch
                End Try
            End If
            _isInitialized = False
        End If

    End Sub

    Private Sub BindComboBox(ByRef X As RenlevoControls.ComboBoxNC, ByVal SelectList As String, ByVal Piece As Integer)

        ' The list is filled only on the first binding pass. Later calls, made with _eventsEnabled
        ' True, just change the selected index.
        If Not _eventsEnabled Then
            AddHandler X.SelectedIndexChanged, AddressOf HandleFormLoad2
            ChartHelpers.FillComboFromDelimited(X, SelectList)
        End If
        ' Setting the index after the handler is attached raises SelectedIndexChanged whenever the
        ' index actually changes.
        X.SelectedIndex = Piece


    End Sub

    Private Sub BindSpinBox(ByRef X As RenlevoControls.SpinBoxNC, ByVal Piece As Decimal)

        If Not _eventsEnabled Then
            AddHandler X.ValueChanged, AddressOf OnSpinValueChanged
        End If

        X.Value = Piece

    End Sub

    Private Sub BindSpinBoxInt(ByRef X As RenlevoControls.SpinBoxNC, ByVal Piece As Integer)

        If Not _eventsEnabled Then
            AddHandler X.ValueChanged, AddressOf OnSpinValueChanged
        End If

        X.Value = Piece

    End Sub

    Private Sub BindButton(ByRef X As Button)

        If Not _eventsEnabled Then
            AddHandler X.Click, AddressOf HandleOptionButtonClick
        End If

    End Sub

    Private Sub BindSplitButton(ByRef X As RenlevoControls.SplitButton, ByRef Y As Integer)

        If Not _eventsEnabled Then
            AddHandler X.ButtonClicked, AddressOf SelectSplitButtonIndex
            AddHandler X.CustomButtonClicked, AddressOf RefreshSplitButton
            AddHandler X.GetWindowReady, AddressOf ReadSplitButtonName
        End If

        ' Once the handlers are attached, the button face is redrawn from the colour value passed
        ' by reference.
        PlotRenderer3.RenderColorButton(0, X, Y)

    End Sub

    Private Sub BindSplitButtonFill(ByRef X As RenlevoControls.SplitButton, ByRef Y As LegendStructures.FillStructure)

        If Not _eventsEnabled Then
            AddHandler X.ButtonClicked, AddressOf ApplyFillColor
            AddHandler X.CustomButtonClicked, AddressOf PickFillColor
            AddHandler X.GetWindowReady, AddressOf ClearColorSelection
        End If

        PlotRenderer3.UpdateSplitButtonImage(1, 0, X, Y)

    End Sub

    Private Sub BindCheckBox(ByRef X As CheckBox, ByRef Y As Control, ByRef Piece As Integer)

        If Not _eventsEnabled Then
            AddHandler X.CheckedChanged, AddressOf HandleCheckBoxChanged
        End If

        ' Piece 0 leaves the box unchecked and disables the dependent control, and any other value
        ' checks it and enables the control. The dependent is updated before Checked, so
        ' CheckedChanged sees it already set.
        If Piece = 0 Then
            Y.Enabled = False
            X.Checked = False
        Else
            Y.Enabled = True
            X.Checked = True
        End If

    End Sub

    Private Sub BindInvertedCheckBox(ByRef X As CheckBox, ByRef Y As Control, ByRef Piece As Integer)

        If Not _eventsEnabled Then
            AddHandler X.CheckedChanged, AddressOf HandleCheckBoxChanged
        End If

        ' Inverse of BindCheckBox: the dependent control is enabled only while the box is
        ' unchecked.
        If Piece = 0 Then
            Y.Enabled = True
            X.Checked = False
        Else
            Y.Enabled = False
            X.Checked = True
        End If

    End Sub

    Private Sub BindCheckBox(ByRef X As CheckBox, ByRef Y As Control, ByRef Z As Control, ByRef Piece As Integer)

        If Not _eventsEnabled Then
            AddHandler X.CheckedChanged, AddressOf HandleCheckBoxChanged
        End If

        ' Same rule as the two-control overload, applied to both dependents together.
        If Piece = 0 Then
            Y.Enabled = False
            Z.Enabled = False
            X.Checked = False
        Else
            Y.Enabled = True
            Z.Enabled = True
            X.Checked = True
        End If

    End Sub

    Private Sub BindCheckBox(ByRef X As CheckBox, ByRef Piece As Integer)

        If Not _eventsEnabled Then
            AddHandler X.CheckedChanged, AddressOf HandleCheckBoxChanged
        End If

        If Piece = 0 Then
            X.Checked = False
        Else
            X.Checked = True
        End If

    End Sub

    Private Sub BindCheckBoxPair(ByRef X As CheckBox, ByRef X2 As CheckBox, ByRef Y As Control, ByRef Piece As Integer)

        If Not _eventsEnabled Then
            AddHandler X.CheckedChanged, AddressOf HandleCheckBoxChanged
            AddHandler X2.CheckedChanged, AddressOf HandleCheckBoxChanged
        End If
        ' Setting the pair's check states and the dependent's enabled state is left to the
        ' renderer helper.
        PlotRenderer3.SetCheckBoxesFromState(X, X2, Y, Piece)

    End Sub

    Private Sub BindCheckBoxPairPanels(ByRef X As CheckBox, ByRef X2 As CheckBox, ByRef Y As Control, ByRef Y2 As Control, ByRef Piece As Integer)

        If Not _eventsEnabled Then
            AddHandler X.CheckedChanged, AddressOf HandleCheckBoxChanged
            AddHandler X2.CheckedChanged, AddressOf HandleCheckBoxChanged
        End If
        PlotRenderer3.SetCheckBoxesFromState(X, X2, Y, Piece)
        ' The same state is applied a second time so the second dependent control follows it too.
        PlotRenderer3.SetCheckBoxesFromState(X, X2, Y2, Piece)

    End Sub

    Private Sub BindInvertedCheckBoxEnable(ByRef X As CheckBox, ByRef Y As Control, ByRef Piece As Integer)

        If Not _eventsEnabled Then
            AddHandler X.CheckedChanged, AddressOf HandleCheckBoxChanged
        End If

        ' Piece 0 leaves the box unchecked and the control enabled, and any nonzero value checks
        ' it and disables the control.
        If Piece = 0 Then
            Y.Enabled = True
            X.Checked = False
        Else
            Y.Enabled = False
            X.Checked = True
        End If

    End Sub
    Private Sub BindInvertedCheckBoxPanels(ByRef X As CheckBox, ByRef Y As Control, ByRef Z As Control, ByRef Piece As Integer)

        If Not _eventsEnabled Then
            AddHandler X.CheckedChanged, AddressOf HandleCheckBoxChanged
        End If

        ' Both dependents are enabled only while Piece is 0.
        If Piece = 0 Then
            Y.Enabled = True
            Z.Enabled = True
            X.Checked = False
        Else
            Y.Enabled = False
            Z.Enabled = False
            X.Checked = True
        End If

    End Sub

    Private Sub BindComboBoxText(ByRef X As RenlevoControls.ComboBoxNC, ByVal Selection As String, ByVal EditText As String)

        If Not _eventsEnabled Then
            ' Leaving the box and picking a value both go to the same handler, so typed text is
            ' caught on Leave.
            AddHandler X.Leave, AddressOf OnLabelBoxTextChanged
            AddHandler X.SelectedValueChanged, AddressOf OnLabelBoxTextChanged
        End If

        ' The list is refilled on every call. The text is set afterwards and may be a value that
        ' is not in the list.
        ChartHelpers.FillComboFromDelimited(X, Selection)
        X.Text = EditText

    End Sub

    Private Sub BindComboBoxIndex(ByRef X As RenlevoControls.ComboBoxNC, ByVal SelectList As String, ByVal Piece As Integer)

        If Not _eventsEnabled Then
            AddHandler X.SelectedIndexChanged, AddressOf LegendSettingChanged
        End If
        ' Unlike BindComboBox, this refills the list on every call before selecting.
        ChartHelpers.FillComboFromDelimited(X, SelectList)
        X.SelectedIndex = Piece

    End Sub

    Private Sub BindComboBoxPanel(ByRef X As RenlevoControls.ComboBoxNC, ByRef Y As System.Windows.Forms.Panel, ByVal SelectList As String, ByVal Piece As Integer)

        If Not _eventsEnabled Then
            AddHandler X.SelectedIndexChanged, AddressOf LegendSettingChanged
        End If
        ChartHelpers.FillComboFromDelimited(X, SelectList)
        X.SelectedIndex = Piece
        ' The panel is enabled only for choice 1. Choice 0 and any other index, such as 2, disable
        ' it.
        Select Case Piece
            Case 0
                Y.Enabled = False
            Case 1
                Y.Enabled = True
            Case Else
                Y.Enabled = False
        End Select

    End Sub

End Class
End Namespace
