' Reads a mixed-integer linear program from worksheet rows, solves it with the LinearProgram
' class, and writes the results to report sections. BuildReport turns the panel's column
' selections into column-index arrays and builds two parallel arrays: tt holds the kind of each
' variable and kk2 holds its column code. It then calls zzSimplexMethodProcess. That method scans
' the filtered rows, sorts each one into a Curmod1 entry by its type and code cells, and solves
' the model. The solution is stored in one extra Curmod1 entry placed after the model rows. The
' optional report methods read it back through the shared fields emptcoor, OptNumRows and
' NumModelRows, so they must run after a successful solve.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.CompilerServices

Namespace ZENDEZO
	''' <summary>
	''' Keeps all model and report state in instance fields, so BuildReport must be called before
	''' any other method on the instance.
	''' </summary>
	Public NotInheritable Class MILPcode
#Region " DIM new OptVariable class & Public Sub New() "
		Dim BinCols() As Integer
		Dim var() As String
		Dim MatRowLabels() As String
		Dim LabelCols() As Integer
		''' <summary>
		''' Model-row indices of the rows whose CMiixtype is 1, 2 or 3, stored in the order they
		''' were found, starting at index 1.
		''' </summary>
		Dim Incanidates() As Integer
		Dim DblFormat As Integer
		''' <summary>
		''' Only indexes 1 and 2 are filled. Units(1) formats coefficients and right-hand sides, and
		''' Units(2) formats solution values and computed totals.
		''' </summary>
		Dim Units(4) As String
		Dim ErrorMsg As String
		Dim NotesPanel As PanelFrm
		Dim ChartOptions As Reporting.Reporting2.HeType
		Dim IntCols() As Integer
		''' <summary>
		''' Counts the rows written to the current report section; while it is zero, the next row
		''' first writes the section heading.
		''' </summary>
		Dim Copyre As Integer
		''' <summary>
		''' Entries 1 to NumModelRows hold the accepted rows. Entry OptNumRows holds the solver's
		''' variable values in MathS.
		''' </summary>
		Dim Curmod1() As Reporting.Calculation.DataSeries
		Dim CodeCols() As Integer
		''' <summary>
		''' 0 selects minimization and 1 selects maximization.
		''' </summary>
		Dim MaxMin As Integer
		Dim NumModelRows As Integer
		Dim NumVars As Integer
		Dim NumContCols As Integer
		Dim NumBinCols As Integer
		Dim NumIntCols As Integer
		Dim NonZeroCount As Integer
		Dim NumCodeCols As Integer
		Dim canass As Integer
		Dim NumCandidates As Integer
		Dim NumTypeCols As Integer
		Dim NumRhsCols As Integer
		Dim kk2NumCols As Integer
		''' <summary>
		''' SurvC and Canaseat1 count rows of type 4 and type 5. They start at zero only when the
		''' instance is created.
		''' </summary>
		Dim SurvC As Integer = 0
		Dim Canaseat1 As Integer = 0
		Dim NumLabelCols As Integer = 0
		Dim ColumnTable() As Reporting.Reporting2.PanelObjType
		Dim MatRow() As Object
		''' <summary>
		''' Running sum of objective coefficient times solution value, which is the objective value
		''' shown in the sensitivity report.
		''' </summary>
		Dim abc As Double
		' kk2 are var codes
		Dim kk2() As Integer
		Dim RowLabels() As String
		''' <summary>
		''' Model-row index of the single type 0 row, whose coefficients become the objective.
		''' </summary>
		Dim emptcoor As Integer
		Dim OptNumRows As Integer
		Dim Opttypes As Integer
		Dim MessageTable() As String
		''' <summary>
		''' Row kind decided by the type and code cells: -1 skipped, 0 objective, 1 to 3
		''' constraints, 4 and 5 special rows.
		''' </summary>
		Dim CMiixtype As Integer
		Dim rulers(9) As Reporting.Reporting2.RulerType
		Dim RhsCols() As Integer
		Dim TypeCols() As Integer
		Dim Survs As Integer
		Dim SurvCanNnum As Integer
		Dim NumSections As Integer
		Dim sections(1) As Reporting.Reporting2.SectionListType
		Dim SolverStatus As Integer
		Dim SurvReg As Integer
		Dim StatusText As String
		''' <summary>
		''' Per kk2 position: 3 continuous, 4 integer, 5 binary. Position NumVars+1 holds 2,
		''' NumVars+2 holds 1, and the rest stay 0.
		''' </summary>
		Dim tt() As Integer
		Dim LabelMode As Integer
		''' <summary>
		''' Per kk2 position, this holds the source column code (VarNo) and the current row's
		''' missing flag.
		''' </summary>
		Dim UseIn3Sections() As Reporting.Values.ValueType
		''' <summary>
		''' Current row's values indexed by column code, sized to the largest code in kk2.
		''' </summary>
		Dim wk9() As Object


		Public Sub New()
		End Sub
#End Region

		''' <summary>
		''' Runs the whole job in order: parse the column lists, validate them, lay out the
		''' variables, solve, then run the optional reports. An error raised by the runtime shows a
		''' generic message and resumes at GoFinish, which restores the output view. A validation
		''' failure jumps to GoCancelError instead, which shows the message and returns without that
		''' restore.
		''' </summary>
		Friend Sub BuildReport(ByRef tb As Integer, ByRef aaa() As Reporting.Reporting2.PanelObjType, ByRef pnlptr As PanelFrm)


			ColumnTable = aaa
			NotesPanel = pnlptr

			Reporting.AutoReportModule.InitRuler(ChartOptions.TitleRuler)
			System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
			Reporting.GlobalSettings.UpdateErrorCode = 0
			'----------
			On Error GoTo ErrorHandler


			'Activate dialog
			ReDim MessageTable(23)

			Dim i, l, tempk, NumCols, CurrCol As Integer

			i = 1
			Reporting.SpecParser.ParseIndexList(i, ColumnTable(21).V(0), Reporting.GlobalSettings.FirstRowIndex,
												NumTypeCols, TypeCols, False, "")
			i = 0
			' Continuous-variable codes are parsed straight into kk2, so positions 1 to
			' NumContCols are already filled; the later ReDim Preserve calls keep them.
			Reporting.SpecParser.ParseIndexList(i, ColumnTable(1).V(0), Reporting.GlobalSettings.FirstRowIndex,
												NumContCols, kk2, False, "")

			i = 0

			Reporting.SpecParser.ParseIndexList(i, ColumnTable(4).V(0), Reporting.GlobalSettings.FirstRowIndex,
												NumIntCols, IntCols, False, "")
			i = 0

			Reporting.SpecParser.ParseIndexList(i, ColumnTable(11).V(0), Reporting.GlobalSettings.FirstRowIndex,
												NumBinCols, BinCols, False, "")

			i = 1

			Reporting.SpecParser.ParseIndexList(i, ColumnTable(2).V(0), Reporting.GlobalSettings.FirstRowIndex,
												NumCodeCols, CodeCols, False, "")

			i = 1

			Reporting.SpecParser.ParseIndexList(i, ColumnTable(3).V(0), Reporting.GlobalSettings.FirstRowIndex,
												NumRhsCols, RhsCols, False, "")


			i = 0

			Reporting.SpecParser.ParseIndexList(i, ColumnTable(22).V(0), Reporting.GlobalSettings.FirstRowIndex,
												NumLabelCols, LabelCols, False, "")

			'----------
			MaxMin = ColumnTable(9).V(0) 'Max/Min
			' The stored flag is inverted: 0 becomes 2 and any other value becomes 0. The result
			' feeds the matrix print and the choice of the default unit string.
			DblFormat = ColumnTable(12).V(0)

			If DblFormat = 0 Then
				DblFormat = 2
			Else
				DblFormat = 0
			End If
			For i = 1 To 2
				' Units(1) comes from ColumnTable(6) and Units(2) from ColumnTable(7). A value of
				' 0 picks a default string; for example l = 3 builds a mask with argument 2.
				l = ColumnTable(i + 5).V(0)
				Select Case l
					Case 0 'blank
						If DblFormat = 2 Then
							Units(i) = Reporting.StringTable.ReadString(181898)
						Else
							Units(i) = Reporting.StringTable.ReadString(2885)
						End If
					Case Else
						Units(i) = Reporting.CurveFitting.BuildNumberMask(l - 1, 20, True)
				End Select

			Next i


			' The type, code and right-hand-side lists must each contain exactly one column; zero
			' or several columns cancels the run.
			If NumTypeCols <> 1 Then
				ErrorMsg = Reporting.StringTable.ReadString(1202425)
				GoTo GoCancelError
			End If

			If NumCodeCols <> 1 Then
				ErrorMsg = Reporting.StringTable.ReadString(1202502)
				GoTo GoCancelError
			End If

			If NumRhsCols <> 1 Then
				ErrorMsg = Reporting.StringTable.ReadString(1202573)
				GoTo GoCancelError
			End If


			NumVars = NumContCols + NumBinCols + NumIntCols
			If NumVars < 1 Then
				ErrorMsg = Reporting.StringTable.ReadString(871424)
				GoTo GoCancelError
			End If

			' Extra label columns are ignored; only the first one is used.
			If NumLabelCols > 1 Then
				NumLabelCols = 1
			End If


			Reporting.ListSamples.LoadDefaultSizes(LabelMode, 0)

			' Four trailing slots hold the right-hand-side, code, type and label column codes.
			kk2NumCols = NumVars + 4
			ReDim Preserve kk2(kk2NumCols)
			ReDim tt(kk2NumCols)

			' Variables are laid out continuous first, then integer, then binary. For example, 2
			' continuous, 1 integer and 1 binary give tt(1..4) = 3, 3, 4, 5 and kk2NumCols = 8.
			tempk = 0
			'continuous cols
			For i = 1 To NumContCols
				tempk = tempk + 1
				tt(tempk) = 3
			Next i

			'integer cols
			For i = 1 To NumIntCols
				tempk = tempk + 1
				tt(tempk) = 4
				kk2(tempk) = IntCols(i)
			Next i
			'binary cols
			For i = 1 To NumBinCols
				tempk = tempk + 1
				tt(tempk) = 5
				kk2(tempk) = BinCols(i)
			Next i

			tt(NumVars + 1) = 2
			tt(NumVars + 2) = 1

			ReDim Preserve kk2(kk2NumCols)
			kk2(NumVars + 1) = RhsCols(1)
			kk2(NumVars + 2) = CodeCols(1)
			kk2(NumVars + 3) = TypeCols(1)

			' Code 0 marks that there is no label column.
			If NumLabelCols = 1 Then
				kk2(NumVars + 4) = LabelCols(1)
			Else
				kk2(NumVars + 4) = 0
			End If

			'set up variable labels
			ReDim var(kk2NumCols)
			ReDim UseIn3Sections(kk2NumCols)

			' NumCols ends as the largest column code (at least 1), so wk9 can be indexed by any
			' code in kk2.
			NumCols = 1
			For CurrCol = 1 To kk2NumCols
				var(CurrCol) = Trim(Reporting.ProcDataHelpers.FormatValueLabel(LabelMode, 0, 0, kk2(CurrCol)))
				UseIn3Sections(CurrCol).VarNo = kk2(CurrCol)
				If Not UseIn3Sections(CurrCol).VarNo <= NumCols Then
					NumCols = UseIn3Sections(CurrCol).VarNo
				End If
			Next CurrCol
			ReDim wk9(NumCols)

			' The code, type and label cells are read as text; the right-hand-side cell keeps its
			' default type.
			UseIn3Sections(NumVars + 2).InternalType = Enums._InternalType.Text
			UseIn3Sections(NumVars + 3).InternalType = Enums._InternalType.Text
			UseIn3Sections(NumVars + 4).InternalType = Enums._InternalType.Text


			Reporting.AutoReportModule.ResetDocumentState(ChartOptions)
			Reporting.AutoReportModule.SetTabs(rulers(1), 7, 0.5, 2, 2.75, 3.75, 4.75, 5.75, 6.75, 0, 0, 0, 0, 0, 0, 0)


			Dim LP As New Extreme.Mathematics.Optimization.LinearProgram()
			' Any value other than 0 or 1 leaves the LinearProgram's default extremum type.
			Select Case MaxMin
				Case 0
					LP.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Minimum
				Case 1
					LP.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Maximum
			End Select

			zzSimplexMethodProcess(LP)

			' zzSimplexMethodProcess reports failure only by setting ErrorMsg.
			If Len(ErrorMsg) > 0 Then
				GoTo GoCancelError
			End If

			ChartOptions.Ptt.Title = Reporting.StringTable.ReadString(1231679)
			Reporting.StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, Reporting.StringTable.ReadString(824048))
			Reporting.GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

			' ColumnTable(13) enables the sensitivity report, 14 the coefficient matrix and 10 the
			' parametric report, and they run in that order.
			If ColumnTable(13).V(0) <> 0 Then
				SensitivityAnalysis()
			End If

			If ColumnTable(14).V(0) <> 0 Then PrintToOutput()

			If ColumnTable(10).V(0) <> 0 Then
				ParametricAnalysis1()


			End If

			Reporting.AutoReportModule.ReadSectionList(SurvReg, NumSections, sections, MessageTable)

			NotesPanel.BuildProcSettingsReport(1, ChartOptions)

