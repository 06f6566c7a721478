' Event handlers for the rose plot form's style split buttons, plus the helpers that fill its line
' and legend lists. Each style handler casts the sender to a SplitButton and compares its Name
' with known buttons to pick the matching _rosePlot element. It then hands that element to a
' PlotRenderer3, AxisHelper or PlotFormFactory routine. Every style handler except the reset ones
' then calls StartPlotWorker. Each button kind (line style, fill, symbol) has three handlers: one
' applies the picked list entry, one sets _ghostAction and opens an edit dialog with
' _drawOrderCount, and one refills the button's list.
Imports Reporting
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
   Inherits Form

   ''' <summary>
   ''' Converts the zero-based SelectedIndex to a one-based style index, so picking the third entry
   ''' gives index 3. If the sender's Name matches no known button, no element is changed, but
   ''' StartPlotWorker still runs.
   ''' </summary>
   Private Sub OnElementSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

      Dim index As Integer
      Dim sb As SplitButton
      Dim commandText As String

      sb = CType(sender, SplitButton)
      index = sb.SelectedIndex + 1
      commandText = sb.Name

      If commandText = Me.ExportSplitButton2.Name Then
         PlotRenderer3.DrawLinePreview(index, ExportSplitButton2, _rosePlot.PlotData.BackgroundFrame)

      ElseIf commandText = Me.SplitButton01.Name Then
         PlotRenderer3.DrawLinePreview(index, SplitButton01, _rosePlot.Legend.Frame)

      ElseIf commandText = Me.SplitButton.Name Then
         ' The line is the one selected in CheckedList2 plus one, because PopulateLineList adds
         ' item k for Line(k + 1).
         PlotRenderer3.DrawLinePreview(index, SplitButton, _rosePlot.Line(CheckedList2.SelectedIndex + 1).Line)

      ElseIf commandText = Me.SplitButton12.Name Then
         PlotRenderer3.DrawLinePreview(index, SplitButton12, _rosePlot.ReferenceCircle)

      ElseIf commandText = Me.SplitButton36.Name Then
         PlotRenderer3.DrawLinePreview(index, SplitButton36, _rosePlot.MagnitudeCircles)

      ElseIf commandText = Me.SplitButton44.Name Then
         PlotRenderer3.DrawLinePreview(index, SplitButton44, _rosePlot.MagnitudeLine)

      ElseIf commandText = Me.ExportSplitButton.Name Then
         PlotRenderer3.DrawLinePreview(index, ExportSplitButton, _rosePlot.RadialAxesLine)

      End If

      StartPlotWorker()

   End Sub

   ''' <summary>
   ''' Each branch stores its own _ghostAction code before the dialog opens. Every dialog call
   ''' passes both the element's line and its AddEnds value.
   ''' </summary>
   Private Sub ApplyElementFrame(ByVal sender As System.Object, ByVal e As System.EventArgs)

      Dim number As Integer
      Dim sb As SplitButton
      Dim commandText As String

      sb = CType(sender, SplitButton)
      commandText = sb.Name

      If commandText = Me.ExportSplitButton2.Name Then
         _ghostAction = 329
         AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55907), ExportSplitButton2, _rosePlot.PlotData.BackgroundFrame, _rosePlot.PlotData.BackgroundFrameAddEnds, _drawOrderCount)

      ElseIf commandText = Me.SplitButton01.Name Then
         _ghostAction = 319
         AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55964), SplitButton01, _rosePlot.Legend.Frame, _rosePlot.Legend.FrameAddEnds, _drawOrderCount)

      ElseIf commandText = Me.SplitButton.Name Then
         number = CheckedList2.SelectedIndex + 1
         _ghostAction = 320
         AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56013) & number.ToString & StringTable.ReadString(55239), SplitButton, _rosePlot.Line(number).Line, _rosePlot.Line(number).LineAddEnds, _drawOrderCount)

      ElseIf commandText = Me.SplitButton12.Name Then
         _ghostAction = 623
         AxisHelper.ShowLineStyleDialog(StringTable.ReadString(336987), SplitButton12, _rosePlot.ReferenceCircle, _rosePlot.ReferenceCircleAddEnds, _drawOrderCount)

      ElseIf commandText = Me.SplitButton36.Name Then
         _ghostAction = 626
         AxisHelper.ShowLineStyleDialog(StringTable.ReadString(337044), SplitButton36, _rosePlot.MagnitudeCircles, _rosePlot.MagnitudeCirclesAddEnds, _drawOrderCount)

      ElseIf commandText = Me.SplitButton44.Name Then
         _ghostAction = 627
         AxisHelper.ShowLineStyleDialog(StringTable.ReadString(337101), SplitButton44, _rosePlot.MagnitudeLine, _rosePlot.MagnitudeLineAddEnds, _drawOrderCount)

      ElseIf commandText = Me.ExportSplitButton.Name Then
         _ghostAction = 628
         AxisHelper.ShowLineStyleDialog(StringTable.ReadString(337144), ExportSplitButton, _rosePlot.RadialAxesLine, _rosePlot.RadialAxesLineAddEnds, _drawOrderCount)

      End If

      StartPlotWorker()

   End Sub

   ''' <summary>
   ''' Passes a fixed index of 0 rather than one derived from the button's selection.
   ''' </summary>
   Private Sub ClearElementSelection(ByVal sender As System.Object, ByVal e As System.EventArgs)

      Dim index As Integer = 0
      Dim sb As SplitButton = CType(sender, SplitButton)
      PlotRenderer3.ConfigureSplitButtonVariant(index, sb)

   End Sub

   ''' <summary>
   ''' Same one-based index derivation as the line-style handler, here applied to fill elements,
   ''' with a constant first argument of 1.
   ''' </summary>
   Private Sub OnFillColorSelected(ByVal sender As System.Object, ByVal e As System.EventArgs)

      Dim index As Integer
      Dim sb As SplitButton
      Dim commandText As String

      sb = CType(sender, SplitButton)
      index = sb.SelectedIndex + 1
      commandText = sb.Name

      If commandText = Me.SplitButtonSlot054.Name Then
         PlotRenderer3.UpdateSplitButtonImage(1, index, SplitButtonSlot054, _rosePlot.PlotData.BackgroundFill)

      ElseIf commandText = Me.SplitButtonSlot052.Name Then
         PlotRenderer3.UpdateSplitButtonImage(1, index, SplitButtonSlot052, _rosePlot.PlotData.InteriorFill)

      ElseIf commandText = Me.SplitButton02.Name Then
         PlotRenderer3.UpdateSplitButtonImage(1, index, SplitButton02, _rosePlot.Legend.Fill)

      ElseIf commandText = Me.SplitButton3.Name Then
         PlotRenderer3.UpdateSplitButtonImage(1, index, SplitButton3, _rosePlot.AlternateBinFill1)

      ElseIf commandText = Me.SplitButton1.Name Then
         PlotRenderer3.UpdateSplitButtonImage(1, index, SplitButton1, _rosePlot.AlternateBinFill2)

      End If

      StartPlotWorker()

   End Sub

   ''' <summary>
   ''' Mirrors ApplyElementFrame for fills: each branch sets its own _ghostAction code, then
   ''' EditFill receives the button, the fill and _drawOrderCount.
   ''' </summary>
   Private Sub ApplyFillColor(ByVal sender As System.Object, ByVal e As System.EventArgs)

      Dim sb As SplitButton
      Dim commandText As String

      sb = CType(sender, SplitButton)
      commandText = sb.Name

      If commandText = Me.SplitButtonSlot054.Name Then
         _ghostAction = 44
         PlotRenderer3.EditFill(SplitButtonSlot054, _rosePlot.PlotData.BackgroundFill, _drawOrderCount)

      ElseIf commandText = Me.SplitButtonSlot052.Name Then
         _ghostAction = 45
         PlotRenderer3.EditFill(SplitButtonSlot052, _rosePlot.PlotData.InteriorFill, _drawOrderCount)

      ElseIf commandText = Me.SplitButton02.Name Then
         _ghostAction = 43
         PlotRenderer3.EditFill(SplitButton02, _rosePlot.Legend.Fill, _drawOrderCount)

      ElseIf commandText = Me.SplitButton3.Name Then
         _ghostAction = 629
         PlotRenderer3.EditFill(SplitButton3, _rosePlot.AlternateBinFill1, _drawOrderCount)

      ElseIf commandText = Me.SplitButton1.Name Then
         _ghostAction = 630
         PlotRenderer3.EditFill(SplitButton1, _rosePlot.AlternateBinFill2, _drawOrderCount)

      End If

      StartPlotWorker()

   End Sub

   Private Sub ResetFillSelection(ByVal sender As System.Object, ByVal e As System.EventArgs)

      Dim sb As SplitButton = CType(sender, SplitButton)
      PlotRenderer3.PopulateSplitButtonImages(sb)

   End Sub

   ''' <summary>
   ''' Only ExtraSymbolSplitButton is handled. The symbol group is the CheckedList3 selection plus
   ''' one. The group is loaded first, then drawn into the button's Image so the button shows the
   ''' new symbol.
   ''' </summary>
   Private Sub OnSymbolImageSelected(ByVal sender As System.Object, ByVal e As System.EventArgs)

      Dim index As Integer
      Dim sb As SplitButton
      Dim commandText As String

      sb = CType(sender, SplitButton)
      index = sb.SelectedIndex + 1
      commandText = sb.Name

      If commandText = Me.ExtraSymbolSplitButton.Name Then
         Dim number As Integer
         number = CheckedList3.SelectedIndex + 1
         AxisHelper.LoadSymbolStructureByIndex(index, _rosePlot.ExtraSymbols.Group(number))
         PlotFormFactory.DrawSymbolImage(3, _rosePlot.ExtraSymbols.Group(number), ExtraSymbolSplitButton.Image)
      End If

      StartPlotWorker()

   End Sub

   Private Sub ApplySymbolImage(ByVal sender As System.Object, ByVal e As System.EventArgs)

      Dim sb As SplitButton
      Dim commandText As String

      sb = CType(sender, SplitButton)
      commandText = sb.Name

      If commandText = Me.ExtraSymbolSplitButton.Name Then
         Dim number As Integer
         number = CheckedList3.SelectedIndex + 1
         ' _counterA keeps the edited group number next to the _ghostAction code.
         _ghostAction = 46
         _counterA = number
         PlotRenderer3.EditSymbol(_rosePlot.ExtraSymbols.Group(number), "Format extra symbol " & number.ToString, _drawOrderCount)
         PlotFormFactory.DrawSymbolImage(3, _rosePlot.ExtraSymbols.Group(number), ExtraSymbolSplitButton.Image)
      End If

      StartPlotWorker()

   End Sub

   Private Sub ResetSymbolSelection(ByVal sender As System.Object, ByVal e As System.EventArgs)

      Dim sb As SplitButton = CType(sender, SplitButton)
      PlotRenderer3.LoadExtendedButtons(sb)

   End Sub

   ''' <summary>
   ''' The picture display mode changes only while _handlersActive is set, so checkbox changes made
   ''' while it is False never reach PlotPictureBox.
   ''' </summary>
   Private Sub OnPictureCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowValuesCheckBox.CheckedChanged

      If _handlersActive Then
         Dim active As Boolean = ShowValuesCheckBox.Checked
         ChartHelpers.ApplyPictureDisplayMode(active, PlotPictureBox, 0)
      End If

   End Sub

   ''' <summary>
   ''' Recomputes four 0/1 flags from the axis settings. Axes 2 and 3 drive _counterF (major tick,
   ''' major grid, ref) and _counterH (minor tick or grid). Axes 0 and 1 drive _counterG and
   ''' _counterI the same way. Any one active element sets its flag.
   ''' </summary>
   Private Sub UpdateGridFlags()

      _counterF = 0
      _counterH = 0
      _counterG = 0
      _counterI = 0
      If _rosePlot.Axis(2).TickMinor.Active <> 0 Then _counterH = 1
      If _rosePlot.Axis(3).TickMinor.Active <> 0 Then _counterH = 1
      If _rosePlot.Axis(2).GridMinor.Active <> 0 Then _counterH = 1
      If _rosePlot.Axis(3).GridMinor.Active <> 0 Then _counterH = 1
      If _rosePlot.Axis(0).TickMinor.Active <> 0 Then _counterI = 1
      If _rosePlot.Axis(1).TickMinor.Active <> 0 Then _counterI = 1
      If _rosePlot.Axis(0).GridMinor.Active <> 0 Then _counterI = 1
      If _rosePlot.Axis(1).GridMinor.Active <> 0 Then _counterI = 1

      If _rosePlot.Axis(2).TickMajor.Active <> 0 Then _counterF = 1
      If _rosePlot.Axis(2).GridMajor.Active <> 0 Then _counterF = 1
      If _rosePlot.Axis(2).Ref.Active <> 0 Then _counterF = 1
      If _rosePlot.Axis(3).TickMajor.Active <> 0 Then _counterF = 1
      If _rosePlot.Axis(3).GridMajor.Active <> 0 Then _counterF = 1
      If _rosePlot.Axis(3).Ref.Active <> 0 Then _counterF = 1

      If _rosePlot.Axis(0).TickMajor.Active <> 0 Then _counterG = 1
      If _rosePlot.Axis(0).GridMajor.Active <> 0 Then _counterG = 1
      If _rosePlot.Axis(0).Ref.Active <> 0 Then _counterG = 1
      If _rosePlot.Axis(1).TickMajor.Active <> 0 Then _counterG = 1
      If _rosePlot.Axis(1).GridMajor.Active <> 0 Then _counterG = 1
      If _rosePlot.Axis(1).Ref.Active = 1 Then _counterG = 1

      ' A Scale of 2 overrides the flags set above. For example, if Axis(0).GridMajor is active
      ' and Axis(1).Scale is 2, _counterG still ends at 0. Scale 1 or any other value leaves the
      ' flags unchanged.
      Select Case _rosePlot.Axis(1).Scale
         Case 1
         Case 2
            _counterG = 0
            _counterI = 0
      End Select

      Select Case _rosePlot.Axis(2).Scale
         Case 1
         Case 2
            _counterF = 0
            _counterH = 0
      End Select

   End Sub

   ''' <summary>
   ''' Writes the clicked item's text, parsed as an integer, into the NumericUpDown that opened the
   ''' context menu; an item "5" sets Value to 5. Text that is not an integer makes the conversion
   ''' throw, and a value outside the control's Minimum to Maximum range makes the Value setter
   ''' throw.
   ''' </summary>
   Private Sub OnNumericMenuItemClick(sender As Object, e As EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
      Dim tsmi As ToolStripMenuItem
      Dim cms As ContextMenuStrip
      Dim cb As NumericUpDown

      tsmi = CType(sender, ToolStripMenuItem)
      cms = CType(tsmi.Owner, ContextMenuStrip)
      cb = CType(cms.SourceControl, NumericUpDown)

      cb.Value = CType(tsmi.Text, Integer)
   End Sub

   ''' <summary>
   ''' Same behaviour as OnNumericMenuItemClick, for the TSM2 items.
   ''' </summary>
   Private Sub OnNumericMenuItemSelected(sender As Object, e As EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
      Dim tsmi As ToolStripMenuItem
      Dim cms As ContextMenuStrip
      Dim cb As NumericUpDown

      tsmi = CType(sender, ToolStripMenuItem)
      cms = CType(tsmi.Owner, ContextMenuStrip)
      cb = CType(cms.SourceControl, NumericUpDown)

      cb.Value = CType(tsmi.Text, Integer)
   End Sub

   ''' <summary>
   ''' Rebuilds CheckedList2 with one item per line from 1 to NumLines, checked when Active is
   ''' nonzero. CurrentNumber is a zero-based list position.
   ''' </summary>
   Private Sub PopulateLineList(ByVal CurrentNumber As Integer)

      CheckedList2.Items.Clear()
      Dim LineActive As Boolean
      Dim i = 1
      Dim j As Integer = _rosePlot.NumLines
      Do While i <= j
         If _rosePlot.Line(i).Active = 0 Then
            LineActive = False
         Else
            LineActive = True
         End If
         CheckedList2.Items.Add("Line " & i.ToString, LineActive)
         i = i + 1
      Loop

      ' _isBusy is True only while the selection is set, so code reading it during the resulting
      ' selection change sees a change made by this method.
      _isBusy = True
      CheckedList2.SelectedIndex = CurrentNumber
      _isBusy = False

   End Sub

   Private Sub PopulateLegendList(ByVal CurrentNumber As Integer)

      CheckedListBox2.Items.Clear()

      Dim tempLineActive As Boolean

      Dim j As Integer = 0
      ' Resizes the map to an upper bound of NumVLab and keeps the existing entries.
      ReDim Preserve _indexesC(_rosePlot.Legend.NumVLab)
      Dim i As Integer = 1
      Do While i <= _rosePlot.NumLines
         If _rosePlot.Line(i).Active = 1 Then
            j = j + 1
            _indexesC(j) = i
            If _rosePlot.Legend.ValueLabels2(i).Show = 0 Then
               tempLineActive = False
            Else
               tempLineActive = True
            End If
            CheckedListBox2.Items.Add("Line " & i.ToString, tempLineActive)
         End If
         i = i + 1
      Loop
      i = _rosePlot.NumLines + 1
      Do While i <= _rosePlot.Legend.NumVLab
         j = j + 1
         _indexesC(j) = i
         If _rosePlot.Legend.ValueLabels2(i).Show = 0 Then
            tempLineActive = False
         Else
            tempLineActive = True
         End If
         CheckedListBox2.Items.Add(_rosePlot.Legend.ValueLabels2(i).RefLineLabel, tempLineActive)
         i = i + 1
      Loop

      ' Selects the first item only when something was added, because setting index 0 on an empty
      ' list throws.
      If j > 0 Then
         CheckedListBox2.SelectedIndex = 0
      End If

   End Sub

End Class
End Namespace
