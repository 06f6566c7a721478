' Writes the setting the user has been editing back into the matching part of ContourPlot, then
' asks for the plot to be redrawn. OperationCode selects both the destination and which working
' field is read: text lines, number formats, fills, symbols, tick marks, axis parameters, meta
' data, line groups, line end additions or gradients. Some codes also read a list selection
' (CheckedList01 to CheckedList04 or CheckedList06) or _ghostLinePart. The caller must set
' OperationCode, fill the working field, and set any needed selection before calling
' ApplyContourPlotSetting. Every call ends in StartPlotWorker, whatever the code.
Namespace ZENDEZO
Partial Public NotInheritable Class ContourPlotFrm
    Inherits Form

    ''' <summary>
    ''' Each case assigns the Clone result of one working field to one ContourPlot member. It does
    ''' not validate the working field, so an unset field is stored as it stands.
    ''' </summary>
    Friend Sub ApplyContourPlotSetting()
        ' A code with no Case here, such as 25, 37, 214 or 600, assigns nothing. Control still
        ' reaches StartPlotWorker after the Select.
        Select Case OperationCode
            Case 1
                ' Odd codes 1 to 7 write Title1 and even codes 2 to 8 write Title2. Each pair
                ' shares an index, in the order 2, 3, 0, 1. For example, code 5 writes Title1(0).
                ContourPlot.Labs.Title1(2) = _textLineStructure.Clone
            Case 2
                ContourPlot.Labs.Title2(2) = _textLineStructure.Clone
            Case 3
                ContourPlot.Labs.Title1(3) = _textLineStructure.Clone
            Case 4
                ContourPlot.Labs.Title2(3) = _textLineStructure.Clone
            Case 5
                ContourPlot.Labs.Title1(0) = _textLineStructure.Clone
            Case 6
                ContourPlot.Labs.Title2(0) = _textLineStructure.Clone
            Case 7
                ContourPlot.Labs.Title1(1) = _textLineStructure.Clone
            Case 8
                ContourPlot.Labs.Title2(1) = _textLineStructure.Clone
            Case 9
                ContourPlot.Legend.Label = _textLineStructure.Clone
            Case 10
                ' Codes 10 to 13 write the reference label of axis code minus 10, and codes 14 to
                ' 17 write the main label of axis code minus 14. For example, code 12 writes
                ' Axis(2).Ref.Label.
                ContourPlot.Axis(0).Ref.Label = _textLineStructure.Clone
            Case 11
                ContourPlot.Axis(1).Ref.Label = _textLineStructure.Clone
            Case 12
                ContourPlot.Axis(2).Ref.Label = _textLineStructure.Clone
            Case 13
                ContourPlot.Axis(3).Ref.Label = _textLineStructure.Clone
            Case 14
                ContourPlot.Axis(0).Label = _textLineStructure.Clone
            Case 15
                ContourPlot.Axis(1).Label = _textLineStructure.Clone
            Case 16
                ContourPlot.Axis(2).Label = _textLineStructure.Clone
            Case 17
                ContourPlot.Axis(3).Label = _textLineStructure.Clone
            Case 18, 19
                ' Codes 18 and 19 always write slot 0 of GroupLabels and ignore CheckedList03.
                ContourPlot.Legend.GroupLabels(0).TxT = _textLineStructure.Clone
            Case 20, 21
                ' The list selection is zero based and GroupOrder is read from entry 1. Selecting
                ' the first row reads GroupOrder(1), and the value stored there is the GroupLabels
                ' slot that is written. A SelectedIndex of -1 would read GroupOrder(0).
                Dim GroupNum As Integer = ContourPlot.Legend.GroupOrder(CheckedList03().SelectedIndex + 1)
                ContourPlot.Legend.GroupLabels(GroupNum).TxT = _textLineStructure.Clone
            Case 22
                ' This is the only legend code that reads _numberFormatStructure. The text codes
                ' around it read _textLineStructure.
                ContourPlot.LegendValueFormat = _numberFormatStructure.Clone
            Case 23, 24
                ContourPlot.Legend.TextLabels(0).TxT = _textLineStructure.Clone
            Case 26, 28
                ' Codes 26 and 28 always write ValueLabels2(0). Codes 27 and 29 use the
                ' CheckedList02 selection plus one as an index into _vLabOrder.
                ContourPlot.Legend.ValueLabels2(0).TxT = _textLineStructure.Clone
            Case 27, 29
                ContourPlot.Legend.ValueLabels2(_vLabOrder(CheckedList02().SelectedIndex + 1)).TxT = _textLineStructure.Clone
            Case 30, 32
                ContourPlot.Legend.SymbolLabels(0).TxT = _textLineStructure.Clone
            Case 31, 33
                ' The SymbolLabels slot comes from _sLabOrder, the same map that codes 41 and 42
                ' use, so the same selection reaches the same slot.
                ContourPlot.Legend.SymbolLabels(_sLabOrder(CheckedList01().SelectedIndex + 1)).TxT = _textLineStructure.Clone
            Case 34
                ContourPlot.Legend.Label2 = _textLineStructure.Clone
            Case 35, 36
                Dim GroupNum As Integer = ContourPlot.Legend.GroupOrder(CheckedList03().SelectedIndex + 1)
                ' This uses the same GroupOrder lookup as codes 20 and 21, but it writes the
                ' group's Title instead of its TxT. A selection therefore reaches the same slot
                ' for both parts.
                ContourPlot.Legend.GroupLabels(GroupNum).Title = _textLineStructure.Clone
            Case 39, 40
                ' This reaches the same ValueLabels2 slot as codes 27 and 29, but it writes Title
                ' instead of TxT.
                ContourPlot.Legend.ValueLabels2(_vLabOrder(CheckedList02().SelectedIndex + 1)).Title = _textLineStructure.Clone
            Case 41, 42
                ContourPlot.Legend.SymbolLabels(_sLabOrder(CheckedList01().SelectedIndex + 1)).Title = _textLineStructure.Clone
            Case 43
                ' Codes 43 to 45 share _fillStructure. Only OperationCode decides whether the
                ' legend, the plot background or the plot interior receives it.
                ContourPlot.Legend.Fill = _fillStructure.Clone
            Case 44
                ContourPlot.PlotData.BackgroundFill = _fillStructure.Clone
            Case 45
                ContourPlot.PlotData.InteriorFill = _fillStructure.Clone
            Case 46
                ' SelectedSymbolIndex chooses which ExtraSymbols group receives the symbol.
                ContourPlot.ExtraSymbols.Group(SelectedSymbolIndex) = _symbolStructure.Clone
            Case 47
                ContourPlot.DataSymbol = _symbolStructure.Clone
            Case 101
                ' Codes 101 to 108 write the same Title1 and Title2 slots as codes 1 to 8, in the
                ' same order.
                ContourPlot.Labs.Title1(2) = _textLineStructure.Clone
            Case 102
                ContourPlot.Labs.Title2(2) = _textLineStructure.Clone
            Case 103
                ContourPlot.Labs.Title1(3) = _textLineStructure.Clone
            Case 104
                ContourPlot.Labs.Title2(3) = _textLineStructure.Clone
            Case 105
                ContourPlot.Labs.Title1(0) = _textLineStructure.Clone
            Case 106
                ContourPlot.Labs.Title2(0) = _textLineStructure.Clone
            Case 107
                ContourPlot.Labs.Title1(1) = _textLineStructure.Clone
            Case 108
                ContourPlot.Labs.Title2(1) = _textLineStructure.Clone
            Case 109
                ' In the 100 range, main labels (109 to 112) come before reference labels (113 to
                ' 116), the reverse of codes 10 to 17. Axis n's main label is code 109 plus n
                ' here, but code 14 plus n above.
                ContourPlot.Axis(0).Label = _textLineStructure.Clone
            Case 110
                ContourPlot.Axis(1).Label = _textLineStructure.Clone
            Case 111
                ContourPlot.Axis(2).Label = _textLineStructure.Clone
            Case 112
                ContourPlot.Axis(3).Label = _textLineStructure.Clone
            Case 113
                ContourPlot.Axis(0).Ref.Label = _textLineStructure.Clone
            Case 114
                ContourPlot.Axis(1).Ref.Label = _textLineStructure.Clone
            Case 115
                ContourPlot.Axis(2).Ref.Label = _textLineStructure.Clone
            Case 116
                ContourPlot.Axis(3).Ref.Label = _textLineStructure.Clone
            Case 117
                ' Codes 117 and 118 write the same legend labels as codes 9 and 34.
                ContourPlot.Legend.Label = _textLineStructure.Clone
            Case 118
                ContourPlot.Legend.Label2 = _textLineStructure.Clone
            Case 201
                ' For axis n, code 201 plus 2n writes TickMajor and code 202 plus 2n writes
                ' TickMinor. For example, code 206 gives n = 2 and writes Axis(2).TickMinor.
                ContourPlot.Axis(0).TickMajor = _tickmarkStructure.Clone
            Case 202
                ContourPlot.Axis(0).TickMinor = _tickmarkStructure.Clone
            Case 203
                ContourPlot.Axis(1).TickMajor = _tickmarkStructure.Clone
            Case 204
                ContourPlot.Axis(1).TickMinor = _tickmarkStructure.Clone
            Case 205
                ContourPlot.Axis(2).TickMajor = _tickmarkStructure.Clone
            Case 206
                ContourPlot.Axis(2).TickMinor = _tickmarkStructure.Clone
            Case 207
                ContourPlot.Axis(3).TickMajor = _tickmarkStructure.Clone
            Case 208
                ContourPlot.Axis(3).TickMinor = _tickmarkStructure.Clone
            Case 213
                ' Codes 213 and 215 both write RefVals(0).RefValTxt, so either code yields the
                ' same result.
                ContourPlot.ContourValLabs.RefVals(0).RefValTxt = _textLineStructure.Clone
            Case 215
                ContourPlot.ContourValLabs.RefVals(0).RefValTxt = _textLineStructure.Clone
            Case 217
                ' These codes replace whole Axis entries, not single members. Labels, ticks and
                ' lines set earlier on those axes are overwritten by whatever the parameter fields
                ' hold. Code 217 covers axes 2 and 3, and code 218 covers axes 0 and 1.
                ContourPlot.Axis(2) = _primaryAxisParms.Clone
                ContourPlot.Axis(3) = _secondaryAxisParms.Clone
            Case 218
                ContourPlot.Axis(0) = _primaryAxisParms.Clone
                ContourPlot.Axis(1) = _secondaryAxisParms.Clone
            Case 219, 220
                ' Codes 219 and 220 are handled identically.
                ContourPlot.Meta = _metaType.Clone
            Case 230
                ' Codes 230 to 233 write the reference format of axis code minus 230. Code 235
                ' writes the contour value label format from the same working field.
                ContourPlot.Axis(0).Ref.Format = _numberFormatStructure.Clone
            Case 231
                ContourPlot.Axis(1).Ref.Format = _numberFormatStructure.Clone
            Case 232
                ContourPlot.Axis(2).Ref.Format = _numberFormatStructure.Clone
            Case 233
                ContourPlot.Axis(3).Ref.Format = _numberFormatStructure.Clone
            Case 235
                ContourPlot.ContourValLabs.Format = _numberFormatStructure.Clone
            ' For codes 301 to 312, _ghostLinePart picks the part: 0 sets Line and 1 sets
            ' LineAddEnds. Any other value leaves the axis unchanged.
            Case 301
                Select Case _ghostLinePart
                    Case Is = 0
                        ContourPlot.Axis(0).Line = _lineGroups.Clone
                    Case Is = 1
                        ContourPlot.Axis(0).LineAddEnds = _lineAddEnds.Clone
                End Select
            Case 302
                Select Case _ghostLinePart
                    Case Is = 0
                        ContourPlot.Axis(1).Line = _lineGroups.Clone
                    Case Is = 1
                        ContourPlot.Axis(1).LineAddEnds = _lineAddEnds.Clone
                End Select
            Case 303
                Select Case _ghostLinePart
                    Case Is = 0
                        ContourPlot.Axis(2).Line = _lineGroups.Clone
                    Case Is = 1
                        ContourPlot.Axis(2).LineAddEnds = _lineAddEnds.Clone
                End Select
            Case 304
                Select Case _ghostLinePart
                    Case Is = 0
                        ContourPlot.Axis(3).Line = _lineGroups.Clone
                    Case Is = 1
                        ContourPlot.Axis(3).LineAddEnds = _lineAddEnds.Clone
                End Select
            Case 305
                Select Case _ghostLinePart
                    Case Is = 0
                        ' Clone is called once for each axis instead of assigning one result to
                        ' both. Codes 305 to 308 each update a pair of axes together.
                        ContourPlot.Axis(0).GridMajor.Line = _lineGroups.Clone
                        ContourPlot.Axis(1).GridMajor.Line = _lineGroups.Clone
                    Case Is = 1
                        ContourPlot.Axis(0).GridMajor.LineAddEnds = _lineAddEnds.Clone
                        ContourPlot.Axis(1).GridMajor.LineAddEnds = _lineAddEnds.Clone
                End Select
            Case 306
                Select Case _ghostLinePart
                    Case Is = 0
                        ContourPlot.Axis(0).GridMinor.Line = _lineGroups.Clone
                        ContourPlot.Axis(1).GridMinor.Line = _lineGroups.Clone
                    Case Is = 1
                        ContourPlot.Axis(0).GridMinor.LineAddEnds = _lineAddEnds.Clone
                        ContourPlot.Axis(1).GridMinor.LineAddEnds = _lineAddEnds.Clone
                End Select
            Case 307
                Select Case _ghostLinePart
                    Case Is = 0
                        ' Codes 307 and 308 cover axes 3 and 2. Codes 305 and 306 cover axes 0 and
                        ' 1.
                        ContourPlot.Axis(3).GridMajor.Line = _lineGroups.Clone
                        ContourPlot.Axis(2).GridMajor.Line = _lineGroups.Clone
                    Case Is = 1
                        ContourPlot.Axis(3).GridMajor.LineAddEnds = _lineAddEnds.Clone
                        ContourPlot.Axis(2).GridMajor.LineAddEnds = _lineAddEnds.Clone
                End Select
            Case 308
                Select Case _ghostLinePart
                    Case Is = 0
                        ContourPlot.Axis(3).GridMinor.Line = _lineGroups.Clone
                        ContourPlot.Axis(2).GridMinor.Line = _lineGroups.Clone
                    Case Is = 1
                        ContourPlot.Axis(3).GridMinor.LineAddEnds = _lineAddEnds.Clone
                        ContourPlot.Axis(2).GridMinor.LineAddEnds = _lineAddEnds.Clone
                End Select
            Case 309
                Select Case _ghostLinePart
                    Case Is = 0
                        ' Codes 309 and 310 write index 1 of GridLine1 and GridLine2. Codes 311
                        ' and 312 write index 0.
                        ContourPlot.GridLine1(1).Line = _lineGroups.Clone
                    Case Is = 1
                        ContourPlot.GridLine1(1).LineAddEnds = _lineAddEnds.Clone
                End Select
            Case 310
                Select Case _ghostLinePart
                    Case Is = 0
                        ContourPlot.GridLine2(1).Line = _lineGroups.Clone
                    Case Is = 1
                        ContourPlot.GridLine2(1).LineAddEnds = _lineAddEnds.Clone
                End Select
            Case 311
                Select Case _ghostLinePart
                    Case Is = 0
                        ContourPlot.GridLine1(0).Line = _lineGroups.Clone
                    Case Is = 1
                        ContourPlot.GridLine1(0).LineAddEnds = _lineAddEnds.Clone
                End Select
            Case 312
                Select Case _ghostLinePart
                    Case Is = 0
                        ContourPlot.GridLine2(0).Line = _lineGroups.Clone
                    Case Is = 1
                        ContourPlot.GridLine2(0).LineAddEnds = _lineAddEnds.Clone
                End Select
            Case 319
                ContourPlot.Legend.Frame = _lineGroups.Clone
            Case 320
                ' The contour level is the CheckedList04 selection plus one. For example,
                ' selecting the third row (index 2) writes ContourPlot.Line(3).
                Dim ActiveLevel As Integer = CheckedList04().SelectedIndex + 1

                ContourPlot.Line(ActiveLevel).Line = _lineGroups.Clone
            Case 321
                ' The comment slot follows the same plus-one rule. Selecting the first row of
                ' CheckedList06 writes Comments(1).
                Dim WC As Integer = CheckedList06().SelectedIndex + 1
                ContourPlot.Labs.Comments(WC) = _textLineStructure.Clone
            Case 322
                ' Codes 322, 323, 330, 331 and 332 each target a different part of the gradient
                ' settings, each read from the working field of the matching kind.
                ContourPlot.GradientFill = _gradientStructure.Clone
            Case 323
                ContourPlot.GradientLegend.Line = _lineGroups.Clone
            Case 329
                ContourPlot.PlotData.BackgroundFrame = _lineGroups.Clone
            Case 330
                ContourPlot.GradientLegend.Title = _textLineStructure.Clone
            Case 331
                ContourPlot.GradientLegend.Label = _textLineStructure.Clone
            Case 332
                ContourPlot.GradientLegend.LabelFormat = _numberFormatStructure.Clone
            Case 601
                ContourPlot.ContourLines.Line = _lineGroups.Clone
        End Select
        ' StartPlotWorker runs only after the assignment, so the plot work it starts sees the
        ' updated ContourPlot. This includes codes that matched no Case.
        StartPlotWorker()
    End Sub

End Class
End Namespace
