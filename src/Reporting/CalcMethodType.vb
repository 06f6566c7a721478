Namespace Reporting
''' <summary>How the rows of a control chart's calculation are chosen (RowRangeType.Method).</summary>
Public Enum CalcMethodType
    AllRows = 0
    DesignRowRange = 1
    SpecChartRowsConstant = 2
    SpecChartRowsFromAllRows = 3
    KeepOneRowType = 4
    RemoveOneRowType = 5
    DefineStages = 6
    DefineStagesByVariable = 7
End Enum
End Namespace
