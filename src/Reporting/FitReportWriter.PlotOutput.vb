' Builds histogram plots and output columns for a curve fit, one group at a time.
' BuildSeriesLabels plots the current group (_groupIndex): one histogram per parameter, then two
' per X value. All three loops share _labelBuffer and _bufferPosition. ConfigureOutput sets the
' labels and formulas of the shared procedure data storage. PlotPredictions writes to that storage
' only while it is active.
Namespace Reporting
Friend NotInheritable Partial Class FitReportWriter
    Private Sub BuildSeriesLabels() 'Generates the Crossover report lines
		'Do not use RENLEVO function SetLine, SetLine will work
		'but you cannot easily access the individual values.
		Dim GVarValue As String 'Value at which BT is computed
		Dim Ind As String 'Index value
		Dim Js, J, I As Integer 'Indices
		' ReDim without Preserve clears the buffer, and the position is reset, so labels from an
		' earlier call are not reused.
		ReDim _labelBuffer(4)
		'Initialize the buffer index
		_bufferPosition = 0
		'
		'Assign variables for tables
		If (_fitSettings.NGrps > 1) Then
			GVarValue = StringTable.ReadString(49839) _
								& _fitSettings.GVarName & StringTable.ReadString(566560) _
								& _groups(_groupIndex).GroupLabel _
								& StringTable.ReadString(37224)
		Else
			GVarValue = ""
		End If
		'
		'Cycle thru all X, B values
		'
		For J = 1 To _groups(_groupIndex).NumParms
			_currentLabel = StringTable.ReadString(951056) & _groups(_groupIndex).BName(J)
			' Ind is set back to empty before each call, so no value from the previous plot is
			' passed on.
			Ind = ""
			PlotRenderer2.ShowHistogram(Ind, _panelObjects(51).V(0), CInt(_panelObjects(52).V(0)), _panelObjects(51).PlotSubType, _bufferPosition, _labelBuffer, _groups(_groupIndex).BT.Nb, _groups(_groupIndex).BT.MRB.B(J).X, StringTable.ReadString(39448), _currentLabel & GVarValue, _panelForm, 0)
		Next J
		For J = 1 To _groups(_groupIndex).BT.NXVals
			' This loop plots the YCL series and the next loop plots the YPL series. Their labels
			' differ only in the middle string.
			_currentLabel = StringTable.ReadString(951083) & GlobalSettings.ColumnNames(_fitSettings.YVar) & StringTable.ReadString(951130) & GlobalSettings.ColumnNames(_fitSettings.XVar) & StringTable.ReadString(566560) & CStr(ListSamples.FormatNumberValue(_groups(_groupIndex).BT.XVals(J), _fitSettings.FmtX))
			Ind = ""
			PlotRenderer2.ShowHistogram(Ind, _panelObjects(51).V(0), CInt(_panelObjects(52).V(0)), _panelObjects(51).PlotSubType, _bufferPosition, _labelBuffer, _groups(_groupIndex).BT.Nb, _groups(_groupIndex).BT.MRB.YCL(J).X, StringTable.ReadString(39448), _currentLabel & GVarValue, _panelForm, 0)
		Next J
		For J = 1 To _groups(_groupIndex).BT.NXVals
			_currentLabel = StringTable.ReadString(951083) & GlobalSettings.ColumnNames(_fitSettings.YVar) & StringTable.ReadString(951153) & GlobalSettings.ColumnNames(_fitSettings.XVar) & StringTable.ReadString(566560) & CStr(ListSamples.FormatNumberValue(_groups(_groupIndex).BT.XVals(J), _fitSettings.FmtX))
			Ind = ""
			PlotRenderer2.ShowHistogram(Ind, _panelObjects(51).V(0), CInt(_panelObjects(52).V(0)), _panelObjects(51).PlotSubType, _bufferPosition, _labelBuffer, _groups(_groupIndex).BT.Nb, _groups(_groupIndex).BT.MRB.YPL(J).X, StringTable.ReadString(39448), _currentLabel & GVarValue, _panelForm, 0)
		Next J
	End Sub
	''' <summary>
	''' Each observation's prediction is written to its own data row (.Row). Item numbers 1 to 4 map
	''' to Yhat, LCL, UCL and Resid.
	''' </summary>
	Private Sub PlotPredictions(ByVal Grp As Integer) 'Stores the residuals and predicted values from design matrix
		Dim PredVal As RegressionModule.PredValueType 'Predicted results
		Dim CC, I As Integer 'Indices
		' If storage is inactive, nothing is computed.
		If (GlobalSettings.CurrentProcDataStorage.Active = False) Then
			Exit Sub
		End If
		'
		'Cycle thru observations
		'
		For CC = 1 To _groups(Grp).NumObs
			With _groups(Grp).D(CC)
				Call CurveModels.ComputePrediction(CC, _fitSettings, _groups(Grp), PredVal)
				'
				'Assign to matrix
				'
				For I = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
					' Inactive items are skipped, and item numbers above 4 match no case, so they
					' are never written.
					If (GlobalSettings.CurrentProcDataStorage.ItemIsActive(I) = True) Then
						Select Case I
							Case 1
								Call ProcDataHelpers.StoreDouble(PredVal.Yhat, .Row, I, 0)
							Case 2
								Call ProcDataHelpers.StoreDouble(PredVal.LCL, .Row, I, 0)
							Case 3
								Call ProcDataHelpers.StoreDouble(PredVal.UCL, .Row, I, 0)
							Case 4
								Call ProcDataHelpers.StoreDouble(PredVal.Resid, .Row, I, 0)
						End Select
					End If
				Next I
			End With
		Next CC
		' The cancel check runs once, after every observation has been stored.
		Call ChartHelpers.PollForCancel()
		Exit Sub
	End Sub
	Private Sub ConfigureOutput()
		Dim GLab As String 'Used to compose column labels
		Dim ColLabels(4), Formula(4) As String 'Temporary column labels and formulas
		'
    	'Column Labels
    	GLab = If(_fitSettings.GVar <= 0, "", StringTable.ReadString(536190) & ProcDataHelpers.FormatValueLabel(0, 0, 0, _fitSettings.GVar))
    	Formula(1) = _panelObjects(150).LblCaptionOut & GLab
    	ColLabels(2) = StringTable.ReadString(935436)
    	Formula(2) = _panelObjects(151).LblCaptionOut & GLab
    	ColLabels(3) = StringTable.ReadString(935471)
    	Formula(3) = _panelObjects(152).LblCaptionOut & GLab
    	Formula(4) = _panelObjects(153).LblCaptionOut & GLab
    	' The ids 150–153 are the same panel objects whose captions build Formula(1) to
    	' Formula(4).
    	Call GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {150, 151, 152, 153}, Nothing, 1, "", "", 154, 155, 156, 157, 158, 159, 160, 161, ColLabels, Formula, Nothing, _panelObjects, "")

    	'
    	'Save Error Message
    	If (GlobalSettings.CurrentProcDataStorage.FormError <> "") Then
    		_fitSettings.FormError = GlobalSettings.CurrentProcDataStorage.FormError
    	End If
    End Sub
End Class
End Namespace
