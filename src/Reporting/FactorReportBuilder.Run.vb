' Writes a table in which each record from _cells becomes one twelve-column row, grouped by
' matching the outer loop index against each record's Revision value. Run drives everything. On
' the first inner pass it sets the report title and writes two twelve-column heading rows. It then
' writes an optional caption for each group and a row for each matching record. It finishes with a
' keep-together layout step. The loop counters _rowIndex and _bottomMargin are class fields, and
' every writer call targets the shared _writerState.
#Region "Imports"

Imports ZENDEZO.Enums

#End Region

Namespace Reporting

    Partial Friend NotInheritable Class FactorReportBuilder

        Private Sub Run()

            Dim temp2 As String
            Dim out As String = ""
            Dim xLabel As String
            Dim vIDs1 As String
            Dim vIDs2 As String
            Dim tID As String
            Dim tFormat As String
            Dim tTitle As String
            Dim tFootnote As String
            Dim tFooter As String
            Dim tHeading As String
            Dim tSpacer As String
            Dim tLead As String
            Dim tCenter As String
            Dim tTrail As String
            Dim tFinal As String
            Dim totalCount As Double

            ' Resetting _headerWritten makes the title and heading rows come out once per call.
            ' Those rows are written inside the inner loop, so if Decimals or Mode is below 1,
            ' nothing is written except the final layout step.
            _headerWritten = 0

            For _rowIndex = 1 To _analysis.Decimals

                ' Resetting _headerWritten2 for each group means a group's caption is written at
                ' most once, just before its first matching record.
                _headerWritten2 = 0

                For _bottomMargin = 1 To _analysis.Mode

                    If _headerWritten = 0 Then
                        _headerWritten = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(626544), 0, _writerState)

                        If _analysis.Sections > 0 Then
                            _footerText = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Sections), _analysis.Exponent, 0)
                        Else
                            _footerText = StringTable.ReadString(525881)
                        End If

                        ' _header fills the first cell of the first heading row. With one group or
                        ' fewer it stays empty, which matches the group captions, since those are
                        ' also written only when Decimals exceeds 1.
                        If _analysis.Decimals <= 1 Then
                            _header = ""
                        Else
                            _header = StringTable.ReadString(424612) & ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Periods), _analysis.Exponent, 0) & StringTable.ReadString(279562)
                        End If

                        temp2 = StringTable.ReadString(193410)
                        vIDs1 = StringTable.ReadString(207229)
                        tID = StringTable.ReadString(291203)
                        vIDs2 = StringTable.ReadString(193410)
                        tFormat = StringTable.ReadString(207229)
                        tFooter = StringTable.ReadString(291203)
                        out = StringTable.ReadString(830499)
                        tTitle = StringTable.ReadString(423047)
                        tFootnote = StringTable.ReadString(1226128)
                        xLabel = StringTable.ReadString(294819)
                        tHeading = StringTable.ReadString(1226133)
                        tSpacer = StringTable.ReadString(50523)
                        tLead = StringTable.ReadString(1024818)
                        tCenter = StringTable.ReadString(1222908)
                        tTrail = StringTable.ReadString(1222939)
                        tFinal = StringTable.ReadString(193410)

                        ' Each heading row carries twelve texts, one for each of _rowValues(1) to
                        ' _rowValues(12) written below, and each text is paired with a 0 argument.
                        AutoReportModule.InvokeWithArguments(_header, 0, tLead, 0, tSpacer, 0, tSpacer, 0, tCenter, 0, tSpacer, 0, tSpacer, 0, tTrail, 0, tSpacer, 0, tSpacer, 0, tHeading, 0, tSpacer, 0, _writerState)

                        AutoReportModule.InvokeWithArguments(_footerText, 0, temp2, 0, vIDs1, 0, tID, 0, vIDs2, 0, tFormat, 0, tFooter, 0, tFinal, 0, out, 0, tFootnote, 0, xLabel, 0, tTitle, 0, _writerState)

                    End If

                    ' Reallocating _rowValues with indices 0 to 20 for every record clears the
                    ' previous record's values, so no entry carries over from an earlier row. Only
                    ' indices 1 to 12 are filled.
                    ReDim _rowValues(20)
                    With _cells(_bottomMargin)

                        ' A record is written only in the outer pass whose index equals its
                        ' Revision. For example, with Decimals = 2, a record with Revision 2
                        ' appears in the second group, and a record with Revision 3 appears in
                        ' none.
                        If _rowIndex = .Revision Then

                            If _headerWritten2 = 0 And _analysis.Decimals > 1 Then
                                _headerWritten2 = 1
                                AutoReportModule.WriteCell(StringTable.ReadString(424612) & _analysis.Aliases(_rowIndex) & StringTable.ReadString(279562), 0, _writerState, 1, True, True, "", StringTable.ReadString(50523), 0)
                            End If

                            _rowValues(1) = .Description
                            _rowValues(2) = .EndData.EndRelease.Count
                            _rowValues(3) = ListSamples.FormatNumberValue(.EndData.EndRelease.Mean, _analysis.Combination)
                            _rowValues(4) = ListSamples.FormatNumberValue(.EndData.EndRelease.StdDev, _analysis.Suffix)
                            _rowValues(5) = .EndData.StartRelease.Count
                            _rowValues(6) = ListSamples.FormatNumberValue(.EndData.StartRelease.Mean, _analysis.Combination)
                            _rowValues(7) = ListSamples.FormatNumberValue(.EndData.StartRelease.StdDev, _analysis.Suffix)

                            ' The total starts at the -1.7E+308 marker and becomes the sum only
                            ' when neither count equals that marker. For example, counts of 12 and
                            ' 15 give 27, while a marker in either count leaves the marker in
                            ' column 8.
                            totalCount = -1.7E+308
                            If Not (.EndData.EndRelease.Count = -1.7E+308) And Not (.EndData.StartRelease.Count = -1.7E+308) Then
                                totalCount = .EndData.EndRelease.Count + .EndData.StartRelease.Count
                            End If
                            _rowValues(8) = totalCount

                            _rowValues(9) = ListSamples.FormatNumberValue(.EndData.Distance, _analysis.CodeEdition)
                            _rowValues(10) = ListSamples.FormatNumberValue(.EndData.Pitch, _analysis.Comment)
                            _rowValues(11) = ListSamples.FormatNumberValue(.EndData.Tension, _analysis.Comment)
                            _rowValues(12) = ListSamples.FormatNumberValue(.EndData.Height, _analysis.Comment)

                            ' When a record's Index is 1, columns 2, 3, 4 and 6 are blanked.
                            ' Column 5 shows the first restraint's value using the Header digits
                            ' instead of a count, and a fixed label replaces the description.
                            ' Columns 7 to 12 keep their computed values.
                            If .Index = 1 Then
                                _rowValues(2) = ""
                                _rowValues(3) = ""
                                _rowValues(4) = ""
                                _rowValues(6) = ""
                                _rowValues(5) = ListSamples.FormatNumberValue(.Restraints(1).Value, _analysis.Header)

                                _rowValues(1) = StringTable.ReadString(181901)
                            End If

                                ' Every value after the description is paired with _analysis.Rows,
                                ' while the description is paired with 0.
                                AutoReportModule.WriteFormattedValues(_rowValues(1), 0, _rowValues(2), _analysis.Rows, _rowValues(3), _analysis.Rows, _rowValues(4), _analysis.Rows, _rowValues(5), _analysis.Rows, _rowValues(6), _analysis.Rows, _rowValues(7), _analysis.Rows, _rowValues(8), _analysis.Rows, _rowValues(9), _analysis.Rows, _rowValues(10), _analysis.Rows, _rowValues(11), _analysis.Rows, _rowValues(12), _analysis.Rows, _writerState, "", 0)

                        End If
                    End With

                Next _bottomMargin

            Next _rowIndex

            If _analysis.Sweeps <> 0 Then
            End If

            ' This runs once after all groups, so the keep-together layout applies after the
            ' title, headings and every row above have been written.
            AutoReportModule.ApplyKeepTogetherLayout(_writerState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub
    End Class

End Namespace
