' Builds the fixed lookup tables that the reporting code reads from GlobalSettings: two code lists
' for title and subtitle text formats, and two print-option groups for symbols and formulas. Every
' array is sized with ReDim to its Count, so each has Count + 1 slots, and filling starts at index
' 1, leaving slot 0 unused. InitializeSymbolTables calls InitializeStyleTable before any AddSymbol
' call and calls ApplySymbolStyles only after both option groups are sized.
Namespace Reporting
Partial Module NumberParser2
    
    Public Sub InitializeCodeTables()
        ' The sequence below writes exactly 72 codes (10 + 8 + 18 + 26 + 10), filling indices 1 to
        ' 72. Adding or removing a code requires changing this count, or the last write goes past
        ' the array's upper bound.
        GlobalSettings.TitleTextFormat.Count = 72
        ReDim GlobalSettings.TitleTextFormat.Items(GlobalSettings.TitleTextFormat.Count)
        Dim i As Integer = 0
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = -1
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = -3
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = -4
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = -5
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = -6
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = -12
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = -13
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = -15
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = -17
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = -2
        ' Appends -18 through -25 in ascending order of magnitude, at indices 11 to 18.
        For i1 As Integer = 18 To 25
            i += 1 : GlobalSettings.TitleTextFormat.Items(i) = -i1
        Next
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 10016
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 10019
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 10020
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 10028
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 10033
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 10045
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 10047
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 10059
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 10056
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 9728
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 9737
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 9762
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 9786
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 9792
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 9794
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 9829
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 9992
        i += 1 : GlobalSettings.TitleTextFormat.Items(i) = 9764
        ' Appends the values 65 through 90 and then 48 through 57, at indices 37 to 62 and 63 to
        ' 72.
        For i2 As Integer = 65 To 90
            i += 1 : GlobalSettings.TitleTextFormat.Items(i) = i2
        Next
        For i3 As Integer = 48 To 57
            i += 1 : GlobalSettings.TitleTextFormat.Items(i) = i3
        Next
        ' Four codes are written, at indices 1 to 4.
        GlobalSettings.SubtitleTextFormat.Count = 4
        ReDim GlobalSettings.SubtitleTextFormat.Items(GlobalSettings.SubtitleTextFormat.Count)
        Dim j As Integer = 0
        j += 1 : GlobalSettings.SubtitleTextFormat.Items(j) = -3
        j += 1 : GlobalSettings.SubtitleTextFormat.Items(j) = -4
        j += 1 : GlobalSettings.SubtitleTextFormat.Items(j) = -6
        j += 1 : GlobalSettings.SubtitleTextFormat.Items(j) = -8
    End Sub
    
    Public Sub InitializeSymbolTables()
        'Symbol
        GlobalSettings.DefaultPrintOptions.TotalCount = 70
        GlobalSettings.DefaultPrintOptions.FirstSetCount = 20
        GlobalSettings.DefaultPrintOptions.SecondSetCount = 20
        ReDim GlobalSettings.DefaultPrintOptions.Pnt(GlobalSettings.DefaultPrintOptions.TotalCount)
        ReDim GlobalSettings.DefaultPrintOptions.FirstSet(GlobalSettings.DefaultPrintOptions.FirstSetCount)
        ReDim GlobalSettings.DefaultPrintOptions.SecondSet(GlobalSettings.DefaultPrintOptions.SecondSetCount)
        Call InitializeStyleTable()
        Dim co As String
        Dim ui As String
        ' Trim(i) turns the integer into text, so i = 7 appends "7" to the string read at 265808,
        ' giving each of the 20 entries a distinct name.
        For i As Integer = 1 To GlobalSettings.DefaultPrintOptions.FirstSetCount
            co = StringTable.ReadString(565890)
            ui = StringTable.ReadString(265808) & Trim(i)
            Call AddSymbol(co, ui, GlobalSettings.DefaultPrintOptions.FirstSet(i))
        Next
        ' Here the roles of co and ui are swapped. AddSymbol still receives the string read at
        ' 565890 as its first argument, and receives the numbered string read at 565909 as its
        ' second.
        For j As Integer = 1 To GlobalSettings.DefaultPrintOptions.SecondSetCount
            ui = StringTable.ReadString(565890)
            co = StringTable.ReadString(565909) & Trim(j)
            Call AddSymbol(ui, co, GlobalSettings.DefaultPrintOptions.SecondSet(j))
        Next
        'Formula
        GlobalSettings.PreviewPrintOptions.TotalCount = 120
        ' With both counts at zero, the ReDim calls below leave FirstSet and SecondSet with only
        ' index 0. No entries are added for this group before ApplySymbolStyles runs.
        GlobalSettings.PreviewPrintOptions.FirstSetCount = 0
        GlobalSettings.PreviewPrintOptions.SecondSetCount = 0
        ReDim GlobalSettings.PreviewPrintOptions.Pnt(GlobalSettings.PreviewPrintOptions.TotalCount)
        ReDim GlobalSettings.PreviewPrintOptions.FirstSet(GlobalSettings.PreviewPrintOptions.FirstSetCount)
        ReDim GlobalSettings.PreviewPrintOptions.SecondSet(GlobalSettings.PreviewPrintOptions.SecondSetCount)
        'End Formula
        Call ApplySymbolStyles()
    End Sub
    
End Module
End Namespace
