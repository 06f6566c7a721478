Namespace ZENDEZO
''' <summary>
''' Enums the forms name inside Enums that no other part declares. The procedure numbers here are
''' compared with ProcIdNum; the code never states them, so they take distinct numbers past the
''' highest procedure PanelFrm dispatches (542), in the order listed, and match no other procedure.
''' </summary>
Partial Public Module Enums

    Enum _ProcId
        ScatterPlotError = 543
        ScatterPlotErrorOneRespMultXY = 544
        MultipleErrorBarChart_CSV = 545
        MultipleErrorBarChart_RowsColumns = 546
        MultipleErrorBarChart_CSV_NoGroups = 547
        MultipleErrorBarChart_RowsColumns_NoGroups = 548
        MultipleErrorBarChart_CSV_NoGroups_TwoResponse = 549
        MultipleErrorBarChart_RowsColumns_NoGroups_TwoResponse = 550
    End Enum

    ''' <summary>The spreadsheet procedures of PanelFrm, compared with ProcIdNum.</summary>
    Enum ProcessKind
        LinRegrPred = 551
        LinRegrSim = 552
        MultipleLinRegr = 553
        YTestMean = 554
    End Enum

    ''' <summary>An axis scale, numbered as _AxisScale numbers it.</summary>
    Enum _LinearLog
        Linear = 1
        Log = 2
    End Enum

End Module
End Namespace
