' Draws the group-sequential boundary chart for a one-proportion design and decides, look by look,
' whether the observed Z statistic crossed an efficacy or a futility boundary. FlagBoundCrossings
' compares each look's Z with the boundaries stored on one look and records 1 or 2 in
' _crossingFlags, matching _CrossType. PlotGsBoundariesType3 later copies those flags into each
' plotted row, so the flags need filling before plotting. The plot routine builds a SpInParmsType
' from labels, from options on two panel objects picked by GSDesign, and from line directions set
' by SetLineUpDown. It then passes one row per stage to PlotFrameLayout.AppendOutputAndPlot. Both
' routines read the shared _looks(0) for the design number, the hypothesis direction and the stage
' count.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports ZENDEZO
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropSM

	''' <summary>
	''' Builds one plot row per stage, with the stage count taken from _looks(0).NumStages. nploty
	''' is the look whose boundary, information and sample-size arrays supply every row, and rows
	''' past it get no observed Z. The parameter is passed ByRef but is not changed here.
	''' </summary>
	Private Sub PlotGsBoundariesType3(ByRef nploty As Integer)
		
		Dim nrows, plot1, plot2 As Integer
		' A negative stage count exits before anything is built. Zero builds the settings but
		' skips the final plot call.
		nrows = _looks(0).NumStages
		If nrows < 0 Then
			Exit Sub
		End If
		
		
		Dim sp As LegendStructures.SpInParmsType
		sp.CurveFitFlag = 3
		sp.Formtype = Enums._FormType.GrpSeqFrm
		sp.VariableLabels = _variableLabelCount
		
		
		' Each design from 1 to 9 maps to a pair of panel objects. plot1 supplies the display
		' options and the value passed to the plotter, and plot2 supplies the interactive-edit
		' setting. For example, GSDesign 3 reads panels 282 and 283. A design outside 1 to 9
		' leaves both indexes at 0.
		Select Case _looks(0).GSDesign
			Case 1
				plot1 = 167
				plot2 = 168
			Case 2
				plot1 = 280
				plot2 = 281
			Case 3
				plot1 = 282
				plot2 = 283
			Case 4
				plot1 = 284
				plot2 = 285
			Case 5
				plot1 = 286
				plot2 = 287
			Case 6
				plot1 = 288
				plot2 = 289
			Case 7
				plot1 = 290
				plot2 = 291
			Case 8
				plot1 = 292
				plot2 = 293
			Case 9
				plot1 = 294
				plot2 = 295
		End Select
		sp.NumGroups = 1
		' ReDim to NumGroups gives indexes 0 and 1. Only index 1 is filled, which matches Group =
		' 1 on every row.
		ReDim sp.GroupName(sp.NumGroups)
		sp.GroupName(1) = "GroupSequential - One Proportion Single Mean"
		sp.EditInteractive = CInt(_panelObjects(plot2).V(0))
		sp.Overlay = 0
		sp.Labels.XVar = "Number of Patients"
		sp.Labels.YVar = "Z Statistic"
		sp.Labels.LabelT = "Clinical Trial Design and Analysis"
		sp.DataLabelVar = 0
		sp.Labels.LabelX = sp.Labels.XVar
		sp.Labels.LabelY = sp.Labels.YVar
		sp.Labels.TextLabel1 = ""
		sp.OutMsg = sp.Labels.LabelT
		sp.Labels.LoadVariableInfo(0, 0, 0)
		Dim plotarray() As LegendStructures.PlotArrayType
		With _panelObjects(plot1)
			sp.PlotSubType = .PlotSubType
			sp.ShowRadiusPct = .ShowRadiusPct
			sp.ShowAlpha = .ShowAlpha
			sp.ShowNoInt = .ShowNoInt
		End With
		
		sp.NumRows = nrows
		' plotarray is sized 0 to nrows and filled from index 1, so index 0 keeps its default.
		ReDim plotarray(nrows)
		
		' Works on the result of Clone rather than on _groupSequential.GSParms itself, then sets
		' the plot type to 3 and the crossing codes to 3 and 2.
		sp.GSParms = CType(_groupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
		sp.GSParms.GSPlotType = 3
		sp.GSParms.CrossedEfficacy = 3
		sp.GSParms.CrossedFutility = 2
		sp.GSParms.GSDesign = _looks(0).GSDesign
		' GSDirection reads AlternativeHypo after any change FlagBoundCrossings made to it; that
		' routine sets it to 2 for designs 2, 5 and 8.
		sp.GSParms.GSDirection = _looks(0).AlternativeHypo
		' Label slots 1 to 7 are filled, and slots 0, 8 and 9 stay unset. Designs 1 and 4 rename
		' slot 2 and designs 4 and 7 rename slot 4, so design 4 changes both.
		ReDim sp.GSParms.OrigLabel(9)
		ReDim sp.GSParms.ActiveLabel(9)
		sp.GSParms.OrigLabel(1) = "Alpha Spent Cumulative (Efficacy)"
		sp.GSParms.OrigLabel(2) = "Alpha Spent Cumulative (Futility)"
		sp.GSParms.OrigLabel(3) = "Beta Spent Cumulative"
		sp.GSParms.OrigLabel(4) = "Beta Spent Cumulative(Futility)"
		sp.GSParms.OrigLabel(5) = "Z Boundaries"
		sp.GSParms.OrigLabel(6) = "Delta Boundaries"
		sp.GSParms.OrigLabel(7) = "P-Value Boundaries"
		If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
			sp.GSParms.OrigLabel(2) = "Alpha Spent Cumulative (Both)"
		End If
		If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
			sp.GSParms.OrigLabel(4) = "Beta Spent Cumulative (Both)"
		End If
		' Active labels are built only after every original label, including the design-specific
		' renames, is in place.
		sp.GSParms.BuildActiveLabels()
		' LineUpDown is re-created as all zeros before SetLineUpDown writes the slots its design
		' needs, so any slot it does not touch reads 0.
		ReDim sp.GSParms.LineUpDown(9)
		SetLineUpDown(sp)
		Dim j As Integer
        For j = 1 To nrows
            With plotarray(j)
                .Text = _subjects(j).Row.ToString
                .W = 1
                .F = 1
                ' Stages up to nploty show the observed Z. Later stages get -1.7E+308, the same
                ' value FlagBoundCrossings treats as a look without a statistic. With nploty = 2
                ' and five stages, rows 3 to 5 carry boundaries but no point.
                If j <= nploty Then .Y = _looks(j).Z Else .Y = -1.7E+308
                .Group = 1
                ReDim .GS(0)
                ' TestDirection 1 takes the high BE, low BH, low BFE and high BFH bounds, and 0
                ' takes the opposite side of each. Any other value leaves all four at the defaults
                ' of the freshly ReDim'd GS(0).
                Select Case _looks(nploty).BE.TestDirection
                    Case 1
                        .GS(0).Eff1 = _looks(nploty).BE.HiBndZ(j)
                        .GS(0).Eff2 = _looks(nploty).BH.LoBndZ(j)
                        .GS(0).Fut1 = _looks(nploty).BFE.LoBndZ(j)
                        .GS(0).Fut2 = _looks(nploty).BFH.HiBndZ(j)
                    Case 0
                        .GS(0).Eff1 = _looks(nploty).BE.LoBndZ(j)
                        .GS(0).Eff2 = _looks(nploty).BH.HiBndZ(j)
                        .GS(0).Fut1 = _looks(nploty).BFE.HiBndZ(j)
                        .GS(0).Fut2 = _looks(nploty).BFH.LoBndZ(j)
                End Select
                ' A bound equal to plus or minus _missingValue becomes -1.7E+308, so an absent
                ' bound reaches the plotter as one value whatever its sign.
                If .GS(0).Fut1 = _missingValue Or .GS(0).Fut1 = -_missingValue Then .GS(0).Fut1 = -1.7E+308
                If .GS(0).Fut2 = _missingValue Or .GS(0).Fut2 = -_missingValue Then .GS(0).Fut2 = -1.7E+308
                If .GS(0).Eff1 = _missingValue Or .GS(0).Eff1 = -_missingValue Then .GS(0).Eff1 = -1.7E+308
                If .GS(0).Eff2 = _missingValue Or .GS(0).Eff2 = -_missingValue Then .GS(0).Eff2 = -1.7E+308
                .GS(0).Info = _looks(nploty).InfoVal(j)
                ' N is taken from N1, so N equals N1 on every row.
                .GS(0).N = _looks(nploty).N1(j)
                .GS(0).N1 = _looks(nploty).N1(j)
                .GS(0).N2 = _looks(nploty).N2(j)
                .GS(0).Look = j
                ' ZType carries whatever 0, 1 or 2 value _crossingFlags holds for this look, so
                ' FlagBoundCrossings needs to have run first for it to reflect the current Z
                ' values.
                .GS(0).ZType = _crossingFlags(j)
                ' Both branches yield the information value of look nploty at stage j, since
                ' GS(0).Info was just set from that same array element.
                If j > nploty Then
                    .X = _looks(nploty).InfoVal(j)
                Else
                    .X = .GS(0).Info
                End If
            End With
        Next j
		' Only a positive row count reaches the plotter. The plot count and file name from
		' _groupSequential are passed along with plot1's V(0).
		If nrows > 0 Then
			sp.NumRows = nrows
			
			PlotFrameLayout.AppendOutputAndPlot(0, sp, plotarray, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(plot1).V(0), _hostPanel)
		End If
		
	End Sub
	
	''' <summary>
	''' Writes 0 or 1 into LineUpDown slots 2 to 5 according to GSDesign and, for most designs, the
	''' alternative hypothesis. For designs that branch on hypo, a value other than 1 or 2 writes
	''' nothing, and an unknown design writes nothing either.
	''' </summary>
	Private Sub SetLineUpDown(ByRef sp As LegendStructures.SpInParmsType)
		
		Dim hypo As Integer = _looks(0).AlternativeHypo
		Select Case _looks(0).GSDesign
			Case 1 'Efficacy One
				Select Case hypo
					Case 1
                        sp.GSParms.LineUpDown(2) = 0
					Case 2
                        sp.GSParms.LineUpDown(2) = 1
				End Select
			' Designs 2, 5 and 8 ignore hypo. Their fixed values equal designs 3, 6 and 9 with
			' hypo 2, which fits FlagBoundCrossings setting AlternativeHypo to 2 for those three
			' designs.
			Case 2 'Efficacy Two One
                sp.GSParms.LineUpDown(2) = 1
                sp.GSParms.LineUpDown(3) = 0
			Case 3 'Efficacy Two Two
				' Each hypothesis pair is a mirror, so switching hypo from 1 to 2 swaps every 0
				' and 1 in the slots that design uses. For example, slots 2 and 3 here go from 0,1
				' to 1,0.
				Select Case hypo
					Case 1
                        sp.GSParms.LineUpDown(2) = 0
                        sp.GSParms.LineUpDown(3) = 1
					Case 2
                        sp.GSParms.LineUpDown(2) = 1
                        sp.GSParms.LineUpDown(3) = 0
				End Select
			Case 4 'Efficacy Two
				Select Case hypo
					Case 1
                        sp.GSParms.LineUpDown(2) = 0
                        sp.GSParms.LineUpDown(4) = 1
					Case 2
                        sp.GSParms.LineUpDown(2) = 1
                        sp.GSParms.LineUpDown(4) = 0
				End Select
			Case 5 'Both One One
                sp.GSParms.LineUpDown(2) = 1
                sp.GSParms.LineUpDown(4) = 0
                sp.GSParms.LineUpDown(3) = 0
                sp.GSParms.LineUpDown(5) = 1
			Case 6 'Both One Two
				Select Case hypo
					Case 1
                        sp.GSParms.LineUpDown(2) = 0
                        sp.GSParms.LineUpDown(4) = 1
                        sp.GSParms.LineUpDown(3) = 1
                        sp.GSParms.LineUpDown(5) = 0
					Case 2
                        sp.GSParms.LineUpDown(2) = 1
                        sp.GSParms.LineUpDown(4) = 0
                        sp.GSParms.LineUpDown(3) = 0
                        sp.GSParms.LineUpDown(5) = 1
				End Select
			Case 7 'Futility One
				Select Case hypo
					Case 1
                        sp.GSParms.LineUpDown(4) = 1
					Case 2
                        sp.GSParms.LineUpDown(4) = 0
				End Select
			Case 8 'Both Two
                sp.GSParms.LineUpDown(4) = 0
                sp.GSParms.LineUpDown(5) = 1
			Case 9 'Both Three
				Select Case hypo
					Case 1
                        sp.GSParms.LineUpDown(4) = 1
                        sp.GSParms.LineUpDown(5) = 0
					Case 2
                        sp.GSParms.LineUpDown(4) = 0
                        sp.GSParms.LineUpDown(5) = 1
				End Select
		End Select
		
    End Sub

	''' <summary>
	''' Compares each look's Z with the boundaries held on look n at that look's index. It sets
	''' _crossingFlags(j) to 1 for an efficacy crossing or 2 for a futility crossing, per
	''' _CrossType. This routine only ever writes 1 or 2, so a flag already set stays set.
	''' </summary>
	Private Sub FlagBoundCrossings(ByVal n As Integer)
		Dim j As Integer
		_looks(n).BE.LoSpentCum(0) = 0
		For j = 1 To _lookCount
			Select Case _looks(0).GSDesign
				Case 1 'Eff One
					Dim temp As String = My.Resources.STGSRescale
					' A Z of -1.7E+308 marks a look without an observed statistic and skips every
					' comparison.
					If _looks(j).Z = -1.7E+308 Then
						temp = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' Hypothesis 2 tests the upper efficacy bound, and any other value tests
                        ' the lower one.
                        If _looks(j).Z > _looks(n).BE.HiBndZ(j) Then
                            temp = My.Resources.STExtreme
                            _crossingFlags(j) = 1
                        End If
                    Else
                        If _looks(j).Z < _looks(n).BE.LoBndZ(j) Then
                            temp = My.Resources.STExtreme
                            _crossingFlags(j) = 1
                        End If
                    End If
                Case 2, 3
                    ' Design 2 sets AlternativeHypo to 2 on the shared _looks(0). The change
                    ' persists after this call and feeds GSDirection in the plot routine.
                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
					Dim temp As String = My.Resources.STGSRescale
					If _looks(j).Z = -1.7E+308 Then
						temp = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
						' Two-sided efficacy: passing BE's bound on the hypothesis side or BH's
						' bound on the other side both count as an efficacy crossing.
						If _looks(j).Z > _looks(n).BE.HiBndZ(j) Then
                            temp = My.Resources.STNegBndValue
                            _crossingFlags(j) = 1
                        ElseIf _looks(j).Z < _looks(n).BH.LoBndZ(j) Then
                            temp = My.Resources.STPosBndValue
                            _crossingFlags(j) = 1
                        End If
                    Else
                        If _looks(j).Z < _looks(n).BE.LoBndZ(j) Then
                            temp = My.Resources.STNegBndValue
                            _crossingFlags(j) = 1
                        ElseIf _looks(j).Z > _looks(n).BH.HiBndZ(j) Then
                            temp = My.Resources.STPosBndValue
                            _crossingFlags(j) = 1
                        End If
                    End If
                Case 4
					Dim temp As String = My.Resources.STGSRescale
					If _looks(j).Z = -1.7E+308 Then
						temp = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' Example with hypo 2, where BE.HiBndZ(j) is 2.3 and BFE.LoBndZ(j) is 0.1.
                        ' Z = 2.5 sets flag 1, Z = -0.5 sets flag 2, and Z = 1.0 sets nothing.
                        ' Efficacy is tested first, so a Z past both bounds gets flag 1.
                        If _looks(j).Z > _looks(n).BE.HiBndZ(j) Then
                            temp = My.Resources.STNegBndValue
                            _crossingFlags(j) = 1
                        ElseIf _looks(j).Z < _looks(n).BFE.LoBndZ(j) Then
                            temp = My.Resources.STNegFutValue
                            _crossingFlags(j) = 2
                        End If
                    Else
                        If _looks(j).Z < _looks(n).BE.LoBndZ(j) Then
                            temp = My.Resources.STNegBndValue
                            _crossingFlags(j) = 1
                        ElseIf _looks(j).Z > _looks(n).BFE.HiBndZ(j) Then
                            temp = My.Resources.STNegFutValue
                            _crossingFlags(j) = 2
                        End If
                    End If
                Case 5, 6 'both One One Two Two
                    If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
					Dim temp As String = My.Resources.STGSRescale
					If _looks(j).Z = -1.7E+308 Then
						temp = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' BFH's bound splits the range. Above BFH.HiBndZ, either BE's efficacy
                        ' bound or BFE's futility bound can set a flag. Otherwise only BH or BE
                        ' efficacy crossings set 1, and futility is never flagged in that half.
                        If _looks(j).Z > _looks(n).BFH.HiBndZ(j) Then
                            If _looks(j).Z > _looks(n).BE.HiBndZ(j) Then
                                temp = My.Resources.STNegBndValue
                                _crossingFlags(j) = 1
                            ElseIf _looks(j).Z < _looks(n).BFE.LoBndZ(j) Then
                                temp = My.Resources.STNegFutValue
                                _crossingFlags(j) = 2
                            End If
                        Else
                            If _looks(j).Z < _looks(n).BFE.LoBndZ(j) Then
                                If _looks(j).Z < _looks(n).BH.LoBndZ(j) Then
                                    temp = My.Resources.STPosBndValue
                                    _crossingFlags(j) = 1
                                End If
                            ElseIf _looks(j).Z < _looks(n).BH.LoBndZ(j) Then
                                temp = My.Resources.STPosBndValue
                                _crossingFlags(j) = 1
                            ElseIf _looks(j).Z > _looks(n).BE.HiBndZ(j) Then
                                temp = My.Resources.STNegBndValue
                                _crossingFlags(j) = 1
                            End If
                        End If
                    Else
                        ' Mirror of the hypo-2 branch with the comparisons reversed, using
                        ' BFH.LoBndZ as the split point.
                        If _looks(j).Z < _looks(n).BFH.LoBndZ(j) Then
                            If _looks(j).Z < _looks(n).BE.LoBndZ(j) Then
                                temp = My.Resources.STNegBndValue
                                _crossingFlags(j) = 1
                            ElseIf _looks(j).Z > _looks(n).BFE.HiBndZ(j) Then
                                temp = My.Resources.STNegFutValue
                                _crossingFlags(j) = 2
                            End If
                        Else
                            If _looks(j).Z > _looks(n).BFE.HiBndZ(j) Then
                                If _looks(j).Z > _looks(n).BH.HiBndZ(j) Then
                                    temp = My.Resources.STPosBndValue
                                    _crossingFlags(j) = 1
                                End If
                            ElseIf _looks(j).Z > _looks(n).BH.HiBndZ(j) Then
                                temp = My.Resources.STPosBndValue
                                _crossingFlags(j) = 1
                            ElseIf _looks(j).Z < _looks(n).BE.LoBndZ(j) Then
                                temp = My.Resources.STNegBndValue
                                _crossingFlags(j) = 1
                            End If
                        End If
                    End If
                Case 7
					Dim temp As String = My.Resources.STGSRescale
					If _looks(j).Z = -1.7E+308 Then
						temp = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' Design 7 still tests the efficacy bound first, so a Z beyond BE's bound
                        ' prevents the futility flag, but only flag 2 is ever written.
                        If _looks(j).Z > _looks(n).BE.HiBndZ(j) Then
                        ElseIf _looks(j).Z < _looks(n).BFE.LoBndZ(j) Then
                            temp = My.Resources.STNegFutValue
                            _crossingFlags(j) = 2
                        End If
                    Else
                        If _looks(j).Z < _looks(n).BE.LoBndZ(j) Then
                        ElseIf _looks(j).Z > _looks(n).BFE.HiBndZ(j) Then
                            temp = My.Resources.STNegFutValue
                            _crossingFlags(j) = 2
                        End If
                    End If
                Case 8, 9 'both two, both three
                    ' Design 8 sets AlternativeHypo to 2, as designs 2 and 5 do.
                    If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
					Dim temp As String = My.Resources.STGSRescale
					If _looks(j).Z = -1.7E+308 Then
						temp = ""
					ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' For designs 8 and 9 only futility flags are written. Flag 2 is set when
                        ' Z lies beyond BFH's bound on the hypothesis side, is not beyond BE's
                        ' efficacy bound, and is past BFE's futility bound. Every other path
                        ' leaves the flag unchanged.
                        If _looks(j).Z > _looks(n).BFH.HiBndZ(j) Then
                            If _looks(j).Z > _looks(n).BE.HiBndZ(j) Then
                            ElseIf _looks(j).Z < _looks(n).BFE.LoBndZ(j) Then
                                temp = My.Resources.STNegFutValue
                                _crossingFlags(j) = 2
                            End If
                        Else
                            If _looks(j).Z < _looks(n).BFE.LoBndZ(j) Then
                                If _looks(j).Z < _looks(n).BH.LoBndZ(j) Then
                                End If
                            ElseIf _looks(j).Z < _looks(n).BH.LoBndZ(j) Then
                            Else
                                If _looks(j).Z > _looks(n).BE.HiBndZ(j) Then
                                End If
                            End If
                        End If
                    ElseIf _looks(j).Z < _looks(n).BFH.LoBndZ(j) Then
                        If _looks(j).Z < _looks(n).BE.LoBndZ(j) Then
                        ElseIf _looks(j).Z > _looks(n).BFE.HiBndZ(j) Then
                            temp = My.Resources.STNegFutValue
                            _crossingFlags(j) = 2
                        End If
                    Else
                        If _looks(j).Z > _looks(n).BFE.HiBndZ(j) Then
                            If _looks(j).Z > _looks(n).BH.HiBndZ(j) Then
                            End If
                        ElseIf _looks(j).Z > _looks(n).BH.HiBndZ(j) Then
                        Else
                            If _looks(j).Z < _looks(n).BE.LoBndZ(j) Then
                            End If
                        End If
                    End If
            End Select
        Next
		
	End Sub

    ''' <summary>
    ''' Names the values stored in _crossingFlags and copied into each plot row's ZType: 0 for no
    ''' crossing, 1 for efficacy and 2 for futility.
    ''' </summary>
    Public Enum _CrossType
        NoCross = 0
        CrossEfficacy = 1
        CrossFutility = 2
    End Enum
End Class
End Namespace
