Namespace Reporting
''' <summary>The kinds of legend entry, as LegendLayout's entry loops number them: symbol groups, lines, extra lines, extra symbols.</summary>
Public Enum e_Lgd_Ent
    eGrp = 0
    eLine = 1
    eExtraLine = 2
    eExtraSymbol = 3
End Enum
End Namespace
