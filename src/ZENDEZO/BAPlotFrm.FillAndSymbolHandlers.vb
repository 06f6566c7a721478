' Routes clicks from split buttons and context-menu items on the plot form to the matching part of
' _plot, such as axis and grid lines, fills, the legend, lines and extra symbols, by comparing the
' sender's Name with each button's Name. The line and fill editing handlers set a numeric code in
' _ghostAction before opening their dialog, and the symbol editor also sets _plotCounterA. The
' editing handlers then call StartBackgroundRender so the preview shows the new settings. The
' context-menu handlers write a menu item's number into the NumericUpDown the menu was opened on.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form


    ' Line Color
    Private Sub OnLineButtonClick(sender As Object, e As EventArgs)

        ' The Object sender is converted to SplitButton at run time, so wiring this handler to any
        ' other kind of control fails here with a cast error.
        Dim CurrentControl As RenlevoControls.SplitButton = sender
        Dim Index As Integer
        ' Cases match on control names, so a sender whose name matches no case changes nothing but
        ' still reaches the render call at the end.
        Select Case CurrentControl.Name
            Case Line45ColorBtn.Name
                ' Each case stores its own number in _ghostAction before the dialog opens; keep the
                ' numbers distinct when adding buttons.
                _ghostAction = 300
                ' Each call passes a title, the button to update, the line style to edit and its
                ' LineAddEnds companion. This title joins the checkbox caption with a string-table
                ' suffix.
                AxisHelper.ShowLineStyleDialog(Line45CheckBox.Text + StringTable.ReadString(55239), Line45ColorBtn, _plot.Line45.Line, _plot.Line45.LineAddEnds, _formTypeIndex)


            Case BoxXLineColorBtn.Name
                _ghostAction = 301
                ' Axis indices follow the button order: 0 is the box X line, 1 is Y1, 2 is Y1
                ' right and 3 is Y2.
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55254), BoxXLineColorBtn, _plot.Axis(0).Line, _plot.Axis(0).LineAddEnds, _formTypeIndex)


            Case AxisY1LineColorBtn.Name
                _ghostAction = 302
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55297), AxisY1LineColorBtn, _plot.Axis(1).Line, _plot.Axis(1).LineAddEnds, _formTypeIndex)

            Case AxisY1RtLineColorBtn.Name
                _ghostAction = 303
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55342), AxisY1RtLineColorBtn, _plot.Axis(2).Line, _plot.Axis(2).LineAddEnds, _formTypeIndex)

            Case AxisY2LineColorBtn.Name
                _ghostAction = 304
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55383), AxisY2LineColorBtn, _plot.Axis(3).Line, _plot.Axis(3).LineAddEnds, _formTypeIndex)

            Case GridXMajorLineColorBtn.Name
                _ghostAction = 305
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55430), GridXMajorLineColorBtn, _plot.Axis(0).GridMajor.Line, _plot.Axis(0).GridMajor.LineAddEnds, _formTypeIndex)
                ' After the dialog edits the X major grid on Axis(0), a clone is stored on
                ' Axis(1). The two axes then look the same but hold separate objects, so later
                ' edits to one do not change the other. Only Line is copied, not LineAddEnds.
                _plot.Axis(1).GridMajor.Line = CType(_plot.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case GridXMinorLineColorBtn.Name
                _ghostAction = 306
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55499), GridXMinorLineColorBtn, _plot.Axis(0).GridMinor.Line, _plot.Axis(0).GridMinor.LineAddEnds, _formTypeIndex)
                _plot.Axis(1).GridMinor.Line = CType(_plot.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case GridY2MajorLineColorBtn.Name
                _ghostAction = 309
                ' The Y2 and Y3 grids use GridLine1 for major and GridLine2 for minor lines. Y2
                ' uses element 1 and Y3 uses element 0.
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55568), GridY2MajorLineColorBtn, _plot.GridLine1(1).Line, _plot.GridLine1(1).LineAddEnds, _formTypeIndex)

            Case GridY2MinorLineColorBtn.Name
                _ghostAction = 310
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55635), GridY2MinorLineColorBtn, _plot.GridLine2(1).Line, _plot.GridLine2(1).LineAddEnds, _formTypeIndex)

            Case GridY1MajorLineColorBtn.Name
                _ghostAction = 307
                ' The Y1 grid is edited on Axis(3) and then cloned onto Axis(2), the reverse
                ' direction of the X grid pairing above.
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55702), GridY1MajorLineColorBtn, _plot.Axis(3).GridMajor.Line, _plot.Axis(3).GridMajor.LineAddEnds, _formTypeIndex)
                _plot.Axis(2).GridMajor.Line = CType(_plot.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case GridY1MinorLineColorBtn.Name
                _ghostAction = 308
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55771), GridY1MinorLineColorBtn, _plot.Axis(3).GridMinor.Line, _plot.Axis(3).GridMinor.LineAddEnds, _formTypeIndex)
                _plot.Axis(2).GridMinor.Line = CType(_plot.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)

            Case GridY3MajorLineColorBtn.Name
                _ghostAction = 311
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55568), GridY3MajorLineColorBtn, _plot.GridLine1(0).Line, _plot.GridLine1(0).LineAddEnds, _formTypeIndex)

            Case GridY3MinorLineColorBtn.Name
                _ghostAction = 312
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55840), GridY3MinorLineColorBtn, _plot.GridLine2(0).Line, _plot.GridLine2(0).LineAddEnds, _formTypeIndex)


            Case BgLineColorBtn.Name
                _ghostAction = 329
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55907), BgLineColorBtn, _plot.PD.BackgroundFrame, _plot.PD.BackgroundFrameAddEnds, _formTypeIndex)

            Case LegendLineColorBtn.Name
                _ghostAction = 319
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55964), LegendLineColorBtn, _plot.Legend.Frame, _plot.Legend.FrameAddEnds, _formTypeIndex)

            Case LineLineColorBtn.Name
                ' The combo index is zero-based but _plot.Line is addressed one-based. Picking the
                ' first entry (0) edits _plot.Line(1) and puts 1 in the title. With no selection,
                ' SelectedIndex is -1 and Index becomes 0.
                Index = LineComboBox.SelectedIndex + 1
                _ghostAction = 320
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56013) + Index.ToString + StringTable.ReadString(55239), LineLineColorBtn, _plot.Line(Index).Line, _plot.Line(Index).LineAddEnds, _formTypeIndex)

            Case SunLineColorBtn.Name
                _ghostAction = 328
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56044), SunLineColorBtn, _plot.Sun.Line, _plot.Sun.LineAddEnds, _formTypeIndex)
        End Select
        ' Runs after every case, including senders that matched none.
        StartBackgroundRender()
    End Sub

    Private Sub OnResetFillClick(sender As Object, e As EventArgs)
        ' A fixed 0 is passed as the variant index for every sender.
        Dim Index As Integer = 0
        Dim CurrentControl As RenlevoControls.SplitButton = sender
        PlotRenderer3.ConfigureSplitButtonVariant(Index, CurrentControl)
    End Sub

    ' Line Fill 
    Private Sub OnFillColorClick(sender As Object, e As EventArgs)

        ' ScreenIndex stays 1. Index is one-based, so picking the third image in the drop-down
        ' gives 3.
        Dim ScreenIndex As Integer = 1
        Dim CurrentControl As RenlevoControls.SplitButton = sender
        Dim Index As Integer = CurrentControl.SelectedIndex + 1
        Select Case CurrentControl.Name
            Case BgFillBtn.Name
                ' Each case passes the fill structure the button controls: background, interior,
                ' legend or the 45-degree line fill.
                PlotRenderer3.UpdateSplitButtonImage(ScreenIndex, Index, BgFillBtn, _plot.PD.BackgroundFill)


            Case LineFillBtn.Name
                PlotRenderer3.UpdateSplitButtonImage(ScreenIndex, Index, LineFillBtn, _plot.PD.InteriorFill)


            Case LegendFillBtn.Name
                PlotRenderer3.UpdateSplitButtonImage(ScreenIndex, Index, LegendFillBtn, _plot.Legend.Fill)


            Case Line45FillBtn.Name
                PlotRenderer3.UpdateSplitButtonImage(ScreenIndex, Index, Line45FillBtn, _plot.Line45Fill)

        End Select

        StartBackgroundRender()

    End Sub

    ' Line Pattern
    Private Sub OnFillPickerClick(sender As Object, e As EventArgs)

        Dim CurrentControl As RenlevoControls.SplitButton = sender
        Select Case CurrentControl.Name
            Case BgFillBtn.Name
                ' The fill editor codes (43, 44, 45, 50) do not overlap the 300-range codes used
                ' by the line dialogs.
                _ghostAction = 44
                PlotRenderer3.EditFill(BgFillBtn, _plot.PD.BackgroundFill, _formTypeIndex)

            Case LineFillBtn.Name
                _ghostAction = 45
                PlotRenderer3.EditFill(LineFillBtn, _plot.PD.InteriorFill, _formTypeIndex)


            Case LegendFillBtn.Name
                _ghostAction = 43
                PlotRenderer3.EditFill(LegendFillBtn, _plot.Legend.Fill, _formTypeIndex)


            Case Line45FillBtn.Name
                _ghostAction = 50
                PlotRenderer3.EditFill(Line45FillBtn, _plot.Line45Fill, _formTypeIndex)


        End Select

        StartBackgroundRender()

    End Sub

    Private Sub OnChooseFillClick(sender As Object, e As EventArgs)
        Dim CurrentControl As RenlevoControls.SplitButton = sender
        ' Only the clicked button is passed; no _plot data is involved.
        PlotRenderer3.PopulateSplitButtonImages(CurrentControl)
    End Sub

    ' Symbol
    Private Sub OnSymbolImageClick(sender As Object, e As EventArgs)

        Dim CurrentControl As RenlevoControls.SplitButton = sender
        ' Index is the picked symbol image, while Index2 below is the symbol group chosen in
        ' the extra symbol list; both are one-based.
        Dim Index As Integer = CurrentControl.SelectedIndex + 1

        Select Case CurrentControl.Name
            Case SplitButton22Alt.Name
                ' Index2 comes from the checked list's selection. With nothing selected it becomes
                ' 0.
                Dim Index2 As Integer = GetCheckedListBox6().SelectedIndex + 1
                ' The chosen image number is loaded into the selected symbol group before the
                ' button image is redrawn from that group.
                AxisHelper.LoadSymbolStructureByIndex(Index, _plot.ExtraSymbols.Group(Index2))
                ' The button image is redrawn from the updated group so the button matches the
                ' stored symbol.
                PlotFormFactory.DrawSymbolImage(3, _plot.ExtraSymbols.Group(Index2), SplitButton22Alt.Image)

        End Select

        StartBackgroundRender()

    End Sub

    Private Sub OnSymbolSelected(sender As Object, e As EventArgs)


        Dim CurrentControl As RenlevoControls.SplitButton = sender
        Dim Index As Integer
        Select Case CurrentControl.Name
            Case SplitButton22Alt.Name
                Index = GetCheckedListBox6().SelectedIndex + 1
                _ghostAction = 46
                ' _plotCounterA keeps the number of the symbol group under edit alongside the
                ' _ghostAction code.
                _plotCounterA = Index
                ' The editor title is a string-table prefix followed by the group number, for
                ' example group 2 gives the prefix plus "2".
                PlotRenderer3.EditSymbol(_plot.ExtraSymbols.Group(Index), StringTable.ReadString(56079) + Index.ToString, _formTypeIndex)
                ' Redrawn after the editor returns so the button shows the edited symbol.
                PlotFormFactory.DrawSymbolImage(3, _plot.ExtraSymbols.Group(Index), SplitButton22Alt.Image)

        End Select

        StartBackgroundRender()

    End Sub

    Private Sub OnSymbolResetClick(sender As Object, e As EventArgs)
        Dim CurrentControl As RenlevoControls.SplitButton = sender
        ' Like the other reset and choose handlers, this passes only the button and does not start
        ' a render.
        PlotRenderer3.LoadExtendedButtons(CurrentControl)
    End Sub

    Private Sub OnContextValueChanged(sender As Object, e As EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
        ' SourceControl is the control the menu was opened on, which lets one set of menu items
        ' serve any NumericUpDown that uses this menu.
        Dim ParentMenu As ContextMenuStrip = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip)
        Dim UpDown As NumericUpDown = CType(ParentMenu.SourceControl, NumericUpDown)
        ' The item text is converted with CInt, so a non-numeric caption throws. A value outside
        ' the NumericUpDown's Minimum to Maximum range throws ArgumentOutOfRangeException.
        UpDown.Value = CInt(CType(sender, ToolStripMenuItem).Text)
    End Sub

    ''' <summary>
    ''' Same logic as OnContextValueChanged, for the TSM2 menu items.
    ''' </summary>
    Private Sub OnContextValueSelected(sender As Object, e As EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
        Dim ParentMenu As ContextMenuStrip = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip)
        Dim UpDown As NumericUpDown = CType(ParentMenu.SourceControl, NumericUpDown)
        UpDown.Value = CInt(CType(sender, ToolStripMenuItem).Text)
    End Sub

End Class

End Namespace
