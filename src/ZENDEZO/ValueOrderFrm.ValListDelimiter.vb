Namespace ZENDEZO
Partial Public NotInheritable Class ValueOrderFrm

    ''' <summary>
    ''' The delimiter that encloses a value of a value-order list, the phrase delimiter that
    ''' SpecParser.SplitNested splits the list by; it is stripped from each value read back.
    ''' </summary>
    Private ReadOnly Property ValListDelimiter As String
        Get
            Return Reporting.StringTable.ReadString(388185)
        End Get
    End Property

End Class
End Namespace
