' Builds a stem-and-leaf report from a table of panel settings, read by fixed index. BuildStemLeaf
' unpacks those settings into ReportInfo and the tie fields, loads the factors and checks that
' there are data rows. It then reads up to five break variables and calls GetTheFactors once per
' factor, or once per factor and break group, with a page break between outputs. Finally it reads
' the section list and builds the settings report. J and K are class fields rather than locals, so
' their loop values can be seen by other members of the class.
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class StemLeafClass

    ' Input Variables
    Private NumCharmin As Integer
    Private NumCharmax As Integer
    Private VarNameS As String
    Private VariableSet As Reporting2.BreakParmType
    Private factorsNull(5) As Factors.FactorType
    Private NumFactorVars As Integer
    Private labelsNull(1, 1) As Object

    Private K As Integer
    Private NumRows As Integer
    Private AnalysisState As String
    Private EncodeWidth As Integer
    Private ConIndex() As Double
    Private ErrorMessage As String
    Private DelY As Double
    Private VariableS() As Double

    Private GroupS As Object
    Private NotesPanel As PanelFrm
    Private DDD As Values.ValueType
    Private ChartOptions As Reporting2.HeType
    Private MinLen As Integer
    Private TieValue As Integer
    Private TieType As Integer
    Private NumGraph As Integer
    Private NumTitle As Integer
    Private RulerCount As Integer
    Private numc As Integer
    Private NumFactors As Integer
    Private ColumnTable() As Reporting2.PanelObjType
    Private ColText() As Object
    Private NumRuler As Integer
    Private NumBreaks As Integer
    Private NumCons As Integer
    Private MessageTable() As String

    Private RulerS(3) As Reporting2.RulerType
    Private NumRulerS As Integer
    Private sections(1) As Reporting2.SectionListType

    Private MaxValue As Double
    Private ReportInfo As Factors.ReportMetadata
    Private Counts() As Integer
    Private StemValues() As Double
    Private MinValue As Double
    Private Axis As Reporting2.AxisInfo
    Private Cells As NormalityTests.CellItem
    Private J As Integer
    Private DefaultHeight As Integer
    Private DefaultWidth As Integer
    Private LeafValues() As Double
    Private GroupValue As Object
    Private StemData() As Double
    Private LowValue As Double
    Private HighValue As Double
    Private FACTOR() As Factors.FactorType
    Private YValue As Values.ValueType
    Private XValue As Values.ValueType
    Private Weights() As Double

    ' MAIN ROUTINE ======================================================================================
    Friend Sub BuildStemLeaf(ByRef psQuery As Integer, ByRef pPanelObjSettings() As Reporting2.PanelObjType, ByRef pPanel As PanelFrm)
        ' The caller's array is read by position throughout: for example, index 1 holds the factor
        ' list, 9 the variable and 4 to 8 the break variables.
        ColumnTable = pPanelObjSettings
        NotesPanel = pPanel

        AutoReportModule.InitRuler(ChartOptions.TitleRuler)

        On Error GoTo ErrorHandle
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

        StringTables2.LoadStringTable(psQuery, MessageTable)

        ' Day is the absolute value truncated to a whole number, so -3.7 gives 3. Any non-numeric
        ' entry gives 0.
        If IsNumeric(ColumnTable(21).V(0)) Then
            ReportInfo.Day = CInt(Int(Math.Abs(SpecialFunctions.ToDouble2(ColumnTable(21).V(0)))))
        Else
            ReportInfo.Day = 0
        End If

        ' Unpack stuff

        With ReportInfo
            .Level = CInt(ColumnTable(2).V(0))
            .Options = CInt(ColumnTable(12).V(0))
            .Counter = CInt(ColumnTable(15).V(0))
            .Flags = CInt(ColumnTable(3).V(0))
            .Status = CInt(ColumnTable(22).V(0))
            .Author = ListSamples.BuildPatternForLevel(ColumnTable(18).V(0), EncodeWidth)
            .ReportTitle = Trim(CStr(ColumnTable(27).V(0)))
            .Comment = Trim(CStr(ColumnTable(11).V(0)))
            .Year = 80000
            ' Index 23 maps 0 to 0 and maps 1 through 4 in reverse, to 4 through 1. Any other
            ' value leaves Version as it was.
            Select Case ColumnTable(23).V(0)
                Case 0 : .Version = 0
                Case 1 : .Version = 4
                Case 2 : .Version = 3
                Case 3 : .Version = 2
                Case 4 : .Version = 1
            End Select
            .Revision = CInt(ColumnTable(26).V(0))
            ' Revision 0 sets TieValue 0 and TieType 1, and Revision 1 swaps them. Other values
            ' keep the previous tie fields.
            Select Case .Revision
                Case 0 : TieValue = 0 : TieType = 1
                Case 1 : TieValue = 1 : TieType = 0
            End Select

            .Month = CInt(Math.Abs(SpecialFunctions.ToDouble2(ColumnTable(25).V(0))))
            ' A non-numeric score defaults to 1.5, and any score is then raised to at least 1, so
            ' 0.4 becomes 1.
            If IsNumeric(ColumnTable(24).V(0)) Then
                .Score = Math.Abs(SpecialFunctions.ToDouble2(ColumnTable(24).V(0)))
            Else
                .Score = 1.5
            End If
            .Score = Math.Max(.Score, 1)
        End With

        ProcDataHelpers.InitializeFactors(ColumnTable(1).V(0), "", "", NumFactors, FACTOR)
        ' With no factors, control jumps to CleanUp, which shows the fatal message and ends
        ' without restoring the output view.
        If NumFactors <= 0 Then
            ErrorMessage = StringTable.ReadString(823551)
            GoTo CleanUp
        End If

        With DDD
            .VarNo = SpecParser.ParseSingleIndex(0, ColumnTable(9).V(0))
        End With

        ListSamples.LoadDefaultSizes(DefaultWidth, DefaultHeight)

        Cells.RowCount = ProcDataHelpers.GetNonEmptyRowCount()
        ' When there are no non-empty rows, the method returns here directly, so neither Finish
        ' nor RestoreOutputView runs.
        If Cells.RowCount <= 0 Then
            Cursor.Current = Cursors.Default
            MsgBox(GlobalSettings.UpdateMessages(559), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        NumBreaks = 1
        NumCons = Cells.RowCount

        With NotesPanel
            StyleMapper.AppendLine(.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        End With

        AutoReportModule.ResetDocumentState(ChartOptions)
        GlobalSettings.CurrentSheetFormat.Anchored = 0
        AutoReportModule.ResetPageTitle(ChartOptions.Ptt)
        ' Slots 1 to 5 are filled from columns J+3, that is 4 to 8. Slot 0 of factorsNull is never
        ' set here.
        VariableSet.MaxBreaks = 5
        For J = 1 To VariableSet.MaxBreaks
            With factorsNull(J)
                .Varin = SpecParser.ParseSingleIndex(0, ColumnTable(J + 3).V(0))
            End With
        Next J

        Call CellClassifier.MLBreaks(VariableSet, factorsNull, labelsNull, False, False, 0, True)

        ' With no break variables there is one output per factor, so three factors give three
        ' calls and two page breaks.
        If VariableSet.NumVars = 0 Then
            For J = 1 To NumFactors
                GetTheFactors()
                If J < NumFactors Then
                    GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                    Call AutoReportModule.HandlePageBreak(ChartOptions)
                    GlobalSettings.CurrentSheetFormat.Anchored = 0
                End If
            Next J
        Else
            ' For example, 2 factors with 3 break groups give 6 calls to GetTheFactors and 5 page
            ' breaks.
            For J = 1 To NumFactors
                For K = 1 To VariableSet.NumBreaks
                    GetTheFactors()
                    ' A break is inserted after every group except the last group of the last
                    ' factor.
                    If J < NumFactors Or K < VariableSet.NumBreaks Then
                        ' ActiveFlag is set before each break and Anchored is cleared after it,
                        ' matching the reset done before the loops.
                        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                        Call AutoReportModule.HandlePageBreak(ChartOptions)
                        GlobalSettings.CurrentSheetFormat.Anchored = 0
                    End If
                Next K
            Next J
        End If

        'Get ruler
        Call AutoReportModule.ReadSectionList(0, NumRulerS, sections, MessageTable)
        ' The settings report is built only after all factor outputs have been written.
        NotesPanel.BuildProcSettingsReport(1, ChartOptions)

Finish:
        ' Finish is reached both by normal flow and through Resume from ErrorHandle, so the output
        ' view is restored in both cases.
        Call AutoReportModule.RestoreOutputView(True)

        Cursor.Current = Cursors.Default

        Exit Sub
ErrorHandle:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        ' Resume Finish clears the pending error before the normal exit steps run.
        Resume Finish

CleanUp:
        Cursor.Current = Cursors.Default
        ' After the fatal message, execution falls through to End Sub, skipping Finish.
        SeriesModule.ShowFatalMessage(ErrorMessage)

    End Sub


End Class
End Namespace
