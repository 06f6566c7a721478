Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansNI

    ''' <summary>The setting read from panel 139.</summary>
    Private _dataAccrualFlag As Integer

End Class
End Namespace
