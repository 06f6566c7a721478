' Loads a plot options form from the _violinPlot settings and routes later user edits back into
' them. Each Set routine writes one setting into a control. While _isReady is False it also
' attaches that control's event handlers, so the first load pass both fills and wires the form and
' later passes only refresh values. All checkboxes share HandleCheckChanged, which ignores events
' until _isReady is True, writes the box back into its _violinPlot field through PlotRenderer3 and
' then calls RunPlotWorker to redraw. The whole load therefore has to run once with _isReady False
' before _isReady is set True, because each further pass made while it is still False adds every
' handler again.
Option Strict Off
Option Explicit On

Imports RenlevoControls
Imports Reporting
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the caption string and fill record that a fill editor works on, chosen by
    ''' _violinPlot.PlotType, and reports through HasFill whether that kind has a fill. A plot kind
    ''' that this Select does not list leaves mess, FillGroup and HasFill exactly as the caller
    ''' passed them, so HasFill keeps whatever value the caller set beforehand.
    ''' </summary>
    Private Sub GetPlotFill(ByRef mess As String, ByRef FillGroup As FillGroupsStructure, ByRef HasFill As Boolean, ByVal TopBottom As Enums._TopBottom)
        Select Case _violinPlot.PlotType
            Case Enums.PlotKind.BoxPlot2
                ' NumSections is the value CheckBoxControl42 writes in HandleCheckChanged. When it
                ' is 0 the TopBottom argument is ignored and the side 0 fill is returned with its
                ' own caption, distinct from the two-sided captions below.
                If _violinPlot.Box.NumSections = 0 Then
                    mess = StringTable.ReadString(112423)
                    FillGroup = _violinPlot.Box.Side(0).BoxFill
                ElseIf TopBottom = Enums._TopBottom.Bottom Then
                    mess = StringTable.ReadString(112749)
                    FillGroup = _violinPlot.Box.Side(1).BoxFill
                Else
                    mess = StringTable.ReadString(112519)
                    FillGroup = _violinPlot.Box.Side(0).BoxFill
                End If
                HasFill = True
            Case Enums.PlotKind.ViolinPlot
                mess = StringTable.ReadString(114300)
                ' For ViolinPlot the fill is taken from the ErrBar record rather than from a field
                ' of its own.
                FillGroup = _violinPlot.ErrBar.Fill
                HasFill = True
            Case Enums.PlotKind.Histogram2
                mess = StringTable.ReadString(120527)
                FillGroup = _violinPlot.HP.Histo.FillG
                HasFill = True
            Case Enums.PlotKind.Density2
                mess = StringTable.ReadString(515188)
                FillGroup = _violinPlot.Density.Fill
                HasFill = True
            Case Enums.PlotKind.Dot2
                mess = StringTable.ReadString(120556)
                ' Unlike the other cases, this fill group is produced by AxisHelper.ToFillGroups
                ' from the DotPlot settings instead of being read from a field of _violinPlot.
                FillGroup = AxisHelper.ToFillGroups(_violinPlot.DotPlot)
                HasFill = True
            Case Enums.PlotKind.Percentile2
                ' Percentile2 is the only kind listed here that reports no fill. HasFill False is
                ' the signal, and the caption is empty.
                mess = ""
                FillGroup = Nothing
                HasFill = False
        End Select
    End Sub

    ''' <summary>
    ''' Unlike SetComboIndexOnly, the item list is filled only on the first load pass. Once _isReady
    ''' is True, ItemList is ignored and the existing items are reused, so IndexPosition has to fit
    ''' the list loaded the first time. Its handler is HandleResizeRedraw rather than
    ''' HandleSettingChanged.
    ''' </summary>
    Private Sub SetComboBoxIndex(ByRef ComboCtrl As ComboBoxNC, ByVal ItemList As String, ByVal IndexPosition As Integer)
        '******************************************************************
        'This routine sets combo boxes to proper setting without generating
        '   the combo click event event which can recreate the plot
        '******************************************************************
        If _isReady = False Then
            ' The handler is attached before the list is filled and the index set, so it is
            ' already live when SelectedIndex is assigned below.
            AddHandler ComboCtrl.SelectedIndexChanged, AddressOf HandleResizeRedraw
            ChartHelpers.FillComboFromDelimited(ComboCtrl, ItemList)
        End If

        ' This runs on every call, so a reload refreshes the selection without attaching another
        ' handler.
        ComboCtrl.SelectedIndex = IndexPosition
    End Sub

    ''' <summary>
    ''' Attaches OnSettingValueChanged only on the first load pass and assigns the value on every
    ''' call. Value is an Integer, so with Option Strict Off a Double argument is rounded on the way
    ''' in, to even on a tie: 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Private Sub SetSpinBoxValue(ByRef SpinCtrl As SpinBoxNC, ByVal Value As Integer)
        '****************************************************************************
        'This routine sets spin boxes to proper setting without generating
        '   the OnChain events which can recreate the plot
        '****************************************************************************
        If _isReady = False Then AddHandler SpinCtrl.ValueChanged, AddressOf OnSettingValueChanged

        ' Runs on every call, so reloading after _isReady is True only moves the spin box value.
        SpinCtrl.Value = Value
    End Sub

    ''' <summary>
    ''' Only wires the click to OnSectionButtonClick on the first load pass. There is no value to
    ''' set, so later calls do nothing.
    ''' </summary>
    Private Sub WireButtonClick(ByRef Btn As Button)
        If _isReady = False Then AddHandler Btn.Click, AddressOf OnSectionButtonClick
    End Sub

    ''' <summary>
    ''' Attaches three handlers for the split button's parts on the first pass, then redraws its
    ''' color swatch from ColorValue through PlotRenderer3.RenderColorButton on every call.
    ''' ColorValue is passed ByRef, but this routine never assigns it.
    ''' </summary>
    Private Sub SetSplitButtonValue(ByRef SplitBtn As SplitButton, ByRef ColorValue As Integer)
        If _isReady = False Then
            AddHandler SplitBtn.ButtonClicked, AddressOf OnSplitButtonSelectionChanged
            AddHandler SplitBtn.CustomButtonClicked, AddressOf OnSplitButtonDropDown
            AddHandler SplitBtn.GetWindowReady, AddressOf OnSplitButtonNamed
        End If
        PlotRenderer3.RenderColorButton(0, SplitBtn, ColorValue)
    End Sub

    ''' <summary>
    ''' Follows the same pattern as SetSplitButtonValue but with the fill handlers. The button image
    ''' is rebuilt from FillRecord on each call, so a reload shows the current fill.
    ''' </summary>
    Private Sub SetSplitButtonFill(ByRef SplitBtn As SplitButton, ByRef FillRecord As FillStructure)
        '*****************************************************************************
        'This routine fills the Split Button for Fill.
        '******************************************************************************
        If _isReady = False Then
            AddHandler SplitBtn.ButtonClicked, AddressOf HandleFillIndexChanged
            AddHandler SplitBtn.CustomButtonClicked, AddressOf HandleFillColorClick
            AddHandler SplitBtn.GetWindowReady, AddressOf HandleSelectionClick
        End If

        PlotRenderer3.UpdateSplitButtonImage(1, 0, SplitBtn, FillRecord)
    End Sub

    ''' <summary>
    ''' Shared CheckedChanged handler for the boxes that the SetCheck procedures wire up. Each case
    ''' writes the box back into the _violinPlot setting it was loaded from and sets its control the
    ''' same way the loading procedure does; every change ends with a redraw.
    ''' </summary>
    Private Sub HandleCheckChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Every Set routine attaches this handler before assigning Checked, so the load pass
        ' itself can raise CheckedChanged. This early exit keeps those load-time events from
        ' writing back or starting a redraw until _isReady is True.
        If Not _isReady Then Exit Sub
        ' Dispatch is by control Name rather than by reference, so each box needs a distinct Name;
        ' when two names match, the first case wins. CType throws InvalidCastException if the
        ' sender is not a CheckBox.
        Select Case CType(sender, CheckBox).Name
            Case CheckBoxControl42.Name
                ' NumSections is written straight from the box with no companion control.
                ' GetPlotFill then treats 0 as a single-section box and ignores TopBottom.
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxControl42, _violinPlot.Box.NumSections)
            Case CheckBoxNc6B.Name
                ' The eight title cases pair Title1 and Title2 by index. Indices 0 to 3 each have
                ' one box per title list, and each box enables its own panel.
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc6B, NcPanel14, _violinPlot.Labs.Title1(2).Active)
            Case CheckBoxNc7B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc7B, NcPanel13, _violinPlot.Labs.Title2(2).Active)
            Case CheckBoxNc9B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc9B, NcPanel12, _violinPlot.Labs.Title1(3).Active)
            Case CheckBoxNc8B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc8B, NcPanel11, _violinPlot.Labs.Title2(3).Active)
            Case CheckBoxNCSlot44.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNCSlot44, NcPanel10, _violinPlot.Labs.Title1(0).Active)
            Case CheckBoxNCSlot45.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNCSlot45, NcPanel09, _violinPlot.Labs.Title2(0).Active)
            Case CheckBoxNCSlot36.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNCSlot36, NcPanel16, _violinPlot.Labs.Title1(1).Active)
            Case CheckBoxNCSlot37.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNCSlot37, NcPanel15, _violinPlot.Labs.Title2(1).Active)
            Case ShowMarkersCheck.Name
                ' Box settings come in Side(0) and Side(1) pairs, one box per side for fill,
                ' border, whisker, crossbar, mild and severe outliers, connect lines and
                ' extensions. These are the same two sides GetPlotFill chooses between.
                PlotRenderer3.ToggleControlAndFlag(ShowMarkersCheck, ButtonNC5, _violinPlot.Box.Side(0).ShowBoxFill)
            Case CheckBoxNC5.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC5, ButtonNC8, _violinPlot.Box.Side(1).ShowBoxFill)
            Case ShowLabelsCheck.Name
                PlotRenderer3.ToggleControlAndFlag(ShowLabelsCheck, ButtonNC4, _violinPlot.Box.Side(0).ShowBoxBorder)
            Case CheckBoxNC9.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC9, ButtonNC12, _violinPlot.Box.Side(1).ShowBoxBorder)
            Case CheckBoxNC7.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC7, PanelNC2, _violinPlot.Box.Side(0).ShowWhisker)
            Case CheckBoxNC6.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC6, PanelNC3, _violinPlot.Box.Side(1).ShowWhisker)
            Case CheckBoxNC8.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC8, PanelNC4, _violinPlot.Box.Side(0).ShowCrossbar)
            Case CheckBoxNC1.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC1, PanelNC5, _violinPlot.Box.Side(1).ShowCrossbar)
            Case CheckBoxNC2.Name
                ' Median line and median symbol apply to the whole box rather than to one side, so
                ' each has a single box.
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC2, NcPanel21, _violinPlot.Box.ShowMedianLine)
            Case CheckBoxNC4.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC4, ButtonNC6, _violinPlot.Box.ShowMedianSymbol)
            Case CheckBox92.Name
                ' The SetFlagFromCheckBox cases change only the stored setting; no companion
                ' control is enabled or disabled with them.
                PlotRenderer3.SetFlagFromCheckBox(CheckBox92, _violinPlot.Box.ShowDotPlot)
            Case CheckBox1.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox1, _violinPlot.Box.Jitter)
            Case ShowAxesCheck.Name
                PlotRenderer3.ToggleControlAndFlag(ShowAxesCheck, ButtonNC2, _violinPlot.Box.Side(0).ShowMildOutliers)
            Case CheckBoxNC10.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC10, ButtonNC13, _violinPlot.Box.Side(1).ShowMildOutliers)
            Case ShowGridCheck.Name
                PlotRenderer3.ToggleControlAndFlag(ShowGridCheck, ButtonNC1, _violinPlot.Box.Side(0).ShowSevereOutliers)
            Case CheckBoxNC11.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNC11, ButtonNC14, _violinPlot.Box.Side(1).ShowSevereOutliers)
            Case CheckBoxNC12.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxNC12, _violinPlot.Box.Notched)
            Case CheckBox17.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox17, Panel13, _violinPlot.DataLabel.Active)
            Case CheckDensityFill.Name
                PlotRenderer3.ToggleControlAndFlag(CheckDensityFill, BtnDensityFill, _violinPlot.Density.ShowFill)
            Case CheckDensityBorder.Name
                PlotRenderer3.ToggleControlAndFlag(CheckDensityBorder, BtnDensityBorder, _violinPlot.Density.ShowBorder)
            Case CheckBox11.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox11, _violinPlot.HP.Active)
            Case CheckBox27.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox27, HelpButton, _violinPlot.HP.Histo.ActiveFill)
            Case CheckBox43.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox43, HeaderPanel, _violinPlot.HP.Histo.ActiveLine)
            Case CheckBox16.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox16, _violinPlot.HP.InteriorLines)
            Case CheckBoxNc19.Name
                ' Axis cases index Axis(0) to Axis(3). Label, line, reference and major tick cover
                ' all four axes, minor ticks only 0 and 1, and the GridMajor and GridMinor cases
                ' further down only 0 and 3.
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc19, PanelNc3B, _violinPlot.Axis(0).Label.Active)
            Case CheckBoxNc18.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc18, PanelNCSlot23, _violinPlot.Axis(1).Label.Active)
            Case CheckBoxNc24.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc24, PanelNCSlot9, _violinPlot.Axis(2).Label.Active)
            Case CheckBoxNc17.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc17, PanelNCSlot19, _violinPlot.Axis(3).Label.Active)
            Case CheckBoxNc21.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc21, PanelNc4B, _violinPlot.Axis(0).Line.Active)
            Case CheckBoxNc20.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc20, PanelNCSlot27, _violinPlot.Axis(1).Line.Active)
            Case CheckBoxNc23.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc23, NcPanel18, _violinPlot.Axis(2).Line.Active)
            Case CheckBoxNc22.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc22, NcPanel17, _violinPlot.Axis(3).Line.Active)
            Case CheckBox24.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox24, Panel16, _violinPlot.Axis(0).Ref.Active)
            Case CheckBox4.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox4, Panel24, _violinPlot.Axis(1).Ref.Active)
            Case CheckBox84.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox84, Panel702, _violinPlot.Axis(2).Ref.Active)
            Case CheckBox66.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox66, Panel78, _violinPlot.Axis(3).Ref.Active)
            Case CheckBox63.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox63, _violinPlot.ReverseGroupAxisOrder)
            Case CheckBox3.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox3, Button102, _violinPlot.Axis(0).TickMajor.Active)
            Case CheckBox12.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox12, Button104, _violinPlot.Axis(1).TickMajor.Active)
            Case CheckBox98.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox98, Button88, _violinPlot.Axis(0).TickMinor.Active)
            Case CheckBox96.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox96, Button90, _violinPlot.Axis(1).TickMinor.Active)
            Case CheckBox68.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox68, Button62, _violinPlot.Axis(2).TickMajor.Active)
            Case CheckBox76.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox76, Button60, _violinPlot.Axis(3).TickMajor.Active)
            Case CheckBoxControl1.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl1, PdBackgroundFrameButton, _violinPlot.PD.ShowBackgroundFrame)
            Case CheckBoxControl2.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl2, PanelControl6, _violinPlot.PD.ShowBackgroundFill)
            Case CheckBoxControl3.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl3, PanelControl5, _violinPlot.PD.ShowInteriorFill)
            Case CheckBox14.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox14, _violinPlot.OverlayAddedPlots)
            Case CheckBox52.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox52, _violinPlot.OverlaySubgroups)
            Case CheckBox74.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox74, _violinPlot.ReverseSubGroupOrder)
            Case CheckBox86.Name
                ' These four-argument calls enable two controls from one box, the same two-control
                ' shape that SetCheckPairEnabled loads.
                PlotRenderer3.ToggleControlAndFlag(CheckBox86, FirstBoxSideConnectButton, Button33, _violinPlot.Box.Side(0).ShowConnectBetween)
            Case CheckBox72.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox72, BoxConnectBetween50Button, Button112, _violinPlot.Box.ShowConnectBetween50)
            Case CheckBox13.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox13, SecondBoxSideConnectButton, Button84, _violinPlot.Box.Side(1).ShowConnectBetween)
            Case CheckBox32.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox32, BoxConnectBetweenMeansButton, Button25, _violinPlot.Box.ShowConnectBetweenMeans)
            Case CheckBox33.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox33, Button44, _violinPlot.Box.Side(0).ShowConnectWithin)
            Case CheckBox22.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox22, Button2, _violinPlot.Box.ShowConnectWithin50)
            Case CheckBox9.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox9, Button92, _violinPlot.Box.Side(1).ShowConnectWithin)
            Case CheckBox23.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox23, Button110, _violinPlot.Box.ShowConnectWithinMeans)
            Case CheckBox46.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox46, Button53, _violinPlot.Box.Side(0).ShowBoxExtensions)
            Case CheckBox53.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox53, Button6, _violinPlot.Box.Side(1).ShowBoxExtensions)
            Case CheckBox62.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox62, Button72, _violinPlot.Box.ShowMedianExtension)
            Case CheckBox83.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox83, _violinPlot.Box.ShowBoxPlot)
            Case CheckBox2.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox2, Button32, _violinPlot.PTile.OutLine.Active)
            Case CheckBox122.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox122, _violinPlot.PTile.ShowPercentilePlot)
            Case CheckBox35.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox35, Panel23, _violinPlot.ErrBar.ShowRawSymbol)
            Case CheckBox44.Name
                ' Here the two companion controls are a spin box and a label, and both follow the
                ' jitter setting.
                PlotRenderer3.ToggleControlAndFlag(CheckBox44, SpinBox15, Label25, _violinPlot.ErrBar.JitterRawData)
            Case CheckBox103.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox103, _violinPlot.ErrBar.ShowErrorBar)
            Case CheckBoxControl35.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl35, ButtonControl36, _violinPlot.ErrBar.ShowSymbol)
            Case CheckBoxControl37.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl37, ButtonControl33, _violinPlot.ErrBar.ShowFill)
            Case CheckBoxControl38.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl38, ButtonControl34, _violinPlot.ErrBar.ShowBorder)
            Case CheckBoxControl22.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl22, PanelControl23, _violinPlot.ErrBar.ShowLine)
            Case CheckBoxControl26.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxControl26, Panel11, _violinPlot.ErrBar.ShowCrossBar)
            Case CheckBox02.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox02, Panel01, _violinPlot.Legend.Label.Active)
            Case CheckBox012.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox012, Panel02, _violinPlot.Legend.Label2.Active)
            Case CheckBoxNc5B.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxNc5B, _violinPlot.Legend.Active)
            Case ShowGridCheckBox2.Name
                PlotRenderer3.ToggleControlAndFlag(ShowGridCheckBox2, LegendFrameButton, _violinPlot.Legend.ShowFrame)
            Case ShowLegendCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowLegendCheckBox, PlotPanel, _violinPlot.Legend.ShowFill)
            Case CheckBox51.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox51, Panel522, Panel03, _violinPlot.Legend.ShowGroups)
            Case ShowDensityCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowDensityCheckBox, Panel122, _violinPlot.LegendBP.Active)
            Case CheckBox7.Name
                ' The Legend label lists are read at index 1 throughout this handler, for group,
                ' text, value and symbol labels alike.
                PlotRenderer3.SetFlagFromCheckBox(CheckBox7, _violinPlot.Legend.GroupLabels(1).NewColumn)
            Case CheckBoxSlot33.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxSlot33, _violinPlot.Legend.TextLabels(1).NewColumn)
            Case CheckBox022.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox022, _violinPlot.Legend.ValueLabels2(1).NewColumn)
            Case CheckBox09.Name
                PlotRenderer3.SetFlagFromCheckBox(CheckBox09, _violinPlot.Legend.SymbolLabels(1).NewColumn)
            Case CheckBox6.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox6, SpinBox1, _violinPlot.Legend.GroupLabels(1).ShowVertSpace)
            Case CheckBoxSlot32.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot32, SpinBoxSlot31, _violinPlot.Legend.TextLabels(1).ShowVertSpace)
            Case CheckBox01.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox01, SpinBox38, _violinPlot.Legend.ValueLabels2(1).ShowVertSpace)
            Case CheckBox08.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox08, SpinBox01, _violinPlot.Legend.SymbolLabels(1).ShowVertSpace)
            Case CheckBox54.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox54, Panel52, _violinPlot.Legend.GroupLabels(1).CustomTitle)
            Case CheckBoxSlot30.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot30, PanelSlot26, _violinPlot.Legend.TextLabels(1).CustomTitle)
            Case CheckBox124.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox124, Panel85, _violinPlot.Legend.ValueLabels2(1).CustomTitle)
            Case CheckBox07.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox07, Panel032, _violinPlot.Legend.SymbolLabels(1).CustomTitle)
            Case CheckBox113.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox113, Button162, _violinPlot.Legend.GroupLabels(1).CustomFont)
            Case CheckBox93.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox93, TextBox1, _violinPlot.Legend.GroupLabels(1).CustomLabel)
            Case CheckBox10.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox10, Button15, _violinPlot.Legend.GroupLabels(1).CustomLayout)
            Case CheckBox8.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox8, Panel62, _violinPlot.Legend.GroupLabels(1).CustomSize)
            Case ShowOutliersCheckBox.Name
                ' LegendBP.Lab(1) has its own set of boxes parallel to the Legend label lists: by
                ' groups, custom label, font, layout, size, new column, vertical space and title.
                PlotRenderer3.ToggleControlAndFlag(ShowOutliersCheckBox, ChartPanel, _violinPlot.LegendBP.Lab(1).ShowByGroups)
            Case UseLogScaleCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(UseLogScaleCheckBox, SearchTextBox, _violinPlot.LegendBP.Lab(1).CustomLabel)
            Case NormalizeCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(NormalizeCheckBox, ExportButton, _violinPlot.LegendBP.Lab(1).CustomFont)
            Case ShowBoxesCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowBoxesCheckBox, BrowseButton, _violinPlot.LegendBP.Lab(1).CustomLayout)
            Case ShowJitterCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowJitterCheckBox, LegendPanel, _violinPlot.LegendBP.Lab(1).CustomSize)
            Case ShowLegendCheckBox2.Name
                PlotRenderer3.SetFlagFromCheckBox(ShowLegendCheckBox2, _violinPlot.LegendBP.Lab(1).NewColumn)
            Case ShowGridCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowGridCheckBox, BinCountSpinBox, _violinPlot.LegendBP.Lab(1).ShowVertSpace)
            Case ShowMeanCheckBox.Name
                PlotRenderer3.ToggleControlAndFlag(ShowMeanCheckBox, FooterPanel, _violinPlot.LegendBP.Lab(1).CustomTitle)
            Case CheckBoxSlot43.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot43, ButtonSlot37, _violinPlot.Legend.TextLabels(1).CustomFont)
            Case CheckBoxSlot42.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot42, ButtonSlot36, _violinPlot.Legend.TextLabels(1).CustomLayout)
            Case CheckBoxSlot41.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot41, SpinBoxSlot35, _violinPlot.Legend.TextLabels(1).CustomWidth)
            Case CheckBoxSlot40.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot40, SpinBoxSlot34, _violinPlot.Legend.TextLabels(1).CustomLength)
            Case CheckBox06.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox06, Button202, _violinPlot.Legend.ValueLabels2(1).CustomFont)
            Case CheckBox05.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox05, Button19, _violinPlot.Legend.ValueLabels2(1).CustomLayout)
            Case CheckBox04.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox04, SpinBox5, _violinPlot.Legend.ValueLabels2(1).CustomWidth)
            Case CheckBox03.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox03, SpinBox45, _violinPlot.Legend.ValueLabels2(1).CustomLength)
            Case CheckBox123.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox123, Button022, _violinPlot.Legend.SymbolLabels(1).CustomFont)
            Case CheckBox112.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox112, Button01, _violinPlot.Legend.SymbolLabels(1).CustomLayout)
            Case CheckBox102.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBox102, Panel04, _violinPlot.Legend.SymbolLabels(1).CustomSize)
            Case CheckBoxNc13.Name
                ' Grid cases for axes 0 and 3 write the Axis GridMajor and GridMinor flags, while
                ' the other four cases write GridLine1 and GridLine2 at indices 0 and 1.
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc13, FirstAxisGridMajorButton, _violinPlot.Axis(0).GridMajor.Active)
            Case CheckBoxNc15.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc15, FirstAxisGridMinorButton, _violinPlot.Axis(0).GridMinor.Active)
            Case CheckBoxNc14.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc14, NcPanel22, _violinPlot.GridLine1(1).Active)
            Case CheckBoxNc12B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc12B, NcPanel21, _violinPlot.GridLine2(1).Active)
            Case CheckBoxNc10B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc10B, FourthAxisGridMajorButton, _violinPlot.Axis(3).GridMajor.Active)
            Case CheckBoxSlot11.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot11, FourthAxisGridMinorButton, _violinPlot.Axis(3).GridMinor.Active)
            Case CheckBoxNc11B.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc11B, NcPanel20, _violinPlot.GridLine1(0).Active)
            Case CheckBoxNc16.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNc16, NcPanel23, _violinPlot.GridLine2(0).Active)
        End Select
        ' Runs after every CheckedChanged that passes the _isReady test, including one whose
        ' sender matched no case.
        RunPlotWorker()
    End Sub

    ''' <summary>
    ''' Any non-zero Variable, such as 1 or -1, counts as on: the box is checked and Control
    ''' enabled. A 0 unchecks the box and disables Control. Checked raises CheckedChanged only when
    ''' its state actually changes.
    ''' </summary>
    Private Sub SetCheckEnabled(ByRef Check As CheckBox, ByRef Control As Control, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value and enables
        ' the control
        '************************************************************************************************************
        If _isReady = False Then AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
        If Variable = 0 Then
            Control.Enabled = False : Check.Checked = False
        Else
            Control.Enabled = True : Check.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same as SetCheckEnabled except that Control is enabled in both branches. Only the check mark
    ''' follows Variable, and the companion control stays usable even when the option is off.
    ''' </summary>
    Private Sub SetCheckAlwaysEnabled(ByRef Check As CheckBox, ByRef Control As Control, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value and enables
        ' the control
        '************************************************************************************************************
        If _isReady = False Then AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
        If Variable = 0 Then
            Control.Enabled = True : Check.Checked = False
        Else
            Control.Enabled = True : Check.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Reverses the rule of SetCheckEnabled: a non-zero Variable checks the box and disables
    ''' Control, while 0 unchecks it and enables Control. The companion control is therefore usable
    ''' only while the option is off.
    ''' </summary>
    Private Sub SetCheckInverseEnabled(ByRef Check As CheckBox, ByRef Control As Control, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value and enables
        ' the control
        '************************************************************************************************************
        If _isReady = False Then AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
        If Variable = 0 Then
            Control.Enabled = True : Check.Checked = False
        Else
            Control.Enabled = False : Check.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Two-control form of SetCheckEnabled. Both controls are enabled or disabled together under
    ''' the same zero and non-zero rule.
    ''' </summary>
    Private Sub SetCheckPairEnabled(ByRef Check As CheckBox, ByRef Control As Control, ByRef Control2 As Control, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value and enables
        ' the control
        '************************************************************************************************************
        If _isReady = False Then AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
        If Variable = 0 Then
            Control.Enabled = False : Control2.Enabled = False : Check.Checked = False
        Else
            Control.Enabled = True : Control2.Enabled = True : Check.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Only the check mark follows Variable: 0 unchecks the box and any other value checks it.
    ''' </summary>
    Private Sub SetCheckState(ByRef Check As CheckBox, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value
        '************************************************************************************************************
        If _isReady = False Then AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
        If Variable = 0 Then
            Check.Checked = False
        Else
            Check.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Both boxes report to HandleCheckChanged. How Variable is split between the two boxes and
    ''' Control is decided inside PlotRenderer3.SetCheckBoxesFromState.
    ''' </summary>
    Private Sub SetDualCheckState(ByRef Check As CheckBox, ByRef Check2 As CheckBox, ByRef Control As Control, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value and enables
        ' the control
        '************************************************************************************************************
        If _isReady = False Then
            AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
            AddHandler Check2.CheckedChanged, AddressOf HandleCheckChanged
        End If
        PlotRenderer3.SetCheckBoxesFromState(Check, Check2, Control, Variable)
    End Sub

    ''' <summary>
    ''' Calls SetCheckBoxesFromState once per companion control with the same Variable. The two
    ''' boxes are set twice to the same state, and Control1 and ControlWords are each handled by
    ''' that helper's rule.
    ''' </summary>
    Private Sub SetDualCheckGroup(ByRef Check As CheckBox, ByRef Check2 As CheckBox, ByRef Control1 As Control, ByRef ControlWords As Control, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value and enables
        ' the control
        '************************************************************************************************************
        If _isReady = False Then
            AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
            AddHandler Check2.CheckedChanged, AddressOf HandleCheckChanged
        End If
        PlotRenderer3.SetCheckBoxesFromState(Check, Check2, Control1, Variable)
        PlotRenderer3.SetCheckBoxesFromState(Check, Check2, ControlWords, Variable)
    End Sub


    ''' <summary>
    ''' Same body as SetCheckInverseEnabled: a non-zero Variable checks the box and disables
    ''' Control.
    ''' </summary>
    Private Sub SetCheckInvertEnabled(ByRef Check As CheckBox, ByRef Control As Control, ByRef Variable As Integer)
        '************************************************************************************************************
        'This subroutine loads the Checkbox with a value and enables
        ' the control
        '************************************************************************************************************
        If _isReady = False Then AddHandler Check.CheckedChanged, AddressOf HandleCheckChanged
        If Variable = 0 Then
            Control.Enabled = True : Check.Checked = False
        Else
            Control.Enabled = False : Check.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Contents is a number shown as text through PlotRenderer3.DoubleToText, so the box can hold a
    ''' value that is not one of the list items. Leave fires when focus leaves the box and goes to
    ''' BinUnitChanged. Picks from the list go to HandleSettingChanged. The list is filled only on
    ''' the first pass.
    ''' </summary>
    Private Sub SetComboText(ByRef ComboCtrl As ComboBoxNC, ByVal ItemList As String, ByVal Contents As Double)
        '****************************************************************************************
        ' This sub loads the combo's texts box with what is supposed to be there and
        ' makes sure the are no events associated with it.
        '****************************************************************************************
        If _isReady = False Then
            AddHandler ComboCtrl.Leave, AddressOf BinUnitChanged
            AddHandler ComboCtrl.SelectedIndexChanged, AddressOf HandleSettingChanged
            ChartHelpers.FillComboFromDelimited(ComboCtrl, ItemList)
        End If
        ' Formats and assigns the value on every call, including reloads after the list was
        ' filled.
        ComboCtrl.Text = PlotRenderer3.DoubleToText(Contents)
    End Sub

    ''' <summary>
    ''' Unlike SetComboText, the list is refilled from Combo on every call and the text is assigned
    ''' as the given string. Both Leave and SelectedValueChanged go to ComboBoxTextChanged, so that
    ''' handler can run for a typed entry as well as for a pick from the list.
    ''' </summary>
    Private Sub SetComboValueText(ByRef ComboCtrl As ComboBoxNC, ByVal Combo As String, ByVal TextValue As String)
        '****************************************************************************************
        ' This sub loads the combo's texts box with what is supposed to be there and
        ' makes sure the are no events associated with it.
        '****************************************************************************************
        If _isReady = False Then
            AddHandler ComboCtrl.Leave, AddressOf ComboBoxTextChanged
            AddHandler ComboCtrl.SelectedValueChanged, AddressOf ComboBoxTextChanged
        End If
        ChartHelpers.FillComboFromDelimited(ComboCtrl, Combo)
        ComboCtrl.Text = TextValue
    End Sub

    ''' <summary>
    ''' Calls FillComboFromDelimited with ItemList on every call, not only on the first pass, before
    ''' setting Position. Position is applied to the list as it stands after that call.
    ''' </summary>
    Private Sub SetComboIndexOnly(ByRef ComboCtrl As ComboBoxNC, ByVal ItemList As String, ByVal Position As Integer)
        '******************************************************************
        'This routine sets combo boxes to proper setting without generating
        '   the combo click event event but enables difference from
        '   SetComboBoxIndex
        '******************************************************************
        If _isReady = False Then AddHandler ComboCtrl.SelectedIndexChanged, AddressOf HandleSettingChanged
        ChartHelpers.FillComboFromDelimited(ComboCtrl, ItemList)
        ComboCtrl.SelectedIndex = Position
    End Sub

    ''' <summary>
    ''' Only index 1 enables Panel; index 0, -1 and any higher index leave it disabled. For example,
    ''' a stored option of 2 selects the third item and still disables the panel.
    ''' </summary>
    Private Sub SetComboIndexPanel(ByRef ComboCtrl As ComboBoxNC, ByRef Panel As Panel, ByVal ItemList As String, ByVal IndexPosition As Integer)
        '******************************************************************
        'This routine sets combo boxes to proper setting without generating
        '   the combo click event event which can recreate the plot
        '   (SHOULD ONLY BE USED FOR AXES FAMILY OPTION NUMBERS)
        '******************************************************************
        If _isReady = False Then AddHandler ComboCtrl.SelectedIndexChanged, AddressOf HandleSettingChanged
        ChartHelpers.FillComboFromDelimited(ComboCtrl, ItemList)
        ComboCtrl.SelectedIndex = IndexPosition
        Select Case IndexPosition
            Case 0 : Panel.Enabled = False
            Case 1 : Panel.Enabled = True
            Case Else : Panel.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Line version of the split button loader. The preview is redrawn from LineBack through
    ''' PlotRenderer3.DrawLinePreview on every call.
    ''' </summary>
    Private Sub SetSplitButtonLines(ByRef SplitBtn As SplitButton, ByRef LineBack As LineGroupsStructure)
        If _isReady = False Then
            AddHandler SplitBtn.GetWindowReady, AddressOf ClearSelectionClick
            AddHandler SplitBtn.ButtonClicked, AddressOf SplitButtonSelected
            AddHandler SplitBtn.CustomButtonClicked, AddressOf OnSplitButtonClick
        End If
        PlotRenderer3.DrawLinePreview(0, SplitBtn, LineBack)
    End Sub

    ''' <summary>
    ''' Symbol version of the split button loader. The preview is drawn from HoldSym by
    ''' PlotFormFactory.DrawSymbolImage into the button's Image on every call.
    ''' </summary>
    Private Sub SetSplitButtonSymbol(ByRef SplitBtn As SplitButton, ByRef HoldSym As SymbolStructure)
        '*****************************************************************************
        'This routine fills the Split Button for Symbols.
        '******************************************************************************
        If _isReady = False Then
            AddHandler SplitBtn.ButtonClicked, AddressOf HandleSymbolImageChanged
            AddHandler SplitBtn.CustomButtonClicked, AddressOf ExtraSymbolColor_Click_1
            AddHandler SplitBtn.GetWindowReady, AddressOf HandleItemClick
        End If
        PlotFormFactory.DrawSymbolImage(3, HoldSym, SplitBtn.Image)
    End Sub

    ''' <summary>
    ''' All 25 position buttons share OnLegendRadioChanged. Legend.Inside and Legend.Position
    ''' together then decide which one is checked.
    ''' </summary>
    Private Sub InitLegendPositionRadios()
        '***************************************************************************
        'This routine puts the address into the code that indicates the legend
        ' location.  This will then be plotted as part of the plot procedure.
        '***************************************************************************
        If _isReady = False Then
            ' The order of these AddHandler lines differs from the mapping below, which does not
            ' matter because every button goes to the same handler.
            AddHandler ThirteenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler TwelfthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler EleventhRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler FourthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler FirstRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler TwentyFirstRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler TwentiethRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler SeventhRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler ThirdRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler NineteenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler EighteenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler SeventeenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler SixthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler SecondRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler SixteenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler FifteenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler FourteenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler FifthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler TenthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler NinthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler EighthRadioButton.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler RadioButton21.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler RadioButton20.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler RadioButton19.CheckedChanged, AddressOf OnLegendRadioChanged
            AddHandler RadioButton18.CheckedChanged, AddressOf OnLegendRadioChanged
        End If

        ' An Inside value other than 0 or 1 checks no button and leaves the previous selection in
        ' place.
        Select Case _violinPlot.Legend.Inside
            Case 0
                ' With Inside 0, sixteen positions have a button: 0 to 11 and 13 to 16. Position
                ' 12 checks nothing and leaves the previous selection.
                Select Case _violinPlot.Legend.Position
                    Case 0 : ThirteenthRadioButton.Checked = True
                    Case 1 : TwelfthRadioButton.Checked = True
                    Case 2 : EleventhRadioButton.Checked = True
                    Case 3 : TenthRadioButton.Checked = True
                    Case 4 : NinthRadioButton.Checked = True
                    Case 5 : EighthRadioButton.Checked = True
                    Case 6 : FourthRadioButton.Checked = True
                    Case 7 : ThirdRadioButton.Checked = True
                    Case 8 : SecondRadioButton.Checked = True
                    Case 9 : SeventhRadioButton.Checked = True
                    Case 10 : SixthRadioButton.Checked = True
                    Case 11 : FifthRadioButton.Checked = True
                    Case 13 : RadioButton21.Checked = True
                    Case 14 : RadioButton20.Checked = True
                    Case 15 : RadioButton19.Checked = True
                    Case 16 : RadioButton18.Checked = True
                End Select
            Case 1
                ' With Inside 1, nine positions have a button: 0 to 5, 7, 10 and 12. For example,
                ' Position 7 checks NineteenthRadioButton, and Position 6 checks nothing. Together
                ' with the sixteen above this gives 25, one per wired button.
                Select Case _violinPlot.Legend.Position
                    Case 0 : FirstRadioButton.Checked = True
                    Case 1 : TwentyFirstRadioButton.Checked = True
                    Case 2 : TwentiethRadioButton.Checked = True
                    Case 3 : SixteenthRadioButton.Checked = True
                    Case 4 : FifteenthRadioButton.Checked = True
                    Case 5 : FourteenthRadioButton.Checked = True
                    Case 7 : NineteenthRadioButton.Checked = True
                    Case 10 : SeventeenthRadioButton.Checked = True
                    Case 12 : EighteenthRadioButton.Checked = True
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' A Var of 0, 1 or 2 checks the matching button; any other value checks none and keeps
    ''' whatever was selected. The three buttons share OnPlotOptionRadioChanged.
    ''' </summary>
    Private Sub SetRadioSelection(ByRef Radio0 As RadioButtonNC, ByRef Radio1 As RadioButtonNC, ByRef Radio2 As RadioButtonNC, ByRef Var As Integer)
        If _isReady = False Then
            AddHandler Radio0.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler Radio1.CheckedChanged, AddressOf OnPlotOptionRadioChanged
            AddHandler Radio2.CheckedChanged, AddressOf OnPlotOptionRadioChanged
        End If
        Select Case Var
            Case 0 : Radio0.Checked = True
            Case 1 : Radio1.Checked = True
            Case 2 : Radio2.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Grupa selects the event. With 0, OnTextBoxModified runs on Leave, once focus leaves the box.
    ''' With 1, it runs on TextChanged, on every edit. Any other Grupa wires nothing.
    ''' </summary>
    Private Sub SetTextBoxText(ByVal Grupa As Integer, ByRef TextCtrl As TextBoxNC, ByVal Contents As String)
        If _isReady = False Then
            Select Case Grupa
                Case 0 : AddHandler TextCtrl.Leave, AddressOf OnTextBoxModified
                Case 1 : AddHandler TextCtrl.TextChanged, AddressOf OnTextBoxModified
            End Select
        End If

        ' With Grupa 1 the handler is already attached on the first pass, so this assignment
        ' raises TextChanged when Contents differs from the current text.
        TextCtrl.Text = Contents
    End Sub

    ''' <summary>
    ''' Reads the current X choice into AxesVarbl and swaps which of the other two combos is shown;
    ''' no handlers are attached. Index 0 gives 0 and shows YAxes. Any other index, including -1
    ''' when nothing is selected, gives 1 and shows ZAxes.
    ''' </summary>
    Private Sub SetComboVisibility(ByRef XAxes As ComboBox, ByRef YAxes As ComboBox, ByRef ZAxes As ComboBox, ByRef AxesVarbl As Integer)
        Dim VariableLocation1 As Integer

        VariableLocation1 = XAxes.SelectedIndex()
        Select Case VariableLocation1
            Case 0 : AxesVarbl = 0 : YAxes.Visible = True : ZAxes.Visible = False
            Case Else : AxesVarbl = 1 : YAxes.Visible = False : ZAxes.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Same pattern for enabling. Index 0 stores 0 and disables TargetCombo; any other index, for
    ''' example 2, or -1 with nothing selected, stores 1 and enables it.
    ''' </summary>
    Private Sub SetComboEnableState(ByRef Combo As ComboBox, ByRef TargetCombo As ComboBox, ByRef Variable As Integer)
        Dim VariableLocation1 As Integer

        VariableLocation1 = Combo.SelectedIndex
        Select Case VariableLocation1
            Case 0
                Variable = 0 : TargetCombo.Enabled = False
            Case Else
                Variable = 1 : TargetCombo.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' An AxisOption of 0 changes nothing except refreshing tick and grid states. An AxisOption of
    ''' 1 copies the combo choice into the scale of axes 0 and 1.
    ''' </summary>
    Private Sub ApplyAxisScale(ByVal AxisOption As Integer)
        Select Case AxisOption
            Case 0
            Case 1
                ' Scale is one more than the combo index, so index 0 gives scale 1 and index 1
                ' gives scale 2. With nothing selected, index -1 gives 0.
                _violinPlot.Axis(0).Scale = ComboBoxControl1.SelectedIndex + 1
                _violinPlot.Axis(1).Scale = ComboBoxControl1.SelectedIndex + 1
                ' Scale 1 disables PanelControl2 and enables button1 and Button43, and scale 2
                ' does the reverse. Any other scale leaves all three as they were.
                Select Case _violinPlot.Axis(1).Scale
                    Case 1
                        PanelControl2.Enabled = False
                        button1.Enabled = True
                        Button43.Enabled = True
                    Case 2
                        PanelControl2.Enabled = True
                        button1.Enabled = False
                        Button43.Enabled = False
                End Select
        End Select
        ' Runs for every AxisOption, including 0 and values the Select does not list.
        UpdateTickGridStates()
    End Sub
End Class
End Namespace
