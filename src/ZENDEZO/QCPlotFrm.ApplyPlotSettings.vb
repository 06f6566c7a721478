' Copies one edited settings object from the form's working fields (_textLines, _fillSettings,
' _symbolSettings, _tickmarks, axis parameters, number format, meta, line groups and line endings)
' into the part of Plot chosen by the numeric code in HelpContextId, then starts RunPlotWorker.
' Codes group by range: 1–46 for titles, labels, legend and fills, 101–118 for titles and labels
' again, 201–233 for ticks, whole axes, meta and formats, 301–330 for axis, grid and frame lines,
' and 590–637 for plot lines, control symbols and data labels. Some branches pick a collection
' index from a checked list's SelectedIndex plus one, or from a map indexed that way. The target
' must be filled in before RunPlotWorker is called.
Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' The Select has no Case Else, so a code with no branch leaves Plot unchanged, but
	''' RunPlotWorker is still called below.
	''' </summary>
	Friend Sub ApplyPlotSettings()
		' Vi holds a GroupLabels index taken from GroupOrder and is only used by codes 20/21 and
		' 35/36.
		Dim Vi As Integer
		
		' Codes 1–8 and 101–108 write the same title slots: odd codes go to Title1 and even codes
		' to Title2. Indexes 2, 3, 0, 1 are covered in pairs, so 3 and 103 both set Title1(3), and
		' 6 and 106 both set Title2(0).
		Select Case HelpContextId
			Case 1
				Plot.Labs.Title1(2) = _textLines.Clone()
			Case 2
				Plot.Labs.Title2(2) = _textLines.Clone()
			Case 3
				Plot.Labs.Title1(3) = _textLines.Clone()
			Case 4
				Plot.Labs.Title2(3) = _textLines.Clone()
			Case 5
				Plot.Labs.Title1(0) = _textLines.Clone()
			Case 6
				Plot.Labs.Title2(0) = _textLines.Clone()
			Case 7
				Plot.Labs.Title1(1) = _textLines.Clone()
			Case 8
				Plot.Labs.Title2(1) = _textLines.Clone()
            Case 9
                Plot.Legend.Label = _textLines.Clone()

            ' Codes 10–13 set the Ref.Label of axes 0–3, the same targets as 113–116. Codes 14–17
            ' set the axis Label, the same targets as 109–112.
            Case 10 'Plot.Axis(0)
                Plot.Axis(0).Ref.Label = _textLines.Clone()

            Case 11 'Plot.Axis(1)
                Plot.Axis(1).Ref.Label = _textLines.Clone()

            Case 12 'Plot.Axis(2)
                Plot.Axis(2).Ref.Label = _textLines.Clone()

            Case 13 'Plot.Axis(3)
                Plot.Axis(3).Ref.Label = _textLines.Clone()

            Case 14
                Plot.Axis(0).Label = _textLines.Clone()

            Case 15
                Plot.Axis(1).Label = _textLines.Clone()

            Case 16
                Plot.Axis(2).Label = _textLines.Clone()

            Case 17
                Plot.Axis(3).Label = _textLines.Clone()

            ' Each pair of codes writes element 0 of a legend collection. The next pair writes the
            ' element chosen in a checked list, whose position n is mapped to n + 1 in the list
            ' lookup.
            Case 18, 19
                Plot.Legend.GroupLabels(0).TxT = _textLines.Clone()
            Case 20, 21
                ' GroupOrder turns the list position into a GroupLabels index. For example,
                ' SelectedIndex 2 reads GroupOrder(3), and that value becomes Vi.
                Vi = Plot.Legend.GroupOrder(GetCheckedListTwo().SelectedIndex + 1)
                Plot.Legend.GroupLabels(Vi).TxT = _textLines.Clone()

            Case 22, 24
                Plot.Legend.TextLabels(0).TxT = _textLines.Clone()
            Case 23, 25
                ' _labelIndexMap translates the list position plus one into the TextLabels index
                ' that is edited.
                Plot.Legend.TextLabels(_labelIndexMap(GetCheckedListBox1().SelectedIndex + 1)).TxT = _textLines.Clone()

            Case 26, 28
                Plot.Legend.ValueLabels2(0).TxT = _textLines.Clone()
            Case 27, 29
                ' _vLabIndexes plays the same role for ValueLabels2 as _labelIndexMap does for
                ' TextLabels.
                Plot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListOne().SelectedIndex + 1)).TxT = _textLines.Clone()

            Case 30, 32
                Plot.Legend.SymbolLabels(0).TxT = _textLines.Clone()
            Case 31, 33
                ' Here the list position plus one is used directly as the SymbolLabels index.
                ' Codes 41/42 below instead pass it through _sLabIndexes.
                Plot.Legend.SymbolLabels((GetCheckedListBox2().SelectedIndex + 1)).TxT = _textLines.Clone()

            Case 34
                Plot.Legend.Label2 = _textLines.Clone()

            ' Codes 35–42 set Title rather than TxT on the same legend collections edited by
            ' 20–33. They resolve the index the same way.
            Case 35, 36
                Vi = Plot.Legend.GroupOrder(GetCheckedListTwo().SelectedIndex + 1)
                Plot.Legend.GroupLabels(Vi).Title = _textLines.Clone()

            Case 37, 38
                Plot.Legend.TextLabels(_labelIndexMap(GetCheckedListBox1().SelectedIndex + 1)).Title = _textLines.Clone()
            Case 39, 40
                Plot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListOne().SelectedIndex + 1)).Title = _textLines.Clone()
            Case 41, 42
                Plot.Legend.SymbolLabels(_sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)).Title = _textLines.Clone()
            Case 43
                ' Codes 43–45 store _fillSettings in the legend, plot background or plot interior.
                ' Code 46 stores _symbolSettings in the ExtraSymbols group at position _gridStep.
                Plot.Legend.Fill = _fillSettings.Clone()
            Case 44
                Plot.PD.BackgroundFill = _fillSettings.Clone()

            Case 45
                Plot.PD.InteriorFill = _fillSettings.Clone()
            Case 46
                Plot.ExtraSymbols.Group(_gridStep) = _symbolSettings.Clone()
            Case 101 'Plot.Labs.Title1
                Plot.Labs.Title1(2) = _textLines.Clone()

            Case 102 'Plot.Labs.Title2
                Plot.Labs.Title2(2) = _textLines.Clone()

            Case 103 'Plot.Labs.Title1
                Plot.Labs.Title1(3) = _textLines.Clone()

            Case 104 'Plot.Labs.Title2
                Plot.Labs.Title2(3) = _textLines.Clone()

            Case 105
                Plot.Labs.Title1(0) = _textLines.Clone()

            Case 106
                Plot.Labs.Title2(0) = _textLines.Clone()

            Case 107
                Plot.Labs.Title1(1) = _textLines.Clone()

            Case 108
                Plot.Labs.Title2(1) = _textLines.Clone()

            Case 109
                Plot.Axis(0).Label = _textLines.Clone()

            Case 110
                Plot.Axis(1).Label = _textLines.Clone()

            Case 111
                Plot.Axis(2).Label = _textLines.Clone()

            Case 112
                Plot.Axis(3).Label = _textLines.Clone()

            Case 113
                Plot.Axis(0).Ref.Label = _textLines.Clone()

            Case 114
                Plot.Axis(1).Ref.Label = _textLines.Clone()

            Case 115
                Plot.Axis(2).Ref.Label = _textLines.Clone()

            Case 116
                Plot.Axis(3).Ref.Label = _textLines.Clone()

            Case 117
                Plot.Legend.Label = _textLines.Clone()

            Case 118
                Plot.Legend.Label2 = _textLines.Clone()


            ' Codes 201–208 run in pairs per axis, with the axis equal to (code − 201) \ 2. Odd
            ' codes set TickMajor and even codes set TickMinor, so 205 sets Axis(2).TickMajor and
            ' 208 sets Axis(3).TickMinor.
            Case 201
                Plot.Axis(0).TickMajor = _tickmarks.Clone()
            Case 202
                Plot.Axis(0).TickMinor = _tickmarks.Clone()
            Case 203
                Plot.Axis(1).TickMajor = _tickmarks.Clone()
            Case 204
                Plot.Axis(1).TickMinor = _tickmarks.Clone()
            Case 205
                Plot.Axis(2).TickMajor = _tickmarks.Clone()
            Case 206
                Plot.Axis(2).TickMinor = _tickmarks.Clone()
            Case 207
                Plot.Axis(3).TickMajor = _tickmarks.Clone()
            Case 208
                Plot.Axis(3).TickMinor = _tickmarks.Clone()


            ' Codes 217 and 218 replace whole axis objects. Any label, tick, line or format set
            ' earlier on those axes is therefore taken over by whatever _xAxisParms and
            ' _yAxisParms hold.
            Case 217
                Plot.Axis(2) = _xAxisParms.Clone()
                Plot.Axis(3) = _yAxisParms.Clone()
            Case 218
                Plot.Axis(0) = _xAxisParms.Clone()
                Plot.Axis(1) = _yAxisParms.Clone()
            ' The range is inclusive, so both 219 and 220 copy _metaSettings.
            Case 219 To 220
                Plot.Meta = _metaSettings.Clone()
            Case 230
                ' Codes 230–233 set the number format of the reference labels on axis (code −
                ' 230).
                Plot.Axis(0).Ref.Format = _numberFormat.Clone()
            Case 231
                Plot.Axis(1).Ref.Format = _numberFormat.Clone()
            Case 232
                Plot.Axis(2).Ref.Format = _numberFormat.Clone()
            Case 233
                Plot.Axis(3).Ref.Format = _numberFormat.Clone()
            ' For line codes, _currentPlotIndex picks the field to apply: 0 copies _lineGroups
            ' into Line, and 1 copies _lineEndings into LineAddEnds. Any other value changes
            ' nothing for that code. Codes 301–304 target axes 0–3.
            Case 301
                Select Case _currentPlotIndex ' 0= Lines  1=Add Ends
                    Case 0
                        Plot.Axis(0).Line = _lineGroups.Clone()
                    Case 1
                        Plot.Axis(0).LineAddEnds = _lineEndings.Clone()
				End Select
            Case 302
                Select Case _currentPlotIndex ' 0= Lines  1=Add Ends
                    Case 0
                        Plot.Axis(1).Line = _lineGroups.Clone
                    Case 1
                        Plot.Axis(1).LineAddEnds = _lineEndings.Clone
				End Select
            Case 303
                Select Case _currentPlotIndex ' 0= Lines  1=Add Ends
                    Case 0
                        Plot.Axis(2).Line = _lineGroups.Clone
                    Case 1
                        Plot.Axis(2).LineAddEnds = _lineEndings.Clone
				End Select
            Case 304
                Select Case _currentPlotIndex ' 0= Lines  1=Add Ends
                    Case 0
                        Plot.Axis(3).Line = _lineGroups.Clone
                    Case 1
                        Plot.Axis(3).LineAddEnds = _lineEndings.Clone
				End Select
            ' Codes 305 and 306 apply to the major or minor grid of axes 0 and 1 together. Codes
            ' 307 and 308 do the same for axes 3 and 2. Each axis receives its own Clone call.
            Case 305
                Select Case _currentPlotIndex ' 0= Lines  1=Add Ends
                    Case 0
                        Plot.Axis(0).GridMajor.Line = _lineGroups.Clone
                        Plot.Axis(1).GridMajor.Line = _lineGroups.Clone
                    Case 1
                        Plot.Axis(0).GridMajor.LineAddEnds = _lineEndings.Clone
                        Plot.Axis(1).GridMajor.LineAddEnds = _lineEndings.Clone
				End Select
            Case 306
                Select Case _currentPlotIndex ' 0= Lines  1=Add Ends
                    Case 0
                        Plot.Axis(0).GridMinor.Line = _lineGroups.Clone
                        Plot.Axis(1).GridMinor.Line = _lineGroups.Clone
                    Case 1
                        Plot.Axis(0).GridMinor.LineAddEnds = _lineEndings.Clone
                        Plot.Axis(1).GridMinor.LineAddEnds = _lineEndings.Clone
				End Select
            Case 307
                Select Case _currentPlotIndex ' 0= Lines  1=Add Ends
                    Case 0
                        Plot.Axis(3).GridMajor.Line = _lineGroups.Clone
                        Plot.Axis(2).GridMajor.Line = _lineGroups.Clone
                    Case 1
                        Plot.Axis(3).GridMajor.LineAddEnds = _lineEndings.Clone
                        Plot.Axis(2).GridMajor.LineAddEnds = _lineEndings.Clone
				End Select
            Case 308
                Select Case _currentPlotIndex ' 0= Lines  1=Add Ends
                    Case 0
                        Plot.Axis(3).GridMinor.Line = _lineGroups.Clone
                        Plot.Axis(2).GridMinor.Line = _lineGroups.Clone
                    Case 1
                        Plot.Axis(3).GridMinor.LineAddEnds = _lineEndings.Clone
                        Plot.Axis(2).GridMinor.LineAddEnds = _lineEndings.Clone
				End Select
            ' Codes 309 and 310 edit element 1 of GridLine1 and GridLine2. Codes 311 and 312 edit
            ' element 0.
            Case 309
                Select Case _currentPlotIndex 'Lines  1=Add Ends
                    Case 0
                        Plot.GridLine1(1).Line = _lineGroups.Clone
                    Case 1
                        Plot.GridLine1(1).LineAddEnds = _lineEndings.Clone
				End Select
            Case 310
                Select Case _currentPlotIndex 'Lines  1=Add Ends
                    Case 0
                        Plot.GridLine2(1).Line = _lineGroups.Clone
                    Case 1
                        Plot.GridLine2(1).LineAddEnds = _lineEndings.Clone
				End Select
            Case 311
                Select Case _currentPlotIndex 'Lines  1=Add Ends
                    Case 0
                        Plot.GridLine1(0).Line = _lineGroups.Clone
                    Case 1
                        Plot.GridLine1(0).LineAddEnds = _lineEndings.Clone
				End Select
            Case 312
                Select Case _currentPlotIndex 'Lines  1=Add Ends
                    Case 0
                        Plot.GridLine2(0).Line = _lineGroups.Clone
                    Case 1
                        Plot.GridLine2(0).LineAddEnds = _lineEndings.Clone
				End Select

            ' Code 330 targets GridLineStage(0) and uses the same _currentPlotIndex switch.
            Case 330
                Select Case _currentPlotIndex 'Lines  1=Add Ends
                    Case 0
                        Plot.GridLineStage(0).Line = _lineGroups.Clone
                    Case 1
                        Plot.GridLineStage(0).LineAddEnds = _lineEndings.Clone
				End Select

            Case 319
                ' Frame codes 319 and 329 always take _lineGroups, whatever the value of
                ' _currentPlotIndex.
                Plot.Legend.Frame = _lineGroups.Clone()
            Case 320
                ' Plot.Line here, and Labs.Comments for code 321, are indexed by the chosen list
                ' position plus one.
                Plot.Line((GetCheckedListThree().SelectedIndex + 1)).Line = _lineGroups.Clone()

            Case 321
                Plot.Labs.Comments((GetCheckedListFive().SelectedIndex + 1)) = _textLines.Clone()
            Case 329
                Plot.PD.BackgroundFrame = _lineGroups.Clone()
            Case 590
                Select Case _currentPlotIndex 'Lines  1=Add Ends
                    Case 0
                        ' CInt converts PlotTarget to the PlotLines index. It rounds a fractional
                        ' value and raises OverflowException if the value is outside the Integer
                        ' range.
                        Plot.PlotLines(CInt(PlotTarget)).PlotLine.Line = _lineGroups.Clone
                    Case 1
                        Plot.PlotLines(CInt(PlotTarget)).PlotLine.LineAddEnds = _lineEndings.Clone
				End Select
            Case 592
                ' Code 592 only changes the fill of shade group 0 of the selected plot line.
                Plot.PlotLines(CInt(PlotTarget)).PlotLineShade.Group(0).Fill = _fillSettings.Clone
				
            Case 594
                ' Codes 594–596 copy _symbolSettings into the in-control, out-of-control and
                ' raw-data symbols. Code 605 also writes InControlSymbol, but takes it from
                ' _symbolGroups.
                Plot.InControlSymbol = _symbolSettings.Clone
				
            Case 595
                Plot.OutofControlSymbol = _symbolSettings.Clone
				
            Case 596
                Plot.RawDataSymbol = _symbolSettings.Clone
				
            Case 605
                Plot.InControlSymbol = _symbolGroups.Clone
				
            Case 630
                ' Codes 630/632 and 636/637 form pairs that write the same label. Codes 633/634
                ' write reference value 0's text, and 635 sets the line value label format.
                Plot.DataLabel = _textLines.Clone()
            Case 632
                Plot.DataLabel = _textLines.Clone()
            Case 633
                Plot.LineValLabs.RefVals(0).RefValTxt = _textLines.Clone()
            Case 634
                Plot.LineValLabs.RefVals(0).RefValTxt = _textLines.Clone()
            Case 635
                Plot.LineValLabs.Format = _numberFormat.Clone()

            Case 636
                Plot.DataPointLabel = _textLines.Clone()
            Case 637
                Plot.DataPointLabel = _textLines.Clone()
		End Select
		
		' Runs after the assignment for every code, so the worker sees the value just stored.
		RunPlotWorker()
	End Sub
End Class
End Namespace
