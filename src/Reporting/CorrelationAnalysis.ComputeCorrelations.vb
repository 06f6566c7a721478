Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalysis

#Region " Correlations "

   '----------------------------------------------------------------------
   ' CORRELATION ANALYSIS
   '
   Private Sub ComputeCorrelations(ByRef n As RegressionUtilities.CorrMatType)
      '-----------------------------------------------------------------------
      ' Computes rank correlations for all pairs of variables.
      ' Note that if d.MissValDeletion is missing,
      ' only those observations with nonmissing values for BOTH variables
      ' are used for computing correlation and probabilites
      '-----------------------------------------------------------------------
      Dim RowV As Integer                       '# valid values for this row
      Dim Row As Integer                        'Row Index
      Dim Col As Integer                        'Column Index
      Dim Col2 As Integer                       'Second column index
      Dim Observation As Object()                     'Values of a variable
      Dim RowStatus As Integer()                      'Status of a row
      Dim X() As Values.ValueType               '2 Values for a variable
      Dim X1 As Double
      Dim X2 As Double                          'Actual values for the two variables
      Dim NumRowsUsed As Integer
      Dim CorVal As Double                      'Correlation of data
      Dim XXX(,) As Double                      'Coefficients used for partial correlations.
      Dim YYY(,) As Double                      'Coefficients used for partial correlations.
      Dim Y1(), Y2() As Double                     'Temporary storage for correlations
      Dim ROW1 As Integer
      Dim ROW2 As Integer
      Dim COL1 As Integer
      Dim ColIdx2 As Integer
      Dim P2 As Integer                         'First variable index for loop
      Dim P1 As Integer                         'Second variable index for loop
      Dim V1 As Integer
      Dim V2 As Integer                         'Index to Vars array

      StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(864685))

      ' Indexed from 1 to NumVars; row and column 0 are unused.
      n.NumObs = New Integer(n.NumVars, n.NumVars) {}                      '# observations between vars
      n.CorrS = New Double(n.MaxRIndex, n.MaxCIndex) {}                    '# correlations
      ReDim Observation(n.MaxColumnUsed)

      RowStatus = New Integer(n.RowStop) {}
      n.NumObsAll_S = 0

      '   Determine status of row
      '       - 0 if valid data on meaningful columns
      '      <>0 otherwise
      If (n.MissValDeletion = 0) Then                                     'then begin
         For Row = n.RowStart To n.RowStop

            'Get a row of data
            If FilterEvaluator.CanShowRow(Row, True) Then
               ProcDataHelpers.LoadRowValuesOrBlank(Row, n.NumVars, n.Vt, Observation, RowV)
               ' Any nonzero RowV becomes -1, and filtered-out rows also get -1. RowStatus 0
               ' therefore means the row is both visible and complete.
               If (RowV <> 0) Then
                  RowV = -1
               End If
            Else
               RowV = -1
            End If

            RowStatus(Row) = RowV
         Next Row
      End If

      '   Loop through all combinations of columns and find # obs and corr.
      ReDim X(2)
      For Col = 1 To n.NumVars

         'Setup for column pair summary
         X(1).VarNo = n.Vars(Col)                                       'first variable
         MatrixPrintHelpers.MapTriangularIndex(Col, Col, ROW1, COL1)     'RowView for variable pair
         n.CorrS(ROW1, COL1) = 1.0                                 'Correlation of variable with itself is one

         StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(984882) & Col & StringTable.ReadString(278327) & n.NumVars)
         For Col2 = Col To n.NumVars

            X(2).VarNo = n.Vars(Col2)                                   'second variable

            'Initialize observation count and sums
            NumRowsUsed = 0

            MatrixPrintHelpers.MapTriangularIndex(Col, Col2, ROW2, ColIdx2)
            ReDim Y1(n.RowStop), Y2(n.RowStop)

            For Row = n.RowStart To n.RowStop

               If FilterEvaluator.CanShowRow(Row, True) Then

                  ProcDataHelpers.LoadRowValuesOrBlank(Row, 2, X, Observation, RowV)
                  If (RowV = 0) Then

                     'Test the data for missing values.
                     X1 = Observation(n.Vars(Col))
                     X2 = Observation(n.Vars(Col2))
                     If n.MissValDeletion = 0 Then                     'then begin
                        ' With MissValDeletion = 0, a row missing any analysis variable is dropped
                        ' for every pair (listwise deletion). Otherwise each pair keeps every row
                        ' where both of its values are present.
                        If RowStatus(Row) <> 0 Then                           'then begin
                           X1 = -1.7E+308
                        End If                                  '   ek
                     End If                                    'ek

                     If X1 <> -1.7E+308 And X2 <> -1.7E+308 Then               'then begin

                        'Increment observation counter for this row
                        NumRowsUsed += 1
                        ' Y1 and Y2 are filled from index 1. Index 0 is unused, and only positions
                        ' 1 to NumRowsUsed are passed on.
                        Y1(NumRowsUsed) = X1
                        Y2(NumRowsUsed) = X2
                     End If                                     'ek
                  End If                                      ' ek
               End If                                       'ek
            Next Row

            'Save the observation count
            n.NumObs(Col, Col2) = NumRowsUsed
            ' The count matrix is kept symmetric.
            n.NumObs(Col2, Col) = NumRowsUsed

            'Store the largest number of observations
            If (n.NumObsAll_S < NumRowsUsed) Then                       'then begin
               n.NumObsAll_S = NumRowsUsed
            End If

            ' The diagonal keeps the 1 set above; only off-diagonal cells get a computed value.
            If Col <> Col2 Then
               ' A rank correlation needs at least two pairs; with fewer, 0 is stored. A 0 here
               ' can therefore mean either no relation or too few pairs, and NumObs tells them
               ' apart.
               If (NumRowsUsed > 1) Then
                  ComputeSpearmanCorrelation(NumRowsUsed, CorVal, Y1, Y2)
                  n.CorrS(ROW2, ColIdx2) = CorVal
               Else
                  'Flag undefined correlations
                  n.CorrS(ROW2, ColIdx2) = 0.0
               End If
            End If                                     'ek
         Next Col2
      Next Col

      'If they so indicated, then perform necessary partial correlations.
      If (n.NumParVars > 0) Then                              'then begin

         XXX = New Double(n.NumParVars, n.NumParVars) {}
         YYY = New Double(n.NumXVars, n.NumParVars) {}

         For P2 = 1 To n.NumParVars

            For P1 = 1 To n.NumParVars
               ' Control variables occupy positions NumXVars + 1 to NumXVars + NumParVars, after
               ' the analysis variables.
               V1 = P2 + n.NumXVars                                 'Real var # for parameter
               V2 = P1 + n.NumXVars
               MatrixPrintHelpers.MapTriangularIndex(V1, V2, COL1, ROW1)    'Row of storage
               XXX(P2, P1) = n.CorrS(COL1, ROW1)                  'Get correlation val
            Next P1
         Next P2

         For V1 = 1 To n.NumXVars
            For V2 = 1 To n.NumParVars
               Col = V2 + n.NumXVars                    'Real variable
               MatrixPrintHelpers.MapTriangularIndex(V1, Col, ROW2, ColIdx2)
               YYY(V1, V2) = n.CorrS(ROW2, ColIdx2)
            Next V2
         Next V1

         ComputePartialCorrelations(2, n)
      End If

      ' Only the NumXVars by NumXVars block of analysis variables is stored, so the controls are
      ' left out. The last argument is zero-based (Col2 - 1).
      If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Then                            'then begin

         StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(835668))
         For Col = 1 To n.NumXVars
            ' A progress note appears every ModVal columns. ModVal must be nonzero, because
            ' Integer Mod 0 throws DivideByZeroException.
            If ((Col Mod n.ModVal) = 0) Then
               StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(984995) & Col & StringTable.ReadString(278327) & n.NumXVars)
            End If

            For Col2 = 1 To n.NumXVars
               MatrixPrintHelpers.MapTriangularIndex(Col, Col2, ROW1, COL1)
               ProcDataHelpers.StoreDouble(n.CorrS(ROW1, COL1), Col, 2, Col2 - 1)
            Next Col2
         Next Col
      End If                                  'ek
   End Sub
   '----------------------------------------------------------------------
   Private Sub ComputeSpearmanCorrelation(ByRef N As Integer,
                                  ByRef R As Double,
                                  ByRef X As Double(),
                                  ByRef Y As Double())
      '-----------------------------------------------------------------------
      '+PURPOSE+
      ' Computes the rank correlation coefficient of X and Y.
      ' Tied values receive their average rank.
      '
      ' DESCRIPTION OF THE PARAMETERS
      ' INPUT
      '   N      - NUMBER OF PAIRS OF DATA VALUES
      '   X      - ARRAY OF 1ST VARIABLES
      '   Y      - ARRAY OF 2ND VARIABLES
      ' OUTPUT
      '   R      - CORRELATION COEFFICIENT
      '
      ' N, X AND Y MUST BE SET BY THE CALLING PROGRAM.

      ' ***********************************************************************
      '+VARIABLES+.
      Dim I As Integer                                 'A loop variable
      Dim J As Integer                                 'An index variable
      Dim K As Integer                                 'An array index
      Dim M As Integer                                 'Position of the Y value in sorted order
      Dim ISX(), ISY(), IRY() As Integer               'Sorting arrays
      Dim Ave As Double                                'The average of N, N+1, etc
      Dim SUMIJ As Integer                             'The sum of tied positions
      Dim TOT As Integer                               'Number of tied positions
      Dim SIJ As Double                                'Rank of the X value
      Dim SKLIJ As Double                              'Rank of the Y value
      Dim ARY1, ARY2 As Double                         'Values, then differences
      Dim SQDTA1 As Double                             'The sum of squared
      'differences from the mean ave
      Dim SQDTA2 As Double                             'The sum of squared
      'differences from the mean ave
      Dim PROD As Double                               'The sum of products of
      'differences from the mean ave

      ' ***********************************************************************
      '+CODE+
      '	INITIALIZE DATA
      ReDim ISX(N), ISY(N), IRY(N)

      '	CONVERT X(I)'S TO BE RANKED IN ISX
      ArraySorter.ArgSortDoubles(N, X, ISX)

      '	CONVERT Y(I)'S TO BE RANKED IN ISY
      ArraySorter.ArgSortDoubles(N, Y, ISY)

      'POSITION OF EACH Y VALUE IN IRY
      Dim SortDirection As Integer = 0
      ArraySorter.ArgSortInts(SortDirection, N, ISY, IRY)

      SQDTA1 = 0
      SQDTA2 = 0
      PROD = 0
      ' Ave is the mean rank, which tie averaging leaves unchanged. For N = 4 it is 2.5.
      Ave = (N + 1.0) / 2.0

      For I = 1 To N
         J = ISX(I)
         ARY2 = Y(J)
         ARY1 = X(J)
         SUMIJ = I
         TOT = 1
         For K = I - 1 To 1 Step -1
            ' Ties use exact Double equality, so values that differ only by rounding get separate
            ' ranks.
            If X(ISX(K)) <> ARY1 Then Exit For
            SUMIJ = SUMIJ + K
            TOT = TOT + 1
         Next K
         For K = I + 1 To N
            If X(ISX(K)) <> ARY1 Then Exit For
            SUMIJ = SUMIJ + K
            TOT = TOT + 1
         Next K
         ' In Visual Basic, / on two Integers gives a Double, so a half rank such as 2.5 is kept.
         SIJ = SUMIJ / TOT

         'ADJUSTMENT FOR TIES IN Y
         M = IRY(J)
         SUMIJ = M
         TOT = 1
         For K = M - 1 To 1 Step -1
            If Y(ISY(K)) <> ARY2 Then Exit For
            SUMIJ = SUMIJ + K
            TOT = TOT + 1
         Next K
         For K = M + 1 To N
            If Y(ISY(K)) <> ARY2 Then Exit For
            SUMIJ = SUMIJ + K
            TOT = TOT + 1
         Next K
         SKLIJ = SUMIJ / TOT

         ARY1 = SIJ - Ave
         ARY2 = SKLIJ - Ave
         SQDTA1 += ARY1 * ARY1
         SQDTA2 += ARY2 * ARY2
         PROD += ARY1 * ARY2
      Next I

      '   CALCULATE STATISTICS.
      If Math.Abs(SQDTA2 * SQDTA1) >= 0.000001 Then 'R = PROD/(SQRT(SQDTA1*SQDTA2))
         R = PROD / Math.Sqrt(SQDTA1 * SQDTA2)
      Else
         R = 0
      End If

   End Sub
   '----------------------------------------------------------------------


   Private Sub ComputePearsonCorrelations(ByRef n As RegressionUtilities.CorrMatType)
      Dim s As Double
      Dim i As Integer
      Dim i2 As Integer
      Dim j As Integer
      Dim j2 As Integer
      Dim Row As Integer

      Dim STD1(,) As Double
      Dim STD2(,) As Double
      Dim STD3(,) As Double
      Dim STD4(,) As Double

      Dim N1, N3, N4 As Double

      Dim SX1 As Double
      Dim SX2 As Double
      Dim SST1 As Double
      Dim SST2 As Double
      Dim SSPT As Double
      Dim CorVal As Double
      Dim CorR As Double

      n.NumObs = New Integer(n.NumVars, n.NumVars) {}
      STD1 = New Double(n.MaxRIndex, n.MaxCIndex) {}
      STD2 = New Double(n.MaxRIndex, n.MaxCIndex) {}
      STD3 = New Double(n.MaxRIndex, n.MaxCIndex) {}
      STD4 = New Double(n.MaxRIndex, n.MaxCIndex) {}
      n.CorrP = New Double(n.MaxRIndex, n.MaxCIndex) {}
      n.CorrD = New Double(n.MaxRIndex, n.MaxCIndex) {}

      Dim Observation As Object()
      ReDim Observation(n.MaxColumnUsed)

      '   Compute the means and store in cor.  N stores number of observations.
      Dim RowV As Integer
      StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(985034))
      For Row = n.RowStart To n.RowStop

         ' ModVal must be nonzero here as well, because Integer Mod 0 throws
         ' DivideByZeroException.
         If Row Mod n.ModVal = 0 Then
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(985059) & Row & StringTable.ReadString(278327) & n.RowStop)
         End If

         'get a row of values
         If FilterEvaluator.CanShowRow(Row, True) Then

            'convert the row into the xy values
            ProcDataHelpers.LoadRowValuesOrBlank(Row, n.NumVars, n.Vt, Observation, RowV)

            'mark missing values
            Dim MissArray As Integer()
            MissArray = New Integer(n.NumVars) {}
            If RowV <> 0 Then
               For i = 1 To n.NumVars
                  'see if we are now missing
                  If Observation(n.Vars(i)) = -1.7E+308 Then
                     MissArray(i) = 1
                  End If
               Next i
            End If

            For i = 1 To n.NumVars
               For j = i To n.NumVars
                  Dim AddRow As Integer
                  AddRow = 1
                  ' Value 1 keeps a row for a pair when both of its values are present (pairwise
                  ' deletion). Any other value uses the row only if the whole row loaded without a
                  ' missing value (RowV = 0).
                  If n.MissValDeletion = 1 Then
                     If (MissArray(i) + MissArray(j)) = 0 Then
                        AddRow = 0
                     End If
                  Else
                     AddRow = RowV
                  End If
                  If AddRow = 0 Then
                     MatrixPrintHelpers.MapTriangularIndex(j, i, i2, j2)
                     STD1(i2, j2) += Observation(n.Vars(i))
                     STD2(i2, j2) += Observation(n.Vars(j))
                     n.NumObs(i, j) += 1
                     n.NumObs(j, i) = n.NumObs(i, j)
                  End If
               Next j
            Next i
         End If
      Next Row

      StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(985098))
      For i = 1 To n.NumVars
         For j = i To n.NumVars
            MatrixPrintHelpers.MapTriangularIndex(j, i, i2, j2)
            If (n.NumObs(i, j) > 0) Then
               ' A pair with no observations keeps zero means and is not divided.
               STD1(i2, j2) /= n.NumObs(i, j)
               STD2(i2, j2) /= n.NumObs(i, j)
            End If
         Next j
      Next i
      '   Compute the sums of squares and crossproducts of the differences from the means.
      StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(985127))

      'get the differnce between the data and the mean
      For Row = n.RowStart To n.RowStop

         If Row Mod n.ModVal = 0 Then
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(985158) & Row & StringTable.ReadString(278327) & n.RowStop)
         End If

         'get a row of values
         If FilterEvaluator.CanShowRow(Row, True) Then

            'convert the row into the xy values
            ProcDataHelpers.LoadRowValuesOrBlank(Row, n.NumVars, n.Vt, Observation, RowV)

            'mark missing values
            Dim MissArray As Integer()
            MissArray = New Integer(n.NumVars) {}
            If RowV <> 0 Then
               For i = 1 To n.NumVars
                  'see if we are now missing
                  If Observation(n.Vars(i)) = -1.7E+308 Then
                     MissArray(i) = 1
                  End If
               Next i
            End If

            For i = 1 To n.NumVars
               For j = i To n.NumVars
                  Dim AddRow As Integer
                  AddRow = 1
                  If n.MissValDeletion = 1 Then
                     If (MissArray(i) + MissArray(j)) = 0 Then
                        AddRow = 0
                     End If
                  Else
                     AddRow = RowV
                  End If
                  If AddRow = 0 Then
                     MatrixPrintHelpers.MapTriangularIndex(j, i, i2, j2)
                     ' Deviations are taken from the pair's own first-pass means, so both passes
                     ' must select the same rows for a pair. Otherwise the means and the sums of
                     ' squares would come from different observations.
                     SX1 = Observation(n.Vars(i)) - STD1(i2, j2)
                     SX2 = Observation(n.Vars(j)) - STD2(i2, j2)
                     STD3(i2, j2) += SX1 * SX1
                     STD4(i2, j2) += SX2 * SX2
                     n.CorrP(i2, j2) += SX1 * SX2
                  End If
               Next j
            Next i
         End If
      Next Row

      StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(864620))
      N1 = 0.0
      N3 = 0.0
      N4 = 0.0
      '   Compute the correlations
      For i = 1 To n.NumVars
         For j = i To n.NumVars
            MatrixPrintHelpers.MapTriangularIndex(j, i, i2, j2)
            SST1 = STD3(i2, j2)
            SST2 = STD4(i2, j2)
            SSPT = SST1 * SST2
            CorVal = n.CorrP(i2, j2)
            ' Only pairs whose product of sums of squares exceeds GlobalSettings.ChartScale are
            ' turned into correlations and counted in N1, N3 and N4.
            If SSPT > GlobalSettings.ChartScale Then
               CorR = CorVal / Math.Sqrt(SSPT)
               ' N4 sums each variable's sum of squares. N3 sums the cross products of both halves
               ' of the symmetric matrix. N1 sums every entry of the full correlation matrix,
               ' counting the diagonal once and each off-diagonal pair twice.
               If j = i Then
                  N4 = N4 + CorVal
                  N1 = N1 + CorR
               Else
                  N3 = N3 + CorVal + CorVal
                  N1 = N1 + CorR + CorR
               End If
               n.CorrP(i2, j2) = CorR
            End If
         Next j
      Next i

      ChartHelpers.PollForCancel()
      s = n.NumVars
      If N1 <> 0 Then
         ' Standardized alpha is s/(s-1) * (1 - s/N1), taken over all NumVars variables. Example:
         ' three variables with every off-diagonal r = 0.5 give N1 = 3 + 6*0.5 = 6 and alpha = 1.5
         ' * (1 - 3/6) = 0.75. With NumVars = 1, s - 1 is 0, and Double arithmetic yields a
         ' non-finite value instead of throwing.
         n.StdCronbachsAlpha = (s / (s - 1)) * (1 - (s / N1))
         n.CronbachsAlpha = (s / (s - 1)) * (1 - (N4 / (N4 + N3)))
      End If

      'Conditional correlations
      If n.NumParVars > 0 Then
         StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(985271))
         Dim XXX(,) As Double
         Dim Y1(,) As Double
         ReDim XXX(n.NumParVars, n.NumParVars)
         ReDim Y1(n.NumXVars, n.NumParVars)
         Dim i1 As Integer
         Dim i3 As Integer
         Dim j1 As Integer


         For j = 1 To n.NumParVars
            For i = 1 To n.NumParVars
               i1 = j + n.NumXVars
               i3 = i + n.NumXVars
               MatrixPrintHelpers.MapTriangularIndex(i1, i3, j2, i2)
               XXX(j, i) = n.CorrP(j2, i2)
            Next i
         Next j

         For i = 1 To n.NumXVars
            For j = 1 To n.NumParVars
               j1 = j + n.NumXVars
               MatrixPrintHelpers.MapTriangularIndex(n.NumXVars, j1, i2, j2)
               Y1(i, j) = n.CorrP(i2, j2)
            Next j
         Next i
         ComputePartialCorrelations(1, n)
      End If

      If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then
         StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(835668))
         For i = 1 To n.NumXVars
            If ((i Mod n.ModVal) = 0) Then
               StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(984995) & i & StringTable.ReadString(278327) & n.NumXVars)
            End If

            For j = 1 To n.NumXVars
               MatrixPrintHelpers.MapTriangularIndex(i, j, j2, i2)
               ProcDataHelpers.StoreDouble(n.CorrP(j2, i2), i, 1, j - 1)
            Next j
         Next i
      End If

   End Sub
   '----------------------------------------------------------------------


   Private Sub ComputePartialCorrelations(ByVal ICORT As Integer, ByRef n As RegressionUtilities.CorrMatType)
      '--------------------------------------------------------------------------
      '   This subroutine does the necessary computations to evaluate the
      ' partial correlation coefficients which are put into the arrays CorrP
      ' and CorrS
      '
      ' INPUT:
      ' ICORT=1 for computation of partial correlations from CorrP
      '      =2 for computations using CorrS
      '--------------------------------------------------------------------------
      Dim i1 As Integer
      Dim n7 As Integer
      Dim i As Integer
      Dim j As Integer
      Dim i5 As Integer
      Dim i8 As Integer
      Dim j7 As Integer
      Dim j5 As Integer
      Dim i6 As Integer
      Dim j8 As Integer
      Dim i7 As Integer
      Dim i9 As Integer
      Dim h7 As Integer
      Dim h9 As Integer
      Dim g9 As Integer
      Dim ca, cb, cc, cd, ce, cf As Double

      ' Control variables are removed one at a time, from the last to the first. Pass i1 applies
      ' r(i,j.k) = (r(i,j) - r(i,k) r(j,k)) / Sqrt((1 - r(i,k)^2)(1 - r(j,k)^2)), with k =
      ' NumXVars + i1, to every pair among the analysis variables and the controls before k. The
      ' next pass therefore works on correlations from which the later controls are already
      ' removed.
      For i1 = n.NumParVars To 1 Step -1                      'loop over PARAMETER VARIABLES
         n7 = n.NumXVars + i1 - 1
         ChartHelpers.PollForCancel()

         For i = 1 To n7                                       'all col > previous variable
            MatrixPrintHelpers.MapTriangularIndex(i, i1, i8, j7)
            ' Cells are overwritten in place. Neither i nor j ever exceeds n7, which is below the
            ' control position k, so the r(i,k) and r(j,k) cells read here are not written during
            ' this pass.
            For j = i To n7                                     'actual variable (j)
               MatrixPrintHelpers.MapTriangularIndex(j, i, j5, i6)        'row = j
               MatrixPrintHelpers.MapTriangularIndex(j, i1, j8, i7)
               If n.NumObs(i, j) > 0 Then
                  If n.NumObs(j, i1 + n.NumXVars) > 0 Then
                     If n.NumObs(i, i1 + n.NumXVars) > 0 Then
                        i5 = i1 + n.NumXVars
                        MatrixPrintHelpers.MapTriangularIndex(j, i5, i9, h7)
                        i5 = i1 + n.NumXVars
                        MatrixPrintHelpers.MapTriangularIndex(i5, i, h9, g9)
                        If ICORT = 1 Then
                           ca = n.CorrP(j5, i6)
                           cc = n.CorrP(i9, h7)
                           cd = n.CorrP(h9, g9)
                        Else
                           ca = n.CorrS(j5, i6)
                           cc = n.CorrS(i9, h7)
                           cd = n.CorrS(h9, g9)
                        End If
                        ' Example: r(i,j) = 0.5, r(j,k) = 0.4 and r(i,k) = 0.6 give (0.5 - 0.24) /
                        ' Sqrt(0.84 * 0.64) = 0.26 / 0.733, about 0.355.
                        cb = ca - cc * cd
                        ce = 1 - cc * cc
                        cf = 1 - cd * cd
                        cf = ce * cf
                        ' A control whose correlation with either variable is +1 or -1 makes the
                        ' denominator 0, and that pair's partial correlation is then stored as 0.
                        If cf > GlobalSettings.ChartScale Then
                           cf = Math.Sqrt(cf)
                           cb = cb / cf
                        Else
                           cb = 0.0                            'Arbitrary set to zero
                        End If
                        If ICORT = 1 Then                       'Store partial correlation
                           n.CorrP(j5, i6) = cb
                        Else                                      'storing partial CorrS
                           n.CorrS(j5, i6) = cb
                        End If
                     End If
                  End If
               End If
            Next j
         Next i
      Next i1                           'end loop for Control variables
   End Sub
   '----------------------------------------------------------------------
#End Region

End Class
End Namespace
