' Event handlers that let the form's split buttons edit the line and fill styles of the
' probability plot held in _probPlot. Each handler is shared by several buttons: it casts the
' sender to a SplitButton, finds which button fired by comparing its Name with the form's button
' fields, and passes that button with the matching line or fill object of _probPlot to
' PlotRenderer3 or AxisHelper. Grid line edits made on axis 0 and axis 3 are then copied to axis 1
' and axis 2, so each pair of axes keeps one grid style. The format and fill handlers end with
' StartBackgroundRedraw, while the axis-background handler only reconfigures its button.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the style chosen in a line split button's drop-down to the plot element that button
    ''' controls, using PlotRenderer3.DrawLinePreview with the button and the target line object.
    ''' </summary>
    Private Sub ApplyLineFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ButtonObj As RenlevoControls.SplitButton
        ' CType throws InvalidCastException if the sender is not a SplitButton, so this handler
        ' must only be wired to SplitButton events.
        ButtonObj = CType(sender, RenlevoControls.SplitButton)
        Dim ListNum As Integer
        Dim CalledByButtonName As String
        CalledByButtonName = ButtonObj.Name

        ' Converts the zero-based drop-down position into the one-based number DrawLinePreview
        ' takes; picking the first entry gives SelectedIndex 0 and ListNum 1.
        ListNum = ButtonObj.SelectedIndex + 1

        ' Buttons are matched by Name, so the first branch whose button shares the sender's Name
        ' wins; a sender matching no branch changes nothing but still reaches the redraw below.
        If CalledByButtonName = AxesLine1Button.Name Then
            PlotRenderer3.DrawLinePreview(ListNum, AxesLine1Button, _probPlot.PlotData.BackgroundFrame)
        ElseIf CalledByButtonName = AxesLine2Button.Name Then
            PlotRenderer3.DrawLinePreview(ListNum, AxesLine2Button, _probPlot.Axis(0).Line)
        ElseIf CalledByButtonName = AxesLine3Button.Name Then
            PlotRenderer3.DrawLinePreview(ListNum, AxesLine3Button, _probPlot.Axis(1).Line)
        ElseIf CalledByButtonName = AxesLine4Button.Name Then
            PlotRenderer3.DrawLinePreview(ListNum, AxesLine4Button, _probPlot.Axis(2).Line)
        ElseIf CalledByButtonName = AxesLine5Button.Name Then
            PlotRenderer3.DrawLinePreview(ListNum, AxesLine5Button, _probPlot.Axis(3).Line)
        ElseIf CalledByButtonName = LegendLine1Button.Name Then
            PlotRenderer3.DrawLinePreview(ListNum, LegendLine1Button, _probPlot.Legend.Frame)
        ElseIf CalledByButtonName = GridLine2Button.Name Then
            PlotRenderer3.DrawLinePreview(ListNum, GridLine2Button, _probPlot.Axis(0).GridMajor.Line)
            ' Runs after the preview call so axis 1 receives the style just applied to axis 0;
            ' calling it first would copy the old style.
            _probPlot.Axis(1).GridMajor.Line = CType(_probPlot.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf CalledByButtonName = GridLine3Button.Name Then
            PlotRenderer3.DrawLinePreview(ListNum, GridLine3Button, _probPlot.Axis(0).GridMinor.Line)
            _probPlot.Axis(1).GridMinor.Line = CType(_probPlot.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf CalledByButtonName = GridLine4Button.Name Then
            PlotRenderer3.DrawLinePreview(ListNum, GridLine4Button, _probPlot.Axis(3).GridMajor.Line)
            ' Grid lines for the second pair copy from axis 3 to axis 2, the opposite direction to
            ' the axis 0 to axis 1 copy above.
            _probPlot.Axis(2).GridMajor.Line = CType(_probPlot.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf CalledByButtonName = GridLine5Button.Name Then
            PlotRenderer3.DrawLinePreview(ListNum, GridLine5Button, _probPlot.Axis(3).GridMinor.Line)
            _probPlot.Axis(2).GridMinor.Line = CType(_probPlot.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf CalledByButtonName = RegrPercentLineButton.Name Then
            ' Index 1 of GridLine1 and GridLine2 is used by the two percent-line buttons, index 0
            ' by the two censor-line buttons below.
            PlotRenderer3.DrawLinePreview(ListNum, RegrPercentLineButton, _probPlot.GridLine1(1).Line)
        ElseIf CalledByButtonName = MeanVarPctLineButton.Name Then
            PlotRenderer3.DrawLinePreview(ListNum, MeanVarPctLineButton, _probPlot.GridLine2(1).Line)
        ElseIf CalledByButtonName = UpCensorLineButton.Name Then
            PlotRenderer3.DrawLinePreview(ListNum, UpCensorLineButton, _probPlot.GridLine1(0).Line)
        ElseIf CalledByButtonName = DownCensorLineButton.Name Then
            PlotRenderer3.DrawLinePreview(ListNum, DownCensorLineButton, _probPlot.GridLine2(0).Line)
        ElseIf CalledByButtonName = LineDropSelButton.Name Then
            Dim Num As Integer
            ' The target series comes from the list box selection, not from the button, so the
            ' same button edits whichever series is selected; the +1 makes the first list entry
            ' select Line(1).
            Num = GetCheckedListBox5().SelectedIndex + 1
            PlotRenderer3.DrawLinePreview(ListNum, LineDropSelButton, _probPlot.Line(Num).Line)

        End If
        ' Runs for every sender, matched or not, so the plot is redrawn after any style change.
        StartBackgroundRedraw()

    End Sub

    ''' <summary>
    ''' Opens AxisHelper's line style dialog for the element behind the clicked button, passing a
    ''' title read from StringTable, the button, the element's line object, its LineAddEnds setting
    ''' and FormTypeIndex.
    ''' </summary>
    Private Sub ApplyLineLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ButtonObj As RenlevoControls.SplitButton
        ButtonObj = CType(sender, RenlevoControls.SplitButton)

        If ButtonObj.Name = AxesLine2Button.Name Then
            ' Each button sets its own code in _ghostAction before its dialog opens, so the
            ' field always names the element that was last edited.
            _ghostAction = 301
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55254), AxesLine2Button, _probPlot.Axis(0).Line, _probPlot.Axis(0).LineAddEnds, FormTypeIndex)
        ElseIf ButtonObj.Name = AxesLine3Button.Name Then
            _ghostAction = 302
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55297), AxesLine3Button, _probPlot.Axis(1).Line, _probPlot.Axis(1).LineAddEnds, FormTypeIndex)
        ElseIf ButtonObj.Name = AxesLine4Button.Name Then
            _ghostAction = 303
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55342), AxesLine4Button, _probPlot.Axis(2).Line, _probPlot.Axis(2).LineAddEnds, FormTypeIndex)
        ElseIf ButtonObj.Name = AxesLine5Button.Name Then
            _ghostAction = 304
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55383), AxesLine5Button, _probPlot.Axis(3).Line, _probPlot.Axis(3).LineAddEnds, FormTypeIndex)
        ElseIf ButtonObj.Name = GridLine2Button.Name Then
            _ghostAction = 305
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55430), GridLine2Button, _probPlot.Axis(0).GridMajor.Line, _probPlot.Axis(0).GridMajor.LineAddEnds, FormTypeIndex)
            ' Copies the edited major grid line from axis 0 to axis 1 only after the dialog
            ' returns, so the pair matches whatever the dialog left in axis 0.
            _probPlot.Axis(1).GridMajor.Line = CType(_probPlot.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf ButtonObj.Name = GridLine3Button.Name Then
            _ghostAction = 306
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55499), GridLine3Button, _probPlot.Axis(0).GridMinor.Line, _probPlot.Axis(0).GridMinor.LineAddEnds, FormTypeIndex)
            _probPlot.Axis(1).GridMinor.Line = CType(_probPlot.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf ButtonObj.Name = RegrPercentLineButton.Name Then
            _ghostAction = 309
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55568), RegrPercentLineButton, _probPlot.GridLine1(1).Line, _probPlot.GridLine1(1).LineAddEnds, FormTypeIndex)
        ElseIf ButtonObj.Name = MeanVarPctLineButton.Name Then
            _ghostAction = 310
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55635), MeanVarPctLineButton, _probPlot.GridLine2(1).Line, _probPlot.GridLine2(1).LineAddEnds, FormTypeIndex)
        ElseIf ButtonObj.Name = GridLine4Button.Name Then
            _ghostAction = 307
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55702), GridLine4Button, _probPlot.Axis(3).GridMajor.Line, _probPlot.Axis(3).GridMajor.LineAddEnds, FormTypeIndex)
            _probPlot.Axis(2).GridMajor.Line = CType(_probPlot.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf ButtonObj.Name = GridLine5Button.Name Then
            _ghostAction = 308
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55771), GridLine5Button, _probPlot.Axis(3).GridMinor.Line, _probPlot.Axis(3).GridMinor.LineAddEnds, FormTypeIndex)
            _probPlot.Axis(2).GridMinor.Line = CType(_probPlot.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf ButtonObj.Name = UpCensorLineButton.Name Then
            _ghostAction = 311
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55568), UpCensorLineButton, _probPlot.GridLine1(0).Line, _probPlot.GridLine1(0).LineAddEnds, FormTypeIndex)
        ElseIf ButtonObj.Name = DownCensorLineButton.Name Then
            _ghostAction = 312
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55840), DownCensorLineButton, _probPlot.GridLine2(0).Line, _probPlot.GridLine2(0).LineAddEnds, FormTypeIndex)
        ElseIf ButtonObj.Name = AxesLine1Button.Name Then
            _ghostAction = 329
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55907), AxesLine1Button, _probPlot.PlotData.BackgroundFrame, _probPlot.PlotData.BackgroundFrameAddEnds, FormTypeIndex)
        ElseIf ButtonObj.Name = LegendLine1Button.Name Then
            _ghostAction = 319
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(55964), LegendLine1Button, _probPlot.Legend.Frame, _probPlot.Legend.FrameAddEnds, FormTypeIndex)
        ElseIf ButtonObj.Name = LineDropSelButton.Name Then
            Dim Index As Integer
            ' Same one-based mapping as in ApplyLineFormat_Click: list position 0 selects Line(1).
            Index = GetCheckedListBox5().SelectedIndex + 1
            _ghostAction = 320
            ' The title is built from two table strings around the series number, so selecting the
            ' third list entry puts 3 between them.
            AxisHelper.ShowLineStyleDialog(StringTable.ReadString(56013) + Index.ToString + StringTable.ReadString(55239) _
                                       , LineDropSelButton, _probPlot.Line(Index).Line, _probPlot.Line(Index).LineAddEnds, FormTypeIndex)
        End If
        ' Redraws even when no branch matched, as the format handler does.
        StartBackgroundRedraw()
    End Sub

    ''' <summary>
    ''' Reconfigures the sender's button through PlotRenderer3 with variant 0 whenever its selection
    ''' changes; no redraw is started here.
    ''' </summary>
    Private Sub AxisBackSplitButton_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ButtonObj As RenlevoControls.SplitButton
        ButtonObj = CType(sender, RenlevoControls.SplitButton)

        PlotRenderer3.ConfigureSplitButtonVariant(0, ButtonObj)
    End Sub

    ''' <summary>
    ''' Applies the fill chosen in one of the three fill split buttons to the background, interior
    ''' or legend fill of the plot.
    ''' </summary>
    Private Sub FillFromSplitBut_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ButtonObj As RenlevoControls.SplitButton
        ButtonObj = CType(sender, RenlevoControls.SplitButton)
        Dim SelVal As Integer
        ' One-based selection as in the line handlers: drop-down position 0 becomes SelVal 1.
        SelVal = ButtonObj.SelectedIndex + 1

        If ButtonObj.Name = InteriorBackSplitButton.Name Then
            ' All three fill buttons pass 1 as the first argument of UpdateSplitButtonImage and
            ' differ only in the button and fill object they supply.
            PlotRenderer3.UpdateSplitButtonImage(1, SelVal, InteriorBackSplitButton, _probPlot.PlotData.BackgroundFill)
        ElseIf ButtonObj.Name = InteriorSplitButton.Name Then
            PlotRenderer3.UpdateSplitButtonImage(1, SelVal, InteriorSplitButton, _probPlot.PlotData.InteriorFill)
        ElseIf ButtonObj.Name = LegendBackSplitButton.Name Then
            PlotRenderer3.UpdateSplitButtonImage(1, SelVal, LegendBackSplitButton, _probPlot.Legend.Fill)
        End If

        ' Called even when the sender matches none of the three fill buttons.
        StartBackgroundRedraw()
    End Sub

End Class
End Namespace
