' Fits models over the factor terms up to order three and stores results in the parallel arrays
' Shears, Curvatures, Indexes and Captions. A first pass fits the base model of each order. A
' second pass drops each term in turn from the model of its order and records the change. A third
' pass refits each term of one, two or three characters against a reduced model. Any nonempty
' _errorMessage ends the routine at once, leaving the arrays partly filled.
Option Strict Off
Option Explicit On
Namespace Reporting
	Partial Friend NotInheritable Class CompatibilitySolver

		Private Sub ComputeDistribution2()
			'This is the binomial expansion

			Dim termCounts() As Integer
			Beam = 1

			'Determine the number of terms that are not identically zero.

			If FactorCount < 3 Then
				' With FactorCount 0, Minimum is 0, so only the base model is fitted and the later
				' loops do nothing.
				Minimum = FactorCount
			Else
				Minimum = 3
			End If

			' Index 0 is never filled; entries start at 1. With FactorCount 4 and counts 4, 6, 4,
			' Profile is 4 + 14 = 18, enough for the Minimum + 1 base entries plus every expanded
			' term.
			ReDim termCounts(Minimum)
			Profile = Minimum + 1

			For _rowIndex = 1 To Minimum
				ComputeBinomial(FactorCount, _rowIndex, termCounts(_rowIndex))
				Profile = Profile + termCounts(_rowIndex)
			Next _rowIndex

			'Initialize the arrays for the expanded equations.

			ReDim Shears(Profile)
			ReDim Indexes(Profile)
			ReDim Captions(Profile)
			ReDim Curvatures(Profile)
			FitCount = 0
			Ply = 0

			'Take care of the first term, which always occurs.

			For Repeat = 0 To Minimum
				CurrentModel = Chr(Repeat + 48) & _messages(52)
				If Repeat = 0 Then
					CurrentModel = StringTable.ReadString(50523)
					BuildDesign()
					If Len(_errorMessage) > 0 Then Exit Sub
					BuildSegmentTable()
				Else
					ComputeDistribution()
					If Len(_errorMessage) > 0 Then Exit Sub
				End If
				Ply = Ply + 1
				ProcessNotes()
				If Len(_errorMessage) > 0 Then Exit Sub
				' Entry Repeat + 1 holds the model of order Repeat; later passes read
				' Captions(Hits + 1), Curvatures(Hits + 1) and Curvatures(1) from these slots.
				Shears(Ply) = PearsonChiSquares(0)
				Curvatures(Ply) = LRChiSquares(0)
				Indexes(Ply) = FitDF(0)
				Captions(Ply) = FitModels(0)
			Next Repeat

			'Now expand the remaining terms and enter them into the arrays.

			For Hits = 1 To Minimum
				If (Hits Mod 8) = 0 Then ChartHelpers.PollForCancel()
				For Repeat = 1 To termCounts(Hits)
					Remark = Captions(Hits + 1)
					' Each term takes Hits + 1 characters, including one separator, so with Hits 2
					' and Repeat 2 the slice is characters 4 to 6.
					Category = Mid(Remark, ((Repeat - 1) * (Hits + 1)) + 1, Hits + 1)
					Ordinal = InStr(Remark, Category)
					If Ordinal > 0 Then
						CurrentModel = Left(Remark, Ordinal - 1) & Right(Remark, (Len(Remark) - Ordinal) - Len(Category) + 1)
					Else
						CurrentModel = Remark
					End If
					' Removing a term can leave a separator at either end; trimming both the model
					' and the term keeps the lengths the third pass switches on.
					If Right(CurrentModel, 1) = StringTable.ReadString(37484) Then CurrentModel = Left(CurrentModel, Len(CurrentModel) - 1)
					If Left(CurrentModel, 1) = StringTable.ReadString(37484) Then CurrentModel = Right(CurrentModel, Len(CurrentModel) - 1)
					If Right(Category, 1) = StringTable.ReadString(37484) Then Category = Left(Category, Len(Category) - 1)
					If Left(Category, 1) = StringTable.ReadString(37484) Then Category = Right(Category, Len(Category) - 1)
					ComputeDistribution()
					If Len(_errorMessage) > 0 Then Exit Sub
					Ply = Ply + 1
					ProcessNotes()
					If Len(_errorMessage) > 0 Then Exit Sub
					Captions(Ply) = Category
					' Shears is not set here; the third pass fills it.
					Curvatures(Ply) = LRChiSquares(0) - Curvatures(Hits + 1)
					Indexes(Ply) = FitDF(0) - Indexes(Hits + 1)
				Next Repeat
			Next Hits

			Cell = Ply
			Ply = 0

			' Starts after the base entries, so only dropped-term entries are visited; captions
			' longer than three characters match no case and keep their Shears.
			For Repeat = Minimum + 2 To Cell
				If (Repeat Mod 8) = 0 Then ChartHelpers.PollForCancel()
				Remark = Captions(Repeat)
				Slot = Len(Remark)
				Select Case Slot
					Case 1
						CurrentModel = Remark
						ComputeDistribution()
						If Len(_errorMessage) > 0 Then Exit Sub
						ProcessNotes()
						If Len(_errorMessage) > 0 Then Exit Sub
						' Curvatures(1) holds the value from the order-0 model.
						Shears(Repeat) = Curvatures(1) - LRChiSquares(0)
					Case 2
						CurrentModel = Remark
						ComputeDistribution()
						If Len(_errorMessage) > 0 Then Exit Sub
						ProcessNotes()
						If Len(_errorMessage) > 0 Then Exit Sub
						Modulus = LRChiSquares(0)
						CurrentModel = Left(Remark, 1) & StringTable.ReadString(37484) & Right(Remark, 1)
						ComputeDistribution()
						If Len(_errorMessage) > 0 Then Exit Sub
						ProcessNotes()
						If Len(_errorMessage) > 0 Then Exit Sub
						Shears(Repeat) = LRChiSquares(0) - Modulus
					Case 3
						CurrentModel = Remark
						ComputeDistribution()
						If Len(_errorMessage) > 0 Then Exit Sub
						ProcessNotes()
						If Len(_errorMessage) > 0 Then Exit Sub
						Modulus = LRChiSquares(0)
						Label = Left(Remark, 1)
						Status = Mid(Remark, 2, 1)
						Tag = Right(Remark, 1)
						' The reduced model holds the three pairs drawn from the three factors.
						CurrentModel = Label & Status & StringTable.ReadString(37484) & Label & Tag & StringTable.ReadString(37484) & Status & Tag
						ComputeDistribution()
						If Len(_errorMessage) > 0 Then Exit Sub
						ProcessNotes()
						If Len(_errorMessage) > 0 Then Exit Sub
						Shears(Repeat) = LRChiSquares(0) - Modulus
				End Select
			Next Repeat

			Joint = 1
			Ply = Cell

		End Sub
	End Class
End Namespace
