Option Strict Off
Option Explicit On 

Imports System.Runtime.InteropServices
Imports ZENDEZO.RTFParmsLib
Imports ZENDEZO.FileDirectory
Imports ZENDEZO.Strings
Imports System.Runtime.InteropServices.Marshal
Imports ZENDEZO.Enums

Namespace Reporting
Module GroupSequentialModule

    Friend Const LineBreakPattern As String = "\R"

#Region "Class Definitions"

    ''' <summary>
    ''' Sequential layout keeps fields in declared order whenever the structure is marshalled.
    ''' Serializable lets binary serialization store it by field name. Reordering, renaming or
    ''' removing fields changes both.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential), Serializable()>
    Structure EqualVarianceType
        Implements ICloneable
        Dim FProb As Double      ' Prob Levels For EqualVariance Test
        Dim FRatio As Double      ' Variance Ratio
        Dim Faccept As Integer      ' Accept H0: Variances Are Equal?
        Dim Alpha As Double      ' Alpha Level
        ''' <summary>
        ''' Every field is a value type, so this matches a plain assignment. It exists to meet
        ''' ICloneable, which hands the copy back boxed as Object, and callers unbox it with CType.
        ''' </summary>
        Friend Function Clone() As Object _
         Implements ICloneable.Clone
            Dim x As New EqualVarianceType
            x.FProb = FProb
            x.FRatio = FRatio
            x.Faccept = Faccept
            x.Alpha = Alpha
            Return x
        End Function
    End Structure

    <StructLayout(LayoutKind.Sequential), Serializable()>
    Structure AgreementType
        Implements ICloneable
        '   {Minimal Asssurance Limit For Monitoring Agreement}
        Dim CIAlpha As Double        ' Confidence Interval Alpha Level
        Dim DataFlag As Integer        ' DataFlag = 1 If It Is In 2-Sample Format
        Dim DiffMean As Double        ' Mean Of Measurement1 - Measurement2
        Dim DiffMeanLCL As Double        ' Confidence Interval Lower Limit
        Dim DiffMeanUCL As Double        ' Confidence Interval Upper Limit
        Dim DiffSD As Double        ' Standard Deviation
        Dim LowLimit As Double        ' Lower Limit
        Dim LowLimitLCL As Double        ' Confidence Interval Lower Limit
        Dim LowLimitUCL As Double        ' Confidence Interval Upper Limit
        Dim LmtMultiplier As Double        ' Multiplier
        Dim SampleSize As Double        ' Sample Size
        Dim SDLimit As Double        ' Standard Deviation Limit
        Dim TMult As Double        ' T-Multiplier
        Dim UpLimit As Double        ' Upper Limit
        Dim UpLimitLCL As Double        ' Confidence Interval Upper Limit
        Dim UpLimitUCL As Double        ' Confidence Interval Upper Limit
        ''' <summary>
        ''' All fields are value types copied one by one. A field added to the structure must also
        ''' be added here, or the clone gets the default for it.
        ''' </summary>
        Friend Function Clone() As Object _
         Implements ICloneable.Clone
            Dim x As New AgreementType
            x.CIAlpha = CIAlpha  ' Confidence Interval Alpha Level
            x.DataFlag = DataFlag  ' DataFlag = 1 If It Is In 2-Sample Format
            x.DiffMean = DiffMean  '  Mean Of Measurement1 - Measurement2
            x.DiffMeanLCL = DiffMeanLCL  ' Confidence Interval Lower Limit
            x.DiffMeanUCL = DiffMeanUCL  ' Confidence Interval Upper Limit
            x.DiffSD = DiffSD  ' Standard Deviation
            x.LowLimit = LowLimit  ' Lower Limit
            x.LowLimitLCL = LowLimitLCL  ' (Same)
            x.LowLimitUCL = LowLimitUCL  ' Confidence Interval Lower Limit
            x.LmtMultiplier = LmtMultiplier  ' Multiplier
            x.SampleSize = SampleSize  ' Sample Size
            x.SDLimit = SDLimit  ' Standard Deviation Limit
            x.TMult = TMult  ' T-Multiplier
            x.UpLimit = UpLimit  ' Upper Limit
            x.UpLimitLCL = UpLimitLCL  ' Confidence Interval Upper Limit
            x.UpLimitUCL = UpLimitUCL  ' Confidence Interval Upper Limit
            Return x
        End Function
    End Structure

    <StructLayout(LayoutKind.Sequential), Serializable()>
    Structure Hypo2Type
        Implements ICloneable
        Dim Upper As Double      ' Prob Of The Upper Test
        Dim Lower As Double      ' Prob Of The Lower Test
        Dim Both As Double      ' Prob Of TheTwo-Tailed
        Friend Function Clone() As Object _
         Implements ICloneable.Clone
            Dim x As New Hypo2Type
            x.Upper = Upper
            x.Lower = Lower
            x.Both = Both
            Return x
        End Function
    End Structure

    <StructLayout(LayoutKind.Sequential), Serializable()>
    Structure MannWhitneytype
        Implements ICloneable
        Dim G1 As Integer      ' Group 1
        Dim G2 As Integer      ' Group 2
        Dim Diff0 As Double  ' H0 Value (Diff = 0)
        Dim N() As Double  ' Array Of Sample Size(Group1, Group2, Total)
        Dim VarName() As String  ' Variable Names
        Dim U() As Double  ' Array Of U Km (Mann-Whitney Statistic)
        Dim Wnmean() As Double  ' Array Of The Wn Mean
        Dim SumRanks() As Double  ' Array Of The Sum Of Ranks Wn
        Dim Multiplicity As Double  ' Multiplicity
        Dim NumTieSets As Double  ' Numtiesets
        Dim wnsigma As Double  ' Wnsigma
        Dim Z As Double  ' z Statistic
        Dim ZProb As Hypo2Type  ' z-Prob Ranks(One, One Tailed, 2 Tailed
        Dim zProbcc As Hypo2Type  ' z-Prob Ranks Cont Correction
        Dim ExactProb As Hypo2Type  ' exact Prob
        Dim zcc As Hypo2Type  ' z-Prob exact
        Dim ksmaxdiff12 As Double
        Dim ksmaxdiff21 As Double
        Dim KSMaxdiffAbs As Double
        Dim KSProb95 As Double
        Dim ksprobExact As Double
        Dim ksprobExactLessThan As Double
        Dim ksprobExactGreaterThan As Double
        Friend Function Clone() As Object _
         Implements ICloneable.Clone
            ' Declared without New, which for a structure still starts every field at its default.
            ' Any array skipped below because it is Nothing stays Nothing here.
            Dim x As MannWhitneytype
            x.G1 = G1 ' Group 1
            x.G2 = G2 ' Group 2
            x.Diff0 = Diff0 ' H0 Value (Diff = 0)
            ' Each array is copied only when present, so a result with no sample sizes keeps N as
            ' Nothing. The String() copy shares the string objects, which is harmless because .NET
            ' strings cannot change.
            If Not N Is Nothing Then x.N = CType(N.Clone, Double())   ' Array Of Sample Size(Group1, Group2, Total)
            If Not VarName Is Nothing Then x.VarName = CType(VarName.Clone, String())  ' Variable Names
            If Not U Is Nothing Then x.U = CType(U.Clone, Double())  ' Array Of U Km (Mann-Whitney Statistic)
            If Not Wnmean Is Nothing Then x.Wnmean = CType(Wnmean.Clone, Double())  ' Array Of The Wn Mean
            If Not SumRanks Is Nothing Then x.SumRanks = CType(SumRanks.Clone, Double())  ' Array Of The Sum Of Ranks Wn
            If Not N Is Nothing Then x.N = CType(N.Clone, Double())
            x.Multiplicity = Multiplicity  ' Multiplicity
            x.NumTieSets = NumTieSets  ' Numtiesets
            x.wnsigma = wnsigma  ' Wnsigma
            x.Z = Z  ' z Statistic
            ' Hypo2Type holds only Doubles, so its Clone gives the same result as a plain
            ' assignment. Going through Clone keeps every nested record copied the same way.
            x.ZProb = CType(ZProb.Clone, Hypo2Type)  ' z-Prob Ranks(One, One Tailed, 2 Tailed
            x.zProbcc = CType(zProbcc.Clone, Hypo2Type)  ' z-Prob Ranks Cont Correction
            x.ExactProb = CType(ExactProb.Clone, Hypo2Type)  ' exact Prob
            x.zcc = CType(zcc.Clone, Hypo2Type)  ' z-Prob exact
            x.ksmaxdiff12 = ksmaxdiff12
            x.ksmaxdiff21 = ksmaxdiff21
            x.KSMaxdiffAbs = KSMaxdiffAbs
            x.KSProb95 = KSProb95
            x.ksprobExact = ksprobExact
            x.ksprobExactLessThan = ksprobExactLessThan
            x.ksprobExactGreaterThan = ksprobExactGreaterThan
            Return x
        End Function
    End Structure

    <StructLayout(LayoutKind.Sequential), Serializable()>
    Structure EquivalenceType
        Implements ICloneable
        Dim Alpha As Double
        Dim DF As Double
        Dim Diff As Double
        Dim MarginType As Integer
        Dim MarginUpper As Double
        Dim MarginLower As Double
        Dim SE As Double
        Dim StdDev As Double
        Dim TValueLower As Double
        Dim TValueUpper As Double
        Dim TProbLower As Double
        Dim TProbUpper As Double
        Dim TProbMax As Double
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim x As New EquivalenceType
            x.Alpha = Alpha
            x.DF = DF
            x.Diff = Diff
            x.MarginType = MarginType
            x.MarginUpper = MarginUpper
            x.MarginLower = MarginLower
            x.SE = SE
            x.StdDev = StdDev
            x.TValueLower = TValueLower
            x.TValueUpper = TValueUpper
            x.TProbLower = TProbLower
            x.TProbUpper = TProbUpper
            x.TProbMax = TProbMax
            Return x
        End Function
    End Structure

    <Serializable()>
    Structure GSMeanType
        Implements ICloneable

        Dim BndEffUp() As Double      ' Up Bound For Diff Given Effective Up (Eff UMsk)
        Dim BndEffLw() As Double      ' Low Bound For Diff Given Effe Low (Eff LMsk)
        Dim BndFutUp() As Double      ' Up Bound For Diff Given Future Up (Fut UMsk)
        Dim BndFutLw() As Double      ' Low Bound For Diff Given Future Low(Fut LMsk)
        Dim CPwr() As Double      ' Conditional Power
        Dim Diff() As Double      ' Corresponding Ahat Diff Vs T-Boundaries
        Dim Info() As Double      ' Estimated Information Based On Variance
        Dim NumStages As Integer  ' # Of Stages
        Dim PctN() As Double      ' Estimated Portion Of N
        Dim RemainLookProps As Integer  ' Remaining Look Props
        Dim tType As Integer      ' t Type For This Calculation Set
        Dim VarEstType As Integer      ' Variance Estimate Type (1=Pooled,2=Separate)
        Dim CCType As Integer      ' CC Type (0 = None,1 = Simple,2=Actual)
        Dim ZeroMethod As Integer      ' Zero Difference
        Dim ZeroValue As Double      ' Zero Difference Value
        Dim AltHypoBasic As Integer      ' Alternative Hypo(Values = 1, 2, 3)
        Dim Sigma1() As Double      ' Sigma1
        Dim Sigma2() As Double      ' Sigma2

        ''' <summary>
        ''' Assigning a structure copies its array references, so two GSMeanType values would share
        ''' their boundary arrays. Clone gives the copy its own arrays. An array that is Nothing
        ''' stays Nothing in the copy rather than becoming empty. A field not listed here comes out
        ''' at its default in the copy.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim x As New GSMeanType

            If Not BndEffUp Is Nothing Then x.BndEffUp = CType(BndEffUp.Clone, Double())
            If Not BndEffLw Is Nothing Then x.BndEffLw = CType(BndEffLw.Clone, Double())
            If Not BndFutUp Is Nothing Then x.BndFutUp = CType(BndFutUp.Clone, Double())
            If Not BndFutLw Is Nothing Then x.BndFutLw = CType(BndFutLw.Clone, Double())
            If Not CPwr Is Nothing Then x.CPwr = CType(CPwr.Clone, Double())
            If Not Diff Is Nothing Then x.Diff = CType(Diff.Clone, Double())
            If Not Info Is Nothing Then x.Info = CType(Info.Clone, Double())
            x.NumStages = NumStages
            If Not PctN Is Nothing Then x.PctN = CType(PctN.Clone, Double())
            x.RemainLookProps = RemainLookProps
            x.tType = tType
            x.VarEstType = VarEstType
            x.CCType = CCType
            x.ZeroMethod = ZeroMethod
            x.ZeroValue = ZeroValue
            x.AltHypoBasic = AltHypoBasic
            If Not Sigma1 Is Nothing Then x.Sigma1 = CType(Sigma1.Clone, Double())
            If Not Sigma2 Is Nothing Then x.Sigma2 = CType(Sigma2.Clone, Double())
            Return x
        End Function

        ''' <summary>
        ''' Sizes every per-stage array to indexes 0 To NumStages, so NumStages = 3 gives four slots
        ''' in each. ReDim without Preserve drops any values the arrays already held. Set NumStages
        ''' first, and call this before results are filled in, not after.
        ''' </summary>
        Friend Function AllocateArrays()
            ' Me in a structure method is the instance the call is made on. The new arrays stick
            ' only when this is called on a variable, field or array element, not on a copy
            ' returned by a property or function.
            With Me
                ReDim .BndEffUp(0 To .NumStages) 'As Double
                ReDim .BndEffLw(0 To .NumStages) 'As Double
                ReDim .BndFutUp(0 To .NumStages) 'As Double
                ReDim .BndFutLw(0 To .NumStages) 'As Double
                ReDim .CPwr(0 To .NumStages) 'As Double
                ReDim .Diff(0 To .NumStages) 'As Double
                ReDim .Info(0 To .NumStages) 'As Double
                ReDim .PctN(0 To .NumStages) 'As Double
                ReDim .Sigma1(0 To .NumStages) 'As Double
                ReDim .Sigma2(0 To .NumStages) 'As Double
                ' Only stages 1 to NumStages get -1.7E+308, which is close to the most negative
                ' Double. Slot 0 keeps the default 0. With NumStages = 0 the loop does not run,
                ' and every array holds one element equal to 0.
                For i As Integer = 1 To .NumStages
                    .BndEffUp(i) = -1.7E+308
                    .BndEffLw(i) = -1.7E+308
                    .BndFutUp(i) = -1.7E+308
                    .BndFutLw(i) = -1.7E+308
                    .CPwr(i) = -1.7E+308
                    .Diff(i) = -1.7E+308
                    .Info(i) = -1.7E+308
                    .PctN(i) = -1.7E+308
                    .Sigma1(i) = -1.7E+308
                    .Sigma2(i) = -1.7E+308
                Next
            End With
        End Function
    End Structure

    <StructLayout(LayoutKind.Sequential), Serializable()>
    Structure PowerSpendType
        Implements ICloneable
        Dim Delta As Double      ' Drift (Standardized Effect) Size
        Dim Drift As Double      ' Drift (Standardized Effect) Size
        Dim AlphaNom() As Double      ' Nominal Type 1 Error Prob For This Design
        Dim EffBndLow() As Double      ' Effective Low Boundary
        Dim EffBndUp() As Double      ' Effective Up Boundary
        Dim FutBndLow() As Double      ' Future Low Boundaries
        Dim FutBndUp() As Double      ' Future Up Boundaries
        Dim PowerSpend() As Double      ' Power Spent
        Dim PD() As Double      ' Pd Or Pd_Beta
        Dim PD_Beta() As Double      ' PD_Beta
        Dim QPos() As Double      ' Prob Of Positive Beta
        Dim QNeg() As Double      ' Prob Of Negative Beta
        Dim M1 As Double
        Dim M2 As Double

        ''' <summary>
        ''' Arrays are copied only when present. Delta, Drift, M1 and M2 are plain Doubles, so plain
        ''' assignment already copies them.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim x As New PowerSpendType

            If Not AlphaNom Is Nothing Then x.AlphaNom = CType(AlphaNom.Clone, Double())
            If Not EffBndLow Is Nothing Then x.EffBndLow = CType(EffBndLow.Clone, Double())
            If Not EffBndUp Is Nothing Then x.EffBndUp = CType(EffBndUp.Clone, Double())
            If Not FutBndLow Is Nothing Then x.FutBndLow = CType(FutBndLow.Clone, Double())
            If Not FutBndUp Is Nothing Then x.FutBndUp = CType(FutBndUp.Clone, Double())
            If Not PD Is Nothing Then x.PD = CType(PD.Clone, Double())
            If Not PD_Beta Is Nothing Then x.PD_Beta = CType(PD_Beta.Clone, Double())
            If Not PowerSpend Is Nothing Then x.PowerSpend = CType(PowerSpend.Clone, Double())
            If Not QPos Is Nothing Then x.QPos = CType(QPos.Clone, Double())
            If Not QNeg Is Nothing Then x.QNeg = CType(QNeg.Clone, Double())
            x.Delta = Delta
            x.Drift = Drift
            x.M1 = M1
            x.M2 = M2
            Return x
        End Function
    End Structure

    <Serializable()>
    Structure SpendingFnType
        Implements ICloneable
        Dim Binding As Integer      ' Binding Status 0, 1, Or 2 For Non-Binding,Binding
        '  Or Optimal Asymmetric
        Dim BoundaryType As Double      ' Set Entirely (0), Spent (1), Or Zero (2)
        Dim BoundarySpec As Integer      ' Boundary Specification Type(Level 0,Z 1,T 2)
        Dim KeepOverlapped As Integer
        Dim ErrorLevel As Double      ' Error Level(1- Confidence Level)  0.95 Or 0.99
        Dim FuncID As Integer      ' Wt Function ID (1,2,3,4,5,6)
        Dim FuncParm As Double      ' Parameter Needed For Some Wt Functions
        Dim FuncCustom() As Double      ' Array Of Values To Use As Weights In Custom Fn
        Dim HiBndZ() As Double      ' Hi Boundary Values (z-Scale)
        Dim HiBndT() As Double      ' Hi Boundary Values (t-Scale)
        Dim HiSpentCum() As Double      ' Hi Alpha Spent Cumulatively
        Dim HiSpentInc() As Double      ' Hi Alpha Incrmental Amount Spent
        Dim HiSpentPctCum() As Double      ' Hi Alpha Percent Cumulatively Spent(*1000)
        Dim HiSpentPctInc() As Double      ' Hi Alpha Percent Incrmnt Spent(*1000)
        Dim LoBndZ() As Double      ' Lo Boundary Values (z-Scale)
        Dim LoBndT() As Double      ' Lo Boundary Values (t-Scale)
        Dim LoSpentCum() As Double      ' Lo Alpha Spent Cumulatively
        Dim LoSpentInc() As Double      ' Lo Alpha Incremental Amount Spent
        Dim LoSpentPctCum() As Double       'Lo Alpha Percent Cumulatively Spent(*1000)
        Dim LoSpentPctInc() As Double       'Lo Alpha Percent Incremental Spent(*1000)
        Dim Name As String     ' Spending Function Name
        Dim NominalLevel() As Double      ' Nominal Level After All Skips
        Dim NumStages As Integer      ' Number Of Stages(Interim Analyses)
        Dim NumSkipped As Integer      ' Number Of Looks Skipped
        Dim Skipped() As Integer      ' Skipped() = 2 For Skipped
        Dim TestDirection As Integer      ' Ttest2, Onetail, Or Two-Tail Binding
        Dim TotSpentCum() As Double      ' Total Alpha Spent Cumulatively
        Dim TotSpentInc() As Double      ' Total Incremental Amount Spent
        Dim TotSpentPctCum() As Double      ' Total Alpha Percent Cumulatively Spent
        Dim TotSpentPctInc() As Double      ' Total Incremental Percent Spent
        Dim UpperOrLower As Integer      ' 0 Or 1 For Upper Or Lower Boundary
        Dim ZsEntered() As Double      ' I=0 Not Entered;1=Test1 Entered
        '  2=Test2 Entered,3=Both Entered

        Public Function Clone() As Object Implements ICloneable.Clone
            With Me
                Dim que As New SpendingFnType
                que.Binding = .Binding
                que.BoundaryType = .BoundaryType
                que.BoundarySpec = .BoundarySpec
                que.KeepOverlapped = .KeepOverlapped
                que.ErrorLevel = .ErrorLevel
                que.FuncID = .FuncID
                ' Name is assigned directly. The two records then share one string, which cannot
                ' change.
                que.Name = .Name
                If .NominalLevel IsNot Nothing Then que.NominalLevel = CType(.NominalLevel.Clone, Double())
                que.NumSkipped = .NumSkipped
                que.NumStages = .NumStages
                que.FuncParm = .FuncParm
                If .FuncCustom IsNot Nothing Then que.FuncCustom = CType(.FuncCustom.Clone, Double())
                If .HiBndZ IsNot Nothing Then que.HiBndZ = CType(.HiBndZ.Clone, Double())
                If .HiBndT IsNot Nothing Then que.HiBndT = CType(.HiBndT.Clone, Double())
                If .HiSpentCum IsNot Nothing Then que.HiSpentCum = CType(.HiSpentCum.Clone, Double())
                If .HiSpentInc IsNot Nothing Then que.HiSpentInc = CType(.HiSpentInc.Clone, Double())
                If .HiSpentPctCum IsNot Nothing Then que.HiSpentPctCum = CType(.HiSpentPctCum.Clone, Double())
                If .HiSpentPctInc IsNot Nothing Then que.HiSpentPctInc = CType(.HiSpentPctInc.Clone, Double())
                If .LoBndZ IsNot Nothing Then que.LoBndZ = CType(.LoBndZ.Clone, Double())
                If .LoBndT IsNot Nothing Then que.LoBndT = CType(.LoBndT.Clone, Double())
                If .LoSpentCum IsNot Nothing Then que.LoSpentCum = CType(.LoSpentCum.Clone, Double())
                If .LoSpentInc IsNot Nothing Then que.LoSpentInc = CType(.LoSpentInc.Clone, Double())
                If .LoSpentPctCum IsNot Nothing Then que.LoSpentPctCum = CType(.LoSpentPctCum.Clone, Double())
                If .LoSpentPctInc IsNot Nothing Then que.LoSpentPctInc = CType(.LoSpentPctInc.Clone, Double())
                If .TotSpentCum IsNot Nothing Then que.TotSpentCum = CType(.TotSpentCum.Clone, Double())
                If .TotSpentInc IsNot Nothing Then que.TotSpentInc = CType(.TotSpentInc.Clone, Double())
                If .TotSpentPctCum IsNot Nothing Then que.TotSpentPctCum = CType(.TotSpentPctCum.Clone, Double())
                If .TotSpentPctInc IsNot Nothing Then que.TotSpentPctInc = CType(.TotSpentPctInc.Clone, Double())
                ' Skipped is Integer(), so it is cast back to Integer(), not Double() like the
                ' other arrays.
                If .Skipped IsNot Nothing Then que.Skipped = CType(.Skipped.Clone, Integer())
                que.TestDirection = .TestDirection
                que.UpperOrLower = .UpperOrLower
                If .ZsEntered IsNot Nothing Then que.ZsEntered = CType(.ZsEntered.Clone, Double())
                Return que
            End With
        End Function
    End Structure

    <Serializable()>
    Structure LookType
        Implements ICloneable
        Dim Action As _GSAction    '  Action To Take Override 1= SPREAD504 2=GrOptStr
        Dim AlternativeHypo As Integer     ' After Test() Run 1=Upper 2=Lower 3=Both
        Dim AlternativeHypoHold As Integer     ' Save Of AlternativeHypo
        Dim AltHypoStr As String ' Alternative Hypothesis String: Upper, Lower, Two-sided
        Dim BE As SpendingFnType    '  Spending Function For Effective Upper Boundary
        Dim BH As SpendingFnType    '  Spending Function For Effective Lower Boundary
        Dim BFE As SpendingFnType    '  Spending Function For Futures Upper Boundary
        Dim BFH As SpendingFnType    '  Spending Function For Futures Lower Boundary
        Dim CILimitType As Integer     ' 0 = One(LCL), 1 = One(UCL), 2 = Two
        Dim CIAlpha As Double        ' Alpha For CI Calculations
        Dim CPwr() As Double        ' Conditional Powers
        Dim Delta As Double        ' Drift (Standarized Effect) Size (Standarized)
        Dim NumDels As Integer        ' Number Of Deltas
        Dim Del() As PowerSpendType    ' Array Of Powers For Deltas (Standarized)
        Dim DeltaDesign As Double        ' Drift (Standarized Effect) Size (Standarized)
        Dim DeltaData As Double        ' Drift (Standarized Effect) Size (Standarized)
        Dim DelDesignFlag As Integer        ' 1 = Need To Compute Designs
        Dim DelDataFlag As Integer        ' 1 = Need To Compute Data
        Dim DelCustomFlag As Integer        ' 1 = Need To Comp Custom Design(Otrwis Pwr)
        Dim df() As Double        ' Degrees Of Freedom(Look() Based)
        Dim dfData As Double        ' Degrees Of Freedom(Data)
        Dim iDelRptId As Integer
        Dim Diff As Double        ' Difference Of Means In User Level Terms
        Dim Dif As MeanType         ' Difference Of Means In User Terms
        Dim Drift As Double        ' Drift (Standarized Effect) Size (Standarized)
        Dim DeltaCI() As Double        ' Array Of Delta Values(Standarized)
        Dim DeltaCI2() As Double         ' 2nd CI Delta
        Dim Delta0 As Double        ' Standarized Value For No Difference In Means
        Dim Delta02 As Double         ' Standarized Value For No Difference In Means
        Dim DeltaOneStar As String     ' Delta For 1 Star
        Dim DeltaTwoStar As String      ' Delta For 2 Star
        Dim DeltaThreeStar As String      ' Delta For 3 Star
        Dim EventCount1() As Double         ' Selected Limbs
        Dim EventCount2() As Double         ' Selected Limbs
        Dim FinalN1() As Double        ' Interpolated Final Ns
        Dim FinalN2() As Double        ' Interpolated Final Ns
        Dim GSDesign As Integer        ' Group Sequential Design(16, 24 Different)
        Dim InfoPropsAct() As Double    ' Actual Information Props
        Dim InfoPropsActTime() As Double    ' Actual Information Props
        Dim InfoTitle As String
        Dim InfoVal() As Double
        Dim InfoMaxVal() As Double  ' Max Length Expanded Boundary Length To k Stages
        Dim InfoValMax As Double
        Dim k0 As Integer        ' Index For"Default" Design(Used By Spreadsheets)
        Dim LT As EqualVarianceType   ' Prob Levels For Equal Variance Test
        Dim Look1 As Integer()     ' Number Of Patients In Group 1 For Each Look
        Dim Look2 As Integer()     ' Number Of Patients In Group 2 For Each Look
        Dim M1 As MeanType         ' Structure Containing Measurement1 Outputs
        Dim M2 As MeanType         ' Structure Containing Measurement2 Outputs
        Dim Mean1Design As Double       ' H0 Valand
        Dim Mean2Design As Double        ' H0 Value
        Dim MW As MannWhitneytype           ' Mann-Whitney Test Results
        Dim NIM As Double        ' Non-Inferiority Margin
        Dim Nobs() As Integer        ' * Not Used
        Dim N1() As Double        ' Array Of Group 1 Sample XX's For Each Time
        Dim N2() As Double        ' Array Of Group 2 Sample XX's For Each Time
        Dim N1In() As Double        ' Initial User Entered Array Of Group 1 N's To Use
        Dim N2In() As Double        ' Initial User Entered Array Of Group 2 N's To Use
        Dim Nt1 As NormalityTests.NormTestType       ' Type For Storage Of Normality Test Results(Group 1)
        Dim Nt2 As NormalityTests.NormTestType       ' Type For Storage Of Normality Test Results(Group 2)
        Dim NumStages As Integer        ' Number Of Stages
        Dim NumStagesData As Integer        ' Number Of Stages For Data Displayed Above Plot
        Dim NumStagesFinal As Integer        ' Number Of Stages From Original Run To Use
        Dim NumPlots As Integer        ' Number Of X1 And X2 (Times)
        Dim PPwr As Double        ' Prior Power
        Dim PValueL As Double        ' LCL P-Value
        Dim PValueU As Double        ' UCL P-Value
        Dim PValueB As Double        ' Borth CL P-Value
        Dim CILevelL As Double        ' LCL Confidence Level
        Dim CILevelU As Double        ' UCL Confidence Level
        Dim CILevelB As Double        ' Borth CL Confidence Level
        Dim CILevelB2 As Double        ' Borth CL Confidence Level
        Dim PValueLowerOrUpper As Integer        ' Lower(1) Or Uppper(2) Bound For Pvalue & SSDdiff
        Dim PValueLowerOrUpper2 As Integer       ' R1 Or R2 For Test Statitics
        Dim RTest As TslsDefinitions.T2Type               ' T2Type For Normality Test Results
        Dim Sides As Double        ' 1 Sided Or 2 Sided
        Dim SigKType As Integer        ' Sig Boundary Spec Type (1=Level1=z,1=T)
        Dim SigStgType As Integer        ' Principle Alpha Spendng Function Type Stage
        Dim Sig1K() As Double        ' Group 1 Stage By Stage Alpha
        Dim Sig2K() As Double        ' Group 2 Stage By Stage Alpha
        Dim Sig1Stg() As Double        ' Group 1 Stage By Stage Alpha
        Dim Sig2Stg() As Double        ' Group 2 Stage By Stage Alpha
        Dim Sig1KIn() As String       ' Group 1 User Entered Strings For Sig Boundaries
        Dim Sig2KIn() As String       ' Group 2 User Entered Strings For Sig Boundaries
        Dim Sig1StgIn() As String       ' Group 1 User Entered Strings For Spnd Groups
        Dim Sig2StgIn() As String       ' Group 2 User Entered Strings For Spnd Groups
        Dim Sigma1 As Double        ' Standard Deviation Of Group 1
        Dim Sigma2 As Double        ' Standard Deviation Of Group 2
        Dim SDdiff As Double        ' SD Of Difference
        Dim SM As Double        ' 2-Sample T-Test
        Dim TT As Ttest2TwoMeansType           ' Results Sturcture For Two T-Tests
        Dim ReportRows() As PlotStructures.AlphaResult
        Dim TestAlpha As Double        ' Total Alpha
        Dim TestAlphaHold As Double        ' Alpha Manager
        Dim TestBeta As Double        ' Total Beta
        Dim TestBetaHold As Double        ' Beta Manager
        Dim TimeVal() As Double        ' Array Of Current Times
        Dim X1() As Double        ' Array Of Group 1 Cumulative Sample Means For Each Time
        Dim X2() As Double        ' Array Of Group 2 Cumulative Sample Means For Each Time
        Dim X1End() As Double        ' Array Of Group 1 Results From Othe Stages()
        Dim X2End() As Double        ' Array Of Group 2 Results From Othe Stages()
        Dim X1Start() As Double        ' Array Of Group 1 Results From Othe Stages()
        Dim X2Start() As Double        ' Array Of Group 2 Results From Othe Stages()
        Dim Z As Double        ' NICAR Z Statistic
        Dim ZPvalue As Double        ' NICAR P-Value
        ''' <summary>
        ''' Nested structures are copied through their own Clone, so the copy's spending-function
        ''' and Mann-Whitney arrays are separate from the source's. Each Clone returns a boxed
        ''' Object, which CType unboxes back to the structure. A field not assigned below keeps its
        ''' default in the copy, so a new field needs its own line here.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            With Me
                Dim s As New LookType
                s.Action = .Action
                s.AlternativeHypo = .AlternativeHypo
                s.AlternativeHypoHold = .AlternativeHypoHold
                s.AltHypoStr = .AltHypoStr
                s.BE = CType(.BE.Clone, SpendingFnType)   ' Spending Function For Effective Upper Boundary
                s.BH = CType(.BH.Clone, SpendingFnType)   ' Spending Function For Effective Lower Boundary
                s.BFE = CType(.BFE.Clone, SpendingFnType)  ' Spending Function For Futures Upper Boundary
                s.BFH = CType(.BFH.Clone, SpendingFnType)  ' Spending Function For Futures Lower Boundary
                s.CILimitType = .CILimitType  ' 0 = One(LCL), 1 = One(UCL), 2 = Two
                s.CIAlpha = .CIAlpha  ' Alpha For CI Calculations
                If Not .CPwr Is Nothing Then s.CPwr = CType(.CPwr.Clone, Double()) ' Conditional Powers
                s.Delta = .Delta  ' Drift (Standarized Effect) Size (Standarized)
                s.DeltaDesign = .DeltaDesign  ' Drift (Standarized Effect) Size (Standarized)
                s.DeltaData = .DeltaData  ' Drift (Standarized Effect) Size (Standarized)
                s.DelDesignFlag = .DelDesignFlag  ' 1 = Need To Compute Designs
                s.DelDataFlag = .DelDataFlag  ' 1 = Need To Compute Data
                s.DelCustomFlag = .DelCustomFlag  ' 1 = Need To Comp Custom Design(Otrwis Pwr)
                If Not .df Is Nothing Then s.df = CType(.df.Clone, Double()) ' Degrees Of Freedom(Look() Based)
                s.dfData = .dfData  ' Degrees Of Freedom(Data)
                s.iDelRptId = .iDelRptId
                ' Array.Clone on PowerSpendType() copies each element by value. The element's
                ' Double fields are new, but the arrays inside each element are the same objects
                ' as in the source.
                If Not .Del Is Nothing Then s.Del = CType(.Del.Clone, PowerSpendType()) '  Array Of Powers For Deltas (Standarized)
                If Not .DeltaCI Is Nothing Then s.DeltaCI = CType(.DeltaCI.Clone, Double())
                If Not .DeltaCI2 Is Nothing Then s.DeltaCI2 = CType(.DeltaCI2.Clone, Double()) ' 2nd CI Delta
                s.Delta0 = .Delta0 ' Standarized Value For No Difference In Means
                s.Delta02 = .Delta02 ' Standarized Value For No Difference In Means
                s.DeltaOneStar = .DeltaOneStar ' Delta For 1 Star
                s.DeltaTwoStar = .DeltaTwoStar ' Delta For 2 Star
                s.DeltaThreeStar = .DeltaThreeStar ' Delta For 3 Star
                s.NumDels = .NumDels
                s.Diff = .Diff  ' Difference Of Means In User Level Terms
                s.Drift = .Drift  ' Drift (Standarized Effect) Size (Standarized)
                s.Dif = CType(.Dif.Clone, MeanType) ' Difference Of Means In User Terms
                If Not .EventCount1 Is Nothing Then s.EventCount1 = CType(.EventCount1.Clone, Double()) ' Selected Limbs
                If Not .EventCount2 Is Nothing Then s.EventCount2 = CType(.EventCount2.Clone, Double()) ' Selected Limbs
                If Not .FinalN1 Is Nothing Then s.FinalN1 = CType(.FinalN1.Clone, Double()) ' Interpolated Final Ns
                If Not .FinalN2 Is Nothing Then s.FinalN2 = CType(.FinalN2.Clone, Double()) ' Interpolated Final Ns
                s.GSDesign = .GSDesign  ' Group Sequential Design(16, 24 Different)
                If Not .InfoPropsAct Is Nothing Then s.InfoPropsAct = CType(.InfoPropsAct.Clone, Double())   ' Actual Information Props
                If Not .InfoPropsActTime Is Nothing Then s.InfoPropsActTime = CType(.InfoPropsActTime.Clone, Double())      ' Actual Information Props
                If Not .InfoVal Is Nothing Then s.InfoVal = CType(.InfoVal.Clone, Double())
                If Not .InfoMaxVal Is Nothing Then s.InfoMaxVal = CType(.InfoMaxVal.Clone, Double())    ' Max Length Expanded Boundary Length To k Stages
                s.InfoTitle = .InfoTitle
                s.InfoValMax = .InfoValMax
                s.InfoValMax = .InfoValMax
                s.k0 = .k0  ' Index For"Default" Design(Used By Spreadsheets)
                s.LT = CType(.LT.Clone, EqualVarianceType)   ' Prob Levels For Equal Variance Test
                If Not .Look1 Is Nothing Then s.Look1 = CType(.Look1.Clone, Integer()) ' Number Of Patients In Group 1 For Each Look
                If Not .Look2 Is Nothing Then s.Look2 = CType(.Look2.Clone, Integer()) ' Number Of Patients In Group 2 For Each Look
                s.M1 = CType(.M1.Clone, MeanType) ' Structure Containing Measurement1 Outputs
                s.M2 = CType(.M2.Clone, MeanType) ' Structure Containing Measurement2 Outputs
                s.Mean1Design = .Mean1Design ' H0 Valand
                s.Mean2Design = .Mean2Design ' H0 Value
                s.MW = CType(.MW.Clone, MannWhitneytype)   ' Mann-Whitney Test Results
                s.NIM = .NIM  ' Non-Inferiority Margin
                If Not .Nobs Is Nothing Then s.Nobs = CType(.Nobs.Clone, Integer())  ' * Not Used
                If Not .N1 Is Nothing Then s.N1 = CType(.N1.Clone, Double()) ' Array Of Group 1 Sample XX's For Each Time
                If Not .N2 Is Nothing Then s.N2 = CType(.N2.Clone, Double()) ' Array Of Group 2 Sample XX's For Each Time
                If Not .N1In Is Nothing Then s.N1In = CType(.N1In.Clone, Double()) ' Initial User Entered Array Of Group 1 N's To Use
                If Not .N2In Is Nothing Then s.N2In = CType(.N2In.Clone, Double()) ' Initial User Entered Array Of Group 2 N's To Use
                s.NumStages = .NumStages  ' Number Of Stages
                s.NumStagesData = .NumStagesData  ' Number Of Stages For Data Displayed Above Plot
                s.NumStagesFinal = .NumStagesFinal  ' Number Of Stages From Original Run To Use
                s.Nt1 = CType(.Nt1.Clone, NormalityTests.NormTestType)   ' Type For Storage Of Normality Test Results(Group 1)
                s.Nt2 = CType(.Nt2.Clone, NormalityTests.NormTestType)   ' Type For Storage Of Normality Test Results(Group 2)
                s.NumPlots = .NumPlots  ' Number Of X1 And X2 (Times)
                s.PPwr = .PPwr  ' Prior Power
                s.PValueL = .PValueL  ' LCL P-Value
                s.PValueU = .PValueU  ' UCL P-Value
                s.PValueB = .PValueB  ' Borth CL P-Value
                s.CILevelL = .CILevelL  ' LCL Confidence Level
                s.CILevelU = .CILevelU  ' UCL Confidence Level
                s.CILevelB = .CILevelB  ' Borth CL Confidence Level
                s.CILevelB2 = .CILevelB2  ' Borth CL Confidence Level
                s.PValueLowerOrUpper = .PValueLowerOrUpper  ' Lower(1) Or Uppper(2) Bound For Pvalue & SSDdiff
                s.PValueLowerOrUpper2 = .PValueLowerOrUpper2  ' R1 Or R2 For Test Statitics
                s.RTest = CType(.RTest.Clone, TslsDefinitions.T2Type)   ' T2Type For Normality Test Results
                s.Sides = .Sides  ' 1 Sided Or 2 Sided
                s.TT = CType(.TT.Clone, Ttest2TwoMeansType)   ' Results Sturcture For Two T-Tests
                If Not .ReportRows Is Nothing Then s.ReportRows = CType(.ReportRows.Clone, PlotStructures.AlphaResult())
                If Not .Sig1Stg Is Nothing Then s.Sig1Stg = CType(.Sig1Stg.Clone, Double()) ' Group 1 Stage By Stage Alpha
                If Not .Sig2Stg Is Nothing Then s.Sig2Stg = CType(.Sig2Stg.Clone, Double()) ' Group 2 Stage By Stage Alpha
                If Not .Sig1K Is Nothing Then s.Sig1K = CType(.Sig1K.Clone, Double()) ' Group 1 Stage By Stage Alpha
                If Not .Sig2K Is Nothing Then s.Sig2K = CType(.Sig2K.Clone, Double()) ' Group 2 Stage By Stage Alpha
                If Not .Sig1KIn Is Nothing Then s.Sig1KIn = CType(.Sig1KIn.Clone, String())
                If Not .Sig2KIn Is Nothing Then s.Sig2KIn = CType(.Sig2KIn.Clone, String())
                If Not .Sig1StgIn Is Nothing Then s.Sig1StgIn = CType(.Sig1StgIn.Clone, String()) ' Group 1 User Entered Strings For Spnd Groups
                If Not .Sig2StgIn Is Nothing Then s.Sig2StgIn = CType(.Sig2StgIn.Clone, String()) ' Group 2 User Entered Strings For Spnd Groups
                s.SigKType = .SigKType  ' Sig Boundary Spec Type (1=Level1=z,1=T)
                s.SigStgType = .SigStgType  ' Principle Alpha Spendng Function Type Stage
                s.Sigma1 = .Sigma1  ' Standard Deviation Of Group 1
                s.Sigma2 = .Sigma2  ' Standard Deviation Of Group 2
                s.SDdiff = .SDdiff  ' SD Of Difference
                s.SM = .SM  ' 2-Sample T-Test
                s.TestAlpha = .TestAlpha  ' Total Alpha
                s.TestAlphaHold = .TestAlphaHold  ' Alpha Manager
                s.TestBeta = .TestBeta  ' Total Beta
                s.TestBetaHold = .TestBetaHold  ' Beta Manager
                If Not .TimeVal Is Nothing Then s.TimeVal = CType(.TimeVal.Clone, Double()) ' Array Of Current Times
                If Not .X1 Is Nothing Then s.X1 = CType(.X1.Clone, Double()) ' Array Of Group 1 Cumulative Sample Means For Each Time
                If Not .X2 Is Nothing Then s.X2 = CType(.X2.Clone, Double()) ' Array Of Group 2 Cumulative Sample Means For Each Time
                If Not .X1End Is Nothing Then s.X1End = CType(.X1End.Clone, Double()) ' Array Of Group 1 Results From Othe Stages()
                If Not .X2End Is Nothing Then s.X2End = CType(.X2End.Clone, Double()) ' Array Of Group 2 Results From Othe Stages()
                If Not .X1Start Is Nothing Then s.X1Start = CType(.X1Start.Clone, Double()) ' Array Of Group 1 Results From Othe Stages()
                If Not .X2Start Is Nothing Then s.X2Start = CType(.X2Start.Clone, Double()) ' Array Of Group 2 Results From Othe Stages()
                s.Z = .Z  ' NICAR Z Statistic
                s.ZPvalue = .ZPvalue  ' NICAR P-Value
                Return s
            End With
        End Function

        ''' <summary>
        ''' Sets NumStages only and resizes no array, so arrays sized for the old count keep their
        ''' length until something reallocates them. Like AllocateArrays it has no As clause, which
        ''' Option Strict Off allows, and it returns Nothing. The change made through Me sticks only
        ''' when called on a variable, field or array element.
        ''' </summary>
        Friend Function SetNumStages(ByVal iNumStages As Integer)
            With Me
                .NumStages = iNumStages
            End With
        End Function

    End Structure

    <StructLayout(LayoutKind.Sequential), Serializable()>
    Structure MeanType
        Implements ICloneable
        Dim Alpha As Double   ' Input Alpha For Confidence Limits(Standard Is.05)
        Dim LCL As Double   ' 100(1- Alpha)% Lower Confidence Limit For Mean
        Dim LCLMedian As Double   ' 100(1- Alpha)% Lower Conf Limit Median (Nonparametric)
        Dim Mean As Double   ' Mean
        Dim Median As Double   ' Median (Nonparametric)
        Dim N As Double   ' Sample Size
        Dim EventCount As Double   ' Event Count
        Dim SE As Double   ' Standard Error Of The Mean
        Dim StdDev As Double   ' Standard Deviation
        Dim SumSquares As Double   ' Std Dev)
        Dim SWilkValue As Double   ' Shapiro-Wilk Specific Statistic
        Dim SWilkProb As Double   ' Shapiro-Wilk Specific Statistic
        Dim TAlpha As Double   ' 100(1- Alpha)% Value Of The T-Distribution For Given N
        Dim UCL As Double   ' 100(1- Alpha)% Upper Confidence Limit For Mean
        Dim UCLMedian As Double
        Dim Var As Double   ' Variance
        Dim ZTest As Double

        Friend Function Clone() As Object _
         Implements ICloneable.Clone
            Dim x As New MeanType
            x.Alpha = Alpha
            x.LCL = LCL
            x.LCLMedian = LCLMedian
            x.Mean = Mean
            x.Median = Median
            x.N = N
            x.EventCount = EventCount
            x.SE = SE
            x.StdDev = StdDev
            x.SumSquares = SumSquares
            x.SWilkValue = SWilkValue
            x.SWilkProb = SWilkProb
            x.TAlpha = TAlpha
            x.UCL = UCL
            x.UCLMedian = UCLMedian
            x.Var = Var
            x.ZTest = ZTest
            Return x
        End Function
    End Structure

    <StructLayout(LayoutKind.Sequential), Serializable()>
    Structure Ttest1Type   ' 1 = Equal, 2 = Unequal, 3 = Both
        Implements ICloneable

        Dim HypoValue As Double
        Dim Alpha As Double    ' Selected Alpha Level
        Dim Diff As Double    ' Difference Of 2 Means
        Dim df As Double    ' Degrees Of Freedom
        Dim SE As Double    ' Standard Error Of The Difference
        Dim StdDev As Double    ' Pooled Standard Deviation
        Dim TValue As Double    ' T-Statistic
        Dim TprobBoth As Double    ' Prob Of The Two Tailed t-test
        Dim TprobLower As Double    ' Prob Of The Lower Tailed t-test
        Dim TprobUpper As Double    ' Prob Of The Upper Tailed t-test
        Dim Power05 As Hypo2Type    ' Four Power Types For Alpha =.05
        Dim Power01 As Hypo2Type    ' Four Power Types For Alpha =.01
        Dim LCL As Double    ' Lower (1-AlphaLevel To Infinity)Confidence Limit
        Dim UCL As Double    '  Upper (-Infinity To 1-Alpha Level) Confidence Limit
        Dim TAlpha As Double    ' Student T Distribution Critical Value

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim x As New Ttest1Type
            x.HypoValue = HypoValue
            x.Alpha = Alpha
            x.Diff = Diff
            x.df = df
            x.SE = SE
            x.StdDev = StdDev
            x.TValue = TValue
            x.TprobBoth = TprobBoth
            x.TprobLower = TprobLower
            x.TprobUpper = TprobUpper
            x.Power05 = CType(Power05.Clone, Hypo2Type)
            x.Power01 = CType(Power01.Clone, Hypo2Type)
            x.LCL = LCL
            x.UCL = UCL
            x.TAlpha = TAlpha
            Return x
        End Function
    End Structure

    <StructLayout(LayoutKind.Sequential), Serializable()>
    Structure Ttest2Type   ' 1 = Equal, 2 = Unequal, 3 = Both
        Implements ICloneable
        Dim Equal As Ttest1Type
        Dim Unequal As Ttest1Type
        'Equal Variance F-Ratio
        Dim FRatio As Double
        Dim FProb As Double
        Dim Faccept As Integer    '1 = Yes,0 = No

        ''' <summary>
        ''' Equal and Unequal are each cloned through Ttest1Type.Clone, which in turn clones their
        ''' Power05 and Power01 results.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim x As New Ttest2Type
            x.Equal = CType(Equal.Clone, Ttest1Type)
            x.Unequal = CType(Unequal.Clone, Ttest1Type)
            x.FRatio = FRatio
            x.FProb = FProb
            x.Faccept = Faccept
            Return x
        End Function
    End Structure

    <StructLayout(LayoutKind.Sequential), Serializable()>
    Structure Ttest2TwoMeansType   ' 1 = Equal, 2 = Unequal, 3 = Both
        Implements ICloneable

        Dim Equal As Ttest1Type
        Dim Unequal As Ttest1Type
        Dim Z As Ttest1Type
        'Equal Variance F-Ratio
        Dim FRatio As Double
        Dim FProb As Double
        Dim Faccept As Integer    '1 = Yes,0 = No

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim x As New Ttest2TwoMeansType
            x.Equal = CType(Equal.Clone, Ttest1Type)
            x.Unequal = CType(Unequal.Clone, Ttest1Type)
            ' Z is a third Ttest1Type alongside Equal and Unequal, and it is cloned the same way.
            x.Z = CType(Z.Clone, Ttest1Type)
            x.FRatio = FRatio
            x.FProb = FProb
            x.Faccept = Faccept
            Return x
        End Function
    End Structure

    <StructLayout(LayoutKind.Sequential), Serializable()>
    Structure Chi2TestType
        Dim Alpha As Double    ' Selected Alpha Level
        Dim Value As Double    ' Computed Chi2
        Dim Chi2 As Double    ' Theoretical Chi2
        Dim ProbLevel As Double    ' Prob Level For Chi2
        Dim Decision As String  ' * Not Used
    End Structure

    Structure DendrogramContext
        Dim Alpha8 As Double
        Dim Stages As Integer
        Dim Looks As Integer
        Dim Arms As Integer
        Dim Endpoints As Integer
        Dim Value9 As Values.ValueType
        Dim Margin As Double
        Dim Sample As Integer
        Dim Replicates As Integer
        Dim Batch As Integer
        Dim Cohort As Integer
        Dim Threshold As Double
        Dim Power As Double
        Dim Variance As Double
        Dim Tolerance As Double
        Dim RowCount As Integer
        Dim ColumnCount As Integer
        Dim Category As Integer
        Dim Group As Integer
        Dim Rank As Integer
        Dim Index As Integer
        Dim Order As Integer
        Dim Ratio As Double
        Dim Count As Integer
        Dim Flag As Integer
        Dim Mode As Integer
        Dim Kind As Integer
        Dim Weight As Double
        Dim Offset As Double
        Dim Scale As Double
        Dim Bias As Double
        Dim Start As Integer
        Dim [End] As Integer
        Dim [Step] As Integer
        Dim Info2 As AppEnums.VarInfoType
        Dim Label As String
        Dim Code As Integer
        Dim Limit As Double
        Dim Level As Integer
        Dim Depth As Integer
    End Structure

    ''' <summary>
    ''' This record and the ones below have no Clone. Assigning one copies its value fields, but
    ''' array fields such as Boundaries here or Headers in PanelItem stay shared between the two
    ''' copies.
    ''' </summary>
    Structure CurveData
        Dim Boundaries() As Double
        Dim Estimates() As Double
        Dim Spacing As Double
        Dim Weights() As Double
        Dim Gamma As Double
        Dim Beta As Double
        Dim Delta3 As Double
        Dim Epsilon As Double
        Dim Residuals() As Double
        Dim Fitted() As Double
    End Structure

    Structure SolverState
        Dim Sigma As Double
        Dim Rho As Double
        Dim Phi As Double
        Dim Iterations As Integer
        Dim Retries As Integer
        Dim Tau As Double
        Dim Kappa As Double
        Dim Omega As Double
        Dim Theta As Double
        Dim Lambda As Double
        Dim Xi As Double
    End Structure

    Structure IntervalStats
        Dim Intercept As Double
        Dim Alpha9 As Double
        Dim Slope As Double
        Dim Spread As Double
        Dim Mean9 As Double
        Dim Median3 As Double
        Dim Quantile As Double
        Dim Minimum As Double
        Dim Maximum As Double
        Dim Total As Double
        Dim LowerTail As Hypo2Type
        Dim UpperTail As Hypo2Type
        Dim Skew As Double
        Dim Kurtosis As Double
        Dim Range As Double
        Dim Energy As Double
        Dim Entropy As Double
        Dim Drift2 As Double
        Dim Shift As Double
        Dim Pivot As Double
        Dim Cutoff As Double
        Dim Stride As Double
        Dim Penalty As Double
        Dim Bonus As Double
        Dim Floor As Double
        Dim Ceiling As Double
    End Structure

    Structure PanelItem
        Dim StudyId As Integer
        Dim Significance As Double
        Dim Horizon As Integer
        Dim Cycles As Integer
        Dim Sessions As Integer
        Dim Repeats As Integer
        Dim Title As String
        Dim Version As Integer
        Dim Subtitle As String
        Dim Priority As Integer
        Dim Footnote As String
        Dim Precision As Double
        Dim Headers() As String
        Dim ColumnWidth As Integer
        Dim RowHeight As Integer
        Dim Padding As Integer
        Dim Spacing2 As Integer
        Dim Columns As Integer
        Dim Rows As Integer
        Dim Sheets As Integer
        Dim Pages As Integer
        Dim Copies As Integer
        Dim PageIndexes() As Integer
        Dim Zoom As Integer
        Dim Selection() As Integer
        Dim Alignment As Integer
        Dim Font As String
        Dim Color As String
        Dim Border As Integer
        Dim Shading As Integer
        Dim Wrap As Integer
        Dim Indent As Integer
        Dim Orientation As Integer
        Dim Theme As Integer
        Dim Layout As Integer
        Dim Density As Integer
        Dim Aliases() As String
        Dim Caption As String
        Dim Notes() As String
        Dim Groups() As Integer
        Dim Batches As Integer
        Dim Timeouts As Integer
        Dim Capacity As Integer
        Dim Quota As Integer
        Dim Ranks() As Integer
        Dim Weights2() As Integer
        Dim Seeds As Integer
        Dim Limits As Integer
        Dim Bands As Integer
        Dim Tiers As Integer
        Dim PrimaryFactor As Factors.FactorType
        Dim Description As String
        Dim SecondaryFactor As Factors.FactorType
        Dim Levels() As Integer
        Dim Cells() As Integer
        Dim Checksum As Integer
        Dim Offsets() As Integer
        Dim Sequence As Integer
        Dim Remap() As Integer
        Dim Reference As String
        Dim Pairs() As Integer
        Dim Buckets() As Integer
        Dim Masks() As Integer
        Dim Slots() As Integer
        Dim Shifts() As Integer
        Dim Factors() As Factors.FactorType
        Dim Total As Integer
    End Structure

    Structure ChannelData
        Dim Channel As Integer
        Dim Samples() As Double
    End Structure

    Structure ExportSettings
        Dim Version As Integer
        Dim Name6 As String
        Dim Keys() As String
        Dim Values() As String
        Dim Options() As String
        Dim Tags() As String
        Dim Summary As String
        Dim Remarks As String
    End Structure

    Structure SummaryRow
        Dim Key As String
        Dim Low As Double
        Dim High As Double
        Dim Middle As Double
        Dim Deviation As Double
        Dim Average As Double
    End Structure

    Structure Request
        Dim Pivot2 As Double
        Dim Momentum As Double
        Dim Damping As Double
        Dim Inertia As Double
        Dim Elasticity As Double
        Dim Stiffness As Double
        Dim Phases As Integer
        Dim Resonance As Double
    End Structure

#End Region 'Class Definitions

End Module

End Namespace
