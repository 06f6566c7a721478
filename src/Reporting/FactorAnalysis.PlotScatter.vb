' Turns stored factor-analysis results into output: a scatter plot of two chosen score columns,
' per-record values written to the procedure data store, page title lines that name the analysed
' variables, and warning footers. PlotScatter and ReportOutput both run ReduceDimensions when
' HasComputed is zero and stop if it leaves ErrorText set, so either can run first.
' TransformedScores holds two blocks of GroupCount columns. The first block feeds the Y axis and
' stored item 1, and the second feeds the X axis and item 2. Records whose SelectionFlags entry is
' not 1 are left out of the plot and get a placeholder value in storage.
Namespace Reporting

    Partial Friend NotInheritable Class FactorAnalysis

        Private Sub PlotScatter()
            ' Scores are computed on first use only, so later calls reuse TransformedScores.
            If HasComputed = 0 Then
                ReduceDimensions()
                If Len(ErrorText) > 0 Then
                    Return
                End If
            End If

            ' With no extracted factors there are no score columns to plot.
            If ExtractedCount < 1 Then
                Return
            End If

            ' Modes 0 and 1 pass through unchanged, and any other mode becomes flag 9.
            Select Case PictureSizeMode
                Case 0
                    Report.PictureSizeFlag = 0
                Case 1
                    Report.PictureSizeFlag = 1
                Case Else
                    Report.PictureSizeFlag = 9
            End Select

            Dim SpIn As LegendStructures.SpInParmsType
            SpIn.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            SpIn.VariableLabels = [Nothing]
            SpIn.EditInteractive = CInt(PanelObjects(SelectedIndex).V(0))
            SpIn.Overlay = 0
            SpIn.NumGroups = 1
            ' ReDim gives indices 0 to NumGroups, and only index 1 is filled, so group numbering
            ' is 1-based to match the Group value set on each point.
            ReDim SpIn.GroupName(SpIn.NumGroups)
            SpIn.GroupName(1) = StringTable.ReadString(121486)
            ' X uses LabelSuffix and Y uses LabelPrefix, the same prefixes BuildRequest gives the
            ' second and first stored items. A blank format string gives the plain number, so
            ' XVariable 2 labels the axis LabelSuffix followed by "2".
            SpIn.Labels.XVar = LabelSuffix & Format(XVariable, "")
            SpIn.Labels.YVar = LabelPrefix & Format(YVariable, "")
            SpIn.DataLabelVar = 0
            SpIn.Labels.LabelX = SpIn.Labels.XVar
            SpIn.Labels.LabelY = SpIn.Labels.YVar
            ' Both the title and the output message name the Y label before the X label.
            SpIn.Labels.LabelT = StringTable.ReadString(946401) & SpIn.Labels.LabelY & StringTable.ReadString(536181) & SpIn.Labels.LabelX
            SpIn.Labels.TextLabel1 = ""
            SpIn.Labels.TextLabel2 = ""
            SpIn.Labels.GroupLabel = StringTable.ReadString(112786)
            SpIn.OutMsg = StringTable.ReadString(566654) & SpIn.Labels.LabelY & StringTable.ReadString(536181) & SpIn.Labels.LabelX

            Dim PlotArray() As LegendStructures.PlotArrayType
            With PanelObjects(PanelIndex)
                SpIn.PlotSubType = .PlotSubType
                SpIn.ShowRadiusPct = .ShowRadiusPct
                SpIn.ShowAlpha = .ShowAlpha
                SpIn.ShowNoInt = .ShowNoInt
            End With
            SpIn.NumRows = RecordCount
            ' The array is sized for every record, but index 0 is never used and only the first
            ' InnerIndex slots are filled.
            ReDim PlotArray(SpIn.NumRows)

            InnerIndex = 0
            ChartHelpers.PollForCancel()
            ' Selected records are packed into consecutive slots, and Text keeps the original
            ' record number. With flags 1,0,1,1, slots 1 to 3 hold records "1", "3" and "4", and
            ' NumRows becomes 3.
            For PlotIndex = 1 To RecordCount
                If SelectionFlags(PlotIndex) = 1 Then
                    InnerIndex = InnerIndex + 1
                    With PlotArray(InnerIndex)
                        .Text = PlotIndex.ToString()
                        .W = 1.0
                        .F = 1.0
                        .Group = 1
                        ' X reads from the second block of score columns, offset by GroupCount,
                        ' and Y reads from the first block.
                        .X = TransformedScores(PlotIndex, GroupCount + XVariable)
                        .Y = TransformedScores(PlotIndex, YVariable)
                    End With
                End If
            Next
            ChartHelpers.PollForCancel()

            ' If no record is selected, the dialog is not shown.
            If InnerIndex > 0 Then
                SpIn.NumRows = InnerIndex
                PlotRenderer3.ShowScatterPlotDialog(SpIn, PlotArray, LabelIndex, ParameterNames, PanelObjects(PanelIndex).V(0), Panel)
            End If
            ChartHelpers.PollForCancel()
        End Sub

        Private Sub ReportOutput()
            ' Storage must be set up with column names and sizes before any value is written. A
            ' setup error ends the report here.
            BuildRequest()
            If ErrorText <> "" Then
                Return
            End If

            ' When storage is inactive, nothing is computed or written.
            If Not GlobalSettings.CurrentProcDataStorage.Active Then
                Return
            End If

            If HasComputed = 0 Then
                ReduceDimensions()
                If Len(ErrorText) > 0 Then
                    Return
                End If
            End If

            Dim ItemNum As Integer
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, MessageTable(4))
            ChartHelpers.PollForCancel()

            ' Every record gets a row in each active item, whether or not it is selected, so row
            ' numbers stay aligned with record numbers. Only items 1 and 2 are handled, and other
            ' item numbers are skipped.
            For ColumnPointer = 1 To RecordCount
                For ItemNum = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
                    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(ItemNum) Then
                        Select Case ItemNum
                            Case 1
                                For ColumnCursor = 1 To GroupCount
                                    If SelectionFlags(ColumnPointer) = 1 Then
                                        ' Storage columns are zero-based, so score column 1 goes
                                        ' to offset 0.
                                        ProcDataHelpers.StoreDouble(TransformedScores(ColumnPointer, ColumnCursor), ColumnPointer, ItemNum, ColumnCursor - 1)
                                    Else
                                        ' Unselected records get -1.7E+308 in place of a score,
                                        ' which keeps their rows present but marked.
                                        ProcDataHelpers.StoreDouble(-1.7E+308, ColumnPointer, ItemNum, ColumnCursor - 1)
                                    End If
                                Next
                            Case 2
                                For ColumnCursor = 1 To GroupCount
                                    If SelectionFlags(ColumnPointer) = 1 Then
                                        ProcDataHelpers.StoreDouble(TransformedScores(ColumnPointer, ColumnCursor + GroupCount), ColumnPointer, ItemNum, ColumnCursor - 1)
                                    Else
                                        ProcDataHelpers.StoreDouble(-1.7E+308, ColumnPointer, ItemNum, ColumnCursor - 1)
                                    End If
                                Next
                        End Select
                    End If
                Next
            Next
            ChartHelpers.PollForCancel()

            ' The report header is written only after all values are stored.
            ProcDataHelpers.WriteReportHeader(Panel, Report, "")
        End Sub

        Private Sub BuildRequest()
            Dim Sizes() As Integer
            Dim Names(2) As String
            Dim Labels(2) As String
            ReDim Sizes(2)
            ' Both items are GroupCount columns wide: item 1 for the first block of scores and
            ' item 2 for the second.
            Sizes(1) = GroupCount
            Sizes(2) = GroupCount

            Dim i As Integer
            For i = 1 To GroupCount
                ' Each item's column names are concatenated into one string, with each name
                ' wrapped in the same pair of table strings around its prefix and column number.
                Names(1) &= StringTable.ReadString(946432) & LabelPrefix & CStr(i) & StringTable.ReadString(279731)
                Labels(1) &= StringTable.ReadString(946432) & LabelPrefix & CStr(i) & StringTable.ReadString(279731)
                Names(2) &= StringTable.ReadString(946467) & LabelSuffix & CStr(i) & StringTable.ReadString(279731)
                Labels(2) &= StringTable.ReadString(946467) & LabelSuffix & CStr(i) & StringTable.ReadString(279731)
            Next

            GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {69, 70}, Sizes, 1, "", "", 71, 72, 73, 74, 75, 76, 77, 78, Names, Labels, Nothing, PanelObjects, "")
            ' Copying FormError into ErrorText is what makes ReportOutput stop before writing.
            If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
                ErrorText = GlobalSettings.CurrentProcDataStorage.FormError
            End If
        End Sub

        Private Sub SetPageTitles()
            GlobalSettings.CurrentSheetFormat.Anchored = 0
            Report.Ptt.Title = MessageTable(1)
            Report.Ptt.Line1a = LabelPrefix & StringTable.ReadString(946502)

            ' Factors is split into three runs: 1 to FactorCount, then TotalItems more, then
            ' supplementary entries up to ItemCount. A run of up to five is listed in full with
            ' separators. A longer run shows only its first and last names, so FactorCount 7 gives
            ' the names of Factors(1) and Factors(7) joined by the range text.
            If FactorCount <= 5 Then
                For RowIndex = 1 To FactorCount
                    Line1Part = ProcDataHelpers.GetVarDisplayName(Factors(RowIndex), [Nothing], 0)
                    Report.Ptt.Line1b = Report.Ptt.Line1b & Line1Part
                    If RowIndex < FactorCount Then
                        Report.Ptt.Line1b = Report.Ptt.Line1b & StringTable.ReadString(193492)
                    End If
                Next
                Line1Part = ""
            Else
                Line1Left = ProcDataHelpers.GetVarDisplayName(Factors(1), [Nothing], 0)
                Line1Right = ProcDataHelpers.GetVarDisplayName(Factors(FactorCount), [Nothing], 0)
                Report.Ptt.Line1b = Line1Left & StringTable.ReadString(946523) & Line1Right
                Line1Left = ""
                Line1Right = ""
            End If

            Report.Ptt.Line2a = LabelSuffix & StringTable.ReadString(946502)
            ChartHelpers.PollForCancel()
            ' This uses the same five-name rule, applied to the run after the first FactorCount
            ' entries.
            If TotalItems <= 5 Then
                For RowIndex = FactorCount + 1 To FactorCount + TotalItems
                    Line1Part = ProcDataHelpers.GetVarDisplayName(Factors(RowIndex), [Nothing], 0)
                    Report.Ptt.Line2b = Report.Ptt.Line2b & Line1Part
                    If RowIndex < FactorCount + TotalItems Then
                        Report.Ptt.Line2b = Report.Ptt.Line2b & StringTable.ReadString(193492)
                    End If
                Next
                Line1Part = ""
            Else
                Line1Left = ProcDataHelpers.GetVarDisplayName(Factors(FactorCount + 1), [Nothing], 0)
                Line1Right = ProcDataHelpers.GetVarDisplayName(Factors(TotalItems + FactorCount), [Nothing], 0)
                Report.Ptt.Line2b = Line1Left & StringTable.ReadString(946523) & Line1Right
                Line1Left = ""
                Line1Right = ""
            End If
            ChartHelpers.PollForCancel()

            ' The third title line appears only when supplementary variables exist. Its shortened
            ' form joins the two end names through MessageTable(24) rather than the range text
            ' used above.
            If SupplementCount > 0 Then
                Report.Ptt.Line3a = StringTable.ReadString(946532)
                If SupplementCount <= 5 Then
                    For RowIndex = TotalItems + FactorCount + 1 To ItemCount
                        Line1Part = ProcDataHelpers.GetVarDisplayName(Factors(RowIndex), [Nothing], 0)
                        Report.Ptt.Line3b = Report.Ptt.Line3b & Line1Part
                        If RowIndex < ItemCount Then
                            Report.Ptt.Line3b = Report.Ptt.Line3b & StringTable.ReadString(193492)
                        End If
                    Next
                    Line1Part = ""
                Else
                    Line1Left = ProcDataHelpers.GetVarDisplayName(Factors(TotalItems + FactorCount + 1), [Nothing], 0)
                    Line1Right = ProcDataHelpers.GetVarDisplayName(Factors(ItemCount), [Nothing], 0)
                    With Report.Ptt
                        .Line3b = Line1Left & StringTable.ReadString(50523) & MessageTable(24) & StringTable.ReadString(50523) & Line1Right
                    End With
                    Line1Left = ""
                    Line1Right = ""
                End If
            End If
        End Sub

        ''' <summary>
        ''' OutputMode 0 writes to the auto-report footer list and mode 1 writes to the printer
        ''' footers. Any other mode writes nothing.
        ''' </summary>
        Private Sub WriteFooter(ByVal OutputMode As Integer)
            If Len(WarningText) > 0 Then
                Select Case OutputMode
                    Case 0
                        ' A blank footer line separates the warning from footers already present.
                        If Report.AutoReport.NumFooters1 > 0 Then
                            AutoReportModule.AddFooterText("", 0, Report, 0)
                        End If
                        AutoReportModule.AddFooterText(StringTable.ReadString(946555), 0, Report, 0)
                        AutoReportModule.AddFooterText(WarningText, 0, Report, 0)
                    Case 1
                        If Len(WarningText) > 0 Then
                            ' The printer footers are overwritten rather than appended, so any
                            ' earlier footer text is replaced.
                            Printer.Footer1 = StringTable.ReadString(50523)
                            Printer.Footer2 = StringTable.ReadString(946555)
                            Printer.Footer3 = WarningText
                        End If
                End Select
            End If
        End Sub

    End Class

End Namespace
