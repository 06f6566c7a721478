' Builds two group-sequential boundary plots: one with Z statistics against information, the other
' against time. PlotInformation and BuildGroupSeqPlot follow the same steps. Each picks a pair of
' panel indexes from the design, fills an SpInParmsType from those panels and the string table,
' and works on a Clone of _groupSequential.GSParms. It then relabels that copy and has
' SetLineUpDown set its line flags. Finally it fills one plot row per stage and hands everything
' to PlotFrameLayout.AppendOutputAndPlot. Both read the shared _looks, _subjects, _panelObjects,
' _groupSequential and _panelForm. Labels must be complete before BuildActiveLabels, and
' LineUpDown must be allocated before SetLineUpDown writes into it.
Imports Reporting
Imports VB = Microsoft.VisualBasic

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM


   ''' <summary>
   ''' Rows for stages up to N get an observed Z, while every boundary, information and count value
   ''' comes from _looks(N). For example, with NumStages=4 and N=2, rows 1 and 2 take Y from
   ''' _looks(1).Z and _looks(2).Z. Rows 3 and 4 get Y=-1.7E+308, and every row's X is
   ''' _looks(2).InfoVal(i).
   ''' </summary>
   Private Sub PlotInformation(ByRef N As Integer)

      ' GrpSeqRTFPnum supplies the plot subtype, show flags and output target V(0), and GrpSeqRTF
      ' supplies EditInteractive. If GSDesign matches no case below, both stay 0 and
      ' _panelObjects(0) is read.
      Dim GrpSeqRTFPnum, GrpSeqRTF As Integer
      Dim i As Integer

      ' Only a negative stage count exits here. With zero stages, setup still runs, the loop body
      ' never executes, and the NumStages > 0 check at the end skips output.
      If (_looks(0).NumStages < 0) Then
         Exit Sub
      End If

      Dim sparmsq As New LegendStructures.SpInParmsType

      sparmsq.CurveFitFlag = 3
      sparmsq.Formtype = Enums._FormType.GrpSeqFrm

      sparmsq.VariableLabels = VariableLabelId
      ' Each design maps to its own fixed pair of panel indexes, distinct from the pairs used by
      ' BuildGroupSeqPlot, so the two plots read separate panel settings.
      Select Case _looks(0).GSDesign
         Case GSType.OneSided
            GrpSeqRTFPnum = 167
            GrpSeqRTF = 168
         Case GSType.OBrienFleming
            GrpSeqRTFPnum = 280
            GrpSeqRTF = 281
         Case GSType.Pocock
            GrpSeqRTFPnum = 282
            GrpSeqRTF = 283
         Case GSType.Haybitle
            GrpSeqRTFPnum = 284
            GrpSeqRTF = 285
         Case GSType.Triangle
            GrpSeqRTFPnum = 286
            GrpSeqRTF = 287
         Case GSType.TSTriangle
            GrpSeqRTFPnum = 288
            GrpSeqRTF = 289
         Case GSType.Wang
            GrpSeqRTFPnum = 290
            GrpSeqRTF = 291
         Case GSType.BoxBehnken
            GrpSeqRTFPnum = 292
            GrpSeqRTF = 293
         Case GSType.LanDeMets
            GrpSeqRTFPnum = 294
            GrpSeqRTF = 295
      End Select

      sparmsq.NumGroups = 1

      ' ReDim with NumGroups=1 gives indexes 0 and 1, and only index 1 is filled, matching the
      ' 1-based Group value given to each row.
      ReDim sparmsq.GroupName(sparmsq.NumGroups)
      sparmsq.GroupName(1) = StringTable.ReadString(121486)

      sparmsq.EditInteractive = CInt(_panelObjects(GrpSeqRTF).V(0))

      sparmsq.Overlay = OverlayType.No
      sparmsq.Labels.XVar = StringTable.ReadString(193437)
      sparmsq.Labels.YVar = StringTable.ReadString(567892)
      sparmsq.Labels.LabelT = StringTable.ReadString(567922)
      sparmsq.DataLabelVar = 0
      sparmsq.Labels.LabelX = sparmsq.Labels.XVar
      sparmsq.Labels.LabelY = sparmsq.Labels.YVar


      sparmsq.Labels.TextLabel1 = ""
      sparmsq.OutMsg = sparmsq.Labels.LabelT
      sparmsq.Labels.LoadVariableInfo(0, 0, 0)

      sparmsq.PlotSubType = _panelObjects(GrpSeqRTFPnum).PlotSubType
      sparmsq.ShowRadiusPct = _panelObjects(GrpSeqRTFPnum).ShowRadiusPct
      sparmsq.ShowAlpha = _panelObjects(GrpSeqRTFPnum).ShowAlpha
      sparmsq.ShowNoInt = _panelObjects(GrpSeqRTFPnum).ShowNoInt
      sparmsq.NumRows = _looks(0).NumStages
      ' The upper bound NumStages yields NumStages+1 elements. Element 0 keeps default values, and
      ' rows 1 to NumStages are filled in the loop.
      Dim plot1(_looks(0).NumStages) As LegendStructures.PlotArrayType


      ' The settings below go to the object returned by Clone rather than to
      ' _groupSequential.GSParms itself.
      sparmsq.GSParms = DirectCast(_groupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
      sparmsq.GSParms.GSPlotType = ZType.ZBoundary
      sparmsq.GSParms.CrossedEfficacy = CrossedType.NoCross
      sparmsq.GSParms.CrossedFutility = CrossedType.Failure
      sparmsq.GSParms.GSDesign = _looks(0).GSDesign


      sparmsq.GSParms.GSDirection = _looks(0).AlternativeHypo
      ' Each array has ten slots, 0 to 9. Only OrigLabel slots 1 to 7 get text, so 0, 8 and 9 stay
      ' Nothing.
      sparmsq.GSParms.OrigLabel = New String(9) {}
      sparmsq.GSParms.ActiveLabel = New String(9) {}
      sparmsq.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
      sparmsq.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
      sparmsq.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
      sparmsq.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
      sparmsq.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
      sparmsq.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
      sparmsq.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
      ' OneSided and Haybitle replace label 2, and Wang and Haybitle replace label 4, so Haybitle
      ' gets both replacements.
      If _looks(0).GSDesign = GSType.OneSided Or _looks(0).GSDesign = GSType.Haybitle Then
         sparmsq.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
      End If
      If _looks(0).GSDesign = GSType.Wang Or _looks(0).GSDesign = GSType.Haybitle Then
         sparmsq.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
      End If

      ' BuildActiveLabels must run after every OrigLabel entry is final, or the design-specific
      ' replacements above would not reach ActiveLabel.
      sparmsq.GSParms.BuildActiveLabels()
      ' A fresh array of ten zeros is needed because SetLineUpDown writes only selected slots and
      ' leaves the rest at 0.
      sparmsq.GSParms.LineUpDown = New Integer(9) {}
      Call SetLineUpDown(sparmsq)


      For i = 1 To _looks(0).NumStages
         With plot1(i)
            ' _subjects is indexed by stage number here, in the same 1-based way as _looks.
            .Text = _subjects(i).Row.ToString()
            .W = 1
            .F = 1
            ' The observed Z comes from _looks(i) for each stage i, unlike the boundary fields
            ' below, which all come from _looks(N).
            If i <= N Then
               .Y = _looks(i).Z
            Else
               .Y = -1.7E+308
            End If
            .Group = 1
            ReDim .GS(0)
            With .GS(0)
               ' TestDirection 1 takes the Hi bound of BE and BFH and the Lo bound of BH and BFE,
               ' and 0 swaps each choice. Any other value leaves all four bounds at their
               ' defaults.
               Select Case _looks(N).BE.TestDirection
                  Case 1
                     .Eff1 = _looks(N).BE.HiBndZ(i)
                     .Eff2 = _looks(N).BH.LoBndZ(i)
                     .Fut1 = _looks(N).BFE.LoBndZ(i)
                     .Fut2 = _looks(N).BFH.HiBndZ(i)
                  Case 0
                     .Eff1 = _looks(N).BE.LoBndZ(i)
                     .Eff2 = _looks(N).BH.HiBndZ(i)
                     .Fut1 = _looks(N).BFE.HiBndZ(i)
                     .Fut2 = _looks(N).BFH.LoBndZ(i)
               End Select
               ' MissingValue of either sign becomes -1.7E+308, the same value given to Y for
               ' stages not yet observed.
               If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
               If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308
               If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
               If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308
               .Info = _looks(N).InfoVal(i)
               .Time = _looks(N).TimeVal(i)
               ' The total count is the sum of the two per-stage counts N1 and N2 from _looks(N).
               .N = _looks(N).N1(i) + _looks(N).N2(i)
               .N1 = _looks(N).N1(i)
               .N2 = _looks(N).N2(i)
               .Look = i
               .ZType = LookFlags(i)

            End With

            ' Both branches read _looks(N).InfoVal(i): the else branch gets it through
            ' .GS(0).Info, which was set from that value just above.
            If i > N Then
               .X = _looks(N).InfoVal(i)
            Else
               .X = .GS(0).Info
            End If
         End With
      Next

      ' NumRows is set again just before output, and output happens only with at least one stage.
      ' The first argument 0 selects this plot's mode, and the other arguments pass the plot
      ' count, file name, panel target and form.
      If _looks(0).NumStages > 0 Then
         sparmsq.NumRows = _looks(0).NumStages
         Call PlotFrameLayout.AppendOutputAndPlot(0, sparmsq, plot1, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(GrpSeqRTFPnum).V(0), _panelForm)

      End If

   End Sub

   ''' <summary>
   ''' Follows the same steps as PlotInformation but plots Z against time. It differs in the panel
   ''' index pairs, the X-axis label, the ZCalend plot type, X taken from TimeVal, and output mode
   ''' 3.
   ''' </summary>
   Private Sub BuildGroupSeqPlot(ByRef N As Integer)

      Dim GrpSeqRTFPnum, GrpSeqRTF As Integer
      Dim i As Integer


      If (_looks(0).NumStages < 0) Then
         Exit Sub
      End If

      Dim sparmsq As New LegendStructures.SpInParmsType

      sparmsq.CurveFitFlag = 3
      sparmsq.Formtype = Enums._FormType.GrpSeqFrm

      sparmsq.VariableLabels = VariableLabelId
      ' These panel indexes run from 351 to 368, separate from those used by PlotInformation, so
      ' this plot keeps its own settings.
      Select Case _looks(0).GSDesign
         Case GSType.OneSided
            GrpSeqRTFPnum = 351
            GrpSeqRTF = 352
         Case GSType.OBrienFleming
            GrpSeqRTFPnum = 353
            GrpSeqRTF = 354
         Case GSType.Pocock
            GrpSeqRTFPnum = 355
            GrpSeqRTF = 356
         Case GSType.Haybitle
            GrpSeqRTFPnum = 357
            GrpSeqRTF = 358
         Case GSType.Triangle
            GrpSeqRTFPnum = 359
            GrpSeqRTF = 360
         Case GSType.TSTriangle
            GrpSeqRTFPnum = 361
            GrpSeqRTF = 362
         Case GSType.Wang
            GrpSeqRTFPnum = 363
            GrpSeqRTF = 364
         Case GSType.BoxBehnken
            GrpSeqRTFPnum = 365
            GrpSeqRTF = 366
         Case GSType.LanDeMets
            GrpSeqRTFPnum = 367
            GrpSeqRTF = 368
      End Select

      sparmsq.NumGroups = 1

      ReDim sparmsq.GroupName(sparmsq.NumGroups)
      sparmsq.GroupName(1) = StringTable.ReadString(121486)

      sparmsq.EditInteractive = CInt(_panelObjects(GrpSeqRTF).V(0))

      sparmsq.Overlay = OverlayType.No
      ' Only the X-axis label differs from PlotInformation, and the Y and title labels are the
      ' same.
      sparmsq.Labels.XVar = StringTable.ReadString(193483)
      sparmsq.Labels.YVar = StringTable.ReadString(567892)
      sparmsq.Labels.LabelT = StringTable.ReadString(567922)
      sparmsq.DataLabelVar = 0
      sparmsq.Labels.LabelX = sparmsq.Labels.XVar
      sparmsq.Labels.LabelY = sparmsq.Labels.YVar


      sparmsq.Labels.TextLabel1 = ""
      sparmsq.OutMsg = sparmsq.Labels.LabelT
      sparmsq.Labels.LoadVariableInfo(0, 0, 0)

      sparmsq.PlotSubType = _panelObjects(GrpSeqRTFPnum).PlotSubType
      sparmsq.ShowRadiusPct = _panelObjects(GrpSeqRTFPnum).ShowRadiusPct
      sparmsq.ShowAlpha = _panelObjects(GrpSeqRTFPnum).ShowAlpha
      sparmsq.ShowNoInt = _panelObjects(GrpSeqRTFPnum).ShowNoInt
      sparmsq.NumRows = _looks(0).NumStages
      Dim plot1(_looks(0).NumStages) As LegendStructures.PlotArrayType


      sparmsq.GSParms = DirectCast(_groupSequential.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
      ' ZCalend here, against ZBoundary in PlotInformation, is the only change to the cloned
      ' parameters between the two methods.
      sparmsq.GSParms.GSPlotType = ZType.ZCalend
      sparmsq.GSParms.CrossedEfficacy = CrossedType.NoCross
      sparmsq.GSParms.CrossedFutility = CrossedType.Failure
      sparmsq.GSParms.GSDesign = _looks(0).GSDesign

      sparmsq.GSParms.GSDirection = _looks(0).AlternativeHypo
      sparmsq.GSParms.OrigLabel = New String(9) {}
      sparmsq.GSParms.ActiveLabel = New String(9) {}
      sparmsq.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
      sparmsq.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
      sparmsq.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
      sparmsq.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
      sparmsq.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
      sparmsq.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
      sparmsq.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
      If _looks(0).GSDesign = GSType.OneSided Or _looks(0).GSDesign = GSType.Haybitle Then
         sparmsq.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
      End If
      If _looks(0).GSDesign = GSType.Wang Or _looks(0).GSDesign = GSType.Haybitle Then
         sparmsq.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
      End If

      sparmsq.GSParms.BuildActiveLabels()
      sparmsq.GSParms.LineUpDown = New Integer(9) {}
      Call SetLineUpDown(sparmsq)

      For i = 1 To _looks(0).NumStages
         With plot1(i)
            .Text = _subjects(i).Row.ToString()
            .W = 1
            .F = 1
            ' As in PlotInformation, only stages up to N get an observed Z, and the rest get
            ' -1.7E+308.
            If i <= N Then
               .Y = _looks(i).Z
            Else
               .Y = -1.7E+308
            End If
            .Group = 1
            ReDim .GS(0)
            With .GS(0)
               Select Case _looks(N).BE.TestDirection
                  Case 1
                     .Eff1 = _looks(N).BE.HiBndZ(i)
                     .Eff2 = _looks(N).BH.LoBndZ(i)
                     .Fut1 = _looks(N).BFE.LoBndZ(i)
                     .Fut2 = _looks(N).BFH.HiBndZ(i)
                  Case 0
                     .Eff1 = _looks(N).BE.LoBndZ(i)
                     .Eff2 = _looks(N).BH.HiBndZ(i)
                     .Fut1 = _looks(N).BFE.HiBndZ(i)
                     .Fut2 = _looks(N).BFH.LoBndZ(i)
               End Select

               If .Fut1 = MissingValue Or .Fut1 = -MissingValue Then .Fut1 = -1.7E+308
               If .Fut2 = MissingValue Or .Fut2 = -MissingValue Then .Fut2 = -1.7E+308
               If .Eff1 = MissingValue Or .Eff1 = -MissingValue Then .Eff1 = -1.7E+308
               If .Eff2 = MissingValue Or .Eff2 = -MissingValue Then .Eff2 = -1.7E+308
               .Info = _looks(N).InfoVal(i)
               .Time = _looks(N).TimeVal(i)
               .N = _looks(N).N1(i) + _looks(N).N2(i)
               .N1 = _looks(N).N1(i)
               .N2 = _looks(N).N2(i)
               .Look = i
               .ZType = LookFlags(i)

            End With

            ' Both branches give _looks(N).TimeVal(i), the else branch through .GS(0).Time set
            ' above.
            If i > N Then
               .X = _looks(N).TimeVal(i)
            Else
               .X = .GS(0).Time
            End If
         End With
      Next

      If _looks(0).NumStages > 0 Then
         sparmsq.NumRows = _looks(0).NumStages
         ' Mode 3 sends the same plot count, file name and panel target as PlotInformation, but
         ' selects the time-axis output.
         Call PlotFrameLayout.AppendOutputAndPlot(3, sparmsq, plot1, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(GrpSeqRTFPnum).V(0), _panelForm)

      End If

   End Sub

   ''' <summary>
   ''' Writes 0 or 1 into chosen LineUpDown slots according to the design and the alternative
   ''' hypothesis drt. OBrienFleming, Triangle and BoxBehnken ignore drt. The other designs set
   ''' slots only when drt is 1 or 2, so any other value leaves every slot at 0. For example, Pocock
   ''' with drt=2 sets slot 2 to 1 and slot 3 to 0, and slots 4 and 5 stay 0.
   ''' </summary>
   Private Sub SetLineUpDown(ByRef sparmsq As LegendStructures.SpInParmsType)

      ' AlternativeHypo is the same value copied into GSParms.GSDirection by the callers, so the
      ' flags follow the plotted direction.
      Dim drt As Integer = _looks(0).AlternativeHypo

      Select Case _looks(0).GSDesign
         Case GSType.OneSided
            Select Case drt
               Case 1
                  sparmsq.GSParms.LineUpDown(2) = 0
               Case 2
                  sparmsq.GSParms.LineUpDown(2) = 1
            End Select
         Case GSType.OBrienFleming
            sparmsq.GSParms.LineUpDown(2) = 1
            sparmsq.GSParms.LineUpDown(3) = 0
         Case GSType.Pocock
            Select Case drt
               Case 1
                  sparmsq.GSParms.LineUpDown(2) = 0
                  sparmsq.GSParms.LineUpDown(3) = 1
               Case 2
                  sparmsq.GSParms.LineUpDown(2) = 1
                  sparmsq.GSParms.LineUpDown(3) = 0
            End Select
         Case GSType.Haybitle
            Select Case drt
               Case 1
                  sparmsq.GSParms.LineUpDown(2) = 0
                  sparmsq.GSParms.LineUpDown(4) = 1
               Case 2
                  sparmsq.GSParms.LineUpDown(2) = 1
                  sparmsq.GSParms.LineUpDown(4) = 0
            End Select
         ' Triangle sets slots 2 to 5 regardless of drt, and TSTriangle below sets the same slots
         ' but flips each flag between drt 1 and drt 2.
         Case GSType.Triangle
            sparmsq.GSParms.LineUpDown(2) = 1
            sparmsq.GSParms.LineUpDown(4) = 0
            sparmsq.GSParms.LineUpDown(3) = 0
            sparmsq.GSParms.LineUpDown(5) = 1
         Case GSType.TSTriangle
            Select Case drt
               Case 1
                  sparmsq.GSParms.LineUpDown(2) = 0
                  sparmsq.GSParms.LineUpDown(4) = 1
                  sparmsq.GSParms.LineUpDown(3) = 1
                  sparmsq.GSParms.LineUpDown(5) = 0
               Case 2
                  sparmsq.GSParms.LineUpDown(2) = 1
                  sparmsq.GSParms.LineUpDown(4) = 0
                  sparmsq.GSParms.LineUpDown(3) = 0
                  sparmsq.GSParms.LineUpDown(5) = 1
            End Select
         Case GSType.Wang
            Select Case drt
               Case 1
                  sparmsq.GSParms.LineUpDown(4) = 1
               Case 2
                  sparmsq.GSParms.LineUpDown(4) = 0
            End Select
         Case GSType.BoxBehnken
            sparmsq.GSParms.LineUpDown(4) = 0
            sparmsq.GSParms.LineUpDown(5) = 1
         Case GSType.LanDeMets
            Select Case drt
               Case 1
                  sparmsq.GSParms.LineUpDown(4) = 1
                  sparmsq.GSParms.LineUpDown(5) = 0
               Case 2
                  sparmsq.GSParms.LineUpDown(4) = 0
                  sparmsq.GSParms.LineUpDown(5) = 1
            End Select
      End Select


      Return

   End Sub


End Class
End Namespace
