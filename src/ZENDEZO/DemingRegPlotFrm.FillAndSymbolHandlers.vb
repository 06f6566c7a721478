' Event handlers that connect split buttons and context-menu items to the plot's line, fill and
' symbol settings. Each split-button handler finds its sender by comparing the sender's Name with
' the form's buttons and then passes the matching Plot member to an edit dialog or image routine
' in Reporting. The line-style and click handlers also store a numeric code in _ghostAction. The
' line, fill and symbol edit handlers all end with CheckFormCode, while the reset handlers only
' rebuild a button's drop-down images. The menu handlers copy a menu item's number into the
' NumericUpDown that opened the menu.
Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
        Inherits System.Windows.Forms.Form

#Region " Class Level Declarations "

#End Region

#Region " Line Buttons "
    ''' <summary>
    ''' This is the shared handler for the line-style split buttons. The sender's Name picks the
    ''' plot line to edit and the code stored in _ghostAction, and the button is handed back
    ''' through its setter after the dialog.
    ''' </summary>
    Private Sub EditLineSelection(ByVal d As Object, ByVal e As System.EventArgs)
        Dim d1 As RenlevoControls.SplitButton
        Dim index As Integer
        Dim title As String
        Dim btn As Button
        ' The sender must be a SplitButton, because this implicit conversion throws
        ' InvalidCastException for any other control.
        d1 = d
        ' Names are tested in order and the first match wins. A sender whose Name matches no case
        ' skips every dialog but still reaches CheckFormCode.
        Select Case d1.Name
            Case GetSplitButton13().Name
                _ghostAction = 300
                title = CheckBoxNC8.Text & Reporting.StringTable.ReadString(55239)
                btn = GetSplitButton13()
                ' The title for the Line45 dialog is the check box caption followed by a table
                ' string, so changing that caption changes the dialog title too.
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.Line45.Line, Plot.Line45.LineAddEnds, LineDrawMode)
                SplitButton1 = CType(btn, RenlevoControls.SplitButton)
            Case ExportSplitButton().Name
                _ghostAction = 301
                title = Reporting.StringTable.ReadString(55254)
                btn = ExportSplitButton()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.Axis(0).Line, Plot.Axis(0).LineAddEnds, LineDrawMode)
                ExportSplitButton = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton1().Name
                _ghostAction = 302
                title = Reporting.StringTable.ReadString(55297)
                btn = GetSplitButton1()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.Axis(1).Line, Plot.Axis(1).LineAddEnds, LineDrawMode)
                SplitButton12 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton2().Name
                _ghostAction = 303
                title = Reporting.StringTable.ReadString(55342)
                btn = GetSplitButton2()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.Axis(2).Line, Plot.Axis(2).LineAddEnds, LineDrawMode)
                SplitButton22 = CType(btn, RenlevoControls.SplitButton)
            Case PrintSplitButton().Name
                _ghostAction = 304
                title = Reporting.StringTable.ReadString(55383)
                btn = PrintSplitButton()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.Axis(3).Line, Plot.Axis(3).LineAddEnds, LineDrawMode)
                PrintSplitButton = CType(btn, RenlevoControls.SplitButton)
            Case ViewSplitButton().Name
                _ghostAction = 305
                title = Reporting.StringTable.ReadString(55430)
                btn = ViewSplitButton()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.Axis(0).GridMajor.Line, Plot.Axis(0).GridMajor.LineAddEnds, LineDrawMode)
                ViewSplitButton = CType(btn, RenlevoControls.SplitButton)
                ' After the axis 0 major grid is edited, axis 1 receives a clone of it, so one
                ' button styles both axes' major grid. Clone returns Object, which is why the
                ' result is cast back to LineGroupsStructure.
                Plot.Axis(1).GridMajor.Line = CType(Plot.Axis(0).GridMajor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case ZoomSplitButton().Name
                _ghostAction = 306
                title = Reporting.StringTable.ReadString(55499)
                btn = ZoomSplitButton()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.Axis(0).GridMinor.Line, Plot.Axis(0).GridMinor.LineAddEnds, LineDrawMode)
                ZoomSplitButton = CType(btn, RenlevoControls.SplitButton)
                ' The minor grid is mirrored the same way, from axis 0 into axis 1, after the
                ' dialog closes.
                Plot.Axis(1).GridMinor.Line = CType(Plot.Axis(0).GridMinor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case CopySplitButton().Name
                _ghostAction = 309
                title = Reporting.StringTable.ReadString(55568)
                btn = CopySplitButton()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.GridLine1(1).Line, Plot.GridLine1(1).LineAddEnds, LineDrawMode)
                CopySplitButton = CType(btn, RenlevoControls.SplitButton)
            Case SaveSplitButton().Name
                _ghostAction = 310
                title = Reporting.StringTable.ReadString(55635)
                btn = SaveSplitButton()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.GridLine2(1).Line, Plot.GridLine2(1).LineAddEnds, LineDrawMode)
                SaveSplitButton = CType(btn, RenlevoControls.SplitButton)
            Case LayoutSplitButton().Name
                _ghostAction = 307
                title = Reporting.StringTable.ReadString(55702)
                btn = LayoutSplitButton()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.Axis(3).GridMajor.Line, Plot.Axis(3).GridMajor.LineAddEnds, LineDrawMode)
                LayoutSplitButton = CType(btn, RenlevoControls.SplitButton)
                ' Here axis 3 is the source and axis 2 the target, the reverse direction of the
                ' axis 0 and 1 grid buttons above.
                Plot.Axis(2).GridMajor.Line = CType(Plot.Axis(3).GridMajor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case HistorySplitButton().Name
                _ghostAction = 308
                title = Reporting.StringTable.ReadString(55771)
                btn = HistorySplitButton()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.Axis(3).GridMinor.Line, Plot.Axis(3).GridMinor.LineAddEnds, LineDrawMode)
                HistorySplitButton = CType(btn, RenlevoControls.SplitButton)
                ' The minor grid of axis 2 is overwritten by a clone of axis 3's, in the same way
                ' as the major grid.
                Plot.Axis(2).GridMinor.Line = CType(Plot.Axis(3).GridMinor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case HelpSplitButton().Name
                _ghostAction = 311
                title = Reporting.StringTable.ReadString(55568)
                btn = HelpSplitButton()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.GridLine1(0).Line, Plot.GridLine1(0).LineAddEnds, LineDrawMode)
                HelpSplitButton = CType(btn, RenlevoControls.SplitButton)
            Case ToolsSplitButton().Name
                _ghostAction = 312
                title = Reporting.StringTable.ReadString(55840)
                btn = ToolsSplitButton()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.GridLine2(0).Line, Plot.GridLine2(0).LineAddEnds, LineDrawMode)
                ToolsSplitButton = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton14().Name
                _ghostAction = 329
                title = Reporting.StringTable.ReadString(55907)
                btn = GetSplitButton14()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.PlotData.BackgroundFrame, Plot.PlotData.BackgroundFrameAddEnds, LineDrawMode)
                SplitButton2 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton32().Name
                _ghostAction = 319
                title = Reporting.StringTable.ReadString(55964)
                btn = GetSplitButton32()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.Legend.Frame, Plot.Legend.FrameAddEnds, LineDrawMode)
                SplitButton33 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton12().Name
                ' List positions start at 0 while Plot.Line is addressed from 1. Selecting the
                ' third entry (SelectedIndex 2) edits Plot.Line(3), and a SelectedIndex of -1
                ' would give index 0.
                index = GetCheckedListBox05().SelectedIndex + 1
                _ghostAction = 320
                ' The dialog title carries the 1-based line number between two table strings.
                title = Reporting.StringTable.ReadString(56013) & index.ToString() & Reporting.StringTable.ReadString(55239)
                btn = GetSplitButton12()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.Line(index).Line, Plot.Line(index).LineAddEnds, LineDrawMode)
                SplitButton13 = CType(btn, RenlevoControls.SplitButton)
            Case SplitButton1().Name
                _ghostAction = 328
                title = Reporting.StringTable.ReadString(56044)
                btn = SplitButton1()
                Reporting.AxisHelper.ShowLineStyleDialog(title, btn, Plot.SunFlower.Line, Plot.SunFlower.LineAddEnds, LineDrawMode)
                SplitButton1 = CType(btn, RenlevoControls.SplitButton)
        End Select
        ' This runs after every case and also when no case matched.
        CheckFormCode()
    End Sub

    ''' <summary>
    ''' Rebuilds the sender's drop-down through ConfigureSplitButtonVariant, always passing 0 as the
    ''' first argument. The sender must be a SplitButton.
    ''' </summary>
    Private Sub ResetLineStyle(ByVal d As Object, ByVal e As System.EventArgs)
        Dim index As Integer = 0
        Dim d1 As RenlevoControls.SplitButton
        d1 = d
        Reporting.PlotRenderer3.ConfigureSplitButtonVariant(index, d1)
    End Sub
#End Region

#Region " Fill Buttons "
    ''' <summary>
    ''' Runs when an entry is picked from the drop-down list rather than the button body. The list
    ''' position is shifted by one, so the fourth entry (SelectedIndex 3) is passed as 4, together
    ''' with the constant 1 and the fill to update. Unlike the click handler, this leaves
    ''' _ghostAction unchanged.
    ''' </summary>
    Private Sub HandleFillColorChanged(ByVal d As Object, ByVal e As System.EventArgs)
        Dim d1 As RenlevoControls.SplitButton
        Dim index As Integer
        Dim sb As RenlevoControls.SplitButton
        d1 = d
        index = d1.SelectedIndex + 1
        Select Case d1.Name
            ' The two slot buttons are used directly. The other two buttons are fetched through
            ' getters and written back after the update.
            Case SplitButtonSlot02.Name
                Reporting.PlotRenderer3.UpdateSplitButtonImage(1, index, SplitButtonSlot02, Plot.PlotData.BackgroundFill)
            Case SplitButtonSlot01.Name
                Reporting.PlotRenderer3.UpdateSplitButtonImage(1, index, SplitButtonSlot01, Plot.PlotData.InteriorFill)
            Case GetSplitButton38().Name
                sb = GetSplitButton38()
                Reporting.PlotRenderer3.UpdateSplitButtonImage(1, index, sb, Plot.Legend.Fill)
                SplitButton39 = sb
            Case GetSplitButton23().Name
                sb = GetSplitButton23()
                Reporting.PlotRenderer3.UpdateSplitButtonImage(1, index, sb, Plot.Line45Fill)
                SplitButton23 = sb
        End Select
        CheckFormCode()
    End Sub

    ''' <summary>
    ''' A click on the button body opens the fill editor for the matching fill. _ghostAction
    ''' records which fill it was.
    ''' </summary>
    Private Sub HandleFillColorClick(ByVal d As Object, ByVal e As System.EventArgs)
        Dim d1 As RenlevoControls.SplitButton
        Dim btn As Button
        d1 = d
        Select Case d1.Name
            Case SplitButtonSlot02.Name
                _ghostAction = 44
                ' Only the click path records an action code; the selection path above updates the
                ' same fills without one.
                Reporting.PlotRenderer3.EditFill(SplitButtonSlot02, Plot.PlotData.BackgroundFill, LineDrawMode)
            Case SplitButtonSlot01.Name
                _ghostAction = 45
                Reporting.PlotRenderer3.EditFill(SplitButtonSlot01, Plot.PlotData.InteriorFill, LineDrawMode)
            Case GetSplitButton38().Name
                _ghostAction = 43
                btn = GetSplitButton38()
                Reporting.PlotRenderer3.EditFill(btn, Plot.Legend.Fill, LineDrawMode)
                SplitButton39 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton23().Name
                _ghostAction = 50
                btn = GetSplitButton23()
                Reporting.PlotRenderer3.EditFill(btn, Plot.Line45Fill, LineDrawMode)
                SplitButton23 = CType(btn, RenlevoControls.SplitButton)
        End Select
        CheckFormCode()
    End Sub

    ''' <summary>
    ''' Refills the sender's drop-down images through PopulateSplitButtonImages. The sender must be
    ''' a SplitButton.
    ''' </summary>
    Private Sub ResetFillColor(ByVal d As Object, ByVal e As System.EventArgs)
        Dim d1 As RenlevoControls.SplitButton
        d1 = d
        Reporting.PlotRenderer3.PopulateSplitButtonImages(d1)
    End Sub
#End Region

#Region " Symbol Buttons "
    ''' <summary>
    ''' Two selections are combined here. The split button's own drop-down picks the symbol style,
    ''' and the entry selected in GetCheckedListBox06 picks which ExtraSymbols group receives it.
    ''' Both are shifted by one, so choosing style entry 0 for list entry 1 loads style 1 into group
    ''' 2.
    ''' </summary>
    Private Sub HandleSymbolImageChanged(ByVal d As Object, ByVal e As System.EventArgs)
        Dim d1 As RenlevoControls.SplitButton
        Dim index As Integer
        Dim SymbolNumber As Integer
        d1 = d
        index = d1.SelectedIndex + 1
        Select Case d1.Name
            Case GetSplitButton22().Name
                SymbolNumber = GetCheckedListBox06().SelectedIndex + 1
                Reporting.AxisHelper.LoadSymbolStructureByIndex(index, Plot.ExtraSymbols.Group(SymbolNumber))
                ' The image is drawn only after the structure is loaded, so the button shows the
                ' newly chosen symbol.
                Reporting.PlotFormFactory.DrawSymbolImage(3, Plot.ExtraSymbols.Group(SymbolNumber), GetSplitButton22().Image)
        End Select
        CheckFormCode()
    End Sub

    Private Sub HandleSymbolImageClick(sender As System.Object, e As System.EventArgs)
        Dim d1 As RenlevoControls.SplitButton
        Dim index As Integer
        d1 = sender
        Select Case d1.Name
            Case GetSplitButton22().Name
                ' The group number comes from the list box, not from the split button, so the
                ' click edits whichever group is currently selected there.
                index = GetCheckedListBox06().SelectedIndex + 1
                _ghostAction = 46
                ' _valueF holds the edited group number alongside action code 46.
                _valueF = index
                Reporting.PlotRenderer3.EditSymbol(Plot.ExtraSymbols.Group(index), Reporting.StringTable.ReadString(56079) & index.ToString(), LineDrawMode)
                ' The image is redrawn after EditSymbol returns, so the button reflects any change
                ' made in the dialog.
                Reporting.PlotFormFactory.DrawSymbolImage(3, Plot.ExtraSymbols.Group(index), GetSplitButton22().Image)
        End Select
        CheckFormCode()
    End Sub

    Private Sub ResetSymbolImage(ByVal d As Object, ByVal e As System.EventArgs)
        Dim d1 As RenlevoControls.SplitButton
        d1 = d
        ' Rebuilds the sender's drop-down through LoadExtendedButtons. The sender must be a
        ' SplitButton.
        Reporting.PlotRenderer3.LoadExtendedButtons(d1)
    End Sub
#End Region

#Region " Drop-Down Controls "
    ''' <summary>
    ''' The item's Owner is the ContextMenuStrip, and its SourceControl is the control the menu was
    ''' opened on, so one menu can serve several NumericUpDown controls. The item's caption is
    ''' converted to Integer, so an item showing 8 sets Value to 8. A non-numeric caption throws
    ''' InvalidCastException, and NumericUpDown.Value throws ArgumentOutOfRangeException for a
    ''' number outside Minimum to Maximum.
    ''' </summary>
    Private Sub SetValueFromMenuItem(sender As System.Object, e As System.EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
        Dim d1 As ContextMenuStrip
        Dim updwn As NumericUpDown
        d1 = CType(sender, ToolStripMenuItem).Owner
        updwn = CType(d1.SourceControl, NumericUpDown)
        updwn.Value = CType(CType(sender, ToolStripMenuItem).Text, Integer)
    End Sub

    ''' <summary>
    ''' This repeats SetValueFromMenuItem for the TSM2 items, with the same casts and the same
    ''' failure cases.
    ''' </summary>
    Private Sub SetValueFromContextItem(sender As System.Object, e As System.EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
        Dim d1 As ContextMenuStrip
        Dim updwn As NumericUpDown
        d1 = CType(sender, ToolStripMenuItem).Owner
        updwn = CType(d1.SourceControl, NumericUpDown)
        updwn.Value = CType(CType(sender, ToolStripMenuItem).Text, Integer)
    End Sub
#End Region

End Class
End Namespace
