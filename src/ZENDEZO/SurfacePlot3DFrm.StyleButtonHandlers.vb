' Handlers for the split buttons and menu items on the surface plot form that edit colours, the
' gradient, symbols, line values and numeric fields. Each colour and symbol handler works out
' which button raised the event by comparing the sender's Name with known buttons, then passes
' that button's plot object (a wall, legend, fill strip or symbol group) to PlotRenderer3,
' AxisHelper or PlotFormFactory. Drop-down selections turn the zero-based SelectedIndex into a
' one-based style position, and most selection and editor handlers end with RefreshPlot(False).
' Editor handlers set _ghostAction to a per-button id before opening the editor, while the reset
' handlers only hand the button back to PlotRenderer3 and skip the refresh.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the style chosen from a colour drop-down to the plot colour tied to that button,
    ''' then redraws.
    ''' </summary>
    Private Sub HandleColorSelect(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim SB As SplitButton
        Dim StylePos As Integer
        Dim CurButton As String

        ' The sender is assigned to a SplitButton variable through an implicit conversion, so a
        ' sender of any other type raises an InvalidCastException here.
        SB = sender
        ' SelectedIndex counts from zero and style positions count from one, so picking the third
        ' entry (index 2) gives StylePos 3.
        StylePos = SB.SelectedIndex + 1

        CurButton = SB.Name

        ' Only the first branch whose button name matches runs. If no name matches, nothing is
        ' rendered, but the plot is still refreshed below.
        If CurButton = btnLegendEdge.Name Then
            PlotRenderer3.RenderColorButton(StylePos, btnLegendEdge, SurfacePlot.PlotData.BackgroundFill.SolidColor)

        ElseIf CurButton = btnLegendEdge.Name Then
            PlotRenderer3.RenderColorButton(StylePos, btnLegendEdge, SurfacePlot.PlotData.BackgroundFill.SolidColor)

        ElseIf CurButton = btnPlotRegionEdge.Name Then        'Form,Plot Region,Line Color drop down
            PlotRenderer3.RenderColorButton(StylePos, btnPlotRegionEdge, SurfacePlot.PlotData.InteriorFill.SolidColor)

        ElseIf CurButton = btnLegendFill.Name Then            'Legend Fore Color drop down
            PlotRenderer3.RenderColorButton(StylePos, btnLegendFill, SurfacePlot.Legend.Fill.SolidColor)

        ElseIf CurButton = btnXZWallEdge.Name Then               'Wall Line Color drop down
            ' Wall indices follow the button names: 0, 1 and 2 for the XZ, YZ and XY walls, and 3,
            ' 4 and 5 for the rear walls in the same order.
            PlotRenderer3.RenderColorButton(StylePos, btnXZWallEdge, SurfacePlot.Wall(0).FillFormat.Fill.SolidColor)

        ElseIf CurButton = btnYZWallEdge.Name Then               'Wall Line Color drop down
            PlotRenderer3.RenderColorButton(StylePos, btnYZWallEdge, SurfacePlot.Wall(1).FillFormat.Fill.SolidColor)

        ElseIf CurButton = btnXYWallEdge.Name Then               'Wall Line Color drop down
            PlotRenderer3.RenderColorButton(StylePos, btnXYWallEdge, SurfacePlot.Wall(2).FillFormat.Fill.SolidColor)

        ElseIf CurButton = btnRearXZWall.Name Then               'Wall Line Color drop down
            PlotRenderer3.RenderColorButton(StylePos, btnRearXZWall, SurfacePlot.Wall(3).FillFormat.Fill.SolidColor)

        ElseIf CurButton = btnRearYZWall.Name Then               'Wall Line Color drop down
            PlotRenderer3.RenderColorButton(StylePos, btnRearYZWall, SurfacePlot.Wall(4).FillFormat.Fill.SolidColor)

        ElseIf CurButton = btnRearXYWall.Name Then               'Wall Line Color drop down
            PlotRenderer3.RenderColorButton(StylePos, btnRearXYWall, SurfacePlot.Wall(5).FillFormat.Fill.SolidColor)

        ElseIf CurButton = btnSymbolLightColor.Name Then         'Symbol Edge, Light Symbol
            ' The light colour writes to CustomLightColor, while the next three symbol buttons
            ' write to FillStrip 0, 1 and 2 in turn.
            PlotRenderer3.RenderColorButton(StylePos, btnSymbolLightColor, SurfacePlot.CustomLightColor.SolidColor)

        ElseIf CurButton = btnSymbolColor.Name Then              'Symbol Edge, Mixed Symbol
            PlotRenderer3.RenderColorButton(StylePos, btnSymbolColor, SurfacePlot.FillStrip(0).FillFormat.Fill.SolidColor)

        ElseIf CurButton = btnSymbolDarkColor.Name Then          'Symbol Edge, Dark Symbol
            PlotRenderer3.RenderColorButton(StylePos, btnSymbolDarkColor, SurfacePlot.FillStrip(1).FillFormat.Fill.SolidColor)

        ElseIf CurButton = btnSymbolBorderColor.Name Then        'Symbol Edge, Border Color
            PlotRenderer3.RenderColorButton(StylePos, btnSymbolBorderColor, SurfacePlot.FillStrip(2).FillFormat.Fill.SolidColor)

        End If

        RefreshPlot(False)

    End Sub

    ''' <summary>
    ''' Opens the colour editor for the clicked button. _ghostAction is set before EditColor, so it
    ''' already holds this item's id while the editor runs.
    ''' </summary>
    Private Sub ColorButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim SB As SplitButton

        SB = sender


        Dim CurButton As String

        CurButton = SB.Name

        ' Each branch pairs its button with its own _ghostAction id and the same colour object
        ' that HandleColorSelect uses. A new colour button therefore needs a matching branch in
        ' both methods, or the drop-down and the editor would change different colours.
        If CurButton = btnLegendFill.Name Then                  'Legend Fore Color drop down
            _ghostAction = 43
            PlotRenderer3.EditColor(btnLegendFill, SurfacePlot.Legend.Fill.SolidColor, FormType)

        ElseIf CurButton = btnLegendEdge.Name Then
            _ghostAction = 44
            PlotRenderer3.EditColor(btnLegendEdge, SurfacePlot.PlotData.BackgroundFill.SolidColor, FormType)

        ElseIf CurButton = btnPlotRegionEdge.Name Then        'Form,Plot Region,Line Color drop down
            _ghostAction = 45
            PlotRenderer3.EditColor(btnPlotRegionEdge, SurfacePlot.PlotData.InteriorFill.SolidColor, FormType)

        ElseIf CurButton = btnXZWallEdge.Name Then               'Wall Line Color drop down
            _ghostAction = 70
            PlotRenderer3.EditColor(btnXZWallEdge, SurfacePlot.Wall(0).FillFormat.Fill.SolidColor, FormType)

        ElseIf CurButton = btnYZWallEdge.Name Then               'Wall Line Color drop down
            _ghostAction = 71
            PlotRenderer3.EditColor(btnYZWallEdge, SurfacePlot.Wall(1).FillFormat.Fill.SolidColor, FormType)

        ElseIf CurButton = btnXYWallEdge.Name Then               'Wall Line Color drop down
            _ghostAction = 72
            PlotRenderer3.EditColor(btnXYWallEdge, SurfacePlot.Wall(2).FillFormat.Fill.SolidColor, FormType)

        ElseIf CurButton = btnRearXZWall.Name Then               'Wall Line Color drop down
            _ghostAction = 73
            PlotRenderer3.EditColor(btnRearXZWall, SurfacePlot.Wall(3).FillFormat.Fill.SolidColor, FormType)

        ElseIf CurButton = btnRearYZWall.Name Then               'Wall Line Color drop down
            _ghostAction = 74
            PlotRenderer3.EditColor(btnRearYZWall, SurfacePlot.Wall(4).FillFormat.Fill.SolidColor, FormType)

        ElseIf CurButton = btnRearXYWall.Name Then               'Wall Line Color drop down
            _ghostAction = 75
            PlotRenderer3.EditColor(btnRearXYWall, SurfacePlot.Wall(5).FillFormat.Fill.SolidColor, FormType)

        ElseIf CurButton = btnSymbolLightColor.Name Then         'Symbol Edge, Light Symbol
            _ghostAction = 76
            PlotRenderer3.EditColor(btnSymbolLightColor, SurfacePlot.CustomLightColor.SolidColor, FormType)

        ElseIf CurButton = btnSymbolColor.Name Then              'Symbol Edge, Mixed Symbol
            _ghostAction = 77
            PlotRenderer3.EditColor(btnSymbolColor, SurfacePlot.FillStrip(0).FillFormat.Fill.SolidColor, FormType)

        ElseIf CurButton = btnSymbolDarkColor.Name Then          'Symbol Edge, Dark Symbol
            _ghostAction = 78
            PlotRenderer3.EditColor(btnSymbolDarkColor, SurfacePlot.FillStrip(1).FillFormat.Fill.SolidColor, FormType)

        ElseIf CurButton = btnSymbolBorderColor.Name Then        'Symbol Edge, Border Color
            _ghostAction = 79
            PlotRenderer3.EditColor(btnSymbolBorderColor, SurfacePlot.FillStrip(2).FillFormat.Fill.SolidColor, FormType)

        End If

        RefreshPlot(False)

    End Sub

    ''' <summary>
    ''' Only passes the button to ConfigureSplitButton. Unlike the selection handlers, it does not
    ''' redraw the plot.
    ''' </summary>
    Private Sub OnFillColorReset(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim SB As SplitButton

        SB = sender

        PlotRenderer3.ConfigureSplitButton(SB)

    End Sub

    Private Sub OnGradientFillSelected(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim SB As SplitButton
        Dim Hdl As Integer
        Dim GradPos As Integer

        SB = sender
        ' The same one-based conversion applies here. The result is always applied to
        ' btnGradientStyle and SurfacePlot.GradientFill, with Hdl fixed at 1, whichever button
        ' raised the event.
        GradPos = SB.SelectedIndex + 1
        Hdl = 1
        PlotRenderer3.ApplyGradientToButton(Hdl, GradPos, btnGradientStyle, SurfacePlot.GradientFill)

        RefreshPlot(False)

    End Sub

    ''' <summary>
    ''' Lays out the sender through ApplyWideSplitLayout and does not refresh the plot.
    ''' </summary>
    Private Sub OnGradientReset(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim SB As SplitButton


        SB = sender
        PlotRenderer3.ApplyWideSplitLayout(SB)

    End Sub

    Private Sub OnGradientPreview(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim SB As SplitButton


        SB = sender

        _ghostAction = 322
        ' Whichever button was clicked, this opens the editor for the single
        ' SurfacePlot.GradientFill, with btnGradientStyle as the button and id 322.
        PlotRenderer3.EditGradient(btnGradientStyle, SurfacePlot.GradientFill, FormType)

        RefreshPlot(False)

    End Sub

    ''' <summary>
    ''' Loads the chosen symbol template into one symbol group, then redraws the button image so it
    ''' shows that group.
    ''' </summary>
    Private Sub OnSymbolImageSelected(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim SB As SplitButton
        Dim SymbolIndex As Integer
        Dim GoalSymbolIndex As Integer
        Dim btnnname As String
        Dim CurPic As System.Drawing.Image

        SB = sender

        SymbolIndex = SB.SelectedIndex + 1


        btnnname = SB.Name

        ' Data symbols always use Group(0). Extra symbols use the group picked in the extra
        ' symbol list, shifted by one, so list entry 0 edits Group(1).
        If btnnname = btnDataSymbols.Name Then
            AxisHelper.LoadSymbolTemplate(SymbolIndex, SurfacePlot.DataSymbols.Group(0))
            ' The button's current image is drawn over by the factory and then set back on the
            ' button.
            CurPic = btnDataSymbols.Image

            ' Data symbols go through LoadSymbolTemplate and DrawClonedSymbol, while extra symbols
            ' use LoadSymbolStructureByIndex and DrawSymbolImage. The two paths are not
            ' interchangeable.
            PlotFormFactory.DrawClonedSymbol(3, SurfacePlot.DataSymbols.Group(0), CurPic)
            btnDataSymbols.Image = CurPic
        ElseIf btnnname = SplitButtonSlot2.Name Then
            ' For example, with the third list entry selected (index 2), Group(3) is edited.
            GoalSymbolIndex = GetCheckedListBox47().SelectedIndex + 1

            AxisHelper.LoadSymbolStructureByIndex(SymbolIndex, SurfacePlot.ExtraSymbols.Group(GoalSymbolIndex))
            CurPic = SplitButtonSlot2.Image

            PlotFormFactory.DrawSymbolImage(3, SurfacePlot.ExtraSymbols.Group(GoalSymbolIndex), CurPic)
            SplitButtonSlot2.Image = CurPic
        End If


        RefreshPlot(False)

    End Sub

    ''' <summary>
    ''' Opens the full symbol editor for the clicked button. Data symbols pass the whole DataSymbols
    ''' collection together with the button, while the extra-symbol branch passes only the one group
    ''' picked in the list.
    ''' </summary>
    Private Sub OnSymbolDataChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Dim SB As SplitButton

        Dim CurButton As String

        SB = sender


        CurButton = SB.Name

        If CurButton = btnDataSymbols.Name Then

            _ghostAction = 47

            AxisHelper.ShowSymbol3DFormForButtonIndex("Data Symbols-Data Points", SB, SurfacePlot.DataSymbols, FormType)

        ElseIf CurButton = SplitButtonSlot2.Name Then

            Dim t As Integer

            ' List entry 0 maps to group 1. With no selection (-1) this addresses Group(0).
            t = GetCheckedListBox47().SelectedIndex + 1

            _ghostAction = 46
            ' SelectedSeriesIndex is set before EditSymbol, so it already names this group while
            ' the editor runs.
            SelectedSeriesIndex = t
            ' The editor title carries the group number, so t = 2 gives "Data Symbol Group 2".
            PlotRenderer3.EditSymbol(SurfacePlot.ExtraSymbols.Group(t), "Data Symbol Group " & t.ToString, FormType)

            Dim CurPic As System.Drawing.Image

            CurPic = SplitButtonSlot2.Image

            ' Only the extra-symbol branch redraws its button image in this method, and it does so
            ' after the editor returns.
            PlotFormFactory.DrawSymbolImage(3, SurfacePlot.ExtraSymbols.Group(t), CurPic)
            SplitButtonSlot2.Image = CurPic

        End If

        RefreshPlot(False)

    End Sub

    ''' <summary>
    ''' Resets the sender through LoadBasicButtons and does not refresh the plot.
    ''' </summary>
    Private Sub OnSymbolReset(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim SB As SplitButton

        SB = sender

        PlotRenderer3.LoadBasicButtons(SB)

    End Sub

    ''' <summary>
    ''' Sets the NumericUpDown that opened the context menu to the number in the clicked item's
    ''' text, so an item reading "5" sets Value to 5. The item's Owner must be a ContextMenuStrip
    ''' and its SourceControl a NumericUpDown. The text must convert with CInt, and a value outside
    ''' the control's Minimum to Maximum range makes NumericUpDown throw.
    ''' </summary>
    Private Sub OnNumericMenuItemSelected(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click

        Dim item As System.Windows.Forms.ToolStripMenuItem
        Dim menu As System.Windows.Forms.ContextMenuStrip
        Dim Upn As System.Windows.Forms.NumericUpDown

        item = sender

        menu = item.Owner

        Upn = menu.SourceControl

        Upn.Value = CInt(item.Text)

    End Sub

    ''' <summary>
    ''' The body is the same as OnNumericMenuItemSelected. The two handlers differ only in the menu
    ''' items listed in their Handles clauses.
    ''' </summary>
    Private Sub OnNumericMenuItemChosen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click

        Dim item As System.Windows.Forms.ToolStripMenuItem
        Dim menu As System.Windows.Forms.ContextMenuStrip
        Dim Upn As System.Windows.Forms.NumericUpDown

        item = sender

        menu = item.Owner

        Upn = menu.SourceControl

        Upn.Value = CInt(item.Text)

    End Sub


    ''' <summary>
    ''' Matches the Active flag of the selected line to the item's check state, enables or disables
    ''' the value panel to match, reloads the line's coordinates into the text boxes and redraws its
    ''' preview.
    ''' </summary>
    Private Sub OnLineItemCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)         'Line Labels and Values - Active Line Drop Down

        Dim Nbr As Integer
        Dim chk As Boolean
        Dim Boff As Integer

        Nbr = cmbLineValues.SelectedIndex

        chk = cmbLineValues.GetItemChecked(Nbr)

        With SurfacePlot

            ' List entries start at zero and lines start at one, so entry 2 maps to Line(3).
            Boff = Nbr + 1

            ' Active is stored as the integer 0 or 1, and pnlLineValues.Enabled always follows it.
            If Not chk Then
                .Line(Boff).Active = 0
                pnlLineValues.Enabled = False
            Else
                .Line(Boff).Active = 1
                pnlLineValues.Enabled = True
            End If

            ' The text boxes are reloaded from the line's stored X12, X22, Y12 and Y22 whether it
            ' was just checked or unchecked.
            Me.txtLineValueX1.Text = .Line(Boff).X12
            Me.txtLineValueX2.Text = .Line(Boff).X22
            Me.txtLineValueY1.Text = .Line(Boff).Y12
            Me.txtLineValueY2.Text = .Line(Boff).Y22

        End With

        ' The preview uses the same Boff as the With block above, so it draws the line that was
        ' just toggled.
        PlotRenderer3.DrawLinePreview(0, btnLineValueEdge, SurfacePlot.Line(Boff).Line)

    End Sub


End Class
End Namespace
