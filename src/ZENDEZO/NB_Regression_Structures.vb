Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports TxtCtlMod = TxtCtlModule
Imports NpgParserMod = Reporting.LogLinearModels
Imports RENLEVO1
Namespace ZENDEZO
    ''' <summary>
    ''' Serializable only works if every field type, including MdlModelType and MLCountType, can be
    ''' serialized as well.
    ''' </summary>
    <Serializable()>
    Friend Structure NBRegSumType
        Implements ICloneable
        ''' <summary>
        ''' Alpha, AlphaDisp and Phi all describe dispersion in different forms. AlphaDispFlag
        ''' selects which one is shown.
        ''' </summary>
        Dim Alpha As Double 'estimated dispersion parameter in reparameterized model
        Dim AlphaDisp As Double 'estimated dispersion parameter used for parameters, etc.
        Dim AlphaDispFlag As Integer 'display dispersion in reparameterized if true
        Dim CcStr As String 'updated as formula build
        Dim Collab() As String
        Dim DevP As Double 'scaled Pearson chi squared
        Dim Exposure As Double 'current value of exposure
        Dim ECnt() As Double 'expected frequency distribution
        Dim FormError As String
        Dim FName As String 'updated as formula build
        Dim FPos As Integer 'offset position for variable list name index
        Dim FVarNo As Integer 'variable number of frequency variable
        Dim Hierarchical As Integer 'true if model is hierarchical
        Dim Iterations As Integer 'number of iterations used in finding solution
        Dim IXD() As Integer
        Dim LogLike0 As Double 'log likelihood with all slope parameters deleted
        Dim LogLikeMax As Double 'maximum log likelihood for given frequency dist
        Dim LogLike As Double 'log likelihood of fitted model
        Dim MaxCon As Double 'maximum relative change in beta in last iteration
        Dim MaxIterations As Double 'max num of iterations allowed in solution
        Dim Mdl As NpgParserMod.MdlModelType    'pointer to current model parser structure
        Dim MinBetaChange As Double 'min relative change in beta to allow continuing
        Dim MuBar As Double 'avg expected frequency per row
        Dim N As Integer  'number of independent X variables
        Dim NX As Integer
        Dim Nrows As Integer 'number of levels possible of regressors
        Dim Nobs As Double 'sum over all weights and frequnecies in data set
        Dim NumCXVars As Integer 'number of X variables that are categorical
        Dim NumTVars As Integer 'num of exposure variables
        Dim NumVars As Integer  'num rows + 1 if uses w variable
        Dim NumNXVars As Integer 'number of variables allowed to be in X, T, w, freq disjoint lists
        Dim NumRows As NpgParserMod.MLCountType
        Dim NumECnts As Integer 'number of cells used to fill ECnt() ie. excluding missing (or 0 freq) data
        Dim NumFreqs As Integer 'number of + and 0 frequencies
        Dim YVarNo As Integer 'variable number of Y variable
        Dim Pearson As Double 'unscaled Pearson chi squared
        Dim Phi As Double 'dispersion parameter in non-negative binomial
        Dim PhiFlag As Integer 'implicitly solving for Phi if true
        Dim PhiFac As Double
        Dim R2 As Double 'goodness of fit R**2
        Dim ResType As Integer 'type of residuals
        Dim SkipChars As Integer
        Dim SSType As Integer ' stepwise/subsets/none
        Dim SSMaxVars As Integer 'max num of x vars to consider in SS
        Dim SSMaxR2 As Double 'max R2 to consider in SS
        Dim Status() As Integer 'best method to solve/estimate variable parm
        Dim SumY As Double 'sum of y values (not logs)
        Dim SumLogGammaY1 As Double
        Dim SumT As Double 'sum of t values
        Dim SumYLnT As Double 'sum of y*ln(t) only for non-zero frequencies
        Dim SumYLnY As Double 'sum of y*ln(y) only for non-zero frequencies
        Dim SumWeights As Double
        Dim TName As String 'updated as formula build
        Dim TPos As Integer 'offset position for variable list name index
        Dim TVarNo As Integer 'variable number of exposure variable
        Dim YName As String 'updated as formula build
        Dim YPos As Integer 'offset position for variable list name index
        Dim ZAlpha As Double 'current value of z(1 - Alpha)
        ''' <summary>
        ''' Clone exists because plain assignment of this structure copies the scalars but leaves
        ''' ECnt, IXD, Status and Collab shared with the source. Any array or reference field added
        ''' later must be copied here too, or the two copies will share it.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As New NBRegSumType
            A.Alpha = Alpha
            A.AlphaDisp = AlphaDisp
            A.AlphaDispFlag = AlphaDispFlag
            A.CcStr = CcStr
            ' Each array gets its own storage, so changing an element in the copy leaves the
            ' source unchanged. Arrays that are Nothing stay Nothing in the copy.
            If Not ECnt Is Nothing Then A.ECnt = CType(ECnt.Clone, Double())
            A.DevP = DevP
            A.Exposure = Exposure
            A.FormError = FormError
            A.FName = FName
            A.FPos = FPos
            A.FVarNo = FVarNo
            A.Hierarchical = Hierarchical
            A.Iterations = Iterations
            If Not IXD Is Nothing Then A.IXD = CType(IXD.Clone, Integer())
            A.LogLike0 = LogLike0
            A.LogLikeMax = LogLikeMax
            A.LogLike = LogLike
            A.MaxCon = MaxCon
            A.MaxIterations = MaxIterations
            ' Unlike the arrays, Mdl is copied through its own Clone with no Nothing check. How
            ' deep this copy goes depends on MdlModelType.
            A.Mdl = CType(Mdl.Clone, NpgParserMod.MdlModelType)
            A.MinBetaChange = MinBetaChange
            A.MuBar = MuBar
            A.N = N
            A.Nrows = Nrows
            A.Nobs = Nobs
            A.NumCXVars = NumCXVars
            A.NumTVars = NumTVars
            A.NumVars = NumVars
            A.NumNXVars = NumNXVars
            ' NumRows is assigned directly, not cloned. Whether the copy shares it depends on
            ' whether MLCountType is a value or reference type.
            A.NumRows = NumRows
            A.NumECnts = NumECnts
            A.NumFreqs = NumFreqs
            A.NX = NX
            A.YName = YName
            A.YPos = YPos
            A.YVarNo = YVarNo
            A.Pearson = Pearson
            A.Phi = Phi
            A.PhiFlag = PhiFlag
            A.PhiFac = PhiFac
            A.R2 = R2
            A.ResType = ResType
            A.SkipChars = SkipChars
            A.SSType = SSType
            A.SSMaxVars = SSMaxVars
            A.SSMaxR2 = SSMaxR2
            If Not Status Is Nothing Then A.Status = CType(Status.Clone, Integer())
            A.SumY = SumY
            A.SumLogGammaY1 = SumLogGammaY1
            A.SumT = SumT
            A.SumYLnT = SumYLnT
            A.SumYLnY = SumYLnY
            A.SumWeights = SumWeights
            A.TName = TName
            A.TPos = TPos
            A.TVarNo = TVarNo
            A.ZAlpha = ZAlpha
            If Not Collab Is Nothing Then A.Collab = CType(Collab.Clone, String())
            Return A
        End Function
    End Structure

    ''' <summary>
    ''' Holds one record for each step of a stepwise or subsets search.
    ''' </summary>
    <Serializable()> _
    Friend Structure NBSSDetType      'structure for stepwise regression detail
        Implements ICloneable
        Dim Action As Integer 'X variable varied at this step
        Dim AIC1 As Double
        Dim AICn As Double
        Dim Deviance As Double
        Dim Varin As Integer
        Dim VarOut As Integer
        Dim LogLike As Double
        Dim MX As Integer 'maximum X var number used in stepwise/subsets
        Dim NumTerms As Integer
        Dim R2 As Double 'Cumulative R**2 for step
        Friend Function Clone() As Object Implements ICloneable.Clone
            ' No New is needed because a structure variable starts with every field zeroed. All
            ' fields here are value types, so the copy is fully independent.
            Dim A As NBSSDetType
            A.Action = Action
            A.AIC1 = AIC1
            A.AICn = AICn
            A.Deviance = Deviance
            A.Varin = Varin
            A.VarOut = VarOut
            A.LogLike = LogLike
            A.MX = MX
            A.NumTerms = NumTerms
            A.R2 = R2
            Return A
        End Function
    End Structure

    ''' <summary>
    ''' Holds the summary of one candidate model form found during the search.
    ''' </summary>
    <Serializable()>
    Friend Structure NBSSSumType                           'structure for summarizing model form
        Implements ICloneable
        Dim AIC1 As Double
        Dim AICn As Double
        Dim Deviance As Double
        Dim XIndexes() As Integer
        Dim LogLike As Double
        Dim NumTerms As Integer
        Dim NumXs As Integer
        Dim R2 As Double

        ''' <summary>
        ''' XIndexes is the only array here. It is copied so that stored candidate summaries do not
        ''' share index lists with the working record.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As NBSSSumType
            ' A Nothing XIndexes stays Nothing, so readers must check it before indexing.
            If Not XIndexes Is Nothing Then A.XIndexes = CType(XIndexes.Clone, Integer())
            A.AIC1 = AIC1
            A.AICn = AICn
            A.Deviance = Deviance
            A.LogLike = LogLike
            A.NumTerms = NumTerms
            A.NumXs = NumXs
            A.R2 = R2
            Return A
        End Function
    End Structure

    ''' <summary>One fitted sub-model: active columns, coefficients, gradient, Hessian and fit statistics.</summary>
    <Serializable()>
    Friend Structure NBSubModelType : Implements ICloneable
        Public NumActiveXs As Integer
        Public IXD() As Integer
        Public Beta(), BetaNew(), Grad() As Double
        Public Hess(,), HessInv(,) As Double
        Public Iterations As Integer
        Public LogLike, PctDiffLL, AIC1, AICn, SumLogFactorialY As Double
        Public LogLike0, LogLikeMax, LLBest, Deviance, R2 As Double
        Public BIC_L, BIC_Q, BIC_R As Double

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As NBSubModelType = Me
            If Not IXD Is Nothing Then A.IXD = CType(IXD.Clone, Integer())
            If Not Beta Is Nothing Then A.Beta = CType(Beta.Clone, Double())
            If Not BetaNew Is Nothing Then A.BetaNew = CType(BetaNew.Clone, Double())
            If Not Grad Is Nothing Then A.Grad = CType(Grad.Clone, Double())
            If Not Hess Is Nothing Then A.Hess = CType(Hess.Clone, Double(,))
            If Not HessInv Is Nothing Then A.HessInv = CType(HessInv.Clone, Double(,))
            Return A
        End Function
    End Structure

    ''' <summary>The settings, data sums and results of one zero-inflated Poisson regression run; Mdl(0) is the count model, Mdl(1) the zero model.</summary>
    <Serializable()>
    Friend Structure ZIPRegSumType : Implements ICloneable
        Public Mdl() As NpgParserMod.MdlModelType
        Public FormError As String
        Public CcStr As String
        Public Alpha, ZAlpha As Double
        Public MaxIterations, MinBetaChange As Double
        Public SSType, SSMaxVars, Hierarchical, SkipChars, ResType, PhiFlag As Integer
        Public Exposure, PcntZero As Double
        Public NumECnts As Integer
        Public ECnt() As Double
        Public Status() As Integer
        Public Iterations As Integer
        Public LogLike, LogLike0, LogLikeMax, DevP, Pearson As Double
        Public NX As Integer

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As ZIPRegSumType = Me
            If Not Mdl Is Nothing Then
                A.Mdl = New NpgParserMod.MdlModelType(Mdl.GetUpperBound(0)) {}
                For i As Integer = 0 To Mdl.GetUpperBound(0)
                    A.Mdl(i) = CType(Mdl(i).Clone, NpgParserMod.MdlModelType)
                Next i
            End If
            If Not ECnt Is Nothing Then A.ECnt = CType(ECnt.Clone, Double())
            If Not Status Is Nothing Then A.Status = CType(Status.Clone, Integer())
            Return A
        End Function
    End Structure

    ''' <summary>One fitted sub-model: active columns, coefficients, gradient, Hessian and fit statistics.</summary>
    <Serializable()>
    Friend Structure ZIPSubModelType : Implements ICloneable
        Public NumActiveXs As Integer
        Public IXD() As Integer
        Public Beta(), BetaNew(), Grad() As Double
        Public Hess(,), HessInv(,) As Double
        Public Iterations As Integer
        Public LogLike, PctDiffLL, AIC1, AICn, SumLogFactorialY As Double

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As ZIPSubModelType = Me
            If Not IXD Is Nothing Then A.IXD = CType(IXD.Clone, Integer())
            If Not Beta Is Nothing Then A.Beta = CType(Beta.Clone, Double())
            If Not BetaNew Is Nothing Then A.BetaNew = CType(BetaNew.Clone, Double())
            If Not Grad Is Nothing Then A.Grad = CType(Grad.Clone, Double())
            If Not Hess Is Nothing Then A.Hess = CType(Hess.Clone, Double(,))
            If Not HessInv Is Nothing Then A.HessInv = CType(HessInv.Clone, Double(,))
            Return A
        End Function
    End Structure

    ''' <summary>One step of a stepwise or subset search (zero-inflated Poisson regression).</summary>
    <Serializable()>
    Friend Structure ZIPSSDetType
        Dim Action As Integer
        Dim Varin, VarOut As Integer
        Dim NumTerms As Integer
        Dim LogLike, Deviance, AIC1, AICn, R2 As Double
    End Structure

    ''' <summary>The form and fit of one model of a stepwise or subset search (zero-inflated Poisson regression).</summary>
    <Serializable()>
    Friend Structure ZIPSSSumType
        Dim XIndexes() As Integer
        Dim NumTerms, NumXs As Integer
        Dim LogLike, Deviance, AIC1, AICn, R2 As Double
    End Structure

    ''' <summary>The settings, data sums and results of one zero-inflated negative binomial regression run; Models(0) is the count model, Models(1) the zero model.</summary>
    <Serializable()>
    Friend Structure ZINBRegSumType : Implements ICloneable
        Public Models() As NpgParserMod.MdlModelType
        Public FormError As String
        Public CcStr As String
        Public Alpha, ZAlpha As Double
        Public MaxIterations, MinBetaChange As Double
        Public SSType, SSMaxVars, Hierarchical, SkipChars, ResType, PhiFlag As Integer
        Public Exposure, PcntZero As Double
        Public NumECnts As Integer
        Public ECnt() As Double
        Public Status() As Integer
        Public Iterations As Integer
        Public LogLike, LogLike0, LogLikeMax, DevP, Pearson As Double
        Public AlphaDisp, SSMaxR2 As Double
        Public AlphaDispFlag, NumXs As Integer

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As ZINBRegSumType = Me
            If Not Models Is Nothing Then
                A.Models = New NpgParserMod.MdlModelType(Models.GetUpperBound(0)) {}
                For i As Integer = 0 To Models.GetUpperBound(0)
                    A.Models(i) = CType(Models(i).Clone, NpgParserMod.MdlModelType)
                Next i
            End If
            If Not ECnt Is Nothing Then A.ECnt = CType(ECnt.Clone, Double())
            If Not Status Is Nothing Then A.Status = CType(Status.Clone, Integer())
            Return A
        End Function
    End Structure

    ''' <summary>One fitted sub-model: active columns, coefficients, gradient, Hessian and fit statistics.</summary>
    <Serializable()>
    Friend Structure ZINBSubModelType : Implements ICloneable
        Public NumActiveXs As Integer
        Public IXD() As Integer
        Public Beta(), BetaNew(), Grad() As Double
        Public Hess(,), HessInv(,) As Double
        Public Iterations As Integer
        Public LogLike, PctDiffLL, AIC1, AICn, SumLogFactorialY As Double
        Public IndexMap() As Integer

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As ZINBSubModelType = Me
            If Not IXD Is Nothing Then A.IXD = CType(IXD.Clone, Integer())
            If Not Beta Is Nothing Then A.Beta = CType(Beta.Clone, Double())
            If Not BetaNew Is Nothing Then A.BetaNew = CType(BetaNew.Clone, Double())
            If Not Grad Is Nothing Then A.Grad = CType(Grad.Clone, Double())
            If Not Hess Is Nothing Then A.Hess = CType(Hess.Clone, Double(,))
            If Not HessInv Is Nothing Then A.HessInv = CType(HessInv.Clone, Double(,))
            If Not IndexMap Is Nothing Then A.IndexMap = CType(IndexMap.Clone, Integer())
            Return A
        End Function
    End Structure

    ''' <summary>One step of a stepwise or subset search (zero-inflated negative binomial regression).</summary>
    <Serializable()>
    Friend Structure ZINBSSDetType
        Dim Action As Integer
        Dim Varin, VarOut As Integer
        Dim NumTerms As Integer
        Dim LogLike, Deviance, AIC1, AICn, R2 As Double
    End Structure

    ''' <summary>The form and fit of one model of a stepwise or subset search (zero-inflated negative binomial regression).</summary>
    <Serializable()>
    Friend Structure ZINBSSSumType
        Dim XIndexes() As Integer
        Dim NumTerms, NumXs As Integer
        Dim LogLike, Deviance, AIC1, AICn, R2 As Double
    End Structure

    ''' <summary>A Poisson regression fit: active columns, coefficients, inverse cross-products and error code.</summary>
    Friend Structure PRSubModelType : Implements ICloneable
        Public NumActiveXs As Integer
        Public IXD() As Integer
        Public Beta() As Double
        Public XXI(,) As Double
        Public Iterations, ier As Integer
        Public LogLike, LLBest As Double

        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim A As PRSubModelType = Me
            If Not IXD Is Nothing Then A.IXD = CType(IXD.Clone, Integer())
            If Not Beta Is Nothing Then A.Beta = CType(Beta.Clone, Double())
            If Not XXI Is Nothing Then A.XXI = CType(XXI.Clone, Double(,))
            Return A
        End Function
    End Structure

End Namespace
