' Builds a multi-block report from one panel's input objects. LoadPanel reads, checks and derives
' settings from the panel object array into the shared result set, then calls HypothesisMetrics to
' compute results and DoTable to write them as seven titled blocks. DrawchartTable must run before
' DoTable, because DoTable applies ruler slots that only DrawchartTable fills. State passes
' between the methods through class fields: RData holds inputs and results, Rpt is the report
' being built, MyRuler holds tab layouts and Cell is a reused row buffer. The global font size and
' right margin are saved on entry, zeroed by DoTable and put back at ENDLINE.
Namespace Reporting
''' <summary>
''' Every method works on the instance fields below rather than on parameters, so LoadPanel,
''' DrawchartTable and DoTable must share one instance for a report to come out consistent.
''' </summary>
Friend NotInheritable Class PanelReportBuilder2

    ''' <summary>
    ''' Label1 to Label4 are rebuilt inside DoTable for each hypothesis row; Label3 and Label4 are
    ''' also passed to HypothesisMetrics.ChooseLabel.
    ''' </summary>
    Private Label4 As String
    Private Label2 As String
    ''' <summary>
    ''' Prob and Conclusion are read straight after each ChooseLabel call that receives them, so
    ''' each report row shows whatever that call leaves in these fields.
    ''' </summary>
    Private Prob As Double
    Private Conclusion As String
    Private Label3 As String
    Private Label1 As String
    Private iCurrentRow As Integer
    Private iCurrentCol As Integer
    Private SectionCount As Integer
    ''' <summary>
    ''' Set just before each jump to ERRMESSAGE and shown by ShowFatalMessage there.
    ''' </summary>
    Private ErrorText As String
    ''' <summary>
    ''' Passed to ListSamples.BuildPatternForLevel in LoadPanel before DoTable sets it to 0. After
    ''' that it is the per-value format argument for most AppendValues cells.
    ''' </summary>
    Private FormatCode As Integer
    ''' <summary>
    ''' The report under construction: its title ruler is initialised first, ResetDocumentState
    ''' clears it before the metrics run, DoTable appends to it, and it is finally handed to the
    ''' panel form.
    ''' </summary>
    Private Rpt As Reporting2.HeType
    ''' <summary>
    ''' Filled together with SectionCount by ReadSectionList after the tables have been written.
    ''' </summary>
    Private Sections(1) As Reporting2.SectionListType
    ''' <summary>
    ''' Holds both the parsed panel inputs and the values computed from them; DoTable reads fields
    ''' such as the Coefficients totals, ratios and range results, which are not assigned anywhere
    ''' in this class.
    ''' </summary>
    Private RData As Calculation.ResultSet
    ''' <summary>
    ''' Row buffer: ReDim before every row discards the previous contents, so any cell a row does
    ''' not assign reaches AppendValues as Nothing.
    ''' </summary>
    Private Cell() As Object
    ''' <summary>
    ''' After DrawchartTable this array has slots 0 to 13. DoTable applies slots 3, 5, 6, 12 and 13.
    ''' </summary>
    Private MyRuler() As Reporting2.RulerType
    ''' <summary>
    ''' Loaded per panel number. Element 1 becomes the report title, and the whole array feeds
    ''' ReadSectionList.
    ''' </summary>
    Private CommText() As String
    Private cTitle As String
    Private Captions(4) As String
    ''' <summary>
    ''' Input objects from the caller, read at element V(0). Indexes 1 to 4 are the four counts, 6
    ''' the data type, 7 the form, 8 the allocation, 9 the reference rate, 10 and 11 the two format
    ''' levels, and 12 and 13 the two range bounds.
    ''' </summary>
    Private PanelObj() As Reporting2.PanelObjType
    Private PanelsFrm As ZENDEZO.PanelFrm
    ''' <summary>
    ''' Snapshots of two global settings, taken before DoTable zeroes them and written back at
    ''' ENDLINE.
    ''' </summary>
    Private SaveFontSize As Integer
    Private SaveRightMargin As Integer

    ''' <summary>
    ''' Entry point. It parses and checks the panel inputs into RData, derives the confidence and
    ''' significance settings, builds rulers, computes metrics, writes the tables and section list,
    ''' and passes Rpt to the form. A rule broken by the inputs jumps to ERRMESSAGE; a runtime error
    ''' after On Error jumps to ERRORTRAP.
    ''' </summary>
    Friend Sub LoadPanel(ByRef PanelNumber As Integer, ByRef Objects() As Reporting2.PanelObjType, ByRef Frm As ZENDEZO.PanelFrm)
        'Perform the equivalence and noninferiority calculations.
        PanelObj = Objects
        ' Arrays are reference types, so PanelObj and the caller's Objects are the same array, not
        ' a copy.
        PanelsFrm = Frm

        AutoReportModule.InitRuler(Rpt.TitleRuler)

        ' Saved here because DoTable sets both globals to 0 and ENDLINE writes these values back.
        SaveFontSize = GlobalSettings.ValueFontSize
        SaveRightMargin = GlobalSettings.RightMarginValue

        ' The wait cursor set here is reset to Default on each of the three exit paths.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

        ' Only the steps from here on are covered. An exception such as a bad CInt conversion or
        ' an index outside PanelObj goes to ERRORTRAP, which shows a generic message and resumes
        ' at ENDLINE.
        On Error GoTo ERRORTRAP

        'Title lines
        cTitle = StringTable.ReadString(1047725)
        ' Loads the panel-specific strings into CommText; DoTable and ReadSectionList later read
        ' this array.
        StringTables2.LoadStringTable(PanelNumber, CommText)

        ' With Direction set to 0 here, each Direction = 0 test below and in DoTable takes its
        ' first branch.
        RData.Direction = 0
        If RData.Direction = 0 Then
            RData.Title = StringTable.ReadString(1047758)
        Else
            RData.Title = StringTable.ReadString(1047783)
        End If

        ' CInt rounds to the nearest integer, and a non-numeric value raises an error that
        ' ERRORTRAP handles. A DataType outside 0 to 3, or a Form outside 0 and 1, leaves
        ' DataString or FormName unchanged, and DoTable prints these in its footers.
        RData.DataType = CInt(PanelObj(6).V(0))
        RData.Form = CInt(PanelObj(7).V(0))

        Select Case RData.DataType
            Case 0
                RData.DataString = StringTable.ReadString(1047808)
            Case 1
                RData.DataString = StringTable.ReadString(1038944)
            Case 2
                RData.DataString = StringTable.ReadString(1047921)
            Case 3
                RData.DataString = StringTable.ReadString(1048053)
        End Select

        Select Case RData.Form
            Case 0
                RData.FormName = StringTable.ReadString(1048239)
            Case 1
                RData.FormName = StringTable.ReadString(1048364)
        End Select

        ' NumberFormat2 formats estimates, intervals and proportions in DoTable. Tolerance formats
        ' every p-value and Prob cell.
        RData.NumberFormat2 = ListSamples.BuildPatternForLevel(PanelObj(10).V(0), FormatCode)
        RData.Tolerance = ListSamples.BuildPatternForLevel(PanelObj(11).V(0), FormatCode)

        ' Math.Abs turns negative entries into positive ones, so an entry of -5 is stored as 5.
        ' Objects 1 and 3 become the first table row (AL1, AU2) and objects 2 and 4 the second
        ' (BL1, BU2).
        RData.AL1 = Math.Abs(SpecialFunctions.ToDouble2(PanelObj(1).V(0)))
        RData.AU2 = Math.Abs(SpecialFunctions.ToDouble2(PanelObj(3).V(0)))
        RData.BL1 = Math.Abs(SpecialFunctions.ToDouble2(PanelObj(2).V(0)))
        RData.BU2 = Math.Abs(SpecialFunctions.ToDouble2(PanelObj(4).V(0)))

        ' The same four values are stored again under Coefficients, which is the copy DoTable
        ' reads for the count tables.
        RData.Coefficients.AL1 = Math.Abs(SpecialFunctions.ToDouble2(PanelObj(1).V(0)))
        RData.Coefficients.AU2 = Math.Abs(SpecialFunctions.ToDouble2(PanelObj(3).V(0)))
        RData.Coefficients.BL1 = Math.Abs(SpecialFunctions.ToDouble2(PanelObj(2).V(0)))
        RData.Coefficients.BU2 = Math.Abs(SpecialFunctions.ToDouble2(PanelObj(4).V(0)))

        If RData.Coefficients.AL1 < 0 Or RData.Coefficients.AU2 < 0 Or RData.Coefficients.BL1 < 0 Or RData.Coefficients.BU2 < 0 Then
            ErrorText = StringTable.ReadString(1036429)
            GoTo ERRMESSAGE
        End If

        ' The four counts must add up to at least 1. For example, entries 0, 0, 0.4 and 0 add up
        ' to 0.4 and are rejected, while a single count of 1 is accepted.
        If RData.Coefficients.AL1 + RData.Coefficients.BL1 + RData.Coefficients.AU2 + RData.Coefficients.BU2 < 1 Then
            ErrorText = StringTable.ReadString(1036482)
            GoTo ERRMESSAGE
        End If

        ' This 0 is copied to five sub-results below. DoTable appends Power.Name2 through CStr to
        ' every hypothesis label, so those labels end in 0.
        RData.P1.Name2 = 0

        ' After Abs the bound must be below 1. An entry of 0.2 or -0.2 gives the range -0.2 to
        ' 0.2, set on the next lines; an entry of 1.0 or more is rejected.
        RData.BoundedRange.UpBound = Math.Abs(SpecialFunctions.ToDouble2(PanelObj(12).V(0)))
        If RData.BoundedRange.UpBound >= 1 Or RData.BoundedRange.UpBound <= -1 Then
            ErrorText = StringTable.ReadString(1040195)
            GoTo ERRMESSAGE
        End If

        RData.BoundedRange.LowBound = -RData.BoundedRange.UpBound

        ' After Abs a zero entry is the only way to fail this check.
        RData.TailBoundedRange.UpBound = Math.Abs(SpecialFunctions.ToDouble2(PanelObj(13).V(0)))
        If RData.TailBoundedRange.UpBound <= 0 Then
            ErrorText = StringTable.ReadString(1040300)
            GoTo ERRMESSAGE
        End If

        ' A bound below 1 is inverted, so the pair is always stored with UpBound at least 1. An
        ' entry of 0.8 becomes UpBound 1.25 with LowBound 0.8, which is the same pair that an
        ' entry of 1.25 gives. An entry of 1 gives 1 to 1.
        If RData.TailBoundedRange.UpBound < 1 Then
            RData.TailBoundedRange.UpBound = 1 / RData.TailBoundedRange.UpBound
        End If

        RData.TailBoundedRange.LowBound = 1 / RData.TailBoundedRange.UpBound

        RData.Power.Name2 = RData.P1.Name2
        RData.SSize.Name2 = RData.P1.Name2
        RData.DiffPro.Name2 = RData.P1.Name2
        RData.NIA.Name2 = RData.P1.Name2
        RData.NIB.Name2 = RData.P1.Name2

        ' Copied into each sub-result before the range check further down, so the sub-results and
        ' RunLabel are set even when that check then rejects the value.
        RData.ReferenceRate = SpecialFunctions.ToDouble2(PanelObj(9).V(0))
        RData.P1.ReferenceRate = RData.ReferenceRate
        RData.Power.ReferenceRate = RData.ReferenceRate
        RData.NIB.ReferenceRate = RData.ReferenceRate
        RData.NIA.ReferenceRate = RData.ReferenceRate
        RData.SSize.ReferenceRate = RData.ReferenceRate
        RData.DiffPro.ReferenceRate = RData.ReferenceRate
        RData.Profile.ReferenceRate = RData.ReferenceRate
        RData.Section.ReferenceRate = RData.ReferenceRate
        RData.Geometry.ReferenceRate = RData.ReferenceRate

        ' A second group of sub-results gets Name2 = 1 instead of the 0 used above.
        RData.Profile.Name2 = 1
        RData.Section.Name2 = RData.Profile.Name2
        RData.Geometry.Name2 = RData.Profile.Name2

        RData.Allocation = SpecialFunctions.ToDouble2(PanelObj(8).V(0))

        ' Only the magnitude of the quantile at half the allocation is kept, so the sign returned
        ' by NormalQuantile does not matter. The label uses 100 * (1 - Allocation): an allocation
        ' of 0.05 prints 95 in the pattern from string 921559, placed between strings 50523 and
        ' 29421.
        RData.CDBiPro = Math.Abs(DistributionFunctions.NormalQuantile(RData.Allocation / 2))
        RData.DiffBiProStr = StringTable.ReadString(50523) & Format(100 * (1 - RData.Allocation), StringTable.ReadString(921559)) & StringTable.ReadString(29421)

        ' A reference rate of 0.025 gives 2.5 in the same pattern. DoTable adds this label to the
        ' header of the last p-value column.
        RData.RunLabel = Format(100 * RData.ReferenceRate, StringTable.ReadString(921559)) & StringTable.ReadString(29421)

        ' Both values must lie strictly between 0 and 1, so entries of 0, 1 or a percentage such
        ' as 5 are rejected here.
        If RData.Allocation <= 0 Or RData.Allocation >= 1 Or RData.ReferenceRate <= 0 Or RData.ReferenceRate >= 1 Then
            ErrorText = StringTable.ReadString(1036579)
            GoTo ERRMESSAGE
        End If

        ' Doubles the rate and caps it only when the result is above 0.5. For example, 0.2 gives
        ' 0.4 and stays, 0.25 gives 0.5 and stays, and 0.3 gives 0.6, which becomes 0.45. DPTxt
        ' then shows 100 * (1 - DoubleAlpha), for example 60 for 0.4.
        RData.DoubleAlpha = RData.ReferenceRate + RData.ReferenceRate
        If RData.DoubleAlpha > 0.5 Then RData.DoubleAlpha = 0.45
        RData.DPTxt = StringTable.ReadString(50523) & Format(100 * (1 - RData.DoubleAlpha), StringTable.ReadString(921559)) & StringTable.ReadString(29421)

        RData.ProHat = Math.Abs(DistributionFunctions.NormalQuantile(RData.ReferenceRate))

        ' Both range tests use the same reference rate as their alpha.
        RData.BoundedRange.Alpha = RData.ReferenceRate
        RData.TailBoundedRange.Alpha = RData.ReferenceRate

        ' Must come before DoTable. Without it MyRuler is Nothing, and the first
        ' ApplyRulerJustifications call raises an error that ERRORTRAP catches.
        DrawchartTable()

        ' Order matters: Rpt is cleared first, then the metrics routine fills the RData results
        ' that DoTable reads, and only then are the tables written.
        AutoReportModule.ResetDocumentState(Rpt)
        HypothesisMetrics.ComputeHypothesisMetrics(RData)
        Call DoTable()

        ' Runs after DoTable, so the section list is read when the tables are already in Rpt.
        AutoReportModule.ReadSectionList(0, SectionCount, Sections, CommText)

        PanelsFrm.BuildProcSettingsReport(1, Rpt)

