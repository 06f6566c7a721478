' Computes reliability statistics for a set of numeric item variables, optionally weighted by a
' frequency variable, and writes them as report tables. BuildReport reads the options and
' variables from the panel objects, then runs SetupRulers, SetPageTitles, ComputeStatistics and
' PrintReports in that order. PrintReports then calls the table writers chosen by the options. The
' methods share all their state through class fields: ComputeStatistics fills the item means, the
' value list, the weighted count table, the covariance matrix, both alphas and the
' inverse-diagonal terms, and the print methods only read them. The print methods therefore depend
' on ComputeStatistics having finished without setting errorMessage.
Namespace Reporting
Friend NotInheritable Class PanelTableReport

   Dim barLength As Integer
   Dim percentValue As Double
   Dim cumulativeCount As Double
   Dim colIndex As Integer
   Dim headerIndex As Integer
   Dim rowIndex As Integer
   Dim lastColumn As Integer
   Dim firstColumn As Integer
   Dim columnsPerPage As Integer
   Dim reportedAlpha As Double
   Dim reducedItemCount As Double
   Dim work As Double
   ''' <summary>
   ''' Never assigned in this class, so it stays Nothing; PrintReliability compares each item's
   ''' standard deviation against it.
   ''' </summary>
   Dim noValue As Object
   Dim itemIndex As Integer
   Dim zeroStdDevFlag As Integer
   Dim needHeading As Integer
   Dim totalVariance As Double
   Dim itemTotal As Double
   Dim rowCount As Integer
   Dim stdProduct As Double
   Dim cronbachAlpha As Double
   Dim standardizedAlpha As Double
   Dim correlation As Double
   Dim covariance As Double
   Dim varianceJ As Double
   Dim AnalysisState As Integer
   Dim varianceI As Double
   Dim ObservationStats As Integer
   Dim itemCount As Double
   Dim sumCovariances As Double
   Dim sumVariances As Double
   Dim sumCorrelations As Double
   Dim deviationJ As Double
   Dim innerIndex As Integer
   Dim deviationI As Double
   Dim InnerLoopIndex As Integer
   Dim sumOfMeans As Double
   Dim valueIndex As Integer
   Dim isNewValue As Integer
   Dim currentValue As Double
   Dim itemLoop As Integer
   Dim rowWeight As Double
   Dim missingFlag As Integer
   Dim ResultContext As Integer
   Dim missingCount As Double
   Dim totalCount As Double
   Dim valueCounter As Integer
   Dim uniqueCount As Integer
   Dim maxUniqueValues As Integer
   Dim sectionCount As Integer
   Dim sectionIndex As Integer
   ''' <summary>
   ''' PrintReports sets this before each PrintMatrixTable call: 1 selects the correlation matrix, 2
   ''' the covariance matrix.
   ''' </summary>
   Dim matrixKind As Integer
   ''' <summary>
   ''' PrintReports sets this before each PrintCountTable call: 1 selects weighted counts, 2 row
   ''' percentages.
   ''' </summary>
   Dim tableKind As Integer
   Dim tempIndex As Integer
   Dim rowLimit As Integer
   Dim maxVarNo As Integer
   Dim observationCount As Integer
   Dim loopIndex As Integer
   Dim totalVarCount As Integer
   Dim freqFactorCount As Integer
   Dim freqVarIndex As Integer
   Dim errorMessage As String
   Dim numItems As Integer
   Dim zeroTolerance As Double
   Dim decimalFormat As Integer
   Dim labelOption As Integer
   Dim printMatrices As Integer
   Dim showCovarianceMatrix As Integer
   Dim showCorrelationMatrix As Integer
   Dim showItemDetail As Integer
   Dim showPercentTable As Integer
   Dim showCountTable As Integer
   Dim showReliability As Integer
   Dim ChartOptions As Reporting2.HeType
   Dim cells() As Object
   Dim sections(1) As Reporting2.SectionListType
   Dim itemFactors() As Factors.FactorType
   Dim freqFactors() As Factors.FactorType
   Dim allFactors() As Factors.FactorType
   Dim VariableNames() As String
   Dim valueInfo() As Values.ValueType
   Dim spareValues() As Values.ValueType
   Dim matPrint As MatrixPrintHelpers.MatPrintType
   Dim axisInfo As Reporting2.AxisInfo
   Dim rulers(10) As Reporting2.RulerType
   Dim MessageTable() As String
   Dim rowValues() As Object
   ''' <summary>
   ''' During the first pass of ComputeStatistics this holds each item's weighted score sum;
   ''' afterwards it holds the weighted item mean. Index 0 is unused.
   ''' </summary>
   Dim ConfidenceRange() As Double
   ''' <summary>
   ''' A 1-based numItems by numItems matrix. It holds weighted deviation cross-product sums during
   ''' the second pass and sample covariances, divided by totalCount - 1, after that.
   ''' </summary>
   Dim covarianceMatrix(,) As Double
   Dim uniqueValues() As Double
   Dim itemScores() As Double
   Dim ColumnTable() As Reporting2.PanelObjType
   Dim NotesPanel As ZENDEZO.PanelFrm
   Dim sortedValues() As Double
   ''' <summary>
   ''' Cell (i, j) holds the weight of rows where item i equals sortedValues(j). Row 0 and column 0
   ''' hold the margins, and (0,0) sums over all items: 10 complete rows of weight 1 with 3 items
   ''' give 30.
   ''' </summary>
   Dim countTable(,) As Double
   Dim eigenValues() As Double
   Dim eigenVectors(,) As Double
   Dim printMatrix(,) As Double
   ''' <summary>
   ''' For each item, its variance times the matching diagonal entry of the pseudo-inverse
   ''' covariance matrix; PrintReliability reads it.
   ''' </summary>
   Dim inverseDiagonal() As Double

   ''' <summary>
   ''' Entry point. It copies the panel objects and the notes panel into fields, reads the options,
   ''' builds the combined variable list and the row limit, then computes and prints. A runtime
   ''' error jumps to ProcError, which shows the error and resumes at Label_1 to restore the output
   ''' view. A validation failure goes to AllDone, which shows errorMessage as a fatal message and
   ''' ends the sub from there.
   ''' </summary>
   Friend Sub BuildReport(ByRef procIndex As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm)
      ColumnTable = panelObjects
      NotesPanel = panel
      Call AutoReportModule.InitRuler(ChartOptions.TitleRuler)
      Cursor.Current = Cursors.WaitCursor                             'Turn on hourglass
      GlobalSettings.UpdateErrorCode = 0
      On Error GoTo ProcError
      Call StringTables2.LoadStringTable(procIndex, MessageTable)
      ' Panel objects 6 to 11 each hold a flag; a nonzero value turns on the matching table in
      ' PrintReports.
      showReliability = CInt(ColumnTable(6).V(0))
      showCountTable = CInt(ColumnTable(7).V(0))
      showPercentTable = CInt(ColumnTable(8).V(0))
      showItemDetail = CInt(ColumnTable(9).V(0))
      showCorrelationMatrix = CInt(ColumnTable(10).V(0))
      showCovarianceMatrix = CInt(ColumnTable(11).V(0))
      ' printMatrices becomes -1, the Visual Basic True value, when either matrix table is
      ' requested.
      If (showCovarianceMatrix + showCorrelationMatrix) <> 0 Then
         printMatrices = -1
      Else
         printMatrices = 0
      End If
      Call ListSamples.LoadDefaultSizes(labelOption, 0)
      ' An option value of 1 maps to a decimalFormat of 0 and every other value maps to 2. The
      ' result goes to each AppendValues call and to the matrix printer.
      decimalFormat = CInt(ColumnTable(5).V(0))
      If (decimalFormat = 1) Then
         decimalFormat = 0
      Else
         decimalFormat = 2
      End If
      ' This tolerance is the cut-off for treating variance products, standard-deviation products,
      ' eigenvalues and inverse-diagonal terms as zero throughout the computation and the
      ' printing.
      zeroTolerance = SpecialFunctions.ToDouble2(ColumnTable(3).V(0))

      ' Panel object 1 lists the item variables; with no items there is nothing to analyse, so the
      ' run stops with a message.
      Call ProcDataHelpers.InitializeFactors(ColumnTable(1).V(0), CObj(0), CObj(0), numItems, itemFactors)
      If (numItems < 1) Then
         errorMessage = MessageTable(2)
         GoTo AllDone
      End If

      Call ChartHelpers.PollForCancel()
      ' A positive index means panel object 2 names a frequency variable, whose value GetRowWeight
      ' reads for each row as that row's weight.
      freqVarIndex = SpecParser.ParseSingleIndex(0, ColumnTable(2).V(0))

      Call ProcDataHelpers.InitializeFactors(ColumnTable(2).V(0), CObj(0), CObj(0), freqFactorCount, freqFactors)
      ' The frequency variable, when present, goes after the items, so slots 1 to numItems are
      ' always the items and slot numItems + 1 is the weight.
      If (freqVarIndex > 0) Then
         totalVarCount = numItems + 1
      Else
         totalVarCount = numItems
      End If
      ' Arrays here are 1-based; element 0 is allocated but left empty.
      allFactors = New Factors.FactorType(totalVarCount) {}
      For loopIndex = 1 To numItems
         allFactors(loopIndex) = itemFactors(loopIndex)
      Next loopIndex
      If (freqVarIndex > 0) Then
         allFactors(totalVarCount) = freqFactors(1)
      End If

      freqFactors = Nothing
      itemFactors = Nothing

      VariableNames = New String(totalVarCount) {}
      valueInfo = New Values.ValueType(totalVarCount) {}
      ' rowLimit starts at the non-empty row count and drops to the smallest last-filled row of
      ' any variable, and both passes in ComputeStatistics stop there. For example, 200 rows with
      ' one variable ending at row 180 means 180 rows are scanned.
      observationCount = ProcDataHelpers.GetNonEmptyRowCount()
      maxVarNo = 0
      rowLimit = observationCount
      For loopIndex = 1 To totalVarCount
         VariableNames(loopIndex) = ProcDataHelpers.GetVarDisplayName(allFactors(loopIndex), labelOption, 0)
         valueInfo(loopIndex) = allFactors(loopIndex).Var
         If (maxVarNo < allFactors(loopIndex).Var.VarNo) Then maxVarNo = allFactors(loopIndex).Var.VarNo
         tempIndex = ProcDataHelpers.FindLastFilledRow(allFactors(loopIndex).Var.VarNo, rowLimit)
         If (tempIndex < rowLimit) Then rowLimit = tempIndex
      Next loopIndex
      ' rowValues is indexed by variable number rather than by slot, so it must reach the largest
      ' VarNo found above.
      rowValues = New Object(maxVarNo) {}

      ' Document state is reset before the rulers and titles are set, and all three steps come
      ' before any table is written.
      Call AutoReportModule.ResetDocumentState(ChartOptions)

      Call SetupRulers()
      Call SetPageTitles()
      Call ChartHelpers.PollForCancel()

      Call ComputeStatistics()
      ' ComputeStatistics reports failure only through errorMessage, so a non-empty message skips
      ' all printing.
      If (Len(errorMessage) > 0) Then GoTo AllDone

      Call PrintReports()
      Call AutoReportModule.ReadSectionList(sectionIndex, sectionCount, sections, MessageTable)
      NotesPanel.BuildProcSettingsReport(1, ChartOptions)

