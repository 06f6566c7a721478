' Lays out per-item value storage with column headings, fills that storage from each record's
' residual and hazard values, and writes a report table of the martingale-type residuals.
' SetupPanelLabels must run first: it initializes GlobalSettings.CurrentProcDataStorage, and
' ComputeResiduals does nothing unless that storage is Active. ComputeResiduals and WriteResults
' both walk _records from 1 to _dataSet.EventColumn and share the _rowIndex field as the current
' row. A value of -1.7E+308 is used throughout as a missing-value sentinel.
Namespace Reporting
	Partial Friend NotInheritable Class AnalysisState

		''' <summary>
		''' Builds the slot count for each of the 15 items and their heading strings, then hands
		''' both to InitializeStorage along with the item ids.
		''' </summary>
		Private Sub SetupPanelLabels()
			Dim Def(15) As Integer
			Dim ForVar As Integer
			Dim ColHead(15) As String
			Dim ColHead2(15) As String
			With _dataSet

				'Define the number of values per item
				For ForVar = 1 To 15
					' Items 12, 13 and 15 hold one slot per X; every other item holds one. With
					' NumXs = 3, Def(12), Def(13) and Def(15) are 3 and the rest are 1. Index 0 is
					' never set.
					Select Case ForVar
						Case 12, 13, 15
							Def(ForVar) = .ModelKind.NumXs
						Case Else
							Def(ForVar) = 1
					End Select
				Next ForVar

				'Set Titles
				For ForVar = 1 To .ModelKind.NumXs
					' Each pass appends one segment per X label. The headings start as Nothing,
					' which concatenates as empty text, so with NumXs = 2 each heading holds two
					' segments.
					ColHead(12) = ColHead(12) & StringTable.ReadString(989332) & .ModelKind.XLab(ForVar) & StringTable.ReadString(279731)
					ColHead2(12) = ColHead2(12) & PanelObjects(175).LblCaptionOut & StringTable.ReadString(437982) & .ModelKind.XLab(ForVar) & StringTable.ReadString(279731)
					ColHead(13) = ColHead(13) & StringTable.ReadString(989359) & .ModelKind.XLab(ForVar) & StringTable.ReadString(279731)
					ColHead2(13) = ColHead2(13) & PanelObjects(176).LblCaptionOut & StringTable.ReadString(437982) & .ModelKind.XLab(ForVar) & StringTable.ReadString(279731)
					ColHead(15) = ColHead(15) & StringTable.ReadString(989400) & .ModelKind.XLab(ForVar) & StringTable.ReadString(279731)
					ColHead2(15) = ColHead2(15) & PanelObjects(52).LblCaptionOut & StringTable.ReadString(437982) & .ModelKind.XLab(ForVar) & StringTable.ReadString(279731)
				Next ForVar

				'Initialize the storage
				GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {53, 54, 55, 56, 57, 58, 59, 171, 172, 173, 174, 175, 176, 177, 52}, Def, 1, "", "", 255, 256, 257, 258, 259, 260, 261, 262, ColHead, ColHead2, Nothing, PanelObjects, "")

				'See if there was an error
				If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
					' The storage error text is copied into the dataset Comment. When there is no
					' error, Comment is left unchanged.
					.Comment = GlobalSettings.CurrentProcDataStorage.FormError
				End If

			End With
		End Sub

		Private Sub ComputeResiduals()
			With _dataSet
				If GlobalSettings.CurrentProcDataStorage.Active Then
					'Fill in worksheet
					For SliceCount = 1 To .EventColumn
						' Polls for cancel on every 50th record, for example at 50 and 100.
						If SliceCount Mod 50 = 0 Then ChartHelpers.PollForCancel()

						With _records(SliceCount)
							_rowIndex = .Row
							' Records with a Row of 0 or less have no storage row and are skipped.
							If _rowIndex > 0 Then
								For PlotWidth = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
									If GlobalSettings.CurrentProcDataStorage.ItemIsActive(PlotWidth) Then
										Select Case PlotWidth
											Case 1
												' The last argument is the slot within the item, so
												' scalar items always use slot 0.
												ProcDataHelpers.StoreDouble(.Xb, _rowIndex, PlotWidth, 0)
											Case 2
												ProcDataHelpers.StoreDouble(.ExpXB, _rowIndex, PlotWidth, 0)
											Case 3
												ProcDataHelpers.StoreDouble(.ExpXBR, _rowIndex, PlotWidth, 0)
											Case 4
												ProcDataHelpers.StoreDouble(.H0, _rowIndex, PlotWidth, 0)
											Case 5
												'H0 * Exp(xb)
												If .H0 <> -1.7E+308 And .ExpXB <> -1.7E+308 Then
													LowerBound = .H0 * .ExpXB
												Else
													LowerBound = -1.7E+308
												End If
												ProcDataHelpers.StoreDouble(LowerBound, _rowIndex, PlotWidth, 0)
											Case 6
												ProcDataHelpers.StoreDouble(.S0, _rowIndex, PlotWidth, 0)
											Case 7
												'S0 ^ Exp(xb)
												If .H0 <> -1.7E+308 And .ExpXB <> -1.7E+308 Then
													LowerBound = -.H0 * .ExpXB
													' The exponent is capped below 690 so Math.Exp stays
													' inside Double range; at 690 or above, the sentinel
													' is stored. For example, H0 = 2 and ExpXB = 0.5
													' give -1, which is stored as about 0.3679.
													If LowerBound < 690 Then
														LowerBound = Math.Exp(LowerBound)
													Else
														LowerBound = -1.7E+308
													End If
												Else
													LowerBound = -1.7E+308
												End If
												ProcDataHelpers.StoreDouble(LowerBound, _rowIndex, PlotWidth, 0)
											Case 8
												ProcDataHelpers.StoreDouble(.ResidC, _rowIndex, PlotWidth, 0)
											Case 9
												ProcDataHelpers.StoreDouble(.ResidM, _rowIndex, PlotWidth, 0)
											Case 10
												ProcDataHelpers.StoreDouble(.ResidM0, _rowIndex, PlotWidth, 0)
											Case 11
												ProcDataHelpers.StoreDouble(.ResidD, _rowIndex, PlotWidth, 0)
											Case 12 'ResidualS
												' Per-X values are written only for Censor = 1
												' records; for other records these slots are not
												' written here. X number k goes to slot k - 1.
												If .Censor = 1 Then
													For FontSize = 1 To _dataSet.ModelKind.NumXs
														ProcDataHelpers.StoreDouble(.ResidS(FontSize), _rowIndex, PlotWidth, FontSize - 1)
													Next FontSize
												End If
											Case 13 'Residual SS
												If .Censor = 1 Then
													For FontSize = 1 To _dataSet.ModelKind.NumXs
														ProcDataHelpers.StoreDouble(.ResidSS(FontSize), _rowIndex, PlotWidth, FontSize - 1)
													Next FontSize
												End If
											Case 14
												ProcDataHelpers.StoreDouble(.Alpha, _rowIndex, PlotWidth, 0)
											Case 15 'Residual X
												' Unlike items 12 and 13, this item is written for
												' every record regardless of Censor.
												For FontSize = 1 To _dataSet.ModelKind.NumXs
													ProcDataHelpers.StoreDouble(.Xd(FontSize), _rowIndex, PlotWidth, FontSize - 1)
												Next FontSize
										End Select
									End If
								Next PlotWidth
							End If
						End With
					Next SliceCount
				End If
			End With
		End Sub

		''' <summary>
		''' Writes one report row per record, with the title and heading lines emitted just before
		''' the first row.
		''' </summary>
		Private Sub WriteResults()
			With _dataSet
				PageNumber = 0
				For BarCount = 1 To .EventColumn
					If BarCount Mod 10 = 0 Then ChartHelpers.PollForCancel()
					' When TimeColumn is 1, records print in stored sequence; otherwise each
					' record's Order value picks which record prints at that position.
					If .TimeColumn = 1 Then
						_rowIndex = BarCount
					Else
						_rowIndex = _records(BarCount).Order
					End If
					With _records(_rowIndex)
						ReDim _rowValues(7)
						_rowValues(1) = .Row
						' Rows with Censor = 0 get a marker appended to their row number.
						If .Censor = 0 Then _rowValues(1) = _rowValues(1) & StringTable.ReadString(393449)
						_rowValues(2) = ListSamples.FormatNumberValue(.Time, _formatStrings(8))
						_rowValues(3) = ListSamples.FormatNumberValue(.ResidM0, _formatStrings(2))
						' The gauge scales the absolute residual against ResidualRange, using a
						' width of 15. The gauge in column 6 scales against _model.MaxResidM
						' instead.
						_rowValues(4) = ListSamples.BuildBarGauge(Math.Abs(.ResidM0), _dataSet.ResidualRange, 15)
						_rowValues(5) = ListSamples.FormatNumberValue(.ResidM, _formatStrings(2))
						_rowValues(6) = ListSamples.BuildBarGauge(Math.Abs(.ResidM), _model.MaxResidM, 15)
						' PageNumber counts the rows written, so the header is written only while
						' it is still 0.
						If PageNumber = 0 Then
							With _panel
								StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(666608))
								AutoReportModule.SetReportTitleOnly(StringTable.ReadString(666608), 0, Document)
								AutoReportModule.ApplyRulerJustifications(_rulers(16), Document)
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(989405), 0, "", 0, "", 0, "", 0, Document)
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(989414), 0, "", 0, StringTable.ReadString(989414), 0, "", 0, Document)
								AutoReportModule.Invoke(StringTable.ReadString(525881), 0, _dataSet.Caption, 0, StringTable.ReadString(58383), 0, "", 0, StringTable.ReadString(58383), 0, "", 0, Document)
							End With
						End If
						AutoReportModule.AppendValues(_rowValues(1), ValuePrecision, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Document, "", 0)
						PageNumber = PageNumber + 1
					End With
				Next BarCount
				' Column spacing and layout are applied once, after all rows are written.
				AutoReportModule.SetDefaultColumnSpacings(New Integer() {3, 5}, Document)
				AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
			End With
		End Sub

	End Class
End Namespace
