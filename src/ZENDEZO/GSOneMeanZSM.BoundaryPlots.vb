' Builds two group-sequential boundary plots for the one-mean design: one puts stage Z against
' first-group sample size, the other puts it against information. Both builders read the design
' number and alternative from Looks(0) and pick a pair of panel item indexes. They fill a
' SpInParmsType with labels and a cloned GSParms, then fill one PlotArrayType row per stage from
' the bounds stored in Looks(StartingPeriodNum). The rows go to
' PlotFrameLayout.AppendOutputAndPlot. SetLineUpDown sets the per-line direction flags and must
' run after LineUpDown is resized.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZSM
	''' <summary>
	''' StartingPeriodNum is ByRef but only read here. Looks must hold entries 0 through
	''' StartingPeriodNum, and SubjectTypes and BoundaryCrossings must hold indexes 1 through
	''' NumStages.
	''' </summary>
	Private Sub BuildSampleSizePlot(ByRef StartingPeriodNum As Integer)
		' This changes the second group sequential factor related to the sample size
		' Design means putting the whole new drawing
		Dim Num As Integer
		Dim TRowIx As Integer
		Dim NumRows As Integer
		Dim SpParms As LegendStructures.SpInParmsType
		Dim oi As Integer
		' A negative stage count leaves at once. Zero still builds the setup but skips the plot
		' call at the end.
		NumRows = Looks(0).NumStages
		If NumRows < 0 Then Exit Sub
		SpParms.CurveFitFlag = 3
		SpParms.Formtype = Enums._FormType.GrpSeqFrm
		SpParms.VariableLabels = TargetCount
		' Design 1 uses items 164/165, and designs 2 to 9 use consecutive pairs from 260 in steps
		' of 2; for example, design 5 gives 266 and 267. Any other design leaves both indexes at
		' 0, so panel item 0 is read.
		Select Case Looks(0).GSDesign
			Case 1
				TRowIx = 164
				oi = 165
			Case 2
				TRowIx = 260
				oi = 261
			Case 3
				TRowIx = 262
				oi = 263
			Case 4
				TRowIx = 264
				oi = 265
			Case 5
				TRowIx = 266
				oi = 267
			Case 6
				TRowIx = 268
				oi = 269
			Case 7
				TRowIx = 270
				oi = 271
			Case 8
				TRowIx = 272
				oi = 273
			Case 9
				TRowIx = 274
				oi = 275
		End Select
		SpParms.NumGroups = 1
		ReDim SpParms.GroupName (SpParms.NumGroups)
		SpParms.GroupName (1) = "TRow"
		' The oi item only drives EditInteractive; the TRowIx item supplies display options and
		' the last argument of the plot call.
		SpParms.EditInteractive = _panelItems(oi).V(0)
		SpParms.Overlay = 0
		SpParms.Labels.XVar = "n1"
		SpParms.Labels.YVar = "TRow"
		SpParms.Labels.LabelT = "TRow"
		SpParms.DataLabelVar = 0
		SpParms.Labels.LabelX = SpParms.Labels.XVar
		SpParms.Labels.LabelY = SpParms.Labels.YVar
		SpParms.Labels.TextLabel1 = ""
		SpParms.OutMsg = SpParms.Labels.LabelT
		SpParms.Labels.LoadVariableInfo(0, 0, 0)
		With _panelItems(TRowIx)
			SpParms.PlotSubType = .PlotSubType
			SpParms.ShowRadiusPct = .ShowRadiusPct
			SpParms.ShowAlpha = .ShowAlpha
		End With
		SpParms.ShowNoInt = _panelItems(TRowIx).ShowNoInt
		SpParms.NumRows = NumRows
		Dim Data() As LegendStructures.PlotArrayType
		ReDim Data (NumRows)
		' The plot type, crossing codes, labels and LineUpDown below are set on the clone held in
		' SpParms, not on _groupSequential.GSParms itself.
		SpParms.GSParms = CType(_groupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
		SpParms.GSParms.GSPlotType = 2
		'Mid-trial,  Z to info fut
		SpParms.GSParms.CrossedEfficacy = 3
		SpParms.GSParms.CrossedFutility = 2
		SpParms.GSParms.GSDesign = Looks(0).GSDesign
		SpParms.GSParms.GSDirection = Looks(0).AlternativeHypo
		' Slots 0 to 9 exist, but only 1 through 7 get text; 0, 8 and 9 stay Nothing.
		ReDim SpParms.GSParms.OrigLabel (9)
		ReDim SpParms.GSParms.ActiveLabel (9)
		SpParms.GSParms.OrigLabel(1) = "Efficacy (Z)"
		SpParms.GSParms.OrigLabel(2) = StringTable.ReadString(190569) 'Lower TBC Bound
		SpParms.GSParms.OrigLabel(3) = StringTable.ReadString(190598) 'Upper TBC Bound
		SpParms.GSParms.OrigLabel(4) = "Futility (Z)"
		SpParms.GSParms.OrigLabel(5) = "Futility TBC Bound"
		SpParms.GSParms.OrigLabel(6) = " Information"
		SpParms.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
		' Design 4 meets both conditions, so it replaces both label 2 and label 4.
		If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then
			SpParms.GSParms.OrigLabel(2) = "Upper TBC Prob"
		End If
		If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then
			SpParms.GSParms.OrigLabel(4) = "Lower TBC Prob"
		End If
		' Active labels are built only after every OrigLabel override, so they see the final text.
		SpParms.GSParms.BuildActiveLabels()
		' SetLineUpDown writes into slots 2 to 5, so the array must be sized first; slots it does
		' not touch stay 0.
		ReDim SpParms.GSParms.LineUpDown (9)
		SetLineUpDown(SpParms)
		For Num = 1 To NumRows
			With Data (Num)
				.Text = SubjectTypes(Num).Row.ToString
				.W = 1
				.F = 1
				' Stages already reached take Z from their own look. Later stages get -1.7E+308,
				' close to the most negative Double.
				If Num <= StartingPeriodNum Then
					.Y = Looks(Num).Z
				Else
					.Y = -1.7E+308
				End If
				.Group = 1
				ReDim .GS (0)
				With .GS (0)
					' Bounds for every stage, past or future, come from the current look's arrays
					' at index Num. Direction 1 takes Hi from BE and BFH and Lo from BH and BFE;
					' direction 0 swaps each. Any other value leaves all four at 0 before the
					' checks below.
					Select Case Looks(StartingPeriodNum).BE.TestDirection
						Case 1
							.Eff1 = Looks(StartingPeriodNum).BE.HiBndZ(Num)
							.Eff2 = Looks(StartingPeriodNum).BH.LoBndZ(Num)
							.Fut1 = Looks(StartingPeriodNum).BFE.LoBndZ(Num)
							.Fut2 = Looks(StartingPeriodNum).BFH.HiBndZ(Num)
						Case 0
							.Eff1 = Looks(StartingPeriodNum).BE.LoBndZ(Num)
							.Eff2 = Looks(StartingPeriodNum).BH.HiBndZ(Num)
							.Fut1 = Looks(StartingPeriodNum).BFE.HiBndZ(Num)
							.Fut2 = Looks(StartingPeriodNum).BFH.LoBndZ(Num)
					End Select
					' A bound exactly equal to plus or minus ConfidenceLevel is replaced. If
					' ConfidenceLevel were 3.0, a Fut1 of -3.0 would become -1.7E+308.
					If .Fut1 = ConfidenceLevel Or .Fut1 = -ConfidenceLevel Then .Fut1 = -1.7E+308
					If .Fut2 = ConfidenceLevel Or .Fut2 = -ConfidenceLevel Then .Fut2 = -1.7E+308
					If .Eff1 = ConfidenceLevel Or .Eff1 = -ConfidenceLevel Then .Eff1 = -1.7E+308
					If .Eff2 = ConfidenceLevel Or .Eff2 = -ConfidenceLevel Then .Eff2 = -1.7E+308
					.Info = Looks(StartingPeriodNum).InfoVal(Num)
					' N and N1 both take the first-group count; only N2 reads the second group.
					.N = Looks(StartingPeriodNum).N1(Num)
					.N1 = Looks(StartingPeriodNum).N1(Num)
					.N2 = Looks(StartingPeriodNum).N2(Num)
					.Look = Num
					.ZType = BoundaryCrossings(Num)
				End With
				' Both branches give Looks(StartingPeriodNum).N1(Num), because GS(0).N was just
				' set to that value.
				If Num > StartingPeriodNum Then
					.X = Looks(StartingPeriodNum).N1(Num)
				Else
					.X = .GS(0).N
				End If
			End With
		Next
		' Mode 2 is passed here, where the information plot passes 0.
		If NumRows > 0 Then
			SpParms.NumRows = NumRows
			PlotFrameLayout.AppendOutputAndPlot(2, SpParms, Data, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelItems(TRowIx).V(0), OwnerPanel)
		End If
	End Sub
	''' <summary>
	''' Mirrors BuildSampleSizePlot except for the X variable name, GSPlotType 3, panel indexes and
	''' mode 0, and X taken from InfoVal.
	''' </summary>
	Private Sub BuildInformationPlot(ByRef StartingPeriodNum As Integer)
		' This changes the third group sequential factor related to the information
		' Design means putting the whole new drawing
		Dim Num As Integer
		Dim TRowIx As Integer
		Dim NumRows As Integer
		Dim SpParms As LegendStructures.SpInParmsType
		Dim oi As Integer
		NumRows = Looks(0).NumStages
		If NumRows < 0 Then Exit Sub
		SpParms.CurveFitFlag = 3
		SpParms.Formtype = Enums._FormType.GrpSeqFrm
		SpParms.VariableLabels = TargetCount
		' Design 1 uses items 167/168, and designs 2 to 9 use pairs from 280 to 295. An unknown
		' design falls back to index 0 as in the sample-size plot.
		Select Case Looks(0).GSDesign
			Case 1
				TRowIx = 167
				oi = 168
			Case 2
				TRowIx = 280
				oi = 281
			Case 3
				TRowIx = 282
				oi = 283
			Case 4
				TRowIx = 284
				oi = 285
			Case 5
				TRowIx = 286
				oi = 287
			Case 6
				TRowIx = 288
				oi = 289
			Case 7
				TRowIx = 290
				oi = 291
			Case 8
				TRowIx = 292
				oi = 293
			Case 9
				TRowIx = 294
				oi = 295
		End Select
		SpParms.NumGroups = 1
		ReDim SpParms.GroupName (SpParms.NumGroups)
		SpParms.GroupName (1) = "TRow"
		SpParms.EditInteractive = _panelItems(oi).V(0)
		SpParms.Overlay = 0
		SpParms.Labels.XVar = "Info_info"
		SpParms.Labels.YVar = "TRow"
		SpParms.Labels.LabelT = "TRow"
		SpParms.DataLabelVar = 0
		SpParms.Labels.LabelX = SpParms.Labels.XVar
		SpParms.Labels.LabelY = SpParms.Labels.YVar
		SpParms.Labels.TextLabel1 = ""
		SpParms.OutMsg = SpParms.Labels.LabelT
		SpParms.Labels.LoadVariableInfo(0, 0, 0)
		With _panelItems(TRowIx)
			SpParms.PlotSubType = .PlotSubType
			SpParms.ShowRadiusPct = .ShowRadiusPct
			SpParms.ShowAlpha = .ShowAlpha
		End With
		SpParms.ShowNoInt = _panelItems(TRowIx).ShowNoInt
		SpParms.NumRows = NumRows
		Dim Data() As LegendStructures.PlotArrayType
		ReDim Data (NumRows)
		SpParms.GSParms = CType(_groupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
		' Type 3 marks the information plot; the sample-size plot uses 2.
		SpParms.GSParms.GSPlotType = 3
		'Mid-trial,  Z to info fut
		SpParms.GSParms.CrossedEfficacy = 3
		SpParms.GSParms.CrossedFutility = 2
		SpParms.GSParms.GSDesign = Looks(0).GSDesign
		SpParms.GSParms.GSDirection = Looks(0).AlternativeHypo
		ReDim SpParms.GSParms.OrigLabel (9)
		ReDim SpParms.GSParms.ActiveLabel (9)
		SpParms.GSParms.OrigLabel(1) = "Efficacy (Z)"
		SpParms.GSParms.OrigLabel(2) = StringTable.ReadString(190569) 'Lower TBC Bound
		SpParms.GSParms.OrigLabel(3) = StringTable.ReadString(190598) 'Upper TBC Bound
		SpParms.GSParms.OrigLabel(4) = "Futility (Z)"
		SpParms.GSParms.OrigLabel(5) = "Futility TBC Bound"
		SpParms.GSParms.OrigLabel(6) = " Information"
		SpParms.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
		If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then
			SpParms.GSParms.OrigLabel(2) = "Upper TBC Prob"
		End If
		If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then
			SpParms.GSParms.OrigLabel(4) = "Lower TBC Prob"
		End If
		SpParms.GSParms.BuildActiveLabels()
		ReDim SpParms.GSParms.LineUpDown (9)
		SetLineUpDown(SpParms)
		For Num = 1 To NumRows
			With Data (Num)
				.Text = SubjectTypes(Num).Row.ToString
				.W = 1
				.F = 1
				' As in the sample-size plot, only stages up to StartingPeriodNum carry an
				' observed Z.
				If Num <= StartingPeriodNum Then
					.Y = Looks(Num).Z
				Else
					.Y = -1.7E+308
				End If
				.Group = 1
				ReDim .GS (0)
				With .GS (0)
					' Same selection of Hi and Lo bounds by test direction as in the sample-size
					' plot.
					Select Case Looks(StartingPeriodNum).BE.TestDirection
						Case 1
							.Eff1 = Looks(StartingPeriodNum).BE.HiBndZ(Num)
							.Eff2 = Looks(StartingPeriodNum).BH.LoBndZ(Num)
							.Fut1 = Looks(StartingPeriodNum).BFE.LoBndZ(Num)
							.Fut2 = Looks(StartingPeriodNum).BFH.HiBndZ(Num)
						Case 0
							.Eff1 = Looks(StartingPeriodNum).BE.LoBndZ(Num)
							.Eff2 = Looks(StartingPeriodNum).BH.HiBndZ(Num)
							.Fut1 = Looks(StartingPeriodNum).BFE.HiBndZ(Num)
							.Fut2 = Looks(StartingPeriodNum).BFH.LoBndZ(Num)
					End Select
					' Bounds equal to plus or minus ConfidenceLevel are replaced by -1.7E+308
					' exactly as above.
					If .Fut1 = ConfidenceLevel Or .Fut1 = -ConfidenceLevel Then .Fut1 = -1.7E+308
					If .Fut2 = ConfidenceLevel Or .Fut2 = -ConfidenceLevel Then .Fut2 = -1.7E+308
					If .Eff1 = ConfidenceLevel Or .Eff1 = -ConfidenceLevel Then .Eff1 = -1.7E+308
					If .Eff2 = ConfidenceLevel Or .Eff2 = -ConfidenceLevel Then .Eff2 = -1.7E+308
					.Info = Looks(StartingPeriodNum).InfoVal(Num)
					.N = Looks(StartingPeriodNum).N1(Num)
					.N1 = Looks(StartingPeriodNum).N1(Num)
					.N2 = Looks(StartingPeriodNum).N2(Num)
					.Look = Num
					.ZType = BoundaryCrossings(Num)
				End With
				' Both branches yield Looks(StartingPeriodNum).InfoVal(Num), since GS(0).Info
				' holds that value.
				If Num > StartingPeriodNum Then
					.X = Looks(StartingPeriodNum).InfoVal(Num)
				Else
					.X = .GS(0).Info
				End If
			End With
		Next
		If NumRows > 0 Then
			SpParms.NumRows = NumRows
			PlotFrameLayout.AppendOutputAndPlot(0, SpParms, Data, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelItems(TRowIx).V(0), OwnerPanel)
		End If
	End Sub
	''' <summary>
	''' Writes 0 or 1 into LineUpDown slots 2 to 5 from the design and Looks(0).AlternativeHypo.
	''' Designs 2, 5 and 8 ignore the alternative. In the other designs, an alternative other than 1
	''' or 2 writes nothing.
	''' </summary>
	Private Sub SetLineUpDown(ByRef SpParms As LegendStructures.SpInParmsType)
		Dim AltHypo As Integer
		AltHypo = Looks(0).AlternativeHypo
		' An unknown design sets no slot at all.
		Select Case Looks(0).GSDesign
			Case 1
				Select Case AltHypo
					Case 1
						SpParms.GSParms.LineUpDown(2) = 0
					Case 2
						SpParms.GSParms.LineUpDown(2) = 1
				End Select
			' Design 2 sets slots 2 and 3 the same way whatever the alternative.
			Case 2
				'in design 2: Tbc low futil, tbc low_ eff
				SpParms.GSParms.LineUpDown(2) = 1
				SpParms.GSParms.LineUpDown(3) = 0
			Case 3
				Select Case AltHypo
					Case 1
						SpParms.GSParms.LineUpDown(2) = 0
						SpParms.GSParms.LineUpDown(3) = 1
					Case 2
						SpParms.GSParms.LineUpDown(2) = 1
						SpParms.GSParms.LineUpDown(3) = 0
				End Select
			' Design 4 uses slots 2 and 4. Alternative 1 gives 0 and 1, and alternative 2 reverses
			' them.
			Case 4
				Select Case AltHypo
					Case 1
						SpParms.GSParms.LineUpDown(2) = 0
						SpParms.GSParms.LineUpDown(4) = 1
					Case 2
						SpParms.GSParms.LineUpDown(2) = 1
						SpParms.GSParms.LineUpDown(4) = 0
				End Select
			' Design 5 sets all four slots: 1, 0, 0 and 1 for slots 2 to 5.
			Case 5
				'pre and post
				SpParms.GSParms.LineUpDown(2) = 1
				SpParms.GSParms.LineUpDown(4) = 0
				SpParms.GSParms.LineUpDown(3) = 0
				SpParms.GSParms.LineUpDown(5) = 1
			' Design 6 with alternative 1 gives 0, 1, 1 and 0 for slots 2 to 5, and alternative 2
			' gives the reverse.
			Case 6
				Select Case AltHypo
					Case 1
						SpParms.GSParms.LineUpDown(2) = 0
						SpParms.GSParms.LineUpDown(4) = 1
						SpParms.GSParms.LineUpDown(3) = 1
						SpParms.GSParms.LineUpDown(5) = 0
					Case 2
						SpParms.GSParms.LineUpDown(2) = 1
						SpParms.GSParms.LineUpDown(4) = 0
						SpParms.GSParms.LineUpDown(3) = 0
						SpParms.GSParms.LineUpDown(5) = 1
				End Select
			' Design 7 sets only slot 4, matching the single label it overrides above.
			Case 7
				Select Case AltHypo
					Case 1
						SpParms.GSParms.LineUpDown(4) = 1
					Case 2
						SpParms.GSParms.LineUpDown(4) = 0
				End Select
			' Design 8 sets slots 4 and 5 to 0 and 1 whatever the alternative.
			Case 8
				SpParms.GSParms.LineUpDown(4) = 0
				SpParms.GSParms.LineUpDown(5) = 1
			' Design 9 uses slots 4 and 5, which alternative 1 sets to 1 and 0, and alternative 2
			' to 0 and 1.
			Case 9
				Select Case AltHypo
					Case 1
						SpParms.GSParms.LineUpDown(4) = 1
						SpParms.GSParms.LineUpDown(5) = 0
					Case 2
						SpParms.GSParms.LineUpDown(4) = 0
						SpParms.GSParms.LineUpDown(5) = 1
				End Select
		End Select
	End Sub
End Class
End Namespace
