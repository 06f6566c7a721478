' Turns edits in the form's spin boxes and legend-position radio buttons into settings on the
' shared _dendro object, then calls RunAnalysis so the plot is rebuilt with them. Both handlers
' find out which control raised the event by comparing its Name with the Name of each known
' control. Each handler then writes one value into _dendro and does nothing while _isInitialized
' is False. For settings that belong to one item, the row selected in a checked list is turned
' into an item index, either by adding one or through an ordering array such as _dendroOrderC,
' GroupOrder or _vLabIndexes.
Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared handler for many spin boxes: it copies the sender's current Value into exactly one
    ''' _dendro property and then reruns the analysis.
    ''' </summary>
    Private Sub OnSpinBoxValueChanged(sender As Object, e As EventArgs)

        ' While _isInitialized is False, nothing is written and RunAnalysis is not called, so
        ' values set on the controls during setup do not trigger rebuilds.
        If _isInitialized Then
            Dim regNameCombo As String, LayType As Integer, SN As Integer, GN As Integer
            ' The cast throws InvalidCastException if the handler is wired to a control that is
            ' not a SpinBoxNC; only the sender's Name is used afterwards.
            regNameCombo = CType(sender, RenlevoControls.SpinBoxNC).Name

            ' Select Case tests the cases top to bottom and runs only the first match, so if two
            ' cases compare the same Name, the later one is never reached.
            Select Case regNameCombo
                Case GetSpinBox1().Name
                    ' The list row is offset by one to get the comment index, e.g. SelectedIndex 2
                    ' addresses Comments(3). The comment's own LayType then picks which slot of
                    ' its per-layout Rotation, ShiftV and ShiftH arrays is edited, so other
                    ' layouts keep their values.
                    LayType = _dendro.Labs.Comments(CheckedListSixth().SelectedIndex + 1).LayType
                    _dendro.Labs.Comments(CheckedListSixth().SelectedIndex + 1).Rotation(LayType) = GetSpinBox1().Value

                Case GetSpinBox2().Name
                    LayType = _dendro.Labs.Comments(CheckedListSixth().SelectedIndex + 1).LayType
                    _dendro.Labs.Comments(CheckedListSixth().SelectedIndex + 1).ShiftV(LayType) = GetSpinBox2().Value

                Case GetSpinBox3().Name
                    LayType = _dendro.Labs.Comments(CheckedListSixth().SelectedIndex + 1).LayType
                    _dendro.Labs.Comments(CheckedListSixth().SelectedIndex + 1).ShiftH(LayType) = GetSpinBox3().Value


                Case MaxValueSpinBox.Name
                    ' Plot width and height come straight from these two spin boxes, with no
                    ' conversion.
                    _dendro.PlotData.DataWidth = MaxValueSpinBox.Value
                Case StepSpinBox.Name
                    _dendro.PlotData.DataHeight = StepSpinBox.Value

                Case SpinBoxControl8.Name
                    ' Each of the four Legend.MarginInside slots, 0 to 3, has its own spin box;
                    ' Legend.Margin below follows the same pattern.
                    _dendro.Legend.MarginInside(0) = SpinBoxControl8.Value
                Case SpinBoxControl7.Name
                    _dendro.Legend.MarginInside(1) = SpinBoxControl7.Value
                Case SpinBoxControl6.Name
                    _dendro.Legend.MarginInside(2) = SpinBoxControl6.Value
                Case SpinBoxControl5.Name
                    _dendro.Legend.MarginInside(3) = SpinBoxControl5.Value

                Case SpinBoxControl4.Name
                    _dendro.Legend.MarginInsideBetweenColumns = SpinBoxControl4.Value

                Case SpinBoxFourth().Name
                    _dendro.Legend.MarginBetweenRowSections = SpinBoxFourth().Value

                Case SpinBoxControl11.Name
                    _dendro.Legend.MarginInsideBetweenSymText = SpinBoxControl11.Value

                Case LeafSpacingSpinBox.Name
                    _dendro.Legend.Margin(0) = LeafSpacingSpinBox.Value
                Case SpinBoxControl1.Name
                    _dendro.Legend.Margin(1) = SpinBoxControl1.Value
                Case SpinBoxControl2.Name
                    _dendro.Legend.Margin(2) = SpinBoxControl2.Value
                Case SpinBoxControl3.Name
                    _dendro.Legend.Margin(3) = SpinBoxControl3.Value

                Case SpinBoxFive.Name
                    _dendro.Legend.SpacingAfter = SpinBoxFive.Value
                Case SpinBoxSix.Name
                    _dendro.Legend.SpacingBefore = SpinBoxSix.Value

                Case MinValueSpinBox.Name
                    _dendro.Legend.ShiftV = MinValueSpinBox.Value
                Case ScaleSpinBox.Name
                    _dendro.Legend.ShiftH = ScaleSpinBox.Value

                Case SpinBoxControl10.Name
                    ' Slot 0 of SymbolLabels, GroupLabels and ValueLabels2 is set by its own spin
                    ' box. The spin boxes that follow edit the item picked in a list instead.
                    _dendro.Legend.SymbolLabels(0).SymbolSize = SpinBoxControl10.Value
                Case GetSpinBoxControl9().Name
                    ' The selected row is mapped through _dendroOrderC rather than used directly.
                    ' For example, row 0 reads _dendroOrderC(1), and that value is the
                    ' SymbolLabels index that is changed.
                    _dendro.Legend.SymbolLabels(_dendroOrderC(CheckedListFirst().SelectedIndex + 1)).SymbolSize = GetSpinBoxControl9().Value
                Case SpinBox4.Name
                    _dendro.Legend.GroupLabels(0).SymbolSize = SpinBox4.Value
                Case GetSpinBoxB().Name
                    ' GroupOrder converts the selected row of CheckedListThird into a GroupLabels
                    ' index. SN and GN here receive the same mapping, one for SymbolSize and one
                    ' for VerticalSpace.
                    SN = _dendro.Legend.GroupOrder(CheckedListThird().SelectedIndex + 1)
                    _dendro.Legend.GroupLabels(SN).SymbolSize = GetSpinBoxB().Value
                Case SpinBoxFirst().Name
                    GN = _dendro.Legend.GroupOrder(CheckedListThird().SelectedIndex + 1)
                    _dendro.Legend.GroupLabels(GN).VerticalSpace = SpinBoxFirst().Value

                Case SpinBoxSecond().Name
                    ' _vLabIndexes maps the selected row of CheckedListSecond to a ValueLabels2
                    ' index. The Width and Length cases below use the same mapping.
                    _dendro.Legend.ValueLabels2(_vLabIndexes(CheckedListSecond().SelectedIndex + 1)).VerticalSpace = SpinBoxSecond().Value

                Case SpinBoxThird().Name

                    _dendro.Legend.SymbolLabels(_dendroOrderC(CheckedListFirst().SelectedIndex + 1)).VerticalSpace = SpinBoxThird().Value

                Case SpinBoxThree.Name
                    _dendro.Legend.ValueLabels2(0).Width = SpinBoxThree.Value

                Case GetSpinBoxTwo().Name
                    _dendro.Legend.ValueLabels2(_vLabIndexes(CheckedListSecond().SelectedIndex + 1)).Width = GetSpinBoxTwo().Value

                Case SpinBoxFour.Name
                    _dendro.Legend.ValueLabels2(0).Length = SpinBoxFour.Value

                Case GetSpinBoxOne().Name
                    _dendro.Legend.ValueLabels2(_vLabIndexes(CheckedListSecond().SelectedIndex + 1)).Length = GetSpinBoxOne().Value

                Case NcSpinBox01.Name
                    ' The four NcSpinBox controls feed PlotData.Margin slots out of numeric order:
                    ' 01 sets 2, 02 sets 3, 04 sets 0 and 03 sets 1.
                    _dendro.PlotData.Margin(2) = NcSpinBox01.Value

                Case NcSpinBox02.Name
                    _dendro.PlotData.Margin(3) = NcSpinBox02.Value

                Case NcSpinBox04.Name
                    _dendro.PlotData.Margin(0) = NcSpinBox04.Value

                Case NcSpinBox03.Name
                    _dendro.PlotData.Margin(1) = NcSpinBox03.Value

                Case CountSpinBox.Name
                    _dendro.Dendro.NonClusterTransparency = CountSpinBox.Value

                Case SpinBoxNC03.Name
                    _dendro.PlotData.BackgroundTransparency = SpinBoxNC03.Value
                Case SpinBoxNC01.Name
                    _dendro.PlotData.InteriorTransparency = SpinBoxNC01.Value

                Case DepthSpinBox.Name
                    _dendro.Legend.Transparency = DepthSpinBox.Value

                Case DepthSpinBox.Name
                    _dendroLevel = 1
                    _dendro.Extents.Cutoff = DepthSpinBox.Value

                Case FontSizeSpinBox.Name
                    ' _dendroLevel is set to 1 only for the Extents settings, before RunAnalysis
                    ' runs.
                    _dendroLevel = 1
                    _dendro.Extents.NumRows = FontSizeSpinBox.Value

                Case Else

            End Select
            ' Placed after End Select, so the analysis reruns for every sender once initialized,
            ' including one that matched no case and changed nothing.
            RunAnalysis()

        End If


    End Sub

    ''' <summary>
    ''' Maps each legend-position radio button to a pair of values: Legend.Inside is 0 or 1, and
    ''' Legend.Position is a slot number.
    ''' </summary>
    Private Sub OnLegendPositionChecked(sender As Object, e As EventArgs)

        If _isInitialized Then
            ' Only a button that is now checked acts. A button reporting that it was cleared skips
            ' both the update and RunAnalysis, so switching buttons causes one rebuild.
            If CType(sender, RadioButton).Checked Then


                ' The cast throws InvalidCastException if the sender is not a RadioButton.
                Dim regNameRB As String = CType(sender, RadioButton).Name
                Select Case regNameRB
                    ' With Inside 0 the buttons use positions 0 to 11 and 13 to 16; position 12 is
                    ' not used here.
                    Case GetRadioButtonM().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 0
                    Case GetRadioButtonL().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 1
                    Case GetRadioButtonK().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 2
                    Case GetRadioButtonJ().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 3
                    Case GetRadioButtonI().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 4
                    Case GetRadioButtonH().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 5
                    Case GetRadioButtonD().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 6
                    Case GetRadioButtonC().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 7
                    Case GetRadioButtonB().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 8
                    Case GetRadioButtonG().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 9
                    Case GetRadioButtonF().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 10
                    Case GetRadioButtonE().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 11
                    Case GetRadioButtonFour().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 13
                    Case GetRadioButtonThree().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 14
                    Case GetRadioButtonTwo().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 15
                    Case GetRadioButtonOne().Name
                        _dendro.Legend.Inside = 0
                        _dendro.Legend.Position = 16
                    ' With Inside 1 only positions 0 to 5, 7, 10 and 12 are reachable, and Q (10)
                    ' and R (12) are listed out of numeric order.
                    Case GetRadioButtonA().Name
                        _dendro.Legend.Inside = 1
                        _dendro.Legend.Position = 0
                    Case GetRadioButtonU().Name
                        _dendro.Legend.Inside = 1
                        _dendro.Legend.Position = 1
                    Case GetRadioButtonT().Name
                        _dendro.Legend.Inside = 1
                        _dendro.Legend.Position = 2
                    Case GetRadioButtonP().Name
                        _dendro.Legend.Inside = 1
                        _dendro.Legend.Position = 3
                    Case GetRadioButtonO().Name
                        _dendro.Legend.Inside = 1
                        _dendro.Legend.Position = 4
                    Case GetRadioButtonN().Name
                        _dendro.Legend.Inside = 1
                        _dendro.Legend.Position = 5
                    Case GetRadioButtonS().Name
                        _dendro.Legend.Inside = 1
                        _dendro.Legend.Position = 7
                    Case GetRadioButtonR().Name
                        _dendro.Legend.Inside = 1
                        _dendro.Legend.Position = 12
                    Case GetRadioButtonQ().Name
                        _dendro.Legend.Inside = 1
                        _dendro.Legend.Position = 10
                    ' An unmatched name leaves Inside and Position as they were, but RunAnalysis
                    ' below still runs.
                    Case Else

                End Select
                RunAnalysis()
            End If
        End If
    End Sub
End Class
End Namespace
