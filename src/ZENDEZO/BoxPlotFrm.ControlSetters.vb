' Loads the box-plot settings held in _boxPlot into the form's combo boxes, spin boxes, check
' boxes, radio buttons and split buttons, and handles check-box changes coming back from the user.
' Each setter follows one pattern: while _isReady is False it attaches the form's change handler
' to the control, then it pushes the stored value into the control on every call. A setter called
' again once _isReady is True therefore only refreshes the value and never adds a second handler.
' All check boxes share one CheckedChanged handler that finds the sender by Name, hands its state
' and the matching _boxPlot field to PlotRenderer3, and then calls RunBackgroundUpdate.
' ResolvePlotFill works apart from the setters: it picks the header text and fill group for the
' current plot kind, first turning Slot6 into a concrete kind.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BoxPlotFrm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Returns three results through ByRef: HeaderStr, FillG and Valid. The caller must pass
    ''' variables it can read back. If PlotType matches none of the cases below, all three keep
    ''' whatever values the caller passed in. TB only matters for Slot0 when the box has sections.
    ''' </summary>
    Private Sub ResolvePlotFill(ByRef HeaderStr As String, ByRef FillG As LegendStructures.FillGroupsStructure, ByRef Valid As Boolean, ByVal TB As Enums._TopBottom)
        ' Slot6 is never answered directly. It is rewritten to another kind, resolved by
        ' recursion, and then restored (see below).
        Select Case _boxPlot.PlotType
            Case LegendDrawing.PlotKind.Slot0
                ' With NumSections = 0 there is a single box, so Side(0) supplies the fill
                ' whatever TB says. Only a nonzero count splits the box into a top and a bottom
                ' side.
                If _boxPlot.Box.NumSections = 0 Then
                    HeaderStr = StringTable.ReadString(112423)
                    FillG = _boxPlot.Box.Side(0).BoxFill
                Else
                    ' Bottom selects Side(1). Every other TB value, not just Top, falls to
                    ' Side(0). The check-box handler uses the same pairing, with Side(0) and
                    ' Side(1) controls for each box element.
                    If TB = Enums._TopBottom.Bottom Then
                        HeaderStr = StringTable.ReadString(112749)
                        FillG = _boxPlot.Box.Side(1).BoxFill
                    Else
                        HeaderStr = StringTable.ReadString(112519)
                        FillG = _boxPlot.Box.Side(0).BoxFill
                    End If
                End If
                ' Every branch that yields a fill group sets Valid to True. Only Slot5 sets it
                ' False.
                Valid = True
            Case LegendDrawing.PlotKind.Slot1
                HeaderStr = StringTable.ReadString(114300)
                FillG = _boxPlot.ErrBar.Fill
                Valid = True
            Case LegendDrawing.PlotKind.Slot3
                HeaderStr = StringTable.ReadString(120527)
                FillG = _boxPlot.HP.Histo.FillG
                Valid = True
            Case LegendDrawing.PlotKind.Slot2
                HeaderStr = StringTable.ReadString(114120)
                FillG = _boxPlot.Density.Fill
                Valid = True
            Case LegendDrawing.PlotKind.Slot4
                HeaderStr = StringTable.ReadString(120556)
                ' Slot4 has no fill group of its own, so AxisHelper.ToFillGroups builds one from
                ' the DotPlot settings.
                FillG = AxisHelper.ToFillGroups(_boxPlot.DotPlot)
                Valid = True
            Case LegendDrawing.PlotKind.Slot5
                ' Slot5 has no fill at all. Callers must check Valid before using FillG, because
                ' FillG is Nothing here.
                HeaderStr = ""
                FillG = Nothing
                Valid = False
            ' Picks the first shown element in a fixed priority order: percentile, box, density,
            ' dot plot, error bar, then the one under HP.Active. For example, with
            ' ShowPercentilePlot = 0, ShowBoxPlot = 0 and ShowDensity = 1, PlotType becomes Slot2.
            ' The recursive call then returns the density header and Density.Fill with Valid True.
            Case LegendDrawing.PlotKind.Slot6
                ' Each flag is compared with exactly 1. A value such as 2 or -1 counts as not
                ' shown and passes to the next test.
                If _boxPlot.PTile.ShowPercentilePlot = 1 Then
                    ' A shown percentile plot maps to Slot0, the same kind as the box plot. The
                    ' header and fill therefore come from Box.Side, not from PTile.
                    _boxPlot.PlotType = LegendDrawing.PlotKind.Slot0
                ElseIf _boxPlot.Box.ShowBoxPlot = 1 Then
                    _boxPlot.PlotType = LegendDrawing.PlotKind.Slot0
                ElseIf _boxPlot.Density.ShowDensity = 1 Then
                    _boxPlot.PlotType = LegendDrawing.PlotKind.Slot2
                ElseIf _boxPlot.Box.ShowDotPlot = 1 Then
                    _boxPlot.PlotType = LegendDrawing.PlotKind.Slot4
                ElseIf _boxPlot.ErrBar.ShowErrorBar = 1 Then
                    _boxPlot.PlotType = LegendDrawing.PlotKind.Slot1
                ElseIf _boxPlot.HP.Active = 1 Then
                    _boxPlot.PlotType = LegendDrawing.PlotKind.Slot3
                Else
                    _boxPlot.PlotType = LegendDrawing.PlotKind.Slot0
                End If
                ' The recursion goes exactly one level deep. PlotType was just set to a kind other
                ' than Slot6, so the inner call cannot reach this branch again.
                ResolvePlotFill(HeaderStr, FillG, Valid, TB)
                ' Restores Slot6 so the temporary rewrite is not visible to later code. Without
                ' this line the stored plot kind would stay fixed at whichever element won the
                ' priority test. If the inner call throws, this line is skipped and the rewrite
                ' stays in place.
                _boxPlot.PlotType = LegendDrawing.PlotKind.Slot6
        End Select
    End Sub
#Region "GUI Interface"
    ''' <summary>
    ''' Header is the delimited item list handed to ChartHelpers.FillComboFromDelimited. The list is
    ''' loaded only on the first pass, while _isReady is False, so later calls reuse the items
    ''' already loaded.
    ''' </summary>
    Private Sub SetComboBoxIndex(ByRef Xcombo As RenlevoControls.ComboBoxNC, ByVal Header As String, ByVal Value As Integer)
        'Purpose: This procedure manually loads the control

        'Local variables
        'None

        'Body of Procedure
        If Not _isReady Then
            ' This combo reports changes to OnSplitterResizeRedraw. The other combo setters below
            ' use OnComboSelectionChanged or OnInputTextChanged instead.
            AddHandler Xcombo.SelectedIndexChanged, AddressOf Me.OnSplitterResizeRedraw
            'Load the combobox
            ChartHelpers.FillComboFromDelimited(Xcombo, Header)
        End If
        ' Runs on every call, so reloading settings moves the selection without rebuilding the
        ' list. Value must be a valid index into the items loaded on the first pass.
        Xcombo.SelectedIndex = Value
    End Sub
    ''' <summary>
    ''' Wires ValueChanged once, then sets Value on every call.
    ''' </summary>
    Private Sub SetSpinValue(ByRef Xtext As RenlevoControls.SpinBoxNC, ByVal Value As Integer)
        'Purpose: This procedure manually loads the control

        'Local variables
        'None

        'Body of Procedure
        If Not _isReady Then
            AddHandler Xtext.ValueChanged, AddressOf Me.HandleSpinBoxValueChanged
        End If
        ' Value is an Integer, so a stored setting reaches the spin box as a whole number.
        Xtext.Value = Value
    End Sub
    ''' <summary>
    ''' Only attaches the click handler. A button has no stored value to push, so calls after
    ''' _isReady turns True do nothing.
    ''' </summary>
    Private Sub WireButtonClick(ByRef Xbutton As System.Windows.Forms.Button)
        If Not _isReady Then
            AddHandler Xbutton.Click, AddressOf Me.OnOptionButtonClick
        End If
    End Sub
    ''' <summary>
    ''' The split button raises three events: its main part, its custom part, and GetWindowReady.
    ''' Each event is wired once to its own selector handler.
    ''' </summary>
    Private Sub SetSplitButtonState(ByRef SpinBtn As RenlevoControls.SplitButton, ByRef Value As Integer)
        If Not _isReady Then
            AddHandler SpinBtn.ButtonClicked, AddressOf OnSelectorIndexChanged
            AddHandler SpinBtn.CustomButtonClicked, AddressOf OnSelectorRefresh
            AddHandler SpinBtn.GetWindowReady, AddressOf OnSelectorEnter
        End If
        ' The button image is redrawn from Value on every call, so a reload refreshes the color
        ' shown even when no handlers are added.
        PlotRenderer3.RenderColorButton(0, SpinBtn, Value)
    End Sub
    ''' <summary>
    ''' Same three-event wiring as the color split button, but the events go to the fill handlers.
    ''' The image comes from a FillStructure rather than an integer.
    ''' </summary>
    Private Sub ConfigureSplitFill(ByRef FillButton As RenlevoControls.SplitButton, ByRef FS As LegendStructures.FillStructure)
        If Not _isReady Then
            AddHandler FillButton.ButtonClicked, AddressOf OnFillButtonClick
            AddHandler FillButton.CustomButtonClicked, AddressOf OnFillPickerClick
            AddHandler FillButton.GetWindowReady, AddressOf OnPickerResetClick
        End If
        ' Called on every pass, so the button always shows the current FS.
        PlotRenderer3.UpdateSplitButtonImage(1, 0, FillButton, FS)
    End Sub

    ''' <summary>
    ''' Shared CheckedChanged handler for the boxes that the check-box binding procedures wire up. Each
    ''' case writes the box back into the _boxPlot setting it was loaded from and enables its controls
    ''' the same way the binding procedure does; every change ends with a redraw.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged_1(ByVal sender As Object, ByVal e As EventArgs)
        ' While settings are being loaded, each setter assigns Checked after wiring this handler,
        ' so the handler fires. This guard drops those events. Without it, loading would write
        ' every value straight back into _boxPlot and call RunBackgroundUpdate once per box.
        If Not _isReady Then Exit Sub
        ' Matches by control Name, so each wired box needs a unique Name. VB runs only the first
        ' Case that matches, so if two names were equal the later Case could never run. CType
        ' throws if the sender is not a CheckBox.
        Select Case CType(sender, System.Windows.Forms.CheckBox).Name
            Case checkBox4.Name
                ' Boxes sent to SetFlagFromCheckBox have no dependent control to enable. The
                ' ToggleControlAndFlag cases also pass the panel or button the box governs.
                PlotRenderer3.SetFlagFromCheckBox(checkBox4, _boxPlot.Box.NumSections)
            Case CheckBox063.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox063, PanelNC62, _boxPlot.Labs.Title1(2).Active)
            Case CheckBox073.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox073, PanelNC5, _boxPlot.Labs.Title2(2).Active)
            Case CheckBox09.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox09, PanelNC4, _boxPlot.Labs.Title1(3).Active)
            Case CheckBox082.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox082, PanelNC3, _boxPlot.Labs.Title2(3).Active)
            Case CheckBox45.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox45, PanelNC2, _boxPlot.Labs.Title1(0).Active)
            Case CheckBox46.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox46, PanelNC1, _boxPlot.Labs.Title2(0).Active)
            Case CheckBox37.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox37, PanelNC82, _boxPlot.Labs.Title1(1).Active)
            Case CheckBox382.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox382, panelNC7, _boxPlot.Labs.Title2(1).Active)
            Case LegendCheckBox.Name
                ' The box elements come in Side(0) and Side(1) pairs, matching the top and bottom
                ' sides that ResolvePlotFill picks by TB.
                PlotRenderer3.ToggleControlAndFlag(LegendCheckBox, Button052, _boxPlot.Box.Side(0).ShowBoxFill)
            Case CheckBox053.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox053, Button082, _boxPlot.Box.Side(1).ShowBoxFill)
            Case NotchCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(NotchCheckBox, Button042, _boxPlot.Box.Side(0).ShowBoxBorder)
            Case CheckBox092.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox092, Button122, _boxPlot.Box.Side(1).ShowBoxBorder)
            Case CheckBox072.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox072, Panel02, _boxPlot.Box.Side(0).ShowWhisker)
            Case CheckBox06.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox06, Panel03, _boxPlot.Box.Side(1).ShowWhisker)
            Case CheckBox08.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox08, Panel042, _boxPlot.Box.Side(0).ShowCrossbar)
            Case CheckBox022.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox022, Panel05, _boxPlot.Box.Side(1).ShowCrossbar)
            Case CheckBox03.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox03, PanelNC13, _boxPlot.Box.ShowMedianLine)
            Case CheckBox042.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox042, Button062, _boxPlot.Box.ShowMedianSymbol)
            Case CheckBox13.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox13, ResetButton, _boxPlot.Box.ShowDotPlot)
            Case CheckBoxSlot1.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxSlot1, _boxPlot.Box.Jitter)
            Case MedianCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(MedianCheckBox, Button02, _boxPlot.Box.Side(0).ShowMildOutliers)
            Case CheckBox10.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox10, Button13, _boxPlot.Box.Side(1).ShowMildOutliers)
            Case OutlierCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(OutlierCheckBox, Button01, _boxPlot.Box.Side(0).ShowSevereOutliers)
            Case CheckBox112.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox112, Button143, _boxPlot.Box.Side(1).ShowSevereOutliers)
            Case CheckBox122.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox122, _boxPlot.Box.Notched)
            Case CheckBoxControl1.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl1, PanelControl9, _boxPlot.DataLabel.Active)
            Case CheckBoxSlot4.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot4, GetButtonOrange12(), _boxPlot.Density.ShowDensity)
            Case CheckBoxSlot2.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot2, ButtonSlot3, _boxPlot.Density.ShowFill)
            Case CheckBoxSlot3.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot3, ButtonSlot42, _boxPlot.Density.ShowBorder)
            Case CheckBox11.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox11, GetButtonOrange5(), _boxPlot.HP.Active)
            Case CheckBox7.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox7, button1, _boxPlot.HP.Histo.ActiveFill)
            Case CheckBox9.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox9, Panel112, _boxPlot.HP.Histo.ActiveLine)
            Case CheckBox132.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox132, _boxPlot.HP.InteriorLines)
            Case CheckBox19.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox19, Panel032, _boxPlot.Axis(0).Label.Active)
            Case CheckBox18.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox18, Panel24, _boxPlot.Axis(1).Label.Active)
            Case CheckBox24.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox24, Panel10, _boxPlot.Axis(2).Label.Active)
            Case CheckBox172.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox172, Panel202, _boxPlot.Axis(3).Label.Active)
            Case CheckBox212.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox212, Panel04, _boxPlot.Axis(0).Line.Active)
            Case CheckBox202.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox202, panel28, _boxPlot.Axis(1).Line.Active)
            Case CheckBox232.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox232, panelNC10, _boxPlot.Axis(2).Line.Active)
            Case CheckBox222.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox222, PanelNC93, _boxPlot.Axis(3).Line.Active)
            Case CheckBoxSlot26.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot26, PanelSlot21, _boxPlot.Axis(0).Ref.Active)
            Case CheckBoxSlot33.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot33, PanelSlot27, _boxPlot.Axis(1).Ref.Active)
            Case CheckBoxSlot09.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot09, PanelSlot02, _boxPlot.Axis(2).Ref.Active)
            Case CheckBox15.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox15, PanelSlot06, _boxPlot.Axis(3).Ref.Active)
            Case CheckBoxControl6.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxControl6, _boxPlot.ReverseGroupAxisOrder)
            Case CheckBoxSlot32.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot32, ButtonSlot18, _boxPlot.Axis(0).TickMajor.Active)
            Case CheckBoxSlot25.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot25, ButtonSlot19, _boxPlot.Axis(1).TickMajor.Active)
            Case CheckBoxSlot16.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot16, ButtonSlot11, _boxPlot.Axis(0).TickMinor.Active)
            Case CheckBoxSlot15.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot15, ButtonSlot12, _boxPlot.Axis(1).TickMinor.Active)
            Case CheckBoxSlot01.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot01, Button7, _boxPlot.Axis(2).TickMajor.Active)
            Case CheckBoxSlot05.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot05, Button5, _boxPlot.Axis(3).TickMajor.Active)
            Case CheckBox1.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox1, SplitButton12, _boxPlot.PlotData.ShowBackgroundFrame)
            Case CheckBox26.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox26, panel62, _boxPlot.PlotData.ShowBackgroundFill)
            Case checkBox3.Name
                PlotRenderer3.ToggleControlAndFlag(checkBox3, Panel53, _boxPlot.PlotData.ShowInteriorFill)
            ' The getter is called both when testing this Case and again inside it. It must return
            ' the same control both times for the match and the update to agree.
            Case GetCheckBoxControl24().Name
                PlotRenderer3.SetFlagFromCheckBox(GetCheckBoxControl24(), _boxPlot.OverlayAddedPlots)
            Case CheckBoxControl5.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxControl5, _boxPlot.OverlaySubgroups)
            Case CheckReverseSubgroupOrder.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckReverseSubgroupOrder, _boxPlot.ReverseSubGroupOrder)
            Case GetCheckBoxNC8().Name
                ' This overload passes two dependent controls, a split button and a button, so
                ' both follow the one flag.
                PlotRenderer3.ToggleControlAndFlag(GetCheckBoxNC8(), GetSplitButton1(), GetButtonNC3(), _boxPlot.Box.Side(0).ShowConnectBetween)
            Case GetCheckBoxNC7().Name
                PlotRenderer3.ToggleControlAndFlag(GetCheckBoxNC7(), GetSplitButton2(), GetButtonNC1(), _boxPlot.Box.ShowConnectBetween50)
            Case GetCheckBoxNC1().Name
                PlotRenderer3.ToggleControlAndFlag(GetCheckBoxNC1(), GetSplitButton3(), GetButtonNC8(), _boxPlot.Box.Side(1).ShowConnectBetween)
            Case CheckBoxControl34.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl34, GetSplitButtonControl30(), GetButtonControl32(), _boxPlot.Box.ShowConnectBetweenMeans)
            Case GetCheckBoxNC3().Name
                PlotRenderer3.ToggleControlAndFlag(GetCheckBoxNC3(), ButtonNC4, _boxPlot.Box.Side(0).ShowConnectWithin)
            Case GetCheckBoxNC2().Name
                PlotRenderer3.ToggleControlAndFlag(GetCheckBoxNC2(), ButtonNC2, _boxPlot.Box.ShowConnectWithin50)
            Case GetCheckBoxNC9().Name
                PlotRenderer3.ToggleControlAndFlag(GetCheckBoxNC9(), ButtonNC9, _boxPlot.Box.Side(1).ShowConnectWithin)
            Case CheckBoxControl26.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl26, GetButtonControl28(), _boxPlot.Box.ShowConnectWithinMeans)
            Case CheckBoxNC4.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC4, ButtonNC5, _boxPlot.Box.Side(0).ShowBoxExtensions)
            Case CheckBoxNC5.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC5, ButtonNC6, _boxPlot.Box.Side(1).ShowBoxExtensions)
            Case GetCheckBoxNC6().Name
                PlotRenderer3.ToggleControlAndFlag(GetCheckBoxNC6(), ButtonNC7, _boxPlot.Box.ShowMedianExtension)
            Case CheckBoxControl36.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl36, GetButtonOrange01(), _boxPlot.Box.ShowBoxPlot)
            Case CheckBoxSlot5.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot5, ButtonSlot5, _boxPlot.PTile.OutLine.Active)
            Case CheckBoxSlot6.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot6, ShowButton, _boxPlot.PTile.ShowPercentilePlot)
            Case CheckBoxControl3.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl3, PanelControl11, _boxPlot.ErrBar.ShowRawSymbol)
            Case CheckBoxControl4.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl4, GetSpinBoxControl1(), LabelControl7, _boxPlot.ErrBar.JitterRawData)
            Case CheckBox32.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox32, GetButtonOrange3(), _boxPlot.ErrBar.ShowErrorBar)
            Case CheckBoxControl54.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl54, Button, _boxPlot.ErrBar.ShowSymbol)
            Case CheckBox14.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox14, ButtonControl52, _boxPlot.ErrBar.ShowFill)
            Case CheckBox23.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox23, ButtonControl53, _boxPlot.ErrBar.ShowBorder)
            Case CheckBoxControl41.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl41, PanelControl422, _boxPlot.ErrBar.ShowLine)
            Case CheckBoxControl45.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl45, PanelControl16, _boxPlot.ErrBar.ShowCrossBar)
            Case checkBox2.Name
                PlotRenderer3.ToggleControlAndFlag(checkBox2, Panel13, _boxPlot.Legend.Label.Active)
            Case CheckBox17.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox17, panel2, _boxPlot.Legend.Label2.Active)
            Case CheckBox052.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox052, _boxPlot.Legend.Active)
            Case ShowOutliersBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowOutliersBox, ExportSplitButton, _boxPlot.Legend.ShowFrame)
            Case LogScaleBox.Name
                PlotRenderer3.ToggleControlAndFlag(LogScaleBox, ChartPanel, _boxPlot.Legend.ShowFill)
            Case CheckBoxSlot100.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot100, PanelSlot102, panel32, _boxPlot.Legend.ShowGroups)
            Case CheckBox33.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox33, PanelControl382, _boxPlot.LegendBP.Active)
            Case CheckBoxSlot54.Name
                ' The legend label groups are all addressed at index 1 of their arrays, so only
                ' that element is read or written here.
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxSlot54, _boxPlot.Legend.GroupLabels(1).NewColumn)
            Case CheckBoxNC68.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxNC68, _boxPlot.Legend.TextLabels(1).NewColumn)
            Case CheckBox22.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox22, _boxPlot.Legend.ValueLabels2(1).NewColumn)
            Case CheckBox40.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox40, _boxPlot.Legend.SymbolLabels(1).NewColumn)
            Case CheckBoxSlot53.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot53, GetSpinBoxSlot44(), _boxPlot.Legend.GroupLabels(1).ShowVertSpace)
            Case CheckBoxNC66.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC66, GetSpinBoxNC64(), _boxPlot.Legend.TextLabels(1).ShowVertSpace)
            Case CheckBox21.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox21, GetSpinBox11(), _boxPlot.Legend.ValueLabels2(1).ShowVertSpace)
            Case CheckBox39.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox39, GetSpinBox31(), _boxPlot.Legend.SymbolLabels(1).ShowVertSpace)
            Case CheckBoxSlot52.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot52, PanelSlot48, _boxPlot.Legend.GroupLabels(1).CustomTitle)
            Case CheckBoxNC63.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC63, PanelNC54, _boxPlot.Legend.TextLabels(1).CustomTitle)
            Case CheckBox20.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox20, Panel162, _boxPlot.Legend.ValueLabels2(1).CustomTitle)
            Case CheckBox38.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox38, Panel34, _boxPlot.Legend.SymbolLabels(1).CustomTitle)
            Case CheckBox07.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox07, ButtonSlot46, _boxPlot.Legend.GroupLabels(1).CustomFont)
            Case CheckBox05.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox05, GetTextBoxSlot47(), _boxPlot.Legend.GroupLabels(1).CustomLabel)
            Case CheckBox062.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox062, ButtonSlot45, _boxPlot.Legend.GroupLabels(1).CustomLayout)
            Case CheckBox04.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox04, Panel012, _boxPlot.Legend.GroupLabels(1).CustomSize)
            Case CheckBoxControl56.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl56, PanelControl44, _boxPlot.LegendBP.Lab(1).ShowByGroups)
            Case checkBox5.Name
                PlotRenderer3.ToggleControlAndFlag(checkBox5, GetTextBox1(), _boxPlot.LegendBP.Lab(1).CustomLabel)
            Case CheckBoxControl84.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl84, ButtonControl80, _boxPlot.LegendBP.Lab(1).CustomFont)
            Case CheckBoxControl82.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl82, ButtonControl78, _boxPlot.LegendBP.Lab(1).CustomLayout)
            Case CheckBox16.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox16, Panel110, _boxPlot.LegendBP.Lab(1).CustomSize)
            Case CheckBoxControl76.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxControl76, _boxPlot.LegendBP.Lab(1).NewColumn)
            Case CheckBoxControl74.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl74, SpinBoxControl72, _boxPlot.LegendBP.Lab(1).ShowVertSpace)
            Case CheckBoxControl70.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl70, PanelControl62, _boxPlot.LegendBP.Lab(1).CustomTitle)
            Case CheckBoxNC88.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC88, ButtonNC76, _boxPlot.Legend.TextLabels(1).CustomFont)
            Case CheckBoxNC86.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC86, ButtonNC74, _boxPlot.Legend.TextLabels(1).CustomLayout)
            Case CheckBoxNC84.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC84, GetSpinBoxNC72(), _boxPlot.Legend.TextLabels(1).CustomWidth)
            Case CheckBoxNC82.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC82, GetSpinBoxNC70(), _boxPlot.Legend.TextLabels(1).CustomLength)
            Case CheckBox28.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox28, Button152, _boxPlot.Legend.ValueLabels2(1).CustomFont)
            Case CheckBox27.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox27, Button142, _boxPlot.Legend.ValueLabels2(1).CustomLayout)
            Case CheckBox262.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox262, GetSpinBox13(), _boxPlot.Legend.ValueLabels2(1).CustomWidth)
            Case CheckBox25.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox25, GetSpinBox122(), _boxPlot.Legend.ValueLabels2(1).CustomLength)
            Case CheckBox48.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox48, Button332, _boxPlot.Legend.SymbolLabels(1).CustomFont)
            Case CheckBox47.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox47, Button32, _boxPlot.Legend.SymbolLabels(1).CustomLayout)
            Case CheckBox44.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox44, Panel41, _boxPlot.Legend.SymbolLabels(1).CustomSize)
            Case CheckBox133.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox133, SplitButton6, _boxPlot.Axis(0).GridMajor.Active)
            Case CheckBox152.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox152, SplitButton5, _boxPlot.Axis(0).GridMinor.Active)
            Case CheckBox142.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox142, panelNC14, _boxPlot.GridLine1(1).Active)
            Case CheckBox12.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox12, PanelNC13, _boxPlot.GridLine2(1).Active)
            Case CheckBox102.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox102, SplitButton9, _boxPlot.Axis(3).GridMajor.Active)
            Case CheckBoxNC24.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC24, SplitButton26, _boxPlot.Axis(3).GridMinor.Active)
            Case CheckBox113.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox113, PanelNC12, _boxPlot.GridLine1(0).Active)
            Case CheckBox162.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox162, PanelNC152, _boxPlot.GridLine2(0).Active)
        End Select
        ' Runs after every event that passes the _isReady guard. That includes a box whose Name
        ' matches no Case, which still triggers the update without touching _boxPlot.
        RunBackgroundUpdate()
    End Sub

    ''' <summary>
    ''' Loader for a box that enables its control when checked. Value 0 disables the control and
    ''' clears the box. Any other value, such as 1 or -1, enables it and ticks the box. Enabled is
    ''' set before Checked, and the resulting CheckedChanged event is dropped by the handler's guard
    ''' during loading.
    ''' </summary>
    Private Sub SetControlEnabledOnCheck(ByRef Xcheck As System.Windows.Forms.CheckBox, _
                          ByRef xcontrol As Control, ByRef Value As Integer)
        'Purpose: This procedure manually loads the control

        'Body of Procedure
        If Not _isReady Then AddHandler Xcheck.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
        ' Only zero counts as off. Every nonzero integer is treated as on.
        If Value = 0 Then
            xcontrol.Enabled = False
            Xcheck.Checked = False
        Else
            xcontrol.Enabled = True
            Xcheck.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Inverse of SetControlEnabledOnCheck: a ticked box disables the control. For example, Value 1
    ''' leaves the box checked and the control disabled, while Value 0 clears the box and enables
    ''' the control.
    ''' </summary>
    Private Sub SetControlEnabledOnUncheck(ByRef Xcheck As System.Windows.Forms.CheckBox, _
                           ByRef xcontrol As Control, ByRef Value As Integer)
        'Purpose: This procedure manually loads the control

        'Body of Procedure
        If Not _isReady Then AddHandler Xcheck.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
        If Value = 0 Then
            xcontrol.Enabled = True
            Xcheck.Checked = False
        Else
            xcontrol.Enabled = False
            Xcheck.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Same rule as SetControlEnabledOnCheck, applied to two controls at once. Both controls always
    ''' end in the same Enabled state.
    ''' </summary>
    Private Sub SetTwoControlsEnabledOnCheck(ByRef Xcheck As System.Windows.Forms.CheckBox, _
                               ByRef xcontrol1 As Control, ByRef xcontrol2 As Control, ByRef Value As Integer)
        'Purpose: This procedure manually loads the control

        'Body of Procedure
        If Not _isReady Then AddHandler Xcheck.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
        If Value = 0 Then
            xcontrol1.Enabled = False
            xcontrol2.Enabled = False
            Xcheck.Checked = False
        Else
            xcontrol1.Enabled = True
            xcontrol2.Enabled = True
            Xcheck.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' For flags with no dependent control. Zero clears the box and any nonzero value ticks it.
    ''' </summary>
    Private Sub SetCheckBoxValue(ByRef Xcheck As System.Windows.Forms.CheckBox, _
                               ByRef Value As Integer)
        'Purpose: This procedure manually loads the control

        'Body of Procedure
        If Not _isReady Then AddHandler Xcheck.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
        If Value = 0 Then
            Xcheck.Checked = False
        Else
            Xcheck.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Two boxes that together represent one setting share the common handler. How Value maps onto
    ''' the two boxes and the control is left to PlotRenderer3.SetCheckBoxesFromState.
    ''' </summary>
    Private Sub ConfigureCheckBoxPair(ByRef X1 As System.Windows.Forms.CheckBox, ByRef x2 As System.Windows.Forms.CheckBox, _
                               ByRef xcontrol As Control, ByRef Value As Integer)
        'Purpose: This procedure manually loads the control

        'Body of Procedure
        If Not _isReady Then
            AddHandler X1.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
            AddHandler x2.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
        End If
        Call PlotRenderer3.SetCheckBoxesFromState(X1, x2, xcontrol, Value)
    End Sub

    ''' <summary>
    ''' Both boxes are wired once, then the state is applied twice with the same boxes and Value,
    ''' once for each dependent control. This keeps xcontrol1 and xcontrol2 driven by one rule.
    ''' </summary>
    Private Sub ConfigureCheckBoxGroup(ByRef C1 As System.Windows.Forms.CheckBox, ByRef c2 As System.Windows.Forms.CheckBox, _
                                  ByRef xcontrol1 As Control, ByRef xcontrol2 As Control, ByRef Value As Integer)
        'Purpose: This procedure manually loads the control

        'Body of Procedure
        If Not _isReady Then
            AddHandler C1.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
            AddHandler c2.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
        End If
        Call PlotRenderer3.SetCheckBoxesFromState(C1, c2, xcontrol1, Value)
        Call PlotRenderer3.SetCheckBoxesFromState(C1, c2, xcontrol2, Value)
    End Sub
    ''' <summary>
    ''' Same mapping as SetControlEnabledOnUncheck: zero enables the control with the box clear,
    ''' nonzero disables it with the box ticked. Only the layout of the If block differs.
    ''' </summary>
    Private Sub SetControlEnabledOnUncheckAlt(ByRef Xcheck As System.Windows.Forms.CheckBox, _
                          ByRef xcontrol As Control, ByRef Value As Integer)
        'Purpose: This procedure manually loads the control

        'Body of Procedure
        If Not _isReady Then
            AddHandler Xcheck.CheckedChanged, AddressOf Me.CheckBox2_CheckedChanged_1
        End If
        If Value = 0 Then
            xcontrol.Enabled = True
            Xcheck.Checked = False
        Else
            xcontrol.Enabled = False
            Xcheck.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' For combos that hold a number the user may also type. Leave and SelectedIndexChanged go to
    ''' separate handlers, so both a typed value and a picked item are seen. The items load only on
    ''' the first pass.
    ''' </summary>
    Private Sub SetComboText(ByRef Xcombo As RenlevoControls.ComboBoxNC, ByVal Header As String, ByVal Value As Double)
        'Purpose: This procedure manually loads the control

        'Local variables
        'None

        'Body of Procedure
        If Not _isReady Then
            AddHandler Xcombo.Leave, AddressOf Me.OnBinUnitChanged
            AddHandler Xcombo.SelectedIndexChanged, AddressOf Me.OnComboSelectionChanged
            'Load the combobox
            ChartHelpers.FillComboFromDelimited(Xcombo, Header)
        End If
        ' The control shows the Double as text produced by PlotRenderer3.DoubleToText, not as a
        ' selected item. A value absent from the list still appears in the box.
        Xcombo.Text = PlotRenderer3.DoubleToText(Value)
    End Sub
    ''' <summary>
    ''' Text-valued combo. Both Leave and SelectedValueChanged go to OnInputTextChanged.
    ''' </summary>
    Private Sub SetComboTextValue(ByRef Xcombo As RenlevoControls.ComboBoxNC, ByVal Header As String, ByVal Value As String)
        'Purpose: This procedure manually loads the control

        'Local variables
        'None

        'Body of Procedure
        If Not _isReady Then
            AddHandler Xcombo.Leave, AddressOf Me.OnInputTextChanged
            AddHandler Xcombo.SelectedValueChanged, AddressOf Me.OnInputTextChanged
        End If
        ' Unlike SetComboIndex, the list is reloaded on every call, before the text is set.
        ChartHelpers.FillComboFromDelimited(Xcombo, Header)
        Xcombo.Text = Value
    End Sub
    ''' <summary>
    ''' Reloads the items on every call and then selects by index. The index therefore refers to the
    ''' list just loaded.
    ''' </summary>
    Private Sub SetComboSelectedIndex(ByRef Xcombo As RenlevoControls.ComboBoxNC, ByVal Header As String, ByVal Value As Integer)
        'Purpose: This procedure manually loads the control

        'Local variables
        'None

        'Body of Procedure
        If Not _isReady Then
            AddHandler Xcombo.SelectedIndexChanged, AddressOf Me.OnComboSelectionChanged
        End If
        ChartHelpers.FillComboFromDelimited(Xcombo, Header)
        Xcombo.SelectedIndex = Value
    End Sub
    ''' <summary>
    ''' Combines an index-selected combo with a panel that depends on the choice.
    ''' </summary>
    Private Sub SetComboSelectionPanel(ByRef Xcombo As RenlevoControls.ComboBoxNC, ByRef Xpanel As Panel, ByVal Header As String, ByVal Value As Integer)
        'Purpose: This procedure manually loads the control

        'Local variables
        'None

        'Body of Procedure
        If Not _isReady Then
            AddHandler Xcombo.SelectedIndexChanged, AddressOf Me.OnComboSelectionChanged
        End If
        ChartHelpers.FillComboFromDelimited(Xcombo, Header)
        Xcombo.SelectedIndex = Value
        ' Only Value 1 enables the panel. Zero and every other value, including indexes above 1,
        ' leave it disabled. For example, Value 2 selects the third item and disables the panel.
        Select Case Value
            Case 0
                Xpanel.Enabled = False
            Case 1
                Xpanel.Enabled = True
            Case Else
                Xpanel.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' Line split button. Its three events go to the symbol-reset, split-click and line-style
    ''' handlers, and the line preview is redrawn from LS on every call.
    ''' </summary>
    Private Sub ConfigureLineGroups(ByRef LineBtn As RenlevoControls.SplitButton, ByRef LS As LegendStructures.LineGroupsStructure)
        If Not _isReady Then
            AddHandler LineBtn.GetWindowReady, AddressOf OnSymbolResetClick
            AddHandler LineBtn.ButtonClicked, AddressOf HandleSplitButtonClick
            AddHandler LineBtn.CustomButtonClicked, AddressOf OnLineStyleButtonClick
        End If
        PlotRenderer3.DrawLinePreview(0, LineBtn, LS)
    End Sub
    ''' <summary>
    ''' Symbol split button. The symbol is drawn into the button's existing Image on each call, so
    ''' the button needs an Image before this is reached.
    ''' </summary>
    Private Sub ApplySymbolImage(ByRef SpinBtn As RenlevoControls.SplitButton, ByRef Symbol As LegendStructures.SymbolStructure)
        If Not _isReady Then
            AddHandler SpinBtn.ButtonClicked, AddressOf OnSymbolImageChanged
            AddHandler SpinBtn.CustomButtonClicked, AddressOf OnSymbolNameChanged
            AddHandler SpinBtn.GetWindowReady, AddressOf OnSymbolSelectionChanged
        End If
        PlotFormFactory.DrawSymbolImage(3, Symbol, SpinBtn.Image)
    End Sub

    ''' <summary>
    ''' 25 radio buttons share the LegendPositionChanged handler. Which one is checked depends on
    ''' two settings: Legend.Inside chooses the group, and Legend.Position chooses the button within
    ''' it.
    ''' </summary>
    Private Sub WireLegendRadioButtons()
        'Purpose: This procedure manually loads the option buttons in the box

        'Local variables
        'None

        'Body of Procedure
        If Not _isReady Then
            AddHandler RadioButtonThirteen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonTwelve.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonEleven.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonFour.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonOne.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonTwentyOne.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonTwenty.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSeven.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonThree.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonNineteen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonEighteen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSeventeen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSix.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonTwo.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSixteen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonFifteen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonFourteen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonFive.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonTen.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonNine.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonEight.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot40.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot38.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot36.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot34.CheckedChanged, AddressOf LegendPositionChanged
        End If
        ' Inside 0 uses 16 of the buttons and Inside 1 the other 9. Any other Inside value checks
        ' no button.
        Select Case _boxPlot.Legend.Inside
            Case 0
                ' Positions 0 to 11 and 13 to 16 have a button here. Position 12, or anything
                ' above 16, leaves the buttons as they are.
                Select Case _boxPlot.Legend.Position
                    Case 0
                        RadioButtonThirteen.Checked = True
                    Case 1
                        RadioButtonTwelve.Checked = True
                    Case 2
                        RadioButtonEleven.Checked = True
                    Case 3
                        RadioButtonTen.Checked = True
                    Case 4
                        RadioButtonNine.Checked = True
                    Case 5
                        RadioButtonEight.Checked = True
                    Case 6
                        RadioButtonFour.Checked = True
                    Case 7
                        RadioButtonThree.Checked = True
                    Case 8
                        RadioButtonTwo.Checked = True
                    Case 9
                        RadioButtonSeven.Checked = True
                    Case 10
                        RadioButtonSix.Checked = True
                    Case 11
                        RadioButtonFive.Checked = True
                    Case 13
                        RadioButtonSlot40.Checked = True
                    Case 14
                        RadioButtonSlot38.Checked = True
                    Case 15
                        RadioButtonSlot36.Checked = True
                    Case 16
                        RadioButtonSlot34.Checked = True
                End Select
            Case 1
                ' The inside group covers positions 0 to 5, 7, 10 and 12 only. Other positions
                ' change no button.
                Select Case _boxPlot.Legend.Position
                    Case 0
                        RadioButtonOne.Checked = True
                    Case 1
                        RadioButtonTwentyOne.Checked = True
                    Case 2
                        RadioButtonTwenty.Checked = True
                    Case 3
                        RadioButtonSixteen.Checked = True
                    Case 4
                        RadioButtonFifteen.Checked = True
                    Case 5
                        RadioButtonFourteen.Checked = True
                    Case 7
                        RadioButtonNineteen.Checked = True
                    Case 12
                        RadioButtonEighteen.Checked = True
                    Case 10
                        RadioButtonSeventeen.Checked = True
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Maps Value 0, 1 or 2 onto the first, second or third button. The three buttons share
    ''' BoxPlotOptionChanged.
    ''' </summary>
    Private Sub SelectRadioByIndex(ByRef OptionButton1 As RenlevoControls.RadioButtonNC, _
                                      ByRef OptionButton2 As RenlevoControls.RadioButtonNC, _
                                      ByRef OptionButton3 As RenlevoControls.RadioButtonNC, _
                                      ByRef Value As Integer)
        If Not _isReady Then
            AddHandler OptionButton1.CheckedChanged, AddressOf BoxPlotOptionChanged
            AddHandler OptionButton2.CheckedChanged, AddressOf BoxPlotOptionChanged
            AddHandler OptionButton3.CheckedChanged, AddressOf BoxPlotOptionChanged
        End If
        ' A Value outside 0 to 2 checks nothing, so the previous choice stays on screen.
        Select Case Value
            Case 0
                OptionButton1.Checked = True
            Case 1
                OptionButton2.Checked = True
            Case 2
                OptionButton3.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Order picks the event that reports edits. Order 0 listens to Leave, so the change is seen
    ''' once focus leaves. Order 1 listens to TextChanged, so every keystroke is seen. Any other
    ''' Order attaches no handler, but the text is still set.
    ''' </summary>
    Private Sub SetTextBoxValue(ByVal Order As Integer, ByRef Xtext As RenlevoControls.TextBoxNC, ByVal Value As String)
        'Purpose: This procedure manually loads the control
        'Local variables
        'None
        'Body of Procedure
        If Not _isReady Then
            Select Case Order
                Case 0
                    AddHandler Xtext.Leave, AddressOf Me.OnTextBoxModified
                Case 1
                    AddHandler Xtext.TextChanged, AddressOf Me.OnTextBoxModified
            End Select
        End If
        Xtext.Text = Value
    End Sub
    ''' <summary>
    ''' Reads CBX and writes the result to section through ByRef. Index 0 gives section 0 and shows
    ''' PB in place of CBXY. Every other index gives section 1 and the reverse.
    ''' </summary>
    Private Sub SyncComboVisibility(ByRef CBX As System.Windows.Forms.ComboBox, _
   ByRef PB As System.Windows.Forms.ComboBox, _
   ByRef CBXY As System.Windows.Forms.ComboBox, _
   ByRef section As Integer)
        ' With nothing selected, SelectedIndex is -1, which falls to Case Else. An empty choice
        ' therefore counts as section 1.
        Select Case CBX.SelectedIndex
            Case 0
                section = 0
                PB.Visible = True
                CBXY.Visible = False
            Case Else
                section = 1
                PB.Visible = False
                CBXY.Visible = True
        End Select
    End Sub
    ''' <summary>
    ''' Same section rule as SyncComboVisibility. It toggles Enabled on CBXY instead of swapping
    ''' which combo is visible.
    ''' </summary>
    Private Sub SyncComboEnabled(ByRef CBX As System.Windows.Forms.ComboBox, _
   ByRef CBXY As System.Windows.Forms.ComboBox, _
   ByRef section As Integer)
        ' Index 0, and only index 0, disables CBXY. For example, index 2 gives section 1 with CBXY
        ' enabled, and -1 (no selection) does the same.
        Select Case CBX.SelectedIndex
            Case 0
                section = 0
                CBXY.Enabled = False
            Case Else
                section = 1
                CBXY.Enabled = True
        End Select
    End Sub
#End Region
End Class
End Namespace
