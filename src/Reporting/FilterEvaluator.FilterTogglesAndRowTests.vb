' Controls which grid rows show on the active form, and how they look, when a filter or grouping
' is turned on or off. A row hidden by the filter is marked by a row Tag of True. SetFilterActive
' either hides the marked rows or shows every row, and ResetRowsAppearance clears the marks and
' the row colors. ToggleFilter switches between the two SetFilterActive states based on
' ShowDetails. RefreshFilterIcons copies the filter and grouping state into the form's drop-down
' images and into each open panel's labels. The remaining functions answer per-row questions for
' callers to combine: is the row marked, inside a slice, one of the chosen trials, inside a value
' range or in a value list.
Namespace Reporting
Partial Module FilterEvaluator

    ''' <summary>
    ''' Rows are counted 1-based in the loops and turned into sheet indices with r - 1. The
    ''' visibility pass runs to GlobalSettings.LastRowIndex, while the tag and color pass runs to
    ''' the first condition's RowCount, so the two ranges can differ.
    ''' </summary>
    Sub ResetRowsAppearance()
        'resimtab
        ' * 9/12/2011

        Call ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1416091), True, True)

        'Modifying grid properites, and clearing frozen columns will
        'cause datacolumn changed events - must suspend.
        AppHost.Forms.GetActiveForm().PreviewSpread.SuspendLayout()

        'Resets all the properties of the grid that might have been changed.

        For r As Integer = 1 To GlobalSettings.LastRowIndex
            AppHost.Forms.GetActiveForm().Sheet.Rows(r - 1).Visible = True
        Next r

        ApplyColumnRenderers()

        Dim High As Integer = AppHost.Forms.GetActiveForm()._groupByDefinition.ListConditions(0).RowCount
        ' xColor is never assigned, so it holds the default Drawing.Color value, Color.Empty, when
        ' it is applied to the header and row fore colors below.
        Dim xColor As Drawing.Color


        For r As Integer = 1 To High
            'Sanity check, also informative
            If r Mod 1000 = 0 Then
                ' Every 1000th row the status text is updated with the row number appended; at r =
                ' 3000, for example, the message ends in 3000.
                ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1416138) & r, False, False)
            End If

            'Undo anything that showed a problem

            AppHost.Forms.GetActiveForm().Sheet.Rows(r - 1).ResetBackColor()
            ' Clearing Tag removes the mark that SetFilterActive and CanShowRow read as filtered
            ' out, so a later SetFilterActive(True) hides nothing until rows are marked again.
            AppHost.Forms.GetActiveForm().Sheet.Rows(r - 1).Tag = False
            ' A new Font is built for each row from the spread's font with regular style, undoing
            ' any bold or other style on the row header.
            AppHost.Forms.GetActiveForm().Sheet.RowHeader.Rows(r - 1).Font() = _
                            New Font(AppHost.Forms.GetActiveForm().PreviewSpread.Font, FontStyle.Regular)
            AppHost.Forms.GetActiveForm().Sheet.RowHeader.Rows(r - 1).ForeColor() = xColor
            AppHost.Forms.GetActiveForm().Sheet.Rows(r - 1).ForeColor = xColor
        Next r


    End Sub

    ''' <summary>
    ''' With SetFilter True, rows whose Tag is True within the first condition's ActiveRowCount are
    ''' hidden, and ShowDetails and the menu check are turned on. With False, every row up to
    ''' LastRowIndex is shown and both are turned off. ToggleFilter depends on ShowDetails being
    ''' updated here in order to alternate. Layout is suspended for the work and resumed at the end.
    ''' </summary>
    Sub SetFilterActive(ByVal SetFilter As Boolean, Optional ByVal NoUpdates As Boolean = False)
        'resimtab
        ' * 9/3/2007
        ' Added NoUpdates parameter so we can turn on and off this functions as a part
        ' of other functions.


        'Hide selected rows.

        Dim Temp As Boolean = AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag
        Dim c, r As Integer

        With AppHost.Forms.GetActiveForm()

            ' NoUpdates True skips the PollForCancel call, for callers that run this as one step
            ' of a larger operation.
            If Not NoUpdates Then
                'Actualize the variables. Important if there are actual refs in the filter.
                ChartHelpers.PollForCancel()
            End If

            AppHost.Forms.GetActiveForm().PreviewSpread.SuspendLayout()

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            If SetFilter Then ' Set filter

                ' ShowDetails is set before rows are hidden because EnsureActiveRowVisible moves
                ' the selection only while ShowDetails is True.
                ._groupByDefinition.ShowDetails = True

                ' The hide loop is bounded by the first condition's ActiveRowCount, not
                ' LastRowIndex, so marked rows past that count keep their current visibility.
                For r = 1 To ._groupByDefinition.ListConditions(0).ActiveRowCount
                    If AppHost.Forms.GetActiveForm().Sheet.Rows(r - 1).Tag = True Then
                        AppHost.Forms.GetActiveForm().Sheet.Rows(r - 1).Visible = False
                    End If
                Next r

                ' Hiding rows can leave the active cell on an invisible row, so the selection is
                ' moved forward to the next visible row.
                EnsureActiveRowVisible()

                AppHost.Forms.GetActiveForm().GetFilterMenuItem().Checked = True
                ' The flag is set False and then set back to the value captured in Temp at entry,
                ' so its final value equals its entry value.
                AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = False
                AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = Temp
            Else
                ' Cancel Filter

                ._groupByDefinition.ShowDetails = False

                For r = 1 To GlobalSettings.LastRowIndex
                    AppHost.Forms.GetActiveForm().Sheet.Rows(r - 1).Visible = True
                Next r

                AppHost.Forms.GetActiveForm().GetFilterMenuItem().Checked = False
                AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = False
                AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = Temp

            End If

            ' UseSavedFilter is set True here only when the form's loaded flag is True; this
            ' routine never sets it False.
            If AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag Then
                ._groupByDefinition.UseSavedFilter = True
            End If

        End With

        AppHost.Forms.GetActiveForm().PreviewSpread.ResumeLayout()

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Flips IsEnabled and passes the new state to SetFilterState, with a second argument of False.
    ''' HasChanged is True while this runs and is reset to False at the end, but AllowEdit is left
    ''' True. Afterwards SelectedRowIndex is reset to 1 and grid lines are turned on.
    ''' </summary>
    Sub ToggleGroupBy()
        'Restore the previous filter.

        With AppHost.Forms.GetActiveForm()

            ._groupByDefinition.AllowEdit = True
            ._groupByDefinition.HasChanged = True

            If ._groupByDefinition.IsEnabled Then
                ._groupByDefinition.IsEnabled = False
                SetFilterState(False, False)
            Else
                ._groupByDefinition.IsEnabled = True
                SetFilterState(True, False)
            End If

            'Must recalculate
            GlobalSettings.SelectedRowIndex = 1
            GlobalSettings.ShowGridLines = True

            ._groupByDefinition.HasChanged = False
        End With

    End Sub

    ''' <summary>
    ''' The branch taken depends on ShowDetails, which SetFilterActive itself sets, so successive
    ''' calls alternate between showing and hiding the filtered rows. NoUpdates is passed as False,
    ''' so PollForCancel runs on each call.
    ''' </summary>
    Sub ToggleFilter()
        'resimtab
        ' * 9/3/2007
        ' Added NoUpdates parameter to the calls to SetFilterActive

        With AppHost.Forms.GetActiveForm()

            If ._groupByDefinition.ShowDetails Then
                ' Cancel View

                SetFilterActive(False, False)

            Else
                ' Set View

                SetFilterActive(True, False)

            End If

            ' This is the same reset that follows ToggleGroupBy: the selected index goes back to 1
            ' and grid lines are turned on.
            GlobalSettings.SelectedRowIndex = 1
            GlobalSettings.ShowGridLines = True

        End With


    End Sub

    ''' <summary>
    ''' Acts only when ShowDetails is on and the active row is hidden. It scans downward over
    ''' 0-based indices, from the active row to LastRowIndex - 1, and activates the first visible
    ''' row in the same column, then updates the status for that selection. If no later row is
    ''' visible, the active cell stays where it is; rows above the active one are not searched.
    ''' </summary>
    Sub EnsureActiveRowVisible()
        'Make sure the selected row is not a hidden row.

        Dim myGrid As FarPoint.Win.Spread.SheetView = AppHost.Forms.GetActiveForm().Sheet

        ' The And does not short-circuit, so the active row's Visible is read even when
        ' ShowDetails is False.
        If AppHost.Forms.GetActiveForm()._groupByDefinition.ShowDetails And Not myGrid.Rows(myGrid.ActiveRowIndex).Visible Then
            For Row As Integer = myGrid.ActiveRowIndex To GlobalSettings.LastRowIndex - 1
                If myGrid.Rows(Row).Visible Then
                    myGrid.SetActiveCell(Row, myGrid.ActiveColumnIndex)
                    AppHost.Forms.GetActiveForm().UpdateStatusForSelection()
                    Exit For
                End If
            Next Row
        End If

        myGrid = Nothing

    End Sub

#Region "Grouping by category/System Type"

    ''' <summary>
    ''' Runs only while IsActive is set and clears it afterwards, so the question is asked at most
    ''' once per activation. If the filter is already enabled, no prompt is shown and only IsActive
    ''' is cleared. Yes enables the filter; No leaves IsEnabled False but still calls
    ''' SetFilterState(False, False).
    ''' </summary>
    Sub ConfirmGroupByChange()
        'Asks whether the filter should be turned on while the grouping is active.

        With AppHost.Forms.GetActiveForm()

            If ._groupByDefinition.IsActive Then
                If Not ._groupByDefinition.IsEnabled Then
                    If MessageBox.Show(StringTable.ReadString(1416189), StringTable.ReadString(1416341), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ._groupByDefinition.IsEnabled = True
                        SetFilterState(True, False)
                    Else
                        SetFilterState(False, False)
                    End If
                End If
                ._groupByDefinition.IsActive = False
            End If


        End With
    End Sub

    ''' <summary>
    ''' The filter icon shows its active image only when the definition is both enabled and
    ''' modified. The group icon shows as active when grouping is on with at least one grouped
    ''' column. The same two images, the label visibility and the button texts are then pushed to
    ''' each procedure entry that has variables and a panel name.
    ''' </summary>
    Sub RefreshFilterIcons()
        Dim c As Integer

        'Puts graphics in proper state
        'Also adjusts labels of parms to signal the user that grouping/filter is on.
        Dim xFiltered As Boolean = AppHost.Forms.GetActiveForm()._groupByDefinition.IsEnabled And AppHost.Forms.GetActiveForm()._groupByDefinition.IsModified
        Dim PicImg1, PicImg2 As System.Drawing.Image

        If xFiltered Then
            PicImg1 = ImageFactory.ScaleImage(ImageResources.Data_Filter_Large_Active_Low, 1, True)
        Else
            PicImg1 = ImageFactory.ScaleImage(ImageResources.Data_Filter_Large_Low, 1, True)
        End If

        Dim xSystemRow As New AppEnums.GroupBySystemType
        ' xSystemRow is passed to ApplyGrouping, and its NumGroupByColumns and inGroupByColumns
        ' are read afterwards to decide the grouping state and build the label.
        ProcDataHelpers.ApplyGrouping(ZENDEZO.Enums.PanelKind.None, True, False, xSystemRow)
        ' This is a bitwise integer And. If GroupByON converts to -1, as True does, the result
        ' equals NumGroupByColumns, so -1 And 2 = 2 gives True. A conversion to 0, or zero grouped
        ' columns, gives 0 and False.
        Dim xGroupedFlag As Boolean = (CInt(AppHost.Forms.GetActiveForm()._groupBy.GroupByON) And xSystemRow.NumGroupByColumns)
        If xGroupedFlag Then
            PicImg2 = ImageFactory.ScaleImage(ImageResources.Data_GroupBy_Large_Active, 1, True)
        Else
            PicImg2 = ImageFactory.ScaleImage(ImageResources.Data_GroupBy_Large, 1, True)
        End If

        AppHost.Forms.GetActiveForm().GetDropDownPopupSecond().Image = PicImg1
        AppHost.Forms.GetActiveForm().GetDropDownPopupSecond().Refresh()
        AppHost.Forms.GetActiveForm().GetDropDownPopupMain().Image = PicImg2
        AppHost.Forms.GetActiveForm().GetDropDownPopupMain().Refresh()

        Dim x As String = ""

        'Also update individual variable buttons, group

        For Crow As Integer = 1 To GlobalSettings.MaxProcedureCount
            'not scalar
            If GlobalSettings.ProcedureEntries(Crow).VariableCount <> 0 Then
                'Varrows non-null
                If RangeSolver.HasPanelName(Crow) Then
                    With GlobalSettings.OpenPanels(Crow)
                        .GetCustomPopup36().Image = PicImg1
                        .GetCustomPopup36().Refresh()
                        .GetCustomPopup38().Image = PicImg2
                        .GetCustomPopup38().Refresh()
                        ' The panel shows when either filtering or grouping is active, while each
                        ' button below reflects only its own state.
                        .GetPanel44().Visible = xFiltered Or xGroupedFlag
                        .GetButton48().Visible = xGroupedFlag

                        If xGroupedFlag Then
                            x = StringTable.ReadString(1416374)
                            ' One grouped column uses a single fixed phrase; more columns insert
                            ' the count between two string-table pieces.
                            If xSystemRow.NumGroupByColumns = 1 Then
                                x &= StringTable.ReadString(1416413)
                            Else
                                x &= StringTable.ReadString(1416432) & xSystemRow.NumGroupByColumns & StringTable.ReadString(429766)
                            End If
                            For c = 1 To xSystemRow.NumGroupByColumns
                                ' Each grouped column's label is cut to 10 characters and appended
                                ' after a separator string.
                                x &= StringTable.ReadString(1416455) & ChartHelpers.TruncateToDefaultLength(ProcDataHelpers.FormatValueLabel(0, 0, 0, xSystemRow.inGroupByColumns(c)), 10)
                            Next c
                            ' When grouping is off the button text is not rewritten; the button is
                            ' hidden by the visibility line above.
                            .GetButton48().Text = x
                        End If

                        .GetButton50().Visible = xFiltered


                        If xFiltered Then
                            x = StringTable.ReadString(1416464)
                            ' The filter text joins the definition's RowLimit and the count from
                            ' GetNonEmptyRowCount with string-table text.
                            x &= StringTable.ReadString(1416455) & AppHost.Forms.GetActiveForm()._groupByDefinition.RowLimit & StringTable.ReadString(278327) & ProcDataHelpers.GetNonEmptyRowCount()
                            .GetButton50().Text = x
                        End If
                    End With
                End If

            End If
        Next

    End Sub


    ''' <summary>
    ''' Checks only the filter mark on the given sheet and definition: with filtering enabled a row
    ''' whose Tag is True is rejected, and otherwise every row passes. Row is 1-based, and grouping
    ''' is never consulted, unlike in the other overload.
    ''' </summary>
    Function CanShowRow(ByRef Row As Integer,
        ByRef Sheet As FarPoint.Win.Spread.SheetView,
        ByRef Definition As AppEnums.GroupByDefinition) As Boolean

        If Definition.IsEnabled Then
            'Filtering
            If Sheet.Rows(Row - 1).Tag = True Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Works on the active form. A filter-marked row is rejected first. Otherwise, when CheckGroups
    ''' is True and grouping setup is complete, the answer comes from CellClassifier.IsRowIncluded.
    ''' Passing CheckGroups False, or an incomplete setup, lets any unmarked row through.
    ''' </summary>
    Function CanShowRow(ByRef Row As Integer, Optional ByVal CheckGroups As Boolean = True) As Boolean

        If AppHost.Forms.GetActiveForm()._groupByDefinition.IsEnabled Then
            'Filtering
            If AppHost.Forms.GetActiveForm().Sheet.Rows(Row - 1).Tag = True Then
                Return False
            End If
        End If

        If CheckGroups Then
            If AppHost.Forms.GetActiveForm()._groupBy.SetupComplete Then
                Return CellClassifier.IsRowIncluded(Row)
            Else
                Return True
            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Returns True without reading the sheet when VarNo is 0 or less. Otherwise Value.Row is
    ''' overwritten with Row, and since the parameter is ByRef the caller sees the change. The cell
    ''' is then read, passed through a late-bound call to a Strings member named by the string
    ''' table, and matched against Items(1) to Items(Count). A missing value or a Count of 0 gives
    ''' False, and Items(0) is never examined.
    ''' </summary>
    Function IsValueInSelectedList(ByRef Row As Integer, ByRef Value As Values.ValueType, ByRef Count As Integer, ByRef Items As String()) As Boolean
        'See if this value is one of the values we are graphing, used when subsetting.
        'We are not filtering - time-saver
        Dim x As Object
        Dim xFound As Boolean
        Dim i As Integer

        If Value.VarNo > 0 Then
            'System variable
            Value.Row = Row
            x = Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {ProcDataHelpers.GetSheetValue(Value)}, Nothing, Nothing, Nothing)
            If Not Value.IsMissing Then
                If Count > 0 Then
                    xFound = False
                    For i = 1 To Count
                        ' x is an Object, so = here follows late-bound comparison rules against
                        ' each string item.
                        If Items(i) = x Then
                            xFound = True
                            Exit For
                        End If
                    Next i
                Else
                    xFound = False
                End If
            Else
                xFound = False
            End If
        Else
            xFound = True
        End If

        Return xFound

    End Function

    ''' <summary>
    ''' Limits are inclusive, and each applies only when its Use flag is exactly 1. With LowLimit
    ''' 10, UseLow 1, HighLimit 20 and UseHigh 1, a value of 20 passes and 20.5 fails; with UseHigh
    ''' 0, the value 500 passes. Missing values and values with VarNo 0 or less pass, the opposite
    ''' of IsValueInSelectedList, where a missing value fails.
    ''' </summary>
    Function IsValueInRange(ByRef Row As Integer, ByRef Value As Values.ValueType, ByRef LowLimit As Double, ByRef UseLow As Integer, ByRef HighLimit As Double, ByRef UseHigh As Integer) As Boolean

        'Filtering on range
        'See if this value is in the range specified by the user

        'This variable would be hidden now, after we already filtered it.
        'Parameter passing is complicated, because we have two extra ones
        'which exist just for this sub.
        'We are not filtering - time-saver
        Dim xInRange As Boolean = True
        Dim x As Object

        If Value.VarNo > 0 Then
            'System variable
            Value.Row = Row
            x = ProcDataHelpers.GetSheetValue(Value)
            If Not Value.IsMissing Then
                If UseLow = 1 Then
                    ' x is an Object, so the comparison with the Double limit is late-bound.
                    If x < LowLimit Then xInRange = False
                End If
                If UseHigh = 1 Then
                    If x > HighLimit Then xInRange = False
                End If
            Else
                'Missing values are not excluded here.
                xInRange = True
            End If
        Else
            xInRange = True
        End If

        Return xInRange

    End Function

    ''' <summary>
    ''' With ShowPrompt off, every row is allowed. Otherwise RowFilterMode picks the rule: Off
    ''' allows all rows, and On defers to CanShowRow with grouping checks, but only once the
    ''' definition is modified. Mixed allows a row inside any slice, with both bounds inclusive.
    ''' </summary>
    Function IsRowAllowedByRangeFilter(ByVal Row As Integer) As Boolean

        'wfiltmaster

        'wsetfilt
        'We only set filter variables if filter is on
        With GlobalSettings.CurrentDataSetInfo
            If .ShowPrompt Then
                Select Case .RowFilterMode
                    Case AppEnums.DefaultChoice.Off
                        'Spotlight
                        Return True
                    Case AppEnums.DefaultChoice.On
                        'Setup filt
                        If AppHost.Forms.GetActiveForm()._groupByDefinition.IsModified Then
                            Return CanShowRow(Row, True)
                        Else
                            Return True
                        End If
                    Case AppEnums.DefaultChoice.Mixed
                        'Data slice
                        If .SliceCount > 0 Then
                            For i As Integer = 1 To .SliceCount
                                ' With one slice from 5 to 9, rows 5 and 9 are allowed and row 10
                                ' falls through to False; with SliceCount 0, every row is allowed.
                                If Row >= .SliceStart(i) And Row <= .SliceEnd(i) Then
                                    Return True
                                End If
                            Next i

                            Return False
                        Else
                            'No slice stated
                            Return True
                        End If
                    Case Else
                        Return True
                End Select

            Else
                Return True
            End If

        End With

    End Function

    ''' <summary>
    ''' Only TrialFilterMode Mixed restricts rows: the row must equal one of TrialRows(1) to
    ''' TrialRows(TrialCount). Every other mode, including On, allows every row, as does a
    ''' TrialCount of 0 or ShowPrompt being off.
    ''' </summary>
    Function IsRowAllowedByValueFilter(ByVal Row As Integer) As Boolean

        'wfiltmaster
        'wsetfilt
        'We only set filter variables if filter is on
        With GlobalSettings.CurrentDataSetInfo
            If .ShowPrompt Then
                Select Case .TrialFilterMode
                    Case AppEnums.DefaultChoice.Off
                        'Spotlight
                        Return True
                    Case AppEnums.DefaultChoice.Mixed
                        'Individual Trials
                        If .TrialCount > 0 Then
                            'Check trial
                            For i As Integer = 1 To .TrialCount
                                If Row = .TrialRows(i) Then
                                    Return True
                                End If
                            Next i
                            Return False
                        Else
                            Return True
                        End If
                    Case Else
                        Return True
                End Select

            Else
                Return True
            End If

        End With

    End Function

#End Region

End Module
End Namespace
