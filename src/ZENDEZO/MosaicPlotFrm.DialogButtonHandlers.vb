' Handles the plot dialog's menus and buttons: saving the plot to a text file, OK and Cancel, help
' topics, and split-button events. Save and OK both take their data from MosaicPlot.Serialize().
' Save writes that text to disk, while OK hands it back through InStructure.InString. Line-style
' split buttons write the chosen style into the matching MosaicPlot line object and then call
' RequestPlot to redraw.
Imports System.IO
Imports Reporting
Imports Reporting.MosaicPlotting
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
   Inherits Form

   ''' <summary>
   ''' The dialog's filter and title depend on the plot type and on whether NumFactors is 2. The
   ''' suggested name joins _axisTitleRight, the factor count, a fixed string and the running
   ''' MinimumTrialCount. For example, with 3 factors and a count of 5, the name is _axisTitleRight
   ''' &amp; "3" &amp; that string &amp; "5".
   ''' </summary>
   Private Sub SaveDataFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_File_Save.Click
      Dim D As New SaveFileDialog
      With D
         ' First, Third and Fourth share one filter and title, and Second swaps in _axisTitleTop.
         ' Any other PlotType leaves Filter and Title at the dialog defaults.
         Select Case MosaicPlot.PlotType
            Case BarChartRenderer.PlotKind.First, BarChartRenderer.PlotKind.Third, BarChartRenderer.PlotKind.Fourth
               .Filter = StringTable.ReadString(88587) & If(MosaicPlot.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & StringTable.ReadString(78285) & _axisTitleLeft & MosaicPlot.NumFactors & StringTable.ReadString(78322) & _axisTitleLeft & MosaicPlot.NumFactors
               .Title = StringTable.ReadString(88655) & If(MosaicPlot.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & StringTable.ReadString(78376)
            Case BarChartRenderer.PlotKind.Second
               .Filter = _axisTitleTop & If(MosaicPlot.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & StringTable.ReadString(78285) & _axisTitleLeft & MosaicPlot.NumFactors & StringTable.ReadString(78322) & _axisTitleLeft & MosaicPlot.NumFactors
               .Title = StringTable.ReadString(78459) & _axisTitleTop & If(MosaicPlot.NumFactors = 2, StringTable.ReadString(78260), StringTable.ReadString(50523)) & StringTable.ReadString(78376)
         End Select
         .FileName = _axisTitleRight & MosaicPlot.NumFactors & StringTable.ReadString(78470) & GlobalSettings.MinimumTrialCount
         .InitialDirectory = GlobalSettings.CategoryNameFormat
         If .ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The folder and counter are updated before the file is written, so the next save
            ' opens in this folder and suggests a different number even if writing fails.
            GlobalSettings.CategoryNameFormat = PathHelper.SplitPath(.FileName)
            GlobalSettings.MinimumTrialCount += 1
            ' Passing False to StreamWriter overwrites an existing file instead of appending to
            ' it.
            Dim SW As New StreamWriter(D.FileName, False)
            SW.Write(FormatTextConverter.FormatText(MosaicPlot.Serialize()))
            SW.Close()
         End If
      End With
   End Sub

   ''' <summary>
   ''' Clears IsModified and stores the serialized plot in InStructure.InString before closing, so
   ''' code that reads them after the form closes gets the accepted plot.
   ''' </summary>
   Private Sub OkButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
      IsModified = False
      InStructure.InString = MosaicPlot.Serialize()
      Me.Close()
   End Sub

   ''' <summary>
   ''' Sets IsModified to True and leaves InStructure.InString untouched before closing.
   ''' </summary>
   Private Sub CancelButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
      IsModified = True
      Me.Close()
   End Sub

   Private Sub ShowTopicHelp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Help_Plot.Click
      ' Second uses the same string-table entry as ShowGeneralHelp. Any PlotType not listed opens
      ' no help.
      Select Case MosaicPlot.PlotType
         Case BarChartRenderer.PlotKind.First
            HelpLauncher.OpenHelpTopic(StringTable.ReadString(78473), 0)
         Case BarChartRenderer.PlotKind.Third, BarChartRenderer.PlotKind.Fourth
            HelpLauncher.OpenHelpTopic(StringTable.ReadString(78490), 0)
         Case BarChartRenderer.PlotKind.Second
            HelpLauncher.OpenHelpTopic(StringTable.ReadString(55222), 0)
      End Select
   End Sub

   Private Sub ShowGeneralHelp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Help_CommonComponents.Click
      HelpLauncher.OpenHelpTopic(StringTable.ReadString(55222), 0)
   End Sub

   Private Sub ReadSplitButtonName(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Dim bs1 As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
      Dim BName As String = bs1.Name
   End Sub

   ''' <summary>
   ''' Any change of selection triggers RequestPlot so the preview is redrawn.
   ''' </summary>
   Private Sub SelectSplitButtonIndex(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Dim bs1 As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
      Dim value As Integer = bs1.SelectedIndex + 1
      Dim BName As String = bs1.Name
      RequestPlot()
   End Sub

   Private Sub RefreshSplitButton(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Dim bs1 As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
      Dim BName As String = bs1.Name
      RequestPlot()
   End Sub

   ''' <summary>
   ''' Hands the sending button to PlotRenderer3.ConfigureSplitButton to set it up again.
   ''' </summary>
   Private Sub ResetSplitButton(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Dim bs1 As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
      PlotRenderer3.ConfigureSplitButton(bs1)
   End Sub
   ''' <summary>
   ''' The button that raised the event is found by Name and paired with the line object it edits.
   ''' value is SelectedIndex + 1, so the first entry gives 1 and the third gives 3.
   ''' </summary>
   Private Sub LineStyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
      Dim bs1 As RenlevoControls.SplitButton = CType(sender, RenlevoControls.SplitButton)
      Dim value As Integer = bs1.SelectedIndex + 1
      Dim BName As String = bs1.Name
      Select Case BName
         Case SplitButton9.Name
            PlotRenderer3.DrawLinePreview(value, SplitButton9, MosaicPlot.PD.BackgroundFrame)
         Case SplitButton30.Name
            PlotRenderer3.DrawLinePreview(value, SplitButton30, MosaicPlot.Axis(0).Line)
         Case SplitButton51.Name
            PlotRenderer3.DrawLinePreview(value, SplitButton51, MosaicPlot.Axis(1).Line)
         Case SplitButton52.Name
            PlotRenderer3.DrawLinePreview(value, SplitButton52, MosaicPlot.Axis(2).Line)
         Case SplitButton31.Name
            PlotRenderer3.DrawLinePreview(value, SplitButton31, MosaicPlot.Axis(3).Line)
         Case SplitButton.Name
            PlotRenderer3.DrawLinePreview(value, SplitButton, MosaicPlot.BarS.ConnectBetweenMeans.Line)
         Case SplitButton1.Name
            PlotRenderer3.DrawLinePreview(value, SplitButton1, MosaicPlot.Legend.Frame)
         Case SplitButton6.Name
            PlotRenderer3.DrawLinePreview(value, SplitButton6, MosaicPlot.Axis(0).GridMajor.Line)
            ' After the Axis(0) grid line is updated, a clone of it is assigned to Axis(1) so both
            ' axes show the same major grid style.
            MosaicPlot.Axis(1).GridMajor.Line = CType(MosaicPlot.Axis(0).GridMajor.Line.Clone, LineGroupsStructure)
         Case SplitButton5.Name
            PlotRenderer3.DrawLinePreview(value, SplitButton5, MosaicPlot.Axis(0).GridMinor.Line)
            MosaicPlot.Axis(1).GridMinor.Line = CType(MosaicPlot.Axis(0).GridMinor.Line.Clone, LineGroupsStructure)
         Case SplitButton2.Name
            ' Here the copy runs the other way: Axis(3) is the one edited, and its clone replaces
            ' Axis(2)'s line.
            PlotRenderer3.DrawLinePreview(value, SplitButton2, MosaicPlot.Axis(3).GridMajor.Line)
            MosaicPlot.Axis(2).GridMajor.Line = CType(MosaicPlot.Axis(3).GridMajor.Line.Clone, LineGroupsStructure)
         Case SplitButton13.Name
            PlotRenderer3.DrawLinePreview(value, SplitButton13, MosaicPlot.Axis(3).GridMinor.Line)
            MosaicPlot.Axis(2).GridMinor.Line = CType(MosaicPlot.Axis(3).GridMinor.Line.Clone, LineGroupsStructure)
         Case ColourSplitButton.Name
            PlotRenderer3.DrawLinePreview(value, ColourSplitButton, MosaicPlot.BarExtendLine.Line)
         Case SplitButton8.Name
            PlotRenderer3.DrawLinePreview(value, SplitButton8, MosaicPlot.GridLine1(1).Line)
         Case SplitButton7.Name
            PlotRenderer3.DrawLinePreview(value, SplitButton7, MosaicPlot.GridLine2(1).Line)
         Case SplitButton4.Name
            PlotRenderer3.DrawLinePreview(value, SplitButton4, MosaicPlot.GridLine1(0).Line)
         Case SplitButton3.Name
            PlotRenderer3.DrawLinePreview(value, SplitButton3, MosaicPlot.GridLine2(0).Line)
         Case SplitButton12.Name
            ' The target line is chosen by CheckedListBox3.SelectedIndex + 1. With no item
            ' selected, SelectedIndex is -1, so Line(0) is used.
            PlotRenderer3.DrawLinePreview(value, SplitButton12, MosaicPlot.Line(CheckedListBox3.SelectedIndex + 1).Line)
      End Select
      ' This runs after every branch, including when no button name matches.
      RequestPlot()
   End Sub

End Class
End Namespace
