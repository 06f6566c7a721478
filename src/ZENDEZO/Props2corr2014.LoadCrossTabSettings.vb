' Produces a statistical report. WriteReport2 sets a confidence-level title and builds the main
' report table. It can then append a block of label/value rows derived from two totals and their
' sums, up to four summary variant tables, and finally the frequency matrix from BuildTable.
' BuildTable assembles a MatrixSource with one grid per enabled percentage or count option and
' passes it, with the shared _header, to MatrixPrintHelpers.FillPrintSettings.
' LoadCrossTabSettings fills the shared _crossTab from panel values, and BuildTable reads its
' justification, width and heading-split settings back out.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class Props2corr2014

	''' <summary>
	''' Packs the enabled outputs into consecutive 1-based grids in a fixed order: row percents,
	''' column percents, total percents, total counts. A grid's position therefore depends on which
	''' flags are on. For example, with only column percents and total counts enabled, count is 2,
	''' grid 1 is filled by ComputeProportions and grid 2 by FillFirstTable.
	''' </summary>
	Private Sub BuildTable()
        Dim table As MatrixPrintHelpers.MatrixSource
        Dim count As Integer
		
        table.SetBoldFlags(True, True)
		
        table.SectionTitle2 = StringTable.ReadString(893367)
        table.SectionTreeTitle = _crossTab.SectionAddLong
        table.HeaderStyle = _crossTab.BreakParams(1).ValueLabels
		
		' allow some formatting options
        table.Justify = _crossTab.ColumnJustifyType
        ' These formatting values come from _crossTab as LoadCrossTabSettings set them, and the
        ' split-heading flag is set to 0 there.
        table.WidthMode = _crossTab.ColumnWidthType
        table.CustomWidthSpec = _crossTab.CustomColumnWidthString
        table.HeaderFlag = _crossTab.SplitColumnHeadings
        table.DoubleSpaced = True
		
        table.HeadingText = _options.HeadingText
        table.RowHeading = _options.RowHeading
		
        ' A flag counts as enabled whenever it is nonzero, so count ends between 0 and 4.
        count = count + If(_options.PrintRowPercents = 0, 0, 1)
        count = count + If(_options.PrintColumnPercents = 0, 0, 1)
        count = count + If(_options.PrintTotalPercents = 0, 0, 1)
        count = count + If(_options.PrintTotalCounts = 0, 0, 1)
        ' With nothing to print the method leaves before FillPrintSettings, so no frequency table
        ' is emitted at all.
        If count = 0 Then
		    Exit Sub
        End If
        ' Resize must happen before CellGrids, HeaderRow and ColumnHeaders are indexed below.
        table.Resize(count, 2, 2)
        table.HeaderRow(1) = _options.RowPercentName
        table.HeaderRow(2) = _options.ColumnPercentName
        table.ColumnHeaders(1) = _options.RowPercentTitle
        table.ColumnHeaders(2) = _options.ColumnPercentTitle
        Dim index As Integer
        Dim suffix As String

        index = 0
       
        suffix = StringTable.ReadString(29421)
        If _rowCount <> 0 Then suffix = ""

        ' Each fill routine receives the grid's cells, corner, row and column values, and index
        ' advances only for enabled options, so no grid is skipped.
        If _options.PrintRowPercents <> 0 Then
            index = index + 1
            With table.CellGrids(index)
                SyncCellValues(.Cells, .CornerValue, .RowValues, .ColumnValues, True)
            End With
        End If
        If _options.PrintColumnPercents <> 0 Then
            index = index + 1
            With table.CellGrids(index)
                ComputeProportions(.Cells, .CornerValue, .RowValues, .ColumnValues, True)
            End With
        End If
        If _options.PrintTotalPercents <> 0 Then
            index = index + 1
            With table.CellGrids(index)
                FillThirdTable(.Cells, .CornerValue, .RowValues, .ColumnValues, True)
            End With
        End If
        If _options.PrintTotalCounts <> 0 Then
            index = index + 1
            With table.CellGrids(index)
                FillFirstTable(.Cells, .CornerValue, .RowValues, .ColumnValues, True)
            End With
        End If

        ' index restarts so the labels line up one-to-one with the grids filled above. The array's
        ' upper bound is TableCount, so slot 0 stays unused and the labels occupy 1 to TableCount.
        index = 0
        table.RowLabelSource = New String(table.TableCount) {}
		
        If _options.PrintRowPercents <> 0 Then
            index = index + 1
            table.RowLabelSource(index) = StringTable.ReadString(623568)
        End If
        If _options.PrintColumnPercents <> 0 Then
            index = index + 1
            table.RowLabelSource(index) = StringTable.ReadString(1108907)
        End If
        If _options.PrintTotalPercents <> 0 Then
            index = index + 1
            table.RowLabelSource(index) = StringTable.ReadString(1108932)
        End If
        If _options.PrintTotalCounts <> 0 Then
            index = index + 1
            table.RowLabelSource(index) = StringTable.ReadString(974556)
        End If
				
		'add diag stats
        If _options.PrintDiagonalStatistics > 0 Then
            table.FooterCount = 1
            table.Footers = New String(table.FooterCount) {}
            Select Case _options.PrintDiagonalStatistics
                Case 1
                    table.Footers(1) = StringTable.ReadString(1294774) & ListSamples.Quote(CStr(_options.BasedOn), False) & StringTable.ReadString(1294843)
                Case 2
                    table.Footers(1) = StringTable.ReadString(1294774) & ListSamples.Quote(CStr(_options.BasedOn), False) & StringTable.ReadString(1294892)
            End Select
        End If
		
        ' Runs last, after every grid, label and footer has been set on the matrix.
        MatrixPrintHelpers.FillPrintSettings(table, _header)
    End Sub
	
	
    Private Sub WriteReport2()
        _currentRow = 0
		
        ' The percentage is 100 × (1 − AlphaLevel); an alpha of 0.05 gives 95 before it is
        ' formatted with the looked-up pattern.
        _options.Title = StringTable.ReadString(50523) & Format(100 * (1 - _options.DataInfo.AlphaLevel), StringTable.ReadString(921568)) & StringTable.ReadString(29421)
		'
        Call BuildReportTable()
        ' BuildReportTable runs before this, so the main table always precedes the additional
        ' data, the summary tables and the frequency table.
        If _options.PrintAdditionalData <> 0 Then
            AutoReportModule.SetReportTitleOnly((StringTable.ReadString(732762)), 0, _header)
            AutoReportModule.Invoke((StringTable.ReadString(294134)), 0, (StringTable.ReadString(294819)), 0, _header)
			
            ' ReDim without Preserve gives a fresh 8-element array each time, so no value from the
            ' previous row carries into the next AppendValues call; only slots 1 and 2 are filled.
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(1301697)
            _rowValues(2) = ListSamples.FormatNumberValue(_options.TotalTime1, _options.Fmt)
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _header, "", 0)
			
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(1301750)
            _rowValues(2) = ListSamples.FormatNumberValue(_options.TotalTime2, _options.Fmt)
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _header, "", 0)
			
            AutoReportModule.AppendRow(_header)
			
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(1301803)
            Dim average, complement As Double
            ' When there are no comparisons, -1.7E+308 is kept for both values, so both rows still
            ' go through FormatNumberValue and no division by zero happens.
            average = -1.7E+308
            complement = -1.7E+308
            If _options.NumberOfComparisons > 0 Then
                ' Example: SumTime1 = 30, SumTime2 = 10 and 50 comparisons give an average of 0.8
                ' and a complement of 0.2.
                average = (_options.SumTime1 + _options.SumTime2) / _options.NumberOfComparisons
                complement = 1 - average
            End If
            _rowValues(2) = ListSamples.FormatNumberValue(average, _options.Fmt)
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _header, "", 0)
			
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(1301842)
            _rowValues(2) = ListSamples.FormatNumberValue(complement, _options.Fmt)
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _header, "", 0)
			
            AutoReportModule.AppendRow(_header)
			
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(1295045)
            ' With TotalTime1 = 12 and TotalTime2 = 8, this row shows 4 and the next three show
            ' 0.25, 0.5 and 1.5.
            _rowValues(2) = ListSamples.FormatNumberValue(Math.Abs(_options.TotalTime1 - _options.TotalTime2), _options.Fmt)
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _header, "", 0)
			
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(1295114) 'ratio
            ' Each ratio is guarded on its divisor and falls back to the same looked-up text
            ' instead of a number.
            If Math.Abs(_options.TotalTime1 - _options.TotalTime2) > 0 Then
                _rowValues(2) = ListSamples.FormatNumberValue(1 / Math.Abs(_options.TotalTime1 - _options.TotalTime2), _options.RatioFmt)
            Else
                _rowValues(2) = StringTable.ReadString(293624)
            End If
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _header, "", 0)
			
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(1295183) 'ratio
            If _options.TotalTime2 > 0 Then
                _rowValues(2) = ListSamples.FormatNumberValue(Math.Abs(_options.TotalTime1 - _options.TotalTime2) / _options.TotalTime2, _options.RatioFmt)
            Else
                _rowValues(2) = StringTable.ReadString(293624)
            End If
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _header, "", 0)

            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(1295256) 'ratio
            If _options.TotalTime2 > 0 Then
                _rowValues(2) = ListSamples.FormatNumberValue(_options.TotalTime1 / _options.TotalTime2, _options.RatioFmt)
            Else
                _rowValues(2) = StringTable.ReadString(293624)
            End If
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _header, "", 0)
			
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(1295295) 'ratio
            ' Both terms must be nonzero, so a zero numerator shows the fallback text rather than
            ' 0. And evaluates both sides, which does no harm here because neither side has side
            ' effects.
            If _options.Sd2logPi <> 0 And _options.Sd2logPiPlusLog2Pi <> 0 Then
                _rowValues(2) = ListSamples.FormatNumberValue(_options.Sd2logPiPlusLog2Pi / _options.Sd2logPi, _options.RatioFmt)
            Else
                _rowValues(2) = StringTable.ReadString(293624)
            End If
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _header, "", 0)
			
            ' Applied once, after all rows are appended, so the whole block is laid out together.
            AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
		
        ' The variants are independent: any number of them, or none, may print, always in order 0
        ' to 3.
        If _options.PrintSummaryTables <> 0 Then
            If _options.PrintMissingDiverging <> 0 Then BuildVariantTable(0)
            If _options.PrintBoth <> 0 Then BuildVariantTable(1)
            If _options.PrintHighLow <> 0 Then BuildVariantTable(2)
            If _options.PrintDiagonals <> 0 Then BuildVariantTable(3)
        End If
		
        ' The frequency matrix always comes last, after every other section.
        If _options.PrintFrequencyTable <> 0 Then BuildTable()
		
	End Sub
	
    ''' <summary>
    ''' Takes the length from LINQ Count() and walks indexes 0 to n − 1. An empty array returns 0,
    ''' and Nothing makes Count() throw.
    ''' </summary>
    Private Function SumArray(ByVal values() As Integer) As Integer
        Dim i As Integer
        '
        Dim n As Integer
        n = values.Count()
		'
        SumArray = 0
        For i = 0 To n - 1
            SumArray = SumArray + values(i)
        Next
    End Function
	
	
    Private Sub LoadCrossTabSettings()
        Dim level As Integer

        ' Initialize runs first, so the explicit assignments after it give the final values.
        _crossTab.Initialize()
        _crossTab.RowJustification = 0
		
        ' level is not assigned before this call, so it is passed as 0.
        _crossTab.DisplayFormats(1) = ListSamples.BuildPatternForLevel(_panelObjects(457).V(0), level)
        _crossTab.ShowTables = 1
        _crossTab.TablesDisplayed = 1
        ' Panel entries 453, 454 and 459 supply the justification, width mode and custom width
        ' string that BuildTable copies into its matrix source. The width value is converted from
        ' Integer to OutputTarget.
        _crossTab.ColumnJustifyType = CInt(_panelObjects(453).V(0))
        _crossTab.ColumnWidthType = CType(CInt(_panelObjects(454).V(0)), MatrixPrintHelpers.OutputTarget)
        _crossTab.CustomColumnWidthString = CStr(_panelObjects(459).V(0))
        ' Split headings are forced off here, so BuildTable sets HeaderFlag to 0 when it runs
        ' after this method.
        _crossTab.SplitColumnHeadings = 0
		
    End Sub


End Class

'End of Namespace
End Namespace
