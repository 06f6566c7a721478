' Builds a report block for the final stage of a staged analysis kept in _looks, where entry 0
' holds design-wide settings such as NumStagesFinal and GSDesign and entry L holds that stage's
' results. WriteStage writes a title, then header rows chosen by _outputMode, then one or two
' result rows and footers chosen by GSDesign. It ends by applying a keep-together layout to
' Report. FormatValue is a separate helper that blanks values for stages up to NStages.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT

    ''' <summary>
    ''' Returns an empty string when L is at or below NStages. Past that, DeltaStar is formatted
    ''' with ResultLine as the format only when it differs from -1.7E+308. For example, L=3 and
    ''' NStages=2 gives a formatted value.
    ''' </summary>
    Private Function FormatValue(ByRef L As Integer, ByRef NStages As Integer, ByRef DeltaStar As Double, ByRef ResultLine As String) As String

        Dim Temp As String

        If L <= NStages Then
            Temp = ""
        Else
            If DeltaStar <> -1.7E+308 Then
                Temp = ListSamples.FormatNumberValue(DeltaStar, ResultLine)
            End If
        End If
        FormatValue = Temp

    End Function

    Private Sub WriteStage(ByVal L As Integer, ByRef ILine As Integer)
        ' Only the final stage writes anything. For any other L the method does nothing and leaves
        ' ILine unchanged.
        If L = _looks(0).NumStagesFinal Then
            ILine = 0
            Dim RowNum As Integer = 0
            ' Both values were just set to zero, so this block runs on every call that reaches it.
            If ILine = 0 Or RowNum = 0 Then
                RowNum = 1
                ' The title places the stage number between two table strings.
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) + L.ToString + StringTable.ReadString(37224), 0, Report)  'Write the title on the first Label cell(s)
                If _outputMode = 0 Then
                    Dim PValueLabel As String
                    ' A PValueLowerOrUpper of 0 picks one label and any other value picks the
                    ' other. The chosen label ends the last cell of the second header row.
                    If _looks(L).PValueLowerOrUpper = 0 Then
                        PValueLabel = StringTable.ReadString(85551)
                    Else
                        PValueLabel = StringTable.ReadString(85614)
                    End If
                    Call AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, Report)
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) + PValueLabel, 0, Report)
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) + _sampleName + StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, Report)
                    Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1121064), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, Report)
                Else
                    ' In other output modes only these two formatted lines are written, and no
                    ' result rows follow.
                    Call AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
                    Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, Report, 3)
                End If
            End If

            If _outputMode = 0 Then
                ' ReDim gives slots 0 to 10, all cleared. Slot 0 is unused, and slots 1 to 6 map
                ' to the six columns passed to AppendValues.
                ReDim RowBuffer(10)
                Dim Index As Integer = 0
                With _looks(L)
                    ' For designs 2, 3, 5, 6, 7, 8 and 9, the stage label gets a suffix.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 7, 8, 9
                            Index = Index + 1 : RowBuffer(Index) = L.ToString + StringTable.ReadString(195739)
                        Case Else
                            Index = Index + 1 : RowBuffer(Index) = L.ToString
                    End Select
                    ' Numeric cells are filled only when .M1.N is positive. Otherwise they stay as
                    ' ReDim cleared them, so the row carries only the stage label.
                    Index = Index + 1 : If .M1.N > 0 Then RowBuffer(Index) = ListSamples.FormatNumberValue(.Diff, _diffFormat)
                    Index = Index + 1 : If .M1.N > 0 Then RowBuffer(Index) = ListSamples.FormatNumberValue(.DeltaCI(1), _diffFormat)
                    Index = Index + 1 : If .M1.N > 0 Then RowBuffer(Index) = ListSamples.FormatNumberValue(.DeltaCI(2), _diffFormat)
                    Index = Index + 1 : If .M1.N > 0 Then RowBuffer(Index) = ListSamples.FormatNumberValue(.Delta0, _diffFormat)
                    ' The level is held as a fraction and scaled to a percent, so 0.95 becomes 95
                    ' before formatting with _levelFormat and the appended suffix.
                    Index = Index + 1 : If .M1.N > 0 Then RowBuffer(Index) = ListSamples.FormatNumberValue(.CILevelB * 100, _levelFormat) + StringTable.ReadString(29421)
                End With
                ' ILine counts the data rows written, so it ends at 1 or 2.
                ILine = ILine + 1
                Call AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, Report, "", 0)
                ' Designs 2, 3, 5 and 6 get a second row built like the first from the fields
                ' ending in 2, then two footer lines. Designs 7, 8 and 9 get one fixed footer, and
                ' other designs get neither.
                Select Case _looks(0).GSDesign
                    Case 2, 3, 5, 6
                        ReDim RowBuffer(10)
                        Index = 0
                        With _looks(L)
                            Index = Index + 1 : RowBuffer(Index) = L.ToString + StringTable.ReadString(976413)
                            Index = Index + 1 : If .M1.N > 0 Then RowBuffer(Index) = ListSamples.FormatNumberValue(.Diff, _diffFormat)
                            Index = Index + 1 : If .M1.N > 0 Then RowBuffer(Index) = ListSamples.FormatNumberValue(.DeltaCI2(1), _diffFormat)
                            Index = Index + 1 : If .M1.N > 0 Then RowBuffer(Index) = ListSamples.FormatNumberValue(.DeltaCI2(2), _diffFormat)
                            Index = Index + 1 : If .M1.N > 0 Then RowBuffer(Index) = ListSamples.FormatNumberValue(.Delta02, _diffFormat)
                            Index = Index + 1 : If .M1.N > 0 Then RowBuffer(Index) = ListSamples.FormatNumberValue(.CILevelB2 * 100, _levelFormat) + StringTable.ReadString(29421)
                        End With
                        ILine = ILine + 1
                        Call AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, Report, "", 0)
                        Call AutoReportModule.AddFooterText(_looks(L).DeltaOneStar, 0, Report, 0)
                        Call AutoReportModule.AddFooterText(_looks(L).DeltaTwoStar, 0, Report, 0)
                    Case 7, 8, 9
                        Call AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, Report, 0)
                End Select
            End If
            ' The layout is applied in both output modes, after all rows and footers have been
            ' added.
            Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub

End Class
End Namespace
