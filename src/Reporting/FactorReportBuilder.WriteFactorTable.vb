' Writes one factor's table into the report held in _writerState. For the member at the given
' index it emits a title and two heading rows once, then one row per cell from Delay + 1 through
' Mode, then optional footer notes and a final keep-together layout. Each row formats three values
' of the member and six of its first element, using format strings from _analysis or the string
' table. The header flag is reset on entry, so each call for a different index gets its own
' headings.
Namespace Reporting
    Partial Friend NotInheritable Class FactorReportBuilder
        ''' <summary>
        ''' Row buffer, reallocated with slots 0 to 20 before each row is filled; slot 1 holds the
        ''' cell description and slots 3 to 11 the formatted numbers passed to AppendValues.
        ''' </summary>
        Private _rowValues As Object()

        Private Sub WriteFactorTable(ByVal index As Integer)
            ' Resetting here makes the title and headings appear again for each table, not just
            ' for the first call.
            _headerWritten = 0
            Dim factorName As String = ""
            Dim rowIndex As Integer
            Dim colHead5 As String, colHead6 As String, colHead4 As String, colHead8 As String, colHead9 As String, colHead7 As String
            Dim colHead2 As String, colHead3 As String, colHead1 As String, blank As String
            Dim groupHead2 As String, groupHead3 As String, groupHead1 As String, noteText As String

            ' Rows run from Delay + 1 through Mode inclusive; with Delay = 2 and Mode = 5 this
            ' visits cells 3, 4 and 5. If Mode is not above Delay, no title, heading or row is
            ' written, but the footer and layout below still follow.
            For rowIndex = _analysis.Delay + 1 To _analysis.Mode
                ' The test depends only on index, so for one call either every row in the range is
                ' written or none is.
                If _analysis.Indices(index) <> 0 Then
                    If _headerWritten = 0 Then
                        _headerWritten = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(685718), 0, _writerState)
                        ' With Decimals at most 1 the first heading column uses a fixed caption;
                        ' otherwise it shows the display name of the factor chosen by Periods,
                        ' with Exponent passed along.
                        If _analysis.Decimals <= 1 Then
                            factorName = StringTable.ReadString(145154)
                        Else
                            factorName = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Periods), _analysis.Exponent, 0)
                        End If
                        blank = ""
                        groupHead1 = StringTable.ReadString(1223282)
                        colHead1 = StringTable.ReadString(453503)
                        colHead2 = StringTable.ReadString(818300)
                        colHead3 = StringTable.ReadString(828110)
                        groupHead2 = StringTable.ReadString(1223327)
                        colHead4 = StringTable.ReadString(1223376)
                        colHead5 = StringTable.ReadString(818300)
                        colHead6 = StringTable.ReadString(828110)
                        groupHead3 = StringTable.ReadString(1223383)
                        colHead7 = StringTable.ReadString(1223438)
                        colHead8 = StringTable.ReadString(818300)
                        colHead9 = StringTable.ReadString(828110)
                        If _analysis.Decimals <= 1 Then
                            factorName = StringTable.ReadString(145154)
                        Else
                            factorName = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Periods), _analysis.Exponent, 0)
                        End If
                        ' The group row puts each of the three group captions over the first of
                        ' its three columns and leaves the other two blank, lining up with the
                        ' nine value columns below.
                        AutoReportModule.InvokeWithArguments(blank, 0, groupHead1, 0, blank, 0, blank, 0, groupHead2, 0, blank, 0, blank, 0, groupHead3, 0, blank, 0, blank, 0, _writerState)
                        ' The second and third column captions of each group reuse the same two
                        ' strings, so only the first caption of each group differs.
                        AutoReportModule.InvokeWithArguments(factorName, 0, colHead1, 0, colHead2, 0, colHead3, 0, colHead4, 0, colHead5, 0, colHead6, 0, colHead7, 0, colHead8, 0, colHead9, 0, _writerState)
                    End If
                    ReDim _rowValues(20)
                    _rowValues(1) = _cells(rowIndex).Description
                    _rowValues(2) = _analysis.Keywords(index)
                    ' Values 3 to 5 come from the member itself and 6 to 11 from its first
                    ' element; across each group of three, the format string is Footer or Code,
                    ' then a fixed table string, then Summary.
                    _rowValues(3) = ListSamples.FormatNumberValue(_cells(rowIndex).Members(index).Tilt, _analysis.Footer)
                    _rowValues(4) = ListSamples.FormatNumberValue(_cells(rowIndex).Members(index).Area, StringTable.ReadString(5922))
                    _rowValues(5) = ListSamples.FormatNumberValue(_cells(rowIndex).Members(index).Origin, _analysis.Summary)
                    _rowValues(6) = ListSamples.FormatNumberValue(_cells(rowIndex).Members(index).Elements(0).Curvature, _analysis.Code)
                    _rowValues(7) = ListSamples.FormatNumberValue(_cells(rowIndex).Members(index).Elements(0).Inertia, StringTable.ReadString(5922))
                    _rowValues(8) = ListSamples.FormatNumberValue(_cells(rowIndex).Members(index).Elements(0).Abscissa, _analysis.Summary)
                    _rowValues(9) = ListSamples.FormatNumberValue(_cells(rowIndex).Members(index).Elements(0).Energy, _analysis.Code)
                    _rowValues(10) = ListSamples.FormatNumberValue(_cells(rowIndex).Members(index).Elements(0).Depth, StringTable.ReadString(5922))
                    _rowValues(11) = ListSamples.FormatNumberValue(_cells(rowIndex).Members(index).Elements(0).Elevation, _analysis.Summary)
                    ' When Decimals exceeds 1, an extra row is appended just before the row for
                    ' the last cell, Mode; earlier rows get no such row.
                    If _analysis.Decimals > 1 And rowIndex = _analysis.Mode Then
                        AutoReportModule.AppendRow(_writerState)
                    End If
                    ' Each numeric value is passed with _analysis.Rows as its companion argument,
                    ' while the description is passed with 0.
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(3), _analysis.Rows, _rowValues(4), _analysis.Rows, _rowValues(5), _analysis.Rows, _rowValues(6), _analysis.Rows, _rowValues(7), _analysis.Rows, _rowValues(8), _analysis.Rows, _rowValues(9), _analysis.Rows, _rowValues(10), _analysis.Rows, _rowValues(11), _analysis.Rows, _writerState, "", 0)
                End If
            Next

            ' Footer notes appear only when Sweeps is nonzero; the first note is added only when
            ' Decimals exceeds 1, and three further notes always follow in fixed order.
            If _analysis.Sweeps <> 0 Then
                noteText = ""
                If _analysis.Decimals > 1 Then
                    noteText = StringTable.ReadString(1223447)
                    AutoReportModule.AddFooterText(noteText, 0, _writerState, 0)
                End If
                noteText = StringTable.ReadString(1223765)
                AutoReportModule.AddFooter2Text(noteText, 0, _writerState, 0)
                noteText = StringTable.ReadString(1224231)
                AutoReportModule.AddFooter2Text(noteText, 0, _writerState, 0)
                noteText = StringTable.ReadString(1224613)
                AutoReportModule.AddFooter2Text(noteText, 0, _writerState, 0)
            End If
            ' Layout is applied on every call, whether or not any row was written.
            AutoReportModule.ApplyKeepTogetherLayout(_writerState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
    End Class
End Namespace
