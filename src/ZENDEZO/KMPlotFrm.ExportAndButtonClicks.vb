' Handles the plot dialog's menu and button clicks: exporting the plot as text to a file, closing
' the form with OK or Cancel, opening help topics, and applying line styles picked from split
' buttons. Each handler reads or changes the shared Plot object. OK copies Plot.SaveToText() into
' PlotInput.InString before closing, while Cancel closes without copying. The line-style handler
' routes the chosen style to one line of Plot and then starts a background redraw. Export
' remembers the save folder and a running file-name number in GlobalSettings between calls.
Imports Reporting
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
  Inherits System.Windows.Forms.Form

  Private Sub ExportToFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_File_Save.Click
    Dim SaveDialog1 As New System.Windows.Forms.SaveFileDialog
    Dim sw As IO.StreamWriter
    With SaveDialog1
      ' Plot.DataType picks the filter, title and suggested name prefix. Any kind not listed falls
      ' through to the Case Else strings.
      Select Case Plot.DataType
        Case KMPlotFileModule.DataKind.Empty, KMPlotFileModule.DataKind.Frame, KMPlotFileModule.DataKind.Axes, KMPlotFileModule.DataKind.Grid
          .Filter = StringTable.ReadString(219513)
          .Title = StringTable.ReadString(220433)
          ' The suggested name is the prefix followed by the GlobalSettings.MinimumTrialCount
          ' counter. For example, with the counter at 3 the dialog offers the prefix followed by
          ' "3".
          .FileName = StringTable.ReadString(220498) & CStr(GlobalSettings.MinimumTrialCount)
        Case KMPlotFileModule.DataKind.Background
          .Filter = StringTable.ReadString(219667)
          .Title = StringTable.ReadString(220539)
          .FileName = StringTable.ReadString(220594) & CStr(GlobalSettings.MinimumTrialCount)
        Case KMPlotFileModule.DataKind.Interior
          .Filter = StringTable.ReadString(219797)
          .Title = StringTable.ReadString(220625)
          .FileName = StringTable.ReadString(220690) & CStr(GlobalSettings.MinimumTrialCount)
        Case KMPlotFileModule.DataKind.ConfidenceBand
          .Filter = StringTable.ReadString(219951)
          .Title = StringTable.ReadString(220731)
          .FileName = StringTable.ReadString(220786) & CStr(GlobalSettings.MinimumTrialCount)
        Case KMPlotFileModule.DataKind.MainFill
          .Filter = StringTable.ReadString(220081)
          .Title = StringTable.ReadString(220817)
          .FileName = StringTable.ReadString(220894) & CStr(GlobalSettings.MinimumTrialCount)
        Case Else
          .Filter = StringTable.ReadString(220275)
          .Title = StringTable.ReadString(220923)
          .FileName = StringTable.ReadString(220994) & CStr(GlobalSettings.MinimumTrialCount)
      End Select


      ' The dialog opens in the folder stored by the last successful save.
      .InitialDirectory = GlobalSettings.CategoryNameFormat
      If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        GlobalSettings.CategoryNameFormat = PathHelper.Chop(.FileName) 'remember which directory was used
        ' The counter only goes up after a confirmed save, so cancelling the dialog does not use
        ' up a number. After saving with the counter at 3, the next suggestion ends in "4".
        GlobalSettings.MinimumTrialCount += 1
        ' Passing False for append means an existing file at this path is overwritten.
        sw = New IO.StreamWriter(SaveDialog1.FileName, False)
        ' The plot's text form is passed through FormatTextConverter.ToCSV, so the file holds CSV
        ' rather than the raw text that OK hands back.
        sw.Write(FormatTextConverter.ToCSV(Plot.SaveToText()))   'write the combined string to the file 
        sw.Close()
      End If
    End With

  End Sub

  Private Sub OnOkClick2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
    ' OK and Cancel differ only in this flag and in whether PlotInput.InString is updated. OK sets
    ' the flag to False and publishes the current plot text before closing.
    _isLoaded2 = False
    PlotInput.InString = Plot.SaveToText()
    Me.Close()
  End Sub

  Private Sub OnCancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
    ' Cancel sets the flag to True and leaves PlotInput.InString untouched, so edits made in the
    ' form are not handed back.
    _isLoaded2 = True
    Me.Close()
  End Sub

  Private Sub OnHelpTopicClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutMenuItem.Click
    ' The topic comes from the _textH field rather than from the string table.
    HelpLauncher.OpenHelpTopic(_textH, 0)
  End Sub

  Private Sub OnHelpIndexClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Help_CommonComponents.Click
    HelpLauncher.OpenHelpTopic(StringTable.ReadString(55222), 0)
  End Sub

  Private Sub OnSplitButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' CType throws if the sender is not a SplitButton, so this handler only suits SplitButton
    ' events.
    Dim b As SplitButton = CType(sender, SplitButton)
    PlotRenderer3.ConfigureSplitButton(b)
  End Sub

  Private Sub LineButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim b1 As SplitButton = CType(sender, SplitButton)
    ' SelectedIndex is zero-based but the style number passed on is one-based. For example,
    ' picking the first entry (index 0) gives N = 1.
    Dim N As Integer = b1.SelectedIndex + 1
    Dim S As String = CType(sender, Control).Name
    Dim m As SplitButton
    ' The sender is matched by Name against each button in turn, and only the first matching
    ' branch runs.
    If S = GetSplitButton4().Name Then
      m = GetSplitButton4()
      PlotRenderer3.DrawLinePreview(N, m, Plot.PlotLines(1).PlotLine.Line)
      SplitButton4 = m
    ElseIf S = GetSplitButton6().Name Then
      m = GetSplitButton6()
      PlotRenderer3.DrawLinePreview(N, m, Plot.PlotLines(1).CLLine.Line)
      SplitButton6 = m
    ElseIf S = GetSplitButton12().Name Then
      m = GetSplitButton12()
      PlotRenderer3.DrawLinePreview(N, m, Plot.RefLineSingle.Line)
      SplitButton12 = m
    ElseIf S = GetSplitButtonSlot05().Name Then
      m = GetSplitButtonSlot05()
      PlotRenderer3.DrawLinePreview(N, m, Plot.RefLineSingle.Line)
      SplitButtonSlot05 = m
    ElseIf S = GetSplitButton14().Name Then
      m = GetSplitButton14()
      PlotRenderer3.DrawLinePreview(N, m, Plot.PD.BackgroundFrame)
      SplitButton14 = m
    ElseIf S = GetSplitButton01().Name Then
      m = GetSplitButton01()
      PlotRenderer3.DrawLinePreview(N, m, Plot.Axis(0).Line)
      SplitButton01 = m
    ElseIf S = GetSplitButton1().Name Then
      m = GetSplitButton1()
      PlotRenderer3.DrawLinePreview(N, m, Plot.Axis(1).Line)
      SplitButton1 = m
    ElseIf S = GetSplitButton2().Name Then
      m = GetSplitButton2()
      PlotRenderer3.DrawLinePreview(N, m, Plot.Axis(2).Line)
      SplitButton2 = m
    ElseIf S = GetSplitButton02().Name Then
      m = GetSplitButton02()
      PlotRenderer3.DrawLinePreview(N, m, Plot.Axis(3).Line)
      SplitButton02 = m
    ElseIf S = GetSplitButtonSlot40().Name Then
      m = GetSplitButtonSlot40()
      PlotRenderer3.DrawLinePreview(N, m, Plot.AtRiskTable.Table.Frame)
      SplitButtonSlot40 = m
    ElseIf S = SplitButton1.Name Then
      m = SplitButton1
      PlotRenderer3.DrawLinePreview(N, m, Plot.Legend.Frame)
      SplitButton1 = m
    ElseIf S = GetSplitButton06().Name Then
      m = GetSplitButton06()
      PlotRenderer3.DrawLinePreview(N, m, Plot.Axis(0).GridMajor.Line)
      SplitButton06 = m
      ' The clone keeps the grid lines of axes 0 and 1 matching after the change. Because it is a
      ' separate copy, later edits to one axis do not alter the other.
      Plot.Axis(1).GridMajor.Line = CType(Plot.Axis(0).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
    ElseIf S = GetSplitButton05().Name Then
      m = GetSplitButton05()
      PlotRenderer3.DrawLinePreview(N, m, Plot.Axis(0).GridMinor.Line)
      SplitButton05 = m
      Plot.Axis(1).GridMinor.Line = CType(Plot.Axis(0).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)
    ElseIf S = GetSplitButton10().Name Then
      m = GetSplitButton10()
      PlotRenderer3.DrawLinePreview(N, m, Plot.Axis(3).GridMajor.Line)
      SplitButton10 = m
      ' For the other axis pair, axis 3 is the one edited and axis 2 receives a clone of it.
      Plot.Axis(2).GridMajor.Line = CType(Plot.Axis(3).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
    ElseIf S = GetSplitButton09().Name Then
      m = GetSplitButton09()
      PlotRenderer3.DrawLinePreview(N, m, Plot.Axis(3).GridMinor.Line)
      SplitButton09 = m
      Plot.Axis(2).GridMinor.Line = CType(Plot.Axis(3).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)
    ElseIf S = GetSplitButton04().Name Then
      m = GetSplitButton04()
      PlotRenderer3.DrawLinePreview(N, m, Plot.GridLine1(1).Line)
      SplitButton04 = m
    ElseIf S = GetSplitButton03().Name Then
      m = GetSplitButton03()
      PlotRenderer3.DrawLinePreview(N, m, Plot.GridLine2(1).Line)
      SplitButton03 = m
    ElseIf S = GetSplitButton08().Name Then
      m = GetSplitButton08()
      PlotRenderer3.DrawLinePreview(N, m, Plot.GridLine1(0).Line)
      SplitButton08 = m
    ElseIf S = GetSplitButton07().Name Then
      m = GetSplitButton07()
      PlotRenderer3.DrawLinePreview(N, m, Plot.GridLine2(0).Line)
      SplitButton07 = m
    ElseIf S = GetSplitButtonSlot72().Name Then
      m = GetSplitButtonSlot72()
      ' The plot line to style is chosen by the checked list's selection, offset by one in the
      ' same way as N.
      PlotRenderer3.DrawLinePreview(N, m, Plot.Line(GetCheckedList5().SelectedIndex + 1).Line)
      SplitButtonSlot72 = m
    End If
    ' The redraw starts even when no button name matched.
    StartBackgroundRedraw()
  End Sub

End Class
End Namespace
