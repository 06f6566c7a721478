' Writes a model's saved-variable setup to a report, then fills worksheet cells with
' per-observation results from the model. WriteModelReport lists each active slot in
' PrimaryCell.Storage.SV, calling WriteHeader2 once before the first listed row, and then closes
' and lays out that table. Next it walks every row, maps the row to an observation through
' PrimaryCell.Codes, and writes that observation's values for each active slot. Slot 17 is handled
' last as a square matrix block. The class fields [Step], Version, Page and Capacity are loop
' counters shared by both passes, so their values do not survive from one pass to the next.
Namespace Reporting
Partial Class AreaCalculator


    Dim Panel As ZENDEZO.PanelFrm
    ''' <summary>
    ''' Passed to every AutoReportModule call so the header, rows, footer and layout all go to the
    ''' same report element.
    ''' </summary>
    Dim ElementKind As Reporting2.HeType      'Type of header
    ''' <summary>
    ''' Slot index into PrimaryCell.Storage.SV, reused by both loops and then fixed at 17 for the
    ''' matrix block.
    ''' </summary>
    Dim [Step] As Integer
    Dim Version As Integer
    ''' <summary>
    ''' Row number on the sheet and index into PrimaryCell.Codes; it also serves as the row counter
    ''' of the matrix block.
    ''' </summary>
    Dim Page As Integer        'Counter (used for rows)
    ''' <summary>
    ''' Observation index read from PrimaryCell.Codes for the current row; values of zero or below
    ''' skip the row.
    ''' </summary>
    Dim Capacity As Integer
    ''' <summary>
    ''' Rows written since the header; zero means the header has not been written yet.
    ''' </summary>
    Dim Repeat As Integer
    Dim PrimaryCell As CoxModels.RegressionOutput
    Dim _subModel As RegressionMatrices.MLSubModelType

    ''' <summary>
    ''' Indexed by the observation code taken from PrimaryCell.Codes, not by row number.
    ''' </summary>
    Dim ObservedValues() As AnalysisModels.MLObsType


    Dim Bands As Integer


    ''' <summary>
    ''' Sets up the report element: title, section list, ruler justification and two header rows.
    ''' </summary>
    Private Sub WriteHeader2()
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(883250), 0, ElementKind)
        AutoReportModule.WriteSectionList(41, 41, Bands, _sections)
        AutoReportModule.ApplyRulerJustifications(Rulers(11), ElementKind)
        AutoReportModule.Invoke(StringTable.ReadString(1195100), 0, StringTable.ReadString(488219), 0, StringTable.ReadString(280738), 0, ElementKind)
        AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294197), 0, StringTable.ReadString(294197), 0, ElementKind)
        ' Leaves Repeat nonzero, so the Repeat = 0 test in WriteModelReport is false from here on
        ' and the header is written once per call.
        Repeat = 5
    End Sub
    Private Sub WriteModelReport()
        ' Exits before anything is written, including the notes line, when NumSVC is zero.
        If PrimaryCell.Storage.NumSVC = 0 Then Exit Sub
        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(835668))
        Repeat = 0
        Version = 0
        ' Inactive slots are skipped, so the header appears only if at least one slot is active.
        For [Step] = 1 To PrimaryCell.Storage.NumSV
            With PrimaryCell.Storage.SV([Step])
                If .Active = 1 Then
                    If Repeat = 0 Then WriteHeader2()
                    ' Upper bound 3 gives indices 0 to 3; index 0 is unused, and index 3 stays
                    ' Nothing unless the slot spans more than one column.
                    _rowValues = New Object(3) {}

                    _rowValues(1) = .Name
                    _rowValues(2) = GlobalSettings.ColumnNames(.FCol)
                    ' With FCol = 4 and LCol = 6 both column names are listed; with FCol = LCol =
                    ' 4 only the first one is.
                    If .LCol > .FCol Then _rowValues(3) = GlobalSettings.ColumnNames(.LCol)

                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, ElementKind, "", 0)

                    Repeat = Repeat + 1
                    Version = Version + 1
                End If
            End With
        Next [Step]
        AutoReportModule.AddFooterText(StringTable.ReadString(1200692), 0, ElementKind, 0)
        ' Closes the slot table and applies the block layout before any cell values are written.
        AutoReportModule.ApplyKeepTogetherLayout(ElementKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        For Page = 1 To PrimaryCell.LikelihoodCounts.Total
            ' Checks for cancellation on rows 50, 100, 150 and so on, not on every row.
            If (Page Mod 50) = 0 Then ChartHelpers.PollForCancel()
            ' A code of zero or below leaves the row unwritten for every slot.
            Capacity = PrimaryCell.Codes(Page)
            If Capacity > 0 Then
                With ObservedValues(Capacity)
                    For [Step] = 1 To PrimaryCell.Storage.NumSV
                        If PrimaryCell.Storage.SV([Step]).Active = 1 Then
                            ' The slot number decides which observation field is written. Each
                            ' case writes NCols values to the columns FCol through FCol + NCols -
                            ' 1.
                            Select Case [Step]
                                Case 1
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ' Shifted by Model.Intercept: with Intercept 1 and NCols
                                        ' 3, the values Xd(2) to Xd(4) go to columns FCol to FCol
                                        ' + 2.
                                        ProcDataHelpers.WriteDoubleCell(.Xd(Version + PrimaryCell.Model.Intercept), Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                                Case 2
                                    ' A positive group writes that group's category value from
                                    ' Cat(0); otherwise the cell gets empty text.
                                    If .PredGroup > 0 Then
                                        ProcDataHelpers.WriteActiveSheetCell(PrimaryCell.Model.Cat(0).C(.PredGroup), Page, PrimaryCell.Storage.SV([Step]).FCol)
                                    Else
                                        ProcDataHelpers.WriteCellText("", Page, PrimaryCell.Storage.SV([Step]).FCol)
                                    End If
                                Case 3
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ProcDataHelpers.WriteDoubleCell(.Pred(Version).Value, Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                                Case 4
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ProcDataHelpers.WriteDoubleCell(.Pred(Version).Lower, Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                                Case 5
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ProcDataHelpers.WriteDoubleCell(.Pred(Version).Upper, Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                                Case 6
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ProcDataHelpers.WriteDoubleCell(.Score(Version).Value, Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                                Case 7
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ProcDataHelpers.WriteDoubleCell(.Score(Version).Lower, Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                                Case 8
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ProcDataHelpers.WriteDoubleCell(.Score(Version).Upper, Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                                Case 9
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ProcDataHelpers.WriteDoubleCell(.Resid(Version), Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                                ' Unlike the other cases, cases 10 and 11 write one scalar, and
                                ' they repeat it across all NCols columns.
                                Case 10
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ProcDataHelpers.WriteDoubleCell(.ResidD, Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                                Case 11
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ProcDataHelpers.WriteDoubleCell(.ResidP, Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                                Case 12
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ProcDataHelpers.WriteDoubleCell(.Hat(Version), Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                                Case 13
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ProcDataHelpers.WriteDoubleCell(.DFC(Version), Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                                Case 14
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ProcDataHelpers.WriteDoubleCell(.DFCBar(Version), Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                                Case 15
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ProcDataHelpers.WriteDoubleCell(.DFChi2(Version), Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                                Case 16
                                    For Version = 1 To PrimaryCell.Storage.SV([Step]).NCols
                                        ProcDataHelpers.WriteDoubleCell(.DFDev(Version), Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                                    Next Version
                            End Select
                        End If
                    Next [Step]
                End With
            End If
        Next Page
        ' Slot 17 is outside the observation loop because it holds a matrix, not per-observation
        ' values.
        [Step] = 17
        ' Both conditions must hold. A slot with no columns writes nothing even when it is active.
        If PrimaryCell.Storage.SV([Step]).NCols > 0 And PrimaryCell.Storage.SV([Step]).Active = 1 Then
            For Page = 1 To PrimaryCell.Passes
                For Version = 1 To PrimaryCell.Passes
                    ' Writes a Passes by Passes block starting at row 1. With Passes = 2 it fills
                    ' rows 1 to 2 in columns FCol and FCol + 1.
                    ProcDataHelpers.WriteDoubleCell(_subModel.Hessian(Page, Version), Page, PrimaryCell.Storage.SV([Step]).FCol + Version - 1)
                Next Version
            Next Page
        End If
    End Sub


End Class
End Namespace
