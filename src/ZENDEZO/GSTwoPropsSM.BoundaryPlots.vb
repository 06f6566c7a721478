' Builds two group-sequential boundary plots for the two-proportion analysis: one plotted against
' total sample size and one against information. Each builder fills a plot setup from the first
' look's design settings and from a graph/table pair of panel objects chosen by design code. It
' then builds one plot row per stage, taking the observed Z from looks 1 to NumSubs and every
' boundary from look NumSubs, and hands everything to AppendOutputAndPlot. Both builders size
' LineUpDown before calling SetLineUpDown, which fills it from the design and the alternative
' hypothesis.
Option Strict Off
Option Explicit On
Imports System.Math


Imports VB = Microsoft.VisualBasic


Namespace ZENDEZO
	Partial Public NotInheritable Class GSTwoPropsSM

		''' <summary>
		''' NumSubs is the index of the latest look with observed data. Stages up to NumSubs get a Z
		''' point, and later stages get -1.7E+308, the same value the code substitutes for missing
		''' boundaries.
		''' </summary>
		Private Sub BuildPlotType2(ByRef NumSubs As Integer)

			Dim I, PlotGraph, PlotTable As Integer

			Dim NumGrByStg As Integer = _looks(0).NumStages

			' A negative stage count returns at once. A count of zero still runs the setup, but
			' the append at the end is skipped.
			If NumGrByStg < 0 Then Return

			Dim Tmp As Reporting.LegendStructures.SpInParmsType
			Dim PlotSeq() As Reporting.LegendStructures.PlotArrayType


			Tmp.CurveFitFlag = 3

			Tmp.Formtype = Enums._FormType.GrpSeqFrm
			Tmp.VariableLabels = VariableLabels

			' A GSDesign outside 1 to 9 leaves PlotTable and PlotGraph at 0, so panel object 0 is
			' read below.
			Select Case _looks(0).GSDesign
				Case 1
					PlotTable = 165
					PlotGraph = 164
				Case 2
					PlotTable = 261
					PlotGraph = 260
				Case 3
					PlotTable = 263
					PlotGraph = 262
				Case 4
					PlotTable = 265
					PlotGraph = 264
				Case 5
					PlotTable = 267
					PlotGraph = 266
				Case 6
					PlotTable = 269
					PlotGraph = 268
				Case 7
					PlotTable = 271
					PlotGraph = 270
				Case 8
					PlotTable = 273
					PlotGraph = 272
				Case 9
					PlotTable = 275
					PlotGraph = 274
			End Select
			Tmp.NumGroups = 1
			' ReDim to NumGroups gives indices 0 to 1, and only the 1-based slot 1 is filled.
			ReDim Tmp.GroupName(Tmp.NumGroups)
			Tmp.GroupName(1) = Reporting.StringTable.ReadString(121486)
			Tmp.EditInteractive = _panelObjects(PlotTable).V(0)
			Tmp.Overlay = 0
			Tmp.Labels.XVar = Reporting.StringTable.ReadString(568136)
			Tmp.Labels.YVar = Reporting.StringTable.ReadString(567892)
			Tmp.Labels.LabelT = Reporting.StringTable.ReadString(567922)
			Tmp.DataLabelVar = 0
			Tmp.Labels.LabelX = Tmp.Labels.XVar
			Tmp.Labels.LabelY = Tmp.Labels.YVar
			Tmp.Labels.TextLabel1 = ""
			Tmp.OutMsg = Tmp.Labels.LabelT
			Tmp.Labels.LoadVariableInfo(0, 0, 0)

			Tmp.PlotSubType = _panelObjects(PlotGraph).PlotSubType
			Tmp.ShowRadiusPct = _panelObjects(PlotGraph).ShowRadiusPct
			Tmp.ShowAlpha = _panelObjects(PlotGraph).ShowAlpha
			Tmp.ShowNoInt = _panelObjects(PlotGraph).ShowNoInt

			Tmp.NumRows = NumGrByStg
			ReDim PlotSeq(NumGrByStg)

			' The plot-specific changes below are made on the result of Clone, not on
			' Design.GSParms itself.
			Tmp.GSParms = CType(Design.GSParms.Clone, Reporting.GroupSequentialPlotSetup.SPL_GSType)
			Tmp.GSParms.GSPlotType = 2
			Tmp.GSParms.CrossedEfficacy = 3
			Tmp.GSParms.CrossedFutility = 2
			Tmp.GSParms.GSDesign = _looks(0).GSDesign
			Tmp.GSParms.GSDirection = _looks(0).AlternativeHypo
			ReDim Tmp.GSParms.OrigLabel(9)
			ReDim Tmp.GSParms.ActiveLabel(9)
			Tmp.GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
			Tmp.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
			Tmp.GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
			Tmp.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
			Tmp.GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
			Tmp.GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
			Tmp.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)
			' Design 4 matches both conditions, so it gets the alternate text for label 2 and for
			' label 4. These overrides must come before BuildActiveLabels, which runs after all
			' labels are set.
			If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
				Tmp.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)
			End If
			If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
				Tmp.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)
			End If
			Tmp.GSParms.BuildActiveLabels()
			' LineUpDown must be sized here because SetLineUpDown writes its entries 2 to 5
			' without allocating it.
			ReDim Tmp.GSParms.LineUpDown(9)
			Call SetLineUpDown(Tmp)

			' PlotSeq is sized 0 to NumGrByStg, and only entries 1 onward are filled, one per
			' stage.
			For I = 1 To NumGrByStg
				With PlotSeq(I)
					.Text = Subjects(I).Row.ToString
					.W = 1.0#
					.F = 1.0#
					' Example: with 4 stages and NumSubs = 2, rows 1 and 2 take _looks(1).Z and
					' _looks(2).Z, while rows 3 and 4 get -1.7E+308.
					If I <= NumSubs Then
						.Y = _looks(I).Z
					Else
						.Y = -1.7E+308
					End If
					.Group = 1
					ReDim .GS(0)
					With .GS(0)
						' All boundaries come from look NumSubs, not from look I. TestDirection 1
						' pairs BE's high bound with BH's low bound and BFE's low bound with BFH's
						' high bound. TestDirection 0 swaps high and low in each pair.
						Select Case _looks(NumSubs).BE.TestDirection
							Case 1
								.Eff1 = _looks(NumSubs).BE.HiBndZ(I)
								.Eff2 = _looks(NumSubs).BH.LoBndZ(I)
								.Fut1 = _looks(NumSubs).BFE.LoBndZ(I)
								.Fut2 = _looks(NumSubs).BFH.HiBndZ(I)
							Case 0
								.Eff1 = _looks(NumSubs).BE.LoBndZ(I)
								.Eff2 = _looks(NumSubs).BH.HiBndZ(I)
								.Fut1 = _looks(NumSubs).BFE.HiBndZ(I)
								.Fut2 = _looks(NumSubs).BFH.LoBndZ(I)
						End Select
						' A boundary equal to MissingValue in either sign is replaced by
						' -1.7E+308, matching the Y value used for unobserved stages.
						If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
						If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308
						If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
						If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308
						.Info = _looks(NumSubs).InfoVal(I)
						.N = _looks(NumSubs).N1(I) + _looks(NumSubs).N2(I)
						.N1 = _looks(NumSubs).N1(I)
						.N2 = _looks(NumSubs).N2(I)
						.Look = I
						.ZType = ZTypes(I)
					End With
					' Both branches yield N1(I) + N2(I) of look NumSubs, so the X axis is total
					' sample size at each stage.
					If I > NumSubs Then
						.X = _looks(NumSubs).N1(I) + _looks(NumSubs).N2(I)
					Else
						.X = .GS(0).N
					End If
				End With
			Next I

			If NumGrByStg > 0 Then
				Tmp.NumRows = NumGrByStg
				' Passes mode 2 together with this graph panel's V(0) and the shared
				' Design.NumPlots1 and Design.WmfName1. Only the rows from 1 to NumGrByStg are
				' described by NumRows.
				Call Reporting.PlotFrameLayout.AppendOutputAndPlot(2, Tmp, PlotSeq, Design.NumPlots1, Design.WmfName1, _panelObjects(PlotGraph).V(0), _panelForm)
			End If

		End Sub

		''' <summary>
		''' Follows the same steps as BuildPlotType2 with a different panel pair, GSPlotType 3, a
		''' different X label and mode 0. The X axis is information (InfoVal) instead of sample
		''' size.
		''' </summary>
		Private Sub BuildGroupSeqPlot(ByRef NumSubs As Integer)

			Dim I, PlotGraph, PlotTable As Integer

			Dim NumGrByStg As Integer = _looks(0).NumStages

			If NumGrByStg < 0 Then Return

			Dim Tmp As Reporting.LegendStructures.SpInParmsType
			Dim PlotSeq() As Reporting.LegendStructures.PlotArrayType

			Tmp.CurveFitFlag = 3

			Tmp.Formtype = Enums._FormType.GrpSeqFrm
			Tmp.VariableLabels = VariableLabels

			' The panel indices here differ from BuildPlotType2's, so each design keeps separate
			' graph and table panels for the two plots.
			Select Case _looks(0).GSDesign
				Case 1
					PlotTable = 168
					PlotGraph = 167
				Case 2
					PlotTable = 281
					PlotGraph = 280
				Case 3
					PlotTable = 283
					PlotGraph = 282
				Case 4
					PlotTable = 285
					PlotGraph = 284
				Case 5
					PlotTable = 287
					PlotGraph = 286
				Case 6
					PlotTable = 289
					PlotGraph = 288
				Case 7
					PlotTable = 291
					PlotGraph = 290
				Case 8
					PlotTable = 293
					PlotGraph = 292
				Case 9
					PlotTable = 295
					PlotGraph = 294
			End Select
			Tmp.NumGroups = 1
			ReDim Tmp.GroupName(Tmp.NumGroups)
			Tmp.GroupName(1) = Reporting.StringTable.ReadString(121486)
			Tmp.EditInteractive = _panelObjects(PlotTable).V(0)
			Tmp.Overlay = 0
			Tmp.Labels.XVar = Reporting.StringTable.ReadString(193437)
			Tmp.Labels.YVar = Reporting.StringTable.ReadString(567892)
			Tmp.Labels.LabelT = Reporting.StringTable.ReadString(567922)
			Tmp.DataLabelVar = 0
			Tmp.Labels.LabelX = Tmp.Labels.XVar
			Tmp.Labels.LabelY = Tmp.Labels.YVar
			Tmp.Labels.TextLabel1 = ""
			Tmp.OutMsg = Tmp.Labels.LabelT
			Tmp.Labels.LoadVariableInfo(0, 0, 0)

			Tmp.PlotSubType = _panelObjects(PlotGraph).PlotSubType
			Tmp.ShowRadiusPct = _panelObjects(PlotGraph).ShowRadiusPct
			Tmp.ShowAlpha = _panelObjects(PlotGraph).ShowAlpha
			Tmp.ShowNoInt = _panelObjects(PlotGraph).ShowNoInt

			Tmp.NumRows = NumGrByStg
			ReDim PlotSeq(NumGrByStg)

			Tmp.GSParms = CType(Design.GSParms.Clone, Reporting.GroupSequentialPlotSetup.SPL_GSType)
			Tmp.GSParms.GSPlotType = 3
			Tmp.GSParms.CrossedEfficacy = 3
			Tmp.GSParms.CrossedFutility = 2
			Tmp.GSParms.GSDesign = _looks(0).GSDesign
			Tmp.GSParms.GSDirection = _looks(0).AlternativeHypo
			ReDim Tmp.GSParms.OrigLabel(9)
			ReDim Tmp.GSParms.ActiveLabel(9)
			Tmp.GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
			Tmp.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
			Tmp.GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
			Tmp.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
			Tmp.GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
			Tmp.GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
			Tmp.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)
			If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
				Tmp.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)
			End If
			If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
				Tmp.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)
			End If
			Tmp.GSParms.BuildActiveLabels()
			ReDim Tmp.GSParms.LineUpDown(9)
			Call SetLineUpDown(Tmp)

			For I = 1 To NumGrByStg
				With PlotSeq(I)
					.Text = Subjects(I).Row.ToString
					.W = 1.0#
					.F = 1.0#
					If I <= NumSubs Then
						.Y = _looks(I).Z
					Else
						.Y = -1.7E+308
					End If
					.Group = 1
					ReDim .GS(0)
					With .GS(0)
						' Boundary selection and missing-value handling are identical to
						' BuildPlotType2. A TestDirection other than 0 or 1 assigns no bounds.
						Select Case _looks(NumSubs).BE.TestDirection
							Case 1
								.Eff1 = _looks(NumSubs).BE.HiBndZ(I)
								.Eff2 = _looks(NumSubs).BH.LoBndZ(I)
								.Fut1 = _looks(NumSubs).BFE.LoBndZ(I)
								.Fut2 = _looks(NumSubs).BFH.HiBndZ(I)
							Case 0
								.Eff1 = _looks(NumSubs).BE.LoBndZ(I)
								.Eff2 = _looks(NumSubs).BH.HiBndZ(I)
								.Fut1 = _looks(NumSubs).BFE.HiBndZ(I)
								.Fut2 = _looks(NumSubs).BFH.LoBndZ(I)
						End Select
						If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
						If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308
						If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
						If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308
						.Info = _looks(NumSubs).InfoVal(I)
						.N = _looks(NumSubs).N1(I) + _looks(NumSubs).N2(I)
						.N1 = _looks(NumSubs).N1(I)
						.N2 = _looks(NumSubs).N2(I)
						.Look = I
						.ZType = ZTypes(I)
					End With
					' Both branches give InfoVal(I) of look NumSubs. For example, stage 3 with
					' NumSubs = 2 reads _looks(2).InfoVal(3).
					If I > NumSubs Then
						.X = _looks(NumSubs).InfoVal(I)
					Else
						.X = .GS(0).Info
					End If
				End With
			Next I

			If NumGrByStg > 0 Then
				Tmp.NumRows = NumGrByStg
				Call Reporting.PlotFrameLayout.AppendOutputAndPlot(0, Tmp, PlotSeq, Design.NumPlots1, Design.WmfName1, _panelObjects(PlotGraph).V(0), _panelForm)
			End If

		End Sub

		''' <summary>
		''' Fills LineUpDown entries 2 to 5 with 0 or 1 from GSDesign and AlternativeHypo, both read
		''' from look 0. The caller must already have sized LineUpDown to at least 5. Entries a
		''' design does not touch keep whatever the ReDim left.
		''' </summary>
		Private Sub SetLineUpDown(ByRef Tmp As Reporting.LegendStructures.SpInParmsType)

			Dim GSoption As Integer
			Dim AlternativeHypo As Integer

			AlternativeHypo = _looks(0).AlternativeHypo

			GSoption = _looks(0).GSDesign

			' Designs 1 and 7 touch one entry (2 or 4), designs 2, 3 and 4 touch two entries that
			' include entry 2, and designs 8 and 9 touch entries 4 and 5. Designs 5 and 6 touch
			' all of 2 to 5.
			Select Case GSoption
				Case 1
					' Only hypotheses 1 and 2 are handled, and any other value leaves the entries
					' unchanged. In every design that depends on the hypothesis, choosing 2 flips
					' each entry set under 1.
					Select Case AlternativeHypo
						Case 1
							Tmp.GSParms.LineUpDown(2) = 0
						Case 2
							Tmp.GSParms.LineUpDown(2) = 1
					End Select
				Case 2
					' Designs 2, 5 and 8 set fixed values regardless of AlternativeHypo.
					Tmp.GSParms.LineUpDown(2) = 1
					Tmp.GSParms.LineUpDown(3) = 0
				Case 3
					Select Case AlternativeHypo
						Case 1
							Tmp.GSParms.LineUpDown(2) = 0
							Tmp.GSParms.LineUpDown(3) = 1
						Case 2
							Tmp.GSParms.LineUpDown(2) = 1
							Tmp.GSParms.LineUpDown(3) = 0
					End Select
				Case 4
					Select Case AlternativeHypo
						Case 1
							Tmp.GSParms.LineUpDown(2) = 0
							Tmp.GSParms.LineUpDown(4) = 1
						Case 2
							Tmp.GSParms.LineUpDown(2) = 1
							Tmp.GSParms.LineUpDown(4) = 0
					End Select
				Case 5
					Tmp.GSParms.LineUpDown(2) = 1
					Tmp.GSParms.LineUpDown(4) = 0
					Tmp.GSParms.LineUpDown(3) = 0
					Tmp.GSParms.LineUpDown(5) = 1
				Case 6
					' Example: design 6 with hypothesis 1 gives entries 2, 3, 4 and 5 the values
					' 0, 1, 1 and 0, and hypothesis 2 gives 1, 0, 0 and 1.
					Select Case AlternativeHypo
						Case 1
							Tmp.GSParms.LineUpDown(2) = 0
							Tmp.GSParms.LineUpDown(4) = 1
							Tmp.GSParms.LineUpDown(3) = 1
							Tmp.GSParms.LineUpDown(5) = 0
						Case 2
							Tmp.GSParms.LineUpDown(2) = 1
							Tmp.GSParms.LineUpDown(4) = 0
							Tmp.GSParms.LineUpDown(3) = 0
							Tmp.GSParms.LineUpDown(5) = 1
					End Select
				Case 7
					Select Case AlternativeHypo
						Case 1
							Tmp.GSParms.LineUpDown(4) = 1
						Case 2
							Tmp.GSParms.LineUpDown(4) = 0
					End Select
				Case 8
					Tmp.GSParms.LineUpDown(4) = 0
					Tmp.GSParms.LineUpDown(5) = 1
				Case 9
					Select Case AlternativeHypo
						Case 1
							Tmp.GSParms.LineUpDown(4) = 1
							Tmp.GSParms.LineUpDown(5) = 0
						Case 2
							Tmp.GSParms.LineUpDown(4) = 0
							Tmp.GSParms.LineUpDown(5) = 1
					End Select
			End Select

		End Sub

	End Class
End Namespace
