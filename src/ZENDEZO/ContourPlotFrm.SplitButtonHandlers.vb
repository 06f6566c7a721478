' Handles three events raised by the form's split buttons, each tied to one line style of the
' contour plot: choosing a preset from the drop-down, opening the full line-style dialog, and
' resetting the button. The select and apply handlers work out which button fired by comparing its
' Name with each known button in a fixed order. The matching branch passes the corresponding
' ContourPlot line object to PlotRenderer3 or AxisHelper and stores the button back into its
' field. Grid-line edits on axis 0 and axis 3 are then cloned onto axes 1 and 2. Both handlers end
' by calling StartPlotWorker, whichever branch ran.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Controls"

    ''' <summary>
    ''' Runs when a preset is picked from a split button's drop-down. PlotRenderer3.DrawLinePreview
    ''' receives the pick, the button and the line-style object that button controls on ContourPlot.
    ''' </summary>
    Private Sub OnSplitButtonSelected(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim splitBut As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        ' SelectedIndex is zero-based, and DrawLinePreview is given the one-based position
        ' instead. Picking the first item (index 0) passes 1, and the third item (index 2) passes
        ' 3.
        Dim selIndex As Integer = splitBut.SelectedIndex + 1
        Dim butName As String = splitBut.Name
        Dim lineBut As RenlevoControls.SplitButton

        ' Buttons are told apart by Name alone, and the first branch whose name matches wins. If
        ' no name matches, nothing is previewed, but StartPlotWorker below still runs.
        If butName = GetRunSplitButton().Name Then
            lineBut = GetRunSplitButton()
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.PlotData.BackgroundFrame)
            ' Each branch stores the local reference back into the field that its getter read. The
            ' field therefore holds the same control DrawLinePreview just worked on.
            RunSplitButton = lineBut
        ElseIf butName = GetSplitButtonOne().Name Then
            lineBut = GetSplitButtonOne()
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.Axis(0).Line)
            SplitButtonOne = lineBut
        ElseIf butName = GetSplitButtonEleven().Name Then
            lineBut = GetSplitButtonEleven()
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.Axis(1).Line)
            SplitButtonEleven = lineBut
        ElseIf butName = GetSplitButtonTwelve().Name Then
            lineBut = GetSplitButtonTwelve()
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.Axis(2).Line)
            SplitButtonTwelve = lineBut
        ElseIf butName = GetSplitButtonTwo().Name Then
            lineBut = GetSplitButtonTwo()
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.Axis(3).Line)
            SplitButtonTwo = lineBut
        ElseIf butName = SplitButton012.Name Then
            lineBut = SplitButton012
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.Legend.Frame)
            SplitButton012 = lineBut
        ElseIf butName = GetSplitButtonSix().Name Then
            lineBut = GetSplitButtonSix()
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.Axis(0).GridMajor.Line)
            SplitButtonSix = lineBut
            ' The axis 0 major grid line is the one edited, and axis 1 then receives a clone of
            ' it. This keeps both axes' major grids the same after every pick on this button.
            ContourPlot.Axis(1).GridMajor.Line = CType(ContourPlot.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf butName = GetSplitButtonFive().Name Then
            lineBut = GetSplitButtonFive()
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.Axis(0).GridMinor.Line)
            SplitButtonFive = lineBut
            ' The minor grid follows the same pairing: axis 1 takes a clone of axis 0 once the
            ' preview has changed axis 0.
            ContourPlot.Axis(1).GridMinor.Line = CType(ContourPlot.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf butName = GetSplitButtonTen().Name Then
            lineBut = GetSplitButtonTen()
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.Axis(3).GridMajor.Line)
            SplitButtonTen = lineBut
            ' For the other axis pair, axis 3 is the edited source and axis 2 receives the clone.
            ' This is the reverse numbering of the 0-to-1 pair above.
            ContourPlot.Axis(2).GridMajor.Line = CType(ContourPlot.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf butName = GetSplitButtonNine().Name Then
            lineBut = GetSplitButtonNine()
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.Axis(3).GridMinor.Line)
            SplitButtonNine = lineBut
            ' The axis 2 minor grid is overwritten from axis 3, matching the major-grid branch
            ' just above.
            ContourPlot.Axis(2).GridMinor.Line = CType(ContourPlot.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf butName = GetSplitButtonFour().Name Then
            lineBut = GetSplitButtonFour()
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.GridLine1(1).Line)
            SplitButtonFour = lineBut
        ElseIf butName = GetSplitButtonThree().Name Then
            lineBut = GetSplitButtonThree()
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.GridLine2(1).Line)
            SplitButtonThree = lineBut
        ElseIf butName = GetSplitButtonEight().Name Then
            lineBut = GetSplitButtonEight()
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.GridLine1(0).Line)
            SplitButtonEight = lineBut
        ElseIf butName = GetSplitButtonSeven().Name Then
            lineBut = GetSplitButtonSeven()
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.GridLine2(0).Line)
            SplitButtonSeven = lineBut
        ElseIf butName = GetSplitButton1().Name Then
            lineBut = GetSplitButton1()
            ' The series line comes from the row selected in CheckedList04, shifted to one-based.
            ' Selecting the second row (index 1) previews ContourPlot.Line(2).
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.Line(CheckedList04().SelectedIndex + 1).Line)
            SplitButton1 = lineBut
        ElseIf butName = GetSplitButtonSlot24().Name Then
            lineBut = GetSplitButtonSlot24()
            PlotRenderer3.DrawLinePreview(selIndex, lineBut, ContourPlot.GradientLegend.Line)
            SplitButtonSlot25 = lineBut
        End If
        ' Called after every branch, and also when none matched, so the plot work starts again
        ' after each drop-down pick.
        StartPlotWorker()
    End Sub

    ''' <summary>
    ''' Runs when the button itself is pressed rather than its drop-down. It sets OperationCode and
    ''' opens AxisHelper.ShowLineStyleDialog for the line the button controls.
    ''' </summary>
    Private Sub OnSplitButtonApplied(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim splitBut As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        Dim LineNum As Integer
        Dim butName As String = splitBut.Name
        ' Declared as the general Button type so it can be handed to ShowLineStyleDialog. Each
        ' branch casts it back to SplitButton before storing it in its field.
        Dim lineBut As Button

        If butName = GetSplitButtonOne().Name Then
            ' Each branch sets its own OperationCode before the dialog opens. The values are 301
            ' to 312, 319, 320, 323 and 329, and the code in the dialog call can read the value
            ' set here.
            OperationCode = 301
            lineBut = GetSplitButtonOne()
            ' The dialog gets a title read from StringTable and the button. It also gets the line
            ' object together with its LineAddEnds companion and the form's FormType, so each
            ' branch passes the pair that belongs to one plot element.
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55254), lineBut, ContourPlot.Axis(0).Line, ContourPlot.Axis(0).LineAddEnds, FormType)
            SplitButtonOne = CType(lineBut, RenlevoControls.SplitButton)
        ElseIf butName = GetSplitButtonEleven().Name Then
            OperationCode = 302
            lineBut = GetSplitButtonEleven()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55297), lineBut, ContourPlot.Axis(1).Line, ContourPlot.Axis(1).LineAddEnds, FormType)
            SplitButtonEleven = CType(lineBut, RenlevoControls.SplitButton)
        ElseIf butName = GetSplitButtonTwelve().Name Then
            OperationCode = 303
            lineBut = GetSplitButtonTwelve()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55342), lineBut, ContourPlot.Axis(2).Line, ContourPlot.Axis(2).LineAddEnds, FormType)
            SplitButtonTwelve = CType(lineBut, RenlevoControls.SplitButton)
        ElseIf butName = GetSplitButtonTwo().Name Then
            OperationCode = 304
            lineBut = GetSplitButtonTwo()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55383), lineBut, ContourPlot.Axis(3).Line, ContourPlot.Axis(3).LineAddEnds, FormType)
            SplitButtonTwo = CType(lineBut, RenlevoControls.SplitButton)
        ElseIf butName = GetSplitButtonSix().Name Then
            OperationCode = 305
            lineBut = GetSplitButtonSix()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55430), lineBut, ContourPlot.Axis(0).GridMajor.Line, ContourPlot.Axis(0).GridMajor.LineAddEnds, FormType)
            SplitButtonSix = CType(lineBut, RenlevoControls.SplitButton)
            ' After the dialog, the axis 0 major grid is cloned onto axis 1, just as in the select
            ' handler. Both entry points therefore keep this pair equal.
            ContourPlot.Axis(1).GridMajor.Line = CType(ContourPlot.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf butName = GetSplitButtonFive().Name Then
            OperationCode = 306
            lineBut = GetSplitButtonFive()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55499), lineBut, ContourPlot.Axis(0).GridMinor.Line, ContourPlot.Axis(0).GridMinor.LineAddEnds, FormType)
            SplitButtonFive = CType(lineBut, RenlevoControls.SplitButton)
            ContourPlot.Axis(1).GridMinor.Line = CType(ContourPlot.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf butName = GetSplitButtonFour().Name Then
            OperationCode = 309
            lineBut = GetSplitButtonFour()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55568), lineBut, ContourPlot.GridLine1(1).Line, ContourPlot.GridLine1(1).LineAddEnds, FormType)
            SplitButtonFour = CType(lineBut, RenlevoControls.SplitButton)
        ElseIf butName = GetSplitButtonThree().Name Then
            OperationCode = 310
            lineBut = GetSplitButtonThree()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55635), lineBut, ContourPlot.GridLine2(1).Line, ContourPlot.GridLine2(1).LineAddEnds, FormType)
            SplitButtonThree = CType(lineBut, RenlevoControls.SplitButton)
        ElseIf butName = GetSplitButtonTen().Name Then
            OperationCode = 307
            lineBut = GetSplitButtonTen()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55702), lineBut, ContourPlot.Axis(3).GridMajor.Line, ContourPlot.Axis(3).GridMajor.LineAddEnds, FormType)
            SplitButtonTen = CType(lineBut, RenlevoControls.SplitButton)
            ' Axis 3 is the edited source here too, and axis 2 receives the clone after the
            ' dialog.
            ContourPlot.Axis(2).GridMajor.Line = CType(ContourPlot.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf butName = GetSplitButtonNine().Name Then
            OperationCode = 308
            lineBut = GetSplitButtonNine()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55771), lineBut, ContourPlot.Axis(3).GridMinor.Line, ContourPlot.Axis(3).GridMinor.LineAddEnds, FormType)
            SplitButtonNine = CType(lineBut, RenlevoControls.SplitButton)
            ' The minor grid of axis 2 is replaced with a clone of axis 3's once the dialog
            ' returns.
            ContourPlot.Axis(2).GridMinor.Line = CType(ContourPlot.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf butName = GetSplitButtonEight().Name Then
            OperationCode = 311
            lineBut = GetSplitButtonEight()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55568), lineBut, ContourPlot.GridLine1(0).Line, ContourPlot.GridLine1(0).LineAddEnds, FormType)
            SplitButtonEight = CType(lineBut, RenlevoControls.SplitButton)
        ElseIf butName = GetSplitButtonSeven().Name Then
            OperationCode = 312
            lineBut = GetSplitButtonSeven()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55840), lineBut, ContourPlot.GridLine2(0).Line, ContourPlot.GridLine2(0).LineAddEnds, FormType)
            SplitButtonSeven = CType(lineBut, RenlevoControls.SplitButton)
        ElseIf butName = GetRunSplitButton().Name Then
            OperationCode = 329
            lineBut = GetRunSplitButton()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55907), lineBut, ContourPlot.PlotData.BackgroundFrame, ContourPlot.PlotData.BackgroundFrameAddEnds, FormType)
            RunSplitButton = CType(lineBut, RenlevoControls.SplitButton)
        ElseIf butName = SplitButton012.Name Then
            OperationCode = 319
            lineBut = SplitButton012
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55964), lineBut, ContourPlot.Legend.Frame, ContourPlot.Legend.FrameAddEnds, FormType)
            SplitButton012 = CType(lineBut, RenlevoControls.SplitButton)
        ElseIf butName = GetSplitButton1().Name Then
            ' LineNum is computed once and reused for the dialog title and for both
            ' ContourPlot.Line lookups, so all three refer to the same series. Selecting row 0
            ' gives LineNum 1, and the title becomes the string 56013, then "1", then the string
            ' 55239.
            LineNum = CheckedList04().SelectedIndex + 1
            OperationCode = 320
            lineBut = GetSplitButton1()
            ' The title is built by concatenating two table strings around the series number,
            ' unlike the other branches, which each read one fixed string.
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56013) & LineNum.ToString & StringTable.ReadString(55239), lineBut, ContourPlot.Line(LineNum).Line, ContourPlot.Line(LineNum).LineAddEnds, FormType)
            SplitButton1 = CType(lineBut, RenlevoControls.SplitButton)
        ElseIf butName = GetSplitButtonSlot24().Name Then
            OperationCode = 323
            lineBut = GetSplitButtonSlot24()
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(138275), lineBut, ContourPlot.GradientLegend.Line, ContourPlot.GradientLegend.LineAddEnds, FormType)
            SplitButtonSlot25 = CType(lineBut, RenlevoControls.SplitButton)
        End If
        ' Runs whether or not a branch matched, as in the select handler, so each press of the
        ' button ends with StartPlotWorker.
        StartPlotWorker()
    End Sub

    ''' <summary>
    ''' Runs on the reset event for any split button wired to it. Unlike the other two handlers, it
    ''' does not look at the button's name and does not touch ContourPlot or call StartPlotWorker.
    ''' </summary>
    Private Sub OnSplitButtonReset(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        Dim splitBut As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)

        ' i is never changed from 0, so every reset calls ConfigureSplitButtonVariant with 0 and
        ' the button that raised the event.
        PlotRenderer3.ConfigureSplitButtonVariant(i, splitBut)
    End Sub

#End Region

End Class
End Namespace
