Namespace ZENDEZO
  Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub SpinBoxValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Spin boxes raise ValueChanged while the form is still loading its values. Until this flag
      ' is set, the handler stores nothing and does not redraw.
      If _isInitialized2 Then
        Dim lay As Integer, i As Integer, j As Integer
        ' Controls are matched by Name, so each name must be unique, and the first matching branch
        ' wins. A sender that is not a SpinBoxNC makes this cast throw.
        Dim ctlName As String = CType(sender, RenlevoControls.SpinBoxNC).Name
        If ctlName = GetSpinBox01().Name Then
          ' List positions start at 0 and the collection is read one higher, so selecting the
          ' first item (SelectedIndex 0) edits Comments(1). With no selection, SelectedIndex is
          ' -1, which reads Comments(0).
          lay = PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).LayType
          ' Rotation, ShiftV and ShiftH are stored per layout type. The slot is chosen by the
          ' comment's current LayType, so each layout type keeps its own value.
          PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).Rotation(lay) = CInt(GetSpinBox01().Value)
        ElseIf ctlName = GetSpinBox022().Name Then
          lay = PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).LayType
          PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).ShiftV(lay) = CInt(GetSpinBox022().Value)
        ElseIf ctlName = GetSpinBox03().Name Then
          lay = PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).LayType
          PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).ShiftH(lay) = CInt(GetSpinBox03().Value)
        ElseIf ctlName = GetSpinBoxD().Name Then
          PlotStructure.PlotData.DataWidth = CInt(GetSpinBoxD().Value)
        ElseIf ctlName = GetSpinBoxE().Name Then
          PlotStructure.PlotData.DataHeight = CInt(GetSpinBoxE().Value)
        ElseIf ctlName = GetSpinBox19().Name Then
          PlotStructure.Legend.MarginInside(0) = CInt(GetSpinBox19().Value)
        ElseIf ctlName = GetSpinBox18().Name Then
          PlotStructure.Legend.MarginInside(1) = CInt(GetSpinBox18().Value)
        ElseIf ctlName = GetSpinBox17().Name Then
          PlotStructure.Legend.MarginInside(2) = CInt(GetSpinBox17().Value)
        ElseIf ctlName = GetSpinBox16().Name Then
          PlotStructure.Legend.MarginInside(3) = CInt(GetSpinBox16().Value)
        ElseIf ctlName = GetSpinBox15().Name Then
          PlotStructure.Legend.MarginInsideBetweenColumns = CInt(GetSpinBox15().Value)
        ElseIf ctlName = GetSpinBox14().Name Then
          PlotStructure.Legend.MarginBetweenRowSections = CInt(GetSpinBox14().Value)
        ElseIf ctlName = GetSpinBox44().Name Then
          PlotStructure.Legend.MarginInsideBetweenSymText = CInt(GetSpinBox44().Value)
        ElseIf ctlName = GetSpinBoxF().Name Then
          PlotStructure.Legend.Margin(0) = CInt(GetSpinBoxF().Value)
        ElseIf ctlName = GetSpinBox7().Name Then
          PlotStructure.Legend.Margin(1) = CInt(GetSpinBox7().Value)
        ElseIf ctlName = GetSpinBox10().Name Then
          PlotStructure.Legend.Margin(2) = CInt(GetSpinBox10().Value)
        ElseIf ctlName = GetSpinBox13().Name Then
          PlotStructure.Legend.Margin(3) = CInt(GetSpinBox13().Value)
        ElseIf ctlName = GetSpinBox05().Name Then
          PlotStructure.Legend.SpacingAfter = CInt(GetSpinBox05().Value)
        ElseIf ctlName = GetSpinBox06().Name Then
          PlotStructure.Legend.SpacingBefore = CInt(GetSpinBox06().Value)
        ElseIf ctlName = GetSpinBoxC().Name Then
          PlotStructure.Legend.ShiftV = CInt(GetSpinBoxC().Value)
        ElseIf ctlName = GetSpinBoxB().Name Then
          PlotStructure.Legend.ShiftH = CInt(GetSpinBoxB().Value)
        ElseIf ctlName = GetSpinBox42().Name Then
          ' Entry 0 is set by its own spin box, apart from the entries chosen through the list.
          With PlotStructure.Legend.SymbolLabels(0)
            .SymbolSize = CInt(GetSpinBox42().Value)
          End With
        ElseIf ctlName = GetSpinBox33().Name Then
          ' _sLabOrder maps a list position to an SLab index. For example, SelectedIndex 2 reads
          ' _sLabOrder(3).
          With PlotStructure.Legend.SymbolLabels(_sLabOrder(GetCheckedListBox16().SelectedIndex + 1))
            .SymbolSize = CInt(GetSpinBox33().Value)
          End With
        ElseIf ctlName = GetSpinBox042().Name Then
          With PlotStructure.Legend.GroupLabels(0)
            .SymbolSize = CInt(GetSpinBox042().Value)
          End With
        ElseIf ctlName = GetForestSpinBoxTwo().Name Then
          ' GroupOrder maps the selected list position to a GLab index. It is not a direct index
          ' into GLab.
          i = PlotStructure.Legend.GroupOrder(GetCheckedListBox18().SelectedIndex + 1)
          With PlotStructure.Legend.GroupLabels(i)
            .SymbolSize = CInt(GetForestSpinBoxTwo().Value)
          End With
        ElseIf ctlName = GetSpinBox6().Name Then
          j = PlotStructure.Legend.GroupOrder(GetCheckedListBox18().SelectedIndex + 1)
          With PlotStructure.Legend.GroupLabels(j)
            .VerticalSpace = CInt(GetSpinBox6().Value)
          End With
        ElseIf ctlName = GetSpinBox3().Name Then
          ' _legendIndexMap maps the selected list position to a TLab index. Entry 0 is set only
          ' through its own spin boxes.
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
        ElseIf ctlName = GetWidthSpin().Name Then
          With PlotStructure.Legend.TextLabels(0)
            .Width = CInt(GetWidthSpin().Value)
          End With
        ElseIf ctlName = GetLabelWidthSpin().Name Then
          With PlotStructure.Legend.TextLabels(_legendIndexMap(GetCheckedListBox1().SelectedIndex + 1))
            .Width = CInt(GetLabelWidthSpin().Value)
          End With
        ElseIf ctlName = GetLengthSpin().Name Then
          With PlotStructure.Legend.TextLabels(0)
            .Length = CInt(GetLengthSpin().Value)
          End With
        ElseIf ctlName = GetLabelLengthSpin().Name Then
          With PlotStructure.Legend.TextLabels(_legendIndexMap(GetCheckedListBox1().SelectedIndex + 1))
            .Length = CInt(GetLabelLengthSpin().Value)
          End With
        ElseIf ctlName = GetSpinBox032().Name Then
          With PlotStructure.Legend.ValueLabels2(0)
            .Width = CInt(GetSpinBox032().Value)
          End With
        ElseIf ctlName = GetSpinBox02().Name Then
          With PlotStructure.Legend.ValueLabels2(_vLabOrder(GetCheckedListBox17().SelectedIndex + 1))
            .Width = CInt(GetSpinBox02().Value)
          End With
        ElseIf ctlName = GetSpinBox04().Name Then
          With PlotStructure.Legend.ValueLabels2(0)
            .Length = CInt(GetSpinBox04().Value)
          End With
        ElseIf ctlName = GetSpinBox013().Name Then
          With PlotStructure.Legend.ValueLabels2(_vLabOrder(GetCheckedListBox17().SelectedIndex + 1))
            .Length = CInt(GetSpinBox013().Value)
          End With
        ElseIf ctlName = GetSpinBox012().Name Then
          ' The spin box names do not follow the slot order. 043 sets Margin(0), 033 sets
          ' Margin(1), 012 sets Margin(2) and 023 sets Margin(3).
          PlotStructure.PlotData.Margin(2) = CInt(GetSpinBox012().Value)
        ElseIf ctlName = GetSpinBox023().Name Then
          PlotStructure.PlotData.Margin(3) = CInt(GetSpinBox023().Value)
        ElseIf ctlName = GetSpinBox043().Name Then
          PlotStructure.PlotData.Margin(0) = CInt(GetSpinBox043().Value)
        ElseIf ctlName = GetSpinBox033().Name Then
          PlotStructure.PlotData.Margin(1) = CInt(GetSpinBox033().Value)
        ElseIf ctlName = GetSpinBoxNc47().Name Then
          PlotStructure.PlotData.BackgroundTransparency = CInt(GetSpinBoxNc47().Value)
        ElseIf ctlName = GetSpinBoxNc46().Name Then
          PlotStructure.PlotData.InteriorTransparency = CInt(GetSpinBoxNc46().Value)
        ElseIf ctlName = GetSpinBoxA().Name Then
          PlotStructure.Legend.Transparency = CInt(GetSpinBoxA().Value)
        ElseIf ctlName = GetSpinBoxG().Name Then
          ' Records that the group counts were edited. This handler only ever sets the flag to 1
          ' and never clears it.
          _exGroupsChanged = 1
          PlotStructure.DataLimits.NumGrp1s = CInt(GetSpinBoxG().Value)
        ElseIf ctlName = GetScaleSpinBox().Name Then
          _exGroupsChanged = 1
          PlotStructure.DataLimits.NumGrp2s = CInt(GetScaleSpinBox().Value)
        End If
        ' The plot is redrawn after every change once the form is initialized, even when no branch
        ' matched the sender.
        StartRedraw()
      End If
    End Sub

  End Class
End Namespace
