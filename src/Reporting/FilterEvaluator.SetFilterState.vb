' Keeps the active form's filter state and its visual cues in step. SetFilterState switches the
' group-by definition's FilterOn flag and updates the menu check and status label. When conditions
' exist, it also recolours the column headers and refreshes row visibility. ApplyColumnRenderers
' gives each column one code built from three sources (Left-kind column selections, filter
' condition variables and group-by columns) and maps that code to a header renderer.
' UpdateFilterButtons rebuilds the filter and grouping status buttons from the same state, so
' FilterOn must be set before it runs.
Namespace Reporting

    Partial Module FilterEvaluator

        ''' <summary>
        ''' Recomputes every column header renderer on the active form from three sources in order:
        ''' column selection, then filter conditions, then grouping. Each stage rewrites a column's
        ''' code, so the final value records which sources touched the column, and the last loop
        ''' maps each code to one ECHR_ renderer.
        ''' </summary>
        Public Sub ApplyColumnRenderers()
            ' Indexed by 1-based column number from 0 to FirstRowIndex, and index 0 is never
            ' rendered. Entries start at the enum's default value. A column number above
            ' FirstRowIndex from any source raises an index error.
            Dim renderKinds(GlobalSettings.FirstRowIndex) As AppEnums.MissingPolicy
            Dim column, p1, p2 As Integer
            Dim Agg As AppEnums.GroupBySystemType
            Dim p3, p4 As Integer

            With AppHost.ActiveDataFactory.GetActiveForm()
                If ._columnSelection.Enabled Then
                    For p1 = 1 To ._columnSelection.NumItems
                        ' Only Left-kind selections mark a column, as Replace; other kinds leave
                        ' it at its initial value.
                        If ._columnSelection.Items(p1).Kind = AppEnums.ColumnType.Left Then
                            renderKinds(._columnSelection.Items(p1).ColumnNumber) = AppEnums.MissingPolicy.Replace
                        End If
                    Next p1
                End If
            End With

            With AppHost.ActiveDataFactory.GetActiveForm()
                ' FilterOn and HasConditions must both hold, so a filter that is switched on but
                ' has no conditions marks no column.
                If ._groupByDefinition.FilterOn AndAlso ._groupByDefinition.HasConditions Then
                    For p2 = 1 To ._groupByDefinition.Layouts(0).Row
                        column = ._groupByDefinition.Layouts(0).Values4(p2).VarNo
                        ' Replace (a selected column) becomes Fill; every other value, including
                        ' the initial one, becomes Skip.
                        If renderKinds(column) = AppEnums.MissingPolicy.Replace Then
                            renderKinds(column) = AppEnums.MissingPolicy.Fill
                        Else
                            renderKinds(column) = AppEnums.MissingPolicy.Skip
                        End If
                    Next p2
                End If
            End With

            If AppHost.ActiveDataFactory.GetActiveForm()._groupBy.GroupByON Then
                ' Agg is read right after this call, so this code relies on the call to fill Agg's
                ' grouping column count and list.
                ProcDataHelpers.ApplyGrouping(ZENDEZO.Enums.PanelKind.Main, True, False, Agg)
                For p3 = 1 To Agg.NumGroupByColumns
                    column = Agg.inGroupByColumns(p3)
                    ' Each case adds the grouping mark to the earlier code: Ignore becomes
                    ' DefaultValue, Replace becomes Warn, Skip becomes Strict and Fill becomes
                    ' Error. For example, a column selected as Left and used in a filter holds
                    ' Fill; grouping on it turns that into Error, which is rendered with
                    ' ECHR_TransFilterGroupBy. Values outside these four are left as they are.
                    Select Case renderKinds(column)
                        Case AppEnums.MissingPolicy.Ignore
                            renderKinds(column) = AppEnums.MissingPolicy.DefaultValue
                        Case AppEnums.MissingPolicy.Replace
                            renderKinds(column) = AppEnums.MissingPolicy.Warn
                        Case AppEnums.MissingPolicy.Skip
                            renderKinds(column) = AppEnums.MissingPolicy.Strict
                        Case AppEnums.MissingPolicy.Fill
                            renderKinds(column) = AppEnums.MissingPolicy.[Error]
                    End Select
                Next p3
            End If

            ' Header cells are 0-based while column numbers are 1-based, hence p4 - 1. Ignore
            ' clears the renderer, and a value matching no case leaves the cell's current renderer
            ' in place.
            For p4 = 1 To GlobalSettings.FirstRowIndex
                Select Case renderKinds(p4)
                    Case AppEnums.MissingPolicy.Ignore
                        AppHost.ActiveDataFactory.GetActiveForm().Sheet.ColumnHeader.Cells(0, p4 - 1).Renderer = Nothing

                    Case AppEnums.MissingPolicy.Replace
                        AppHost.ActiveDataFactory.GetActiveForm().Sheet.ColumnHeader.Cells(0, p4 - 1).Renderer = AppHost.ActiveDataFactory.GetActiveForm().ECHR_Trans

                    Case AppEnums.MissingPolicy.Skip
                        AppHost.ActiveDataFactory.GetActiveForm().Sheet.ColumnHeader.Cells(0, p4 - 1).Renderer = AppHost.ActiveDataFactory.GetActiveForm().ECHR_Filter

                    Case AppEnums.MissingPolicy.DefaultValue
                        AppHost.ActiveDataFactory.GetActiveForm().Sheet.ColumnHeader.Cells(0, p4 - 1).Renderer = AppHost.ActiveDataFactory.GetActiveForm().ECHR_GroupBy

                    Case AppEnums.MissingPolicy.Fill
                        AppHost.ActiveDataFactory.GetActiveForm().Sheet.ColumnHeader.Cells(0, p4 - 1).Renderer = AppHost.ActiveDataFactory.GetActiveForm().ECHR_TransFilter

                    Case AppEnums.MissingPolicy.Warn
                        AppHost.ActiveDataFactory.GetActiveForm().Sheet.ColumnHeader.Cells(0, p4 - 1).Renderer = AppHost.ActiveDataFactory.GetActiveForm().ECHR_TransGroupBy

                    Case AppEnums.MissingPolicy.Strict
                        AppHost.ActiveDataFactory.GetActiveForm().Sheet.ColumnHeader.Cells(0, p4 - 1).Renderer = AppHost.ActiveDataFactory.GetActiveForm().ECHR_FilterGroupBy

                    Case AppEnums.MissingPolicy.[Error]
                        AppHost.ActiveDataFactory.GetActiveForm().Sheet.ColumnHeader.Cells(0, p4 - 1).Renderer = AppHost.ActiveDataFactory.GetActiveForm().ECHR_TransFilterGroupBy

                End Select
            Next p4

            ' Runs on every call, whether or not grouping is on.
            ProcDataHelpers.ResetGroupColumnColors()
        End Sub

        ''' <summary>
        ''' Returns True when any variable number in the first filter layout lies in the inclusive
        ''' range RowVar1 to RowVar2. For example, VarNos 2 and 7 with a range of 5 to 8 return True
        ''' at 7. With no filter conditions it returns False without scanning, whatever the value of
        ''' FilterOn.
        ''' </summary>
        Public Function IsAnyColumnInRange(ByVal RowVar1 As Integer, ByVal RowVar2 As Integer) As Boolean
            Dim p2, p1 As Integer

            With AppHost.ActiveDataFactory.GetActiveForm()
                If ._groupByDefinition.Filter.NumConditions > 0 Then
                    For p1 = 1 To ._groupByDefinition.Layouts(0).Row
                        p2 = ._groupByDefinition.Layouts(0).Values4(p1).VarNo
                        If p2 >= RowVar1 And p2 <= RowVar2 Then Return True
                    Next p1
                End If
            End With

            Return False
        End Function

        ''' <summary>
        ''' Switches filtering on or off for the active form and brings the menu, status label,
        ''' header renderers, rows, buttons and statistics in line. UpdateOnly skips the status
        ''' messages and the row appearance reset. It also makes the method resume layout right
        ''' after the refresh instead of in the closing block.
        ''' </summary>
        Public Sub SetFilterState(ByVal FilterYN As Boolean, Optional ByVal UpdateOnly As Boolean = False)
            Dim ORI As Boolean = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag

            With AppHost.ActiveDataFactory.GetActiveForm()
                Cursor.Current = Cursors.WaitCursor

                If FilterYN Then
                    ' FilterOn is set before ApplyColumnRenderers and UpdateFilterButtons run,
                    ' because both of them read it.
                    ._groupByDefinition.FilterOn = True
                    AppHost.ActiveDataFactory.GetActiveForm().GetMenuItemFilter().Checked = True

                    If ._groupByDefinition.HasConditions Then
                        If Not UpdateOnly Then
                            ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1415842), True, True)
                        End If

                        ' Layout is suspended around the renderer and row refresh. Without
                        ' UpdateOnly it is resumed in the closing block, after the status message
                        ' is cleared.
                        AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.SuspendLayout()
                        ApplyColumnRenderers()
                        RefreshRowVisibility(True, 1, 1)
                        If UpdateOnly Then
                            AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.ResumeLayout()
                        End If
                    Else
                        ' When filtering is on but there are no conditions, the rows get the same
                        ' reset as when filtering is turned off.
                        If Not UpdateOnly Then
                            ResetRowsAppearance()
                        End If
                    End If
                    AppHost.ActiveDataFactory.GetActiveForm().GetStatusLabelFilter().Enabled = True

                Else
                    ._groupByDefinition.FilterOn = False

                    If Not UpdateOnly Then
                        ResetRowsAppearance()
                    End If
                    AppHost.ActiveDataFactory.GetActiveForm().GetMenuItemFilter().Checked = False
                    AppHost.ActiveDataFactory.GetActiveForm().GetStatusLabelFilter().Enabled = False

                End If

                ' Runs in both branches, so the status buttons reflect the new FilterOn value.
                UpdateFilterButtons()

                ' Changed is set only while GrdFrmLoadedFlag is True; calls made while that flag
                ' is False leave Changed as it was.
                If AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag Then
                    ._groupByDefinition.Changed = True
                End If
            End With

            ' With UpdateOnly, the wait cursor set above is not restored here.
            If Not UpdateOnly Then
                ProcDataHelpers.SetStatusMessage("", True, True)
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.ResumeLayout()
                Cursor.Current = Cursors.Default
            End If

            ' Statistics are refreshed on every call, in both modes.
            AppHost.ActiveDataFactory.GetActiveForm().RefreshDescStats(True)
        End Sub

        ''' <summary>
        ''' Rebuilds the text, colour and visibility of Button01 (filter) and ButtonOrangeSecond
        ''' (grouping). It reads FilterOn, HasConditions, Filter.HasError and GroupByON, then
        ''' refreshes the filter icons.
        ''' </summary>
        Public Sub UpdateFilterButtons()
            Dim Agg As AppEnums.GroupBySystemType

            With AppHost.ActiveDataFactory.GetActiveForm()
                If ._groupByDefinition.FilterOn Then
                    AppHost.ActiveDataFactory.GetActiveForm().GetButton01().ForeColor = AppHost.ActiveDataFactory.GetActiveForm().StatusLabel_Comments.ForeColor

                    ' When grouping is also on, the statement is cut to 20 characters and the row
                    ' counts are left out. Otherwise it gets 40 characters plus the kept and total
                    ' row counts.
                    If ._groupByDefinition.HasConditions Then
                        If AppHost.ActiveDataFactory.GetActiveForm()._groupBy.GroupByON Then
                            AppHost.ActiveDataFactory.GetActiveForm().GetButton01().Text = StringTable.ReadString(1415873) & ChartHelpers.TruncateWithEllipsis(._groupByDefinition.Filter.Statement, 20) & StringTable.ReadString(279562)
                        Else
                            AppHost.ActiveDataFactory.GetActiveForm().GetButton01().Text = StringTable.ReadString(1415873) & ChartHelpers.TruncateWithEllipsis(._groupByDefinition.Filter.Statement, 40) & StringTable.ReadString(1415904) & CStr(._groupByDefinition.NumRowsKept) & StringTable.ReadString(511829) & CStr(._groupByDefinition.NumRowsTotal) & StringTable.ReadString(279562)
                        End If
                    Else
                        AppHost.ActiveDataFactory.GetActiveForm().GetButton01().Text = StringTable.ReadString(1415933)
                    End If

                    AppHost.ActiveDataFactory.GetActiveForm().GetButton01().Visible = True
                Else
                    AppHost.ActiveDataFactory.GetActiveForm().GetButton01().Text = ""
                    AppHost.ActiveDataFactory.GetActiveForm().GetButton01().Visible = False
                    AppHost.ActiveDataFactory.GetActiveForm().GetButton01().ForeColor = AppHost.ActiveDataFactory.GetActiveForm().StatusLabel_Comments.ForeColor
                End If

                ' This check comes after the FilterOn branch, so a filter error overrides the text
                ' and takes Button02's colour even when filtering is off and the button stays
                ' hidden.
                If ._groupByDefinition.Filter.HasError Then
                    If AppHost.ActiveDataFactory.GetActiveForm()._groupBy.GroupByON Then
                        AppHost.ActiveDataFactory.GetActiveForm().GetButton01().Text = StringTable.ReadString(1415974) & ChartHelpers.TruncateWithEllipsis(._groupByDefinition.Filter.Statement, 20) & StringTable.ReadString(279562)
                    Else
                        AppHost.ActiveDataFactory.GetActiveForm().GetButton01().Text = StringTable.ReadString(1415974) & ChartHelpers.TruncateWithEllipsis(._groupByDefinition.Filter.Statement, 40) & StringTable.ReadString(279562)
                    End If

                    AppHost.ActiveDataFactory.GetActiveForm().GetButton01().ForeColor = AppHost.ActiveDataFactory.GetActiveForm().GetButton02().ForeColor
                End If
            End With

            ' Here the value uses ButtonOrangeSecond's previous visibility; it is computed again
            ' below once that button has been updated. The panel shows only when both buttons are
            ' visible.
            AppHost.ActiveDataFactory.GetActiveForm().GetPanel13().Visible = AppHost.ActiveDataFactory.GetActiveForm().GetButtonOrangeSecond().Visible And AppHost.ActiveDataFactory.GetActiveForm().GetButton01().Visible

            If AppHost.ActiveDataFactory.GetActiveForm()._groupBy.GroupByON Then
                ProcDataHelpers.ApplyGrouping(ZENDEZO.Enums.PanelKind.Main, True, False, Agg)
                AppHost.ActiveDataFactory.GetActiveForm().GetButtonOrangeSecond().ForeColor = AppHost.ActiveDataFactory.GetActiveForm().StatusLabel_Comments.ForeColor

                ' Truncation mirrors the filter button: 20 characters when filtering is also on
                ' and 40 otherwise. With no grouping columns, a fixed string-table entry is shown
                ' instead.
                If Agg.NumGroupByColumns > 0 Then
                    If AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.FilterOn Then
                        AppHost.ActiveDataFactory.GetActiveForm().GetButtonOrangeSecond().Text = StringTable.ReadString(1416011) & ChartHelpers.TruncateWithEllipsis(Agg.GroupByColumnList, 20) & StringTable.ReadString(279562)
                    Else
                        AppHost.ActiveDataFactory.GetActiveForm().GetButtonOrangeSecond().Text = StringTable.ReadString(1416011) & ChartHelpers.TruncateWithEllipsis(Agg.GroupByColumnList, 40) & StringTable.ReadString(279562)
                    End If
                Else
                    AppHost.ActiveDataFactory.GetActiveForm().GetButtonOrangeSecond().Text = StringTable.ReadString(1416046)
                End If

                AppHost.ActiveDataFactory.GetActiveForm().GetButtonOrangeSecond().Visible = True
            Else
                AppHost.ActiveDataFactory.GetActiveForm().GetButtonOrangeSecond().Text = ""
                AppHost.ActiveDataFactory.GetActiveForm().GetButtonOrangeSecond().Visible = False
                AppHost.ActiveDataFactory.GetActiveForm().GetButtonOrangeSecond().ForeColor = AppHost.ActiveDataFactory.GetActiveForm().StatusLabel_Comments.ForeColor
            End If

            AppHost.ActiveDataFactory.GetActiveForm().GetPanel13().Visible = AppHost.ActiveDataFactory.GetActiveForm().GetButtonOrangeSecond().Visible And AppHost.ActiveDataFactory.GetActiveForm().GetButton01().Visible

            RefreshFilterIcons()
        End Sub

    End Module

End Namespace
