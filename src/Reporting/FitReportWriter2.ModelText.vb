' Turns a fitted coefficient vector into a readable model formula and applies parameter bounds
' before fitting. BuildModelText reads Beta, the term indices in Inn and the per-term scale and
' offset to write Mdl. ApplyParameterBounds clamps bounded parameters, sets their FixedBound
' codes, recounts NumParmsNotMasked and copies Beta into FBeta. Both record messages through
' AddIterationLine, which grows the shared Iter array as needed.
Imports C = System.Math
Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter2
	Private Sub BuildModelText(ByRef FitType As RegressionModule.CFitType)

		Dim SimLab As String, LabTemp As String, FirstRead As Integer
		Dim ScaleOut As String, TermLab As String

		' Beta(1) is the constant term, and every later term is appended to this string. When Dbl
		' is 2, each coefficient is printed at single precision.
		If FitType.Dbl = 2 Then ScaleOut = CStr(CSng(FitType.FPT.Beta(1))) Else ScaleOut = CStr(FitType.FPT.Beta(1))

		SimLab = "g0(x) = "
		' Starts at 1 and is incremented before each use, so the first active term reads Beta(2),
		' the next Beta(3), and so on. Terms with Inn(I) = 0 use up no coefficient.
		FirstRead = 1

		For I = 1 To FitType.FPT.InnLimit
			If FitType.FPT.Inn(I) > 0 Then
				FirstRead = FirstRead + 1
				LabTemp = FitType.FPT.LabTranX
				If FitType.FPT.Mult(I) <> 1 Then LabTemp = CStr(FitType.FPT.Mult(I)) & "*" & FitType.FPT.LabTranX
				' For example, Mult 2, Add 3 and LabTranX "x" give "2*x + 3", which becomes "(2*x
				' + 3)" below.
				If FitType.FPT.Add(I) <> 0 Then LabTemp = LabTemp & " + " & CStr(FitType.FPT.Add(I))

				' Parentheses if there is scaling or shifting
				If LabTemp <> FitType.FPT.LabTranX Then LabTemp = "(" & LabTemp & ")"

				TermLab = ListSamples.ReplaceWithMode(0, FitType.FuncSym(FitType.FPT.Inn(I)), "x", LabTemp)
				' Terms up to InnNumerLimit go into ScaleOut and the rest into SimLab. The sign
				' comes from Beta and the magnitude from Abs, so -0.5 prints as " - 0.5*term".
				If I <= FitType.FPT.InnNumerLimit Then
					If FitType.FPT.Beta(FirstRead) < 0 Then
						If FitType.Dbl = 2 Then
							ScaleOut = ScaleOut & " - " & Trim(CStr(C.Abs(CSng(FitType.FPT.Beta(FirstRead))))) & "*" & TermLab
						Else
							ScaleOut = ScaleOut & " - " & Trim(CStr(C.Abs(FitType.FPT.Beta(FirstRead)))) & "*" & TermLab
						End If
					Else
						If FitType.Dbl = 2 Then
							ScaleOut = ScaleOut & " + " & Trim(CStr(C.Abs(CSng(FitType.FPT.Beta(FirstRead))))) & "*" & TermLab
						Else
							ScaleOut = ScaleOut & " + " & Trim(CStr(C.Abs(FitType.FPT.Beta(FirstRead)))) & "*" & TermLab
						End If
					End If
				Else
					If FitType.FPT.Beta(FirstRead) < 0 Then
						If FitType.Dbl = 2 Then
							SimLab = SimLab & " - " & Trim(CStr(C.Abs(CSng(FitType.FPT.Beta(FirstRead))))) & "*" & TermLab
						Else
							SimLab = SimLab & " - " & Trim(CStr(C.Abs(FitType.FPT.Beta(FirstRead)))) & "*" & TermLab
						End If
					Else
						If FitType.Dbl = 2 Then
							SimLab = SimLab & " + " & Trim(CStr(C.Abs(CSng(FitType.FPT.Beta(FirstRead))))) & "*" & TermLab
						Else
							SimLab = SimLab & " + " & Trim(CStr(C.Abs(FitType.FPT.Beta(FirstRead)))) & "*" & TermLab
						End If
					End If
				End If
			End If
		Next I
		' A SimLab that still equals its prefix had no terms, so the formula is then only the
		' ScaleOut part.
		If SimLab <> "g0(x) = " Then ScaleOut = "(" & ScaleOut & ") - (" & SimLab & ")"
		FitType.Mdl = "(" & ScaleOut & ")"
		ListSamples.RemoveAllOccurrences(FitType.Mdl, ", ")
		ScaleOut = ""
	End Sub
	Private Sub ApplyParameterBounds(ByRef FitType As RegressionModule.CFitType)

		Dim Counter As Integer

		'	function to check those parameters for equality with bounds,
		'	which should be dropped from the fit.

		FitType.StepSize = 0

		'	default is full number of parameters
		FitType.FPT.NumParmsNotMasked = FitType.FPT.NumParms

		For Counter = 1 To FitType.FPT.NumParms
			' Any nonzero FixedBound marks a bounded parameter. It is set to 1 and removed from
			' the free count unless a later branch restores it.
			If FitType.FPT.FixedBound(Counter) <> 0 Then
				FitType.FPT.FixedBound(Counter) = 1

				'	mask out bound parameters
				FitType.FPT.NumParmsNotMasked = FitType.FPT.NumParmsNotMasked - 1

				If FitType.FPT.Beta(Counter) <= FitType.LowerBound(Counter) Then
					If FitType.ShowIters = 1 Then
						AddIterationLine(FitType)
						FitType.Iter(FitType.NumIterLines).Iteration2 = 1
						FitType.Iter(FitType.NumIterLines).Label = FitType.BetaName(Counter) & " = " & CStr(CSng(FitType.FPT.Beta(Counter))) & " is at its lower bound of " & CStr(CSng(FitType.LowerBound(Counter)))
					End If

					' -2 records a clamp to the lower bound, which the upper-bound test below
					' checks for.
					FitType.FPT.Beta(Counter) = FitType.LowerBound(Counter)

					'	bound values marked with negative
					FitType.FPT.FixedBound(Counter) = -2
				End If

				If FitType.FPT.Beta(Counter) >= FitType.UpperBound(Counter) Then
					If FitType.ShowIters = 1 Then
						AddIterationLine(FitType)
						FitType.Iter(FitType.NumIterLines).Iteration2 = 1
						FitType.Iter(FitType.NumIterLines).Label = FitType.BetaName(Counter) & " = " & CStr(CSng(FitType.FPT.Beta(Counter))) & " is at its lower bound of " & CStr(CSng(FitType.UpperBound(Counter)))
					End If

					' If the lower clamp already fired, the value also meets the upper bound. For
					' example, lower = upper = 5 with Beta 5 becomes a free constant again and is
					' counted back in.
					If FitType.FPT.FixedBound(Counter) > -2 Then
						FitType.FPT.Beta(Counter) = FitType.UpperBound(Counter)
						FitType.FPT.FixedBound(Counter) = -1
					Else
						FitType.FPT.FixedBound(Counter) = 0
						FitType.FPT.NumParmsNotMasked = FitType.FPT.NumParmsNotMasked + 1
						If FitType.ShowIters = 1 Then
							AddIterationLine(FitType)
							FitType.Iter(FitType.NumIterLines).Iteration2 = 1
							FitType.Iter(FitType.NumIterLines).Label = "Constant matched bound " & FitType.BetaName(Counter) & " " & CStr(CSng(FitType.UpperBound(Counter)))
						End If
					End If
				End If
			End If
			' FBeta gets the value after clamping, for every parameter, bounded or not.
			FitType.FBeta(Counter) = FitType.FPT.Beta(Counter)
		Next Counter
	End Sub
	Private Sub AddIterationLine(ByRef FitType As RegressionModule.CFitType)

		FitType.NumIterLines = FitType.NumIterLines + 1

		' Capacity grows in steps of 50, so when NumIterLines reaches 51 with MaxIterLines at 50,
		' Iter is resized to 100. Callers then write into Iter(NumIterLines).
		If FitType.NumIterLines > FitType.MaxIterLines Then
			FitType.MaxIterLines = FitType.MaxIterLines + 50
			ReDim Preserve FitType.Iter(FitType.MaxIterLines)
		End If
	End Sub
End Class
End Namespace
