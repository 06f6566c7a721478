Namespace Reporting
    ''' <summary>How the labels of a log axis are written (Axis.LogFormat).</summary>
    Public Enum _LogAxisNumberFormat
        UsePowerTen = 0
    End Enum
End Namespace
