' Builds the text report for a hierarchical clustering of variables and prepares the data it
' clusters. LoadDendrogramSettings copies panel choices and a correlation matrix into the first
' dendrogram and cluster-data records. It turns each off-diagonal correlation into a similarity
' cell that holds the raw value, its absolute value or its square. The section argument picks what
' WriteDendrogram writes: 1 the shared title block, 2 the rows in each cluster, 3 a linkage table
' with a text bar, and 4 original against fitted distance for each pair of rows. Sections 3 and 4
' set TitleCheck to 1 so their heading is written just before the first row and the flag is then
' cleared.
Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalysis

   ''' <summary>
   ''' Writes one part of the dendrogram report into report, chosen by section; section 0 writes
   ''' nothing. section is ByRef but is not assigned here, and reportOption is only passed on to the
   ''' recursive call for section 1.
   ''' </summary>
   Friend Shared Sub WriteDendrogram(ByRef section As Integer, ByVal reportOption As Integer, ByVal titles() As String, ByRef dendro As AnalysisModels.DblDendro1Type, ByRef report As Reporting2.HeType)
      Dim values() As Object
      Dim noteText As String
      Dim clusterIds() As Integer
      Dim lastSlot As Integer, found As Integer, row As Integer, k As Integer, slot As Integer, cluster As Integer, rowNum As Integer
      Dim rowLabel As String
      Dim maxDist As Double
      Dim link As Integer, linkIndex As Integer, firstRow As Integer
      Dim origDist As Double, fitDist As Double
      Dim secondRow As Integer, matCol As Integer, matRow As Integer
      Dim pctChange As Double
      Select Case section
         Case 0
            Exit Sub
         Case 1
            ChartHelpers.PollForCancel()
            AutoReportModule.SetReportTitleOnly(titles(22), 0, report)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(833459), 0, dendro.LinkTypeName, 0, report, 3)
            noteText = StringTable.ReadString(972157)
            AutoReportModule.Invoke(StringTable.ReadString(147442), 0, noteText, 0, report)
            ' Clearing TitleCheck marks the heading as written; section 2 sets the flag to 1 and
            ' then calls back here, so the flag ends cleared.
            dendro.TitleCheck = 0
         Case 2
            AutoReportModule.WriteSectionList(22, 22, dendro.SectionCount, dendro.SectionList)
            dendro.TitleCheck = 1
            ' clusterIds holds up to NumClusters + 1 distinct cluster numbers in slots 0 to
            ' NumClusters, in the order they first appear among the rows.
            ReDim clusterIds(dendro.NumClusters)
            lastSlot = 0
            clusterIds(lastSlot) = dendro.Clusters(1) 'Set 1st element of UnList to the first cluster Number
            For row = 2 To dendro.ClusterInfo.NumRows
               found = 0
               For k = 0 To lastSlot
                  If clusterIds(k) = dendro.Clusters(row) Then
                     found = 1
                     Exit For
                  End If
               Next k
               ' A row's cluster number is added only if it is not yet in clusterIds. Once every
               ' slot is full, lastSlot is held at NumClusters and any further new number is not
               ' stored, so rows carrying it are not listed below.
               If found = 0 Then
                  lastSlot = lastSlot + 1
                  If lastSlot <= dendro.NumClusters Then
                     clusterIds(lastSlot) = dendro.Clusters(row)
                  Else
                     lastSlot = dendro.NumClusters
                  End If
               End If
            Next row
            ' Swaps a cluster number of 0 into the last filled slot so its rows come after the
            ' other clusters. Example: Clusters 3, 0, 3, 5 with NumClusters 2 give slots 3, 0, 5
            ' and after the swap 3, 5, 0. Rows with 3 then print as cluster 1, rows with 5 as
            ' cluster 2, and rows with 0 under the text label of the last slot.
            For slot = 0 To lastSlot
               If clusterIds(slot) = 0 Then
                  clusterIds(slot) = clusterIds(lastSlot)
                  clusterIds(lastSlot) = 0
                  Exit For
               End If
            Next slot
            ' Writes the title block through section 1 after the section list; this also clears
            ' TitleCheck.
            WriteDendrogram(1, reportOption, titles, dendro, report)
            ' Slots below NumClusters are labelled by their 1-based position, and the last slot
            ' gets a text label instead.
            For cluster = 0 To dendro.NumClusters
               values = New Object(2) {}
               If cluster < dendro.NumClusters Then
                  values(1) = cluster + 1
               Else
                  values(1) = StringTable.ReadString(167297)
               End If
               values(2) = ""
               ' Labels of the rows in this cluster are joined with a separator string.
               For rowNum = 1 To dendro.ClusterInfo.NumRows
                  If clusterIds(cluster) = dendro.Clusters(rowNum) Then
                     rowLabel = dendro.RowLabIn(rowNum)
                     If Len(values(2)) = 0 Then
                        values(2) = rowLabel
                     Else
                        values(2) = values(2) & StringTable.ReadString(193492) & rowLabel
                     End If
                     ' Once the joined text passes 80 characters it is written as a line and both
                     ' cells are cleared, so a long cluster continues on further lines with a
                     ' blank cluster label.
                     If Len(values(2)) > 80 Then
                        AutoReportModule.AppendValues(values(1), 0, StringTable.ReadString(984754) & values(2), 0, report, "", 0)
                        values(1) = ""
                        values(2) = ""
                     End If
                  End If
               Next rowNum
               ' Writes whatever text remains; a slot that matched no rows writes nothing.
               If Len(values(2)) > 0 Then
                  AutoReportModule.AppendValues(values(1), 0, StringTable.ReadString(984754) & values(2), 0, report, "", 0)
               End If
            Next cluster
            AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
         Case 3
            AutoReportModule.WriteSectionList(31, 31, dendro.SectionCount, dendro.SectionList)
            dendro.TitleCheck = 1
            ' The distance of the last link is the scale for the bar column, so that link gets a
            ' bar of 30 characters.
            maxDist = dendro.Dist(dendro.NumLinks)
            ' Only the first MaxLinkClusters passes write a row, and linkIndex counts down from
            ' NumLinks, so the table shows the last links first. Example: NumLinks 10 and
            ' MaxLinkClusters 3 give links 10, 9 and 8.
            For link = 1 To dendro.NumLinks
               If link <= dendro.MaxLinkClusters Then
                  linkIndex = dendro.NumLinks - link + 1
                  If dendro.TitleCheck = 1 Then
                     ChartHelpers.PollForCancel()
                     AutoReportModule.SetReportTitleOnly(titles(31), 0, report)
                     AutoReportModule.AppendFormattedNumber(StringTable.ReadString(833459), 0, dendro.LinkTypeName, 0, report, 3)
                     AutoReportModule.Invoke("", 0, StringTable.ReadString(132686), 0, StringTable.ReadString(833857), 0, StringTable.ReadString(833857), 0, "", 0, report)
                     AutoReportModule.Invoke(StringTable.ReadString(833848), 0, StringTable.ReadString(153911), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(83361), 0, "", 0, report)
                     dendro.TitleCheck = 0
                  End If
                  values = New Object(5) {}
                  values(1) = linkIndex
                  values(2) = link
                  values(3) = ListSamples.FormatNumberValue(dendro.Dist(linkIndex), StringTable.ReadString(917582))
                  ' Bar length is the distance as a share of maxDist times 30, rounded by CInt to
                  ' the nearest integer with ties going to even: 2.5 over 10 gives 7.5 and a bar
                  ' of 8. A result of 0 leaves only the prefix text, and when maxDist is not
                  ' positive the bar cell stays empty.
                  If maxDist > 0 Then
                     dendro.JIndex = CInt(dendro.Dist(linkIndex) / maxDist * 30)
                     If dendro.JIndex > 0 Then
                        values(4) = StringTable.ReadString(244252) & New String("I"c, dendro.JIndex)
                     Else
                        values(4) = StringTable.ReadString(244252)
                     End If
                  End If
                  AutoReportModule.AppendValues(values(1), 0, values(2), 0, values(3), dendro.DoubleMode, values(4), 0, report, "", 0)
               End If
            Next
            ' Footer lines give Corr, Delta5 and Delta10 in the same number format as the
            ' distances, with one text line written both before and after them.
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(972208), 0, report, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, report, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(833887), 0, ListSamples.FormatNumberValue(dendro.Corr, StringTable.ReadString(917582)), dendro.DoubleMode, report, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(833932), 0, ListSamples.FormatNumberValue(dendro.Delta5, StringTable.ReadString(917582)), dendro.DoubleMode, report, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(833953), 0, ListSamples.FormatNumberValue(dendro.Delta10, StringTable.ReadString(917582)), dendro.DoubleMode, report, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, report, 0)
            AutoReportModule.SetColumnJustificationAt(3, MatrixPrintHelpers.Defaults.Center, report)
            AutoReportModule.SetDefaultColumnSpacing(3, report)
            AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
         Case 4
            AutoReportModule.WriteSectionList(43, 43, dendro.SectionCount, dendro.SectionList)
            dendro.TitleCheck = 1
            ' QStatistic is reset to 0 here, so the pairwise table is written only when MaxItems
            ' is above 0.
            dendro.QStatistic = 0
            If dendro.QStatistic < dendro.MaxItems Then
               ' Visits each unordered pair of rows once, with firstRow before secondRow. With
               ' fewer than two rows no pair is written, but the layout calls below still run.
               For firstRow = 1 To dendro.ClusterInfo.NumRows - 1
                  For secondRow = firstRow + 1 To dendro.ClusterInfo.NumRows
                     If dendro.TitleCheck = 1 Then
                        ChartHelpers.PollForCancel()
                        AutoReportModule.SetReportTitleOnly(titles(43), 0, report)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(833459), 0, dendro.LinkTypeName, 0, report, 3)
                        AutoReportModule.Invoke(StringTable.ReadString(488219), 0, StringTable.ReadString(834007), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(163423), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(830375), 0, report)
                        AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(525881), 0, StringTable.ReadString(833857), 0, StringTable.ReadString(833857), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(834020), 0, report)
                        dendro.TitleCheck = 0
                     End If
                     values = New Object(6) {}
                     values(1) = dendro.RowNo(firstRow)
                     values(2) = dendro.RowNo(secondRow)
                     ' RowMatrix and ClusterMatrix give the pair's cell in the distance matrices.
                     ' DistMatHold is read as the original distance and DistMat as the fitted one.
                     matRow = dendro.RowMatrix(firstRow, secondRow)
                     matCol = dendro.ClusterMatrix(firstRow, secondRow)
                     origDist = dendro.DistMatHold(matRow, matCol)
                     fitDist = dendro.DistMat(matRow, matCol)
                     values(3) = ListSamples.FormatNumberValue(origDist, StringTable.ReadString(917582))
                     values(4) = ListSamples.FormatNumberValue(fitDist, StringTable.ReadString(917582))
                     values(5) = ListSamples.FormatNumberValue(origDist - fitDist, StringTable.ReadString(917582))
                     ' Percent change is relative to the original distance: 4 and 3 give a
                     ' difference of 1 and 25 percent. A zero original distance reports 0 instead
                     ' of dividing by zero.
                     If origDist <> 0 Then
                        pctChange = 100 * (origDist - fitDist) / origDist
                     Else
                        pctChange = 0
                     End If
                     values(6) = ListSamples.FormatNumberValue(pctChange, StringTable.ReadString(933700))
                     AutoReportModule.AppendValues(values(1), dendro.DoubleMode, values(2), dendro.DoubleMode, values(3), dendro.DoubleMode, values(4), dendro.DoubleMode, values(5), dendro.DoubleMode, values(6), dendro.DoubleMode, report, "", 0)
                  Next secondRow
                  AutoReportModule.AppendRow(report)
               Next firstRow
               AutoReportModule.SetColumnJustificationAt(2, MatrixPrintHelpers.Defaults.Left, report)
               AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
            End If
      End Select
   End Sub

   ''' <summary>
   ''' Fills dendro(0) and clusters(0) from panel settings and corrMat. clusters(0).Cells becomes a
   ''' square 1-based similarity matrix over the variables, with matching row and column headings.
   ''' </summary>
   Friend Shared Sub LoadDendrogramSettings(ByVal corrType As Integer, ByVal panel() As Reporting2.PanelObjType, ByVal corrMat As RegressionUtilities.CorrMatType, ByRef dendro() As AnalysisModels.DblDendro1Type, ByRef clusters() As AnalysisModels.ClusterData, ByRef report As Reporting2.HeType, ByRef panelForm As ZENDEZO.PanelFrm)
      dendro(0).NumVars = corrMat.NumXVars
      clusters(0).ColTotal = corrMat.NumXVars
      clusters(0).RowTotal = corrMat.NumXVars
      dendro(0).NumRows = corrMat.NumXVars
      ' Arrays get NumXVars + 1 entries per dimension and are used from index 1.
      ReDim clusters(0).ColHeads(clusters(0).ColTotal), clusters(0).RowHeads(clusters(0).ColTotal), clusters(0).Cells(clusters(0).ColTotal, clusters(0).ColTotal)
      Dim corrMatrix As AnalysisModels.CorrMatrixType
      Dim parseStatus As Integer, rowVar As Integer, colVar As Integer, corrCol As Integer, corrRow As Integer
      Dim corrValue As Double

      With dendro(0)
         .NumVars = corrMat.NumXVars
         ' Fewer than two variables are rejected by raising error 33000 with a message from the
         ' string table.
         If .NumVars < 2 Then
            Err.Description = StringTable.ReadString(984775)
            Err.Raise(33000)
         End If
         ListSamples.LoadDefaultSizes(.VariableNames, 0)
         ' A panel value of 1 maps to DoubleMode 0 and any other value maps to 2. WriteDendrogram
         ' passes DoubleMode as the format argument of its numeric cells.
         .DoubleMode = panel(18).V(0)
         If .DoubleMode = 1 Then
            .DoubleMode = 0
         Else
            .DoubleMode = 2
         End If
         SpecialFunctions.ParseItemLimit(panel(43).V(0), .MaxItems, parseStatus)
         ' MaxLinkClusters caps how many linkage rows section 3 writes, while MaxItems, parsed
         ' from panel 43, gates section 4.
         .MaxLinkClusters = CInt(SpecialFunctions.ToDouble2(panel(56).V(0)))
         .ShowTrunk = 0
         .ShowClusters = panel(19).V(0)
         .ShowLinkages = panel(20).V(0)
         .ShowDistances = panel(40).V(0)
         .ShowDendrogram = panel(41).V(0)
         ' Adding 1 turns the panel choice into the diagonal case used below. Case 0 leaves Cells
         ' untouched on the diagonal, case 1 stores -1.7E+308 (the value also treated as missing
         ' off the diagonal), and case 2 stores 1. Corr gets 1 on the diagonal in all three cases.
         .MatrixDiagonal = panel(79).V(0) + 1
      End With
      With corrMatrix
         .CorrTransformation = panel(2).V(0)
         .NumCols = corrMat.NumXVars
         ReDim .Corr(.NumCols, .NumCols), .Labels(.NumCols)
         For rowVar = 1 To .NumCols
            .Labels(rowVar) = corrMat.Collab(rowVar)
            clusters(0).ColHeads(rowVar) = .Labels(rowVar)
            clusters(0).RowHeads(rowVar) = .Labels(rowVar)
            For colVar = 1 To .NumCols
               ' MapTriangularIndex converts the pair into the indices used to read CorrP or
               ' CorrS.
               MatrixPrintHelpers.MapTriangularIndex(colVar, rowVar, corrRow, corrCol)
               If colVar = rowVar Then
                  Select Case dendro(0).MatrixDiagonal
                     Case 0
                        .Corr(rowVar, colVar) = 1
                     Case 1
                        .Corr(rowVar, colVar) = 1
                        clusters(0).Cells(rowVar, colVar) = -1.7E+308
                     Case 2
                        .Corr(rowVar, colVar) = 1
                        clusters(0).Cells(rowVar, colVar) = 1
                  End Select
               Else
                  ' Correlation types 1 to 3 read CorrP and types 4 to 6 read CorrS.
                  Select Case corrType
                     Case 1, 2, 3
                        corrValue = corrMat.CorrP(corrRow, corrCol)
                     Case 4, 5, 6
                        corrValue = corrMat.CorrS(corrRow, corrCol)
                  End Select
                  .Corr(rowVar, colVar) = corrValue
                  ' A value of -1.7E+308 is kept in Corr but leaves its Cells entry unset.
                  ' Otherwise the transformation stores the raw value, its absolute value or its
                  ' square, so -0.6 becomes -0.6, 0.6 or 0.36.
                  If corrValue <> -1.7E+308 Then
                     Select Case .CorrTransformation
                        Case 0
                           clusters(0).Cells(rowVar, colVar) = corrValue
                        Case 1
                           clusters(0).Cells(rowVar, colVar) = Math.Abs(corrValue)
                        Case 2
                           clusters(0).Cells(rowVar, colVar) = corrValue * corrValue
                     End Select
                  End If
               End If
            Next colVar
         Next
      End With

   End Sub

End Class
End Namespace
