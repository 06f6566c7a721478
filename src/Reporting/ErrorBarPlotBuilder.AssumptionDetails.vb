' Builds a results table of per-term statistics and confidence limits, preceded by a title,
' summary lines and column headings, and followed by an optional footer. WriteResults drives the
' output: it walks every group section, Y column and X column in turn and writes one row for each.
' On the first row only, it emits the title and headings and calls WriteSummaryHeader.
' FormatEquation assembles equation text from a section's slopes and YInts and serves both the
' summary line and the per-group header cells. All output goes through AutoReportModule with the
' shared Context, and _analysisCode selects between layouts, with 430 being the compact one.
Imports ZENDEZO
Imports System.Windows.Forms
Namespace Reporting
Partial Friend NotInheritable Class ErrorBarPlotBuilder

#Region "X-Var Info"
    Private Sub WriteResults()

        ' Only the first section is checked here, yet the loop below visits every section up to
        ' _lastGroupIndex.
        If Sections2(0).NumYCols = 0 Then Exit Sub
        If Sections2(0).NumRows = 0 Then Exit Sub

        Dim XCount As Integer
        ' Stays empty when TypeOfScatter is UnadjustedControl, so the column headings and the
        ' footer get no extra text in that mode.
        Dim XInfoIn As String = ""
        If Sections2(0).TypeOfScatter <> LogLinearModels.GroupMode.UnadjustedControl Then
            XInfoIn = StringTable.ReadString(195739)
        End If
        ' Resetting the counter means the title and heading block below fires again on every call,
        ' at the first row written.
        _rowsWritten = 0

        Dim XInd, CurYCol, JD As Integer

        If _analysisCode = 430 Then 'compact report
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(927267))
        Else
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(927405) & Comment & StringTable.ReadString(926919))
        End If


        For JD = 0 To _lastGroupIndex
            ' Per-group flag: an equation cell heads a group only when there are two or more
            ' groups (_lastGroupIndex > 0).
            Dim First As Boolean = (_lastGroupIndex > 0)
            For CurYCol = 1 To Sections2(JD).NumYCols

                'Display the the X Variables again
                For XInd = 1 To Sections2(JD).Studies(CurYCol).NumXCols

                    ' The header block runs once per call, before the first data row. The DenDF
                    ' value shown is read from whichever result comes first.
                    If (_rowsWritten = 0) Then
                        If _analysisCode = 430 Then 'Compact report
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(927520), 0, Context)

                        Else
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(927405) & Comment & StringTable.ReadString(927196), 0, Context)
                        End If

                        'for both reports
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(924895), 0, Sections2(JD).Studies(CurYCol).Results(XInd).Stats.DenDF, 0, Context, 3)

                        WriteSummaryHeader()
                        If _analysisCode <> 430 Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(925346), 0, Sections2(JD).YVarName, 0, Context, 3)
                        End If

                        ' XCount keeps its last assigned value and is reused in the footer. For
                        ' other analysis codes it stays 0.
                        If _analysisCode = 428 Or _analysisCode = 429 Then
                            XCount = Sections2(JD).Studies(CurYCol).NumXCols
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(925456), 0, XCount, 0, Context, 3)
                        End If
                        ' Both branches write three heading rows. They differ only in the last two
                        ' heading cells: the compact layout uses fixed text, while the other
                        ' appends XInfoIn to the third row.
                        If _analysisCode = 430 Then
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(925501), 0, "", 0, StringTable.ReadString(370220) & Options.ConfLevelStr & StringTable.ReadString(29421), 0, StringTable.ReadString(370291) & Options.ConfLevelStr & StringTable.ReadString(29421), 0, Context)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, Context)
                            AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(927643), 0, StringTable.ReadString(927643), 0, Context)
                        Else
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(925501), 0, "", 0, StringTable.ReadString(370220) & Options.ConfLevelStr & StringTable.ReadString(29421), 0, StringTable.ReadString(370291) & Options.ConfLevelStr & StringTable.ReadString(29421), 0, Context)
                            AutoReportModule.Invoke("", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(926455), 0, StringTable.ReadString(926455), 0, Context)
                            AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(872413) & XInfoIn, 0, StringTable.ReadString(872413) & XInfoIn, 0, Context)
                        End If

                        First = (_lastGroupIndex > 0)
                    End If

                    ' Starts a new name row for the first X column of each Y column. Since XInd
                    ' starts at 1, the _rowsWritten = 0 case coincides with it.
                    If (XInd = 1) Or (_rowsWritten = 0) Then

                        If First = True Then
                            ' Mode 0 prefixes the text with the 1-based group number, so group
                            ' index 0 is labelled 1. The cell spans NumXCols + 3 columns, for
                            ' example 5 when NumXCols is 2.
                            AutoReportModule.WriteCell(FormatEquation(JD, 0), 0, Context, Sections2(JD).Studies(CurYCol).NumXCols + 3, True, True, "", StringTable.ReadString(50523), 0)
                            First = False
                        End If
                        ' For code 427 the name cell also shows the X column count. A count above
                        ' 1 picks one suffix, and a count of 1 or less picks the other; for
                        ' example, 3 columns put "3" in TextStr(2).
                        If _analysisCode = 427 Then
                            Dim TextStr(4) As String
                            TextStr(0) = Sections2(JD).Studies(CurYCol).Name
                            TextStr(1) = StringTable.ReadString(925594)
                            TextStr(2) = CStr(Sections2(JD).Studies(CurYCol).NumXCols)
                            TextStr(3) = StringTable.ReadString(925603)
                            TextStr(4) = If(Sections2(JD).Studies(CurYCol).NumXCols > 1, StringTable.ReadString(925626), StringTable.ReadString(279562))
                            AutoReportModule.WriteCell(String.Concat(TextStr), 0, Context, Sections2(JD).Studies(CurYCol).NumXCols + 1, True, True, "", StringTable.ReadString(50523), 0)

                        Else
                            AutoReportModule.WriteCell(Sections2(JD).Studies(CurYCol).Name, 0, Context, Sections2(JD).Studies(CurYCol).NumXCols + 1, True, True, "", StringTable.ReadString(50523), 0)

                        End If

                    End If

                    _rowsWritten += 1

                    ' The array is resized to indices 0 to 5. Slot 0 is left unset, and slots 1 to
                    ' 5 hold label, mean, SE, lower limit and upper limit, matching the 5 passed
                    ' to AddModelRow.
                    ReDim _rowValues(5)

                    _rowValues(1) = Sections2(JD).Studies(CurYCol).Results(XInd).Stats.Label 'start line
                    _rowValues(2) = ListSamples.FormatNumberValue(Sections2(JD).Studies(CurYCol).Results(XInd).Stats.Mean, Options.Fmt(5)) 'coef
                    _rowValues(3) = ListSamples.FormatNumberValue(Sections2(JD).Studies(CurYCol).Results(XInd).Stats.SE, Options.Fmt(11)) 'std

                    ' A limit equal to -1.7E+308 is shown as fixed text instead of a formatted
                    ' number. The lower and upper limits each use their own text.
                    If Sections2(JD).Studies(CurYCol).Results(XInd).Limits.LCL = -1.7E+308 Then
                        _rowValues(4) = StringTable.ReadString(560574)
                    Else
                        _rowValues(4) = ListSamples.FormatNumberValue(Sections2(JD).Studies(CurYCol).Results(XInd).Limits.LCL, Options.Fmt(5))
                    End If

                    If Sections2(JD).Studies(CurYCol).Results(XInd).Limits.UCL = -1.7E+308 Then
                        _rowValues(5) = StringTable.ReadString(927672)
                    Else
                        _rowValues(5) = ListSamples.FormatNumberValue(Sections2(JD).Studies(CurYCol).Results(XInd).Limits.UCL, Options.Fmt(5))
                    End If

                    AutoReportModule.AddModelRow(5, Options.SkipChars, _rowValues, _lineCounter, Context)

                Next XInd
            Next CurYCol

            ' Inserts a spacer row between groups but not after the last one. For example, with
            ' _lastGroupIndex 2, spacer rows follow groups 0 and 1 only.
            If _lastGroupIndex > 0 And JD < _lastGroupIndex Then
                AutoReportModule.AppendRow(Context)
            End If
        Next JD
        ' The footer wording depends on the analysis code. The variant used for codes other than
        ' 427 embeds XCount.
        If Sections2(0).TypeOfScatter <> LogLinearModels.GroupMode.UnadjustedControl Then

            If _analysisCode = 427 Then
                AutoReportModule.AddFooterText(StringTable.ReadString(926480) & Sections2(0).YVarName & StringTable.ReadString(529692), 0, Context, 0)

            Else

                AutoReportModule.AddFooterText(StringTable.ReadString(926668) & XCount & StringTable.ReadString(925947) & Sections2(0).YVarName & StringTable.ReadString(529692), 0, Context, 0)

            End If
        End If

        ' This runs after every row and the footer are written, so the keep-together layout
        ' applies to the finished table.
        ReportStage()
        AutoReportModule.ApplyKeepTogetherLayout(Context, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
#End Region

#Region "Regression equation"
    ''' <summary>
    ''' Writes one summary line, and only when the first section has X variables. A single group
    ''' gets group 0's equation, built with Mode -1 so no prefix is added. With several groups the
    ''' line shows the group count _lastGroupIndex + 1 instead, for example 3 when the index is 2,
    ''' using different wording for exactly two groups.
    ''' </summary>
    Private Sub WriteSummaryHeader()
        Dim SingleVar As Boolean
        Dim InputStr0 As String
        Dim XInd As Integer


        If Sections2(0).NumXVars > 0 Then
            InputStr0 = FormatEquation(0, -1)
            SingleVar = True
            For XInd = 1 To Options.NumNXVars
                If Sections2(0).YInts(XInd) <> -1.7E+308 Then
                    SingleVar = False
                    Exit For
                End If
            Next XInd

            Select Case _lastGroupIndex
                Case 0
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(927689), 0, InputStr0, 0, Context, 3)
                Case 1
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(927689), 0, StringTable.ReadString(927730) & _lastGroupIndex + 1 & StringTable.ReadString(927777), 0, Context, 3)
                Case Is >= 2
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(927689), 0, StringTable.ReadString(927802) & _lastGroupIndex + 1 & StringTable.ReadString(927777), 0, Context, 3)
            End Select

        End If
    End Sub
