' Builds a group-sequential Z critical value plot for the looks held in _looks and passes it to
' PlotFrameLayout.AppendOutputAndPlot. Two routines share one recipe, and the second differs
' mainly in using overall information instead of overall sample size on the X axis. Each routine
' picks a pair of _panelObjects entries from the design code and takes display options from them.
' It then fills a cloned copy of _groupSequential.GSParms with labels and line directions from
' SetLineUpDown, and builds one PlotArray row per look from Subjects, BoundaryHits and the bound
' arrays of the active look. The order matters: OrigLabel must be final before BuildActiveLabels,
' and LineUpDown must be redimensioned before SetLineUpDown writes into it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports TXTextControl
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoProps
	
	''' <summary>
	''' Plots the observed Z of each look against overall sample size (N1 + N2). All bounds come
	''' from the _looks(ActiveLooks) entry, and looks after ActiveLooks get no observed Z.
	''' ActiveLooks is only read here, even though it is passed ByRef.
	''' </summary>
	Private Sub BuildGroupSeqPlotTwo(ByRef ActiveLooks As Integer)
        Dim i As Integer
        Dim PlotNumP As Integer
        Dim PlotNumData As Integer
		Dim NumLooks As Integer
		Dim SeqPlotInput As LegendStructures.SpInParmsType
		Dim PlotArray() As LegendStructures.PlotArrayType
		
		NumLooks = _looks(0).NumStages
        ' A negative stage count aborts. Zero stages still builds the plot setup, but the loop
        ' runs no times and the final NumLooks > 0 test skips the plot call.
        If NumLooks < 0 Then Exit Sub
		
		'Initial Section
        SeqPlotInput.CurveFitFlag = 3
        SeqPlotInput.Formtype = Enums._FormType.GrpSeqFrm
		SeqPlotInput.VariableLabels = VariableLabel
		
		' Each design code maps to a pair of panel indices: the P entry supplies display options
		' and the output target, and the Data entry supplies the edit flag. A code outside 1 to 9
		' leaves both indices at 0, so panel object 0 is read.
		Select Case _looks(0).GSDesign
			Case 1 'O'Brien-Fleming design
                PlotNumP = 164
                PlotNumData = 165
			Case 2 'P=.01 Design
                PlotNumP = 260
                PlotNumData = 261
			Case 3  'P=.05 Design
                PlotNumP = 262
                PlotNumData = 263
			Case 4  'P-Trend Design
                PlotNumP = 264
                PlotNumData = 265
			Case 5  'Triangular Test
                PlotNumP = 266
                PlotNumData = 267
			Case 6  'Futility Designs
                PlotNumP = 268
                PlotNumData = 269
			Case 7  'Pampallona-Tsiatis Design
                PlotNumP = 270
                PlotNumData = 271
			Case 8  'Wang-Tsiatis Design
                PlotNumP = 272
                PlotNumData = 273
			Case 9  'Haybittle-Peto Design
                PlotNumP = 274
                PlotNumData = 275
		End Select
		
		SeqPlotInput.NumGroups = 1
        ReDim SeqPlotInput.GroupName(SeqPlotInput.NumGroups)
		SeqPlotInput.GroupName(1) = "Z Critical Values Plot"
		
		' V(0) of the data panel is converted with CInt, so that value must be numeric or
		' convertible to an integer.
		SeqPlotInput.EditInteractive = CInt(_panelObjects(PlotNumData).V(0))
		SeqPlotInput.Overlay = 0
		SeqPlotInput.Labels.XVar = "Overall Sample Size"
		SeqPlotInput.Labels.YVar = "Z Critical Values"
		SeqPlotInput.Labels.LabelT = StringTable.ReadString(567922)
		SeqPlotInput.DataLabelVar = 0
		SeqPlotInput.Labels.LabelX = SeqPlotInput.Labels.XVar
		SeqPlotInput.Labels.LabelY = SeqPlotInput.Labels.YVar
		SeqPlotInput.Labels.TextLabel1 = ""
		SeqPlotInput.OutMsg = SeqPlotInput.Labels.LabelT
		SeqPlotInput.Labels.LoadVariableInfo(0, 0, 0)
		
		'GS specific
        SeqPlotInput.PlotSubType = _panelObjects(PlotNumP).PlotSubType
        SeqPlotInput.ShowRadiusPct = _panelObjects(PlotNumP).ShowRadiusPct
        SeqPlotInput.ShowAlpha = _panelObjects(PlotNumP).ShowAlpha
        SeqPlotInput.ShowNoInt = _panelObjects(PlotNumP).ShowNoInt
		
		SeqPlotInput.NumRows = NumLooks
		
		' PlotArray runs from 0 to NumLooks, but the loop fills only 1 to NumLooks, so row 0 stays
		' at its defaults, matching the 1-based GroupName and label arrays.
		ReDim PlotArray(NumLooks)
		
		' Works on the result of Clone rather than on _groupSequential.GSParms itself. The plot
		' type and crossing codes set next apply only to this plot input.
		SeqPlotInput.GSParms = CType(_groupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)

        SeqPlotInput.GSParms.GSPlotType = 2
		SeqPlotInput.GSParms.CrossedEfficacy = 3
		SeqPlotInput.GSParms.CrossedFutility = 2
		SeqPlotInput.GSParms.GSDesign = _looks(0).GSDesign
		SeqPlotInput.GSParms.GSDirection = _looks(0).AlternativeHypo
		
		' Slots 1 to 7 get labels below, while 0, 8 and 9 stay at their ReDim defaults.
		ReDim SeqPlotInput.GSParms.OrigLabel(9)
		ReDim SeqPlotInput.GSParms.ActiveLabel(9)
						
		SeqPlotInput.GSParms.OrigLabel(1) = "Cumulative Alpha"
		SeqPlotInput.GSParms.OrigLabel(2) = "Efficacy Z beta"
		SeqPlotInput.GSParms.OrigLabel(3) = "Non-Binding Z beta"
		SeqPlotInput.GSParms.OrigLabel(4) = "Futility Z beta"
		SeqPlotInput.GSParms.OrigLabel(5) = "No-Interim Z beta"
        SeqPlotInput.GSParms.OrigLabel(6) = "Efficacy Bound" 'not used
		SeqPlotInput.GSParms.OrigLabel(7) = "Futility Bound" 'not used

        ' Design 4 matches both this test and the next one, so it gets both the O'Brien-Fleming
        ' and the Haybittle label.
        If (_looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4) Then
            SeqPlotInput.GSParms.OrigLabel(2) = "O'Brien-Fleming Z beta"
        End If

        If (_looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4) Then
            SeqPlotInput.GSParms.OrigLabel(4) = "Haybittle Z beta"
        End If
		
        ' Must run after every OrigLabel change above, or the renamed labels would not reach
        ' ActiveLabel.
        SeqPlotInput.GSParms.BuildActiveLabels()
        ' ReDim without Preserve resets any LineUpDown carried by the clone, so each slot
        ' SetLineUpDown does not write keeps its default, and indices 2 to 5 exist before it runs.
        ReDim SeqPlotInput.GSParms.LineUpDown(9)
				
		SetLineUpDown(SeqPlotInput)
		
		'Fill with Data
		For i = 1 To NumLooks
            With PlotArray(i)
                .Text = Subjects(i).Row.ToString()
                .W = 1.0#
                .F = 1.0#

                ' With ActiveLooks = 2 and NumLooks = 4, rows 1 and 2 take _looks(1).Z and
                ' _looks(2).Z, while rows 3 and 4 get -1.7E+308 as their Y.
                If i <= ActiveLooks Then .Y = _looks(i).Z Else .Y = -1.7E+308
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    ' The bounds of every row come from the ActiveLooks entry and are indexed by
                    ' look i. TestDirection 1 takes the BE upper and BFE lower bounds, and 0 swaps
                    ' every side. Any other value leaves all four at their fresh ReDim defaults.
                    Select Case _looks(ActiveLooks).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(ActiveLooks).BE.HiBndZ(i)
                            .Eff2 = _looks(ActiveLooks).BH.LoBndZ(i)
                            .Fut1 = _looks(ActiveLooks).BFE.LoBndZ(i)
                            .Fut2 = _looks(ActiveLooks).BFH.HiBndZ(i)
                        Case 0
                            .Eff1 = _looks(ActiveLooks).BE.LoBndZ(i)
                            .Eff2 = _looks(ActiveLooks).BH.HiBndZ(i)
                            .Fut1 = _looks(ActiveLooks).BFE.HiBndZ(i)
                            .Fut2 = _looks(ActiveLooks).BFH.LoBndZ(i)
                    End Select

                    ' A bound equal to MissingValue or its negative is replaced with -1.7E+308,
                    ' the same value given to Y for looks after ActiveLooks.
                    If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308

                    .Info = _looks(ActiveLooks).InfoVal(i)
                    ' N is the sum of the two group sizes of look i, taken from the ActiveLooks
                    ' entry, and is later reused as the X value.
                    .N = _looks(ActiveLooks).N1(i) + _looks(ActiveLooks).N2(i)
                    .N1 = _looks(ActiveLooks).N1(i)
                    .N2 = _looks(ActiveLooks).N2(i)
                    .Look = i
                    ' BoundaryHits is indexed by look, so it must hold at least NumLooks + 1
                    ' entries, as must Subjects and the bound arrays.
                    .ZType = BoundaryHits(i)
                End With
                ' Both branches give N1(i) + N2(i) from the ActiveLooks entry, so X is the overall
                ' sample size for every row.
                If (i > ActiveLooks) Then .X = _looks(ActiveLooks).N1(i) + _looks(ActiveLooks).N2(i) Else .X = .GS(0).N
            End With
		Next i
		
		' NumRows is set again just before the call. Mode 2 here goes with GSPlotType 2, and the
		' sample-size routine uses both.
		If NumLooks > 0 Then
			SeqPlotInput.NumRows = NumLooks
            PlotFrameLayout.AppendOutputAndPlot(2, SeqPlotInput, PlotArray, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(PlotNumP).V(0), PanelForm)
		End If
	End Sub
	
    ''' <summary>
    ''' Same construction as BuildGroupSeqPlotTwo, with these differences: X is InfoVal, GSPlotType
    ''' is 3, the panel indices are 167/168 and 280 to 295, and the output call uses mode 0.
    ''' </summary>
    Private Sub BuildGroupSeqPlot(ByRef ActiveLooks As Integer)
        Dim i As Integer
        Dim PlotNumP As Integer
        Dim PlotNumData As Integer
		Dim NumLooks As Integer
		Dim SeqPlotInput As LegendStructures.SpInParmsType
		Dim PlotArray() As LegendStructures.PlotArrayType
		
		NumLooks = _looks(0).NumStages
        If NumLooks < 0 Then Exit Sub
		
		'Initial Section
        SeqPlotInput.CurveFitFlag = 3
        SeqPlotInput.Formtype = Enums._FormType.GrpSeqFrm
		SeqPlotInput.VariableLabels = VariableLabel
		
		Select Case _looks(0).GSDesign
			Case 1 'O'Brien-Fleming design
                PlotNumP = 167
                PlotNumData = 168
			Case 2 'P=.01 Design
                PlotNumP = 280
                PlotNumData = 281
			Case 3  'P=.05 Design
                PlotNumP = 282
                PlotNumData = 283
			Case 4  'P-Trend Design
                PlotNumP = 284
                PlotNumData = 285
			Case 5  'Triangular Test
                PlotNumP = 286
                PlotNumData = 287
			Case 6  'Futility Designs
                PlotNumP = 288
                PlotNumData = 289
			Case 7  'Pampallona-Tsiatis Design
                PlotNumP = 290
                PlotNumData = 291
			Case 8  'Wang-Tsiatis Design
                PlotNumP = 292
                PlotNumData = 293
			Case 9  'Haybittle-Peto Design
                PlotNumP = 294
                PlotNumData = 295
		End Select
		
		SeqPlotInput.NumGroups = 1
        ReDim SeqPlotInput.GroupName(SeqPlotInput.NumGroups)
		SeqPlotInput.GroupName(1) = "Z Critical Values Plot"
		
		SeqPlotInput.EditInteractive = CInt(_panelObjects(PlotNumData).V(0))
		SeqPlotInput.Overlay = 0
		SeqPlotInput.Labels.XVar = "Overall Information"
		SeqPlotInput.Labels.YVar = "Z Critical Values"
		SeqPlotInput.Labels.LabelT = StringTable.ReadString(567922)
		SeqPlotInput.DataLabelVar = 0
		SeqPlotInput.Labels.LabelX = SeqPlotInput.Labels.XVar
		SeqPlotInput.Labels.LabelY = SeqPlotInput.Labels.YVar
		SeqPlotInput.Labels.TextLabel1 = ""
		SeqPlotInput.OutMsg = SeqPlotInput.Labels.LabelT
		SeqPlotInput.Labels.LoadVariableInfo(0, 0, 0)
		
		'GS specific
        SeqPlotInput.PlotSubType = _panelObjects(PlotNumP).PlotSubType
        SeqPlotInput.ShowRadiusPct = _panelObjects(PlotNumP).ShowRadiusPct
        SeqPlotInput.ShowAlpha = _panelObjects(PlotNumP).ShowAlpha
        SeqPlotInput.ShowNoInt = _panelObjects(PlotNumP).ShowNoInt
		
		SeqPlotInput.NumRows = NumLooks
		
		ReDim PlotArray(NumLooks)
		
		SeqPlotInput.GSParms = CType(_groupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)

        ' Plot type 3 goes with the information X axis, where the sample-size routine uses 2.
        SeqPlotInput.GSParms.GSPlotType = 3
		SeqPlotInput.GSParms.CrossedEfficacy = 3
		SeqPlotInput.GSParms.CrossedFutility = 2
		SeqPlotInput.GSParms.GSDesign = _looks(0).GSDesign
		SeqPlotInput.GSParms.GSDirection = _looks(0).AlternativeHypo
		
		ReDim SeqPlotInput.GSParms.OrigLabel(9)
		ReDim SeqPlotInput.GSParms.ActiveLabel(9)
						
		SeqPlotInput.GSParms.OrigLabel(1) = "Cumulative Alpha"
		SeqPlotInput.GSParms.OrigLabel(2) = "Efficacy Z beta"
		SeqPlotInput.GSParms.OrigLabel(3) = "Non-Binding Z beta"
		SeqPlotInput.GSParms.OrigLabel(4) = "Futility Z beta"
		SeqPlotInput.GSParms.OrigLabel(5) = "No-Interim Z beta"
        SeqPlotInput.GSParms.OrigLabel(6) = "Efficacy Bound" 'not used
		SeqPlotInput.GSParms.OrigLabel(7) = "Futility Bound" 'not used

        If (_looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4) Then
            SeqPlotInput.GSParms.OrigLabel(2) = "O'Brien-Fleming Z beta"
        End If

        If (_looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4) Then
            SeqPlotInput.GSParms.OrigLabel(4) = "Haybittle Z beta"
        End If
				
        SeqPlotInput.GSParms.BuildActiveLabels()
        ReDim SeqPlotInput.GSParms.LineUpDown(9)
				
		SetLineUpDown(SeqPlotInput)
		
		'Fill with Data
		For i = 1 To NumLooks
            With PlotArray(i)
                .Text = Subjects(i).Row.ToString()
                .W = 1.0#
                .F = 1.0#

                If i <= ActiveLooks Then .Y = _looks(i).Z Else .Y = -1.7E+308
                .Group = 1
                ReDim .GS(0)
                With .GS(0)
                    Select Case _looks(ActiveLooks).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(ActiveLooks).BE.HiBndZ(i)
                            .Eff2 = _looks(ActiveLooks).BH.LoBndZ(i)
                            .Fut1 = _looks(ActiveLooks).BFE.LoBndZ(i)
                            .Fut2 = _looks(ActiveLooks).BFH.HiBndZ(i)
                        Case 0
                            .Eff1 = _looks(ActiveLooks).BE.LoBndZ(i)
                            .Eff2 = _looks(ActiveLooks).BH.HiBndZ(i)
                            .Fut1 = _looks(ActiveLooks).BFE.HiBndZ(i)
                            .Fut2 = _looks(ActiveLooks).BFH.LoBndZ(i)
                    End Select

                    If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308

                    .Info = _looks(ActiveLooks).InfoVal(i)
                    .N = _looks(ActiveLooks).N1(i) + _looks(ActiveLooks).N2(i)
                    .N1 = _looks(ActiveLooks).N1(i)
                    .N2 = _looks(ActiveLooks).N2(i)
                    .Look = i
                    .ZType = BoundaryHits(i)
                End With
                ' Both branches read InfoVal(i) from the ActiveLooks entry, since .GS(0).Info was
                ' set from that same value above.
                If (i > ActiveLooks) Then .X = _looks(ActiveLooks).InfoVal(i) Else .X = .GS(0).Info
            End With
		Next i
		
		If NumLooks > 0 Then
			SeqPlotInput.NumRows = NumLooks
            ' Mode 0 is passed here, where the sample-size routine passes 2. Plot count and file
            ' name come from the same _groupSequential fields in both.
            PlotFrameLayout.AppendOutputAndPlot(0, SeqPlotInput, PlotArray, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(PlotNumP).V(0), PanelForm)
		End If
	End Sub
	
	''' <summary>
	''' Writes 0 or 1 into LineUpDown slots 2 to 5, based on the design code and AlternativeHypo
	''' from _looks(0). The caller must have redimensioned LineUpDown first, because nothing here
	''' resizes it.
	''' </summary>
	Private Sub SetLineUpDown(ByRef SeqPlotInput As LegendStructures.SpInParmsType)
		Dim GSDirection As Integer
		
		GSDirection = _looks(0).AlternativeHypo
		
		' Designs 1, 3, 4, 6, 7 and 9 depend on direction, and direction 2 writes the opposite
		' value of direction 1 into every slot it touches. A direction other than 1 or 2, or a
		' design outside 1 to 9, writes nothing.
		Select Case _looks(0).GSDesign
			Case 1 'O'Brien-Fleming design   dir
				Select Case GSDirection
					Case 1
						SeqPlotInput.GSParms.LineUpDown(2) = 0
					Case 2
						SeqPlotInput.GSParms.LineUpDown(2) = 1
				End Select
				
			Case 2 'P=.01 Design
                SeqPlotInput.GSParms.LineUpDown(2) = 1
                SeqPlotInput.GSParms.LineUpDown(3) = 0
			Case 3  'P=.05 Design     dir
				Select Case GSDirection
					Case 1
                        SeqPlotInput.GSParms.LineUpDown(2) = 0
                        SeqPlotInput.GSParms.LineUpDown(3) = 1
					Case 2
                        SeqPlotInput.GSParms.LineUpDown(2) = 1
                        SeqPlotInput.GSParms.LineUpDown(3) = 0
				End Select
				
			Case 4  'P-Trend Design  dir
				Select Case GSDirection
					Case 1
                        SeqPlotInput.GSParms.LineUpDown(2) = 0
                        SeqPlotInput.GSParms.LineUpDown(4) = 1
					Case 2
                        SeqPlotInput.GSParms.LineUpDown(2) = 1
                        SeqPlotInput.GSParms.LineUpDown(4) = 0
				End Select
				
			' Design 5 ignores direction and always sets slot 2 to 1, slots 3 and 4 to 0, and slot
			' 5 to 1.
			Case 5  'Triangular Test
                SeqPlotInput.GSParms.LineUpDown(2) = 1
                SeqPlotInput.GSParms.LineUpDown(4) = 0
                SeqPlotInput.GSParms.LineUpDown(3) = 0
                SeqPlotInput.GSParms.LineUpDown(5) = 1
			Case 6  'Futility Designs   dir
				' For direction 2, slots 2, 3, 4 and 5 become 1, 0, 0 and 1, and direction 1 gives
				' 0, 1, 1 and 0.
				Select Case GSDirection
					Case 1
                        SeqPlotInput.GSParms.LineUpDown(2) = 0
                        SeqPlotInput.GSParms.LineUpDown(4) = 1
                        SeqPlotInput.GSParms.LineUpDown(3) = 1
                        SeqPlotInput.GSParms.LineUpDown(5) = 0
					Case 2
                        SeqPlotInput.GSParms.LineUpDown(2) = 1
                        SeqPlotInput.GSParms.LineUpDown(4) = 0
                        SeqPlotInput.GSParms.LineUpDown(3) = 0
                        SeqPlotInput.GSParms.LineUpDown(5) = 1
				End Select
				
			Case 7  'Pampallona-Tsiatis Design  dir
				Select Case GSDirection
					Case 1
                        SeqPlotInput.GSParms.LineUpDown(4) = 1
					Case 2
                        SeqPlotInput.GSParms.LineUpDown(4) = 0
				End Select
				
			' Design 8 touches only slots 4 and 5, so slots 2 and 3 keep their ReDim defaults.
			Case 8  'Wang-Tsiatis Design
                SeqPlotInput.GSParms.LineUpDown(4) = 0
                SeqPlotInput.GSParms.LineUpDown(5) = 1

            Case 9  'Haybittle-Peto Design
                Select Case GSDirection
                    Case 1
                        SeqPlotInput.GSParms.LineUpDown(4) = 1
                        SeqPlotInput.GSParms.LineUpDown(5) = 0
                    Case 2
                        SeqPlotInput.GSParms.LineUpDown(4) = 0
                        SeqPlotInput.GSParms.LineUpDown(5) = 1
                End Select

        End Select

	End Sub
	
End Class
End Namespace
