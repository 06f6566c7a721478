Namespace Reporting
''' <summary>
''' Procedure 81 of the procedure window: scatter plots. Its panel (DialogLayouts3, case 81) holds
''' two variable lists (2, shown first, the vertical variables; 1 the horizontal ones), the single
''' variables 3 (the control the 3D scatter plot of procedure 91 holds, read here as the grouping
''' variable), 8 (the row-label variable, the control LagPlotBuilder reads) and 7 (the control
''' RegressionReport2 reads as a weight, here the size of each point), and the scatter command 9
''' with its setting in 21. Each vertical variable is drawn against each horizontal one through the
''' scatter plot input, one point a row that passes the filter, as LagPlotBuilder draws its plots;
''' slots 4, 5 and 6 are not read.
''' </summary>
Public Class ReportRenderer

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
    Private GroupVarNo As Integer
    Private LabelVarNo As Integer
    Private SizeVarNo As Integer

    Friend Sub RunAnalysis(ByRef NumeqnPreVar As Integer, ByRef PanelArray() As Reporting2.PanelObjType, ByRef g_PanelFrm As ZENDEZO.PanelFrm)
        Dim plots As RegressionModule.WmfNameType
        Dim yList(), xList() As Integer
        Dim numY, numX As Integer
        PanelObjects = PanelArray
        ReportPanel = g_PanelFrm
        AutoReportModule.InitRuler(ReportObject.TitleRuler)
        ReDim Sections(1)
        ' No string table of the program covers procedure 81, so the section names stay empty.
        ReDim Messages(95)
        On Error GoTo XERROR
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        ListSamples.LoadDefaultSizes(VariableLabelCode, FlagValue)
        SpecParser.ParseIndexList(1, PanelObjects(2).V(0), GlobalSettings.FirstRowIndex, numY, yList, False, "")
        SpecParser.ParseIndexList(1, PanelObjects(1).V(0), GlobalSettings.FirstRowIndex, numX, xList, False, "")
        If numY < 1 Or numX < 1 Then
            ErrorMessage = StringTable.ReadString(823551)
            GoTo BadData
        End If
        GroupVarNo = SpecParser.ParseSingleIndex(0, PanelObjects(3).V(0))
        LabelVarNo = SpecParser.ParseSingleIndex(0, PanelObjects(8).V(0))
        SizeVarNo = SpecParser.ParseSingleIndex(0, PanelObjects(7).V(0))
        StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        AutoReportModule.ResetDocumentState(ReportObject)
        AutoReportModule.ResetPageTitle(ReportObject.Ptt)
        plots.AllocateWmfNames(1)
        plots.IdWmf = 1
        Dim rowCount As Integer = ProcDataHelpers.GetNonEmptyRowCount()
        For y As Integer = 1 To numY
            For x As Integer = 1 To numX
                ChartHelpers.PollForCancel()
                DrawPair(yList(y), xList(x), rowCount, plots.Wmf(1))
            Next
        Next
        NormalityTestsType.ListPlotSection(plots.Wmf(1), StringTable.ReadString(356486), 79, 1, RulerCount, Messages, Rulers, Sections, ReportObject)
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
    ''' One plot of a vertical variable against a horizontal one: the rows in order (a missing value
    ''' stands as -1.7E+308, the scatter plot's mark for a missing point). With a grouping variable
    ''' each of its values, in the order met, is a group, and a row with no group value is left
    ''' out; the label and size variables give each point its text and size.
    ''' </summary>
    Private Sub DrawPair(ByVal yVarNo As Integer, ByVal xVarNo As Integer, ByVal rowCount As Integer, ByRef files As RegressionModule.WmfType)
        Dim yColumn, xColumn, groupColumn, labelColumn, sizeColumn As Values.ValueType
        Dim xs As New List(Of Object)
        Dim ys As New List(Of Object)
        Dim sizes As New List(Of Double)
        Dim labels As New List(Of String)
        Dim groupOf As New List(Of Integer)
        Dim groupNames As New List(Of String)
        yColumn.VarNo = yVarNo
        yColumn.InternalType = ZENDEZO.Enums._InternalType.Numeric
        xColumn.VarNo = xVarNo
        xColumn.InternalType = ZENDEZO.Enums._InternalType.Numeric
        groupColumn.VarNo = GroupVarNo
        groupColumn.InternalType = ZENDEZO.Enums._InternalType.Text
        labelColumn.VarNo = LabelVarNo
        labelColumn.InternalType = ZENDEZO.Enums._InternalType.Text
        sizeColumn.VarNo = SizeVarNo
        sizeColumn.InternalType = ZENDEZO.Enums._InternalType.Numeric
        For row As Integer = 1 To rowCount
            If row Mod 1000 = 0 Then ChartHelpers.PollForCancel()
            If FilterEvaluator.CanShowRow(row, True) Then
                Dim group As Integer = 1
                If GroupVarNo > 0 Then
                    groupColumn.Row = row
                    Dim groupCell As Object = ProcDataHelpers.GetSheetValue(groupColumn)
                    If groupColumn.IsMissing Then Continue For
                    group = groupNames.IndexOf(CStr(groupCell)) + 1
                    If group = 0 Then
                        groupNames.Add(CStr(groupCell))
                        group = groupNames.Count
                    End If
                End If
                groupOf.Add(group)
                yColumn.Row = row
                Dim yCell As Object = ProcDataHelpers.GetSheetValue(yColumn)
                ys.Add(If(yColumn.IsMissing, -1.7E+308, CDbl(yCell)))
                xColumn.Row = row
                Dim xCell As Object = ProcDataHelpers.GetSheetValue(xColumn)
                xs.Add(If(xColumn.IsMissing, -1.7E+308, CDbl(xCell)))
                If SizeVarNo > 0 Then
                    sizeColumn.Row = row
                    Dim sizeCell As Object = ProcDataHelpers.GetSheetValue(sizeColumn)
                    sizes.Add(If(sizeColumn.IsMissing, 0.0#, CDbl(sizeCell)))
                Else
                    sizes.Add(0.0#)
                End If
                If LabelVarNo > 0 Then
                    labelColumn.Row = row
                    Dim text As Object = ProcDataHelpers.GetSheetValue(labelColumn)
                    labels.Add(If(labelColumn.IsMissing, "", CStr(text)))
                Else
                    labels.Add(row.ToString)
                End If
            End If
        Next
        Dim n As Integer = ys.Count
        If n < 1 Then Exit Sub
        Dim xName As String = OutlierTests.DisplayName(xVarNo, VariableLabelCode)
        Dim yName As String = OutlierTests.DisplayName(yVarNo, VariableLabelCode)
        Dim groupLabel As String = ""
        If GroupVarNo > 0 Then
            groupLabel = OutlierTests.DisplayName(GroupVarNo, VariableLabelCode)
        Else
            groupNames.Add(xName)
        End If
        Dim maker As Reporting2.ScatPlotMakeType
        Dim xValues(n), yValues(n) As Object
        Dim radius(n) As Double
        Dim groups(n) As Integer
        Dim rowLabels(n) As String
        Dim names(groupNames.Count) As String
        For i As Integer = 1 To n
            xValues(i) = xs(i - 1)
            yValues(i) = ys(i - 1)
            radius(i) = sizes(i - 1)
            rowLabels(i) = labels(i - 1)
            groups(i) = groupOf(i - 1)
        Next
        For g As Integer = 1 To groupNames.Count
            names(g) = groupNames(g - 1)
        Next
        maker.NumRows = n
        maker.NumGroups = groupNames.Count
        ' Only -1 turns the group values on (CurveFitting.BuildScatterPlotInput).
        If GroupVarNo > 0 Then maker.GroupsActive = -1
        maker.RowLabelsActive = 1
        If SizeVarNo > 0 Then maker.RadiusActive = 1
        maker.XVarNo = xVarNo
        maker.YVarNo = yVarNo
        CurveFitting.BuildScatterPlotInput(maker, files.NumPlots, files.WmfName, PanelObjects(9), CInt(PanelObjects(21).V(0)), xValues, yValues, radius, groups, rowLabels, xName, yName, groupLabel, names, ReportPanel)
    End Sub

End Class
End Namespace
