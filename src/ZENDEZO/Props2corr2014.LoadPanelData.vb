' Copies panel control values into the report options, then drives the report build: populate,
' compute proportions, load parameters, run the bounds analysis, pick a title, write, and build
' sections. The build stops early when the shared cross-tab error flag is set after either
' computation step.
Imports Reporting
Imports Reporting.Reporting2
Imports Reporting.CrossTabHelpers
Imports Reporting.StringTable

Namespace ZENDEZO
Public Partial NotInheritable Class Props2corr2014

#Region "Private Declarations"

#End Region

#Region "Private Methods"

	Private Sub LoadPanelData()

		' A zero value turns off all line options at once; otherwise each comes from its own
		' control.
		If _panelObjects(422).V(0) = 0 Then
			_options.ShowLines = 0
			_options.HorizontalLines = 0
			_options.VerticalLines = 0
			_options.PageBorder = 0
			_options.FrameLines = 0
		Else
			_options.HorizontalLines = _panelObjects(425).V(0) 'CHK HyLines
			_options.VerticalLines = _panelObjects(427).V(0) 'CHK VerLines
			_options.PageBorder = _panelObjects(428).V(0) 'CHK PageBorder
			_options.FrameLines = _panelObjects(429).V(0)
			_options.ShowLines = _options.HorizontalLines + _options.VerticalLines + _options.PageBorder + _options.FrameLines
			' ShowLines collapses a nonzero sum to 1, e.g. 1+0+1+0=2 gives 1.
			If _options.ShowLines <> 0 Then _options.ShowLines = 1
		End If

		If _panelObjects(430).V(0) = 0 Then
			_options.PrintFlags = 0
			_options.PrintVerticalLines = 0
			_options.PrintHeader = 0
			_options.FitPage = 0
			_options.Landscape = 0
		Else
			_options.PrintVerticalLines = _panelObjects(433).V(0) 'CHK PVLines
			_options.PrintHeader = _panelObjects(439).V(0) 'CHK PHeader
			_options.FitPage = _panelObjects(440).V(0) 'CHK FitPage
			_options.Landscape = _panelObjects(441).V(0) 'CHK Landscape
			' Unlike ShowLines, PrintFlags keeps the raw sum, e.g. 1+1+0+1=3.
			_options.PrintFlags = _options.PrintVerticalLines + _options.PrintHeader + _options.FitPage + _options.Landscape
		End If

		Call PopulateReport()

		_options.HeaderTitle = 0 'TEXT_HTITLE
		_options.FooterTitle = 0 'TEXT_FTITLE
		_options.ReportType = _panelObjects(220).V(0) 'COPT PType

		' Cleared first so a flag left from an earlier run cannot end this one.
		_crossTab.ErrorFlag = 0
		Call ComputeProportions()
		If _crossTab.ErrorFlag <> 0 Then Exit Sub

		Call LoadParameters()
		If _crossTab.ErrorFlag <> 0 Then Exit Sub
		BoundsCalculator.RunFullAnalysis(_detailItem)

		'.... Define Print Directives
		Select Case _totalCount
			' Counts not listed here leave the title as it was.
			Case 339 : _header.Ptt.Title = ReadString(907235)
			Case 351 : _header.Ptt.Title = ReadString(1301889)
			Case 349 : _header.Ptt.Title = ReadString(1302004)
			Case 350 : _header.Ptt.Title = ReadString(1302111)
		End Select

		WriteReport2()

		_options.Scheme = 0 'DROPLIST Scheme

		InitRulers()
		ResetReport()
		BuildSections()

	End Sub

#End Region

End Class
End Namespace