Label_1:
      Call AutoReportModule.RestoreOutputView(True)
      Cursor.Current = Cursors.Default
      Exit Sub

ProcError:
      Cursor.Current = Cursors.Default
      SeriesModule.ShowErrorMessage()
      Resume Label_1

AllDone:
      Cursor.Current = Cursors.Default
      SeriesModule.ShowFatalMessage(errorMessage)
   End Sub

   ''' <summary>
   ''' Makes two passes over rows 1 to rowLimit that pass the filter. The first pass sums weights
   ''' and item scores and gathers the distinct values of all items. The second pass needs the means
   ''' and sorted values from the first; it accumulates deviation cross-products and the count
   ''' table. The sub then derives both alphas and the inverse-covariance diagonal. It sets
   ''' errorMessage and returns early when the distinct values exceed 8000 or the total weight is
   ''' below 2.
   ''' </summary>
   Private Sub ComputeStatistics()

      itemScores = New Double(numItems) {}
      ConfidenceRange = New Double(numItems) {}

      ' All items share one list of distinct values; it starts with room for 1000 and grows by 100
      ' whenever it is full.
      maxUniqueValues = 1000
      uniqueValues = New Double(maxUniqueValues) {}
      uniqueCount = 0
      valueCounter = 0
      totalCount = 0.0#
      missingCount = 0.0#
      For ResultContext = 1 To rowLimit
         ' Cancellation is polled only on every 100th row.
         If (ResultContext Mod 100 = 0) Then Call ChartHelpers.PollForCancel()

         If FilterEvaluator.CanShowRow(ResultContext, True) Then
            ' LoadRowValuesOrBlank sets missingFlag first. GetRowWeight must follow it, because it
            ' can also set the flag for a non-positive weight. Any missing item or bad weight
            ' removes the whole row from every statistic.
            Call ProcDataHelpers.LoadRowValuesOrBlank(ResultContext, totalVarCount, valueInfo, rowValues, missingFlag)
            Call GetRowWeight()
            If (missingFlag = 0) Then
               For itemLoop = 1 To numItems
                  itemScores(itemLoop) = CDbl(rowValues(valueInfo(itemLoop).VarNo))
               Next itemLoop
               ' totalCount sums weights, not rows, so a row with frequency 3 counts as three
               ' observations.
               totalCount = totalCount + rowWeight
               For itemLoop = 1 To numItems
                  ConfidenceRange(itemLoop) = ConfidenceRange(itemLoop) + itemScores(itemLoop) * rowWeight
                  currentValue = itemScores(itemLoop)
                  isNewValue = 1
                  ' This is a linear search, so the pass costs up to rows × items × distinct
                  ' values comparisons.
                  For valueIndex = 1 To uniqueCount
                     If (currentValue = uniqueValues(valueIndex)) Then
                        isNewValue = 0
                        Exit For
                     End If
                  Next valueIndex
                  If (isNewValue = 1) Then
                     ' At a capacity of 8000, the next growth step reaches 8100 and stops the run
                     ' instead. So at most 8000 distinct values are kept, and the 8001st produces
                     ' the message.
                     If (uniqueCount >= maxUniqueValues) Then
                        maxUniqueValues = maxUniqueValues + 100
                        If (maxUniqueValues > 8000) Then
                           errorMessage = MessageTable(3) & CStr(maxUniqueValues) & StringTable.ReadString(50523) & MessageTable(4)
                           Exit Sub
                        End If
                        ReDim Preserve uniqueValues(maxUniqueValues)
                     End If
                     uniqueCount = uniqueCount + 1
                     uniqueValues(uniqueCount) = currentValue
                  End If
               Next itemLoop
            Else
               ' An excluded row adds its weight here. A row dropped for a non-positive weight
               ' adds 1, because GetRowWeight reset its weight.
               missingCount = missingCount + rowWeight
            End If
         End If
      Next ResultContext

      ' A total weight below 2 would make the totalCount - 1 divisor used later zero or negative,
      ' so the run stops.
      If (totalCount < 2.0#) Then
         errorMessage = MessageTable(5)
         Exit Sub
      End If

      ' The weighted means replace the sums. sumOfMeans is the mean of the total score, the sum of
      ' all items.
      sumOfMeans = 0.0#
      For itemLoop = 1 To numItems
         ConfidenceRange(itemLoop) = ConfidenceRange(itemLoop) / totalCount
         sumOfMeans = sumOfMeans + ConfidenceRange(itemLoop)
      Next itemLoop

      ' Sorting in place and then copying the first uniqueCount entries into an exactly sized
      ' array gives ascending value columns for the count and detail tables.
      Call ArraySorter.SortLeadingDoubles(uniqueCount, uniqueValues)
      Call ChartHelpers.PollForCancel()

      sortedValues = New Double(uniqueCount) {}
      For valueIndex = 1 To uniqueCount
         sortedValues(valueIndex) = uniqueValues(valueIndex)
      Next valueIndex
      uniqueValues = Nothing

      ' Index 0 in both dimensions of countTable collects the margins filled in below.
      countTable = New Double(numItems, uniqueCount) {}
      covarianceMatrix = New Double(numItems, numItems) {}
      For ResultContext = 1 To rowLimit
         If (ResultContext Mod 50 = 0) Then Call ChartHelpers.PollForCancel()
         If FilterEvaluator.CanShowRow(ResultContext, True) Then
            Call ProcDataHelpers.LoadRowValuesOrBlank(ResultContext, totalVarCount, valueInfo, rowValues, missingFlag)
            Call GetRowWeight()
            If (missingFlag = 0) Then
               For itemLoop = 1 To numItems
                  itemScores(itemLoop) = CDbl(rowValues(valueInfo(itemLoop).VarNo))
               Next itemLoop
               For InnerLoopIndex = 1 To numItems
                  ' Only the first factor carries the weight, so each product adds weight × (xi −
                  ' mean i) × (xj − mean j). Only the upper triangle is computed, and each entry
                  ' is mirrored at once.
                  deviationI = (itemScores(InnerLoopIndex) - ConfidenceRange(InnerLoopIndex)) * rowWeight
                  For innerIndex = InnerLoopIndex To numItems
                     deviationJ = itemScores(innerIndex) - ConfidenceRange(innerIndex)
                     covarianceMatrix(InnerLoopIndex, innerIndex) = covarianceMatrix(InnerLoopIndex, innerIndex) + deviationI * deviationJ
                     covarianceMatrix(innerIndex, InnerLoopIndex) = covarianceMatrix(InnerLoopIndex, innerIndex)
                  Next innerIndex
                  If (InnerLoopIndex <= numItems) Then
                     currentValue = itemScores(InnerLoopIndex)
                     ' Every complete row's values were collected in the first pass, so this
                     ' search finds the value's column in sortedValues.
                     For valueIndex = 1 To uniqueCount
                        If (currentValue = sortedValues(valueIndex)) Then Exit For
                     Next valueIndex
                     ' Each item adds the row weight to its own cell, its row total, the value's
                     ' column total and the grand total, so the grand total reaches numItems ×
                     ' totalCount.
                     countTable(InnerLoopIndex, valueIndex) = countTable(InnerLoopIndex, valueIndex) + rowWeight
                     countTable(InnerLoopIndex, 0) = countTable(InnerLoopIndex, 0) + rowWeight
                     countTable(0, valueIndex) = countTable(0, valueIndex) + rowWeight
                     countTable(0, 0) = countTable(0, 0) + rowWeight
                  End If
               Next InnerLoopIndex
            End If
         End If
      Next ResultContext

      '  Compute estimates of variances and covariances
      sumCorrelations = 0.0#
      sumVariances = 0.0#
      sumCovariances = 0.0#
      itemCount = numItems
      ' Before scaling, diagonal entries are weighted sums of squares and off-diagonal entries are
      ' weighted cross-products. Each pair with i ≤ j is visited once, and off-diagonal terms are
      ' doubled to stand for both (i,j) and (j,i). Pairs whose variance product is not above
      ' zeroTolerance stay out of all three sums but are still scaled.
      For ObservationStats = 1 To numItems
         varianceI = covarianceMatrix(ObservationStats, ObservationStats)
         For AnalysisState = ObservationStats To numItems
            varianceJ = covarianceMatrix(AnalysisState, AnalysisState)
            covariance = covarianceMatrix(ObservationStats, AnalysisState)
            If (varianceI * varianceJ > zeroTolerance) Then
               correlation = covariance / System.Math.Sqrt(varianceI * varianceJ)
               If (ObservationStats = AnalysisState) Then
                  sumVariances = sumVariances + covariance
                  sumCorrelations = sumCorrelations + correlation
               Else
                  sumCovariances = sumCovariances + covariance + covariance
                  sumCorrelations = sumCorrelations + correlation + correlation
               End If
            End If
            ' Rows run in ascending order and each inner loop starts at the diagonal. So the later
            ' diagonal and upper-triangle entries read above are still unscaled; only the entry
            ' just visited and its mirror are divided by totalCount − 1 here.
            covarianceMatrix(ObservationStats, AnalysisState) = covariance / (totalCount - 1.0#)
            covarianceMatrix(AnalysisState, ObservationStats) = covarianceMatrix(ObservationStats, AnalysisState)
         Next AnalysisState
      Next ObservationStats
      Call ChartHelpers.PollForCancel()

      ' With k items and R the sum of all entries of the correlation matrix, standardized alpha is
      ' k/(k−1)·(1 − k/R). For two items with correlation 0.5, R = 1 + 1 + 0.5 + 0.5 = 3, which
      ' gives 2·(1 − 2/3) ≈ 0.667.
      standardizedAlpha = itemCount / (itemCount - 1.0#) * (1.0# - itemCount / sumCorrelations)
      ' Raw alpha uses the unscaled sums, and the ratio cancels the n − 1 divisor. For two items
      ' with variance 1 and covariance 0.5, this gives 2·(1 − 2/(2 + 1)) ≈ 0.667.
      cronbachAlpha = itemCount / (itemCount - 1.0#) * (1.0# - sumVariances / (sumVariances + sumCovariances))

      eigenValues = New Double(numItems) {}
      eigenVectors = New Double(numItems, numItems) {}
      ' The decomposition works on the matrix after it was scaled to sample covariances.
      Call MatrixPrintHelpers.EigenDecomposition(numItems, 1, covarianceMatrix, eigenValues, eigenVectors)

      inverseDiagonal = New Double(numItems) {}
      ' For each item i, this sums v(i,k)²/λk over the eigenvalues above zeroTolerance, which
      ' gives the i-th diagonal entry of the pseudo-inverse covariance matrix. Multiplying by the
      ' item's variance yields the term that PrintReliability turns into a squared multiple
      ' correlation as 1 − 1/term.
      For loopIndex = 1 To numItems
         For ResultContext = 1 To numItems
            If (eigenValues(ResultContext) > zeroTolerance) Then
               inverseDiagonal(loopIndex) = inverseDiagonal(loopIndex) + eigenVectors(loopIndex, ResultContext) * eigenVectors(loopIndex, ResultContext) / eigenValues(ResultContext)
            End If
         Next ResultContext
         inverseDiagonal(loopIndex) = inverseDiagonal(loopIndex) * covarianceMatrix(loopIndex, loopIndex)
      Next loopIndex
      Call ChartHelpers.PollForCancel()
      ' The eigenvectors are needed only for that diagonal, so they are zeroed afterwards.
      Array.Clear(eigenVectors, 0, eigenVectors.Length)
   End Sub

   ''' <summary>
   ''' Sets rowWeight for the row just loaded into rowValues. Without a frequency variable, every
   ''' row weighs 1. A weight of zero or below marks the row missing and resets rowWeight to 1.
   ''' </summary>
   Private Sub GetRowWeight()

      If (freqVarIndex > 0) Then
         rowWeight = CDbl(rowValues(freqVarIndex))
         If (rowWeight <= 0.0#) Then
            missingFlag = 1
            rowWeight = 1.0#
         End If
      Else
         rowWeight = 1.0#
      End If

   End Sub

   ''' <summary>
   ''' Writes either the correlation matrix (matrixKind 1, section 7, ruler 5) or the covariance
   ''' matrix (matrixKind 2, section 8, ruler 6) from covarianceMatrix through the shared matrix
   ''' printer, with both alpha values in the bottom notes. PrintReports sets matrixKind before each
   ''' call.
   ''' </summary>
   Private Sub PrintMatrixTable()
      Dim layout As MatrixPrintHelpers.Defaults
      Dim sectionStart As Integer
      Dim sectionEnd As Integer
      Call MatrixPrintHelpers.ResetPrintOptions(matPrint)
      Call ChartHelpers.PollForCancel()
      matPrint.Page = ChartOptions.Ptt
      If (matrixKind = 1) Then
         sectionStart = 7
         sectionEnd = 7
         Call AutoReportModule.WriteSectionList(sectionStart, sectionEnd, sectionCount, sections)
         matPrint.SectionTitle = MessageTable(7)
         '** set the ruler used for the column labels
         matPrint.LabelRuler = rulers(5)
         '** set the ruler used for the data in the columns
         matPrint.DataRuler = rulers(5)

         ' Only the correlation matrix gets explicit formats, one for each of the six columns
         ' allowed by MaxColumns below.
         For loopIndex = 1 To 6
            matPrint.ColFormat(loopIndex) = StringTable.ReadString(917582)
         Next loopIndex
      Else
         sectionEnd = 8
         sectionStart = 8
         Call AutoReportModule.WriteSectionList(sectionEnd, sectionStart, sectionCount, sections)
         matPrint.SectionTitle = MessageTable(8)
         matPrint.LabelRuler = rulers(6)
         matPrint.DataRuler = rulers(6)
      End If

      matPrint.Dbl = decimalFormat
      matPrint.NumHeaders = 1
      matPrint.BoldHeaders = 1
      matPrint.BoldRowLabels = -1
      matPrint.UnderlineHeaders = 0
      matPrint.NumColumns = numItems
      matPrint.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
      ' At most six matrix columns print per block, and ExtraRows reserves four rows beyond the
      ' item rows.
      matPrint.MaxColumns = 6
      GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + numItems
      matPrint.MatFormat = 1
      matPrint.NumRows = numItems

      printMatrix = New Double(numItems, numItems) {}
      For loopIndex = 1 To numItems
         For tempIndex = 1 To numItems
            If (matrixKind = 1) Then
               ' Correlation is cov(i,j)/sqrt(var i · var j). Abs keeps the square root defined,
               ' and a product not above zeroTolerance prints 0, so the diagonal of a non-constant
               ' item prints 1.
               stdProduct = System.Math.Sqrt(System.Math.Abs(covarianceMatrix(loopIndex, loopIndex) * covarianceMatrix(tempIndex, tempIndex)))
               If (stdProduct > zeroTolerance) Then
                  printMatrix(loopIndex, tempIndex) = covarianceMatrix(loopIndex, tempIndex) / stdProduct
               Else
                  printMatrix(loopIndex, tempIndex) = 0.0#
               End If
            Else
               printMatrix(loopIndex, tempIndex) = covarianceMatrix(loopIndex, tempIndex)
            End If
         Next tempIndex
      Next loopIndex

      matPrint.BottomInfo1_1 = StringTable.ReadString(986382)
      matPrint.BottomInfo1_2 = StringTable.ReadString(295317)
      matPrint.BottomInfo1_3 = MessageTable(11) & StringTable.ReadString(566560) & Format(cronbachAlpha, StringTable.ReadString(917563))
      matPrint.BottomInfo1_4 = MessageTable(12) & StringTable.ReadString(566560) & Format(standardizedAlpha, StringTable.ReadString(917563))
      matPrint.BottomInfo1_5 = StringTable.ReadString(295317)
      If (matrixKind = 1) Then
         layout = MatrixPrintHelpers.Defaults.Center
      Else
         layout = MatrixPrintHelpers.Defaults.Left
      End If

      sectionEnd = 0
      ' The same name list serves as the row labels, the column labels and the third label
      ' argument, because the matrix is square over the items.
      Call AutoReportModule.FillMatrixTable(sectionEnd, matPrint, printMatrix, VariableNames, VariableNames, VariableNames, ChartOptions, layout)
   End Sub

   ''' <summary>
   ''' Writes section 13: one row per item plus a total row, with up to eight columns built from the
   ''' means, the scaled covariance matrix and the unscaled sums kept by ComputeStatistics.
   ''' Statistics that cannot be computed get the sentinel -1.7E+308 or an empty cell. The footer
   ''' shows raw alpha and the standardized alpha, which becomes the sentinel if an item's standard
   ''' deviation matched noValue.
   ''' </summary>
   Private Sub PrintReliability()
      Dim sectionStart As Integer
      Dim sectionEnd As Integer
      Call ChartHelpers.PollForCancel()
      sectionStart = 13
      sectionEnd = 13
      Call AutoReportModule.WriteSectionList(sectionStart, sectionEnd, sectionCount, sections)
      rowCount = numItems + 1
      itemTotal = 0.0#
      ' Variance of the total score is (Σ var + 2 Σ cov)/(n − 1). It uses the same sums as alpha,
      ' so pairs left out by the tolerance are left out here too.
      totalVariance = (sumVariances + sumCovariances) / (totalCount - 1.0#)
      needHeading = 1
      zeroStdDevFlag = 0

      ' The heading is written once, before the first row, and needHeading is then cleared.
      For itemIndex = 1 To rowCount
         If (needHeading = 1) Then
            Call ChartHelpers.PollForCancel()
            Call AutoReportModule.SetReportTitleOnly(MessageTable(13), 0, ChartOptions)
            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) & MessageTable(14), 0, "", 0, StringTable.ReadString(1150913) & MessageTable(15), 0, "", 0, "", 0, "", 0, MessageTable(16), 0, ChartOptions)
            Call AutoReportModule.ApplyRulerJustifications(rulers(4), ChartOptions)
            Call AutoReportModule.Invoke("", 0, "", 0, MessageTable(18), 0, MessageTable(9), 0, MessageTable(9), 0, MessageTable(21), 0, MessageTable(22), 0, MessageTable(26), 0, ChartOptions)
            Call AutoReportModule.Invoke(MessageTable(20), 0, MessageTable(17), 0, MessageTable(19), 0, MessageTable(17), 0, MessageTable(23), 0, MessageTable(24), 0, MessageTable(9), 0, MessageTable(25), 0, ChartOptions)
            needHeading = 0
         End If
         ' A fresh array for each row means cells not set on this row stay Nothing, such as the
         ' total row's columns 2, 3, 7 and 8.
         cells = New Object(8) {}
         If (itemIndex <= numItems) Then
            cells(1) = VariableNames(itemIndex)
         Else
            cells(1) = MessageTable(9)
         End If
         If (itemIndex <= numItems) Then
            cells(2) = ConfidenceRange(itemIndex)
            cells(3) = System.Math.Sqrt(System.Math.Abs(covarianceMatrix(itemIndex, itemIndex)))
            ' A standard deviation equal to noValue sets zeroStdDevFlag, which later swaps the
            ' standardized alpha in the footer for the sentinel.
            If cells(3) = noValue Then
               zeroStdDevFlag = 1
            End If
            ' Scale mean if this item is deleted: the sum of the other items' means.
            cells(4) = sumOfMeans - ConfidenceRange(itemIndex)
            ' Scale variance without item i is Var(T) − 2Σ(j≠i) cov(i,j) − var(i), and its square
            ' root is the scale's standard deviation without the item. With two items of variance
            ' 1 and covariance 0.5: 3 − 1 − 1 = 1.
            work = totalVariance
            For loopIndex = 1 To numItems
               varianceI = covarianceMatrix(loopIndex, itemIndex)
               If (loopIndex <> itemIndex) Then
                  work = work - varianceI - varianceI
               Else
                  work = work - varianceI
               End If
            Next loopIndex
            cells(5) = System.Math.Sqrt(System.Math.Abs(work))
            ' Alpha if item deleted needs at least 3 items, so that k − 1 ≥ 2. The scaled entries
            ' are multiplied back by n − 1 to remove item i from the unscaled sums, and alpha is
            ' then recomputed for k − 1 items.
            If (itemCount > 2.0#) Then
               reducedItemCount = itemCount - 1.0#
               varianceI = sumVariances - covarianceMatrix(itemIndex, itemIndex) * (totalCount - 1.0#)
               varianceJ = sumCovariances
               For loopIndex = 1 To numItems
                  If (loopIndex <> itemIndex) Then
                     varianceJ = varianceJ - 2.0# * covarianceMatrix(loopIndex, itemIndex) * (totalCount - 1.0#)
                  End If
               Next loopIndex
               cells(6) = ListSamples.FormatNumberValue(reducedItemCount / (reducedItemCount - 1.0#) * (1.0# - varianceI / (varianceI + varianceJ)), StringTable.ReadString(935199))
            End If
            ' Corrected item-total correlation: cov(i, T − i) = Σ(j≠i) cov(i,j), divided by
            ' sqrt(var i · Var(T − i)). A zero variance gives the sentinel, and a product not
            ' above tolerance gives 0.
            varianceI = covarianceMatrix(itemIndex, itemIndex)
            varianceJ = 0.0#
            For loopIndex = 1 To numItems
               If (loopIndex <> itemIndex) Then
                  varianceJ = varianceJ + covarianceMatrix(loopIndex, itemIndex)
               End If
            Next loopIndex
            If (varianceI = 0.0#) Then
               work = -1.7E+308
            Else
               work = System.Math.Abs(varianceI * (totalVariance - varianceJ - varianceJ - varianceI))
               If (work > zeroTolerance) Then
                  work = varianceJ / System.Math.Sqrt(work)
               Else
                  work = 0.0#
               End If
            End If
            cells(7) = ListSamples.FormatNumberValue(work, StringTable.ReadString(935199))
            ' Squared multiple correlation is 1 − 1/(var i · inverse diagonal i). The sentinel is
            ' used when the rounded weight total does not exceed the item count, or when the term
            ' is not above tolerance.
            If (CInt(totalCount) <= numItems) Then
               work = -1.7E+308
            ElseIf (inverseDiagonal(itemIndex) > zeroTolerance) Then
               work = 1.0# - 1.0# / inverseDiagonal(itemIndex)
            Else
               work = -1.7E+308
            End If
            cells(8) = ListSamples.FormatNumberValue(work, StringTable.ReadString(935199))
         Else
            ' Total row: the scale mean, its standard deviation, and alpha over all items computed
            ' the same way as cronbachAlpha.
            cells(4) = sumOfMeans
            cells(5) = System.Math.Sqrt(System.Math.Abs(totalVariance))
            If (itemCount > 1.0#) Then
               cells(6) = ListSamples.FormatNumberValue(itemCount / (itemCount - 1.0#) * (1.0# - sumVariances / (sumVariances + sumCovariances)), StringTable.ReadString(935199))
            End If
         End If
         Call AutoReportModule.AppendValues(cells(1), decimalFormat, cells(2), decimalFormat, cells(3), decimalFormat, cells(4), decimalFormat, cells(5), decimalFormat, cells(6), decimalFormat, cells(7), decimalFormat, cells(8), decimalFormat, ChartOptions, "", 0)
      Next itemIndex

      If (zeroStdDevFlag = 0) Then
         reportedAlpha = standardizedAlpha
      Else
         reportedAlpha = -1.7E+308
      End If
      Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(986382), 0, ChartOptions, 0)
      Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, ChartOptions, 0)
      Call AutoReportModule.AddBottomInfo1Parts(MessageTable(11), ListSamples.FormatNumberValue(cronbachAlpha, StringTable.ReadString(917563)), ChartOptions, 0)
      Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(861548), ListSamples.FormatNumberValue(reportedAlpha, StringTable.ReadString(917563)), ChartOptions, 0)
      Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, ChartOptions, 0)
      Call AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
   End Sub

   ''' <summary>
   ''' Writes the item-by-value table as weighted counts (tableKind 1, section 27) or as row
   ''' percentages (tableKind 2, section 28), in pages of ten value columns. For example, 23
   ''' distinct values give pages for values 1–10, 11–20 and 21–23. Pages after the first get a
   ''' suffix on the title and a different block style.
   ''' </summary>
   Private Sub PrintCountTable()
      Dim sectionStart As Integer
      Dim sectionEnd As Integer
      If (tableKind = 1) Then
         sectionStart = 27
         sectionEnd = 27
         Call AutoReportModule.WriteSectionList(sectionStart, sectionEnd, sectionCount, sections)
      Else
         sectionEnd = 28
         sectionStart = 28
         Call AutoReportModule.WriteSectionList(sectionEnd, sectionStart, sectionCount, sections)
      End If
      columnsPerPage = 10
      For valueIndex = 1 To uniqueCount Step columnsPerPage
         needHeading = 1
         firstColumn = valueIndex
         lastColumn = firstColumn + columnsPerPage - 1
         If (lastColumn > uniqueCount) Then lastColumn = uniqueCount
         ' Rows 1 to numItems are the items; the extra row reads countTable row 0, the column
         ' totals over all items.
         For rowIndex = 1 To numItems + 1
            If (needHeading = 1) Then
               Call ChartHelpers.PollForCancel()
               If (valueIndex = 1) Then
                  If (tableKind = 1) Then
                     Call AutoReportModule.SetReportTitleOnly(MessageTable(27), 0, ChartOptions)
                  Else
                     Call AutoReportModule.SetReportTitleOnly(MessageTable(28), 0, ChartOptions)
                  End If
               ElseIf (tableKind = 1) Then
                  Call AutoReportModule.SetReportTitleOnly(MessageTable(27) & StringTable.ReadString(295487), 0, ChartOptions)
               Else
                  Call AutoReportModule.SetReportTitleOnly(MessageTable(28) & StringTable.ReadString(295487), 0, ChartOptions)
               End If
               '   And the headings
               cells = New Object(columnsPerPage + 1) {}
               ' Column 1 holds the row label and the value headings fill columns 2 onward, so a
               ' full page uses cells 2 to 11 and a short last page leaves the rest empty.
               cells(1) = MessageTable(20)
               ResultContext = 1
               For headerIndex = firstColumn To lastColumn
                  ResultContext = ResultContext + 1
                  cells(ResultContext) = Format(sortedValues(headerIndex), StringTable.ReadString(946188))
               Next headerIndex
               Call AutoReportModule.InvokeWithArguments(cells(1), 0, cells(2), 0, cells(3), 0, cells(4), 0, cells(5), 0, cells(6), 0, cells(7), 0, cells(8), 0, cells(9), 0, cells(10), 0, cells(11), 0, ChartOptions)
               needHeading = 0
            End If
            cells = New Object(columnsPerPage + 1) {}
            If (rowIndex <= numItems) Then
               cells(1) = VariableNames(rowIndex)
               loopIndex = rowIndex
            Else
               cells(1) = MessageTable(9)
               loopIndex = 0
            End If
            ResultContext = 1
            For colIndex = firstColumn To lastColumn
               ResultContext = ResultContext + 1
               If (tableKind = 1) Then
                  If (loopIndex <= numItems) Then
                     cells(ResultContext) = ListSamples.FormatNumberValue(countTable(loopIndex, colIndex), StringTable.ReadString(946188))
                  Else
                     cells(ResultContext) = ListSamples.FormatNumberValue(countTable(0, colIndex), StringTable.ReadString(946188))
                  End If
               ElseIf (loopIndex <= numItems) Then
                  If (countTable(loopIndex, 0) > 0.0#) Then
                     cells(ResultContext) = ListSamples.FormatNumberValue(100.0# * countTable(loopIndex, colIndex) / countTable(loopIndex, 0), StringTable.ReadString(933700))
                  End If
               ElseIf (countTable(0, 0) > 0.0#) Then
                  cells(ResultContext) = ListSamples.FormatNumberValue(100.0# * countTable(0, colIndex) / countTable(0, 0), StringTable.ReadString(933700))
               End If
            Next colIndex
            Call AutoReportModule.AppendValues(cells(1), 0, cells(2), decimalFormat, cells(3), decimalFormat, cells(4), decimalFormat, cells(5), decimalFormat, cells(6), decimalFormat, cells(7), decimalFormat, cells(8), decimalFormat, cells(9), decimalFormat, cells(10), decimalFormat, cells(11), decimalFormat, ChartOptions, "", 0)
         Next rowIndex

         If (valueIndex = 1) Then
            Call AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
         Else
            Call AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.ResidualStyle, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
         End If
      Next valueIndex
   End Sub

   ''' <summary>
   ''' Writes section 29: one frequency table per item over the shared sorted value list, so values
   ''' seen only in other items appear with a count of 0. The columns are value, weighted count,
   ''' percent, cumulative percent and a text bar, and a final row gives the item's total weight.
   ''' </summary>
   Private Sub PrintItemDetail()
      Dim sectionStart As Integer
      Dim sectionEnd As Integer
      sectionStart = 29
      sectionEnd = 29
      Call AutoReportModule.WriteSectionList(sectionStart, sectionEnd, sectionCount, sections)
      Call ChartHelpers.PollForCancel()
      For loopIndex = 1 To numItems
         needHeading = 1
         cumulativeCount = 0.0#
         For valueIndex = 1 To uniqueCount
            If (needHeading = 1) Then
               Call AutoReportModule.SetReportTitleOnly(MessageTable(29) & StringTable.ReadString(50523) & VariableNames(loopIndex), 0, ChartOptions)
               Call AutoReportModule.ApplyRulerJustifications(rulers(7), ChartOptions)
               Call AutoReportModule.Invoke("", 0, "", 0, MessageTable(33), 0, MessageTable(34), 0, MessageTable(32), 0, ChartOptions)
               Call AutoReportModule.Invoke(MessageTable(30), 0, MessageTable(31), 0, MessageTable(32), 0, MessageTable(32), 0, MessageTable(35), 0, ChartOptions)
               needHeading = 0
            End If
            cells = New Object(5) {}
            cells(1) = ListSamples.FormatNumberValue(sortedValues(valueIndex), StringTable.ReadString(946188))
            cells(2) = ListSamples.FormatNumberValue(countTable(loopIndex, valueIndex), StringTable.ReadString(946188))
            cumulativeCount = cumulativeCount + countTable(loopIndex, valueIndex)
            ' Percent and cumulative percent are taken against the item's row total; with a zero
            ' total, those cells stay empty and the bar is empty.
            If (countTable(loopIndex, 0) > 0.0#) Then
               percentValue = 100.0# * countTable(loopIndex, valueIndex) / countTable(loopIndex, 0)
               cells(3) = ListSamples.FormatNumberValue(percentValue, StringTable.ReadString(933700))
               cells(4) = ListSamples.FormatNumberValue(100.0# * cumulativeCount / countTable(loopIndex, 0), StringTable.ReadString(933700))
            Else
               percentValue = 0.0#
            End If

            ' The bar gets one character per 1.5 percent, rounded by CInt, so 30% gives 20
            ' characters and 100% gives 67.
            barLength = CInt(percentValue / 1.5)
            If (barLength > 0) Then
               cells(5) = StringTable.ReadString(244252) & New String("I"c, barLength)
            Else
               cells(5) = StringTable.ReadString(244252)
            End If

            Call AutoReportModule.AppendValues(cells(1), 0, cells(2), decimalFormat, cells(3), decimalFormat, cells(4), decimalFormat, cells(5), 0, ChartOptions, "", 0)
         Next valueIndex
         Call AutoReportModule.AppendValues(MessageTable(9), 0, ListSamples.FormatNumberValue(countTable(loopIndex, 0), StringTable.ReadString(946188)), 0, ChartOptions, "", 0)
         Call AutoReportModule.ApplyKeepTogetherLayout(ChartOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
      Next loopIndex

      Call ChartHelpers.PollForCancel()

   End Sub

   ''' <summary>
   ''' Sets the page title, adds a notes line, then writes each requested table in a fixed order:
   ''' reliability, counts, percentages, item detail, correlation, covariance. tableKind and
   ''' matrixKind are set just before each shared writer is called, because those writers read them
   ''' as fields.
   ''' </summary>
   Private Sub PrintReports()

      ChartOptions.Ptt.Title = MessageTable(1)
      Call StyleMapper.AppendLine(NotesPanel.RichTextBox_Notes, MessageTable(10))
      GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
      If (showReliability <> 0) Then Call PrintReliability()
      If (showCountTable <> 0) Then
         tableKind = 1
         Call PrintCountTable()
      End If
      If (showPercentTable <> 0) Then
         tableKind = 2
         Call PrintCountTable()
      End If
      If (showItemDetail <> 0) Then Call PrintItemDetail()
      If (showCorrelationMatrix <> 0) Then
         matrixKind = 1
         Call PrintMatrixTable()
      End If
      If (showCovarianceMatrix <> 0) Then
         matrixKind = 2
         Call PrintMatrixTable()
      End If
   End Sub

   ''' <summary>
   ''' With a frequency variable, the first title line names it, using its slot after the items; the
   ''' second and third lines are cleared.
   ''' </summary>
   Private Sub SetPageTitles()

      GlobalSettings.CurrentSheetFormat.Anchored = 0
      ChartOptions.Ptt.Title = MessageTable(1)

      If (freqVarIndex > 0) Then
         ChartOptions.Ptt.Line1a = MessageTable(6)
         ChartOptions.Ptt.Line1b = VariableNames(numItems + 1)
      End If

      ChartOptions.Ptt.Line2a = ""
      ChartOptions.Ptt.Line2b = ""
      ChartOptions.Ptt.Line3a = ""
      ChartOptions.Ptt.Line3b = ""
   End Sub

   ''' <summary>
   ''' Fills the tab rulers used by the tables: ruler 4 for the reliability table, 5 for the
   ''' correlation matrix, 6 for the covariance matrix and 7 for the item detail. Each call passes
   ''' the tab count, then the tab positions, then further per-tab values.
   ''' </summary>
   Private Sub SetupRulers()

      '***** RULER 1 ADDED TO append to rulers(1) *****
      Call AutoReportModule.SetTabs(rulers(1), 7, 0.5, 1.75, 2.75, 3.75, 4.75, 5.75, 6.75, 0, 0, 0, 0, 0, 0, 0)

      '***** RULER 3 ADDED TO append to rulers(3) *****
      Call AutoReportModule.SetTabs(rulers(3), 4, 0.5, 1.5, 3.5, 7.45, 0.0, 0.0, 0.0, 0, 0, 0, 1, 0, 0, 0)

      '***** RULER 4 ADDED TO append to rulers(4) *****
      Call AutoReportModule.SetEightTabs(rulers(4), 8, 0.5, 1.5, 2.5, 3.5, 4.5, 6.0, 6.75, 7.45, 0, 0, 0, 0, 0, 1, 1, 1)

      '***** RULER 5 ADDED TO append to rulers(5) *****
      Call AutoReportModule.SetTabs(rulers(5), 7, 0.5, 2.5, 3.25, 4.0, 4.75, 5.5, 6.25, 0, 1, 1, 1, 1, 1, 1)

      '***** RULER 6 ADDED TO append to rulers(6) *****
      Call AutoReportModule.SetTabs(rulers(6), 7, 0.5, 1.75, 2.75, 3.75, 4.75, 5.75, 6.75, 0, 0, 0, 0, 0, 0, 0)

      '***** RULER 7 ADDED TO append to rulers(7) *****
      Call AutoReportModule.SetTabs(rulers(7), 5, 0.5, 1.75, 2.75, 3.75, 4.0, 0.0, 0.0, 0, 1, 1, 1, 0, 0, 0)

   End Sub

End Class
End Namespace
