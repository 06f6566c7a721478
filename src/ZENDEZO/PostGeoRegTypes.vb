' Defines serializable value structures that carry the results of a geo-regression run: an overall
' summary, per-step details and per-subset summaries for subset selection, and the arrays and
' statistics of one fitted sub-model. Each structure implements ICloneable. Each Clone copies the
' scalar fields and gives the copy new arrays, so changing an element in the copy leaves the
' source unchanged. Array fields that are Nothing stay Nothing in the copy.
Imports Reporting.LogLinearModels

Namespace ZENDEZO
''' <summary>
''' Serializable applies to every field, so any type stored here, such as MdlModelType and
''' MLCountType, must itself be serializable when the structure is serialized.
''' </summary>
<Serializable()> _
Friend Structure GeoRegSumType : Implements ICloneable
Dim Alpha As Double
Dim AlphaDisp As Double
Dim AlphaDispFlag As Integer
Dim CcStr As String
Dim Collab As String()
Dim DevP As Double
Dim Exposure As Double
Dim ECnt() As Double
Dim FormError As String
Dim FName As String
Dim FPos As Integer
Dim FVarNo As Integer
Dim Hierarchical As Integer
Dim Iterations As Integer
Dim IXD As Integer()
Dim LogLike0 As Double
Dim LogLikeMax As Double
Dim LogLike As Double
Dim MaxCon As Double
Dim MaxIterations As Double
Dim Mdl As MdlModelType
Dim MinBetaChange As Double
Dim MuBar As Double
Dim N As Integer
Dim Nrows As Integer
Dim Nobs As Double
Dim NumCXVars As Integer
Dim NumECnts As Integer
Dim NumFreqs As Integer
Dim NumNXVars As Integer
Dim NumRows As MLCountType
Dim NumTVars As Integer
Dim NumVars As Integer
Dim NX As Integer
Dim Pearson As Double
Dim Phi As Double
Dim PhiFlag As Integer
Dim PhiFac As Double
Dim R2 As Double
Dim ResType As Integer
Dim SkipChars As Integer
Dim SSType As Integer
Dim SSMaxVars As Integer
Dim SSMaxR2 As Double
Dim Status As Integer()
Dim SumLogGammaY1 As Double
Dim SumT As Double
Dim SumWeights As Double
Dim SumY As Double
Dim SumYLnT As Double
Dim SumYLnY As Double
Dim TName As String
Dim TPos As Integer
Dim TVarNo As Integer
Dim YName As String
Dim YPos As Integer
Dim YVarNo As Integer
Dim ZAlpha As Double
''' <summary>
''' Fields are copied one by one into a new instance. This means any field added to the structure
''' later must also be added here, or its clone will come back with the default value.
''' </summary>
Friend Function Clone() As Object Implements ICloneable.Clone
  Dim R As New GeoRegSumType
  R.Alpha = Alpha
  R.AlphaDisp = AlphaDisp
  R.AlphaDispFlag = AlphaDispFlag
  R.CcStr = CcStr
  R.DevP = DevP
  R.Exposure = Exposure
  R.FormError = FormError
  R.FName = FName
  R.FPos = FPos
  R.FVarNo = FVarNo
  R.Hierarchical = Hierarchical
  R.Iterations = Iterations
  R.LogLike0 = LogLike0
  R.LogLikeMax = LogLikeMax
  R.LogLike = LogLike
  R.MaxCon = MaxCon
  R.MaxIterations = MaxIterations
  ' Mdl goes through its own Clone rather than a plain assignment, so the copy depends on what
  ' MdlModelType's Clone copies. The result is cast back from Object.
  R.Mdl = CType(Mdl.Clone,MdlModelType)
  R.MinBetaChange = MinBetaChange
  R.MuBar = MuBar
  R.N = N
  R.Nrows = Nrows
  R.Nobs = Nobs
  R.NumCXVars = NumCXVars
  R.NumECnts = NumECnts
  R.NumFreqs = NumFreqs
  R.NumNXVars = NumNXVars
  ' NumRows is assigned directly, so the copy follows MLCountType's own assignment semantics and
  ' is not cloned.
  R.NumRows = NumRows
  R.NumTVars = NumTVars
  R.NumVars = NumVars
  R.NX = NX
  R.Pearson = Pearson
  R.Phi = Phi
  R.PhiFlag = PhiFlag
  R.PhiFac = PhiFac
  R.R2 = R2
  R.ResType = ResType
  R.SkipChars = SkipChars
  R.SSType = SSType
  R.SSMaxVars = SSMaxVars
  R.SSMaxR2 = SSMaxR2
  R.SumLogGammaY1 = SumLogGammaY1
  R.SumT = SumT
  R.SumWeights = SumWeights
  R.SumY = SumY
  R.SumYLnT = SumYLnT
  R.SumYLnY = SumYLnY
  R.TName = TName
  R.TPos = TPos
  R.TVarNo = TVarNo
  R.YName = YName
  R.YPos = YPos
  R.YVarNo = YVarNo
  R.ZAlpha = ZAlpha

  ' Array Clone makes a new array with the same elements. Without it, R.ECnt(0) = 1 would also
  ' change the source's ECnt(0). The Nothing check is needed because calling Clone on Nothing
  ' would throw.
  If Not ECnt Is Nothing Then
    R.ECnt = CType(ECnt.Clone,Double())
  End If

  If Not Collab Is Nothing Then
    ' For String() the copy is a new array of the same string references. Strings are immutable,
    ' so replacing an element in either array leaves the other unchanged.
    R.Collab = CType(Collab.Clone,String())
  End If

  If Not IXD Is Nothing Then
    R.IXD = CType(IXD.Clone,Integer())
  End If

  If Not Status Is Nothing Then
    R.Status = CType(Status.Clone,Integer())
  End If

  Return R
