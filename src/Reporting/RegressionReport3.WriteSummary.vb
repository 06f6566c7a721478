' Fills three report text blocks, e(1) through e(3), from the regression results in d, leaving
' e(0) and any later elements untouched. Each block is built the same way: string-table fragments
' are joined into a template, then placeholders are replaced one at a time with values from d.
' Each value is formatted with the format field for its kind. The array must reach at least index
' 3.
Namespace Reporting
Partial Module RegressionReport3


    Public Sub WriteSummary(ByRef d As RegressionTypes.LinRegType, ByRef e() As String)

        ' Assigning here, rather than appending, discards whatever e(1) held. All six fragments
        ' are joined before any replacement runs, so the assembled template is complete when the
        ' replacements start.
        e(1) = StringTable.ReadString(1184979)
        e(1) = e(1) & StringTable.ReadString(1185096)
        e(1) = e(1) & StringTable.ReadString(1185354)
        e(1) = e(1) & StringTable.ReadString(1185471)
        e(1) = e(1) & StringTable.ReadString(1185679)
        e(1) = e(1) & StringTable.ReadString(1185919)
        ' The sample count goes in through CStr, so unlike the statistics below it gets no number
        ' format.
        e(1) = ListSamples.ReplaceWithFallback(e(1), StringTable.ReadString(567102), CStr(d.SampleCount), StringTable.ReadString(388180))
        ' Both variable labels come from Collab, indexed by the partition fields: Y on this line,
        ' X on the next.
        e(1) = ListSamples.ReplaceWithFallback(e(1), StringTable.ReadString(207165), d.Collab(d.YPartition), StringTable.ReadString(388180))
        e(1) = ListSamples.ReplaceWithFallback(e(1), StringTable.ReadString(564971), d.Collab(d.XPartition), StringTable.ReadString(388180))
        ' Both standard errors and both coefficients use FormatSlope, while Corr and RSquared
        ' below use FormatRSquared.
        e(1) = ListSamples.ReplaceWithFallback(e(1), StringTable.ReadString(1186006), ListSamples.FormatNumberValue(d.SeBeta(0), d.FormatSlope), StringTable.ReadString(388180))
        e(1) = ListSamples.ReplaceWithFallback(e(1), StringTable.ReadString(1186017), ListSamples.FormatNumberValue(d.SeBeta(1), d.FormatSlope), StringTable.ReadString(388180))
        e(1) = ListSamples.ReplaceWithFallback(e(1), StringTable.ReadString(1186028), ListSamples.FormatNumberValue(d.Beta(0), d.FormatSlope), StringTable.ReadString(388180))
        e(1) = ListSamples.ReplaceWithFallback(e(1), StringTable.ReadString(912165), ListSamples.FormatNumberValue(d.Beta(1), d.FormatSlope), StringTable.ReadString(388180))
        e(1) = ListSamples.ReplaceWithFallback(e(1), StringTable.ReadString(567130), ListSamples.FormatNumberValue(d.Corr, d.FormatRSquared), StringTable.ReadString(388180))
        e(1) = ListSamples.ReplaceWithFallback(e(1), StringTable.ReadString(1186037), ListSamples.FormatNumberValue(d.RSquared, d.FormatRSquared), StringTable.ReadString(388180))

        e(2) = StringTable.ReadString(1186046)
        e(2) = e(2) & StringTable.ReadString(1186194)
        e(2) = e(2) & StringTable.ReadString(1186372)
        ' Only the index-1 entries of TValue and TProb are reported, the same index as Beta(1).
        e(2) = ListSamples.ReplaceWithFallback(e(2), StringTable.ReadString(564964), ListSamples.FormatNumberValue(d.TValue(1), d.FormatTStatistic), StringTable.ReadString(388180))
        e(2) = ListSamples.ReplaceWithFallback(e(2), StringTable.ReadString(566928), ListSamples.FormatNumberValue(d.Alpha, d.FormatProbability), StringTable.ReadString(388180))
        e(2) = ListSamples.ReplaceWithFallback(e(2), StringTable.ReadString(567116), ListSamples.FormatNumberValue(d.TProb(1), d.FormatProbability), StringTable.ReadString(388180))
        ' The comparison is strict: with Alpha at 0.05, a TProb(1) of 0.03 takes the first branch,
        ' but exactly 0.05 takes the Else. Both branches fill the same two placeholders, only with
        ' different string-table texts, so neither is left unreplaced.
        If d.TProb(1) < d.Alpha Then
            e(2) = ListSamples.ReplaceWithFallback(e(2), StringTable.ReadString(565694), StringTable.ReadString(998581), StringTable.ReadString(388180))
            e(2) = ListSamples.ReplaceWithFallback(e(2), StringTable.ReadString(1186423), StringTable.ReadString(244246), StringTable.ReadString(388180))
        Else
            e(2) = ListSamples.ReplaceWithFallback(e(2), StringTable.ReadString(565694), StringTable.ReadString(1186436), StringTable.ReadString(388180))
            e(2) = ListSamples.ReplaceWithFallback(e(2), StringTable.ReadString(1186423), StringTable.ReadString(244249), StringTable.ReadString(388180))
        End If

        e(3) = StringTable.ReadString(1186461)
        e(3) = e(3) & StringTable.ReadString(1186665)
        e(3) = e(3) & StringTable.ReadString(1186726)
        e(3) = e(3) & StringTable.ReadString(1186946)
        ' This block reuses the placeholder keys that e(1) used for Beta(0) and Beta(1), and pairs
        ' each coefficient with its BetaLCL and BetaUCL bounds.
        e(3) = ListSamples.ReplaceWithFallback(e(3), StringTable.ReadString(1186028), ListSamples.FormatNumberValue(d.Beta(0), d.FormatSlope), StringTable.ReadString(388180))
        e(3) = ListSamples.ReplaceWithFallback(e(3), StringTable.ReadString(1187007), ListSamples.FormatNumberValue(d.BetaLCL(0), d.FormatSlope), StringTable.ReadString(388180))
        e(3) = ListSamples.ReplaceWithFallback(e(3), StringTable.ReadString(1187018), ListSamples.FormatNumberValue(d.BetaUCL(0), d.FormatSlope), StringTable.ReadString(388180))
        e(3) = ListSamples.ReplaceWithFallback(e(3), StringTable.ReadString(912165), ListSamples.FormatNumberValue(d.Beta(1), d.FormatSlope), StringTable.ReadString(388180))
        e(3) = ListSamples.ReplaceWithFallback(e(3), StringTable.ReadString(1187029), ListSamples.FormatNumberValue(d.BetaLCL(1), d.FormatSlope), StringTable.ReadString(388180))
        e(3) = ListSamples.ReplaceWithFallback(e(3), StringTable.ReadString(1187040), ListSamples.FormatNumberValue(d.BetaUCL(1), d.FormatSlope), StringTable.ReadString(388180))
        ' AlphaCLStr is already text, so it is inserted without FormatNumberValue.
        e(3) = ListSamples.ReplaceWithFallback(e(3), StringTable.ReadString(1187051), d.AlphaCLStr, StringTable.ReadString(388180))

    End Sub

End Module
End Namespace
