Namespace ZENDEZO
Partial Public NotInheritable Class GSOneProp

    ''' <summary>
    ''' The nine designs of GSDesign, in the order of the design numbers 1 to 9 that the sibling
    ''' procedures test directly.
    ''' </summary>
    Private Enum SDP As Integer
        eDEVery = 1
        eDEPower = 2
        eDESpend = 3
        eDEHaybittleK = 4
        eDEFlemLi = 5
        eDEFlemHa = 6
        eDEWTConst = 7
        eDEHL05 = 8
        eDEHL98 = 9
    End Enum

    ''' <summary>The AlternativeHypo value that the designs 2, 5 and 8 force.</summary>
    Private Enum eAH As Integer
        eTwoSided = 2
    End Enum

End Class
End Namespace
