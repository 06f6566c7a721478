' Builds a linear-programming report from the data sheet. It reads a set of coefficient variables,
' one constraint-type column and one right-hand-side column from panel settings, sorts the
' qualifying rows into one objective and a group of constraints, and lays them into a simplex
' tableau that SimplexSolver solves. BuildReport is the entry point: it validates the settings and
' then runs DefineRulers, BuildDataRows and WriteReport in that order, because each step reads
' fields set by the one before. Failures found while gathering rows are passed back in
' errorMessage, which BuildReport checks before writing. The solved tableau and its basis arrays
' are shared by every section writer, and WriteTableauReport rearranges the tableau in place, so
' it runs last.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
''' <summary>
''' All state is kept in instance fields rather than passed between methods, so one instance holds
''' one report run at a time.
''' </summary>
Friend NotInheritable Class SensitivityReport
    ''' <summary>
    ''' Row 1 is the objective, rows 2 and onward are constraints grouped as less-than, then
    ''' greater-than, then equal. Column 1 holds the right-hand side and columns 2 to numVars+1 hold
    ''' the coefficients, with constraint coefficients stored negated until WriteTableauReport
    ''' reorders them.
    ''' </summary>
    Dim tableau(,) As Double
    Dim coefficient As Double
    ''' <summary>
    ''' Indexes 1 to numVars are the chosen coefficient columns; BuildReport appends the
    ''' right-hand-side column at numVars+1 and the type column at numVars+2.
    ''' </summary>
    Dim varList() As Integer
    Dim varLabels() As String
    Dim columnLabels() As String
    ''' <summary>
    ''' Holds 2 or 0, the inverse of the panel setting, and is passed to every formatter and matrix
    ''' printer.
    ''' </summary>
    Dim doubleFormat As Integer
    ''' <summary>
    ''' Number masks by section: 1 for data, 2 for solution, 3 for constraints, 4 for tableau; index
    ''' 0 is unused.
    ''' </summary>
    Dim formats(4) As String
    Dim tolerance As Double
    Dim errorMessage As String
    Dim panelForm As ZENDEZO.PanelFrm
    Dim report As Reporting2.HeType
    ''' <summary>
    ''' Maps a tableau row to the index in rows that filled it, so rowOrder(1) locates the objective
    ''' row.
    ''' </summary>
    Dim rowOrder() As Integer
    ''' <summary>
    ''' basisRows(k) is the variable index that is basic in tableau row k+1; values above numVars
    ''' refer to slack or added columns.
    ''' </summary>
    Dim basisRows() As Integer
    ''' <summary>
    ''' basisColumns(k) is the variable index that owns tableau column k+1, which is the column for
    ''' nonbasic values.
    ''' </summary>
    Dim basisColumns() As Integer
    Dim lineCount As Integer
    Dim typeVarNo As Integer
    ''' <summary>
    ''' One entry per accepted data row, holding its group (0 objective, 1 less-than, 2
    ''' greater-than, 3 equal), sheet row number, right-hand side and coefficient array.
    ''' </summary>
    Dim rows() As Calculation.DataSeries
    Dim typeVarList() As Integer
    Dim numConstraints As Integer
    Dim numLessThan As Integer
    Dim numGreaterThan As Integer
    Dim numEqual As Integer
    Dim maxColumn As Integer
    Dim maxVarNo As Integer
    Dim minColumn As Integer
    Dim bounds() As Double
    Dim maxDim As Integer
    Dim matPrint As MatrixPrintHelpers.MatPrintType
    Dim numVars As Integer
    Dim nonZeroCount As Integer
    Dim numTypeVars As Integer
    Dim missingCount As Integer
    Dim numRows As Integer
    Dim numRhsVars As Integer
    Dim totalVars As Integer
    Dim panelObjects() As Reporting2.PanelObjType
    Dim numObjectives As Integer
    Dim one As Double
    Dim cells() As Object
    Dim objectiveTotal As Double
    Dim solution() As Double
    Dim spareIndices() As Integer
    Dim solveStatus As Integer
    Dim rhsValue As Double
    Dim rhsVarNo As Integer
    Dim rowLabels() As String
    Dim numObs As Integer
    Dim texts() As String
    Dim constraintType As Integer
    Dim rulers(9) As Reporting2.RulerType
    Dim rhsVarList() As Integer
    Dim sectionCount As Integer
    Dim sectionList(1) As Reporting2.SectionListType
    Dim showConstraints As Integer
    Dim showTableau As Integer
    Dim showData As Integer
    Dim showSolution As Integer
    Dim sectionIndex As Integer
    Dim typeLabel As String
    Dim spareValues() As Double
    Dim axisInfo As Reporting2.AxisInfo
    Dim labelOption As Integer
    Dim spareLabels() As String
    ''' <summary>
    ''' Parallel to varList; the last two entries describe the right-hand-side and type columns, and
    ''' their IsMissing flags gate each row in BuildDataRows.
    ''' </summary>
    Dim varInfo() As Values.ValueType
    Dim captions(4) As String
    ''' <summary>
    ''' Sized to the largest column number in varList, so it can be indexed directly by a VarNo.
    ''' </summary>
    Dim rowValues() As Object
    Dim spareRowValues() As Object

    ''' <summary>
    ''' Reads the panel settings, validates them and drives the build. Runtime errors jump to L1,
    ''' which shows a generic error and resumes at L0 to restore the output view. Validation
    ''' failures jump to L2, which shows errorMessage instead.
    ''' </summary>
    Friend Sub BuildReport(ByRef procId As Integer, ByRef objects() As Reporting2.PanelObjType, ByRef form As ZENDEZO.PanelFrm)
        Dim formatIndex As Integer
        Dim formatOption As Integer
        Dim varIndex As Integer
        panelObjects = objects
        panelForm = form
        AutoReportModule.InitRuler(report.TitleRuler)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        On Error GoTo L1
        ' texts holds this procedure's localized messages; indexes 5 to 23 are used below as
        ' error, title and header text.
        StringTables2.LoadStringTable(procId, texts)
        ' Panel objects 1, 2 and 3 carry the coefficient variables, the type variable and the
        ' right-hand-side variable, each parsed into a count and a 1-based list.
        With panelObjects(1)
            SpecParser.ParseIndexList(1, .V(0), GlobalSettings.FirstRowIndex, _
                numVars, varList, False, "")
        End With
        With panelObjects(2)
            SpecParser.ParseIndexList(1, .V(0), GlobalSettings.FirstRowIndex, _
                numTypeVars, typeVarList, False, "")
        End With
        With panelObjects(3)
            SpecParser.ParseIndexList(1, .V(0), GlobalSettings.FirstRowIndex, _
                numRhsVars, rhsVarList, False, "")
        End With
        showData = CInt(panelObjects(13).V(0))
        showSolution = CInt(panelObjects(14).V(0))
        showConstraints = CInt(panelObjects(10).V(0))
        showTableau = CInt(panelObjects(11).V(0))
        doubleFormat = CInt(panelObjects(12).V(0))
        tolerance = SpecialFunctions.ToDouble2(panelObjects(15).V(0))
        ' Flips the setting: a panel value of 0 gives 2, and any other value gives 0.
        If doubleFormat = 0 Then
            doubleFormat = 2
        Else
            doubleFormat = 0
        End If
        ' Panel objects 6 to 9 choose the masks for formats(1) to formats(4). Option 0 takes a
        ' default mask that depends on doubleFormat; option n builds a mask with precision index
        ' n-1, so option 3 passes 2.
        For formatIndex = 1 To 4
            formatOption = CInt(panelObjects(formatIndex + 5).V(0))
            Select Case formatOption
                Case 0
                    If doubleFormat = 2 Then
                        formats(formatIndex) = StringTable.ReadString(181898)
                    Else
                        formats(formatIndex) = StringTable.ReadString(2885)
                    End If
                Case Else
                    formats(formatIndex) = CurveFitting.BuildNumberMask(formatOption - 1, 20, True)
            End Select
        Next
        ' Exactly one type column and one right-hand-side column are required, plus at least one
        ' coefficient variable.
        If numTypeVars <> 1 Then
            errorMessage = texts(5)
            GoTo L2
        End If
        If numRhsVars <> 1 Then
            errorMessage = texts(6)
            GoTo L2
        End If
        If numVars < 1 Then
            errorMessage = texts(7)
            GoTo L2
        End If
        typeVarNo = typeVarList(1)
        rhsVarNo = rhsVarList(1)
        ListSamples.LoadDefaultSizes(labelOption, 0)
        ' With both counts checked as 1, totalVars is numVars+2; for example, 3 variables give 5
        ' entries, where entry 4 is the right-hand side and entry 5 is the type.
        totalVars = numVars + numTypeVars + numRhsVars
        ' Preserve keeps the parsed coefficient columns at 1 to numVars before the two extra
        ' columns are added.
        ReDim Preserve varList(totalVars)
        varList(numVars + 2) = typeVarList(1)
        varList(numVars + 1) = rhsVarList(1)
        ReDim varLabels(totalVars)
        ReDim varInfo(totalVars)
        ' Tracks the highest column number so rowValues can hold every referenced column.
        maxVarNo = 1
        For varIndex = 1 To totalVars
            varLabels(varIndex) = Trim(ProcDataHelpers.FormatValueLabel(labelOption, _
                0, 0, varList(varIndex)))
            varInfo(varIndex).VarNo = varList(varIndex)
            If varInfo(varIndex).VarNo > maxVarNo Then
                maxVarNo = varInfo(varIndex).VarNo
            End If
        Next
        ReDim rowValues(maxVarNo)
        ' The type column is read as text so its entries can be matched against the type names
        ' below.
        varInfo(totalVars).InternalType = ZENDEZO.Enums._InternalType.Text
        AutoReportModule.ResetDocumentState(report)
        DefineRulers()
        MatrixPrintHelpers.MapTriangularIndexSafe(totalVars, (totalVars), _
            minColumn, maxColumn)
        BuildDataRows()
        ' BuildDataRows reports rejection only through errorMessage, so this check must follow it
        ' before anything is written.
        If Len(errorMessage) > 0 Then GoTo L2
        WriteReport()
        AutoReportModule.ReadSectionList(sectionIndex, sectionCount, _
            sectionList, texts)
        panelForm.BuildProcSettingsReport(1, report)
L0:
        AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
L1:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume L0
L2:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(errorMessage)
    End Sub

    ''' <summary>
    ''' Scans every visible data row, keeps those with a known type and at least one nonzero
    ''' coefficient, then builds the tableau and solves it. It returns early, with errorMessage set,
    ''' on a negative right-hand side, when no rows qualify, or when there is not exactly one
    ''' objective row.
    ''' </summary>
    Private Sub BuildDataRows()
        Dim nextLess As Integer
        Dim nextGreater As Integer
        Dim nextEqual As Integer
        Dim obs As Integer
        Dim typeText As String
        Dim varIndex As Integer
        Dim colIndex As Integer
        Dim tableRow As Integer
        Dim rowIndex As Integer
        Dim col As Integer
        Dim lateArgs() As Object
        Dim copyBack() As Boolean
        Dim typeValue As Object
        ' rows starts at the full observation count as an upper bound and is trimmed to numRows
        ' after the scan.
        numObs = ProcDataHelpers.GetNonEmptyRowCount()
        ReDim rows(numObs)
        numRows = 0
        numObjectives = 0
        numLessThan = 0
        numGreaterThan = 0
        numEqual = 0
        For obs = 1 To numObs
            ' Every 1000 rows, it gives the user a chance to cancel and writes a progress note.
            If obs Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(panelForm.RichTextBox_Notes, _
                    StringTable.ReadString(570508) & obs)
            End If
            If FilterEvaluator.CanShowRow(obs, True) Then
                ProcDataHelpers.LoadRowValuesOrBlank(obs, totalVars, varInfo, _
                    rowValues, missingCount)
                ' A row is skipped when every column is missing or its type entry (the last
                ' varInfo entry) is missing.
                If missingCount < totalVars Then
                    If CType(varInfo(totalVars).IsMissing, _
                        Integer) = 0 Then
                        lateArgs = New Object() {rowValues(typeVarNo)}
                        copyBack = New Boolean() {True}
                        ' Calls a late-bound member of Strings, named by the string table, on the
                        ' type cell; if that member writes its argument back, copyBack keeps
                        ' rowValues in step.
                        typeValue = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), _
                            lateArgs, Nothing, Nothing, copyBack)
                        If copyBack(0) Then rowValues(typeVarNo) = lateArgs(0)
                        typeText = Trim(CStr(typeValue))
                        ' Several spellings map to each constraint kind: 0 is the objective, 1
                        ' less-than, 2 greater-than and 3 equal. Any other text gives -1 and the
                        ' row is ignored.
                        Select Case typeText
                            Case StringTable.ReadString(517306)
                                constraintType = 0
                            Case StringTable.ReadString(1202715), StringTable.ReadString(244246), StringTable.ReadString(397904), StringTable.ReadString(1202720), StringTable.ReadString(306717)
                                constraintType = 1
                            Case StringTable.ReadString(1202725), StringTable.ReadString(244249), StringTable.ReadString(397909), StringTable.ReadString(1202730), StringTable.ReadString(372941)
                                constraintType = 2
                            Case StringTable.ReadString(1202735), StringTable.ReadString(435369)
                                constraintType = 3
                            Case Else
                                constraintType = -1
                        End Select
                        If constraintType >= 0 Then
                            ' Constraints need a right-hand side; the objective row is accepted
                            ' without one, and its right-hand side is forced to 0.
                            If CType(varInfo(totalVars - 1).IsMissing, _
                                Integer) = 0 Or constraintType = 0 Then
                                rhsValue = CDbl(rowValues(rhsVarNo))
                                If constraintType = 0 Then rhsValue = 0
                                nonZeroCount = 0
                                ' A row whose available coefficients are all zero adds nothing to
                                ' the model and is dropped.
                                For varIndex = 1 To numVars
                                    If CType(varInfo(varIndex).IsMissing, Integer) = 0 Then
                                        If rowValues(varInfo(varIndex).VarNo) _
                                            <> 0 Then nonZeroCount = nonZeroCount + 1
                                    End If
                                Next
                                If nonZeroCount > 0 Then
                                    ' A negative right-hand side stops the whole build, because
                                    ' the tableau below assumes nonnegative right-hand sides.
                                    If rhsValue < 0 Then
                                        errorMessage = texts(8)
                                        Exit Sub
                                    End If
                                    numRows = numRows + 1
                                    rows(numRows).Group = constraintType
                                    Select Case constraintType
                                        Case 0
                                            numObjectives = numObjectives + 1
                                        Case 1
                                            numLessThan = numLessThan + 1
                                        Case 2
                                            numGreaterThan = numGreaterThan + 1
                                        Case 3
                                            numEqual = numEqual + 1
                                    End Select
                                    rows(numRows).RowNumber = obs
                                    rows(numRows).Rhs = rhsValue
                                    ' Missing coefficients keep the array default of 0.
                                    ReDim rows(numRows).Coefficients(numVars)
                                    For colIndex = 1 To numVars
                                        If CType(varInfo(colIndex).IsMissing, Integer) = 0 Then
                                            rows(numRows).Coefficients(colIndex) = CDbl(rowValues(varInfo(colIndex).VarNo))
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
        If numRows <= 0 Then
            errorMessage = texts(9)
            Exit Sub
        End If
        ReDim Preserve rows(numRows)
        ' Exactly one objective row is allowed; zero or several objective rows each give their own
        ' message.
        If numObjectives = 0 Then
            errorMessage = texts(10)
            Exit Sub
        End If
        If numObjectives > 1 Then
            errorMessage = texts(11)
            Exit Sub
        End If
        numConstraints = numLessThan + numGreaterThan + numEqual
        maxDim = numConstraints + 2
        If maxDim < numVars + 1 Then maxDim = numVars + 1
        ' This holds rows 0 to numConstraints+2 and columns 0 to numVars+1; index 0 is unused and
        ' the spare last row is left for the solver.
        ReDim tableau(numConstraints + 2, numVars + 1)
        ' These are the starting rows for each group. For example, with 2 less-than and 1
        ' greater-than row, less-than rows fill rows 2 and 3, greater-than rows start at 4, and
        ' equal rows start at 5.
        nextLess = 2
        nextGreater = numLessThan + 2
        nextEqual = numLessThan + numGreaterThan + 2
        ReDim rowOrder(numConstraints + 2)
        For rowIndex = 1 To numRows
            tableRow = 0
            Select Case rows(rowIndex).Group
                Case 0
                    tableRow = 1
                Case 1
                    tableRow = nextLess
                    nextLess = nextLess + 1
                Case 2
                    tableRow = nextGreater
                    nextGreater = nextGreater + 1
                Case Else
                    tableRow = nextEqual
                    nextEqual = nextEqual + 1
            End Select
            tableau(tableRow, 1) = rows(rowIndex).Rhs
            rowOrder(tableRow) = rowIndex
            For col = 1 To numVars
                ' Constraint coefficients are stored negated while the objective keeps its signs;
                ' WriteTableauReport reverses this for display.
                If tableRow > 1 Then
                    tableau(tableRow, col + 1) = -rows(rowIndex).Coefficients(col)
                Else
                    tableau(tableRow, col + 1) = rows(rowIndex).Coefficients(col)
                End If
            Next
        Next
        ReDim basisColumns(numVars)
        ReDim basisRows(numConstraints)
        ' The solver fills tableau, solveStatus and both basis arrays, which every report section
        ' reads afterwards.
        SimplexSolver.SolveSimplex(tableau, numConstraints, numVars, _
            numLessThan, numGreaterThan, numEqual, tolerance, solveStatus, basisColumns, basisRows)
    End Sub

    ''' <summary>
    ''' Writes the selected sections in a fixed order. The tableau section must stay last, because
    ''' it shifts and re-signs the shared tableau that the solution and constraint sections read.
    ''' </summary>
    Private Sub WriteReport()
        report.Ptt.Title = texts(1)
        StyleMapper.AppendLine(panelForm.RichTextBox_Notes, _
            texts(2))
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
        If showData <> 0 Then WriteDataReport()
        If showSolution <> 0 Then WriteSolutionReport()
        If showConstraints <> 0 Then WriteConstraintReport()
        If showTableau <> 0 Then WriteTableauReport()
    End Sub

    ''' <summary>
    ''' Writes one line per variable with its optimal value, objective coefficient, column entry
    ''' from the objective row and a status label, then the objective total and a status footer.
    ''' </summary>
    Private Sub WriteSolutionReport()
        Dim varIndex As Integer
        Dim k As Integer
        lineCount = 0
        objectiveTotal = 0
        For varIndex = 1 To numVars
            ' Headers are written only before the first line, so an empty variable list writes
            ' only the total.
            If lineCount = 0 Then
                StyleMapper.AppendLine(panelForm.RichTextBox_Notes, texts(2))
                AutoReportModule.ApplyRulerJustifications(rulers(2), report)
                AutoReportModule.SetReportTitleOnly(texts(12), 0, report)
                AutoReportModule.Invoke("", 0, texts(13), 0, texts(14), 0, _
                    texts(15), 0, report)
                AutoReportModule.Invoke(texts(16), 0, texts(17), 0, texts(18), 0, texts(18), 0, texts(19), 0, _
                    report)
            End If
            lineCount = lineCount + 1
            ReDim cells(5)
            cells(1) = varLabels(varIndex)
            cells(2) = 0
            cells(3) = rows(rowOrder(1)).Coefficients(varIndex)
            cells(4) = 0
            ' The default status label is replaced below with a different one when the variable is
            ' found basic in some row.
            cells(5) = StringTable.ReadString(1204327)
            maxDim = numVars
            If numConstraints > numVars Then maxDim = numConstraints
            ' Scans up to the larger of the row and column counts. At each k it checks basic row k
            ' first, then column k, and stops at the first match. A basic variable takes its value
            ' from the right-hand side of row k+1; a nonbasic one takes its objective-row entry
            ' from column k+1.
            For k = 1 To maxDim
                If k <= numConstraints Then
                    If basisRows(k) = varIndex Then
                        cells(5) = StringTable.ReadString(1204346)
                        cells(2) = tableau(k + 1, _
                            1)
                        ' Adds value times objective coefficient. For example, a value of 4 and a
                        ' coefficient of 3 add 12; nonbasic variables keep a value of 0 and add
                        ' nothing.
                        objectiveTotal = objectiveTotal + cells(2) * _
                            cells(3)
                        Exit For
                    End If
                End If
                If k <= numVars Then
                    If basisColumns(k) = varIndex Then
                        cells(4) = tableau(1, k + _
                            1)
                        Exit For
                    End If
                End If
            Next
            AutoReportModule.AppendValues(cells(1), 0, ListSamples.FormatNumberValue(cells(2), _
                formats(2)), doubleFormat, _
                ListSamples.FormatNumberValue(cells(3), formats(2)), doubleFormat, _
                ListSamples.FormatNumberValue(cells(4), formats(2)), doubleFormat, _
                cells(5), 0, report, "", _
                0)
        Next
        AutoReportModule.AppendValues(StringTable.ReadString(1204357), 0, ListSamples.FormatNumberValue(objectiveTotal, _
            formats(2)), doubleFormat, report, _
            "", 0)
        ' A status of 1 or -1 adds its matching footer; any other status adds none.
        If solveStatus = 1 Then
            AutoReportModule.AddFooterText(texts(20), 0, report, _
                0)
        ElseIf solveStatus = -1 Then
            AutoReportModule.AddFooterText(texts(21), 0, report, _
                0)
        End If
        AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Left, _
            True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, _
            1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' Lists each constraint row with its type, right-hand side, left-hand side at the solution and
    ''' a readable expression. The solution values come from the same basis lookup as the solution
    ''' section.
    ''' </summary>
    Private Sub WriteConstraintReport()
        Dim varIndex As Integer
        Dim k As Integer
        Dim rowIndex As Integer
        Dim rowTotal As Double
        Dim j As Integer
        ' one is compared with coefficients so that unit coefficients print as a bare label or as
        ' a sign plus label.
        one = 1
        lineCount = 0
        objectiveTotal = 0
        ReDim solution(numVars)
        ' Variables not basic in any row keep a value of 0.
        For varIndex = 1 To numVars
            For k = 1 To numConstraints
                If basisRows(k) = varIndex Then
                    solution(varIndex) = tableau(k + 1, _
                        1)
                    Exit For
                End If
            Next
        Next
        For rowIndex = 1 To numRows
            ' Group 0 is the objective row and is skipped.
            If rows(rowIndex).Group > 0 Then
                If lineCount = 0 Then
                    StyleMapper.AppendLine(panelForm.RichTextBox_Notes, texts(2))
                    AutoReportModule.ApplyRulerJustifications(rulers(3), report)
                    AutoReportModule.SetReportTitleOnly(texts(22), 0, report)
                    AutoReportModule.Invoke(StringTable.ReadString(525881), 0, "", 0, "", 0, texts(13), 0, "", 0, _
                        report)
                    AutoReportModule.Invoke(StringTable.ReadString(834490), 0, StringTable.ReadString(455684), 0, StringTable.ReadString(1204320), 0, StringTable.ReadString(1204320), 0, texts(23), _
                        0, report)
                End If
                lineCount = lineCount + 1
                ReDim cells(5)
                rowTotal = 0
                cells(5) = ""
                ' rowTotal sums coefficient times value. For example, coefficients 2 and -1 with
                ' values 3 and 1 give 2*3 - 1*1 = 5.
                For j = 1 To numVars
                    cells(1) = rows(rowIndex).RowNumber
                    coefficient = rows(rowIndex).Coefficients(j)
                    rowTotal = rowTotal + coefficient * solution(j)
                    If coefficient <> 0 Then
                        ' Later terms get a separator read from the string table by sign, followed
                        ' by the magnitude, and a magnitude of 1 is omitted. For the first term, a
                        ' coefficient of 1 prints only the label and other values keep their sign.
                        ' For example, 1 and -3 with labels A and B give A, the negative
                        ' separator, then 3B.
                        If Len(cells(5)) > 0 Then
                            If coefficient = one Then
                                cells(5) = cells(5) & StringTable.ReadString(393449) & _
                                    varLabels(j)
                            ElseIf coefficient = -one Then
                                cells(5) = cells(5) & StringTable.ReadString(295317) & _
                                    varLabels(j)
                            ElseIf coefficient < 0 Then
                                cells(5) = cells(5) & StringTable.ReadString(295317) & _
                                    CSng(System.Math.Abs(coefficient)) & varLabels(j)
                            Else
                                cells(5) = cells(5) & StringTable.ReadString(393449) & _
                                    CSng(coefficient) & varLabels(j)
                            End If
                        Else
                            If coefficient = one Then
                                cells(5) = varLabels(j)
                            ElseIf coefficient = -one Then
                                cells(5) = StringTable.ReadString(295317) & varLabels(j)
                            Else
                                cells(5) = cells(5) & CSng(coefficient) & _
                                    varLabels(j)
                            End If
                        End If
                    End If
                Next
                ' The expression is cut to 40 characters to fit its column.
                If Len(cells(5)) > 40 Then cells(5) = Left(CStr(cells(5)), 40)
                Select Case rows(rowIndex).Group
                    Case 1
                        cells(2) = StringTable.ReadString(397904)
                    Case 2
                        cells(2) = StringTable.ReadString(397909)
                    Case Else
                        cells(2) = StringTable.ReadString(241810)
                End Select
                cells(3) = rows(rowIndex).Rhs
                cells(4) = rowTotal
                AutoReportModule.AppendValues(cells(1), 0, cells(2), 0, ListSamples.FormatNumberValue(cells(3), _
                    formats(3)), doubleFormat, ListSamples.FormatNumberValue(cells(4), formats(3)), doubleFormat, _
                    cells(5), 0, report, "", _
                    0)
            End If
        Next
        AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Left, _
            True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, _
            1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' Prints the accepted rows as a matrix of coefficients with the right-hand side as the last
    ''' column. Row labels join the sheet row number with a type label, so sheet row 12 as a
    ''' less-than row reads "12" followed by that label.
    ''' </summary>
    Private Sub WriteDataReport()
        Dim data(,) As Double
        Dim formatIndex As Integer
        Dim rowIndex As Integer
        Dim varIndex As Integer
        Dim dataRow As Integer
        Dim dataCol As Integer
        MatrixPrintHelpers.ResetPrintOptions(matPrint)
        matPrint.Page = report.Ptt
        AutoReportModule.WriteSectionList(4, 4, sectionCount, sectionList)
        matPrint.SectionTitle = texts(4)
        matPrint.Dbl = doubleFormat
        matPrint.NumHeaders = 1
        matPrint.BoldHeaders = -1
        matPrint.UnderlineHeaders = 0
        matPrint.CornerText1 = StringTable.ReadString(525881)
        matPrint.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        matPrint.MaxColumns = 6
        matPrint.LabelRuler = rulers(4)
        matPrint.DataRuler = rulers(4)
        ' Reserves space for the header and constraint lines before the table.
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + numConstraints
        For formatIndex = 1 To 6
            matPrint.ColFormat(formatIndex) = formats(1)
        Next formatIndex
        matPrint.MatFormat = 1
        matPrint.NumColumns = numVars + 1
        matPrint.NumRows = numRows
        ReDim rowLabels(numRows)
        ' columnLabels is sized to the larger of the variable and constraint counts, although only
        ' numVars+1 entries are filled.
        If numVars > numConstraints Then
            ReDim columnLabels(numVars + 1)
        Else
            ReDim columnLabels(numConstraints + 1)
        End If
        For rowIndex = 1 To numRows
            Select Case rows(rowIndex).Group
                Case 1
                    typeLabel = StringTable.ReadString(1204374)
                Case 2
                    typeLabel = StringTable.ReadString(1204381)
                Case 3
                    typeLabel = StringTable.ReadString(481406)
                Case 0
                    typeLabel = StringTable.ReadString(1204388)
                Case Else
                    typeLabel = StringTable.ReadString(1204403)
            End Select
            rowLabels(rowIndex) = Trim(CStr(rows(rowIndex).RowNumber)) & _
                typeLabel
        Next
        columnLabels(numVars + 1) = StringTable.ReadString(1204320)
        For varIndex = 1 To numVars
            columnLabels(varIndex) = varLabels(varIndex)
        Next
        ReDim data(numRows, numVars + 1)
        For dataRow = 1 To numRows
            For dataCol = 1 To numVars
                data(dataRow, dataCol) = rows(dataRow).Coefficients(dataCol)
            Next
            data(dataRow, numVars + 1) = rows(dataRow).Rhs
        Next
        AutoReportModule.FillMatrixTable(0, matPrint, data, rowLabels, columnLabels, varLabels, _
            report, MatrixPrintHelpers.Defaults.Center)
        ' The local copy is cleared after printing; the values in rows are untouched.
        Array.Clear(data, 0, data.Length)
    End Sub

    ''' <summary>
    ''' Prints the final tableau with basis labels. It reorders and re-signs tableau in place, so
    ''' any section that reads tableau must run before it.
    ''' </summary>
    Private Sub WriteTableauReport()
        Dim formatIndex As Integer
        Dim rowIndex As Integer
        Dim colIndex As Integer
        Dim firstValue As Double
        Dim tableRow As Integer
        Dim tableCol As Integer
        Dim negRow As Integer
        Dim negCol As Integer
        MatrixPrintHelpers.ResetPrintOptions(matPrint)
        matPrint.Page = report.Ptt
        AutoReportModule.WriteSectionList(3, 3, sectionCount, sectionList)
        matPrint.SectionTitle = texts(3)
        matPrint.Dbl = doubleFormat
        matPrint.NumHeaders = 1
        matPrint.BoldHeaders = -1
        matPrint.UnderlineHeaders = 0
        matPrint.NumColumns = numVars + 1
        matPrint.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        matPrint.MaxColumns = 6
        matPrint.LabelRuler = rulers(4)
        matPrint.DataRuler = rulers(4)
        matPrint.CornerText1 = StringTable.ReadString(145225)
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + numConstraints
        For formatIndex = 1 To 6
            matPrint.ColFormat(formatIndex) = formats(4)
        Next formatIndex
        matPrint.MatFormat = 1
        matPrint.NumRows = numConstraints + 1
        ReDim rowLabels(numConstraints + 1)
        ReDim columnLabels(numVars + 1)
        rowLabels(1) = StringTable.ReadString(341204)
        For rowIndex = 1 To numConstraints
            ' A basis index up to numVars names a variable; higher indexes get a prefix plus the
            ' offset past numVars. The subtraction happens before concatenation, so index 5 with
            ' numVars 3 prints the prefix and 2.
            If basisRows(rowIndex) <= numVars Then
                rowLabels(rowIndex + 1) = varLabels(basisRows(rowIndex))
            Else
                rowLabels(rowIndex + 1) = StringTable.ReadString(1204420) & basisRows(rowIndex) - numVars
            End If
        Next
        columnLabels(numVars + 1) = StringTable.ReadString(1204320)
        For colIndex = 1 To numVars
            If basisColumns(colIndex) <= numVars Then
                columnLabels(colIndex) = varLabels(basisColumns(colIndex))
            ElseIf basisColumns(colIndex) > numVars + numLessThan + numGreaterThan Then
                columnLabels(colIndex) = StringTable.ReadString(1204431) & basisColumns(colIndex) - _
                    (numVars + numLessThan + numGreaterThan)
            Else
                columnLabels(colIndex) = StringTable.ReadString(1204420) & basisColumns(colIndex) - numVars
            End If
        Next
        ' This shifts each row left by one so the right-hand side moves from column 1 to column
        ' numVars+1, matching columnLabels.
        For tableRow = 1 To numConstraints + 1
            firstValue = tableau(tableRow, 1)
            For tableCol = 1 To numVars
                tableau(tableRow, tableCol) = tableau(tableRow, tableCol + 1)
            Next
            tableau(tableRow, numVars + 1) = firstValue
        Next
        ' Negating the constraint rows undoes the sign flip from BuildDataRows; after the shift,
        ' only the coefficient columns are re-signed and the right-hand side keeps its sign.
        For negRow = 2 To numConstraints + 2
            For negCol = 1 To numVars
                tableau(negRow, negCol) = -tableau(negRow, negCol)
            Next
        Next
        AutoReportModule.FillMatrixTable(0, matPrint, tableau, rowLabels, columnLabels, varLabels, _
            report, MatrixPrintHelpers.Defaults.Center)
    End Sub

    ''' <summary>
    ''' Sets four rulers of seven tab stops each. rulers(2) lays out the solution section, rulers(3)
    ''' the constraint section, and rulers(4) both matrix sections.
    ''' </summary>
    Private Sub DefineRulers()
        AutoReportModule.SetTabs(rulers(1), 7, 0.5, 2, 2.75, 3.75, 4.75, 5.75, 6.75, 0, 0, 0, 0, 0, 0, 0)
        AutoReportModule.SetTabs(rulers(2), 7, 0.5, 2.5, 3.75, 5, 6.24, 7.25, 7.5, 0, 1, 1, 1, 0, 1, 1)
        AutoReportModule.SetTabs(rulers(3), 7, 0.5, 0.9, 2.25, 3.5, 3.7, 6.5, 7, 0, 0, 1, 1, 0, 0, 0)
        AutoReportModule.SetTabs(rulers(4), 7, 0.5, 2, 3, 4, 5, 6, 6.75, 0, 1, 1, 1, 1, 1, 1)
    End Sub
End Class
End Namespace
