' Copies a spin box's new value into the matching field of PlotStructure and then starts a redraw.
' The handler is shared by many spin boxes and identifies the sender by comparing its Name with
' each known control in turn. Boxes that edit one selected item (a comment, symbol, group, text or
' value label) find that item through the current list selection, converted by an order or index
' map where one exists. Nothing is written or redrawn until _isInitialized2 is True.
Namespace ZENDEZO
  Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub SpinBoxValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
      ' While _isInitialized2 is False the whole handler does nothing, so neither PlotStructure
      ' nor the drawing changes.
      If _isInitialized2 Then
        Dim lay As Integer, i As Integer, j As Integer
        ' The sender must be a RenlevoControls.SpinBoxNC or CType throws. Dispatch is by Name, so
        ' if two boxes share a name only the first matching branch runs.
        Dim ctlName As String = CType(sender, RenlevoControls.SpinBoxNC).Name
        If ctlName = GetSpinBox01().Name Then
          ' List positions start at 0 but Comments is indexed from 1, hence the +1; selecting the
          ' third entry gives SelectedIndex 2 and Comments(3). With no selection, SelectedIndex is
          ' -1 and Comments(0) is used. LayType picks which slot of Rotation, ShiftV and ShiftH
          ' receives the value, so each comment keeps separate values per layout type.
          lay = PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).LayType
          ' CInt rounds a fractional value to the nearest integer with ties to even, so 2.5
          ' becomes 2 and 3.5 becomes 4.
          PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).Rotation(lay) = CInt(GetSpinBox01().Value)
        ElseIf ctlName = GetSpinBox022().Name Then
          lay = PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).LayType
          PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).ShiftV(lay) = CInt(GetSpinBox022().Value)
        ElseIf ctlName = GetSpinBox03().Name Then
          lay = PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).LayType
          PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).ShiftH(lay) = CInt(GetSpinBox03().Value)
        ElseIf ctlName = SpinBoxD.Name Then
          PlotStructure.PlotData.DataWidth = CInt(SpinBoxD.Value)
        ElseIf ctlName = SpinBoxE.Name Then
          PlotStructure.PlotData.DataHeight = CInt(SpinBoxE.Value)
        ElseIf ctlName = SpinBox19.Name Then
          ' Each of the four MarginInside slots, 0 to 3, has its own spin box, and the same holds
          ' for Legend.Margin below.
          PlotStructure.Legend.MarginInside(0) = CInt(SpinBox19.Value)
        ElseIf ctlName = SpinBox18.Name Then
          PlotStructure.Legend.MarginInside(1) = CInt(SpinBox18.Value)
        ElseIf ctlName = SpinBox17.Name Then
          PlotStructure.Legend.MarginInside(2) = CInt(SpinBox17.Value)
        ElseIf ctlName = SpinBox16.Name Then
          PlotStructure.Legend.MarginInside(3) = CInt(SpinBox16.Value)
        ElseIf ctlName = SpinBox15.Name Then
          PlotStructure.Legend.MarginInsideBetweenColumns = CInt(SpinBox15.Value)
        ElseIf ctlName = SpinBox14.Name Then
          PlotStructure.Legend.MarginBetweenRowSections = CInt(SpinBox14.Value)
        ElseIf ctlName = SpinBox44.Name Then
          PlotStructure.Legend.MarginInsideBetweenSymText = CInt(SpinBox44.Value)
        ElseIf ctlName = SpinBoxF.Name Then
          PlotStructure.Legend.Margin(0) = CInt(SpinBoxF.Value)
        ElseIf ctlName = SpinBox7.Name Then
          PlotStructure.Legend.Margin(1) = CInt(SpinBox7.Value)
        ElseIf ctlName = SpinBox10.Name Then
          PlotStructure.Legend.Margin(2) = CInt(SpinBox10.Value)
        ElseIf ctlName = SpinBox13.Name Then
          PlotStructure.Legend.Margin(3) = CInt(SpinBox13.Value)
        ElseIf ctlName = SpinBox05.Name Then
          PlotStructure.Legend.SpacingAfter = CInt(SpinBox05.Value)
        ElseIf ctlName = SpinBox06.Name Then
          PlotStructure.Legend.SpacingBefore = CInt(SpinBox06.Value)
        ElseIf ctlName = SpinBoxC.Name Then
          PlotStructure.Legend.ShiftV = CInt(SpinBoxC.Value)
        ElseIf ctlName = SpinBoxB.Name Then
          PlotStructure.Legend.ShiftH = CInt(SpinBoxB.Value)
        ElseIf ctlName = SpinBox42.Name Then
          ' Index 0 of SymbolLabels, GroupLabels, TextLabels and ValueLabels2 is edited by its own
          ' fixed spin box. The other entries are reached only through a list selection.
          With PlotStructure.Legend.SymbolLabels(0)
            .SymbolSize = CInt(SpinBox42.Value)
          End With
        ElseIf ctlName = GetSpinBox33().Name Then
          ' _sLabOrder maps the 1-based list position to a SymbolLabels index. Selecting the
          ' second entry reads _sLabOrder(2), and that value picks the label.
          With PlotStructure.Legend.SymbolLabels(_sLabOrder(GetCheckedListBox16().SelectedIndex + 1))
            .SymbolSize = CInt(GetSpinBox33().Value)
          End With
        ElseIf ctlName = SpinBox042.Name Then
          With PlotStructure.Legend.GroupLabels(0)
            .SymbolSize = CInt(SpinBox042.Value)
          End With
        ElseIf ctlName = GetForestSpinBoxTwo().Name Then
          ' GroupOrder converts the selected position in GetCheckedListBox18 into a GroupLabels
          ' index.
          i = PlotStructure.Legend.GroupOrder(GetCheckedListBox18().SelectedIndex + 1)
          With PlotStructure.Legend.GroupLabels(i)
            .SymbolSize = CInt(GetForestSpinBoxTwo().Value)
          End With
        ElseIf ctlName = GetSpinBox6().Name Then
          ' This uses the same mapping as the branch above, so symbol size and vertical space
          ' always go to the same group label.
          j = PlotStructure.Legend.GroupOrder(GetCheckedListBox18().SelectedIndex + 1)
          With PlotStructure.Legend.GroupLabels(j)
            .VerticalSpace = CInt(GetSpinBox6().Value)
          End With
        ElseIf ctlName = GetSpinBox3().Name Then
          ' _legendIndexMap plays the same role for TextLabels, and _vLabOrder does so for
          ' ValueLabels2.
          With PlotStructure.Legend.TextLabels(_legendIndexMap(GetCheckedListBox1().SelectedIndex + 1))
            .VerticalSpace = CInt(GetSpinBox3().Value)
          End With
        ElseIf ctlName = GetSpinBox9().Name Then
          With PlotStructure.Legend.ValueLabels2(_vLabOrder(GetCheckedListBox17().SelectedIndex + 1))
            .VerticalSpace = CInt(GetSpinBox9().Value)
          End With
        ElseIf ctlName = GetSpinBox12().Name Then
          With PlotStructure.Legend.SymbolLabels(_sLabOrder(GetCheckedListBox16().SelectedIndex + 1))
            .VerticalSpace = CInt(GetSpinBox12().Value)
          End With
        ElseIf ctlName = WidthSpin.Name Then
          With PlotStructure.Legend.TextLabels(0)
            .Width = CInt(WidthSpin.Value)
          End With
        ElseIf ctlName = GetLabelWidthSpin().Name Then
          With PlotStructure.Legend.TextLabels(_legendIndexMap(GetCheckedListBox1().SelectedIndex + 1))
            .Width = CInt(GetLabelWidthSpin().Value)
          End With
        ElseIf ctlName = _lengthSpin.Name Then
          With PlotStructure.Legend.TextLabels(0)
            .Length = CInt(_lengthSpin.Value)
          End With
        ElseIf ctlName = GetLabelLengthSpin().Name Then
          With PlotStructure.Legend.TextLabels(_legendIndexMap(GetCheckedListBox1().SelectedIndex + 1))
            .Length = CInt(GetLabelLengthSpin().Value)
          End With
        ElseIf ctlName = SpinBox032.Name Then
          With PlotStructure.Legend.ValueLabels2(0)
            .Width = CInt(SpinBox032.Value)
          End With
        ElseIf ctlName = GetSpinBox02().Name Then
          With PlotStructure.Legend.ValueLabels2(_vLabOrder(GetCheckedListBox17().SelectedIndex + 1))
            .Width = CInt(GetSpinBox02().Value)
          End With
        ElseIf ctlName = SpinBox04.Name Then
          With PlotStructure.Legend.ValueLabels2(0)
            .Length = CInt(SpinBox04.Value)
          End With
        ElseIf ctlName = GetSpinBox013().Name Then
          With PlotStructure.Legend.ValueLabels2(_vLabOrder(GetCheckedListBox17().SelectedIndex + 1))
            .Length = CInt(GetSpinBox013().Value)
          End With
        ElseIf ctlName = SpinBox012.Name Then
          ' The branch order does not follow the index order: SpinBox043 sets Margin(0),
          ' SpinBox033 sets Margin(1), SpinBox012 sets Margin(2) and SpinBox023 sets Margin(3).
          PlotStructure.PlotData.Margin(2) = CInt(SpinBox012.Value)
        ElseIf ctlName = SpinBox023.Name Then
          PlotStructure.PlotData.Margin(3) = CInt(SpinBox023.Value)
        ElseIf ctlName = SpinBox043.Name Then
          PlotStructure.PlotData.Margin(0) = CInt(SpinBox043.Value)
        ElseIf ctlName = SpinBox033.Name Then
          PlotStructure.PlotData.Margin(1) = CInt(SpinBox033.Value)
        ElseIf ctlName = SpinBoxNc47.Name Then
          PlotStructure.PlotData.BackgroundTransparency = CInt(SpinBoxNc47.Value)
        ElseIf ctlName = SpinBoxNc46.Name Then
          PlotStructure.PlotData.InteriorTransparency = CInt(SpinBoxNc46.Value)
        ElseIf ctlName = SpinBoxA.Name Then
          PlotStructure.Legend.Transparency = CInt(SpinBoxA.Value)
        ElseIf ctlName = SpinBoxG.Name Then
          ' _exGroupsChanged is set only here and in the NumGrp2s branch, before the new group
          ' count is stored.
          _exGroupsChanged = 1
          PlotStructure.DataLimits.NumGrp1s = CInt(SpinBoxG.Value)
        ElseIf ctlName = ScaleSpinBox.Name Then
          _exGroupsChanged = 1
          PlotStructure.DataLimits.NumGrp2s = CInt(ScaleSpinBox.Value)
        End If
        ' The redraw runs after every change once the form is initialized, even when the sender's
        ' name matched no branch.
        StartRedraw()
      End If
    End Sub

  End Class
End Namespace
