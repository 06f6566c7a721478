' Builds one summary section of the report through a fixed sequence of AutoReportModule calls:
' column layout, title, three header rows, two result rows, a footer, optional explanatory
' paragraphs and a closing layout step. Both result rows test the same interval, from InnerValue
' to Epsilon. The first tests it against Config.LowerLimit and Config.UpperLimit, and the second
' against minus and plus Deviation. Each outcome is stored in IsOutsideRange or PlotWidth, and
' later picks the wording of the matching paragraph, so the rows must be built before the
' paragraphs.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder9
	''' <summary>
	''' Reads shared class state such as Curves, the percent fields, Config and Deviation, and
	''' writes MidPoint, Epsilon, InnerValue and the two outcome flags back to fields.
	''' </summary>
	Private Sub BuildSummary()
		' Column justifications come from the ruler at index 5 and are applied before any row is
		' added.
		Call AutoReportModule.ApplyRulerJustifications(_rulers(5), HeTestOptions)
		Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(637792), 0, HeTestOptions)
		' Each of the three header calls takes six cell texts, each followed by a 0, then
		' HeTestOptions; here XAxisLabel is appended to the third and fourth cells.
		Call AutoReportModule.Invoke("", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(370220) + XAxisLabel, 0, StringTable.ReadString(370291) + XAxisLabel, 0, StringTable.ReadString(85614), 0, StringTable.ReadString(993712), 0, HeTestOptions)
		Call AutoReportModule.Invoke("", 0, StringTable.ReadString(993689), 0, StringTable.ReadString(865795), 0, StringTable.ReadString(865795), 0, StringTable.ReadString(993689), 0, StringTable.ReadString(993689), 0, HeTestOptions)
		' FileName fills the last cell of the third header row.
		Call AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, FileName, 0, HeTestOptions)
		' MidPoint is the average of the two curves' means; means of 40 and 60 give 50.
		MidPoint = (Curves(1).Points(1).Mean + Curves(2).Points(2).Mean) / 2
		' When DegreesOfFreedom is true, the percents scale MidPoint: with MidPoint 50,
		' OuterPercent 20 and BottomPercent -20, Epsilon is 10 and InnerValue is -10. Otherwise
		' the percent fields are used directly as the bounds.
		If DegreesOfFreedom Then
			Epsilon = MidPoint * (OuterPercent / 100)
			InnerValue = MidPoint * (BottomPercent / 100)
		Else
			Epsilon = OuterPercent
			InnerValue = BottomPercent
		End If
		' Indices 0 to 7 exist, but only 1 to 6 are filled: a label, the lower bound, two limits,
		' the upper bound and a verdict text.
		ControlItems = New Object(7) {}
		ControlItems(1) = StringTable.ReadString(1003262)
		ControlItems(2) = ListSamples.FormatNumberValue(InnerValue, NumberFormat)
		ControlItems(3) = ListSamples.FormatNumberValue(Config.LowerLimit, NumberFormat)
		ControlItems(4) = ListSamples.FormatNumberValue(Config.UpperLimit, NumberFormat)
		ControlItems(5) = ListSamples.FormatNumberValue(Epsilon, NumberFormat)
		' And evaluates both sides, and the flag is 1 only when the interval strictly encloses
		' both limits. InnerValue -10 and Epsilon 10 against limits -5 and 5 give 1, while a limit
		' equal to a bound gives 0.
		If InnerValue < Config.LowerLimit And Epsilon > Config.UpperLimit Then
			ControlItems(6) = StringTable.ReadString(202321)
			IsOutsideRange = 1
		Else
			ControlItems(6) = StringTable.ReadString(202328)
			IsOutsideRange = 0
		End If
		' The last three value cells pass DefaultFlag where the first three pass 0.
		Call AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, HeTestOptions, "", 0)
		' The second row reuses the same array and interval but compares it with the symmetric
		' range from minus Deviation to Deviation, and records the result in PlotWidth.
		ControlItems(1) = StringTable.ReadString(1003289)
		ControlItems(2) = ListSamples.FormatNumberValue(InnerValue, NumberFormat)
		ControlItems(3) = ListSamples.FormatNumberValue(-Deviation, NumberFormat)
		ControlItems(4) = ListSamples.FormatNumberValue(Deviation, NumberFormat)
		ControlItems(5) = ListSamples.FormatNumberValue(Epsilon, NumberFormat)
		If InnerValue < -Deviation And Epsilon > Deviation Then
			ControlItems(6) = StringTable.ReadString(202321)
			PlotWidth = 1
		Else
			ControlItems(6) = StringTable.ReadString(202328)
			SecondIndex = 0
			PlotWidth = 0
		End If
		Call AutoReportModule.AppendValues(ControlItems(1), 0, ControlItems(2), 0, ControlItems(3), 0, ControlItems(4), DefaultFlag, ControlItems(5), DefaultFlag, ControlItems(6), DefaultFlag, HeTestOptions, "", 0)

		' The footer joins CriticalValue and Statistic, each formatted with CoordinateFormat,
		' between three table strings.
		Call AutoReportModule.AddFooterText(StringTable.ReadString(1004504) & Format(CriticalValue, CoordinateFormat) & StringTable.ReadString(1004549) & Format(Statistic, CoordinateFormat) & StringTable.ReadString(201514), 0, HeTestOptions, 0)
		' Paragraphs are written only when both curves have at least one Stats entry and
		' ColumnWidth is nonzero; otherwise the section ends after the footer.
		If Curves(1).Stats.Count > 0 And Curves(2).Stats.Count > 0 And ColumnWidth <> 0 Then
			_messageParts = New Object(1) {}
			' The template is joined from five table strings. Each ReplaceWithFallback call takes
			' the running text, a token, a replacement and a fallback, and its result becomes the
			' new text, so the calls chain in order.
			_messageParts(1) = StringTable.ReadString(1003345)
			_messageParts(1) &= StringTable.ReadString(1004570)
			_messageParts(1) &= StringTable.ReadString(1003628)
			_messageParts(1) &= StringTable.ReadString(1003719)
			_messageParts(1) &= StringTable.ReadString(1003885)
			' IsOutsideRange, set by the first row, chooses the pair of phrases for the two
			' verdict tokens, so the paragraph agrees with that row.
			If IsOutsideRange = 1 Then
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567014), StringTable.ReadString(1004031), StringTable.ReadString(5922))
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567198), StringTable.ReadString(1004060), StringTable.ReadString(5922))
			Else
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567014), StringTable.ReadString(1004083), StringTable.ReadString(5922))
				_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(567198), StringTable.ReadString(1004132), StringTable.ReadString(5922))
			End If
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997894), CStr(Curves(1).Stats.Count), StringTable.ReadString(5922))
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997903), CStr(Curves(2).Stats.Count), StringTable.ReadString(5922))
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(566928), Format(ResidualValue, ""), "")
			' The limit and bound tokens get the same NumberFormat text shown in the first row,
			' with an empty fallback.
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004163), ListSamples.FormatNumberValue(Config.LowerLimit, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004172), ListSamples.FormatNumberValue(Config.UpperLimit, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(912174), ListSamples.FormatNumberValue(InnerValue, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004181), ListSamples.FormatNumberValue(Epsilon, NumberFormat), "")
			Call AutoReportModule.AddDefinitionParts(_messageParts(1), HeTestOptions, 0)
			' An empty definition part separates the two paragraphs.
			Call AutoReportModule.AddDefinitionParts("", HeTestOptions, 0)
			' The second template differs from the first only in its second piece. Its verdict
			' follows PlotWidth, and its limits come from the Deviation range.
			_messageParts(1) = StringTable.ReadString(1003345)
			_messageParts(1) &= StringTable.ReadString(1004742)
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
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997894), CStr(Curves(1).Stats.Count), StringTable.ReadString(5922))
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(997903), CStr(Curves(2).Stats.Count), StringTable.ReadString(5922))
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(566928), Format(ResidualValue, ""), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004163), ListSamples.FormatNumberValue(-Deviation, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004172), ListSamples.FormatNumberValue(Deviation, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(912174), ListSamples.FormatNumberValue(InnerValue, NumberFormat), "")
			_messageParts(1) = ListSamples.ReplaceWithFallback(_messageParts(1), StringTable.ReadString(1004181), ListSamples.FormatNumberValue(Epsilon, NumberFormat), "")
			Call AutoReportModule.AddDefinitionParts(_messageParts(1), HeTestOptions, 0)
		End If

		' Layout is applied once, after all content has been added, with the literal arguments
		' passed as they stand.
		Call AutoReportModule.ApplyKeepTogetherLayout(HeTestOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
	End Sub
End Class
End Namespace
