' Builds the number-at-risk table beneath a survival (Kaplan-Meier style) plot, along with a few
' related plot chores. DrawAtRiskTable decides whether group labels are drawn and chooses the line
' and symbol source, then passes the work to DrawAtRiskGroupLabels. That routine sends one legend
' entry per visible group to LegendLayout. ComputeAtRiskCounts walks each group's data points at
' every reference time, using FormatAtRiskCell to build the cell text and measuring it. The module
' also maps label types to legend display modes, draws extra symbols in plot coordinates and
' derives axis visibility flags.
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting
    Partial Friend Module KMPlotFileModule

        Private Sub DrawAtRiskTable(ByVal NumShowLines As Integer, ByRef Plot As KMPlotType, ByRef GraphicsObj As System.Drawing.Graphics)
            Dim NoSymbols As SymbolGroupsStructure
            Dim Tick As TickmarkStructure

            ' The entry counter is reset before any labels are drawn, so each table redraw numbers
            ' its entries from zero.
            Plot.AtRiskTable.Table.EntryId = 0

            ' Labels are drawn when group headings are switched on, or whenever two or fewer lines
            ' are shown, even if headings are off.
            If (Plot.AtRiskTable.GroupHeadingsActive = _YesNo.Yes) Or (NumShowLines <= 2) Then

                ' A LineSymSource value outside these three cases draws nothing.
                Select Case Plot.AtRiskTable.LineSymSource
                    Case LegendSymbolSource.LinearScale
                        ' The linear-scale path passes the empty NoSymbols and the plot's censor
                        ' tick marks. The other two paths pass a symbol set together with a
                        ' default tick mark.
                        Plot.AtRiskTable.Table.GLabLineSymSource = 1
                        DrawAtRiskGroupLabels(NumShowLines, Plot.PD.NumGroups, Plot.AtRiskTable.GroupIndent, Plot.AtRiskTable.GroupLineLabelType, Plot.AtRiskTable.ShowPrefix, Plot.AtRiskTable.TempPrefixStr.Text, Plot.PlotLines(1).PlotLine.Line, NoSymbols, Plot.CensorTick, Plot.AtRiskTable.Table, GraphicsObj)
                    Case LegendSymbolSource.LogScale2
                        Plot.AtRiskTable.Table.GLabLineSymSource = 2
                        DrawAtRiskGroupLabels(NumShowLines, Plot.PD.NumGroups, Plot.AtRiskTable.GroupIndent, Plot.AtRiskTable.GroupLineLabelType, Plot.AtRiskTable.ShowPrefix, Plot.AtRiskTable.TempPrefixStr.Text, Plot.PlotLines(1).PlotLine.Line, Plot.CensorSymbols, Tick, Plot.AtRiskTable.Table, GraphicsObj)
                    Case LegendSymbolSource.CustomScale
                        Plot.AtRiskTable.Table.GLabLineSymSource = 2
                        DrawAtRiskGroupLabels(NumShowLines, Plot.PD.NumGroups, Plot.AtRiskTable.GroupIndent, Plot.AtRiskTable.GroupLineLabelType, Plot.AtRiskTable.ShowPrefix, Plot.AtRiskTable.TempPrefixStr.Text, Plot.PlotLines(1).PlotLine.Line, Plot.DataSymbols, Tick, Plot.AtRiskTable.Table, GraphicsObj)
                End Select
            End If
        End Sub

        ''' <summary>
        ''' CurLine receives the shown-line count from DrawAtRiskTable. Groups are visited in
        ''' Table.GroupOrder sequence, not in index order.
        ''' </summary>
        Private Sub DrawAtRiskGroupLabels(ByVal CurLine As Integer, ByVal NumGroups As Integer, ByVal GroupIndent As Integer, ByVal LabelType As _AtRiskTableGroupLabelType, ByVal ShowPrefix As Integer, ByVal PrefixStr As String, ByRef Lines As LineGroupsStructure, ByRef Symbols As SymbolGroupsStructure, ByRef GroupTickMarks As TickmarkStructure, ByRef Table As LegendType, ByRef GraphicsObj As System.Drawing.Graphics)
            ' This routine plots the group lines for either the big group label and 
            ' or the table groups.
            Dim CurGroup, GroupOrder, PrevY, LastGroup, FirstGroup As Integer
            Dim TempText As String
            Dim TempLine As LineStructure
            Dim TempSymbol As SymbolStructure

            ' LastLine bounds both scans that find the first and last visible groups.
            Dim LastLine As Integer = SpecialFunctions.MaxNC(NumGroups, GlobalSettings.DefaultStartIndex)
            ' If no group is visible, LastGroup keeps LastLine and FirstGroup keeps 1.
            LastGroup = LastLine

            ' Finds the highest-indexed group with both Show and ShowGroup set. For example, with
            ' four groups where only groups 2 and 3 are visible, LastGroup becomes 3 and
            ' FirstGroup becomes 2.
            For CurGroup = 1 To LastLine
                If (Table.GroupLabels(CurGroup).Show <> 0) And (Table.GroupLabels(CurGroup).ShowGroup) Then
                    LastGroup = CurGroup
                End If
            Next CurGroup
            FirstGroup = 1
            ' Stops at the first visible group, so FirstGroup is the lowest visible index.
            For CurGroup = 1 To LastLine
                If (Table.GroupLabels(CurGroup).Show <> 0) And (Table.GroupLabels(CurGroup).ShowGroup) Then
                    FirstGroup = CurGroup
                    Exit For
                End If
            Next CurGroup
            ' Here we are just dealing with the plotlines, markers are alotted no space
            PrevY = 0

            ' NumGLab entries are read through GroupOrder, which holds the display position for
            ' each entry.
            For GroupIndex As Integer = 1 To Table.NumGLab
                GroupOrder = Table.GroupOrder(GroupIndex)
                ' PrevY is cleared on every pass, so each DrawLegendEntry call starts from 0.
                PrevY = 0
                ' The GroupOrder <= NumGroups check skips ordered entries that point past the
                ' groups actually plotted.
                If (Table.GroupLabels(GroupOrder).Show <> 0) And (Table.GroupLabels(GroupOrder).ShowGroup) And (Table.ShowGroups = 1) And (GroupOrder <= NumGroups) Then

                    TempLine = AxisHelper.GetLineFormat(GroupOrder, Lines)
                    ' When Symbols has no groups, TempSymbol is never assigned and stays at its
                    ' declared default.
                    If Symbols.NumGroups > 0 Then
                        TempSymbol = AxisHelper.FormatSymbol(GroupOrder, Symbols, Lines)
                    End If

                    ' Get the proper text
                    Select Case LabelType
                        ' Only label types that include labels get text; the pure line, symbol and
                        ' square types fall to Case Else and draw an empty label.
                        Case _AtRiskTableGroupLabelType.Labels, _AtRiskTableGroupLabelType.LinesLabels, _AtRiskTableGroupLabelType.LinesSymbolsLabels, _AtRiskTableGroupLabelType.SymbolsLabels, _AtRiskTableGroupLabelType.SquaresLabels

                            ' A CustomLabel of 0 uses the line's own text; any other value uses
                            ' the group's custom text.
                            If Table.GroupLabels(GroupOrder).CustomLabel = 0 Then
                                TempText = TempLine.Text
                            Else
                                TempText = Table.GroupLabels(GroupOrder).TxT.Text
                            End If
                            If ShowPrefix = 1 Then
                                ' For example, with prefix "Arm" and text "A", the label becomes
                                ' "Arm A".
                                TempText = PrefixStr + " " + TempText
                            End If
                        Case Else
                            TempText = ""
                    End Select

                    ' The two Boolean arguments mark whether this entry is the first or last
                    ' visible group found above.
                    LegendLayout.DrawLegendEntry(0, CurLine, GroupOrder, PrevY, TempText, (GroupOrder = FirstGroup), (GroupOrder = LastGroup), Table, TempLine, TempSymbol, GroupTickMarks, GraphicsObj, True, GroupIndent)
                End If
            Next GroupIndex
        End Sub

        ''' <summary>
        ''' Fills three group-by-reference count arrays and, for each reference column, the widest
        ''' and tallest cell text. Index 0 in each dimension is allocated but left unused by the
        ''' loops.
        ''' </summary>
        Private Sub ComputeAtRiskCounts(ByRef NumAtRisk As Integer(,), ByRef NumCensored As Integer(,), ByRef NumFailed As Integer(,), ByRef MaxHeight As Single(), ByRef MaxWidth As Single(), ByRef Plot As KMPlotType, ByRef PlotLines As LinePlotLineDataType(), ByRef GraphicsObj As System.Drawing.Graphics)
            Dim MaxP, MaxC As Single
            Dim Value As Double
            Dim Row, Col, SIndex, j As Integer

            MaxP = 0
            MaxC = 0

            ' Starts from group 0's text settings; only Font and Text are changed per cell below.
            Dim TempText As TextLineStructure = CType(Plot.AtRiskTable.Table.GroupLabels(0).TxT.Clone(), TextLineStructure)
            ReDim NumAtRisk(Plot.PD.NumGroups, Plot.AtRiskTable.TempAxis.Ref.NumRefs)
            ReDim NumCensored(Plot.PD.NumGroups, Plot.AtRiskTable.TempAxis.Ref.NumRefs)
            ReDim NumFailed(Plot.PD.NumGroups, Plot.AtRiskTable.TempAxis.Ref.NumRefs)
            ReDim MaxHeight(Plot.AtRiskTable.TempAxis.Ref.NumRefs)
            ReDim MaxWidth(Plot.AtRiskTable.TempAxis.Ref.NumRefs)
            'Find time - right
            For Row = 1 To Plot.AtRiskTable.TempAxis.Ref.NumRefs
                ' Each reference value on the table's temporary axis is one time column.
                Value = Plot.AtRiskTable.TempAxis.Ref.RefValue(Row)
                For Col = 1 To Plot.PD.NumGroups
                    ' At-risk is taken from the first point whose X plus PlotRatio reaches the
                    ' time and whose AtRisk is not -1. If no point qualifies, the cell stays 0.
                    For SIndex = 1 To PlotLines(Plot.DataSymIndex).Groups(Col).NumDataPoints
                        With PlotLines(Plot.DataSymIndex).Groups(Col).XYData(SIndex)
                            If (Value <= .X + GlobalSettings.PlotRatio) And (.AtRisk <> -1) Then
                                NumAtRisk(Col, Row) = .AtRisk
                                Exit For
                            End If
                        End With
                    Next SIndex
                    ' Censored and failed counts come from the last point at or before the time,
                    ' within PlotRatio, that holds a value other than -1. For example, with points
                    ' at X = 0, 5 and 10 and a time of 7, at-risk comes from X = 10 while the
                    ' censored and failed counts come from X = 5.
                    For j = 1 To PlotLines(Plot.DataSymIndex).Groups(Col).NumDataPoints
                        With PlotLines(Plot.DataSymIndex).Groups(Col).XYData(j)
                            If Not (Value >= .X - GlobalSettings.PlotRatio) Then
                                Exit For
                            Else
                                If .NumCensored <> -1 Then NumCensored(Col, Row) = .NumCensored
                                If .NumFailed <> -1 Then NumFailed(Col, Row) = .NumFailed
                            End If
                        End With
                    Next j
                    ' A group with CustomFont set is measured in its own font; otherwise group 0's
                    ' font is used.
                    If Plot.AtRiskTable.Table.GroupLabels(Col).CustomFont <> 0 Then
                        TempText.Font = Plot.AtRiskTable.Table.GroupLabels(Col).TxT.Font
                    Else
                        TempText.Font = Plot.AtRiskTable.Table.GroupLabels(0).TxT.Font
                    End If
                    ' Group is passed first and reference second, matching the array layout
                    ' (group, reference).
                    TempText.Text = FormatAtRiskCell(Col, Row, NumAtRisk, NumCensored, NumFailed, Plot)
                    ChartRenderer2.MeasureTextLine(TempText, MaxP, MaxC, GraphicsObj)
                    ' Column width and height take the maximum over all groups, so the largest
                    ' cell in each column sets its size.
                    MaxWidth(Row) = Math.Max(MaxP, MaxWidth(Row))
                    MaxHeight(Row) = Math.Max(MaxC, MaxHeight(Row))
                Next Col
            Next Row
        End Sub

        ''' <summary>
        ''' Whatever its parameter names, the first index is the group and the second is the
        ''' reference column, as ComputeAtRiskCounts calls it. XArray holds at-risk counts, YArray
        ''' censored counts and ZArray failed counts.
        ''' </summary>
        Private Function FormatAtRiskCell(ByVal Row As Integer, ByVal Col As Integer, ByRef XArray As Integer(,), ByRef YArray As Integer(,), ByRef ZArray As Integer(,), ByRef Plot As KMPlotType) As String

            Dim TempString As String = ""

            ' Create text labels
            Select Case Plot.AtRiskTable.TableContents
                Case 0 'At Risk
                    TempString = XArray(Row, Col)
                Case 1 'Censored
                    TempString = YArray(Row, Col)
                Case 2 'Failed
                    TempString = ZArray(Row, Col)
                Case 3 'At Risk, (Censored)
                    ' For example, 12 at risk and 3 censored gives "12, (3)".
                    TempString = XArray(Row, Col) & ", (" & YArray(Row, Col) & ")"
                Case 5 'At Risk, (Failed)
                    TempString = XArray(Row, Col) & ", (" & ZArray(Row, Col) & ")"
                Case 7 'Censored, (Failed)
                    TempString = YArray(Row, Col) & ", (" & ZArray(Row, Col) & ")"
                Case 9 'At Risk, (Censored, Failed)
                    TempString = XArray(Row, Col) & ", (" & YArray(Row, Col) & ", " & ZArray(Row, Col) & ")"
                Case 4 'At Risk \ Censored
                    ' The backslash variants produce, for example, "12 \ 3".
                    TempString = XArray(Row, Col) & " \ " & YArray(Row, Col)
                Case 6 'At Risk \ Failed
                    TempString = XArray(Row, Col) & " \ " & ZArray(Row, Col)
                Case 8 'Censored \ Failed
                    TempString = YArray(Row, Col) & " \ " & ZArray(Row, Col)
                Case 10 'At Risk \ Censored \ Failed
                    TempString = XArray(Row, Col) & " \ " & YArray(Row, Col) & " \ " & ZArray(Row, Col)
            End Select

            ' A TableContents value with no matching case returns an empty string.
            FormatAtRiskCell = TempString
        End Function

        ''' <summary>
        ''' Gives the caption for the chosen table contents. A value with no match leaves the
        ''' caption empty before any wrapping is applied.
        ''' </summary>
        Private Function GetAtRiskContentsLabel(ByVal TableContent As _AtRiskTableContents, ByVal GInit As _GraphicsInitType) As String
            Dim TempString As String = ""

            Select Case TableContent
                Case _AtRiskTableContents.AtRisk
                    TempString = "At Risk"
                Case _AtRiskTableContents.Censored
                    TempString = "Censored"
                Case _AtRiskTableContents.Failed
                    TempString = "Failed"
                Case _AtRiskTableContents.AtRiskCensored1
                    TempString = "At Risk, (Censored)"
                Case _AtRiskTableContents.AtRiskFailed1
                    TempString = "At Risk, (Failed)"
                Case _AtRiskTableContents.CensoredFailed1
                    TempString = "Censored, (Failed)"
                Case _AtRiskTableContents.AtRiskCensoredFailed1
                    TempString = "At Risk, (Censored, Failed)"
                Case _AtRiskTableContents.AtRiskCensored2
                    TempString = "(At Risk , Censored)"
                Case _AtRiskTableContents.AtRiskFailed2
                    TempString = "(At Risk , Failed)"
                Case _AtRiskTableContents.CensoredFailed2
                    TempString = "(Censored , Failed)"
                Case _AtRiskTableContents.AtRiskCensoredFailed2
                    TempString = "(At Risk , Censored , Failed)"
            End Select
            ' Outside the PanelFrmData initialisation the caption is wrapped. For example, AtRisk
            ' becomes "Axis: At Risk Table (USE NAR)".
            If GInit <> _GraphicsInitType.PanelFrmData Then
                TempString = "Axis: " & TempString & " Table (USE NAR)"
            End If
            Return TempString
        End Function

        ''' <summary>
        ''' Label-bearing types and their line-only counterparts map to the same display mode. For
        ''' example, LinesLabels and Lines both give Lines.
        ''' </summary>
        Friend Function MapLegendDisplayLines(ByVal LinesSymValue As _YesNo, ByVal LabelType As _AtRiskTableGroupLabelType) As _LegendDisplayLines
            If LinesSymValue = _YesNo.Yes Then
                ' A LabelType with no matching case leaves the function result at the enum's
                ' default value.
                Select Case LabelType
                    Case _AtRiskTableGroupLabelType.Labels
                        MapLegendDisplayLines = _LegendDisplayLines.LabelOnly
                    Case _AtRiskTableGroupLabelType.LinesLabels
                        MapLegendDisplayLines = _LegendDisplayLines.Lines
                    Case _AtRiskTableGroupLabelType.LinesSymbolsLabels
                        MapLegendDisplayLines = _LegendDisplayLines.Lines_Symbols
                    Case _AtRiskTableGroupLabelType.SymbolsLabels
                        MapLegendDisplayLines = _LegendDisplayLines.Symbols
                    Case _AtRiskTableGroupLabelType.SquaresLabels
                        MapLegendDisplayLines = _LegendDisplayLines.Squares
                    Case _AtRiskTableGroupLabelType.Lines
                        MapLegendDisplayLines = _LegendDisplayLines.Lines
                    Case _AtRiskTableGroupLabelType.LinesSymbols
                        MapLegendDisplayLines = _LegendDisplayLines.Lines_Symbols
                    Case _AtRiskTableGroupLabelType.Symbols
                        MapLegendDisplayLines = _LegendDisplayLines.Symbols
                    Case _AtRiskTableGroupLabelType.Squares
                        MapLegendDisplayLines = _LegendDisplayLines.Squares
                End Select
            Else
                'If not show lines 
                MapLegendDisplayLines = _LegendDisplayLines.LabelOnly
            End If
        End Function

