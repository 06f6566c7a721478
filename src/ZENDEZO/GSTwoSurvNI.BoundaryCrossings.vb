' Compares each interim look's Z statistic with the group-sequential boundaries stored for one
' design, and records in _zTypes which looks crossed and in which direction. It also provides two
' numeric helpers: one scales a total amount by how much of the information time has passed, and
' one combines two per-arm quantities into a single estimate. A third helper turns a crossing code
' into display text. Boundaries must already be filled in _looks(spt) before the flags are set,
' and _looks(0) holds the settings that apply to the whole design.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI
	
	''' <summary>
	''' Crossing codes written to _zTypes. BuildDescription also accepts codes 3 through 11, which
	''' have no names here.
	''' </summary>
	Public Enum _CrossType
		NoCross = 0
		CrossEfficacy = 1
		CrossFutility = 2
	End Enum
	
	''' <summary>
	''' Loops over looks 1 to LookCount and compares each Z with the boundary arrays of design index
	''' spt. _zTypes must have an upper bound of at least LookCount. Entries for looks that cross
	''' nothing are left as they were, not reset to NoCross.
	''' </summary>
	Private Sub FlagBoundaryCrossings(ByVal spt As Integer)
		Dim sj As Integer
		Dim Efo, NEf, NFu, Bth, Fuo, NoF As String
		' Sets index 0 of the cumulative array to zero before the loop. Looks are numbered from 1.
		_looks(spt).BE.LoSpentCum(0) = 0
		For sj = 1 To LookCount
			' The design type and the alternative hypothesis are always read from _looks(0), even
			' though each look is tested separately.
			Select Case _looks(0).GSDesign
				Case GSTwoSurv_B.GSDesign.OOnly
					Efo = Reporting.StringTable.ReadString(1119611)
					' -1.7E+308 marks a look with no Z value. Such a look is skipped and its
					' _zTypes entry is left unchanged.
					If _looks(sj).Z <> -1.7E+308 Then
						If _looks(0).AlternativeHypo = GSTwoSurv_B.AlternativeHypo.BTwoSided Then
							If _looks(sj).Z > _looks(spt).BE.HiBndZ(sj) Then
								Efo = Reporting.StringTable.ReadString(1119628)
								_zTypes(sj) = 1
							End If
						Else
							' For a one-sided alternative, efficacy means falling below the lower
							' bound instead of rising above the upper one.
							If _looks(sj).Z < _looks(spt).BE.LoBndZ(sj) Then
								Efo = Reporting.StringTable.ReadString(1119628)
								_zTypes(sj) = 1
							End If
						End If
					Else
						Efo = ""
					End If
				Case GSTwoSurv_B.GSDesign.Pocock, GSTwoSurv_B.GSDesign.OBrienFleming
					' This writes into the shared _looks(0), so Pocock designs stay two-sided
					' after this call returns.
					If _looks(0).GSDesign = GSTwoSurv_B.GSDesign.Pocock Then
						_looks(0).AlternativeHypo = GSTwoSurv_B.AlternativeHypo.BTwoSided
					End If
					NEf = Reporting.StringTable.ReadString(1119611)
					If _looks(sj).Z <> -1.7E+308 Then
						If _looks(0).AlternativeHypo = GSTwoSurv_B.AlternativeHypo.BTwoSided Then
							If _looks(sj).Z > _looks(spt).BE.HiBndZ(sj) Then
								NEf = Reporting.StringTable.ReadString(1119679)
								_zTypes(sj) = 1
							ElseIf _looks(sj).Z < _looks(spt).BH.LoBndZ(sj) Then
								NEf = Reporting.StringTable.ReadString(1119716)
								_zTypes(sj) = 1
							End If
						ElseIf _looks(sj).Z < _looks(spt).BE.LoBndZ(sj) Then
							NEf = Reporting.StringTable.ReadString(1119679)
							_zTypes(sj) = 1
						ElseIf _looks(sj).Z > _looks(spt).BH.HiBndZ(sj) Then
							NEf = Reporting.StringTable.ReadString(1119716)
							_zTypes(sj) = 1
						End If
					Else
						NEf = ""
					End If
				' When a Z lies beyond both the efficacy and the futility bound, efficacy is
				' tested first and wins, so the look gets code 1.
				Case GSTwoSurv_B.GSDesign.OFOnlyTumor
					NFu = Reporting.StringTable.ReadString(1119611)
					If _looks(sj).Z <> -1.7E+308 Then
						If _looks(0).AlternativeHypo = GSTwoSurv_B.AlternativeHypo.BTwoSided Then
							If _looks(sj).Z > _looks(spt).BE.HiBndZ(sj) Then
								NFu = Reporting.StringTable.ReadString(1119753)
								_zTypes(sj) = 1
							ElseIf _looks(sj).Z < _looks(spt).BFE.LoBndZ(sj) Then
								NFu = Reporting.StringTable.ReadString(1119786)
								_zTypes(sj) = _CrossType.CrossFutility
							End If
						Else
							If _looks(sj).Z < _looks(spt).BE.LoBndZ(sj) Then
								NFu = Reporting.StringTable.ReadString(1119753)
								_zTypes(sj) = 1
							ElseIf _looks(sj).Z > _looks(spt).BFE.HiBndZ(sj) Then
								NFu = Reporting.StringTable.ReadString(1119786)
								_zTypes(sj) = _CrossType.CrossFutility
							End If
						End If
					Else
						NFu = ""
					End If
				Case GSTwoSurv_B.GSDesign.PocockTumor, GSTwoSurv_B.GSDesign.OBrienFlemingTumor
					If _looks(0).GSDesign = GSTwoSurv_B.GSDesign.PocockTumor Then
						_looks(0).AlternativeHypo = GSTwoSurv_B.AlternativeHypo.BTwoSided
					End If
					Bth = Reporting.StringTable.ReadString(1119611)
					If _looks(sj).Z <> -1.7E+308 Then
						If _looks(0).AlternativeHypo = GSTwoSurv_B.AlternativeHypo.BTwoSided Then
							' First splits on the BFH bound, then compares against the BE, BFE and
							' BH bounds. For example, with Z above BFH.HiBndZ and above BE.HiBndZ
							' the look gets code 1. With Z above BFH.HiBndZ but below BFE.LoBndZ
							' it gets CrossFutility.
							If _looks(sj).Z > _looks(spt).BFH.HiBndZ(sj) Then
								If _looks(sj).Z > _looks(spt).BE.HiBndZ(sj) Then
									Bth = Reporting.StringTable.ReadString(1119819)
									_zTypes(sj) = 1
								ElseIf _looks(sj).Z < _looks(spt).BFE.LoBndZ(sj) Then
									Bth = Reporting.StringTable.ReadString(1119866)
									_zTypes(sj) = _CrossType.CrossFutility
								End If
							Else
								' When Z is not above the BFH upper bound, only a drop below the
								' BH lower bound sets code 1 in this branch.
								If _looks(sj).Z < _looks(spt).BFE.LoBndZ(sj) Then
									If _looks(sj).Z < _looks(spt).BH.LoBndZ(sj) Then
										Bth = Reporting.StringTable.ReadString(1119950)
										_zTypes(sj) = 1
									End If
								Else
									If _looks(sj).Z < _looks(spt).BH.LoBndZ(sj) Then
										Bth = Reporting.StringTable.ReadString(1119716)
										_zTypes(sj) = 1
									ElseIf _looks(sj).Z > _looks(spt).BE.HiBndZ(sj) Then
										Bth = Reporting.StringTable.ReadString(1119679)
										_zTypes(sj) = 1
									End If
								End If
							End If
						ElseIf _looks(sj).Z < _looks(spt).BFH.LoBndZ(sj) Then
							If _looks(sj).Z < _looks(spt).BE.LoBndZ(sj) Then
								Bth = Reporting.StringTable.ReadString(1119819)
								_zTypes(sj) = 1
							ElseIf _looks(sj).Z > _looks(spt).BFE.HiBndZ(sj) Then
								Bth = Reporting.StringTable.ReadString(1119866)
								_zTypes(sj) = _CrossType.CrossFutility
							End If
						Else
							If _looks(sj).Z > _looks(spt).BFE.HiBndZ(sj) Then
								If _looks(sj).Z > _looks(spt).BH.HiBndZ(sj) Then
									Bth = Reporting.StringTable.ReadString(1119950)
									_zTypes(sj) = 1
								End If
							Else
								If _looks(sj).Z > _looks(spt).BH.HiBndZ(sj) Then
									Bth = Reporting.StringTable.ReadString(1119716)
									_zTypes(sj) = 1
								ElseIf _looks(sj).Z < _looks(spt).BE.LoBndZ(sj) Then
									Bth = Reporting.StringTable.ReadString(1119679)
									_zTypes(sj) = 1
								End If
							End If
						End If
					Else
						Bth = ""
					End If
				' The efficacy test has an empty body. A Z beyond the efficacy bound therefore
				' sets no code, and only the futility crossing through BFE is recorded.
				Case GSTwoSurv_B.GSDesign.FOnlyTumor
					Fuo = Reporting.StringTable.ReadString(1119611)
					If _looks(sj).Z <> -1.7E+308 Then
						If _looks(0).AlternativeHypo = GSTwoSurv_B.AlternativeHypo.BTwoSided Then
							If _looks(sj).Z > _looks(spt).BE.HiBndZ(sj) Then
							Else
								If _looks(sj).Z < _looks(spt).BFE.LoBndZ(sj) Then
									Fuo = Reporting.StringTable.ReadString(1119786)
									_zTypes(sj) = _CrossType.CrossFutility
								End If
							End If
						Else
							If _looks(sj).Z < _looks(spt).BE.LoBndZ(sj) Then
							Else
								If _looks(sj).Z > _looks(spt).BFE.HiBndZ(sj) Then
									Fuo = Reporting.StringTable.ReadString(1119786)
									_zTypes(sj) = _CrossType.CrossFutility
								End If
							End If
						End If
					Else
						Fuo = ""
					End If
				' Uses the same nesting as the tumor designs, but only the two futility paths
				' assign a code. Every other branch is empty.
				Case GSTwoSurv_B.GSDesign.PocockHazard, GSTwoSurv_B.GSDesign.OBrienFlemingHazard
					If _looks(0).GSDesign = GSTwoSurv_B.GSDesign.PocockHazard Then
						_looks(0).AlternativeHypo = GSTwoSurv_B.AlternativeHypo.BTwoSided
					End If
					NoF = Reporting.StringTable.ReadString(1119611)
					If _looks(sj).Z <> -1.7E+308 Then
						If _looks(0).AlternativeHypo = GSTwoSurv_B.AlternativeHypo.BTwoSided Then
							If _looks(sj).Z > _looks(spt).BFH.HiBndZ(sj) Then
								If _looks(sj).Z > _looks(spt).BE.HiBndZ(sj) Then
								ElseIf _looks(sj).Z < _looks(spt).BFE.LoBndZ(sj) Then
									NoF = Reporting.StringTable.ReadString(1119866)
									_zTypes(sj) = _CrossType.CrossFutility
								End If
							Else
								If _looks(sj).Z < _looks(spt).BFE.LoBndZ(sj) Then
									If _looks(sj).Z < _looks(spt).BH.LoBndZ(sj) Then
									End If
								Else
									If _looks(sj).Z < _looks(spt).BH.LoBndZ(sj) Then
									ElseIf _looks(sj).Z > _looks(spt).BE.HiBndZ(sj) Then
									End If
								End If
							End If
						ElseIf _looks(sj).Z < _looks(spt).BFH.LoBndZ(sj) Then
							If _looks(sj).Z < _looks(spt).BE.LoBndZ(sj) Then
							ElseIf _looks(sj).Z > _looks(spt).BFE.HiBndZ(sj) Then
								NoF = Reporting.StringTable.ReadString(1119866)
								_zTypes(sj) = _CrossType.CrossFutility
							End If
						Else
							If _looks(sj).Z > _looks(spt).BFE.HiBndZ(sj) Then
								If _looks(sj).Z > _looks(spt).BH.HiBndZ(sj) Then
								End If
							Else
								If _looks(sj).Z > _looks(spt).BH.HiBndZ(sj) Then
								ElseIf _looks(sj).Z < _looks(spt).BE.LoBndZ(sj) Then
								End If
							End If
						End If
					Else
						NoF = ""
					End If
			End Select
		Next sj
	End Sub
	
	''' <summary>
	''' Scales CondP by how far the time uni1 = spTime * Info2 has moved toward basist. Once uni1
	''' reaches basist, the full CondP is returned. The ByRef arguments are only read here.
	''' </summary>
	Private Function ComputeCumulativeBoundary(ByVal CondP As Double, ByRef spTime As Double, ByRef basist As Double, ByRef Info2 As Double, ByRef monor As Integer, ByRef esti As Double, ByRef lamb As Double) As Double
		
		Dim uni1 As Double = spTime * Info2
		Dim HR As Double
		
		' When monor is 0, the rate comes from SolveDecayRate. Otherwise the given lamb is used
		' directly.
		If monor = 0 Then
			HR = Reporting.PlotFrameLayout.SolveDecayRate(basist, esti)
			
		Else
			HR = lamb
		End If
		
		If uni1 >= basist Then
			ComputeCumulativeBoundary = CondP
		Else
			If HR = 0 Then
				' Linear case. For example, basist = 1 and uni1 = 0.5 return 0.5 * CondP.
				ComputeCumulativeBoundary = (1 / basist * uni1) * CondP
			Else
				' Exponential case: (1 - e^(-HR*uni1)) / (1 - e^(-HR*basist)) * CondP. For
				' example, HR = 1, uni1 = 0.5 and basist = 1 give 0.3935 / 0.6321 ≈ 0.6225 times
				' CondP.
				Dim dnu As Double = 1 - System.Math.Exp(-HR * uni1)
				Dim ddu As Double
				If uni1 <> 0 Then
					ddu = 1 - System.Math.Exp(-HR * basist)
				Else
					' A zero uni1 sets the -1.7E+308 marker, and the function returns that marker
					' instead of a ratio.
					ddu = -1.7E+308
				End If
				If ddu <> -1.7E+308 Then
					ComputeCumulativeBoundary = (dnu / ddu) * CondP
				Else
					ComputeCumulativeBoundary = -1.7E+308
				End If
			End If
		End If
	End Function
	
	''' <summary>
	''' Computes one term, pp from (RR, CondP) and dd from (RR2, CondD), each as R² / (R/az2 + Zst).
	''' Then returns 1 / (pp/RH + dd/RD).
	''' </summary>
	Private Function ComputeCombinedEstimate(ByVal RR As Double, ByVal RR2 As Double, ByVal RH As Double, ByVal RD As Double, ByRef CondP As Double, ByRef CondD As Double, ByRef basist As Double, ByRef UpLimit As Double, ByRef monor As Integer, ByRef esti As Double, ByRef lamb As Double) As Double
		' The time limit used is the smaller of basist and UpLimit.
		Dim Prob0L As Double = basist
		If Prob0L > UpLimit Then
			Prob0L = UpLimit
		End If
		
		Dim YY, Zst, spTime As Double
		Dim pp, dd As Double
		Dim az2, above1, below1, above2, below2, aaa As Double
		If monor = 0 Then
			YY = Reporting.PlotFrameLayout.SolveDecayRate(Prob0L, esti)
		Else
			YY = lamb
		End If
		Dim RegiSubsu As Double
		
		' A zero rate switches to a limit form, where the divisor 1 - e^(-YY*t) is replaced by t
		' itself and YY is dropped from the exponents.
		If YY <> 0 Then
			' spTime is only a local scratch value here, reused for each arm.
			spTime = RR * YY * System.Math.Exp(-(RR + CondP) * UpLimit)
			above1 = 1 - System.Math.Exp((RR + CondP - YY) * Prob0L)
			below1 = 1 - System.Math.Exp(-YY * Prob0L)
			az2 = RR + CondP
			aaa = RR + CondP - YY
			' If any divisor is zero, pp stays 0. That later forces the -1.7E+308 result.
			If below1 <> 0 And az2 <> 0 And aaa <> 0 Then
				Zst = spTime * above1 / (below1 * az2 * aaa)
				pp = RR * RR / (RR / az2 + Zst)
			End If
			spTime = RR2 * YY * System.Math.Exp(-(RR2 + CondD) * UpLimit)
			above1 = 1 - System.Math.Exp((RR2 + CondD - YY) * Prob0L)
			below1 = 1 - System.Math.Exp(-YY * Prob0L)
			az2 = RR2 + CondD
			aaa = RR2 + CondD - YY
			If below1 <> 0 And az2 <> 0 And aaa <> 0 Then
				Zst = spTime * above1 / (below1 * az2 * aaa)
				dd = RR2 * RR2 / (RR2 / az2 + Zst)
			End If
			
		Else
			spTime = RR * System.Math.Exp(-(RR + CondP) * UpLimit)
			above2 = 1 - System.Math.Exp((RR + CondP) * Prob0L)
			below2 = Prob0L
			az2 = RR + CondP
			aaa = RR + CondP
			If below2 <> 0 And az2 <> 0 And aaa <> 0 Then
				Zst = spTime * above2 / (below2 * az2 * aaa)
				pp = RR * RR / (RR / az2 + Zst)
			End If
			spTime = RR2 * System.Math.Exp(-(RR2 + CondD) * UpLimit)
			above2 = 1 - System.Math.Exp((RR2 + CondD) * Prob0L)
			below2 = Prob0L
			az2 = RR2 + CondD
			aaa = RR2 + CondD
			If below2 <> 0 And az2 <> 0 And aaa <> 0 Then
				Zst = spTime * above2 / (below2 * az2 * aaa)
				dd = RR2 * RR2 / (RR2 / az2 + Zst)
			End If
		End If
		
		RegiSubsu = (pp / RH + dd / RD)
		' Both terms must be positive before inverting. For example, pp = 2, dd = 2 and RH = RD =
		' 1 give 1 / (2 + 2) = 0.25. If either term is zero or negative, the result is the
		' -1.7E+308 marker.
		If pp > 0 And dd > 0 Then
			RegiSubsu = 1 / RegiSubsu
		Else
			RegiSubsu = -1.7E+308
		End If
		
		ComputeCombinedEstimate = RegiSubsu
	End Function
	
	''' <summary>
	''' Stores the text for a crossing code in BoundaryLabel and returns it. A code outside 0 to 11
	''' leaves BoundaryLabel unchanged, so the previous label is returned.
	''' </summary>
	Private Function BuildDescription(ByVal CrossI As Integer, ByVal HR As Double, ByVal Somet As Double) As String
		Select Case CrossI
			Case _CrossType.NoCross
				BoundaryLabel = Reporting.StringTable.ReadString(938444)
			Case _CrossType.CrossEfficacy
				BoundaryLabel = Reporting.StringTable.ReadString(1017703)
			Case _CrossType.CrossFutility
				BoundaryLabel = Reporting.StringTable.ReadString(1133183)
			Case 3
				BoundaryLabel = Reporting.StringTable.ReadString(1133222)
			Case 4
				BoundaryLabel = Reporting.StringTable.ReadString(1133255)
			Case 5
				BoundaryLabel = Reporting.StringTable.ReadString(1133284)
			Case 6
				BoundaryLabel = Reporting.StringTable.ReadString(1133331)
			Case 7
				BoundaryLabel = Reporting.StringTable.ReadString(1133404)
			Case 8
				BoundaryLabel = Reporting.StringTable.ReadString(1133485)
			Case 9
				BoundaryLabel = Reporting.StringTable.ReadString(1133558)
			Case 10
				BoundaryLabel = Reporting.StringTable.ReadString(1133631)
			Case 11
				' Only code 11 uses HR and Somet. Both are converted to text and placed between
				' fixed string-table pieces.
				Me.BoundaryLabel = Reporting.StringTable.ReadString(1133696) & HR & Reporting.StringTable.ReadString(1133763) & Somet & Reporting.StringTable.ReadString(37224)
		End Select
		Return BoundaryLabel
	End Function
End Class
End Namespace
