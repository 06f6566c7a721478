' Records actions as text lines in GlobalSettings.CurrentSheetSettings.VariableNames. ReportStatus
' chooses a branch by the range or exact value of Item, calls GrowMacroList, and writes a line
' built from StringTable strings and current global state into the slot indexed by
' CurrentSheetSettings.Length. Several branches read the active datasheet form through
' AppHost.ActiveDataFactory, and one branch assembles a field list whose contents depend on the
' source file type. The 1 to 999 branch stores a timestamped text in CurrentSheetSettings.Suffix,
' and the 7001 to 7999 and 8001 to 8999 branches read that field back. Nothing is recorded while
' CurrentSheetSettings.Level is 0.
Namespace Reporting
Partial Module ImportSpecParser
    ''' <summary>
    ''' Item is passed ByRef but never assigned here. Values that match no Case, such as 0, 1000 to
    ''' 5001 or 9000, write nothing and only reach the DoEvents call at the end.
    ''' </summary>
    Public Sub ReportStatus(ByRef Item As Integer)
        ' This early exit also skips the final Application.DoEvents, so a call at Level 0 has no
        ' visible effect at all.
        If GlobalSettings.CurrentSheetSettings.Level = 0 Then Exit Sub
        Dim Delim As String = StringTable.ReadString(388185)
        Select Case Item

            Case -1000
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519624) & GlobalSettings.CurrentSheetSettings.Delimiter
            ' Negative codes index ProcedureEntries by their absolute value, so -12 names the
            ' procedure at index 12. The -1000 code is matched by the Case above, so it never
            ' reaches this range.
            Case -999 To -1
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519629) & Delim & GlobalSettings.ProcedureEntries(Math.Abs(Item)).Name & Delim
            ' This branch writes two entries, with a second GrowMacroList call between them. It
            ' also changes shared state: it sets Suffix and Encoding on CurrentSheetSettings and
            ' calls MacroSaveSettingsFile on OpenPanels(Item), so Item doubles as an index into
            ' both OpenPanels and ProcedureEntries.
            Case 1 To 999
                GrowMacroList()
                Dim PageTxt As String

                ' The text is DateString and TimeString joined by the separator string. The four
                ' ReplaceCharacter calls below each map a different lookup string to the same
                ' replacement, key 295317. Item is then appended, so for Item 3 the text ends with
                ' the lookup at 163945 followed by "3".
                PageTxt = StringTable.ReadString(519648) & DateString & StringTable.ReadString(50523) & TimeString
                ListSamples.ReplaceCharacter(PageTxt, StringTable.ReadString(244243), StringTable.ReadString(295317))
                ListSamples.ReplaceCharacter(PageTxt, StringTable.ReadString(244237), StringTable.ReadString(295317))
                ListSamples.ReplaceCharacter(PageTxt, StringTable.ReadString(163827), StringTable.ReadString(295317))
                ListSamples.ReplaceCharacter(PageTxt, StringTable.ReadString(201514), StringTable.ReadString(295317))
                PageTxt = PageTxt & StringTable.ReadString(163945) & CStr(Item)
                ' Suffix and Encoding are assigned before MacroSaveSettingsFile is called. The
                ' Suffix value set here is what later 7001 to 7999 and 8001 to 8999 codes embed in
                ' their entries.
                GlobalSettings.CurrentSheetSettings.Suffix = PageTxt
                GlobalSettings.CurrentSheetSettings.Encoding = StringTable.ReadString(519653)
                GlobalSettings.OpenPanels(Item).MacroSaveSettingsFile()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519698) & Delim & GlobalSettings.ProcedureEntries(Item).Name & Delim & StringTable.ReadString(50523) & Delim & PageTxt & Delim
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519733) & Delim & GlobalSettings.ProcedureEntries(Item).Name & Delim
            ' The procedure index is Item minus 6000, so 6005 uses ProcedureEntries(5). Math.Abs
            ' cannot change the result, because the offset is always between 1 and 999.
            Case 6001 To 6999
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519750) & Delim & GlobalSettings.ProcedureEntries(Math.Abs(Item - 6000)).Name & Delim

            ' The entry embeds CurrentSheetSettings.Suffix as it stands, normally the text set by
            ' an earlier 1 to 999 call. If no such call has happened, whatever Suffix currently
            ' holds is used.
            Case 7001 To 7999
                GrowMacroList()
                Dim ExtraInfo As String = Delim & GlobalSettings.CurrentSheetSettings.Suffix & Delim
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519773) & Delim & GlobalSettings.ProcedureEntries(Math.Abs(Item - 7000)).Name & Delim & StringTable.ReadString(50523) & ExtraInfo

            ' This branch uses the same leading string, 519698, as the first entry of the 1 to 999
            ' branch. It also has the same layout, except the trailing text comes from the stored
            ' Suffix instead of a fresh timestamp, and the index is Item minus 8000.
            Case 8001 To 8999
                GrowMacroList()
                Dim ExtraInfo As String = Delim & GlobalSettings.CurrentSheetSettings.Suffix & Delim
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519698) & Delim & GlobalSettings.ProcedureEntries(Math.Abs(Item - 8000)).Name & Delim & StringTable.ReadString(50523) & ExtraInfo

            Case 5002
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519808)

            Case 5003
                GrowMacroList()
                Dim PageTxt As String = Delim & GlobalSettings.CurrentFileInfoType.Name(0) & Delim
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519823) & PageTxt

            Case 5004
                GrowMacroList()
                ' The spec text comes from BuildImportSpecString, and Trim removes only leading
                ' and trailing spaces before the text is appended.
                Dim PageTxt As String = BuildImportSpecString()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(425356) & Trim(PageTxt)

            ' Builds a separator-terminated field list describing the active form's backup file.
            ' The fields are the quoted type label, the quoted first name, then two optional
            ' prompt fields, then any type-specific fields. Trim at the end strips spaces only, so
            ' a trailing separator that is not whitespace is kept.
            Case 5005
                GrowMacroList()
                Dim PageTxt As String
                Dim CurrentDatasheet As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
                ' The first two file types and the RENLEVO_S0 pair get fixed labels from the
                ' table. Any other type is labelled with its enum member name via ToString.
                Select Case CurrentDatasheet._backupFile.Type
                    Case Values._FileList.Excel_XLS, Values._FileList.Excel_XLSX
                        PageTxt = ListSamples.Quote(StringTable.ReadString(519842), False) & StringTable.ReadString(50523)
                    Case Values._FileList.RENLEVO_S0, Values._FileList.RENLEVO_S0z
                        PageTxt = ListSamples.Quote(StringTable.ReadString(385320), False) & StringTable.ReadString(50523)
                    Case Else
                        PageTxt = ListSamples.Quote(CurrentDatasheet._backupFile.Type.ToString, False) & StringTable.ReadString(50523)
                End Select
                PageTxt = PageTxt & ListSamples.Quote(CurrentDatasheet._backupFile.Name(0), False) & StringTable.ReadString(50523)

                ' Each prompt field is the integer value of the DefaultChoice setting, quoted.
                ' When the setting equals Mixed, the 78222 string and the related name list are
                ' also appended inside the same quoted field, so the list never adds a separate
                ' field.
                If GlobalSettings.CurrentDataSetInfo.ShowPrompt Then
                    PageTxt = PageTxt & ListSamples.Quote(CStr(CInt(GlobalSettings.CurrentDataSetInfo.TextVarNames)) & If(GlobalSettings.CurrentDataSetInfo.TextVarNames = AppEnums.DefaultChoice.Mixed, StringTable.ReadString(78222) & GlobalSettings.CurrentDataSetInfo.TextVarNameList, ""), False) & StringTable.ReadString(50523)
                    PageTxt = PageTxt & ListSamples.Quote(CStr(CInt(GlobalSettings.CurrentDataSetInfo.Header)) & If(GlobalSettings.CurrentDataSetInfo.Header = AppEnums.DefaultChoice.Mixed, StringTable.ReadString(78222) & GlobalSettings.CurrentDataSetInfo.HeaderName, ""), False) & StringTable.ReadString(50523)
                End If


                ' Types with no branch here (Excel, RENLEVO_S0, others) add no type-specific
                ' fields. RenlevoSystem appears in both Select blocks.
                Select Case CurrentDatasheet._backupFile.Type
                    Case Values._FileList.ASCII_Delimited
                        Dim TempString As String
                        TempString = CurrentDatasheet._backupFile.Delimiter
                        ' The delimiter is passed through a Replace before quoting, which differs
                        ' from the other ASCII types. Only the delimited type writes a delimiter
                        ' field at all.
                        TempString = Replace(TempString, StringTable.ReadString(279731), StringTable.ReadString(519853))
                        PageTxt = PageTxt & ListSamples.Quote(TempString, False) & StringTable.ReadString(50523)
                        ' ExportVarNames is written as 1 or 0, not as a Boolean's text form. The
                        ' CSV and fixed-width branches do the same.
                        PageTxt = PageTxt & CStr(If(CurrentDatasheet._backupFile.ExportVarNames, 1, 0)) & StringTable.ReadString(50523)
                        PageTxt = PageTxt & ListSamples.Quote(CurrentDatasheet._backupFile.MissingIndicator, False) & StringTable.ReadString(50523)
                        TempString = CurrentDatasheet._backupFile.TextBetween
                        ' TextBetween has every occurrence of the Delim string, key 388185,
                        ' replaced with key 519860 before it is quoted. This keeps the raw
                        ' delimiter out of the quoted field.
                        TempString = Replace(TempString, StringTable.ReadString(388185), StringTable.ReadString(519860))
                        PageTxt = PageTxt & ListSamples.Quote(TempString, False) & StringTable.ReadString(50523)
                        PageTxt = PageTxt & CStr(CurrentDatasheet._backupFile.LinesPerObs) & StringTable.ReadString(50523)
                    Case Values._FileList.ASCII_CSV
                        PageTxt = PageTxt & CStr(If(CurrentDatasheet._backupFile.ExportVarNames, 1, 0)) & StringTable.ReadString(50523)
                        PageTxt = PageTxt & ListSamples.Quote(CurrentDatasheet._backupFile.MissingIndicator, False) & StringTable.ReadString(50523)
                        Dim TempString As String
                        TempString = CurrentDatasheet._backupFile.TextBetween
                        TempString = Replace(TempString, StringTable.ReadString(388185), StringTable.ReadString(519860))
                        PageTxt = PageTxt & ListSamples.Quote(TempString, False) & StringTable.ReadString(50523)
                        PageTxt = PageTxt & CStr(CurrentDatasheet._backupFile.LinesPerObs) & StringTable.ReadString(50523)
                    Case Values._FileList.ASCII_Fixed
                        ' For fixed-width files the format string replaces the delimiter field,
                        ' and no TextBetween field is written.
                        PageTxt = PageTxt & ListSamples.Quote(CurrentDatasheet._backupFile.FixedTextFileFormat, False) & StringTable.ReadString(50523)
                        PageTxt = PageTxt & CStr(If(CurrentDatasheet._backupFile.ExportVarNames, 1, 0)) & StringTable.ReadString(50523)
                        PageTxt = PageTxt & ListSamples.Quote(CurrentDatasheet._backupFile.MissingIndicator, False) & StringTable.ReadString(50523)
                        PageTxt = PageTxt & CStr(CurrentDatasheet._backupFile.LinesPerObs) & StringTable.ReadString(50523)
                    Case Values._FileList.Access
                        PageTxt = PageTxt & CStr(CurrentDatasheet._backupFile.MinTextFieldWidth) & StringTable.ReadString(50523)
                        ' The table base name is compared in upper case with the table string.
                        ' When it matches, an empty quoted field is written, which keeps the field
                        ' count the same either way.
                        If UCase(CurrentDatasheet._backupFile.TableBaseName) <> StringTable.ReadString(519865) Then
                            PageTxt = PageTxt & ListSamples.Quote(CurrentDatasheet._backupFile.TableBaseName, False) & StringTable.ReadString(50523)
                        Else
                            PageTxt = PageTxt & ListSamples.Quote("", False) & StringTable.ReadString(50523)
                        End If
                    Case Values._FileList.RENLEVO_S0z
                        ' These four numeric fields are written unquoted, in this fixed order, and
                        ' each is followed by the separator.
                        PageTxt = PageTxt & CStr(CurrentDatasheet._backupFile.NumEmptyAddOnVars) & StringTable.ReadString(50523)
                        PageTxt = PageTxt & CStr(CurrentDatasheet._backupFile.TextFieldLength) & StringTable.ReadString(50523)
                        PageTxt = PageTxt & CStr(CurrentDatasheet._backupFile.ExtraTextFields) & StringTable.ReadString(50523)
                        PageTxt = PageTxt & CStr(CurrentDatasheet._backupFile.ExtraTextFieldLength) & StringTable.ReadString(50523)
                End Select
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519884) & Trim(PageTxt)

            ' This code and 5007 share the leading string 519899. Here the name comes from
            ' CurrentFileInfoType rather than from the active form.
            Case 5006
                GrowMacroList()
                Dim PageTxt As String = ListSamples.Quote(GlobalSettings.CurrentFileInfoType.Name(0), False)
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519899) & PageTxt

            Case 5007
                GrowMacroList()
                Dim PageTxt As String = ListSamples.Quote(AppHost.ActiveDataFactory.GetActiveForm()._backupFile.Name(0), False)
                ' Unlike 5005, the separator is placed before each optional field rather than
                ' after, so the entry never ends with a separator.
                If GlobalSettings.CurrentDataSetInfo.ShowPrompt Then
                    PageTxt = PageTxt & StringTable.ReadString(50523) & ListSamples.Quote(CStr(CInt(GlobalSettings.CurrentDataSetInfo.TextVarNames)) & If(GlobalSettings.CurrentDataSetInfo.TextVarNames = AppEnums.DefaultChoice.Mixed, StringTable.ReadString(78222) & GlobalSettings.CurrentDataSetInfo.TextVarNameList, ""), False)
                    PageTxt = PageTxt & StringTable.ReadString(50523) & ListSamples.Quote(CStr(CInt(GlobalSettings.CurrentDataSetInfo.Header)) & If(GlobalSettings.CurrentDataSetInfo.Header = AppEnums.DefaultChoice.Mixed, StringTable.ReadString(78222) & GlobalSettings.CurrentDataSetInfo.HeaderName, ""), False)
                End If
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519899) & PageTxt

            ' Checks at most three ImportVar slots, 1 to 3. A zero slot is skipped, and a nonzero
            ' value is used as an index into ColumnNames. Each listed column is followed by one of
            ' two strings chosen by KeepFlags at the same position. If all three slots are zero,
            ' the entry is just the 519918 string.
            Case 5008
                GrowMacroList()
                Dim PageTxt As String = StringTable.ReadString(519918)
                Dim i As Integer

                For i = 1 To 3
                    If GlobalSettings.CurrentSheetSettings.ImportVar(i) <> 0 Then
                        PageTxt = PageTxt & StringTable.ReadString(50523) & GlobalSettings.ColumnNames(GlobalSettings.CurrentSheetSettings.ImportVar(i))
                        If GlobalSettings.CurrentSheetSettings.KeepFlags(i) Then
                            PageTxt = PageTxt & StringTable.ReadString(519931)
                        Else
                            PageTxt = PageTxt & StringTable.ReadString(519936)
                        End If
                    End If
                Next i

                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = PageTxt
            Case 5009
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519941)


            Case 5010
                GrowMacroList()
                Dim PageTxt As String = Delim & GlobalSettings.CurrentSheetSettings.Format & Delim
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519958) & PageTxt
            Case 5011
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(519981)

            Case 5012
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520004)
            Case 5013
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520027)
            Case 5014
                GrowMacroList()
                Dim PageTxt As String = Delim & GlobalSettings.CurrentSheetSettings.Caption & Delim
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520052) & PageTxt
            Case 5015
                GrowMacroList()
                Dim PageTxt As String = Delim & GlobalSettings.CurrentSheetSettings.Label & Delim
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520077) & PageTxt
            Case 5016
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520102)

            Case 5050
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520127)

            Case 5017
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520152)
            Case 5018
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520185)
            Case 5019
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520218)
            Case 5020
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520251) & ListSamples.Quote(AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.SelectionLimit.Statement, False)
            Case 5021
                GrowMacroList()
                ' CInt followed by Math.Abs drops any sign. If the property is a Boolean,
                ' CInt(True) is -1, and the entry records it as 1. Codes 5022, 5023 and 5031 use
                ' the same conversion.
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520272) & CStr(Math.Abs(CInt(AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.FixedPrecision)))
            Case 5022
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520305) & CStr(Math.Abs(CInt(AppHost.ActiveDataFactory.GetActiveForm()._groupByDefinition.ProbUpperTail)))
            Case 5023
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520342) & CStr(Math.Abs(CInt(AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.TableFormat)))

            Case 5030
                GrowMacroList()
                ' NewDialogState is declared without a value and passed to ApplyGrouping. The
                ' entry is then built from its GroupByColumnList as it stands after that call.
                Dim NewDialogState As AppEnums.GroupBySystemType
                ProcDataHelpers.ApplyGrouping(ZENDEZO.Enums.PanelKind.All, True, False, NewDialogState)
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520381) & ListSamples.Quote(NewDialogState.GroupByColumnList, False)

            Case 5031
                GrowMacroList()
                GlobalSettings.CurrentSheetSettings.VariableNames(GlobalSettings.CurrentSheetSettings.Length) = StringTable.ReadString(520412) & CStr(Math.Abs(CInt(AppHost.ActiveDataFactory.GetActiveForm()._groupBy.GroupByON)))

        End Select

        ' This runs after every call that passes the Level check, including unmatched codes. It
        ' lets pending window messages be processed before control returns to the caller.
        Application.DoEvents()
    End Sub
End Module
End Namespace
