' Keeps the surface plot form's controls in step with the settings in SurfacePlot, and writes some
' control choices back into it: legend position, 2D or 3D layout, axis scale, paint list order and
' legend symbol labels. Several methods attach their event handlers only while _eventsEnabled is
' False, so they must be called that way once before the flag is set; later calls just refresh
' control values. ApplyAxisScale writes scales into SurfacePlot.Axis and ends by calling
' UpdateAxisOptions, so dependent options are refreshed after every scale change.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form



    Private Sub InitializeLegendOptions()

        If Not _eventsEnabled Then
            AddHandler RadioButtonSlot1.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler GridRadio.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler ColorRadio.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler SurfaceRadio.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler XAxisRadio.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot9.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot8.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler ShadedRadio.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler ZAxisRadio.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot7.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot6.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot5.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler ContourRadio.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler YAxisRadio.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot4.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot3.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler RadioButtonSlot2.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler WireframeRadio.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler BarRadio.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler LineRadio.CheckedChanged, AddressOf LegendPositionChanged
            AddHandler PointsRadio.CheckedChanged, AddressOf LegendPositionChanged
        End If

        ' Inside selects the group of radio buttons and Position selects a button within it.
        ' Inside 0 covers positions 0 to 11 with twelve buttons, and Inside 1 covers only
        ' positions 0 to 5, 7, 10 and 12, so for example Inside 1, Position 12 checks
        ' RadioButtonSlot6. Any pair not listed leaves the current selection as it is. Because the
        ' handlers are attached above, checking a button here can raise CheckedChanged and run
        ' LegendPositionChanged.
        Select Case SurfacePlot.Legend.Inside
            Case 0
                Select Case SurfacePlot.Legend.Position
                    Case 0
                        RadioButtonSlot1.Checked = True
                    Case 1
                        GridRadio.Checked = True
                    Case 2
                        ColorRadio.Checked = True
                    Case 3
                        BarRadio.Checked = True
                    Case 4
                        LineRadio.Checked = True
                    Case 5
                        PointsRadio.Checked = True
                    Case 6
                        SurfaceRadio.Checked = True
                    Case 7
                        ZAxisRadio.Checked = True
                    Case 8
                        YAxisRadio.Checked = True
                    Case 9
                        ShadedRadio.Checked = True
                    Case 10
                        ContourRadio.Checked = True
                    Case 11
                        WireframeRadio.Checked = True
                End Select
            Case 1
                Select Case SurfacePlot.Legend.Position
                    Case 0
                        XAxisRadio.Checked = True
                    Case 1
                        RadioButtonSlot9.Checked = True
                    Case 2
                        RadioButtonSlot8.Checked = True
                    Case 3
                        RadioButtonSlot4.Checked = True
                    Case 4
                        RadioButtonSlot3.Checked = True
                    Case 5
                        RadioButtonSlot2.Checked = True
                    Case 7
                        RadioButtonSlot7.Checked = True
                    Case 12
                        RadioButtonSlot6.Checked = True
                    Case 10
                        RadioButtonSlot5.Checked = True
                End Select
        End Select


    End Sub

    Private Sub SyncLayoutRadios()

        If Not _eventsEnabled Then
            AddHandler GetRadio02().CheckedChanged, AddressOf LayoutModeChanged

            AddHandler Radio01.CheckedChanged, AddressOf LayoutModeChanged

        End If

        ' Only Show_2D selects Radio01; every other Display value selects the second radio.
        Select Case SurfacePlot.Layout3D.Display
            Case Enums._Display.Show_2D
                Radio01.Checked = True
            Case Else
                GetRadio02().Checked = True
        End Select


    End Sub

    Private Sub SetTextBoxValue(ByVal Index As Integer, ByRef i As TextBoxNC, ByVal StrValue As String)

        If Not _eventsEnabled Then
            ' Index chooses the event that reports edits: 0 uses Leave, so a change is reported
            ' once focus leaves; 1 uses TextChanged, so it is reported on every keystroke. Any
            ' other Index attaches nothing.
            Select Case Index
                Case 0
                    AddHandler i.Leave, AddressOf OnTextBoxModified
                Case 1
                    AddHandler i.TextChanged, AddressOf OnTextBoxModified
            End Select
        End If

        ' The text is set after the handler is attached, so with Index 1 this assignment itself
        ' can raise OnTextBoxModified when the new text differs.
        i.Text = StrValue


    End Sub

    Private Sub UpdateComboVisibility(ByRef D As ComboBox, ByRef L As ComboBox, ByRef M As ComboBox, ByRef LM As Integer)

        ' Only the first item of D counts as mode 0. Any other index, including -1 when nothing is
        ' selected, gives mode 1, shows M instead of L and sets LM to 1 for the caller.
        Dim J As Integer = D.SelectedIndex


        Select Case J
            Case 0
                LM = 0
                L.Visible = True
                M.Visible = False

            Case Else
                LM = 1
                L.Visible = False
                M.Visible = True

        End Select


    End Sub

    Private Sub UpdateComboEnabled(ByRef D As ComboBox, ByRef L As ComboBox, ByRef LM As Integer)

        ' Index 0 disables L and sets LM to 0; every other index, including -1, enables L and sets
        ' LM to 1.
        Dim J As Integer = D.SelectedIndex


        Select Case J
            Case 0
                LM = 0
                L.Enabled = False


            Case Else
                LM = 1
                L.Enabled = True


        End Select


    End Sub

    Private Sub ApplyAxisScale(ByVal Index As Integer)


        ' Index 0 drives axes 2 and 3 from one combo, Index 1 drives axes 0 and 1 from another,
        ' and Index 2 drives axis 4 alone. The scale is the combo index plus one, so item 0 gives
        ' scale 1 and item 1 gives scale 2. For scale 1 the panel is disabled and the buttons
        ' enabled. For scale 2 the panel is enabled, and the buttons stay enabled only when
        ' LogFormat is 0. Any other scale, such as 0 from no selection, leaves the enabled states
        ' unchanged.
        Select Case Index
            Case 0
                SurfacePlot.Axis(2).Scale = GetComboBoxA().SelectedIndex + 1
                SurfacePlot.Axis(3).Scale = GetComboBoxA().SelectedIndex + 1
                Select Case SurfacePlot.Axis(3).Scale
                    Case 1
                        PanelF.Enabled = False
                        SaveButton().Enabled = True
                        PlotButton().Enabled = True
                    Case 2
                        PanelF.Enabled = True
                        If SurfacePlot.Axis(2).LogFormat = 0 Then
                            SaveButton().Enabled = True
                            PlotButton().Enabled = True
                        Else
                            SaveButton().Enabled = False
                            PlotButton().Enabled = False
                        End If
                End Select

            Case 1
                SurfacePlot.Axis(0).Scale = GetComboBoxD().SelectedIndex + 1
                SurfacePlot.Axis(1).Scale = GetComboBoxD().SelectedIndex + 1
                Select Case SurfacePlot.Axis(1).Scale
                    Case 1
                        PanelI.Enabled = False
                        CalculateButton().Enabled = True
                        ClearButton().Enabled = True
                    Case 2
                        PanelI.Enabled = True
                        If SurfacePlot.Axis(0).LogFormat = 0 Then
                            CalculateButton().Enabled = True
                            ClearButton().Enabled = True
                        Else
                            CalculateButton().Enabled = False
                            ClearButton().Enabled = False
                        End If
                End Select
            Case 2
                SurfacePlot.Axis(4).Scale = ComboBoxZ.SelectedIndex + 1
                Select Case SurfacePlot.Axis(4).Scale
                    Case 1
                        ZMinControl.Enabled = False
                        ZMinFormatControl.Enabled = True

                    Case 2
                        ZMinControl.Enabled = True
                        If SurfacePlot.Axis(4).LogFormat = 0 Then
                            ZMinFormatControl.Enabled = True

                        Else
                            ZMinFormatControl.Enabled = False

                        End If
                End Select
        End Select

        ' Runs for every Index, even one outside 0 to 2 that changed nothing.
        UpdateAxisOptions()

    End Sub

    Private Sub FillPaintListBox(ByVal SelectIndex As Integer)

        ' This is the highest index, not a count: NL holds 49 names, indices 0 to 48, and each
        ' order entry must lie in that range.
        SurfacePlot.NumPaintListBoxOrder = 48

        Dim NL() As String = {StringTable.ReadString(16507), StringTable.ReadString(8223), StringTable.ReadString(62069), StringTable.ReadString(62114), StringTable.ReadString(62159), StringTable.ReadString(62182), StringTable.ReadString(62209), StringTable.ReadString(62234), _
        StringTable.ReadString(62257), StringTable.ReadString(62284), StringTable.ReadString(62309), StringTable.ReadString(62336), StringTable.ReadString(62367), StringTable.ReadString(62412), StringTable.ReadString(62455), StringTable.ReadString(62496), StringTable.ReadString(62541), _
        StringTable.ReadString(62590), StringTable.ReadString(62633), StringTable.ReadString(62668), StringTable.ReadString(62705), StringTable.ReadString(9991), StringTable.ReadString(42458), StringTable.ReadString(62742), StringTable.ReadString(62773), StringTable.ReadString(62792), _
        StringTable.ReadString(62813), StringTable.ReadString(14010), StringTable.ReadString(62834), StringTable.ReadString(62879), StringTable.ReadString(62924), StringTable.ReadString(62973), StringTable.ReadString(63014), StringTable.ReadString(63057), StringTable.ReadString(63102), _
        StringTable.ReadString(53767), StringTable.ReadString(63145), StringTable.ReadString(9382), StringTable.ReadString(63194), StringTable.ReadString(63209), StringTable.ReadString(63224), StringTable.ReadString(63267), StringTable.ReadString(63302), StringTable.ReadString(63339), _
        StringTable.ReadString(26792), StringTable.ReadString(26815), StringTable.ReadString(38132), StringTable.ReadString(63376), StringTable.ReadString(24508)}

        Dim J, K, Var As Integer
        ListBox01.Items.Clear()
        ' A stored order that is too short is extended, and its new slots get their own index.
        ' Example: 40 entries (0 to 39) give K = 39, then slots 40 to 48 get 40 to 48, so older
        ' saved orders still list every name. An empty array has K = -1 and is filled with 0 to
        ' 48.
        If SurfacePlot.PaintListBoxOrder.Length - 1 < SurfacePlot.NumPaintListBoxOrder Then
            K = SurfacePlot.PaintListBoxOrder.Length - 1
            ReDim Preserve SurfacePlot.PaintListBoxOrder(SurfacePlot.NumPaintListBoxOrder)
            For J = K + 1 To SurfacePlot.NumPaintListBoxOrder
                SurfacePlot.PaintListBoxOrder(J) = J
            Next

        End If

        ' Each list row shows the name whose index is stored at that position of the order array,
        ' so row order follows PaintListBoxOrder.
        For J = 0 To SurfacePlot.NumPaintListBoxOrder
            Var = ListBox01.Items.Add(NL(SurfacePlot.PaintListBoxOrder(J)))
        Next
        ' SelectIndex must be -1 to 48, or the ListBox rejects it.
        ListBox01.SelectedIndex = SelectIndex

    End Sub

    Private Sub DisableSelectedControl()

        GetPanelControl23().Enabled = False

    End Sub

    Private Sub ApplyLegendSettings()

        ' SelectedIndex plus one makes "no selection" 0, which skips the map. A real selection
        ' becomes a 1-based index translated through _sLabIndexMap. Example: the third item, index
        ' 2, gives Var 3 and then _sLabIndexMap(3).
        Dim Var As Integer = GetCheckedListBox44().SelectedIndex + 1
        If Var > 0 Then
            Var = _sLabIndexMap(Var)
        End If

        GetPanelControl48().Enabled = False

        ' The label count and the label array are both sized from ExtraSymbols.NumRefs. Existing
        ' labels are kept, and the array's highest index equals NumRefs.
        SurfacePlot.Legend.NumSLab = SurfacePlot.ExtraSymbols.NumRefs
        ReDim Preserve SurfacePlot.Legend.SymbolLabels(SurfacePlot.ExtraSymbols.NumRefs)

        ' Runs after the resize, with the mapped index from above.
        PopulateRefList(Var)


    End Sub


End Class
End Namespace
