' Builds a formatted report of the chosen variables from settings held in a panel's object array.
' LoadPanelData reads those settings into the class fields, loads the factor list and a copy of
' each factor's variable info, and tracks the largest variable number and last filled row. It then
' calls SetVariableFormats, writes the report and reads back the section list. SetVariableFormats
' depends on NoCases, VariableInfo, IncludeLabelsFlag and PanelObjects already being set, so it
' must run after the factor loop.
Namespace Reporting
   Partial Friend NotInheritable Class VariableFormatter

      Private Decimals As Integer
      Private SavedType As Integer
      Private SourceIndex As Integer
      Private FormatCount As Integer
      Private FormatText As String
      Private ColumnNo As Integer
      Private ObservationStats As Integer
      Private RowNo As Integer
      Private TitleText As String
      Private SectionCount As Integer
      Private LastRow As Integer
      Private MaxFactorVarNo As Integer
      Private VarNo As Integer
      Private Index As Integer
      Private EndRow As Integer
      Private StartRow As Integer
      Private nrows As Integer
      Private MaxRows As Integer
      Private nSubprocIndex As Integer
      Private nRulerNo As Integer
      Private NoTitleLines As Integer
      Private UseDoubleSpace As Integer
      Private MaxVarNo As Integer
      Private MaxNoCases As Integer
      Private IncludeLabelsFlag As Integer
      Private FatalMessage As String
      Private NoCases As Integer
      Private ReportOptions As Reporting2.HeType
      Private VarInfo As AppEnums.VarInfoType
      Private sections(1) As Reporting2.SectionListType
      Private Messages() As String
      Private FactorList() As Factors.FactorType
      Private MatPrint As MatrixPrintHelpers.MatPrintType
      Private Rulers() As Reporting2.RulerType
      Private VariableInfo() As Values.ValueType
      Private CellTable(,) As Object
      Private CellValues() As Object
      Private CurrentValue As Object
      Private PreviousValue As Object
      Private SummaryStatistic() As String
      Private PanelObjects() As Reporting2.PanelObjType
      Private NotesPanel As ZENDEZO.PanelFrm

      Friend Sub LoadPanelData(ByRef ErrorCode As Integer, ByRef pPtr() As Reporting2.PanelObjType, ByRef MF As ZENDEZO.PanelFrm)

         Dim ErrNo As Integer = 93

         PanelObjects = pPtr
         NotesPanel = MF

         ' The steps down to the notes line run before the error handler below is installed, so an
         ' error raised here is not routed to ErrorHandler.
         AutoReportModule.InitRuler(ReportOptions.TitleRuler)

         GlobalSettings.UpdateErrorCode = 0
         System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
         GlobalSettings.UpdateErrorCode = 0

         With NotesPanel
            StyleMapper.AppendLine(.RichTextBox_Notes, GlobalSettings.UpdateMessages(53))
         End With

         ' From here on, any runtime error shows the error message and resumes at ExitHandler,
         ' which restores the output view and cursor.
         On Error GoTo ErrorHandler

         StringTables2.LoadStringTable(ErrorCode, Messages)

         ' Fills NoCases and FactorList from the first panel object; the later loops use
         ' FactorList and VariableInfo from index 1 up to NoCases.
         ProcDataHelpers.InitializeFactors(PanelObjects(1).V(0), 0, 0, NoCases, FactorList)

         ' With no factors there is nothing to format, so the report is abandoned through
         ' FatalHandler, which does not pass through ExitHandler.
         If NoCases < 1 Then
            FatalMessage = Messages(2)
            GoTo FatalHandler
         End If

         IncludeLabelsFlag = CInt(PanelObjects(5).V(0))

         ' A panel value of 1 maps to 0 and every other value maps to 2; SetVariableFormats picks
         ' its default format strings by testing for 2.
         If IncludeLabelsFlag = 1 Then
            IncludeLabelsFlag = 0
         Else
            IncludeLabelsFlag = 2
         End If

         ListSamples.LoadDefaultSizes(MaxNoCases, MaxVarNo)
         UseDoubleSpace = CInt(PanelObjects(9).V(0))
         NoTitleLines = CInt(PanelObjects(6).V(0))
         nRulerNo = CInt(PanelObjects(7).V(0))
         nSubprocIndex = CInt(PanelObjects(8).V(0))

         AutoReportModule.ResetDocumentState(ReportOptions)

         MaxRows = 0
         nrows = ProcDataHelpers.GetNonEmptyRowCount()
         StartRow = 1
         EndRow = MaxRows

         ' Sized to NoCases and filled from index 1, so slot 0 stays unused.
         ReDim VariableInfo(NoCases)

         For Index = 1 To NoCases
            CellClassifier.SetFactorDefaults(FactorList(Index))
            VarNo = FactorList(Index).Var.VarNo
            VariableInfo(Index) = FactorList(Index).Var
            ' Each copied variable is marked TextOrNumeric; SetVariableFormats may change this
            ' type for a moment but always puts back the saved value.
            VariableInfo(Index).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric

            If MaxFactorVarNo < VarNo Then
               MaxFactorVarNo = VarNo
            End If

            ' MaxRows ends up as the largest last-filled row over all factor variables.
            LastRow = ProcDataHelpers.FindLastFilledRow(VarNo, nrows)
            If LastRow > MaxRows Then
               MaxRows = LastRow
            End If
         Next

         ' Sized by the highest variable number seen, not by NoCases, so it can be indexed
         ' directly by VarNo.
         ReDim CellValues(MaxFactorVarNo)

         SetVariableFormats()

         AutoReportModule.ResetPageTitle(ReportOptions.Ptt)
         GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
         GlobalSettings.CurrentSheetFormat.ExtraRows = 20
         ReportOptions.Ptt.Title = Messages(1)

         WriteReport()

         AutoReportModule.ReadSectionList(0, SectionCount, sections, Messages)

         NotesPanel.BuildProcSettingsReport(1, ReportOptions)

