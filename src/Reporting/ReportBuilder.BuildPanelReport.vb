' Builds a panel report from settings held in an array of panel objects, read by fixed slot
' number. It parses options, factor choices and display switches, checks them, builds the factor
' pattern tables and names, then computes the solution and writes each requested report section.
' Any check that fails puts a message in Source and jumps to ErrorDescription, which shows it as
' fatal. A runtime error goes to ErrorHandler, which shows a general error and resumes at Aa49 to
' restore the output view. PollForCancel calls sit between steps, and results pass between steps
' through class fields.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder

	''' <summary>
	''' DataOK is passed on to LoadStringTable. ObjType and PF are kept in fields, and PF's
	''' BuildProcSettingsReport runs as the last step.
	''' </summary>
	Friend Sub BuildPanelReport(ByRef DataOK As Integer, ByRef ObjType() As Reporting2.PanelObjType, ByRef PF As ZENDEZO.PanelFrm)

        Dim offset, j, k, m, n, p, q As Integer
        _panelObjects = ObjType
        _panel = PF

        Call AutoReportModule.InitRuler(Cursor.TitleRuler)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0

		' The handler is armed only after the ruler setup and the wait cursor, so an error raised
		' before this point is not caught here.
		On Error GoTo ErrorHandler

		Call ResetState()

        Call StringTables2.LoadStringTable(DataOK, Labels)

        Text = CStr(_panelObjects(24).V(0))
        Call ChartHelpers.PollForCancel()
        ' ToleranceWidth is the size of the gap between the values parsed from slots 3 and 4,
        ' whichever is larger. For example, 2 and 5 give 3.
        Call ControlChartRules.ParseOption(_panelObjects(23).V(0), Sample, SigmaMultiplier) : Call ControlChartRules.ParseOption(_panelObjects(3).V(0), Sample, Temperature) : Call ControlChartRules.ParseOption(_panelObjects(4).V(0), Bearing, Altitude) : ToleranceWidth = Math.Abs(Altitude - Temperature) : Call ControlChartRules.ParseOption(_panelObjects(5).V(0), Turns, Pitch) : Call ListSamples.LoadDefaultSizes(LabelSeed, Precision)
        ' Ranks gets one element before ParseIndexList receives it together with
        ' RequestedFactorCount. The loop below then reads Ranks(1) up to
        ' Ranks(RequestedFactorCount).
        Ranks = New Integer(0) {} : Call SpecParser.ParseIndexList(1, _panelObjects(1).V(0), GlobalSettings.FirstRowIndex, RequestedFactorCount, Ranks, False, "")

        Call CellClassifier.AddFactorVariable(Reductions, 6, 0, Priority, _panelObjects)
        OmitSecondFactor = 0
        ' OmitSecondFactor becomes 1 only when slot 6 is empty and exactly one factor is chosen. A slot-6
        ' variable combined with several factors is rejected. OmitSecondFactor = 0 enables the reports at
        ' 101.
        If Priority = 0 Then
            If RequestedFactorCount = 1 Then OmitSecondFactor = 1
        ElseIf RequestedFactorCount > 1 Then
            Source = StringTable.ReadString(1110448) : GoTo ErrorDescription
        End If

        ' The array is sized RequestedFactorCount + 1, so entries 1 to n are used and entry 0 is
        ' left at its defaults. Each factor takes its variable number from the matching Ranks
        ' entry.
        Factors = New Reporting.Factors.FactorType(RequestedFactorCount) {} : For Hits = 1 To RequestedFactorCount : Factors(Hits).Var.VarNo = Ranks(Hits) : Call CellClassifier.SetFactorDefaults(Factors(Hits)) : Next Hits

        ' With one factor, both names come from the variables themselves. Otherwise the first is a
        ' fixed string and the second is the title read from slot 24.
        If RequestedFactorCount = 1 Then Keyword = ProcDataHelpers.GetVarDisplayName(Factors(1), LabelSeed, 0) : SecondFactorName = ProcDataHelpers.GetVarDisplayName(Reductions(1), LabelSeed, 0) Else Keyword = StringTable.ReadString(1110614) : SecondFactorName = Text
        Gain = 0 : GlobalSettings.CurrentSheetFormat.ExtraRows = 100
        Call ChartHelpers.PollForCancel() : Call AutoReportModule.ResetDocumentState(Cursor)
        Bias = 1
        Config.FactorCount = 0 : Config.CovariateCount = 0 : Config.ResultCount = 0 : Config.TermCount = 0 : Config.RowCount = 0 : Config.ModelText = ""
        ReDim Dimensions(10), Codes(10), Levels(10), Phases(10)
        Hits = 1
        ' At least one slot-2 factor is required. When slot 6 supplied a variable, it becomes
        ' factor 2. The next line sets both counts to 2 either way.
        Call CellClassifier.AddFactorVariable(FactorTypes, 2, 0, Config.FactorCount, _panelObjects) : If Config.FactorCount < 1 Then Source = Labels(111) : GoTo ErrorDescription Else FactorTypes(1).Fixed = 1 : FirstFactorName = ProcDataHelpers.GetVarDisplayName(FactorTypes(1), LabelSeed, 0) : If Priority > 0 Then FactorTypes(2) = Reductions(1)
        Config.TermCount = 2 : Config.FactorCount = 2
        Digits = 0 : Prefix = StringTable.ReadString(639277)
        ShowFactorRows = CInt(_panelObjects(20).V(0))
        ShowModelBoxPlots = CInt(_panelObjects(30).V(0))
        Seed = CInt(_panelObjects(37).V(0))
        ShowFactorBoxPlots = CInt(_panelObjects(50).V(0))
        Generation = CInt(_panelObjects(57).V(0))
        ShowBoxPlotData = CInt(_panelObjects(40).V(0))
        Epoch = CInt(_panelObjects(47).V(0))
        ShowAnovaTable = CInt(_panelObjects(19).V(0))
        ShowVarianceComponents = CInt(_panelObjects(18).V(0))
        ShowStudyVariation = CInt(_panelObjects(16).V(0))
        ShowToleranceTable = CInt(_panelObjects(17).V(0))
        ShowRatioRows = CInt(_panelObjects(15).V(0))
        ShowFittedMeansTable = CInt(_panelObjects(21).V(0))

		ValuePrecision = CInt(_panelObjects(8).V(0))
        ' A slot-8 value of 1 gives precision 0, and any other value gives 2.
        If ValuePrecision = 1 Then ValuePrecision = 0 Else ValuePrecision = 2
        Sign = 4 : ReDim Names(Sign)
        ' Slots 9 to 12 give four names. A value of 0 picks a fixed label by ValuePrecision, and a
        ' value n > 0 builds a mask from n - 1.
        For InnerIndex = 1 To Sign : Hits = CInt(_panelObjects(8 + InnerIndex).V(0))
            Select Case Hits
                Case 0 : If ValuePrecision = 2 Then Names(InnerIndex) = StringTable.ReadString(181898) Else Names(InnerIndex) = StringTable.ReadString(2885)
                Case Else : Names(InnerIndex) = CurveFitting.BuildNumberMask(Hits - 1, 20, True)
            End Select
        Next InnerIndex
        Call ChartHelpers.PollForCancel()
        ' The non-empty row count is used as both SampleCount and Quantity. Zero rows stops the
        ' build with a message.
        Spans = ProcDataHelpers.GetNonEmptyRowCount() : SampleCount = Spans : Multiplicity = 1 : Quantity = SampleCount : If Quantity <= 0 Then Source = Labels(29) : GoTo ErrorDescription
        ' Slot 7 holds a percentage, so 95 gives 0.05.
        SignificanceLevel = 1 - SpecialFunctions.ToDouble2(_panelObjects(7).V(0)) / 100
        Identifier = Format(SignificanceLevel, StringTable.ReadString(1110637))
        ' Factors 1 and 2 are marked 1 and factor 3 is marked -1. Groups(1) holds that third index
        ' for BuildTables.
        FactorTypes(2).Fixed = 1 : [Set] = 3 : ReDim Groups([Set]) : FactorTypes([Set]).Fixed = -1 : Groups(1) = [Set]
        PatternTables.BuildTables(Config.FactorCount, [Set], Config.RowCount, ErrorTermIndex, Indexes, FactorStrings, Groups, Counts, FactorTypes)
        [Class] = 0 : Call ListSamples.RemoveAllOccurrences(Prefix, StringTable.ReadString(50523)) : Prefix = UCase(Prefix) : FactorLength = Len(Prefix) : If Prefix <= StringTable.ReadString(50523) Then Source = Labels(69) : GoTo ErrorDescription
        ' Every term from 1 to ErrorTermIndex gets size 1.
        ReDim Sizes(ErrorTermIndex) : For Hits = 1 To ErrorTermIndex : Sizes(Hits) = 1 : Next Hits : [Class] = ErrorTermIndex : [Alias] = "" : Designation = "" : Call ChartHelpers.PollForCancel()
        ' InitializeReport and, on the next line, Calculate report a problem through Source, so
        ' Source is checked after each of them.
        Call PatternTables.BuildNames(Config, FactorTypes, ErrorTermIndex, [Set], Sizes, FactorStrings, Headers, Orders, Indexes) : Call InitializeReport() : If Len(Source) > 0 Then GoTo ErrorDescription
        Call ChartHelpers.PollForCancel() : Call FillNotes() : Call ChartHelpers.PollForCancel() : Call Calculate() : If Len(Source) > 0 Then GoTo ErrorDescription
        Call ChartHelpers.PollForCancel()
        ' All result sections depend on a computed solution. With no results, the build goes
        ' straight to the section list.
        If Config.ResultCount > 0 Then
            Call ComputeSolution() : Call ChartHelpers.PollForCancel()
            If ShowModelBoxPlots Then Call BuildReport7()
            Call ChartHelpers.PollForCancel()
            If ShowBoxPlotData Then Call BuildBoxPlotData()
            Call ChartHelpers.PollForCancel() : If ShowFactorBoxPlots Then Call BuildReport4()
            ' Gain was cleared above. Unless a builder that ran earlier set it, this sets the
            ' title fields once and then marks them done.
            If Gain = 0 Then Gain = 1 : GlobalSettings.CurrentSheetFormat.Anchored = 0 : Cursor.Ptt.Title = Labels(1) : Cursor.Ptt.Line1a = StringTable.ReadString(1110650) : GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
            Call ChartHelpers.PollForCancel()
            ' With one factor, Indices is rebuilt to hold just that variable. Otherwise it is used
            ' as it stands.
            If RequestedFactorCount = 1 Then ReDim Indices(1) : Indices(1) = Factors(1).Var.VarNo
            Cursor.Ptt.Line1b = ProcDataHelpers.BuildRangeText(RequestedFactorCount, Indices, LabelSeed, 0.0#, 0) : Call WriteSectionTwelve()
            Call ChartHelpers.PollForCancel() : If ShowFactorRows Then Call WriteFactorRows()
            If ShowAnovaTable Then Call BuildReport6()
            If ShowVarianceComponents Then Call BuildReport()
            If OmitSecondFactor = 0 Then
                If ShowStudyVariation Then Call BuildReport3()
                Call ChartHelpers.PollForCancel() : If ShowToleranceTable Then Call BuildReport5()
                If ShowRatioRows Then Call BuildReport2()
                Call ChartHelpers.PollForCancel()
            End If
            If ShowFittedMeansTable Then Call WriteTable()
            ' When any box-plot option is on, three key lists are built, each by joining two
            ' arrays end to end. For example, Axial 3 and Buckling 2 fill Keys(1 to 3) from
            ' Descriptions and Keys(4 to 5) from Units. Each list goes to SyncState under its own
            ' title. offset starts at 0 from its declaration and is reset before the second and
            ' third lists.
            Call ChartHelpers.PollForCancel() : If ShowModelBoxPlots <> 0 Or ShowBoxPlotData <> 0 Or ShowFactorBoxPlots <> 0 Then Torsional = Axial + Buckling : ReDim Keys(Torsional) : For j = 1 To Axial : Keys(j) = Descriptions(j) : Next j : offset = offset + Axial : For k = 1 To Buckling : Keys(offset + k) = Units(k) : Next k : Cursor.FirstSectionTitle = 1 : Cursor.PictureSizeFlag = 0 : Call AutoReportModule.SyncState(Torsional, StringTable.ReadString(622408), 77, 76, 9, Keys, Bending, Labels, Rulers, Sections, Cursor) : Torsional = Fatigue + Creep : ReDim Keys(Torsional) : offset = 0 : For m = 1 To Fatigue : Keys(offset + m) = Formats(m) : Next m : offset = offset + Fatigue : For n = 1 To Creep : Keys(offset + n) = Expressions(n) : Next n : Cursor.FirstSectionTitle = 1 : Cursor.PictureSizeFlag = 0 : Call AutoReportModule.SyncState(Torsional, StringTable.ReadString(604970), 77, 76, 9, Keys, Bending, Labels, Rulers, Sections, Cursor) : Torsional = PageNumber + Damping : ReDim Keys(Torsional) : offset = 0 : For p = 1 To PageNumber : Keys(offset + p) = Messages(p) : Next p : offset = offset + PageNumber : For q = 1 To Damping : Keys(offset + q) = ExtraLabels(q) : Next q : Cursor.FirstSectionTitle = 1 : Cursor.PictureSizeFlag = 0 : Call AutoReportModule.SyncState(Torsional, StringTable.ReadString(622465), 77, 76, 9, Keys, Bending, Labels, Rulers, Sections, Cursor)
            Call ChartHelpers.PollForCancel()
        End If
        ' This step runs whether or not any results were produced.
        Call AutoReportModule.ReadSectionList(0, Bending, Sections, Labels) : _panel.BuildProcSettingsReport(1, Cursor)
Aa49:
        AutoReportModule.RestoreOutputView(True) : System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
ErrorHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        ' Resuming at Aa49 makes sure the output view is restored after a runtime error.
        Resume Aa49
' Unlike the normal exit, this path does not restore the output view before the Sub ends.
ErrorDescription:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(Source)
    End Sub
End Class
End Namespace
