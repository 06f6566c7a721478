' Plots each look's observed Z statistic against the boundaries of the chosen group-sequential
' design and records which boundary each look crossed. _looks(0) holds the design-wide settings
' (NumStages, GSDesign, AlternativeHypo), while _looks(IROwMax) supplies the boundary sets BE, BH,
' BFE and BFH, the information values and the sample sizes used for every stage.
' EvaluateBoundaries compares each look's Z with those boundaries and writes crossing codes into
' ZTypes. BuildFutilityPlot copies Z, the boundaries and ZTypes into a plot array, asks
' SetLineUpDown for per-line flags, and hands the array to PlotFrameLayout. Both methods use
' -1.7E+308 as the marker for a missing value.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissons

	''' <summary>
	''' Builds one plot row for each stage from 1 to NumStages. Only stages up to IROwMax get an
	''' observed Z; later stages show boundaries only. IROwMax is read but never changed here, and
	''' it must index a populated look, because every row's boundaries come from _looks(IROwMax).
	''' </summary>
	Private Sub BuildFutilityPlot(ByRef IROwMax As Integer)

		Dim IRow As Integer
		Dim NumStages As Integer
		Dim EP, FP As Integer

		NumStages = _looks(0).NumStages
		' A negative stage count exits before any setup. Zero passes this check but is stopped by
		' the NumStages > 0 test before plotting.
		If NumStages < 0 Then Exit Sub

		Dim SPArrayOutParms As LegendStructures.SpInParmsType

		SPArrayOutParms.CurveFitFlag = 3
		SPArrayOutParms.Formtype = Enums._FormType.GrpSeqFrm
		SPArrayOutParms.VariableLabels = VariableLabels

		' Picks the pair of panel objects for the design: FP supplies the display options and the
		' value passed to the plotter, and EP the interactive-edit flag. A GSDesign outside 1 to 9
		' leaves both at 0, so panel object 0 is read.
		Select Case _looks(0).GSDesign
			Case 1
				FP = 167
				EP = 168
			Case 2
				FP = 280
				EP = 281
			Case 3
				FP = 282
				EP = 283
			Case 4
				FP = 284
				EP = 285
			Case 5
				FP = 286
				EP = 287
			Case 6
				FP = 288
				EP = 289
			Case 7
				FP = 290
				EP = 291
			Case 8
				FP = 292
				EP = 293
			Case 9
				FP = 294
				EP = 295
		End Select

		SPArrayOutParms.NumGroups = 1
		' ReDim to NumGroups gives indices 0 and 1; the arrays here are used from index 1, so
		' entry 0 stays empty.
		ReDim SPArrayOutParms.GroupName(SPArrayOutParms.NumGroups)

		SPArrayOutParms.GroupName(1) = StringTable.ReadString(121486)

		SPArrayOutParms.EditInteractive = CInt(_panelObjects(EP).V(0))
		SPArrayOutParms.Overlay = 0

		SPArrayOutParms.Labels.XVar = StringTable.ReadString(193437)
		SPArrayOutParms.Labels.YVar = StringTable.ReadString(567892)
		SPArrayOutParms.Labels.LabelT = StringTable.ReadString(567922)
		SPArrayOutParms.DataLabelVar = 0
		SPArrayOutParms.Labels.LabelX = SPArrayOutParms.Labels.XVar
		SPArrayOutParms.Labels.LabelY = SPArrayOutParms.Labels.YVar
		SPArrayOutParms.Labels.TextLabel1 = ""
		SPArrayOutParms.OutMsg = SPArrayOutParms.Labels.LabelT
		SPArrayOutParms.Labels.LoadVariableInfo(0, 0, 0)

		With _panelObjects(FP)
			SPArrayOutParms.PlotSubType = .PlotSubType
			SPArrayOutParms.ShowRadiusPct = .ShowRadiusPct
			SPArrayOutParms.ShowAlpha = .ShowAlpha
			SPArrayOutParms.ShowNoInt = .ShowNoInt
		End With

		SPArrayOutParms.NumRows = NumStages

		Dim PlotArray() As LegendStructures.PlotArrayType
		' PlotArray runs from 0 to NumStages; the loop fills 1 to NumStages and leaves entry 0 at
		' its default.
		ReDim PlotArray(NumStages)

		SPArrayOutParms.GSParms = GroupSeq.GSParms.Clone

		SPArrayOutParms.GSParms.GSPlotType = 3
		SPArrayOutParms.GSParms.CrossedEfficacy = 3
		SPArrayOutParms.GSParms.CrossedFutility = 2

		SPArrayOutParms.GSParms.GSDesign = _looks(0).GSDesign
		SPArrayOutParms.GSParms.GSDirection = _looks(0).AlternativeHypo

		ReDim SPArrayOutParms.GSParms.OrigLabel(9)
		ReDim SPArrayOutParms.GSParms.ActiveLabel(9)

		SPArrayOutParms.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
		SPArrayOutParms.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
		SPArrayOutParms.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
		SPArrayOutParms.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
		SPArrayOutParms.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
		SPArrayOutParms.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
		SPArrayOutParms.GSParms.OrigLabel(7) = StringTable.ReadString(568004)

		' Designs 1 and 4 replace label 2, and designs 4 and 7 replace label 4, so design 4 gets
		' both replacements.
		If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
			SPArrayOutParms.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
		End If
		If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
			SPArrayOutParms.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
		End If

		' Runs only after all OrigLabel entries, including the design overrides above, are in
		' place.
		SPArrayOutParms.GSParms.BuildActiveLabels()

		' ReDim without Preserve resets all ten flags to 0, so it must come before SetLineUpDown;
		' any slot that method does not set stays 0.
		ReDim SPArrayOutParms.GSParms.LineUpDown(9)

		SetLineUpDown(SPArrayOutParms)

		For IRow = 1 To NumStages

			With PlotArray(IRow)
				.Text = Subjects(IRow).Row.ToString
				.W = 1.0#
				.F = 1.0#
				' Stages past IROwMax have no observed Z yet and get the -1.7E+308 marker instead.
				If IRow <= IROwMax Then
					.Y = _looks(IRow).Z
				Else
					.Y = -1.7E+308
				End If

				.Group = 1
				ReDim .GS(0)

				With .GS(0)
					' TestDirection 1 takes the upper side of BE and BFH and the lower side of BH
					' and BFE; 0 mirrors every side. Any other value sets none of the four, so
					' they keep their defaults.
					Select Case _looks(IROwMax).BE.TestDirection
						Case 1
							.Eff1 = _looks(IROwMax).BE.HiBndZ(IRow)
							.Eff2 = _looks(IROwMax).BH.LoBndZ(IRow)
							.Fut1 = _looks(IROwMax).BFE.LoBndZ(IRow)
							.Fut2 = _looks(IROwMax).BFH.HiBndZ(IRow)
						Case 0
							.Eff1 = _looks(IROwMax).BE.LoBndZ(IRow)
							.Eff2 = _looks(IROwMax).BH.HiBndZ(IRow)
							.Fut1 = _looks(IROwMax).BFE.HiBndZ(IRow)
							.Fut2 = _looks(IROwMax).BFH.LoBndZ(IRow)
					End Select

					' Missing bounds of either sign become the same -1.7E+308 marker used for
					' absent Z values.
					If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
					If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308
					If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
					If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308

					.Info = _looks(IROwMax).InfoVal(IRow)

					' N is the total of both samples at this stage; for example, N1 = 40 and N2 =
					' 35 give 75.
					.N = _looks(IROwMax).N1(IRow) + _looks(IROwMax).N2(IRow)
					.N1 = _looks(IROwMax).N1(IRow)
					.N2 = _looks(IROwMax).N2(IRow)

					.Look = IRow
					.ZType = ZTypes(IRow)
				End With

				' Both branches give _looks(IROwMax).InfoVal(IRow), because .GS(0).Info was just
				' set from it, so X is always the stage's information value.
				If IRow > IROwMax Then
					.X = _looks(IROwMax).InfoVal(IRow)
				Else
					.X = .GS(0).Info
				End If

			End With

		Next IRow

		' With zero stages nothing is appended or plotted.
		If NumStages > 0 Then

			SPArrayOutParms.NumRows = NumStages

            Call PlotFrameLayout.AppendOutputAndPlot(0, SPArrayOutParms, PlotArray, _
                GroupSeq.NumPlots1, GroupSeq.WmfName1, _panelObjects(FP).V(0), PanelForm)

        End If
		
	End Sub

	''' <summary>
	''' Sets 0/1 flags in LineUpDown slots 2 to 5 from the design and AlternativeHypo. Within each
	''' branching design, hypothesis 2 flips every flag that hypothesis 1 sets. Slot 3 is set only
	''' for designs 2, 3, 5 and 6, and slot 5 only for designs 5, 6, 8 and 9, the designs whose
	''' EvaluateBoundaries cases test BFH. An AlternativeHypo other than 1 or 2 leaves the branching
	''' designs' flags at 0.
	''' </summary>
	Private Sub SetLineUpDown(ByRef SPArrayOutParms As LegendStructures.SpInParmsType)

		Select Case _looks(0).GSDesign

			Case 1
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        SPArrayOutParms.GSParms.LineUpDown(2) = 0
                    Case 2
                        SPArrayOutParms.GSParms.LineUpDown(2) = 1
                End Select

			' Design 2 does not branch, and its flags equal design 3 under hypothesis 2. This
			' matches EvaluateBoundaries forcing AlternativeHypo to 2 for design 2. Designs 5 and
			' 8 relate to designs 6 and 9 the same way.
			Case 2
				SPArrayOutParms.GSParms.LineUpDown(2) = 1
				SPArrayOutParms.GSParms.LineUpDown(3) = 0

			Case 3
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        SPArrayOutParms.GSParms.LineUpDown(2) = 0
                        SPArrayOutParms.GSParms.LineUpDown(3) = 1
                    Case 2
                        SPArrayOutParms.GSParms.LineUpDown(2) = 1
                        SPArrayOutParms.GSParms.LineUpDown(3) = 0
                End Select

			Case 4
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        SPArrayOutParms.GSParms.LineUpDown(2) = 0
                        SPArrayOutParms.GSParms.LineUpDown(4) = 1
                    Case 2
                        SPArrayOutParms.GSParms.LineUpDown(2) = 1
                        SPArrayOutParms.GSParms.LineUpDown(4) = 0
                End Select

            Case 5
                SPArrayOutParms.GSParms.LineUpDown(2) = 1
                SPArrayOutParms.GSParms.LineUpDown(4) = 0
                SPArrayOutParms.GSParms.LineUpDown(3) = 0
                SPArrayOutParms.GSParms.LineUpDown(5) = 1

            Case 6
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        SPArrayOutParms.GSParms.LineUpDown(2) = 0
                        SPArrayOutParms.GSParms.LineUpDown(4) = 1
                        SPArrayOutParms.GSParms.LineUpDown(3) = 1
                        SPArrayOutParms.GSParms.LineUpDown(5) = 0
                    Case 2
                        SPArrayOutParms.GSParms.LineUpDown(2) = 1
                        SPArrayOutParms.GSParms.LineUpDown(4) = 0
                        SPArrayOutParms.GSParms.LineUpDown(3) = 0
                        SPArrayOutParms.GSParms.LineUpDown(5) = 1
                End Select

            Case 7
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        SPArrayOutParms.GSParms.LineUpDown(4) = 1
                    Case 2
                        SPArrayOutParms.GSParms.LineUpDown(4) = 0
                End Select

            Case 8
                SPArrayOutParms.GSParms.LineUpDown(4) = 0
                SPArrayOutParms.GSParms.LineUpDown(5) = 1

            Case 9
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        SPArrayOutParms.GSParms.LineUpDown(4) = 1
                        SPArrayOutParms.GSParms.LineUpDown(5) = 0
                    Case 2
                        SPArrayOutParms.GSParms.LineUpDown(4) = 0
                        SPArrayOutParms.GSParms.LineUpDown(5) = 1
                End Select

		End Select
		
	End Sub

	''' <summary>
	''' Classifies looks 1 to _lastIndex against the boundaries held in _looks(IROwMax), so every
	''' row is judged by the same boundary set. A counted crossing of BE or BH writes 1 to ZTypes
	''' and one of BFE writes 2, matching _CrossType. Rows with no counted crossing keep whatever
	''' ZTypes already held, since nothing resets them.
	''' </summary>
	Private Sub EvaluateBoundaries(ByVal IROwMax As Integer)

		Dim IRow2 As Integer
		Dim Status As String

		_looks(IROwMax).BE.LoSpentCum(0) = 0.0#

		For IRow2 = 1 To _lastIndex

			Select Case _looks(0).GSDesign
                Case 1
					
					With _looks(IROwMax)
						
						Status = StringTable.ReadString(1119611)

						' Rows still carrying the -1.7E+308 marker have no observed Z and are
						' never classified; every case below repeats this test.
						If _looks(IRow2).Z = -1.7E+308 Then
							Status = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(IRow2).Z > .BE.HiBndZ(IRow2) Then
								Status = StringTable.ReadString(1119628)
								ZTypes(IRow2) = 1
							End If
						Else
							If _looks(IRow2).Z < .BE.LoBndZ(IRow2) Then
								Status = StringTable.ReadString(1119628)
								ZTypes(IRow2) = 1
							End If
						End If

					End With
				
                Case 2, 3
					
					With _looks(IROwMax)
						
						' Forcing AlternativeHypo to 2 writes into _looks(0), so every later read,
						' including those in SetLineUpDown and BuildFutilityPlot, sees 2 for
						' design 2. Designs 5 and 8 do the same below.
						If _looks(0).GSDesign = 2 Then
							_looks(0).AlternativeHypo = 2
						End If
						
						Status = StringTable.ReadString(1119611)
						
						If _looks(IRow2).Z = -1.7E+308 Then
							Status = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(IRow2).Z > .BE.HiBndZ(IRow2) Then
								Status = StringTable.ReadString(1119679)
								ZTypes(IRow2) = 1
							ElseIf _looks(IRow2).Z < .BH.LoBndZ(IRow2) Then
								Status = StringTable.ReadString(1119716)
								ZTypes(IRow2) = 1
							End If
						Else
							If _looks(IRow2).Z < .BE.LoBndZ(IRow2) Then
								Status = StringTable.ReadString(1119679)
								ZTypes(IRow2) = 1
							ElseIf _looks(IRow2).Z > .BH.HiBndZ(IRow2) Then
								Status = StringTable.ReadString(1119716)
								ZTypes(IRow2) = 1
							End If
						End If

					End With
				
                Case 4
					
					With _looks(IROwMax)
						
						Status = StringTable.ReadString(1119611)
						
						If _looks(IRow2).Z = -1.7E+308 Then
							Status = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							' BE is tested before BFE, so a Z beyond both counts as type 1, not 2.
							If _looks(IRow2).Z > .BE.HiBndZ(IRow2) Then
								Status = StringTable.ReadString(1119753)
								ZTypes(IRow2) = 1
							ElseIf _looks(IRow2).Z < .BFE.LoBndZ(IRow2) Then
								Status = StringTable.ReadString(1119786)
								ZTypes(IRow2) = 2
							End If
						Else
							If _looks(IRow2).Z < .BE.LoBndZ(IRow2) Then
								Status = StringTable.ReadString(1119753)
								ZTypes(IRow2) = 1
							ElseIf _looks(IRow2).Z > .BFE.HiBndZ(IRow2) Then
								Status = StringTable.ReadString(1119786)
								ZTypes(IRow2) = 2
							End If
						End If

					End With
				
                Case 5, 6
					
					With _looks(IROwMax)
						
						If _looks(0).GSDesign = 5 Then
							_looks(0).AlternativeHypo = 2
						End If
						
						Status = StringTable.ReadString(1119611)
						
						If _looks(IRow2).Z = -1.7E+308 Then
							Status = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(IRow2).Z > .BFH.HiBndZ(IRow2) Then
								If _looks(IRow2).Z > .BE.HiBndZ(IRow2) Then
									Status = StringTable.ReadString(1119819)
									ZTypes(IRow2) = 1
								ElseIf _looks(IRow2).Z < .BFE.LoBndZ(IRow2) Then
									Status = StringTable.ReadString(1119866)
									ZTypes(IRow2) = 2
								End If
							Else
								If _looks(IRow2).Z < .BFE.LoBndZ(IRow2) Then
									If _looks(IRow2).Z < .BH.LoBndZ(IRow2) Then
										Status = StringTable.ReadString(1119950)
										ZTypes(IRow2) = 1
									End If
								Else
									If _looks(IRow2).Z < .BH.LoBndZ(IRow2) Then
										Status = StringTable.ReadString(1119716)
										ZTypes(IRow2) = 1
									ElseIf _looks(IRow2).Z > .BE.HiBndZ(IRow2) Then
										Status = StringTable.ReadString(1119679)
										ZTypes(IRow2) = 1
									End If
								End If
							End If
						Else
							' The other hypothesis mirrors each test, using LoBndZ where
							' hypothesis 2 uses HiBndZ and flipping every comparison.
							If _looks(IRow2).Z < .BFH.LoBndZ(IRow2) Then
								If _looks(IRow2).Z < .BE.LoBndZ(IRow2) Then
									Status = StringTable.ReadString(1119819)
									ZTypes(IRow2) = 1
								ElseIf _looks(IRow2).Z > .BFE.HiBndZ(IRow2) Then
									Status = StringTable.ReadString(1119866)
									ZTypes(IRow2) = 2
								End If
							Else
								If _looks(IRow2).Z > .BFE.HiBndZ(IRow2) Then
									If _looks(IRow2).Z > .BH.HiBndZ(IRow2) Then
										Status = StringTable.ReadString(1119950)
										ZTypes(IRow2) = 1
									End If
								Else
									If _looks(IRow2).Z > .BH.HiBndZ(IRow2) Then
										Status = StringTable.ReadString(1119716)
										ZTypes(IRow2) = 1
									ElseIf _looks(IRow2).Z < .BE.LoBndZ(IRow2) Then
										Status = StringTable.ReadString(1119679)
										ZTypes(IRow2) = 1
									End If
								End If
							End If
						End If

					End With
				
                Case 7
					
					With _looks(IROwMax)
												
						Status = StringTable.ReadString(1119611)
						
						If _looks(IRow2).Z = -1.7E+308 Then
							Status = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							' A Z past BE ends the checks without writing ZTypes, and the status
							' keeps its default, so design 7 records only BFE crossings, as type
							' 2.
							If _looks(IRow2).Z > .BE.HiBndZ(IRow2) Then
								
							ElseIf _looks(IRow2).Z < .BFE.LoBndZ(IRow2) Then
								Status = StringTable.ReadString(1119786)
								ZTypes(IRow2) = 2
							End If
						Else
							If _looks(IRow2).Z < .BE.LoBndZ(IRow2) Then
								
							ElseIf _looks(IRow2).Z > .BFE.HiBndZ(IRow2) Then
								Status = StringTable.ReadString(1119786)
								ZTypes(IRow2) = 2
							End If
						End If

					End With
                
                ' Designs 8 and 9 follow the branch layout of 5 and 6, but every efficacy and BH
                ' branch is empty. The only write is type 2, for a Z beyond BFE on the outer side
                ' of BFH (above BFH.HiBndZ under hypothesis 2, below BFH.LoBndZ otherwise).
                Case 8, 9
					
					With _looks(IROwMax)
						
						If _looks(0).GSDesign = 8 Then
							_looks(0).AlternativeHypo = 2
						End If
						
						Status = StringTable.ReadString(1119611)
						
						If _looks(IRow2).Z = -1.7E+308 Then
							Status = ""
						ElseIf _looks(0).AlternativeHypo = 2 Then
							If _looks(IRow2).Z > .BFH.HiBndZ(IRow2) Then
								If _looks(IRow2).Z > .BE.HiBndZ(IRow2) Then
									
								ElseIf _looks(IRow2).Z < .BFE.LoBndZ(IRow2) Then
									Status = StringTable.ReadString(1119866)
									ZTypes(IRow2) = 2
								End If
							Else
								If _looks(IRow2).Z < .BFE.LoBndZ(IRow2) Then
									If _looks(IRow2).Z < .BH.LoBndZ(IRow2) Then
										
									End If
								Else
									If _looks(IRow2).Z < .BH.LoBndZ(IRow2) Then
										
									ElseIf _looks(IRow2).Z > .BE.HiBndZ(IRow2) Then
										
									End If
								End If
							End If
						Else
							If _looks(IRow2).Z < .BFH.LoBndZ(IRow2) Then
								If _looks(IRow2).Z < .BE.LoBndZ(IRow2) Then
									
								ElseIf _looks(IRow2).Z > .BFE.HiBndZ(IRow2) Then
									Status = StringTable.ReadString(1119866)
									ZTypes(IRow2) = 2
								End If
							Else
								If _looks(IRow2).Z > .BFE.HiBndZ(IRow2) Then
									If _looks(IRow2).Z > .BH.HiBndZ(IRow2) Then
										
									End If
								Else
									If _looks(IRow2).Z > .BH.HiBndZ(IRow2) Then
										
									ElseIf _looks(IRow2).Z < .BE.LoBndZ(IRow2) Then
										
									End If
								End If
							End If
						End If

					End With
					
			End Select
					
		Next IRow2

    End Sub

    ''' <summary>
    ''' These codes match the values EvaluateBoundaries writes to ZTypes, which BuildFutilityPlot
    ''' copies into each plot row's ZType.
    ''' </summary>
    Public Enum _CrossType As Integer
        NoCross = 0
        CrossEfficacy = 1
        CrossFutility = 2
    End Enum
End Class
End Namespace
