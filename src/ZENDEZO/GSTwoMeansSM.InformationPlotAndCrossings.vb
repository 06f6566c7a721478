Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansSM
#Region "   Enums"
    ''' <summary>
    ''' These values are stored in GSParms.LineUpDown. EvaluateBoundaries writes the raw integers 1
    ''' and 2 into ZTypes with the same meaning.
    ''' </summary>
    Enum _CrossType
        NoCross = 0  'No cross
        CrossEfficacy = 1  'Cross into Effic
        CrossFutility = 2  'Cross into Futili
    End Enum

#End Region

    ''' <summary>
    ''' Builds one plot row per planned look, with z value against information, and passes the rows
    ''' to PlotFrameLayout. pLook is the current look: rows up to it carry observed z values, and
    ''' later rows carry only planned boundaries and information. pa and GroupName are used from
    ''' index 1, so index 0 stays empty.
    ''' </summary>
    Private Sub PrepareInformationPlot(ByRef pLook As Integer)
        Dim J, tGroupSeq, tGroupSeq1 As Integer
        Dim SpInP As LegendStructures.SpInParmsType
        Dim iGrp As Integer
        Dim pa() As LegendStructures.PlotArrayType

        iGrp = _looks(0).NumStages
        ' A negative stage count stops here. A count of zero passes but skips the plot call at the
        ' end.
        If iGrp < 0 Then Exit Sub
        SpInP.CurveFitFlag = 3
        SpInP.Formtype = Enums._FormType.GrpSeqFrm
        SpInP.VariableLabels = VariableLabelIndex
        ' Picks the pair of panel objects for this design. tGroupSeq supplies the plot settings
        ' and output flag, and tGroupSeq1 the edit flag. A design outside 1 to 9 leaves both
        ' indices at 0.
        Select Case _looks(0).GSDesign
            Case 1
                tGroupSeq = 167
                tGroupSeq1 = 168
            Case 2
                tGroupSeq = 280
                tGroupSeq1 = 281
            Case 3
                tGroupSeq = 282
                tGroupSeq1 = 283
            Case 4
                tGroupSeq = 284
                tGroupSeq1 = 285
            Case 5
                tGroupSeq = 286
                tGroupSeq1 = 287
            Case 6
                tGroupSeq = 288
                tGroupSeq1 = 289
            Case 7
                tGroupSeq = 290
                tGroupSeq1 = 291
            Case 8
                tGroupSeq = 292
                tGroupSeq1 = 293
            Case 9
                tGroupSeq = 294
                tGroupSeq1 = 295
        End Select
        SpInP.NumGroups = 1
        ReDim SpInP.GroupName(SpInP.NumGroups)
        SpInP.GroupName(1) = StringTable.ReadString(121486)   'group sequential plot z value vs alpha

        SpInP.EditInteractive = _panelObjects(tGroupSeq1).V(0)
        SpInP.Overlay = 0       'For SENSSAS0.frm
        SpInP.Labels.XVar = StringTable.ReadString(193437)   'For SENSSAS0.FRM
        SpInP.Labels.YVar = StringTable.ReadString(567892)  'For SENSSAS0.FRM
        SpInP.Labels.LabelT = StringTable.ReadString(567922)   'For SENSSAS0.FRM
        SpInP.DataLabelVar = 0    'For SENSSAS0.FRM
        SpInP.Labels.LabelX = SpInP.Labels.XVar
        SpInP.Labels.LabelY = SpInP.Labels.YVar
        SpInP.Labels.TextLabel1 = ""
        SpInP.OutMsg = SpInP.Labels.LabelT
        SpInP.Labels.LoadVariableInfo(0, 0, 0)
        With _panelObjects(tGroupSeq)
            SpInP.PlotSubType = .PlotSubType
            SpInP.ShowRadiusPct = .ShowRadiusPct
            SpInP.ShowAlpha = .ShowAlpha
            SpInP.ShowNoInt = .ShowNoInt
        End With
        SpInP.NumRows = iGrp
        ReDim pa(iGrp)

        SpInP.GSParms = Design.GSParms.Clone()
        SpInP.GSParms.GSPlotType = 3
        SpInP.GSParms.CrossedEfficacy = 3
        SpInP.GSParms.CrossedFutility = _CrossType.CrossFutility
        SpInP.GSParms.GSDesign = _looks(0).GSDesign
        SpInP.GSParms.GSDirection = _looks(0).AlternativeHypo
        ' Label slots 1 to 7 are filled. The design-specific overrides below must run before
        ' BuildActiveLabels, which builds from OrigLabel.
        ReDim SpInP.GSParms.OrigLabel(9)
        ReDim SpInP.GSParms.ActiveLabel(9)
        SpInP.GSParms.OrigLabel(1) = StringTable.ReadString(190554)   'Alpha(Effic)
        SpInP.GSParms.OrigLabel(2) = StringTable.ReadString(190569)   'Power(Futil)"
        SpInP.GSParms.OrigLabel(3) = StringTable.ReadString(190598)   'Alpha(Futil)
        SpInP.GSParms.OrigLabel(4) = StringTable.ReadString(190627)   'Power(Effic)
        SpInP.GSParms.OrigLabel(5) = StringTable.ReadString(190656)   'Simultaneous Crossings
        SpInP.GSParms.OrigLabel(6) = StringTable.ReadString(567965)  'No Crossings
        SpInP.GSParms.OrigLabel(7) = StringTable.ReadString(568004)  'Cumulative Crossings
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then SpInP.GSParms.OrigLabel(2) = StringTable.ReadString(193801) 'Power(Efficacy)   'GroupSeq graph has 2 power lines, so need different labels.
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then SpInP.GSParms.OrigLabel(4) = StringTable.ReadString(193836) 'Type II Error Probablitity(Beta(Futility))    'GroupSeq graph has 2 beta lines, so need different labels.


        SpInP.GSParms.BuildActiveLabels()
        ' ReDim sets every entry to 0, which is NoCross, so any slot that SetLineUpDown leaves
        ' alone stays unflipped.
        ReDim SpInP.GSParms.LineUpDown(9)   'this determines whether we want the line to be flipped going up/down for cross
        SetLineUpDown(SpInP)
        For J = 1 To iGrp
            With pa(J)
                .Text = (Subjects(J).Row.ToString)
                .W = 1
                .F = 1
                If J <= pLook Then
                    .Y = _looks(J).Z
                Else
                    ' Looks after pLook have no observed statistic yet. Their Y takes the same
                    ' -1.7E+308 sentinel that EvaluateBoundaries skips, so only their boundaries
                    ' and information are drawn.
                    .Y = -1.7E+308
                End If

                .Group = 1 'Used for variable label, for plotting points.  varname needs to be 1 dimensional.

                ' Each row holds exactly one GS entry, at index 0.
                ReDim .GS(0)     'required for Group Seq, stores all info

                With .GS(0)
                    ' Every row takes its boundaries from look pLook, not from its own look, so
                    ' the chart shows the boundaries as they stand at the current look. A
                    ' TestDirection of 1 puts efficacy on the upper bound of BE, and 0 mirrors all
                    ' four bounds. Any other value leaves the four bounds unset by this Select.
                    Select Case _looks(pLook).BE.TestDirection
                        Case 1
                            .Eff1 = _looks(pLook).BE.HiBndZ(J)
                            .Eff2 = _looks(pLook).BH.LoBndZ(J)
                            .Fut1 = _looks(pLook).BFE.LoBndZ(J)
                            .Fut2 = _looks(pLook).BFH.HiBndZ(J)
                        Case 0
                            .Eff1 = _looks(pLook).BE.LoBndZ(J)
                            .Eff2 = _looks(pLook).BH.HiBndZ(J)
                            .Fut1 = _looks(pLook).BFE.HiBndZ(J)
                            .Fut2 = _looks(pLook).BFH.LoBndZ(J)
                    End Select

                    ' A bound stored as MissingValue of either sign becomes the -1.7E+308
                    ' sentinel, so the chart treats it as absent instead of drawing it at a huge
                    ' z.
                    If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then _
                         .Fut1 = -1.7E+308
                    If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then _
                         .Fut2 = -1.7E+308
                    If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then _
                         .Eff1 = -1.7E+308
                    If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then _
                         .Eff2 = -1.7E+308
                    .Info = _looks(pLook).InfoVal(J)
                    ' Total sample size over both groups at look J.
                    .N = _looks(pLook).N1(J) + _looks(pLook).N2(J)
                    .N1 = _looks(pLook).N1(J)
                    .N2 = _looks(pLook).N2(J)
                    .Look = J  'save just in case future usage is desired.
                    .ZType = ZTypes(J)
                End With

                If J > pLook Then
                    ' Both branches give _looks(pLook).InfoVal(J), so every point sits on the
                    ' information scale of the current look.
                    .X = _looks(pLook).InfoVal(J)
                Else
                    .X = pa(J).GS(0).Info
                End If
            End With
        Next J

        If iGrp > 0 Then
            SpInP.NumRows = iGrp
            Call PlotFrameLayout.AppendOutputAndPlot(0, SpInP, pa, Design.NumPlots1, Design.WmfName1, _panelObjects(tGroupSeq).V(0), PlotPanel)
        End If

    End Sub


    ''' <summary>
    ''' Sets, per chart line index, whether the line is flipped for a crossing. CrossEfficacy (1)
    ''' flips the line and NoCross (0) leaves it. The indices match the OrigLabel slots.
    ''' AlternativeHypo 1 means lower and 2 means upper. For designs that branch on it, any other
    ''' value leaves their entries at NoCross.
    ''' </summary>
    Private Sub SetLineUpDown(ByRef SpInP As LegendStructures.SpInParmsType)
        Dim GradElem As Integer
        GradElem = _looks(0).AlternativeHypo    'The direction set up for lookup
        Select Case _looks(0).GSDesign
            Case 1   'Can have both, depending on direction
                Select Case GradElem
                    Case 1     '1 = TWO,lower   'so cross is up then
                        SpInP.GSParms.LineUpDown(2) = _CrossType.NoCross  'NoCross
                    Case 2     '2 = TWO,UPPER      = LINE UP is 1, line down is 0, no cross is 0
                        SpInP.GSParms.LineUpDown(2) = _CrossType.CrossEfficacy  'Cross In Efficacy
                End Select
            Case 2   'Effic up, futil down
                SpInP.GSParms.LineUpDown(2) = _CrossType.CrossEfficacy   'Cross In Efficacy
                SpInP.GSParms.LineUpDown(3) = _CrossType.NoCross  'NoCross
            Case 3   'Can have both, depending on direction
                Select Case GradElem
                    Case 1     '1 = TWO,lower   'so cross is up then
                        SpInP.GSParms.LineUpDown(2) = _CrossType.NoCross  'NoCross
                        SpInP.GSParms.LineUpDown(3) = _CrossType.CrossEfficacy  'Cross In Efficacy
                    Case 2
                        SpInP.GSParms.LineUpDown(2) = _CrossType.CrossEfficacy  'Cross In Efficacy
                        SpInP.GSParms.LineUpDown(3) = _CrossType.NoCross  'Nocross
                End Select
            Case 4 'Effic Up, Futil Down
                Select Case GradElem
                    Case 1     '1 = TWO,lower   'so cross is up then
                        SpInP.GSParms.LineUpDown(2) = _CrossType.NoCross  'NoCross
                        SpInP.GSParms.LineUpDown(4) = _CrossType.CrossEfficacy  'Cross In power up
                    Case 2
                        SpInP.GSParms.LineUpDown(2) = _CrossType.CrossEfficacy  'Cross In Efficacy
                        SpInP.GSParms.LineUpDown(4) = _CrossType.NoCross  'Nocross
                End Select
            Case 5 'ROF, Effic down
                SpInP.GSParms.LineUpDown(2) = _CrossType.CrossEfficacy  'Cross In power up
                SpInP.GSParms.LineUpDown(4) = _CrossType.NoCross
                SpInP.GSParms.LineUpDown(3) = _CrossType.NoCross
                SpInP.GSParms.LineUpDown(5) = _CrossType.CrossEfficacy  'Cross In power up
            Case 6 ' Two-Sided all 4 lines
                Select Case GradElem
                    Case 1     '1 = TWO,lower   'so cross is up then
                        SpInP.GSParms.LineUpDown(2) = _CrossType.NoCross  'NoCross
                        SpInP.GSParms.LineUpDown(4) = _CrossType.CrossEfficacy  'Cross In power up
                        SpInP.GSParms.LineUpDown(3) = _CrossType.CrossEfficacy  'Cross In power up
                        SpInP.GSParms.LineUpDown(5) = _CrossType.NoCross

                    Case 2
                        SpInP.GSParms.LineUpDown(2) = _CrossType.CrossEfficacy  'Cross In Efficacy
                        SpInP.GSParms.LineUpDown(4) = _CrossType.NoCross  'Nocross
                        SpInP.GSParms.LineUpDown(3) = _CrossType.NoCross
                        SpInP.GSParms.LineUpDown(5) = _CrossType.CrossEfficacy  'Cross In power up

                End Select
            Case 7 ' Futil down 
                Select Case GradElem
                    Case 1     '1 = TWO,lower   'so cross is up then
                        SpInP.GSParms.LineUpDown(4) = _CrossType.CrossEfficacy  'Cross In power up
                    Case 2
                        SpInP.GSParms.LineUpDown(4) = _CrossType.NoCross  'Nocross
                End Select
            Case 8 ' Both Futil down, but power down above Effic power
                SpInP.GSParms.LineUpDown(4) = _CrossType.NoCross
                SpInP.GSParms.LineUpDown(5) = _CrossType.CrossEfficacy  'Cross In  power down
            Case 9
                Select Case GradElem
                    Case 1     '1 = TWO,lower   'so cross is UP for Fut up below Futil power.
                        SpInP.GSParms.LineUpDown(4) = _CrossType.CrossEfficacy  'Cross In power down
                        SpInP.GSParms.LineUpDown(5) = _CrossType.NoCross  'no Cross In  power up
                    Case 2
                        SpInP.GSParms.LineUpDown(4) = _CrossType.NoCross
                        SpInP.GSParms.LineUpDown(5) = _CrossType.CrossEfficacy
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Compares the z value of every look from 1 to GroupCount with the boundaries held in look
    ''' Stg, and marks crossings in ZTypes: 1 for efficacy and 2 for futility. ZTypes(J) is written
    ''' only when a crossing is found and is never cleared here, so a value from an earlier call
    ''' stays when a look no longer crosses. All comparisons are strict, so a z equal to a boundary
    ''' is not a crossing. Within each case the first matching branch wins.
    ''' </summary>
    Private Sub EvaluateBoundaries(ByVal Stg As Integer)
        Dim J As Integer
        ' Cumulative spent alpha starts at zero before any look.
        _looks(Stg).BE.LoSpentCum(0) = 0

        For J = 1 To GroupCount
            Select Case _looks(0).GSDesign
                Case 1   'ROF, opposite alt hypo tests.  
                    Dim CrossMsg As String = StringTable.ReadString(1119611)
                    ' -1.7E+308 marks a look with no data. The test is exact equality, so the
                    ' sentinel must be written with this same literal wherever Z is set. GoTo Cont
                    ' jumps straight to Next J and leaves ZTypes(J) as it was.
                    If _looks(J).Z = -1.7E+308 Then
                        CrossMsg = ""
                        GoTo Cont 'no data, so skip
                    End If
                    If _looks(0).AlternativeHypo = 2 Then 'One-Sided Upper
                        If _looks(J).Z > _looks(Stg).BE.HiBndZ(J) Then  'If cross the futility bound, then must have crossed toward Futility (based on lookup table)
                            CrossMsg = StringTable.ReadString(1119628)    'Cross Efficacy (upper)
                            ZTypes(J) = 1  'Efficacy, statistically significant
                        End If
                    Else  ''One-Sided Lower
                        If _looks(J).Z < _looks(Stg).BE.LoBndZ(J) Then  'If cross the futility bound, then must have crossed toward Futility (based on lookup table)
                            CrossMsg = StringTable.ReadString(1119628)    'Cross Efficacy (lower)
                            ZTypes(J) = 1  'Efficacy, statistically significant
                        End If
                    End If
                Case 2, 3   'ROF, opposite alt hypo tests.  
                    'One-Sided Two-Lines (Efficacy and Pow
                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2  'forces test into the 2 nd group
                    Dim CrossMsg As String = StringTable.ReadString(1119611)
                    If _looks(J).Z = -1.7E+308 Then
                        CrossMsg = ""
                        GoTo Cont 'no data, so skip
                    End If
                    If _looks(0).AlternativeHypo = 2 Then 'One-Sided Upper

                        If _looks(J).Z > _looks(Stg).BE.HiBndZ(J) Then 'If cross the futility bound, then must have crossed toward Futility (based on
                            CrossMsg = StringTable.ReadString(1119679)  'Cross Efficacy (upper)
                            ZTypes(J) = 1  'Efficacy, statistically significant
                        ElseIf _looks(J).Z < _looks(Stg).BH.LoBndZ(J) Then  'cross Lower
                            CrossMsg = StringTable.ReadString(1119716)  'Cross  (lower)
                            ZTypes(J) = 1  'Efficacy, statistically significant
                        End If
                    Else  ''One-Sided Lower
                        If _looks(J).Z < _looks(Stg).BE.LoBndZ(J) Then       'cross efficacy
                            CrossMsg = StringTable.ReadString(1119679)  'Cross Efficacy (lower)
                            ZTypes(J) = 1  'Efficacy, statistically significant
                        ElseIf _looks(J).Z > _looks(Stg).BH.HiBndZ(J) Then 'cross power
                            CrossMsg = StringTable.ReadString(1119716)  ' Cross Power (upper)
                            ZTypes(J) = 1  'Efficacy, statistically significant
                        End If
                    End If
                ' Efficacy is tested before futility, so a z beyond both bounds is recorded as
                ' efficacy.
                Case 4   'If H1<H0, then effic bound is upper.  If H1>H0, effic bound is lower.
                    Dim CrossMsg As String = StringTable.ReadString(1119611)
                    If _looks(J).Z = -1.7E+308 Then
                        CrossMsg = ""
                        GoTo Cont 'no data, so skip
                    End If

                    If _looks(0).AlternativeHypo = 2 Then 'One-Sided Upper
                        If _looks(J).Z > _looks(Stg).BE.HiBndZ(J) Then  'If cross the futility bound, then must have crossed toward Futility (based on lookup table)
                            CrossMsg = StringTable.ReadString(1119753)    'Cross Efficacy (upper)
                            ZTypes(J) = 1  'Efficacy, statistically significant
                        ElseIf _looks(J).Z < _looks(Stg).BFE.LoBndZ(J) Then  'cross Power
                            CrossMsg = StringTable.ReadString(1119786)    'Cross Futility (upper)
                            ZTypes(J) = 2
                        End If
                    Else  ''One-Sided Lower
                        If _looks(J).Z < _looks(Stg).BE.LoBndZ(J) Then  'If cross the futility bound, then must have crossed toward Futility (based on lookup table)
                            CrossMsg = StringTable.ReadString(1119753)    'Cross Efficacy (lower)
                            ZTypes(J) = 1  'Efficacy, statistically significant
                        ElseIf _looks(J).Z > _looks(Stg).BFE.HiBndZ(J) Then    'Cross Power
                            CrossMsg = StringTable.ReadString(1119786)   'Cross Futility (lower)
                            ZTypes(J) = 2
                        End If
                    End If
                Case 5, 6
                    'If GSDirection=H1>H0, then Futil Line = Power Line, lines go down. Pow B is Upper, futil A is Lower.  Both
                    'down.  Otherwise If GSDIrection=H1<H0, then Futil Line = Power Line, lines go down and Pow B is upper, Futil is Lower.
                    If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2  'forces test into the 2 nd group
                    Dim CrossMsg As String = StringTable.ReadString(1119611)
                    If _looks(J).Z = -1.7E+308 Then
                        CrossMsg = ""
                        GoTo Cont 'no data, so skip
                    End If
                    If _looks(0).AlternativeHypo = 2 Then 'One-Sided Upper
                        ' The BFH upper bound is checked first. Only past it does passing BE count
                        ' as efficacy and falling below BFE count as futility. The later branches
                        ' run only when z is not above BFH.
                        If _looks(J).Z > _looks(Stg).BFH.HiBndZ(J) Then 'If cross the futility bound, then must have crossed toward Futility (based on lookup table)
                            If _looks(J).Z > _looks(Stg).BE.HiBndZ(J) Then 'Cross Power (upper)
                                CrossMsg = StringTable.ReadString(1119819)   'Cross Power (Aassuming UPPER)
                                ZTypes(J) = 1  'Efficacy, statistically significant
                            ElseIf _looks(J).Z < _looks(Stg).BFE.LoBndZ(J) Then   'cross Futil (lower)
                                CrossMsg = StringTable.ReadString(1119866)     '  Cross Futility (lower)
                                ZTypes(J) = 2  'NS
                            End If
                        ElseIf _looks(J).Z < _looks(Stg).BFE.LoBndZ(J) Then
                            If _looks(J).Z < _looks(Stg).BH.LoBndZ(J) Then
                                CrossMsg = StringTable.ReadString(1119950)
                                ZTypes(J) = 1  'Efficacy, statistically significant
                            End If
                        ElseIf _looks(J).Z < _looks(Stg).BH.LoBndZ(J) Then 'cross Futility
                            CrossMsg = StringTable.ReadString(1119716)      'Cross Futility (lower)
                            ZTypes(J) = 1  'Efficacy, statistically significant
                        ElseIf _looks(J).Z > _looks(Stg).BE.HiBndZ(J) Then  'cross power
                            CrossMsg = StringTable.ReadString(1119679)      'Cross Power "
                            ZTypes(J) = 1  'Efficacy, statistically significant
                        End If
                    Else  ''One-Sided Lower
                        If _looks(J).Z < _looks(Stg).BFH.LoBndZ(J) Then 'If cross the futility bound, then must have crossed toward Futility (based on looku
                            If _looks(J).Z < _looks(Stg).BE.LoBndZ(J) Then  'cross pwoer
                                CrossMsg = StringTable.ReadString(1119819)    'Cross Power (lower)
                                ZTypes(J) = 1  'Efficacy, statistically significant
                            ElseIf _looks(J).Z > _looks(Stg).BFE.HiBndZ(J) Then       'cross futility
                                CrossMsg = StringTable.ReadString(1119866) '"Cross Futility (upper)"
                                ZTypes(J) = 2
                            End If
                        ElseIf _looks(J).Z > _looks(Stg).BFE.HiBndZ(J) Then   'where futility is the same point as power
                            If _looks(J).Z > _looks(Stg).BH.HiBndZ(J) Then    'cross Futility
                                CrossMsg = StringTable.ReadString(1119950)    'Cross Futility (both)
                                ZTypes(J) = 1  'Efficacy, statistically significant
                            End If
                        ElseIf _looks(J).Z > _looks(Stg).BH.HiBndZ(J) Then
                            CrossMsg = StringTable.ReadString(1119716)     'Cross Futility (upper)
                            ZTypes(J) = 1  'Efficacy, statistically significant
                        ElseIf _looks(J).Z < _looks(Stg).BE.LoBndZ(J) Then
                            CrossMsg = StringTable.ReadString(1119679)     'Cross Power (lower)
                            ZTypes(J) = 1  'Efficacy, statistically significant
                        End If
                    End If
                ' In this design only a crossing of the futility bound BFE sets ZTypes.
                Case 7 'If both bounds above centerline (lower), are both cross towards futility
                    Dim CrossMsg As String = StringTable.ReadString(1119611)
                    If _looks(J).Z = -1.7E+308 Then
                        CrossMsg = ""
                        GoTo Cont 'no data, so skip
                    End If
                    If _looks(0).AlternativeHypo = 2 Then 'One-Sided Upper
                        If _looks(J).Z > _looks(Stg).BE.HiBndZ(J) Then
                            'cross power (centerline)
                        ElseIf _looks(J).Z < _looks(Stg).BFE.LoBndZ(J) Then 'If cross the futility bound, then must have crossed toward Futility (based on lookup table)
                            CrossMsg = StringTable.ReadString(1119786)       'Cross Futility (upper)
                            ZTypes(J) = 2
                        End If
                    Else  ''One-Sided Lower
                        If _looks(J).Z < _looks(Stg).BE.LoBndZ(J) Then
                            'cross power (lower of centerline)
                        ElseIf _looks(J).Z > _looks(Stg).BFE.HiBndZ(J) Then  'If cross the futility bound, then must have crossed toward Futility (based on lookup table)
                            CrossMsg = StringTable.ReadString(1119786)     'Cross Futility (upper)
                            ZTypes(J) = 2
                        End If
                    End If
                Case 8, 9
                    'If both bounds above centerline (lower), are both cross towards futility
                    If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2  'forces test into the 2 nd group
                    Dim CrossMsg As String = StringTable.ReadString(1119611)
                    If _looks(J).Z = -1.7E+308 Then
                        CrossMsg = ""
                        GoTo Cont 'no data, so skip
                    End If
                    If _looks(0).AlternativeHypo = 2 Then 'One-Sided Upper
                        If _looks(J).Z > _looks(Stg).BFH.HiBndZ(J) Then 'If cross the futility bound, then must have crossed toward Futility (based on lookup table)
                            If _looks(J).Z > _looks(Stg).BE.HiBndZ(J) Then 'cross power (centerline)
                            ElseIf _looks(J).Z < _looks(Stg).BFE.LoBndZ(J) Then  'If cross the futility bound, then must have crossed toward Futility (based on lookup table)
                                CrossMsg = StringTable.ReadString(1119866)     'Cross Futility (lower)
                                ZTypes(J) = 2
                            End If
                        ElseIf _looks(J).Z < _looks(Stg).BFE.LoBndZ(J) Then
                            If _looks(J).Z < _looks(Stg).BH.LoBndZ(J) Then

                            End If
                        ElseIf _looks(J).Z < _looks(Stg).BH.LoBndZ(J) Then
                        ElseIf _looks(J).Z > _looks(Stg).BE.HiBndZ(J) Then 'cross power (centerline)
                        End If
                    Else  ''One-Sided Lower
                        If _looks(J).Z < _looks(Stg).BFH.LoBndZ(J) Then 'Fut line below Efficacy, no crossing pow line
                            If _looks(J).Z < _looks(Stg).BE.LoBndZ(J) Then 'cross power (centerline)
                            ElseIf _looks(J).Z > _looks(Stg).BFE.HiBndZ(J) Then  'If cross the futility bound, then must have crossed toward Futility (based on lookup table)
                                CrossMsg = StringTable.ReadString(1119866)      'Cross Futility (upper)
                                ZTypes(J) = 2
                            End If
                        ElseIf _looks(J).Z > _looks(Stg).BFE.HiBndZ(J) Then 'cross power above Futility.
                            If _looks(J).Z > _looks(Stg).BH.HiBndZ(J) Then

                            End If
                        ElseIf _looks(J).Z > _looks(Stg).BH.HiBndZ(J) Then
                        ElseIf _looks(J).Z < _looks(Stg).BE.LoBndZ(J) Then 'cross power (centerline)
                        End If
                    End If

            End Select
Cont:
        Next J

    End Sub


End Class
End Namespace
