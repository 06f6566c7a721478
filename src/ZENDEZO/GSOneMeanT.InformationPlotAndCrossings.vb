Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT

#Region " Enumerated Types "

    ''' <summary>
    ''' Values 0, 1 and 2 match, by number, the literals MarkBoundaryCrossings stores in StageMap.
    ''' </summary>
    Public Enum _CrossType
        NoCross = 0
        CrossEfficacy
        CrossFutility
    End Enum

#End Region


#Region " Declarations "

#End Region

#Region " Graphics "


    ''' <summary>
    ''' LL is the current look: stages 1..LL plot their observed Z, and later stages get the
    ''' -1.7E+308 sentinel as Y. Boundaries for every stage come from _looks(LL). A negative
    ''' NumStages exits at once, while zero stages passes this guard but builds no points and skips
    ''' the final plot call.
    ''' </summary>
    Private Sub BuildInformationPlot(ByRef LL As Integer)

        Dim plotEsign As Integer
        Dim plotFsign As Integer

        Dim i As Integer
        Dim PA() As LegendStructures.PlotArrayType

        If _looks(0).NumStages < 0 Then Exit Sub

        Dim In1 As LegendStructures.SpInParmsType
        In1.CurveFitFlag = 3
        In1.Formtype = Enums._FormType.GrpSeqFrm
        In1.VariableLabels = _variableLabelSet

        ' Picks a pair of panel indices per design, e.g. design 3 gives 282 and 283. A GSDesign
        ' outside 1..9 leaves both at 0, so Panels(0) is used.
        Select Case _looks(0).GSDesign
            Case 1
                plotFsign = 167
                plotEsign = 168
            Case 2
                plotFsign = 280
                plotEsign = 281
            Case 3
                plotFsign = 282
                plotEsign = 283
            Case 4
                plotFsign = 284
                plotEsign = 285
            Case 5
                plotFsign = 286
                plotEsign = 287
            Case 6
                plotFsign = 288
                plotEsign = 289
            Case 7
                plotFsign = 290
                plotEsign = 291
            Case 8
                plotFsign = 292
                plotEsign = 293
            Case 9
                plotFsign = 294
                plotEsign = 295
        End Select

        In1.NumGroups = 1
        ' ReDim to NumGroups gives slots 0 and 1, and group names are 1-based here, so slot 0
        ' stays empty.
        ReDim In1.GroupName(In1.NumGroups)
        In1.GroupName(1) = StringTable.ReadString(121486)

        ' Only EditInteractive comes from the plotEsign panel. Plot subtype, display flags and the
        ' V(0) value passed to AppendOutputAndPlot all come from plotFsign.
        In1.EditInteractive = Panels(plotEsign).V(0)
        In1.Overlay = 0
        In1.Labels.XVar = StringTable.ReadString(193437)
        In1.Labels.YVar = StringTable.ReadString(567907)
        In1.Labels.LabelT = StringTable.ReadString(567922)
        In1.DataLabelVar = 0
        In1.Labels.LabelX = In1.Labels.XVar
        In1.Labels.LabelY = In1.Labels.YVar
        In1.Labels.TextLabel1 = ""
        In1.OutMsg = In1.Labels.LabelT
        In1.Labels.LoadVariableInfo(0, 0, 0)
        With Panels(plotFsign)
            In1.PlotSubType = .PlotSubType
            In1.ShowRadiusPct = .ShowRadiusPct
            In1.ShowAlpha = .ShowAlpha
            In1.ShowNoInt = .ShowNoInt
        End With

        In1.NumRows = _looks(0).NumStages
        ' Sized 0..NumStages; the loop fills 1..NumStages, so PA(0) is never set.
        ReDim PA(_looks(0).NumStages)
        In1.GSParms = SequentialSettings.GSParms.Clone
        In1.GSParms.GSPlotType = 3
        In1.GSParms.CrossedEfficacy = 3
        In1.GSParms.CrossedFutility = 2
        In1.GSParms.GSDesign = _looks(0).GSDesign
        In1.GSParms.GSDirection = _looks(0).AlternativeHypo
        ' Both label arrays span 0..9 and slots 1..7 are filled, using the same slot numbers that
        ' LineUpDown uses in SetLineUpDown.
        ReDim In1.GSParms.OrigLabel(9)
        ReDim In1.GSParms.ActiveLabel(9)
        In1.GSParms.OrigLabel(1) = StringTable.ReadString(568043)
        In1.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
        In1.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
        In1.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
        In1.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
        In1.GSParms.OrigLabel(6) = StringTable.ReadString(568058)
        In1.GSParms.OrigLabel(7) = StringTable.ReadString(568097)

        ' Design 4 meets this condition and the next one, so it replaces both slot 2 and slot 4.
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            In1.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
        End If

        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            In1.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
        End If

        In1.GSParms.BuildActiveLabels()
        ' Must be allocated before SetLineUpDown, which writes slots 2 through 5 directly without
        ' resizing.
        ReDim In1.GSParms.LineUpDown(9)
        SetLineUpDown(In1)

        ' Reads _subjects(i), StageMap(i) and the i-th entry of every _looks(LL) array, so each
        ' needs at least NumStages+1 entries.
        For i = 1 To _looks(0).NumStages
            With PA(i)
                .Text = _subjects(i).Row.ToString
                .W = 1
                .F = 1
                ' Stages not yet reached get the same -1.7E+308 sentinel that
                ' MarkBoundaryCrossings treats as "no observation".
                If i <= LL Then
                    .Y = _looks(i).Z
                Else
                    .Y = -1.7E+308
                End If
                .Group = 1
                ' A fresh one-element GS array per point, so any field the Select below does not
                ' assign keeps its default value.
                ReDim .GS(0)
                With .GS(0)
                    ' Direction 1 takes the upper BE and BFH bounds and the lower BH and BFE
                    ' bounds; direction 0 swaps every side. Any other TestDirection leaves all
                    ' four at their defaults. Each bound is converted using that stage's df(i).
                    Select Case _looks(LL).BE.TestDirection
                        Case 1
                            .Eff1 = ConvertZtoT(_looks(LL).BE.HiBndZ(i), _looks(LL).df(i))
                            .Eff2 = ConvertZtoT(_looks(LL).BH.LoBndZ(i), _looks(LL).df(i))
                            .Fut1 = ConvertZtoT(_looks(LL).BFE.LoBndZ(i), _looks(LL).df(i))
                            .Fut2 = ConvertZtoT(_looks(LL).BFH.HiBndZ(i), _looks(LL).df(i))
                        Case 0
                            .Eff1 = ConvertZtoT(_looks(LL).BE.LoBndZ(i), _looks(LL).df(i))
                            .Eff2 = ConvertZtoT(_looks(LL).BH.HiBndZ(i), _looks(LL).df(i))
                            .Fut1 = ConvertZtoT(_looks(LL).BFE.HiBndZ(i), _looks(LL).df(i))
                            .Fut2 = ConvertZtoT(_looks(LL).BFH.LoBndZ(i), _looks(LL).df(i))
                    End Select
                    ' Both signs of _missingValue are folded into the single -1.7E+308 sentinel
                    ' that is also used for unreached stages.
                    If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                    If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                    If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                    If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308
                    .Info = _looks(LL).InfoVal(i)
                    ' N and N1 both take N1(i); N2 is kept separately.
                    .N = _looks(LL).N1(i)
                    .N1 = _looks(LL).N1(i)
                    .N2 = _looks(LL).N2(i)
                    .Look = i
                    ' Whatever MarkBoundaryCrossings last stored for this stage, 0 if nothing was
                    ' ever written there.
                    .ZType = StageMap(i)
                End With
                ' Either branch yields _looks(LL).InfoVal(i), because .Info was just set from that
                ' value.
                If i > LL Then .X = _looks(LL).InfoVal(i) Else .X = .GS(0).Info
            End With
        Next

        ' With zero stages nothing is sent to AppendOutputAndPlot.
        If _looks(0).NumStages > 0 Then
            With In1
                .NumRows = _looks(0).NumStages
                PlotFrameLayout.AppendOutputAndPlot(0, In1, PA, SequentialSettings.NumPlots1, SequentialSettings.WmfName1, Panels(plotFsign).V(0), _panelFrm)
            End With
        End If

    End Sub

    ''' <summary>
    ''' Fills LineUpDown with 0/1 per plotted line slot, depending on design and AlternativeHypo.
    ''' Alternative 1 and 2 give opposite values. An AlternativeHypo other than 1 or 2, or a design
    ''' outside 1..9, leaves the slots untouched.
    ''' </summary>
    Private Sub SetLineUpDown(ByRef In1 As LegendStructures.SpInParmsType)

        Dim GSAlt As Integer

        GSAlt = _looks(0).AlternativeHypo

        Select Case _looks(0).GSDesign
            Case 1
                Select Case GSAlt
                    Case 1
                        In1.GSParms.LineUpDown(2) = 0
                    Case 2
                        In1.GSParms.LineUpDown(2) = 1
                End Select
            ' Designs 2, 5 and 8 ignore GSAlt and always set the same values that designs 3, 6 and
            ' 9 use for GSAlt 2. MarkBoundaryCrossings also forces AlternativeHypo to 2 for these
            ' three designs.
            Case 2
                In1.GSParms.LineUpDown(2) = 1
                In1.GSParms.LineUpDown(3) = 0
            Case 3
                Select Case GSAlt
                    Case 1
                        In1.GSParms.LineUpDown(2) = 0
                        In1.GSParms.LineUpDown(3) = 1
                    Case 2
                        In1.GSParms.LineUpDown(2) = 1
                        In1.GSParms.LineUpDown(3) = 0
                End Select
            Case 4
                Select Case GSAlt
                    Case 1
                        In1.GSParms.LineUpDown(2) = 0
                        In1.GSParms.LineUpDown(4) = 1
                    Case 2
                        In1.GSParms.LineUpDown(2) = 1
                        In1.GSParms.LineUpDown(4) = 0
                End Select
            Case 5
                In1.GSParms.LineUpDown(2) = 1
                In1.GSParms.LineUpDown(4) = 0
                In1.GSParms.LineUpDown(3) = 0
                In1.GSParms.LineUpDown(5) = 1
            Case 6
                Select Case GSAlt
                    Case 1
                        In1.GSParms.LineUpDown(2) = 0
                        In1.GSParms.LineUpDown(4) = 1
                        In1.GSParms.LineUpDown(3) = 1
                        In1.GSParms.LineUpDown(5) = 0
                    Case 2
                        In1.GSParms.LineUpDown(2) = 1
                        In1.GSParms.LineUpDown(4) = 0
                        In1.GSParms.LineUpDown(3) = 0
                        In1.GSParms.LineUpDown(5) = 1
                End Select
            Case 7
                Select Case GSAlt
                    Case 1
                        In1.GSParms.LineUpDown(4) = 1
                    Case 2
                        In1.GSParms.LineUpDown(4) = 0
                End Select
            Case 8
                In1.GSParms.LineUpDown(4) = 0
                In1.GSParms.LineUpDown(5) = 1
            Case 9
                Select Case GSAlt
                    Case 1
                        In1.GSParms.LineUpDown(4) = 1
                        In1.GSParms.LineUpDown(5) = 0
                    Case 2
                        In1.GSParms.LineUpDown(4) = 0
                        In1.GSParms.LineUpDown(5) = 1
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' For each stage 1..ItemCount, compares _looks(i).Z with the stage-i bounds of look LL. It
    ''' sets StageMap(i) to 1 when an efficacy-side bound (BE or BH) is crossed and to 2 when a
    ''' futility bound (BFE) is crossed. It never writes 0, so a stage that crosses nothing keeps
    ''' its earlier StageMap value. The message string it picks is held only in htmlstr.
    ''' </summary>
    Private Sub MarkBoundaryCrossings(ByVal LL As Integer)

        _looks(LL).BE.LoSpentCum(0) = 0.0


        Dim i As Integer
        Dim htmlstr As String

        ' Assumes _looks, StageMap and every bound array hold at least ItemCount+1 entries.
        For i = 1 To ItemCount
            Select Case _looks(0).GSDesign
                Case 1
                    With _looks(LL)
                        htmlstr = StringTable.ReadString(1119611)
                        ' In a single-line If, every colon-separated statement is conditional, so
                        ' Exit Select runs only for the sentinel. In that case the stage leaves
                        ' StageMap unchanged.
                        If _looks(i).Z = -1.7E+308 Then htmlstr = "" : Exit Select
                        If _looks(0).AlternativeHypo = 2 Then
                            ' Example: with AlternativeHypo 2, HiBndZ(i) = 2.8 and Z = 3.1, the
                            ' stage is marked 1. Any other AlternativeHypo tests Z below LoBndZ(i)
                            ' instead.
                            If _looks(i).Z > .BE.HiBndZ(i) Then htmlstr = StringTable.ReadString(1119628) : StageMap(i) = 1
                        Else
                            If _looks(i).Z < .BE.LoBndZ(i) Then htmlstr = StringTable.ReadString(1119628) : StageMap(i) = 1
                        End If
                    End With
                Case 2, 3
                    With _looks(LL)
                        ' This write lasts beyond this call. Later reads of
                        ' _looks(0).AlternativeHypo, including SetLineUpDown and the Else tests
                        ' below, see 2 for design 2.
                        If _looks(0).GSDesign = 2 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        htmlstr = StringTable.ReadString(1119611)
                        If _looks(i).Z = -1.7E+308 Then htmlstr = "" : Exit Select
                        ' The Else side covers every value other than 2, not only 1.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(i).Z > .BE.HiBndZ(i) Then
                                htmlstr = StringTable.ReadString(1119679) : StageMap(i) = 1
                            ElseIf _looks(i).Z < .BH.LoBndZ(i) Then
                                htmlstr = StringTable.ReadString(1119716) : StageMap(i) = 1
                            End If
                        Else
                            If _looks(i).Z < .BE.LoBndZ(i) Then
                                htmlstr = StringTable.ReadString(1119679) : StageMap(i) = 1
                            ElseIf _looks(i).Z > .BH.HiBndZ(i) Then
                                htmlstr = StringTable.ReadString(1119716) : StageMap(i) = 1
                            End If
                        End If
                    End With
                Case 4
                    With _looks(LL)
                        htmlstr = StringTable.ReadString(1119611)
                        If _looks(i).Z = -1.7E+308 Then htmlstr = "" : Exit Select
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(i).Z > .BE.HiBndZ(i) Then
                                htmlstr = StringTable.ReadString(1119753) : StageMap(i) = 1
                            ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                htmlstr = StringTable.ReadString(1119786) : StageMap(i) = 2
                            End If
                        Else
                            If _looks(i).Z < .BE.LoBndZ(i) Then
                                htmlstr = StringTable.ReadString(1119753) : StageMap(i) = 1
                            ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                htmlstr = StringTable.ReadString(1119786) : StageMap(i) = 2
                            End If
                        End If
                    End With
                Case 5, 6
                    With _looks(LL)
                        If _looks(0).GSDesign = 5 Then
                            ' Same persistent override as for design 2, applied to design 5.
                            _looks(0).AlternativeHypo = 2
                        End If

                        htmlstr = StringTable.ReadString(1119611)
                        If _looks(i).Z = -1.7E+308 Then htmlstr = "" : Exit Select
                        ' Checks the outer BFH bound first, then the inner bounds. Example:
                        ' BFH.HiBndZ 1.0, BE.HiBndZ 2.5, BFE.LoBndZ 1.5 and Z 1.2 gives Z > 1.0,
                        ' not > 2.5, but < 1.5, so StageMap(i) = 2.
                        If _looks(0).AlternativeHypo = 2 Then
                            If _looks(i).Z > .BFH.HiBndZ(i) Then
                                If _looks(i).Z > .BE.HiBndZ(i) Then
                                    htmlstr = StringTable.ReadString(1119819) : StageMap(i) = 1
                                ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                    htmlstr = StringTable.ReadString(1119866) : StageMap(i) = 2
                                End If
                            ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                ' Both the message and StageMap(i) = 1 depend on the BH test; a Z
                                ' below BFE but above BH changes nothing.
                                If _looks(i).Z < .BH.LoBndZ(i) Then htmlstr = StringTable.ReadString(1119950) : StageMap(i) = 1
                            Else
                                If _looks(i).Z < .BH.LoBndZ(i) Then
                                    htmlstr = StringTable.ReadString(1119716) : StageMap(i) = 1
                                ElseIf _looks(i).Z > .BE.HiBndZ(i) Then
                                    htmlstr = StringTable.ReadString(1119679) : StageMap(i) = 1
                                End If
                            End If
                        Else
                            ' Mirror of the block above with all comparisons reversed, for any
                            ' AlternativeHypo other than 2.
                            If _looks(i).Z < .BFH.LoBndZ(i) Then
                                If _looks(i).Z < .BE.LoBndZ(i) Then
                                    htmlstr = StringTable.ReadString(1119819) : StageMap(i) = 1
                                ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                    htmlstr = StringTable.ReadString(1119866) : StageMap(i) = 2
                                End If
                            ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                If _looks(i).Z > .BH.HiBndZ(i) Then htmlstr = StringTable.ReadString(1119950) : StageMap(i) = 1
                            Else
                                If _looks(i).Z > .BH.HiBndZ(i) Then
                                    htmlstr = StringTable.ReadString(1119716) : StageMap(i) = 1
                                ElseIf _looks(i).Z < .BE.LoBndZ(i) Then
                                    htmlstr = StringTable.ReadString(1119679) : StageMap(i) = 1
                                End If
                            End If
                        End If
                    End With
                Case 7
                    With _looks(LL)
                        htmlstr = StringTable.ReadString(1119611)
                        If _looks(i).Z = -1.7E+308 Then htmlstr = "" : Exit Select
                        If _looks(0).AlternativeHypo = 2 Then
                            ' A Z beyond the efficacy bound is caught first, so it is never marked
                            ' as a futility crossing. Only the BFE bound can set StageMap, and
                            ' only to 2.
                            If _looks(i).Z > .BE.HiBndZ(i) Then
                                'do nothing
                            ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                htmlstr = StringTable.ReadString(1119786) : StageMap(i) = 2
                            End If
                        Else
                            If _looks(i).Z < .BE.LoBndZ(i) Then
                                'do nothing
                            ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                htmlstr = StringTable.ReadString(1119786) : StageMap(i) = 2
                            End If
                        End If
                    End With
                ' For designs 8 and 9, only the BFE tests change StageMap, always to 2. Every
                ' efficacy-side outcome leaves htmlstr and StageMap as they were.
                Case 8, 9
                    With _looks(LL)
                        If _looks(0).GSDesign = 8 Then
                            ' Same persistent override as for designs 2 and 5.
                            _looks(0).AlternativeHypo = 2
                        End If

                        htmlstr = StringTable.ReadString(1119611)
                        ' The ElseIf chain gives the same effect as the Exit Select used by the
                        ' other designs: the sentinel stage is skipped.
                        If _looks(i).Z = -1.7E+308 Then
                            htmlstr = ""
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(i).Z > .BFH.HiBndZ(i) Then
                                If _looks(i).Z > .BE.HiBndZ(i) Then
                                    'do nothing
                                ElseIf _looks(i).Z < .BFE.LoBndZ(i) Then
                                    htmlstr = StringTable.ReadString(1119866) : StageMap(i) = 2
                                End If
                            Else
                                If _looks(i).Z < .BFE.LoBndZ(i) Then
                                    If _looks(i).Z < .BH.LoBndZ(i) Then
                                        'do nothing
                                    End If
                                Else
                                    If _looks(i).Z < .BH.LoBndZ(i) Then
                                        'do nothing
                                    ElseIf _looks(i).Z > .BE.HiBndZ(i) Then
                                        'do nothing
                                    End If
                                End If
                            End If
                        Else
                            ' Mirror of the alternative-2 block, with only the BFE futility test
                            ' able to mark the stage.
                            If _looks(i).Z < .BFH.LoBndZ(i) Then
                                If _looks(i).Z < .BE.LoBndZ(i) Then
                                    'do nothing
                                ElseIf _looks(i).Z > .BFE.HiBndZ(i) Then
                                    htmlstr = StringTable.ReadString(1119866) : StageMap(i) = 2
                                End If
                            Else
                                If _looks(i).Z > .BFE.HiBndZ(i) Then
                                    If _looks(i).Z > .BH.HiBndZ(i) Then
                                        'do nothing
                                    End If
                                Else
                                    If _looks(i).Z > .BH.HiBndZ(i) Then
                                        'do nothing
                                    ElseIf _looks(i).Z < .BE.LoBndZ(i) Then
                                        'do nothing
                                    End If
                                End If
                            End If
                        End If
                    End With
            End Select


        Next i

    End Sub

#End Region

End Class
End Namespace
