' Builds the control-chart section of the report for the subgroup at CurrentSubgroup, using limits
' from _chartParams and values from the Matrix, AltCenterMatrix and CountMatrix tables shared
' across the partial class. It first appends a note to the panel, then writes titled blocks
' through AutoReportModule, each closed by ApplyKeepTogetherLayout. ChartHelpers.PollForCancel
' runs between blocks so cancellation can be checked before more output is produced.
' CurrentSubgroup, ColumnIndex, Generation and the RangeChart flag must already be set, because
' they choose which rows, columns and captions are printed.
Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder

    Private Sub RenderControlChart()

        ' RangeChart chooses the dispersion limits: 0 takes the rbar pair and its caption, any
        ' other value the sbar pair. Caption, MinBound and MaxBound are held until the limits row
        ' further down.
        If _chartParams.RangeChart = 0 Then
            Caption = StringTable.ReadString(327366)
            MinBound = _chartParams.rbarLow(CurrentSubgroup)
            MaxBound = _chartParams.rbarUp(CurrentSubgroup)
        Else
            Caption = StringTable.ReadString(306723)
            MinBound = _chartParams.sbarLow(CurrentSubgroup)
            MaxBound = _chartParams.sbarUp(CurrentSubgroup)
        End If

        ' Only the lower limit is clamped. For example, a computed lower bound of -0.4 with an
        ' upper bound of 2.1 is printed as 0 and 2.1.
        If MinBound < 0 Then MinBound = 0

        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, _messages(20))
        End With
        ChartHelpers.PollForCancel()

        AutoReportModule.SetReportTitleOnly((StringTable.ReadString(1150145) + Title), 0, HeaderStyle)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1019114), 0, Groups(CurrentSubgroup), ValuePrecision, HeaderStyle, 3)
        AutoReportModule.Invoke(StringTable.ReadString(1150229), 0, StringTable.ReadString(837840), 0, HeaderStyle)
        AutoReportModule.AppendValues(StringTable.ReadString(1405812), 0, Projection(CurrentSubgroup, 1), ValuePrecision, HeaderStyle, "", 0)
        ' The extra projection row, from column 0, appears only when FixedMeanInt is exactly 1.
        If _chartParams.FixedMeanInt = 1 Then
            AutoReportModule.AppendValues(StringTable.ReadString(947166), 0, Projection(CurrentSubgroup, 0), ValuePrecision, HeaderStyle, "", 0)
        End If
        ' With Generation 0, ColumnIndex 2 prints Matrix column 2 and any other ColumnIndex prints
        ' AltCenterMatrix column 3. With 1, RangeChart picks column 1 of Matrix or
        ' AltCenterMatrix. Any other value prints CountMatrix column 0 and then column 0 of one of
        ' the two tables.
        Select Case Generation
            Case 0
                If ColumnIndex = 2 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1019441), 0, Matrix(CurrentSubgroup, 2), ValuePrecision, HeaderStyle, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1019452), 0, AltCenterMatrix(CurrentSubgroup, 3), ValuePrecision, HeaderStyle, "", 0)
                End If
            Case 1
                If _chartParams.RangeChart = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1019441), 0, Matrix(CurrentSubgroup, 1), ValuePrecision, HeaderStyle, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1150252), 0, AltCenterMatrix(CurrentSubgroup, 1), ValuePrecision, HeaderStyle, "", 0)
                End If
            Case Else
                AutoReportModule.AppendValues(StringTable.ReadString(1150299), 0, CountMatrix(CurrentSubgroup, 0), ValuePrecision, HeaderStyle, "", 0)
                If _chartParams.RangeChart = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1150358), 0, Matrix(CurrentSubgroup, 0), ValuePrecision, HeaderStyle, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1150397), 0, AltCenterMatrix(CurrentSubgroup, 0), ValuePrecision, HeaderStyle, "", 0)
                End If
        End Select
        ' Every block in this method is closed with this same layout call and the same spacing
        ' arguments.
        AutoReportModule.ApplyKeepTogetherLayout(HeaderStyle, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        AutoReportModule.SetReportTitleOnly((StringTable.ReadString(1150436) + Title), 0, HeaderStyle)
        ' ClassIndices is converted with CStr and placed between two table strings in a single
        ' label.
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1324179) + CStr(ClassIndices(CurrentSubgroup)) + StringTable.ReadString(201514), 0, HeaderStyle, 3)

        AutoReportModule.Invoke("", 0, StringTable.ReadString(1150495), 0, HeaderStyle)
        AutoReportModule.Invoke(StringTable.ReadString(1150556), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HeaderStyle)

        ' Both limit rows use the two-value AppendValues form: the x-bar pair first, then the
        ' dispersion pair chosen at the top.
        AutoReportModule.AppendValues(StringTable.ReadString(326480), 0, _chartParams.xbarLow(CurrentSubgroup), ValuePrecision, _chartParams.xbarUp(CurrentSubgroup), ValuePrecision, HeaderStyle, "", 0)
        AutoReportModule.AppendValues(Caption, 0, MinBound, ValuePrecision, MaxBound, ValuePrecision, HeaderStyle, "", 0)

        AutoReportModule.ApplyKeepTogetherLayout(HeaderStyle, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        ChartHelpers.PollForCancel()

        AutoReportModule.SetReportTitleOnly((StringTable.ReadString(947223) + Title), 0, HeaderStyle)
        AutoReportModule.Invoke(StringTable.ReadString(11844), 0, StringTable.ReadString(869781), 0, StringTable.ReadString(869781), 0, HeaderStyle)
        AutoReportModule.Invoke(StringTable.ReadString(455684), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(868656), 0, HeaderStyle)

        ' FontName is reused as a label suffix. It is filled only for the row whose column matches
        ' ColumnIndex, so with ColumnIndex 3 only the AltCenterMatrix column 3 row gets the suffix
        ' and the other two labels stay unchanged.
        If ColumnIndex = 2 Then
            FontName = StringTable.ReadString(195739)
        Else
            FontName = ""
        End If

        AutoReportModule.AppendValues((StringTable.ReadString(947272) + FontName), 0, Matrix(CurrentSubgroup, 2), ValuePrecision, CountMatrix(CurrentSubgroup, 2), ValuePrecision, HeaderStyle, "", 0)

        If ColumnIndex = 3 Then
            FontName = StringTable.ReadString(195739)
        Else
            FontName = ""
        End If

        AutoReportModule.AppendValues((StringTable.ReadString(947301) + FontName), 0, AltCenterMatrix(CurrentSubgroup, 3), ValuePrecision, CountMatrix(CurrentSubgroup, 3), ValuePrecision, HeaderStyle, "", 0)

        If ColumnIndex = 1 Then
            FontName = StringTable.ReadString(195739)
        Else
            FontName = ""
        End If

        AutoReportModule.AppendValues((StringTable.ReadString(947356) + FontName), 0, AltCenterMatrix(CurrentSubgroup, 1), ValuePrecision, CountMatrix(CurrentSubgroup, 1), ValuePrecision, HeaderStyle, "", 0)

        ' FontName still holds the result of the ColumnIndex = 1 test, so both headers below get
        ' the suffix only when ColumnIndex is 1. Generation values above 3 fall into Case Else
        ' earlier but skip this block.
        If Generation = 2 Or Generation = 3 Then
            AutoReportModule.ApplyKeepTogetherLayout(HeaderStyle, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            AutoReportModule.Invoke(StringTable.ReadString(950097), 0, StringTable.ReadString(947742), 0, StringTable.ReadString(947742), 0, HeaderStyle)

            AutoReportModule.Invoke(StringTable.ReadString(1150620), 0, (StringTable.ReadString(1019441) + FontName), 0, (StringTable.ReadString(1019452) + FontName), 0, HeaderStyle)

            ' This row has no caption and prints the column 0 values of CountMatrix, Matrix and
            ' AltCenterMatrix side by side.
            AutoReportModule.AppendValues(CountMatrix(CurrentSubgroup, 0), ValuePrecision, Matrix(CurrentSubgroup, 0), ValuePrecision, AltCenterMatrix(CurrentSubgroup, 0), ValuePrecision, HeaderStyle, "", 0)
        End If

        ' The footer text is added before the final layout call, so it is kept together with the
        ' last block.
        AutoReportModule.AddFooterText(StringTable.ReadString(947438), 0, HeaderStyle, 0)

        AutoReportModule.ApplyKeepTogetherLayout(HeaderStyle, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
End Class
End Namespace
