' Defines the numeric codes that name choices, plot layers, form kinds, procedures and statistics,
' one Enum per kind of choice, gathered in a single Module. No underlying type is given, so every
' enum here is Integer, and a member with no explicit value takes the previous value plus one,
' starting from 0. Many enums give two or more names to one value, so turning a stored number back
' into text yields only one of those names. An enum whose first member is 1 leaves 0, the value of
' any unassigned variable of that type, without a name. Several enums reuse a member name with a
' different number, so values have to be mapped by name, not copied from one type to another.
Namespace ZENDEZO
''' <summary>
''' Types declared in a Module are reached by their own name wherever ZENDEZO is in scope, with no
''' Enums prefix.
''' </summary>
Partial Public Module Enums
#Region "App"
    ''' <summary>
    ''' Yes is 1 and No is 0, so CInt gives a flag that works in arithmetic, and a variable never
    ''' assigned reads as No.
    ''' </summary>
    Enum _YesNo
        Yes = 1
        No = 0
    End Enum
    ''' <summary>
    ''' The five sub-types run 0 to 4 in declaration order, so Means is also the value a fresh
    ''' _ForestSubType variable holds.
    ''' </summary>
    Enum _ForestSubType
        Means = 0
        HazardRatios = 1
        PropsOR = 2
        PropsRR = 3
        PropsRD = 4
    End Enum
    ''' <summary>
    ''' The value is the section count minus one: One is 0 and Two is 1, so adding 1 to a stored
    ''' value gives the number of sections.
    ''' </summary>
    Enum _NumSections
        One = 0
        Two = 1
    End Enum
    ''' <summary>
    ''' Numbering starts at 1, so the default value 0 matches no button; Spreadsheet through StdDev
    ''' run 1 to 6 in declaration order.
    ''' </summary>
    Enum _ToolButton
        Spreadsheet = 1
        ChiSquare = 2
        OddsRatio = 3
        Survival = 4
        SDMeans = 5
        StdDev = 6
    End Enum
    ''' <summary>
    ''' Histogram is 0, so an unassigned _WhoOpenedMe reads as Histogram rather than as an unknown
    ''' opener.
    ''' </summary>
    Enum _WhoOpenedMe
        Histogram = 0
        Scatterplot = 1
    End Enum

#End Region

