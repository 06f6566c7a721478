' Copies a number format or a shape into the form object returned by the form-factory getter that
' matches a form-type value, then triggers that form's refresh routine. Both subs do nothing when
' apply is False, and a form type with no matching Case is silently ignored. Each branch stores
' the result of Clone rather than the caller's instance, and does so before calling the refresh
' method, so the refresh runs with the new value already in place. Different forms expose the
' setting under different member names, so the routing table is the only place that maps types to
' fields.
Namespace Reporting
Partial Module PlotFormFactory

	''' <summary>
	''' Routes numberFormat to one plot form chosen by formType; several form types can share one
	''' getter, so one call may affect a form also used by other types.
	''' </summary>
	Public Sub ApplyNumberFormat(ByVal apply As Boolean, ByVal formType As ZENDEZO.Enums._FormType, ByVal numberFormat As LegendStructures.NumberFormatStructure)

		' The apply flag lets callers always invoke this sub and decide separately whether the
		' change should take effect.
		If apply = True Then

			Select Case formType

				'Graphics
				Case ZENDEZO.Enums._FormType.ParetoFrm
					With AppContext.FormFactory.GetParetoForm
						._numberFormat = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.MosaicPlotFrm
					With AppContext.FormFactory.GetMosaicPlotForm
						.NumberFormatData = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.BarChartFrm1, ZENDEZO.Enums._FormType.BarChartFrm2
					With AppContext.FormFactory.GetBarChartForm
						._numberFormatData = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.BarChart3DFrm1, ZENDEZO.Enums._FormType.BarChart3DFrm2
					With AppContext.FormFactory.GetBarChart3DForm
						._numberFormatSettings = numberFormat.Clone

						.GhostReset()
					End With

				' Fourteen form types, from box and dot plots through density, error-bar, numbered
				' histogram and combo variants, all route to the same form returned by
				' GetBoxPlotForm.
				Case ZENDEZO.Enums._FormType.BoxPlotFrm2, ZENDEZO.Enums._FormType.BoxPlotFrm1, ZENDEZO.Enums._FormType.DotPlotFrm1, ZENDEZO.Enums._FormType.DotPlotFrm2, ZENDEZO.Enums._FormType.PercentileFrm1, ZENDEZO.Enums._FormType.PercentileFrm2, ZENDEZO.Enums._FormType.DensityPlotFrm1, ZENDEZO.Enums._FormType.DensityPlotFrm2, ZENDEZO.Enums._FormType.ErrorBarFrm1, ZENDEZO.Enums._FormType.ErrorBarFrm2, ZENDEZO.Enums._FormType.HistogramFrm1, ZENDEZO.Enums._FormType.HistogramFrm2, ZENDEZO.Enums._FormType.ComboFrm1, ZENDEZO.Enums._FormType.ComboFrm2
					With AppContext.FormFactory.GetBoxPlotForm
						._numberFormat = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.DblDendroFrm, ZENDEZO.Enums._FormType.ViolinPlotFrm2
					With AppContext.FormFactory.GetViolinPlotForm
						._numberFormat = numberFormat.Clone

						.GhostReset()
					End With

				' Unlike HistogramFrm1 and HistogramFrm2 above, this unnumbered type routes to its
				' own histogram form and field.
				Case ZENDEZO.Enums._FormType.HistogramFrm
					With AppContext.FormFactory.GetHistogramForm
						._numberFormatStructure = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.DendroFrm
					With AppContext.FormFactory.GetDendroForm
						.NumberFormatSettings = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.ProbPlotFrm
					With AppContext.FormFactory.GetProbPlotForm
						._numberFormat = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.ScatPlotFrm1
					With AppContext.FormFactory.GetScatterPlotForm
						._numberFormat = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.ScatPlotErrorFrm
					With AppContext.FormFactory.GetScatterPlotErrorForm
						._numberFormat = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.BAPlotFrm
					With AppContext.FormFactory.GetBAPlotForm
						._numberFormat = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.DemingRegPlotFrm
					With AppContext.FormFactory.GetDemingRegPlotForm
						._numberFormat = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.ScatterPlot3DFrm
					With AppContext.FormFactory.GetScatterPlot3DForm
						._numberFormatStructure = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.SurfacePlot3DFrm
					With AppContext.FormFactory.GetSurfacePlot3DForm
						._numberFormat = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.CFPlotFrm
					With AppContext.FormFactory.GetCFPlotForm
						._numberFormat = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.ContourPlotFrm
					With AppContext.FormFactory.GetContourPlotForm
						._numberFormatStructure = numberFormat.Clone

						' This form is refreshed by ApplyContourPlotSetting instead of GhostReset,
						' so adding a field here means checking which routine reads it.
						.ApplyContourPlotSetting()
					End With

				Case ZENDEZO.Enums._FormType.KMPlotFrm
					With AppContext.FormFactory.GetKMPlotForm
						._numberFormatData = numberFormat.Clone

						' The Kaplan-Meier form uses ApplyPlotOptions as its refresh step rather
						' than GhostReset.
						.ApplyPlotOptions()
					End With

				Case ZENDEZO.Enums._FormType.QCPlotFrm
					With AppContext.FormFactory.GetQCPlotForm
						._numberFormat = numberFormat.Clone

						' The QC form is refreshed through ApplyPlotSettings, another
						' non-GhostReset path.
						.ApplyPlotSettings()
					End With

				Case ZENDEZO.Enums._FormType.ForestPlotFrm
					With AppContext.FormFactory.GetForestPlotForm
						._numberFormatSettings = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.RosePlotFrm
					With AppContext.FormFactory.GetRosePlotForm
						.NumberFormat = numberFormat.Clone

						.GhostReset()
					End With

				Case ZENDEZO.Enums._FormType.PieChartFrm
					With AppContext.FormFactory.GetPieChartForm
						._numberFormatData = numberFormat.Clone

						.GhostReset()
					End With

			End Select

		End If

	End Sub

	''' <summary>
	''' Same pattern as ApplyNumberFormat, but for symbol shapes; only the two symbol form types are
	''' handled, and anything else is ignored.
	''' </summary>
	Public Sub ApplyShapeStructure(ByVal apply As Boolean, ByVal formType As ZENDEZO.Enums._FormType, ByVal shape As LegendStructures.ShapeStructure)

		' Nothing is stored or refreshed when apply is False.
		If apply = True Then

			Select Case formType

				Case ZENDEZO.Enums._FormType.SymbolFrm
					With AppContext.FormFactory.GetSymbolForm
						.DefaultShape = shape.Clone

						' Here GhostReset takes the argument 1, unlike the parameterless calls in
						' ApplyNumberFormat.
						.GhostReset(1)
					End With

				Case ZENDEZO.Enums._FormType.Symbol3DFrm
					With AppContext.FormFactory.GetSymbol3DForm
						' The 3D symbol form keeps the shape in _savedShape rather than a
						' DefaultShape property, so the two branches are not interchangeable.
						._savedShape = shape.Clone

						.GhostReset(1)
					End With
			End Select

		End If

	End Sub

End Module
End Namespace
