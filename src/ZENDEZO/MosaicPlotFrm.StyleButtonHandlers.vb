' Event handlers for the mosaic plot form's style split buttons and its two sets of numeric
' context menu items. Each split-button handler casts the sender, picks a branch by comparing the
' sender's Name with the form's buttons, and passes the matching MosaicPlot style structure to an
' AxisHelper, PlotRenderer3 or PlotFormFactory routine. Most editing branches first store a code
' in _ghostAction, and some also store a row index in _dataRows. Some branches use a list box's
' selection to choose which indexed line or symbol group to edit. The editing handlers end with
' RequestPlot so the plot is redrawn. The menu handlers write a menu item's number into the
' NumericUpDown that opened the menu.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
   Inherits Form

   ''' <summary>
   ''' Opens the line style dialog for whichever line-style button was clicked. Select Case tests
   ''' the cases in order and runs only the first whose Name matches. A sender that matches no case
   ''' changes nothing, but RequestPlot still runs.
   ''' </summary>
   Private Sub SplitButtonClick(ByVal Sender As Object, ByVal EventArgs As EventArgs)
      Dim BB As RenlevoControls.SplitButton = Sender
      Dim vIndex As Integer
      Dim lineButton As Button
      Select Case BB.Name
         Case SplitButton30.Name
            _ghostAction = 301
            lineButton = SplitButton30
            ' The dialog title comes from the string table by number. The dialog receives the axis
            ' line structure and its LineAddEnds setting. Afterwards the local Button is cast back
            ' so the field keeps its SplitButton type.
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55254), lineButton, MosaicPlot.Axis(0).Line, MosaicPlot.Axis(0).LineAddEnds, FormKind)
            SplitButton30 = CType(lineButton, RenlevoControls.SplitButton)
         Case SplitButton51.Name
            _ghostAction = 302
            lineButton = SplitButton51
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55297), lineButton, MosaicPlot.Axis(1).Line, MosaicPlot.Axis(1).LineAddEnds, FormKind)
            SplitButton51 = CType(lineButton, RenlevoControls.SplitButton)
         Case SplitButton52.Name
            _ghostAction = 303
            lineButton = SplitButton52
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55342), lineButton, MosaicPlot.Axis(2).Line, MosaicPlot.Axis(2).LineAddEnds, FormKind)
            SplitButton52 = CType(lineButton, RenlevoControls.SplitButton)
         Case SplitButton31.Name
            _ghostAction = 304
            lineButton = SplitButton31
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55383), lineButton, MosaicPlot.Axis(3).Line, MosaicPlot.Axis(3).LineAddEnds, FormKind)
            SplitButton31 = CType(lineButton, RenlevoControls.SplitButton)


         ' This case is matched through the GetSplitButton getter, but the result is written to
         ' the SplitButton field.
         Case GetSplitButton().Name
            _ghostAction = 573
            lineButton = GetSplitButton()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88694), lineButton, MosaicPlot.BarS.ConnectBetweenMeans.Line, MosaicPlot.BarS.ConnectBetweenMeans.LineAddEnds, FormKind)
            SplitButton = CType(lineButton, RenlevoControls.SplitButton)

         Case SplitButton6.Name
            _ghostAction = 305
            lineButton = SplitButton6
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88771), lineButton, MosaicPlot.Axis(0).GridMajor.Line, MosaicPlot.Axis(0).GridMajor.LineAddEnds, FormKind)
            SplitButton6 = CType(lineButton, RenlevoControls.SplitButton)
            ' The major grid is edited only through axis 0. Axis 1 then gets a Clone of the
            ' result, so both axes show the same major grid style.
            MosaicPlot.Axis(1).GridMajor.Line = CType(MosaicPlot.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)

         Case SplitButton5.Name
            _ghostAction = 306
            lineButton = SplitButton5
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88852), lineButton, MosaicPlot.Axis(0).GridMinor.Line, MosaicPlot.Axis(0).GridMinor.LineAddEnds, FormKind)
            SplitButton5 = CType(lineButton, RenlevoControls.SplitButton)
            ' The minor grid follows the same rule: axis 0 is edited and axis 1 receives a clone
            ' of the result.
            MosaicPlot.Axis(1).GridMinor.Line = CType(MosaicPlot.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)

         Case SplitButton2.Name
            _ghostAction = 307
            lineButton = SplitButton2
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88933), lineButton, MosaicPlot.Axis(3).GridMajor.Line, MosaicPlot.Axis(3).GridMajor.LineAddEnds, FormKind)
            SplitButton2 = CType(lineButton, RenlevoControls.SplitButton)
            ' For the other pair, axis 3 is edited and axis 2 receives the clone.
            MosaicPlot.Axis(2).GridMajor.Line = CType(MosaicPlot.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)

         Case SplitButton13.Name
            _ghostAction = 308
            lineButton = SplitButton13
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88990), lineButton, MosaicPlot.Axis(3).GridMinor.Line, MosaicPlot.Axis(3).GridMinor.LineAddEnds, FormKind)
            SplitButton1 = CType(lineButton, RenlevoControls.SplitButton)
            MosaicPlot.Axis(2).GridMinor.Line = CType(MosaicPlot.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)


         Case ColourSplitButton.Name
            _ghostAction = 333
            lineButton = ColourSplitButton
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89075), lineButton, MosaicPlot.BarExtendLine.Line, MosaicPlot.BarExtendLine.LineAddEnds, FormKind)
            ColourSplitButton = CType(lineButton, RenlevoControls.SplitButton)

         Case SplitButton8.Name
            _ghostAction = 309
            lineButton = SplitButton8
            ' GridLine1 and GridLine2 are each edited at index 1 here and at index 0 in later
            ' cases. The GridLine1 branches both use the same title string.
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89132), lineButton, MosaicPlot.GridLine1(1).Line, MosaicPlot.GridLine1(1).LineAddEnds, FormKind)
            SplitButton8 = CType(lineButton, RenlevoControls.SplitButton)

         Case SplitButton7.Name
            _ghostAction = 310
            lineButton = SplitButton7
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89211), lineButton, MosaicPlot.GridLine2(1).Line, MosaicPlot.GridLine2(1).LineAddEnds, FormKind)
            SplitButton7 = CType(lineButton, RenlevoControls.SplitButton)

         Case SplitButton4.Name
            _ghostAction = 311
            lineButton = SplitButton4
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89132), lineButton, MosaicPlot.GridLine1(0).Line, MosaicPlot.GridLine1(0).LineAddEnds, FormKind)
            SplitButton4 = CType(lineButton, RenlevoControls.SplitButton)

         Case SplitButton3.Name
            _ghostAction = 312
            lineButton = SplitButton3
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89290), lineButton, MosaicPlot.GridLine2(0).Line, MosaicPlot.GridLine2(0).LineAddEnds, FormKind)
            SplitButton3 = CType(lineButton, RenlevoControls.SplitButton)


         Case SplitButton9.Name
            _ghostAction = 329
            lineButton = SplitButton9
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55907), lineButton, MosaicPlot.PD.BackgroundFrame, MosaicPlot.PD.BackgroundFrameAddEnds, FormKind)
            SplitButton9 = CType(lineButton, RenlevoControls.SplitButton)

         Case SplitButton1.Name
            _ghostAction = 319
            lineButton = SplitButton1
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55964), lineButton, MosaicPlot.Legend.Frame, MosaicPlot.Legend.FrameAddEnds, FormKind)
            SplitButton13 = CType(lineButton, RenlevoControls.SplitButton)

         Case GetSplitButton12().Name
            ' The list box index is zero-based and Line is indexed from one. For example,
            ' selecting the third entry (index 2) edits Line(3), and the dialog title contains
            ' "3". With no selection, SelectedIndex is -1, which gives Line(0).
            vIndex = GetCheckedListBox3().SelectedIndex + 1
            _ghostAction = 320
            lineButton = GetSplitButton12()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56013) & vIndex.ToString & StringTable.ReadString(55239), lineButton, MosaicPlot.Line(vIndex).Line, MosaicPlot.Line(vIndex).LineAddEnds, FormKind)
            SplitButton12 = CType(lineButton, RenlevoControls.SplitButton)


      End Select
      RequestPlot()
   End Sub

   ''' <summary>
   ''' Always passes variant index 0 with the clicked button to ConfigureSplitButtonVariant. Nothing
   ''' is redrawn here.
   ''' </summary>
   Private Sub ClearFillSelection(ByVal Sender As Object, ByVal EventArgs As EventArgs)
      Dim vIndex As Integer
      Dim BB As RenlevoControls.SplitButton = Sender
      vIndex = 0

      PlotRenderer3.ConfigureSplitButtonVariant(vIndex, BB)
   End Sub

   ''' <summary>
   ''' Applies the fill chosen from a split button's drop-down list to the background, interior or
   ''' legend fill structure, then redraws the plot.
   ''' </summary>
   Private Sub ApplyFillColor(ByVal Sender As Object, ByVal EventArgs As EventArgs)
      Dim vIndex As Integer
      Dim BB As RenlevoControls.SplitButton = Sender
      Dim fillButton As RenlevoControls.SplitButton
      ' The drop-down choice is turned into a one-based index. For example, the first entry
      ' (SelectedIndex 0) gives 1.
      vIndex = BB.SelectedIndex + 1
      Select Case BB.Name
         Case GetSplitButton10().Name
            fillButton = GetSplitButton10()
            ' Every branch passes the literal 1 as the first argument. Only the button and the
            ' target fill structure differ between branches.
            PlotRenderer3.UpdateSplitButtonImage(1, vIndex, fillButton, MosaicPlot.PD.BackgroundFill)
            SplitButton10 = fillButton
         Case GetSplitButton11().Name
            fillButton = GetSplitButton11()
            PlotRenderer3.UpdateSplitButtonImage(1, vIndex, fillButton, MosaicPlot.PD.InteriorFill)
            SplitButton11 = fillButton
         Case GetSplitButton22().Name
            fillButton = GetSplitButton22()
            PlotRenderer3.UpdateSplitButtonImage(1, vIndex, fillButton, MosaicPlot.Legend.Fill)
            SplitButton22 = fillButton
      End Select
      RequestPlot()

   End Sub

   ''' <summary>
   ''' Opens the full fill editor for the same three buttons that ApplyFillColor handles. Each
   ''' branch stores its own action code before editing.
   ''' </summary>
   Private Sub PickFillColor(ByVal Sender As Object, ByVal EventArgs As EventArgs)
      Dim BB As RenlevoControls.SplitButton = Sender
      Dim fillButton As Button
      Select Case BB.Name
         Case GetSplitButton10().Name
            _ghostAction = 44
            fillButton = GetSplitButton10()
            PlotRenderer3.EditFill(fillButton, MosaicPlot.PD.BackgroundFill, FormKind)
            SplitButton10 = CType(fillButton, RenlevoControls.SplitButton)
         Case GetSplitButton11().Name
            _ghostAction = 45
            fillButton = GetSplitButton11()
            PlotRenderer3.EditFill(fillButton, MosaicPlot.PD.InteriorFill, FormKind)
            SplitButton11 = CType(fillButton, RenlevoControls.SplitButton)
         Case GetSplitButton22().Name
            _ghostAction = 43
            fillButton = GetSplitButton22()
            PlotRenderer3.EditFill(fillButton, MosaicPlot.Legend.Fill, FormKind)
            SplitButton22 = CType(fillButton, RenlevoControls.SplitButton)
      End Select
      RequestPlot()
   End Sub

   ''' <summary>
   ''' Hands the clicked button to PopulateSplitButtonImages. This handler does not request a
   ''' redraw.
   ''' </summary>
   Private Sub ClearColorSelection(ByVal Sender As Object, ByVal EventArgs As EventArgs)
      Dim BB As RenlevoControls.SplitButton = Sender
      PlotRenderer3.PopulateSplitButtonImages(BB)
   End Sub

   ''' <summary>
   ''' Applies a symbol picked from the button's list to the symbol group chosen in the checked list
   ''' box, then redraws the button's image from the updated group. Any other sender only triggers
   ''' RequestPlot.
   ''' </summary>
   Private Sub SetSymbolImage(ByVal Sender As Object, ByVal EventArgs As EventArgs)
      Dim BB As RenlevoControls.SplitButton = Sender
      Dim vIndex As Integer = BB.SelectedIndex + 1
      Dim vIndex2 As Integer
      Select Case BB.Name
         Case GetSplitButton43().Name
            ' Both indexes are one-based. For example, list entry 0 with drop-down entry 4 loads
            ' symbol style 5 into Group(1).
            vIndex2 = GetCheckedListBox4().SelectedIndex + 1
            AxisHelper.LoadSymbolStructureByIndex(vIndex, MosaicPlot.ExtraSymbols.Group(vIndex2))
            PlotFormFactory.DrawSymbolImage(3, MosaicPlot.ExtraSymbols.Group(vIndex2), GetSplitButton43().Image)
      End Select
      RequestPlot()
   End Sub

   ''' <summary>
   ''' For the extra-symbols button, this opens the symbol editor on the selected group and
   ''' refreshes the button image. Before that, _dataRows is set to the one-based group index.
   ''' </summary>
   Private Sub RenameSymbolGroup(ByVal Sender As Object, ByVal EventArgs As EventArgs)
      Dim BB As RenlevoControls.SplitButton = Sender
      Dim vIndex As Integer
      Dim vLabel As String = Nothing
      Dim vIndex2 As Integer
      Select Case BB.Name
         Case GetSplitButton43().Name
            vIndex = GetCheckedListBox4().SelectedIndex + 1
            _ghostAction = 46
            _dataRows = vIndex
            PlotRenderer3.EditSymbol(MosaicPlot.ExtraSymbols.Group(vIndex), StringTable.ReadString(56079) & vIndex.ToString, FormKind)
            PlotFormFactory.DrawSymbolImage(3, MosaicPlot.ExtraSymbols.Group(vIndex), GetSplitButton43().Image)
         Case Else
            ' Other buttons get their number from SplitTrailingInteger applied to the button's
            ' Name. That number goes into _dataRows along with action code 47.
            SeriesModule.SplitTrailingInteger(BB.Name, vLabel, vIndex2)
            ' A number of 0 selects one fixed label. Any other number selects a different label
            ' followed by that number.
            If vIndex2 = 0 Then
               vLabel = StringTable.ReadString(89365)
            Else
               vLabel = StringTable.ReadString(89408) & vIndex2.ToString
            End If
            _ghostAction = 47
            _dataRows = vIndex2
      End Select
      RequestPlot()

   End Sub

   ''' <summary>
   ''' Hands the clicked button to LoadExtendedButtons. This handler does not request a redraw.
   ''' </summary>
   Private Sub ToggleSymbolSelection(ByVal Sender As Object, ByVal EventArgs As EventArgs)
      Dim BB As RenlevoControls.SplitButton = Sender
      PlotRenderer3.LoadExtendedButtons(BB)
   End Sub

   ''' <summary>
   ''' Works for any NumericUpDown whose ContextMenuStrip owns these items, because the target comes
   ''' from the menu's SourceControl. The item's Text must convert with CInt, or an
   ''' InvalidCastException is thrown.
   ''' </summary>
   Private Sub SetValueFromMenuItem(ByVal Sender As Object, ByVal EventArgs As EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
      Dim menu As ContextMenuStrip = CType(CType(Sender, ToolStripMenuItem).Owner, ContextMenuStrip)
      Dim upDown As NumericUpDown = CType(menu.SourceControl, NumericUpDown)
      ' NumericUpDown.Value throws ArgumentOutOfRangeException if the number is outside the
      ' control's Minimum to Maximum range.
      upDown.Value = CInt(CType(Sender, ToolStripMenuItem).Text)
   End Sub

   ''' <summary>
   ''' Same steps as SetValueFromMenuItem, applied to the second set of menu items.
   ''' </summary>
   Private Sub SetValueFromMenuItemAlt(ByVal Sender As Object, ByVal EventArgs As EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
      Dim menu As ContextMenuStrip = CType(CType(Sender, ToolStripMenuItem).Owner, ContextMenuStrip)
      Dim upDown As NumericUpDown = CType(menu.SourceControl, NumericUpDown)
      upDown.Value = CInt(CType(Sender, ToolStripMenuItem).Text)
   End Sub

End Class
End Namespace
