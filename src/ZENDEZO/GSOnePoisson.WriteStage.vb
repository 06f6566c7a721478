' Writes the results block for the last stage only. WriteStage checks pV against the final-stage
' count in Looks(0) and adds a title. In Mode 0 it then writes column headings and one or two rows
' of difference, interval bounds, Delta0 and confidence level; in any other mode it writes two
' formatted-number lines instead. It finishes by laying the block out to stay together. Looks(0)
' supplies design-wide values and Looks(pV) the stage's figures, while Row and Report are class
' state shared with other members.
Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoisson

#Region "Class Level Variables"
#End Region

#Region "Class Level Entry Points"

    ''' <summary>
    ''' Returns "" while pTab is within pNumTabs. Past that it formats pValue, except when pValue
    ''' equals -1.7E+308, where no branch assigns and the result is Nothing.
    ''' </summary>
    Private Function FormatNext(ByRef pTab As Integer, ByRef pNumTabs As Integer,
                                ByRef pValue As Double, ByRef pFormat As String) _
            As String
        If (pTab <= pNumTabs) Then
            FormatNext = ""
        ElseIf (pValue <> -1.7E+308) Then
            FormatNext = ListSamples.FormatNumberValue(pValue, pFormat)
        End If
    End Function

    Private Sub WriteStage(ByVal pV As Integer, ByRef pRowCount As Integer)
        Dim p As Integer
        Dim j As Integer
        Dim PValueLowerOrUpperStr As String

        ' Any pV other than the final stage returns here without touching pRowCount or the report.
        If (pV <> Looks(0).NumStagesFinal) Then Exit Sub
        ' Both counters are zeroed here, so the heading branch below runs on every call that
        ' passes the stage check.
        pRowCount = 0
        p = 0
        If (pRowCount = 0 Or p = 0) Then
            p = 1
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & pV.ToString & StringTable.ReadString(37224), 0, Report)

            If Mode = 0 Then
                If (Looks(pV).PValueLowerOrUpper = 0) Then
                    PValueLowerOrUpperStr = "Lower"
                Else
                    PValueLowerOrUpperStr = "Upper"
                End If
                ' Each Invoke call passes six text/number pairs, one per column, matching the six
                ' cells later sent by AppendValues.
                AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, Report)
                ' The last heading cell names the side chosen by PValueLowerOrUpper: 0 gives
                ' "Lower" and any other value gives "Upper".
                AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) & PValueLowerOrUpperStr, 0, Report)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) & DesignLabel & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, Report)
                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1128392), 0, "Lower", 0, "Upper", 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, Report)
            Else
                AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, Report, 3)
            End If
        End If

        If Mode = 0 Then
            ' Only indices 1 to 6 are filled, so index 0 and indices 7 to 10 stay Nothing.
            Row = New Object(10) {}
            j = 0
            With Looks(pV)
                Select Case Looks(0).GSDesign
                    ' These designs get a suffix on the stage label. Designs 2, 3, 5 and 6 also
                    ' get a second row below, while 7, 8 and 9 get a single fixed footer instead.
                    Case 2, 3, 5, 6, 7, 8, 9
                        j = j + 1
                        Row(j) = pV.ToString & StringTable.ReadString(195739)
                    Case Else
                        j = j + 1
                        Row(j) = pV.ToString
                End Select
                ' j advances even when .M1.N is 0, so skipped cells stay Nothing and later values
                ' keep their columns.
                j = j + 1
                If .M1.N > 0 Then Row(j) = ListSamples.FormatNumberValue(.Diff, NumberFormat)
                j = j + 1
                If .M1.N > 0 Then Row(j) = ListSamples.FormatNumberValue(.DeltaCI(1), NumberFormat)
                j = j + 1
                If .M1.N > 0 Then Row(j) = ListSamples.FormatNumberValue(.DeltaCI(2), NumberFormat)
                j = j + 1
                If .M1.N > 0 Then Row(j) = ListSamples.FormatNumberValue(.Delta0, NumberFormat)
                j = j + 1
                ' The level is scaled to a percent before formatting and then followed by a suffix
                ' string; for example, CILevelB 0.95 becomes 95 under PercentFormat.
                If .M1.N > 0 Then Row(j) = ListSamples.FormatNumberValue(.CILevelB * 100, PercentFormat) & StringTable.ReadString(29421)
            End With
            pRowCount = pRowCount + 1
            AutoReportModule.AppendValues(Row(1), 0, Row(2), 0, Row(3), 0, Row(4), 0, Row(5), 0, Row(6), 0, Report, "", 0)

            Select Case Looks(0).GSDesign
                Case 2, 3, 5, 6
                    ' A fresh array ensures the second row carries no cells over from the first.
                    Row = New Object(10) {}
                    j = 0
                    With Looks(pV)
                        j = j + 1
                        Row(j) = pV.ToString & StringTable.ReadString(976413)
                        j = j + 1
                        If .M1.N > 0 Then Row(j) = ListSamples.FormatNumberValue(.Diff, NumberFormat)
                        j = j + 1
                        If .M1.N > 0 Then Row(j) = ListSamples.FormatNumberValue(.DeltaCI2(1), NumberFormat)
                        j = j + 1
                        If .M1.N > 0 Then Row(j) = ListSamples.FormatNumberValue(.DeltaCI2(2), NumberFormat)
                        j = j + 1
                        If .M1.N > 0 Then Row(j) = ListSamples.FormatNumberValue(.Delta02, NumberFormat)
                        j = j + 1
                        If .M1.N > 0 Then Row(j) = ListSamples.FormatNumberValue(.CILevelB2 * 100, PercentFormat) & StringTable.ReadString(29421)
                    End With
                    pRowCount = pRowCount + 1
                    AutoReportModule.AppendValues(Row(1), 0, Row(2), 0, Row(3), 0, Row(4), 0, Row(5), 0, Row(6), 0, Report, "", 0)
                    ' The two footers carry the stage's DeltaOneStar and DeltaTwoStar texts.
                    AutoReportModule.AddFooterText(Looks(pV).DeltaOneStar, 0, Report, 0)
                    AutoReportModule.AddFooterText(Looks(pV).DeltaTwoStar, 0, Report, 0)
                Case 7, 8, 9
                    AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, Report, 0)
            End Select
        End If

        ' This runs in both modes, so the title and any rows are laid out as one kept-together
        ' block.
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

#End Region

End Class
End Namespace
