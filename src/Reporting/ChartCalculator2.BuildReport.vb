' Builds the chart report and writes it into the notes rich text box, driven by the report mode.
' In mode 2 it first plots the pooled X-bar and range charts if they are enabled, then emits one
' pooled section through AutoReportModule.SyncState. It then loops over each data set. Mode 1
' writes chart limits for each set. Mode 2 emits a per-set section and exception notes. Shared
' fields such as _minSampleSize, _formatString and _headerInfo are assigned before each call that
' follows them.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class ChartCalculator2
#Region "Variables"

#End Region

	Private Sub BuildReport()

		GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
		StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(33))
		StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(46))

		'plot pooled data first 
		If (_reportMode = 2) Then
			If (_chartParams.ShowXBARplot) Then
				' Each pooled plot is preceded by setting the minimum sample size to 1, and it
				' stays 1 for the pooled section below.
				_minSampleSize = 1
				Call BuildXBarChart()
			End If
			If (_chartParams.ShowRplot) Then
				_minSampleSize = 1
				Call BuildRangeChart()
			End If
			_minSampleSize = 1
			'Print parameter values and plot pooled data
			If (_pointCounts(1) > 0) Then
				StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(138))
				_headerInfo.PictureSizeFlag = 1
				If (_chartParams.InputType = 1) Then
					If (_chartParams.CalcRows.RowKeepMethod = 0) Then
						' The caption is made of text, the first row, text and the last row. When
						' RowKeepMethod is nonzero, the output file name is appended as well.
						_caption = StringTable.ReadString(1018398) & _chartParams.ChartRows.First & StringTable.ReadString(946523) & _chartParams.ChartRows.Last
					Else
						_caption = StringTable.ReadString(1018398) & _chartParams.ChartRows.First & StringTable.ReadString(946523) & _chartParams.ChartRows.Last & _outputFileName
					End If
				Else
					_caption = _outputFileName
				End If
				_headerInfo.FirstSectionTitle = 1
				' The pooled point count is passed as the item count, with _labels as titles and
				' message indices 129 and 130.
				AutoReportModule.SyncState(_pointCounts(1), (_messages(129) + _caption), 129, 130, 7, _labels, _rulerIndex2, _messages, _rulers, _sectionItems, _headerInfo)

			End If

		End If

		'resume with individual data sets

		For _chartIndex = 1 To _maxSampleSize
			' _chartIndex is 1-based and runs up to _maxSampleSize. If that is below 1, the loop
			' body never runs.
			If (_reportMode = 1) Then
				If (_chartParams.InputType = 1) Then
					If (_chartParams.CalcRows.RowKeepMethod = 0) Then
						_formatString = StringTable.ReadString(1018398) & _chartParams.CalcRows.rFirst(_chartIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(_chartIndex)
					Else
						_formatString = StringTable.ReadString(1018398) & _chartParams.CalcRows.rFirst(_chartIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(_chartIndex) & _outputFileName
					End If
				ElseIf (_chartParams.StageType = 1) Then
					' For stage type 1, the set index is appended. For example, chart 3 gives the
					' file name, a text, then "3".
					_formatString = _outputFileName & StringTable.ReadString(946955) & _chartIndex
				Else
					_formatString = _outputFileName
				End If
				' Limits are written only when _sectionHeight is nonzero.
				If (_sectionHeight <> 0) Then
					WriteChartLimits()
				End If
			End If

			' Individual sets use a minimum sample size of 2 in both modes, reset on every pass.
			_minSampleSize = 2
			If (_reportMode = 2) Then
				If (_chartParams.InputType = 1) Then
					If (_chartParams.CalcRows.RowKeepMethod = 0) Then
						_formatString = StringTable.ReadString(1018398) & _chartParams.CalcRows.rFirst(_chartIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(_chartIndex)
					Else
						_formatString = StringTable.ReadString(1018398) & _chartParams.CalcRows.rFirst(_chartIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(_chartIndex) & _outputFileName
					End If
				ElseIf (_chartParams.StageType = 1) Then
					_formatString = _outputFileName & StringTable.ReadString(946955) & _chartIndex
				Else
					_formatString = _outputFileName
				End If
				'Print parameter values and plot individual data sets
				If (_pointCounts(2) > 0) Then
					StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(138))
					_headerInfo.PictureSizeFlag = 1
					Dim setTitles(1) As String

					' Only sets up to _pointCounts(2) get a section. With a count of 2 and
					' _maxSampleSize 4, sets 3 and 4 are skipped.
					If (_pointCounts(2) >= _chartIndex) Then
						setTitles(1) = _rowTitles(_chartIndex)
						_headerInfo.FirstSectionTitle = 1
						' Emits one item whose title sits at index 1 of setTitles.
						AutoReportModule.SyncState(1, (_messages(131) + _formatString), 131, 132, 7, setTitles, _rulerIndex2, _messages, _rulers, _sectionItems, _headerInfo)
					End If
				End If
				If (_sectionStartIndex <> 0) Then
					WriteExceptionNotes()
				End If
			End If
		Next _chartIndex
	End Sub
End Class
End Namespace
