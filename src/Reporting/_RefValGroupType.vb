Namespace Reporting
''' <summary>No reference-value group: RefType 0, as the line value labels reset it.</summary>
Public Enum _RefValGroupType
    None = 0
End Enum
End Namespace
