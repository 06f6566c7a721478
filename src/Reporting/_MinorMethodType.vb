Namespace Reporting
''' <summary>
''' How an axis places its minor tickmarks (AxisParmsType Ref.MinorType): the axis code treats 0
''' as automatic and 1 as a given count (MinorCountIn).
''' </summary>
Public Enum _MinorMethodType
    Count = 1
End Enum
End Namespace
