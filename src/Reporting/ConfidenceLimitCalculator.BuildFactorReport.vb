' Writes a factor-settings report and feeds per-row statistics into the shared data store held in
' GlobalSettings.CurrentProcDataStorage. InitializePanelData sets up that store with five item ids
' and their labels, and copies any form error text into _options.Material. ExportFactorRows reads
' the same store's item count and active flags to decide which row values to store, then writes
' the report header through _writer. BuildFactorReport writes a title, a heading line, eight two-
' or four-cell rows built from _options, an optional footer, and finally spacing and layout
' settings, all through _writer.
Namespace Reporting
Partial Friend NotInheritable Class ConfidenceLimitCalculator

    Private Sub ExportFactorRows()

        ' When the store is inactive the method returns at once, so no values are stored and the
        ' header at the end is not written either.
        If GlobalSettings.CurrentProcDataStorage.Active = False Then
            Exit Sub
        End If

        ' Report the Item Statistics.
        For _marginLeft = 1 To _options.Delay
            If _options.Delay > 0 Then
                With _rows(_marginLeft)
                    ' The row's Stage is used as the column argument for every value stored from
                    ' this row.
                    _columnIndex = .Stage
                    For _startRow = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
                        If GlobalSettings.CurrentProcDataStorage.ItemIsActive(_startRow) Then
                            ' The item number picks which field of the row is stored. For example,
                            ' active item 4 stores Restraints(1).Upper. Item numbers above 5 match
                            ' no case, so nothing is stored for them.
                            Select Case _startRow
                                Case 1
                                    ProcDataHelpers.StoreDouble(.EndData.Distance, _columnIndex, _startRow, 0)
                                Case 2
                                    ProcDataHelpers.StoreDouble(.EndData.Height, _columnIndex, _startRow, 0)
                                Case 3
                                    ProcDataHelpers.StoreDouble(.Restraints(1).Lower, _columnIndex, _startRow, 0)
                                Case 4
                                    ProcDataHelpers.StoreDouble(.Restraints(1).Upper, _columnIndex, _startRow, 0)
                                Case 5
                                    ProcDataHelpers.StoreDouble(.Pressures(1), _columnIndex, _startRow, 0)
                            End Select
                        End If
                    Next _startRow
                End With
            End If
        Next _marginLeft

        ' This runs once, after the loop, whenever the store is active.
        ProcDataHelpers.WriteReportHeader(_panelForm, _writer, "")

    End Sub

    Private Sub InitializePanelData()
        ' Only elements 1 to 5 are filled, one label for each of the five item ids passed below;
        ' element 0 stays empty.
        Dim lr(5) As String
        lr(1) = StringTable.ReadString(1221861)
        lr(2) = StringTable.ReadString(1221880)
        lr(3) = StringTable.ReadString(1221895)
        lr(4) = StringTable.ReadString(1221912)
        lr(5) = StringTable.ReadString(835205)

        GlobalSettings.CurrentProcDataStorage.InitializeStorage( _
            New Integer() {110, _
            111, _
            112, _
            113, _
            114}, Nothing, _
            1, "", "", 142, 143, 144, 145, 146, 147, 148, 149, _
            lr, Nothing, Nothing, _panelObjects, "")

        ' An empty FormError leaves _options.Material unchanged. Any other text replaces it.
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
            _options.Material = GlobalSettings.CurrentProcDataStorage.FormError
        End If
    End Sub

    Private Sub BuildFactorReport()

        ' The title is written first, then the heading line below, and only then the data rows.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(881943), 0, _writer)

        AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(294197), 0, StringTable.ReadString(822346), 0, StringTable.ReadString(294819), 0, _writer)

        ' Each ReDim discards the previous row's values, so no cell carries over from one row to
        ' the next.
        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(1222439)
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_options.Factors(1), _options.Exponent, 0)
        _rowValues(3) = StringTable.ReadString(923314)
        _rowValues(4) = _options.Timeout
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writer, "", 0)

        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(1222462)
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_options.Factors(2), _options.Exponent, 0)
        _rowValues(3) = StringTable.ReadString(923356)
        _rowValues(4) = _options.Limit
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writer, "", 0)

        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(1222491)
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_options.Factors(3), _options.Exponent, 0)
        _rowValues(3) = StringTable.ReadString(1222516)
        _rowValues(4) = _options.Attempts
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writer, "", 0)

        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(1222567)
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_options.Factors(4), _options.Exponent, 0)
        _rowValues(3) = StringTable.ReadString(1222586)
        _rowValues(4) = _options.Retries
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writer, "", 0)

        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(1222613)
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_options.Factors(5), _options.Exponent, 0)
        _rowValues(3) = StringTable.ReadString(1150184)
        _rowValues(4) = _options.Precision
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writer, "", 0)

        ReDim _rowValues(4)
        ' This row fills only slots 1 and 2. Slots 3 and 4 are left empty by the ReDim, so the row
        ' is written with two blank cells.
        _rowValues(1) = StringTable.ReadString(1222638)
        _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_options.Factors(6), _options.Exponent, 0)
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writer, "", 0)

        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(85120)
        ' Periods picks which factor is named in this row. For example, Periods = 3 shows
        ' Factors(3). Zero or a negative value shows a fixed string instead of a factor name.
        If _options.Periods > 0 Then
            _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
        Else
            _rowValues(2) = StringTable.ReadString(167297)
        End If
        _rowValues(3) = StringTable.ReadString(1019114)
        _rowValues(4) = _options.Decimals
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writer, "", 0)

        ReDim _rowValues(4)
        _rowValues(1) = StringTable.ReadString(834651)
        ' Sections picks the factor in the same way as Periods above. This row again fills only
        ' its first two cells.
        If _options.Sections > 0 Then
            _rowValues(2) = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Sections), _options.Exponent, 0)
        Else
            _rowValues(2) = StringTable.ReadString(167297)
        End If
        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _writer, "", 0)

        ' The footer is added only when Sweeps is nonzero. Within it, _options.Path is inserted
        ' between two fixed strings only when Attempts is greater than zero.
        If _options.Sweeps <> 0 Then
            Dim snText As String

            snText = StringTable.ReadString(1222659)

            If _options.Attempts > 0 Then
                snText = snText & StringTable.ReadString(1222865) & _options.Path & StringTable.ReadString(37224)
            End If
            AutoReportModule.AddFooterText(StringTable.ReadString(1222896) & snText, 0, _writer, 0)
        End If

        ' The spacing and layout settings are applied last, after every row and the footer have
        ' been appended.
        AutoReportModule.ScaleColumnSpacing(2, 3.0, _writer)
        AutoReportModule.ApplyKeepTogetherLayout(_writer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, (0.5))

    End Sub

End Class
End Namespace
