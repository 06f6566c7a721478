Namespace Reporting
''' <summary>The Off (0) and On (1) values of the plots' Active and Show flags.</summary>
Public Enum SwitchType
    Off = 0
    [On] = 1
End Enum
End Namespace
