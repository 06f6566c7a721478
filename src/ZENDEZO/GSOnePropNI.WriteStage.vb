' Writes the results table of the final stage to the report held in Output, and does nothing for
' any earlier stage. WriteStage first writes a title and header rows, or a short compact header,
' then fills the shared _rowCells buffer with one or two rows of stage values and adds footers
' chosen by the design. Design-wide settings are read from _looks(0) and the stage's own values
' from _looks(stage). The layout call at the end runs on every call that passes the stage check.
' FormatValue is a helper that gives empty text for rows up to lastRow.
Option Strict Off
Option Explicit On

Imports Reporting.GroupSequentialModule
Imports Reporting.AutoReportModule
Imports Reporting.StringTable
Imports Reporting.ListSamples

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropNI
#Region "Variables"
#End Region

    Private Function FormatValue(ByRef row As Integer, ByRef lastRow As Integer, ByRef value As Double,
            ByRef valueFormat As String) As String
        ' Rows at or before lastRow give empty text, so rows already written stay blank. For
        ' example, row 3 with lastRow 3 gives "".
        If row <= lastRow Then Return ""
        If value <> -1.7E+308 Then Return FormatNumberValue(value, valueFormat)
    End Function

    Private Sub WriteStage(stage As Integer, ByRef rowCount As Integer)
        Dim headerDone, col As Integer
        ' Only the stage equal to NumStagesFinal in _looks(0) is written. For example, with 3
        ' final stages, calls for stages 1 and 2 return at once.
        If stage <> _looks(0).NumStagesFinal Then Exit Sub
        rowCount = 0
        headerDone = 0
        ' Both values were just set to zero, so this header branch runs on every call that passes
        ' the stage check.
        If rowCount = 0 Or headerDone = 0 Then
            headerDone = 1
            SetReportTitleOnly(ReadString(1125449) & stage.ToString & ReadString(37224), 0, Output)
            If _compactOutput = 0 Then
                Dim side As String
                ' The side text depends on PValueLowerOrUpper: 0 picks one string and any other
                ' value picks the other.
                If _looks(stage).PValueLowerOrUpper = 0 Then
                    side = ReadString(85551)
                Else
                    side = ReadString(85614)
                End If
                Invoke("", 0, "", 0, "", 0, "", 0, "", 0, ReadString(954416), 0, Output)
                Invoke("", 0, ReadString(830486), 0, ReadString(1125574), 0, "", 0, "", 0, ReadString(1125693) & side, 0, Output)
                Invoke("", 0, ReadString(834020), 0, ReadString(1125706) & _title & ReadString(1125737), 0, "", 0, ReadString(1125768), 0, ReadString(905604), 0, Output)
                ' AlternativeHypo 1 and all other values differ only in the second header label.
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        Invoke(ReadString(193426), 0, ReadString(1129364), 0, ReadString(85551), 0, ReadString(85614), 0, ReadString(1125777), 0, ReadString(1125794), 0, Output)
                    Case Else
                        Invoke(ReadString(193426), 0, ReadString(1129403), 0, ReadString(85551), 0, ReadString(85614), 0, ReadString(1125777), 0, ReadString(1125794), 0, Output)
                End Select
            Else
                ' In compact mode only these two header lines are written, and no value rows
                ' follow.
                AppendFormattedNumber("", 0, Output, 3)
                AppendFormattedNumber(ReadString(1125809), 0, Output, 3)
            End If
        End If
        If _compactOutput = 0 Then
            ' ReDim gives a fresh, empty array, so a cell skipped below because M1.N is 0 stays
            ' unset. Cells start at index 1.
            ReDim _rowCells(10)
            col = 0

            With _looks(stage)
                Select Case _looks(0).GSDesign
                    ' These designs add a suffix to the stage label. Designs 2, 3, 5 and 6 also
                    ' write a second row below.
                    Case 2, 3, 5, 6, 7, 8, 9
                        col = col + 1
                        _rowCells(col) = stage.ToString & ReadString(195739)
                    Case Else
                        col = col + 1
                        _rowCells(col) = stage.ToString
                End Select
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        col = col + 1
                        ' The margin NIM is subtracted when AlternativeHypo is 1 and added
                        ' otherwise. For example, Diff 0.05 with NIM 0.1 gives -0.05 or 0.15.
                        If .M1.N > 0 Then _
                            _rowCells(col) = FormatNumberValue(.Diff - _looks(0).NIM, _numberFormat)
                    Case Else
                        col = col + 1
                        If .M1.N > 0 Then _
                            _rowCells(col) = FormatNumberValue(.Diff + _looks(0).NIM, _numberFormat)
                End Select
                col = col + 1
                If .M1.N > 0 Then _
                    _rowCells(col) = FormatNumberValue(.DeltaCI(1), _numberFormat)
                col = col + 1
                If .M1.N > 0 Then _
                    _rowCells(col) = FormatNumberValue(.DeltaCI(2), _numberFormat)
                col = col + 1
                If .M1.N > 0 Then _
                    _rowCells(col) = FormatNumberValue(.Delta0, _numberFormat)
                col = col + 1
                ' The level is scaled to a percent before formatting, so 0.95 is written as 95
                ' with the suffix string.
                If .M1.N > 0 Then _
                    _rowCells(col) = FormatNumberValue(.CILevelB * 100, _percentFormat) & ReadString(29421)
                ' rowCount ends at 1, or at 2 when the second row is written.
                rowCount = rowCount + 1
                AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _
                    Output, "", 0)
                ' Designs 2, 3, 5 and 6 repeat the row with the second set of bounds and level.
                ' Designs 7, 8 and 9 get one fixed footer instead.
                Select Case _looks(0).GSDesign
                    Case 2, 3, 5, 6
                        ' The buffer is cleared again so that no value from the first row carries
                        ' into the second.
                        ReDim _rowCells(10)
                        col = 0
                        col = col + 1
                        _rowCells(col) = stage.ToString & ReadString(976413)
                        Select Case _looks(0).AlternativeHypo
                            Case 1
                                col = col + 1
                                If .M1.N > 0 Then _
                                    _rowCells(col) = FormatNumberValue(.Diff - _looks(0).NIM, _numberFormat)
                            Case Else
                                col = col + 1
                                If .M1.N > 0 Then _
                                    _rowCells(col) = FormatNumberValue(.Diff + _looks(0).NIM, _numberFormat)
                        End Select
                        col = col + 1
                        If .M1.N > 0 Then _
                            _rowCells(col) = FormatNumberValue(.DeltaCI2(1), _numberFormat)
                        col = col + 1
                        If .M1.N > 0 Then _
                            _rowCells(col) = FormatNumberValue(.DeltaCI2(2), _numberFormat)
                        col = col + 1
                        If .M1.N > 0 Then _
                            _rowCells(col) = FormatNumberValue(.Delta02, _numberFormat)
                        col = col + 1
                        If .M1.N > 0 Then _
                            _rowCells(col) = FormatNumberValue(.CILevelB2 * 100, _percentFormat) & ReadString(29421)
                        rowCount = rowCount + 1
                        AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _
                            Output, "", 0)
                        ' Both footer texts come from the stage record itself.
                        AddFooterText(_looks(stage).DeltaOneStar, 0, Output, 0)
                        AddFooterText(_looks(stage).DeltaTwoStar, 0, Output, 0)
                    Case 7, 8, 9
                        AddFooterText(ReadString(1126127), 0, Output, 0)
                End Select
            End With
        End If
        ' This runs in both output modes and sets the layout for the block written above.
        ApplyKeepTogetherLayout(Output, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
