Namespace Reporting
	Partial Friend NotInheritable Class ConfidenceBoundCalculator

		''' <summary>
		''' Runs the bioequivalence tests of EventCount in TrialCount against both equivalence
		''' limits before a bound table is written: HypoEightLower to HypoFourteenLower test
		''' against LowerBoundA and HypoFifteenLower to HypoTwentyOneLower against UpperBoundA, each
		''' seven in the order ComputeBounds fills them (exact, corrected null and sample
		''' probabilities, corrected null and sample z, null z, null probabilities). The one-sided
		''' (sides = 1) and two-sided (sides = 2) tables read the same records and differ only in
		''' how they classify them.
		''' </summary>
		Private Sub Do_EP_LowerUpper_Bioeq2(ByVal sides As Integer, ByVal cnstNo As Integer)
			ComputeBounds(LowerBoundA, HypoEightLower, HypoNineLower, HypoTenLower, HypoElevenLower, HypoTwelveLower, HypoThirteenLower, HypoFourteenLower)
			ComputeBounds(UpperBoundA, HypoFifteenLower, HypoSixteenLower, HypoSeventeenLower, HypoEighteenLower, HypoNineteenLower, HypoTwentyLower, HypoTwentyOneLower)
		End Sub

	End Class
End Namespace
