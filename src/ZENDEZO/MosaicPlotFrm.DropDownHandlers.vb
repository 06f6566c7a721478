' Two event handlers copy edits from the form's combo boxes and checked list boxes into the
' MosaicPlot settings object, then ask for a redraw through RequestPlot. OnLabelBoxTextChanged
' finds the sending control by comparing names. It then writes that control's text into an axis
' label, title, legend label, reference-line, crossing or grid-line field, and some values are
' mirrored onto a paired axis. OnListItemCheck maps the clicked list position to a 1-based array
' entry, sets that entry's Show or Active flag and enables or disables a related panel. Each
' handler first checks a guard field (_eventsEnabled, _ignoreItemCheck), and while that guard
' blocks it the plot is left untouched.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The sender is matched by Name, not by reference, so the first branch whose control name
    ''' matches wins. The assignment to a ComboBox variable relies on implicit conversion, so a
    ''' sender of any other type throws InvalidCastException here.
    ''' </summary>
    Private Sub OnLabelBoxTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If _eventsEnabled Then
            Dim ds As ComboBox = sender
            Dim nm As String = ds.Name

            ' Axis label boxes map to axis indices as follows: ComboBox14 to 0, ComboBox48 to 1,
            ' ComboBox16 to 2 and ComboBox44 to 3.
            If nm = ComboBox14.Name Then

                MosaicPlot.Axis(0).Label.Text = ComboBox14.Text


            ElseIf nm = ComboBox48.Name Then

                MosaicPlot.Axis(1).Label.Text = ComboBox48.Text


            ElseIf nm = ComboBox16.Name Then

                MosaicPlot.Axis(2).Label.Text = ComboBox16.Text


            ElseIf nm = ComboBox44.Name Then

                MosaicPlot.Axis(3).Label.Text = ComboBox44.Text


            ElseIf nm = GetComboBox09().Name Then

                MosaicPlot.Labs.Title1(2).Text = GetComboBox09().Text


            ElseIf nm = ComboBox06.Name Then

                MosaicPlot.Labs.Title2(2).Text = ComboBox06.Text


            ElseIf nm = ComboBox05.Name Then

                MosaicPlot.Labs.Title1(3).Text = ComboBox05.Text


            ElseIf nm = ComboBox03.Name Then

                MosaicPlot.Labs.Title2(3).Text = ComboBox03.Text


            ElseIf nm = ComboBox32.Name Then

                MosaicPlot.Labs.Title1(0).Text = ComboBox32.Text


            ElseIf nm = ComboBox23.Name Then

                MosaicPlot.Labs.Title2(0).Text = ComboBox23.Text


            ElseIf nm = ComboBox12.Name Then

                MosaicPlot.Labs.Title1(1).Text = ComboBox12.Text


            ElseIf nm = ComboBox54.Name Then

                MosaicPlot.Labs.Title2(1).Text = ComboBox54.Text


            ElseIf nm = NcComboBoxFifth.Name Then

                MosaicPlot.Legend.Label.Text = NcComboBoxFifth.Text


            ElseIf nm = ComboBox8.Name Then

                MosaicPlot.Legend.Label2.Text = ComboBox8.Text


            ElseIf nm = FirstComboBox.Name Then

                ' Axis 1 is filled by reading back from axis 0 after the assignment, so both axes
                ' hold whatever value axis 0 actually stored, including any conversion from the
                ' text.
                MosaicPlot.Axis(0).Ref.MaxHold = FirstComboBox.Text
                MosaicPlot.Axis(1).Ref.MaxHold = MosaicPlot.Axis(0).Ref.MaxHold

            ElseIf nm = SecondComboBox.Name Then

                MosaicPlot.Axis(0).Ref.MinHold = SecondComboBox.Text
                MosaicPlot.Axis(1).Ref.MinHold = MosaicPlot.Axis(0).Ref.MinHold

            ElseIf nm = FifthComboBox.Name Then

                MosaicPlot.Axis(0).Ref.MaxLineStr = FifthComboBox.Text
                MosaicPlot.Axis(1).Ref.MaxLineStr = MosaicPlot.Axis(0).Ref.MaxLineStr

            ElseIf nm = SixthComboBox.Name Then

                MosaicPlot.Axis(0).Ref.MinLineStr = SixthComboBox.Text
                MosaicPlot.Axis(1).Ref.MinLineStr = MosaicPlot.Axis(0).Ref.MinLineStr

            ElseIf nm = ThirdComboBox.Name Then

                ' This pairing runs the other way from the one above: axis 3 takes the typed text
                ' and axis 2 copies it.
                MosaicPlot.Axis(3).Ref.MaxLineStr = ThirdComboBox.Text
                MosaicPlot.Axis(2).Ref.MaxLineStr = MosaicPlot.Axis(3).Ref.MaxLineStr

            ElseIf nm = FourthComboBox.Name Then

                MosaicPlot.Axis(3).Ref.MinLineStr = FourthComboBox.Text
                MosaicPlot.Axis(2).Ref.MinLineStr = MosaicPlot.Axis(3).Ref.MinLineStr

            ElseIf nm = TenthComboBox.Name Then

                ' Crossing settings are written to one axis each, with no mirroring to a paired
                ' axis.
                MosaicPlot.Axis(3).CrossesAxis = TenthComboBox.Text


            ElseIf nm = NinthComboBox.Name Then

                MosaicPlot.Axis(2).CrossesAxis = NinthComboBox.Text


            ElseIf nm = SeventhComboBox.Name Then

                MosaicPlot.Axis(0).CrossesAxis = SeventhComboBox.Text


            ElseIf nm = EighthComboBox.Name Then

                MosaicPlot.Axis(1).CrossesAxis = EighthComboBox.Text


            ElseIf nm = ComboBoxNC2.Name Then

                ' All four grid-line entries are passed on every edit, so the extra lines are
                ' rebuilt from the full current set and not only from the entry just changed, and
                ' the legend lines are refreshed afterwards.
                MosaicPlot.GridLine1(0).Txt = ComboBoxNC2.Text
                PlotFormFactory.BuildExtraLines(MosaicPlot.NumExtraLines, MosaicPlot.ExtraLines, MosaicPlot.ExtraLineAddEnds, MosaicPlot.GridLine1(0), MosaicPlot.GridLine2(0), MosaicPlot.GridLine1(1), MosaicPlot.GridLine2(1))
                RebuildLegendLines()
            ElseIf nm = ComboBoxNC1.Name Then
                MosaicPlot.GridLine2(0).Txt = ComboBoxNC1.Text
                PlotFormFactory.BuildExtraLines(MosaicPlot.NumExtraLines, MosaicPlot.ExtraLines, MosaicPlot.ExtraLineAddEnds, MosaicPlot.GridLine1(0), MosaicPlot.GridLine2(0), MosaicPlot.GridLine1(1), MosaicPlot.GridLine2(1))
                RebuildLegendLines()
            ElseIf nm = ComboBoxNC4.Name Then
                MosaicPlot.GridLine1(1).Txt = ComboBoxNC4.Text
                PlotFormFactory.BuildExtraLines(MosaicPlot.NumExtraLines, MosaicPlot.ExtraLines, MosaicPlot.ExtraLineAddEnds, MosaicPlot.GridLine1(0), MosaicPlot.GridLine2(0), MosaicPlot.GridLine1(1), MosaicPlot.GridLine2(1))
                RebuildLegendLines()
            ElseIf nm = ComboBoxNC3.Name Then
                MosaicPlot.GridLine2(1).Txt = ComboBoxNC3.Text
                PlotFormFactory.BuildExtraLines(MosaicPlot.NumExtraLines, MosaicPlot.ExtraLines, MosaicPlot.ExtraLineAddEnds, MosaicPlot.GridLine1(0), MosaicPlot.GridLine2(0), MosaicPlot.GridLine1(1), MosaicPlot.GridLine2(1))
                RebuildLegendLines()
            ElseIf nm = GetVariableComboBox().Name Then
                ' Only this field trims leading and trailing spaces before storing the text.
                MosaicPlot.BarExtendLine.Txt = Trim(GetVariableComboBox().Text)

            End If
            ' This call runs for every sender that passes the guard, including one that matched no
            ' branch, so unknown controls still cause a redraw.
            RequestPlot()
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the list applies the new state, so each branch reads e.NewValue
    ''' rather than the list's current checked items. Only the exact value 1 suppresses the handler;
    ''' any other value lets it run.
    ''' </summary>
    Private Sub OnListItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        If _ignoreItemCheck = 1 Then
            Exit Sub
        End If
        Dim N As Int32
        Dim ds As CheckedListBox = sender
        Dim nm As String = ds.Name
        ' e.Index is 0-based and the legend arrays are used from 1, hence the +1. GroupOrder then
        ' maps the display position to a group, so clicking the first item with GroupOrder(1) = 3
        ' toggles GroupLabels(3). Any state other than Unchecked, Indeterminate included, counts
        ' as shown.
        If nm = GetCheckedListBox2().Name Then
            With MosaicPlot.Legend
                Dim t() As LegendStructures.LegendGroupType = .GroupLabels
                Dim ts() As Int32 = .GroupOrder
                Select Case e.NewValue
                    Case CheckState.Unchecked
                        t(ts(e.Index + 1)).Show = 0
                        ' The panel's enabled state follows only the item just toggled, not
                        ' whether any other group is still shown.
                        GetPanel4().Enabled = False

                    Case Else
                        t(ts(e.Index + 1)).Show = 1
                        GetPanel4().Enabled = True
                End Select
            End With
            RequestPlot()
        ElseIf nm = GetCheckedListBox1().Name Then
            ' _rowOrder turns the list position into a value-label number. Numbers outside 1 to
            ' NumVLab are ignored, and in that case no redraw is requested.
            N = _rowOrder(e.Index + 1)
            With MosaicPlot.Legend
                If N <= .NumVLab And N > 0 Then
                    Dim t() As LegendStructures.LegendGroupType = .ValueLabels2
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            t(N).Show = 0
                            GetControlsPanel().Enabled = False
                        Case Else
                            t(N).Show = 1
                            GetControlsPanel().Enabled = True
                    End Select
                    RequestPlot()
                End If
            End With
        ElseIf nm = GetCheckedListBox28().Name Then
            ' This branch uses the same bounds pattern as the value labels, with _sLabIndexMap and
            ' NumSLab guarding SymbolLabels.
            N = _sLabIndexMap(e.Index + 1)
            With MosaicPlot.Legend
                If N <= .NumSLab And N > 0 Then
                    Dim t() As LegendStructures.LegendGroupType = .SymbolLabels
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            t(N).Show = 0
                            GetStatusPanel().Enabled = False
                        Case Else
                            t(N).Show = 1
                            GetStatusPanel().Enabled = True
                    End Select
                    RequestPlot()
                End If
            End With
        ElseIf nm = GetCheckedListBox3().Name Then
            ' Line entries are indexed directly by position + 1, with no order map and no bounds
            ' check.
            With MosaicPlot
                Dim t() As LegendStructures.ActiveLineStructure = .Line
                Select Case e.NewValue
                    Case CheckState.Unchecked
                        t(e.Index + 1).Active = 0
                        GetPanel43().Enabled = False

                    Case Else
                        t(e.Index + 1).Active = 1
                        GetPanel43().Enabled = True

                End Select
                ' The legend item list is reloaded after the Active flag changes and before the
                ' redraw, using NumLines - 1 as the argument.
                LoadLegendItems(MosaicPlot.NumLines - 1)
                RequestPlot()
            End With
        ElseIf nm = GetCheckedListBox4().Name Then
            With MosaicPlot.ExtraSymbols
                Dim t() As LegendStructures.SymbolRefStructure = .Ref
                Select Case e.NewValue
                    Case CheckState.Unchecked
                        t(e.Index + 1).Active = 0
                        GetPanel34().Enabled = False

                    Case Else
                        t(e.Index + 1).Active = 1
                        GetPanel34().Enabled = True

                End Select
                ' The legend symbols are refreshed from the updated Active flags before the plot
                ' is requested.
                UpdateLegendSymbols()
                RequestPlot()
            End With
        ElseIf nm = GetCheckedListBox5().Name Then
            ' Comment lines are also indexed directly by position + 1, and toggling one only flips
            ' its flag and redraws, with no extra legend rebuild.
            With MosaicPlot.Labs
                Dim t() As LegendStructures.TextLineStructure = .Comments
                Select Case e.NewValue
                    Case CheckState.Unchecked
                        t(e.Index + 1).Active = 0
                        GetPanel232().Enabled = False

                    Case Else
                        t(e.Index + 1).Active = 1
                        GetPanel232().Enabled = True

                End Select
                RequestPlot()
            End With

        End If
    End Sub

End Class
End Namespace
