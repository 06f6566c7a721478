' Writes two opening notes, then turns the class's shared chart settings into chart drawing and
' report-section calls. When SampleSize is 2, the X-bar and range charts are drawn first and a
' subtitled section may be synced. A loop then runs over subgroups 1 to BinWidth. Each pass builds
' a title from that subgroup's row range or from CalcRowsText, then renders a control chart or
' syncs a section and writes the report. BinCount is a shared field that is set before each
' drawing call: 1 before the first charts, 2 inside the loop.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder



    Private Sub BuildReport()
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(33))
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(46))

        ' The SampleSize 2 charts are drawn once here, before the per-subgroup loop runs.
        If SampleSize = 2 Then
            If _chartParams.ShowXBARplot Then
                ' BinCount is reset before each drawing call, so each draw method sees 1.
                BinCount = 1
                DrawXbarChart()
            End If
            If _chartParams.ShowRplot Then
                BinCount = 1
                DrawRangeChart()
            End If

            BinCount = 1

            ' A positive IndexMap(1) turns on the section header, and its value is passed on as
            ' SyncState's first argument.
            If (IndexMap(1) > 0) Then
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(138))
                HeaderStyle.PictureSizeFlag = 1
                ' With InputType 1, the subtitle spans the first and last ChartRows, and a nonzero
                ' RowKeepMethod appends CalcRowsText. Any other input type uses CalcRowsText
                ' alone.
                If (_chartParams.InputType = 1) Then
                    If (_chartParams.CalcRows.RowKeepMethod = 0) Then
                        Subtitle = StringTable.ReadString(1018398) + CStr(_chartParams.ChartRows.First) + StringTable.ReadString(946523) + CStr(_chartParams.ChartRows.Last)

                    Else
                        ' CalcRowsText follows the last row number with no separator.
                        Subtitle = StringTable.ReadString(1018398) + CStr(_chartParams.ChartRows.First) + StringTable.ReadString(946523) + CStr(_chartParams.ChartRows.Last) + CalcRowsText

                    End If
                Else

                    Subtitle = CalcRowsText

                End If
                HeaderStyle.FirstSectionTitle = 1
                AutoReportModule.SyncState(IndexMap(1), _messages(129) + Subtitle, 129, 130, 7, Headers, SectionCount, _messages, _rulers, Sections, HeaderStyle)
            End If
        End If

        ' If BinWidth is below 1 the loop body never runs, so BinCount stays at 1.
        For CurrentSubgroup = 1 To BinWidth

            If (SampleSize = 1) Then
                If (_chartParams.InputType = 1) Then
                    If (_chartParams.CalcRows.RowKeepMethod = 0) Then

                        ' Each subgroup gets its own bounds. For example, subgroup 3 uses
                        ' rFirst(3) and RLast(3).
                        Title = StringTable.ReadString(1018398) + CStr(_chartParams.CalcRows.rFirst(CurrentSubgroup)) _
                            + StringTable.ReadString(946523) + CStr(_chartParams.CalcRows.RLast(CurrentSubgroup))

                    Else

                        Title = StringTable.ReadString(1018398) + CStr(_chartParams.CalcRows.rFirst(CurrentSubgroup)) _
                            + StringTable.ReadString(946523) + CStr(_chartParams.CalcRows.RLast(CurrentSubgroup)) & CalcRowsText

                    End If
                Else

                    ' With StageType 1, the subgroup number is appended to CalcRowsText. For
                    ' example, pass 2 ends in "2".
                    If (_chartParams.StageType = 1) Then
                        Title = CalcRowsText & StringTable.ReadString(946955) & CurrentSubgroup
                    Else
                        Title = CalcRowsText
                    End If

                End If

                If LastSection Then
                    RenderControlChart()
                End If
            End If

            ' This is set on every pass whatever SampleSize is, so after at least one pass
            ' BinCount is 2.
            BinCount = 2

            If (SampleSize = 2) Then
                If _chartParams.InputType = 1 Then

                    If _chartParams.CalcRows.RowKeepMethod = 0 Then

                        Title = StringTable.ReadString(1018398) + CStr(_chartParams.CalcRows.rFirst(CurrentSubgroup)) + StringTable.ReadString(946523) _
                                + CStr(_chartParams.CalcRows.RLast(CurrentSubgroup))

                    Else

                        Title = StringTable.ReadString(1018398) + CStr(_chartParams.CalcRows.rFirst(CurrentSubgroup)) _
                            + StringTable.ReadString(946523) + CStr(_chartParams.CalcRows.RLast(CurrentSubgroup)) + CalcRowsText

                    End If

                Else
                    If (_chartParams.StageType = 1) Then
                        Title = CalcRowsText & StringTable.ReadString(946955) & CurrentSubgroup
                    Else
                        Title = CalcRowsText
                    End If
                End If

                ' Note 138 is appended on every pass while IndexMap(2) is positive. A section is
                ' synced only for the first IndexMap(2) subgroups. For example, with IndexMap(2)=2
                ' and BinWidth=4, only subgroups 1 and 2 are synced.
                If (IndexMap(2) > 0) Then
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(138))
                    HeaderStyle.PictureSizeFlag = 1
                    ' Only index 1 is filled, so SyncState receives a single footer title.
                    Dim STitle2(1) As String
                    If (IndexMap(2) >= CurrentSubgroup) Then
                        STitle2(1) = Footers(CurrentSubgroup)
                        HeaderStyle.FirstSectionTitle = 1
                        AutoReportModule.SyncState(1, _messages(131) + Title, 131, 132, 7, STitle2, SectionCount, _messages, _rulers, Sections, HeaderStyle)
                    End If
                End If

                ' The report is written only while Cursor is true.
                If (Cursor) Then
                    WriteReport()
                End If

            End If

        Next CurrentSubgroup
    End Sub


End Class

End Namespace
