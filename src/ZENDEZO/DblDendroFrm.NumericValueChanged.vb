' Copies the values of the form's numeric spin boxes into the shared dendrogram settings object,
' _dendroStructure, as the user changes them. One handler serves every spin box. It finds the
' sender by its Name and writes the converted value into the matching field of PlotData, Legend,
' Parms, Extents, GL or the structure itself. It then calls StartBackgroundWork. For several
' boxes, the entry selected in a checked list box decides which comment or legend element is
' edited, so that selection must be in place before the box changes.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits System.Windows.Forms.Form
#Region "UpDown Control Defn Block"
    Private Sub NumericValueChanged(d As Object, e As EventArgs)
        ' While _isInitialized is False, every change is ignored, including changes raised when
        ' code assigns Value during setup, so neither the settings nor the background work are
        ' touched.
        If Not _isInitialized Then Return

        ' Order holds the selected comment's LayType, which indexes that comment's per-layout
        ' Rotation, ShiftV and ShiftH arrays. o holds a legend group index looked up through
        ' GroupOrder.
        Dim Order As Integer
        Dim o As Integer

        Dim NSW As RenlevoControls.SpinBoxNC
        ' With Option Strict Off, the Object sender is converted implicitly. A sender that is not
        ' a SpinBoxNC raises InvalidCastException here, before any setting changes.
        NSW = d
        ' Cases compare control Names as strings and are tried from the top, so only the first
        ' Case whose control has the sender's Name runs. Getter calls in the Case expressions run
        ' each time the comparison reaches them.
        Select Case NSW.Name
            Case GetSpinBox24().Name
                ' SelectedIndex is zero-based, so adding 1 maps list position 0 to Comments(1).
                ' With no selection, SelectedIndex is -1 and Comments(0) is used. The LayType read
                ' here picks the slot written next; for example, LayType 2 makes the next line set
                ' Rotation(2).
                Order = _dendroStructure.Labs.Comments(GetCheckedListBox25().SelectedIndex + 1).LayType
                _dendroStructure.Labs.Comments(GetCheckedListBox25().SelectedIndex + 1).Rotation(Order) = Convert.ToInt32(CType(GetSpinBox24(), System.Windows.Forms.NumericUpDown).Value)
            Case GetSpinBox28().Name
                Order = _dendroStructure.Labs.Comments(GetCheckedListBox25().SelectedIndex + 1).LayType
                _dendroStructure.Labs.Comments(GetCheckedListBox25().SelectedIndex + 1).ShiftV(Order) = Convert.ToInt32(CType(GetSpinBox28(), System.Windows.Forms.NumericUpDown).Value)
            Case GetSpinBox30().Name
                Order = _dendroStructure.Labs.Comments(GetCheckedListBox25().SelectedIndex + 1).LayType
                _dendroStructure.Labs.Comments(GetCheckedListBox25().SelectedIndex + 1).ShiftH(Order) = Convert.ToInt32(CType(GetSpinBox30(), System.Windows.Forms.NumericUpDown).Value)
            ' Convert.ToInt32 rounds the Decimal Value to the nearest integer, with halves going
            ' to the even neighbour, so 2.5 becomes 2 and 3.5 becomes 4. The other integer fields
            ' below are rounded the same way.
            Case SpinBoxNcFourth.Name 'PlotData DataWidth
                _dendroStructure.PlotData.DataWidth = Convert.ToInt32(CType(SpinBoxNcFourth, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNcFifth.Name  'PlotData DataHeight
                _dendroStructure.PlotData.DataHeight = Convert.ToInt32(CType(SpinBoxNcFifth, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxSlot22.Name          'Legend MarginInside
                ' MarginInside is filled slot by slot from four boxes, SpinBoxSlot22 through
                ' SpinBoxSlot19 writing indices 0 to 3. Changing one box leaves the other three
                ' slots as they were.
                _dendroStructure.Legend.MarginInside(0) = Convert.ToInt32(CType(SpinBoxSlot22, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxSlot21.Name          'Legend MarginInside
                _dendroStructure.Legend.MarginInside(1) = Convert.ToInt32(CType(SpinBoxSlot21, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxSlot20.Name          'Legend MarginInside
                _dendroStructure.Legend.MarginInside(2) = Convert.ToInt32(CType(SpinBoxSlot20, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxSlot19.Name          'Legend MarginInside
                _dendroStructure.Legend.MarginInside(3) = Convert.ToInt32(CType(SpinBoxSlot19, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxSlot18.Name
                _dendroStructure.Legend.MarginInsideBetweenColumns = Convert.ToInt32(CType(SpinBoxSlot18, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBox17.Name
                _dendroStructure.Legend.MarginBetweenRowSections = Convert.ToInt32(CType(SpinBox17, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxSlot47.Name          'Legend MarginInsideBetweenSymText
                _dendroStructure.Legend.MarginInsideBetweenSymText = Convert.ToInt32(CType(SpinBoxSlot47, System.Windows.Forms.NumericUpDown).Value)

            Case SpinBoxLegendMargin.Name          'variable Legend Group Margin
                ' Legend.Margin follows the same four-slot pattern: SpinBoxLegendMargin,
                ' SpinBoxSlot10, SpinBoxSlot13 and SpinBoxSlot16 write indices 0 to 3.
                _dendroStructure.Legend.Margin(0) = Convert.ToInt32(CType(SpinBoxLegendMargin, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxSlot10.Name           'variable Legend Group Margin
                _dendroStructure.Legend.Margin(1) = Convert.ToInt32(CType(SpinBoxSlot10, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxSlot13.Name          'variable Legend Group Margin
                _dendroStructure.Legend.Margin(2) = Convert.ToInt32(CType(SpinBoxSlot13, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxSlot16.Name          'variable Legend Group Margin
                _dendroStructure.Legend.Margin(3) = Convert.ToInt32(CType(SpinBoxSlot16, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxSlot1.Name           'variable Legend Group SpacingAfter
                _dendroStructure.Legend.SpacingAfter = Convert.ToInt32(CType(SpinBoxSlot1, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxSlot3.Name           'variable Legend Group SpacingBefore
                _dendroStructure.Legend.SpacingBefore = Convert.ToInt32(CType(SpinBoxSlot3, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNcThird.Name 'Legend ShiftV
                _dendroStructure.Legend.ShiftV = Convert.ToInt32(CType(SpinBoxNcThird, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNcSecond.Name  'Legend ShiftH
                _dendroStructure.Legend.ShiftH = Convert.ToInt32(CType(SpinBoxNcSecond, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxSlot45.Name              'Variable Legend Symbol Size
                ' Index 0 of SymbolLabels has its own box, while the selected-row box below
                ' reaches entries through _rowClusterIds. GroupLabels(0) and ValueLabels2(0)
                ' further down follow the same split.
                _dendroStructure.Legend.SymbolLabels(0).SymbolSize = Convert.ToInt32(CType(SpinBoxSlot45, System.Windows.Forms.NumericUpDown).Value)
            Case GetSpinBoxSlot36().Name              'Variable Legend Symbol Size
                ' The list position plus 1 is looked up in _rowClusterIds to get the SymbolLabels
                ' index, so list order and label storage order may differ. For example, position 0
                ' reads _rowClusterIds(1), and the id found there chooses the label. The
                ' VerticalSpace case further down uses the same lookup.
                _dendroStructure.Legend.SymbolLabels(_rowClusterIds(GetCheckedListBox19().SelectedIndex + 1)).SymbolSize = Convert.ToInt32(CType(GetSpinBoxSlot36(), System.Windows.Forms.NumericUpDown).Value)
            Case SpinBox86.Name              'Cluster Legend Symbol Size
                _dendroStructure.Legend.GroupLabels(0).SymbolSize = Convert.ToInt32(CType(SpinBox86, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxGroupSymbolSize.Name              'Cluster Legend Symbol Size
                ' GroupOrder turns the selected list position plus 1 into a GroupLabels index,
                ' kept in o. The VerticalSpace case below repeats this lookup.
                o = _dendroStructure.Legend.GroupOrder(GetCheckedListBox21().SelectedIndex + 1)
                _dendroStructure.Legend.GroupLabels(o).SymbolSize = Convert.ToInt32(CType(SpinBoxGroupSymbolSize, System.Windows.Forms.NumericUpDown).Value)
            Case GetSpinBox09().Name 'LegendGroupType VerticalSpace
                o = _dendroStructure.Legend.GroupOrder(GetCheckedListBox21().SelectedIndex + 1)
                _dendroStructure.Legend.GroupLabels(o).VerticalSpace = Convert.ToInt32(CType(GetSpinBox09(), System.Windows.Forms.NumericUpDown).Value)
            Case GetSpinBox12().Name        'Variable Legend Group VerticalSpace
                ' _vLabIndexMap does the same for ValueLabels2, translating the selected position
                ' in CheckedListBox20 plus 1 into a label index. The Width and Length boxes below
                ' use it too.
                _dendroStructure.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox20().SelectedIndex + 1)).VerticalSpace = Convert.ToInt32(CType(GetSpinBox12(), System.Windows.Forms.NumericUpDown).Value)
            Case GetSpinBox15().Name
                _dendroStructure.Legend.SymbolLabels(_rowClusterIds(GetCheckedListBox19().SelectedIndex + 1)).VerticalSpace = Convert.ToInt32(CType(GetSpinBox15(), System.Windows.Forms.NumericUpDown).Value)

            Case SpinBox3.Name              'Variable Legend Group Width 
                _dendroStructure.Legend.ValueLabels2(0).Width = Convert.ToInt32(CType(SpinBox3, System.Windows.Forms.NumericUpDown).Value)
            Case GetSpinBox2().Name              'Variable Legend Group Width
                _dendroStructure.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox20().SelectedIndex + 1)).Width = Convert.ToInt32(CType(GetSpinBox2(), System.Windows.Forms.NumericUpDown).Value)
            Case SpinBox4.Name              'Variable Legend Group Length 
                _dendroStructure.Legend.ValueLabels2(0).Length = Convert.ToInt32(CType(SpinBox4, System.Windows.Forms.NumericUpDown).Value)
            Case GetSpinBox1().Name              'Variable Legend Group Length
                _dendroStructure.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox20().SelectedIndex + 1)).Length = Convert.ToInt32(CType(GetSpinBox1(), System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNc1.Name
                ' PlotData.Margin's four slots are fed by boxes named out of order: SpinBox12
                ' writes 0, SpinBoxNc3 writes 1, SpinBoxNc1 writes 2 and SpinBoxNc2 writes 3.
                _dendroStructure.PlotData.Margin(2) = Convert.ToInt32(CType(SpinBoxNc1, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNc2.Name
                _dendroStructure.PlotData.Margin(3) = Convert.ToInt32(CType(SpinBoxNc2, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBox12.Name
                _dendroStructure.PlotData.Margin(0) = Convert.ToInt32(CType(SpinBox12, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNc3.Name
                _dendroStructure.PlotData.Margin(1) = Convert.ToInt32(CType(SpinBoxNc3, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNc1.Name
                _dendroStructure.Parms.NonClusterTransparencyRows = Convert.ToInt32(CType(SpinBoxNc1, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBox022.Name
                _dendroStructure.Parms.NonClusterTransparencyVars = Convert.ToInt32(CType(SpinBox022, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBox3.Name  'Transparency for background, data
                _dendroStructure.PlotData.BackgroundTransparency = Convert.ToInt32(CType(SpinBox3, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBox22.Name  'Transparency for interior lines settings
                _dendroStructure.PlotData.InteriorTransparency = Convert.ToInt32(CType(SpinBox22, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNC4.Name
                _dendroStructure.Parms.SpaceRows = Convert.ToDouble(CType(SpinBoxNC4, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNc3.Name
                _dendroStructure.Parms.SpaceVars = Convert.ToDouble(CType(SpinBoxNc3, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNc.Name
                _dendroStructure.Legend.Transparency = Convert.ToInt32(CType(SpinBoxNc, System.Windows.Forms.NumericUpDown).Value)
            Case Spin_NumVars.Name
                ' Each Extents case sets _exDirty to 1 before storing the new count, marking that
                ' a row, variable or cluster limit changed. No other case touches _exDirty, and
                ' nothing here resets it.
                _exDirty = 1
                _dendroStructure.Extents.NumVars = Convert.ToInt32(CType(Spin_NumVars, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBox03.Name
                _exDirty = 1
                _dendroStructure.Extents.MaxVariableClusters = Convert.ToInt32(CType(SpinBox03, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNumRows.Name
                _exDirty = 1
                _dendroStructure.Extents.NumRows = Convert.ToInt32(CType(SpinBoxNumRows, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNc05.Name
                _exDirty = 1
                _dendroStructure.Extents.MaxRowClusters = Convert.ToInt32(CType(SpinBoxNc05, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNc2.Name
                _dendroStructure.HeatmapTransparency = Convert.ToInt32(CType(SpinBoxNc2, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBox02.Name
                _dendroStructure.MissingValueTransparency = Convert.ToInt32(CType(SpinBox02, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBox012.Name
                ' The GL values are stored straight from their boxes. Their range is whatever each
                ' box's Minimum and Maximum allow, since NumericUpDown keeps Value within those
                ' bounds.
                _dendroStructure.GL.Width = Convert.ToInt32(CType(SpinBox012, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNc39.Name
                _dendroStructure.GL.LabelNumber = Convert.ToInt32(CType(SpinBoxNc39, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNc28.Name
                _dendroStructure.GL.MarginInside = Convert.ToInt32(CType(SpinBoxNc28, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNc26.Name
                _dendroStructure.GL.MarginOutside = Convert.ToInt32(CType(SpinBoxNc26, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNc48.Name
                _dendroStructure.GL.MarginTitle = Convert.ToInt32(CType(SpinBoxNc48, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBox1.Name
                _dendroStructure.GL.TitleRightMargin = Convert.ToInt32(CType(SpinBox1, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBoxNc32.Name
                _dendroStructure.GL.MarginTickLabels = Convert.ToInt32(CType(SpinBoxNc32, System.Windows.Forms.NumericUpDown).Value)
            Case SpinBox2.Name
                _dendroStructure.GL.LabelRightMargin = Convert.ToInt32(CType(SpinBox2, System.Windows.Forms.NumericUpDown).Value)
        End Select

        ' This call follows every change that passes the guard, even when the sender's Name
        ' matched no Case, so each step of any spin box triggers it once.
        StartBackgroundWork()
    End Sub

#End Region

End Class
End Namespace
