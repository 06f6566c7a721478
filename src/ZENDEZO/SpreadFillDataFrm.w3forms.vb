Namespace ZENDEZO
Partial Public NotInheritable Class SpreadFillDataFrm

    ''' <summary>
    ''' The separator between the items of a cycle list: the program's list separator, which the
    ''' start takes from the culture (Values.PrimaryText) and the other list parsers split by.
    ''' </summary>
    Private ReadOnly Property PARSEDELIMITER As String
        Get
            Return Reporting.Values.PrimaryText
        End Get
    End Property

End Class
End Namespace
