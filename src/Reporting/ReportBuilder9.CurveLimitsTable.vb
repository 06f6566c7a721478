' Builds one report table that shows an interval around a midpoint as percentages and checks it
' against three pairs of limits, one row per pair, then can add one note per row. BuildReport3
' reads shared class state (Curves, Config, Deviation, ResidualValue, the percentages,
' HeTestOptions) and leaves its results in fields such as MidPoint, Epsilon, InnerValue, Alpha and
' Gamma. The flags IsOutsideRange, PlotWidth and PlotHeight are set while rows are built and later
' choose each note's wording, so rows must come before notes. Output goes to AutoReportModule in a
' fixed order: header, rows, notes, layout.
Imports System.Math
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder9
	Private Sub BuildReport3()

		'Initialize output
		AutoReportModule.ApplyRulerJustifications(_rulers(5), HeTestOptions)
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(637944), 0, HeTestOptions)

		' Three header rows are written. XAxisLabel is appended to two captions of the first row,
		' and FileName fills the last cell of the third row.
		AutoReportModule.Invoke("", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(370220) & XAxisLabel, 0, StringTable.ReadString(370291) & XAxisLabel, 0, StringTable.ReadString(85614), 0, StringTable.ReadString(993712), 0, HeTestOptions)
		AutoReportModule.Invoke("", 0, StringTable.ReadString(993689), 0, StringTable.ReadString(865795), 0, StringTable.ReadString(865795), 0, StringTable.ReadString(993689), 0, StringTable.ReadString(993689), 0, HeTestOptions)
		AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, FileName, 0, HeTestOptions)

		'Calculations
		MidPoint = (Curves(1).Variables(1).Mean + Curves(2).Variables(2).Mean) / 2
		' MidPoint averages the mean of variable 1 of curve 1 and the mean of variable 2 of curve
		' 2. With DegreesOfFreedom nonzero, the percentages are taken of MidPoint: MidPoint 200
		' and OuterPercent 10 give Epsilon 20. With zero, the two percentages are used as they
		' stand.
		If DegreesOfFreedom <> 0 Then
			Epsilon = MidPoint * (OuterPercent / 100)
			InnerValue = MidPoint * (BottomPercent / 100)
		Else
			Epsilon = OuterPercent
			InnerValue = BottomPercent
		End If

		' Slots 1 to 6 are used. The same array serves every row and is overwritten before each
		' AppendValues.
		ReDim ControlItems(7)

		ControlItems(1) = StringTable.ReadString(1003262)
		' Each value x is printed as (x / MidPoint + 1) * 100, a percentage of MidPoint. With
		' MidPoint 200, InnerValue -20 prints 90 and Epsilon 20 prints 110. Every such cell
		' depends on MidPoint being nonzero.
		ControlItems(2) = ListSamples.FormatNumberValue(((InnerValue / MidPoint) + 1) * 100, NumberFormat)
		ControlItems(3) = ListSamples.FormatNumberValue(((Config.LowerLimit / MidPoint) + 1) * 100, NumberFormat)
		ControlItems(4) = ListSamples.FormatNumberValue(((Config.UpperLimit / MidPoint) + 1) * 100, NumberFormat)
		ControlItems(5) = ListSamples.FormatNumberValue(((Epsilon / MidPoint) + 1) * 100, NumberFormat)
		' The result is 1 only when both limits lie strictly beyond Config.LowerLimit and Config.UpperLimit.
		' A limit equal to a bound counts as not outside. IsOutsideRange picks the wording of the
		' first note.
		If InnerValue < Config.LowerLimit And Epsilon > Config.UpperLimit Then
			ControlItems(6) = StringTable.ReadString(202321)
			IsOutsideRange = 1
		Else
			ControlItems(6) = StringTable.ReadString(202328)
			IsOutsideRange = 0
		End If

		' The label and the first two values pass 0, and the last three cells pass DefaultFlag.
		AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, HeTestOptions, "", 0)

		ControlItems(1) = StringTable.ReadString(1003289)
		ControlItems(2) = ListSamples.FormatNumberValue(((InnerValue / MidPoint) + 1) * 100, NumberFormat)
		' The second row tests the same two limits against the symmetric bounds -Deviation and
		' +Deviation. PlotWidth records the result, with the same strict comparison as the first
		' row.
		ControlItems(3) = ListSamples.FormatNumberValue(((-Deviation / MidPoint) + 1) * 100, NumberFormat)
		ControlItems(4) = ListSamples.FormatNumberValue(((Deviation / MidPoint) + 1) * 100, NumberFormat)
		ControlItems(5) = ListSamples.FormatNumberValue(((Epsilon / MidPoint) + 1) * 100, NumberFormat)
		If InnerValue < -Deviation And Epsilon > Deviation Then
			ControlItems(6) = StringTable.ReadString(202321)
			PlotWidth = 1
		Else
			ControlItems(6) = StringTable.ReadString(202328)
			PlotWidth = 0
		End If

		AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, HeTestOptions, "", 0)

		' Threshold is a quarter of 1/n1 + 1/n2, using the counts of variable 1 of both curves:
		' counts 10 and 10 give 0.05. MedianValue is n1 + n2 - 2, here 18, and divides the three
		' pooled sums below.
		Threshold = (1 / Curves(1).Variables(1).Count + 1 / Curves(2).Variables(1).Count) / 4

		Scale = (Curves(1).Variables(1).Mean + Curves(2).Variables(2).Mean) / 2
		' Scale repeats the MidPoint formula, and Shift averages the two crossed means.
		Shift = (Curves(1).Variables(2).Mean + Curves(2).Variables(1).Mean) / 2

		MedianValue = Curves(1).Variables(1).Count + Curves(2).Variables(1).Count - 2

		Correlation = (Curves(1).Variables(1).Value05 + Curves(2).Variables(1).Value07) / MedianValue
		Bandwidth = (Curves(1).Variables(1).Value07 + Curves(2).Variables(1).Value05) / MedianValue
		RSquared = (Curves(2).Variables(1).Value06 + Curves(1).Variables(1).Value06) / MedianValue

		' MaxX is the DistributionFunctions quantile at 1 - ResidualValue, with MedianValue passed
		' as the second argument.
		MaxX = DistributionFunctions.ComputeQuantile(1 - ResidualValue, MedianValue)

		' Each mean is divided by Sqrt(Threshold * pooled value). The third row gets bounds only
		' when both results exceed MaxX.
		Probability = Scale / Sqrt(Threshold * Correlation)
		Quantile = Shift / Sqrt(Threshold * Bandwidth)

		' A fresh array leaves cells 3, 4 and 6 empty when either test below fails or MinimumValue
		' is zero. In that case PlotHeight, Alpha and Gamma keep whatever values they had before.
		ReDim ControlItems(7)
		ControlItems(1) = StringTable.ReadString(1003316)
		ControlItems(2) = ListSamples.FormatNumberValue(((InnerValue / MidPoint) + 1) * 100, NumberFormat)
		ControlItems(5) = ListSamples.FormatNumberValue(((Epsilon / MidPoint) + 1) * 100, NumberFormat)
		If MaxX < Probability And MaxX < Quantile Then
			' Alpha and Gamma are the roots of MinimumValue*r^2 + 2*MaximumValue*r +
			' StandardDeviation = 0, as ratios rather than percentages. For example, 4, -4 and 3
			' give 16 - 12 = 4 under the root, so the roots are 0.5 and 1.5, printed as 50 and
			' 150. Abs keeps the Sqrt argument non-negative, and Alpha is the smaller root only
			' when MinimumValue is positive.
			ScaleValue = Threshold * MaxX * MaxX
			MinimumValue = Scale * Scale - ScaleValue * Correlation
			MaximumValue = ScaleValue * RSquared - Scale * Shift
			StandardDeviation = Shift * Shift - ScaleValue * Bandwidth
			If MinimumValue <> 0 Then
				Alpha = (-MaximumValue - Sqrt(Abs(MaximumValue * MaximumValue - MinimumValue * StandardDeviation))) / MinimumValue
				Gamma = (-MaximumValue + Sqrt(Abs(MaximumValue * MaximumValue - MinimumValue * StandardDeviation))) / MinimumValue
				ControlItems(3) = ListSamples.FormatNumberValue(Alpha * 100, NumberFormat)
				ControlItems(4) = ListSamples.FormatNumberValue(Gamma * 100, NumberFormat)

				' The limits are compared on the ratio scale (x / MidPoint + 1), the same scale as
				' Alpha and Gamma. PlotHeight takes 1 only when both lie strictly outside.
				If (InnerValue / MidPoint) + 1 < Alpha And (Epsilon / MidPoint) + 1 > Gamma Then
					ControlItems(6) = StringTable.ReadString(202321)
					PlotHeight = 1
				Else
					ControlItems(6) = StringTable.ReadString(202328)
					PlotHeight = 0
				End If
			End If
		End If
		AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, HeTestOptions, "", 0)

		' Notes are written only when both curves have totals and ColumnWidth is nonzero. Each
		' note joins five table strings and then fills placeholders one at a time. The last
		' argument to ReplaceWithFallback is a table string for wording and counts, and empty for
		' numbers.
		If Curves(1).Totals.Count > 0 And Curves(2).Totals.Count > 0 And Not (ColumnWidth = 0) Then
			ReDim _messageParts(1)
			_messageParts(1) = StringTable.ReadString(1003345)
			_messageParts(1) &= StringTable.ReadString(1003466)
			_messageParts(1) &= StringTable.ReadString(1003628)
			_messageParts(1) &= StringTable.ReadString(1003719)
			_messageParts(1) &= StringTable.ReadString(1003885)

			' IsOutsideRange selects one of two pairs of texts for the same two placeholders. The
			' percentages below use the row formula, so the note and the first row print the same
			' figures.
			If IsOutsideRange = 1 Then
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567014), StringTable.ReadString(1004031), StringTable.ReadString(5922))
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567198), StringTable.ReadString(1004060), StringTable.ReadString(5922))
			Else
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567014), StringTable.ReadString(1004083), StringTable.ReadString(5922))
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567198), StringTable.ReadString(1004132), StringTable.ReadString(5922))
			End If
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997894), CStr(Curves(1).Totals.Count), StringTable.ReadString(5922))
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997903), CStr(Curves(2).Totals.Count), StringTable.ReadString(5922))
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(566928), Format(ResidualValue, ""), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004163), ListSamples.FormatNumberValue(((Config.LowerLimit / MidPoint) + 1) * 100, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004172), ListSamples.FormatNumberValue(((Config.UpperLimit / MidPoint) + 1) * 100, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(912174), ListSamples.FormatNumberValue(((InnerValue / MidPoint) + 1) * 100, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004181), ListSamples.FormatNumberValue(((Epsilon / MidPoint) + 1) * 100, NumberFormat), "")
			AutoReportModule.AddDefinitionParts(_messageParts(1), HeTestOptions, 0)
			' An empty definition part separates this note from the next. The third note is not
			' followed by one.
			AutoReportModule.AddDefinitionParts("", HeTestOptions, 0)

			' The second note differs from the first in its second fragment, in the flag PlotWidth
			' that picks its wording, and in its bounds.
			_messageParts(1) = StringTable.ReadString(1003345)
			_messageParts(1) &= StringTable.ReadString(1004190)
			_messageParts(1) &= StringTable.ReadString(1003628)
			_messageParts(1) &= StringTable.ReadString(1003719)
			_messageParts(1) &= StringTable.ReadString(1003885)
			If PlotWidth = 1 Then
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567014), StringTable.ReadString(1004031), StringTable.ReadString(5922))
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567198), StringTable.ReadString(1004060), StringTable.ReadString(5922))
			Else
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567014), StringTable.ReadString(1004083), StringTable.ReadString(5922))
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567198), StringTable.ReadString(1004132), StringTable.ReadString(5922))
			End If
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997894), CStr(Curves(1).Totals.Count), StringTable.ReadString(5922))
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997903), CStr(Curves(2).Totals.Count), StringTable.ReadString(5922))
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(566928), Format(ResidualValue, ""), "")
			' This note reports the symmetric Deviation bounds in place of Config.LowerLimit and
			' Config.UpperLimit. It keeps the same placeholders as the first note.
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004163), ListSamples.FormatNumberValue(((-Deviation / MidPoint) + 1) * 100, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004172), ListSamples.FormatNumberValue(((Deviation / MidPoint) + 1) * 100, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(912174), ListSamples.FormatNumberValue(((InnerValue / MidPoint) + 1) * 100, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004181), ListSamples.FormatNumberValue(((Epsilon / MidPoint) + 1) * 100, NumberFormat), "")
			AutoReportModule.AddDefinitionParts(_messageParts(1), HeTestOptions, 0)
			AutoReportModule.AddDefinitionParts("", HeTestOptions, 0)

			' The third note is chosen by PlotHeight and prints Alpha and Gamma times 100
			' directly, because they are already ratios.
			_messageParts(1) = StringTable.ReadString(1003345)
			_messageParts(1) &= StringTable.ReadString(1004348)
			_messageParts(1) &= StringTable.ReadString(1003628)
			_messageParts(1) &= StringTable.ReadString(1003719)
			_messageParts(1) &= StringTable.ReadString(1003885)
			If PlotHeight = 1 Then
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567014), StringTable.ReadString(1004031), StringTable.ReadString(5922))
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567198), StringTable.ReadString(1004060), StringTable.ReadString(5922))
			Else
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567014), StringTable.ReadString(1004083), StringTable.ReadString(5922))
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567198), StringTable.ReadString(1004132), StringTable.ReadString(5922))
			End If
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997894), CStr(Curves(1).Totals.Count), StringTable.ReadString(5922))
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997903), CStr(Curves(2).Totals.Count), StringTable.ReadString(5922))
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(566928), Format(ResidualValue, ""), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004163), ListSamples.FormatNumberValue(Alpha * 100, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004172), ListSamples.FormatNumberValue(Gamma * 100, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(912174), ListSamples.FormatNumberValue(((InnerValue / MidPoint) + 1) * 100, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004181), ListSamples.FormatNumberValue(((Epsilon / MidPoint) + 1) * 100, NumberFormat), "")
			AutoReportModule.AddDefinitionParts(_messageParts(1), HeTestOptions, 0)

		End If

		' The block is laid out with a fixed title and fixed sizes. This runs whether or not any
		' notes were added.
		AutoReportModule.ApplyKeepTogetherLayout(HeTestOptions, MatrixPrintHelpers.Defaults.Left, True, "Table 8:  F-Test for Standard Deviation Effect of Drug and Dependent Measures", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
End Class
End Namespace
