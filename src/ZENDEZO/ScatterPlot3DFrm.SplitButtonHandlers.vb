' The form's split buttons each open a line-style dialog for one line of the 3D plot: the Line45
' line, axis lines, major and minor grid lines, the background frame, the legend frame, or a
' wall's line groups. Every branch of the click handler does the same steps. It stores a numeric
' code in _ghostAction, passes a caption from StringTable, the button, the target line and the
' form type to AxisHelper.ShowLineStyle3DDialog, and writes the button back to its property. The
' chart is then redrawn. A separate panel handler asks PlotRenderer3 to apply a standard layout,
' using layout 4 for one button and 0 for all the rest.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Buttons are told apart by comparing the sender's Name with each getter's Name, and the first
    ''' matching Case wins. A sender that matches no case opens no dialog, but the chart is still
    ''' redrawn below.
    ''' </summary>
    Private Sub OnSplitButtonClick(ByVal sender As Object, ByVal eventArgs As EventArgs)
        ' CType throws InvalidCastException if this handler is wired to anything other than a
        ' RenlevoControls.SplitButton.
        Dim sb As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        Dim btn As Button
        Select Case sb.Name
            Case GetSplitButton1().Name
                ' _ghostAction is set before the dialog opens, so the new code is already in place
                ' during the call. The codes do not follow button order: 309 belongs to
                ' SplitButtonSlot39, which sits between 304 and 305.
                _ghostAction = 300
                btn = GetSplitButton1()
                ' Only this caption joins CheckBox22's text to a string-table entry. Every other
                ' case uses the table entry alone.
                AxisHelper.ShowLineStyle3DDialog(0, CheckBox22.Text & StringTable.ReadString(55239), btn, Plot.Line45.Line, Plot.Line45.LineAddEnds, _formType)
                ' Assigning btn back keeps the named property pointing at the same object that was
                ' handed to the dialog.
                SplitButton1 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton01().Name
                _ghostAction = 301
                btn = GetSplitButton01()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348460), btn, Plot.Axis(0).Line, Plot.Axis(0).LineAddEnds, _formType)
                SplitButton01 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton12().Name
                _ghostAction = 302
                btn = GetSplitButton12()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348509), btn, Plot.Axis(1).Line, Plot.Axis(1).LineAddEnds, _formType)
                SplitButton12 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton23().Name
                _ghostAction = 303
                btn = GetSplitButton23()
                ' Axis index 3 comes before axis 2 here, so SplitButton23 edits Axis(3) and
                ' SplitButton023 edits Axis(2).
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348556), btn, Plot.Axis(3).Line, Plot.Axis(3).LineAddEnds, _formType)
                SplitButton23 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton023().Name
                _ghostAction = 304
                btn = GetSplitButton023()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348603), btn, Plot.Axis(2).Line, Plot.Axis(2).LineAddEnds, _formType)
                SplitButton023 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButtonSlot39().Name
                _ghostAction = 309
                btn = GetSplitButtonSlot39()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348652), btn, Plot.Axis(4).Line, Plot.Axis(4).LineAddEnds, _formType)
                SplitButtonSlot39 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton04().Name
                _ghostAction = 305
                btn = GetSplitButton04()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348701), btn, Plot.Axis(0).GridMajor.Line, Plot.Axis(0).GridMajor.LineAddEnds, _formType)
                SplitButton04 = CType(btn, RenlevoControls.SplitButton)
                ' Axis 1's major grid gets a clone of axis 0's line, so after each edit the two
                ' axes show the same style. Axes 2 and 3 are paired the same way below. Axis 4's
                ' grids, edited by SplitButton24 and SplitButton22, are not copied to any other
                ' axis.
                Plot.Axis(1).GridMajor.Line = Plot.Axis(0).GridMajor.Line.Clone()
            Case GetSplitButton03().Name
                _ghostAction = 306
                btn = GetSplitButton03()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348768), btn, Plot.Axis(0).GridMinor.Line, Plot.Axis(0).GridMinor.LineAddEnds, _formType)
                SplitButton03 = CType(btn, RenlevoControls.SplitButton)
                Plot.Axis(1).GridMinor.Line = Plot.Axis(0).GridMinor.Line.Clone()
            Case GetSplitButton06().Name
                _ghostAction = 307
                btn = GetSplitButton06()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348835), btn, Plot.Axis(2).GridMajor.Line, Plot.Axis(2).GridMajor.LineAddEnds, _formType)
                SplitButton06 = CType(btn, RenlevoControls.SplitButton)
                Plot.Axis(3).GridMajor.Line = Plot.Axis(2).GridMajor.Line.Clone()
            Case GetSplitButton05().Name
                _ghostAction = 308
                btn = GetSplitButton05()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348902), btn, Plot.Axis(2).GridMinor.Line, Plot.Axis(2).GridMinor.LineAddEnds, _formType)
                SplitButton05 = CType(btn, RenlevoControls.SplitButton)
                Plot.Axis(3).GridMinor.Line = Plot.Axis(2).GridMinor.Line.Clone()
            Case GetSplitButton24().Name
                _ghostAction = 310
                btn = GetSplitButton24()
                ' Axis 4 is the one axis whose major and minor grids are set on their own, with no
                ' copy to a partner axis.
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348969), btn, Plot.Axis(4).GridMajor.Line, Plot.Axis(4).GridMajor.LineAddEnds, _formType)
                SplitButton24 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton22().Name
                _ghostAction = 311
                btn = GetSplitButton22()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(349036), btn, Plot.Axis(4).GridMinor.Line, Plot.Axis(4).GridMinor.LineAddEnds, _formType)
                SplitButton22 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton022().Name
                _ghostAction = 329
                btn = GetSplitButton022()
                ' This is the only call whose first argument is 1 rather than 0. The same button
                ' is also the one that gets layout 4 in OnPanelButtonClick.
                AxisHelper.ShowLineStyle3DDialog(1, StringTable.ReadString(55907), btn, Plot.PlotData.BackgroundFrame, Plot.PlotData.BackgroundFrameAddEnds, _formType)
                SplitButton022 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton().Name
                _ghostAction = 319
                btn = GetSplitButton()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(55964), btn, Plot.Legend.Frame, Plot.Legend.FrameAddEnds, _formType)
                SplitButton = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton02().Name
                _ghostAction = 350
                btn = GetSplitButton02()
                ' The wall cases call an overload with no add-ends argument and pass the wall's
                ' LineGroups. Walls 0 to 5 map to codes 350 to 355.
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(79018), btn, Plot.Wall(0).LineGroups, _formType)
                SplitButton02 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton94().Name
                _ghostAction = 351
                btn = GetSplitButton94()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(79075), btn, Plot.Wall(1).LineGroups, _formType)
                SplitButton94 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton70().Name
                _ghostAction = 352
                btn = GetSplitButton70()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(79134), btn, Plot.Wall(2).LineGroups, _formType)
                SplitButton70 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton54().Name
                _ghostAction = 353
                btn = GetSplitButton54()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(79183), btn, Plot.Wall(3).LineGroups, _formType)
                SplitButton54 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton26().Name
                _ghostAction = 354
                btn = GetSplitButton26()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(79236), btn, Plot.Wall(4).LineGroups, _formType)
                SplitButton26 = CType(btn, RenlevoControls.SplitButton)
            Case GetSplitButton42().Name
                _ghostAction = 355
                btn = GetSplitButton42()
                AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(79295), btn, Plot.Wall(5).LineGroups, _formType)
                SplitButton42 = CType(btn, RenlevoControls.SplitButton)
        End Select
        ' This runs after every branch, and after no branch at all, so each click ends with one
        ' redraw with the argument False.
        RedrawChart(False)
    End Sub
    ''' <summary>
    ''' This handler needs only the sender's name: SplitButton022 gets layout 4, and any other
    ''' SplitButton gets layout 0. A non-SplitButton sender fails the cast on the next line.
    ''' </summary>
    Private Sub OnPanelButtonClick(ByVal sender As Object, ByVal eventArgs As EventArgs)
        Dim sb As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
        Select Case sb.Name
            Case GetSplitButton022().Name
                ' The sender is cast a second time instead of reusing sb, but both refer to the
                ' same object.
                PlotRenderer3.ApplyStandardLayout(4, CType(sender, RenlevoControls.SplitButton))
            Case Else
                PlotRenderer3.ApplyStandardLayout(0, CType(sender, RenlevoControls.SplitButton))
        End Select
    End Sub

End Class
End Namespace
