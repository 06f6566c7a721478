Namespace Reporting
''' <summary>
''' Which rows of a control chart's calculation a variable keeps or removes (RowRangeType.RowKeepMethod):
''' ChartBuilder2 stores 1 for the keep choice and the panel's list stores 0 none, 1 keep, 2 remove.
''' </summary>
Public Enum CalcRowSpecType
    keeponevariable = 1
    RemoveVariable = 2
End Enum
End Namespace
