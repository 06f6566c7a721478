' Builds a bootstrap distribution for the product of two regression coefficients: the coefficient
' at Indices(2) of the first model times the coefficient at Indices(1) of the second. RunBootstrap
' resamples the used rows, has FitRobustSample refit both models on each sample and store the
' product, then copies the bootstrap state back and computes the limits.
Imports ZENDEZO
Imports Reporting.PlotStructures

Namespace Reporting
	Partial Friend NotInheritable Class RegressionReport8

#Region " Multiple Regression Routines "

		Private Sub RunBootstrap(ByRef d As MRType, ByRef e As MRType, ByRef g As PanelFrm)

			'This routine is called by the first stage of the bootstrapping.
			'  It performs the bootstrapping.

			Dim iv() As Integer
			Dim i As Integer
			Dim jrealrow As Integer
			Dim j As Integer

			Dim MR(1) As MRType
			Dim MR2(1) As MRType
			Dim Rows() As Object

			Dim x As Integer
			Dim y As Integer = d.BT.Nb
			x = d.NumRows.Used
			' The full-data statistic is the product of the two coefficients.
			d.BT.MRB.R2.Value = d.Mat.Beta(d.Indices(2)) * e.Mat.Beta(e.Indices(1))
			d.BT.MRB.R2.Min = -1.7E+308
			d.BT.MRB.R2.Max = Math.Abs(-1.7E+308)
			ReDim d.BT.MRB.R2.X(y)
			ReDim d.BT.MRB.R2.X(y)
			d.BT.NXVals = d.NumRows.YMissing
			d.BT.N = x

			MR(1) = CType(d.Clone, MRType)
			MR2(1) = CType(e.Clone, MRType)

			' Rows maps positions to observation numbers of used rows. For example, with Nobs 5
			' and row 3 unused, Rows(1..4) holds 1, 2, 4, 5.
			ReDim Rows(MR(1).Nobs)
			Dim jobs As Integer = 0
			For i = 1 To MR(1).Nobs
				If MR(1).ArrayData.RowUsed(i) >= 0 Then
					jobs += 1
					Rows(jobs) = i
				End If
			Next i

			'Loop through bootstrap iterations
			For MR(1).BT.j = 1 To y

				'Generate a bootstrap sample
				If MR(1).BT.j Mod 20 = 0 Then StyleMapper.AppendLine(g.RichTextBox_Notes, StringTable.ReadString(963946) & CStr(MR(1).BT.j))

				If MR(1).BT.j Mod 100 = 0 Then Call ChartHelpers.PollForCancel()
				' A sample is retried up to Redos times until the fit reports no Trouble.
				For j = 1 To MR(1).BT.Redos
					Call ChartHelpers.GenerateRandomIndices(MR(1).BT.N, iv)
					For jrealrow = 1 To x
						' Both models get the same resampled rows, so each product comes from one
						' sample.
						MR(1).ArrayData.Row(jrealrow) = CInt(Rows(iv(jrealrow)))
						MR2(1).ArrayData.Row(jrealrow) = CInt(Rows(iv(jrealrow)))
					Next jrealrow

					Call FitRobustSample(MR(1), MR2(1), g)
					If MR(1).BT.Trouble = 0 Then Exit For
				Next j
				' If every retry failed, it returns before copying BT back or computing limits.
				If MR(1).BT.Trouble > 0 Then Return

				If MR(1).BT.j Mod 100 = 0 Then
					StyleMapper.AppendLine(g.RichTextBox_Notes, StringTable.ReadString(963946) & CStr(MR(1).BT.j))
					Call ChartHelpers.PollForCancel()
				End If
			Next

			' The results reach d only through this copy of the clone's bootstrap state.
			d.BT = CType(MR(1).BT.Clone, BootType)

			Call RegressionReport3.ComputeBootLimits(y, d.BT.NAlphas, d.BT.Percentiles, d.BT.CL_Type, d.BT.Alpha, d.BT.MRB.R2)

		End Sub


		Public Sub FitRobustSample(ByRef d As MRType, ByRef e As MRType, ByRef g As PanelFrm)

			Dim i As Double, j As Double
			i = 1
			j = 1

			' With robust fitting inactive, each model is fitted once and the coefficient is read
			' from Beta row 0.
			If d.Rob.Active = 0 Then
				ReDim d.Rob.Beta(0, d.NX)
				ReDim d.Rob.LastBeta(d.NX)
				ReDim d.Rob.MaxChange(0)
				d.Rob.iter = 0
				RegressionEngine.FitRobustRegression(d, g)

				j = d.Rob.Beta(0, d.Indices(2))

				ReDim e.Rob.Beta(0, e.NX)
				ReDim e.Rob.LastBeta(e.NX)
				ReDim e.Rob.MaxChange(0)
				e.Rob.iter = 0
				RegressionEngine.FitRobustRegression(e, g)
				i = e.Rob.Beta(0, e.Indices(1))
			Else
				ReDim d.Rob.MAD(d.Rob.MaxIters)
				ReDim d.Rob.R25(d.Rob.MaxIters)
				ReDim d.Rob.R50(d.Rob.MaxIters)
				ReDim d.Rob.R75(d.Rob.MaxIters)
				ReDim d.Rob.R100(d.Rob.MaxIters)
				ReDim d.Rob.RobustLimit(d.Rob.MaxIters)
				ReDim d.Rob.MaxChange(d.Rob.MaxIters)
				ReDim d.Rob.Beta(d.Rob.MaxIters, d.NX)
				ReDim d.Rob.LastBeta(d.NX)
				For d.Rob.iter = 0 To d.Rob.MaxIters
					RegressionEngine.FitRobustRegression(d, g)
					RegressionEngine.ComputeRobustStats(d, g)
					' After the first pass, a change below MinBetaChng ends the loop. iter is
					' advanced so that iter - 1 names the last filled Beta row.
					If d.Rob.MaxChange(d.Rob.iter) < d.Rob.MinBetaChng And d.Rob.iter > 0 Then
						d.Rob.iter += 1
						Exit For
					End If
				Next
				' Without convergence, the For leaves iter at MaxIters + 1, so iter - 1 is still
				' the last pass.
				j = d.Rob.Beta(d.Rob.iter - 1, d.Indices(2))


				ReDim e.Rob.MAD(e.Rob.MaxIters)
				ReDim e.Rob.R25(e.Rob.MaxIters)
				ReDim e.Rob.R50(e.Rob.MaxIters)
				ReDim e.Rob.R75(e.Rob.MaxIters)
				ReDim e.Rob.R100(e.Rob.MaxIters)
				ReDim e.Rob.RobustLimit(e.Rob.MaxIters)
				ReDim e.Rob.MaxChange(e.Rob.MaxIters)
				ReDim e.Rob.Beta(e.Rob.MaxIters, e.NX)
				ReDim e.Rob.LastBeta(e.NX)
				For e.Rob.iter = 0 To e.Rob.MaxIters
					RegressionEngine.FitRobustRegression(e, g)
					RegressionEngine.ComputeRobustStats(e, g)
					If e.Rob.MaxChange(e.Rob.iter) < e.Rob.MinBetaChng And e.Rob.iter > 0 Then
						e.Rob.iter += 1
						Exit For
					End If
				Next
				i = e.Rob.Beta(e.Rob.iter - 1, e.Indices(1))
			End If

			' The product is stored at the current bootstrap iteration BT.j.
			d.BT.MRB.R2.X(d.BT.j) = i * j


		End Sub

#End Region

	End Class
End Namespace
