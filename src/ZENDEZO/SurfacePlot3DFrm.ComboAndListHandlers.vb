' Event handlers of the form that copy user edits from combo boxes, checked list boxes and text
' boxes into the SurfacePlot object and then redraw it. Each handler finds which control raised
' the event by comparing the sender's Name with known controls, writes the matching plot property,
' and calls RefreshPlot(False). The combo and text box handlers do nothing while _eventsEnabled is
' False. Legend label rows are translated to label indices through _vLabIndexMap and
' _sLabIndexMap. Zero-based list positions are turned into plot item indices by adding 1.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only the first branch whose control Name matches runs, so controls sharing a Name would
    ''' always hit the earlier branch. The axis mapping is not in order: ComboBox07 goes to Axis(0),
    ''' ComboBox2 to Axis(1), ComboBox1 to Axis(2), ComboBox08 to Axis(3) and Axis3LabelCombo to
    ''' Axis(4).
    ''' </summary>
    Private Sub OnComboBoxChanged(ByVal d As Object, ByVal e As EventArgs)

        ' While _eventsEnabled is False, SurfacePlot is not written and no redraw happens,
        ' whichever combo changed.
        If _eventsEnabled Then
            ' The cast throws if the sender is not a ComboBox, so only combo events may be wired
            ' to this handler.
            Dim ICtl As String = CType(d, ComboBox).Name

            If ICtl = ComboBox07.Name Then
                SurfacePlot.Axis(0).Label.Text = ComboBox07.Text
            ElseIf ICtl = ComboBox2.Name Then
                SurfacePlot.Axis(1).Label.Text = ComboBox2.Text
            ElseIf ICtl = ComboBox08.Name Then
                SurfacePlot.Axis(3).Label.Text = ComboBox08.Text
            ElseIf ICtl = ComboBox1.Name Then
                SurfacePlot.Axis(2).Label.Text = ComboBox1.Text
            ElseIf ICtl = Axis3LabelCombo.Name Then
                SurfacePlot.Axis(4).Label.Text = Axis3LabelCombo.Text

            'Title1s..................................................................
            ElseIf ICtl = ComboBox06.Name Then
                SurfacePlot.Labs.Title1(3).Text = ComboBox06.Text
            ElseIf ICtl = ComboBox052.Name Then
                SurfacePlot.Labs.Title2(3).Text = ComboBox052.Text

            ElseIf ICtl = ComboBox042.Name Then
                SurfacePlot.Labs.Title1(2).Text = ComboBox042.Text
            ElseIf ICtl = ComboBox032.Name Then
                SurfacePlot.Labs.Title2(2).Text = ComboBox032.Text

            ElseIf ICtl = ComboBox022.Name Then
                SurfacePlot.Legend.Label.Text = ComboBox022.Text
            ElseIf ICtl = ComboBox35.Name Then
                SurfacePlot.Legend.Label2.Text = ComboBox35.Text

            'MaxHold.................................................................
            ElseIf ICtl = ComboBox012.Name Then
                ' Axis(3) copies Axis(2)'s hold value right after it is set, so one combo drives
                ' both axes. The MinHold branch below does the same, and Axis(0) and Axis(1) are
                ' paired the same way.
                SurfacePlot.Axis(2).Ref.MaxHold = ComboBox012.Text
                SurfacePlot.Axis(3).Ref.MaxHold = SurfacePlot.Axis(2).Ref.MaxHold
            ElseIf ICtl = ComboBox02.Name Then
                SurfacePlot.Axis(2).Ref.MinHold = ComboBox02.Text
                SurfacePlot.Axis(3).Ref.MinHold = SurfacePlot.Axis(2).Ref.MinHold

            ElseIf ICtl = ComboBox03.Name Then
                SurfacePlot.Axis(0).Ref.MaxHold = ComboBox03.Text
                SurfacePlot.Axis(1).Ref.MaxHold = SurfacePlot.Axis(0).Ref.MaxHold
            ElseIf ICtl = ComboBox04.Name Then
                SurfacePlot.Axis(0).Ref.MinHold = ComboBox04.Text
                SurfacePlot.Axis(1).Ref.MinHold = SurfacePlot.Axis(0).Ref.MinHold

            ElseIf ICtl = Axis3MaxHoldCombo.Name Then
                ' Axis(4) has its own max and min hold combos and shares its values with no other
                ' axis.
                SurfacePlot.Axis(4).Ref.MaxHold = Axis3MaxHoldCombo.Text
            ElseIf ICtl = Axis3MinHoldCombo.Name Then
                SurfacePlot.Axis(4).Ref.MinHold = Axis3MinHoldCombo.Text

            'Crosses Axis Combos.....................................................
            ElseIf ICtl = GetComboBox082().Name _
                OrElse ICtl = GetComboBox84().Name Then
                ' Either combo of a pair triggers a rebuild from both texts, so the stored value
                ' always holds both halves. For example, "A" and "B" are stored as "A", Chr(30),
                ' "B".
                SurfacePlot.Axis(2).CrossesAxis = GetComboBox082().Text & Chr(30) & _
                    GetComboBox84().Text
            ElseIf ICtl = ComboBox072.Name _
                OrElse ICtl = ComboBox82.Name Then
                ' The same pairing applies to Axis(3), Axis(0), Axis(1) and Axis(4), each with its
                ' own two combos.
                SurfacePlot.Axis(3).CrossesAxis = ComboBox072.Text & Chr(30) & _
                    ComboBox82.Text

            ElseIf ICtl = GetComboBox05().Name _
                OrElse ICtl = GetComboBox88().Name Then
                SurfacePlot.Axis(0).CrossesAxis = GetComboBox05().Text & Chr(30) & _
                    GetComboBox88().Text
            ElseIf ICtl = ComboBox062.Name _
                OrElse ICtl = ComboBox92.Name Then
                SurfacePlot.Axis(1).CrossesAxis = ComboBox062.Text & Chr(30) & _
                    ComboBox92.Text

            ElseIf ICtl = Axis3CrossXCombo.Name _
                OrElse ICtl = GetComboBox78().Name Then
                SurfacePlot.Axis(4).CrossesAxis = Axis3CrossXCombo.Text & Chr(30) & _
                    GetComboBox78().Text

            '--------Do Min and Max----------------------------------
            ElseIf ICtl = ComboBox10.Name Then
                ' Each contour limit edit sets _numPointsFlag to 1 before storing the new limit.
                ' Text that is not a number is skipped.
                If IsNumeric(ComboBox10.Text) Then
                    _numPointsFlag = 1
                    ' Option Strict Off lets the combo text be assigned straight to the limit
                    ' property, with VB's implicit conversion.
                    SurfacePlot.ContourLimits.XMin = ComboBox10.Text
                End If

            ElseIf ICtl = ComboBox09.Name Then
                If IsNumeric(ComboBox09.Text) Then
                    _numPointsFlag = 1
                    SurfacePlot.ContourLimits.XMax = ComboBox09.Text
                End If

            ElseIf ICtl = ComboBox12.Name Then
                If IsNumeric(ComboBox12.Text) Then
                    _numPointsFlag = 1
                    SurfacePlot.ContourLimits.YMin = ComboBox12.Text
                End If

            ElseIf ICtl = ComboBox112.Name Then
                If IsNumeric(ComboBox112.Text) Then
                    _numPointsFlag = 1
                    SurfacePlot.ContourLimits.YMax = ComboBox112.Text
                End If

            ElseIf ICtl = ComboBox01.Name Then
                If IsNumeric(ComboBox01.Text) Then
                    _numPointsFlag = 1
                    SurfacePlot.ContourLimits.ZMin = ComboBox01.Text
                End If

            ElseIf ICtl = ZMaxCombo.Name Then
                If IsNumeric(ZMaxCombo.Text) Then
                    _numPointsFlag = 1
                    SurfacePlot.ContourLimits.ZMax = ZMaxCombo.Text
                End If

            'SetObs.................................................................
            ElseIf ICtl = Combo02.Name Then
                ' CInt rounds halves to the nearest even integer, so a parsed 2.5 gives 2 and 3.5
                ' gives 4 observations per grid point.
                SurfacePlot.ObsPerGridPt = CInt(Reporting.SpecialFunctions.ToDouble2(Combo02.Text))

            ElseIf ICtl = Combo01.Name Then
                SurfacePlot.SmoothFactor = Reporting.SpecialFunctions.ToDouble2(Combo01.Text)

            End If

            ' The redraw also runs when no branch matched or a non-numeric limit was skipped.
            RefreshPlot(False)
        End If

    End Sub

    'This code handles the labeling checkbox in the legend frame.
    Private Sub LegendItemChecked(ByVal d As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Dim ICtl As String
        Dim JLab As Integer

        ICtl = CType(d, CheckedListBox).Name

        If ICtl = GetCheckedListBox45().Name Then

            ' Row e.Index goes through the map at e.Index + 1. For example, row 0 reads
            ' _vLabIndexMap(1). A mapped index outside 1 to NumVLab skips both the update and the
            ' redraw.
            JLab = _vLabIndexMap(e.Index + 1)
            If JLab <= (SurfacePlot.Legend.NumVLab) And JLab > 0 Then
                If e.NewValue = CheckState.Unchecked Then
                    SurfacePlot.Legend.ValueLabels2(JLab).Show = 0
                    ' The detail panel is enabled only while the selected label is shown.
                    GetPanelControl23().Enabled = False
                Else
                    SurfacePlot.Legend.ValueLabels2(JLab).Show = 1
                    GetPanelControl23().Enabled = True
                End If
                RefreshPlot(False)
            End If


        ElseIf ICtl = GetCheckedListBox44().Name Then

            ' The symbol label list uses _sLabIndexMap and NumSLab with the same range test as the
            ' value labels.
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
            ' This branch, the extra symbols branch and the comments branch do no range check on
            ' e.Index + 1.
            With SurfacePlot.Line(e.Index + 1)
                If e.NewValue = CheckState.Unchecked Then
                    .Active = 0
                    PanelSlot3.Enabled = False
                Else
                    .Active = 1
                    PanelSlot3.Enabled = True
                End If
                ' After a line is toggled, the legend list is rebuilt through PopulateLegendList
                ' before the redraw. The extra symbols branch calls ApplyLegendSettings instead,
                ' and the comments branch only redraws.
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

    ''' <summary>
    ''' The handler acts only when the text box's Modified flag is set. Clearing the flag first
    ''' means a later event for the same unchanged text writes nothing. Every edit targets the item
    ''' selected in the related checked list. With no selection, SelectedIndex is -1, so index 0 is
    ''' used.
    ''' </summary>
    Private Sub OnTextBoxModified(ByVal d As Object, ByVal e As EventArgs)
        Dim JBrdr As Integer

        If _eventsEnabled Then
            If CType(d, TextBox).Modified Then
                With CType(d, TextBox)
                    .Modified = False
                    Dim ICtl As String = CType(d, TextBox).Name

                    If ICtl = TextBoxSlot4.Name Then
                        ' The four line coordinates go to the line selected in CheckedListBox46,
                        ' so changing that selection changes which line later edits update.
                        SurfacePlot.Line(GetCheckedListBox46().SelectedIndex + 1).X1 = TextBoxSlot4.Text
                    ElseIf ICtl = TextBoxSlot2.Name Then
                        SurfacePlot.Line(GetCheckedListBox46().SelectedIndex + 1).X2 = TextBoxSlot2.Text
                    ElseIf ICtl = TextBoxSlot3.Name Then
                        SurfacePlot.Line(GetCheckedListBox46().SelectedIndex + 1).Y1 = TextBoxSlot3.Text
                    ElseIf ICtl = TextBoxSlot1.Name Then
                        SurfacePlot.Line(GetCheckedListBox46().SelectedIndex + 1).Y2 = TextBoxSlot1.Text
                    ElseIf ICtl = GetTextBoxSlot5().Name Then
                        SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).Text = GetTextBoxSlot5().Text
                        ' The list item text is replaced too, so the comments list shows the
                        ' edited text.
                        GetCheckedListBox48().Items(GetCheckedListBox48().SelectedIndex) = GetTextBoxSlot5().Text
                    ElseIf ICtl = GetTextBoxSlot7().Name Then
                        ' The vertical location is stored in the slot for the comment's current
                        ' LayType, so values kept for other layout types stay as they were.
                        SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).LocationV(SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).LayType) = GetTextBoxSlot7().Text
                    ElseIf ICtl = GetTextBoxSlot6().Name Then
                        SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).LocationH(SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1).LayType) = GetTextBoxSlot6().Text
                    ElseIf ICtl = GetTextBoxSlot9().Name Then
                        ' JBrdr holds the selected extra symbol's index, which is reused for both
                        ' its X and Y location edits.
                        JBrdr = GetCheckedListBox47().SelectedIndex + 1
                        SurfacePlot.ExtraSymbols.Ref(JBrdr).LocationX = GetTextBoxSlot9().Text
                    ElseIf ICtl = GetTextBoxSlot8().Name Then
                        JBrdr = GetCheckedListBox47().SelectedIndex + 1
                        SurfacePlot.ExtraSymbols.Ref(JBrdr).LocationY = GetTextBoxSlot8().Text
                    ElseIf ICtl = GetTextBox4().Name Then
                        ' Legend label text and titles go through the same index maps as
                        ' LegendItemChecked, but with no range check on the mapped index here.
                        SurfacePlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox45().SelectedIndex + 1)).TxT.Text = GetTextBox4().Text
                    ElseIf ICtl = GetTextBox5().Name Then
                        SurfacePlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox44().SelectedIndex + 1)).TxT.Text = GetTextBox5().Text
                    ElseIf ICtl = GetTextBox52().Name Then
                        SurfacePlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox45().SelectedIndex + 1)).Title.Text = GetTextBox52().Text
                    ElseIf ICtl = GetTextBoxA().Name Then
                        SurfacePlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox44().SelectedIndex + 1)).Title.Text = GetTextBoxA().Text

                    End If

                    ' One redraw follows any modified text box, including one that matched no
                    ' branch.
                    RefreshPlot(False)
                End With
            End If
        End If

    End Sub
End Class
End Namespace
