' Holds the shared record layouts and size constants for microarray files, spots, filters,
' probe-cell tables and several model, filter and report settings, with no executable code. The
' types exchange data only by nesting: MAFileType holds an array of MASpotType, AffyCRType and
' AffyMatType wrap arrays of AffyCellType and AffyUnitType, FileSummary embeds a whole MAFileType,
' and FilterSettings holds MAFilterType and MeasurementRecord arrays. Every field is declared with
' Dim, which makes it Public inside a Structure. Array fields start as Nothing, so callers must
' ReDim them before indexing. Because types declared in a Module are promoted to the enclosing
' namespace, code can name them as Reporting.MAFileType without the module name.
Namespace Reporting
Module ArrayFormats

    ''' <summary>
    ''' These are compile-time constants with Friend scope, so only code in the same assembly can
    ''' use them, and their values are fixed into every place that uses them at build time.
    ''' </summary>
    Friend Const RowLimit As Integer = 216
    Friend Const HeaderLines As Integer = 11
    Friend Const PinCount As Integer = 18
    Friend Const IterationLimit As Integer = 171
    Friend Const SampleSize As Integer = 181

    ''' <summary>
    ''' The structures from MASpotType through AffyTempType carry Serializable, so the runtime
    ''' serializer can write them; the later structures lack it and cannot be serialized that way on
    ''' their own.
    ''' </summary>
    <Serializable()>
    Public Structure MASpotType
        ''' <summary>
        ''' Because a structure is a value type, assigning one MASpotType to another copies Id and
        ''' the X reference, so both copies share one X array until one is reassigned with ReDim or
        ''' New.
        ''' </summary>
        Dim Id As String
        Dim X() As Double
    End Structure

    'Full Microarray file info file
    <Serializable()>
    Public Structure MAFileType
        ''' <summary>
        ''' No check ties MagicNum to any value inside this structure.
        ''' </summary>
        Dim MagicNum As Integer
        Dim Database As String
        Dim Delim As String
        Dim Dye As String
        Dim DyeVar As String
        Dim FileIn As String
        Dim FileOut As String
        ''' <summary>
        ''' Unset, this field holds DateTime's default value rather than Nothing, because DateTime
        ''' is a value type.
        ''' </summary>
        Dim FileOutDate As DateTime
        ''' <summary>
        ''' Several counts here, NumL, NumS, NumD, numC, NumHead, NumFilts and NumSpots, sit beside
        ''' arrays they appear to describe, but the structure does not keep them equal to the array
        ''' lengths, so any code that resizes an array must update its count too.
        ''' </summary>
        Dim NumL As Integer
        Dim L() As Integer
        Dim NumS As Integer
        Dim S() As String
        Dim NumD As Integer
        Dim D() As Double
        Dim numC As Integer
        Dim C() As String
        Dim FileType As Integer
        Dim Filts() As String
        Dim Fingerprint As Double
        Dim NumHead As Integer
        Dim Header() As String
        Dim InVar As String
        Dim OutVar As String
        Dim OutFormula As String
        Dim NumPins As Integer
        Dim PinsOut As String
        Dim NumFilts As Integer
        Dim NumSpots As Integer
        Dim NameFrom As String
        ''' <summary>
        ''' The Cnt fields are plain Integer tallies that start at zero, and nothing here links them
        ''' to one another or to NumSpots.
        ''' </summary>
        Dim CntActive As Integer
        Dim CntQC As Integer
        Dim CntFiltered As Integer
        Dim CntFiltBadPin As Integer
        Dim CntFiltSubset As Integer
        Dim CntFiltFlag As Integer
        Dim CntFiltWeak As Integer
        Dim CntFiltSat As Integer
        Dim CntFiltSD As Integer
        Dim CntMissing As Integer
        Dim NX As Integer
        ''' <summary>
        ''' Spot nests MASpotType, which is itself Serializable, so a whole MAFileType with its
        ''' spots can be serialized together.
        ''' </summary>
        Dim Spot() As MASpotType
    End Structure

    'Info for a single microarray file filter
    <Serializable()>
    Public Structure MAFilterType
        ''' <summary>
        ''' In VB.NET one As clause applies to every name in the list, so both B1 and B2 are Double.
        ''' </summary>
        Dim B1, B2 As Double
        Dim Active As Integer
    End Structure

    <Serializable()>
    Public Structure AffyCDFType
        Dim Cols As Integer
        Dim Dimmed As Integer
        Dim FileType As Integer
        Dim Name As String
        Dim Rows As Integer
        Dim Version As String
        Dim NUnits As Integer
        Dim NQC As Integer
    End Structure

    <Serializable()>
    Public Structure AffyIndexType
        ''' <summary>
        ''' Unit and Pair are separate arrays with no shared length field, so code that reads them
        ''' in step must size both alike.
        ''' </summary>
        Dim Unit() As Integer
        Dim Pair() As Integer
    End Structure

    <Serializable()>
    Public Structure AffyCellType
        Dim K As Integer
        Dim Unit As Integer
        Dim Pair As Integer
    End Structure

    <Serializable()>
    Public Structure AffyCRType
        ''' <summary>
        ''' CR is two-dimensional, so it is resized with ReDim CR(r, c), and ReDim Preserve can
        ''' change only its last dimension.
        ''' </summary>
        Dim CR(,) As AffyCellType
    End Structure

    <Serializable()>
    Public Structure AffyUnitType
        Dim AfName As String
        Dim Name As String
        Dim Atoms As Integer
        ''' <summary>
        ''' Pm has no count field, and Atoms is a separate Integer, so the structure does not keep
        ''' the two in agreement.
        ''' </summary>
        Dim Pm() As Double
    End Structure

    <Serializable()>
    Public Structure AffyMatType
        Dim AU() As AffyUnitType
    End Structure

    <Serializable()>
    Public Structure AffyKDType
        Dim MaxDenX As Double
        Dim MaxP As Integer
        Dim MinP As Integer
        Dim N As Integer
        Dim NumDensities As Integer
        Dim ZMax As Double
        Dim ZMin As Double
        Dim PmBg As Double
    End Structure

    <Serializable()>
    Public Structure AffyTempType
        ''' <summary>
        ''' Pm and Si are parallel in shape only by convention, and each must be ReDim'd before use.
        ''' </summary>
        Dim Pm() As Double
        Dim Si() As Integer
        Dim BGSigma As Double
        Dim BGMu As Double
        Dim BGAlpha As Double
    End Structure

    ''' <summary>
    ''' Count is stored apart from Values, so Values.Length and Count can differ unless callers set
    ''' both.
    ''' </summary>
    Public Structure LabeledValues
        Dim Count As Integer
        Dim Values() As Double
        Dim Label As String
    End Structure

    Public Structure ModelOptions
        Dim Mode As Integer
        Dim Level As Integer
        Dim Title As String
        Dim Description As String
        Dim Source As String
        Dim Target As String
        Dim Rank As Integer
        Dim Order As Integer
        Dim Seed As Integer
        Dim Folds As Integer
        Dim Alpha As Double
        Dim Lambda As Double
        Dim StartIndex As Integer
        Dim EndIndex As Integer
        Dim Flags As Integer
        Dim Steps As Integer
        Dim Groups As Integer
        Dim Limit As Integer
        Dim Offset As Integer
        Dim Factor As Factors.FactorType
        Dim Names() As String
    End Structure

    Public Structure AnalysisState
        ''' <summary>
        ''' Cells nests SummaryStats, declared below in this same module, and Lines uses a type from
        ''' LegendStructures.
        ''' </summary>
        Dim Cells() As SummaryStats
        Dim Lines() As LegendStructures.LineType
        Dim Count As Integer
        ''' <summary>
        ''' Matrix is two-dimensional like CR above, with the same ReDim Preserve limit on its last
        ''' dimension.
        ''' </summary>
        Dim Matrix(,) As Double
        Dim Threshold As Double
        Dim Indices() As Integer
        Dim Weights() As Double
        Dim Minimum As Double
        Dim Maximum As Double
        Dim Seed As Integer
        Dim Iterations As Integer
        Dim Tolerance As Double
        Dim Penalty As Double
        Dim Means() As Double
        Dim Variances() As Double
        Dim Residuals() As Double
        Dim Predictions() As Double
        Dim Scores() As Double
    End Structure

    Public Structure WeightedSample
        Dim Inputs() As Double
        Dim Outputs() As Double
        Dim Ranks() As Integer
    End Structure

    Public Structure ValueArray
        Dim Data() As Double
    End Structure

    Public Structure CoxSettings
        Dim Version4 As Integer
        Dim Rank As Integer
        Dim Depth As Integer
        ''' <summary>
        ''' Design, CategoryInfo, Covariates, BaseModel, AltModel, Records and Sections all take
        ''' types from other modules, so a change to those types changes this layout too.
        ''' </summary>
        Dim Design As CoxModels.AnalysisData
        Dim Labels() As String
        Dim Repeats As Integer
        Dim Strata As Integer
        Dim Category As Integer
        Dim CategoryInfo As LogLinearModels.MLCatType
        Dim Cycles As Integer
        Dim Tries As Integer
        Dim Index As Integer
        Dim Gap As Integer
        Dim Count As Integer
        Dim Subsets As Integer
        Dim Covariates As GroupSequentialModule.PanelItem
        Dim BaseModel As CoxModels.CoxModelType
        Dim AltModel As CoxModels.CoxModelType
        Dim Fold As Integer
        Dim Window As Integer
        Dim Shift As Integer
        Dim Repeat As Integer
        Dim Phase As Integer
        Dim Records() As CoxModels.CoxRegDataType
        Dim Ranks() As Integer
        Dim Stages As Integer
        Dim Sections() As Reporting2.SectionListType
        Dim Bins As Integer
        Dim Ids() As Integer
        Dim Level As Integer
        Dim Extent As Integer
        ''' <summary>
        ''' Extras is typed Object, so value types stored in it are boxed and must be cast back when
        ''' read.
        ''' </summary>
        Dim Extras() As Object
        Dim Flags() As Integer
    End Structure

    Public Structure SummaryStats
        Dim Count As Integer
        Dim Total As Integer
        Dim Index As Integer
        Dim Rank As Integer
        Dim Mean As Double
        Dim Median As Double
        Dim Variance As Double
        Dim StdDev As Double
        Dim Skew As Double
        Dim Kurtosis As Double
    End Structure

    Public Structure SubModelSettings
        Dim Version5 As Integer
        Dim Rank As Integer
        Dim Depth As Integer
        ''' <summary>
        ''' LeftFactors, RightFactors, FactorsA and FactorsB are four separate arrays of the same
        ''' factor type, and nothing here relates their lengths.
        ''' </summary>
        Dim LeftFactors() As Factors.FactorType
        Dim RightFactors() As Factors.FactorType
        Dim Category As Integer
        Dim Repeats As Integer
        Dim Strata As Integer
        Dim CategoryInfo As LogLinearModels.MLCatType
        Dim Subsets As Integer
        Dim Cycles As Integer
        Dim Tries As Integer
        Dim Index As Integer
        Dim Gap As Integer
        Dim Covariates As GroupSequentialModule.PanelItem
        Dim BaseModel As RegressionMatrices.MLSubModelType
        Dim AltModel As RegressionMatrices.MLSubModelType
        Dim Window As Integer
        Dim Lower() As Double
        Dim Upper() As Double
        Dim Fold As Integer
        Dim Shift As Integer
        Dim Repeat As Integer
        Dim Phase As Integer
        Dim Span As Integer
        Dim Profile As CoxModels.RegressionOutput
        Dim Ranks() As Integer
        Dim Stages As Integer
        Dim Sections() As Reporting2.SectionListType
        Dim Slots As Integer
        Dim Bins As Integer
        Dim Ids() As Integer
        Dim Level As Integer
        Dim Extent As Integer
        ''' <summary>
        ''' The field name Values matches the module it draws its type from, so here
        ''' Values.ValueType is read as that module's type.
        ''' </summary>
        Dim Values() As Values.ValueType
        Dim Extras() As Object
        Dim FactorsA() As Factors.FactorType
        Dim FactorsB() As Factors.FactorType
    End Structure

    Public Structure IdentityInfo
        Dim Code As Integer
        Dim Level As Integer
        Dim Version6 As Integer
        Dim Title As String
        Dim Label As String
    End Structure

    Public Structure SectionInfo
        Dim Name4 As String
        Dim Tag As String
        Dim Count As Integer
        Dim Lines() As String
        Dim Index As Integer
        Dim Header5 As String
        Dim Total As Integer
        Dim Footer As String
        Dim Summaries() As LegendStructures.FiveNumberSummaryType
    End Structure

    Public Structure ProbeLayout
        Dim Offsets() As Integer
        Dim Label As String
        Dim Repeat As Integer
        Dim Columns As Integer
        Dim Rows2 As Integer
        Dim Slots() As String
        Dim Depth As Integer
    End Structure

    Public Structure ScaleParams
        ''' <summary>
        ''' Short limits Shift to the range from -32768 to 32767, unlike the Double fields beside
        ''' it.
        ''' </summary>
        Dim Shift As Short
        Dim Scale As Double
        Dim Offset As Double
    End Structure

    Public Structure FileSummary
        ''' <summary>
        ''' Assigning a FileSummary copies the embedded MAFileType by value, but the arrays inside
        ''' it, such as Spot and Header, are still shared by reference.
        ''' </summary>
        Dim File As MAFileType
        Dim Total As Integer
        Dim Summary As LegendStructures.FiveNumberSummaryType
        Dim Version7 As Integer
        Dim Minimum As Double
        Dim Maximum As Double
        Dim Path As String
    End Structure

    Public Structure FilterSettings
        Dim Enabled As Integer
        Dim Limit As Integer
        Dim Width As Integer
        Dim Height As Integer
        Dim Depth As Integer
        Dim Rank As Integer
        Dim Count As Integer
        Dim Cutoff As Integer
        Dim Gain As Integer
        Dim Bias As Integer
        Dim Offset As Integer
        Dim Stride As Integer
        ''' <summary>
        ''' Filters is the one MAFilterType array in the module, and it starts as Nothing like the
        ''' other array fields.
        ''' </summary>
        Dim Filters() As MAFilterType
        Dim Mode As Integer
        Dim Level As Integer
        Dim Index As Integer
        Dim Flags As Integer
        Dim Order As Integer
        Dim Seed As Integer
        Dim Steps As Integer
        Dim Window As Integer
        Dim Shift As Integer
        Dim Phase As Integer
        Dim Span As Integer
        Dim Repeat2 As Integer
        Dim Group As Integer
        Dim Tolerance As Integer
        Dim Factor As Integer
        Dim Penalty As Integer
        Dim Lower As Integer
        Dim Upper As Integer
        Dim Start As Integer
        ''' <summary>
        ''' End and Step are VB keywords, so the brackets are needed to use them as field names, and
        ''' code must write them bracketed or qualified, as in s.End.
        ''' </summary>
        Dim [End] As Integer
        Dim Extent As Integer
        Dim Marks As Integer
        Dim Codes As Integer
        Dim Slots As Integer
        Dim Bins As Integer
        Dim Ids As Integer
        Dim Levels As Integer
        Dim Name5 As String
        Dim Tag As String
        Dim Label As String
        Dim Title As String
        Dim Size As Integer
        Dim Pitch As Integer
        Dim Path As String
        Dim Columns As Integer
        Dim Rows3 As Integer
        Dim Pages As Integer
        Dim Quota As Integer
        Dim Sampling As Integer
        Dim Batch As Integer
        Dim Chunk As Integer
        Dim Margin As Integer
        Dim Seed2 As Integer
        Dim Repeat As Integer
        Dim Pad As Integer
        Dim Gap As Integer
        Dim Excluded() As Integer
        Dim Prefix As String
        Dim Skip As Integer
        Dim [Step] As Integer
        Dim Divisor As Integer
        Dim Modulus As Integer
        Dim Total As Integer
        ''' <summary>
        ''' Records is declared before MeasurementRecord appears in the file, which is allowed
        ''' because VB resolves type names across the whole module.
        ''' </summary>
        Dim Records() As MeasurementRecord
        Dim Notes As String
        Dim Comment As String
        Dim Source As String
        Dim Destination As String
    End Structure

    Public Structure ColumnInfo
        Dim Index As Integer
        Dim Width As Integer
        Dim Header6 As String
        Dim Footer As String
        Dim Version8 As Integer
        Dim Height As Integer
        Dim Depth As Integer
        Dim Rank As Integer
        Dim Count As Integer
        Dim Flags As Integer
        Dim Order As Integer
        Dim Seed As Integer
        Dim Caption As String
        Dim Description As String
        Dim Start As Integer
        Dim [End] As Integer
    End Structure

    Public Structure MeasurementRecord
        Dim Row As Integer
        Dim Column As Integer
        Dim Channel As Integer
        Dim Intensity As Double
        Dim Label As String
        Dim Total As Double
        Dim Level As Integer
        Dim Group As Integer
        Dim Spot2 As Integer
        Dim Slot As Integer
        Dim Mean As Double
        Dim Deviation As Double
        Dim Minimum As Double
        Dim Maximum As Double
        Dim Median As Double
        Dim Lower As Double
        Dim Upper As Double
        Dim Range As Double
        Dim Scale As Double
        Dim Offset As Double
        Dim Source As Double
        Dim Target As Double
        Dim Ratio As Double
        Dim Weight As Double
        Dim Bias As Double
        Dim Variance As Double
        ''' <summary>
        ''' Error is a VB keyword, so this field must be written as [Error] wherever it is declared.
        ''' </summary>
        Dim [Error] As Double
        Dim Signal As Double
        Dim Background As Double
    End Structure

    ''' <summary>
    ''' The structure does not check that Hits and Misses add up to Count, so callers must keep the
    ''' three fields in step.
    ''' </summary>
    Public Structure CountRecord
        Dim Count As Integer
        Dim Hits As Integer
        Dim Misses As Integer
    End Structure

End Module
End Namespace
