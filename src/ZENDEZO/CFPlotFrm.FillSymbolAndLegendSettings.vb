' Event handlers for the plot settings form that move settings between the _scatterPlot model and
' the form's controls. Fill and symbol editors are opened through PlotRenderer3, and a code is
' recorded in _ghostAction before each edit. The Load* handlers copy the chosen entry of a checked
' list into the controls, and they first write that item's checkbox state back into the entry's
' Show or Active flag. Model flags are integers: 0 means off and any other value means on. Model
' collections are indexed from 1, so the 0-based list SelectedIndex is shifted by one, either
' directly or through the _groupIds, _groupValues and _sLabIndex lookup arrays.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
    Inherits System.Windows.Forms.Form

#Region " Grid Options "

    ''' <summary>
    ''' Works out which of the three split buttons raised the event by comparing control names. It
    ''' then edits the matching fill in place: the plot background, the plot interior, or the legend
    ''' fill. StartBackgroundRedraw runs even when no name matched.
    ''' </summary>
    Private Sub ChooseFillColor(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim TPB As RENLEVO1.SplitButton = CType(sender, RENLEVO1.SplitButton)
        Dim tmp As String = TPB.Name
        If tmp = SplitButton34.Name Then
            _ghostAction = 44
            PlotRenderer3.EditFill(SplitButton34, _scatterPlot.PD.BackgroundFill, _dialogMode)
        ElseIf tmp = SplitButton33.Name Then
            _ghostAction = 45
            PlotRenderer3.EditFill(SplitButton33, _scatterPlot.PD.InteriorFill, _dialogMode)
        ElseIf tmp = PrintSplitButton.Name Then
            _ghostAction = 43
            PlotRenderer3.EditFill(PrintSplitButton, _scatterPlot.Legend.Fill, _dialogMode)
        End If
        StartBackgroundRedraw()
    End Sub

    ''' <summary>
    ''' Hands the clicked split button to PlotRenderer3.PopulateSplitButtonImages; nothing else on
    ''' the form is touched here.
    ''' </summary>
    Private Sub PickButtonColor(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim TPB As RENLEVO1.SplitButton = CType(sender, RENLEVO1.SplitButton)
        PlotRenderer3.PopulateSplitButtonImages(TPB)
    End Sub

    ''' <summary>
    ''' Two indexes are combined here. The split button's own selection picks the symbol, and
    ''' CheckedList6 picks the extra-symbol group that receives it. For example, button item 4 with
    ''' list item 1 loads symbol 5 into Group(2).
    ''' </summary>
    Private Sub UpdateSymbolImage(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim TPB As RENLEVO1.SplitButton = CType(sender, RENLEVO1.SplitButton)
        Dim GrpNum As Integer = TPB.SelectedIndex + 1
        Dim GrpRef As Integer
        Dim tmp As String = TPB.Name
        If tmp = GetSplitButton012.Name Then
            GrpRef = CheckedList6.SelectedIndex + 1
            AxisHelper.LoadSymbolStructureByIndex(GrpNum, _scatterPlot.ExtraSymbols.Group(GrpRef))
            ' The button image is drawn again from the group's updated symbol, so the button
            ' matches the model before the plot redraw starts.
            PlotFormFactory.DrawSymbolImage(3, _scatterPlot.ExtraSymbols.Group(GrpRef), GetSplitButton012.Image)
        End If
        StartBackgroundRedraw()
    End Sub

    ''' <summary>
    ''' Opens the symbol editor for the extra-symbol group selected in CheckedList6, then redraws
    ''' the button image from the edited symbol.
    ''' </summary>
    Private Sub UpdateGroupSymbol(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim TPB As RENLEVO1.SplitButton = CType(sender, RENLEVO1.SplitButton)
        Dim Grp As Integer
        Dim tmp As String = TPB.Name
        If tmp = GetSplitButton012.Name Then
            Grp = CheckedList6.SelectedIndex + 1
            _ghostAction = 46
            ' _gridRowIndex is set to the 1-based group number, the same value that selects the
            ' group being edited.
            _gridRowIndex = Grp
            ' The editor title carries the group number, so group 3 gives "Extra Symbols Color
            ' #3".
            PlotRenderer3.EditSymbol(_scatterPlot.ExtraSymbols.Group(Grp), String.Concat("Extra Symbols Color #", Grp.ToString), _dialogMode)
            PlotFormFactory.DrawSymbolImage(3, _scatterPlot.ExtraSymbols.Group(Grp), GetSplitButton012.Image)
        End If
        StartBackgroundRedraw()
    End Sub

    ''' <summary>
    ''' Same pattern as PickButtonColor, but the sender is cast to RenlevoControls.SplitButton and
    ''' passed to PlotRenderer3.LoadExtendedButtons.
    ''' </summary>
    Private Sub PickSymbolColor(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim TPB As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        PlotRenderer3.LoadExtendedButtons(TPB)
    End Sub

    ''' <summary>
    ''' Sets a NumericUpDown from a preset value in a context menu. The target is the control that
    ''' opened the menu, read from the strip's SourceControl, so one menu can serve several spin
    ''' boxes. CInt throws on menu text that is not numeric. Setting NumericUpDown.Value throws
    ''' ArgumentOutOfRangeException if the number is outside the control's Minimum and Maximum.
    ''' </summary>
    Private Sub SetNumericFromMenu(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
        Dim mnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim Picker As ContextMenuStrip = CType(mnu.Owner, ContextMenuStrip)
        Dim UD As NumericUpDown = CType(Picker.SourceControl, NumericUpDown)
        UD.Value = CInt(mnu.Text)
    End Sub

    ''' <summary>
    ''' Identical in behaviour to SetNumericFromMenu, but wired to the TSM2 menu items instead of
    ''' TMS6.
    ''' </summary>
    Private Sub SetNumericFromMenuItem(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
        Dim mnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim Picker As ContextMenuStrip = CType(mnu.Owner, ContextMenuStrip)
        Dim UD As NumericUpDown = CType(Picker.SourceControl, NumericUpDown)
        UD.Value = CInt(mnu.Text)
    End Sub

    Private Sub LoadLegendGroupSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' GroupOrder turns the list position into a group number, so the legend order shown can
        ' differ from group numbering. If GroupOrder(1) = 3, selecting the first item edits
        ' GroupLabels(3).
        Dim CurG As Integer = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
        Dim state As Boolean = CheckedList4.GetItemChecked(CheckedList4.SelectedIndex)
        With _scatterPlot.Legend.GroupLabels(CurG)
            ' The checked state is written into the model before the panel is enabled or disabled.
            ' Simply selecting an item therefore also updates its Show flag.
            If state = False Then
                .Show = 0
                GetPanel36.Enabled = False
            Else
                .Show = 1
                GetPanel36.Enabled = True
            End If
            ' Each Custom* flag below sets its checkbox for any value that is not zero.
            If .CustomFont = 0 Then
                GetCheckBox022.Checked = False
            Else
                GetCheckBox022.Checked = True
            End If
            If .CustomLabel = 0 Then
                GetCheckBox01.Checked = False
            Else
                GetCheckBox01.Checked = True
            End If
            If .CustomLayout = 0 Then
                GetCheckBox03.Checked = False
            Else
                GetCheckBox03.Checked = True
            End If
            If .CustomTitle = 0 Then
                CheckBox5.Checked = False
            Else
                CheckBox5.Checked = True
            End If
            If .CustomSize = 0 Then
                CheckBoxOne.Checked = False
            Else
                CheckBoxOne.Checked = True
            End If
            If .NewColumn = 0 Then
                CheckBoxSix.Checked = False
            Else
                CheckBoxSix.Checked = True
            End If
            If .ShowVertSpace = 0 Then
                CheckBox1.Checked = False
            Else
                CheckBox1.Checked = True
            End If
            TextBox06.Text = .TxT.Text
            TextBox1.Text = .Title.Text
            ' The spin boxes are set last from SymbolSize and VerticalSpace. NumericUpDown.Value
            ' throws if a stored value falls outside the control's range.
            MaximumSpinBox2.Value = .SymbolSize
            SpinBoxTen.Value = .VerticalSpace
        End With
    End Sub

    Private Sub LoadLineSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Unlike the legend lists, this list position maps directly to Line(position + 1), with no
        ' lookup array.
        Dim CurG As Integer = CheckedList5.SelectedIndex
        Dim state As Boolean = CheckedList5.GetItemChecked(CurG)
        With _scatterPlot.Line(CurG + 1)
            If state = False Then
                .Active = 0
                ContentPanel.Enabled = False
            Else
                .Active = 1
                ContentPanel.Enabled = True
            End If
            ' The four endpoint coordinates are shown as text in this order: X12, X22, Y12, Y22.
            RangeTextBox.Text = .X12
            XAxisTextBox.Text = .X22
            YAxisTextBox.Text = .Y12
            TitleTextBox.Text = .Y22
            ' The line-style preview is drawn onto ExportSplitButton from the line's own .Line
            ' settings.
            PlotRenderer3.DrawLinePreview(0, ExportSplitButton, .Line)
        End With
    End Sub

    Private Sub LoadCommentSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' When nothing is selected (SelectedIndex -1), the handler leaves both the controls and
        ' the model untouched.
        If CheckedList7.SelectedIndex > -1 Then
            With _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1)
                ' Here the panel state follows the stored Active flag. The list's checkbox is not
                ' read and nothing is written back.
                If .Active = 0 Then
                    GetPanel02.Enabled = False
                Else
                    GetPanel02.Enabled = True
                End If
                GetTextBox01.Text = .Text
                ' Location, rotation and shift are stored separately for each layout type. Only
                ' the values for the comment's current LayType are shown; those for other layout
                ' types stay in the model unchanged.
                TextBox03.Text = .LocationV(.LayType)
                TextBox02.Text = .LocationH(.LayType)
                SpinBox01.Value = .Rotation(.LayType)
                SpinBox02.Value = .ShiftV(.LayType)
                SpinBox03.Value = .ShiftH(.LayType)
                StartBackgroundRedraw()
            End With
        End If
    End Sub

    Private Sub LoadLabelSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The array holds _labelCount entries but indices 0 to 7 are filled below, so _labelCount
        ' must be at least 8 here. GNum must also not exceed _labelCount.
        Dim GRef(_labelCount - 1) As String
        Dim GNum As Integer
        Dim Visible As Boolean
        ' Only entries 0 to 7 get default text. GRef(GNum - 1) below picks the entry for the
        ' current label group, so group 1 uses GRef(0).
        GRef(0) = Chr(9) + Chr(9)
        GRef(1) = "     "
        GRef(2) = "     "
        GRef(3) = "     "
        GRef(4) = "     "
        GRef(5) = "     "
        GRef(6) = "     "
        GRef(7) = "     "
        ' _groupIds maps the list position to a text-label number, and a number of 0 or less skips
        ' the whole update. The Show flag is still written only when GNum is positive.
        GNum = _groupIds(CheckedList1.SelectedIndex + 1)
        Visible = CheckedList1.GetItemChecked(CheckedList1.SelectedIndex)
        If GNum > 0 Then
            ' The combo items are rebuilt from the chosen delimited string before the label's
            ' stored text is set. This ordering is why GetComboBox22.Text is assigned near the
            ' end.
            ChartHelpers.FillComboFromDelimited(GetComboBox22, GRef(GNum - 1))
            With _scatterPlot.Legend.TextLabels(GNum)
                If Visible = False Then
                    .Show = 0
                    GetPanel35.Enabled = False
                    Panel4.Enabled = False
                Else
                    .Show = 1
                    GetPanel35.Enabled = True
                    Panel4.Enabled = True
                End If
                If .ShowByGroups = 0 Then
                    GetCheckBox7.Checked = False
                Else
                    GetCheckBox7.Checked = True
                End If
                If .CustomFont = 0 Then
                    GetCheckBox052.Checked = False
                Else
                    GetCheckBox052.Checked = True
                End If
                If .CustomLayout = 0 Then
                    GetCheckBox042.Checked = False
                Else
                    GetCheckBox042.Checked = True
                End If
                If .CustomTitle = 0 Then
                    CheckBox6.Checked = False
                Else
                    CheckBox6.Checked = True
                End If
                If .CustomWidth = 0 Then
                    GetCheckBox172.Checked = False
                Else
                    GetCheckBox172.Checked = True
                End If
                If .CustomLength = 0 Then
                    GetCheckBox162.Checked = False
                Else
                    GetCheckBox162.Checked = True
                End If
                ' ShowSymbols and LabelOrder are used directly as combo indexes, so the stored
                ' values must be valid item positions.
                ComboBoxSix.SelectedIndex = .ShowSymbols
                ComboBoxSeven.SelectedIndex = .LabelOrder
                TextBoxOne.Text = .CombiningText
                If .NewColumn = 0 Then
                    CheckBoxNine.Checked = False
                Else
                    CheckBoxNine.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    CheckBox2.Checked = False
                Else
                    CheckBox2.Checked = True
                End If
                TextBox2.Text = .Title.Text
                GetComboBox22.Text = .TxT.Text
                SpinBox12.Value = .Width
                SpinBox15.Value = .Length
                SpinBox1.Value = .VerticalSpace
                ' Unlike the value and symbol label loaders, this one starts a background redraw
                ' after filling the controls.
                StartBackgroundRedraw()
            End With
        End If
    End Sub

    Private Sub LoadVLabelSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Visible As Boolean
        Dim CurG As Integer = CheckedList3.SelectedIndex
        Visible = CheckedList3.GetItemChecked(CurG)
        ' _groupValues maps the list position to a value-label number. Only numbers from 1 to
        ' NumVLab are loaded; for example, with NumVLab = 3 a mapped number of 4 leaves the
        ' controls showing their previous values.
        Dim GNum As Integer = _groupValues(CurG + 1)
        If GNum <= _scatterPlot.Legend.NumVLab And GNum > 0 Then
            With _scatterPlot.Legend.ValueLabels2(GNum)
                If Visible = False Then
                    .Show = 0
                    GetPanel50.Enabled = False
                Else
                    .Show = 1
                    GetPanel50.Enabled = True
                End If
                If .CustomFont = 0 Then
                    GetCheckBox4.Checked = False
                Else
                    GetCheckBox4.Checked = True
                End If
                If .CustomLayout = 0 Then
                    GetCheckBox3.Checked = False
                Else
                    GetCheckBox3.Checked = True
                End If
                If .CustomTitle = 0 Then
                    CheckBox7.Checked = False
                Else
                    CheckBox7.Checked = True
                End If
                If .CustomWidth = 0 Then
                    GetCheckBox2.Checked = False
                Else
                    GetCheckBox2.Checked = True
                End If
                If .CustomLength = 0 Then
                    GetCheckBox13.Checked = False
                Else
                    GetCheckBox13.Checked = True
                End If
                If .NewColumn = 0 Then
                    CheckBoxTwo.Checked = False
                Else
                    CheckBoxTwo.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    CheckBox3.Checked = False
                Else
                    CheckBox3.Checked = True
                End If
                ' The label text and title go to TextBox1 and TextBox3. TextBox1 is also filled by
                ' LoadLegendGroupSettings, with the group title.
                TextBox1.Text = .TxT.Text
                TextBox3.Text = .Title.Text
                SpinBox54.Value = .Width
                SpinBox52.Value = .Length
                SpinBox2.Value = .VerticalSpace
            End With
        End If
    End Sub

    Private Sub LoadSLabelSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Visible As Boolean
        Dim CurG As Integer = CheckedList2.SelectedIndex
        Visible = CheckedList2.GetItemChecked(CurG)
        ' _sLabIndex maps the list position to a symbol-label number, which must lie between 1 and
        ' NumSLab before anything is read or written.
        Dim GNum As Integer = _sLabIndex(CurG + 1)
        If GNum <= _scatterPlot.Legend.NumSLab And GNum > 0 Then
            With _scatterPlot.Legend.SymbolLabels(GNum)
                If Visible = False Then
                    .Show = 0
                    GetPanel63.Enabled = False
                Else
                    .Show = 1
                    GetPanel63.Enabled = True
                End If
                If .CustomFont = 0 Then
                    GetCheckBox6.Checked = False
                Else
                    GetCheckBox6.Checked = True
                End If
                If .CustomLayout = 0 Then
                    GetCheckBox5.Checked = False
                Else
                    GetCheckBox5.Checked = True
                End If
                If .CustomTitle = 0 Then
                    CheckBox8.Checked = False
                Else
                    CheckBox8.Checked = True
                End If
                If .CustomSize = 0 Then
                    CheckBoxFive.Checked = False
                Else
                    CheckBoxFive.Checked = True
                End If
                TextBox2.Text = .TxT.Text
                TextBox4.Text = .Title.Text
                ' A stored size of zero or less is replaced by 100 in the model itself before it
                ' is shown. Loading such a label therefore changes its saved SymbolSize.
                If .SymbolSize > 0 Then
                    SpinBoxSeven.Value = .SymbolSize
                Else
                    .SymbolSize = 100
                    SpinBoxSeven.Value = .SymbolSize
                End If
                If .NewColumn = 0 Then
                    CheckBoxThree.Checked = False
                Else
                    CheckBoxThree.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    CheckBox4.Checked = False
                Else
                    CheckBox4.Checked = True
                End If
                SpinBox3.Value = .VerticalSpace
            End With
            ' The legend symbols are reapplied only when _isUpdating is False. While that flag is
            ' set, loading a symbol label only fills the controls.
            If _isUpdating = False Then
                ApplyLegendSymbols()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the extra-symbol reference for the CheckedList6 selection without writing anything
    ''' back. The location comes from Ref(n), and the button image comes from Group(n) with the same
    ''' n.
    ''' </summary>
    Private Sub LoadSymbolRefSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim GrpNumb As Integer = CheckedList6.SelectedIndex + 1
        With _scatterPlot.ExtraSymbols.Ref(GrpNumb)
            If .Active = 0 Then
                GetPanel03.Enabled = False
            Else
                GetPanel03.Enabled = True
            End If
            ' LocationX and LocationY are shown in TextBox05 and TextBox04, in that order.
            TextBox05.Text = .LocationX
            TextBox04.Text = .LocationY
            PlotFormFactory.DrawSymbolImage(3, _scatterPlot.ExtraSymbols.Group(GrpNumb), GetSplitButton012.Image)
        End With
    End Sub
#End Region

End Class
End Namespace
