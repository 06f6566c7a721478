' Reads the fit settings from the report form's panel objects into a CFitType record before a
' regression run. InitializeFitParameters copies the X and Y variables and labels and builds
' parameter term codes for model class 0 from iP1 and iP2. It then reads and range-checks the
' search settings (Lambda, its increase and decrease factors, NashPhi), reads the display flags,
' sizes the beta, variable and iteration arrays, and counts observations. Any failed check stores
' a message in Q.FormError and returns at once, leaving every later field unset.
Namespace Reporting

    Partial Friend NotInheritable Class FitReportWriter2

        ''' <summary>
        ''' Gets all the data in the report form, checks it for validity, and initializes variables in preparation for
        ''' the run.
        ''' </summary>
        ''' <param name="Q">Type CFitType. The variable in which all intermediate work
        '''  is to be stored and passed back out.</param>
        Private Sub InitializeFitParameters(ByRef Q As RegressionModule.CFitType)
            Dim I As Integer, NumData As Integer, V1 As Integer, H1 As Integer

            ' Formats and percentiles are loaded before any other part of Q is filled from the
            ' form.
            LoadFormatsAndPercentiles(Q)

            Q.FPT.YVar = Q.YVar
            Q.FPT.LabY = ProcDataHelpers.FormatValueLabel(Q.VariableNames, 0, 0, Q.YVar)
            Q.FPT.YTransNo = CInt(_panelObjects(2).V(0) + 1)
            ' The transformed Y label combines the function symbol chosen by YTransNo with the
            ' plain Y label.
            Q.FPT.LabTranY = ListSamples.ReplaceWithMode(0, Q.FuncSym(Q.FPT.YTransNo), StringTable.ReadString(4258), Q.FPT.LabY)

            Q.FPT.XVar = Q.XVar
            Q.FPT.LabX = ProcDataHelpers.FormatValueLabel(Q.VariableNames, 0, 0, Q.XVar)
            Q.FPT.XTransNo = 6  'Identity transformation
            Q.FPT.LabTranX = Q.FPT.LabX

            Select Case Q.FPT.ModelClass
                Case 0 'These models share the property of having no interaction terms between the parameters
                    Q.FPT.InnLimit = 2 'by definition of these models
                    Q.FPT.InnNumerLimit = 2
                    ' ReDim clears any earlier contents; arrays run 0 to InnLimit, and only slots
                    ' 1 and 2 are used.
                    ReDim Q.FPT.Add(Q.FPT.InnLimit)
                    ReDim Q.FPT.Inn(Q.FPT.InnLimit)
                    ReDim Q.FPT.Mult(Q.FPT.InnLimit)
                    I = 1
                    ' Each iP1 value from 1 to 8 maps to a fixed term code for the first slot; iP1
                    ' = 3 gives Inn(1) = 4. Any other value leaves Inn(1) at 0.
                    Select Case Q.iP1
                        Case 1
                            Q.FPT.Inn(I) = 6
                        Case 2
                            Q.FPT.Inn(I) = 5
                        Case 3
                            Q.FPT.Inn(I) = 4
                        Case 4
                            Q.FPT.Inn(I) = 3
                        Case 5
                            Q.FPT.Inn(I) = 2
                        Case 6
                            Q.FPT.Inn(I) = 7
                        Case 7
                            Q.FPT.Inn(I) = 1
                        Case 8
                            Q.FPT.Inn(I) = 8
                    End Select
                    ' A second term exists only when iP2 is positive; with iP2 = 0 the second slot
                    ' stays 0.
                    If Q.iP2 > 0 Then
                        ' When both choices match, the second code is the single-term code plus
                        ' 18, so iP1 = iP2 = 3 gives Inn(1) = 4 and Inn(2) = 22.
                        If Q.iP2 = Q.iP1 Then
                            I = 2
                            Select Case Q.iP2
                                Case 1
                                    Q.FPT.Inn(I) = 24
                                Case 2
                                    Q.FPT.Inn(I) = 23
                                Case 3
                                    Q.FPT.Inn(I) = 22
                                Case 4
                                    Q.FPT.Inn(I) = 21
                                Case 5
                                    Q.FPT.Inn(I) = 20
                                Case 6
                                    Q.FPT.Inn(I) = 25
                                Case 7
                                    Q.FPT.Inn(I) = 19
                                Case 8
                                    Q.FPT.Inn(I) = 26
                            End Select
                        Else 'P1 <> P2
                            ' Different choices reuse the single-term table for the second slot,
                            ' so iP1 = 1 and iP2 = 2 give codes 6 and 5.
                            I = 2
                            Select Case Q.iP2
                                Case 1
                                    Q.FPT.Inn(I) = 6
                                Case 2
                                    Q.FPT.Inn(I) = 5
                                Case 3
                                    Q.FPT.Inn(I) = 4
                                Case 4
                                    Q.FPT.Inn(I) = 3
                                Case 5
                                    Q.FPT.Inn(I) = 2
                                Case 6
                                    Q.FPT.Inn(I) = 7
                                Case 7
                                    Q.FPT.Inn(I) = 1
                                Case 8
                                    Q.FPT.Inn(I) = 8
                            End Select
                        End If
                    End If
                Case 1

                Case 2

            End Select

            ' Every term slot starts with an additive offset of 0 and a multiplier of 1.
            For I = 1 To Q.FPT.InnLimit
                Q.FPT.Add(I) = 0
                Q.FPT.Mult(I) = 1
            Next I
            'End of initializations

            '** Get PARAMETER values from form and store them in appropriate places 

            Q.FPT.Azero = SpecialFunctions.ToDouble2(_panelObjects(51).V(0))

            If IsNumeric(_panelObjects(71).V(0)) Then
                Q.ScaleFactor = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
            Else
                ' A non-numeric scale entry falls back to the square root of pi over 2, about
                ' 1.2533.
                Q.ScaleFactor = Math.Sqrt(Math.PI / 2)
            End If
            Q.Lambda = SpecialFunctions.ToDouble2(_panelObjects(46).V(0))
            Q.LambdaIncrease = SpecialFunctions.ToDouble2(_panelObjects(47).V(0))
            Q.LambdaDecrease = SpecialFunctions.ToDouble2(_panelObjects(48).V(0))
            Q.NashPhi = SpecialFunctions.ToDouble2(_panelObjects(49).V(0))
            ' Checks run in a fixed order of Lambda, decrease, increase, then NashPhi, and only
            ' the first failure is reported. The three Lambda values must lie from 1E-9 to 1000
            ' inclusive, and NashPhi from 0 to 100 inclusive.
            If Q.Lambda < 0.000000001 Or Q.Lambda > 1000.0 Then
                Q.FormError = GlobalSettings.UpdateMessages(578)
                Exit Sub
            Else
                If Q.LambdaDecrease < 0.000000001 Or Q.LambdaDecrease > 1000.0 Then
                    Q.FormError = GlobalSettings.UpdateMessages(579)
                    Exit Sub
                Else
                    If Q.LambdaIncrease < 0.000000001 Or Q.LambdaIncrease > 1000.0 Then
                        Q.FormError = GlobalSettings.UpdateMessages(580)
                        Exit Sub
                    Else
                        If Q.NashPhi < 0.0 Or Q.NashPhi > 100.0 Then
                            Q.FormError = GlobalSettings.UpdateMessages(581)
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' CInt rounds half to even, so an entry of 12.5 gives 12 iterations.
            Q.MaxIters = CInt(SpecialFunctions.ToDouble2(_panelObjects(50).V(0)))

            Q.ShowPercentiles = CInt(_panelObjects(65).V(0))
            Q.ShowNormalityTest = CInt(_panelObjects(64).V(0))
            Q.ShowIters = CInt(_panelObjects(56).V(0))
            Q.ShowRS = CInt(_panelObjects(55).V(0))
            Q.ShowSearch = CInt(_panelObjects(167).V(0))
            Q.ShowEstimation = CInt(_panelObjects(53).V(0))
            Q.ShowHighPrecision = CInt(_panelObjects(62).V(0))

            Q.ShowAOV = CInt(_panelObjects(61).V(0))
            Q.ShowCorrs = CInt(_panelObjects(57).V(0))
            Q.ShowResid = CInt(_panelObjects(58).V(0))
            Q.FPT.Alpha = SpecialFunctions.ToDouble2(_panelObjects(54).V(0))
            ' The form holds a confidence percentage; an entry of 95 becomes (100 - 95) / 100 =
            ' 0.05.
            Q.FPT.Alpha = (100 - Q.FPT.Alpha) / 100
            Q.ShowProbPlotRaw = CInt(_panelObjects(89).V(0))
            Q.ShowProbPlotTrans = CInt(_panelObjects(90).V(0))
            Q.ShowFuncPlotRaw = CInt(_panelObjects(59).V(0))
            Q.ShowFuncPlotTrans = CInt(_panelObjects(60).V(0))
            Q.ShowResidPlotRaw = CInt(_panelObjects(87).V(0))
            Q.ShowResidPlotTrans = CInt(_panelObjects(88).V(0))

            Q.FPT.NumFpts = CInt(SpecialFunctions.ToDouble2(_panelObjects(55).V(0)))

            ' Transform 6 is the identity code, so plots on the transformed scale are switched
            ' off.
            If Q.FPT.YTransNo = 6 Then
                Q.ShowProbPlotTrans = 0
                Q.ShowResidPlotTrans = 0
                Q.ShowFuncPlotTrans = 0
            End If

            Q.FPT.NumParms = 0
            ' ReDim discards any earlier betas, bounds and fixed flags, and sizes all three arrays
            ' to MaxBetas.
            ReDim Q.FPT.Beta(Q.MaxBetas)
            ReDim Q.FBeta(Q.MaxBetas)
            ReDim Q.FPT.FixedBound(Q.MaxBetas)
            Q.NumVars = 2
            ReDim Q.Vt(Q.NumVars)
            ' Slot 1 of Vt always holds X and slot 2 holds Y.
            Q.Vt(1).VarNo = Q.XVar
            Q.Vt(2).VarNo = Q.YVar

            ' The observation count is the largest last-filled row over Y and each variable in Vt,
            ' each searched with the same H1. If Y ends at row 20 and X at row 25, NumObs is 25.
            H1 = ProcDataHelpers.GetNonEmptyRowCount()
            V1 = ProcDataHelpers.FindLastFilledRow(Q.YVar, H1)
            For I = 1 To Q.NumVars
                NumData = ProcDataHelpers.FindLastFilledRow(Q.Vt(I).VarNo, H1)
                If NumData > V1 Then V1 = NumData
            Next I
            Q.FPT.NumObs = V1

            ' Fewer than two observations stops the setup with an error message.
            If Q.FPT.NumObs < 2 Then
                Q.FormError = StringTable.ReadString(954796)
                Exit Sub
            End If
            'REDIM the ITEREC array to be all empty
            Q.MaxIterLines = 50
            ' The iteration log is recreated with bounds 0 to 50, and both its line count and
            ' iteration counter restart at zero.
            ReDim Q.Iter(Q.MaxIterLines)
            Q.NumIterLines = 0
            Q.Iteration = 0
        End Sub
    End Class
End Namespace
