' Event handlers for the split buttons on a scatter-plot options form that control the style of
' the plot's lines: the background frame, the 45-degree line, four axes, the grids, the legend
' frame, numbered data lines and Sun. ApplySelectedLine sends a button's 1-based selection and the
' matching line structure on _scatterPlot to PlotRenderer3.DrawLinePreview. EditSelectedLine sets
' a _ghostAction code, then opens AxisHelper's line-style dialog for the same kind of target. Both
' handlers route by the sender's Name and then call StartRenderWorker. Grid edits on axis 0 are
' copied to axis 1, and grid edits on axis 3 are copied to axis 2.
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits System.Windows.Forms.Form

#Region " Member Variables "

#End Region

#Region "Initialization"


    ''' <summary>
    ''' Handles a selection change on one of the style split buttons. The sender decides which line
    ''' structure of _scatterPlot is passed on with the chosen entry.
    ''' </summary>
    Private Sub ApplySelectedLine(ByVal s As Object, ByVal e As System.EventArgs)
        ' The sender must be a RenlevoControls.SplitButton, because CType raises
        ' InvalidCastException for any other type. This lets the same handler serve every style
        ' button.
        Dim CM As RenlevoControls.SplitButton = CType(s, RenlevoControls.SplitButton)
        ' Sel is 1-based, so a SelectedIndex of 2 is passed as 3.
        Dim Sel As Integer = CM.SelectedIndex + 1
        ' Routing compares the sender's Name with each known button's Name. A sender that matches
        ' no case does nothing here but still reaches StartRenderWorker below.
        Select Case CM.Name
            Case SplitButton012.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton012, _scatterPlot.PD.BackgroundFrame)
            Case Split1.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, Split1, _scatterPlot.Line45.Line)
            Case SplitButton12.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton12, _scatterPlot.Axis(0).Line)
            Case SplitButton22.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton22, _scatterPlot.Axis(1).Line)
            Case SplitButton3.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton3, _scatterPlot.Axis(2).Line)
            Case SplitButton2.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton2, _scatterPlot.Axis(3).Line)
            Case ExportSplitButton.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, ExportSplitButton, _scatterPlot.Legend.Frame)
            Case SplitButton6.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton6, _scatterPlot.Axis(0).GridMajor.Line)
                ' Copies axis 0's major grid line onto axis 1, using the result of Clone, so both
                ' axes' major grids share one style. The minor grid and the axis 3 to axis 2 pairs
                ' below follow the same pattern.
                _scatterPlot.Axis(1).GridMajor.Line = CType(_scatterPlot.Axis(0).GridMajor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case SplitButton5.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton5, _scatterPlot.Axis(0).GridMinor.Line)
                _scatterPlot.Axis(1).GridMinor.Line = CType(_scatterPlot.Axis(0).GridMinor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case SplitButton10.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton10, _scatterPlot.Axis(3).GridMajor.Line)
                _scatterPlot.Axis(2).GridMajor.Line = CType(_scatterPlot.Axis(3).GridMajor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case SplitButton9.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton9, _scatterPlot.Axis(3).GridMinor.Line)
                _scatterPlot.Axis(2).GridMinor.Line = CType(_scatterPlot.Axis(3).GridMinor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case SplitButton4.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton4, _scatterPlot.GridLine1(1).Line)
            Case SplitButton32.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton32, _scatterPlot.GridLine2(1).Line)
            Case SplitButton8.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton8, _scatterPlot.GridLine1(0).Line)
            Case SplitButton7.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton7, _scatterPlot.GridLine2(0).Line)
            Case SplitButton1.Name
                ' The data line comes from CheckedList5's current row plus one. List row 0
                ' therefore edits Line(1), and row 4 edits Line(5).
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton1, _scatterPlot.Line(CheckedList5.SelectedIndex + 1).Line)
            Case SplitButton01.Name
                Reporting.PlotRenderer3.DrawLinePreview(Sel, SplitButton01, _scatterPlot.Sun.Line)
        End Select
        ' Every call ends with a render, whichever branch ran.
        StartRenderWorker()
    End Sub

    ''' <summary>
    ''' Opens the style dialog for the line behind the sender, then redraws. Each branch sets
    ''' _ghostAction before showing the dialog, so the code is already in place while the dialog runs.
    ''' </summary>
    Private Sub EditSelectedLine(ByVal s As Object, ByVal e As System.EventArgs)
        Dim CM As RenlevoControls.SplitButton = CType(s, RenlevoControls.SplitButton)
        Dim Name As String

        Name = CM.Name

        ' Each case gives the dialog a title, the button, a line structure and its matching
        ' AddEnds value, plus _decimalPlaces.
        Select Case Name
            Case Split1.Name
                ' The 45-degree line's title joins Check1's caption to a string-table entry. The
                ' other cases use a single string-table entry.
                _ghostAction = 300
                Reporting.AxisHelper.ShowLineStyleDialog(Check1.Text & Reporting.StringTable.ReadString(55239), Split1, _scatterPlot.Line45.Line, _scatterPlot.Line45.LineAddEnds, _decimalPlaces)
            Case SplitButton12.Name
                _ghostAction = 301
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55254), SplitButton12, _scatterPlot.Axis(0).Line, _scatterPlot.Axis(0).LineAddEnds, _decimalPlaces)
            Case SplitButton22.Name
                _ghostAction = 302
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55297), SplitButton22, _scatterPlot.Axis(1).Line, _scatterPlot.Axis(1).LineAddEnds, _decimalPlaces)
            Case SplitButton3.Name
                _ghostAction = 303
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55342), SplitButton3, _scatterPlot.Axis(2).Line, _scatterPlot.Axis(2).LineAddEnds, _decimalPlaces)
            Case SplitButton2.Name
                _ghostAction = 304
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55383), SplitButton2, _scatterPlot.Axis(3).Line, _scatterPlot.Axis(3).LineAddEnds, _decimalPlaces)
            Case SplitButton6.Name
                _ghostAction = 305
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55430), SplitButton6, _scatterPlot.Axis(0).GridMajor.Line, _scatterPlot.Axis(0).GridMajor.LineAddEnds, _decimalPlaces)
                ' This clone runs after ShowLineStyleDialog returns, so axis 1 receives whatever
                ' axis 0's major grid holds at that point. Without it, only axis 0 would reflect
                ' the edit.
                _scatterPlot.Axis(1).GridMajor.Line = CType(_scatterPlot.Axis(0).GridMajor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case SplitButton5.Name
                _ghostAction = 306
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55499), SplitButton5, _scatterPlot.Axis(0).GridMinor.Line, _scatterPlot.Axis(0).GridMinor.LineAddEnds, _decimalPlaces)
                _scatterPlot.Axis(1).GridMinor.Line = CType(_scatterPlot.Axis(0).GridMinor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case SplitButton4.Name
                ' The codes do not follow branch order. GridLine1(1) and GridLine2(1) use 309 and
                ' 310, while GridLine1(0) and GridLine2(0) further down use 311 and 312. Keep each
                ' code paired with its own target when you reorder cases.
                _ghostAction = 309
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55568), SplitButton4, _scatterPlot.GridLine1(1).Line, _scatterPlot.GridLine1(1).LineAddEnds, _decimalPlaces)
            Case SplitButton32.Name
                _ghostAction = 310
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55635), SplitButton32, _scatterPlot.GridLine2(1).Line, _scatterPlot.GridLine2(1).LineAddEnds, _decimalPlaces)
            Case SplitButton10.Name
                _ghostAction = 307
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55702), SplitButton10, _scatterPlot.Axis(3).GridMajor.Line, _scatterPlot.Axis(3).GridMajor.LineAddEnds, _decimalPlaces)
                ' Axis 3 is the source for axis 2's major grid, the reverse of the axis 0 to axis
                ' 1 pairing above. The minor-grid case that follows does the same.
                _scatterPlot.Axis(2).GridMajor.Line = CType(_scatterPlot.Axis(3).GridMajor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case SplitButton9.Name
                _ghostAction = 308
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55771), SplitButton9, _scatterPlot.Axis(3).GridMinor.Line, _scatterPlot.Axis(3).GridMinor.LineAddEnds, _decimalPlaces)
                _scatterPlot.Axis(2).GridMinor.Line = CType(_scatterPlot.Axis(3).GridMinor.Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case SplitButton8.Name
                _ghostAction = 311
                ' This case reuses the title string 55568 from the SplitButton4 case, so both
                ' GridLine1 dialogs show the same caption.
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55568), SplitButton8, _scatterPlot.GridLine1(0).Line, _scatterPlot.GridLine1(0).LineAddEnds, _decimalPlaces)
            Case SplitButton7.Name
                _ghostAction = 312
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55840), SplitButton7, _scatterPlot.GridLine2(0).Line, _scatterPlot.GridLine2(0).LineAddEnds, _decimalPlaces)
            Case SplitButton012.Name
                _ghostAction = 329
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55907), SplitButton012, _scatterPlot.PD.BackgroundFrame, _scatterPlot.PD.BackgroundFrameAddEnds, _decimalPlaces)
            Case ExportSplitButton.Name
                _ghostAction = 319
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(55964), ExportSplitButton, _scatterPlot.Legend.Frame, _scatterPlot.Legend.FrameAddEnds, _decimalPlaces)
            Case SplitButton1.Name
                ' X is computed once. The title number and the Line(X) index then always agree:
                ' list row 0 gives X = 1, used both in the caption and as Line(1).
                Dim X As Integer = CheckedList5.SelectedIndex + 1
                _ghostAction = 320
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(56013) & X.ToString & Reporting.StringTable.ReadString(55239), SplitButton1, _scatterPlot.Line(X).Line, _scatterPlot.Line(X).LineAddEnds, _decimalPlaces)
            Case SplitButton01.Name
                _ghostAction = 328
                Reporting.AxisHelper.ShowLineStyleDialog(Reporting.StringTable.ReadString(56044), SplitButton01, _scatterPlot.Sun.Line, _scatterPlot.Sun.LineAddEnds, _decimalPlaces)
        End Select
        ' Redraws after the dialog call. An unmatched sender also reaches this point.
        StartRenderWorker()
    End Sub

    ''' <summary>
    ''' Resets a split button's look by passing it to PlotRenderer3.ConfigureSplitButtonVariant with
    ''' menu level 0.
    ''' </summary>
    Private Sub ResetButtonStyle(ByVal sender As System.Object, ByVal e As EventArgs)
        Dim MenuLevel As Integer = 0
        ' The sender must be a RenlevoControls.SplitButton, or the CType cast fails before the
        ' configure call runs.
        Reporting.PlotRenderer3.ConfigureSplitButtonVariant(MenuLevel, CType(sender, RenlevoControls.SplitButton))
    End Sub

#End Region

End Class
End Namespace
