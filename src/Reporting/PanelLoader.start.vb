Namespace Reporting
Partial Module PanelLoader

    ''' <summary>
    ''' The size, style and key that OptionSet.Add stores, and the stored table range, row
    ''' selector and format of a spreadsheet control (ControlIndex) that the procedure window reads
    ''' back for it.
    ''' </summary>
    Partial Public Structure Entry
        Friend Width As Integer
        Friend Height As Integer
        Friend Style As Integer
        Friend Key As String
        Friend ControlIndex As Integer
        Friend Col1 As Integer
        Friend Col2 As Integer
        Friend Row1 As Integer
        Friend Row2 As Integer
        Friend SelectorString As String
        Friend Format As String
    End Structure

End Module
End Namespace
