' Handles a click on any of the form's line-style split buttons. The clicked button is matched by
' name against each known button, and the matching branch passes the chosen item, the button and
' one histogram element's line structure to PlotRenderer3.DrawLinePreview, then stores the button
' back in a form field. For the major and minor grid lines, the style set on one axis is also
' cloned onto its paired axis. Every click ends by starting a background redraw, whether or not a
' button matched.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' The sender arrives as d and is expected to be one of the form's split buttons.
  ''' </summary>
  Private Sub OnHistogramButtonClick(d As Object, e As EventArgs)
    ' Assigning the Object sender to a SplitButton relies on implicit conversion, so a sender of
    ' any other type throws InvalidCastException here.
    Dim sButton As SplitButton = d
    ' The selection is shifted to one-based: index 0 gives item 1, and no selection (-1) gives 0.
    Dim Item As Integer = sButton.SelectedIndex + 1
    Dim sName As String = sButton.Name
    Dim tButton As SplitButton

    ' Branches are tested in order and only the first name match runs, so two buttons sharing a
    ' name would always resolve to the earlier branch.
    If sName = GetSplitButton14().Name Then
      tButton = GetSplitButton14()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.HistoParameters.Histo.Border.Line)
      SplitButton1 = tButton
    ElseIf sName = GetSplitButton4().Name Then
      tButton = GetSplitButton4()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.DTraceLine.Border.Line)
      SplitButton4 = tButton
    ElseIf sName = GetSplitButton8().Name Then
      tButton = GetSplitButton8()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.FreqPoly.Border.Line)
      SplitButton8 = tButton
    ElseIf sName = GetSplitButton6().Name Then
      tButton = GetSplitButton6()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.Normal.Border.Line)
      SplitButton6 = tButton
    ElseIf sName = GetSplitButton9().Name Then
      tButton = GetSplitButton9()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.MeanLineHort.Border.Line)
      SplitButton9 = tButton
    ElseIf sName = GetSplitButton47().Name Then
      tButton = GetSplitButton47()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.PlotDataSet.BackgroundFrame)
      SplitButton47 = tButton
    ElseIf sName = GetSplitButton12().Name Then
      tButton = GetSplitButton12()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.Axis(0).Line)
      SplitButton122 = tButton
    ElseIf sName = GetSplitButton16().Name Then
      tButton = GetSplitButton16()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.Axis(1).Line)
      SplitButton16 = tButton
    ElseIf sName = GetSplitButton1().Name Then
      tButton = GetSplitButton1()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.Axis(2).Line)
      SplitButton12 = tButton
    ElseIf sName = SplitButton1.Name Then
      tButton = SplitButton1
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.Axis(3).Line)
      SplitButton1 = tButton
    ElseIf sName = GetSplitButton36().Name Then
      tButton = GetSplitButton36()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.Legend.Frame)
      SplitButton36 = tButton
    ElseIf sName = GetSplitButton05().Name Then
      tButton = GetSplitButton05()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.Axis(0).GridMajor.Line)
      SplitButton05 = tButton
      ' Cloning gives axis 1 its own copy of axis 0's major grid style, so later edits to one
      ' axis's line object do not reach the other; Clone returns Object, hence the CType.
      _histogram.Axis(1).GridMajor.Line = CType(_histogram.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
    ElseIf sName = GetSplitButton02().Name Then
      tButton = GetSplitButton02()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.Axis(0).GridMinor.Line)
      SplitButton02 = tButton
      ' Same pairing for the minor grid: axis 1 receives a separate copy of axis 0's style.
      _histogram.Axis(1).GridMinor.Line = CType(_histogram.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
    ElseIf sName = GetSplitButton21().Name Then
      tButton = GetSplitButton21()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.Axis(3).GridMajor.Line)
      SplitButton21 = tButton
      ' Here the copy runs from axis 3 to axis 2, the reverse direction of the axis 0 to axis 1
      ' pair.
      _histogram.Axis(2).GridMajor.Line = CType(_histogram.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)
    ElseIf sName = GetSplitButton132().Name Then
      tButton = GetSplitButton132()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.Axis(3).GridMinor.Line)
      SplitButton13 = tButton
      ' Minor grid style is copied the same way, from axis 3 to axis 2.
      _histogram.Axis(2).GridMinor.Line = CType(_histogram.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)
    ElseIf sName = GetSplitButton51().Name Then
      tButton = GetSplitButton51()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.GridLine1(1).Line)
      SplitButton51 = tButton
    ElseIf sName = GetSplitButton46().Name Then
      tButton = GetSplitButton46()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.GridLine2(1).Line)
      SplitButton46 = tButton
    ElseIf sName = GetSplitButton15().Name Then
      tButton = GetSplitButton15()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.GridLine1(0).Line)
      SplitButton15 = tButton
    ElseIf sName = GetSplitButton10().Name Then
      tButton = GetSplitButton10()
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.GridLine2(0).Line)
      SplitButton10 = tButton
    ElseIf sName = GetSplitButton13().Name Then
      tButton = GetSplitButton13()
      ' The edited line follows the list box selection shifted by one, so selected row 0 edits
      ' Line(1), and with nothing selected the index becomes 0.
      PlotRenderer3.DrawLinePreview(Item, tButton, _histogram.Line(GetCheckedListBox12().SelectedIndex + 1).Line)
      SplitButton14 = tButton
    End If
    ' Runs after every branch, including when no name matched, so any click triggers a redraw.
    StartBackgroundRedraw()
  End Sub


End Class
End Namespace
