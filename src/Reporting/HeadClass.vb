Namespace Reporting
''' <summary>
''' The character codes the report text is split on: Heat.Ascii(n) is the code n, so
''' Chr(Heat.Ascii(248)) is the field separator AutoReportModule joins and splits values with.
''' </summary>
Friend Module HeadClass
    Friend ReadOnly Heat As New CharacterCodes

    Friend NotInheritable Class CharacterCodes
        Friend ReadOnly Property Ascii(ByVal code As Integer) As Integer
            Get
                Return code
            End Get
        End Property
    End Class
End Module
End Namespace
