Option Strict Off
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ZIPcode



#Region " FitZipModel - Iteratively fit the zero-inflated Poisson model "

   ''' <summary>
   ''' Fits the zero-inflated Poisson model by Newton-Raphson. Coefficient slots 1..NumVarsZ hold
   ''' the Z block and NumVarsZ+1..NumAllXs hold the X block, in Beta, Grad and Hess alike. Results
   ''' are written back through the ByRef arguments.
   ''' </summary>
   Private Sub FitZipModel(ByRef ZIPRegSum As ZIPRegSumType, _
      ByRef ZIPSubModel As ZIPSubModelType, _
      ByRef ThetaObsSave() As ObservationRecord, _
      ByRef ThetaObsRecurs() As ObservationRecord, _
      ByRef PanelFrm As PanelFrm)
      Dim Zv As Double
      Dim SumZ As Double
      Dim Uv As Double
      Dim Xv() As Double
      Dim Tv As Double
      Dim Dpois As Double
      Dim EinvU As Double

      Dim NumVarsZ As Integer
      Dim NumVarsX As Integer
      Dim NumAllXs As Integer

      Dim Yobs As Double
      Dim EinvT As Double
      Dim k As Integer
      Dim n As Integer
      Dim G2 As Double
      Dim PrevLL As Double
      Dim LogLiketmp As Double
      Dim LogLike As Double
      Dim Done As Boolean

      Dim SumLogL As Double
      Dim SumZlogZ As Double

      Dim DA1 As Double
      Dim DA2 As Double
      Dim DA3 As Double
      Dim DA4 As Double
      Dim DB1 As Double
      Dim DB2 As Double
      Dim Gi() As Double
      Dim Eta1 As Double
      Dim Work() As Double

      Dim i As Integer
      Dim h As Integer
      Dim j As Integer
      Dim g As Integer
      Dim l As Integer
      Dim Zi As Integer
      Dim Zj As Integer
      Dim ObsNum As Integer

      NumVarsZ = ZIPRegSum.Mdl(0).NumXs
      NumVarsX = ZIPRegSum.Mdl(1).NumXs
      NumAllXs = NumVarsZ + NumVarsX

      ReDim ZIPSubModel.Beta(ZIPSubModel.NumActiveXs)
      ReDim ZIPSubModel.BetaNew(ZIPSubModel.NumActiveXs)
      ReDim ZIPSubModel.Hess(ZIPSubModel.NumActiveXs, ZIPSubModel.NumActiveXs)

      ReDim Gi(ZIPRegSum.Mdl(0).NumRows.Total)
      For i = 1 To ZIPSubModel.NumActiveXs
         ZIPSubModel.Beta(i) = 0
         ZIPSubModel.BetaNew(i) = 0
         For j = 1 To ZIPSubModel.NumActiveXs
            ZIPSubModel.Hess(i, j) = 0
         Next j
      Next i
      'Set the intercepts to a starting value of 0.5
      If NumVarsZ > 0 Then ZIPSubModel.BetaNew(1) = 0.5
      ' The X intercept sits at the first slot after the Z block.
      If NumVarsX > 0 Then ZIPSubModel.BetaNew(NumVarsZ + 1) = 0.5

      PrevLL = 0
      ZIPSubModel.PctDiffLL = 0
      Done = False
      ' Runs at most MaxIterations+1 passes, from 0 through MaxIterations, and leaves early once
      ' Done is set.
      For n = 0 To CInt(ZIPRegSum.MaxIterations)
         ZIPSubModel.Iterations = n

         'Update the coefficients
         For i = 0 To ZIPSubModel.NumActiveXs
            ' Freeze the current step so every row in this pass uses the same coefficients.
            ZIPSubModel.Beta(i) = ZIPSubModel.BetaNew(i)
         Next i

         ChartHelpers.PollForCancel()

         'Get the Gradient and the Hessian Matrix is set = 0 after the loop
         k = 0
         ReDim ZIPSubModel.Grad(ZIPSubModel.NumActiveXs)
         ' Each pass accumulates from zero, so nothing carries over from the previous pass.
         ReDim ZIPSubModel.Hess(ZIPSubModel.NumActiveXs, ZIPSubModel.NumActiveXs)
         For i = 1 To ZIPSubModel.NumActiveXs
            ZIPSubModel.Grad(i) = 0
            For j = 1 To ZIPSubModel.NumActiveXs
               ZIPSubModel.Hess(i, j) = 0
            Next j
         Next i

         SumZ = 0.0
         ZIPRegSum.DevP = 0
         ZIPRegSum.Pearson = 0
         LogLiketmp = 0
         SumZlogZ = 0
         SumLogL = 0

         'Add the contribution from each row to the gradient and Hessian matrix
         For ObsNum = 1 To ZIPRegSum.Mdl(0).NumRows.Total
            SumZ = SumZ + ThetaObsRecurs(ObsNum).Target

            Uv = ThetaObsRecurs(ObsNum).Sigma

            Dim XsX() As Double
            ReDim XsX(NumVarsX)
            For i = 1 To NumVarsX
               XsX(i) = ThetaObsRecurs(ObsNum).UpperBounds(i)
               Uv = Uv + ZIPSubModel.Beta(i + NumVarsZ) * XsX(i)
            Next i
            'get Theta from the linear predictor for X
            If Uv < 700 Then
               Tv = Exp(Uv)
            Else
               Tv = 1.0E+300
            End If
            ThetaObsSave(ObsNum).Epsilon = Tv
            ThetaObsRecurs(ObsNum).Epsilon = Tv

            Zv = ThetaObsSave(ObsNum).Sigma
            ReDim Xv(NumVarsZ)
            For k = 1 To NumVarsZ
               Xv(k) = ThetaObsSave(ObsNum).UpperBounds(k)
               Zv = Zv + ZIPSubModel.Beta(k) * Xv(k)
            Next k
            'get the Poisson mean from the linear predictor for Z
            If Zv < 700 Then
               Dpois = Exp(Zv)
            Else
               Dpois = 1.0E+300
            End If
            ThetaObsSave(ObsNum).Xi = Dpois
            ThetaObsRecurs(ObsNum).Xi = Dpois

            Yobs = ThetaObsSave(ObsNum).Margin
            ' Same overflow guard for Exp(Dpois).
            If Dpois < 700.0# Then
               EinvU = Exp(-Dpois)
               Eta1 = Exp(Dpois)
            Else
               EinvU = 0.0
               Eta1 = 1.0E+300
            End If
            EinvT = Eta1 * Tv
            DA1 = EinvT + 1.0#
            DA2 = DA1 * DA1
            With ThetaObsSave(ObsNum)
               ' Example: Epsilon = 1 gives Eta = 0.5. With Xi = 4, Zeta = 4 * 0.5 = 2 and Psi = 2
               ' * (1 + 4 * 0.5) = 6.
               .Eta = .Epsilon / (1 + .Epsilon)
               .Zeta = .Xi * (1 - .Eta)
               .Psi = .Zeta * (1 + .Xi * .Eta)
               .Omega = Sqrt(Abs(.Psi))
               ' -1.7E+308 marks a missing value. It is passed on to Rho and Gamma. Gamma also
               ' gets it when Omega is 0, which avoids dividing by zero.
               If Yobs <> -1.7E+308 Then
                  .Rho = Yobs - .Zeta
                  If (.Omega > 0.0#) Then
                     .Gamma = .Rho / .Omega
                  Else
                     .Gamma = -1.7E+308
                  End If
               Else
                  .Rho = -1.7E+308
                  .Gamma = -1.7E+308
               End If
            End With

            ' Target weights every row contribution, and SumZ is the total of those weights.
            SumLogL = SumLogL + ThetaObsSave(ObsNum).Target * Log(1 + Tv)
            'Add the contribution from each row to the gradient and Hessian matrix for the X variables.
            ' It is rows/columns NumVarsZ+1 through NumVarsX+NumVarsZ of the Gradient and Hessian.
            DB1 = Tv / (Tv + 1.0#)
            For h = 1 To NumVarsX
               Zi = h + NumVarsZ
               ZIPSubModel.Grad(Zi) = ZIPSubModel.Grad(Zi) - ThetaObsSave(ObsNum).Target * DB1 * XsX(h)
            Next h
            DB2 = Tv / ((Tv + 1.0#) * (Tv + 1.0#))
            For h = 1 To NumVarsX
               Zi = h + NumVarsZ
               For j = 1 To NumVarsX
                  Zj = j + NumVarsZ
                  ZIPSubModel.Hess(Zi, Zj) = ZIPSubModel.Hess(Zi, Zj) - ThetaObsSave(ObsNum).Target * XsX(h) * XsX(j) * DB2
               Next j
            Next h

            ' Zero counts use the mixture term Log(Tv + EinvU). Only these rows add to the Z-X
            ' cross block of the Hessian.
            If Yobs = 0.0# Then
               LogLiketmp = LogLiketmp + ThetaObsSave(ObsNum).Target * Log(Tv + EinvU)
               DA3 = -Dpois / DA1
               DA4 = Dpois * ((Dpois - 1) * EinvT - 1.0#) / DA2

               'Add the contribution from each row to the gradient and Hessian matrix for the Z variables.
               ' It is the first NumVarsZ rows/columns of the Gradient and Hessian.
               For h = 1 To NumVarsZ
                  ZIPSubModel.Grad(h) = ZIPSubModel.Grad(h) + ThetaObsSave(ObsNum).Target * DA3 * Xv(h)
                  For j = 1 To NumVarsZ
                     ZIPSubModel.Hess(h, j) = ZIPSubModel.Hess(h, j) + ThetaObsSave(ObsNum).Target * Xv(h) * Xv(j) * DA4
                  Next j
               Next h

               'Add the contribution from each row to the gradient and Hessian matrix for the X variables.
               ' It is rows/columns NumVarsZ+1 through NumVarsX+NumVarsZ of the Gradient and Hessian.

               DB1 = EinvT / DA1
               DB2 = EinvT / DA2
               For h = 1 To NumVarsX
                  Zi = h + NumVarsZ
                  ZIPSubModel.Grad(Zi) = ZIPSubModel.Grad(Zi) + ThetaObsSave(ObsNum).Target * DB1 * XsX(h)
                  For j = 1 To NumVarsX
                     Zj = j + NumVarsZ
                     ZIPSubModel.Hess(Zi, Zj) = ZIPSubModel.Hess(Zi, Zj) + ThetaObsSave(ObsNum).Target * XsX(h) * XsX(j) * DB2
                  Next j
               Next h

               'Add the contribution from each row to the Hessian matrix for the combination
               ' of the Z and the X variables.
               DB1 = Dpois * EinvT / DA2
               For h = 1 To NumVarsZ
                  For j = 1 To NumVarsX
                     Zi = j + NumVarsZ
                     ZIPSubModel.Hess(h, Zi) = ZIPSubModel.Hess(h, Zi) + ThetaObsSave(ObsNum).Target * Xv(h) * XsX(j) * DB1
                     ' Mirror the cross term so the Hessian stays symmetric.
                     ZIPSubModel.Hess(Zi, h) = ZIPSubModel.Hess(h, Zi)
                  Next j
               Next h
            Else
               G2 = 0
               ' G2 is log(Yobs!); for example, Yobs = 3 gives Log 1 + Log 2 + Log 3 = Log 6,
               ' about 1.79. CInt rounds a non-integer count.
               For k = 1 To CInt(Yobs)
                  G2 = G2 + Log(CDbl(k))
               Next k
               SumZlogZ = SumZlogZ + ThetaObsSave(ObsNum).Target * (Yobs * Zv - Dpois - G2)

               'Add the contribution from each row to the gradient and Hessian matrix for the non-zeroes
               '  It is the first NumVarsZ rows/columns of the Gradient and Hessian Matrices
               DB1 = Yobs - Dpois
               For h = 1 To NumVarsZ
                  ZIPSubModel.Grad(h) = ZIPSubModel.Grad(h) + ThetaObsSave(ObsNum).Target * DB1 * Xv(h)
                  For j = 1 To NumVarsZ
                     ZIPSubModel.Hess(h, j) = ZIPSubModel.Hess(h, j) - ThetaObsSave(ObsNum).Target * Xv(h) * Xv(j) * Dpois
                  Next j
               Next h
            End If
         Next ObsNum
         ' The Hessian is negated here so that the step below adds HessInv * Grad.
         For g = 1 To NumAllXs
            For l = 1 To NumAllXs
               ZIPSubModel.Hess(g, l) = -ZIPSubModel.Hess(g, l)
            Next l
         Next g

         'Calculate HessianInv
         Call InvertSubMatrix(NumAllXs, ZIPSubModel.Hess, ZIPSubModel.HessInv)

         ZIPSubModel.LogLike = LogLiketmp + SumZlogZ - SumLogL

         ' The first pass only sets the baseline. Later passes measure the relative change, e.g.
         ' PrevLL = -105 and LogLike = -100 gives 0.05. That value is compared against
         ' MinBetaChange. When LogLike is exactly 0, no comparison is made and the loop continues.
         If ZIPSubModel.Iterations = 0 Then
            PrevLL = ZIPSubModel.LogLike
            ZIPSubModel.PctDiffLL = Abs(ZIPSubModel.LogLike)
         Else
            If ZIPSubModel.LogLike <> 0 Then
               ZIPSubModel.PctDiffLL = Abs((PrevLL - ZIPSubModel.LogLike) / ZIPSubModel.LogLike)
               If (ZIPSubModel.PctDiffLL < ZIPRegSum.MinBetaChange) Then Done = True
               PrevLL = ZIPSubModel.LogLike
            End If
         End If

         ' Example: LogLike = -100 with 4 active coefficients gives AIC1 = 208. AICn scales this
         ' by the total weight, and gets the missing-value marker when that total is not positive.
         ZIPSubModel.AIC1 = -2 * (ZIPSubModel.LogLike - ZIPSubModel.NumActiveXs)
         If (SumZ > 0) Then
            ZIPSubModel.AICn = ZIPSubModel.AIC1 / SumZ
         Else
            ZIPSubModel.AICn = -1.7E+308
         End If

         With PanelFrm
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1028182) & CStr(ZIPSubModel.Iterations) & StringTable.ReadString(1191970) & CStr(ZIPSubModel.LogLike))
         End With ' PanelFrm

         LogLike = ZIPSubModel.LogLike

         ' ReDim zero-fills Work, so it holds HessInv * Grad after the loop.
         ReDim Work(ZIPSubModel.NumActiveXs)
         For h = 1 To ZIPSubModel.NumActiveXs
            For i = 1 To ZIPSubModel.NumActiveXs
               Work(h) = Work(h) + ZIPSubModel.HessInv(h, i) * ZIPSubModel.Grad(i)
            Next i
         Next h

         For h = 1 To ZIPSubModel.NumActiveXs
            ZIPSubModel.BetaNew(h) = ZIPSubModel.BetaNew(h) + Work(h)
         Next h

         ' Done is checked only after the step is added. BetaNew therefore already includes one
         ' step beyond the coefficients in Beta, which produced the reported LogLike.
         If Done Then Exit Sub
      Next n

   End Sub

#End Region

   Private Sub LoadResourceStrings()
      ' Slots 29 to 34 are never assigned and stay Nothing; slots 27 and 28 are empty strings.
      ReDim VarLabels(37)
      VarLabels(1) = StringTable.ReadString(1413683) '***** Recurs Model *****
      VarLabels(2) = StringTable.ReadString(891051) 'Response Variable Z:
      VarLabels(3) = StringTable.ReadString(891120) 'Frequency Variable X:
      VarLabels(4) = StringTable.ReadString(891163) 'Weight Variable:
      VarLabels(5) = StringTable.ReadString(891226) 'Number of Unweighted Obs in Model:
      VarLabels(6) = StringTable.ReadString(889941) 'Number of Weighted Obs in Model:
      VarLabels(7) = StringTable.ReadString(891277) 'Sum of Weights in Model:
      VarLabels(8) = StringTable.ReadString(891302) 'Number of Unweighted Obs Skipped:
      VarLabels(9) = StringTable.ReadString(891337) 'Number of Weighted Obs Skipped:
      VarLabels(10) = StringTable.ReadString(882182) 'Sum of Weights (Frequencies)
      VarLabels(11) = StringTable.ReadString(579115) 'Rows
      VarLabels(12) = StringTable.ReadString(891386) 'Weighted Y Total
      VarLabels(13) = StringTable.ReadString(822308)
      VarLabels(14) = StringTable.ReadString(891479) 'Weighted Y*X
      VarLabels(15) = StringTable.ReadString(889878) 'Test for zero inflation
      VarLabels(16) = StringTable.ReadString(680020) 'Likelihood Ratio Chi2 (Pr > ChiSq)
      VarLabels(17) = StringTable.ReadString(891514) 'Chi-Square (Pr > value)  (z-test)
      VarLabels(18) = StringTable.ReadString(769760) 'Recurs Likelihood Ratio Chi2 (Pr > ChiSq)
      VarLabels(19) = StringTable.ReadString(1413748) '**** Recurs Model ****
      VarLabels(20) = StringTable.ReadString(1412306) 'Response Variable R1:
      VarLabels(21) = StringTable.ReadString(770339) 'Response Variable R2:
      VarLabels(22) = StringTable.ReadString(660632) 'Uncensored Rows
      VarLabels(23) = StringTable.ReadString(655556) 'Right Censored1 Rows
      VarLabels(24) = StringTable.ReadString(655587) 'Right Censored2 Rows
      VarLabels(25) = StringTable.ReadString(1412337) 'Pseudo R-Square
      VarLabels(26) = StringTable.ReadString(368778) 'Sigma
      VarLabels(27) = ""
      VarLabels(28) = ""
      VarLabels(35) = StringTable.ReadString(883250) 'Iteration =
      VarLabels(36) = StringTable.ReadString(891674) 'Log Likelihood =
      VarLabels(37) = StringTable.ReadString(1113283)
   End Sub

End Class
End Namespace
