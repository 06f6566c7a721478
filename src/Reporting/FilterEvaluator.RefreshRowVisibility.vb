' Re-evaluates the active form's group-by filter expression row by row, marking each sheet row as
' kept or excluded and keeping running counts of both kinds in the group-by definition.
' RefreshRowVisibility drives the pass, calling MarkRowFiltered once per row and comparing each
' row's Tag before and after that call to adjust the counts. TryApplyRowChanges decides after an
' edit whether such a pass is needed and runs it over a limited window. A row's Tag is the shared
' state: True marks a row the expression rejected, False a row it kept. Data rows are numbered
' from 1 while sheet rows are indexed from 0, hence every i - 1.
Namespace Reporting
    Partial Module FilterEvaluator

        ''' <summary>
        ''' With pNoToolbar True every row is re-evaluated and both counts are rebuilt from zero;
        ''' otherwise only a window starting near pStart is re-evaluated and the counts are adjusted
        ''' by the rows whose Tag changed. Layout stays suspended for the whole pass and is resumed
        ''' on both the success and error paths.
        ''' </summary>
        Public Sub RefreshRowVisibility(ByVal pNoToolbar As Boolean, Optional ByVal pStart As Integer = 1, Optional ByVal pEnd As Integer = 1)

            Dim pBackColor As Color
            Dim pStart1 As Integer, pEnd1 As Integer
            Dim pEndRow As Integer
            Dim pDefaultStyle(GlobalSettings.FirstRowIndex) As Object
            Dim pFilter As Boolean, pOrigFilter As Boolean
            Dim i As Integer

            Try
                With AppHost.Forms.GetActiveForm()
                    AppHost.Forms.GetActiveForm().PreviewSpread.SuspendLayout()

                    If ._groupByDefinition.IsActive Then

                        If ._groupByDefinition.IsValid Then

                            ' pEndRow keeps the row count from the previous pass before LastRow is
                            ' replaced by the current non-empty row count; the two are compared
                            ' below to find rows that were added or removed.
                            pEndRow = ._groupByDefinition.Filters(0).LastRow
                            ._groupByDefinition.Filters(0).ObservationCount = ProcDataHelpers.GetNonEmptyRowCount()
                            ._groupByDefinition.Filters(0).LastRow = ._groupByDefinition.Filters(0).ObservationCount

                            If pNoToolbar Then
                                pStart1 = 1
                                pEnd1 = ._groupByDefinition.Filters(0).LastRow
                                ._groupByDefinition.UnfilteredRows = 0
                                ._groupByDefinition.FilteredRows = 0
                            Else
                                ' The window starts no later than the first row past the old end,
                                ' so newly added rows are always covered. If the data grew, it
                                ' runs to the new end; otherwise it stops at pEnd, capped at the
                                ' new end. Example: old end 10, new end 12, pStart 5 gives rows 5
                                ' to 12.
                                pStart1 = SpecialFunctions.MinInt(pStart, pEndRow + 1)
                                If pEndRow < ._groupByDefinition.Filters(0).LastRow Then
                                    pEnd1 = ._groupByDefinition.Filters(0).LastRow
                                Else
                                    pEnd1 = SpecialFunctions.MinInt(pEnd, ._groupByDefinition.Filters(0).LastRow)
                                End If
                            End If

                            For i = pStart1 To pEnd1

                                ' A progress message is posted every 1000 rows so long passes show
                                ' where they are.
                                If (i Mod 1000 = 0) Then
                                    ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1415795) & i, False, False)
                                End If

                                pOrigFilter = AppHost.Forms.GetActiveForm().Sheet.Rows(i - 1).Tag
                                MarkRowFiltered(i)
                                pFilter = AppHost.Forms.GetActiveForm().Sheet.Rows(i - 1).Tag

                                ' A row that became excluded is added to FilteredRows; if it lay
                                ' within the old end it had been counted as kept, so
                                ' UnfilteredRows drops by one. The next branch mirrors this for a
                                ' row that became kept. In a full recount every row lands in one
                                ' of these two branches, since both counts start at zero. Example:
                                ' old end 10, row 7 goes from kept to excluded, so FilteredRows +1
                                ' and UnfilteredRows -1.
                                If pFilter And (Not pOrigFilter Or pNoToolbar) Then
                                    ._groupByDefinition.FilteredRows = ._groupByDefinition.FilteredRows + 1
                                    If Not pNoToolbar And i <= pEndRow Then ._groupByDefinition.UnfilteredRows = ._groupByDefinition.UnfilteredRows - 1
                                ElseIf Not pFilter And (pOrigFilter Or pNoToolbar) Then
                                    ._groupByDefinition.UnfilteredRows = ._groupByDefinition.UnfilteredRows + 1
                                    If Not pNoToolbar And i <= pEndRow Then ._groupByDefinition.FilteredRows = ._groupByDefinition.FilteredRows - 1
                                ElseIf Not pNoToolbar And i > pEndRow Then
                                    If pFilter Then
                                        ._groupByDefinition.FilteredRows = ._groupByDefinition.FilteredRows + 1
                                    Else
                                        ._groupByDefinition.UnfilteredRows = ._groupByDefinition.UnfilteredRows + 1
                                    End If
                                End If
                            Next i
                            EnsureActiveRowVisible()

                            ' When the data shrank, rows between the new end and the old end no
                            ' longer hold observations: each is removed from the count its Tag
                            ' placed it in, then cleared and shown again unmarked. The loop does
                            ' nothing when the data did not shrink.
                            For i = ._groupByDefinition.Filters(0).LastRow + 1 To pEndRow
                                AppHost.Forms.GetActiveForm().Sheet.Rows(i - 1).ResetBackColor()
                                If AppHost.Forms.GetActiveForm().Sheet.Rows(i - 1).Tag = False Then
                                    ._groupByDefinition.UnfilteredRows = ._groupByDefinition.UnfilteredRows - 1
                                Else
                                    ._groupByDefinition.FilteredRows = ._groupByDefinition.FilteredRows - 1
                                End If
                                AppHost.Forms.GetActiveForm().Sheet.Rows(i - 1).Tag = False
                                AppHost.Forms.GetActiveForm().Sheet.RowHeader.Rows(i - 1).Font = New Font(AppHost.Forms.GetActiveForm().PreviewSpread.Font, FontStyle.Regular)
                                ' pBackColor is never assigned, so these rows get the default
                                ' Color value.
                                AppHost.Forms.GetActiveForm().Sheet.RowHeader.Rows(i - 1).ForeColor = pBackColor
                                AppHost.Forms.GetActiveForm().Sheet.Rows(i - 1).ForeColor = pBackColor

                                AppHost.Forms.GetActiveForm().Sheet.Rows(i - 1).Visible = True
                            Next i

                            ' Jumping past SetFilterState leaves the filter state as it is after a
                            ' successful pass; that call runs only when group-by is inactive,
                            ' invalid, or the pass raised an error.
                            GoTo SkipReset
                        End If

                        WarnIfStatementSet()
                    End If

                End With
            Catch ex As Exception
                ' Layout is resumed here and again at the end, because the error path falls
                ' through to the closing code.
                AppHost.Forms.GetActiveForm().PreviewSpread.ResumeLayout()
                SeriesModule.ShowErrorMessage()
            End Try

            SetFilterState(False, False)

