' Fits a regression from a triangular cross-product matrix and builds text descriptions of model
' terms, with a design-matrix filler feeding a Durbin-Watson probability step. SolveAndInvert
' copies A into AI, reduces A by forward elimination, back-solves for the coefficients and
' constant, and inverts AI in place with pivot-by-pivot updates. It then derives an error mean
' square from A, zeroing values at or below GlobalSettings.ChartScale throughout. The BuildInModel
' routines rewrite Mdl.InModel from Mdl.Vars, repeating Fixed variables according to MaxOrder.
' FillDesignMatrix gathers weighted predictor rows, raw or differenced by Rho, and hands them to
' DurbinWatsonBounds.ComputeProbabilities.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Friend Module SolverRoutines

	Public Sub SolveAndInvert(ByRef NA As Integer, ByRef Ind() As Integer, ByRef A(,) As Double, ByRef AI(,) As Double, ByRef NV As Integer, ByRef NR As Integer, ByRef RI() As Factors.FactorType, ByRef D As Double, ByRef RSum() As Object, ByRef XY() As Double, ByRef CheckForDepend As Integer, ByRef ColOrder() As Integer, ByRef II As Integer, ByRef Msg As String, ByRef XDotY As Double, ByRef SSRow As Integer, ByRef SSCol As Integer, ByRef NObs As Integer, ByRef XDotX As Double, ByRef ErrorMS As Double)
		' AJARJK holds the current inversion pivot. AJARJK2 is that pivot times the scaled
		' pivot-row element, which restores the element's value from before scaling.
		Dim AJARJK, AJARJK2, AIARJE, AIARIK As Double
		Dim I, J, K, L As Integer
		Dim IE, VarI, VarJ, VarCopy, JM1 As Integer
		Dim R1, C1, R2, C2, R3, C3, R4, C4, R5, C5, R6, C6, R7, C7 As Integer
		Dim MathArgs() As Object
		Dim CopyBack() As Boolean
		Dim MathResult As Object

		' This routine finds the Inverse and Regression Equation

		' Copy the triangular cross-product matrix into AI
		For I = 1 To NA + 1
			For K = I To NA + 1
				' Both matrices are addressed through MapTriangularIndex on a pair of variable
				' numbers, so one pair names the same cell in A and AI. AI keeps the unreduced
				' values that the inversion below needs, because A is overwritten by elimination.
				Call MatrixPrintHelpers.MapTriangularIndex(Ind(I), Ind(K), R1, C1)
				AI(R1, C1) = A(R1, C1)
			Next K
		Next I
		Call ChartHelpers.PollForCancel()

		' Start beta calculations
		NR = NA + 1
		' The dependent variable NV is appended as index NR, so elimination also transforms its
		' column, which back-solution then reads.
		Ind(NR) = NV
		For J = 2 To NR
			If J Mod 50 = 0 Then
				Call ChartHelpers.PollForCancel()
			End If

			' Setup for pivoting process
			VarJ = Ind(J)
			JM1 = J - 1
			For I = 1 To JM1
				VarI = Ind(I)
				VarCopy = VarI
				Call MatrixPrintHelpers.MapTriangularIndex(VarI, VarCopy, R4, C4)

				' A pivot at or below the threshold is zeroed and D becomes 0, so that predictor
				' leaves the later rows unchanged. Msg is overwritten each time, so only the last
				' such variable is reported.
				If A(R4, C4) <= GlobalSettings.ChartScale Then
					A(R4, C4) = 0
					Msg = GlobalSettings.UpdateMessages(448) & StringTable.ReadString(50523) & RI(VarI).VarName & StringTable.ReadString(1271972)
					D = 0
				Else
					Call MatrixPrintHelpers.MapTriangularIndex(VarJ, VarI, R3, C3)
					D = A(R3, C3) / A(R4, C4)
				End If

				For K = J To NR
					IE = Ind(K)
					Call MatrixPrintHelpers.MapTriangularIndex(IE, VarJ, R2, C2)
					Call MatrixPrintHelpers.MapTriangularIndex(IE, VarI, R1, C1)
					A(R2, C2) = A(R2, C2) - A(R1, C1) * D
				Next K
			Next I
		Next J

		Call ChartHelpers.PollForCancel()
		' Start back solution process
		For K = NA To 1 Step -1
			IE = Ind(K)
			' Worked example with NA=2: RSum(2)=A(NV,Ind2)/A(Ind2,Ind2), then
			' RSum(1)=(A(NV,Ind1)-RSum(2)*A(Ind2,Ind1))/A(Ind1,Ind1).
			Call MatrixPrintHelpers.MapTriangularIndex(IE, IE, R5, C5)
			RSum(K) = 0.0
			' A coefficient whose reduced diagonal is at or below the threshold stays 0 and so
			' drops out of the earlier rows' sums.
			If A(R5, C5) <= GlobalSettings.ChartScale Then
				A(R5, C5) = 0
			Else
				Call MatrixPrintHelpers.MapTriangularIndex(NV, IE, R6, C6)
				RSum(K) = A(R6, C6) / A(R5, C5)
				If K <> NA Then
					L = K + 1
					For J = L To NA
						VarJ = Ind(J)
						Call MatrixPrintHelpers.MapTriangularIndex(VarJ, IE, R7, C7)
						RSum(K) = RSum(K) - RSum(J) * A(R7, C7) / A(R5, C5)
					Next J
				End If
			End If
		Next K

		Call ChartHelpers.PollForCancel()
		' The constant starts at XY(NV) and loses XY(IE)*RSum(K) for each predictor, after tiny
		' coefficients have been zeroed.
		RSum(0) = XY(NV)
		For K = 1 To NA
			MathArgs = New Object() {RSum(K)}
			CopyBack = New Boolean() {True}
			' The Math method named by the string table is called late-bound. CopyBack writes a
			' changed argument back into RSum(K), and the result is compared with the threshold to
			' decide zeroing.
			MathResult = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), MathArgs, Nothing, Nothing, CopyBack)
			If CopyBack(0) Then RSum(K) = MathArgs(0)
			If MathResult < GlobalSettings.ChartScale Then
				RSum(K) = 0.0
			End If
			IE = Ind(K)
			RSum(0) = RSum(0) - XY(IE) * RSum(K)
		Next K
		MathArgs = New Object() {RSum(0)}
		CopyBack = New Boolean() {True}
		MathResult = NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), MathArgs, Nothing, Nothing, CopyBack)
		If CopyBack(0) Then RSum(0) = MathArgs(0)
		' The constant is forced to 0 when CheckForDepend is 1, whatever its size.
		If CheckForDepend = 1 Or MathResult < GlobalSettings.ChartScale Then RSum(0) = 0.0

		' ColOrder marks which rows have already served as pivots. Each pass sets its own entry to
		' 1 at the end, and the sign corrections below flip only when exactly one of the two rows
		' has been pivoted.
		For I = 1 To NA + 1
			ColOrder(I) = 0
		Next I
		' II covers the dependent variable's row as well as the NA predictors.
		II = NA + 1
		For I = 1 To NA
			If I Mod 50 = 0 Then
				Call ChartHelpers.PollForCancel()
			End If
			VarI = Ind(I)
			Call MatrixPrintHelpers.MapTriangularIndex(VarI, VarI, R4, C4)
			AJARJK = AI(R4, C4)
			' A negative or tiny pivot is cleared in AI before use. A pivot exactly equal to the
			' threshold survives this check but is treated as singular by the next one.
			If AJARJK < GlobalSettings.ChartScale Then
				AJARJK = 0
				AI(R4, C4) = 0
			End If
			For K = 1 To II
				Call MatrixPrintHelpers.MapTriangularIndex(Ind(K), VarI, R1, C1)

				' Check for a singularity (and a zero AJARJK)
				If AJARJK > GlobalSettings.ChartScale Then
					AI(R1, C1) = AI(R1, C1) / AJARJK
				Else
					AI(R1, C1) = 0
					Msg = GlobalSettings.UpdateMessages(448) & StringTable.ReadString(50523) & RI(VarI).VarName & StringTable.ReadString(1271972)
				End If
			Next K

			' Now compute rest of elements
			For K = 1 To II
				' Each off-pivot element AI(K,J) loses the pivot-column product, with signs
				' adjusted for rows on either side of the pivot.
				If K <> I Then
					Call MatrixPrintHelpers.MapTriangularIndex(Ind(K), VarI, R1, C1)
					AIARIK = AI(R1, C1)

					' Compensate for sign change due to permutation of variables
					If I < K Then
						If ColOrder(I) <> ColOrder(K) Then
							AIARIK = -AIARIK
						End If
					End If
					AJARJK2 = AJARJK * AIARIK
					For J = K To II
						If J <> I Then
							Call MatrixPrintHelpers.MapTriangularIndex(Ind(J), VarI, R3, C3)
							AIARJE = AI(R3, C3)
							If J < I Then
								If ColOrder(I) <> ColOrder(J) Then
									AIARJE = -AIARJE
								End If
							End If
							Call MatrixPrintHelpers.MapTriangularIndex(Ind(K), Ind(J), R2, C2)
							AI(R2, C2) = AI(R2, C2) - AJARJK2 * AIARJE
						End If
					Next J
					' Entries before the pivot row are negated after the update, which the
					' ColOrder sign checks rely on in later passes.
					If K < I Then
						AI(R1, C1) = -AI(R1, C1)
					End If
				End If
			Next K

			' Finish initialization of new diagonal element
			If AJARJK > GlobalSettings.ChartScale Then
				' The pivot's diagonal becomes its reciprocal. A singular pivot gives 0 rather
				' than dividing by zero.
				AI(R4, C4) = 1 / AJARJK
			Else
				AI(R4, C4) = 0
			End If
			ColOrder(I) = 1
		Next I

		Call ChartHelpers.PollForCancel()
		XDotY = A(SSRow, SSCol)
		If XDotY < GlobalSettings.ChartScale Then
			XDotY = 0
			A(SSRow, SSCol) = 0
		End If
		' The divisor is NObs+CheckForDepend-NR. For example, NObs=20, CheckForDepend=0 and NA=3
		' (NR=4) give XDotY/16. A non-positive divisor yields 0.
		If (NObs + CheckForDepend - NR) > 0 Then
			XDotX = XDotY / (NObs + CheckForDepend - NR)
		Else
			XDotX = 0
		End If
		' If the mean square is at or below the threshold, both it and XDotY are reported as 0.
		If XDotX <= GlobalSettings.ChartScale Then
			XDotX = 0
			XDotY = 0
		End If
		ErrorMS = XDotX
	End Sub


	''' <summary>
	''' Joins the variable names with separator 244252. For MaxOrder 2 to 4, a Fixed variable gets
	''' one extra copy for each level from 2 up to the smaller of MaxOrder and N. For example,
	''' MaxOrder=3, N=2 and A fixed before B gives A sep A sep B. A MaxOrder above 4 leaves InModel
	''' untouched.
	''' </summary>
	Public Sub BuildInModelByOrder(ByVal N As Integer, ByRef Mdl As LogLinearModels.MdlModelType)
		Dim I As Integer

		Select Case Mdl.MaxOrder
			Case 0
				' MaxOrder 0 is replaced by 10000 in the caller's model, because Mdl is ByRef.
				If Mdl.MaxOrder = 0 Then Mdl.MaxOrder = 10000
				Mdl.InModel = ""
				For I = 1 To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I

			Case 1
				Mdl.InModel = ""
				For I = 1 To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I

			Case 2
				Mdl.InModel = ""
				For I = 1 To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If Mdl.Vars(I).Fixed = 1 Then
						If N >= 2 Then
							Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
						End If
					End If
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I

			Case 3
				Mdl.InModel = ""
				For I = 1 To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If Mdl.Vars(I).Fixed = 1 Then
						If N >= 2 Then
							Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
						End If
						If N >= 3 Then
							Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
						End If
					End If
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I

			Case 4
				Mdl.InModel = ""
				For I = 1 To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If Mdl.Vars(I).Fixed = 1 Then
						If N >= 2 Then
							Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
						End If
						If N >= 3 Then
							Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
						End If
						If N >= 4 Then
							Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
						End If
					End If
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I
		End Select
	End Sub

	''' <summary>
	''' Prefixes the first N variable names, each followed by string 50523, then appends the rest
	''' from index J as in BuildInModelPlain. The earlier InModel content is replaced only by that
	''' prefix.
	''' </summary>
	Public Sub BuildInModelWithStart(ByVal N As Integer, ByRef Mdl As LogLinearModels.MdlModelType)
		Dim I, J As Integer

		Select Case N
			Case 1
				Mdl.InModel = Mdl.Vars(1).VarName & StringTable.ReadString(50523)
				J = 2
			Case 2
				Mdl.InModel = Mdl.Vars(1).VarName & StringTable.ReadString(50523) & Mdl.Vars(2).VarName & StringTable.ReadString(50523)
				J = 3
		End Select

		Select Case Mdl.MaxOrder
			Case 0
				If Mdl.MaxOrder = 0 Then Mdl.MaxOrder = 10000
				For I = J To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I

			Case 1
				For I = J To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I

			Case 2
				For I = J To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If Mdl.Vars(I).Fixed = 1 Then
						Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
					End If
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I

			Case 3
				For I = J To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If Mdl.Vars(I).Fixed = 1 Then
						Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
						Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
					End If
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I

			Case 4
				For I = J To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If Mdl.Vars(I).Fixed = 1 Then
						Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
						Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
						Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
					End If
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I
		End Select
	End Sub

	''' <summary>
	''' Like BuildInModelByOrder without the N cap: a Fixed variable appears MaxOrder times in total
	''' for MaxOrder 2 to 4. For example, MaxOrder=3 and A fixed gives A sep A sep A.
	''' </summary>
	Public Sub BuildInModelPlain(ByRef Mdl As LogLinearModels.MdlModelType)
		Dim I As Integer

		Select Case Mdl.MaxOrder
			Case 0
				If Mdl.MaxOrder = 0 Then Mdl.MaxOrder = 10000
				Mdl.InModel = ""
				For I = 1 To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I

			Case 1
				Mdl.InModel = ""
				For I = 1 To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I

			Case 2
				Mdl.InModel = ""
				For I = 1 To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If Mdl.Vars(I).Fixed = 1 Then
						Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
					End If
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I

			Case 3
				Mdl.InModel = ""
				For I = 1 To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If Mdl.Vars(I).Fixed = 1 Then
						Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
						Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
					End If
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I

			Case 4
				Mdl.InModel = ""
				For I = 1 To Mdl.NumXVars
					Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
					If Mdl.Vars(I).Fixed = 1 Then
						Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
						Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
						Mdl.InModel = Mdl.InModel + StringTable.ReadString(244252) & Mdl.Vars(I).VarName
					End If
					If I < Mdl.NumXVars Then
						Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
					End If
				Next I
		End Select
	End Sub

	''' <summary>
	''' Never repeats names. Only the separator after a Fixed variable varies, using string 393449
	''' when SeparatorType is 0. Every other gap uses 244252.
	''' </summary>
	Public Sub BuildInModelWithSeparator(ByRef Mdl As LogLinearModels.MdlModelType, ByVal SeparatorType As Integer)
		If Mdl.MaxOrder = 0 Then Mdl.MaxOrder = 10000
		Mdl.InModel = ""
		For I As Integer = 1 To Mdl.NumXVars
			If Mdl.Vars(I).Fixed = 1 Then
				Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
				If I < Mdl.NumXVars Then Mdl.InModel = Mdl.InModel & If(SeparatorType = 0, StringTable.ReadString(393449), StringTable.ReadString(244252))
			Else
				Mdl.InModel = Mdl.InModel & Mdl.Vars(I).VarName
				If I < Mdl.NumXVars Then Mdl.InModel = Mdl.InModel & StringTable.ReadString(244252)
			End If
		Next I
	End Sub


	''' <summary>
	''' Writes results into MR.DW when S1 is 0, and into MR.CO.DW otherwise.
	''' </summary>
	Public Sub FillDesignMatrix(ByRef S1 As Integer, ByRef MR As PlotStructures.MRType)
		Dim J, J1, J2 As Integer
		Dim S5 As Integer
		Dim XXBar As Double
		Dim Obs1, Obs2 As AnalysisModels.MLObsType
		Dim J3, J4 As Integer
		Dim XV(,) As Double
		Dim M() As Double

		' When there are more observations than MaxN allows, all three probabilities are set to
		' -1.7E+308 and nothing is computed.
		If MR.DW.MaxN < MR.N Then
			MR.DW.P = -1.7E+308
			MR.DW.NegProb = -1.7E+308
			MR.DW.PosProb = -1.7E+308
			Exit Sub
		End If

		If S1 = 0 Then
			' Columns of XV are compacted by S5, so skipped rows leave no gaps. At most Nobs
			' columns are filled.
			ReDim XV(MR.NAX, MR.Nobs)
			For J = 1 To MR.Nobs
				J1 = MR.ArrayData.RowUsed(J)
				If J1 > 0 Then
					Call RegressionReport4.BuildObservation(J1, MR, Obs1)
					If Obs1.Weight > 0 Then
						S5 = S5 + 1
						For J2 = 1 To MR.NAX
							J3 = MR.Indices(J2)
							' Xd is read one past the index taken from MR.Indices.
							XV(J2, S5) = Obs1.Xd(J3 + 1)
						Next J2
					End If
				End If
			Next J

			MR.DW.XType = 0
			' S5, not Nobs, is passed as the count, so only the filled columns take part.
			Call DurbinWatsonBounds.ComputeProbabilities(S5, MR.NAX, MR.Mdl.NoInt, M, XV, MR.DW)
		Else
			ReDim XV(MR.NAX, MR.NumRows.Used)
			' Consecutive used rows are paired, so at most NumRows.Used-1 columns are filled. Only
			' the current row's weight is checked.
			For J = 2 To MR.NumRows.Used
				J1 = MR.ArrayData.RowUsed(J - 1)
				J2 = MR.ArrayData.RowUsed(J)
				If J2 > 0 And J1 > 0 Then
					Call RegressionReport4.BuildObservation(J1, MR, Obs2)
					Call RegressionReport4.BuildObservation(J2, MR, Obs1)
					If Obs1.Weight > 0 Then
						S5 = S5 + 1
						For J3 = 1 To MR.NAX
							J4 = MR.Indices(J3)
							' Rho-differencing: with Rho=0.5, a current value of 10 and a previous
							' value of 6, the entry is 10-0.5*6=7.
							XXBar = Obs1.Xd(J4 + 1) - MR.CO.Rho * Obs2.Xd(J4 + 1)
							XV(J3, S5) = XXBar
						Next J3
					End If
				End If
			Next J

			MR.CO.DW.XType = 0
			' The MaxN limit is copied so the differenced computation uses the same limit.
			MR.CO.DW.MaxN = MR.DW.MaxN
			Call DurbinWatsonBounds.ComputeProbabilities(S5, MR.NAX, MR.Mdl.NoInt, M, XV, MR.CO.DW)
		End If

		XV = Nothing
		M = Nothing
	End Sub

End Module
End Namespace
