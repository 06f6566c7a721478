' Decides, from a count and an algorithm value compared against GlobalSettings.DefaultStartIndex,
' whether a group label and group value apply, and fills a value-groups structure with a minimum
' and maximum.
Namespace Reporting
Module GroupHelpers
    Public Function FormatGroupLabel(ByVal MeanCount As Integer, ByVal MeanAlgVar As Integer) As String
        If (MeanAlgVar <= GlobalSettings.DefaultStartIndex) Then
            FormatGroupLabel = ""
        ElseIf MeanCount <= GlobalSettings.DefaultStartIndex Then
            FormatGroupLabel = ""
        Else
            FormatGroupLabel = "Graphic Results"
        End If

    End Function


    ''' <summary>
    ''' Returns CountV when either argument is at or below DefaultStartIndex, and DefaultStartIndex
    ''' only when both exceed it.
    ''' </summary>
    Public Function SelectGroupValue(ByVal CountV As Integer, ByVal AlgV As Integer) As Integer
        SelectGroupValue = 0
        If AlgV <= GlobalSettings.DefaultStartIndex Then
            SelectGroupValue = CountV
        ElseIf CountV <= GlobalSettings.DefaultStartIndex Then
            SelectGroupValue = CountV
        Else
            SelectGroupValue = GlobalSettings.DefaultStartIndex
        End If

    End Function

    Public Sub InitializeValueGroups(ByVal DepCount As Integer, ByVal GroupCount As Integer, ByVal Min As Integer, ByVal Max As Integer, ByRef DepValuePtr As LegendStructures.ValueGroupsStructure)
        Dim iGroup As Integer

        DepValuePtr.Version = 0
        DepValuePtr.NumGroups = GroupCount
        ' ReDim gives GroupCount+1 entries (0 to GroupCount); with GroupCount 3, entry 0 holds Min
        ' and entries 1 to 3 hold Max.
        ReDim DepValuePtr.Group(GroupCount)
        For iGroup = 0 To GroupCount
            DepValuePtr.Group(iGroup).ValueType = DepCount
            Select Case iGroup
                Case 0
                    DepValuePtr.Group(iGroup).Value = Min
                Case Else
                    DepValuePtr.Group(iGroup).Value = Max
            End Select
        Next iGroup

    End Sub

End Module
End Namespace
