' Handles edits on the pie chart form's combo boxes and checked list boxes by copying each new
' value into the matching part of the shared _pieChart settings and then calling
' StartBackgroundRender to redraw. The text handler picks its target by the sender control's Name
' and does nothing until _isLoaded is set, so values filled in during loading are not pushed back
' into the chart. The check handler turns a zero-based list position into a one-based array slot,
' sets a 0/1 show or active flag and enables the matching detail panel. For the pie-label list, it
' first asks ResolveLegendLabel which label kind and column the row stands for.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Private Sub OnComboBoxTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If _isLoaded Then
            ' One handler serves many combo boxes, so the sender is matched by Name, and only the
            ' first Case whose name matches runs.
            Select Case CType(sender, ComboBox).Name
                Case ComboBox07.Name : _pieChart.Axis(0).Label.Text = ComboBox07.Text
                Case ComboBox02.Name : _pieChart.Axis(1).Label.Text = ComboBox02.Text
                Case ComboBox08.Name : _pieChart.Axis(2).Label.Text = ComboBox08.Text
                Case ComboBox012.Name : _pieChart.Axis(3).Label.Text = ComboBox012.Text
                Case ComboBox06.Name : _pieChart.Labs.Title1(2).Text = ComboBox06.Text
                Case ComboBox05.Name : _pieChart.Labs.Title2(2).Text = ComboBox05.Text
                Case ComboBox04.Name : _pieChart.Labs.Title1(3).Text = ComboBox04.Text
                Case ComboBox03.Name : _pieChart.Labs.Title2(3).Text = ComboBox03.Text
                Case ComboBox6.Name : _pieChart.Labs.Title1(0).Text = ComboBox6.Text
                Case ComboBox5.Name : _pieChart.Labs.Title2(0).Text = ComboBox5.Text
                Case ComboBox42.Name : _pieChart.Labs.Title1(1).Text = ComboBox42.Text
                Case ComboBox32.Name : _pieChart.Labs.Title2(1).Text = ComboBox32.Text
                Case ComboBox022.Name : _pieChart.Legend.Label.Text = ComboBox022.Text
                Case ComboBox62.Name : _pieChart.Legend.Label2.Text = ComboBox62.Text
                ' The value is written to axis 0 and then copied to axis 1 so the pair stays
                ' equal; later cases pair axes 3 and 2 the same way. With Option Strict Off, the
                ' text is converted implicitly to the property's type.
                Case ComboBox09.Name : _pieChart.Axis(0).Ref.MaxHold = ComboBox09.Text : _pieChart.Axis(1).Ref.MaxHold = _pieChart.Axis(0).Ref.MaxHold
                Case ComboBox10.Name : _pieChart.Axis(0).Ref.MinHold = ComboBox10.Text : _pieChart.Axis(1).Ref.MinHold = _pieChart.Axis(0).Ref.MinHold
                Case ComboBox07.Name : _pieChart.Axis(3).Ref.MaxHold = ComboBox07.Text : _pieChart.Axis(2).Ref.MaxHold = _pieChart.Axis(3).Ref.MaxHold
                Case ComboBox08.Name : _pieChart.Axis(3).Ref.MinHold = ComboBox08.Text : _pieChart.Axis(2).Ref.MinHold = _pieChart.Axis(3).Ref.MinHold

                Case ComboBox13.Name : _pieChart.Axis(0).Ref.MaxLineStr = ComboBox13.Text : _pieChart.Axis(1).Ref.MaxLineStr = _pieChart.Axis(0).Ref.MaxLineStr
                Case ComboBox14.Name : _pieChart.Axis(0).Ref.MinLineStr = ComboBox14.Text : _pieChart.Axis(1).Ref.MinLineStr = _pieChart.Axis(0).Ref.MinLineStr
                Case ComboBox11.Name : _pieChart.Axis(3).Ref.MaxLineStr = ComboBox11.Text : _pieChart.Axis(2).Ref.MaxLineStr = _pieChart.Axis(3).Ref.MaxLineStr
                Case ComboBox12.Name : _pieChart.Axis(3).Ref.MinLineStr = ComboBox12.Text : _pieChart.Axis(2).Ref.MinLineStr = _pieChart.Axis(3).Ref.MinLineStr

                ' CrossesAxis receives the raw text with no numeric check.
                Case ComboBoxThird.Name : _pieChart.Axis(3).CrossesAxis = ComboBoxThird.Text
                Case ComboBoxSecond.Name : _pieChart.Axis(2).CrossesAxis = ComboBoxSecond.Text
                Case ComboBox15.Name : _pieChart.Axis(0).CrossesAxis = ComboBox15.Text
                Case ComboBox16.Name : _pieChart.Axis(1).CrossesAxis = ComboBox16.Text

                ' Marks the Y range as set by the user. Text that is not a number, such as a
                ' partly typed value, is skipped.
                Case ComboBoxNinth.Name : If IsNumeric(ComboBoxNinth.Text) Then _exYRangeChanged = 1 : _pieChart.DataLimits.YMin = CDbl(ComboBoxNinth.Text)
                ' In a single-line If, every statement joined by colons after Then belongs to the
                ' condition, so the flag and the limit change together or not at all.
                Case ComboBoxEighth.Name : If IsNumeric(ComboBoxEighth.Text) Then _exYRangeChanged = 1 : _pieChart.DataLimits.YMax = CDbl(ComboBoxEighth.Text)

                ' The new text is stored before BuildExtraLines runs because that call receives
                ' all four grid line entries along with the extra-line fields. RebuildLegendGroups
                ' then follows so the legend reflects the rebuilt lines. The next three cases
                ' repeat this step for the other grid line entries.
                Case ComboBoxSeventh.Name : _pieChart.GridLine1(0).Txt = ComboBoxSeventh.Text : PlotFormFactory.BuildExtraLines(_pieChart.NumExtraLines, _pieChart.ExtraLines, _pieChart.ExtraLineAddEnds, _pieChart.GridLine1(0), _pieChart.GridLine2(0), _pieChart.GridLine1(1), _pieChart.GridLine2(1)) : RebuildLegendGroups()
                Case ComboBoxFourth.Name : _pieChart.GridLine2(0).Txt = ComboBoxFourth.Text : PlotFormFactory.BuildExtraLines(_pieChart.NumExtraLines, _pieChart.ExtraLines, _pieChart.ExtraLineAddEnds, _pieChart.GridLine1(0), _pieChart.GridLine2(0), _pieChart.GridLine1(1), _pieChart.GridLine2(1)) : RebuildLegendGroups()
                Case ComboBoxSixth.Name : _pieChart.GridLine1(1).Txt = ComboBoxSixth.Text : PlotFormFactory.BuildExtraLines(_pieChart.NumExtraLines, _pieChart.ExtraLines, _pieChart.ExtraLineAddEnds, _pieChart.GridLine1(0), _pieChart.GridLine2(0), _pieChart.GridLine1(1), _pieChart.GridLine2(1)) : RebuildLegendGroups()
                Case ComboBoxFifth.Name : _pieChart.GridLine2(1).Txt = ComboBoxFifth.Text : PlotFormFactory.BuildExtraLines(_pieChart.NumExtraLines, _pieChart.ExtraLines, _pieChart.ExtraLineAddEnds, _pieChart.GridLine1(0), _pieChart.GridLine2(0), _pieChart.GridLine1(1), _pieChart.GridLine2(1)) : RebuildLegendGroups()
            End Select
            ' Runs for every text change once the form is loaded, even when no Case matched.
            StartBackgroundRender()
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the item's check state changes, so each branch reads e.NewValue
    ''' rather than the list's current state. Each branch also adds 1 to e.Index because the arrays
    ''' are used from slot 1.
    ''' </summary>
    Private Sub OnLegendItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        Dim Column As Integer, What As Enums._CustomLabelType
        Select Case CType(sender, CheckedListBox).Name
            Case GetCheckedListBox12().Name
                ' The row goes through GroupOrder: row 0 gives I = 1, so the group changed is
                ' GroupLabels(GroupOrder(1)), and list order may differ from storage order.
                Dim Good As LegendStructures.LegendGroupType() = _pieChart.Legend.GroupLabels, Ord As Integer() = _pieChart.Legend.GroupOrder, I As Integer = e.Index + 1
                ' Unchecked sets Show to 0 and disables Panel3; any other new state sets 1 and
                ' enables it. Each branch of the single-line If/Else runs both of its colon-joined
                ' statements.
                If e.NewValue = CheckState.Unchecked Then Good(Ord(I)).Show = 0 : Panel3.Enabled = False Else Good(Ord(I)).Show = 1 : Panel3.Enabled = True
                StartBackgroundRender()
            Case GetCheckedList18().Name
                ' ResolveLegendLabel fills What and Column by reference; Column then indexes the
                ' GLab array of whichever kind What names.
                ResolveLegendLabel(e.Index + 1, What, Column)
                Select Case What
                    Case Enums._CustomLabelType.Label
                        Dim Good As LegendStructures.LegendPieLabelGroupType() = _pieChart.LegendLabelsOut.GLab
                        If e.NewValue = CheckState.Unchecked Then Good(Column).Show = 0 : PanelSlot55.Enabled = False Else Good(Column).Show = 1 : PanelSlot55.Enabled = True
                    Case Enums._CustomLabelType.Value
                        Dim Good As LegendStructures.LegendPieLabelGroupType() = _pieChart.LegendLabelsValues.GLab
                        If e.NewValue = CheckState.Unchecked Then Good(Column).Show = 0 : PanelSlot55.Enabled = False Else Good(Column).Show = 1 : PanelSlot55.Enabled = True
                    Case Enums._CustomLabelType.Percent
                        Dim Good As LegendStructures.LegendPieLabelGroupType() = _pieChart.LegendLabelsPercents.GLab
                        If e.NewValue = CheckState.Unchecked Then Good(Column).Show = 0 : PanelSlot55.Enabled = False Else Good(Column).Show = 1 : PanelSlot55.Enabled = True
                End Select
                StartBackgroundRender()
            Case GetCheckedList96().Name
                Dim Good As LegendStructures.ConnectingLineGroupType() = _pieChart.ConnectingLines.GLine, I As Integer = e.Index + 1
                If e.NewValue = CheckState.Unchecked Then Good(I).Show = 0 : Panel78.Enabled = False Else Good(I).Show = 1 : Panel78.Enabled = True
                StartBackgroundRender()
            Case GetCheckedListBox16().Name
                ' Lines, extra symbols and comments use an Active flag instead of Show, but they
                ' follow the same 0/1 rule with their own panel.
                Dim Good As LegendStructures.ActiveLineStructure() = _pieChart.Line, I As Integer = e.Index + 1
                If e.NewValue = CheckState.Unchecked Then Good(I).Active = 0 : PanelEighth.Enabled = False Else Good(I).Active = 1 : PanelEighth.Enabled = True
                StartBackgroundRender()
            Case GetCheckedListBox18().Name
                Dim Good As LegendStructures.SymbolRefStructure() = _pieChart.ExtraSymbols.Ref, I As Integer = e.Index + 1
                If e.NewValue = CheckState.Unchecked Then Good(I).Active = 0 : PanelThree.Enabled = False Else Good(I).Active = 1 : PanelThree.Enabled = True
                StartBackgroundRender()
            Case GetCheckedListBox20().Name
                Dim Good As LegendStructures.TextLineStructure() = _pieChart.Labs.Comments, I As Integer = e.Index + 1
                If e.NewValue = CheckState.Unchecked Then Good(I).Active = 0 : PanelTwo.Enabled = False Else Good(I).Active = 1 : PanelTwo.Enabled = True
                StartBackgroundRender()
        End Select

    End Sub

    ''' <summary>
    ''' Maps a one-based row X of the pie-label list to a label kind and a column by rebuilding the
    ''' row layout in the same order each time it is called.
    ''' </summary>
    Private Sub ResolveLegendLabel(ByVal X As Integer, ByRef What As Enums._CustomLabelType, ByRef Column As Integer)

        ' Sum only sizes the arrays; in the loop, each kind's ShowGroups is tested as a truth
        ' value.
        Dim Sum As Integer = _pieChart.LegendLabelsOut.ShowGroups + _pieChart.LegendLabelsValues.ShowGroups + _pieChart.LegendLabelsPercents.ShowGroups
        ' Z is incremented before each store, so slot 0 stays unused and rows start at 1, matching
        ' the e.Index + 1 the caller passes.
        Dim Tot(Sum * 100) As Enums._CustomLabelType, Order(Sum * 100) As Integer, Z As Integer = 0
        ' For each column from 1 to 100, one row is added for every shown kind in the fixed order
        ' Label, Value, Percent, so rows interleave by column. For example, with labels and
        ' percents shown and values hidden, rows 1 and 2 are column 1 Label and Percent, and X = 3
        ' yields What = Label, Column = 2.
        For I As Integer = 1 To 100
            If _pieChart.LegendLabelsOut.ShowGroups Then Z += 1 : Order(Z) = I : Tot(Z) = Enums._CustomLabelType.Label
            If _pieChart.LegendLabelsValues.ShowGroups Then Z += 1 : Order(Z) = I : Tot(Z) = Enums._CustomLabelType.Value
            If _pieChart.LegendLabelsPercents.ShowGroups Then Z += 1 : Order(Z) = I : Tot(Z) = Enums._CustomLabelType.Percent
        Next
        ' An X beyond the last filled slot but inside the array returns the enum's zero value and
        ' column 0.
        What = Tot(X) : Column = Order(X)
    End Sub
End Class
End Namespace