ExitHandler:
         AutoReportModule.RestoreOutputView(True)
         System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
         Exit Sub

ErrorHandler:
         System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
         SeriesModule.ShowErrorMessage()
         Resume ExitHandler

FatalHandler:
         System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
         SeriesModule.ShowFatalMessage(FatalMessage)

      End Sub

      ''' <summary>
      ''' Produces one format string per factor in SummaryStatistic(1..NoCases), built from the
      ''' panel's format text or from defaults.
      ''' </summary>
      Private Sub SetVariableFormats()

         ReDim SummaryStatistic(1)
         FormatText = Trim(CStr(PanelObjects(2).V(0)))
         FormatCount = SeriesModule.NormalizeAndSplit(FormatText, SummaryStatistic)

         ' An empty format text falls through to the default branch even if the split reported
         ' items.
         If FormatCount > 0 And FormatText <> "" Then
            For Index = 1 To FormatCount
               SummaryStatistic(Index) = UCase(SummaryStatistic(Index))
            Next

            ' Fewer formats than factors are reused in a cycle; with 2 formats and 5 factors,
            ' indexes 3, 4 and 5 take sources 1, 2 and 1 (4 Mod 2 is 0, so it maps to 2).
            If FormatCount < NoCases Then
               ReDim Preserve SummaryStatistic(NoCases)
               For Index = FormatCount + 1 To NoCases
                  SourceIndex = Index Mod FormatCount
                  If SourceIndex = 0 Then
                     SourceIndex = FormatCount
                  End If
                  SummaryStatistic(Index) = SummaryStatistic(SourceIndex)
               Next
            End If
         Else
            ReDim SummaryStatistic(NoCases)
            For Index = 1 To NoCases
               ' The default string chosen here depends on the flag set from the panel in
               ' LoadPanelData.
               If IncludeLabelsFlag = 2 Then
                  SummaryStatistic(Index) = StringTable.ReadString(181898)
               Else
                  SummaryStatistic(Index) = StringTable.ReadString(2885)
               End If
            Next
         End If

         For Index = 1 To NoCases
            Select Case SummaryStatistic(Index)
               ' These two entries are already final, so they are left unchanged.
               Case StringTable.ReadString(181898), StringTable.ReadString(2885)

               Case StringTable.ReadString(306711)
                  ' The type is switched to Text only for the sheet read and then restored. When
                  ' the sheet gives no format, the same flag-based defaults are used.
                  SavedType = VariableInfo(Index).InternalType
                  VariableInfo(Index).InternalType = ZENDEZO.Enums._InternalType.Text
                  ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Three, VariableInfo(Index).VarNo, VarInfo)
                  VariableInfo(Index).InternalType = CType(SavedType, ZENDEZO.Enums._InternalType)

                  If Len(VarInfo.Format) > 0 Then
                     SummaryStatistic(Index) = VarInfo.Format
                  ElseIf IncludeLabelsFlag = 2 Then
                     SummaryStatistic(Index) = StringTable.ReadString(181898)
                  Else
                     SummaryStatistic(Index) = StringTable.ReadString(2885)
                  End If

               Case Else
                  ' Val turns any non-numeric text into 0, so unknown entries get the
                  ' zero-decimals format. "12.7" rounds to 13 and "-1" stays -1; both fall outside
                  ' 0..9 and go to the else branch.
                  Decimals = CInt(Val(SummaryStatistic(Index)))
                  If Decimals >= 0 And Decimals <= 9 Then
                     Select Case Decimals
                        Case 0
                           SummaryStatistic(Index) = New String("#"c, 9) & StringTable.ReadString(5922)
                        Case Else
                           ' For example, an entry of "3" becomes nine '#' characters, then the
                           ' string-table separator, then "000".
                           SummaryStatistic(Index) = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, Decimals)
                     End Select
                  Else
                     SummaryStatistic(Index) = StringTable.ReadString(181898)
                  End If
            End Select
         Next

      End Sub

   End Class

End Namespace
