' Event handlers for a KM plot form that keep its controls and the shared Plot model in step. The
' symbol split buttons either load a preset symbol by index or open a symbol editor, then repaint
' the button image and start a background redraw. The checked-list handlers work out which legend
' group, line, comment, text label, at-risk group or value label the selected row refers to.
' Depending on the handler, they write the row's check state into that item's Show or Active flag,
' or read the stored flag to enable the matching panel. They then load the item's flags, texts and
' sizes into the detail controls. Plot collections are 1-based, so the 0-based list selections are
' shifted by one, sometimes through an order map first, and two handlers do nothing while _isFlagF
' is set.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits Form

    ''' <summary>
    ''' Picking an entry in one of the two symbol split buttons loads the preset symbol at that
    ''' position into the matching symbol group and refreshes the button image from the updated
    ''' group.
    ''' </summary>
    Private Sub OnSymbolButtonClick(d As Object, e As EventArgs)
        Dim MB As SplitButton = CType(d, SplitButton)
        ' SelectedIndex is 0-based but LoadSymbolStructureByIndex receives a 1-based index, so the
        ' first entry (index 0) loads symbol 1.
        Dim LoopC As Integer = MB.SelectedIndex + 1
        Dim Gr As Integer
        ' The sender is matched by control Name rather than by reference, so a button with any
        ' other name falls through and only the redraw runs.
        Select Case (MB.Name)
            Case GetSplitButton22().Name
                AxisHelper.LoadSymbolStructureByIndex(LoopC, Plot.DataSymbols.Group(1))
                PlotFormFactory.DrawSymbolImage(3, Plot.DataSymbols.Group(1), GetSplitButton22().Image)
            Case GetSplitButton13().Name
                ' The extra-symbol group follows the row selected in CheckedList6; row 2 edits
                ' ExtraSymbols.Group(3), and with no selection (-1) Gr becomes 0.
                Gr = CheckedList6.SelectedIndex + 1
                AxisHelper.LoadSymbolStructureByIndex(LoopC, Plot.ExtraSymbols.Group(Gr))
                PlotFormFactory.DrawSymbolImage(3, Plot.ExtraSymbols.Group(Gr), GetSplitButton13().Image)
        End Select
        ' The redraw is started after the Select block, so it runs for every sender, matched or
        ' not.
        StartBackgroundRedraw()
    End Sub

    ''' <summary>
    ''' Opens the symbol editor for the same two buttons and then repaints the button image from the
    ''' edited group, as OnSymbolButtonClick does after loading a preset.
    ''' </summary>
    Private Sub OnSymbolPicked(d As Object, e As EventArgs)
        Dim MB As SplitButton = CType(d, SplitButton)
        Dim Gr As Integer
        Select Case (MB.Name)
            Case GetSplitButton22().Name
                ' _indexB, and for extra symbols _plotCountA, are assigned before EditSymbol is
                ' called, so any code that reads these fields during the edit sees the values for
                ' this button.
                _indexB = 594
                PlotRenderer3.EditSymbol(Plot.DataSymbols.Group(1), StringTable.ReadString(221143), FormType)
                PlotFormFactory.DrawSymbolImage(3, Plot.DataSymbols.Group(1), GetSplitButton22().Image)
            Case GetSplitButton13().Name
                Gr = CheckedList6.SelectedIndex + 1
                _indexB = 46
                _plotCountA = Gr
                ' The editor caption is a string-table entry with the group number appended; for
                ' group 2 the entry is followed by "2".
                PlotRenderer3.EditSymbol(Plot.ExtraSymbols.Group(Gr), StringTable.ReadString(56079) + Gr.ToString, FormType)
                PlotFormFactory.DrawSymbolImage(3, Plot.ExtraSymbols.Group(Gr), GetSplitButton13().Image)
        End Select
        StartBackgroundRedraw()
    End Sub

    ''' <summary>
    ''' Hands the pressed split button to PlotRenderer3.LoadExtendedButtons, which receives the
    ''' button itself.
    ''' </summary>
    Private Sub OnSplitButtonPressed(d As Object, e As EventArgs)
        Dim MB As SplitButton = CType(d, SplitButton)
        PlotRenderer3.LoadExtendedButtons(MB)
    End Sub

    ''' <summary>
    ''' Writes the clicked menu item's number into whichever NumericUpDown opened the owning context
    ''' menu; an item with text "5" sets Value to 5. The item text must convert with CInt and lie
    ''' within the control's Minimum to Maximum range.
    ''' </summary>
    Private Sub OnMenuItemValueSelected(d As Object, e As EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
        Dim MI As ToolStripMenuItem = CType(d, ToolStripMenuItem)
        Dim MB As ContextMenuStrip = CType(MI.Owner, ContextMenuStrip)
        Dim UD As NumericUpDown = CType(MB.SourceControl, NumericUpDown)
        UD.Value = CInt(MI.Text)
    End Sub

    ''' <summary>
    ''' Same logic as OnMenuItemValueSelected for the second set of menu items, so the two menus
    ''' differ only in which items raise the handler.
    ''' </summary>
    Private Sub OnMenuItemValueChosen(d As Object, e As EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
        Dim MI As ToolStripMenuItem = CType(d, ToolStripMenuItem)
        Dim MB As ContextMenuStrip = CType(MI.Owner, ContextMenuStrip)
        Dim UD As NumericUpDown = CType(MB.SourceControl, NumericUpDown)
        UD.Value = CInt(MI.Text)
    End Sub

    ''' <summary>
    ''' Skipped while _isFlagF is set; otherwise the row's check state becomes the group label's
    ''' Show flag and enables or disables PanelSlot10, then the label's settings are loaded into the
    ''' detail controls.
    ''' </summary>
    Private Sub OnLegendGroupCheckChanged(d As Object, e As EventArgs)
        If Not (_isFlagF) Then
            Dim P As Integer
            Dim Bl As Boolean

            ' GroupOrder maps the 1-based display position to an index into GroupLabels, so row 0
            ' edits GroupLabels(GroupOrder(1)), not necessarily GroupLabels(1).
            P = Plot.Legend.GroupOrder(GetCheckedList4().SelectedIndex + 1)
            Bl = GetCheckedList4().GetItemChecked(GetCheckedList4().SelectedIndex)
            With Plot.Legend.GroupLabels(P)
                If Not (Bl) Then
                    .Show = 0
                    PanelSlot10().Enabled = False
                Else
                    .Show = 1
                    PanelSlot10().Enabled = True
                End If
                ' The flags are stored as integers and only 0 counts as off, so any nonzero value
                ' checks its box.
                If .CustomFont = 0 Then
                    CheckBox24.Checked = False
                Else
                    CheckBox24.Checked = True
                End If
                If .CustomLabel = 0 Then
                    CheckBox15.Checked = False
                Else
                    CheckBox15.Checked = True
                End If
                If .CustomLayout = 0 Then
                    CheckBox34.Checked = False
                Else
                    CheckBox34.Checked = True
                End If
                If .CustomTitle = 0 Then
                    CheckBox9.Checked = False
                Else
                    CheckBox9.Checked = True
                End If
                If .CustomWidth = 0 Then
                    CheckBox51.Checked = False
                Else
                    CheckBox51.Checked = True
                End If
                If .CustomLength = 0 Then
                    CheckBox53.Checked = False
                Else
                    CheckBox53.Checked = True
                End If
                If .NewColumn = 0 Then
                    CheckBox13.Checked = False
                Else
                    CheckBox13.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    checkBox5.Checked = False
                Else
                    checkBox5.Checked = True
                End If
                ' TxT and Title are objects whose Text is copied, so the text boxes show the
                ' label's current text.
                TextBox32.Text = .TxT.Text
                TextBox22.Text = .Title.Text
                SpinBox50.Value = .Width
                SpinBox52.Value = .Length
                SpinBox1.Value = .VerticalSpace
            End With
        End If
    End Sub

    ''' <summary>
    ''' The row's check state becomes the line's Active flag (1 or 0) and enables PanelSlot56; LoopC
    ''' is the 0-based row, so row 0 edits Plot.Line(1).
    ''' </summary>
    Private Sub OnLineListItemChecked(d As Object, e As EventArgs)
        Dim LoopC As Integer
        Dim Bl As Boolean
        Dim LineSplit As SplitButton

        LoopC = GetCheckedList5().SelectedIndex
        Bl = GetCheckedList5().GetItemChecked(LoopC)
        With Plot.Line(LoopC + 1)
            If Not (Bl) Then
                .Active = 0
                PanelSlot56.Enabled = False
            Else
                .Active = 1
                PanelSlot56.Enabled = True
            End If
            ' The four coordinates are copied into the text boxes, which show the line's current
            ' endpoints.
            TextBoxSlot70.Text = .X12
            TextBoxSlot62.Text = .X22
            TextBoxSlot66.Text = .Y12
            TextBoxSlot58.Text = .Y22
            ' The split button is fetched, the line preview is drawn into it, and it is then
            ' stored back through the SplitButtonSlot72 property.
            LineSplit = GetSplitButtonSlot72()
            PlotRenderer3.DrawLinePreview(0, LineSplit, .Line)
            SplitButtonSlot72 = LineSplit
        End With
    End Sub

    ''' <summary>
    ''' Runs only when a comment row is selected; unlike the other list handlers it reads the
    ''' comment's stored Active flag to enable PanelSlot94 instead of writing the check state.
    ''' </summary>
    Private Sub OnCommentSelectionChanged(d As Object, e As EventArgs)
        If GetCheckedList7().SelectedIndex > -1 Then
            Dim Comm As Integer
            With Plot.Labs
                Comm = GetCheckedList7().SelectedIndex + 1
                If .Comments(Comm).Active = 0 Then
                    PanelSlot94.Enabled = False
                Else
                    PanelSlot94.Enabled = True
                End If
                TextBoxSlot98.Text = .Comments(Comm).Text
                ' Location, rotation and shift are arrays indexed by the comment's LayType, so the
                ' controls show the values for its current layout type; with LayType 2 the
                ' vertical location text is LocationV(2).
                TextBoxSlot102.Text = .Comments(Comm).LocationV(.Comments(Comm).LayType)
                TextBoxSlot100.Text = .Comments(Comm).LocationH(.Comments(Comm).LayType)
                SpinBoxSlot104.Value = .Comments(Comm).Rotation(.Comments(Comm).LayType)
                SpinBoxSlot108.Value = .Comments(Comm).ShiftV(.Comments(Comm).LayType)
                SpinBox22.Value = .Comments(Comm).ShiftH(.Comments(Comm).LayType)
                StartBackgroundRedraw()
            End With
        End If
    End Sub

    ''' <summary>
    ''' _groupIndexMap turns the selected row into a text-label number; only positive results load
    ''' anything, so a 0 mapping leaves the controls unchanged and skips the redraw.
    ''' </summary>
    Private Sub RefreshLegendControls(d As Object, e As EventArgs)
        Dim Bl As Boolean
        Dim LoopG As Integer
        Dim StrTitle(3) As String
        Dim LoopC As Integer
        Dim TitleCombo As ComboBox

        ' Each StrTitle entry is a delimited list of title options, each prefixed by _textD or
        ' _secondaryWrapperMarkup; text label LoopG uses StrTitle(LoopG - 1), so label 2 gets the
        ' two options in StrTitle(1).
        StrTitle(0) = _textD + StringTable.ReadString(221172) + _textD + StringTable.ReadString(221221) + _textD + StringTable.ReadString(221260) + _textD + StringTable.ReadString(221283)
        StrTitle(1) = _secondaryWrapperMarkup + StringTable.ReadString(221378) + _secondaryWrapperMarkup + StringTable.ReadString(221391)
        StrTitle(2) = _secondaryWrapperMarkup + StringTable.ReadString(221448) + _secondaryWrapperMarkup + StringTable.ReadString(221487) + _secondaryWrapperMarkup + StringTable.ReadString(221516) + _secondaryWrapperMarkup + StringTable.ReadString(221529)

        LoopG = _groupIndexMap(GetCheckedList1().SelectedIndex + 1)
        Bl = GetCheckedList1().GetItemChecked(GetCheckedList1().SelectedIndex)
        If LoopG > 0 Then
            TitleCombo = ComboBoxSlot03()
            ' The title combo is filled with the options first, and its Text is assigned from the
            ' label near the end of the With block.
            ChartHelpers.FillComboFromDelimited(TitleCombo, StrTitle(LoopG - 1))
            ' The filled combo is written back through the ComboBoxSlot03 property, whose type is
            ' ComboBoxNC.
            ComboBoxSlot03 = CType(TitleCombo, ComboBoxNC)
            LoopC = LoopG
            With Plot.Legend.TextLabels(LoopC)
                ' Both PanelSlot09 and Panel32 follow the row's check state, which is also stored
                ' in the label's Show flag.
                If Not (Bl) Then
                    .Show = 0
                    PanelSlot09().Enabled = False
                    Panel32.Enabled = False
                Else
                    .Show = 1
                    PanelSlot09().Enabled = True
                    Panel32.Enabled = True
                End If
                If .ShowByGroups = 0 Then
                    CheckBox1.Checked = False
                Else
                    CheckBox1.Checked = True
                End If
                If .CustomFont = 0 Then
                    CheckBox55.Checked = False
                Else
                    CheckBox55.Checked = True
                End If
                If .CustomLayout = 0 Then
                    CheckBox45.Checked = False
                Else
                    CheckBox45.Checked = True
                End If
                If .CustomTitle = 0 Then
                    CheckBox102.Checked = False
                Else
                    CheckBox102.Checked = True
                End If
                If .CustomWidth = 0 Then
                    CheckBox72.Checked = False
                Else
                    CheckBox72.Checked = True
                End If
                If .CustomLength = 0 Then
                    CheckBox64.Checked = False
                Else
                    CheckBox64.Checked = True
                End If
                ' LabelOrder is used directly as ComboBox62's 0-based SelectedIndex.
                ComboBox62.SelectedIndex = .LabelOrder
                TextBox12.Text = .CombiningText
                If .NewColumn = 0 Then
                    CheckBox44.Checked = False
                Else
                    CheckBox44.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    CheckBox62.Checked = False
                Else
                    CheckBox62.Checked = True
                End If
                TextBox3.Text = .Title.Text
                ComboBoxSlot03().Text = .TxT.Text
                SpinBox43.Value = .Width
                SpinBox5.Value = .Length
                SpinBox23.Value = .VerticalSpace
            End With
            StartBackgroundRedraw()
        End If
    End Sub

    ''' <summary>
    ''' Skipped while _isFlagF is set; otherwise the at-risk table's GroupOrder maps the row to a
    ''' group, whose Show flag takes the check state and drives Panel82.
    ''' </summary>
    Private Sub OnAtRiskGroupChecked(d As Object, e As EventArgs)
        If Not (_isFlagF) Then
            Dim LoopG As Integer
            Dim Bl As Boolean

            LoopG = Plot.AtRiskTable.Table.GroupOrder(GetCheckedListBoxSlot07().SelectedIndex + 1)
            Bl = GetCheckedListBoxSlot07().GetItemChecked(GetCheckedListBoxSlot07().SelectedIndex)
            With Plot.AtRiskTable.Table.GroupLabels(LoopG)
                If Not (Bl) Then
                    .Show = 0
                    Panel82.Enabled = False
                Else
                    .Show = 1
                    Panel82.Enabled = True
                End If
                If .CustomFont = 0 Then
                    CheckBoxSlot05.Checked = False
                Else
                    CheckBoxSlot05.Checked = True
                End If
                If .CustomLabel = 0 Then
                    CheckBoxSlot03.Checked = False
                Else
                    CheckBoxSlot03.Checked = True
                End If
                If .CustomLayout = 0 Then
                    CheckBoxSlot04.Checked = False
                Else
                    CheckBoxSlot04.Checked = True
                End If
                TextBoxSlot02.Text = .TxT.Text
            End With
            ' GValues is indexed by the same group number as GroupLabels, so CheckBoxSlot15 shows
            ' the CustomLayout flag of that group's values.
            With Plot.AtRiskTable.GValues(LoopG)
                If .CustomLayout = 0 Then
                    CheckBoxSlot15.Checked = False
                Else
                    CheckBoxSlot15.Checked = True
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' _vLabOrder maps the selected row to a vertical value label; PanelSlot24 is enabled from the
    ''' label's stored Show flag.
    ''' </summary>
    Private Sub OnVerticalLabelChecked(d As Object, e As EventArgs)
        Dim LoopC As Integer
        Dim LoopG As Integer
        Dim Bl As Boolean

        LoopC = GetCheckedList3().SelectedIndex
        Bl = GetCheckedList3().GetItemChecked(LoopC)

        LoopG = _vLabOrder(LoopC + 1)

        ' Only indexes from 1 to NumVLab are loaded; a mapping of 0 or one past NumVLab leaves
        ' every control as it was.
        If LoopG <= Plot.Legend.NumVLab And LoopG > 0 Then
            With Plot.Legend.ValueLabels2(LoopG)
                If .Show = 0 Then
                    PanelSlot24().Enabled = False
                Else
                    PanelSlot24().Enabled = True
                End If
                If .CustomFont = 0 Then
                    CheckBoxSlot33().Checked = False
                Else
                    CheckBoxSlot33().Checked = True
                End If
                If .CustomLayout = 0 Then
                    CheckBoxSlot32().Checked = False
                Else
                    CheckBoxSlot32().Checked = True
                End If
                If .CustomTitle = 0 Then
                    CheckBox112.Checked = False
                Else
                    CheckBox112.Checked = True
                End If
                If .CustomWidth = 0 Then
                    CheckBoxSlot31().Checked = False
                Else
                    CheckBoxSlot31().Checked = True
                End If
                If .CustomLength = 0 Then
                    CheckBoxSlot30().Checked = False
                Else
                    CheckBoxSlot30().Checked = True
                End If
                If .NewColumn = 0 Then
                    CheckBox33.Checked = False
                Else
                    CheckBox33.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    CheckBox7.Checked = False
                Else
                    CheckBox7.Checked = True
                End If
                TextBoxSlot54().Text = .TxT.Text
                TextBox4.Text = .Title.Text
                SpinBoxSlot26().Value = .Width
                SpinBoxSlot25().Value = .Length
                SpinBox33.Value = .VerticalSpace
            End With
        End If
    End Sub

End Class
End Namespace
