Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every combo edit is ignored while _eventsEnabled is False. No plot value is written and the
    ''' plot is not redrawn.
    ''' </summary>
    Private Sub OnComboBoxChanged(ByVal d As Object, ByVal e As EventArgs)

        If _eventsEnabled Then
            Dim ICtl As String = CType(d, ComboBox).Name

            If ICtl = GetComboBox07().Name Then
                SurfacePlot.Axis(0).Label.Text = GetComboBox07().Text
            ElseIf ICtl = GetComboBox2().Name Then
                SurfacePlot.Axis(1).Label.Text = GetComboBox2().Text
            ElseIf ICtl = GetComboBox08().Name Then
                SurfacePlot.Axis(3).Label.Text = GetComboBox08().Text
            ElseIf ICtl = GetComboBox1().Name Then
                SurfacePlot.Axis(2).Label.Text = GetComboBox1().Text
            ElseIf ICtl = GetAxis3LabelCombo().Name Then
                SurfacePlot.Axis(4).Label.Text = GetAxis3LabelCombo().Text

            'Title1s..................................................................
            ElseIf ICtl = GetComboBox06().Name Then
                SurfacePlot.Labs.Title1(3).Text = GetComboBox06().Text
            ElseIf ICtl = GetComboBox052().Name Then
                SurfacePlot.Labs.Title2(3).Text = GetComboBox052().Text

            ElseIf ICtl = GetComboBox042().Name Then
                SurfacePlot.Labs.Title1(2).Text = GetComboBox042().Text
            ElseIf ICtl = GetComboBox032().Name Then
                SurfacePlot.Labs.Title2(2).Text = GetComboBox032().Text

            ElseIf ICtl = GetComboBox022().Name Then
                SurfacePlot.Legend.Label.Text = GetComboBox022().Text
            ElseIf ICtl = GetComboBox35().Name Then
                SurfacePlot.Legend.Label2.Text = GetComboBox35().Text

            'MaxHold.................................................................
            ElseIf ICtl = GetComboBox012().Name Then
                ' Axes 2 and 3 always share one MaxHold. Axis 3 copies axis 2's value after it is
                ' assigned, so both end up the same.
                SurfacePlot.Axis(2).Ref.MaxHold = GetComboBox012().Text
                SurfacePlot.Axis(3).Ref.MaxHold = SurfacePlot.Axis(2).Ref.MaxHold
            ElseIf ICtl = GetComboBox02().Name Then
                ' Axes 2 and 3 share one MinHold in the same way.
                SurfacePlot.Axis(2).Ref.MinHold = GetComboBox02().Text
                SurfacePlot.Axis(3).Ref.MinHold = SurfacePlot.Axis(2).Ref.MinHold

            ElseIf ICtl = GetComboBox03().Name Then
                ' Axes 0 and 1 share their reference range: axis 1 copies axis 0.
                SurfacePlot.Axis(0).Ref.MaxHold = GetComboBox03().Text
                SurfacePlot.Axis(1).Ref.MaxHold = SurfacePlot.Axis(0).Ref.MaxHold
            ElseIf ICtl = GetComboBox04().Name Then
                SurfacePlot.Axis(0).Ref.MinHold = GetComboBox04().Text
                SurfacePlot.Axis(1).Ref.MinHold = SurfacePlot.Axis(0).Ref.MinHold

            ElseIf ICtl = GetAxis3MaxHoldCombo().Name Then
                SurfacePlot.Axis(4).Ref.MaxHold = GetAxis3MaxHoldCombo().Text
            ElseIf ICtl = GetAxis3MinHoldCombo().Name Then
                SurfacePlot.Axis(4).Ref.MinHold = GetAxis3MinHoldCombo().Text

            'Crosses Axis Combos.....................................................
            ElseIf ICtl = GetComboBox082().Name _
                OrElse ICtl = GetComboBox84().Name Then
                ' CrossesAxis stores both combo texts in one string split by Chr(30). A change in
                ' either combo rebuilds it from both, so neither half is lost.
                SurfacePlot.Axis(2).CrossesAxis = GetComboBox082().Text & Chr(30) & _
                    GetComboBox84().Text
            ElseIf ICtl = GetComboBox072().Name _
                OrElse ICtl = GetComboBox82().Name Then
                SurfacePlot.Axis(3).CrossesAxis = GetComboBox072().Text & Chr(30) & _
                    GetComboBox82().Text

            ElseIf ICtl = GetComboBox05().Name _
                OrElse ICtl = GetComboBox88().Name Then
                SurfacePlot.Axis(0).CrossesAxis = GetComboBox05().Text & Chr(30) & _
                    GetComboBox88().Text
            ElseIf ICtl = GetComboBox062().Name _
                OrElse ICtl = GetComboBox92().Name Then
                SurfacePlot.Axis(1).CrossesAxis = GetComboBox062().Text & Chr(30) & _
                    GetComboBox92().Text

            ElseIf ICtl = GetAxis3CrossXCombo().Name _
                OrElse ICtl = GetComboBox78().Name Then
                SurfacePlot.Axis(4).CrossesAxis = GetAxis3CrossXCombo().Text & Chr(30) & _
                    GetComboBox78().Text

            '--------Do Min and Max----------------------------------
            ElseIf ICtl = GetComboBox10().Name Then
                ' Each contour limit edit sets _numPointsFlag to 1 before storing the new limit.
                _numPointsFlag = 1
                SurfacePlot.ContourLimits.XMin = GetComboBox10().Text

            ElseIf ICtl = GetComboBox09().Name Then
                _numPointsFlag = 1
                SurfacePlot.ContourLimits.XMax = GetComboBox09().Text

            ElseIf ICtl = GetComboBox12().Name Then
                _numPointsFlag = 1
                SurfacePlot.ContourLimits.YMin = GetComboBox12().Text

            ElseIf ICtl = GetComboBox112().Name Then
                _numPointsFlag = 1
                SurfacePlot.ContourLimits.YMax = GetComboBox112().Text

            ElseIf ICtl = GetComboBox01().Name Then
                _numPointsFlag = 1
                SurfacePlot.ContourLimits.ZMin = GetComboBox01().Text

            ElseIf ICtl = GetZMaxCombo().Name Then
                _numPointsFlag = 1
                SurfacePlot.ContourLimits.ZMax = GetZMaxCombo().Text

            'SetObs.................................................................
            ElseIf ICtl = GetCombo02().Name Then
                ' CInt rounds half to even, so 2.5 gives 2 and 3.5 gives 4. A value outside the
                ' Integer range throws an OverflowException.
                SurfacePlot.ObsPerGridPt = CInt(Reporting.SpecialFunctions.ToDouble2(GetCombo02().Text))

            ElseIf ICtl = GetCombo01().Name Then
                SurfacePlot.SmoothFactor = Reporting.SpecialFunctions.ToDouble2(GetCombo01().Text)

            End If

            ' This runs for any combo while events are enabled, even one that matched no branch.
            RefreshPlot(False)
        End If

    End Sub

    'This code handles the labeling checkbox in the legend frame.
    Private Sub LegendItemChecked(ByVal d As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Dim ICtl As String
        Dim JLab As Integer

        ICtl = CType(d, CheckedListBox).Name

        If ICtl = GetCheckedListBox45().Name Then

            ' List positions are 0-based and the map is 1-based. List item 0 reads
            ' _vLabIndexMap(1) to find the VLab number.
            JLab = _vLabIndexMap(e.Index + 1)
            ' A mapped number of 0 or one above NumVLab is ignored, and the plot is not redrawn.
            If JLab <= (SurfacePlot.Legend.NumVLab) And JLab > 0 Then
                If e.NewValue = CheckState.Unchecked Then
                    SurfacePlot.Legend.ValueLabels2(JLab).Show = 0
                    GetPanelControl23().Enabled = False
                Else
                    SurfacePlot.Legend.ValueLabels2(JLab).Show = 1
                    GetPanelControl23().Enabled = True
                End If
                RefreshPlot(False)
            End If


        ElseIf ICtl = GetCheckedListBox44().Name Then

            JLab = _sLabIndexMap(e.Index + 1)
            If JLab <= (SurfacePlot.Legend.NumSLab) And JLab > 0 Then
                If e.NewValue = CheckState.Unchecked Then
                    SurfacePlot.Legend.SymbolLabels(JLab).Show = 0
                    GetPanelControl48().Enabled = False
                Else
                    SurfacePlot.Legend.SymbolLabels(JLab).Show = 1
                    GetPanelControl48().Enabled = True
                End If
                RefreshPlot(False)
            End If
        ElseIf ICtl = GetCheckedListBox46().Name Then
            ' Line, ExtraSymbols.Ref and Comments are 1-based, so list item 0 is element 1.
            With SurfacePlot.Line(e.Index + 1)
                If e.NewValue = CheckState.Unchecked Then
                    .Active = 0
                    GetPanelSlot3().Enabled = False
                Else
                    .Active = 1
                    GetPanelSlot3().Enabled = True
                End If
                ' After a line is toggled, the legend list is repopulated before the redraw.
                PopulateLegendList(SurfacePlot.NumLines - 1)
                RefreshPlot(False)
            End With

        ElseIf ICtl = GetCheckedListBox47().Name Then
            With SurfacePlot.ExtraSymbols.Ref(e.Index + 1)
                If e.NewValue = CheckState.Unchecked Then
                    .Active = 0
                    GetPanelSlot6().Enabled = False
                Else
                    .Active = 1
                    GetPanelSlot6().Enabled = True
                End If
                ' Toggling a symbol reapplies the legend settings before the redraw.
                ApplyLegendSettings()
                RefreshPlot(False)
            End With
        ElseIf ICtl = GetCheckedListBox48().Name Then
            With SurfacePlot.Labs.Comments(e.Index + 1)
                If e.NewValue = CheckState.Unchecked Then
                    .Active = 0
                    GetPanelSlot5().Enabled = False
                Else
                    .Active = 1
                    GetPanelSlot5().Enabled = True
                End If

                RefreshPlot(False)
            End With
        End If

    End Sub

    Private Sub OnTextBoxModified(ByVal d As Object, ByVal e As EventArgs)
        Dim JBrdr As Integer

        If _eventsEnabled Then
            ' Modified is True only after an edit, so text set in code is not applied. Clearing it
            ' first means a later event with no new edit changes nothing.
            If CType(d, TextBox).Modified Then
                With CType(d, TextBox)
                    .Modified = False
                    Dim ICtl As String = CType(d, TextBox).Name

                    If ICtl = GetTextBoxSlot4().Name Then
                        ' Line edits go to the line selected in the list, at its index plus 1.
                        SurfacePlot.Line(GetCheckedListBox46().SelectedIndex + 1).X1 = GetTextBoxSlot4().Text
                    ElseIf ICtl = GetTextBoxSlot2().Name Then
                        SurfacePlot.Line(GetCheckedListBox46().SelectedIndex + 1).X2 = GetTextBoxSlot2().Text
                    ElseIf ICtl = GetTextBoxSlot3().Name Then
                        SurfacePlot.Line(GetCheckedListBox46().SelectedIndex + 1).Y1 = GetTextBoxSlot3().Text
                    ElseIf ICtl = GetTextBoxSlot1().Name Then
                        SurfacePlot.Line(GetCheckedListBox46().SelectedIndex + 1).Y2 = GetTextBoxSlot1().Text
                    ElseIf ICtl = GetTextBoxSlot5().Name Then
                        SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).Text = GetTextBoxSlot5().Text
                        ' The list item is updated too, so the list shows the new comment text.
                        GetCheckedListBox48().Items(GetCheckedListBox48().SelectedIndex) = GetTextBoxSlot5().Text
                    ElseIf ICtl = GetTextBoxSlot7().Name Then
                        ' Only the position for the comment's current LayType is changed.
                        ' Positions stored for other layout types keep their values.
                        SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).LocationV(SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).LayType) = GetTextBoxSlot7().Text
                    ElseIf ICtl = GetTextBoxSlot6().Name Then
                        SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).LocationH(SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).LayType) = GetTextBoxSlot6().Text
                    ElseIf ICtl = GetTextBoxSlot9().Name Then
                        JBrdr = GetCheckedListBox47().SelectedIndex + 1
                        SurfacePlot.ExtraSymbols.Ref(JBrdr).LocationX = GetTextBoxSlot9().Text
                    ElseIf ICtl = GetTextBoxSlot8().Name Then
                        JBrdr = GetCheckedListBox47().SelectedIndex + 1
                        SurfacePlot.ExtraSymbols.Ref(JBrdr).LocationY = GetTextBoxSlot8().Text
                    ElseIf ICtl = GetTextBox4().Name Then
                        ' Legend text boxes find the label through the same index maps as the
                        ' check lists. This keeps the boxes and the lists pointing at the same
                        ' VLab or SLab.
                        SurfacePlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox45().SelectedIndex + 1)).TxT.Text = GetTextBox4().Text
                    ElseIf ICtl = GetTextBox5().Name Then
                        SurfacePlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox44().SelectedIndex + 1)).TxT.Text = GetTextBox5().Text
                    ElseIf ICtl = GetTextBox52().Name Then
                        SurfacePlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox45().SelectedIndex + 1)).Title.Text = GetTextBox52().Text
                    ElseIf ICtl = GetTextBoxA().Name Then
                        SurfacePlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox44().SelectedIndex + 1)).Title.Text = GetTextBoxA().Text

                    End If

                    RefreshPlot(False)
                End With
            End If
        End If

    End Sub
End Class
End Namespace
