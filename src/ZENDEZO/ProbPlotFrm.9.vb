Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form
#Region "Control Events"
    ''' <summary>
    ''' Shared click handler for every button on the form. It picks the action by the sender's Name,
    ''' so each button must have a unique Name and be listed below. A sender that is not a Button
    ''' makes the CType throw InvalidCastException. Clicks before FormLoaded is set do nothing and
    ''' draw nothing.
    ''' </summary>
    Private Sub ButtonClick(ByVal d As Object, ByVal e As System.EventArgs)
        ' Starts True so every handled click ends with UpdatePlot. Only the group up/down cases
        ' clear it here, when the selection is already at the end of the list.
        Dim RedrawChart As Boolean = True
        If FormLoaded Then
            Dim ctlName As String = CType(d, Button).Name
            ' Case expressions are tested in order and the first match wins, so two controls with
            ' the same Name would always run the earlier case.
            Select Case ctlName
                ' The Txt* buttons open the font editor on the same fields whose text the Btn*
                ' cases further down edit. For example, Txt1 and BtnTitle both target
                ' Labs.Title1(2), and Txt3 and BtnFootnote both target Labs.Title1(3).
                Case Txt1.Name
                    LastButtonCode = 101
                    LoadFontEdit(2, 0, "", PlotParms.Labs.Title1(2), ChartForm)
                Case Txt2.Name
                    LastButtonCode = 102
                    LoadFontEdit(2, 0, "", PlotParms.Labs.Title2(2), ChartForm)
                Case Txt3.Name
                    LastButtonCode = 103
                    LoadFontEdit(3, 0, "", PlotParms.Labs.Title1(3), ChartForm)
                Case Txt4.Name
                    LastButtonCode = 104
                    LoadFontEdit(3, 0, "", PlotParms.Labs.Title2(3), ChartForm)
                Case Txt5.Name
                    LastButtonCode = 105
                    LoadFontEdit(0, 1, "", PlotParms.Labs.Title1(0), ChartForm)
                Case TxtAna.Name
                    LastButtonCode = 106
                    LoadFontEdit(0, 1, "", PlotParms.Labs.Title2(0), ChartForm)
                Case TxtFR.Name
                    LastButtonCode = 107
                    LoadFontEdit(1, 1, "", PlotParms.Labs.Title1(1), ChartForm)
                Case TxtConf.Name
                    LastButtonCode = 108
                    LoadFontEdit(1, 1, "", PlotParms.Labs.Title2(1), ChartForm)
                ' Axes 0 and 1 are the vertical pair and 2 and 3 the horizontal pair. This matches
                ' the tick flags, the reset buttons and the new-line extents below.
                Case TxtAxisLabel1.Name
                    LastButtonCode = 109
                    LoadFontEdit(0, 2, "", PlotParms.Axis(0).Label, ChartForm)
                Case TxtAxisLabel2.Name
                    LastButtonCode = 110
                    LoadFontEdit(1, 2, "", PlotParms.Axis(1).Label, ChartForm)
                Case TxtAxisLabel3.Name
                    LastButtonCode = 111
                    LoadFontEdit(2, 0, "", PlotParms.Axis(2).Label, ChartForm)
                Case TxtAxisLabel4.Name
                    LastButtonCode = 112
                    LoadFontEdit(3, 0, "", PlotParms.Axis(3).Label, ChartForm)
                Case TxtHistoB.Name
                    LastButtonCode = 113
                    LoadFontEdit(0, 13, "", PlotParms.Axis(0).Ref.Label, ChartForm)
                Case TxtHistoFill.Name
                    LastButtonCode = 114
                    LoadFontEdit(1, 13, "", PlotParms.Axis(1).Ref.Label, ChartForm)
                Case TxtMarginal.Name
                    LastButtonCode = 115
                    LoadFontEdit(2, 3, "", PlotParms.Axis(2).Ref.Label, ChartForm)
                Case TxtDensityEst.Name
                    LastButtonCode = 116
                    LoadFontEdit(3, 3, "", PlotParms.Axis(3).Ref.Label, ChartForm)
                Case TxtCheck.Name
                    LastButtonCode = 117
                    LoadFontEdit(2, 3, "", PlotParms.Legend.Label, ChartForm)
                Case TxtLWd1.Name
                    LastButtonCode = 118
                    LoadFontEdit(2, 3, "", PlotParms.Legend.Label2, ChartForm)
                Case BtnTitle.Name
                    LastButtonCode = 1
                    LoadTextEdit(BtnTitle, PlotParms.Labs.Title1(2), "", ChartForm)
                Case BtnSubTitle.Name
                    LastButtonCode = 2
                    LoadTextEdit(BtnSubTitle, PlotParms.Labs.Title2(2), "", ChartForm)
                Case BtnFootnote.Name
                    LastButtonCode = 3
                    LoadTextEdit(BtnFootnote, PlotParms.Labs.Title1(3), "", ChartForm)
                Case BtnSource.Name
                    LastButtonCode = 4
                    LoadTextEdit(BtnSource, PlotParms.Labs.Title2(3), "", ChartForm)
                Case BtnAnalysis1.Name
                    LastButtonCode = 5
                    LoadTextEdit(BtnAnalysis1, PlotParms.Labs.Title1(0), "", ChartForm)
                Case BtnAnalysis2.Name
                    LastButtonCode = 6
                    LoadTextEdit(BtnAnalysis2, PlotParms.Labs.Title2(0), "", ChartForm)
                Case BtnAnalysis3.Name
                    LastButtonCode = 7
                    LoadTextEdit(BtnAnalysis3, PlotParms.Labs.Title1(1), "", ChartForm)
                Case BtnAnalysis4.Name
                    LastButtonCode = 8
                    LoadTextEdit(BtnAnalysis4, PlotParms.Labs.Title2(1), "", ChartForm)
                Case BtnLegendLabel.Name
                    LastButtonCode = 9
                    LoadTextEdit(BtnLegendLabel, PlotParms.Legend.Label, "", ChartForm)
                Case BtnLegendLabel2.Name
                    ' 34 is taken out of the 1 to 42 run here. The next case continues the run at
                    ' 10.
                    LastButtonCode = 34
                    LoadTextEdit(BtnLegendLabel2, PlotParms.Legend.Label2, "", ChartForm)
                Case BtnAxisRef1.Name
                    LastButtonCode = 10
                    LoadTextEdit(BtnAxisRef1, PlotParms.Axis(0).Ref.Label, "", ChartForm)
                Case BtnAxisRef2.Name
                    LastButtonCode = 11
                    LoadTextEdit(BtnAxisRef2, PlotParms.Axis(1).Ref.Label, "", ChartForm)
                Case BtnAxisRef3.Name
                    LastButtonCode = 12
                    LoadTextEdit(BtnAxisRef3, PlotParms.Axis(2).Ref.Label, "", ChartForm)
                Case BtnAxisRef4.Name
                    LastButtonCode = 13
                    LoadTextEdit(BtnAxisRef4, PlotParms.Axis(3).Ref.Label, "", ChartForm)
                Case BtnAxisLabel1.Name
                    LastButtonCode = 14
                    LoadTextEdit(BtnAxisLabel1, PlotParms.Axis(0).Label, "", ChartForm)
                Case BtnAxisLabel2.Name
                    LastButtonCode = 15
                    LoadTextEdit(BtnAxisLabel2, PlotParms.Axis(1).Label, "", ChartForm)
                Case BtnAxisLabel3.Name
                    LastButtonCode = 16
                    LoadTextEdit(BtnAxisLabel3, PlotParms.Axis(2).Label, "", ChartForm)
                Case BtnAxisLabel4.Name
                    LastButtonCode = 17
                    LoadTextEdit(BtnAxisLabel4, PlotParms.Axis(3).Label, "", ChartForm)
                Case BtnGroupTitle.Name
                    LastButtonCode = 18
                    LoadTextEdit(BtnGroupTitle, PlotParms.Legend.GLab(0).TxT, "", ChartForm)
                Case BtnGroupTitleFont.Name
                    LastButtonCode = 19
                    LoadFontEdit(2, 3, "", PlotParms.Legend.GLab(0).TxT, ChartForm)
                Case BtnGroupEntryFont.Name
                    LastButtonCode = 20
                    ' List boxes are zero-based and the order arrays one-based, hence
                    ' SelectedIndex + 1. Grp is the GLab slot of the entry shown at that row, not
                    ' the row itself; slot 0 holds the group title.
                    Dim Grp As Integer = PlotParms.Legend.GroupOrder(LstGroups.SelectedIndex + 1)
                    LoadFontEdit(2, 3, "" & Grp.ToString & "", PlotParms.Legend.GLab(Grp).TxT, ChartForm)
                Case BtnGroupEntry.Name
                    LastButtonCode = 21
                    Dim Grp As Integer = PlotParms.Legend.GroupOrder(LstGroups.SelectedIndex + 1)
                    LoadTextEdit(BtnGroupEntry, PlotParms.Legend.GLab(Grp).TxT, "" & Grp.ToString & "", ChartForm)
                Case BtnTrendTitle.Name
                    LastButtonCode = 22
                    LoadTextEdit(BtnTrendTitle, PlotParms.Legend.TLab(0).TxT, "" & TrendName & "", ChartForm)
                Case BtnTrendEntry.Name
                    LastButtonCode = 23
                    Dim Trend As Integer = TrendOrder(LstTrends.SelectedIndex + 1)
                    LoadTextEdit(BtnTrendEntry, PlotParms.Legend.TLab(Trend).TxT, "" & TrendName & "" & TrendLabels(Trend) & "", ChartForm)
                Case BtnTrendTitleFont.Name
                    LastButtonCode = 24
                    LoadFontEdit(2, 3, "" & TrendName & "", PlotParms.Legend.TLab(0).TxT, ChartForm)
                Case BtnTrendEntryFont.Name
                    LastButtonCode = 25
                    Dim Trend As Integer = TrendOrder(LstTrends.SelectedIndex + 1)
                    LoadFontEdit(2, 3, "" & TrendName & "" & TrendLabels(Trend) & "", PlotParms.Legend.TLab(Trend).TxT, ChartForm)
                Case BtnVarTitle.Name
                    LastButtonCode = 26
                    LoadTextEdit(BtnVarTitle, PlotParms.Legend.VLab(0).TxT, "", ChartForm)
                Case BtnVarEntry.Name
                    LastButtonCode = 27
                    Dim Var As Integer = VarOrder(LstVars.SelectedIndex + 1)
                    LoadTextEdit(BtnVarEntry, PlotParms.Legend.VLab(Var).TxT, "" & Var.ToString & "", ChartForm)
                Case BtnVarTitleFont.Name
                    LastButtonCode = 28
                    LoadFontEdit(2, 3, "", PlotParms.Legend.VLab(0).TxT, ChartForm)
                Case BtnVarEntryFont.Name
                    LastButtonCode = 29
                    Dim Var As Integer = VarOrder(LstVars.SelectedIndex + 1)
                    LoadFontEdit(2, 3, "" & Var.ToString & "", PlotParms.Legend.VLab(Var).TxT, ChartForm)
                Case BtnSymTitle.Name
                    LastButtonCode = 30
                    LoadTextEdit(BtnSymTitle, PlotParms.Legend.SLab(0).TxT, "", ChartForm)
                Case BtnSymEntry.Name
                    LastButtonCode = 31
                    Dim Sym As Integer = SymOrder(LstSymRefs.SelectedIndex + 1)
                    LoadTextEdit(BtnSymEntry, PlotParms.Legend.SLab(Sym).TxT, "" & Sym.ToString & "", ChartForm)
                Case BtnSymTitleFont.Name
                    LastButtonCode = 32
                    LoadFontEdit(2, 3, "", PlotParms.Legend.SLab(0).TxT, ChartForm)
                Case BtnSymEntryFont.Name
                    LastButtonCode = 33
                    Dim Sym As Integer = SymOrder(LstSymRefs.SelectedIndex + 1)
                    LoadFontEdit(2, 3, "" & Sym.ToString & "", PlotParms.Legend.SLab(Sym).TxT, ChartForm)
                Case BtnGroupLegendTitle.Name
                    LastButtonCode = 35
                    Dim Grp As Integer = PlotParms.Legend.GroupOrder(LstGroups.SelectedIndex + 1)
                    LoadTextEdit(BtnGroupLegendTitle, PlotParms.Legend.GLab(Grp).Title, "", ChartForm)
                Case BtnGroupLegendTitleFont.Name
                    LastButtonCode = 36
                    Dim Grp As Integer = PlotParms.Legend.GroupOrder(LstGroups.SelectedIndex + 1)
                    LoadFontEdit(2, 3, "" & Grp.ToString & "", PlotParms.Legend.GLab(Grp).Title, ChartForm)
                Case BtnTrendLegendTitle.Name
                    LastButtonCode = 37
                    Dim Trend As Integer = TrendOrder(LstTrends.SelectedIndex + 1)
                    LoadTextEdit(BtnTrendLegendTitle, PlotParms.Legend.TLab(Trend).Title, "", ChartForm)
                Case BtnTrendLegendTitleFont.Name
                    LastButtonCode = 38
                    Dim Trend As Integer = TrendOrder(LstTrends.SelectedIndex + 1)
                    LoadFontEdit(2, 3, "" & TrendName & "" & Trend.ToString & "", PlotParms.Legend.TLab(Trend).Title, ChartForm)
                Case BtnVarLegendTitle.Name
                    LastButtonCode = 39
                    Dim Var As Integer = VarOrder(LstVars.SelectedIndex + 1)
                    LoadTextEdit(BtnVarLegendTitle, PlotParms.Legend.VLab(Var).Title, "", ChartForm)
                Case BtnVarLegendTitleFont.Name
                    LastButtonCode = 40
                    Dim Var As Integer = VarOrder(LstVars.SelectedIndex + 1)
                    LoadFontEdit(2, 3, "" & Var.ToString & "", PlotParms.Legend.VLab(Var).Title, ChartForm)
                Case BtnSymLegendTitle.Name
                    LastButtonCode = 41
                    Dim Sym As Integer = SymOrder(LstSymRefs.SelectedIndex + 1)
                    LoadTextEdit(BtnSymLegendTitle, PlotParms.Legend.SLab(Sym).Title, "", ChartForm)
                Case BtnSymLegendTitleFont.Name
                    LastButtonCode = 42
                    Dim Sym As Integer = SymOrder(LstSymRefs.SelectedIndex + 1)
                    LoadFontEdit(2, 3, "" & Sym.ToString & "", PlotParms.Legend.SLab(Sym).Title, ChartForm)
                Case BtnTickV1Major.Name
                    LastButtonCode = 201
                    ' The second-to-last argument is 0 for the vertical axes (0, 1) and 1 for the
                    ' horizontal axes (2, 3).
                    LoadTickEdit(0, BtnTickV1Major, PlotParms.Axis(0).Line, PlotParms.Axis(0).TickMajor, "", 0, ChartForm)
                Case BtnTickV1Minor.Name
                    LastButtonCode = 202
                    LoadTickEdit(0, BtnTickV1Minor, PlotParms.Axis(0).Line, PlotParms.Axis(0).TickMinor, "", 0, ChartForm)
                Case BtnTickV2Major.Name
                    LastButtonCode = 203
                    LoadTickEdit(0, BtnTickV2Major, PlotParms.Axis(1).Line, PlotParms.Axis(1).TickMajor, "", 0, ChartForm)
                Case BtnTickV2Minor.Name
                    LastButtonCode = 204
                    LoadTickEdit(0, BtnTickV2Minor, PlotParms.Axis(1).Line, PlotParms.Axis(1).TickMinor, "", 0, ChartForm)
                Case BtnTickH1Major.Name
                    LastButtonCode = 205
                    LoadTickEdit(0, BtnTickH1Major, PlotParms.Axis(2).Line, PlotParms.Axis(2).TickMajor, "", 1, ChartForm)
                Case BtnTickH1Minor.Name
                    LastButtonCode = 206
                    LoadTickEdit(0, BtnTickH1Minor, PlotParms.Axis(2).Line, PlotParms.Axis(2).TickMinor, "", 1, ChartForm)
                Case BtnTickH2Major.Name
                    LastButtonCode = 207
                    LoadTickEdit(0, BtnTickH2Major, PlotParms.Axis(3).Line, PlotParms.Axis(3).TickMajor, "", 1, ChartForm)
                Case BtnTickH2Minor.Name
                    LastButtonCode = 208
                    LoadTickEdit(0, BtnTickH2Minor, PlotParms.Axis(3).Line, PlotParms.Axis(3).TickMinor, "", 1, ChartForm)
                ' Both reset buttons of a pair run the same action and share one code.
                Case BtnResetHorz1.Name, BtnResetHorz2.Name
                    LastButtonCode = 217
                    ResetAxisPair(PlotParms.Axis(2), PlotParms.Axis(3), HorzSetting1, HorzSetting2, "", ChartForm)
                Case BtnResetVert1.Name, BtnResetVert2.Name
                    LastButtonCode = 218
                    CreateLines(PlotParms.Axis(0), PlotParms.Axis(1), VertSetting1, VertSetting2, "", ChartForm, False)
                Case BtnMeta1.Name
                    LastButtonCode = 219
                    SetMetaInfo(PlotParms.Meta, "", ChartForm)
                ' Same editor and target as BtnMeta1; only the recorded code differs.
                Case BtnMeta2.Name
                    LastButtonCode = 220
                    SetMetaInfo(PlotParms.Meta, "", ChartForm)
                Case BtnFormat1.Name
                    LastButtonCode = 230
                    LoadFormatEdit("", PlotParms.Axis(0).Ref.Format, ChartForm)
                Case BtnFormat2.Name
                    LastButtonCode = 231
                    LoadFormatEdit("", PlotParms.Axis(1).Ref.Format, ChartForm)
                Case BtnFormat3.Name
                    LastButtonCode = 232
                    LoadFormatEdit("", PlotParms.Axis(2).Ref.Format, ChartForm)
                Case BtnFormat4.Name
                    LastButtonCode = 233
                    LoadFormatEdit("", PlotParms.Axis(3).Ref.Format, ChartForm)
                Case BtnBoxVert.Name
                    LastButtonCode = 313
                    LoadBoxEdit("", BtnBoxVert, PlotParms.BorderBoxVert, ChartForm)
                Case BtnBoxHort.Name
                    LastButtonCode = 314
                    LoadBoxEdit("", BtnBoxHort, PlotParms.BorderBoxHort, ChartForm)
                Case BtnDotVert.Name
                    LastButtonCode = 315
                    LoadDotEdit("", BtnDotVert, PlotParms.BorderDotVert, ChartForm)
                Case BtnDotHort.Name
                    LastButtonCode = 316
                    LoadDotEdit("", BtnDotHort, PlotParms.BorderDotHort, ChartForm)
                Case BtnComment.Name
                    LastButtonCode = 321
                    LoadTextEdit(BtnComment, PlotParms.Labs.Comments(LstComments.SelectedIndex + 1), "", ChartForm)
                Case _btnHistoVert.Name
                    LastButtonCode = 324
                    LoadHistoEdit("", _btnHistoVert, PlotParms.BorderHistoVert, ChartForm)
                Case _btnHistoHort.Name
                    LastButtonCode = 325
                    LoadHistoEdit("", _btnHistoHort, PlotParms.BorderHistoHort, ChartForm)
                Case _btnDTraceVert.Name
                    LastButtonCode = 326
                    LoadDTraceEdit("", _btnDTraceVert, PlotParms.BorderDTraceVert, ChartForm)
                Case _btnDTraceHort.Name
                    LastButtonCode = 327
                    LoadDTraceEdit("", _btnDTraceHort, PlotParms.BorderDTraceHort, ChartForm)
                Case BtnDataLabel.Name
                    LastButtonCode = 461
                    LoadTextEdit(BtnDataLabel, PlotParms.DataLabel, "", ChartForm)
                Case BtnDataLabelFont.Name
                    LastButtonCode = 462
                    LoadFontEdit(3, 3, "", PlotParms.DataLabel, ChartForm)
                Case _btnSymbols.Name
                    LastButtonCode = 600
                    ' Copied from the defaults before the editor opens, as the existing note says,
                    ' so MakeChart sees one value.
                    PlotParms.Symbols.ShowRadiusPct = DefaultParms.SPL.ShowRadiusPct 'Set them all the same for MakeChart
                    LoadSymbolEdit("Data Labels on Graph", PlotParms.Symbols, ChartForm)
                Case BtnRegLine.Name
                    LastButtonCode = 601
                    LoadLineEdit("Regr Line", PlotParms.RegLine.Line, PlotParms.RegLine.LineAddEnds, True, "", Enums._SourceType.Symbols, SymbolLineDefault(PlotParms.Symbols), ChartForm, False, 0)
                Case BtnResidLine.Name
                    LastButtonCode = 602
                    LoadLineEdit("Residual Line", PlotParms.ResidLine.Line, PlotParms.ResidLine.LineAddEnds, True, "", Enums._SourceType.Symbols, SymbolLineDefault(PlotParms.Symbols), ChartForm, False, 0)
                Case BtnCLInd.Name
                    LastButtonCode = 604
                    LoadLineEdit("CL Ind", PlotParms.CLInd.Line, PlotParms.CLInd.LineAddEnds, True, "", Enums._SourceType.Symbols, SymbolLineDefault(PlotParms.Symbols), ChartForm, False, 0)
                ' Line(1..NumLines) hold the plot lines. The new line spans the reference range of
                ' axis 2 in X and axis 0 in Y, stored as strings.
                Case BtnAddLine.Name 'Add to the Plot
                    PlotParms.NumLines = PlotParms.NumLines + 1
                    ReDim Preserve PlotParms.Line(PlotParms.NumLines)
                    With PlotParms.Line(PlotParms.NumLines)
                        .Active = 1
                        .X1 = CStr(PlotParms.Axis(2).Ref.Minimum)
                        .X2 = CStr(PlotParms.Axis(2).Ref.Maximum)
                        .Y1 = CStr(PlotParms.Axis(0).Ref.Minimum)
                        .Y2 = CStr(PlotParms.Axis(0).Ref.Maximum)
                        ' Starts with the style of the previous line. When the first line is
                        ' added, that is element 0.
                        .Line = CType(PlotParms.Line(PlotParms.NumLines - 1).Line.Clone, LineGroupsStructure) 'Use previous one as starting points
                    End With
                    ' VLab layout: slot 0 is the title, 1..NumLines are one entry per line, and
                    ' the NumExtraLines entries follow. The copy is needed because the ReDim below
                    ' has no Preserve and clears the array.
                    Dim NumSave As Integer = PlotParms.Legend.NumVLab
                    Dim VLabSave(NumSave) As LegendGroupType
                    For Ctr As Integer = 0 To PlotParms.Legend.NumVLab
                        VLabSave(Ctr) = CType(PlotParms.Legend.VLab(Ctr).Clone, LegendGroupType) 'Save the Vert stuff
                    Next
                    ' Example: NumLines goes from 3 to 4 with 2 extra lines. The old slots are 0
                    ' to 5 and NumVLab becomes 6. Slots 0 to 3 are copied back, slot 4 gets a new
                    ' label, and slots 5 and 6 take the old 4 and 5.
                    PlotParms.Legend.NumVLab = PlotParms.NumLines + PlotParms.NumExtraLines
                    ReDim PlotParms.Legend.VLab(PlotParms.Legend.NumVLab)
                    Dim Element As Integer = 0
                    For Ctr As Integer = 0 To PlotParms.NumLines
                        If Ctr < PlotParms.NumLines Then
                            PlotParms.Legend.VLab(Ctr) = CType(VLabSave(Ctr).Clone, LegendGroupType) 'Have to use VLabSave - Lab gets lost
                        Else
                            NewTxtLines(3, PlotParms.NumLines, PlotParms.Legend.VLab(Ctr))
                        End If
                        Element = Element + 1
                    Next
                    ' This shift by one assumes the old NumVLab was the old NumLines +
                    ' NumExtraLines. Otherwise it reads the wrong saved slots, or runs past
                    ' VLabSave.
                    For Ctr As Integer = 1 To PlotParms.NumExtraLines
                        PlotParms.Legend.VLab(Ctr + PlotParms.NumLines) = CType(VLabSave(Ctr + PlotParms.NumLines - 1).Clone, LegendGroupType)
                    Next
                    ' NumLines - 1 is the zero-based list position of the new line, the reverse of
                    ' the SelectedIndex + 1 used elsewhere.
                    InitializeLines(PlotParms.NumLines - 1)
                    InitializeLineDraws(PlotParms.NumLines - 1)
                Case BtnDeleteLine.Name 'Delete from the Plot
                    ' The delete is skipped while only one line exists, so at least one line
                    ' always remains. Only Line and VLab are touched here.
                    Dim Ctr As Integer = LstLines.SelectedIndex + 1
                    If PlotParms.NumLines > 1 And Ctr >= 0 Then 'Do we have more than one
                        CopyOver(PlotParms.NumLines, Ctr, PlotParms.Line)
                        CopyOver(PlotParms.Legend.NumVLab, Ctr, PlotParms.Legend.VLab)
                        InitializeLines(PlotParms.NumLines - 1)
                        InitializeLineDraws(PlotParms.NumLines - 1)
                    End If
                Case BtnAddComment.Name 'Add Cmt
                    ' Comments(1..NumComments). The new one copies the previous comment's format,
                    ' then clears its placement for the current LayType only. Other layout types
                    ' keep the copied values.
                    PlotParms.Labs.NumComments = PlotParms.Labs.NumComments + 1
                    ReDim Preserve PlotParms.Labs.Comments(PlotParms.Labs.NumComments)
                    PlotParms.Labs.Comments(PlotParms.Labs.NumComments) = CType(PlotParms.Labs.Comments(PlotParms.Labs.NumComments - 1).Clone, TextLineStructure)
                    With PlotParms.Labs.Comments(PlotParms.Labs.NumComments)
                        .Active = 1
                        .ShiftV(.LayType) = 0
                        .ShiftH(.LayType) = 0
                        .Rotation(.LayType) = 0 'Degrees from the horizontal
                        .LocationV(.LayType) = ""
                        .LocationH(.LayType) = ""
                        ' Placeholder text is the comment number. With two existing comments, the
                        ' new one reads "3".
                        .Text = "" & PlotParms.Labs.NumComments.ToString
                    End With
                    InitializeTextComment(PlotParms.Labs.NumComments - 1)
                Case BtnDeleteComment.Name 'Delete Cmt
                    Dim Ctr As Integer = LstComments.SelectedIndex + 1
                    ' At least one comment always remains.
                    If PlotParms.Labs.NumComments > 1 And Ctr >= 0 Then 'Do we have more than one
                        CopyOver(PlotParms.Labs.NumComments, Ctr, PlotParms.Labs.Comments)
                        InitializeTextComment(Ctr - 1)
                    End If
                Case BtnAddSymbol.Name 'Add Symbol
                    ' Ctr is the row selected before the add, not the new entry.
                    Dim Ctr As Integer = LstSymbols.SelectedIndex + 1
                    ' Group and Value are sized by NumGroups and Ref by NumRefs. Both grow by one,
                    ' so the counts stay in step.
                    PlotParms.ExtraSymbols.NumGroups = PlotParms.ExtraSymbols.NumGroups + 1
                    PlotParms.ExtraSymbols.NumRefs = PlotParms.ExtraSymbols.NumRefs + 1
                    ReDim Preserve PlotParms.ExtraSymbols.Group(PlotParms.ExtraSymbols.NumGroups)
                    ReDim Preserve PlotParms.ExtraSymbols.Value(PlotParms.ExtraSymbols.NumGroups)
                    ReDim Preserve PlotParms.ExtraSymbols.Ref(PlotParms.ExtraSymbols.NumRefs)
                    PlotParms.ExtraSymbols.Group(PlotParms.ExtraSymbols.NumGroups) = CType(PlotParms.ExtraSymbols.Group(PlotParms.ExtraSymbols.NumGroups - 1).Clone, SymbolStructure) 'Use previous one as starting points
                    ' Unlike the new group, the new Ref is not copied from the previous one. Only
                    ' these fields are set.
                    With PlotParms.ExtraSymbols.Ref(PlotParms.ExtraSymbols.NumRefs)
                        .Active = 1
                        .LocationX = ""
                        .LocationY = ""
                    End With
                    ' SLab is kept one slot per symbol ref, with slot 0 as the title.
                    PlotParms.Legend.NumSLab = PlotParms.ExtraSymbols.NumRefs
                    ReDim Preserve PlotParms.Legend.SLab(PlotParms.ExtraSymbols.NumRefs)
                    NewTxtLines(4, PlotParms.ExtraSymbols.NumRefs, PlotParms.Legend.SLab(PlotParms.ExtraSymbols.NumRefs))
                    InitializeSymbolRef(Ctr) 'Initialize the new one.
                    InitializeSymbolOption(PlotParms.ExtraSymbols.NumRefs)
                Case BtnDeleteSymbol.Name 'Delete Symbol
                    Dim Ctr As Integer = LstSymbols.SelectedIndex + 1
                    Dim NumGroups As Integer = PlotParms.ExtraSymbols.NumGroups
                    Dim Element As Integer = Ctr
                    ' Clamped so the entry shown after the delete stays within the shrunken list.
                    ' For example, with 5 groups, deleting row 5 shows 4.
                    If Element > NumGroups - 1 Then Element = NumGroups - 1
                    If NumGroups > 1 And Ctr >= 0 Then
                        ' Set before the CopyOver calls so SLab is trimmed with the same count as
                        ' Ref.
                        PlotParms.Legend.NumSLab = PlotParms.ExtraSymbols.NumRefs
                        CopyOver(PlotParms.ExtraSymbols.NumGroups, Ctr, PlotParms.ExtraSymbols.Group)
                        CopyOver(PlotParms.ExtraSymbols.NumRefs, Ctr, PlotParms.ExtraSymbols.Ref)
                        ' Value uses the group count read before any of these deletes began.
                        CopyOver(NumGroups, Ctr, PlotParms.ExtraSymbols.Value)
                        CopyOver(PlotParms.Legend.NumSLab, Ctr, PlotParms.Legend.SLab)
                        InitializeSymbolRef(Element) 'Re-display what the symbol should be
                        InitializeSymbolOption(Element)
                    End If
                Case BtnGroupUp.Name
                    Dim Ctr As Integer = LstGroups.SelectedIndex + 1
                    Select Case Ctr
                        ' 0 means nothing is selected and 1 means the first row. Neither can move
                        ' up, and the plot is not redrawn.
                        Case 0, 1
                            RedrawChart = False
                        Case Else
                            SwapData(PlotParms.Legend.GroupOrder(Ctr), PlotParms.Legend.GroupOrder(Ctr - 1))
                            ' The item moves from one-based row Ctr to Ctr - 1, which is
                            ' zero-based position Ctr - 2. For example, selecting the third row
                            ' (SelectedIndex 2) swaps GroupOrder(3) and GroupOrder(2) and passes
                            ' 1.
                            ShiftGroupOrder(Ctr - 2)
                    End Select
                Case BtnGroupDown.Name
                    ' NumSyms is taken as the number of rows in LstGroups. When the last row is
                    ' selected, nothing moves.
                    Dim NumItems As Integer = PlotParms.NumSyms
                    Dim Element As Integer = LstGroups.SelectedIndex + 1
                    Select Case Element
                        Case NumItems
                            RedrawChart = False
                        Case Else
                            SwapData(PlotParms.Legend.GroupOrder(Element), PlotParms.Legend.GroupOrder(Element + 1))
                            ' The item moves to one-based row Element + 1, which is zero-based
                            ' position Element. For example, SelectedIndex 1 swaps GroupOrder(2)
                            ' and GroupOrder(3) and passes 2.
                            ShiftGroupOrder(Element)
                    End Select
                Case BtnBorderHortUp.Name
                    ' The first argument is 0 for the up buttons, 1 for down, 2 for top and 3 for
                    ' bottom. The border order lists always have 3 entries. RedrawChart goes along
                    ' with the move.
                    MoveListItem(0, 3, PlotParms.BorderOrderHort, LstBorderHort, RedrawChart)
                Case BtnBorderHortDown.Name
                    MoveListItem(1, 3, PlotParms.BorderOrderHort, LstBorderHort, RedrawChart)
                Case BtnBorderVertUp.Name
                    MoveListItem(0, 3, PlotParms.BorderOrderVert, LstBorderVert, RedrawChart)
                Case BtnBorderVertDown.Name
                    MoveListItem(1, 3, PlotParms.BorderOrderVert, LstBorderVert, RedrawChart)
                Case BtnEntryUp.Name
                    MoveListItem(0, PlotParms.Legend.NumEntryOrder, PlotParms.Legend.EntryOrder, LstEntryOrder, RedrawChart)
                Case BtnEntryDown.Name
                    MoveListItem(1, PlotParms.Legend.NumEntryOrder, PlotParms.Legend.EntryOrder, LstEntryOrder, RedrawChart)
                Case BtnOrderUp.Name
                    MoveListItem(0, PlotParms.NumOrder, PlotParms.Order, LstOrder, RedrawChart)
                Case BtnOrderDown.Name
                    MoveListItem(1, PlotParms.NumOrder, PlotParms.Order, LstOrder, RedrawChart)
                Case BtnOrderTop.Name
                    MoveListItem(2, PlotParms.NumOrder, PlotParms.Order, LstOrder, RedrawChart)
                Case BtnOrderBottom.Name
                    MoveListItem(3, PlotParms.NumOrder, PlotParms.Order, LstOrder, RedrawChart)
                Case BtnOK.Name
                    ' The plot is still redrawn on OK, since RedrawChart stays True.
                    ExitCode = 1
                Case Else
                    ' An unlisted button clears the code. The plot is still redrawn.
                    LastButtonCode = 0
            End Select
            ' The add, delete, move and OK cases leave LastButtonCode at its previous value.
            If RedrawChart Then
                UpdatePlot()
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
