Namespace Reporting
''' <summary>
''' Procedure 54 of the procedure window: scatter plots of one variable against others. Its panel
''' (DialogLayouts4, case 54) holds 1 the vertical variable, 3 the horizontal variables, 2 the
''' optional variable that RegressionReport2 reads from the same control as a weight (here the
''' size of each point), and three plot commands (24, 28 and 112, each with its setting in the
''' slot after it) drawn when their boxes (7, 8 and 9) are checked. Each command draws the vertical
''' variable against each horizontal one through the scatter plot input, one point a row that
''' passes the filter, as LagPlotBuilder draws its plots; the other slots of the panel are not read.
''' </summary>
Public Class ScatterPlotBuilder

    Private PanelObjects() As Reporting2.PanelObjType
    Private ReportPanel As ZENDEZO.PanelFrm
    Private ReportObject As Reporting2.HeType
    Private Messages() As String
    Private Rulers(3) As Reporting2.RulerType
    Private RulerCount As Integer
    Private Sections() As Reporting2.SectionListType
    Private VariableLabelCode As Integer
    Private FlagValue As Integer
    Private ErrorMessage As String

    Friend Sub BuildScatterPlot(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
        Dim plots As RegressionModule.WmfNameType
        Dim xList() As Integer
        Dim numX As Integer
        Dim yVarNo, sizeVarNo As Integer
        ' The box and plot command slots of the three plots.
        Dim boxSlots() As Integer = New Integer() {0, 7, 8, 9}
        Dim commandSlots() As Integer = New Integer() {0, 24, 28, 112}
        PanelObjects = PanelArray
        ReportPanel = g_PanelFrm
        AutoReportModule.InitRuler(ReportObject.TitleRuler)
        ReDim Sections(1)
        On Error GoTo XERROR
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        StringTableLoader.LoadStringTable(NumeqnPreVar, Messages)
        ListSamples.LoadDefaultSizes(VariableLabelCode, FlagValue)
        yVarNo = SpecParser.ParseSingleIndex(0, PanelObjects(1).V(0))
        SpecParser.ParseIndexList(1, PanelObjects(3).V(0), GlobalSettings.FirstRowIndex, numX, xList, False, "")
        If yVarNo < 1 Or numX < 1 Then
            ErrorMessage = StringTable.ReadString(823551)
            GoTo BadData
        End If
        sizeVarNo = SpecParser.ParseSingleIndex(0, PanelObjects(2).V(0))
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        AutoReportModule.ResetDocumentState(ReportObject)
        AutoReportModule.ResetPageTitle(ReportObject.Ptt)
        plots.AllocateWmfNames(3)
        Dim rowCount As Integer = ProcDataHelpers.GetNonEmptyRowCount()
        For k As Integer = 1 To 3
            If CInt(PanelObjects(boxSlots(k)).V(0)) <> 0 Then
                plots.IdWmf = k
                For v As Integer = 1 To numX
                    ChartHelpers.PollForCancel()
                    DrawPair(yVarNo, xList(v), sizeVarNo, rowCount, commandSlots(k), plots.Wmf(k))
                Next
            End If
        Next
        For k As Integer = 1 To 3
            NormalityTestsType.ListPlotSection(plots.Wmf(k), StringTable.ReadString(577167), 79, 1, RulerCount, Messages, Rulers, Sections, ReportObject)
        Next
        AutoReportModule.ReadSectionList(0, RulerCount, Sections, Messages)
        ReportPanel.BuildProcSettingsReport(1, ReportObject)
BAIL:
        AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
XERROR:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume BAIL
BadData:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(ErrorMessage)
    End Sub

    ''' <summary>
    ''' One plot of the vertical variable against one horizontal variable: the rows in order (a
    ''' missing value stands as -1.7E+308, the scatter plot's mark for a missing point), the point
    ''' size from the size variable when there is one, each point labelled with its row number.
    ''' </summary>
    Private Sub DrawPair(ByVal yVarNo As Integer, ByVal xVarNo As Integer, ByVal sizeVarNo As Integer, ByVal rowCount As Integer, ByVal commandSlot As Integer, ByRef files As RegressionModule.WmfType)
        Dim yColumn, xColumn, sizeColumn As Values.ValueType
        Dim xs As New List(Of Object)
        Dim ys As New List(Of Object)
        Dim sizes As New List(Of Double)
        Dim rows As New List(Of String)
        yColumn.VarNo = yVarNo
        yColumn.InternalType = ZENDEZO.Enums._InternalType.Numeric
        xColumn.VarNo = xVarNo
        xColumn.InternalType = ZENDEZO.Enums._InternalType.Numeric
        sizeColumn.VarNo = sizeVarNo
        sizeColumn.InternalType = ZENDEZO.Enums._InternalType.Numeric
        For row As Integer = 1 To rowCount
            If row Mod 1000 = 0 Then ChartHelpers.PollForCancel()
            If FilterEvaluator.CanShowRow(row, True) Then
                yColumn.Row = row
                Dim yCell As Object = ProcDataHelpers.GetSheetValue(yColumn)
                ys.Add(If(yColumn.IsMissing, -1.7E+308, CDbl(yCell)))
                xColumn.Row = row
                Dim xCell As Object = ProcDataHelpers.GetSheetValue(xColumn)
                xs.Add(If(xColumn.IsMissing, -1.7E+308, CDbl(xCell)))
                If sizeVarNo > 0 Then
                    sizeColumn.Row = row
                    Dim sizeCell As Object = ProcDataHelpers.GetSheetValue(sizeColumn)
                    sizes.Add(If(sizeColumn.IsMissing, 0.0#, CDbl(sizeCell)))
                Else
                    sizes.Add(0.0#)
                End If
                rows.Add(row.ToString)
            End If
        Next
        Dim n As Integer = ys.Count
        If n < 1 Then Exit Sub
        Dim maker As Reporting2.ScatPlotMakeType
        Dim xValues(n), yValues(n) As Object
        Dim radius(n) As Double
        Dim groups(n) As Integer
        Dim rowLabels(n), groupNames(1) As String
        For i As Integer = 1 To n
            xValues(i) = xs(i - 1)
            yValues(i) = ys(i - 1)
            radius(i) = sizes(i - 1)
            rowLabels(i) = rows(i - 1)
            groups(i) = 1
        Next
        Dim xName As String = OutlierTests.DisplayName(xVarNo, VariableLabelCode)
        Dim yName As String = OutlierTests.DisplayName(yVarNo, VariableLabelCode)
        groupNames(1) = xName
        maker.NumRows = n
        maker.NumGroups = 1
        maker.RowLabelsActive = 1
        If sizeVarNo > 0 Then maker.RadiusActive = 1
        maker.XVarNo = xVarNo
        maker.YVarNo = yVarNo
        CurveFitting.BuildScatterPlotInput(maker, files.NumPlots, files.WmfName, PanelObjects(commandSlot), CInt(PanelObjects(commandSlot + 1).V(0)), xValues, yValues, radius, groups, rowLabels, xName, yName, "", groupNames, ReportPanel)
    End Sub

End Class
End Namespace