#End Region

#Region "Section to display the prediction equation"
    ''' <summary>
    ''' Builds one term per X variable whose NReg flag is set and whose slope is not -1.7E+308. Each
    ''' term is the display name, the formatted slope, a suffix and a separator. The YInts scan
    ''' decides where the suffix goes: if any YInts entry differs from -1.7E+308, each term whose
    ''' own YInts entry equals it gets the suffix; otherwise no term gets one and a single closing
    ''' suffix is added after all terms, worded by whether NumXVars is 1. Mode then selects a
    ''' prefix, and Modes 3, 4 and any other value such as -1 add none. When NumXVars is 0 nothing
    ''' is assigned, so the function returns Nothing.
    ''' </summary>
    Private Function FormatEquation(ByVal GroupIndex As Integer, ByVal Mode As Integer) As String
        Dim TextStr, RegCoefStr As String
        Dim JD, XInd As Integer

        With Sections2(GroupIndex)
            If .NumXVars > 0 Then
                TextStr = ""

                ' Stays True when NumNXVars is 0, because the loop body never runs.
                Dim AllZero As Boolean = True
                RegCoefStr = ""
                For JD = 1 To Options.NumNXVars
                    If .YInts(JD) <> -1.7E+308 Then
                        AllZero = False
                        Exit For
                    End If
                Next JD
                For XInd = 1 To Options.NumNXVars
                    If .NReg(XInd) Then
                        ' When AllZero is True, RegCoefStr keeps its empty starting value for
                        ' every term.
                        If Not AllZero Then
                            If .YInts(XInd) = -1.7E+308 Then
                                RegCoefStr = StringTable.ReadString(927847)
                            Else
                                RegCoefStr = ""
                            End If
                        End If

                        If .YSlopes(XInd) <> -1.7E+308 Then
                            TextStr = TextStr + ProcDataHelpers.GetVarDisplayName(Options.XVars(XInd), Count, 0) & StringTable.ReadString(566560) & ListSamples.FormatNumberValue(.YSlopes(XInd), Options.Fmt(5)) & RegCoefStr & Reporting.Values.PrimaryText & StringTable.ReadString(50523)
                        End If

                    End If
                Next XInd

                'Delete the redundant separator at the end.
                TextStr = Trim(TextStr)

                ' When at least one term was appended, each term ends with a separator, so
                ' dropping the last character removes only the trailing one.
                If TextStr.Length > 0 Then TextStr = Left(TextStr, TextStr.Length - 1)
                If .NumXVars = 1 Then
                    TextStr += If(AllZero, StringTable.ReadString(927847), "")
                Else
                    TextStr += If(AllZero, StringTable.ReadString(927862), "")
                End If
                Select Case Mode
                    Case 0
                        If .NumXVars = 1 Then
                            ' The group number is shown 1-based, so GroupIndex 1 prints as 2. The
                            ' two prefixes differ by whether the section has one X variable or
                            ' several.
                            TextStr = StringTable.ReadString(927879) & GroupIndex + 1 & StringTable.ReadString(437982) & TextStr

                        Else
                            TextStr = StringTable.ReadString(927912) & GroupIndex + 1 & StringTable.ReadString(437982) & TextStr
                        End If

                    Case 1
                        ' Mode 1 places a single space before its prefix.
                        TextStr = Space(1) & StringTable.ReadString(927947) & TextStr

                    Case 2
                        If .NumXVars = 1 Then
                            TextStr = StringTable.ReadString(927952) & TextStr
                        Else
                            TextStr = StringTable.ReadString(927975) & TextStr

                        End If
                    Case 3
                    Case 4

                End Select
                FormatEquation = TextStr

            End If
        End With
    End Function
#End Region

End Class
End Namespace
