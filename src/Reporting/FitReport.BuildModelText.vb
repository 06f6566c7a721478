' Turns a model specification into display text and then fits it as a linear least-squares
' regression. BuildModelText walks the active term slots and fills NumXs, Model1, BetaName,
' TermName and the Mdl, Mdl0 and Model strings. SweepRegression reads NumXs and Model1, so they
' must already be filled, as BuildModelText does. It accumulates running means and centred cross
' products over the observations, solves them by elimination and back substitution, and leaves the
' coefficients in FPT.Beta with the intercept at index 1.
Namespace Reporting
Partial Friend NotInheritable Class FitReport

	''' <summary>
	''' Model1 lists the slot numbers i of the active terms in order, so Model1(k) tells later code
	''' which Inn, Mult and Add entries belong to fitted column k.
	''' </summary>
	Private Sub BuildModelText(ByRef d As RegressionModule.CFitType)
		Dim b, c, NE As String, newNEFN As String, i, j As Integer, newfm As String, newnfm As String,
			nl, nm As String, nfm, nsign, nstarsign As String

		' Classes 0 and 1 produce the same strings; class 2 splits the slots into numerator and
		' denominator parts.
		Select Case d.FPT.ModelClass
			Case 0
				d.NumXs = 0
				' Model1 is resized to 99 and refilled from index 1, so Model1(0) stays 0 and
				' NumXs counts the active slots found.
				ReDim d.FPT.Model1(99)
				If d.Id = 0 Then
					d.BetaName(1) = StringTable.ReadString(956260)
				Else
					d.BetaName(1) = StringTable.ReadString(1105828)
				End If
				d.TermName(1) = ""
				NE = d.BetaName(1)
				d.FPT.Mdl0 = d.BetaName(1)
				For i = 1 To d.FPT.InnLimit
					If d.FPT.Inn(i) > 0 Then
						d.NumXs = d.NumXs + 1
						d.FPT.Model1(d.NumXs) = i
						' The argument text gets a multiplier only when Mult is not 1 and an
						' offset only when Add is not 0, and it is wrapped only if either was
						' added.
						b = StringTable.ReadString(306732)
						If d.FPT.Mult(i) <> 1 Then _
							b = d.FPT.Mult(i) & StringTable.ReadString(566555)
						If d.FPT.Add(i) <> 0 Then _
							b = b & StringTable.ReadString(393449) & d.FPT.Add(i)
						If b <> StringTable.ReadString(306732) Then _
							b = StringTable.ReadString(37525) & b & StringTable.ReadString(37224)
						j = 0
						' The argument text is substituted into the term's function symbol to give
						' the written-out term.
						c = ListSamples.ReplaceWithMode(j, d.FuncSym(d.FPT.Inn(i)), StringTable.ReadString(4258), b)
						If d.Id = 0 Then
							' Coefficient names use the slot number i, not the running count, so
							' with only slots 2 and 5 active the names end in 2 and 5.
							d.BetaName(d.NumXs + 1) = StringTable.ReadString(2962) & i.ToString
						Else
							d.BetaName(d.NumXs + 1) = StringTable.ReadString(2922) & i.ToString
						End If
						d.TermName(d.NumXs + 1) = d.FuncSym0(d.FPT.Inn(i))
						c = d.BetaName(d.NumXs + 1) & StringTable.ReadString(559263) & c &
							StringTable.ReadString(37224)
						NE = NE & StringTable.ReadString(393449) & c
						' Mdl0 holds the short form, coefficient name plus term symbol, while NE
						' holds the fully expanded terms.
						d.FPT.Mdl0 = d.FPT.Mdl0 & StringTable.ReadString(393449) &
						             d.BetaName(d.NumXs + 1) &
						             StringTable.ReadString(195739) &
						             d.FuncSym0(d.FPT.Inn(i))
					End If
				Next i
				d.FPT.Mdl = NE
				d.FPT.Model = NE
			Case 1
				d.NumXs = 0
				ReDim d.FPT.Model1(99)
				If d.Id = 0 Then
					d.BetaName(1) = StringTable.ReadString(956260)
				Else
					d.BetaName(1) = StringTable.ReadString(1105828)
				End If
				d.TermName(1) = ""
				newfm = d.BetaName(1)
				d.FPT.Mdl0 = d.BetaName(1)
				For i = 1 To d.FPT.InnLimit
					If d.FPT.Inn(i) > 0 Then
						d.NumXs = d.NumXs + 1
						d.FPT.Model1(d.NumXs) = i
						newnfm = StringTable.ReadString(306732)
						If d.FPT.Mult(i) <> 1 Then _
							newnfm = d.FPT.Mult(i) & StringTable.ReadString(566555)
						If d.FPT.Add(i) <> 0 Then _
							newnfm = newnfm & StringTable.ReadString(393449) &
							         d.FPT.Add(i)
						If newnfm <> StringTable.ReadString(306732) Then _
							newnfm = StringTable.ReadString(37525) & newnfm &
							         StringTable.ReadString(37224)
						j = 0
						newNEFN = ListSamples.ReplaceWithMode(j, d.FuncSym(d.FPT.Inn(i)),
							StringTable.ReadString(4258), newnfm)
						If d.Id = 0 Then
							d.BetaName(d.NumXs + 1) = StringTable.ReadString(2962) & i.ToString
						Else
							d.BetaName(d.NumXs + 1) = StringTable.ReadString(2922) & i.ToString
						End If
						d.TermName(d.NumXs + 1) = d.FuncSym0(d.FPT.Inn(i))
						newNEFN = d.BetaName(d.NumXs + 1) & StringTable.ReadString(559263) & newNEFN &
								  StringTable.ReadString(37224)
						newfm = newfm & StringTable.ReadString(393449) & newNEFN
						d.FPT.Mdl0 = d.FPT.Mdl0 & StringTable.ReadString(393449) & _
							d.BetaName(d.NumXs + 1) & StringTable.ReadString(195739) & _
							d.FuncSym0(d.FPT.Inn(i))
					End If
				Next i
				d.FPT.Mdl = newfm
				d.FPT.Model = newfm
			' Slots up to InnNumerLimit go to the numerator and the rest to the denominator; nl
			' and nm are the short forms of nfm and nstarsign.
			Case 2  		'ratiomodel
				d.NumXs = 0
				ReDim d.FPT.Model1(99)
				d.BetaName(1) = StringTable.ReadString(956260)
				If d.Id = 0 Then
					d.BetaName(1) = StringTable.ReadString(956260)
				Else
					d.BetaName(1) = StringTable.ReadString(1105828)
				End If
				d.TermName(1) = ""
				nfm = d.BetaName(1)
				nstarsign = StringTable.ReadString(28406)
				nl = nfm
				nm = nstarsign
				For i = 1 To d.FPT.InnLimit
					If d.FPT.Inn(i) > 0 Then
						d.NumXs = d.NumXs +
						          1
						d.FPT.Model1(d.NumXs) =
							i
						nsign = StringTable.ReadString(306732)
						If d.FPT.Mult(i) <> 1 Then _
							nsign = d.FPT.Mult(i) & StringTable.ReadString(566555)
						If d.FPT.Add(i) <> 0 Then _
							nsign = nsign & StringTable.ReadString(393449) &
							        d.FPT.Add(i)
						If nsign <>
						   StringTable.ReadString(306732) Then _
							nsign = StringTable.ReadString(37525) & nsign &
							        StringTable.ReadString(37224)
						j = 0
						c = ListSamples.ReplaceWithMode(j, d.FuncSym(d.FPT.Inn(i)),
							StringTable.ReadString(4258), nsign)
						If i <= d.FPT.InnNumerLimit Then
							If d.Id = 0 Then
								d.BetaName(d.NumXs + 1) = StringTable.ReadString(2962) &
								                          i.ToString
							Else
								d.BetaName(d.NumXs + 1) = StringTable.ReadString(2922) &
								                          i.ToString
							End If
						ElseIf d.Id = 0 Then
							' Denominator coefficients are renumbered from 1, so with
							' InnNumerLimit 3 slot 5 is named with 2.
							d.BetaName(d.NumXs + 1) = StringTable.ReadString(2942) &
							                          (i - d.FPT.InnNumerLimit).ToString
						Else
							d.BetaName(d.NumXs + 1) = StringTable.ReadString(2885) &
							                          (i - d.FPT.InnNumerLimit).ToString
						End If
						d.TermName(d.NumXs + 1) = d.FuncSym0(d.FPT.Inn(i))
						c = d.BetaName(d.NumXs + 1) & StringTable.ReadString(559263) &
						    c &
						    StringTable.ReadString(37224)
						If i <= d.FPT.InnNumerLimit Then
							' the term is in the numerator
							nfm = nfm & StringTable.ReadString(393449) & c
							nl = nl & StringTable.ReadString(393449) & d.BetaName(d.NumXs + 1) &
							     StringTable.ReadString(195739) & d.FuncSym0(d.FPT.Inn(i))
						Else
							' the term is in the denominator
							nstarsign = nstarsign & StringTable.ReadString(393449) & c
							nm = nm & StringTable.ReadString(393449) & d.BetaName(d.NumXs + 1) &
							     StringTable.ReadString(195739) & d.FuncSym0(d.FPT.Inn(i))
						End If
					End If
				Next i
				' If no denominator term was appended, nstarsign still equals its starting text
				' and only the numerator is reported.
				If nstarsign =
				   StringTable.ReadString(28406) Then
					d.FPT.Mdl = nfm
					d.FPT.Model = nfm
					d.FPT.Mdl0 = nl
				ElseIf nfm = StringTable.ReadString(28406) Then
					d.FPT.Mdl = StringTable.ReadString(964171) & nstarsign & StringTable.ReadString(37224)
					d.FPT.Mdl0 = StringTable.ReadString(964178) & nm & StringTable.ReadString(37224)
					d.FPT.Model = StringTable.ReadString(964178) & nstarsign & StringTable.ReadString(37224)
				Else
					d.FPT.Mdl = StringTable.ReadString(37525) & nfm &
					            StringTable.ReadString(956280) & nstarsign &
					            StringTable.ReadString(37224)
					d.FPT.Mdl0 = StringTable.ReadString(37525) & nl &
					             StringTable.ReadString(954597) & nm &
					             StringTable.ReadString(37224)
					d.FPT.Model = StringTable.ReadString(37525) & nfm &
					              StringTable.ReadString(954597) & nstarsign &
					              StringTable.ReadString(37224)
				End If
				nstarsign = ""
				nfm = ""
		End Select
	End Sub

	''' <summary>
	''' Accumulates running means in Jacobian and centred sums of squares and cross products in
	''' SSCP, one pass per accepted observation, then solves the normal equations.
	''' </summary>
	Private Sub SweepRegression(ByRef d As RegressionModule.CFitType)
		Dim n, NumberOfCrossProducts, j, jj, nv, nb, xi, Yi As Integer, delta, TDelta, ksi, xyj As Double,
			nbj, k, i As Integer
		d.numXys = d.NumXs + 1
		' This is numXys(numXys+1)/2, the size of a packed lower triangle; for numXys 3 it is 6.
		NumberOfCrossProducts = CInt(d.numXys * (d.numXys - 1) / 2 + d.numXys)
		ReDim d.SSCP(NumberOfCrossProducts)
		ReDim d.Jacobian(d.numXys)
		d.N = 0
		Dim TN As Double = 0
		Dim xy(d.numXys), dummy2, XP, YP As Double
		Dim N1Index, N1, X1, Y1, dummy As Integer
		For N1 = 1 To d.FPT.NumObs
			' Cancellation is polled every 100 observations.
			If N1 Mod 100 = 0 Then ChartHelpers.PollForCancel()
			YP = d.YTran(N1)
			XP = d.XTran(N1)
			' An observation is dropped if X, Y or any transformed term equals -1.7E+308; the last
			' column, holding Y, carries that value to mark the row as rejected.
			If XP <> -1.7E+308 And YP <> -1.7E+308 Then
				N1Index = 0
				Select Case d.FPT.ModelClass
					Case 0
						For j = 1 To d.NumXs
							n = d.FPT.Model1(j)
							xy(j) = CurveModels.TransformValue(d.FPT.Inn(n), XP, d.FPT.Add(n), d.FPT.Mult(n))
							If xy(j) = -1.7E+308 Then N1Index = 1
						Next j
					Case 1
						For jj = 1 To d.NumXs
							nv = d.FPT.Model1(jj)
							xy(jj) = CurveModels.TransformValue(d.FPT.Inn(nv), XP, d.FPT.Add(nv), d.FPT.Mult(nv))
							If xy(jj) = -1.7E+308 Then N1Index = 1
						Next jj
					Case 2
						For nb = 1 To d.NumXs
							nbj = d.FPT.Model1(nb)
							xyj = CurveModels.TransformValue(d.FPT.Inn(nbj), XP, d.FPT.Add(nbj), d.FPT.Mult(nbj))
							If xyj <> -1.7E+308 Then
								If nbj <= d.FPT.InnNumerLimit Then
									xy(nb) = xyj
								Else
									' For a ratio model each denominator term is multiplied by Y.
									' Rearranging y = a + Σb·x + Σc·y·x gives y(1 − Σc·x) = a +
									' Σb·x, so denominator coefficients enter the fit negated.
									xy(nb) = YP * xyj
								End If
							Else
								N1Index = 1
							End If
						Next nb
				End Select
				If N1Index = 0 Then
					xy(d.numXys) = YP
				Else
					xy(d.numXys) = -1.7E+308
				End If
			Else
				xy(d.numXys) = -1.7E+308
			End If
			If xy(d.numXys) <> -1.7E+308 Then
				' assignment statement from now on~for each new accepted obs
				d.N = d.N + 1
				TN = TN + 1
				For k = 1 To d.numXys
					TDelta = xy(k)
					If d.N > 1 Then
						' Cross products use the means from before this update, scaled by (n−1)/n.
						' Example: one x value 2 (mean 2), then 4: delta 1, ksi 1, SSCP grows by
						' 1·(4−2) = 2, which equals (2−3)²+(4−3)², and the mean becomes 3.
						delta = (TDelta - d.Jacobian(k)) / TN
						ksi = (TN - 1) * delta
						For i = k To d.numXys
							nv = FitRoutines.TriangularIndex(i, k)
							d.SSCP(nv) = d.SSCP(nv) + ksi * (xy(i) - d.Jacobian(i))
						Next i
					Else
						delta = (TDelta - d.Jacobian(k)) / TN
					End If
					d.Jacobian(k) = d.Jacobian(k) + delta
				Next k
			End If
		Next
		' end of loop over observations
		d.NumObs = d.N
		ChartHelpers.PollForCancel()
		d.numXys = d.NumXs + 1
		ReDim d.FPT.Beta(d.numXys), d.FPT.Gradient(NumberOfCrossProducts)
		For xi = 1 To d.numXys
			' Any column, Y included, whose centred sum of squares is below Azero stops the fit
			' with an error before solving.
			If d.SSCP(FitRoutines.TriangularIndex(xi, xi)) < d.FPT.Azero Then
				d.FormError = StringTable.ReadString(945407) & xi &
				              StringTable.ReadString(954620)
				Exit Sub
			End If
		Next xi
		dummy = FitRoutines.TriangularIndex(d.numXys,
			d.numXys)
		' Elimination works on a copy in Gradient so that SSCP keeps its values until it is
		' released.
		For N1 = 0 To dummy
			d.FPT.Gradient(N1) =
				d.SSCP(N1)
		Next N1
		' At least NumXs+1 accepted observations are needed, one per coefficient including the
		' intercept.
		If d.N < d.NumXs + 1 Then
			d.FormError = StringTable.ReadString(840445)
			Exit Sub
		End If

		'Forward eliminate
		For Yi = 2 To d.numXys
			' Gaussian elimination on the packed lower triangle; a pivot at or below Azero is
			' zeroed and its multiplier set to 0, so that column removes nothing from later rows.
			xi = Yi - 1
			For jj = 1 To xi
				dummy = FitRoutines.TriangularIndex(jj, jj)
				If d.FPT.Gradient(dummy) <= d.FPT.Azero Then
					d.FPT.Gradient(dummy) = 0
					dummy2 = 0
				Else
					j = FitRoutines.TriangularIndex(Yi, jj)
					dummy2 = d.FPT.Gradient(j) / d.FPT.Gradient(dummy)
				End If
				For Y1 = Yi To d.numXys
					k = FitRoutines.TriangularIndex(Y1, Yi)
					i = FitRoutines.TriangularIndex(Y1, jj)
					d.FPT.Gradient(k) = d.FPT.Gradient(k) - d.FPT.Gradient(i) * dummy2
				Next Y1
			Next jj
		Next Yi
		'Backward substitution
		For X1 = d.NumXs To 1 Step -1
			' Back substitution runs from the last term upward; a term whose reduced pivot is at
			' or below Azero keeps coefficient 0 and is left out of the solution.
			j = FitRoutines.TriangularIndex(X1, X1)
			d.FPT.Beta(X1) =
				0
			If d.FPT.Gradient(j) <= d.FPT.Azero Then
				d.FPT.Gradient(j) =
					0
			Else
				d.FPT.Beta(X1) = d.FPT.Gradient(FitRoutines.TriangularIndex(d.numXys, X1)) / d.FPT.Gradient(j)
				If X1 <> d.NumXs Then
					Yi = X1 + 1
					For Y1 = Yi To d.NumXs
						d.FPT.Beta(X1) = d.FPT.Beta(X1) -
						                 d.FPT.Beta(Y1) *
						                 d.FPT.Gradient(
							                 FitRoutines.TriangularIndex(Y1, X1)) /
						                 d.FPT.Gradient(j)
					Next
				End If
			End If
		Next
		' The centred fit gives the intercept as mean(Y) minus the sum of mean(x)·Beta;
		' coefficients below Azero in size are set to 0 before they enter that sum.
		d.FPT.Beta(0) = d.Jacobian(d.numXys)
		For xi = 1 To d.NumXs
			If Math.Abs(d.FPT.Beta(xi)) < d.FPT.Azero Then _
				d.FPT.Beta(xi) = 0
			d.FPT.Beta(0) = d.FPT.Beta(0) - d.Jacobian(xi) * d.FPT.Beta(xi)
		Next xi
		ChartHelpers.PollForCancel()
		If Math.Abs(d.FPT.Beta(0)) < d.FPT.Azero Then _
			d.FPT.Beta(0) = 0
		' The work arrays are shrunk once the coefficients are known.
		ReDim d.SSCP(0), d.Jacobian(0), d.FPT.Gradient(0)
		d.FPT.NumParms = d.NumXs + 1
		' Every parameter gets bounds of ±1.0E+119 and a FixedBound of 1.
		For N1 = 1 To d.FPT.NumParms
			d.LowerBound(N1) = -1.0E+119
			d.UpperBound(N1) = 1.0E+119
			d.FPT.FixedBound(N1) = 1
		Next
		' Shifts each coefficient up one place so Beta(1) is the intercept and Beta(k+1) belongs
		' to term Model1(k). Denominator coefficients have their sign flipped to undo the negation
		' from the Y-multiplied columns.
		For N1 = d.FPT.NumParms To 1 Step -1
			d.FPT.Beta(N1) = d.FPT.Beta(N1 - 1)
			If d.FPT.Model1(N1 - 1) > d.FPT.InnNumerLimit Then _
				d.FPT.Beta(N1) = -d.FPT.Beta(N1)
		Next
		' Index 0 is cleared after the shift so it holds no coefficient.
		d.FPT.Beta(0) = 0
	End Sub

End Class
End Namespace
