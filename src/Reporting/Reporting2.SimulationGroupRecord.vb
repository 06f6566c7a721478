Option Strict Off
Option Explicit On
Namespace Reporting
Partial Module Reporting2

    Partial Public Structure SimulationParams
        ''' <summary>The 2x2 table of paired outcomes (V11, V10, V01, V00), the group sizes, proportions, the null difference and a flag, as the interval code reads them.</summary>
        Public V00, V01, V10, V11 As Double
        Public N1, N2 As Double
        Public pi1, pi2 As Double
        Public Delta0 As Double
        Public NFlag As Integer
    End Structure

    Partial Structure GroupRecord
        ''' <summary>The group's values (Items), under the name its callers use.</summary>
        Public Property ValueList As Object()
            Get
                Return Items
            End Get
            Set(value As Object())
                Items = value
            End Set
        End Property
        ''' <summary>The group's values (Items), under the name its callers use.</summary>
        Public Property RawValues As Object()
            Get
                Return Items
            End Get
            Set(value As Object())
                Items = value
            End Set
        End Property
        ''' <summary>The group's values (Items), under the name its callers use.</summary>
        Public Property Cache As Object()
            Get
                Return Items
            End Get
            Set(value As Object())
                Items = value
            End Set
        End Property
        ''' <summary>The group's formatted values (Labels), under the name its callers use.</summary>
        Public Property ValueListStrip As String()
            Get
                Return Labels
            End Get
            Set(value As String())
                Labels = value
            End Set
        End Property
        ''' <summary>The group's formatted values (Labels), under the name its callers use.</summary>
        Public Property GroupInfo As String()
            Get
                Return Labels
            End Get
            Set(value As String())
                Labels = value
            End Set
        End Property
        ''' <summary>The group's formatted values (Labels), under the name its callers use.</summary>
        Public Property Names As String()
            Get
                Return Labels
            End Get
            Set(value As String())
                Labels = value
            End Set
        End Property
        ''' <summary>The group's formatted values (Labels), under the name its callers use.</summary>
        Public Property Data As String()
            Get
                Return Labels
            End Get
            Set(value As String())
                Labels = value
            End Set
        End Property
        ''' <summary>The group's numbers (Values), under the name its callers use.</summary>
        Public Property ValueListDupFlag As Double()
            Get
                Return Values
            End Get
            Set(value As Double())
                Values = value
            End Set
        End Property
        ''' <summary>The group's numbers (Values), under the name its callers use.</summary>
        Public Property NumericValues As Double()
            Get
                Return Values
            End Get
            Set(value As Double())
                Values = value
            End Set
        End Property
        ''' <summary>The group's numbers (Values), under the name its callers use.</summary>
        Public Property Vals As Double()
            Get
                Return Values
            End Get
            Set(value As Double())
                Values = value
            End Set
        End Property
    End Structure

End Module
End Namespace
