Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class FilterEditFrmNew
  Inherits Form

#Region "'Variables"
#End Region

  ''' <summary>
  ''' initialize values filter
  ''' </summary>
  Private Sub InitializeDefaults()

    SpinBox2.Value = 4

    '' open values 
    Dim valuesList As ListBox = CheckedItemsList()
    ChartHelpers.SetMultiColumnCount(valuesList, CInt(SpinBox2.Value))

    CheckedItemsList = CType(valuesList, CheckedListBox)
    _isRangeMode = True
  End Sub

  ''' <summary>
  ''' load values filter
  ''' </summary>
  ''' <param name="filter"></param>
  Private Sub LoadFilterValues(filter As AppEnums.FilterConditionType)

    Dim myValue() As String
    Dim maxListed As Double
    Dim i As Integer
    Dim j As Integer
    Dim k As Integer
    Dim idx As Integer
    Dim selectedIdx As Integer
    Dim listIdx As Integer
    Dim allQty As Integer
    Dim startIdx As Integer
    Dim rowsFound As Integer
    Dim valueGrid As Integer
    Dim itemsToAdd() As Object
    Dim itemsToSort() As Object
    Dim aux() As Object
    Dim selectedItems() As Object
    Dim allItems() As Object
    Dim listItems() As Object
    Dim itemRepeated() As Boolean
    Dim itemsToAddQty As Integer
    Dim dataSource As Values.DataKind
    Dim isEmptyValue As Boolean
    Dim addEmptyValue As Boolean
    Dim listItemsStr() As String
    Dim auxStr() As String
    Dim selectedStr() As String
    Dim charListIdx As Integer
    Dim charAuxIdx As Integer
    Dim charSelIdx As Integer


    ' The lists are rebuilt only when _isAdvancedMode is set, for example by ApplyConditionValue.
    ' The flag is cleared at once, so a second call does nothing until the flag is set again.
    If _isAdvancedMode Then
      ReDim myValue(0)
      ' maxListed caps how many distinct data values are listed. Zero means no cap and becomes
      ' Integer.MaxValue, so the later CInt(maxListed) cannot overflow.
      maxListed = GlobalSettings.ActiveFontIndex
      ReDim itemRepeated(0)
      _isAdvancedMode = False

      ' DoEvents lets pending paint messages run before the wait cursor is shown and the load
      ' starts.
      Application.DoEvents()
      Cursor.Current = Cursors.WaitCursor
      If maxListed = 0 Then
        maxListed = Integer.MaxValue
      End If

      '' get grid by variable field
      valueGrid = ProcDataHelpers.FindVariableIndex(filter.VarName)

      '' set the datasource
      If valueGrid = 0 Then
        dataSource = Values.DataKind.Primary
      Else
        dataSource = ProcDataHelpers.ToDataType(valueGrid)
      End If
      _currentValueKind = dataSource

      '' hide the title label
      TitleLabel.Visible = False

      '' clear lists
      CheckedItemsList().Items.Clear()
      ValueComboBox.Items.Clear()
      NameComboBox.Items.Clear()

      Select Case dataSource
        Case Values.DataKind.Primary, Values.DataKind.Tertiary

          '' initialize arrays
          ReDim itemsToAdd(0)
          ReDim selectedItems(0)
          ReDim itemsToSort(0)
          ReDim aux(0)
          ReDim allItems(0)
          ReDim listItems(0)

          '' define the amount of dims
          itemsToAddQty = ProcDataHelpers.GetNonEmptyRowCount()
          If valueGrid > 0 Then
            '' gets the rows count
            rowsFound = ProcDataHelpers.FindLastFilledRow(valueGrid, itemsToAddQty)
          Else
            rowsFound = 0
          End If
          ' When the last filled row comes before the non-empty row count, the rows after it are
          ' blank, so an empty entry is offered. With rowsFound = 0 no rows are read and no empty
          ' entry is added.
          If rowsFound < itemsToAddQty Then
            If rowsFound > 0 Then
              addEmptyValue = True
            End If
            itemsToAddQty = rowsFound
          End If

          '' set the correct dimensions
          ReDim itemsToSort(itemsToAddQty)

          '' assign the values to the temporal array
          For j = 1 To itemsToAddQty
            itemsToSort(j) = ProcDataHelpers.GetCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetActiveSheet(), j, valueGrid)
            If itemsToSort(j) IsNot Nothing Then
              If VarType(itemsToSort(j)) = VariantType.String Then
                ' Strings are trimmed so that " a" and "a" collapse into one value when duplicates
                ' are removed.
                itemsToSort(j) = Trim(CStr(itemsToSort(j)))
              End If
            End If
          Next

          '' sort items
          ArraySorter.SortObjectsInPlace(dataSource, itemsToAddQty, itemsToSort)

          '' set the correct dimensions
          ReDim aux(itemsToAddQty)

          '' load valued filled into an array, in function duplicate values are in removed
          For j = 1 To itemsToAddQty
            ''mark nulls for show them as nulls
            If itemsToSort(j) IsNot Nothing Then
              ' Slot 0 is never filled, so the first item is compared against it. Only
              ' neighbouring duplicates are dropped, so this depends on the sort above. Values are
              ' compared by CStr, so 1 and "1" count as the same. Example: sorted A,A,B gives aux
              ' = A,B and idx = 2.
              If CStr(itemsToSort(j)) <> CStr(itemsToSort(j - 1)) Then
                idx = idx + 1
                aux(idx) = itemsToSort(j)
              End If
            Else
              addEmptyValue = True
            End If
          Next j

          '' filter conditions type 
          If filter.ConditionType = AppEnums.ConditionKind.Range Then
            '' check max items in combo list
            If idx > maxListed Then idx = CInt(maxListed)

            '' load values
            For j = 1 To idx
              '' load lstValues and Filter values
              ValueComboBox.Items.Add(FormatValue(CStr(aux(j))))
              NameComboBox.Items.Add(FormatValue(CStr(aux(j))))
            Next j

            ' Range conditions stop here. The checked list and the empty entry are never filled
            ' for them.
            Exit Sub
          End If

          If filter.ListValues <> "" Then
            '' loads value selected on previous occasions 
            k = SeriesModule.SplitByAnyChar(filter.ListValues, StringTable.ReadString(293509), myValue)
            ReDim itemsToAdd(k)
            If k > 0 Then
              For i = 1 To k
                ''defines the empty value
                If UCase(myValue(i)) = StringTable.ReadString(397736) Then
                  addEmptyValue = True
                  isEmptyValue = True
                ElseIf dataSource = Values.DataKind.Primary Then
                  '' if numerical dont add ""
                  If IsNumeric(myValue(i)) Then
                    ' Numbers are stored as Double so they sort and compare like the numeric cell
                    ' values. Tertiary tries a date first.
                    itemsToAdd(i) = CDbl((myValue(i)))
                  Else
                    itemsToAdd(i) = TrimDelimiters((myValue(i)))
                  End If
                Else
                  '' if numerical dont add ""
                  If ProcDataHelpers.IsDateValue(myValue(i)) Then
                    itemsToAdd(i) = CDate(myValue(i))
                  ElseIf IsNumeric(myValue(i)) Then
                    itemsToAdd(i) = CDbl((myValue(i)))
                  Else
                    itemsToAdd(i) = TrimDelimiters((myValue(i)))
                  End If
                End If
              Next
              ReDim selectedItems(k)

              '' sort items
              ArraySorter.SortObjectsInPlace(dataSource, k, itemsToAdd)

              '' load values filled into an array, in function duplicate values are in removed
              For i = 1 To k
                If itemsToAdd(i) IsNot Nothing Then
                  If CStr(itemsToAdd(i)) <> CStr(itemsToAdd(i - 1)) Then
                    selectedIdx = selectedIdx + 1
                    selectedItems(selectedIdx) = itemsToAdd(i)
                  End If
                End If
              Next
              ReDim Preserve selectedItems(selectedIdx)
              ReDim itemRepeated(selectedIdx)
            End If
          End If
          ' itemRepeated(i) marks a saved value that is also in the data. Both arrays are sorted,
          ' so the search resumes at the last match instead of at 1. This runs before the cap, so
          ' a saved value past the cap still counts as present.
          startIdx = 1
          For i = 1 To selectedIdx
            For j = startIdx To idx
              If CStr(selectedItems(i)) = CStr(aux(j)) Then
                itemRepeated(i) = True
                startIdx = j
                Exit For
              End If
            Next j
          Next i
          ' This trims aux to the distinct count.
          ReDim Preserve aux(idx)

          '' check max items in combo list
          If idx > maxListed Then idx = CInt(maxListed)

          '' add the selected values to the list
          allQty = idx + selectedIdx
          ReDim allItems(allQty)
          For i = 1 To idx
            allItems(i) = aux(i)
          Next
          For i = 1 To selectedIdx
            allItems(idx + i) = selectedItems(i)
          Next

          '' resort the temporal values arrays
          ArraySorter.SortObjectsInPlace(dataSource, allQty, allItems)

          '' load lstValues arrays
          ReDim listItems(allQty)

          '' load values filled into an array, in function duplicate values are in removed
          For i = 1 To allQty
            If allItems(i) IsNot Nothing Then
              If CStr(allItems(i)) <> CStr(allItems(i - 1)) Then
                listIdx = listIdx + 1
                listItems(listIdx) = allItems(i)
              End If
            End If
          Next
          ReDim Preserve listItems(listIdx)

          '' load values in the data control
          For i = 1 To listIdx
            '' load lstValues and Filter values
            CheckedItemsList().Items.Add(listItems(i))
          Next

          '' set values checked if filter values contains some already checked
          startIdx = 1
          For i = 1 To selectedIdx
            For j = startIdx To listIdx
              '' if value is equal
              If CStr(selectedItems(i)) = CStr(listItems(j)) Then
                startIdx = j
                ' The arrays are 1-based and the CheckedListBox is 0-based, hence j - 1.
                CheckedItemsList().SetItemChecked(j - 1, True)
                ' Values found in the data are only checked. Saved values that are not in the data
                ' also get the marker suffix, and the title label is shown.
                If itemRepeated(i) Then Exit For
                '' mark values that are not in the data
                TitleLabel.Visible = True
                ' BuildListValues strips this suffix before saving. It compares only the last
                ' character, so the marker must stay one character long.
                CheckedItemsList().Items(j - 1) = CheckedItemsList().Items(j - 1) & StringTable.ReadString(195739)
                Exit For
              End If
            Next j
          Next
        Case Values.DataKind.Secondary
          Dim allQtyStr As Integer
          Dim charRows As Integer
          Dim charidx As Integer
          Dim charnum As Integer
          Dim allItemsStr() As String
          Dim itemsToSortStr() As String
          Dim itemsToAddStr(0) As String
          ReDim selectedStr(0)
          ReDim itemsToSortStr(0)
          ReDim auxStr(0)
          ReDim allItemsStr(0)
          ReDim listItemsStr(0)
          '' define the amount of items
          charRows = ProcDataHelpers.GetNonEmptyRowCount()
          '' gets the rows count
          rowsFound = ProcDataHelpers.FindLastFilledRow(valueGrid, charRows)
          ' Unlike the Primary branch, this has no rowsFound > 0 guard.
          If rowsFound < charRows Then
            addEmptyValue = True
            charRows = rowsFound
          End If

          '' set the correct dimensions
          ReDim itemsToSortStr(charRows)

          '' assign the values to the temporal array
          For j = 1 To charRows
            itemsToSortStr(j) = Trim(CStr(ProcDataHelpers.GetCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetActiveSheet(), j, valueGrid)))
          Next
          '' sort items
          ArraySorter.SortStringsOrdinal(charRows, itemsToSortStr)

          '' set the correct dimensions
          ReDim auxStr(charRows)

          '' load values filled into an array, in function duplicate values are in removed
          For j = 1 To charRows
            ' Blank cells become the empty entry, not a list item.
            If itemsToSortStr(j) <> "" Then
              If itemsToSortStr(j) <> itemsToSortStr(j - 1) Then
                charAuxIdx = charAuxIdx + 1
                auxStr(charAuxIdx) = itemsToSortStr(j)
              End If
            Else
              addEmptyValue = True
            End If
          Next j
          If filter.ConditionType = AppEnums.ConditionKind.Range Then
            '' check max items in combo list
            If charAuxIdx > maxListed Then charAuxIdx = CInt(maxListed)
            '' load values
            For j = 1 To charAuxIdx
              ''' load lstValues and Filter values
              ValueComboBox.Items.Add(FormatValue(auxStr(j)))
              NameComboBox.Items.Add(FormatValue(auxStr(j)))
            Next
            Exit Sub
          End If

          If filter.ListValues <> "" Then
            charidx = SeriesModule.SplitByAnyChar(filter.ListValues, StringTable.ReadString(293509), myValue)
            ReDim itemsToAddStr(charidx)
            If charidx > 0 Then
              For charnum = 1 To charidx
                If UCase(myValue(charnum)) = StringTable.ReadString(397736) Then
                  addEmptyValue = True
                  isEmptyValue = True
                Else
                  itemsToAddStr(charnum) = TrimDelimiters((myValue(charnum)))
                End If
              Next
              ReDim selectedStr(charidx)

              '' sort items
              ArraySorter.SortStringsOrdinal(charidx, itemsToAddStr)

              '' load values filled into an array, in function duplicate values are in removed
              For charnum = 1 To charidx
                ' Slots for the empty token stay Nothing and are skipped here.
                If itemsToAddStr(charnum) IsNot Nothing Then
                  If itemsToAddStr(charnum) <> itemsToAddStr(charnum - 1) Then
                    charSelIdx = charSelIdx + 1
                    selectedStr(charSelIdx) = itemsToAddStr(charnum)
                  End If
                End If
              Next
              ReDim Preserve selectedStr(charSelIdx)
              ReDim itemRepeated(charSelIdx)
            End If
          End If
          ' Same matching as above: this runs on sorted arrays and before the cap.
          startIdx = 1
          For i = 1 To charSelIdx
            For j = startIdx To charAuxIdx
              If selectedStr(i) = auxStr(j) Then
                itemRepeated(i) = True
                startIdx = j
                Exit For
              End If
            Next j
          Next i
          ' This trims auxStr to the distinct count.
          ReDim Preserve auxStr(charAuxIdx)

          '' check max items in combo list
          If charAuxIdx > maxListed Then charAuxIdx = CInt(maxListed)

          '' add the selected values to the list
          allQtyStr = charAuxIdx + charSelIdx
          ReDim allItemsStr(allQtyStr)
          '' grab items
          For i = 1 To charAuxIdx
            allItemsStr(i) = auxStr(i)
          Next
          For i = 1 To charSelIdx
            allItemsStr(charAuxIdx + i) = selectedStr(i)
          Next

          '' sort lstValues items
          ArraySorter.SortStringsOrdinal(allQtyStr, allItemsStr)

          '' load values perneed
          ReDim listItemsStr(allQtyStr)

          '' load values filled into an array, in function duplicate values are in removed
          For i = 1 To allQtyStr
            If allItemsStr(i) IsNot Nothing Then
              If allItemsStr(i) <> allItemsStr(i - 1) Then
                charListIdx = charListIdx + 1
                listItemsStr(charListIdx) = allItemsStr(i)
              End If
            End If
          Next
          ReDim Preserve listItemsStr(charListIdx)

          '' load values in the data control
          For i = 1 To charListIdx
            '' load lstValues and Filter values
            CheckedItemsList().Items.Add(listItemsStr(i))
          Next
          '' select included values
          startIdx = 1
          For i = 1 To charSelIdx
            For j = startIdx To charListIdx
              If selectedStr(i) = listItemsStr(j) Then
                startIdx = j
                ' Same as above: this is the 0-based index into the list.
                CheckedItemsList().SetItemChecked(j - 1, True)
                ' Values found in the data are only checked. Saved values that are not in the data
                ' also get the marker suffix, and the title label is shown.
                If itemRepeated(i) Then Exit For
                '' mark values that are not in the data
                TitleLabel.Visible = True
                CheckedItemsList().Items(j - 1) = CheckedItemsList().Items(j - 1) & StringTable.ReadString(195739)
                Exit For
              End If
            Next j
          Next

      End Select

      If addEmptyValue Then
        ' The empty entry is added after sorting, so it is always the last item, and it is checked
        ' when the saved list held the empty token.
        CheckedItemsList().Items.Add(_extraItemText)
        If isEmptyValue Then CheckedItemsList().SetItemChecked(CheckedItemsList().Items.Count - 1, True)
      End If


      Cursor.Current = Cursors.Default

    End If

  End Sub

  ''' <summary>
  ''' removes the delimiter from the first letter and the last letter
  ''' </summary>
  ''' <param name="charActual"></param>
  ''' <returns>string</returns>
  Private Function TrimDelimiters(charActual As String) As String
    '' first letter
    If Strings.Left(charActual, 1) = StringTable.ReadString(388185) Then charActual = Strings.Right(charActual, charActual.Length - 1)
    '' last letter
    If Strings.Right(charActual, 1) = StringTable.ReadString(388185) Then charActual = Strings.Left(charActual, charActual.Length - 1)

    ' One delimiter is removed from each end, if present. With delimiter d, "dABCd" becomes "ABC",
    ' and "dABC" becomes "ABC".
    TrimDelimiters = charActual
  End Function

  ''' <summary>
  ''' add special caracters depending on datasource
  ''' </summary>
  ''' <param name="oldFieldValue"></param>
  ''' <returns>string </returns>
  Private Function FormatValue(oldFieldValue As String) As String

    Select Case _currentValueKind
      ' The empty-entry text is never quoted, so the replace in BuildListValues can still find it.
      Case Values.DataKind.Primary, Values.DataKind.Secondary
        If Not IsNumeric(oldFieldValue) Then
          If oldFieldValue <> _extraItemText Then oldFieldValue = ListSamples.Quote(oldFieldValue, False)
        End If
      Case Values.DataKind.Tertiary
        ' For Tertiary, dates are left unquoted as well as numbers.
        If Not IsNumeric(oldFieldValue) And Not ProcDataHelpers.IsDateValue(oldFieldValue) Then
          If oldFieldValue <> _extraItemText Then
            oldFieldValue = ListSamples.Quote(oldFieldValue, False)
          End If
        End If
    End Select


    FormatValue = oldFieldValue
  End Function

  ''' <summary>
  ''' gets items from grid for save in the tempfilter
  ''' </summary>
  ''' <returns>string</returns>
  Private Function BuildListValues() As String
    Dim i As Integer
    Dim value As String = StringTable.ReadString(241810)
    Dim itemChecked As String
    itemChecked = ""
    With CheckedItemsList()
      For i = 1 To .Items.Count

        '' get the item selected
        If .GetItemChecked(i - 1) Then

          ' The checked-list index is 0-based, while the loop counter is 1-based.
          itemChecked = CStr(.Items(i - 1))
          '' removes * for comparin on arrays
          If Strings.Right(itemChecked, 1) = StringTable.ReadString(195739) Then itemChecked = Strings.Left(itemChecked, itemChecked.Length - 1)

          '' if has string the we added the c_DOUBLEQUOTE, in this function because in aditem we preserve the values as receives
          itemChecked = FormatValue(itemChecked)
          value = value & StringTable.ReadString(293509) & itemChecked
        End If

      Next

    End With
    ' The first replacement must run before the second, so that its output is also removed.
    value = Replace(value, StringTable.ReadString(397751), StringTable.ReadString(241810))
    value = Replace(value, StringTable.ReadString(241810), "")
    ' The empty-entry text is saved as its own token.
    value = Replace(value, _extraItemText, StringTable.ReadString(388165))
    ' Len treats Nothing as 0, so an empty or Nothing result becomes an empty string.
    If Len(value) = 0 Then value = ""
    BuildListValues = value
  End Function

  ''' <summary>
  ''' adds the value of the expression to the list values of the active condition
  ''' </summary>
  ''' <returns>object</returns>
  Private Function ApplyConditionValue(exp As String) As Object
    Dim leftExp As String = ""
    Dim [type] As AppEnums.RangeOperator
    Dim rightExp As String
    ' The return value is always Nothing.
    ApplyConditionValue = Nothing
    '' split the expression of the condition
    FilterEvaluator.ParseFilterClause(exp, leftExp, [type], rightExp)

    '' save the condition string with the new listvalue items
    _filterType.Conditions(_activeConditionIndex).ListValues &= StringTable.ReadString(293509) & rightExp
    _filterType.Conditions(_activeConditionIndex).ConditionString = FilterEvaluator.BuildConditionText(_filterType.Conditions(_activeConditionIndex), AppEnums.EncodingChoice.Unicode)

    ' This lets the next LoadFilterValues call rebuild the lists with the new value.
    _isAdvancedMode = True

    '' set the condition type with the new values
    LoadConditionIntoControls()

  End Function

#Region "Events KeyPress And ValueChanged"
  Private Sub HandleFilterChanged(sender As Object, e As System.EventArgs) Handles NotesBox.TextChanged
    ' Changes are saved only while editing and not while the filter is being loaded, so filling
    ' the controls does not write back.
    If _isEditing And Not _isFilterLoaded Then
      SaveCurrentCondition()
    End If
  End Sub
#End Region
End Class
End Namespace
