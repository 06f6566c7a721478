' Keeps the symbol, fill, line and gradient style lists held in GlobalSettings in
' most-recently-used order, and writes styles out through ImageFactory.WriteValue. Each
' Move…ToFront method looks for the given style in its 1-based list. It then shifts the entries
' above the match down one slot and puts a clone of the style at slot 1, so the list length stays
' fixed. After reordering, each method calls a follow-up routine with mode 1; for symbols and
' gradients that routine rewrites every slot under a key built from a string-table prefix and the
' slot number.
Imports System.Drawing.Drawing2D
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Math
Imports Nevron.Chart.WinForm
Imports Nevron.Chart
Imports Nevron.Presentation

Namespace Reporting
Partial Module NumberParser2

    ''' <summary>
    ''' Moves the symbol to slot 1 of DefaultPrintOptions without changing the list length. Example:
    ''' with A,B,C,D and symbol C, found is 3, slot 3 takes B, slot 2 takes A and slot 1 takes C,
    ''' giving C,A,B,D.
    ''' </summary>
    Public Sub MoveSymbolToFront(ByRef symbol As LegendStructures.SymbolStructure)
        Dim index As Integer
        Dim found As Integer = 0
        ' Entries match only when their serialized strings are exactly equal, so two symbols that
        ' differ in any serialized field count as different entries.
        Dim key As String = symbol.Serialize()
        Dim current As String
        For index = 1 To GlobalSettings.DefaultPrintOptions.Count
            current = GlobalSettings.DefaultPrintOptions.Items(index).Serialize()
            If current = key Then
                found = index
                Exit For
            End If
        Next index
        ' A symbol not in the list enters at the front and the last entry is overwritten by the
        ' shift. Example: A,B,C,D with new symbol E becomes E,A,B,C. With Count 0 or 1 the shift
        ' loop does nothing and only slot 1 is assigned.
        If found = 0 Then
            For index = GlobalSettings.DefaultPrintOptions.Count To 2 Step -1
                GlobalSettings.DefaultPrintOptions.Items(index) = GlobalSettings.DefaultPrintOptions.Items(index - 1).Clone()
            Next index
            GlobalSettings.DefaultPrintOptions.Items(1) = symbol.Clone()
        ElseIf found <> 1 Then
            ' The downward copy starts at the matched slot, so the old copy of the symbol is
            ' overwritten rather than duplicated. When found is already 1, nothing is moved.
            For index = found To 2 Step -1
                GlobalSettings.DefaultPrintOptions.Items(index) = GlobalSettings.DefaultPrintOptions.Items(index - 1).Clone()
            Next index
            GlobalSettings.DefaultPrintOptions.Items(1) = symbol.Clone()
        End If
        ' Runs even when the symbol was already first, so every slot's stored value is rewritten
        ' to match the current order.
        WriteSymbolEntries(1)
    End Sub

    Public Sub MoveFillToFront(ByRef fill As LegendStructures.FillStructure)
        Dim index As Integer
        Dim found As Integer = 0
        Dim key As String = fill.Serialize()
        Dim current As String
        ' A fill with BrushType 0 matches the first entry that also has BrushType 0, whatever its
        ' other fields hold. The incoming fill then takes that entry's place at the front instead
        ' of being added alongside it.
        If fill.BrushType = 0 Then
            For index = 1 To GlobalSettings.DefaultGraphicsStyle.Count
                If GlobalSettings.DefaultGraphicsStyle.Items(index).BrushType = 0 Then
                    found = index
                    Exit For
                End If
            Next index
        Else
            ' Any other brush type matches only an entry whose serialized form is identical.
            For index = 1 To GlobalSettings.DefaultGraphicsStyle.Count
                current = GlobalSettings.DefaultGraphicsStyle.Items(index).Serialize()
                If current = key Then
                    found = index
                    Exit For
                End If
            Next index
        End If
        If found = 0 Then
            For index = GlobalSettings.DefaultGraphicsStyle.Count To 2 Step -1
                GlobalSettings.DefaultGraphicsStyle.Items(index) = GlobalSettings.DefaultGraphicsStyle.Items(index - 1).Clone()
            Next index
            GlobalSettings.DefaultGraphicsStyle.Items(1) = fill.Clone()
        ElseIf found <> 1 Then
            For index = found To 2 Step -1
                GlobalSettings.DefaultGraphicsStyle.Items(index) = GlobalSettings.DefaultGraphicsStyle.Items(index - 1).Clone()
            Next index
            GlobalSettings.DefaultGraphicsStyle.Items(1) = fill.Clone()
        End If
        ' Follows the fill reorder with AddPrimaryEntriesAlt in mode 1, unlike the line overloads
        ' below, which call AddPrimaryEntries.
        AddPrimaryEntriesAlt(1)
    End Sub

    Public Sub MoveLineToFront(ByRef lineGroup As LegendStructures.LineGroupsStructure)
        Dim index As Integer
        Dim found As Integer = 0
        ' Only the group selected by Grp is looked up and moved into XAxisOptions; the other
        ' groups in lineGroup are not touched.
        Dim key As String = lineGroup.Group(lineGroup.Grp).Serialize()
        Dim current As String
        For index = 1 To GlobalSettings.XAxisOptions.Count
            current = GlobalSettings.XAxisOptions.Items(index).Serialize()
            If current = key Then
                found = index
                Exit For
            End If
        Next index
        If found = 0 Then
            For index = GlobalSettings.XAxisOptions.Count To 2 Step -1
                GlobalSettings.XAxisOptions.Items(index) = GlobalSettings.XAxisOptions.Items(index - 1).Clone()
            Next index
            GlobalSettings.XAxisOptions.Items(1) = lineGroup.Group(lineGroup.Grp).Clone()
        ElseIf found <> 1 Then
            For index = found To 2 Step -1
                GlobalSettings.XAxisOptions.Items(index) = GlobalSettings.XAxisOptions.Items(index - 1).Clone()
            Next index
            GlobalSettings.XAxisOptions.Items(1) = lineGroup.Group(lineGroup.Grp).Clone()
        End If
        AddPrimaryEntries(1)
    End Sub

    ''' <summary>
    ''' Overload for a single line. It shares XAxisOptions and the AddPrimaryEntries(1) call with
    ''' the group overload, so both kinds of input compete for the same slots.
    ''' </summary>
    Public Sub MoveLineToFront(ByRef line As LegendStructures.LineStructure)
        Dim index As Integer
        Dim found As Integer = 0
        Dim key As String = line.Serialize()
        Dim current As String
        For index = 1 To GlobalSettings.XAxisOptions.Count
            current = GlobalSettings.XAxisOptions.Items(index).Serialize()
            If current = key Then
                found = index
                Exit For
            End If
        Next index
        If found = 0 Then
            For index = GlobalSettings.XAxisOptions.Count To 2 Step -1
                GlobalSettings.XAxisOptions.Items(index) = GlobalSettings.XAxisOptions.Items(index - 1).Clone()
            Next index
            GlobalSettings.XAxisOptions.Items(1) = line.Clone()
        ElseIf found <> 1 Then
            For index = found To 2 Step -1
                GlobalSettings.XAxisOptions.Items(index) = GlobalSettings.XAxisOptions.Items(index - 1).Clone()
            Next index
            GlobalSettings.XAxisOptions.Items(1) = line.Clone()
        End If
        AddPrimaryEntries(1)
    End Sub

    Public Sub MoveGradientToFront(ByRef gradient As LegendStructures.GradientStructure)
        Dim index As Integer
        Dim found As Integer = 0
        For index = 1 To GlobalSettings.DefaultLegendItem.Count
            ' Gradients are matched with PlotRenderer3.AreGradientsEqual instead of by comparing
            ' serialized strings.
            If PlotRenderer3.AreGradientsEqual(GlobalSettings.DefaultLegendItem.Items(index), gradient) Then
                found = index
                Exit For
            End If
        Next index
        If found = 0 Then
            For index = GlobalSettings.DefaultLegendItem.Count To 2 Step -1
                GlobalSettings.DefaultLegendItem.Items(index) = GlobalSettings.DefaultLegendItem.Items(index - 1).Clone()
            Next index
            GlobalSettings.DefaultLegendItem.Items(1) = gradient.Clone()
        ElseIf found <> 1 Then
            For index = found To 2 Step -1
                GlobalSettings.DefaultLegendItem.Items(index) = GlobalSettings.DefaultLegendItem.Items(index - 1).Clone()
            Next index
            GlobalSettings.DefaultLegendItem.Items(1) = gradient.Clone()
        End If
        WriteGradientEntries(1)
    End Sub

    ''' <summary>
    ''' Each Save helper serializes one style and passes the given section and key to WriteValue in
    ''' the Default2 area; the parameters are passed ByRef but are never changed.
    ''' </summary>
    Public Sub SaveFill(ByRef section As String, ByRef key As String, ByRef fill As LegendStructures.FillStructure)
        ImageFactory.WriteValue(ImageFactory.GridArea.Default2, section, key, fill.Serialize(), True)
    End Sub

    Public Sub SaveLineGroup(ByRef section As String, ByRef key As String, ByRef lineGroup As LegendStructures.LineGroupsStructure)
        ImageFactory.WriteValue(ImageFactory.GridArea.Default2, section, key, lineGroup.Serialize(), True)
    End Sub

    Public Sub SaveLine(ByRef section As String, ByRef key As String, ByRef line As LegendStructures.LineStructure)
        ImageFactory.WriteValue(ImageFactory.GridArea.Default2, section, key, line.Serialize(), True)
    End Sub

    Public Sub SaveSymbol(ByRef section As String, ByRef key As String, ByRef symbol As LegendStructures.SymbolStructure)
        ImageFactory.WriteValue(ImageFactory.GridArea.Default2, section, key, symbol.Serialize(), True)
    End Sub

    Public Sub SaveGradient(ByRef section As String, ByRef key As String, ByRef gradient As LegendStructures.GradientStructure)
        ImageFactory.WriteValue(ImageFactory.GridArea.Default2, section, key, gradient.Serialize(), True)
    End Sub

    ''' <summary>
    ''' Mode 1 writes the reordered DefaultLegendItem list and mode 2 writes the SaturationRowCounts
    ''' entries. Both use the same section, and any other mode writes nothing.
    ''' </summary>
    Public Sub WriteGradientEntries(ByVal mode As Integer)
        Dim section As String
        Dim key As String
        Dim index As Integer

        Select Case mode

            Case 1
                For index = 1 To GlobalSettings.DefaultLegendItem.Count
                    section = StringTable.ReadString(566230)
                    ' Slot numbers become key suffixes, so slot 3 is stored under the prefix from
                    ' string 265808 followed by "3"; after a reorder, every key's value is
                    ' replaced.
                    key = StringTable.ReadString(265808) & Trim(CStr(index))

                    SaveGradient(section, key, GlobalSettings.DefaultLegendItem.Items(index))
                Next index

            ' Mode 2 uses a different key prefix, so its keys stay separate from the mode 1 keys
            ' in the same section.
            Case 2
                For index = 1 To GlobalSettings.DefaultLegendItem.MaxSaturationIndex
                    section = StringTable.ReadString(566230)
                    key = StringTable.ReadString(565909) & Trim(CStr(index))

                    SaveGradient(section, key, GlobalSettings.DefaultLegendItem.SaturationRowCounts(index))
                Next index
        End Select
    End Sub

    ''' <summary>
    ''' Packs a color group into one delimited string stored under a key made from a prefix plus
    ''' chartIndex. The string holds ten levels, then ten color base types, each followed by the
    ''' separator from string 78222, and ends with NumColors, giving 21 fields.
    ''' </summary>
    Public Sub SaveChartSettings(ByRef chartIndex As Short, ByRef colors As Reporting2.ColorGroup)
        Dim index As Integer
        Dim key As String
        Dim settings As String = ""

        key = StringTable.ReadString(565959) & Trim(CStr(chartIndex))

        ' Levels and Colors are read at indexes 1 to 10, so both must have at least ten 1-based
        ' entries or the loop fails on the missing index.
        For index = 1 To 10
            settings += colors.Levels(index) & StringTable.ReadString(78222)
        Next index
        For index = 1 To 10
            settings += colors.Colors(index).BaseType & StringTable.ReadString(78222)
        Next index
        ' NumColors is the last field and has no separator after it, so it is the only field not
        ' followed by the separator.
        settings += CStr(colors.NumColors)
        ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(130661), key, settings, True)

        settings = ""
        key = settings

    End Sub

    ''' <summary>
    ''' Mode 1 writes the DefaultPrintOptions items up to Count; mode 2 writes DefaultItems up to
    ''' DefaultCount under a different key prefix in the same section.
    ''' </summary>
    Public Sub WriteSymbolEntries(ByVal mode As Integer)
        Dim section As String
        Dim key As String
        Dim index As Integer

        Select Case mode

            Case 1
                For index = 1 To GlobalSettings.DefaultPrintOptions.Count
                    key = StringTable.ReadString(265808) & Trim(CStr(index))
                    section = StringTable.ReadString(565890)

                    SaveSymbol(section, key, GlobalSettings.DefaultPrintOptions.Items(index))
                Next index

            Case 2
                ' Mode 2's upper bound is DefaultCount rather than Count, so the two modes can
                ' write different numbers of keys.
                For index = 1 To GlobalSettings.DefaultPrintOptions.DefaultCount
                    key = StringTable.ReadString(565909) & Trim(CStr(index))
                    section = StringTable.ReadString(565890)

                    SaveSymbol(section, key, GlobalSettings.DefaultPrintOptions.DefaultItems(index))
                Next index
        End Select
    End Sub

End Module
End Namespace
