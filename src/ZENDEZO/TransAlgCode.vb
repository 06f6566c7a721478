' Solves a balanced transportation problem as an integer linear program and writes the input and
' solution matrices to a report panel. RunOptimization reads the column selections from the panel
' objects and scans the filtered data rows. Rows of one type add up the per-column requirements;
' rows of the other type give a cost row and an amount. It balances supply and demand, builds and
' solves the model, and stores the results in shared fields. ShowMatrix and GoalSeekFunct then
' print those fields, so they depend on RunOptimization having filled them first.
Imports Extreme.Mathematics.Optimization
Imports Extreme.Mathematics
Imports Microsoft.VisualBasic.CompilerServices
Imports Reporting

Imports ZENDEZO.Enums

Namespace ZENDEZO
Public NotInheritable Class TransAlgCode


#Region " Dimensions "

    ''' <summary>
    ''' Column headings indexed like TransCalValueTypes: 1..TansCalMatSize are the matrix columns. A
    ''' balancing column added after the scan is appended at the end.
    ''' </summary>
    Dim TransCalTransCAB() As String
    Dim TransCalTotColStr() As String
    ''' <summary>
    ''' Working matrix: row 0 holds column requirements, column 0 holds row amounts, and cells (i,
    ''' j) with i, j &gt;= 1 hold the objective coefficients for source row i and matrix column j.
    ''' </summary>
    Dim TransCalSData(,) As Double
    Dim TransCalOKTrans As Integer
    ''' <summary>
    ''' Only slots 1 and 2 are filled, from panel objects 6 and 7, and only slot 1 is used by the
    ''' printing methods.
    ''' </summary>
    Private Formats(4) As String
    Dim TransCalColReq() As Double
    Dim TransCalIndexVars() As Integer
    Dim TransCalMsg As String
    Dim NotesPanel As PanelFrm
    Dim ChartOptions As Reporting2.HeType

    Dim TransCalPLabel As Integer = 0
    Dim TransCalPType As Integer = 0
    Dim TransCalPAmount As Integer = 0
    Dim TransCalLabelCol As Integer = 0
    Dim TransCalTypeCol As Integer = 0
    Dim TransCalAmountCol As Integer = 0
    Dim TransCalExtType As Integer
    ''' <summary>
    ''' Count of source rows stored in TransCalSData; it includes a balancing row when one is added.
    ''' </summary>
    Dim TransCalPSq As Integer = 0
    ''' <summary>
    ''' Number of matrix columns; it grows by one when a balancing column is added, so every later
    ''' loop sees the extra column.
    ''' </summary>
    Dim TansCalMatSize As Integer = 0
    Dim TransCalPDem As Integer
    Dim TransCalNumAmount As Integer
    Dim TransCalSelNum As Integer
    Dim TransCalPRDem As Integer
    Dim TransCalNumType As Integer
    ''' <summary>
    ''' Row slot count: matrix columns, then amount, type and label in the three slots after them.
    ''' </summary>
    Dim TransCalPCMN As Integer
    Dim TransCalNumLabel As Integer = 0

    Dim ColumnTable() As Reporting2.PanelObjType
    Dim TransCalV() As Object
    Dim TransCalObjBestVal As Double
    Dim TransCalRowStr() As String
    Dim TransCalNumVars As Integer
    Dim MessageTable() As String
    Dim TransCalRowKind As Integer
    Dim TransCalRulers(9) As Reporting2.RulerType
    Dim TransCalTypeVars() As Integer
    Dim TransCalSectionCount As Integer
    Dim sections(1) As Reporting2.SectionListType
    ''' <summary>
    ''' Solver values reshaped to TransCalPSq by TansCalMatSize, 1-based, in the same row-major
    ''' order as the model variables.
    ''' </summary>
    Dim TransCalSolG(,) As Double
    Dim TransCalLabelVars() As Integer
    ''' <summary>
    ''' Row labels for the source rows, indexed by TransCalPSq.
    ''' </summary>
    Dim TransCalRowsReq() As String
    Dim TransCalSRowsNum() As Integer
    Dim TransCalRenlevoExtrm As Integer
    Dim TransCalReportCounter As Integer
    Dim TransCalStryex As String
    Dim TransCalAmountVars() As Integer
    Dim TransCalRowTotals() As Double
    ''' <summary>
    ''' Per-slot codes that stay fixed by role: matrix columns, amount, type and label each get
    ''' their own value.
    ''' </summary>
    Dim TransCalGoalSeekNum() As Integer
    Dim TransCalLabelMode As Integer
    Dim TransCalValueTypes() As Values.ValueType
    ''' <summary>
    ''' Holds one row's values indexed by variable number, so it is sized by the largest selected
    ''' variable number (MaxVar).
    ''' </summary>
    Dim TransCalxV() As Object

#End Region

    ''' <summary>
    ''' Flow: parse and validate selections, lay out the row slots, scan rows, balance totals, build
    ''' and solve the model, then print. Validation failures jump to EndTheProc, and runtime errors
    ''' go through ShowErrors.
    ''' </summary>
    Friend Sub RunOptimization(ByRef MatSize As Integer, ByRef TCObjs() As Reporting2.PanelObjType, ByRef Page As PanelFrm)

        Dim som As ConstraintType
        Dim DemandRow As Integer
        Dim ProcNumber As Integer = 364
        ColumnTable = TCObjs
        NotesPanel = Page
        AutoReportModule.InitRuler(ChartOptions.TitleRuler)

        Cursor.Current = Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0

        On Error GoTo ShowErrors
        Dim K As Integer
        Dim Model As LinearProgram
        Dim MaxVar As Integer
        Dim Solution As Object
        Dim PRHsx As Integer
        Dim XS As Double()
        Dim SumR As Double
        Dim D As Double
        Dim FormatIndex As Integer
        Dim i As Integer
        Dim j As Integer
        Dim TypeText As String
        ListSamples.LoadDefaultSizes(TransCalLabelMode, 0)
        If TransCalOKTrans = 0 Then
            TransCalOKTrans = 2
        Else
            TransCalOKTrans = 0
        End If


        ' Format index 0 selects one of two default strings, depending on the toggled flag; any
        ' other index n builds a number mask from n - 1.
        For i = 1 To 2
            FormatIndex = CInt(ColumnTable(i + 5).V(0))
            Select Case FormatIndex
                Case 0
                    If TransCalOKTrans = 2 Then
                        Formats(i) = StringTable.ReadString(181898)
                    Else
                        Formats(i) = StringTable.ReadString(2885)
                    End If
                Case Else
                    Formats(i) = CurveFitting.BuildNumberMask(FormatIndex - 1, 20, True)
            End Select
        Next i


        ReDim MessageTable(23)
        ' Parses the type, matrix, amount and label column selections into counts and 1-based
        ' variable-number arrays. The label selection uses mode 0 instead of 1.
        SpecParser.ParseIndexList(1, ColumnTable(21).V(0), GlobalSettings.FirstRowIndex, TransCalNumType, TransCalTypeVars, False, "")
        SpecParser.ParseIndexList(1, ColumnTable(1).V(0), GlobalSettings.FirstRowIndex, TansCalMatSize, TransCalIndexVars, False, "")
        SpecParser.ParseIndexList(1, ColumnTable(4).V(0), GlobalSettings.FirstRowIndex, TransCalNumAmount, TransCalAmountVars, False, "")
        SpecParser.ParseIndexList(0, ColumnTable(22).V(0), GlobalSettings.FirstRowIndex, TransCalNumLabel, TransCalLabelVars, False, "")


        TransCalExtType = CInt(ColumnTable(9).V(0))
        TransCalOKTrans = CInt(ColumnTable(12).V(0))

        ' The model needs at least two matrix columns and exactly one amount column and one type
        ' column. Otherwise the run stops with a message.
        If TansCalMatSize < 2 Then
            TransCalMsg = StringTable.ReadString(1393572)
            GoTo EndTheProc
        End If
        If TransCalNumAmount <> 1 Then
            TransCalMsg = StringTable.ReadString(1393677)
            GoTo EndTheProc
        End If
        If TransCalNumType <> 1 Then
            TransCalMsg = StringTable.ReadString(1393766)
            GoTo EndTheProc
        End If
        TransCalPType = TransCalTypeVars(1)
        TransCalPAmount = TransCalAmountVars(1)
        If TransCalNumLabel >= 1 Then TransCalPLabel = TransCalLabelVars(1)
        ' Slot layout example: with 4 matrix columns, slots 1-4 are matrix columns, slot 5 is the
        ' amount, slot 6 is the type and slot 7 is the label, so TransCalPCMN is 7.
        TransCalPCMN = TansCalMatSize + 3
        ReDim TransCalTransCAB(TransCalPCMN)
        ReDim TransCalValueTypes(TransCalPCMN)
        ReDim TransCalGoalSeekNum(TransCalPCMN)

        K = 0
        MaxVar = 1

        For i = 1 To TansCalMatSize
            K += 1
            TransCalGoalSeekNum(K) = 13
            With TransCalValueTypes(K)
                .VarNo = TransCalIndexVars(i)
                If .VarNo > MaxVar Then MaxVar = .VarNo
                TransCalTransCAB(K) = Trim(ProcDataHelpers.FormatValueLabel(TransCalLabelMode, 0, 0, TransCalIndexVars(i)))
            End With
        Next i

        K += 1
        TransCalGoalSeekNum(K) = 9

        With TransCalValueTypes(K)
            .VarNo = TransCalPAmount
            TransCalAmountCol = K
            If .VarNo > MaxVar Then MaxVar = .VarNo
            TransCalTransCAB(K) = Trim(ProcDataHelpers.FormatValueLabel(TransCalLabelMode, 0, 0, TransCalPAmount))
        End With


        K += 1
        TransCalGoalSeekNum(K) = 10

        With TransCalValueTypes(K)
            .VarNo = TransCalPType
            TransCalTypeCol = K
            If .VarNo > MaxVar Then MaxVar = .VarNo
            TransCalTransCAB(K) = Trim(ProcDataHelpers.FormatValueLabel(TransCalLabelMode, 0, 0, TransCalPType))
            .InternalType = Enums._InternalType.Text
        End With

        ' The label slot is only filled when a label column was selected; otherwise slot
        ' TransCalPCMN stays at its default.
        K += 1
        TransCalGoalSeekNum(K) = 11

        If TransCalPLabel > 0 Then
            With TransCalValueTypes(K)
                .VarNo = TransCalPLabel
                TransCalLabelCol = K
                If .VarNo > MaxVar Then MaxVar = .VarNo
                TransCalTransCAB(K) = Trim(ProcDataHelpers.FormatValueLabel(TransCalLabelMode, 0, 0, .VarNo))
                .InternalType = Enums._InternalType.Text
            End With
        End If

        ' Sized by the highest variable number seen, because row values are read into TransCalxV
        ' by variable number, not by slot.
        ReDim TransCalxV(MaxVar)
        Model = New LinearProgram()

        ' Only 0 and 1 set the direction; any other value leaves the LinearProgram default.
        Select Case TransCalExtType

            Case 0
                Model.ExtremumType = ExtremumType.Minimum
            Case 1
                Model.ExtremumType = ExtremumType.Maximum
        End Select

        TransCalNumVars = ProcDataHelpers.GetNonEmptyRowCount()
        ReDim TransCalSRowsNum(TransCalNumVars)
        ' Sized for every nonempty row plus one spare row and column, which leaves room for a
        ' balancing row or column.
        ReDim TransCalSData(TransCalNumVars + 1, TansCalMatSize + 1)
        ReDim TransCalColReq(TansCalMatSize + 1)
        ReDim TransCalRowsReq(TransCalNumVars + 1)
        DemandRow = 0
        TransCalPSq = 0
        SumR = 0
        D = 0
        For i = 1 To TransCalNumVars

            ' Every 1000 rows, it checks for cancellation and appends a progress line with the row
            ' number.
            If i Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(i))

            End If

            If FilterEvaluator.CanShowRow(i, True) Then
                ProcDataHelpers.LoadRowValuesOrBlank(i, TransCalPCMN, TransCalValueTypes, TransCalxV, TransCalSelNum)

                ' Only rows that pass the filter, meet this count condition and have a non-missing
                ' type cell are classified. All other rows are skipped.
                If TransCalSelNum < TransCalPCMN Then
                    If Not TransCalValueTypes(TransCalTypeCol).IsMissing Then

                        ' The type text comes from a late-bound call to a Strings member, whose
                        ' name is read from the string table. It is then trimmed and matched
                        ' against the same two strings used as default formats.
                        TypeText = Trim(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {TransCalxV(TransCalPType)}, Nothing, Nothing, Nothing)))

                        Select Case TypeText
                            Case StringTable.ReadString(2885)
                                TransCalRowKind = 6
                            Case StringTable.ReadString(181898)
                                TransCalRowKind = 7
                            Case Else
                                TransCalRowKind = -1

                        End Select
                        ' Kind 6 rows feed the column requirements in row 0, kind 7 rows become
                        ' source rows, and any other type text (-1) is ignored.
                        Select Case TransCalRowKind
                            Case 6
                                ' Every demand row adds its cells into row 0, while D keeps adding
                                ' its cells. Missing cells count as zero demand.
                                DemandRow = 1
                                For j = 1 To TansCalMatSize
                                    If Not TransCalValueTypes(j).IsMissing Then
                                        TransCalSData(0, j) = TransCalSData(0, j) + CDbl(TransCalxV(TransCalValueTypes(j).VarNo))

                                        D = D + CDbl(TransCalxV(TransCalValueTypes(j).VarNo))
                                    End If

                                Next

                            ' Each kind 7 row takes the next source index. Missing cost cells
                            ' become 0, a missing amount becomes 0, and only present amounts count
                            ' toward SumR.
                            Case 7
                                TransCalPSq = TransCalPSq + 1
                                For j = 1 To TansCalMatSize
                                    If Not TransCalValueTypes(j).IsMissing Then
                                        TransCalSData(TransCalPSq, j) = CDbl(TransCalxV(TransCalValueTypes(j).VarNo))

                                    Else
                                        TransCalSData(TransCalPSq, j) = 0.0

                                    End If


                                Next


                                If TransCalValueTypes(TransCalAmountCol).IsMissing = False Then
                                    TransCalSData(TransCalPSq, 0) = CDbl(TransCalxV(TransCalPAmount))
                                    SumR = SumR + TransCalSData(TransCalPSq, 0)

                                Else
                                    TransCalSData(TransCalPSq, 0) = 0.0

                                End If
                                ' If no label column is chosen or the label cell is missing, the
                                ' label is a fixed prefix plus the data row index i.
                                If TransCalPLabel > 0 Then
                                    If TransCalValueTypes(TransCalLabelCol).IsMissing = False Then
                                        TransCalRowsReq(TransCalPSq) = ProcDataHelpers.FormatValue(TransCalxV(TransCalPLabel), TransCalPLabel)
                                    Else
                                        TransCalRowsReq(TransCalPSq) = StringTable.ReadString(149689) & i.ToString
                                    End If
                                Else
                                    TransCalRowsReq(TransCalPSq) = StringTable.ReadString(149689) & i.ToString
                                End If
                        End Select
                    End If
                End If
            End If
        Next

        ' Without at least one source row there is nothing to optimize, so the run stops.
        If TransCalPSq <= 0 Then
            TransCalMsg = StringTable.ReadString(871588)
            GoTo EndTheProc
        End If

        ' This balances totals so every constraint can be an equality of the same type. If demand
        ' exceeds supply, a zero-cost row supplies the difference. Example: D = 120 and SumR = 100
        ' gives an extra row with amount 20.
        If D > SumR Then
            TransCalPSq = TransCalPSq + 1
            ReDim Preserve TransCalRowsReq(TransCalPSq)
            TransCalRowsReq(TransCalPSq) = StringTable.ReadString(1393843)
            TransCalSData(TransCalPSq, 0) = D - SumR

            For j = 1 To TansCalMatSize
                TransCalSData(TransCalPSq, j) = 0.0

            Next j
        ElseIf D < SumR Then
            ' If supply exceeds demand, an extra column takes the surplus. Example: D = 100 and
            ' SumR = 120 gives a column requiring 20. Its cost cells stay 0 because the ReDim
            ' zeroed them and the scan never writes past the original columns.
            TansCalMatSize = TansCalMatSize + 1
            ReDim Preserve TransCalTransCAB(TansCalMatSize)
            TransCalTransCAB(TansCalMatSize) = StringTable.ReadString(1393843)
            TransCalSData(0, TansCalMatSize) = SumR - D
        End If

        ' One integer variable per (row, column) cell, numbered row-major from 1. Each variable's
        ' objective coefficient is that cell's cost.
        K = 0
        For i = 1 To TransCalPSq
            For j = 1 To TansCalMatSize

                K = K + 1
                Model.AddIntegerVariable(StringTable.ReadString(306732) & K.ToString,
                TransCalSData(i, j))

            Next j

        Next i

        ' Row and column constraints all share this one constraint type.
        som = CType(2, ConstraintType)

        PRHsx = TransCalPSq * TansCalMatSize
        K = 0


        ' Row i sums its own variables. Example: with 3 columns, row 2 covers vector positions 3,
        ' 4 and 5. The right side is that row's amount.
        For i = 1 To TransCalPSq

            Dim v() As Double = New Double(PRHsx - 1) {}

            For j = 1 To TansCalMatSize

                v(((i - 1) * TansCalMatSize) + j - 1) = 1

            Next j

            K = K + 1
            Dim constraintName = StringTable.ReadString(936092) & K.ToString
            Model.AddLinearConstraint(constraintName, Vector.Create(v), som,
            TransCalSData(i, 0))

        Next i
        ' Column j sums one variable from each row. Example: with 3 columns and 3 rows, column 2
        ' covers positions 1, 4 and 7. The right side is that column's requirement. K continues
        ' from the row constraints, so names stay unique.
        For j = 1 To TansCalMatSize
            Dim v() As Double = New Double(PRHsx - 1) {}

            For i = 1 To TransCalPSq
                v(((i - 1) * TansCalMatSize) + j - 1) = 1

            Next i

            K = K + 1
            Dim constraintName = StringTable.ReadString(936092) & K.ToString
            Model.AddLinearConstraint(constraintName, Vector.Create(v), som,
            TransCalSData(0, j))

        Next j

        Solution = Model.Solve()
        TransCalObjBestVal = Model.OptimalValue
        TransCalRenlevoExtrm = Model.Status

        ' Maps the solver status to a message; statuses 1 and 3 share the same text.
        Select Case TransCalRenlevoExtrm
            Case 1
                TransCalStryex = StringTable.ReadString(936099)
            Case 2
                TransCalStryex = StringTable.ReadString(936144)
            Case 3
                TransCalStryex = StringTable.ReadString(936099)
            Case 4
                TransCalStryex = StringTable.ReadString(936267)
            Case 5
                TransCalStryex = StringTable.ReadString(936310)
            Case Else

                TransCalStryex = StringTable.ReadString(936357)
        End Select

        ' The solution vector is read by a property name from the string table and cast to a
        ' Double array in variable order.
        XS = DirectCast(CallByName(Solution, StringTable.ReadString(936456), CallType.Get), Double())

        ReDim TransCalSolG(TransCalPSq, TansCalMatSize)
        ' Starting at -1 makes the first increment point at index 0, which matches variable 1, so
        ' cell (i, j) reads XS((i - 1) * TansCalMatSize + j - 1).
        K = -1

        For i = 1 To TransCalPSq

            For j = 1 To TansCalMatSize


                K = K + 1


                TransCalSolG(i, j) = XS(K)
            Next j
        Next i
        ' Report setup happens only after a solve. Panel objects 14 and 13 switch on the input
        ' matrix and the solution table respectively.
        AutoReportModule.ResetDocumentState(ChartOptions)
        AutoReportModule.SetTabs(TransCalRulers(1), 7, 0.5, 2.0, 2.75, 3.75, 4.75, 5.75, 6.75, 0, 0, 0, 0, 0, 0, 0)
        ChartOptions.Ptt.Title = StringTable.ReadString(1393854)
        StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, StringTable.ReadString(824048))
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

        If ColumnTable(14).V(0) <> 0 Then
            ShowMatrix()
        End If
        If ColumnTable(13).V(0) <> 0 Then
            GoalSeekFunct()
        End If

        AutoReportModule.ReadSectionList(TransCalReportCounter, TransCalSectionCount, sections, MessageTable)
        NotesPanel.BuildProcSettingsReport(1, ChartOptions)


