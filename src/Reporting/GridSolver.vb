' Runs a contour-type analysis as one fixed pipeline started from InitializePlotPanel. All working
' state lives in the many private fields of the partial GridSolver class. The entry point binds
' the caller's panel objects and form, sets up ruler, symbol and scatter-group structures, then
' calls loading, grouped statistics, surface preparation, back-solving, result display, optional
' pair processing, model fitting and report rendering in that order. Only LoadRecords receives an
' argument, the caller's d, so whatever the other steps exchange passes through the class fields.
' Steps report failure by leaving text in _errorMessage, and run-time errors go to a local error
' handler instead.
Namespace Reporting
Partial Friend NotInheritable Class GridSolver
#Region "Contour Specific Variables"

    Private Int1 As Integer
    Private Double1 As Double
    Private Double2 As Double
    Private Double3 As Double
    Private Int2 As Integer
    Private String1 As String
    Private Int3 As Integer
    Private Int4 As Integer
    Private Int5 As Integer

    Private String2 As String
    Private String3 As String
    Private String4 As String
    Private String5 As String
    Private Int6 As Integer

    Private Double4 As Double
    Private Int7 As Integer
    Private Double5 As Double
    Private Int8 As Integer
    Private Int9 As Integer
    Private Int10 As Integer

    Private Double6 As Double
    Private Int11 As Integer
    Private Int12 As Integer

