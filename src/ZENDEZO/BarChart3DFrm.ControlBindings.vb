' Sets up and refreshes the controls of the 3D bar chart options form from the state held in
' Chart. ApplyFormType turns the form type into one or two factors, rearranges panels for that
' case, then calls UpdateCaptions, which picks labels and cached caption strings from factor count
' and plot kind. UpdateBarOrDotLayout and UpdateAxisControls match visibility and enablement to
' the bar/dot mode and the axis settings, and FillLegendItems rebuilds the group legend list. The
' Bind helpers share one pattern: attach handlers while _eventsWired is False, then push a value
' into the control, so one routine serves both first wiring and later refreshes.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
    Inherits Form

    ''' <summary>
    ''' Switches the option page between bar and dot mode from Chart.BarS.BarOrDot. A value that is
    ''' neither Bar nor Dot changes only the panel alignment.
    ''' </summary>
    Private Sub UpdateBarOrDotLayout()
        ' PanelSeventh is aligned with PanelSixth before either is shown, so the two panels take
        ' turns in one spot.
        PanelSeventh.Left = PanelSixth.Left
        Select Case Chart.BarS.BarOrDot
            Case Enums._BarOrDot.Bar
                HeadingUnderlineFirst.LabelText = StringTable.ReadString(66896)
                HeadingUnderlineFourth.LabelText = StringTable.ReadString(65397)
                PanelSeventh.Visible = False
                PanelSixth.Visible = True
                RadioOption1.Text = StringTable.ReadString(66718)
                ' Placed after RadioOption1's caption is set, so it reads RadioOption1.Right as it
                ' stands after the text change. Both margins are passed through Twips2Pixels_X
                ' before they are added.
                RadioButtonSeventh.Left = RadioOption1.Right + ImageFactory.Twips2Pixels_X(RadioOption1.Margin.Right) + ImageFactory.Twips2Pixels_X(RadioButtonSeventh.Margin.Left)
                ' All three radio buttons get the same tag in each mode, so a handler reading the
                ' tag sees one value for the whole group.
                RadioOption2.Tag = 1294
                RadioOption1.Tag = 1294
                RadioButtonSeventh.Tag = 1294
                UpdateBarOrDotControls()
            Case Enums._BarOrDot.Dot
                HeadingUnderlineFirst.LabelText = StringTable.ReadString(66832)
                ' In dot mode the fourth heading also depends on whether the chart is the
                ' one-factor form type.
                If Chart.Formtype = Enums._FormType.BarChart3DFrm1 Then
                    HeadingUnderlineFourth.LabelText = StringTable.ReadString(80924)
                Else
                    HeadingUnderlineFourth.LabelText = StringTable.ReadString(80995)
                End If
                PanelSixth.Visible = False
                PanelSeventh.Visible = True
                RadioOption1.Text = StringTable.ReadString(81026)
                RadioOption2.Tag = 1300
                RadioOption1.Tag = 1300
                RadioButtonSeventh.Tag = 1300

                RadioButtonSeventh.Left = RadioOption1.Right + ImageFactory.Twips2Pixels_X(RadioOption1.Margin.Right) + ImageFactory.Twips2Pixels_X(RadioButtonSeventh.Margin.Left)
                UpdateBarOrDotControls()
        End Select
    End Sub

    ''' <summary>
    ''' Form types other than the two listed leave Chart.NumFactors as it was, and the layout branch
    ''' below then follows that earlier value.
    ''' </summary>
    Private Sub ApplyFormType()
        Select Case FormType
            Case Enums._FormType.BarChart3DFrm1
                Chart.NumFactors = 1
            Case Enums._FormType.BarChart3DFrm2
                Chart.NumFactors = 2
        End Select
        ' Every move and resize below is relative to current positions, so each call applies the
        ' shift again.
        Dim ToMove As Integer, FrmToProc As PanelNC
        If Chart.NumFactors = 1 Then                            'single factor form
            FrmToProc = PanelThird
            ' The single-factor panel loses the height of the hidden SpinBoxSecond plus 10 twips
            ' of spacing, converted to pixels.
            FrmToProc.Height = FrmToProc.Height - (SpinBoxSecond.Height + ImageFactory.Twips2Pixels_Y(10))
            GetBtnConnectBetweenGroupsLines().Visible = False
            GetBtnConnectGroupsLine().Visible = True
            LabelFirst.Visible = False
            SpinBoxSecond.Visible = False
            PanelEleventh.Visible = False
            Slot35.Visible = False
        Else                                                    'Two-way
            CheckBoxFirst.Visible = False
            ButtonFirst.Visible = False
            ' The gap left by hiding CheckBoxFirst, for example 120 - 96 = 24 pixels, is what each
            ' control below moves up.
            ToMove = CheckBoxFirst.Top - CheckBoxSecond.Top                 'Ver shift size
            LabelNC5.Top -= ToMove
            CheckConnectBetweenGroups.Top -= ToMove
            FrmToProc = PanelNC122
            FrmToProc.Top = FrmToProc.Top - ToMove
            LabelNC7.Top -= ToMove
            DropDownLineShape.Top -= ToMove

            GetBtnConnectBetweenGroupsLines().Visible = True
            GetBtnConnectGroupsLine().Visible = False
            ' The between-groups button takes the slot of the hidden groups-line button, so one
            ' position holds whichever is visible.
            GetBtnConnectBetweenGroupsLines().Left = GetBtnConnectGroupsLine().Left

            LabelFirst.Visible = True
            SpinBoxSecond.Visible = True
            PanelEleventh.Visible = True
            RadioButtonSeventh.Visible = True
            Slot35.Visible = True
            ' A second shift: RadioButtonThird moves onto RadioButtonFourth's row and
            ' RadioOption1's column, and PanelEleventh rises by the same row difference.
            ToMove = RadioButtonThird.Top - RadioButtonFourth.Top
            RadioButtonThird.Top = RadioButtonFourth.Top
            RadioButtonThird.Left = RadioOption1.Left
            FrmToProc = PanelEleventh
            FrmToProc.Top = FrmToProc.Top - ToMove
        End If
        ' This plot kind hides these panels whatever the factor count, after the factor-specific
        ' layout above.
        If Chart.PlotType = BarChartRenderer.PlotKind.Second Then
            PanelSecond.Visible = False
            CheckBoxFirst.Visible = False
            ButtonFirst.Visible = False
            PanelFourth.Visible = False
            PanelFifth.Visible = False
        End If
        ' Must run last, because the captions read the NumFactors value set at the top of this
        ' method.
        UpdateCaptions()
    End Sub

    ''' <summary>
    ''' Fills slot labels from the factor count, then sets the cached caption fields from the plot
    ''' kind. A plot kind matching no case leaves those fields at their previous values.
    ''' </summary>
    Private Sub UpdateCaptions()
        If Chart.NumFactors = 1 Then
            Slot12.LabelText = StringTable.ReadString(74988)
            Slot33.LabelText = StringTable.ReadString(81043)
            GetSlot31().Text = StringTable.ReadString(81082)
        Else
            Slot12.LabelText = StringTable.ReadString(81129)
            Slot33.LabelText = StringTable.ReadString(74724)
            GetSlot31().Text = StringTable.ReadString(74636)
        End If

        Select Case Chart.PlotType
            Case BarChartRenderer.PlotKind.First
                _fontName = StringTable.ReadString(64834)
                ' For this plot kind and the Third/Fourth kinds, _colorName repeats _fontName;
                ' only the Second kind reads a separate string.
                _colorName = _fontName
                _formatString = StringTable.ReadString(81172)
                _exportPath = StringTable.ReadString(81191)
                If Chart.NumFactors = 1 Then                    '1 Factor
                    _lastError = StringTable.ReadString(81210)
                    _patternName = StringTable.ReadString(81333)
                Else                                            '2 Factors
                    _lastError = StringTable.ReadString(81378)
                    _patternName = StringTable.ReadString(81576)
                End If
                _sheetName = StringTable.ReadString(81671)
                _dataFileName = StringTable.ReadString(81754)
                _templateName = StringTable.ReadString(81787)

            Case BarChartRenderer.PlotKind.Third, BarChartRenderer.PlotKind.Fourth
                _fontName = StringTable.ReadString(81870)
                _colorName = _fontName
                _formatString = StringTable.ReadString(81172)
                _exportPath = StringTable.ReadString(81191)
                If Chart.NumFactors = 1 Then                    '1 Factor
                    _lastError = StringTable.ReadString(81897)
                    _patternName = StringTable.ReadString(82107)
                Else                                            '2 Factors
                    _lastError = StringTable.ReadString(82160)
                    _patternName = StringTable.ReadString(82448)
                End If
                _sheetName = StringTable.ReadString(81671)
                _dataFileName = StringTable.ReadString(81754)
                _templateName = StringTable.ReadString(81787)

            Case BarChartRenderer.PlotKind.Second
                _fontName = StringTable.ReadString(82551)
                _colorName = StringTable.ReadString(82606)
                _formatString = StringTable.ReadString(82631)
                _exportPath = StringTable.ReadString(82646)
                If Chart.NumFactors = 1 Then                    'Single Factor
                    _lastError = StringTable.ReadString(82661)
                    _patternName = StringTable.ReadString(81333)
                Else                                            'Two Factors
                    _lastError = StringTable.ReadString(82774)
                    _patternName = StringTable.ReadString(81576)
                End If
                _sheetName = StringTable.ReadString(81671)
                _dataFileName = StringTable.ReadString(81754)
                _templateName = StringTable.ReadString(81787)
        End Select
        ' The window caption joins _fontName, a separator string and a factor-count-specific
        ' suffix. The zoom menu item reuses the same prefix.
        Text = _fontName & StringTable.ReadString(82976) & If(Chart.NumFactors = 1, StringTable.ReadString(83042), StringTable.ReadString(82997))
        ZoomMenuItem.Text = _fontName & StringTable.ReadString(83085)
    End Sub



    ''' <summary>
    ''' Works out four flags: axis23 covers YAxis with XAxis2, axis01 covers XAxis with YAxis2. Each
    ''' flag is 1 when any matching tick, grid or, for major, reference line is active.
    ''' </summary>
    Private Sub UpdateAxisControls()
        _axis23MajorEnabled = 0
        _axis23MinorEnabled = 0
        _axis01MajorEnabled = 0
        _axis01MinorEnabled = 0

        If Chart.Axis(Enums._Axis.YAxis).TickMinor.Active <> 0 Then _axis23MinorEnabled = 1
        If Chart.Axis(Enums._Axis.XAxis2).TickMinor.Active <> 0 Then _axis23MinorEnabled = 1
        If Chart.Axis(Enums._Axis.YAxis).GridMinor.Active <> 0 Then _axis23MinorEnabled = 1
        If Chart.Axis(Enums._Axis.XAxis2).GridMinor.Active <> 0 Then _axis23MinorEnabled = 1
        If Chart.Axis(Enums._Axis.XAxis).TickMinor.Active <> 0 Then _axis01MinorEnabled = 1
        If Chart.Axis(Enums._Axis.YAxis2).TickMinor.Active <> 0 Then _axis01MinorEnabled = 1
        If Chart.Axis(Enums._Axis.XAxis).GridMinor.Active <> 0 Then _axis01MinorEnabled = 1
        If Chart.Axis(Enums._Axis.YAxis2).GridMinor.Active <> 0 Then _axis01MinorEnabled = 1
        If Chart.Axis(Enums._Axis.YAxis).TickMajor.Active <> 0 Then _axis23MajorEnabled = 1
        If Chart.Axis(Enums._Axis.YAxis).GridMajor.Active <> 0 Then _axis23MajorEnabled = 1
        ' Major flags also count the reference line, which the minor flags do not check.
        If Chart.Axis(Enums._Axis.YAxis).Ref.Active <> 0 Then _axis23MajorEnabled = 1
        If Chart.Axis(Enums._Axis.XAxis2).TickMajor.Active <> 0 Then _axis23MajorEnabled = 1
        If Chart.Axis(Enums._Axis.XAxis2).GridMajor.Active <> 0 Then _axis23MajorEnabled = 1
        If Chart.Axis(Enums._Axis.XAxis2).Ref.Active <> 0 Then _axis23MajorEnabled = 1
        If Chart.Axis(Enums._Axis.XAxis).TickMajor.Active <> 0 Then _axis01MajorEnabled = 1
        If Chart.Axis(Enums._Axis.XAxis).GridMajor.Active <> 0 Then _axis01MajorEnabled = 1
        If Chart.Axis(Enums._Axis.XAxis).Ref.Active <> 0 Then _axis01MajorEnabled = 1
        If Chart.Axis(Enums._Axis.YAxis2).TickMajor.Active <> 0 Then _axis01MajorEnabled = 1
        If Chart.Axis(Enums._Axis.YAxis2).GridMajor.Active <> 0 Then _axis01MajorEnabled = 1
        If Chart.Axis(Enums._Axis.YAxis2).Ref.Active = Enums._YesNoType.Yes Then _axis01MajorEnabled = 1

        ' A log scale clears both flags of its group, whatever was active. For example, XAxis grid
        ' major on with YAxis2 on Log leaves _axis01MajorEnabled at 0.
        Select Case Chart.Axis(Enums._Axis.YAxis2).Scale
            Case Enums._LinearLog.Linear
            Case Enums._LinearLog.Log
                _axis01MajorEnabled = 0
                _axis01MinorEnabled = 0
        End Select

        Select Case Chart.Axis(Enums._Axis.YAxis).Scale
            Case Enums._LinearLog.Linear
            Case Enums._LinearLog.Log
                _axis23MajorEnabled = 0
                _axis23MinorEnabled = 0
        End Select

        ' Only the axis01 flags drive buttons here: major enables the browse button and minor the
        ' apply button. The axis23 flags are only stored.
        If _axis01MajorEnabled = 0 Then GetBrowseButton().Enabled = False Else GetBrowseButton().Enabled = True
        If _axis01MinorEnabled = 0 Then GetApplyButton().Enabled = False Else GetApplyButton().Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the checked legend list in display order and selects list index LSelI afterward.
    ''' </summary>
    Private Sub FillLegendItems(ByVal LSelI As Integer)
        Dim ListNo As String, LName As String
        Dim CheckState As Boolean, I As Integer

        GetListBoxGroupLegend().Items.Clear()
        If Chart.NumFactors = 1 Then
            ListNo = StringTable.ReadString(62041)
        Else
            ListNo = StringTable.ReadString(83098)
        End If
        ' Legend entries are 1-based up to NumGLab. With NumGLab = 0 the loop does not run and the
        ' list stays empty.
        For I = 1 To Chart.Legend.NumGLab
            ' Each entry shows the group number taken from GroupOrder at that position, so entry 1
            ' may name group 3 when the groups are reordered.
            LName = ListNo & Chart.Legend.GroupOrder(I).ToString
            CheckState = True
            ' An entry is checked unless its group label's Show is No. The label is looked up by
            ' group number, not by list position.
            If Chart.Legend.GroupLabels(Chart.Legend.GroupOrder(I)).Show = Enums._YesNoType.No Then CheckState = False
            GetListBoxGroupLegend().Items.Add(LName, CheckState)
        Next I
        ' LSelI is a zero-based list index and must be below NumGLab, or the ListBox throws
        ' ArgumentOutOfRangeException.
        If Chart.Legend.NumGLab > 0 Then GetListBoxGroupLegend().SelectedIndex = LSelI
    End Sub

    ''' <summary>
    ''' The handler is attached before the value is assigned, so the assignment can itself raise
    ''' SpinValueChanged when the value changes.
    ''' </summary>
    Private Sub BindSpinBox(ByRef VariableNo As SpinBoxNC, ByVal GivenNo As Integer)
        If _eventsWired = False Then AddHandler VariableNo.ValueChanged, AddressOf SpinValueChanged
        VariableNo.Value = GivenNo
    End Sub

    Private Sub BindButton(ByRef WhichButton As Button)
        If _eventsWired = False Then AddHandler WhichButton.Click, AddressOf OnChartItemClick
    End Sub

    ''' <summary>
    ''' Wires the three split-button events on the first pass, then redraws the button image from
    ''' the given fill structure on every call.
    ''' </summary>
    Private Sub BindSplitButton(ByRef getButton As SplitButton, ByRef StructToProc As LegendStructures.FillStructure)
        If _eventsWired = False Then
            AddHandler getButton.ButtonClicked, AddressOf OnFillButtonClick
            AddHandler getButton.CustomButtonClicked, AddressOf ColorButtonClick
            AddHandler getButton.GetWindowReady, AddressOf OnColorButtonDropDown
        End If
        PlotRenderer3.UpdateSplitButtonImage(1, 0, getButton, StructToProc)
    End Sub

    ''' <summary>
    ''' WhichType 0 unchecks the box and disables the dependent control. Any other value, for
    ''' example 2, checks the box and enables the control.
    ''' </summary>
    Private Sub BindCheckBox(ByRef wchBoxFill As CheckBox, ByRef ControlToEny As Control, ByRef WhichType As Integer)
        ' Wired before Checked is set, so a change of state here can fire CheckBoxChecked.
        If _eventsWired = False Then AddHandler wchBoxFill.CheckedChanged, AddressOf CheckBoxChecked
        If WhichType = 0 Then
            ControlToEny.Enabled = False
            wchBoxFill.Checked = False
        Else
            ControlToEny.Enabled = True
            wchBoxFill.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the overload above, for a box with no dependent control.
    ''' </summary>
    Private Sub BindCheckBox(ByRef wchBoxFill As CheckBox, ByRef WhichType As Integer)
        If _eventsWired = False Then AddHandler wchBoxFill.CheckedChanged, AddressOf CheckBoxChecked
        If WhichType = 0 Then
            wchBoxFill.Checked = False
        Else
            wchBoxFill.Checked = True
        End If
    End Sub

    Private Sub BindComboBoxText(ByRef CboToAdd As ComboBoxNC, ByVal GivString As String, ByVal VariableName As String)
        If _eventsWired = False Then
            ' Leaving the box and changing its selection both route to OnComboBoxChanged, so typed
            ' text is handled as well as picked items.
            AddHandler CboToAdd.Leave, AddressOf OnComboBoxChanged
            AddHandler CboToAdd.SelectedValueChanged, AddressOf OnComboBoxChanged
        End If
        ' Items are filled before Text is set, so the given value is applied against the new list.
        ChartHelpers.FillComboFromDelimited(CboToAdd, GivString)
        CboToAdd.Text = VariableName
    End Sub

    ''' <summary>
    ''' Splits one stored value into two parts for two combo boxes that share the same item list.
    ''' </summary>
    Private Sub BindComboBoxPair(ByRef CboToAdd1 As ComboBoxNC, ByRef CboToAdd2 As ComboBoxNC,
            ByVal GivString As String, ByVal VariableName As String)
        Dim StrArray() As String = {StringTable.ReadString(2962)}
        Dim SLCount As Integer
        Dim FactorA, FactorB As String

        SLCount = SeriesModule.SplitByAnyChar(VariableName, StringTable.ReadString(78222), StrArray)
        ' The split result is read from index 1 upward. With one part the second box gets an empty
        ' string, and with none both do.
        If SLCount >= 1 Then FactorA = StrArray(1) Else FactorA = ""
        If SLCount >= 2 Then FactorB = StrArray(2) Else FactorB = ""
        BindComboBoxText(CboToAdd1, GivString, FactorA)
        BindComboBoxText(CboToAdd2, GivString, FactorB)
    End Sub

    ''' <summary>
    ''' SetIndex must be -1 or within the items just filled from GivString, or the assignment
    ''' throws.
    ''' </summary>
    Private Sub BindComboBoxIndex(ByRef CboToSI As ComboBoxNC, ByVal GivString As String, ByVal SetIndex As Integer)
        If _eventsWired = False Then AddHandler CboToSI.SelectedIndexChanged, AddressOf OnLayoutComboChanged
        ChartHelpers.FillComboFromDelimited(CboToSI, GivString)
        CboToSI.SelectedIndex = SetIndex
    End Sub

End Class
End Namespace
