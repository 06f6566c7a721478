' Builds two group-sequential plots for the current look k and hands them to
' PlotFrameLayout.AppendOutputAndPlot: one plots each stage against its stage number, the other
' against its combined sample size. Both methods read the design and stage count from Looks(0),
' the observed Z statistic of each completed look from Looks(i), and the boundaries, information,
' time and sample sizes of every stage from Looks(k). Stages not yet reached and missing
' boundaries are marked with -1.7E+308. The two methods differ only in panel indices, the X axis
' label and value, GSPlotType and the plot number passed on.
Option Strict Off
Option Explicit On

Imports RENLEVO.Global
Imports ZENDEZO.Survival_Analysis_Module
Imports Reporting
Imports Reporting.LegendStructures
Imports Reporting.GroupSequentialPlotSetup
Imports Reporting.GroupSequentialModule
Imports Reporting.Reporting2

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurv
	
	''' <summary>
	''' Builds the plot whose X value is the stage number; k is the latest completed look, and it is
	''' only read.
	''' </summary>
	Private Sub BuildGroupSequentialPlot1(ByRef k As Integer)
		
		Dim i As Integer
		
		i = Looks(0).NumStages
		' Exits only on a negative count; a zero count still builds the settings but appends
		' nothing, because of the guard at the end.
		If i < 0 Then Exit Sub
		
		Dim Plot1 As New SpInParmsType
		
		Plot1.CurveFitFlag = 3
		Plot1.Formtype = Enums._FormType.GrpSeqFrm
		
		Plot1.VariableLabels = _variableLabels
		
		Dim GrpSeqIndex As Integer
		Dim GrpSeqDataIndex As Integer
		' Each design selects a pair of PanelObjects entries: the first supplies the display
		' settings, the second supplies the EditInteractive flag. A design outside 1 to 9 leaves
		' both indices at 0.
		Select Case Looks(0).GSDesign
			Case 1 'SinglePrecheck
				GrpSeqIndex = 110
				GrpSeqDataIndex = 111
			Case 2 'Pocock
				GrpSeqIndex = 240
				GrpSeqDataIndex = 241
			Case 3 'ConstBoundHP
				GrpSeqIndex = 242
				GrpSeqDataIndex = 243
			Case 4 'ConstConditionalPower
				GrpSeqIndex = 244
				GrpSeqDataIndex = 245
			Case 5 'OBrienFleming
				GrpSeqIndex = 246
				GrpSeqDataIndex = 247
			Case 6 'Wang-Tsiatis
				GrpSeqIndex = 248
				GrpSeqDataIndex = 249
			Case 7 'Haybittle-Peto
				GrpSeqIndex = 250
				GrpSeqDataIndex = 251
			Case 8 'Whitehead2
				GrpSeqIndex = 252
				GrpSeqDataIndex = 253
			Case 9 'Freedman-Spiegehalter
				GrpSeqIndex = 254
				GrpSeqDataIndex = 255
		End Select
		
		Plot1.NumGroups = 1
		ReDim Plot1.GroupName(Plot1.NumGroups)
		Plot1.GroupName(1) = "Values"
		
		Plot1.EditInteractive = PanelObjects(GrpSeqDataIndex).V(0)
		Plot1.Overlay = 0
		
		Plot1.Labels.XVar = "Time"
		' Each label holds two parts separated by vbNullChar.
		Plot1.Labels.YVar = "+P(MRL) = " & vbNullChar & "-P(MRL) = " & vbNullChar
		Plot1.Labels.LabelT = "+P(MRL) = " & vbNullChar & "-P(MRL) = " & vbNullChar
		Plot1.DataLabelVar = 0
		
		Plot1.Labels.LabelX = Plot1.Labels.XVar
		Plot1.Labels.LabelY = Plot1.Labels.YVar
		Plot1.Labels.TextLabel1 = ""
		
		Plot1.OutMsg = Plot1.Labels.LabelT
		
		
		Plot1.Labels.LoadVariableInfo(0, 0, 0)
		
		Plot1.PlotSubType = PanelObjects(GrpSeqIndex).PlotSubType
		
		Plot1.ShowRadiusPct = PanelObjects(GrpSeqIndex).ShowRadiusPct
		Plot1.ShowAlpha = PanelObjects(GrpSeqIndex).ShowAlpha
		Plot1.ShowNoInt = PanelObjects(GrpSeqIndex).ShowNoInt
		
		Plot1.NumRows = Looks(0).NumStages
		
		Dim Plot() As PlotArrayType
		' Slot 0 stays unused; stages fill slots 1 to NumStages.
		ReDim Plot(Looks(0).NumStages)
		
		' The flags below are set on the result of Clone and not on GroupSeqParams.GSParms itself.
		Plot1.GSParms = GroupSeqParams.GSParms.Clone
		Plot1.GSParms.GSPlotType = 1


		Plot1.GSParms.CrossedEfficacy = 3
		Plot1.GSParms.CrossedFutility = 2

		Plot1.GSParms.GSDesign = Looks(0).GSDesign


		Plot1.GSParms.GSDirection = Looks(0).AlternativeHypo

		ReDim Plot1.GSParms.OrigLabel(9)
		ReDim Plot1.GSParms.ActiveLabel(9)

		Plot1.GSParms.OrigLabel(1) = "Stopping Boundaries"
		Plot1.GSParms.OrigLabel(2) = "Futility Symbol"
		Plot1.GSParms.OrigLabel(3) = "Efficacy Symbol"
		Plot1.GSParms.OrigLabel(4) = "Accept/Reject Symbol"
		Plot1.GSParms.OrigLabel(5) = "No Decision"
		Plot1.GSParms.OrigLabel(6) = "Reverse Futility Symbol"
		Plot1.GSParms.OrigLabel(7) = "Reverse Efficacy Symbol"

		' Design 4 matches both tests, so both its label 2 and its label 4 are replaced.
		If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then
			Plot1.GSParms.OrigLabel(2) = "Imcomplete"
		End If

		If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then
			Plot1.GSParms.OrigLabel(4) = "Incomplete"
		End If

		' Called after every OrigLabel override, so the active labels reflect the final text.
		Plot1.GSParms.BuildActiveLabels()

		ReDim Plot1.GSParms.LineUpDown(9)
		
		LabelDirection(Plot1)
		
		
		For i = 1 To Looks(0).NumStages
			
			Plot(i).Text = _subjects(i).Row.ToString
			
			Plot(i).W = 1
			Plot(i).F = 1
			Plot(i).X = i
			
			' Example: with k = 2 and four stages, stages 1 and 2 plot Looks(1).Z and Looks(2).Z,
			' and stages 3 and 4 get the -1.7E+308 marker. Boundaries for all four stages still
			' come from Looks(k).
			If i <= k Then
				Plot(i).Y = Looks(i).Z
			Else
				Plot(i).Y = -1.7E+308
			End If
			
			Plot(i).Group = 1
			
			ReDim Plot(i).GS(0)
			With Plot(i).GS(0)
				' The test direction picks which side of each boundary set counts: for ABOVE,
				' efficacy comes from the high bound of BE and the low bound of BH. BELOW swaps
				' them. Any other direction leaves all four values unset.
				Select Case Looks(k).BE.TestDirection
					Case Enums.TAIL.ABOVE
						.Eff1 = Looks(k).BE.HiBndZ(i)
						.Eff2 = Looks(k).BH.LoBndZ(i)
						.Fut1 = Looks(k).BFE.LoBndZ(i)
						.Fut2 = Looks(k).BFH.HiBndZ(i)
					Case Enums.TAIL.BELOW
						.Eff1 = Looks(k).BE.LoBndZ(i)
						.Eff2 = Looks(k).BH.HiBndZ(i)
						.Fut1 = Looks(k).BFE.HiBndZ(i)
						.Fut2 = Looks(k).BFH.LoBndZ(i)
				End Select

				'Translate Effs/Futs
				If (.Fut1 = _missingValue Or .Fut1 = -_missingValue) Then .Fut1 = -1.7E+308
				' _missingValue is matched with either sign, so a missing value on the lower or
				' upper side becomes the same -1.7E+308 marker used for unreached stages.
				If (.Fut2 = _missingValue Or .Fut2 = -_missingValue) Then .Fut2 = -1.7E+308
				If (.Eff1 = _missingValue Or .Eff1 = -_missingValue) Then .Eff1 = -1.7E+308
				If (.Eff2 = _missingValue Or .Eff2 = -_missingValue) Then .Eff2 = -1.7E+308

				.Info = Looks(k).InfoVal(i)
				.Time = Looks(k).TimeVal(i)
				' N is the sum of the two group sizes that Looks(k) gives for stage i.
				.N = Looks(k).N1(i) + Looks(k).N2(i)
				.N1 = Looks(k).N1(i)
				.N2 = Looks(k).N2(i)
				.Look = i

				.ZType = StageMap(i)

			End With
			
		Next i
		
		' No data is appended when there are no stages, even though the settings above were built.
		If Looks(0).NumStages > 0 Then
			
			Plot1.NumRows = Looks(0).NumStages
			
			' The leading 1 matches GSPlotType 1; NumPlots1 and WmfName1 are shared with the
			' boundary plot, which passes 2.
			Call PlotFrameLayout.AppendOutputAndPlot(1, Plot1, Plot, GroupSeqParams.NumPlots1, GroupSeqParams.WmfName1, PanelObjects(GrpSeqIndex).V(0), _panelForm)
			
		End If
		
	End Sub
	
	
	''' <summary>
	''' Builds the same plot as BuildGroupSequentialPlot1, but with Information as the X label and
	''' the stage's combined sample size as the X value, sent as plot 2.
	''' </summary>
	Private Sub BuildBoundaryPlot(ByRef k As Integer)
		
		Dim i As Integer
		
		i = Looks(0).NumStages
		If i < 0 Then Exit Sub
		
		Dim Plot1 As New SpInParmsType
		
		Plot1.CurveFitFlag = 3
		Plot1.Formtype = Enums._FormType.GrpSeqFrm
		
		Plot1.VariableLabels = _variableLabels
		
		Dim GrpSeqIndex As Integer
		Dim GrpSeqDataIndex As Integer
		' Uses a separate block of PanelObjects indices, so this plot's settings are kept apart
		' from the first plot's.
		Select Case Looks(0).GSDesign
			Case 1 'SinglePrecheck
				GrpSeqIndex = 164
				GrpSeqDataIndex = 165
			Case 2 'Pocock
				GrpSeqIndex = 260
				GrpSeqDataIndex = 261
			Case 3 'ConstBoundHP
				GrpSeqIndex = 262
				GrpSeqDataIndex = 263
			Case 4 'ConstConditionalPower
				GrpSeqIndex = 264
				GrpSeqDataIndex = 265
			Case 5 'OBrienFleming
				GrpSeqIndex = 266
				GrpSeqDataIndex = 267
			Case 6 'Wang-Tsiatis
				GrpSeqIndex = 268
				GrpSeqDataIndex = 269
			Case 7 'Haybittle-Peto
				GrpSeqIndex = 270
				GrpSeqDataIndex = 271
			Case 8 'Whitehead2
				GrpSeqIndex = 272
				GrpSeqDataIndex = 273
			Case 9 'Freedman-Spiegehalter
				GrpSeqIndex = 274
				GrpSeqDataIndex = 275
		End Select
		
		Plot1.NumGroups = 1
		ReDim Plot1.GroupName(Plot1.NumGroups)
		Plot1.GroupName(1) = "Values"
		
		Plot1.EditInteractive = PanelObjects(GrpSeqDataIndex).V(0)
		Plot1.Overlay = 0
		
		Plot1.Labels.XVar = "Information"
		Plot1.Labels.YVar = "+P(MRL) = " & vbNullChar & "-P(MRL) = " & vbNullChar
		Plot1.Labels.LabelT = "+P(MRL) = " & vbNullChar & "-P(MRL) = " & vbNullChar
		Plot1.DataLabelVar = 0
		
		Plot1.Labels.LabelX = Plot1.Labels.XVar
		Plot1.Labels.LabelY = Plot1.Labels.YVar
		Plot1.Labels.TextLabel1 = ""
		
		Plot1.OutMsg = Plot1.Labels.LabelT
		
		
		Plot1.Labels.LoadVariableInfo(0, 0, 0)
		
		Plot1.PlotSubType = PanelObjects(GrpSeqIndex).PlotSubType
		
		Plot1.ShowRadiusPct = PanelObjects(GrpSeqIndex).ShowRadiusPct
		Plot1.ShowAlpha = PanelObjects(GrpSeqIndex).ShowAlpha
		Plot1.ShowNoInt = PanelObjects(GrpSeqIndex).ShowNoInt
		
		Plot1.NumRows = Looks(0).NumStages
		
		Dim Plot() As PlotArrayType
		ReDim Plot(Looks(0).NumStages)
		
		Plot1.GSParms = GroupSeqParams.GSParms.Clone
		' Plot type 2 tells the reporting code that X holds sample sizes rather than stage
		' numbers.
		Plot1.GSParms.GSPlotType = 2
		
		Plot1.GSParms.CrossedEfficacy = 3
		Plot1.GSParms.CrossedFutility = 2
		
		Plot1.GSParms.GSDesign = Looks(0).GSDesign
		
		
		Plot1.GSParms.GSDirection = Looks(0).AlternativeHypo
		
		ReDim Plot1.GSParms.OrigLabel(9)
		ReDim Plot1.GSParms.ActiveLabel(9)
		
		Plot1.GSParms.OrigLabel(1) = "Stopping Boundaries"
		Plot1.GSParms.OrigLabel(2) = "Futility Symbol"
		Plot1.GSParms.OrigLabel(3) = "Efficacy Symbol"
		Plot1.GSParms.OrigLabel(4) = "Accept/Reject Symbol"
		Plot1.GSParms.OrigLabel(5) = "No Decision"
		Plot1.GSParms.OrigLabel(6) = "Reverse Futility Symbol"
		Plot1.GSParms.OrigLabel(7) = "Reverse Efficacy Symbol"
		
		If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then
			Plot1.GSParms.OrigLabel(2) = "Imcomplete"
		End If
		
		If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then
			Plot1.GSParms.OrigLabel(4) = "Incomplete"
		End If
		
		Plot1.GSParms.BuildActiveLabels()
		
		ReDim Plot1.GSParms.LineUpDown(9)
		
		LabelDirection(Plot1)
		
		
		For i = 1 To Looks(0).NumStages
			
			Plot(i).Text = _subjects(i).Row.ToString
			
			Plot(i).W = 1
			Plot(i).F = 1
			
			If i <= k Then
				Plot(i).Y = Looks(i).Z
			Else
				Plot(i).Y = -1.7E+308
			End If
			
			Plot(i).Group = 1
			
			ReDim Plot(i).GS(0)
			With Plot(i).GS(0)
				Select Case Looks(k).BE.TestDirection
					Case Enums.TAIL.ABOVE
						.Eff1 = Looks(k).BE.HiBndZ(i)
						.Eff2 = Looks(k).BH.LoBndZ(i)
						.Fut1 = Looks(k).BFE.LoBndZ(i)
						.Fut2 = Looks(k).BFH.HiBndZ(i)
					Case Enums.TAIL.BELOW
						.Eff1 = Looks(k).BE.LoBndZ(i)
						.Eff2 = Looks(k).BH.HiBndZ(i)
						.Fut1 = Looks(k).BFE.HiBndZ(i)
						.Fut2 = Looks(k).BFH.LoBndZ(i)
				End Select

				'Translate Effs/Futs
				If (.Fut1 = _missingValue Or .Fut1 = -_missingValue) Then .Fut1 = -1.7E+308
				If (.Fut2 = _missingValue Or .Fut2 = -_missingValue) Then .Fut2 = -1.7E+308
				If (.Eff1 = _missingValue Or .Eff1 = -_missingValue) Then .Eff1 = -1.7E+308
				If (.Eff2 = _missingValue Or .Eff2 = -_missingValue) Then .Eff2 = -1.7E+308

				.Info = Looks(k).InfoVal(i)
				.Time = Looks(k).TimeVal(i)
				.N = Looks(k).N1(i) + Looks(k).N2(i)
				.N1 = Looks(k).N1(i)
				.N2 = Looks(k).N2(i)
				.Look = i

				.ZType = StageMap(i)

				' Both branches give N1(i) + N2(i) from Looks(k), so X is set the same way for
				' reached and unreached stages. Only Y shows which stages have been reached.
				If (i > k) Then
					Plot(i).X = Looks(k).N1(i) + Looks(k).N2(i)
				Else
					Plot(i).X = Plot(i).GS(0).N
				End If
			End With
			
		Next i
		
		If Looks(0).NumStages > 0 Then
			
			Plot1.NumRows = Looks(0).NumStages
			
			' Passes plot number 2, but the same NumPlots1 and WmfName1 as the first plot.
			Call PlotFrameLayout.AppendOutputAndPlot(2, Plot1, Plot, GroupSeqParams.NumPlots1, GroupSeqParams.WmfName1, PanelObjects(GrpSeqIndex).V(0), _panelForm)
			
		End If
		
	End Sub
	
End Class
End Namespace
