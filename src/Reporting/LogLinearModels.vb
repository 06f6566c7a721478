Option Strict Off
Option Explicit On
Namespace Reporting
''' <summary>
''' The records of the linear, logistic and mixed model procedures: the model (its variables,
''' terms and degrees of freedom), the tests and least-squares means of a term, sub-models,
''' row counts, ranges and the grid search state.
''' </summary>
Partial Module LogLinearModels

    Public Enum MultipleTestMethod As Integer
        NoAdjustment = 0
        Bonferroni = 1
        Sidak = 2
        Scheffe = 3
        Tukey = 4
    End Enum

    Public Enum GroupKind As Integer
        Intercept = 0
        MainEffect = 1
        Interaction2 = 2
    End Enum

    Public Enum GroupMode As Integer
        UnadjustedControl = 0
        BonferroniControl = 1
        Pairwise = 2
    End Enum

    ''' <summary>Smallest and largest value seen and their range.</summary>
    <Serializable()>
    Public Structure MinMaxType : Implements ICloneable
        Public Min, Max, Range As Double
        Public Init As Integer

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me
        End Function
    End Structure

    ''' <summary>How many rows were read, used, filtered out, or missing a value.</summary>
    <Serializable()>
    Public Structure MLCountType : Implements ICloneable
        Public Total, Used, Filtered, Validation As Integer
        Public YMissing, XMissing, FMissing As Integer

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me
        End Function
    End Structure

    ''' <summary>A matrix of Nrows by NCols with its rank and whether it is estimable.</summary>
    <Serializable()>
    Public Structure CDetailType : Implements ICloneable
        Public Nrows, NCols, Rank As Integer
        ''' <summary>1 for each row of X that can be estimated; Estimable(0) is 1 when all can.</summary>
        Public Estimable() As Integer
        Public X(,) As Double

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As CDetailType = Me
            If X IsNot Nothing Then copy.X = CType(X.Clone(), Double(,))
            If Estimable IsNot Nothing Then copy.Estimable = CType(Estimable.Clone(), Integer())
            Return copy
        End Function
    End Structure

    ''' <summary>The contrast matrices of the variables of a term.</summary>
    <Serializable()>
    Public Structure ContrastType : Implements ICloneable
        Public NumVars As Integer
        Public V() As CDetailType

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As ContrastType = Me
            If V IsNot Nothing Then
                copy.V = New CDetailType(V.GetUpperBound(0)) {}
                For i As Integer = 0 To V.GetUpperBound(0)
                    copy.V(i) = CType(V(i).Clone(), CDetailType)
                Next i
            End If
            Return copy
        End Function
    End Structure

    ''' <summary>A least-squares mean or estimate with its standard error, t, p and limits.</summary>
    <Serializable()>
    Public Structure LSMeanType : Implements ICloneable
        Public Label As String
        Public Mean, SE, T, DenDF, ProbLevel, Alpha, LCL, UCL As Double

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me
        End Function
    End Structure

    ''' <summary>One linear test of a term: its L matrix, contrast, F test and estimate.</summary>
    <Serializable()>
    Public Structure LinTestType : Implements ICloneable
        Public Name As String
        Public Active As Integer
        Public L As CDetailType
        Public C As ContrastType
        Public F As RegressionMatrices.FTestType
        Public Ls As LSMeanType
        Public Lambda As Double
        Public NumBonferroni As Integer
        Public SkipLine As Integer

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As LinTestType = Me
            copy.L = CType(L.Clone(), CDetailType)
            copy.C = CType(C.Clone(), ContrastType)
            Return copy
        End Function
    End Structure

    ''' <summary>The hypothesis matrix shared by the tests of a mixed model.</summary>
    <Serializable()>
    Public Structure HypoTestType
        Public NumMuCols As Integer
        Public NumDfs As Integer
        Public VarId() As Integer
        Public DMat(,) As Double
    End Structure

    ''' <summary>One degree of freedom (column) of the model: its term, variables and levels.</summary>
    <Serializable()>
    Public Structure MLDFType : Implements ICloneable
        Public Label As String
        Public Type As Integer
        Public Term As Integer
        Public Active As Integer
        Public NumVars As Integer
        Public VarId() As Integer
        Public Lvl() As Integer
        Public SubjectType() As Integer
        Public NameVars() As String
        Public NameLevels() As String
        Public GUid As Integer
        Public V As RegressionMatrices.MLVarCCType
        Public LSMean() As LinTestType

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As MLDFType = Me
            If VarId IsNot Nothing Then copy.VarId = CType(VarId.Clone(), Integer())
            If Lvl IsNot Nothing Then copy.Lvl = CType(Lvl.Clone(), Integer())
            If SubjectType IsNot Nothing Then copy.SubjectType = CType(SubjectType.Clone(), Integer())
            If NameVars IsNot Nothing Then copy.NameVars = CType(NameVars.Clone(), String())
            If NameLevels IsNot Nothing Then copy.NameLevels = CType(NameLevels.Clone(), String())
            If LSMean IsNot Nothing Then copy.LSMean = CType(LSMean.Clone(), LinTestType())
            Return copy
        End Function
    End Structure

    ''' <summary>One term of the model (A, B, A*B, ...): its variables, columns and tests.</summary>
    <Serializable()>
    Public Structure MLTermType : Implements ICloneable
        Public Name As String
        Public NameCase As String
        Public Type, Order As Integer
        Public NumSubTerms As Integer
        Public SubTerms() As Integer
        Public Active As Integer
        Public NumVars As Integer
        Public NumDF As Integer
        Public VarId() As Integer
        Public df() As Integer
        Public V As RegressionMatrices.MLVarCCType
        Public TestInfo As RegressionMatrices.TestInfoType
        Public Test(,) As LinTestType
        Public Test0 As LinTestType
        Public LogLike, R2 As Double

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As MLTermType = Me
            If VarId IsNot Nothing Then copy.VarId = CType(VarId.Clone(), Integer())
            If df IsNot Nothing Then copy.df = CType(df.Clone(), Integer())
            If Test IsNot Nothing Then copy.Test = CType(Test.Clone(), LinTestType(,))
            copy.Test0 = CType(Test0.Clone(), LinTestType)
            Return copy
        End Function
    End Structure

    ''' <summary>The levels of a categorical variable of the model.</summary>
    <Serializable()>
    Public Structure MLCatType : Implements ICloneable
        Public NumC As Integer
        Public C() As Object
        Public CI() As Integer
        Public CIS() As Integer
        Public RefIndex As Integer

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As MLCatType = Me
            If C IsNot Nothing Then copy.C = CType(C.Clone(), Object())
            If CI IsNot Nothing Then copy.CI = CType(CI.Clone(), Integer())
            If CIS IsNot Nothing Then copy.CIS = CType(CIS.Clone(), Integer())
            Return copy
        End Function
    End Structure

    ''' <summary>A model: its variables, terms, columns (df) and labels.</summary>
    <Serializable()>
    Partial Public Structure MdlModelType : Implements ICloneable
        Public MyType As Integer
        Public InModel As String
        Public OutModel As String
        Public FormError As String
        Public Intercept, NoInt As Integer
        Public MaxOrder As Integer
        Public NumVars, NumXVars, NumCXVars, NumNXVars, NumYVars, NumFreqs, NumTVars As Integer
        Public NumXs, NumTerms As Integer
        Public Vars() As Factors.FactorType
        Public XVars(), CVars(), YVars(), FVars(), TVars() As Factors.FactorType
        Public Vt() As Values.ValueType
        Public Terms() As MLTermType
        Public df() As MLDFType
        Public Cat() As MLCatType
        Public H As HypoTestType
        Public XLab(), XLab1(), XLab2(), VLab() As String
        Public YName, FName, TName As String
        Public YVarNo, FVarNo, TVarNo As Integer
        Public YPos, FPos, TPos As Integer
        Public MaxColumnUsed As Integer
        Public NumCatVarIdUsed As Integer
        Public CatVarIdUsed() As Integer
        Public VariableNames As Integer
        ' The data of a count-regression part: row values, missing counts, ranges and sums.
        Public NumRows As MLCountType
        Public N, Nrows, NumMissing, XMissing As Integer
        Public XObs() As Object
        Public Xi() As Integer
        Public MinHold(), MaxHold(), Mean() As Double
        Public Nobs, SumWeights, SumY, SumT, SumYLnY, SumYLnT, SumLogGammaY1, MuBar As Double

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As MdlModelType = Me
            If Vars IsNot Nothing Then copy.Vars = CType(Vars.Clone(), Factors.FactorType())
            If Terms IsNot Nothing Then
                copy.Terms = New MLTermType(Terms.GetUpperBound(0)) {}
                For i As Integer = 0 To Terms.GetUpperBound(0)
                    copy.Terms(i) = CType(Terms(i).Clone(), MLTermType)
                Next i
            End If
            If df IsNot Nothing Then
                copy.df = New MLDFType(df.GetUpperBound(0)) {}
                For i As Integer = 0 To df.GetUpperBound(0)
                    copy.df(i) = CType(df(i).Clone(), MLDFType)
                Next i
            End If
            If Cat IsNot Nothing Then
                copy.Cat = New MLCatType(Cat.GetUpperBound(0)) {}
                For i As Integer = 0 To Cat.GetUpperBound(0)
                    copy.Cat(i) = CType(Cat(i).Clone(), MLCatType)
                Next i
            End If
            If XLab IsNot Nothing Then copy.XLab = CType(XLab.Clone(), String())
            If VLab IsNot Nothing Then copy.VLab = CType(VLab.Clone(), String())
            If CatVarIdUsed IsNot Nothing Then copy.CatVarIdUsed = CType(CatVarIdUsed.Clone(), Integer())
            Return copy
        End Function
    End Structure

    ''' <summary>A multiple-regression sub-model: its matrices, model, columns and R-squared.</summary>
    <Serializable()>
    Public Structure MRSubMDLType : Implements ICloneable
        Public Mat As RegressionMatrices.MRMatType
        Public Mdl As MdlModelType
        Public i() As Integer
        Public NumActiveXs As Integer
        Public R2, R2Best As Double

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As MRSubMDLType = Me
            copy.Mat = CType(Mat.Clone(), RegressionMatrices.MRMatType)
            copy.Mdl = CType(Mdl.Clone(), MdlModelType)
            If i IsNot Nothing Then copy.i = CType(i.Clone(), Integer())
            Return copy
        End Function
    End Structure

    ''' <summary>One level (row) of a term's least-squares means: its levels, coefficients and mean.</summary>
    Public Structure StudyRow
        Public Count As Integer
        Public LevelValues() As Object
        Public LevelIndexes() As Integer
        Public CoefficientSet As AnalysisModels.MLObsType
        Public LsMean As LSMeanType
    End Structure

    ''' <summary>The difference of two rows of a term, unadjusted and adjusted for multiple testing.</summary>
    Public Structure StudyPair
        Public CoefficientSet As AnalysisModels.MLObsType
        Public Difference, Adjusted As LSMeanType
    End Structure

    ''' <summary>A term of the least-squares means report: its variables, rows (1 To NumLevels) and pairs.</summary>
    Public Structure Study : Implements ICloneable
        Public Name As String
        Public Kind As GroupKind
        Public NumVars, NumLevels As Integer
        Public VarIds(), VarNos(), RefIndexes() As Integer
        Public Rows() As StudyRow
        Public NumPairs As Integer
        Public Pairs() As StudyPair
        Public NumControls As Integer
        Public Controls() As StudyPair

        ''' <summary>Appends a row with its label, level values and level indexes.</summary>
        Public Sub AddRow(ByVal label As String, ByVal values() As Object, ByVal levels() As Integer)
            NumLevels += 1
            ReDim Preserve Rows(NumLevels)
            Rows(NumLevels).LsMean.Label = label
            Rows(NumLevels).LevelValues = values
            Rows(NumLevels).LevelIndexes = levels
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As Study = Me
            If Rows IsNot Nothing Then copy.Rows = CType(Rows.Clone(), StudyRow())
            If Pairs IsNot Nothing Then copy.Pairs = CType(Pairs.Clone(), StudyPair())
            If Controls IsNot Nothing Then copy.Controls = CType(Controls.Clone(), StudyPair())
            Return copy
        End Function
    End Structure

    ''' <summary>The terms of the least-squares means report and the comparisons asked for.</summary>
    Public Structure StudyGroup
        Public NumTerms As Integer
        Public Terms() As Study
        Public HasInteractions As Boolean
        Public CovariateMeans(), CovariateValues() As Double
        Public NumNumericInModel, NumCategoricalInModel As Integer
        Public NumericInModel(), CategoricalInModel() As Integer
        Public RunPairwise, MaxPairwiseVars, RunControl As Integer
        Public PairwiseMethod As MultipleTestMethod
        Public ControlMethod As GroupMode
        Public ControlAlternative As ZENDEZO.Enums._AlternativeHypo

        ''' <summary>Removes every term.</summary>
        Public Sub Clear()
            NumTerms = 0
            ReDim Terms(0)
            HasInteractions = False
        End Sub

        ''' <summary>Appends a term with no rows yet.</summary>
        Public Sub AddTerm(ByVal name As String, ByVal kind As GroupKind, ByVal numVars As Integer, ByVal varIds() As Integer, ByVal varNos() As Integer, ByVal refIndexes() As Integer)
            NumTerms += 1
            ReDim Preserve Terms(NumTerms)
            With Terms(NumTerms)
                .Name = name
                .Kind = kind
                .NumVars = numVars
                If varIds IsNot Nothing Then .VarIds = CType(varIds.Clone(), Integer())
                If varNos IsNot Nothing Then .VarNos = CType(varNos.Clone(), Integer())
                If refIndexes IsNot Nothing Then .RefIndexes = CType(refIndexes.Clone(), Integer())
                .NumLevels = 0
                ReDim .Rows(0)
            End With
        End Sub
    End Structure

    ''' <summary>A term record the normality and meta-analysis parts declare; no member of it is read.</summary>
    Public Class MTermType
    End Class

    ''' <summary>
    ''' One group's summary in a meta-analysis row (BeamEndData's start and end groups): the
    ''' sample size, mean and standard deviation read from the data columns.
    ''' </summary>
    Public Structure ColumnRecord
        Public Count As Double
        Public Mean As Double
        Public StdDev As Double
    End Structure

    ''' <summary>One knot of a density trace.</summary>
    Public Structure DataCell
        Public knot, sdens, Value, Density As Double
    End Structure

    ''' <summary>The state of a grid or population search over one parameter.</summary>
    Public Structure GridSearchState
        Public GridCount As Integer
        Public GridLow, GridHigh As Double
        Public GridPoints(), GridScores() As Double
        Public MaxPoint, MaxScore As Double
        Public LowerBound, UpperBound As Double
        Public PopulationSize, MaxIterations, CurrentIteration As Integer
        Public Positions(), Scores() As Double
        Public BestIndex As Integer
        Public BestPosition, BestScore As Double
        Public AttractionWeight, InitialSpread, MutationThreshold As Double
    End Structure

End Module
End Namespace
