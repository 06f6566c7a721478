' Builds the plot labels and storage layout for a regression model's diagnostic plots, and writes
' three report sections: normality tests on the residuals, descriptive statistics for each
' variable, and the correlation matrix. Each report writer follows the same order. It appends a
' line to the form's notes box, registers its section with WriteSectionList, sends titles and rows
' through AutoReportModule into Ft, and then applies the keep-together layout or fills a matrix
' table. All routines read their numbers from the shared model result TmpMR, and BuildModelLabels
' also writes back into it: any storage error message and a cloned storage object.
' FormatTestResult is the helper that turns a statistic and its probability into display values
' and a decision code.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport8

  ''' <summary>
  ''' Column pointers P and the label arrays are indexed by plot slot 1 to 19, in the same order as
  ''' the 19 plot IDs passed to InitializeStorage: slot 16 is plot 241, 17 is 197, 18 is 49 and 19
  ''' is 120. TmpMR is passed ByRef so that FormError and DS, set at the end, reach the caller.
  ''' </summary>
  Friend Shared Sub BuildModelLabels(ByRef TmpMR As PlotStructures.MRType, ByRef TmpPl() As Reporting2.PanelObjType)
    '===============================================================================
    '=                      BuildModelLabels Subroutine                            =
    '===============================================================================
    ' saves plot data to backing store

    Dim N As Integer                             'Temp Counter
    Dim P(19) As Integer                         'Temp Column Pointers
    Dim TmpYLbl As String
    Dim TmpXLabs() As String
    Dim TmpYLabs() As String
    Dim I As Integer
    Dim J As Integer

    'Set column pointers
    For N = 1 To 19
      ' Slots 16 to 18 get one column per model term. With NAX 3 and NoInt 0 the pointer is 4 (the
      ' intercept plus three terms), and with NoInt 1 it is 3. Slot 19 gets exactly NAX columns,
      ' and every other slot gets a single column.
      Select Case N
        Case 16, 17, 18
          P(N) = TmpMR.NAX + (1 - TmpMR.Mdl.NoInt)
        Case 19
          P(N) = TmpMR.NAX
        Case Else
          P(N) = 1
      End Select
    Next

    ' The response variable's name appears in the first plot's labels and, when the model has
    ' several responses, in the title.
    TmpYLbl = TmpMR.Mdl.Vars(TmpMR.YPos).VarName

    ' ReDim to 19 leaves slot 0 unused. Slots not assigned below stay Nothing, and the multi-term
    ' slots start from Nothing and are built up by concatenation.
    ReDim TmpXLabs(19)
    ReDim TmpYLabs(19)

    TmpXLabs(1) = StringTable.ReadString(1050160) & TmpYLbl
    TmpYLabs(1) = StringTable.ReadString(1050181) & TmpYLbl

    TmpXLabs(3) = StringTable.ReadString(1212942)
    TmpXLabs(4) = StringTable.ReadString(1212957)
    TmpXLabs(5) = StringTable.ReadString(1212974)
    TmpXLabs(6) = StringTable.ReadString(1212991)
    TmpXLabs(7) = StringTable.ReadString(1213004)
    TmpXLabs(8) = StringTable.ReadString(1213019)


    ' Starting at NoInt includes index 0, the intercept position, when NoInt is 0, so the number
    ' of label pieces equals P(16). Terms are looked up through Indices, so they follow that
    ' mapping rather than XLab's own order. Each Y label pairs the caption of plot 241 with the
    ' term name.
    For I = TmpMR.Mdl.NoInt To TmpMR.NAX
      J = TmpMR.Indices(I)                              'get next significant term
      TmpXLabs(16) = TmpXLabs(16) & StringTable.ReadString(1168369) & TmpMR.Mdl.XLab(J) & StringTable.ReadString(279731)
      TmpYLabs(16) = TmpYLabs(16) & TmpPl(241).LblCaptionOut & StringTable.ReadString(437982) & TmpMR.Mdl.XLab(J) & StringTable.ReadString(279731)
    Next

    ' These slots take terms straight from XLab without Indices, offset by Intercept. With
    ' Intercept 1 and NAX 3, J runs from 1 to 4 and reads XLab(0) through XLab(3).
    For J = 1 To TmpMR.NAX + Math.Abs(TmpMR.Mdl.Intercept)
      TmpXLabs(17) = TmpXLabs(17) & StringTable.ReadString(1213034) & TmpMR.Mdl.XLab(J - TmpMR.Mdl.Intercept) & StringTable.ReadString(279731)
      TmpYLabs(17) = TmpYLabs(17) & TmpPl(197).LblCaptionOut & StringTable.ReadString(437982) & TmpMR.Mdl.XLab(J - TmpMR.Mdl.Intercept) & StringTable.ReadString(279731)
      TmpXLabs(18) = TmpXLabs(18) & StringTable.ReadString(1213049) & TmpMR.Mdl.XLab(J - TmpMR.Mdl.Intercept) & StringTable.ReadString(279731)
      TmpYLabs(18) = TmpYLabs(18) & TmpPl(49).LblCaptionOut & StringTable.ReadString(437982) & TmpMR.Mdl.XLab(J - TmpMR.Mdl.Intercept) & StringTable.ReadString(279731)
    Next

    ' Slot 19 skips the intercept position and goes through Indices, giving NAX pieces to match
    ' P(19).
    For I = 1 To TmpMR.NAX
      J = TmpMR.Indices(I)                              'get next significant term
      TmpXLabs(19) = TmpXLabs(19) & StringTable.ReadString(989400) & TmpMR.Mdl.XLab(J) & StringTable.ReadString(279731)
      TmpYLabs(19) = TmpYLabs(19) & TmpPl(120).LblCaptionOut & StringTable.ReadString(437982) & TmpMR.Mdl.XLab(J) & StringTable.ReadString(279731)
    Next

    Dim TmpTitle As String
    ' A single-response model gets a plain title. With several responses the Y name is inserted,
    ' so each response's title is distinct.
    If TmpMR.NumYVars = 1 Then
      TmpTitle = StringTable.ReadString(566639) & TmpMR.MdlTitle
    Else
      TmpTitle = StringTable.ReadString(566546) & TmpYLbl & StringTable.ReadString(1213066) & TmpMR.MdlTitle
    End If

    'Call General Purpose Subroutine
    GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {182, 183, 184, 185, 186, 187, 188, 189, 190, 191, 192, 193, 194, 195, 196, 241, 197, 49, 120},
                          P, 3 * TmpMR.NumYVars, TmpTitle, TmpTitle,
                          361, 362, 363, 364, 365, 366,
                          367, 368, TmpXLabs, TmpYLabs, Nothing, TmpPl, "")


    ' An error message left by InitializeStorage is copied onto the model; an empty message leaves
    ' TmpMR.FormError as it was.
    If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then TmpMR.FormError = GlobalSettings.CurrentProcDataStorage.FormError
    If GlobalSettings.CurrentProcDataStorage.Active Then
      ' When storage is active, the model keeps its own clone. That clone's StorageData is then
      ' cut down to a single cell by ReDim, so DS carries the layout and settings but not the data
      ' array.
      TmpMR.DS = CType(GlobalSettings.CurrentProcDataStorage.Clone(), ProcDataHelpers.ProcDataStorageType)
      ReDim TmpMR.DS.StorageData(0, 0)
    End If


  End Sub


  ''' <summary>
  ''' Z and ZP are cleared to DBNull first, so a missing statistic or probability shows as an empty
  ''' cell. ZP1 picks the decision text through Choose in the caller: 1 gives an empty string, 2 the
  ''' first text and 3 the second. Z1z is the threshold: with Z1z 0.05, a probability of 0.01 gives
  ''' 2 and one of 0.30 gives 3.
  ''' </summary>
  Private Sub FormatTestResult(ByRef V As Object, ByRef P As Object, ByRef Z As Object, ByRef ZP As Object, ByRef Z1z As Double, ByRef ZP1 As Integer, ByVal ValueFormat As String, ByVal PFormat As String)
    '
    'Range Check & Format a Wilk Value for the Report
    Z = DBNull.Value : ZP = DBNull.Value
    ' VarType above vbNull excludes Empty and Null, so only a statistic that is present gets
    ' formatted.
    If VarType(V) > vbNull Then Z = ListSamples.FormatNumberValue(V, ValueFormat)
    If VarType(P) > vbNull Then
      ZP = ListSamples.FormatNumberValue(P, PFormat)
      ' -1.7E+308 marks a probability that holds no result. It is still formatted into ZP but gets
      ' no decision text.
      If P = -1.7E+308 Then
        ZP1 = 1
      ElseIf P < Z1z Then
        ZP1 = 2
      Else
        ZP1 = 3
      End If
    Else
      ZP1 = 1
    End If
  End Sub


  Private Sub WriteNormalityReport(ByRef TmpMR As PlotStructures.MRType, ByRef PD() As Reporting2.RulerType, ByRef NP As Integer, ByRef TmpSL() As Reporting2.SectionListType, ByRef Frm As ZENDEZO.PanelFrm, ByRef Ft As Reporting2.HeType)
    '===============================================================================
    '=       WriteNormalityReport Subroutine
    '===============================================================================
    'Format the Tests Page


    Dim S As String
    Dim Z As Object
    Dim ZP As Object
    Dim ZP1 As Integer


    ' The same title goes to both the notes box and the report title.
    S = StringTable.ReadString(1213089) & TmpMR.MdlTitle 'Title with model formatted for printing
    With Frm
      StyleMapper.AppendLine(.RichTextBox_Notes, S)
    End With

    'Get Overview Ruler
    AutoReportModule.WriteSectionList(153, 120, NP, TmpSL)

    'Print Title
    AutoReportModule.SetReportTitleOnly(S, 0, Ft)
    ' The three header lines lay out four columns: the test name, the statistic, the probability,
    ' and a decision column whose last heading carries the alpha text from AlphaAssumptionsStr.
    AutoReportModule.Invoke("", 0, StringTable.ReadString(830729), 0, "", 0, StringTable.ReadString(826242), 0, Ft)
    AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(924443), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1213158), 0, Ft)
    AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(1213169), 0, StringTable.ReadString(825938), 0, TmpMR.AlphaAssumptionsStr & StringTable.ReadString(923872), 0, Ft)

    'Shapiro Wilk Test on residuals
    FormatTestResult(TmpMR.SWilk, TmpMR.SWilkProb, Z, ZP, TmpMR.AlphaAssumptions, ZP1, TmpMR.Fmt(12), TmpMR.Fmt(8))
    ' Z, ZP and ZP1 are reused for every test. FormatTestResult resets Z and ZP and always assigns
    ' ZP1, so nothing carries over from the previous row. Every test uses Fmt(12) for the
    ' statistic and Fmt(8) for the probability, and is judged against AlphaAssumptions.
    AutoReportModule.AppendValues(StringTable.ReadString(1161080), 0, Z, TmpMR.Dbl, ZP, TmpMR.Dbl, Choose(ZP1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, Ft, "", 0)

    'Anderson Darling  Test On Residuals
    FormatTestResult(TmpMR.AD, TmpMR.ADProb, Z, ZP, TmpMR.AlphaAssumptions, ZP1, TmpMR.Fmt(12), TmpMR.Fmt(8))
    AutoReportModule.AppendValues(StringTable.ReadString(1161105), 0, Z, TmpMR.Dbl, ZP, TmpMR.Dbl, Choose(ZP1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, Ft, "", 0)

    'D'Agostino Skewness Test with 1 df
    FormatTestResult(TmpMR.Ntd.SkewnessB1Z, TmpMR.Ntd.Sb1Prob, Z, ZP, TmpMR.AlphaAssumptions, ZP1, TmpMR.Fmt(12), TmpMR.Fmt(8))
    ' The D'Agostino statistics come from the Ntd sub-structure rather than directly from TmpMR,
    ' but they are formatted and judged the same way.
    AutoReportModule.AppendValues(StringTable.ReadString(918355), 0, Z, TmpMR.Dbl, ZP, TmpMR.Dbl, Choose(ZP1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, Ft, "", 0)

    'D'Agostino Kurtosis Test with 1 df
    FormatTestResult(TmpMR.Ntd.KurtosisB2Z, TmpMR.Ntd.B2prob, Z, ZP, TmpMR.AlphaAssumptions, ZP1, TmpMR.Fmt(12), TmpMR.Fmt(8))
    AutoReportModule.AppendValues(StringTable.ReadString(918394), 0, Z, TmpMR.Dbl, ZP, TmpMR.Dbl, Choose(ZP1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, Ft, "", 0)

    'Omnibus K Square Test with 2 df
    FormatTestResult(TmpMR.Ntd.OmniK, TmpMR.Ntd.OmniProb, Z, ZP, TmpMR.AlphaAssumptions, ZP1, TmpMR.Fmt(12), TmpMR.Fmt(8))
    AutoReportModule.AppendValues(StringTable.ReadString(1161138), 0, Z, TmpMR.Dbl, ZP, TmpMR.Dbl, Choose(ZP1, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, Ft, "", 0)

    ' Column 4 holds the decision text, which is set to left-justified while the layout call is
    ' given the centre setting.
    AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, Ft)
    AutoReportModule.ApplyKeepTogetherLayout(Ft, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
  End Sub


  Private Sub WriteVariableTable(ByRef TmpMR As PlotStructures.MRType, ByRef PD() As Reporting2.RulerType, ByRef NP As Integer, ByRef TmpSL() As Reporting2.SectionListType, ByRef Frm As ZENDEZO.PanelFrm, ByRef Ft As Reporting2.HeType)
    '===============================================================================
    '=         WriteVariableTable Subroutine
    '===============================================================================
    'Display the descriptive statistics of each variable


    Dim NRow As Integer
    Dim NLong As Integer
    Dim C As Integer
    Dim I As Integer
    Dim Z() As Object
    Dim R As Integer

    With Frm
      StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(715283))
    End With

    NLong = RegressionEngine.CountLongLabels(TmpMR.MC, 1, TmpMR.Mdl.XLab, TmpMR.SkipChars)

    'Get Overview Ruler
    AutoReportModule.WriteSectionList(144, 6, NP, TmpSL)

    ' NRow counts the rows written. The title and headers are written only before the first row,
    ' so the whole table of MC variables shares one header block.
    NRow = 0
    For I = 1 To TmpMR.MC
      ' A fresh array for each row stops values carrying over from the previous variable. Only
      ' slots 1 to 6 are filled and passed to AddModelRow.
      ReDim Z(8)
      If NRow = 0 Then
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, Ft)
        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, Ft)
        AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, Ft)
      End If
      Z(1) = TmpMR.Mdl.XLab(I)
      ' Every variable shows the same count, TmpMR.N.
      Z(2) = TmpMR.N
      Z(3) = ListSamples.FormatNumberValue(TmpMR.Mat.Mean(I), TmpMR.Fmt(5))
      ' IR and IC map the variable's diagonal position to the row and column of ScaledMatrix.
      R = TmpMR.IR(I, I)
      C = TmpMR.IC(I, I)
      ' The spread value is the square root of that diagonal entry divided by N - 1: an entry of
      ' 18 with N 10 gives sqrt(2), about 1.414. If the entry is zero or negative, or N is 1 or
      ' less, the -1.7E+308 marker is stored instead.
      If TmpMR.Mat.ScaledMatrix(R, C) > 0 And TmpMR.N > 1 Then
        Z(4) = ListSamples.FormatNumberValue(Math.Sqrt(Math.Abs(TmpMR.Mat.ScaledMatrix(R, C) / (TmpMR.N - 1))), TmpMR.Fmt(9))
      Else
        Z(4) = -1.7E+308
      End If
      ' Minimum and maximum are passed unformatted, unlike the mean and the spread.
      Z(5) = TmpMR.Mat.MinHold(I)
      Z(6) = TmpMR.Mat.MaxHold(I)
      AutoReportModule.AddModelRow(6, TmpMR.SkipChars, Z, TmpMR.Dbl, Ft)
      NRow = NRow + 1
    Next

    AutoReportModule.ApplyKeepTogetherLayout(Ft, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
  End Sub


  Private Sub WriteCorrelationSection(ByRef TmpMR As PlotStructures.MRType, ByRef NP As Integer, ByRef TmpSL() As Reporting2.SectionListType, ByRef Frm As ZENDEZO.PanelFrm, ByRef Ft As Reporting2.HeType)
    '===============================================================================
    '=         WriteCorrelationSection Subroutine
    '===============================================================================
    'Display the correlation matrix


    Dim MP As MatrixPrintHelpers.MatPrintType
    Dim MatrixRuler As Reporting2.RulerType
    Dim R As Integer

    With Frm
      StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(611462))
    End With

    'Get Overview Ruler
    AutoReportModule.WriteSectionList(156, 12, NP, TmpSL)

    'Set page format
    GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + TmpMR.MC

    'Define Printing Rulers and display
    MatrixPrintHelpers.ResetPrintOptions(MP)
    ' MaxColumns 4 limits how many matrix columns are printed side by side, and each of those
    ' columns uses format Fmt(2).
    With MP
      .Page = Ft.Ptt
      .SectionTitle = StringTable.ReadString(607088)
      .SkipBlankLineAfterTitle = 0
      .Dbl = TmpMR.Dbl
      .MaxColumns = 4

      ' ...Format of the columns
      For R = 1 To .MaxColumns
        .ColFormat(R) = TmpMR.Fmt(2)
      Next R
      .NumHeaders = 2                                      'Number of lines in the column header
      .BoldHeaders = True
      .UnderlineHeaders = True
      .BoldRowLabels = True
      .MatFormat = 0                                       'General Matrix
      ' NumRows and NumColumns are both MC, so Corr is printed as a full square matrix.
      .NumRows = TmpMR.MC
      .NumColumns = TmpMR.MC
      ' The rows per page come from the sheet format, whose ExtraRows was just set to 4 + MC.
      .MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
    End With

    ' One ruler of seven tab stops serves both the labels and the data, so row labels and values
    ' line up on the same stops.
    AutoReportModule.SetTabs(MatrixRuler, 7, 0.5, 3.0, 4.25, 5.5, 6.75, 7.0, 7.5, 0, 1, 1, 1, 1, 1, 1)
    MP.LabelRuler = MatrixRuler
    MP.DataRuler = MatrixRuler

    ' R was the column loop counter above. It is reset to 0 before being passed by reference to
    ' FillMatrixTable.
    R = 0
    AutoReportModule.FillMatrixTable(R, MP, TmpMR.Mat.Corr, TmpMR.Mdl.XLab, TmpMR.Mdl.XLab2, TmpMR.Mdl.XLab1, Ft, MatrixPrintHelpers.Defaults.Center)

  End Sub

End Class
End Namespace
