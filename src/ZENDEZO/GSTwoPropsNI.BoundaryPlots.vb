' Builds the data and settings for two group-sequential boundary plots and hands each one to
' Reporting.PlotFrameLayout.AppendOutputAndPlot. BuildPlotType2 puts total sample size on the X
' axis, and BuildGroupSequentialPlot puts information there. Apart from that, both fill SpIn and a
' per-stage GSPlotArray the same way from _looks, _subjects and _panelObjects. Each picks a pair
' of panel indices from the design stored in _looks(0), sets fixed line labels, resizes LineUpDown
' and then calls SetLineUpDown. Observed Z values are plotted only up to lastLook, while every
' stage's boundaries come from the arrays of look lastLook.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsNI

#Region " Variable Declarations "

#End Region

#Region " Writing to Session "

#Region " Create Plots "

   ''' <summary>
   ''' Plots boundaries against sample size, sending GSPlotType 2 and output mode 2. lastLook is
   ''' read but never changed here, and it must be a valid index into _looks.
   ''' </summary>
   Private Sub BuildPlotType2(ByRef lastLook As Integer)

      Dim PCT As Integer
      Dim VRSN As Integer
      Dim j As Integer
      Dim SpIn As Reporting.LegendStructures.SpInParmsType
      Dim GSPlotArray() As Reporting.LegendStructures.PlotArrayType
      Dim LastStage As Integer

      ' _looks(0) holds design-wide settings. A negative stage count leaves without plotting. A
      ' count of 0 passes this check, but the loop then runs no times and the final LastStage > 0
      ' test skips the output call.
      LastStage = _looks(0).NumStages

      If LastStage < 0 Then Exit Sub

      With SpIn
			.CurveFitFlag = 3
			.Formtype = Enums._FormType.GrpSeqFrm

			.VariableLabels = _variableLabels

         ' The design number picks two panels: PCT supplies the display switches and the value
         ' passed to the output call, and VRSN supplies EditInteractive. A design outside 1 to 9
         ' leaves both at 0, so panel 0 is read.
         Select Case _looks(0).GSDesign
            Case 1
               PCT = 164
               VRSN = 165
            Case 2
               PCT = 260
               VRSN = 261
            Case 3
               PCT = 262
               VRSN = 263
            Case 4
               PCT = 264
               VRSN = 265
            Case 5
               PCT = 266
               VRSN = 267
            Case 6
               PCT = 268
               VRSN = 269
            Case 7
               PCT = 270
               VRSN = 271
            Case 8
               PCT = 272
               VRSN = 273
            Case 9
               PCT = 274
               VRSN = 275
         End Select
         .NumGroups = 1
         ' ReDim to NumGroups gives indices 0 and 1. Only index 1 is used, matching Group = 1 on
         ' every point.
         ReDim .GroupName(.NumGroups)
         .GroupName(1) = "Data"

         .EditInteractive = CInt(_panelObjects(VRSN).V(0))

         .Overlay = 0
         .Labels.XVar = "Sample Size Compared to Look Number"
         .Labels.YVar = "Boundary Value"
         .Labels.LabelT = "Versus"
         .DataLabelVar = 0
         .Labels.LabelX = .Labels.XVar
         .Labels.LabelY = .Labels.YVar
         .Labels.TextLabel1 = ""
         .OutMsg = .Labels.LabelT

         .Labels.LoadVariableInfo(0, 0, 0)

         ' These display switches come from the PCT panel, the same one whose V(0) is passed to
         ' AppendOutputAndPlot at the end.
         .PlotSubType = _panelObjects(PCT).PlotSubType
			.ShowRadiusPct = _panelObjects(PCT).ShowRadiusPct
			.ShowAlpha = _panelObjects(PCT).ShowAlpha
			.ShowNoInt = _panelObjects(PCT).ShowNoInt


         .NumRows = LastStage
         ' Rows run 1 to LastStage, so slot 0 of GSPlotArray is allocated but never filled.
         ReDim GSPlotArray(LastStage)


         ' The settings below are written to the object returned by Clone rather than being
         ' assigned onto _groupSequential.GSParms directly.
         .GSParms = DirectCast(_groupSequential.GSParms.Clone, Reporting.GroupSequentialPlotSetup.SPL_GSType)
         .GSParms.GSPlotType = 2

         .GSParms.CrossedEfficacy = 3
         .GSParms.CrossedFutility = 2

         .GSParms.GSDesign = _looks(0).GSDesign
         .GSParms.GSDirection = _looks(0).AlternativeHypo

         ' Labels are sized 0 to 9, but only entries 1 to 7 are set. Designs 1 and 4 turn entry 2
         ' into a reject label, and designs 7 and 4 do the same for entry 4, so design 4 gets both
         ' overrides.
         ReDim .GSParms.OrigLabel(9)
         ReDim .GSParms.ActiveLabel(9)
         .GSParms.OrigLabel(1) = "E+F (Reject H0)"
         .GSParms.OrigLabel(2) = "E (No inferiority)"
			.GSParms.OrigLabel(3) = "E+F (Reject H0)"
			.GSParms.OrigLabel(4) = "E (No inferiority)"
			.GSParms.OrigLabel(5) = "E+F (Reject H0)"
			.GSParms.OrigLabel(6) = "E (No Futility)"
			.GSParms.OrigLabel(7) = "F Futility"
         If (_looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4) Then .GSParms.OrigLabel(2) = "E+F (Reject H0)"
         If (_looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4) Then .GSParms.OrigLabel(4) = "E+F (Reject H0)"
         .GSParms.BuildActiveLabels()
         ' A fresh array of ten zeros goes in before SetLineUpDown writes into it by index, so any
         ' entry that method does not set stays 0.
         ReDim .GSParms.LineUpDown(9)

         Call SetLineUpDown(SpIn)

         ' Example: with LastStage = 5 and lastLook = 3, stages 1 to 3 take Y from _looks(1..3).Z
         ' and stages 4 and 5 get the large negative placeholder. The boundaries, N and Info for
         ' all five stages come from the arrays of _looks(3).
         For j = 1 To LastStage
            With GSPlotArray(j)
                  .Text = _subjects(j).Row.ToString
                  .W = 1.0#
					   .F = 1.0#
                  If j <= lastLook Then
                     GSPlotArray(j).Y = _looks(j).Z
                  Else
                     GSPlotArray(j).Y = -1.7E+308
                  End If
                  GSPlotArray(j).Group = 1
                  ReDim GSPlotArray(j).GS(0)
                  With GSPlotArray(j).GS(0)
							' TestDirection swaps which side, high or low, feeds each efficacy and
							' futility line. Any other value leaves all four at the zero defaults
							' of the freshly ReDim'd GS(0).
							Select Case _looks(lastLook).BE.TestDirection
								Case 1
									.Eff1 = _looks(lastLook).BE.HiBndZ(j)
									.Eff2 = _looks(lastLook).BH.LoBndZ(j)
									.Fut1 = _looks(lastLook).BFE.LoBndZ(j)
									.Fut2 = _looks(lastLook).BFH.HiBndZ(j)
								Case 0
									.Eff1 = _looks(lastLook).BE.LoBndZ(j)
									.Eff2 = _looks(lastLook).BH.HiBndZ(j)
									.Fut1 = _looks(lastLook).BFE.HiBndZ(j)
									.Fut2 = _looks(lastLook).BFH.LoBndZ(j)
							End Select
                     ' A boundary equal to _missingValue or its negation is replaced by the same
                     ' large negative value used for unobserved Y.
                     If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                     If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                     If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                     If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308

                     .Info = _looks(lastLook).InfoVal(j)
                     ' N is the sum of both group sizes at stage j, taken from look lastLook.
                     .N = _looks(lastLook).N1(j) + _looks(lastLook).N2(j)
                     .N1 = _looks(lastLook).N1(j)
                     .N2 = _looks(lastLook).N2(j)
                     .Look = j
                     .ZType = StageFlags(j)
                  End With

                  ' Both branches give N1(j) + N2(j) of look lastLook, because GS(0).N was just
                  ' set to that sum.
                  If j > lastLook Then
                     GSPlotArray(j).X = _looks(lastLook).N1(j) + _looks(lastLook).N2(j)
                  Else
                     GSPlotArray(j).X = GSPlotArray(j).GS(0).N
                  End If
            End With
         Next

         ' NumRows is set again to the same LastStage before the output call. The call is skipped
         ' when there are no stages.
         If LastStage > 0 Then
            .NumRows = LastStage
            Call Reporting.PlotFrameLayout.AppendOutputAndPlot(2, SpIn, GSPlotArray, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(PCT).V(0), _panelForm)
         End If

      End With

   End Sub

   ''' <summary>
   ''' Same build as BuildPlotType2, except that X is the information value, GSPlotType is 3 and the
   ''' output mode is 0. The panel indices also come from a different range.
   ''' </summary>
   Private Sub BuildGroupSequentialPlot(ByRef lastLook As Integer)

      Dim PCT As Integer
      Dim VRSN As Integer
      Dim j As Integer
      Dim SpIn As Reporting.LegendStructures.SpInParmsType
      Dim GSPlotArray() As Reporting.LegendStructures.PlotArrayType
      Dim LastStage As Integer

      LastStage = _looks(0).NumStages

      If LastStage < 0 Then Exit Sub

      With SpIn
			.CurveFitFlag = 3
			.Formtype = Enums._FormType.GrpSeqFrm

			.VariableLabels = _variableLabels

         ' As in BuildPlotType2, designs outside 1 to 9 leave PCT and VRSN at 0.
         Select Case _looks(0).GSDesign
            Case 1
               PCT = 167
               VRSN = 168
            Case 2
               PCT = 280
               VRSN = 281
            Case 3
               PCT = 282
               VRSN = 283
            Case 4
               PCT = 284
               VRSN = 285
            Case 5
               PCT = 286
               VRSN = 287
            Case 6
               PCT = 288
               VRSN = 289
            Case 7
               PCT = 290
               VRSN = 291
            Case 8
               PCT = 292
               VRSN = 293
            Case 9
               PCT = 294
               VRSN = 295
         End Select
         .NumGroups = 1

         ReDim .GroupName(.NumGroups)
         .GroupName(1) = "Data"

         .EditInteractive = CInt(_panelObjects(VRSN).V(0))

         .Overlay = 0
         .Labels.XVar = "Information"
         .Labels.YVar = "Boundary Value"
         .Labels.LabelT = "Versus"
         .DataLabelVar = 0
         .Labels.LabelX = .Labels.XVar
         .Labels.LabelY = .Labels.YVar
         .Labels.TextLabel1 = ""
         .OutMsg = .Labels.LabelT

         .Labels.LoadVariableInfo(0, 0, 0)

         .PlotSubType = _panelObjects(PCT).PlotSubType
         .ShowRadiusPct = _panelObjects(PCT).ShowRadiusPct
         .ShowAlpha = _panelObjects(PCT).ShowAlpha
         .ShowNoInt = _panelObjects(PCT).ShowNoInt


         .NumRows = LastStage
         ReDim GSPlotArray(LastStage)


         .GSParms = DirectCast(_groupSequential.GSParms.Clone, Reporting.GroupSequentialPlotSetup.SPL_GSType)
         .GSParms.GSPlotType = 3

         .GSParms.CrossedEfficacy = 3
         .GSParms.CrossedFutility = 2

         .GSParms.GSDesign = _looks(0).GSDesign
         .GSParms.GSDirection = _looks(0).AlternativeHypo

         ReDim .GSParms.OrigLabel(9)
         ReDim .GSParms.ActiveLabel(9)
         .GSParms.OrigLabel(1) = "E+F (Reject H0)"
         .GSParms.OrigLabel(2) = "E (No inferiority)"
         .GSParms.OrigLabel(3) = "E+F (Reject H0)"
         .GSParms.OrigLabel(4) = "E (No inferiority)"
         .GSParms.OrigLabel(5) = "E+F (Reject H0)"
         .GSParms.OrigLabel(6) = "E (No Futility)"
         .GSParms.OrigLabel(7) = "F Futility"
         ' Design 4 matches both tests, so entries 2 and 4 both become reject labels.
         If (_looks(0).GSDesign = 1 Or _looks(0).GSDesign = 4) Then .GSParms.OrigLabel(2) = "E+F (Reject H0)"
         If (_looks(0).GSDesign = 7 Or _looks(0).GSDesign = 4) Then .GSParms.OrigLabel(4) = "E+F (Reject H0)"
         .GSParms.BuildActiveLabels()
         ReDim .GSParms.LineUpDown(9)

         ' Must follow the ReDim above, since SetLineUpDown indexes LineUpDown directly.
         Call SetLineUpDown(SpIn)

         For j = 1 To LastStage
            With GSPlotArray(j)
               .Text = _subjects(j).Row.ToString
               .W = 1.0#
               .F = 1.0#
               If j <= lastLook Then
                  GSPlotArray(j).Y = _looks(j).Z
               Else
                  GSPlotArray(j).Y = -1.7E+308
               End If
               GSPlotArray(j).Group = 1
               ReDim GSPlotArray(j).GS(0)
               With GSPlotArray(j).GS(0)
                  ' The side selection and missing-value replacement match BuildPlotType2. A
                  ' TestDirection other than 0 or 1 leaves the boundaries at 0.
                  Select Case _looks(lastLook).BE.TestDirection
                     Case 1
                        .Eff1 = _looks(lastLook).BE.HiBndZ(j)
                        .Eff2 = _looks(lastLook).BH.LoBndZ(j)
                        .Fut1 = _looks(lastLook).BFE.LoBndZ(j)
                        .Fut2 = _looks(lastLook).BFH.HiBndZ(j)
                     Case 0
                        .Eff1 = _looks(lastLook).BE.LoBndZ(j)
                        .Eff2 = _looks(lastLook).BH.HiBndZ(j)
                        .Fut1 = _looks(lastLook).BFE.HiBndZ(j)
                        .Fut2 = _looks(lastLook).BFH.LoBndZ(j)
                  End Select
                  If .Fut1 = _missingValue Or .Fut1 = -_missingValue Then .Fut1 = -1.7E+308
                  If .Fut2 = _missingValue Or .Fut2 = -_missingValue Then .Fut2 = -1.7E+308
                  If .Eff1 = _missingValue Or .Eff1 = -_missingValue Then .Eff1 = -1.7E+308
                  If .Eff2 = _missingValue Or .Eff2 = -_missingValue Then .Eff2 = -1.7E+308

                  .Info = _looks(lastLook).InfoVal(j)
                  .N = _looks(lastLook).N1(j) + _looks(lastLook).N2(j)
                  .N1 = _looks(lastLook).N1(j)
                  .N2 = _looks(lastLook).N2(j)
                  .Look = j
                  .ZType = StageFlags(j)
               End With

               ' Both branches give InfoVal(j) of look lastLook, since GS(0).Info was set from it
               ' above.
               If j > lastLook Then
                  GSPlotArray(j).X = _looks(lastLook).InfoVal(j)
               Else
                  GSPlotArray(j).X = GSPlotArray(j).GS(0).Info
               End If
            End With
         Next

         If LastStage > 0 Then
            .NumRows = LastStage
				Call Reporting.PlotFrameLayout.AppendOutputAndPlot(0, SpIn, GSPlotArray, _groupSequential.NumPlots1, _groupSequential.WmfName1, _panelObjects(PCT).V(0), _panelForm)
         End If

      End With

   End Sub


   ''' <summary>
   ''' SpIn is passed ByRef so the writes to SpIn.GSParms.LineUpDown reach the caller's variable
   ''' even if the type is a structure. It sets only entries 2 to 5, and any entry it leaves alone
   ''' keeps the 0 from the caller's ReDim.
   ''' </summary>
   Private Sub SetLineUpDown(ByRef SpIn As Reporting.LegendStructures.SpInParmsType)

      'Set the line up down values based on the design and reject direction
      'This is only applied after the label values are set in BuildActiveLabels
      Dim altHypo As Integer = _looks(0).AlternativeHypo

      ' Designs 2, 5 and 8 ignore altHypo. For the other designs, an altHypo other than 1 or 2
      ' sets nothing, leaving all entries 0. A design outside 1 to 9 also changes nothing.
      Select Case _looks(0).GSDesign
         Case 1 'Two-Sided Symmetric
            Select Case altHypo
               Case 1 'Reject Ho if Pi2-Pi1 < De
                  SpIn.GSParms.LineUpDown(2) = 0
               Case 2 'Reject Ho if Pi1-Pi2 > De
                  SpIn.GSParms.LineUpDown(2) = 1
            End Select
         ' Design 2 uses fixed values no matter which way the alternative points.
         Case 2 'One-sided Reject Ho in lower Zone
            SpIn.GSParms.LineUpDown(2) = 1
            SpIn.GSParms.LineUpDown(3) = 0
         Case 3 'One-sided Reject Ho in upper Zone
            Select Case altHypo
               Case 1 'Reject Ho if Pi2-Pi1 < De
                  SpIn.GSParms.LineUpDown(2) = 0
                  SpIn.GSParms.LineUpDown(3) = 1
               Case 2 'Reject Ho if Pi1-Pi2 > De
                  SpIn.GSParms.LineUpDown(2) = 1
                  SpIn.GSParms.LineUpDown(3) = 0
            End Select
         ' Under design 4, entries 2 and 4 always take opposite values, flipping together when
         ' altHypo changes from 1 to 2.
         Case 4 'Two-sided asym lower H0
            Select Case altHypo
               Case 1 'Reject Ho if Pi2-Pi1 < De
                  SpIn.GSParms.LineUpDown(2) = 0
                  SpIn.GSParms.LineUpDown(4) = 1
               Case 2 'Reject Ho if Pi1-Pi2 > De
                  SpIn.GSParms.LineUpDown(2) = 1
                  SpIn.GSParms.LineUpDown(4) = 0
            End Select
         ' Design 5 sets four entries with fixed values, pairing 2 with 5 at 1 and 3 with 4 at 0.
         Case 5 'One-sided Futility in lower Zone
            SpIn.GSParms.LineUpDown(2) = 1
            SpIn.GSParms.LineUpDown(4) = 0
            SpIn.GSParms.LineUpDown(3) = 0
            SpIn.GSParms.LineUpDown(5) = 1
         ' Design 6 with altHypo 2 gives the same four values as design 5, and altHypo 1 gives the
         ' mirror image.
         Case 6 'One-sided Futility in Upper Zone
            Select Case altHypo
               Case 1 'Reject Ho if Pi2-Pi1 < De
                  SpIn.GSParms.LineUpDown(2) = 0
                  SpIn.GSParms.LineUpDown(4) = 1
                  SpIn.GSParms.LineUpDown(3) = 1
                  SpIn.GSParms.LineUpDown(5) = 0
               Case 2 'Reject Ho if Pi1-Pi2 > De
                  SpIn.GSParms.LineUpDown(2) = 1
                  SpIn.GSParms.LineUpDown(4) = 0
                  SpIn.GSParms.LineUpDown(3) = 0
                  SpIn.GSParms.LineUpDown(5) = 1
            End Select
         ' Design 7 sets only entry 4, so entries 2, 3 and 5 stay 0.
         Case 7 'Asym
            Select Case altHypo
               Case 1 'Reject Ho if Pi2-Pi1 < De
                  SpIn.GSParms.LineUpDown(4) = 1
               Case 2 'Reject Ho if Pi1-Pi2 > De
                  SpIn.GSParms.LineUpDown(4) = 0
            End Select
         ' Design 8 fixes entries 4 and 5 and leaves 2 and 3 at 0.
         Case 8 'Two-Sided Symmetric with Futility Index
            SpIn.GSParms.LineUpDown(4) = 0
            SpIn.GSParms.LineUpDown(5) = 1
         ' Design 9 flips entries 4 and 5 together with altHypo, matching design 8's values when
         ' altHypo is 2.
         Case 9 'Asym for on-sided Tests
            Select Case altHypo
               Case 1 'Reject Ho if Pi2-Pi1 < De
                  SpIn.GSParms.LineUpDown(4) = 1
                  SpIn.GSParms.LineUpDown(5) = 0
               Case 2 'Reject Ho if Pi1-Pi2 > De
                  SpIn.GSParms.LineUpDown(4) = 0
                  SpIn.GSParms.LineUpDown(5) = 1
            End Select
      End Select
   End Sub

#End Region
#End Region
End Class
End Namespace
