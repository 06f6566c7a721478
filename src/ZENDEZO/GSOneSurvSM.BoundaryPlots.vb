' Builds two group sequential boundary plots for the same design: one with the look number on the
' x axis and one with cumulative sample size. Both routines read the stage count and design number
' from Looks(0). They choose a pair of panel objects for display settings and the interactive-edit
' flag, and fill a cloned GSParms with the plot type and boundary labels. They then fill one plot
' row per stage, using the observed Z for looks up to NumLooks and the boundaries from
' Looks(NumLooks). The rows go to PlotFrameLayout.AppendOutputAndPlot with kind 1 or 2.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvSM

   ''' <summary>
   ''' Builds the plot of the cumulative Z statistics and the boundaries by look.
   ''' </summary>
   ''' <param name="NumLooks">Number of looks that have observed results.</param>
   Private Sub BuildGroupSequentialPlot(ByRef NumLooks As Integer)
      Dim J As Integer
      Dim G1plot As Integer
      Dim G2plot As Integer

      ' J is the number of stages and sets the size of the plot array and the loop bound. A
      ' negative count exits here, while zero still builds labels but skips the final plot call.
      J = Looks(0).NumStages

      If J < 0 Then
         Exit Sub
      End If

      Dim FParms As LegendStructures.SpInParmsType

      FParms.CurveFitFlag = 3
      FParms.Formtype = Enums._FormType.GrpSeqFrm
      FParms.VariableLabels = VariableLabelCode
      ' Designs 1 to 9 each map to a pair of panel object indices. G1plot supplies plot settings
      ' and the output target, and G2plot supplies the interactive-edit flag. A design outside 1
      ' to 9 leaves both indices at 0.
      Select Case Looks(0).GSDesign
         Case 1
            G1plot = 110
            G2plot = 111
         Case 2
            G1plot = 240
            G2plot = 241
         Case 3
            G1plot = 242
            G2plot = 243
         Case 4
            G1plot = 244
            G2plot = 245
         Case 5
            G1plot = 246
            G2plot = 247
         Case 6
            G1plot = 248
            G2plot = 249
         Case 7
            G1plot = 250
            G2plot = 251
         Case 8
            G1plot = 252
            G2plot = 253
         Case 9
            G1plot = 254
            G2plot = 255
      End Select
      FParms.NumGroups = 1
      ' GroupName is sized NumGroups so index 1 is usable; the code never fills element 0.
      ReDim FParms.GroupName(FParms.NumGroups)
      FParms.GroupName(1) = StringTable.ReadString(121486)
      FParms.EditInteractive = CInt(_panelObjects(G2plot).V(0))
      FParms.Overlay = 0
      FParms.Labels.XVar = StringTable.ReadString(193426)
      FParms.Labels.YVar = StringTable.ReadString(567892)
      FParms.Labels.LabelT = StringTable.ReadString(567922)
      FParms.DataLabelVar = 0
      FParms.Labels.LabelX = FParms.Labels.XVar
      FParms.Labels.LabelY = FParms.Labels.YVar
      FParms.Labels.TextLabel1 = ""
      FParms.OutMsg = FParms.Labels.LabelT
      FParms.Labels.LoadVariableInfo(0, 0, 0)
      Dim WWPlot() As LegendStructures.PlotArrayType

      Dim I As Integer

      FParms.PlotSubType = _panelObjects(G1plot).PlotSubType
      FParms.ShowRadiusPct = _panelObjects(G1plot).ShowRadiusPct
      FParms.ShowAlpha = _panelObjects(G1plot).ShowAlpha
      FParms.ShowNoInt = _panelObjects(G1plot).ShowNoInt

      FParms.NumRows = J

      ' WWPlot gets indices 0 to J, but the loop fills only 1 to J, so rows stay one-based like
      ' the stage arrays in Looks.
      ReDim WWPlot(J)

      ' The plot works on a clone of Analysis.GSParms, so the plot type, labels and line
      ' directions set below go on this plot's copy. Plot type 1 is the by-look plot.
      FParms.GSParms = CType(Analysis.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
      FParms.GSParms.GSPlotType = 1
      FParms.GSParms.CrossedEfficacy = 3
      FParms.GSParms.CrossedFutility = 2
      FParms.GSParms.GSDesign = Looks(0).GSDesign
      FParms.GSParms.GSDirection = Looks(0).AlternativeHypo
      ' OrigLabel holds ten slots, and slots 1 to 7 are filled here. BuildActiveLabels must run
      ' after the design-specific overrides so that it sees them.
      ReDim FParms.GSParms.OrigLabel(9)
      ReDim FParms.GSParms.ActiveLabel(9)
      FParms.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
      FParms.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
      FParms.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
      FParms.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
      FParms.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
      FParms.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
      FParms.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
      ' Designs 1 and 4 replace label 2, and designs 4 and 7 replace label 4, so design 4 gets
      ' both replacements.
      If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then
         FParms.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
      End If
      If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then
         FParms.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
      End If
      FParms.GSParms.BuildActiveLabels()
      ' LineUpDown is sized before SetLineUpDown fills it from FParms.
      ReDim FParms.GSParms.LineUpDown(9)
      SetLineUpDown(FParms)

      For I = 1 To J
         With WWPlot(I)
            .Text = SubjectTypes(I).Row.ToString
            .W = 1
            .F = 1
            .X = I
            ' Stages after the last observed look have no Z. They get -1.7E+308, the same marker
            ' used below for missing boundary values.
            If I <= NumLooks Then
               .Y = Looks(I).Z
            Else
               .Y = -1.7E+308
            End If
            .Group = 1
            ReDim .GS(0)
            With .GS(0)
               ' Every stage's boundaries come from the latest observed look, Looks(NumLooks), so
               ' later stages show the boundaries as computed at that look. With TestDirection 1
               ' at stage 2, Eff1 is BE.HiBndZ(2) and Fut1 is BFE.LoBndZ(2), while direction 0
               ' swaps Hi and Lo. Any other direction leaves all four values at their defaults.
               Select Case Looks(NumLooks).BE.TestDirection
                  Case 1
                     .Eff1 = (Looks(NumLooks).BE.HiBndZ(I))
                     .Eff2 = (Looks(NumLooks).BH.LoBndZ(I))
                     .Fut1 = (Looks(NumLooks).BFE.LoBndZ(I))
                     .Fut2 = (Looks(NumLooks).BFH.HiBndZ(I))
                  Case 0
                     .Eff1 = (Looks(NumLooks).BE.LoBndZ(I))
                     .Eff2 = (Looks(NumLooks).BH.HiBndZ(I))
                     .Fut1 = (Looks(NumLooks).BFE.HiBndZ(I))
                     .Fut2 = (Looks(NumLooks).BFH.LoBndZ(I))
               End Select

               ' A boundary equal to MissingValue with either sign becomes -1.7E+308. This gives
               ' missing boundaries the same marker as unobserved Z values.
               If .Fut1 = (MissingValue) Or .Fut1 = -(MissingValue) Then
                  .Fut1 = -1.7E+308
               End If
               If .Fut2 = (MissingValue) Or .Fut2 = -(MissingValue) Then
                  .Fut2 = -1.7E+308
               End If
               If .Eff1 = (MissingValue) Or .Eff1 = -(MissingValue) Then
                  .Eff1 = -1.7E+308
               End If
               If .Eff2 = (MissingValue) Or .Eff2 = -(MissingValue) Then
                  .Eff2 = -1.7E+308
               End If

               .Info = Looks(NumLooks).InfoVal(I)
               .Time = Looks(NumLooks).TimeVal(I)
               .N = Looks(NumLooks).N1(I) + Looks(NumLooks).N2(I)
               .N1 = Looks(NumLooks).N1(I)
               .N2 = Looks(NumLooks).N2(I)
               .Look = I
               ' BoundaryFlags(I) supplies the per-stage Z type that goes with the row.
               .ZType = BoundaryFlags(I)
            End With
         End With
      Next I
      ' With zero stages, nothing is plotted. Kind 1 tells AppendOutputAndPlot this is the by-look
      ' plot, and G1plot's V(0) goes along with the form.
      If J > 0 Then
         FParms.NumRows = J
         PlotFrameLayout.AppendOutputAndPlot(1, FParms, WWPlot, Analysis.NumPlots1, Analysis.WmfName1, _panelObjects(G1plot).V(0), _panelForm)
      End If

   End Sub


   ''' <summary>
   ''' Builds the plot of the cumulative Z statistics and the boundaries by sample size.
   ''' </summary>
   ''' <param name="NumLooks">Number of looks that have observed results.</param>
   Private Sub BuildSampleSizePlot(ByRef NumLooks As Integer)
      Dim J As Integer
      Dim G1plot As Integer
      Dim G2plot As Integer

      ' The stage count and early exit follow the by-look plot.
      J = Looks(0).NumStages

      If J < 0 Then
         Exit Sub
      End If

      Dim FParms As LegendStructures.SpInParmsType

      FParms.CurveFitFlag = 3
      FParms.Formtype = Enums._FormType.GrpSeqFrm
      FParms.VariableLabels = VariableLabelCode
      ' This design mapping follows the by-look plot but uses indices 164 and 165 for design 1 and
      ' 260 to 275 for designs 2 to 9.
      Select Case Looks(0).GSDesign
         Case 1
            G1plot = 164
            G2plot = 165
         Case 2
            G1plot = 260
            G2plot = 261
         Case 3
            G1plot = 262
            G2plot = 263
         Case 4
            G1plot = 264
            G2plot = 265
         Case 5
            G1plot = 266
            G2plot = 267
         Case 6
            G1plot = 268
            G2plot = 269
         Case 7
            G1plot = 270
            G2plot = 271
         Case 8
            G1plot = 272
            G2plot = 273
         Case 9
            G1plot = 274
            G2plot = 275
      End Select
      FParms.NumGroups = 1
      ReDim FParms.GroupName(FParms.NumGroups)
      FParms.GroupName(1) = StringTable.ReadString(121486)
      FParms.EditInteractive = CInt(_panelObjects(G2plot).V(0))
      FParms.Overlay = 0
      ' Only the x-axis label differs from the by-look plot, since x here is sample size.
      FParms.Labels.XVar = StringTable.ReadString(568136)
      FParms.Labels.YVar = StringTable.ReadString(567892)
      FParms.Labels.LabelT = StringTable.ReadString(567922)
      FParms.DataLabelVar = 0
      FParms.Labels.LabelX = FParms.Labels.XVar
      FParms.Labels.LabelY = FParms.Labels.YVar
      FParms.Labels.TextLabel1 = ""
      FParms.OutMsg = FParms.Labels.LabelT
      FParms.Labels.LoadVariableInfo(0, 0, 0)
      Dim WWPlot() As LegendStructures.PlotArrayType
      Dim I As Integer

      FParms.PlotSubType = _panelObjects(G1plot).PlotSubType
      FParms.ShowRadiusPct = _panelObjects(G1plot).ShowRadiusPct
      FParms.ShowAlpha = _panelObjects(G1plot).ShowAlpha
      FParms.ShowNoInt = _panelObjects(G1plot).ShowNoInt

      FParms.NumRows = J

      ReDim WWPlot(J)

      ' The same cloned setup is used, with plot type 2 marking the sample-size plot.
      FParms.GSParms = CType(Analysis.GSParms.Clone, GroupSequentialPlotSetup.SPL_GSType)
      FParms.GSParms.GSPlotType = 2
      FParms.GSParms.CrossedEfficacy = 3
      FParms.GSParms.CrossedFutility = 2
      FParms.GSParms.GSDesign = Looks(0).GSDesign
      FParms.GSParms.GSDirection = Looks(0).AlternativeHypo
      ReDim FParms.GSParms.OrigLabel(9)
      ReDim FParms.GSParms.ActiveLabel(9)
      FParms.GSParms.OrigLabel(1) = StringTable.ReadString(190554)
      FParms.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
      FParms.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
      FParms.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
      FParms.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
      FParms.GSParms.OrigLabel(6) = StringTable.ReadString(567965)
      FParms.GSParms.OrigLabel(7) = StringTable.ReadString(568004)
      ' The label overrides match the by-look plot: designs 1 and 4 replace label 2, and designs 4
      ' and 7 replace label 4.
      If Looks(0).GSDesign = 1 Or Looks(0).GSDesign = 4 Then
         FParms.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
      End If
      If Looks(0).GSDesign = 7 Or Looks(0).GSDesign = 4 Then
         FParms.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
      End If
      FParms.GSParms.BuildActiveLabels()
      ReDim FParms.GSParms.LineUpDown(9)
      SetLineUpDown(FParms)
      For I = 1 To J
         With WWPlot(I)
            .Text = SubjectTypes(I).Row.ToString
            .W = 1
            .F = 1
            ' As in the by-look plot, only looks up to NumLooks carry an observed Z.
            If I <= NumLooks Then
               .Y = Looks(I).Z
            Else
               .Y = -1.7E+308
            End If
            .Group = 1
            ReDim .GS(0)
            With .GS(0)
               ' Boundary selection by test direction matches the by-look plot and reads from
               ' Looks(NumLooks) for every stage.
               Select Case Looks(NumLooks).BE.TestDirection
                  Case 1
                     .Eff1 = (Looks(NumLooks).BE.HiBndZ(I))
                     .Eff2 = (Looks(NumLooks).BH.LoBndZ(I))
                     .Fut1 = (Looks(NumLooks).BFE.LoBndZ(I))
                     .Fut2 = (Looks(NumLooks).BFH.HiBndZ(I))
                  Case 0
                     .Eff1 = (Looks(NumLooks).BE.LoBndZ(I))
                     .Eff2 = (Looks(NumLooks).BH.HiBndZ(I))
                     .Fut1 = (Looks(NumLooks).BFE.HiBndZ(I))
                     .Fut2 = (Looks(NumLooks).BFH.LoBndZ(I))
               End Select
               ' Missing boundaries get the same -1.7E+308 marker as in the by-look plot.
               If .Fut1 = (MissingValue) Or .Fut1 = -(MissingValue) Then
                  .Fut1 = -1.7E+308
               End If
               If .Fut2 = (MissingValue) Or .Fut2 = -(MissingValue) Then
                  .Fut2 = -1.7E+308
               End If
               If .Eff1 = (MissingValue) Or .Eff1 = -(MissingValue) Then
                  .Eff1 = -1.7E+308
               End If
               If .Eff2 = (MissingValue) Or .Eff2 = -(MissingValue) Then
                  .Eff2 = -1.7E+308
               End If
               .Info = Looks(NumLooks).InfoVal(I)
               .Time = Looks(NumLooks).TimeVal(I)
               .N = Looks(NumLooks).N1(I) + Looks(NumLooks).N2(I)
               .N1 = Looks(NumLooks).N1(I)
               .N2 = Looks(NumLooks).N2(I)
               .Look = I
               .ZType = BoundaryFlags(I)
               ' X is set inside the GS block because it depends on the stage's sample size. Both
               ' branches give N1(I) + N2(I) from Looks(NumLooks), so N1 50 and N2 48 place the
               ' stage at x = 98.
               If I > NumLooks Then
                  WWPlot(I).X = Looks(NumLooks).N1(I) + Looks(NumLooks).N2(I)
               Else
                  WWPlot(I).X = WWPlot(I).GS(0).N
               End If
            End With
         End With
      Next I
      ' With zero stages, nothing is plotted. Kind 2 tells AppendOutputAndPlot this is the
      ' sample-size plot.
      If J > 0 Then
         FParms.NumRows = J
         PlotFrameLayout.AppendOutputAndPlot(2, FParms, WWPlot, Analysis.NumPlots1, Analysis.WmfName1, _panelObjects(G1plot).V(0), _panelForm)
      End If

   End Sub

End Class
End Namespace
