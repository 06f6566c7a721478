' Click handlers for the SplitButtons on the histogram settings form. OnSettingsButtonClick
' matches the button's Name to one part of _histogram, stores a numeric code in _ghostAction and
' hands that part's line and LineAddEnds to AxisHelper.ShowLineStyleDialog. FillStyleButton_Click
' turns the button's selected index into a 1-based choice for PlotRenderer3, which then updates
' the button image or line preview. Both handlers end with StartBackgroundRedraw, so the chart is
' redrawn after any change. ResetLineStyle_Click only restyles the button itself.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
   Inherits Form

   ''' <summary>
   ''' Opens the line-style dialog for whichever SplitButton raised the event. The button's name
   ''' picks the target line and the code stored in _ghostAction, and the chart is redrawn
   ''' afterwards.
   ''' </summary>
   Private Sub OnSettingsButtonClick(ByVal d As Object, ByVal e As EventArgs)

      ' CType throws InvalidCastException if this handler is wired to a sender that is not a
      ' SplitButton.
      Dim MySplitButton As SplitButton = CType(d, SplitButton)

      Dim sName As String = MySplitButton.Name
      ' Matching is by control Name, and the first matching Case wins. A name that matches no case
      ' opens no dialog and leaves _ghostAction at its previous value, but the redraw at the end
      ' still runs.
      Select Case sName
         Case SkinButBorderHist.Name

            ' Each case stores its own code in _ghostAction before the dialog opens. Codes must
            ' stay distinct per button.
            _ghostAction = 49
            ' Every call follows the same pattern: a title ending in " : ", the clicked button,
            ' the Line of the chosen element with its LineAddEnds, and the shared _formTypeCode.
            AxisHelper.ShowLineStyleDialog("Border for the Histogram : ", SkinButBorderHist,
                      _histogram.HistoParameters.Histo.Border.Line,
                      _histogram.HistoParameters.Histo.Border.LineAddEnds,
                      _formTypeCode)

         Case SkinButDTraceLine.Name

            _ghostAction = 50
            AxisHelper.ShowLineStyleDialog("DTrace Line : ", SkinButDTraceLine,
                     _histogram.DTraceLine.Border.Line,
                     _histogram.DTraceLine.Border.LineAddEnds,
                      _formTypeCode)

         Case SkinButFreqPoly.Name

            _ghostAction = 51
            AxisHelper.ShowLineStyleDialog("Frequency Polygon : ", SkinButFreqPoly,
                      _histogram.FreqPoly.Border.Line,
                      _histogram.FreqPoly.Border.LineAddEnds,
                      _formTypeCode)

         Case SkinButNormal.Name

            _ghostAction = 52
            AxisHelper.ShowLineStyleDialog("Normal Curve : ", SkinButNormal,
                     _histogram.Normal.Border.Line,
                     _histogram.Normal.Border.LineAddEnds,
                      _formTypeCode)

         Case SkinButMeanLineHort.Name   ' MeanLineHort

            _ghostAction = 53
            AxisHelper.ShowLineStyleDialog("Mean Line : ", SkinButMeanLineHort,
                      _histogram.MeanLineHort.Border.Line,
                      _histogram.MeanLineHort.Border.LineAddEnds,
                      _formTypeCode)

            '' Axis Parameters
         Case SkinButAxisX.Name ' X Axis Spine
            ' The axis cases use this index mapping: Axis(0) is X, Axis(1) is X2, Axis(2) is Y2
            ' and Axis(3) is Y. The grid cases below rely on the same indices.
            _ghostAction = 301
            AxisHelper.ShowLineStyleDialog("X Axis : ", SkinButAxisX,
                      _histogram.Axis(0).Line, _histogram.Axis(0).LineAddEnds,
                     _formTypeCode)

         Case SkinButAxisX2.Name ' X2 Axis Spine
            _ghostAction = 302
            AxisHelper.ShowLineStyleDialog("X2 Axis : ", SkinButAxisX2,
                      _histogram.Axis(1).Line, _histogram.Axis(1).LineAddEnds,
                      _formTypeCode)

         Case SkinButAxisY2.Name ' Y2 Axis Spine
            _ghostAction = 303
            AxisHelper.ShowLineStyleDialog("Y2 Axis : ", SkinButAxisY2,
                      _histogram.Axis(2).Line, _histogram.Axis(2).LineAddEnds,
                      _formTypeCode)

         Case SkinButAxisY.Name ' Y Axis Spine:
            _ghostAction = 304
            AxisHelper.ShowLineStyleDialog("Y Axis : ", SkinButAxisY,
                    _histogram.Axis(3).Line, _histogram.Axis(3).LineAddEnds,
                      _formTypeCode)

         Case SkinButGridLineMajX.Name ' Grid Lines Major X
            _ghostAction = 305
            AxisHelper.ShowLineStyleDialog("Grid Lines Major X : ", SkinButGridLineMajX,
                      _histogram.Axis(0).GridMajor.Line, _histogram.Axis(0).GridMajor.LineAddEnds,
                      _formTypeCode)
            ' The X2 major grid is not edited on its own. It takes a Clone of the X major-grid
            ' line, made after the dialog call returns, so it follows whatever Axis(0) holds at
            ' that point.
            _histogram.Axis(1).GridMajor.Line = CType(_histogram.Axis(0).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)

         Case SkinButGridLineMinX.Name ' Grid Lines Minor X

            _ghostAction = 306
            AxisHelper.ShowLineStyleDialog("Grid Lines Minor X : ", SkinButGridLineMinX,
                      _histogram.Axis(0).GridMinor.Line, _histogram.Axis(0).GridMinor.LineAddEnds,
                      _formTypeCode)
            ' Same mirroring for the minor grid: Axis(1) receives a Clone of Axis(0)'s minor-grid
            ' line.
            _histogram.Axis(1).GridMinor.Line = CType(_histogram.Axis(0).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)

         Case SkinButGridLineX.Name ' Grid Lines X for 1st variable

            _ghostAction = 309
            ' Variable 1 uses index 1 of GridLine1 and GridLine2, and variable 2 uses index 0. A
            ' change to one mapping needs the matching change in the other.
            AxisHelper.ShowLineStyleDialog("Grid Lines X Variable 1 : ", SkinButGridLineX,
                      _histogram.GridLine1(1).Line, _histogram.GridLine1(1).LineAddEnds,
                      _formTypeCode)

         Case SkinButGridLineY.Name ' Grid Lines Y Variable 1

            _ghostAction = 310
            AxisHelper.ShowLineStyleDialog("Grid Lines Y Variable 1 : ", SkinButGridLineY,
                      _histogram.GridLine2(1).Line, _histogram.GridLine2(1).LineAddEnds,
                      _formTypeCode)

         Case SkinButGridLineMajY2.Name ' Grid Lines Major Y2

            _ghostAction = 307
            AxisHelper.ShowLineStyleDialog("Grid Lines Major Y2 : ", SkinButGridLineMajY2,
                      _histogram.Axis(3).GridMajor.Line, _histogram.Axis(3).GridMajor.LineAddEnds,
                      _formTypeCode)
            ' The Y2 major-grid button edits Axis(3)'s grid, and the result is then cloned into
            ' Axis(2). Both axes end up with the same major-grid style.
            _histogram.Axis(2).GridMajor.Line = CType(_histogram.Axis(3).GridMajor.Line.Clone, LegendStructures.LineGroupsStructure)

         Case SkinButGridLineMinY2.Name '  Grid Lines Minor Y2

            _ghostAction = 308
            AxisHelper.ShowLineStyleDialog("Grid Lines Minor Y2 : ", SkinButGridLineMinY2,
                      _histogram.Axis(3).GridMinor.Line, _histogram.Axis(3).GridMinor.LineAddEnds,
                      _formTypeCode)
            ' Minor-grid counterpart: Axis(2) receives a Clone of Axis(3)'s minor-grid line.
            _histogram.Axis(2).GridMinor.Line = CType(_histogram.Axis(3).GridMinor.Line.Clone, LegendStructures.LineGroupsStructure)

         Case SkinButGridLineX2.Name ' Grid Lines X Variable 2

            _ghostAction = 311

            ' Edits GridLine1(0), the variable 2 slot under the index mapping above.
            AxisHelper.ShowLineStyleDialog("Grid Lines X Variable 1 : ", SkinButGridLineX2,
                      _histogram.GridLine1(0).Line, _histogram.GridLine1(0).LineAddEnds,
                      _formTypeCode)

         Case SkinButGridLineY2.Name ' Grid Lines Y Variable 2

            _ghostAction = 312

            AxisHelper.ShowLineStyleDialog("Grid Lines Y Variable 2 : ", SkinButGridLineY2,
                      _histogram.GridLine2(0).Line, _histogram.GridLine2(0).LineAddEnds,
                      _formTypeCode)

            ' Parameters Here are Background Titles and Legend
         Case SkinButTitleBackFrame.Name ' Background frame colors

            _ghostAction = 329

            ' The background frame has no Border.Line. The dialog edits
            ' PlotDataSet.BackgroundFrame and its AddEnds flags directly.
            AxisHelper.ShowLineStyleDialog("Background Frame : ", SkinButTitleBackFrame,
                      _histogram.PlotDataSet.BackgroundFrame,
                      _histogram.PlotDataSet.BackgroundFrameAddEnds,
                      _formTypeCode)
         Case SkinButLegend.Name ' Legend Frame and Interior

            _ghostAction = 319

            AxisHelper.ShowLineStyleDialog("Legend : ", SkinButLegend,
                      _histogram.Legend.Frame,
                      _histogram.Legend.FrameAddEnds,
                      _formTypeCode)

         Case SkinButLineType.Name

            ' cmbLineType's zero-based index becomes a 1-based line number. For example, index 2
            ' selects Line(3) and gives the title "Line Type Number 3 Color : ". With no selection
            ' the index is -1, which gives Line(0).
            Dim LineNumber As Integer = cmbLineType.SelectedIndex + 1
            _ghostAction = 320
            AxisHelper.ShowLineStyleDialog("Line Type Number " + LineNumber.ToString + " Color : ", SkinButLineType,
            _histogram.Line(LineNumber).Line,
            _histogram.Line(LineNumber).LineAddEnds,
            _formTypeCode)

      End Select

      ' This runs after every branch, and also when no case matched.
      StartBackgroundRedraw()

   End Sub
   ''' <summary>
   ''' The button is restyled with variant 0. _ghostAction and _histogram are left untouched, and no
   ''' redraw is started.
   ''' </summary>
   Private Sub ResetLineStyle_Click(ByVal d As Object, ByVal e As EventArgs)
      Dim iFrameStyle As Integer = 0
      Dim MySplitButton As SplitButton = CType(d, SplitButton)
      PlotRenderer3.ConfigureSplitButtonVariant(iFrameStyle, MySplitButton)

   End Sub

   Private Sub FillStyleButton_Click(ByVal d As Object, ByVal e As EventArgs)

      Dim MySplitButton As SplitButton = CType(d, SplitButton)
      Dim MySel As Integer

      ' SelectedIndex is zero-based, while PlotRenderer3 receives a 1-based choice. Index 0
      ' becomes 1, and no selection (-1) becomes 0.
      MySel = MySplitButton.SelectedIndex + 1
      Dim MySplitName As String = MySplitButton.Name

      Select Case MySplitName
         Case SkinButDTraceLineFill.Name
            ' Each fill case passes 1 as the first argument, the chosen entry, the button to
            ' update, and the Fill of the matching element. For the curve elements this is the
            ' first group, FillG.Group(0).
            PlotRenderer3.UpdateSplitButtonImage(1, MySel, SkinButDTraceLineFill, _histogram.DTraceLine.FillG.Group(0).Fill)

         Case SkinButFreqPolyFill.Name
            PlotRenderer3.UpdateSplitButtonImage(1, MySel, SkinButFreqPolyFill, _histogram.FreqPoly.FillG.Group(0).Fill)

         Case SkinButNormalFill.Name
            PlotRenderer3.UpdateSplitButtonImage(1, MySel, SkinButNormalFill, _histogram.Normal.FillG.Group(0).Fill)

         Case SkinButBackFrameFill.Name
            ' The background and interior fills live on PlotDataSet rather than on a FillG group.
            PlotRenderer3.UpdateSplitButtonImage(1, MySel, SkinButBackFrameFill, _histogram.PlotDataSet.BackgroundFill)

         Case SkinButInteriorFill.Name
            PlotRenderer3.UpdateSplitButtonImage(1, MySel, SkinButInteriorFill, _histogram.PlotDataSet.InteriorFill)

         Case SkinButLegendFill.Name
            PlotRenderer3.UpdateSplitButtonImage(1, MySel, SkinButLegendFill, _histogram.Legend.Fill)

         Case SkinButHistFill.Name
            PlotRenderer3.UpdateSplitButtonImage(1, MySel, SkinButHistFill, _histogram.HistoParameters.Histo.FillG.Group(0).Fill)

         ' SkinButBorderHist is also handled in OnSettingsButtonClick, where it opens the dialog.
         ' Here it draws a preview of the border line from the selected entry instead of a fill
         ' image.
         Case SkinButBorderHist.Name
            PlotRenderer3.DrawLinePreview(MySel, SkinButBorderHist, _histogram.HistoParameters.Histo.Border.Line)

      End Select

      ' As in OnSettingsButtonClick, the chart is redrawn even when the button name matched no
      ' case.
      StartBackgroundRedraw()

   End Sub


End Class
End Namespace
