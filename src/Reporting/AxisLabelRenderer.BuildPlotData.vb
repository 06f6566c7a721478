' Builds tick-mark metadata for a probability-scaled axis and fills a plot input structure with
' generated sample data. BuildPlotData parses a tick list, keeps values strictly between 0 and
' 100, and maps each through ScaledQuantile to get its axis position. Depending on the probability
' type, it then fills a second metadata set with evenly spaced minor ticks or with a separate tick
' list. FormatPercentLabel applies the same range check and mapping to a single string.
' PopulateXYData generates random values for each group and stores each group sorted, with arrays
' used from index 1.
Option Explicit On

Imports VB = Microsoft.VisualBasic

Namespace Reporting
Partial Module AxisLabelRenderer
	Public Sub BuildPlotData(ByVal uTickList As String, ByVal uProbType As Integer, ByVal uNumGridLines As Integer, ByVal uAltTickList As String, ByVal uAxisScale As Integer, ByVal uSigma As Double, ByRef uYMetaData As LegendStructures.MetaRefNumbersType, ByRef uYAltMetaData As LegendStructures.MetaRefNumbersType, u_LabelsWithDecimals As Integer)
		Dim TickData() As Double
		Dim TickPct() As Double
		Dim temp As Integer
		Dim NumTicks As Integer
		Dim i, j As Integer
		Dim k As Integer
		Dim NumAltTicks As Integer
		Dim MaxAltTicks As Integer
		Dim MaxPct As Double, MinPct As Double
		Dim MinSpacing As Double
		Dim Pct As Double
		Dim IntPct As Integer
		Dim TempPct() As Double

		NumTicks = 0
		temp = 0

		' ReadPlotValues returns the value count in temp and the values in TickData, which the
		' loop below reads from index 1 up to temp.
		PlotDataImport.ReadPlotValues(uTickList, temp, TickData)

		ReDim TickPct(temp)

		'Loop through all user inputs, keeping only the ones between 0 and 100.
		For j = 1 To temp
			' Values equal to 0 or 100 are dropped too, so the kept ticks are packed in input
			' order into TickPct(1..NumTicks).
			If TickData(j) > 0 And TickData(j) < 100 Then
				NumTicks = NumTicks + 1
				TickPct(NumTicks) = TickData(j)
			End If
		Next j

		uYMetaData.NumTicks = NumTicks
		ReDim uYMetaData.X(NumTicks)
		ReDim uYMetaData.Pct(NumTicks)
		ReDim uYMetaData.Lab(NumTicks)
		For i = 1 To NumTicks
			uYMetaData.Pct(i) = TickPct(i)
			uYMetaData.Lab(i) = TickPct(i).ToString
			' X holds the scaled axis position, Pct the original percentage and Lab its text.
			uYMetaData.X(i) = ScaledQuantile(uAxisScale, TickPct(i), uSigma)
		Next i

		' Types 0 and 1 put minor ticks in uYAltMetaData, type 3 fills it from uAltTickList, and
		' any other type leaves it as passed in.
		Select Case uProbType
			Case 0, 1
				uYAltMetaData.NumTicks = 0
				'Force there to be at least 1 minor tick.
				If uProbType = 0 Then
					uNumGridLines = 1
				End If

				If uNumGridLines > 0 Then
					If uYMetaData.NumTicks >= 1 Then
						' Chooses the interval boundaries: either the major ticks alone, or the
						' major ticks with 0 and 100 added at the ends, so the arrays sized below
						' hold the interval count times uNumGridLines.
						Select Case u_LabelsWithDecimals
							Case 0
								'Minor ticks are drawn only between the lowest
								'and highest major tick mark.
								MaxAltTicks = (uYMetaData.NumTicks - 1) * uNumGridLines
								k = 1
								temp = uYMetaData.NumTicks
								ReDim TempPct(temp)
								For i = 1 To temp
									TempPct(i) = uYMetaData.Pct(i)
								Next i
							Case Else
								'Minor ticks also run from 0 up to the lowest major tick
								'and from the highest major tick up to 100.
								MaxAltTicks = (uYMetaData.NumTicks + 1) * uNumGridLines
								temp = uYMetaData.NumTicks + 2
								ReDim TempPct(temp)
								k = 1
								TempPct(k) = 0
								For i = 1 To uYMetaData.NumTicks
									k = k + 1
									TempPct(k) = uYMetaData.Pct(i)
								Next i
								TempPct(temp) = 100
						End Select

						ReDim uYAltMetaData.Pct(MaxAltTicks)
						ReDim uYAltMetaData.X(MaxAltTicks)
						ReDim uYAltMetaData.Lab(MaxAltTicks)

						MinSpacing = 1.7E+308
						NumAltTicks = 0
						' Each pair of neighbouring boundaries is split into uNumGridLines+1 equal
						' steps. For example, majors 10 and 50 with one grid line give minor ticks
						' at 5, 30 and 75 when decimals are on, and only 30 when decimals are off.
						For j = 2 To temp
							MinPct = TempPct(j - 1)
							MaxPct = TempPct(j)
							Pct = (MaxPct - MinPct) / (uNumGridLines + 1)
							If Pct < MinSpacing AndAlso Pct > 0 Then
								MinSpacing = Pct
							End If
							IntPct = CInt(Pct)
							For i = 1 To uNumGridLines
								NumAltTicks = NumAltTicks + 1
								uYAltMetaData.Pct(NumAltTicks) = MinPct + Pct * i
								' Minor ticks get a position but no label text.
								uYAltMetaData.X(NumAltTicks) = ScaledQuantile(uAxisScale, uYAltMetaData.Pct(NumAltTicks), uSigma)
							Next i
						Next j
						uYAltMetaData.NumTicks = NumAltTicks

					End If
				End If

			Case 3
				NumTicks = 0
				temp = 0

				'First compute the major tick marks
				PlotDataImport.ReadPlotValues(uAltTickList, temp, TickData)

				ReDim TickPct(temp)

				'Loop through all user inputs, keeping only the ones between 0 and 100.
				For j = 1 To temp
					If TickData(j) > 0 And TickData(j) < 100 Then
						NumTicks = NumTicks + 1
						TickPct(NumTicks) = TickData(j)
					End If
				Next j

				uYAltMetaData.NumTicks = NumTicks
				ReDim uYAltMetaData.X(NumTicks)
				ReDim uYAltMetaData.Pct(NumTicks)
				ReDim uYAltMetaData.Lab(NumTicks)
				For i = 1 To NumTicks
					uYAltMetaData.Pct(i) = TickPct(i)
					uYAltMetaData.Lab(i) = TickPct(i).ToString
					uYAltMetaData.X(i) = ScaledQuantile(uAxisScale, TickPct(i), uSigma)
				Next i

		End Select
	End Sub

	'************************************************************************************
	Public Function FormatPercentLabel(ByVal User As String, ByVal probtype As Integer, ByVal Sigma As Double) As String
		FormatPercentLabel = ""
		If User.Length > 0 Then
			If IsNumeric(User) Then
				Dim temp As Double = CDbl(User)
				If temp > 0 And temp < 100 Then
					' probtype is passed as the axis-scale selector of ScaledQuantile, and empty,
					' non-numeric or out-of-range input yields an empty string.
					FormatPercentLabel = ScaledQuantile(probtype, temp, Sigma).ToString
				Else
					FormatPercentLabel = ""
				End If
			End If
		End If
	End Function

	'************************************************************************************

	Public Sub PopulateXYData(ByRef FileData As LegendStructures.DataLimitsType, ByRef Temp As ProbPlotInType)

		Temp.SPL.NumGroups = FileData.NumGroups
		' Rows are numbered consecutively across groups, so group i occupies rows
		' (i-1)*NumPointsPerGroup+1 through i*NumPointsPerGroup.
		Temp.SPL.NumRows = FileData.NumGroups * FileData.NumPointsPerGroup
		Temp.SPL.Labels.LoadLabels()
		ReDim Temp.XYData(Temp.SPL.NumRows)

		Dim i As Integer
		Dim j As Integer
		Dim XMin As Double
		Dim XMax As Double
		Dim YMin As Double
		Dim YMax As Double
		Dim XIntsOnly As Integer
		Dim YIntsOnly As Integer
		Dim RowCount As Integer
		XMin = FileData.XMin
		XMax = FileData.XMax
		YMin = FileData.YMin
		YMax = FileData.YMax

		XIntsOnly = FileData.XIntsOnly
		YIntsOnly = FileData.YIntsOnly

		Dim IndivData() As Double
		Dim FirstRow As Integer

		'Define a name for each group.
		ReDim Temp.SPL.GroupName(FileData.NumGroups)
		RowCount = 0

		For i = 1 To FileData.NumGroups
			' Each group name is a string-table entry followed by the group number.
			Temp.SPL.GroupName(i) = StringTable.ReadString(62041) & i.ToString

			'Plot all of the Y values for a requested group. Label = row number.
			For j = 1 To FileData.NumPointsPerGroup
				RowCount = RowCount + 1

				If j = 1 Then
					FirstRow = RowCount
				End If
				Temp.XYData(RowCount).Group = i

				Temp.XYData(RowCount).Y = PlotFormFactory.GenerateRandomValue(YMin, YMax, YIntsOnly)
				Temp.XYData(RowCount).X = Temp.XYData(RowCount).Y
				' Text keeps the row number, which stays with the row position when the values are
				' reordered below.
				Temp.XYData(RowCount).Text = RowCount

			Next j

			ReDim IndivData(FileData.NumPointsPerGroup)

			'Sort the values for one group.
			For j = 1 To FileData.NumPointsPerGroup
				' j+FirstRow-1 maps the group's local index to its row; with 3 points per group,
				' group 2 has FirstRow 4 and reads rows 4 to 6.
				IndivData(j) = SpecialFunctions.ObjectToDouble(Temp.XYData(j + FirstRow - 1).Y, 0)
			Next j
			ArraySorter.SortLeadingDoubles(FileData.NumPointsPerGroup, IndivData)
			For j = 1 To FileData.NumPointsPerGroup
				' After sorting, X and Y both hold the same sorted value, replacing the unsorted
				' values written above.
				Temp.XYData(j + FirstRow - 1).X = IndivData(j)
				Temp.XYData(j + FirstRow - 1).Y = IndivData(j)
			Next j
		Next i

	End Sub

End Module
End Namespace
