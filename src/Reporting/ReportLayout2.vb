' Reads a fixed set of input slots from the caller's panel-object array, checks them, runs an
' analysis over a model-parameter record, and writes up to five optional tables plus a settings
' summary into the report output. BuildPanel is the entry point: it rebinds the class fields to
' the caller's panel data, loads the message strings and number formats, and fills `model` from
' fixed indices of ColumnTable. It then calls SetupRulers to build the tab-stop layouts, resets
' the document and calls HypothesisReport.AnalyzeTable. After that it emits each table whose show
' flag is nonzero. The global value font size and right margin are saved on entry, zeroed while
' the tables are written, and written back at label L0 on the normal and runtime-error paths.
' SetupRulers must run before any table applies rulers(5), rulers(15) or rulers(16), because those
' entries exist only after its ReDim.
Namespace Reporting
    Friend NotInheritable Class ReportLayout2

#Region " Typing and Fonts "

#Region " String Declarations "


        ''' <summary>
        ''' Passed only to AutoReportModule.ReadSectionList at the end of BuildPanel, together with
        ''' `sections` and MessageTable.
        ''' </summary>
        Dim sectionIndex As Integer
        ''' <summary>
        ''' Set just before every GoTo L2, so the L2 handler always has the text of the check that
        ''' failed.
        ''' </summary>
        Dim errorMessage As String
        ''' <summary>
        ''' No shown path assigns anything but 0 (the field default, and the reset before the
        ''' tables), so the three format patterns are built with 0 and every AppendValues call
        ''' receives 0 as its precision argument.
        ''' </summary>
        Dim precision As Integer
        ''' <summary>
        ''' Shared report state handed to every AutoReportModule call and to NotesPanel; as a field
        ''' it keeps its contents between calls, so BuildPanel resets the title ruler, the document
        ''' state and the Ptt header lines on each run.
        ''' </summary>
        Dim ChartOptions As Reporting2.HeType
        ''' <summary>
        ''' Two-element array (indices 0 and 1) that ReadSectionList works on along with
        ''' MessageTable.
        ''' </summary>
        Dim sections(1) As Reporting2.SectionListType
        ''' <summary>
        ''' Scratch row buffer that is reallocated before each row group; index 0 is never filled,
        ''' cells(1) holds the row label and the following cells hold the column values.
        ''' </summary>
        Dim cells() As Object
        ''' <summary>
        ''' Tab-stop layouts, allocated as indices 0 to 20 by SetupRulers; BuildPanel applies only
        ''' entries 5, 15 and 16.
        ''' </summary>
        Dim rulers() As Reporting2.RulerType
        ''' <summary>
        ''' Filled by StringTables2.LoadStringTable for the caller's procedureId, then read by
        ''' ReadSectionList once the tables are written.
        ''' </summary>
        Dim MessageTable() As String
        ''' <summary>
        ''' Caller's panel-object array; each input sits at a fixed index and is read from element
        ''' V(0), so reordering the panel changes what every index below means.
        ''' </summary>
        Dim ColumnTable() As Reporting2.PanelObjType
        ''' <summary>
        ''' Form whose BuildProcSettingsReport adds the settings summary after the tables.
        ''' </summary>
        Dim NotesPanel As ZENDEZO.PanelFrm
        Dim captions(4) As String
        ''' <summary>
        ''' Pattern built at level 0; used only to format the confidence percentage in
        ''' confidenceText.
        ''' </summary>
        Dim percentFormat As String
        ''' <summary>
        ''' Pattern built at level 6; used where two values are joined into a single note cell in
        ''' the interval table.
        ''' </summary>
        Dim detailFormat As String

        ''' <summary>
        ''' Captured on entry and written back at L0, because the tables are emitted with
        ''' GlobalSettings.ValueFontSize set to 0.
        ''' </summary>
        Dim savedFontSize As Integer
        ''' <summary>
        ''' Captured on entry and written back at L0, because the tables are emitted with
        ''' GlobalSettings.RightMarginValue set to 0.
        ''' </summary>
        Dim savedRightMargin As Integer


#End Region


        ''' <summary>
        ''' Holds the four validated inputs plus Count, Iterations and Seed. After it is handed to
        ''' HypothesisReport.AnalyzeTable, the tables read its derived members (Variance, Gain, the
        ''' interval and band records, and others).
        ''' </summary>
        Dim model As EstimateTypes.ModelParameters
        ''' <summary>
        ''' Absolute value of NormalQuantile at half of alpha. For example, a 95 confidence input
        ''' gives alpha 0.05, so the quantile is taken at 0.025 and Math.Abs makes the result
        ''' non-negative.
        ''' </summary>
        Dim zValue As Double
        ''' <summary>
        ''' Pattern for most table values, built from the level stored in ColumnTable(7).
        ''' </summary>
        Dim valueFormat As String

        ''' <summary>
        ''' Derived from the confidence input c as (100 - c) / 100. For example, c = 95 gives 0.05,
        ''' and c = 90 gives 0.10.
        ''' </summary>
        Dim alpha As Double
        ''' <summary>
        ''' Confidence percentage formatted with percentFormat, followed by a suffix string; it is
        ''' embedded in the interval table's header line.
        ''' </summary>
        Dim confidenceText As String
        ''' <summary>
        ''' Footer wording chosen from model.Count: values 0, 1 and 2 each have their own string,
        ''' and any other value shares one.
        ''' </summary>
        Dim countText As String
        ''' <summary>
        ''' Footer wording chosen from model.Iterations: values 0 to 3 each have their own string,
        ''' and any other value shares one.
        ''' </summary>
        Dim iterationText As String
        ''' <summary>
        ''' Footer wording chosen from model.Seed: values 0 and 1 each have their own string, and
        ''' any other value shares one.
        ''' </summary>
        Dim seedText As String
        ''' <summary>
        ''' Read from slot 41; any nonzero value adds the two adjusted rows and the rate footer to
        ''' the interval table.
        ''' </summary>
        Dim adjustFlag As Integer
        ''' <summary>
        ''' Read from slot 42 and checked only when adjustFlag is nonzero, so it must lie strictly
        ''' between 0 and 1 only in that case.
        ''' </summary>
        Dim adjustRate As Double
        ''' <summary>
        ''' Numerator of the first adjusted value: FirstInterval.Value times adjustRate.
        ''' </summary>
        Dim adjustNumerator1 As Double

        ''' <summary>
        ''' Denominator of the first adjusted value: p*r + (1-q)*(1-r), with p =
        ''' FirstInterval.Value, q = SecondInterval.Value and r = adjustRate.
        ''' </summary>
        Dim adjustDenominator1 As Double
        ''' <summary>
        ''' Second adjusted value, computed as q*(1-r) / ((1-p)*r + q*(1-r)), using the same p, q
        ''' and r as the first.
        ''' </summary>
        Dim adjustNumerator2 As Double
        Dim adjustDenominator2 As Double

        ''' <summary>
        ''' Table switches read from slots 34, 35, 36, 37 and 39 (slot 38 is not read). Each is
        ''' tested as a Boolean, so any nonzero value emits its table, and the tables always appear
        ''' in the order declared here.
        ''' </summary>
        Dim showCountTable As Integer
        Dim showProportionTable As Integer
        Dim showGainTable As Integer
        Dim showRateTable As Integer
        Dim showIntervalTable As Integer

        ''' <summary>
        ''' Writes the whole report for one procedure. Validation failures show a message through L2
        ''' and stop; runtime errors go through L1, which resumes at L0. The ByRef arguments are
        ''' stored in fields so that SetupRulers and the table code read the caller's current panel
        ''' data.
        ''' </summary>
        Friend Sub BuildPanel( _
                    ByRef procedureId As Integer, _
                    ByRef panelItems() As Reporting2.PanelObjType, _
                    ByRef panelForm As ZENDEZO.PanelFrm _
                )

            ColumnTable = panelItems        ' After a File Open, these variables need to point to the current address
            NotesPanel = panelForm          ' of the PanelObj database.

            ' Resets the title ruler of the shared ChartOptions before any output, so a layout
            ' from an earlier run does not carry over.
            AutoReportModule.InitRuler(ChartOptions.TitleRuler)

            savedFontSize = GlobalSettings.ValueFontSize
            savedRightMargin = GlobalSettings.RightMarginValue

            ' Every exit route sets the cursor back to the default: L0 directly, L1 before
            ' resuming at L0, and L2 before it shows its message.
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ' From here on, any runtime error, such as a failed CInt conversion of a slot value,
            ' jumps to L1.
            On Error GoTo L1

            '*******************************************************************************************************************************************
            '*                                               Do error Checking here                                                              *
            '*******************************************************************************************************************************************

            StringTables2.LoadStringTable(procedureId, MessageTable)
            valueFormat = ListSamples.BuildPatternForLevel(ColumnTable(7).V(0), precision)
            percentFormat = ListSamples.BuildPatternForLevel(0, precision)
            detailFormat = ListSamples.BuildPatternForLevel(6, precision)

            ' Enter in the values
            model.Mean = Math.Abs(SpecialFunctions.ToDouble2(ColumnTable(1).V(0)))
            ' Slots map out of order: slot 1 is Mean, slot 3 is StdDev, slot 2 is Minimum and slot
            ' 4 is Maximum. Each value goes through Math.Abs, so a negative entry is reported as
            ' its magnitude.
            model.StdDev = Math.Abs(SpecialFunctions.ToDouble2(ColumnTable(3).V(0)))
            model.Minimum = Math.Abs(SpecialFunctions.ToDouble2(ColumnTable(2).V(0)))
            model.Maximum = Math.Abs(SpecialFunctions.ToDouble2(ColumnTable(4).V(0)))

            If model.Mean < 0# Or model.StdDev < 0# Or model.Minimum < 0# Or model.Maximum < 0# Then
                errorMessage = StringTable.ReadString(1036429)
                GoTo L2
            End If

            ' Disallow case where display table can't be printed out because no cells of it occur
            If model.Mean + model.Minimum + model.StdDev + model.Maximum < 1# Then
                ' Reached when the four absolute values sum to less than 1. For example, 0.3, 0.2,
                ' 0.1 and 0.3 sum to 0.9 and are rejected, while any single value of 1 or more
                ' passes.
                errorMessage = StringTable.ReadString(1036482)
                GoTo L2
            End If

            ' Count, Iterations and Seed pick the footer wording, and Iterations and Seed also
            ' decide which note cells and which band row the interval table shows.
            model.Count = CInt(ColumnTable(43).V(0))
            model.Iterations = CInt(ColumnTable(44).V(0))
            model.Seed = CInt(ColumnTable(45).V(0))

            showCountTable = CInt(ColumnTable(34).V(0))
            showProportionTable = CInt(ColumnTable(35).V(0))
            showGainTable = CInt(ColumnTable(36).V(0))
            showRateTable = CInt(ColumnTable(37).V(0))
            showIntervalTable = CInt(ColumnTable(39).V(0))

            ' The confidence percentage in slot 5 is turned into a tail fraction. For example, 99
            ' gives 0.01, and 100 gives 0, which the check below rejects.
            alpha = (100# - SpecialFunctions.ToDouble2(ColumnTable(5).V(0))) / 100#

            ' Computed before the range check below, so the quantile is called for whatever alpha
            ' the input produced.
            zValue = Math.Abs(DistributionFunctions.NormalQuantile(0.5 * alpha))
            ' For a 95 input, 100 * (1 - 0.05) = 95 is formatted with percentFormat and the suffix
            ' string is appended.
            confidenceText = ListSamples.FormatNumberValue(100.0 * (1.0 - alpha), percentFormat) & StringTable.ReadString(29421)

            ' Check for valid values
            If alpha <= 0# Or alpha >= 1# Then
                ' alpha lies strictly between 0 and 1 only when the confidence input is strictly
                ' between 0 and 100. Inputs of 0, 100 or above 100, and negative inputs, all stop
                ' here.
                errorMessage = StringTable.ReadString(1036579)
                GoTo L2
            End If
            ' Any nonzero slot value turns adjustment on; the rate below is checked only in that
            ' case.
            adjustFlag = CInt(ColumnTable(41).V(0))
            If adjustFlag Then
                adjustRate = SpecialFunctions.ToDouble2(ColumnTable(42).V(0))
                If adjustRate <= 0# Or adjustRate >= 1# Then
                    ' The rate must be strictly inside 0 to 1. Values of 0 or 1, or values outside
                    ' that span, end the method with this message.
                    errorMessage = StringTable.ReadString(1036711)
                    GoTo L2
                End If
            End If

            ' Set the ruler
            SetupRulers()

            ' Runs after SetupRulers and before the analysis, so each run starts the document from
            ' a reset state.
            AutoReportModule.ResetDocumentState(ChartOptions)

            ' Perform the analysis
            HypothesisReport.AnalyzeTable(alpha, zValue, model)

            GlobalSettings.ValueFontSize = 0
            GlobalSettings.RightMarginValue = 0
            ' Every AppendValues call below passes this 0 as its precision argument, while the
            ' values themselves are already formatted strings or raw numbers.
            precision = 0

            ' Sets the report title and blanks three header lines of the shared ChartOptions, so
            ' text from an earlier run cannot remain in them.
            ChartOptions.Ptt.Title = StringTable.ReadString(1036863)
            ChartOptions.Ptt.Line1b = ""
            ChartOptions.Ptt.Line3a = ""
            ChartOptions.Ptt.Line3b = ""

            ' Each table follows the same sequence: set the title, write the header line, apply a
            ' ruler, write the column headings, append the rows, then close the block with
            ' ApplyKeepTogetherLayout. This table uses ruler 15 and passes raw model numbers
            ' rather than formatted strings.
            If showCountTable Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(365605), 0, ChartOptions)
                AutoReportModule.Invoke(StringTable.ReadString(1036922), 0, StringTable.ReadString(1036931), 0, ChartOptions)
                AutoReportModule.ApplyRulerJustifications(rulers(15), ChartOptions)
                AutoReportModule.Invoke(StringTable.ReadString(877287), 0, StringTable.ReadString(1036992), 0, "", 0, StringTable.ReadString(1037009), 0, "", 0, StringTable.ReadString(525888), 0, ChartOptions)
                ' Ten slots (0 to 9). The first two rows fill cells 1 to 6, and the third row also
                ' uses cells(7), so the buffer must hold at least eight entries.
                cells = New Object(9) {}
                cells(1) = StringTable.ReadString(1036992) : cells(2) = model.Mean : cells(3) = StringTable.ReadString(1037026) : cells(4) = model.StdDev : cells(5) = StringTable.ReadString(1037033) : cells(6) = model.Offset
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                cells(1) = StringTable.ReadString(1037009) : cells(2) = model.Minimum : cells(3) = StringTable.ReadString(978468) : cells(4) = model.Maximum : cells(5) = StringTable.ReadString(1037040) : cells(6) = model.Scale
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                cells(1) = StringTable.ReadString(525888) : cells(2) = model.Bias : cells(3) = "" : cells(4) = model.Weight : cells(5) = "" : cells(6) = model.Variance : cells(7) = StringTable.ReadString(964589)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, cells(7), precision, ChartOptions, "", 0)

                ' Column spacings at positions 2, 4 and 6 are set only for this table, after its
                ' three rows and before it is closed.
                Dim tabColumns(2) As Integer
                tabColumns(0) = 2 : tabColumns(1) = 4 : tabColumns(2) = 6
                AutoReportModule.SetDefaultColumnSpacings(tabColumns, ChartOptions)

                ' The same layout arguments close every table in the method, so a change here
                ' should be copied to the other four calls to keep the blocks consistent.
                AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
            End If

            ' Each value is divided by model.Variance, and the last cell of the third row is a
            ' fixed 1.0. For example, Mean 30 with Variance 120 prints 0.25. With Variance 0 the
            ' Double division gives Infinity or NaN rather than an error, and that result is what
            ' gets formatted.
            If showProportionTable Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(681566), 0, ChartOptions)
                AutoReportModule.Invoke(StringTable.ReadString(1036922), 0, StringTable.ReadString(1037047), 0, ChartOptions)
                AutoReportModule.ApplyRulerJustifications(rulers(5), ChartOptions)
                AutoReportModule.Invoke(StringTable.ReadString(877287), 0, StringTable.ReadString(1036992), 0, StringTable.ReadString(1037009), 0, StringTable.ReadString(525888), 0, ChartOptions)
                cells = New Object(9) {}
                ' Row one holds Mean, StdDev and Offset; row two holds Minimum, Maximum and Scale;
                ' row three holds Bias, Weight and the constant.
                cells(1) = StringTable.ReadString(1036992) : cells(2) = ListSamples.FormatNumberValue(model.Mean / model.Variance, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.StdDev / model.Variance, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.Offset / model.Variance, valueFormat)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, ChartOptions, "", 0)

                cells(1) = StringTable.ReadString(1037009) : cells(2) = ListSamples.FormatNumberValue(model.Minimum / model.Variance, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.Maximum / model.Variance, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.Scale / model.Variance, valueFormat)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, ChartOptions, "", 0)

                cells(1) = StringTable.ReadString(525888) : cells(2) = ListSamples.FormatNumberValue(model.Bias / model.Variance, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.Weight / model.Variance, valueFormat) : cells(4) = ListSamples.FormatNumberValue(1.0, valueFormat)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, ChartOptions, "", 0)

                AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
            End If

            ' Uses the same ruler and headings as the proportion table, but prints Gain/Loss,
            ' Drift/Shift and Tau/Lambda directly, with a fixed 1.0 in the last column of every
            ' row.
            If showGainTable Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(681601), 0, ChartOptions)
                AutoReportModule.Invoke(StringTable.ReadString(1036922), 0, StringTable.ReadString(1037047), 0, ChartOptions)
                AutoReportModule.ApplyRulerJustifications(rulers(5), ChartOptions)
                AutoReportModule.Invoke(StringTable.ReadString(877287), 0, StringTable.ReadString(1036992), 0, StringTable.ReadString(1037009), 0, StringTable.ReadString(525888), 0, ChartOptions)

                ' A fresh ten-slot buffer is made so that no values from the previous table remain
                ' in cells 5 to 9.
                cells = New Object(9) {}
                cells(1) = StringTable.ReadString(1036992)
                cells(2) = ListSamples.FormatNumberValue(model.Gain, valueFormat)
                cells(3) = ListSamples.FormatNumberValue(model.Loss, valueFormat)
                cells(4) = ListSamples.FormatNumberValue(1.0, valueFormat)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, ChartOptions, "", 0)

                cells(1) = StringTable.ReadString(1037009)
                cells(2) = ListSamples.FormatNumberValue(model.Drift, valueFormat)
                cells(3) = ListSamples.FormatNumberValue(model.Shift, valueFormat)
                cells(4) = ListSamples.FormatNumberValue(1.0, valueFormat)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, ChartOptions, "", 0)

                cells(1) = StringTable.ReadString(525888)
                cells(2) = ListSamples.FormatNumberValue(model.Tau, valueFormat)
                cells(3) = ListSamples.FormatNumberValue(model.Lambda, valueFormat)
                cells(4) = ListSamples.FormatNumberValue(1.0, valueFormat)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, ChartOptions, "", 0)

                AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

            End If

            ' Three rows: Rate, Ratio and Slope; then Momentum, Sigma and Intercept; then a row
            ' whose three value cells are all the constant 1.0.
            If showRateTable Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(681632), 0, ChartOptions)
                AutoReportModule.Invoke(StringTable.ReadString(1036922), 0, StringTable.ReadString(1037047), 0, ChartOptions)
                AutoReportModule.ApplyRulerJustifications(rulers(5), ChartOptions)
                AutoReportModule.Invoke(StringTable.ReadString(877287), 0, StringTable.ReadString(1036992), 0, StringTable.ReadString(1037009), 0, StringTable.ReadString(525888), 0, ChartOptions)

                cells = New Object(9) {}
                cells(1) = StringTable.ReadString(1036992)
                cells(2) = ListSamples.FormatNumberValue(model.Rate, valueFormat)
                cells(3) = ListSamples.FormatNumberValue(model.Ratio, valueFormat)
                cells(4) = ListSamples.FormatNumberValue(model.Slope, valueFormat)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, ChartOptions, "", 0)

                cells(1) = StringTable.ReadString(1037009)
                cells(2) = ListSamples.FormatNumberValue(model.Momentum, valueFormat)
                cells(3) = ListSamples.FormatNumberValue(model.Sigma, valueFormat)
                cells(4) = ListSamples.FormatNumberValue(model.Intercept, valueFormat)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, ChartOptions, "", 0)

                cells(1) = StringTable.ReadString(525888)
                cells(2) = ListSamples.FormatNumberValue(1.0, valueFormat)
                cells(3) = ListSamples.FormatNumberValue(1.0, valueFormat)
                cells(4) = ListSamples.FormatNumberValue(1.0, valueFormat)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, ChartOptions, "", 0)

                AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
            End If

            ' The interval table uses ruler 16 and six columns: label, value, lower, upper, note
            ' label and note text. Its header splices confidenceText between two fixed strings.
            If showIntervalTable Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(681669), 0, ChartOptions)
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(982811) & confidenceText & StringTable.ReadString(1037138), 0, ChartOptions)
                AutoReportModule.ApplyRulerJustifications(rulers(16), ChartOptions)
                AutoReportModule.Invoke(StringTable.ReadString(1037151), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1037166), 0, StringTable.ReadString(865772), 0, ChartOptions)

                ' Seven slots (0 to 6), one per column plus the unused index 0. The note text
                ' joins two model numbers with the separator string using CStr, so those numbers
                ' follow the default conversion rather than valueFormat.
                cells = New Object(6) {}
                cells(1) = StringTable.ReadString(1037181) : cells(2) = ListSamples.FormatNumberValue(model.FirstInterval.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.FirstInterval.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.FirstInterval.Upper, valueFormat) : cells(5) = StringTable.ReadString(1037216) : cells(6) = CStr(model.Delta) & StringTable.ReadString(306778) & CStr(model.Offset)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                cells = New Object(6) {}
                cells(1) = StringTable.ReadString(1037239) : cells(2) = ListSamples.FormatNumberValue(model.SecondInterval.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.SecondInterval.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.SecondInterval.Upper, valueFormat) : cells(5) = StringTable.ReadString(1037274) : cells(6) = CStr(model.Eta) & StringTable.ReadString(306778) & CStr(model.Scale)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                cells = New Object(6) {}
                ' The Beta row has no bounds. Its note pairs the first and second interval values,
                ' formatted with detailFormat.
                cells(1) = StringTable.ReadString(766940) : cells(2) = ListSamples.FormatNumberValue(model.Beta, valueFormat) : cells(3) = "" : cells(4) = "" : cells(5) = StringTable.ReadString(1037297) : cells(6) = ListSamples.FormatNumberValue(model.FirstInterval.Value, detailFormat) & StringTable.ReadString(293499) & ListSamples.FormatNumberValue(model.SecondInterval.Value, detailFormat)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                cells = New Object(6) {}
                cells(1) = StringTable.ReadString(1037316) : cells(2) = ListSamples.FormatNumberValue(model.SlopeInterval.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.SlopeInterval.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.SlopeInterval.Upper, valueFormat) : cells(5) = StringTable.ReadString(1037355) : cells(6) = CStr(model.Epsilon) & StringTable.ReadString(306778) & CStr(model.Offset)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                cells = New Object(6) {}
                cells(1) = StringTable.ReadString(1037378) : cells(2) = ListSamples.FormatNumberValue(model.ResidualInterval.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.ResidualInterval.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.ResidualInterval.Upper, valueFormat) : cells(5) = StringTable.ReadString(1037417) : cells(6) = CStr(model.Zeta) & StringTable.ReadString(306778) & CStr(model.Scale)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                cells = New Object(6) {}
                cells(1) = StringTable.ReadString(1037440) : cells(2) = ListSamples.FormatNumberValue(model.MinInterval.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.MinInterval.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.MinInterval.Upper, valueFormat) : cells(5) = StringTable.ReadString(1037491) : cells(6) = CStr(model.Delta) & StringTable.ReadString(306778) & CStr(model.Bias)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)


                ' Adjusted row one uses p*r / (p*r + (1-q)*(1-r)). For example, p = 0.9, q = 0.8
                ' and r = 0.1 give 0.09 / (0.09 + 0.18), which is about 0.333.
                If adjustFlag Then
                    cells = New Object(6) {}
                    cells(1) = StringTable.ReadString(1037514)
                    adjustNumerator1 = model.FirstInterval.Value * adjustRate
                    adjustDenominator1 = model.FirstInterval.Value * adjustRate + (1.0 - model.SecondInterval.Value) * (1.0 - adjustRate)
                    ' The denominator is zero, for example, when p is 0 and q is 1; the cell is
                    ' then left blank instead of being divided.
                    If adjustDenominator1 > 0 Then
                        cells(2) = ListSamples.FormatNumberValue(adjustNumerator1 / adjustDenominator1, valueFormat)
                    Else
                        cells(2) = ""
                    End If
                    cells(3) = ""
                    cells(4) = ""
                    cells(5) = StringTable.ReadString(1037567) : cells(6) = ""
                    AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)
                End If

                cells = New Object(6) {}
                cells(1) = StringTable.ReadString(1037594) : cells(2) = ListSamples.FormatNumberValue(model.LowerBand.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.LowerBand.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.LowerBand.Upper, valueFormat) : cells(5) = StringTable.ReadString(1037645) : cells(6) = CStr(model.Eta) & StringTable.ReadString(306778) & CStr(model.Weight)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                ' Adjusted row two is placed after the LowerBand row, just as adjusted row one
                ' follows the MinInterval row.
                If adjustFlag Then
                    cells = New Object(6) {}
                    cells(1) = StringTable.ReadString(1037668)
                    adjustNumerator2 = model.SecondInterval.Value * (1.0 - adjustRate)
                    ' With the same p = 0.9, q = 0.8 and r = 0.1, the numerator is 0.72 and the
                    ' denominator is 0.01 + 0.72, giving about 0.986.
                    adjustDenominator2 = (1.0 - model.FirstInterval.Value) * adjustRate + model.SecondInterval.Value * (1.0 - adjustRate)
                    ' The denominator is zero when p is 1 and q is 0; the cell stays blank in that
                    ' case.
                    If adjustDenominator2 > 0 Then
                        cells(2) = ListSamples.FormatNumberValue(adjustNumerator2 / adjustDenominator2, valueFormat)
                    Else
                        cells(2) = ""
                    End If
                    cells(3) = ""
                    cells(4) = ""
                    cells(5) = StringTable.ReadString(1037567) : cells(6) = ""
                    AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)
                End If

                cells = New Object(6) {}
                cells(1) = StringTable.ReadString(1037721) : cells(2) = ListSamples.FormatNumberValue(model.InterceptInterval.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.InterceptInterval.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.InterceptInterval.Upper, valueFormat) : cells(5) = StringTable.ReadString(1037760) : cells(6) = CStr(model.Epsilon) & StringTable.ReadString(306778) & CStr(model.Weight)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                cells = New Object(6) {}
                cells(1) = StringTable.ReadString(1037783) : cells(2) = ListSamples.FormatNumberValue(model.MeanInterval.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.MeanInterval.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.MeanInterval.Upper, valueFormat) : cells(5) = StringTable.ReadString(1037824) : cells(6) = CStr(model.Zeta) & StringTable.ReadString(306778) & CStr(model.Bias)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                cells = New Object(6) {}
                cells(1) = StringTable.ReadString(1037847) : cells(2) = ListSamples.FormatNumberValue(model.MaxInterval.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.MaxInterval.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.MaxInterval.Upper, valueFormat) : cells(5) = StringTable.ReadString(1037870) : cells(6) = CStr(model.Offset) & StringTable.ReadString(306778) & CStr(model.Variance)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                cells = New Object(6) {}
                cells(1) = StringTable.ReadString(1037893) : cells(2) = ListSamples.FormatNumberValue(model.SlopeBand.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.SlopeBand.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.SlopeBand.Upper, valueFormat) : cells(5) = StringTable.ReadString(1037946) : cells(6) = CStr(model.Skewness) & StringTable.ReadString(306778) & CStr(model.Variance)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                cells = New Object(6) {}
                cells(1) = StringTable.ReadString(1037969) : cells(2) = ListSamples.FormatNumberValue(model.InterceptBand.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.InterceptBand.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.InterceptBand.Upper, valueFormat) : cells(5) = StringTable.ReadString(1038026) : cells(6) = CStr(model.Kurtosis) & StringTable.ReadString(306778) & CStr(model.Variance)
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                cells = New Object(6) {}
                cells(1) = StringTable.ReadString(1038049) : cells(2) = ListSamples.FormatNumberValue(model.TrendInterval.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.TrendInterval.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.TrendInterval.Upper, valueFormat)
                ' When Iterations equals 4, the note label switches to the same string the
                ' adjusted rows use and the note text is blank. Otherwise the note pairs the first
                ' and residual interval values.
                If model.Iterations = 4 Then
                    cells(5) = StringTable.ReadString(1037567) : cells(6) = ""
                Else
                    cells(5) = StringTable.ReadString(1038056) : cells(6) = ListSamples.FormatNumberValue(model.FirstInterval.Value, detailFormat) & StringTable.ReadString(306778) & ListSamples.FormatNumberValue(model.ResidualInterval.Value, detailFormat)
                End If
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                cells = New Object(6) {}
                cells(1) = StringTable.ReadString(1038075) : cells(2) = ListSamples.FormatNumberValue(model.CurveInterval.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.CurveInterval.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.CurveInterval.Upper, valueFormat)
                ' Same Iterations = 4 rule as the row above, but the note pairs the slope and
                ' second interval values.
                If model.Iterations = 4 Then
                    cells(5) = StringTable.ReadString(1037567) : cells(6) = ""
                Else
                    cells(5) = StringTable.ReadString(1038082) : cells(6) = ListSamples.FormatNumberValue(model.SlopeInterval.Value, detailFormat) & StringTable.ReadString(306778) & ListSamples.FormatNumberValue(model.SecondInterval.Value, detailFormat)
                End If
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                cells = New Object(6) {}
                cells(1) = StringTable.ReadString(1038101)
                ' Seed chooses which band fills this row: 0 gives RightBand, 1 gives UpperBand,
                ' and any other value gives LeftBand.
                Select Case model.Seed
                    Case 0
                        cells(2) = ListSamples.FormatNumberValue(model.RightBand.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.RightBand.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.RightBand.Upper, valueFormat)
                    Case 1
                        cells(2) = ListSamples.FormatNumberValue(model.UpperBand.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.UpperBand.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.UpperBand.Upper, valueFormat)
                    Case Else
                        cells(2) = ListSamples.FormatNumberValue(model.LeftBand.Value, valueFormat) : cells(3) = ListSamples.FormatNumberValue(model.LeftBand.Lower, valueFormat) : cells(4) = ListSamples.FormatNumberValue(model.LeftBand.Upper, valueFormat)
                End Select
                ' Only Seed 0 gets a note, which pairs the trend and curve values. Every other
                ' seed shows the shared label with empty text.
                If model.Seed = 0 Then
                    cells(5) = StringTable.ReadString(1038144) : cells(6) = ListSamples.FormatNumberValue(model.TrendInterval.Value, detailFormat) & StringTable.ReadString(306778) & ListSamples.FormatNumberValue(model.CurveInterval.Value, detailFormat)
                Else : cells(5) = StringTable.ReadString(1037567) : cells(6) = ""
                End If
                AutoReportModule.AppendValues(cells(1), 0, cells(2), precision, cells(3), precision, cells(4), precision, cells(5), precision, cells(6), precision, ChartOptions, "", 0)

                ' The footer lines run in a fixed order: the adjust rate (only when adjusting),
                ' then count, iterations and seed, each as a label followed by a value.
                If adjustFlag Then AutoReportModule.AddFooterText(StringTable.ReadString(1038163), 0, adjustRate, 0, ChartOptions, 0)
                ' Count values outside 0 to 2, including negative ones, fall to the Case Else
                ' wording.
                Select Case model.Count
                    Case 0 : countText = StringTable.ReadString(1038212)
                    Case 1 : countText = StringTable.ReadString(617101)
                    Case 2 : countText = StringTable.ReadString(617013)
                    Case Else : countText = StringTable.ReadString(617030)
                End Select
                AutoReportModule.AddFooterText(StringTable.ReadString(1038241), 0, countText, 0, ChartOptions, 0)

                ' Iterations values 0 to 3 have their own wording; 4, which also blanks two note
                ' cells above, shares the Case Else wording with all larger and negative values.
                Select Case model.Iterations
                    Case 0 : iterationText = StringTable.ReadString(733323)
                    Case 1 : iterationText = StringTable.ReadString(733372)
                    Case 2 : iterationText = StringTable.ReadString(1038318)
                    Case 3 : iterationText = StringTable.ReadString(735051)
                    Case Else : iterationText = StringTable.ReadString(1038383)
                End Select
                AutoReportModule.AddFooterText(StringTable.ReadString(1038432), 0, iterationText, 0, ChartOptions, 0)

                Select Case model.Seed
                    Case 0 : seedText = StringTable.ReadString(1038499)
                    Case 1 : seedText = StringTable.ReadString(1038518)
                    Case Else : seedText = StringTable.ReadString(735911)
                End Select
                AutoReportModule.AddFooterText(StringTable.ReadString(1038549), 0, seedText, 0, ChartOptions, 0)
                ' Closes the interval block after its footers, so the footers are laid out with
                ' the table.
                AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
            End If

            ' These two calls run even when every show flag is zero, so the section list and the
            ' settings summary always follow the tables.
            AutoReportModule.ReadSectionList(0, sectionIndex, sections, MessageTable)
            NotesPanel.BuildProcSettingsReport(1, ChartOptions)


