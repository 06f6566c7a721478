' Handles clicks from the probability-plot form's buttons by matching the sender's control Name
' against each button and acting on the shared _probPlot settings object. Most cases first store a
' numeric code in _ghostAction and then pass one part of _probPlot (titles, axis labels, tick
' marks, legend entries, border plots, lines or symbols) to an editor routine on AxisHelper,
' PlotRenderer3 or PlotFormFactory. The add, delete and move cases instead resize or reorder
' _probPlot's arrays directly and keep their count fields, legend arrays and list boxes in step.
' Cases that act on a selected row read a list box's SelectedIndex and add one; some then map that
' value through an index array. Every handled click ends in one background redraw unless a case
' clears RedrawChart. Nothing happens at all while _flagThree is False.
Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form
#Region "Control Events"
    ''' <summary>
    ''' Event handler shared by all the form's buttons; d is the sender and is cast to Button, so
    ''' wiring it to any other control type makes CType throw InvalidCastException. Because cases
    ''' compare Name strings, the first Case whose control has a matching Name wins.
    ''' </summary>
    Private Sub ButtonClick(ByVal d As Object, ByVal e As System.EventArgs)
        ' Starts True so every case ends in a redraw by default; only the group up/down edge cases
        ' clear it here, and it is also handed to each ShiftSelectedItems call.
        Dim RedrawChart As Boolean = True
        ' When _flagThree is False the click is ignored entirely, including the redraw at the end.
        If _flagThree Then
            Dim ctlName As String = CType(d, Button).Name
            ' Case expressions here are control Name properties read at run time, so the
            ' comparison is an ordinary string equality test done top to bottom.
            Select Case ctlName
                Case Txt1.Name
                    ' Codes 101 to 118 mark the EditTextLine cases, which take two leading
                    ' integers and the text structure to edit; several of these structures are
                    ' also edited by an EditTextFormat case further down, e.g. Labs.Title1(2) is
                    ' reached from both Txt1 and BtnTitle.
                    _ghostAction = 101
                    AxisHelper.EditTextLine(2, 0, "", _probPlot.Labs.Title1(2), FormTypeIndex)
                Case Txt2.Name
                    _ghostAction = 102
                    AxisHelper.EditTextLine(2, 0, "", _probPlot.Labs.Title2(2), FormTypeIndex)
                Case Txt3.Name
                    _ghostAction = 103
                    ' Txt1 to Txt4 use Labs title slots 2 and 3, with the slot number repeated as
                    ' the first argument and 0 as the second; Txt5, TxtAna, TxtFR and TxtConf
                    ' below use slots 0 and 1 with 1 as the second argument.
                    AxisHelper.EditTextLine(3, 0, "", _probPlot.Labs.Title1(3), FormTypeIndex)
                Case Txt4.Name
                    _ghostAction = 104
                    AxisHelper.EditTextLine(3, 0, "", _probPlot.Labs.Title2(3), FormTypeIndex)
                Case Txt5.Name
                    _ghostAction = 105
                    AxisHelper.EditTextLine(0, 1, "", _probPlot.Labs.Title1(0), FormTypeIndex)
                Case TxtAna.Name
                    _ghostAction = 106
                    AxisHelper.EditTextLine(0, 1, "", _probPlot.Labs.Title2(0), FormTypeIndex)
                Case TxtFR.Name
                    _ghostAction = 107
                    AxisHelper.EditTextLine(1, 1, "", _probPlot.Labs.Title1(1), FormTypeIndex)
                Case TxtConf.Name
                    _ghostAction = 108
                    AxisHelper.EditTextLine(1, 1, "", _probPlot.Labs.Title2(1), FormTypeIndex)
                Case TxtAxisLabel1.Name
                    _ghostAction = 109
                    ' Axis is indexed 0 to 3; in this handler indexes 0 and 1 go with the vertical
                    ' buttons and 2 and 3 with the horizontal ones, as the tick and grid cases
                    ' further down also show.
                    AxisHelper.EditTextLine(0, 2, "", _probPlot.Axis(0).Label, FormTypeIndex)
                Case TxtAxisLabel2.Name
                    _ghostAction = 110
                    AxisHelper.EditTextLine(1, 2, "", _probPlot.Axis(1).Label, FormTypeIndex)
                Case TxtAxisLabel3.Name
                    _ghostAction = 111
                    AxisHelper.EditTextLine(2, 0, "", _probPlot.Axis(2).Label, FormTypeIndex)
                Case TxtAxisLabel4.Name
                    _ghostAction = 112
                    AxisHelper.EditTextLine(3, 0, "", _probPlot.Axis(3).Label, FormTypeIndex)
                Case TxtHistoB.Name
                    _ghostAction = 113
                    ' These four cases edit each axis's reference label (Axis(n).Ref.Label) rather
                    ' than the axis title edited just above.
                    AxisHelper.EditTextLine(0, 13, "", _probPlot.Axis(0).Ref.Label, FormTypeIndex)
                Case TxtHistoFill.Name
                    _ghostAction = 114
                    AxisHelper.EditTextLine(1, 13, "", _probPlot.Axis(1).Ref.Label, FormTypeIndex)
                Case TxtMarginal.Name
                    _ghostAction = 115
                    AxisHelper.EditTextLine(2, 3, "", _probPlot.Axis(2).Ref.Label, FormTypeIndex)
                Case TxtDensityEst.Name
                    _ghostAction = 116
                    AxisHelper.EditTextLine(3, 3, "", _probPlot.Axis(3).Ref.Label, FormTypeIndex)
                Case TxtCheck.Name
                    _ghostAction = 117
                    ' The legend's two labels, Legend.Label and Legend.Label2, are edited here
                    ' with the same leading arguments as the Axis(2) reference label.
                    AxisHelper.EditTextLine(2, 3, "", _probPlot.Legend.Label, FormTypeIndex)
                Case TxtLWd1.Name
                    _ghostAction = 118
                    AxisHelper.EditTextLine(2, 3, "", _probPlot.Legend.Label2, FormTypeIndex)
                Case BtnTitle.Name
                    ' Codes 1 to 42 mark the EditTextFormat cases, which receive the clicked
                    ' button itself as the first argument together with the text structure to
                    ' edit.
                    _ghostAction = 1
                    AxisHelper.EditTextFormat(BtnTitle, _probPlot.Labs.Title1(2), "", FormTypeIndex)
                Case BtnSubTitle.Name
                    _ghostAction = 2
                    AxisHelper.EditTextFormat(BtnSubTitle, _probPlot.Labs.Title2(2), "", FormTypeIndex)
                Case BtnFootnote.Name
                    _ghostAction = 3
                    AxisHelper.EditTextFormat(BtnFootnote, _probPlot.Labs.Title1(3), "", FormTypeIndex)
                Case BtnSource.Name
                    _ghostAction = 4
                    AxisHelper.EditTextFormat(BtnSource, _probPlot.Labs.Title2(3), "", FormTypeIndex)
                Case BtnAnalysis1.Name
                    _ghostAction = 5
                    AxisHelper.EditTextFormat(BtnAnalysis1, _probPlot.Labs.Title1(0), "", FormTypeIndex)
                Case BtnAnalysis2.Name
                    _ghostAction = 6
                    AxisHelper.EditTextFormat(BtnAnalysis2, _probPlot.Labs.Title2(0), "", FormTypeIndex)
                Case BtnAnalysis3.Name
                    _ghostAction = 7
                    AxisHelper.EditTextFormat(BtnAnalysis3, _probPlot.Labs.Title1(1), "", FormTypeIndex)
                Case BtnAnalysis4.Name
                    _ghostAction = 8
                    AxisHelper.EditTextFormat(BtnAnalysis4, _probPlot.Labs.Title2(1), "", FormTypeIndex)
                Case BtnLegendLabel.Name
                    _ghostAction = 9
                    AxisHelper.EditTextFormat(BtnLegendLabel, _probPlot.Legend.Label, "", FormTypeIndex)
                Case BtnLegendLabel2.Name
                    _ghostAction = 34
                    AxisHelper.EditTextFormat(BtnLegendLabel2, _probPlot.Legend.Label2, "", FormTypeIndex)
                Case BtnAxisRef1.Name
                    _ghostAction = 10
                    AxisHelper.EditTextFormat(BtnAxisRef1, _probPlot.Axis(0).Ref.Label, "", FormTypeIndex)
                Case BtnAxisRef2.Name
                    _ghostAction = 11
                    AxisHelper.EditTextFormat(BtnAxisRef2, _probPlot.Axis(1).Ref.Label, "", FormTypeIndex)
                Case BtnAxisRef3.Name
                    _ghostAction = 12
                    AxisHelper.EditTextFormat(BtnAxisRef3, _probPlot.Axis(2).Ref.Label, "", FormTypeIndex)
                Case BtnAxisRef4.Name
                    _ghostAction = 13
                    AxisHelper.EditTextFormat(BtnAxisRef4, _probPlot.Axis(3).Ref.Label, "", FormTypeIndex)
                Case BtnAxisLabel1.Name
                    _ghostAction = 14
                    AxisHelper.EditTextFormat(BtnAxisLabel1, _probPlot.Axis(0).Label, "", FormTypeIndex)
                Case BtnAxisLabel2.Name
                    _ghostAction = 15
                    AxisHelper.EditTextFormat(BtnAxisLabel2, _probPlot.Axis(1).Label, "", FormTypeIndex)
                Case BtnAxisLabel3.Name
                    _ghostAction = 16
                    AxisHelper.EditTextFormat(BtnAxisLabel3, _probPlot.Axis(2).Label, "", FormTypeIndex)
                Case BtnAxisLabel4.Name
                    _ghostAction = 17
                    AxisHelper.EditTextFormat(BtnAxisLabel4, _probPlot.Axis(3).Label, "", FormTypeIndex)
                Case BtnGroupTitle.Name
                    _ghostAction = 18
                    ' Slot 0 of GLab serves as the group legend's title; the selected-row cases
                    ' below reach slots from 1 upward through GroupOrder.
                    AxisHelper.EditTextFormat(BtnGroupTitle, _probPlot.Legend.GLab(0).TxT, "", FormTypeIndex)
                Case BtnGroupTitleFont.Name
                    _ghostAction = 19
                    AxisHelper.EditTextLine(2, 3, "", _probPlot.Legend.GLab(0).TxT, FormTypeIndex)
                Case BtnGroupEntryFont.Name
                    _ghostAction = 20
                    ' SelectedIndex is zero-based, so adding one gives the one-based position in
                    ' GroupOrder, whose value is the GLab slot to edit; e.g. selecting the third
                    ' row gives GroupOrder(3), and if that holds 5 then GLab(5) is edited. With no
                    ' selection SelectedIndex is -1, so GroupOrder(0) is read.
                    Dim Grp As Integer = _probPlot.Legend.GroupOrder(LstGroups.SelectedIndex + 1)
                    ' The string argument carries the resolved group slot as text, so it names the
                    ' group actually edited rather than the list row.
                    AxisHelper.EditTextLine(2, 3, "" & Grp.ToString & "", _probPlot.Legend.GLab(Grp).TxT, FormTypeIndex)
                Case BtnGroupEntry.Name
                    _ghostAction = 21
                    Dim Grp As Integer = _probPlot.Legend.GroupOrder(LstGroups.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(BtnGroupEntry, _probPlot.Legend.GLab(Grp).TxT, "" & Grp.ToString & "", FormTypeIndex)
                Case BtnTrendTitle.Name
                    _ghostAction = 22
                    ' The trend cases build their string argument from _captionText, with the
                    ' entry cases also appending the trend's text from _labelTexts4.
                    AxisHelper.EditTextFormat(BtnTrendTitle, _probPlot.Legend.TLab(0).TxT, "" & _captionText & "", FormTypeIndex)
                Case BtnTrendEntry.Name
                    _ghostAction = 23
                    ' Trend rows are mapped through _groupIndexMap instead of GroupOrder; the same
                    ' plus-one shift from the zero-based list index applies.
                    Dim Trend As Integer = _groupIndexMap(LstTrends.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(BtnTrendEntry, _probPlot.Legend.TLab(Trend).TxT, "" & _captionText & "" & _labelTexts4(Trend) & "", FormTypeIndex)
                Case BtnTrendTitleFont.Name
                    _ghostAction = 24
                    AxisHelper.EditTextLine(2, 3, "" & _captionText & "", _probPlot.Legend.TLab(0).TxT, FormTypeIndex)
                Case BtnTrendEntryFont.Name
                    _ghostAction = 25
                    Dim Trend As Integer = _groupIndexMap(LstTrends.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, "" & _captionText & "" & _labelTexts4(Trend) & "", _probPlot.Legend.TLab(Trend).TxT, FormTypeIndex)
                Case BtnVarTitle.Name
                    _ghostAction = 26
                    AxisHelper.EditTextFormat(BtnVarTitle, _probPlot.Legend.VLab(0).TxT, "", FormTypeIndex)
                Case BtnVarEntry.Name
                    _ghostAction = 27
                    ' Variable legend rows map through _vLabIndexes, and the symbol cases below
                    ' map through _sLabIndexes, again with the plus-one shift.
                    Dim Var As Integer = _vLabIndexes(LstVars.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(BtnVarEntry, _probPlot.Legend.VLab(Var).TxT, "" & Var.ToString & "", FormTypeIndex)
                Case BtnVarTitleFont.Name
                    _ghostAction = 28
                    AxisHelper.EditTextLine(2, 3, "", _probPlot.Legend.VLab(0).TxT, FormTypeIndex)
                Case BtnVarEntryFont.Name
                    _ghostAction = 29
                    Dim Var As Integer = _vLabIndexes(LstVars.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, "" & Var.ToString & "", _probPlot.Legend.VLab(Var).TxT, FormTypeIndex)
                Case BtnSymTitle.Name
                    _ghostAction = 30
                    AxisHelper.EditTextFormat(BtnSymTitle, _probPlot.Legend.SLab(0).TxT, "", FormTypeIndex)
                Case BtnSymEntry.Name
                    _ghostAction = 31
                    Dim Sym As Integer = _sLabIndexes(LstSymRefs.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(BtnSymEntry, _probPlot.Legend.SLab(Sym).TxT, "" & Sym.ToString & "", FormTypeIndex)
                Case BtnSymTitleFont.Name
                    _ghostAction = 32
                    AxisHelper.EditTextLine(2, 3, "", _probPlot.Legend.SLab(0).TxT, FormTypeIndex)
                Case BtnSymEntryFont.Name
                    _ghostAction = 33
                    Dim Sym As Integer = _sLabIndexes(LstSymRefs.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, "" & Sym.ToString & "", _probPlot.Legend.SLab(Sym).TxT, FormTypeIndex)
                ' Codes 35 to 42 edit the Title field of the selected legend entry instead of its
                ' TxT field, using the same index mapping as the matching entry cases.
                Case BtnGroupLegendTitle.Name
                    _ghostAction = 35
                    Dim Grp As Integer = _probPlot.Legend.GroupOrder(LstGroups.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(BtnGroupLegendTitle, _probPlot.Legend.GLab(Grp).Title, "", FormTypeIndex)
                Case BtnGroupLegendTitleFont.Name
                    _ghostAction = 36
                    Dim Grp As Integer = _probPlot.Legend.GroupOrder(LstGroups.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, "" & Grp.ToString & "", _probPlot.Legend.GLab(Grp).Title, FormTypeIndex)
                Case BtnTrendLegendTitle.Name
                    _ghostAction = 37
                    Dim Trend As Integer = _groupIndexMap(LstTrends.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(BtnTrendLegendTitle, _probPlot.Legend.TLab(Trend).Title, "", FormTypeIndex)
                Case BtnTrendLegendTitleFont.Name
                    _ghostAction = 38
                    Dim Trend As Integer = _groupIndexMap(LstTrends.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, "" & _captionText & "" & Trend.ToString & "", _probPlot.Legend.TLab(Trend).Title, FormTypeIndex)
                Case BtnVarLegendTitle.Name
                    _ghostAction = 39
                    Dim Var As Integer = _vLabIndexes(LstVars.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(BtnVarLegendTitle, _probPlot.Legend.VLab(Var).Title, "", FormTypeIndex)
                Case BtnVarLegendTitleFont.Name
                    _ghostAction = 40
                    Dim Var As Integer = _vLabIndexes(LstVars.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, "" & Var.ToString & "", _probPlot.Legend.VLab(Var).Title, FormTypeIndex)
                Case BtnSymLegendTitle.Name
                    _ghostAction = 41
                    Dim Sym As Integer = _sLabIndexes(LstSymRefs.SelectedIndex + 1)
                    AxisHelper.EditTextFormat(BtnSymLegendTitle, _probPlot.Legend.SLab(Sym).Title, "", FormTypeIndex)
                Case BtnSymLegendTitleFont.Name
                    _ghostAction = 42
                    Dim Sym As Integer = _sLabIndexes(LstSymRefs.SelectedIndex + 1)
                    AxisHelper.EditTextLine(2, 3, "" & Sym.ToString & "", _probPlot.Legend.SLab(Sym).Title, FormTypeIndex)
                Case BtnTickV1Major.Name
                    _ghostAction = 201
                    ' Codes 201 to 208 edit one axis's major or minor tick marks together with its
                    ' axis line; the sixth argument is 0 for Axis(0) and Axis(1) and 1 for Axis(2)
                    ' and Axis(3).
                    AxisHelper.EditTickmarks(0, BtnTickV1Major, _probPlot.Axis(0).Line, _probPlot.Axis(0).TickMajor, "", 0, FormTypeIndex)
                Case BtnTickV1Minor.Name
                    _ghostAction = 202
                    AxisHelper.EditTickmarks(0, BtnTickV1Minor, _probPlot.Axis(0).Line, _probPlot.Axis(0).TickMinor, "", 0, FormTypeIndex)
                Case BtnTickV2Major.Name
                    _ghostAction = 203
                    AxisHelper.EditTickmarks(0, BtnTickV2Major, _probPlot.Axis(1).Line, _probPlot.Axis(1).TickMajor, "", 0, FormTypeIndex)
                Case BtnTickV2Minor.Name
                    _ghostAction = 204
                    AxisHelper.EditTickmarks(0, BtnTickV2Minor, _probPlot.Axis(1).Line, _probPlot.Axis(1).TickMinor, "", 0, FormTypeIndex)
                Case BtnTickH1Major.Name
                    _ghostAction = 205
                    AxisHelper.EditTickmarks(0, BtnTickH1Major, _probPlot.Axis(2).Line, _probPlot.Axis(2).TickMajor, "", 1, FormTypeIndex)
                Case BtnTickH1Minor.Name
                    _ghostAction = 206
                    AxisHelper.EditTickmarks(0, BtnTickH1Minor, _probPlot.Axis(2).Line, _probPlot.Axis(2).TickMinor, "", 1, FormTypeIndex)
                Case BtnTickH2Major.Name
                    _ghostAction = 207
                    AxisHelper.EditTickmarks(0, BtnTickH2Major, _probPlot.Axis(3).Line, _probPlot.Axis(3).TickMajor, "", 1, FormTypeIndex)
                Case BtnTickH2Minor.Name
                    _ghostAction = 208
                    AxisHelper.EditTickmarks(0, BtnTickH2Minor, _probPlot.Axis(3).Line, _probPlot.Axis(3).TickMinor, "", 1, FormTypeIndex)
                ' Two buttons share this case; both reset the grids of the horizontal pair Axis(2)
                ' and Axis(3) using _counter11 and _counter13, while the vertical case below uses
                ' _counter12 and _counter14.
                Case BtnResetHorz1.Name, BtnResetHorz2.Name
                    _ghostAction = 217
                    AxisHelper.EditAxisGrids(_probPlot.Axis(2), _probPlot.Axis(3), _counter11, _counter13, "", FormTypeIndex, False)
                Case BtnResetVert1.Name, BtnResetVert2.Name
                    _ghostAction = 218
                    AxisHelper.EditAxisGrids(_probPlot.Axis(0), _probPlot.Axis(1), _counter12, _counter14, "", FormTypeIndex, False)
                Case BtnMeta1.Name
                    _ghostAction = 219
                    ' Opens the axis-extend dialog on the plot's Meta settings.
                    PlotFormFactory.ShowAxisExtendDialog(_probPlot.Meta, "", FormTypeIndex)
                Case BtnMeta2.Name
                    _ghostAction = 220
                    PlotFormFactory.ShowAxisExtendDialog(_probPlot.Meta, "", FormTypeIndex)
                Case BtnFormat1.Name
                    _ghostAction = 230
                    ' Codes 230 to 233 edit the number format of each axis's reference values, one
                    ' button per axis index.
                    AxisHelper.EditNumberFormat("", _probPlot.Axis(0).Ref.Format, FormTypeIndex)
                Case BtnFormat2.Name
                    _ghostAction = 231
                    AxisHelper.EditNumberFormat("", _probPlot.Axis(1).Ref.Format, FormTypeIndex)
                Case BtnFormat3.Name
                    _ghostAction = 232
                    AxisHelper.EditNumberFormat("", _probPlot.Axis(2).Ref.Format, FormTypeIndex)
                Case BtnFormat4.Name
                    _ghostAction = 233
                    AxisHelper.EditNumberFormat("", _probPlot.Axis(3).Ref.Format, FormTypeIndex)
                Case BtnBoxVert.Name
                    _ghostAction = 313
                    ' Each border plot type has a vertical and a horizontal button that pass their
                    ' own structure, e.g. BorderBoxVert or BorderBoxHort, along with the button.
                    PlotRenderer3.EditBorderBoxPlot("", BtnBoxVert, _probPlot.BorderBoxVert, FormTypeIndex)
                Case BtnBoxHort.Name
                    _ghostAction = 314
                    PlotRenderer3.EditBorderBoxPlot("", BtnBoxHort, _probPlot.BorderBoxHort, FormTypeIndex)
                Case BtnDotVert.Name
                    _ghostAction = 315
                    PlotRenderer3.EditBorderDotPlot("", BtnDotVert, _probPlot.BorderDotVert, FormTypeIndex)
                Case BtnDotHort.Name
                    _ghostAction = 316
                    PlotRenderer3.EditBorderDotPlot("", BtnDotHort, _probPlot.BorderDotHort, FormTypeIndex)
                Case BtnComment.Name
                    _ghostAction = 321
                    ' Comments are indexed by selected row plus one with no mapping array, so row
                    ' 0 edits Comments(1); with no selection Comments(0) is edited.
                    AxisHelper.EditTextFormat(BtnComment, _probPlot.Labs.Comments(LstComments.SelectedIndex + 1), "", FormTypeIndex)
                Case _btnHistoVert.Name
                    _ghostAction = 324
                    PlotRenderer3.EditBorderHisto("", _btnHistoVert, _probPlot.BorderHistoVert, FormTypeIndex)
                Case _btnHistoHort.Name
                    _ghostAction = 325
                    PlotRenderer3.EditBorderHisto("", _btnHistoHort, _probPlot.BorderHistoHort, FormTypeIndex)
                Case _btnDTraceVert.Name
                    _ghostAction = 326
                    PlotRenderer3.EditBorderDTrace("", _btnDTraceVert, _probPlot.BorderDTraceVert, FormTypeIndex)
                Case _btnDTraceHort.Name
                    _ghostAction = 327
                    PlotRenderer3.EditBorderDTrace("", _btnDTraceHort, _probPlot.BorderDTraceHort, FormTypeIndex)
                Case BtnDataLabel.Name
                    _ghostAction = 461
                    AxisHelper.EditTextFormat(BtnDataLabel, _probPlot.DataLabel, "", FormTypeIndex)
                Case BtnDataLabelFont.Name
                    _ghostAction = 462
                    AxisHelper.EditTextLine(3, 3, "", _probPlot.DataLabel, FormTypeIndex)
                Case _btnSymbols.Name
                    _ghostAction = 600
                    ' Copying the value before the dialog opens means the dialog shows the input
                    ' data's setting and any change made there stays on _probPlot.Symbols.
                    _probPlot.Symbols.ShowRadiusPct = _inputData.SPL.ShowRadiusPct 'Set them all the same for MakeChart
                    AxisHelper.ShowSymbolFormatDialog("Data Labels on Graph", _probPlot.Symbols, FormTypeIndex)
                Case BtnRegLine.Name
                    _ghostAction = 601
                    ' Each line dialog gets the line style and its LineAddEnds setting, plus fill
                    ' groups built from _probPlot.Symbols by ToFillGroups.
                    AxisHelper.ShowLineFormDialog("Regr Line", _probPlot.RegLine.Line, _probPlot.RegLine.LineAddEnds, True, "", Enums._SourceType.Symbols, AxisHelper.ToFillGroups(_probPlot.Symbols), FormTypeIndex, False, 0)
                Case BtnResidLine.Name
                    _ghostAction = 602
                    AxisHelper.ShowLineFormDialog("Residual Line", _probPlot.ResidLine.Line, _probPlot.ResidLine.LineAddEnds, True, "", Enums._SourceType.Symbols, AxisHelper.ToFillGroups(_probPlot.Symbols), FormTypeIndex, False, 0)
                Case BtnCLInd.Name
                    _ghostAction = 604
                    AxisHelper.ShowLineFormDialog("CL Ind", _probPlot.ConfLineIndicator.Line, _probPlot.ConfLineIndicator.LineAddEnds, True, "", Enums._SourceType.Symbols, AxisHelper.ToFillGroups(_probPlot.Symbols), FormTypeIndex, False, 0)
                Case BtnAddLine.Name 'Add to the Plot
                    ' Adding a line raises the count first so ReDim Preserve grows Line by exactly
                    ' one slot and keeps the existing entries; e.g. NumLines 2 becomes 3 and
                    ' Line(3) is new.
                    _probPlot.NumLines = _probPlot.NumLines + 1
                    ReDim Preserve _probPlot.Line(_probPlot.NumLines)
                    With _probPlot.Line(_probPlot.NumLines)
                        .Active = 1
                        ' New endpoints span the reference range of Axis(2) for X and Axis(0) for
                        ' Y, stored as strings through CStr, so they follow the current culture's
                        ' number format.
                        .X1 = CStr(_probPlot.Axis(2).Ref.Minimum)
                        .X2 = CStr(_probPlot.Axis(2).Ref.Maximum)
                        .Y1 = CStr(_probPlot.Axis(0).Ref.Minimum)
                        .Y2 = CStr(_probPlot.Axis(0).Ref.Maximum)
                        ' Clone returns Object, hence the CType; cloning gives the new line its
                        ' own style copy instead of sharing the previous one's.
                        .Line = CType(_probPlot.Line(_probPlot.NumLines - 1).Line.Clone, LineGroupsStructure) 'Use previous one as starting points
                    End With
                    ' VLab holds one legend entry per line followed by the extra lines' entries,
                    ' so every entry is saved before the array is rebuilt with one more slot.
                    Dim NumSave As Integer = _probPlot.Legend.NumVLab
                    Dim VLabSave(NumSave) As LegendGroupType
                    For Ctr As Integer = 0 To _probPlot.Legend.NumVLab
                        VLabSave(Ctr) = CType(_probPlot.Legend.VLab(Ctr).Clone, LegendGroupType) 'Save the Vert stuff
                    Next
                    _probPlot.Legend.NumVLab = _probPlot.NumLines + _probPlot.NumExtraLines
                    ' ReDim without Preserve creates a fresh array, so VLabSave is the only
                    ' remaining source of the old entries.
                    ReDim _probPlot.Legend.VLab(_probPlot.Legend.NumVLab)
                    Dim Element As Integer = 0
                    ' Entries below the new line's index are restored from the same index, and the
                    ' slot at NumLines is built from scratch for the new line.
                    For Ctr As Integer = 0 To _probPlot.NumLines
                        If Ctr < _probPlot.NumLines Then
                            _probPlot.Legend.VLab(Ctr) = CType(VLabSave(Ctr).Clone, LegendGroupType) 'Have to use VLabSave - Lab gets lost
                        Else
                            PlotRenderer3.ConfigureLegendGroup(3, _probPlot.NumLines, _probPlot.Legend.VLab(Ctr))
                        End If
                        Element = Element + 1
                    Next
                    ' Extra-line entries move up one slot; e.g. old NumLines 2 and NumExtraLines 1
                    ' gives VLab(4) from VLabSave(3), with VLab(3) now holding the new line.
                    For Ctr As Integer = 1 To _probPlot.NumExtraLines
                        _probPlot.Legend.VLab(Ctr + _probPlot.NumLines) = CType(VLabSave(Ctr + _probPlot.NumLines - 1).Clone, LegendGroupType)
                    Next
                    ' NumLines minus one is the new line's zero-based row, matching the plus-one
                    ' convention used when selections are read.
                    PopulateLineList(_probPlot.NumLines - 1)
                    PopulateLegendLabels(_probPlot.NumLines - 1)
                Case BtnDeleteLine.Name 'Delete from the Plot
                    ' The plus-one index is the line's one-based slot; the guard keeps at least
                    ' one line and rejects an empty selection, which gives 0.
                    Dim Ctr As Integer = LstLines.SelectedIndex + 1
                    If _probPlot.NumLines > 1 And Ctr >= 1 Then 'Do we have more than one
                        PlotFormFactory.RemoveArrayItem(_probPlot.NumLines, Ctr, _probPlot.Line)
                        ' The line and its legend entry are removed at the same index so VLab
                        ' stays aligned with Line; the lists are then refreshed using NumLines as
                        ' it stands after both removals.
                        PlotFormFactory.RemoveArrayItem(_probPlot.Legend.NumVLab, Ctr, _probPlot.Legend.VLab)
                        PopulateLineList(_probPlot.NumLines - 1)
                        PopulateLegendLabels(_probPlot.NumLines - 1)
                    End If
                Case BtnAddComment.Name 'Add Cmt
                    ' Adding a comment grows Comments by one, copies the previous comment's
                    ' formatting into the new slot, then resets its placement; e.g. NumComments 2
                    ' becomes 3 and Comments(3) is cloned from Comments(2).
                    _probPlot.Labs.NumComments = _probPlot.Labs.NumComments + 1
                    ReDim Preserve _probPlot.Labs.Comments(_probPlot.Labs.NumComments)
                    _probPlot.Labs.Comments(_probPlot.Labs.NumComments) = CType(_probPlot.Labs.Comments(_probPlot.Labs.NumComments - 1).Clone, TextLineStructure)
                    With _probPlot.Labs.Comments(_probPlot.Labs.NumComments)
                        .Active = 1
                        ' The shift, rotation and location arrays are indexed by the comment's
                        ' LayType, so only the slot for its current layout type is reset and other
                        ' slots keep the cloned values.
                        .ShiftV(.LayType) = 0
                        .ShiftH(.LayType) = 0
                        .Rotation(.LayType) = 0 'Degrees from the horizontal
                        .LocationV(.LayType) = ""
                        .LocationH(.LayType) = ""
                        ' The default text is the comment's number, e.g. "3" for the third
                        ' comment.
                        .Text = "" & _probPlot.Labs.NumComments.ToString
                    End With
                    PopulateCommentList(_probPlot.Labs.NumComments - 1)
                Case BtnDeleteComment.Name 'Delete Cmt
                    ' Same rule as line deletion: at least one comment must remain and a row must
                    ' be selected; the list is then refreshed at the deleted row's position, which
                    ' now shows the following comment.
                    Dim Ctr As Integer = LstComments.SelectedIndex + 1
                    If _probPlot.Labs.NumComments > 1 And Ctr >= 1 Then 'Do we have more than one
                        PlotFormFactory.RemoveArrayItem(_probPlot.Labs.NumComments, Ctr, _probPlot.Labs.Comments)
                        PopulateCommentList(Ctr - 1)
                    End If
                Case BtnAddSymbol.Name 'Add Symbol
                    ' The selected row is read before anything grows, and the symbol list is later
                    ' refreshed at that same position.
                    Dim Ctr As Integer = LstSymbols.SelectedIndex + 1
                    ' Group and Value are sized by NumGroups while Ref is sized by NumRefs, so the
                    ' two counts are raised together to keep all three arrays growing by one slot.
                    _probPlot.ExtraSymbols.NumGroups = _probPlot.ExtraSymbols.NumGroups + 1
                    _probPlot.ExtraSymbols.NumRefs = _probPlot.ExtraSymbols.NumRefs + 1
                    ReDim Preserve _probPlot.ExtraSymbols.Group(_probPlot.ExtraSymbols.NumGroups)
                    ReDim Preserve _probPlot.ExtraSymbols.Value(_probPlot.ExtraSymbols.NumGroups)
                    ReDim Preserve _probPlot.ExtraSymbols.Ref(_probPlot.ExtraSymbols.NumRefs)
                    _probPlot.ExtraSymbols.Group(_probPlot.ExtraSymbols.NumGroups) = CType(_probPlot.ExtraSymbols.Group(_probPlot.ExtraSymbols.NumGroups - 1).Clone, SymbolStructure) 'Use previous one as starting points
                    With _probPlot.ExtraSymbols.Ref(_probPlot.ExtraSymbols.NumRefs)
                        .Active = 1
                        .LocationX = ""
                        .LocationY = ""
                    End With
                    ' The symbol legend count is copied from NumRefs and SLab grows to match, so
                    ' each reference symbol has a legend entry at the same index; the new entry is
                    ' then configured for that index.
                    _probPlot.Legend.NumSLab = _probPlot.ExtraSymbols.NumRefs
                    ReDim Preserve _probPlot.Legend.SLab(_probPlot.ExtraSymbols.NumRefs)
                    PlotRenderer3.ConfigureLegendGroup(4, _probPlot.ExtraSymbols.NumRefs, _probPlot.Legend.SLab(_probPlot.ExtraSymbols.NumRefs))
                    PopulateSymbolGroupList(Ctr) 'Initialize the new one.
                    PopulateRefSymbolList(_probPlot.ExtraSymbols.NumRefs)
                Case BtnDeleteSymbol.Name 'Delete Symbol
                    Dim Ctr As Integer = LstSymbols.SelectedIndex + 1
                    Dim NumGroups As Integer = _probPlot.ExtraSymbols.NumGroups
                    Dim Element As Integer = Ctr
                    ' Element is the row to reselect after deletion, capped at the pre-delete
                    ' count minus one; e.g. with four groups and the fourth selected, row 3 is
                    ' shown afterwards.
                    If Element > NumGroups - 1 Then Element = NumGroups - 1
                    If NumGroups > 1 And Ctr >= 1 Then
                        ' NumSLab is set from NumRefs before the removals, so the legend array is
                        ' trimmed with the same count as the reference array.
                        _probPlot.Legend.NumSLab = _probPlot.ExtraSymbols.NumRefs
                        PlotFormFactory.RemoveArrayItem(_probPlot.ExtraSymbols.NumGroups, Ctr, _probPlot.ExtraSymbols.Group)
                        PlotFormFactory.RemoveArrayItem(_probPlot.ExtraSymbols.NumRefs, Ctr, _probPlot.ExtraSymbols.Ref)
                        ' Value is trimmed using the local copy NumGroups, so whatever
                        ' RemoveArrayItem does to its count argument does not touch
                        ' ExtraSymbols.NumGroups a second time.
                        PlotFormFactory.RemoveArrayItem(NumGroups, Ctr, _probPlot.ExtraSymbols.Value)
                        PlotFormFactory.RemoveArrayItem(_probPlot.Legend.NumSLab, Ctr, _probPlot.Legend.SLab)
                        PopulateSymbolGroupList(Element) 'Re-display what the symbol should be
                        PopulateRefSymbolList(Element)
                    End If
                Case BtnGroupUp.Name
                    ' Ctr is the selected group's one-based position; 0 means no selection and 1
                    ' means already at the top, and both skip the redraw.
                    Dim Ctr As Integer = LstGroups.SelectedIndex + 1
                    Select Case Ctr
                        Case 0, 1
                            RedrawChart = False
                        Case Else
                            ' Swapping two GroupOrder slots reorders the legend without touching
                            ' GLab; Ctr minus two is the moved item's new zero-based row, e.g.
                            ' position 3 moves to 2 and list row 1 is selected.
                            SpecialFunctions.SwapValues(_probPlot.Legend.GroupOrder(Ctr), _probPlot.Legend.GroupOrder(Ctr - 1))
                            PopulateGroupList(Ctr - 2)
                    End Select
                Case BtnGroupDown.Name
                    ' The bottom limit is taken from NumSyms; a selection at that position, or no
                    ' selection, leaves the order and the chart unchanged.
                    Dim NumItems As Integer = _probPlot.NumSyms
                    Dim Element As Integer = LstGroups.SelectedIndex + 1
                    Select Case Element
                        Case 0, NumItems
                            RedrawChart = False
                        Case Else
                            ' Moving down swaps with the next slot; Element is then the moved
                            ' item's new zero-based row, e.g. position 2 moves to 3 and list row 2
                            ' is selected.
                            SpecialFunctions.SwapValues(_probPlot.Legend.GroupOrder(Element), _probPlot.Legend.GroupOrder(Element + 1))
                            PopulateGroupList(Element)
                    End Select
                Case BtnBorderHortUp.Name
                    ' The first argument differs per button: 0 for the Up buttons, 1 for Down, 2
                    ' for Top and 3 for Bottom; the second is the item count, fixed at 3 for the
                    ' border order lists.
                    PlotRenderer3.ShiftSelectedItems(0, 3, _probPlot.BorderOrderHort, LstBorderHort, RedrawChart)
                Case BtnBorderHortDown.Name
                    PlotRenderer3.ShiftSelectedItems(1, 3, _probPlot.BorderOrderHort, LstBorderHort, RedrawChart)
                Case BtnBorderVertUp.Name
                    PlotRenderer3.ShiftSelectedItems(0, 3, _probPlot.BorderOrderVert, LstBorderVert, RedrawChart)
                Case BtnBorderVertDown.Name
                    PlotRenderer3.ShiftSelectedItems(1, 3, _probPlot.BorderOrderVert, LstBorderVert, RedrawChart)
                Case BtnEntryUp.Name
                    ' Legend entry order and plot drawing order pass their own count fields,
                    ' NumEntryOrder and NumOrder, together with the list box showing that order.
                    PlotRenderer3.ShiftSelectedItems(0, _probPlot.Legend.NumEntryOrder, _probPlot.Legend.EntryOrder, LstEntryOrder, RedrawChart)
                Case BtnEntryDown.Name
                    PlotRenderer3.ShiftSelectedItems(1, _probPlot.Legend.NumEntryOrder, _probPlot.Legend.EntryOrder, LstEntryOrder, RedrawChart)
                Case BtnOrderUp.Name
                    PlotRenderer3.ShiftSelectedItems(0, _probPlot.NumOrder, _probPlot.Order, LstOrder, RedrawChart)
                Case BtnOrderDown.Name
                    PlotRenderer3.ShiftSelectedItems(1, _probPlot.NumOrder, _probPlot.Order, LstOrder, RedrawChart)
                Case BtnOrderTop.Name
                    PlotRenderer3.ShiftSelectedItems(2, _probPlot.NumOrder, _probPlot.Order, LstOrder, RedrawChart)
                Case BtnOrderBottom.Name
                    PlotRenderer3.ShiftSelectedItems(3, _probPlot.NumOrder, _probPlot.Order, LstOrder, RedrawChart)
                Case BtnOK.Name
                    ' OK only sets _counter15; RedrawChart is still True, so a redraw follows.
                    _counter15 = 1
                Case Else
                    ' Unknown buttons clear _ghostAction but still trigger the redraw below.
                    _ghostAction = 0
            End Select
            ' The add, delete, move and OK cases leave _ghostAction at its previous value.
            If RedrawChart Then
                ' Runs once after whichever case was taken, so each handled click produces at most
                ' one background redraw.
                StartBackgroundRedraw()
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
