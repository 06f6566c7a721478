' Solves an assignment problem as a binary linear program and writes the result as reports.
' BuildAssignmentReport reads the options from the panel table and loads each visible data row
' into the cost matrix AMatrix. It then adds one binary variable per row and column cell, plus row
' and column constraints, solves, and copies the solution into ResMat. The three Output routines
' run only after that, and they read the shared fields it filled (AMatrix, ResMat, ObsColName,
' ColumnNames, OptimalValue, StatusStr), so they depend on that order.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Public NotInheritable Class AssignmentCode
	
	Dim ColumnNames() As String
	Dim ColNames() As String
	''' <summary>
	''' Cost matrix: rows 1..NumRows and columns 1..NumVars hold costs, row 0 holds the right-hand
	''' sides of the column constraints, and column 0 holds those of the row constraints.
	''' </summary>
	Dim AMatrix(,) As Double
	''' <summary>
	''' Toggled at the start of BuildAssignmentReport, then overwritten from panel item 12 after
	''' FormatString is built; the report code later uses it as the matrix print's Dbl setting.
	''' </summary>
	Dim Std As Integer
	''' <summary>
	''' Only indexes 1 and 2 are filled, and the report routines read only index 1.
	''' </summary>
	Dim FormatString(4) As String
	Dim CObjVal() As Double
	Dim BListColVals() As Integer
	Dim Msg As String
	Dim NotesPanel As PanelFrm
	Dim ChartOptions As Reporting2.HeType
	Dim RowLabelVar As Integer = 0
	Dim RowNameVarNo As Integer = 0
	Dim ValVarNoRow As Integer = 0
	Dim ValVarNoCol As Integer = 0
	Dim ObjType As Integer
	Dim NumRows As Integer = 0
	Dim NumVars As Integer = 0
	Dim NumCols As Integer
	Dim NumFit As Integer
	Dim NumMissing As Integer
	Dim NumArcs As Integer
	Dim NumConstraints As Integer
	Dim NumBinaryVars As Integer
	Dim NumRowVars As Integer = 0
	Dim ColumnTable() As Reporting2.PanelObjType
	Dim ArrOutput() As Object
	Dim OptimalValue As Double
	Dim RowNames() As String
	Dim NumMaxConstraints As Integer
	Dim MessageTable() As String
	Dim IntType As Integer
	Dim Rulers(9) As Reporting2.RulerType
	Dim NumObsColVals() As Integer
	Dim NumPParms As Integer
	Dim sections(1) As Reporting2.SectionListType
	''' <summary>
	''' Solver result laid out like AMatrix (1-based rows and columns); a cell of 1 marks that row
	''' as assigned to that column.
	''' </summary>
	Dim ResMat(,) As Double
	Dim BListRowVals() As Integer
	''' <summary>
	''' Label for each constraint row, taken from the row-label variable or built from a fixed
	''' prefix plus the source row number.
	''' </summary>
	Dim ObsColName() As String
	Dim ObsFlags() As Integer
	Dim Status As Integer
	Dim NumParms As Integer
	Dim StatusStr As String
	Dim SelectIndex() As Integer
	Dim CostValues() As Double
	Dim VarObjPos() As Integer
	Dim LabelOption As Integer
	''' <summary>
	''' Slots 1..NumVars describe the column variables; slot NumVars+1 is the optional text
	''' row-label variable.
	''' </summary>
	Dim VarType() As Values.ValueType
	Dim VarValue() As Object
	
	''' <summary>
	''' Reads its settings from the panel items in P, stores P and Main in fields that the Output
	''' routines use, and exits through Msg_Exit when input is unusable or through ErrorExit on a
	''' runtime error.
	''' </summary>
	Friend Sub BuildAssignmentReport(ByRef Param As Integer, ByRef P() As Reporting2.PanelObjType, ByRef Main As PanelFrm)
		Dim ConstType As Extreme.Mathematics.Optimization.ConstraintType
		Dim JustGreaterThan As Integer
		Dim Helpfile As Integer = 365
		
		ColumnTable = P
		NotesPanel = Main
		
		AutoReportModule.InitRuler(ChartOptions.TitleRuler)
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		GlobalSettings.UpdateErrorCode = 0
		
		On Error GoTo ErrorExit
		
		Dim K As Integer
		Dim LP As Extreme.Mathematics.Optimization.LinearProgram
		Dim MaxVarNo As Integer
		Dim oResult As Object
		Dim NumAbs As Integer
		Dim resvars() As Double
		Dim ColTotal, totposvar As Double
		Dim J1, i, I1, r As Integer
		Dim CaliberaxisName As String
		Dim K1, C As Integer
		Dim ConstNam As String
		Dim CoeffArray() As Double
		
		ListSamples.LoadDefaultSizes(LabelOption, 0)
		
		'GET VALUES FROM SCREEN
		If Std = 0 Then
			Std = 2
		Else
			Std = 0
		End If
		
		' Panel item 6 selects the number format: 0 picks a fixed string that depends on Std, and
		' any other value J1 passes J1-1 to BuildNumberMask (for example, 3 passes 2).
		For i = 1 To 2
			J1 = CInt(ColumnTable(6).V(0))
			Select Case J1
				Case 0
					If Std = 2 Then
						FormatString(i) = StringTable.ReadString(181898)
					Else
						FormatString(i) = StringTable.ReadString(2885)
					End If
				Case Else
					FormatString(i) = CurveFitting.BuildNumberMask(J1 - 1, 20, True)
			End Select
		Next 
		ReDim MessageTable(23)
		'get all  the variables that go along the topside of the matrix
		SpecParser.ParseIndexList(1, ColumnTable(1).V(0), GlobalSettings.FirstRowIndex, NumVars, BListColVals, False, "")
		SpecParser.ParseIndexList(0, ColumnTable(22).V(0), GlobalSettings.FirstRowIndex, NumRowVars, BListRowVals, False, "")
		ObjType = CInt(ColumnTable(9).V(0))
		Std = CInt(ColumnTable(12).V(0))
		If NumVars < 2 Then
			Msg = StringTable.ReadString(935898)
			GoTo Msg_Exit
		End If
		If NumRowVars >= 1 Then
			RowLabelVar = BListRowVals(1)
		End If
		' One more slot than NumVars, so that row loading also fetches the label variable; with 3
		' column variables, slots 1-3 are columns and slot 4 is the label.
		NumBinaryVars = NumVars + 1
		ReDim ColumnNames(NumBinaryVars)
		ReDim VarType(NumBinaryVars)
		ReDim VarObjPos(NumBinaryVars)
		K = 0
		MaxVarNo = 1
		For I1 = 1 To NumVars
			K = K + 1
			VarObjPos(K) = 13
			With VarType(K)
				.VarNo = BListColVals(I1)
				If .VarNo > MaxVarNo Then
					MaxVarNo = .VarNo
				End If
				ColumnNames(K) = Trim(ProcDataHelpers.FormatValueLabel(LabelOption, 0, 0, BListColVals(I1)))
			End With
		Next I1
		K = K + 1
		VarObjPos(K) = 11
		If RowLabelVar > 0 Then
			With VarType(K)
				.VarNo = RowLabelVar
				RowNameVarNo = K
				If .VarNo > MaxVarNo Then
					MaxVarNo = .VarNo
				End If
				ColumnNames(K) = Trim(ProcDataHelpers.FormatValueLabel(LabelOption, 0, 0, .VarNo))
				.InternalType = Enums._InternalType.Text
			End With
		End If
		
		' VarValue is indexed by source variable number, so it is sized to the largest number
		' seen, not to the slot count.
		ReDim VarValue(MaxVarNo)
		LP = New Extreme.Mathematics.Optimization.LinearProgram()
		Select Case ObjType
			Case 0
				LP.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Minimum
			Case 1
				LP.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Maximum
		End Select
		' Arrays are sized for every non-empty row, because the count of rows that pass the filter
		' is not known until the loop ends.
		NumMaxConstraints = ProcDataHelpers.GetNonEmptyRowCount()
		ReDim ObsFlags(NumMaxConstraints)
		ReDim AMatrix(NumMaxConstraints + 1, NumVars + 1)
		ReDim CObjVal(NumVars + 1)
		ReDim ObsColName(NumMaxConstraints + 1)
		JustGreaterThan = 0
		NumRows = 0
		totposvar = 0
		ColTotal = 0
		For r = 1 To NumMaxConstraints
			' Every 1000 rows, gives the user a chance to cancel and appends a progress line
			' showing the current row number.
			If (r Mod 1000) = 0 Then
				ChartHelpers.PollForCancel()
				With NotesPanel
					StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & r)
				End With
				
			End If
			If FilterEvaluator.CanShowRow(r, True) Then
				ProcDataHelpers.LoadRowValuesOrBlank(r, NumBinaryVars, VarType, VarValue, NumMissing)
				
				' Skips a row only when every loaded slot, including the label, is missing.
				If NumMissing < NumBinaryVars Then
					If Not (VarType(ValVarNoRow).IsMissing) Then
						CaliberaxisName = StringTable.ReadString(181898)
						
						' The selected string decides the branch: IntType 6 takes row 0's totals
						' from this row's data, and IntType 7 adds this row as a cost row.
						Select Case CaliberaxisName
							Case StringTable.ReadString(2885)
								IntType = 6
							Case StringTable.ReadString(181898)
								IntType = 7
							Case Else
								IntType = -1
								
						End Select
						
						Select Case IntType
							Case 6
								JustGreaterThan = 1
								
								For K1 = 1 To NumVars
									If Not VarType(K1).IsMissing Then
										AMatrix(0, K1) = VarValue(VarType(K1).VarNo)
										ColTotal = ColTotal + AMatrix(0, K1)
									Else
										AMatrix(0, K1) = 0.0#
									End If
								Next K1
							Case 7
								' On the first cost row, every column's right-hand side is set to
								' 1, so ColTotal grows by NumVars exactly once.
								If JustGreaterThan = 0 Then
									JustGreaterThan = 1
									For K1 = 1 To NumVars
										AMatrix(0, K1) = 1.0
										ColTotal = ColTotal + 1
									Next K1
								End If
								
								NumRows = NumRows + 1
								For K1 = 1 To NumVars
									If Not VarType(K1).IsMissing Then
										AMatrix(NumRows, K1) = VarValue(VarType(K1).VarNo)
									Else
										AMatrix(NumRows, K1) = 0.0#
									End If
								Next K1
								' Each cost row's right-hand side is 1, and totposvar counts the
								' rows, so it can later be compared with ColTotal.
								AMatrix(NumRows, 0) = 1.0#
								totposvar = totposvar + 1
								If RowLabelVar > 0 Then
									If VarType(RowNameVarNo).IsMissing = 0 Then
										ObsColName(NumRows) = ProcDataHelpers.FormatValue(VarValue(RowLabelVar), RowLabelVar)
									Else
										ObsColName(NumRows) = StringTable.ReadString(149689) & r.ToString
									End If
								Else
									ObsColName(NumRows) = StringTable.ReadString(149689) & r.ToString
								End If
							Case Else
						End Select
						
					End If
				End If
			End If
		Next r
		' Needs at least one cost row, and the column totals must equal the row count. With 3
		' columns, ColTotal is 3, so 3 rows pass but 4 rows stop here with a message.
		If NumRows <= 0 Then
			Msg = StringTable.ReadString(871588)
			GoTo Msg_Exit
		ElseIf ColTotal <> totposvar Then 
			Msg = StringTable.ReadString(935987)
			GoTo Msg_Exit
		End If
		' Variables are added row by row: for row I1 and column C, the name suffix is
		' (I1-1)*NumVars+C, and the objective coefficient is that cell's cost.
		K = 0
		For I1 = 1 To NumRows
			For C = 1 To NumVars
				K = K + 1
				LP.AddBinaryVariable(StringTable.ReadString(306732) & K.ToString, AMatrix(I1, C))
			Next C
		Next I1
		
		' All row and column constraints share this one constraint type. The coefficient positions
		' must match the order in which the variables were added above.
		ConstType = CType(2, Extreme.Mathematics.Optimization.ConstraintType)
		NumAbs = NumRows * NumVars
		K = 0
		For I1 = 1 To NumRows
			' Re-dimensioning clears the array on each pass, so the ones set for earlier rows do
			' not carry over. With 2 rows and 3 columns, row 2 sets positions 3, 4 and 5.
			ReDim CoeffArray(NumAbs - 1)
			For K1 = 1 To NumVars
				CoeffArray(((I1 - 1) * NumVars + (K1 - 1))) = 1
			Next K1
			K = K + 1
			ConstNam = StringTable.ReadString(936092) & K.ToString
			LP.AddLinearConstraint(ConstNam, Extreme.Mathematics.Vector.Create(CoeffArray), ConstType, AMatrix(I1, 0))
		Next I1
		' Column constraints pick one position from each row. With 3 columns, column 2 sets
		' positions 1 and 4. K continues from the row constraints, so constraint names stay
		' unique.
		For K1 = 1 To NumVars
			ReDim CoeffArray(NumAbs - 1)
			For I1 = 1 To NumRows
				CoeffArray(((I1 - 1) * NumVars + (K1 - 1))) = 1
			Next I1
			K = K + 1
			ConstNam = StringTable.ReadString(936092) & K.ToString
			LP.AddLinearConstraint(ConstNam, Extreme.Mathematics.Vector.Create(CoeffArray), ConstType, AMatrix(0, K1))
		Next K1
		
		oResult = LP.Solve()
		OptimalValue = LP.OptimalValue 'TOTAL COST
		Status = CInt(LP.Status)
		' Maps the solver status to report text; statuses 1 and 3 share the same message.
		Select Case Status
			Case 1
				StatusStr = StringTable.ReadString(936099)
			Case 2
				StatusStr = StringTable.ReadString(936144)
			Case 3
				StatusStr = StringTable.ReadString(936099)
			Case 4
				StatusStr = StringTable.ReadString(936267)
			Case 5
				StatusStr = StringTable.ReadString(936310)
			Case Else
				StatusStr = StringTable.ReadString(936357)
		End Select
		' Reads the solution vector through a late-bound property get on the result object, whose
		' property name comes from the string table.
		resvars = CType(CallByName(oResult, StringTable.ReadString(936456), CallType.Get), Double())
		'fill array of values
		ReDim ResMat(NumRows, NumVars)
		' K starts at -1 because the solution vector is zero-based, and it walks the same
		' row-major order used to create the variables.
		K = -1
		For I1 = 1 To NumRows
			For K1 = 1 To NumVars
				K = K + 1
				ResMat(I1, K1) = resvars(K)
			Next K1
		Next I1
		AutoReportModule.ResetDocumentState(ChartOptions)
		AutoReportModule.SetTabs(Rulers(1), 7, 0.5, 2, 2.75, 3.75, 4.75, 5.75, 6.75, 0, 0, 0, 0, 0, 0, 0)
		ChartOptions.Ptt.Title = StringTable.ReadString(936471)
		StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, StringTable.ReadString(824048))
		
		GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
		' Panel item 14 turns on the cost matrix printout, and item 13 turns on both assignment
		' lists; the matrix prints first.
		If ColumnTable(14).V(0) <> 0 Then
			OutputPaneltt()
		End If
		If ColumnTable(13).V(0) <> 0 Then
			OutputPaneltt1()
			OutputPaneltt2()
		End If
		AutoReportModule.ReadSectionList(NumParms, NumPParms, sections, MessageTable)
		NotesPanel.BuildProcSettingsReport(1, ChartOptions)
		
