' Executes one parsed macro statement, the one at
' GlobalSettings.CurrentSheetSettings.Statements(RecordId), by dispatching on its FileType token
' kind. Arguments are read through ImportSpecParser: GetCellText for text, GetNumericValue for
' numbers and FindNameIndex for target variables. Results go back into shared state: the Macros
' variable table, CurrentSheetSettings fields, CurrentDataSetInfo protection settings, the active
' form's spreadsheet through its undo manager, and the text controls of the two output forms. Some
' kinds change RecordId itself, which changes which statement counts as current. Every argument
' check builds Err.Description from string-table text plus the statement's FileName and then
' raises error 33000, so callers see one error number for every rejected statement.
Namespace Reporting
Partial Module MacroRunner
    ''' <summary>
    ''' document and ruler are used only by the Format1 output branch and by the tab update in the
    ''' Format52 If branch. Every other branch works on global state alone.
    ''' </summary>
    Public Sub RunMacroCommand(ByRef document As Reporting2.HeType,
                               ByRef ruler As Reporting2.RulerType)
        Dim NumberOperand As Double
        Dim NumberOperand1 As Double
        Dim NumberOperand2 As Double
        Dim Index As Integer
        ' IfDepth and ElseFlag are procedure locals, so they start at zero on every call. The If,
        ' Else, Macro and Option branches act on the values they hold after ResolveCellValue has
        ' run.
        Dim IfDepth As Integer
        ' ok holds CInt of a Boolean comparison, which is -1 for True and 0 for False. That is why
        ' the jump test checks ok <> 0 rather than ok = 1.
        Dim ok As Integer
        Dim ElseFlag As Integer
        Dim NumofItem As Integer
        Dim Text As String
        Dim StringOperand1 As String
        Dim StringOperand2 As String
        Dim CellText As String
        Dim Name1ItemType As Integer
        Dim Name2ItemType As Integer
        Dim VarInfo As AppEnums.VarInfoType
        Dim CellValue As Values.ValueType
        Dim InputText As String
        Dim LoadedFileInfo As AppEnums.FileInfoType
        Dim FileInfo As AppEnums.FileInfoType
        Dim FillInfo As AppEnums.FillSettings
        Dim FilterInfo As AppEnums.FilterType
        Dim GroupBySystem As AppEnums.GroupBySystemType
        Dim PathName As String
        Dim ResultsPathName As String
        ' IndexArray starts with a single element and is handed to SpecParser.ParseIndexList. The
        ' branch that reads a list entry uses NumofItem from the same call to bound which entries
        ' it may use.
        Dim IndexArray(0) As Integer

        ' The current statement's FileType selects the branch. A kind with no Case here passes
        ' through without any action or error.
        Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileType
            ' Writes one line of joined argument text into the report document, laid out on the
            ' ruler's tab stops.
            Case ImportSpecParser.TokenKind.Format1
                Dim Min As Integer = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                Text = ""
                ' Joins the text of every argument, with a string-table separator between
                ' neighbours but none after the last. Arguments A, B and C give A, separator, B,
                ' separator, C. An ArgumentCount of zero leaves Text empty.
                For Index = 1 To Min
                    Dim PieceText As String = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(Index))
                    If Index = 1 Then
                        Text = PieceText
                    Else
                        Text += PieceText
                    End If
                    If Index < Min Then
                        Text += StringTable.ReadString(121311)
                    End If
                Next

                ' When NumVariables is 1, the document state is reset before writing. Otherwise
                ' the selection in the last output form's text control moves to the end of its
                ' text, so the new text is added after the existing content.
                If GlobalSettings.CurrentSheetSettings.NumVariables = 1 Then
                    AutoReportModule.ResetDocumentState(document)
                Else
                    GlobalSettings.LastOutputForm.textControl1.Selection.Start = GlobalSettings.LastOutputForm.textControl1.Text.Length
                End If

                ' The ruler's tabs are set before the Select below so that the Position 1 and 2
                ' case can copy them onto the paragraph with ApplyTabsToParagraph.
                AutoReportModule.SetTabs(ruler, 7, 0.5, 1, 2, 3, 4, 5, 6, 0, 0, 0, 0, 0, 0, 0)
                ' The first argument's Position decides the layout. Positions 1 and 2 apply the
                ' tabs to the paragraph before writing, and positions 3 and 4 write the text only.
                ' Both paths set ImportVarCount to 1, and any other position writes nothing.
                Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1).Position
                    Case 1, 2
                        AutoReportModule.ApplyTabsToParagraph(ruler, document)
                        AutoReportModule.SetValues(Text, 0, document)
                        GlobalSettings.CurrentSheetSettings.ImportVarCount = 1
                    Case 3, 4
                        AutoReportModule.SetValues(Text, 0, document)
                        GlobalSettings.CurrentSheetSettings.ImportVarCount = 1
                End Select

            Case ImportSpecParser.TokenKind.Format2
                ' Stores the first argument's text unchanged in CustomEncoding, with no trimming
                ' or checks.
                GlobalSettings.CurrentSheetSettings.CustomEncoding = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1))

            Case ImportSpecParser.TokenKind.Format5

            ' Unconditional jump to the statement named by argument 1.
            Case ImportSpecParser.TokenKind.Format6
                Dim VarName As String

                VarName = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1))
                ' LookupRoundedValue turns the first argument's text into a statement index. A
                ' positive result becomes RecordId, so the statement at that index becomes the
                ' current one. Zero or less leaves RecordId unchanged.
                Index = ImportSpecParser.LookupRoundedValue(VarName)
                If Index > 0 Then
                    GlobalSettings.CurrentSheetSettings.RecordId = Index
                End If

            ' Conditional jump. Arguments 1 and 3 are compared using the operator text in argument
            ' 2. When the comparison holds, control jumps to the statement named by argument 4, as
            ' in the Format6 branch.
            Case ImportSpecParser.TokenKind.Format7
                Dim Name1Operator As String

                Name1Operator = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2).Text
                ' Positions 1 and 3 read the operand as a number and also keep its trimmed CStr
                ' form. Positions 2 and 4 read it as text and derive a number only when IsNumeric
                ' accepts it, otherwise 0. Name1ItemType records the path taken: 1 for numeric, 2
                ' for text.
                Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1).Position
                    Case 1, 3
                        NumberOperand1 = ImportSpecParser.GetNumericValue(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1))
                        ' CStr of a Double follows the current culture, so the text form can
                        ' differ from the argument as written. It is used only when the other
                        ' operand forces a string comparison.
                        StringOperand1 = Trim(CStr(NumberOperand1))
                        Name1ItemType = 1
                    Case 2, 4
                        StringOperand1 = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1))
                        If IsNumeric(StringOperand1) Then
                            NumberOperand1 = CDbl(StringOperand1)
                        Else
                            NumberOperand1 = 0
                        End If
                        Name1ItemType = 2
                End Select

                ' The right-hand operand in argument 3 is read the same way, and Name2ItemType
                ' records its path.
                Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(3).Position
                    Case 1, 3
                        NumberOperand2 = ImportSpecParser.GetNumericValue(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(3))
                        StringOperand2 = Trim(CStr(NumberOperand2))
                        Name2ItemType = 1
                    Case 2, 4
                        StringOperand2 = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(3))
                        If IsNumeric(StringOperand2) Then
                            NumberOperand2 = CDbl(StringOperand2)
                        Else
                            NumberOperand2 = 0
                        End If
                        Name2ItemType = 2
                End Select

                ' The operator is matched against string-table entries. A numeric comparison is
                ' used only when both ItemTypes are 1. If either side came in as text, both are
                ' compared as strings. For example, 10 against "9" compares "10" with "9", which
                ' counts as less because strings compare character by character.
                Select Case Name1Operator

                    Case StringTable.ReadString(241810)
                        If Name1ItemType = 1 And Name2ItemType = 1 Then
                            ok = CInt(NumberOperand1 = NumberOperand2)
                        Else
                            ok = CInt(StringOperand1 = StringOperand2)
                        End If

                    Case StringTable.ReadString(244246)
                        If Name1ItemType = 1 And Name2ItemType = 1 Then
                            ok = CInt(NumberOperand1 < NumberOperand2)
                        Else
                            ok = CInt(StringOperand1 < StringOperand2)
                        End If

                    Case StringTable.ReadString(244249)
                        If Name1ItemType = 1 And Name2ItemType = 1 Then
                            ok = CInt(NumberOperand1 > NumberOperand2)
                        Else
                            ok = CInt(StringOperand1 > StringOperand2)
                        End If

                    Case StringTable.ReadString(397904)
                        If Name1ItemType = 1 And Name2ItemType = 1 Then
                            ok = CInt(NumberOperand1 <= NumberOperand2)
                        Else
                            ok = CInt(StringOperand1 <= StringOperand2)
                        End If

                    Case StringTable.ReadString(397909)
                        If Name1ItemType = 1 And Name2ItemType = 1 Then
                            ok = CInt(NumberOperand1 >= NumberOperand2)
                        Else
                            ok = CInt(StringOperand1 >= StringOperand2)
                        End If

                    ' Two different string-table entries both select the <> comparison.
                    Case StringTable.ReadString(397914), StringTable.ReadString(956792)
                        If Name1ItemType = 1 And Name2ItemType = 1 Then
                            ok = CInt(NumberOperand1 <> NumberOperand2)
                        Else
                            ok = CInt(StringOperand1 <> StringOperand2)
                        End If

                End Select

                ' ok is nonzero only after a matching operator found its comparison true. Operator
                ' text that matches no case leaves ok at 0, so no jump happens.
                If ok <> 0 Then
                    Dim VarName As String
                    ' The jump target is argument 4, resolved with LookupRoundedValue exactly as
                    ' in the unconditional jump. A non-positive index means no jump, even when the
                    ' comparison held.
                    VarName = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(4))
                    Index = ImportSpecParser.LookupRoundedValue(VarName)
                    If Index > 0 Then
                        GlobalSettings.CurrentSheetSettings.RecordId = Index
                    End If
                End If

                Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1).Position
                    Case 3
                        GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Weight = NumberOperand

                    Case 4
                        GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Unit = Text
                End Select

            ' Prompts for a value for the variable named in argument 1, using argument 2 as the
            ' prompt and argument 3 as the preset answer. The dialog appears only when
            ' FindNameIndex finds the variable (Index > 0).
            Case ImportSpecParser.TokenKind.Format9
                Index = ImportSpecParser.FindNameIndex(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1).Text)

                Dim InputPrompt As String
                InputPrompt = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2))

                Dim DefaultStr As String

                DefaultStr = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(3))

                If Index > 0 Then
                    InputText = DefaultStr
                    ' InputText is primed with the default so the dialog opens showing it. Text
                    ' takes whatever InputText holds after the dialog returns.
                    ZENDEZO.EditNameDescFrm.ShowNameDialog(InputText, InputPrompt, "", AppHost.ActiveDataFactory.GetActiveForm())
                    Text = InputText
                    ' Position 3 and 4 targets both receive the text in Unit and a number in
                    ' Weight. The two cases differ only in the order of these assignments. Text
                    ' that IsNumeric rejects gives Weight 0, so an answer of "abc" stores Unit
                    ' "abc" and Weight 0.
                    Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1).Position
                        Case 3
                            ' CInt(IsNumeric(...)) is -1 for True and 0 for False, hence the <> 0
                            ' test.
                            If CInt(IsNumeric(Text)) <> 0 Then
                                NumberOperand = CDbl(Text)
                            Else
                                NumberOperand = 0
                            End If
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Weight = NumberOperand
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Unit = Text

                        Case 4
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Unit = Text

                            If CInt(IsNumeric(Text)) <> 0 Then
                                NumberOperand = CDbl(Text)
                            Else
                                NumberOperand = 0
                            End If
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Weight = NumberOperand
                    End Select
                End If

            ' Ends the application through Startup.ShutdownApplication. No arguments are read.
            Case ImportSpecParser.TokenKind.Format8
                Startup.ShutdownApplication()

            ' Opens the file whose trimmed path is argument 1 in the active form. DoEvents then
            ' lets Windows Forms process pending messages before the next statement.
            Case ImportSpecParser.TokenKind.Format10
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                ' At least one argument is required. With none, error 33000 is raised, naming the
                ' statement's FileName, before Arguments(1) is read.
                If Min < 1 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim PathAndFile As String
                PathAndFile = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1)))

                AppHost.Forms.GetActiveForm().OpenFileByFileName(PathAndFile, True)

                Windows.Forms.Application.DoEvents()

            ' Moves the data window, both output forms and every open procedure panel to one left
            ' coordinate taken from argument 1. CInt throws InvalidCastException on text that is
            ' not numeric, so a bad argument stops the statement before anything moves.
            Case ImportSpecParser.TokenKind.Format15
                Dim l As Integer
                l = CInt(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1)))

                AppHost.ActiveDataFactory.GetDataWindow().Left = l
                GlobalSettings.LastOutputForm.Left = l
                GlobalSettings.ActiveOutputForm.Left = l
                ' Only procedure entries whose Status is 1 are moved. Indices 72, 137, 138, 139,
                ' 140, 144 and 200 have dedicated getters on ActiveDataFactory. Every other index
                ' is reached through GlobalSettings.OpenPanels.
                For i = 1 To GlobalSettings.MaxProcedureCount
                    If GlobalSettings.ProcedureEntries(i).Status = 1 Then
                        Select Case i
                            Case 72
                                AppHost.ActiveDataFactory.GetPanel72().Left = l
                            Case 137
                                AppHost.ActiveDataFactory.GetPanel137().Left = l
                            Case 138
                                AppHost.ActiveDataFactory.GetPanel138().Left = l
                            Case 144
                                AppHost.ActiveDataFactory.GetPanel144().Left = l
                            Case 139
                                AppHost.ActiveDataFactory.GetPanel139().Left = l
                            Case 200
                                AppHost.ActiveDataFactory.GetPanel200().Left = l
                            Case 140
                                AppHost.ActiveDataFactory.GetPanel140().Left = l
                            Case Else
                                GlobalSettings.OpenPanels(i).Left = l
                        End Select

                    End If
                Next

            ' Works like the left-coordinate branch but sets Top. It uses the same panel list and
            ' the same Status = 1 filter.
            Case ImportSpecParser.TokenKind.Format16
                Dim t As Integer
                t = CInt(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1)))

                AppHost.ActiveDataFactory.GetDataWindow().Top = t
                GlobalSettings.LastOutputForm.Top = t
                GlobalSettings.ActiveOutputForm.Top = t
                For k = 1 To GlobalSettings.MaxProcedureCount
                    If GlobalSettings.ProcedureEntries(k).Status = 1 Then
                        Select Case k
                            Case 72
                                AppHost.ActiveDataFactory.GetPanel72().Top = t
                            Case 137
                                AppHost.ActiveDataFactory.GetPanel137().Top = t
                            Case 138
                                AppHost.ActiveDataFactory.GetPanel138().Top = t
                            Case 144
                                AppHost.ActiveDataFactory.GetPanel144().Top = t
                            Case 139
                                AppHost.ActiveDataFactory.GetPanel139().Top = t
                            Case 200
                                AppHost.ActiveDataFactory.GetPanel200().Top = t
                            Case 140
                                AppHost.ActiveDataFactory.GetPanel140().Top = t
                            Case Else
                                GlobalSettings.OpenPanels(k).Top = t
                        End Select
                    End If
                Next

            ' Loads a workbook from the path in argument 1, after RewritePathPrefix(0, ...) and
            ' Trim. Paths of three characters or fewer are skipped with no load and no error.
            ' Longer paths must get a nonzero result from PathHelper.IsEmptyName, or the statement
            ' fails with error 33000 quoting the path.
            Case ImportSpecParser.TokenKind.Format20
                GlobalSettings.CurrentSheetSettings.Extension = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1))
                With GlobalSettings.CurrentSheetSettings
                    .Extension = StoragePaths.RewritePathPrefix(0, .Extension)
                End With
                GlobalSettings.CurrentSheetSettings.Extension = Trim(GlobalSettings.CurrentSheetSettings.Extension)
                If Len(GlobalSettings.CurrentSheetSettings.Extension) > 3 Then
                    If PathHelper.IsEmptyName(GlobalSettings.CurrentSheetSettings.Extension) <> 0 Then
                        With AppHost.ActiveDataFactory.GetActiveForm()
                            ' The order matters here. _currentFile is first set from a Clone of
                            ' _lastSavedFileInfo, then ParseFileInfo updates it from the path, and
                            ' only then is LoadWorkbookFile(True) called on the form.
                            ._currentFile = CType(._lastSavedFileInfo.Clone(), AppEnums.FileInfoType)
                            ProcDataHelpers.ParseFileInfo(GlobalSettings.CurrentSheetSettings.Extension, ._currentFile, "")
                            .LoadWorkbookFile(True)
                        End With
                    Else
                        Err.Description = StringTable.ReadString(517820) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName & StringTable.ReadString(199413)
                        ' The message is built in two parts: the statement's FileName wrapped in
                        ' string-table text, then the rejected path quoted through
                        ' ListSamples.Quote.
                        Err.Description &= StringTable.ReadString(1425126) & ListSamples.Quote(GlobalSettings.CurrentSheetSettings.Extension, False) & StringTable.ReadString(520708)
                        Err.Raise(33000)
                    End If
                End If

            Case ImportSpecParser.TokenKind.Format21
                'Close
                AppHost.ActiveDataFactory.GetActiveForm().ResetFileInfo()
                ' ResetFileInfo runs before ResetWorkbook. No arguments are read, so the statement
                ' needs none.
                AppHost.ActiveDataFactory.GetActiveForm().ResetWorkbook()
                Windows.Forms.Application.DoEvents()

            ' Loads a workbook through ProcDataHelpers.LoadWorkbook with optional protection
            ' settings. Argument 1 is the path. Argument 2 optionally sets read protection, and
            ' argument 3 optionally sets write protection.
            Case ImportSpecParser.TokenKind.Format22
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 1 Then
                    Err.Description = StringTable.ReadString(1425173) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                ' The path gets the same RewritePathPrefix step as in the Format20 branch, but it
                ' is not trimmed here.
                GlobalSettings.CurrentSheetSettings.Extension = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1))
                With GlobalSettings.CurrentSheetSettings
                    .Extension = StoragePaths.RewritePathPrefix(0, .Extension)
                End With
                ' The prompt flag and both protections are reset to Off before any argument is
                ' read. This stops settings from an earlier statement from reaching this load.
                GlobalSettings.CurrentDataSetInfo.ShowPrompt = False
                GlobalSettings.CurrentDataSetInfo.ReadProtection = AppEnums.DefaultChoice.Off
                GlobalSettings.CurrentDataSetInfo.WriteProtection = AppEnums.DefaultChoice.Off
                If Min >= 2 Then
                    Dim Password As String
                    Password = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2)))
                    Dim SplitData(0) As String
                    Dim SplitItemCount As Integer
                    ' The protection argument is split by SplitByAnyChar with a string-table
                    ' separator, and the first piece chooses the mode. One keyword turns read
                    ' protection On with a prompt. A second keyword sets Mixed and takes the
                    ' second piece as the password, but only when exactly two pieces result. Any
                    ' other input leaves protection Off.
                    SplitItemCount = SeriesModule.SplitByAnyChar(Password, StringTable.ReadString(78222), SplitData)
                    If SplitItemCount >= 1 Then
                        Select Case SplitData(1)
                            Case StringTable.ReadString(28406)
                                GlobalSettings.CurrentDataSetInfo.ShowPrompt = True
                                GlobalSettings.CurrentDataSetInfo.ReadProtection = AppEnums.DefaultChoice.[On]
                            Case StringTable.ReadString(20632)
                                If SplitItemCount = 2 Then
                                    GlobalSettings.CurrentDataSetInfo.ShowPrompt = True
                                    GlobalSettings.CurrentDataSetInfo.ReadProtection = AppEnums.DefaultChoice.Mixed
                                    'read & write password
                                    GlobalSettings.CurrentDataSetInfo.ReadPassword = SplitData(2)
                                End If
                        End Select
                    End If
                End If
                ' Write protection has only the two-piece keyword form. No keyword here turns it
                ' plainly On.
                If Min >= 3 Then
                    Dim WritePassword As String
                    WritePassword = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(3)))

                    Dim SplitData(0) As String
                    Dim SplitItemCount As Integer
                    SplitItemCount = SeriesModule.SplitByAnyChar(WritePassword, StringTable.ReadString(78222), SplitData)
                    If SplitItemCount >= 1 Then
                        Select Case SplitData(1)
                            Case StringTable.ReadString(20632)
                                If SplitItemCount = 2 Then
                                    GlobalSettings.CurrentDataSetInfo.ShowPrompt = True
                                    GlobalSettings.CurrentDataSetInfo.WriteProtection = AppEnums.DefaultChoice.Mixed
                                    'read & write password
                                    GlobalSettings.CurrentDataSetInfo.WritePassword = SplitData(2)
                                End If
                        End Select
                    End If
                End If
                Dim differences As Boolean = False
                ' A True value in differences after LoadWorkbook makes the statement fail with
                ' error 33000 quoting the path. ShowPrompt is cleared before that check, so the
                ' prompt setting is off again whether or not the load raised the error.
                ProcDataHelpers.LoadWorkbook(GlobalSettings.CurrentSheetSettings.Extension, differences, True)
                GlobalSettings.CurrentDataSetInfo.ShowPrompt = False

                If differences Then
                    Err.Description = StringTable.ReadString(517820) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName & StringTable.ReadString(199413)
                    Err.Description &= StringTable.ReadString(1425216) & ListSamples.Quote(GlobalSettings.CurrentSheetSettings.Extension, False) & StringTable.ReadString(1425275)
                    Err.Raise(33000)
                End If
                Windows.Forms.Application.DoEvents()

            ' Loads a workbook from import options. LoadImportOptions builds LoadedFileInfo from
            ' the whole statement, a Clone of it becomes the active form's _currentFile, and
            ' LoadWorkbookFile(True) follows. Two arguments are required.
            Case ImportSpecParser.TokenKind.Format23
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 2 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                ImportSpecParser.LoadImportOptions(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId), LoadedFileInfo)
                AppHost.ActiveDataFactory.GetActiveForm()._currentFile = CType(LoadedFileInfo.Clone(), AppEnums.FileInfoType)
                AppHost.ActiveDataFactory.GetActiveForm().LoadWorkbookFile(True)
                Windows.Forms.Application.DoEvents()

            ' Exports data to the file named by argument 2 in the directory given by argument 1.
            ' Arguments 3 and 4 optionally set protection, and arguments from 5 on carry
            ' type-specific options. All settings are collected in FileInfo and handed to
            ' ExportForm at the end.
            Case ImportSpecParser.TokenKind.Format24
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 2 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim PathAndFile As String
                Dim FileName As String
                PathAndFile = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1)))

                FileName = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2)))

                ' FileInfo.Name gets indices 0 to 10, each preset to the same string-table entry,
                ' before ParseFileInfo fills the structure from the file name and path.
                ReDim FileInfo.Name(10)
                For k = 0 To 10
                    FileInfo.Name(k) = StringTable.ReadString(428645)
                Next

                ProcDataHelpers.ParseFileInfo(FileName, FileInfo, PathAndFile)
                ' A type still Untitled after parsing is rejected. The message quotes both the
                ' file name and the extension that ParseFileInfo set.
                If FileInfo.Type = Values._FileList.Untitled Then
                    Err.Description = StringTable.ReadString(1425419) & ListSamples.Quote(FileName, False) & StringTable.ReadString(520513) & ListSamples.Quote(FileInfo.Extension, False) & StringTable.ReadString(520552)
                    Err.Raise(33000)
                End If

                ' A missing target directory is offered for creation in a Yes/No box. Yes tries
                ' PathHelper.CreateDirectory and turns any exception into error 33000. No raises
                ' error 33000 at once. The export continues only once the directory exists.
                If Not (PathHelper.DirectoryExists(FileInfo.Directory)) Then
                    Dim Prompt As String
                    Prompt = StringTable.ReadString(517820) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName & StringTable.ReadString(199413)
                    Prompt = Prompt & StringTable.ReadString(1425460) & ListSamples.Quote(FileInfo.Directory, False) & StringTable.ReadString(1425596)
                    If Windows.Forms.MessageBox.Show(Prompt, StringTable.ReadString(1425772), Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Try
                            PathHelper.CreateDirectory(FileInfo.Directory)
                        Catch ex As Exception
                            Err.Description = StringTable.ReadString(1425819) & ListSamples.Quote(FileInfo.Directory, False) & StringTable.ReadString(1425902)
                            Err.Raise(33000)
                        End Try
                    Else
                        Err.Description = StringTable.ReadString(1426019)
                        Err.Raise(33000)
                    End If
                End If

                ' Protection works as in the Format22 load but sits one position later, in
                ' arguments 3 and 4, because arguments 1 and 2 hold the directory and the file
                ' name.
                GlobalSettings.CurrentDataSetInfo.ShowPrompt = False
                GlobalSettings.CurrentDataSetInfo.ReadProtection = AppEnums.DefaultChoice.Off
                GlobalSettings.CurrentDataSetInfo.WriteProtection = AppEnums.DefaultChoice.Off
                If Min >= 3 Then
                    Dim Password As String
                    Password = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(3)))
                    Dim SplitData(0) As String
                    Dim SplitItemCount As Integer
                    SplitItemCount = SeriesModule.SplitByAnyChar(Password, StringTable.ReadString(78222), SplitData)
                    If SplitItemCount >= 1 Then
                        Select Case SplitData(1)
                            Case StringTable.ReadString(28406)
                                GlobalSettings.CurrentDataSetInfo.ShowPrompt = True
                                GlobalSettings.CurrentDataSetInfo.ReadProtection = AppEnums.DefaultChoice.[On]
                            Case StringTable.ReadString(20632)
                                If SplitItemCount = 2 Then
                                    GlobalSettings.CurrentDataSetInfo.ShowPrompt = True
                                    GlobalSettings.CurrentDataSetInfo.ReadProtection = AppEnums.DefaultChoice.Mixed
                                    'read & write password
                                    GlobalSettings.CurrentDataSetInfo.ReadPassword = SplitData(2)
                                End If
                        End Select
                    End If
                End If

                If Min >= 4 Then
                    Dim WritePassword As String
                    WritePassword = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(4)))

                    Dim SplitData(0) As String
                    Dim SplitItemCount As Integer
                    SplitItemCount = SeriesModule.SplitByAnyChar(WritePassword, StringTable.ReadString(78222), SplitData)
                    If SplitItemCount >= 1 Then
                        Select Case SplitData(1)
                            Case StringTable.ReadString(20632)
                                If SplitItemCount = 2 Then
                                    GlobalSettings.CurrentDataSetInfo.ShowPrompt = True
                                    GlobalSettings.CurrentDataSetInfo.WriteProtection = AppEnums.DefaultChoice.Mixed
                                    'read & write password
                                    GlobalSettings.CurrentDataSetInfo.WritePassword = SplitData(2)
                                End If
                        End Select
                    End If
                End If

                ' Each export type first resets its own fields to defaults, then overrides them
                ' from argument 5 on. Argument numbers differ by type, so what an argument means
                ' depends on the type ParseFileInfo produced. Types with no Case here keep
                ' whatever ParseFileInfo set.
                Select Case FileInfo.Type
                    ' Delimited text takes its options in this order: 5 delimiter, 6 header flag,
                    ' 7 missing-value text, 8 text-between setting, 9 lines per observation.
                    Case Values._FileList.ASCII_Delimited
                        FileInfo.Delimiter = Values.PrimaryText
                        FileInfo.ExportVarNames = False
                        FileInfo.MissingIndicator = ""
                        FileInfo.TextBetween = ""
                        FileInfo.LinesPerObs = 0
                        If Min >= 5 Then
                            Dim s As String
                            s = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(5)))

                            ' The delimiter argument is trimmed, upper-cased and matched against
                            ' string-table keywords, several of which map to the same delimiter.
                            ' Text that matches nothing is used as typed: trimmed, but with its
                            ' original case.
                            Select Case UCase(s)
                                Case StringTable.ReadString(520743)
                                    FileInfo.Delimiter = StringTable.ReadString(37484)
                                Case StringTable.ReadString(520754), StringTable.ReadString(520761)
                                    FileInfo.Delimiter = StringTable.ReadString(279731)
                                Case StringTable.ReadString(520766), StringTable.ReadString(520785), StringTable.ReadString(520802), StringTable.ReadString(520821), StringTable.ReadString(520838), StringTable.ReadString(520855), StringTable.ReadString(520870), StringTable.ReadString(520887)
                                    ' Eight different keywords all select this same delimiter
                                    ' entry.
                                    FileInfo.Delimiter = StringTable.ReadString(437956)
                                Case StringTable.ReadString(520902), StringTable.ReadString(520913)
                                    FileInfo.Delimiter = StringTable.ReadString(50523)
                                Case StringTable.ReadString(520924)
                                    FileInfo.Delimiter = StringTable.ReadString(78222)
                                Case StringTable.ReadString(520943)
                                    FileInfo.Delimiter = StringTable.ReadString(244243)
                                Case Else
                                    FileInfo.Delimiter = s
                            End Select

                        End If
                        If Min >= 6 Then
                            Dim s As String
                            s = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(6)))
                            ' The header flag is true for numeric text only when CInt gives
                            ' exactly 1, so "1" and "1.4" are true while "2" and "-1" are false.
                            ' Non-numeric text is true only when its upper-case form equals one
                            ' string-table keyword.
                            If IsNumeric(s) Then
                                FileInfo.ExportVarNames = CInt(s) = 1
                            ElseIf UCase(s) = StringTable.ReadString(428217) Then
                                FileInfo.ExportVarNames = True
                            Else
                                FileInfo.ExportVarNames = False
                            End If
                        End If
                        If Min >= 7 Then
                            Dim s As String
                            ' The missing-value argument is not trimmed, so leading or trailing
                            ' spaces stay part of the stored indicator. Two keywords map it to a
                            ' fixed string-table value.
                            s = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(7))
                            Select Case UCase(s)
                                Case StringTable.ReadString(520902), StringTable.ReadString(520913)
                                    FileInfo.MissingIndicator = StringTable.ReadString(50523)
                                Case Else
                                    FileInfo.MissingIndicator = s
                            End Select
                        End If
                        If Min >= 8 Then
                            Dim s As String
                            s = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(8)))

                            ' Two keywords map TextBetween to fixed string-table values, and
                            ' anything else is stored as typed. The same pair of values is used by
                            ' the Replace steps in the column property branches.
                            Select Case UCase(s)
                                Case StringTable.ReadString(519860)
                                    FileInfo.TextBetween = StringTable.ReadString(388185)
                                Case StringTable.ReadString(1426064)
                                    FileInfo.TextBetween = StringTable.ReadString(201028)
                                Case Else
                                    FileInfo.TextBetween = s
                            End Select
                        End If
                        If Min >= 9 Then
                            ' Lines per observation goes through ParseDouble and then CInt, which
                            ' rounds half to even, so a parsed 2.5 gives 2 and 3.5 gives 4.
                            ' Negative results are clamped to 0.
                            FileInfo.LinesPerObs = CInt(SpecialFunctions.ParseDouble(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(9))))
                            If FileInfo.LinesPerObs < 0 Then
                                FileInfo.LinesPerObs = 0
                            End If
                        End If
                    ' CSV has no delimiter argument, so each option sits one position earlier than
                    ' for delimited text: 5 header flag, 6 missing-value text, 7 text-between, 8
                    ' lines per observation. The delimiter stays Values.PrimaryText.
                    Case Values._FileList.ASCII_CSV
                        FileInfo.Delimiter = Values.PrimaryText
                        FileInfo.ExportVarNames = False
                        FileInfo.MissingIndicator = ""
                        FileInfo.TextBetween = ""
                        FileInfo.LinesPerObs = 0
                        If Min >= 5 Then
                            Dim s As String
                            s = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(5)))

                            If IsNumeric(s) Then
                                FileInfo.ExportVarNames = CInt(s) = 1
                            ElseIf UCase(s) = StringTable.ReadString(428217) Then
                                FileInfo.ExportVarNames = True
                            Else
                                FileInfo.ExportVarNames = False
                            End If
                        End If
                        If Min >= 6 Then
                            Dim s As String
                            s = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(6))
                            Select Case UCase(s)
                                Case StringTable.ReadString(520902), StringTable.ReadString(520913)
                                    FileInfo.MissingIndicator = StringTable.ReadString(50523)
                                Case Else
                                    FileInfo.MissingIndicator = s
                            End Select
                        End If
                        If Min >= 7 Then
                            Dim s As String
                            s = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(7)))

                            Select Case UCase(s)
                                Case StringTable.ReadString(519860)
                                    FileInfo.TextBetween = StringTable.ReadString(388185)
                                Case StringTable.ReadString(1426064)
                                    FileInfo.TextBetween = StringTable.ReadString(201028)
                                Case Else
                                    FileInfo.TextBetween = s
                            End Select
                        End If
                        If Min >= 8 Then
                            FileInfo.LinesPerObs = CInt(SpecialFunctions.ParseDouble(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(8))))
                            If FileInfo.LinesPerObs < 0 Then
                                FileInfo.LinesPerObs = 0
                            End If
                        End If
                    ' Fixed-width text needs a format string in argument 5. An absent or blank one
                    ' raises error 33000. Then come 6 header flag, 7 missing-value text and 8
                    ' lines per observation; there is no text-between argument.
                    Case Values._FileList.ASCII_Fixed
                        FileInfo.FixedTextFileFormat = ""
                        FileInfo.ExportVarNames = False
                        FileInfo.MissingIndicator = ""
                        FileInfo.TextBetween = ""
                        FileInfo.LinesPerObs = 0
                        If Min >= 5 Then
                            FileInfo.FixedTextFileFormat = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(5)))
                        End If
                        ' This check runs even when fewer than five arguments were given, because
                        ' FixedTextFileFormat was cleared just above.
                        If FileInfo.FixedTextFileFormat = "" Then
                            Err.Description = StringTable.ReadString(520954)
                            Err.Raise(33000)
                        End If
                        If Min >= 6 Then
                            Dim s As String
                            s = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(6)))
                            If IsNumeric(s) Then
                                FileInfo.ExportVarNames = CInt(s) = 1
                            ElseIf UCase(s) = StringTable.ReadString(428217) Then
                                FileInfo.ExportVarNames = True
                            Else
                                FileInfo.ExportVarNames = False
                            End If
                        End If
                        If Min >= 7 Then
                            Dim s As String
                            s = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(7))
                            Select Case UCase(s)
                                Case StringTable.ReadString(520902), StringTable.ReadString(520913)
                                    FileInfo.MissingIndicator = StringTable.ReadString(50523)
                                Case Else
                                    FileInfo.MissingIndicator = s
                            End Select
                        End If
                        If Min >= 8 Then
                            FileInfo.LinesPerObs = CInt(SpecialFunctions.ParseDouble(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(8))))
                            If FileInfo.LinesPerObs < 0 Then
                                FileInfo.LinesPerObs = 0
                            End If
                        End If
                    ' For Access, argument 5 sets MinTextFieldWidth, and zero or negative values
                    ' fall back to 20. Argument 6 sets the table base name, and an empty trimmed
                    ' value falls back to the string-table default.
                    Case Values._FileList.Access
                        FileInfo.MinTextFieldWidth = 20
                        FileInfo.TableBaseName = StringTable.ReadString(65128)
                        If Min >= 5 Then
                            FileInfo.MinTextFieldWidth = CInt(SpecialFunctions.ParseDouble(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(5))))
                            If FileInfo.MinTextFieldWidth <= 0 Then
                                FileInfo.MinTextFieldWidth = 20
                            End If
                        End If
                        If Min >= 6 Then
                            FileInfo.TableBaseName = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(6)))
                        End If
                        If FileInfo.TableBaseName = "" Then
                            FileInfo.TableBaseName = StringTable.ReadString(65128)
                        End If

                    ' Four sizes, with defaults 10, 10, 5 and 25, are read from arguments 5 to 8.
                    ' NumEmptyAddOnVars falls back only when negative, so 0 is kept. The other
                    ' three fall back when zero or negative, so an argument of 0 for
                    ' TextFieldLength gives 10.
                    Case Values._FileList.RENLEVO_S0z
                        FileInfo.NumEmptyAddOnVars = 10
                        FileInfo.TextFieldLength = 10
                        FileInfo.ExtraTextFields = 5
                        FileInfo.ExtraTextFieldLength = 25
                        If Min >= 5 Then
                            FileInfo.NumEmptyAddOnVars = CInt(SpecialFunctions.ParseDouble(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(5))))
                            If FileInfo.NumEmptyAddOnVars < 0 Then
                                FileInfo.NumEmptyAddOnVars = 10
                            End If
                        End If
                        If Min >= 6 Then
                            FileInfo.TextFieldLength = CInt(SpecialFunctions.ParseDouble(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(6))))
                            If FileInfo.TextFieldLength <= 0 Then
                                FileInfo.TextFieldLength = 10
                            End If
                        End If
                        If Min >= 7 Then
                            FileInfo.ExtraTextFields = CInt(SpecialFunctions.ParseDouble(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(7))))
                            If FileInfo.ExtraTextFields <= 0 Then
                                FileInfo.ExtraTextFields = 5
                            End If
                        End If
                        If Min >= 8 Then
                            FileInfo.ExtraTextFieldLength = CInt(SpecialFunctions.ParseDouble(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(8))))
                            If FileInfo.ExtraTextFieldLength <= 0 Then
                                FileInfo.ExtraTextFieldLength = 25
                            End If
                        End If
                End Select

                ' The completed FileInfo goes to a new ExportForm through LoadFileInfo(FileInfo,
                ' True). ShowPrompt is cleared afterwards, so a prompt turned on by the protection
                ' arguments covers only this export.
                Dim ExportDialog As New ExportForm
                ExportDialog.LoadFileInfo(FileInfo, True)
                GlobalSettings.CurrentDataSetInfo.ShowPrompt = False
                Windows.Forms.Application.DoEvents()

            ' Performs an undo-manager command whose number is the statement's second token.
            ' Exactly one argument is accepted; zero, two or more raise error 33000.
            Case ImportSpecParser.TokenKind.Format25
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                Text = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Tokens(2)
                If Min <> 1 Then
                    Err.Description = StringTable.ReadString(1426069) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim CommandNo As Integer
                ' CInt throws InvalidCastException when the token is not numeric, before any
                ' command is built.
                CommandNo = CInt(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Tokens(2))

                ' The command goes through PreviewSpread.UndoManager.PerformUndoAction. The sort,
                ' fill, filter and column property branches below use the same path.
                Dim Command As New UndoCommand(CommandNo)
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(Command)
                Windows.Forms.Application.DoEvents()

            ' Sorts by up to three columns. Before reading, ImportVar and KeepFlags are rebuilt
            ' with indices 0 to 3, every column slot is set to 0, every flag to True, and
            ' EndColumn to 0. Nothing from an earlier sort survives.
            Case ImportSpecParser.TokenKind.Format26
                With GlobalSettings.CurrentSheetSettings
                    ReDim .ImportVar(3)
                    ReDim .KeepFlags(3)
                    .EndColumn = 0
                    For Index = 1 To 3
                        .ImportVar(Index) = 0
                        .KeepFlags(Index) = True
                    Next
                End With
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 1 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                ' Arguments alternate between column and flag. Index takes the values 1, 3 and 5:
                ' the column comes from argument Index and its flag from argument Index + 1.
                ' EndColumn counts the columns present. With three arguments, columns come from 1
                ' and 3, the first flag from 2, and the second column keeps its default True flag.
                For Index = 1 To 6 Step 2
                    If Min >= Index Then
                        GlobalSettings.CurrentSheetSettings.EndColumn += 1
                        CellText = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(Index))

                        ' ParseIntegerOrRaise turns the column text into the stored column number,
                        ' filling slots 1, 2 and 3 in order.
                        GlobalSettings.CurrentSheetSettings.ImportVar(GlobalSettings.CurrentSheetSettings.EndColumn) = ParseIntegerOrRaise(CellText)
                    End If
                    If Min >= Index + 1 Then
                        Dim OrderText As String
                        OrderText = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(Index + 1))
                        ' A numeric flag is true when CInt of it is nonzero; "0.4" rounds to 0 and
                        ' is false. Non-numeric flag text raises error 33000, naming the column
                        ' text read last and quoting the flag.
                        If IsNumeric(OrderText) Then
                            NumberOperand = CInt(OrderText)
                            GlobalSettings.CurrentSheetSettings.KeepFlags(GlobalSettings.CurrentSheetSettings.EndColumn) = NumberOperand <> 0
                        Else
                            Err.Description = StringTable.ReadString(1426104) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName & StringTable.ReadString(1426155) & CellText & StringTable.ReadString(1426202) & ListSamples.Quote(OrderText, False) & StringTable.ReadString(201514)
                            Err.Raise(33000)
                        End If
                    End If
                Next
                ' SortUndoAction receives both arrays together with False and is performed through
                ' the undo manager.
                Dim SortAction As New SortUndoAction(GlobalSettings.CurrentSheetSettings.ImportVar, GlobalSettings.CurrentSheetSettings.KeepFlags, False)
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(SortAction)
                Windows.Forms.Application.DoEvents()

            ' Copies one sheet cell into a variable. The row comes from argument 2 and the target
            ' variable from argument 3; three arguments are required.
            Case ImportSpecParser.TokenKind.Format27
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 3 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                CellValue.VarNo = ParseIntegerOrRaise("")
                CellValue.Row = CInt(ImportSpecParser.GetNumericValue(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2)))
                ' Row 0 raises error 33000. Any other value, negative ones included, is passed on
                ' to GetSheetValue.
                If CellValue.Row = 0 Then
                    Err.Description = StringTable.ReadString(1426269) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                ' InternalType is set to Text before the lookup. The result is converted with CStr
                ' so it can feed both Unit and, when numeric, Weight.
                CellValue.InternalType = ZENDEZO.Enums._InternalType.Text
                Text = CStr(ProcDataHelpers.GetSheetValue(CellValue))
                Index = ImportSpecParser.FindNameIndex(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(3).Text)
                If Index > 0 Then
                    ' As in the prompt branch, non-numeric cell text sets Weight to 0 while Unit
                    ' keeps the text.
                    Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(3).Position
                        Case 3
                            If CInt(IsNumeric(Text)) <> 0 Then
                                NumberOperand = CDbl(Text)
                            Else
                                NumberOperand = 0
                            End If
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Weight = NumberOperand
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Unit = Text

                        Case 4
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Unit = Text
                            If CInt(IsNumeric(Text)) <> 0 Then
                                NumberOperand = CDbl(Text)
                            Else
                                NumberOperand = 0
                            End If
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Weight = NumberOperand
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Unit = Text
                    End Select
                End If

            ' Fills a column range using FillKind.Count, with Unit text from argument 4 and Digits
            ' 1. The first and last rows come from arguments 2 and 3, and four arguments are
            ' required.
            Case ImportSpecParser.TokenKind.Format28
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 4 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim ColumnNo As Integer
                Dim FirstRow As Integer
                Dim LastRow As Integer
                ColumnNo = ParseIntegerOrRaise("")
                FirstRow = CInt(ImportSpecParser.GetNumericValue(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2)))
                LastRow = CInt(ImportSpecParser.GetNumericValue(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(3)))
                ' The range must start above zero and must not run backwards: FirstRow 0, or
                ' FirstRow greater than LastRow, raises error 33000.
                If FirstRow = 0 Or FirstRow > LastRow Then
                    Err.Description = StringTable.ReadString(1426326) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                CellText = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(4))
                FillInfo.Statistic = AppEnums.FillKind.Count
                FillInfo.Unit = CellText
                FillInfo.Digits = 1
                FillInfo.Minimum = FirstRow
                FillInfo.Maximum = LastRow
                ' Size counts rows inclusively, so rows 5 to 12 give 8.
                FillInfo.Size = LastRow - FirstRow + 1
                FillInfo.Count = 1
                ' Counts holds exactly one column, at index 1, because Count is 1.
                ReDim FillInfo.Counts(FillInfo.Count)
                FillInfo.Counts(FillInfo.Count) = ColumnNo
                ' The lock check indexes Sheet.Columns with the column number minus one, so column
                ' 1 in the statement is sheet column 0. A locked column raises error 33000 before
                ' any fill is performed.
                If AppHost.ActiveDataFactory.GetActiveForm().Sheet.Columns(FillInfo.Counts(FillInfo.Count) - 1).Locked Then
                    Err.Description = StringTable.ReadString(1426385) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName & StringTable.ReadString(1426452) & CStr(FillInfo.Counts(1)) & StringTable.ReadString(1426481)
                    Err.Raise(33000)
                End If
                Dim FillAction As New FillUndoAction(FillInfo)
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(FillAction)

            ' Stores the last filled row of a column into the variable named in argument 2: as a
            ' number in Weight and as trimmed text in Unit.
            Case ImportSpecParser.TokenKind.Format31
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 2 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim ColumnNo As Integer
                Dim LastRow As Integer
                ColumnNo = ParseIntegerOrRaise("")
                ' FindLastFilledRow searches the column with GlobalSettings.LastRowIndex as its
                ' limit argument.
                LastRow = ProcDataHelpers.FindLastFilledRow(ColumnNo, GlobalSettings.LastRowIndex)
                Index = ImportSpecParser.FindNameIndex(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2).Text)
                If Index > 0 Then
                    Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2).Position
                        Case 3, 4
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Weight = LastRow
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Unit = Trim(CStr(LastRow))
                    End Select
                End If

            ' Counts the items listed in argument 1 and stores the count in the variable named in
            ' argument 2.
            Case ImportSpecParser.TokenKind.Format32
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 2 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If

                Dim PathAndFile As String
                Dim FileName As String
                PathAndFile = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1)))
                FileName = ""
                ' ParseIndexList starts from GlobalSettings.FirstRowIndex and receives an empty
                ' FileName. It returns the item count in NumofItem and the entries in IndexArray.
                SpecParser.ParseIndexList(0, PathAndFile, GlobalSettings.FirstRowIndex, NumofItem, IndexArray, False, FileName)
                Index = ImportSpecParser.FindNameIndex(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2).Text)
                If Index > 0 Then
                    Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2).Position
                        Case 3, 4
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Weight = NumofItem
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Unit = Trim(CStr(NumofItem))
                    End Select
                End If
                Windows.Forms.Application.DoEvents()

            ' Reads one entry of the parsed list into the variable named in argument 3.
            Case ImportSpecParser.TokenKind.Format33
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 3 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim PathAndFile As String
                Dim FileName As String
                PathAndFile = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1)))
                FileName = ""
                SpecParser.ParseIndexList(0, PathAndFile, GlobalSettings.FirstRowIndex, NumofItem, IndexArray, False, FileName)
                Dim Row As Integer
                Row = CInt(ImportSpecParser.GetNumericValue(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2)))
                Dim VarNo As Integer
                VarNo = ImportSpecParser.FindNameIndex(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(3).Text)
                ' Argument 2 is a 1-based position into IndexArray and is used only when it lies
                ' between 1 and NumofItem. With a list of 4 items, position 4 is stored, while
                ' positions 0 or 5 leave the variable unchanged.
                If Row > 0 And Row <= NumofItem Then
                    Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(3).Position
                        Case 3, 4
                            GlobalSettings.CurrentSheetSettings.Macros(VarNo).Arguments(1).Weight = IndexArray(Row)
                            GlobalSettings.CurrentSheetSettings.Macros(VarNo).Arguments(1).Unit = Trim(CStr(IndexArray(Row)))
                    End Select
                End If
                Windows.Forms.Application.DoEvents()

            ' Stores the count of non-empty rows into the variable named by argument 1, as a
            ' number and as trimmed text.
            Case ImportSpecParser.TokenKind.Format29
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 1 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim RowCount As Integer
                RowCount = ProcDataHelpers.GetNonEmptyRowCount()
                Index = ImportSpecParser.FindNameIndex(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1).Text)
                If Index > 0 Then
                    Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1).Position
                        Case 3, 4
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Weight = RowCount
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Unit = Trim(CStr(RowCount))
                    End Select
                End If

            ' Works like the row-count branch but uses GetNonEmptyColumnCount.
            Case ImportSpecParser.TokenKind.Format30
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 1 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim ColumnCount As Integer
                ColumnCount = ProcDataHelpers.GetNonEmptyColumnCount()
                Index = ImportSpecParser.FindNameIndex(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1).Text)
                If Index > 0 Then
                    Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1).Position
                        Case 3, 4
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Weight = ColumnCount
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Unit = Trim(CStr(ColumnCount))
                    End Select
                End If

            ' Renames a column. The column's current VarInfo is read with SettingKey.Minus1, only
            ' Name is replaced with argument 2, and a RangeUndoAction keyed SettingKey.Zero is
            ' performed. Reading first means the VarInfo handed over carries the column's other
            ' properties as they were read.
            Case ImportSpecParser.TokenKind.Format34
                'FileRenameColumn
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 2 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim ColumnNo As Integer
                ColumnNo = ParseIntegerOrRaise("")
                ' ParseIntegerOrRaise above supplies the column number used for both the read and
                ' the undo action.
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, ColumnNo, VarInfo)
                VarInfo.Name = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2)))
                Dim PropertyUndo As New RangeUndoAction(AppEnums.SettingKey.Zero, ColumnNo, VarInfo)
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(PropertyUndo)
                Windows.Forms.Application.DoEvents()

            ' Uses the same read, change one field, perform pattern, here for Label. It also uses
            ' key SettingKey.Zero.
            Case ImportSpecParser.TokenKind.Format35
                'FileRenameLabel
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 2 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim ColumnNo As Integer
                ColumnNo = ParseIntegerOrRaise("")
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, ColumnNo, VarInfo)
                VarInfo.Label = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2)))
                Dim PropertyUndo As New RangeUndoAction(AppEnums.SettingKey.Zero, ColumnNo, VarInfo)
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(PropertyUndo)
                Windows.Forms.Application.DoEvents()

            ' For a type change, argument 2's trimmed text goes through
            ' ProcDataHelpers.ParseDataType, and the action is keyed SettingKey.Two.
            Case ImportSpecParser.TokenKind.Format36
                'FileRenameType
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 2 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim ColumnNo As Integer
                ColumnNo = ParseIntegerOrRaise("")
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, ColumnNo, VarInfo)
                VarInfo.DataType = ProcDataHelpers.ParseDataType(Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2))))
                Dim PropertyUndo As New RangeUndoAction(AppEnums.SettingKey.Two, ColumnNo, VarInfo)
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(PropertyUndo)
                Windows.Forms.Application.DoEvents()

            ' Format text is stored trimmed, with key SettingKey.Two like the type change.
            Case ImportSpecParser.TokenKind.Format37
                'FileRenameFormat
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 2 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim ColumnNo As Integer
                ColumnNo = ParseIntegerOrRaise("")
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, ColumnNo, VarInfo)
                VarInfo.Format = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2)))
                Dim PropertyUndo As New RangeUndoAction(AppEnums.SettingKey.Two, ColumnNo, VarInfo)
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(PropertyUndo)
                Windows.Forms.Application.DoEvents()

            ' Before storing the value label, Replace swaps one string-table sequence in the text
            ' for another. The value-order, transform, filter and grouping branches use the same
            ' pair. The key is SettingKey.Four.
            Case ImportSpecParser.TokenKind.Format38
                'FileRenameValueLabel
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 2 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim ColumnNo As Integer
                ColumnNo = ParseIntegerOrRaise("")
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, ColumnNo, VarInfo)
                VarInfo.ValueLabel = Replace(Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2))), StringTable.ReadString(201028), StringTable.ReadString(388185))

                Dim PropertyUndo As New RangeUndoAction(AppEnums.SettingKey.Four, ColumnNo, VarInfo)
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(PropertyUndo)
                Windows.Forms.Application.DoEvents()

            ' Value-order text goes through the same trim and Replace step and is performed with
            ' key SettingKey.Five.
            Case ImportSpecParser.TokenKind.Format39
                'FileRenameValueOrder
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 2 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim ColumnNo As Integer
                ColumnNo = ParseIntegerOrRaise("")
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, ColumnNo, VarInfo)
                VarInfo.ValueOrder = Replace(Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2))), StringTable.ReadString(201028), StringTable.ReadString(388185))

                Dim PropertyUndo As New RangeUndoAction(AppEnums.SettingKey.Five, ColumnNo, VarInfo)
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(PropertyUndo)
                Windows.Forms.Application.DoEvents()

            ' Transform text goes through the same trim and Replace step and is performed with key
            ' SettingKey.Six.
            Case ImportSpecParser.TokenKind.Format40
                'FileRenameTransform
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 2 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim ColumnNo As Integer
                ColumnNo = ParseIntegerOrRaise("")
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, ColumnNo, VarInfo)
                VarInfo.Transform = Replace(Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2))), StringTable.ReadString(201028), StringTable.ReadString(388185))
                Dim PropertyUndo As New RangeUndoAction(AppEnums.SettingKey.Six, ColumnNo, VarInfo)
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(PropertyUndo)
                Windows.Forms.Application.DoEvents()

            ' Note text is trimmed but has no Replace step, and it is performed with key
            ' SettingKey.Seven.
            Case ImportSpecParser.TokenKind.Format41
                'FileRenameNote
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 2 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim ColumnNo As Integer
                ColumnNo = ParseIntegerOrRaise("")
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, ColumnNo, VarInfo)
                VarInfo.Note = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2)))
                Dim PropertyUndo As New RangeUndoAction(AppEnums.SettingKey.Seven, ColumnNo, VarInfo)
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(PropertyUndo)
                Windows.Forms.Application.DoEvents()

            ' Applies a filter. Argument 1, after trimming and the shared Replace step, is parsed
            ' by FilterEvaluator.ParseFilterText into FilterInfo.
            Case ImportSpecParser.TokenKind.Format42
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 1 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim FilterText As String
                FilterText = Replace(Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1))), StringTable.ReadString(201028), StringTable.ReadString(388185))
                FilterEvaluator.ParseFilterText(FilterText, FilterInfo)
                ' The filter action also receives the active form's current filter, which undo restores.
                Dim FilterAction As New FilterUndoAction2(FilterInfo, AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.ActiveFilter)
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(FilterAction)

            ' Switches the filter state from argument 1. Numeric text is true when CInt gives a
            ' nonzero value, so "-1" and "2" are true, unlike the export header flag, which needs
            ' exactly 1. Other text is true only for the string-table keyword.
            Case ImportSpecParser.TokenKind.Format43
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 1 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim ReplaceValues As String
                ReplaceValues = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1)))
                Dim Value As Integer
                If IsNumeric(ReplaceValues) Then
                    Value = CInt(ReplaceValues)
                ElseIf UCase(ReplaceValues) = StringTable.ReadString(428217) Then
                    Value = 1
                Else
                    Value = 0
                End If
                ' The second argument passed here is False.
                FilterEvaluator.SetFilterState(Value <> 0, False)

            ' Uses the same truth rule and passes the result to FilterEvaluator.SetFilterActive,
            ' again with False.
            Case ImportSpecParser.TokenKind.Format44
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 1 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim VarNames As String
                VarNames = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1)))
                Dim Value As Integer
                If IsNumeric(VarNames) Then
                    Value = CInt(VarNames)
                ElseIf UCase(VarNames) = StringTable.ReadString(428217) Then
                    Value = 1
                Else
                    Value = 0
                End If
                FilterEvaluator.SetFilterActive(Value <> 0, False)

            ' Uses the same truth rule and passes the result to the active form's SetRecalcState.
            ' Here the second argument is True, where both filter branches pass False.
            Case ImportSpecParser.TokenKind.Format45
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 1 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim ReplaceWhiteSpace As String
                ReplaceWhiteSpace = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1)))
                Dim Value As Integer
                If IsNumeric(ReplaceWhiteSpace) Then
                    Value = CInt(ReplaceWhiteSpace)
                ElseIf UCase(ReplaceWhiteSpace) = StringTable.ReadString(428217) Then
                    Value = 1
                Else
                    Value = 0
                End If
                AppHost.ActiveDataFactory.GetActiveForm().SetRecalcState(Value <> 0, True)

            Case ImportSpecParser.TokenKind.Format46
                'reset
                AppHost.ActiveDataFactory.GetActiveForm().ExecuteEditCommand(15)

                Windows.Forms.Application.DoEvents()

            ' Groups rows by the columns given in argument 1.
            Case ImportSpecParser.TokenKind.Format47
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 1 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If

                Dim PathAndFile As String
                PathAndFile = Replace(Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1))), StringTable.ReadString(201028), StringTable.ReadString(388185))

                ' ApplyGrouping has to run first, because PushGroupUndo reads
                ' GroupBySystem.GroupByColumnList after it. The argument text is trimmed and
                ' passed through the shared Replace step.
                ProcDataHelpers.ApplyGrouping(ZENDEZO.Enums.PanelKind.Rows, True, False, GroupBySystem)
                ProcDataHelpers.PushGroupUndo(GroupBySystem.GroupByColumnList, PathAndFile)

            ' Enables or disables grouping, using the same truth rule as the filter switches.
            Case ImportSpecParser.TokenKind.Format48
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 1 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If

                Dim GroupByLabel As String
                GroupByLabel = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1)))

                Dim Value As Integer
                If IsNumeric(GroupByLabel) Then
                    Value = CInt(GroupByLabel)
                ElseIf UCase(GroupByLabel) = StringTable.ReadString(428217) Then
                    Value = 1
                Else
                    Value = 0
                End If
                ProcDataHelpers.SetGroupByEnabled(Value <> 0, False)

            ' Sets a column's GroupBy property from argument 2 and performs it with key
            ' SettingKey.Eight.
            Case ImportSpecParser.TokenKind.Format49
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 2 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                Dim ColumnNo As Integer
                ColumnNo = ParseIntegerOrRaise("")
                ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, ColumnNo, VarInfo)
                VarInfo.GroupBy = Trim(ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2)))
                Dim PropertyUndo As New RangeUndoAction(AppEnums.SettingKey.Eight, ColumnNo, VarInfo)
                AppHost.ActiveDataFactory.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(PropertyUndo)
                Windows.Forms.Application.DoEvents()

            ' After ResolveCellValue, TrySelectMacro must accept IfDepth, or error 33000 is
            ' raised. LoadMacroAt(IfDepth) then runs. The IfEnd branch further down repeats these
            ' steps.
            Case ImportSpecParser.TokenKind.Format50
                'If End
                ImportSpecParser.ResolveCellValue(1, 2, IfDepth, ElseFlag)
                If Not ImportSpecParser.TrySelectMacro(IfDepth) Then
                    Err.Description = StringTable.ReadString(517820) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName & StringTable.ReadString(199413)
                    Err.Description &= StringTable.ReadString(1426683)
                    Err.Raise(33000)
                End If
                ImportSpecParser.LoadMacroAt(IfDepth)

            Case ImportSpecParser.TokenKind.Format51
                'If Else
                ImportSpecParser.ResolveCellValue(1, 2, IfDepth, ElseFlag)
                ' The Else step acts only when both ElseFlag and IfDepth are nonzero. It closes
                ' the panel at IfDepth and clears Width, which the Macro branch checks before
                ' saving settings.
                If ElseFlag <> 0 And IfDepth <> 0 Then
                    GlobalSettings.OpenPanels(IfDepth).Close()
                    'This If is true, so exit the If Block
                    GlobalSettings.CurrentSheetSettings.Width = 0
                End If

            Case ImportSpecParser.TokenKind.Format52
                'If
                ImportSpecParser.ResolveCellValue(1, 2, IfDepth, ElseFlag)
                ' The macro must be selectable only when ElseFlag is 0. With any other ElseFlag,
                ' the selection check is skipped.
                If ElseFlag = 0 Then
                    If Not ImportSpecParser.TrySelectMacro(IfDepth) Then
                        Err.Description = StringTable.ReadString(517820) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName & StringTable.ReadString(199413)
                        Err.Description &= StringTable.ReadString(1426683)
                        Err.Raise(33000)
                    End If
                End If
                ' Check to see if we are in an If block
                If IfDepth >= 1 Then
                    ' Width records the panel index, and Offset counts If statements that entered
                    ' a block. This branch only ever increases Offset.
                    GlobalSettings.CurrentSheetSettings.Width = IfDepth
                    GlobalSettings.CurrentSheetSettings.Offset += 1
                    ' From the second entry on (Offset > 1), EndIndex and ActiveFlag are forced to
                    ' -1. When the format is Anchored, the document's tab state is also updated
                    ' and ImportVarCount is set to 1.
                    If GlobalSettings.CurrentSheetSettings.Offset > 1 Then
                        'override command line breaks in if statements
                        GlobalSettings.CurrentSheetFormat.EndIndex = -1
                        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                        If GlobalSettings.CurrentSheetFormat.Anchored > 0 Then
                            AutoReportModule.UpdateTabState(document, True)
                            GlobalSettings.CurrentSheetSettings.ImportVarCount = 1
                        End If
                    End If
                    Windows.Forms.Application.DoEvents()

                    ' The panel's procedure runs between two DoEvents calls, so pending UI
                    ' messages are handled both before and after it.
                    GlobalSettings.OpenPanels(IfDepth).RunProcedure()

                    ' After the procedure, an Anchored format or any ExtraRows sets ImportVarCount
                    ' to 1.
                    If GlobalSettings.CurrentSheetFormat.Anchored > 0 Or GlobalSettings.CurrentSheetFormat.ExtraRows > 0 Then
                        GlobalSettings.CurrentSheetSettings.ImportVarCount = 1
                    End If
                    Windows.Forms.Application.DoEvents()

                End If

            Case ImportSpecParser.TokenKind.Format53
                'IfEnd
                ImportSpecParser.ResolveCellValue(1, 2, IfDepth, ElseFlag)
                If Not ImportSpecParser.TrySelectMacro(IfDepth) Then
                    Err.Description = StringTable.ReadString(517820) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName & StringTable.ReadString(199413)
                    Err.Description &= StringTable.ReadString(1426683)
                    Err.Raise(33000)
                End If
                ImportSpecParser.LoadMacroAt(IfDepth)

            Case ImportSpecParser.TokenKind.Format54
                'Macro
                ImportSpecParser.ResolveCellValue(1, 2, IfDepth, ElseFlag)
                ' Saving needs ElseFlag exactly 1 and at least two arguments. Any other ElseFlag
                ' raises error 33000 at the Else below. Argument 2 becomes Suffix, and argument 3,
                ' when present, becomes Encoding.
                If ElseFlag = 1 Then
                    If GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount < 2 Then
                        Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                        Err.Raise(33000)
                    End If
                    GlobalSettings.CurrentSheetSettings.Suffix = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2))
                    If GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount >= 3 Then
                        GlobalSettings.CurrentSheetSettings.Encoding = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(3))
                    End If
                    ' When Encoding is empty, a name is built from Suffix, a string-table
                    ' separator, the current DateString, another separator and TimeString. With
                    ' only two arguments, an Encoding left from an earlier statement is kept and
                    ' no name is built.
                    If Len(GlobalSettings.CurrentSheetSettings.Encoding) = 0 Then
                        With GlobalSettings.CurrentSheetSettings
                            .Encoding = .Suffix & StringTable.ReadString(1426764) _
                                              & DateString _
                                              & StringTable.ReadString(50523) _
                                              & TimeString
                        End With
                    End If
                    ' Settings are saved only when Width is positive. Width is set by the If and
                    ' Option branches and cleared by the Else branch. A False result from
                    ' MacroSaveSettingsFile raises error 33000 quoting Suffix.
                    If GlobalSettings.CurrentSheetSettings.Width > 0 Then
                        If Not (GlobalSettings.OpenPanels(IfDepth).MacroSaveSettingsFile()) Then
                            Err.Description = StringTable.ReadString(517820) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName & StringTable.ReadString(199413)
                            Err.Description &= StringTable.ReadString(1426779) & ListSamples.Quote(GlobalSettings.CurrentSheetSettings.Suffix, False) & StringTable.ReadString(1425275)
                            Err.Raise(33000)
                        End If
                    End If
                    Windows.Forms.Application.DoEvents()

                Else
                    Err.Description = StringTable.ReadString(1426862) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If

            Case ImportSpecParser.TokenKind.Format55
                'Macro Close
                ImportSpecParser.ResolveCellValue(1, 2, IfDepth, ElseFlag)
                Dim Exists As Boolean
                ' The macro at IfDepth must be selectable, or error 33000 is raised.
                Exists = ImportSpecParser.TrySelectMacro(IfDepth)
                If Not (ImportSpecParser.TrySelectMacro(IfDepth)) Then
                    Err.Description = StringTable.ReadString(517820) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName & StringTable.ReadString(199413)
                    Err.Description &= StringTable.ReadString(1426683)
                    Err.Raise(33000)
                End If
                ' The panel is reset only when RangeSolver.HasPanelName confirms a panel for
                ' IfDepth.
                If RangeSolver.HasPanelName(IfDepth) Then
                    GlobalSettings.OpenPanels(IfDepth).PanelResetStuff()
                End If

            Case ImportSpecParser.TokenKind.Format56
                'Option
                If GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount < 3 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                Else
                    ImportSpecParser.ResolveCellValue(1, 2, IfDepth, ElseFlag)
                    If ElseFlag = 1 Then
                        ' Width is set even when IfDepth falls outside the range checked next.
                        GlobalSettings.CurrentSheetSettings.Width = IfDepth
                        If IfDepth >= 1 And IfDepth <= GlobalSettings.MaxProcedureCount Then
                            Dim Row As Integer
                            Row = CInt(ImportSpecParser.GetNumericValue(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2)))

                            GlobalSettings.CurrentSheetSettings.Version = Row
                            ' ValueLabels is sized to ArgumentCount but filled from index 1 by
                            ' Flags, which counts arguments from 3 on. Five arguments give Flags 3
                            ' and fill ValueLabels(1) to (3) from arguments 3 to 5; the higher
                            ' slots stay empty.
                            ReDim GlobalSettings.CurrentSheetSettings.ValueLabels(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount)
                            GlobalSettings.CurrentSheetSettings.Flags = 0
                            For k = 3 To GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                                GlobalSettings.CurrentSheetSettings.Flags += 1
                                Text = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(k))
                                GlobalSettings.CurrentSheetSettings.ValueLabels(GlobalSettings.CurrentSheetSettings.Flags) = Text
                            Next
                            Windows.Forms.Application.DoEvents()

                            ' MacroOptionUpdate runs only after Version, Flags and ValueLabels are
                            ' all set.
                            GlobalSettings.OpenPanels(IfDepth).MacroOptionUpdate()
                        End If
                    End If
                End If

            ' Saves the last output form's text to the path in argument 1. Index is 1 while this
            ' branch works and goes back to 0 once the save step has been reached.
            Case ImportSpecParser.TokenKind.Format70
                'PAGEFILE
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 1 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                GlobalSettings.CurrentSheetSettings.Index = 1
                GlobalSettings.CurrentSheetSettings.Format = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1))
                Dim PathAndFile As String
                Dim FileName As String
                PathAndFile = GlobalSettings.CurrentSheetSettings.Format
                FileName = ""
                ' SplitPath separates the directory into PathName for checking. A missing
                ' directory is offered for creation just as in the export branch.
                PathHelper.SplitPath(PathAndFile, PathName, FileName)
                If Not (PathHelper.DirectoryExists(PathName)) Then
                    Dim Prompt As String
                    Prompt = StringTable.ReadString(517820) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName & StringTable.ReadString(199413)
                    Prompt = Prompt & StringTable.ReadString(1426897) & ListSamples.Quote(PathName, False) & StringTable.ReadString(1425596)
                    If Windows.Forms.MessageBox.Show(Prompt, StringTable.ReadString(1425772), Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Try
                            PathHelper.CreateDirectory(PathName)
                        Catch ex As Exception
                            Err.Description = StringTable.ReadString(1425819) & ListSamples.Quote(PathName, False) & StringTable.ReadString(1425902)
                            Err.Raise(33000)
                        End Try
                    Else
                        Err.Description = StringTable.ReadString(1426019)
                        Err.Raise(33000)
                    End If
                End If
                ' The save format is fixed to RichTextFormat, with default SaveSettings.
                Dim Details As TXTextControl.StreamType = TXTextControl.StreamType.RichTextFormat
                Dim saveset As New TXTextControl.SaveSettings
                ' An empty path skips the save but still resets Index.
                If GlobalSettings.CurrentSheetSettings.Format IsNot Nothing AndAlso GlobalSettings.CurrentSheetSettings.Format <> "" Then
                    GlobalSettings.LastOutputForm.textControl1.Save(GlobalSettings.CurrentSheetSettings.Format, Details, saveset)
                End If
                GlobalSettings.CurrentSheetSettings.Index = 0

            Case ImportSpecParser.TokenKind.Format71
                'PAGECLEAR
                GlobalSettings.LastOutputForm.Clear(True)
                Windows.Forms.Application.DoEvents()

            ' Prints the last output form.
            Case ImportSpecParser.TokenKind.Format72
                'PAGEPRINT
                Dim Min As Integer
                Dim NewFileName As String
                Dim k As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                NewFileName = StringTable.ReadString(279400)
                If Min >= 1 Then
                    ' With no arguments k is 0. Otherwise k is the statement's second token
                    ' converted with CInt, which throws InvalidCastException on non-numeric text.
                    k = CInt(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Tokens(2))
                Else
                    k = 0
                End If

                ' When k is 0, every page from 1 to the control's Pages count is printed as one
                ' uncollated copy through a PrintDocument titled with a string-table name. Any
                ' nonzero k calls Print with that name string instead.
                If k = 0 Then
                    Dim PrinterDoc As New System.Drawing.Printing.PrintDocument
                    With PrinterDoc
                        .DocumentName = NewFileName
                        .PrinterSettings.Collate = False
                        .PrinterSettings.Copies = 1
                        .PrinterSettings.FromPage = 1
                        .PrinterSettings.ToPage = GlobalSettings.LastOutputForm.textControl1.Pages
                    End With
                    GlobalSettings.LastOutputForm.textControl1.Print(PrinterDoc)
                Else
                    GlobalSettings.LastOutputForm.textControl1.Print(NewFileName)
                End If

            Case ImportSpecParser.TokenKind.Format73
                'PAGESTATUS
                GlobalSettings.LastOutputForm.SetOutputKind(ImageFactory.OutputKind.Standard)
                Windows.Forms.Application.DoEvents()

            ' Opens the file named by argument 1 in the active output form, but only when
            ' PathHelper.IsEmptyName returns nonzero for it. Otherwise error 33000 is raised,
            ' quoting the name.
            Case ImportSpecParser.TokenKind.Format74
                'PAGEFILE2
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 1 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                GlobalSettings.CurrentSheetSettings.Caption = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1))
                If PathHelper.IsEmptyName(GlobalSettings.CurrentSheetSettings.Caption) <> 0 Then
                    GlobalSettings.ActiveOutputForm.FileOpen(GlobalSettings.CurrentSheetSettings.Caption, True)
                Else
                    Err.Description = StringTable.ReadString(517820) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName & StringTable.ReadString(199413)
                    Err.Description &= StringTable.ReadString(1427041) & ListSamples.Quote(GlobalSettings.CurrentSheetSettings.Caption, False) & StringTable.ReadString(520708)
                    Err.Raise(33000)
                End If

            ' Saves the active output form as RTF, mirroring the PAGEFILE branch. The path is kept
            ' in Caption and the directory in ResultsPathName, and Index is not touched.
            Case ImportSpecParser.TokenKind.Format75
                'PAGERESULTSFILE
                Dim Min As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                If Min < 1 Then
                    Err.Description = StringTable.ReadString(1425091) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName
                    Err.Raise(33000)
                End If
                GlobalSettings.CurrentSheetSettings.Caption = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1))
                Dim PathAndFile As String
                Dim FileName As String
                PathAndFile = GlobalSettings.CurrentSheetSettings.Caption
                FileName = ""
                PathHelper.SplitPath(PathAndFile, ResultsPathName, FileName)
                If Not (PathHelper.DirectoryExists(ResultsPathName)) Then
                    Dim Prompt As String
                    Prompt = StringTable.ReadString(517820) & GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).FileName & StringTable.ReadString(199413)
                    Prompt = Prompt & StringTable.ReadString(1427092) & ListSamples.Quote(ResultsPathName, False) & StringTable.ReadString(1425596)
                    If Windows.Forms.MessageBox.Show(Prompt, StringTable.ReadString(1425772), Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Try
                            PathHelper.CreateDirectory(ResultsPathName)
                        Catch ex As Exception
                            Err.Description = StringTable.ReadString(1425819) & ListSamples.Quote(ResultsPathName, False) & StringTable.ReadString(1425902)
                            Err.Raise(33000)
                        End Try
                    Else
                        Err.Description = StringTable.ReadString(1426019)
                        Err.Raise(33000)
                    End If
                End If
                Dim Details As TXTextControl.StreamType = TXTextControl.StreamType.RichTextFormat
                Dim saveset As New TXTextControl.SaveSettings
                If GlobalSettings.CurrentSheetSettings.Caption IsNot Nothing AndAlso GlobalSettings.CurrentSheetSettings.Caption <> "" Then
                    GlobalSettings.ActiveOutputForm.textControl1.Save(GlobalSettings.CurrentSheetSettings.Caption, Details, saveset)
                End If

            Case ImportSpecParser.TokenKind.Format76
                'PAGERESULTSCLEAR
                GlobalSettings.ActiveOutputForm.Clear(True)
                Windows.Forms.Application.DoEvents()

            ' Uses the same print logic as PAGEPRINT, applied to the active output form.
            Case ImportSpecParser.TokenKind.Format77
                'PAGERESULTSPRINT
                Dim Min As Integer
                Dim NewFileName As String
                Dim k As Integer
                Min = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).ArgumentCount
                NewFileName = StringTable.ReadString(279400)
                If Min >= 1 Then
                    k = CInt(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Tokens(2))
                Else
                    k = 0
                End If

                If k = 0 Then
                    Dim PrinterDoc As New System.Drawing.Printing.PrintDocument
                    With PrinterDoc
                        .DocumentName = NewFileName
                        .PrinterSettings.Collate = False
                        .PrinterSettings.Copies = 1
                        .PrinterSettings.FromPage = 1
                        .PrinterSettings.ToPage = GlobalSettings.ActiveOutputForm.textControl1.Pages
                    End With
                    GlobalSettings.ActiveOutputForm.textControl1.Print(PrinterDoc)
                Else
                    GlobalSettings.ActiveOutputForm.textControl1.Print(NewFileName)
                End If

            ' Assigns argument 2 to the variable named in argument 1.
            Case ImportSpecParser.TokenKind.Format90
                'Calc
                Index = ImportSpecParser.FindNameIndex(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1).Text)

                If Index > 0 Then
                    ' A position 3 target receives the number from GetNumericValue in Weight. A
                    ' position 4 target receives the text from GetCellText in Unit.
                    Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1).Position
                        Case 3
                            NumberOperand = ImportSpecParser.GetNumericValue(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2))
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Weight = NumberOperand
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Unit = Text

                        Case 4
                            Text = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2))
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Unit = Text
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Weight = NumberOperand
                    End Select
                End If

            ' Computes a result from argument 2, the operator text in argument 3 and argument 4,
            ' and stores it in the variable named by argument 1. Operands are read as in the
            ' conditional jump: positions 1 and 3 as numbers, and 2 and 4 as text with a number
            ' derived when IsNumeric allows.
            Case ImportSpecParser.TokenKind.Format91
                'CalcAssign
                Index = ImportSpecParser.FindNameIndex(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1).Text)

                If Index > 0 Then
                    Dim OperatorText As String
                    OperatorText = GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(3).Text
                    Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2).Position
                        Case 1, 3
                            NumberOperand1 = ImportSpecParser.GetNumericValue(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2))
                            StringOperand1 = Trim(CStr(NumberOperand1))
                        Case 2, 4
                            StringOperand1 = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(2))
                            If IsNumeric(StringOperand1) Then
                                NumberOperand1 = CDbl(StringOperand1)
                            Else
                                NumberOperand1 = 0
                            End If
                    End Select
                    Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(4).Position
                        Case 1, 3
                            NumberOperand2 = ImportSpecParser.GetNumericValue(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(4))
                            StringOperand2 = Trim(CStr(NumberOperand2))
                        Case 2, 4
                            StringOperand2 = ImportSpecParser.GetCellText(GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(4))
                            If IsNumeric(StringOperand2) Then
                                NumberOperand2 = CDbl(StringOperand2)
                            Else
                                NumberOperand2 = 0
                            End If
                    End Select
                    ' The first operator joins the two strings and takes a number only if the
                    ' joined text is numeric, so 10 and 4 give "104" and 104. The others compute
                    ' on the numbers and store the trimmed CStr of the result: 10 and 4 give 14,
                    ' 6, 40 and 2.5.
                    Select Case OperatorText
                        Case StringTable.ReadString(202338)
                            Text = StringOperand1 & StringOperand2
                            If IsNumeric(Text) Then
                                NumberOperand = CDbl(Text)
                            Else
                                NumberOperand = 0
                            End If
                        Case StringTable.ReadString(393449)
                            NumberOperand = NumberOperand1 + NumberOperand2
                            Text = Trim(CStr(NumberOperand))
                        Case StringTable.ReadString(295317)
                            NumberOperand = NumberOperand1 - NumberOperand2
                            Text = Trim(CStr(NumberOperand))
                        Case StringTable.ReadString(195739)
                            NumberOperand = NumberOperand1 * NumberOperand2
                            Text = Trim(CStr(NumberOperand))
                        Case StringTable.ReadString(244237)
                            ' A zero divisor gives 0 instead of a division, so 7 and 0 store 0 and
                            ' "0".
                            If NumberOperand2 <> 0 Then
                                NumberOperand = NumberOperand1 / NumberOperand2
                            Else
                                NumberOperand = 0
                            End If
                            Text = Trim(CStr(NumberOperand))
                    End Select
                    ' Position 3 and 4 targets both receive the number in Weight and the text in
                    ' Unit. Other positions are left alone.
                    Select Case GlobalSettings.CurrentSheetSettings.Statements(GlobalSettings.CurrentSheetSettings.RecordId).Arguments(1).Position
                        Case 3
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Weight = NumberOperand
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Unit = Text
                        Case 4
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Weight = NumberOperand
                            GlobalSettings.CurrentSheetSettings.Macros(Index).Arguments(1).Unit = Text
                    End Select
                End If
        End Select
    End Sub
End Module
End Namespace
