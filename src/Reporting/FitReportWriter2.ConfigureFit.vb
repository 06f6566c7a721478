' Copies the fit settings from the `_panelObjects` controls into the fit descriptor `d`, which is
' passed ByRef so every change is seen by the caller. It fills in the axis labels and transform
' numbers, then an instruction-code list in `d.FPT.Inn` chosen by the model class. After that come
' the search controls, which are range-checked, the report and plot flags, and the arrays sized
' for parameters and variables. Last, it derives the observation count and resets the iteration
' log. Any failed check stores a message in `d.FormError` and returns at once, so every field
' after that point keeps its old value; callers must test `FormError` before using `d`.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports Microsoft.Win32
Imports System.Math

Namespace Reporting
    Partial Friend NotInheritable Class FitReportWriter2

        ''' <summary>
        ''' Every field is written straight into the caller's descriptor, so an early exit leaves
        ''' `d` partly updated rather than unchanged.
        ''' </summary>
        Private Sub ConfigureFit(ByRef d As RegressionModule.CFitType)

            ' `Inn`, `NumInn` and `NumInnN` are write cursors into `d.FPT.Inn`; each is
            ' incremented before use, so slot 0 is never written here.
            Dim Inn As Integer
            Dim NumInn As Integer
            Dim NumInnN As Integer
            Dim i As Integer
            Dim n As Integer
            Dim m As Integer
            Dim j As Integer
            Dim Index As Integer

            ' Runs before any label or panel value is read into `d`.
            Call LoadFormatsAndPercentiles(d)

            '=================================== Get Y-Axis Label ===================================
            d.FPT.YVar = d.YVar

            d.FPT.LabY = ProcDataHelpers.FormatValueLabel(d.VariableNames, 0, 0, d.YVar)

            '=================================== Get Y-Transform Label ==============================
            d.FPT.YTransNo = _panelObjects(2).V(0) + 1

            ' `YTransNo` is the panel's zero-based choice plus one, so a panel value of 0 selects
            ' `FuncSym(1)`; the symbol, string 4258 and `LabY` are combined into the
            ' transformed-axis label.
            d.FPT.LabTranY = ListSamples.ReplaceWithMode(0, d.FuncSym(d.FPT.YTransNo), StringTable.ReadString(4258), d.FPT.LabY)

            '=================================== Get X-Axis Label  ==================================
            d.FPT.XVar = d.XVar

            d.FPT.LabX = ProcDataHelpers.FormatValueLabel(d.VariableNames, 0, 0, d.XVar)

            '=================================== Get X-Transform Label ==============================
            d.FPT.XTransNo = 6
            ' X has no transform choice here: it is always code 6 and its transformed label is
            ' just the raw label.
            d.FPT.LabTranX = d.FPT.LabX

            '================================== Get the functional form ===========================
            d.FPT.ModelClass = _panelObjects(45).V(0)     'The model class
            ' The model class decides how `d.FPT.Inn` is filled; class 0 adds no instructions in
            ' this method.
            Select Case d.FPT.ModelClass
                Case 0
                    '================================ Custom Functional Form ========================
                Case 1
                    '================================ Standard Linear (61) ==========================
                    d.FPT.InnLimit = 16                                              'Set array size
                    ' With the numerator limit equal to `InnLimit`, the whole array forms one
                    ' block; the 16 possible options below exactly fill slots 1..16.
                    d.FPT.InnNumerLimit = 16
                    ' ReDim discards earlier contents, so unused slots read 0; the count in `Inn`
                    ' is local and not stored, so trailing zeros are the only end marker.
                    ReDim d.FPT.Add(d.FPT.InnLimit)
                    ReDim d.FPT.Inn(d.FPT.InnLimit)
                    ReDim d.FPT.Mult(d.FPT.InnLimit)

                    ' Codes are appended in panel-check order, not code order: checking only
                    ' panels 20 and 18 gives `Inn(1)=6`, `Inn(2)=4`.
                    Inn = 0                                                          'Initialize instruction counter
                    If _panelObjects(20).V(0) Then
                        Inn = Inn + 1                                               'Add a constant
                        d.FPT.Inn(Inn) = 6
                    End If
                    If _panelObjects(21).V(0) Then
                        Inn = Inn + 1                                               'Add Linear Slope
                        d.FPT.Inn(Inn) = 7
                    End If
                    If _panelObjects(22).V(0) Then
                        Inn = Inn + 1                                               'Add Linear Slope
                        d.FPT.Inn(Inn) = 8
                    End If
                    If _panelObjects(18).V(0) Then
                        Inn = Inn + 1                                               'Add Quad Slope
                        d.FPT.Inn(Inn) = 4
                    End If
                    If _panelObjects(19).V(0) Then
                        Inn = Inn + 1                                               'Add Quad Slope
                        d.FPT.Inn(Inn) = 5
                    End If
                    If _panelObjects(16).V(0) Then
                        Inn = Inn + 1
                        d.FPT.Inn(Inn) = 2                                          'Add Log
                    End If
                    If _panelObjects(17).V(0) Then
                        Inn = Inn + 1
                        d.FPT.Inn(Inn) = 3                                          'Add Inverse
                    End If
                    If _panelObjects(15).V(0) Then
                        Inn = Inn + 1
                        d.FPT.Inn(Inn) = 1                                          'Add extra
                    End If
                    ' Panels 110..117 map in turn to codes 24, 25, 26, 22, 23, 20, 21, 19.
                    If _panelObjects(110).V(0) Then      'Specialty Functions
                        Inn = Inn + 1
                        d.FPT.Inn(Inn) = 24
                    End If
                    If _panelObjects(111).V(0) Then
                        Inn = Inn + 1
                        d.FPT.Inn(Inn) = 25
                    End If
                    If _panelObjects(112).V(0) Then
                        Inn = Inn + 1
                        d.FPT.Inn(Inn) = 26
                    End If
                    If _panelObjects(113).V(0) Then
                        Inn = Inn + 1
                        d.FPT.Inn(Inn) = 22
                    End If
                    If _panelObjects(114).V(0) Then
                        Inn = Inn + 1
                        d.FPT.Inn(Inn) = 23
                    End If
                    If _panelObjects(115).V(0) Then
                        Inn = Inn + 1
                        d.FPT.Inn(Inn) = 20
                    End If
                    If _panelObjects(116).V(0) Then
                        Inn = Inn + 1
                        d.FPT.Inn(Inn) = 21
                    End If
                    If _panelObjects(117).V(0) Then
                        Inn = Inn + 1
                        d.FPT.Inn(Inn) = 19
                    End If
                Case 2
                    '=================================== Ration Function (63) ========================
                    d.FPT.InnLimit = 16                                              'Set array size
                    ' Numerator codes occupy slots 1..8 and denominator codes occupy slots 9..16;
                    ' each block has eight options, so neither spills into the other.
                    d.FPT.InnNumerLimit = 8
                    ReDim d.FPT.Add(d.FPT.InnLimit)
                    ReDim d.FPT.Inn(d.FPT.InnLimit)
                    ReDim d.FPT.Mult(d.FPT.InnLimit)

                    'Load Numerator Instructions
                    NumInn = 0
                    If _panelObjects(42).V(0) Then
                        NumInn = NumInn + 1                                          'Add a constant
                        d.FPT.Inn(NumInn) = 6
                    End If
                    If _panelObjects(43).V(0) Then
                        NumInn = NumInn + 1                                          'Add Linear Slope
                        d.FPT.Inn(NumInn) = 7
                    End If
                    If _panelObjects(44).V(0) Then
                        NumInn = NumInn + 1                                          'Add Linear Slope
                        d.FPT.Inn(NumInn) = 8
                    End If
                    If _panelObjects(40).V(0) Then
                        NumInn = NumInn + 1                                          'Add Quad Slope
                        d.FPT.Inn(NumInn) = 4
                    End If
                    If _panelObjects(41).V(0) Then
                        NumInn = NumInn + 1                                          'Add Quad Slope
                        d.FPT.Inn(NumInn) = 5
                    End If
                    If _panelObjects(38).V(0) Then
                        NumInn = NumInn + 1
                        d.FPT.Inn(NumInn) = 2                                        'Add Log
                    End If
                    If _panelObjects(39).V(0) Then
                        NumInn = NumInn + 1
                        d.FPT.Inn(NumInn) = 3                                        'Add Inverse
                    End If
                    If _panelObjects(37).V(0) Then
                        NumInn = NumInn + 1
                        d.FPT.Inn(NumInn) = 1                                        'Add extra
                    End If


                    'Load Denomontor Instructions
                    NumInnN = d.FPT.InnNumerLimit                                   'Initialize instruction counter
                    ' The denominator always starts at slot 9, however few numerator slots were
                    ' used. For example, a constant-only numerator and denominator give
                    ' `Inn(1)=6`, `Inn(2..8)=0`, `Inn(9)=6`. Panels 11, 12, 13, 9, 10, 7, 8, 6 map
                    ' to the same codes as the numerator's panels.
                    If _panelObjects(11).V(0) Then
                        NumInnN = NumInnN + 1                                        'Add a constant
                        d.FPT.Inn(NumInnN) = 6
                    End If
                    If _panelObjects(12).V(0) Then
                        NumInnN = NumInnN + 1                                        'Add Linear Slope
                        d.FPT.Inn(NumInnN) = 7
                    End If
                    If _panelObjects(13).V(0) Then
                        NumInnN = NumInnN + 1                                        'Add Linear Slope
                        d.FPT.Inn(NumInnN) = 8
                    End If
                    If _panelObjects(9).V(0) Then       'Add Quad Slope
                        NumInnN = NumInnN + 1
                        d.FPT.Inn(NumInnN) = 4
                    End If
                    If _panelObjects(10).V(0) Then      'Add Cubic Slope
                        NumInnN = NumInnN + 1
                        d.FPT.Inn(NumInnN) = 5
                    End If
                    If _panelObjects(7).V(0) Then       'Add Log
                        NumInnN = NumInnN + 1
                        d.FPT.Inn(NumInnN) = 2
                    End If
                    If _panelObjects(8).V(0) Then      'Add Inverse
                        NumInnN = NumInnN + 1
                        d.FPT.Inn(NumInnN) = 3
                    End If
                    If _panelObjects(6).V(0) Then      'Add extra
                        NumInnN = NumInnN + 1
                        d.FPT.Inn(NumInnN) = 1
                    End If

            End Select

            '=================================== Set default fixed values ===========================
            For Index = 1 To d.FPT.InnLimit
                ' Every slot from 1 to `InnLimit` starts as the identity: add 0, multiply by 1.
                d.FPT.Add(Index) = 0
                d.FPT.Mult(Index) = 1
            Next

            'Read Alpha levels for plots
            'Set Scale Factor

            d.FPT.Azero = SpecialFunctions.ToDouble2(_panelObjects(51).V(0))       'Set alpha

            ' A non-numeric entry falls back to sqrt(pi/2), about 1.2533.
            If IsNumeric(_panelObjects(71).V(0)) Then
                d.ScaleFactor = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
            Else
                d.ScaleFactor = Sqrt(PI / 2)
            End If

            'Read Max Iterations and set Lambda Start, Lambda Min, Lambda Shift, Nash Abs Change

            d.Lambda = SpecialFunctions.ToDouble2(_panelObjects(46).V(0))
            ' All four search controls are read before any is checked.
            d.LambdaIncrease = SpecialFunctions.ToDouble2(_panelObjects(47).V(0))
            d.LambdaDecrease = SpecialFunctions.ToDouble2(_panelObjects(48).V(0))
            d.NashPhi = SpecialFunctions.ToDouble2(_panelObjects(49).V(0))

            ' `Lambda` must lie in [1e-9, 1000]; for example, 0 fails with message 578. Checks run
            ' in the order `Lambda`, `LambdaDecrease`, `LambdaIncrease`, `NashPhi`, and only the
            ' first failure is reported.
            If d.Lambda < 0.000000001 Or d.Lambda > 1000 Then
                d.FormError = GlobalSettings.UpdateMessages(578)
                Exit Sub
            End If

            If d.LambdaDecrease < 0.000000001 Or d.LambdaDecrease > 1000 Then
                d.FormError = GlobalSettings.UpdateMessages(579)
                Exit Sub
            End If

            If d.LambdaIncrease < 0.000000001 Or d.LambdaIncrease > 1000 Then
                d.FormError = GlobalSettings.UpdateMessages(580)
                Exit Sub
            End If

            ' Unlike the lambda bounds, zero is accepted here: the valid range is 0..100
            ' inclusive.
            If d.NashPhi < 0 Or d.NashPhi > 100 Then
                d.FormError = GlobalSettings.UpdateMessages(581)
                Exit Sub
            End If

            ' Read only after all four checks pass, so a failed check leaves `MaxIters` unchanged.
            d.MaxIters = SpecialFunctions.ToDouble2(_panelObjects(50).V(0))        'Read maximum iterations.


            'Read Normality Check and Show Normality Test
            d.ShowPercentiles = _panelObjects(65).V(0)
            d.ShowNormalityTest = _panelObjects(64).V(0)

            'Read report options
            d.ShowIters = _panelObjects(56).V(0)
            d.ShowRS = _panelObjects(55).V(0)
            ' The search report is always off, whatever the panel holds.
            d.ShowSearch = 0
            d.ShowEstimation = _panelObjects(53).V(0)
            d.ShowHighPrecision = _panelObjects(62).V(0)

            d.ShowAOV = _panelObjects(61).V(0)
            d.ShowCorrs = _panelObjects(57).V(0)
            d.ShowResid = _panelObjects(58).V(0)

            'Parameter Alpha and number of future predictions.
            d.FPT.Alpha = SpecialFunctions.ToDouble2(_panelObjects(54).V(0))
            ' The panel gives a confidence percentage, which is turned into a tail fraction: 95
            ' gives (100-95)/100 = 0.05.
            d.FPT.Alpha = (100 - d.FPT.Alpha) / 100

            d.ShowProbPlotRaw = _panelObjects(89).V(0)
            d.ShowProbPlotTrans = _panelObjects(90).V(0)
            d.ShowFuncPlotRaw = _panelObjects(59).V(0)
            d.ShowFuncPlotTrans = _panelObjects(60).V(0)
            d.ShowResidPlotRaw = _panelObjects(87).V(0)
            d.ShowResidPlotTrans = _panelObjects(88).V(0)

            d.FPT.NumFpts = SpecialFunctions.ToDouble2(_panelObjects(55).V(0))
            ' Code 6 comes from a panel value of 5 (5+1). It clears the three transformed-scale
            ' plot flags after they were read, overriding the user's ticks.
            If d.FPT.YTransNo = 6 Then
                d.ShowProbPlotTrans = 0
                d.ShowResidPlotTrans = 0
                d.ShowFuncPlotTrans = 0
            End If

            '=================================== Variable Initialization ==================
            d.FPT.NumParms = 0

            ' Sized 0..`MaxBetas`, so `d.MaxBetas` must already be set; ReDim clears any earlier
            ' estimates.
            ReDim d.FPT.Beta(d.MaxBetas)
            ReDim d.FBeta(d.MaxBetas)
            ReDim d.FPT.FixedBound(d.MaxBetas)

            ' `Vt` holds X in slot 1 and Y in slot 2; slot 0 is not used here.
            d.NumVars = 2
            ReDim d.Vt(d.NumVars)
            d.Vt(1).VarNo = d.XVar
            d.Vt(2).VarNo = d.YVar

            '=================================== Initialize Sample Size ===================================
            'Find MaxObs and MinObs

            n = ProcDataHelpers.GetNonEmptyRowCount()
            ' `j` starts from Y's last filled row, and the loop then takes the larger result
            ' across X and Y. For example, X ending at row 40 and Y at row 37 give `NumObs` = 40.
            j = ProcDataHelpers.FindLastFilledRow(d.YVar, n)

            For i = 1 To d.NumVars
                m = ProcDataHelpers.FindLastFilledRow(d.Vt(i).VarNo, n)
                If m > j Then j = m
            Next i
            d.FPT.NumObs = j

            ' Fewer than two rows is rejected before the iteration log is reset.
            If d.FPT.NumObs < 2 Then
                d.FormError = StringTable.ReadString(954796)
                Exit Sub
            End If

            '=================================== Initialization ===========================
            d.MaxIterLines = 50

            ' `Iter` gets slots 0..50, and both counters return to zero, so a reused descriptor
            ' starts a fresh iteration log.
            ReDim d.Iter(d.MaxIterLines)
            d.NumIterLines = 0                                                    'Number of Instructions
            d.Iteration = 0                                                      'Current Iteration

        End Sub

    End Class
End Namespace