GoFinish:
			Reporting.AutoReportModule.RestoreOutputView(True)
			System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
			Exit Sub

' Shows the generic error message, then resumes at GoFinish so the cursor and output view are
' still restored.
ErrorHandler:
			System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
			Reporting.SeriesModule.ShowErrorMessage()
			Resume GoFinish

GoCancelError:
			System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
			Reporting.SeriesModule.ShowFatalMessage(ErrorMsg)
			Return
		End Sub

		''' <summary>
		''' Scans rows, classifies them, and checks the model: exactly one objective row and at most
		''' one row of type 4 and one of type 5. It then adds the variables with their objective
		''' coefficients, adds the constraints, solves, and stores the solution. An early Exit Sub
		''' only sets ErrorMsg.
		''' </summary>
		Private Sub zzSimplexMethodProcess(ByRef LP As Extreme.Mathematics.Optimization.LinearProgram)

			Dim contype As Extreme.Mathematics.Optimization.ConstraintType
			' Curmod1 is sized to the non-empty row count, so every accepted row has a slot.
			Opttypes = Reporting.ProcDataHelpers.GetNonEmptyRowCount()

			ReDim Curmod1(Opttypes)
			NumCandidates = 0

			Dim solution As Object
			Dim zzS() As Double
			Dim i, j, m, JJ, unk, IncanNum As Integer
			Dim ReducedTableauNumRows As Integer = 0
			Dim Total, HelpCaseIncanNum As Double
			Dim k1 As Integer
			Dim vc As String
			Dim Cc() As Double

			emptcoor = 0
			NumModelRows = 0
			NumCandidates = 0
			Survs = 0
			SurvCanNnum = 0
			IncanNum = 0
			ReDim Incanidates(Opttypes)
			For i = 1 To Opttypes
				' Every 1000 rows it polls for cancellation and writes a progress line with the
				' row number.
				If (i Mod 1000) = 0 Then
					Reporting.ChartHelpers.PollForCancel()
					Reporting.StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, Reporting.StringTable.ReadString(570508) & CStr(i))
				End If
				If Reporting.FilterEvaluator.CanShowRow(i, True) = True Then
					Reporting.ProcDataHelpers.LoadRowValuesOrBlank(i, kk2NumCols, UseIn3Sections, wk9, canass)


					' A row is used only when canass is below kk2NumCols and its type cell is
					' present.
					If canass < kk2NumCols Then
						If UseIn3Sections(NumVars + 3).IsMissing = False Then

							Dim temp2 As String = ""
							' The code and type cells are converted to text through a late-bound
							' call on Strings, then trimmed before they are compared.
							Dim SS1 As String = Trim(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), Reporting.StringTable.ReadString(456682), New Object() {wk9(CodeCols(1))}, Nothing, Nothing, Nothing)))
							Dim la1 As String = Trim(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), Reporting.StringTable.ReadString(456682), New Object() {wk9(TypeCols(1))}, Nothing, Nothing, Nothing)))

							' The type cell decides the kind; one type value hands the choice on
							' to the code cell. GoTo 30, 40 and 50 jump into a case body so that
							' single codes share its assignments; for example, a code equal to
							' ReadString(1202715) jumps to 30 and gives CMiixtype 1.
							Select Case la1
								Case Reporting.StringTable.ReadString(517306) 'blank
									CMiixtype = 0

								Case Reporting.StringTable.ReadString(2922)
									Select Case SS1

										Case Reporting.StringTable.ReadString(1202715)
											GoTo 30

										Case Reporting.StringTable.ReadString(244246), Reporting.StringTable.ReadString(397904), Reporting.StringTable.ReadString(956782), Reporting.StringTable.ReadString(1202720), Reporting.StringTable.ReadString(306717), Reporting.StringTable.ReadString(392776)