Common_Exit: 
		AutoReportModule.RestoreOutputView(True)
		Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
		
ErrorExit: 
		'CENTRAL ERROR ROUTINE
		Cursor.Current = System.Windows.Forms.Cursors.Default
		SeriesModule.ShowErrorMessage()
		Resume Common_Exit
		
Msg_Exit: 
		Cursor.Current = System.Windows.Forms.Cursors.Default
		SeriesModule.ShowFatalMessage(Msg)
	End Sub
	
	''' <summary>
	''' Lists each cost row with the column it was assigned to and that cell's cost, then the
	''' optimal total and the solver status.
	''' </summary>
	Private Sub OutputPaneltt1()
		
		Dim I As Integer = 0
		Dim r, s As Integer
		
		For r = 1 To NumRows
			
			If I = 0 Then
				With NotesPanel
					StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(824048))
					Select Case ObjType
						Case 0
							AutoReportModule.SetReportTitleOnly(StringTable.ReadString(936506), 0, ChartOptions)
							AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(936587), 0, StringTable.ReadString(934605), 0, ChartOptions)
							AutoReportModule.Invoke(StringTable.ReadString(936604), 0, StringTable.ReadString(936617), 0, StringTable.ReadString(871854), 0, ChartOptions)
						Case 1
							AutoReportModule.SetReportTitleOnly(StringTable.ReadString(936626), 0, ChartOptions)
							AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(936587), 0, StringTable.ReadString(934605), 0, ChartOptions)
							AutoReportModule.Invoke(StringTable.ReadString(936604), 0, StringTable.ReadString(936617), 0, StringTable.ReadString(871854), 0, ChartOptions)
					End Select
				End With
			End If
			I = I + 1
			' Re-dimensioning clears the previous row's entries. A row with no assigned column
			' therefore prints empty cells, and if several columns are 1, the last one wins.
			ReDim ArrOutput(5)
			
			ArrOutput(1) = ObsColName(r)
			
			For s = 1 To NumVars
				If ResMat(r, s) = 1 Then
					ArrOutput(2) = ColumnNames(s)
					ArrOutput(3) = ListSamples.FormatNumberValue(AMatrix(r, s), FormatString(1))
				End If
			Next s
			AutoReportModule.AppendValues(ArrOutput(1), 0, ArrOutput(2), 0, ArrOutput(3), 0, ChartOptions, "", 0)
		Next r
		AutoReportModule.AppendRow(ChartOptions)
		' The total line's caption depends on whether the problem was a minimum (0) or a maximum
		' (1).
		Select Case ObjType
			Case 0
				AutoReportModule.AppendValues(StringTable.ReadString(936707), 0, "", 0, ListSamples.FormatNumberValue(OptimalValue, FormatString(1)), 0, ChartOptions, "", 0)
			Case 1
				AutoReportModule.AppendValues(StringTable.ReadString(936752), 0, "", 0, ListSamples.FormatNumberValue(OptimalValue, FormatString(1)), 0, ChartOptions, "", 0)
		End Select
		
		AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(936797) & StatusStr, 0, ChartOptions, 0)
		
		AutoReportModule.SetColumnJustificationAt(2, MatrixPrintHelpers.Defaults.Left, ChartOptions)
		
		AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
		
	End Sub
	
	''' <summary>
	''' The transposed view of OutputPaneltt1: it lists each column with the row assigned to it and
	''' that cell's cost, using the same totals and footer.
	''' </summary>
	Private Sub OutputPaneltt2()
		
		Dim I As Integer = 0
		Dim r, s As Integer
		
		For r = 1 To NumVars
			
			If I = 0 Then
				With NotesPanel
					StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(824048))
					AutoReportModule.SetBoldAndUnderline(ChartOptions, 1, 1)
					Select Case ObjType
						Case 0
							AutoReportModule.SetReportTitleOnly(StringTable.ReadString(936832), 0, ChartOptions)
							AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(936587), 0, StringTable.ReadString(934605), 0, ChartOptions)
							AutoReportModule.Invoke(StringTable.ReadString(936617), 0, StringTable.ReadString(936604), 0, StringTable.ReadString(871854), 0, ChartOptions)
						Case 1
							AutoReportModule.SetReportTitleOnly(StringTable.ReadString(936919), 0, ChartOptions)
							AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(936587), 0, StringTable.ReadString(934605), 0, ChartOptions)
							AutoReportModule.Invoke(StringTable.ReadString(936617), 0, StringTable.ReadString(936604), 0, StringTable.ReadString(871854), 0, ChartOptions)
					End Select
				End With
			End If
			I = I + 1
			ReDim ArrOutput(5)
			
			ArrOutput(1) = ColumnNames(r)
			For s = 1 To NumRows
				' ResMat is read as (row, column), so the inner loop scans down column r for its
				' assigned row.
				If ResMat(s, r) = 1 Then
					ArrOutput(2) = ObsColName(s)
					ArrOutput(3) = ListSamples.FormatNumberValue(AMatrix(s, r), FormatString(1))
				End If
			Next s
			AutoReportModule.AppendValues(ArrOutput(1), 0, ArrOutput(2), 0, ArrOutput(3), 0, ChartOptions, "", 0)
		Next r
		AutoReportModule.AppendRow(ChartOptions)
		Select Case ObjType
			Case 0
				AutoReportModule.AppendValues(StringTable.ReadString(936707), 0, "", 0, ListSamples.FormatNumberValue(OptimalValue, FormatString(1)), 0, ChartOptions, "", 0)
			Case 1
				AutoReportModule.AppendValues(StringTable.ReadString(936752), 0, "", 0, ListSamples.FormatNumberValue(OptimalValue, FormatString(1)), 0, ChartOptions, "", 0)
		End Select
		
		AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(936797) & StatusStr, 0, ChartOptions, 0)
		
		AutoReportModule.SetColumnJustificationAt(2, MatrixPrintHelpers.Defaults.Left, ChartOptions)
		
		AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
		
	End Sub
	
	
	''' <summary>
	''' Prints AMatrix as a labelled cost matrix, with ObsColName as row labels and ColumnNames as
	''' column headings.
	''' </summary>
	Private Sub OutputPaneltt()
		
		Dim MatPrint As MatrixPrintHelpers.MatPrintType
		MatrixPrintHelpers.ResetPrintOptions(MatPrint)
		
		MatPrint.Page = ChartOptions.Ptt
		
		AutoReportModule.SetTabs(Rulers(4), 7, 0.5#, 2.2#, 3.2#, 4.2#, 5.2#, 6.2#, 6.95#, 0, 1, 1, 1, 1, 1, 1)
		Dim i As Integer
		AutoReportModule.WriteSectionList(4, 4, NumPParms, sections)
		MatPrint.SectionTitle = StringTable.ReadString(937006)
		MatPrint.Dbl = Std
		
		MatPrint.NumHeaders = 1
		MatPrint.BoldHeaders = True
		MatPrint.UnderlineHeaders = False
		
		MatPrint.CornerText1 = StringTable.ReadString(936604)
		
		MatPrint.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
		
		' At most 6 columns fit per block, which is why the loop sets all 6 column formats to the
		' same number format.
		MatPrint.MaxColumns = 6
		MatPrint.LabelRuler = Rulers(4)
		
		MatPrint.DataRuler = Rulers(4)
		' Reserves space for the cost rows plus 4 extra lines.
		GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + NumRows
		For i = 1 To 6
			MatPrint.ColFormat(i) = FormatString(1)
		Next 
		MatPrint.MatFormat = 1
		MatPrint.NumColumns = NumVars
		MatPrint.NumRows = NumRows
		ReDim RowNames(NumRows)
		For i = 1 To NumRows
			RowNames(i) = ObsColName(i)
		Next 
		ReDim ColNames(NumVars)
		For i = 1 To NumVars
			ColNames(i) = ColumnNames(i)
		Next 
		MatPrint.ColumnHeading = StringTable.ReadString(937075)
		
		AutoReportModule.FillMatrixTable(0, MatPrint, AMatrix, RowNames, ColNames, ColNames, ChartOptions, MatrixPrintHelpers.Defaults.Center)
		
	End Sub
	
End Class
End Namespace
