' Reads an export panel's settings from the caller's object array, checks the target path and any
' variable or row selections, and stores the choices in the shared dataset settings. It then
' passes file information to an export dialog and builds a report whose sections depend on three
' panel flags. ExportPanel drives the whole flow. The helpers communicate with it through private
' fields: the choice and list fields go in, and the ok and message fields come back. Validation
' failures and runtime errors both end at ProcedureExit, which restores the output view and the
' cursor.
Namespace Reporting
Friend NotInheritable Class PanelExporter

    ''' <summary>
    ''' Holds the target path in Title, which SplitPath then divides into its folder (Module) and
    ''' file name (Signature).
    ''' </summary>
    Private exportFile As DerivativeConstants.CalcSettings
    Private message As String
    ''' <summary>
    ''' Points at the caller's array; ExportPanel reads element V(0) of entries 2, 3, 4, 5, 6, 8, 9
    ''' and 10.
    ''' </summary>
    Private panelObjects() As Reporting2.PanelObjType
    Private panelForm As ZENDEZO.PanelFrm
    Private report As Reporting2.HeType
    Private procStrings As String()
    ''' <summary>
    ''' Nine elements (0 to 8), of which SetupRulers configures only index 1.
    ''' </summary>
    Private rulers(8) As Reporting2.RulerType
    Private titleColor As Color
    Private baseName As String
    Private fullPath As String
    ''' <summary>
    ''' fullPath with every occurrence of one string-table string replaced by another; it is used
    ''' only inside report lines.
    ''' </summary>
    Private escapedPath As String
    Private showSummary As Boolean
    Private showImportSteps As Boolean
    Private showSyntaxSteps As Boolean
    Private exportTarget As AppEnums.ExportTarget
    Private variableChoice As AppEnums.DefaultChoice
    Private rowChoice As AppEnums.DefaultChoice
    ''' <summary>
    ''' Raw panel numbers, kept so ShowPrompt can test both for zero after they are mapped to
    ''' choices.
    ''' </summary>
    Private variableOption As Integer
    Private rowOption As Integer
    Private variableMessage As String = ""
    Private rowMessage As String = ""
    ''' <summary>
    ''' Written by ValidateVariables and ValidateRows; ExportPanel reads them right after each call.
    ''' </summary>
    Private variablesOk As Boolean
    Private rowsOk As Boolean
    Private variableList As String
    Private rowList As String

    ''' <summary>
    ''' procIndex selects both the string table that is loaded and the procedure name used in the
    ''' report title.
    ''' </summary>
    Friend Sub ExportPanel(ByRef procIndex As Integer, ByRef objects() As Reporting2.PanelObjType, ByRef frm As ZENDEZO.PanelFrm)
        Dim fileInfo As AppEnums.FileInfoType
        Dim answer As DialogResult
        Dim exportDialog As ExportForm
        Dim formatName As String
        Dim index As Integer
        panelObjects = objects
        panelForm = frm
        ' These two calls run before On Error is installed, so a failure in them propagates to the
        ' caller instead of reaching ErrorTrap.
        AutoReportModule.InitRuler(report.TitleRuler)
        RangeSolver.ShowWaitCursor()
        GlobalSettings.UpdateErrorCode = 0
        ' From here on, any runtime error, including a failed CInt or CBool on a panel value,
        ' jumps to ErrorTrap.
        On Error GoTo ErrorTrap
        StringTables2.LoadStringTable(procIndex, procStrings)
        SetupRulers()
        AutoReportModule.ResetDocumentState(report)
        AutoReportModule.ResetPageTitle(report.Ptt)
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
        With exportFile
            Dim pathStart As Integer = 0
            Dim pathText As String = Trim(CStr(panelObjects(6).V(0)))

            .Title = StoragePaths.RewritePathPrefix(pathStart, pathText)
            ' The split happens before the suffix check below, so Signature keeps the file name
            ' exactly as the user typed it.
            PathHelper.SplitPath(exportFile.Title, exportFile.[Module], exportFile.Signature)
            ' An empty path skips the folder check, the suffix and the empty-name prompt, but
            ' execution continues to the later steps.
            If Trim(exportFile.Title) <> "" Then
                If Not PathHelper.FolderExists(exportFile.[Module]) Then
                    message = StringTable.ReadString(1101884)
                    GoTo ShowMessage
                End If
                ' Uppercases the last four characters and compares them with the suffix string;
                ' when they differ, the suffix is appended to Title only.
                If Right(UCase(exportFile.Title), 4) <> StringTable.ReadString(1102102) Then exportFile.Title = exportFile.Title & StringTable.ReadString(1102102)
                ' Only with sheet index 0 does an empty name raise an OK/Cancel prompt; OK
                ' continues the export and Cancel aborts it with a message.
                If PathHelper.IsEmptyName(exportFile.Title) And GlobalSettings.CurrentSheetSettings.Index = 0 Then
                    message = StringTable.ReadString(1102111) & ListSamples.Quote(exportFile.Title, False) & StringTable.ReadString(968710)
                    message = message & StringTable.ReadString(968785) & ListSamples.Quote(StringTable.ReadString(5809), False) & StringTable.ReadString(968798) &
                                        ListSamples.Quote(StringTable.ReadString(5785), False) & StringTable.ReadString(968825)
                    answer = MessageBox.Show(message, StringTable.ReadString(968852), MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                    If answer = DialogResult.Cancel Then
                        message = StringTable.ReadString(1102146)
                        GoTo ShowMessage
                    End If
                End If
            End If
            ' Signature lacks any suffix appended above, so four characters are removed only when
            ' the user typed the suffix. For example, a 10-character name ending in it gives a
            ' 6-character baseName.
            If Right(UCase(exportFile.Signature), 4) = StringTable.ReadString(1102102) Then baseName = Left(exportFile.Signature, Len(exportFile.Signature) - 4) Else baseName = exportFile.Signature
        End With

        fullPath = exportFile.Title
        escapedPath = Replace(fullPath, StringTable.ReadString(163827), StringTable.ReadString(1102219))

        ' Mapped as follows: variables use 0 for Off, 1 for On and any other value for Mixed; rows
        ' have no On case, so any nonzero value means Mixed.
        variableOption = CInt(panelObjects(2).V(0))
        rowOption = CInt(panelObjects(4).V(0))


        Select Case variableOption
            Case 0
                variableChoice = AppEnums.DefaultChoice.Off

            Case 1
                variableChoice = AppEnums.DefaultChoice.On

            Case Else
                variableChoice = AppEnums.DefaultChoice.Mixed
                ' The list fields are assigned only for Mixed; otherwise they keep whatever this
                ' instance held before, and that value is still copied into CurrentDataSetInfo
                ' below.
                variableList = Trim(CStr(panelObjects(3).V(0)))

        End Select

        Select Case rowOption
            Case 0
                rowChoice = AppEnums.DefaultChoice.Off

            Case Else
                rowChoice = AppEnums.DefaultChoice.Mixed
                rowList = Trim(CStr(panelObjects(5).V(0)))

        End Select


        ' A failed validation shows the validator's message and skips every later step, so the
        ' shared settings are left unchanged.
        If variableChoice = AppEnums.DefaultChoice.Mixed Then
            ValidateVariables()
            If variablesOk = False Then message = variableMessage : GoTo ShowMessage
        End If
        If rowChoice = AppEnums.DefaultChoice.Mixed Then
            ValidateRows()
            If rowsOk = False Then message = rowMessage : GoTo ShowMessage
        End If

        ' The export and saved choices receive the same values.
        With GlobalSettings.CurrentDataSetInfo
            .ExportVariableChoice = variableChoice
            .ExportRowChoice = rowChoice
            .SavedVariableChoice = variableChoice
            .SavedRowChoice = rowChoice
            .VariableList = variableList
            .RowList = rowList
        End With

        formatName = StringTable.ReadString(1102224)
        With fileInfo

            ' Fills eleven name slots (0 to 10) with one default string before ParseFileInfo reads
            ' fullPath into the structure.
            ReDim .Name(10)
            For index = 0 To 10
                .Name(index) = StringTable.ReadString(428645)
            Next index
        End With
        ProcDataHelpers.ParseFileInfo(fullPath, fileInfo, formatName)
        ' ShowPrompt is true unless both raw options are 0 (option 1, On, also sets it), and it is
        ' cleared again right after LoadFileInfo, so it stays raised only while the dialog loads.
        If variableOption = 0 And rowOption = 0 Then GlobalSettings.CurrentDataSetInfo.ShowPrompt = False Else GlobalSettings.CurrentDataSetInfo.ShowPrompt = True
        ' These assignments come after ParseFileInfo, so they override whatever it set for these
        ' fields.
        fileInfo.Delimiter = Values.PrimaryText
        fileInfo.ExportVarNames = True
        fileInfo.MissingIndicator = ""
        fileInfo.TextBetween = ""
        fileInfo.LinesPerObs = 0

        exportDialog = New ExportForm
        exportDialog.LoadFileInfo(fileInfo, True)
        GlobalSettings.CurrentDataSetInfo.ShowPrompt = False
        ' Processes pending window messages raised by the dialog before the report is built.
        Application.DoEvents()

        With GlobalSettings.CurrentSheetFormat
            .ExtraRows = 8
            .ActiveFlag = 0
        End With
        report.FirstSectionTitle = 1
        report.Ptt.Title = GlobalSettings.ProcedureEntries(procIndex).ProcedureName & StringTable.ReadString(922877)
        ' Three panel flags, converted with CBool, decide which report sections are written.
        showSummary = CBool(panelObjects(8).V(0))
        showImportSteps = CBool(panelObjects(9).V(0))
        showSyntaxSteps = CBool(panelObjects(10).V(0))

        ' The two showSummary blocks each end with their own ApplyKeepTogetherLayout call, so they
        ' form two separate kept-together blocks; all four blocks use identical layout arguments.
        If showSummary Then
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(666408), 0, report)
            AutoReportModule.AppendValues(StringTable.ReadString(1102243) & fullPath, 0, report, "")
            AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If

        If showSummary Then
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1102377), 0, report)
            ' These two lines, built from baseName and escapedPath, are repeated in the
            ' import-steps block.
            AutoReportModule.AppendValues(baseName & StringTable.ReadString(1102478) & escapedPath & StringTable.ReadString(1102523), 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1102528) & baseName & StringTable.ReadString(1102543), 0, report, "")
            AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End If


        ' Each section starts with SetReportTitleOnly and is closed by ApplyKeepTogetherLayout;
        ' AppendValues with an empty string inserts a blank line.
        If showImportSteps Then

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1102566), 0, report)
            AutoReportModule.AppendValues(StringTable.ReadString(1102671), 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1102849), 0, report, "")
            AutoReportModule.AppendValues("", 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1102958) & baseName & StringTable.ReadString(1102991) & baseName & StringTable.ReadString(1103064), 0, report, "")
            AutoReportModule.AppendValues(baseName & StringTable.ReadString(1102478) & escapedPath & StringTable.ReadString(1102523), 0, report, "")
            AutoReportModule.AppendValues("", 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1103085), 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1103239), 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1103342), 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1102528) & baseName & StringTable.ReadString(1102543), 0, report, "")
            AutoReportModule.AppendValues("", 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1103472), 0, report, "")


            AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End If

        ' Most lines in this block join a string-table fragment, baseName and a closing fragment.
        If showSyntaxSteps Then

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1103632), 0, report)
            AutoReportModule.AppendValues(StringTable.ReadString(1103703), 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1103863), 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104019), 0, report, "")
            AutoReportModule.AppendValues("", 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104128), 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104217) & baseName & StringTable.ReadString(1102543), 0, report, "")
            AutoReportModule.AppendValues("", 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104234), 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104285) & baseName & StringTable.ReadString(1102543), 0, report, "")
            AutoReportModule.AppendValues("", 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104304), 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104385) & baseName & StringTable.ReadString(1104396), 0, report, "")
            AutoReportModule.AppendValues("", 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104433), 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104512) & baseName & StringTable.ReadString(1104396), 0, report, "")
            AutoReportModule.AppendValues("", 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104523), 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104681) & baseName & StringTable.ReadString(1102543), 0, report, "")
            AutoReportModule.AppendValues("", 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104692), 0, report, "")
            AutoReportModule.AppendValues(baseName & StringTable.ReadString(1103064), 0, report, "")
            AutoReportModule.AppendValues("", 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104777), 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104866) & baseName & StringTable.ReadString(1102543), 0, report, "")
            AutoReportModule.AppendValues("", 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104875), 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1104940) & baseName & StringTable.ReadString(1102543), 0, report, "")
            AutoReportModule.AppendValues("", 0, report, "")
            AutoReportModule.AppendValues(StringTable.ReadString(1103472), 0, report, "")

            AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End If


        ' Adds the form's own settings section to the same report object after the optional
        ' sections.
        panelForm.BuildProcSettingsReport(1, report)

