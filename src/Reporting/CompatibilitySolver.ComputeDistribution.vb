' Builds a log-scale table over every cell of a factor cross-classification, plus averages over
' its margins. Cell weights come from scanning data rows on the first call, or from the cell
' arrays left by an earlier call. Counts and Orders hold the current level tuple, and
' PatternTables.ComputeLinearSum turns each tuple into the flat index in Retries that every array
' shares. Each cell's log weight is added to each margin containing it, then margin means become
' deviations from index 0.
Option Strict Off
Option Explicit On

Imports System.Math

Namespace Reporting

	Partial Friend NotInheritable Class CompatibilitySolver

		''' <summary>
		''' Exits early with _errorMessage set when a cell weight is not positive or index 0
		''' collects nothing.
		''' </summary>
		Private Sub ComputeDistribution()
			ReDim Samples(Bound)
			ReDim Loads(Bound)
			ReDim Nodes(Bound)
			ReDim Offsets(Bound)
			ReDim _weights(Bound)
			ReDim Forces(Bound)
			'Compute CellCount
			CellCount = 1
			' CellCount is the number of cells. For factors with 2 and 3 categories it is 6.
			For Group = 1 To FactorCount
				CellCount = CellCount * FactorLevels(Group)
			Next Group

			'Initialize memory
			If Sheet Then
				ReDim _weights(Bound)
				' ComputeWeights runs before ObservedCells and FittedCells are cleared below, so
				' it uses the values kept from the previous call.
				ComputeWeights()
			Else
				ComputeStatistics()
			End If

			'Create the Condition Matricies and CellCount
			CellCount = 1
			For Group = 1 To FactorCount
				CellCount = CellCount * FactorLevels(Group)
				Counts(Group) = 1
				Orders(Group) = 1
			Next Group
			ReDim ObservedCells(CellCount)
			ReDim FittedCells(CellCount)
			ReDim Starts(Bound)
			Delta = 0
			' Cells are walked with the first factor changing fastest, the same order
			' ComputeWeights uses to read ObservedCells and FittedCells back.
			For Run = 1 To CellCount
				PatternTables.ComputeLinearSum(FactorCount, Counts, Pairs, Retries)
				If _weights(Retries) > 0 Then
					Samples(Retries) = Log(_weights(Retries))
				Else
					' A non-positive weight has no log, so the message names the cell by joining
					' its category labels.
					_errorMessage = ""
					For Group = 1 To FactorCount
						_errorMessage = _errorMessage & Cells(Group, Counts(Group))
					Next Group
					_errorMessage = _messages(71) + _errorMessage + _messages(73)
					Exit Sub
				End If
				ObservedCells(Run) = _weights(Retries)

				If _weights(Retries) > 0 Then
					' Delta sums reciprocal weights, e.g. weights 2 and 4 give 0.75.
					Delta = Delta + 1 / _weights(Retries)
				End If

				FittedCells(Run) = 1
				Starts(Retries) = Run
				AdvanceCounters()
			Next Run

			Bias = 1
			For Group = 1 To FactorCount
				Bias = Bias * FactorLevels(Group)
				Counts(Group) = 1
			Next Group
			For _rowIndex = 1 To Bias
				PatternTables.ComputeLinearSum(FactorCount, Counts, Pairs, Retries)
				Thickness = Samples(Retries)
				Area = _weights(Retries)
				Pass = Offsets(Retries)
				If Pass > 0 Then
					' Weight 4 with Offsets 2 gives Log(4)/2, about 0.693; cells never marked by
					' data keep Offsets 0 and use the plain log.
					Ceiling = Thickness / Pass
					Loads(Retries) = Ceiling
					Nodes(Retries) = 1
				Else
					Ceiling = Thickness
					Loads(Retries) = Ceiling
					Nodes(Retries) = 1
				End If
				For [End] = 1 To FactorCount
					Orders([End]) = 0
				Next [End]
				' Orders steps like a binary counter where each position is 0 or the cell's level;
				' for levels (a,b) the visits are (0,0), (0,b), (a,0), (a,b).
				For Panel = 1 To CombinationCount
					PatternTables.ComputeLinearSum(FactorCount, Orders, Pairs, Retries)
					Loads(Retries) = Loads(Retries) + Ceiling
					Nodes(Retries) = Nodes(Retries) + 1
					Samples(Retries) = Samples(Retries) + Thickness
					_weights(Retries) = _weights(Retries) + Area
					Offsets(Retries) = Offsets(Retries) + Pass

					For [End] = FactorCount To 1 Step -1
						If Orders([End]) = 0 Then
							Orders([End]) = Counts([End])
							Section = [End] + 1
							For Layer = Section To FactorCount
								Orders(Layer) = 0
							Next Layer
							' Setting [End] to 0 stops the downward scan after the first change.
							[End] = 0
						End If
					Next [End]
				Next Panel
				' Here the last factor changes fastest; setting Group to 0 ends the scan.
				For Group = FactorCount To 1 Step -1
					If Counts(Group) < FactorLevels(Group) Then
						Counts(Group) = Counts(Group) + 1
						For Level = Group + 1 To FactorCount
							Counts(Level) = 1
						Next Level
						Group = 0
					End If
				Next Group
			Next _rowIndex

			' Index 0 is divided first so the loop below subtracts its mean, not its sum.
			If Nodes(0) > 0 Then
				Loads(0) = Loads(0) / Nodes(0)
			Else
				_errorMessage = _messages(53)
				Exit Sub
			End If

			For _rowIndex = 1 To Bound
				If Nodes(_rowIndex) > 0 Then
					Loads(_rowIndex) = Loads(_rowIndex) / Nodes(_rowIndex) - Loads(0)
				End If
			Next _rowIndex

			'Initialize
			Bias = 1
			' Counts tuples where any factor may also be 0, e.g. levels 2 and 3 give 3 * 4 = 12.
			For Group = 1 To FactorCount
				Bias = Bias * (FactorLevels(Group) + 1)
				Counts(Group) = 0
			Next Group
		End Sub

		''' <summary>
		''' Setting Group past FactorCount ends the loop; after the last cell the counters wrap, so
		''' with levels (2,3) the tuple (2,3) becomes (1,1).
		''' </summary>
		Private Sub AdvanceCounters()

			'Increments Counts(i) for the next cell; when Counts(i) passes the
			'  number of categories for factor i it is reset to 1 and the next factor is incremented.
			For Group = 1 To FactorCount
				Counts(Group) = Counts(Group) + 1
				If Counts(Group) <= FactorLevels(Group) Then
					Group = FactorCount + 1
				Else
					Counts(Group) = 1
				End If
			Next Group
		End Sub

		''' <summary>
		''' Uses fitted values when Beam is 2, observed otherwise, and marks every cell with Offsets
		''' 1.
		''' </summary>
		Private Sub ComputeWeights()
			For Group = 1 To FactorCount
				Counts(Group) = 1
				Orders(Group) = 1
			Next Group

			For Run = 1 To CellCount

				PatternTables.ComputeLinearSum(FactorCount, Counts, Pairs, Retries)

				If Beam = 2 Then
					_weights(Retries) = FittedCells(Run)
				Else
					_weights(Retries) = ObservedCells(Run)
				End If

				Offsets(Retries) = 1
				AdvanceCounters()
			Next Run
		End Sub

		Private Sub ComputeStatistics()
			For Checks = 1 To TotalRows
				' Every 1000 rows checks for cancellation and logs the row number.
				If Checks Mod 1000 = 0 Then
					ChartHelpers.PollForCancel()
					StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(Checks))
				End If
				' A counted row adds its WeightColumn value, or 1 without one, to the cell given
				' by its factor levels.
				If Brackets(Checks) > 0 Then
					ProcDataHelpers.LoadRowValuesOrBlank(Checks, ValueCount, Values, Entries, Grade)
					For Group = 1 To FactorCount
						Counts(Group) = PatternTables.ComputeGroupStatistic(Entries(Factors(Group).Var.VarNo), FactorLevels(Group), Group, Factors(Group).Var.DataType, Cells)
					Next Group
					PatternTables.ComputeLinearSum(FactorCount, Counts, Pairs, Retries)
					If WeightColumn > 0 Then
						Shear = CDbl(Entries(WeightColumn))
					Else
						Shear = 1
					End If
					_weights(Retries) = _weights(Retries) + Shear
					Offsets(Retries) = 1
				End If
			Next Checks

			' Adding a positive constant lets empty cells pass the log check in
			' ComputeDistribution.
			If CellConstant > 0 Then
				For Group = 1 To FactorCount
					Counts(Group) = 1
					Orders(Group) = 1
				Next Group
				For Run = 1 To CellCount
					PatternTables.ComputeLinearSum(FactorCount, Counts, Pairs, Retries)
					_weights(Retries) = _weights(Retries) + CellConstant
					AdvanceCounters()
				Next Run
			End If
			' Later ComputeDistribution calls then take the ComputeWeights path.
			Sheet = -1
		End Sub

		''' <summary>
		''' Fills the print title and two header lines from message texts, Header and Heading.
		''' </summary>
		Private Sub SetReportHeader()
			'Set Title, Line1 and Line2 for Printing
			[Variant] = 1
			GlobalSettings.CurrentSheetFormat.Anchored = 0
			ElementKind.Ptt.Title = _messages(1)
			ElementKind.Ptt.Line1a = _messages(3)
			ElementKind.Ptt.Line1b = Header
			ElementKind.Ptt.Line2a = _messages(4)
			ElementKind.Ptt.Line2b = Heading
			GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
		End Sub

	End Class
End Namespace
