Namespace Reporting
Partial Module AxisScaling2

	''' <summary>
	''' Lance-Williams update after clusters MinJ and MinK merge. For another cluster, d1 (at
	''' row1, col1) is its distance to MinJ and d2 (at row2, col2) its distance to MinK; the merged
	''' cluster, kept under MinJ, gets FirstSlope*d1 + SecondSlope*d2 + Beta*DistanceIJ +
	''' GStatistic*|d1 - d2| with the coefficients UpdateDistancesAfterMerge's caller set for the
	''' linkage, and the MinK entry is retired with MaxDistReset.
	''' </summary>
	Private Sub UpdateDistances(ByRef dendro As AnalysisModels.DblDendro1Type, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
		Dim d1 As Double = dendro.DistMat(row1, col1)
		Dim d2 As Double = dendro.DistMat(row2, col2)
		dendro.DistMat(row1, col1) = dendro.FirstSlope * d1 + dendro.SecondSlope * d2 + dendro.Beta * dendro.DistanceIJ + dendro.GStatistic * Math.Abs(d1 - d2)
		dendro.DistMat(row2, col2) = dendro.MaxDistReset
	End Sub

End Module
End Namespace