#Region "Extra Symbols"
        Private Sub DrawExtraSymbols(ByVal Data As KMPlotType, ByRef gr As System.Drawing.Graphics)
            Dim i As Integer
            Dim PlotX As Double
            Dim PlotY As Double
            Dim iX As Integer
            Dim iY As Integer
            ' Draw additional Symbols

            For i = 1 To Data.ExtraSymbols.NumRefs
                With Data.ExtraSymbols.Ref(i)
                    ' The product is nonzero only when both Active and Valid are nonzero.
                    If .Active * .Valid <> 0 Then
                        If AxisHelper.IsPointInBounds(.LocationX, .LocationY, Data.Meta) Then
                            ' X is unscaled against axis 2 and Y against axis 0, using each axis's
                            ' scale and log base.
                            PlotX = PlotFormFactory.UnscaleValue(CDbl(.LocationX), Data.Axis(2).Scale, Data.Axis(2).LogBaseId)
                            PlotY = PlotFormFactory.UnscaleValue(CDbl(.LocationY), Data.Axis(0).Scale, Data.Axis(0).LogBaseId)
                            ' Applies each axis's intercept and slope to turn the unscaled value
                            ' into a drawing coordinate for the symbol.
                            iX = ChartRenderer2.LinearValue(PlotX, PlotX, Data.Axis(2).Intercept, Data.Axis(2).Slope)
                            iY = ChartRenderer2.LinearValue(PlotY, PlotY, Data.Axis(0).Intercept, Data.Axis(0).Slope)
                            ' Extra symbol i is drawn with the symbol format stored at the same
                            ' index in Group.
                            AxisHelper.DrawSymbol(Data.ExtraSymbols.Group(i), iX, iY, gr)
                        End If
                    End If
                End With
            Next i
        End Sub
#End Region

        ''' <summary>
        ''' Updates the Meta.ShowAxis flags from the activity of each axis's line and reference
        ''' marks.
        ''' </summary>
        Private Sub UpdateAxisVisibility(ByRef Plot As KMPlotType)
            ' Show the bottom and top axis if there is a line there
            AxisScaling.SetAxisSideFlags(Plot.Axis(3).Line.Active, Plot.Axis(3).Ref.Active, Plot.Meta.ShowAxis(0), Plot.Meta.ShowAxis(1))
            ' Axis 0's line and reference activity set ShowAxis(3) and ShowAxis(2). The previous
            ' call maps axis 3 onto ShowAxis(0) and ShowAxis(1).
            AxisScaling.SetAxisSideFlags(Plot.Axis(0).Line.Active, Plot.Axis(0).Ref.Active, Plot.Meta.ShowAxis(3), Plot.Meta.ShowAxis(2))

        End Sub

    End Module
End Namespace
