' Handlers for the chart dialog's file, help, OK/Cancel and line-style controls, all working on
' the shared Chart object. Export builds the save dialog's filter, title and suggested name from
' Chart.PlotType and Chart.NumFactors, then writes Chart.SaveToString() to disk. The two closing
' handlers set _dataChanged before closing, and only the handler bound to Btn_OK stores the chart
' in BoxPlotData.InString. Line-style handling sends the chosen style to the matching chart
' element and then redraws.
Imports Reporting
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
	Inherits System.Windows.Forms.Form

    Private Sub OnExportClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Menu_File_Save.Click
        Dim dlgSave As New SaveFileDialog()
        Dim MyWriter As System.IO.StreamWriter
        With dlgSave
            ' PlotKind.Second uses _fontName as the filter prefix, where the other three kinds
            ' read it from the string table. Any other PlotType leaves Filter and Title unset.
            Select Case Chart.PlotType
                Case BarChartRenderer.PlotKind.First, BarChartRenderer.PlotKind.Third, BarChartRenderer.PlotKind.Fourth
                    ' Both this filter and the title choose string 78260 when NumFactors is 2 and
                    ' 50523 otherwise, even though the two conditions are written the other way
                    ' round.
                    .Filter = StringTable.ReadString(78225) & If(Chart.NumFactors <> 2, StringTable.ReadString(50523), StringTable.ReadString(78260)) & StringTable.ReadString(78285) & _formatString & Chart.NumFactors & StringTable.ReadString(78322) & _formatString & Chart.NumFactors
                    .Title = StringTable.ReadString(78414) & If(Chart.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & StringTable.ReadString(78376)
                Case BarChartRenderer.PlotKind.Second
                    .Filter = _fontName & If(Chart.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & StringTable.ReadString(78285) & _formatString & Chart.NumFactors & StringTable.ReadString(78322) & _formatString & Chart.NumFactors
                    .Title = StringTable.ReadString(78459) & _fontName & If(Chart.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & StringTable.ReadString(78376)
            End Select
            ' The suggested name ends with GlobalSettings.MinimumTrialCount, which goes up after
            ' each confirmed save. For example, a count of 3 is suggested now, and the next export
            ' suggests 4.
            .FileName = _exportPath & Chart.NumFactors & StringTable.ReadString(78470) & GlobalSettings.MinimumTrialCount

            .InitialDirectory = GlobalSettings.CategoryNameFormat
            If .ShowDialog() = DialogResult.OK Then
                ' Stores the chosen folder so that the next export opens there through
                ' InitialDirectory.
                GlobalSettings.CategoryNameFormat = PathHelper.PathOnly(.FileName)
                GlobalSettings.MinimumTrialCount = GlobalSettings.MinimumTrialCount + 1
                ' Passing False as the second argument overwrites an existing file instead of
                ' appending to it.
                MyWriter = New System.IO.StreamWriter(dlgSave.FileName, False)
                ' The saved text is the chart's serialized form after it goes through
                ' FormatTextConverter.Fix3Char.
                MyWriter.Write(FormatTextConverter.Fix3Char(Chart.SaveToString()))
                MyWriter.Close()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Bound to Btn_OK and Menu_File_OK. It clears _dataChanged and saves the current chart into
    ''' BoxPlotData.InString before closing.
    ''' </summary>
    Private Sub OnCancelClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
        _dataChanged = False
        BoxPlotData.InString = Chart.SaveToString()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Bound to Btn_Cancel and Menu_File_Cancel. It sets _dataChanged to True and closes without
    ''' writing BoxPlotData.InString.
    ''' </summary>
    Private Sub OnOkClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
        _dataChanged = True
        Close()
    End Sub

    Private Sub OnPlotTypeHelpClick(sender As Object, e As EventArgs) Handles Menu_Help_Plot.Click
        ' PlotKind.Second opens the same topic as the general help item. Any unlisted PlotType
        ' opens nothing.
        Select Case Chart.PlotType
            Case BarChartRenderer.PlotKind.First
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(78473), 0)
            Case BarChartRenderer.PlotKind.Third, BarChartRenderer.PlotKind.Fourth
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(78490), 0)
            Case BarChartRenderer.PlotKind.Second
                Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(55222), 0)
        End Select
    End Sub

    Private Sub OnDefaultHelpClick(sender As Object, e As EventArgs) Handles Menu_Help_CommonComponents.Click
        Call HelpLauncher.OpenHelpTopic(StringTable.ReadString(55222), 0)
    End Sub

    ''' <summary>
    ''' This method has no Handles clause, so it runs only for SplitButtons it has been attached to.
    ''' It finds the chart element by comparing the sender's Name with each known button.
    ''' </summary>
    Private Sub LineStyleChanged(sender As Object, e As EventArgs)
        Dim oBut As SplitButton = DirectCast(sender, SplitButton)
        ' Turns the zero-based list index into the one-based style number passed on, so the first
        ' entry (index 0) becomes style 1.
        Dim iSelectedIndex As Integer = oBut.SelectedIndex + 1
        Select Case oBut.Name
            Case SplitButton32.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, SplitButton32, Chart.PD.BackgroundFrame)
            Case ExportSplitButton.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, ExportSplitButton, Chart.Axis(0).Line)
            Case PrintSplitButton.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, PrintSplitButton, Chart.Axis(1).Line)
            Case SplitButton01.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, SplitButton01, Chart.Axis(3).Line)
            Case SplitButton02.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, SplitButton02, Chart.Axis(2).Line)
            Case Slot53.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, Slot53, Chart.Axis(4).Line)
            Case BtnConnectGroupsLine.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, BtnConnectGroupsLine, Chart.BarS.ConnectBetweenMeans.Line)
            Case SplitButton22.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, SplitButton22, Chart.Legend.Frame)
            Case Slot22.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, Slot22, Chart.Axis(0).GridMajor.Line)
                Chart.Axis(1).GridMajor.Line = CType(Chart.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
            Case Slot21.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, Slot21, Chart.Axis(0).GridMinor.Line)
                Chart.Axis(1).GridMinor.Line = CType(Chart.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
            Case Slot11.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, Slot11, Chart.Axis(2).GridMajor.Line)
                Chart.Axis(3).GridMajor.Line = CType(Chart.Axis(2).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
            Case Slot32.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, Slot32, Chart.Axis(4).GridMajor.Line)
            Case SplitButtonMain.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, SplitButtonMain, Chart.ReferenceValueFrame.Line)
            Case SplitButtonControl01.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, SplitButtonControl01, Chart.Wall(0).LineGroups)
            Case SplitButton6.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, SplitButton6, Chart.Wall(1).LineGroups)
            Case SplitButton4.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, SplitButton4, Chart.Wall(2).LineGroups)
            Case SplitButton2.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, SplitButton2, Chart.Wall(3).LineGroups)
            Case SplitButtonControl03.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, SplitButtonControl03, Chart.Wall(4).LineGroups)
            Case SplitButtonControl05.Name
                PlotRenderer3.DrawStyledLinePreview(iSelectedIndex, SplitButtonControl05, Chart.Wall(5).LineGroups)
        End Select
        ' Redraws the chart after every call, including when no button name matched.
        RenderChart(False)
    End Sub
End Class
End Namespace
