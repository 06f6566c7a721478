' Two event handlers keep the Plot object in step with the form's controls. OnComboTextChanged
' copies an edited combo box's text into the matching plot property. OnItemCheckChanged sets the
' 0/1 Show or Active flag of the legend label, line, symbol or comment behind a ticked list row,
' and enables or disables that list's panel. Both find the sender by comparing its Name with each
' known control, then may call RunPlotWorker to redraw. List rows are zero-based while the plot
' arrays are read from 1, so rows are shifted by one and, for legend lists, passed through an
' index map.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits Form

#Region " Windows Form Designer generated code "


#End Region

    '*****************************************************************************************************************************************
    '*    OnComboTextChanged: This routine reacts to any change in a combo box text                                                           *
    '*****************************************************************************************************************************************
    Private Sub OnComboTextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim ComboName As String

        ' Text changes that arrive while _initialized is false are ignored, so nothing is written
        ' to Plot and no redraw is started until it is set.
        If Not _initialized Then Return

        ' Dispatch is by Name, so each combo needs a unique name. A sender that matches no branch
        ' changes nothing in Plot but still reaches the redraw check at the end.
        ComboName = CType(eventSender, System.Windows.Forms.ComboBox).Name

        If ComboName = GetComboBoxNc4().Name Then  ' Check which combo being changed
            ' The text label edited is the row selected in GetCheckedListBox1. SelectedIndex is
            ' zero-based, so row 0 reads _labelIndexMap(1) to find the TextLabels slot. With no
            ' selection, SelectedIndex is -1 and _labelIndexMap(0) is read.
            Plot.Legend.TextLabels(_labelIndexMap(GetCheckedListBox1().SelectedIndex + 1)).TxT.Text = GetComboBoxNc4().Text

        ElseIf ComboName = ComboBox31.Name Then
            Plot.Axis(0).Label.Text = ComboBox31.Text

        ElseIf ComboName = Ex1LabelCombo.Name Then
            Plot.Axis(1).Label.Text = Ex1LabelCombo.Text

        ElseIf ComboName = ComboBox33.Name Then
            Plot.Axis(2).Label.Text = ComboBox33.Text

        ElseIf ComboName = Ex3LabelCombo.Name Then
            Plot.Axis(3).Label.Text = Ex3LabelCombo.Text

        ElseIf ComboName = GetComboBox17().Name Then
            Plot.Labs.Title1(2).Text = GetComboBox17().Text

        ElseIf ComboName = ComboBox14.Name Then
            Plot.Labs.Title2(2).Text = ComboBox14.Text

        ElseIf ComboName = ComboBox132.Name Then
            Plot.Labs.Title1(3).Text = ComboBox132.Text

        ElseIf ComboName = ComboBox112.Name Then
            Plot.Labs.Title2(3).Text = ComboBox112.Text

        ElseIf ComboName = NcComboBox18.Name Then
            Plot.Labs.Title1(0).Text = NcComboBox18.Text

        ElseIf ComboName = NcComboBox15.Name Then
            Plot.Labs.Title2(0).Text = NcComboBox15.Text

        ElseIf ComboName = NcComboBox10.Name Then
            Plot.Labs.Title1(1).Text = NcComboBox10.Text

        ElseIf ComboName = NcComboBox07.Name Then
            Plot.Labs.Title2(1).Text = NcComboBox07.Text

        ElseIf ComboName = ComboBox04.Name Then
            Plot.Legend.Label.Text = ComboBox04.Text

        ElseIf ComboName = ComboBoxNC7.Name Then
            Plot.Legend.Label2.Text = ComboBoxNC7.Text

        ElseIf ComboName = ComboBox9.Name Then
            ' The max hold typed for axis 0 is copied to axis 1, so the pair always holds the same
            ' value after this edit. The min hold below follows the same rule.
            Plot.Axis(0).Ref.MaxHold = ComboBox9.Text
            Plot.Axis(1).Ref.MaxHold = Plot.Axis(0).Ref.MaxHold

        ElseIf ComboName = ComboBox10.Name Then
            Plot.Axis(0).Ref.MinHold = ComboBox10.Text
            Plot.Axis(1).Ref.MinHold = Plot.Axis(0).Ref.MinHold

        ElseIf ComboName = ComboBox7.Name Then
            ' Axes 3 and 2 form the second pair. Axis 3 takes the text and axis 2 copies it.
            Plot.Axis(3).Ref.MaxHold = ComboBox7.Text
            Plot.Axis(2).Ref.MaxHold = Plot.Axis(3).Ref.MaxHold

        ElseIf ComboName = ComboBox8.Name Then
            Plot.Axis(3).Ref.MinHold = ComboBox8.Text
            Plot.Axis(2).Ref.MinHold = Plot.Axis(3).Ref.MinHold

        ElseIf ComboName = Ex0MaxLineStrCombo.Name Then
            ' Reference line strings use the same pairing: axis 0 feeds axis 1 here, and axis 3
            ' feeds axis 2 below.
            Plot.Axis(0).Ref.MaxLineStr = Ex0MaxLineStrCombo.Text
            Plot.Axis(1).Ref.MaxLineStr = Plot.Axis(0).Ref.MaxLineStr

        ElseIf ComboName = Ex0MinLineStrCombo.Name Then
            Plot.Axis(0).Ref.MinLineStr = Ex0MinLineStrCombo.Text
            Plot.Axis(1).Ref.MinLineStr = Plot.Axis(0).Ref.MinLineStr

        ElseIf ComboName = ComboBox11.Name Then
            Plot.Axis(3).Ref.MaxLineStr = ComboBox11.Text
            Plot.Axis(2).Ref.MaxLineStr = Plot.Axis(3).Ref.MaxLineStr

        ElseIf ComboName = ComboBox12.Name Then
            Plot.Axis(3).Ref.MinLineStr = ComboBox12.Text
            Plot.Axis(2).Ref.MinLineStr = Plot.Axis(3).Ref.MinLineStr

        ElseIf ComboName = Ex3CrossesAxisCombo.Name Then
            ' CrossesAxis is set for one axis only, unlike the reference values, which are paired.
            Plot.Axis(3).CrossesAxis = Ex3CrossesAxisCombo.Text

        ElseIf ComboName = Ex2CrossesAxisCombo.Name Then
            Plot.Axis(2).CrossesAxis = Ex2CrossesAxisCombo.Text

        ElseIf ComboName = Ex0CrossesAxisCombo.Name Then
            Plot.Axis(0).CrossesAxis = Ex0CrossesAxisCombo.Text

        ElseIf ComboName = Ex1CrossesAxisCombo.Name Then
            Plot.Axis(1).CrossesAxis = Ex1CrossesAxisCombo.Text

        ElseIf ComboName = ComboBox42.Name Then
            _isInitialized = True
            Plot.Ex.XMin = SpecialFunctions.ToDouble2(ComboBox42.Text)

        ElseIf ComboName = ComboBox32.Name Then
            _isInitialized = True
            Plot.Ex.XMax = SpecialFunctions.ToDouble2(ComboBox32.Text)

        ElseIf ComboName = ComboBox1.Name Then
            _isInitialized = True
            Plot.Ex.YMin = SpecialFunctions.ToDouble2(ComboBox1.Text)

        ElseIf ComboName = ComboBox2.Name Then
            _isInitialized = True
            Plot.Ex.YMax = SpecialFunctions.ToDouble2(ComboBox2.Text)

        ElseIf ComboName = BottomGridLine1Combo.Name Then
            Plot.GridLine1(0).Txt = BottomGridLine1Combo.Text
            ' BuildExtraLines is passed both grid line texts for axes 0 and 1 plus stage 0, so the
            ' extra lines are rebuilt from all four texts, not only the one just edited.
            ' RebuildLegendLabels runs afterwards so the legend is built from the new lines.
            PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), _
              Plot.GridLine2(0), Plot.GridLineStage(0), Plot.GridLine1(1), Plot.GridLine2(1))
            RebuildLegendLabels()

        ElseIf ComboName = BottomGridLine2Combo.Name Then
            Plot.GridLine2(0).Txt = BottomGridLine2Combo.Text
            PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), _
              Plot.GridLine2(0), Plot.GridLineStage(0), Plot.GridLine1(1), Plot.GridLine2(1))
            RebuildLegendLabels()

        ElseIf ComboName = LeftGridLine1Combo.Name Then
            Plot.GridLine1(1).Txt = LeftGridLine1Combo.Text
            PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), _
              Plot.GridLine2(0), Plot.GridLineStage(0), Plot.GridLine1(1), Plot.GridLine2(1))
            RebuildLegendLabels()

        ElseIf ComboName = LeftGridLine2Combo.Name Then
            Plot.GridLine2(1).Txt = LeftGridLine2Combo.Text
            PlotFormFactory.BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), _
              Plot.GridLine2(0), Plot.GridLineStage(0), Plot.GridLine1(1), Plot.GridLine2(1))
            RebuildLegendLabels()

        End If

        ' A redraw happens only when the text differs from _lastComboText. That field is shared by
        ' every combo, so if combo A is set to "5" and then combo B is also set to "5", B's edit
        ' does not start a redraw.
        If Not CType(eventSender, System.Windows.Forms.ComboBox).Text = _lastComboText Then
            RunPlotWorker()
            _lastComboText = CType(eventSender, System.Windows.Forms.ComboBox).Text
        End If

    End Sub
    '*****************************************************************************************************************************************
    '*    OnItemCheckChanged: This routine reacts to any change in a check box of the legend, line, symbol or comment lists                  *
    '*****************************************************************************************************************************************
    Private Sub OnItemCheckChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs)

        Dim K As Integer, Kvert As Integer, KSym As Integer, CommentNo As Integer
        Dim ComboName As String

        ' ItemCheck is raised before the item's checked state changes. That is why each branch
        ' reads eventArgs.NewValue instead of the list's current state.
        ComboName = CType(eventSender, System.Windows.Forms.CheckedListBox).Name
        If ComboName = GetCheckedListTwo().Name Then        ' Check which combo being changed
            With Plot
                If eventArgs.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                    ' GroupOrder turns the display row (Index + 1) into the GroupLabels slot. For
                    ' example, row 0 shows or hides GroupLabels(GroupOrder(1)).
                    .Legend.GroupLabels(.Legend.GroupOrder(eventArgs.Index + 1)).Show = 0
                    ' VB names are not case-sensitive, so GetPanelNc11 here and GetPanelNC11 in
                    ' the symbol branch call the same method.
                    GetPanelNc11().Enabled = False
                Else
                    .Legend.GroupLabels(.Legend.GroupOrder(eventArgs.Index + 1)).Show = 1
                    GetPanelNc11().Enabled = True
                End If
                RunPlotWorker()
            End With

        ElseIf ComboName = GetCheckedListBox1().Name Then
            ' The zero-based row plus one is looked up in _labelIndexMap to find the TextLabels
            ' slot.
            K = _labelIndexMap(eventArgs.Index + 1)
            ' A mapped slot outside 1..NumTLab, such as an unfilled map entry of 0, skips the
            ' whole branch, including the redraw.
            If K <= Plot.Legend.NumTLab And K > 0 Then     ' Stops checking when not ready
                With Plot.Legend
                    If eventArgs.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                        .TextLabels(K).Show = 0
                        GetPanelNc10().Enabled = False
                    Else
                        .TextLabels(K).Show = 1
                        GetPanelNc10().Enabled = True
                    End If
                    RunPlotWorker()
                End With
            End If

        ElseIf ComboName = GetCheckedListOne().Name Then
            ' Value labels use their own map, _vLabIndexes, and the same 1..NumVLab bound check.
            Kvert = _vLabIndexes(eventArgs.Index + 1)
            If Kvert <= Plot.Legend.NumVLab And Kvert > 0 Then     ' Stops checking when not ready
                With Plot.Legend
                    If eventArgs.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                        .ValueLabels2(Kvert).Show = 0
                        GetPanelNC3().Enabled = False
                    Else
                        .ValueLabels2(Kvert).Show = 1
                        GetPanelNC3().Enabled = True
                    End If
                    RunPlotWorker()
                End With
            End If


        ElseIf ComboName = GetCheckedListBox2().Name Then
            ' Symbol labels are mapped through _sLabIndexes and bounded by NumSLab in the same
            ' way.
            KSym = _sLabIndexes(eventArgs.Index + 1)
            If KSym <= Plot.Legend.NumSLab And KSym > 0 Then     ' Stops checking when not ready
                With Plot.Legend
                    If eventArgs.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                        .SymbolLabels(KSym).Show = 0
                        GetPanelNC11().Enabled = False
                    Else
                        .SymbolLabels(KSym).Show = 1
                        GetPanelNC11().Enabled = True
                    End If
                    RunPlotWorker()
                End With
            End If


        ElseIf ComboName = GetCheckedListThree().Name Then
            ' Line rows map straight to Plot.Line(Index + 1) with no index map and no bound check,
            ' so the list must have no more rows than there are lines.
            With Plot.Line(eventArgs.Index + 1)
                If eventArgs.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                    .Active = 0
                    GetPanel42().Enabled = False
                Else
                    .Active = 1
                    GetPanel42().Enabled = True
                End If
                ' Toggling a line can change what the legend lists, so FillLegendList is called
                ' with NumLines - 1 before the redraw.
                FillLegendList(Plot.NumLines - 1)
                RunPlotWorker()
            End With

        ElseIf ComboName = GetCheckedListFour().Name Then
            With Plot.ExtraSymbols
                If eventArgs.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                    ' Extra symbol rows also map straight to Ref(Index + 1). ApplyLegendSelection
                    ' then runs before the redraw.
                    .Ref(eventArgs.Index + 1).Active = 0
                    GetPanel7().Enabled = False
                Else
                    .Ref(eventArgs.Index + 1).Active = 1
                    GetPanel7().Enabled = True
                End If
                ApplyLegendSelection()
                RunPlotWorker()
            End With

        ElseIf ComboName = GetCheckedListFive().Name Then
            ' Comment numbers are the row plus one, so row 0 toggles Comments(1).
            CommentNo = eventArgs.Index + 1
            If eventArgs.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                Plot.Labs.Comments(CommentNo).Active = 0
                GetPanel62().Enabled = False
            Else
                Plot.Labs.Comments(CommentNo).Active = 1
                GetPanel62().Enabled = True
            End If
            RunPlotWorker()
        End If
    End Sub


End Class
End Namespace
