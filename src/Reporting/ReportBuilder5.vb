' Checks the panel's settings, loads them into the shared CrosstabState in Msty, runs
' CrosstabCalculator.ComputeTable and writes the results out as report tables. PrintPanel reads
' each option from PnlObjAry by a fixed slot index. It stops at the first invalid option and shows
' the message held in smy3. If all options pass, it computes, records an undo snapshot when output
' is enabled, and prepares HeType. NextTbl needs the fields PrintPanel sets (Msty, pn, pvSt,
' pvFin, HeType), so it can only run after ComputeTable has filled Msty.
Imports System.Math

Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder5

        ''' <summary>
        ''' Set just before each GoTo ErrExit, where ShowFatalMessage displays it.
        ''' </summary>
        Private smy3 As String 'error message
        ''' <summary>
        ''' Reset and titled in PrintPanel, then passed to every CreateReport call in NextTbl and to
        ''' BuildProcSettingsReport.
        ''' </summary>
        Private HeType As Reporting2.HeType
        Private PnlObjAry() As Reporting2.PanelObjType
        Private pn As ZENDEZO.PanelFrm
        ''' <summary>
        ''' Filled step by step in PrintPanel and handed whole to ComputeTable and to the undo
        ''' action; NextTbl reads GrandTotal, CellCounts, CellValues, CrossCounts and ColumnLabels
        ''' from it, none of which are set here.
        ''' </summary>
        Private Msty As CrosstabCalculator.CrosstabState
        ''' <summary>
        ''' A nonzero value enables the output-column settings, their checks, the overwrite prompt
        ''' and the undo record; when it is zero those steps are skipped but ComputeTable still
        ''' runs.
        ''' </summary>
        Private IType As Integer
        ''' <summary>
        ''' Read from slots 27 and 28 just before NextTbl runs; nonzero pvSt adds the factor
        ''' columns, and nonzero pvFin adds a raw CellCounts column in single-variable mode.
        ''' </summary>
        Private pvSt As Integer
        Private pvFin As Integer

        ''' <summary>
        ''' Runs the whole procedure for one panel. BoType selects the optional parts: 513 and 515
        ''' enable breaks by factors, and 514 and 515 enable a column factor, so 515 gets both.
        ''' </summary>
        Friend Sub PrintPanel(ByRef BoType As Integer, ByRef PPAry() As Reporting2.PanelObjType, ByRef pnFrm As ZENDEZO.PanelFrm)
            Dim TReps As Integer

            ' Kept in fields so NextTbl can reach the panel data without parameters.
            PnlObjAry = PPAry
            pn = pnFrm
            Cursor.Current = Cursors.WaitCursor

            GlobalSettings.UpdateErrorCode = 0
            ' Any runtime error from here on jumps to err1, which reports it and resumes at the
            ' shared cleanup in GetOutExit.
            On Error GoTo err1

            ' With no non-empty rows there is nothing to tabulate, so the method stops before
            ' reading any option.
            Msty.NumCases = ProcDataHelpers.GetNonEmptyRowCount()
            If Msty.NumCases = 0 Then
                smy3 = StringTable.ReadString(1317327)
                GoTo ErrExit
            End If

            Dim i As Integer
            Dim j() As Object
            Dim WrkStr1 As Object
            Dim MsgStr As String

            Select Case BoType
                Case 513, 515
                    Msty.Mode = CrosstabCalculator.TableKind.WithBreaks
                    If Trim(CStr(PnlObjAry(1).V(0))) = "" Then
                        smy3 = StringTable.ReadString(1317408)
                        GoTo ErrExit
                    End If
                    ReDim j(0)
                    'get the factor data from the string
                    FactorVariableBuilder.BuildBreaksFromString(Trim(CStr(PnlObjAry(1).V(0))), Msty.BreakParams, Msty.Factors, 0, j)
                    ' The break-variable count becomes the factor count, and FactorOrder is grown
                    ' to index 1..NumFactors with Preserve, so existing entries stay.
                    Msty.BreakParams.NumVars = Msty.BreakParams.NumBreakVars
                    Msty.NumFactors = Msty.BreakParams.NumVars
                    ReDim Preserve Msty.FactorOrder(Msty.NumFactors)
                    For i = 1 To Msty.NumFactors
                        Msty.FactorOrder(i) = Msty.Factors(i).Var.VarNo
                        ' A factor column with no filled row within NumCases is rejected, and its
                        ' quoted name goes into the message.
                        If ProcDataHelpers.FindLastFilledRow(Msty.FactorOrder(i), Msty.NumCases) <= 0 Then
                            smy3 = StringTable.ReadString(971821) & ListSamples.Quote(Msty.Factors(i).VarName, False) & StringTable.ReadString(1317505)
                            GoTo ErrExit
                        End If
                    Next
                    Msty.WeightScheme = CType(PnlObjAry(2).V(0), CrosstabCalculator.WeightingMethod)
                    ' Custom weighting needs a non-empty specification in slot 3; other schemes
                    ' ignore that slot.
                    If Msty.WeightScheme = CrosstabCalculator.WeightingMethod.Custom Then
                        Msty.CustomWeightsSpec = Trim(CStr(PnlObjAry(3).V(0)))
                        If Msty.CustomWeightsSpec = "" Then
                            smy3 = StringTable.ReadString(1317643)
                            GoTo ErrExit
                        End If
                    End If
                Case Else
                    ' With NumFactors at zero, the factor-column clash check further down is
                    ' skipped.
                    Msty.Mode = CrosstabCalculator.TableKind.Simple
                    Msty.NumFactors = 0
            End Select

            Msty.NumRows = CInt(SpecialFunctions.ToDouble2(PnlObjAry(4).V(0)))
            ' A row count of zero or less is rejected here.
            If Msty.NumRows < 1 Then
                smy3 = StringTable.ReadString(1317813)
                GoTo ErrExit
            End If
            Msty.Weight = SpecialFunctions.ToDouble2(PnlObjAry(24).V(0))
            ' smy3 is passed in, and whatever it holds after a False return is the message shown.
            If Not TextBuilder.ConvertAlpha3(Msty.Weight, smy3) Then
                GoTo ErrExit
            End If

            Msty.VariableMode = CType(PnlObjAry(5).V(0), CrosstabCalculator.InputSource)
            ' Single mode needs slot 6 to resolve to a nonzero column; its last filled row sets
            ' NumRowCategories. Multiple mode uses every case.
            Select Case Msty.VariableMode
                Case CrosstabCalculator.InputSource.Single
                    If Trim(CStr(PnlObjAry(6).V(0))) = "" Then
                        smy3 = StringTable.ReadString(1317912)
                        GoTo ErrExit
                    End If
                    Msty.SingleVarIndex = SpecParser.ParseSingleIndex(0, Trim(CStr(PnlObjAry(6).V(0))))
                    If Msty.SingleVarIndex = 0 Then
                        smy3 = Trim(CStr(PnlObjAry(6).V(0))) & StringTable.ReadString(1317977)
                        GoTo ErrExit
                    End If
                    Msty.NumRowCategories = ProcDataHelpers.FindLastFilledRow(Msty.SingleVarIndex, Msty.NumCases)
                Case CrosstabCalculator.InputSource.Multiple
                    Msty.NumRowCategories = Msty.NumCases
            End Select

            Msty.SortEnabled = CBool(PnlObjAry(17).V(0))
            Msty.SortKey = CType(PnlObjAry(18).V(0), CrosstabCalculator.SortMode)
            ' Sign(value - 1) is zero only when the slot holds 1, so 1 gives False, while 0 (Sign
            ' -1) or 2 (Sign 1) gives True.
            Msty.IsFiltered = CBool(Math.Sign(PnlObjAry(7).V(0) - 1))
            Msty.WeightingMode = CType(PnlObjAry(31).V(0), CrosstabCalculator.AdjustMode)
            ' For Percentage, TotalCount = 1 only marks that a percent is used; the percent is
            ' clipped to 100. For example, 150 becomes 100, which switches the mode to None with
            ' TotalCount 0.
            Select Case Msty.WeightingMode
                Case CrosstabCalculator.AdjustMode.None
                    Msty.TotalCount = CInt(Abs(SpecialFunctions.ToDouble2(PnlObjAry(8).V(0))))
                Case CrosstabCalculator.AdjustMode.Percentage
                    WrkStr1 = Replace(CStr(PnlObjAry(32).V(0)), StringTable.ReadString(29421), "")
                    Msty.PercentValue = Abs(SpecialFunctions.ToDouble2(WrkStr1))
                    If Msty.PercentValue = 0.0# Then
                        smy3 = StringTable.ReadString(1318123)
                        GoTo ErrExit
                    End If
                    Msty.PercentValue = Min(Msty.PercentValue, 100.0#)
                    Msty.TotalCount = 1
                    If Msty.PercentValue = 100.0# Then
                        Msty.TotalCount = 0
                        Msty.WeightingMode = CrosstabCalculator.AdjustMode.None
                    End If
            End Select

            ' A zero total, from slot 8 holding 0 in None mode or from a 100 percent, means "use
            ' every case": TotalCount becomes NumCases with rounding on, and Proportional2
            ' replaces any weighting scheme read from slot 2.
            If Msty.TotalCount = 0 Then
                Msty.RoundCounts = True
                Msty.TotalCount = Msty.NumCases
                Msty.WeightScheme = CrosstabCalculator.WeightingMethod.Proportional2
            End If

            Select Case BoType
                Case 514, 515
                    Msty.HasColumnFactor = True
                    Msty.NumColumns = CInt(SpecialFunctions.ToDouble2(PnlObjAry(9).V(0)))
                    ' A column factor needs at least two columns.
                    If Msty.NumColumns < 2 Then
                        smy3 = StringTable.ReadString(1318273)
                        GoTo ErrExit
                    End If
                    Msty.ColumnLabelSource = CType(PnlObjAry(10).V(0), CrosstabCalculator.LabelMode)
                    Msty.ColumnRangeText = Trim(CStr(PnlObjAry(11).V(0)))
                    Msty.RowWeightSource = CType(PnlObjAry(12).V(0), CrosstabCalculator.WeightSource)
                    ' Only the FromField source needs the row-weight text in slot 13.
                    If Msty.RowWeightSource = CrosstabCalculator.WeightSource.FromField Then
                        Msty.RowWeightText = Trim(CStr(PnlObjAry(13).V(0)))
                        If Msty.RowWeightText = "" Then
                            smy3 = StringTable.ReadString(1318352)
                            GoTo ErrExit
                        End If
                    End If
                Case Else
                    Msty.HasColumnFactor = False
            End Select

            IType = CInt(PnlObjAry(29).V(0))
            If IType <> 0 Then
                Msty.CellDisplay = CType(PnlObjAry(14).V(0), CrosstabCalculator.ValueKind)
                ' Each label is cleared when its upper-case form matches string 1318522. The two
                ' labels must then differ, so two empty labels are also rejected.
                If Msty.CellDisplay = CrosstabCalculator.ValueKind.Suppressed Then
                    Msty.TotalLabel = Trim(CStr(PnlObjAry(15).V(0)))
                    Msty.SuppressedLabel = Trim(CStr(PnlObjAry(16).V(0)))
                    If UCase(Msty.TotalLabel) = StringTable.ReadString(1318522) Then Msty.TotalLabel = ""
                    If UCase(Msty.SuppressedLabel) = StringTable.ReadString(1318522) Then Msty.SuppressedLabel = ""
                    If Msty.TotalLabel = Msty.SuppressedLabel Then
                        smy3 = StringTable.ReadString(1318537)
                        GoTo ErrExit
                    End If
                End If

                ' Row headers need break mode, Totals display and slot 19; column headers need
                ' single mode, Totals display and slot 20. The And on each left side evaluates
                ' both comparisons.
                Msty.ShowRowHeaders = (Msty.Mode = CrosstabCalculator.TableKind.WithBreaks And Msty.CellDisplay = CrosstabCalculator.ValueKind.Totals) AndAlso CBool(PnlObjAry(19).V(0))
                Msty.ShowColumnHeaders = (Msty.VariableMode = CrosstabCalculator.InputSource.Single And Msty.CellDisplay = CrosstabCalculator.ValueKind.Totals) AndAlso CBool(PnlObjAry(20).V(0))

                ' Returns how many output columns the table needs, given these layout choices, and
                ' fills ItemKinds and ItemIndices in Msty.
                Msty.NumVariables = CrosstabCalculator.BuildCellMap(Msty.NumRows, Msty.ShowColumnHeaders, Msty.HasColumnFactor, Msty.ShowRowHeaders, Msty.NumFactors, Msty.ItemKinds, Msty.ItemIndices)

                ' Slot 33 chooses the first output column. With 0, it is one past the effective
                ' column count plus the absolute offset in slot 36 when slot 35 is 1: for example,
                ' 10 columns and offset 2 give 13. With 1, it is the column parsed from slot 21.
                Select Case PnlObjAry(33).V(0)
                    Case 0
                        Msty.NumOutputColumns = ProcDataHelpers.GetEffectiveColumnCount() + 1
                        If PnlObjAry(35).V(0) = 1 Then
                            Msty.NumOutputColumns = CInt(Msty.NumOutputColumns + Abs(SpecialFunctions.ToDouble2(PnlObjAry(36).V(0))))
                        End If
                    Case 1
                        Msty.NumOutputColumns = SpecParser.ParseSingleIndex(0, Trim(CStr(PnlObjAry(21).V(0))))
                        ' An unparsable column resets NumOutputColumns but still exits, with a
                        ' message worded for one or several output columns.
                        If Msty.NumOutputColumns = 0 Then
                            Msty.NumOutputColumns = ProcDataHelpers.GetEffectiveColumnCount() + 1
                            If Msty.NumVariables = 1 Then
                                smy3 = Trim(CStr(PnlObjAry(21).V(0))) & StringTable.ReadString(1318729)
                                GoTo ErrExit
                            End If
                            smy3 = Trim(CStr(PnlObjAry(21).V(0))) & StringTable.ReadString(1318909)
                            GoTo ErrExit
                        End If
                End Select

                ' Output columns are consecutive from the first one: a start of 5 with 3 variables
                ' gives handles 5, 6 and 7.
                ReDim Msty.VarHandles(Msty.NumVariables)
                For i = 1 To Msty.NumVariables
                    Msty.VarHandles(i) = Msty.NumOutputColumns + i - 1
                Next

                'check the output columns against the input variable
                If Msty.VariableMode = CrosstabCalculator.InputSource.Single Then
                    For Each Xvalis As Integer In Msty.VarHandles
                        If Xvalis = Msty.SingleVarIndex Then
                            If Msty.NumVariables = 1 Then
                                smy3 = StringTable.ReadString(1319101)
                                GoTo ErrExit
                            End If
                            smy3 = StringTable.ReadString(1319311)
                            GoTo ErrExit
                        End If
                    Next
                End If
                ' The same clash test is applied to every factor column.
                If Msty.NumFactors > 0 Then
                    For Each YValis As Integer In Msty.VarHandles
                        For k As Integer = 1 To Msty.NumFactors
                            If YValis = Msty.FactorOrder(k) Then
                                If Msty.NumVariables = 1 Then
                                    smy3 = StringTable.ReadString(1319541)
                                    GoTo ErrExit
                                End If
                                smy3 = StringTable.ReadString(1319753)
                                GoTo ErrExit
                            End If
                        Next
                    Next
                End If

                'check for locked columns
                Dim VarInvalid() As Integer
                ReDim VarInvalid(Msty.NumVariables)
                For Each ZValis As Integer In Msty.VarHandles
                    ' Only handles up to FirstRowIndex are looked up, and the sheet's Columns
                    ' collection is indexed one lower than the handle.
                    If ZValis <= GlobalSettings.FirstRowIndex Then
                        If AppHost.Forms.GetActiveForm().GetDataSheet().Columns(ZValis - 1).Locked Then
                            TReps = TReps + 1
                            VarInvalid(TReps) = ZValis
                        End If
                    End If
                Next
                ' The message joins the locked column names: one name alone, two names with string
                ' 457931 between them, and three or more with string 193492 after each but the
                ' last, and 457931 before the last.
                If TReps > 0 Then
                    If TReps = 1 Then
                        smy3 = GlobalSettings.ColumnNames(VarInvalid(1)) & StringTable.ReadString(457816)
                    ElseIf TReps = 2 Then
                        smy3 = GlobalSettings.ColumnNames(VarInvalid(1)) & StringTable.ReadString(457931) & GlobalSettings.ColumnNames(VarInvalid(2)) & StringTable.ReadString(457942)
                    Else
                        smy3 = ""
                        For i = 1 To TReps - 1
                            smy3 = smy3 & GlobalSettings.ColumnNames(VarInvalid(i)) & StringTable.ReadString(193492)
                        Next
                        smy3 = smy3 & StringTable.ReadString(457931) & GlobalSettings.ColumnNames(VarInvalid(TReps))
                        smy3 = smy3 & StringTable.ReadString(457942)
                    End If
                    If Msty.NumVariables = 1 Then
                        smy3 = smy3 & StringTable.ReadString(1319995)
                        GoTo ErrExit
                    End If
                    smy3 = smy3 & StringTable.ReadString(1320078)
                    GoTo ErrExit
                End If

                ' NumDisplayColumns stays 0 unless MeasureWidth returns a positive value for some
                ' target column's last filled row; a positive value triggers the overwrite
                ' warning.
                Msty.NumDisplayColumns = 0
                For i = 1 To Msty.NumVariables
                    If Msty.VarHandles(i) <= GlobalSettings.FirstRowIndex Then
                        Msty.NumDisplayColumns = SpecialFunctions.MeasureWidth(ProcDataHelpers.FindLastFilledRow(Msty.VarHandles(i), Msty.NumCases), Msty.NumDisplayColumns)
                    End If
                Next
                If Msty.NumDisplayColumns > 0 Then
                    If Msty.NumVariables = 1 Then
                        MsgStr = StringTable.ReadString(1320173)
                    Else
                        MsgStr = StringTable.ReadString(1320230)
                    End If
                    MsgStr = MsgStr & StringTable.ReadString(1320301)
                    MsgStr = MsgStr & StringTable.ReadString(458908)
                    ' Declining goes straight to GetOutExit, so nothing is computed, but the form
                    ' flags and output view are still restored.
                    If MessageBox.Show(MsgStr, StringTable.ReadString(1320559), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then GoTo GetOutExit
                End If

                Msty.ShowNotes = CBool(PnlObjAry(22).V(0))
                Msty.ShowHeader = CBool(PnlObjAry(23).V(0))
            End If

            StyleMapper.AppendLine(pn.RichTextBox_Notes, StringTable.ReadString(1320590))
            ' Runs in both cases of IType; the results are then read from Msty by NextTbl.
            CrosstabCalculator.ComputeTable(Msty)

            If IType <> 0 Then
                ' The undo snapshot is recorded only when output was enabled and the computation
                ' produced at least one case.
                If Msty.GrandTotal > 0 Then
                    StyleMapper.AppendLine(pn.RichTextBox_Notes, StringTable.ReadString(1320645))
                    'set up undo
                    Dim uredo As New SheetSnapshotUndoAction(Msty, CType(BoType, ZENDEZO.Enums.PanelKind))
                    AppHost.Forms.GetActiveForm().GetSpread().UndoManager.PerformUndoAction(uredo)
                End If
            End If

            'prepare table objects
            AutoReportModule.ResetDocumentState(HeType)
            GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
            GlobalSettings.CurrentSheetFormat.Marked = 0
            GlobalSettings.CurrentSheetFormat.Anchored = 0

            AutoReportModule.ResetPageTitle(HeType.Ptt)
            HeType.Ptt.Title = GlobalSettings.ProcedureEntries(BoType).Title

            StyleMapper.AppendLine(pn.RichTextBox_Notes, StringTable.ReadString(1108876))

            If PnlObjAry(25).V(0) = 1 Then
                FirstTbl()
            End If

            ' pvSt and pvFin must be set before NextTbl, which reads them for every table.
            If PnlObjAry(26).V(0) = 1 Then
                pvSt = CInt(PnlObjAry(27).V(0))
                pvFin = CInt(PnlObjAry(28).V(0))
                NextTbl()
            End If

            'result table
            pn.BuildProcSettingsReport(1, HeType)

            GlobalSettings.UpdateVersionMajor = 0
' Shared exit for success, a declined prompt and runtime errors: it clears the loading flags and
' restores the output view.
GetOutExit:
            AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = True
            AppHost.Forms.GetActiveForm().IAmLoadingNewSpreadSheetFrm = False
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub
' Validation failures end here: only the cursor is reset and smy3 shown, without the GetOutExit
' steps.
ErrExit:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(smy3)
            Exit Sub
' Runtime errors show the generic message, then continue through the normal cleanup.
err1:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume GetOutExit
        End Sub

        ''' <summary>
        ''' Builds one report per r from 1 to NumRows. Each report has header lines in vtextHdr, up
        ''' to four heading rows per column in dta, and GrandTotal data rows in TblData, and all
        ''' three are passed to CreateReport.
        ''' </summary>
        Private Sub NextTbl()
            Dim dta(,) As Object
            Dim PttC, RowC, PttR As Integer
            ' j bounds the column count: an index column, up to NumFactors factor columns, the
            ' optional CellCounts column, the main column and the optional column-factor column,
            ' which is NumFactors + 4 at most.
            Dim j As Integer = Msty.NumFactors + 4
            ReDim dta(4, j)
            Dim TblData(0, 0) As Object
            ' Sized for the shared summary lines plus slack; with a column factor of 4 columns the
            ' upper bound is 4 + 3 + 20 = 27, otherwise 20.
            Dim vtextHdr((If(Msty.HasColumnFactor, Msty.NumColumns + 3, 0)) + 20) As String
            Dim o, r, x, y, k, b, c As Integer

            RowC = 0
            RowC = RowC + 1
            vtextHdr(RowC) = StringTable.ReadString(947067) & If(Msty.VariableMode = CrosstabCalculator.InputSource.Multiple, StringTable.ReadString(145154), StringTable.ReadString(83442)) & StringTable.ReadString(1320694) & CStr(Msty.GrandTotal) & StringTable.ReadString(278327) & CStr(Msty.ValidCount) & StringTable.ReadString(49839) & Format(Msty.OverallPercent, StringTable.ReadString(1320715)) & StringTable.ReadString(946137)
            Select Case Msty.VariableMode
                Case CrosstabCalculator.InputSource.Multiple
                    RowC = RowC + 1
                    vtextHdr(RowC) = StringTable.ReadString(1320726)
                Case CrosstabCalculator.InputSource.Single
                    RowC = RowC + 1
                    vtextHdr(RowC) = StringTable.ReadString(1320815) & ProcDataHelpers.GetValueLabel(Msty.SingleVarIndex)
            End Select
            ' The filter note is added to the end of the mode line just written, not as a line of
            ' its own.
            If AppHost.Forms.GetActiveForm().FilterState.IsActive Then
                If Msty.IsFiltered Then
                    vtextHdr(RowC) = vtextHdr(RowC) & StringTable.ReadString(1320920)
                Else
                    vtextHdr(RowC) = vtextHdr(RowC) & StringTable.ReadString(1320949)
                End If
            End If
            RowC = RowC + 1
            vtextHdr(RowC) = If(Msty.RandomState <> 0, StringTable.ReadString(526078), StringTable.ReadString(526051)) & StringTable.ReadString(1312683) & CStr(Msty.Weight)
            If Msty.Mode = CrosstabCalculator.TableKind.WithBreaks Then
                If Msty.NumFactors > 1 Then
                    RowC = RowC + 1
                    vtextHdr(RowC) = StringTable.ReadString(1321082)
                Else
                    RowC = RowC + 1
                    vtextHdr(RowC) = StringTable.ReadString(1321129)
                End If
                ' Factor labels are joined with Values.PrimaryText and string 50523, with no
                ' separator after the last one.
                For o = 1 To Msty.NumFactors
                    vtextHdr(RowC) = vtextHdr(RowC) & ProcDataHelpers.GetValueLabel(Msty.FactorOrder(o)) & If(o <> Msty.NumFactors, Values.PrimaryText & StringTable.ReadString(50523), "")
                Next
            End If
            ' PttR marks the last shared header line, so each pass over r rewrites only line PttR
            ' + 1.
            PttR = RowC

            For r = 1 To Msty.NumRows
                If Msty.HasColumnFactor Then
                    RowC = PttR + 1
                    vtextHdr(RowC) = StringTable.ReadString(947067) & If(Msty.VariableMode = CrosstabCalculator.InputSource.Multiple, StringTable.ReadString(145154), StringTable.ReadString(83442)) & StringTable.ReadString(1322195)
                    For x = 1 To Msty.NumColumns
                        vtextHdr(RowC) = vtextHdr(RowC) & ListSamples.Quote(Msty.ColumnLabels(x), False) & StringTable.ReadString(49839) & CStr(Msty.CrossCounts(x, r)) & StringTable.ReadString(37224) & If(x <> Msty.NumColumns, Values.PrimaryText & StringTable.ReadString(50523), "")
                    Next
                End If
                ' Trims the array so CreateReport gets exactly the filled lines; later passes stay
                ' in range because RowC is the same each time.
                ReDim Preserve vtextHdr(RowC)

                StyleMapper.AppendLine(pn.RichTextBox_Notes, StringTable.ReadString(1322244) & CStr(r) & StringTable.ReadString(278327) & CStr(Msty.NumRows))

                ' Re-created for every r, so no data carries over between tables; dta keeps its
                ' headings, which land in the same columns on every pass.
                ReDim TblData(Msty.GrandTotal, j)
                PttC = 0
                PttC = PttC + 1
                dta(1, PttC) = StringTable.ReadString(449263)
                dta(2, PttC) = StringTable.ReadString(449243)
                ' The first column numbers the data rows 1 to GrandTotal.
                For y = 1 To Msty.GrandTotal
                    TblData(y, PttC) = y
                Next

                If pvSt <> 0 Then
                    For k = 1 To Msty.NumFactors
                        PttC = PttC + 1
                        ' Above six factors a different set of heading strings is used; the k
                        ' suffix is added only when there is more than one factor.
                        If Msty.NumFactors <= 6 Then
                            dta(1, PttC) = StringTable.ReadString(1322311)
                            dta(2, PttC) = StringTable.ReadString(1313289)
                            dta(3, PttC) = StringTable.ReadString(374969) & If(Msty.NumFactors > 1, StringTable.ReadString(50523) & CStr(k), "")
                        Else
                            dta(1, PttC) = StringTable.ReadString(294819)
                            dta(2, PttC) = StringTable.ReadString(1322332)
                            dta(3, PttC) = StringTable.ReadString(1322343) & If(Msty.NumFactors > 1, StringTable.ReadString(50523) & CStr(k), "")
                        End If
                        dta(4, PttC) = ProcDataHelpers.GetValueLabel(Msty.FactorOrder(k))
                        For b = 1 To Msty.GrandTotal
                            ' CellCounts(r, b) serves as the sheet row from which factor column
                            ' FactorOrder(k) is read and formatted.
                            TblData(b, PttC) = ProcDataHelpers.FormatValue(ProcDataHelpers.GetCellValue(AppHost.Forms.GetActiveForm().GetDataSheet(), Msty.CellCounts(r, b), Msty.FactorOrder(k)), Msty.FactorOrder(k))
                        Next
                    Next
                End If

                If pvFin <> 0 AndAlso Msty.VariableMode = CrosstabCalculator.InputSource.Single Then
                    PttC = PttC + 1
                    dta(1, PttC) = StringTable.ReadString(871822)
                    dta(2, PttC) = StringTable.ReadString(525881)
                    For b = 1 To Msty.GrandTotal
                        TblData(b, PttC) = Msty.CellCounts(r, b)
                    Next
                End If

                PttC = PttC + 1
                ' In Multiple mode the main column shows CellCounts itself; in Single mode it
                ' shows the input column's value at the row given by CellCounts.
                Select Case Msty.VariableMode
                    Case CrosstabCalculator.InputSource.Multiple
                        dta(1, PttC) = StringTable.ReadString(449263)
                        dta(2, PttC) = StringTable.ReadString(525881)
                    Case CrosstabCalculator.InputSource.Single
                        dta(1, PttC) = StringTable.ReadString(294819)
                        dta(2, PttC) = StringTable.ReadString(449263)
                        dta(3, PttC) = StringTable.ReadString(990374)
                        dta(4, PttC) = ProcDataHelpers.GetValueLabel(Msty.SingleVarIndex)
                End Select
                For c = 1 To Msty.GrandTotal
                    Select Case Msty.VariableMode
                        Case CrosstabCalculator.InputSource.Multiple
                            TblData(c, PttC) = Msty.CellCounts(r, c)
                        Case CrosstabCalculator.InputSource.Single
                            TblData(c, PttC) = ProcDataHelpers.GetCellValue(AppHost.Forms.GetActiveForm().GetDataSheet(), Msty.CellCounts(r, c), Msty.SingleVarIndex)
                    End Select
                Next

                ' The column-factor column takes its values from CellValues for the same r and
                ' row.
                If Msty.HasColumnFactor Then
                    PttC = PttC + 1
                    dta(1, PttC) = StringTable.ReadString(936587)
                    dta(2, PttC) = StringTable.ReadString(112786)
                    For c = 1 To Msty.GrandTotal
                        TblData(c, PttC) = Msty.CellValues(r, c)
                    Next
                End If

                ' The report title uses the break or simple wording and adds "r of NumRows", so
                ' each table can be told apart.
                AutoReportModule.CreateReport(If(Msty.Mode = CrosstabCalculator.TableKind.WithBreaks, StringTable.ReadString(1322125), StringTable.ReadString(1322110)) & StringTable.ReadString(1322350) & CStr(r) & StringTable.ReadString(278327) & CStr(Msty.NumRows), dta, TblData, vtextHdr, 0, HeType, MatrixPrintHelpers.Defaults.Left, AutoReportModule.AutoDecimalFormatSpec.None2, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F)
            Next
        End Sub

    End Class
End Namespace
