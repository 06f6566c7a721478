' Writes one report table of observations for the primary cell, with both the section list and the
' columns chosen by PrimaryCell.ReportType. Each observation number from 1 to
' LikelihoodCounts.Total is mapped through ObsIndex to an entry in ObservedValues and turned into
' a row. The row is appended only if the filter for the report type admits it. BuildReport runs
' just before the first admitted row, and Repeat counts the rows written. After the loop,
' residual-style types get column spacings, and the block gets a keep-together layout whose kind
' depends on Slot.
Namespace Reporting
Partial Friend NotInheritable Class AreaCalculator
	Private Sub WriteObservationRows()
		' i and j always get the same value here; report types 11 to 13 match no case and get no
		' section list.
		Dim i, j As Integer
		
		Select Case PrimaryCell.ReportType
		Case 1
			' For type 1, nothing at all is written when Capacity already exceeds DefaultRowHeight
			' on entry; the loop below then reuses Capacity as the observation index.
			If Capacity > GlobalSettings.DefaultRowHeight Then Exit Sub
			i = 8
			j = 8
			Call AutoReportModule.WriteSectionList(i, j, Bands, _sections)
		Case 2
			i = 9
			j = 9
			Call AutoReportModule.WriteSectionList(i, j, Bands, _sections)
		Case 3
			i = 10
			j = 10
			Call AutoReportModule.WriteSectionList(i, j, Bands, _sections)
		Case 4
			i = 12
			j = 12
			Call AutoReportModule.WriteSectionList(i, j, Bands, _sections)
		Case 5
			i = 13
			j = 13
			Call AutoReportModule.WriteSectionList(i, j, Bands, _sections)
		Case 6
			i = 14
			j = 14
			Call AutoReportModule.WriteSectionList(i, j, Bands, _sections)
		Case 7
			i = 15
			j = 15
			Call AutoReportModule.WriteSectionList(i, j, Bands, _sections)
		Case 8
			i = 16
			j = 16
			Call AutoReportModule.WriteSectionList(i, j, Bands, _sections)
		Case 9
			i = 17
			j = 17
			Call AutoReportModule.WriteSectionList(i, j, Bands, _sections)
		Case 10
			i = 18
			j = 18
			Call AutoReportModule.WriteSectionList(i, j, Bands, _sections)
		Case 14, 15, 16
			i = 15
			j = 15
			Call AutoReportModule.WriteSectionList(i, j, Bands, _sections)
		End Select
		
		' Zero means no row has been appended yet, so BuildReport has not run for this table.
		Repeat = 0
		
		For Page = 1 To PrimaryCell.LikelihoodCounts.Total
			' Waiting
			If (Page Mod 50) = 0 Then Call ChartHelpers.PollForCancel()
			Capacity = PrimaryCell.ObsIndex(Page)
			' An index of zero means the observation has no entry and is skipped.
			If Capacity > 0 Then
				' Slots 0 to 8; slot 0 is never filled, and AppendValues reads slots 1 to 8.
				_rowValues = New Object(8) {}
				_rowValues(1) = Page
				If PrimaryCell.RowIncluded(Page) = 0 Then _rowValues(1) = _rowValues(1) & StringTable.ReadString(306729)
				' Gap becomes 1 only when an observed category exists and differs from the
				' predicted group; report types 2, 5 and 15 write only those rows.
				Gap = 0
				With ObservedValues(Capacity)
					If .CI(0) > 0 Then
						_rowValues(2) = PrimaryCell.Model.Cat(0).C(.CI(0))
						If .CI(0) <> .PredGroup Then
							_rowValues(1) = _rowValues(1) & StringTable.ReadString(195739)
							Gap = 1
						End If
					End If
					' Without a predicted group, slots 3 to 8 stay empty, but the row may still be
					' written.
					If .PredGroup > 0 Then
						Select Case PrimaryCell.ReportType
						Case 1 To 3
							'Predictors Y values
							_rowValues(3) = PrimaryCell.Model.Cat(0).C(.PredGroup)
							_rowValues(4) = ListSamples.FormatNumberValue(.Pred(.PredGroup).Value, UnitName)
							If PrimaryCell.CategoryCount = 2 Then
								_rowValues(5) = ListSamples.FormatNumberValue(.Pred(.PredGroup).Lower, UnitName)
								_rowValues(6) = ListSamples.FormatNumberValue(.Pred(.PredGroup).Upper, UnitName)
							End If
						Case 4 To 6
							' One column per category from FirstCategory to LastCategory, starting at slot 3.
							' Only six categories fit in slots 3 to 8.
							SampleSize = 2
							' e.g. FirstCategory 2 and LastCategory 4 fill slots 3, 4 and 5.
							For ColumnCount = FirstCategory To LastCategory
								SampleSize = SampleSize + 1
								_rowValues(SampleSize) = ListSamples.FormatNumberValue(.Pred(ColumnCount).Value, UnitName)
							Next ColumnCount
						Case 14 To 16
							SampleSize = 2
							For ColumnCount = FirstCategory To LastCategory
								SampleSize = SampleSize + 1
								' Observed minus predicted: with observed category 2 and Pred(2)
								' 0.7, column 2 shows 0.3, and every other column shows minus its
								' prediction.
								If .CI(0) = ColumnCount Then
									Spread = 1.0
								Else
									Spread = 0.0
								End If
								_rowValues(SampleSize) = ListSamples.FormatNumberValue(Spread - .Pred(ColumnCount).Value, UnitName)
							Next ColumnCount
						Case 7
							'Residuals
							_rowValues(3) = ListSamples.FormatNumberValue(.ResidP, UnitName)
							_rowValues(4) = ListSamples.BuildBarGauge(Math.Abs(.ResidP), PrimaryCell.ResidPMinMax, 15)
							_rowValues(5) = ListSamples.FormatNumberValue(.ResidD, UnitName)
							_rowValues(6) = ListSamples.BuildBarGauge(Math.Abs(.ResidD), PrimaryCell.ResidDMinMax, 15)
							' Weight starts at 0, so it is the largest hat over all categories,
							' never below zero; e.g. hats 0.1, 0.4 and 0.2 give 0.4.
							Weight = 0
							For ColumnCount = 1 To PrimaryCell.CategoryCount
								If .Hat(ColumnCount) > Weight Then Weight = .Hat(ColumnCount)
							Next ColumnCount
							_rowValues(7) = ListSamples.FormatNumberValue(Weight, UnitName)
							_rowValues(8) = ListSamples.BuildBarGauge(Math.Abs(Weight), PrimaryCell.HatMinMax, 15)
						Case 8
							' Each variable takes a value slot and a gauge slot: 3/4, 5/6, 7/8, so
							' three variables fill the row.
							SampleSize = 1
							For ColumnCount = FirstVar To LastVar
								SampleSize = SampleSize + 2
								_rowValues(SampleSize) = ListSamples.FormatNumberValue(.DFBeta(CategoryIndex, ColumnCount), FooterText)
								
								_rowValues(SampleSize + 1) = ListSamples.BuildBarGauge(Math.Abs(.DFBeta(CategoryIndex, ColumnCount)), PrimaryCell.DFBetaMinMax(ColumnCount), 15)
							Next ColumnCount
						Case 9
							' Rows without an observed category leave slots 3 to 8 empty in this
							' type and in type 10.
							If .CI(0) > 0 Then
								_rowValues(3) = ListSamples.FormatNumberValue(.Hat(CategoryIndex), UnitName)
								_rowValues(4) = ListSamples.BuildBarGauge(Math.Abs(.Hat(CategoryIndex)), PrimaryCell.HatMinMax, 15)
								
								_rowValues(5) = ListSamples.FormatNumberValue(.DFC(CategoryIndex), UnitName)
								_rowValues(6) = ListSamples.BuildBarGauge(Math.Abs(.DFC(CategoryIndex)), PrimaryCell.DFCMinMax, 15)
								
								_rowValues(7) = ListSamples.FormatNumberValue(.DFCBar(CategoryIndex), UnitName)
								_rowValues(8) = ListSamples.BuildBarGauge(Math.Abs(.DFCBar(CategoryIndex)), PrimaryCell.DFCBarMinMax, 15)
							End If
						Case 10
							If .CI(0) > 0 Then
								_rowValues(3) = ListSamples.FormatNumberValue(.Hat(CategoryIndex), UnitName)
								_rowValues(4) = ListSamples.BuildBarGauge(Math.Abs(.Hat(CategoryIndex)), PrimaryCell.HatMinMax, 15)
								
								_rowValues(5) = ListSamples.FormatNumberValue(.DFDev(CategoryIndex), UnitName)
								_rowValues(6) = ListSamples.BuildBarGauge(Math.Abs(.DFDev(CategoryIndex)), PrimaryCell.DFDevMinMax, 15)
								
								_rowValues(7) = ListSamples.FormatNumberValue(.DFChi2(CategoryIndex), UnitName)
								
								_rowValues(8) = ListSamples.BuildBarGauge(Math.Abs(.DFChi2(CategoryIndex)), PrimaryCell.DFChi2MinMax, 15)
							End If
						End Select
					End If
				End With
				' The filter: always write, write only rows with a category mismatch, or write
				' only rows whose Y is missing.
				Select Case PrimaryCell.ReportType
				Case 1, 4, 7 To 10, 14
					Margin = 1
				Case 2, 5, 15
					Margin = Gap
				Case 3, 6, 16
					' Rows that are Y missing
					If ObservedValues(Capacity).YMissing = 1 Then
						Margin = 1
					Else
						Margin = 0
					End If
				End Select
				If Margin = 1 Then
					' Deferring BuildReport to the first admitted row means it never runs when the
					' filter admits no rows.
					If Repeat = 0 Then BuildReport()
					AutoReportModule.AppendValues(_rowValues(1), ValuePrecision, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, _rowValues(8), ValuePrecision, ElementKind, "", 0)
					Repeat = Repeat + 1
				End If
			End If
		Next Page
		
		Select Case PrimaryCell.ReportType
		Case 7, 8, 9, 10
			' In these types, slots 3, 5 and 7 hold the numbers placed before each gauge.
			AutoReportModule.SetDefaultColumnSpacings(New Integer() {3, 5, 7}, ElementKind)
		End Select

		' Both calls differ only in the block kind.
		If Slot = 1 Then
			AutoReportModule.ApplyKeepTogetherLayout(ElementKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		Else
			AutoReportModule.ApplyKeepTogetherLayout(ElementKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.ResidualStyle, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End If
	End Sub
End Class
End Namespace
