Namespace Reporting
    ''' <summary>
    ''' Direction of an extra reference line: rgroupsfixed is a line at a fixed x value (3), Groups
    ''' a line at a fixed y value (5), the numbers the other extra-line builder sets by hand.
    ''' </summary>
    Public Enum NLineDirection
        rgroupsfixed = 3
        Groups = 5
    End Enum
End Namespace
