Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoisson

    ''' <summary>
    ''' The nine designs of GSDesign, in the order of the design numbers 1 to 9 that the sibling
    ''' procedures test directly.
    ''' </summary>
    Private Enum e_Designs As Integer
        OBrienFleming = 1
        Haybittle = 2
        BHA = 3
        OBF_Pocock = 4
        BHA_OBF_Bayes = 5
        Futility_Only_Late_Binding = 6
        Futility_Only_Early_Binding = 7
        Efficacy_Only_Early_Binding = 8
        Efficacy_Only_Late_Binding = 9
    End Enum

    ''' <summary>The AlternativeHypo value that the designs 2, 5 and 8 force.</summary>
    Private Enum e_AlternativeHypo As Integer
        Right = 2
    End Enum

End Class
End Namespace
