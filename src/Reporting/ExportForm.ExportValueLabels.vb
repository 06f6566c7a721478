' Prepares the active form's value-label lists for export, then writes them as numbered worksheet
' parts or as one data file. Each existing list, and each variable holding inline value/label
' pairs, gets a pair of extra variable slots after the regular variables: one for values and one
' for labels. Each slot's Level is widened to its longest entry. SecondaryCount counts the
' appended slots, so the current pair is always at _variableCount+SecondaryCount-1 and
' _variableCount+SecondaryCount. Errors and limits are reported only through HasFailed.
Namespace Reporting
Partial Friend NotInheritable Class ExportForm
  Inherits Form


  ''' <summary>
  ''' toWorksheets selects a multi-part worksheet export instead of a single WriteDataFile call.
  ''' </summary>
  Friend Sub ExportValueLabels(fileName As String, toWorksheets As Boolean)
    Dim addedLists As Int32
    Dim partFileName As String
    Dim textLength As Int32
    Dim uniqueName, labelText As String
    Dim labelSource As AppEnums.ValueLabelSource
    Dim labelValue As Object
    Dim listIndex, refIndex, valueIndex, labelIndex, varIndex, newValueIndex, newLabelIndex, partIndex As Int32
    Dim ex As Exception
    Try
      ' RowCount is checked here on entry and again below, because the lists can raise it.
      If toWorksheets And RowCount > 16384 Then
        MsgBox(StringTable.ReadString(387491))
        HasFailed = True
        Exit Sub
      End If
      SecondaryCount = 0
      ' Lists are indexed from 1, so slot 0 is unused; the array grows later as inline lists are
      ' added.
      ReDim _valueLabelLists(AppHost.ActiveDataFactory.GetActiveForm().ValueLabelData.ListCount)
      For listIndex = 1 To AppHost.ActiveDataFactory.GetActiveForm().ValueLabelData.ListCount
        SecondaryCount = SecondaryCount + 2
        _valueLabelLists(listIndex) = CType(AppHost.ActiveDataFactory.GetActiveForm().ValueLabelData.Lists(listIndex).Clone(), AppEnums.ValueLabelListType)
        If FileSettings.Type = Values._FileList.RENLEVO_S0 Or FileSettings.Type = Values._FileList.RENLEVO_S0z Then
          ' For these file types, RowCount must hold the longest list: a RowCount of 50 and a list
          ' of 80 entries raises RowCount to 80.
          If _valueLabelLists(listIndex).NumValueLabels > RowCount Then RowCount = _valueLabelLists(listIndex).NumValueLabels
        End If
        ' With 10 variables, the first list fills slots 11 (values) and 12 (labels), and the
        ' second fills 13 and 14.
        ReDim Preserve _variables(_variableCount + SecondaryCount)
        _variables(_variableCount + SecondaryCount - 1).Name2 = AppHost.ActiveDataFactory.GetActiveForm().ValueLabelData.Lists(listIndex).Name
        ' The second argument is the last slot filled before this pair, which is 10 for the first
        ' list in the example above.
        uniqueName = Me.MakeUniqueName(_valueLabelLists(listIndex).Name & StringTable.ReadString(387699), _variableCount + SecondaryCount - 2)
        ' If the name had to change, every original variable whose tooltip names this list
        ' (case-insensitive) is pointed at the new name, so its reference still resolves after
        ' export.
        If _variables(_variableCount + SecondaryCount - 1).Name2 <> uniqueName Then
          For refIndex = 1 To _variableCount
            If _variables(refIndex).Tooltip <> "" Then
              labelSource = LabelFormatter.ParseLabelReference(_variables(refIndex).Tooltip, labelText)
              If labelSource = AppEnums.ValueLabelSource.Descending Then
                If UCase(labelText) = UCase(_variables(_variableCount + SecondaryCount - 1).Name2) Then _variables(refIndex).Tooltip = StringTable.ReadString(387714) & uniqueName & StringTable.ReadString(37224)
              End If
            End If
          Next refIndex
          _variables(_variableCount + SecondaryCount - 1).Name2 = uniqueName
        End If
        _variables(_variableCount + SecondaryCount - 1).Tooltip = ""
        _variables(_variableCount + SecondaryCount - 1).Caption = ""
        _variables(_variableCount + SecondaryCount - 1).Style = Values.ProcessingOption.Primary
        ' Level ends at the length of the longest value text in the list.
        For valueIndex = 1 To _valueLabelLists(listIndex).NumValueLabels
          labelValue = _valueLabelLists(listIndex).Values(valueIndex)
          textLength = Len(labelValue)
          If textLength > _variables(_variableCount + SecondaryCount - 1).Level Then _variables(_variableCount + SecondaryCount - 1).Level = textLength
        Next valueIndex
        _variables(_variableCount + SecondaryCount).Name2 = Me.MakeUniqueName(_valueLabelLists(listIndex).Name & StringTable.ReadString(387725), _variableCount + SecondaryCount - 2)
        _variables(_variableCount + SecondaryCount).Tooltip = ""
        _variables(_variableCount + SecondaryCount).Caption = ""
        _variables(_variableCount + SecondaryCount).Style = Values.ProcessingOption.Primary
        ' The label widths are read from the active form's list rather than from the local array.
        For labelIndex = 1 To AppHost.ActiveDataFactory.GetActiveForm().ValueLabelData.Lists(listIndex).NumValueLabels
          labelValue = AppHost.ActiveDataFactory.GetActiveForm().ValueLabelData.Lists(listIndex).Labels(labelIndex)
          textLength = Len(labelValue)
          If textLength > _variables(_variableCount + SecondaryCount).Level Then _variables(_variableCount + SecondaryCount).Level = textLength
        Next
      Next listIndex
      ' This second pass covers only the original variables. A tooltip that parses as Ascending
      ' holds inline pairs and becomes a new list stored after the active form's lists. Any other
      ' tooltip is reduced to its parsed label text.
      For varIndex = 1 To _variableCount
        If _variables(varIndex).Tooltip <> "" Then
          labelSource = LabelFormatter.ParseLabelReference(_variables(varIndex).Tooltip, labelText)
          If labelSource = AppEnums.ValueLabelSource.Ascending Then
            addedLists = addedLists + 1
            SecondaryCount = SecondaryCount + 2
            ReDim Preserve _variables(_variableCount + SecondaryCount)
            ReDim Preserve _valueLabelLists(AppHost.ActiveDataFactory.GetActiveForm().ValueLabelData.ListCount + addedLists)
            With _valueLabelLists(AppHost.ActiveDataFactory.GetActiveForm().ValueLabelData.ListCount + addedLists)
              ' The parsed pair count becomes the length of the new list.
              .NumValueLabels = LabelFormatter.ParseLabelPairs(labelText, .Values, .Labels, False)
              If FileSettings.Type = Values._FileList.RENLEVO_S0 Or FileSettings.Type = Values._FileList.RENLEVO_S0z Then
                If .NumValueLabels > RowCount Then RowCount = .NumValueLabels
              End If
              _variables(_variableCount + SecondaryCount - 1).Name2 = Me.MakeUniqueName(_variables(varIndex).Name2 & StringTable.ReadString(387699), _variableCount + SecondaryCount - 2)
              ' The variable now refers to its new values column by name.
              _variables(varIndex).Tooltip = _variables(_variableCount + SecondaryCount - 1).Name2
              _variables(_variableCount + SecondaryCount - 1).Tooltip = ""
              _variables(_variableCount + SecondaryCount - 1).Caption = ""
              ' Starting at 8 makes these columns at least 8 wide; longer entries widen them
              ' further.
              _variables(_variableCount + SecondaryCount - 1).Level = 8
              _variables(_variableCount + SecondaryCount - 1).Style = Values.ProcessingOption.Secondary
              For newValueIndex = 1 To _valueLabelLists(AppHost.ActiveDataFactory.GetActiveForm().ValueLabelData.ListCount + addedLists).NumValueLabels
                labelValue = _valueLabelLists(AppHost.ActiveDataFactory.GetActiveForm().ValueLabelData.ListCount + addedLists).Values(newValueIndex)
                textLength = Len(labelValue)
                If textLength > _variables(_variableCount + SecondaryCount - 1).Level Then _variables(_variableCount + SecondaryCount - 1).Level = textLength
              Next newValueIndex

              _variables(_variableCount + SecondaryCount).Name2 = Me.MakeUniqueName(_variables(varIndex).Name2 & StringTable.ReadString(387725), _variableCount + SecondaryCount - 2)
              _variables(_variableCount + SecondaryCount).Tooltip = ""
              _variables(_variableCount + SecondaryCount).Caption = ""
              _variables(_variableCount + SecondaryCount).Level = 8
              _variables(_variableCount + SecondaryCount).Style = Values.ProcessingOption.Secondary
              For newLabelIndex = 1 To _valueLabelLists(AppHost.ActiveDataFactory.GetActiveForm().ValueLabelData.ListCount + addedLists).NumValueLabels
                labelValue = _valueLabelLists(AppHost.ActiveDataFactory.GetActiveForm().ValueLabelData.ListCount + addedLists).Labels(newLabelIndex)
                textLength = Len(labelValue)
                If textLength > _variables(_variableCount + SecondaryCount).Level Then _variables(_variableCount + SecondaryCount).Level = textLength
              Next newLabelIndex
            End With
          Else
            _variables(varIndex).Tooltip = labelText
          End If
        End If
      Next varIndex
      ' This check repeats the earlier one because both loops may have raised RowCount.
      If toWorksheets And RowCount > 16384 Then
        MsgBox(StringTable.ReadString(387491))
        HasFailed = True
        Exit Sub
      End If
      If toWorksheets Then
        ' There is one part per 255 slots, rounded up: 16 slots give 1 part and 300 give 2.
        WeightValue = CInt(Math.Ceiling((_variableCount + SecondaryCount) / 255))
        LabelOffset = 0
        ' Part 0 is written to fileName itself, before the numbered parts.
        Call Me.ExportVariables(fileName, 0)
        For partIndex = 1 To WeightValue
          ' The last character of fileName is replaced by the part number, so "bookX" becomes
          ' "book2" for part 2.
          partFileName = Strings.Left(fileName, Len(fileName) - 1) & partIndex
          Call Me.ExportVariables(partFileName, partIndex)
        Next partIndex
      Else
        Call Me.WriteDataFile(fileName)
      End If
    Catch ex
      HasFailed = True
    End Try
  End Sub

End Class
End Namespace
