Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT

    ''' <summary>The setting read from panel 139.</summary>
    Private _axisStep As Integer

    ''' <summary>
    ''' The tType value for which the stage table uses Welch-Satterthwaite degrees of freedom, 0 as
    ''' in GSTwoMeansTNI.
    ''' </summary>
    Private Enum GSTwoMeansT_TType As Integer
        FNCurtailed = 0
    End Enum

End Class
End Namespace
