' Declares the value-type records used in reporting: model state, per-record regression data,
' analysis settings, problem definitions, regression output, iteration statistics and matrix
' scratch space, plus four string constants. Only CoxModelType and CoxRegDataType have behaviour.
' Each implements ICloneable through a private forwarder to a Friend Clone that builds a new
' instance, copies every field and gives each array its own storage. The other structures have no
' methods, so copying one by assignment duplicates its scalars and strings while both copies keep
' sharing every array field. A structure is usable as soon as it is declared, with numeric fields
' at zero and arrays and strings Nothing.
Namespace Reporting
Module CoxModels
    ''' <summary>
    ''' Friend constants are visible anywhere in this assembly but not outside it, and being Const
    ''' their text is substituted at each use site.
    ''' </summary>
    Friend Const LookupKeyOne As String = "da"
    Friend Const LookupKeyTwo As String = "es\F"
    Friend Const LookupKeyThree As String = "Frf$"
    Friend Const LookupKeyFour As String = "SN\"

    ''' <summary>
    ''' Marked Serializable, so serializing an instance also requires every field type, including
    ''' LogLinearModels.MinMaxType, to be serializable.
    ''' </summary>
    <Serializable()> Public Structure CoxModelType
        Implements ICloneable
        Public A() As Double
        Public Active() As Integer

        Public B() As Double
        Public Convergence As Double
        Public FP() As Double
        Public FPP(,) As Double

        Public G As Double

        Public H() As Double
        Public Iterations As Integer
        Public LLBest As Double
        Public LogLike As Double
        Public LogLike0 As Double
        Public MaxResidC As LogLinearModels.MinMaxType
        Public MaxResidD As LogLinearModels.MinMaxType
        Public MaxResidM As LogLinearModels.MinMaxType
        Public MaxResidS() As LogLinearModels.MinMaxType
        Public MaxResidSS() As LogLinearModels.MinMaxType
        Public NumActiveXs As Integer
        Public Status() As Integer
        Public SumX() As Double
        Public Var(,) As Double
        Public XDNum() As Integer
        ''' <summary>
        ''' Copies every field of the structure. Arrays are copied with Array.Clone, which for
        ''' Double and Integer elements gives a fully independent copy, so changing the clone's
        ''' coefficients or matrices cannot alter the source. An array that is Nothing stays Nothing
        ''' in the copy. Callers outside the assembly reach this only through ICloneable.Clone.
        ''' </summary>
        Friend Function Clone() As Object
            Dim status1 As New CoxModelType
            If A IsNot Nothing Then status1.A = A.Clone
            If Active IsNot Nothing Then status1.Active = Active.Clone
            If B IsNot Nothing Then status1.B = B.Clone
            status1.Convergence = Convergence
            If FP IsNot Nothing Then status1.FP = FP.Clone
            ' The Object returned by Clone is converted implicitly to Double(,) here, while Var
            ' below uses CType. Either way the copy is a new array with the same shape.
            If FPP IsNot Nothing Then status1.FPP = FPP.Clone
            status1.G = G
            If H IsNot Nothing Then status1.H = H.Clone
            status1.Iterations = Iterations
            status1.LLBest = LLBest
            status1.LogLike = LogLike
            status1.LogLike0 = LogLike0
            ' These three single fields go through MinMaxType's own Clone, so the copy is whatever
            ' that method produces rather than only the member-wise copy a plain assignment would
            ' make.
            status1.MaxResidC = MaxResidC.Clone
            status1.MaxResidD = MaxResidD.Clone
            status1.MaxResidM = MaxResidM.Clone
            ' Elements are cloned one at a time because Array.Clone on an array of structures
            ' would only copy each element member-wise. Example: three elements give an upper
            ' bound of 2, ReDim(2) makes slots 0 to 2, and the loop fills all three. A zero-length
            ' source gives an upper bound of -1, so ReDim(-1) yields an empty array, the loop
            ' never runs, and the copy holds an empty array rather than Nothing.
            If MaxResidS IsNot Nothing Then
                Dim uBound As Integer = MaxResidS.GetUpperBound(0)
                ReDim status1.MaxResidS(uBound)
                For i As Integer = 0 To uBound
                    status1.MaxResidS(i) = MaxResidS(i).Clone
                Next
            End If
            ' Same element-wise copy as MaxResidS, with the same handling of empty and Nothing
            ' arrays.
            If MaxResidSS IsNot Nothing Then
                Dim uBound As Integer = MaxResidSS.GetUpperBound(0)
                ReDim status1.MaxResidSS(uBound)
                For j As Integer = 0 To uBound
                    status1.MaxResidSS(j) = MaxResidSS(j).Clone
                Next
            End If
            status1.NumActiveXs = NumActiveXs
            If Status IsNot Nothing Then status1.Status = Status.Clone
            If SumX IsNot Nothing Then status1.SumX = SumX.Clone
            If Var IsNot Nothing Then status1.Var = CType(Var.Clone, Double(,))
            If XDNum IsNot Nothing Then status1.XDNum = XDNum.Clone
            Return status1
        End Function

        ''' <summary>
        ''' Private explicit implementation, so the interface and the Friend Clone share one copy
        ''' routine and cannot diverge.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Structure
    ''' <summary>
    ''' Serializable like CoxModelType. Its scalar fields are copied by value, and its six array
    ''' fields (CI, ResidS, ResidSS, X, Xd, XDiff) are the only ones Clone must duplicate
    ''' explicitly.
    ''' </summary>
    <Serializable()> Public Structure CoxRegDataType
        Implements ICloneable
        Public Alpha As Double
        Public CI() As Integer
        Public Censor As Integer
        Public DT As Double
        Public ExpXB As Double
        Public ExpXBR As Double
        Public H0 As Double
        Public Order As Integer
        Public ResidC As Double


        Public ResidM As Double
        Public ResidM0 As Double
        Public ResidD As Double
        Public ResidS() As Double
        Public ResidSS() As Double
        Public Row As Integer
        Public Row1 As Integer
        Public Row2 As Integer
        Public S0 As Double
        Public Time As Double
        Public TMin As Double
        Public TMax As Double
        Public Weight As Double
        Public X() As Double
        Public Xb As Double
        Public Xd() As Double
        Public XDiff() As Double
        Public Time0 As Double

        ''' <summary>
        ''' Copies all of the structure's fields. Every array is cloned when present and left
        ''' Nothing when absent, so a record can be copied before its residual or covariate arrays
        ''' have been allocated.
        ''' </summary>
        Friend Function Clone() As Object
            Dim data1 As New CoxRegDataType
            data1.Alpha = Alpha
            If CI IsNot Nothing Then data1.CI = CI.Clone
            data1.Censor = Censor
            data1.DT = DT
            data1.ExpXB = ExpXB
            data1.ExpXBR = ExpXBR
            data1.H0 = H0
            data1.Order = Order
            data1.ResidC = ResidC

            data1.ResidM = ResidM
            data1.ResidM0 = ResidM0
            data1.ResidD = ResidD
            If ResidS IsNot Nothing Then data1.ResidS = ResidS.Clone
            If ResidSS IsNot Nothing Then data1.ResidSS = ResidSS.Clone
            data1.Row = Row
            data1.Row1 = Row1
            data1.Row2 = Row2
            data1.S0 = S0
            data1.Time = Time
            data1.TMin = TMin
            data1.TMax = TMax
            data1.Weight = Weight
            If X IsNot Nothing Then data1.X = X.Clone
            data1.Xb = Xb
            If Xd IsNot Nothing Then data1.Xd = Xd.Clone
            If XDiff IsNot Nothing Then data1.XDiff = XDiff.Clone
            data1.Time0 = Time0

            ' Returned as Object to fit ICloneable, so callers cast the result back to
            ' CoxRegDataType, which unboxes a fresh copy.
            Return data1

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Structure

    ''' <summary>
    ''' Plain settings record with no Clone. Assigning it to another variable copies the scalars and
    ''' strings, but ColumnIndexes, Offsets, RowIndexes, Factors, Values, Coefficients, Gradients
    ''' and Hessians remain shared between the two copies.
    ''' </summary>
    Public Structure AnalysisData
        Public Tolerance As Double
        Public ProjectName As String
        Public OutputFile As String
        Public MaxIterations As Integer
        Public MinSampleSize As Integer
        Public ThreadCount As Integer
        Public InputFile As String
        Public DelimiterText As String
        Public Confidence As Double
        Public Label As String
        Public Comment As String
        Public Footer As String
        Public RowCount As Integer
        Public ColumnCount As Integer
        Public TieBreakMethod As Integer
        Public StrataCount As Integer
        Public ColumnIndexes() As Integer
        Public Description As String
        Public Precision As Integer
        Public LineWidth As Integer
        Public PageLength As Integer
        Public Flags As Integer
        Public LowerBound As Double
        Public UpperBound As Double
        Public StartRow As Integer
        Public EndRow As Integer
        ''' <summary>
        ''' Brackets are needed because Step is a Visual Basic keyword. The field is referred to as
        ''' Step everywhere else.
        ''' </summary>
        Public [Step] As Integer
        Public ResidualRange As LogLinearModels.MinMaxType
        Public ModelKind As LogLinearModels.MdlModelType
        Public EventColumn As Integer
        Public StatusCode As Integer
        Public Offset As Double
        Public Offsets() As Double
        Public ResultCount As Integer
        Public MaxRetries As Integer
        Public Version As Integer
        Public Counts As LogLinearModels.MLCountType
        Public ColumnOffset As Integer
        Public GroupSize As Integer
        Public ColumnWidth As Integer
        Public Indent As Integer
        Public WeightColumn As Integer
        Public Mode As Integer
        Public Limit As Integer
        Public Shift As Integer
        Public Threshold As Integer
        Public Scale As Double
        Public ResidualsNeeded As Integer
        Public Priority As Integer
        Public Retention As Integer
        Public Checkpoint As Integer
        Public Bandwidth As Integer
        Public TimeColumn As Integer
        Public Depth As Integer
        Public Timeout As Integer
        Public Buffer As Integer
        Public Notes As String
        Public RowIndexes() As Integer
        Public Alpha2 As Double
        Public Beta As Double
        Public Gamma As Double
        Public Delta As Double
        Public Epsilon As Double
        Public Mark As Integer
        Public Caption As String
        Public Rank As Integer
        Public Order2 As Integer
        Public MinValue As Double
        Public MaxValue As Double
        Public Mean As Double
        Public Variance As Double
        Public Median As Double
        Public Skew As Double
        Public Kurtosis As Double
        Public Weight2 As Double
        Public Residual As Double
        Public Sigma As Double
        Public Lag As Integer
        Public Cycle As Integer
        Public Factors() As Factors.FactorType
        Public Values() As Values.ValueType
        Public Coefficients() As Double
        Public Gradients() As Double
        Public Hessians() As Double
        Public Slope As Double
        Public Intercept As Double
    End Structure

    ''' <summary>
    ''' Holds MatrixWorkspace by value, so copying a ProblemDefinition copies the workspace's
    ''' scalars, while its matrices and buffers, like this structure's own arrays, stay shared with
    ''' the original.
    ''' </summary>
    Public Structure ProblemDefinition

        Public Workspace As MatrixWorkspace
        Public NodeCount As Integer
        Public FactorMap As Factors.AnalysisOptions
        Public PairCounts(,) As Integer
        Public Dimension As Integer
        Public Index As Integer
        Public FactorList() As Factors.FactorType
        Public VariableCount As Integer
        Public VariableNames() As String
        Public Strata() As Factors.FactorType
        Public Ties() As Integer

        Public Comment As String
        Public Sequence As Integer
        Public Header As String

        Public Records As Integer
        Public Censors() As Integer

        Public Sorting As GroupSequentialModule.PanelItem
        Public Groups() As Integer

        Public Path As String
        Public Arrivals() As Integer

        Public Total As Integer
        Public Exits() As Integer
        Public Entries() As Integer
        Public Ranks() As Integer


        Public Start As Integer
        ''' <summary>
        ''' Bracketed because Stop is a Visual Basic keyword, the same as in RegressionOutput.
        ''' </summary>
        Public [Stop] As Integer


        Public Sizes() As Integer

        Public Level As Integer
        Public Kind As Integer
        Public Phase As Integer
        Public Span As Integer
        Public Gap As Integer
        Public Mode As Integer

        Public Repeat As Integer

        Public Tag As Integer

        Public Categories() As Factors.CrossTabData

        Public StratumInfos() As Factors.SummaryStatistics

        Public Lookup As Factors.SeriesStatistics

        Public Anchors() As Integer
        Public Origin As Integer

        ''' <summary>
        ''' Elements of this array are Reporting2.SectionListType values. Growing it with ReDim
        ''' Preserve keeps existing entries, whereas a plain ReDim resets them to defaults.
        ''' </summary>
        Public Sections() As Reporting2.SectionListType

        Public Width As Integer
        Public Height As Integer

        Public Margin As Integer

        Public Padding As Integer
        Public Spacing As Integer
        Public Baseline As Integer

        Public Selections() As Integer

        Public Labels() As String

        ''' <summary>
        ''' Two-dimensional, so resizing it with ReDim Preserve can change only the last dimension.
        ''' </summary>
        Public LabelGrid(,) As String
        Public Samples() As Values.ValueType
        ''' <summary>
        ''' Declared as Object, so value types stored here are boxed and must be cast back when
        ''' read.
        ''' </summary>
        Public Payloads() As Object

        Public FactorAlternatives() As Factors.FactorType
        Public PrimaryFactor As Factors.FactorType

    End Structure

    ''' <summary>
    ''' Result record with no Clone. Its arrays, including the three-dimensional Cube and the two
    ''' matrices, are shared by any copy made through assignment, so code that keeps an earlier
    ''' result while filling a new one needs fresh arrays.
    ''' </summary>
    Public Structure RegressionOutput
        Public Deviance As Double
        Public Summary As String
        Public CovarianceMatrix(,) As Double
        Public InformationMatrix(,) As Double
        Public LogLikelihood As Double
        Public Codes() As Integer
        Public Estimates() As Double
        Public Pivots() As Integer
        Public StandardErrors() As Double
        Public Rounds As Integer
        Public Passes As Integer
        Public Statistic As Double
        Public Remark As String
        Public Observations As Integer
        Public Events As Integer
        Public Censored As Integer
        Public Failures As Integer
        Public Survivors As Integer
        Public Flags As Integer
        Public Hazard As Double
        Public LowerBound As Double
        Public UpperBound As Double
        Public Curve() As Double
        Public Trials As Integer
        Public Model As LogLinearModels.MdlModelType
        Public Title As String
        Public Ranges() As LogLinearModels.MinMaxType
        Public CensorRange As LogLinearModels.MinMaxType
        Public ModelRange As LogLinearModels.MinMaxType
        Public MartingaleRange As LogLinearModels.MinMaxType
        Public ScoreRange As LogLinearModels.MinMaxType
        Public DeltaRange As LogLinearModels.MinMaxType
        Public LeverageRange As LogLinearModels.MinMaxType
        Public DfbetaRange As LogLinearModels.MinMaxType
        Public InfluenceRange As LogLinearModels.MinMaxType
        Public Names() As String
        Public Offsets() As Double
        ''' <summary>
        ''' Declared with the alternative array syntax, but Integer() here is equivalent to
        ''' ResultIndexes() As Integer.
        ''' </summary>
        Public ResultIndexes As Integer()
        Public Dof As Integer
        Public Retries As Integer
        Public Code As Integer
        Public Severity As Integer
        Public Attempts As Integer
        Public Seconds As Integer
        Public Version As Integer
        Public LikelihoodCounts As LogLinearModels.MLCountType
        Public Mode As Integer
        Public Stride As Integer
        Public Lines As Integer
        Public Quantiles() As Double
        Public Iteration As Integer
        Public Message As String
        Public Lower As Integer
        Public Upper As Integer
        Public Rows As Integer
        Public Cube(,,) As Double
        Public Vector() As Double
        Public Scale As Double
        Public Revision As Integer
        Public Storage As TslsDefinitions.StorageType
        Public Slot As Integer
        Public Bandwidth As Integer
        Public Batch As Integer
        Public Increments() As Double
        Public Shift As Double
        Public Depth As Integer
        Public Timeout As Integer
        Public Columns() As Integer
        Public Start As Integer
        Public [Stop] As Integer
        Public Pages As Integer
        Public Slope As Double
    End Structure
    ''' <summary>
    ''' Contains only scalar fields, so unlike the other structures an assignment produces a fully
    ''' independent copy.
    ''' </summary>
    Public Structure IterationStatistics
        Public Index As Integer
        Public Minimum As Double
        Public Maximum As Double
        Public Count As Integer
        Public Average As Double
    End Structure
    ''' <summary>
    ''' Scratch storage with no methods. Capacity, Used and Cols are plain integers that nothing
    ''' here keeps in step with the arrays, so code that resizes an array must update them itself.
    ''' </summary>
    Public Structure MatrixWorkspace
        Public Matrix(,) As Double
        Public ScratchMatrix(,) As Double
        Public CovarianceScratch(,) As Double
        Public Buffer1() As Double
        Public Buffer2() As Double
        Public Pivots() As Integer
        Public Tags() As String
        Public Permutation() As Integer
        Public Parents() As Integer
        Public Children() As Integer
        Public Depths() As Integer
        Public Cells(,) As Object
        Public Levels() As Integer
        Public Cols As Integer
        Public Capacity As Integer
        Public Used As Integer
        ''' <summary>
        ''' Holds a ResultHolder.ResultSet by value or by reference depending on how that type is
        ''' declared, which decides whether copies of the workspace share it.
        ''' </summary>
        Public LastError As ResultHolder.ResultSet
        Public Marks() As Integer
        Public Threshold As Double
        Public Gradient() As Double
        Public Generation As Integer
        Public Indexes() As Integer
        Public Heads() As Integer
        Public Tails() As Integer
        Public Damping As Double
        Public Phases As Integer
        Public Restarts As Integer
        Public Cycles As Integer
        Public Reorder() As Integer
        Public Inverse() As Integer
        Public Scratch() As Double
        ''' <summary>
        ''' Bracketed as a keyword. This Step is a Double, unlike the Integer Step in AnalysisData.
        ''' </summary>
        Public [Step] As Double
        Public Ridge As Double
        Public Weights() As Double
        Public Sums() As Double
        Public Boundaries() As Integer
    End Structure

End Module
End Namespace
