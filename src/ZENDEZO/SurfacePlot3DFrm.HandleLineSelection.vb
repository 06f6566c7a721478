' Applies a line-style choice made in one of the form's split buttons to the matching line
' definition of the surface plot, then redraws the plot. The sender's Name picks the branch, and
' each branch passes the chosen index, the button and one line structure to DrawStyledLinePreview.
' The targets are the surface line, background frame, axis lines, major and minor grids, legend
' frame and six walls. For four of the grid buttons, the grid line of one axis is then cloned onto
' a paired axis. Control always ends in RefreshPlot(False), whether or not any branch matched.
Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The sender must be a RenlevoControls.SplitButton, or the CType casts throw
    ''' InvalidCastException. Branches are matched by Name, so if two buttons share a name, the
    ''' first matching branch wins. A name that matches no branch skips straight to the refresh.
    ''' </summary>
    Private Sub HandleLineSelection(ByVal sender As Object, ByVal e As System.EventArgs)


        Dim SelectedIndex As Integer
        Dim LineControl As RenlevoControls.SplitButton
        Dim S As String


        ' The renderer gets a one-based index, so picking the first entry (SelectedIndex 0) passes
        ' 1.
        SelectedIndex = CType(sender, RenlevoControls.SplitButton).SelectedIndex + 1
        S = CType(sender, RenlevoControls.SplitButton).Name      'Get calling line name


            ' Each branch fetches its button through the getter, hands it to the renderer, and
            ' then writes the same reference back into the backing field. If the renderer's
            ' parameter is ByRef and it swaps the control, the field follows that swap.
            If S = GetSplitButton().Name Then
                LineControl = GetSplitButton()
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.SurfaceLine)
                SplitButton = LineControl

            ElseIf S = GetSplit02().Name Then
                LineControl = GetSplit02()
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.PlotData.BackgroundFrame)
                Split02 = LineControl

            ElseIf S = GetSplitButton1().Name Then
                LineControl = GetSplitButton1()
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Axis(0).Line)
                SplitButton1 = LineControl

            ElseIf S = GetSplitButton7().Name Then
                LineControl = GetSplitButton7()
                ' The axis index does not follow the button's numbering: SplitButton7 drives
                ' Axis(1), SplitButton8 drives Axis(3), SplitButton22 drives Axis(2), and the
                ' Axis5 button drives Axis(4).
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Axis(1).Line)
                SplitButton7 = LineControl

            ElseIf S = GetSplitButton8().Name Then
                LineControl = GetSplitButton8()
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Axis(3).Line)
                SplitButton8 = LineControl

            ElseIf S = GetSplitButton22().Name Then
                LineControl = GetSplitButton22()
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Axis(2).Line)
                SplitButton22 = LineControl

            ElseIf S = GetAxis5LineButton().Name Then
                LineControl = GetAxis5LineButton()
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Axis(4).Line)
                Axis5LineButton = LineControl

            ElseIf S = GetSplitButton13().Name Then
                LineControl = GetSplitButton13()
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Legend.Frame)
                SplitButton13 = LineControl

            ElseIf S = GetSplitButton4().Name Then
                LineControl = GetSplitButton4()
                ' The clone step must come after the renderer call so the copy holds the new
                ' selection. Axis(1) gets a separate copy of Axis(0)'s major grid line, so later
                ' edits to either object do not reach the other. SplitButton3 does the same for
                ' the minor grid.
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Axis(0).GridMajor.Line)
                SplitButton4 = LineControl

                'Now set Axis 2 line
                SurfacePlot.Axis(1).GridMajor.Line = CType(SurfacePlot.Axis(0).GridMajor.Line.Clone, Reporting.LegendStructures.LineGroupsStructure)

            ElseIf S = GetSplitButton3().Name Then
                LineControl = GetSplitButton3()
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Axis(0).GridMinor.Line)
                SplitButton3 = LineControl

                'Now set Axis 2 line
                SurfacePlot.Axis(1).GridMinor.Line = CType(SurfacePlot.Axis(0).GridMinor.Line.Clone, Reporting.LegendStructures.LineGroupsStructure)

            ElseIf S = GetSplitButton6().Name Then
                LineControl = GetSplitButton6()
                ' This pairing of Axis(2) to Axis(3) mirrors the Axis(0) to Axis(1) pairing above,
                ' with SplitButton5 doing the same for the minor grid. No copy is made for
                ' Axis(4), whose grid buttons are read directly from their fields rather than
                ' through getters.
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Axis(2).GridMajor.Line)
                SplitButton6 = LineControl

                'Now set Axis 4 line
                SurfacePlot.Axis(3).GridMajor.Line = CType(SurfacePlot.Axis(2).GridMajor.Line.Clone, Reporting.LegendStructures.LineGroupsStructure)

            ElseIf S = GetSplitButton5().Name Then
                LineControl = GetSplitButton5()
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Axis(2).GridMinor.Line)
                SplitButton5 = LineControl

                'Now set Axis 4 line
                SurfacePlot.Axis(3).GridMinor.Line = CType(SurfacePlot.Axis(2).GridMinor.Line.Clone, Reporting.LegendStructures.LineGroupsStructure)

            ElseIf S = Axis5MajorLineButton.Name Then
                LineControl = Axis5MajorLineButton
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Axis(4).GridMajor.Line)
                Axis5MajorLineButton = LineControl

            ElseIf S = Axis5MinorLineButton.Name Then
                LineControl = Axis5MinorLineButton
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Axis(4).GridMinor.Line)
                Axis5MinorLineButton = LineControl


            ElseIf S = GetSplitButton08().Name Then
                LineControl = GetSplitButton08()
                ' Six wall buttons map one-to-one onto Wall(0) through Wall(5), each passing that
                ' wall's LineGroups.
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Wall(0).LineGroups)
                SplitButton08 = LineControl


            ElseIf S = GetSplitButton06().Name Then
                LineControl = GetSplitButton06()
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Wall(1).LineGroups)
                SplitButton06 = LineControl


            ElseIf S = GetSplitButton04().Name Then
                LineControl = GetSplitButton04()
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Wall(2).LineGroups)
                SplitButton04 = LineControl

            ElseIf S = GetSplitButton02().Name Then
                LineControl = GetSplitButton02()
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Wall(3).LineGroups)
                SplitButton02 = LineControl


            ElseIf S = GetSplitButton10().Name Then
                LineControl = GetSplitButton10()
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Wall(4).LineGroups)
                SplitButton10 = LineControl


            ElseIf S = GetSplitButton12().Name Then
                LineControl = GetSplitButton12()
                Call Reporting.PlotRenderer3.DrawStyledLinePreview(SelectedIndex, LineControl, SurfacePlot.Wall(5).LineGroups)
                SplitButton12 = LineControl


            End If


        ' This runs after every selection event, including ones where no branch matched, so the
        ' plot is redrawn either way.
        Call RefreshPlot(False)


    End Sub

End Class
End Namespace
