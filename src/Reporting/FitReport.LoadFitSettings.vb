' Copies the fit dialog's panel values into the fit descriptor D, which is passed by reference. It
' sets the axis variables and their labels, the model class with its ordered list of term codes,
' the search-control values and the display flags. The search values are range-checked; the first
' failure sets D.FormError and returns, leaving every later field unset, so callers should check
' D.FormError. If all checks pass, it sizes the parameter, variable and iteration arrays and
' counts observations.
Option Strict Off
Option Explicit On
Namespace Reporting
Partial Friend NotInheritable Class FitReport
	
	Private Sub LoadFitSettings(ByRef D As RegressionModule.CFitType)
		
		' This runs before every read of D.YVar, D.XVar and D.VariableNames below, so those reads
		' see the values as they stand after this call.
		LoadFormatsAndVariables(D)
		D.FPT.YVar = D.YVar
		D.FPT.LabY = ProcDataHelpers.FormatValueLabel(D.VariableNames, 0, 0, D.YVar) 'leave ln Y as teh dep var
		' The panel value is zero-based, so adding 1 gives the transform number; a panel value of
		' 0 gives 1. Transform number 6 is the one checked at the end of the method to switch off
		' the transformed plots.
		D.FPT.YTransNo = CInt(_panelObjects(2).V(0) + 1)
		D.FPT.LabTranY = ListSamples.ReplaceWithMode(0, D.FuncSym(D.FPT.YTransNo), StringTable.ReadString(4258), D.FPT.LabY)
		
		D.FPT.XVar = D.XVar
		D.FPT.LabX = ProcDataHelpers.FormatValueLabel(D.VariableNames, 0, 0, D.XVar)
		D.FPT.XTransNo = 6 'no ln for x-axis
		D.FPT.LabTranX = D.FPT.LabX
		
		D.FPT.ModelClass = CInt(_panelObjects(45).V(0))
		Dim i As Integer
		Dim Cnt As Integer
		' Case 0 neither resizes Inn, Add nor Mult nor sets InnLimit, yet the loop after this
		' Select still writes Add and Mult up to InnLimit, so those arrays must already be that
		' large.
		Select Case D.FPT.ModelClass
			Case 0
				
			Case 1 'power series models
				D.FPT.InnLimit = 16
				D.FPT.InnNumerLimit = 16
				ReDim D.FPT.Add(D.FPT.InnLimit)
				ReDim D.FPT.Inn(D.FPT.InnLimit)
				ReDim D.FPT.Mult(D.FPT.InnLimit)
				' Each checked box appends its term code at the next slot from 1, so Inn holds
				' codes in the order of these checks, not by code value. Slots that are not filled
				' stay 0 after the ReDim. For example, with only panels 21 and 16 checked,
				' Inn(1)=7 and Inn(2)=2.
				Cnt = 0
				If CBool(_panelObjects(20).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 6
				End If
				If CBool(_panelObjects(21).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 7
				End If
				If CBool(_panelObjects(22).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 8
				End If
				If CBool(_panelObjects(18).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 4
				End If
				If CBool(_panelObjects(19).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 5
				End If
				If CBool(_panelObjects(16).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 2
				End If
				If CBool(_panelObjects(17).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 3
				End If
				If CBool(_panelObjects(15).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 1
				End If
				If CBool(_panelObjects(110).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 24
				End If
				If CBool(_panelObjects(111).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 25
				End If
				If CBool(_panelObjects(112).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 26
				End If
				If CBool(_panelObjects(113).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 22
				End If
				If CBool(_panelObjects(114).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 23
				End If
				If CBool(_panelObjects(115).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 20
				End If
				If CBool(_panelObjects(116).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 21
				End If
				If CBool(_panelObjects(117).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 19
				End If
				
			Case 2 'powered series models
				D.FPT.InnLimit = 16
				D.FPT.InnNumerLimit = 8
				ReDim D.FPT.Add(D.FPT.InnLimit)
				ReDim D.FPT.Inn(D.FPT.InnLimit)
				ReDim D.FPT.Mult(D.FPT.InnLimit)
				
				' The first group of eight boxes fills slots 1 to 8 in the same order as the power
				' series case.
				Cnt = 0
				If CBool(_panelObjects(42).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 6
				End If
				If CBool(_panelObjects(43).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 7
				End If
				If CBool(_panelObjects(44).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 8
				End If
				If CBool(_panelObjects(40).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 4
				End If
				If CBool(_panelObjects(41).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 5
				End If
				If CBool(_panelObjects(38).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 2
				End If
				If CBool(_panelObjects(39).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 3
				End If
				If CBool(_panelObjects(37).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 1
				End If
				
				
				' The second group always starts at slot 9, even when fewer than eight boxes in
				' the first group were checked. For example, with only panel 42 and panel 11
				' checked, Inn(1)=6 and Inn(9)=6, and slots 2 to 8 stay 0.
				Cnt = 8
				If CBool(_panelObjects(11).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 6
				End If
				If CBool(_panelObjects(12).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 7
				End If
				If CBool(_panelObjects(13).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 8
				End If
				If CBool(_panelObjects(9).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 4
				End If
				If CBool(_panelObjects(10).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 5
				End If
				If CBool(_panelObjects(7).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 2
				End If
				If CBool(_panelObjects(8).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 3
				End If
				If CBool(_panelObjects(6).V(0)) Then
					Cnt = Cnt + 1
					D.FPT.Inn(Cnt) = 1
				End If
		End Select
		
		' This resets every slot to the neutral values: an offset of 0 and a factor of 1.
		For i = 1 To D.FPT.InnLimit
			D.FPT.Add(i) = 0
			D.FPT.Mult(i) = 1
		Next 
		
		D.FPT.Azero = SpecialFunctions.MyVal(_panelObjects(51).V(0))
		
		If IsNumeric(_panelObjects(71).V(0)) Then
			D.ScaleFactor = SpecialFunctions.MyVal(_panelObjects(71).V(0))
		Else
			' A non-numeric entry falls back to the square root of π/2, about 1.2533.
			D.ScaleFactor = System.Math.Sqrt(1.570796326794895)
		End If
		D.Lambda = SpecialFunctions.MyVal(_panelObjects(46).V(0))
		D.LambdaIncrease = SpecialFunctions.MyVal(_panelObjects(47).V(0))
		D.LambdaDecrease = SpecialFunctions.MyVal(_panelObjects(48).V(0))
		D.NashPhi = SpecialFunctions.MyVal(_panelObjects(49).V(0))
		' Each lambda value must lie between 1e-9 and 1000, and NashPhi between 0 and 100.
		' Messages 578 to 581 match the four checks in order.
		If D.Lambda < 0.000000001 Or D.Lambda > 1000# Then
			D.FormError = GlobalSettings.UpdateMessages(578)
			Exit Sub
		End If
		If D.LambdaDecrease < 0.000000001 Or D.LambdaDecrease > 1000# Then
			D.FormError = GlobalSettings.UpdateMessages(579)
			Exit Sub
		End If
		If D.LambdaIncrease < 0.000000001 Or D.LambdaIncrease > 1000# Then
			D.FormError = GlobalSettings.UpdateMessages(580)
			Exit Sub
		End If
		If D.NashPhi < 0# Or D.NashPhi > 100# Then
			D.FormError = GlobalSettings.UpdateMessages(581)
			Exit Sub
		End If
		D.MaxIters = CInt(SpecialFunctions.MyVal(_panelObjects(50).V(0)))
		
		D.ShowPercentiles = CInt(_panelObjects(65).V(0))
		D.ShowNormalityTest = CInt(_panelObjects(64).V(0))
		D.ShowIters = CInt(_panelObjects(56).V(0))
		D.ShowRS = CInt(_panelObjects(55).V(0))
		D.ShowSearch = 0
		D.ShowEstimation = CInt(_panelObjects(53).V(0))
		D.ShowHighPrecision = CInt(_panelObjects(62).V(0))
		D.ShowAOV = CInt(_panelObjects(61).V(0))
		D.ShowCorrs = CInt(_panelObjects(57).V(0))
		D.ShowResid = CInt(_panelObjects(58).V(0))
		D.FPT.Alpha = SpecialFunctions.MyVal(_panelObjects(54).V(0))
		' This turns a percentage into the complementary fraction, so an entry of 95 gives 0.05.
		D.FPT.Alpha = (100# - D.FPT.Alpha) / 100#
		D.ShowProbPlotRaw = CInt(_panelObjects(89).V(0))
		D.ShowProbPlotTrans = CInt(_panelObjects(90).V(0))
		D.ShowFuncPlotRaw = CInt(_panelObjects(59).V(0))
		D.ShowFuncPlotTrans = CInt(_panelObjects(60).V(0))
		D.ShowResidPlotRaw = CInt(_panelObjects(87).V(0))
		D.ShowResidPlotTrans = CInt(_panelObjects(88).V(0))
		
		D.FPT.NumFpts = CInt(SpecialFunctions.MyVal(_panelObjects(55).V(0)))
		
		' When Y is left untransformed, the transformed plots would repeat the raw ones, so they
		' are switched off.
		If D.FPT.YTransNo = 6 Then
			D.ShowProbPlotTrans = 0
			D.ShowResidPlotTrans = 0
			D.ShowFuncPlotTrans = 0
		End If
		
		D.FPT.NumParms = 0
		' The arrays are sized by D.MaxBetas, which this method never sets.
		ReDim D.FPT.Beta(D.MaxBetas)
		ReDim D.FBeta(D.MaxBetas)
		ReDim D.FPT.FixedBound(D.MaxBetas)
		
		D.NumVars = 2
		ReDim D.Vt(D.NumVars)
		D.Vt(1).VarNo = D.XVar
		D.Vt(2).VarNo = D.YVar
		
		Dim j As Integer
		Dim n As Integer
		n = ProcDataHelpers.GetNonEmptyRowCount()
		' j starts as Y's last filled row within the n non-empty rows. The loop then raises it to
		' the largest last row of X or Y, so if X ends at row 40 and Y at row 37, NumObs becomes
		' 40.
		j = ProcDataHelpers.FindLastFilledRow(D.YVar, n)
		For i = 1 To D.NumVars
			Dim LenCount As Integer
			LenCount = ProcDataHelpers.FindLastFilledRow(D.Vt(i).VarNo, n)
			If LenCount > j Then
				j = LenCount
			End If
		Next i
		
		
		D.FPT.NumObs = j
		If D.FPT.NumObs < 2 Then
			D.FormError = StringTable.ReadString(954796)
			Exit Sub
		End If
		
		
		' This prepares a buffer for up to 50 iteration lines and zeroes the counters.
		D.MaxIterLines = 50
		ReDim D.Iter(D.MaxIterLines)
		D.NumIterLines = 0
		D.Iteration = 0
		
	End Sub
End Class
End Namespace
