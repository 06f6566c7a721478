' Handles clicks from the split buttons on a 3D bar chart form. OnChartButtonClick matches the
' clicked button's Name to one chart line element, such as an axis line, a gridline, a wall, a
' frame or the line connecting means. It records a numeric code in _ghostAction and opens a
' line-style dialog bound to that element's line structure. It then redraws the chart.
' HandleFrameButtonClick passes the clicked button to a standard layout routine, with a mode
' chosen by the button.
Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
    Inherits Form

    ''' <summary>
    ''' OnChartButtonClick tells these buttons apart only by Name, so each needs a Name that is
    ''' distinct from every other button it handles.
    ''' </summary>
    Friend WithEvents ExportSplitButton As RenlevoControls.SplitButton
    Friend WithEvents PrintSplitButton As RenlevoControls.SplitButton
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents Slot53 As RenlevoControls.SplitButton
    Friend WithEvents BtnConnectGroupsLine As RenlevoControls.SplitButton
    Friend WithEvents SplitButton6 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton

    ''' <summary>
    ''' The sender is cast to SplitButton, so a sender of any other type throws
    ''' InvalidCastException. Select Case takes the first case whose Name equals the sender's, so a
    ''' duplicated Name would always route to the earlier case.
    ''' </summary>
    Private Sub OnChartButtonClick(d As Object, e As EventArgs)
        Dim B As RenlevoControls.SplitButton = CType(d, RenlevoControls.SplitButton)
        Select Case B.Name
            Case ExportSplitButton.Name
                ' Each case stores its own code before opening the dialog. A click from a button
                ' that matches no case leaves _ghostAction at its previous value.
                _ghostAction = 301
                ' The arguments are a mode, a title read from the string table, the button, the
                ' line structure being edited and its AddEnds companion.
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(78507), ExportSplitButton, Chart.Axis(0).Line, Chart.Axis(0).LineAddEnds, FormType)
            Case PrintSplitButton.Name
                _ghostAction = 302
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(78576), PrintSplitButton, Chart.Axis(1).Line, Chart.Axis(1).LineAddEnds, FormType)
            Case SplitButton01.Name
                _ghostAction = 303
                ' The title is built from three parts: a string-table prefix, LabelTexts(7) and a
                ' suffix. The button-to-axis mapping does not follow button order: SplitButton01
                ' edits Axis(3) and SplitButton02 edits Axis(2).
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(76720) + LabelTexts(7) + Reporting.StringTable.ReadString(78643), SplitButton01, Chart.Axis(3).Line, Chart.Axis(3).LineAddEnds, FormType)
            Case SplitButton02.Name
                _ghostAction = 304
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(76731) + LabelTexts(7) + Reporting.StringTable.ReadString(78643), SplitButton02, Chart.Axis(2).Line, Chart.Axis(2).LineAddEnds, FormType)
            Case Slot53.Name
                _ghostAction = 309
                ' This reuses SplitButton02's prefix but takes LabelTexts(8), and it targets
                ' Axis(4).
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(76731) + LabelTexts(8) + Reporting.StringTable.ReadString(78643), Slot53, Chart.Axis(4).Line, Chart.Axis(4).LineAddEnds, FormType)
            Case BtnConnectGroupsLine.Name
                _ghostAction = 573
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(78668), BtnConnectGroupsLine, Chart.BarS.ConnectBetweenMeans.Line, Chart.BarS.ConnectBetweenMeans.LineAddEnds, FormType)
            Case Slot22.Name
                _ghostAction = 305
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(78733), Slot22, Chart.Axis(0).GridMajor.Line, Chart.Axis(0).GridMajor.LineAddEnds, FormType)
                ' After the dialog, axis 0's major-grid line is cloned onto axis 1. One button
                ' therefore styles the major grid of both axes, and axis 1's setting is
                ' overwritten on each click.
                Chart.Axis(1).GridMajor.Line = CType(Chart.Axis(0).GridMajor.Line.Clone, Reporting.LegendStructures.LineGroupsStructure)
            Case Slot21.Name
                _ghostAction = 306
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(78820), Slot21, Chart.Axis(0).GridMinor.Line, Chart.Axis(0).GridMinor.LineAddEnds, FormType)
                ' The same mirroring applies to the minor grid: axis 1 takes a clone of axis 0's
                ' minor-grid line.
                Chart.Axis(1).GridMinor.Line = CType(Chart.Axis(0).GridMinor.Line.Clone, Reporting.LegendStructures.LineGroupsStructure)
            Case Slot11.Name
                _ghostAction = 307
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(78907) + LabelTexts(7) + Reporting.StringTable.ReadString(78928), Slot11, Chart.Axis(2).GridMajor.Line, Chart.Axis(2).GridMajor.LineAddEnds, FormType)
                ' Axis 2's major-grid line is cloned onto axis 3, pairing them the same way as
                ' axes 0 and 1.
                Chart.Axis(3).GridMajor.Line = CType(Chart.Axis(2).GridMajor.Line.Clone, Reporting.LegendStructures.LineGroupsStructure)
            Case Slot32.Name
                _ghostAction = 310
                ' Axis 4's major grid is edited alone; no other axis receives a copy of it.
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(78907) + LabelTexts(8) + Reporting.StringTable.ReadString(78928), Slot32, Chart.Axis(4).GridMajor.Line, Chart.Axis(4).GridMajor.LineAddEnds, FormType)
            Case SplitButtonMain.Name
                _ghostAction = 333
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(78963), SplitButtonMain, Chart.ReferenceValueFrame.Line, Chart.ReferenceValueFrame.LineAddEnds, FormType)
            Case SplitButton32.Name
                _ghostAction = 329
                ' This is the only case that passes mode 1, and it edits the background frame
                ' through the PD member rather than an axis.
                Reporting.AxisHelper.ShowLineStyle3DDialog(1, Reporting.StringTable.ReadString(55907), SplitButton32, Chart.PD.BackgroundFrame, Chart.PD.BackgroundFrameAddEnds, FormType)
            Case SplitButton22.Name
                _ghostAction = 319
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(55964), SplitButton22, Chart.Legend.Frame, Chart.Legend.FrameAddEnds, FormType)
            Case SplitButtonControl01.Name
                _ghostAction = 350
                ' The six wall cases, for Wall(0) through Wall(5), pass only the LineGroups
                ' structure with no AddEnds argument.
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(79018), SplitButtonControl01, Chart.Wall(0).LineGroups, FormType)
            Case SplitButton6.Name
                _ghostAction = 351
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(79075), SplitButton6, Chart.Wall(1).LineGroups, FormType)
            Case SplitButton4.Name
                _ghostAction = 352
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(79134), SplitButton4, Chart.Wall(2).LineGroups, FormType)
            Case SplitButton2.Name
                _ghostAction = 353
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(79183), SplitButton2, Chart.Wall(3).LineGroups, FormType)
            Case SplitButtonControl03.Name
                _ghostAction = 354
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(79236), SplitButtonControl03, Chart.Wall(4).LineGroups, FormType)
            Case SplitButtonControl05.Name
                _ghostAction = 355
                Reporting.AxisHelper.ShowLineStyle3DDialog(0, Reporting.StringTable.ReadString(79295), SplitButtonControl05, Chart.Wall(5).LineGroups, FormType)
        End Select
        ' This runs after the Select even when no case matched, so each click handled here
        ' triggers a redraw with whatever the dialog left.
        RenderChart(False)
    End Sub
    ''' <summary>
    ''' SplitButton32, which also appears in OnChartButtonClick, gets layout mode 4. Any other
    ''' button gets mode 0.
    ''' </summary>
    Private Sub HandleFrameButtonClick(d As Object, e As EventArgs)
        Dim B As RenlevoControls.SplitButton = CType(d, RenlevoControls.SplitButton)
        Select Case B.Name
            Case SplitButton32.Name
                Reporting.PlotRenderer3.ApplyStandardLayout(4, CType(d, RenlevoControls.SplitButton))
            Case Else
                Reporting.PlotRenderer3.ApplyStandardLayout(0, CType(d, RenlevoControls.SplitButton))
        End Select
    End Sub
End Class
End Namespace
