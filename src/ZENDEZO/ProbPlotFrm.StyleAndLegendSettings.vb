' Event handlers for the probability plot form's style and legend tabs. Each handler works in one
' of two directions. Selection handlers read the chosen row of a checked list, map its 0-based
' position to a 1-based record in _probPlot, and copy that record's settings into the tab's
' controls. Edit handlers push a user choice back into _probPlot. Most handlers then call
' StartBackgroundRedraw so the preview follows the change. Shared state includes _probPlot,
' _ghostAction, _counter6 and the index maps _groupIndexMap, _vLabIndexes and _sLabIndexes. Apart
' from LoadCommentSettings, the handlers expect a list row to be selected when they run.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

#Region " General Form Declarations "

#End Region

#Region " Format Tab "

    ''' <summary>
    ''' Chooses which fill record to edit by matching the sender's Name against three split buttons:
    ''' background fill, interior fill or legend fill. It sets a distinct _ghostAction code (44, 45
    ''' or 43) before editing. The button goes through the local b and is cast back into its field,
    ''' so whatever EditFill leaves in b is what the form keeps. A sender matching none of the names
    ''' edits nothing, but the redraw still runs.
    ''' </summary>
    Private Sub ApplyFillColor(d As Object, e As System.EventArgs)

        Dim p As SplitButton = d

        Dim b As Button

        With p
            Select Case .Name
                Case SplitButtonControl31.Name
                    _ghostAction = 44
                    b = SplitButtonControl31
                    PlotRenderer3.EditFill(b, _probPlot.PlotData.BackgroundFill, FormTypeIndex)
                    SplitButtonControl31 = CType(b, SplitButton)
                Case SplitButtonControl30.Name
                    _ghostAction = 45
                    b = SplitButtonControl30
                    PlotRenderer3.EditFill(b, _probPlot.PlotData.InteriorFill, FormTypeIndex)
                    SplitButtonControl30 = CType(b, SplitButton)
                Case SplitButtonSlot32.Name
                    _ghostAction = 43
                    b = SplitButtonSlot32
                    PlotRenderer3.EditFill(b, _probPlot.Legend.Fill, FormTypeIndex)
                    SplitButtonSlot32 = CType(b, SplitButton)
            End Select
        End With

        StartBackgroundRedraw()

    End Sub

    ''' <summary>
    ''' Passes the clicked split button straight to PlotRenderer3.PopulateSplitButtonImages; no form
    ''' state is read or changed here.
    ''' </summary>
    Private Sub PickButtonColor(d As Object, e As System.EventArgs)

        Dim c As SplitButton = d
        PlotRenderer3.PopulateSplitButtonImages(c)

    End Sub

    ''' <summary>
    ''' Applies a symbol choice from the split button to the extra-symbol group selected in
    ''' CheckedListBox6. Both positions are shifted to 1-based. For example, the second button entry
    ''' with the first list row gives h = 2, g = 1, so symbol 2 is loaded into Group(1). The button
    ''' image is then redrawn from that group.
    ''' </summary>
    Private Sub UpdateGroupSymbolImage(d As Object, e As System.EventArgs)

        Dim h%, g%
        Dim p As SplitButton = d

        h = p.SelectedIndex + 1

        With p
            Select Case .Name
                Case GetSplitButton022().Name
                    g = GetCheckedListBox6().SelectedIndex + 1
                    AxisHelper.LoadSymbolStructureByIndex(h, _probPlot.ExtraSymbols.Group(g))
                    PlotFormFactory.DrawSymbolImage(3, _probPlot.ExtraSymbols.Group(g), GetSplitButton022().Image)
            End Select
        End With

        StartBackgroundRedraw()

    End Sub

    ''' <summary>
    ''' Opens the symbol editor for the extra-symbol group selected in CheckedListBox6. The caption
    ''' is a string-table entry with the 1-based group number appended, so list row 2 gives h = 3
    ''' and a caption ending in "3". _ghostAction and _counter6 are set before the editor opens.
    ''' </summary>
    Private Sub UpdateRefSymbolImage(d As Object, e As System.EventArgs)

        Dim h%
        Dim p As SplitButton = d

        With p
            Select Case .Name
                Case GetSplitButton022().Name
                    h = GetCheckedListBox6().SelectedIndex + 1
                    _ghostAction = 46
                    _counter6 = h
                    PlotRenderer3.EditSymbol(_probPlot.ExtraSymbols.Group(h), StringTable.ReadString(56079) + h.ToString, FormTypeIndex)
                    PlotFormFactory.DrawSymbolImage(3, _probPlot.ExtraSymbols.Group(h), GetSplitButton022().Image)
            End Select
        End With

        StartBackgroundRedraw()

    End Sub

    ''' <summary>
    ''' Passes the split button to PlotRenderer3.LoadExtendedButtons; this handler keeps no state of
    ''' its own.
    ''' </summary>
    Private Sub ChooseSplitButtonColor(d As Object, e As System.EventArgs)

        Dim c As SplitButton = d
        PlotRenderer3.LoadExtendedButtons(c)

    End Sub