SkipReset:
            ' Toolbar buttons are updated only for passes started with pNoToolbar False.
            If Not pNoToolbar Then
                UpdateFilterButtons()
            End If

            AppHost.Forms.GetActiveForm().PreviewSpread.ResumeLayout()

        End Sub

        ''' <summary>
        ''' Evaluates expression 0 against one row's variable values and styles that row: kept rows
        ''' get Tag False, a bold green header and are made visible; rejected rows get Tag False's
        ''' opposite, grey colouring, and are hidden only when HideFilteredRows is set.
        ''' </summary>
        Public Sub MarkRowFiltered(pRow As Integer)

            Dim pCount As Integer = 0
            Dim pValues(GlobalSettings.FirstRowIndex) As Object
            Dim i As Integer
            Dim pBackColor As Color

            With AppHost.Forms.GetActiveForm()
                ._groupByDefinition.Filters(0).CurrentRow = pRow

                If ._groupByDefinition.Filters(0).VariableCount > 0 Then
                    ' pValues is sized from GlobalSettings.FirstRowIndex and indexed by each
                    ' variable's VarNo; pCount reports how many values were loaded.
                    ProcDataHelpers.LoadRowValuesOrBlank(._groupByDefinition.Filters(0).CurrentRow, ._groupByDefinition.Filters(0).VariableCount, ._groupByDefinition.Filters(0).Variables, pValues, pCount)
                    If pCount > 0 Then
                        ' Variables flagged as missing are overwritten with -1.7E+308 before
                        ' evaluation, but only when at least one value was loaded.
                        For i = 1 To ._groupByDefinition.Filters(0).VariableCount
                            If ._groupByDefinition.Filters(0).Variables(i).IsMissing Then
                                pValues(._groupByDefinition.Filters(0).Variables(i).VarNo) = -1.7E+308
                            End If
                        Next i
                    End If
                End If

                EquationParser.EvaluateExpression(._groupByDefinition.Expressions(0), ._groupByDefinition.Layouts(0), pValues)

                ' Any nonzero result keeps the row; zero rejects it.
                If SpecialFunctions.ToDouble2(._groupByDefinition.Expressions(0).Result) <> 0 Then
                    AppHost.Forms.GetActiveForm().Sheet.Rows(._groupByDefinition.Filters(0).CurrentRow - 1).ResetBackColor()
                    AppHost.Forms.GetActiveForm().Sheet.Rows(._groupByDefinition.Filters(0).CurrentRow - 1).Tag = False
                    AppHost.Forms.GetActiveForm().Sheet.Rows(._groupByDefinition.Filters(0).CurrentRow - 1).ForeColor = pBackColor
                    AppHost.Forms.GetActiveForm().Sheet.RowHeader.Rows(._groupByDefinition.Filters(0).CurrentRow - 1).ForeColor = Color.Green
                    AppHost.Forms.GetActiveForm().Sheet.RowHeader.Rows(._groupByDefinition.Filters(0).CurrentRow - 1).Font = New Font(AppHost.Forms.GetActiveForm().PreviewSpread.Font, FontStyle.Bold)
                    AppHost.Forms.GetActiveForm().Sheet.Rows(._groupByDefinition.Filters(0).CurrentRow - 1).Visible = True
                Else
                    AppHost.Forms.GetActiveForm().Sheet.Rows(._groupByDefinition.Filters(0).CurrentRow - 1).BackColor = Color.WhiteSmoke
                    AppHost.Forms.GetActiveForm().Sheet.Rows(._groupByDefinition.Filters(0).CurrentRow - 1).ForeColor = Color.Gray
                    AppHost.Forms.GetActiveForm().Sheet.Rows(._groupByDefinition.Filters(0).CurrentRow - 1).Tag = True
                    AppHost.Forms.GetActiveForm().Sheet.RowHeader.Rows(._groupByDefinition.Filters(0).CurrentRow - 1).Font = New Font(AppHost.Forms.GetActiveForm().PreviewSpread.Font, FontStyle.Regular)
                    AppHost.Forms.GetActiveForm().Sheet.RowHeader.Rows(._groupByDefinition.Filters(0).CurrentRow - 1).ForeColor = Color.Gray
                    ' Without HideFilteredRows a rejected row stays in the sheet, shown greyed
                    ' out.
                    If ._groupByDefinition.HideFilteredRows Then AppHost.Forms.GetActiveForm().Sheet.Rows(._groupByDefinition.Filters(0).CurrentRow - 1).Visible = False
                End If
            End With

        End Sub

        ''' <summary>
        ''' Called after an edit to decide whether the group-by filter must be re-evaluated; returns
        ''' True only when RefreshRowVisibility ran, and False when group-by is inactive or invalid
        ''' or no relevant column was touched.
        ''' </summary>
        Public Function TryApplyRowChanges(pRow As Integer, pCol As Integer, pColEnd As Integer, pColCount As Integer, ByVal pColFirst As Boolean, ByVal pSilent As Boolean) As Boolean

            Dim pFilter As Boolean = False
            Dim pColFilter As Boolean, pSpotlightFilter As Boolean, pSpotlightColFilter As Boolean
            Dim pInRange As Boolean
            Dim pColumn As Integer, pRowIndex As Integer, pIndex As Integer

            With AppHost.Forms.GetActiveForm()
                If ._columnSelection.Enabled Then

                    ' pFilter is set only in the DeferUpdate branch; the other branch leaves it
                    ' False, so the column scan further down is skipped for it.
                    If Not pColFirst Then
                        If ._columnSelection.DeferUpdate Then
                            pFilter = InputParser.SetRangeSelection(pRow, pCol, pColEnd, pColCount, False)
                            pColFilter = InputParser.FitRowHeights(pRow, pCol, False) <> 0
                            pFilter = pFilter Or pColFilter
                        Else
                            pSpotlightFilter = InputParser.SetRangeSelection(pRow, pCol, pColEnd, pColCount, True)
                            pSpotlightColFilter = InputParser.FitRowHeights(pRow, pCol, True) <> 0
                            pSpotlightFilter = pSpotlightFilter Or pSpotlightColFilter
                            If pSpotlightFilter Then InputParser.SetSelectionState(True)
                        End If
                    End If

                End If
            End With

            With AppHost.Forms.GetActiveForm()
                If ._groupByDefinition.IsActive AndAlso ._groupByDefinition.IsValid Then

                    ' At or beyond the filter's last row the refresh always runs; below it, the
                    ' refresh runs only when a column in the edited range, or a target column
                    ' linked to it, is in range.
                    If pCol < ._groupByDefinition.Filters(0).LastRow Then
                        pInRange = IsAnyColumnInRange(pColEnd, pColCount)

                        If pFilter And Not pInRange Then
                            ' Each column from pColEnd to pColCount is matched against every
                            ' column-selection row; a match checks that row's TargetColumn, and
                            ' the first hit in range leaves all three loops at once.
                            For pColumn = pColEnd To pColCount
                                For pRowIndex = 1 To AppHost.Forms.GetActiveForm()._columnSelection.RowCount
                                    For pIndex = 1 To AppHost.Forms.GetActiveForm()._columnSelection.Rows(pRowIndex).ColumnCount
                                        If pColumn = AppHost.Forms.GetActiveForm()._columnSelection.Rows(pRowIndex).Columns(pIndex) Then
                                            pInRange = IsAnyColumnInRange(AppHost.Forms.GetActiveForm()._columnSelection.Rows(pRowIndex).TargetColumn, AppHost.Forms.GetActiveForm()._columnSelection.Rows(pRowIndex).TargetColumn)
                                            If pInRange Then GoTo ColumnFound
                                        End If
                                    Next pIndex
                                Next pRowIndex
                            Next pColumn
                        End If

ColumnFound:
                        If pInRange Then
                            If pSilent Then
                                ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1415842), False, False)
                            End If
                            ' pRow and pCol become the start and end of the incremental window,
                            ' with the toolbar buttons updated afterwards.
                            RefreshRowVisibility(False, pRow, pCol)
                            AppHost.Forms.GetActiveForm().AddSelectedRows(1, ProcDataHelpers.GetNonEmptyColumnCount())
                            ProcDataHelpers.SetStatusMessage("", False, False)
                            Return True
                        End If
                    Else
                        RefreshRowVisibility(False, pRow, pCol)
                        AppHost.Forms.GetActiveForm().AddSelectedRows(1, ProcDataHelpers.GetNonEmptyColumnCount())
                        ProcDataHelpers.SetStatusMessage("", False, False)
                        Return True
                    End If

                End If
            End With

            ' Reached when group-by is inactive or invalid, or when no column in range was found.
            Return False

        End Function

    End Module
End Namespace
