Namespace Reporting
Partial Module AxisScaling2

   Private Sub BuildGradientScale(ByRef refCount As Integer, ByRef refValues() As Double, ByRef refLabels() As String, ByRef dendro As PlotStructures.DblDendroStructure)
      'Find axis ref values 1 thru refCount and references refValues and refLabels based on label parameters.
      'Only the gradient labels are created here.  But the reference structure
      'is filled in enabling use of other pre-defined axis
      'ref. modules.
      'The data min and data max for the axis are the min and max gradient values and the scale type is x.

      'Returns with refCount = 0 if no ref. values found.

      Dim axisParms As LegendStructures.AxisParmsType
      Dim index, minIndex, maxIndex As Integer
      Dim gradMin, gradMax, increment As Double

      'The ref labels are computed in this module based on the range of the
      'gradient values.  Therefore, the first and last tick locations are set to
      'the gradient min and max.
      gradMin = dendro.Parms.GradientMin
      gradMax = dendro.Parms.GradientMax

      With axisParms
         .Scale = 1
         .Ref.Type = 0
         .Ref.MajorType = dendro.GL.LabelType

         .Ref.DataMin = gradMin
         .Ref.DataMax = gradMax

         .Ref.MinPlot = -1.7E+308
         .Ref.MaxPlot = -1.7E+308
         .Ref.MinLine = -1.7E+308
         .Ref.MaxLine = -1.7E+308
         .Ref.Minimum = -1.7E+308
         .Ref.Maximum = -1.7E+308

         If Len(Trim(dendro.GL.LabelNumberMin)) > 0 Then
            'User has specified at least the minimum gradient label.
            .Ref.MinRefPt = SpecialFunctions.ToDouble2(dendro.GL.LabelNumberMin)
            .Ref.MinRefPt = SpecialFunctions.Add _
                            (.Ref.MinRefPt, gradMin)
         Else
            .Ref.MinRefPt = -1.7E+308
         End If

         If Len(Trim(dendro.GL.LabelNumberMax)) > 0 Then
            'User has specified at least the maximum gradient label.
            .Ref.MaxRefPt = SpecialFunctions.ToDouble2(dendro.GL.LabelNumberMax)
            .Ref.MaxRefPt = SpecialFunctions.CountCombinations _
                            (.Ref.MaxRefPt, gradMax)
         Else
            .Ref.MaxRefPt = -1.7E+308
         End If

         .Ref.Format = dendro.GL.LabelFormat.Clone
         .Ref.MajorCount = dendro.GL.LabelNumber
         .Ref.MajorList = dendro.GL.LabelList

      End With


      With axisParms
         Select Case .Ref.MajorType

            Case 0

               If (dendro.RowScaleType =
                     1) Or
                  (dendro.VarScaleType =
                     1 And dendro.RowScaleType = 0) _
                                                                           Then

                  'get axis limits
                  gradMax =
                  Math.Max(Math.Abs(gradMin),
                           Math.Abs(gradMax))

                  If gradMax > 5 Or gradMin < -5 Then

                     'nice numbers
                     PlotFormFactory.ApplyAxisScale(axisParms, axisParms, gradMin, gradMax, False)

                     'Equal ref value increments
                     PlotRenderer3.ComputeAxisRange(axisParms)

                     'Adjust to make zero an actual reference line value
                     AxisHelper.AdjustRefsToZero(0, axisParms)
                  Else
                     If gradMax > 4.5 Then
                        axisParms.Ref.DataMaxNice = 5
                     ElseIf gradMax > 4 Then
                        axisParms.Ref.DataMaxNice = 4.5
                     ElseIf gradMax > 3.5 Then
                        axisParms.Ref.DataMaxNice = 4
                     ElseIf gradMax > 3 Then
                        axisParms.Ref.DataMaxNice = 3.5
                     ElseIf gradMax > 2.5 Then
                        axisParms.Ref.DataMaxNice = 3
                     ElseIf gradMax > 2 Then
                        axisParms.Ref.DataMaxNice = 2.5
                     ElseIf gradMax > 1.5 Then
                        axisParms.Ref.DataMaxNice = 2
                     ElseIf gradMax > 1 Then
                        axisParms.Ref.DataMaxNice = 1.5
                     ElseIf gradMax > 0.5 Then
                        axisParms.Ref.DataMaxNice = 1
                     ElseIf gradMax >= 0 Then
                        axisParms.Ref.DataMaxNice = 0.5
                     End If

                     axisParms.Ref.DataMinNice = -axisParms.Ref.DataMaxNice

                     If axisParms.Ref.DataMaxNice > 2 Then
                        If axisParms.Ref.DataMaxNice <> CInt(axisParms.Ref.DataMaxNice) Then
                           increment = 0.5
                        Else
                           increment = 1
                        End If
                     Else
                        increment = 0.5
                     End If

                     'Equal ref value increments
                     axisParms.Ref.NumRefs = (2 * axisParms.Ref.DataMaxNice / increment) + 1
                     ReDim axisParms.Ref.RefValue(axisParms.Ref.NumRefs)
                     ReDim axisParms.Ref.RefLab(axisParms.Ref.NumRefs)

                     For index = 1 To axisParms.Ref.NumRefs
                        axisParms.Ref.RefValue(index) = axisParms.Ref.DataMinNice + (index - 1) * increment
                        axisParms.Ref.RefLab(index) = axisParms.Ref.RefValue(index).ToString
                     Next index
                  End If
               Else
                  PlotFormFactory.ApplyAxisScale(axisParms, axisParms, gradMin, gradMax, False)

                  'Equal ref value increments
                  PlotRenderer3.ComputeAxisRange(axisParms)

                  'Adjust to make zero an actual reference line value
                  AxisHelper.AdjustRefsToZero(0, axisParms)

               End If

            Case 1

               axisParms.Ref.DataMinNice = gradMin
               axisParms.Ref.DataMaxNice = gradMax

               'Equal ref value increments
               PlotRenderer3.ComputeAxisRange(axisParms)

               'Add zero in list depending on data limits
               AxisHelper.AddZeroRef(0, axisParms)

            Case 3

               axisParms.Ref.DataMinNice = gradMin
               axisParms.Ref.DataMaxNice = gradMax

               'Equal ref value increments
               PlotRenderer3.ComputeAxisRange(axisParms)

               'Add zero in list depending on data limits
               AxisHelper.AddZeroRef(0, axisParms)

         End Select
      End With

      'return axis ref values 1 thru refCount and reference data refValues and refLabels
      refCount = axisParms.Ref.NumRefs

      ReDim refValues(refCount)
      ReDim refLabels(refCount)
      For index = 1 To axisParms.Ref.NumRefs
         refValues(index) = axisParms.Ref.RefValue(index)
         refLabels(index) = axisParms.Ref.RefLab(index)
      Next index

      'Color min
      If dendro.Parms.DataMin < dendro.Parms.GradientMin Then
         For minIndex = 1 To axisParms.Ref.NumRefs
            If refValues(minIndex) <= dendro.Parms.GradientMin Then
               refLabels(minIndex) = StringTable.ReadString(392776) & refLabels(minIndex)
            End If
         Next minIndex
      End If

      'color max
      If dendro.Parms.DataMax > dendro.Parms.GradientMax Then
         For maxIndex = 1 To axisParms.Ref.NumRefs
            If refValues(maxIndex) >= dendro.Parms.GradientMax Then
               refLabels(maxIndex) = StringTable.ReadString(392293) & refLabels(maxIndex)
            End If
         Next maxIndex
      End If

   End Sub

   Public Sub ReportClusters(ByRef dendro As AnalysisModels.DblDendro1Type, ByRef header As Reporting2.HeType,
                            ByRef panel As ZENDEZO.PanelFrm, ByRef panelObjects() As Reporting2.PanelObjType)
      ' Store the cluster membership of each row

      Call RunClusterProcedure(dendro, panelObjects)

      If dendro.FormError <> "" Then Exit Sub

      If GlobalSettings.CurrentProcDataStorage.Active = False Then Exit Sub

      'Print Notes
      '*************
      StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(833607))

      'Print Graph Results
      '********************
      Dim clusterIds() As Integer
      Dim lastIndex As Integer

      Dim found, k, clusterIndex, row As Integer

      ReDim clusterIds(dendro.NumClusters)
      lastIndex = 0
      clusterIds(lastIndex) = dendro.Clusters(1)

      For row = 2 To dendro.ClusterInfo.NumRows

         found = 0
         For k = 0 To lastIndex
            If clusterIds(k) = dendro.Clusters(row) Then
               found = 1
               Exit For
            End If
         Next k

         If found = 0 Then
            lastIndex = lastIndex + 1
            If lastIndex <= dendro.NumClusters Then
               clusterIds(lastIndex) = dendro.Clusters(row)
            Else
               lastIndex = dendro.NumClusters
            End If
         End If
      Next row

      'replace any zeros with last cluster
      found = 0
      For k = 0 To lastIndex
         If clusterIds(k) = 0 Then
            clusterIds(k) = clusterIds(lastIndex)
            clusterIds(lastIndex) = 0
            Exit For
         End If
      Next k

      For clusterIndex = 0 To dendro.NumClusters
         For row = 1 To dendro.ClusterInfo.NumRows
            If clusterIds(clusterIndex) =
               dendro.Clusters(row) _
               AndAlso
               clusterIds(clusterIndex) <> 0 Then
               ProcDataHelpers.StoreInteger(clusterIndex + 1, row, 1, 0)
            End If
         Next row
      Next clusterIndex

      'save
      '*************
      ProcDataHelpers.WriteReportHeader(panel, header, "")

   End Sub

   Private Sub RunClusterProcedure(ByRef dendro As AnalysisModels.DblDendro1Type, ByRef panelObjects() As Reporting2.PanelObjType)

      Dim labels(1) As String
      labels(1) = StringTable.ReadString(945616)

      GlobalSettings.CurrentProcDataStorage.InitializeStorage _
         (New Integer() {101}, Nothing,
          1, "", "", 102, 103,
          104, 105,
          106, 107,
          108, 109, labels,
          Nothing, Nothing, panelObjects, "")

      If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
         dendro.FormError = GlobalSettings.CurrentProcDataStorage.FormError
      End If


   End Sub

   Public Sub DrawExtraSymbols(ByVal dendro As PlotStructures.DblDendroStructure, ByRef gfx As Graphics)
      'Displays extra symbols at specified locations of plot.  Any symbol can be placed at any
      'location on the plot.

      Dim symbolIndex As Integer
      Dim xAxis, yAxis As Integer
      Dim plotX, plotY As Single
      Dim valueX, valueY As Double

      For symbolIndex = 1 To dendro.ExtraSymbols.NumRefs
         With dendro.ExtraSymbols.Ref(symbolIndex)
            If .Active * .Valid Then 'If symbol is active and has been given valid coordinates then...
               If dendro.Meta.Rotated = 0 Then
                  xAxis = 2 : yAxis = 0
               Else
                  xAxis = 0 : yAxis = 2
               End If
               valueX = PlotFormFactory.UnscaleValue(CDbl(dendro.ExtraSymbols.Ref(symbolIndex).LocationX), dendro.Axis(xAxis).Scale, dendro.Axis(xAxis).LogBaseId)
               plotX = ChartRenderer2.LinearValue(valueX, valueX,
                                                  dendro.Axis(xAxis).Intercept, dendro.Axis(xAxis).Slope)
               valueY = PlotFormFactory.UnscaleValue(CDbl(dendro.ExtraSymbols.Ref(symbolIndex).LocationY), dendro.Axis(yAxis).Scale, dendro.Axis(yAxis).LogBaseId)
               plotY = ChartRenderer2.LinearValue(valueY, valueY,
                                                  dendro.Axis(yAxis).Intercept, dendro.Axis(yAxis).Slope)
               If dendro.Meta.Rotated = 0 Then
                  AxisHelper.DrawSymbol(dendro.ExtraSymbols.Group(symbolIndex), plotX, plotY, gfx)
               Else
                  AxisHelper.DrawSymbol(dendro.ExtraSymbols.Group(symbolIndex), plotY, plotX, gfx)
               End If
            End If
         End With
      Next symbolIndex
   End Sub

   Public Sub UpdateDistancesAfterMerge(ByRef dendro As AnalysisModels.DblDendro1Type)

      Dim minRow, minCol As Integer
      Dim row1, col1, row2, col2 As Integer

      'Compute the dissimilarity between the new cluster and each of the old clusters.
      'Dissimilarity between the new cluster and each of the old clusters, except the two
      'combining clusters, is found in the original distance matrix at rows and columns
      'min index and the unchanged row or column, whichever is larger.

      'minimum dissimilarity
      minRow = dendro.RowMatrix(dendro.MinJ, dendro.MinK)
      minCol = dendro.ClusterMatrix(dendro.MinJ, dendro.MinK)
      dendro.DistanceIJ = dendro.DistMat(minRow, minCol)

      'Dissimilarity between combining rows and columns for MinJ < JIndex < MinK
      For dendro.JIndex = dendro.MinJ + 1 To dendro.MinK - 1
         row1 = dendro.RowMatrix(dendro.MinJ, dendro.JIndex)
         col1 = dendro.ClusterMatrix(dendro.MinJ, dendro.JIndex)
         row2 = dendro.RowMatrix(dendro.JIndex, dendro.MinK)
         col2 = dendro.ClusterMatrix(dendro.JIndex, dendro.MinK)
         UpdateDistances(dendro, row1, col1, row2, col2)
      Next dendro.JIndex

      dendro.DistMat(minRow, minCol) = dendro.MaxDistReset

      'Dissimilarity between combining rows and columns for MinK < JIndex <= NumRows
      For dendro.JIndex = dendro.MinK + 1 To dendro.ClusterInfo.NumRows
         row1 = dendro.RowMatrix(dendro.MinJ, dendro.JIndex)
         col1 = dendro.ClusterMatrix(dendro.MinJ, dendro.JIndex)
         row2 = dendro.RowMatrix(dendro.MinK, dendro.JIndex)
         col2 = dendro.ClusterMatrix(dendro.MinK, dendro.JIndex)
         UpdateDistances(dendro, row1, col1, row2, col2)
      Next dendro.JIndex

      'Dissimilarity between the combining clusters and the unchanged clusters for 1 <= JIndex < MinJ
      For dendro.JIndex = 1 To dendro.MinJ - 1
         row1 = dendro.RowMatrix(dendro.JIndex, dendro.MinJ)
         col1 = dendro.ClusterMatrix(dendro.JIndex, dendro.MinJ)
         row2 = dendro.RowMatrix(dendro.JIndex, dendro.MinK)
         col2 = dendro.ClusterMatrix(dendro.JIndex, dendro.MinK)
         UpdateDistances(dendro, row1, col1, row2, col2)
      Next dendro.JIndex

   End Sub

   Public Sub DrawLegend(ByVal dendro As PlotStructures.DblDendroStructure, ByRef gfx As Graphics)

      'The legend for the dendrogram is displayed.

      Dim legendLeft As Integer = dendro.Legend.Left

      '  Display legend frame and fill

      With dendro.Legend

         If .ShowLegend Then

            Dim legendRight As Integer = .Left + .Width
            Dim legendBottom As Integer = .Top + .Height

            If .ShowFill Then AxisHelper.FillRectangle(.Transparency, .Fill, legendLeft, legendRight, .Top, legendBottom, gfx)

            If .ShowFrame Then AxisHelper.DrawBoxOutline(.Frame, legendLeft, legendRight, .Top, legendBottom, gfx)

            LegendLayout.LayoutLegendTitles(3, dendro.Legend, gfx)

            'Display text
            DrawLegend2(3, dendro, gfx)

         End If
      End With

   End Sub


End Module
End Namespace
