' Writes the per-group tables of a Deming regression report: fitted values with their confidence
' limits, predictions at user-supplied X values, and residuals. Each Write…Group method works on
' one group from _regressionSettings. It first checks a row-count cap, then writes a header, then
' resizes the shared _cellValues buffer, fills it once per row and appends it to _htmlReportState.
' The prediction tables end with a footer giving the t value and degrees of freedom, then a
' keep-together layout call. Because the header, rows and footer all go to the same report state
' in sequence, the header method must run before the row loop.
Namespace Reporting
Partial Friend NotInheritable Class DemingReportBuilder

    ''' <summary>
    ''' Produces the fitted-value table for one group: row label, X, predicted Y, its standard
    ''' error, and the lower and upper confidence limits.
    ''' </summary>
    Private Sub WriteDemingGroup(groupIndex As Integer)

        ' The With block reads Group(groupIndex) once, so every dotted member below refers to that
        ' single group.
        With _regressionSettings.Group(groupIndex)
            ' When the group's SampleCount is larger than GlobalSettings.DefaultRowHeight, the
            ' method returns at once, so neither the header, the rows nor the footer are written.
            If .SampleCount > GlobalSettings.DefaultRowHeight Then
                Return
            End If
            WriteGroupHeader(groupIndex)
            ' ReDim discards the buffer's earlier contents. Slots 1 to 6 are used and slot 0 is
            ' left empty, so the indexes match the 1-based data arrays.
            ReDim _cellValues(6)
            ' CInt converts SampleCount to the loop bound. A count of zero skips the loop but
            ' still writes the header and footer.
            For index = 1 To CInt(.SampleCount)
                _cellValues(1) = .Row(index)
                _cellValues(2) = ListSamples.FormatNumberValue(.XData(index), _numberFormat.Mean)
                _cellValues(3) = ListSamples.FormatNumberValue(.YPred_Data(index), _numberFormat.Predicted)
                _cellValues(4) = ListSamples.FormatNumberValue(.YPredSE_Data(index), _numberFormat.SD)
                _cellValues(5) = ListSamples.FormatNumberValue(.YPredLCL_Data(index), _numberFormat.Predicted)
                _cellValues(6) = ListSamples.FormatNumberValue(.YPredUCL_Data(index), _numberFormat.Predicted)
                ' Values are passed as pairs, each cell text followed by a 0 argument. The six
                ' cells must line up with the six header columns.
                AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(4), 0, _cellValues(5), 0, _cellValues(6), 0, _htmlReportState, "", 0)
            Next
            ' Builds a footer from the group's t value (formatted with the TS format) and one of
            ' two texts chosen by Deming_DF_Type. It also includes the group's DegreesOfFreedom,
            ' concatenated in its default string form.
            AutoReportModule.AddFooterText(StringTable.ReadString(1030846) _
                    & ListSamples.FormatNumberValue(.TValue_CI, _numberFormat.TS) _
                    & StringTable.ReadString(1030959) _
                    & If(_regressionSettings.Deming_DF_Type = RegressionTypes.DegreesOfFreedomKind.Standard, StringTable.ReadString(1030301), StringTable.ReadString(1030290)) _
                    & StringTable.ReadString(566560) & .DegreesOfFreedom & StringTable.ReadString(1030974), 0, _htmlReportState, 0)

            AutoReportModule.ApplyKeepTogetherLayout(_htmlReportState, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End With

    End Sub

    ''' <summary>
    ''' Sets the table title and writes four header rows of six entries each. The group name is
    ''' appended only when there is more than one grouping level.
    ''' </summary>
    Private Sub WriteGroupHeader(groupIndex As Integer)

        Dim title As String = StringTable.ReadString(716637)
        Dim groupText As String
        If _regressionSettings.NumGroupingLevels <= 1 Then
            groupText = ""
        Else
            ' The label is looked up by groupIndex, so it relies on GroupingLabels using the same
            ' indexing as Group.
            groupText = StringTable.ReadString(938334) & _groupVarName & StringTable.ReadString(566560) & ListSamples.Quote(_regressionSettings.GroupingLabels(groupIndex), False)
        End If
        AutoReportModule.SetReportTitleOnly(title & groupText, 0, _htmlReportState)

        AutoReportModule.Invoke(StringTable.ReadString(200780), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(294841), 0, StringTable.ReadString(1031668), 0, StringTable.ReadString(294841), 0, StringTable.ReadString(294841), 0, _htmlReportState)
        ' The confidence level is written as 100 × (1 − Alpha_CI), so an Alpha_CI of 0.05 puts 95
        ' between the surrounding texts in both limit columns.
        AutoReportModule.Invoke(StringTable.ReadString(200780), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(294841), 0, StringTable.ReadString(940621), 0, StringTable.ReadString(370220) & 100 * (1.0 - _regressionSettings.Alpha_CI) & StringTable.ReadString(29421), 0, StringTable.ReadString(370291) & 100 * (1.0 - _regressionSettings.Alpha_CI) & StringTable.ReadString(29421), 0, _htmlReportState)
        AutoReportModule.Invoke(StringTable.ReadString(200780), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(647756), 0, StringTable.ReadString(1031689), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, _htmlReportState)
        AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(306732), 0, StringTable.ReadString(1031645), 0, StringTable.ReadString(1031710), 0, StringTable.ReadString(1031731), 0, StringTable.ReadString(1031731), 0, _htmlReportState)

    End Sub

    ''' <summary>
    ''' Produces the prediction table at the X values in _regressionSettings.XPredVals. Those X
    ''' values are shared by every group, while the predictions come from the current group.
    ''' </summary>
    Private Sub WriteXPredictionGroup(groupIndex As Integer)

        With _regressionSettings.Group(groupIndex)
            ' Unlike the fitted table, the cap is checked against NumXPredVals rather than the
            ' group's sample count.
            If _regressionSettings.NumXPredVals > GlobalSettings.DefaultRowHeight Then
                Return
            End If
            WriteXPredictionHeader(groupIndex)
            ' Five slots are used because this table has no row-label column.
            ReDim _cellValues(5)
            ' Index i pairs XPredVals(i) with the group's YPred_X(i), YPredSE_X(i) and limits, so
            ' these arrays must hold at least NumXPredVals entries.
            For index = 1 To _regressionSettings.NumXPredVals
                _cellValues(1) = ListSamples.FormatNumberValue(_regressionSettings.XPredVals(index), _numberFormat.Mean)
                _cellValues(2) = ListSamples.FormatNumberValue(.YPred_X(index), _numberFormat.Predicted)
                _cellValues(3) = ListSamples.FormatNumberValue(.YPredSE_X(index), _numberFormat.SD)
                _cellValues(4) = ListSamples.FormatNumberValue(.YPredLCL_X(index), _numberFormat.Predicted)
                _cellValues(5) = ListSamples.FormatNumberValue(.YPredUCL_X(index), _numberFormat.Predicted)
                AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(4), 0, _cellValues(5), 0, _htmlReportState, "", 0)
            Next
            AutoReportModule.AddFooterText(StringTable.ReadString(1030846) _
            & ListSamples.FormatNumberValue(.TValue_CI, _numberFormat.TS) _
            & StringTable.ReadString(1030959) _
            & If(_regressionSettings.Deming_DF_Type = RegressionTypes.DegreesOfFreedomKind.Standard, StringTable.ReadString(1030301), StringTable.ReadString(1030290)) _
                & StringTable.ReadString(566560) & .DegreesOfFreedom & StringTable.ReadString(1030974), 0, _htmlReportState, 0)

            AutoReportModule.ApplyKeepTogetherLayout(_htmlReportState, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End With
    End Sub

    ''' <summary>
    ''' Follows the same title rules as WriteGroupHeader, but each of its four header rows omits the
    ''' leading entry so the rows match the five prediction columns.
    ''' </summary>
    Private Sub WriteXPredictionHeader(groupIndex As Integer)

        Dim title As String = StringTable.ReadString(716688)
        Dim groupText As String
        If _regressionSettings.NumGroupingLevels <= 1 Then
            groupText = ""
        Else
            groupText = StringTable.ReadString(938334) & _groupVarName & StringTable.ReadString(566560) & ListSamples.Quote(_regressionSettings.GroupingLabels(groupIndex), False)
        End If
        AutoReportModule.SetReportTitleOnly(title & groupText, 0, _htmlReportState)

        AutoReportModule.Invoke(StringTable.ReadString(50523), 0, StringTable.ReadString(294841), 0, StringTable.ReadString(1031668), 0, StringTable.ReadString(294841), 0, StringTable.ReadString(294841), 0, _htmlReportState)
        AutoReportModule.Invoke(StringTable.ReadString(50523), 0, StringTable.ReadString(294841), 0, StringTable.ReadString(940621), 0, StringTable.ReadString(370220) & 100 * (1.0 - _regressionSettings.Alpha_CI) & StringTable.ReadString(29421), 0, StringTable.ReadString(370291) & 100 * (1.0 - _regressionSettings.Alpha_CI) & StringTable.ReadString(29421), 0, _htmlReportState)
        AutoReportModule.Invoke(StringTable.ReadString(50523), 0, StringTable.ReadString(647756), 0, StringTable.ReadString(1031689), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, _htmlReportState)
        AutoReportModule.Invoke(StringTable.ReadString(306732), 0, StringTable.ReadString(1031645), 0, StringTable.ReadString(1031710), 0, StringTable.ReadString(1031731), 0, StringTable.ReadString(1031731), 0, _htmlReportState)

    End Sub

    ''' <summary>
    ''' Produces the residual table for one group: row label, X, Y, X and Y residuals, raw Y
    ''' residual and weighted residual. This table has no footer.
    ''' </summary>
    Private Sub WriteResidualGroup(groupIndex As Integer)

        Dim index As Integer

        With _regressionSettings.Group(groupIndex)
            ' The same SampleCount cap as the fitted table applies here; a skipped group writes
            ' nothing.
            If .SampleCount > GlobalSettings.DefaultRowHeight Then
                Return
            End If
            WriteGroupHeader3(groupIndex)
            ReDim _cellValues(7)
            For index = 1 To CInt(.SampleCount)
                _cellValues(1) = .Row(index)
                _cellValues(2) = ListSamples.FormatNumberValue(.XData(index), _numberFormat.Mean)
                _cellValues(3) = ListSamples.FormatNumberValue(.YData(index), _numberFormat.Mean)
                _cellValues(4) = ListSamples.FormatNumberValue(.XResid(index), _numberFormat.Resid)
                _cellValues(5) = ListSamples.FormatNumberValue(.YResid(index), _numberFormat.Resid)
                _cellValues(6) = ListSamples.FormatNumberValue(.RawYResid(index), _numberFormat.Resid)
                _cellValues(7) = ListSamples.FormatNumberValue(.WeightedResid(index), _numberFormat.Resid)
                ' This is the only append in the file that passes _cellAlignment instead of 0, and
                ' it does so for the third cell, the Y value.
                AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(2), 0, _cellValues(3), _cellAlignment, _cellValues(4), 0, _cellValues(5), 0, _cellValues(6), 0, _cellValues(7), 0, _htmlReportState, "", 0)
            Next
        End With

        ' The layout call sits after End With, so it runs only when the early Return was not
        ' taken.
        AutoReportModule.ApplyKeepTogetherLayout(_htmlReportState, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
