' Writes the parameter tables of a regression report: a coefficient table with standard errors,
' test values, probabilities and confidence limits, and two tables that follow a robust fit
' iteration by iteration. Each table writer first adds a line to the panel's notes box and
' registers its section with WriteSectionList. It writes the title and column headings only before
' the first data row, fills a fresh cell array for each row, and ends with ApplyKeepTogetherLayout
' on the shared report. The model record supplies the estimates, the Fmt number formats and the
' Rob iteration arrays. The report, section count and section list are passed ByRef and build up
' across calls.
Imports ZENDEZO
Imports Reporting.PlotStructures
Imports Reporting.Reporting2

Namespace Reporting
Partial Friend NotInheritable Class RegressionReport8

#Region "13. Parameter Table Procedures"

    ''' <summary>
    ''' Builds one row per term position, from Mdl.NoInt through NAX. Coefficients come from model,
    ''' while standard errors, t values and probabilities come from errModel, so two fits can share
    ''' one table; descModel only feeds the description block above the headings.
    ''' </summary>
    Private Sub WriteModelSummary(ByRef model As MRType, ByRef descModel As MRType, ByRef errModel As MRType, ByRef panelObjects() As PanelObjType, ByRef rulers() As RulerType, ByRef sectionCount As Integer, ByRef sectionList As SectionListType(), ByRef panel As PanelFrm, ByRef report As HeType)
        Dim rowCount As Integer
        Dim footer As String
        Dim title As String
        Dim termIndex, termPos As Integer
        Dim cells() As Object
        Dim headerRow As Integer
        Dim variableHeads(), coefficientHeads(), stdErrorHeads(), tValueHeads(), probHeads(), lowerLimitHeads(), upperLimitHeads() As String

        Dim notesPanel As PanelFrm

        title = StringTable.ReadString(1213976) & model.MdlTitle

        notesPanel = panel
        StyleMapper.AppendLine(notesPanel.RichTextBox_Notes, title)


        rowCount = 0
        ' Sets model's degrees of freedom to DFe before any row is written; model is ByRef, so the
        ' caller sees the change.
        model.df = model.DFe

        AutoReportModule.WriteSectionList(145, 13, sectionCount, sectionList)

        footer = ""
        ' With Mdl.NoInt 0 the loop includes position 0 of Indices, and with 1 it starts at
        ' position 1. If NoInt exceeds NAX, no title, heading, row or footer is written, but the
        ' layout call below still runs.
        For termPos = model.Mdl.NoInt To model.NAX
            termIndex = model.Indices(termPos)
            ' The title, description, dependent-variable label and headings are written once,
            ' before the first term row.
            If rowCount = 0 Then
                AutoReportModule.SetReportTitleOnly(title, 0, report)
                WriteModelDescription(descModel, 0, 0, rulers(4), report)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1214031), 0, model.Mdl.VLab(model.YPos), 0, report, 3)
                variableHeads = New String() {StringTable.ReadString(294197), StringTable.ReadString(856006), ""}
                coefficientHeads = New String() {StringTable.ReadString(924458), StringTable.ReadString(847827), StringTable.ReadString(204492)}
                stdErrorHeads = New String() {StringTable.ReadString(924467), StringTable.ReadString(294830), StringTable.ReadString(130270)}
                tValueHeads = New String() {StringTable.ReadString(924478), StringTable.ReadString(924443), StringTable.ReadString(924420)}
                probHeads = New String() {StringTable.ReadString(825938), StringTable.ReadString(825929), ""}
                lowerLimitHeads = New String() {StringTable.ReadString(924667), model.ConfLevelStr & StringTable.ReadString(938636), StringTable.ReadString(85551)}
                upperLimitHeads = New String() {StringTable.ReadString(924667), model.ConfLevelStr & StringTable.ReadString(938636), StringTable.ReadString(85614)}
                ' Each heading array holds three stacked lines. Index 2 is written first and index
                ' 0 last, so the first string of each array sits directly above the data.
                headerRow = 2
                AutoReportModule.Invoke(variableHeads(headerRow), 0, coefficientHeads(headerRow), 0, stdErrorHeads(headerRow), 0, tValueHeads(headerRow), 0, probHeads(headerRow), 0, lowerLimitHeads(headerRow), 0, upperLimitHeads(headerRow), 0, report)
                headerRow = 1
                AutoReportModule.Invoke(variableHeads(headerRow), 0, coefficientHeads(headerRow), 0, stdErrorHeads(headerRow), 0, tValueHeads(headerRow), 0, probHeads(headerRow), 0, lowerLimitHeads(headerRow), 0, upperLimitHeads(headerRow), 0, report)
                headerRow = 0
                AutoReportModule.Invoke(variableHeads(headerRow), 0, coefficientHeads(headerRow), 0, stdErrorHeads(headerRow), 0, tValueHeads(headerRow), 0, probHeads(headerRow), 0, lowerLimitHeads(headerRow), 0, upperLimitHeads(headerRow), 0, report)
            End If
            rowCount = rowCount + 1
            ' A fresh array for each row leaves cells 6 and 7 as Nothing when the limit test
            ' fails, so limits from the previous term never carry over.
            ReDim cells(8)
            cells(1) = model.Mdl.XLab(termIndex)
            cells(2) = ListSamples.FormatNumberValue(model.Mat.Beta(termIndex), model.Fmt(1))
            cells(3) = ListSamples.FormatNumberValue(errModel.Mat.SeBeta(termIndex), model.Fmt(10))
            cells(4) = ListSamples.FormatNumberValue(errModel.Mat.TvBeta(termIndex), model.Fmt(12))
            cells(5) = ListSamples.FormatNumberValue(errModel.Mat.TpBeta(termIndex), model.Fmt(8))
            ' The limits are the coefficient minus and plus TTValue times errModel's standard
            ' error. For example, Beta 2.0, TTValue 2.0 and SE 0.5 give 1.0 and 3.0. The test
            ' reads model's own standard error.
            If model.Mat.SeBeta(termIndex) > 0 Then
                cells(6) = ListSamples.FormatNumberValue(model.Mat.Beta(termIndex) - model.TTValue * errModel.Mat.SeBeta(termIndex), model.Fmt(1))
                cells(7) = ListSamples.FormatNumberValue(model.Mat.Beta(termIndex) + model.TTValue * errModel.Mat.SeBeta(termIndex), model.Fmt(1))
            End If
            AutoReportModule.AddModelRow(7, model.SkipChars, cells, model.Dbl, report)
            ' The R-squared footer follows the last term only.
            If termPos = model.NAX Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1214102) & ListSamples.FormatNumberValue(model.RSquare, model.Fmt(2)), model.Dbl, report, 0)
            End If
        Next termPos

        AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' Lists one row per robust iteration, 0 through Rob.iter - 1, with the largest change and the
    ''' four R columns. With Rob.iter 0 it produces only the notes line, the section entry and the
    ''' layout call.
    ''' </summary>
    Private Sub WriteRobustnessChangeReport(ByRef model As MRType, ByRef rulers() As RulerType, ByRef sectionCount As Integer, ByRef sectionList() As SectionListType, ByRef panel As PanelFrm, ByRef report As HeType)
        Dim rowCount, iteration As Integer
        Dim cells() As Object
        Dim title As String
        Dim notesPanel As PanelFrm

        notesPanel = panel
        StyleMapper.AppendLine(notesPanel.RichTextBox_Notes, StringTable.ReadString(646527))

        rowCount = 0

        AutoReportModule.WriteSectionList(8, 3, sectionCount, sectionList)

        For iteration = 0 To model.Rob.iter - 1
            If rowCount = 0 Then
                title = StringTable.ReadString(1214240) & model.MdlTitle
                AutoReportModule.SetReportTitleOnly(title, 0, report)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1214307), 0, "", 0, "", 0, "", 0, "", 0, report)
                AutoReportModule.Invoke(StringTable.ReadString(1211438), 0, StringTable.ReadString(1214330), 0, StringTable.ReadString(1214349), 0, report)
                AutoReportModule.Invoke(StringTable.ReadString(834550), 0, StringTable.ReadString(847802), 0, StringTable.ReadString(1214432), 0, StringTable.ReadString(1214441), 0, StringTable.ReadString(1214450), 0, StringTable.ReadString(1214459), 0, report)
            End If
            rowCount = rowCount + 1
            ReDim cells(8)
            cells(1) = iteration
            cells(2) = ListSamples.FormatNumberValue(model.Rob.MaxChange(iteration), model.Fmt(7))
            cells(3) = ListSamples.FormatNumberValue(model.Rob.R25(iteration), model.Fmt(14))
            cells(4) = ListSamples.FormatNumberValue(model.Rob.R50(iteration), model.Fmt(14))
            cells(5) = ListSamples.FormatNumberValue(model.Rob.R75(iteration), model.Fmt(14))
            cells(6) = ListSamples.FormatNumberValue(model.Rob.R100(iteration), model.Fmt(14))
            ' Only cells 1 to 6 are written; cell 1 is the raw iteration integer, not a formatted
            ' string.
            AutoReportModule.AppendValues(cells(1), model.Dbl, cells(2), model.Dbl, cells(3), model.Dbl, cells(4), model.Dbl, cells(5), model.Dbl, cells(6), model.Dbl, report, "", 0)
        Next iteration


        ' The third argument here is False, while both other tables in this file pass True.
        AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' Shows the coefficients at each robust iteration, at most four terms wide, followed by one
    ''' extra row holding the final estimates from Mat.Beta.
    ''' </summary>
    Private Sub WriteRobustnessBetaReport(ByRef model As MRType, ByRef rulers() As RulerType, ByRef sectionCount As Integer, ByRef sectionList() As SectionListType, ByRef panel As PanelFrm, ByRef report As HeType)
        Dim rowCount, offset, iteration As Integer
        Dim cells() As Object
        Dim title As String
        Dim headOffset, col, termIndex, termPos As Integer

        Dim notesPanel As PanelFrm

        notesPanel = panel
        StyleMapper.AppendLine(notesPanel.RichTextBox_Notes, StringTable.ReadString(646462))

        rowCount = 0

        AutoReportModule.WriteSectionList(4, 3, sectionCount, sectionList)

        ' Runs through Rob.iter inclusive. Earlier iterations read Rob.Beta and Rob.MaxChange, and
        ' the last row reads Mat.Beta and leaves the change cell blank. For example, Rob.iter 3
        ' gives rows 0 to 2 from the iteration arrays and row 3 from the final fit.
        For iteration = 0 To model.Rob.iter
            ReDim cells(8)
            If rowCount = 0 Then
                title = StringTable.ReadString(1214470) & model.MdlTitle
                AutoReportModule.SetReportTitleOnly(title, 0, report)
                ReDim cells(8)
                ' headOffset adds one column when Mdl.NoInt is not 1, matching offset in the data
                ' loop below.
                If model.Mdl.NoInt = 1 Then
                    headOffset = 0
                Else
                    headOffset = 1
                End If
                ' Only the first four columns get a label, numbered col - 1 + NoInt. With NoInt 0,
                ' columns 1 to 4 read 0 to 3; with NoInt 1, they read 1 to 4.
                For col = 1 To model.NX + headOffset
                    If col <= 4 Then
                        cells(col) = StringTable.ReadString(1214543) & (col - 1 + model.Mdl.NoInt) & StringTable.ReadString(37224)
                    End If
                Next
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1214307), 0, report)
                AutoReportModule.Invoke(StringTable.ReadString(1211438), 0, StringTable.ReadString(1214330), 0, report)
                ' The four term labels fill the third to sixth heading columns, lining up with
                ' data cells 3 to 6.
                AutoReportModule.Invoke(StringTable.ReadString(834550), 0, StringTable.ReadString(847802), 0, cells(1), 0, cells(2), 0, cells(3), 0, cells(4), 0, report)
            End If
            rowCount = rowCount + 1
            ' Clears the heading labels so they do not leak into the first data row.
            ReDim cells(8)
            cells(1) = iteration
            If iteration < model.Rob.iter Then
                cells(2) = ListSamples.FormatNumberValue(model.Rob.MaxChange(iteration), model.Fmt(7))
            End If
            If model.Mdl.NoInt = 1 Then
                offset = 0
            Else
                offset = 1
            End If
            ' termPos 1 to 4 map to cells 3 to 6, and the coefficient index is Indices(termPos) -
            ' 1 + NoInt. For example, NoInt 0 with Indices(1) = 1 reads index 0. Positions past
            ' the fourth are looked up in Indices but not shown.
            For termPos = 1 To model.NAX + offset
                termIndex = model.Indices(termPos)
                If termPos <= 4 Then
                    If iteration < model.Rob.iter Then
                        cells(termPos + 2) = ListSamples.FormatNumberValue(model.Rob.Beta(iteration, termIndex - 1 + model.Mdl.NoInt), model.Fmt(1))
                    Else
                        cells(termPos + 2) = ListSamples.FormatNumberValue(model.Mat.Beta(termIndex - 1 + model.Mdl.NoInt), model.Fmt(1))
                    End If
                End If
            Next termPos
            AutoReportModule.AppendValues(cells(1), model.Dbl, cells(2), model.Dbl, cells(3), model.Dbl, cells(4), model.Dbl, cells(5), model.Dbl, cells(6), model.Dbl, report, "", 0)
        Next iteration


        AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' Configures a local ruler with SetTabs and applies its justifications after the title, so the
    ''' two heading rows that follow use those tab stops.
    ''' </summary>
    Private Sub WriteSummaryHeader(ByVal title As String, ByRef rulers() As RulerType, ByRef report As HeType)
        Dim ruler As RulerType

        AutoReportModule.SetTabs(ruler, 7, 0.5, 3.1, 3.2, 5.35, 6.7, 6.75, 7, 0, 1, 0, 1, 1, 1, 1)

        AutoReportModule.SetReportTitleOnly(title, 0, report)
        AutoReportModule.ApplyRulerJustifications(ruler, report)

        ' The first heading row fills only the first and fourth columns; the second fills all six.
        AutoReportModule.Invoke(StringTable.ReadString(954292), 0, "", 0, "", 0, StringTable.ReadString(954345), 0, report)
        AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(244252), 0, StringTable.ReadString(954416), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, report)

    End Sub


#End Region


End Class
End Namespace