' Reached on normal completion, by Resume from ErrorTrap, or by GoTo from ShowMessage, so the view
' and cursor are restored on every path.
ProcedureExit:
        AutoReportModule.RestoreOutputView(True)
        RangeSolver.ShowDefaultCursor()

        Exit Sub

ErrorTrap:
        RangeSolver.ShowDefaultCursor()
        SeriesModule.ShowErrorMessage()
        ' Resume also clears the error state, which allows ProcedureExit to run normally.
        Resume ProcedureExit

' Reached only by GoTo, with message already set to the text to display.
ShowMessage:
        RangeSolver.ShowDefaultCursor()
        SeriesModule.ShowFatalMessage(message)
        GoTo ProcedureExit
    End Sub

    Private Sub SetupRulers()
        ' Seven tab stops at the listed positions; the trailing zeros fill the unused slots.
        AutoReportModule.SetTabs(rulers(1), 7, 0.5, 1.5, 2.75, 4.0, 5.25, 6.5, 7.0, 0, 0, 0, 0, 0, 0, 0)
    End Sub

    ''' <summary>
    ''' Parses variableList as bounds pairs. The result is valid only when at least one variable is
    ''' found and the parser returns no message.
    ''' </summary>
    Private Sub ValidateVariables()

        Dim iStart As Integer
        Dim iNumVar As Integer
        Dim iVars(0) As Integer
        Dim iCount(0) As Integer
        variableMessage = ""
        ' For any choice other than Mixed, the method reports success without parsing.
        If variableChoice <> AppEnums.DefaultChoice.Mixed Then
            variablesOk = True
            variableMessage = ""
            Exit Sub
        End If
        iStart = 0
        SpecParser.ParseBoundsPairs(iStart, variableList, iNumVar, iVars, iCount, True, variableMessage)

        ' For example, two variables with an empty message give ok; zero variables give not-ok and
        ' replace any parser message with a fixed one.
        variablesOk = ((iNumVar >= 1) And (variableMessage = ""))
        If iNumVar = 0 Then variableMessage = StringTable.ReadString(390194)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Same pattern as ValidateVariables, but parses rowList as an index list relative to
    ''' GlobalSettings.FirstRowIndex.
    ''' </summary>
    Private Sub ValidateRows()

        Dim iIndex As Integer
        Dim iNumFiles As Integer
        Dim iVars(0) As Integer

        If rowChoice <> AppEnums.DefaultChoice.Mixed Then
            rowsOk = True
            rowMessage = ""
            Exit Sub
        End If

        rowMessage = ""
        iIndex = 0
        SpecParser.ParseIndexList(iIndex, rowList, GlobalSettings.FirstRowIndex, iNumFiles, iVars, True, rowMessage)
        ' The local count and index array serve only this test and are discarded afterwards.
        rowsOk = ((iNumFiles >= 1) And (rowMessage = ""))
        ' A zero count replaces any parser message with a fixed one, as in ValidateVariables.
        If iNumFiles = 0 Then rowMessage = StringTable.ReadString(390085)
    End Sub

End Class
End Namespace
