
Namespace ZENDEZO
Partial Public NotInheritable Class GeoRegCode
    ' The subset-selection codes the report prints after the model form, the same codes the
    ' negative binomial regression writes for the same panel choices.
    Private Const cAllM As String = "A (1)"
    Private Const cSeqAll As String = "C (1)"
    Private Const cPartial As String = "A"
    Private Const cSequential As String = "C"
    Private Const cNone As String = ""
End Class
End Namespace
