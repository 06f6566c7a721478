' Handles the bar chart form's menu and button events: saving the chart to a file, closing with or
' without handing the chart back, opening help topics, and reacting to split-button changes. Chart
' is the shared state, since saving and the OK path both serialize it and the line-setting handler
' passes its line members to PlotRenderer3.DrawLinePreview. Split-button handlers identify their
' sender by comparing control names, and most end in StartRedraw so the display follows the
' change. Both close paths set _isDirty before calling Close.
Imports Reporting
Imports Reporting.LegendStructures
Imports Reporting.BarChartRenderer

Namespace ZENDEZO
    Partial Public NotInheritable Class BarChartFrm
        Inherits System.Windows.Forms.Form


        ''' <summary>
        ''' Builds the save dialog's filter, title, suggested name and starting folder from the
        ''' chart and GlobalSettings, then writes the encoded serialized chart to the chosen file.
        ''' </summary>
        Private Sub SaveChartFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_File_Save.Click
            Dim Frm As New SaveFileDialog

            With Frm
                ' The filter and title depend on the plot kind, and any PlotType outside these
                ' four cases leaves both at the dialog defaults.
                Select Case Chart.PlotType
                    Case PlotKind.First, PlotKind.Third, PlotKind.Fourth
                        ' The inline If picks one of two strings by whether NumFactors is 2, and
                        ' the title line below maps the factor count to the same string. The
                        ' extension parts append NumFactors, so a 3-factor chart gets a filter
                        ' ending in _textC followed by 3.
                        .Filter = StringTable.ReadString(88587) & (If(Chart.NumFactors <> 2, StringTable.ReadString(50523), StringTable.ReadString(78260))) & StringTable.ReadString(78285) & _textC & Chart.NumFactors & StringTable.ReadString(78322) & _textC & Chart.NumFactors
                        .Title = StringTable.ReadString(88655) & (If(Chart.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523))) & StringTable.ReadString(78376)
                    Case PlotKind.Second
                        .Filter = _textA & (If(Chart.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523))) & StringTable.ReadString(78285) & _textC & Chart.NumFactors & StringTable.ReadString(78322) & _textC & Chart.NumFactors
                        .Title = StringTable.ReadString(78459) & _textA & (If(Chart.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523))) & StringTable.ReadString(78376)
                End Select

                ' The suggested name combines the factor count with the running MinimumTrialCount,
                ' so successive saves in a session propose different names.
                .FileName = _textD & Chart.NumFactors & StringTable.ReadString(78470) & GlobalSettings.MinimumTrialCount
                ' The dialog opens in the folder last saved to, which is kept in
                ' GlobalSettings.CategoryNameFormat and updated below.
                .InitialDirectory = GlobalSettings.CategoryNameFormat
                If .ShowDialog = DialogResult.OK Then
                    ' Nothing is written, and neither setting changes, unless the user confirms
                    ' with OK.
                    GlobalSettings.CategoryNameFormat = PathHelper.GetFolder(.FileName)
                    ' The counter advances only after a confirmed save, so a cancelled dialog
                    ' suggests the same name next time.
                    GlobalSettings.MinimumTrialCount += 1

                    ' Passing False for append overwrites an existing file rather than adding to
                    ' it.
                    Dim Writer As New System.IO.StreamWriter(Frm.FileName, False)
                    ' Writes the same Chart.Serialize text that the OK path hands to BoxPlot,
                    ' passed through FormatTextConverter.Encode first.
                    Writer.Write(FormatTextConverter.Encode(Chart.Serialize))
                    Writer.Close()
                End If

            End With
        End Sub

        ''' <summary>
        ''' Runs for the OK button and menu item. It clears _isDirty and copies the serialized chart
        ''' into BoxPlot.InString before closing, so the caller can read the edited chart.
        ''' </summary>
        Private Sub CancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
            _isDirty = False
            BoxPlot.InString = Chart.Serialize
            Close()
        End Sub

        ''' <summary>
        ''' Runs for the Cancel button and menu item. It sets _isDirty and closes without writing
        ''' BoxPlot.InString, so the caller's copy stays as it was.
        ''' </summary>
        Private Sub ConfirmClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
            _isDirty = True
            Close()
        End Sub

        Private Sub ShowPlotHint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Help_Plot.Click
            Dim HelpString As String

            ' Each plot kind opens its own help topic, and the Second kind uses the same topic as
            ' ShowDefaultHint. A PlotType outside these cases opens no help.
            Select Case Chart.PlotType
                Case PlotKind.First
                    HelpString = StringTable.ReadString(78473)
                    HelpLauncher.OpenHelpTopic(HelpString, 0)
                Case PlotKind.Third, PlotKind.Fourth
                    HelpString = StringTable.ReadString(78490)
                    HelpLauncher.OpenHelpTopic(HelpString, 0)
                Case PlotKind.Second
                    HelpString = StringTable.ReadString(55222)
                    HelpLauncher.OpenHelpTopic(HelpString, 0)
            End Select
        End Sub

        Private Sub ShowDefaultHint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_Help_CommonComponents.Click
            Dim HelpString As String = StringTable.ReadString(55222)
            HelpLauncher.OpenHelpTopic(HelpString, 0)
        End Sub

        Private Sub OnSplitButtonSelected(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Spin As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
            Dim ControlString As String = DirectCast(Spin, Control).Name
        End Sub

        Private Sub OnSplitButtonIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Spin As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
            ' SelectedIndex is zero-based while the colour number starts at 1, so the first entry
            ' gives 1.
            Dim ColorToGet As Integer = Spin.SelectedIndex + 1
            Dim ControlString As String = DirectCast(Spin, Control).Name

            StartRedraw()
        End Sub

        Private Sub OnSplitButtonRefreshed(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Spin As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
            Dim ControlString As String = DirectCast(Spin, Control).Name

            StartRedraw()
        End Sub

        Private Sub ResetSplitButton(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Spin As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
            ' Hands the sender to PlotRenderer3.ConfigureSplitButton, which rebuilds the button's
            ' contents.
            PlotRenderer3.ConfigureSplitButton(Spin)
        End Sub

        ''' <summary>
        ''' Draws a line-style preview on whichever split button raised the event, using the
        ''' matching line member of Chart. It then redraws the chart.
        ''' </summary>
        Private Sub OnLineSettingChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Spin As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
            ' Converts the zero-based list position to a one-based line style: index 2 gives style
            ' 3.
            Dim LineToGet As Integer = Spin.SelectedIndex + 1
            Dim ControlString As String = DirectCast(Spin, Control).Name
            Dim Target As RenlevoControls.SplitButton

            ' The sender is matched by control name rather than by reference. The first matching
            ' branch wins, and an unmatched sender falls straight through to StartRedraw.
            If ControlString = DirectCast(SplitButton058, Control).Name Then
                Target = SplitButton058
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.PlotData.BackgroundFrame)
                SplitButton059 = Target
            ElseIf ControlString = DirectCast(SplitButton2, Control).Name Then
                Target = SplitButton2
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.Axis(0).Line)
                SplitButton2 = Target
            ElseIf ControlString = DirectCast(SplitButton4, Control).Name Then
                Target = SplitButton4
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.Axis(1).Line)
                SplitButton4 = Target
            ElseIf ControlString = DirectCast(SplitButton5, Control).Name Then
                Target = SplitButton5
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.Axis(2).Line)
                SplitButton5 = Target
            ElseIf ControlString = DirectCast(SplitButton3, Control).Name Then
                Target = SplitButton3
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.Axis(3).Line)
                SplitButton3 = Target
            ElseIf ControlString = DirectCast(GetSplitButton14(), Control).Name Then
                Target = GetSplitButton14()
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.BarS.ConnectBetweenMeans.Line)
                SplitButton14 = Target
            ElseIf ControlString = DirectCast(SplitButton13, Control).Name Then
                Target = SplitButton13
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.Legend.Frame)
                SplitButton13 = Target
            ElseIf ControlString = DirectCast(SplitButton032, Control).Name Then
                Target = SplitButton032
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.Axis(0).GridMajor.Line)
                SplitButton033 = Target
                ' After the preview for axis 0's major grid line, axis 1 receives a Clone of that
                ' line, so both axes carry the same major grid style.
                Chart.Axis(1).GridMajor.Line = CType(Chart.Axis(0).GridMajor.Line.Clone, LineGroupsStructure)
            ElseIf ControlString = DirectCast(SplitButton030, Control).Name Then
                Target = SplitButton030
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.Axis(0).GridMinor.Line)
                SplitButton031 = Target
                ' Same pairing for the minor grid, where axis 1 takes a clone of axis 0's minor
                ' grid line.
                Chart.Axis(1).GridMinor.Line = CType(Chart.Axis(0).GridMinor.Line.Clone, LineGroupsStructure)
            ElseIf ControlString = DirectCast(SplitButton004, Control).Name Then
                Target = SplitButton004
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.Axis(3).GridMajor.Line)
                SplitButton005 = Target
                ' For axes 3 and 2 the direction is reversed: axis 2 takes a clone of axis 3's
                ' major grid line.
                Chart.Axis(2).GridMajor.Line = CType(Chart.Axis(3).GridMajor.Line.Clone, LineGroupsStructure)
            ElseIf ControlString = DirectCast(SplitButton002, Control).Name Then
                Target = SplitButton002
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.Axis(3).GridMinor.Line)
                SplitButton003 = Target
                ' Axis 2 likewise takes a clone of axis 3's minor grid line.
                Chart.Axis(2).GridMinor.Line = CType(Chart.Axis(3).GridMinor.Line.Clone, LineGroupsStructure)
            ElseIf ControlString = DirectCast(SplitButton24, Control).Name Then
                Target = SplitButton24
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.BarExtendLine.Line)
                SplitButton24 = Target
            ElseIf ControlString = DirectCast(SplitButton046, Control).Name Then
                Target = SplitButton046
                ' Index 1 of GridLine1 goes with SplitButton046, while index 0 is handled by
                ' SplitButton018 further down; GridLine2 is split the same way.
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.GridLine1(1).Line)
                SplitButton047 = Target
            ElseIf ControlString = DirectCast(SplitButton036, Control).Name Then
                Target = SplitButton036
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.GridLine2(1).Line)
                SplitButton037 = Target
            ElseIf ControlString = DirectCast(SplitButton018, Control).Name Then
                Target = SplitButton018
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.GridLine1(0).Line)
                SplitButton019 = Target
            ElseIf ControlString = DirectCast(SplitButton012, Control).Name Then
                Target = SplitButton012
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.GridLine2(0).Line)
                SplitButton013 = Target
            ElseIf ControlString = DirectCast(GetSplitButton1(), Control).Name Then
                Target = GetSplitButton1()
                ' The chart line is chosen by the checked list box selection plus one. Selecting
                ' the first entry (index 0) previews Chart.Line(1), and with no selection (-1) the
                ' index becomes 0.
                PlotRenderer3.DrawLinePreview(LineToGet, Target, Chart.Line(GetCheckedListBox098().SelectedIndex + 1).Line)
                SplitButton1 = Target
            End If
            ' Runs after every branch, including when no button name matched.
            StartRedraw()
        End Sub

    End Class
End Namespace