#Region "Prism"
    ''' <summary>
    ''' Values start at 1, leaving 0 unnamed; the two title kinds take 1 and 2 and the two
    ''' vertical-axis kinds take 3 and 4.
    ''' </summary>
    Enum _LabType
        GLab = 1 'Graph Table Title List
        TLab = 2 'Table Title

        VLab = 3 'Vertical Axis Labels (Gridded)
        SLab = 4 'Vertical Axis Labels (Scatter Plot)
    End Enum

    ''' <summary>
    ''' The numbers carry both choices: an even value is a vertical set and an odd one horizontal,
    ''' and value \ 2 is 0 for a major set and 1 for a minor one; for example HortMinor = 3 gives 3
    ''' Mod 2 = 1 (horizontal) and 3 \ 2 = 1 (minor).
    ''' </summary>
    Enum _TickSet
        VertMajor = 0 'Major Tick set for Vertical Axis
        HortMajor = 1 'Major Tick set for the Horizontal Axis
        VertMinor = 2 'Minor Tick set for Vertical Axis
        HortMinor = 3 'Minor Tick set for the Horizontal Axis
    End Enum
    ''' <summary>
    ''' Each of the _SP enums below reserves 0 for a Zeroplacevalue member, so real entries start at
    ''' 1 and an unassigned variable never matches a vertical-axis setting; the same number means
    ''' different things across them, 1 being VAxisLabel in _SPLabelText, _SPInclude and
    ''' _SPTextFormat but VAxisMin in _SPNumText.
    ''' </summary>
    Enum _SPLine
        Zeroplacevalue = 0
        VAxis = 1
    End Enum
    Enum _SPLabelText
        Zeroplacevalue = 0
        VAxisLabel = 1
    End Enum
    Enum _SPNumText
        Zeroplacevalue = 0
        VAxisMin = 1
        VAxisMax = 2
    End Enum
    Enum _SPInclude
        Zeroplacevalue = 0
        VAxisLabel = 1
        VAxisLine = 2
        VAxisLog = 3
    End Enum
    ''' <summary>
    ''' _SPDropDown runs further than the other _SP enums, to 4, with the two label settings at 1
    ''' and 2 and the line position and log base at 3 and 4.
    ''' </summary>
    Enum _SPDropDown
        Zeroplacevalue = 0
        VAxisLabelPosition = 1
        VAxisLabelRotation = 2
        VAxisLinePosition = 3
        VAxisLogBase = 4
    End Enum
    Enum _SPTextFormat
        Zeroplacevalue = 0
        VAxisLabel = 1
    End Enum
#End Region

#Region "Infrastructure"

    ''' <summary>
    ''' Error codes are negative and ordinary contents are zero or positive, so one test for a value
    ''' below 0 catches all three errors, and NotSet at 0 is what an unassigned variable holds.
    ''' </summary>
    Enum _TableContents  'For internal processing
        [Error] = -100
        ErrorNoRow = -101
        ErrorG1G2Table = -102
        NotSet = 0
        Data = 1
        Stats = 2
        G1 = 3
        G2 = 4
        ''' <summary>
        ''' DataAndStats is 5, not the bitwise union of Data (1) and Stats (2); that union is 3,
        ''' which is G1, so combining members with Or gives the wrong member.
        ''' </summary>
        DataAndStats = 5
    End Enum
#End Region

#Region "Added Due To Resetting Procedures"

    ''' <summary>
    ''' Ignore is -1 and the placements run 0 to 4, the same numbers _ItemLoc gives NotUsed, Auto,
    ''' Row, Column, SubRow and Table, so casting a value from one enum to the other keeps the same
    ''' placement name, with Ignore pairing with NotUsed.
    ''' </summary>
    Enum ItemLocationType
        Ignore = -1
        Auto = 0 '3 Auto position, depends on number or items per row 
        Row = 1 '4 Across ==> No matter what adjust one line
        Column = 2 '10 Vertical ==> keep stop trying to squeeze others in 
        SubRow = 3 '11 Usually 

        Table = 4 ''14 Creates a seperate invisible table for the cell, depending
        'Item placement, 2 or more cells into adjacent cells, Auto is passed as a 
        'parameter on the next row and then the subsequent item will be placed accordingly
    End Enum
    ''' <summary>
    ''' No values are given, so Min is 0 and Max is 1, and an unassigned variable reads as Min.
    ''' </summary>
    Enum _MinOrMax
        Min
        Max
    End Enum
    ''' <summary>
    ''' Vertical is 0 and Horizontal takes 1 implicitly; _AxisDirection uses the same pair, while
    ''' _LineDirection puts Horizontal at 0 and Vertical at 1.
    ''' </summary>
    Enum _VertHort
        Vertical = 0
        Horizontal
    End Enum
    ''' <summary>
    ''' Up, Down, First and Last take 0 to 3 in declaration order, so an unassigned variable reads
    ''' as Up.
    ''' </summary>
    Enum _UpDown
        Up
        Down
        First
        Last
    End Enum
    ''' <summary>
    ''' None is 0, so a variable never given an overlay setting reads as None; the four overlay
    ''' modes follow as 1 to 4.
    ''' </summary>
    Enum _Overlay
        None
        MultipleY
        MultipleX
        SeriesPairedOverlay
        SeriesPairedNoOverlay
    End Enum
    ''' <summary>
    ''' _LblLoc has Outside at 2 while _LabelPosition below puts Outside at 0, so a value of one
    ''' cannot be cast into the other and keep its name.
    ''' </summary>
    Enum _LblLoc
        Auto
        Inside
        Outside
    End Enum
    Enum _LabelPosition
        Outside = 0
        Top = 1
        Bottom = 2
    End Enum

    ''' <summary>
    ''' Members run 1 to 5 with no zero member, so an unassigned value matches none of them.
    ''' </summary>
    Enum _VarIDTSLS
        Y = 1
        Inc = 2
        Xex = 3
        Ven = 4
        Xiv = 5
    End Enum
    ''' <summary>
    ''' Only Lower has an explicit value, so the rest count up one by one to EqOR = 21; inserting a
    ''' member anywhere before the end shifts every later value.
    ''' </summary>
    Enum _P2Sides
        Lower = 0
        Upper
        Two
        Equiv
        ''' <summary>
        ''' From here the Ni and Su blocks alternate lower and upper: within 4 to 15 an even value
        ''' is a lower bound and an odd one upper, with Diff, Ratio and OR each taking a pair, so
        ''' SuLowerRatio is 4 + 6 + 2 = 12.
        ''' </summary>
        NiLowerDiff
        NiUpperDiff
        NiLowerRatio
        NiUpperRatio
        NiLowerOR
        NiUpperOR
        SuLowerDiff
        SuUpperDiff
        SuLowerRatio
        SuUpperRatio
        SuLowerOR
        SuUpperOR
        ''' <summary>
        ''' The Ma and Eq blocks have no lower and upper split and take three values each in Diff,
        ''' Ratio, OR order: 16 to 18 and 19 to 21.
        ''' </summary>
        MaDiff
        MaRatio
        MaOR
        EqDiff
        EqRatio
        EqOR
    End Enum
    ''' <summary>
    ''' Custom, Base and Group take 0, 1 and 2 implicitly, the same numbers _FillType gives its
    ''' members of those names; SingleValue and MultiValue are second names for 1 and 2.
    ''' </summary>
    Enum _ValueType
        Custom
        Base
        Group
        ' ValueType 1 takes group 0's value for every group (PieChartDrawing).
        SingleValue = Base
        MultiValue = Group
    End Enum
    ''' <summary>
    ''' OrientationChoice and HighLowChoice both put H at 0, but the second member is V in one and L
    ''' in the other, so only the zero value lines up by letter.
    ''' </summary>
    Enum OrientationChoice
        H = 0
        V = 1
    End Enum
    Enum HighLowChoice
        H = 0
        L = 1
    End Enum
    ''' <summary>
    ''' The values behave as two bits: LeftTop is 1, RightBottom is 2 and Both is 3, which equals
    ''' LeftTop Or RightBottom, so (value And 1) &lt;&gt; 0 holds for LeftTop and Both; None is 0
    ''' with neither bit set.
    ''' </summary>
    Enum _Location
        None
        LeftTop
        RightBottom
        Both
    End Enum
    ''' <summary>
    ''' The brackets only escape the identifier; the member is still named One and is 0, with
    ''' Multiple at 1.
    ''' </summary>
    Enum _QCStageType
        [One]
        Multiple
    End Enum
    Enum _QCStagesSpecType
        Var
        Ranges
    End Enum
    ''' <summary>
    ''' Statistic codes start at 1, so 0 names none; Count, Missing, SD, SE and Min through P90 have
    ''' the same numbers as in _StatType, but Sum, Mean, Median, COV and COD do not (Mean is 4 here
    ''' and 3 there), so codes must be mapped by name between the two.
    ''' </summary>
    Enum _StatType11
        Count = 1
        Missing = 2
        Sum = 3
        Mean = 4
        SD = 5
        SE = 6
        LCL = 7
        UCL = 8
        Median = 9
        Min = 10
        Max = 11
        Range = 12
        IQR = 13
        P10 = 14
        P25 = 15
        P75 = 16
        P90 = 17
        Variance = 18
        MAD = 19
        MADM = 20
        COV = 21
        COD = 22
        Skewness = 23
        Kurtosis = 24
    End Enum
    ''' <summary>
    ''' A separate, shorter numbering: Mean is 2 here against 4 in _StatType11 and 3 in _StatType,
    ''' and Rate has no counterpart in either.
    ''' </summary>
    Enum _StatType4
        Count = 1
        Mean = 2
        Median = 3
        SD = 4
        Sum = 5
        Rate = 6
    End Enum
    Enum _TickParmsType
        Number
        Unit
    End Enum
    ''' <summary>
    ''' Sides run L, R, T, B for 0 to 3 with N at 4; AnnotationAnchor repeats these five names with
    ''' the same five values.
    ''' </summary>
    Enum AxisSide
        L = 0
        R = 1
        T = 2
        B = 3
        N = 4
    End Enum
    ''' <summary>
    ''' The four groupings take 0 to 3, and AnnotationAnchor gives VD, VH, RH and RD the same four
    ''' numbers in the same order.
    ''' </summary>
    Enum HeatMapGrouping
        VarDen = 0
        VarHeat = 1
        RowHeat = 2
        RowDen = 3

    End Enum
    Enum AnnotationAnchor
        L = 0
        R = 1
        T = 2
        B = 3
        N = 4
        ''' <summary>
        ''' VD to RD reuse 0 to 3, so VD equals L, VH equals R, RH equals T and RD equals B
        ''' numerically, and a stored anchor value alone cannot say which naming was meant.
        ''' </summary>
        VD = 0
        VH = 1
        RH = 2
        RD = 3
    End Enum
    ''' <summary>
    ''' Lb and Tk, Vr and Rw, and Dg and Hm are three two-way choices that each use 0 and 1, and Lf,
    ''' Rt, Tp, Bm use 0 to 3, so these short members overlap one another freely.
    ''' </summary>
    Enum LabelPlacement
        Lb = 0
        Tk = 1
        Vr = 0
        Rw = 1
        Dg = 0
        Hm = 1
        Lf = 0
        Rt = 1
        Tp = 2
        Bm = 3
        ''' <summary>
        ''' The numbered placements follow value = 30 + 10 x n + side, where n is the trailing digit
        ''' and side is 0 for Left, 1 Right, 2 Top and 3 Bottom as in Lf to Bm; Top2 is 30 + 20 + 2
        ''' = 52, and Bottom3 at 63 is the largest.
        ''' </summary>
        Left0 = 30
        Right0 = 31
        Top0 = 32
        Bottom0 = 33
        Left1 = 40
        Right1 = 41
        Top1 = 42
        Bottom1 = 43
        Left2 = 50
        Right2 = 51
        Top2 = 52
        Bottom2 = 53
        Left3 = 60
        Right3 = 61
        Top3 = 62
        Bottom3 = 63
    End Enum
    ''' <summary>
    ''' Each procedure member's value equals the number in its P prefix, for example P150_KapMeier =
    ''' 150, and declaration order does not matter, as P282_ClustHeatMap among the 400s shows; the
    ''' lowest procedure is 1, which keeps 0 free for the non-procedure names at the end.
    ''' </summary>
    Enum PanelKind
        P001_ANOVA_Balanced = 1
        P002_GLM = 2
        P003_LogLin = 3
        P004_MANOVA = 4
        P005_OneWay = 5
        P006_HCluster = 6
        P007_FCluster = 7
        P008_KCluster = 8
        P009_MCluster = 9
        P010_RCluster = 10
        P011_FunctionPlot = 11
        P012_TwoMeans = 12
        P013_CurveFitRPFM = 13
        P014_CurveFitRPSM = 14
        P015_NonLinReg = 15
        P016_TwoMeansFromSummary = 16
        P017_CurveFitRPF = 17
        P018_CurveFitRPS = 18
        P019_ScatPlotMatCF = 19
        P020_CurveFitSF = 20
        P021_PairedTTest = 21
        P023_DataScreening = 23
        P024_DescStat = 24
        P027_DOE2LD = 27
        P028_RSReg = 28
        P029_DOEFF = 29
        P030_DOERS = 30
        P031_DOESD = 31
        P032_DOET = 32
        P033_DOE2L = 33
        P034_ARIMA = 34
        P035_AutoCorr = 35
        P036_AutoARMA = 36
        P037_CrossCorr = 37
        P038_TSDecomp = 38
        P039_TSESH = 39
        P040_TSEST = 40
        P041_TSESTS = 41
        P042_TSSA = 42
        P043_TSARMA = 43
        P044_CanCorr = 44
        P045_CA = 45
        P046_Discrim = 46
        P047_ECov = 47
        P048_Factor = 48
        P049_ITEM = 49
        P050_IRT = 50
        P051_TTest1New = 51
        P052_MDS = 52
        P053_PCA = 53
        P054_APReg = 54
        P057_PropOne = 57
        P058_VarSel = 58
        P061_SWReg = 61
        P063_ParetoCharts = 63
        P070_MHTest = 70
        P072_ProbCalc = 72
        P074_BoxPlot = 74
        P075_ContourPlot = 75
        P076_DotPlot = 76
        P078_Histogram = 78
        P079_PctPlot = 79
        P081_ScatPlot = 81
        P082_DensityPlot = 82
        P083_Probit = 83
        P084_LinProg = 84
        P085_RRStudy = 85
        P086_DOEDG = 86
        P087_BarChart = 87
        P088_ErrorBarCharts = 88
        P089_PieChart = 89
        P091_3DScatterPlot = 91
        P092_3DSurfacePlot = 92
        P093_DataReport = 93
        P096_AppraisalRatio = 96
        P097_RidgeReg = 97
        P098_PCReg = 98
        P099_DOELS = 99
        P100_GammaFit = 100
        P101_BetaFit = 101
        P102_WeibullFit = 102
        P103_WeibullReg = 103
        P104_DOEBIB = 104
        P105_DOEDO = 105
        P106_AUC = 106
        P107_ScatPlotMat = 107
        P108_RMANOVA = 108
        P109_BarChart2 = 109
        P110_BoxPlot2 = 110
        P111_ErrorBarCharts2 = 111
        P112_DotPlot2 = 112
        P113_PctPlot2 = 113
        P114_DensityPlot2 = 114
        P115_HistogramComp2 = 115
        P116_ComboCharts = 116
        P117_ComboCharts2 = 117
        P118_LineCharts = 118
        P119_LineCharts2 = 119
        P120_Mosaic = 120
        P121_LinsCCC = 121
        P136_Comparables = 136
        P137_SDE = 137
        P138_CSESE = 138
        P139_SPCT = 139
        P140_DataEntrySearchTool = 140
        P144_ORPE = 144
        P145_CrossOver = 145
        P147_CumInc = 147
        P150_KapMeier = 150
        P151_LifeTable = 151
        P152_MedReg = 152
        P153_LinReg_Old = 153
        P154_Hotell2 = 154
        P155_Hotell1 = 155
        P156_MultReg = 156
        P157_MultReg9 = 157
        P158_RobReg9 = 158
        P159_SubsetReg9 = 159
        P160_PoiReg9 = 160
        P161_LogReg9 = 161
        P162_CoxReg9 = 162
        P164_CrossTab2020 = 164
        P165_DescTables = 165
        P166_FreqTables = 166
        P171_Hybrid = 171
        P172_BinarySS = 172
        P173_Binary2IS = 173
        P174_BinaryPS = 174
        P175_BinaryCS = 175
        P176_HistogramComp = 176
        P177_CurveFitGen = 177
        P178_MetaPropOld = 178
        P179_MetaCProp = 179
        P180_MetaMeansOld = 180
        P181_MetaHazRat = 181
        P182_ROCCurve = 182
        P184_TimeCalc = 184
        P186_TolInt = 186
        P187_LevJenChart = 187
        P200_Macros = 200
        P201_MixedBetween = 201
        P202_MixedRepMeas = 202
        P203_MixedRanCoef = 203
        P260_Merge = 260
        P261_Circular = 261
        P262_NonDetects = 262
        P263_NonDetectsReg = 263
        P286_MultRegSC = 286
        P287_NCSim = 287
        P288_MIXEDMODEL1 = 288
        P297_DataMatchOptimal = 297
        P298_PropensityStrat = 298
        P299_DataMatchGreedy = 299
        P300_BoxCox = 300
        P301_BoxCox1Way = 301
        P302_BoxCoxLinReg = 302
        P303_PntBiserialCorr = 303
        P305_CochransQ = 305
        P306_MichaelisMenten = 306
        P307_BlandAltman = 307
        P308_DemingReg = 308
        P309_3DBarChart = 309
        P310_3DBarChart2 = 310
        P311_OutlierTest = 311
        P312_TTestPairedEq = 312
        P313_TTestPairedNI = 313
        P314_3DLineChart = 314
        P315_3DLineChart2 = 315
        P316_TwoMeansNI = 316
        P317_TwoMeansEq = 317
        P318_CycleReg = 318
        P319_StemLeaf = 319
        P320_StemLeafBB = 320
        P321_XbarRCharts = 321
        P322_XbarSCharts = 322
        P323_XbarCharts = 323
        P324_RCharts = 324
        P325_sCharts = 325
        P326_CusumCharts = 326
        P327_MACharts = 327
        P328_EWMACharts = 328
        P329_IMRCharts = 329
        P330_Capability = 330
        P331_NormalityTests = 331
        P332_PropTwo = 332
        P333_LagPlot = 333
        P334_RunsAnalysis = 334
        P335_PropTwoNI = 335
        P336_PropTwoSup = 336
        P337_PropTwo2S = 337
        P338_PropTwoEq = 338
        P339_PropCorr = 339
        P340_NormalProbPlot = 340
        P341_WeibullProbPlot = 341
        P342_UniformProbPlot = 342
        P343_ExponentialProbPlot = 343
        P344_GammaProbPlot = 344
        P345_ChiSquareProbPlot = 345
        P346_HalfNormalProbPlot = 346
        P347_LogNormalProbPlot = 347
        P348_ProbPlotComp = 348
        P349_PropCorrSu = 349
        P350_PropCorrEq = 350
        P351_PropCorrNI = 351
        P352_PChart = 352
        P353_NPChart = 353
        P354_CChart = 354
        P355_UChart = 355
        P356_RefInterval = 356
        P361_LP = 361
        P362_MILP = 362
        P363_QP = 363
        P364_Transportation = 364
        P365_Assignment = 365
        P366_MinSpanTree = 366
        P367_ShortestRoute = 367
        P368_MaxFlow = 368
        P369_MinCostFlow = 369
        P370_AppraisalRatios = 370
        P371_SalesComp = 371
        P372_HybridAppraisal = 372
        P373_MultRegAppraisal = 373
        P374_Correlation = 374
        P375_AcceptSamp = 375
        P376_OCCAcceptSamp = 376
        P377_ROCOne = 377
        P378_ROCTwo = 378
        P379_ROCTwoPaired = 379
        P380_Transshipment = 380
        P381_CondLogReg = 381
        P382_MultRegBasic = 382
        P383_NegBinReg = 383
        P384_GeoReg = 384
        P385_2SLS = 385
        P386_ZINB = 386
        P387_ScatPlotErrorRaw = 387
        P388_ScatPlotErrorSummary = 388
        P389_ZIP = 389
        P390_LogReg11 = 390
        P391_ErrorBarChartsSummary = 391
        P392_ErrorBarCharts2Summary = 392
        P393_DescTables = 393
        P394_FracPoly = 394
        P395_PBReg = 395
        P396_PBReg1 = 396
        P397_DescTablesDatabase = 397
        P398_CircCorr = 398
        P399_RefInt = 399
        ''' <summary>
        ''' Declared out of numeric order, yet its value still matches its prefix, since an explicit
        ''' value does not depend on where the member stands.
        ''' </summary>
        P282_ClustHeatMap = 282
        P410_TTestPairedSup = 410
        P411_TTest1NI = 411
        P412_TTest1Sup = 412
        P413_TTest1Eq = 413
        P414_TwoMeansSup = 414
        P415_CrossOverNI = 415
        P416_CrossOverSup = 416
        P417_CrossOverEq = 417
        P418_PropOneNI = 418
        P419_PropOneSup = 419
        P420_PropOneEq = 420
        P421_CoxRegNI = 421
        P422_CoxRegSup = 422
        P423_CoxRegEq = 423
        P424_ClusRanMeanDataSumm = 424
        P425_ClusRanProDataSumm = 425
        P426_ClusRanRateDataSumm = 426
        P427_GLMFF = 427
        P428_ANOVA1WReg = 428
        P429_ANCOVA = 429
        P430_ANCOVA2G = 430
        P431_CorrMat = 431

        'Group Sequential BLue- p501 - p598
        P500_GSTwoMeans = 500
        ''' <summary>
        ''' The group sequential members fill 500 to 536 together with the randomization and
        ''' sampling entries at 511 to 515 and the violin plots at 520 and 521, each again equal to
        ''' its prefix.
        ''' </summary>
        P501_GSTwoMeansT = 501
        P502_GSTwoProps = 502
        P503_GSTwoSurv = 503
        P504_GSTwoMeansNI = 504
        P505_GSTwoMeansSM = 505
        P506_GSTwoMeansTNI = 506
        P507_GSTwoMeansTSM = 507
        P508_GSTwoPropsNI = 508
        P509_GSTwoPropsSM = 509
        P510_GSTwoSurvNI = 510
        P511_RandomizationLists = 511
        P512_SimpleRandomSampling = 512
        P513_StratifiedRandomSampling = 513
        P514_SimpleRandomSamplingGroups = 514
        P515_StratifiedRandomSamplingGroups = 515
        P516_GSTwoSurvSM = 516
        P517_GSOneMeanZ = 517
        P518_GSOneMeanT = 518
        P519_GSOneMeanZNI = 519
        P520_ViolinPlot1 = 520
        P521_ViolinPlot2 = 521
        P522_GSOneMeanZSM = 522
        P523_GSOneMeanTNI = 523
        P524_GSOneMeanTSM = 524
        P525_GSOneProp = 525
        P526_GSOnePropNI = 526
        P527_GSOnePropSM = 527
        P528_GSTwoPoissons = 528
        P529_GSTwoPoissonsNI = 529
        P530_GSTwoPoissonsSM = 530
        P531_GSOnePoisson = 531
        P532_GSOnePoissonNI = 532
        P533_GSOnePoissonSM = 533
        P534_GSOneSurv = 534
        P535_GSOneSurvNI = 535
        P536_GSOneSurvSM = 536

        'Export to R
        P537_ExportToR = 537
        P538_CurveFitCDF = 538

        'Meta-Analysis of Proportions
        P539_MetaProp = 539
        'Linear Regression, P540 
        P540_LinReg = 540
        'Meta-Analysis of Means
        P541_MetaMeans = 541
        'Meta-Analysis of Standardized Means
        P542_MetaStdMeans = 542

        ''' <summary>Callers outside a procedure: ApplyGrouping treats any value above 0 as a procedure, so these are 0.</summary>
        Main = 0
        ''' <summary>
        ''' None, InputData, All and Rows are further names for the same 0 as Main, so comparing a
        ''' PanelKind with any of them is one and the same test.
        ''' </summary>
        None = 0
        InputData = 0
        All = 0
        Rows = 0
    End Enum

    '******************** DO NOT TOUCH BELOW ************************************************************************
    Enum _TableType
        'New Format Procedure Types:
        CombNoBys_1 = 0
        CombStatsRowBy_2 = 1
        CombStatsColBy_3 = 2
        SepStatsRowBy_4 = 3
        SepStatsColBy_5 = 4
        CombY2Bys_6 = 5
        CombStats2Bys_7 = 6
        SepStats2Bys_8 = 7
        List_9 = 8

        ''' <summary>
        ''' From T10 on, each value equals the number in the name, while the nine members above
        ''' carry a suffix one more than their value (CombNoBys_1 = 0, List_9 = 8), so 9 has no
        ''' name.
        ''' </summary>
        T10 = 10
        T11 = 11
        T12 = 12
        T13 = 13
        T14 = 14
        T15 = 15
        T16 = 16
        T17 = 17
        T18 = 18
        T19 = 19
        T20 = 20
        T21 = 21
        T22 = 22
        T23 = 23
        T24 = 24
        T25 = 25
        T26 = 26
        T27 = 27
        T28 = 28
        T29 = 29
        T30 = 30
        T31 = 31
        T32 = 32
        T33 = 33
    End Enum

    'Old Table Types:
    Enum _TableTypeOld
        ''' <summary>
        ''' Old suffixes equal their values (CombNoBys_0 = 0 to List_6 = 6), unlike _TableType,
        ''' where the suffix is one more; the same layout names also sit at different numbers,
        ''' CombY2Bys being 3 here and 5 in _TableType.
        ''' </summary>
        CombNoBys_0 = 0
        CombStatsOneBy_1 = 1
        SepStatsOneBy_2 = 2
        CombY2Bys_3 = 3
        CombStats2Bys_4 = 4
        SepStats2Bys_5 = 5
        List_6 = 6
    End Enum

    ''' <summary>
    ''' Every value is one less than the number after T, so T2 = 1, T4 = 3 and T33 = 32, and 2 has
    ''' no name; the same T names carry other numbers in _TableType, where T10 is 10 while here it
    ''' is 9.
    ''' </summary>
    Enum _DTType
        T1 = 0 'CombNoBys
        T2 = 1 'CombStatsRowBy
        'ListRowBy= 2 - not an option
        T4 = 3 'SepStatsRowBy  
        T5 = 4 'CombStatsColBy
        'ListColBy = 5 not an option
        T6 = 5 ' OldCombY2By
        T7 = 6
        T8 = 7
        T9 = 8
        T10 = 9
        T11 = 10
        T12 = 11
        T13 = 12
        T14 = 13
        T15 = 14
        T16 = 15


        T17 = 16
        T18 = 17
        T19 = 18
        T20 = 19
        T21 = 20
        T22 = 21
        T23 = 22
        T24 = 23
        T25 = 24
        'Unmodifiable Tables Below
        T30 = 29
        ''' <summary>
        ''' T30 and T33 sit at 29 and 32, so 25 to 28, 30 and 31 have no name.
        ''' </summary>
        T33 = 32
    End Enum

    ''' <summary>
    ''' Rows is 1 here but 2 in PanelSplit below, and neither enum names 0, so an unassigned
    ''' variable of either type matches no member.
    ''' </summary>
    Enum DropDownSource
        Rows = 1
        Vars = 2
    End Enum
    Enum PanelSplit
        Cols = 1
        Rows = 2
    End Enum
    ''' <summary>
    ''' The first four layouts start with a left or right letter and the last four with a top or
    ''' bottom letter, so value \ 4 tells which kind of side the first letter names; within each
    ''' half the second letter alternates, so TR is 4 + 1 = 5.
    ''' </summary>
    Enum _DDLayout

        LT = 0
        LB = 1
        RT = 2
        RB = 3

        TL = 4
        TR = 5
        BL = 6
        BR = 7
    End Enum


    ''' <summary>
    ''' X is 0 and Y is 1, the same numbers _Axis gives its X and Y.
    ''' </summary>
    Enum CoordinateAxis
        X = 0
        Y = 1
    End Enum

    ''' <summary>
    ''' These are Integer, and a hex literal with the top bit set is read as a negative Integer, so
    ''' every colour here is negative; White = -1 has the same bits as &amp;HFFFFFFFF, and the top
    ''' byte of every other member is FF.
    ''' </summary>
    Enum _Color
        White = -1

        'Brighter
        LightRed = &HFFFFB1B1
        LightOrange = &HFFFFD9B1
        LightYellow = &HFFFFFEB1
        LightGreen = &HFFBAFFB1
        LightCyan = &HFFB1FAFF
        LightBlue = &HFFB8B1FF
        LightPurple = &HFFE1B1FF
        LightPink = &HFFFFB1F3
        LightLavender = &HFFFFB1D6

        Gray = &HFF7F7F7F

        'Bright
        Red = &HFFFE0000
        Orange = &HFFFE8300
        Yellow = &HFFFEFB00
        Green = &HFF1EFE00
        Cyan = &HFF00EFFE
        Blue = &HFF1800FE
        Purple = &HFF9B00FE
        Pink = &HFFFE00D7
        Lavender = &HFFFE0078
        Black = &HFF000000

        'Mild
        DarkRed = &HFF8C0000
        DarkOrange = &HFF8C4800
        DarkYellow = &HFFB4B200
        DarkGreen = &HFF108C00
        DarkCyan = &HFF00848C
        DarkBlue = &HFF0D008C
        DarkPurple = &HFF56008C
        DarkPink = &HFF8C0077
        DarkLavender = &HFF8C0042

        Gray1 = &HFFCCCCCC
        Gray2 = &HFF999999
        Gray3 = &HFF666666
        Gray4 = &HFF333333


        Gray1a = &HFFBFBFBF
        ''' <summary>
        ''' Gray2a and Gray3b share &amp;HFF808080, so converting that value back to a name gives
        ''' only one of the two.
        ''' </summary>
        Gray2a = &HFF808080
        Gray3a = &HFF404040

        Gray1b = &HFFD5D5D5
        Gray2b = &HFFAAAAAA
        Gray3b = &HFF808080
        Gray4b = &HFF555555
        Gray5b = &HFF2B2B2B

    End Enum
    Enum _BarOrDot
        Bar = 0
        Dot = 1
    End Enum
    ''' <summary>
    ''' Solid, Dot and DashDot have the same numbers as in _PatternChoice (1, 11 and 4), but Dash is
    ''' 12 here and 7 there, and DashDotDot's 9 is the value _PatternChoice calls DashDot2.
    ''' </summary>
    Enum _3DPatternChoice
        Solid = 1
        Dot = 11
        Dash = 12
        DashDot = 4
        DashDotDot = 9
    End Enum
    Enum _3DLabelPosition
        Automatic = 0
        Above = 1
        Center = 2
        Below = 3
    End Enum

    Enum _Justification
        Left = 0
        Center = 1
        Right = 2
    End Enum

    Enum _PenCaps
        Start = 0
        Finish = 1
    End Enum
    ''' <summary>
    ''' Explicit values run 0 to 15 but skip 11, so ConBand is 12 and a value of 11 matches no line
    ''' source.
    ''' </summary>
    Enum _LineSource
        LineRegYX = 0 '0)Production of the value
        Residuals = 1
        CLMean = 2
        PLInd = 3
        Spline = 4
        LOESS = 5
        Polynomial = 6
        MedSmooth = 7
        Connect = 8 '8)Connecting points on the line
        VMean = 9
        HMean = 10 '10
        ConBand = 12
        LinRegXY = 13
        ProbEllipse = 14
        OrthReg = 15
    End Enum

    ''' <summary>
    ''' Values start at 1, so 0 names no mode and an unassigned variable matches none.
    ''' </summary>
    Enum _CLMode ' OutHor, OutIndHor, OutCLVert, OutCL2Vert
        Individual = 1 'OutIndHor
        Mean = 2 'OutCLVert
        Band = 3 'OutCBVert
        TwoSD = 4 'OutCL2Vert
    End Enum


    Enum _BorderGroupType
        UseGroups = 0
        IgnoreGroups = 1
    End Enum

    Enum _BorderPlotPosition
        LeftOrTop = 0
        RightOrBottom = 1
    End Enum

#Region "FactorsSDE--currently the only proc that uses this function"

    ''' <summary>
    ''' Same numbers as _YesNo: Yes is 1 and No is 0.
    ''' </summary>
    Enum _FactorUsed
        Yes = 1
        No = 0
    End Enum
