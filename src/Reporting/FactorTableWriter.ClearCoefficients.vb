Namespace Reporting
Partial Friend NotInheritable Class FactorTableWriter

    ' Resets the coefficients of the given estimate to zero.
    ' <param name="estimate">Estimate to reset</param>
    Private Sub ClearCoefficients(ByRef estimate As MetaDataModel.EffectEstimate)
        If _outputEnabled = 0 Then
        End If
        ' Every coefficient is zeroed whatever _outputEnabled holds; ByRef makes the reset reach
        ' the caller's variable even if EffectEstimate is a value type.
        estimate.Warping = 0.0
        estimate.TorsionConstant = 0.0
        estimate.Rigidity = 0.0
        estimate.Compliance = 0.0
        estimate.Flexibility = 0.0
        estimate.Hardening = 0.0
        estimate.Yield = 0.0
        estimate.Ultimate = 0.0
        estimate.Fatigue = 0.0
        estimate.Creep = 0.0
        estimate.Relaxation = 0.0
    End Sub

End Class
End Namespace
