Namespace Reporting
Partial Module Reporting2
    ''' <summary>
    ''' The colour stops of a contour or surface plot: NumColors stops in Colors, each with its level
    ''' value in Levels, both read from index 1 (ResetColorTables sizes them to 10).
    ''' </summary>
    Partial Structure ColorGroup
        Dim Levels() As Double
        Dim NumColors As Integer
    End Structure
    ''' <summary>BaseType is the stop's underlying colour as an RGB integer; the colour routines of NumberParser2 build the components from it.</summary>
    Partial Structure ColorType
        Dim BaseType As Integer
    End Structure
End Module
End Namespace
