' These handlers connect the form's split buttons, context menus and checked lists to the settings
' held in _scatterPlot. Fill and symbol buttons find their target by comparing the sender's Name
' with known controls, hand that target to PlotRenderer3, PlotFormFactory or AxisHelper, and then
' call StartRenderWorker so the preview reflects the edit. The Load and SelectedIndexChanged
' handlers go the other way: they map the selected list row to a 1-based slot in _scatterPlot,
' then copy that slot's flags, text and numbers into the panel's controls. Several of them also
' write the row's check state back to the slot's Show or Active field.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public Class ScatterPlotErrorFrm
    Inherits Form

    ''' <summary>
    ''' Picks a preset fill from the split button's dropdown for whichever of the four fill buttons
    ''' raised the event. SelectedIndex is 0-based, so the first entry (index 0) is passed as 1.
    ''' When the sender matches none of the names, no fill changes but a render still starts.
    ''' </summary>
    Private Sub OnFillColorClick(d As Object, e As EventArgs)
        ' This implicit narrowing from Object throws InvalidCastException if the handler is wired
        ' to anything other than a SplitButton.
        Dim clickedButton As SplitButton = d
        Dim index As Integer = clickedButton.SelectedIndex + 1
        Select Case clickedButton.Name
            Case SplitButton02.Name
                PlotRenderer3.UpdateSplitButtonImage(1, index, SplitButton02, _scatterPlot.PD.BackgroundFill)
            Case SplitButton01.Name
                PlotRenderer3.UpdateSplitButtonImage(1, index, SplitButton01, _scatterPlot.PD.InteriorFill)
            Case PrintSplitButton.Name
                PlotRenderer3.UpdateSplitButtonImage(1, index, PrintSplitButton, _scatterPlot.Legend.Fill)
            Case GetSplit2.Name
                PlotRenderer3.UpdateSplitButtonImage(1, index, GetSplit2, _scatterPlot.Line45Fill)
        End Select
        StartRenderWorker()
    End Sub

    ''' <summary>
    ''' Opens the full fill editor on the same four fills that OnFillColorClick handles.
    ''' </summary>
    Private Sub OnColorTargetClicked(d As Object, e As EventArgs)
        Dim clickedButton As SplitButton = d
        ' _ghostAction is set before each EditFill, so it names the fill being edited while the
        ' editor runs.
        Select Case clickedButton.Name
            Case SplitButton02.Name
                _ghostAction = 44
                PlotRenderer3.EditFill(SplitButton02, _scatterPlot.PD.BackgroundFill, _decimalPlaces)
            Case SplitButton01.Name
                _ghostAction = 45
                PlotRenderer3.EditFill(SplitButton01, _scatterPlot.PD.InteriorFill, _decimalPlaces)
            Case PrintSplitButton.Name
                _ghostAction = 43
                PlotRenderer3.EditFill(PrintSplitButton, _scatterPlot.Legend.Fill, _decimalPlaces)
            Case GetSplit2.Name
                _ghostAction = 50
                PlotRenderer3.EditFill(GetSplit2, _scatterPlot.Line45Fill, _decimalPlaces)
        End Select
        StartRenderWorker()
    End Sub

    ''' <summary>
    ''' Only rebuilds the dropdown images; no model value changes, so no render is started.
    ''' </summary>
    Private Sub OnPickerButtonClick(d As Object, e As EventArgs)
        Dim clickedButton As SplitButton = d
        PlotRenderer3.PopulateSplitButtonImages(clickedButton)
    End Sub

    ''' <summary>
    ''' Applies a preset symbol to the extra-symbol group chosen in CheckedList6.
    ''' </summary>
    Private Sub OnSymbolImageClick(d As Object, e As EventArgs)
        Dim clickedButton As SplitButton = d
        Dim Index As Integer = clickedButton.SelectedIndex + 1
        Select Case clickedButton.Name
            Case ExtraSymbolSplitButton.Name
                ' The list row is 0-based and Group is 1-based: row 2 selects Group(3).
                Dim Extra As Integer = CheckedList6.SelectedIndex + 1
                ' The structure is loaded before the image is drawn, so the button image shows the
                ' newly chosen symbol.
                AxisHelper.LoadSymbolStructureByIndex(Index, _scatterPlot.ExtraSymbols.Group(Extra))
                PlotFormFactory.DrawSymbolImage(3, _scatterPlot.ExtraSymbols.Group(Extra), ExtraSymbolSplitButton.Image)
        End Select
        StartRenderWorker()
    End Sub

    ''' <summary>
    ''' Opens the symbol editor for the selected extra-symbol group, then redraws the button image
    ''' from the edited group.
    ''' </summary>
    Private Sub OnExtraSymbolClick(d As Object, e As EventArgs)
        Dim clickedButton As SplitButton = d
        Select Case clickedButton.Name
            Case ExtraSymbolSplitButton.Name
                Dim Extra As Integer = CheckedList6.SelectedIndex + 1
                _ghostAction = 46
                ' SelectedSymbolIndex is set before EditSymbol runs, so it names the group being
                ' edited while the editor is open, just as _ghostAction does.
                SelectedSymbolIndex = Extra
                ' The editor caption is a string-table text followed by the 1-based group number,
                ' for example ending in "3" for the third row.
                PlotRenderer3.EditSymbol(_scatterPlot.ExtraSymbols.Group(Extra), StringTable.ReadString(56079) & Extra.ToString, _decimalPlaces)
                PlotFormFactory.DrawSymbolImage(3, _scatterPlot.ExtraSymbols.Group(Extra), ExtraSymbolSplitButton.Image)
        End Select
        StartRenderWorker()
    End Sub

    Private Sub OnImageButtonClick(d As Object, e As EventArgs)
        Dim clickedButton As SplitButton = d
        PlotRenderer3.LoadExtendedButtons(clickedButton)
    End Sub

    ''' <summary>
    ''' Puts a preset number into whichever NumericUpDown opened this context menu, so one menu can
    ''' serve several spin boxes.
    ''' </summary>
    Private Sub OnMenuValueSelected(d As Object, e As EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
        ' Owner is the menu strip that holds the item, and SourceControl is the control that was
        ' right-clicked to open it.
        Dim owner As ContextMenuStrip = CType(CType(d, ToolStripMenuItem).Owner, ContextMenuStrip)
        Dim upDown As NumericUpDown = CType(owner.SourceControl, NumericUpDown)
        ' The item text is converted to an Integer, so "5" sets the value to 5. NumericUpDown
        ' throws ArgumentOutOfRangeException if the number lies outside its Minimum and Maximum.
        upDown.Value() = CType(CType(d, ToolStripMenuItem).Text, Integer)
    End Sub

    ''' <summary>
    ''' Does the same job as OnMenuValueSelected for the TSM2 menu items.
    ''' </summary>
    Private Sub OnMenuValueChosen(d As Object, e As EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
        Dim owner As ContextMenuStrip = CType(CType(d, ToolStripMenuItem).Owner, ContextMenuStrip)
        Dim upDown As NumericUpDown = CType(owner.SourceControl, NumericUpDown)
        upDown.Value() = CType(CType(d, ToolStripMenuItem).Text, Integer)
    End Sub

    ''' <summary>
    ''' Shows the settings of the legend group label behind the selected CheckedList4 row.
    ''' </summary>
    Private Sub LoadLegendGroupSettings(d As Object, e As EventArgs)
        Dim NowOn As Boolean
        ' GroupOrder maps the 1-based display position to the GroupLabels slot, so row 0 reads
        ' GroupOrder(1), and that entry may name any slot.
        Dim Line As Integer = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
        NowOn = CheckedList4.GetItemChecked(CheckedList4.SelectedIndex)
        With _scatterPlot.Legend.GroupLabels(Line)
            ' The row's check state is written into the model as Show 0 or 1, and it also enables
            ' or disables the editing panel.
            If NowOn = False Then
                .Show = 0
                GetPanel17.Enabled = False
            Else
                .Show = 1
                GetPanel17.Enabled = True
            End If
            ' Each flag is stored as an integer, and any non-zero value ticks its check box.
            If .CustomFont = 0 Then CheckBox22.Checked = False Else CheckBox22.Checked = True
            If .CustomLabel = 0 Then CheckBox1.Checked = False Else CheckBox1.Checked = True
            If .CustomLayout = 0 Then CheckBox32.Checked = False Else CheckBox32.Checked = True
            If .CustomTitle = 0 Then CheckBox9.Checked = False Else CheckBox9.Checked = True
            If .CustomSize = 0 Then CheckBoxControl56.Checked = False Else CheckBoxControl56.Checked = True
            If .NewColumn = 0 Then LegendGroupColumnCheckBox.Checked = False Else LegendGroupColumnCheckBox.Checked = True
            If .ShowVertSpace = 0 Then CheckBox5.Checked = False Else CheckBox5.Checked = True
            TextBox10.Text = .TxT.Text
            LegendGroupTitleTextBox.Text = .Title.Text
            SpinBoxThree.Value = CType(.SymbolSize, Decimal)
            SpinBox1.Value = CType(.VerticalSpace, Decimal)
        End With
    End Sub

    ''' <summary>
    ''' Shows the selected CheckedList5 line and stores its checked state as Active.
    ''' </summary>
    Private Sub LoadLineSettings(d As Object, e As EventArgs)
        Dim NowOn As Boolean
        Dim Line As Integer = CheckedList5.SelectedIndex
        NowOn = CheckedList5.GetItemChecked(Line)
        ' The list is 0-based and Line is 1-based, so row 0 edits Line(1).
        With _scatterPlot.Line(Line + 1)
            If NowOn = False Then
                .Active = 0
                Panel3.Enabled = False
            Else
                .Active = 1
                Panel3.Enabled = True
            End If
            TextBox4.Text = .X12
            TextBox2.Text = .X22
            TextBox3.Text = .Y12
            TextBox1.Text = .Y22
            PlotRenderer3.DrawLinePreview(0, SplitButton1, .Line)
        End With
    End Sub

    ''' <summary>
    ''' Shows the selected comment and starts a render.
    ''' </summary>
    Private Sub LoadCommentSettings(d As Object, e As EventArgs)
        ' SelectedIndex is -1 when no row is selected. Without this guard, Comments(0) would be
        ' read.
        If CheckedList7.SelectedIndex <= -1 Then Exit Sub
        With _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1)
            ' Unlike the other loaders, this one reads the panel state from the model and never
            ' writes Active back from the list.
            If .Active = 0 Then
                Panel5.Enabled = False
            Else
                Panel5.Enabled = True
            End If
            TextBox5.Text = .Text
            ' LayType picks one stored layout, and all position, rotation and shift values below
            ' are read for that same layout.
            TextBox7.Text = .LocationV(.LayType)
            TextBox6.Text = .LocationH(.LayType)
            SpinBox2.Value = CType(.Rotation(.LayType), Decimal)
            SpinBox3.Value = CType(.ShiftV(.LayType), Decimal)
            SpinBox4.Value = CType(.ShiftH(.LayType), Decimal)
            StartRenderWorker()
        End With
    End Sub

    ''' <summary>
    ''' Shows the legend text-label group behind the selected CheckedList1 row and refills
    ''' GetComboBox4 with that group's choices.
    ''' </summary>
    Private Sub GroupSelectedIndexChanged(d As Object, e As EventArgs)
        Dim NowOn As Boolean
        Dim LegGrp As Integer
        ' The array has _labelCount slots, and indexes 0 to 16 are filled below, so _labelCount
        ' must be at least 17 or these writes throw.
        Dim GrpText(_labelCount - 1) As String
        GrpText(0) = StringTable.ReadString(56122)
        GrpText(1) = StringTable.ReadString(56356)
        GrpText(2) = StringTable.ReadString(56441)
        GrpText(3) = StringTable.ReadString(56571)
        GrpText(4) = StringTable.ReadString(56648)
        GrpText(5) = StringTable.ReadString(56679)
        GrpText(6) = StringTable.ReadString(56758)
        GrpText(7) = StringTable.ReadString(56809)
        GrpText(8) = StringTable.ReadString(56894)
        GrpText(9) = StringTable.ReadString(56939)
        GrpText(10) = StringTable.ReadString(56986)
        GrpText(11) = StringTable.ReadString(57033)
        GrpText(12) = StringTable.ReadString(57080)
        GrpText(13) = StringTable.ReadString(57169)
        GrpText(14) = StringTable.ReadString(57232)
        GrpText(15) = StringTable.ReadString(57301)
        GrpText(16) = StringTable.ReadString(57372)
        ' _groupIndexes maps the 1-based row to a label group. A result of 0 or less skips all
        ' loading and rendering.
        LegGrp = _groupIndexes(CheckedList1.SelectedIndex + 1)
        NowOn = CheckedList1.GetItemChecked(CheckedList1.SelectedIndex)
        If LegGrp > 0 Then
            Dim Grp As Integer
            ' Group numbers are 1-based and the text array is 0-based: LegGrp 3 loads GrpText(2).
            ChartHelpers.FillComboFromDelimited(GetComboBox4, GrpText(LegGrp - 1))
            Grp = LegGrp
            With _scatterPlot.Legend.TextLabels(Grp)
                If NowOn = False Then
                    .Show = 0
                    GetPanel16.Enabled = False
                    Panel7.Enabled = False
                Else
                    .Show = 1
                    ' Group 2 is always editable once shown. Every other group is editable only
                    ' while CombineGroups is 0.
                    If Grp <> 2 Then
                        GetPanel16.Enabled = _scatterPlot.CombineGroups = 0
                        Panel7.Enabled = _scatterPlot.CombineGroups = 0
                    Else
                        GetPanel16.Enabled = True
                        Panel7.Enabled = True
                    End If
                End If
                If .ShowByGroups = 0 Then CheckBoxNcSlot7.Checked = False Else CheckBoxNcSlot7.Checked = True
                If .CustomFont = 0 Then CheckBox5.Checked = False Else CheckBox5.Checked = True
                If .CustomLayout = 0 Then CheckBox4.Checked = False Else CheckBox4.Checked = True
                If .CustomTitle = 0 Then CheckBox103.Checked = False Else CheckBox103.Checked = True
                If .CustomWidth = 0 Then CheckBox7.Checked = False Else CheckBox7.Checked = True
                If .CustomLength = 0 Then CheckBox6.Checked = False Else CheckBox6.Checked = True
                ' ShowSymbols and LabelOrder are used directly as combo indexes, so they must fall
                ' within each combo's item count.
                ComboBoxControl94.SelectedIndex = .ShowSymbols
                ComboBoxControl100.SelectedIndex = .LabelOrder
                TextBoxControl102.Text = .CombiningText
                If .NewColumn = 0 Then CheckBox4.Checked = False Else CheckBox4.Checked = True
                If .ShowVertSpace = 0 Then CheckBox6.Checked = False Else CheckBox6.Checked = True
                LegendLabelTitleTextBox.Text = .Title.Text
                GetComboBox4.Text = .TxT.Text
                SpinBox2.Value = CType(.Width, Decimal)
                SpinBox3.Value = CType(.Length, Decimal)
                LegendLabelSpacingSpinBox.Value = CType(.VerticalSpace, Decimal)
                StartRenderWorker()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Shows the value label behind the selected CheckedList3 row, but only when it maps to a slot
    ''' from 1 to NumVLab.
    ''' </summary>
    Private Sub LoadVerticalLabelSettings(d As Object, e As EventArgs)
        Dim NowOn As Boolean
        Dim Index As Integer = CheckedList3.SelectedIndex
        NowOn = CheckedList3.GetItemChecked(Index)
        Dim VLab As Integer = _vLabIndexes(Index + 1)
        If VLab <= _scatterPlot.Legend.NumVLab And VLab > 0 Then
            With _scatterPlot.Legend.ValueLabels2(VLab)
                ' The panel follows the stored Show flag, not the row's check state, and Show is
                ' not updated here.
                If .Show = 0 Then
                    GetPanelNcSlot3.Enabled = False
                Else
                    GetPanelNcSlot3.Enabled = True
                End If
                If .CustomFont = 0 Then CheckBoxNcSlot4.Checked = False Else CheckBoxNcSlot4.Checked = True
                If .CustomLayout = 0 Then CheckBoxNcSlot3.Checked = False Else CheckBoxNcSlot3.Checked = True
                If .CustomTitle = 0 Then CheckBox112.Checked = False Else CheckBox112.Checked = True
                If .CustomWidth = 0 Then CheckBoxNcSlot2.Checked = False Else CheckBoxNcSlot2.Checked = True
                If .CustomLength = 0 Then CheckBoxNcSlot1.Checked = False Else CheckBoxNcSlot1.Checked = True
                If .NewColumn = 0 Then CheckBoxControl60.Checked = False Else CheckBoxControl60.Checked = True
                If .ShowVertSpace = 0 Then CheckBox7.Checked = False Else CheckBox7.Checked = True
                TextBoxNcSlot1.Text = .TxT.Text
                VerticalLabelTitleTextBox.Text = .Title.Text
                SpinBoxNcSlot2.Value = CType(.Width, Decimal)
                SpinBoxNcSlot1.Value = CType(.Length, Decimal)
                VerticalLabelSpacingSpinBox.Value = CType(.VerticalSpace, Decimal)
            End With
        End If
    End Sub

End Class
End Namespace