#End Region


    Enum _LineFormat
        GroupLine = 0
        AxisLine = 1
    End Enum
    ''' <summary>
    ''' Solid is 0 and the predefined patterns run 1 to 7, with Custom last at 8 as the only member
    ''' above 7.
    ''' </summary>
    Enum _LinePatterns
        Solid = 0
        Dot = 1
        Dash_Short = 2
        Dash_Long = 3
        Dash_Dot = 4
        Dash_Dot3 = 5
        Dash2_Dot2 = 6
        Dash2_Dot = 7
        Custom = 8
    End Enum
    ''' <summary>
    ''' None is 0, so an unassigned symbol type reads as None; the four symbol kinds take 1 to 4.
    ''' </summary>
    Enum _SymbolTypes
        None = 0
        Dot = 1
        Lines = 2
        Shape = 3
        Text = 4
    End Enum
    ''' <summary>
    ''' PictureBox is 0 and the three drop-down buttons take 1 to 3, matching the digit in their
    ''' names.
    ''' </summary>
    Enum _SymbolObject
        PictureBox = 0
        DropDownButton1 = 1
        DropDownButton2 = 2
        DropDownButton3 = 3

    End Enum
    ''' <summary>
    ''' Shape codes are all negative: the built-in shapes fill -1 to -38 without gaps and the two
    ''' text codes sit far below at -999 and -1000, so zero or any positive value matches no member.
    ''' </summary>
    Enum _SymbolShapes
        Blank = -1
        'Regular Symbols
        Dot = -2
        Circle = -3
        Square = -4
        Diamond = -5
        'Triangles
        TriangleUp = -6
        TriangleLeft = -7
        TriangleDown = -8
        TriangleRight = -9

        'Pentagons
        PentagonUp = -10
        PentagonDown = -11

        'Hexagons
        Hexagon1 = -12
        Hexagon2 = -13
        'Octagons
        Octagon1 = -14
        Octagon2 = -15

        'Stars
        SquareStar = -16
        PentagonStar = -17

        'Regular Symbol Text
        Text = -999
        TextNotCentered = -1000

        'Line Symbols
        LineAcross = -18
        LineUp = -19
        LineSlantUp = -20
        LineSlantDown = -21
        ThreeLines = -22

        'Line Text
        Plus = -23
        Cross = -24
        Asterisk = -25

        ArrowLeft = -26
        ArrowRight = -27
        ArrowUp = -28
        ArrowDown = -29

        ArrowSlantLeftUp = -30
        ArrowSlantRightUp = -31
        ArrowSlantLeftDown = -32
        ArrowSlantRightDown = -33

        ArrowAcross = -34

        ''' <summary>
        ''' These are second names for shapes above: NoSymbol and None equal Blank (-1), Circles and
        ''' CircleSymbol equal Circle (-3), and so on, so a stored value converts back to only one
        ''' of its names.
        ''' </summary>
        NoSymbol = Blank
        None = Blank
        Circles = Circle
        CircleSymbol = Circle
        Squares = Square
        Diamonds = Diamond
        Triangles = TriangleUp
        Stars = SquareStar
        ''' <summary>Shapes named only by their callers continue the built-in numbers downward.</summary>
        Auto = -35
        Untitled3 = -36
        XYPoint = -37
        Gcross = -38
    End Enum

    Enum _BrushTypes
        None = 0
        Solid = 1
        Gradient = 2
    End Enum
    Enum _Faces
        Center = 0
        AwayFromCenter = 1
    End Enum
    Enum _PathMult
        FillInside = 0
        FillOutside = 1
    End Enum
    ''' <summary>
    ''' Contrast codes run 0 to 14 in declaration order; CompFirst to CompFifth take 8 to 12, so the
    ''' ordinal ones are 8 plus position minus one, CompThird being 8 + 2 = 10, with CompLast after
    ''' them at 13.
    ''' </summary>
    Enum _ContrastCode
        Binary = 0
        Polynomial = 1
        CompRefValue = 2
        CompNext = 3
        CompAllNext = 4
        CompPrior = 5
        CompAllPrior = 6
        CompAve = 7
        CompFirst = 8
        CompSecond = 9
        CompThird = 10
        CompFourth = 11
        CompFifth = 12
        CompLast = 13
        AllPairs = 14
    End Enum
    Enum _QuadType
        Hessian = 0
        Quadratic = 1
    End Enum
    ''' <summary>
    ''' Values start at 1, so 0 names no method, and the members fall into two ranges, 1 to 17 and
    ''' 20 to 26, leaving 18 and 19 unnamed.
    ''' </summary>
    Enum _MC
        Duncans = 1
        NewmanKeuls = 2
        FishersLSD = 3
        TukeysHSD = 4
        Scheffes = 5
        BonControl = 6
        BonPairs = 7
        ''' <summary>
        ''' The PC_ members take 8 to 17 consecutively, PC_Standard first and the two custom entries
        ''' last.
        ''' </summary>
        PC_Standard = 8
        PC_Poly = 9
        PC_Linear = 10
        PC_Quad = 11
        PC_Cubic = 12
        PC_Quartic = 13
        PC_First = 14
        PC_Last = 15
        PC_Custom1 = 16
        PC_Custom2 = 17

        'Group 20 - 99 
        Dunnett1L = 20
        Dunnett2S = 21
        Dunnett1U = 22
        DunnettCI = 23
        HsuCI = 24
        TukeyKramerCI = 25
        DwassSteel = 26

    End Enum
    Enum _LogFormat
        Numbers = 0
        Powers = 1
    End Enum

#Region "Charting Enums"
    Enum _MagnitudeType
        Counts = 0
        Percents = 1
    End Enum


#End Region

#Region "Rose Chart"
    ''' <summary>
    ''' The seven data kinds take 0 to 6; Angle is 0, so an unassigned variable reads as Angle.
    ''' </summary>
    Enum _RoseDataType
        Angle = 0 '0 - 360 by degree
        Radian = 1 '0 - 2 PI by radian
        Axial = 2 '0 - 180 by degree
        Compass = 3 '0 - 360
        Time = 4
        Weekday = 5
        Month = 6
    End Enum

    ''' <summary>
    ''' Ignore = -1 lies below every drawing layer; Titles to Legend take 0 to 5 as in
    ''' _PieDrawOrder, and the rose-only layers continue from 6 to 15.
    ''' </summary>
    Enum _RoseDrawOrder
        Ignore = -1
        Titles = 0
        Symbols = 1 ' Note that "RawDataPoints" are displayed at this level;
        'not actually in the "DrawGrdSymbolsX()"
        ExtraLines = 2
        ExtraSymbols = 3
        Notes = 4
        Legend = 5

        'Unique to this plot type
        ReferenceCircle = 6
        RoseBins = 7
        MagnitudeCircles = 8
        RadialAxes = 9
        MagnitudeLabels = 10

        MeanLines = 11
        MeanSymbols = 12

        ReferenceCircleTickLabels = 13
        ReferenceCircleMajorTicks = 14
        ReferenceCircleMinorTicks = 15

    End Enum

    ''' <summary>
    ''' One is 1 and Multiple is 100, the same pair _ObjectNumType uses, and no member is 0.
    ''' </summary>
    Enum _GroupType
        [One] = 1
        [Multiple] = 100
    End Enum
    Enum _DTraceType
        Overlaid
        Ignored
    End Enum
    Enum _HistoPlotSubType
        Regular = 0
        XGridValues = 1
    End Enum

    ''' <summary>
    ''' No values are given, so Overlayed, Stacked and Ignored are 0, 1 and 2; _DTraceType makes
    ''' Overlaid 0 and Ignored 1, so Ignored differs by one between the two.
    ''' </summary>
    Enum _HistoType
        Overlayed
        Stacked
        Ignored
    End Enum
    Enum _RoseGroupDisplay
        SideBySide
        Stacked
        Overlaid
    End Enum
    Enum _RoseInteriorObjects
        None = 0
        RosePlot = 1
        CircularHistogram = 2
    End Enum

