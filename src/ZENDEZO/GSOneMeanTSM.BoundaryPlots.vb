Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM

#Region " GSOneMeanTSM - Plotting "

    ''' <summary>
    ''' Draws the look-by-look chart, with the look number on X and the observed statistic on Y.
    ''' Looks is the latest look with data, and its entry in _looks supplies the boundaries for
    ''' every plotted look.
    ''' </summary>
    Private Sub BuildBoundaryPlot(ByRef Looks As Integer)

        Dim NumStages As Integer	'number of points/looks to plot
        Dim Lmt As Integer			'index for the upper and lower limits
        Dim PlotNum As Integer		'index for the z values stored in panel array 

        'Check for valid plot parameters
        NumStages = _looks(0).NumStages
        ' A negative count exits before any setup. Zero runs the setup, but the loop and the
        ' output call are both skipped.
        If NumStages < 0 Then Exit Sub
        Dim PInParms As LegendStructures.SpInParmsType

		'Parameters used to call group sequential plot from here
		PInParms.CurveFitFlag = 3
		PInParms.Formtype = Enums._FormType.GrpSeqFrm
		PInParms.VariableLabels = VariableLabels

        'Select which panel index to use for this plot type
        Select Case _looks(0).GSDesign
            ' Each design from 1 to 9 maps to two panel entries. PlotNum holds the chart options
            ' and its V(0) goes to the output call, while Lmt's V(0) becomes EditInteractive. A
            ' design outside 1 to 9 leaves both at 0.
            Case 1 : PlotNum = 110 : Lmt = 111	 'bounded fuzzy symmetic test
            Case 2 : PlotNum = 240 : Lmt = 241 'bounded fuzzy positive test
            Case 3 : PlotNum = 242 : Lmt = 243 'bounded fuzzy negative test
            Case 4 : PlotNum = 244 : Lmt = 245 'Fuzzy Fan symmetic test
            Case 5 : PlotNum = 246 : Lmt = 247 'Fuzzy Fan positive test
            Case 6 : PlotNum = 248 : Lmt = 249 'Fuzzy Fan Negative test
            Case 7 : PlotNum = 250 : Lmt = 251 'Power Family symmetic test
            Case 8 : PlotNum = 252 : Lmt = 253 'Power Family positive test							
            Case 9 : PlotNum = 254 : Lmt = 255 'Power Family negative test							
        End Select

		PInParms.NumGroups = 1
		ReDim PInParms.GroupName(PInParms.NumGroups)
		PInParms.GroupName(1) = StringTable.ReadString(121486)
		PInParms.EditInteractive = CInt(PanelObjects(Lmt).V(0))
		PInParms.Overlay = 0
		PInParms.Labels.XVar = StringTable.ReadString(193426)
		PInParms.Labels.YVar = StringTable.ReadString(567907)
		PInParms.Labels.LabelT = StringTable.ReadString(567922)
		PInParms.DataLabelVar = 0
		PInParms.Labels.LabelX = PInParms.Labels.XVar
		PInParms.Labels.LabelY = PInParms.Labels.YVar
		PInParms.Labels.TextLabel1 = ""
		PInParms.OutMsg = PInParms.Labels.LabelT
		PInParms.Labels.LoadVariableInfo(0, 0, 0)

		'Copy basic user options information to the parameters used to create this plot
        PInParms.PlotSubType = PanelObjects(PlotNum).PlotSubType
        PInParms.ShowRadiusPct = PanelObjects(PlotNum).ShowRadiusPct
        PInParms.ShowAlpha = PanelObjects(PlotNum).ShowAlpha
        PInParms.ShowNoInt = PanelObjects(PlotNum).ShowNoInt

		Dim Plots() As LegendStructures.PlotArrayType		'store plot data points
		Dim I As Integer							'loop counters

		PInParms.NumRows = NumStages
		' Plots and GroupName are used from index 1, so entry 0 keeps its defaults.
		ReDim Plots(NumStages)

		'Copy the GS look options into the panel
		PInParms.GSParms = CType(GroupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
		PInParms.GSParms.GSPlotType = 1		'Indicate we are doing z-Curves

		PInParms.GSParms.CrossedEfficacy = 3                                                                                  'Set critical effiacy line to the upper boundary
		PInParms.GSParms.CrossedFutility = 2                                                                                  'Set critical futility line to the lower boundary
		PInParms.GSParms.GSDesign = _looks(0).GSDesign
		PInParms.GSParms.GSDirection = _looks(0).AlternativeHypo

		'Label for alternative boundaries
		ReDim PInParms.GSParms.OrigLabel(9)
		ReDim PInParms.GSParms.ActiveLabel(9)
		PInParms.GSParms.OrigLabel(1) = StringTable.ReadString(568043)
		PInParms.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
		PInParms.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
		PInParms.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
		PInParms.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
		PInParms.GSParms.OrigLabel(6) = StringTable.ReadString(568058)
		PInParms.GSParms.OrigLabel(7) = StringTable.ReadString(568097)
        ' Designs 1 and 4 replace label 2, and designs 4 and 7 replace label 4. This runs before
        ' BuildActiveLabels so the replaced text is in place when it is called.
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then PInParms.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then PInParms.GSParms.OrigLabel(4) = StringTable.ReadString(193836)

		PInParms.GSParms.BuildActiveLabels()

		' LineUpDown is sized 0 to 9 here, before SetLineUpDownFlags fills it.
		ReDim PInParms.GSParms.LineUpDown(9)
		SetLineUpDownFlags(PInParms)

		'The loop goes through the number of looks to get the appropriate Z and df corresponding to one column
		For I = 1 To NumStages

			'Set general parameters for Z-type OC plot
			With Plots(I)
				' Subjects, ZTypes and the _looks arrays are indexed up to NumStages, so each must
				' cover that range.
				.Text = Subjects(I).Row.ToString
				.W = 1.0#
				.F = 1.0#
				.X = I
				' Looks after the current one get -1.7E+308, the same marker used below for
				' missing boundaries, so they are shown as missing.
				If I <= Looks Then				'only values before the current Look are known
					.Y = _looks(I).Z
				Else
					.Y = -1.7E+308
				End If
				.Group = 1
				ReDim .GS(0)
				' The observed Z comes from each look's own entry, but all boundaries come from
				' _looks(Looks). For direction 1, efficacy uses the upper BE bound and futility
				' the lower BFE bound. Direction 0 swaps upper and lower.
				Select Case _looks(Looks).BE.TestDirection
					Case 1
						' Each boundary is converted with the degrees of freedom of its own look,
						' df(I), not those of the current look.
						.GS(0).Eff1 = ConvertZtoT(_looks(Looks).BE.HiBndZ(I), _looks(Looks).df(I))
                        .GS(0).Eff2 = ConvertZtoT(_looks(Looks).BH.LoBndZ(I), _looks(Looks).df(I))
                        .GS(0).Fut1 = ConvertZtoT(_looks(Looks).BFE.LoBndZ(I), _looks(Looks).df(I))
                        .GS(0).Fut2 = ConvertZtoT(_looks(Looks).BFH.HiBndZ(I), _looks(Looks).df(I))
					Case 0
                        .GS(0).Eff1 = ConvertZtoT(_looks(Looks).BE.LoBndZ(I), _looks(Looks).df(I))
                        .GS(0).Eff2 = ConvertZtoT(_looks(Looks).BH.HiBndZ(I), _looks(Looks).df(I))
                        .GS(0).Fut1 = ConvertZtoT(_looks(Looks).BFE.HiBndZ(I), _looks(Looks).df(I))
                        .GS(0).Fut2 = ConvertZtoT(_looks(Looks).BFH.LoBndZ(I), _looks(Looks).df(I))
				End Select
				' The sentinel is tested in both signs after conversion, so it is caught only in
				' the form ConvertZtoT returns. Either sign becomes -1.7E+308.
				If .GS(0).Fut1 = MissingValue Or .GS(0).Fut1 = -MissingValue Then .GS(0).Fut1 = -1.7E+308
				If .GS(0).Fut2 = MissingValue Or .GS(0).Fut2 = -MissingValue Then .GS(0).Fut2 = -1.7E+308
				If .GS(0).Eff1 = MissingValue Or .GS(0).Eff1 = -MissingValue Then .GS(0).Eff1 = -1.7E+308
				If .GS(0).Eff2 = MissingValue Or .GS(0).Eff2 = -MissingValue Then .GS(0).Eff2 = -1.7E+308
				.GS(0).Info = _looks(Looks).InfoVal(I)
				' With a single mean, N and N1 both take N1(I).
				.GS(0).N = _looks(Looks).N1(I)
				.GS(0).N1 = _looks(Looks).N1(I)
				.GS(0).N2 = _looks(Looks).N2(I)
				.GS(0).Look = I
                .GS(0).ZType = ZTypes(I)
			End With
		Next I

		'Create the plot if all conditions are passed
		If NumStages > 0 Then
			PInParms.NumRows = NumStages
			' The leading 1 matches GSPlotType 1 set above, and the sample-size chart passes 2.
			Call PlotFrameLayout.AppendOutputAndPlot(1, PInParms, Plots, GroupSequential.NumPlots1, GroupSequential.WmfName1, PanelObjects(PlotNum).V(0), Panel)
		End If

    End Sub

    ''' <summary>
    ''' Same chart as BuildBoundaryPlot, but X is the sample size at each look instead of the look
    ''' number, and GSPlotType is 2.
    ''' </summary>
    Private Sub BuildGroupSeqPlot(ByRef Looks As Integer)

        Dim PinParms As LegendStructures.SpInParmsType
        Dim I As Integer
        Dim PlotNum As Integer      'index for the z values stored in panel array 
        Dim UpLow As Integer        'index for the upper and lower limits
        Dim NumKLooks As Integer    'Number of looks to plot

		'Check for valid plot parameters
		NumKLooks = _looks(0).NumStages
		' Negative and zero counts are handled as in BuildBoundaryPlot.
		If NumKLooks < 0 Then Exit Sub

		'Parameters used to call group sequential plot from here
		PInParms.CurveFitFlag = 3
		PInParms.Formtype = Enums._FormType.GrpSeqFrm
		PInParms.VariableLabels = VariableLabels

        'Select which panel index to use for this plot type
        Select Case _looks(0).GSDesign
            ' Uses a separate block of panel entries, so this chart keeps options apart from the
            ' look-number chart.
            Case 1 : PlotNum = 164 : UpLow = 165	'bounded fuzzy symmetic test
            Case 2 : PlotNum = 260 : UpLow = 261  'bounded fuzzy positive test
            Case 3 : PlotNum = 262 : UpLow = 263 'bounded fuzzy negative test
            Case 4 : PlotNum = 264 : UpLow = 265 'Fuzzy Fan symmetic test
            Case 5 : PlotNum = 266 : UpLow = 267 'Fuzzy Fan positive test
            Case 6 : PlotNum = 268 : UpLow = 269 'Fuzzy Fan Negative test
            Case 7 : PlotNum = 270 : UpLow = 271 'Power Family symmetic test
            Case 8 : PlotNum = 272 : UpLow = 273 'Power Family positive test							
            Case 9 : PlotNum = 274 : UpLow = 275 'Power Family negative test							

        End Select

		PInParms.NumGroups = 1
		ReDim PInParms.GroupName(PInParms.NumGroups)
		PInParms.GroupName(1) = StringTable.ReadString(121486)
		PInParms.EditInteractive = CInt(PanelObjects(UpLow).V(0))
		PInParms.Overlay = 0
		PInParms.Labels.XVar = StringTable.ReadString(193410)
		PInParms.Labels.YVar = StringTable.ReadString(567907)
		PInParms.Labels.LabelT = StringTable.ReadString(567922)
		PInParms.DataLabelVar = 0
		PInParms.Labels.LabelX = PInParms.Labels.XVar
		PInParms.Labels.LabelY = PInParms.Labels.YVar
		PInParms.Labels.TextLabel1 = ""
		PInParms.OutMsg = PInParms.Labels.LabelT
		PInParms.Labels.LoadVariableInfo(0, 0, 0)

		Dim Plots() As LegendStructures.PlotArrayType

        PInParms.PlotSubType = PanelObjects(PlotNum).PlotSubType
        PInParms.ShowRadiusPct = PanelObjects(PlotNum).ShowRadiusPct
        PInParms.ShowAlpha = PanelObjects(PlotNum).ShowAlpha
        PInParms.ShowNoInt = PanelObjects(PlotNum).ShowNoInt

		'The loop goes through the number of looks to get the appropriate Z and df corresponding to one column
		PInParms.NumRows = NumKLooks
		ReDim Plots(NumKLooks)
		PInParms.GSParms = CType(GroupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
		PInParms.GSParms.GSPlotType = 2

		PInParms.GSParms.CrossedEfficacy = 3                                                                                  'Set critical effiacy line to the upper boundary
		PInParms.GSParms.CrossedFutility = 2                                                                                  'Set critical futility line to the lower boundary
		PInParms.GSParms.GSDesign = _looks(0).GSDesign
		PInParms.GSParms.GSDirection = _looks(0).AlternativeHypo

		'Label for alternative boundaries
		ReDim PInParms.GSParms.OrigLabel(9)
		ReDim PInParms.GSParms.ActiveLabel(9)
		PInParms.GSParms.OrigLabel(1) = StringTable.ReadString(568043)
		PInParms.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
		PInParms.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
		PInParms.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
		PInParms.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
		PInParms.GSParms.OrigLabel(6) = StringTable.ReadString(568058)
		PInParms.GSParms.OrigLabel(7) = StringTable.ReadString(568097)
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then PInParms.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then PInParms.GSParms.OrigLabel(4) = StringTable.ReadString(193836)

		PInParms.GSParms.BuildActiveLabels()

		ReDim PInParms.GSParms.LineUpDown(9)
		SetLineUpDownFlags(PInParms)

		For I = 1 To NumKLooks

			'Set general parameters for Z-Star type OC plot
			With Plots(I)
				.Text = Subjects(I).Row.ToString
				.W = 1.0#
				.F = 1.0#
				If I <= Looks Then									'only values before the current Look are known
					.Y = _looks(I).Z
				Else
					.Y = -1.7E+308
				End If
				.Group = 1
				ReDim .GS(0)
				Select Case _looks(Looks).BE.TestDirection
					Case 1
                        .GS(0).Eff1 = ConvertZtoT(_looks(Looks).BE.HiBndZ(I), _looks(Looks).df(I))
                        .GS(0).Eff2 = ConvertZtoT(_looks(Looks).BH.LoBndZ(I), _looks(Looks).df(I))
                        .GS(0).Fut1 = ConvertZtoT(_looks(Looks).BFE.LoBndZ(I), _looks(Looks).df(I))
                        .GS(0).Fut2 = ConvertZtoT(_looks(Looks).BFH.HiBndZ(I), _looks(Looks).df(I))
                    Case 0
                        .GS(0).Eff1 = ConvertZtoT(_looks(Looks).BE.LoBndZ(I), _looks(Looks).df(I))
                        .GS(0).Eff2 = ConvertZtoT(_looks(Looks).BH.HiBndZ(I), _looks(Looks).df(I))
                        .GS(0).Fut1 = ConvertZtoT(_looks(Looks).BFE.HiBndZ(I), _looks(Looks).df(I))
                        .GS(0).Fut2 = ConvertZtoT(_looks(Looks).BFH.LoBndZ(I), _looks(Looks).df(I))
                End Select
				If .GS(0).Fut1 = MissingValue Or .GS(0).Fut1 = -MissingValue Then .GS(0).Fut1 = -1.7E+308
				If .GS(0).Fut2 = MissingValue Or .GS(0).Fut2 = -MissingValue Then .GS(0).Fut2 = -1.7E+308
				If .GS(0).Eff1 = MissingValue Or .GS(0).Eff1 = -MissingValue Then .GS(0).Eff1 = -1.7E+308
				If .GS(0).Eff2 = MissingValue Or .GS(0).Eff2 = -MissingValue Then .GS(0).Eff2 = -1.7E+308
				.GS(0).Info = _looks(Looks).InfoVal(I)
				.GS(0).N = _looks(Looks).N1(I)
				.GS(0).N1 = _looks(Looks).N1(I)
				.GS(0).N2 = _looks(Looks).N2(I)
                .GS(0).Look = I
				.GS(0).ZType = ZTypes(I)
				' X is set after .GS(0).N is filled because the known-look branch reads it. Both
				' branches end up with _looks(Looks).N1(I), so future looks use the sample sizes
				' held in the current look's entry.
				If I > Looks Then
					.X = _looks(Looks).N1(I)
				Else
					.X = .GS(0).N
				End If
			End With
		Next I

		'Create the plot if all conditions are passed
		If NumKLooks > 0 Then
			PInParms.NumRows = NumKLooks
			Call PlotFrameLayout.AppendOutputAndPlot(2, PInParms, Plots, GroupSequential.NumPlots1, GroupSequential.WmfName1, PanelObjects(PlotNum).V(0), Panel)
		End If

    End Sub

#End Region

End Class
End Namespace
