' Builds the legend symbol for one group of a series, taking its appearance from the
' DefaultEndIndex entry, from entry 0 or from the group's own entry, as FormatSource decides. Some
' overloads then swap in a fill taken from lines, from another symbol set or from fill groups.
' Each overload that takes a GroupNo sets Symbols.Grp and then hands off to the matching overload,
' which reads Grp through GetGroupIndex. Whatever branch supplies the appearance, Text always
' comes from the resolved group's entry. ToFillGroups turns a symbol set into fill groups, and the
' highlight helpers reset the fill with DimGray for the default group.
Namespace Reporting
Partial Module AxisHelper

#Region "Property Calls returning specific structures"

    'Load a symbol from the template list
    Friend Sub LoadSymbolTemplate(ByVal Index As Integer, ByRef Symbol As LegendStructures.SymbolStructure)
        ' Index picks an entry of the global SymbolTemplates list, and through ByRef the caller's
        ' variable is replaced by a clone of that entry.
        Symbol = CType(GlobalSettings.PreviewPrintOptions.SymbolTemplates(Index).Clone(), LegendStructures.SymbolStructure)
    End Sub

    'Symbol for the current group, with the fill taken from the lines
    Friend Function FormatSymbol(ByVal Symbols As LegendStructures.SymbolGroupsStructure, ByVal Lines As LegendStructures.LineGroupsStructure) As LegendStructures.SymbolStructure
        ' GroupNo comes from the current Grp and the group count through GetGroupIndex; it serves
        ' the per-group lookups and the Text, while the Group branch reads the DefaultEndIndex
        ' entry instead.
        Dim GroupNo As Integer = GetGroupIndex(Symbols.Grp, Symbols.NumGroups)
        Dim Symbol As LegendStructures.SymbolStructure
        Select Case Symbols.FormatSource
            Case ZENDEZO.Enums._ObjectFormatSource.Group
                ' Group format starts from the DefaultEndIndex entry's appearance and then
                ' replaces its fill with one taken from the lines.
                Symbol = CType(Symbols.Group(GlobalSettings.DefaultEndIndex).Clone(), LegendStructures.SymbolStructure)
                ' Lines in Multiple format give a fill for each group, indexed by GroupNo; any
                ' other line format uses entry 0 for every group.
                If Lines.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Multiple Then
                    Symbol.Fill = CType(Lines.Group(GroupNo).Fill.Clone(), LegendStructures.FillStructure)
                Else
                    Symbol.Fill = CType(Lines.Group(0).Fill.Clone(), LegendStructures.FillStructure)
                End If
            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                ' SingleBase makes entry 0 serve every group, with its own fill kept.
                Symbol = CType(Symbols.Group(0).Clone(), LegendStructures.SymbolStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                ' Multiple uses the group's own stored entry.
                Symbol = Symbols.Group(GroupNo)
        End Select
        ' Text is copied from the resolved group after the branch, so a shared Group or SingleBase
        ' appearance still carries each group's own label.
        Symbol.Text = Symbols.Group(GroupNo).Text
        Return Symbol
    End Function

    Friend Function FormatSymbol(ByVal GroupNo As Integer, ByVal Symbols As LegendStructures.SymbolGroupsStructure, ByVal Lines As LegendStructures.LineGroupsStructure) As LegendStructures.SymbolStructure
        ' Sets Grp on the Symbols passed in, so the overload it calls resolves GroupNo through
        ' GetGroupIndex as usual.
        Symbols.Grp = GroupNo
        Return FormatSymbol(Symbols, Lines)
    End Function

    'Symbol for the current group, with the fill taken from another symbol group
    Friend Function FormatSymbol(ByVal Symbols As LegendStructures.SymbolGroupsStructure, ByVal FillSymbols As LegendStructures.SymbolGroupsStructure) As LegendStructures.SymbolStructure
        ' Resolves the symbol the same way as the lines overload, but the replacement fill comes
        ' from a second symbol set, whose FormatSource chooses between its GroupNo entry and entry
        ' 0.
        Dim GroupNo As Integer = GetGroupIndex(Symbols.Grp, Symbols.NumGroups)
        Dim Symbol As LegendStructures.SymbolStructure
        Select Case Symbols.FormatSource
            Case ZENDEZO.Enums._ObjectFormatSource.Group
                Symbol = CType(Symbols.Group(GlobalSettings.DefaultEndIndex).Clone(), LegendStructures.SymbolStructure)
                If FillSymbols.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Multiple Then
                    Symbol.Fill = CType(FillSymbols.Group(GroupNo).Fill.Clone(), LegendStructures.FillStructure)
                Else
                    Symbol.Fill = CType(FillSymbols.Group(0).Fill.Clone(), LegendStructures.FillStructure)
                End If
            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                Symbol = CType(Symbols.Group(0).Clone(), LegendStructures.SymbolStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                Symbol = Symbols.Group(GroupNo)
        End Select
        Symbol.Text = Symbols.Group(GroupNo).Text
        Return Symbol
    End Function

    Friend Function FormatSymbol(ByVal GroupNo As Integer, ByVal Symbols As LegendStructures.SymbolGroupsStructure, ByVal FillSymbols As LegendStructures.SymbolGroupsStructure) As LegendStructures.SymbolStructure
        Symbols.Grp = GroupNo
        Return FormatSymbol(Symbols, FillSymbols)
    End Function

    'Symbol for the current group, with the fill taken from two fill groups
    Friend Function FormatSymbol(ByVal Symbols As LegendStructures.SymbolGroupsStructure, ByVal Fills As LegendStructures.FillGroupsStructure, ByVal BaseFills As LegendStructures.FillGroupsStructure) As LegendStructures.SymbolStructure
        ' The choice is made in two stages: the symbol's FormatSource picks the entry, and in
        ' Group format Fills.FormatSource then picks the fill source. For example, Fills in Group
        ' format with BaseFills in Multiple and GroupNo 2 gives BaseFills.Group(2).Fill, while
        ' Fills in SingleBase gives Fills.Group(0).Fill whatever GroupNo is.
        Dim GroupNo As Integer = GetGroupIndex(Symbols.Grp, Symbols.NumGroups)
        Dim Symbol As LegendStructures.SymbolStructure
        Select Case Symbols.FormatSource
            Case ZENDEZO.Enums._ObjectFormatSource.Group
                Symbol = CType(Symbols.Group(GlobalSettings.DefaultEndIndex).Clone(), LegendStructures.SymbolStructure)
                Select Case Fills.FormatSource
                    Case ZENDEZO.Enums._ObjectFormatSource.Group
                        ' Fills in Group format defer to BaseFills, which is indexed by group only
                        ' when it is Multiple.
                        If BaseFills.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Multiple Then
                            Symbol.Fill = BaseFills.Group(GroupNo).Fill
                        Else
                            Symbol.Fill = BaseFills.Group(0).Fill
                        End If
                    Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                        Symbol.Fill = Fills.Group(0).Fill
                    Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                        ' Fills in Multiple format give each group its own fill.
                        Symbol.Fill = Fills.Group(GroupNo).Fill
                End Select
            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                Symbol = CType(Symbols.Group(0).Clone(), LegendStructures.SymbolStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                Symbol = Symbols.Group(GroupNo)
        End Select
        Symbol.Text = Symbols.Group(GroupNo).Text
        Return Symbol
    End Function

    'Symbol for the current group, with the fill taken from a fill group
    Friend Function FormatSymbol(ByVal Symbols As LegendStructures.SymbolGroupsStructure, ByVal Fills As LegendStructures.FillGroupsStructure) As LegendStructures.SymbolStructure
        ' Uses a single fill set: Multiple format gives Fills.Group(GroupNo), and any other format
        ' gives entry 0.
        Dim GroupNo As Integer = GetGroupIndex(Symbols.Grp, Symbols.NumGroups)
        Dim Symbol As LegendStructures.SymbolStructure
        Select Case Symbols.FormatSource
            Case ZENDEZO.Enums._ObjectFormatSource.Group
                Symbol = CType(Symbols.Group(GlobalSettings.DefaultEndIndex).Clone(), LegendStructures.SymbolStructure)
                If Fills.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Multiple Then
                    Symbol.Fill = CType(Fills.Group(GroupNo).Fill.Clone(), LegendStructures.FillStructure)
                Else
                    Symbol.Fill = CType(Fills.Group(0).Fill.Clone(), LegendStructures.FillStructure)
                End If
            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                Symbol = CType(Symbols.Group(0).Clone(), LegendStructures.SymbolStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                Symbol = Symbols.Group(GroupNo)
        End Select
        Symbol.Text = Symbols.Group(GroupNo).Text
        Return Symbol
    End Function

    Friend Function FormatSymbol(ByVal GroupNo As Integer, ByVal Symbols As LegendStructures.SymbolGroupsStructure, ByVal Fills As LegendStructures.FillGroupsStructure, ByVal BaseFills As LegendStructures.FillGroupsStructure) As LegendStructures.SymbolStructure
        ' Sets Grp first so that the three-argument overload resolves GroupNo through
        ' GetGroupIndex.
        Symbols.Grp = GroupNo
        Return FormatSymbol(Symbols, Fills, BaseFills)
    End Function

    Friend Function FormatSymbol(ByVal GroupNo As Integer, ByVal Symbols As LegendStructures.SymbolGroupsStructure, ByVal Fills As LegendStructures.FillGroupsStructure) As LegendStructures.SymbolStructure
        Symbols.Grp = GroupNo
        Return FormatSymbol(Symbols, Fills)
    End Function

    'Symbol for the current group
    Friend Function FormatSymbol(ByVal Symbols As LegendStructures.SymbolGroupsStructure) As LegendStructures.SymbolStructure
        ' Makes no fill substitution, so the symbol keeps the fill of whichever entry FormatSource
        ' selects.
        Dim GroupNo As Integer = GetGroupIndex(Symbols.Grp, Symbols.NumGroups)
        Dim Symbol As LegendStructures.SymbolStructure
        Select Case Symbols.FormatSource
            Case ZENDEZO.Enums._ObjectFormatSource.Group
                Symbol = CType(Symbols.Group(GlobalSettings.DefaultEndIndex).Clone(), LegendStructures.SymbolStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                Symbol = CType(Symbols.Group(0).Clone(), LegendStructures.SymbolStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                Symbol = Symbols.Group(GroupNo)
        End Select
        Symbol.Text = Symbols.Group(GroupNo).Text
        Return Symbol
    End Function

    Friend Function FormatSymbol(ByVal GroupNo As Integer, ByVal Symbols As LegendStructures.SymbolGroupsStructure) As LegendStructures.SymbolStructure
        Symbols.Grp = GroupNo
        Return FormatSymbol(Symbols)
    End Function

    'Convert the symbol groups to fill groups
    Friend Function ToFillGroups(ByVal Symbols As LegendStructures.SymbolGroupsStructure) As LegendStructures.FillGroupsStructure
        Dim Fills As LegendStructures.FillGroupsStructure
        ' NumGroups and FormatSource are carried over unchanged, so the FormatSymbol overloads
        ' that read these fills make the same Group, SingleBase or Multiple choice the symbols
        ' would.
        Fills.NumGroups = Symbols.NumGroups
        Fills.FormatSource = Symbols.FormatSource
        ' VB array bounds are upper bounds: NumGroups 3 gives four entries, 0 to 3, which matches
        ' the inclusive loop below. Symbols.Group therefore needs at least NumGroups + 1 entries.
        Fills.Group = New LegendStructures.FillFormatStructure(Symbols.NumGroups) {}
        Dim GroupNo As Integer
        For GroupNo = 0 To Symbols.NumGroups
            Fills.Group(GroupNo).Fill = CType(Symbols.Group(GroupNo).Fill.Clone(), LegendStructures.FillStructure)
            ' The symbol's FillTransparency becomes the fill group's Transparency.
            Fills.Group(GroupNo).Transparency = Symbols.Group(GroupNo).FillTransparency
        Next GroupNo
        Return Fills
    End Function

    'Symbol of the current group, grey for the default group
    Friend Function GetHighlightedSymbol(ByVal Symbols As LegendStructures.SymbolGroupsStructure) As LegendStructures.SymbolStructure
        Dim Symbol As LegendStructures.SymbolStructure
        ' Unlike FormatSymbol, this uses Grp directly as the index, without GetGroupIndex, and
        ' makes no FormatSource choice.
        Symbol = CType(Symbols.Group(Symbols.Grp).Clone(), LegendStructures.SymbolStructure)
        ' Only the default group, the one equal to DefaultEndIndex, has its fill reset with
        ' DimGray, and the reset is made on the clone.
        If Symbols.Grp = GlobalSettings.DefaultEndIndex Then
            Symbol.Fill.Reset(Color.DimGray)
        End If
        Return Symbol
    End Function

    Friend Function GetHighlightedSymbol(ByVal GroupNo As Integer, ByVal Symbols As LegendStructures.SymbolGroupsStructure) As LegendStructures.SymbolStructure
        ' Sets Grp and then delegates, so GroupNo itself must be a valid index into Symbols.Group.
        Symbols.Grp = GroupNo
        Return GetHighlightedSymbol(Symbols)
    End Function

    'Copy of the symbol, grey for the default group
    Friend Function HighlightSymbol(ByVal GroupNo As Integer, ByVal Symbol As LegendStructures.SymbolStructure) As LegendStructures.SymbolStructure
        Dim Highlighted As LegendStructures.SymbolStructure
        ' Works on a clone of the given symbol, and GroupNo only decides whether its fill is reset
        ' with DimGray, which happens when GroupNo equals DefaultEndIndex.
        Highlighted = CType(Symbol.Clone(), LegendStructures.SymbolStructure)
        If GroupNo = GlobalSettings.DefaultEndIndex Then
            Highlighted.Fill.Reset(Color.DimGray)
        End If
        Return Highlighted
    End Function

#End Region

End Module
End Namespace
