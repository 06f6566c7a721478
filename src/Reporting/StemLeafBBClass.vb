Namespace Reporting
    ''' <summary>
    ''' The back-to-back stem-and-leaf plot (procedure 320): the panel is read as the one-sample
    ''' stem-and-leaf (StemLeafClass, 319) reads it, and each plot sets the first variable's values
    ''' (group 1, left) against another variable's (group 2, right) on one set of stems, laid out by
    ''' StemLeafPlot.BuildSecondPlot.
    ''' </summary>
    Public Class StemLeafBBClass

        Private TieValue As Integer
        Private TieType As Integer
        Private EncodeWidth As Integer
        Private ErrorMessage As String
        Private VariableSet As Reporting2.BreakParmType
        Private factorsNull(5) As Factors.FactorType
        Private labelsNull(1, 1) As Object
        Private NumFactors As Integer
        Private FACTOR() As Factors.FactorType
        Private ColumnTable() As Reporting2.PanelObjType
        Private NotesPanel As ZENDEZO.PanelFrm
        Private ChartOptions As Reporting2.HeType
        Private MessageTable() As String
        Private ReportInfo As Factors.ReportMetadata
        Private DefaultWidth As Integer
        Private DefaultHeight As Integer
        Private NumRulerS As Integer
        Private sections(1) As Reporting2.SectionListType
        Private J As Integer
        Private K As Integer

        ' MAIN ROUTINE ======================================================================================
        Friend Sub RunAnalysis(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
            ColumnTable = PanelArray
            NotesPanel = g_PanelFrm

            AutoReportModule.InitRuler(ChartOptions.TitleRuler)

            On Error GoTo ErrorHandle
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0

            StringTables2.LoadStringTable(NumeqnPreVar, MessageTable)

            If IsNumeric(ColumnTable(21).V(0)) Then
                ReportInfo.Day = CInt(Int(Math.Abs(SpecialFunctions.ToDouble2(ColumnTable(21).V(0)))))
            Else
                ReportInfo.Day = 0
            End If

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
                Select Case ColumnTable(23).V(0)
                    Case 0 : .Version = 0
                    Case 1 : .Version = 4
                    Case 2 : .Version = 3
                    Case 3 : .Version = 2
                    Case 4 : .Version = 1
                End Select
                .Revision = CInt(ColumnTable(26).V(0))
                Select Case .Revision
                    Case 0 : TieValue = 0 : TieType = 1
                    Case 1 : TieValue = 1 : TieType = 0
                End Select

                .Month = CInt(Math.Abs(SpecialFunctions.ToDouble2(ColumnTable(25).V(0))))
                If IsNumeric(ColumnTable(24).V(0)) Then
                    .Score = Math.Abs(SpecialFunctions.ToDouble2(ColumnTable(24).V(0)))
                Else
                    .Score = 1.5
                End If
                .Score = Math.Max(.Score, 1)
            End With

            ' Two variables at least: the first is the left side of every plot.
            ProcDataHelpers.InitializeFactors(ColumnTable(1).V(0), "", "", NumFactors, FACTOR)
            If NumFactors < 2 Then
                ErrorMessage = StringTable.ReadString(823551)
                GoTo CleanUp
            End If

            ListSamples.LoadDefaultSizes(DefaultWidth, DefaultHeight)

            If ProcDataHelpers.GetNonEmptyRowCount() <= 0 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                MsgBox(GlobalSettings.UpdateMessages(559), MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

            AutoReportModule.ResetDocumentState(ChartOptions)
            GlobalSettings.CurrentSheetFormat.Anchored = 0
            AutoReportModule.ResetPageTitle(ChartOptions.Ptt)
            VariableSet.MaxBreaks = 5
            For J = 1 To VariableSet.MaxBreaks
                With factorsNull(J)
                    .Varin = SpecParser.ParseSingleIndex(0, ColumnTable(J + 3).V(0))
                End With
            Next J

            Call CellClassifier.MLBreaks(VariableSet, factorsNull, labelsNull, False, False, 0, True)

            Dim cellCount As Integer = If(VariableSet.NumVars = 0, 1, VariableSet.NumBreaks)
            For J = 2 To NumFactors
                For K = 1 To cellCount
                    WritePlot()
                    ' As in StemLeafClass: a page break follows every cell but the last cell of
                    ' the last variable.
                    If J < NumFactors Or K < cellCount Then
                        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                        Call AutoReportModule.HandlePageBreak(ChartOptions)
                        GlobalSettings.CurrentSheetFormat.Anchored = 0
                    End If
                Next K
            Next J

            Call AutoReportModule.ReadSectionList(0, NumRulerS, sections, MessageTable)
            NotesPanel.BuildProcSettingsReport(1, ChartOptions)

Finish:
            Call AutoReportModule.RestoreOutputView(True)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
ErrorHandle:
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume Finish

CleanUp:
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            SeriesModule.ShowFatalMessage(ErrorMessage)

        End Sub

        ''' <summary>
        ''' One back-to-back plot in break cell K: the values of variable 1 (group 1) and variable J
        ''' (group 2) are put in one list sorted ascending with their group beside them, laid out by
        ''' BuildSecondPlot, and written a line a stem: depth, the group-1 leaves read outwards from
        ''' the stem, the stem, the group-2 leaves; the low and high outliers of each group in the
        ''' same columns.
        ''' </summary>
        Private Sub WritePlot()
            Dim cell As Integer = If(VariableSet.NumVars = 0, 1, K)
            Dim left() As Double = NormalityTestsType.CellValues(FACTOR(1).Var, cell, VariableSet, factorsNull, labelsNull)
            Dim right() As Double = NormalityTestsType.CellValues(FACTOR(J).Var, cell, VariableSet, factorsNull, labelsNull)
            Dim nLeft As Integer = UBound(left)
            Dim count As Integer = nLeft + UBound(right)
            Dim x(count) As Double
            Dim v(count) As Integer
            For i As Integer = 1 To count
                If i <= nLeft Then
                    x(i) = left(i) : v(i) = 1
                Else
                    x(i) = right(i - nLeft) : v(i) = 2
                End If
            Next
            Array.Sort(x, v, 1, count)
            StemLeafPlot.BuildSecondPlot(count, x, v, ReportInfo)

            AutoReportModule.SetReportTitleOnly(NormalityTestsType.CellName(FACTOR(1), DefaultWidth, VariableSet, factorsNull, labelsNull, cell) & StringTable.ReadString(50523) & NormalityTestsType.CellName(FACTOR(J), DefaultWidth, VariableSet, factorsNull, labelsNull, cell), 0, ChartOptions)
            If ReportInfo.Total > 0 Then
                StemLeafPlot.WriteLabeledLine(1, New Object() {Nothing, ReportInfo.Owner}, ChartOptions)
                If ReportInfo.Ranks(0) + ReportInfo.Cursors(0) > 0 Then
                    StemLeafPlot.WriteLabeledLine(4, New Object() {Nothing, ReportInfo.Ranks(0) + ReportInfo.Cursors(0), ReportInfo.Sources(0), If(Len(ReportInfo.Codes(0)) > 0, ReportInfo.Codes(0), ReportInfo.Aliases(0)), ReportInfo.Targets(0)}, ChartOptions)
                End If
                For stemLine As Integer = 1 To ReportInfo.Total
                    With ReportInfo.Categories(stemLine)
                        StemLeafPlot.WriteLabeledLine(4, New Object() {Nothing, .Header, StrReverse(.Description), .Tag, .Notes}, ChartOptions)
                    End With
                Next
                If ReportInfo.Ranks(1) + ReportInfo.Cursors(1) > 0 Then
                    StemLeafPlot.WriteLabeledLine(4, New Object() {Nothing, ReportInfo.Ranks(1) + ReportInfo.Cursors(1), ReportInfo.Sources(1), If(Len(ReportInfo.Codes(1)) > 0, ReportInfo.Codes(1), ReportInfo.Aliases(1)), ReportInfo.Targets(1)}, ChartOptions)
                End If
            End If
            AutoReportModule.ApplyKeepTogetherLayout(ChartOptions)
        End Sub

    End Class
End Namespace
