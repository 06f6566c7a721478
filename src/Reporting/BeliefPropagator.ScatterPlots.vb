Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Drawing
Imports TXTextControl

Namespace Reporting
Partial Friend NotInheritable Class BeliefPropagator

#Region "CODE GEN"

    ''' <summary>
    ''' Exports per-row results into process-data storage: item 1 gets a table cell, items 2 and 4
    ''' get linear summaries per group, item 3 gets beliefs as percentages, and item 5 gets one
    ''' value per _minDim section. No values are stored if header setup failed or storage is
    ''' inactive.
    ''' </summary>
    Private Sub BuildScatterPlot()
        InitializeColumnHeaders()
        ' InitializeColumnHeaders copies any storage FormError into _headerText, so a non-empty
        ' value means setup failed and the export stops before any message is written.
        If _headerText <> "" Then Exit Sub
        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messages(85))
        _headerRows = 0
        If Not GlobalSettings.CurrentProcDataStorage.Active Then Exit Sub

        ReDim Values(GroupCount)
        For RowIndex = 1 To NumRows
            ' Rows with Status 1 or -1 are skipped and every other status, including 0, is
            ' exported; the plotting overload below keeps only Status 0.
            If Math.Abs(PlotRecords(RowIndex).Status) <> 1 Then
                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then ProcDataHelpers.StoreValue(_tableCells(1, PlotRecords(RowIndex).ColumnNo), PlotRecords(RowIndex).LabelText, 1, 0)
                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Or GlobalSettings.CurrentProcDataStorage.ItemIsActive(3) Or GlobalSettings.CurrentProcDataStorage.ItemIsActive(4) Or GlobalSettings.CurrentProcDataStorage.ItemIsActive(5) Then
                    ' Runs once per row before any summary item, and is passed StatusObjects,
                    ' which ComputeSummaryValues reads as the input weights.
                    ProcDataHelpers.LoadRowValuesOrBlank(PlotRecords(RowIndex).LabelText, Mode, ValueRecords, StatusObjects, Status)

                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Then
                        ' TypeCode picks the source table in ComputeSummaryValues (15 is
                        ' _gradientMatrix), and _activeSection sets how many sections it fills.
                        TypeCode = 15
                        _activeSection = GroupCount

                        Call ComputeSummaryValues()

                        For _currentPage = 1 To GroupCount
                            ' The storage index is zero-based while groups start at 1, so group 1
                            ' lands in slot 0.
                            ProcDataHelpers.StoreDouble(Values(_currentPage), PlotRecords(RowIndex).LabelText, 2, _currentPage - 1)
                        Next
                    End If

                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(3) Then
                        ' _mode is reset to 0 before each Run call, and the resulting _beliefs
                        ' values are scaled by 100, so 0.25 is stored as 25.
                        _mode = 0
                        Run()
                        For _currentPage = 1 To GroupCount
                            ProcDataHelpers.StoreDouble(_beliefs(_currentPage) * 100, PlotRecords(RowIndex).LabelText, 3, _currentPage - 1)
                        Next
                    End If

                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(4) Then
                        TypeCode = 16
                        _activeSection = GroupCount

                        Call ComputeSummaryValues()

                        For _currentPage = 1 To GroupCount
                            ProcDataHelpers.StoreDouble(Values(_currentPage), PlotRecords(RowIndex).LabelText, 4, _currentPage - 1)
                        Next
                    End If

                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(5) Then
                        TypeCode = 17
                        ' Item 5 spans _minDim sections rather than GroupCount, matching its level
                        ' count in InitializeColumnHeaders.
                        _activeSection = _minDim

                        Call ComputeSummaryValues()

                        For _currentPage = 1 To _minDim
                            ProcDataHelpers.StoreDouble(Values(_currentPage), PlotRecords(RowIndex).LabelText, 5, _currentPage - 1)
                        Next
                    End If
                End If
            End If
        Next

        ProcDataHelpers.WriteReportHeader(_panelForm, ExchangerType, "")

    End Sub

    ''' <summary>
    ''' Declares the five storage items and their column names; arrays are used from index 1, so
    ''' index 0 stays empty.
    ''' </summary>
    Private Sub InitializeColumnHeaders()
        Dim VarType() As String
        Dim VarLevels() As Integer
        Dim PAVarname(5) As String
        Dim VarArray(5) As String
        ReDim VarType(5)
        ReDim VarLevels(5)
        ' Each level is how many values an item holds per row, and the store loops in
        ' BuildScatterPlot use the same counts.
        VarLevels(1) = 1
        VarLevels(2) = GroupCount
        VarLevels(3) = GroupCount
        VarLevels(4) = GroupCount
        VarLevels(5) = _minDim
        PAVarname(1) = StringTable.ReadString(1050160) & _secondaryFactors(1).VarName
        VarArray(1) = StringTable.ReadString(1050181) & _secondaryFactors(1).VarName
        VarType(1) = CStr(CInt(_secondaryFactors(1).Var.DataType))
        ' Each item's name grows by a prefix, the group number and a separator per group, so a
        ' GroupCount of 3 adds three pieces.
        For ct As Integer = 1 To GroupCount
            PAVarname(2) = PAVarname(2) & StringTable.ReadString(1050202) & ct & StringTable.ReadString(279731)
            VarArray(2) = VarArray(2) & StringTable.ReadString(1050233) & ct & StringTable.ReadString(279731)
            PAVarname(3) = PAVarname(3) & StringTable.ReadString(1050288) & ct & StringTable.ReadString(279731)
            VarArray(3) = VarArray(3) & StringTable.ReadString(1050317) & ct & StringTable.ReadString(279731)
            PAVarname(4) = PAVarname(4) & StringTable.ReadString(1050386) & ct & StringTable.ReadString(279731)
            VarArray(4) = VarArray(4) & StringTable.ReadString(1050413) & ct & StringTable.ReadString(279731)
        Next
        For ct As Integer = 1 To _minDim
            PAVarname(5) = PAVarname(5) & StringTable.ReadString(1050474) & ct & StringTable.ReadString(279731)
            VarArray(5) = VarArray(5) & StringTable.ReadString(1050495) & ct & StringTable.ReadString(279731)
        Next

        Call GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {151, 152, 153, 154, 155}, VarLevels, 1, "", "", 156, 157, 158, 159, 160, 161, 162, 163, PAVarname, VarArray, VarType, PanelObjects, "")

        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then _headerText = GlobalSettings.CurrentProcDataStorage.FormError
    End Sub

    ''' <summary>
    ''' Plots every unordered pair of sections with Y below X; an _activeSection of 3 gives (1,2),
    ''' (1,3) and (2,3), three plots. plotNumber and plotNames pass by reference through to each
    ''' dialog call.
    ''' </summary>
    Private Sub PlotAllColumnPairs(ByRef plotNumber As Integer, ByRef plotNames As String())
        If _activeSection > 1 Then
            For YColumn = 1 To _activeSection - 1
                For XColumn = YColumn + 1 To _activeSection
                    Call BuildScatterPlot(plotNumber, plotNames)
                Next XColumn
            Next YColumn
        Else
            ' With a single section there is no pair, so it is plotted against itself.
            YColumn = 1
            XColumn = 1

            Call BuildScatterPlot(plotNumber, plotNames)
        End If
    End Sub

    ''' <summary>
    ''' Draws section YColumn against section XColumn, one point per Status 0 row, tagged with its
    ''' group. It relies on the caller for XColumn, YColumn and _activeSection.
    ''' </summary>
    Private Sub BuildScatterPlot(ByRef plotNumber As Integer, ByRef plotNames As String())
        If NumRows < 1 Then Exit Sub
        Dim Frm As New LegendStructures.SpInParmsType
        Dim chart2PA() As LegendStructures.PlotArrayType

        Frm.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        Frm.VariableLabels = LabelSet
        Frm.EditInteractive = CInt(PanelObjects(SelectedIndex).V(0))
        Frm.Overlay = 0
        Frm.NumGroups = GroupCount
        ReDim Frm.GroupName(Frm.NumGroups)
        For Group As Integer = 1 To GroupCount
            Frm.GroupName(Group) = GroupNames(Group)
        Next Group
        Frm.Labels.XVar = StringTable.ReadString(835642) & XColumn.ToString
        Frm.Labels.YVar = StringTable.ReadString(835642) & YColumn.ToString
        Frm.DataLabelVar = 0
        Frm.Labels.LabelX = Frm.Labels.XVar
        Frm.Labels.LabelY = Frm.Labels.YVar
        Select Case PlotType
            Case 1
                Frm.Labels.LabelT = StringTable.ReadString(1050530) & Frm.Labels.LabelY & StringTable.ReadString(536181) & Frm.Labels.LabelX
            Case 2
                Frm.Labels.LabelT = StringTable.ReadString(1050571) & Frm.Labels.LabelY & StringTable.ReadString(536181) & Frm.Labels.LabelX
            Case Else
                Frm.Labels.LabelT = StringTable.ReadString(1050594) & Frm.Labels.LabelY & StringTable.ReadString(536181) & Frm.Labels.LabelX
        End Select
        Frm.Labels.TextLabel1 = ""
        Frm.Labels.TextLabel2 = ""
        Frm.Labels.GroupLabel = GroupLabel
        Frm.OutMsg = StringTable.ReadString(566654) & Frm.Labels.LabelT
        Frm.Labels.LoadVariableInfo(0, 0, 0)

        With PanelObjects(ObjectIndex)
            Frm.PlotSubType = .PlotSubType
            Frm.ShowRadiusPct = .ShowRadiusPct
            Frm.ShowAlpha = .ShowAlpha
            Frm.ShowNoInt = .ShowNoInt
        End With

        Frm.NumRows = NumRows
        ReDim chart2PA(Frm.NumRows)
        ' PlotType 1 gives 15 (gradient), 2 gives 16 (coefficients), and any other value, such as
        ' 3 giving 17, falls to the _matrix case.
        TypeCode = PlotType + 14
        RowCount = 0
        ReDim RowObjects(NumRows)
        ReDim CellObjects(NumRows)
        ReDim RowKeys(NumRows)
        ReDim Values(GroupCount)
        For RowIndex = 1 To NumRows
            ' chart2PA is filled densely from 1 through RowCount, so skipped rows leave no gaps,
            ' and Frm.NumRows is later cut to that count.
            If PlotRecords(RowIndex).Status = 0 Then
                ProcDataHelpers.LoadRowValuesOrBlank(PlotRecords(RowIndex).LabelText, Mode, ValueRecords, StatusObjects, Status)
                RowCount += 1
                Call ComputeSummaryValues()
                With chart2PA(RowCount)
                    .Text = PlotRecords(RowIndex).LabelText.ToString
                    .W = 1
                    .F = 1
                    .Group = PlotRecords(RowIndex).GroupIndex
                    .X = Values(XColumn)
                    .Y = Values(YColumn)
                End With
            End If
        Next RowIndex

        ' If no row has Status 0, no dialog opens.
        If RowCount > 0 Then
            Frm.NumRows = RowCount
            PlotRenderer3.ShowScatterPlotDialog(Frm, chart2PA, plotNumber, plotNames, PanelObjects(ObjectIndex).V(0), _panelForm)
        End If
    End Sub

    ''' <summary>
    ''' Fills Values(1 to _activeSection) with a linear score: a constant from index 0 plus each
    ''' active column's StatusObjects input times its coefficient. A constant of 2 with coefficients
    ''' 0.5 and -1 against inputs 4 and 3 gives 2 + 2 - 3 = 1.
    ''' </summary>
    Private Sub ComputeSummaryValues()
        ' With no active columns Values keeps its earlier contents, or the zeros from the caller's
        ' ReDim.
        If ActiveCount = 0 Then Exit Sub

        For SectionIndex = 1 To _activeSection
            Select Case TypeCode
                Case 15
                    Values(SectionIndex) = _gradientMatrix(SectionIndex, 0)
                Case 16
                    Values(SectionIndex) = _coefficientsTable(SectionIndex, 0)
                Case Else
                    Values(SectionIndex) = _matrix(0, SectionIndex)
            End Select

            ' The gradient and coefficient tables are indexed through _indexMap, while the _matrix
            ' case uses _colIndex directly and has section as its second index.
            For _colIndex = 1 To ActiveCount
                Select Case TypeCode
                    Case 15
                        _currentValue2 = _gradientMatrix(SectionIndex, _indexMap(_colIndex))
                    Case 16
                        _currentValue2 = _coefficientsTable(SectionIndex, _indexMap(_colIndex))
                    Case Else
                        _currentValue2 = _matrix(_colIndex, SectionIndex)
                End Select
                Values(SectionIndex) += StatusObjects(Factors(_indexMap(_colIndex)).Var.VarNo) * _currentValue2
            Next _colIndex
        Next SectionIndex
    End Sub
#End Region

#Region "WIZARD"

    ''' <summary>
    ''' Calls EliminatePivot once per section, first setting WriteDetail to that section's factor
    ''' variable number and clearing _plotGridCount.
    ''' </summary>
    Private Sub ProcessVariables()
        _itemCount = 0
        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messages(87))

        For SelectedSection = 1 To SectionCount
            _plotGridCount = 0
            WriteDetail = Factors(SelectedSection).Var.VarNo

            Call EliminatePivot()
            ' A non-zero _plotLegendHeight after a pass ends the loop, so the remaining sections
            ' are not processed.
            If _plotLegendHeight <> 0 Then Exit For
        Next
    End Sub

#End Region
End Class
End Namespace
