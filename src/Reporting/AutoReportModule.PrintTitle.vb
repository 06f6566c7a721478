' Writes the title block at the top of a report page into the output held by a Reporting2.HeType.
' PrintTitle decides whether a break is due, advances the page counters and writes a header line
' with page text. It then writes optional trial-license lines, the subtitles, the main title, and
' up to nine subheading lines laid out with a tab ruler. AddTitleLine formats one title string and
' passes it to AppendHeading. Both methods read and change the shared GlobalSettings sheet state
' and the active form's group-by state, so callers see the updated page numbers and title markers
' afterward.
Namespace Reporting
Partial Module AutoReportModule
    ''' <summary>
    ''' breakMode is passed on to ComputeBreakFlag. The title block is written only when the
    ''' resulting flag is 1, or on the first top title. FirstTopTitle is cleared on every call, so
    ''' the forced path applies only once per he.
    ''' </summary>
    Public Sub PrintTitle(ByRef he As Reporting2.HeType, Optional ByVal breakMode As Integer = 1)
        Dim parts(0) As String
        Dim partCount As Integer
        Dim spacerWritten As Integer = 0
        Dim pageText As String
        Dim printNow As Integer
        Dim ruler As Reporting2.RulerType
        Dim startLine As Integer
        Dim blankIndex As Integer
        ' ComputeBreakFlag combines the sheet's ExtraRows with breakMode; only a result of 1 leads
        ' into the title-writing branch below.
        printNow = ComputeBreakFlag(GlobalSettings.CurrentSheetFormat.ExtraRows, breakMode)
        ' The first top title must print even when no break is due, so printNow is forced to 1
        ' here.
        If he.FirstTopTitle = 1 And printNow = 0 Then

            For blankIndex = GlobalSettings.CurrentSheetFormat.BlankLineCount To 1
                WriteBlankLine(he)
            Next
            printNow = 1
        End If
        ReDim ruler.TB(20)
        ReDim ruler.Style(20)
        Dim rightHeader As String
        Dim hasHeader As Boolean
        Dim lineCount As Integer
        If printNow = 1 Then
            ' When Anchored is above zero, output already exists, so ActiveFlag is set to -1 and
            ' HandlePageBreak runs before any title text is written.
            If GlobalSettings.CurrentSheetFormat.Anchored > 0 Then
                GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                HandlePageBreak(he)
            End If
            ' Three page counters advance together: sheet format, sheet settings and the form's
            ' group-by counter. The pageText choice below reads whichever one applies.
            GlobalSettings.CurrentSheetFormat.PageNumber = GlobalSettings.CurrentSheetFormat.PageNumber + 1
            GlobalSettings.CurrentSheetSettings.PageNumber = GlobalSettings.CurrentSheetSettings.PageNumber + 1
            Dim titleLines() As Object
            Dim lineStyles(,) As String
            Dim lineKinds() As String
            Dim defaultFontSize As Double
            Dim leftHeader As String
            Dim savedSize1 As Integer
            Dim savedSize2 As Integer
            Dim savedSize3 As Integer
            Dim lineIndex As Integer
            With AppHost.Forms.GetActiveForm()
                ._groupBy.PageNumber = ._groupBy.PageNumber + 1
            End With
            SetBoldAndUnderline(he, 0, 0)
            defaultFontSize = GetDefaultFontSize()
            SetTabs(ruler, 1, 0.5, defaultFontSize, 0, 1)
            ApplyTabsToParagraph(ruler, he)
            ' On sheet index 0, the format counter is used unless group-by is active and its
            ' values are in use, in which case the group-by counter is used. Any other sheet uses
            ' the sheet-settings counter.
            If GlobalSettings.CurrentSheetSettings.Index = 0 Then
                If AppHost.Forms.GetActiveForm()._groupBy.Active = 0 Or Not AppHost.Forms.GetActiveForm()._groupBy.GroupByValuesUsed Then
                    pageText = GlobalSettings.CurrentSheetFormat.PageNumber
                Else
                    pageText = AppHost.Forms.GetActiveForm()._groupBy.PageNumber
                End If
            Else
                pageText = GlobalSettings.CurrentSheetSettings.PageNumber
            End If
            leftHeader = ""
            rightHeader = ""
            If GlobalSettings.BottomMarginValue <> 0 Then
                leftHeader = GlobalSettings.OutputFilePath & StringTable.ReadString(529467) & GlobalSettings.CurrentProjectInfo.ProductVersion
                hasHeader = True
            End If
            If GlobalSettings.TopMarginValue <> 0 Then
                rightHeader = GlobalSettings.DefaultSkinName
                hasHeader = True
            End If
            ' Page text is added to the right header only when the bitwise And of these two
            ' settings is nonzero. The separator string goes in only if the right header already
            ' holds the skin name.
            If (GlobalSettings.PreviousTextLineIndex And GlobalSettings.LegendFontSize) <> 0 Then
                rightHeader = rightHeader & If(rightHeader <> "", StringTable.ReadString(529474), "") & pageText
                hasHeader = True
            End If
            If hasHeader Then
                ' TitleFontSize is swapped for HeaderHeight only while the header line is written
                ' and restored afterward, so later title lines keep the normal size.
                savedSize1 = GlobalSettings.TitleFontSize
                GlobalSettings.TitleFontSize = GlobalSettings.HeaderHeight
                GlobalSettings.HighlightColor = Nothing
                SetValues(leftHeader, 0, rightHeader, 0, he)
                GlobalSettings.TitleFontSize = savedSize1
                WriteBlankLine(he)
            Else
                ' With no header line, BlankLineCount is reset to 0; that count is read again in
                ' the first-title branch of a later call.
                GlobalSettings.CurrentSheetFormat.BlankLineCount = 0
                WriteBlankLine(he)
            End If
            SetBoldAndUnderline(he, 1, 1)
            ' Anchored is saved here so the end of the method can tell whether any title lines
            ' were added after this point.
            startLine = GlobalSettings.CurrentSheetFormat.Anchored
            ' Trial licenses get two extra lines, built from the days left and the expiration date
            ' converted from an OLE Automation date.
            If GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Trial Then
                SetSectionValues(StringTable.ReadString(529487), 0, he)
                SetSectionValues(StringTable.ReadString(529576) & CStr(GlobalSettings.CurrentProjectInfo.TrialDaysLeft) & StringTable.ReadString(529597) & DateTime.FromOADate(GlobalSettings.CurrentProjectInfo.ExpirationDate).ToShortDateString() & StringTable.ReadString(529692), 0, he)
                WriteBlankLine(he)
            End If
            Dim subtitleIndex As Integer
            Dim subtitleIndex2 As Integer
            ' The two branches differ only in the leftAligned flag given to AddTitleLine.
            ' LastSavedPath is split on any of the separator characters, and each trimmed piece
            ' becomes one subtitle line written at the RowGap size.
            If GlobalSettings.LeftMarginValue = 1 Then
                If Len(GlobalSettings.LastSavedPath) > 0 Then
                    savedSize2 = GlobalSettings.TitleFontSize
                    GlobalSettings.TitleFontSize = GlobalSettings.RowGap
                    GlobalSettings.HighlightColor = Nothing
                    ' SplitByAnyChar fills parts and returns the count; the loop reads parts from
                    ' index 1 up to that count.
                    partCount = SeriesModule.SplitByAnyChar(GlobalSettings.LastSavedPath, StringTable.ReadString(293051), parts)
                    For subtitleIndex = 1 To partCount
                        AddTitleLine(True, parts(subtitleIndex).Trim(), 0, "", he, False)
                    Next
                    GlobalSettings.TitleFontSize = savedSize2
                    WriteBlankLine(he)
                End If
            Else
                If Len(GlobalSettings.LastSavedPath) > 0 Then
                    savedSize3 = GlobalSettings.TitleFontSize
                    GlobalSettings.TitleFontSize = GlobalSettings.RowGap
                    GlobalSettings.HighlightColor = Nothing
                    partCount = SeriesModule.SplitByAnyChar(GlobalSettings.LastSavedPath, StringTable.ReadString(293051), parts)
                    For subtitleIndex2 = 1 To partCount
                        AddTitleLine(False, parts(subtitleIndex2).Trim(), 0, "", he, False)
                    Next
                    GlobalSettings.TitleFontSize = savedSize3
                    WriteBlankLine(he)
                End If
            End If
            ' The main title gets the current group label as its subtitle only when DoTitleAdd and
            ' GroupByValuesUsed are both set.
            If AppHost.Forms.GetActiveForm()._groupBy.DoTitleAdd And AppHost.Forms.GetActiveForm()._groupBy.GroupByValuesUsed Then
                AddTitleLine(GlobalSettings.LeftMarginValue = 1, he.Ptt.Title, 0, AppHost.Forms.GetActiveForm()._groupBy.GroupLabels(AppHost.Forms.GetActiveForm()._groupBy.GroupIndex), he, True)
            Else
                AddTitleLine(GlobalSettings.LeftMarginValue = 1, he.Ptt.Title, 0, "", he, True)
            End If
            SetBoldAndUnderline(he, 0, 0)
            SetTabs(ruler, 2, 0.5, 1.75, 0, 0)
            ApplyTabsToParagraph(ruler, he)
            ' Slots 1 to 10 are available and index 0 is unused. At most nine are filled: three
            ' automatic subheadings, five title pairs and one sheet prefix.
            ReDim titleLines(10)
            ReDim lineStyles(10, 1)
            ReDim lineKinds(10)
            ' SuppressSubheading for the current procedure entry skips only the automatic
            ' subheadings. The title pairs and the prefix below are still added.
            If Not GlobalSettings.ProcedureEntries(GlobalSettings.UpdateStatusCode).SuppressSubheading Then
                If GlobalSettings.ValueFontSize <> 0 Then
                    lineCount = lineCount + 1
                    titleLines(lineCount) = StringTable.ReadString(529697) & GlobalSettings.CurrentFileInfoType.Name(0)
                    lineKinds(lineCount) = StringTable.ReadString(163827)
                End If
                If GlobalSettings.RightMarginValue <> 0 Then
                    With AppHost.Forms.GetActiveForm()
                        If ._groupByDefinition.FilterOn And ._groupByDefinition.FilterApplied Then
                            lineCount = lineCount + 1
                            titleLines(lineCount) = StringTable.ReadString(529714) & ._groupByDefinition.Filter.Statement
                        End If
                    End With
                End If
                If AppHost.Forms.GetActiveForm()._groupBy.GroupByON And AppHost.Forms.GetActiveForm()._groupBy.Active > 0 And AppHost.Forms.GetActiveForm()._groupBy.GroupByValuesUsed Then
                    ' The line shows either the current group label or the variables label. A
                    ' different prefix string is chosen when exactly one group-by column is in
                    ' use.
                    If AppHost.Forms.GetActiveForm()._groupBy.ShowGroupsInReportSubheading Then
                        lineCount = lineCount + 1
                        titleLines(lineCount) = StringTable.ReadString(529729) & AppHost.Forms.GetActiveForm()._groupBy.GroupLabels(AppHost.Forms.GetActiveForm()._groupBy.GroupIndex)
                    Else
                        lineCount = lineCount + 1
                        If AppHost.Forms.GetActiveForm()._groupBy.NumGroupByColumns = 1 Then
                            titleLines(lineCount) = StringTable.ReadString(529742) & AppHost.Forms.GetActiveForm()._groupBy.VariablesLabel
                        Else
                            titleLines(lineCount) = StringTable.ReadString(529775) & AppHost.Forms.GetActiveForm()._groupBy.VariablesLabel
                        End If
                    End If
                End If
            End If
            ' Each of the five pairs adds one line when either part is nonempty. The b part is
            ' joined after a separator only when it is nonempty, so with an empty a and a b of "X"
            ' the line is just the separator followed by "X". The Bold flag stores the bold marker
            ' in column 1 of lineStyles.
            If he.Ptt.Line1a > "" Or he.Ptt.Line1b > "" Then
                lineCount = lineCount + 1
                With he.Ptt
                    If .Bold1 Then lineStyles(lineCount, 1) = StringTable.ReadString(529810)
                    titleLines(lineCount) = .Line1a
                    If he.Ptt.Line1b > "" Then titleLines(lineCount) = titleLines(lineCount) & (StringTable.ReadString(279731) & he.Ptt.Line1b)
                End With
            End If
            If he.Ptt.Line2a > "" Or he.Ptt.Line2b > "" Then
                lineCount = lineCount + 1
                With he.Ptt
                    If .Bold2 Then lineStyles(lineCount, 1) = StringTable.ReadString(529810)
                    titleLines(lineCount) = .Line2a
                    If he.Ptt.Line2b > "" Then titleLines(lineCount) = titleLines(lineCount) & (StringTable.ReadString(279731) & he.Ptt.Line2b)
                End With
            End If
            If he.Ptt.Line3a > "" Or he.Ptt.Line3b > "" Then
                lineCount = lineCount + 1
                With he.Ptt
                    If .Bold3 Then lineStyles(lineCount, 1) = StringTable.ReadString(529810)
                    titleLines(lineCount) = .Line3a
                    If he.Ptt.Line3b > "" Then titleLines(lineCount) = titleLines(lineCount) & (StringTable.ReadString(279731) & he.Ptt.Line3b)
                End With
            End If
            If he.Ptt.Line4a > "" Or he.Ptt.Line4b > "" Then
                lineCount = lineCount + 1
                With he.Ptt
                    If .Bold4 Then lineStyles(lineCount, 1) = StringTable.ReadString(529810)
                    titleLines(lineCount) = .Line4a
                    If he.Ptt.Line4b > "" Then titleLines(lineCount) = titleLines(lineCount) & (StringTable.ReadString(279731) & he.Ptt.Line4b)
                End With
            End If
            If he.Ptt.Line5a > "" Or he.Ptt.Line5b > "" Then
                lineCount = lineCount + 1
                With he.Ptt
                    If .Bold5 Then lineStyles(lineCount, 1) = StringTable.ReadString(529810)
                    titleLines(lineCount) = .Line5a
                    If he.Ptt.Line5b > "" Then titleLines(lineCount) = titleLines(lineCount) & (StringTable.ReadString(279731) & he.Ptt.Line5b)
                End With
            End If
            ' Only sheets with index above zero add their prefix as a last subheading line.
            If GlobalSettings.CurrentSheetSettings.Index > 0 Then
                If Len(GlobalSettings.CurrentSheetSettings.Prefix) > 0 Then
                    lineCount = lineCount + 1
                    titleLines(lineCount) = GlobalSettings.CurrentSheetSettings.Prefix
                End If
            End If
            ' The arrays are cut to lineCount so later steps see only filled slots; with no lines
            ' they keep just the unused slot 0.
            ReDim Preserve titleLines(lineCount)
            ReDim Preserve lineKinds(lineCount)
            ' The style table is trimmed with the same count so its rows line up with titleLines
            ' and lineKinds.
            ColorPalette.TrimStyleRows(lineCount, 1, lineStyles)
            If lineCount > 0 Then
                If spacerWritten = 0 Then
                    WriteBlankLine(he)
                End If
                spacerWritten = 1
                Dim titleWidth As Double
                titleWidth = ComputeRulerWidth(titleLines, 0.5F, Nothing, MatrixPrintHelpers.Defaults.Left, False, ruler)
                ' Rows are wrapped and laid out against the ruler using the kinds and styles. The
                ' ruler is then applied so the lines below use its tab stops.
                AppendWrappedTableRows(titleLines, lineCount, titleLines, lineStyles, ruler, lineKinds, 0, False, FontStyle.Regular)
                ApplyTabsToParagraph(ruler, he)
                For lineIndex = 1 To lineCount
                    ' A line whose style slot holds the bold marker is written bold and
                    ' underlined; any other line resets both.
                    If lineStyles(lineIndex, 1) = StringTable.ReadString(529810) Then
                        SetBoldAndUnderline(he, 1, 1)
                    Else
                        SetBoldAndUnderline(he, 0, 0)
                    End If
                    SetValues(titleLines(lineIndex), 0, he)
                Next
            End If
            ' A trailing blank line is written only if Anchored grew since startLine, that is,
            ' after title content was added.
            If startLine < GlobalSettings.CurrentSheetFormat.Anchored Then
                WriteBlankLine(he)
            End If
            ' The report's own TitleRuler is restored so the body that follows does not inherit
            ' the subheading tab stops.
            ApplyTabsToParagraph(he.TitleRuler, he)
            GlobalSettings.CurrentSheetFormat.TitlePrinted = True
            ' TitleEndLine records the Anchored value at which the title block ended.
            GlobalSettings.CurrentSheetFormat.TitleEndLine = GlobalSettings.CurrentSheetFormat.Anchored
        End If
        he.FirstTopTitle = 0
    End Sub

    ''' <summary>
    ''' The text is formatted with FormatValue at the given precision, gets a fixed suffix, and is
    ''' then handed to AppendHeading. The subtitle, alignment and spacing are passed through
    ''' unchanged.
    ''' </summary>
    Public Sub AddTitleLine(ByVal leftAligned As Boolean, ByVal text As String, ByVal precision As Long, ByVal subtitle As String, ByVal he As Reporting2.HeType, Optional ByVal addSpacing As Boolean = True)
        Dim lineText As String
        lineText = FormatValue(text, CType(precision, ZENDEZO.Enums._Precision), "") & StringTable.ReadString(280206)
        AppendHeading(leftAligned, lineText, subtitle, he, addSpacing)
    End Sub

End Module
End Namespace
