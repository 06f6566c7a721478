' Redraws the 3D scatter chart and runs the form's button-driven side panel. RedrawChart uses
' MetaFileState as a guard against nested redraws, regenerates grid data only when the extent is
' flagged dirty, and can mirror the chart onto the shared 3D display form. MoveTabControlsToPanel
' lifts every tab page's controls into one panel and wires the orange buttons to
' OnButtonMouseDown. OnButtonMouseDown and LoadButtonAndLabelTexts pair buttons, panel controls
' and texts by the number that SeriesModule.ParseIntegerField reads from each control's Name.
' ProcessCmdKey lets Up and Down move that selection between vertically adjacent buttons.
Imports Reporting
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing until the form is initialized and _flag7 is set; when a redraw is already under
    ''' way, or _intValue23 is non-zero, it only sets _intValue25 to 1, which the full path clears
    ''' to 0.
    ''' </summary>
    Friend Sub RedrawChart(Optional ByVal Silent As Boolean = False)
        If _isInitialized = False Then Return
        If Not _flag7 Then Return
        If MetaFileState = 0 And _intValue23 = 0 Then
            ' Held at 1 while the chart is built, so a nested call lands in the Else branch
            ' instead of rebuilding; restored to 0 at the end.
            MetaFileState = 1
            ' Grid data is rebuilt only for GraphicsInitType 1 with a dirty extent; clearing the
            ' flag lets later redraws reuse it.
            If _plotSettings.Params.GraphicsInitType = 1 AndAlso _extentDirty = 1 Then

                Call ScatterPlot3DModule.GenerateGridData(Plot.Limits, _plotSettings)
                _extentDirty = 0

            End If

            _intValue25 = 0
            ' Silent skips rebuilding this form's own Chart1 but still lets the display form below
            ' be updated.
            If Not Silent Then ScatterPlot3DModule.BuildScatterChart(Plot, _plotSettings, Chart1, GlobalSettings.ShowYAxis)
            If (Me.WindowState <> FormWindowState.Minimized) Then
                If (GlobalSettings.LegendColumns = 1) Then
                    ' The display form gets a clone of the plot's 3D layout, not the same object.
                    AppHost.Forms.GetMetaDisplay3DFrm().CurrentView = CType(Plot.Layout3D.Clone, ChartBuilder.Layout3DSettings)
                    Call AppHost.Forms.GetMetaDisplay3DFrm().InitializeControls()
                    ScatterPlot3DModule.BuildScatterChart(Plot, _plotSettings, AppHost.Forms.GetMetaDisplay3DFrm().ChartView, GlobalSettings.ShowTicks)
                    AppHost.Forms.GetMetaDisplay3DFrm().ToggleLabelVisibility()
                    AppHost.Forms.GetMetaDisplay3DFrm().ToggleLegendVisibility()
                    ' _flag8 makes the fit-to-content sizing a one-shot; after it is cleared,
                    ' later redraws keep the display size.
                    If _flag8 Then
                        Call ChartBuilder.FitChartToContent(Plot.PlotData, Plot.Legend, Plot.PlotWidth, Plot.PlotHeight, AppHost.Forms.GetMetaDisplay3DFrm().ChartView, False)
                        AppHost.Forms.GetMetaDisplay3DFrm().DisplayWidth = Plot.PlotWidth
                        AppHost.Forms.GetMetaDisplay3DFrm().DisplayHeight = Plot.PlotHeight
                        _flag8 = False
                    End If
                End If
            End If
            MetaFileState = 0
        Else
            _intValue25 = 1
        End If


    End Sub

    Private Sub RebuildLegend()
        'Moves the extra lines back into the standard line text placeholder
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim Count, NumHLabs As Integer
        ' VB array bounds are inclusive, so HoldLine holds entries 0 to NumVLab, a snapshot of the
        ' old legend taken before the ReDim wipes it.
        NumHLabs = Plot.Legend.NumVLab
        'Get the current NumVLab
        Dim HoldLine(NumHLabs) As LegendStructures.LegendGroupType

        For i = 0 To Plot.Legend.NumVLab
            HoldLine(i) = CType(Plot.Legend.ValueLabels2(i).Clone, LegendStructures.LegendGroupType)
        Next

        Plot.Legend.NumVLab = Plot.NumLines + Plot.NumExtraLines
        'New number is NumLines + NumExtraLines 
        ReDim Plot.Legend.ValueLabels2(Plot.Legend.NumVLab)

        ' Entries 0 to NumLines keep their old positions unchanged.
        For i = 0 To Plot.NumLines
            Plot.Legend.ValueLabels2(i) = CType(HoldLine(i).Clone, LegendStructures.LegendGroupType)
        Next
        Count = Plot.NumLines
        Dim RefLineLabel As String
        ' For each extra line, the old entries after NumLines are searched for the same
        ' RefLineLabel; the last match wins, and j left at 0 means no match. Example: NumLines 3,
        ' old NumVLab 5, two extra lines: they are looked for among old entries 4 and 5 and
        ' written to 4 and 5.
        For i = 1 To Plot.NumExtraLines
            RefLineLabel = Plot.ExtraLines(i).Label
            j = 0
            ' Runs zero times when the old legend had no entries beyond the standard lines.
            For k = Plot.NumLines + 1 To NumHLabs
                If RefLineLabel = HoldLine(k).RefLineLabel Then j = k
            Next
            Count = Count + 1
            If j > 0 Then
                Plot.Legend.ValueLabels2(Count) = CType(HoldLine(j).Clone, LegendStructures.LegendGroupType)
            Else
                ' An extra line with no saved entry gets default settings: hidden, width 1, length
                ' 20, showing its label.
                With Plot.Legend.ValueLabels2(Count)
                    .TxT.SetText(1, RefLineLabel)
                    .TxT.ApplyLayoutPreset(1)
                    .Title.SetText(1, StringTable.ReadString(50523))
                    .Title.ApplyLayoutPreset(1)

                    .CustomFont = 0
                    .CustomLabel = 0
                    .CustomLayout = 0
                    .Length = 20
                    .Show = 0
                    .Width = 1

                    .RefLineLabel = RefLineLabel
                End With
            End If

        Next

        ' The list is filled using one less than the new legend count.
        Call FillLegendList(Plot.Legend.NumVLab - 1)
    End Sub

    Private Sub MoveTabControlsToPanel()
        For Each page As TabPage In Me.MainTabs.TabPages
            ' Copied into an ArrayList first because adding a control to another parent removes it
            ' from page.Controls, which would change the collection being enumerated.
            For Each c As Control In New System.Collections.ArrayList(page.Controls)
                Me.BlueBorderPanelAlt.Controls.Add(c)
            Next
        Next

        ' Each orange button is counted in _intValue1 and routed to the same selection handler.
        For Each ctrl As Control In Me.NcPanel.Controls
            If TypeOf ctrl Is ButtonOrange Then
                _intValue1 = _intValue1 + 1
                AddHandler ctrl.MouseDown, AddressOf OnButtonMouseDown
            End If
        Next

        ' A simulated left click selects OrangeButtonFourth as the starting page.
        Me.OnButtonMouseDown(OrangeButtonFourth, New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    Private Sub LoadButtonAndLabelTexts()

        _intValue2 = 12
        ' Both arrays run from 0 to 12 with index 0 left unset; they share string IDs except at 10
        ' and 12, where buttons and panel labels differ.
        ReDim _stringArray2(_intValue2)
        _stringArray2(1) = StringTable.ReadString(341104)
        _stringArray2(2) = StringTable.ReadString(341073)
        _stringArray2(11) = StringTable.ReadString(64815)
        _stringArray2(9) = StringTable.ReadString(64804)
        _stringArray2(3) = StringTable.ReadString(16507)
        _stringArray2(4) = StringTable.ReadString(24508)
        _stringArray2(5) = StringTable.ReadString(40126)
        _stringArray2(6) = StringTable.ReadString(39563)
        _stringArray2(7) = StringTable.ReadString(341060)
        _stringArray2(8) = StringTable.ReadString(6839)
        _stringArray2(10) = StringTable.ReadString(40772)
        _stringArray2(12) = StringTable.ReadString(64243)

        ReDim _stringArray1(_intValue2)
        _stringArray1(1) = StringTable.ReadString(341104)
        _stringArray1(2) = StringTable.ReadString(341073)
        _stringArray1(11) = StringTable.ReadString(64815)
        _stringArray1(9) = StringTable.ReadString(64804)
        _stringArray1(3) = StringTable.ReadString(16507)
        _stringArray1(4) = StringTable.ReadString(24508)
        _stringArray1(5) = StringTable.ReadString(40126)
        _stringArray1(6) = StringTable.ReadString(39563)
        _stringArray1(7) = StringTable.ReadString(341060)
        _stringArray1(8) = StringTable.ReadString(6839)
        _stringArray1(10) = StringTable.ReadString(83175)
        _stringArray1(12) = StringTable.ReadString(64581)

        For Each BCtl As Control In Me.NcPanel.Controls
            If TypeOf BCtl Is System.Windows.Forms.Button Then
                Dim check As Integer = SeriesModule.ParseIntegerField(BCtl.Name)
                ' Controls whose name number is above 12 keep their text.
                If check <= _intValue2 Then
                    BCtl.Text = _stringArray2(check)
                End If
            End If
        Next

        For Each page As TabPage In Me.MainTabs.TabPages
            For Each c As Control In page.Controls
                If TypeOf c Is PanelLabelTop Then
                    Dim check As Integer = SeriesModule.ParseIntegerField(c.Name)
                    If check <= _intValue2 Then CType(c, PanelLabelTop).LabelText = _stringArray1(check)
                End If
            Next
        Next

    End Sub

    Private Sub OnButtonMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Only left clicks count, and clicking the already selected button changes nothing.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

        Dim Btn As ButtonOrange = CType(sender, ButtonOrange)

        If Btn Is _buttonOrange1 Then
            Exit Sub
        End If
        ' Selection and TabStop move together, so only the selected button sits in the tab order.
        _buttonOrange1.IsSelected = False
        CType(_buttonOrange1, Control).TabStop = False
        CType(Btn, Control).TabStop = True
        Btn.IsSelected = True

        _buttonOrange1 = Btn

        Dim BtnNum As Integer = SeriesModule.ParseIntegerField(CType(_buttonOrange1, Control).Name)

        ' Enables and raises only the first panel control whose name number matches the button's.
        For Each c As Control In Me.BlueBorderPanelAlt.Controls
            If BtnNum = SeriesModule.ParseIntegerField(c.Name) Then
                c.Enabled = True
                c.BringToFront()
                Exit For
            End If
        Next

        ' A second pass disables every other control in the panel.
        For Each c As Control In Me.BlueBorderPanelAlt.Controls

            If BtnNum <> SeriesModule.ParseIntegerField(c.Name) Then c.Enabled = False

        Next
    End Sub


    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim MoveFocus As Boolean = Nothing
        ' Up/Down are handled only while the selected button has focus. The search takes the first
        ' visible orange button whose edge lies within FooterHeadingLine.Height of the current
        ' one. Example: Top 100 and height 6 means Up accepts a Bottom of 94 to 100.
        If keyData = Keys.Up Or keyData = Keys.Down Then
            If _buttonOrange1.Focused Then
                Select Case keyData
                    Case Keys.Up
                        For Each ctrl As Control In Me.NcPanel.Controls
                            If ctrl IsNot _buttonOrange1 And ctrl.Visible AndAlso TypeOf ctrl Is ButtonOrange Then

                                If ctrl.Bottom <= _buttonOrange1.Top And ctrl.Bottom >= _buttonOrange1.Top - Me.FooterHeadingLine.Height Then

                                    OnButtonMouseDown(ctrl, New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                    ctrl.Focus()

                                    Exit For
                                End If
                            End If
                        Next
                    Case Keys.Down
                        For Each ctrl As Control In Me.NcPanel.Controls
                            If ctrl IsNot _buttonOrange1 And ctrl.Visible AndAlso TypeOf ctrl Is ButtonOrange Then
                                If ctrl.Top >= _buttonOrange1.Bottom And ctrl.Top <= _buttonOrange1.Bottom + Me.FooterHeadingLine.Height Then

                                    OnButtonMouseDown(ctrl, New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                    ctrl.Focus()

                                    Exit For
                                End If
                            End If
                        Next

                End Select

                ' The key counts as handled even if no neighbouring button was found, so the base
                ' class never sees it.
                MoveFocus = True

            End If
        ElseIf keyData = Keys.Tab And Me.ResetButton.Focused Then
            ' When PlotWidth is 0, Tab from ResetButton jumps straight to NcButtonAlt.
            If GlobalSettings.PlotWidth = 0 Then
                Me.NcButtonAlt.Focus()
                MoveFocus = True
            End If
        End If
        ' Keys not handled above fall through to the normal form processing.
        If Not MoveFocus Then MoveFocus = MyBase.ProcessCmdKey(msg, keyData)
        Return MoveFocus
    End Function

    ''' <summary>
    ''' Hover only changes the button's look: styled on enter, reset on leave.
    ''' </summary>
    Private Sub OnEnableClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResetButton.MouseEnter
        ChartHelpers.ApplyToggleButtonStyle(True, Me.ResetButton)

    End Sub

    Private Sub OnDisableClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResetButton.MouseLeave
        ChartHelpers.ApplyToggleButtonStyle(False, Me.ResetButton)

    End Sub
    Private Sub OnPanelMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ResetButton.MouseDown
        ' The collapse helper is told whether PlotWidth is 0, along with the button and the three
        ' containers it acts on.
        If e.Button = Windows.Forms.MouseButtons.Left Then ChartHelpers.TogglePanelCollapse((GlobalSettings.PlotWidth = 0), Me.ResetButton, Me.CurvedPanel, Me.SidePanel, Me.MainSplitContainer)
    End Sub

    Private Sub OnKeyPressActivate(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ResetButton.KeyDown
        ' Space and Enter act as a left click, so the panel toggle also works from the keyboard.
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Enter Then OnPanelMouseDown(sender, New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))

    End Sub

End Class
End Namespace
