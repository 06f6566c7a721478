' Builds design rows for the two submodels held in Reg.Mdl(0) and Reg.Mdl(1), fits the combined
' model, and sends report labels, per-row estimates and a covariance matrix to the current
' procedure data storage. MergeSummaryRows fills the UpperBounds arrays of both record sets from
' each row's raw values. FitModel can first refit with each Mdl(0) term left out to record
' log-likelihoods, then fits the full model and prepares the storage labels.
' WriteObservationOutput later reads the fitted results back out of FirstGroupRecords,
' SecondGroupRecords and SubModelType.HessInv. Errors pass between steps through Reg.FormError,
' and each step stops once it is non-empty.
#Region "Imports"
Imports Reporting
#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class ZIPcode


#Region "ZIP Subs and Functions"
   '============================================================================================================================
   Private Sub InvertSubMatrix(n As Integer, Matrix(,) As Double, ByRef InvMatrix(,) As Double)
      'This subroutine computes the inverse of the upper-left n x n part of a matrix
      Dim dMatrix(,), det, Small As Double
      Dim i, j As Integer

      ' The inversion works on a 1-based copy, so the caller's Matrix keeps its values and only
      ' the n x n corner is read.
      ReDim dMatrix(n, n)
      For i = 1 To n
         For j = 1 To n
            dMatrix(i, j) = Matrix(i, j)
         Next j
      Next i
      Small = GlobalSettings.ChartScale
      MatrixPrintHelpers.InvertWithDeterminant(dMatrix, n, det, Small)

      ' InvMatrix is reallocated on each call, so any earlier contents are discarded, not merged.
      ReDim InvMatrix(n, n)
      For i = 1 To n
         For j = 1 To n
            InvMatrix(i, j) = dMatrix(i, j)
         Next j
      Next i
   End Sub
   '============================================================================================================================
   Private Sub MergeSummaryRows(ByRef Reg As ZIPRegSumType, ByRef Row1() As ObservationRecord, ByRef Row2() As ObservationRecord)
      'This subroutine computes X values

      Dim i, j, k, l As Integer
      Dim X, Y As Double
      Dim k1 As Integer

      ' If either submodel has no X columns, no row of either record array gets new UpperBounds.
      If Reg.Mdl(0).NumXs = 0 Then Exit Sub
      If Reg.Mdl(1).NumXs = 0 Then Exit Sub

      'Compute conditional design matrix values
      For i = 1 To Reg.Mdl(0).NumRows.Total
         ' Both record arrays are walked with the same index i up to Mdl(0).NumRows.Total, so Row2
         ' must hold at least that many rows.
         ReDim Row1(i).UpperBounds(Reg.Mdl(0).NumXs)

         ' Nrows and Nobs are added to, not set, so the caller must zero them before calling or
         ' they count rows twice.
         Reg.Mdl(0).Nrows = Reg.Mdl(0).Nrows + 1
         Reg.Mdl(0).Nobs = Reg.Mdl(0).Nobs + Row1(i).Target

         'Loop through all x variables
         k = 0
         ' k counts only active design columns. UpperBounds is sized for every X, but only the
         ' first k slots are filled, in active order.
         For j = 1 To Reg.Mdl(0).NumXs
            With Reg.Mdl(0).df(j)
               If .Active = 1 Then
                  k = k + 1
                  ' A term with no variables is a constant column, which gives the intercept its
                  ' value of 1.
                  If .NumVars = 0 Then
                     Row1(i).UpperBounds(k) = 1
                  Else
                     'Loop through variables in this cross term
                     For l = 1 To .NumVars
                        ' Each cross term is the product of its variables. For example, a
                        ' covariate at 3.0 times a categorical contrast of 0.5 gives X = 1.5.
                        k1 = .VarId(l)

                        'Check if variable is a covariate
                        If Reg.Mdl(0).Vars(k1).NumLevels <= 1 Then
                           If l = 1 Then
                              ' Covariate values sit in LowerBounds shifted by Intercept, so with
                              ' an intercept, variable 2 is read from slot 3.
                              X = Row1(i).LowerBounds(k1 + Reg.Mdl(0).Intercept)
                           Else
                              X = X * Row1(i).LowerBounds(k1 + Reg.Mdl(0).Intercept)
                           End If
                        Else
                           'This is a conditional model categorical variable
                           Y = Reg.Mdl(0).Vars(k1).Contrast(.Lvl(l), Row1(i).SampleSizes(k1 - Reg.Mdl(0).NumNXVars))
                           If l = 1 Then
                              X = Y
                           Else
                              X = X * Y
                           End If
                        End If

                     Next l
                     Row1(i).UpperBounds(k) = X
                  End If
               End If
            End With
         Next j

         ' The count submodel repeats the same column construction on Row2, using Mdl(1)'s terms,
         ' variables and offsets.
         ReDim Row2(i).UpperBounds(Reg.Mdl(1).NumXs)

         'Compute count design matrix values
         Reg.Mdl(1).Nrows = Reg.Mdl(1).Nrows + 1
         Reg.Mdl(1).Nobs = Reg.Mdl(1).Nobs + Row2(i).Target

         'Loop through all x variables
         k = 0
         For j = 1 To Reg.Mdl(1).NumXs
            With Reg.Mdl(1).df(j)
               If .Active = 1 Then
                  k = k + 1
                  If .NumVars = 0 Then
                     Row2(i).UpperBounds(k) = 1
                  Else
                     'Loop through variables in this cross term
                     For l = 1 To .NumVars
                        k1 = .VarId(l)

                        'Check if variable is a covariate
                        If Reg.Mdl(1).Vars(k1).NumLevels <= 1 Then
                           If l = 1 Then
                              X = Row2(i).LowerBounds(k1 + Reg.Mdl(1).Intercept)
                           Else
                              X = X * Row2(i).LowerBounds(k1 + Reg.Mdl(1).Intercept)
                           End If
                        Else
                           'This is a count model categorical variable
                           Y = Reg.Mdl(1).Vars(k1).Contrast(.Lvl(l), Row2(i).SampleSizes(k1 - Reg.Mdl(1).NumNXVars))
                           If l = 1 Then
                              X = Y
                           Else
                              X = X * Y
                           End If
                        End If

                     Next l
                     Row2(i).UpperBounds(k) = X
                  End If
               End If
            End With
         Next j
      Next i
   End Sub
   '============================================================================================================================
   Private Sub FitModel(ByRef Reg As ZIPRegSumType, ByRef SubModelType As ZIPSubModelType)
      Dim i, k, XN As Integer

      'Initialize various sums
      SubModelType.NumActiveXs = Reg.Mdl(0).NumXs + Reg.Mdl(1).NumXs

      'Initialize the model by marking all covariates as disabled
      ReDim Reg.Status(SubModelType.NumActiveXs)

      ' When LineIndex is nonzero, each Mdl(0) term is refitted out of the model. With Intercept =
      ' 1, term 1 is skipped. Only Mdl(0) terms are dropped here.
      If LineIndex <> 0 Then
         'Loop through the terms in the model.  Drop each term, one at a term.
         For k = 1 + Reg.Mdl(0).Intercept To Reg.Mdl(0).NumTerms
            ChartHelpers.PollForCancel()
            ' Each pass starts from a fresh clone, so the reduced fits never change SubModelType
            ' itself.
            CountModel = CType(SubModelType.Clone(), ZIPSubModelType)

            'Now determine which X's to omit
            ReDim CountModel.IXD(Reg.Mdl(0).NumXs)
            ' IXD lists the Mdl(0) X indices that stay in the model. For example, with X terms
            ' 1,2,2,3 and k = 2, IXD = {1,4} and NumActiveXs = 2.
            XN = 0
            For i = 1 To Reg.Mdl(0).NumXs
               'Is this variable in this reduced model?
               If Reg.Mdl(0).df(i).Term <> k Then
                  'Yes, this X is not in this overall term so add it on.
                  XN = XN + 1
                  CountModel.IXD(XN) = i
               End If
            Next i
            CountModel.NumActiveXs = XN

            'Run the regression with this X deleted
            FitZipModel(Reg, CountModel, FirstGroupRecords, SecondGroupRecords, ParentPanel)

            'Record the results
            Reg.Mdl(0).Terms(k).LogLike = CountModel.LogLike
         Next k
      End If

      'Now run the regression with all X's to retain initial estimators
      FitZipModel(Reg, SubModelType, FirstGroupRecords, SecondGroupRecords, ParentPanel)

      'If an error is generated in computing the parameter estimates,
      'exit the subroutine, so that it will be reported to the user.
      If Len(Reg.FormError) > 0 Then Exit Sub

      ' These results come from the full fit just above, not from any reduced fit.
      Reg.Iterations = SubModelType.Iterations
      Reg.LogLike = SubModelType.LogLike

      BuildReportLabels(Reg)

      'If FormError is not blank, then don't run the main ZIP procedure.
      If Len(Reg.FormError) > 0 Then Exit Sub

      ' ReDim leaves every entry zero, and the loop below then sets entries 1 to NumActiveXs to 1.
      ' Entry 0 stays 0.
      ReDim Reg.Status(SubModelType.NumActiveXs)
      'Mark everything the model is as a covariate as enabled to start the process.
      For XN = 1 To SubModelType.NumActiveXs
         Reg.Status(XN) = 1
      Next XN

   End Sub
   '============================================================================================================================
   Private Sub BuildReportLabels(ByRef Reg As ZIPRegSumType)
      ' PS(0) is never set. Entries 1 to 8 are 1, entry 9 counts the non-intercept coefficients of
      ' both submodels, and entry 10 counts all coefficients. For example, NumXs 3 and 2 with
      ' intercepts give 3 and 5.
      Dim PS(10) As Integer
      Dim CountLbl() As String
      Dim ExpLbl() As String
      Dim i As Integer

      'Create model specification arrays
      For i = 1 To 10
         Select Case i
            Case 9
               PS(i) = Reg.Mdl(0).NumXs - Reg.Mdl(0).Intercept + Reg.Mdl(1).NumXs - Reg.Mdl(1).Intercept
            Case 10
               PS(i) = Reg.Mdl(0).NumXs + Reg.Mdl(1).NumXs
            Case Else
               PS(i) = 1
         End Select
      Next i

      ReDim CountLbl(10)
      ReDim ExpLbl(10)
      CountLbl(2) = "COUNT SUBMODEL"
      CountLbl(3) = "   ESTIMATED REGRESSION COEFFICIENTS"
      CountLbl(4) = "COUNT SUBMODEL ESTIMATED REGRESSION COEFFICIENTS BY TYPE"
      CountLbl(6) = "   COEFFICIENT TYPE:  INCOMPLETE GAMMA RESP CURVE"

      ' Each label ends with a comma, which makes a comma-separated list with one name per stored
      ' coefficient. Item 9 leaves out the intercepts, matching PS(9).
      For i = 1 To Reg.Mdl(0).NumXs - Reg.Mdl(0).Intercept
         CountLbl(9) = CountLbl(9) & "Count Constant (" & Reg.Mdl(0).XLab(i) & "),"
         ExpLbl(9) = ExpLbl(9) & "Exp Constant (" & Reg.Mdl(0).XLab(i) & "),"
      Next i
      For i = 1 To Reg.Mdl(1).NumXs - Reg.Mdl(1).Intercept
         CountLbl(9) = CountLbl(9) & "Exp Constant (" & Reg.Mdl(1).XLab(i) & "),"
         ExpLbl(9) = ExpLbl(9) & "Exp Constant (" & Reg.Mdl(1).XLab(i) & "),"
      Next i
      For i = 1 To Reg.Mdl(0).NumXs
         CountLbl(10) = CountLbl(10) & "BS Count Slope (" & Reg.Mdl(0).XLab(i - Reg.Mdl(0).Intercept) & "),"
         ExpLbl(10) = ExpLbl(10) & PanelObjects(195).LblCaptionOut & "Exp Slope (" & Reg.Mdl(0).XLab(i - Reg.Mdl(0).Intercept) & "),"
      Next i
      For i = 1 To Reg.Mdl(1).NumXs
         CountLbl(10) = CountLbl(10) & "Exp Slope (" & Reg.Mdl(1).XLab(i - Reg.Mdl(1).Intercept) & "),"
         ExpLbl(10) = ExpLbl(10) & PanelObjects(195).LblCaptionOut & "Exp Slope (" & Reg.Mdl(1).XLab(i - Reg.Mdl(1).Intercept) & "),"
      Next i

      ' The column counts in PS must match the label lists built above, because both describe the
      ' same storage items.
      Call GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {53, 57, 55, 56, 59, 60, 54, 58, 52, 195}, PS, 1, "", "", 281, 282, 283, 284, 285, 286, 287, 288, CountLbl, ExpLbl, Nothing, PanelObjects, "")
      ' Copying the storage error into Reg.FormError is what makes FitModel stop after this call.
      If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then Reg.FormError = GlobalSettings.CurrentProcDataStorage.FormError

   End Sub
   '============================================================================================================================
   Private Sub WriteObservationOutput(ByRef Reg As ZIPRegSumType, ByRef SubModelType As ZIPSubModelType)
      ' Accumulate appropriate statistics
      Dim i, j, XN, j1 As Integer
      Dim ULimit, LLimit As Double

      ' With storage inactive, nothing is written, including the matrix at the end.
      If Not GlobalSettings.CurrentProcDataStorage.Active Then Exit Sub

      For i = 1 To Reg.Mdl(0).NumRows.Total
         ' Polling for cancel every 50 rows keeps the check cheap on large inputs.
         If i Mod 50 = 0 Then ChartHelpers.PollForCancel()

         If Reg.Mdl(0).NumRows.Total > 0 Then
            'Compute CI for prediction
            ULimit = FirstGroupRecords(i).Zeta - Reg.ZAlpha * FirstGroupRecords(i).Omega
            LLimit = FirstGroupRecords(i).Zeta + Reg.ZAlpha * FirstGroupRecords(i).Omega

            For j = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
               If GlobalSettings.CurrentProcDataStorage.ItemIsActive(j) Then
                  Select Case j
                     Case 1
                        Call ProcDataHelpers.StoreDouble(FirstGroupRecords(i).Zeta, i, j, 0)
                     Case 2
                        ' When Omega is zero or negative, nothing is stored for this row, so that
                        ' cell keeps whatever the storage already held.
                        If FirstGroupRecords(i).Omega > 0 Then
                           Call ProcDataHelpers.StoreDouble(FirstGroupRecords(i).Omega, i, j, 0)
                        End If
                     Case 3
                        Call ProcDataHelpers.StoreDouble(ULimit, i, j, 0)
                     Case 4
                        Call ProcDataHelpers.StoreDouble(LLimit, i, j, 0)
                     Case 5
                        Call ProcDataHelpers.StoreDouble(FirstGroupRecords(i).Xi, i, j, 0)
                     Case 6
                        Call ProcDataHelpers.StoreDouble(FirstGroupRecords(i).Eta, i, j, 0)
                     Case 7
                        ' Rho and Gamma are stored only when Group, Mode and Flag are all 0. Other
                        ' rows get -1.7E+308 as a marker value.
                        If FirstGroupRecords(i).Group = 0 And FirstGroupRecords(i).Mode = 0 And FirstGroupRecords(i).Flag = 0 Then
                           Call ProcDataHelpers.StoreDouble(FirstGroupRecords(i).Rho, i, j, 0)
                        Else
                           Call ProcDataHelpers.StoreDouble(-1.7E+308, i, j, 0)
                        End If
                     Case 8
                        If FirstGroupRecords(i).Group = 0 And FirstGroupRecords(i).Mode = 0 And FirstGroupRecords(i).Flag = 0 Then
                           Call ProcDataHelpers.StoreDouble(FirstGroupRecords(i).Gamma, i, j, 0)
                        Else
                           Call ProcDataHelpers.StoreDouble(-1.7E+308, i, j, 0)
                        End If
                     Case 9
                        'Write out parameter estimates
                        For XN = 1 To Reg.Mdl(0).NumXs - Reg.Mdl(0).Intercept + Reg.Mdl(1).NumXs - Reg.Mdl(1).Intercept
                           ' The first NumXs - Intercept values come from the first submodel's
                           ' rows and the rest from the second. For example, with 3 and 2 Xs and
                           ' both intercepts, XN 1 and 2 read Row1 slots 2 and 3, and XN 3 gives
                           ' j1 = 3 + 1 - 2 = 2.
                           If XN <= Reg.Mdl(0).NumXs - Reg.Mdl(0).Intercept Then
                              ' The last argument is a zero-based column, so XN 1 goes to column
                              ' 0.
                              Call ProcDataHelpers.StoreDouble(FirstGroupRecords(i).UpperBounds(XN + Reg.Mdl(0).Intercept), i, j, XN - 1)
                           Else
                              j1 = XN + Reg.Mdl(1).Intercept - (Reg.Mdl(0).NumXs - Reg.Mdl(0).Intercept)
                              Call ProcDataHelpers.StoreDouble(SecondGroupRecords(i).UpperBounds(j1), i, j, XN - 1)
                           End If
                        Next XN
                  End Select
               End If
            Next j
         End If
      Next i

      ' Item 10 holds the full square HessInv over the X columns of both submodels, with row i and
      ' zero-based column j - 1.
      If GlobalSettings.CurrentProcDataStorage.ItemIsActive(10) Then
         'Store the parameter estimates estimated variance-covariance matrix
         For i = 1 To Reg.Mdl(0).NumXs + Reg.Mdl(1).NumXs
            For j = 1 To Reg.Mdl(0).NumXs + Reg.Mdl(1).NumXs
               Call ProcDataHelpers.StoreDouble(SubModelType.HessInv(i, j), i, 10, j - 1)
            Next j
         Next i
      End If
   End Sub
#End Region
End Class
End Namespace
