' Sets up per-row output storage for a Cox regression, fills it with fitted values and residuals,
' and prints a residual listing. BuildReportLabels sizes fifteen storage items, builds their
' titles and captions, and initializes the shared CurrentProcDataStorage. WriteResidualRows must
' run after that setup, because its Select Case numbers are the same item numbers 1 to 15. It
' copies each active item's value into the storage at the row given by that record's Row field.
' WriteRecordTable separately writes a table of times and two residuals, each with a bar gauge, to
' _heResult. The loop counters are class fields, so these loops share state with the rest of the
' class.
Namespace Reporting
Partial Friend NotInheritable Class CoxReportWriter


    Private Sub BuildReportLabels()

        ' itemCounts, titles and captions use positions 1 to 15, and position 0 stays unused.
        Dim itemCounts(15) As Integer
        Dim titles() As String
        Dim captions() As String

        For i As Integer = 1 To 15
            Select Case i
                ' Items 12, 13 and 15 get one sub-column per covariate, while every other item
                ' gets one. With NumXs = 3, those three items get 3 slots each.
                Case 12, 13, 15
                    itemCounts(i) = _parameters.ModelKind.NumXs
                Case Else
                    itemCounts(i) = 1
            End Select
        Next i

        ReDim titles(15)
        ReDim captions(15)

        ' Each pass appends one segment per covariate label to the title and caption of items 12,
        ' 13 and 15. The entries start as Nothing, which & treats as empty, so the first pass
        ' yields a single segment. All other titles and captions stay Nothing.
        For j As Integer = 1 To _parameters.ModelKind.NumXs
            titles(12) = titles(12) & StringTable.ReadString(989332) & _parameters.ModelKind.XLab(j) & StringTable.ReadString(279731)
            captions(12) = captions(12) & _panelObjects(175).LblCaptionOut & StringTable.ReadString(437982) & _parameters.ModelKind.XLab(j) & StringTable.ReadString(279731)

            titles(13) = titles(13) & StringTable.ReadString(989359) & _parameters.ModelKind.XLab(j) & StringTable.ReadString(279731)
            captions(13) = captions(13) & _panelObjects(176).LblCaptionOut & StringTable.ReadString(437982) & _parameters.ModelKind.XLab(j) & StringTable.ReadString(279731)

            titles(15) = titles(15) & StringTable.ReadString(989400) & _parameters.ModelKind.XLab(j) & StringTable.ReadString(279731)
            captions(15) = captions(15) & _panelObjects(52).LblCaptionOut & StringTable.ReadString(437982) & _parameters.ModelKind.XLab(j) & StringTable.ReadString(279731)
        Next j

        Dim columnIds() As Integer = {53, 54, 55, 56, 57, 58, 59, 171, 172, 173, 174, 175, 176, 177, 52}
        GlobalSettings.CurrentProcDataStorage.InitializeStorage(columnIds, itemCounts, 1, "", "", 255, 256, 257, 258, 259, 260, 261, 262, titles, captions, Nothing, _panelObjects, "")

        ' An initialization error is not raised. Its text is copied into _parameters.Comment, and
        ' the method returns normally.
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
            _parameters.Comment = GlobalSettings.CurrentProcDataStorage.FormError
        End If

    End Sub


    Private Sub WriteResidualRows()

        ' Nothing is stored unless the storage was activated by the setup above.
        If Not GlobalSettings.CurrentProcDataStorage.Active Then
            Exit Sub
        End If

        For _columnStart = 1 To _parameters.EventColumn
            ' The check lets a cancel request through once every 50 records during long runs.
            If _columnStart Mod 50 = 0 Then ChartHelpers.PollForCancel()

            With _regressionRows(_columnStart)

                _currentRow = .Row

                ' A record whose Row is 0 or less has no destination row, so it is skipped
                ' entirely.
                If _currentRow > 0 Then

                    For _activeIndex = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable

                        'save only needed columns
                        If GlobalSettings.CurrentProcDataStorage.ItemIsActive(_activeIndex) Then

                            ' Only items the storage reports as active are written. Each case
                            ' number matches an item number from BuildReportLabels.
                            Select Case _activeIndex

                                Case 1
                                    ProcDataHelpers.StoreDouble(.Xb, _currentRow, _activeIndex, 0)

                                Case 2
                                    ProcDataHelpers.StoreDouble(.ExpXB, _currentRow, _activeIndex, 0)

                                Case 3
                                    ProcDataHelpers.StoreDouble(.ExpXBR, _currentRow, _activeIndex, 0)

                                Case 4
                                    ProcDataHelpers.StoreDouble(.H0, _currentRow, _activeIndex, 0)

                                Case 5
                                    ' Item 5 is computed here rather than read from the record. If
                                    ' either input holds -1.7E+308, that value is stored instead
                                    ' of multiplied. For example, H0 = 0.2 and ExpXB = 1.5 store
                                    ' 0.3.
                                    If (.H0 <> -1.7E+308) And (.ExpXB <> -1.7E+308) Then
                                        _alpha = .H0 * .ExpXB
                                    Else
                                        _alpha = -1.7E+308
                                    End If
                                    ProcDataHelpers.StoreDouble(_alpha, _currentRow, _activeIndex, 0)

                                Case 6
                                    ProcDataHelpers.StoreDouble(.S0, _currentRow, _activeIndex, 0)

                                Case 7
                                    ' Item 7 is Exp of the negated product. A product of 0.3
                                    ' stores Exp(-0.3), about 0.741. An exponent of 690 or more
                                    ' stores -1.7E+308 instead, and the same value passes through
                                    ' when either input holds it.
                                    If (.H0 <> -1.7E+308) And (.ExpXB <> -1.7E+308) Then
                                        _alpha = -.H0 * .ExpXB
                                        If _alpha < 690 Then _alpha = Math.Exp(_alpha) Else _alpha = -1.7E+308
                                    Else
                                        _alpha = -1.7E+308
                                    End If
                                    ProcDataHelpers.StoreDouble(_alpha, _currentRow, _activeIndex, 0)

                                Case 8
                                    ProcDataHelpers.StoreDouble(.ResidC, _currentRow, _activeIndex, 0)

                                Case 9
                                    ProcDataHelpers.StoreDouble(.ResidM, _currentRow, _activeIndex, 0)

                                Case 10
                                    ProcDataHelpers.StoreDouble(.ResidM0, _currentRow, _activeIndex, 0)

                                Case 11
                                    ProcDataHelpers.StoreDouble(.ResidD, _currentRow, _activeIndex, 0)

                                Case 12
                                    'Scaled score
                                    If .Censor = 1 Then
                                        For _symbolIndex = 1 To _parameters.ModelKind.NumXs
                                            ProcDataHelpers.StoreDouble(.ResidS(_symbolIndex), _currentRow, _activeIndex, _symbolIndex - 1)
                                        Next _symbolIndex
                                    End If

                                Case 13
                                    'Scaled schoenfeld residuals
                                    If .Censor = 1 Then
                                        For _symbolIndex = 1 To _parameters.ModelKind.NumXs
                                            ProcDataHelpers.StoreDouble(.ResidSS(_symbolIndex), _currentRow, _activeIndex, _symbolIndex - 1)
                                        Next _symbolIndex
                                    End If

                                Case 14
                                    ProcDataHelpers.StoreDouble(.Alpha, _currentRow, _activeIndex, 0)

                                ' Unlike items 12 and 13, item 15 is written for every record
                                ' regardless of Censor.
                                Case 15
                                    For _symbolIndex = 1 To _parameters.ModelKind.NumXs
                                        ProcDataHelpers.StoreDouble(.Xd(_symbolIndex), _currentRow, _activeIndex, _symbolIndex - 1)
                                    Next _symbolIndex
                            End Select
                        End If
                    Next _activeIndex

                End If
            End With
        Next _columnStart

    End Sub


    Private Sub WriteRecordTable()

        _printedCount = 0
        For _rowIndex = 1 To _parameters.EventColumn

            If _rowIndex Mod 10 = 0 Then ChartHelpers.PollForCancel()

            'Notes

            If _parameters.TimeColumn = 1 Then
                _currentRow = _rowIndex
            Else
                _currentRow = _regressionRows(_rowIndex).Order
            End If

            With _regressionRows(_currentRow)
                ' The ReDim clears the previous record's values on each step. Positions 1 to 6 are
                ' filled, and 0 and 7 stay empty.
                ReDim _rowValues(7)
                _rowValues(1) = .Row

                ' Records with Censor = 0 get a suffix appended to their row number.
                If .Censor = 0 Then
                    _rowValues(1) = _rowValues(1) & StringTable.ReadString(393449)
                End If

                _rowValues(2) = ListSamples.FormatNumberValue(.Time, _formats(8))
                _rowValues(3) = ListSamples.FormatNumberValue(.ResidM0, _formats(2))
                ' The two gauges use different scales. The absolute ResidM0 is scaled against
                ' _parameters.ResidualRange, and the absolute ResidM against _coxModel.MaxResidM,
                ' each 15 units wide.
                _rowValues(4) = ListSamples.BuildBarGauge(Math.Abs(.ResidM0), _parameters.ResidualRange, 15)
                _rowValues(5) = ListSamples.FormatNumberValue(.ResidM, _formats(2))
                _rowValues(6) = ListSamples.BuildBarGauge(Math.Abs(.ResidM), _coxModel.MaxResidM, 15)
            End With

            ' _printedCount is reset before the loop, so the notes line, title, rulers and three
            ' header rows are written once, just before the first record.
            If _printedCount = 0 Then
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(666608))
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(666608), 0, _heResult)
                AutoReportModule.ApplyRulerJustifications(_rulers(16), _heResult)
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(989405), 0, "", 0, "", 0, "", 0, _heResult)
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(989414), 0, "", 0, StringTable.ReadString(989414), 0, "", 0, _heResult)
                AutoReportModule.Invoke(StringTable.ReadString(525881), 0, _parameters.Caption, 0, StringTable.ReadString(58383), 0, "", 0, StringTable.ReadString(58383), 0, "", 0, _heResult)
            End If

            AutoReportModule.AppendValues(_rowValues(1), ValuePrecision, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _heResult, "", 0)

            _printedCount = _printedCount + 1

        Next _rowIndex

        ' Column spacing and block layout are applied once, after every record has been appended.
        AutoReportModule.SetDefaultColumnSpacings(New Integer() {3, 5}, _heResult)

        AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub


End Class
End Namespace
