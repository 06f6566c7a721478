' Fits a two-part regression with a count portion (rs.Models(0)) and a zero-inflation portion
' (rs.Models(1)), then prepares its outputs. Design rows are built from raw covariates and the
' full model is fitted by FitNewtonRaphson. When _lineNumber is nonzero, one reduced count model
' per term is also fitted. Storage labels are then initialised, and WriteDetailRows fills per-row
' values and the inverse Hessian. The routines share rs, Mdl, _firstModelRows and
' _secondModelRows, and report failure through rs.FormError, which stops the later steps.
Imports ZENDEZO

Namespace Reporting
	Partial Friend NotInheritable Class ZinbAnalysis


		''' <summary>
		''' Takes a zero-based (d+1)×(d+1) Hessian and returns a zero-based matrix of the same size
		''' in hessInv. The values are copied into a one-based buffer, inverted there, and copied
		''' back out of that buffer.
		''' </summary>
		Private Sub ShiftAndInvertMatrix(ByVal d As Integer, ByVal hessian As Double(,), ByRef hessInv As Double(,))

			' det receives the determinant slot of the inversion call but is never read
			' afterwards.
			Dim det As Double

			' Create a new array that has elements start at 1 for the inversion routine
			Dim h2(,) As Double = New Double(d + 1, d + 1) {}

			For i As Integer = 0 To d
				For j As Integer = 0 To d
					' Each element is shifted by one in both directions, so hessian(0,0) lands in
					' h2(1,1) and row and column 0 of h2 stay unused.
					h2(i + 1, j + 1) = hessian(i, j)
				Next j
			Next i

			' ierr goes into the call carrying the matrix order, d+1, rather than an error code.
			Dim ierr As Integer = d + 1
			Dim scaleValue As Double = GlobalSettings.ChartScale
			MatrixPrintHelpers.InvertWithDeterminant(h2, ierr, det, scaleValue)
			hessInv = New Double(d, d) {}
			' The result is read back from h2, so InvertWithDeterminant is relied on to overwrite
			' the buffer it is given.
			For i As Integer = 1 To d + 1
				For j As Integer = 1 To d + 1
					hessInv(i - 1, j - 1) = h2(i, j)
				Next j
			Next i

		End Sub


		''' <summary>
		''' For every row, fills UpperBounds with one value per active term, read from the
		''' covariates stored in LowerBounds and SampleSizes. Cd is filled for the count model and
		''' cdm for the zero-inflation model. If either model has no X terms, the routine returns
		''' without touching either array.
		''' </summary>
		Private Sub BuildDesignMatrix(ByRef rs As ZINBRegSumType, ByRef Cd() As ObservationRow2, ByRef cdm() As ObservationRow2)
			' Purpose: This routine evaluates the regression functions of the full model using the covariate value
			If rs.Models(0).NumXs = 0 Then Exit Sub
			If rs.Models(1).NumXs = 0 Then Exit Sub

			Dim i As Integer
			Dim j, k, l As Integer
			Dim d, x As Double
			For i = 1 To rs.Models(0).NumRows.Total

				' Evaluate the regression functions using the full X matrix
				Dim ci As Integer = i
				Cd(ci).UpperBounds = New Double(rs.Models(0).NumXs) {}
				' Nrows and Nobs are added onto whatever they held on entry; they are not reset
				' here.
				rs.Models(0).Nrows = rs.Models(0).Nrows + 1
				' CInt rounds the running total after each row's Target is added.
				rs.Models(0).Nobs = CInt(rs.Models(0).Nobs + Cd(ci).Target)
				j = 0

				For k = 1 To rs.Models(0).NumXs
					If rs.Models(0).df(k).Active = 1 Then
						' j counts only active terms, so inactive terms leave no gap in
						' UpperBounds; entry 0 is never written.
						j = j + 1
						If rs.Models(0).df(k).NumVars = 0 Then
							' A term with no variables is a constant column of 1.
							Cd(i).UpperBounds(j) = 1
						Else
							For l = 1 To rs.Models(0).df(k).NumVars
								Dim t As Integer = rs.Models(0).df(k).VarId(l)
								' Continuous variables read the raw value, offset by Intercept.
								' Categorical variables read a contrast value for the term's
								' level, indexed through SampleSizes after subtracting NumNXVars.
								If rs.Models(0).Vars(t).NumLevels <= 1 Then
									If l = 1 Then
										d = Cd(i).LowerBounds(t + rs.Models(0).Intercept)
									Else
										d = d * Cd(i).LowerBounds(t + rs.Models(0).Intercept)
									End If
								Else
									x = rs.Models(0).Vars(t).Contrast(rs.Models(0).df(k).Lvl(l), Cd(i).SampleSizes(t - rs.Models(0).NumNXVars))
									If l = 1 Then
										d = x
									Else
										' Multiplying across the term's variables forms an
										' interaction. For example, a continuous value 2 times a
										' contrast of 0.5 gives 1.0.
										d = d * x
									End If
								End If
							Next l
							Cd(i).UpperBounds(j) = d
						End If
					End If
				Next k

				' Evaluate the regression functions using the full X matrix for the logit covariates
				Dim ci2 As Integer = i
				cdm(ci2).UpperBounds = New Double(rs.Models(1).NumXs) {}
				rs.Models(1).Nrows = rs.Models(1).Nrows + 1
				rs.Models(1).Nobs = CInt(rs.Models(1).Nobs + cdm(ci2).Target)
				j = 0

				For k = 1 To rs.Models(1).NumXs
					If rs.Models(1).df(k).Active = 1 Then
						j = j + 1
						If rs.Models(1).df(k).NumVars = 0 Then
							cdm(i).UpperBounds(j) = 1
						Else
							For l = 1 To rs.Models(1).df(k).NumVars
								Dim t As Integer = rs.Models(1).df(k).VarId(l)
								If rs.Models(1).Vars(t).NumLevels <= 1 Then
									If l = 1 Then
										d = cdm(i).LowerBounds(t + rs.Models(1).Intercept)
									Else
										d = d * cdm(i).LowerBounds(t + rs.Models(1).Intercept)
									End If
								Else
									x = rs.Models(1).Vars(t).Contrast(rs.Models(1).df(k).Lvl(l), cdm(i).SampleSizes(t - rs.Models(1).NumNXVars))
									If l = 1 Then
										d = x
									Else
										d = d * x
									End If
								End If
							Next l
							cdm(i).UpperBounds(j) = d
						End If
					End If
				Next k
			Next i

		End Sub


		Private Sub FitZinbModel(ByRef rs As ZINBRegSumType, ByRef Mdl As ZINBSubModelType)

			' The parameter count is the sum of both portions' X counts. The same total sizes
			' HessInv in WriteDetailRows as 0..NumXs0+NumXs1.
			Mdl.NumActiveXs = rs.Models(0).NumXs + rs.Models(1).NumXs
			' ReDim zeroes Status, so every entry stays 0 unless the fit below finishes without a
			' FormError.
			ReDim rs.Status(Mdl.NumActiveXs)

			If _lineNumber <> 0 Then
				' Loop over count-model terms, skipping term 1 when an intercept is present. Each
				' pass fits a copy of Mdl with that term's columns removed and keeps its
				' log-likelihood in Terms(i).LogLike.
				For i As Integer = 1 + rs.Models(0).Intercept To rs.Models(0).NumTerms
					ChartHelpers.PollForCancel()
					_countModel = CType(Mdl.Clone(), ZINBSubModelType)
					ReDim _countModel.IndexMap(rs.Models(0).NumXs)
					Dim k As Integer = 0
					For j As Integer = 1 To rs.Models(0).NumXs
						' IndexMap keeps only the count columns not belonging to term i. With
						' df(j).Term = 1,2,2,3 and i = 2, it becomes 1,4 and k = 2.
						If rs.Models(0).df(j).Term <> i Then
							k += 1
							_countModel.IndexMap(k) = j
						End If
					Next j
					_countModel.NumActiveXs = k
					FitNewtonRaphson(rs, _countModel, _firstModelRows, _secondModelRows, _notesForm)
					rs.Models(0).Terms(i).LogLike = _countModel.LogLike
				Next i
			End If

			' The full model is fitted last, so Mdl holds the complete fit rather than a reduced
			' one.
			FitNewtonRaphson(rs, Mdl, _firstModelRows, _secondModelRows, _notesForm)
			If Len(rs.FormError) > 0 Then Exit Sub

			rs.Iterations = Mdl.Iterations
			rs.LogLike = Mdl.LogLike

			BuildCoefficientLabels(rs)
			If Len(rs.FormError) > 0 Then Exit Sub

			' Status(1..NumActiveXs) is set to 1 only after both the fit and the labelling have
			' succeeded.
			ReDim rs.Status(Mdl.NumActiveXs)
			For i As Integer = 1 To Mdl.NumActiveXs
				rs.Status(i) = 1
			Next i

		End Sub


		Private Sub BuildCoefficientLabels(ByRef rs As ZINBRegSumType)

			' Nprnt gives the column count for each of the 10 output items. Item 9 has one column
			' per non-intercept covariate of both portions. Item 10 has NumXs0+NumXs1+1 columns,
			' matching the square HessInv written in WriteDetailRows.
			Dim Nprnt(10) As Integer

			For i As Integer = 1 To 10
				Select Case i
					Case 9 : Nprnt(i) = rs.Models(0).NumXs - rs.Models(0).Intercept + rs.Models(1).NumXs - rs.Models(1).Intercept
					Case 10 : Nprnt(i) = rs.Models(0).NumXs + rs.Models(1).NumXs + 1
					Case Else : Nprnt(i) = 1
				End Select
			Next i

			' Formatting for the header
			Dim hLab As String()
			Dim eLab As String()
			ReDim hLab(10)
			ReDim eLab(10)

			hLab(2) = StringTable.ReadString(1113338)
			hLab(3) = StringTable.ReadString(1113363)

			hLab(4) = StringTable.ReadString(1113390)
			hLab(5) = StringTable.ReadString(1412686)
			hLab(6) = StringTable.ReadString(1412711)


			' Labels are appended for count-portion covariates first and then zero-inflation
			' covariates, which is the column order WriteDetailRows uses for item 9.
			For j As Integer = 1 To rs.Models(0).NumXs - rs.Models(0).Intercept
				hLab(9) += StringTable.ReadString(1412742) & rs.Models(0).XLab(j) & StringTable.ReadString(279731)
				eLab(9) += StringTable.ReadString(1412753) & rs.Models(0).XLab(j) & StringTable.ReadString(279731)
			Next j
			For j As Integer = 1 To rs.Models(1).NumXs - rs.Models(1).Intercept
				hLab(9) += StringTable.ReadString(1412840) & rs.Models(1).XLab(j) & StringTable.ReadString(279731)
				eLab(9) += StringTable.ReadString(1412851) & rs.Models(1).XLab(j) & StringTable.ReadString(279731)
			Next j


			'("Coefficients of Count Portion (Beta)")
			hLab(10) = StringTable.ReadString(1412920)
			eLab(10) = _panelObjects(195).LblCaptionOut & StringTable.ReadString(1412947)
			For j As Integer = 1 To rs.Models(0).NumXs
				' XLab is indexed as j minus Intercept, so with an intercept the first coefficient
				' takes XLab(0).
				hLab(10) += StringTable.ReadString(1413002) & rs.Models(0).XLab(j - rs.Models(0).Intercept) & StringTable.ReadString(279731)
				eLab(10) += _panelObjects(195).LblCaptionOut & StringTable.ReadString(1413017) & rs.Models(0).XLab(j - rs.Models(0).Intercept) & StringTable.ReadString(279731)
			Next j

			'("Coefficients of Zero Inflation Portion (Gamma)")
			For j As Integer = 1 To rs.Models(1).NumXs
				hLab(10) += StringTable.ReadString(1413060) & rs.Models(1).XLab(j - rs.Models(1).Intercept) & StringTable.ReadString(279731)
				eLab(10) += _panelObjects(195).LblCaptionOut & StringTable.ReadString(1413075) & rs.Models(1).XLab(j - rs.Models(1).Intercept) & StringTable.ReadString(279731)
			Next j


			' ProcId pairs each output slot 0..9 with a panel id passed to InitializeStorage.
			Dim ProcId(9) As Integer

			ProcId(0) = 53
			ProcId(1) = 57

			ProcId(2) = 55
			ProcId(3) = 56
			ProcId(4) = 59

			ProcId(5) = 60
			ProcId(6) = 54
			ProcId(7) = 58
			ProcId(8) = 52

			ProcId(9) = 195

			GlobalSettings.CurrentProcDataStorage.InitializeStorage(ProcId, Nprnt, 1, "", "", 281, 282, 283, 284, 285, 286, 287, 288, hLab, eLab, Nothing, _panelObjects, "")

			' Copying the storage error into rs.FormError is what lets FitZinbModel stop before
			' marking Status.
			If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then rs.FormError = GlobalSettings.CurrentProcDataStorage.FormError

		End Sub


		Private Sub WriteDetailRows(ByRef rs As ZINBRegSumType, ByRef Mdl As ZINBSubModelType)

			If Not GlobalSettings.CurrentProcDataStorage.Active Then Exit Sub
			For Or1 As Integer = 1 To rs.Models(0).NumRows.Total
				' Cancellation is polled once every 50 rows.
				If Or1 Mod 50 = 0 Then ChartHelpers.PollForCancel()

				' Loop through the data.
				If rs.Models(0).NumRows.Total > 0 Then
					' The interval is Zeta ± ZAlpha·Omega. For example, Zeta 3, ZAlpha 1.96 and
					' Omega 0.5 give 2.02 to 3.98.
					Dim Lci As Double = _firstModelRows(Or1).Zeta - rs.ZAlpha * _firstModelRows(Or1).Omega
					Dim Uci As Double = _firstModelRows(Or1).Zeta + rs.ZAlpha * _firstModelRows(Or1).Omega
					For Ov1 As Integer = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
						If GlobalSettings.CurrentProcDataStorage.ItemIsActive(Ov1) Then
							Select Case Ov1
								Case 1 : ProcDataHelpers.StoreDouble(_firstModelRows(Or1).Zeta, Or1, Ov1, 0)
								Case 2
									' Item 2 is stored only when Omega is positive; otherwise
									' nothing is written for that row.
									If _firstModelRows(Or1).Omega > 0 Then
										ProcDataHelpers.StoreDouble(_firstModelRows(Or1).Omega, Or1, Ov1, 0)
									End If
								Case 3 : ProcDataHelpers.StoreDouble(Lci, Or1, Ov1, 0)
								Case 4 : ProcDataHelpers.StoreDouble(Uci, Or1, Ov1, 0)
								Case 5 : ProcDataHelpers.StoreDouble(_firstModelRows(Or1).Xi, Or1, Ov1, 0)
								Case 6 : ProcDataHelpers.StoreDouble(_firstModelRows(Or1).Eta, Or1, Ov1, 0)
								Case 7
									' Rho and Gamma are written only when Group, Mode and Flag are
									' all zero; any other row gets -1.7E+308 instead.
									If _firstModelRows(Or1).Group = 0 And _firstModelRows(Or1).Mode = 0 And _firstModelRows(Or1).Flag = 0 Then
										ProcDataHelpers.StoreDouble(_firstModelRows(Or1).Rho, Or1, Ov1, 0)
									Else
										ProcDataHelpers.StoreDouble(-1.7E+308, Or1, Ov1, 0)
									End If
								Case 8
									If _firstModelRows(Or1).Group = 0 And _firstModelRows(Or1).Mode = 0 And _firstModelRows(Or1).Flag = 0 Then
										ProcDataHelpers.StoreDouble(_firstModelRows(Or1).Gamma, Or1, Ov1, 0)
									Else
										ProcDataHelpers.StoreDouble(-1.7E+308, Or1, Ov1, 0)
									End If
								Case 9
									' Writes the non-intercept design values as zero-based columns
									' Ov2-1, count portion first. With NumXs0=3, NumXs1=2 and both
									' intercepts 1, Ov2=1 and 2 read first-model UpperBounds(2)
									' and (3). Ov2=3 gives m=3+1-2=2, which reads second-model
									' UpperBounds(2).
									For Ov2 As Integer = 1 To rs.Models(0).NumXs - rs.Models(0).Intercept + rs.Models(1).NumXs - rs.Models(1).Intercept
										If Ov2 <= rs.Models(0).NumXs - rs.Models(0).Intercept Then 'Mean Function of Count Portion
											ProcDataHelpers.StoreDouble(_firstModelRows(Or1).UpperBounds(Ov2 + rs.Models(0).Intercept), Or1, Ov1, Ov2 - 1)
										Else
											Dim m As Integer = Ov2 + rs.Models(1).Intercept - (rs.Models(0).NumXs - rs.Models(0).Intercept)
											ProcDataHelpers.StoreDouble(_secondModelRows(Or1).UpperBounds(m), Or1, Ov1, Ov2 - 1)
										End If
									Next Ov2
							End Select
						End If
					Next Ov1
				End If
			Next Or1
			If GlobalSettings.CurrentProcDataStorage.ItemIsActive(10) Then
				' Item 10 stores the whole inverse Hessian, with matrix row i going to output row
				' i+1 and matrix column j going to column j.
				For i As Integer = 0 To rs.Models(0).NumXs + rs.Models(1).NumXs
					Dim r3 As Integer = i + 1
					For j As Integer = 0 To rs.Models(0).NumXs + rs.Models(1).NumXs
						Dim r4 As Integer = j + 1
						ProcDataHelpers.StoreDouble(Mdl.HessInv(i, j), r3, 10, r4 - 1)
					Next j
				Next i
			End If

		End Sub

	End Class
End Namespace
