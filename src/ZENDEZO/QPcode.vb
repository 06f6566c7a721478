Imports Reporting
Imports Extreme.Mathematics.Optimization
Imports Microsoft.VisualBasic.CompilerServices

Namespace ZENDEZO
Public NotInheritable Class QPcode

    ''' <summary>
    ''' RoundCoef indexes of the stored rows that hold linear constraints (row kinds 1, 2 and 3),
    ''' filled from position 1 up to ScCnt.
    ''' </summary>
    Dim SlackVarNCnt() As Integer
    ''' <summary>
    ''' Worksheet column numbers. Slots 1..NumCons are the decision-variable coefficient columns,
    ''' and RunOptimization appends the right-hand-side, direction, type and label columns after
    ''' them.
    ''' </summary>
    Dim VarLst() As Integer
    Dim VarName() As String
    Dim MatHead1() As String
    Dim LabelVarLst() As Integer
    Dim VarNameOld() As String
    Dim NumSoln As Integer
    ''' <summary>
    ''' Number format masks. Entry 1 formats input coefficients and entry 2 formats computed results
    ''' such as solution values and objective value.
    ''' </summary>
    Dim ConstNum(4) As String
    Dim ErrMsgStr As String
    Dim NotesPanel As PanelFrm
    Dim ChartOptions As Reporting2.HeType
    ''' <summary>
    ''' Worksheet columns that hold the quadratic coefficients, one per variable. RunOptimization
    ''' requires this count to equal NumCons.
    ''' </summary>
    Dim ObjVarLst() As Integer
    Dim ObjVarName() As String
    ''' <summary>
    ''' R is a row buffer indexed directly by worksheet column number. G holds one value descriptor
    ''' per quadratic coefficient column.
    ''' </summary>
    Dim R() As Object
    Dim G() As Values.ValueType
    ''' <summary>
    ''' Quadratic coefficient matrix, 1-based and NumObj by NumObj. Row i is read from worksheet row
    ''' i, and GenerateModel makes it symmetric where only one of a mirrored pair is set.
    ''' </summary>
    Dim CoefCfg(,) As Double
    Dim ObjNum As Integer
    ''' <summary>
    ''' One entry per kept worksheet row, at positions 1..ObjConCnt. Entry ConstCofCnt = ObjConCnt +
    ''' 1 holds the solver's solution values in CoefI.
    ''' </summary>
    Dim RoundCoef() As Calculation.DataSeries
    Dim DirVarLst() As Integer
    ''' <summary>
    ''' 0 keeps the coefficients as entered. 1 negates every linear and quadratic term, because the
    ''' model is always minimized; the reports negate the optimal value back.
    ''' </summary>
    Dim MinMaxCnt As Integer
    Dim ScCnt As Integer
    Dim NumCons As Integer
    Dim NumObj As Integer
    Dim NonZeroCnt As Integer
    Dim NumDirVar As Integer
    ''' <summary>
    ''' Count returned by the row loader for the current row. A row is processed only when it is
    ''' below NumConSolns.
    ''' </summary>
    Dim NumVarSolns As Integer
    Dim ObjConCnt As Integer
    Dim NumCoef As Integer
    Dim NumRhsVar As Integer
    Dim NumTypeVar As Integer
    Dim FreeVarCnt As Integer
    Dim NumConSolns As Integer
    ''' <summary>
    ''' Counts of rows of kind 0, 4 and 5. GenerateModel requires exactly one kind-0 row and at most
    ''' one of each of the others.
    ''' </summary>
    Dim ObjCnt As Integer = 0
    Dim ObjNCnt As Integer = 0
    Dim ObjZCnt As Integer = 0
    Dim ColumnTable() As Reporting2.PanelObjType
    Dim G1() As Object
    Dim OptObjVal As Double
    ''' <summary>
    ''' Read from panel entry 9. It selects which panel entry lists the quadratic columns and how
    ''' CoefCfg entries are scaled for the solver and the printed matrices.
    ''' </summary>
    Dim CoefFormat As Integer
    Dim RowHead() As String
    Dim TypeVarLst() As Integer
    ''' <summary>
    ''' RoundCoef index of the objective row (kind 0). Its CoefI values become the linear costs of
    ''' the variables.
    ''' </summary>
    Dim ObjSolnRow As Integer
    ''' <summary>
    ''' RoundCoef index of the kind-4 row, whose values become the lower bounds of the variables.
    ''' </summary>
    Dim NeqCnt As Integer
    ''' <summary>
    ''' RoundCoef index of the kind-5 row, whose values become the upper bounds of the variables.
    ''' </summary>
    Dim ZCnt As Integer
    ''' <summary>
    ''' Slot just past the stored rows that receives the solution vector.
    ''' </summary>
    Dim ConstCofCnt As Integer
    Dim MessageTable() As String
    ''' <summary>
    ''' Kind of the row being classified: 0 objective, 1/2/3 linear constraint by operator, 4 lower
    ''' bounds, 5 upper bounds, -1 skipped.
    ''' </summary>
    Dim RowType As Integer
    Dim RulerA(9) As Reporting2.RulerType
    Dim RhsVarLst() As Integer
    Dim SectRulerNo As Integer
    Dim sections(1) As Reporting2.SectionListType
    Dim SolnNumber As Integer
    Dim PrtSctn As Integer
    ''' <summary>
    ''' Status text chosen from the solver status after Solve, shown under the objective-value
    ''' section.
    ''' </summary>
    Dim ExtremaType As String
    Dim LabelMode As Integer
    Dim ObjCL() As String
    ''' <summary>
    ''' GT and RT work like G and R but cover all NumConSolns columns: coefficients, right-hand
    ''' side, direction, type and label.
    ''' </summary>
    Dim GT() As Values.ValueType
    Dim RT() As Object


    ''' <summary>
    ''' Parses the selected columns and rejects bad selections. It builds the label lists and value
    ''' buffers, has GenerateModel build and solve the model, then writes each report section whose
    ''' flag in the panel table is non-zero. Every validation failure jumps to MsgErrLine, which
    ''' shows ErrMsgStr and ends the Sub.
    ''' </summary>
    Friend Sub RunOptimization(ByRef RowNum As Integer, ByRef PanelObjA() As Reporting2.PanelObjType, ByRef PanelFrmL As PanelFrm)
        Dim i, j, CsCnt As Integer

        ColumnTable = PanelObjA
        NotesPanel = PanelFrmL

        AutoReportModule.InitRuler(ChartOptions.TitleRuler)

        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        ' GenerateModel and the report methods have no handler of their own, so a runtime error
        ' inside them also lands in ErrHandler.
        On Error GoTo ErrHandler

        ReDim MessageTable(23)

        ' Each call fills a count and a 1-based column list from one panel entry: 15 type, 1
        ' coefficients, 2 direction, 3 right-hand side and 24 label.
        SpecParser.ParseIndexList(1, ColumnTable(15).V(0), GlobalSettings.FirstRowIndex, NumTypeVar, TypeVarLst, False, "")
        SpecParser.ParseIndexList(1, ColumnTable(1).V(0), GlobalSettings.FirstRowIndex, NumCons, VarLst, False, "")
        SpecParser.ParseIndexList(1, ColumnTable(2).V(0), GlobalSettings.FirstRowIndex, NumDirVar, DirVarLst, False, "")
        SpecParser.ParseIndexList(1, ColumnTable(3).V(0), GlobalSettings.FirstRowIndex, NumRhsVar, RhsVarLst, False, "")
        SpecParser.ParseIndexList(0, ColumnTable(24).V(0), GlobalSettings.FirstRowIndex, NumCoef, LabelVarLst, False, "")

        CoefFormat = CInt(ColumnTable(9).V(0))
        ' Format 0 takes the quadratic columns from panel entry 4 and format 1 from entry 11. Any
        ' other value parses neither list, and NumObj keeps its earlier value.
        Select Case CoefFormat
            Case 0
                SpecParser.ParseIndexList(1, ColumnTable(4).V(0), GlobalSettings.FirstRowIndex, NumObj, ObjVarLst, False, "")
            Case 1
                SpecParser.ParseIndexList(1, ColumnTable(11).V(0), GlobalSettings.FirstRowIndex, NumObj, ObjVarLst, False, "")
        End Select


        MinMaxCnt = CInt(ColumnTable(23).V(0))

            ' Inverts the flag: 0 becomes 2 and any other value becomes 0. The result picks the
            ' default masks below and is passed to the matrix printer.
            NumSoln = CInt(ColumnTable(12).V(0))
            If NumSoln = 0 Then
                NumSoln = 2
            Else
                NumSoln = 0
            End If

            ' Panel entries 6 and 7 give the two masks. A zero entry picks a default mask by
            ' NumSoln; otherwise the count is reduced by one, so an entry of 3 builds
            ' BuildNumberMask(2, 20, True).
            For i = 1 To 2
                CsCnt = CInt(ColumnTable(i + 5).V(0))
                If CsCnt = 0 Then
                    If NumSoln = 2 Then
                    ConstNum(i) = StringTable.ReadString(181898)
                    Else
                    ConstNum(i) = StringTable.ReadString(2885)
                    End If
                Else
                    ConstNum(i) = CurveFitting.BuildNumberMask(CsCnt - 1, 20, True)
                End If
            Next i

        ' The row loader and classifier read only the first type, direction and right-hand-side
        ' column, so exactly one of each is required.
        If NumTypeVar <> 1 Then
            ErrMsgStr = StringTable.ReadString(1202425)
            GoTo MsgErrLine
        End If
        If NumDirVar <> 1 Then
            ErrMsgStr = StringTable.ReadString(1202502)
            GoTo MsgErrLine
        End If
        If NumRhsVar <> 1 Then
            ErrMsgStr = StringTable.ReadString(1202573)
            GoTo MsgErrLine
        End If
        If NumCons < 1 Then
            ErrMsgStr = StringTable.ReadString(871424)
            GoTo MsgErrLine
        End If
            ' CoefCfg is indexed by variable number on both axes, so there must be as many
            ' quadratic columns as decision variables.
            If NumObj <> NumCons Then
                ErrMsgStr = StringTable.ReadString(1308701)
                GoTo MsgErrLine
            End If
            ListSamples.LoadDefaultSizes(LabelMode, 0)

        ' Only the first label column is used.
        If NumCoef > 1 Then NumCoef = 1

        ' Four slots follow the coefficient columns so one row load brings back everything a row
        ' needs. With NumCons = 3, slot 4 is the right-hand side, 5 the direction, 6 the type and
        ' 7 the label.
        NumConSolns = NumCons + 4
        ReDim Preserve VarLst(NumConSolns)
        VarLst(NumCons + 1) = RhsVarLst(1)
        VarLst(NumCons + 2) = DirVarLst(1)
        VarLst(NumCons + 3) = TypeVarLst(1)
        If NumCoef = 1 Then
            VarLst(NumCons + 4) = LabelVarLst(1)
        Else
            ' Without a label column the label slot gets column 0. GenerateModel then builds a
            ' default label from the row number.
            VarLst(NumCons + 4) = 0
        End If

        ReDim VarName(NumConSolns)
        ReDim GT(NumConSolns)

            j = 1
            ' Tracks the largest column number so RT can be indexed by column number. For columns
            ' 2, 5 and 9, RT is sized to 9.
            For i = 1 To NumConSolns
                VarName(i) = Trim(ProcDataHelpers.FormatValueLabel(LabelMode, 0.0#, 0, VarLst(i)))
                GT(i).VarNo = VarLst(i)
                If GT(i).VarNo > j Then
                    j = GT(i).VarNo
                End If
            Next i
            ReDim RT(j)

        ' Direction, type and label cells are loaded as text, because GenerateModel compares them
        ' with strings. The right-hand-side slot keeps its default type.
        GT(NumCons + 2).InternalType = Enums._InternalType.Text
        GT(NumCons + 3).InternalType = Enums._InternalType.Text
        GT(NumCons + 4).InternalType = Enums._InternalType.Text

        ReDim ObjVarName(NumObj)
        ReDim G(NumObj)

            j = 1
            ' Same sizing rule as above, applied to the quadratic coefficient columns and R.
            For i = 1 To NumObj
                ObjVarName(i) = Trim(ProcDataHelpers.FormatValueLabel(LabelMode, 0.0#, 0, ObjVarLst(i)))
                G(i).VarNo = ObjVarLst(i)
                If G(i).VarNo > j Then
                    j = G(i).VarNo
                End If
            Next i
            ReDim R(j)

        AutoReportModule.ResetDocumentState(ChartOptions)

        AutoReportModule.SetTabs(RulerA(1), 7, 0.5, 2, 2.75, 3.75, 4.75, 5.75, 6.75 _
        , 0, 0, 0, 0, 0, 0, 0)

            ' Always a minimization. For maximization GenerateModel negates the coefficients
            ' instead of changing this setting.
            Dim Model As New Extreme.Mathematics.Optimization.QuadraticProgram()
            Model.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Minimum
            Call GenerateModel(Model)

        ' GenerateModel reports every rejection only by setting ErrMsgStr and returning early.
        If Len(ErrMsgStr) > 0 Then GoTo MsgErrLine

        ChartOptions.Ptt.Title = StringTable.ReadString(1308847)

        StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, StringTable.ReadString(824048))

        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
        ' Each panel flag turns on one report section. The order of these checks is the order of
        ' sections in the output.
        If ColumnTable(13).V(0) <> 0 Then
            Call ReportSoln_OptObjVal(Model.OptimalValue)
        End If

        If ColumnTable(14).V(0) <> 0 Then
            Call ReportSoln_ObjSolnVar()
        End If

        If ColumnTable(10).V(0) <> 0 Then
            Call ReportSoln_ObjSoln()
        End If

        If ColumnTable(17).V(0) <> 0 Then
            Call ReportSoln_ObjMat()
        End If

        If ColumnTable(21).V(0) <> 0 Then
            Call ReportSoln_ObjVar()
        End If

        Call AutoReportModule.ReadSectionList(PrtSctn, SectRulerNo, sections, MessageTable)
        NotesPanel.BuildProcSettingsReport(1, ChartOptions)

' The normal path and ErrHandler both finish here, which resets the output view and the cursor.
ExitProc:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub

ErrHandler:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume ExitProc

' Reached only by GoTo from a validation check. It shows the message and falls out of the Sub.
MsgErrLine:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(ErrMsgStr)
    End Sub

    ''' <summary>
    ''' Works in three phases. First it reads CoefCfg from the first NumObj worksheet rows. Then it
    ''' scans every row, classifies it, and stores objective, bound and constraint rows in
    ''' RoundCoef. Finally it adds variables, constraints and quadratic terms to Model, solves it,
    ''' and copies the solution into RoundCoef(ConstCofCnt). On bad input it sets ErrMsgStr and
    ''' exits before Solve.
    ''' </summary>
    Private Sub GenerateModel(ByRef Model As Extreme.Mathematics.Optimization.QuadraticProgram)
        Dim SolnObj As Object
        Dim DR1() As Double
        Dim i, j, ii, m As Integer
        Dim XC1, XC2, HeadExpr As String
        Dim dbl As Double
        Dim HybridFree As Integer
        Dim cbl, cbu As Double
        Dim ConsLab As String
        Dim ConsCoef() As Double
        Dim [Operator] As ConstraintType
        Dim LateArgs() As Object
        Dim CopyBack() As Boolean
        Dim LateRes As Object

        ' Worksheet row i supplies row i of the matrix, so the quadratic coefficients must sit in
        ' the first NumObj rows. Rows hidden by the filter, and missing or non-numeric cells,
        ' leave zeros.
        ReDim CoefCfg(NumObj, NumObj)
        For i = 1 To NumObj
            m = 0
            If FilterEvaluator.CanShowRow(i, True) = True Then
                ProcDataHelpers.LoadRowValuesOrBlank(i, NumObj, G, R, m)
                For ii = 1 To NumObj
                    If G(ii).IsMissing = 0 Then
                        If IsNumeric(R(G(ii).VarNo)) Then
                            CoefCfg(i, ii) = R(G(ii).VarNo)
                        Else
                            CoefCfg(i, ii) = 0.0#
                        End If
                    Else
                        CoefCfg(i, ii) = 0.0#
                    End If
                Next ii

            End If
        Next i


        ' The non-empty row count is an upper bound on how many rows can be stored. It sizes both
        ' RoundCoef and SlackVarNCnt.
        j = ProcDataHelpers.GetNonEmptyRowCount()
        ReDim RoundCoef(j)

        ObjConCnt = 0
        ObjSolnRow = 0
        NeqCnt = 0
        ZCnt = 0
        ScCnt = 0

        ReDim SlackVarNCnt(j)
        For ii = 1 To j
            ' Every 1000 rows the loop polls for cancellation and writes a progress line with the
            ' row number.
            If ii Mod 1000 = 0 Then
                Call ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, StringTable.ReadString(570508) & ii)
            End If

            If FilterEvaluator.CanShowRow(ii, True) = True Then

                ProcDataHelpers.LoadRowValuesOrBlank(ii, NumConSolns, GT, RT, NumVarSolns)
                ' A row needs a type cell. A row is also skipped when the loader's count is not
                ' below NumConSolns.
                If NumVarSolns < NumConSolns AndAlso GT(NumCons + 3).IsMissing = 0 Then

                    ' Calls a function of the VB Strings module, named by the string table, on the
                    ' direction cell through late binding. CopyBack writes any ByRef change back
                    ' into RT, and the result is trimmed into XC1.
                    LateArgs = New Object() {RT(DirVarLst(1))}
                    CopyBack = New Boolean() {True}
                    LateRes = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, CopyBack)
                    If CopyBack(0) Then RT(DirVarLst(1)) = LateArgs(0)
                    XC1 = Trim(CStr(LateRes))

                    LateArgs = New Object() {RT(TypeVarLst(1))}
                    CopyBack = New Boolean() {True}
                    LateRes = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, CopyBack)
                    If CopyBack(0) Then RT(TypeVarLst(1)) = LateArgs(0)
                    XC2 = Trim(CStr(LateRes))

                    HeadExpr = ""
                    ' The type text picks the row kind, and for one type the direction text then
                    ' picks a constraint operator (kinds 1, 2 and 3). HeadExpr holds the operator
                    ' text shown after the row label in reports. Unmatched text gives -1 and the
                    ' row is ignored.
                    Select Case XC2
                        Case StringTable.ReadString(517306)
                            RowType = 0
                        Case StringTable.ReadString(2922)
                            Select Case XC1
                                Case StringTable.ReadString(1202715), StringTable.ReadString(244246), StringTable.ReadString(397904), StringTable.ReadString(956782), StringTable.ReadString(1202720), StringTable.ReadString(306717), StringTable.ReadString(392776)
                                    HeadExpr = StringTable.ReadString(392776)
                                    RowType = 1
                                Case StringTable.ReadString(1202725), StringTable.ReadString(244249), StringTable.ReadString(397909), StringTable.ReadString(956787), StringTable.ReadString(1202730), StringTable.ReadString(372941), StringTable.ReadString(392293)
                                    RowType = 2
                                    HeadExpr = StringTable.ReadString(392293)
                                Case StringTable.ReadString(1202735), StringTable.ReadString(435369), StringTable.ReadString(241810)
                                    RowType = 3
                                    HeadExpr = StringTable.ReadString(241810)
                                Case Else
                                    RowType = -1
                            End Select
                        Case StringTable.ReadString(306717), StringTable.ReadString(1202740), StringTable.ReadString(526921)
                            RowType = 4
                            HeadExpr = StringTable.ReadString(392293)
                        Case StringTable.ReadString(42596), StringTable.ReadString(1202745), StringTable.ReadString(1202750)
                            RowType = 5
                            HeadExpr = StringTable.ReadString(392776)
                        Case Else
                            RowType = -1
                    End Select

                    If RowType <> -1 Then
                            HybridFree = 0
                            Select Case RowType
                                ' Constraint rows need a numeric right-hand side. dbl starts at
                                ' -1.7E+308 and keeps that value when the cell is missing or not
                                ' numeric, which aborts the whole build. Every other kind gets a
                                ' right-hand side of 0.
                                Case 1, 2, 3
                                    dbl = -1.7E+308
                                    If GT(NumCons + 1).IsMissing = 0 Then
                                        If IsNumeric(RT(RhsVarLst(1))) Then
                                            dbl = RT(RhsVarLst(1))
                                            HybridFree = 1
                                        End If
                                    End If
                                    If dbl = -1.7E+308 Then
                                        ErrMsgStr = StringTable.ReadString(1202755)
                                        Exit Sub
                                    End If
                                Case Else
                                    HybridFree = 1
                                    dbl = 0.0#
                            End Select
                            If HybridFree = 1 Then

                                ' Rows whose present coefficient cells are all zero are dropped. A
                                ' constraint 0·x1 + 0·x2 <= 5 never reaches the model, and an
                                ' all-zero objective row leads to the missing-objective error.
                                NonZeroCnt = 0
                                For m = 1 To NumCons
                                    If GT(m).IsMissing = 0 Then
                                        If RT(GT(m).VarNo) <> 0 Then
                                            NonZeroCnt = NonZeroCnt + 1
                                        End If
                                    End If
                                Next m

                                If NonZeroCnt > 0 Then
                                ObjConCnt = ObjConCnt + 1

                                With RoundCoef(ObjConCnt)
                                    ' Both fields record the worksheet row number the entry came
                                    ' from.
                                    .CoefNo = ii
                                    .ConsNo = ii
                                    .RHS = dbl
                                    .ConsType = RowType
                                    .Label = HeadExpr
                                    ' The label comes from the label column when it is non-empty;
                                    ' otherwise it is a fixed prefix plus the row number, such as
                                    ' the prefix followed by 12.
                                    If NumCoef = 1 Then
                                        .CoefStr = ProcDataHelpers.FormatValue(RT(GT(NumCons + 4).VarNo), GT(NumCons + 4).VarNo)
                                        If .CoefStr = "" Then
                                            .CoefStr = StringTable.ReadString(525881) & ii.ToString
                                        End If
                                    Else
                                        .CoefStr = StringTable.ReadString(525881) & ii.ToString
                                    End If

                                    ' A later row of kind 0, 4 or 5 overwrites the stored index,
                                    ' and the counts catch duplicates afterwards. cbl is the fill
                                    ' for missing cells. Bound rows use -1.7E+308 so the bound
                                    ' setup can tell missing cells apart, and it then replaces
                                    ' them with 0.
                                    Select Case RowType
                                        Case 0
                                            ObjSolnRow = ObjConCnt
                                            ObjCnt = ObjCnt + 1
                                            cbl = 0.0#
                                        Case 4
                                            NeqCnt = ObjConCnt
                                            ObjNCnt = ObjNCnt + 1
                                            cbl = -1.7E+308
                                        Case 5
                                            ZCnt = ObjConCnt
                                            ObjZCnt = ObjZCnt + 1
                                            cbl = -1.7E+308
                                        Case Else
                                            ScCnt = ScCnt + 1
                                            SlackVarNCnt(ScCnt) = ObjConCnt
                                            cbl = 0.0#
                                    End Select

                                    ' CoefI is 1-based, so slot 0 is unused.
                                    ReDim .CoefI(NumCons)
                                    For i = 1 To NumCons
                                        If GT(i).IsMissing = 0 Then
                                            .CoefI(i) = CDbl(RT(GT(i).VarNo))
                                        Else
                                            .CoefI(i) = cbl
                                        End If
                                    Next i
                                End With
                                End If
                            End If
                    End If
                End If
            End If
        Next ii

        ' At least one row of kind 1, 2 or 3 must survive. ScCnt counts only those rows.
        If ScCnt <= 0 Then
            ErrMsgStr = StringTable.ReadString(1202854)
            Exit Sub
        End If
        If ObjConCnt <= 0 Then
            ErrMsgStr = StringTable.ReadString(871588)
            Exit Sub
        End If

        ' One extra slot is added past the stored rows to receive the solution.
        ConstCofCnt = ObjConCnt + 1
        ReDim Preserve RoundCoef(ConstCofCnt)

        ' Exactly one objective row is required, and at most one lower-bound row and one
        ' upper-bound row.
        If ObjCnt = 0 Then
            ErrMsgStr = StringTable.ReadString(1308904)
            Exit Sub
        End If
        If ObjCnt > 1 Then
            ErrMsgStr = StringTable.ReadString(1308977)
            Exit Sub
        End If
        If ObjNCnt > 1 Then
            ErrMsgStr = StringTable.ReadString(1202897)
            Exit Sub
        End If
        If ObjZCnt > 1 Then
            ErrMsgStr = StringTable.ReadString(1202970)
            Exit Sub
        End If

        ' Four cases by which bound rows exist. Without bound rows, the library's default bounds
        ' apply. With only an upper row, each variable is bounded by 0 and that row's value. With
        ' only a lower row, the upper bound is Double.MaxValue. The linear cost is the
        ' objective-row coefficient, negated for maximization: a coefficient of 3 becomes -3.
        If ObjNCnt = 0 Then
            If ObjZCnt = 0 Then
                For i = 1 To NumCons
                    If MinMaxCnt = 0 Then
                        ' The variable name is a fixed prefix plus the index.
                        ' SetQuadraticCoefficient below must use the same names.
                        Dim x1 As LinearProgramVariable = Model.AddVariable(StringTable.ReadString(306732) & i.ToString(), RoundCoef(ObjSolnRow).CoefI(i))
                    Else
                        Dim x1 As LinearProgramVariable = Model.AddVariable(StringTable.ReadString(306732) & i.ToString(), -RoundCoef(ObjSolnRow).CoefI(i))
                    End If
                Next i
            Else
                cbl = 0.0#
                For i = 1 To NumCons
                    cbu = RoundCoef(ZCnt).CoefI(i)
                    If cbu = -1.7E+308 Then cbu = 0.0#
                    If MinMaxCnt = 0 Then
                        Dim x1 As LinearProgramVariable = Model.AddVariable(StringTable.ReadString(306732) & i.ToString() _
                                                                            , RoundCoef(ObjSolnRow).CoefI(i), cbl, cbu)
                    Else
                        Dim x1 As LinearProgramVariable = Model.AddVariable(StringTable.ReadString(306732) & i.ToString() _
                                                                            , -RoundCoef(ObjSolnRow).CoefI(i), cbl, cbu)
                    End If
                Next i
            End If
        Else
            If ObjZCnt = 0 Then
                cbu = System.Double.MaxValue
                For i = 1 To NumCons
                    cbl = RoundCoef(NeqCnt).CoefI(i)
                    If cbl = -1.7E+308 Then cbl = 0.0#
                    If MinMaxCnt = 0 Then
                        Dim x1 As LinearProgramVariable = Model.AddVariable(StringTable.ReadString(306732) & i.ToString() _
                                                                            , RoundCoef(ObjSolnRow).CoefI(i), cbl, cbu)
                    Else
                        Dim x1 As LinearProgramVariable = Model.AddVariable(StringTable.ReadString(306732) & i.ToString() _
                                                                            , -RoundCoef(ObjSolnRow).CoefI(i), cbl, cbu)
                    End If
                Next i
            Else
                For i = 1 To NumCons
                    cbl = RoundCoef(NeqCnt).CoefI(i)
                    If cbl = -1.7E+308 Then cbl = 0.0#
                    cbu = RoundCoef(ZCnt).CoefI(i)
                    If cbu = -1.7E+308 Then cbu = 0.0#
                    If MinMaxCnt = 0 Then
                        Dim x1 As LinearProgramVariable = Model.AddVariable(StringTable.ReadString(306732) & i.ToString() _
                                                                            , RoundCoef(ObjSolnRow).CoefI(i), cbl, cbu)
                    Else
                        Dim x1 As LinearProgramVariable = Model.AddVariable(StringTable.ReadString(306732) & i.ToString() _
                                                                            , -RoundCoef(ObjSolnRow).CoefI(i), cbl, cbu)
                    End If
                Next i
            End If
        End If

        ' Each linear constraint is copied from the 1-based CoefI into the 0-based array that
        ' Vector.Create expects. Kinds 1, 2 and 3 map to Equal, LessThanOrEqual and
        ' GreaterThanOrEqual, with the stored right-hand side.
        For i = 1 To ScCnt
            j = SlackVarNCnt(i)
            Select Case RoundCoef(j).ConsType
                Case 1, 2, 3
                Case Else
                    Continue For
            End Select


            ReDim ConsCoef(NumCons - 1)
            For ii = 1 To NumCons
                ConsCoef(ii - 1) = RoundCoef(j).CoefI(ii)
            Next ii

            ' Constraint names number constraints in the order they were found, not by worksheet
            ' row.
            ConsLab = StringTable.ReadString(2922) & i.ToString()
            Select Case RoundCoef(j).ConsType
                Case 1
                    [Operator] = ConstraintType.Equal
                Case 2
                    [Operator] = ConstraintType.LessThanOrEqual
                Case 3
                    [Operator] = ConstraintType.GreaterThanOrEqual
            End Select

            Dim x As LinearConstraint
            x = Model.AddLinearConstraint(ConsLab, Extreme.Mathematics.Vector.Create(Of Double)(ConsCoef), [Operator], RoundCoef(j).RHS)

        Next i

        ' Where only one of a mirrored pair is non-zero, it is copied to the other. If
        ' CoefCfg(1,2) = 4 and CoefCfg(2,1) = 0, both become 4. When both are non-zero they are
        ' left as entered, and only the upper-triangle value is sent next.
        For i = 1 To NumObj
            For ii = i To NumObj
                If i <> ii Then
                    dbl = CoefCfg(i, ii)
                    If CoefCfg(i, ii) <> 0.0# And CoefCfg(ii, i) = 0.0# Then CoefCfg(ii, i) = CoefCfg(i, ii)
                    If CoefCfg(ii, i) <> 0.0# And CoefCfg(i, ii) = 0.0# Then CoefCfg(i, ii) = CoefCfg(ii, i)
                End If
            Next ii
        Next i

        ' Only pairs with i <= ii are passed. Format 0 doubles the off-diagonal values only and
        ' format 1 doubles every value. With format 0, a11 = 3 and a12 = 4 are sent as 3 and 8;
        ' with format 1 they are sent as 6 and 8.
        For i = 1 To NumObj
            For ii = i To NumObj
                dbl = CoefCfg(i, ii)
                Select Case CoefFormat
                    Case 0
                        If i <> ii Then
                            dbl = 2.0# * dbl
                        End If
                    Case 1
                        dbl = 2.0# * dbl
                End Select

                ' Same sign flip as the linear costs, so the whole objective is negated for
                ' maximization.
                If MinMaxCnt = 1 Then dbl = -dbl

                Model.SetQuadraticCoefficient(StringTable.ReadString(306732) & i.ToString(), StringTable.ReadString(306732) & ii.ToString(), dbl)
            Next ii
        Next i

        SolnObj = Model.Solve()

        ' The status is read as an integer. Codes 1, 2, 4 and 5 each pick their own text, and any
        ' other code shares one text.
        SolnNumber = Model.Status
        Select Case SolnNumber
            Case 1
                ExtremaType = StringTable.ReadString(1203043)
            Case 2
                ExtremaType = StringTable.ReadString(1203128)
            Case 4
                ExtremaType = StringTable.ReadString(1203359)
            Case 5
                ExtremaType = StringTable.ReadString(1203428)
            Case Else
                ExtremaType = StringTable.ReadString(1203501)
        End Select

        ' Reads a property, named by the string table, from the solution object through late
        ' binding and casts it to a 0-based Double array.
        DR1 = CType(NewLateBinding.LateGet(SolnObj, Nothing, StringTable.ReadString(936456), New Object() {}, Nothing, Nothing, Nothing), Double())

        ' Sized to hold NumCons values at 1-based positions, so x(i) is at CoefI(i) like every
        ' other stored row.
        RoundCoef(ConstCofCnt).CoefI = New Double(NumCons + 1) {}

        For i = 1 To NumCons
            RoundCoef(ConstCofCnt).CoefI(i) = DR1(i - 1)
        Next i

    End Sub

    ''' <summary>
    ''' Writes one line per decision variable: its name, the objective coefficient as entered, the
    ''' solution value, and the lower and upper bound values when those rows exist. It then writes
    ''' the optimal objective value and the solver status text.
    ''' </summary>
    Private Sub ReportSoln_OptObjVal(ByVal ObjValue As Double)
        Dim i, NumRows, ColNum As Integer
        Dim RowCons(,) As String

        ObjNum = 0
        For i = 1 To NumCons

            ' The header is written only on the first pass, because ObjNum goes up right after.
            If ObjNum = 0 Then
                StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, StringTable.ReadString(824048))

                ' Holds up to two extra header cells, lower bound first and then upper bound. Row
                ' 0 is never set and is passed empty for the first header line.
                ReDim RowCons(2, 2)
                NumRows = 0

                If ObjNCnt = 1 Then
                    NumRows = NumRows + 1
                    RowCons(1, NumRows) = StringTable.ReadString(85551)
                    RowCons(2, NumRows) = StringTable.ReadString(932747)
                End If

                If ObjZCnt = 1 Then
                    NumRows = NumRows + 1
                    RowCons(1, NumRows) = StringTable.ReadString(85614)
                    RowCons(2, NumRows) = StringTable.ReadString(932747)
                End If

                ' The title and the last header line depend on the direction. Any MinMaxCnt other
                ' than 0 or 1 writes no header.
                Select Case MinMaxCnt
                    Case 0
                        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1203626), 0, ChartOptions)
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1309064), 0, "", 0, RowCons(0, 1), 0, RowCons(0, 2), 0, ChartOptions)
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(231059), 0, StringTable.ReadString(1203759), 0, RowCons(1, 1), 0, RowCons(1, 2), 0, ChartOptions)
                        Call AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(83264), 0, RowCons(2, 1), 0, RowCons(2, 2), 0, ChartOptions)
                    Case 1
                        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1203776), 0, ChartOptions)
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(1309064), 0, "", 0, RowCons(0, 1), 0, RowCons(0, 2), 0, ChartOptions)
                        Call AutoReportModule.Invoke("", 0, StringTable.ReadString(231059), 0, StringTable.ReadString(1203759), 0, RowCons(1, 1), 0, RowCons(1, 2), 0, ChartOptions)
                        Call AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(83279), 0, RowCons(2, 1), 0, RowCons(2, 2), 0, ChartOptions)

                End Select
            End If

            ObjNum = ObjNum + 1

            ReDim G1(5)
            G1(1) = VarName(i)
            ' CoefI keeps the entered sign, so the coefficient is shown un-negated even when
            ' maximizing.
            G1(2) = ListSamples.FormatNumberValue(RoundCoef(ObjSolnRow).CoefI(i), ConstNum(1))
            G1(3) = ListSamples.FormatNumberValue(RoundCoef(ConstCofCnt).CoefI(i), ConstNum(2))
            G1(4) = ""
            G1(5) = ""

            ' The bound values fill the next free columns after column 3. With only an upper-bound
            ' row, the upper bound lands in column 4.
            ColNum = 3
            If ObjNCnt = 1 Then
                ColNum = ColNum + 1
                G1(ColNum) = ListSamples.FormatNumberValue(RoundCoef(NeqCnt).CoefI(i), ConstNum(1))
            End If
            If ObjZCnt = 1 Then
                ColNum = ColNum + 1
                G1(ColNum) = ListSamples.FormatNumberValue(RoundCoef(ZCnt).CoefI(i), ConstNum(1))
            End If

            Call AutoReportModule.AppendValues(G1(1), 0, G1(2), 0, G1(3), 0, G1(4), 0, G1(5), 0, ChartOptions, "", 0)
        Next i

        Call AutoReportModule.AppendRow(ChartOptions)

        Select Case MinMaxCnt
            Case 0
                ' For maximization the solver minimized the negated objective, so the value is
                ' negated back. A solver minimum of -12 is shown as 12.
                Call AutoReportModule.AppendValues(StringTable.ReadString(1203863), 0, "", 0, ListSamples.FormatNumberValue(ObjValue, ConstNum(2)), 0, ChartOptions, "", 0)
            Case 1
                Call AutoReportModule.AppendValues(StringTable.ReadString(1203942), 0, "", 0, ListSamples.FormatNumberValue(-ObjValue, ConstNum(2)), 0, ChartOptions, "", 0)
        End Select

        Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(936797) & ExtremaType, 0, ChartOptions, 0)
        Call AutoReportModule.ScaleColumnSpacing(1, 2.0F, ChartOptions)

        Call AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], _
                                 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' For each constraint row (kinds 1, 2 and 3) in worksheet order, writes the label with its
    ''' operator text, the right-hand side, and the left-hand side evaluated at the solution.
    ''' </summary>
    Private Sub ReportSoln_ObjSoln()
        Dim TotSum As Double
        Dim i, ii As Integer

        ObjNum = 0
        OptObjVal = 0.0#

        For i = 1 To ObjConCnt

            If RoundCoef(i).ConsType = 1 _
                                        Or RoundCoef(i).ConsType = 2 _
                                        Or RoundCoef(i).ConsType = 3 Then

                If ObjNum = 0 Then
                    StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, StringTable.ReadString(824048))

                    Select Case MinMaxCnt
                        Case 0
                            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1231759), 0, ChartOptions)
                        Case 1
                            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1231850), 0, ChartOptions)
                    End Select

                    Call AutoReportModule.Invoke(StringTable.ReadString(941689), 0 _
                                    , StringTable.ReadString(200780), 0 _
                                    , StringTable.ReadString(1204267), 0 _
                                    , ChartOptions)

                    Call AutoReportModule.Invoke(StringTable.ReadString(1204295), 0 _
                                     , StringTable.ReadString(1204320), 0 _
                                     , StringTable.ReadString(862771), 0 _
                                    , ChartOptions)
                End If

                ObjNum = ObjNum + 1

                ReDim G1(5)
                TotSum = 0.0#
                ' Left-hand side is the dot product of the row's coefficients with the solution.
                ' Coefficients 2 and 3 with solution 1 and 4 give 2·1 + 3·4 = 14.
                For ii = 1 To NumCons
                    TotSum = TotSum + RoundCoef(i).CoefI(ii) * RoundCoef(ConstCofCnt).CoefI(ii)
                Next ii

                G1(1) = RoundCoef(i).CoefStr & StringTable.ReadString(193492) & RoundCoef(i).Label
                G1(2) = ListSamples.FormatNumberValue(RoundCoef(i).RHS, ConstNum(1))
                G1(3) = ListSamples.FormatNumberValue(TotSum, ConstNum(2))

                Call AutoReportModule.AppendValues(G1(1), 0, G1(2), 0, G1(3), 0, ChartOptions, "", 0)
            End If
        Next i

        Call AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], _
                                 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' Prints the NumObj by NumObj quadratic matrix after GenerateModel's symmetry fill. Row and
    ''' column headings come from VarName, whose first NumObj slots are the decision variables
    ''' because NumObj = NumCons.
    ''' </summary>
    Private Sub ReportSoln_ObjMat()
        Dim MatHeadX(,) As Double
        Dim Blanks, i, ii, j As Integer
        Dim Test As Integer
        Dim Matprint As MatrixPrintHelpers.MatPrintType
        MatrixPrintHelpers.ResetPrintOptions(Matprint)

        Matprint.Page = ChartOptions.Ptt

        AutoReportModule.SetTabs(RulerA(4), 7, 0.5, 2, 3, 4, 5, 6, 6.75, 0, 1, 1, 1, 1, 1, 1)
        Call AutoReportModule.WriteSectionList(4, 4, SectRulerNo, sections)
        Matprint.SectionTitle = StringTable.ReadString(696333)

        Matprint.Dbl = NumSoln

        Matprint.NumHeaders = 1
        Matprint.BoldHeaders = -1
        Matprint.UnderlineHeaders = 0
        Matprint.BoldRowLabels = -1
        Matprint.CornerText1 = StringTable.ReadString(145225)

        Matprint.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        Matprint.MaxColumns = 6
        Matprint.LabelRuler = RulerA(4)
        Matprint.DataRuler = RulerA(4)

        ' Reserves room for a header block plus one line per stored row.
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + ObjConCnt

        For j = 1 To 6
            Matprint.ColFormat(j) = ConstNum(1)
        Next j

        Matprint.MatFormat = 1
        Matprint.NumColumns = NumObj
        Matprint.NumRows = NumObj
        ReDim RowHead(NumObj)
        ReDim MatHead1(NumObj)

        Blanks = 0
        For j = 1 To NumObj
            MatHead1(j) = VarName(j)
            RowHead(j) = VarName(j)
        Next j

        ReDim MatHeadX(NumObj, NumObj)
        ' Format 0 prints the stored values. Format 1 doubles only the diagonal, so a diagonal
        ' entry of 3 prints as 6.
        Select Case CoefFormat
            Case 0
                For i = 1 To NumObj
                    For ii = 1 To NumObj
                        MatHeadX(i, ii) = CoefCfg(i, ii)
                    Next ii
                Next i
            Case 1
                For i = 1 To NumObj
                    For ii = 1 To NumObj
                        If i = ii Then
                            MatHeadX(i, ii) = 2.0# * CoefCfg(i, ii)
                        Else
                            MatHeadX(i, ii) = CoefCfg(i, ii)
                        End If
                    Next ii
                Next i

        End Select

        Test = 0

        Call AutoReportModule.FillMatrixTable(Test, Matprint, MatHeadX, RowHead, MatHead1, VarName, ChartOptions, MatrixPrintHelpers.Defaults.Center)
        Array.Clear(MatHeadX, 0, MatHeadX.Length)

    End Sub

    ''' <summary>
    ''' Prints the quadratic matrix as an upper triangle. Cells below the diagonal are set to
    ''' -1.7E+308.
    ''' </summary>
    Private Sub ReportSoln_ObjVar()
        Dim MatHeadX(,) As Double
        Dim Blanks, i, ii, j As Integer
        Dim Test As Integer
        Dim Matprint As MatrixPrintHelpers.MatPrintType
        MatrixPrintHelpers.ResetPrintOptions(Matprint)

        Matprint.Page = ChartOptions.Ptt

        AutoReportModule.SetTabs(RulerA(4), 7, 0.5, 2, 3, 4, 5, 6, 6.75, 0, 1, 1, 1, 1, 1, 1)
        Call AutoReportModule.WriteSectionList(4, 4, SectRulerNo, sections)
        Matprint.SectionTitle = StringTable.ReadString(746772)

        Matprint.Dbl = NumSoln

        Matprint.NumHeaders = 1
        Matprint.BoldHeaders = -1
        Matprint.UnderlineHeaders = 0
        Matprint.BoldRowLabels = -1
        Matprint.CornerText1 = StringTable.ReadString(145225)

        Matprint.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        Matprint.MaxColumns = 6
        Matprint.LabelRuler = RulerA(4)
        Matprint.DataRuler = RulerA(4)

        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + ObjConCnt

        For j = 1 To 6
            Matprint.ColFormat(j) = ConstNum(1)
        Next j

        Matprint.MatFormat = 1
        Matprint.NumColumns = NumObj
        Matprint.NumRows = NumObj
        ReDim RowHead(NumObj)
        ReDim MatHead1(NumObj)

        Blanks = 0
        For j = 1 To NumObj
            MatHead1(j) = VarName(j)
            RowHead(j) = VarName(j)
        Next j

        ReDim MatHeadX(NumObj, NumObj)
        ' Format 0 halves the diagonal, so an entry of 6 prints as 3; format 1 prints it
        ' unchanged. Off-diagonal cells take CoefCfg(ii, i), which matches CoefCfg(i, ii) whenever
        ' the symmetry fill applied.
        Select Case CoefFormat
            Case 0
                For i = 1 To NumObj
                    For ii = 1 To NumObj
                        If i = ii Then
                            MatHeadX(i, ii) = CoefCfg(i, ii) / 2.0#
                        ElseIf i < ii Then
                            MatHeadX(i, ii) = CoefCfg(ii, i)
                        Else
                            MatHeadX(i, ii) = -1.7E+308
                        End If
                    Next ii
                Next i
            Case 1
                For i = 1 To NumObj
                    For ii = 1 To NumObj
                        If i = ii Then
                            MatHeadX(i, ii) = CoefCfg(i, ii)
                        ElseIf i < ii Then
                            MatHeadX(i, ii) = CoefCfg(ii, i)
                        Else
                            MatHeadX(i, ii) = -1.7E+308
                        End If
                    Next ii
                Next i
        End Select

        Test = 0

        Call AutoReportModule.FillMatrixTable(Test, Matprint, MatHeadX, RowHead, MatHead1, VarName, ChartOptions, MatrixPrintHelpers.Defaults.Center)
        Array.Clear(MatHeadX, 0, MatHeadX.Length)

    End Sub

    ''' <summary>
    ''' Prints the linear constraints as a matrix: one row per constraint row, one column per
    ''' decision variable, and a final right-hand-side column.
    ''' </summary>
    Private Sub ReportSoln_ObjSolnVar()
        Dim MatHeadX(,) As Double
        Dim i, j, k As Integer
        Dim Matprint As MatrixPrintHelpers.MatPrintType
        MatrixPrintHelpers.ResetPrintOptions(Matprint)

        Matprint.Page = ChartOptions.Ptt

        AutoReportModule.SetTabs(RulerA(4), 7, 0.5, 2, 3, 4, 5, 6, 6.75, 0, 1, 1, 1, 1, 1, 1)
        Call AutoReportModule.WriteSectionList(4, 4, SectRulerNo, sections)
        Matprint.SectionTitle = StringTable.ReadString(746023)

        Matprint.Dbl = NumSoln

        Matprint.NumHeaders = 1
        Matprint.BoldHeaders = -1
        Matprint.UnderlineHeaders = 0

        Matprint.CornerText1 = StringTable.ReadString(1204295)

        Matprint.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        Matprint.MaxColumns = 6
        Matprint.LabelRuler = RulerA(4)
        Matprint.DataRuler = RulerA(4)

        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + ObjConCnt

        For j = 1 To 6
            Matprint.ColFormat(j) = ConstNum(1)
        Next j

        Matprint.MatFormat = 1
        Matprint.NumColumns = NumCons + 1
        Matprint.NumRows = ObjConCnt
        ReDim RowHead(ObjConCnt)
        ReDim MatHead1(NumCons + 1)


        ' The first pass counts the constraint rows and builds their headings, so MatHeadX can be
        ' sized to exactly k rows.
        k = 0
        For j = 1 To ObjConCnt
            Select Case RoundCoef(j).ConsType
                Case 1, 2, 3
                Case Else
                    Continue For
            End Select
            k = k + 1
            RowHead(k) = RoundCoef(j).CoefStr & StringTable.ReadString(193492) _
                                            & RoundCoef(j).Label
        Next j

        ' Replaces the ObjConCnt set above with the count of constraint rows only.
        Matprint.NumRows = k


        MatHead1(NumCons + 1) = StringTable.ReadString(1204320)

        For j = 1 To NumCons
            MatHead1(j) = VarName(j)
        Next j

        ReDim MatHeadX(k, NumCons + 1)
        ' The second pass must skip the same rows as the first, so that row k of the matrix lines
        ' up with RowHead(k).
        k = 0
        For j = 1 To ObjConCnt
            Select Case RoundCoef(j).ConsType
                Case 1, 2, 3
                Case Else
                    Continue For
            End Select
            k = k + 1
            MatHeadX(k, NumCons + 1) = RoundCoef(j).RHS
            For i = 1 To NumCons
                MatHeadX(k, i) = RoundCoef(j).CoefI(i)
            Next i
        Next j

        j = 0
        Call AutoReportModule.FillMatrixTable(j, Matprint, MatHeadX, RowHead, MatHead1, VarName, ChartOptions, MatrixPrintHelpers.Defaults.Center)
        Array.Clear(MatHeadX, 0, MatHeadX.Length)
    End Sub
End Class
End Namespace
