' Part of DemingReportBuilder that writes appendix sections of a report through AutoReportModule,
' each passing the shared _htmlReportState along. Every section sets a title, and when there is
' more than one grouping level it adds a group line with the quoted label of the group at
' groupIndex. The section then writes header rows and data rows and finishes by applying a layout
' to the block. WriteGroupRows calls WriteGroupTitle itself, so its column headers always come
' before its data rows. The _cellValues buffer is shared by the coefficient table and the data
' table.
Namespace Reporting

    Partial Friend NotInheritable Class DemingReportBuilder

        ''' <summary>
        ''' Row buffer for AppendValues: only indices 1 to 7 are passed, so index 0 is never used.
        ''' Each ReDim without Preserve resets every element to Nothing.
        ''' </summary>
        Private _cellValues As Object()

#Region " Appendix Sections "

        ''' <summary>
        ''' Writes the coefficient table for one group: a title, three header rows, then an
        ''' intercept row and a slope row, each followed by a row that carries only a label.
        ''' </summary>
        Private Sub WriteCoefficientTests(ByVal groupIndex As Integer)

            Dim title As String = StringTable.ReadString(716490)
            Dim groupNameLine As String

            ' With zero or one grouping level the group line is empty, so the title stands alone;
            ' otherwise the label at groupIndex is quoted and appended after _groupVarName.
            If _regressionSettings.NumGroupingLevels <= 1 Then
                groupNameLine = ""
            Else
                groupNameLine = StringTable.ReadString(938334) & _groupVarName & StringTable.ReadString(566560) & ListSamples.Quote(CStr(_regressionSettings.GroupingLabels(groupIndex)), False)
            End If

            Call AutoReportModule.SetReportTitleOnly(title & groupNameLine, 0, _htmlReportState)

            Call AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(939687), 0, StringTable.ReadString(716345), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(294841), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(939687), 0, _htmlReportState)
            Call AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(822346), 0, StringTable.ReadString(919226), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(294841), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(822485), 0, _htmlReportState)
            ' The last header cell is built around the Alpha_Test value, so this column's heading
            ' carries the test level used for the significance text below.
            Call AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(1031024), 0, StringTable.ReadString(1030770), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(918874) & CStr(_regressionSettings.Alpha_Test) & StringTable.ReadString(244240), 0, _htmlReportState)

            Dim significance As String
            With _regressionSettings.Group(groupIndex)

                'Intercept
                ReDim _cellValues(7)
                _cellValues(1) = StringTable.ReadString(1031043)
                _cellValues(2) = ListSamples.FormatNumberValue(.Beta(1), _numberFormat.Beta)
                _cellValues(3) = ListSamples.FormatNumberValue(.BetaSE(1), _numberFormat.SD)
                _cellValues(4) = .DegreesOfFreedom
                _cellValues(5) = ListSamples.FormatNumberValue(.TStat(1), _numberFormat.TS)
                _cellValues(6) = ListSamples.FormatNumberValue(.PValue(1), _numberFormat.Prob)
                ' The test is strict: with Alpha_Test 0.05, a p-value of 0.049 gets the first
                ' string, while exactly 0.05 gets the second.
                significance = If(.PValue(1) < _regressionSettings.Alpha_Test, StringTable.ReadString(202321), StringTable.ReadString(202328))
                _cellValues(7) = significance
                ' Column 3 takes _cellAlignment where every other column passes 0, in every row
                ' this routine writes.
                Call AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(2), 0, _cellValues(3), _cellAlignment, _cellValues(4), 0, _cellValues(5), 0, _cellValues(6), 0, _cellValues(7), 0, _htmlReportState, "", 0)

                ' Clearing the buffer makes the next row show only its column-1 label, with
                ' Nothing in columns 2 to 7.
                ReDim _cellValues(7)
                _cellValues(1) = StringTable.ReadString(1031078)
                Call AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(2), 0, _cellValues(3), _cellAlignment, _cellValues(4), 0, _cellValues(5), 0, _cellValues(6), 0, _cellValues(7), 0, _htmlReportState, "", 0)
                ' AppendRow is called only here, between the intercept pair and the slope pair.
                Call AutoReportModule.AppendRow(_htmlReportState)

                'Slope
                _cellValues(1) = StringTable.ReadString(1031105)
                _cellValues(2) = ListSamples.FormatNumberValue(.Beta(2), _numberFormat.Beta)
                _cellValues(3) = ListSamples.FormatNumberValue(.BetaSE(2), _numberFormat.SD)
                _cellValues(4) = .DegreesOfFreedom
                _cellValues(5) = ListSamples.FormatNumberValue(.TStat(2), _numberFormat.TS)
                _cellValues(6) = ListSamples.FormatNumberValue(.PValue(2), _numberFormat.Prob)
                ' Same strict comparison as for the intercept, applied to the second coefficient's
                ' p-value.
                significance = If(.PValue(2) < _regressionSettings.Alpha_Test, StringTable.ReadString(202321), StringTable.ReadString(202328))
                _cellValues(7) = significance
                Call AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(2), 0, _cellValues(3), _cellAlignment, _cellValues(4), 0, _cellValues(5), 0, _cellValues(6), 0, _cellValues(7), 0, _htmlReportState, "", 0)

                ReDim _cellValues(7)
                _cellValues(1) = StringTable.ReadString(1031160)
                Call AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(2), 0, _cellValues(3), _cellAlignment, _cellValues(4), 0, _cellValues(5), 0, _cellValues(6), 0, _cellValues(7), 0, _htmlReportState, "", 0)
            End With

            ' Only column 7, which holds the significance text, is switched to left justification,
            ' and only after all rows are written.
            Call AutoReportModule.SetColumnJustificationAt(7, MatrixPrintHelpers.Defaults.Left, _htmlReportState)
            ' This layout call passes True as its third argument, whereas WriteGroupRows passes
            ' False.
            Call AutoReportModule.ApplyKeepTogetherLayout(_htmlReportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Writes a group section that holds a title and a single row from WriteRow3, laid out with
        ''' left alignment rather than center.
        ''' </summary>
        Private Sub WriteGroupHeader2(ByVal groupIndex As Integer)

            Dim title As String = StringTable.ReadString(635239)
            Dim groupNameLine As String

            If _regressionSettings.NumGroupingLevels <= 1 Then
                groupNameLine = ""
            Else
                groupNameLine = StringTable.ReadString(938334) & _groupVarName & StringTable.ReadString(566560) & ListSamples.Quote(CStr(_regressionSettings.GroupingLabels(groupIndex)), False)
            End If

            Call AutoReportModule.SetReportTitleOnly(title & groupNameLine, 0, _htmlReportState)
            Call AutoReportModule.WriteRow3(StringTable.ReadString(1031207), 0, _htmlReportState, False, False, "", StringTable.ReadString(50523), 0)
            Call AutoReportModule.ApplyKeepTogetherLayout(_htmlReportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' If SampleCount exceeds GlobalSettings.DefaultRowHeight, nothing is written for the
        ''' group: no title, no headers and no layout call.
        ''' </summary>
        Private Sub WriteGroupRows(ByVal groupIndex As Integer)

            'This routine produces the data table for the specified group.
            Dim j As Integer

            With _regressionSettings.Group(groupIndex)
                If .SampleCount > GlobalSettings.DefaultRowHeight Then
                    Exit Sub
                End If

                ' The title and column headers come from WriteGroupTitle, and its weighted-only
                ' last header lines up with the weighted-only column 7 below.
                Call WriteGroupTitle(groupIndex)

                ' The buffer is cleared once before the loop, not once per row. When the
                ' regression is not weighted, column 7 stays Nothing for every row, while columns
                ' 1 to 6 are overwritten on each pass.
                ReDim _cellValues(7)
                ' Rows are indexed from 1 to SampleCount. A SampleCount of 0 still leaves the
                ' title, the headers and the layout call, but writes no data rows.
                For j = 1 To CInt(.SampleCount)
                    _cellValues(1) = .Row(j)
                    _cellValues(2) = ListSamples.FormatNumberValue(.XData(j), _numberFormat.Mean)
                    _cellValues(3) = ListSamples.FormatNumberValue(.YData(j), _numberFormat.Mean)
                    _cellValues(4) = ListSamples.FormatNumberValue(.Xhat(j), _numberFormat.Predicted)
                    _cellValues(5) = ListSamples.FormatNumberValue(.Yhat(j), _numberFormat.Predicted)
                    _cellValues(6) = ListSamples.FormatNumberValue(.YPred_Data(j), _numberFormat.Predicted)
                    ' The weights column is filled only for RegressionKind.Weighted, which matches
                    ' the header that WriteGroupTitle adds under the same condition.
                    If _regressionSettings.Reg_Type = RegressionTypes.RegressionKind.Weighted Then
                        _cellValues(7) = ListSamples.FormatNumberValue(.Weights(j), _numberFormat.Prop)
                    End If
                    Call AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(2), 0, _cellValues(3), _cellAlignment, _cellValues(4), 0, _cellValues(5), 0, _cellValues(6), 0, _cellValues(7), 0, _htmlReportState, "", 0)
                Next j
            End With

            Call AutoReportModule.ApplyKeepTogetherLayout(_htmlReportState, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Writes the title and the three header rows for the per-sample data table. Only
        ''' WriteGroupRows calls it, and only after that method's size check has passed.
        ''' </summary>
        Private Sub WriteGroupTitle(ByVal groupIndex As Integer)

            Dim title As String = StringTable.ReadString(716618)
            Dim groupNameLine As String

            If _regressionSettings.NumGroupingLevels <= 1 Then
                groupNameLine = ""
            Else
                groupNameLine = StringTable.ReadString(938334) & _groupVarName & StringTable.ReadString(566560) & ListSamples.Quote(CStr(_regressionSettings.GroupingLabels(groupIndex)), False)
            End If

            Call AutoReportModule.SetReportTitleOnly(title & groupNameLine, 0, _htmlReportState)

            Call AutoReportModule.Invoke(StringTable.ReadString(200780), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(1031024), 0, StringTable.ReadString(1031024), 0, StringTable.ReadString(294841), 0, "", 0, _htmlReportState)
            Call AutoReportModule.Invoke(StringTable.ReadString(200780), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(1031569), 0, StringTable.ReadString(1031588), 0, StringTable.ReadString(647756), 0, "", 0, _htmlReportState)
            ' The seventh header cell is empty unless the regression is weighted, so the header
            ' row has the same shape as the data rows, whose column 7 is filled only in that case.
            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(306732), 0, StringTable.ReadString(306735), 0, StringTable.ReadString(1031607), 0, StringTable.ReadString(1031626), 0, StringTable.ReadString(1031645), 0, If(_regressionSettings.Reg_Type = RegressionTypes.RegressionKind.Weighted, StringTable.ReadString(835205), ""), 0, _htmlReportState)

        End Sub

#End Region

    End Class

End Namespace