#End Region

    ''' <summary>
    ''' Ignore is -1 and Titles to YAxisTicks are 0 to 9 in each of _HistoDrawOrder,
    ''' _BoxPlotDrawOrder, _DendroDrawOrder, _DrawOrder, _ForestPlotDrawOrder, _GSDrawOrder,
    ''' _ParetoDrawOrder, _ProbPlotDrawOrder, _QCPlotDrawOrder and _ViolinPlotDrawOrder. Past 9 each
    ''' plot numbers its own layers: ExtraLines is 15 here, 18 in _BoxPlotDrawOrder and 44 in
    ''' _DrawOrder.
    ''' </summary>
    Enum _HistoDrawOrder
        Ignore = -1
        Titles = 0
        Labels = 1
        XAxisGrid = 2
        YAxisGrid = 3
        XAxisLine = 4
        XAxisLabels = 5
        XAxisTicks = 6
        YAxisLine = 7
        YAxisLabels = 8
        YAxisTicks = 9
        Histogram = 10
        DensityTrace = 11
        FrequencyPolygon = 12
        Normal = 13
        XMeans = 14
        ExtraLines = 15
        Notes = 16
        BorderPlots = 17
        Legend = 18
    End Enum
    Enum _BarStyle
        'Bars will actually be side by side, stacked or overlayed
        SideBySide = 0
        OverLay = 1
        Stack = 2
    End Enum
    Enum _ErrorBarType
        SD = 0      'Sample standard deviation
        SE = 1      'Standard error, standard error is equal to sd/sqrt(n)
        CI = 2      'Confidence interval with one-sample t-confidence limits

        Range = 3   'Minimum to maximum
        Percentiles = 4 'Percentiles
        UserNone = 5 'User-provided positive/negative error bar delta values
        UserDelta = 6 'User-provided positive/negative difference from mean values
        UserBounds = 7 'User-provided lower/upper error limits values
    End Enum

    ''' <summary>
    ''' Values are out of order, and each wide variant is its narrow one plus 10: Dot 11 to DotWide
    ''' 21, Dash 7 to DashWide 17.
    ''' </summary>
    Public Enum _PatternChoice
        Solid = 1
        Dot = 11
        DotWide = 21

        Dash = 7
        DashWide = 17
        DashDot = 4
        DashDot2 = 9

    End Enum
    ''' <summary>
    ''' After NoCap = 0 the caps form eight families of five sizes, Arrow1 to Circle in declaration
    ''' order, so value = 5 x family + size, with family 0 to 7 and size 1 to 5; Square_3 is 5 x 6 +
    ''' 3 = 33.
    ''' </summary>
    Enum _EndCaps
        NoCap = 0
        Arrow1_1 = 1
        Arrow1_2 = 2
        Arrow1_3 = 3
        Arrow1_4 = 4
        Arrow1_5 = 5
        Arrow2_1 = 6
        Arrow2_2 = 7
        Arrow2_3 = 8
        Arrow2_4 = 9
        Arrow2_5 = 10
        Arrow3_1 = 11
        Arrow3_2 = 12
        Arrow3_3 = 13
        Arrow3_4 = 14
        Arrow3_5 = 15

        SolidArrow_1 = 16
        SolidArrow_2 = 17
        SolidArrow_3 = 18
        SolidArrow_4 = 19
        SolidArrow_5 = 20
        LSolidArrow_1 = 21
        LSolidArrow_2 = 22
        LSolidArrow_3 = 23
        LSolidArrow_4 = 24
        LSolidArrow_5 = 25

        Line_1 = 26
        Line_2 = 27
        Line_3 = 28
        Line_4 = 29
        Line_5 = 30

        Square_1 = 31
        Square_2 = 32
        Square_3 = 33
        Square_4 = 34
        Square_5 = 35
        Circle_1 = 36
        Circle_2 = 37
        Circle_3 = 38
        Circle_4 = 39
        Circle_5 = 40
    End Enum
    ''' <summary>
    ''' Linear is 0 and the shapes after it take their corner count minus 2, so Triangle is 3 - 2 =
    ''' 1 and Octagon is 8 - 2 = 6, with Circle last at 7.
    ''' </summary>
    Enum _GradientTypes
        Linear = 0
        Triangle = 1
        Rectangle = 2
        Pentagon = 3
        Hexagon = 4
        Heptagon = 5
        Octagon = 6
        Circle = 7
    End Enum
    ''' <summary>
    ''' The three location enums below give no values, so the first member, Right, is 0 in each and
    ''' an unassigned variable reads as Right.
    ''' </summary>
    Enum _GradientLegendLocation
        Right
        Left
        Top
        Bottom
    End Enum
    Enum _GradientTitleLocation
        Right
        Left
    End Enum
    Enum _GradientLabelLocation
        Right
        Left
    End Enum
    Enum _GradientTitleOrientation
        Up
        Down
    End Enum
    Enum _GradientLabelType
        Number
        List
    End Enum
    Enum _GradientRangeType
        Auto
        DataMinToMax
        Custom
    End Enum


    ''' <summary>
    ''' Left, Right, Top and Bottom take 0 to 3, the same numbers as _Direction.
    ''' </summary>
    Enum _Dir
        Left = 0
        Right = 1
        Top = 2
        Bottom = 3
    End Enum
    #End Region

    #Region "Validated"
    ''' <summary>
    ''' Ascending is 0, so an unassigned sort order reads as Ascending.
    ''' </summary>
    Public Enum _SortOrder
        Ascending
        Descending
    End Enum
    ''' <summary>
    ''' Auto is 0, so a bin setting never chosen reads as Auto; Frequency and Interval follow as 1
    ''' and 2.
    ''' </summary>
    Enum _BinType
        Auto
        Frequency 'Integer
        Interval 'Real, Fixed or Floating
    End Enum
    ''' <summary>
    ''' Neither is 0 and Bottom and Top take 1 and 2; no member names both at once.
    ''' </summary>
    Enum _TopBottom
        Neither = 0
        Bottom = 1
        Top = 2
    End Enum
    ''' <summary>
    ''' Inside (1) and Outside (2) are distinct bits and Both (3) is their Or, while Center at 4 is
    ''' a third bit; in _Position1 and _TickmarkPosition Both is 2 and no such bit rule holds.
    ''' </summary>
    Enum _Position
        None = 0
        Inside = 1
        Outside = 2
        Both = 3
        Center = 4
    End Enum
    Enum _LabelPositionScatter
        Center = 0
        Above = 1
        Below = 2
        Left = 3
        Right = 4
    End Enum
    Enum _BarFillDirection
        Down = 0
        Up = 1
        Zero = 2
    End Enum
    Enum _Position1
        Inside = 0
        Outside = 1
        Both = 2

    End Enum
    ''' <summary>
    ''' Linkage codes run 1 to 8, so 0 matches none.
    ''' </summary>
    Enum _LinkType
        SingleLinkage = 1
        CompleteLinkage = 2
        SimpleAverage = 3
        GroupAverage = 4
        Median = 5
        Centroid = 6
        Ward = 7
        Flexible = 8
    End Enum
    Enum _Search
        Down = 0
        Up = 1
        Sensitivity = 2
        Specificity = 3
    End Enum
    ''' <summary>
    ''' _MajorType, _BinTickType and _BinSkipType share their opening values, Auto 0 and Count 1;
    ''' _BinTickType also repeats Interval 2 and List 3 before adding the bin-based choices at 4 and
    ''' 5.
    ''' </summary>
    Enum _MajorType
        Auto = 0
        Count = 1
        Interval = 2
        List = 3
    End Enum
    Enum _BinTickType
        Auto = 0
        Count = 1
        Interval = 2
        List = 3
        BinBoundaries = 4
        BinMidpoints = 5
    End Enum
    Enum _BinSkipType
        Auto = 0
        Count = 1
    End Enum

#Region "Reference Interval"
    Public Enum _NoInt
        Intercept = 0
        NoIntercept = 1
    End Enum
    ''' <summary>
    ''' The value 2 is unnamed, so Hyper is 3 and DBin 4; _P2TS below gives Z, C2 and Hyper the same
    ''' three numbers and stops there.
    ''' </summary>
    Public Enum _P2Dist 'Note TS stands for test statistic
        Z = 0
        C2 = 1
        Hyper = 3
        DBin = 4
    End Enum
    Enum _P2TS 'Note TS stands for test statistic
        Z = 0
        C2 = 1
        Hyper = 3
    End Enum
    Enum _P2Stat
        Diff = 0
        Ratio = 1
        OddsRatio = 2
    End Enum
    Enum _ModelClass
        Search = 0
        FracPoly = 1
        RatioPoly = 2
    End Enum
    Enum _RoutineSet
        General = 0
        SumOfFunction = 1
        RatioOfPolynomials = 2
        ReferenceInterval = 3
    End Enum
#End Region
    Enum _ShapeType
        Shapes
        Characters
        Alphabet
        Text
    End Enum
    ''' <summary>
    ''' Text is 0, so an axis with no scale chosen reads as Text; Linear and Log take 1 and 2.
    ''' </summary>
    Enum _AxisScale
        Text = 0
        Linear = 1
        Log = 2

    End Enum

    Enum _MajorUnitType
        Unscaled
        Scaled
    End Enum
    Enum _PolygonType
        StraightLines
        Curves
    End Enum
    Enum _DensityShape
        LeftUp = 0
        RightDown = 1
        Both = 2
        Alternate = 3
    End Enum

    ''' <summary>
    ''' Members are declared in groups, not in value order, and values run 1 to 178 with 43 to 54
    ''' unnamed. The difference methods hold the low numbers (CI_ 1 to 10, tests 11 to 22, lower and
    ''' upper tests 23 to 36, TestwM_ 37 to 42, Equiv_ 55 to 60), and the variants tagged R_ and OR_
    ''' sit from 61 upward.
    ''' </summary>
    Enum _Prop2Diff
        CI_ScoreW = 1
        CI_ScoreWCC = 2
        CI_ScoreFM = 3
        CI_ScoreMN = 4
        CI_ScoreSkewGN = 5
        CI_X2CCY = 6
        CI_X2P = 7
        CI_Exact = 8
        CI_QExact = 9
        CI_BS = 10

        ''' <summary>
        ''' Ratio intervals take 61 to 69 and odds-ratio intervals 70 to 79, nine and ten members
        ''' against ten for the difference intervals.
        ''' </summary>
        CI_R_ScoreFM = 61
        CI_R_ScoreMN = 62
        CI_R_ScoreSkewGN = 63
        CI_R_LogKatz = 64
        CI_R_LogWalt = 65
        CI_R_Fleiss = 66
        CI_R_Exact = 67
        CI_R_QExact = 68
        CI_R_BS = 69

        CI_OR_ScoreFM = 70
        CI_OR_ScoreMN = 71
        CI_OR_Fleiss = 72
        CI_OR_LogNoHalf = 73
        CI_OR_Log = 74
        CI_OR_MH = 75
        CI_OR_Simp = 76
        CI_OR_SimpHalf = 77
        CI_OR_Exact = 78
        CI_OR_BS = 79

        'Tests: ONE-tail, TWO-tail, 
        'NI: Non-Inferiority NI_L: Non-Inferiority lower NI_U: non-inferiority upper 
        'SU: superiority SU_L: lower, SU_U: upper 
        'EQ: EQUIVALENCE MA: Margin of all kinds, 
        'METRICS
        Test_Z = 11 'TEST SINGLE SIDED
        Test_ZCC = 12 'Z Pooled TS, Single Sided
        Test_X2 = 13 'X2 Pooled TS, Single Sided
        Test_X2CC = 14 'X2 Pooled TS, Yates - Continuity Correction, Single Sided
        Test_MH = 15 'Mantel - Haenszel, Single Sided
        Test_LR = 16 'Likelihood ratio, Single Sided
        Test_T01 = 17 'Larntz Test, Single Sided, t0.1
        Test_FE = 18 'Fishers Exact
        Test_CEF = 19 'Conditional - Fishers Exact
        Test_CEP = 20 'Conditional - Pearson's X2
        Test_CELR = 21 'Conditional - Likelihood ration
        Test_EB = 22 'Exact Boschloo
        ''' <summary>
        ''' The R_ and OR_ tests continue from 80: R_ at 80 and 81 and OR_ at 82 to 84, reusing
        ''' endings of the difference tests above.
        ''' </summary>
        Test_R_Z = 80
        Test_R_Exact = 81
        Test_OR_LnOR = 82
        Test_OR_MH = 83
        Test_OR_Exact = 84
        'SINGLE SIDED, made 2 parts lower and upper 
        'lower comarisons for NULL hyp of D <= 0, R <= 1,and OR <= 1, requires H < 1
        'upper comarisons for NULL hyp of D >= 0, R >= 1,and OR >= 1, requires H > 1
        TestL_Z = 23 'lower, single sided
        ''' <summary>
        ''' The lower one-sided difference tests take 23 to 29 and the upper ones 30 to 36, so each
        ''' TestU_ member is its TestL_ partner plus 7 (TestL_FE 27, TestU_FE 34); for the R_ and
        ''' OR_ variants the step is 5 (TestL_R_Z 85, TestU_R_Z 90).
        ''' </summary>
        TestL_ZCC = 24 'Z Pooled TS, single sided, lower
        TestL_MH = 25 'Mantel - Haenszel, single sided, lower
        TestL_T01 = 26 'Larntz Test, single sided, lower
        TestL_FE = 27 'Fishers Exact, single sided, lower
        TestL_CE = 28 'Conditional - Pearson's X2, single sided, lower
        TestL_EB = 29 'Exact Boschloo, single sided, lower
        TestL_R_Z = 85
        TestL_R_Exact = 86
        TestL_OR_LnOR = 87
        TestL_OR_MH = 88
        TestL_OR_Exact = 89
        TestU_Z = 30 'upper, single sided, upper
        TestU_ZCC = 31 'Z Pooled TS, single sided, upper
        TestU_MH = 32 'Mantel - Haenszel, single sided, upper
        TestU_T01 = 33 'Larntz Test, single sided, upper
        TestU_FE = 34 'Fishers Exact, single sided, upper
        TestU_CE = 35 'Conditional - Pearson's X2, single sided, upper
        TestU_EB = 36 'Exact Boschloo, single sided, upper
        TestU_R_Z = 90
        TestU_R_Exact = 91
        TestU_OR_LnOR = 92
        TestU_OR_MH = 93
        TestU_OR_Exact = 94
        'Score Methods, TWO TAILED CONFIDENCE LIMITS, focus on Fleiss, Make One and Make Two Tail Versions
        TestwM_ScoreFM = 37 'Fleiss/Miettinen, TWO TAILED CONFIDENCE LIMITS 
        TestwM_ScoreMN = 38 'Miettinen/Nurminen, TWO TAILED CONFIDENCE LIMITS 
        TestwM_ScoreGN = 39 'Gart/Nurminen, TWO TAILED CONFIDENCE LIMITS 
        TestwM_ExactFM = 40 'Exact, TWO TAILED CONFIDENCE LIMITS 
        TestwM_ExactMN = 41 'Exact, TWO TAILED CONFIDENCE LIMITS 
        TestwM_ExactGN = 42 'Exact, TWO TAILED CONFIDENCE LIMITS 
        ''' <summary>
        ''' The R_ score and exact variants take 105 to 110 and the OR_ ones 111 to 114; OR_ has no
        ''' GN variant, so that group holds four members, not six.
        ''' </summary>
        TestwM_R_ScoreFM = 105
        TestwM_R_ScoreMN = 106
        TestwM_R_ScoreGN = 107
        TestwM_R_ExactFM = 108
        TestwM_R_ExactMN = 109
        TestwM_R_ExactGN = 110
        TestwM_OR_ScoreFM = 111
        TestwM_OR_ScoreMN = 112
        TestwM_OR_ExactFM = 113
        TestwM_OR_ExactMN = 114
        'SUPERIORITY, Single Sided
        TestSupL_D_ScoreFM = 115 'HERE IS D_ScoreFM
        ''' <summary>
        ''' Each of the four blocks from here to 178 has 16 members in one order: six D_, six R_ and
        ''' four OR_ methods. A member's value is therefore its TestSupL_ partner plus 16 for
        ''' TestSupH_, plus 32 for TestNI_L_ and plus 48 for TestNI_H_; D_ScoreFM is 115, 131, 147
        ''' and 163.
        ''' </summary>
        TestSupL_D_ScoreMN = 116 'HERE IS D_ScoreMN
        TestSupL_D_ScoreGN = 117 'HERE IS D_ScoreGN
        TestSupL_D_ExactFM = 118 'HERE IS D_ExactFM
        TestSupL_D_ExactMN = 119 'HERE IS D_ExactMN
        TestSupL_D_ExactGN = 120 'HERE IS D_ExactGN
        TestSupL_R_ScoreFM = 121 'HERE IS R_ScoreFM
        TestSupL_R_ScoreMN = 122 'HERE IS R_ScoreMN
        TestSupL_R_ScoreGN = 123 'HERE IS R_ScoreGN
        TestSupL_R_ExactFM = 124 'HERE IS R_ExactFM
        TestSupL_R_ExactMN = 125 'HERE IS R_ExactMN
        TestSupL_R_ExactGN = 126 'HERE IS R_ExactGN
        TestSupL_OR_ScoreFM = 127 'HERE IS OR_ScoreFM
        TestSupL_OR_ScoreMN = 128 'HERE IS OR_ScoreMN
        TestSupL_OR_ExactFM = 129 'HERE IS OR_ExactFM
        TestSupL_OR_ExactMN = 130 'HERE IS OR_ExactMN
        TestSupH_D_ScoreFM = 131 'HERE IS D_ScoreFM
        TestSupH_D_ScoreMN = 132 'HERE IS D_ScoreMN
        TestSupH_D_ScoreGN = 133 'HERE IS D_ScoreGN
        TestSupH_D_ExactFM = 134 'HERE IS D_ExactFM
        TestSupH_D_ExactMN = 135 'HERE IS D_ExactMN
        TestSupH_D_ExactGN = 136 'HERE IS D_ExactGN
        TestSupH_R_ScoreFM = 137 'HERE IS R_ScoreFM
        TestSupH_R_ScoreMN = 138 'HERE IS R_ScoreMN
        TestSupH_R_ScoreGN = 139 'HERE IS R_ScoreGN
        TestSupH_R_ExactFM = 140 'HERE IS R_ExactFM
        TestSupH_R_ExactMN = 141 'HERE IS R_ExactMN
        TestSupH_R_ExactGN = 142 'HERE IS R_ExactGN
        TestSupH_OR_ScoreFM = 143 'HERE IS OR_ScoreFM
        TestSupH_OR_ScoreMN = 144 'HERE IS OR_ScoreMN
        TestSupH_OR_ExactFM = 145 'HERE IS OR_ExactFM
        TestSupH_OR_ExactMN = 146 'HERE IS OR_ExactMN
        'NON-INFERIORITY, TWO TAILED CONFIDENCE LIMITS
        TestNI_L_D_ScoreFM = 147 'HERE IS D_ScoreFM
        TestNI_L_D_ScoreMN = 148 'HERE IS D_ScoreMN
        TestNI_L_D_ScoreGN = 149 'HERE IS D_ScoreGN
        TestNI_L_D_ExactFM = 150 'HERE IS D_ExactFM
        TestNI_L_D_ExactMN = 151 'HERE IS D_ExactMN
        TestNI_L_D_ExactGN = 152 'HERE IS D_ExactGN
        TestNI_L_R_ScoreFM = 153 'HERE IS R_ScoreFM
        TestNI_L_R_ScoreMN = 154 'HERE IS R_ScoreMN
        TestNI_L_R_ScoreGN = 155 'HERE IS R_ScoreGN
        TestNI_L_R_ExactFM = 156 'HERE IS R_ExactFM
        TestNI_L_R_ExactMN = 157 'HERE IS R_ExactMN
        TestNI_L_R_ExactGN = 158 'HERE IS R_ExactGN
        TestNI_L_OR_ScoreFM = 159 'HERE IS OR_ScoreFM
        TestNI_L_OR_ScoreMN = 160 'HERE IS OR_ScoreMN
        TestNI_L_OR_ExactFM = 161 'HERE IS OR_ExactFM
        TestNI_L_OR_ExactMN = 162 'HERE IS OR_ExactMN
        TestNI_H_D_ScoreFM = 163 'HERE IS D_ScoreFM
        TestNI_H_D_ScoreMN = 164 'HERE IS D_ScoreMN
        TestNI_H_D_ScoreGN = 165 'HERE IS D_ScoreGN
        TestNI_H_D_ExactFM = 166 'HERE IS D_ExactFM
        TestNI_H_D_ExactMN = 167 'HERE IS D_ExactMN
        TestNI_H_D_ExactGN = 168 'HERE IS D_ExactGN
        TestNI_H_R_ScoreFM = 169 'HERE IS R_ScoreFM
        TestNI_H_R_ScoreMN = 170 'HERE IS R_ScoreMN
        TestNI_H_R_ScoreGN = 171 'HERE IS R_ScoreGN
        TestNI_H_R_ExactFM = 172 'HERE IS R_ExactFM
        TestNI_H_R_ExactMN = 173 'HERE IS R_ExactMN
        TestNI_H_R_ExactGN = 174 'HERE IS R_ExactGN
        TestNI_H_OR_ScoreFM = 175 'HERE IS OR_ScoreFM
        TestNI_H_OR_ScoreMN = 176 'HERE IS OR_ScoreMN
        TestNI_H_OR_ExactFM = 177 'HERE IS OR_ExactFM
        TestNI_H_OR_ExactMN = 178 'HERE IS OR_ExactMN
        'EQUIVALENCE, TWO TAILED CONFIDENCE LIMITS
        Equiv_ScoreFM = 55 'equiv Fleiss - Miettinen, TWO TAILED, TWO 1sided tests, 
        ''' <summary>
        ''' Equiv_ for the difference fills 55 to 60, and Equiv_R_ and Equiv_OR_ take 95 to 104,
        ''' again with no OR_ GN entries.
        ''' </summary>
        Equiv_ScoreMN = 56 'equiv Miettinen - Nurminen, TWO TAILED, TWO 1sided tests
        Equiv_ScoreGN = 57 'equiv Gart - Nurminen, TWO TAILED, TWO 1sided tests
        Equiv_ExactFM = 58 'equiv  FM, TWO TAILED, TWO 1sided tests, 
        Equiv_ExactMN = 59 'equiv  MN, TWO TAILED, TWO 1sided tests
        Equiv_ExactGN = 60 'equiv  GN, TWO TAILED, TWO 1sided tests
        Equiv_R_ScoreFM = 95
        Equiv_R_ScoreMN = 96
        Equiv_R_ScoreGN = 97
        Equiv_R_ExactFM = 98
        Equiv_R_ExactMN = 99
        Equiv_R_ExactGN = 100
        Equiv_OR_ScoreFM = 101
        Equiv_OR_ScoreMN = 102
        Equiv_OR_ExactFM = 103
        Equiv_OR_ExactMN = 104
    End Enum
    ''' <summary>
    ''' Offset is 1 and Size 2, so 0 matches neither.
    ''' </summary>
    Enum _ValuesFormType
        Offset = 1
        Size = 2
    End Enum

    'Error Bars
    Enum _EBarDirection
        ''' <summary>
        ''' No values are given, so Up to Auto are 0 to 3 and an unassigned direction reads as Up.
        ''' </summary>
        Up
        Down
        Both
        Auto
    End Enum

#Region "Pie Chart Stuff"

    ''' <summary>
    ''' Horizontal is 0 and Custom 2; _CustomLabelRotation keeps only WithSlice and Custom and
    ''' numbers them 0 and 1, so Custom differs between the two.
    ''' </summary>
    Enum _RotationType
        Horizontal = 0
        WithSlices = 1
        Custom = 2
    End Enum
    Enum _CustomLabelRotation
        WithSlice
        Custom
    End Enum
    ''' <summary>
    ''' Show_3D comes first and so is 0; an unassigned display reads as Show_3D.
    ''' </summary>
    Enum _Display
        Show_3D
        Show_2D
    End Enum
    Enum _CustomLabelType
        Label = 0
        Value = 1
        Percent = 2
    End Enum