End Function
End Structure

<Serializable()> _
Friend Structure GeoSSDetType : Implements ICloneable
Dim Action As Integer
Dim AIC1 As Double
Dim AICn As Double
Dim Deviance As Double
Dim Varin As Integer
Dim VarOut As Integer
Dim LogLike As Double
Dim MX As Integer
Dim NumTerms As Integer
Dim R2 As Double
''' <summary>
''' Every field of GeoSSDetType is a value type, so this Clone gives the same result as an ordinary
''' structure assignment.
''' </summary>
Friend Function Clone() As Object Implements ICloneable.Clone
  Dim R As New GeoSSDetType

  R.Action = Action
  R.AIC1 = AIC1
  R.AICn = AICn
  R.Deviance = Deviance
  R.Varin = Varin
  R.VarOut = VarOut
  R.LogLike = LogLike
  R.MX = MX
  R.NumTerms = NumTerms
  R.R2 = R2

  Return R
End Function
End Structure

<Serializable()> _
Friend Structure GeoSSSumType : Implements ICloneable
Dim AIC1 As Double
Dim AICn As Double
Dim Deviance As Double
Dim XIndexes As Integer()
Dim LogLike As Double
Dim NumTerms As Integer
Dim NumXs As Integer
Dim R2 As Double

Friend Function Clone() As Object Implements ICloneable.Clone
  Dim R As New GeoSSSumType

  ' Only XIndexes needs its own copy. The remaining fields are scalars.
  If Not XIndexes Is Nothing Then
    R.XIndexes = CType(XIndexes.Clone,Integer())
  End If
  R.AIC1 = AIC1
  R.AICn = AICn
  R.Deviance = Deviance
  R.LogLike = LogLike
  R.NumTerms = NumTerms
  R.NumXs = NumXs
  R.R2 = R2

  Return R
End Function
End Structure



''' <summary>One fitted sub-model: active columns, coefficients, gradient, Hessian and fit statistics.</summary>
<Serializable()>
Friend Structure GeoSubModelType : Implements ICloneable
    Public NumActiveXs As Integer
    Public IXD() As Integer
    Public Beta(), BetaNew(), Grad() As Double
    Public Hess(,), HessInv(,) As Double
    Public Iterations As Integer
    Public LogLike, PctDiffLL, AIC1, AICn, SumLogFactorialY As Double
    Public LogLike0, LogLikeMax, LLBest, Deviance, R2 As Double
    Public BIC_L, BIC_Q, BIC_R As Double

    Friend Function Clone() As Object Implements ICloneable.Clone
        ' Assigning Me copies every field at once, including all the scalar statistics. The array
        ' fields still point at the source's arrays until they are replaced by the lines below.
        Dim A As GeoSubModelType = Me
        If Not IXD Is Nothing Then A.IXD = CType(IXD.Clone, Integer())
        If Not Beta Is Nothing Then A.Beta = CType(Beta.Clone, Double())
        If Not BetaNew Is Nothing Then A.BetaNew = CType(BetaNew.Clone, Double())
        If Not Grad Is Nothing Then A.Grad = CType(Grad.Clone, Double())
        ' Cloning a two-dimensional array keeps both bounds. For example, a 3-by-3 Hess gives a
        ' separate 3-by-3 copy with the same values.
        If Not Hess Is Nothing Then A.Hess = CType(Hess.Clone, Double(,))
        If Not HessInv Is Nothing Then A.HessInv = CType(HessInv.Clone, Double(,))
        Return A
    End Function
End Structure

End Namespace
