' Builds a linear-programming report from worksheet rows. BuildReport reads column choices and
' options from the panel's ColumnTable, validates them, and passes a new LinearProgram to LPV. LPV
' sorts each visible row into an objective, lower-bound, upper-bound or constraint row, stores
' these in aVariables, adds variables and constraints, solves, and appends a solution row and dual
' values. ComputeResults2, ComputeResults3 and ComputeResults1 then print from the same shared
' fields, so they must only run after LPV succeeds. LPV reports failure by setting tMessage, which
' BuildReport checks before printing anything.
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Optimization
Imports Microsoft.VisualBasic.CompilerServices
Imports Reporting

Namespace ZENDEZO
    Public NotInheritable Class LP11Code

        ' This array holds the subscripts of the constraint rows
        Private aUsing() As Integer
        ''' <summary>
        ''' Variable numbers of the report columns: slots 1 to iColumn8Ptr are coefficient columns,
        ''' then constant, relation, row type and label at offsets +1 to +4 past them.
        ''' </summary>
        Private iOutCol() As Integer
        ''' <summary>
        ''' Display labels for each report column, indexed the same way as iOutCol.
        ''' </summary>
        Private cColNames() As String
        Private tColLabels() As String
        Private iLabelVars() As Integer
        Private aOut() As String
        ''' <summary>
        ''' Set to 2 when option 12 is zero and to 0 otherwise; it picks the blank-value format and
        ''' is passed to the matrix printer as its spacing.
        ''' </summary>
        Private iDoubleSpace As Integer
        ''' <summary>
        ''' Only slots 1 and 2 are filled: slot 1 formats input values (coefficients, constants,
        ''' bounds), slot 2 formats solved values, activities, duals and the objective total.
        ''' </summary>
        Private cFormats(4) As String
        ''' <summary>
        ''' Error text; LPV leaves it non-empty to make BuildReport stop with a fatal message
        ''' instead of printing.
        ''' </summary>
        Private tMessage As String
        Private NotesPanel As PanelFrm
        Private ChartOptions As Reporting2.HeType
        Private iRowCounter As Integer
        ''' <summary>
        ''' One entry per kept data row, 1-based, followed by one extra entry at iSolutionRow whose
        ''' Coefficients hold the solved variable values.
        ''' </summary>
        Private aVariables() As Calculation.DataSeries
        Private iRelationVars() As Integer
        Private iOptimizeType As Integer
        Private iDataCount As Integer
        ''' <summary>
        ''' Number of coefficient columns, which is also the number of decision variables.
        ''' </summary>
        Private iColumn8Ptr As Integer
        ''' <summary>
        ''' Number of constraint rows recorded in aUsing.
        ''' </summary>
        Private iConstraintCount As Integer
        Private iColumn3Ptr As Integer
        Private iCount As Integer
        Private iColumn9Ptr As Integer
        Private iMissingCount As Integer
        Private iColumnCount As Integer
        Private iColumnsInReport As Integer
        Private iColumn14Ptr As Integer
        ''' <summary>
        ''' Total report columns, always iColumn8Ptr + 4.
        ''' </summary>
        Private aColumn2 As Integer
        ''' <summary>
        ''' Counts of lower- and upper-bound rows; LPV rejects a model with more than one of either.
        ''' Only their initial values reset them.
        ''' </summary>
        Private iLowerCount As Integer = 0
        Private iUpperCount As Integer = 0

        'This is a pointer to the PanelObjType array set in the Source Form
        Private ColumnTable() As Reporting2.PanelObjType
        Private vOut() As Object
        Private dY As Double
        Private tRowLabels() As String
        ''' <summary>
        ''' Index into aVariables of the objective row, and of the appended solution row on the next
        ''' line.
        ''' </summary>
        Private iObjectiveRow As Integer
        Private iSolutionRow As Integer
        Private iNumRows As Integer
        Private MessageTable() As String
        ''' <summary>
        ''' Row classification: 0 objective, 1 less-or-equal, 2 greater-or-equal, 3 equality, 4
        ''' lower bound, 5 upper bound, -1 unrecognised and skipped.
        ''' </summary>
        Private iEQType As Integer

        'Note:  10 is arbitrary but should be ample to handle most printers
        Private aRuler(9) As Reporting2.RulerType
        Private iConstantVars() As Integer
        Private iRowTypeVars() As Integer
        Private iLowerRow As Integer
        Private iUpperRow As Integer
        Private iSectionCount As Integer
        Private sections(1) As Reporting2.SectionListType
        Private iStatus As Integer
        Private iUseCount As Integer
        Private tEndStatus As String
        Private iLabelFormat As Integer
        Private aTitle() As String
        Private eColType() As Values.ValueType
        Private vData() As Object

        ''' <summary>
        ''' Entry point: stores the panel table and notes form, parses and checks the column
        ''' choices, sets number formats, solves through LPV and prints the enabled sections in a
        ''' fixed order.
        ''' </summary>
        Friend Sub BuildReport(ByRef iExtremumOption As Integer, ByRef objects() As Reporting2.PanelObjType, ByRef paneForm As PanelFrm)

            ColumnTable = objects
            NotesPanel = paneForm

            'Set the title ruler
            AutoReportModule.InitRuler(ChartOptions.TitleRuler)

            'Show the process has begun and is underway...
            Cursor.Current = Cursors.WaitCursor

            'Clear the error flag
            GlobalSettings.UpdateErrorCode = 0

            ' Runtime errors jump to L1, which shows a general error and resumes at L0 so the
            ' output view is still restored.
            On Error GoTo L1

            ReDim MessageTable(23)

            Dim lp As LinearProgram
            Dim iMaxVar, iValLoc, L, countColumns As Integer

            ' Each call fills a count and an index array for one column choice: row type,
            ' coefficients, relation, constant and label. The checks below require exactly one
            ' row-type, relation and constant column.
            SpecParser.ParseIndexList(1, ColumnTable(21).V(0), GlobalSettings.FirstRowIndex, iColumnsInReport, iRowTypeVars, False, "")
            SpecParser.ParseIndexList(1, ColumnTable(1).V(0), GlobalSettings.FirstRowIndex, iColumn8Ptr, iOutCol, False, "")
            SpecParser.ParseIndexList(1, ColumnTable(2).V(0), GlobalSettings.FirstRowIndex, iColumn9Ptr, iRelationVars, False, "")
            SpecParser.ParseIndexList(1, ColumnTable(3).V(0), GlobalSettings.FirstRowIndex, iColumn14Ptr, iConstantVars, False, "")
            SpecParser.ParseIndexList(0, ColumnTable(22).V(0), GlobalSettings.FirstRowIndex, iColumn3Ptr, iLabelVars, False, "")

            iOptimizeType = CInt(ColumnTable(9).V(0))

            ' Option 12 is inverted here: zero becomes 2 and any other value becomes 0.
            iDoubleSpace = CInt(ColumnTable(12).V(0))
            If iDoubleSpace = 0 Then
                iDoubleSpace = 2
            Else
                iDoubleSpace = 0
            End If

            ' Options 6 and 7 set cFormats(1) and cFormats(2). Zero picks a default string that
            ' depends on spacing; any other value n passes n - 1 to BuildNumberMask, so a setting
            ' of 3 passes 2.
            For L = 1 To 2
                iValLoc = CInt(ColumnTable(L + 5).V(0))
                Select Case iValLoc
                    Case 0
                        If iDoubleSpace = 2 Then
                            cFormats(L) = StringTable.ReadString(181898)
                        Else
                            cFormats(L) = StringTable.ReadString(2885)
                        End If
                    Case Else
                        cFormats(L) = CurveFitting.BuildNumberMask(iValLoc - 1, 20, True)
                End Select
            Next L

            ' Validation failures jump to L2, which shows the message and leaves without going
            ' through L0.
            If iColumnsInReport <> 1 Then
                tMessage = StringTable.ReadString(1202425)
                GoTo L2
            End If

            If iColumn9Ptr <> 1 Then
                tMessage = StringTable.ReadString(1202502)
                GoTo L2
            End If

            If iColumn14Ptr <> 1 Then
                tMessage = StringTable.ReadString(1202573)
                GoTo L2
            End If

            'Must be one column at least
            If iColumn8Ptr < 1 Then
                tMessage = StringTable.ReadString(871424)
                GoTo L2
            End If

            ' Only the first label column is used, even if several were chosen.
            If iColumn3Ptr > 1 Then iColumn3Ptr = 1

            ListSamples.LoadDefaultSizes(iLabelFormat, 0)

            ' For example, 3 coefficient columns give 7 columns: constant at 4, relation at 5, row
            ' type at 6, label at 7.
            aColumn2 = iColumn8Ptr + 4

            ' Preserve keeps the coefficient variable numbers already in slots 1 to iColumn8Ptr
            ' while the four extra slots are added.
            ReDim Preserve iOutCol(aColumn2)

            iOutCol(iColumn8Ptr + 1) = iConstantVars(1)
            iOutCol(iColumn8Ptr + 2) = iRelationVars(1)
            iOutCol(iColumn8Ptr + 3) = iRowTypeVars(1)
            If iColumn3Ptr = 1 Then
                iOutCol(iColumn8Ptr + 4) = iLabelVars(1)
            Else
                ' Variable number 0 marks that no label column was chosen.
                iOutCol(iColumn8Ptr + 4) = 0
            End If

            ReDim cColNames(aColumn2)
            ReDim eColType(aColumn2)

            iMaxVar = 1

            ' Also finds the highest variable number, because row values are stored in vData by
            ' variable number rather than by column position.
            For countColumns = 1 To aColumn2
                cColNames(countColumns) = Trim(ProcDataHelpers.FormatValueLabel(iLabelFormat, 0, 0, iOutCol(countColumns)))
                eColType(countColumns).VarNo = iOutCol(countColumns)
                If eColType(countColumns).VarNo > iMaxVar Then iMaxVar = eColType(countColumns).VarNo
            Next countColumns

            ' Sized by the largest variable number so every column's value has a slot.
            ReDim vData(iMaxVar)

            ' Relation, row type and label are read as text; constant and coefficient columns keep
            ' their default type.
            eColType(iColumn8Ptr + 2).InternalType = Enums._InternalType.Text
            eColType(iColumn8Ptr + 3).InternalType = Enums._InternalType.Text
            eColType(iColumn8Ptr + 4).InternalType = Enums._InternalType.Text

            AutoReportModule.ResetDocumentState(ChartOptions)

            ' Tab stops for ruler 1.
            AutoReportModule.SetTabs(aRuler(1), 7, 0.5, 2, 2.75, 3.75, 4.75, 5.75, 6.75, 0, 0, 0, 0, 0, 0, 0)

            lp = New LinearProgram()

            ' A setting other than 0 or 1 leaves the library's default extremum type.
            Select Case iOptimizeType
                Case 0 : lp.ExtremumType = ExtremumType.Minimum
                Case 1 : lp.ExtremumType = ExtremumType.Maximum
            End Select

            ' Builds, solves and stores the model; on failure it only sets tMessage, checked on
            ' the next line.
            LPV(lp)

            If Len(tMessage) > 0 Then GoTo L2

            ChartOptions.Ptt.Title = StringTable.ReadString(1202640)

            StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, StringTable.ReadString(824048))

            GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

            ' Options 13, 14 and 10 enable the variable table, the coefficient matrix and the
            ' constraint table, printed in that order.
            If ColumnTable(13).V(0) <> 0 Then
                ComputeResults2()
            End If

            If ColumnTable(14).V(0) <> 0 Then
                ComputeResults3()
            End If

            If ColumnTable(10).V(0) <> 0 Then
                ComputeResults1()
            End If

            AutoReportModule.ReadSectionList(iUseCount, iSectionCount, sections, MessageTable)

            NotesPanel.BuildProcSettingsReport(1, ChartOptions)

L0:
            AutoReportModule.RestoreOutputView(True)

            'Return the cursor image to the normal arrow
            Cursor.Current = Cursors.Default

            Exit Sub

L1:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume L0

' Validation and model errors end here with a fatal message and no output-view restore.
L2:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(tMessage)

        End Sub

        ''' <summary>
        ''' Reads the rows into aVariables, checks the model's shape, adds variables and constraints
        ''' to lp, solves, and stores the solution and duals. Any failure sets tMessage and exits
        ''' early.
        ''' </summary>
        Private Sub LPV(ByRef lp As LinearProgram)

            Dim eConstraintType As ConstraintType

            ' Each kept row uses one slot, so the non-empty row count is an upper bound on the
            ' slots aVariables needs.
            iNumRows = ProcDataHelpers.GetNonEmptyRowCount()

            ReDim aVariables(iNumRows)

            Dim dDual() As Double
            Dim iDual As Integer
            Dim oDual, oSolution As Object
            Dim iObjCount As Integer = 0

            iDataCount = 0
            iLowerRow = 0
            iUpperRow = 0
            iConstraintCount = 0
            iObjectiveRow = 0

            ReDim aUsing(iNumRows)

            Dim dSolution() As Double
            Dim i As Integer
            Dim tRelation, tRowType, tSymbol As String
            Dim dConstant As Double
            Dim iHasConstant, j As Integer
            Dim dMissing As Double
            Dim k As Integer
            Dim dLower, dUpper As Double
            Dim cm, n As Integer
            Dim tName As String
            Dim dRow() As Double
            Dim lpVariable As LinearProgramVariable
            Dim lpConstraint As LinearConstraint

            For i = 1 To iNumRows

                ' Every 1000 rows it checks for cancel and writes a progress line to the notes
                ' panel.
                If i Mod 1000 = 0 Then

                    'showing the progress while it is running, for long running models
                    ChartHelpers.PollForCancel()

                    StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(i))

                End If

                If FilterEvaluator.CanShowRow(i, True) Then

                    ProcDataHelpers.LoadRowValuesOrBlank(i, aColumn2, eColType, vData, iMissingCount)

                    ' A row is skipped when all of its columns are missing or its row-type cell is
                    ' missing.
                    If iMissingCount < aColumn2 AndAlso Not eColType(iColumn8Ptr + 3).IsMissing Then

                        tSymbol = ""

                        ' Calls a Strings function, named by a string-table entry, on the row-type
                        ' value through late binding. Because the argument is ByRef, the possibly
                        ' changed value is copied back into vData.
                        Dim aArgs1() As Object = New Object() {vData(iRowTypeVars(1))}
                        Dim bCopyBack1() As Boolean = New Boolean() {True}
                        Dim oResult1 As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), aArgs1, Nothing, Nothing, bCopyBack1)
                        If bCopyBack1(0) Then vData(iRowTypeVars(1)) = aArgs1(0)
                        tRowType = Trim(CStr(oResult1))

                        Dim aArgs2() As Object = New Object() {vData(iRelationVars(1))}
                        Dim bCopyBack2() As Boolean = New Boolean() {True}
                        Dim oResult2 As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), aArgs2, Nothing, Nothing, bCopyBack2)
                        If bCopyBack2(0) Then vData(iRelationVars(1)) = aArgs2(0)
                        tRelation = Trim(CStr(oResult2))

                        ' The row type decides the class directly for objective and bound rows;
                        ' only constraint rows also look at the relation text.
                        Select Case tRowType

                            Case StringTable.ReadString(517306)

                                iEQType = 0

                            Case StringTable.ReadString(2922)

                                Select Case tRelation

                                    ' Several accepted spellings map to one relation, and tSymbol
                                    ' is set to a single canonical symbol for the printed label.
                                    Case StringTable.ReadString(1202715), StringTable.ReadString(244246), StringTable.ReadString(397904), StringTable.ReadString(956782), StringTable.ReadString(1202720), StringTable.ReadString(306717), StringTable.ReadString(392776)

                                        tSymbol = StringTable.ReadString(392776)
                                        iEQType = 1

                                    Case StringTable.ReadString(1202725), StringTable.ReadString(244249), StringTable.ReadString(397909), StringTable.ReadString(956787), StringTable.ReadString(1202730), StringTable.ReadString(372941), StringTable.ReadString(392293)

                                        iEQType = 2
                                        tSymbol = StringTable.ReadString(392293)

                                    Case StringTable.ReadString(1202735), StringTable.ReadString(435369), StringTable.ReadString(241810)

                                        iEQType = 3
                                        tSymbol = StringTable.ReadString(241810)

                                    Case Else

                                        iEQType = -1

                                End Select

                            ' Bound rows set their symbol from the row type alone, without looking
                            ' at the relation column.
                            Case StringTable.ReadString(306717), StringTable.ReadString(1202740), StringTable.ReadString(526921)

                                iEQType = 4
                                tSymbol = StringTable.ReadString(392293)

                            Case StringTable.ReadString(42596), StringTable.ReadString(1202745), StringTable.ReadString(1202750)

                                iEQType = 5
                                tSymbol = StringTable.ReadString(392776)

                            Case Else

                                iEQType = -1

                        End Select

                        If iEQType <> -1 Then

                            iHasConstant = 0

                            Select Case iEQType

                                ' Constraint rows need a numeric constant. -1.7E+308 stays as a
                                ' sentinel when the constant is missing or not numeric, and that
                                ' ends LPV with an error.
                                Case 1, 2, 3

                                    dConstant = -1.7E+308

                                    If Not eColType(iColumn8Ptr + 1).IsMissing Then
                                        If IsNumeric(vData(iConstantVars(1))) Then
                                            dConstant = CDbl(vData(iConstantVars(1)))
                                            iHasConstant = 1
                                        End If
                                    End If

                                    If dConstant = -1.7E+308 Then
                                        tMessage = StringTable.ReadString(1202755)
                                        Exit Sub
                                    End If

                                ' Objective and bound rows ignore the constant column and store 0.
                                Case Else
                                    iHasConstant = 1
                                    dConstant = 0

                            End Select

                            If iHasConstant = 1 Then

                                'Count the non-zero coefficients
                                iCount = 0

                                ' A row whose coefficients are all zero or missing is dropped
                                ' entirely, even an objective or bound row. It then counts toward
                                ' neither its class nor the checks below.
                                For j = 1 To iColumn8Ptr
                                    If Not eColType(j).IsMissing Then
                                        ' vData holds Objects, so this comparison with 0 is
                                        ' resolved at run time.
                                        If vData(eColType(j).VarNo) <> 0 Then
                                            iCount = iCount + 1
                                        End If
                                    End If
                                Next j

                                If iCount > 0 Then

                                    iDataCount = iDataCount + 1

                                    With aVariables(iDataCount)

                                        .RowNum = i
                                        .DataRow = i
                                        .Constant = dConstant
                                        .EQType = iEQType
                                        .EQSymbol = tSymbol

                                        If iColumn3Ptr = 1 Then
                                            .sCorrNum = ProcDataHelpers.FormatValue(vData(eColType(iColumn8Ptr + 4).VarNo), eColType(iColumn8Ptr + 4).VarNo)
                                            If .sCorrNum = "" Then
                                                .sCorrNum = StringTable.ReadString(525881) & i.ToString()
                                            End If
                                        Else
                                            .sCorrNum = StringTable.ReadString(525881) & i.ToString()
                                        End If

                                        ' Missing coefficients become 0 for objective and
                                        ' constraint rows. For bound rows they become the
                                        ' -1.7E+308 sentinel, which is later replaced by a default
                                        ' bound.
                                        Select Case iEQType
                                            Case 0
                                                ' A later objective row overwrites iObjectiveRow,
                                                ' but iObjCount above 1 is rejected after the loop.
                                                iObjectiveRow = iDataCount
                                                iObjCount = iObjCount + 1
                                                dMissing = 0
                                            Case 4
                                                iLowerRow = iDataCount
                                                iLowerCount = iLowerCount + 1
                                                dMissing = -1.7E+308
                                            Case 5
                                                iUpperRow = iDataCount
                                                iUpperCount = iUpperCount + 1
                                                dMissing = -1.7E+308
                                            Case Else
                                                iConstraintCount = iConstraintCount + 1
                                                aUsing(iConstraintCount) = iDataCount
                                                dMissing = 0
                                        End Select

                                        ' Sized 0 to iColumn8Ptr; slot 0 is unused so that slot k
                                        ' matches coefficient column k.
                                        .Coefficients = New Double(iColumn8Ptr) {}

                                        For k = 1 To iColumn8Ptr
                                            If Not eColType(k).IsMissing Then
                                                .Coefficients(k) = CDbl(vData(eColType(k).VarNo))
                                            Else
                                                .Coefficients(k) = dMissing
                                            End If
                                        Next k

                                    End With

                                End If

                            End If

                        End If

                    End If

                End If

            Next i

            ' The order of checks decides which message appears first: no constraints, then no
            ' usable rows, then objective count, then bound counts.
            If iConstraintCount <= 0 Then
                tMessage = StringTable.ReadString(1202854)
                Exit Sub
            End If

            If iDataCount <= 0 Then
                tMessage = StringTable.ReadString(871588)
                Exit Sub
            End If

            ' The solution entry is appended right after the last kept data row.
            iSolutionRow = iDataCount + 1

            ReDim Preserve aVariables(iSolutionRow)

            If iObjCount = 0 Then
                tMessage = StringTable.ReadString(871629)
                Exit Sub
            End If

            If iObjCount > 1 Then
                tMessage = StringTable.ReadString(871694)
                Exit Sub
            End If

            If iLowerCount > 1 Then
                tMessage = StringTable.ReadString(1202897)
                Exit Sub
            End If

            If iUpperCount > 1 Then
                tMessage = StringTable.ReadString(1202970)
                Exit Sub
            End If

            'Add the decision variables with their bounds
            If iLowerCount = 0 Then
                ' With no bound rows, each variable is added with only a name and its objective
                ' coefficient, so the library's default bounds apply.
                If iUpperCount = 0 Then
                    For k = 1 To iColumn8Ptr
                        lpVariable = lp.AddVariable(StringTable.ReadString(306732) & k.ToString(), aVariables(iObjectiveRow).Coefficients(k))
                    Next k
                Else
                    ' With only an upper-bound row, the lower bound is 0, and a missing upper
                    ' entry becomes Double.MaxValue, leaving that variable unbounded above.
                    dLower = 0
                    For k = 1 To iColumn8Ptr
                        dUpper = aVariables(iUpperRow).Coefficients(k)
                        If dUpper = -1.7E+308 Then dUpper = Double.MaxValue
                        lpVariable = lp.AddVariable(StringTable.ReadString(306732) & k.ToString(), aVariables(iObjectiveRow).Coefficients(k), dLower, dUpper)
                    Next k
                End If
            ElseIf iUpperCount = 0 Then
                ' With only a lower-bound row, the upper bound is Double.MaxValue and a missing
                ' lower entry becomes 0.
                dUpper = Double.MaxValue
                For k = 1 To iColumn8Ptr
                    dLower = aVariables(iLowerRow).Coefficients(k)
                    If dLower = -1.7E+308 Then dLower = 0
                    lpVariable = lp.AddVariable(StringTable.ReadString(306732) & k.ToString(), aVariables(iObjectiveRow).Coefficients(k), dLower, dUpper)
                Next k
            Else
                ' With both bound rows, each missing entry falls back separately: 0 for the lower
                ' bound, Double.MaxValue for the upper bound.
                For k = 1 To iColumn8Ptr
                    dLower = aVariables(iLowerRow).Coefficients(k)
                    If dLower = -1.7E+308 Then dLower = 0
                    dUpper = aVariables(iUpperRow).Coefficients(k)
                    If dUpper = -1.7E+308 Then dUpper = Double.MaxValue
                    lpVariable = lp.AddVariable(StringTable.ReadString(306732) & k.ToString(), aVariables(iObjectiveRow).Coefficients(k), dLower, dUpper)
                Next k
            End If

            'Add the constraints
            For cm = 1 To iConstraintCount

                ' n is the aVariables index of the cm-th constraint row; aUsing holds these in
                ' data-row order.
                n = aUsing(cm)

                Select Case aVariables(n).EQType
                    Case 1
                    Case 2
                    Case 3
                    Case Else
                        Continue For
                End Select

                ' The library takes a zero-based vector, so coefficient k goes to element k - 1.
                ReDim dRow(iColumn8Ptr - 1)

                For k = 1 To iColumn8Ptr
                    dRow(k - 1) = aVariables(n).Coefficients(k)
                Next k

                tName = StringTable.ReadString(2922) & cm.ToString()

                Select Case aVariables(n).EQType
                    Case 1
                        eConstraintType = ConstraintType.LessThanOrEqual
                    Case 2
                        eConstraintType = ConstraintType.GreaterThanOrEqual
                    Case 3
                        eConstraintType = ConstraintType.Equal
                End Select

                ' The relation is passed as the constraint type and the stored constant as its
                ' right-hand side.
                lpConstraint = lp.AddLinearConstraint(tName, Vector.Create(dRow), eConstraintType, aVariables(n).Constant)

            Next cm

            ' Solve returns the primal solution, which is read below through a property named in
            ' the string table.
            oSolution = lp.Solve()

            ' The numeric solver status picks the status text printed under the variable table.
            iStatus = CInt(lp.Status)

            Select Case iStatus
                Case 1
                    tEndStatus = StringTable.ReadString(1203043)
                Case 2
                    tEndStatus = StringTable.ReadString(1203128)
                Case 3
                    tEndStatus = StringTable.ReadString(1203278)
                Case 4
                    tEndStatus = StringTable.ReadString(1203359)
                Case 5
                    tEndStatus = StringTable.ReadString(1203428)
                Case Else
                    tEndStatus = StringTable.ReadString(1203501)
            End Select

            ' The property is fetched by name and cast to a Double array; element k - 1 is the
            ' value of variable k.
            dSolution = CType(CallByName(oSolution, StringTable.ReadString(936456), CallType.Get), Double())

            ' Sized one slot past iColumn8Ptr; only slots 1 to iColumn8Ptr are filled.
            aVariables(iSolutionRow).Coefficients = New Double(iColumn8Ptr + 1) {}

            For k = 1 To iColumn8Ptr
                aVariables(iSolutionRow).Coefficients(k) = dSolution(k - 1)
            Next k

            oDual = lp.GetDualSolution()

            dDual = CType(CallByName(oDual, StringTable.ReadString(936456), CallType.Get), Double())

            iDual = 0

            ' Walks rows in the same order the constraints were added, so the i-th dual value goes
            ' to the i-th constraint row; bound and objective rows get none.
            For k = 1 To iDataCount

                Select Case aVariables(k).EQType
                    Case 1
                    Case 2
                    Case 3
                    Case Else
                        Continue For
                End Select

                iDual = iDual + 1
                aVariables(k).DualValue = dDual(iDual - 1)

            Next k

        End Sub

        ''' <summary>
        ''' Prints one line per decision variable: its name, objective coefficient, solved value,
        ''' and bound values when bound rows exist. It also adds up the objective value dY as the
        ''' sum of each solved value times its coefficient. For example, coefficients (3, 2) and
        ''' solution (4, 1) give 14.
        ''' </summary>
        Private Sub ComputeResults2()

            iRowCounter = 0
            dY = 0

            Dim i, iCol, j As Integer
            Dim imScoreMiter(,) As String

            For i = 1 To iColumn8Ptr

                ' The heading is written only before the first variable line.
                If iRowCounter = 0 Then

                    StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, StringTable.ReadString(824048))

                    ' Bound headings go into columns j = 1, 2 of rows 1 and 2 in the order lower
                    ' then upper. With only an upper-bound row, its heading lands in column 1.
                    ReDim imScoreMiter(2, 2)

                    j = 0

                    If iLowerCount = 1 Then
                        j = j + 1
                        imScoreMiter(1, j) = StringTable.ReadString(85551)
                        imScoreMiter(2, j) = StringTable.ReadString(932747)
                    End If

                    If iUpperCount = 1 Then
                        j = j + 1
                        imScoreMiter(1, j) = StringTable.ReadString(85614)
                        imScoreMiter(2, j) = StringTable.ReadString(932747)
                    End If

                    ' Titles and headers depend on whether the model minimises or maximises.
                    Select Case iOptimizeType

                        Case 0

                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1203626), 0, ChartOptions)

                            AutoReportModule.Invoke(StringTable.ReadString(939357), 0, StringTable.ReadString(1203713), 0, "", 0, imScoreMiter(0, 1), 0, imScoreMiter(0, 2), 0, ChartOptions)

                            AutoReportModule.Invoke(StringTable.ReadString(939357), 0, StringTable.ReadString(1203736), 0, StringTable.ReadString(1203759), 0, imScoreMiter(1, 1), 0, imScoreMiter(1, 2), 0, ChartOptions)

                            AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(83264), 0, imScoreMiter(2, 1), 0, imScoreMiter(2, 2), 0, ChartOptions)

                        Case 1

                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1203776), 0, ChartOptions)

                            AutoReportModule.Invoke(StringTable.ReadString(939357), 0, StringTable.ReadString(1203713), 0, "", 0, imScoreMiter(0, 1), 0, imScoreMiter(0, 2), 0, ChartOptions)

                            AutoReportModule.Invoke(StringTable.ReadString(939357), 0, StringTable.ReadString(1203736), 0, StringTable.ReadString(1203759), 0, imScoreMiter(1, 1), 0, imScoreMiter(1, 2), 0, ChartOptions)

                            AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(83279), 0, imScoreMiter(2, 1), 0, imScoreMiter(2, 2), 0, ChartOptions)

                    End Select

                End If

                iRowCounter = iRowCounter + 1

                ReDim vOut(5)

                vOut(1) = cColNames(i)
                vOut(2) = ListSamples.FormatNumberValue(aVariables(iObjectiveRow).Coefficients(i), cFormats(1))
                vOut(3) = ListSamples.FormatNumberValue(aVariables(iSolutionRow).Coefficients(i), cFormats(2))
                vOut(4) = ""
                vOut(5) = ""

                'Summation of the objective function
                dY += aVariables(iSolutionRow).Coefficients(i) * aVariables(iObjectiveRow).Coefficients(i)

                ' Bounds fill the next free column after the solution. With only an upper-bound
                ' row, its values print in column 4 and column 5 stays blank.
                iCol = 3

                If iLowerCount = 1 Then
                    iCol = iCol + 1
                    vOut(iCol) = ListSamples.FormatNumberValue(aVariables(iLowerRow).Coefficients(i), cFormats(1))
                End If

                If iUpperCount = 1 Then
                    iCol = iCol + 1
                    vOut(iCol) = ListSamples.FormatNumberValue(aVariables(iUpperRow).Coefficients(i), cFormats(1))
                End If

                AutoReportModule.AppendValues(vOut(1), 0, vOut(2), 0, vOut(3), 0, vOut(4), 0, vOut(5), 0, ChartOptions, "", 0)

            Next i

            ' A separating row comes before the objective total line.
            AutoReportModule.AppendRow(ChartOptions)

            Select Case iOptimizeType

                Case 0

                    AutoReportModule.AppendValues(StringTable.ReadString(1203863), 0, "", 0, ListSamples.FormatNumberValue(dY, cFormats(2)), 0, ChartOptions, "", 0)

                Case 1

                    AutoReportModule.AppendValues(StringTable.ReadString(1203942), 0, "", 0, ListSamples.FormatNumberValue(dY, cFormats(2)), 0, ChartOptions, "", 0)

            End Select

            ' The solver status text goes at the bottom of the table.
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(936797) & tEndStatus, 0, ChartOptions, 0)

            AutoReportModule.ScaleColumnSpacing(1, 2, ChartOptions)

            AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        End Sub

        ''' <summary>
        ''' Prints one line for each stored row with EQType above zero, which includes bound rows as
        ''' well as constraints. Each line shows the label with its symbol, the constant, the
        ''' activity at the solution and the dual value.
        ''' </summary>
        Private Sub ComputeResults1()

            iRowCounter = 0
            dY = 0

            Dim i As Integer
            Dim dValue As Double
            Dim k As Integer

            For i = 1 To iDataCount

                ' Objective rows (0) are left out; bound rows have a constant of 0 and no dual
                ' assigned.
                If aVariables(i).EQType > 0 Then

                    If iRowCounter = 0 Then

                        StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, StringTable.ReadString(824048))

                        Select Case iOptimizeType
                            Case 0
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1204021), 0, ChartOptions)
                            Case 1
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1204144), 0, ChartOptions)
                        End Select

                        AutoReportModule.Invoke(StringTable.ReadString(941689), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(1204267), 0, StringTable.ReadString(1204284), 0, ChartOptions)

                        AutoReportModule.Invoke(StringTable.ReadString(1204295), 0, StringTable.ReadString(1204320), 0, StringTable.ReadString(862771), 0, StringTable.ReadString(294819), 0, ChartOptions)

                    End If

                    iRowCounter = iRowCounter + 1

                    ReDim vOut(5)

                    dValue = 0

                    ' The activity is the row's coefficients times the solution. For example,
                    ' coefficients (1, 1) at solution (4, 1) give 5.
                    For k = 1 To iColumn8Ptr
                        dValue += aVariables(i).Coefficients(k) * aVariables(iSolutionRow).Coefficients(k)
                    Next k

                    ' The label is the row's name or fallback text, a separator, then its relation
                    ' symbol.
                    vOut(1) = aVariables(i).sCorrNum & StringTable.ReadString(193492) & aVariables(i).EQSymbol
                    vOut(2) = ListSamples.FormatNumberValue(aVariables(i).Constant, cFormats(1))
                    vOut(3) = ListSamples.FormatNumberValue(dValue, cFormats(2))
                    vOut(4) = ListSamples.FormatNumberValue(aVariables(i).DualValue, cFormats(2))

                    AutoReportModule.AppendValues(vOut(1), 0, vOut(2), 0, vOut(3), 0, vOut(4), 0, ChartOptions, "", 0)

                End If

            Next i

            AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        End Sub

        ''' <summary>
        ''' Prints the constraint coefficient matrix, one row per constraint and one column per
        ''' variable, with the constant in an extra last column.
        ''' </summary>
        Private Sub ComputeResults3()

            Dim M(,) As Double
            Dim MatPrintType As MatrixPrintHelpers.MatPrintType

            MatrixPrintHelpers.ResetPrintOptions(MatPrintType)

            MatPrintType.Page = ChartOptions.Ptt

            AutoReportModule.SetTabs(aRuler(4), 7, 0.5, 2, 3, 4, 5, 6, 6.75, 0, 1, 1, 1, 1, 1, 1)

            Dim row, c, i, countColumns, n, CountX As Integer

            ' Registers section 4 in the shared section list that BuildReport later reads.
            AutoReportModule.WriteSectionList(4, 4, iSectionCount, sections)

            MatPrintType.SectionTitle = StringTable.ReadString(746023)

            MatPrintType.Dbl = iDoubleSpace

            'Number of headers used for the data array
            MatPrintType.NumHeaders = 1

            'Bold the headers
            MatPrintType.BoldHeaders = True

            MatPrintType.UnderlineHeaders = False

            MatPrintType.CornerText1 = StringTable.ReadString(1204295)

            MatPrintType.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount

            MatPrintType.MaxColumns = 6

            MatPrintType.LabelRuler = aRuler(4)

            MatPrintType.DataRuler = aRuler(4)

            ' Reserves room on the sheet for a few header lines plus one line per kept row.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + iDataCount

            For c = 1 To 6
                MatPrintType.ColFormat(c) = cFormats(1)
            Next c

            MatPrintType.MatFormat = 1

            ' One extra column holds each constraint's constant.
            MatPrintType.NumColumns = iColumn8Ptr + 1
            MatPrintType.NumRows = iDataCount

            ReDim tRowLabels(iDataCount)

            ReDim tColLabels(iColumn8Ptr + 1)

            row = 0

            ' This first pass counts the constraint rows and builds their labels; NumRows is then
            ' reduced from iDataCount to that count.
            For i = 1 To iDataCount

                Select Case aVariables(i).EQType
                    Case 1
                    Case 2
                    Case 3
                    Case Else
                        Continue For
                End Select

                row = row + 1
                tRowLabels(row) = aVariables(i).sCorrNum & StringTable.ReadString(193492) & aVariables(i).EQSymbol

            Next i

            MatPrintType.NumRows = row

            tColLabels(iColumn8Ptr + 1) = StringTable.ReadString(1204320)

            For countColumns = 1 To iColumn8Ptr
                tColLabels(countColumns) = cColNames(countColumns)
            Next countColumns

            'Fill the matrix with the values to print
            ReDim M(row, iColumn8Ptr + 1)

            ' The second pass visits the same rows in the same order, so each matrix row lines up
            ' with its label.
            row = 0

            For n = 1 To iDataCount

                With aVariables(n)

                    Select Case .EQType
                        Case 1
                        Case 2
                        Case 3
                        Case Else
                            Continue For
                    End Select

                    row = row + 1

                    M(row, iColumn8Ptr + 1) = .Constant

                    For CountX = 1 To iColumn8Ptr
                        M(row, CountX) = .Coefficients(CountX)
                    Next CountX

                End With

            Next n

            AutoReportModule.FillMatrixTable(0, MatPrintType, M, tRowLabels, tColLabels, cColNames, ChartOptions, MatrixPrintHelpers.Defaults.Center)

            ' Zeroes the matrix after it has been printed.
            Array.Clear(M, 0, M.Length)

        End Sub

    End Class
End Namespace
