' Translates a panel of input slots into a mixed-model control record, filling the `ModelState`
' passed by reference step by step. Scalar options are read first. Then the variable list is
' built: predictors first, then class covariates plus a trailing subject variable, then one
' response, with labels and column numbers copied alongside. Finally the fixed-effect formula, an
' optional subject random term and one repeated-measures covariance pattern are set up and parsed
' against that list. Any failure stores a message in `Cntl.ErrMsg` and returns at once, so later
' fields keep whatever values they held before the call.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Microsoft.VisualBasic.CompilerServices
Imports VB = Microsoft.VisualBasic

Namespace Reporting

Partial Friend NotInheritable Class ModelLoader


#Region "Public Methods - Other Procs"

    ''' <summary>
    ''' `PanelIn` is read only at fixed slot numbers, each through element `V(0)`, so the array must
    ''' reach at least slot 259. `Emsg` is cleared and reused internally: it ends up holding the
    ''' text of the last linked covariate slot, and it is appended to the group-variable error
    ''' message.
    ''' </summary>
    Public Sub LoadModel( _
        ByRef Cntl As MixedModelData.ModelState, _
        ByRef Emsg As String, _
        ByRef PanelIn() As Reporting2.PanelObjType)
        Dim IVarStat As Integer
        Dim ix As Integer
        Dim i As Integer
        Dim j As Integer
        Dim okok As Integer
        Dim nNum As Integer
        Dim pHxH As Integer
        Dim Txx As String
        Dim C_Type As Integer
        Dim XNum As Integer
        Dim x1 As String
        Dim x2 As String

        ' `IVarStat` is reset to 0 before `LoadDefaultSizes`, so the call starts from a known
        ' status value.
        Cntl.SensBackRes = CInt(PanelIn(259).V(0))
        IVarStat = 0
        ListSamples.LoadDefaultSizes(Cntl.ColsInp, IVarStat)

        Cntl.SensAnal = CInt(PanelIn(77).V(0))
        Cntl.UseMeanTypeNI = CInt(PanelIn(78).V(0))
        Cntl.SensVar = CInt(PanelIn(251).V(0))
        Cntl.StatTests = CInt(PanelIn(23).V(0))
        Cntl.StatPowerMin = CInt(PanelIn(24).V(0))
        Cntl.StatPowerMax = CInt(PanelIn(25).V(0))
        Cntl.StatSampSizeOrEff = CInt(PanelIn(135).V(0))
        Cntl.StatSampSizeOrEffCase = CInt(PanelIn(136).V(0))

        Cntl.StatCV = CInt(PanelIn(18).V(0))
        Cntl.StatTails = CInt(PanelIn(21).V(0))
        Cntl.StatASizeCase = CInt(PanelIn(75).V(0))
        Cntl.UseEstimNI = CInt(PanelIn(76).V(0))
        Cntl.UseTransIfNeed = CInt(PanelIn(252).V(0))
        ' These aggregate flags are only ever raised to 1 here. If no source option is set, a
        ' value already in `Cntl` is kept rather than cleared.
        If Cntl.StatASizeCase > 0 Or Cntl.UseEstimNI > 0 Then
            Cntl.UseAnyEstim = 1
        End If

        Cntl.UseStatInfo = CInt(PanelIn(26).V(0))
        Cntl.UseStatTests = CInt(PanelIn(88).V(0))
        If Cntl.UseStatTests > 0 Or Cntl.UseStatInfo > 0 Or Cntl.StatASizeCase > 0 Then
            Cntl.UseAnyStatTest = 1
        End If
        Cntl.UsePowerEst = CInt(PanelIn(128).V(0))
        Cntl.UseBSPEstim = CInt(PanelIn(86).V(0))
        Cntl.UseGraph = CInt(PanelIn(57).V(0))
        If Cntl.UseGraph > 0 Or Cntl.UseBSPEstim > 0 Then
            Cntl.UseAnyGraph = 1
        End If

        Cntl.CVDistType = SpecialFunctions.ToDouble2(PanelIn(73).V(0))
        Cntl.CVIsMixture = CInt(PanelIn(74).V(0))
        ' The panel value is inverted into the code that `BuildDigitPattern` receives: 1 becomes
        ' 0, and every other value, including 0, becomes 2.
        If Cntl.CVIsMixture = 1 Then
            Cntl.CVIsMixture = 0
        Else
            Cntl.CVIsMixture = 2
        End If

        ' Eleven label rows are used at indices 1 to 11. Index 0 holds -1 and is skipped by the
        ' pattern loop below.
        Cntl.NumInfStatPVSSRows = 11

        ReDim Cntl.InfStatPVSSLab(Cntl.NumInfStatPVSSRows)

        Cntl.InfStatPVSSLab(0) = -1
        Cntl.InfStatPVSSLab(1) = CInt(PanelIn(80).V(0))
        Cntl.InfStatPVSSLab(2) = CInt(PanelIn(81).V(0))
        Cntl.InfStatPVSSLab(3) = CInt(PanelIn(82).V(0))
        Cntl.InfStatPVSSLab(4) = CInt(PanelIn(83).V(0))
        Cntl.InfStatPVSSLab(5) = CInt(PanelIn(84).V(0))
        Cntl.InfStatPVSSLab(6) = CInt(PanelIn(85).V(0))
        Cntl.InfStatPVSSLab(7) = CInt(PanelIn(87).V(0))
        Cntl.InfStatPVSSLab(8) = CInt(PanelIn(72).V(0))
        ' Rows 9 and 10 are filled from slots 90 and 89 respectively, so row order does not follow
        ' slot order here.
        Cntl.InfStatPVSSLab(10) = CInt(PanelIn(89).V(0))
        Cntl.InfStatPVSSLab(9) = CInt(PanelIn(90).V(0))
        Cntl.InfStatPVSSLab(11) = CInt(PanelIn(91).V(0))
        ReDim Cntl.InfStatPVSSRows(Cntl.NumInfStatPVSSRows)
        For okok = 1 To Cntl.NumInfStatPVSSRows
            ' Each row pattern depends on both its label code and the mixture code derived above,
            ' so `CVIsMixture` must be set before this loop runs.
            Cntl.InfStatPVSSRows(okok) = ListSamples.BuildDigitPattern(Cntl.InfStatPVSSLab(okok), Cntl.CVIsMixture)
        Next

        Cntl.UseInfoQuantType = CInt(PanelIn(13).V(0))
        ' The raw panel values 0 to 3 are reversed (for example, 1 gives 2), and 4 stays 4. Any
        ' other value keeps the integer conversion assigned just above.
        Select Case PanelIn(13).V(0)
            Case 0
                Cntl.UseInfoQuantType = 3
            Case 1
                Cntl.UseInfoQuantType = 2
            Case 2
                Cntl.UseInfoQuantType = 1
            Case 3
                Cntl.UseInfoQuantType = 0
            Case 4
                Cntl.UseInfoQuantType = 4
        End Select

        Dim t1 As String
        t1 = PanelIn(201).V(0)
        ' `CDbl` on a non-numeric string raises an exception that is not caught here. The parsed
        ' value is also copied into the shared `GlobalSettings.ChartScale`.
        Cntl.AdjustedAlpha = CDbl(t1)
        GlobalSettings.ChartScale = Cntl.AdjustedAlpha

        ' Slots 200 and 198 feed both this integration spec and the `MxM` spec below, so the two
        ' specs always share precision and iteration settings.
        Cntl.InfStatIntTXX.Tol = CInt(SpecialFunctions.ToDouble2(PanelIn(49).V(0)))
        Cntl.InfStatIntTXX.Prec = CInt(SpecialFunctions.ToDouble2(PanelIn(200).V(0)))
        Cntl.InfStatIntTXX.Iter = SpecialFunctions.ToDouble2(PanelIn(198).V(0))
        Cntl.InfStatIntTXX.AdjustedAlpha = Cntl.AdjustedAlpha

        Cntl.pPowLN = SpecialFunctions.ToDouble2(PanelIn(253).V(0))
        Cntl.ePowLN = SpecialFunctions.ToDouble2(PanelIn(254).V(0))

        Cntl.InfStatMxMSpec.NumMxMTerms = 0
        Cntl.InfStatMxMSpec.MxMType = 1
        Cntl.InfStatMxMSpec.MaxIters = CInt(SpecialFunctions.ToDouble2(PanelIn(46).V(0)))
        Cntl.InfStatMxMSpec.ConvTol = 100
        Cntl.InfStatMxMSpec.Prec = CInt(SpecialFunctions.ToDouble2(PanelIn(200).V(0)))
        Cntl.InfStatMxMSpec.Or_A_Tol = SpecialFunctions.ToDouble2(PanelIn(198).V(0))
        Cntl.InfStatMxMSpec.NIter = CInt(SpecialFunctions.ToDouble2(PanelIn(45).V(0)))
        Cntl.InfStatMxMSpec.UsedLikelihood = SpecialFunctions.ToDouble2(PanelIn(47).V(0))
        ' Type 0 corresponds to raw panel value 3. Only in that case is a step size read and
        ' handed to `SetStepDiff`, whose error message aborts the load.
        If Cntl.UseInfoQuantType = 0 Then
            Cntl.InfStatMxMSpec.Diff_h = SpecialFunctions.ToDouble2(PanelIn(110).V(0))
            TextBuilder.SetStepDiff(Cntl.InfStatMxMSpec.Diff_h, Cntl.InfStatMxMSpec.StepDiff, Cntl.ErrMsg)
            If Cntl.ErrMsg <> "" Then
                Exit Sub
            End If
        End If
        Cntl.InfStatMxMSpec.PrecOneDim = SpecialFunctions.ToDouble2(PanelIn(48).V(0))
        ' The one-dimensional iteration count comes from slot 53 for type 0 and from slot 228 for
        ' every other type.
        If Cntl.UseInfoQuantType = 0 Then
            Cntl.InfStatMxMSpec.NIterOneDim = SpecialFunctions.ToDouble2(PanelIn(53).V(0))
        Else
            Cntl.InfStatMxMSpec.NIterOneDim = SpecialFunctions.ToDouble2(PanelIn(228).V(0))
        End If

        Cntl.UseNumGrid = CInt(SpecialFunctions.ToDouble2(PanelIn(199).V(0)))
        Cntl.UsePrecLinIterInt.Prec = 0.000006
        ' Late-bound call to a `Math` method whose name comes from the string table, applied to
        ' slot 225. It relies on `Option Strict Off`.
        Cntl.NumLevels = CInt(NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {PanelIn(225).V(0)}, Nothing, Nothing, Nothing))
        Cntl.NumTails = CDbl(PanelIn(21).V(0))
        ReDim Cntl.ParDef(2)
        ReDim Cntl.ParDefL(2)

        ' Independent Variables
        Dim XCols() As Integer = {0, 148, 203, 205, 211, 216, 220}
        ' `XCovCols(j)` holds the covariance-text slot that pairs with predictor slot `XCols(j)`.
        ' Element 0 is a placeholder, so both tables are indexed from 1 to 6.
        Dim XCovCols() As Integer = {0, 180, 204, 206, 212, 217, 221}
        Dim Xx As String
        Xx = ""
        ' Slot 28 gives how many predictor slots are filled. A count above 6 would index past the
        ' end of `XCols`.
        For ix = 1 To PanelIn(28).V(0)
            Xx &= PanelIn(XCols(ix)).V(0) & StringTable.ReadString(50523)
        Next
        ProcDataHelpers.InitializeFactors(Xx, 0, 0, Cntl.VarSpec.NumNXVars, Cntl.VarSpec.XVars)
        If Cntl.VarSpec.NumNXVars > 0 Then
            For ix = 1 To Cntl.VarSpec.NumNXVars
                x1 = ""
                ' All six slots are scanned whatever the count in slot 28. The first slot whose
                ' parsed column number matches the variable supplies its covariance text. If none
                ' matches, `x1` stays empty.
                For j = 1 To 6
                    XNum = SpecParser.ParseSingleIndex(0, PanelIn(XCols(j)).V(0))
                    If XNum = Cntl.VarSpec.XVars(ix).Var.VarNo Then
                        x1 = CStr(PanelIn(XCovCols(j)).V(0))
                        Exit For
                    End If
                Next
                MixedModelBuilder.ParseCovItems(x1, Cntl.VarSpec.XVars(ix).MxM.COV)
            Next
        End If

        Dim NumS As Integer
        Dim SS() As Factors.FactorType
        ' `NumS` and `SS` are reused for every link parse below. Only the first parsed factor is
        ' kept, and a link is assigned only when something was parsed.
        ProcDataHelpers.InitializeFactors(PanelIn(6).V(0), 0, 0, NumS, SS)
        If NumS > 0 Then
            Cntl.PowerLnk = SS(1).Clone()
        End If
        ProcDataHelpers.InitializeFactors(PanelIn(5).V(0), 0, 0, NumS, SS)
        If NumS > 0 Then
            Cntl.FamilyLnk = SS(1).Clone()
        End If
        ProcDataHelpers.InitializeFactors(PanelIn(1).V(0), 0, 0, NumS, SS)
        ' For the mean, beta and sigma links, zero entries leave the existing link untouched, and
        ' more than one entry is an error.
        Select Case NumS
            Case 1
                Cntl.MuLnk = SS(1).Clone()
            Case 0
            Case Else
                Cntl.ErrMsg = StringTable.ReadString(1233498)
                Exit Sub
        End Select
        ProcDataHelpers.InitializeFactors(PanelIn(11).V(0), 0, 0, NumS, SS)
        Select Case NumS
            Case 1
                Cntl.BetaLnk = SS(1).Clone()
            Case 0
            Case Else
                Cntl.ErrMsg = StringTable.ReadString(1251191)
                Exit Sub
        End Select
        ProcDataHelpers.InitializeFactors(PanelIn(20).V(0), 0, 0, NumS, SS)
        Select Case NumS
            Case 1
                Cntl.SigmaLnk = SS(1).Clone()
            Case 0
                'Nothing Was Entered
            Case Else
                Cntl.ErrMsg = StringTable.ReadString(1245779)
                Exit Sub
        End Select

        ' Predictors occupy `Mdl.Vars(1..NumNXVars)` and are marked `Fixed = 1`. Index 0 of
        ' `Mdl.Vars` is not filled here.
        Cntl.VarSpec.NumVars = Cntl.VarSpec.NumNXVars
        ReDim Cntl.VarSpec.Mdl.Vars(0 To Cntl.VarSpec.NumVars)
        For ix = 1 To Cntl.VarSpec.NumNXVars
            Cntl.VarSpec.XVars(ix).Fixed = 1
            Cntl.VarSpec.Mdl.Vars(ix) = (Cntl.VarSpec.XVars(ix).Clone())
        Next ix

        ' Six parallel slot tables, indexed 1 to 6 like the predictor tables. For the same `ix`,
        ' they give a covariate's name, class type, base, two custom lists and link flag.
        Dim CovCols() As Integer = {0, 130, 60, 149, 150, 151, 152}
        Dim CovTypeCols() As Integer = {0, 4, 7, 10, 16, 19, 22}
        Dim CovBaseCols() As Integer = {0, 144, 36, 40, 44, 52, 56}
        Dim CovCust1Cols() As Integer = {0, 34, 38, 42, 50, 54, 58}
        Dim CovCust2Cols() As Integer = {0, 35, 39, 43, 51, 55, 59}
        Dim CovLinkCols() As Integer = {0, 161, 162, 163, 164, 165, 166}
        Emsg = ""
        Dim COV As String
        COV = ""
        ' Slot 27 gives the covariate count. When several flagged slots are non-empty, the last
        ' one wins. For example, if slots 2 and 4 are flagged, `DistributionIndexLink` is 4 and
        ' `Emsg` holds slot 4's text.
        For ix = 1 To PanelIn(27).V(0)
            COV &= PanelIn(CovCols(ix)).V(0) & StringTable.ReadString(50523)
            If PanelIn(CovLinkCols(ix)).V(0) <> 0 Then
                t1 = Trim(PanelIn(CovCols(ix)).V(0))
                If Len(t1) > 0 Then
                    Emsg = t1
                    Cntl.DistributionIndexLink = ix
                End If
            End If
        Next
        Dim NumCovVars As Integer
        Dim COVLnk() As Factors.FactorType
        nNum = -1
        C_Type = 5
        SpecParser.BuildFactors(COV, nNum, C_Type, NumCovVars, COVLnk)
        If NumCovVars > 0 Then
            For i = 1 To NumCovVars
                ' The class type and base from slots 145 and 14 act as defaults for every
                ' covariate. A matching slot overrides the type, and overrides the base only when
                ' its base text is non-empty.
                COVLnk(i).MxM.Class_Item.C_Type = CInt(PanelIn(145).V(0))
                COVLnk(i).MxM.Class_Item.Base = Trim(PanelIn(14).V(0))
                For ix = 1 To 6
                    XNum = SpecParser.ParseSingleIndex(0, PanelIn(CovCols(ix)).V(0))
                    If XNum = COVLnk(i).Var.VarNo Then
                        COVLnk(i).MxM.Class_Item.C_Type = CInt(PanelIn(CovTypeCols(ix)).V(0))
                        x1 = Trim(PanelIn(CovBaseCols(ix)).V(0))
                        If Len(x1) > 0 Then
                            COVLnk(i).MxM.Class_Item.Base = x1
                        End If
                        ' Class type 7 takes custom numeric lists. Each non-empty text is parsed,
                        ' and an empty text leaves its list unset.
                        If COVLnk(i).MxM.Class_Item.C_Type = 7 Then
                            x1 = Trim(PanelIn(CovCust1Cols(ix)).V(0))
                            x2 = Trim(PanelIn(CovCust2Cols(ix)).V(0))
                            If Len(x1) > 0 And Len(x2) > 0 Then
                                COVLnk(i).MxM.Class_Item.NCust1 = SeriesModule.ParseNumericList(0, x1, COVLnk(i).MxM.Class_Item.Cust1)
                                COVLnk(i).MxM.Class_Item.NCust2 = SeriesModule.ParseNumericList(0, x2, COVLnk(i).MxM.Class_Item.Cust2)
                            ElseIf Len(x1) > 0 Then
                                COVLnk(i).MxM.Class_Item.NCust1 = SeriesModule.ParseNumericList(0, x1, COVLnk(i).MxM.Class_Item.Cust1)
                            ElseIf Len(x2) > 0 Then
                                COVLnk(i).MxM.Class_Item.NCust1 = SeriesModule.ParseNumericList(0, x2, COVLnk(i).MxM.Class_Item.Cust1)
                            End If
                        End If
                        Exit For
                    End If
                Next ix
            Next i
        End If
        Dim NumSubj As Integer
        Dim SubjVars() As Factors.FactorType
        Dim GroupVars() As Factors.FactorType
        NumSubj = 0
        ' The subject is parsed from slot 11, the same slot used for the beta link above. Exactly
        ' one subject variable is required.
        SpecParser.BuildFactors(PanelIn(11).V(0), nNum, C_Type, NumSubj, SubjVars)
        Select Case NumSubj
            Case 1
            Case 0
                Cntl.ErrMsg = StringTable.ReadString(1246105)
                Exit Sub
            Case Else
                Cntl.ErrMsg = StringTable.ReadString(1246180)
                Exit Sub
        End Select
        Dim NumCov As Integer
        NumCov = 0
        ' One extra class slot beyond the parsed covariates is reserved for the subject. For
        ' example, 2 covariates give `NumCXVars = 3`, with the subject at `CVars(3)` and `DNum =
        ' 3`.
        Cntl.VarSpec.NumCXVars = NumCovVars + NumCov + 1
        ReDim Cntl.VarSpec.CVars(0 To Cntl.VarSpec.NumCXVars)
        If NumCovVars > 0 Then
            For okok = 1 To NumCovVars
                Cntl.VarSpec.CVars(okok) = (COVLnk(okok).Clone())
            Next
        End If
        If NumCov = 1 Then
            Cntl.DNum = Cntl.VarSpec.NumCXVars - 1
            Cntl.ParDef(1) = Cntl.VarSpec.NumCXVars
            Cntl.ParDefL(0) = 1
            SubjVars(1).SubjectType = 1
            Cntl.VarSpec.CVars(Cntl.DNum) = (SubjVars(1).Clone())
            GroupVars(1).SubjectType = 2
            Cntl.VarSpec.CVars(Cntl.ParDef(1)) = (GroupVars(1).Clone())
        Else
            ' With no extra group variable, the subject takes the last class slot and `ParDefL(0)`
            ' is 0.
            Cntl.DNum = Cntl.VarSpec.NumCXVars
            Cntl.ParDefL(0) = 0
            SubjVars(1).SubjectType = 1
            Cntl.VarSpec.CVars(Cntl.DNum) = (SubjVars(1).Clone())
        End If

        ' Class variables are appended after the predictors. For example, with 2 predictors and 3
        ' class variables, `Mdl.Vars(3..5)` hold the class variables and `NumVars` becomes 5.
        Cntl.VarSpec.NumVars = Cntl.VarSpec.NumVars + Cntl.VarSpec.NumCXVars
        ReDim Preserve Cntl.VarSpec.Mdl.Vars(0 To Cntl.VarSpec.NumVars)
        For ix = 1 To Cntl.VarSpec.NumCXVars
            ProcDataHelpers.ResetVariable(Cntl.VarSpec.CVars(ix))
            ' `Fixed = 2` marks class variables. The repeated-measures group lookup further down
            ' accepts only variables carrying this mark.
            Cntl.VarSpec.CVars(ix).Fixed = 2
            Cntl.VarSpec.CVars(ix).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
            Cntl.VarSpec.Mdl.Vars(ix + Cntl.VarSpec.NumNXVars) = (Cntl.VarSpec.CVars(ix).Clone())
        Next ix
        ' `NumXVars` counts predictors and class variables together, before the response is
        ' appended.
        Cntl.VarSpec.Mdl.NumXVars = Cntl.VarSpec.NumVars

        If Cntl.VarSpec.NumVars <= 0 Then
            Cntl.ErrMsg = StringTable.ReadString(1233587)
            Exit Sub
        End If

        ' The response is parsed from slot 1, the same text as the mean link. Only the first
        ' parsed response is used.
        ProcDataHelpers.InitializeFactors(PanelIn(1).V(0), 0, 0, Cntl.VarSpec.NumYVars, Cntl.VarSpec.YVars)

        If Cntl.VarSpec.NumYVars > 0 Then
            Cntl.VarSpec.NumYVars = 1
            Cntl.VarSpec.NumVars = Cntl.VarSpec.NumVars + 1
            ReDim Preserve Cntl.VarSpec.Mdl.Vars(0 To Cntl.VarSpec.NumVars)
            ' The response always sits last in the list. Continuing the example, `NumVars` becomes
            ' 6 and `YPos` is 6.
            Cntl.VarSpec.Mdl.Vars(Cntl.VarSpec.NumVars) = Cntl.VarSpec.YVars(1).Clone()
            Cntl.VarSpec.YPos = Cntl.VarSpec.NumVars
        Else
            Cntl.ErrMsg = StringTable.ReadString(1233706)
            Exit Sub
        End If

        ReDim Cntl.VarSpec.Vt(0 To Cntl.VarSpec.NumVars)
        ReDim Cntl.VarSpec.Mdl.VLab(0 To Cntl.VarSpec.NumVars)
        ' `VLab(0)` gets a fixed header label. Entries 1 to `NumVars` get display names built from
        ' `ColsInp`, which `LoadDefaultSizes` filled at the start.
        Cntl.VarSpec.Mdl.VLab(0) = StringTable.ReadString(341265)
        Cntl.VarSpec.MaxColUsed = 0
        For ix = 1 To Cntl.VarSpec.NumVars
            Cntl.VarSpec.Mdl.VLab(ix) = ProcDataHelpers.GetVarDisplayName(Cntl.VarSpec.Mdl.Vars(ix), Cntl.ColsInp, 0)
            Cntl.VarSpec.Vt(ix) = (Cntl.VarSpec.Mdl.Vars(ix).Var.Clone())
            ' `MaxColUsed` ends as the highest source column number among all model variables.
            If Cntl.VarSpec.MaxColUsed < Cntl.VarSpec.Vt(ix).VarNo Then
                Cntl.VarSpec.MaxColUsed = Cntl.VarSpec.Vt(ix).VarNo
            End If
        Next

        ' `pHxH` always points at the response. So this loop only rejects a response whose column
        ' number equals that of some predictor or class variable.
        For i = 1 To (Cntl.VarSpec.NumVars - 1)
            pHxH = Cntl.VarSpec.NumVars
            If Cntl.VarSpec.Vt(pHxH).VarNo = Cntl.VarSpec.Vt(i).VarNo Then
                Cntl.ErrMsg = StringTable.ReadString(1233795) & Cntl.VarSpec.Mdl.Vars(pHxH).VarName & StringTable.ReadString(1233840)
                Exit Sub
            End If
        Next

        ProcDataHelpers.InitializeFactors(PanelIn(9).V(0), 0, 0, Cntl.IterMethod, Cntl.BasicIterMethod)

        ' The fixed term index uses the same late-bound `Math` call, applied to slot 17.
        Cntl.FixedTerm.TermIndex = CInt(NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {PanelIn(17).V(0)}, Nothing, Nothing, Nothing))

        Txx = ""
        ' Each table starts with its count slot (27 or 28), followed by the same name slots as
        ' `CovCols` and `XCols`.
        Dim CovIdx() As Integer = {27, 130, 60, 149, 150, 151, 152}
        Dim XIdx() As Integer = {28, 148, 203, 205, 211, 216, 220}
        Try
            ' Any exception from building or alias-replacing the fixed formula is reported with a
            ' single generic message. `TermLabel` is set only on success.
            ModelBuilder2.SetupModelWithIndices(PanelIn, 1, 1, CovIdx, XIdx, 167, 8, 169, 100, Txx, Cntl.FixedTerm.TermOrder)
            Txx = SpecParser.ReplaceAliases(Txx)
            Cntl.FixedTerm.TermLabel = Txx
        Catch ex As Exception
            Cntl.ErrMsg = StringTable.ReadString(1233947)
            Exit Sub
        End Try

        Dim NumTerms As Integer
        Dim UseSubject As Integer
        Dim SubjText As String
        Txx = ""
        NumTerms = 0
        UseSubject = 0
        ' A subject random term is added only when slot 207 equals 1. Its `TermEnd` stores the
        ' subject's source column number, which the random-term check below looks for.
        If PanelIn(207).V(0) = 1 Then
            UseSubject = 1
        End If
        For i = 1 To 1
            If UseSubject = 0 Then
                SubjText = ""
            Else
                SubjText = CStr(PanelIn(11).V(0))
            End If
            If Len(SubjText) > 0 Then
                NumTerms = NumTerms + 1
                Cntl.RandomTerms(NumTerms).TermLabel = SubjText
                Cntl.RandomTerms(NumTerms).TermEnd = SubjVars(1).Var.VarNo
                Cntl.RandomTerms(NumTerms).Variable.Id = 0
                Cntl.RandomTerms(NumTerms).TermStart = 0
                Cntl.RandomTerms(NumTerms).TermOrder = 99
            End If
        Next
        Cntl.NumRandomTerms = NumTerms
        ' `ReDim Preserve` trims the random arrays to the term count. `MxMRepeated` is instead
        ' allocated fresh with slots 0 to 5.
        ReDim Preserve Cntl.RandomModels(NumTerms)
        ReDim Preserve Cntl.RandomTerms(NumTerms)
        ReDim Cntl.MxMRepeated(5)

        Dim nDistVarTEA As Integer
        Dim IVar As Integer
        Dim NumGroup As Integer
        Dim GroupIdx() As Integer
        NumTerms = 0
        For i = 1 To 1
            Select Case i
                Case 1
                    IVar = 207
            End Select

            ' Pattern codes 0 and 1 both map to pattern 1, and 2 maps to 2. Any other code is used
            ' as given.
            Select Case PanelIn(207).V(0)
                Case 0, 1
                    nDistVarTEA = 1
                Case 2
                    nDistVarTEA = 2
                Case Else
                    nDistVarTEA = CInt(PanelIn(207).V(0))
            End Select

            If nDistVarTEA <> 0 Then
                NumTerms = NumTerms + 1
                ' The group index list is parsed from `Emsg`, which holds the text of the linked
                ' covariate slot chosen earlier.
                SpecParser.ParseIndexList(0, Emsg, GlobalSettings.FirstRowIndex, NumGroup, GroupIdx, False, "")
                Select Case nDistVarTEA
                    Case 1, 15
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(888635)
                    Case 2, 16
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(1246336)
                    Case 3, 17
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(1251278)
                    Case 4, 18
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(1251289)
                    Case 5, 19
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(1246409)
                    Case 6, 20
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(1246436)
                    Case 7, 21
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(1246459)
                    Case 8, 22
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(1246482)
                    Case 9, 23
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(1246505)
                    Case 10, 24
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(1246528)
                    Case 11, 25
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(1246547)
                    Case 12, 26
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(1246566)
                    Case 13, 27
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(1246585)
                    Case 14, 28
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(1246604)
                    Case Else
                        Cntl.MxMRepeated(NumTerms).PatternName = StringTable.ReadString(43632)
                End Select
                ' Codes 15 to 28 are the heterogeneous forms of patterns 1 to 14. For example,
                ' code 17 gives `Pattern = 3` with `Heterogeneous = 1` and a suffix appended to
                ' the name.
                Select Case nDistVarTEA
                    Case 15 To 28
                        Cntl.MxMRepeated(NumTerms).Heterogeneous = 1
                        Cntl.MxMRepeated(NumTerms).PatternName = Cntl.MxMRepeated(NumTerms).PatternName + StringTable.ReadString(1251316)
                        Cntl.MxMRepeated(NumTerms).Pattern = nDistVarTEA - 14
                    Case Else
                        Cntl.MxMRepeated(NumTerms).Heterogeneous = 0
                        Cntl.MxMRepeated(NumTerms).Pattern = nDistVarTEA
                End Select
                If NumGroup >= 1 Then
                    Cntl.MxMRepeated(NumTerms).GroupVar.Id = GroupIdx(1)
                    okok = 0
                    ' The group column number is swapped for its position in `Mdl.Vars`, and only
                    ' class variables (`Fixed = 2`) qualify. If no variable matches, the load
                    ' fails with a message naming the group text.
                    For IVar = 1 To Cntl.VarSpec.NumVars
                        If Cntl.MxMRepeated(NumTerms).GroupVar.Id = Cntl.VarSpec.Mdl.Vars(IVar).Var.VarNo Then
                            If Cntl.VarSpec.Mdl.Vars(IVar).Fixed = 2 Then
                                Cntl.MxMRepeated(NumTerms).GroupVar.Id = IVar
                                Cntl.MxMRepeated(NumTerms).GroupVar.Var = Cntl.VarSpec.Mdl.Vars(IVar)
                                okok = 1
                                Exit For
                            End If
                        End If
                    Next
                    If okok = 0 Then
                        Cntl.ErrMsg = StringTable.ReadString(534079) & Emsg
                        Exit Sub
                    End If
                Else
                    Cntl.MxMRepeated(NumTerms).GroupVar.Id = 0
                End If
            End If
        Next

        If NumTerms = 0 Then
            Cntl.ErrMsg = StringTable.ReadString(1233986)
            Exit Sub
        End If
        Cntl.NumMxMRepeated = NumTerms
        ' The repeated-pattern array is trimmed to the terms actually filled.
        ReDim Preserve Cntl.MxMRepeated(0 To NumTerms)

        ' After parsing, a non-empty `TermName` is treated as an error message and ends the load.
        MixedModelBuilder.ParseEffectsFormula(Cntl.FixedTerm, Cntl.VarSpec.NumVars, Cntl.VarSpec.Mdl.Vars)
        If Len(Cntl.FixedTerm.TermName) > 0 Then
            Cntl.ErrMsg = Cntl.FixedTerm.TermName
            Exit Sub
        End If

        Dim iTerm As Integer
        Dim iItem As Integer
        Dim iFound As Integer
        Dim iVarItem As Integer
        For iTerm = 1 To Cntl.NumRandomTerms
            MixedModelBuilder.ParseEffectsFormula(Cntl.RandomTerms(iTerm), Cntl.VarSpec.NumVars, Cntl.VarSpec.Mdl.Vars)
            For iItem = 1 To Cntl.RandomTerms(iTerm).TermCount
                iFound = 0
                ' Every item of a random term must contain the subject variable, found by
                ' comparing `ItemIndex` with `TermEnd`. The message names the first item lacking
                ' it.
                For iVarItem = 1 To Cntl.RandomTerms(iTerm).TermItems(iItem).LevelCount
                    If Cntl.RandomTerms(iTerm).TermItems(iItem).Items(iVarItem).ItemIndex = Cntl.RandomTerms(iTerm).TermEnd Then
                        iFound = iItem
                        Exit For
                    End If
                Next
                If iFound = 0 Then
                    Cntl.ErrMsg = StringTable.ReadString(1114174) & CStr(iItem) & StringTable.ReadString(1234085) & Cntl.RandomTerms(iTerm).TermLabel & StringTable.ReadString(1234130)
                    Exit Sub
                End If
            Next
            If Len(Cntl.RandomTerms(iTerm).TermName) > 0 Then
                Cntl.ErrMsg = Cntl.RandomTerms(iTerm).TermName
                Exit Sub
            End If
        Next

        ' Slot 12 picks between two integration figure titles, one for value 0 and one for any
        ' other value.
        Cntl.MulRsp = CInt(PanelIn(12).V(0))
        If Cntl.MulRsp = 0 Then
            Cntl.FigTitInfStatIntegr = StringTable.ReadString(739484)
        Else
            Cntl.FigTitInfStatIntegr = StringTable.ReadString(1234211)
        End If
    End Sub
#End Region

End Class
End Namespace