#End Region
    Private Int13 As Integer
    Private Int14 As Integer
    Private Double7 As Double
    Private Double8 As Double
    Private Double9 As Double
    Private Int15 As Integer
    Private Double10 As Double
    Private Int16 As Integer

    Private Int17 As Integer
    Private Int18 As Integer
    Private Int19 As Integer
    Private Double11 As Double
    Private Double12 As Double
    Private Double13 As Double
    Private Double14 As Double
    Private Double15 As Double

    Private Double16 As Double
    Private Double17 As Double
    Private Double18 As Double
    Private Int20 As Integer
    Private Double19 As Double

    Private Int21 As Integer
    Private Int22 As Integer

    Private Double20 As Double
    Private Double21 As Double

    Private Int23 As Integer


    Private Int24 As Integer
    Private String6 As String

    Private Double22 As Double

    Private Int25 As Integer

    Private Int26 As Integer

    Private Int27 As Integer
    Private Int28 As Integer

    Private Int29 As Integer
    Private Int30 As Integer


    Private Double23 As Double
    Private Int31 As Integer
    Private Int32 As Integer


    Private Double24 As Double
    Private Double25 As Double
    Private Double26 As Double
    Private Int33 As Integer
    Private Int34 As Integer
    Private Double27 As Double
    Private Int35 As Integer
    Private Int36 As Integer
    Private Int37 As Integer
    Private FirstDigit As Integer

    Private CurrentCode As String
    Private Delta As Double
    Private CountThirtyThree As Double
    Private CountTwentyTwo As Double
    Private CountOtherMixed As Double
    Private CountThirteen As Double
    Private CountTwelve As Double
    Private CountEleven As Double
    Private CountOtherSteps As Double
    Private CountDoubleStep As Double
    Private CountSingleStep As Double
    Private CountHeadTerms As Double
    Private Double39 As Double
    Private Double40 As Double
    Private Double41 As Double
    Private Double42 As Double
    Private Double43 As Double
    Private Double44 As Double
    Private Double45 As Double
    Private Double46 As Double
    Private Double47 As Double
    Private Double48 As Double
    Private Double49 As Double

    Private CharFourShifted As String
    Private CurrentToken As String
    Private CurrentEntry As String
    Private Candidate As Double
    Private BestIndex As Integer
    Private BestValue As Double
    Private Double52 As Double
    Private PatternB As String
    Private PatternA As String
    Private FlagB As Integer
    Private FlagA As Integer
    Private CharFour As String
    Private CharTwo As String
    Private CharThree As String
    Private CharOne As String
    Private Int42 As Integer
    Private Int43 As Integer

    Private String17 As String
    Private Int44 As Integer
    Private Int45 As Integer
    Private Int46 As Integer
    Private Int47 As Integer
    Private Double53 As Double
    Private Double54 As Double
    Private Double55 As Double
    Private Double56 As Double
    Private Double57 As Double
    Private Double58 As Double
    Private Double59 As Double
    Private Double60 As Double
    Private Double61 As Double
    Private Double62 As Double
    Private Int48 As Integer
    Private Double63 As Double
    Private Double64 As Double

    Private Int49 As Integer
    Private Int50 As Integer
    Private ColumnIndex As Integer
    Private Int52 As Integer
    Private ColumnCursor As Integer
    Private Int54 As Integer
    Private _cellCounter As Integer
    Private ActiveCount As Integer
    Private Int57 As Integer
    Private IndexCursor As Integer

    Private Double65 As Double
    Private Double66 As Double
    Private ColumnAnchor As Integer
    Private Int60 As Integer
    Private Double67 As Double
    Private Int61 As Integer
    Private Int62 As Integer
    Private Int63 As Integer

    Private String18 As String
    Private Int64 As Integer
    Private Int65 As Integer
    Private Int66 As Integer
    Private String19 As String
    Private Int67 As Integer

    Private Double68 As Double
    Private Int68 As Integer
    Private Int69 As Integer
    Private Int70 As Integer
    Private Int71 As Integer
    Private Dimension As Integer

    Private Double69 As Double
    Private Double70 As Double
    Private DoubleArray1() As Double
    Private Int73 As Integer

    Private Double71 As Double
    Private Int74 As Integer
    Private Int75 As Integer
    Private Int76 As Integer
    Private String20 As String
    Private Int77 As Integer
    Private Double72 As Double
    Private Double73 As Double
    Private String21 As String
    Private String22 As String
    Private String23 As String
    Private Int78 As Integer
    Private Int79 As Integer
    Private Int80 As Integer
    Private Int81 As Integer

    Private Int82 As Integer
    Private Int83 As Integer
    Private _extraCount As Integer
    Private Int85 As Integer
    ''' <summary>
    ''' A non-empty value left here by a pipeline step stops InitializePlotPanel and is shown
    ''' through ShowFatalMessage. Len treats Nothing as length zero, so an unset field counts as no
    ''' error.
    ''' </summary>
    Private _errorMessage As String
    Private Capacity As Integer
    Private Int87 As Integer
    Private Int88 As Integer
    Private Int89 As Integer
    Private ValuePrecision As Integer

    Private Int91 As Integer
    Private Int92 As Integer
    Private Int93 As Integer
    Private Int94 As Integer
    Private Int95 As Integer
    Private Int96 As Integer

    Private Double74 As Double

    Private Int97 As Integer
    Private Int98 As Integer
    Private Int99 As Integer
    Private Double75 As Double
    Private Int100 As Integer
    Private String25 As String
    Private Int101 As Integer
    Private Int102 As Integer
    Private Int103 As Integer
    Private Int104 As Integer

    Private Int105 As Integer
    Private Int106 As Integer
    Private Int107 As Integer
    Private Int108 As Integer
    Private Int109 As Integer
    Private Int110 As Integer

    Private ObjectArray1() As Object
    Private PlotArray1 As LegendStructures.PlotArrayType
    Private PlotArray2 As LegendStructures.PlotArrayType
    Private HeType1 As Reporting2.HeType
    Private ScatPlotIn1 As Reporting2.ScatPlotInType
    Private ScatterPlotArray1() As LegendStructures.ScatterPlotType
    Private ScatPlotIn2 As Reporting2.ScatPlotInType
    ''' <summary>
    ''' Upper bound 1 gives two elements, indices 0 and 1.
    ''' </summary>
    Private SectionListArray1(1) As Reporting2.SectionListType
    Private _variables() As Values.ValueType
    Private Object1 As Object
    Private StringArray1() As String
    Private ParameterSet1 As Reporting2.AxisInfo
    Private Object2 As Object
    Private Object3 As Object
    ''' <summary>
    ''' Upper bound 13 gives fourteen rulers, indices 0 to 13.
    ''' </summary>
    Private RulerArray1(13) As Reporting2.RulerType
    Private _messages() As String
    Private DoubleArray2() As Double
    Private DoubleArray3() As Double
    Private DoubleArray4() As Double
    Private IntArray1() As Integer
    Private DoubleArray5() As Double
    Private IntArray2() As Integer
    Private IntArray3() As Integer
    Private DoubleArray6() As Double
    Private IntArray4() As Integer
    Private DoubleMatrix1(,) As Double
    Private IntArray5() As Integer
    Private DoubleArray7() As Double
    Private DoubleArray8() As Double
    Private DoubleArray9() As Double
    Private IntArray6() As Integer
    Private IntArray7() As Integer
    Private IntArray8() As Integer
    Private IntArray9() As Integer
    ''' <summary>
    ''' InitializePlotPanel sizes and fills this with 1, 7, 12, 16, 19 and 21 at indices 1 to 6, and
    ''' index 0 stays 0.
    ''' </summary>
    Private IntArray10() As Integer
    Private BackupMatrix(,) As Double
    Private DoubleArray10() As Double
    Private Codes() As String
    ''' <summary>
    ''' Declared with every bound 0, so it starts as a single-element array.
    ''' </summary>
    Private IntCube1(0, 0, 0) As Integer
    Private DoubleArray11() As Double
    Private DoubleArray12() As Double
    Private IntArray11() As Integer
    Private DoubleArray13() As Double
    Private DoubleArray14() As Double
    Private DoubleArray15() As Double
    Private _weights() As Double
    Private StringArray4() As String
    Private StringArray5() As String
    Private VarInfo1 As AppEnums.VarInfoType
    Private Flags() As Integer
    Private DoubleArray17() As Double
    Private DoubleArray18() As Double
    Private DoubleArray19() As Double
    Private IntArray13() As Integer
    Private StringArray6() As String
    Private ObjectArray2() As Object
    Private DoubleMatrix3(,) As Double
    Private DoubleMatrix4(,) As Double
    Private DoubleArray20() As Double
    Private DoubleArray21() As Double
    Private Scratch() As String
    Private StringArray8() As String
    Private ScatPlotMake1 As Reporting2.ScatPlotMakeType
    Private StringArray9() As String
    Private StringArray10() As String
    ''' <summary>
    ''' InitializePlotPanel reallocates this with three zeroed elements on each call, and element 2
    ''' decides whether ProcessPairs runs.
    ''' </summary>
    Private IntArray14() As Integer
    Private String26 As String
    Private String27 As String
    ''' <summary>
    ''' This field and _panel are assigned from the caller's e and g at the start of
    ''' InitializePlotPanel. _panel then receives the closing BuildProcSettingsReport call.
    ''' </summary>
    Private _panelObjects() As Reporting2.PanelObjType
    Private _panel As ZENDEZO.PanelFrm
    Private IntArray15() As Integer
    Private StringArray11() As String
    Private StringArray12() As String
    Private Object4 As Object
    Private DoubleArray22() As Double
    Private DoubleArray23() As Double
    Private DoubleArray24() As Double
    Private DoubleArray25() As Double
    Private DoubleArray26() As Double
    Private IntArray16() As Integer
    Private ObjectArray3() As Object
    Private DoubleArray27() As Double
    Private DoubleArray28() As Double
    Private DoubleArray29() As Double
    Private ContourSubType1 As ZENDEZO.Enums._ContourSubType
    Private LabelSubstitutes1 As LegendStructures.LabelSubstitutesType
    Private Int111 As Integer
    Private Int112 As Integer
    Private Int113 As Integer
    Private Int114 As Integer

    ''' <summary>
    ''' Entry point of the whole pipeline. The ByRef arguments e and g are kept as field references,
    ''' and d is handed on to LoadRecords.
    ''' </summary>
    Friend Sub InitializePlotPanel(ByRef d As Integer, ByRef e() As Reporting2.PanelObjType, ByRef g As ZENDEZO.PanelFrm)
        _panelObjects = e : _panel = g
        ' Setup before the On Error statement runs without the local handler, so a failure here
        ' propagates to the caller instead of reaching ContourError.
        AutoReportModule.InitRuler(HeType1.TitleRuler)
        PlotRenderer.InitializeSymbols(ScatPlotIn1) : PlotRenderer.InitializeSymbols(ScatPlotIn2)
        Dim s As Integer = 2 : PlotRenderer.CreateScatterPlotGroups(s, ScatterPlotArray1)
        ' ReDim without Preserve allocates fresh zero-filled arrays of three elements each,
        ' indices 0 to 2, and discards contents from any earlier call.
        ReDim IntArray14(2)
        ReDim StringArray9(2)
        ReDim StringArray10(2)
        ' Seven elements, indices 0 to 6. Only 1 to 6 are assigned, so index 0 holds 0. The gaps
        ' between successive values shrink by one each step: 6, 5, 4, 3, 2.
        ReDim IntArray10(6)
        IntArray10(1) = 1
        IntArray10(2) = 7
        IntArray10(3) = 12
        IntArray10(4) = 16
        IntArray10(5) = 19
        IntArray10(6) = 21
        ' The subtype is fixed to RSRegression before any pipeline step executes.
        ContourSubType1 = ZENDEZO.Enums._ContourSubType.RSRegression
        ' The wait cursor stays up until one of the three exit paths resets it to the default.
        Cursor.Current = Cursors.WaitCursor
        ' The global update error code is cleared before the pipeline starts.
        GlobalSettings.UpdateErrorCode = 0
        ' From here on, any run-time error jumps to ContourError.
        On Error GoTo ContourError
        ' After each checked step, a non-empty _errorMessage skips every remaining step and goes
        ' to ErrorExit.
        LoadRecords(d)
        If Len(_errorMessage) > 0 Then GoTo ErrorExit
        ComputeGroupedStatistics()
        If Len(_errorMessage) > 0 Then GoTo ErrorExit
        PrepareSurface()
        If Len(_errorMessage) > 0 Then GoTo ErrorExit
        ' No _errorMessage test follows BackSolve. ShowResults runs next, and the test after it
        ' also catches any message BackSolve left behind.
        BackSolve()
        ' Int110 is set just before ShowResults, and Int109 and Int108 are zeroed just before
        ' UpdateNotesProgress.
        Int110 = 1
        ShowResults()
        If Len(_errorMessage) > 0 Then GoTo ErrorExit
        Int109 = 0
        Int108 = 0
        UpdateNotesProgress()
        ' The integer converts to Boolean, so any nonzero value counts as true. The array was
        ' reallocated zeroed above, so ProcessPairs runs only if an earlier step stored a nonzero
        ' value at index 2.
        If IntArray14(2) Then
            ' Int111 and Int112 are set only on this branch. When it is skipped, both fields keep
            ' whatever values they already held.
            Int111 = 88
            Int112 = 89
            ProcessPairs()
        End If
        ' FitModel, RenderReport and the settings report run with no _errorMessage test between
        ' them. Only a run-time error diverts them to ContourError.
        FitModel()
        RenderReport()
        _panel.BuildProcSettingsReport(1, HeType1)
' Normal completion and the error handler both end here, which restores the output view and the
' default cursor.
ContourExit:
        AutoReportModule.RestoreOutputView(True) : Cursor.Current = Cursors.Default : Exit Sub
ContourError:
        ' Resume ContourExit clears the error state and continues at ContourExit, so the output
        ' view is still restored after the generic error message.
        Cursor.Current = Cursors.Default : SeriesModule.ShowErrorMessage() : Resume ContourExit
ErrorExit:
        ' This path ends at End Sub without passing through ContourExit, so RestoreOutputView is
        ' not called after a fatal message.
        Cursor.Current = Cursors.Default : SeriesModule.ShowFatalMessage(_errorMessage)
    End Sub
End Class
End Namespace
