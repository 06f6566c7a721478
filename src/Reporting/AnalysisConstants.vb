Option Strict On  'to help with debugging
Imports VB = Microsoft.VisualBasic

Namespace Reporting
''' <summary>
''' The Public structures below sit inside a Friend module, so they are reachable only from within
''' this assembly whatever their own modifier says.
''' </summary>
Friend Module AnalysisConstants
    ''' <summary>
    ''' Const values are copied into each calling expression at compile time, so changing one
    ''' requires rebuilding everything that uses it.
    ''' </summary>
    Friend Const PrimaryLimit128 As Integer = 128
    Friend Const SecondaryLimit206 As Integer = 206
    Friend Const TertiaryLimit153 As Integer = 153
    Friend Const QuaternaryLimit196 As Integer = 196
    'Affy GUI
    <Serializable()> _
    Public Structure AffyType 'variables related to Affy GUI
        ''' <summary>
        ''' AffyType is marked Serializable, so every field type here must also be serializable or
        ''' serializing the structure fails at run time. Renaming or retyping a field breaks reading
        ''' data serialized before the change.
        ''' </summary>
        Public CDF As ArrayFormats.AffyCDFType        'CDF Type 'HGU95AV1
        Public BGMethod As Integer          'Index of BG Adjustment Method
        Public BGAlpha As Double            'Bg Adj Alpha
        Public BGMu As Double          'BG Mu for RMA
        Public BGSigma As Double       'BG Sigma for RMA
        Public CDFName As String            'partial file name
        Public CDFNameBase As String        'for concatenating file names (+ for Log2 transf, O overlap)
        Public CelVar As Factors.FactorType    'Original ColorVariable
        Public ChunkSize As Integer         'Number of Genes to process at one time
        Public DecMean As Integer           'Decimals for Mean
        Public DfmtMean As String           'Format for Mean
        Public Dbl As Integer               'Number of Decimals for log2 transformed data
        Public Dtrace As LegendStructures.DensityTraceType 'density trace format
        Public FormError As String          'Form Error Message
        Public FileNameAdd As String        'Additional characters added to file name such as L2 and O
        Public HM As Charting.HeatMapPlotType  'Heat Map on Plots
        Public KD As ArrayFormats.AffyKDType   'Kernal Density option
        Public Log As Integer               'Log Flag
        Public LogName As String            'Log partial file name ie _L2
        Public OMin As Double          'Min value
        Public OMax As Double          'Max Value
        Public EMin As Double          'Min value Excludes QC Spots
        Public EMax As Double          'Max value Excludes QC Spots
        Public OutDir As String             'Output folder name
        Public OutFlag As Integer           'idicates output file setting for data files, 1=bioobject, 2=only data
        Public OutVar As Factors.FactorType     'Selected output variables
        ''' <summary>
        ''' Percentile is Nothing until it is dimensioned. PCount is a separate field, and nothing
        ''' in this structure keeps it equal to the array length.
        ''' </summary>
        Public Percentile() As Double        'Array of Percentile values
        Public QCFlag As Integer            'QC Flag
        Public MaxP As Integer
        Public MaxPD As Integer
        Public MinP As Integer              'Smallest log2 minus rounded to Pwgt
        Public MaxPDim As Integer
        Public MaxSpots As Integer
        Public MaxRows As Integer           'Number of rows in the CDF *include QC
        Public NorMethod As Integer         'Normalization Method index
        Public NumActiveSpots As Integer
        Public NumPD As Integer
        Public NumPlots As Integer
        Public NumPlots1 As Integer
        Public NumPlots2 As Integer
        Public NumPlots3 As Integer
        Public NumPM As Integer
        Public NumRows As Integer           'Number of rows in the CDF
        Public NumZ As Integer           'Number of Z rows in the CDF
        Public OverWrite As Integer         'Overwrite existing output File flag
        Public PCount As Integer            'Number of Percentile values
        Public ShowFSummary As Integer      'Show Files Summary in Ceal GUI, 0=No, 1=Yes
        Public ShowDSummary As Integer      'Show Data Summary in Ceal GUI, 0=No, 1=Yes
        Public ShowChipPlots As Integer     'Show Chip Plots in Cel GUI, 0=No, 1=Yes
        Public ShowBoxPlots As Integer      'Show BOx Plots in Cel GUI, 0=No, 1=Yes
        Public SkippedRows As Integer       'Number of row skipped due to missing data
        ''' <summary>
        ''' Assigning an AffyType copies the structure, but the Wmf, Wmf1, Wmf2, Wmf3 and Percentile
        ''' arrays stay shared, so changing an element through one copy changes it in every copy.
        ''' </summary>
        Public Wmf() As String              'Array of Wmf format text
        Public Wmf1() As String             'Array of Wmf1 format text
        Public Wmf2() As String             'Array of Wmf2 format text
        Public Wmf3() As String             'Array of Wmf3 format text
        Public Version As Integer
        Public ZMin As Double          'Min value
        Public ZMax As Double          'Max Value
        Public SumMethod As Integer  ' 0=mean 1=median
        Public FCom As String  'Final Combined File Destination
    End Structure
    ''' <summary>
    ''' Inside a Structure, members declared with Dim are Public. String fields start as Nothing,
    ''' not as an empty string, and array fields start as Nothing until ReDim.
    ''' </summary>
    Public Structure ChipAnalysisOptions
        Dim RowCount As Integer
        Dim ColumnCount As Integer
        Dim SeedValue As Integer
        Dim ThreadCount As Integer
        Dim Replicates As Integer
        Dim InputPath As String
        Dim FilterMode As Integer
        Dim FilterTypes() As ArrayFormats.MAFilterType
        Dim OutputPrefix As String
        Dim SmoothingSpan As Integer
        Dim MinimumCount As Integer
        Dim ReportPath As String
        Dim BinCount As Integer
        Dim LabelName As String
        Dim HeatMapKind As Charting.HeatMapPlotType
        ''' <summary>
        ''' GroupLabels is two-dimensional, so ReDim Preserve can resize only its last dimension.
        ''' </summary>
        Dim GroupLabels(,) As String
        Dim LoessKind As ColorPalette.LoessType
        Dim Degree As Integer
        Dim IterationLimit As Integer
        Dim UseNormalization As Integer
        Dim ShowProgress As Integer
        Dim KeepIntermediate As Integer
        Dim ExportFormat As Integer
        Dim MaxClusters As Integer
        Dim PlotWidth As Integer
        Dim PlotHeight As Integer
        Dim Verbose As Integer
        Dim SkipRows As Integer
        Dim ColumnIndexes() As Integer
        Dim Delimiter As String
        Dim HeaderRows As Integer
        Dim BlockSize As Integer
        Dim Precision As Integer
        Dim Weights() As Double
        Dim Names() As String
        Dim GroupSizes() As Integer
        Dim ChipIndexes() As Integer
        Dim ProbeIndexes() As Integer
        Dim SpotIndexes() As Integer
        Dim ClusterIds() As Integer
        Dim Ranks() As Integer
        Dim Order() As Integer
        Dim Factors() As Factors.FactorType
    End Structure
    ''' <summary>
    ''' Unlike AffyType, this and the records below are not marked Serializable.
    ''' </summary>
    Public Structure ChipSummaryRecord
        Dim ChipNumber As Integer
        Dim ChannelCount As Integer
        Dim FileName As String
        Dim FilePathBase As String
        Dim ArrayType As String
        Dim InputPath As String
        Dim OutputPrefix As String
        Dim LabelName As String
        Dim Comment As String
        Dim UseNormalization As Integer
        Dim HasHeader As Integer
        Dim Verbose As Integer
        Dim Enabled As Integer
        Dim Count As Integer
        Dim MeanValue As Double
        Dim StdDev As Double
        Dim Delimiter As String
        Dim Width As Integer
        Dim Height As Integer
        Dim Depth As Integer
        Dim Offset As Integer
        Dim Stride As Integer
        Dim Rank As Integer
        Dim Order As Integer
        Dim GroupId As Integer
        Dim ChipCount As Integer
        Dim Sequence As Integer
        Dim Notes As String
        Dim Factor As Factors.FactorType
        Dim Labels() As String
    End Structure
    Public Structure ChipQualityRecord
        Dim Channel As Integer
        Dim ChipNumber As Integer
        Dim ChannelCount As Integer
        Dim FileName As String
        Dim FilePathBase As String
        Dim ArrayType As String
        Dim InputPath As String
        Dim OutputPrefix As String
        Dim Pass As Integer
        Dim LabelName As String
        Dim Iteration As Integer
        Dim Comment As String
        Dim UseNormalization As Integer
        Dim Bins As Integer
        Dim Verbose As Integer
        Dim Enabled As Integer
        Dim Count As Integer
        Dim Threshold As Double
        Dim MeanValue As Double
        Dim StdDev As Double
        Dim Delimiter As String
        Dim BlockSize As Integer
        Dim Grouping As Factors.FactorType
        Dim Width As Integer
        Dim Order As Integer
        Dim GroupId As Integer
        Dim Sequence As Integer
        Dim ReportText As String
        Dim Phase As Integer
        Dim Footer As String
        Dim Factors() As Factors.FactorType
        Dim Labels() As String
    End Structure
    Public Structure ArrayGroupInfo
        ''' <summary>
        ''' Elements of this array can be changed in place through their index, but a copy of
        ''' ArrayGroupInfo shares the same array.
        ''' </summary>
        Dim SampleSummaries() As SampleSummary
        Dim Title As String
        Dim SourceName As String
        Dim Description As String
        Dim SampleCount As Integer
        Dim SampleNames() As String
        Dim GroupNames() As String
        Dim Level As Integer
        Dim RowStart As Integer
        Dim RowEnd As Integer
        Dim Mode As Integer
        Dim Status As Integer
        Dim ShowDetails As Integer
        Dim Checksum As Integer
    End Structure
    Public Structure SampleSummary
        Dim SampleId As String
        Dim SampleLabel As String
        Dim ChipName As String
        Dim Summary As LegendStructures.FiveNumberSummaryType
        Dim Category As String
        Dim SampleIndex As Integer
        Dim GroupIndex As Integer
        ''' <summary>
        ''' Values is a reference field, so copying a SampleSummary does not copy the numbers it
        ''' holds.
        ''' </summary>
        Dim Values() As Double
        Dim Flags As Integer
    End Structure
    Public Structure SampleFileInfo
        Dim SourceName As String
        Dim FileType As ArrayFormats.MAFileType
        Dim FileBase As String
        Dim FileExtension As String
        Dim FilePath As String
        Dim SampleIndex As Integer
        Dim GroupIndex As Integer
        Dim Summary As LegendStructures.FiveNumberSummaryType
        Dim Flags As Integer
    End Structure
    Public Structure SampleDateRecord
        Dim FileType As ArrayFormats.MAFileType
        Dim FileBase As String
        ''' <summary>
        ''' An unset CreatedAt holds the minimum Date value, not Nothing, so a missing date cannot
        ''' be told apart from that value.
        ''' </summary>
        Dim CreatedAt As Date
        Dim FileExtension As String
        Dim GroupIndex As Integer
        Dim Summary As LegendStructures.FiveNumberSummaryType
    End Structure
    ''' <summary>
    ''' Both Factors.FactorType fields and Grouping are copied by value only if FactorType is itself
    ''' a structure. Its own array fields would still be shared.
    ''' </summary>
    Public Structure ChipFilterRecord
        Dim CdfType As ArrayFormats.AffyCDFType
        Dim CdfFileName As String
        Dim CdfFileBase As String
        Dim PrimaryFactor As Factors.FactorType
        Dim Barcode As String
        Dim SecondaryFactor As Factors.FactorType
        Dim ChannelCount As Integer
        Dim ArrayType As String
        Dim ChipNumber As Integer
        Dim LabelName As String
        Dim OutputPrefix As String
        Dim MeanValue As Double
        Dim StdDev As Double
        Dim Delimiter As String
        Dim Grouping As Factors.FactorType
        Dim UseNormalization As Integer
        Dim HasHeader As Integer
        Dim Count As Integer
        Dim Verbose As Integer
        Dim Threshold As Double
        Dim Width As Integer
        Dim GroupId As Integer
        Dim Order As Integer
        Dim Depth As Integer
        Dim Phase As Integer
        Dim ReportText As String
        Dim Footer As String
        Dim Labels() As String
        Dim Priority As Integer
        Dim InputPath As String
        Dim ExtraPaths() As String
    End Structure
End Module
End Namespace