#End Region

#Region " Lines Tab "

    ''' <summary>
    ''' The clicked item's Text is parsed as an integer and written to whichever NumericUpDown
    ''' opened the owning context menu (its SourceControl). An item reading "12" sets Value to 12.
    ''' CInt throws on non-numeric text, and NumericUpDown throws ArgumentOutOfRangeException when
    ''' the number lies outside Minimum..Maximum.
    ''' </summary>
    Private Sub SetNumericFromMenuItem(d As Object, e As System.EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click

        Dim c As ContextMenuStrip = CType(d, ToolStripMenuItem).Owner

        Dim p As NumericUpDown = CType(c.SourceControl, NumericUpDown)

        p.Value = CInt(CType(d, ToolStripMenuItem).Text)

    End Sub

    ''' <summary>
    ''' Same logic as SetNumericFromMenuItem, wired to the TSM2 menu items instead of the TMS6 ones.
    ''' </summary>
    Private Sub SetNumericFromMenuItemCopy(d As Object, e As System.EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click

        Dim c As ContextMenuStrip = CType(d, ToolStripMenuItem).Owner

        Dim p As NumericUpDown = CType(c.SourceControl, NumericUpDown)

        p.Value = CInt(CType(d, ToolStripMenuItem).Text)

    End Sub

#End Region

#Region " General Legend Layout "

#End Region

#Region " Variable Legend Labels Tab "

    ''' <summary>
    ''' Shows the group-label settings for the selected CheckedListBox4 row. The row's check state
    ''' is written back into the record's Show flag (0 or 1) and enables or disables Panel05. The
    ''' record's integer flags are then mirrored into the checkboxes.
    ''' </summary>
    Private Sub LoadLegendGroupSettings(d As System.Object, e As System.EventArgs)

        Dim GroupOrder%
        Dim Check As Boolean

        ' The list shows groups in display order, so the 1-based row position goes through
        ' Legend.GroupOrder to find the GroupLabels index. Row 0 therefore reads GroupOrder(1),
        ' which may be a different group number.
        GroupOrder = _probPlot.Legend.GroupOrder(CType(GetCheckedListBox4().SelectedIndex + 1, Integer))

        Check = GetCheckedListBox4().GetItemChecked(GetCheckedListBox4().SelectedIndex)

        With _probPlot.Legend
            If Check = False Then
                .GroupLabels(GroupOrder).Show = 0
                Panel05.Enabled = False
            Else
                .GroupLabels(GroupOrder).Show = 1
                Panel05.Enabled = True
            End If

            ' Only 0 counts as off; any nonzero value, not just 1, leaves the matching checkbox
            ' checked.
            If .GroupLabels(GroupOrder).CustomFont = 0 Then
                GetCheckBox2().Checked = False
            Else
                GetCheckBox2().Checked = True
            End If

            If .GroupLabels(GroupOrder).CustomLabel = 0 Then
                GetCheckBox13().Checked = False
            Else
                GetCheckBox13().Checked = True
            End If

            If .GroupLabels(GroupOrder).CustomLayout = 0 Then
                GetCheckBox33().Checked = False
            Else
                GetCheckBox33().Checked = True
            End If

            If .GroupLabels(GroupOrder).CustomTitle = 0 Then
                GetCheckBox9().Checked = False
            Else
                GetCheckBox9().Checked = True
            End If

            If .GroupLabels(GroupOrder).CustomSize = 0 Then
                GetCheckBox32().Checked = False
            Else
                GetCheckBox32().Checked = True
            End If

            If .GroupLabels(GroupOrder).NewColumn = 0 Then
                GetCheckBox12().Checked = False
            Else
                GetCheckBox12().Checked = True
            End If

            If .GroupLabels(GroupOrder).ShowVertSpace = 0 Then
                GetCheckBox5().Checked = False
            Else
                GetCheckBox5().Checked = True
            End If

            TextBox1.Text = .GroupLabels(GroupOrder).TxT.Text
            TextBox22.Text = .GroupLabels(GroupOrder).Title.Text
            ' Assigning NumericUpDown.Value throws if the stored size or spacing lies outside the
            ' spin box's Minimum..Maximum.
            SpinBox013.Value = .GroupLabels(GroupOrder).SymbolSize
            SpinBox1.Value = .GroupLabels(GroupOrder).VerticalSpace
        End With

    End Sub

    ''' <summary>
    ''' Loads the selected reference line, Line(N + 1), from the 0-based CheckedListBox5 row. The
    ''' row's check state is stored into Active and toggles the line panel.
    ''' </summary>
    Private Sub LoadLineSettings(d As System.Object, e As System.EventArgs)

        Dim Show As Boolean
        Dim N%

        N = GetCheckedListBox5().SelectedIndex

        Show = GetCheckedListBox5().GetItemChecked(N)

        With _probPlot.Line(N + 1)
            If Show = False Then
                .Active = 0
                GetPanel042().Enabled = False
            Else
                .Active = 1
                GetPanel042().Enabled = True
            End If

            ' The two end points are split across four text boxes, in the order X12, X22, Y12, Y22
            ' to TextBox04, 02, 03, 01.
            TextBox04.Text = .X12
            TextBox02.Text = .X22
            TextBox03.Text = .Y12
            TextBox01.Text = .Y22
            ' The preview is drawn through a local copy of the button, which is then assigned back
            ' to the field.
            Dim lineButton As SplitButton = SplitButton012
            PlotRenderer3.DrawLinePreview(0, lineButton, .Line)
            SplitButton012 = lineButton
        End With

    End Sub

#End Region

#Region " Added Comment Labels Tab "

    ''' <summary>
    ''' Shows the selected comment label. Unlike the list handlers above, it reads the stored Active
    ''' flag to enable Panel06 rather than writing the list's check state back.
    ''' </summary>
    Private Sub LoadCommentSettings(d As System.Object, e As System.EventArgs)

        Dim N As Integer

        ' With no selection SelectedIndex is -1, so the handler leaves before indexing Comments
        ' and before any redraw.
        If GetCheckedListBox7().SelectedIndex <= -1 Then Exit Sub
        N = GetCheckedListBox7().SelectedIndex + 1

        With _probPlot.Labs.Comments(N)
            If .Active = 0 Then
                GetPanel06().Enabled = False
            Else
                GetPanel06().Enabled = True
            End If

            GetTextBox05().Text = .Text
            ' Location, rotation and shift are kept per layout type, so each is indexed by the
            ' comment's own LayType; the controls show the values for its current layout only.
            TextBox07.Text = .LocationV(.LayType)
            TextBox06.Text = .LocationH(.LayType)
            SpinBox02.Value = .Rotation(.LayType)
            SpinBox03.Value = .ShiftV(.LayType)
            SpinBox04.Value = .ShiftH(.LayType)
            StartBackgroundRedraw()
        End With

    End Sub

#End Region

#Region " Extra Legend Labels Tab "

    ''' <summary>
    ''' Shows the extra legend text-label settings for the selected CheckedListBox1 row and fills
    ''' ComboBox4 with that label's delimited list of text choices.
    ''' </summary>
    Private Sub LoadLegendTextSettings(d As System.Object, e As System.EventArgs)

        Dim r%, N%
        ' New String(10) creates eleven slots, 0 to 10, one per possible label number N from 1 to
        ' 11.
        Dim c() As String = New String(10) {}
        Dim m As Boolean
        ' Only slot 0 depends on the sheet option. If CurrentSheetOptions is neither On nor Off,
        ' c(0) stays Nothing.
        Select Case GlobalSettings.CurrentSheetOptions
            Case GlobalSettingsRecord.[On]
                c(0) = StringTable.ReadString(61540)
            Case GlobalSettingsRecord.Off
                c(0) = StringTable.ReadString(61786)
        End Select
        c(1) = StringTable.ReadString(56356) : c(2) = StringTable.ReadString(56441) : c(3) = StringTable.ReadString(56571) : c(4) = StringTable.ReadString(56648) : c(5) = StringTable.ReadString(56679) : c(6) = StringTable.ReadString(56758) : c(7) = StringTable.ReadString(56809) : c(8) = StringTable.ReadString(56894) : c(9) = StringTable.ReadString(56939) : c(10) = StringTable.ReadString(56986)

        ' _groupIndexMap turns the 1-based row position into a text-label number. For example, N =
        ' 3 fills the combo from c(2) and edits TextLabels(3).
        N = _groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)
        m = GetCheckedListBox1().GetItemChecked(GetCheckedListBox1().SelectedIndex)

        ' A mapped value of 0 or less means the row has no text label, so nothing is loaded and no
        ' redraw is started.
        If N > 0 Then
            Dim cbo As ComboBox = GetComboBox4()
            ChartHelpers.FillComboFromDelimited(cbo, c(N - 1))
            ' The filled combo is cast to ComboBoxNC and stored back into the ComboBox4 field.
            ComboBox4 = CType(cbo, ComboBoxNC)

            With _probPlot.Legend
                r = N
                If m = False Then
                    .TextLabels(r).Show = 0
                    Panel04.Enabled = False
                    GetPanel8().Enabled = False
                Else
                    .TextLabels(r).Show = 1
                    Panel04.Enabled = True
                    GetPanel8().Enabled = True
                End If

                If .TextLabels(r).ShowByGroups = 0 Then
                    GetCheckBox1().Checked = False
                Else
                    GetCheckBox1().Checked = True
                End If

                If .TextLabels(r).CustomFont = 0 Then
                    GetCheckBox53().Checked = False
                Else
                    GetCheckBox53().Checked = True
                End If

                If .TextLabels(r).CustomLayout = 0 Then
                    GetCheckBox43().Checked = False
                Else
                    GetCheckBox43().Checked = True
                End If

                If .TextLabels(r).CustomTitle = 0 Then
                    GetCheckBox023().Checked = False
                Else
                    GetCheckBox023().Checked = True
                End If

                If .TextLabels(r).CustomWidth = 0 Then
                    GetCheckBox72().Checked = False
                Else
                    GetCheckBox72().Checked = True
                End If

                If .TextLabels(r).CustomLength = 0 Then
                    GetCheckBox62().Checked = False
                Else
                    GetCheckBox62().Checked = True
                End If

                ' ShowSymbols and LabelOrder are used directly as 0-based SelectedIndex values, so
                ' each must be below its combo's item count.
                ComboBox16.SelectedIndex = .TextLabels(r).ShowSymbols
                ComboBox22.SelectedIndex = .TextLabels(r).LabelOrder
                TextBox12.Text = .TextLabels(r).CombiningText

                If .TextLabels(r).NewColumn = 0 Then
                    GetCheckBox42().Checked = False
                Else
                    GetCheckBox42().Checked = True
                End If

                If .TextLabels(r).ShowVertSpace = 0 Then
                    GetCheckBox6().Checked = False
                Else
                    GetCheckBox6().Checked = True
                End If

                TextBox3.Text = .TextLabels(r).Title.Text
                GetComboBox4().Text = .TextLabels(r).TxT.Text
                SpinBox23.Value = .TextLabels(r).Width
                SpinBox33.Value = .TextLabels(r).Length
                SpinBox34.Value = .TextLabels(r).VerticalSpace
                StartBackgroundRedraw()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Shows vertical value-label settings for the CheckedListBox3 row, mapped through
    ''' _vLabIndexes. Panel09 follows the stored Show flag rather than the row's check state.
    ''' </summary>
    Private Sub LoadVerticalLabelSettings(d As System.Object, e As System.EventArgs)

        Dim r As Boolean, N As Integer
        Dim m As Integer

        m = GetCheckedListBox3().SelectedIndex

        r = GetCheckedListBox3().GetItemChecked(m)

        N = _vLabIndexes(m + 1)
        ' Only label numbers from 1 to Legend.NumVLab are read; any other mapped value leaves
        ' every control unchanged.
        If N <= _probPlot.Legend.NumVLab And N > 0 Then
            With _probPlot.Legend.ValueLabels2(N)
                If .Show = 0 Then
                    Panel09.Enabled = False
                Else
                    Panel09.Enabled = True
                End If

                If .CustomFont = 0 Then
                    CheckBox04.Checked = False
                Else
                    CheckBox04.Checked = True
                End If

                If .CustomLayout = 0 Then
                    CheckBox03.Checked = False
                Else
                    CheckBox03.Checked = True
                End If

                If .CustomTitle = 0 Then
                    GetCheckBox07().Checked = False
                Else
                    GetCheckBox07().Checked = True
                End If

                If .CustomWidth = 0 Then
                    CheckBox02.Checked = False
                Else
                    CheckBox02.Checked = True
                End If

                If .CustomLength = 0 Then
                    CheckBox01.Checked = False
                Else
                    CheckBox01.Checked = True
                End If

                If .NewColumn = 0 Then
                    GetCheckBox4().Checked = False
                Else
                    GetCheckBox4().Checked = True
                End If

                If .ShowVertSpace = 0 Then
                    GetCheckBox7().Checked = False
                Else
                    GetCheckBox7().Checked = True
                End If

                TextBox01.Text = .TxT.Text
                TextBox062.Text = .Title.Text
                SpinBox02.Value = .Width
                SpinBox01.Value = .Length
                SpinBox43.Value = .VerticalSpace
            End With

        End If

    End Sub

    ''' <summary>
    ''' Shows symbol-label settings for the CheckedListBox2 row, mapped through _sLabIndexes and
    ''' bounded by NumSLab. The row's check state is written into Show and toggles Panel17.
    ''' </summary>
    Private Sub LoadSymbolLabelSettings(d As System.Object, e As System.EventArgs)

        Dim r As Boolean, N As Integer
        Dim m As Integer

        m = GetCheckedListBox2().SelectedIndex

        r = GetCheckedListBox2().GetItemChecked(m)

        N = _sLabIndexes(m + 1)
        If N <= _probPlot.Legend.NumSLab And N > 0 Then
            With _probPlot.Legend.SymbolLabels(N)
                If r = False Then
                    .Show = 0
                    Panel17.Enabled = False
                Else
                    .Show = 1
                    Panel17.Enabled = True
                End If

                If .CustomFont = 0 Then
                    CheckBox06.Checked = False
                Else
                    CheckBox06.Checked = True
                End If

                If .CustomLayout = 0 Then
                    CheckBox05.Checked = False
                Else
                    CheckBox05.Checked = True
                End If

                If .CustomTitle = 0 Then
                    GetCheckBox122().Checked = False
                Else
                    GetCheckBox122().Checked = True
                End If

                If .CustomSize = 0 Then
                    GetCheckBox73().Checked = False
                Else
                    GetCheckBox73().Checked = True
                End If

                TextBox2.Text = .TxT.Text
                TextBox11.Text = .Title.Text
                ' A symbol size of zero or below is replaced with 100 and stored back, so an unset
                ' size of 0 ends up as 100 in both the record and the spin box.
                If .SymbolSize > 0 Then
                    GetSpinBox11().Value = .SymbolSize
                Else
                    .SymbolSize = 100
                    GetSpinBox11().Value = .SymbolSize
                End If
                If .NewColumn = 0 Then
                    GetCheckBox52().Checked = False
                Else
                    GetCheckBox52().Checked = True
                End If

                If .ShowVertSpace = 0 Then
                    GetCheckBox8().Checked = False
                Else
                    GetCheckBox8().Checked = True
                End If

                SpinBox53.Value = .VerticalSpace
                ' ApplyLegendSymbolCount runs only while _flagFour is False, so setting that flag
                ' skips it during this reload.
                If _flagFour = False Then
                    ApplyLegendSymbolCount()
                End If
            End With

        End If

    End Sub

#End Region

#Region " Extra Symbols Tab "

    ''' <summary>
    ''' Shows the reference position of the extra symbol selected in CheckedListBox6. The same
    ''' 1-based N indexes both ExtraSymbols.Ref and ExtraSymbols.Group, so the position and the
    ''' drawn symbol belong to one entry. Active toggles Panel07, and X and Y go into TextBox09 and
    ''' TextBox08.
    ''' </summary>
    Private Sub LoadSymbolRefSettings(d As System.Object, e As System.EventArgs)

        Dim c As LegendStructures.SymbolRefStructure
        Dim N As Integer = GetCheckedListBox6().SelectedIndex + 1

        c = _probPlot.ExtraSymbols.Ref(N)

        If c.Active = 0 Then
            GetPanel07().Enabled = False
        Else
            GetPanel07().Enabled = True
        End If
        TextBox09.Text = c.LocationX
        TextBox08.Text = c.LocationY
        PlotFormFactory.DrawSymbolImage(3, _probPlot.ExtraSymbols.Group(N), GetSplitButton022().Image)

    End Sub

#End Region

End Class
End Namespace