30:											temp2 = Reporting.StringTable.ReadString(392776)
											CMiixtype = 1
										Case Reporting.StringTable.ReadString(1202725)
											GoTo 40

										Case Reporting.StringTable.ReadString(244249), Reporting.StringTable.ReadString(397909), Reporting.StringTable.ReadString(956787), Reporting.StringTable.ReadString(1202730), Reporting.StringTable.ReadString(372941), Reporting.StringTable.ReadString(392293)
40:											CMiixtype = 2
											temp2 = Reporting.StringTable.ReadString(392293)
										Case Reporting.StringTable.ReadString(1202735)
											GoTo 50
										Case Reporting.StringTable.ReadString(435369)
											GoTo 50

										Case Reporting.StringTable.ReadString(241810)
50:											CMiixtype = 3
											temp2 = Reporting.StringTable.ReadString(241810)
										Case Else
											CMiixtype = -1
									End Select
								Case Reporting.StringTable.ReadString(306717), Reporting.StringTable.ReadString(1202740), Reporting.StringTable.ReadString(526921)
									CMiixtype = 4
									temp2 = Reporting.StringTable.ReadString(392293)
								Case Reporting.StringTable.ReadString(42596), Reporting.StringTable.ReadString(1202745), Reporting.StringTable.ReadString(1202750)
									CMiixtype = 5
									temp2 = Reporting.StringTable.ReadString(392776)
								Case Else
									CMiixtype = -1
							End Select


							If Not CMiixtype = -1 Then
								k1 = 0
								Select Case CMiixtype
									' Constraint rows need a numeric right-hand side. The
									' -1.7E+308 sentinel marks a missing one, and any such row
									' stops the whole build with an error.
									Case 1, 2, 3
										Total = -1.7E+308
										If Not UseIn3Sections(NumVars + 1).IsMissing Then
											If IsNumeric(wk9(RhsCols(1))) Then
												Total = wk9(RhsCols(1))
												k1 = 1
											End If
										End If

										If Total = -1.7E+308 Then
											ErrorMsg = Reporting.StringTable.ReadString(1202755)
											Exit Sub
										End If
									Case Else
										' Other kinds use a total of 0 and always continue.
										k1 = 1
										Total = 0.0
								End Select
								If k1 = 1 Then
									NonZeroCount = 0
									' Counts the present, nonzero coefficient cells; a row whose
									' coefficients are, say, 0, missing and 0 is dropped.
									For unk = 1 To NumVars
										If Not UseIn3Sections(unk).IsMissing Then
											If wk9(UseIn3Sections(unk).VarNo) <> 0 Then NonZeroCount += 1
										End If
									Next unk
									If NonZeroCount > 0 Then
										NumModelRows = NumModelRows + 1
										' EndModType and Differences both store the source row
										' number.
										Curmod1(NumModelRows).EndModType = i
										Curmod1(NumModelRows).Differences = i
										Curmod1(NumModelRows).Total = Total
										Curmod1(NumModelRows).KnownNCA = CMiixtype
										Curmod1(NumModelRows).Explanations = temp2

										' The row label comes from the label column, or falls back
										' to a prefix followed by the row number when that column
										' is absent or blank.
										If NumLabelCols = 1 Then
											Curmod1(NumModelRows).ChkAmt = Reporting.ProcDataHelpers.FormatValue(wk9(UseIn3Sections(NumVars + 4).VarNo), UseIn3Sections(NumVars + 4).VarNo)
											If Curmod1(NumModelRows).ChkAmt = "" Then
												Curmod1(NumModelRows).ChkAmt = Reporting.StringTable.ReadString(525881) & i.ToString
											End If
										Else
											Curmod1(NumModelRows).ChkAmt = Reporting.StringTable.ReadString(525881) & i.ToString
										End If

										' Records the row's role. The type 0 row becomes emptcoor
										' and is counted so uniqueness can be checked; constraints
										' are appended to Incanidates. HelpCaseIncanNum fills
										' missing coefficients: 0 for objective and constraint
										' rows, and -1.7E+308 for types 4 and 5.
										Select Case CMiixtype
											Case 0 'normal
												emptcoor = NumModelRows
												ReducedTableauNumRows = ReducedTableauNumRows + 1
												HelpCaseIncanNum = 0
											Case 4
												Survs = NumModelRows
												SurvC = SurvC + 1
												HelpCaseIncanNum = -1.7E+308
											Case 5
												SurvCanNnum = NumModelRows
												Canaseat1 = Canaseat1 + 1
												HelpCaseIncanNum = -1.7E+308
											Case Else
												IncanNum = IncanNum + 1
												Incanidates(IncanNum) = NumModelRows
												HelpCaseIncanNum = 0
										End Select


										' MathS is 1-based; slot 0 is unused.
										Curmod1(NumModelRows).MathS = New Double(NumVars) {}

										For j = 1 To NumVars
											If Not UseIn3Sections(j).IsMissing Then
												Curmod1(NumModelRows).MathS(j) = wk9(UseIn3Sections(j).VarNo)
											Else
												Curmod1(NumModelRows).MathS(j) = HelpCaseIncanNum
											End If

										Next j
									End If
								End If

							End If
						End If

					End If


				End If
			Next i

			If NumModelRows <= 0 Then
				ErrorMsg = Reporting.StringTable.ReadString(871588)
				Exit Sub
			End If

			' The slot after the last model row is reserved for the solution.
			OptNumRows = NumModelRows + 1
			ReDim Preserve Curmod1(OptNumRows)

			' Exactly one objective row is required.
			If ReducedTableauNumRows = 0 Then
				ErrorMsg = Reporting.StringTable.ReadString(871629)
				Exit Sub
			ElseIf ReducedTableauNumRows > 1 Then
				ErrorMsg = Reporting.StringTable.ReadString(871694)
				Exit Sub
			End If

			If SurvC > 1 Then
				ErrorMsg = Reporting.StringTable.ReadString(1202897)
				Exit Sub
			End If

			If Canaseat1 > 1 Then
				ErrorMsg = Reporting.StringTable.ReadString(1202970)
				Exit Sub
			End If

			' Variables are added in tt order, each named by a prefix and its index, with its
			' objective coefficient taken from the emptcoor row.
			For i = 1 To NumVars
				Select Case tt(i)
					Case 3
						LP.AddVariable(Reporting.StringTable.ReadString(306732) & i.ToString, Curmod1(emptcoor).MathS(i))
					Case 4
						LP.AddIntegerVariable(Reporting.StringTable.ReadString(306732) & i.ToString, Curmod1(emptcoor).MathS(i))
					Case 5
						LP.AddBinaryVariable(Reporting.StringTable.ReadString(306732) & i.ToString, Curmod1(emptcoor).MathS(i))
				End Select
			Next i

			' Only types 1 to 3 become constraints; the objective row and rows of types 4 and 5
			' are not added here.
			For m = 1 To NumModelRows
				Select Case Curmod1(m).KnownNCA
					Case 1, 2, 3
						' Cc is zero-based, so Cc(JJ-1) takes MathS(JJ).
						Cc = New Double(NumVars - 1) {}  'vector array
						For JJ = 1 To NumVars
							Cc(JJ - 1) = Curmod1(m).MathS(JJ)
						Next JJ
						' The name uses m-1, so model row 1 gets suffix 0.
						vc = Reporting.StringTable.ReadString(2922) & (m - 1).ToString
						Select Case Curmod1(m).KnownNCA
							Case 1
								contype = Extreme.Mathematics.Optimization.ConstraintType.LessThanOrEqual
							Case 2
								contype = Extreme.Mathematics.Optimization.ConstraintType.GreaterThanOrEqual
							Case 3
								contype = Extreme.Mathematics.Optimization.ConstraintType.Equal
						End Select
						LP.AddLinearConstraint(vc, Extreme.Mathematics.Vector.Create(Cc), contype, Curmod1(m).Total)
				End Select
			Next m


			solution = LP.Solve()

			SolverStatus = LP.Status
			' Status values 1 to 5 each map to their own text, and any other value gets a shared
			' fallback text.
			Select Case SolverStatus
				Case 1
					StatusText = Reporting.StringTable.ReadString(1203043)
				Case 2
					StatusText = Reporting.StringTable.ReadString(1203128)
				Case 3
					StatusText = Reporting.StringTable.ReadString(1203278)
				Case 4
					StatusText = Reporting.StringTable.ReadString(1203359)
				Case 5
					StatusText = Reporting.StringTable.ReadString(1203428)
				Case Else
					StatusText = Reporting.StringTable.ReadString(1203501)
			End Select

			' The solution's values are read through a late-bound member into a zero-based array,
			' then copied into the 1-based MathS of entry OptNumRows.
			zzS = CType(NewLateBinding.LateGet(solution, Nothing, Reporting.StringTable.ReadString(936456), New Object() {}, Nothing, Nothing, Nothing), Double())
			ReDim Curmod1(OptNumRows).MathS(NumVars + 1)
			For i = 1 To NumVars
				Curmod1(OptNumRows).MathS(i) = zzS(i - 1)
			Next i
		End Sub

		''' <summary>
		''' Lists each variable with its kind, its objective coefficient and its solution value, and
		''' adds up the objective value in abc. For example, coefficients 3 and 2 with solution 4
		''' and 1 give 3*4 + 2*1 = 14. The heading is written only on the first pass, and its title
		''' depends on MaxMin.
		''' </summary>
		Private Sub SensitivityAnalysis()
			Dim m As Integer

			Copyre = 0
			abc = 0
			For m = 1 To NumVars

				If Copyre = 0 Then
					Reporting.StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, Reporting.StringTable.ReadString(824048))

					Select Case MaxMin
						Case 0
							Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1203626), 0, ChartOptions)
							Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(939357), 0, Reporting.StringTable.ReadString(934605), 0, Reporting.StringTable.ReadString(1203713), 0, "", 0, ChartOptions)
							Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(939357), 0, Reporting.StringTable.ReadString(934605), 0, Reporting.StringTable.ReadString(1203736), 0, Reporting.StringTable.ReadString(1203759), 0, ChartOptions)
							Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(294197), 0, Reporting.StringTable.ReadString(455684), 0, Reporting.StringTable.ReadString(847827), 0, Reporting.StringTable.ReadString(83264), 0, ChartOptions)
						Case 1
							Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1203776), 0, ChartOptions)
							Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(939357), 0, Reporting.StringTable.ReadString(934605), 0, Reporting.StringTable.ReadString(1203713), 0, "", 0, ChartOptions)
							Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(939357), 0, Reporting.StringTable.ReadString(934605), 0, Reporting.StringTable.ReadString(1203736), 0, Reporting.StringTable.ReadString(1203759), 0, ChartOptions)
							Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(294197), 0, Reporting.StringTable.ReadString(455684), 0, Reporting.StringTable.ReadString(847827), 0, Reporting.StringTable.ReadString(83279), 0, ChartOptions)
					End Select
				End If

				Copyre = Copyre + 1

				' Indexes 1 to 4 are used; index 0 stays empty.
				MatRow = New Object(5) {}
				MatRow(1) = var(m)

				Select Case tt(m)
					Case 3
						MatRow(2) = Reporting.StringTable.ReadString(316732)
					Case 4
						MatRow(2) = Reporting.StringTable.ReadString(1231744)
					Case 5
						MatRow(2) = Reporting.StringTable.ReadString(1143467)
				End Select

				MatRow(3) = Reporting.ListSamples.FormatNumberValue(Curmod1(emptcoor).MathS(m), Units(1))
				MatRow(4) = Reporting.ListSamples.FormatNumberValue(Curmod1(OptNumRows).MathS(m), Units(2))


				abc += Curmod1(OptNumRows).MathS(m) * Curmod1(emptcoor).MathS(m)

				Reporting.AutoReportModule.AppendValues(MatRow(1), 0, MatRow(2), 0, MatRow(3), 0, MatRow(4), 0, ChartOptions, "", 0)
			Next m

			' A separating row comes before the objective total, which is formatted with Units(2).
			Reporting.AutoReportModule.AppendRow(ChartOptions)
			Select Case MaxMin
				Case 0
					Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1203863), 0, "", 0, "", 0, Reporting.ListSamples.FormatNumberValue(abc, Units(2)), 0, ChartOptions, "", 0)
				Case 1

					Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1203942), 0, "", 0, "", 0, Reporting.ListSamples.FormatNumberValue(abc, Units(2)), 0, ChartOptions, "", 0)

			End Select
			' The solver status text from zzSimplexMethodProcess goes under the table.
			Reporting.AutoReportModule.AddBottomInfo1Parts(Reporting.StringTable.ReadString(936797) & StatusText, 0, ChartOptions, 0)
			Reporting.AutoReportModule.SetColumnJustificationAt(2, Reporting.MatrixPrintHelpers.Defaults.Left, ChartOptions)
			Reporting.AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
		End Sub

		''' <summary>
		''' For each model row with KnownNCA above 0, it computes the row's left-hand side at the
		''' solution and shows it next to the row's Total. For example, coefficients 1 and 1 with
		''' solution 4 and 1 give 5. When no row qualifies, no heading is written but the layout is
		''' still applied.
		''' </summary>
		Private Sub ParametricAnalysis1()
			Dim m, g As Integer
			Dim RowValue As Double

			Copyre = 0
			abc = 0
			For m = 1 To NumModelRows
				If Curmod1(m).KnownNCA > 0 Then
					' The heading is written only before the first qualifying row.
					If Copyre = 0 Then
						Reporting.StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, Reporting.StringTable.ReadString(824048))
						Select Case MaxMin
							Case 0
								Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1231759), 0, ChartOptions)
							Case 1
								Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1231850), 0, ChartOptions)
						End Select
						Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(941689), 0, Reporting.StringTable.ReadString(200780), 0, Reporting.StringTable.ReadString(1204267), 0, ChartOptions)
						Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(1204295), 0, Reporting.StringTable.ReadString(1204320), 0, Reporting.StringTable.ReadString(862771), 0, ChartOptions)
					End If

					Copyre = Copyre + 1
					MatRow = New Object(5) {}
					RowValue = 0
					For g = 1 To NumVars
						RowValue += Curmod1(m).MathS(g) * Curmod1(OptNumRows).MathS(g)
					Next g
					MatRow(1) = Curmod1(m).ChkAmt & Reporting.StringTable.ReadString(193492) & Curmod1(m).Explanations

					MatRow(2) = Reporting.ListSamples.FormatNumberValue(Curmod1(m).Total, Units(1))
					MatRow(3) = Reporting.ListSamples.FormatNumberValue(RowValue, Units(2))

					Reporting.AutoReportModule.AppendValues(MatRow(1), 0, MatRow(2), 0, MatRow(3), 0, ChartOptions, "", 0)
				End If

			Next m

			Reporting.AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

		End Sub

		''' <summary>
		''' Prints the constraint coefficient matrix: one row per type 1 to 3 row, with one column
		''' per variable plus a last right-hand-side column. The first pass counts the rows and
		''' builds their labels; the second pass fills omx, which is sized to that count.
		''' </summary>
		Private Sub PrintToOutput()
			Dim omx(,) As Double
			Dim i, j, k, ModifierAssignment As Integer
			Dim yy As Reporting.MatrixPrintHelpers.MatPrintType
			Reporting.MatrixPrintHelpers.ResetPrintOptions(yy)
			yy.Page = ChartOptions.Ptt
			Reporting.AutoReportModule.SetTabs(rulers(4), 7, 0.5, 2, 3, 4, 5, 6, 6.75, 0, 1, 1, 1, 1, 1, 1)
			Reporting.AutoReportModule.WriteSectionList(4, 4, NumSections, sections)
			yy.SectionTitle = Reporting.StringTable.ReadString(746023)
			yy.Dbl = DblFormat
			yy.NumHeaders = 1
			yy.BoldHeaders = -1
			yy.UnderlineHeaders = 0
			yy.CornerText1 = Reporting.StringTable.ReadString(1204295)
			yy.MaxRows = Reporting.GlobalSettings.CurrentSheetFormat.MaxRowCount
			yy.MaxColumns = 6
			yy.LabelRuler = rulers(4)
			yy.DataRuler = rulers(4)
			' Reserves output rows for the header lines plus one per model row.
			Reporting.GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + NumModelRows
			For i = 1 To 6
				' All six column formats use the coefficient units.
				yy.ColFormat(i) = Units(1)
			Next i
			yy.MatFormat = 1
			yy.NumColumns = NumVars + 1
			yy.NumRows = NumModelRows
			ReDim RowLabels(NumModelRows)
			' Despite its name, MatRowLabels holds the column headers: the variable names, then
			' the right-hand-side header.
			ReDim MatRowLabels(NumVars + 1)
			k = 0
			For ModifierAssignment = 1 To NumModelRows
				Select Case Curmod1(ModifierAssignment).KnownNCA
					Case 1, 2, 3
						k = k + 1
						RowLabels(k) = Curmod1(ModifierAssignment).ChkAmt & Reporting.StringTable.ReadString(193492) & Curmod1(ModifierAssignment).Explanations
				End Select
			Next ModifierAssignment
			' Replaces the earlier NumModelRows with the number of constraint rows actually
			' labelled.
			yy.NumRows = k

			MatRowLabels(NumVars + 1) = Reporting.StringTable.ReadString(1204320)
			For i = 1 To NumVars
				MatRowLabels(i) = var(i)
			Next i

			ReDim omx(k, NumVars + 1)
			k = 0
			For ModifierAssignment = 1 To NumModelRows
				With Curmod1(ModifierAssignment)
					Select Case .KnownNCA
						Case 1, 2, 3
							k = k + 1
							omx(k, NumVars + 1) = .Total
							For j = 1 To NumVars
								omx(k, j) = .MathS(j)
							Next j
					End Select
				End With
			Next ModifierAssignment


			Reporting.AutoReportModule.FillMatrixTable(0, yy, omx, RowLabels, MatRowLabels, var, ChartOptions, Reporting.MatrixPrintHelpers.Defaults.Center)

			' Zeroes the matrix after the table has been filled.
			Array.Clear(omx, 0, omx.Length)
		End Sub

	End Class
End Namespace
