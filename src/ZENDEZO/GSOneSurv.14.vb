Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurv

    ''' <summary>The setting read from panel 139.</summary>
    Private _scaleMode As Integer
    ''' <summary>Set to 1 before each factor column's group statistics.</summary>
    Private _currentGroup As Integer

    ''' <summary>
    ''' The designs of GSDesign that the interval report names: 2, 3, 5 and 6 get the second
    ''' interval row, 7, 8 and 9 the fixed footer, as in the sibling procedures.
    ''' </summary>
    Private Enum GSDesignType As Integer
        Atkinson = 2
        WangTsiatis = 3
        Pocock = 5
        OBrienFleming = 6
        Haybittle = 7
        OBFHp = 8
        Pocock2 = 9
    End Enum

End Class
End Namespace
