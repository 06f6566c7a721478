Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI

    ''' <summary>The values of the look settings that the boundary report compares.</summary>
    Private NotInheritable Class GSTwoSurv_B

        ''' <summary>
        ''' The nine designs of GSDesign, in the order of the design numbers 1 to 9 that the
        ''' sibling procedures test directly.
        ''' </summary>
        Public Enum GSDesign As Integer
            OOnly = 1
            Pocock = 2
            OBrienFleming = 3
            OFOnlyTumor = 4
            PocockTumor = 5
            OBrienFlemingTumor = 6
            FOnlyTumor = 7
            PocockHazard = 8
            OBrienFlemingHazard = 9
        End Enum

        ''' <summary>The AlternativeHypo value that the designs 2, 5 and 8 force.</summary>
        Public Enum AlternativeHypo As Integer
            BTwoSided = 2
        End Enum

    End Class

    ''' <summary>
    ''' Statistical information of the difference of two hazard rates from the observed events of
    ''' each group, 1 / (rate1^2/events1 + rate2^2/events2), the form that the stage table inverts
    ''' for the final sample sizes.
    ''' </summary>
    Private Function ComputeStageInfo(ByVal rate1 As Double, ByVal rate2 As Double, ByVal events1 As Double, ByVal events2 As Double) As Double
        Return 1 / (rate1 * rate1 / events1 + rate2 * rate2 / events2)
    End Function

End Class
End Namespace
