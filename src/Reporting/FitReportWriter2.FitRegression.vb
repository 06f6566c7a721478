' Builds the text of a regression model from the selected transform terms, then fits that model by
' least squares over one transformed X series and one transformed Y series. BuildModelExpression
' walks the term slots. It records each active slot index in Model1, counts the active slots in
' NumXs and names the coefficients. FitRegression relies on those values, so it has to run after
' BuildModelExpression for the same C. The fit gathers means and centered cross products in one
' pass, then eliminates and back-substitutes on the packed matrix, and reports failures through
' C.FormError.
Imports System.Math

Namespace Reporting
Friend NotInheritable Partial Class FitReportWriter2

    ''' <summary>
    ''' Cases 0 and 1 build the same expression, while case 2 splits the terms at InnNumerLimit into
    ''' a numerator group and a denominator group. Each active slot adds a coefficient name at
    ''' BetaName(NumXs + 1), so position 1 stays the intercept. Mdl and Model get the form where
    ''' resource string 4258 inside the term's FuncSym is replaced by the scale and offset text,
    ''' while Mdl0 uses the plain FuncSym0 symbol.
    ''' </summary>
    Private Sub BuildModelExpression(ByRef C As RegressionModule.CFitType)

        Dim n As Integer
        Dim j, k As Integer
        Dim Mdl1, Mdl2 As String
        Dim TermIn As String
        Dim mdl3, Mdl4, Mdl5, Mdl6, mdl7 As String

        Select Case C.FPT.ModelClass

            Case 0
                C.NumXs = 0
                ' Cleared on each call so indices from an earlier model do not remain. It holds at
                ' most 99 selected terms, and slot 0 stays zero, which FitRegression relies on
                ' when it shifts the coefficients.
                ReDim C.FPT.Model1(99)
                If C.ID = 0 Then
                    C.BetaName(1) = "Intercept"
                Else
                    C.BetaName(1) = "Logistic Intercept"
                End If
                C.TermName(1) = ""
                Mdl1 = C.BetaName(1)
                C.FPT.Mdl0 = C.BetaName(1)
                For n = 1 To C.FPT.InnLimit
                    If C.FPT.Inn(n) > 0 Then
                        C.NumXs += 1
                        C.FPT.Model1(C.NumXs) = n
                        TermIn = ""
                        ' The argument text records scale and offset only when they differ from
                        ' the identity: Mult 2 with Add 3 gives "(2* + 3)", while Mult 1 with Add
                        ' 0 gives an empty string.
                        If C.FPT.Mult(n) <> 1 Then TermIn = CStr(C.FPT.Mult(n)) + "*"
                        If C.FPT.Add(n) <> 0 Then TermIn = TermIn + " + " + CStr(C.FPT.Add(n))
                        If TermIn <> "" Then TermIn = "(" + TermIn + ")"

                        mdl3 = ListSamples.ReplaceWithMode(0, C.FuncSym(C.FPT.Inn(n)), ResourceStrings.GetString(4258), TermIn)
                        If C.ID = 0 Then
                            ' Names use the slot index n, not the running count, so with slots 2
                            ' and 5 active the names are B2 and B5, stored at positions 2 and 3.
                            C.BetaName(C.NumXs + 1) = "B" + n.ToString
                        Else
                            C.BetaName(C.NumXs + 1) = "G" + n.ToString
                        End If
                        C.TermName(C.NumXs + 1) = C.FuncSym0(C.FPT.Inn(n))
                        mdl3 = C.BetaName(C.NumXs + 1) + " * " + mdl3 + ")"
                        Mdl1 = Mdl1 + " + " + mdl3
                        C.FPT.Mdl0 += (" + " + C.BetaName(C.NumXs + 1) + " * " + C.FuncSym0(C.FPT.Inn(n)))
                    End If
                Next n
                C.FPT.Mdl = Mdl1
                C.FPT.Model = Mdl1
            ' Same steps as case 0.
            Case 1
                C.NumXs = 0
                ReDim C.FPT.Model1(99)
                If C.ID = 0 Then
                    C.BetaName(1) = "Intercept"
                Else
                    C.BetaName(1) = "Logistic Intercept"
                End If
                C.TermName(1) = ""
                Mdl2 = C.BetaName(1)
                C.FPT.Mdl0 = C.BetaName(1)
                For j = 1 To C.FPT.InnLimit
                    If C.FPT.Inn(j) > 0 Then
                        C.NumXs = C.NumXs + 1
                        C.FPT.Model1(C.NumXs) = j
                        TermIn = ""
                        If C.FPT.Mult(j) <> 1 Then TermIn = CStr(C.FPT.Mult(j)) + "*"
                        If C.FPT.Add(j) <> 0 Then TermIn = TermIn + " + " + CStr(C.FPT.Add(j))
                        If TermIn <> "" Then TermIn = "(" + TermIn + ")"

                        Mdl4 = ListSamples.ReplaceWithMode(0, C.FuncSym(C.FPT.Inn(j)), ResourceStrings.GetString(4258), TermIn)
                        If C.ID = 0 Then
                            C.BetaName(C.NumXs + 1) = "B" + j.ToString
                        Else
                            C.BetaName(C.NumXs + 1) = "G" + j.ToString
                        End If
                        C.TermName(C.NumXs + 1) = C.FuncSym0(C.FPT.Inn(j))
                        Mdl4 = C.BetaName(C.NumXs + 1) + " * " + Mdl4 + ")"
                        Mdl2 = Mdl2 + " + " + Mdl4
                        C.FPT.Mdl0 += (" + " + C.BetaName(C.NumXs + 1) + " * " + C.FuncSym0(C.FPT.Inn(j)))
                    End If
                Next j
                C.FPT.Mdl = Mdl2
                C.FPT.Model = Mdl2
            Case 2 'Numerator/Denominator

                C.NumXs = 0
                ReDim C.FPT.Model1(99)
                C.BetaName(1) = "Intercept"
                If C.ID = 0 Then
                    C.BetaName(1) = "Intercept"
                Else
                    C.BetaName(1) = "Logistic Intercept"
                End If
                C.TermName(1) = ""
                Mdl3 = C.BetaName(1)
                Mdl4 = "Denominator"
                Mdl5 = Mdl3
                Mdl6 = Mdl4

                For k = 1 To C.FPT.InnLimit
                    If C.FPT.Inn(k) > 0 Then
                        C.NumXs = C.NumXs + 1
                        C.FPT.Model1(C.NumXs) = k
                        TermIn = ""
                        If C.FPT.Mult(k) <> 1 Then TermIn = CStr(C.FPT.Mult(k)) + "*"
                        If C.FPT.Add(k) <> 0 Then TermIn = TermIn + " + " + CStr(C.FPT.Add(k))
                        If TermIn <> "" Then TermIn = "(" + TermIn + ")"

                        mdl7 = ListSamples.ReplaceWithMode(0, C.FuncSym(C.FPT.Inn(k)), ResourceStrings.GetString(4258), TermIn)
                        ' Slots up to InnNumerLimit belong to the numerator, and later slots are
                        ' renumbered from 1: with InnNumerLimit 4, slot 6 is named B2 (or G2).
                        If k <= C.FPT.InnNumerLimit Then
                            If C.ID = 0 Then
                                C.BetaName(C.NumXs + 1) = "B" + k.ToString
                            Else
                                C.BetaName(C.NumXs + 1) = "G" + k.ToString
                            End If
                        Else
                            If C.ID = 0 Then
                                C.BetaName(C.NumXs + 1) = "B" + (k - C.FPT.InnNumerLimit).ToString
                            Else
                                C.BetaName(C.NumXs + 1) = "G" + (k - C.FPT.InnNumerLimit).ToString
                            End If
                        End If
                        C.TermName(C.NumXs + 1) = C.FuncSym0(C.FPT.Inn(k))
                        mdl7 = C.BetaName(C.NumXs + 1) + " * " + mdl7 + ")"
                        If k <= C.FPT.InnNumerLimit Then
                            Mdl3 = Mdl3 + " + " + mdl7
                            Mdl5 = Mdl5 + " + " + C.BetaName(C.NumXs + 1) + " * " + C.FuncSym0(C.FPT.Inn(k))
                        Else
                            Mdl4 = Mdl4 + " + " + mdl7
                            Mdl6 = Mdl6 + " + " + C.BetaName(C.NumXs + 1) + " * " + C.FuncSym0(C.FPT.Inn(k))
                        End If
                    End If
                Next k
                ' Mdl4 still equal to its starting label means no denominator term was active, so
                ' only the numerator text is used.
                If Mdl4 = "Denominator" Then ' Only numerator variables
                    C.FPT.Mdl = Mdl3
                    C.FPT.Model = Mdl3
                    C.FPT.Mdl0 = Mdl5
                ElseIf Mdl3 = "Denominator" Then
                    C.FPT.Mdl = "Denominator + " + Mdl4 + ")"
                    C.FPT.Mdl0 = "Denominator + " + Mdl6 + ")"
                    C.FPT.Model = "Denominator + " + Mdl4 + ")"
                Else
                    C.FPT.Mdl = "(" + Mdl3 + "+" + Mdl4 + ")"
                    C.FPT.Mdl0 = "(" + Mdl5 + " + " + Mdl6 + ")"
                    C.FPT.Model = "(" + Mdl3 + " + " + Mdl4 + ")"
                End If
                Mdl4 = ""
                Mdl3 = ""
        End Select
    End Sub

    ''' <summary>
    ''' Fits Y = b0 + Σ bj·Xj, where each Xj is a transform of the same input X, and stores the
    ''' coefficients in C.FPT.Beta. Rows where X, Y or any transform equals -1.7E308 are dropped. On
    ''' a constant column or too few rows it sets C.FormError and returns early, leaving Beta sized
    ''' but unsolved.
    ''' </summary>
    Private Sub FitRegression(ByRef C As RegressionModule.CFitType)

        Dim i, L, j, k, n, IJ, IJ2 As Integer
        Dim mdl3 As Integer
        Dim LimJ, NP, p1 As Integer
        Dim Factor As Double
        Dim Yv, N1, ValueTX(), Var, X3, TV, deltaY128, X1 As Double

        C.numXys = C.NumXs + 1
        ' Size of the packed lower triangle of the cross-product matrix that includes Y. With 2
        ' terms, numXys is 3 and NP is 3 + 3 = 6.
        NP = C.numXys * (C.numXys - 1) / 2 + C.numXys
        ReDim C.SSCP(NP), C.Jacobian(C.numXys)
        C.N = 0
        N1 = 0
        ReDim ValueTX(C.numXys)
        'Estimates of sample means and S Only continuous variables used in the regression

        For L = 1 To C.FPT.NumObs
            ' Checks for cancellation once every 100 rows.
            If L Mod 100 = 0 Then ChartHelpers.PollForCancel()
            Yv = C.YTran(L)
            X1 = C.XTran(L)
            ' -1.7E308 marks a missing value throughout, and such a row is skipped by marking its
            ' Y slot missing.
            If X1 <> -1.7E308 And Yv <> -1.7E308 Then
                mdl3 = 0
                Select Case C.FPT.ModelClass
                    Case 0
                        For j = 1 To C.NumXs
                            k = C.FPT.Model1(j)

                            ValueTX(j) = CurveModels.TransformValue(C.FPT.Inn(k), X1, C.FPT.Add(k), C.FPT.Mult(k))
                            If ValueTX(j) = -1.7E308 Then
                                ' Here mdl3 is an Integer flag meaning at least one transform
                                ' failed for this row.
                                mdl3 = 1
                            End If
                        Next j ' end x variable loop
                    Case 1
                        For j = 1 To C.NumXs
                            k = C.FPT.Model1(j)

                            ValueTX(j) = CurveModels.TransformValue(C.FPT.Inn(k), X1, C.FPT.Add(k), C.FPT.Mult(k))
                            If ValueTX(j) = -1.7E308 Then
                                mdl3 = 1
                            End If
                        Next j ' end x variable loop
                    Case 2
                        For j = 1 To C.NumXs
                            k = C.FPT.Model1(j)
                            TV = CurveModels.TransformValue(C.FPT.Inn(k), X1, C.FPT.Add(k), C.FPT.Mult(k))
                            If TV <> -1.7E308 Then
                                If k <= C.FPT.InnNumerLimit Then
                                    ValueTX(j) = TV
                                Else
                                    ' Denominator terms are regressed as Y times the transformed
                                    ' value. Y·(1 + Σ g·x) = N rearranges to Y = N − Σ g·(Y·x), so
                                    ' these coefficients come out negated and are flipped back at
                                    ' the end.
                                    ValueTX(j) = Yv * TV ' Timesby y
                                End If
                            Else
                                mdl3 = 1
                            End If
                        Next j ' end x variable loop

                End Select
                If mdl3 = 0 Then
                    ' The last column always holds Y, so ValueTX(numXys) doubles as the
                    ' keep-or-skip flag for the row.
                    ValueTX(C.numXys) = Yv
                Else
                    ValueTX(C.numXys) = -1.7E308
                End If
            Else
                ValueTX(C.numXys) = -1.7E308
            End If

            If ValueTX(C.numXys) <> -1.7E+308 Then

                ' One-pass update of the running means in C.Jacobian and the centered
                ' cross-product sums in C.SSCP. Each pair gains (n−1)/n·(xi−mean_i)(xj−mean_j),
                ' using the means from before this row. For one column with values 2 then 4, the
                ' first row sets the mean to 2; the second gives delta 1, adds 1·(4−2)=2 to the
                ' sum and moves the mean to 3.
                C.N = C.N + 1
                N1 += 1
                For i = 1 To C.numXys
                    Var = ValueTX(i)
                    If C.N > 1 Then
                        deltaY128 = (Var - C.Jacobian(i)) / N1
                        X3 = (N1 - 1) * deltaY128
                        ' This loop finishes before mean i is updated below, and later means
                        ' change only in later i passes, so every product uses the old means.
                        For j = i To C.numXys
                            n = FitRoutines.TriangularIndex(j, i)
                            C.SSCP(n) = C.SSCP(n) + X3 * (ValueTX(j) - C.Jacobian(j))
                        Next j
                        'end loop of j which goes i to number of Xys
                    Else
                        ' On the first row the mean is still zero and N1 is 1, so this just sets
                        ' the mean to the value.
                        deltaY128 = (Var - C.Jacobian(i)) / N1
                    End If
                    C.Jacobian(i) = C.Jacobian(i) + deltaY128

                Next i
                'end loop of i which goes from 1 to num of xys

            End If
        Next L

        ' C.N counts only the rows that passed every missing-value check.
        C.NumObs = C.N
        ChartHelpers.PollForCancel()

        C.numXys = C.NumXs + 1 '1 means it is Y itself
        ReDim C.FPT.Beta(C.numXys)
        ReDim C.FPT.Gradient(NP)

        For i = 1 To C.numXys
            ' Diagonal entries are sums of squared deviations, so one below Azero means that
            ' column is constant; the check also covers Y at index numXys.
            If C.SSCP(FitRoutines.TriangularIndex(i, i)) < C.FPT.Azero Then
                C.FormError = "Model input independent variable # " & i & " has zero variation"
                Exit Sub
            End If
        Next i

        L = FitRoutines.TriangularIndex(C.numXys, C.numXys)
        ' Copies the packed matrix, slot 0 included, into Gradient, which the elimination below
        ' overwrites.
        For i = 0 To L
            C.FPT.Gradient(i) = C.SSCP(i)
        Next i

        ' At least one kept row is required per coefficient, intercept included.
        If C.N < C.NumXs + 1 Then
            C.FormError = "Not enough data with all input variables"
            Exit Sub
        End If

        ' Forward elimination on the packed symmetric matrix. Rows are taken in ascending order,
        ' and each column i is reduced by every earlier pivot j. Afterwards entry (k, j) for k > j
        ' holds the reduced row j, and entry (numXys, j) holds its reduced right-hand side. A
        ' pivot at or below Azero is zeroed and contributes no reduction.
        For i = 2 To C.numXys
            LimJ = i - 1
            For j = 1 To LimJ
                IJ = FitRoutines.TriangularIndex(j, j)
                If C.FPT.Gradient(IJ) <= C.FPT.Azero Then
                    C.FPT.Gradient(IJ) = 0
                    Factor = 0
                Else
                    IJ2 = FitRoutines.TriangularIndex(i, j)
                    Factor = C.FPT.Gradient(IJ2) / C.FPT.Gradient(IJ)
                End If

                For k = i To C.numXys
                    IJ = FitRoutines.TriangularIndex(k, i)
                    L = FitRoutines.TriangularIndex(k, j)
                    C.FPT.Gradient(IJ) = C.FPT.Gradient(IJ) - C.FPT.Gradient(L) * Factor
                Next k
            Next j
        Next i
        'end the loop of the Cholesky

        'Solve the equation
        For j = C.NumXs To 1 Step -1
            ' Back substitution from the last term: Beta(j) = (reduced Y entry − Σ
            ' Beta(k)·entry(k, j)) / pivot, for k > j. A zeroed pivot leaves that coefficient at
            ' 0, so it adds nothing to earlier rows.
            IJ = FitRoutines.TriangularIndex(j, j)
            C.FPT.Beta(j) = 0.0
            If C.FPT.Gradient(IJ) <= C.FPT.Azero Then
                C.FPT.Gradient(IJ) = 0
            Else
                C.FPT.Beta(j) = C.FPT.Gradient(FitRoutines.TriangularIndex(C.numXys, j)) / C.FPT.Gradient(IJ)
                If j <> C.NumXs Then
                    p1 = j + 1
                    For k = p1 To C.NumXs
                        C.FPT.Beta(j) = C.FPT.Beta(j) - C.FPT.Beta(k) * C.FPT.Gradient(FitRoutines.TriangularIndex(k, j)) / C.FPT.Gradient(IJ)
                    Next k
                End If
            End If
        Next j

        'Now get the B(0) estimate

        C.FPT.Beta(0) = C.Jacobian(C.numXys)


        ' Because the sums are centered, the intercept is mean Y minus Σ mean_j·Beta(j).
        ' Coefficients below Azero are set to 0 before they enter this sum.
        For j = 1 To C.NumXs
            'truncate the number
            If Abs(C.FPT.Beta(j)) < C.FPT.Azero Then
                C.FPT.Beta(j) = 0
            End If
            C.FPT.Beta(0) = C.FPT.Beta(0) - C.Jacobian(j) * C.FPT.Beta(j)
        Next j

        ChartHelpers.PollForCancel()

        If Abs(C.FPT.Beta(0)) < C.FPT.Azero Then
            C.FPT.Beta(0) = 0
        End If


        ' The working arrays are released once the coefficients are known.
        ReDim C.SSCP(0)
        ReDim C.Jacobian(0)
        ReDim C.FPT.Gradient(0)

        C.FPT.NumParms = C.NumXs + 1
        For j = 1 To C.FPT.NumParms
            C.LowerBound(j) = -1.0E+119
            C.UpperBound(j) = 1.0E+119
            C.FPT.FixedBound(j) = 1
        Next j


        ' Shifts the coefficients up one place so Beta(1) is the intercept, matching BetaName(1);
        ' running downward keeps each value from being overwritten before it moves. Model1(j − 1)
        ' gives the slot of the term that lands at j, and slots above InnNumerLimit are negated,
        ' which restores the sign of denominator terms. For j = 1 this reads Model1(0), which
        ' BuildModelExpression left at zero.
        For j = C.FPT.NumParms To 1 Step -1
            C.FPT.Beta(j) = C.FPT.Beta(j - 1)
            If (C.FPT.Model1(j - 1) > C.FPT.InnNumerLimit) Then
                C.FPT.Beta(j) = -C.FPT.Beta(j)
            End If
        Next j
        ' The intercept now lives in Beta(1), so slot 0 is cleared.
        C.FPT.Beta(0) = 0

    End Sub

End Class
End Namespace
