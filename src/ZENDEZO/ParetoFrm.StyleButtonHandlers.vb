' Event handlers for the Pareto chart form's style split buttons and spin-box context menus. Each
' split-button handler casts the sender to SplitButton and matches its Name against the form's
' buttons. It then opens a line-style, fill or symbol editor, or updates a palette image, on the
' matching element of _barChart. Most handlers record an action code in _ghostAction, some also
' set _intValue7, and the button-driven ones end with StartBackgroundRedraw. The two menu handlers
' copy a clicked item's numeric text into the NumericUpDown that opened the menu.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public Class ParetoFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves every line-style split button. Each case sets its own _ghostAction code and passes
    ''' the button, the element's Line and its LineAddEnds to AxisHelper.ShowLineStyleDialog with a
    ''' caption from StringTable. It then writes the button back to a form field.
    ''' </summary>
    Private Sub SplitButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ActiveSB As SplitButton
        ActiveSB = CType(sender, SplitButton)

        ' Only the Group case uses AxisNum.
        Dim AxisNum As Integer

        ' VB evaluates Case expressions top to bottom and takes the first match, so the getter
        ' calls run each time their case is reached. Two buttons sharing a Name would always land
        ' in the earlier case.
        Select Case ActiveSB.Name
            Case SplitButton1.Name
                _ghostAction = 301
                Dim MainAxisLineButton As Button
                MainAxisLineButton = SplitButton1
                ' The axis cases pass Axis(0) to Axis(3) in the order main, cross, rel, key, each
                ' with its own caption.
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55254), MainAxisLineButton, _barChart.Axis(0).Line, _barChart.Axis(0).LineAddEnds, CInt(FormKind))
                SplitButton12 = CType(MainAxisLineButton, SplitButton)
            Case SplitButton10.Name
                _ghostAction = 302
                Dim CrossAxisLineButton As Button
                CrossAxisLineButton = SplitButton10
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55297), CrossAxisLineButton, _barChart.Axis(1).Line, _barChart.Axis(1).LineAddEnds, CInt(FormKind))
                SplitButton10 = CType(CrossAxisLineButton, SplitButton)
            Case SplitButton11.Name
                _ghostAction = 303
                Dim RelAxisLineButton As Button
                RelAxisLineButton = SplitButton11
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55342), RelAxisLineButton, _barChart.Axis(2).Line, _barChart.Axis(2).LineAddEnds, CInt(FormKind))
                SplitButton11 = CType(RelAxisLineButton, SplitButton)
            Case SplitButton2.Name
                _ghostAction = 304
                Dim KeyAxisLineButton As Button
                KeyAxisLineButton = SplitButton2
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55383), KeyAxisLineButton, _barChart.Axis(3).Line, _barChart.Axis(3).LineAddEnds, CInt(FormKind))
                SplitButton2 = CType(KeyAxisLineButton, SplitButton)

            Case GetSplitButton13().Name 'Connect Means
                _ghostAction = 573
                Dim ConnectMedLineButton As Button
                ConnectMedLineButton = GetSplitButton13()
                ' The style edited here is the chart's ConnectBetweenMeans line on BarS rather
                ' than an axis line.
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(298579), ConnectMedLineButton, _barChart.BarS.ConnectBetweenMeans.Line, _barChart.BarS.ConnectBetweenMeans.LineAddEnds, CInt(FormKind))
                SetSplitButton1(CType(ConnectMedLineButton, SplitButton))

            Case GetSplitButton6().Name 'Grid Line Axis1 Marjor 
                _ghostAction = 305
                Dim CurBut As Button
                CurBut = GetSplitButton6()
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88771), CurBut, _barChart.Axis(0).GridMajor.Line, _barChart.Axis(0).GridMajor.LineAddEnds, CInt(FormKind))
                SetSplitButton6(CType(CurBut, SplitButton))
                ' Axis 1's major grid line is replaced with a Clone of axis 0's, so both axes take
                ' the style just chosen from this one button.
                _barChart.Axis(1).GridMajor.Line = CType(_barChart.Axis(0).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
            Case GetSplitButton5().Name 'Grid Line Axis1 Minor
                _ghostAction = 306
                Dim CurBut As Button
                CurBut = GetSplitButton5()
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88852), CurBut, _barChart.Axis(0).GridMinor.Line, _barChart.Axis(0).GridMinor.LineAddEnds, CInt(FormKind))
                SetSplitButton5(CType(CurBut, SplitButton))
                ' Axis 1's minor grid line is set the same way, from axis 0's minor grid line.
                _barChart.Axis(1).GridMinor.Line = CType(_barChart.Axis(0).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)

            Case GetSplitButton9().Name 'Grid Line Axis2 Marjor
                _ghostAction = 307
                Dim CurBut As Button
                CurBut = GetSplitButton9()
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88933), CurBut, _barChart.Axis(3).GridMajor.Line, _barChart.Axis(3).GridMajor.LineAddEnds, CInt(FormKind))
                SetSplitButton9(CType(CurBut, SplitButton))
                ' Here axis 3 is the one edited, and axis 2 receives the Clone.
                _barChart.Axis(2).GridMajor.Line = CType(_barChart.Axis(3).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
            Case GetSplitButton().Name 'Grid Line Axis2 Minor
                _ghostAction = 308
                Dim CurBut As Button
                CurBut = GetSplitButton()
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(88990), CurBut, _barChart.Axis(3).GridMinor.Line, _barChart.Axis(3).GridMinor.LineAddEnds, CInt(FormKind))
                SetSplitButton(CType(CurBut, SplitButton))
                ' Axis 2's minor grid line is likewise copied from axis 3's.
                _barChart.Axis(2).GridMinor.Line = CType(_barChart.Axis(3).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)

            Case GetSplitButton23().Name 'Cum Line
                _ghostAction = 333
                Dim CumLineButton As Button
                CumLineButton = GetSplitButton23()
                ' The cumulative line has a single style, so nothing is copied to any other
                ' element.
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(298618), CumLineButton, _barChart.CumLine.Line, _barChart.CumLine.LineAddEnds, CInt(FormKind))
                SetSplitButton23(CType(CumLineButton, SplitButton))

            Case SplitButton4.Name 'Grid Line Axis2 Top Major
                _ghostAction = 309
                Dim CurBut As Button
                CurBut = SplitButton4
                ' In GridLine1 and GridLine2, index 1 serves the top and index 0 the bottom.
                ' GridLine1 holds the major lines and GridLine2 the minor ones.
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89132), CurBut, _barChart.GridLine1(1).Line, _barChart.GridLine1(1).LineAddEnds, CInt(FormKind))
                SplitButton4 = CType(CurBut, SplitButton)
            Case SplitButton3.Name 'Grid Line Axis2 Top Minor
                _ghostAction = 310
                Dim CurBut As Button
                CurBut = SplitButton3
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89211), CurBut, _barChart.GridLine2(1).Line, _barChart.GridLine2(1).LineAddEnds, CInt(FormKind))
                SplitButton3 = CType(CurBut, SplitButton)

            Case SplitButton8.Name 'Grid Line Axis2 Bottom Major
                _ghostAction = 311
                Dim CurBut As Button
                CurBut = SplitButton8
                ' The bottom major case reads the same caption id, 89132, as the top major case.
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89132), CurBut, _barChart.GridLine1(0).Line, _barChart.GridLine1(0).LineAddEnds, CInt(FormKind))
                SplitButton8 = CType(CurBut, SplitButton)
            Case SplitButton7.Name 'Grid Line Axis2 Bottom Minor
                _ghostAction = 312
                Dim CurBut As Button
                CurBut = SplitButton7
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(89290), CurBut, _barChart.GridLine2(0).Line, _barChart.GridLine2(0).LineAddEnds, CInt(FormKind))
                SplitButton7 = CType(CurBut, SplitButton)

            Case GetExportSplit().Name 'Plot BG box
                _ghostAction = 329
                Dim FrameBut As Button
                FrameBut = GetExportSplit()
                ' The plot background frame and the legend frame use the Frame and FrameAddEnds
                ' pair in place of Line and LineAddEnds.
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55907), FrameBut, _barChart.PlotData.BackgroundFrame, _barChart.PlotData.BackgroundFrameAddEnds, CInt(FormKind))
                SetExportSplit(CType(FrameBut, SplitButton))

            Case SplitButtonFirst.Name 'Legend Box
                _ghostAction = 319
                Dim FrameBut As Button
                FrameBut = SplitButtonFirst
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55964), FrameBut, _barChart.Legend.Frame, _barChart.Legend.FrameAddEnds, CInt(FormKind))
                SplitButtonFirst = CType(FrameBut, SplitButton)
            Case GetSplitButton12().Name 'Group
                ' The list is zero-based and Line is addressed from 1, so selected index 0 gives
                ' Line(1). With nothing selected, SelectedIndex is -1 and AxisNum becomes 0.
                AxisNum = Me.ParetoCheckedList04.SelectedIndex + 1

                _ghostAction = 320
                Dim LineNumButton As Button
                LineNumButton = GetSplitButton12()
                ' The caption is two table strings around the number, so with AxisNum 2 it reads
                ' prefix, then "2", then suffix.
                AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56013) + AxisNum.ToString + StringTable.ReadString(55239), LineNumButton, _barChart.Line(AxisNum).Line, _barChart.Line(AxisNum).LineAddEnds, CInt(FormKind))
                SplitButton13 = CType(LineNumButton, SplitButton)
        End Select

        ' The redraw runs after the Select whether or not any case matched, so an unmatched sender
        ' still triggers one.
        StartBackgroundRedraw()
    End Sub

    Private Sub ResetSymbolFillClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim I As Integer
        Dim FillBut As SplitButton


        I = 0
        FillBut = CType(sender, SplitButton)
        PlotRenderer3.ConfigureSplitButtonVariant(I, FillBut)
    End Sub
    Private Sub FillColorClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Color As Integer
        Dim ColorBut As SplitButton
        Dim ActiveSB As SplitButton
        ActiveSB = CType(sender, SplitButton)
        ' The palette is zero-based but the colour argument starts at 1, so the first entry gives
        ' Color 1.
        Color = ActiveSB.SelectedIndex + 1

        Select Case ActiveSB.Name
            Case GetSplitButton02().Name ' Background Fill Color
                ColorBut = GetSplitButton02()
                ' All three cases pass 1 as the first argument and differ only in the fill object
                ' and button they update. None of them sets _ghostAction.
                PlotRenderer3.UpdateSplitButtonImage(1, Color, ColorBut, _barChart.PlotData.BackgroundFill)
                SplitButton02 = ColorBut
            Case GetSplitButton01().Name 'Plot Fill (Wall) Color
                ColorBut = GetSplitButton01()
                PlotRenderer3.UpdateSplitButtonImage(1, Color, ColorBut, _barChart.PlotData.InteriorFill)
                SplitButton01 = ColorBut
            Case SplitButtonSecond.Name 'Legend Fill
                ColorBut = SplitButtonSecond
                PlotRenderer3.UpdateSplitButtonImage(1, Color, ColorBut, _barChart.Legend.Fill)
                SplitButtonSecond = ColorBut
        End Select

        StartBackgroundRedraw()

    End Sub

    ''' <summary>
    ''' The drop-down part opens the full fill editor instead of picking a palette entry.
    ''' _ghostAction records which of the three fills is being edited.
    ''' </summary>
    Private Sub FillColorDropDown(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ActiveSB As SplitButton
        ActiveSB = CType(sender, SplitButton)
        Select Case ActiveSB.Name
            Case GetSplitButton02().Name ' Background Fill Color
                _ghostAction = 44
                Dim FillBut As Button
                FillBut = GetSplitButton02()
                ' EditFill receives the button and the fill object; afterwards the button is
                ' stored back into its field.
                PlotRenderer3.EditFill(FillBut, _barChart.PlotData.BackgroundFill, CInt(FormKind))
                SplitButton02 = CType(FillBut, SplitButton)
            Case GetSplitButton01().Name 'Plot Fill (Wall) Color
                _ghostAction = 45
                Dim FillBut As Button
                FillBut = GetSplitButton01()
                PlotRenderer3.EditFill(FillBut, _barChart.PlotData.InteriorFill, CInt(FormKind))
                SplitButton01 = CType(FillBut, SplitButton)
            Case SplitButtonSecond.Name 'Legend Fill
                _ghostAction = 43
                Dim FillBut As Button
                FillBut = SplitButtonSecond
                PlotRenderer3.EditFill(FillBut, _barChart.Legend.Fill, CInt(FormKind))
                SplitButtonSecond = CType(FillBut, SplitButton)
        End Select

        StartBackgroundRedraw()
    End Sub
    Private Sub ResetFillClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Input As SplitButton
        Input = CType(sender, SplitButton)
        ' Rebuilds the images of whichever split button raised the event.
        PlotRenderer3.PopulateSplitButtonImages(Input)
    End Sub

    Private Sub SymbolImageClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim InputControl As SplitButton
        Dim ColorIndex As Integer
        InputControl = CType(sender, SplitButton)
        ' ColorIndex picks the symbol style entry, with palette entry 0 mapping to 1.
        ColorIndex = InputControl.SelectedIndex + 1
        Dim SymbolNum As Integer
        Select Case InputControl.Name
            Case GetSplitButton22().Name 'Symbol color
                ' The symbol group comes from the selection in ParetoCheckedList05 plus one, so
                ' list row 0 edits Group(1).
                SymbolNum = Me.ParetoCheckedList05.SelectedIndex + 1
                AxisHelper.LoadSymbolStructureByIndex(ColorIndex, _barChart.ExtraSymbols.Group(SymbolNum))
                ' The button image is redrawn from the updated group so the button shows the
                ' symbol just applied.
                PlotFormFactory.DrawSymbolImage(3, _barChart.ExtraSymbols.Group(SymbolNum), GetSplitButton22().Image)
        End Select

        ' Only the symbol button has a case here; any other sender goes straight to the redraw.
        StartBackgroundRedraw()
    End Sub
    Private Sub SymbolNameChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim ActiveSB As SplitButton
        Dim ColorBut As SplitButton
        ActiveSB = CType(sender, SplitButton)
        Dim I As Integer
        Dim R As Integer
        Dim Name As String
        Select Case ActiveSB.Name
            Case GetSplitButton22().Name 'Symbol color
                I = ParetoCheckedList05.SelectedIndex + 1
                _ghostAction = 46
                ' Keeps the group or series number being edited, next to _ghostAction.
                _intValue7 = I
                ' The editor caption is a table string followed by the group number, for example
                ' the prefix and then "3" for Group(3).
                PlotRenderer3.EditSymbol(_barChart.ExtraSymbols.Group(I), StringTable.ReadString(56079) + I.ToString, CInt(FormKind))
                PlotFormFactory.DrawSymbolImage(3, _barChart.ExtraSymbols.Group(I), GetSplitButton22().Image)
            Case Else
                ColorBut = ActiveSB
                ' Every other split button routed here takes this branch, which derives Name and R
                ' from the button's Name.
                SeriesModule.SplitTrailingInteger(ColorBut.Name, Name, R)
                ' When R is 0 a fixed caption is used; otherwise a second caption is followed by
                ' R.
                If R = 0 Then
                    Name = StringTable.ReadString(89365)
                Else
                    Name = StringTable.ReadString(89408) + R.ToString
                End If
                ' This branch records action 47 with R in _intValue7 and opens no editor itself.
                _ghostAction = 47
                _intValue7 = R

        End Select

        StartBackgroundRedraw()
    End Sub

    Private Sub ClearSymbolClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Button As SplitButton
        Button = CType(sender, SplitButton)
        ' Loads the extended button set into whichever split button raised the event.
        PlotRenderer3.LoadExtendedButtons(Button)
    End Sub
    Private Sub SetSpinValueFromMenu(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
        Dim ContextMenu As ContextMenuStrip
        Dim Num As NumericUpDown

        ' The clicked item's Owner is the ContextMenuStrip, and SourceControl is the control the
        ' menu was opened on, assigned here as a NumericUpDown.
        ContextMenu = CType(sender, ToolStripMenuItem).Owner
        Num = ContextMenu.SourceControl()
        ' The item text is converted with CInt, so an item reading "10" sets Value to 10. Text
        ' that is not numeric makes CInt throw, and NumericUpDown throws if the value lies outside
        ' its Minimum and Maximum.
        Num.Value = CInt(CType(sender, ToolStripMenuItem).Text)

    End Sub
    ''' <summary>
    ''' Same steps as SetSpinValueFromMenu, wired to the TSM2 item set instead of the TMS6 items.
    ''' </summary>
    Private Sub SetSpinValueFromMenuItem(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
        Dim ContextMenu As ContextMenuStrip
        Dim Num As NumericUpDown

        ContextMenu = CType(sender, ToolStripMenuItem).Owner
        Num = ContextMenu.SourceControl()
        ' As above, the spin box that opened the menu takes the clicked item's number, subject to
        ' its Minimum and Maximum.
        Num.Value = CInt(CType(sender, ToolStripMenuItem).Text)

    End Sub

End Class
End Namespace
