' Fits a linear regression by ordinary least squares and by two-stage least squares, working only
' from the cross-product matrix AX and the column totals Sum held in _model, where the code treats
' index 1 as the dependent variable y. It then compares the two fits with a Hausman statistic and
' fits each endogenous regressor on the instruments as a first stage. The OLS block must run
' first, because the Hausman step reads BetaOLS and VCOLS, and the first stage reuses Z'Z and its
' inverse from the two-stage block. Results go back into _model, and a failed inversion sets
' _firstStageWarning or _hausmanWarning. Arrays are filled from index 1 with slot 0 unused, and
' -1.7E+308 marks a value that cannot be computed.
Namespace Reporting
    Partial Friend NotInheritable Class TwoStageRegression

        Private Sub EstimateTwoStage()
            'PGM START OLS THEN TSLS AND FIRST STAGE
            'Set number of variables in each block
            _model.Kex = _model.Intercept + _model.NumXexVars
            _model.Kiv = _model.NumXivVars
            _model.Ken = _model.NumVenVars
            _model.Kx = _model.Kex + _model.Ken
            _model.Kz = _model.Kex + _model.Kiv
            Dim i, j, m, N1 As Integer
            Dim k As Integer = 0
            Dim Na As Integer = 0
            Dim AXAtHat(,) As Double
            ' AXAtHat becomes X'X; the copy walks iXex_First..iVen_Last as one run into a
            ' Kx-square block, so that run must hold exactly the Kex exogenous rows followed by
            ' the Ken endogenous rows.
            ReDim AXAtHat(0 To _model.Kx, 0 To _model.Kx)
            k = 0
            For i = _model.iXex_First To _model.iVen_Last
                k = k + 1
                Na = 0
                For j = _model.iXex_First To _model.iVen_Last
                    Na = Na + 1
                    AXAtHat(k, Na) = _model.AX(i, j)
                Next j
            Next i
            'Invert OLS cross products
            Dim A(,) As Double
            ReDim A(0 To _model.Kx, 0 To _model.Kx)
            Dim Info As Integer
            Dim RCOND As Double
            Dim EEstg1 As Double
            Info = 0
            EEstg1 = GlobalSettings.ChartScale
            ' A receives (X'X)^-1; Info = 1 only records the warning text and the estimation
            ' carries on.
            MatrixPrintHelpers.InvertWithRank(0, AXAtHat, A, _model.Kx, RCOND, Info, EEstg1)
            If Info = 1 Then _firstStageWarning = StringTable.ReadString(1402042)
            'Solve OLS normal equations
            Dim XpY() As Double
            ReDim XpY(0 To _model.Kx)
            i = 0
            ' XpY is X'y, read from column 1 of AX for the same rows and order as X'X.
            For j = _model.iXex_First To _model.iVen_Last
                i = i + 1
                XpY(i) = _model.AX(j, 1)
            Next
            ReDim _model.BetaOLS(0 To _model.Kx)
            ' BetaOLS = (X'X)^-1 X'y, ordered exogenous first, then endogenous at positions
            ' Kex+1..Kx.
            Call MatrixPrintHelpers.MultiplyVectorByMatrix(0, _model.Kx, _model.Kx, A, XpY, _model.BetaOLS)
            'Ready for regression analysis
            Dim XpXb, BetaXpY As Double
            XpXb = 0
            BetaXpY = 0
            ' b'X'Xb and b'X'y let the residual sum of squares be found without the raw
            ' observations.
            Call MatrixPrintHelpers.QuadraticForm(_model.Kx, _model.BetaOLS, AXAtHat, XpXb)
            Call MatrixPrintHelpers.DotProduct(_model.Kx, _model.BetaOLS, XpY, BetaXpY)
            'Compute Regression Sums of Squares
            If _model.N > 0 Then
                ' (Σy)²/N is the correction that centres y'y; Σy=10 with N=4 gives 25.
                _model.SSMeanOLS = _model.Sum(1) / _model.N * _model.Sum(1)
            Else
                _model.SSMeanOLS = -1.7E+308
            End If
            ' Without an intercept the sums stay uncentred and every regressor is a model degree
            ' of freedom; with one, a degree is spent on the mean on both sides, so DFE works out
            ' to N − Kx in either branch.
            If _model.Intercept = 0 Then
                _model.SSTOLS = _model.AX(1, 1)
                _model.DFTOLS = _model.N
                _model.DFMOLS = _model.Kx
                _model.DFEOLS = _model.DFTOLS - _model.DFMOLS
            Else
                If _model.N > 0 Then
                    _model.SSTOLS = _model.AX(1, 1) - _model.SSMeanOLS
                Else
                    _model.SSTOLS = _model.AX(1, 1)
                End If
                _model.DFTOLS = _model.N - 1
                _model.DFMOLS = _model.Kx - 1
                _model.DFEOLS = _model.DFTOLS - _model.DFMOLS
            End If
            ' Expanding (y−Xb)'(y−Xb) gives y'y − 2b'X'y + b'X'Xb; y'y=30, b'X'y=20, b'X'Xb=20
            ' gives SSE=10.
            _model.SSEOLS = _model.AX(1, 1) - 2 * BetaXpY + XpXb
            _model.SSMOLS = _model.SSTOLS - _model.SSEOLS
            ReDim _model.VCOLS(0 To _model.Kx, 0 To _model.Kx)
            ' With no error degrees of freedom, MSE and its root get the sentinel, VCOLS stays all
            ' zero from the ReDim and R2OLS is not assigned.
            If _model.DFEOLS > 0 Then
                _model.MSEOLS = _model.SSEOLS / _model.DFEOLS
                ' Abs keeps Sqrt defined if MSE comes out negative.
                _model.RootMSEOLS = Math.Sqrt(Math.Abs(_model.MSEOLS))
                For i = 1 To _model.Kx
                    For j = 1 To _model.Kx
                        _model.VCOLS(i, j) = A(i, j) * _model.MSEOLS
                    Next j
                Next i
                If _model.SSTOLS > 0 Then
                    _model.R2OLS = _model.SSMOLS / _model.SSTOLS
                    ' R² is clipped at 0 so a negative model sum of squares never reports a
                    ' negative fit.
                    If _model.R2OLS < 0 Then _model.R2OLS = 0
                Else
                    _model.R2OLS = -1.7E+308
                End If
            Else
                _model.MSEOLS = -1.7E+308
                _model.RootMSEOLS = -1.7E+308
            End If
            'END OLS BEGIN TSLS
            Dim XEXIV() As Double
            ' XEXIV is Z'y, exogenous entries then excluded-instrument entries, in the same column
            ' order as Z'Z and X'Z below.
            ReDim XEXIV(0 To _model.Kz)
            i = 0
            For j = _model.iXex_First To _model.iXex_Last
                i = i + 1
                XEXIV(i) = _model.AX(j, 1)
            Next
            For j = _model.iXiv_First To _model.iXiv_Last
                i = i + 1
                XEXIV(i) = _model.AX(j, 1)
            Next
            Dim XEXIVp(,) As Double
            ' X'Z is built in four blocks: rows are regressors (exogenous, then endogenous from
            ' Kex+1), columns are instruments (exogenous, then excluded from Kex+1); this first
            ' block is the exogenous-by-exogenous corner.
            ReDim XEXIVp(0 To _model.Kx, 0 To _model.Kz)
            i = 0
            For k = _model.iXex_First To _model.iXex_Last
                i = i + 1
                Na = 0
                For m = _model.iXex_First To _model.iXex_Last
                    Na = Na + 1
                    XEXIVp(i, Na) = _model.AX(k, m)
                Next m
            Next k
            ' Exogenous rows against excluded instruments, whose columns start after the Kex
            ' exogenous ones.
            i = 0
            For k = _model.iXex_First To _model.iXex_Last
                i = i + 1
                Na = _model.Kex
                For m = _model.iXiv_First To _model.iXiv_Last
                    Na = Na + 1
                    XEXIVp(i, Na) = _model.AX(k, m)
                Next m
            Next k
            ' Endogenous rows start at Kex+1, the same place they occupy in Beta.
            i = _model.Kex
            For k = _model.iVen_First To _model.iVen_Last
                i = i + 1
                Na = 0
                For m = _model.iXex_First To _model.iXex_Last
                    Na = Na + 1
                    XEXIVp(i, Na) = _model.AX(k, m)
                Next m
            Next k
            i = _model.Kex
            For k = _model.iVen_First To _model.iVen_Last
                i = i + 1
                Na = _model.Kex
                For m = _model.iXiv_First To _model.iXiv_Last
                    Na = Na + 1
                    XEXIVp(i, Na) = _model.AX(k, m)
                Next m
            Next k
            Dim ZpZ(,) As Double
            ' Z'Z uses the same layout as X'Z's columns: exogenous first, excluded instruments
            ' from Kex+1.
            ReDim ZpZ(0 To _model.Kz, 0 To _model.Kz)
            i = 0
            For k = _model.iXex_First To _model.iXex_Last
                i = i + 1
                Na = 0
                For m = _model.iXex_First To _model.iXex_Last
                    Na = Na + 1
                    ZpZ(i, Na) = _model.AX(k, m)
                Next m
            Next k
            i = 0
            For k = _model.iXex_First To _model.iXex_Last
                i = i + 1
                Na = _model.Kex
                For m = _model.iXiv_First To _model.iXiv_Last
                    Na = Na + 1
                    ZpZ(i, Na) = _model.AX(k, m)
                Next m
            Next k
            i = _model.Kex
            For k = _model.iXiv_First To _model.iXiv_Last
                i = i + 1
                Na = 0
                For m = _model.iXex_First To _model.iXex_Last
                    Na = Na + 1
                    ZpZ(i, Na) = _model.AX(k, m)
                Next m
            Next k
            i = _model.Kex
            For k = _model.iXiv_First To _model.iXiv_Last
                i = i + 1
                Na = _model.Kex
                For m = _model.iXiv_First To _model.iXiv_Last
                    Na = Na + 1
                    ZpZ(i, Na) = _model.AX(k, m)
                Next m
            Next k
            Dim A11(,) As Double
            ReDim A11(0 To _model.Kz, 0 To _model.Kz)
            Dim XZXIZp(,) As Double
            ReDim XZXIZp(0 To _model.Kx, 0 To _model.Kx)
            ReDim _model.XZXI(0 To _model.Kx, 0 To _model.Kx)
            Dim Info11 As Integer
            Dim RCOND11, RCONDxzx, EE11x11 As Double
            Info11 = 0
            EE11x11 = GlobalSettings.ChartScale
            ' A11 = (Z'Z)^-1, reused later for the first-stage coefficients and their standard
            ' errors.
            MatrixPrintHelpers.InvertWithRank(0, ZpZ, A11, _model.Kz, RCOND11, Info11, EE11x11)
            If Info11 = 1 Then _firstStageWarning = StringTable.ReadString(1402099)
            ' Forms X'Z (Z'Z)^-1 Z'X, the Kx-square matrix whose inverse drives the two-stage
            ' estimate.
            Call MatrixPrintHelpers.TripleProductSkipZero(_model.Kx, _model.Kz, XEXIVp, A11, XZXIZp)
            EE11x11 = GlobalSettings.ChartScale
            ' XZXI is kept on the model because it also scales the two-stage covariance below.
            MatrixPrintHelpers.InvertWithRank(0, XZXIZp, _model.XZXI, _model.Kx, RCONDxzx, Info11, EE11x11)
            Dim ABTEMP0(,) As Double
            ReDim ABTEMP0(0 To _model.Kx, 0 To _model.Kz)
            ' ABTEMP0 = X'Z (Z'Z)^-1, Kx by Kz.
            Call MatrixPrintHelpers.MultiplyMatrices2(0, _model.Kx, _model.Kz, _model.Kz, XEXIVp, A11, ABTEMP0)
            Dim A22(,) As Double
            ReDim A22(0 To _model.Kx, 0 To _model.Kz)
            Call MatrixPrintHelpers.MultiplyMatrices2(0, _model.Kx, _model.Kx, _model.Kz, _model.XZXI, ABTEMP0, A22)
            ReDim _model.Beta(0 To _model.Kx)
            ' Beta = [X'Z(Z'Z)^-1Z'X]^-1 X'Z(Z'Z)^-1 Z'y, in the same regressor order as BetaOLS
            ' so their entries line up for the Hausman step.
            Call MatrixPrintHelpers.MultiplyVectorByMatrix(0, _model.Kx, _model.Kz, A22, XEXIV, _model.Beta)
            Dim YpXb, BetaptXpY As Double
            YpXb = 0
            BetaptXpY = 0
            ' Uses the original X'X and X'y, not projected ones, so the SSE below measures y − Xβ
            ' with the actual endogenous values.
            Call MatrixPrintHelpers.QuadraticForm(_model.Kx, _model.Beta, AXAtHat, YpXb)
            Call MatrixPrintHelpers.DotProduct(_model.Kx, _model.Beta, XpY, BetaptXpY)
            'Compute Regression Sums of Squares
            If _model.N > 0 Then
                _model.SSMean = _model.Sum(1) / _model.N * _model.Sum(1)
            Else
                _model.SSMean = -1.7E+308
            End If
            If _model.Intercept = 0 Then
                _model.SST = _model.AX(1, 1)
                _model.DFT = _model.N
                _model.DFM = _model.Kx
                _model.DFE = _model.DFT - _model.DFM
            Else
                If _model.N > 0 Then
                    _model.SST = _model.AX(1, 1) - _model.SSMean
                Else
                    _model.SST = _model.AX(1, 1)
                End If
                _model.DFT = _model.N - 1
                _model.DFM = _model.Kx - 1
                _model.DFE = _model.DFT - _model.DFM
            End If
            ' Same expansion as the OLS residual sum of squares, applied to the two-stage
            ' coefficients.
            _model.SSE = _model.AX(1, 1) - 2 * BetaptXpY + YpXb
            _model.SSM = _model.SST - _model.SSE
            ReDim _model.VC(0 To _model.Kx, 0 To _model.Kx)
            If _model.DFE > 0 Then
                _model.MSE = _model.SSE / _model.DFE
                _model.RootMSE = Math.Sqrt(Math.Abs(_model.MSE))
                For i = 1 To _model.Kx
                    For j = 1 To _model.Kx
                        ' Two-stage covariance is [X'Z(Z'Z)^-1Z'X]^-1 scaled by MSE; it stays zero
                        ' when DFE ≤ 0.
                        _model.VC(i, j) = _model.XZXI(i, j) * _model.MSE
                    Next j
                Next i
            Else
                _model.MSE = -1.7E+308
                _model.RootMSE = -1.7E+308
            End If
            ' Unlike the OLS block, R² here is computed even when no error degrees of freedom
            ' remain.
            If _model.SST > 0 Then
                _model.R2 = _model.SSM / _model.SST
                If _model.R2 < 0 Then _model.R2 = 0
            Else
                _model.R2 = -1.7E+308
            End If
            '
            'Get Standard deviations of all in-variables
            'SAMPLE STANDARD DEVIATION (DIV BY N-1)
            ReDim _model.SD(0 To _model.NumVars)
            ' Means and standard deviations cover every variable in AX, including y and the
            ' instruments; a sentinel in Sum propagates to both.
            For i = 1 To _model.NumVars
                If _model.N > 0 And _model.Sum(i) <> -1.7E+308 Then
                    _model.Mean(i) = _model.Sum(i) / _model.N
                Else
                    _model.Mean(i) = -1.7E+308
                End If
                ' A zero sum of squares means every observation is zero, so the deviation is
                ' exactly 0.
                If _model.AX(i, i) = 0 Then
                    _model.SD(i) = 0
                ElseIf _model.AX(i, i) > 0 And _model.N > 1 And _model.Sum(i) <> -1.7E+308 Then
                    ' Uses (Σx² − (Σx)²/N)/(N−1); values 1, 2, 3 give (14 − 36/3)/2 = 1, so SD =
                    ' 1.
                    _model.SD(i) = Math.Sqrt(Math.Abs((_model.AX(i, i) - _model.Sum(i) * _model.Sum(i) / _model.N) / (_model.N - 1)))
                Else
                    _model.SD(i) = -1.7E+308
                End If
            Next
            'Hausman test of the difference between TSLS and OLS
            Dim DIFBETA(), DIFVC(,) As Double
            ' Only the endogenous coefficients, at positions Kex+1..Kx, enter the comparison.
            ReDim DIFBETA(0 To _model.Ken)
            ReDim DIFVC(0 To _model.Ken, 0 To _model.Ken)
            For i = 1 To _model.Ken
                N1 = i + _model.Kex
                DIFBETA(i) = _model.Beta(N1) - _model.BetaOLS(N1)
                For j = 1 To _model.Ken
                    m = j + _model.Kex
                    DIFVC(i, j) = _model.VC(N1, m) - _model.VCOLS(N1, m)
                Next j
            Next i
            Dim DIFVCp(,) As Double
            ReDim DIFVCp(0 To _model.Ken, 0 To _model.Ken)
            Dim InfoDif As Integer
            Dim RCONDdif As Double
            EE11x11 = GlobalSettings.ChartScale
            ' DIFVCp receives the inverse of V_TSLS − V_OLS for the endogenous block.
            Call MatrixPrintHelpers.InvertWithRank(0, DIFVC, DIFVCp, _model.Ken, RCONDdif, InfoDif, EE11x11)
            If InfoDif = 1 Then _hausmanWarning = StringTable.ReadString(1402156)
            ' H = d'(V_TSLS − V_OLS)^-1 d with Ken degrees of freedom and an upper-tail p-value;
            ' Ken=1, d=0.5 and a variance difference of 0.0625 give H=4 and p≈0.046.
            If InfoDif = 0 And RCONDdif > 0 Then
                Call MatrixPrintHelpers.QuadraticForm(_model.Ken, DIFBETA, DIFVCp, _model.HausmanX2)
                _model.HausmanPr = (1.0 - DistributionFunctions.ChiSquareCdf(_model.HausmanX2, CDbl(_model.Ken)))
            Else
                _model.HausmanX2 = -1.7E+308
                _model.HausmanPr = -1.7E+308
            End If
            'First stage regressions
            Dim BTEMP3(,), TempBeta(), TempBeta1() As Double
            ' BTEMP3 is Z'W, each column the cross-products of one endogenous variable with every
            ' instrument; this loop fills the exogenous rows.
            ReDim BTEMP3(0 To _model.Kz, 0 To _model.Ken)
            '* 0 START
            i = 0
            For k = _model.iXex_First To _model.iXex_Last
                i = i + 1
                Na = 0
                For m = _model.iVen_First To _model.iVen_Last
                    Na = Na + 1
                    BTEMP3(i, Na) = _model.AX(k, m)
                Next m
            Next k
            ' Excluded-instrument rows follow after the Kex exogenous rows, matching Z'Z.
            i = _model.Kex
            For j = _model.iXiv_First To _model.iXiv_Last
                i = i + 1
                Na = 0
                For m = _model.iVen_First To _model.iVen_Last
                    Na = Na + 1
                    BTEMP3(i, Na) = _model.AX(j, m)
                Next m
            Next j
            '* 0 END LOOP
            Dim OVR1, OVR2 As Double
            Dim SSTstg1, SSEstg1, SSMSTG1 As Double
            ReDim _model.BetaStg1(0 To _model.Kz, 0 To _model.Ken)
            ReDim _model.SbStg1(0 To _model.Kz, 0 To _model.Ken)
            ReDim _model.DFEstg1(0 To _model.Ken), _model.DFMstg1(0 To _model.Ken), _model.DFTstg1(0 To _model.Ken), _model.MSEstg1(0 To _model.Ken), _model.R2stg1(0 To _model.Ken)
            ' BetaStg1 = (Z'Z)^-1 Z'W, so column i holds the first-stage coefficients for
            ' endogenous variable i.
            Call MatrixPrintHelpers.MultiplyMatrices2(0, _model.Kz, _model.Kz, _model.Ken, A11, BTEMP3, _model.BetaStg1)
            For i = 1 To _model.Ken
                ReDim TempBeta(0 To _model.Kz)
                ReDim TempBeta1(0 To _model.Kz)
                ' Copies column i of the coefficients and of Z'W so the vector helpers can work on
                ' one first-stage fit at a time.
                For j = 1 To _model.Kz
                    TempBeta(j) = _model.BetaStg1(j, i)
                    TempBeta1(j) = BTEMP3(j, i)
                Next j
                OVR1 = 0.0 : OVR2 = 0.0
                ' OVR1 = g'Z'Zg and OVR2 = g'Z'w give that fit's residual sum of squares without
                ' the raw data.
                Call MatrixPrintHelpers.QuadraticForm(_model.Kz, TempBeta, ZpZ, OVR1)
                Call MatrixPrintHelpers.DotProduct(_model.Kz, TempBeta, TempBeta1, OVR2)
                Dim YpY1 As Double = 0
                ' Nv puts endogenous variable i at index Kex+i+1 in AX and Sum, directly after y
                ' and the Kex exogenous rows.
                Dim Nv As Integer = _model.Kex + i + 1
                '* 1 START
                If _model.N > 0 Then
                    YpY1 = _model.Sum(Nv) / _model.N * _model.Sum(Nv)
                Else
                    YpY1 = -1.7E+308
                End If
                ' Same degree-of-freedom rule as the main fit but with Kz instruments as the
                ' model, so DFE is N − Kz.
                If _model.Intercept = 0 Then
                    SSTstg1 = _model.AX(Nv, Nv)
                    _model.DFTstg1(i) = _model.N
                    _model.DFMstg1(i) = _model.Kz
                    _model.DFEstg1(i) = _model.DFTstg1(i) - _model.DFMstg1(i)
                Else
                    If _model.N > 0 Then
                        SSTstg1 = _model.AX(Nv, Nv) - YpY1
                    Else
                        SSTstg1 = _model.AX(Nv, Nv)
                    End If
                    _model.DFTstg1(i) = _model.N - 1
                    _model.DFMstg1(i) = _model.Kz - 1
                    _model.DFEstg1(i) = _model.DFTstg1(i) - _model.DFMstg1(i)
                End If
                ' w'w − 2g'Z'w + g'Z'Zg, the expanded (w − Zg)'(w − Zg).
                SSEstg1 = _model.AX(Nv, Nv) - 2 * OVR2 + OVR1
                SSMSTG1 = SSTstg1 - SSEstg1
                ' When SST ≤ 0 this fit's R² is left at the 0 from the ReDim.
                If SSTstg1 > 0.0 Then
                    _model.R2stg1(i) = 1.0 - SSEstg1 / SSTstg1
                End If
                If _model.DFEstg1(i) > 0 Then
                    _model.MSEstg1(i) = SSEstg1 / _model.DFEstg1(i)
                    For j = 1 To _model.Kz
                        ' Each standard error is the root of the diagonal of (Z'Z)^-1 times MSE;
                        ' when DFE ≤ 0 the column stays zero.
                        _model.SbStg1(j, i) = Math.Sqrt(Math.Abs(A11(j, j) * _model.MSEstg1(i)))
                    Next j
                Else
                    _model.MSEstg1(i) = -1.7E+308
                End If
            Next i
        End Sub
    End Class
End Namespace
