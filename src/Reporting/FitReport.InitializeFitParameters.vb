Namespace Reporting
Partial Friend NotInheritable Class FitReport

    Private Sub InitializeFitParameters(ByRef X As RegressionModule.CFitType)
        ' Here we load everything in the variables section
        ' We 'just' have to be careful with local variables
        LoadFormatsAndVariables(X)

        ' First we set up the necessary values to create the Y variable labels

        X.FPT.YVar = X.YVar
        With X.FPT
            .LabY = ProcDataHelpers.FormatValueLabel(X.VariableNames, 0, 0, X.YVar)
        End With
        ' The panel stores a zero-based option index and transform numbers start at 1, so option 5
        ' becomes YTransNo 6.
        X.FPT.YTransNo = CInt(_panelObjects(2).V(0) + 1)
        With X.FPT
            .LabTranY = ListSamples.ReplaceWithMode(0, X.FuncSym(X.FPT.YTransNo), (StringTable.ReadString(4258)),
                                              X.FPT.LabY)
        End With

        ' Second we set up the necessary values to create the X1 variable labels

        X.FPT.XVar = X.XVar
        With X.FPT
            .LabX = ProcDataHelpers.FormatValueLabel(X.VariableNames, 0, 0, X.XVar)
        End With
        X.FPT.XTransNo = 6
        X.FPT.LabTranX = X.FPT.LabX

        ' Fifth, we create the regressor labels
        Select Case X.FPT.ModelClass
            Case 0
                X.FPT.InnLimit = 2
                X.FPT.InnNumerLimit = 2
                ' The arrays run 0 to InnLimit; only indexes 1 and 2 are filled.
                ReDim X.FPT.Add(X.FPT.InnLimit)
                ReDim X.FPT.Inn(X.FPT.InnLimit)
                ReDim X.FPT.Mult(X.FPT.InnLimit)
                Dim I As Integer = 1
                ' An iP1 outside 1 to 8 leaves Inn(1) at its ReDim default of 0.
                Select Case X.iP1
                    Case 1
                        X.FPT.Inn(I) = 6
                    Case 2
                        X.FPT.Inn(I) = 5
                    Case 3
                        X.FPT.Inn(I) = 4
                    Case 4
                        X.FPT.Inn(I) = 3
                    Case 5
                        X.FPT.Inn(I) = 2
                    Case 6
                        X.FPT.Inn(I) = 7
                    Case 7
                        X.FPT.Inn(I) = 1
                    Case 8
                        X.FPT.Inn(I) = 8
                End Select
                If X.iP2 > 0 Then
                    ' Choosing the same option for both terms takes the second code from the 19 to
                    ' 26 range instead of repeating the first term's code.
                    If X.iP2 = X.iP1 Then
                        I = 2
                        Select Case X.iP2
                            Case 1
                                X.FPT.Inn(I) = 24
                            Case 2
                                X.FPT.Inn(I) = 23
                            Case 3
                                X.FPT.Inn(I) = 22
                            Case 4
                                X.FPT.Inn(I) = 21
                            Case 5
                                X.FPT.Inn(I) = 20
                            Case 6
                                X.FPT.Inn(I) = 25
                            Case 7
                                X.FPT.Inn(I) = 19
                            Case 8
                                X.FPT.Inn(I) = 26
                        End Select
                    Else

                        I = 2
                        Select Case X.iP2
                            Case 1
                                X.FPT.Inn(I) = 6
                            Case 2
                                X.FPT.Inn(I) = 5
                            Case 3
                                X.FPT.Inn(I) = 4
                            Case 4
                                X.FPT.Inn(I) = 3
                            Case 5
                                X.FPT.Inn(I) = 2
                            Case 6
                                X.FPT.Inn(I) = 7
                            Case 7
                                X.FPT.Inn(I) = 1
                            Case 8
                                X.FPT.Inn(I) = 8
                        End Select
                    End If


                End If
            Case 1
            Case 2
        End Select

        ' Offset 0 and multiplier 1 leave each term unchanged until something changes them.
        For I As Integer = 1 To X.FPT.InnLimit
            X.FPT.Add(I) = 0.0#
            X.FPT.Mult(I) = 1.0#

        Next


        ' Sixth, we load the model fitting values
        X.FPT.Azero = SpecialFunctions.ToDouble2(_panelObjects(51).V(0))

        If IsNumeric(_panelObjects(71).V(0)) Then
            X.ScaleFactor = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
        Else
            ' A blank or non-numeric entry falls back to Sqrt(Pi / 2), about 1.2533.
            X.ScaleFactor = Math.Sqrt(Math.PI / 2)
        End If

        X.Lambda = SpecialFunctions.ToDouble2(_panelObjects(46).V(0)) 'Greek Lambda for Marquardt and Damping Methods
        X.LambdaIncrease = SpecialFunctions.ToDouble2(_panelObjects(47).V(0)) '(Increase in Lambda if Model Fails)
        X.LambdaDecrease = SpecialFunctions.ToDouble2(_panelObjects(48).V(0)) '(Decrease in Lambda if Model is Good)
        X.NashPhi = SpecialFunctions.ToDouble2(_panelObjects(49).V(0)) '(Nash's Exponent 0 to 100 percent)

        'Bounds Checks Here for the Parameters in this subroutine.  If the user tries to resubmit the form, 
        'an error msg will result.

        If X.Lambda < 0.000000001 Or X.Lambda > 1000.0# Then
            X.FormError = GlobalSettings.UpdateMessages(578)
            Return
        ElseIf X.LambdaDecrease < 0.000000001 Or X.LambdaDecrease > 1000.0# Then
            X.FormError = GlobalSettings.UpdateMessages(579)
            Return
        ElseIf X.LambdaIncrease < 0.000000001 Or X.LambdaIncrease > 1000.0# Then
            X.FormError = GlobalSettings.UpdateMessages(580)
            Return
        ElseIf X.NashPhi < 0.0# Or X.NashPhi > 100.0# Then
            X.FormError = GlobalSettings.UpdateMessages(581)
            Return
        End If

        ' CInt rounds halves to the nearest even number, so 2.5 gives 2.
        X.MaxIters = CInt(SpecialFunctions.ToDouble2(_panelObjects(50).V(0))) ' (Max Number of IterS)
        X.ShowPercentiles = CInt(_panelObjects(65).V(0))
        X.ShowNormalityTest = CInt(_panelObjects(64).V(0))
        X.ShowIters = CInt(_panelObjects(56).V(0))
        X.ShowRS = CInt(_panelObjects(55).V(0))
        X.ShowSearch = CInt(_panelObjects(167).V(0))
        X.ShowEstimation = CInt(_panelObjects(53).V(0))
        X.ShowHighPrecision = CInt(_panelObjects(62).V(0)) '(Print High Precision)
        X.ShowAOV = CInt(_panelObjects(61).V(0))
        X.ShowCorrs = CInt(_panelObjects(57).V(0))
        X.ShowResid = CInt(_panelObjects(58).V(0))

        X.FPT.Alpha = SpecialFunctions.ToDouble2(_panelObjects(54).V(0)) '(Confidence Level for Plots)
        ' The panel gives a confidence percent; Alpha holds the tail fraction, so 95 becomes (100
        ' - 95) / 100 = 0.05.
        X.FPT.Alpha = (100.0# - X.FPT.Alpha) / 100.0#

        X.ShowProbPlotRaw = CInt(_panelObjects(89).V(0))
        X.ShowProbPlotTrans = CInt(_panelObjects(90).V(0))

        X.ShowFuncPlotRaw = CInt(_panelObjects(59).V(0))
        X.ShowFuncPlotTrans = CInt(_panelObjects(60).V(0))

        X.ShowResidPlotRaw = CInt(_panelObjects(87).V(0))
        X.ShowResidPlotTrans = CInt(_panelObjects(88).V(0))

        X.FPT.NumFpts = CInt(SpecialFunctions.ToDouble2(_panelObjects(55).V(0)))

        ' Transform 6 leaves the Y unchanged (X uses it with LabTranX = LabX), so the
        ' transformed-scale plots would repeat the raw ones.
        If X.FPT.YTransNo = 6 Then
            'If Scaling on no probability plot is appropriate
            X.ShowProbPlotTrans = 0
            X.ShowResidPlotTrans = 0
            X.ShowFuncPlotTrans = 0

        End If

        X.FPT.NumParms = 0

        ' For the nonlinear command sentence we need an array to hold
        ' the parameters from the equation
        ReDim X.FPT.Beta(X.MaxBetas)
        ReDim X.FBeta(X.MaxBetas)
        ReDim X.FPT.FixedBound(X.MaxBetas)

        ' Seventh, we calculate how many observations are complete for the X,Y and Z variables.
        X.NumVars = 2
        ' Vt is used from index 1; element 0 stays unused.
        ReDim X.Vt(X.NumVars)

        X.Vt(1).VarNo = X.XVar ' first model variable, the X

        X.Vt(2).VarNo = X.YVar ' second model variable, the Y
        ' NumObs is the last filled row of whichever of X or Y runs longer, within the first Blk
        ' rows. Obs2 starts from Y, so the loop only raises it.
        Dim Blk As Integer = ProcDataHelpers.GetNonEmptyRowCount()
        Dim Obs2 As Integer = ProcDataHelpers.FindLastFilledRow(X.YVar, Blk)
        Dim Var As Integer
        For Var = 1 To X.NumVars
            Dim NumObsToHere As Integer = ProcDataHelpers.FindLastFilledRow(X.Vt(Var).VarNo, Blk)
            If NumObsToHere > Obs2 Then Obs2 = NumObsToHere
        Next Var
        X.FPT.NumObs = Obs2

        ' At least two observations are needed before a fit is attempted.
        If X.FPT.NumObs < 2 Then
            X.FormError = StringTable.ReadString(954796)
            Return
        End If

        ' Eighth, we model any specific parameters required.
        X.MaxIterLines = 50
        ReDim X.Iter(X.MaxIterLines)
        X.NumIterLines = 0
        X.Iteration = 0

    End Sub

End Class
End Namespace
