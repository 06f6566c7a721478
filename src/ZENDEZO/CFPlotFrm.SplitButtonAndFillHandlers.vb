' Connects split-button controls on the plot form to the line and fill styles of the scatter plot
' held in _scatterPlot. Each handler casts the sender to a SplitButton and uses its Name to pick
' the target style object. It then hands that object to a Reporting helper and, except for the
' reset handler, calls StartBackgroundRedraw. Choosing an entry passes a one-based selection
' number to PlotRenderer3. Clicking a button records a code in _ghostAction and opens
' AxisHelper.ShowLineStyleDialog. Paired grid lines are kept in step by cloning axis 0 onto axis 1
' and axis 3 onto axis 2.
Namespace ZENDEZO
Partial Public Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handlers tell these controls apart only by comparing Name strings, so each button needs a
    ''' distinct Name or the first matching Case wins.
    ''' </summary>
    Friend WithEvents SplitActionButton1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton5 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents ExportSplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton06 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton05 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton04 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton03 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton07 As RenlevoControls.SplitButton
    ''' <summary>
    ''' Its selected index, plus one, picks which plot series line the ExportSplitButton edits.
    ''' </summary>
    Friend WithEvents CheckedList5 As CheckedListBox
    Friend WithEvents SplitButton34 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton33 As RenlevoControls.SplitButton
    Friend WithEvents PrintSplitButton As RenlevoControls.SplitButton

    ''' <summary>
    ''' Turns the sender's zero-based SelectedIndex into a one-based line number, so the third entry
    ''' (index 2) is passed as 3. A sender whose Name matches no Case changes no style but still
    ''' triggers the redraw.
    ''' </summary>
    Private Sub OnSplitButtonSelected(sender As Object, e As EventArgs)
        ' With implicit conversion, a sender that is not a SplitButton makes this assignment throw
        ' InvalidCastException.
        Dim chk As RenlevoControls.SplitButton = sender
        Dim nLine As Integer = chk.SelectedIndex + 1
        Select Case chk.Name
            Case SplitActionButton1.Name
                Reporting.PlotRenderer3.DrawLinePreview(nLine, SplitActionButton1, _scatterPlot.PD.BackgroundFrame)
            Case SplitButton01.Name
                Reporting.PlotRenderer3.DrawLinePreview(nLine, SplitButton01, _scatterPlot.Axis(0).Line)
            Case SplitButton4.Name
                Reporting.PlotRenderer3.DrawLinePreview(nLine, SplitButton4, _scatterPlot.Axis(1).Line)
            Case SplitButton5.Name
                Reporting.PlotRenderer3.DrawLinePreview(nLine, SplitButton5, _scatterPlot.Axis(2).Line)
            Case SplitButton02.Name
                Reporting.PlotRenderer3.DrawLinePreview(nLine, SplitButton02, _scatterPlot.Axis(3).Line)
            Case ExportSplitButton2.Name
                Reporting.PlotRenderer3.DrawLinePreview(nLine, ExportSplitButton2, _scatterPlot.Legend.Frame)
            Case SplitButton06.Name
                Reporting.PlotRenderer3.DrawLinePreview(nLine, SplitButton06, _scatterPlot.Axis(0).GridMajor.Line)
                ' Axis 1 takes a clone of axis 0's major grid line only after axis 0 has been
                ' styled. The copy comes later so it carries the new style, and the two axes then
                ' hold separate objects.
                _scatterPlot.Axis(1).GridMajor.Line = _scatterPlot.Axis(0).GridMajor.Line.Clone
            Case SplitButton05.Name
                Reporting.PlotRenderer3.DrawLinePreview(nLine, SplitButton05, _scatterPlot.Axis(0).GridMinor.Line)
                _scatterPlot.Axis(1).GridMinor.Line = _scatterPlot.Axis(0).GridMinor.Line.Clone
            Case SplitButton3.Name
                ' Here the source is axis 3 and the copy goes to axis 2, the reverse of the axis
                ' 0/1 pairing above.
                Reporting.PlotRenderer3.DrawLinePreview(nLine, SplitButton3, _scatterPlot.Axis(3).GridMajor.Line)
                _scatterPlot.Axis(2).GridMajor.Line = _scatterPlot.Axis(3).GridMajor.Line.Clone
            Case SplitButton2.Name
                Reporting.PlotRenderer3.DrawLinePreview(nLine, SplitButton2, _scatterPlot.Axis(3).GridMinor.Line)
                _scatterPlot.Axis(2).GridMinor.Line = _scatterPlot.Axis(3).GridMinor.Line.Clone
            Case SplitButton04.Name
                Reporting.PlotRenderer3.DrawLinePreview(nLine, SplitButton04, _scatterPlot.GridLine1(1).Line)
            Case SplitButton03.Name
                Reporting.PlotRenderer3.DrawLinePreview(nLine, SplitButton03, _scatterPlot.GridLine2(1).Line)
            Case SplitButton1.Name
                Reporting.PlotRenderer3.DrawLinePreview(nLine, SplitButton1, _scatterPlot.GridLine1(0).Line)
            Case SplitButton07.Name
                Reporting.PlotRenderer3.DrawLinePreview(nLine, SplitButton07, _scatterPlot.GridLine2(0).Line)
            Case ExportSplitButton.Name
                ' With nothing selected in CheckedList5, SelectedIndex is -1, so this reads series
                ' index 0.
                Reporting.PlotRenderer3.DrawLinePreview(nLine, ExportSplitButton, _scatterPlot.Line(CheckedList5.SelectedIndex + 1).Line)
        End Select
        ' Runs for every sender, matched or not, so the plot is redrawn after any selection.
        StartBackgroundRedraw()
    End Sub

    ''' <summary>
    ''' Sets _ghostAction to a code for the element being edited: 301 to 312 for axes and grids, 319
    ''' for the legend frame, 320 for a series line and 329 for the background frame. It then calls
    ''' ShowLineStyleDialog with a title from StringTable, the button, the line object, its
    ''' LineAddEnds companion and _dialogMode.
    ''' </summary>
    Private Sub OnSplitButtonApply(sender As Object, e As EventArgs)
        Dim chk As RenlevoControls.SplitButton = sender
        ' Set only in the series-line case; every other case leaves it at 0 and never reads it.
        Dim nLine As Integer
        Select Case chk.Name
            Case SplitButton01.Name
                _ghostAction = 301
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55254), SplitButton01, _scatterPlot.Axis(0).Line, _scatterPlot.Axis(0).LineAddEnds, _dialogMode)
            Case SplitButton4.Name
                _ghostAction = 302
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55297), SplitButton4, _scatterPlot.Axis(1).Line, _scatterPlot.Axis(1).LineAddEnds, _dialogMode)
            Case SplitButton5.Name
                _ghostAction = 303
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55342), SplitButton5, _scatterPlot.Axis(2).Line, _scatterPlot.Axis(2).LineAddEnds, _dialogMode)
            Case SplitButton02.Name
                _ghostAction = 304
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55383), SplitButton02, _scatterPlot.Axis(3).Line, _scatterPlot.Axis(3).LineAddEnds, _dialogMode)
            Case SplitButton06.Name
                _ghostAction = 305
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55430), SplitButton06, _scatterPlot.Axis(0).GridMajor.Line, _scatterPlot.Axis(0).GridMajor.LineAddEnds, _dialogMode)
                ' This runs after ShowLineStyleDialog returns, so axis 1 clones whatever axis 0's
                ' major grid line holds at that point.
                _scatterPlot.Axis(1).GridMajor.Line = _scatterPlot.Axis(0).GridMajor.Line.Clone
            Case SplitButton05.Name
                _ghostAction = 306
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55499), SplitButton05, _scatterPlot.Axis(0).GridMinor.Line, _scatterPlot.Axis(0).GridMinor.LineAddEnds, _dialogMode)
                _scatterPlot.Axis(1).GridMinor.Line = _scatterPlot.Axis(0).GridMinor.Line.Clone
            Case SplitButton04.Name
                _ghostAction = 309
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55568), SplitButton04, _scatterPlot.GridLine1(1).Line, _scatterPlot.GridLine1(1).LineAddEnds, _dialogMode)
            Case SplitButton03.Name
                _ghostAction = 310
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55635), SplitButton03, _scatterPlot.GridLine2(1).Line, _scatterPlot.GridLine2(1).LineAddEnds, _dialogMode)
            Case SplitButton3.Name
                _ghostAction = 307
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55702), SplitButton3, _scatterPlot.Axis(3).GridMajor.Line, _scatterPlot.Axis(3).GridMajor.LineAddEnds, _dialogMode)
                _scatterPlot.Axis(2).GridMajor.Line = _scatterPlot.Axis(3).GridMajor.Line.Clone
            Case SplitButton2.Name
                _ghostAction = 308
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55771), SplitButton2, _scatterPlot.Axis(3).GridMinor.Line, _scatterPlot.Axis(3).GridMinor.LineAddEnds, _dialogMode)
                _scatterPlot.Axis(2).GridMinor.Line = _scatterPlot.Axis(3).GridMinor.Line.Clone
            Case SplitButton1.Name
                _ghostAction = 311
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55568), SplitButton1, _scatterPlot.GridLine1(0).Line, _scatterPlot.GridLine1(0).LineAddEnds, _dialogMode)
            Case SplitButton07.Name
                _ghostAction = 312
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55840), SplitButton07, _scatterPlot.GridLine2(0).Line, _scatterPlot.GridLine2(0).LineAddEnds, _dialogMode)
            Case SplitActionButton1.Name
                _ghostAction = 329
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55907), SplitActionButton1, _scatterPlot.PD.BackgroundFrame, _scatterPlot.PD.BackgroundFrameAddEnds, _dialogMode)
            Case ExportSplitButton2.Name
                _ghostAction = 319
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55964), ExportSplitButton2, _scatterPlot.Legend.Frame, _scatterPlot.Legend.FrameAddEnds, _dialogMode)
            Case ExportSplitButton.Name
                ' Derives the series number the same way as the selection handler, so both edit
                ' the same series for a given list selection.
                nLine = CheckedList5.SelectedIndex + 1
                _ghostAction = 320
                ' The title joins two table strings around the series number: for series 3 it is
                ' the first string, then "3", then the second.
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(56013) & nLine.ToString() & Reporting.StringTable.ReadString(55239), ExportSplitButton, _scatterPlot.Line(nLine).Line, _scatterPlot.Line(nLine).LineAddEnds, _dialogMode)
        End Select

        ' Runs after every case, including a Name that matches nothing.
        StartBackgroundRedraw()
    End Sub

    ''' <summary>
    ''' Always passes 0 as the variant type together with the clicked button. Unlike the other
    ''' handlers it leaves _scatterPlot untouched and requests no redraw.
    ''' </summary>
    Private Sub HandleResetClick(sender As Object, e As EventArgs)
        Dim nType As Integer = 0
        Dim chk As RenlevoControls.SplitButton = sender
        Reporting.PlotRenderer3.ConfigureSplitButtonVariant(nType, chk)
    End Sub

    ''' <summary>
    ''' Maps the zero-based selection to a one-based fill number, so index 0 becomes fill 1. The
    ''' leading argument to UpdateSplitButtonImage is fixed at 1 in all three cases.
    ''' </summary>
    Private Sub HandleFillFormatClick(sender As Object, e As EventArgs)
        Dim chk As RenlevoControls.SplitButton = sender
        Dim nFill As Integer = chk.SelectedIndex + 1
        Select Case chk.Name
            Case SplitButton34.Name
                ' The three buttons map to the background fill, the interior fill and the legend
                ' fill in turn.
                Reporting.PlotRenderer3.UpdateSplitButtonImage(1, nFill, SplitButton34, _scatterPlot.PD.BackgroundFill)
            Case SplitButton33.Name
                Reporting.PlotRenderer3.UpdateSplitButtonImage(1, nFill, SplitButton33, _scatterPlot.PD.InteriorFill)
            Case PrintSplitButton.Name
                Reporting.PlotRenderer3.UpdateSplitButtonImage(1, nFill, PrintSplitButton, _scatterPlot.Legend.Fill)
        End Select

        ' Redraws even when the sender matches none of the three fill buttons.
        StartBackgroundRedraw()
    End Sub
End Class
End Namespace
