' Checks words against strings fetched from the reporting string table, and names the numbered
' update steps and per-index outcomes of the help updater form as private enums.
Namespace ZENDEZO
Partial Public NotInheritable Class HelpSystemUpdaterFrm
    Inherits Form

    ''' <summary>
    ''' The Case lists are tried top to bottom, calling ReadString for each entry until one equals
    ''' the word. The first match ends the Select, and no branch runs any statement. A word matching
    ''' nothing falls through, since there is no Case Else.
    ''' </summary>
    Private Sub SkipReservedWord(ByVal word As String)
        Select Case word
            Case Reporting.StringTable.ReadString(203591)
            Case Reporting.StringTable.ReadString(203713), Reporting.StringTable.ReadString(203728), Reporting.StringTable.ReadString(203747), Reporting.StringTable.ReadString(203780), Reporting.StringTable.ReadString(203803), Reporting.StringTable.ReadString(203830), Reporting.StringTable.ReadString(203875), Reporting.StringTable.ReadString(203918), Reporting.StringTable.ReadString(203951), Reporting.StringTable.ReadString(203992)
            Case Reporting.StringTable.ReadString(204015), Reporting.StringTable.ReadString(204038), Reporting.StringTable.ReadString(204071), Reporting.StringTable.ReadString(204098), Reporting.StringTable.ReadString(204125), Reporting.StringTable.ReadString(204160), Reporting.StringTable.ReadString(204185), Reporting.StringTable.ReadString(204228), Reporting.StringTable.ReadString(204259), Reporting.StringTable.ReadString(204286), Reporting.StringTable.ReadString(204325)
            Case Reporting.StringTable.ReadString(204348), Reporting.StringTable.ReadString(204377)
            Case Reporting.StringTable.ReadString(204408), Reporting.StringTable.ReadString(204453), Reporting.StringTable.ReadString(204492), Reporting.StringTable.ReadString(204513), Reporting.StringTable.ReadString(204534), Reporting.StringTable.ReadString(204557)
            Case Reporting.StringTable.ReadString(204592), Reporting.StringTable.ReadString(204615), Reporting.StringTable.ReadString(203474)
            Case Reporting.StringTable.ReadString(203491)
        End Select
    End Sub

    ''' <summary>
    ''' Numbering starts at 1, so a variable left at its default of 0 holds no named step.
    ''' </summary>
    Private Enum UpdateStep
        StepOne = 1
        StepTwo = 2
        StepThree = 3
        StepFour = 4
        StepFive = 5
        StepSix = 6
        StepSeven = 7
    End Enum

    ''' <summary>
    ''' Unchanged is 0, so an unassigned variable of this type reads as Unchanged.
    ''' </summary>
    Private Enum IndexTask
        Unchanged = 0
        Updated = 1
        Failed = 2
    End Enum

End Class
End Namespace
