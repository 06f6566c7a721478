' Copies the saved dialog panel values into a linear-regression settings record before a
' regression report runs. Each setting is read from the first value of a fixed panel index, and
' the code rounds, offsets, scales or clamps it on the way. The print formats, bootstrap block,
' random seeding, significance levels, picture-size flags and Loess parameters are filled in that
' order. If seeding reports an error, the method returns early and the fields after it keep their
' prior values.
Option Strict Off
Imports Microsoft.VisualBasic
Imports System
Imports Extreme.Mathematics
Imports Extreme.Statistics


Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Drawing.Printing
Imports TXTextControl
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports GrapeCity.Spreadsheet
Namespace Reporting
Partial Module RegressionReport3
		Public Sub LoadSettings(ByRef regType As RegressionTypes.LinRegType, ByRef panels() As Reporting2.PanelObjType)
			Dim g, i As Integer

			' Rounding turns stored doubles into whole-number switches.
			regType.Notes = System.Math.Round(panels(14).V(0))
			regType.ComputePower = System.Math.Round(panels(192).V(0))

			If ((panels(7).V(0) <> 0) And (panels(27).V(0) <> 2)) Then
				regType.NRandTest = CInt(SpecialFunctions.ToDouble(panels(106).V(0)))
			Else
				regType.NRandTest = 0
			End If

			regType.DoubleFlag = CInt(panels(69).V(0))
			' A stored 1 becomes 0 and any other value becomes 2. The same flag is then passed to
			' every digit pattern below.
			If (regType.DoubleFlag = 1) Then regType.DoubleFlag = 0 Else regType.DoubleFlag = 2
			regType.FmtAlpha = ListSamples.BuildDigitPattern(panels(60).V(0), regType.DoubleFlag)
			regType.FormatSlope = ListSamples.BuildDigitPattern(panels(78).V(0), regType.DoubleFlag)
			regType.FormatProbability = ListSamples.BuildDigitPattern(panels(77).V(0), regType.DoubleFlag)
			regType.FormatStandardError = ListSamples.BuildDigitPattern(panels(79).V(0), regType.DoubleFlag)
			regType.FormatTStatistic = ListSamples.BuildDigitPattern(panels(80).V(0), regType.DoubleFlag)
			regType.FormatRSquared = ListSamples.BuildDigitPattern(panels(81).V(0), regType.DoubleFlag)
			regType.FormatX = ListSamples.BuildDigitPattern(panels(82).V(0), regType.DoubleFlag)
			regType.FormatY = ListSamples.BuildDigitPattern(panels(83).V(0), regType.DoubleFlag)
			regType.FmtRes = ListSamples.BuildDigitPattern(panels(84).V(0), regType.DoubleFlag)
			regType.FormatStandardDeviation = ListSamples.BuildDigitPattern(panels(85).V(0), regType.DoubleFlag)
			regType.FormatSumOfSquares = ListSamples.BuildDigitPattern(panels(86).V(0), regType.DoubleFlag)
			regType.FormatMatrix = ListSamples.BuildDigitPattern(panels(87).V(0), regType.DoubleFlag)
			' Values outside ±1.7E+308 are rejected, so the range covers almost every finite
			' double.
			regType.NXVals = SeriesModule.BuildSequence(0, Trim(panels(91).V(0)), regType.XVals, -CDbl(1.7E+308), CDbl(1.7E+308))

			regType.BootstrapType.Active = System.Math.Round(panels(6).V(0))
			' A panel 27 value of 2 turns off both bootstrapping and randomization tests.
			If (panels(27).V(0) = 2) Then regType.BootstrapType.Active = 0.0#

			If (regType.BootstrapType.Active = 1) Then
				regType.BootstrapType.Azero = GlobalSettings.ChartScale
				ReDim regType.BootstrapType.Beta(1)
				' Azero is capped at 1E-20, so a larger chart scale is replaced by 1E-20.
				If (regType.BootstrapType.Azero > 0.00000000000000000001) Then regType.BootstrapType.Azero = 0.00000000000000000001
				regType.BootstrapType.Nb = CInt(SpecialFunctions.ToDouble2(panels(102).V(0)))
				regType.BootstrapType.Method = CInt(panels(103).V(0))
				regType.BootstrapType.Redos = CInt(SpecialFunctions.ToDouble2(panels(104).V(0)))
				regType.BootstrapType.Percentiles = CInt(panels(97).V(0) + 1)
				regType.BootstrapType.CL_Type = CInt(panels(98).V(0))
				' Copies NoIntercept, so that field must be set before this call.
				regType.BootstrapType.NoInt = regType.NoIntercept
				' Confidence levels are read as percentages between 50 and 99.999999. The loop
				' then turns them into fractions, so 95 becomes 0.95.
				regType.BootstrapType.NAlphas = SeriesModule.BuildSequence(0, Trim(panels(105).V(0)), regType.BootstrapType.Alpha, CDbl(50), CDbl(99.999999))
				For i = 1 To regType.BootstrapType.NAlphas
					regType.BootstrapType.Alpha(i) = regType.BootstrapType.Alpha(i) / 100
				Next i
			End If

			' Or acts bitwise on the numbers here, so any nonzero bootstrap flag or test count
			' causes the seed to be set up.
			If ((regType.BootstrapType.Active Or regType.NRandTest)) Then
				regType.BootstrapType.RandomSeed = SpecialFunctions.ToDouble2(panels(63).V(0))
				TextBuilder.InitializeRandom(regType.BootstrapType.RandomSeed, regType.BootstrapType.SeedWasGenerated, regType.FormError)
				' A seeding error stops the method before the alpha and Loess settings are loaded.
				If (regType.FormError <> "") Then Exit Sub
			End If
			regType.LevGroups = panels(24).V(0) + 2
            regType.Alpha1 = SpecialFunctions.ToDouble2(panels(9).V(0))
            regType.Alpha = SpecialFunctions.ToDouble2(panels(8).V(0))
            regType.AlphaCL = 1.0# - SpecialFunctions.ToDouble2(panels(173).V(0)) / 100.0#

            regType.AlphaCLStr = ListSamples.FormatNumberValue(100.0# * (1.0# - regType.AlphaCL), StringTable.ReadString(181898))
            regType.AlphaStr = ListSamples.FormatNumberValue(100.0# * regType.Alpha, StringTable.ReadString(181898))
            ' Only 0 and 1 are kept as they are; any other stored value maps to 9.
            Select Case panels(90).V(0)
                Case(0) : regType.PictureSizeFlag = 0
                Case(1) : regType.PictureSizeFlag = 1
                Case Else : regType.PictureSizeFlag = 9
            End Select

            Select Case panels(88).V(0)
                Case(0) : regType.PictureSizeXY = 0
                Case(1) : regType.PictureSizeXY = 1
                Case Else : regType.PictureSizeXY = 9
            End Select
            regType.Loess.P = CInt(panels(93).V(0) + 1)
            regType.Loess.NumIters = CInt(panels(94).V(0))
            SpecialFunctions.GetDoubleValue(panels(92).V(0), regType.Loess.Frac, g)
            ' Frac is stored as a percentage and is forced into the open interval (0, 1). For
            ' example, 30 becomes 0.3, 0 becomes 0.1 and 150 becomes 0.9.
            regType.Loess.Frac = regType.Loess.Frac / 100.0#
            If (regType.Loess.Frac <= 0.0#) Then regType.Loess.Frac = 0.1#
            If (regType.Loess.Frac >= 1.0#) Then regType.Loess.Frac = 0.9#
        End Sub
End Module
End Namespace
