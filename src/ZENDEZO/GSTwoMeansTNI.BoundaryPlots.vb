' Builds two group-sequential boundary plots, one against total sample size and one against the
' information value, plus a shared routine that sets line-direction flags. Both builders read the
' design and hypothesis direction from _looks(0) and pick a pair of panel-object indices for the
' design. They then fill an SpInParmsType with labels and GSParms and build one PlotArrayType row
' per stage. Observed statistics come from the per-look entries _looks(i) up to Endval, while
' boundaries, df, sample sizes and information all come from the single entry _looks(Endval). Each
' builder sizes LineUpDown, calls SetLineUpDown, and finishes by passing the rows to
' PlotFrameLayout.AppendOutputAndPlot.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTNI

   ''' <summary>
   ''' Builds the sample-size-axis plot: GSPlotType 2, X taken from N1 plus N2, and mode 2 passed to
   ''' AppendOutputAndPlot. Endval decides which rows get an observed Z and which look's boundaries
   ''' are drawn; the routine reads it but never assigns it.
   ''' </summary>
   Private Sub BuildPlotTwo(ByRef Endval As Integer)

      Dim NumStages As Integer
      Dim TstPlotNo As Integer
      Dim SPin As LegendStructures.SpInParmsType
      Dim BgnPlot As Integer
      Dim i As Integer
      Dim PtArray() As LegendStructures.PlotArrayType

      ' A negative stage count returns at once, while zero gets through but builds no rows and
      ' skips the final plot call.
      NumStages = _looks(0).NumStages

      If NumStages < 0 Then
         Exit Sub
      End If

      SPin.CurveFitFlag = 3
      SPin.Formtype = Enums._FormType.GrpSeqFrm
      SPin.VariableLabels = _variableLabels
      ' Each design from 1 to 9 maps to a pair of adjacent panel indices. BgnPlot supplies the
      ' display options and the value passed to the plot call, and TstPlotNo supplies
      ' EditInteractive. A design outside 1 to 9 leaves both at 0, so panel object 0 is read
      ' instead.
      Select Case _looks(0).GSDesign
         Case 1
            BgnPlot = 164
            TstPlotNo = 165
         Case 2
            BgnPlot = 260
            TstPlotNo = 261
         Case 3
            BgnPlot = 262
            TstPlotNo = 263
         Case 4
            BgnPlot = 264
            TstPlotNo = 265
         Case 5
            BgnPlot = 266
            TstPlotNo = 267
         Case 6
            BgnPlot = 268
            TstPlotNo = 269
         Case 7
            BgnPlot = 270
            TstPlotNo = 271
         Case 8
            BgnPlot = 272
            TstPlotNo = 273
         Case 9
            BgnPlot = 274
            TstPlotNo = 275
      End Select

      SPin.NumGroups = 1
      ReDim SPin.GroupName(SPin.NumGroups)
      SPin.GroupName(1) = StringTable.ReadString(121486)
      SPin.EditInteractive = CInt(_panelObjects(TstPlotNo).V(0))
      SPin.Overlay = 0

      SPin.Labels.XVar = StringTable.ReadString(568136)
      SPin.Labels.YVar = StringTable.ReadString(567907)
      SPin.Labels.LabelT = StringTable.ReadString(567922)
      SPin.DataLabelVar = 0

      SPin.Labels.LabelX = SPin.Labels.XVar
      SPin.Labels.LabelY = SPin.Labels.YVar
      SPin.Labels.TextLabel1 = ""
      SPin.OutMsg = SPin.Labels.LabelT
      Call SPin.Labels.LoadVariableInfo(0, 0, 0)

      SPin.PlotSubType = _panelObjects(BgnPlot).PlotSubType
      SPin.ShowRadiusPct = _panelObjects(BgnPlot).ShowRadiusPct
      SPin.ShowAlpha = _panelObjects(BgnPlot).ShowAlpha
      SPin.ShowNoInt = _panelObjects(BgnPlot).ShowNoInt

      ' PtArray is sized 0 to NumStages and filled from index 1, so row i matches look i and
      ' element 0 stays unused.
      SPin.NumRows = NumStages
      ReDim PtArray(SPin.NumRows)
      SPin.GSParms = DirectCast(_groupSequential.GSParms.Clone(), GroupSequentialPlotSetup.SPL_GSType)
      SPin.GSParms.GSPlotType = 2

      SPin.GSParms.CrossedEfficacy = 3
      SPin.GSParms.CrossedFutility = 2
      SPin.GSParms.GSDesign = _looks(0).GSDesign
      SPin.GSParms.GSDirection = _looks(0).AlternativeHypo
      ' Both label arrays are sized 0 to 9, but only OrigLabel 1 to 7 are filled. Designs 1 and 4
      ' replace label 2, and designs 4 and 7 replace label 4, all before BuildActiveLabels is
      ' called.
      ReDim SPin.GSParms.OrigLabel(9)
      ReDim SPin.GSParms.ActiveLabel(9)
      SPin.GSParms.OrigLabel(1) = StringTable.ReadString(568043)
      SPin.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
      SPin.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
      SPin.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
      SPin.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
      SPin.GSParms.OrigLabel(6) = StringTable.ReadString(568058)
      SPin.GSParms.OrigLabel(7) = StringTable.ReadString(568097)

      If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
         SPin.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
      End If

      If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
         SPin.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
      End If

      SPin.GSParms.BuildActiveLabels()

      ' LineUpDown has to be sized here because SetLineUpDown writes indices 2 through 5 directly
      ' without resizing.
      ReDim SPin.GSParms.LineUpDown(9)
      Call SetLineUpDown(SPin)

      ' Example with NumStages 4 and Endval 2: rows 1 and 2 take Z from _looks(1) and _looks(2),
      ' and rows 3 and 4 get Y of -1.7E+308. All four rows take their boundaries, df, N and
      ' information from _looks(2).
      For i = 1 To NumStages
         PtArray(i).Text = _subjects(i).Row.ToString
         PtArray(i).W = 1

         PtArray(i).F = 1

         ' Looks after Endval have no observed statistic, so Y gets the same -1.7E+308 value used
         ' below for missing boundaries.
         If i <= Endval Then
            PtArray(i).Y = _looks(i).Z
         Else
            PtArray(i).Y = -1.7E+308
         End If

         PtArray(i).Group = 1
         ReDim PtArray(i).GS(0)

         ' TestDirection 1 and 0 read opposite sides of each boundary set. Direction 1 takes BE
         ' high, BH low, BFE low and BFH high, and direction 0 swaps every side. Each Z is
         ' converted with df(i) of _looks(Endval). Any other TestDirection leaves the four bounds
         ' unassigned by this code.
         Select Case _looks(Endval).BE.TestDirection

            Case 1
               PtArray(i).GS(0).Eff1 = ConvertZtoT(_looks(Endval).BE.HiBndZ(i), _looks(Endval).df(i))

               PtArray(i).GS(0).Eff2 = ConvertZtoT(_looks(Endval).BH.LoBndZ(i), _looks(Endval).df(i))

               PtArray(i).GS(0).Fut1 = ConvertZtoT(_looks(Endval).BFE.LoBndZ(i), _looks(Endval).df(i))

               PtArray(i).GS(0).Fut2 = ConvertZtoT(_looks(Endval).BFH.HiBndZ(i), _looks(Endval).df(i))

            Case 0
               PtArray(i).GS(0).Eff1 = ConvertZtoT(_looks(Endval).BE.LoBndZ(i), _looks(Endval).df(i))

               PtArray(i).GS(0).Eff2 = ConvertZtoT(_looks(Endval).BH.HiBndZ(i), _looks(Endval).df(i))

               PtArray(i).GS(0).Fut1 = ConvertZtoT(_looks(Endval).BFE.HiBndZ(i), _looks(Endval).df(i))

               PtArray(i).GS(0).Fut2 = ConvertZtoT(_looks(Endval).BFH.LoBndZ(i), _looks(Endval).df(i))
         End Select

         ' A boundary equal to _missingMarker, with either sign, is replaced by -1.7E+308. The
         ' test runs on the value returned by ConvertZtoT, not on the raw Z.
         If PtArray(i).GS(0).Fut1 = _missingMarker Or PtArray(i).GS(0).Fut1 = -_missingMarker Then
            PtArray(i).GS(0).Fut1 = -1.7E+308
         End If

         If PtArray(i).GS(0).Fut2 = _missingMarker Or PtArray(i).GS(0).Fut2 = -_missingMarker Then
            PtArray(i).GS(0).Fut2 = -1.7E+308
         End If

         If PtArray(i).GS(0).Eff1 = _missingMarker Or PtArray(i).GS(0).Eff1 = -_missingMarker Then
            PtArray(i).GS(0).Eff1 = -1.7E+308
         End If

         If PtArray(i).GS(0).Eff2 = _missingMarker Or PtArray(i).GS(0).Eff2 = -_missingMarker Then
            PtArray(i).GS(0).Eff2 = -1.7E+308
         End If

         PtArray(i).GS(0).Info = _looks(Endval).InfoVal(i)
         PtArray(i).GS(0).N = _looks(Endval).N1(i) + _looks(Endval).N2(i)
         PtArray(i).GS(0).N1 = _looks(Endval).N1(i)
         PtArray(i).GS(0).N2 = _looks(Endval).N2(i)
         PtArray(i).GS(0).Look = i
         ' ZType comes from CrossingFlags for look i rather than from _looks(Endval).
         PtArray(i).GS(0).ZType = CrossingFlags(i)

         ' Either branch yields N1(i) plus N2(i) from _looks(Endval), because GS(0).N was set from
         ' those same values above.
         If i > Endval Then
            PtArray(i).X = _looks(Endval).N1(i) + _looks(Endval).N2(i)
         Else
            PtArray(i).X = PtArray(i).GS(0).N
         End If
      Next i

      ' Rows are passed on only when at least one stage exists, and SPin.NumRows is set to
      ' NumStages again just before the call.
      If NumStages > 0 Then
         SPin.NumRows = NumStages
         Call PlotFrameLayout.AppendOutputAndPlot(2, SPin, PtArray, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(BgnPlot).V(0), _outputPanel)
      End If

   End Sub

   ''' <summary>
   ''' Builds the information-axis plot, with its own panel pairs, GSPlotType 3, a different X
   ''' label, X taken from InfoVal and mode 0 passed to AppendOutputAndPlot. Every other step
   ''' matches BuildPlotTwo line for line, so a shared step has to be edited in both to keep the two
   ''' plots consistent.
   ''' </summary>
   Private Sub BuildPlotArrays(ByRef Endval As Integer)

      Dim NumStages As Integer
      Dim TstPlotNo As Integer
      Dim SPin As LegendStructures.SpInParmsType
      Dim BgnPlot As Integer
      Dim i As Integer
      Dim PtArray() As LegendStructures.PlotArrayType

      NumStages = _looks(0).NumStages

      If NumStages < 0 Then
         Exit Sub
      End If

      SPin.CurveFitFlag = 3
      SPin.Formtype = Enums._FormType.GrpSeqFrm
      SPin.VariableLabels = _variableLabels
      ' These panel pairs sit 20 indices above BuildPlotTwo's for designs 2 to 9 and 3 above for
      ' design 1, for example 260 becomes 280 and 164 becomes 167. Designs out of range again fall
      ' back to index 0.
      Select Case _looks(0).GSDesign
         Case 1
            BgnPlot = 167
            TstPlotNo = 168
         Case 2
            BgnPlot = 280
            TstPlotNo = 281
         Case 3
            BgnPlot = 282
            TstPlotNo = 283
         Case 4
            BgnPlot = 284
            TstPlotNo = 285
         Case 5
            BgnPlot = 286
            TstPlotNo = 287
         Case 6
            BgnPlot = 288
            TstPlotNo = 289
         Case 7
            BgnPlot = 290
            TstPlotNo = 291
         Case 8
            BgnPlot = 292
            TstPlotNo = 293
         Case 9
            BgnPlot = 294
            TstPlotNo = 295
      End Select

      SPin.NumGroups = 1
      ReDim SPin.GroupName(SPin.NumGroups)
      SPin.GroupName(1) = StringTable.ReadString(121486)
      SPin.EditInteractive = CInt(_panelObjects(TstPlotNo).V(0))
      SPin.Overlay = 0

      SPin.Labels.XVar = StringTable.ReadString(193437)
      SPin.Labels.YVar = StringTable.ReadString(567907)
      SPin.Labels.LabelT = StringTable.ReadString(567922)
      SPin.DataLabelVar = 0

      SPin.Labels.LabelX = SPin.Labels.XVar
      SPin.Labels.LabelY = SPin.Labels.YVar
      SPin.Labels.TextLabel1 = ""
      SPin.OutMsg = SPin.Labels.LabelT
      Call SPin.Labels.LoadVariableInfo(0, 0, 0)

      SPin.PlotSubType = _panelObjects(BgnPlot).PlotSubType
      SPin.ShowRadiusPct = _panelObjects(BgnPlot).ShowRadiusPct
      SPin.ShowAlpha = _panelObjects(BgnPlot).ShowAlpha
      SPin.ShowNoInt = _panelObjects(BgnPlot).ShowNoInt

      SPin.NumRows = NumStages
      ReDim PtArray(SPin.NumRows)
      SPin.GSParms = DirectCast(_groupSequential.GSParms.Clone(), GroupSequentialPlotSetup.SPL_GSType)
      SPin.GSParms.GSPlotType = 3

      SPin.GSParms.CrossedEfficacy = 3
      SPin.GSParms.CrossedFutility = 2
      SPin.GSParms.GSDesign = _looks(0).GSDesign
      SPin.GSParms.GSDirection = _looks(0).AlternativeHypo
      ReDim SPin.GSParms.OrigLabel(9)
      ReDim SPin.GSParms.ActiveLabel(9)
      SPin.GSParms.OrigLabel(1) = StringTable.ReadString(568043)
      SPin.GSParms.OrigLabel(2) = StringTable.ReadString(190569)
      SPin.GSParms.OrigLabel(3) = StringTable.ReadString(190598)
      SPin.GSParms.OrigLabel(4) = StringTable.ReadString(190627)
      SPin.GSParms.OrigLabel(5) = StringTable.ReadString(190656)
      SPin.GSParms.OrigLabel(6) = StringTable.ReadString(568058)
      SPin.GSParms.OrigLabel(7) = StringTable.ReadString(568097)

      If _looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4 Then
         SPin.GSParms.OrigLabel(2) = StringTable.ReadString(193801)
      End If

      If _looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4 Then
         SPin.GSParms.OrigLabel(4) = StringTable.ReadString(193836)
      End If

      SPin.GSParms.BuildActiveLabels()

      ReDim SPin.GSParms.LineUpDown(9)
      Call SetLineUpDown(SPin)

      For i = 1 To NumStages
         PtArray(i).Text = _subjects(i).Row.ToString
         PtArray(i).W = 1

         PtArray(i).F = 1

         If i <= Endval Then
            PtArray(i).Y = _looks(i).Z
         Else
            PtArray(i).Y = -1.7E+308
         End If

         PtArray(i).Group = 1
         ReDim PtArray(i).GS(0)

         ' As an example, with TestDirection 0 and i equal to 3, Eff1 is BE.LoBndZ(3) of
         ' _looks(Endval), converted with df(3) of that same look.
         Select Case _looks(Endval).BE.TestDirection

            Case 1
               PtArray(i).GS(0).Eff1 = ConvertZtoT(_looks(Endval).BE.HiBndZ(i), _looks(Endval).df(i))

               PtArray(i).GS(0).Eff2 = ConvertZtoT(_looks(Endval).BH.LoBndZ(i), _looks(Endval).df(i))

               PtArray(i).GS(0).Fut1 = ConvertZtoT(_looks(Endval).BFE.LoBndZ(i), _looks(Endval).df(i))

               PtArray(i).GS(0).Fut2 = ConvertZtoT(_looks(Endval).BFH.HiBndZ(i), _looks(Endval).df(i))

            Case 0
               PtArray(i).GS(0).Eff1 = ConvertZtoT(_looks(Endval).BE.LoBndZ(i), _looks(Endval).df(i))

               PtArray(i).GS(0).Eff2 = ConvertZtoT(_looks(Endval).BH.HiBndZ(i), _looks(Endval).df(i))

               PtArray(i).GS(0).Fut1 = ConvertZtoT(_looks(Endval).BFE.HiBndZ(i), _looks(Endval).df(i))

               PtArray(i).GS(0).Fut2 = ConvertZtoT(_looks(Endval).BFH.LoBndZ(i), _looks(Endval).df(i))
         End Select

         If PtArray(i).GS(0).Fut1 = _missingMarker Or PtArray(i).GS(0).Fut1 = -_missingMarker Then
            PtArray(i).GS(0).Fut1 = -1.7E+308
         End If

         If PtArray(i).GS(0).Fut2 = _missingMarker Or PtArray(i).GS(0).Fut2 = -_missingMarker Then
            PtArray(i).GS(0).Fut2 = -1.7E+308
         End If

         If PtArray(i).GS(0).Eff1 = _missingMarker Or PtArray(i).GS(0).Eff1 = -_missingMarker Then
            PtArray(i).GS(0).Eff1 = -1.7E+308
         End If

         If PtArray(i).GS(0).Eff2 = _missingMarker Or PtArray(i).GS(0).Eff2 = -_missingMarker Then
            PtArray(i).GS(0).Eff2 = -1.7E+308
         End If

         PtArray(i).GS(0).Info = _looks(Endval).InfoVal(i)
         PtArray(i).GS(0).N = _looks(Endval).N1(i) + _looks(Endval).N2(i)
         PtArray(i).GS(0).N1 = _looks(Endval).N1(i)
         PtArray(i).GS(0).N2 = _looks(Endval).N2(i)
         PtArray(i).GS(0).Look = i
         PtArray(i).GS(0).ZType = CrossingFlags(i)

         ' Either branch yields InfoVal(i) from _looks(Endval), because GS(0).Info was just set
         ' from it. Rows after Endval therefore still get an X position, even though their Y is
         ' the -1.7E+308 value.
         If i > Endval Then
            PtArray(i).X = _looks(Endval).InfoVal(i)
         Else
            PtArray(i).X = PtArray(i).GS(0).Info
         End If
      Next i

      If NumStages > 0 Then
         SPin.NumRows = NumStages
         ' Mode 0 is passed here where BuildPlotTwo passes 2. Both pass the same NumPlots1 and
         ' WmfName1 from _groupSequential and V(0) of their BgnPlot panel object.
         Call PlotFrameLayout.AppendOutputAndPlot(0, SPin, PtArray, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(BgnPlot).V(0), _outputPanel)
      End If

   End Sub

   ''' <summary>
   ''' Fills GSParms.LineUpDown indices 2 to 5 with 0 or 1, based on the design and AlternativeHypo
   ''' in _looks(0). Designs 2, 5 and 8 ignore the hypothesis, and for the other designs any AltHypo
   ''' other than 1 or 2 writes nothing. Indices a design does not list keep whatever the caller's
   ''' ReDim left.
   ''' </summary>
   Private Sub SetLineUpDown(ByRef SPin As LegendStructures.SpInParmsType)

      Dim AltHypo As Integer

      AltHypo = _looks(0).AlternativeHypo
      ' Where a design handles both hypotheses, AltHypo 2 writes the opposite value at each index
      ' that AltHypo 1 writes. For example, design 6 gives 0, 1, 1, 0 at indices 2 to 5 under
      ' AltHypo 1 and 1, 0, 0, 1 under AltHypo 2.
      Select Case _looks(0).GSDesign
         Case 1
            Select Case AltHypo
               Case 1
                  SPin.GSParms.LineUpDown(2) = 0
               Case 2
                  SPin.GSParms.LineUpDown(2) = 1
            End Select
         Case 2
            SPin.GSParms.LineUpDown(2) = 1
            SPin.GSParms.LineUpDown(3) = 0
         Case 3
            Select Case AltHypo
               Case 1
                  SPin.GSParms.LineUpDown(2) = 0
                  SPin.GSParms.LineUpDown(3) = 1
               Case 2
                  SPin.GSParms.LineUpDown(2) = 1
                  SPin.GSParms.LineUpDown(3) = 0
            End Select
         Case 4
            Select Case AltHypo
               Case 1
                  SPin.GSParms.LineUpDown(2) = 0
                  SPin.GSParms.LineUpDown(4) = 1
               Case 2
                  SPin.GSParms.LineUpDown(2) = 1
                  SPin.GSParms.LineUpDown(4) = 0
            End Select
         ' Design 5 fixes all four indices whatever the hypothesis: indices 2 and 5 get 1, and
         ' indices 3 and 4 get 0.
         Case 5
            SPin.GSParms.LineUpDown(2) = 1
            SPin.GSParms.LineUpDown(4) = 0
            SPin.GSParms.LineUpDown(3) = 0
            SPin.GSParms.LineUpDown(5) = 1
         Case 6
            Select Case AltHypo
               Case 1
                  SPin.GSParms.LineUpDown(2) = 0
                  SPin.GSParms.LineUpDown(4) = 1
                  SPin.GSParms.LineUpDown(3) = 1
                  SPin.GSParms.LineUpDown(5) = 0
               Case 2
                  SPin.GSParms.LineUpDown(2) = 1
                  SPin.GSParms.LineUpDown(4) = 0
                  SPin.GSParms.LineUpDown(3) = 0
                  SPin.GSParms.LineUpDown(5) = 1
            End Select
         ' Designs 7 to 9 never write indices 2 or 3, and design 7 writes only index 4.
         Case 7
            Select Case AltHypo
               Case 1
                  SPin.GSParms.LineUpDown(4) = 1
               Case 2
                  SPin.GSParms.LineUpDown(4) = 0
            End Select
         Case 8
            SPin.GSParms.LineUpDown(4) = 0
            SPin.GSParms.LineUpDown(5) = 1
         Case 9
            Select Case AltHypo
               Case 1
                  SPin.GSParms.LineUpDown(4) = 1
                  SPin.GSParms.LineUpDown(5) = 0
               Case 2
                  SPin.GSParms.LineUpDown(4) = 0
                  SPin.GSParms.LineUpDown(5) = 1
            End Select
      End Select

   End Sub

End Class
End Namespace
