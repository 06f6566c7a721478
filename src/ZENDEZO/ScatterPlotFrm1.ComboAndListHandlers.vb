' Pushes edits from the form's combo boxes and checked lists into the _scatterPlot model and then
' asks for a redraw. ComboBoxValueChanged finds which box changed by comparing the sender's Name
' with each known box. It then writes that box's text to one axis, title, legend, reference-line,
' range or grid-line field. LegendItemCheck does the same for checked lists: it toggles a Show or
' Active flag and enables or disables the panel tied to that item. List rows are zero-based, but
' the model's collections are read from index 1, so rows are shifted by one or mapped through
' _groupIndexes, _vLabIndexes or _sLabIndexes.
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits Form

#Region " Variables "
#End Region

    ''' <summary>
    ''' Shared handler for many combo boxes. Until _isInitialized is true it writes nothing and
    ''' starts no redraw.
    ''' </summary>
    Private Sub ComboBoxValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim FocusName As String
        If (_isInitialized) Then

            ' The cast assumes every sender wired here is a ComboBox; any other sender type throws
            ' InvalidCastException.
            FocusName = CType(sender, ComboBox).Name

            If (FocusName = ComboBox37.Name) Then
                ' The target legend text label comes from VariableListBox's current row. Row 0
                ' reads _groupIndexes(1), and with no selection SelectedIndex is -1, so
                ' _groupIndexes(0) is read.
                _scatterPlot.Legend.TextLabels(_groupIndexes(VariableListBox.SelectedIndex + 1)).TxT.Text = ComboBox37.Text
            ElseIf (FocusName = ComboBox342.Name) Then
                ' Axes 0 to 3 each take their label from their own box, in this order:
                ' ComboBox342, ComboBoxSlot05, ComboBox38, ComboBox13.
                _scatterPlot.Axis(0).Label.Text = ComboBox342.Text
            ElseIf (FocusName = ComboBoxSlot05.Name) Then
                _scatterPlot.Axis(1).Label.Text = ComboBoxSlot05.Text
            ElseIf (FocusName = ComboBox38.Name) Then
                _scatterPlot.Axis(2).Label.Text = ComboBox38.Text
            ElseIf (FocusName = ComboBox13.Name) Then
                _scatterPlot.Axis(3).Label.Text = ComboBox13.Text
            ElseIf (FocusName = ComboBox09.Name) Then
                ' Title1 and Title2 are filled in pairs for indexes 2, 3, 0 and 1, each pair from
                ' its own two boxes.
                _scatterPlot.Labs.Title1(2).Text = ComboBox09.Text
            ElseIf (FocusName = ComboBox08.Name) Then
                _scatterPlot.Labs.Title2(2).Text = ComboBox08.Text
            ElseIf (FocusName = ComboBox07.Name) Then
                _scatterPlot.Labs.Title1(3).Text = ComboBox07.Text
            ElseIf (FocusName = ComboBox06.Name) Then
                _scatterPlot.Labs.Title2(3).Text = ComboBox06.Text
            ElseIf (FocusName = ComboBoxSlot32.Name) Then
                _scatterPlot.Labs.Title1(0).Text = ComboBoxSlot32.Text
            ElseIf (FocusName = ComboBoxSlot29.Name) Then
                _scatterPlot.Labs.Title2(0).Text = ComboBoxSlot29.Text
            ElseIf (FocusName = ComboBoxSlot24.Name) Then
                _scatterPlot.Labs.Title1(1).Text = ComboBoxSlot24.Text
            ElseIf (FocusName = ComboBoxSlot21.Name) Then
                _scatterPlot.Labs.Title2(1).Text = ComboBoxSlot21.Text
            ElseIf (FocusName = ComboBox05.Name) Then
                _scatterPlot.Legend.Label.Text = ComboBox05.Text
            ElseIf (FocusName = YAxisComboBox.Name) Then
                _scatterPlot.Legend.Label2.Text = YAxisComboBox.Text
            ElseIf (FocusName = ComboBox12.Name) Then
                ' The reference holds are kept paired. The value goes to axis 0 and is then copied
                ' from axis 0 to axis 1, so both axes show the same maximum.
                _scatterPlot.Axis(0).Ref.MaxHold = ComboBox12.Text
                _scatterPlot.Axis(1).Ref.MaxHold = _scatterPlot.Axis(0).Ref.MaxHold
            ElseIf (FocusName = ComboBox14.Name) Then
                _scatterPlot.Axis(0).Ref.MinHold = ComboBox14.Text
                ' The minimum hold follows the same pairing, with axis 1 copying axis 0.
                _scatterPlot.Axis(1).Ref.MinHold = _scatterPlot.Axis(0).Ref.MinHold
            ElseIf (FocusName = ComboBox08.Name) Then
                _scatterPlot.Axis(3).Ref.MaxHold = ComboBox08.Text
                _scatterPlot.Axis(2).Ref.MaxHold = _scatterPlot.Axis(3).Ref.MaxHold
            ElseIf (FocusName = ComboBox102.Name) Then
                ' For the other pair, axis 3 is written first and axis 2 copies it.
                _scatterPlot.Axis(3).Ref.MinHold = ComboBox102.Text
                _scatterPlot.Axis(2).Ref.MinHold = _scatterPlot.Axis(3).Ref.MinHold
            ElseIf (FocusName = ComboBox20.Name) Then
                ' The reference line style strings use the same pairing: axis 1 copies axis 0
                ' here, and axis 2 copies axis 3 below.
                _scatterPlot.Axis(0).Ref.MaxLineStr = ComboBox20.Text
                _scatterPlot.Axis(1).Ref.MaxLineStr = _scatterPlot.Axis(0).Ref.MaxLineStr
            ElseIf (FocusName = ComboBox22.Name) Then
                _scatterPlot.Axis(0).Ref.MinLineStr = ComboBox22.Text
                _scatterPlot.Axis(1).Ref.MinLineStr = _scatterPlot.Axis(0).Ref.MinLineStr
            ElseIf (FocusName = ComboBox16.Name) Then
                _scatterPlot.Axis(3).Ref.MaxLineStr = ComboBox16.Text
                _scatterPlot.Axis(2).Ref.MaxLineStr = _scatterPlot.Axis(3).Ref.MaxLineStr
            ElseIf (FocusName = ComboBox18.Name) Then
                _scatterPlot.Axis(3).Ref.MinLineStr = ComboBox18.Text
                _scatterPlot.Axis(2).Ref.MinLineStr = _scatterPlot.Axis(3).Ref.MinLineStr
            ElseIf (FocusName = ComboBox30.Name) Then
                ' Each axis's CrossesAxis setting comes from its own box and is not copied to a
                ' partner axis.
                _scatterPlot.Axis(3).CrossesAxis = ComboBox30.Text
            ElseIf (FocusName = ComboBox28.Name) Then
                _scatterPlot.Axis(2).CrossesAxis = ComboBox28.Text
            ElseIf (FocusName = ComboBox24.Name) Then
                _scatterPlot.Axis(0).CrossesAxis = ComboBox24.Text
            ElseIf (FocusName = ComboBox26.Name) Then
                _scatterPlot.Axis(1).CrossesAxis = ComboBox26.Text
            ElseIf (FocusName = ComboBoxNC4.Name) Then
                ' Text that is not a number is skipped, and the flag is set only with the value.
                If IsNumeric(ComboBoxNC4.Text) Then
                    _exGroupChanged = 1
                    ' _exGroupChanged is set to 1 before XMin is assigned, and it stays set after
                    ' later edits.
                    _scatterPlot.Ex.XMin = CDbl(ComboBoxNC4.Text)
                End If
            ElseIf (FocusName = ComboBoxNC3.Name) Then
                If IsNumeric(ComboBoxNC3.Text) Then
                    _exGroupChanged = 1
                    ' For example, "12.5" sets XMax to 12.5 and marks the group changed, while
                    ' "abc" leaves both XMax and _exGroupChanged as they were.
                    _scatterPlot.Ex.XMax = CDbl(ComboBoxNC3.Text)
                End If
            ElseIf (FocusName = ComboBoxNC6.Name) Then
                If IsNumeric(ComboBoxNC6.Text) Then
                    _exGroupChanged = 1
                    _scatterPlot.Ex.YMin = CDbl(ComboBoxNC6.Text)
                End If
            ElseIf (FocusName = ComboBoxNC5.Name) Then
                If IsNumeric(ComboBoxNC5.Text) Then
                    _exGroupChanged = 1
                    _scatterPlot.Ex.YMax = CDbl(ComboBoxNC5.Text)
                End If
            ElseIf (FocusName = ComboBoxNC2.Name) Then
                ' After any of the four grid-line texts changes, BuildExtraLines is passed all
                ' four grid lines. The text is stored first so that the rebuild sees it, and the
                ' vertical labels are rebuilt after the lines.
                _scatterPlot.GridLine1(0).Txt = ComboBoxNC2.Text
                PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf (FocusName = ComboBox32.Name) Then
                _scatterPlot.GridLine2(0).Txt = ComboBox32.Text
                PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf (FocusName = ComboBoxNC1.Name) Then
                _scatterPlot.GridLine1(1).Txt = ComboBoxNC1.Text
                PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf (FocusName = ComboBox34.Name) Then
                _scatterPlot.GridLine2(1).Txt = ComboBox34.Text
                PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                RebuildVerticalLabels()
            End If
            ' Once initialized, a redraw is requested even when the sender's name matched none of
            ' the branches.
            StartBackgroundRedraw()


        End If
    End Sub

    ''' <summary>
    ''' ItemCheck event for the legend, series, symbol and comment check lists
    ''' </summary>
    ''' <param name="sender">The object whose event is fired</param>
    ''' <param name="e">The arguments to the item that is fired</param>
    Private Sub LegendItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' ItemCheck fires before the item's check state changes, so every branch reads e.NewValue
        ' rather than the list's current state.
        Dim ct As Integer     'Counter variable
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer

        Dim FocusName As String

        FocusName = CType(sender, CheckedListBox).Name
        'Response to legend GroupNames 
        If (FocusName = GroupVariableListBox.Name) Then
            With _scatterPlot.Legend
                If e.NewValue = CheckState.Unchecked Then
                    ' GroupOrder maps the list row to a group label. Unchecking that row hides the
                    ' label and disables Panel51, and checking it does the reverse.
                    .GroupLabels(.GroupOrder(e.Index + 1)).Show = 0
                    Panel51.Enabled = False
                Else
                    .GroupLabels(.GroupOrder(e.Index + 1)).Show = 1
                    Panel51.Enabled = True
                End If
                StartBackgroundRedraw()
            End With


            'Response to legend TypeNames
        ElseIf (FocusName = VariableListBox.Name) Then
            I = _groupIndexes(e.Index + 1)
            ' Only indexes from 1 to NumTLab are applied. For example, with NumTLab = 3 a mapped
            ' index of 4 changes nothing and starts no redraw.
            If (I <= _scatterPlot.Legend.NumTLab And I > 0) Then
                With _scatterPlot.Legend.TextLabels(I)
                    If (e.NewValue = CheckState.Unchecked) Then
                        .Show = 0
                        GetPanel50.Enabled = False
                        SubtitlePanel.Enabled = False
                    Else
                        .Show = 1
                        ' Text label 2 always enables both panels when it is checked. Other labels
                        ' enable them only when CombineGroups is 0, so with CombineGroups = 1,
                        ' checking label 1 still leaves both panels disabled.
                        If I <> 2 Then
                            GetPanel50.Enabled = (_scatterPlot.CombineGroups = 0)
                            SubtitlePanel.Enabled = (_scatterPlot.CombineGroups = 0)
                        Else
                            GetPanel50.Enabled = True
                            SubtitlePanel.Enabled = True
                        End If
                    End If
                    StartBackgroundRedraw()
                End With
            End If
            'Response to legend Line names. 
        ElseIf (FocusName = YVariableListBox.Name) Then
            ' Value labels follow the same rule, mapped through _vLabIndexes and kept within 1 to
            ' NumVLab.
            J = _vLabIndexes(e.Index + 1)
            If (J <= _scatterPlot.Legend.NumVLab And J > 0) Then
                With _scatterPlot.Legend.ValueLabels2(J)
                    If e.NewValue = CheckState.Unchecked Then
                        .Show = 0
                        GetPanelNC20.Enabled = False
                    Else
                        .Show = 1
                        GetPanelNC20.Enabled = True
                    End If
                    StartBackgroundRedraw()
                End With
            End If

            'Response to legend Symbol names
        ElseIf (FocusName = XVariableListBox.Name) Then
            ' Symbol labels follow the same rule, mapped through _sLabIndexes and kept within 1 to
            ' NumSLab.
            K = _sLabIndexes(e.Index + 1)
            If K <= _scatterPlot.Legend.NumSLab And K > 0 Then
                With _scatterPlot.Legend.SymbolLabels(K)
                    If e.NewValue = CheckState.Unchecked Then
                        .Show = 0
                        GetPanelNC70.Enabled = False
                    Else
                        .Show = 1
                        GetPanelNC70.Enabled = True
                    End If
                    StartBackgroundRedraw()
                End With
            End If
            'Response to Plotted Lines
        ElseIf (FocusName = SelectedSeriesListBox.Name) Then
            ' Series rows map straight to Line(row + 1) with no range check, so the list's row
            ' count must match the number of lines.
            ct = e.Index + 1
            With _scatterPlot.Line(ct)
                If (e.NewValue = CheckState.Unchecked) Then
                    .Active = 0
                    PanelC.Enabled = False
                Else
                    .Active = 1
                    PanelC.Enabled = True
                End If
            End With
            ' The vertical legend list is refreshed from the updated Active flags before the
            ' redraw is requested.
            PopulateVerticalLegendList(_scatterPlot.NumLines - 1)
            StartBackgroundRedraw()
            'Response to Symbols
        ElseIf (FocusName = AvailableSeriesListBox.Name) Then
            ct = e.Index + 1
            ' Symbol rows map straight to ExtraSymbols.Ref(row + 1), and the legend groups are
            ' expanded before the redraw.
            With _scatterPlot.ExtraSymbols.Ref(ct)
                If e.NewValue = CheckState.Unchecked Then
                    .Active = 0
                    PanelF.Enabled = False
                Else
                    .Active = 1
                    PanelF.Enabled = True
                End If
                ExpandLegendGroups()
                StartBackgroundRedraw()
            End With
            'Response to Additional Comments
        ElseIf (FocusName = ColorListBox.Name) Then
            ct = e.Index + 1
            ' Comment rows map straight to Labs.Comments(row + 1), and toggling a row sets Active
            ' and enables or disables PanelE2 in step with it.
            With _scatterPlot.Labs.Comments(ct)
                If e.NewValue = CheckState.Unchecked Then
                    .Active = 0
                    PanelE2.Enabled = False
                Else
                    .Active = 1
                    PanelE2.Enabled = True
                End If
            End With


            StartBackgroundRedraw()
        End If
    End Sub

End Class
End Namespace
