' Routes each chart-option check box on the bar chart form to the chart setting it governs. The
' single handler identifies the box by its Name. It then passes the box, usually a companion
' control such as a panel, button or spin box, and the matching Chart flag to a PlotRenderer3
' helper. Some cases do follow-up work: reference, tick and grid boxes call UpdateAxisControls,
' and the four grid-line boxes rebuild the extra lines through PlotFormFactory.BuildExtraLines.
' Legend label boxes first map the selected row of a checked list to an index into the legend's
' label arrays, and every call past the load guard ends with StartRedraw.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits System.Windows.Forms.Form

#Region " Procedures That Handle Events "


    ' This handles all of the check boxes.
    Private Sub OnChartOptionCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Until _isLoaded is set, check-box events are ignored, so setting the initial check
        ' states while the form fills does not write back into Chart or start a redraw.
        If Not _isLoaded Then Exit Sub

        Dim S As String
        ' LP, TitlePos, GrpPos, SubPos, xPos, yPos and Button all hold the same kind of value, a
        ' legend label index looked up from the selected list row; Button is an Integer here, not
        ' a control.
        Dim LP, TitlePos, GrpPos, SubPos, xPos, yPos, Button As Integer
        ' CType throws InvalidCastException if this handler is wired to anything other than a
        ' CheckBox. Matching on Name rather than on the sender object means every box routed here
        ' needs a distinct Name, because with duplicates only the first matching Case runs.
        S = CType(sender, CheckBox).Name

        ' When to shut the panels off or turn them on in characteristics.

        Select Case S
            ' Most cases follow one pattern: the check box, the control that edits the related
            ' setting and the Chart flag it governs are handed together to ToggleControlAndFlag. A
            ' new option therefore needs its own Case with the correct control and flag paired to
            ' its box.
            Case CheckBoxNC2.Name : PlotRenderer3.ToggleControlAndFlag(CheckBoxNC2, PanelNC4, Chart.DataLabel.Active)
            Case SecondCheckBox.Name : PlotRenderer3.ToggleControlAndFlag(SecondCheckBox, FourthButton, Chart.BarS.ShowSymbol)
            Case ThirdCheckBox.Name : PlotRenderer3.ToggleControlAndFlag(ThirdCheckBox, SecondButton, Chart.BarS.ShowFill)
            Case FourthCheckBox.Name : PlotRenderer3.ToggleControlAndFlag(FourthCheckBox, ThirdButton, Chart.BarS.ShowBorder)
            Case FirstCheckBox.Name : PlotRenderer3.ToggleControlAndFlag(FirstCheckBox, FirstButton, Chart.BarS.ShowLine)

            ' SetFlagFromCheckBox takes only the box and the flag, with no companion control, and
            ' is used here for the group-axis and subgroup ordering options.
            Case SortCheckBox.Name : PlotRenderer3.SetFlagFromCheckBox(SortCheckBox, Chart.ReverseGroupAxisOrder)
            Case OutlineCheckBox.Name : PlotRenderer3.SetFlagFromCheckBox(OutlineCheckBox, Chart.ReverseSubGroupOrder)

            Case CheckBox070.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox070, SplitButton058, Chart.PlotData.ShowBackgroundFrame)
            Case CheckBox068.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox068, Panel060, Chart.PlotData.ShowBackgroundFill)

            Case ShowGridCheckBox.Name : PlotRenderer3.ToggleControlAndFlag(ShowGridCheckBox, ChartPanel, Chart.PlotData.ShowInteriorFill)
            ' Chart.Axis is indexed 0 to 3 in this handler, and the label and line boxes cover all
            ' four indexes.
            Case CheckBox6.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox6, Panel16, Chart.Axis(0).Label.Active)
            Case CheckBox5.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox5, Panel64, Chart.Axis(1).Label.Active)
            Case CheckBox11.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox11, Panel3, Chart.Axis(2).Label.Active)
            Case CheckBox4.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox4, Panel54, Chart.Axis(3).Label.Active)


            Case CheckBox8.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox8, Panel2, Chart.Axis(0).Line.Active)
            Case CheckBox7.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox7, Panel7, Chart.Axis(1).Line.Active)
            Case CheckBox10.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox10, PanelSlot11, Chart.Axis(2).Line.Active)
            Case CheckBox9.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox9, PanelSlot10, Chart.Axis(3).Line.Active)

            ' The reference label's Active is copied from the reference flag after
            ' ToggleControlAndFlag, so it must come second to read the new value; the label then
            ' shows or hides together with the reference line. UpdateAxisControls is called
            ' afterwards, as for the tick and grid boxes below.
            Case CheckBoxControl64.Name : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl64, PanelControl54, Chart.Axis(0).Ref.Active) : Chart.Axis(0).Ref.Label.Active = Chart.Axis(0).Ref.Active : UpdateAxisControls()
            Case CheckBoxControl78.Name : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl78, PanelControl66, Chart.Axis(1).Ref.Active) : Chart.Axis(1).Ref.Label.Active = Chart.Axis(1).Ref.Active : UpdateAxisControls()
            Case CheckBoxControl106.Name : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl106, PanelControl92, Chart.Axis(2).Ref.Active) : Chart.Axis(2).Ref.Label.Active = Chart.Axis(2).Ref.Active : UpdateAxisControls()
            Case CheckBoxControl88.Name : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl88, PanelControl100, Chart.Axis(3).Ref.Active) : Chart.Axis(3).Ref.Label.Active = Chart.Axis(3).Ref.Active : UpdateAxisControls()

            ' Tick boxes change only the TickMajor or TickMinor flag of one axis and then call
            ' UpdateAxisControls.
            Case CheckBoxControl76.Name : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl76, ButtonControl48, Chart.Axis(0).TickMajor.Active) : UpdateAxisControls()
            Case CheckBoxControl62.Name : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl62, ButtonControl50, Chart.Axis(1).TickMajor.Active) : UpdateAxisControls()
            Case CheckBoxControl90.Name : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl90, ButtonControl84, Chart.Axis(2).TickMajor.Active) : UpdateAxisControls()
            Case CheckBoxControl98.Name : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl98, ButtonControl82, Chart.Axis(3).TickMajor.Active) : UpdateAxisControls()

            Case CheckBoxControl44.Name : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl44, ButtonControl34, Chart.Axis(0).TickMinor.Active) : UpdateAxisControls()
            Case CheckBoxControl42.Name : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl42, ButtonControl36, Chart.Axis(1).TickMinor.Active) : UpdateAxisControls()

            ' Grid boxes for axis 3 and axis 0 toggle the GridMajor or GridMinor flag and likewise
            ' call UpdateAxisControls afterwards.
            Case CheckBox024.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox024, SplitButton004, Chart.Axis(3).GridMajor.Active) : UpdateAxisControls()
            Case CheckBox006.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox006, SplitButton002, Chart.Axis(3).GridMinor.Active) : UpdateAxisControls()


            Case CheckBox050.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox050, SplitButton032, Chart.Axis(0).GridMajor.Active) : UpdateAxisControls()
            Case CheckBox042.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox042, SplitButton030, Chart.Axis(0).GridMinor.Active) : UpdateAxisControls()

            ' Any of the four grid-line boxes rebuilds the extra lines. BuildExtraLines receives
            ' the count, the line array, the end flags and all four GridLine entries, so the
            ' rebuild always sees the current state of every line, not just the one that changed.
            Case CheckBox052.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox052, Panel044, Chart.GridLine1(1).Active) : PlotFormFactory.BuildExtraLines(Chart.NumExtraLines, Chart.ExtraLines, Chart.ExtraLineAddEnds, Chart.GridLine1(0), Chart.GridLine2(0), Chart.GridLine1(1), Chart.GridLine2(1))
            Case CheckBox054.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox054, Panel034, Chart.GridLine2(1).Active) : PlotFormFactory.BuildExtraLines(Chart.NumExtraLines, Chart.ExtraLines, Chart.ExtraLineAddEnds, Chart.GridLine1(0), Chart.GridLine2(0), Chart.GridLine1(1), Chart.GridLine2(1))
            Case CheckBox022.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox022, Panel016, Chart.GridLine1(0).Active) : PlotFormFactory.BuildExtraLines(Chart.NumExtraLines, Chart.ExtraLines, Chart.ExtraLineAddEnds, Chart.GridLine1(0), Chart.GridLine2(0), Chart.GridLine1(1), Chart.GridLine2(1))
            Case CheckBox026.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox026, Panel010, Chart.GridLine2(0).Active) : PlotFormFactory.BuildExtraLines(Chart.NumExtraLines, Chart.ExtraLines, Chart.ExtraLineAddEnds, Chart.GridLine1(0), Chart.GridLine2(0), Chart.GridLine1(1), Chart.GridLine2(1))


            ' The legend's own Active flag is set from its box with no companion control.
            Case HorizontalCheck.Name : PlotRenderer3.SetFlagFromCheckBox(HorizontalCheck, Chart.Legend.Active)
            Case CheckBox082.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox082, Panel070, Chart.Legend.Label.Active)
            Case CheckBox072.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox072, Panel074, Chart.Legend.Label2.Active)

            Case CheckBox12.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox12, SplitButton13, Chart.Legend.ShowFrame)
            Case CheckBox22.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox22, Panel63, Chart.Legend.ShowFill)

            ' The legend row boxes act on the row selected in a checked list. SelectedIndex is
            ' zero-based and the maps are read at SelectedIndex + 1; with the third group row
            ' selected, SelectedIndex is 2 and the group index comes from
            ' Chart.Legend.GroupOrder(3). With no selection SelectedIndex is -1 and element 0 is
            ' read.
            Case CheckBox066.Name : LP = Chart.Legend.GroupOrder(CheckedListBox094.SelectedIndex + 1) : PlotRenderer3.SetFlagFromCheckBox(CheckBox066, Chart.Legend.GroupLabels(LP).NewColumn)
            ' Value labels map through _vLabIndexes and symbol labels through _indexMapC in the
            ' same way, so a list's display order can differ from the order in ValueLabels2 and
            ' SymbolLabels.
            Case CheckBoxNC5.Name : LP = _vLabIndexes(CheckedListBox092.SelectedIndex + 1) : PlotRenderer3.SetFlagFromCheckBox(CheckBoxNC5, Chart.Legend.ValueLabels2(LP).NewColumn)
            Case CheckBoxControl10.Name : LP = _indexMapC(CheckedListControl28.SelectedIndex + 1) : PlotRenderer3.SetFlagFromCheckBox(CheckBoxControl10, Chart.Legend.SymbolLabels(LP).NewColumn)

            ' ShowVertSpace boxes pair each label type with its own spin box, using the same
            ' row-to-index lookups.
            Case CheckBox086.Name : GrpPos = Chart.Legend.GroupOrder(CheckedListBox094.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBox086, SpinBox084, Chart.Legend.GroupLabels(GrpPos).ShowVertSpace)
            Case CheckBoxNC4.Name : SubPos = _vLabIndexes(CheckedListBox092.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBoxNC4, SpinBoxNC1, Chart.Legend.ValueLabels2(SubPos).ShowVertSpace)
            Case CheckBoxControl8.Name : LP = _indexMapC(CheckedListControl28.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl8, SpinBoxNC4, Chart.Legend.SymbolLabels(LP).ShowVertSpace)


            ' CustomTitle boxes pair each label type with its own title panel.
            Case GroupTitleCheckBox.Name : TitlePos = Chart.Legend.GroupOrder(CheckedListBox094.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(GroupTitleCheckBox, Panel106, Chart.Legend.GroupLabels(TitlePos).CustomTitle)
            Case CheckBoxNC3.Name : xPos = _vLabIndexes(CheckedListBox092.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBoxNC3, PanelNC8, Chart.Legend.ValueLabels2(xPos).CustomTitle)
            Case CheckBoxControl6.Name : yPos = _indexMapC(CheckedListControl28.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl6, PanelNC11, Chart.Legend.SymbolLabels(yPos).CustomTitle)

            ' The show-groups option governs two panels at once through SetDualControlsEnabled
            ' instead of a single companion control.
            Case CheckBox036.Name : PlotRenderer3.SetDualControlsEnabled(CheckBox036, Panel038, Panel104, Chart.Legend.ShowGroups)

            ' Each group label option looks up the index through GroupOrder at the selected row
            ' first, so all of them act on the same label whichever local variable carries the
            ' index.
            Case CheckBox23.Name : Button = Chart.Legend.GroupOrder(CheckedListBox094.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBox23, Button15, Chart.Legend.GroupLabels(Button).CustomFont)
            Case CheckBox1.Name : LP = Chart.Legend.GroupOrder(CheckedListBox094.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBox1, TextBox10, Chart.Legend.GroupLabels(LP).CustomLabel)
            Case CheckBox32.Name : LP = Chart.Legend.GroupOrder(CheckedListBox094.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBox32, Button6, Chart.Legend.GroupLabels(LP).CustomLayout)
            Case CheckBox032.Name : LP = Chart.Legend.GroupOrder(CheckedListBox094.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBox032, Panel0342, Chart.Legend.GroupLabels(LP).CustomSize)


            ' Value label options for font, layout, width and length each pair a box with its
            ' button or spin box for the label at the selected row.
            Case CheckBoxNC9.Name : LP = _vLabIndexes(CheckedListBox092.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBoxNC9, ButtonNC11, Chart.Legend.ValueLabels2(LP).CustomFont)
            Case CheckBoxNC8.Name : LP = _vLabIndexes(CheckedListBox092.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBoxNC8, ButtonNC10, Chart.Legend.ValueLabels2(LP).CustomLayout)
            Case CheckBoxNC7.Name : LP = _vLabIndexes(CheckedListBox092.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBoxNC7, SpinBoxNC3, Chart.Legend.ValueLabels2(LP).CustomWidth)
            Case CheckBoxNC6.Name : LP = _vLabIndexes(CheckedListBox092.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBoxNC6, SpinBoxNC2, Chart.Legend.ValueLabels2(LP).CustomLength)

            ' Symbol label options for font, layout and size work the same way through _indexMapC.
            Case CheckBoxControl26.Name : LP = _indexMapC(CheckedListControl28.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl26, ButtonNC15, Chart.Legend.SymbolLabels(LP).CustomFont)
            Case CheckBoxControl24.Name : LP = _indexMapC(CheckedListControl28.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl24, ButtonNC14, Chart.Legend.SymbolLabels(LP).CustomLayout)
            Case CheckBoxControl18.Name : LP = _indexMapC(CheckedListControl28.SelectedIndex + 1) : PlotRenderer3.ToggleControlAndFlag(CheckBoxControl18, PanelControl12, Chart.Legend.SymbolLabels(LP).CustomSize)

            ' Chart.Labs holds two title lines per position, Title1 and Title2, indexed 0 to 3,
            ' and each one has its own box and panel.
            Case LegendCheck.Name : PlotRenderer3.ToggleControlAndFlag(LegendCheck, PanelSlot7, Chart.Labs.Title1(2).Active)
            Case CheckBox13.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox13, PanelSlot6, Chart.Labs.Title2(2).Active)
            Case CheckBox3.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox3, PanelSlot5, Chart.Labs.Title1(3).Active)
            Case CheckBox2.Name : PlotRenderer3.ToggleControlAndFlag(CheckBox2, PanelSlot4, Chart.Labs.Title2(3).Active)
            Case CheckSlot3.Name : PlotRenderer3.ToggleControlAndFlag(CheckSlot3, PanelSlot3, Chart.Labs.Title1(0).Active)
            Case CheckSlot4.Name : PlotRenderer3.ToggleControlAndFlag(CheckSlot4, PanelSlot2, Chart.Labs.Title2(0).Active)
            Case CheckSlot1.Name : PlotRenderer3.ToggleControlAndFlag(CheckSlot1, PanelSlot9, Chart.Labs.Title1(1).Active)
            Case CheckSlot2.Name : PlotRenderer3.ToggleControlAndFlag(CheckSlot2, PanelSlot8, Chart.Labs.Title2(1).Active)

            ' These bar series options cover the connect lines between and within means and the
            ' extended bar line, each with its own editor control.
            Case CheckBoxNC1.Name : PlotRenderer3.ToggleControlAndFlag(CheckBoxNC1, PanelNC1, Chart.BarS.ShowConnectBetweenMeans)
            Case FifthCheckBox.Name : PlotRenderer3.ToggleControlAndFlag(FifthCheckBox, FifthButton, Chart.BarS.ShowConnectWithinMeans)
            Case LegendCheckBox.Name : PlotRenderer3.ToggleControlAndFlag(LegendCheckBox, SplitButton24, Chart.BarExtendLine.Active)
        End Select

        ' StartRedraw runs after the Select Case whatever branch was taken, even when the sender
        ' matched no Case, so every change received while loaded requests a redraw.
        StartRedraw()

    End Sub
#End Region

End Class
End Namespace
