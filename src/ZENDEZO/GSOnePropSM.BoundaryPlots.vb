' Builds two group-sequential boundary plots for a one-proportion design. The first plots each
' look against its look number; the second plots each look against its sample size. Both methods
' fill a SpInParmsType header with labels, design-specific panel settings and a cloned copy of the
' shared GS parameters. They then fill one PlotArrayType row per stage with the observed Z and the
' boundary values from look d, and pass the result to AppendOutputAndPlot. _looks(0) supplies the
' design-level settings (NumStages, GSDesign, AlternativeHypo), while _looks(1..d), _subjects,
' _crossingFlags and _panelObjects supply the per-look and per-panel data.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropSM

    ''' <summary>
    ''' Plots stage statistics and boundaries with look number r on the X axis. d is the index of
    ''' the look whose boundary set is drawn for every row, and rows 1..d carry an observed Z. It is
    ''' passed ByRef but not changed here.
    ''' </summary>
    Private Sub BuildGroupSequentialPlot(ByRef d As Integer)

        Dim e, g As Integer

        ' A negative stage count returns at once. Zero stages still builds the header, but the
        ' guard before plotting then skips output.
        Dim i As Integer = _looks(0).NumStages
        If i < 0 Then Return

        Dim SpIn As Reporting.LegendStructures.SpInParmsType
        SpIn.CurveFitFlag = 3
        SpIn.Formtype = Enums._FormType.GrpSeqFrm
        SpIn.VariableLabels = _variableLabelCount

        'Get run values
        Select Case _looks(0).GSDesign
            ' Each design 1..9 picks a pair of panel indices: g for the display options and V(0)
            ' passed to output, and e for the interactive-edit flag. For example, design 3 gives
            ' g=242 and e=243. Any other design leaves both at 0, so panel 0 is read.
            Case 1
                g = 110
                e = 111
            Case 2
                g = 240
                e = 241
            Case 3
                g = 242
                e = 243
            Case 4
                g = 244
                e = 245
            Case 5
                g = 246
                e = 247
            Case 6
                g = 248
                e = 249
            Case 7
                g = 250
                e = 251
            Case 8
                g = 252
                e = 253
            Case 9
                g = 254
                e = 255
        End Select

        'Enter plot parameters
        SpIn.NumGroups = 1
        ' ReDim to NumGroups gives indices 0..1, and only index 1 is filled, matching the 1-based
        ' group numbering used for Plt(r).Group.
        ReDim SpIn.GroupName(SpIn.NumGroups)
        SpIn.GroupName(1) = Reporting.StringTable.ReadString(121486)
        SpIn.EditInteractive = CInt(_panelObjects(e).V(0))
        SpIn.Overlay = 0


        'Labels
        SpIn.Labels.XVar = Reporting.StringTable.ReadString(193426)
        SpIn.Labels.YVar = Reporting.StringTable.ReadString(567892)
        SpIn.Labels.LabelT = Reporting.StringTable.ReadString(567922)
        SpIn.DataLabelVar = 0
        SpIn.Labels.LabelX = SpIn.Labels.XVar
        SpIn.Labels.LabelY = SpIn.Labels.YVar
        SpIn.Labels.TextLabel1 = ""
        SpIn.OutMsg = SpIn.Labels.LabelT
        SpIn.Labels.LoadVariableInfo(0, 0, 0)

        SpIn.PlotSubType = _panelObjects(g).PlotSubType
        SpIn.ShowRadiusPct = _panelObjects(g).ShowRadiusPct
        SpIn.ShowAlpha = _panelObjects(g).ShowAlpha
        SpIn.ShowNoInt = _panelObjects(g).ShowNoInt

        SpIn.NumRows = i
        ' Plt(i) has i+1 elements. Index 0 is left unused and rows 1..i map to looks 1..i.
        Dim Plt(i) As Reporting.LegendStructures.PlotArrayType

        'Get Groupsequential parameters
        SpIn.GSParms = CType(_groupSequential.GSParms.Clone, Reporting.GroupSequentialPlotSetup.SPL_GSType) 'Make sure not a reference
        ' GSPlotType 1 matches the first argument passed to AppendOutputAndPlot below. The second
        ' method uses 2 for both.
        SpIn.GSParms.GSPlotType = 1
        SpIn.GSParms.CrossedEfficacy = 3
        SpIn.GSParms.CrossedFutility = 2
        SpIn.GSParms.GSDesign = _looks(0).GSDesign
        SpIn.GSParms.GSDirection = _looks(0).AlternativeHypo

        ' Both label arrays span 0..9, but only slots 1..7 get text here. BuildActiveLabels runs
        ' after the design overrides, so it sees their final values.
        ReDim SpIn.GSParms.OrigLabel(9)
        ReDim SpIn.GSParms.ActiveLabel(9)
        SpIn.GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
        SpIn.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
        SpIn.GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
        SpIn.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
        SpIn.GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
        SpIn.GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
        SpIn.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)

        'Change labels for specific designs
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            SpIn.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)
        End If
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            SpIn.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)
        End If

        SpIn.GSParms.BuildActiveLabels()

        ' LineUpDown is sized before SetLineUpDown runs, so that call has slots 0..9 to fill.
        ReDim SpIn.GSParms.LineUpDown(9)
        SetLineUpDown(SpIn)

        For r As Integer = 1 To i
            Plt(r).Text = _subjects(r).Row.ToString
            Plt(r).W = 1.0
            Plt(r).F = 1.0
            Plt(r).X = r

            ' Looks after d have no observed statistic yet. They get -1.7E+308, the same sentinel
            ' used below for missing boundaries. For example, with i=5 and d=2, rows 3..5 get the
            ' sentinel.
            If r <= d Then
                Plt(r).Y = _looks(r).Z
            Else
                Plt(r).Y = -1.7E+308
            End If

            Plt(r).Group = 1
            ReDim Plt(r).GS(0)

            With Plt(r).GS(0)
                ' Boundaries always come from _looks(d), not _looks(r), so every row shows the
                ' boundary set held at look d. BELOW swaps the Hi and Lo sides relative to ABOVE.
                ' Any other direction leaves the four fields as ReDim created them.
                Select Case _looks(d).BE.TestDirection
                    Case Enums.TAIL.ABOVE
                        .Eff1 = _looks(d).BE.HiBndZ(r)
                        .Eff2 = _looks(d).BH.LoBndZ(r)
                        .Fut1 = _looks(d).BFE.LoBndZ(r)
                        .Fut2 = _looks(d).BFH.HiBndZ(r)

                    Case Enums.TAIL.BELOW
                        .Eff1 = _looks(d).BE.LoBndZ(r)
                        .Eff2 = _looks(d).BH.HiBndZ(r)
                        .Fut1 = _looks(d).BFE.HiBndZ(r)
                        .Fut2 = _looks(d).BFH.LoBndZ(r)

                End Select

                ' Both signs of _missingValue are mapped to the same sentinel, so a missing bound
                ' looks the same to the plot whichever side it was stored on.
                If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308

                .Info = _looks(d).InfoVal(r)
                ' N and N1 both take N1(r), and N2 is kept separately.
                .N = _looks(d).N1(r)
                .N1 = _looks(d).N1(r)
                .N2 = _looks(d).N2(r)

                .Look = r
                ' _crossingFlags is indexed by look number, in step with Plt and _looks.
                .ZType = _crossingFlags(r)

            End With

        Next r


        ' This check keeps a zero-stage design from appending any output.
        If i > 0 Then
            SpIn.NumRows = i
            Reporting.PlotFrameLayout.AppendOutputAndPlot(1, SpIn, Plt, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(g).V(0), _hostPanel)
        End If

    End Sub


    ''' <summary>
    ''' Repeats the look-number plot, but puts sample size on the X axis. It uses a different X
    ''' label, GSPlotType 2 and the panel pairs 164..275. Everything else, including the use of look
    ''' d's boundaries and the sentinels, is the same.
    ''' </summary>
    Private Sub PlotGsBoundariesType2(ByRef d As Integer)

        Dim e, g As Integer

        Dim i As Integer = _looks(0).NumStages
        If i < 0 Then Return

        Dim SpIn As Reporting.LegendStructures.SpInParmsType
        SpIn.CurveFitFlag = 3
        SpIn.Formtype = Enums._FormType.GrpSeqFrm
        SpIn.VariableLabels = _variableLabelCount

        'Get run values
        Select Case _looks(0).GSDesign
            ' For example, design 5 reads its display options from panel 266 and its edit flag
            ' from panel 267. A design outside 1..9 falls back to panel 0.
            Case 1
                g = 164
                e = 165
            Case 2
                g = 260
                e = 261
            Case 3
                g = 262
                e = 263
            Case 4
                g = 264
                e = 265
            Case 5
                g = 266
                e = 267
            Case 6
                g = 268
                e = 269
            Case 7
                g = 270
                e = 271
            Case 8
                g = 272
                e = 273
            Case 9
                g = 274
                e = 275
        End Select

        'Enter plot parameters
        SpIn.NumGroups = 1
        ReDim SpIn.GroupName(SpIn.NumGroups)
        SpIn.GroupName(1) = Reporting.StringTable.ReadString(121486)
        SpIn.EditInteractive = CInt(_panelObjects(e).V(0))
        SpIn.Overlay = 0

        'Labels
        SpIn.Labels.XVar = Reporting.StringTable.ReadString(193410)
        SpIn.Labels.YVar = Reporting.StringTable.ReadString(567892)
        SpIn.Labels.LabelT = Reporting.StringTable.ReadString(567922)
        SpIn.DataLabelVar = 0
        SpIn.Labels.LabelX = SpIn.Labels.XVar
        SpIn.Labels.LabelY = SpIn.Labels.YVar
        SpIn.Labels.TextLabel1 = ""
        SpIn.OutMsg = SpIn.Labels.LabelT
        SpIn.Labels.LoadVariableInfo(0, 0, 0)

        SpIn.PlotSubType = _panelObjects(g).PlotSubType
        SpIn.ShowRadiusPct = _panelObjects(g).ShowRadiusPct
        SpIn.ShowAlpha = _panelObjects(g).ShowAlpha
        SpIn.ShowNoInt = _panelObjects(g).ShowNoInt

        SpIn.NumRows = i
        Dim Plt(i) As Reporting.LegendStructures.PlotArrayType

        'Get Groupsequential parameters
        SpIn.GSParms = CType(_groupSequential.GSParms.Clone, Reporting.GroupSequentialPlotSetup.SPL_GSType) 'Make sure not a reference
        ' GSPlotType 2 pairs with the 2 passed to AppendOutputAndPlot.
        SpIn.GSParms.GSPlotType = 2
        SpIn.GSParms.CrossedEfficacy = 3
        SpIn.GSParms.CrossedFutility = 2
        SpIn.GSParms.GSDesign = _looks(0).GSDesign
        SpIn.GSParms.GSDirection = _looks(0).AlternativeHypo

        ReDim SpIn.GSParms.OrigLabel(9)
        ReDim SpIn.GSParms.ActiveLabel(9)
        SpIn.GSParms.OrigLabel(1) = Reporting.StringTable.ReadString(190554)
        SpIn.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(190569)
        SpIn.GSParms.OrigLabel(3) = Reporting.StringTable.ReadString(190598)
        SpIn.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(190627)
        SpIn.GSParms.OrigLabel(5) = Reporting.StringTable.ReadString(190656)
        SpIn.GSParms.OrigLabel(6) = Reporting.StringTable.ReadString(567965)
        SpIn.GSParms.OrigLabel(7) = Reporting.StringTable.ReadString(568004)

        'Change labels for specific designs
        If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
            SpIn.GSParms.OrigLabel(2) = Reporting.StringTable.ReadString(193801)
        End If
        If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
            SpIn.GSParms.OrigLabel(4) = Reporting.StringTable.ReadString(193836)
        End If

        SpIn.GSParms.BuildActiveLabels()

        ReDim SpIn.GSParms.LineUpDown(9)
        SetLineUpDown(SpIn)

        For r As Integer = 1 To i
            Plt(r).Text = _subjects(r).Row.ToString
            Plt(r).W = 1.0
            Plt(r).F = 1.0

            ' Rows up to d show the observed Z of their own look. Later rows use the sentinel, so
            ' they show only boundaries.
            If r <= d Then
                Plt(r).Y = _looks(r).Z
            Else
                Plt(r).Y = -1.7E+308
            End If

            Plt(r).Group = 1
            ReDim Plt(r).GS(0)

            With Plt(r).GS(0)
                Select Case _looks(d).BE.TestDirection
                    Case Enums.TAIL.ABOVE
                        .Eff1 = _looks(d).BE.HiBndZ(r)
                        .Eff2 = _looks(d).BH.LoBndZ(r)
                        .Fut1 = _looks(d).BFE.LoBndZ(r)
                        .Fut2 = _looks(d).BFH.HiBndZ(r)

                    Case Enums.TAIL.BELOW
                        .Eff1 = _looks(d).BE.LoBndZ(r)
                        .Eff2 = _looks(d).BH.HiBndZ(r)
                        .Fut1 = _looks(d).BFE.HiBndZ(r)
                        .Fut2 = _looks(d).BFH.LoBndZ(r)

                End Select

                If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308

                .Info = _looks(d).InfoVal(r)
                .N = _looks(d).N1(r)
                .N1 = _looks(d).N1(r)
                .N2 = _looks(d).N2(r)

                .Look = r
                .ZType = _crossingFlags(r)

                ' Both branches give N1(r) of look d, because GS(0).N was just set from it. For
                ' example, if _looks(d).N1(3) is 60, row 3 is drawn at X=60 whether or not look 3
                ' has been observed.
                If r > d Then
                    Plt(r).X = _looks(d).N1(r)
                Else
                    Plt(r).X = Plt(r).GS(0).N
                End If


            End With

        Next r


        ' Output is appended only when there is at least one stage. The same NumPlots1 and
        ' WmfName1 fields of _groupSequential are passed as in the first method.
        If i > 0 Then
            SpIn.NumRows = i
            Reporting.PlotFrameLayout.AppendOutputAndPlot(2, SpIn, Plt, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(g).V(0), _hostPanel)
        End If

    End Sub

End Class
End Namespace