' Common exit for success and for runtime errors: it restores the saved globals, calls
' RestoreOutputView and resets the cursor.
L0:
            GlobalSettings.ValueFontSize = savedFontSize
            GlobalSettings.RightMarginValue = savedRightMargin

            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub


' Runtime-error handler. It shows the generic error, then Resume L0 clears the error state and
' runs the restore steps.
L1:         '************************************************* Vital Error Checking Routine Follows ***************************************************
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume L0

' Handler for the input checks. It shows the specific errorMessage and then ends the method; the
' steps at L0 are not on this path.
L2:         ' Known error
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(errorMessage)
        End Sub

        ''' <summary>
        ''' Builds every tab layout used by the report. ReDim gives 21 fresh ruler values on each
        ''' call, replacing any from an earlier run, and only the indices listed below receive tabs.
        ''' </summary>
        Private Sub SetupRulers()

            ' Rulers
            ReDim rulers(20)
            ' Each SetTabs call passes a count, seven positions and seven trailing numbers; rulers
            ' 1 and 2 receive identical settings.
            AutoReportModule.SetTabs(rulers(1), 7, 0.5, 1.5, 2.75, 4, 5.25, 6.5, 7.0, 0, 0, 0, 0, 0, 0, 0)
            AutoReportModule.SetTabs(rulers(2), 7, 0.5, 1.5, 2.75, 4, 5.25, 6.5, 7.0, 0, 0, 0, 0, 0, 0, 0)
            AutoReportModule.SetTabs(rulers(3), 7, 0.5, 2.1, 3.2, 4.3, 5.0, 5.8, 6.5, 0, 1, 1, 1, 1, 1, 1)
            AutoReportModule.SetTabs(rulers(10), 7, 0.5, 2.6, 3.7, 4.8, 5.0, 5.8, 6.5, 0, 1, 1, 1, 1, 1, 1)
            AutoReportModule.SetTabs(rulers(4), 7, 0.5, 1.5, 4.0, 5.25, 5.75, 6.5, 7.0, 0, 0, 0, 0, 0, 0, 0)
            ' Ruler 5 is shared by the proportion, gain and rate tables, so changing it moves the
            ' columns of all three.
            AutoReportModule.SetTabs(rulers(5), 7, 0.5, 2.2, 3.2, 4.2, 4.5, 5.3, 6.1, 0, 1, 1, 1, 1, 1, 1)
            ' SetElevenTabs and SetEightTabs take longer argument lists than SetTabs, one value
            ' for each extra tab position.
            AutoReportModule.SetElevenTabs(rulers(7), 9, 0.5, 2.0, 3.0, 3.8, 4.5, 5.4, 6.3, 7.0, 7.1, 0.0, 1.0, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1)
            AutoReportModule.SetTabs(rulers(8), 5, 0.5, 3.0, 5.4, 7.0, 7.1, 7.2, 1.0, 1, 1, 1, 1, 1, 1, 1)
            AutoReportModule.SetTabs(rulers(6), 7, 0.5, 1.65, 2.5, 4.2, 5.0, 5.2, 7.0, 0, 0, 0, 1, 1, 0, 1)
            AutoReportModule.SetTabs(rulers(11), 7, 0.5, 1.7, 2.6, 3.5, 4.6, 5.7, 6.2, 1, 1, 1, 1, 1, 1, 1)
            AutoReportModule.SetEightTabs(rulers(12), 8, 0.5, 2.3, 3.0, 3.7, 4.4, 5.1, 5.8, 6.0, 0, 1, 1, 1, 1, 1, 1, 0)
            AutoReportModule.SetTabs(rulers(13), 7, 0.5, 3.1, 4.2, 5.4, 6.6, 6.9, 7.0, 0, 1, 1, 1, 1, 1, 1)
            AutoReportModule.SetTabs(rulers(14), 7, 0.5, 1.55, 4.0, 5.25, 5.75, 6.5, 7.0, 0, 0, 0, 0, 0, 0, 0)

            ' Ruler 15 is applied only by the count table, which also adds its own column spacings
            ' at positions 2, 4 and 6.
            AutoReportModule.SetTabs(rulers(15), 7, 0.5, 2.2, 2.5, 3.4, 3.7, 4.4, 4.7, 0, 1, 0, 1, 0, 1, 0)
            ' Ruler 16 is applied only by the interval table and sets the six-column layout its
            ' rows fill.
            AutoReportModule.SetTabs(rulers(16), 7, 0.5, 3.0, 3.9, 4.7, 5.9, 7.1, 7.4, 0, 1, 1, 1, 0, 0, 1)
            AutoReportModule.SetTabs(rulers(17), 7, 0.5, 4.7, 5.0, 5.4, 5.6, 5.8, 6.5, 0, 1, 1, 1, 1, 1, 1)
        End Sub

#End Region

    End Class
End Namespace
