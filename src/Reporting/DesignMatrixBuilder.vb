Namespace Reporting
	''' <summary>
	''' The mosaic plot of the procedure window, 120 (Enums names it P120_Mosaic; SecondaryLayoutBuilder
	''' lays out its panel): the first and second factors in slots 1 and 2 (required), the third and
	''' fourth in slots 3 and 4 (optional), the frequency variable in slot 5 (under the heading that
	''' heads the frequency variable of the log-linear panel 3), the plot command in slot 6 and its
	''' edit box in slot 7. The shown rows are counted (or their frequencies summed) in each cell of
	''' the factors' levels, laid out as MosaicPlotting.SetupMosaicLayout lays out its example data,
	''' and handed to MosaicPlotting.ShowMosaicPlotDialog, which opens MosaicPlotFrm when the panel
	''' asks to edit the plot during the run.
	''' </summary>
	Friend NotInheritable Class DesignMatrixBuilder
		Dim plotCount As Integer
		Dim plotNames As String()
		Dim formType As ZENDEZO.Enums._FormType
		Dim plotKind As BarChartRenderer.PlotKind
		Dim panelObjs As Reporting2.PanelObjType()
		Dim panel As ZENDEZO.PanelFrm

		Friend Sub GenerateReport(ByVal formType As ZENDEZO.Enums._FormType, ByVal plotKind As BarChartRenderer.PlotKind, ByRef procId As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panel As ZENDEZO.PanelFrm)
			' The procedure window passes PreviewPower2020 for this plot; the mosaic plot form
			' knows it as MosaicPlotFrm.
			If formType = ZENDEZO.Enums._FormType.PreviewPower2020 Then
				Me.formType = ZENDEZO.Enums._FormType.MosaicPlotFrm
			Else
				Me.formType = formType
			End If
			Me.plotKind = plotKind
			Me.panelObjs = panelObjs
			Me.panel = panel
			BoxPlotBuilder5.RunPlotSteps(AddressOf DrawPlot)
		End Sub

		Private Sub DrawPlot()
			Dim mosaicIn As MosaicPlotting.MosaicInStructure
			If Not LoadMosaicData(mosaicIn) Then Return
			MosaicPlotting.ShowMosaicPlotDialog(formType, plotKind, 1, mosaicIn, plotCount, plotNames, panelObjs(6).V(0), CInt(panelObjs(7).V(0)), panel)
		End Sub

		''' <summary>
		''' Reads the factors of slots 1 to 4 that are chosen and the frequency variable of slot 5,
		''' and fills mosaicIn with one cell per combination of levels, first factor major. Rows
		''' with a missing factor value, or a missing or non-positive frequency, are left out.
		''' False (with PlotDataBuilder's message) when fewer than the two required factors are
		''' chosen.
		''' </summary>
		Private Function LoadMosaicData(ByRef mosaicIn As MosaicPlotting.MosaicInStructure) As Boolean
			Dim varLabelMode, valueLabelMode, count, k As Integer
			Dim numFactors As Integer = 0
			Dim chosen As Factors.FactorType() = Nothing
			Dim factorList As Factors.FactorType() = New Factors.FactorType(5) {}
			ListSamples.LoadDefaultSizes(varLabelMode, valueLabelMode)
			For slot As Integer = 1 To 4
				count = 0
				ProcDataHelpers.InitializeFactors(panelObjs(slot).V(0), 0, 0, count, chosen)
				If count > 0 Then
					numFactors += 1
					factorList(numFactors) = chosen(1)
				End If
			Next
			If numFactors < 2 Then
				SeriesModule.ShowFatalMessage(StringTable.ReadString(937102))
				Return False
			End If
			Dim numFreq As Integer = 0
			ProcDataHelpers.InitializeFactors(panelObjs(5).V(0), 0, 0, numFreq, chosen)
			If numFreq > 0 Then factorList(numFactors + 1) = chosen(1)
			numFreq = Math.Min(numFreq, 1)
			ReDim Preserve factorList(numFactors + numFreq)

			' The factors' levels and names, then the rows (factors as text, the frequency as a
			' number).
			Dim levels(4)() As Object
			Dim names(4)() As String
			Dim numLevels(4) As Integer
			For k = 1 To 4
				numLevels(k) = 1
			Next
			For k = 1 To numFactors
				numLevels(k) = BoxPlotBuilder5.LoadLevels(factorList(k), valueLabelMode, levels(k), names(k))
			Next
			Dim cells As Object(,) = Nothing
			Dim missing As Boolean(,) = Nothing
			Dim rowNumbers As Integer() = Nothing
			Dim numRows As Integer = BoxPlotBuilder5.ReadPanelRows(numFactors + numFreq, factorList, numFactors, cells, missing, rowNumbers)

			Dim numCells As Integer = numLevels(1) * numLevels(2) * numLevels(3) * numLevels(4)
			Dim counts(numCells) As Double
			For row As Integer = 1 To numRows
				Dim cell As Integer = 0
				For k = 1 To numFactors
					Dim level As Integer = 0
					If Not missing(row, k) Then level = BoxPlotBuilder5.FindLevel(cells(row, k), numLevels(k), levels(k))
					If level = 0 Then
						cell = -1
						Exit For
					End If
					cell = cell * numLevels(k) + level - 1
				Next
				If cell >= 0 Then
					Dim weight As Double = 1.0#
					If numFreq > 0 Then
						If missing(row, numFactors + 1) Then Continue For
						weight = CDbl(cells(row, numFactors + 1))
						If weight <= 0 Then Continue For
					End If
					counts(cell + 1) += weight
				End If
			Next

			With mosaicIn.SPL
				.NumFactors = numFactors
				ReDim .NumLevels(4)
				For k = 1 To numFactors
					.NumLevels(k) = numLevels(k)
				Next
				.NumGroups = numCells
				.NumRows = numCells
				.NumGrp1s = .NumLevels(1)
				.NumGrp2s = .NumLevels(2)
				.NumGrp3s = .NumLevels(3)
				.NumGrp4s = .NumLevels(4)
				.Grp1Name = LevelNames(names(1), .NumGrp1s)
				.Grp2Name = LevelNames(names(2), .NumGrp2s)
				.Grp3Name = LevelNames(names(3), .NumGrp3s)
				.Grp4Name = LevelNames(names(4), .NumGrp4s)
				.GroupName = New String(numCells) {}
				For k = 1 To numLevels(numFactors)
					.GroupName(k) = names(numFactors)(k)
				Next
				.LegendFactorNo = numFactors
				.VariableLabels = varLabelMode
				.Labels.LabelX = ProcDataHelpers.GetVarDisplayName(factorList(1), varLabelMode, 0)
				.Labels.LabelY = ProcDataHelpers.GetVarDisplayName(factorList(2), varLabelMode, 0)
				If numFactors > 2 Then .Labels.LabelZ = ProcDataHelpers.GetVarDisplayName(factorList(3), varLabelMode, 0)
				.Labels.GroupLabel = ProcDataHelpers.GetVarDisplayName(factorList(numFactors), varLabelMode, 0)
				.Labels.TextLabel1 = MosaicPlotting.JoinLevelLabels(.NumLevels(1), .Grp1Name)
				.Labels.TextLabel2 = MosaicPlotting.JoinLevelLabels(.NumLevels(2), .Grp2Name)
				.Labels.TextLabel3 = If(numFactors > 2, MosaicPlotting.JoinLevelLabels(.NumLevels(3), .Grp3Name), "")
				.Labels.TextLabel4 = If(numFactors > 3, MosaicPlotting.JoinLevelLabels(.NumLevels(4), .Grp4Name), "")
			End With

			mosaicIn.XYData = New LegendStructures.PlotArrayType(numCells) {}
			Dim index As Integer = 0
			For l1 As Integer = 1 To numLevels(1)
				For l2 As Integer = 1 To numLevels(2)
					For l3 As Integer = 1 To numLevels(3)
						For l4 As Integer = 1 To numLevels(4)
							index += 1
							With mosaicIn.XYData(index)
								.Grp1 = l1
								.Grp2 = l2
								.Grp3 = l3
								.Grp4 = l4
								.Group = index
								.Y = counts(index)
								.X = l1
							End With
						Next
					Next
				Next
			Next
			Return True
		End Function

		''' <summary>The level names 1..count, with an empty slot 0; a factor not chosen has one blank level.</summary>
		Private Shared Function LevelNames(ByVal names As String(), ByVal count As Integer) As String()
			Dim result(count) As String
			For k As Integer = 1 To count
				result(k) = If(names Is Nothing, "", names(k))
			Next
			Return result
		End Function
	End Class
End Namespace
