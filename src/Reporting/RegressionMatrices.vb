Option Strict Off
Option Explicit On
Namespace Reporting
Module RegressionMatrices

	''' <summary>
	''' Marked Serializable so the record can be binary-serialized. Every field type must then be
	''' serializable too.
	''' </summary>
	<Serializable>
	Structure MRMatType
		Implements ICloneable

		Dim DataMatrix As Double(,)
		Dim Active As Integer()
		Dim ScaledMatrix As Double(,)
		Dim CrossProduct As Double(,)
		Dim CrossProductEigenvalues As Double()
		Dim CrossProductEigenvectors As Double(,)
		Dim Beta As Double()
		Dim ConstraintMatrix As Double(,)
		Dim Collab As String()
		Dim Corr As Double(,)
		''  Correlation Matrix
		Dim CorrEv As Double()
		Dim CorrEvC As Double(,)
		Dim DfBeta As Double()
		Dim IncSeqSS As Double()
		Dim InvDiag As Double()
		Dim SelectedIndices As Integer()
		Dim LastSS As Double()
		Dim MaxHold As Double()
		Dim Mean As Double()
		Dim MinHold As Double()
		Dim MuResid As Double()
		Dim PartialCorr As Double()
		Dim SeBeta As Double()
		Dim SerialCorr As Double()
		Dim SimpleCorr As Double()
		Dim SamplePartialR2 As Double()
		Dim SquaredR2 As Double()
		Dim SsResid As Double()
		Dim StdBeta As Double()
		Dim TvBeta As Double()
		Dim TpBeta As Double()
		Dim VarianceInflation As Double()
		Dim PredictorMatrix As Double(,)
		Dim PredictorInverse As Double(,)


		''' <summary>
		''' Clone returns a boxed Object. Under Option Strict Off it converts back to MRMatType
		''' implicitly on assignment.
		''' </summary>
		Friend Function Clone() As Object Implements ICloneable.Clone
			Dim Q As New MRMatType

			' Array.Clone duplicates the elements. Double and Integer elements become independent,
			' and the strings in Collab are immutable, so the copy shares nothing that can change.
			' Arrays that are Nothing are skipped and stay Nothing in the copy.
			If Not DataMatrix Is Nothing Then Q.DataMatrix = DataMatrix.Clone
			If Not Active Is Nothing Then Q.Active = Active.Clone
			If Not ScaledMatrix Is Nothing Then Q.ScaledMatrix = ScaledMatrix.Clone
			If Not CrossProduct Is Nothing Then Q.CrossProduct = CrossProduct.Clone
			If Not CrossProductEigenvalues Is Nothing Then Q.CrossProductEigenvalues = CrossProductEigenvalues.Clone
			If Not CrossProductEigenvectors Is Nothing Then Q.CrossProductEigenvectors = CrossProductEigenvectors.Clone
			If Not Beta Is Nothing Then Q.Beta = Beta.Clone
			If Not ConstraintMatrix Is Nothing Then Q.ConstraintMatrix = ConstraintMatrix.Clone
			If Not Collab Is Nothing Then Q.Collab = Collab.Clone
			If Not Corr Is Nothing Then Q.Corr = Corr.Clone
			If Not CorrEv Is Nothing Then Q.CorrEv = CorrEv.Clone
			If Not CorrEvC Is Nothing Then Q.CorrEvC = CorrEvC.Clone
			If Not DfBeta Is Nothing Then Q.DfBeta = DfBeta.Clone
			If Not IncSeqSS Is Nothing Then Q.IncSeqSS = IncSeqSS.Clone
			If Not InvDiag Is Nothing Then Q.InvDiag = InvDiag.Clone
			If Not SelectedIndices Is Nothing Then Q.SelectedIndices = SelectedIndices.Clone
			If Not LastSS Is Nothing Then Q.LastSS = LastSS.Clone
			If Not MaxHold Is Nothing Then Q.MaxHold = MaxHold.Clone
			If Not Mean Is Nothing Then Q.Mean = Mean.Clone
			If Not MinHold Is Nothing Then Q.MinHold = MinHold.Clone
			If Not MuResid Is Nothing Then Q.MuResid = MuResid.Clone
			If Not PartialCorr Is Nothing Then Q.PartialCorr = PartialCorr.Clone
			If Not SeBeta Is Nothing Then Q.SeBeta = SeBeta.Clone
			If Not SerialCorr Is Nothing Then Q.SerialCorr = SerialCorr.Clone
			If Not SimpleCorr Is Nothing Then Q.SimpleCorr = SimpleCorr.Clone
			If Not SamplePartialR2 Is Nothing Then Q.SamplePartialR2 = SamplePartialR2.Clone
			If Not SquaredR2 Is Nothing Then Q.SquaredR2 = SquaredR2.Clone
			If Not SsResid Is Nothing Then Q.SsResid = SsResid.Clone
			If Not StdBeta Is Nothing Then Q.StdBeta = StdBeta.Clone
			If Not TvBeta Is Nothing Then Q.TvBeta = TvBeta.Clone
			If Not TpBeta Is Nothing Then Q.TpBeta = TpBeta.Clone
			If Not VarianceInflation Is Nothing Then Q.VarianceInflation = VarianceInflation.Clone
			If Not PredictorMatrix Is Nothing Then Q.PredictorMatrix = PredictorMatrix.Clone
			' The structure has only array fields, and each one is copied above. A field added to
			' the structure must also be added here, or the copy leaves it Nothing.
			If Not PredictorInverse Is Nothing Then Q.PredictorInverse = PredictorInverse.Clone

			Return Q
		End Function
	End Structure

	<Serializable>
	Structure MLSubModelType
		Implements ICloneable

		Dim Beta As Double(,)
		Dim Classified As Double(,)
		Dim ConEps As Double
		Dim CSeparation As Integer
		''1 if complete separation encountered, 0 therwise
		Dim Deviance As Double ''The DEVIANCE goodness-of-fit statistic is equal to -2 times the difference between the maximized log likelihood of the current model and the maximized log likelihood of the saturated model. When the number of levels of the response is K > 2, the saturated model is a multinomial saturated model; when K = 2, it is a binomial saturated model.
		Dim DimHess As Integer
		''dimension of hessian
		Dim DoClassified As Integer
		''1=save classified
		Dim Hessian As Double(,)
		Dim IError As Integer ''0 if no error else index of first error
		Dim IH As Integer()
		Dim Iterations As Integer
		''number of iterations used in optimization
		Dim IXD As Integer()
		Dim LLBest As Double
		''Best Log Likehood found during Optimization
		Dim LogLikeSat As Double
		''Log L(Saturated Mode)
		Dim LogLike As Double
		''Log L
		Dim Message As String ''Error message
		Dim Model As String ''Model used
		Dim NumBs As Integer ''num variable in the model
		Dim NumActiveXs As Integer ''num variable in the model (removed null factors)
		Dim QSeparation As Integer
		''1 if quasi-complete separation encountered, 0 therwise
		Dim r As Double()
		Dim ROCC As Double()
		Dim SaveBeta As Integer ''0/1 if betas saved
		Dim SaveHessian As Integer ''0/1 if Hessian saved
		Dim SavePred As Integer ''0/1 if preds saved
		''' <summary>
		''' Scalars and strings are assigned directly because a copy of them cannot affect the
		''' source. Only the arrays are cloned, so editing the copy's Beta, Hessian or Classified
		''' leaves this model unchanged.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			Dim Q As New MLSubModelType
			If Not Beta Is Nothing Then Q.Beta = Beta.Clone
			If Not Classified Is Nothing Then Q.Classified = Classified.Clone
			Q.ConEps = ConEps
			Q.CSeparation = CSeparation
			Q.Deviance = Deviance
			Q.DimHess = DimHess
			Q.DoClassified = DoClassified
			If Not Hessian Is Nothing Then Q.Hessian = Hessian.Clone
			Q.IError = IError
			If Not IH Is Nothing Then Q.IH = IH.Clone
			Q.Iterations = Iterations
			If Not IXD Is Nothing Then Q.IXD = IXD.Clone
			Q.LLBest = LLBest
			Q.LogLikeSat = LogLikeSat
			Q.LogLike = LogLike
			' Strings are immutable, so sharing Message and Model between the two copies is
			' harmless.
			Q.Message = Message
			Q.Model = Model
			Q.NumBs = NumBs
			Q.NumActiveXs = NumActiveXs
			Q.QSeparation = QSeparation
			If Not r Is Nothing Then Q.r = r.Clone
			If Not ROCC Is Nothing Then Q.ROCC = ROCC.Clone
			Q.SaveBeta = SaveBeta
			Q.SaveHessian = SaveHessian
			Q.SavePred = SavePred
			' Every field of the structure is copied above. A new field must be added here as
			' well, or the copy keeps its default value.
			Return Q
		End Function
	End Structure

	<Serializable>
	Structure FTestType
		Dim LBMean As Double
		''  Estimated log mean
		Dim Value As Double
		Dim NumDF As Double
		Dim DenDF As Double
		''Significance level
		Dim ProbLevel As Double
	End Structure

	<Serializable>
	Structure CompDataType
		Dim AbsDollarAdj As Double
		Dim Adj As Double()
		'' array of adjustment (one for each var in x
		Dim Distance As Double
		Dim Label As String()
		Dim Months As Integer
		'' number of msonths between sale date and appraisal date
		Dim SalePrice As Double
		Dim SalePriceAdj As Double()
		Dim X As Double()
		'' array of characteristics
	End Structure

	''' <summary>
	''' This record has no Clone. Assigning it copies the Adj, X, XSim, SalePriceAdj and Label
	''' references, so sorted or copied records still share those arrays.
	''' </summary>
	<Serializable>
	Structure CompDataType2
		Dim AbsDollarAdj As Double
		Dim Adj As Double()
		'' array of adjustment (one for each var in x
		Dim DistanceEucl As Double
		Dim DistanceMink As Double
		Dim Label As String()
		Dim Months As Integer
		'' number of msonths between sale date and appraisal date
		Dim Days As Double
		'' number of days between sale date and appraisal date
		Dim SalePrice As Double
		Dim SalePriceAdj As Double()
		Dim X As Double()
		''vector with X values
		Dim XSim As Double()
		''Similarity Matrix
		Dim OrderLabel As String
		''if sorting, cant sort any array so we save sort label here
		Dim Row As Integer
	End Structure

	<Serializable>
	Structure MLVarCCType
		Dim ClassVarId As Integer()
		Dim ClassLvl As Integer()
		Dim ContinuousVarId As Integer()
		Dim NumClassVars As Integer
		Dim NumContinuousVars As Integer
		Dim NumLevels As Integer
		'' of variable

		Public Function Clone() As Object
			Dim Q As MLVarCCType = Me
			If ClassVarId IsNot Nothing Then Q.ClassVarId = CType(ClassVarId.Clone(), Integer())
			If ClassLvl IsNot Nothing Then Q.ClassLvl = CType(ClassLvl.Clone(), Integer())
			If ContinuousVarId IsNot Nothing Then Q.ContinuousVarId = CType(ContinuousVarId.Clone(), Integer())
			Return Q
		End Function
	End Structure

	<Serializable>
	Structure CovVarType
		Dim CovVarId As Integer()
		Dim NumCovVars As Integer
		Dim NumCombos As Integer
		Dim Value As Double(,)
	End Structure

	<Serializable>
	Structure TestInfoType
		Dim BaseId As Integer()
		Dim C_Type As Integer()
		Dim Level2 As Integer
		Dim NumLevels As Integer()
		Dim NumTests As Integer
		Dim NumVars As Integer
		Dim V1 As Integer
		Dim V2 As Integer
		Dim VarId As Integer()
	End Structure

	''' <summary>
	''' WorkArrays, ModelSums, IndexedValues and AdjustmentItem are not marked Serializable, so they
	''' cannot be a field of one of the serialized records above.
	''' </summary>
	Structure WorkArrays
		Dim NumPoints As Integer
		Dim Residuals As Double()
		Dim Fitted As Double()
		Dim Weights As Double()
		Dim Leverage As Double()
		Dim Scores As Double()
		Dim Offsets As Double()
		Dim Tolerance As Double
		Dim Threshold As Double
		Dim Shrinkage As Double
		Dim Gamma As Double
		Dim Delta As Double
		Dim Alpha As Double
		Dim Omega As Double
	End Structure

	Structure ModelSums
		Dim SumX As Double
		Dim SumY As Double
		Dim SumXY As Double
		Dim SumXX As Double
		Dim SumYY As Double
		Dim SumW As Double
		Dim Gamma As Double
		Dim Delta As Double
		Dim MeanX As Double
		Dim MeanY As Double
		Dim VarX As Double
		Dim VarY As Double
		Dim CovXY As Double
		Dim CountX As Long
		Dim CountY As Long
		Dim MinX As Double
		Dim MaxX As Double
		Dim MinY As Double
		Dim MaxY As Double
		Dim Sigma As Double
	End Structure

	Structure IndexedValues
		Dim Indices As Integer()
		Dim Values As Double()
	End Structure

	Structure AdjustmentItem
		Dim ScaleFactor As Double
		Dim Precision As Integer
		Dim Margin As Double
		Dim Captions As String(,)
		Dim Matrix As Double(,)
		Dim Ratio As Double
		Dim Width As Integer
		Dim Title As String
		Dim Offset As Double
		Dim Footer As String
		Dim Columns As Integer
		Dim Spacing As Double
		Dim Padding As Double
	End Structure
End Module
End Namespace
