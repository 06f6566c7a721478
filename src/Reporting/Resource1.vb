Namespace Reporting.Resources
    ''' <summary>
    ''' The texts the spending-function designs name from their resource table (Resource1). That
    ''' resource is not part of the program, so each text is blank, as the string store is.
    ''' </summary>
    Friend Module Resource1
        Friend ReadOnly Property si9_18 As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend ReadOnly Property si9_32 As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend ReadOnly Property si9_33 As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend ReadOnly Property si9_34 As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend ReadOnly Property si9_35 As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend ReadOnly Property si9_36 As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend ReadOnly Property si9_37 As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend ReadOnly Property si9_38 As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend ReadOnly Property si9_39 As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend ReadOnly Property si9_40 As String
            Get
                Return String.Empty
            End Get
        End Property
    End Module
End Namespace
