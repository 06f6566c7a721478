Namespace ZENDEZO
''' <summary>
''' Working copies of the looks of a group sequential design, shared by the GS procedure classes.
''' The spending tables (PowerBoundaryTools) always read a look's BE spending function and its
''' TestAlpha, so the harm and futility boundaries are computed on copies whose BE holds BH, BFE
''' or BFH, with the futility copies spending TestBeta. The plain efficacy copy is CopyLooks.
''' </summary>
Module GSLookCopies

    ''' <summary>
    ''' Stores the design settings of look 0 (source) in the look of one stage (target): the
    ''' number of stages, the design, the hypothesis, the error levels and each look's own copy of
    ''' the four boundary spending functions.
    ''' </summary>
    Public Sub CopyLookSettings(ByRef source As GroupSequentialModule.LookType, ByRef target As GroupSequentialModule.LookType)
        target.GSDesign = source.GSDesign
        target.NumStages = source.NumStages
        target.NumStagesData = source.NumStagesData
        target.AlternativeHypo = source.AlternativeHypo
        target.AlternativeHypoHold = source.AlternativeHypoHold
        target.AltHypoStr = source.AltHypoStr
        target.Sides = source.Sides
        target.TestAlpha = source.TestAlpha
        target.TestAlphaHold = source.TestAlphaHold
        target.TestBeta = source.TestBeta
        target.TestBetaHold = source.TestBetaHold
        target.CIAlpha = source.CIAlpha
        target.CILimitType = source.CILimitType
        target.SigKType = source.SigKType
        target.SigStgType = source.SigStgType
        target.NIM = source.NIM
        target.k0 = source.k0
        target.BE = CType(source.BE.Clone(), GroupSequentialModule.SpendingFnType)
        target.BH = CType(source.BH.Clone(), GroupSequentialModule.SpendingFnType)
        target.BFE = CType(source.BFE.Clone(), GroupSequentialModule.SpendingFnType)
        target.BFH = CType(source.BFH.Clone(), GroupSequentialModule.SpendingFnType)
    End Sub

    ''' <summary>
    ''' Copies looks 0 to count with the harm (lower) spending function BH in place of BE.
    ''' </summary>
    Public Sub CopyHarmLooks(ByVal count As Integer, ByVal sides As Double, ByVal source() As GroupSequentialModule.LookType, ByRef target() As GroupSequentialModule.LookType)
        CopyLooks(count, sides, source, target)
        If target Is Nothing Then Exit Sub
        For i As Integer = 0 To System.Math.Min(count, target.Length - 1)
            target(i).BE = CType(target(i).BH.Clone(), GroupSequentialModule.SpendingFnType)
        Next
    End Sub

    ''' <summary>
    ''' Copies looks 0 to count with the futility spending function BFE in place of BE, spending
    ''' TestBeta.
    ''' </summary>
    Public Sub CopyFutilityLooks(ByVal count As Integer, ByVal sides As Double, ByVal source() As GroupSequentialModule.LookType, ByRef target() As GroupSequentialModule.LookType)
        CopyLooks(count, sides, source, target)
        If target Is Nothing Then Exit Sub
        For i As Integer = 0 To System.Math.Min(count, target.Length - 1)
            target(i).BE = CType(target(i).BFE.Clone(), GroupSequentialModule.SpendingFnType)
            target(i).TestAlpha = target(i).TestBeta
        Next
    End Sub

    ''' <summary>
    ''' Copies looks 0 to count with the harm futility spending function BFH in place of BE,
    ''' spending TestBeta.
    ''' </summary>
    Public Sub CopyHarmFutilityLooks(ByVal count As Integer, ByVal sides As Double, ByVal source() As GroupSequentialModule.LookType, ByRef target() As GroupSequentialModule.LookType)
        CopyLooks(count, sides, source, target)
        If target Is Nothing Then Exit Sub
        For i As Integer = 0 To System.Math.Min(count, target.Length - 1)
            target(i).BE = CType(target(i).BFH.Clone(), GroupSequentialModule.SpendingFnType)
            target(i).TestAlpha = target(i).TestBeta
        Next
    End Sub

End Module
End Namespace
