' Builds a full-factorial table of every combination of factor levels read from up to 12 panel
' cells, then writes it to the active data storage one row per combination. Two passes over the
' cells run first: one counts the factors and finds the largest level count to size the arrays,
' and the second fills the level values. BackTableTxFill must run before the table is built,
' because a form error it reports stops generation. The last factor varies fastest across rows and
' the first factor varies slowest.
Namespace Reporting
Friend NotInheritable Class PanelCombinationGenerator
    Dim VarLe As String
    Dim n As String
    Dim PanelFrm As ZENDEZO.PanelFrm
    ''' <summary>
    ''' Set to 1 for factors given as a whole-number level count, where it then serves as a running
    ''' level counter; 0 for factors whose levels are listed as text.
    ''' </summary>
    Dim NNum() As Integer
    Dim MaxJ As Integer
    Dim jL As Integer
    ''' <summary>
    ''' Level values indexed by factor row and level number, both starting at 1; index 0 is unused.
    ''' </summary>
    Dim CellD(,) As Object
    ''' <summary>
    ''' Product of all level counts, which is the number of combinations or output rows.
    ''' </summary>
    Dim FacLet As Integer
    Dim MaxFC As Integer
    Dim FacStr As Integer
    Dim i As Integer
    Dim nc As Integer
    Dim C3 As Double
    Dim LevC() As Integer
    Dim NRows As Integer
    Dim ON1() As Integer
    Dim n2 As Integer
    Dim FacVal As Integer
    Dim PanelObj() As Reporting2.PanelObjType
    Dim LL1 As Double
    Dim VarVal() As Double
    Dim k As Integer
    Dim WF() As String
    Dim WF1() As String
    Dim T1 As String
    Dim CellDO(,) As Object
    Friend Sub GenerateCombinations(ByRef VariableCount As Integer, ByRef Py() As Reporting2.PanelObjType, ByRef PanelFrm As ZENDEZO.PanelFrm)
        PanelObj = Py
        Me.PanelFrm = PanelFrm
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        ' Runtime errors go to ErrorTrap, while validation failures set n and jump to FatalError.
        On Error GoTo ErrorTrap
        StringTables2.LoadStringTable(VariableCount, WF)
        MaxFC = 12
        MaxJ = 0
        NRows = 0
        ' This first pass only counts factors and finds MaxJ, so the arrays at 76 can be sized
        ' before any values are stored.
        For i = 1 To MaxFC
            'Put in the source table cell locations if you go down rows, eg change i to i * (blank number)
            T1 = Trim(CStr(PanelObj(i + 2).V(0)))
            If Left(UCase(T1), 6) = StringTable.ReadString(1059686) Then 'Whole-Number Levels specified for the ith factor
                If Len(T1) > 6 Then
                    T1 = Right(T1, Len(T1) - 6)
                    LL1 = Val(T1)
                    ' Accepts counts from 2 to 9999; anything else, including a missing number
                    ' after the prefix, is fatal.
                    If LL1 < 10000 And LL1 > 1 Then
                        NRows = NRows + 1
                        FacVal = LL1
                        If FacVal > MaxJ Then MaxJ = FacVal 'Finds the max # of levels requested of all factors
                    Else
                        FacVal = 0
                        n = StringTable.ReadString(1059699)
                        GoTo FatalError
                    End If
                Else
                    n = StringTable.ReadString(1059699)
                    GoTo FatalError
                End If
            Else
                ' Text not starting with the prefix is split into level labels, and only cells
                ' yielding at least two levels count as factors.
                FacVal = SeriesModule.NormalizeAndSplit(T1, WF1)
                If FacVal > 1 Then
                    NRows = NRows + 1 'Counts the total number of factors listed
                    If FacVal > MaxJ Then MaxJ = FacVal 'Max number of factor levels
                End If
            End If
        Next i
        If NRows = 0 Then
            n = StringTable.ReadString(1055996)
            GoTo FatalError
        End If
        If MaxJ < 2 Then
            n = StringTable.ReadString(1059760)
            GoTo FatalError
        End If
        ReDim CellD(NRows, MaxJ)
        ReDim LevC(NRows)
        ReDim NNum(NRows)
        NRows = 0
        FacLet = 1
        For i = 1 To MaxFC
            ReDim WF1(1)
            T1 = Trim(CStr(PanelObj(i + 2).V(0)))
            If Left(UCase(T1), 6) = StringTable.ReadString(1059686) Then 'Whole-Number Levels specified for the ith factor
                If Len(T1) > 6 Then
                    T1 = Right(T1, Len(T1) - 6)
                    LL1 = Val(T1)
                    If LL1 < 10000 And LL1 > 1 Then
                        FacVal = LL1
                        NRows = NRows + 1
                        ' Numeric factors store their levels as 1..FacVal here, and the generation
                        ' loop writes NNum directly instead of reading CellD.
                        NNum(NRows) = 1
                        For jL = 1 To FacVal
                            CellD(NRows, jL) = jL
                        Next jL
                        LevC(NRows) = FacVal '# of levels for each factor
                        ' For example, factors with 2 and 3 levels give FacLet = 6.
                        FacLet = FacLet * FacVal
                    Else
                        FacVal = 0
                        n = StringTable.ReadString(1059699)
                        GoTo FatalError
                    End If
                Else
                    n = StringTable.ReadString(1059699)
                    GoTo FatalError
                End If
            Else
                If Len(T1) >= 3 Then
                    FacVal = SeriesModule.NormalizeAndSplit(T1, WF1)
                    If FacVal >= 2 Then
                        NRows = NRows + 1
                        For jL = 1 To FacVal
                            CellD(NRows, jL) = WF1(jL)
                        Next jL
                        LevC(NRows) = FacVal '# of levels for each factor
                        FacLet = FacLet * FacVal
                    End If
                End If
            End If
        Next i
        Erase WF1
        ChartHelpers.PollForCancel()
        BackTableTxFill()
        ' Picks up a form error that BackTableTxFill copied into n.
        If Len(n) > 0 Then GoTo FatalError
        ReDim CellDO(NRows, FacLet)
        n2 = 1
        ' n2 is the product of the level counts of the factors after i, so each level repeats n2
        ' times. For levels 2 then 3: factor 2 gives 1,2,3,1,2,3; n2 becomes 3; factor 1 gives
        ' a,a,a,b,b,b.
        For i = NRows To 1 Step -1
            jL = 0
            FacStr = 0
            Do
                jL = jL + 1
                ' Wraps the level index back to 1 once every level has been written.
                If jL > LevC(i) Then jL = 1
                For nc = 1 To n2
                    FacStr = FacStr + 1
                    If NNum(i) = 0 Then
                        CellDO(i, FacStr) = CellD(i, jL)
                    Else
                        CellDO(i, FacStr) = NNum(i)
                    End If
                Next nc
                ' Advances the numeric counter cyclically; with 3 levels it goes 1→2→3→1.
                If NNum(i) > 0 Then NNum(i) = NNum(i) Mod LevC(i) + 1
            Loop While FacStr < FacLet
            n2 = n2 * LevC(i)
        Next i
        Cursor.Current = Cursors.Default
        ' Rows are written only when storage item 1 is active, with factor k going to column k-1.
        If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) = True Then
            nc = 0
            For i = 1 To FacLet
                nc = nc + 1
                ' Checks for a cancel request every 1000 rows during long writes.
                If nc Mod 1000 = 0 Then ChartHelpers.PollForCancel()
                For k = 1 To NRows
                    ProcDataHelpers.StoreValue(CellDO(k, i), nc, 1, k - 1)
                Next k
            Next i
            MsgBox(StringTable.ReadString(1056921), MsgBoxStyle.Information)
        End If
ExitProc:
        Exit Sub
ErrorTrap:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume ExitProc
' Execution falls through to End Sub after showing the message.
FatalError:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(n)
    End Sub
    ''' <summary>
    ''' Prepares storage with one column per factor, building the column label text from
    ''' string-table pieces and the factor index.
    ''' </summary>
    Private Sub BackTableTxFill()
        Dim MaxRC(1) As Integer
        Dim VarLev1(1) As String
        Dim VarLev2(1) As String
        For i As Integer = 1 To NRows
            VarLev1(1) = VarLev1(1) + StringTable.ReadString(946068) + CStr(i) + StringTable.ReadString(279731)
        Next i
        VarLev2(1) = VarLev1(1)
        MaxRC(1) = NRows
        ' MaxRC(1) carries the factor count as the column size.
        GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {19}, MaxRC, 1, "", "", 21, 22, 23, 24, 25, 26, 27, 0, VarLev1, VarLev2, Nothing, PanelObj, StringTable.ReadString(1057001))
        ' Copies any storage error into n so the caller stops before generating.
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then n = GlobalSettings.CurrentProcDataStorage.FormError
    End Sub
End Class
End Namespace
