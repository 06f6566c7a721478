' Builds the model description text from up to ten term slots, then prepares the coefficient array
' for a fit. BuildModelLabels must run first: it sets TermCountTotal and Model1, which
' ShiftCoefficients reads after the linear fit to size NumParms, reset bounds and move each
' coefficient up one index.
Namespace Reporting
Partial Friend NotInheritable Class ModelFitter2

	Private Sub ShiftCoefficients()

		RunLinearFit()
		If Len(ErrorMessage) > 0 Then
			Exit Sub
		End If

		Fit.FPT.NumParms = TermCountTotal + 1
		InitializeBounds()

		' Runs top-down so each Beta is copied before it is overwritten. Example: with slots 2 and
		' 7 active, Model1(1)=2, Model1(2)=7 and NumParms=3; Beta(3) takes the negated Beta(2),
		' Beta(2) takes Beta(1), and Beta(1) takes Beta(0) unchanged because Model1(0) stays 0.
		For TermIndex = Fit.FPT.NumParms To 1 Step -1
			Fit.FPT.Beta(TermIndex) = Fit.FPT.Beta(TermIndex - 1)
			If Fit.FPT.Model1(TermIndex - 1) > 5 Then
				Fit.FPT.Beta(TermIndex) = -Fit.FPT.Beta(TermIndex)
			End If
		Next
		Fit.FPT.Beta(0) = 0.0R

	End Sub

	Private Sub InitializeBounds()

		'initial Fixed and Free parms
		For TermIndex = 1 To Fit.FPT.NumParms
			' Needs NumParms set first; index 0 is not touched.
			UpperBound(TermIndex) = -1.0E+119
			UpperLimits(TermIndex) = 1.0E+119
			Fit.FPT.FixedBound(TermIndex) = 1.0R
		Next

	End Sub

	Private Sub BuildModelLabels()

		'different algorithm for setting Num Parms for rational parms
		'   setting Model1 indicates which ones are bounded
		TermCountTotal = 0
		' ReDim clears Model1, so slot numbers from an earlier build are dropped and Model1(0)
		' stays 0.
		ReDim Fit.FPT.Model1(11)
		Labels(1) = StringTable.ReadString(956260)
		ModelText = Labels(1)
		YExpression = StringTable.ReadString(28406)
		For TermIndex = 1 To 10
			If Fit.FPT.Inn(TermIndex) > 0 Then
				TermCountTotal += 1
				Fit.FPT.Model1(TermCountTotal) = TermIndex  'parm #
				TermBuffer = StringTable.ReadString(306732)
				If Fit.FPT.Mult(TermIndex) <> 1 Then
					TermBuffer = CStr(Fit.FPT.Mult(TermIndex)) & StringTable.ReadString(566555)
				End If
				If Fit.FPT.Add(TermIndex) <> 0 Then  'add
					TermBuffer = TermBuffer & StringTable.ReadString(393449) & CStr(Fit.FPT.Add(TermIndex))
				End If
				If TermBuffer <> StringTable.ReadString(306732) Then
					TermBuffer = StringTable.ReadString(37525) & TermBuffer & StringTable.ReadString(37224)
				End If
				TermText = ListSamples.ReplaceWithMode(0, TermNames(Fit.FPT.Inn(TermIndex)), StringTable.ReadString(4258), TermBuffer)
				' Labels(1) holds the base label, so term labels start at index 2; slots 6 to 10
				' are renumbered from 1.
				If TermIndex <= 5 Then
					Labels(TermCountTotal + 1) = StringTable.ReadString(2962) & CStr(TermIndex)
				Else
					Labels(TermCountTotal + 1) = StringTable.ReadString(2942) & CStr(TermIndex - 5)
				End If
				TermText = Labels(TermCountTotal + 1) & StringTable.ReadString(559263) & TermText & StringTable.ReadString(37224)
				' Slots 1 to 5 extend ModelText and slots 6 to 10 extend YExpression.
				If TermIndex <= 5 Then
					ModelText = ModelText & StringTable.ReadString(393449) & TermText
				Else
					YExpression = YExpression & StringTable.ReadString(393449) & TermText
				End If
			End If
		Next

		TermText = ""
		OutputSummary = ""

		' Fit.FPT.Mdl and Fit.FPT.Model are assigned before the zero-term check below, so they are
		' set even when ErrorMessage is raised.
		If YExpression = StringTable.ReadString(28406) Then
			Fit.FPT.Mdl = ModelText
			Fit.FPT.Model = ModelText
		ElseIf ModelText = StringTable.ReadString(28406) Then
			Fit.FPT.Mdl = StringTable.ReadString(964171) & YExpression & StringTable.ReadString(37224)
			Fit.FPT.Model = StringTable.ReadString(964178) & YExpression & StringTable.ReadString(37224)
		Else
			Fit.FPT.Mdl = StringTable.ReadString(37525) & ModelText & StringTable.ReadString(956280) & YExpression & StringTable.ReadString(37224)
			Fit.FPT.Model = StringTable.ReadString(37525) & ModelText & StringTable.ReadString(954597) & YExpression & StringTable.ReadString(37224)
		End If

		YExpression = ""
		ModelText = ""

		If TermCountTotal = 0 Then
			ErrorMessage = StringTable.ReadString(956287)
			Exit Sub
		End If

	End Sub

End Class
End Namespace
