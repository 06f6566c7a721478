' Event handlers for a contour plot settings form. The fill, gradient and symbol split-button
' handlers check the sender's Name to choose which ContourPlot structure to change through
' PlotRenderer3, AxisHelper or PlotFormFactory, refresh the button image, then call
' StartPlotWorker to redraw. The two context-menu handlers copy a menu item's number into the
' NumericUpDown that opened the menu. The Load* handlers copy one legend group, line, comment,
' value label, symbol label or reference symbol from ContourPlot into the panel controls, and
' several write the list's check state back into the model. List positions are zero-based, but the
' ContourPlot arrays are read at SelectedIndex + 1.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a fill style picked from one of three split buttons. SelectedIndex is zero-based, so
    ''' the first entry (index 0) becomes SelInd 1 before it goes to UpdateSplitButtonImage with the
    ''' fill structure for that button. A sender whose Name matches no case changes nothing, but the
    ''' plot is still redrawn.
    ''' </summary>
    Private Sub OnFillStyleSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim Sel As SplitButton = CType(sender, SplitButton)
        Dim SelInd As Integer = Sel.SelectedIndex + 1
        Select Case Sel.Name
            Case SplitButton022.Name
                PlotRenderer3.UpdateSplitButtonImage(1, SelInd, SplitButton022, ContourPlot.PlotData.BackgroundFill)
            Case SplitButton01.Name
                PlotRenderer3.UpdateSplitButtonImage(1, SelInd, SplitButton01, ContourPlot.PlotData.InteriorFill)
            Case SplitButton02.Name
                PlotRenderer3.UpdateSplitButtonImage(1, SelInd, SplitButton02, ContourPlot.Legend.Fill)
        End Select
        StartPlotWorker() 'Graph Now
    End Sub
    ''' <summary>
    ''' Always updates SplitButtonSlot16 and ContourPlot.GradientFill, whichever button raised the
    ''' event. The style number is SelectedIndex + 1, as in OnFillStyleSelected.
    ''' </summary>
    Private Sub OnGradientFillSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim Sel As SplitButton = CType(sender, SplitButton)
        Dim SelInd As Integer = Sel.SelectedIndex + 1
        PlotRenderer3.ApplyGradientToButton(1, SelInd, SplitButtonSlot16, ContourPlot.GradientFill)
        StartPlotWorker() 'Graph Now
    End Sub

    ''' <summary>
    ''' Opens the fill editor for the button that was clicked. Each target gives OperationCode its
    ''' own value (44 background, 45 interior, 43 legend) before EditFill runs, so the code must
    ''' stay in that order.
    ''' </summary>
    Private Sub OnFillColorButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim Sel As SplitButton = CType(sender, SplitButton)
        Select Case Sel.Name
            Case SplitButton022.Name
                OperationCode = 44
                PlotRenderer3.EditFill(SplitButton022, ContourPlot.PlotData.BackgroundFill, FormType)
            Case SplitButton01.Name
                OperationCode = 45
                PlotRenderer3.EditFill(SplitButton01, ContourPlot.PlotData.InteriorFill, FormType)
            Case SplitButton02.Name
                OperationCode = 43
                PlotRenderer3.EditFill(SplitButton02, ContourPlot.Legend.Fill, FormType)
        End Select
        StartPlotWorker() 'Graph Now
    End Sub
    ''' <summary>
    ''' Gradient counterpart of OnFillColorButtonClick. It always sets OperationCode to 322 and
    ''' edits GradientFill through SplitButtonSlot16.
    ''' </summary>
    Private Sub OnGradientColorButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim Sel As SplitButton = CType(sender, SplitButton)
        OperationCode = 322
        PlotRenderer3.EditGradient(SplitButtonSlot16, ContourPlot.GradientFill, FormType)
        StartPlotWorker() 'Graph Now
    End Sub
    ''' <summary>
    ''' Hands the sender to the renderer and nothing else. Unlike the selection handlers above,
    ''' neither this nor OnClearFillClick calls StartPlotWorker.
    ''' </summary>
    Private Sub OnResetFillClick(ByVal sender As Object, ByVal e As EventArgs)
        PlotRenderer3.PopulateSplitButtonImages(CType(sender, SplitButton))
    End Sub
    Private Sub OnClearFillClick(ByVal sender As Object, ByVal e As EventArgs)
        PlotRenderer3.ApplyWideSplitLayout(CType(sender, SplitButton))
    End Sub

    ''' <summary>
    ''' Applies a symbol type picked from a split button. For ContourSplitButton01 the target is the
    ''' ExtraSymbols group at CheckedList05's position + 1. With the third list item selected, SelH
    ''' is 3; with nothing selected, SelectedIndex is -1 and SelH is 0.
    ''' </summary>
    Private Sub OnSymbolImageSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim Sel As SplitButton = CType(sender, SplitButton)
        Dim SelVal As Integer = Sel.SelectedIndex + 1
        Select Case Sel.Name
            Case ContourSplitButton01.Name
                Dim SelH As Integer = CheckedList05.SelectedIndex + 1
                ' Loads the symbol first, then draws the button image from the same structure, so
                ' the preview matches the stored symbol.
                AxisHelper.LoadSymbolStructureByIndex(SelVal, ContourPlot.ExtraSymbols.Group(SelH))
                PlotFormFactory.DrawSymbolImage(3, ContourPlot.ExtraSymbols.Group(SelH), ContourSplitButton01.Image)
            Case GetSplitButton.Name
                AxisHelper.LoadSymbolStructureByIndex(SelVal, ContourPlot.DataSymbol)
                PlotFormFactory.DrawSymbolImage(3, ContourPlot.DataSymbol, GetSplitButton.Image)
        End Select
        StartPlotWorker() 'Graph Now
    End Sub
    ''' <summary>
    ''' Opens the symbol editor for the group or the data-point symbol. OperationCode and
    ''' SelectedSymbolIndex are set before EditSymbol runs.
    ''' </summary>
    Private Sub OnSymbolGroupApplied(ByVal sender As Object, ByVal e As EventArgs)
        Dim Sel As SplitButton = CType(sender, SplitButton)
        Dim SelH As Integer
        Select Case Sel.Name
            Case ContourSplitButton01.Name
                SelH = CheckedList05.SelectedIndex + 1
                OperationCode = 46
                SelectedSymbolIndex = SelH
                ' The editor title is string table entry 56079 followed by the group number, so
                ' group 2 gives that text with "2" after it.
                PlotRenderer3.EditSymbol(ContourPlot.ExtraSymbols.Group(SelH), StringTable.ReadString(56079) & SelH.ToString, FormType)
                PlotFormFactory.DrawSymbolImage(3, ContourPlot.ExtraSymbols.Group(SelH), ContourSplitButton01.Image)
            Case GetSplitButton.Name
                OperationCode = 47
                PlotRenderer3.EditSymbol(ContourPlot.DataSymbol, "Data Point Symbol Type", FormType)
                PlotFormFactory.DrawSymbolImage(3, ContourPlot.DataSymbol, GetSplitButton.Image)
        End Select
        StartPlotWorker() 'Graph Now
    End Sub
    Private Sub OnSymbolFontClick(ByVal sender As Object, ByVal e As EventArgs)
        PlotRenderer3.LoadExtendedButtons(CType(sender, SplitButton))
    End Sub

    ''' <summary>
    ''' Both menus fill a spin box from a preset. Owner is the strip that holds the clicked item,
    ''' and SourceControl is the control the menu was opened on, which the cast requires to be a
    ''' NumericUpDown. An item text of "5" sets Value to 5. A value outside the control's
    ''' Minimum..Maximum makes the assignment throw ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub OnContextMenuValueSelected(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
        Dim tmp1 As ContextMenuStrip = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip)
        Dim UD As NumericUpDown = CType(tmp1.SourceControl, NumericUpDown)
        UD.Value = CInt(CType(sender, ToolStripMenuItem).Text)
    End Sub
    ''' <summary>
    ''' Same logic as OnContextMenuValueSelected, for the second set of menu items.
    ''' </summary>
    Private Sub OnContextMenuItemClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
        Dim tmp1 As ContextMenuStrip = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip)
        Dim UD As NumericUpDown = CType(tmp1.SourceControl, NumericUpDown)
        UD.Value = CInt(CType(sender, ToolStripMenuItem).Text)
    End Sub

    Private Sub LoadLegendGroupSettings(ByVal sender As Object, ByVal e As EventArgs)

        'Cancel if Updating
        If _boolSetting6 Then Exit Sub
        ' GroupOrder maps the list position (+1) to the legend group's storage index, so the list
        ' can show groups in a different order from the one they are stored in.
        Dim tmp As Integer = ContourPlot.Legend.GroupOrder(CheckedList03.SelectedIndex + 1)
        Dim tmpChk As Boolean = CheckedList03.GetItemChecked(CheckedList03.SelectedIndex)
        With ContourPlot.Legend.GroupLabels(tmp)
            ' The list's check state is written into the model's Show field as 0 or 1, and it also
            ' enables or disables the group's detail panel.
            If tmpChk = False Then
                .Show = 0
                ContourPanel05.Enabled = False
            Else
                .Show = 1
                ContourPanel05.Enabled = True
            End If
            ' Every Custom*, NewColumn and ShowVertSpace flag is stored as an integer; any nonzero
            ' value shows as checked.
            If .CustomFont = 0 Then
                ContourCheckBox02.Checked = False
            Else
                ContourCheckBox02.Checked = True
            End If
            If .CustomLabel = 0 Then
                ContourCheckBox01.Checked = False
            Else
                ContourCheckBox01.Checked = True
            End If
            If .CustomLayout = 0 Then
                ContourCheckBox03.Checked = False
            Else
                ContourCheckBox03.Checked = True
            End If
            If .CustomTitle = 0 Then
                CheckBox08.Checked = False
            Else
                CheckBox08.Checked = True
            End If
            If .CustomWidth = 0 Then
                CheckBoxOne.Checked = False
            Else
                CheckBoxOne.Checked = True
            End If
            If .CustomLength = 0 Then
                CheckBoxTwo.Checked = False
            Else
                CheckBoxTwo.Checked = True
            End If
            If .NewColumn = 0 Then
                CheckBox02.Checked = False
            Else
                CheckBox02.Checked = True
            End If
            If .ShowVertSpace = 0 Then
                CheckBox05.Checked = False
            Else
                CheckBox05.Checked = True
            End If
            ' Setting a NumericUpDown Value outside its Minimum..Maximum throws, so the stored
            ' Width, Length and VerticalSpace must fit the spin box ranges.
            ContourTextBox01.Text = .TxT.Text
            TextBox01.Text = .Title.Text
            GetSpinBoxTwo.Value = .Width
            GetSpinBoxThree.Value = .Length
            SpinBox03.Value = .VerticalSpace
        End With
    End Sub

    ''' <summary>
    ''' Returns at once when nothing is selected. Otherwise it writes the check state into Line(ind
    ''' + 1).Active, shows the line's end coordinates and draws its style preview.
    ''' </summary>
    Private Sub LoadLineSettings(ByVal sender As Object, ByVal e As EventArgs)

        Dim ind As Integer = CheckedList04.SelectedIndex
        If ind < 0 Then Exit Sub
        Dim IsChecked As Boolean = CheckedList04.GetItemChecked(ind)
        With ContourPlot.Line(ind + 1)
            If IsChecked = False Then
                .Active = 0
                GetPanel43.Enabled = False
            Else
                .Active = 1
                GetPanel43.Enabled = True
            End If
            GetTextBox4.Text = .X12
            GetTextBox22.Text = .X22
            GetTextBox3.Text = .Y12
            GetTextBox12.Text = .Y22
            PlotRenderer3.DrawLinePreview(0, GetSplitButton1, .Line)
        End With
    End Sub
    ''' <summary>
    ''' Reads Active without writing the check state back. The location, rotation and shift values
    ''' are all indexed by the comment's LayType, so only the values for its current layout are
    ''' shown. Of the Load* handlers, only this one also calls StartPlotWorker.
    ''' </summary>
    Private Sub LoadCommentSettings(ByVal sender As Object, ByVal e As EventArgs)
        If CheckedList06.SelectedIndex > -1 Then
            Dim Textlbl As LegendStructures.TextLineStructure() = ContourPlot.Labs.Comments
            Dim tmp As Integer = CheckedList06.SelectedIndex + 1
            If Textlbl(tmp).Active = 0 Then
                GetPanel6.Enabled = False
            Else
                GetPanel6.Enabled = True
            End If
            GetTextBox5.Text = Textlbl(tmp).Text
            GetTextBox7.Text = Textlbl(tmp).LocationV(Textlbl(tmp).LayType)
            GetTextBox6.Text = Textlbl(tmp).LocationH(Textlbl(tmp).LayType)
            GetSpinBox1.Value = Textlbl(tmp).Rotation(Textlbl(tmp).LayType)
            GetSpinBox2.Value = Textlbl(tmp).ShiftV(Textlbl(tmp).LayType)
            GetSpinBox3.Value = Textlbl(tmp).ShiftH(Textlbl(tmp).LayType)
            StartPlotWorker() 'Graph Now
        End If
    End Sub

    ''' <summary>
    ''' Loads one value label into the panel. _vLabOrder maps the list position to a label index,
    ''' and only indexes from 1 to NumVLab are used. A mapping of 0 or above NumVLab leaves every
    ''' control as it was.
    ''' </summary>
    Private Sub LoadVerticalLabelSettings(ByVal sender As Object, ByVal e As EventArgs)

        Dim ind As Integer = CheckedList02.SelectedIndex
        If ind < 0 Then Exit Sub
        Dim IsChecked As Boolean = CheckedList02.GetItemChecked(ind)
        Dim tmp As Integer = _vLabOrder(ind + 1)
        If tmp <= ContourPlot.Legend.NumVLab And tmp > 0 Then
            With ContourPlot.Legend.ValueLabels2(tmp)
                ' The panel's enabled state follows the stored Show value, not the list's check
                ' box.
                If .Show = 0 Then
                    ContourPanel09.Enabled = False
                Else
                    ContourPanel09.Enabled = True
                End If
                If .CustomFont = 0 Then
                    ContourCheckBox07.Checked = False
                Else
                    ContourCheckBox07.Checked = True
                End If
                If .CustomLayout = 0 Then
                    ContourCheckBox06.Checked = False
                Else
                    ContourCheckBox06.Checked = True
                End If
                If .CustomTitle = 0 Then
                    CheckBox09.Checked = False
                Else
                    CheckBox09.Checked = True
                End If
                If .CustomWidth = 0 Then
                    ContourCheckBox05.Checked = False
                Else
                    ContourCheckBox05.Checked = True
                End If
                If .CustomLength = 0 Then
                    ContourCheckBox04.Checked = False
                Else
                    ContourCheckBox04.Checked = True
                End If
                If .NewColumn = 0 Then
                    CheckBox4.Checked = False
                Else
                    CheckBox4.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    CheckBox06.Checked = False
                Else
                    CheckBox06.Checked = True
                End If
                GetTextBox1.Text = .TxT.Text
                TextBox02.Text = .Title.Text
                ContourSpinBox03.Value = .Width
                ContourSpinBox02.Value = .Length
                SpinBox04.Value = .VerticalSpace
            End With
        End If
    End Sub

    ''' <summary>
    ''' Loads one symbol label. _sLabOrder maps the list position, the index is checked against
    ''' NumSLab, and the list's check state is written into Show.
    ''' </summary>
    Private Sub LoadSymbolLabelSettings(ByVal sender As Object, ByVal e As EventArgs)

        Dim ind As Integer = CheckedList01.SelectedIndex
        If ind < 0 Then Exit Sub
        Dim IsChecked As Boolean = CheckedList01.GetItemChecked(ind)
        Dim tmp As Integer = _sLabOrder(ind + 1)
        Dim tmpp As LegendStructures.LegendGroupType()
        If tmp <= ContourPlot.Legend.NumSLab And tmp > 0 Then
            tmpp = ContourPlot.Legend.SymbolLabels
            With tmpp(tmp)
                If IsChecked = False Then
                    .Show = 0
                    GetPanel24.Enabled = False
                Else
                    .Show = 1
                    GetPanel24.Enabled = True
                End If
                If .CustomFont = 0 Then
                    CheckBox22.Checked = False
                Else
                    CheckBox22.Checked = True
                End If
                If .CustomLayout = 0 Then
                    CheckBox12.Checked = False
                Else
                    CheckBox12.Checked = True
                End If
                If .CustomTitle = 0 Then
                    CheckBox10.Checked = False
                Else
                    CheckBox10.Checked = True
                End If
                If .CustomSize = 0 Then
                    CheckBox01.Checked = False
                Else
                    CheckBox01.Checked = True
                End If
                GetTextBox2.Text = .TxT.Text
                TextBox03.Text = .Title.Text
                ' A stored SymbolSize of zero or less is replaced with 100 in the model before it
                ' is shown, so loading a label also fixes its size.
                If .SymbolSize > 0 Then
                    GetSpinBox11.Value = .SymbolSize
                Else
                    .SymbolSize = 100
                    GetSpinBox11.Value = .SymbolSize
                End If
                If .NewColumn = 0 Then
                    CheckBox5.Checked = False
                Else
                    CheckBox5.Checked = True
                End If
                If .ShowVertSpace = 0 Then
                    CheckBox07.Checked = False
                Else
                    CheckBox07.Checked = True
                End If
                SpinBox05.Value = .VerticalSpace
                ' SyncSymbolLabels runs only when _boolSetting4 is False.
                If _boolSetting4 = False Then SyncSymbolLabels()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Has no guard for an empty selection. Active is read from ExtraSymbols.Ref, but the button
    ''' preview is drawn from ExtraSymbols.Group at the same index. That keeps ContourSplitButton01
    ''' showing the group that OnSymbolImageSelected and OnSymbolGroupApplied edit.
    ''' </summary>
    Private Sub LoadReferenceSymbolSettings(ByVal sender As Object, ByVal e As EventArgs)

        Dim ind As Integer = CheckedList05.SelectedIndex + 1
        With ContourPlot.ExtraSymbols.Ref(ind)
            If .Active = 0 Then
                GetPanel7.Enabled = False
            Else
                GetPanel7.Enabled = True
            End If
            GetTextBox9.Text = .LocationX
            GetTextBox8.Text = .LocationY
            PlotFormFactory.DrawSymbolImage(3, ContourPlot.ExtraSymbols.Group(ind), ContourSplitButton01.Image)
        End With
    End Sub
End Class
End Namespace
