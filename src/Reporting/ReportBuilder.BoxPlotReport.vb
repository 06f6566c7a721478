Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder

#Region "Variables"

    'Variables used in everything
    ' Data in the relevant part of the current spreadsheet

    'Variables used by most reports
    ' General numeric variables.

    'Variables used by certain reports
    ' Variables used in Boxplot

    ' Variables used by Subroutine to fill the PanelText control.
    'The variables below must be global since they are used in subroutines to fill the grids.
#End Region

    'Box Plot Report subroutine
    Private Sub BuildReport7()

        ' Writes the box-plot note, then draws one box plot per selected model with one or two
        ' factors. One-factor models come first, then two-factor models.
        Dim sInStruct As LegendDrawing.BoxPlotInStructure
        Dim RowCount As Int32
        Dim DataObs() As Double
        Dim Varfirst() As String
        Dim Varsecond() As String
        Dim nArray(,) As Double

        '----------------------------------------------------------------------------------
        '         STEP - 1 : Preliminary Tasks
        '----------------------------------------------------------------------------------

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(921127))

        ' Initialize Report dependent variables
        Axial = 0
        Buckling = 0

        'Find out how many times the Anova procedures must be repeated
        ' Determine how many loops of the report will be needed
        If Config.ColumnIndex > 1 Then
            HeaderRows = 2
        Else
            HeaderRows = 1
        End If

        ' The sentinels sit near the Double limits so the first value replaces both. If BaseSize
        ' is 0, Min stays above Max. When Seed is 0, YMinMax keeps its default values.
        If Seed <> 0 Then 'Find minimum and maximum of dependent variable 
            sInStruct.YMinMax.Init = 1
            sInStruct.YMinMax.Min = 1.7E+308
            sInStruct.YMinMax.Max = -1.7E+308
            For RowCount = 1 To BaseSize
                If Baselines(RowCount) < sInStruct.YMinMax.Min Then
                    sInStruct.YMinMax.Min = Baselines(RowCount)
                End If
                If Baselines(RowCount) > sInStruct.YMinMax.Max Then
                    sInStruct.YMinMax.Max = Baselines(RowCount)
                End If
            Next
        End If

        '----------------------------------------------------------------------------------------------------------------------------
        '               MAIN LOOP OF THE REPORT.
        '----------------------------------------------------------------------------------------------------------------------------

        For CurrentTermLength = 1 To HeaderRows
            For FactorIndex = 1 To Config.StartIndex
                ' Depth is the letter count of the model name, e.g. "AB" gives 2. A model is
                ' plotted only on the pass matching its depth, and only if Sizes marks it as
                ' listed.
                Config.Depth = Len(FactorStrings(FactorIndex, 0))
                ' Depth is the number of factors in the current ANOVA
                ' Note: Boxplots are done one at a time.
                If Config.Depth = CurrentTermLength And Sizes(FactorIndex) = 1 Then

                    Config.Depth = Len(FactorStrings(FactorIndex, 0))

                    ' Clear the flags and codes of every factor so that only the current model's
                    ' factors vary below.
                    For InnerIndex = 1 To Config.ColumnIndex
                        Phases(InnerIndex) = 0
                        Codes(InnerIndex) = 0
                    Next
                    Position = 1
                    Category = "" ' Title
                    'For each factor in the ANOVA set ONE to subscript and calculate product of the number of levels.
                    For InnerIndex = 1 To Config.Depth
                        'Consider the variable name (which ranges from A->Z in this procedure)
                        'You must reduce its ascii value by 64.
                        'The difference will give you the index of Dimensions that holds the number of levels of this factor.
                        TotalCount = Asc(Mid(FactorStrings(FactorIndex, 0), InnerIndex, 1)) - 64
                        Select Case FactorStrings(FactorIndex, 0)
                            Case StringTable.ReadString(2962), StringTable.ReadString(1056091)
                                Category = FirstFactorName
                            Case StringTable.ReadString(2942)
                                If OmitSecondFactor <> 0 Then
                                    Category = StringTable.ReadString(680633)
                                Else
                                    Category = SecondFactorName
                                End If
                        End Select

                        ' Flag the factor as active and start its level code at 1. Position
                        ' becomes the number of cells, e.g. 3 and 4 levels give 12.
                        Phases(TotalCount) = 1
                        Codes(TotalCount) = 1
                        LastRow = Dimensions(TotalCount)
                        Position = Position * Dimensions(TotalCount)
                    Next

                    'Set the y label from Keyword
                    Caption2 = Keyword & StringTable.ReadString(1110786)
                    ' The loop above left TotalCount on the last factor, so point it back at the
                    ' first factor's letter.
                    TotalCount = Asc(Mid(FactorStrings(FactorIndex, 0), 1, 1)) - 64

                    'When only one factor is in the model:
                    If Config.Depth = 1 Then
                        ' Anchor and Pivot select the panel objects whose first values go to the
                        ' plot editor.
                        Anchor = 35
                        Pivot = 36
                        ' Arrays here are used from index 1, so element 0 stays unused.
                        ReDim DataObs(Position)
                        ReDim Varfirst(Dimensions(TotalCount))
                        For ColumnIndex2 = 1 To Dimensions(TotalCount) 'Loop through all levels of the factor
                            Varfirst(ColumnIndex2) = _labelMatrix(TotalCount, ColumnIndex2)
                        Next
                        'loop through all rows in the database where the Factor A is equal to Varfirst(ColumnIndex2))
                        For ColumnIndex2 = 1 To Position
                            ' The source row index is read before advancing, so the starting
                            ' combination is included and Position reads cover every cell.
                            PatternTables.ComputeLinearSum(Config.ColumnIndex, Codes, Levels, _sourceIndex)
                            DataObs(ColumnIndex2) = Baselines(_sourceIndex)
                            PatternTables.AdvanceCombinationInt(Config.ColumnIndex, Dimensions, Codes, Phases)
                        Next

                        BarChartRenderer.InitOneWayData(Position, DataObs, Varfirst, Category, Caption2, StringTable.ReadString(917751) & Keyword, "", sInStruct, 0)

                        ' Sub the variable display function
                        BarChartRenderer.ShowPlotEditor(ZENDEZO.Enums._FormType.ParamSimplePlot, BarChartRenderer.PlotKind.BoxPlot, Position _
                            , sInStruct, Axial, Descriptions _
                            , _panelObjects(Anchor).V(0), _panelObjects(Pivot).V(0), _panel, True)

                    ElseIf OmitSecondFactor = 0 Then
                        ' Index of the second factor's letter, e.g. "AB" gives 2.
                        ItemCount = Asc(Mid(FactorStrings(FactorIndex, 0), 2, 1)) - 64
                        Anchor = 33
                        Pivot = 34
                        ' The table is addressed by the two factors' current level codes, from 1
                        ' up to each factor's level count.
                        ReDim nArray(Dimensions(TotalCount), Dimensions(ItemCount))
                        ReDim Varfirst(Dimensions(TotalCount))
                        ReDim Varsecond(Dimensions(ItemCount))
                        For ColumnIndex2 = 1 To Dimensions(TotalCount) 'Loop through all levels of the factor
                            Varfirst(ColumnIndex2) = _labelMatrix(TotalCount, ColumnIndex2)
                        Next
                        For RowIndex = 1 To Dimensions(ItemCount)
                            Varsecond(RowIndex) = _labelMatrix(ItemCount, RowIndex)
                        Next
                        'Following the DO loop FACTORA and FACTORB now take on all levels you need to average over
                        'The information contained in the indices can then be used to select the cell of data you need
                        ' to average


                        Material = SecondFactorName
                        'loop through all rows in the database where the Factor A is equal to Varfirst(ColumnIndex2))
                        For ColumnIndex2 = 1 To Position
                            PatternTables.ComputeLinearSum(Config.ColumnIndex, Codes, Levels, _sourceIndex)
                            nArray(Codes(TotalCount), Codes(ItemCount)) = Baselines(_sourceIndex)
                            PatternTables.AdvanceCombinationInt(Config.ColumnIndex, Dimensions, Codes, Phases)
                        Next

                        'Make a two way table
                        BarChartRenderer.InitTwoWayData(Dimensions(TotalCount), Dimensions(ItemCount) _
                            , nArray, Varfirst, Varsecond, Category, Caption2, Material _
                             , StringTable.ReadString(917751) & Keyword & StringTable.ReadString(536190) & Material, "", sInStruct, 0)

                        'Make a Variable Display
                        BarChartRenderer.ShowPlotEditor(ZENDEZO.Enums._FormType.ParamBoxPlot, BarChartRenderer.PlotKind.BoxPlot, Position _
                        , sInStruct, Buckling, Units _
                        , _panelObjects(Anchor).V(0), _panelObjects(Pivot).V(0), _panel, True)
                    End If

                End If

            Next
        Next


    End Sub

End Class
End Namespace