' The normal end and the error path both restore the output view here. The validation exit at
' EndTheProc shows its message and leaves without passing through this label.
GetOut:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub

ShowErrors:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume GetOut


EndTheProc:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(TransCalMsg)


    End Sub
    ''' <summary>
    ''' Prints the cost matrix that the model was built from, including any balancing row or column.
    ''' It uses labels from TransCalRowsReq and headings from TransCalTransCAB.
    ''' </summary>
    Private Sub ShowMatrix()
        Dim InC As MatrixPrintHelpers.MatPrintType
        MatrixPrintHelpers.ResetPrintOptions(InC)
        InC.Page = ChartOptions.Ptt
        AutoReportModule.SetTabs(TransCalRulers(4), 7, 0.5, 2.2, 3.2, 4.2, 5.2, 6.2, 6.95, 0, 1, 1, 1, 1, 1, 1)
        Dim DatColStr() As String
        Dim i As Integer
        AutoReportModule.WriteSectionList(4, 4, TransCalSectionCount, sections)
        InC.SectionTitle = StringTable.ReadString(1393897)
        InC.Dbl = TransCalOKTrans
        InC.NumHeaders = 1
        InC.BoldHeaders = True
        InC.UnderlineHeaders = False
        InC.CornerText1 = StringTable.ReadString(825203)
        InC.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        InC.MaxColumns = 6
        InC.LabelRuler = TransCalRulers(4)
        InC.DataRuler = TransCalRulers(4)
        ' Reserves extra sheet rows for the header lines plus one per source row.
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + TransCalPSq
        For i = 1 To 6
            InC.ColFormat(i) = Formats(1)
        Next i
        InC.MatFormat = 1
        InC.NumColumns = TansCalMatSize
        InC.NumRows = TransCalPSq
        ReDim TransCalRowStr(TransCalPSq)
        For i = 1 To TransCalPSq
            TransCalRowStr(i) = TransCalRowsReq(i)
        Next
        ReDim TransCalTotColStr(TansCalMatSize)
        ReDim DatColStr(TansCalMatSize)
        Dim j As Integer
        For j = 1 To TansCalMatSize
            TransCalTotColStr(j) = TransCalTransCAB(j)
            DatColStr(j) = ""

        Next
        InC.ColumnHeading = StringTable.ReadString(1232726)

        ' The full TransCalSData array is passed, and NumRows and NumColumns limit the printed
        ' part to rows and columns 1 through the current counts.
        AutoReportModule.FillMatrixTable(0, InC, TransCalSData, TransCalRowStr, TransCalTotColStr, DatColStr, ChartOptions, MatrixPrintHelpers.Defaults.Center)

    End Sub
    ''' <summary>
    ''' Prints the solved allocation with a totals row and column, plus the optimal objective value
    ''' and the status text from RunOptimization.
    ''' </summary>
    Private Sub GoalSeekFunct()
        Dim InC As MatrixPrintHelpers.MatPrintType
        MatrixPrintHelpers.ResetPrintOptions(InC)
        InC.Page = ChartOptions.Ptt
        AutoReportModule.SetTabs(TransCalRulers(4), 7, 0.5, 2.2, 3.2, 4.2, 5.2, 6.2, 6.95, 0, 1, 1, 1, 1, 1, 1)
        Dim DatColStr() As String
        AutoReportModule.WriteSectionList(4, 4, TransCalSectionCount, sections)
        InC.SectionTitle = StringTable.ReadString(1393962)
        InC.Dbl = TransCalOKTrans
        InC.NumHeaders = 1
        InC.BoldHeaders = True
        InC.UnderlineHeaders = False
        InC.CornerText1 = StringTable.ReadString(825203)
        InC.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        InC.MaxColumns = 6
        InC.LabelRuler = TransCalRulers(4)
        InC.DataRuler = TransCalRulers(4)
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + TransCalPSq
        Dim i As Integer
        For i = 1 To 6
            InC.ColFormat(i) = Formats(1)
        Next i
        InC.MatFormat = 1
        ' One extra row and column hold the totals, so the table is (TransCalPSq + 1) by
        ' (TansCalMatSize + 1).
        InC.NumColumns = TansCalMatSize + 1
        InC.NumRows = TransCalPSq + 1
        ReDim TransCalRowStr(TransCalPSq + 1)
        For i = 1 To TransCalPSq
            TransCalRowStr(i) = TransCalRowsReq(i)
        Next
        TransCalRowStr(TransCalPSq + 1) = StringTable.ReadString(525888)
        ReDim TransCalTotColStr(TansCalMatSize + 1)
        ReDim DatColStr(TansCalMatSize + 1)
        Dim j As Integer
        For j = 1 To TansCalMatSize
            TransCalTotColStr(j) = TransCalTransCAB(j)
            DatColStr(j) = ""

        Next
        TransCalTotColStr(TansCalMatSize + 1) = StringTable.ReadString(525888)
        ' Layout: solver values in the body, each row's amount in the last column, each column's
        ' requirement in the last row, and the summed solution in the corner.
        Dim Renlevo_GS As Double(,)
        ReDim Renlevo_GS(TransCalPSq + 1, TansCalMatSize + 1)
        Dim s2 As Double

        s2 = 0
        For i = 1 To TransCalPSq
            For j = 1 To TansCalMatSize
                Renlevo_GS(i, j) = TransCalSolG(i, j)
                s2 = s2 + TransCalSolG(i, j)
            Next
        Next
        For i = 1 To TransCalPSq
            Renlevo_GS(i, TansCalMatSize + 1) = TransCalSData(i, 0)
        Next
        For j = 1 To TansCalMatSize
            Renlevo_GS(TransCalPSq + 1, j) = TransCalSData(0, j)
        Next

        ' The corner is the total of all allocated values. Example: a solution of [[5, 0], [3, 4]]
        ' gives 12, which should match the balanced total when the model is feasible.
        Renlevo_GS(TransCalPSq + 1, TansCalMatSize + 1) = s2

        InC.ColumnHeading = StringTable.ReadString(946739) & CStr(TansCalMatSize) & StringTable.ReadString(1394021)

        InC.BottomInfo1_1 = StringTable.ReadString(1394046)
        InC.BottomInfo1_2 = StringTable.ReadString(295317)
        ' The optimal value is formatted with the same Formats(1) mask as the table cells.
        InC.BottomInfo1_3 = StringTable.ReadString(1394067) & ListSamples.FormatNumberValue(TransCalObjBestVal, Formats(1))
        InC.BottomInfo1_4 = StringTable.ReadString(295317)
        InC.BottomInfo2_1 = StringTable.ReadString(936797) & TransCalStryex
        AutoReportModule.FillMatrixTable(0, InC, Renlevo_GS, TransCalRowStr, TransCalTotColStr, DatColStr, ChartOptions, MatrixPrintHelpers.Defaults.Center)
    End Sub

End Class
End Namespace
