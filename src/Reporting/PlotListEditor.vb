Namespace Reporting
    ''' <summary>
    ''' The add and delete steps behind the six list buttons of the plot dialogs (lines, comments
    ''' and extra symbols), done on the pieces of the dialog's plot record as the probability plot
    ''' dialog does them. Each dialog refills its own lists afterwards. The arrays are 1-based; the
    ''' Delete functions return False, and change nothing, when the last entry would go.
    ''' </summary>
    Module PlotListEditor

        ''' <summary>
        ''' Appends a line spanning the reference range of xAxis and yAxis, styled like the line
        ''' before it, and gives it legend slot NumLines in ValueLabels2, ahead of the extra lines'
        ''' labels.
        ''' </summary>
        Public Sub AddLine(ByRef numLines As Integer, ByRef lines() As LegendStructures.ActiveLineStructure, ByRef legend As LegendStructures.LegendType, ByVal numExtraLines As Integer, ByVal xAxis As LegendStructures.AxisParmsType, ByVal yAxis As LegendStructures.AxisParmsType)
            numLines = numLines + 1
            ReDim Preserve lines(numLines)
            With lines(numLines)
                .Active = 1
                .X1 = CStr(xAxis.Ref.Minimum)
                .X2 = CStr(xAxis.Ref.Maximum)
                .Y1 = CStr(yAxis.Ref.Minimum)
                .Y2 = CStr(yAxis.Ref.Maximum)
                .Line = CType(lines(numLines - 1).Line.Clone, LegendStructures.LineGroupsStructure)
            End With
            ' The saved labels are copied back around the new slot, so the extra lines' labels move
            ' up by one.
            Dim saved(legend.NumVLab) As LegendStructures.LegendGroupType
            For i As Integer = 0 To legend.NumVLab
                saved(i) = CType(legend.ValueLabels2(i).Clone, LegendStructures.LegendGroupType)
            Next
            legend.NumVLab = numLines + numExtraLines
            ReDim legend.ValueLabels2(legend.NumVLab)
            For i As Integer = 0 To numLines
                If i < numLines Then
                    legend.ValueLabels2(i) = CType(saved(i).Clone, LegendStructures.LegendGroupType)
                Else
                    PlotRenderer3.ConfigureLegendGroup(3, numLines, legend.ValueLabels2(i))
                End If
            Next
            For i As Integer = 1 To numExtraLines
                legend.ValueLabels2(i + numLines) = CType(saved(i + numLines - 1).Clone, LegendStructures.LegendGroupType)
            Next
        End Sub

        Public Function DeleteLine(ByRef numLines As Integer, ByVal index As Integer, ByRef lines() As LegendStructures.ActiveLineStructure, ByRef legend As LegendStructures.LegendType) As Boolean
            If numLines <= 1 Or index < 0 Then Return False
            PlotFormFactory.RemoveArrayItem(numLines, index, lines)
            PlotFormFactory.RemoveArrayItem(legend.NumVLab, index, legend.ValueLabels2)
            Return True
        End Function

        ''' <summary>
        ''' Appends a comment in the previous comment's format, placed afresh for its current layout
        ''' type, whose text is its number.
        ''' </summary>
        Public Sub AddComment(ByRef labs As LegendStructures.TitlesStructure)
            labs.NumComments = labs.NumComments + 1
            ReDim Preserve labs.Comments(labs.NumComments)
            labs.Comments(labs.NumComments) = CType(labs.Comments(labs.NumComments - 1).Clone, LegendStructures.TextLineStructure)
            With labs.Comments(labs.NumComments)
                .Active = 1
                .ShiftV(.LayType) = 0
                .ShiftH(.LayType) = 0
                .Rotation(.LayType) = 0
                .LocationV(.LayType) = ""
                .LocationH(.LayType) = ""
                .Text = "" & labs.NumComments.ToString
            End With
        End Sub

        Public Function DeleteComment(ByRef labs As LegendStructures.TitlesStructure, ByVal index As Integer) As Boolean
            If labs.NumComments <= 1 Or index < 0 Then Return False
            PlotFormFactory.RemoveArrayItem(labs.NumComments, index, labs.Comments)
            Return True
        End Function

        ''' <summary>
        ''' Appends a symbol group styled like the one before it, with an unplaced reference and
        ''' its own legend slot in SymbolLabels.
        ''' </summary>
        Public Sub AddSymbol(ByRef symbols As LegendStructures.SymbolGroupsStructure, ByRef legend As LegendStructures.LegendType)
            symbols.NumGroups = symbols.NumGroups + 1
            symbols.NumRefs = symbols.NumRefs + 1
            ReDim Preserve symbols.Group(symbols.NumGroups)
            ReDim Preserve symbols.Value(symbols.NumGroups)
            ReDim Preserve symbols.Ref(symbols.NumRefs)
            symbols.Group(symbols.NumGroups) = CType(symbols.Group(symbols.NumGroups - 1).Clone, LegendStructures.SymbolStructure)
            With symbols.Ref(symbols.NumRefs)
                .Active = 1
                .LocationX = ""
                .LocationY = ""
            End With
            legend.NumSLab = symbols.NumRefs
            ReDim Preserve legend.SymbolLabels(symbols.NumRefs)
            PlotRenderer3.ConfigureLegendGroup(4, symbols.NumRefs, legend.SymbolLabels(symbols.NumRefs))
        End Sub

        Public Function DeleteSymbol(ByRef symbols As LegendStructures.SymbolGroupsStructure, ByRef legend As LegendStructures.LegendType, ByVal index As Integer) As Boolean
            Dim numGroups As Integer = symbols.NumGroups
            If numGroups <= 1 Or index < 0 Then Return False
            legend.NumSLab = symbols.NumRefs
            PlotFormFactory.RemoveArrayItem(symbols.NumGroups, index, symbols.Group)
            PlotFormFactory.RemoveArrayItem(symbols.NumRefs, index, symbols.Ref)
            PlotFormFactory.RemoveArrayItem(numGroups, index, symbols.Value)
            PlotFormFactory.RemoveArrayItem(legend.NumSLab, index, legend.SymbolLabels)
            Return True
        End Function

    End Module
End Namespace
