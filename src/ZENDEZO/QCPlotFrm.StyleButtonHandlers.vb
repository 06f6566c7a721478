' Handles the plot form's split-button and context-menu events, writing each choice into the
' shared Plot model. The color handlers match the sender's Name against known buttons and edit one
' fill: a plot line's shade, the chart background, the interior or the legend. The symbol handlers
' do the same for the in-control, out-of-control, raw-data and extra symbols, then redraw the
' button's image. Each of these four handlers ends with RunPlotWorker, so the plot re-renders
' after the change. The two menu handlers instead copy the clicked item's number into the
' NumericUpDown that opened the menu.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs when a preset is picked from a color dropdown. Dispatch is by sender Name, so a button
    ''' not listed here changes nothing but still triggers the redraw below.
    ''' </summary>
    Private Sub OnColorItemSelected(sender As Object, e As EventArgs)
        Dim sb As SplitButton = DirectCast(sender, SplitButton)

        ' SelectedIndex is zero-based, while UpdateSplitButtonImage takes a one-based item number,
        ' so the third entry (index 2) is passed as 3.
        Dim i As Integer = sb.SelectedIndex + 1

        Select Case sb.Name
            Case ZoomSplitButton.Name
                Call Reporting.PlotRenderer3.UpdateSplitButtonImage(1, i, ZoomSplitButton, Plot.PlotLines(1).PlotLineShade.Group(0).Fill)

            Case SplitButton7.Name
                Call Reporting.PlotRenderer3.UpdateSplitButtonImage(1, i, SplitButton7, Plot.PlotLines(2).PlotLineShade.Group(0).Fill)

            Case SplitButton6.Name
                Call Reporting.PlotRenderer3.UpdateSplitButtonImage(1, i, SplitButton6, Plot.PlotLines(4).PlotLineShade.Group(0).Fill)

            Case SplitButton5.Name
                Call Reporting.PlotRenderer3.UpdateSplitButtonImage(1, i, SplitButton5, Plot.PlotLines(5).PlotLineShade.Group(0).Fill)

            Case SplitButton23.Name
                Call Reporting.PlotRenderer3.UpdateSplitButtonImage(1, i, SplitButton23, Plot.PlotLines(9).PlotLineShade.Group(0).Fill)

            Case SplitButton4.Name
                Call Reporting.PlotRenderer3.UpdateSplitButtonImage(1, i, SplitButton4, Plot.PlotLines(3).PlotLineShade.Group(0).Fill)

            Case SplitButton32.Name
                Call Reporting.PlotRenderer3.UpdateSplitButtonImage(1, i, SplitButton32, Plot.PlotLines(6).PlotLineShade.Group(0).Fill)

            Case SplitButton2.Name
                Call Reporting.PlotRenderer3.UpdateSplitButtonImage(1, i, SplitButton2, Plot.PlotLines(7).PlotLineShade.Group(0).Fill)

            Case SplitButton1.Name
                Call Reporting.PlotRenderer3.UpdateSplitButtonImage(1, i, SplitButton1, Plot.PlotLines(8).PlotLineShade.Group(0).Fill)

            Case SplitButton20.Name 'Chart Color 
                Call Reporting.PlotRenderer3.UpdateSplitButtonImage(1, i, SplitButton20, Plot.PD.BackgroundFill)

            Case SplitButton19.Name 'Interior Color 
                Call Reporting.PlotRenderer3.UpdateSplitButtonImage(1, i, SplitButton19, Plot.PD.InteriorFill)

            ' The last three cases edit fills that belong to the chart itself rather than to a
            ' plot line; this one edits the legend background.
            Case SplitButtonSlot35.Name
                Call Reporting.PlotRenderer3.UpdateSplitButtonImage(1, i, SplitButtonSlot35, Plot.Legend.Fill)
        End Select

        ' Redraws with the updated fill. It also runs when no case matched.
        Call RunPlotWorker()

    End Sub

    ''' <summary>
    ''' Runs when the button face is clicked and opens the fill editor instead of applying a preset.
    ''' In each case HelpContextId is set before EditFill: the nine plot-line cases share 592, while
    ''' background, interior and legend use 44, 45 and 43.
    ''' </summary>
    Private Sub OnColorItemClicked(sender As Object, e As EventArgs)

        Dim sb As SplitButton = DirectCast(sender, SplitButton)
        Dim sbn As String = sb.Name

        Select Case sbn
            Case ZoomSplitButton.Name
                HelpContextId = 592
                ' PlotTarget is a form field, so the chosen line stays recorded after this handler
                ' returns. Only the plot-line cases assign it; the last three cases leave the
                ' previous value in place.
                PlotTarget = Reporting.ChartPresets.PlotLineIndex.PointSymbolOne
                Reporting.PlotRenderer3.EditFill(ZoomSplitButton, Plot.PlotLines(PlotTarget).PlotLineShade.Group(0).Fill, LineVariant)

            Case SplitButton7.Name
                HelpContextId = 592
                PlotTarget = Reporting.ChartPresets.PlotLineIndex.PointSymbolTwo
                Reporting.PlotRenderer3.EditFill(SplitButton7, Plot.PlotLines(PlotTarget).PlotLineShade.Group(0).Fill, LineVariant)

            Case SplitButton6.Name
                HelpContextId = 592
                PlotTarget = Reporting.ChartPresets.PlotLineIndex.PointSymbolFour
                Reporting.PlotRenderer3.EditFill(SplitButton6, Plot.PlotLines(PlotTarget).PlotLineShade.Group(0).Fill, LineVariant)

            Case SplitButton5.Name
                HelpContextId = 592
                PlotTarget = Reporting.ChartPresets.PlotLineIndex.PointSymbolFive
                Reporting.PlotRenderer3.EditFill(SplitButton5, Plot.PlotLines(PlotTarget).PlotLineShade.Group(0).Fill, LineVariant)

            Case SplitButton23.Name
                HelpContextId = 592
                PlotTarget = Reporting.ChartPresets.PlotLineIndex.PointSymbolNine
                Reporting.PlotRenderer3.EditFill(SplitButton23, Plot.PlotLines(PlotTarget).PlotLineShade.Group(0).Fill, LineVariant)

            Case SplitButton4.Name
                HelpContextId = 592
                PlotTarget = Reporting.ChartPresets.PlotLineIndex.PointSymbolThree
                Reporting.PlotRenderer3.EditFill(SplitButton4, Plot.PlotLines(PlotTarget).PlotLineShade.Group(0).Fill, LineVariant)

            Case SplitButton32.Name
                HelpContextId = 592
                PlotTarget = Reporting.ChartPresets.PlotLineIndex.PointSymbolSix
                Reporting.PlotRenderer3.EditFill(SplitButton32, Plot.PlotLines(PlotTarget).PlotLineShade.Group(0).Fill, LineVariant)

            Case SplitButton2.Name
                HelpContextId = 592
                PlotTarget = Reporting.ChartPresets.PlotLineIndex.PointSymbolSeven
                Reporting.PlotRenderer3.EditFill(SplitButton2, Plot.PlotLines(PlotTarget).PlotLineShade.Group(0).Fill, LineVariant)

            Case SplitButton1.Name
                HelpContextId = 592
                PlotTarget = Reporting.ChartPresets.PlotLineIndex.PointSymbolEight
                Reporting.PlotRenderer3.EditFill(SplitButton1, Plot.PlotLines(PlotTarget).PlotLineShade.Group(0).Fill, LineVariant)

            Case SplitButton20.Name   'Chart color
                HelpContextId = 44
                Reporting.PlotRenderer3.EditFill(SplitButton20, Plot.PD.BackgroundFill, LineVariant)
            Case SplitButton19.Name   'Interior color
                HelpContextId = 45
                Reporting.PlotRenderer3.EditFill(SplitButton19, Plot.PD.InteriorFill, LineVariant)
            Case SplitButtonSlot35.Name
                HelpContextId = 43
                Reporting.PlotRenderer3.EditFill(SplitButtonSlot35, Plot.Legend.Fill, LineVariant)

        End Select

        ' Redraws after the editor returns, whether or not a fill was edited.
        Call RunPlotWorker()

    End Sub

    ''' <summary>
    ''' Rebuilds the images of the sender's dropdown through PopulateSplitButtonImages. It does not
    ''' touch the Plot model or start a redraw.
    ''' </summary>
    Private Sub ResetSplitButtonSelection(sender As Object, e As EventArgs)

        Dim sb As SplitButton = DirectCast(sender, SplitButton)

        Call Reporting.PlotRenderer3.PopulateSplitButtonImages(sb)

    End Sub

    ''' <summary>
    ''' Applies a predefined symbol chosen from a dropdown. The one-based item number is loaded into
    ''' the matching symbol structure, and that structure is then drawn into the button's Image. The
    ''' first argument 3 is the same in every case.
    ''' </summary>
    Private Sub ApplySymbolImage(sender As Object, e As EventArgs)

        Dim sb As SplitButton = DirectCast(sender, SplitButton)

        Dim i As Integer = sb.SelectedIndex + 1


        Select Case sb.Name
            Case PrintSplitButton.Name
                Call Reporting.AxisHelper.LoadSymbolStructureByIndex(i, Plot.InControlSymbol)
                Call Reporting.PlotFormFactory.DrawSymbolImage(3, Plot.InControlSymbol, PrintSplitButton.Image)
            Case ExportSplitButton.Name
                Call Reporting.AxisHelper.LoadSymbolStructureByIndex(i, Plot.OutofControlSymbol)
                Call Reporting.PlotFormFactory.DrawSymbolImage(3, Plot.OutofControlSymbol, ExportSplitButton.Image)
            Case ThemeSplitButton.Name

                Call Reporting.AxisHelper.LoadSymbolStructureByIndex(i, Plot.RawDataSymbol)
                Call Reporting.PlotFormFactory.DrawSymbolImage(3, Plot.RawDataSymbol, ThemeSplitButton.Image)
            Case SplitButton22.Name

                ' SplitButton22 serves all extra symbols. The one it edits is the row selected in
                ' CheckedListFour plus one, so row 0 maps to ExtraSymbols.Group(1).
                Dim j As Integer = CheckedListFour.SelectedIndex + 1

                Call Reporting.AxisHelper.LoadSymbolStructureByIndex(i, Plot.ExtraSymbols.Group(j))


                Call Reporting.PlotFormFactory.DrawSymbolImage(3, Plot.ExtraSymbols.Group(j), SplitButton22.Image)

        End Select

        Call RunPlotWorker()

    End Sub
    ''' <summary>
    ''' Runs when a symbol button face is clicked and opens the symbol editor on the matching
    ''' structure, then redraws the button image from the edited result. The three main symbols
    ''' share the editor title string 221143, each with its own help context.
    ''' </summary>
    Private Sub ApplyDefaultSymbol(sender As Object, e As EventArgs)

        Dim sb As SplitButton = DirectCast(sender, SplitButton)
        Dim sbn As String = sb.Name
        Dim j As Integer


        Select Case sbn

            Case PrintSplitButton.Name
                HelpContextId = 594
                Call Reporting.PlotRenderer3.EditSymbol(Plot.InControlSymbol, Reporting.StringTable.ReadString(221143), LineVariant)
                Call Reporting.PlotFormFactory.DrawSymbolImage(3, Plot.InControlSymbol, PrintSplitButton.Image)


            Case ExportSplitButton.Name
                HelpContextId = 595
                Call Reporting.PlotRenderer3.EditSymbol(Plot.OutofControlSymbol, Reporting.StringTable.ReadString(221143), LineVariant)
                Call Reporting.PlotFormFactory.DrawSymbolImage(3, Plot.OutofControlSymbol, ExportSplitButton.Image)


            Case ThemeSplitButton.Name
                HelpContextId = 596
                Call Reporting.PlotRenderer3.EditSymbol(Plot.RawDataSymbol, Reporting.StringTable.ReadString(221143), LineVariant)
                Call Reporting.PlotFormFactory.DrawSymbolImage(3, Plot.RawDataSymbol, ThemeSplitButton.Image)
            Case SplitButton22.Name
                ' As in ApplySymbolImage, the extra-symbol number is the CheckedListFour row plus
                ' one.
                j = CheckedListFour.SelectedIndex + 1
                HelpContextId = 46 'extra symbols 
                ' Stores the extra-symbol number in a field. Only this case writes it.
                _gridStep = j

                ' The editor title is string 56079 followed by the symbol number. For example, j =
                ' 2 appends "2".
                Call Reporting.PlotRenderer3.EditSymbol(Plot.ExtraSymbols.Group(j), Reporting.StringTable.ReadString(56079) & j.ToString(), LineVariant)
                Call Reporting.PlotFormFactory.DrawSymbolImage(3, Plot.ExtraSymbols.Group(j), SplitButton22.Image)

        End Select

        Call RunPlotWorker()

    End Sub
    ''' <summary>
    ''' Fills the sender's dropdown through LoadExtendedButtons. No model change or redraw happens
    ''' here.
    ''' </summary>
    Private Sub ShowSplitButtonMenu(sender As Object, e As EventArgs)

        Dim sb As SplitButton = DirectCast(sender, SplitButton)

        Call Reporting.PlotRenderer3.LoadExtendedButtons(sb)

    End Sub


    ''' <summary>
    ''' One context menu serves several spin boxes: SourceControl gives the NumericUpDown it was
    ''' opened on, and the clicked item's text becomes that control's value. The item text must
    ''' convert with CInt, and the result must lie within the control's Minimum and Maximum, or
    ''' setting Value throws.
    ''' </summary>
    Private Sub HandleLineWidthMenuClick(sender As Object, e As EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
        ' Requires the item to sit directly on a ContextMenuStrip; an item in a submenu has a
        ' different Owner type, and the cast fails.
        Dim cln As ContextMenuStrip = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip)
        Dim upDown As System.Windows.Forms.NumericUpDown = CType(cln.SourceControl, System.Windows.Forms.NumericUpDown)

        upDown.Value = CInt(CType(sender, ToolStripMenuItem).Text)
    End Sub

    ''' <summary>
    ''' Works like the line-width handler, for the marker-size items TSM2_1 to TSM2_11, with the
    ''' same conversion and range rules.
    ''' </summary>
    Private Sub HandleMarkerSizeMenuClick(sender As Object, e As EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
        Dim cln As ContextMenuStrip = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip)
        Dim upDown As System.Windows.Forms.NumericUpDown = CType(cln.SourceControl, System.Windows.Forms.NumericUpDown)

        upDown.Value = CInt(CType(sender, ToolStripMenuItem).Text)

    End Sub
End Class
End Namespace
