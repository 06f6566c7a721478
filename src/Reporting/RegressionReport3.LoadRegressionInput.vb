' Fills a regression record from the V(0) value of each numbered panel setting, then sizes that
' record's result arrays. The values are turned into counts, digit-format patterns, bootstrap and
' randomization-test options, alpha labels, picture flags and loess parameters. When bootstrap or
' a randomization test is active, the random generator is seeded first, and an error from seeding
' is returned in FormError.
Namespace Reporting
    Partial Module RegressionReport3

        Public Sub LoadRegressionInput(ByRef Reg As RegressionTypes.LinRegType, ByRef P() As Reporting2.PanelObjType)
            Dim ReturnCode As Integer
            With Reg
                .Notes = Math.Abs(P(14).V(0))
                ' The randomization-test count stays zero unless panel 7 is nonzero and panel 27
                ' is not 2. Panel 27 equal to 2 also turns off bootstrap below.
                If P(7).V(0) <> 0 And P(27).V(0) <> 2 Then
                    .NRandTest = CInt(ToDouble2(P(106).V(0)))
                Else
                    .NRandTest = 0
                End If
                .DoubleFlag = P(69).V(0)
                ' A setting of 1 becomes 0, and any other value becomes 2. Every format pattern
                ' below is built with the result.
                If .DoubleFlag = 1 Then .DoubleFlag = 0 Else .DoubleFlag = 2
                .FormatSlope = BuildDigitPattern(P(78).V(0), .DoubleFlag)
                .FormatProbability = BuildDigitPattern(P(77).V(0), .DoubleFlag)
                .FormatStandardError = BuildDigitPattern(P(79).V(0), .DoubleFlag)
                .FormatTStatistic = BuildDigitPattern(P(80).V(0), .DoubleFlag)
                .FormatRSquared = BuildDigitPattern(P(81).V(0), .DoubleFlag)
                .FormatX = BuildDigitPattern(P(82).V(0), .DoubleFlag)
                .FormatY = BuildDigitPattern(P(83).V(0), .DoubleFlag)
                .FmtRes = BuildDigitPattern(P(84).V(0), .DoubleFlag)
                .FormatStandardDeviation = BuildDigitPattern(P(85).V(0), .DoubleFlag)
                .FormatSumOfSquares = BuildDigitPattern(P(86).V(0), .DoubleFlag)
                .FormatMatrix = BuildDigitPattern(P(87).V(0), .DoubleFlag)

                .NXVals = BuildSequence(0, UCase(P(91).V(0)), .XVals, -1.7E+308, 1.7E+308)
                .BootstrapType.Active = Math.Abs(P(6).V(0))
                If P(27).V(0) = 2 Then .BootstrapType.Active = 0
                If .BootstrapType.Active = 1 Then
                    .BootstrapType.Azero = GlobalSettings.ChartScale
                    ReDim .BootstrapType.Beta(1)
                    ' This caps Azero at 1E-20: a larger chart scale is replaced, and a smaller
                    ' one is kept.
                    If .BootstrapType.Azero > 1.0E-20 Then .BootstrapType.Azero = 1.0E-20
                    .BootstrapType.Nb = CInt(ToDouble2(P(102).V(0)))
                    .BootstrapType.Method = P(103).V(0)
                    .BootstrapType.Redos = CInt(ToDouble2(P(104).V(0)))
                    ' Panel selections start at zero, so each is shifted: 0 gives 1 percentile
                    ' type, and the same idea gives 2 leverage groups and loess degree 1.
                    .BootstrapType.Percentiles = P(97).V(0) + 1
                    .BootstrapType.CL_Type = P(98).V(0)
                    .BootstrapType.NoInt = .NoIntercept
                    .BootstrapType.NAlphas = BuildSequence(0, UCase(P(105).V(0)), .BootstrapType.Alpha, 0.5, 0.99999999)
                End If
                ' The bitwise Or is nonzero when either bootstrap or the random-test count is
                ' nonzero, so one seed serves both.
                If (.BootstrapType.Active Or .NRandTest) <> 0 Then
                    .BootstrapType.RandomSeed = ToDouble2(P(63).V(0))
                    InitializeRandom(.BootstrapType.RandomSeed, .BootstrapType.SeedWasGenerated, .FormError)
                    ' Leaving here on a seeding error means leverage groups, alpha, picture flags
                    ' and loess fields are never set.
                    If .FormError <> "" Then Exit Sub
                End If

                .LevGroups = P(24).V(0) + 2

                .Alpha1 = ToDouble2(P(9).V(0))
                .Alpha = ToDouble2(P(8).V(0))
                ' Alpha 0.05 gives 95 for the confidence label and 5 for the alpha label before
                ' formatting.
                .AlphaCLStr = Format(100 * (1 - .Alpha), NError)
                .AlphaStr = Format(100 * .Alpha, NError)
                If Right(.AlphaCLStr, 2) = GlobalSettings.PrinterName & NError Then
                    .AlphaStr = Format(100 * .Alpha, NError & sPlace)
                    .AlphaCLStr = Format(100 * (1 - .Alpha), NError & sPlace)
                End If

                ' Any value other than 0 or 1 is stored as 9.
                Select Case P(90).V(0)
                    Case 0 : .PictureSizeFlag = 0
                    Case 1 : .PictureSizeFlag = 1
                    Case Else : .PictureSizeFlag = 9
                End Select
                Select Case P(88).V(0)
                    Case 0 : .PictureSizeXY = 0
                    Case 1 : .PictureSizeXY = 1
                    Case Else : .PictureSizeXY = 9
                End Select

                .Loess.P = P(93).V(0) + 1
                .Loess.NumIters = P(94).V(0)
                SpecialFunctions.ReadNumber(P(92).V(0), .Loess.Frac, ReturnCode)
                ' The fraction is entered as a percentage: 50 gives 0.5. A result of 0 or below
                ' becomes 0.1, and 1 or above becomes 0.9.
                .Loess.Frac = .Loess.Frac / 100.0#
                If .Loess.Frac <= 0 Then .Loess.Frac = 0.1#
                If .Loess.Frac >= 1 Then .Loess.Frac = 0.9#
            End With
        End Sub

        Public Sub AllocateResultArrays(ByRef Reg As RegressionTypes.LinRegType)
            With Reg
                ' ReDim without Preserve discards earlier contents, so calling this again clears
                ' all prior results.
                ReDim .AdjustedX(4), .AdjustedXX(4), .Beta(1), .SlopeXOnY(1), .SlopeYOnX(1)
                ReDim .BetaLCL(1), .BetaUCL(1), .Decision(1)
                ReDim .Max(2), .Mean(2), .Min(2), .Power(1)
                ReDim .SeBeta(1), .StdBeta(1), .CrossProductMatrix(2, 2), .InverseCrossProductMatrix(1, 1)
                ReDim .TValue(1), .TProb(1), .VarianceCovariance(1, 1)
            End With
        End Sub

    End Module
End Namespace
