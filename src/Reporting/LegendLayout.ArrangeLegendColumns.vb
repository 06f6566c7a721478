' Lays out legend entries, decides whether a legend is shown, and draws the entries for value,
' line and symbol labels. ArrangeLegendColumns places entries left to right in rows. ComputeLayout
' stacks them top to bottom in columns. Both write each entry's positions and the legend's Width
' and Height, and both first copy the non-empty section counts into temp.SectionCount from index
' 1. AddLegendSection and AddPieLabelSection build those section counts one item per call. The
' visibility routines set ShowLegend, and the drawing routines filter labels and pass each entry
' to DrawLegendEntry with a running entryCount and first/last flags.
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module LegendLayout

    ''' <summary>
    ''' Places entries row by row, left to right. A new row starts when a section runs out, when a
    ''' fixed column count is reached, or when the next entry would pass the usable width. Entry
    ''' fields are read from index 1 to NumEntries. availableWidth is only read here, and
    ''' columnAdjust only affects temp.NumColumns.
    ''' </summary>
    Public Sub ArrangeLegendColumns(ByVal columnAdjust As Integer, ByRef availableWidth As Integer, ByRef legend As LegendType, ByRef temp As LegendTempType)
        Dim columnEntry As Integer
        Dim rowStart As Integer
        Dim rowTop As Single
        Dim rowHeight As Single
        Dim maxWidth As Single
        Dim titleTop As Single
        Dim rowTitleHeight As Single
        Dim usableWidth As Single
        Dim rowCount As Integer
        Dim hort As Single
        Dim startHort As Single
        Dim sectionEntry As Integer
        Dim sectionIndex As Integer
        Dim startVert As Single
        Dim k As Integer
        Dim entryWidth As Single
        Dim entryIndex As Integer
        Dim newRow As Boolean
        Dim titleRight As Single
        Dim symbolWidth As Single
        Dim breakReason As Integer
        Dim rowEntry As Integer

        ' When NumColumns is 0 (width-driven rows), temp.NumColumns is set to 4. Otherwise it
        ' comes from SpecialFunctions.CountCombinations of the adjusted column count and the entry
        ' count.
        If legend.NumColumns = 0 Then temp.NumColumns = 4 Else temp.NumColumns = SpecialFunctions.CountCombinations(legend.NumColumns + columnAdjust, legend.NumEntries)
        temp.NumSections = 0
        ' Empty sections are dropped and the rest are packed from index 1. For example, legend
        ' counts 3, 0, 2 at indexes 0 to 2 become temp counts 3 and 2 at indexes 1 and 2. The +1
        ' in the size leaves room for index NumSections+1 when every section is non-empty.
        ReDim temp.SectionCount(legend.NumSections + 1)
        For k = 0 To legend.NumSections
            If legend.SectionCount(k) > 0 Then
                temp.NumSections = temp.NumSections + 1
                temp.SectionCount(temp.NumSections) = legend.SectionCount(k)
            End If
        Next k
        ReDim temp.MaxSymWidth(legend.NumEntries)
        ReDim temp.MaxTextWidth(legend.NumEntries)
        ReDim temp.CumHort(legend.NumEntries)
        ReDim temp.MaxColHeight(legend.NumEntries)
        ' Subtracts both inner and outer horizontal margins (indexes 0 and 1), then combines the
        ' result with the title width through SpecialFunctions.Add.
        usableWidth = availableWidth - legend.MarginInside(1) - legend.MarginInside(0) - legend.Margin(0) - legend.Margin(1)
        usableWidth = SpecialFunctions.Add(usableWidth, legend.TWidthTitle)
        ' maxWidth only grows from here, so the final Width is at least TWidthTitle plus the inner
        ' margins.
        maxWidth = legend.TWidthTitle
        hort = 0
        startHort = 0
        rowCount = 0
        rowHeight = 0
        rowTop = 0
        rowTitleHeight = 0
        titleTop = 0
        startVert = 0
        ' Height starts with the vertical inner margins and the title. Each row's height is added
        ' when the next row starts, and the last row's height is added after the loop.
        legend.Height = legend.MarginInside(3) + legend.MarginInside(2) + legend.THeightTitle
        sectionEntry = 0
        sectionIndex = 1
        columnEntry = 0
        For entryIndex = 1 To legend.NumEntries
            ' The symbol-to-text gap counts only when the entry has a symbol. VerticalSpace is
            ' added to the horizontal width as trailing space. Example: symbol 10, gap 4, text 50,
            ' VerticalSpace 6 gives symbolWidth 14 and entryWidth 70.
            symbolWidth = legend.Entry(entryIndex).WidthSymbol + If(legend.Entry(entryIndex).WidthSymbol > 0, legend.MarginInsideBetweenSymText, 0)
            entryWidth = symbolWidth + legend.Entry(entryIndex).WidthText + legend.Entry(entryIndex).VerticalSpace
            sectionEntry = sectionEntry + 1
            columnEntry = columnEntry + 1
            newRow = False
            breakReason = 0
            ' Checks run in priority order: end of section, then fixed column count, then width
            ' overflow, then the first entry. With a fixed column count, width is never tested,
            ' and breakReason becomes 2 even when no break happens. Example of the width test:
            ' usableWidth 200, hort 150 and entryWidth 70 give 220 > 200, so a new row starts. The
            ' column gap added further down is not part of this test.
            If sectionEntry > temp.SectionCount(sectionIndex) Then
                sectionIndex = sectionIndex + 1
                sectionEntry = 1
                newRow = True
                breakReason = 1
            ElseIf legend.NumColumns > 0 Then
                If columnEntry > legend.NumColumns Then newRow = True
                breakReason = 2
            ElseIf hort + entryWidth > usableWidth Then
                newRow = True
                breakReason = 3
            ElseIf entryIndex = 1 Then
                breakReason = 4
                newRow = True
            End If
            ' Moves down past the previous row's height and title height. Vert is later set to
            ' rowTop + titleTop. For the first row both added heights are still 0.
            If newRow Then
                rowTop = rowTop + rowHeight
                titleTop = titleTop + rowTitleHeight
                ' The section gap is added both to the running top and to the total Height, so
                ' positions and size stay in step. It is skipped for entry 1, where there is no
                ' earlier section.
                If (entryIndex > 1) AndAlso breakReason = 1 Then
                    rowTop = rowTop + legend.MarginBetweenRowSections
                    legend.Height = legend.Height + legend.MarginBetweenRowSections
                End If
                legend.Height = legend.Height + (rowHeight + rowTitleHeight)
                rowStart = entryIndex
                rowCount = rowCount + 1
                ' The row's heights start from its first entry and are then raised by the max
                ' checks below as more entries join.
                rowHeight = legend.Entry(entryIndex).Height
                rowTitleHeight = legend.Entry(entryIndex).TitleHeight
                hort = 0
                columnEntry = 1
            End If
            If legend.Entry(entryIndex).Height > rowHeight Then rowHeight = legend.Entry(entryIndex).Height
            If legend.Entry(entryIndex).TitleHeight > rowTitleHeight Then rowTitleHeight = legend.Entry(entryIndex).TitleHeight
            ' Every entry already in the current row is re-stamped, because the row's max height
            ' can still grow. Each entry ends with the values set when the last entry of its row
            ' was placed.
            For rowEntry = rowStart To entryIndex
                legend.Entry(rowEntry).Vert = rowTop + titleTop
                legend.Entry(rowEntry).MaxHeight = rowHeight
                legend.Entry(rowEntry).MaxTitleHeight = rowTitleHeight
            Next
            ' The previous entry's spacing is already in hort through its entryWidth.
            If columnEntry > 1 Then hort = hort + legend.MarginInsideBetweenColumns
            ' SymbolSpace is the entry's own symbol width here, whereas ComputeLayout uses the
            ' widest symbol in the column.
            legend.Entry(entryIndex).HortSymbol = hort
            legend.Entry(entryIndex).SymbolSpace = legend.Entry(entryIndex).WidthSymbol
            legend.Entry(entryIndex).HortText = hort + symbolWidth
            ' A title can be wider than its entry. Example: hort 80, TitleWidth 120 and entryWidth
            ' 70 give hort 150 but titleRight 200, so maxWidth becomes 200.
            titleRight = legend.Entry(entryIndex).TitleWidth + hort
            hort = hort + entryWidth
            If hort > maxWidth Then maxWidth = hort
            If titleRight > maxWidth Then maxWidth = titleRight
        Next entryIndex
        ' No later break adds the last row, so its height and title height are added here.
        legend.Height = legend.Height + (rowHeight + rowTitleHeight)
        ' Only the inner margins are added back. The outer Margin reduced usableWidth but is not
        ' part of Width.
        legend.Width = maxWidth + legend.MarginInside(1) + legend.MarginInside(0)
    End Sub

    ''' <summary>
    ''' Lays entries out in columns: each column takes the next run of entries in order and stacks
    ''' them downward. Unlike ArrangeLegendColumns, temp.NumColumns always comes from
    ''' CountCombinations, with no special case for NumColumns = 0.
    ''' </summary>
    Public Sub ComputeLayout(ByVal columnAdjust As Integer, ByRef legend As LegendType, ByRef temp As LegendTempType)
        Dim entryIndex As Integer
        Dim prevIndex As Integer
        Dim k As Integer
        Dim col As Integer
        Dim row As Integer
        Dim widthCol As Integer
        Dim colWidth As Single
        Dim cumCol As Integer
        Dim heightCol As Integer
        Dim entryCol As Integer
        Dim entryRow As Integer
        temp.NumColumns = SpecialFunctions.CountCombinations(legend.NumColumns + columnAdjust, legend.NumEntries)
        temp.NumSections = 0
        ReDim temp.SectionCount(legend.NumSections + 1)
        For k = 0 To legend.NumSections
            If legend.SectionCount(k) > 0 Then
                temp.NumSections = temp.NumSections + 1
                temp.SectionCount(temp.NumSections) = legend.SectionCount(k)
            End If
        Next
        ' temp.RowsThisColumn is read below as the number of entries in each column. Entries are
        ' used up in order, so column 1 holds the first run of entries, column 2 the next, and so
        ' on.
        ChartRenderer2.DistributeIntegerSplit(temp.NumColumns, temp.NumSections, temp.SectionCount, temp.RowsThisColumn)
        ' ReDim resets these arrays to zero on every call, so the max and sum steps below start
        ' from 0. CumHort(0) stays 0 and acts as the left edge of column 1.
        ReDim temp.MaxTitleWidth(temp.NumColumns)
        ReDim temp.MaxSymWidth(temp.NumColumns)
        ReDim temp.MaxTextWidth(temp.NumColumns)
        ReDim temp.CumHort(temp.NumColumns)
        ReDim temp.MaxColHeight(temp.NumColumns)
        If temp.NumColumns >= 1 Then
            temp.MaxRows = temp.RowsThisColumn(1)
            legend.Entry(1).Vert = 0
        Else
            temp.MaxRows = 0
        End If
        entryIndex = 0
        For col = 1 To temp.NumColumns
            temp.CumHort(col) = 0
            For row = 1 To temp.RowsThisColumn(col)
                entryIndex = entryIndex + 1
                prevIndex = entryIndex - 1
                ' The top entry of each column is at 0, and each later entry sits below the one
                ' before it by that entry's height plus title height. Example: height 20 and title
                ' 5 put the next entry at Vert 25.
                If row = 1 Then
                    legend.Entry(entryIndex).Vert = 0
                Else
                    legend.Entry(entryIndex).Vert = legend.Entry(prevIndex).Vert + legend.Entry(prevIndex).Height + legend.Entry(prevIndex).TitleHeight
                End If
                If temp.MaxTitleWidth(col) < legend.Entry(entryIndex).TitleWidth Then temp.MaxTitleWidth(col) = legend.Entry(entryIndex).TitleWidth
                If temp.MaxSymWidth(col) < legend.Entry(entryIndex).WidthSymbol Then temp.MaxSymWidth(col) = legend.Entry(entryIndex).WidthSymbol
                If temp.MaxTextWidth(col) < legend.Entry(entryIndex).WidthText Then temp.MaxTextWidth(col) = legend.Entry(entryIndex).WidthText
                ' Adds each entry's height and, from row 2 on, the previous entry's title height.
                ' The line after the row loop then adds the last entry's title height. Example:
                ' entries (20, title 5) and (30, title 0) give 20 + 35 + 0 = 55.
                temp.MaxColHeight(col) += legend.Entry(entryIndex).Height + If(row > 1, legend.Entry(prevIndex).TitleHeight, 0)
            Next
            temp.MaxColHeight(col) += legend.Entry(entryIndex).TitleHeight
        Next
        For widthCol = 1 To temp.NumColumns
            ' Column width is the widest symbol plus the widest text, plus the symbol gap if any
            ' symbol has width. This is then combined with the widest title through
            ' SpecialFunctions.Add.
            colWidth = temp.MaxSymWidth(widthCol) + temp.MaxTextWidth(widthCol) + If(temp.MaxSymWidth(widthCol) > 0, legend.MarginInsideBetweenSymText, 0)
            colWidth = SpecialFunctions.Add(colWidth, temp.MaxTitleWidth(widthCol))
            If temp.CumHort(widthCol) < colWidth Then temp.CumHort(widthCol) = colWidth
        Next
        ' A running sum turns column widths into right edges, with the gap added after every
        ' column except the last. Example: widths 60 and 80 with gap 10 give CumHort 70 and 150.
        ' CumHort(col - 1) is then the column's left edge, and CumHort(NumColumns) is the full
        ' width.
        For cumCol = 1 To temp.NumColumns
            temp.CumHort(cumCol) += temp.CumHort(cumCol - 1)
            If cumCol < temp.NumColumns Then temp.CumHort(cumCol) = temp.CumHort(cumCol) + legend.MarginInsideBetweenColumns
        Next
        ' The legend body is as tall as its tallest column.
        temp.MaxHeight = 0
        For heightCol = 1 To temp.NumColumns
            If temp.MaxHeight < temp.MaxColHeight(heightCol) Then temp.MaxHeight = temp.MaxColHeight(heightCol)
        Next
        entryIndex = 0
        For entryCol = 1 To temp.NumColumns
            For entryRow = 1 To temp.RowsThisColumn(entryCol)
                entryIndex = entryIndex + 1
                ' Entries in a column share SymbolSpace, the column's widest symbol, so their
                ' texts line up. WidthEntry holds the column's right edge measured from the left,
                ' not the column's own width.
                With legend.Entry(entryIndex)
                    .SymbolSpace = temp.MaxSymWidth(entryCol)
                    .HortSymbol = temp.CumHort(entryCol - 1)
                    .HortText = .HortSymbol + .SymbolSpace + If(temp.MaxSymWidth(entryCol) > 0, legend.MarginInsideBetweenSymText, 0)
                    .WidthEntry = temp.CumHort(entryCol)
                End With
            Next
        Next
        ' Width combines the title width with the total column extent, then adds the inner
        ' horizontal margins. Height is the vertical inner margins plus the title plus the tallest
        ' column.
        legend.Width = SpecialFunctions.Add(legend.TWidthTitle, temp.CumHort(temp.NumColumns)) + legend.MarginInside(1) + legend.MarginInside(0)
        legend.Height = legend.MarginInside(3) + legend.MarginInside(2) + legend.THeightTitle + temp.MaxHeight
    End Sub

    ''' <summary>
    ''' Counts one item into the current last section. The first call made while sectionStarted is 0
    ''' and itemCount is positive opens a new section and grows SectionCount, keeping earlier
    ''' counts. Every call, whatever itemCount is, adds 1 to the last section. Setting
    ''' sectionStarted back to 0 lets a later call open another section.
    ''' </summary>
    Public Sub AddLegendSection(ByRef sectionStarted As Integer, ByVal itemCount As Integer, ByRef legend As LegendType)
        If (sectionStarted = 0) And (itemCount > 0) Then
            sectionStarted = 1
            legend.NumSections = legend.NumSections + 1
            ReDim Preserve legend.SectionCount(legend.NumSections)
        End If
        legend.SectionCount(legend.NumSections) = legend.SectionCount(legend.NumSections) + 1
    End Sub

    ''' <summary>
    ''' Same section counting as AddLegendSection, applied to pie labels.
    ''' </summary>
    Public Sub AddPieLabelSection(ByRef sectionStarted As Integer, ByVal itemCount As Integer, ByRef pieLabels As LegendPieLabelType)
        If (sectionStarted = 0) And (itemCount > 0) Then
            sectionStarted = 1
            pieLabels.NumSections = pieLabels.NumSections + 1
            ReDim Preserve pieLabels.SectionCount(pieLabels.NumSections)
        End If
        pieLabels.SectionCount(pieLabels.NumSections) = pieLabels.SectionCount(pieLabels.NumSections) + 1
    End Sub

    ''' <summary>
    ''' The legend is shown only if Active is nonzero and either ActiveOnlyIfMultiGroups is 0 or
    ''' there is more than one group.
    ''' </summary>
    Public Sub UpdateLegendVisibility(ByVal numGroups As Integer, ByRef legend As LegendType)
        Select Case legend.Active
            Case 0
                legend.ShowLegend = 0
            Case Else
                If legend.ActiveOnlyIfMultiGroups = 0 Then
                    legend.ShowLegend = 1
                Else
                    If numGroups > 1 Then
                        legend.ShowLegend = 1
                    Else
                        legend.ShowLegend = 0
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Both outputs are cleared first, and the first rule that matches sets them and exits. Groups
    ''' appear in the legend when ShowGroups is set and either the multi-group restriction is off or
    ''' numGroups &gt; 1. Otherwise the legend is shown without groups if showOther is set or any
    ''' value label or symbol label has Show set.
    ''' </summary>
    Public Sub UpdateGroupLegendVisibility(ByVal numGroups As Integer, ByVal showOther As Boolean, ByRef legend As LegendType)
        Dim valueIndex As Integer
        Dim symbolIndex As Integer

        legend.ShowLegend = 0
        legend.ShowGroupsInLegend = False
        If legend.Active <> 0 Then
            If legend.ShowGroups <> 0 Then
                If legend.ActiveOnlyIfMultiGroups = 0 Then
                    legend.ShowLegend = 1
                    legend.ShowGroupsInLegend = True
                    Exit Sub
                ElseIf numGroups > 1 Then
                    legend.ShowLegend = 1
                    legend.ShowGroupsInLegend = True
                    Exit Sub
                End If
            End If
            If showOther Then
                legend.ShowLegend = 1
                Exit Sub
            End If
            For valueIndex = 1 To legend.NumVLab
                If legend.ValueLabels2(valueIndex).Show <> 0 Then
                    legend.ShowLegend = 1
                    Exit Sub
                End If
            Next
            For symbolIndex = 1 To legend.NumSLab
                If legend.SymbolLabels(symbolIndex).Show <> 0 Then
                    legend.ShowLegend = 1
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only the group path can show this legend. It shows when Active and ShowGroups are set and
    ''' the restriction is off, or there is exactly one group, or the bar style is not OverLay.
    ''' Example: restriction on, 3 groups and OverLay leave it hidden.
    ''' </summary>
    Public Sub UpdateBarLegendVisibility(ByVal barStyle As _BarStyle, ByVal numGroups As Integer, ByRef legend As LegendType)
        legend.ShowLegend = 0
        legend.ShowGroupsInLegend = False
        If legend.Active <> 0 Then
            If legend.ShowGroups <> 0 Then
                If legend.ActiveOnlyIfMultiGroups = 0 Or numGroups = 1 Then
                    legend.ShowLegend = 1
                    legend.ShowGroupsInLegend = True
                    Exit Sub
                ElseIf barStyle <> _BarStyle.OverLay Then
                    legend.ShowLegend = 1
                    legend.ShowGroupsInLegend = True
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds to count, without resetting it, for each value label with Show set whose line is
    ''' active. Labels 1 to numActive use activeLines(index). Higher ones use extraLines offset by
    ''' numActive, so with numActive 3, label 5 reads extraLines(2).
    ''' </summary>
    Public Sub CountVisibleLines(ByRef count As Integer, ByRef numActive As Integer, ByRef legend As LegendType, ByRef extraLines As ExtraLineStructure(), ByRef activeLines As ActiveLineStructure())
        Dim entryNumber As Integer
        Dim index As Integer
        Dim lineActive As Integer
        Dim numericFlag As Integer
        entryNumber = 0
        For index = 1 To legend.NumVLab
            entryNumber = 0
            With legend.ValueLabels2(index)
                lineActive = 0
                If index <= numActive Then
                    numericFlag = 0
                    With activeLines(index)
                        ' Multiplying by numericFlag makes lineActive 0 unless all four
                        ' coordinates pass IsNumeric.
                        If IsNumeric(.X12) And IsNumeric(.X22) And IsNumeric(.Y12) And IsNumeric(.Y22) Then numericFlag = 1
                        lineActive = .Active * numericFlag
                    End With
                Else
                    With extraLines(index - numActive)
                        lineActive = .Active
                    End With
                End If
                If (.Show <> 0) And (lineActive <> 0) Then
                    count = count + 1
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Uses the same filter as CountVisibleLines, so the entries drawn match that count. Each label
    ''' is drawn as one entry with both first and last flags True. The first argument is 2 here and
    ''' 1 in the text-label routines below.
    ''' </summary>
    Public Sub DrawLineGroupLabels(ByVal legendNumber As Integer, ByRef numActive As Integer, ByRef legend As LegendType, ByRef extraLines As ExtraLineStructure(), ByRef activeLines As ActiveLineStructure(), ByRef gr As Graphics)
        Dim entryCount As Integer
        Dim index As Integer
        Dim lineActive As Integer
        Dim numericFlag As Integer
        Dim lineFormat As LineStructure
        Dim labelText As String
        entryCount = 0
        For index = 1 To legend.NumVLab
            entryCount = 0
            With legend.ValueLabels2(index)
                lineActive = 0
                If index <= numActive Then
                    numericFlag = 0
                    With activeLines(index)
                        If IsNumeric(.X12) And IsNumeric(.X22) And IsNumeric(.Y12) And IsNumeric(.Y22) Then numericFlag = 1
                        lineActive = .Active * numericFlag
                    End With
                Else
                    With extraLines(index - numActive)
                        lineActive = .Active
                    End With
                End If
                If (.Show <> 0) And (lineActive <> 0) Then
                    If index <= numActive Then
                        ' The line format comes from the same structure that decided whether the
                        ' line is active: activeLines up to numActive, extraLines after that.
                        lineFormat = AxisHelper.GetLineFormat(activeLines(index).Line)
                    Else
                        lineFormat = AxisHelper.GetLineFormat(extraLines(index - numActive).Line)
                    End If
                    labelText = legend.ValueLabels2(index).TxT.Text
                    DrawLegendEntry(2, legendNumber, index, entryCount, labelText, True, True, legend, lineFormat, gr)
                End If
            End With
        Next

    End Sub

    ''' <summary>
    ''' Draws the entry or entries for each text label whose Show is set and whose line is active.
    ''' With ShowByGroups 0 there is one entry in group 1's format. With ShowByGroups 1 there is one
    ''' entry per shown group, in GroupOrder, each in that group's format. entryCount restarts at 0
    ''' for each label.
    ''' </summary>
    Friend Sub DrawLineLegendTexts(ByVal legendNumber As Integer, ByVal numGroups As Integer, ByRef lines As LineType(), ByRef groups As LineGroupsStructure, ByRef legend As LegendType, ByRef gr As Graphics)
        Dim entryCount As Integer
        Dim textIndex As Integer
        Dim lineFormat As LineStructure
        Dim labelText As String
        Dim firstGroup As Integer
        Dim lastGroup As Integer
        Dim lastCandidate As Integer
        Dim lastOrderIndex As Integer
        Dim firstCandidate As Integer
        Dim firstOrderIndex As Integer
        Dim groupId As Integer
        Dim groupOrderIndex As Integer
        Dim groupLineFormat As LineStructure
        Dim groupText As String
        Dim combiningText As String
        Dim seriesText As String
        Dim entryText As String
        entryCount = 0
        For textIndex = 1 To legend.NumTLab
            entryCount = 0
            With legend.TextLabels(textIndex)
                If (.Show <> 0) And (lines(textIndex).Active <> 0) Then
                    Select Case .ShowByGroups
                        Case 0
                            lineFormat = AxisHelper.ResolveLineFormat(1, lines(textIndex).Line, groups)
                            ' With several groups, a line whose FormatSource is not SingleBase
                            ' gets its fill reset to black in the single entry.
                            If (numGroups > 1) And (lines(textIndex).Line.FormatSource <> _ObjectFormatSource.SingleBase) Then
                                lineFormat.Fill.Reset(Color.Black)
                            End If
                            labelText = legend.TextLabels(textIndex).TxT.Text
                            DrawLegendEntry(1, legendNumber, textIndex, entryCount, labelText, True, True, legend, lineFormat, gr)
                        Case 1
                            ' Finds the last and then the first shown group among the first
                            ' numGroups positions of GroupOrder. The draw loop marks matching
                            ' entries through its first/last flags. If no group is shown, both
                            ' stay 0.
                            lastGroup = 0
                            For lastOrderIndex = 1 To numGroups
                                lastCandidate = legend.GroupOrder(lastOrderIndex)
                                If legend.GroupLabels(lastCandidate).Show <> 0 Then lastGroup = lastCandidate
                            Next
                            firstGroup = 0
                            For firstOrderIndex = 1 To numGroups
                                firstCandidate = legend.GroupOrder(firstOrderIndex)
                                If legend.GroupLabels(firstCandidate).Show <> 0 Then
                                    firstGroup = firstCandidate
                                    Exit For
                                End If
                            Next
                            entryCount = 0
                            For groupOrderIndex = 1 To legend.NumGLab
                                groupId = legend.GroupOrder(groupOrderIndex)
                                ' The loop runs over all NumGLab positions, but only shown groups
                                ' with an id up to numGroups are drawn.
                                If (legend.GroupLabels(groupId).Show <> 0) And (groupId <= numGroups) Then
                                    groupLineFormat = AxisHelper.ResolveLineFormat(groupId, lines(textIndex).Line, groups)
                                    ' CustomLabel 0 takes the group's own text from groups; any
                                    ' other value takes the label's text.
                                    If legend.GroupLabels(groupId).CustomLabel = 0 Then
                                        groupText = groups.Group(groupId).Text
                                    Else
                                        groupText = legend.GroupLabels(groupId).TxT.Text
                                    End If
                                    ' LabelOrder 0 gives group, combining text, series. Order 1
                                    ' gives series, combining text, group. Order 2 gives the group
                                    ' only, and order 3 the series only. Example: "North", " - "
                                    ' and "Sales" give "North - Sales" for order 0.
                                    Select Case legend.TextLabels(textIndex).LabelOrder
                                        Case 0
                                            combiningText = legend.TextLabels(textIndex).CombiningText
                                            seriesText = legend.TextLabels(textIndex).TxT.Text
                                            entryText = groupText & combiningText & seriesText
                                        Case 1
                                            combiningText = legend.TextLabels(textIndex).CombiningText
                                            seriesText = legend.TextLabels(textIndex).TxT.Text
                                            entryText = seriesText & combiningText & groupText
                                        Case 2
                                            entryText = groupText
                                        Case 3
                                            seriesText = legend.TextLabels(textIndex).TxT.Text
                                            entryText = seriesText
                                    End Select
                                    DrawLegendEntry(1, legendNumber, textIndex, entryCount, entryText, groupId = firstGroup, groupId = lastGroup, legend, groupLineFormat, gr)
                                End If
                            Next
                    End Select
                End If
            End With
        Next

    End Sub

    ''' <summary>
    ''' Works like DrawLineLegendTexts but takes formats and group texts from symbols. A group must
    ''' also have ShowGroup set, and each entry is drawn with that group's symbol as well as its
    ''' line format.
    ''' </summary>
    Friend Sub DrawSymbolLegendTexts(ByVal legendNumber As Integer, ByVal numGroups As Integer, ByRef lines As LineType(), ByRef symbols As SymbolGroupsStructure, ByRef legend As LegendType, ByRef gr As Graphics)
        Dim entryCount As Integer
        Dim textIndex As Integer
        Dim lineFormat As LineStructure
        Dim labelText As String
        Dim firstGroup As Integer
        Dim lastGroup As Integer
        Dim groupLimit As Integer
        Dim lastCandidate As Integer
        Dim lastOrderIndex As Integer
        Dim firstCandidate As Integer
        Dim firstOrderIndex As Integer
        Dim groupId As Integer
        Dim groupOrderIndex As Integer
        Dim groupLineFormat As LineStructure
        Dim groupSymbol As SymbolStructure
        Dim groupText As String
        Dim combiningText As String
        Dim seriesText As String
        Dim entryText As String
        entryCount = 0
        For textIndex = 1 To legend.NumTLab
            entryCount = 0
            With legend.TextLabels(textIndex)
                If (.Show <> 0) And (lines(textIndex).Active <> 0) Then
                    Select Case .ShowByGroups
                        Case 0
                            lineFormat = AxisHelper.ResolveLineFormat(1, lines(textIndex).Line, symbols)
                            If (numGroups > 1) And (lines(textIndex).Line.FormatSource <> _ObjectFormatSource.SingleBase) Then
                                lineFormat.Fill.Reset(Color.Black)
                            End If
                            labelText = legend.TextLabels(textIndex).TxT.Text
                            DrawLegendEntry(1, legendNumber, textIndex, entryCount, labelText, True, True, legend, lineFormat, gr)
                        Case 1
                            lastGroup = 0
                            ' The search for the first and last group covers positions 1 to
                            ' groupLimit. groupLimit is SpecialFunctions.Minimum of numGroups and
                            ' GlobalSettings.DefaultStartIndex, so it can cover fewer positions
                            ' than the draw loop below.
                            groupLimit = SpecialFunctions.Minimum(numGroups, GlobalSettings.DefaultStartIndex)
                            For lastOrderIndex = 1 To groupLimit
                                lastCandidate = legend.GroupOrder(lastOrderIndex)
                                If (legend.GroupLabels(lastCandidate).Show <> 0) And (legend.GroupLabels(lastCandidate).ShowGroup <> 0) Then lastGroup = lastCandidate
                            Next
                            firstGroup = 0
                            For firstOrderIndex = 1 To groupLimit
                                firstCandidate = legend.GroupOrder(firstOrderIndex)
                                If (legend.GroupLabels(firstCandidate).Show <> 0) And (legend.GroupLabels(firstCandidate).ShowGroup <> 0) Then
                                    firstGroup = firstCandidate
                                    Exit For
                                End If
                            Next
                            entryCount = 0
                            For groupOrderIndex = 1 To legend.NumGLab
                                groupId = legend.GroupOrder(groupOrderIndex)
                                ' A group is drawn only when both Show and ShowGroup are set and
                                ' its id is within numGroups. This is the same test that picked
                                ' the first and last group.
                                If (legend.GroupLabels(groupId).Show <> 0) And (legend.GroupLabels(groupId).ShowGroup <> 0) And (groupId <= numGroups) Then
                                    groupLineFormat = AxisHelper.ResolveLineFormat(groupId, lines(textIndex).Line, symbols)
                                    ' The group's symbol is resolved from symbols and passed to
                                    ' the DrawLegendEntry overload that also takes a symbol.
                                    groupSymbol = AxisHelper.FormatSymbol(groupId, symbols)
                                    If legend.GroupLabels(groupId).CustomLabel = 0 Then
                                        groupText = symbols.Group(groupId).Text
                                    Else
                                        groupText = legend.GroupLabels(groupId).TxT.Text
                                    End If
                                    ' Text is built the same way as for line labels: order 0 puts
                                    ' the group first, order 1 the series first, order 2 gives the
                                    ' group alone and order 3 the series alone.
                                    Select Case legend.TextLabels(textIndex).LabelOrder
                                        Case 0
                                            combiningText = legend.TextLabels(textIndex).CombiningText
                                            seriesText = legend.TextLabels(textIndex).TxT.Text
                                            entryText = groupText & combiningText & seriesText
                                        Case 1
                                            combiningText = legend.TextLabels(textIndex).CombiningText
                                            seriesText = legend.TextLabels(textIndex).TxT.Text
                                            entryText = seriesText & combiningText & groupText
                                        Case 2
                                            entryText = groupText
                                        Case 3
                                            seriesText = legend.TextLabels(textIndex).TxT.Text
                                            entryText = seriesText
                                    End Select
                                    DrawLegendEntry(1, legendNumber, textIndex, entryCount, entryText, groupId = firstGroup, groupId = lastGroup, legend, groupLineFormat, groupSymbol, gr)
                                End If
                            Next
                    End Select
                End If
            End With
        Next

    End Sub

End Module
End Namespace
