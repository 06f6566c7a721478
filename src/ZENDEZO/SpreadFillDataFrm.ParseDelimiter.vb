Namespace ZENDEZO
Partial Public NotInheritable Class SpreadFillDataFrm

    ''' <summary>
    ''' The separators between the items of a cycle list: the line feed that FillSpreadSeries puts
    ''' between the values of a range (and counts the items by), and the program's list separator,
    ''' which the start takes from the culture (Values.PrimaryText) and the other list parsers split by.
    ''' </summary>
    Private ReadOnly Property PARSEDELIMITER As String
        Get
            Return vbLf & Reporting.Values.PrimaryText
        End Get
    End Property

End Class
End Namespace
