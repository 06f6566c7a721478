Namespace Reporting

''' <summary>
''' The numeric steps of the principal-components and factor report (ZENDEZO.PrincipalComponentReport,
''' procedures 53 and 48): the covariance or correlation estimate from the data rows or from a
''' matrix typed into the sheet, its Cholesky check, the eigen decomposition, the component count,
''' the loadings and their rotation, the score coefficients and the component scores. Each step
''' hands the matrix work on to MatrixPrintHelpers and MatrixOps.
''' Options.Code 1 analyses correlations and 0 covariances; Options.Mode follows it, so that the
''' scores standardise the data (Mode 1) or keep raw units.
''' </summary>
Friend Module ClusterAnalysis

    ''' <summary>
    ''' Reads the rows that pass the filter, keeps those without missing values (Status 0) and
    ''' estimates the means, standard deviations and covariance matrix (XMatrix, Index x Index).
    ''' With Options.Count set and a positive Options.Tolerance the estimate is made robust: for
    ''' Options.Group passes each row is weighted by 1, or by Tolerance / d when its Mahalanobis
    ''' distance d exceeds Tolerance, and its last weight is kept in Proportion. TableType 1: fewer
    ''' than two usable rows.
    ''' </summary>
    Public Sub RunIterativeEstimation(ByRef Options As GroupSequentialModule.DendrogramContext,
                                      ByRef TableType As Integer,
                                      ByRef CaseIndexes() As Integer,
                                      ByRef OrderIndex() As Integer,
                                      ByRef Data() As Object,
                                      ByRef XMatrix(,) As Double,
                                      ByRef SecondaryMatrix(,) As Double,
                                      ByRef CoefficientMatrix(,) As Double,
                                      ByRef TotalsVector() As Double,
                                      ByRef RankIndexes() As Integer,
                                      ByRef ObsValues() As Double,
                                      ByRef SquaredValues() As Double,
                                      ByRef MeanVector() As Double,
                                      ByRef StdErrors() As Double,
                                      ByRef RecordArray() As Calculation.PlotRecord,
                                      ByRef TitleLabels() As String,
                                      ByRef ValueDefinitions() As Values.ValueType,
                                      ByRef ReportPanel As ZENDEZO.PanelFrm)

        Dim p As Integer = Options.Index
        Dim rowCount As Integer = ProcDataHelpers.GetNonEmptyRowCount()
        Dim row, i, j, k, pass As Integer
        Dim missing As Integer
        Dim rows(,) As Double

        TableType = 0
        Options.InputError = 0
        Options.ComputeError = 0
        Options.ProportionAvailable = 0
        Options.Mode = Options.Code

        ReDim Data(Options.Sample)
        ReDim ObsValues(p)
        ReDim RecordArray(rowCount)
        ReDim CaseIndexes(rowCount)
        ReDim rows(rowCount, p)

        ' CaseIndexes(k) is the record of the k-th complete row.
        Options.Order = 0
        Options.Kind = 0
        For row = 1 To rowCount
            If row Mod 1000 = 0 Then ChartHelpers.PollForCancel()
            If FilterEvaluator.CanShowRow(row, True) Then
                ProcDataHelpers.LoadRowValuesOrBlank(row, p, ValueDefinitions, Data, missing)
                If missing = 0 Then
                    Options.Order += 1
                    Options.Kind += 1
                    With RecordArray(Options.Order)
                        .LabelText = row
                        .Status = 0
                        .Proportion = 1.0#
                    End With
                    CaseIndexes(Options.Kind) = Options.Order
                    For j = 1 To p
                        rows(Options.Kind, j) = CDbl(Data(ValueDefinitions(j).VarNo))
                    Next j
                End If
            End If
        Next row
        ReDim Preserve RecordArray(Options.Order)

        If Options.Kind < 2 Then
            TableType = 1
            Exit Sub
        End If

        ReDim SquaredValues(Options.Kind)
        For k = 1 To Options.Kind
            SquaredValues(k) = 1.0#
        Next k
        Call WeightedCovariance(p, Options.Kind, rows, SquaredValues, MeanVector, XMatrix)

        If Options.Count <> 0 And Options.Tolerance > 0 Then
            Options.ProportionAvailable = 1
            Dim inverse(,) As Double
            Dim determinant, distance As Double
            Dim deviations(p) As Double
            For pass = 1 To Options.Group
                ChartHelpers.PollForCancel()
                inverse = CType(XMatrix.Clone(), Double(,))
                Call MatrixPrintHelpers.InvertWithDeterminant(inverse, p, determinant, GlobalSettings.PlotScale)
                If determinant < GlobalSettings.PlotScale Then
                    ' The weighted estimate turned singular: the last estimate stays.
                    Options.ComputeError = 1
                    Exit For
                End If
                For k = 1 To Options.Kind
                    For i = 1 To p
                        deviations(i) = rows(k, i) - MeanVector(i)
                    Next i
                    distance = 0.0#
                    For i = 1 To p
                        For j = 1 To p
                            distance += deviations(i) * inverse(i, j) * deviations(j)
                        Next j
                    Next i
                    distance = Math.Sqrt(Math.Max(distance, 0.0#))
                    If distance > Options.Tolerance Then
                        SquaredValues(k) = Options.Tolerance / distance
                    Else
                        SquaredValues(k) = 1.0#
                    End If
                Next k
                Call WeightedCovariance(p, Options.Kind, rows, SquaredValues, MeanVector, XMatrix)
            Next pass
            For k = 1 To Options.Kind
                RecordArray(CaseIndexes(k)).Proportion = SquaredValues(k)
            Next k
        End If

        ReDim StdErrors(p)
        For i = 1 To p
            StdErrors(i) = Math.Sqrt(Math.Max(XMatrix(i, i), 0.0#))
        Next i

    End Sub

    ''' <summary>
    ''' Weighted means and covariance matrix of rows 1..n (columns 1..p); the divisor is the sum
    ''' of the weights less 1, so unit weights give the usual n - 1.
    ''' </summary>
    Private Sub WeightedCovariance(ByVal p As Integer, ByVal n As Integer, ByRef rows(,) As Double, ByRef weights() As Double,
                                   ByRef means() As Double, ByRef covariance(,) As Double)
        Dim i, j, k As Integer
        Dim total As Double = 0.0#
        ReDim means(p)
        ReDim covariance(p, p)
        For k = 1 To n
            total += weights(k)
            For i = 1 To p
                means(i) += weights(k) * rows(k, i)
            Next i
        Next k
        For i = 1 To p
            means(i) /= total
        Next i
        For k = 1 To n
            For i = 1 To p
                For j = 1 To i
                    covariance(i, j) += weights(k) * (rows(k, i) - means(i)) * (rows(k, j) - means(j))
                Next j
            Next i
        Next k
        For i = 1 To p
            For j = 1 To i
                covariance(i, j) /= (total - 1.0#)
                covariance(j, i) = covariance(i, j)
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Reads a correlation or covariance matrix typed into the sheet: row i of variable j holds
    ''' element (i, j). There are no data rows, so the per-row report is off (InputError 1), the
    ''' means are 0 and the standard deviations are the roots of the diagonal. TableType 1: a cell
    ''' is missing or there are fewer rows than variables; 2: the matrix is not symmetric; 3: a
    ''' diagonal element is not positive.
    ''' </summary>
    Public Sub BuildCorrelationMatrix(ByRef Options As GroupSequentialModule.DendrogramContext,
                                      ByRef TableType As Integer,
                                      ByRef XMatrix(,) As Double,
                                      ByRef SecondaryMatrix(,) As Double,
                                      ByRef CoefficientMatrix(,) As Double,
                                      ByRef MeanVector() As Double,
                                      ByRef StdErrors() As Double,
                                      ByRef ObsValues() As Double,
                                      ByRef Data() As Object,
                                      ByRef ValueDefinitions() As Values.ValueType)

        Dim p As Integer = Options.Index
        Dim i, j As Integer
        Dim missing As Integer

        TableType = 0
        Options.InputError = 1
        Options.ComputeError = 0
        Options.ProportionAvailable = 0
        Options.Mode = Options.Code
        Options.Order = 0

        ReDim Data(Options.Sample)
        ReDim ObsValues(p)
        ReDim XMatrix(p, p)
        ReDim MeanVector(p)
        ReDim StdErrors(p)

        If ProcDataHelpers.GetNonEmptyRowCount() < p Then
            TableType = 1
            Exit Sub
        End If
        For i = 1 To p
            ProcDataHelpers.LoadRowValuesOrBlank(i, p, ValueDefinitions, Data, missing)
            If missing <> 0 Then
                TableType = 1
                Exit Sub
            End If
            For j = 1 To p
                XMatrix(i, j) = CDbl(Data(ValueDefinitions(j).VarNo))
            Next j
        Next i

        For i = 1 To p
            If XMatrix(i, i) <= 0.0# Then
                TableType = 3
                Exit Sub
            End If
            StdErrors(i) = Math.Sqrt(XMatrix(i, i))
        Next i
        For i = 2 To p
            For j = 1 To i - 1
                If Math.Abs(XMatrix(i, j) - XMatrix(j, i)) > 0.000001 * StdErrors(i) * StdErrors(j) Then
                    TableType = 2
                    Exit Sub
                End If
            Next j
        Next i

    End Sub

    ''' <summary>
    ''' Turns the covariance estimate in XMatrix into the matrix analysed (correlations when
    ''' Options.Code is 1), which ValueMatrix (reported) and CoefficientMatrix (kept for the later
    ''' steps) receive as well, and checks it through a Cholesky factor (MatrixOps). TableType k
    ''' (1 to Index): variable k has no variance or depends linearly on the variables before it;
    ''' -1: no variables or a value that is not a number.
    ''' </summary>
    Public Sub ComputeCholeskyFactor(ByRef Options As GroupSequentialModule.DendrogramContext,
                                     ByRef TableType As Integer,
                                     ByRef XMatrix(,) As Double,
                                     ByRef CoefficientMatrix(,) As Double,
                                     ByRef ValueMatrix(,) As Double)

        Dim p As Integer = Options.Index
        Dim i, j As Integer
        Dim factor(,) As Double
        Dim errorCode As Integer

        TableType = 0
        If p < 1 Then
            TableType = -1
            Exit Sub
        End If

        For i = 1 To p
            If Not (XMatrix(i, i) > GlobalSettings.PlotScale) Then
                TableType = If(Double.IsNaN(XMatrix(i, i)), -1, i)
                Exit Sub
            End If
        Next i
        For i = 1 To p
            For j = 1 To p
                If Double.IsNaN(XMatrix(i, j)) OrElse Double.IsInfinity(XMatrix(i, j)) Then
                    TableType = -1
                    Exit Sub
                End If
            Next j
        Next i

        If Options.Code = 1 Then
            Dim scales(p) As Double
            For i = 1 To p
                scales(i) = Math.Sqrt(XMatrix(i, i))
            Next i
            For i = 1 To p
                For j = 1 To p
                    XMatrix(i, j) = XMatrix(i, j) / (scales(i) * scales(j))
                Next j
                XMatrix(i, i) = 1.0#
            Next i
        End If

        ValueMatrix = CType(XMatrix.Clone(), Double(,))
        CoefficientMatrix = CType(XMatrix.Clone(), Double(,))

        ' The factor keeps a pivot that falls below the threshold as 0; the first such pivot names
        ' the variable.
        factor = CType(XMatrix.Clone(), Double(,))
        Call MatrixOps.CholeskyDecompose(factor, p, errorCode)
        If errorCode <> 0 Then
            TableType = 1
            Exit Sub
        End If
        For i = 1 To p
            If factor(i, i) <= 0.0# Then
                TableType = i
                Exit Sub
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Eigen decomposition of the matrix analysed (MatrixPrintHelpers.EigenDecomposition):
    ''' eigenvalues in descending order into Weights, eigenvectors in the columns of
    ''' SecondaryMatrix. In the factor mode (Stages 1) XMatrix still holds the communalities of the
    ''' last iteration on its diagonal, so the loadings are those of the converged extraction.
    ''' TableType -1: no variables or a result that is not a number.
    ''' </summary>
    Public Sub InitializeCovarianceMatrices(ByRef Options As GroupSequentialModule.DendrogramContext,
                                            ByRef TableType As Integer,
                                            ByRef ObservedCounts() As Double,
                                            ByRef ObsValues() As Double,
                                            ByRef XMatrix(,) As Double,
                                            ByRef SecondaryMatrix(,) As Double,
                                            ByRef Weights() As Double,
                                            ByRef ParamMatrixB(,) As Double)

        Dim p As Integer = Options.Index
        Dim i As Integer

        TableType = 0
        If p < 1 Then
            TableType = -1
            Exit Sub
        End If

        ReDim Weights(p)
        ReDim SecondaryMatrix(p, p)
        Call MatrixPrintHelpers.EigenDecomposition(p, 1, XMatrix, Weights, SecondaryMatrix)

        For i = 1 To p
            If Double.IsNaN(Weights(i)) OrElse Double.IsInfinity(Weights(i)) Then
                TableType = -1
                Exit Sub
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Sets Options.ColumnCount, the number of components kept: Category 0 takes Threshold as the
    ''' number, 1 keeps the eigenvalues at or above Threshold, 2 keeps the fewest components whose
    ''' eigenvalues reach Threshold percent of the total. TableType 1: no component kept; 2: the
    ''' eigenvalues do not sum to a positive total; 3: more components than positive eigenvalues.
    ''' </summary>
    Public Sub SelectComponentCount(ByRef Options As GroupSequentialModule.DendrogramContext,
                                    ByRef TableType As Integer,
                                    ByRef Weights() As Double)

        Dim p As Integer = Options.Index
        Dim k, positive As Integer
        Dim total, running As Double

        TableType = 0
        total = 0.0#
        positive = 0
        For k = 1 To p
            total += Weights(k)
            If Weights(k) > GlobalSettings.PlotScale Then positive += 1
        Next k

        Select Case Options.Category
            Case 0
                Options.ColumnCount = CInt(Options.Threshold)
            Case 1
                Options.ColumnCount = 0
                For k = 1 To p
                    If Weights(k) >= Options.Threshold Then Options.ColumnCount = k
                Next k
            Case 2
                If total <= 0.0# Then
                    TableType = 2
                    Exit Sub
                End If
                running = 0.0#
                Options.ColumnCount = p
                For k = 1 To p
                    running += Weights(k)
                    If 100.0# * running / total >= Options.Threshold Then
                        Options.ColumnCount = k
                        Exit For
                    End If
                Next k
        End Select

        If Options.ColumnCount > p Then Options.ColumnCount = p
        If Options.ColumnCount < 1 Then
            TableType = 1
        ElseIf Options.ColumnCount > positive Then
            TableType = 3
        End If

    End Sub

    ''' <summary>
    ''' Loadings of the kept components: MatrixA unrotated (eigenvector times the root of its
    ''' eigenvalue), MatrixC rotated when Options.Flag asks for it (1 varimax, 2 quartimax) and
    ''' else a copy of MatrixA. ColumnScores gets each variable's communality, ExpectedValues each
    ''' component's variance after rotation, and XMatrix the rotated loadings that the loading plot
    ''' reads.
    ''' </summary>
    Public Sub ComputeCorrelationMatrices(ByRef Options As GroupSequentialModule.DendrogramContext,
                                          ByRef Weights() As Double,
                                          ByRef ColumnScores() As Double,
                                          ByRef StdErrors() As Double,
                                          ByRef XMatrix(,) As Double,
                                          ByRef SecondaryMatrix(,) As Double,
                                          ByRef CoefficientMatrix(,) As Double,
                                          ByRef MatrixA(,) As Double,
                                          ByRef MatrixC(,) As Double,
                                          ByRef ExpectedValues() As Double)

        Dim p As Integer = Options.Index
        Dim m As Integer = Options.ColumnCount
        Dim i, k As Integer

        ReDim MatrixA(p, m)
        For k = 1 To m
            For i = 1 To p
                MatrixA(i, k) = SecondaryMatrix(i, k) * Math.Sqrt(Math.Max(Weights(k), 0.0#))
            Next i
        Next k

        MatrixC = CType(MatrixA.Clone(), Double(,))
        Select Case Options.Flag
            Case 1
                Call RotateLoadings(p, m, 1.0#, MatrixC)
            Case 2
                Call RotateLoadings(p, m, 0.0#, MatrixC)
        End Select

        ReDim ColumnScores(p)
        ReDim ExpectedValues(m)
        For i = 1 To p
            For k = 1 To m
                ColumnScores(i) += MatrixC(i, k) * MatrixC(i, k)
                ExpectedValues(k) += MatrixC(i, k) * MatrixC(i, k)
            Next k
        Next i

        XMatrix = CType(MatrixC.Clone(), Double(,))

    End Sub

    ''' <summary>
    ''' Orthomax rotation of the loadings, pair of columns by pair of columns, on rows normalised by
    ''' their communality (gamma 1 varimax, 0 quartimax), until no angle exceeds 1e-6 or 100
    ''' sweeps.
    ''' </summary>
    Private Sub RotateLoadings(ByVal p As Integer, ByVal m As Integer, ByVal gamma As Double, ByRef loadings(,) As Double)
        Dim h(p) As Double
        Dim i, j, k, sweep As Integer
        Dim u, v, a, b, c, d, num, den, angle, cosA, sinA, x, y As Double
        Dim largest As Double

        If m < 2 Then Exit Sub
        For i = 1 To p
            For k = 1 To m
                h(i) += loadings(i, k) * loadings(i, k)
            Next k
            h(i) = Math.Sqrt(h(i))
            If h(i) > 0.0# Then
                For k = 1 To m
                    loadings(i, k) /= h(i)
                Next k
            End If
        Next i

        For sweep = 1 To 100
            ChartHelpers.PollForCancel()
            largest = 0.0#
            For j = 1 To m - 1
                For k = j + 1 To m
                    a = 0.0# : b = 0.0# : c = 0.0# : d = 0.0#
                    For i = 1 To p
                        x = loadings(i, j) : y = loadings(i, k)
                        u = x * x - y * y
                        v = 2.0# * x * y
                        a += u : b += v
                        c += u * u - v * v : d += 2.0# * u * v
                    Next i
                    num = d - gamma * 2.0# * a * b / p
                    den = c - gamma * (a * a - b * b) / p
                    angle = Math.Atan2(num, den) / 4.0#
                    If Math.Abs(angle) > largest Then largest = Math.Abs(angle)
                    cosA = Math.Cos(angle) : sinA = Math.Sin(angle)
                    For i = 1 To p
                        x = loadings(i, j) : y = loadings(i, k)
                        loadings(i, j) = x * cosA + y * sinA
                        loadings(i, k) = -x * sinA + y * cosA
                    Next i
                Next k
            Next j
            If largest < 0.000001 Then Exit For
        Next sweep

        For i = 1 To p
            For k = 1 To m
                loadings(i, k) *= h(i)
            Next k
        Next i
    End Sub

    ''' <summary>
    ''' Score coefficients. The analysed matrix (CoefficientMatrix) is inverted
    ''' (MatrixPrintHelpers.InvertWithDeterminant) and ParamMatrixB = inverse x MatrixC, the
    ''' regression coefficients of the kept components. CoefficientMatrix then becomes the full
    ''' Index x Index scoring matrix: those columns for the kept components, and eigenvector over
    ''' the root of its eigenvalue for the others, so that the squared scores add up to the
    ''' Mahalanobis distance.
    ''' </summary>
    Public Sub InvertMatrix(ByRef Options As GroupSequentialModule.DendrogramContext,
                            ByRef Weights() As Double,
                            ByRef ParamMatrixB(,) As Double,
                            ByRef XMatrix(,) As Double,
                            ByRef SecondaryMatrix(,) As Double,
                            ByRef CoefficientMatrix(,) As Double,
                            ByRef MatrixA(,) As Double,
                            ByRef MatrixC(,) As Double)

        Dim p As Integer = Options.Index
        Dim m As Integer = Options.ColumnCount
        Dim i, j, k As Integer
        Dim determinant As Double
        Dim inverse(,) As Double = CType(CoefficientMatrix.Clone(), Double(,))

        Call MatrixPrintHelpers.InvertWithDeterminant(inverse, p, determinant, GlobalSettings.PlotScale)

        ReDim ParamMatrixB(p, m)
        For i = 1 To p
            For k = 1 To m
                For j = 1 To p
                    ParamMatrixB(i, k) += inverse(i, j) * MatrixC(j, k)
                Next j
            Next k
        Next i

        ReDim CoefficientMatrix(p, p)
        For k = 1 To p
            For i = 1 To p
                If k <= m Then
                    CoefficientMatrix(i, k) = ParamMatrixB(i, k)
                ElseIf Weights(k) > GlobalSettings.PlotScale Then
                    CoefficientMatrix(i, k) = SecondaryMatrix(i, k) / Math.Sqrt(Weights(k))
                End If
            Next i
        Next k

    End Sub

    ''' <summary>
    ''' Heat maps of the analysed correlation matrix, one for each kind ticked on the panel (dimSign:
    ''' 1 the correlations, 2 their magnitudes, 3 their squares; check boxes 141, 142 and 144 with their
    ''' plot settings in 145/146, 148/149 and 176/177). The panel block is the correlation procedure's
    ''' heat-map block moved up by 100 (the same controls and strings), so its slots are mapped onto the
    ''' dendrogram panel as CorrelationAnalysis.MapPanelObjects maps that procedure's, and the work is
    ''' handed on to CorrelationAnalysis.WriteHeatMap: LoadDendrogramSettings, DendrogramHelpers.PopulateDendrogramParameters
    ''' (clustering and drawing) and CorrelationAnalysis.WriteDendrogram, as DendrogramReportBuilder writes
    ''' a double dendrogram. The matrix is symmetric, so only the row dendrogram's tables are written.
    ''' </summary>
    Public Sub WriteHeatMapReport(ByRef numDimSign As Integer,
                                  ByRef dimSign() As Integer,
                                  ByRef objs() As Reporting2.PanelObjType,
                                  ByRef count As Integer,
                                  ByRef labels() As String,
                                  ByRef matrix(,) As Double,
                                  ByRef report As Reporting2.HeType,
                                  ByRef panelForm As ZENDEZO.PanelFrm)

        Dim checkSlots() As Integer = {0, 141, 142, 144}
        Dim plotSlots() As Integer = {0, 145, 148, 176}
        Dim sharedSlots(,) As Integer = {{16, 116}, {18, 12}, {19, 119}, {20, 120}, {21, 121}, {22, 122}, {23, 123},
                                         {30, 131}, {40, 140}, {43, 43}, {56, 47}, {79, 179}}
        Dim corrMat As RegressionUtilities.CorrMatType
        Dim titles(43) As String
        Dim record, position, i, j, s, kind As Integer

        ' The correlations in the packed lower triangle that LoadDendrogramSettings reads.
        corrMat.NumXVars = count
        ReDim corrMat.Collab(count)
        MatrixPrintHelpers.MapTriangularIndex(count, count, record, position)
        ReDim corrMat.CorrP(record, 32001)
        For i = 1 To count
            corrMat.Collab(i) = labels(i)
            For j = 1 To i
                MatrixPrintHelpers.MapTriangularIndex(i, j, record, position)
                corrMat.CorrP(record, position) = matrix(i, j)
            Next j
        Next i

        For s = 1 To numDimSign
            kind = dimSign(s)
            Dim panel(104) As Reporting2.PanelObjType
            For i = 0 To sharedSlots.GetUpperBound(0)
                panel(sharedSlots(i, 0)) = CType(ChartHelpers.DeepCloneObject(objs(sharedSlots(i, 1))), Reporting2.PanelObjType)
            Next i
            panel(2) = CType(ChartHelpers.DeepCloneObject(objs(checkSlots(kind))), Reporting2.PanelObjType)
            panel(2).V(0) = kind - 1
            panel(41) = CType(ChartHelpers.DeepCloneObject(objs(checkSlots(kind))), Reporting2.PanelObjType)
            panel(45) = CType(ChartHelpers.DeepCloneObject(objs(plotSlots(kind))), Reporting2.PanelObjType)
            panel(46) = CType(ChartHelpers.DeepCloneObject(objs(plotSlots(kind) + 1)), Reporting2.PanelObjType)

            CorrelationAnalysis.WriteHeatMap(1, panel, corrMat, titles, report, panelForm)
        Next s

    End Sub

    ''' <summary>
    ''' Score of one row on component ColumnIndex: the row's deviations from the means, divided
    ''' by the standard deviations when correlations were analysed (Options.Mode 1), weighted by
    ''' column ColumnIndex of the scoring matrix.
    ''' </summary>
    Public Function ComputeWeightedDifference(ByRef Options As GroupSequentialModule.DendrogramContext,
                                              ByRef ColumnIndex As Integer,
                                              ByRef ObsValues() As Double,
                                              ByRef MeanVector() As Double,
                                              ByRef StdErrors() As Double,
                                              ByRef CoefficientMatrix(,) As Double) As Double
        Dim i As Integer
        Dim deviation As Double
        Dim score As Double = 0.0#
        For i = 1 To Options.Index
            deviation = ObsValues(i) - MeanVector(i)
            If Options.Mode = 1 Then deviation /= StdErrors(i)
            score += deviation * CoefficientMatrix(i, ColumnIndex)
        Next i
        Return score
    End Function

End Module
End Namespace
