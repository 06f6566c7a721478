' Builds two per-look report tables for a two-group means design from the _looks array: a summary
' table for looks 1 through the given look, and a detail table for every look up to GroupCount.
' Both methods write a title and header rows once, then fill the shared RowBuffer one row at a
' time and append it to Report. Each counts the appended rows into its ByRef rows argument and
' finishes by applying the same keep-together layout to Report. Index 0 of _looks supplies
' design-wide values, while _looks(look) or _looks(k) supply per-look values.
Imports Reporting
Imports Reporting.StringTable

Imports System.Math

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansSM



#Region "Variable Declarations"

    ''' <summary>
    ''' Row scratch space shared by both writers; each row reallocates it with 11 slots, slot 0 is
    ''' never filled, and slots 1 to 9 are handed to AppendValues in order.
    ''' </summary>
    Dim RowBuffer As Object()

#End Region

#Region " GS1 TopPanel "

    ''' <summary>
    ''' Writes one row per look from 1 to look; rows is reset to 0 and returns the number of rows
    ''' appended, so look = 3 yields 3. With look below 1 the loop is skipped, so no title or header
    ''' is written and rows stays 0, yet the layout is still applied.
    ''' </summary>
    Private Sub WriteSummaryRows(ByVal look As Integer,
                 ByRef rows As Integer)


        Dim started As Integer
        Dim col As Integer

        started = 0
        rows = 0

        For k As Integer = 1 To look

            ' True only on the first pass, because rows and started both become 1 after it, so the
            ' title and both header rows are written once.
            If rows = 0 Or started = 0 Then
                started = 1

                AutoReportModule.SetReportTitleOnly(ReadString(1120993) & look.ToString(), 0, Report)

                AutoReportModule.Invoke("", 0, ReadString(1134505), 0, "", 0, ReadString(1134574), 0, "", 0, ReadString(1134613), 0, "", 0, ReadString(1134696), 0, Report)

                AutoReportModule.InvokeWithArguments(ReadString(193426), 0, ReadString(1134747), 0, ReadString(1134752), 0, ReadString(1134757), 0, ReadString(1134770), 0, ReadString(1134783), 0, ReadString(1134788), 0, ReadString(834020), 0, ReadString(1134793), 0, Report)
            End If

            RowBuffer = New Object(10) {}
            col = 0
            ' Counts N1 and N2 are read from the look being reported, while means, standard
            ' deviations and the difference come from _looks(k), the row's own look.
            With _looks(look)
                col += 1
                RowBuffer(col) = k.ToString()
                col += 1
                RowBuffer(col) = ListSamples.FormatNumberValue(.N1(k), 0)
                col += 1
                RowBuffer(col) = ListSamples.FormatNumberValue(.N2(k), 0)
                col += 1
                RowBuffer(col) = ListSamples.FormatNumberValue(_looks(k).M1.Mean, MeanFormat)
                col += 1
                RowBuffer(col) = ListSamples.FormatNumberValue(_looks(k).M2.Mean, MeanFormat)
                col += 1
                RowBuffer(col) = ListSamples.FormatNumberValue(_looks(k).M1.StdDev, StdDevFormat)
                col += 1
                RowBuffer(col) = ListSamples.FormatNumberValue(_looks(k).M2.StdDev, StdDevFormat)
                col += 1
                RowBuffer(col) = ListSamples.FormatNumberValue(_looks(k).Diff, MeanFormat)
                col += 1
                RowBuffer(col) = ListSamples.FormatNumberValue(_looks(k).Dif.StdDev, StdDevFormat)
                rows = rows + 1
                AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, Report, "", 0)

            End With
        Next

        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "",
              AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

#End Region

#Region " GS2 Informational Table "

    ''' <summary>
    ''' Writes one row for every look from 1 to GroupCount regardless of look, so looks after the
    ''' reported one still appear; rows returns GroupCount, or 0 when GroupCount is below 1.
    ''' </summary>
    Private Sub WriteDetailRows(ByVal look As Integer, _
                         ByRef rows As Integer)

        Dim started As Integer
        Dim col As Integer
        Dim maxValue As Double
        Dim prefix As String
        started = 0
        rows = 0

        For k As Integer = 1 To GroupCount
            If rows = 0 Or started = 0 Then
                ' initialize table the first time through.
                started = 1

                AutoReportModule.SetReportTitleOnly(ReadString(1121083) & look.ToString(), 0, Report)

                ' Header block: the maximum value for this look, then design-wide items from
                ' _looks(0), then RunningTotal, followed by three header rows.
                AutoReportModule.AppendFormattedNumber(ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(look).InfoMaxVal(look), MaxValFormat), 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(ReadString(734634), 0, _looks(0).SM, 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(ReadString(13457), 0, ListSamples.FormatNumberValue(RunningTotal, TotalFormat), 0, Report, 3)
                AutoReportModule.InvokeWithArguments(ReadString(525666), 0, ReadString(1127214), 0, ReadString(1127237), 0, ReadString(294841), 0, ReadString(294841), 0, ReadString(121311), 0, ReadString(121311), 0, ReadString(121311), 0, ReadString(121311), 0, Report)
                AutoReportModule.InvokeWithArguments(ReadString(525666), 0, ReadString(193437), 0, ReadString(193437), 0, ReadString(1127214), 0, ReadString(1127237), 0, ReadString(121311), 0, ReadString(121311), 0, ReadString(121311), 0, ReadString(121311), 0, Report)
                AutoReportModule.InvokeWithArguments(ReadString(193426), 0, ReadString(1122249), 0, ReadString(1122249), 0, ReadString(193437), 0, ReadString(193437), 0, ReadString(1134747), 0, ReadString(1134752), 0, ReadString(1134810), 0, ReadString(1134815), 0, Report)
            End If

            RowBuffer = New Object(10) {}
            col = 0
            With _looks(look)
                ' Rows for looks beyond the reported one get the string at 195739 prepended to
                ' every column except the look number, the design proportion and the computed
                ' maximum.
                If k > look Then
                    prefix = ReadString(195739)
                Else
                    prefix = ""
                End If
                col += 1
                RowBuffer(col) = k.ToString()
                col += 1
                RowBuffer(col) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(k), PropsFormat)

                ' Only on the final look's own row, when the final look is both reported and
                ' current, the third column shows the final look's InfoVal divided by the design's
                ' InfoVal at GroupCount, always marked with the 195739 string; for example, 180
                ' over 200 prints 0.9 in PropsFormat.
                If (look = GroupCount) And (k = GroupCount) And (GroupCount = CurrentIndex) Then
                    col += 1
                    RowBuffer(col) = ReadString(195739) + ListSamples.FormatNumberValue(_looks(GroupCount).InfoVal(GroupCount) / _looks(0).InfoVal(GroupCount), PropsFormat)
                Else
                    col += 1
                    RowBuffer(col) = prefix + ListSamples.FormatNumberValue(.InfoPropsAct(k), PropsFormat)
                End If

                ' Stays at this large negative value unless the design maximum at k is positive
                ' and the design proportion at k is non-negative; otherwise it is that proportion
                ' times the reported look's maximum, for example 0.5 × 200 = 100.
                maxValue = -1.7E+308
                If (_looks(0).InfoMaxVal(k) > 0) And (_looks(0).InfoPropsAct(k) >= 0) Then
                    maxValue = _looks(0).InfoPropsAct(k) * _looks(0).InfoMaxVal(look)
                End If

                col += 1
                RowBuffer(col) = ListSamples.FormatNumberValue(maxValue, MaxValFormat)
                col += 1
                RowBuffer(col) = prefix + ListSamples.FormatNumberValue(.InfoVal(k), MaxValFormat)
                col += 1
                RowBuffer(col) = prefix + ListSamples.FormatNumberValue(.N1(k), CountFormat)
                col += 1
                RowBuffer(col) = prefix + ListSamples.FormatNumberValue(.N2(k), CountFormat)
                col += 1
                ' Both sigma columns read index 0 of the design entry, so every row shows the same
                ' two values.
                RowBuffer(col) = prefix + ListSamples.FormatNumberValue(_looks(0).Sig1K(0), StdDevFormat)
                col += 1
                RowBuffer(col) = prefix + ListSamples.FormatNumberValue(_looks(0).Sig2K(0), StdDevFormat)
            End With
            rows = rows + 1
            AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, Report, "", 0)
        Next

        ' One footer text for an interim look, another for the final look when it is the current
        ' index, and none when look equals GroupCount but is not current, or when look exceeds
        ' GroupCount.
        If look < GroupCount Then
            AutoReportModule.AddFooterText(ReadString(1121286), 0, Report, 0)
        ElseIf (look = GroupCount) And (GroupCount = CurrentIndex) Then
            AutoReportModule.AddFooterText(ReadString(1121321), 0, Report, 0)
        End If
        ' Format the table and set the column properties.
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "",
              AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)


    End Sub

#End Region

End Class

End Namespace
