' Writes one variable's rows for a confidence-limit report section, choosing the variable by
' index. The first row that qualifies emits a title and two header rows. Each row from Delay+1 to
' Mode then has its values formatted into _rowValues and appended. Footer notes and a
' keep-together layout follow.
Namespace Reporting

	Friend NotInheritable Partial Class ConfidenceLimitCalculator

		'Variables

		Private Sub WriteVariableRows(ByVal index As Integer)
			_headerState = 0
			Dim title As String = ""
			Dim row As Integer
			Dim blankText As String, heading1 As String, heading2 As String, heading3 As String
			Dim variableLabel As String
			Dim lower1 As String, upper1 As String
			Dim label2 As String, lower2 As String, upper2 As String
			Dim label3 As String, lower3 As String, upper3 As String
			Dim noteText As String

			' If Delay is at least Mode the loop body never runs, so no header or rows are
			' written, but the footers and layout below still apply.
			For row = _options.Delay + 1 To _options.Mode
				' This test depends only on index, not on row, so either every row in the range is
				' written or none is.
				If _options.Indices(index) <> 0 Then
					If _headerState = 0 Then
						_headerState = 1
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(685718), 0, _writer)
						' With Decimals at most 1 the first column is titled with a fixed string;
						' otherwise it is titled with the display name of the factor at position
						' Periods.
						If _options.Decimals <= 1 Then
							title = StringTable.ReadString(145154)
						Else
							title = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
						End If
						blankText = ""
						heading1 = StringTable.ReadString(1223282)
						variableLabel = StringTable.ReadString(453503)
						lower1 = StringTable.ReadString(818300)
						upper1 = StringTable.ReadString(828110)
						heading2 = StringTable.ReadString(1223327)
						label2 = StringTable.ReadString(1223376)
						lower2 = StringTable.ReadString(818300)
						upper2 = StringTable.ReadString(828110)
						heading3 = StringTable.ReadString(1223383)
						label3 = StringTable.ReadString(1223438)
						lower3 = StringTable.ReadString(818300)
						upper3 = StringTable.ReadString(828110)
						If _options.Decimals <= 1 Then
							title = StringTable.ReadString(145154)
						Else
							title = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
						End If
						' The two header rows have ten cells each: the first places three group
						' headings over the blank cells, and the second holds the title and column
						' labels.
						AutoReportModule.InvokeWithArguments(blankText, 0, heading1, 0, blankText, 0, blankText, 0, heading2, 0, blankText, 0, blankText, 0, heading3, 0, blankText, 0, blankText, 0, _writer)
						AutoReportModule.InvokeWithArguments(title, 0, variableLabel, 0, lower1, 0, upper1, 0, label2, 0, lower2, 0, upper2, 0, label3, 0, lower3, 0, upper3, 0, _writer)
					End If
					' ReDim without Preserve gives each row a fresh 21-slot array, so no value
					' carries over from the previous row.
					ReDim _rowValues(20)
					With _rows(row)
						_rowValues(1) = .Description
						_rowValues(2) = _options.Keywords(index)
						' Slots 3 to 11 are three triples, each formatted in turn with Footer or
						' Code, then a fixed format, then Summary.
						_rowValues(3) = ListSamples.FormatNumberValue(.Members(index).Tilt, _options.Footer)
						_rowValues(4) = ListSamples.FormatNumberValue(.Members(index).Area, StringTable.ReadString(5922))
						_rowValues(5) = ListSamples.FormatNumberValue(.Members(index).Origin, _options.Summary)
						_rowValues(6) = ListSamples.FormatNumberValue(.Members(index).Elements(0).Curvature, _options.Code)
						_rowValues(7) = ListSamples.FormatNumberValue(.Members(index).Elements(0).Inertia, StringTable.ReadString(5922))
						_rowValues(8) = ListSamples.FormatNumberValue(.Members(index).Elements(0).Abscissa, _options.Summary)
						_rowValues(9) = ListSamples.FormatNumberValue(.Members(index).Elements(0).Energy, _options.Code)
						_rowValues(10) = ListSamples.FormatNumberValue(.Members(index).Elements(0).Depth, StringTable.ReadString(5922))
						_rowValues(11) = ListSamples.FormatNumberValue(.Members(index).Elements(0).Elevation, _options.Summary)
					End With
					' With Decimals above 1, an extra row goes before the last row only; for
					' example, Delay 0 and Mode 3 put it before row 3.
					If _options.Decimals > 1 And row = _options.Mode Then
						AutoReportModule.AppendRow(_writer)
					End If
					AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _rowValues(5), _options.Rows, _rowValues(6), _options.Rows, _rowValues(7), _options.Rows, _rowValues(8), _options.Rows, _rowValues(9), _options.Rows, _rowValues(10), _options.Rows, _rowValues(11), _options.Rows, _writer, "", 0)
				End If
			Next

			' The notes are added only when Sweeps is nonzero, and the first note is added only
			' when Decimals is above 1.
			If _options.Sweeps <> 0 Then
				noteText = ""
				If _options.Decimals > 1 Then
					noteText = StringTable.ReadString(1223447)
					AutoReportModule.AddFooterText(noteText, 0, _writer, 0)
				End If
				noteText = StringTable.ReadString(1223765)
				AutoReportModule.AddFooter2Text(noteText, 0, _writer, 0)
				noteText = StringTable.ReadString(1224231)
				AutoReportModule.AddFooter2Text(noteText, 0, _writer, 0)
				noteText = StringTable.ReadString(1224613)
				AutoReportModule.AddFooter2Text(noteText, 0, _writer, 0)
			End If

			' The layout is applied on every call, even when no rows were written.
			AutoReportModule.ApplyKeepTogetherLayout(_writer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub

	End Class
End Namespace
