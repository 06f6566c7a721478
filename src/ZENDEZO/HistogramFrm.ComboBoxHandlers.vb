Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
   Inherits Form

   ''' <summary>
   ''' Writes the edited text of the sender box into the plot settings, then redraws. While
   ''' _initialized is False nothing is written and no redraw starts.
   ''' </summary>
   Private Sub OnComboBoxChanged(ByVal Sender As Object, ByVal e As System.EventArgs)

      'This function is called for checking if a text box number value in the Plot Editor
      ' 1. has a change (this function is called when any change has occured and the
      '    TextChanged event has occured)
      '     - This is common for all changes in the Dialog Box Code (using only .Text)
      ' 2. Calls a common sub to set the new value to the Structure Data value
      '    but only if it is changed

      If _initialized = False Then Exit Sub

      ' Dispatch is by control Name, so every box handled here needs a distinct Name; the first
      ' matching Case wins.
      Select Case CType(Sender, System.Windows.Forms.ComboBox).Name

         Case GetComboBox6().Name
            ' List row plus one indexes _tLabIndexes. With no row selected, SelectedIndex is -1
            ' and entry 0 is used.
            _histogram.Legend.TextLabels(_tLabIndexes(GetCheckedListBox1().SelectedIndex + 1)).TxT.Text = GetComboBox6().Text

         Case GetComboBox27().Name
            ' Axis is zero-based, so "1 - 1" is the first of the four axes (0 to 3).
            _histogram.Axis(1 - 1).Label.Text = GetComboBox27().Text

         Case GetComboBox22().Name
            _histogram.Axis(2 - 1).Label.Text = GetComboBox22().Text

         Case ComboBox4.Name
            _histogram.Axis(3 - 1).Label.Text = ComboBox4.Text

         Case ComboBox3.Name
            _histogram.Axis(4 - 1).Label.Text = ComboBox3.Text

         Case NcComboBox5.Name
            _histogram.Labs.Title1(2).Text = NcComboBox5.Text

         Case GetComboBox23().Name
            _histogram.Labs.Title2(2).Text = GetComboBox23().Text

         Case GetComboBox3().Name
            _histogram.Labs.Title1(3).Text = GetComboBox3().Text

         Case GetComboBox12().Name
            _histogram.Labs.Title2(3).Text = GetComboBox12().Text

         Case NcComboBox3.Name
            _histogram.Labs.Title1(0).Text = NcComboBox3.Text

         Case NcComboBox4.Name
            _histogram.Labs.Title2(0).Text = NcComboBox4.Text

         Case NcComboBox2.Name
            _histogram.Labs.Title1(1).Text = NcComboBox2.Text

         Case NcComboBox1.Name
            _histogram.Labs.Title2(1).Text = NcComboBox1.Text

         Case GetComboBoxNc41().Name
            _histogram.Legend.Label.Text = GetComboBoxNc41().Text

         Case GetComboBoxNc46().Name
            _histogram.Legend.Label2.Text = GetComboBoxNc46().Text

         Case GetComboBox36().Name
            ' Axes 0 and 1 share one hold value. The copy keeps them equal, so changing only one
            ' would let them drift apart.
            _histogram.Axis(0).Ref.MaxHold = GetComboBox36().Text
            _histogram.Axis(1).Ref.MaxHold = _histogram.Axis(0).Ref.MaxHold

         Case ComboBox5.Name
            ' Axes 3 and 2 share their reference values the same way axes 0 and 1 do.
            _histogram.Axis(4 - 1).Ref.MaxHold = ComboBox5.Text
            _histogram.Axis(4 - 2).Ref.MaxHold = _histogram.Axis(4 - 1).Ref.MaxHold

         Case ComboBox6.Name
            _histogram.Axis(4 - 1).Ref.MinHold = ComboBox6.Text
            _histogram.Axis(4 - 2).Ref.MinHold = _histogram.Axis(4 - 1).Ref.MinHold

         Case GetComboBox03().Name
            _histogram.Axis(0).Ref.MaxLineStr = GetComboBox03().Text
            _histogram.Axis(1).Ref.MaxLineStr = _histogram.Axis(0).Ref.MaxLineStr

         Case GetComboBox05().Name
            _histogram.Axis(1 - 1).Ref.MinLineStr = GetComboBox05().Text
            _histogram.Axis(1).Ref.MinLineStr = _histogram.Axis(1 - 1).Ref.MinLineStr

         Case GetComboBox4().Name
            _histogram.Axis(4 - 1).Ref.MaxLineStr = GetComboBox4().Text
            _histogram.Axis(4 - 2).Ref.MaxLineStr = _histogram.Axis(4 - 1).Ref.MaxLineStr

         Case GetComboBox5().Name
            _histogram.Axis(4 - 1).Ref.MinLineStr = GetComboBox5().Text
            _histogram.Axis(4 - 2).Ref.MinLineStr = _histogram.Axis(4 - 1).Ref.MinLineStr

         Case ComboBox2.Name
            ' ComboBox2 feeds axis 3 and ComboBox1 feeds axis 2; the numbering is crossed.
            _histogram.Axis(3).CrossesAxis = ComboBox2.Text

         Case ComboBox1.Name
            _histogram.Axis(2).CrossesAxis = ComboBox1.Text

         Case GetComboBox13().Name
            _histogram.Axis(0).CrossesAxis = GetComboBox13().Text

         Case GetComboBox15().Name
            _histogram.Axis(1).CrossesAxis = GetComboBox15().Text

         Case GetComboBox41().Name
            ' Marks that the X extent limits were edited. Text that is not a number is skipped.
            If IsNumeric(GetComboBox41().Text) Then
               _exGroupsChanged = 1
               _histogram.ExtentLimits.XMin = GetComboBox41().Text
            End If

         Case GetComboBox40().Name
            If IsNumeric(GetComboBox40().Text) Then
               _exGroupsChanged = 1
               _histogram.ExtentLimits.XMax = GetComboBox40().Text
            End If

            '************************************************************************ Gridlines

         Case GetComboBoxNc16().Name
            _histogram.GridLine1(0).Txt = GetComboBoxNc16().Text

            ' Any of the four grid line texts rebuilds the extra lines from all four at once. The
            ' legend groups are rebuilt after that.
            PlotFormFactory.BuildExtraLines(_histogram.NumExtraLines, _histogram.ExtraLines, _histogram.ExtraLineAddEnds, _histogram.GridLine1(0), _histogram.GridLine2(0), _histogram.GridLine1(1), _histogram.GridLine2(1))
            RebuildLegendGroups()

         Case GetComboBoxNc11().Name
            _histogram.GridLine2(0).Txt = GetComboBoxNc11().Text

            PlotFormFactory.BuildExtraLines(_histogram.NumExtraLines, _histogram.ExtraLines, _histogram.ExtraLineAddEnds, _histogram.GridLine1(0), _histogram.GridLine2(0), _histogram.GridLine1(1), _histogram.GridLine2(1))
            RebuildLegendGroups()

         Case GetComboBox52().Name
            _histogram.GridLine1(1).Txt = GetComboBox52().Text

            PlotFormFactory.BuildExtraLines(_histogram.NumExtraLines, _histogram.ExtraLines, _histogram.ExtraLineAddEnds, _histogram.GridLine1(0), _histogram.GridLine2(0), _histogram.GridLine1(1), _histogram.GridLine2(1))
            RebuildLegendGroups()

         Case GetComboBox47().Name
            _histogram.GridLine2(1).Txt = GetComboBox47().Text

            PlotFormFactory.BuildExtraLines(_histogram.NumExtraLines, _histogram.ExtraLines, _histogram.ExtraLineAddEnds, _histogram.GridLine1(0), _histogram.GridLine2(0), _histogram.GridLine1(1), _histogram.GridLine2(1))
            RebuildLegendGroups()

      End Select

      ' Runs for every sender that passes the guard, even one that matched no Case.
      Call StartBackgroundRedraw()

   End Sub ' End OnComboBoxChanged
   ''' <summary>
   ''' ItemCheck fires before the item's state changes, so e.NewValue is the state to apply, not the
   ''' list's current state. Unlike the combo handler, this has no _initialized guard.
   ''' </summary>
   Private Sub CheckedItemChanged(ByVal Sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
      Dim i, iPos As Integer
      Select Case CType(Sender, System.Windows.Forms.CheckedListBox).Name
         Case GetCheckedListBox1().Name
            ' List row 0 maps to _tLabIndexes(1); the map is offset by one.
            iPos = _tLabIndexes(e.Index + 1)
            ' Only act if legend prop is NOT being read in
            If iPos <= _histogram.Legend.NumTLab And iPos > 0 Then
               With _histogram.Legend.TextLabels(iPos)
                  If e.NewValue = CheckState.Unchecked Then
                     ' Show is stored as 0 or 1, and the option panels are enabled to match the
                     ' tick.
                     .Show = 0
                     GetPanel83().Enabled = False
                     GetPanel6().Enabled = False
                  Else
                     .Show = 1
                     GetPanel83().Enabled = True
                     GetPanel6().Enabled = True
                  End If
               End With
               Call StartBackgroundRedraw()
            End If

         Case GetCheckedListBoxControl40().Name
            i = _vLabIndexes(e.Index + 1)
            ' Only act if legend prop is NOT being read in
            If i <= _histogram.Legend.NumVLab And i > 0 Then
               With _histogram.Legend.ValueLabels2(i)
                  If e.NewValue = CheckState.Unchecked Then
                     .Show = 0
                     GetPanelControl42().Enabled = False
                  Else
                     .Show = 1
                     GetPanelControl42().Enabled = True
                  End If
               End With
               Call StartBackgroundRedraw()
            End If

            '*********************************************************************************
         Case GetCheckedListBox12().Name
            With _histogram.Line(e.Index + 1)
               If e.NewValue = CheckState.Unchecked Then
                  .Active = 0
                  panelNC5.Enabled = False
               Else
                  .Active = 1
                  panelNC5.Enabled = True
               End If
            End With

            ' Passes NumLines - 1 to PopulateLegendList2.
            PopulateLegendList2(_histogram.NumLines - 1) ' Added to remove extra blank line

            Call StartBackgroundRedraw()
            '*********************************************************************************
         Case GetCheckedListBox2().Name
            With _histogram.Labs.Comments(e.Index + 1)
               If e.NewValue = CheckState.Unchecked Then
                  .Active = 0
                  PanelNC7.Enabled = False
               Else
                  .Active = 1
                  PanelNC7.Enabled = True
               End If
            End With

            Call StartBackgroundRedraw()

      End Select
   End Sub ' End CheckedItemChanged
   ''' <summary>
   ''' Handles the bin unit box. The text is parsed with PlotRenderer3.ParseAbsoluteDouble before it
   ''' is stored.
   ''' </summary>
   Private Sub BinUnitChanged(ByVal Sender As Object, ByVal e As System.EventArgs)

      'This function is called for checking if a text box number value in the Plot Editor
      ' 1. has a change (this function is called when any change has occured and the
      '    TextChanged event has occured)
      '     - This is common for all changes in the Dialog Box Code (using only .Text)
      ' 2. Calls a common sub to set the new value to the Structure Data value
      '    but only if it is changed

      If _initialized = False Then Exit Sub

      Select Case CType(Sender, System.Windows.Forms.ComboBox).Name

         Case GetComboBoxTwo().Name
            _histogram.HistoParameters.BinUnitIn = PlotRenderer3.ParseAbsoluteDouble(GetComboBoxTwo().Text)

      End Select

      ' The redraw also starts when the sender is not the bin unit box.
      Call StartBackgroundRedraw()

   End Sub ' End BinUnitChanged
End Class
End Namespace
