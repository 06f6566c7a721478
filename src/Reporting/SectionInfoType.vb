Namespace Reporting
''' <summary>Whether ReportBuilder3 writes its comparison section, from panel entry 110; the code states no numbers, so they run in order.</summary>
Public Enum SectionInfoType
    Hidden = 0
    Shown = 1
End Enum
End Namespace
