Namespace Reporting
Partial Module AppEnums

    Partial Public Structure GroupByDefinition
        ''' <summary>The filter (Filter), under the name the row-filter dialog applies it by.</summary>
        Public Property ActiveFilter As FilterType
            Get
                Return Filter
            End Get
            Set(value As FilterType)
                Filter = value
            End Set
        End Property

        ''' <summary>The filter (Filter), under the name the data entry tool reads its statement by.</summary>
        Public Property [Unicode] As FilterType
            Get
                Return Filter
            End Get
            Set(value As FilterType)
                Filter = value
            End Set
        End Property
    End Structure

End Module
End Namespace