' Reached by normal completion and by Resume from ERRORTRAP. It puts back the saved globals and
' the output view before returning.
ENDLINE:
        GlobalSettings.ValueFontSize = SaveFontSize
        GlobalSettings.RightMarginValue = SaveRightMargin
        AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

' Resume ENDLINE clears the error state, so the settings are still restored after an unexpected
' failure.
ERRORTRAP:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume ENDLINE

' Only input checks jump here, and they all run before DoTable, so the global font size and margin
' are still unchanged. This path ends the Sub without passing through ENDLINE.
ERRMESSAGE:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(ErrorText)
    End Sub

    ''' <summary>
    ''' Writes seven blocks into Rpt from RData. Each block starts with SetReportTitleOnly, adds
    ''' header rows through Invoke and data rows through AppendValues, optionally adds footers, and
    ''' ends with ApplyKeepTogetherLayout using the same layout arguments every time. Each block
    ''' applies its own ruler slot from DrawchartTable.
    ''' </summary>
    Private Sub DoTable()
        ' With FormatCode at 0, all numeric cells in the tables get the same format argument,
        ' whatever value LoadPanel passed to BuildPatternForLevel.
        FormatCode = 0
        Rpt.Ptt.Title = CommText(1)
        Rpt.Ptt.Line1b = ""
        Rpt.Ptt.Line3a = ""
        Rpt.Ptt.Line3b = ""
        ' Zeroed for the whole of DoTable. LoadPanel restores the saved values at ENDLINE.
        GlobalSettings.ValueFontSize = 0
        GlobalSettings.RightMarginValue = 0

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1048485), 0, Rpt)
        AutoReportModule.Invoke("", 0, StringTable.ReadString(1048542), 0, "", 0, "", 0, StringTable.ReadString(1048581), 0, Rpt)
        AutoReportModule.Invoke(StringTable.ReadString(682244), 0, StringTable.ReadString(1048642), 0, "", 0, "", 0, StringTable.ReadString(1048642), 0, Rpt)
        AutoReportModule.ApplyRulerJustifications(MyRuler(5), Rpt)
        AutoReportModule.Invoke(StringTable.ReadString(1048707), 0, StringTable.ReadString(1036992), 0, StringTable.ReadString(1037009), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(1036992), 0, StringTable.ReadString(1037009), 0, StringTable.ReadString(525888), 0, Rpt)

        ' First block, the count table. Each row passes Cell(1) to Cell(7): a label, two counts,
        ' the row total, two stored proportions and the row's share of the grand total. For
        ' example, Row1Total 40 with Total 100 gives a share of 0.4 in NumberFormat2.
        ReDim Cell(9)
        Cell(1) = StringTable.ReadString(1036992)
        Cell(2) = RData.Coefficients.AL1
        Cell(3) = RData.Coefficients.AU2
        Cell(4) = RData.Coefficients.Row1Total
        Cell(5) = ListSamples.FormatNumberValue(RData.Coefficients.Prop11, RData.NumberFormat2)
        Cell(6) = ListSamples.FormatNumberValue(RData.Coefficients.Prop12, RData.NumberFormat2)
        ' Guards the division. When Total is not positive, Cell(7) stays Nothing and that cell is
        ' blank in the row.
        If RData.Coefficients.Total > 0 Then
            Cell(7) = ListSamples.FormatNumberValue(RData.Coefficients.Row1Total / RData.Coefficients.Total, RData.NumberFormat2)
        End If
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), FormatCode, Cell(3), FormatCode, Cell(4), FormatCode, Cell(5), FormatCode, Cell(6), FormatCode, Cell(7), FormatCode, Rpt, "", 0)

        ReDim Cell(9)
        Cell(1) = StringTable.ReadString(1037009)
        Cell(2) = RData.Coefficients.BL1
        Cell(3) = RData.Coefficients.BU2
        Cell(4) = RData.Coefficients.Row2Total
        Cell(5) = ListSamples.FormatNumberValue(RData.Coefficients.Prop21, RData.NumberFormat2)
        Cell(6) = ListSamples.FormatNumberValue(RData.Coefficients.Prop22, RData.NumberFormat2)
        If RData.Coefficients.Total > 0 Then
            Cell(7) = ListSamples.FormatNumberValue(RData.Coefficients.Row2Total / RData.Coefficients.Total, RData.NumberFormat2)
        End If
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), FormatCode, Cell(3), FormatCode, Cell(4), FormatCode, Cell(5), FormatCode, Cell(6), FormatCode, Cell(7), FormatCode, Rpt, "", 0)

        ' Column-totals row. Its last cell is fixed at 1.0, because the grand total's share of
        ' itself is always 1.
        ReDim Cell(9)
        Cell(1) = StringTable.ReadString(525888)
        Cell(2) = RData.Coefficients.Col1Total
        Cell(3) = RData.Coefficients.Col2Total
        Cell(4) = RData.Coefficients.Total
        If RData.Coefficients.Total > 0 Then
            Cell(5) = ListSamples.FormatNumberValue(RData.Coefficients.Col1Total / RData.Coefficients.Total, RData.NumberFormat2)
        End If
        If RData.Coefficients.Total > 0 Then
            Cell(6) = ListSamples.FormatNumberValue(RData.Coefficients.Col2Total / RData.Coefficients.Total, RData.NumberFormat2)
        End If
        Cell(7) = ListSamples.FormatNumberValue(1.0, RData.NumberFormat2)
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), FormatCode, Cell(3), FormatCode, Cell(4), FormatCode, Cell(5), FormatCode, Cell(6), FormatCode, Cell(7), FormatCode, Rpt, "", 0)

        ' The same column spacing scale and block layout are applied after the second table.
        AutoReportModule.ScaleColumnSpacings(New Integer() {1, 4}, 2.0F, Rpt)
        AutoReportModule.ApplyKeepTogetherLayout(Rpt, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1048720), 0, Rpt)
        AutoReportModule.Invoke("", 0, StringTable.ReadString(1048797), 0, "", 0, "", 0, StringTable.ReadString(1048854), 0, Rpt)
        AutoReportModule.Invoke(StringTable.ReadString(682244), 0, StringTable.ReadString(1048642), 0, "", 0, "", 0, StringTable.ReadString(1048642), 0, Rpt)
        AutoReportModule.ApplyRulerJustifications(MyRuler(5), Rpt)
        AutoReportModule.Invoke(StringTable.ReadString(1048707), 0, StringTable.ReadString(1036992), 0, StringTable.ReadString(1037009), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(1036992), 0, StringTable.ReadString(1037009), 0, StringTable.ReadString(525888), 0, Rpt)

        ' Second block, conditional proportions. Cells 2 and 3 divide by the row total, and cells
        ' 5 and 6 divide by the column totals, each guarded against a zero divisor. For example,
        ' AL1 10 with Row1Total 40 gives 0.25, and with Col1Total 50 gives 0.2.
        ReDim Cell(9)
        Cell(1) = StringTable.ReadString(1036992)
        If RData.Coefficients.Row1Total > 0 Then
            Cell(2) = ListSamples.FormatNumberValue(RData.Coefficients.AL1 / RData.Coefficients.Row1Total, RData.NumberFormat2)
        End If
        If RData.Coefficients.Row1Total > 0 Then
            Cell(3) = ListSamples.FormatNumberValue(RData.Coefficients.AU2 / RData.Coefficients.Row1Total, RData.NumberFormat2)
        End If
        ' Row-conditional proportions across a row always add up to 1, so cell 4 is printed as a
        ' constant.
        Cell(4) = ListSamples.FormatNumberValue(1.0, RData.NumberFormat2)
        If RData.Coefficients.Col1Total > 0 Then
            Cell(5) = ListSamples.FormatNumberValue(RData.Coefficients.AL1 / RData.Coefficients.Col1Total, RData.NumberFormat2)
        End If
        If RData.Coefficients.Col2Total > 0 Then
            Cell(6) = ListSamples.FormatNumberValue(RData.Coefficients.AU2 / RData.Coefficients.Col2Total, RData.NumberFormat2)
        End If
        If RData.Coefficients.Total > 0 Then
            Cell(7) = ListSamples.FormatNumberValue(RData.Coefficients.Row1Total / RData.Coefficients.Total, RData.NumberFormat2)
        End If
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), FormatCode, Cell(3), FormatCode, Cell(4), FormatCode, Cell(5), FormatCode, Cell(6), FormatCode, Cell(7), FormatCode, Rpt, "", 0)

        ReDim Cell(9)
        Cell(1) = StringTable.ReadString(1037009)
        If RData.Coefficients.Row2Total > 0 Then
            Cell(2) = ListSamples.FormatNumberValue(RData.Coefficients.BL1 / RData.Coefficients.Row2Total, RData.NumberFormat2)
        End If
        If RData.Coefficients.Row2Total > 0 Then
            Cell(3) = ListSamples.FormatNumberValue(RData.Coefficients.BU2 / RData.Coefficients.Row2Total, RData.NumberFormat2)
        End If
        Cell(4) = ListSamples.FormatNumberValue(1.0, RData.NumberFormat2)
        If RData.Coefficients.Col1Total > 0 Then
            Cell(5) = ListSamples.FormatNumberValue(RData.Coefficients.BL1 / RData.Coefficients.Col1Total, RData.NumberFormat2)
        End If
        If RData.Coefficients.Col2Total > 0 Then
            Cell(6) = ListSamples.FormatNumberValue(RData.Coefficients.BU2 / RData.Coefficients.Col2Total, RData.NumberFormat2)
        End If
        If RData.Coefficients.Total > 0 Then
            Cell(7) = ListSamples.FormatNumberValue(RData.Coefficients.Row2Total / RData.Coefficients.Total, RData.NumberFormat2)
        End If
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), FormatCode, Cell(3), FormatCode, Cell(4), FormatCode, Cell(5), FormatCode, Cell(6), FormatCode, Cell(7), FormatCode, Rpt, "", 0)

        ' In the margins row, every conditional total is 1 by definition, so cells 4 to 7 are
        ' constants, while cells 2 and 3 still depend on Total being positive.
        ReDim Cell(9)
        Cell(1) = StringTable.ReadString(525888)
        If RData.Coefficients.Total > 0 Then
            Cell(2) = ListSamples.FormatNumberValue(RData.Coefficients.Col1Total / RData.Coefficients.Total, RData.NumberFormat2)
        End If
        If RData.Coefficients.Total > 0 Then
            Cell(3) = ListSamples.FormatNumberValue(RData.Coefficients.Col2Total / RData.Coefficients.Total, RData.NumberFormat2)
        End If
        Cell(4) = ListSamples.FormatNumberValue(1.0, RData.NumberFormat2)
        Cell(5) = ListSamples.FormatNumberValue(1.0, RData.NumberFormat2)
        Cell(6) = ListSamples.FormatNumberValue(1.0, RData.NumberFormat2)
        Cell(7) = ListSamples.FormatNumberValue(1.0, RData.NumberFormat2)
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), FormatCode, Cell(3), FormatCode, Cell(4), FormatCode, Cell(5), FormatCode, Cell(6), FormatCode, Cell(7), FormatCode, Rpt, "", 0)

        AutoReportModule.ScaleColumnSpacings(New Integer() {1, 4}, 2.0F, Rpt)
        AutoReportModule.ApplyKeepTogetherLayout(Rpt, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        ' Third block, ratio estimates, laid out with ruler 3. The two interval headers combine
        ' fixed strings with DiffBiProStr, so they show the confidence level derived from
        ' Allocation.
        AutoReportModule.SetReportTitleOnly(RData.Title & StringTable.ReadString(1048917), 0, Rpt)
        AutoReportModule.ApplyRulerJustifications(MyRuler(3), Rpt)
        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(85551) & RData.DiffBiProStr, 0, StringTable.ReadString(85614) & RData.DiffBiProStr, 0, Rpt)
        AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, Rpt)

        ReDim Cell(5)
        If RData.Direction = 0 Then
            Cell(1) = StringTable.ReadString(1042126)
        Else
            Cell(1) = StringTable.ReadString(1042486)
        End If
        ' The first two rows carry row numbers 1 and 2 in Cell(2). The two rows after them leave
        ' Cell(2) unset, and it reaches AppendValues as Nothing.
        Cell(2) = 1
        Cell(3) = ListSamples.FormatNumberValue(RData.ReinforcementRatio.Value, RData.NumberFormat2)
        Cell(4) = ListSamples.FormatNumberValue(RData.ReinforcementRatio.Lower, RData.NumberFormat2)
        Cell(5) = ListSamples.FormatNumberValue(RData.ReinforcementRatio.Upper, RData.NumberFormat2)
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), FormatCode, Cell(3), FormatCode, Cell(4), FormatCode, Cell(5), FormatCode, Rpt, "", 0)

        ReDim Cell(5)
        If RData.Direction = 0 Then
            Cell(1) = StringTable.ReadString(1042161)
        Else
            Cell(1) = StringTable.ReadString(1042521)
        End If
        Cell(2) = 2
        Cell(3) = ListSamples.FormatNumberValue(RData.ShearRatio.Value, RData.NumberFormat2)
        Cell(4) = ListSamples.FormatNumberValue(RData.ShearRatio.Lower, RData.NumberFormat2)
        Cell(5) = ListSamples.FormatNumberValue(RData.ShearRatio.Upper, RData.NumberFormat2)
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), FormatCode, Cell(3), FormatCode, Cell(4), FormatCode, Cell(5), FormatCode, Rpt, "", 0)

        ReDim Cell(5)
        If RData.Direction = 0 Then
            Cell(1) = StringTable.ReadString(1042196)
        Else
            Cell(1) = StringTable.ReadString(1042556)
        End If
        Cell(3) = ListSamples.FormatNumberValue(RData.RatioEstimate.Value, RData.NumberFormat2)
        Cell(4) = ListSamples.FormatNumberValue(RData.RatioEstimate.Lower, RData.NumberFormat2)
        Cell(5) = ListSamples.FormatNumberValue(RData.RatioEstimate.Upper, RData.NumberFormat2)
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), FormatCode, Cell(3), FormatCode, Cell(4), FormatCode, Cell(5), FormatCode, Rpt, "", 0)

        ReDim Cell(5)
        If RData.Direction = 0 Then
            Cell(1) = StringTable.ReadString(1042237)
        Else
            Cell(1) = StringTable.ReadString(1042597)
        End If
        Cell(3) = ListSamples.FormatNumberValue(RData.MomentRatio.Value, RData.NumberFormat2)
        Cell(4) = ListSamples.FormatNumberValue(RData.MomentRatio.Lower, RData.NumberFormat2)
        Cell(5) = ListSamples.FormatNumberValue(RData.MomentRatio.Upper, RData.NumberFormat2)
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), FormatCode, Cell(3), FormatCode, Cell(4), FormatCode, Cell(5), FormatCode, Rpt, "", 0)

        ' Footers print the DataString and FormName chosen in LoadPanel. An unmatched DataType or
        ' Form value prints whatever those fields held before.
        AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, Rpt, 0)
        If RData.Direction = 0 Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1042268), 0, Rpt, 0)
        Else
            AutoReportModule.AddFooterText(StringTable.ReadString(1042628), 0, Rpt, 0)
        End If
        AutoReportModule.AddFooterText(RData.DataString, 0, Rpt, 0)
        AutoReportModule.AddFooterText(RData.FormName, 0, Rpt, 0)
        AutoReportModule.ApplyKeepTogetherLayout(Rpt, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        ' Fourth block, two proportion estimates with their intervals. It passes only Cell(1) to
        ' Cell(4), although the buffer has slots up to 6.
        If RData.Direction = 0 Then
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1048972), 0, Rpt)
        Else
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1049075), 0, Rpt)
        End If
        AutoReportModule.ApplyRulerJustifications(MyRuler(13), Rpt)
        AutoReportModule.Invoke(StringTable.ReadString(1049178), 0, "", 0, StringTable.ReadString(85551) & RData.DiffBiProStr, 0, StringTable.ReadString(85614) & RData.DiffBiProStr, 0, Rpt)
        AutoReportModule.Invoke(StringTable.ReadString(826040), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, Rpt)

        ReDim Cell(6)
        Cell(1) = StringTable.ReadString(739431)
        Cell(2) = ListSamples.FormatNumberValue(RData.Proportion1.Value, RData.NumberFormat2)
        Cell(3) = ListSamples.FormatNumberValue(RData.Proportion1.Lower, RData.NumberFormat2)
        Cell(4) = ListSamples.FormatNumberValue(RData.Proportion1.Upper, RData.NumberFormat2)
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), FormatCode, Cell(3), FormatCode, Cell(4), FormatCode, Rpt, "", 0)

        ReDim Cell(6)
        Cell(1) = StringTable.ReadString(739484)
        Cell(2) = ListSamples.FormatNumberValue(RData.Proportion2.Value, RData.NumberFormat2)
        Cell(3) = ListSamples.FormatNumberValue(RData.Proportion2.Lower, RData.NumberFormat2)
        Cell(4) = ListSamples.FormatNumberValue(RData.Proportion2.Upper, RData.NumberFormat2)
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), FormatCode, Cell(3), FormatCode, Cell(4), FormatCode, Rpt, "", 0)

        AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, Rpt, 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(1043877), 0, Rpt, 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(743488), 0, Rpt, 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(1044007), 0, Rpt, 0)
        AutoReportModule.ApplyKeepTogetherLayout(Rpt, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        ' Fifth block, test rows. Each label is a fixed string followed by Power.Name2, which is 0
        ' as LoadPanel sets it. Label1 and Label2 fill the third cell of a row, while Label3 and
        ' Label4 go only to ChooseLabel.
        If RData.Direction = 0 Then
            Label1 = StringTable.ReadString(1049217) & CStr(RData.Power.Name2)
            Label3 = StringTable.ReadString(1049234) & CStr(RData.Power.Name2)
        Else
            Label1 = StringTable.ReadString(1049253) & CStr(RData.Power.Name2)
            Label3 = StringTable.ReadString(1049270) & CStr(RData.Power.Name2)
        End If
        AutoReportModule.ApplyRulerJustifications(MyRuler(6), Rpt)
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1049289) & RData.Title & StringTable.ReadString(834020), 0, Rpt)
        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(989405), 0, StringTable.ReadString(301959), 0, "", 0, StringTable.ReadString(949166), 0, Rpt)
        AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(823530), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1044313) & RData.RunLabel, 0, Rpt)
        AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(1049336), 0, StringTable.ReadString(1049347), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(825938), 0, Rpt)

        ' ChooseLabel must run before each AppendValues below, because that row prints the Prob
        ' and Conclusion fields, and these would otherwise still hold the previous row's values.
        HypothesisMetrics.ChooseLabel(0, RData.NIA.Prob, RData.ReferenceRate, cTitle, Label3, Conclusion, Prob)
        AutoReportModule.AppendValues(StringTable.ReadString(1049356), 0, StringTable.ReadString(20632), 0, Label1, 0, ListSamples.FormatNumberValue(RData.NIA.Statistic, RData.NumberFormat2), FormatCode, ListSamples.FormatNumberValue(Prob, RData.Tolerance), FormatCode, Conclusion, 0, Rpt, "", 0)

        If RData.Direction = 0 Then
            Label1 = StringTable.ReadString(1049365) & CStr(RData.Power.Name2)
            Label2 = StringTable.ReadString(1049384) & CStr(RData.Power.Name2)
            Label3 = StringTable.ReadString(1049403) & CStr(RData.Power.Name2)
            Label4 = StringTable.ReadString(1049420) & CStr(RData.Power.Name2)
        Else
            Label1 = StringTable.ReadString(1049437) & CStr(RData.Power.Name2)
            Label2 = StringTable.ReadString(1049456) & CStr(RData.Power.Name2)
            Label3 = StringTable.ReadString(1049475) & CStr(RData.Power.Name2)
            Label4 = StringTable.ReadString(1049492) & CStr(RData.Power.Name2)
        End If

        ' Both DiffPro rows print the same statistic and are fed the same DiffPro probability.
        ' They differ only in the mode argument (1 and then 0) and in the label passed to
        ' ChooseLabel, so Prob and Conclusion are produced separately for each.
        HypothesisMetrics.ChooseLabel(1, RData.DiffPro.Prob, RData.ReferenceRate, cTitle, Label4, Conclusion, Prob)
        AutoReportModule.AppendValues(StringTable.ReadString(1049509), 0, StringTable.ReadString(28406), 0, Label1, 0, ListSamples.FormatNumberValue(RData.DiffPro.Statistic, RData.NumberFormat2), FormatCode, ListSamples.FormatNumberValue(Prob, RData.Tolerance), FormatCode, Conclusion, 0, Rpt, "", 0)

        HypothesisMetrics.ChooseLabel(0, RData.DiffPro.Prob, RData.ReferenceRate, cTitle, Label3, Conclusion, Prob)
        AutoReportModule.AppendValues(StringTable.ReadString(1049528), 0, StringTable.ReadString(28406), 0, Label2, 0, ListSamples.FormatNumberValue(RData.DiffPro.Statistic, RData.NumberFormat2), FormatCode, ListSamples.FormatNumberValue(Prob, RData.Tolerance), FormatCode, Conclusion, 0, Rpt, "", 0)

        AutoReportModule.ApplyKeepTogetherLayout(Rpt, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        ' Sixth block, range tests, laid out with the eight-stop ruler 12 so that each row's seven
        ' cells and the seven-entry headers line up.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1049547), 0, Rpt)
        AutoReportModule.ApplyRulerJustifications(MyRuler(12), Rpt)
        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(822485), 0, Rpt)
        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, "", 0, "", 0, StringTable.ReadString(1044264), 0, Rpt)
        AutoReportModule.Invoke("", 0, "", 0, RData.DPTxt, 0, RData.DPTxt, 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(993689), 0, Rpt)
        AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1044289), 0, StringTable.ReadString(1044289), 0, StringTable.ReadString(1044300), 0, StringTable.ReadString(1044300), 0, StringTable.ReadString(1044313) & RData.RunLabel, 0, Rpt)
        AutoReportModule.Invoke(StringTable.ReadString(953371), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(932747), 0, StringTable.ReadString(932747), 0, StringTable.ReadString(1044328), 0, Rpt)

        ' Both branches choose the same string, so the row label here does not depend on
        ' Direction.
        ReDim Cell(8)
        If RData.Direction = 0 Then
            Label1 = StringTable.ReadString(1042196)
        Else
            Label1 = StringTable.ReadString(1042196)
        End If
        Cell(1) = Label1
        ' The p-value cell is formatted with Tolerance and passed with format 0, while the
        ' interval and bound cells pass FormatCode. Cells 5 and 6 show the bounds from LoadPanel,
        ' for example -0.2 and 0.2, and 0.8 and 1.25 for the tail range.
        Cell(2) = ListSamples.FormatNumberValue(RData.BoundedRange.PValue, RData.Tolerance)
        Cell(3) = ListSamples.FormatNumberValue(RData.BoundedRange.CI.Lower, RData.NumberFormat2)
        Cell(4) = ListSamples.FormatNumberValue(RData.BoundedRange.CI.Upper, RData.NumberFormat2)
        Cell(5) = ListSamples.FormatNumberValue(RData.BoundedRange.LowBound, RData.NumberFormat2)
        Cell(6) = ListSamples.FormatNumberValue(RData.BoundedRange.UpBound, RData.NumberFormat2)
        Cell(7) = RData.BoundedRange.Decision
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), 0, Cell(3), FormatCode, Cell(4), FormatCode, Cell(5), FormatCode, Cell(6), FormatCode, Cell(7), FormatCode, Rpt, "", 0)

        ReDim Cell(8)
        If RData.Direction = 0 Then
            Label1 = StringTable.ReadString(1042237)
        Else
            Label1 = StringTable.ReadString(1042237)
        End If
        Cell(1) = Label1
        Cell(2) = ListSamples.FormatNumberValue(RData.TailBoundedRange.PValue, RData.Tolerance)
        Cell(3) = ListSamples.FormatNumberValue(RData.TailBoundedRange.CI.Lower, RData.NumberFormat2)
        Cell(4) = ListSamples.FormatNumberValue(RData.TailBoundedRange.CI.Upper, RData.NumberFormat2)
        Cell(5) = ListSamples.FormatNumberValue(RData.TailBoundedRange.LowBound, RData.NumberFormat2)
        Cell(6) = ListSamples.FormatNumberValue(RData.TailBoundedRange.UpBound, RData.NumberFormat2)
        Cell(7) = RData.TailBoundedRange.Decision
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), 0, Cell(3), FormatCode, Cell(4), FormatCode, Cell(5), FormatCode, Cell(6), FormatCode, Cell(7), FormatCode, Rpt, "", 0)

        AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, Rpt, 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(1044396), 0, Rpt, 0)
        AutoReportModule.AddFooterText(RData.DataString, 0, Rpt, 0)
        AutoReportModule.AddFooterText(RData.FormName, 0, Rpt, 0)
        AutoReportModule.ApplyKeepTogetherLayout(Rpt, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        ' Seventh block. It repeats the sixth block's layout and intervals but reads PValue1 and
        ' Decision1, and its footers include RData.Title.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1049590) & RData.Title & StringTable.ReadString(1049627), 0, Rpt)
        AutoReportModule.ApplyRulerJustifications(MyRuler(12), Rpt)
        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(822485), 0, Rpt)
        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, "", 0, "", 0, StringTable.ReadString(1044264), 0, Rpt)
        AutoReportModule.Invoke("", 0, "", 0, RData.DPTxt, 0, RData.DPTxt, 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1044876), 0, Rpt)
        AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1044289), 0, StringTable.ReadString(1044289), 0, StringTable.ReadString(1044300), 0, StringTable.ReadString(1044300), 0, StringTable.ReadString(1044313) & RData.RunLabel, 0, Rpt)
        AutoReportModule.Invoke(StringTable.ReadString(953371), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(932747), 0, StringTable.ReadString(932747), 0, StringTable.ReadString(1044328), 0, Rpt)

        ' Unlike the sixth block, this block's first row label changes with Direction.
        ReDim Cell(8)
        If RData.Direction = 0 Then
            Cell(1) = StringTable.ReadString(1044365)
        Else
            Cell(1) = StringTable.ReadString(1044695)
        End If
        Cell(2) = ListSamples.FormatNumberValue(RData.BoundedRange.PValue1, RData.Tolerance)
        Cell(3) = ListSamples.FormatNumberValue(RData.BoundedRange.CI.Lower, RData.NumberFormat2)
        Cell(4) = ListSamples.FormatNumberValue(RData.BoundedRange.CI.Upper, RData.NumberFormat2)
        Cell(5) = ListSamples.FormatNumberValue(RData.BoundedRange.LowBound, RData.NumberFormat2)
        Cell(6) = ListSamples.FormatNumberValue(RData.BoundedRange.UpBound, RData.NumberFormat2)
        Cell(7) = RData.BoundedRange.Decision1
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), 0, Cell(3), FormatCode, Cell(4), FormatCode, Cell(5), FormatCode, Cell(6), FormatCode, Cell(7), FormatCode, Rpt, "", 0)

        ReDim Cell(8)
        If RData.Direction = 0 Then
            Cell(1) = StringTable.ReadString(1042237)
        Else
            Cell(1) = StringTable.ReadString(1042597)
        End If
        Cell(2) = ListSamples.FormatNumberValue(RData.TailBoundedRange.PValue1, RData.Tolerance)
        Cell(3) = ListSamples.FormatNumberValue(RData.TailBoundedRange.CI.Lower, RData.NumberFormat2)
        Cell(4) = ListSamples.FormatNumberValue(RData.TailBoundedRange.CI.Upper, RData.NumberFormat2)
        Cell(5) = ListSamples.FormatNumberValue(RData.TailBoundedRange.LowBound, RData.NumberFormat2)
        Cell(6) = ListSamples.FormatNumberValue(RData.TailBoundedRange.UpBound, RData.NumberFormat2)
        Cell(7) = RData.TailBoundedRange.Decision1
        AutoReportModule.AppendValues(Cell(1), 0, Cell(2), 0, Cell(3), FormatCode, Cell(4), FormatCode, Cell(5), FormatCode, Cell(6), FormatCode, Cell(7), FormatCode, Rpt, "", 0)

        AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, Rpt, 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(1049716) & RData.Title & StringTable.ReadString(1049733), 0, Rpt, 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(1049798) & RData.Title & StringTable.ReadString(1049815), 0, Rpt, 0)
        AutoReportModule.AddFooterText(StringTable.ReadString(1045125), 0, Rpt, 0)
        AutoReportModule.AddFooterText(RData.DataString, 0, Rpt, 0)
        AutoReportModule.AddFooterText(RData.FormName, 0, Rpt, 0)
        AutoReportModule.ApplyKeepTogetherLayout(Rpt, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' Fills MyRuler with tab layouts. Each SetTabs call passes a stop count, a row of rising
    ''' positions and a row of 0/1 flags, and the eight-stop call passes eight of each. DoTable
    ''' reads slots 5, 3, 13, 6 and 12, in that order of first use, so changing a position here
    ''' moves the columns of every block that applies that slot.
    ''' </summary>
    Private Sub DrawchartTable()

        'Redimension
        ReDim MyRuler(13)

        Call AutoReportModule.SetTabs(MyRuler(1), 7, 0.5, 1.5, 2.75, 4, 5.25, 6.5, 7, 0, 0, 0, 0, 0, 0, 0)
        Call AutoReportModule.SetTabs(MyRuler(2), 7, 0.5, 1.5, 2.75, 4, 5.25, 6.5, 7, 0, 0, 0, 0, 0, 0, 0)
        Call AutoReportModule.SetTabs(MyRuler(3), 7, 0.5, 2.1, 3.2, 4.3, 5.5, 5.8, 6.5, 0, 1, 1, 1, 1, 1, 1)
        Call AutoReportModule.SetTabs(MyRuler(4), 7, 0.5, 1.4, 4, 5.25, 5.75, 6.5, 7, 0, 0, 0, 0, 0, 0, 0)
        Call AutoReportModule.SetTabs(MyRuler(5), 7, 0.5, 1.9, 2.6, 3.4, 4.5, 5.3, 6.1, 0, 1, 1, 1, 1, 1, 1)
        Call AutoReportModule.SetElevenTabs(MyRuler(7), 9, 0.5, 2, 3, 3.8, 4.5, 5.4, 6.3, 7, 7.1, 0, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1)
        Call AutoReportModule.SetTabs(MyRuler(8), 5, 0.5, 3, 5.4, 7, 7.1, 7.2, 1, 1, 1, 1, 1, 1, 1, 1)
        Call AutoReportModule.SetTabs(MyRuler(6), 7, 0.5, 1.65, 2.5, 4.2, 5, 5.2, 7, 0, 0, 0, 1, 1, 0, 1)
        Call AutoReportModule.SetTabs(MyRuler(10), 7, 0.5, 3.5, 4.5, 5.5, 6.5, 6.6, 6.7, 0, 1, 1, 1, 1, 1, 1)
        Call AutoReportModule.SetTabs(MyRuler(11), 7, 0.5, 1.7, 2.6, 3.5, 4.6, 5.7, 6.2, 1, 1, 1, 1, 1, 1, 1)
        ' Ruler 12 is the only eight-stop layout and serves both range blocks, which write
        ' seven-cell rows.
        Call AutoReportModule.SetEightTabs(MyRuler(12), 8, 0.5, 2.4, 3.2, 4, 4.8, 5.6, 5.8, 6, 0, 1, 1, 1, 1, 1, 0, 0)
        ' Ruler 13 lays out the four-cell proportion block.
        Call AutoReportModule.SetTabs(MyRuler(13), 7, 0.5, 3.2, 4.3, 5.5, 6.6, 6.9, 7, 0, 1, 1, 1, 1, 1, 1)

    End Sub

End Class
End Namespace
