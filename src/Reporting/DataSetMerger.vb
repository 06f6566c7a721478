' Merges two data files into a third by matching rows on up to five key columns, reporting
' progress into the panel's notes box. ImportPanels checks the panel entries, then opens the
' primary and the secondary file in turn on the active form. For each one it builds a CalcSettings
' record (keys, variables, renamed columns, filters, label lists) and has BuildValueTable copy the
' sheet's cells into a two-dimensional value array. It then lays out the combined column list and
' calls MergeDataSets, which rewrites the active sheet with the joined rows and saves it. The two
' helpers report failure through the ErrorFound and MergeFailed fields and the ErrorMsg text,
' which ImportPanels checks after each call.
Namespace Reporting

  ''' <summary>
  ''' Holds the three settings records and the name lists across calls, so one instance carries
  ''' state from ImportPanels into the two helpers it calls.
  ''' </summary>
  Friend NotInheritable Class DataSetMerger

    ''' <summary>
    ''' Set by BuildValueTable when reading cells throws; ImportPanels stops at TheExit when it is
    ''' set, and nothing shown clears it.
    ''' </summary>
    Dim ErrorFound As Boolean
    ''' <summary>
    ''' Set by MergeDataSets when the merge throws; ImportPanels then falls through to TheExit
    ''' instead of CleanUp.
    ''' </summary>
    Dim MergeFailed As Boolean
    ''' <summary>
    ''' FactorCount and ObsDataType are scratch outputs of InitializeFactors, refilled for each key
    ''' field.
    ''' </summary>
    Dim FactorCount As Integer
    Dim VarList As String
    Dim ErrorMsg As String
    ''' <summary>
    ''' Primary and secondary describe the two inputs; NewCombine describes the output layout and
    ''' carries the two row-inclusion flags read from the panel.
    ''' </summary>
    Dim NewPrimary, NewSecondary, NewCombine As DerivativeConstants.CalcSettings
    ''' <summary>
    ''' PrimaryUse holds the upper-cased column names already taken, for MakeUniqueName;
    ''' SecondaryUse holds each variable's name before renaming, so references to it can be
    ''' rewritten.
    ''' </summary>
    Dim PrimaryUse(), SecondaryUse() As String
    ''' <summary>
    ''' Receives each file's advanced filter text after opening, and is reused by MergeDataSets to
    ''' write the joined filter.
    ''' </summary>
    Dim FilterInfo As AppEnums.VarInfoType
    Dim ObsDataType() As Factors.FactorType
    Dim NewPanelType() As Reporting2.PanelObjType
    Dim PFrm As ZENDEZO.PanelFrm 'current panel

    ''' <summary>
    ''' Reads the panel entries: titles at 1, 3 and 5, variable lists at 2 and 4, key pairs at 6 to
    ''' 15, include flags at 19 and 20, and name parts at 21 to 24. The primary file is opened, then
    ''' the secondary, then the combined sheet, and each must be read before the active form
    ''' switches to the next file.
    ''' </summary>
    Friend Sub ImportPanels(ByRef PanelID As Integer, ByRef PanelType() As Reporting2.PanelObjType, ByRef PFm As ZENDEZO.PanelFrm)

      Dim i As Integer
      Dim Answer As DialogResult

      NewPanelType = PanelType
      PFrm = PFm

      RangeSolver.ShowWaitCursor()
      GlobalSettings.UpdateErrorCode = 0

      ' Runtime errors go to ErrorTrap, which reports them and resumes at CleanUp, so the cursor
      ' and zoom flag are always reset.
      On Error GoTo ErrorTrap
      ' Pairs are (6,7), (8,9), ..., (14,15): the even slot is a primary key and the odd slot the
      ' matching secondary key, so both must be filled or both blank.
      For j As Integer = 6 To 14 Step 2
        If Len(Trim(CStr(NewPanelType(j).V(0)))) > 0 And Len(Trim(CStr(NewPanelType(j + 1).V(0)))) = 0 Then
          ErrorMsg = StringTable.ReadString(1215280)
          GoTo TheExit
        End If
        If Len(Trim(CStr(NewPanelType(j + 1).V(0)))) > 0 And Len(Trim(CStr(NewPanelType(j).V(0)))) = 0 Then
          ErrorMsg = StringTable.ReadString(1215444)
          GoTo TheExit
        End If
      Next

      ' Name and Path are later wrapped around each variable name (Name & var & Path) to make the
      ' merged column names.
      NewPrimary.Name = Trim(CStr(NewPanelType(21).V(0)))
      NewPrimary.Path = Trim(CStr(NewPanelType(22).V(0)))
      NewSecondary.Name = Trim(CStr(NewPanelType(23).V(0)))
      NewSecondary.Path = Trim(CStr(NewPanelType(24).V(0)))
      NewCombine.MinLine = CInt(NewPanelType(19).V(0))
      NewCombine.MaxLine = CInt(NewPanelType(20).V(0))

      With NewPrimary
        .Title = StoragePaths.RewritePathPrefix(0, Trim(CStr(NewPanelType(1).V(0))))
      End With

      ' The chain goes on only while IsEmptyName returns True for each title; otherwise ErrorMsg
      ' is set and control drops through to TheExit.
      If Not PathHelper.IsEmptyName(NewPrimary.Title) Then
        ErrorMsg = StringTable.ReadString(1215608) & ListSamples.Quote(NewPrimary.Title, False) & StringTable.ReadString(520708)
      Else
        With NewSecondary
          .Title = StoragePaths.RewritePathPrefix(0, Trim(CStr(NewPanelType(3).V(0))))
        End With
        If Not PathHelper.IsEmptyName(NewSecondary.Title) Then
          ErrorMsg = StringTable.ReadString(1215659) & ListSamples.Quote(NewSecondary.Title, False) & StringTable.ReadString(520708)
        Else
          With NewCombine
            .Title = StoragePaths.RewritePathPrefix(0, Trim(CStr(NewPanelType(5).V(0))))
          End With
          ' Splits the output title into folder (Module) and file name (Signature); the folder
          ' must exist before anything is opened.
          PathHelper.SplitFileName(NewCombine.Title, NewCombine.Module, NewCombine.Signature)
          If Trim(NewCombine.Title) <> "" Then
            If Not PathHelper.FolderExists(NewCombine.Module) Then
              ErrorMsg = StringTable.ReadString(1215712)
              GoTo TheExit
            End If
            ' The upper-cased last five characters are compared with the string-table suffix, and
            ' that suffix is appended when they differ.
            If Right(UCase(NewCombine.Title), 5) <> StringTable.ReadString(163830) Then
              NewCombine.Title = NewCombine.Title & StringTable.ReadString(163830)
            End If
            ' When IsEmptyName is True for the output and sheet index is 0, the user confirms by
            ' OK or Cancel; Cancel aborts before any file is opened.
            If PathHelper.IsEmptyName(NewCombine.Title) And GlobalSettings.CurrentSheetSettings.Index = 0 Then
              ErrorMsg = StringTable.ReadString(1102111) & ListSamples.Quote(NewCombine.Title, False) & StringTable.ReadString(968710)
              Me.ErrorMsg = ErrorMsg & StringTable.ReadString(968785) & ListSamples.Quote(StringTable.ReadString(5809), False) & StringTable.ReadString(968798) & ListSamples.Quote(StringTable.ReadString(5785), False) & StringTable.ReadString(968825)
              Answer = MessageBox.Show(ErrorMsg, StringTable.ReadString(968852), MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
              If Answer = DialogResult.Cancel Then
                ErrorMsg = StringTable.ReadString(1215940)
                GoTo TheExit
              End If
            End If
          End If

          StyleMapper.AppendLine(PFrm.RichTextBox_Notes, StringTable.ReadString(1216009) & NewPrimary.Title)
          AppHost.Forms.GetActiveForm().OpenFileByFileName(NewPrimary.Title, True)
          ' Status holds the primary's non-empty row count and is later the first bound of its
          ' value array.
          NewPrimary.Status = ProcDataHelpers.GetNonEmptyRowCount()
          VarList = Trim(CStr(NewPanelType(2).V(0)))
          ' Ordinal receives the number of non-key variables listed in entry 2, and Coefficients
          ' the factors for them.
          ProcDataHelpers.InitializeFactors(VarList, 0, 0, NewPrimary.Ordinal, NewPrimary.Coefficients)
          ' Room for five keys, used from index 1; Extent counts only the key slots that were
          ' filled.
          ReDim NewPrimary.Terms(5)
          For j As Integer = 6 To 14 Step 2
            ProcDataHelpers.InitializeFactors(Trim(CStr(NewPanelType(j).V(0))), 0, 0, FactorCount, ObsDataType)
            If FactorCount > 0 Then
              NewPrimary.Extent = NewPrimary.Extent + 1
              ' Only the first factor parsed from each key field becomes a key term.
              NewPrimary.Terms(NewPrimary.Extent) = CType(ObsDataType(1).Clone(), Factors.FactorType)
            End If
          Next
          ' Revision leaves ten spare factor slots beyond the real columns; Weight is the real
          ' column count, keys first. With 2 keys and 3 variables, Weight is 5 and Revision 15.
          NewPrimary.Revision = NewPrimary.Extent + NewPrimary.Ordinal + 10
          NewPrimary.Weight = NewPrimary.Ordinal + NewPrimary.Extent
          ReDim NewPrimary.Factors(NewPrimary.Revision)
          ReDim NewPrimary.Variables(NewPrimary.Weight)
          ' Every factor slot first gets a placeholder name; slots 1 to Weight are then
          ' overwritten with keys followed by variables.
          For j As Integer = 1 To NewPrimary.Revision
            NewPrimary.Factors(j).VarName = StringTable.ReadString(2922) & j
          Next
          For j As Integer = 1 To NewPrimary.Extent
            NewPrimary.Factors(j) = CType(NewPrimary.Terms(j).Clone(), Factors.FactorType)
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, NewPrimary.Terms(j).Var.VarNo, NewPrimary.Variables(j))
          Next
          For j As Integer = 1 To NewPrimary.Ordinal
            NewPrimary.Factors(j + NewPrimary.Extent) = CType(NewPrimary.Coefficients(j).Clone(), Factors.FactorType)
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, NewPrimary.Coefficients(j).Var.VarNo, NewPrimary.Variables(j + NewPrimary.Extent))
          Next

          ReDim PrimaryUse(NewPrimary.Weight)
          ReDim SecondaryUse(NewPrimary.Weight)
          ' After this loop each column's name is Name & original & Path; its old name is kept in
          ' SecondaryUse for rewriting references.
          For j As Integer = 1 To NewPrimary.Weight
            SecondaryUse(j) = NewPrimary.Variables(j).Name
            NewPrimary.Variables(j).Name = NewPrimary.Name & NewPrimary.Variables(j).Name & NewPrimary.Path
            PrimaryUse(j) = UCase(NewPrimary.Variables(j).Name)
          Next
          ' Each of the first Ordinal entries is made unique against the whole PrimaryUse list,
          ' and its result is written back so later entries are checked against it.
          For j As Integer = NewPrimary.Ordinal To 1 Step -1
            ProcDataHelpers.MakeUniqueName(NewPrimary.Variables(j).Name, j, False, NewPrimary.Weight, PrimaryUse, False)
            PrimaryUse(j) = UCase(NewPrimary.Variables(j).Name)
          Next
          ' Every renamed column's old name is replaced with its new one inside all other columns'
          ' Transform and Filter expressions, which takes Weight squared calls.
          For j As Integer = 1 To NewPrimary.Weight
            For k As Integer = 1 To NewPrimary.Weight
              If j <> k Then
                FilterEvaluator.ReplaceVariableReferences(SecondaryUse(j), NewPrimary.Variables(j).Name, NewPrimary.Variables(k).Transform)
                FilterEvaluator.ReplaceVariableReferences(SecondaryUse(j), NewPrimary.Variables(j).Name, NewPrimary.Variables(k).Filter)
              End If
            Next
          Next
          PathHelper.SplitFileName(NewPrimary.Title, NewPrimary.Module, NewPrimary.Signature)
          ' Grouping flags, filter combine type, advanced filter and label lists are taken from
          ' the active form while the primary is open; only the combine type and label lists are
          ' used in the merge.
          NewPrimary.IsOptimized = AppHost.Forms.GetActiveForm()._groupByDefinition.IsOptimized
          NewPrimary.IsChecked = AppHost.Forms.GetActiveForm()._groupByDefinition.IsChecked
          NewPrimary.Scope = AppHost.Forms.GetActiveForm()._groupByDefinition.Filter.ConditionCombineType
          ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Ten, 1, FilterInfo)
          NewPrimary.Comment = FilterInfo.AdvancedFilter
          With NewPrimary
            .Location = CType(AppHost.Forms.GetActiveForm()._exportOptions.Clone(), AppEnums.ExportOptions)
          End With
          ' Values must be copied now, since opening the secondary replaces the sheet being read.
          BuildValueTable(NewPrimary)
          If ErrorFound Then GoTo TheExit

          'now the secondary file
          StyleMapper.AppendLine(PFrm.RichTextBox_Notes, StringTable.ReadString(1216070) & NewSecondary.Title)
          AppHost.Forms.GetActiveForm().OpenFileByFileName(NewSecondary.Title, True)
          NewSecondary.Status = ProcDataHelpers.GetNonEmptyRowCount()
          VarList = Trim(CStr(NewPanelType(4).V(0)))
          ProcDataHelpers.InitializeFactors(VarList, 0, 0, NewSecondary.Ordinal, NewSecondary.Coefficients)
          ReDim NewSecondary.Terms(5)
          ' Secondary keys come from the odd slots; with the pair check above, the secondary
          ' Extent always equals the primary Extent.
          For j As Integer = 7 To 15 Step 2
            ProcDataHelpers.InitializeFactors(Trim(CStr(NewPanelType(j).V(0))), 0, 0, FactorCount, ObsDataType)
            If FactorCount > 0 Then
              NewSecondary.Extent = NewSecondary.Extent + 1
              NewSecondary.Terms(NewSecondary.Extent) = CType(ObsDataType(1).Clone(), Factors.FactorType)
            End If
          Next
          ' Only five spare slots here. Secondary key columns are not renamed or written out,
          ' since the output reuses the primary's key columns.
          NewSecondary.Revision = NewSecondary.Extent + NewSecondary.Ordinal + 5
          NewSecondary.Weight = NewSecondary.Ordinal + NewSecondary.Extent
          ReDim NewSecondary.Factors(NewSecondary.Revision)
          ReDim NewSecondary.Variables(NewSecondary.Ordinal)
          For j As Integer = 1 To NewSecondary.Revision
            NewSecondary.Factors(j).VarName = StringTable.ReadString(2922) & j
          Next
          For j As Integer = 1 To NewSecondary.Extent
            NewSecondary.Factors(j) = CType(NewSecondary.Terms(j).Clone(), Factors.FactorType)
          Next
          For j As Integer = 1 To NewSecondary.Ordinal
            NewSecondary.Factors(j + NewSecondary.Extent) = CType(NewSecondary.Coefficients(j).Clone(), Factors.FactorType)
            ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, NewSecondary.Coefficients(j).Var.VarNo, NewSecondary.Variables(j))
          Next

          ' Preserve keeps the primary's names and adds one slot per secondary variable, so those
          ' names are checked for uniqueness against all primary columns. With primary Weight 5
          ' and 2 secondary variables, slots 6 and 7 are added.
          ReDim Preserve PrimaryUse(NewPrimary.Weight + NewSecondary.Ordinal)
          ReDim SecondaryUse(NewSecondary.Ordinal)
          For j As Integer = 1 To NewSecondary.Ordinal
            SecondaryUse(j) = NewSecondary.Variables(j).Name
            NewSecondary.Variables(j).Name = NewSecondary.Name & NewSecondary.Variables(j).Name & NewSecondary.Path
            ' Placeholder names fill the new slots until MakeUniqueName below replaces them one by
            ' one from the end.
            PrimaryUse(NewPrimary.Weight + j) = UCase(StringTable.ReadString(2922) & j)
          Next
          For j As Integer = NewSecondary.Ordinal To 1 Step -1
            ProcDataHelpers.MakeUniqueName(NewSecondary.Variables(j).Name, NewPrimary.Weight + j, False, NewPrimary.Weight + NewSecondary.Ordinal, PrimaryUse, False)
            PrimaryUse(NewPrimary.Weight + j) = UCase(NewSecondary.Variables(j).Name)
          Next
          For j As Integer = 1 To NewSecondary.Ordinal
            For k As Integer = 1 To NewSecondary.Ordinal
              If j <> k Then
                FilterEvaluator.ReplaceVariableReferences(SecondaryUse(j), NewSecondary.Variables(j).Name, NewSecondary.Variables(k).Transform)
                FilterEvaluator.ReplaceVariableReferences(SecondaryUse(j), NewSecondary.Variables(j).Name, NewSecondary.Variables(k).Filter)
              End If
            Next
          Next
          PathHelper.SplitFileName(NewSecondary.Title, NewSecondary.Module, NewSecondary.Signature)
          ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Ten, 1, FilterInfo)
          NewSecondary.Comment = FilterInfo.AdvancedFilter
          With NewSecondary
            .Location = CType(AppHost.Forms.GetActiveForm()._exportOptions.Clone(), AppEnums.ExportOptions)
          End With
          BuildValueTable(NewSecondary)
          If ErrorFound Then GoTo TheExit

          'now the combined file
          StyleMapper.AppendLine(PFrm.RichTextBox_Notes, StringTable.ReadString(1216131) & NewCombine.Title)
          ' The combined sheet is prepared on the active form before its layout is built.
          AppHost.Forms.GetActiveForm().FileSubs(0)
          ' Output rows follow the primary: its row count and key count carry over, with both
          ' files' variables after the keys.
          NewCombine.Status = NewPrimary.Status
          NewCombine.Extent = NewPrimary.Extent
          NewCombine.Ordinal = NewPrimary.Ordinal + NewSecondary.Ordinal
          NewCombine.Revision = NewCombine.Extent + NewCombine.Ordinal + 10
          ReDim NewCombine.Factors(NewCombine.Revision)
          ReDim NewCombine.Variables(NewCombine.Revision)
          For j As Integer = 1 To NewCombine.Revision
            NewCombine.Factors(j).VarName = StringTable.ReadString(2922) & j
          Next
          ' Columns are laid out as primary keys, primary variables, then secondary variables;
          ' with 2 keys, 3 primary and 2 secondary variables, Weight ends at 7.
          i = 0
          For j As Integer = 1 To NewPrimary.Extent
            i = i + 1
            NewCombine.Factors(i) = CType(NewPrimary.Terms(j).Clone(), Factors.FactorType)
            NewCombine.Variables(i) = CType(NewPrimary.Variables(i).Clone(), AppEnums.VarInfoType)
          Next
          For j As Integer = 1 To NewPrimary.Ordinal
            i = i + 1
            NewCombine.Factors(i) = CType(NewPrimary.Coefficients(j).Clone(), Factors.FactorType)
            NewCombine.Variables(i) = CType(NewPrimary.Variables(i).Clone(), AppEnums.VarInfoType)
          Next
          For j As Integer = 1 To NewSecondary.Ordinal
            i = i + 1
            NewCombine.Factors(i) = CType(NewSecondary.Coefficients(j).Clone(), Factors.FactorType)
            NewCombine.Variables(i) = CType(NewSecondary.Variables(j).Clone(), AppEnums.VarInfoType)
          Next
          NewCombine.Weight = i

          ' On success control skips TheExit; on failure the message set by MergeDataSets is shown
          ' there.
          MergeDataSets(NewPrimary, NewSecondary, NewCombine)
          If Not MergeFailed Then
            GoTo CleanUp
          End If
        End If
      End If

' Reached on validation failure, user cancel, a failed value read or a failed merge; ErrorMsg
' holds the reason.
TheExit:
      RangeSolver.ShowDefaultCursor()
      SeriesModule.ShowFatalMessage(ErrorMsg)
      GoTo CleanUp

CleanUp:
      AppHost.Forms.GetActiveForm()._zoomChangingFlag = False
      RangeSolver.ShowDefaultCursor()
      Exit Sub

ErrorTrap:
      RangeSolver.ShowDefaultCursor()
      SeriesModule.ShowErrorMessage()
      Resume CleanUp

    End Sub

    ''' <summary>
    ''' Copies every column of the active sheet into Info.Values, indexed (row, column) from 1,
    ''' using Info.Status rows and Info.Weight columns. Info.Factors must already hold the column
    ''' numbers, keys first.
    ''' </summary>
    Public Sub BuildValueTable(ByRef Info As DerivativeConstants.CalcSettings)

      Dim e, g, i As Integer

      Try
        ' Each Literal is a reusable cell address; only its Row changes in the loop below.
        ReDim Info.Literals(Info.Weight)
        For e = 1 To Info.Weight
          Info.Literals(e).VarNo = Info.Factors(e).Var.VarNo
          Info.Literals(e).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
        Next

        ReDim Info.Values(Info.Status, Info.Weight)
        For g = 1 To Info.Status
          ' The UI is pumped every 100 rows and on the last one so it stays responsive during long
          ' reads.
          If g Mod 100 = 0 Or g = Info.Status Then
            Application.DoEvents()
          End If
          For i = 1 To Info.Weight
            Info.Literals(i).Row = g
            Info.Values(g, i) = ProcDataHelpers.GetSheetValue(Info.Literals(i))
          Next
        Next
      Catch ex As Exception
        ' Errors are not thrown on; the caller checks ErrorFound after the call.
        ErrorMsg = StringTable.ReadString(1216186) & Info.Title & StringTable.ReadString(201514)
        ErrorFound = True
      End Try

    End Sub

    ''' <summary>
    ''' Writes the joined rows onto the active sheet, sets up columns, labels and filters, saves the
    ''' result and appends a summary to the notes. Each primary row is compared with every secondary
    ''' row, so one primary row can produce several output rows. PrimaryFlags and SecondaryFlags
    ''' track rows per input: 0 means not written, 1 written, and 2 means a secondary row with an
    ''' empty key.
    ''' </summary>
    Public Sub MergeDataSets(ByRef Primary As DerivativeConstants.CalcSettings, ByRef Secondary As DerivativeConstants.CalcSettings, ByRef Combined As DerivativeConstants.CalcSettings)

      Dim PrimaryMatches As Integer
      Dim SecondaryMatches As Integer
      Dim Value As Values.ValueType
      Dim NullCount As Integer
      Dim PrimaryFlags() As Integer
      Dim PrimaryKeys(), SecondaryKeys() As Object
      Dim SecondaryFlags() As Integer
      Dim RowCount As Integer
      Dim KeysMatch As Boolean
      Dim KeyMatches As Integer
      Dim TotalCols As Integer
      Dim Found As Integer
      Dim Notes As String
      Dim PrimaryEmpty, SecondaryEmpty As Integer
      Dim PrimaryRow(), SecondaryRow(), OutRow() As Object
      Dim NewName As String
      Dim LabelText As String

      Try
        ReDim PrimaryFlags(Primary.Status)
        ReDim SecondaryFlags(Secondary.Status)
        ReDim Combined.Literals(Combined.Weight)
        For j As Integer = 1 To Combined.Weight
          Combined.Literals(j).VarNo = Combined.Factors(j).Var.VarNo
          Combined.Literals(j).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
        Next

        ' Columns are made available for all Weight output columns before any cell is written.
        AppHost.Forms.GetActiveForm().EnsureColumnCapacity(Combined.Weight, 256)
        ReDim PrimaryKeys(Primary.Extent)
        ' Equals Combined.Weight when the layout comes from ImportPanels.
        TotalCols = Primary.Weight + Secondary.Ordinal
        Value.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
        RowCount = 0

        ' The primary's label lists replace the active form's lists; the secondary's lists are
        ' renamed and appended after them.
        If Primary.Location.Count > 0 Then
          AppHost.Forms.GetActiveForm()._exportOptions = CType(Primary.Location.Clone(), AppEnums.ExportOptions)
        End If

        If Secondary.Location.Count > 0 Then
          For j As Integer = 1 To Secondary.Location.Count
            ' A list name clashing with an existing label is suffixed again and again until it is
            ' unique. Any secondary variable whose ValueLabel, without its first five characters
            ' and trailing character, names that list is pointed at the new name in both Combined
            ' and Secondary.
            Do While LabelFormatter.HasDuplicateLabelName(0, Secondary.Location.Lists(j).Name)
              NewName = Secondary.Location.Lists(j).Name & StringTable.ReadString(295249)
              For k As Integer = 1 To Secondary.Ordinal
                If InStr(Secondary.Variables(k).ValueLabel, Secondary.Location.Lists(j).Name) <> 0 Then
                  If UCase(Left(Secondary.Variables(k).ValueLabel, 5)) = StringTable.ReadString(487371) Then
                    LabelText = Right(Secondary.Variables(k).ValueLabel, Secondary.Variables(k).ValueLabel.Length - 5)
                    If Right(LabelText, 1) = StringTable.ReadString(37224) Then
                      LabelText = Left(LabelText, LabelText.Length - 1)
                    End If
                    If UCase(LabelText) = UCase(Secondary.Location.Lists(j).Name) Then
                      Combined.Variables(Primary.Weight + k).ValueLabel = StringTable.ReadString(387714) & NewName & StringTable.ReadString(37224)
                      Secondary.Variables(k).ValueLabel = Combined.Variables(Primary.Weight + k).ValueLabel
                    End If
                  End If
                End If
              Next
              Secondary.Location.Lists(j).Name = NewName
            Loop
          Next

          AppHost.Forms.GetActiveForm()._exportOptions.Count += Secondary.Location.Count
          ReDim Preserve AppHost.Forms.GetActiveForm()._exportOptions.Lists(AppHost.Forms.GetActiveForm()._exportOptions.Count)
          For j As Integer = 1 To Secondary.Location.Count
            AppHost.Forms.GetActiveForm()._exportOptions.Lists(Primary.Location.Count + j) = CType(Secondary.Location.Lists(j).Clone(), AppEnums.ValueLabelListType)
          Next
        End If

        ' The grid-loaded flag is held False and the zoom flag True while column settings are
        ' applied; both are restored further down.
        AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = False
        AppHost.Forms.GetActiveForm()._zoomChangingFlag = True

        ' All columns get the SettingKey.Zero field first, before the second pass sets the other
        ' fields, cell types and filters per column.
        For j As Integer = 1 To Combined.Weight
          ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Zero, j, Combined.Variables(j))
        Next
        For j As Integer = 1 To Combined.Weight
          ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Minus2, j, Combined.Variables(j))
          ProcDataHelpers.ApplyColumnCellType(j, True)
          ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Nine, j, Combined.Variables(j))
          FilterEvaluator.RestoreFilter(j, AppHost.Forms.GetActiveForm()._groupByDefinition.Filter, False)
        Next

        ' The two advanced filters are joined with Values.SecondaryText when both are set;
        ' otherwise whichever one is set is used alone.
        FilterInfo.AdvancedFilter = Primary.Comment
        If FilterInfo.AdvancedFilter <> "" Then
          If Secondary.Comment <> "" Then FilterInfo.AdvancedFilter = FilterInfo.AdvancedFilter & Values.SecondaryText & Secondary.Comment
        Else
          FilterInfo.AdvancedFilter = Secondary.Comment
        End If
        If FilterInfo.AdvancedFilter <> "" Then
          ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Ten, 1, FilterInfo)
          FilterEvaluator.RestoreFilter(1, AppHost.Forms.GetActiveForm()._groupByDefinition.Filter, True)
          AppHost.Forms.GetActiveForm().SetHeaderRowVisible(True)
        End If

        ' Combined.Variables is shrunk to one element here, after every column has been set up.
        ReDim Combined.Variables(0)
        InputParser.ProcessPendingUpdates()
        AppHost.Forms.GetActiveForm()._groupByDefinition.IsApplied = False
        AppHost.Forms.GetActiveForm()._groupByDefinition.IsUpdatePending = False
        ' Grouping is reset and takes the primary's combine type before the filter is applied
        ' again.
        AppHost.Forms.GetActiveForm()._groupByDefinition.Filter.ConditionCombineType = Primary.Scope
        Dim Applied As Boolean = FilterEvaluator.ApplyFilter(False, True)
        AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = True

        ' Status text is updated on rows 1, 101, 201, ... and on the last row.
        For PRow As Integer = 1 To Primary.Status
          If PRow Mod 100 = 1 Or PRow = Primary.Status Then
            ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1216215) & PRow, False, True)
          End If
          ' OutRow is cleared for each primary row, so secondary columns stay empty unless a match
          ' fills them.
          ReDim PrimaryRow(Primary.Revision)
          ReDim OutRow(TotalCols)
          NullCount = 0
          Found = 0
          Value.Row = PRow
          For j As Integer = 1 To Primary.Weight
            Value.VarNo = j
            PrimaryRow(j) = Primary.Values(PRow, j)
            If PrimaryRow(j) Is Nothing Then
              NullCount = NullCount + 1
            End If
            OutRow(j) = PrimaryRow(j)
          Next

          ' A primary row whose values are all Nothing is skipped and produces no output.
          If NullCount < Primary.Weight Then
            For j As Integer = 1 To Primary.Extent
              PrimaryKeys(j) = PrimaryRow(j)
            Next

            ' Matching has no early exit: every secondary row with equal keys writes another
            ' output row holding the same primary values.
            For SRow As Integer = 1 To Secondary.Status
              ReDim SecondaryRow(Secondary.Revision)
              ReDim SecondaryKeys(Secondary.Extent)
              Value.Row = SRow
              For j As Integer = 1 To Secondary.Weight
                Value.VarNo = j
                SecondaryRow(j) = Secondary.Values(SRow, j)
                If SecondaryRow(j) Is Nothing Then
                  ' This count carries on from the primary row's count and is not used after this
                  ' point.
                  NullCount = NullCount + 1
                End If
              Next

              KeyMatches = 0
              For j As Integer = 1 To Secondary.Extent
                SecondaryKeys(j) = SecondaryRow(j)
                PrimaryEmpty = 0
                ' A primary key counts as empty when it is a zero-length string, or a non-string
                ' whose CStr result equals Nothing.
                If VarType(PrimaryKeys(j)) = VariantType.String Then
                  If Len(PrimaryKeys(j)) = 0 Then
                    PrimaryEmpty = 1
                  End If
                ElseIf CStr(PrimaryKeys(j)) = Nothing Then
                  PrimaryEmpty = 1
                End If
                SecondaryEmpty = 0
                ' A secondary key counts as empty when it is a zero-length string or exactly
                ' -1.7E+308; such rows get flag 2 and are never written in the unmatched pass.
                If VarType(SecondaryKeys(j)) = VariantType.String Then
                  If Len(SecondaryKeys(j)) = 0 Then
                    SecondaryEmpty = 1
                    SecondaryFlags(SRow) = 2
                  End If
                ElseIf SecondaryKeys(j) = -1.7E+308 Then
                  SecondaryEmpty = 1
                  SecondaryFlags(SRow) = 2
                End If
                ' Empty keys never match, even when both sides are empty; comparison uses the
                ' secondary key's data type.
                If PrimaryEmpty = 0 And SecondaryEmpty = 0 Then
                  KeysMatch = DuplicateChecker.ValuesEqual(Secondary.Terms(j).Var.DataType, PrimaryKeys(j), SecondaryKeys(j))
                Else
                  KeysMatch = False
                End If
                If Not KeysMatch Then
                  Exit For
                End If
                KeyMatches = KeyMatches + 1
              Next

              ' All keys must match in order; the first mismatch leaves KeyMatches short of
              ' Extent.
              If KeyMatches = Secondary.Extent Then
                Found = 1
                PrimaryFlags(PRow) = 1
                SecondaryFlags(SRow) = 1
                RowCount = RowCount + 1
                For j As Integer = 1 To Secondary.Ordinal
                  OutRow(Primary.Weight + j) = SecondaryRow(Secondary.Extent + j)
                Next
                ' Rows are added in steps of 1000 before each write at RowCount.
                AppHost.Forms.GetActiveForm().EnsureRowCapacity(RowCount, 1000)
                For j As Integer = 1 To TotalCols
                  ProcDataHelpers.WriteActiveSheetCell(OutRow(j), RowCount, j)
                Next
              End If
            Next

            ' When the include flag at panel entry 19 is non-zero, an unmatched primary row is
            ' still written, with its secondary columns left empty.
            If Found = 0 And Combined.MinLine <> 0 Then
              RowCount = RowCount + 1
              AppHost.Forms.GetActiveForm().EnsureRowCapacity(RowCount, 1000)
              For j As Integer = 1 To TotalCols
                ProcDataHelpers.WriteActiveSheetCell(OutRow(j), RowCount, j)
              Next
              PrimaryFlags(PRow) = 1
            End If
          End If
        Next

        ' When the include flag at panel entry 20 is non-zero, secondary rows left at flag 0 are
        ' written with their keys in the key columns and primary variable columns empty.
        If Combined.MaxLine <> 0 Then
          ' OutRow is cleared once, before the loop; each row rewrites the key and secondary
          ' columns, and the primary columns stay empty.
          ReDim OutRow(TotalCols)
          For SRow As Integer = 1 To Secondary.Status
            If SecondaryFlags(SRow) = 0 Then
              ReDim SecondaryRow(Secondary.Revision)
              ReDim SecondaryKeys(Secondary.Extent)
              Value.Row = SRow
              NullCount = 0
              For j As Integer = 1 To Secondary.Weight
                Value.VarNo = j
                SecondaryRow(j) = Secondary.Values(SRow, j)
                If SecondaryRow(j) Is Nothing Then
                  NullCount = NullCount + 1
                End If
              Next
              ' The row is skipped only if all of its Weight values are Nothing.
              If NullCount < Secondary.Extent + Secondary.Ordinal Then
                RowCount = RowCount + 1
                For j As Integer = 1 To Secondary.Extent
                  OutRow(j) = SecondaryRow(j)
                Next
                For j As Integer = 1 To Secondary.Ordinal
                  OutRow(Primary.Weight + j) = SecondaryRow(Secondary.Extent + j)
                Next
                AppHost.Forms.GetActiveForm().EnsureRowCapacity(RowCount, 1000)
                For j As Integer = 1 To TotalCols
                  ProcDataHelpers.WriteActiveSheetCell(OutRow(j), RowCount, j)
                Next
                SecondaryFlags(SRow) = 1
              End If
            End If
          Next
        End If

        AppHost.Forms.GetActiveForm().ResizeRowsColsAuto(1, False)
        ' The output title becomes the current file name, and the prompt is turned off before
        ' saving.
        GlobalSettings.CurrentFileInfoType.Name(0) = Combined.Title
        GlobalSettings.CurrentDataSetInfo.ShowPrompt = False
        Dim SaveResult As Short = AppHost.Forms.GetActiveForm().HandleSaveRequest(AppEnums.ExportTarget.Running)
        AppHost.Forms.GetActiveForm()._zoomChangingFlag = False

        ' Match counts include unmatched rows written through the include flags, since those rows
        ' are also set to 1.
        For j As Integer = 1 To Primary.Status
          If PrimaryFlags(j) = 1 Then
            PrimaryMatches = PrimaryMatches + 1
          End If
        Next
        For j As Integer = 1 To Secondary.Status
          If SecondaryFlags(j) = 1 Then
            SecondaryMatches = SecondaryMatches + 1
          End If
        Next

        ' The summary lists title, key count, variable count and written-row count for each input,
        ' then the output's title, column count and non-empty row count.
        Notes = StringTable.ReadString(1216248)
        Notes &= StringTable.ReadString(1216331)
        Notes = Notes & StringTable.ReadString(1216360) & Primary.Title & StringTable.ReadString(199251)
        Notes = Notes & StringTable.ReadString(1216367) & Primary.Extent & StringTable.ReadString(199251)
        Notes = Notes & StringTable.ReadString(1216406) & Primary.Ordinal & StringTable.ReadString(199251)
        Notes = Notes & StringTable.ReadString(1216443) & PrimaryMatches & StringTable.ReadString(199251)
        Notes &= StringTable.ReadString(1216466)
        Notes = Notes & StringTable.ReadString(1216360) & Secondary.Title & StringTable.ReadString(199251)
        Notes = Notes & StringTable.ReadString(1216367) & Secondary.Extent & StringTable.ReadString(199251)
        Notes = Notes & StringTable.ReadString(1216406) & Secondary.Ordinal & StringTable.ReadString(199251)
        Notes = Notes & StringTable.ReadString(1216443) & SecondaryMatches & StringTable.ReadString(199251)
        Notes &= StringTable.ReadString(1216499)
        Notes = Notes & StringTable.ReadString(1216360) & Combined.Title & StringTable.ReadString(199251)
        Notes = Notes & StringTable.ReadString(1216542) & Combined.Weight & StringTable.ReadString(199251)
        Notes = Notes & StringTable.ReadString(1216577) & ProcDataHelpers.GetNonEmptyRowCount() & StringTable.ReadString(199251)

        StyleMapper.AppendLine(PFrm.RichTextBox_Notes, Notes)
        ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1216602), False, False)
      Catch ex As Exception
        ' Any failure during the merge is reported through MergeFailed and ErrorMsg, and the zoom
        ' flag is reset here because CleanUp in ImportPanels is not reached.
        ErrorMsg = StringTable.ReadString(1216677)
        MergeFailed = True
        AppHost.Forms.GetActiveForm()._zoomChangingFlag = False
      End Try

    End Sub

  End Class

End Namespace