#End Region

    ''' <summary>
    ''' The first six layers match _RoseDrawOrder's numbers except that 1 is Slices here; the legend
    ''' sub-layers continue at 6 to 8.
    ''' </summary>
    Enum _PieDrawOrder
        Ignore = -1
        Titles = 0
        Slices = 1
        ExtraLines = 2
        ExtraSymbols = 3
        Notes = 4
        Legend = 5


        LegendPieOut = 6
        LegendPieValues = 7
        LegendPiePercents = 8


    End Enum
    Enum _RoundType
        Round = 0
        Ceiling = 1
    End Enum

#End Region

#Region "Procedures and Graphics"
    ''' <summary>
    ''' Spending options run 0 to 7 with Custom last, so Custom is the only member above 6.
    ''' </summary>
    Enum _AlphaSpent
        Hwang = 0
        ObFlem = 1
        Pocock = 2
        AT = 3
        AT1p5 = 4
        AT2 = 5
        ATr = 6
        Custom = 7
    End Enum
    ''' <summary>
    ''' The order is the reverse of _AlternativeHypo: for the three shared names the value here is 3
    ''' minus the value there, so NotEqual is 3 - 0 = 3, LessThan 3 - 1 = 2 and GreaterThan 3 - 2 =
    ''' 1, and neither enum can be cast into the other directly.
    ''' </summary>
    Enum _AltHypo
        NotEqual = 3
        LessThan = 2
        GreaterThan = 1
    End Enum
    ''' <summary>
    ''' All at 3 has no counterpart in _AltHypo, where 3 means NotEqual.
    ''' </summary>
    Enum _AlternativeHypo
        NotEqual = 0
        LessThan = 1
        GreaterThan = 2
        All = 3
    End Enum
    ''' <summary>
    ''' Single counts take 0 to 2; each combination then has a 1 and a 2 variant at adjacent values,
    ''' for example AtRiskFailed1 5 and AtRiskFailed2 6, ending with AtRiskCensoredFailed2 at 10.
    ''' </summary>
    Enum _AtRiskTableContents
        AtRisk = 0
        Censored = 1
        Failed = 2
        AtRiskCensored1 = 3
        AtRiskCensored2 = 4
        AtRiskFailed1 = 5
        AtRiskFailed2 = 6
        CensoredFailed1 = 7
        CensoredFailed2 = 8
        AtRiskCensoredFailed1 = 9
        AtRiskCensoredFailed2 = 10
    End Enum
    Enum _AtRiskTableGroupLabelType
        Labels = 0
        LinesLabels = 1
        LinesSymbolsLabels = 2
        SymbolsLabels = 3
        SquaresLabels = 4
        Lines = 5
        LinesSymbols = 6
        Symbols = 7
        Squares = 8
    End Enum
    ''' <summary>
    ''' X, Y and Z take 0 to 2 and XAxis and YAxis repeat 0 and 1, so converting 1 back to a name
    ''' cannot tell Y, YAxis and YAxis2 apart.
    ''' </summary>
    Enum _Axis
        X = 0
        Y = 1
        Z = 2
        XAxis = X
        YAxis = Y
        ''' <summary>Pair 01 (axes 0 and 1) holds XAxis with YAxis2 and pair 23 holds XAxis2, as BarChart3DFrm's flags and its LogScale(Axis(0), Axis(1)) call number them.</summary>
        YAxis2 = 1
        ''' <summary>
        ''' XAxis2 at 3 is one above Z, so it does not collide with any of the three plain axes.
        ''' </summary>
        XAxis2 = 3
    End Enum
    ''' <summary>
    ''' Line (1) and RefNum (2) act as two bits and Both (3) is their Or; None is 0 with neither.
    ''' </summary>
    Enum _AxisComponents
        None = 0
        Line = 1
        RefNum = 2
        Both = 3
    End Enum
    Enum _AxisDirection
        Vertical = 0
        Horizontal = 1
    End Enum
    Enum _AxisType
        Numeric = 0
        Text = 1
    End Enum
    Enum _BlandBias
        Subject = 0
        Individual = 1
    End Enum
    Enum _BlandCI
        MOVER = 0
        Delta = 1
    End Enum
    ''' <summary>
    ''' Same three numbers as _GSLayout, 1 to 3, with no zero member.
    ''' </summary>
    Enum _BlandLayout
        OneXandY = 1
        ManyXandY = 2
        ManyRowsPerSubject = 3
    End Enum
    Enum _BoundarySpec
        CalcFromSpendingFunction = 0
        EnterZs = 1
    End Enum
    ''' <summary>
    ''' Layers 0 to 21 are numbered as in _ViolinPlotDrawOrder except that 12 is DensityPlot here
    ''' and ViolinPlot there.
    ''' </summary>
    Enum _BoxPlotDrawOrder
        Ignore = -1
        Titles = 0
        Labels = 1
        XAxisGrid = 2
        YAxisGrid = 3
        XAxisLine = 4
        XAxisLabels = 5
        XAxisTicks = 6
        YAxisLine = 7
        YAxisLabels = 8
        YAxisTicks = 9
        PercentilePlot = 10
        BoxPlot = 11
        DensityPlot = 12
        DotPlot = 13
        ErrorBarPlot = 14
        Histogram = 15
        ConnectLines = 16
        ExtensionLines = 17
        ExtraLines = 18
        ExtraSymbols = 19
        Notes = 20
        Legend = 21
    End Enum
    ''' <summary>
    ''' Each member's suffix equals its value (List_1 = 1, List_40 = 40), and the suffix is what
    ''' tells apart repeated base names such as List, Combo and TextBoxSingleVar; 55, 76 and 87 to
    ''' 93 have no member.
    ''' </summary>
    Enum _ButtonType
        TextBoxVarsMultiLine_0 = 0
        List_1 = 1
        CheckBox_2 = 2
        TextBox_3 = 3
        Combo_4 = 4
        TextBoxSingleVar_5 = 5
        Label_6 = 6
        Spin_7 = 7
        OldTextBoxPlotStyles_8 = 8
        OldTextBoxPlotStyles_9 = 9
        OldTextBoxPlotStyles_10 = 10
        OldTextBoxPlotStyles_11 = 11
        OldTextBoxPlotStyles_12 = 12
        TextBoxSingleVar_13 = 13
        CheckBoxPicButton_14 = 14
        TextBox_15 = 15
        PicBoxSymbols_16 = 16
        ButtonTickRef_17 = 17
        PicBoxAxis_18 = 18
        PicBoxTickGrid_19 = 19
        PicBoxSingleColor_20 = 20
        CheckBoxPicButton_21 = 21
        OldButtonSaveStyle_22 = 22
        PicBoxLines_23 = 23
        ButtonTools_24 = 24
        RadioButton_25 = 25
        SubHeadingPanel_26 = 26
        LabelTitle_27 = 27
        VertSpacer_28 = 28
        CheckBoxButton_29 = 29
        TextBoxVarsMultiLine_30 = 30
        TextBoxSingleVar_31 = 31
        TextBoxDataBaseName_32 = 32
        TextBoxScroll_33 = 33
        PicBoxSingleColorNoButton_34 = 34
        PicBoxLines_35 = 35
        HeadingPanel_36 = 36
        OldShape_37 = 37
        CheckBoxPicBoxButton_38 = 38
        PicBoxButton_Blend_39 = 39
        List_40 = 40
        Combo_41 = 41
        List_42 = 42
        ComboVarSel_43 = 43
        ComboVarSel_44 = 44
        Combo_45 = 45
        ButtonScatterPlot_46 = 46
        ButtonHistogram_47 = 47
        ButtonSpreadSheet_48 = 48
        TextBoxSingleVarOutput_49 = 49
        ButtonScatterPlotGS_50 = 50
        Line_51 = 51
        ButtonScatterPlot3D_52 = 52
        ButtonSurfacePlot3D_53 = 53
        ButtonScatterPlotError_54 = 54
        Button3DBarChart1_56 = 56
        Button3DBarChart2_57 = 57
        ButtonDemingRegPlot_58 = 58
        ButtonBlandAltman_59 = 59
        ButtonProbPlot_60 = 60
        ButtonBoxPlot1_61 = 61
        ButtonBoxPlot2_62 = 62
        ButtonDensityPlot1_63 = 63
        ButtonDensityPlot2_64 = 64
        ButtonDotPlot1_65 = 65
        ButtonDotPlot2_66 = 66
        ButtonErrorBarPlot1_67 = 67
        ButtonErrorBarPlot2_68 = 68
        ButtonPercentilePlot1_69 = 69
        ButtonPercentilePlot2_70 = 70
        ButtonBarChart1_71 = 71
        ButtonBarChart2_72 = 72
        ButtonParetoChart_73 = 73
        ButtonGrpSeq_74 = 74
        ButtonDblDendro_75 = 75
        ButtonPieChart_77 = 77
        ButtonContourPlot_78 = 78
        ButtonLinePlot_79 = 79
        ButtonRosePlot_80 = 80
        ButtonHistogram1_81 = 81
        ButtonHistogram2_82 = 82
        ButtonDendrogram_83 = 83
        ButtonForestPlot_84 = 84
        ButtonQCPlot_85 = 85
        ButtonMosaicPlot_86 = 86
        ButtonCFPlot_94 = 94
        ButtonComboPlot1_95 = 95
        ButtonComboPlot2_96 = 96
        ButtonAction_97 = 97
        DateTimeBox_98 = 98
        TextBoxVarsMultiLineOutput_99 = 99
        SolveForList_100 = 100
        Spreadsheet_101 = 101
        CheckedListBox_102 = 102
        ButtonErrorBarMeansPlot1_103 = 103
        ButtonErrorBarMeansPlot2_104 = 104
        ButtonErrorBarDiffsPlot1_105 = 105
        ButtonErrorBarDiffsPlot2_106 = 106
        ButtonErrorBarDiffsPlot2G1_107 = 107
        ButtonViolinPlot1_108 = 108
        ButtonViolinPlot2_109 = 109
    End Enum
    Enum _CBActive
        FromCheckBox = 0
        FromActive = 1
    End Enum
    Enum _CFGroupType
        Combined = 0
        Individual = 1
    End Enum
    ''' <summary>
    ''' The number after F equals the value for every member: 0 to 48 run without gaps and the two
    ''' period fits sit apart at 100 and 101.
    ''' </summary>
    Enum _CFType
        F00_Custom = 0
        F01_Lin = 1
        F02_Quad = 2
        F03_Cubic = 3
        F04_PoRat1 = 4
        F05_PoRat2 = 5
        F06_PoRat3 = 6
        F07_PoRat4 = 7
        F08_Michaelis1 = 8
        F09_Reciprocal = 9
        F10_Bleasdale = 10
        F11_Farazdahi = 11
        F12_Holliday = 12
        F13_Exponential = 13
        F14_Monomolecular = 14
        F15_Logistic3 = 15
        F16_Logistic4 = 16
        F17_Gompertz1 = 17
        F18_Weibull = 18
        F19_Morgan = 19
        F20_Richards = 20
        F21_Log = 21
        F22_Power = 22
        F23_PowerPower = 23
        F24_Sum2Expos = 24
        F25_Expo1 = 25
        F26_Expo2 = 26
        F27_Normal = 27
        F28_LogNormal = 28
        F29_Exponential = 29
        F30_Michaelis2 = 30
        F31_Michaelis3 = 31
        F32_LinLin = 32
        F33_LinQuad = 33
        F34_QuadLin = 34
        F35_QuadQuad = 35
        F36_LinLinLin = 36
        F37_Gompertz2 = 37
        F38_Hill = 38
        F39_Sum3Expos = 39
        F40_BetaCDF = 40
        F41_GammaCDF = 41
        F42_LogisticCDF = 42
        F43_LogNormalCDF = 43
        F44_NormalCDF = 44
        F45_StudentTCDF = 45
        F46_TriangleCDF = 46
        F47_UniformCDF = 47
        F48_WeibullCDF = 48
        F100_Period = 100
        F101_PeriodTrend = 101
    End Enum
    Enum _CILimitType
        TwoSided = 0
        Upper = 1
        Lower = 2
    End Enum
    Enum _CIOneProp
        Exact = 0
        Wilson = 1
        SimpleZ = 2
        SimpleZCC = 3
    End Enum
    Enum _CIPropOR
        LogZ = 0
        LogHalf = 1
        FleissIter = 2
    End Enum
    Enum _CIPropRatio
        FMScore = 0
        MNScore = 1
        GNScore = 2
        Katz = 3
        Log = 4
    End Enum
    ''' <summary>
    ''' Missing is 0, so an unassigned cell type reads as Missing; Number, Text and DateValue follow
    ''' as 1 to 3.
    ''' </summary>
    Enum _CellType
        Missing = 0
        Number = 1
        Text = 2
        DateValue = 3
    End Enum
    Enum _CenterType
        Mean = 0
        Median = 1
    End Enum
    Enum _ColorSource
        Custom = 0
        Symbol = 1
    End Enum
    Enum _ConnOrder
        Row = 0
        LeftRight = 1
        BottomTop = 2
    End Enum
    Enum _ContourSubType
        Plot = 0
        RSRegression = 1
    End Enum
    ''' <summary>
    ''' The suffix equals the value again, from DDList_0 to PlotButton_23, and 8 is unnamed between
    ''' ISpin_7 and ReferenceBox_9.
    ''' </summary>
    Enum _ControlType
        DDList_0 = 0
        DDCombo_1 = 1
        VarsTB_2 = 2
        Chkbox_3 = 3
        TextTB_4 = 4
        SVarsTB_5 = 5
        ALabel_6 = 6
        ISpin_7 = 7
        ReferenceBox_9 = 9
        Pic_10 = 10
        DownBtn_11 = 11
        Line1_12 = 12
        Shape1_13 = 13
        Varsbtn_14 = 14
        Vars1btn_15 = 15
        RadioButton_16 = 16
        VertSpacer_17 = 17
        Spreadsheet_18 = 18
        DateTime_19 = 19
        CheckedListbox_20 = 20
        SelectAllBtn_21 = 21
        ClearAllBtn_22 = 22
        PlotButton_23 = 23
    End Enum
    ''' <summary>
    ''' Line is declared first but is 1 and Curve is 0, so an unassigned curve type reads as Curve.
    ''' </summary>
    Enum _CurveType
        Line = 1
        Curve = 0
    End Enum
    Enum _DDWhichImages
        All = 0
        RecentOnly = 1
        SavedOnly = 2
        All_NoCustom = 3
        NoPattern = 4
        NoPattern_NoCustom = 5
    End Enum
    Enum _DDenSubType
        General = 0
        Blue_to_Red_neg1_to_1 = 1
        White_to_Red_0_to_1 = 2
    End Enum
    ''' <summary>
    ''' Raw 1 and Trans 2, the same numbers as _FuncType; 0 matches neither.
    ''' </summary>
    Enum _DataType
        Raw = 1
        Trans = 2
    End Enum
    ''' <summary>
    ''' Shares names with _NumFormatCategory but not numbers: Custom, None, CustomLabels and
    ''' DataFormat are 3 to 6 here and 5 to 8 there, so a category value must be mapped by name.
    ''' </summary>
    Enum _DateFormatCategory
        [Date] = 0
        Time = 1
        DateTime = 2
        Custom = 3
        None = 4
        CustomLabels = 5
        DataFormat = 6
    End Enum
    ''' <summary>
    ''' The same 0 to 9 layout as the other draw orders, with Row and Var axes in place of X and Y;
    ''' layers 10 to 15 line up with _DendroDrawOrder's, with Dendrograms at the 10 that it calls
    ''' Dendrogram.
    ''' </summary>
    Enum _DblDendroDrawOrder
        Ignore = -1
        Titles = 0
        Labels = 1
        RowAxisGrid = 2
        VarAxisGrid = 3
        RowAxisLine = 4
        RowAxisLabels = 5
        RowAxisTicks = 6
        VarAxisLine = 7
        VarAxisLabels = 8
        VarAxisTicks = 9
        Dendrograms = 10
        ExtensionLines = 11
        ExtraLines = 12
        ExtraSymbols = 13
        Notes = 14
        Legend = 15
    End Enum
    ''' <summary>
    ''' All is 0 and a fixed count of n places is n + 1, so Two is 3 and Ten is 11.
    ''' </summary>
    Enum _Decimals
        All = 0
        Zero = 1
        One = 2
        Two = 3
        Three = 4
        Four = 5
        Five = 6
        Six = 7
        Seven = 8
        Eight = 9
        Nine = 10
        Ten = 11
    End Enum
    ''' <summary>
    ''' Two automatic modes take 0 and 1, so here n places is n + 2: Two is 4, one more than in
    ''' _Decimals.
    ''' </summary>
    Enum _DecimalsNew
        Auto_Single = 0
        Auto_Double = 1
        Zero = 2
        One = 3
        Two = 4
        Three = 5
        Four = 6
        Five = 7
        Six = 8
        Seven = 9
        Eight = 10
        Nine = 11
        Ten = 12
    End Enum
    Enum _DendroDrawOrder
        Ignore = -1
        Titles = 0
        Labels = 1
        XAxisGrid = 2
        YAxisGrid = 3
        XAxisLine = 4
        XAxisLabels = 5
        XAxisTicks = 6
        YAxisLine = 7
        YAxisLabels = 8
        YAxisTicks = 9
        Dendrogram = 10
        ExtensionLines = 11
        ExtraLines = 12
        ExtraSymbols = 13
        Notes = 14
        Legend = 15
    End Enum
    Enum _Direction
        Left = 0
        Right = 1
        Top = 2
        Bottom = 3
    End Enum
    Enum _DistRegType
        Log10Normal = 1
        LogNormal = 2
        Normal = 3
        Exponential = 4
        ExtremeValue = 5
        LogLogistic = 6
        Logistic = 7
        Weibull = 8
    End Enum
    ''' <summary>
    ''' Declared alphabetically, not by value, yet every number from 0 to 26 is used exactly once,
    ''' so no two members share a value; a name with a trailing 0 has its own number apart from the
    ''' plain name, for example Beta0 8 and Beta 17.
    ''' </summary>
    Enum _DistType
        Beta0 = 8
        Beta = 17
        Binomial = 6
        BinomialMS = 26
        Cauchy = 5
        Constant = 1
        Exponential = 9
        F = 12
        Gamma0 = 10
        Gamma = 18
        Gumbel0 = 14
        Gumbel = 23
        Laplace0 = 24
        Laplace = 25
        Logistic0 = 15
        Logistic = 20
        Lognormal0 = 16
        Lognormal = 19
        Multinomial = 13
        Normal = 2
        Poisson = 7
        T = 11
        TukeyGH = 0
        Uniform0 = 3
        Uniform = 21
        Weibull0 = 4
        Weibull = 22
    End Enum
    ''' <summary>
    ''' None is 0 and the distributions take 1 to 8; the same distributions sit in _ProbPlotSubType
    ''' at this value plus 19 (Normal 1 to 20, LogNormal 8 to 27) and in PanelKind at plus 339
    ''' (P340_NormalProbPlot to P347_LogNormalProbPlot).
    ''' </summary>
    Enum _DistTypePP
        None = 0
        Normal = 1
        Weibull = 2
        Uniform = 3
        Expo = 4
        Gamma = 5
        ChiSquare = 6
        HalfNormal = 7
        LogNormal = 8
    End Enum
    Enum _DotStyle
        Jittered = 0
        Uniform = 1
        Line = 2
    End Enum
    ''' <summary>
    ''' Beyond the shared 0 to 9, the fills for the reference, regression and smoothing layers (10
    ''' to 20) come before their lines (21 to 43), for example RegFill 12 and RegLine 28.
    ''' </summary>
    Enum _DrawOrder
        Ignore = -1
        Titles = 0
        Labels = 1
        XAxisGrid = 2
        YAxisGrid = 3
        XAxisLine = 4
        XAxisLabels = 5
        XAxisTicks = 6
        YAxisLine = 7
        YAxisLabels = 8
        YAxisTicks = 9
        Line45Fill = 10
        ConnLineFill = 11
        RegFill = 12
        CLMeanFill = 13
        ConBandFill = 14
        CLIndFill = 15
        ProbEllipseFill = 16
        PolyFill = 17
        LOESSFill = 18
        MedianSmoothFill = 19
        SplineFill = 20
        Line45 = 21
        Sunflowers = 22
        ConnLine = 23
        DataBars = 24
        DataLines = 25
        DataTicks = 26
        Residuals = 27
        RegLine = 28
        RobRegM = 29
        RobRegQ = 30
        LinRegXY = 31
        OrthoReg = 32
        CLMean = 33
        ConBand = 34
        CLInd = 35
        ProbEllipse = 36
        Symbols = 37
        XMeans = 38
        YMeans = 39
        Poly = 40
        LOESS = 41
        MedianSmooth = 42
        Spline = 43
        ExtraLines = 44
        ExtraSymbols = 45
        Notes = 46
        BorderPlots = 47
        Legend = 48
        ''' <summary>
        ''' DiffLine to UpperCIFill carry the layers on to 58.
        ''' </summary>
        DiffLine = 49
        LowerLine = 50
        UpperLine = 51
        DiffCILine = 52
        LowerCILine = 53
        UpperCILine = 54
        LimitsFill = 55
        DiffCIFill = 56
        LowerCIFill = 57
        UpperCIFill = 58
        ''' <summary>
        ''' The Deming names reuse 49 to 52 and the error-bar names 49 to 51, so DiffLine,
        ''' DemingRegFill and XErrorBars are all 49 and a bare 49 cannot be turned back into the
        ''' intended layer name.
        ''' </summary>
        DemingRegFill = 49
        DemingCLFill = 50
        DemingCLLine = 51
        DemingRegLine = 52
        XErrorBars = 49
        YErrorBars = 50
        RawData = 51
    End Enum
    Enum _DropDownId
        CreateImages = -1
        Regular = 0
    End Enum
    Enum _ErrType
        Alpha = 0
        Beta = 1
    End Enum
    Enum _ErrorBarMedianType
        Range = 0
        Percentiles = 1
    End Enum
    Enum _FenceType
        IQR = 0
        Percentile = 1
    End Enum
    ''' <summary>
    ''' Custom 0, Base 1 and Group 2, the same numbers _ValueType gives those names.
    ''' </summary>
    Enum _FillType
        Custom = 0
        Base = 1
        Group = 2
    End Enum
    ''' <summary>
    ''' Format codes start at 1 here and in _FmtNB, while _FmtMM and _FmtMR put Text at 0; the same
    ''' names carry different numbers across the four, Beta being 3 here and 1 in each of the
    ''' others.
    ''' </summary>
    Enum _Fmt2S
        Mean = 1
        SD = 2
        Beta = 3
        SBeta = 4
        T = 5
        PValue = 6
        SS = 7
        R2 = 8
        Y = 9
    End Enum
    Enum _FmtMM
        Text = 0
        Beta = 1
        Pr = 2
        Mean = 3
        L = 4
        Var = 5
        Test = 6
        Lkhd = 7
        Cv = 8
        DFDenom = 9
        DFNumer = 10
        Hessian = 11
    End Enum
    Enum _FmtMR
        Text = 0
        Beta = 1
        Corr = 2
        Eval = 3
        EVec = 4
        Mean = 5
        MS = 6
        Pct = 7
        Pr = 8
        SD = 9
        SEb = 10
        SEY = 11
        T = 12
        XXI = 13
        Y = 14
        SumWeights = 15
        ResidY = 16
        ResidM = 17
        Weight = 18
        X = 19
        M = 20
        MadScale = 21
        VIF = 22
        Tolerance = 23
    End Enum
    Enum _FmtNB
        Beta = 1
        Resid = 2
        Z = 3
        SEBeta = 4
        Prob = 5
        LL = 6
        Y = 7
        T = 8
        YHat = 9
        Dev = 10
        AIC = 11
        Means = 12
        R2 = 13
        RateRatio = 14
        IncRate = 15
    End Enum
    Enum _ForestPlotDrawOrder
        Ignore = -1
        Titles = 0
        Labels = 1
        XAxisGrid = 2
        YAxisGrid = 3
        XAxisLine = 4
        XAxisLabels = 5
        XAxisTicks = 6
        YAxisLine = 7
        YAxisLabels = 8
        YAxisTicks = 9
        ExtensionLines = 10
        BarDotFill = 11
        BarBorderDotLine = 12
        ExtraLines = 13
        ExtraSymbols = 14
        Notes = 15
        Legend = 16
    End Enum
    ''' <summary>
    ''' Values are given explicitly and not in numeric order, so a member's place in the list says
    ''' nothing about its number; no other member has IgnoreZero's 0.
    ''' </summary>
    Enum _FormType
        IgnoreZero = 0
        AxisExtendFrm = 22
        BAPlotFrm = 73
        BarChartFrm1 = 49
        BarChartFrm2 = 50
        BarChart3DFrm1 = 75
        BarChart3DFrm2 = 76
        BarsFrm = 1
        BorderBoxFrm = 2
        BorderDotFrm = 3
        BorderDTraceFrm = 4
        BorderHistoFrm = 5
        BoxPlotFrm1 = 36
        BoxPlotFrm2 = 25
        ComboFrm1 = 63
        ComboFrm2 = 64
        CFPlotFrm = 61
        ColorChooserFrm = 6
        ContourPlotFrm = 41
        DblDendroFrm = 78
        DendroFrm = 57
        DensityPlotFrm1 = 45
        DensityPlotFrm2 = 46
        DemingRegPlotFrm = 74
        DotPlotFrm1 = 37
        DotPlotFrm2 = 38
        ErrorBarFrm1 = 47
        ErrorBarFrm2 = 48
        FillColorFrm = 7
        FillDefaultFrm = 30
        FillFormatFrm = 27
        FillGroupFrm = 29
        GrdFrm = 8
        GrpSeqFrm = 21
        HistogramFrm = 9
        HistogramFrm1 = 54
        HistogramFrm2 = 55
        LineDefaultStyleFrm = 11
        LineEstimationFrm = 12
        LineFormatFrm1 = 35
        NumberFormatFrm = 56
        ParetoFrm = 52
        PercentileFrm1 = 43
        PercentileFrm2 = 44
        PieChartFrm = 39
        PieSliceFrm = 40
        ProbPlotFrm = 24
        RosePlotFrm = 53
        ScatPlotFrm1 = 14
        ShapeFrm = 15
        SpinValueFrm = 34
        SymbolFrm = 16
        SymbolFormatFrm = 28
        SymbolGroupFrm = 32
        TextFormatFrm = 17
        TextLabelFormatFrm = 51
        TextLayoutFrm = 18
        TicksScaleNumberFrm = 19
        TickmarksFrm = 20
        TicksHistoFrm = 23
        TicksProbPlotFrm = 26
        TransparencyFormatFrm = 33
        ValuesFrm = 42
        ForestPlotFrm = 58
        KMPlotFrm = 59
        QCPlotFrm = 60
        GradientFrm = 62
        ScatterPlot3DFrm = 65
        TextLayout3DFrm = 66
        LineDefaultStyle3DFrm = 67
        Tickmarks3DFrm = 68
        Symbol3DFrm = 70
        MosaicPlotFrm = 71
        SurfacePlot3DFrm = 72
        ScatPlotErrorFrm = 77
        ViolinPlotFrm1 = 78
        ViolinPlotFrm2 = 79
        ''' <summary>The form types below are named only by their callers; they take distinct numbers from 80 on, in the order listed. ScatterPlotFrm and ScatterPlotErrorFrm open the forms that ScatPlotFrm1 and ScatPlotErrorFrm name.</summary>
        ScatterPlotFrm = ScatPlotFrm1
        ScatterPlotErrorFrm = ScatPlotErrorFrm
        _Table = 80
        FactypeFrm = 81
        FactypeFrm2 = 82
        ParamSimplePlot = 83
        ParamBoxPlot = 84
        _BoxPlotStatTables = 85
        _BoxPlotStatTables2 = 86
        Prop2StdInfer = 87
        HeTable = 88
        ScatterPlotFrm2 = 89
        ControlChartFrm = 90
        MultiBarChartFrm = 91
        RegPredLinesFrm = 92
        GSPlotFrm = 93
        ErrorBarFrm1_MultX_OneY = 94
        ErrorBarFrm1_OneY_Down = 95
        ErrorBarFrm1_OneY_Up = 96
        ErrorBarFrm2_MultX_OneY = 97
        ErrorBarFrm2_OneY_Down = 98
        DblDendrogramFrm = 99
        QuantileBoxPlotFrm = 100
        DiagnosticsFrm = 101
        PresetChartFrm = 102
        ''' <summary>
        ''' DescStatsMenu through NHST, apart from Linear_Regression_Plots and
        ''' Multiple_Regression_Plots, take the number of a form type above rather than a new one,
        ''' DescStatsMenu equal to BoxPlotFrm1 (36) and NHST to ComboFrm2 (64), so each compares
        ''' equal to the form whose number it reuses.
        ''' </summary>
        DescStatsMenu = BoxPlotFrm1
        DescProportion = DotPlotFrm1
        DescRate = PercentileFrm1
        DescCorrelation = DensityPlotFrm1
        DescRelativeRisk = HistogramFrm1
        Linear_Regression_Plots = 108
        MultipleRSig = ErrorBarFrm1
        Multiple_Regression_Plots = 110
        NeuralNetworks = BoxPlotFrm2
        BetaReg = ErrorBarFrm2
        CaseControlCohort = DotPlotFrm2
        MetaAnalysis = PercentileFrm2
        MultinomialRegress = DensityPlotFrm2
        ORTHOREG = HistogramFrm2
        IntervalCensoredKMF = ComboFrm1
        NHST = ComboFrm2
        PreviewPower2020 = 119
        PairedTTestEquivSup = 120
        PairedTTestSup = 121
        One_Correlation_Rho_1 = 122
        OneCorrelationSup = 123
    End Enum
    Enum _FuncType
        Raw = 1
        Trans = 2
    End Enum
    ''' <summary>
    ''' Continu is 0, and the crossing outcomes take 1, 2, 4 and 5 around AcceptLastStage at 3,
    ''' lower before upper for both efficacy and futility.
    ''' </summary>
    Enum _GSAction
        Continu = 0
        CrossedLowerEff = 1
        CrossedUpperEff = 2
        AcceptLastStage = 3
        CrossedLowerFut = 4
        CrossedUpperFut = 5
    End Enum
    Enum _GSDataSourceType
        FromData = 1
        FromSim = 2
    End Enum
    Enum _GSDrawOrder
        Ignore = -1
        Titles = 0
        Labels = 1
        XAxisGrid = 2
        YAxisGrid = 3
        XAxisLine = 4
        XAxisLabels = 5
        XAxisTicks = 6
        YAxisLine = 7
        YAxisLabels = 8
        YAxisTicks = 9
        LineZFill = 10
        FillEff1 = 11
        FillFut1 = 12
        FillEff1Fut1 = 13
        FillEff2 = 14
        FillFut2 = 15
        FillEff2Fut2 = 16
        FillEff1Eff2 = 17
        FillFut1Fut2 = 18
        LineZ = 19
        LineEff1 = 20
        LineFut1 = 21
        LineEff2 = 22
        LineFut2 = 23
        SymZ = 24
        SymFut1 = 25
        SymEff1 = 26
        SymFut2 = 27
        SymEff2 = 28
        DataTicks = 29
        ExtraLines = 30
        ExtraSymbols = 31
        Notes = 32
        BorderPlots = 33
        Legend = 34
        RawData = 35
    End Enum
    Enum _GSLayout
        OneXandY = 1
        ManyXandY = 2
        ManyRowsPerSubject = 3
    End Enum
    ''' <summary>
    ''' Starts at 1, while _GSPlotXAxisType starts at 0, so for Stage, N and Info the x-axis value
    ''' is this value minus 1 (Info 3 becomes 2); Time has no x-axis counterpart.
    ''' </summary>
    Enum _GSPlotType
        Stage = 1
        N = 2
        Info = 3
        Time = 4
    End Enum
    Enum _GSPlotXAxisType
        Stage = 0
        N = 1
        Info = 2
    End Enum
    Enum _GloColors
        Basic = 0
        Recent = 1
        Saved = 2
    End Enum
    ''' <summary>
    ''' Only three numbers exist and every alias folds into 0, 1 or 2, so a Select Case on the value
    ''' cannot tell Develop from Analysis or InitGraphicsOnly, all of which are 1.
    ''' </summary>
    Enum _GraphicsInitType
        None = 0
        PanelFrmNoData = 1
        PanelFrmData = 2
        ''' <summary>The forms' own names for the three states: 0 opens with defaults and no data, 1 is set by PanelFrm for a plot stored in the panel (the edit-during-run checkbox), 2 is a new plot from a run.</summary>
        Defaults = None
        ChangesNoNewPlot = PanelFrmNoData
        NewPlot = PanelFrmData
        DatalessInit = None
        InitGraphicsOnly = PanelFrmNoData
        LoadInitGraphicsOnly = PanelFrmData
        [Default] = None
        Analysis = PanelFrmNoData
        CheckingAnalysisOnly = PanelFrmData
        Base = None
        Develop = PanelFrmNoData
        AdditionalR = PanelFrmData
        LoadOldGraphicsInitializationParameters = PanelFrmNoData
    End Enum
    Enum _HistoScale
        Count = 0
        Fraction = 1
        Percent = 2
    End Enum
    ''' <summary>
    ''' Declared alphabetically, but each number from 0 to 17 is used exactly once; VUpLeftLeft is
    ''' 0, so an unassigned layout reads as that member.
    ''' </summary>
    Enum _InitLayout
        VAcrossCenterLeft6 = 9
        VDownCenterCenter66 = 15
        VDownCenterLeft = 7
        VUpCenterCenter0 = 1
        VUpCenterCenter6 = 2
        VUpCenterCenter33 = 12
        VUpCenterCenter623 = 13
        VUpCenterLeft6 = 5
        VUpCenterLeft = 6
        VUpLeftLeft = 0
        VUpLeftLeft6 = 17
        VUpLeftCenter106 = 16
        VUpRightCenter3 = 4
        VUpRightCenter6 = 10
        VUpRightCenter33 = 11
        HUpCenterCenter3 = 3
        HUpCenterCenter66 = 14
        HUpCenterLeft = 8
    End Enum
    ''' <summary>
    ''' The names shared with _InputTypeProps sit one lower here, RespColGrpCol 0 against 1 and
    ''' TwoCols 1 against 2, because _InputTypeProps puts DirectEntry at 0.
    ''' </summary>
    Enum _InputType
        RespColGrpCol = 0
        TwoCols = 1
        MultCols = 2
        SingleColumn = 3
    End Enum
    Enum _InputTypeProps
        DirectEntry = 0
        RespColGrpCol = 1
        TwoCols = 2
    End Enum
    Enum _InternalType
        Numeric = 0
        Text = 1
        TextOrNumeric = 2
        [Date] = 3
    End Enum
    ''' <summary>
    ''' Same numbers as ItemLocationType, with NotUsed where that enum has Ignore.
    ''' </summary>
    Enum _ItemLoc
        NotUsed = -1
        Auto = 0
        Row = 1
        Column = 2
        SubRow = 3
        Table = 4
    End Enum
    Enum _KMMeanCalcType
        CommonMin = 0
        CommonMax = 1
        Individual = 2
        UserSpecified = 3
    End Enum
    Enum _LCTypes
        None = 0
        Lines = 1
        System = 2
        Solid = 3
    End Enum
    Enum _LPArc
        Node1 = 1
        Node2 = 2
        Cost = 3
        UBnd = 4
        LBnd = 5
    End Enum
    Enum _LPNodeVar
        Name = 1
        NetFlow = 2
    End Enum
    ''' <summary>
    ''' Skip is -1 so that ObjFn can take 0; the constraint kinds LE, GE and EQ follow at 1 to 3,
    ''' and the bound, Destination and Source rows at 4 to 7.
    ''' </summary>
    Enum _LPRType
        Skip = -1
        ObjFn = 0
        LE = 1
        GE = 2
        EQ = 3
        LowBnd = 4
        UpBnd = 5
        Destination = 6
        Source = 7
    End Enum
    Enum _LPVarType
        OptFn = 0
        Logic = 1
        RHS = 2
        ConReg = 3
        ConInt = 4
        ConBin = 5
        LowBnd = 6
        UpBnd = 7
        Destination = 8
        Supply = 9
        RowType = 10
        Label = 11
        Demand = 12
        Cost = 13
    End Enum
    Enum _LagOverlay
        None = 0
        AllLags = 1
    End Enum
    Enum _LeaveInHoldOut
        HoldOut = 0
        LeaveIn = 1
    End Enum
    Enum _LegendDisplayLines
        Lines = 0
        Lines_Symbols = 1
        Symbols = 2
        Squares = 3
        LabelOnly = 4
    End Enum
    Enum _LegendDisplaySlices
        Squares = 0
        Circles = 1
        Slices = 2
        LabelOnly = 3
    End Enum
    ''' <summary>
    ''' After LabelOnly at 2, each numbered type has a Symbols and a Squares member, SymbolsTypeN
    ''' being 2N - 1 and SquaresTypeN 2N, so SymbolsType3 is 5 and SquaresType4 is 8; LabelOnly's
    ''' number differs across the three legend display enums, 4 for lines, 3 for slices and 2 here.
    ''' </summary>
    Enum _LegendDisplaySymbols
        Symbols = 0
        Squares = 1
        LabelOnly = 2
        SymbolsType2 = 3
        SquaresType2 = 4
        SymbolsType3 = 5
        SquaresType3 = 6
        SymbolsType4 = 7
        SquaresType4 = 8
    End Enum
    Enum _LegendInside
        Outside = 0
        Inside = 1
    End Enum
    Enum _LegendLineSymSource
        Tick = 1
        GrpSym = 2
    End Enum
    Enum _LegendOrientation
        Down = 0
        Across = 1
    End Enum
    ''' <summary>
    ''' The first twelve positions take side x 3 + place, with sides Top, Bottom, Left, Right as 0
    ''' to 3 and place 0 to 2 in the order shown, so RightBottom is 3 x 3 + 2 = 11; Center, the four
    ''' corners and Off follow at 12 to 17.
    ''' </summary>
    Enum _LegendPosition
        TopLeft = 0
        TopCenter = 1
        TopRight = 2
        BottomLeft = 3
        BottomCenter = 4
        BottomRight = 5
        LeftTop = 6
        LeftCenter = 7
        LeftBottom = 8
        RightTop = 9
        RightCenter = 10
        RightBottom = 11
        Center = 12
        TopLeftCorner = 13
        TopRightCorner = 14
        BottomLeftCorner = 15
        BottomRightCorner = 16
        Off = 17
    End Enum
    Enum _LegendSymbolColorFrom
        Petals = 0
        Symbols = 1
    End Enum
    Enum _LegendSymbolSize
        Actual = 0
        Font = 1
    End Enum
    Enum _LegendVerticalSpacing
        Even = 0
        Uneven = 1
    End Enum
    ''' <summary>
    ''' Horizontal and Vertical are 0 and 1 here, the reverse of _VertHort, and the numbers then
    ''' jump to 3 and 5 for the two grid kinds and 16 for DontSwitchDiagonal, leaving 4 and 6 to 15
    ''' unnamed.
    ''' </summary>
    Enum _LineDirection
        Horizontal = 0
        Vertical = 1
        Diagonal = 2
        VertGridFromHortAxis = 3
        HortGridFromVertAxis = 5
        DontSwitchDiagonal = 16
        ''' <summary>
        ''' vbHorizontal and vbVertical are second names for 0 and 1.
        ''' </summary>
        vbHorizontal = Horizontal
        vbVertical = Vertical
        ''' <summary>The segment sides take the next free numbers in the order listed; DrawGroupedSegment's callers use 0, 2, 3 and 5.</summary>
        Left = 17
        Top = 18
        Right = 19
        Bottom = 20
        DiagAlone = 21
    End Enum
    Enum _LineStartType
        Edge = 0
        Center = 1
    End Enum
    Enum _NumFormatCategory
        Number = 0
        Currency = 1
        Percentage = 2
        Scientific = 3
        Special = 4
        Custom = 5
        None = 6
        CustomLabels = 7
        DataFormat = 8
    End Enum
    Enum _ObjectFillChangeAllType
        Defaults = 0
        Groups = 1
        SingleCustom = 2
    End Enum
    ''' <summary>
    ''' Groups and [Single] are second names for Group (1) and SingleBase (0); the brackets let the
    ''' member carry the name of the Single type keyword.
    ''' </summary>
    Enum _ObjectFormatSource
        SingleBase = 0
        Group = 1
        Multiple = 2
        Axis = 3
        Groups = Group
        [Single] = SingleBase
    End Enum
    Enum _ObjectNumType
        One = 1
        Group = 100
    End Enum
    ''' <summary>Group numbers of a two-group plot: the first and the second group.</summary>
    ''' <summary>A text line's VertAlign: 0 aligns the text by its top, as the legend entries set it.</summary>
    Enum _VertAlign
        ''' <summary>
        ''' _VertAlign has no value other than 0, which is also what an unassigned variable of the
        ''' type holds.
        ''' </summary>
        Top = 0
        Top_Renamed = 0
    End Enum
    Enum _Z3Type
        One = 1
        Two = 2
    End Enum
    ''' <summary>
    ''' The subject areas use 1 to 23, Search is 0, and Favorites, Recent and AllProcs sit at 30 to
    ''' 32, leaving 24 to 29 unnamed; _OutLineTop gives those same four names 0 to 3, so a value
    ''' cannot be cast between the two and keep its name.
    ''' </summary>
    Enum _OutLine1
        Search = 0
        Favorites = 30
        Recent = 31
        AllProcs = 32
        ANOVA = 1
        AUC = 2
        Charts = 23
        Clust = 3
        CurveFit = 4
        Data = 20
        Desc = 21
        DOE = 22
        DiagTest = 15
        TimeSeries = 5
        MassAppraisal = 6
        MetaAnal = 7
        MixedModels = 8
        Multivariate = 9
        Nondetects = 10
        OpRes = 11
        Prop = 12
        QC = 13
        Reg = 14
        Sim = 16
        Surv = 17
        Ttest = 19
        Tools = 18
    End Enum
    Enum _OutLineTop
        Search = 0
        Favorites = 1
        Recent = 2
        AllProcs = 3
        Analysis = 4
        Graphics = 5
        Tools = 6
        Introduction = 7
        QuickStart = 8
        Data = 9
        GraphicsWindows = 10
        References = 11
    End Enum
    Enum _OutlierDataType
        OneResponse = 0
        OneResponseOneGroup = 1
        ManyIndividualResponses = 2
        ManyCombinedResponses = 3
    End Enum
    Enum _ParentCustom
        Custom = 0
        Parent = 1
    End Enum
    ''' <summary>
    ''' After the shared 0 to 9, ConnectLines through Legend take 10 to 19.
    ''' </summary>
    Enum _ParetoDrawOrder
        Ignore = -1
        Titles = 0
        Labels = 1
        XAxisGrid = 2
        YAxisGrid = 3
        XAxisLine = 4
        XAxisLabels = 5
        XAxisTicks = 6
        YAxisLine = 7
        YAxisLabels = 8
        YAxisTicks = 9
        ConnectLines = 10
        BarFill = 11
        BarBorder = 12
        CumLine = 13
        CumSymbol = 14
        DataLabels = 15
        ExtraLines = 16
        ExtraSymbols = 17
        Notes = 18
        Legend = 19
    End Enum
    Enum _ParetoScale
        Individual = 0
        Cumulative = 1
    End Enum
    ''' <summary>
    ''' The width families follow value = base + count: for Width8 the base is 98 (TwoAcrossWidth8
    ''' 100, ElevenAcrossWidth8 109), for Width11 it is 108 and for Width14 it is 118, so
    ''' SixAcrossWidth11 is 108 + 6 = 114.
    ''' </summary>
    Enum _PictureSizeFlag
        TwoAcrossSmall = 0
        OneAcrossLarge = 1
        OneAcrossSmall = 2
        ThreeAcrossSmall = 3
        FourAcrossSmall = 4
        OneAcrossExLarge = 9
        TwoAcrossSquare = 10
        OneAcrossMedium = 12
        TwoAcrossWidth8 = 100
        ThreeAcrossWidth8 = 101
        FourAcrossWidth8 = 102
        FiveAcrossWidth8 = 103
        SixAcrossWidth8 = 104
        SevenAcrossWidth8 = 105
        EightAcrossWidth8 = 106
        NineAcrossWidth8 = 107
        TenAcrossWidth8 = 108
        ElevenAcrossWidth8 = 109
        TwoAcrossWidth11 = 110
        ThreeAcrossWidth11 = 111
        FourAcrossWidth11 = 112
        FiveAcrossWidth11 = 113
        SixAcrossWidth11 = 114
        SevenAcrossWidth11 = 115
        EightAcrossWidth11 = 116
        NineAcrossWidth11 = 117
        TenAcrossWidth11 = 118
        ElevenAcrossWidth11 = 119
        TwoAcrossWidth14 = 120
        ThreeAcrossWidth14 = 121
        FourAcrossWidth14 = 122
        FiveAcrossWidth14 = 123
        SixAcrossWidth14 = 124
        SevenAcrossWidth14 = 125
        EightAcrossWidth14 = 126
        NineAcrossWidth14 = 127
        TenAcrossWidth14 = 128
        ElevenAcrossWidth14 = 129
        ''' <summary>The three large single-picture sizes take the next free numbers after FourAcrossSmall.</summary>
        TenInchesTall_Ten_Inches_Wide = 5
        TenInchesWide_SevenInchesTall = 6
        SevenInchesTall_Ten_Inches_Wide = 7
    End Enum
    Enum _PlotSubType
        ManyGroups = 0
        OneGroup = 1
        ResidvsX = 2
        AbsResidvsX = 3
        RStudentvsX = 4
        ResidvsRow = 5
        SerialCorr = 6
        CurveFitManyGroups = 7
        FromProcedure = 8
        RidgeReg = 9
        VIF = 10
        NonDetects = 11
        PCA = 12
        ManyGroupsConnected = 13
        OneGroupConnected = 14
        OneGroupTrendLine = 15
        ManyGroupsTrendLine = 16
        ManyGroupsTrendLineNoLegend = 17
        L_Abbe = 18
        Radial = 19
        ItemResponse = 20
        WithDataLabels = 21
        BoxCoxLambda = 22
        DiagonalLine = 23
        LagPlot = 24
        MichaelisMenten = 25
        ReferencePlot = 26
        ResidvsXwMdlwLoess = 27
        ReferencePlotNoCILines = 28
        ResidvsXwLoess = 29
        ScatterWErrorSummary = 30
        ScatterWErrorRaw = 31
        PassBabReg = 32
        PassBabRegNo45 = 33
        ManyGroupsTrendLineANCOVA = 34
        ManyGroupsTrendLineANCOVA2G = 35
        ManyGroupsMultiPic = 36
        CorrEigen = 37
        Funnel = 38
    End Enum
    ''' <summary>
    ''' Fixed sits between the others at 1 and Single is 2; Double and Single are bracketed because
    ''' they are type keywords.
    ''' </summary>
    Enum _Precision
        [Double] = 0
        [Single] = 2
        Fixed = 1
    End Enum
    Enum _ProbPlotDrawOrder
        Ignore = -1
        Titles = 0
        Labels = 1
        XAxisGrid = 2
        YAxisGrid = 3
        XAxisLine = 4
        XAxisLabels = 5
        XAxisTicks = 6
        YAxisLine = 7
        YAxisLabels = 8
        YAxisTicks = 9
        Residuals = 10
        LinearRegression = 11
        ConfidenceLimits = 12
        Symbols = 13
        ExtraLines = 14
        ExtraSymbols = 15
        Notes = 16
        BorderPlots = 17
        Legend = 18
    End Enum
    ''' <summary>
    ''' None is -1, so 0 belongs to ManyGroups; the distribution members at 20 to 27 equal
    ''' _DistTypePP plus 19.
    ''' </summary>
    Enum _ProbPlotSubType
        None = -1
        ManyGroups = 0
        OneGroup = 1
        FromProcedure = 2
        WithDataLabels = 3
        Normal = 20
        Weibull = 21
        Uniform = 22
        Exponential = 23
        Gamma = 24
        ChiSquare = 25
        HalfNormal = 26
        LogNormal = 27
    End Enum
    Enum _ProcDataInputType
        RawDataSubject = 0
        RawDataYXMult = 1
        RawDataYMultX1 = 2
        RawDataY1XMult = 3
        Summary = 4
        MeansPlot = 5
        DiffsPlot = 6
        DiffsPlot1 = 7
        XYMeanCollapsed = 8
        XYCollapsed = 9
        MeanDeviationErrorBar = 10
        StandardDeviationErrorBar = 11
        TukeySetEst = 12
        TukeySetFin = 13
        TukeySetEstCL = 14
        TukeySetFinCL = 15
    End Enum
    Enum _PtileSegType
        None = 0
        Rectangle = 1
        TriangleUp = 2
        TriangleDown = 3
        TrapezoidUp = 4
        TrapezoidDown = 5
        Diamond = 6
        Hexagon = 7
        Ellipse = 8
    End Enum
    Enum _QCInputType
        OneColumn = 0
        MultColumns = 1
    End Enum
    Enum _QCLegendDisplaySymbols
        Symbols = 0
        LabelOnly = 1
    End Enum
    ''' <summary>
    ''' From 10 to 25 each fill has an even value and its line the next odd one (ZoneALinesFill 10,
    ''' ZoneALines 11; MeanLineFill 24, MeanLine 25), then censor and data marks take 26 to 29 and
    ''' the extra lines, symbols, notes and legend 30 to 33.
    ''' </summary>
    Enum _QCPlotDrawOrder
        Ignore = -1
        Titles = 0
        Labels = 1
        XAxisGrid = 2
        YAxisGrid = 3
        XAxisLine = 4
        XAxisLabels = 5
        XAxisTicks = 6
        YAxisLine = 7
        YAxisLabels = 8
        YAxisTicks = 9
        ZoneALinesFill = 10
        ZoneALines = 11
        ZoneBLinesFill = 12
        ZoneBLines = 13
        ZoneCLinesFill = 14
        ZoneCLines = 15
        TrendLineFill = 16
        TrendLine = 17
        SecondaryLimitsLineFill = 18
        SecondaryLimitsLine = 19
        PrimaryLimitsLineFill = 20
        PrimaryLimitsLine = 21
        ConnectPointsLineFill = 22
        ConnectPointsLine = 23
        MeanLineFill = 24
        MeanLine = 25
        CensorTicks = 26
        RawDataPoints = 27
        CensorSymbols = 28
        MeanSymbols = 29
        ExtraLines = 30
        ExtraSymbols = 31
        Notes = 32
        Legend = 33
    End Enum
    Enum _QCSubgroupType
        Var = 0
        FixedCount = 1
    End Enum
    Enum _RIMethodType
        Percentile = 0
        Normal = 1
        Robust = 2
    End Enum
    Enum _RatioType
        OneAppOneSale = 0
        SumAppSumSale = 1
        Ratios = 2
    End Enum
    Enum _RawDataLoc
        Pairs = 0
        XYLines = 1
        YLine = 2
        XLine = 3
    End Enum
    Enum _RegType
        LeastSquares = 0
        Medians = 1
        Quartiles = 2
    End Enum
    Enum _ResponseType
        Ratio = 0
        Difference = 1
    End Enum
    ''' <summary>
    ''' Huber is declared first but numbered in reverse, so Andrews is 0 and an unassigned robust
    ''' type reads as Andrews; OLS is last at 3.
    ''' </summary>
    Enum _RobustType
        Huber = 2
        Tukey = 1
        Andrews = 0
        OLS = 3
    End Enum
    Enum _Rotation
        Up = 0
        Down_H = 1
        Down_V = 2
        Across = 3
        Auto = 4
    End Enum
    Enum _SourceType
        Symbols = 0
        Fills = 1
        Lines = 2
    End Enum
    ''' <summary>
    ''' Count, Missing, SD, SE and Min to P90 agree with _StatType11, but Mean, Median, Sum, COV and
    ''' COD sit at 3, 4, 7, 8 and 9 here instead.
    ''' </summary>
    Enum _StatType
        Count = 1
        Missing = 2
        Mean = 3
        Median = 4
        SD = 5
        SE = 6
        Sum = 7
        COV = 8
        COD = 9
        Min = 10
        Max = 11
        Range = 12
        IQR = 13
        P10 = 14
        P25 = 15
        P75 = 16
        P90 = 17
    End Enum
    Enum _SymbolLineTypes
        Vertical = 1
        Horizontal = 2
        DiagonalLeft = 3
        DiagonalRight = 4
        Cross = 5
        X = 6
        Star6 = 7
        Star8 = 8
    End Enum
    ''' <summary>
    ''' Inside 0, Outside 1 and Both 2, the same as _Position1; unlike in _Position, Both is not the
    ''' Or of the other two.
    ''' </summary>
    Enum _TickmarkPosition
        Inside = 0
        Outside = 1
        Both = 2
    End Enum
    ''' <summary>
    ''' Plain transforms take 1 to 18, and each of the eight LnX-combined forms is its base
    ''' transform plus 18, so X_2_LnX (19) pairs with X_2 (1) and X3_LnX (26) with X3 (8).
    ''' </summary>
    Enum _TransType
        X_2 = 1
        X_1 = 2
        SqrtX_1 = 3
        LnX = 4
        SqrtX = 5
        X = 6
        X2 = 7
        X3 = 8
        X4 = 9
        X5 = 10
        ExpX = 11
        ExpX_1 = 12
        SinX = 13
        CosX = 14
        TanX = 15
        SinhX = 16
        CoshX = 17
        TanhX = 18
        X_2_LnX = 19
        X_1_LnX = 20
        SqrtX_1_LnX = 21
        LnX_LnX = 22
        SqrtX_LnX = 23
        X_LnX = 24
        X2_LnX = 25
        X3_LnX = 26
    End Enum
    ''' <summary>
    ''' UpperAndLower is another name for Bounds at 2, so the next free number, 3, goes to
    ''' UpperBoundOnly.
    ''' </summary>
    Enum _UserErrorInputType
        None = 0
        Delta = 1
        Bounds = 2
        UpperAndLower = Bounds
        UpperBoundOnly = 3
    End Enum
    ''' <summary>
    ''' Layers 0 to 21 follow _BoxPlotDrawOrder except at 12, and the layers from EPMean on continue
    ''' at 22 to 29.
    ''' </summary>
    Enum _ViolinPlotDrawOrder
        Ignore = -1
        Titles = 0
        Labels = 1
        XAxisGrid = 2
        YAxisGrid = 3
        XAxisLine = 4
        XAxisLabels = 5
        XAxisTicks = 6
        YAxisLine = 7
        YAxisLabels = 8
        YAxisTicks = 9
        PercentilePlot = 10
        BoxPlot = 11
        ViolinPlot = 12
        DotPlot = 13
        ErrorBarPlot = 14
        Histogram = 15
        ConnectLines = 16
        ExtensionLines = 17
        ExtraLines = 18
        ExtraSymbols = 19
        Notes = 20
        Legend = 21
        EPMean = 22
        EPMedian = 23
        EPQuartile = 24
        EPPoints = 25
        EPLine = 26
        EPHist = 27
        GridLines = 28
        ReferenceLines = 29
    End Enum
    Enum _WeightType
        Fixed = 0
        Random = 1
    End Enum
    Enum _WidthType
        Auto = 0
        Amount = 1
        Percent = 2
    End Enum
    ''' <summary>
    ''' Declared Friend, so it is not visible outside this assembly. The ordinals First2 to Sixth
    ''' take 0 to 5 and Slot0 to Slot6 take 0 to 6, so 6 has a slot name and Density2 but no
    ''' ordinal.
    ''' </summary>
    Friend Enum PlotKind
        First2 = 0
        Second = 1
        Third = 2
        Fourth = 3
        Fifth = 4
        Sixth = 5
        First = First2
        ''' <summary>
        ''' First is a second name for First2, and each SlotN equals the ordinal member at N, so
        ''' Slot4, Fifth and Dot2 are all 4.
        ''' </summary>
        Slot0 = 0
        Slot1 = 1
        Slot2 = 2
        Slot3 = 3
        Slot4 = 4
        Slot5 = 5
        Slot6 = 6
        ''' <summary>ViolinPlotFrm's names for the kinds LegendRenderer.SetPlotType gives its form types; BoxPlot2 is the unset kind and Density2 takes the next number.</summary>
        BoxPlot2 = First2
        ViolinPlot = Third
        Histogram2 = Fourth
        Dot2 = Fifth
        Percentile2 = Sixth
        Density2 = 6
    End Enum
#End Region

End Module
End Namespace
