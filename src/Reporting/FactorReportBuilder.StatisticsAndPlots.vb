' Computes weighted chi-square summaries over per-cell estimates and builds scatter-plot inputs
' for the factor report. The statistics helpers weight each estimate by the inverse of its squared
' standard error and write a statistic, degrees of freedom and an upper-tail probability into a
' MemberData result. The ratio helpers derive clamped measures from such a statistic, with the h
' output of ComputeRatioRoots matching the h input of the other two. The value -1.7E+308 marks a
' missing or uncomputed quantity in inputs and outputs, and it is passed through rather than
' computed on. The three plot methods share one setup: copy display flags from the current panel
' object, take group and row counts from _analysis, label axes from the string table, collect one
' point per usable cell from _cells(1 to _analysis.Delay), and hand the points to PlotRenderer3
' under a fixed WMF slot.
Namespace Reporting

Partial Friend NotInheritable Class FactorReportBuilder


   ''' <summary>
   ''' Counts how many of six limit inputs fail their checks, so invalidCount ranges from 0 to 6,
   ''' and returns 0 at once for any nonzero mode. factorTypes(1) to (3) locate the end-release
   ''' count, mean and standard deviation in values, and factorTypes(4) to (6) locate the same three
   ''' for the start release. A count below 2, a mean equal to the missing marker, or a standard
   ''' deviation of zero or less each add one.
   ''' </summary>
   Private Sub CountInvalidLimits( _
    ByRef mode As Integer, _
    ByRef factorTypes() As Factors.FactorType, _
    ByRef values() As Object, _
    ByRef invalidCount As Integer)

      ' Holds the converted values only while they are checked; nothing in it is written back to
      ' the caller.
      Dim limitData As MetaDataModel.BeamEndData

      ' Reset before the mode test, so the skipped modes still hand back a defined count of 0.
      invalidCount = 0

      If mode <> 0 Then
         Exit Sub
      End If

      'Get the data'
      With limitData
         .EndRelease.Count = _
          CDbl(values(factorTypes(1).Var.VarNo))
         If .EndRelease.Count < 2 Then
            invalidCount = invalidCount + 1
         End If
         .EndRelease.Mean = _
          CDbl(values(factorTypes(2).Var.VarNo))
         If .EndRelease.Mean = -1.7E+308 Then
            invalidCount = invalidCount + 1
         End If
         .EndRelease.StdDev = _
          CDbl(values(factorTypes(3).Var.VarNo))
         If .EndRelease.StdDev <= 0 Then
            invalidCount = invalidCount + 1
         End If
         .StartRelease.Count = _
          CDbl(values(factorTypes(4).Var.VarNo))
         If .StartRelease.Count < 2 Then
            invalidCount = invalidCount + 1
         End If
         .StartRelease.Mean = _
          CDbl(values(factorTypes(5).Var.VarNo))
         If .StartRelease.Mean = -1.7E+308 Then
            invalidCount = invalidCount + 1
         End If
         .StartRelease.StdDev = _
          CDbl(values(factorTypes(6).Var.VarNo))
         If .StartRelease.StdDev <= 0 Then
            invalidCount = invalidCount + 1
         End If
      End With

   End Sub


   ''' <summary>
   ''' Plots each cell's end-release mean against its start-release mean and renders into WMF slot
   ''' 3. Cells where either mean is the missing marker are skipped, and when no cell qualifies
   ''' nothing is rendered and wmfNames is left unchanged.
   ''' </summary>
   Private Sub AddPlotFromRange( _
    ByRef wmfNames As RegressionModule.WmfNameType)


      Dim plotCount As Integer
      Dim inParms As LegendStructures.SpInParmsType
      Dim plotData() As LegendStructures.PlotArrayType

      With _panelObjects(_panelObjIndex)
         ' Display flags come from the currently selected panel object, but ShowRadiusPct is
         ' forced to 1 further down whatever value was copied here.
         inParms.PlotSubType = .PlotSubType
         inParms.ShowRadiusPct = .ShowRadiusPct
         inParms.ShowAlpha = .ShowAlpha
         inParms.ShowNoInt = .ShowNoInt
      End With

      'Set the number of column variables'
      inParms.DataLabelVar = 0

      'Set other input values for Spplot'
      inParms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
      ' The interactive-edit flag is read from a different panel object, the one at
      ' _interactiveIndex.
      inParms.EditInteractive = CInt(_panelObjects(_interactiveIndex).V(0))
      inParms.Overlay = 0

      'Set group names in Spplot'
      With _analysis
         inParms.NumGroups = .Decimals
         inParms.NumRows = .Delay
         ' Side effect on shared analysis state: Rounding is set to the cell count, and the other
         ' two plot methods do the same.
         .Rounding = .Delay
      End With
      inParms.RadiusVar = 1
      inParms.ShowRadiusPct = 1
      ' Group names are 1-based, so the array gets NumGroups + 1 slots and slot 0 stays unused.
      ReDim inParms.GroupName(inParms.NumGroups)
      For Index As Integer = 1 To inParms.NumGroups
         inParms.GroupName(Index) = _analysis.Aliases(Index)
      Next

      'Set the labels'
      inParms.Labels.LabelX = StringTable.ReadString(1222234)
      inParms.Labels.LabelY = StringTable.ReadString(1222271)
      inParms.Labels.LabelZ = StringTable.ReadString(9252)

      'Set the plot group label'
      If _analysis.Decimals > 1 Then
         ' A group label is shown only when there is more than one group, and the grouping factor
         ' is the one at index Periods.
         inParms.Labels.GroupLabel = ProcDataHelpers.GetVarDisplayName( _
          _analysis.Factors(_analysis.Periods), _
          _analysis.Exponent, _
          0)
      Else
         inParms.Labels.GroupLabel = ""
      End If

      ' The title joins the Y label, a separator text from the string table and the X label, in
      ' that order.
      inParms.Labels.LabelT = inParms.Labels.LabelY + StringTable.ReadString(566694) + inParms.Labels.LabelX
      inParms.Labels.TextLabel1 = ""
      inParms.Labels.TextLabel2 = ""
      inParms.Labels.LabelS = ""
      inParms.Labels.LabelM = ""
      inParms.Labels.YVar = inParms.Labels.LabelY
      inParms.Labels.XVar = inParms.Labels.LabelX
      inParms.OutMsg = inParms.Labels.LabelT

      inParms.Labels.LoadVariableInfo(0, 0, 0)

      ' Sized to the full cell count as an upper bound; points are packed from index 1 without
      ' gaps, so plotCount never exceeds this bound.
      ReDim plotData(inParms.NumRows)

      plotCount = 0
      For Index As Integer = 1 To _analysis.Delay

         ' A cell with only one release measured never appears, because both means are needed for
         ' a point.
         If (_cells(Index).EndData.StartRelease.Mean <> -1.7E+308) And _
             (_cells(Index).EndData.EndRelease.Mean <> -1.7E+308) Then

            plotCount = plotCount + 1
            With plotData(plotCount)
               .F = 1
               .Group = _cells(Index).Revision
               .Text = _cells(Index).Stage.ToString
               .W = 1
               .X = _cells(Index).EndData.StartRelease.Mean
               .Y = _cells(Index).EndData.EndRelease.Mean
               .Z = _cells(Index).BaseValue
            End With
         End If

      Next

      If plotCount > 0 Then
         ' The row count passed on matches the filled points, so 10 cells with 3 missing means
         ' give NumRows 7.
         inParms.NumRows = plotCount
         'Plot the points'
         wmfNames.IdWmf = 3
         ' The slot chosen just above supplies the plot counter and file name for this render.
         PlotRenderer3.ShowScatterPlotDialog( _
          inParms, _
          plotData, _
          wmfNames.Wmf(wmfNames.IdWmf).NumPlots, _
          wmfNames.Wmf(wmfNames.IdWmf).WmfName, _
          _panelObjects(_panelObjIndex).V(0), _
          _panel)
      End If

   End Sub


   ''' <summary>
   ''' Builds a chi-square test from count estimates weighted by 1/SE². It writes the statistic to
   ''' Tilt, the degrees of freedom to Area, count to Start and the upper-tail probability to
   ''' Origin. Mode 0 tests all estimates jointly against zero with count degrees of freedom; any
   ''' other mode tests the pooled weighted estimate against zero with 1 degree of freedom.
   ''' </summary>
   Private Sub ComputeLimitStatistics( _
    ByRef mode As Integer, _
    ByRef count As Integer, _
    ByRef limits() As EstimateTypes.ConLimType, _
    ByRef result As MetaDataModel.MemberData)

      Dim weightedSum, weightTotal As Double
      Dim weight(count) As Double

      'Initialize'
      result.Tilt = -1.7E+308
      ' These defaults survive an early exit: Tilt stays the missing marker and Origin stays 0.5,
      ' so the caller sees no statistic rather than a zero one.
      result.Start = count
      result.Origin = 0.5
      If mode = 0 Then
         result.Area = count
         ' A joint test needs at least two estimates; with 0 or 1 the result keeps Area = count
         ' and the defaults.
         If count <= 1 Then
            Exit Sub
         End If
         weightedSum = 0
         For Index As Integer = 1 To count
            With limits(Index)
               ' Weight is the inverse variance; an SE of zero falls back to weight 1 instead of
               ' dividing by zero.
               weight(Index) = .SE * .SE
               If weight(Index) > 0 Then
                  weight(Index) = 1 / weight(Index)
               Else
                  weight(Index) = 1
               End If
               ' Accumulates w·v²; values 2 and 4 with SE 1 give 4 + 16 = 20 on 2 degrees of
               ' freedom.
               weightedSum = weightedSum + weight(Index) * .Value * .Value
            End With
         Next
         result.Tilt = weightedSum
         ' Upper-tail probability of the statistic under a chi-square distribution with Area
         ' degrees of freedom.
         result.Origin = 1 - DistributionFunctions.ChiSquareCdf( _
          result.Tilt, _
          result.Area)
      Else
         result.Area = 1
         ' The pooled test runs even with a single estimate; only a count of zero or less keeps
         ' the defaults.
         If count <= 0 Then
            Exit Sub
         End If
         weightedSum = 0
         weightTotal = 0
         For Index As Integer = 1 To count
            With limits(Index)
               weight(Index) = .SE * .SE
               If weight(Index) > 0 Then
                  weight(Index) = 1 / weight(Index)
               Else
                  weight(Index) = 1
               End If
               weightTotal = weightTotal + weight(Index)
               weightedSum = weightedSum + weight(Index) * .Value
            End With
         Next
         ' Computes (Σw·v)²/Σw, the squared pooled estimate over its variance. Σw is positive
         ' because each weight is. Values 2 and 4 with SE 1 give 6²/2 = 18 on 1 degree of freedom.
         result.Tilt = weightedSum / weightTotal * weightedSum
         result.Origin = 1 - DistributionFunctions.ChiSquareCdf( _
          result.Tilt, _
          result.Area)
      End If

   End Sub


   ''' <summary>
   ''' Measures how far count estimates spread around their inverse-variance weighted mean, as a
   ''' chi-square statistic on count − 1 degrees of freedom. With fewer than two estimates it
   ''' returns at once and leaves result untouched, unlike ComputeLimitStatistics, which writes its
   ''' defaults first.
   ''' </summary>
   Private Sub ComputeSampleStatistics( _
    ByRef count As Integer, _
    ByRef limits() As EstimateTypes.ConLimType, _
    ByRef result As MetaDataModel.MemberData)

      Dim weightVariance, weightedSum, weightTotal, weightedMean As Double
      Dim weight(count) As Double

      If count <= 1 Then
         Exit Sub
      End If

      weightedSum = 0
      weightTotal = 0
      For Index As Integer = 1 To count
         With limits(Index)
            weight(Index) = .SE * .SE
            If weight(Index) > 0 Then
               weight(Index) = 1 / weight(Index)
            Else
               weight(Index) = 1
            End If
            weightTotal = weightTotal + weight(Index)
            weightedSum = weightedSum + weight(Index) * .Value
         End With
      Next
      ' Defaults are written only after the sums, so they are what remains whenever the weighted
      ' branch below is skipped.
      result.Tilt = -1.7E+308
      result.Start = count
      result.Area = count - 1
      result.Origin = 0.5
      If weightTotal > 0 Then
         Dim meanWeight As Double
         Dim deviation As Double
         meanWeight = weightTotal / count
         ' Weighted mean Σw·v/Σw; values 2 and 4 with SE 1 give 3.
         weightedMean = weightedSum / weightTotal
         weightVariance = 0
         For Index As Integer = 1 To count
            deviation = weight(Index) - meanWeight
            weightVariance = weightVariance + deviation * deviation
         Next
         weightVariance = weightVariance / (count - 1)
         result.Tilt = 0
         ' The statistic is Σw·(v − mean)²; values 2 and 4 with SE 1 give 1 + 1 = 2 on 1 degree of
         ' freedom.
         For Index As Integer = 1 To count
            result.Tilt = _
             result.Tilt + weight(Index) * (limits(Index).Value - weightedMean) ^ 2
         Next
         result.Origin = 1 - DistributionFunctions.ChiSquareCdf( _
          result.Tilt, result.Area)
      End If

   End Sub


   ''' <summary>
   ''' Derives h = √(q/df) and h², with both floored at 1, and keeps the value before the floor in
   ''' rawH. A missing q, a negative q or a df of zero or less leaves all outputs as the missing
   ''' marker. For example, q = 8 and df = 2 give rawH 2, h 2 and h² 4, while q = 1 and df = 4 give
   ''' rawH 0.5 but h and h² of 1.
   ''' </summary>
   Private Sub ComputeRatioRoots( _
    ByRef q As Double, _
    ByRef df As Double, _
    ByRef h As Double, _
    ByRef rawH As Double, _
    ByRef hSquared As Double)

      rawH = -1.7E+308
      If (q <> -1.7E+308) And _
       (q >= 0) And (df > 0) Then
         rawH = System.Math.Sqrt(q / df)
      End If

      If rawH = -1.7E+308 Then
         h = -1.7E+308
         hSquared = -1.7E+308
      ElseIf rawH >= 1 Then
         h = rawH
         hSquared = rawH ^ 2
      Else
         h = 1
         hSquared = 1
      End If

   End Sub


   ''' <summary>
   ''' Computes τ² = (h² − 1)·df/scale clamped at 0, with τ as its square root, and keeps the
   ''' unclamped value in rawTauSquared. A missing h or scale, a df of zero or less, or a scale of 0
   ''' makes all three outputs the missing marker. For example, h = 2, df = 2 and scale = 3 give (4
   ''' − 1)·2/3 = 2 and τ ≈ 1.414. An h below 1 or a negative scale gives a negative raw value,
   ''' which is reported as 0.
   ''' </summary>
   Private Sub ComputeRatioStatistic( _
    ByRef h As Double, _
    ByRef df As Double, _
    ByRef scale As Double, _
    ByRef tauSquared As Double, _
    ByRef rawTauSquared As Double, _
    ByRef tau As Double)


      rawTauSquared = -1.7E+308
      tau = -1.7E+308
      If (h <> -1.7E+308) And (df > 0) Then
         If (scale <> -1.7E+308) And (scale <> 0) Then
            rawTauSquared = (h * h - 1) * df / scale
         End If
      End If

      If rawTauSquared = -1.7E+308 Then
         tauSquared = -1.7E+308
         tau = -1.7E+308
      ElseIf rawTauSquared < 0 Then
         tauSquared = 0
         tau = 0
      Else
         tauSquared = rawTauSquared
         tau = System.Math.Sqrt(tauSquared)
      End If

   End Sub


   ''' <summary>
   ''' Computes 100·(h² − 1)/h² clamped below at 0, with the unclamped value in rawISquared; for any
   ''' nonzero h the result stays under 100. For example, h = 2 gives 100·3/4 = 75, and h = 0.5
   ''' gives −300, which is reported as 0. A missing h or h = 0 leaves both outputs as the missing
   ''' marker.
   ''' </summary>
   Private Sub ComputePercentChange(ByRef h As Double, ByRef iSquared As Double, ByRef rawISquared As Double)

      Dim hSquared As Double

      rawISquared = -1.7E+308
      If h <> -1.7E+308 Then
         hSquared = h * h
         If hSquared > 0 Then
            rawISquared = 100 * (hSquared - 1) / hSquared
         End If
      End If

      If rawISquared = -1.7E+308 Then
         iSquared = -1.7E+308
      ElseIf rawISquared < 0 Then
         iSquared = 0
      Else
         iSquared = rawISquared
      End If

   End Sub


   ''' <summary>
   ''' Plots each cell's first restraint as a standardized value against its precision, with X =
   ''' 1/SE and Y = Value/SE, and renders into WMF slot 2. For example, Value 0.6 with SE 0.2 plots
   ''' at (5, 3). Cells whose SE is zero or negative are skipped, which also keeps both divisions
   ''' away from zero.
   ''' </summary>
   Private Sub AddReciprocalSePlot(ByRef wmfNames As RegressionModule.WmfNameType)

      Dim plotCount As Integer
      Dim inParms As LegendStructures.SpInParmsType
      Dim standardError As Double
      Dim plotData() As LegendStructures.PlotArrayType

      With _panelObjects(_panelObjIndex)
         inParms.PlotSubType = .PlotSubType
         inParms.ShowRadiusPct = .ShowRadiusPct
         inParms.ShowAlpha = .ShowAlpha
         inParms.ShowNoInt = .ShowNoInt
      End With

      'Set the number of column variables'
      inParms.DataLabelVar = 1

      'Set other input values for Spplot'
      inParms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
      inParms.EditInteractive = CInt(_panelObjects(_interactiveIndex).V(0))
      inParms.Overlay = 0

      'Set group names in Spplot'
      With _analysis
         inParms.NumGroups = .Decimals
         inParms.NumRows = .Delay
         .Rounding = .Delay
      End With
      inParms.RadiusVar = 1
      inParms.ShowRadiusPct = 1
      ReDim inParms.GroupName(inParms.NumGroups)
      For Index As Integer = 1 To inParms.NumGroups
         inParms.GroupName(Index) = _analysis.Aliases(Index)
      Next

      'Set the labels'
      inParms.Labels.LabelX = StringTable.ReadString(1219596)
      inParms.Labels.LabelY = StringTable.ReadString(1219633)
      inParms.Labels.LabelZ = StringTable.ReadString(1226359)

      'Set the plot group label'
      If _analysis.Decimals > 1 Then
         inParms.Labels.GroupLabel = ProcDataHelpers.GetVarDisplayName( _
          _analysis.Factors(_analysis.Periods), _
          _analysis.Exponent, _
          0)
      Else
         inParms.Labels.GroupLabel = ""
      End If
      inParms.Labels.LabelT = inParms.Labels.LabelY + StringTable.ReadString(566694) + inParms.Labels.LabelX
      inParms.Labels.TextLabel1 = ""
      inParms.Labels.TextLabel2 = ""
      inParms.Labels.LabelS = ""
      inParms.Labels.LabelM = ""
      inParms.Labels.YVar = inParms.Labels.LabelY
      inParms.Labels.XVar = inParms.Labels.LabelX
      inParms.OutMsg = inParms.Labels.LabelT

      inParms.Labels.LoadVariableInfo(0, 0, 0)

      ReDim plotData(inParms.NumRows)

      plotCount = 0
      For Index As Integer = 1 To _analysis.Delay
         ' Only Restraints(1) of each cell feeds this plot.
         standardError = _cells(Index).Restraints(1).SE
         'We must have a valid standard error'
         If standardError > 0 Then
            plotCount = plotCount + 1
            With plotData(plotCount)
               .F = 1
               .Group = _cells(Index).Revision
               .Text = _cells(Index).Stage.ToString
               .W = 1
               .X = 1 / standardError
               .Y = _cells(Index).Restraints(1).Value / standardError
               .Z = _cells(Index).BaseValue
            End With
         End If
      Next

      If plotCount > 0 Then
         inParms.NumRows = plotCount
         'Plot the points'
         wmfNames.IdWmf = 2
         PlotRenderer3.ShowScatterPlotDialog( _
          inParms, _
          plotData, _
          wmfNames.Wmf(wmfNames.IdWmf).NumPlots, _
          wmfNames.Wmf(wmfNames.IdWmf).WmfName, _
          _panelObjects(_panelObjIndex).V(0), _
          _panel)
      End If

   End Sub


   ''' <summary>
   ''' Plots each cell's first restraint against its standard error in one of two orientations
   ''' chosen by plotKind. Kind 0 puts SE on X and Value on Y and renders into slot 4. Kind 1 puts
   ''' Value on X and the negated SE on Y, so the most precise cells sit highest, and renders into
   ''' slot 5.
   ''' </summary>
   Private Sub AddDirectionalPlot( _
    ByVal plotKind As Integer, _
    ByVal plotOption As Integer, _
    ByRef wmfNames As RegressionModule.WmfNameType)

      Dim plotCount As Integer
      Dim inParms As LegendStructures.SpInParmsType
      Dim standardError As Double
      Dim plotData() As LegendStructures.PlotArrayType

      With _panelObjects(_panelObjIndex)
         inParms.PlotSubType = .PlotSubType
         inParms.ShowRadiusPct = .ShowRadiusPct
         inParms.ShowAlpha = .ShowAlpha
         inParms.ShowNoInt = .ShowNoInt
      End With
      'Set the number of column variables'
      inParms.DataLabelVar = 1

      'Set other input values for Spplot'
      inParms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
      inParms.EditInteractive = CInt(_panelObjects(_interactiveIndex).V(0))
      inParms.Overlay = 0

      'Set group names in Spplot'
      With _analysis
         inParms.NumGroups = .Decimals
         inParms.NumRows = .Delay
         .Rounding = .Delay
      End With
      inParms.RadiusVar = 1
      inParms.ShowRadiusPct = 1
      ReDim inParms.GroupName(inParms.NumGroups)
      For Index As Integer = 1 To inParms.NumGroups
         inParms.GroupName(Index) = _analysis.Aliases(Index)
      Next

      'Set labels'
      inParms.Labels.LabelZ = _analysis.Keywords(1)
      ' Axis labels follow the same plotKind split as the point coordinates and slot choice below,
      ' so all three Select blocks must stay in step.
      Select Case plotKind
         Case 0
            inParms.Labels.LabelY = StringTable.ReadString(1226359)
            inParms.Labels.LabelX = StringTable.ReadString(366056)
         Case 1
            inParms.Labels.LabelX = StringTable.ReadString(1226359)
            inParms.Labels.LabelY = StringTable.ReadString(1225746)
      End Select
      'Set the plot group label'
      If _analysis.Decimals > 1 Then
         inParms.Labels.GroupLabel = ProcDataHelpers.GetVarDisplayName( _
          _analysis.Factors(_analysis.Periods), _
          _analysis.Exponent, _
          0)
      Else
         inParms.Labels.GroupLabel = ""
      End If
      inParms.Labels.LabelT = inParms.Labels.LabelY + StringTable.ReadString(566694) + inParms.Labels.LabelX
      inParms.Labels.TextLabel1 = ""
      inParms.Labels.TextLabel2 = ""
      inParms.Labels.LabelS = ""
      inParms.Labels.LabelM = ""
      inParms.Labels.YVar = inParms.Labels.LabelY
      inParms.Labels.XVar = inParms.Labels.LabelX
      inParms.OutMsg = inParms.Labels.LabelT

      inParms.Labels.LoadVariableInfo(0, 0, 0)

      ReDim plotData(inParms.NumRows)

      'Setup the data'
      plotCount = 0
      For Index As Integer = 1 To _analysis.Delay
         'We must have a valid standard error'
         standardError = _cells(Index).Restraints(1).SE
         If standardError > 0 Then
            plotCount = plotCount + 1
            With plotData(plotCount)
               .F = 1
               .Group = _cells(Index).Revision
               .Text = _cells(Index).Stage.ToString
               .W = 1
               Select Case plotKind
                  Case 0
                     .Y = _cells(Index).Restraints(1).Value
                     .X = standardError
                  Case 1
                     .X = _cells(Index).Restraints(1).Value
                     ' Negating SE places a smaller error higher: SE 0.1 plots at −0.1, above SE
                     ' 0.5 at −0.5.
                     .Y = -standardError
               End Select
               .Z = _cells(Index).BaseValue
            End With
         End If
      Next

      If plotCount > 0 Then
         inParms.NumRows = plotCount
         'Plot the points'
         Select Case plotKind
            Case 0
               ' Each orientation has its own slot, so kind 0 and kind 1 renders do not share a
               ' file name or plot counter.
               wmfNames.IdWmf = 4
            Case 1
               wmfNames.IdWmf = 5
         End Select
         With wmfNames.Wmf(wmfNames.IdWmf)
            PlotRenderer3.ShowScatterPlotDialog( _
             inParms, _
             plotData, _
             .NumPlots, _
             .WmfName, _
             _panelObjects(_panelObjIndex).V(0), _
             _panel)
         End With
      End If

   End Sub


End Class
End Namespace
