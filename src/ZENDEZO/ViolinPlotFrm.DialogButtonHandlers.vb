' Serves the violin-plot form's file menu, OK and Cancel buttons, help menu items and split-button
' events. Save writes the serialized plot to a file the user picks, and OK hands the serialized
' plot to PlotInput.InString before closing. Cancel closes without touching PlotInput.InString,
' and the two differ only in the value they leave in _isLoading. The split-button handlers cast
' the sender and mostly rerun RunPlotWorker, and SplitButtonSelected first routes the chosen index
' to the line structure that belongs to the button.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits Form

    ''' <summary>
    ''' Builds every dialog text from the plot title, NumFactors, the two caption fields and
    ''' GlobalSettings, so these must be set before the menu item can be used.
    ''' </summary>
    Private Sub OnSaveClick(sender As Object, e As EventArgs) Handles Menu_File_Save.Click
        Dim sfd1 As New SaveFileDialog

        With sfd1
            ' NumFactors = 2 picks one of two title fragments, and any other count picks the
            ' other, so with 2 factors the filter ends with _captionOne followed by "2".
            .Filter = _violinPlot.PlotTitle + If(_violinPlot.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) + StringTable.ReadString(78285) + _captionOne + CStr(_violinPlot.NumFactors) + StringTable.ReadString(78322) + _captionOne + CStr(_violinPlot.NumFactors)
            .Title = StringTable.ReadString(78459) + _violinPlot.PlotTitle + If(_violinPlot.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) + StringTable.ReadString(78376)
            ' The suggested name ends with GlobalSettings.SaveCount, so with SaveCount 3 and
            ' NumFactors 2 it reads _captionTwo, "2", the separator string, then "3".
            .FileName = _captionTwo + CStr(_violinPlot.NumFactors) + StringTable.ReadString(78470) + CStr(GlobalSettings.SaveCount)
            .InitialDirectory = GlobalSettings.LastDirectory2
            If .ShowDialog() = DialogResult.OK Then
                ' Remembers the chosen folder so the next save dialog opens there.
                GlobalSettings.LastDirectory2 = PathHelper.SplitFileName(.FileName)
                ' The counter moves only after OK, so cancelling the dialog does not change the
                ' next suggested name.
                GlobalSettings.SaveCount += 1
                Dim csvFile As IO.StreamWriter
                ' Passing False overwrites an existing file instead of appending to it.
                csvFile = New IO.StreamWriter(sfd1.FileName, False)
                ' The serialized plot goes through FormatTextConverter.Quote before it is written.
                csvFile.Write(FormatTextConverter.Quote(_violinPlot.Serialize()))
                csvFile.Close()
            End If
        End With
    End Sub
    ''' <summary>
    ''' PlotInput.InString is set before Close, so the code that opened the form can read the final
    ''' settings after the form shuts.
    ''' </summary>
    Private Sub OnOkClick(sender As Object, e As EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
        _isLoading = False
        PlotInput.InString = _violinPlot.Serialize()
        Close()
    End Sub
    ''' <summary>
    ''' Setting _isLoading to True is the only difference from OK besides skipping the write to
    ''' PlotInput.InString.
    ''' </summary>
    Private Sub OnCancelClick(sender As Object, e As EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
        _isLoading = True
        Close()
    End Sub

    ''' <summary>
    ''' Chooses the help topic from the current PlotType, and a plot type not listed here opens no
    ''' help.
    ''' </summary>
    Private Sub OnPlotTypeChanged(sender As Object, e As EventArgs) Handles AboutMenuItem.Click
        Select Case _violinPlot.PlotType
            Case Enums.PlotKind.BoxPlot2
                HelpLauncher.OpenHelpTopic(StringTable.ReadString(114473), 0)
            Case Enums.PlotKind.Density2
                HelpLauncher.OpenHelpTopic(StringTable.ReadString(114490), 0)
            Case Enums.PlotKind.Dot2
                HelpLauncher.OpenHelpTopic(StringTable.ReadString(114507), 0)
            Case Enums.PlotKind.ViolinPlot
                HelpLauncher.OpenHelpTopic(StringTable.ReadString(114524), 0)
            Case Enums.PlotKind.Histogram2
                HelpLauncher.OpenHelpTopic(StringTable.ReadString(114541), 0)
            Case Enums.PlotKind.Percentile2
                HelpLauncher.OpenHelpTopic(StringTable.ReadString(114558), 0)
        End Select
    End Sub

    ''' <summary>
    ''' Always opens the same shared help topic, whatever the plot type.
    ''' </summary>
    Private Sub OnHelpClick(sender As Object, e As EventArgs) Handles Menu_Help_CommonComponents.Click
        HelpLauncher.OpenHelpTopic(StringTable.ReadString(55222), 0)
    End Sub
#Region " These Subs/Functions store a task-pane's attributes. "
    Private Sub OnSplitButtonNamed(ByVal sender As Object, ByVal e As EventArgs)
        Dim SB As RenlevoControls.SplitButton = DirectCast(sender, RenlevoControls.SplitButton)
        Dim cn As String = SB.Name
    End Sub
    ''' <summary>
    ''' Any selection change reruns the plot worker so the display picks up the new choice.
    ''' </summary>
    Private Sub OnSplitButtonSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim ChartLineNumber As Integer
        Dim SB As RenlevoControls.SplitButton = DirectCast(sender, RenlevoControls.SplitButton)
        ChartLineNumber = SB.SelectedIndex + 1
        Dim cn As String = SB.Name
        RunPlotWorker()
    End Sub
    ''' <summary>
    ''' Opening the drop-down also reruns the worker.
    ''' </summary>
    Private Sub OnSplitButtonDropDown(ByVal sender As Object, ByVal e As EventArgs)
        Dim SB As RenlevoControls.SplitButton = DirectCast(sender, RenlevoControls.SplitButton)
        Dim cn As String = SB.Name
        RunPlotWorker()
    End Sub
    ''' <summary>
    ''' Hands the button to PlotRenderer3.ConfigureSplitButton to set it up again.
    ''' </summary>
    Private Sub OnSplitButtonReset(ByVal sender As Object, ByVal e As EventArgs)
        Dim SB As RenlevoControls.SplitButton = DirectCast(sender, RenlevoControls.SplitButton)
        PlotRenderer3.ConfigureSplitButton(SB)
    End Sub
    Private Sub SplitButtonSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim ChartLineNumber As Integer
        Dim SB As RenlevoControls.SplitButton = DirectCast(sender, RenlevoControls.SplitButton)
        ChartLineNumber = SB.SelectedIndex + 1
        Dim cn As String = SB.Name
        If cn = PdBackgroundFrameButton.Name Then
            PlotRenderer3.DrawLinePreview(ChartLineNumber, PdBackgroundFrameButton, _violinPlot.PD.BackgroundFrame)
        ElseIf cn = FirstAxisLineButton.Name Then
            PlotRenderer3.DrawLinePreview(ChartLineNumber, FirstAxisLineButton, _violinPlot.Axis(0).Line)
        ElseIf cn = SecondAxisLineButton.Name Then
            PlotRenderer3.DrawLinePreview(ChartLineNumber, SecondAxisLineButton, _violinPlot.Axis(1).Line)
        ElseIf cn = ThirdAxisLineButton.Name Then
            PlotRenderer3.DrawLinePreview(ChartLineNumber, ThirdAxisLineButton, _violinPlot.Axis(2).Line)
        ElseIf cn = FourthAxisLineButton.Name Then
            PlotRenderer3.DrawLinePreview(ChartLineNumber, FourthAxisLineButton, _violinPlot.Axis(3).Line)
        ElseIf cn = FirstBoxSideConnectButton.Name Then
            ' Each connect-line branch sets the line's Grp to 0 before drawing its preview.
            _violinPlot.Box.Side(0).ConnectBetween.Line.Grp = 0
            PlotRenderer3.DrawLinePreview(ChartLineNumber, FirstBoxSideConnectButton, _violinPlot.Box.Side(0).ConnectBetween.Line)
        ElseIf cn = BoxConnectBetween50Button.Name Then
            _violinPlot.Box.ConnectBetween50.Line.Grp = 0
            PlotRenderer3.DrawLinePreview(ChartLineNumber, BoxConnectBetween50Button, _violinPlot.Box.ConnectBetween50.Line)
        ElseIf cn = SecondBoxSideConnectButton.Name Then
            _violinPlot.Box.Side(1).ConnectBetween.Line.Grp = 0
            PlotRenderer3.DrawLinePreview(ChartLineNumber, SecondBoxSideConnectButton, _violinPlot.Box.Side(1).ConnectBetween.Line)
        ElseIf cn = BoxConnectBetweenMeansButton.Name Then
            _violinPlot.Box.ConnectBetweenMeans.Line.Grp = 0
            PlotRenderer3.DrawLinePreview(ChartLineNumber, BoxConnectBetweenMeansButton, _violinPlot.Box.ConnectBetweenMeans.Line)
        ElseIf cn = LegendFrameButton.Name Then
            PlotRenderer3.DrawLinePreview(ChartLineNumber, LegendFrameButton, _violinPlot.Legend.Frame)

        ElseIf cn = FirstAxisGridMajorButton.Name Then
            PlotRenderer3.DrawLinePreview(ChartLineNumber, FirstAxisGridMajorButton, _violinPlot.Axis(0).GridMajor.Line)
            ' After the preview, axis 1 gets a clone of axis 0's major grid style, keeping the
            ' pair matched.
            _violinPlot.Axis(1).GridMajor.Line = CType(_violinPlot.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf cn = FirstAxisGridMinorButton.Name Then
            PlotRenderer3.DrawLinePreview(ChartLineNumber, FirstAxisGridMinorButton, _violinPlot.Axis(0).GridMinor.Line)
            _violinPlot.Axis(1).GridMinor.Line = CType(_violinPlot.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf cn = FourthAxisGridMajorButton.Name Then
            PlotRenderer3.DrawLinePreview(ChartLineNumber, FourthAxisGridMajorButton, _violinPlot.Axis(3).GridMajor.Line)
            ' Axis 3 is the source here, and axis 2 takes a clone of its style.
            _violinPlot.Axis(2).GridMajor.Line = CType(_violinPlot.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf cn = FourthAxisGridMinorButton.Name Then
            PlotRenderer3.DrawLinePreview(ChartLineNumber, FourthAxisGridMinorButton, _violinPlot.Axis(3).GridMinor.Line)
            _violinPlot.Axis(2).GridMinor.Line = CType(_violinPlot.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
        ElseIf cn = SecondGridLine1Button.Name Then
            PlotRenderer3.DrawLinePreview(ChartLineNumber, SecondGridLine1Button, _violinPlot.GridLine1(1).Line)
        ElseIf cn = SecondGridLine2Button.Name Then
            PlotRenderer3.DrawLinePreview(ChartLineNumber, SecondGridLine2Button, _violinPlot.GridLine2(1).Line)
        ElseIf cn = FirstGridLine1Button.Name Then
            PlotRenderer3.DrawLinePreview(ChartLineNumber, FirstGridLine1Button, _violinPlot.GridLine1(0).Line)
        ElseIf cn = FirstGridLine2Button.Name Then
            PlotRenderer3.DrawLinePreview(ChartLineNumber, FirstGridLine2Button, _violinPlot.GridLine2(0).Line)

        ElseIf cn = LineButton.Name Then
            ' The list index is shifted by one, so list entry 0 maps to Line(1), and with nothing
            ' selected (index -1) it maps to Line(0).
            PlotRenderer3.DrawLinePreview(ChartLineNumber, LineButton, _violinPlot.Line(LabelListBox.SelectedIndex + 1).Line)
        End If
        ' Runs after every branch, including when no button name matched.
        RunPlotWorker()
    End Sub
#End Region
End Class
End Namespace
