Namespace Reporting
Partial Module Constants

    Partial Public Structure PageSetupType
        ''' <summary>
        ''' The crosstab and table procedures' settings that PageSetupType had no slot for: the model
        ''' code of the current replicate, whether missing levels are ignored, how many statistic codes
        ''' were negated (chosen), and the sort code for the responses.
        ''' </summary>
        Public ModelCode As Integer
        Public IgnoreMissing As Integer
        Public NegatedCount As Integer
        Public ResponseSortCode As Integer

        ''' <summary>
        ''' The names the procedures give the arrays: the statistic codes (negative = chosen) are
        ''' Indices, the per-factor missing-level flags are Counts, the statistic captions are Names.
        ''' </summary>
        Property StatCodes As Integer()
            Get
                Return Indices
            End Get
            Set(value As Integer())
                Indices = value
            End Set
        End Property
        Property ColumnFlags As Integer()
            Get
                Return Indices
            End Get
            Set(value As Integer())
                Indices = value
            End Set
        End Property
        Property FactorMissing As Integer()
            Get
                Return Counts
            End Get
            Set(value As Integer())
                Counts = value
            End Set
        End Property
        Property StatLabels As String()
            Get
                Return Names
            End Get
            Set(value As String())
                Names = value
            End Set
        End Property
        Property StatNames As String()
            Get
                Return Names
            End Get
            Set(value As String())
                Names = value
            End Set
        End Property
    End Structure

End Module
End Namespace
