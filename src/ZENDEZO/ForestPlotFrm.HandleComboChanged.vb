' Copies an edited combo box's text into the matching field of the shared PlotStructure model and
' then asks the form to redraw. The handler finds the edited control by comparing the sender's
' Name with each candidate combo box in turn, and only the first matching Case runs. Some edits
' also set _exGroupsChanged to 1 or rebuild the derived extra lines and vertical labels before the
' common redraw at the end.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits Form

#Region " Combo Box Functions "
    Private Sub HandleComboChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' While _isInitialized2 is false the handler returns at once, so changes made while the
        ' form is still being set up neither write to PlotStructure nor start a redraw.
        If Not _isInitialized2 Then Exit Sub
        ' The cast throws if the handler is wired to a control that is not a ComboBox.
        Dim ComboBoxName As String = CType(sender, ComboBox).Name 'Name of Combobox that changed
        Select Case ComboBoxName
            Case GetTrendLineLabelCombo().Name
                ' The legend entry is found by adding 1 to the selected index of the checked list
                ' box and looking that up in _legendIndexMap; for example, selected index 2 reads
                ' key 3 in the map.
                PlotStructure.Legend.TextLabels(_legendIndexMap(GetCheckedListBox1().SelectedIndex + 1)).TxT.Text = GetTrendLineLabelCombo().Text
            Case ComboBox8.Name
                ' Axis labels are held per axis at indices 0 to 3, and each of these combo boxes
                ' writes one of them.
                PlotStructure.Axis(0).Label.Text = ComboBox8.Text
            Case ComboBoxControl02.Name
                PlotStructure.Axis(1).Label.Text = ComboBoxControl02.Text
            Case ComboBox9.Name
                PlotStructure.Axis(2).Label.Text = ComboBox9.Text
            Case ComboBoxControl01.Name
                PlotStructure.Axis(3).Label.Text = ComboBoxControl01.Text
            Case ComboBox7.Name
                ' Title1 and Title2 hold paired titles, and one index of either array is written
                ' per combo box.
                PlotStructure.Labs.Title1(2).Text = ComboBox7.Text
            Case ComboBox62.Name
                PlotStructure.Labs.Title2(2).Text = ComboBox62.Text
            Case ComboBox5.Name
                PlotStructure.Labs.Title1(3).Text = ComboBox5.Text
            Case ComboBox42.Name
                PlotStructure.Labs.Title2(3).Text = ComboBox42.Text
            Case ComboBox04.Name
                PlotStructure.Labs.Title1(0).Text = ComboBox04.Text
            Case ComboBox03.Name
                PlotStructure.Labs.Title2(0).Text = ComboBox03.Text
            Case ComboBox02.Name
                PlotStructure.Labs.Title1(1).Text = ComboBox02.Text
            Case ComboBox013.Name
                PlotStructure.Labs.Title2(1).Text = ComboBox013.Text
            Case ComboBox3.Name
                PlotStructure.Legend.Label.Text = ComboBox3.Text
            Case ComboBox25.Name
                PlotStructure.Legend.Label2.Text = ComboBox25.Text
            Case ComboBoxSlot4.Name
                ' Hold limits are shared in pairs: axis 1 copies axis 0's value, and axis 2 copies
                ' axis 3's value. Only the axis 0 and 1 holds set _exGroupsChanged.
                PlotStructure.Axis(0).Ref.MaxHold = ComboBoxSlot4.Text
                PlotStructure.Axis(1).Ref.MaxHold = PlotStructure.Axis(0).Ref.MaxHold
                _exGroupsChanged = 1
            Case ComboBoxSlot5.Name
                PlotStructure.Axis(0).Ref.MinHold = ComboBoxSlot5.Text
                PlotStructure.Axis(1).Ref.MinHold = PlotStructure.Axis(0).Ref.MinHold
                _exGroupsChanged = 1
            Case ComboBox4.Name
                PlotStructure.Axis(3).Ref.MaxHold = ComboBox4.Text
                PlotStructure.Axis(2).Ref.MaxHold = PlotStructure.Axis(3).Ref.MaxHold
            Case ComboBox52.Name
                PlotStructure.Axis(3).Ref.MinHold = ComboBox52.Text
                PlotStructure.Axis(2).Ref.MinHold = PlotStructure.Axis(3).Ref.MinHold
            Case ComboBoxSlot8.Name
                PlotStructure.Axis(0).Ref.MaxLineStr = ComboBoxSlot8.Text
                PlotStructure.Axis(1).Ref.MaxLineStr = PlotStructure.Axis(0).Ref.MaxLineStr
            Case ComboBox01().Name
                PlotStructure.Axis(0).Ref.MinLineStr = ComboBox01().Text
                PlotStructure.Axis(1).Ref.MinLineStr = PlotStructure.Axis(0).Ref.MinLineStr
            Case ComboBoxSlot6.Name
                PlotStructure.Axis(3).Ref.MaxLineStr = ComboBoxSlot6.Text
                PlotStructure.Axis(2).Ref.MaxLineStr = PlotStructure.Axis(3).Ref.MaxLineStr
            Case ComboBoxSlot7.Name
                PlotStructure.Axis(3).Ref.MinLineStr = ComboBoxSlot7.Text
                PlotStructure.Axis(2).Ref.MinLineStr = PlotStructure.Axis(3).Ref.MinLineStr
            Case ComboBox05().Name
                ' The raw text is stored as the crossing setting, with no parsing here.
                PlotStructure.Axis(3).CrossesAxis = ComboBox05().Text
            Case ComboBox04().Name
                PlotStructure.Axis(2).CrossesAxis = ComboBox04().Text
            Case ComboBox02().Name
                PlotStructure.Axis(0).CrossesAxis = ComboBox02().Text
            Case ComboBox03().Name
                PlotStructure.Axis(1).CrossesAxis = ComboBox03().Text
            Case OrderComboBox.Name
                _exGroupsChanged = 1
                NumberParser.ParseNumberOrZero(OrderComboBox.Text, PlotStructure.DataLimits.XMin)
                ' X limits are forced to be positive and non-zero: text "-2.5" is stored as 2.5,
                ' and text that yields 0 is stored as 1.0.
                PlotStructure.DataLimits.XMin = Math.Abs(PlotStructure.DataLimits.XMin)
                If PlotStructure.DataLimits.XMin = 0 Then PlotStructure.DataLimits.XMin = 1.0
            Case ScaleComboBox.Name
                _exGroupsChanged = 1
                NumberParser.ParseNumberOrZero(ScaleComboBox.Text, PlotStructure.DataLimits.XMax)
                PlotStructure.DataLimits.XMax = Math.Abs(PlotStructure.DataLimits.XMax)
                If PlotStructure.DataLimits.XMax = 0 Then PlotStructure.DataLimits.XMax = 1.0
            Case ColorComboBox.Name
                _exGroupsChanged = 1
                ' The helper is given bounds of 1 and 100000000, and a zero result is still
                ' replaced by 1.0 on the next line.
                PlotStructure.DataLimits.Y2Min = ListSamples.ClampAbsInteger(ColorComboBox.Text, 1, 100000000)
                If PlotStructure.DataLimits.Y2Min = 0 Then PlotStructure.DataLimits.Y2Min = 1.0
            Case FontComboBox.Name
                _exGroupsChanged = 1
                PlotStructure.DataLimits.Y2Max = ListSamples.ClampAbsInteger(FontComboBox.Text, 1, 100000000)
                If PlotStructure.DataLimits.Y2Max = 0 Then PlotStructure.DataLimits.Y2Max = 1.0
            Case ComboBox12().Name
                _exGroupsChanged = 1
                ' Unlike the X limits, the Y1 limits keep their sign and may be zero, because no
                ' Abs or zero replacement follows.
                NumberParser.ParseNumberOrZero(ComboBox12().Text, PlotStructure.DataLimits.Y1Min)
            Case ComboBox11().Name
                _exGroupsChanged = 1
                NumberParser.ParseNumberOrZero(ComboBox11().Text, PlotStructure.DataLimits.Y1Max)
            Case ComboBox09().Name
                PlotStructure.GridLine1(0).Txt = ComboBox09().Text
                ' Every grid-line text edit rebuilds the extra lines from all four grid lines.
                ' RebuildVerticalLabels runs afterwards, so the labels are built from the lines
                ' that were just rebuilt.
                PlotFormFactory.BuildExtraLines(PlotStructure.NumExtraLines, PlotStructure.ExtraLines, PlotStructure.ExtraLineAddEnds, PlotStructure.GridLine1(0), PlotStructure.GridLine2(0), PlotStructure.GridLine1(1), PlotStructure.GridLine2(1))
                RebuildVerticalLabels()
            Case ComboBox06().Name
                PlotStructure.GridLine2(0).Txt = ComboBox06().Text
                PlotFormFactory.BuildExtraLines(PlotStructure.NumExtraLines, PlotStructure.ExtraLines, PlotStructure.ExtraLineAddEnds, PlotStructure.GridLine1(0), PlotStructure.GridLine2(0), PlotStructure.GridLine1(1), PlotStructure.GridLine2(1))
                RebuildVerticalLabels()
            Case ComboBox08().Name
                PlotStructure.GridLine1(1).Txt = ComboBox08().Text
                PlotFormFactory.BuildExtraLines(PlotStructure.NumExtraLines, PlotStructure.ExtraLines, PlotStructure.ExtraLineAddEnds, PlotStructure.GridLine1(0), PlotStructure.GridLine2(0), PlotStructure.GridLine1(1), PlotStructure.GridLine2(1))
                RebuildVerticalLabels()
            Case ComboBox07().Name
                PlotStructure.GridLine2(1).Txt = ComboBox07().Text
                PlotFormFactory.BuildExtraLines(PlotStructure.NumExtraLines, PlotStructure.ExtraLines, PlotStructure.ExtraLineAddEnds, PlotStructure.GridLine1(0), PlotStructure.GridLine2(0), PlotStructure.GridLine1(1), PlotStructure.GridLine2(1))
                RebuildVerticalLabels()
            Case SortComboBox.Name
                ' Only the text of the bar extension line changes, so nothing is rebuilt before
                ' the redraw.
                PlotStructure.BarExtendLine.Txt = SortComboBox.Text
            Case ComboBox12.Name
                NumberParser.ParseNumberOrZero(ComboBox12.Text, PlotStructure.SizePercentMin)
                PlotStructure.SizePercentMin = Math.Abs(PlotStructure.SizePercentMin)
                ' An empty or zero minimum size falls back to 10 percent, and the minimum has no
                ' upper cap.
                If PlotStructure.SizePercentMin = 0 Then PlotStructure.SizePercentMin = 10.0
            Case ComboBox2.Name
                NumberParser.ParseNumberOrZero(ComboBox2.Text, PlotStructure.SizePercentMax)
                PlotStructure.SizePercentMax = Math.Abs(PlotStructure.SizePercentMax)
                ' The maximum size falls back to 100 percent and is capped at 5000: text "-6000"
                ' becomes 6000 and is then cut to 5000.
                If PlotStructure.SizePercentMax = 0 Then PlotStructure.SizePercentMax = 100.0
                If PlotStructure.SizePercentMax > 5000.0 Then PlotStructure.SizePercentMax = 5000.0
            Case ComboBox32.Name
                PlotStructure.AverageLabel = ComboBox32.Text
        End Select
        ' The redraw runs after any change once the form is initialized, even when the sender
        ' matched none of the Cases.
        StartRedraw()
    End Sub
#End Region

End Class
End Namespace
