' Builds two report tables and stores per-observation diagnostics for a model held in PrimaryCurve
' and _subModel. WriteStudyTable writes a title and three header rows. It then writes one row per
' index from 1 to Severity, using counts, proportions, squared r values and a percentage taken
' from the diagonal of Classified, and finishes with a totals row. WriteColumnHeaders writes a
' second title, a section list and two header rows. WriteDiagnostics copies values from
' ObservationTypesAlt into the active proc-data storage, one storage row per observation, and then
' copies the Hessian. The methods share class-level fields such as _rowValues, VarianceValue and
' the GridRow loop indexes.
Namespace Reporting
Partial Friend NotInheritable Class DiagnosticAccuracyModel

#Region "Class"

#Region "SS"

  '-------------------------------------------------------------------------------------------------------------------------
  ' Procedure: WriteStudyTable
  ' Purpose:  Display Classified Table
  '--------------------------------------------------------------------------------------------------------------------------
  Private Sub WriteStudyTable()

    ' The title goes out before the header rows, so the table rows that follow sit beneath it.
    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(775041), 0, HeKindSetting)

    ' The label comes from VLab at the position given by Pages and fills the first cell of the
    ' third header row.
    Dim variableLabel As String = PrimaryCurve.Model.VLab(PrimaryCurve.Pages)

    ' Each header call passes seven text/width pairs, which matches the seven values in each data
    ' row. This first header row fills only the last two columns.
    AutoReportModule.Invoke _
      ("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(656345), 0, _
       StringTable.ReadString(830375), 0, HeKindSetting)

    AutoReportModule.Invoke _
      (StringTable.ReadString(306735), 0, "", 0, _
        StringTable.ReadString(1194926), 0, _
        StringTable.ReadString(1194949), 0, "", 0, _
        StringTable.ReadString(1194968), 0, _
        StringTable.ReadString(1195001), 0, _
       HeKindSetting)

    AutoReportModule.Invoke _
      (variableLabel, 0, StringTable.ReadString(623568), 0, _
       StringTable.ReadString(1195020), 0, _
       StringTable.ReadString(230634), 0, _
       StringTable.ReadString(1195043), 0, _
       StringTable.ReadString(1195054), 0, _
       StringTable.ReadString(1195079), 0, _
       HeKindSetting)

    ' VarianceValue collects the diagonal entries of Classified across all rows. It is reset here
    ' so the totals row covers only this table.
    VarianceValue = 0.0R

    ' Index 0 of Offsets and ResultIndexes holds the totals used in the final row, so the per-row
    ' loop starts at 1.
    For _itemIndex = 1 To PrimaryCurve.Severity

      ' ReDim without Preserve clears every cell on each pass, so a cell skipped by a guard below
      ' stays empty instead of keeping the previous row's text.
      ReDim _rowValues(10)
      ' The row count is shown as a share of the total. For example, 30 of 120 gives 0.25. When
      ' the total is zero the cell stays empty, which avoids a division by zero.
      If PrimaryCurve.Offsets(0) > 0 Then
        _rowValues(1) = _
          ListSamples.FormatNumberValue(PrimaryCurve.Offsets(_itemIndex) / PrimaryCurve.Offsets(0), InputPath)
      End If
      _rowValues(4) = ListSamples.FormatNumberValue(PrimaryCurve.Quantiles(_itemIndex), InputPath)

      ' A negative r is treated as missing and shown blank. Otherwise it is squared, so r = 0.6
      ' shows 0.36.
      If _subModel.r(_itemIndex) >= 0 Then
        _rowValues(2) = ListSamples.FormatNumberValue((Math.Pow(_subModel.r(_itemIndex), 2)), InputPath)
      Else
        _rowValues(2) = ""
      End If
      ' The diagonal entry is added even when the row count is zero, so the total includes every
      ' row.
      VarianceValue = VarianceValue + _subModel.Classified(_itemIndex, _itemIndex)
      ' This is the percentage of the row's count found on the diagonal. For example,
      ' Classified(i, i) = 24 with Offsets(i) = 30 gives 80, followed by the suffix string.
      If PrimaryCurve.Offsets(_itemIndex) > 0 Then
        _rowValues(3) = ListSamples.FormatNumberValue((100 * _subModel.Classified(_itemIndex, _itemIndex) / PrimaryCurve.Offsets(_itemIndex)), NoteText) & StringTable.ReadString(29421)
      Else
        _rowValues(3) = ""
      End If

      ' Values are passed in header order: label, count, ResultIndexes, proportion, quantile,
      ' squared r, percentage.
      AutoReportModule.AppendValues _
        (LabelList(_itemIndex), 0, PrimaryCurve.Offsets(_itemIndex), 0, PrimaryCurve.ResultIndexes(_itemIndex), 0, _
         _rowValues(1), 0, _rowValues(4), 0, _
         _rowValues(2), 0, _rowValues(3), 0, HeKindSetting, "", 0)

      Next _itemIndex

      ' The overall percentage is the diagonal sum over the grand total. For example, 90 of 120
      ' gives 75.
      If PrimaryCurve.Offsets(0) > 0 Then
        _rowValues(3) = _
            ListSamples.FormatNumberValue((100 * VarianceValue / PrimaryCurve.Offsets(0)), NoteText) & StringTable.ReadString(29421)
      Else
        _rowValues(3) = ""
      End If

      ' The totals row leaves the proportion, quantile and squared-r cells blank and reuses the
      ' percentage computed above.
      AutoReportModule.AppendValues _
        (StringTable.ReadString(525888), 0, PrimaryCurve.Offsets(0), 0, PrimaryCurve.ResultIndexes(0), 0, "", 0, "", 0, "", 0, _
          _rowValues(3), 0, HeKindSetting, "", 0)

    ' Formats and layout are applied after all rows are written, so they cover the whole table.
    AutoReportModule.SetColumnFormats(5, AutoReportModule.AutoDecimalFormatSpec.None2, HeKindSetting)


    AutoReportModule.ApplyKeepTogetherLayout(HeKindSetting, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

  End Sub

  '-------------------------------------------------------------------------------------------------------------------------
  ' Procedure: WriteColumnHeaders
  '--------------------------------------------------------------------------------------------------------------------------
  Private Sub WriteColumnHeaders()

    ' This builds a separate header block. It writes its own title before its section list and
    ' header rows.
    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(883250), 0, HeKindSetting)

    AutoReportModule.WriteSectionList(41, 41, LegendColumns, SectionLists)

    AutoReportModule.Invoke _
      (StringTable.ReadString(1195100), 0, StringTable.ReadString(488219), 0, StringTable.ReadString(280738), 0, HeKindSetting)

    AutoReportModule.Invoke _
      (StringTable.ReadString(449243), 0, StringTable.ReadString(294197), 0, StringTable.ReadString(294197), 0, HeKindSetting)

    CountTwo = 5

  End Sub

  '-------------------------------------------------------------------------------------------------------------------------
  ' Procedure: WriteDiagnostics
  ' Purpose:  Store the selected observation diagnostics
  '--------------------------------------------------------------------------------------------------------------------------
  Private Sub WriteDiagnostics()


    ' When storage is inactive, nothing is stored, and the Hessian block below is skipped as well.
    If GlobalSettings.CurrentProcDataStorage.Active = False Then Exit Sub

    Dim column As Integer

    ' The storage row number equals the observation index, from 1 to LikelihoodCounts.Total.
    For GridRowTwelve = 1 To PrimaryCurve.LikelihoodCounts.Total

      ' Cancellation is polled only on every 50th observation, which keeps polling cost low on
      ' large data.
      If GridRowTwelve Mod 50 = 0 Then
        ChartHelpers.PollForCancel()
      End If

      ' Codes maps an observation to its entry in ObservationTypesAlt. A code of zero or less
      ' leaves that storage row unwritten.
      GridRowSeventeen = PrimaryCurve.Codes(GridRowTwelve)
      If GridRowSeventeen > 0 Then
        With ObservationTypesAlt(GridRowSeventeen)
          ' Only active items are stored. The item number chooses the quantity below and is also
          ' the storage column.
          For column = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
            If GlobalSettings.CurrentProcDataStorage.ItemIsActive(column) = True Then
              Select Case column
                Case 1 ' Predicted Group
                  ' A PredGroup of zero or less is stored as an empty string instead of a category
                  ' name.
                  If .PredGroup > 0 Then
                    ProcDataHelpers.StoreValue(PrimaryCurve.Model.Cat(0).C(.PredGroup), GridRowTwelve, column, 0)
                  Else
                    ProcDataHelpers.StoreValue("", GridRowTwelve, column, 0)
                  End If
                Case 2 ' Predictors, Variable values
                  ' Per-predictor values go into one column, with sub-index GridRowSeven - 1
                  ' running from 0 to Severity - 1.
                  For GridRowSeven = 1 To PrimaryCurve.Severity
                    ProcDataHelpers.StoreDouble(.Pred(GridRowSeven).Value, GridRowTwelve, column, GridRowSeven - 1)
                  Next GridRowSeven
                Case 3 ' Predictors, Lower Value
                  For GridRowSeven = 1 To PrimaryCurve.Severity
                    ProcDataHelpers.StoreDouble(.Pred(GridRowSeven).Lower, GridRowTwelve, column, GridRowSeven - 1)
                  Next GridRowSeven
                Case 4 ' Predictors, Upper Value
                  For GridRowSeven = 1 To PrimaryCurve.Severity
                    ProcDataHelpers.StoreDouble(.Pred(GridRowSeven).Upper, GridRowTwelve, column, GridRowSeven - 1)
                  Next GridRowSeven
                Case 5 ' Predictors, Score
                  For GridRowSeven = 1 To PrimaryCurve.Severity
                    ProcDataHelpers.StoreDouble(.Score(GridRowSeven).Value, GridRowTwelve, column, GridRowSeven - 1)
                  Next GridRowSeven
                Case 6 ' Predictors, Lower Score
                  For GridRowSeven = 1 To PrimaryCurve.Severity
                    ProcDataHelpers.StoreDouble(.Score(GridRowSeven).Lower, GridRowTwelve, column, GridRowSeven - 1)
                  Next GridRowSeven
                Case 7 ' Predictors, Upper Score
                  For GridRowSeven = 1 To PrimaryCurve.Severity
                    ProcDataHelpers.StoreDouble(.Score(GridRowSeven).Upper, GridRowTwelve, column, GridRowSeven - 1)
                  Next GridRowSeven
                Case 8 ' Predictors, Residual
                  For GridRowSeven = 1 To PrimaryCurve.Severity
                    ProcDataHelpers.StoreDouble(.Resid(GridRowSeven), GridRowTwelve, column, GridRowSeven - 1)
                  Next GridRowSeven
                ' Cases 9 and 10 store a single scalar at sub-index 0.
                Case 9
                  ProcDataHelpers.StoreDouble(.ResidP, GridRowTwelve, column, 0)
                Case 10
                  ProcDataHelpers.StoreDouble(.ResidD, GridRowTwelve, column, 0)
                Case 11 ' Predictors, Leverage
                  For GridRowSeven = 1 To PrimaryCurve.Severity
                    ProcDataHelpers.StoreDouble(.Hat(GridRowSeven), GridRowTwelve, column, GridRowSeven - 1)
                  Next GridRowSeven
                Case 12 ' Predictors, DFC
                  For GridRowSeven = 1 To PrimaryCurve.Severity
                    ProcDataHelpers.StoreDouble(.DFC(GridRowSeven), GridRowTwelve, column, GridRowSeven - 1)
                  Next GridRowSeven
                Case 13 ' Predictors, DFCBar
                  For GridRowSeven = 1 To PrimaryCurve.Severity
                    ProcDataHelpers.StoreDouble(.DFCBar(GridRowSeven), GridRowTwelve, column, GridRowSeven - 1)
                  Next GridRowSeven
                Case 14 ' Predictors, DFCHI2
                  For GridRowSeven = 1 To PrimaryCurve.Severity
                    ProcDataHelpers.StoreDouble(.DFChi2(GridRowSeven), GridRowTwelve, column, GridRowSeven - 1)
                  Next GridRowSeven
                Case 15 ' Predictors, DFDEV
                  For GridRowSeven = 1 To PrimaryCurve.Severity
                    ProcDataHelpers.StoreDouble(.DFDev(GridRowSeven), GridRowTwelve, column, GridRowSeven - 1)
                  Next GridRowSeven
                Case 16 ' Design Matrix
                  ' The intercept term is skipped. With NumXs = 4 and Intercept = 1, Xd(2) to
                  ' Xd(4) are stored at sub-indexes 0 to 2.
                  For GridRowSeven = 1 To PrimaryCurve.Model.NumXs - PrimaryCurve.Model.Intercept
                    ProcDataHelpers.StoreDouble(.Xd(GridRowSeven + PrimaryCurve.Model.Intercept), GridRowTwelve, column, GridRowSeven - 1)
                  Next GridRowSeven
              End Select
            End If
          Next column
        End With
      End If
    Next GridRowTwelve

    ' Hessian
    If GlobalSettings.CurrentProcDataStorage.ItemIsActive(17) Then
      ' The Hessian is Passes by Passes and goes to column 17, with the matrix row as the storage
      ' row and sub-index column - 1. It depends only on item 17 being active, not on
      ' NumItemsAvailable.
      For GridRowTwelve = 1 To PrimaryCurve.Passes
        For GridRowSeven = 1 To PrimaryCurve.Passes
          ProcDataHelpers.StoreDouble(_subModel.Hessian(GridRowTwelve, GridRowSeven), GridRowTwelve, 17, GridRowSeven - 1)
        Next GridRowSeven
      Next GridRowTwelve
    End If

  End Sub

#End Region

#End Region

End Class
End Namespace
