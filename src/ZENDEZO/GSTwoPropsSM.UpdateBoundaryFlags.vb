' Classifies each stage's observed Z statistic against the group sequential boundaries and
' records, per stage, whether an efficacy or a futility boundary was crossed. UpdateBoundaryFlags
' reads the design code and test direction from _looks(0), the Z value from each stage's own look,
' and the boundary arrays (BE, BH, BFE, BFH) from look J at the same stage index. Results go into
' the shared ZTypes array as _CrossType values. Cases 2, 5 and 8 also overwrite
' _looks(0).AlternativeHypo, so that change outlasts the call.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsSM

	''' <summary>
	''' Values written into ZTypes per stage; this method assigns only CrossEfficacy and
	''' CrossFutility, never NoCross.
	''' </summary>
	Enum _CrossType
		NoCross = 0
		CrossEfficacy = 1
		CrossFutility = 2
	End Enum

	''' <summary>
	''' J chooses which look's boundary sets are compared; stages are scanned from 1 to StageCount,
	''' and a stage with no crossing keeps whatever ZTypes value it already had.
	''' </summary>
	Private Sub UpdateBoundaryFlags(ByVal J As Integer)
		'Determine if LookType has crossed either the efficacy boundary or futility boundary.
		_looks(J).BE.LoSpentCum(0) = 0

		Dim Message As String = ""
		For I As Integer = 1 To StageCount
			' The design code picks which boundary families apply; a code outside 1 to 9 matches
			' no case, so nothing is flagged.
			Select Case _looks(0).GSDesign
				Case 1
					Message = Reporting.StringTable.ReadString(1119611)
					' A Z of exactly -1.7E+308 is not compared with any boundary: the message is
					' cleared and ZTypes(I) is left untouched.
					If _looks(I).Z = -1.7E+308 Then
						Message = ""
					Else
						' Any AlternativeHypo other than 2 tests the lower tail (Z below LoBndZ),
						' while 2 tests the upper tail (Z above HiBndZ).
						If _looks(0).AlternativeHypo <> 2 Then
							If _looks(I).Z < _looks(J).BE.LoBndZ(I) Then
								Message = Reporting.StringTable.ReadString(1119628) 'Efficacy
								ZTypes(I) = _CrossType.CrossEfficacy
							End If
						Else
							If _looks(I).Z > _looks(J).BE.HiBndZ(I) Then
								Message = Reporting.StringTable.ReadString(1119628) 'Efficacy
								ZTypes(I) = _CrossType.CrossEfficacy
							End If
						End If
					End If
				Case 2, 3
					' For design 2 the direction is forced to 2 on _looks(0) itself, so later
					' stages and later calls see the upper-tail setting.
					If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
					Message = Reporting.StringTable.ReadString(1119611)
					If _looks(I).Z = -1.7E+308 Then
						Message = ""
					Else
						If _looks(0).AlternativeHypo <> 2 Then
							If _looks(I).Z < _looks(J).BE.LoBndZ(I) Then
								Message = Reporting.StringTable.ReadString(1119679)
								ZTypes(I) = _CrossType.CrossEfficacy
							Else
								' When Z has not passed the BE lower bound but lies above the BH
								' upper bound, it still counts as an efficacy crossing, with a
								' separate message.
								If _looks(I).Z > _looks(J).BH.HiBndZ(I) Then
									Message = Reporting.StringTable.ReadString(1119716)
									ZTypes(I) = _CrossType.CrossEfficacy
								End If
							End If
						Else
							If _looks(I).Z > _looks(J).BE.HiBndZ(I) Then
								Message = Reporting.StringTable.ReadString(1119679)
								ZTypes(I) = _CrossType.CrossEfficacy
							Else
								If _looks(I).Z < _looks(J).BH.LoBndZ(I) Then
									Message = Reporting.StringTable.ReadString(1119716)
									ZTypes(I) = _CrossType.CrossEfficacy
								End If
							End If
						End If
					End If
				Case 4
					Message = Reporting.StringTable.ReadString(1119611)
					If _looks(I).Z = -1.7E+308 Then
						Message = ""
					Else
						If _looks(0).AlternativeHypo <> 2 Then
							' Example, lower tail: with BE.LoBndZ(I) = -2.5 and BFE.HiBndZ(I) =
							' 0.3, a Z of -3 gives CrossEfficacy, 0.8 gives CrossFutility, and 0
							' leaves ZTypes(I) unchanged.
							If _looks(I).Z < _looks(J).BE.LoBndZ(I) Then
								Message = Reporting.StringTable.ReadString(1119753)
								ZTypes(I) = _CrossType.CrossEfficacy
							Else
								If _looks(I).Z > _looks(J).BFE.HiBndZ(I) Then
									Message = Reporting.StringTable.ReadString(1119786)
									ZTypes(I) = _CrossType.CrossFutility
								End If
							End If
						Else
							If _looks(I).Z > _looks(J).BE.HiBndZ(I) Then
								Message = Reporting.StringTable.ReadString(1119753)
								ZTypes(I) = _CrossType.CrossEfficacy
							Else
								If _looks(I).Z < _looks(J).BFE.LoBndZ(I) Then
									Message = Reporting.StringTable.ReadString(1119786)
									ZTypes(I) = _CrossType.CrossFutility
								End If
							End If
						End If
					End If
				Case 5, 6
					If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
					Message = Reporting.StringTable.ReadString(1119611)
					If _looks(I).Z = -1.7E+308 Then
						Message = ""
					Else
						If _looks(0).AlternativeHypo <> 2 Then
							' The BFH bound splits the test first: below it, BE and then BFE
							' decide; otherwise BFE, BH and BE are checked in that order.
							If _looks(I).Z < _looks(J).BFH.LoBndZ(I) Then
								If _looks(I).Z < _looks(J).BE.LoBndZ(I) Then
									Message = Reporting.StringTable.ReadString(1119819)
									ZTypes(I) = _CrossType.CrossEfficacy
								Else
									If _looks(I).Z > _looks(J).BFE.HiBndZ(I) Then
										Message = Reporting.StringTable.ReadString(1119866)
										ZTypes(I) = _CrossType.CrossFutility
									End If
								End If
							Else
								' Above both the BFE and BH upper bounds, this is marked as
								' efficacy with its own message; above BFE alone, nothing is
								' recorded.
								If _looks(I).Z > _looks(J).BFE.HiBndZ(I) Then
									If _looks(I).Z > _looks(J).BH.HiBndZ(I) Then
										Message = Reporting.StringTable.ReadString(1119950)
										ZTypes(I) = _CrossType.CrossEfficacy
									End If
								Else
									If _looks(I).Z > _looks(J).BH.HiBndZ(I) Then
										Message = Reporting.StringTable.ReadString(1119716)
										ZTypes(I) = _CrossType.CrossEfficacy
									Else
										If _looks(I).Z < _looks(J).BE.LoBndZ(I) Then
											Message = Reporting.StringTable.ReadString(1119679)
											ZTypes(I) = _CrossType.CrossEfficacy
										End If
									End If
								End If
							End If
						Else
							' Upper-tail mirror of the lower-tail branch, with every bound and
							' inequality reversed.
							If _looks(I).Z > _looks(J).BFH.HiBndZ(I) Then
								If _looks(I).Z > _looks(J).BE.HiBndZ(I) Then
									Message = Reporting.StringTable.ReadString(1119819)
									ZTypes(I) = _CrossType.CrossEfficacy
								Else
									If _looks(I).Z < _looks(J).BFE.LoBndZ(I) Then
										Message = Reporting.StringTable.ReadString(1119866)
										ZTypes(I) = _CrossType.CrossFutility
									End If
								End If
							Else
								If _looks(I).Z < _looks(J).BFE.LoBndZ(I) Then
									If _looks(I).Z < _looks(J).BH.LoBndZ(I) Then
										Message = Reporting.StringTable.ReadString(1119950)
										ZTypes(I) = _CrossType.CrossEfficacy
									End If
								Else
									If _looks(I).Z < _looks(J).BH.LoBndZ(I) Then
										Message = Reporting.StringTable.ReadString(1119716)
										ZTypes(I) = _CrossType.CrossEfficacy
									Else
										If _looks(I).Z > _looks(J).BE.HiBndZ(I) Then
											Message = Reporting.StringTable.ReadString(1119679)
											ZTypes(I) = _CrossType.CrossEfficacy
										End If
									End If
								End If
							End If
						End If
					End If
				Case 7
					Message = Reporting.StringTable.ReadString(1119611)
					If _looks(I).Z = -1.7E+308 Then
						Message = ""
					Else
						If _looks(0).AlternativeHypo <> 2 Then
							' Design 7 records only futility: a Z past the BE bound is left
							' unflagged and the futility test is skipped.
							If _looks(I).Z < _looks(J).BE.LoBndZ(I) Then
								' Do nothing.
							Else
								If _looks(I).Z > _looks(J).BFE.HiBndZ(I) Then
									Message = Reporting.StringTable.ReadString(1119786)
									ZTypes(I) = _CrossType.CrossFutility
								End If
							End If
						Else
							If _looks(I).Z > _looks(J).BE.HiBndZ(I) Then
								' Do nothing.
							Else
								If _looks(I).Z < _looks(J).BFE.LoBndZ(I) Then
									Message = Reporting.StringTable.ReadString(1119786)
									ZTypes(I) = _CrossType.CrossFutility
								End If
							End If
						End If
					End If
				Case 8, 9
					' Designs 8 and 9 keep the same nesting as 5 and 6 but flag only futility;
					' every efficacy branch is left empty.
					If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
					Message = Reporting.StringTable.ReadString(1119611)
					If _looks(I).Z = -1.7E+308 Then
						Message = ""
					Else
						If _looks(0).AlternativeHypo <> 2 Then
							If _looks(I).Z < _looks(J).BFH.LoBndZ(I) Then
								If _looks(I).Z < _looks(J).BE.LoBndZ(I) Then
									' Do nothing.
								Else
									' Futility is flagged only when Z is below BFH's lower bound,
									' not below BE's lower bound, and above BFE's upper bound.
									If _looks(I).Z > _looks(J).BFE.HiBndZ(I) Then
										Message = Reporting.StringTable.ReadString(1119866)
										ZTypes(I) = _CrossType.CrossFutility
									End If
								End If
							Else
								If _looks(I).Z > _looks(J).BFE.HiBndZ(I) Then
									If _looks(I).Z > _looks(J).BH.HiBndZ(I) Then
										' Do nothing.
									End If
								Else
									If _looks(I).Z > _looks(J).BH.HiBndZ(I) Then
										' Do nothing.
									Else
										If _looks(I).Z < _looks(J).BE.LoBndZ(I) Then
											' Do nothing.
										End If
									End If
								End If
							End If
						Else
							If _looks(I).Z > _looks(J).BFH.HiBndZ(I) Then
								If _looks(I).Z > _looks(J).BE.HiBndZ(I) Then
									' Do nothing.
								Else
									' Upper-tail counterpart: Z is above BFH's upper bound, not
									' above BE's, and below BFE's lower bound.
									If _looks(I).Z < _looks(J).BFE.LoBndZ(I) Then
										Message = Reporting.StringTable.ReadString(1119866)
										ZTypes(I) = _CrossType.CrossFutility
									End If
								End If
							Else
								If _looks(I).Z < _looks(J).BFE.LoBndZ(I) Then
									If _looks(I).Z < _looks(J).BH.LoBndZ(I) Then
										' Do nothing.
									End If
								Else
									If _looks(I).Z < _looks(J).BH.LoBndZ(I) Then
										' Do nothing.
									Else
										If _looks(I).Z > _looks(J).BE.HiBndZ(I) Then
											' Do nothing.
										End If
									End If
								End If
							End If
						End If
					End If
			End Select
		Next I
	End Sub
End Class
End Namespace
