Namespace My.Resources

    ''' <summary>
    ''' The string resources the forms read. Their text is not part of the program's files, so
    ''' each stays blank, as the blank string store leaves every other caption and message.
    ''' </summary>
    Friend Module Resources

        Friend ReadOnly Property EXAMPLE_LOAD_40() As String
            Get
                Return String.Empty
            End Get
        End Property

        Friend ReadOnly Property EXAMPLE_LOAD_41() As String
            Get
                Return String.Empty
            End Get
        End Property

        Friend ReadOnly Property EXAMPLE_LOAD_45() As String
            Get
                Return String.Empty
            End Get
        End Property

        Friend ReadOnly Property EXAMPLE_LOAD_46() As String
            Get
                Return String.Empty
            End Get
        End Property

        Friend ReadOnly Property EXAMPLE_LOAD_59() As String
            Get
                Return String.Empty
            End Get
        End Property

        Friend ReadOnly Property MODULE_PATH() As String
            Get
                Return String.Empty
            End Get
        End Property

        Friend ReadOnly Property STExtreme() As String
            Get
                Return String.Empty
            End Get
        End Property

        Friend ReadOnly Property STGSRescale() As String
            Get
                Return String.Empty
            End Get
        End Property

        Friend ReadOnly Property STNegBndValue() As String
            Get
                Return String.Empty
            End Get
        End Property

        Friend ReadOnly Property STNegFutValue() As String
            Get
                Return String.Empty
            End Get
        End Property

        Friend ReadOnly Property STPosBndValue() As String
            Get
                Return String.Empty
            End Get
        End Property

        Friend ReadOnly Property STR_048() As String
            Get
                Return String.Empty
            End Get
        End Property

        Friend ReadOnly Property STR_089() As String
            Get
                Return String.Empty
            End Get
        End Property

        Friend ReadOnly Property STR_690() As String
            Get
                Return String.Empty
            End Get
        End Property

    End Module
End Namespace
