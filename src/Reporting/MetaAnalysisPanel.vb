Namespace Reporting
    ''' <summary>
    ''' The panel of the meta-analysis of means (ids 541 and 542, ReportLayouts.BuildDialog: the two
    ''' layouts differ only in slot 88, which each entry reads itself).
    ''' </summary>
    Friend Module MetaAnalysisPanel
        ''' <summary>
        ''' Reads the panel's columns and options into analysis. Returns False, with the message in
        ''' Material, when a required column is empty or the confidence level is out of range;
        ''' hasGroups is set when the optional grouping column (panel object 6) is given.
        ''' </summary>
        Friend Function ReadMeansPanel(ByRef analysis As MetaDataModel.AnalysisInput, ByRef panelObjects() As Reporting2.PanelObjType, ByRef factorTypes() As Factors.FactorType, ByRef hasGroups As Boolean) As Boolean
            Dim confidencePercent As Double
            Dim slot As Integer
            Dim pointCount As Integer

            analysis.Storeys = 1
            analysis.Dimension = CInt(panelObjects(61).V(0))
            analysis.Version = CInt(panelObjects(62).V(0))
            analysis.Group = CInt(panelObjects(82).V(0))
            analysis.Ratio = Math.Abs(SpecialFunctions.ToDouble2(panelObjects(42).V(0)))
            ReDim analysis.Factors(8)
            analysis.Interval = 6
            ' The six required columns come from panel objects 1 to 4, then 18 and 19 (slot
            ' plus 13).
            For slot = 1 To analysis.Interval
                If slot <= 4 Then
                    ProcDataHelpers.InitializeFactors(panelObjects(slot).V(0), 0, 0, pointCount, factorTypes)
                Else
                    ProcDataHelpers.InitializeFactors(panelObjects(slot + 13).V(0), 0, 0, pointCount, factorTypes)
                End If
                ' If any required column is empty, processing stops, and the message placed in
                ' Material is shown by the caller.
                If pointCount = 0 Then
                    analysis.Material = StringTable.ReadString(1216718)
                    Return False
                End If
                ' Each slot gets a clone because factorTypes is refilled by the next
                ' InitializeFactors call.
                analysis.Factors(slot) = CType(factorTypes(1).Clone(), Factors.FactorType)
            Next
            ' Panel object 5 is optional; if given it takes slot 7 and Interval grows to 7.
            ProcDataHelpers.InitializeFactors(panelObjects(5).V(0), 0, 0, pointCount, factorTypes)
            If pointCount > 0 Then
                analysis.Sections = analysis.Interval + 1
                analysis.Factors(analysis.Sections) = CType(factorTypes(1).Clone(), Factors.FactorType)
                analysis.Factors(analysis.Sections).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                analysis.Interval = analysis.Interval + 1
            End If
            ' Panel object 6 is optional and takes the next free slot, 7 or 8. Factors was sized
            ' to 8, so both optional columns fit.
            ProcDataHelpers.InitializeFactors(panelObjects(6).V(0), 0, 0, pointCount, factorTypes)
            If pointCount > 0 Then
                hasGroups = True
                analysis.Periods = analysis.Interval + 1
                analysis.Interval = analysis.Periods
                analysis.Factors(analysis.Periods) = CType(factorTypes(1).Clone(), Factors.FactorType)
                analysis.Factors(analysis.Periods).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
            End If
            confidencePercent = SpecialFunctions.ToDouble2(panelObjects(12).V(0))
            ' The level must lie strictly between 0 and 100; 0 or 100 would give a Span of 1 or 0.
            If confidencePercent <= 0.0R Or confidencePercent >= 100.0R Then
                analysis.Material = StringTable.ReadString(1222312)
                Return False
            End If
            ' For example, 95 gives a Span of 0.05, and the quantile is taken at 0.025 for a
            ' two-sided interval.
            analysis.Span = 1.0R - confidencePercent / 100.0R
            ' Abs keeps the multiplier positive whichever tail sign the quantile returns.
            analysis.Fraction = Math.Abs(DistributionFunctions.NormalQuantile(analysis.Span / 2.0R))
            ' 100 * (1 - Span) returns the level as entered, for example 95.
            analysis.ProjectName = StringTable.ReadString(50523) & Format(100.0R * (1.0R - analysis.Span), StringTable.ReadString(921559)) & StringTable.ReadString(29421)
            ListSamples.LoadDefaultSizes(analysis.Exponent, 0)
            analysis.Sweeps = CInt(panelObjects(20).V(0))
            analysis.Bounds(1) = CInt(panelObjects(9).V(0))
            analysis.Pivot = CInt(panelObjects(28).V(0))
            analysis.Cycles = CInt(panelObjects(16).V(0))
            analysis.Spacing = CInt(panelObjects(17).V(0))
            analysis.Weighting = CInt(panelObjects(15).V(0))
            analysis.Smoothing = CInt(panelObjects(31).V(0))
            analysis.Ordering = CInt(panelObjects(32).V(0))
            analysis.Anchor = CInt(panelObjects(33).V(0))
            analysis.Grouping = CInt(panelObjects(34).V(0))
            analysis.Symmetry = CInt(panelObjects(35).V(0))
            analysis.Selection = CInt(panelObjects(44).V(0))
            analysis.[Option] = CInt(panelObjects(83).V(0))
            analysis.Release = CInt(panelObjects(103).V(0))
            analysis.Phase = CInt(panelObjects(106).V(0))
            analysis.Level = 1
            analysis.Indices(1) = 1
            analysis.Keywords(1) = StringTable.ReadString(9252)
            analysis.Rows = 1
            analysis.CodeEdition = ListSamples.BuildPatternForLevel(panelObjects(90).V(0), analysis.Rows)
            analysis.Region = ListSamples.BuildPatternForLevel(panelObjects(92).V(0), analysis.Rows)
            analysis.Unit = ListSamples.BuildPatternForLevel(panelObjects(93).V(0), analysis.Rows)
            analysis.Combination = ListSamples.BuildPatternForLevel(panelObjects(91).V(0), analysis.Rows)
            analysis.Remarks = ListSamples.BuildPatternForLevel(panelObjects(95).V(0), analysis.Rows)
            analysis.Summary = ListSamples.BuildPatternForLevel(panelObjects(94).V(0), analysis.Rows)
            analysis.Footer = ListSamples.BuildPatternForLevel(panelObjects(96).V(0), analysis.Rows)
            analysis.Suffix = ListSamples.BuildPatternForLevel(panelObjects(97).V(0), analysis.Rows)
            analysis.Comment = ListSamples.BuildPatternForLevel(panelObjects(98).V(0), analysis.Rows)
            analysis.Tag = ListSamples.BuildPatternForLevel(panelObjects(100).V(0), analysis.Rows)
            analysis.Source = ListSamples.BuildPatternForLevel(panelObjects(99).V(0), analysis.Rows)
            analysis.Code = ListSamples.BuildPatternForLevel(panelObjects(101).V(0), analysis.Rows)
            analysis.MaterialNames(1) = analysis.Header
            Return True
        End Function

        ''' <summary>
        ''' Adds a picture section for each of the five plot slots that received plots, titled with the
        ''' panel's check box for that plot: forest (9), radial (44), L'Abbe (83) and the two funnel
        ''' plots (103, 106). Both writer flags are set again before each section.
        ''' </summary>
        Friend Sub AddPictureSections(ByRef wmfNames As RegressionModule.WmfNameType, ByRef sectionCount As Integer, ByRef notes() As String, ByRef rulers() As Reporting2.RulerType, ByRef sections() As Reporting2.SectionListType, ByRef writer As Reporting2.HeType)
            Dim titleIds() As Integer = {0, 181224, 686068, 686091, 821200, 821245}
            For slot As Integer = 1 To 5
                If wmfNames.Wmf(slot).NumPlots > 0 Then
                    writer.FirstSectionTitle = 1
                    writer.PictureSizeFlag = 1
                    AutoReportModule.SyncState(wmfNames.Wmf(slot).NumPlots, StringTable.ReadString(titleIds(slot)), 2, 2, 1, wmfNames.Wmf(slot).WmfName, sectionCount, notes, rulers, sections, writer)
                End If
            Next
        End Sub
    End Module
End Namespace
