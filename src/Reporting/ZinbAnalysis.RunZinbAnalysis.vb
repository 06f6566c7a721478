' Reads analysis settings from a shared panel-object array, validates them, fits two sub-models
' held in ZINBSum.Models(0) and Models(1), and writes the report and plots. Settings flow from
' _panelObjects into ZINBSum, then through ConfigureModel, PrepareModelData, label building and
' FitZinbModel, in that order. Each of those stages can set FormError, which jumps to L3 and stops
' the run. The optional Write* sections and the BuildPlotParams calls come next, gated by panel
' flags. SyncState then turns the plots collected in the Wmf slots into sections, and the method
' closes with the report header and settings report.
Option Strict Off
Option Explicit On
Namespace Reporting
Partial Friend NotInheritable Class ZinbAnalysis
	''' <summary>
	''' The panel array and form are kept in fields, so the helper methods called below read the
	''' same objects that this method reads.
	''' </summary>
	Friend Sub RunZinbAnalysis(ByRef procId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
		Dim Alp As Double
		Dim Lag As Integer
		Dim ArrayName As ZENDEZO.ZINBSubModelType
		Dim Wmf As RegressionModule.WmfNameType
		Dim ZINBSum As ZENDEZO.ZINBRegSumType
		Dim HpContext As Integer = 386
		Dim NumVarArray As Integer
		Dim i As Integer
		Dim VarId As Integer
		Dim CntNo As Integer
		Dim MdlNo As Integer
		Dim CovNoVar As Integer
		Dim ZGrpNoVar As Integer
		Dim Idx As Integer
		' Bounds of 0 to 1 give the two sub-model slots that the ConfigureModel loop fills.
		ReDim ZINBSum.Models(1)
		_panelObjects = panelObjects
		_notesForm = panelForm
		AutoReportModule.InitRuler(_outputDocument.TitleRuler)
		ReDim _rulers(14)
		ReDim _sectionLists(1)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		GlobalSettings.UpdateErrorCode = 0
		ReDim _warningLines(4)
		' After this point any runtime error jumps to L2, which shows a generic message and
		' resumes at L1 so the cursor and output view are restored.
		On Error GoTo L2
		InitCaptions()
		' Lag serves only as the third argument of each ParseDouble call and is not read anywhere
		' else here.
		SpecialFunctions.ParseDouble(_panelObjects(13).V(0), ZINBSum.SSMaxR2, Lag)
		ZINBSum.AlphaDispFlag = CInt(_panelObjects(61).V(0))
		' AlphaDisp is parsed only when the flag equals 1; otherwise it keeps whatever value
		' ZINBSum already holds.
		If ZINBSum.AlphaDispFlag = 1 Then
			SpecialFunctions.ParseDouble(_panelObjects(62).V(0), ZINBSum.AlphaDisp, Lag)
		End If
		ZINBSum.SSMaxVars = CInt(SpecialFunctions.ToDouble2(_panelObjects(12).V(0)))
		ZINBSum.SkipChars = CInt(SpecialFunctions.ToDouble2(_panelObjects(188).V(0)))
		ZINBSum.ResType = CInt(_panelObjects(16).V(0))
		' Codes 1 to 4 pair SSType 1 or 2 with Hierarchical 1 for codes 1 and 2, or 0 for codes 3
		' and 4. For example, code 3 gives SSType 1 and Hierarchical 0, and any other code sets
		' both to 0.
		Select Case _panelObjects(11).V(0)
			Case 1
				ZINBSum.SSType = 1
				ZINBSum.Hierarchical = 1
			Case 2
				ZINBSum.SSType = 2
				ZINBSum.Hierarchical = 1
			Case 3
				ZINBSum.SSType = 1
				ZINBSum.Hierarchical = 0
			Case 4
				ZINBSum.SSType = 2
				ZINBSum.Hierarchical = 0
			Case Else
				ZINBSum.SSType = 0
				ZINBSum.Hierarchical = 0
		End Select
		_displayFlags = CInt(_panelObjects(15).V(0))
		' The panel value is inverted: 1 becomes 0 and anything else becomes 2, and that result
		' picks the zero-setting mask below.
		If _displayFlags = 1 Then _displayFlags = 0 Else _displayFlags = 2
		NumVarArray = 15
		ReDim _formatMasks(NumVarArray)
		' Each pass reads a three-character slice of the stored string as a panel index: i=1 uses
		' characters 1-3, i=2 uses 4-6, and i=15 uses 43-45. A panel value n>0 builds a mask with
		' n-1 as its first argument.
		For i = 1 To NumVarArray
			VarId = CInt(Val(Mid(StringTable.ReadString(1112204), 1 + ((i - 1) * 3), 3)))
			Dim Tmp1 As Integer = CInt(_panelObjects(VarId).V(0))
			Select Case Tmp1
				Case 0
					If _displayFlags = 2 Then
						_formatMasks(i) = StringTable.ReadString(181898)
					Else
						_formatMasks(i) = StringTable.ReadString(978404)
					End If
				Case Else
					_formatMasks(i) = CurveFitting.BuildNumberMask(Tmp1 - 1, 20, True)
			End Select
		Next i
		' BuildSequence parses the text into ECnt and returns the count, which is capped at 5; Int
		' then floors each entry, so 2.7 becomes 2 and -1.5 becomes -2.
		ZINBSum.NumECnts = SeriesModule.BuildSequence(0, CStr(_panelObjects(18).V(0)), ZINBSum.ECnt, 0, 1.7E+308)
		If ZINBSum.NumECnts > 5 Then ZINBSum.NumECnts = 5
		For CntNo = 1 To ZINBSum.NumECnts
			ZINBSum.ECnt(CntNo) = Int(ZINBSum.ECnt(CntNo))
		Next CntNo
		SpecialFunctions.ParseDouble(_panelObjects(17).V(0), ZINBSum.Exposure, Lag)
		' The sign is dropped, so an exposure of -3 is used as 3.
		ZINBSum.Exposure = Math.Abs(ZINBSum.Exposure)
		SpecialFunctions.ParseDouble(_panelObjects(9).V(0), ZINBSum.MinBetaChange, Lag)
		ZINBSum.PhiFlag = CInt(_panelObjects(7).V(0))
		SpecialFunctions.ParseDouble(_panelObjects(5).V(0), Alp, Lag)
		' The level may be given as a fraction or a percentage. 0.05 becomes 95 and 95 stays 95,
		' and both give Alpha 0.05 on the next line. Exactly 1 fails the first test and is kept as
		' 1, giving Alpha 0.99, while values of 0 or less, or 100 or more, abort.
		If Alp > 0 And Alp < 1 Then
			Alp = 100 * (1 - Alp)
		ElseIf Alp > 0 And Alp < 100 Then
			'Do Nothing
		Else
			ZINBSum.FormError = StringTable.ReadString(1112295)
			GoTo L3
		End If
		ZINBSum.Alpha = 1 - Alp / 100
		' Taking the absolute value keeps ZAlpha positive whichever tail the quantile at Alpha/2
		' falls in; CcStr turns Alpha back into a percentage, so 0.05 becomes 95.
		ZINBSum.ZAlpha = Math.Abs(DistributionFunctions.NormalQuantile(ZINBSum.Alpha / 2))
		ZINBSum.CcStr = ListSamples.FormatNumberValue(100 * (1 - ZINBSum.Alpha), StringTable.ReadString(181898))
		ZINBSum.MaxIterations = CDbl(_panelObjects(10).V(0))
		' Counts below 1 fall back to 10 rather than 1, and counts above 1000 are capped, so 0
		' gives 10 and 5000 gives 1000.
		If ZINBSum.MaxIterations < 1 Then ZINBSum.MaxIterations = 10
		If ZINBSum.MaxIterations > 1000 Then ZINBSum.MaxIterations = 1000
		' The first sub-model error stops the loop, so Models(1) is not configured when Models(0)
		' fails.
		For MdlNo = 0 To 1
			ModelSetup2.ConfigureModel(MdlNo, ZINBSum.Models(MdlNo), _panelObjects)
			If Len(ZINBSum.Models(MdlNo).FormError) > 0 Then
				ZINBSum.FormError = ZINBSum.Models(MdlNo).FormError
				GoTo L3
			End If
		Next MdlNo
		_observationCount = ProcDataHelpers.GetNonEmptyRowCount()
		' With fewer than two non-empty rows the run stops before any document state is reset.
		If _observationCount < 2 Then
			ZINBSum.FormError = StringTable.ReadString(969142)
			GoTo L3
		End If
		ChartHelpers.PollForCancel()
		AutoReportModule.ResetDocumentState(_outputDocument)
		' The array is shared with the caller, so these two panel entries are cleared there as
		' well.
		_panelObjects(197).V(0) = 0
		_panelObjects(198).V(0) = 0
		If (ZINBSum.SSType = 0) And ((_panelObjects(197).V(0) = 1) Or (_panelObjects(198).V(0) = 1)) Then
			_lineNumber = 1
		Else
			_lineNumber = 0
		End If
		LoadRulerTables()
		ChartHelpers.PollForCancel()
		StyleMapper.AppendLine(_notesForm.RichTextBox_Notes, StringTable.ReadString(878049))
		PrepareModelData(ZINBSum, ArrayName)
		' PrepareModelData fills ArrayName and reports problems only through FormError, so this
		' check must come straight after it.
		If Len(ZINBSum.FormError) > 0 Then GoTo L3
		' Each sub-model gets its own label prefix, which keeps their terms apart wherever both
		' appear together.
		ModelSetup2.BuildLabels(ZINBSum.Models(0).NoInt, ZINBSum.Models(0).YPos, ZINBSum.Models(0).NumNXVars, ZINBSum.Models(0))
		For i = 1 To ZINBSum.Models(0).NumXs
			ZINBSum.Models(0).df(i).Label = StringTable.ReadString(1411887) & ZINBSum.Models(0).df(i).Label
		Next i
		ModelSetup2.BuildLabels(ZINBSum.Models(1).NoInt, ZINBSum.Models(1).YPos, ZINBSum.Models(1).NumNXVars, ZINBSum.Models(1))
		For i = 1 To ZINBSum.Models(1).NumXs
			ZINBSum.Models(1).df(i).Label = StringTable.ReadString(1411894) & ZINBSum.Models(1).df(i).Label
		Next i
		FitZinbModel(ZINBSum, ArrayName)
		' A fitting error aborts before any title or section is written.
		If Len(ZINBSum.FormError) > 0 Then GoTo L3
		StyleMapper.AppendLine(_notesForm.RichTextBox_Notes, StringTable.ReadString(835070))
		_outputDocument.Ptt.Title = StringTable.ReadString(1411901)
		_outputDocument.Ptt.Line1a = StringTable.ReadString(838095)
		_outputDocument.Ptt.Line1b = ZINBSum.Models(0).YName
		If ZINBSum.Models(0).FVarNo > 0 Then
			_outputDocument.Ptt.Line2a = StringTable.ReadString(568275)
			_outputDocument.Ptt.Line2b = ZINBSum.Models(0).FName
		Else
			' Both halves are blanked when no FVarNo is set, so no text from an earlier run can
			' remain in the title block.
			_outputDocument.Ptt.Line2a = "" : _outputDocument.Ptt.Line2b = ""
		End If
		_outputDocument.Ptt.Line3a = "" : _outputDocument.Ptt.Line3b = ""
		GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
		' Each section is written only when its panel flag is nonzero; WriteDetailRows is the one
		' call that always runs.
		If _panelObjects(196).V(0) <> 0 Then WriteFitSummary(ZINBSum, ArrayName)
		If _panelObjects(19).V(0) <> 0 Then WriteVariableSummary(ZINBSum)
		If _panelObjects(23).V(0) <> 0 Then WriteZeroCoefficients(ZINBSum, ArrayName)
		If _panelObjects(25).V(0) <> 0 Then WriteEquations(ZINBSum, ArrayName)
		If _panelObjects(24).V(0) <> 0 Then WriteCountCoefficients(ZINBSum, ArrayName)
		WriteDetailRows(ZINBSum, ArrayName)
		If _panelObjects(26).V(0) <> 0 Then WriteCoefficients(ZINBSum)
		If _panelObjects(27).V(0) <> 0 Then WriteObservationTable(ZINBSum, ArrayName)
		If _panelObjects(29).V(0) <> 0 Then WriteExpectedCounts(ZINBSum, ArrayName)
		'
		_maxIterations = 0
		' The fifth BuildPlotParams argument below matches the slot later checked: 6 and 7 for the
		' first per-variable set of each sub-model, 3, 4 and 1 for single plots, and 5 and 8 for
		' the second per-variable set.
		Wmf.AllocateWmfNames(8)
		If _panelObjects(37).V(0) <> 0 Then
			CovNoVar = ZINBSum.Models(0).NumXs
			ZGrpNoVar = ZINBSum.Models(1).NumXs
			For VarId = 1 To ZINBSum.Models(0).NumXs
				StyleMapper.AppendLine(_notesForm.RichTextBox_Notes, StringTable.ReadString(1112626) & CStr(VarId))
				' With an intercept, VarId 1 gets a progress line but no plot. For example, NumXs
				' 4 plots variables 2, 3 and 4.
				If (ZINBSum.Models(0).Intercept <> 0) And (VarId = 1) Then GoTo 2
				ChartHelpers.PollForCancel()
				Idx = VarId - ZINBSum.Models(0).Intercept
				BuildPlotParams(ZINBSum, ArrayName, VarId, 6, 178, 179, 14, Wmf)
2:
			Next VarId
			For VarId = 1 To ZINBSum.Models(1).NumXs
				StyleMapper.AppendLine(_notesForm.RichTextBox_Notes, StringTable.ReadString(1412000) & CStr(VarId))
				If (ZINBSum.Models(1).Intercept <> 0) And (VarId = 1) Then GoTo 3
				ChartHelpers.PollForCancel()
				Idx = VarId - ZINBSum.Models(1).Intercept
				BuildPlotParams(ZINBSum, ArrayName, VarId, 7, 178, 179, 14, Wmf)
3:
			Next VarId
		End If
		If _panelObjects(33).V(0) <> 0 Then
			StyleMapper.AppendLine(_notesForm.RichTextBox_Notes, StringTable.ReadString(1112673))
			BuildPlotParams(ZINBSum, ArrayName, 0, 3, 243, 244, 14, Wmf)
		End If
		If _panelObjects(32).V(0) <> 0 Then
			StyleMapper.AppendLine(_notesForm.RichTextBox_Notes, StringTable.ReadString(1112720))
			BuildPlotParams(ZINBSum, ArrayName, 0, 4, 114, 115, 14, Wmf)
		End If
		If _panelObjects(35).V(0) <> 0 Then
			StyleMapper.AppendLine(_notesForm.RichTextBox_Notes, StringTable.ReadString(1112773))
			BuildPlotParams(ZINBSum, ArrayName, 0, 1, 64, 65, 14, Wmf)
		End If
		If _panelObjects(34).V(0) <> 0 Then
			For VarId = 1 To ZINBSum.Models(0).NumXs
				StyleMapper.AppendLine(_notesForm.RichTextBox_Notes, StringTable.ReadString(1115363) & CStr(VarId))
				If (ZINBSum.Models(0).Intercept <> 0) And (VarId = 1) Then GoTo 4
				ChartHelpers.PollForCancel()
				Idx = VarId - ZINBSum.Models(0).Intercept
				BuildPlotParams(ZINBSum, ArrayName, VarId, 5, 255, 256, 14, Wmf)
4:
			Next VarId
			For VarId = 1 To ZINBSum.Models(1).NumXs
				StyleMapper.AppendLine(_notesForm.RichTextBox_Notes, StringTable.ReadString(1412047) & CStr(VarId))
				If (ZINBSum.Models(1).Intercept <> 0) And (VarId = 1) Then GoTo 5
				ChartHelpers.PollForCancel()
				Idx = VarId - ZINBSum.Models(1).Intercept
				BuildPlotParams(ZINBSum, ArrayName, VarId, 8, 255, 256, 14, Wmf)
5:
			Next VarId
		End If
		'
		If Wmf.Wmf(6).NumPlots > 0 Then
			_outputDocument.FirstSectionTitle = 1
			AutoReportModule.SyncState(Wmf.Wmf(6).NumPlots, StringTable.ReadString(1112875), 13, 13, 3, Wmf.Wmf(6).WmfName, _sectionCount, _outputHeaders, _rulers, _sectionLists, _outputDocument)
		End If
		If Wmf.Wmf(7).NumPlots > 0 Then
			_outputDocument.FirstSectionTitle = 1
			AutoReportModule.SyncState(Wmf.Wmf(7).NumPlots, StringTable.ReadString(1412094), 13, 13, 3, Wmf.Wmf(7).WmfName, _sectionCount, _outputHeaders, _rulers, _sectionLists, _outputDocument)
		End If
		If Wmf.Wmf(3).NumPlots > 0 Then
			_outputDocument.FirstSectionTitle = 1
			AutoReportModule.SyncState(Wmf.Wmf(3).NumPlots, StringTable.ReadString(1112932), 13, 13, 3, Wmf.Wmf(3).WmfName, _sectionCount, _outputHeaders, _rulers, _sectionLists, _outputDocument)
		End If
		If Wmf.Wmf(4).NumPlots > 0 Then
			_outputDocument.FirstSectionTitle = 1
			AutoReportModule.SyncState(Wmf.Wmf(4).NumPlots, StringTable.ReadString(1112971), 13, 13, 3, Wmf.Wmf(4).WmfName, _sectionCount, _outputHeaders, _rulers, _sectionLists, _outputDocument)
		End If
		If Wmf.Wmf(5).NumPlots > 0 Then
			_outputDocument.FirstSectionTitle = 1
			AutoReportModule.SyncState(Wmf.Wmf(5).NumPlots, StringTable.ReadString(1113044), 13, 13, 3, Wmf.Wmf(5).WmfName, _sectionCount, _outputHeaders, _rulers, _sectionLists, _outputDocument)
		End If
		If Wmf.Wmf(8).NumPlots > 0 Then
			_outputDocument.FirstSectionTitle = 1
			AutoReportModule.SyncState(Wmf.Wmf(8).NumPlots, StringTable.ReadString(1412151), 13, 13, 3, Wmf.Wmf(8).WmfName, _sectionCount, _outputHeaders, _rulers, _sectionLists, _outputDocument)
		End If
		If Wmf.Wmf(1).NumPlots > 0 Then
			_outputDocument.FirstSectionTitle = 1
			AutoReportModule.SyncState(Wmf.Wmf(1).NumPlots, StringTable.ReadString(1113089), 13, 13, 3, Wmf.Wmf(1).WmfName, _sectionCount, _outputHeaders, _rulers, _sectionLists, _outputDocument)
		End If
		' The header and settings report come after all sections have been synced.
		ProcDataHelpers.WriteReportHeader(_notesForm, _outputDocument, "")
		_notesForm.BuildProcSettingsReport(1, _outputDocument)
' Shared exit for the normal path and for the L2 error path.
L1:
		AutoReportModule.RestoreOutputView(True)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
' The cursor is reset before the message box, and Resume L1 clears the error state before the
' common exit runs.
L2:
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		SeriesModule.ShowErrorMessage()
		Resume L1
' Validation exit, reached with FormError set; it shows that message and ends without calling
' RestoreOutputView.
L3:
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		SeriesModule.ShowFatalMessage(ZINBSum.FormError)
	End Sub
End Class
End Namespace
