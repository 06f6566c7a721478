Namespace Reporting

Partial Module TslsDefinitions

    Partial Structure ChartData

        ''' <summary>
        ''' The model's parameters as the chart report fills them; the same array as Betas, which
        ''' the chart report and the solver read afterwards.
        ''' </summary>
        Public Property BetaNames As FBBetaType()
            Get
                Return Betas
            End Get
            Set(value As FBBetaType())
                Betas = value
            End Set
        End Property

    End Structure

End Module

End Namespace
