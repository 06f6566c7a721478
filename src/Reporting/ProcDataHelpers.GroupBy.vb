' Group-by support for the active spreadsheet form. ApplyGrouping drives the work: it resets a
' GroupBySystemType passed ByRef, has BuildGroupByColumns choose and order the grouping columns,
' runs CellClassifier.MLBreaks to form the groups, and has BuildGroupLabels write their titles, so
' that one structure carries every result and error between the steps. ToggleGroupBy and
' ResetGroupColumnColors call ApplyGrouping in simple mode only to learn which columns group. The
' other routines switch the form's group-by state and menu check, ask once before turning it on,
' push undo records and fill header labels.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace Reporting
Partial Module ProcDataHelpers
#Region "Array Subs/Functions"

	''' <summary>
	''' True only when IsDate accepts the value and CDate can also turn it into an OLE Automation
	''' date; any exception along the way gives False.
	''' </summary>
	Friend Function IsDateValue(ByVal Value As Object) As Boolean

		Dim IsDateValueTemp As Boolean = False
		Try
			If IsDate(Value) Then
				' The result is unused; the conversion only serves as a second check, since a
				' value that IsDate accepts but that cannot become an OADate throws into the
				' Catch.
				Dim doubleVersion As Double = CDate(Value).ToOADate
				Return True
			End If
		Catch ex As Exception
			Return False
		End Try
		Return IsDateValueTemp

	End Function

	''' <summary>
	''' A zero row or column count returns without touching the sheet, and any exception from
	''' ClearRange is swallowed.
	''' </summary>
	Public Sub ClearSheetRange(ByRef ss As FarPoint.Win.Spread.SheetView, ByVal row As Integer, ByVal col As Integer, ByVal nRows As Integer, ByVal nCols As Integer, Optional ByVal repaint As Boolean = True)
		Try
			If (nRows = 0) Then
				Exit Try
			End If
			If (nCols = 0) Then
				Exit Try
			End If
			ss.ClearRange(row, col, nRows, nCols, repaint)
		Catch generatedExceptionName As Exception

		End Try
	End Sub

	''' <summary>
	''' Zero counts become one, so the call still selects at least the single cell at row, col; the
	''' range is added to the existing selection.
	''' </summary>
	Public Sub SelectSheetRange(ByRef ss As FarPoint.Win.Spread.SheetView, ByVal row As Integer, ByVal col As Integer, ByVal nRows As Integer, ByVal nCols As Integer)
		Try
			If (nRows = 0) Then
				nRows = 1
			End If
			If (nCols = 0) Then
				nCols = 1
			End If
			ss.Models.Selection.AddSelection(row, col, nRows, nCols)
		Catch generatedExceptionName As Exception

		End Try
	End Sub

	Friend Sub ApplyGrouping(ByVal Frm As ZENDEZO.Enums.PanelKind, ByVal SimpleData As Boolean, ByVal OutOfRangeIsError As Boolean, ByRef GroupSys As AppEnums.GroupBySystemType)

		Dim i As Integer
		Try
			' Reset must come first, because BuildGroupByColumns and the error handling below
			' assume a fresh HasError and column list.
			Dim resetDone As Boolean = GroupSys.Reset(OutOfRangeIsError)
			BuildGroupByColumns(OutOfRangeIsError, GroupSys)
			' In simple mode only the column list is built; breaks, labels and SetupComplete are
			' left alone.
			If SimpleData Then
				Exit Sub
			End If
			If GroupSys.NumGroupByColumns = 0 Then
				Exit Sub
			End If

			' A positive Frm indexes GlobalSettings.ProcedureEntries; a panel that was never
			' activated gets no breaks.
			If Frm > 0 Then
				With GlobalSettings.ProcedureEntries(Frm)
					If .NeverActivated Then
						Exit Sub
					End If
				End With
			End If
			GroupSys.Bp.MaxBreaks = GroupSys.NumGroupByColumns
			' Break is one-based: the ReDim gives MaxBreaks + 1 slots and slot 0 stays unused.
			ReDim GroupSys.Break(GroupSys.Bp.MaxBreaks)
			For i = 1 To GroupSys.Bp.MaxBreaks
				GroupSys.Break(i).Varin = GroupSys.inGroupByColumns(i)
			Next i
			CellClassifier.MLBreaks(GroupSys.Bp, GroupSys.Break, GroupSys.BreakValues, False, False, 0, Frm > 0)
			' Zero breaks counts as an error, but an earlier message, such as the empty-column
			' message from BuildGroupByColumns, is kept.
			If GroupSys.Bp.NumBreaks > 0 Then
				GroupSys.Active = GroupSys.Bp.NumBreaks
				GroupSys.GroupIndex = 1
				GroupSys.DoTitleAdd = True
			Else
				If Not GroupSys.HasError Then
					GroupSys.HasError = True
					GroupSys.ErrorString = StringTable.ReadString(1444286)
				End If
			End If
			' BuildGroupLabels exits unless Active > 0 and GroupIndex = 1, so it does nothing when
			' no breaks were found.
			BuildGroupLabels(GlobalSettings.PrimaryFontInfo, GlobalSettings.SecondaryFontInfo, GroupSys)
			GroupSys.SetupComplete = True
		Catch ex As Exception
			' Any failure leaves an empty column list, marks setup complete so callers do not
			' retry, and stores the runtime error text.
			Dim resetAgain As Boolean = GroupSys.Reset(False)
			ReDim GroupSys.inGroupByColumns(0)
			GroupSys.SetupComplete = True
			GroupSys.HasError = True
			GroupSys.ErrorString = Err.Description
		End Try
	End Sub

	''' <summary>
	''' Fills GroupSys.inGroupByColumns in rank order, either from the parsed GroupByColumnList
	''' (OutOfRangeIsError) or from each column's setting cell. Selected columns with no filled rows
	''' are listed in ErrorString, but they still take part in grouping.
	''' </summary>
	Friend Sub BuildGroupByColumns(ByVal OutOfRangeIsError As Boolean, ByRef GroupSys As AppEnums.GroupBySystemType)

		Dim i As Integer
		Dim aFlag() As Double
		' aFlag is indexed by column 1..FirstRowIndex: zero means the column does not group, and a
		' positive value is its sort key.
		ReDim aFlag(GlobalSettings.FirstRowIndex)
		Dim p As Integer
		Dim NumIn As Integer
		Dim Dum6$() = {StringTable.ReadString(1444552), StringTable.ReadString(306735), StringTable.ReadString(428217), StringTable.ReadString(306726), StringTable.ReadString(306732)}
		Dim ErrCols(0) As Integer
		Dim nerr As Integer
		Dim ncomls As Integer
		Dim Var3$
		Dim KL As Integer
		Dim IndexList() As Integer
		Dim SortedIdx() As Integer
		Dim Dum7$()
		Dim ntok As Integer
		Dim incorrect As Boolean
        If OutOfRangeIsError Then
            ReDim IndexList(0)
            p = 0
            Dim ComList$ = ""
            SpecParser.ParseIndexList(p, GroupSys.GroupByColumnList, GlobalSettings.FirstRowIndex, ncomls, IndexList, False, ComList)
            For i = 1 To ncomls
                If FindLastFilledRow(AppHost.ActiveDataFactory.GetActiveForm().Sheet, IndexList(i)) = 0 Then
                    nerr += 1
                    ReDim Preserve ErrCols(nerr)
                    ErrCols(nerr) = IndexList(i)
                End If
                NumIn += 1
                ' The key is the column's position in the parsed list, so the list order becomes
                ' the group order.
                aFlag(IndexList(i)) = i
            Next i
        Else
            For KL = 1 To GlobalSettings.FirstRowIndex
                ' A setting cell that holds a number, or whose first token matches one of the Dum6
                ' keywords, marks the column for grouping.
                Var3 = Trim(GetActiveCellValue(AppEnums.SettingKey.Eight, KL))
                incorrect = False
                If Var3 <> "" Then
                    If IsNumeric(Var3) Then
                        incorrect = True
                    Else
                        ReDim Dum7(0)
                        ntok = SeriesModule.SplitByAnyChar(Var3, StringTable.ReadString(37525), Dum7)
                        If ntok >= 1 Then
                            For Each lookfor As String In Dum6
                                If UCase(Trim(Dum7(1))) = lookfor Then
                                    incorrect = True
                                    If ntok >= 2 Then
                                        Var3 = Dum7(2)
                                        ' A second token that ends in the table's trailing
                                        ' character is a priority number; with the character
                                        ' stripped, KL / FirstRowIndex is added so that equal
                                        ' priorities stay in column order.
                                        If Right(Var3, 1) = StringTable.ReadString(37224) Then
                                            Var3 = Left(Var3, Var3.Length - 1)
                                            If IsNumeric(Var3) Then
                                                ' With FirstRowIndex = 10 and a priority of 2,
                                                ' column 3 gets 2.3 and column 7 gets 2.7, so column
                                                ' 3 ranks ahead.
                                                Var3 = CDbl(Var3) + KL / GlobalSettings.FirstRowIndex
                                            Else
                                                Var3 = 1.0# + KL / GlobalSettings.FirstRowIndex
                                            End If
                                        End If
                                    Else
                                        Var3 = 1.0# + KL / GlobalSettings.FirstRowIndex
                                    End If
                                End If
                                If incorrect Then Exit For
                            Next
                        End If
                    End If
                    If incorrect Then
                        If FindLastFilledRow(AppHost.ActiveDataFactory.GetActiveForm().Sheet, KL) = 0 Then
                            nerr += 1
                            ReDim Preserve ErrCols(nerr)
                            ErrCols(nerr) = KL
                        End If
                        NumIn += 1
                        If IsNumeric(Var3) Then
                            ' Abs keeps a negative number from giving a key of zero or below,
                            ' which would drop the column; a non-numeric value falls back to 1
                            ' plus the column fraction.
                            aFlag(KL) = Math.Abs(CDbl(Var3))
                        Else
                            aFlag(KL) = 1.0# + KL / GlobalSettings.FirstRowIndex
                        End If
                    End If
                End If
            Next KL
        End If
        If nerr > 0 Then
            GroupSys.HasError = True
            If nerr = 1 Then
                GroupSys.ErrorString = StringTable.ReadString(971821) & ErrCols(1) & StringTable.ReadString(1444559)
            ElseIf nerr = 2 Then
                GroupSys.ErrorString = StringTable.ReadString(1444815) & ErrCols(1) & StringTable.ReadString(457931) & ErrCols(2) & StringTable.ReadString(1444832)
            Else
                Var3 = ""
                For i = 1 To nerr
                    If (i < nerr) Then
                        Var3 = Var3 + CStr(ErrCols(i)) + StringTable.ReadString(193492)
                    Else
                        ' For three or more columns, every entry but the last is followed by a
                        ' separator, and the last gets its own prefix, e.g. "2", sep, "5", sep,
                        ' prefix, "9".
                        Var3 = Var3 + StringTable.ReadString(1421789) + CStr(ErrCols(i))
                    End If
                Next i
                GroupSys.ErrorString = StringTable.ReadString(1444815) & Var3 & StringTable.ReadString(1444832)
            End If

        End If
		GroupSys.NumGroupByColumns = 0
		GroupSys.GroupByColumnList = ""
		' NumIn counts a column listed twice once for each entry, so the array can be longer than
		' NumGroupByColumns ends up.
		ReDim GroupSys.inGroupByColumns(NumIn)
		If NumIn > 0 Then
			ArraySorter.ArgSortDoubles(GlobalSettings.FirstRowIndex, aFlag, SortedIdx)
			For KL = 1 To GlobalSettings.FirstRowIndex
				i = SortedIdx(KL)
				' Columns whose key is zero are skipped, so only marked columns enter the list, in
				' the order ArgSortDoubles gives.
				If aFlag(i) > 0 Then
					GroupSys.NumGroupByColumns += 1
					GroupSys.inGroupByColumns(GroupSys.NumGroupByColumns) = i
					' MaxIndexValue keeps the key of the last column added, truncated to an
					' integer.
					GroupSys.MaxIndexValue = CInt(aFlag(GroupSys.inGroupByColumns(GroupSys.NumGroupByColumns)))
				End If
			Next KL
			GroupSys.GroupByColumnList = JoinGroupNames(GroupSys.NumGroupByColumns, GroupSys.inGroupByColumns)
		End If
	End Sub

	''' <summary>
	''' Builds labels only on the first pass after breaks are set (Active &gt; 0, GroupIndex = 1).
	''' VariablesLabel joins each break variable's display name with the same separator
	''' JoinGroupNames uses. Each group then gets a label that uses the stored name and value-label
	''' options, plus a plain string with both options set to 0.
	''' </summary>
	Friend Sub BuildGroupLabels(ByVal VarNames As Integer, ByVal OutLv As Integer, ByRef GroupSys As AppEnums.GroupBySystemType)
		If GroupSys.Active <= 0 Then Exit Sub
		If GroupSys.GroupIndex <> 1 Then Exit Sub
		GroupSys.VariableNames = VarNames
		GroupSys.ValueLabels = OutLv
		GroupSys.VariablesLabel = ""
		For i = 1 To GroupSys.Bp.NumVars
			GroupSys.VariablesLabel += Trim(GetVarDisplayName(GroupSys.Break(i), GroupSys.VariableNames, 0))
			If i < GroupSys.Bp.NumVars Then
				GroupSys.VariablesLabel = GroupSys.VariablesLabel + Values.PrimaryText & StringTable.ReadString(50523)
			End If
		Next i
		ReDim GroupSys.GroupLabels(GroupSys.Bp.NumBreaks)
		ReDim GroupSys.GroupStrings(GroupSys.Bp.NumBreaks)
		For j = 1 To GroupSys.Bp.NumBreaks
			GroupSys.GroupLabels(j) = CellClassifier.FormatFactorLabel(j, GroupSys.Bp, GroupSys.Break, GroupSys.BreakValues, GroupSys.VariableNames, GroupSys.ValueLabels, True)
			GroupSys.GroupStrings(j) = CellClassifier.FormatFactorLabel(j, GroupSys.Bp, GroupSys.Break, GroupSys.BreakValues, 0, 0, True)
		Next j
	End Sub
	''' <summary>
	''' Joins the column names of the first ngrps entries of GRPBY, with no separator after the
	''' last; ngrps = 0 gives "".
	''' </summary>
	Friend Function JoinGroupNames(ByVal ngrps As Integer, ByVal GRPBY() As Integer) As String
		JoinGroupNames = ""
		For j = 1 To ngrps
			JoinGroupNames = JoinGroupNames & GlobalSettings.ColumnNames(GRPBY(j)) & If(j < ngrps, Values.PrimaryText & StringTable.ReadString(50523), "")
		Next j
	End Function
	''' <summary>
	''' The form's GroupByON flag and its menu item's check state are kept in step; the renderers
	''' and filter buttons are then refreshed to match.
	''' </summary>
	Friend Sub SetGroupByEnabled(ByVal TurnOn As Boolean, Optional ByVal WarningOff As Boolean = False)
        With AppHost.ActiveDataFactory.GetActiveForm()
            If TurnOn Then
                ._groupBy.GroupByON = True
                AppHost.ActiveDataFactory.GetActiveForm().GetVelvet().Checked = True
            Else
                ._groupBy.GroupByON = False
                AppHost.ActiveDataFactory.GetActiveForm().GetVelvet().Checked = False
            End If
        End With
		FilterEvaluator.ApplyColumnRenderers()
		FilterEvaluator.UpdateFilterButtons()

	End Sub

	Friend Sub ResetGroupColumnColors()

		' This back color marks grouping columns; the first loop clears it from every column,
		' mapping column i to the zero-based sheet column i - 1.
		Dim ErrorColor As Color = Color.FromArgb(249, 248, 252)
		For i = 1 To GlobalSettings.FirstRowIndex
			If AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(i - 1).BackColor = ErrorColor Then
				AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(i - 1).ResetBackColor()
			End If
		Next i
		Dim GB As AppEnums.GroupBySystemType
		Dim col As Integer
		Dim OldColor As Color
		If AppHost.ActiveDataFactory.GetActiveForm()._groupBy.GroupByON Then
			ApplyGrouping(0, True, False, GB)
			For j = 1 To GB.NumGroupByColumns
				col = GB.inGroupByColumns(j)
				' OldColor is never assigned, so it holds the default Color value, and only
				' columns whose BackColor still equals it are painted; custom colors are kept.
				If AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(col - 1).BackColor = OldColor Then
					AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(col - 1).BackColor = ErrorColor
				End If
			Next j
		End If
	End Sub
	Public Sub ToggleGroupBy()
		Dim BG As AppEnums.GroupBySystemType
		ApplyGrouping(0, True, False, BG)
		Dim Frm As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
		If BG.NumGroupByColumns > 0 Then
			' With grouping columns, group-by turns on at once if it is already on, has never been
			' on, or the current sheet settings index is 1; otherwise the user may be asked.
			If Frm._groupBy.GroupByON Or Not Frm._groupBy.HasBeenTurnedOn Or GlobalSettings.CurrentSheetSettings.Index = 1 Then
				SetGroupByEnabled(True)
			Else
				PromptActivateGroupBy()
			End If
		Else
			' With no grouping columns the current state is applied again, which refreshes the
			' renderers and filter buttons.
			SetGroupByEnabled(Frm._groupBy.GroupByON)
		End If
		Dim hcnt As Integer = 5030
		ImportSpecParser.ReportStatus(hcnt)
	End Sub
	Public Sub PromptActivateGroupBy()
		Dim Frm As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
		' The question is asked at most once per form: PromptToActivate is cleared whatever the
		' answer, and also when group-by is already on and no dialog is shown.
		If Frm._groupBy.PromptToActivate Then
			If Not Frm._groupBy.GroupByON Then
				Dim msg As String = StringTable.ReadString(1445098)
				If MessageBox.Show(msg, StringTable.ReadString(1445286), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
					SetGroupByEnabled(True)
				Else
					SetGroupByEnabled(False)
				End If
			End If
			Frm._groupBy.PromptToActivate = False
		End If
	End Sub
	''' <summary>
	''' KeyName is parsed into column indexes and rejoined into names; an undo action is pushed only
	''' when that text differs from NewKeyList, so an unchanged list adds no undo step.
	''' </summary>
	Friend Sub PushGroupUndo(ByVal NewKeyList As String, ByVal KeyName As String)
		Dim ncomls As Integer
		Dim Dum9(0) As Integer
		Dim ComList$ = ""
		'create the comlist variable from the keylist
		Dim p As Integer = 0
		SpecParser.ParseIndexList(p, KeyName, GlobalSettings.FirstRowIndex, ncomls, Dum9, False, ComList)
		Dim InitialKeyList$ = JoinGroupNames(ncomls, Dum9)
		If NewKeyList <> InitialKeyList Then
			' Resizes Dum9 to ncomls + 1 entries, so the undo action receives exactly the parsed
			' columns.
			ReDim Preserve Dum9(ncomls)
            Dim UndoRec As New CellRangeGroupUndoAction(ncomls, Dum9)
            AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(UndoRec)
		End If

	End Sub
	Friend Sub FillHeaderLabels(ByVal GroupNumberColumn As Integer, ByVal GroupValueColumn As Integer, ByVal GroupNColumn As Integer, ByRef GrpLabel() As String, ByRef Results As PanelLoader.LayoutState)
		' Fills the three given slots of GrpLabel; the value and count columns pass -12 as the
		' fourth BuildLabel argument, while the group number column passes 0.
		GrpLabel(GroupNumberColumn) = Results.BuildLabel(StringTable.ReadString(1445337), 0, 0, 0, 0)
		GrpLabel(GroupValueColumn) = Results.BuildLabel(StringTable.ReadString(1445563), 0, 0, -12, 0)
		GrpLabel(GroupNColumn) = Results.BuildLabel(StringTable.ReadString(1445787), 0, 0, -12, 0)

	End Sub
#End Region
End Module
End Namespace
