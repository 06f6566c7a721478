' Holds shared, program-wide state and fixed values for the reporting code: flags, counts, paths,
' page, chart and font settings, license and update-check values, statistics buffers, format
' strings, control characters and numeric constants. It contains no methods. The only code that
' runs is field initializers, which execute once in declaration order when the module is first
' touched, and some of them call other modules, read localized strings, allocate arrays and create
' file dialogs. Every non-Const field is Public and writable, so any caller can change it at any
' time, and the value persists for the life of the process. Fields without an initializer start at
' their type's default: 0, False, Nothing, or a zero-filled structure.
Namespace Reporting
    ''' <summary>
    ''' A standard module, so every member is shared program-wide. Initializers run once, in the
    ''' order written, on first use of any member, and an exception thrown by one of them makes
    ''' every member of the module unusable.
    ''' </summary>
    Partial Module GlobalSettings

        ''' <summary>
        ''' Arrays declared without bounds stay Nothing until ReDim'd, so .Length or indexing before
        ''' that throws NullReferenceException.
        ''' </summary>
        Public ColumnNames() As String
        ''' <summary>
        ''' Like ColumnNames, this starts as Nothing. Nothing in this module keeps its length equal
        ''' to ColumnNames, RowCount or ColumnCount, so code that indexes one array by another's
        ''' bounds must size both itself.
        ''' </summary>
        Public RowNames() As String
        Public ColumnIndexes() As Integer
        ''' <summary>
        ''' Boolean fields start False, so before any assignment the program reads as having no data
        ''' loaded.
        ''' </summary>
        Public IsDataLoaded As Boolean
        Public IsResultsVisible As Boolean

        ''' <summary>
        ''' Starts False. Any code that changes sheet content must set it for a later check of this
        ''' flag to notice.
        ''' </summary>
        Public IsSheetDirty As Boolean

        ''' <summary>
        ''' Unbounded, so it is Nothing until ReDim'd. ReDim without Preserve also clears any
        ''' elements already stored.
        ''' </summary>
        Public ProcedureRecords() As Values.DataKind

        ''' <summary>
        ''' Both this and LastRowIndex start at 0, so a For loop from FirstRowIndex To LastRowIndex
        ''' run before either is assigned visits index 0 exactly once rather than not at all.
        ''' </summary>
        Public FirstRowIndex As Integer

        Public LastRowIndex As Integer

        ''' <summary>
        ''' Starts at 0, which is also the first valid index of a zero-based array, so this value
        ''' alone cannot tell "first row selected" from "never assigned".
        ''' </summary>
        Public SelectedRowIndex As Integer

        ''' <summary>
        ''' Starts as Nothing. In VB, CurrentFilePath = "" is True for Nothing as well as for an
        ''' empty string, but CurrentFilePath.Length throws NullReferenceException while it is
        ''' Nothing.
        ''' </summary>
        Public CurrentFilePath As String

        ''' <summary>
        ''' Starts at 0, not at DefaultDecimalPlaces (6) or DefaultPrecision (2). Those are separate
        ''' fields, and nothing here copies one into another.
        ''' </summary>
        Public DecimalPlaces As Integer

        Public SignificantDigits As Integer

        ''' <summary>
        ''' Starts False, as does ShowHeaders below, so both read as hidden until assigned.
        ''' </summary>
        Public ShowGridLines As Boolean

        Public ShowHeaders As Boolean

        Public CurrentPageIndex As Integer

        Public IsPrintPreview As Boolean

        Public ActiveReportStyle As ProcDataHelpers.RecoverEntry

        Public IsReportModified As Boolean

        Public CurrentFileInfoType As AppEnums.FileInfoType

        Public CurrentDataSetInfo As AppEnums.SortSettings

        Public LastErrorMessage As String

        Public ColumnDescriptors() As AppEnums.TableInfo

        Public ColumnWidths() As Integer

        Public ColumnCount As Integer

        Public RowCount As Integer

        Public ActiveSheetName As String

        Public CurrentChartSettings As AppEnums.RangeBounds

        Public PrimarySpreadSkin As FarPoint.Win.Spread.SpreadSkin

        Public SecondarySpreadSkin As FarPoint.Win.Spread.SpreadSkin

        Public ReportSpreadSkin As FarPoint.Win.Spread.SpreadSkin

        ''' <summary>
        ''' Const values are copied into each compiled caller, so changing this text means every
        ''' assembly that uses it must be rebuilt to see the new value. The same holds for every
        ''' Const in this module.
        ''' </summary>
        Public Const LineSeparatorMarker As String = "<|--|>"

        Public Const PercentSign As String = "%"

        Public CurrentProcDataStorage As ProcDataHelpers.ProcDataStorageType

        ''' <summary>
        ''' Short, while TitleFontSize and the other font-size fields below are Integer. Assigning
        ''' this to them widens without loss, but going the other way needs a narrowing conversion.
        ''' </summary>
        Public Const DefaultFontSize As Short = 8

        Public Const LargeFontSize As Short = 10

        Public DefaultPrintOptions As ColorPalette.PrintOptions
        Public PreviewPrintOptions As ColorPalette.PrintOptions

        Public TitleTextFormat As LegendStructures.TextFormat

        Public SubtitleTextFormat As LegendStructures.TextFormat

        Public DefaultGraphicsStyle As ColorPalette.PaletteLayout

        Public DefaultBorder As ColorPalette.BorderStyle2

        Public DefaultMargin As LegendStructures.ColorPalette
        Public DefaultPadding As LegendStructures.FillList

        Public TitleAlignment As LegendStructures.Alignment

        Public FooterAlignment As LegendStructures.Alignment

        Public PageDimension As LegendStructures.SymbolCatalog

        Public ChartDimension As LegendStructures.SymbolCatalog

        Public DefaultLegendItem As ColorPalette.LegendItem

        Public XAxisOptions As ColorPalette.AxisOptions
        Public YAxisOptions As ColorPalette.AxisOptions

        Public DefaultSeriesOptions As ColorPalette.SeriesOptions

        ''' <summary>
        ''' Starts at 0, so a substring or padding length taken from it before assignment yields
        ''' empty text.
        ''' </summary>
        Public DefaultTextLength As Integer

        Public DefaultTextSymbol As LegendStructures.TextSymbolStructure

        ''' <summary>
        ''' HeaderText, FooterText and NoteText all start as Nothing. Concatenating Nothing with
        ''' &amp; treats it as an empty string, but calling a method on it throws.
        ''' </summary>
        Public HeaderText As String

        Public FooterText As String

        Public NoteText As String

        Public DefaultFontType As LegendStructures.FontType

        Public DefaultMetaType As LegendStructures.MetaType

        ''' <summary>
        ''' Starts as Nothing, like SecondaryColorIndexes and MarkerIndexes. ColorIndexes,
        ''' MarkerStyleIndexes and ChartTypeIndexes further down are separate arrays that are
        ''' already allocated.
        ''' </summary>
        Public PrimaryColorIndexes() As Integer

        Public SecondaryColorIndexes() As Integer

        Public MarkerIndexes() As Integer

        Public DefaultResultTable As Reporting2.DoublePair

        ''' <summary>
        ''' ResultPrecision and ResultDecimals both start at 0 and are independent of DecimalPlaces
        ''' and DefaultDecimalPlaces.
        ''' </summary>
        Public ResultPrecision As Integer

        Public ResultDecimals As Integer

        ''' <summary>
        ''' Starts at 0.0 rather than any of the Alpha constants below. A test such as pValue &lt;
        ''' SignificanceLevel is therefore never True for a non-negative p-value until this is
        ''' assigned.
        ''' </summary>
        Public SignificanceLevel As Double

        Public DefaultReportTitle As String

        Public ReportPageCount As Integer

        ''' <summary>
        ''' A Double in degrees. Math.Sin and Math.Cos take radians, so it has to be converted
        ''' first: 42 * PiValue / HalfTurnDegrees is about 0.7330.
        ''' </summary>
        Public Const DefaultAngleDegrees As Double = 42

        Public Const DefaultTickSize As Short = 39

        Public Const DefaultMaxSize As Short = 330

        Public DefaultSymbolStyle As Reporting2.SymbolColorTable

        Public Const TwelvePercent As Double = 0.12

        ''' <summary>
        ''' Same value as HalfValue further down. Both are exactly representable in binary, so they
        ''' compare equal.
        ''' </summary>
        Public Const HalfValue2 As Double = 0.5

        ''' <summary>
        ''' Equal in value to OneValue (Integer) and OneValueDouble. Because VB's / always yields
        ''' Double, OneValue / 2 and UnitValue / 2 both give 0.5, but OneValue \ 2 gives 0.
        ''' </summary>
        Public Const UnitValue As Double = 1

        Public IsDefaultSymbolShown As Boolean

        Public PrimaryLineChange As AxisHelper.LineChangeAllStructure

        Public SecondaryLineChange As AxisHelper.LineChangeAllStructure

        Public PrimarySymbolChange As AxisHelper.SymbolChangeAllStructure

        Public SecondarySymbolChange As AxisHelper.SymbolChangeAllStructure

        Public FillChange As AxisHelper.FillChangeAllStructure

        ' *** Dimension Constants ********************************
        Public Const MaxSeriesCount As Integer = 5

        ''' <summary>
        ''' Chr(Asc("A") + i) for i from 0 to AlphabetSize - 1 gives "A" through "Z". At i = 26 it
        ''' gives "[" (code 91), one past the letters.
        ''' </summary>
        Public Const AlphabetSize As Integer = 26

        ''' <summary>
        ''' Left(text, MaxLabelLength) keeps at most 35 characters and returns shorter text
        ''' unchanged, so a 40-character label would lose its last 5.
        ''' </summary>
        Public Const MaxLabelLength As Integer = 35

        ''' <summary>
        ''' Integer Consts. NoneValue, ZeroIndex and ZeroValue all hold zero but in different types,
        ''' and ZeroIndex is a writable field, not a Const.
        ''' </summary>
        Public Const NoneValue As Integer = 0

        Public Const OneValue As Integer = 1

        ''' <summary>
        ''' The HRESULT E_INVALIDARG (0x80070057) as a signed 32-bit value, so it compares directly
        ''' with Integer error numbers.
        ''' </summary>
        Public Const ErrorCodeInvalidArgument As Integer = -2147024809

        ''' <summary>
        ''' Starts at 0 until assigned.
        ''' </summary>
        Public ActivePageNumber As Integer

        Public ExportFileName As String

        Public ImportFileName As String

        Public ReportFooter As String

        Public ReportHeader As String

        Public ReportSubtitle As String

        Public IsTitleVisible As Boolean

        Public XAxisLabel As String

        Public YAxisLabel As String

        Public ZAxisLabel As String

        Public LegendTitle As String

        Public SeriesNameFormat As String

        Public CategoryNameFormat As String

        ''' <summary>
        ''' If this or another filter string is assigned to a FileDialog's Filter, it must be
        ''' description|pattern pairs separated by "|". An odd number of parts makes the Filter
        ''' setter throw ArgumentException.
        ''' </summary>
        Public DefaultFileFilter As String

        Public ExportFileFilter As String

        Public ImportFileFilter As String

        Public ReportFileFilter As String

        Public IsExportEnabled As Boolean
        ''' <summary>
        ''' These are typed Double, so arithmetic on them stays in floating point. TenValue /
        ''' ThreeValue gives 3.3333333333333335, not 3.
        ''' </summary>
        Public Const ZeroValue As Double = 0
        Public Const OneValueDouble As Double = 1
        Public Const TwoValue As Double = 2
        Public Const ThreeValue As Double = 3
        Public Const FourValue As Double = 4

        Public Const FiveValue As Double = 5
        Public Const SixValue As Double = 6
        Public Const SevenValue As Double = 7
        Public Const EightValue As Double = 8
        Public Const NineValue As Double = 9

        Public Const TenValue As Double = 10
        Public Const ElevenValue As Double = 11
        Public Const TwelveValue As Double = 12

        Public Const TwentyValue As Double = 20
        Public Const TwentyFourValue As Double = 24
        Public Const ThirtyValue As Double = 30
        Public Const SixtyValue As Double = 60
        Public Const HundredValue As Double = 100

        ''' <summary>
        ''' FullTurnDegrees / HalfTurnDegrees is exactly 2.
        ''' </summary>
        Public Const HalfTurnDegrees As Double = 180
        ''' <summary>
        ''' A Double holding 255. Passing a result built from it to CByte needs the value to lie in
        ''' 0 to 255 after rounding, or an OverflowException follows.
        ''' </summary>
        Public Const ByteMaxValue As Double = 255
        Public Const ThreeHundredValue As Double = 300

        Public Const FullTurnDegrees As Double = 360
        Public Const ThousandTenValue As Double = 1010
        Public Const NineThousandValue As Double = 9000

        ''' <summary>
        ''' These are Integer Consts, unlike the Double values above. SeventeenValue \ SevenValueInt
        ''' is 2 (integer division), while SeventeenValue / SevenValueInt is about 2.4286.
        ''' </summary>
        Public Const SeventeenValue As Integer = 17
        Public Const TwentyThreeValue As Integer = 23

        Public Const SevenValueInt As Integer = 7
        Public Const NineteenValue As Integer = 19

        ''' <summary>
        ''' Used as Math.Abs(a - b) &lt; TinyTolerance, this treats 1.2344 and 1.2348 as equal
        ''' (difference 0.0004) but not 1.234 and 1.235 (difference 0.001).
        ''' </summary>
        Public Const TinyTolerance As Double = 0.0005
        Public Const SmallTolerance As Double = 0.01
        ''' <summary>
        ''' 0.05, 0.1, 0.2, 0.3, 0.4 and 0.01 have no exact binary form, so each is stored as the
        ''' nearest double. For example, 0.1 + 0.2 gives 0.30000000000000004, which is not equal to
        ''' ThirtyPercent.
        ''' </summary>
        Public Const AlphaFivePercent As Double = 0.05
        Public Const AlphaTenPercent As Double = 0.1
        Public Const AlphaTwentyPercent As Double = 0.2
        ''' <summary>
        ''' 0.25, 0.375, 0.5, 0.75 and 0.9375 (15/16) are exact binary fractions, so equality tests
        ''' on them behave as written.
        ''' </summary>
        Public Const QuarterValue As Double = 0.25
        Public Const ThirtyPercent As Double = 0.3
        Public Const ThreeEighthsValue As Double = 0.375
        Public Const FortyPercent As Double = 0.4
        Public Const HalfValue As Double = 0.5
        Public Const ThreeQuarterValue As Double = 0.75
        Public Const FifteenSixteenthsValue As Double = 0.9375
        ''' <summary>
        ''' This is not exactly one third: 3 * OneThirdValue gives 0.999999999999999. Use 1 / 3
        ''' where the exact double matters.
        ''' </summary>
        Public Const OneThirdValue As Double = 0.333333333333333

        ''' <summary>
        ''' Truncated to 15 significant digits, so it differs from Math.PI by about 3E-15. Mixing
        ''' the two in one calculation can break equality tests. TwoPiValue is exactly 2 * PiValue.
        ''' </summary>
        Public Const PiValue As Double = 3.14159265358979
        ''' <summary>
        ''' This is not exactly PiValue / 2, which is 1.570796326794895. Mixing it with PiValue can
        ''' leave a 5E-15 gap.
        ''' </summary>
        Public Const HalfPiValue As Double = 1.57079632679489
        Public Const TwoPiValue As Double = 6.28318530717958

        Public Const PositiveShortLimit As Short = 709
        Public Const NegativeShortLimit As Short = -743

        ''' <summary>
        ''' Natural log of 10, rounded to 15 significant digits. Math.Log(x) / LnTenValue
        ''' approximates Math.Log10(x) but can differ in the last digit or two.
        ''' </summary>
        Public Const LnTenValue As Double = 2.30258509299405
        ''' <summary>
        ''' Not bit-identical to the LnTwo field below, which is computed by Math.Log(2). Results
        ''' can differ in the last digit depending on which one a formula uses.
        ''' </summary>
        Public Const LnTwoValue As Double = 0.693147180559945

        ''' <summary>
        ''' Finite and well under Double.MaxValue (about 1.8E+308). Squaring either of these
        ''' overflows to +Infinity, because the product is near 1E+601.
        ''' </summary>
        Public Const LargeMagnitudeValue As Double = 9.876E+300
        Public Const LargeMagnitudeValueTwo As Double = 9.8888E+300

        ''' <summary>
        ''' These limits are finite, not infinities, so doubling PositiveMaxValue overflows to
        ''' +Infinity. Comparisons against them behave like ordinary numbers.
        ''' </summary>
        Public Const NegativeMaxDoubleLimit As Double = -1.7E+308
        ''' <summary>
        ''' Ten orders of magnitude below 1. Subtracted from 1 it gives 0.9999999999, the decimal
        ''' value of AlmostOneValue below, though the two computed doubles may differ in the last
        ''' bit.
        ''' </summary>
        Public Const TinyEpsilon As Double = 1.0E-10

        Public Const AlmostOneValue As Double = 0.9999999999
        ''' <summary>
        ''' The trailing # is VB's type character for a Double literal.
        ''' </summary>
        Public Const LargeScaleValue As Double = 99996789.0#

        ''' <summary>
        ''' A normal (not subnormal) double. Multiplying it by itself underflows to 0 rather than
        ''' throwing.
        ''' </summary>
        Public Const SmallScaleValue As Double = 1.111111E-300
        Public Const TinyTolerancePrecise As Double = 1.0E-12

        Public Const AlmostOnePrecise As Double = 0.9999999912345
        ''' <summary>
        ''' 24 * 60 = 1440, the same as TwentyFourValue * SixtyValue. Declared Short, whose limit of
        ''' 32767 it fits easily.
        ''' </summary>
        Public Const MinutesPerDay As Short = 1440

        ''' <summary>
        ''' -1.0E+308 is greater than NegativeMaxDoubleLimit (-1.7E+308), so the two are not
        ''' interchangeable as lower bounds. PositiveMaxValue - NegativeMaxValue is 2E+308, which
        ''' overflows to +Infinity.
        ''' </summary>
        Public Const NegativeMaxValue As Double = -1.0E+308
        Public Const PositiveMaxValue As Double = 1.0E+308

        Public Const NegativeLargeValue As Double = -1.0E+24

        ''' <summary>
        ''' Separate from RowCount and SampleCount. Nothing in this module keeps them in step.
        ''' </summary>
        Public CurrentRowCount As Integer

        Public MeanValue As Double

        ''' <summary>
        ''' Starts at 0. Math.Sqrt of a negative variance returns NaN rather than throwing, so a NaN
        ''' standard deviation points to a bad variance value.
        ''' </summary>
        Public VarianceValue As Double

        ''' <summary>
        ''' Nothing until ReDim'd with two bounds, for example ReDim CorrelationMatrix(n - 1, n -
        ''' 1). ReDim Preserve can change only the last dimension, so growing the row count while
        ''' keeping data needs a new array and a copy.
        ''' </summary>
        Public CorrelationMatrix(,) As Double

        Public CovarianceMatrix(,) As Double

        Public VariableNames() As String

        ''' <summary>
        ''' SampleCount is a separate field, so SampleValues.Length and SampleCount can disagree.
        ''' Loops must bound on whichever one the writer actually kept current.
        ''' </summary>
        Public SampleValues() As Double

        Public SampleCount As Integer

        Public ResidualValues() As Double

        ''' <summary>
        ''' .NET custom numeric formats. "0" forces a digit, "#" adds one only if needed, and extra
        ''' leading "#" never cap the integer width. "#0.0" and "###########0.0" give the same text.
        ''' 3.14159265 with this format gives "3.141593", and 0.5 with TwoPlacesFormat gives "0.50".
        ''' </summary>
        Public Const SixPlacesFormat As String = "#0.000000"

        ''' <summary>
        ''' "." in a custom format stands for the current culture's decimal separator, so 2.5 can
        ''' come out as "2,5000" under a culture that uses a comma.
        ''' </summary>
        Public Const FourPlacesFormat As String = "#0.0000"

        Public Const OnePlaceLargeFormat As String = "###########0.0"

        ''' <summary>
        ''' No "," in the pattern, so no group separators appear: 1234567.891 gives "1234567.89".
        ''' </summary>
        Public Const TwoPlacesLargeFormat As String = "###########0.00"

        Public Const ThreePlacesFormat As String = "#########0.000"

        Public Const FourPlacesLargeFormat As String = "#########0.0000"

        Public Const SixPlacesLargeFormat As String = "#########0.000000"

        Public Const EightPlacesFormat As String = "#########0.00000000"

        Public Const TenPlacesFormat As String = "#########0.0000000000"

        Public Const TwoPlacesFormat As String = "###0.00"

        ''' <summary>
        ''' No decimal places, so the value is rounded to a whole number: 1234.56 gives "1235".
        ''' </summary>
        Public Const IntegerFormat As String = "#########0"

        ''' <summary>
        ''' Sixteen decimals and at least three exponent digits, with the exponent sign always
        ''' shown. 12345 gives "1.2345000000000000E+004".
        ''' </summary>
        Public Const ScientificFormat As String = "0.0000000000000000E+000"

        ''' <summary>
        ''' Chr of a constant from 0 to 127 is a constant expression, which is what allows these as
        ''' Const.
        ''' </summary>
        Public Const NullChar As String = Chr(0)

        ''' <summary>
        ''' A .NET String can hold these control characters anywhere. Length counts each one as a
        ''' single character.
        ''' </summary>
        Public Const CharCodeOne As String = Chr(1)

        Public Const CharCodeTwo As String = Chr(2)

        Public Const CharCodeThree As String = Chr(3)

        Public Const CharCodeFour As String = Chr(4)

        Public Const CharCodeFive As String = Chr(5)

        Public Const CharCodeSix As String = Chr(6)

        Public Const CharCodeSeven As String = Chr(7)

        ''' <summary>
        ''' A lone line feed, not Environment.NewLine. Use CrLfText where Windows line endings are
        ''' expected.
        ''' </summary>
        Public Const NewLine As String = Chr(10)

        ''' <summary>
        ''' CarriageReturn &amp; NewLine gives the same two characters as CrLfText.
        ''' </summary>
        Public Const CarriageReturn As String = Chr(13)

        Public Const SpaceText As String = Chr(32)

        ''' <summary>
        ''' Two characters: a null followed by a space.
        ''' </summary>
        Public Const NullSpaceText As String = Chr(0) + Chr(32)

        ''' <summary>
        ''' Chr(34) is the same as the literal """" and lets a double quote be added to text without
        ''' doubling quotes inside a literal.
        ''' </summary>
        Public Const DoubleQuote As String = Chr(34)

        Public Const SingleQuote As String = Chr(39)

        Public Const PeriodText As String = Chr(46)

        Public Const CommaText As String = Chr(44)

        Public Const SemicolonText As String = Chr(59)

        Public Const PipeText As String = Chr(124)

        ''' <summary>
        ''' The same character as vbTab and ControlChars.Tab.
        ''' </summary>
        Public Const TabText As String = Chr(9)

        ''' <summary>
        ''' Two characters, the same as vbCrLf.
        ''' </summary>
        Public Const CrLfText As String = Chr(13) + Chr(10)

        ''' <summary>
        ''' Made only of the PipeText character, so splitting text on PipeText turns a line holding
        ''' this separator into a run of empty strings.
        ''' </summary>
        Public Const SeparatorLine As String = "||||||||||||||||||||||||||||||||||||||||"

        Public Const LineMarker As String = "<*~~*Line*~~*>"

        ''' <summary>
        ''' Each flag in this block starts False and is independent of the similar ones above, such
        ''' as IsDataLoaded and IsGridVisible versus ShowGridLines.
        ''' </summary>
        Public IsLoaded As Boolean
        Public IsCalculated As Boolean
        Public IsSaved As Boolean
        Public IsPrinting As Boolean
        Public IsSelectionActive As Boolean
        Public IsFilterActive As Boolean
        Public IsSortAscending As Boolean
        Public IsGridVisible As Boolean
        Public IsLegendVisible As Boolean
        Public IsAxisVisible As Boolean
        Public IsLabelVisible As Boolean

        Public SelectedIndex As Integer

        Public Const NoVarNamesMessageKey As String = "NoVarNamesValueLabelsMessage"

        ''' <summary>
        ''' Starts at 0. Multiplying by it before assignment gives 0, and dividing by it gives
        ''' Infinity, or NaN for 0 / 0, without an exception.
        ''' </summary>
        Public ScaleFactor As Double

        Public CurrentSheetSettings As ImportSpecParser.FileInfoRecord

        ''' <summary>
        ''' An enum field starts at 0, so this reads Off until assigned.
        ''' </summary>
        Public CurrentSheetOptions As GlobalSettings.GlobalSettingsRecord
        ''' <summary>
        ''' Declared after the field that uses it. VB allows this within a module.
        ''' </summary>
        Public Enum GlobalSettingsRecord
            Off = 0
            ''' <summary>
            ''' Bracketed because On is a VB keyword, so it cannot be used as a bare identifier.
            ''' </summary>
            [On] = 1
        End Enum

        Public SourceFilePath As String

        Public OutputFilePath As String

        Public LastOpenedIndex As Integer

        Public LastOpenedName As String

        Public RecentFileCount As Integer

        Public RecentFileName As String

        Public Const AutoRecoverMarker As String = "<<<~~~AUTORECOVER~~~>>>"
        Public CurrentProjectInfo As Licensing.LicenseDetails
        Public CurrentLicenseInfo As ErrorCodes.LicenseInfo
        Public Const LicenseYear As Double = 2023
        Public Const TrialKeyCode As String = "TRYZENDEZO"

        Public Const ProductGuidOne As String = "B5F05B35-C446-47AD-89BB-773FD215511B"

        Public Const ProductGuidTwo As String = "A383BEF5-99BB-4039-8EC2-7E7B9965BBDB"

        Public Const ProductGuidThree As String = "ED8F2E83-FFE5-4E47-A692-5778DEE4DEA0"

        Public Const ProductGuidFour As String = "D09B6B2E-2E08-4CB1-BF2E-1286915A981B"

        Public LicenseDaysRemaining As Integer

        Public LicenseUsageCount As Integer

        Public LicenseStatusCode As Integer

        Public IsLicensed As Boolean

        Public LicenseTypeCode As Integer

        Public CurrentLicenseState As Reporting2.NamedRange

        ''' <summary>
        ''' IsLicensed and IsTrialMode are separate flags. Nothing here prevents both from being
        ''' True, or both False, at once.
        ''' </summary>
        Public IsTrialMode As Boolean

        Public TrialDaysLeft As Integer

        Public TrialUsageCount As Integer

        Public UserName As String

        Public CompanyName As String

        Public LicenseKey As String

        Public SerialNumber As String

        Public ActivationCode As String

        Public RegistrationEmail As String

        Public CurrentUserInfo As Reporting2.UserInfo

        Public PageWidth As Integer

        Public PageHeight As Integer

        Public PageMargin As Integer

        Public PrinterName As String

        Public PrinterPort As String

        ''' <summary>
        ''' Nothing until ReDim'd. Element slots hold Nothing until a form is assigned to them.
        ''' </summary>
        Public OpenPanels() As ZENDEZO.PanelFrm

        Public CurrentPanelState As Licensing.IndexBook

        ''' <summary>
        ''' Starts at 0, not 1, like ScreenScale, ChartScale and PlotScale. A size multiplied by any
        ''' of them before assignment comes out 0.
        ''' </summary>
        Public ZoomFactor As Double

        Public WindowLeft As Integer

        Public WindowTop As Integer

        Public WindowWidth As Integer

        Public WindowHeight As Integer

        Public ScreenScale As Double

        Public LastSavedPath As String

        Public LastImportedPath As String

        Public CurrentTextLine As LegendStructures.TextLineStructure

        Public TextLineIndex As Integer

        Public PreviousTextLine As LegendStructures.TextLineStructure

        Public PreviousTextLineIndex As Integer

        ''' <summary>
        ''' All margin, header, footer and gap values are Integer and start at 0, so layout done
        ''' before they are set has no spacing.
        ''' </summary>
        Public LeftMarginValue As Integer

        Public RightMarginValue As Integer

        Public TopMarginValue As Integer

        Public BottomMarginValue As Integer

        Public HeaderHeight As Integer

        Public FooterHeight As Integer

        Public ColumnGap As Integer

        Public RowGap As Integer

        Public TitleFontSize As Integer

        Public SubtitleFontSize As Integer

        Public LabelFontSize As Integer

        Public ValueFontSize As Integer

        Public LegendFontSize As Integer

        Public AxisFontSize As Integer

        Public TickFontSize As Integer

        Public MarkerSize As Integer

        Public LineWidth As Integer

        Public BarWidth As Integer

        ''' <summary>
        ''' Double, unlike the Integer widths around it, so it can hold fractional spacing such as
        ''' 0.5.
        ''' </summary>
        Public BarSpacing As Double

        Public GridLineWidth As Integer

        Public TickLength As Integer

        Public AxisLineWidth As Integer

        Public ChartTemplateName As String

        Public ChartWidth As Integer

        Public ChartHeight As Integer

        Public ChartLeft As Integer

        Public ChartTop As Integer

        Public ChartScale As Double

        Public PlotLeft As Integer

        Public PlotScale As Double

        Public PlotTop As Integer

        ''' <summary>
        ''' With PlotWidth and PlotHeight both still 0, PlotWidth / PlotHeight gives NaN because
        ''' VB's / works in Double. PlotWidth \ PlotHeight throws DivideByZeroException instead.
        ''' </summary>
        Public PlotRatio As Double

        Public PlotWidth As Integer

        Public PlotHeight As Integer

        ''' <summary>
        ''' Starts at 0, so integer-dividing an item count by it with \ before assignment throws
        ''' DivideByZeroException.
        ''' </summary>
        Public LegendColumns As Integer

        Public ShowLegend As Boolean

        Public ShowXAxis As Boolean

        Public ShowYAxis As Boolean

        Public ShowTicks As Boolean

        Public ActiveFontIndex As Integer

        Public CurrentMarkerStyle As Reporting2.IdPair

        Public DecimalSeparatorIndex As Integer

        Public ThousandSeparatorIndex As Integer

        Public NegativeStyleIndex As Integer

        Public CurrencyIndex As Integer

        Public UseThousandSeparator As Boolean

        Public UseScientificNotation As Boolean

        Public ShowZeroValues As Boolean

        Public ShowNegativeInRed As Boolean

        Public AutoScaleAxes As Boolean

        Public AutoFitColumns As Boolean

        Public AllowEditing As Boolean

        Public AllowSorting As Boolean

        ''' <summary>
        ''' The minimum, maximum and default row heights all start at 0. Nothing here enforces
        ''' Minimum &lt;= Default &lt;= Maximum.
        ''' </summary>
        Public MinimumRowHeight As Integer

        Public MaximumRowHeight As Integer

        Public DefaultRowHeight As Integer

        Public DefaultFontName As String

        Public DefaultSheetName As String

        Public DefaultColumnWidth As Integer

        Public DefaultColumnCount As Integer

        Public DefaultRowCount As Integer

        Public DefaultSkinName As String

        Public CurrentTemplate As AutoReportModule.ReportSettings

        Public CurrentTemplateOptions As AutoReportModule.PrintSettings

        Public CurrentTemplateStyle As AutoReportModule.Orientation2

        Public PrimaryFontInfo As AppEnums.DisplayStyle

        Public SecondaryFontInfo As AppEnums.DisplayStyle

        Public CurrentFontStyle As AutoReportModule.Orientation2

        Public MaxFontCount As Integer

        Public MinFontCount As Integer

        Public CurrentSheetFormat As Reporting2.OptionSet

        Public SheetCount As Integer

        Public ActiveSheetIndex As Integer

        Public SelectedSheetIndex As Integer

        ''' <summary>
        ''' Color is a structure, so this starts as Color.Empty, with A, R, G and B all 0 and
        ''' IsEmpty True. It draws as fully transparent.
        ''' </summary>
        Public HighlightColor As Color

        Public HighlightColorName As String

        Public HighlightIndex As Integer

        Public IsHighlighted As Boolean

        ''' <summary>
        ''' Single and starting at 0, which as an opacity means fully transparent.
        ''' </summary>
        Public HighlightOpacity As Single

        Public OpenOutputForms() As ZENDEZO.OutputFrm

        ''' <summary>
        ''' Holds a reference, not a copy. After the form is closed and disposed, this field still
        ''' refers to it until reassigned, and most members then throw ObjectDisposedException.
        ''' </summary>
        Public ActiveOutputForm As ZENDEZO.OutputFrm

        Public LastOutputForm As ZENDEZO.OutputFrm

        ''' <summary>
        ''' Declared without New, so this is Nothing until a collection is assigned.
        ''' </summary>
        Public RecentFileList As System.Collections.Specialized.StringCollection

        Public RecentFileLimit As Integer

        Public RecentFileIndex As Integer

        Public IsRecentListChanged As Boolean

        Public IsUpdateAvailable As Boolean

        Public IsUpdateChecked As Boolean

        Public UpdateCheckCount As Integer

        ''' <summary>
        ''' Long, wide enough for DateTime.Ticks. If it holds ticks, one day is 864,000,000,000 of
        ''' them.
        ''' </summary>
        Public LastUpdateCheckTicks As Long
        ''' <summary>
        ''' Together with the minor, build and revision fields these can form a System.Version. Its
        ''' constructor throws ArgumentOutOfRangeException for any negative part, and Version
        ''' comparison checks major first.
        ''' </summary>
        Public UpdateVersionMajor As Integer

        Public UpdateVersionMinor As Integer

        Public UpdateVersionBuild As Integer

        Public UpdateVersionRevision As Integer

        Public UpdateUrl As String

        Public UpdateDownloadCount As Integer

        Public UpdateStatusCode As Integer

        Public UpdateRetryCount As Integer

        Public UpdateErrorCode As Integer

        ''' <summary>
        ''' Each array in this group has its own count field. The counts are not derived from
        ''' .Length, so a count larger than the array's length overruns it.
        ''' </summary>
        Public UpdateFileNames() As String

        Public UpdateFileCount As Integer

        Public UpdateMessages() As String

        Public UpdateMessageCount As Integer

        Public UpdateNotes() As String

        Public UpdateNoteCount As Integer

        Public UpdateLinks() As String

        Public UpdateTitles() As String

        Public UpdateDaysBetween As Integer

        Public UpdateHoursBetween As Integer

        Public UpdateMinutesBetween As Integer

        ''' <summary>
        ''' Kept beside NormalityStatistics, NormalityPValues and NormalityTestCount. Nothing here
        ''' makes the three arrays the same length.
        ''' </summary>
        Public NormalityTestTypes() As Distributions.NormalityTestType

        Public NormalityStatistics() As Double

        Public NormalityPValues() As Double

        Public NormalityTestCount As Integer

        Public ProbabilityCalcTypes() As ZENDEZO.ProbCalcType

        Public ProbabilityCalcCount As Integer

        Public ProbabilityDecimals As Integer

        Public ProbabilityMode As Integer

        Public IsNormalityTested As Boolean

        Public IsProbabilityCalculated As Boolean

        Public IsPValueShown As Boolean

        Public IsConfidenceShown As Boolean

        Public ConfidenceLevelIndex As Integer

        Public ConfidenceLabel As String

        Public ConfidenceFormula As String

        Public SampleSizeOne As Integer

        Public SampleSizeTwo As Integer

        ''' <summary>
        ''' Not computed from SampleSizeOne and SampleSizeTwo anywhere in this module, so it holds
        ''' whatever was last assigned.
        ''' </summary>
        Public SampleSizeCombined As Integer

        Public IsEqualVariance As Boolean

        Public IsPaired As Boolean

        Public Const UpgradePageUrl As String = "https://www.renlevo.example/software/renlevo/upgrade/"

        Public Const UpdateFeedUrl As String = "https://www.renlevo.example/updates/ncssupdates.xml"

        Public UpdateCheckInterval As Integer

        ''' <summary>
        ''' The key constants in this block are lookup names. Renaming one means values stored under
        ''' the old name are no longer found.
        ''' </summary>
        Public Const UpdateInitMessageShownKey As String = "CheckForUpdatesInitMessageShown"

        Public UpdateCheckIndex As Integer

        Public Const CheckForUpdatesKey As String = "CheckForUpdates"

        Public UpdateSettings As ImageFactory.ViewMode2

        Public Const UpdateCheckFreqKey As String = "UpdateCheckFreq"

        ''' <summary>
        ''' Nine choices separated by ";". Splitting gives index 0 "Every time the software starts"
        ''' through index 8 "Once a year". Inserting or reordering entries changes the meaning of
        ''' any index into this list.
        ''' </summary>
        Public Const UpdateCheckFreqOptions As String = "Every time the software starts;Once a day;Once a week;Once every 2 weeks;Once a month;Once every 2 months;Once every 3 months;Once every 6 months;Once a year"

        ''' <summary>
        ''' Starts at 0, which picks the first entry once UpdateCheckFreqOptions is split on ";".
        ''' The valid range is 0 to 8, and an index of 9 or more on the split array throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Public UpdateCheckFreqIndex As Integer

        Public Const UpgradeBannerDontNotifyKey As String = "UpgradeProductBannerAdDontNotify"

        Public UpgradeBannerDontNotifyValue As Integer

        Public Const UpgradeMessageDontNotifyKey As String = "UpgradeProductMessageDontNotify"

        Public UpgradeMessageDontNotifyValue As Integer

        Public Const UpdateVersionDontNotifyKey As String = "UpdateVersionDontNotify"

        Public Const UpdateChecksFailedKey As String = "UpdateChecksFailed"

        Public Const LastUpdateCheckDateKey As String = "LastUpdateCheckDate"

        Public Const LastUpdateCheckVersionKey As String = "LastUpdateCheckVersion"

        Public UpgradeMessageCount As Integer

        Public Const UpgradeMessageKey As String = "UpgradeProductMessage"

        Public UpgradeAdCount As Integer

        Public Const UpgradeAdKey As String = "UpgradeProductAd"

        Public UpgradeAdText As String

        Public Const UpgradeBannerAdKey As String = "UpgradeBannerAdMessage"

        Public UpgradeBannerAdText As String

        ''' <summary>
        ''' A Single in seconds. An API that takes milliseconds needs it multiplied by 1000, so 5
        ''' becomes 5000.
        ''' </summary>
        Public UpdateTimeoutSeconds As Single = 5
        Public UpdateTimestampValue As Double = 8.0122525544242E+09

        ''' <summary>
        ''' VB array sizes are upper bounds, so this holds 331 elements, indexes 0 to 330.
        ''' </summary>
        Public CharacterWidths As Integer() = New Integer(330) {}

        ''' <summary>
        ''' Unlike most numeric fields here, this one has an initializer, so it reads 2 from first
        ''' use.
        ''' </summary>
        Public DefaultPrecision As Integer = 2
        ''' <summary>
        ''' Runs during module initialization. If this call throws, the whole module fails to
        ''' initialize.
        ''' </summary>
        Public DefaultUpdateCheckDays As Integer = ImageFactory.[Get](100)

        ''' <summary>
        ''' A For loop from DefaultStartIndex To DefaultEndIndex visits 100 and 101, two passes.
        ''' </summary>
        Public DefaultStartIndex As Integer = 100
        Public DefaultEndIndex As Integer = 101

        ''' <summary>
        ''' Single shared dialog instances, so Filter, FileName and InitialDirectory set in one use
        ''' carry into the next.
        ''' </summary>
        Public OpenDataFileDialog As New OpenFileDialog
        ''' <summary>
        ''' Created during module initialization and kept for the life of the process. Nothing in
        ''' this module disposes either dialog.
        ''' </summary>
        Public SaveDataFileDialog As New SaveFileDialog

        ''' <summary>
        ''' These minimums start at 1 and, being fields, can be lowered to 0 or below by any caller.
        ''' </summary>
        Public MinimumSelectionCount As Integer = 1

        Public MinimumLevelCount As Integer = 1

        Public MinimumGroupCount As Integer = 1

        Public MinimumTrialCount As Integer = 1

        Public MinimumVariableCount As Integer = 1

        ''' <summary>
        ''' Computed at run time, so it can differ in the last digit from the LnTwoValue constant.
        ''' </summary>
        Public LnTwo As Double = Math.Log(2)

        ''' <summary>
        ''' DBNull.Value, not Nothing. An "Is Nothing" test on this is False, so test it with
        ''' IsDBNull.
        ''' </summary>
        Public EmptyValue As Object = System.DBNull.Value

        ''' <summary>
        ''' Math.Sqrt(2) squared gives 2.0000000000000004, so SqrtTwo * SqrtTwo = 2 is False.
        ''' </summary>
        Public SqrtTwo As Double = Math.Sqrt(2)

        ''' <summary>
        ''' Fields, not Consts, so any caller can change ZeroIndex, SixCount or TwoCount, and every
        ''' later reader sees the new value.
        ''' </summary>
        Public ZeroIndex As Integer = 0

        Public SixCount As Integer = 6

        Public TwoCount As Integer = 2

        ''' <summary>
        ''' Seventeen elements each, indexes 0 to 16.
        ''' </summary>
        Public ColumnHeaders(16) As String
        ''' <summary>
        ''' RowHeaders has the same 17 elements as ColumnHeaders, each starting as Nothing.
        ''' </summary>
        Public RowHeaders(16) As String

        ''' <summary>
        ''' Each string is read once, at module initialization. Later changes to the string table or
        ''' UI language do not refresh these fields. A failing read here stops the whole module from
        ''' initializing.
        ''' </summary>
        Public LocalizedTextOne As String = StringTable.ReadString(44301)
        Public LocalizedTextTwo As String = StringTable.ReadString(1423495)
        Public LocalizedTextThree As String = StringTable.ReadString(1423620)
        Public LocalizedTextFour As String = StringTable.ReadString(1423629)
        Public LocalizedTextFive As String = StringTable.ReadString(1423636)
        Public LocalizedTextSix As String = StringTable.ReadString(1423643)
        Public LocalizedTextSeven As String = StringTable.ReadString(1423650)
        Public LocalizedTextEight As String = StringTable.ReadString(1423657)
        Public LocalizedTextNine As String = StringTable.ReadString(1423664)
        Public LocalizedTextTen As String = StringTable.ReadString(1423675)
        Public LocalizedTextEleven As String = StringTable.ReadString(1423686)
        Public LocalizedTextTwelve As String = StringTable.ReadString(1423693)
        Public LocalizedTextThirteen As String = StringTable.ReadString(1423702)
        Public LocalizedTextFourteen As String = StringTable.ReadString(1423715)
        Public LocalizedTextFifteen As String = StringTable.ReadString(1423722)
        Public LocalizedTextSixteen As String = StringTable.ReadString(1423731)
        Public LocalizedTextSeventeen As String = StringTable.ReadString(1423740)
        Public LocalizedTextEighteen As String = StringTable.ReadString(1423751)
        Public LocalizedTextNineteen As String = StringTable.ReadString(1423758)
        Public LocalizedTextTwenty As String = StringTable.ReadString(1423765)
        Public LocalizedTextTwentyOne As String = StringTable.ReadString(1423778)
        Public LocalizedTextTwentyTwo As String = StringTable.ReadString(1423793)
        Public LocalizedTextTwentyThree As String = StringTable.ReadString(1423804)
        Public LocalizedTextTwentyFour As String = StringTable.ReadString(1423817)
        Public LocalizedTextTwentyFive As String = StringTable.ReadString(1423828)
        Public LocalizedTextTwentySix As String = StringTable.ReadString(1423839)
        Public LocalizedTextTwentySeven As String = StringTable.ReadString(1423850)
        Public LocalizedTextTwentyEight As String = StringTable.ReadString(1423861)
        Public LocalizedTextTwentyNine As String = StringTable.ReadString(1423870)
        Public LocalizedTextThirty As String = StringTable.ReadString(1423883)
        Public LocalizedTextThirtyOne As String = StringTable.ReadString(1423896)
        Public LocalizedTextThirtyTwo As String = StringTable.ReadString(1423907)
        Public LocalizedTextThirtyThree As String = StringTable.ReadString(1423924)
        Public LocalizedTextThirtyFour As String = StringTable.ReadString(1423931)
        Public LocalizedTextThirtyFive As String = StringTable.ReadString(1423938)
        Public LocalizedTextThirtySix As String = StringTable.ReadString(1423947)
        Public LocalizedTextThirtySeven As String = StringTable.ReadString(1423954)
        Public LocalizedTextThirtyEight As String = StringTable.ReadString(1423967)
        Public LocalizedTextThirtyNine As String = StringTable.ReadString(1423974)
        Public LocalizedTextForty As String = StringTable.ReadString(1423981)
        Public LocalizedTextFortyOne As String = StringTable.ReadString(1423988)
        Public LocalizedTextFortyTwo As String = StringTable.ReadString(1423995)
        Public LocalizedTextFortyThree As String = StringTable.ReadString(1424002)
        Public LocalizedTextFortyFour As String = StringTable.ReadString(1424009)
        Public LocalizedTextFortyFive As String = StringTable.ReadString(1424016)
        Public LocalizedTextFortySix As String = StringTable.ReadString(1424023)
        Public LocalizedTextFortySeven As String = StringTable.ReadString(1424034)
        Public LocalizedTextFortyEight As String = StringTable.ReadString(1424043)
        Public LocalizedTextFortyNine As String = StringTable.ReadString(1424056)
        Public LocalizedTextFifty As String = StringTable.ReadString(1424067)
        Public LocalizedTextFiftyOne As String = StringTable.ReadString(1424078)
        Public LocalizedTextFiftyTwo As String = StringTable.ReadString(1424085)
        Public LocalizedTextFiftyThree As String = StringTable.ReadString(1424092)
        Public LocalizedTextFiftyFour As String = StringTable.ReadString(1424103)
        Public LocalizedTextFiftyFive As String = StringTable.ReadString(1424112)
        Public LocalizedTextFiftySix As String = StringTable.ReadString(1424119)
        Public LocalizedTextFiftySeven As String = StringTable.ReadString(1424126)
        Public LocalizedTextFiftyEight As String = StringTable.ReadString(1424141)
        Public LocalizedTextFiftyNine As String = StringTable.ReadString(1424148)
        Public LocalizedTextSixty As String = StringTable.ReadString(1424161)
        Public LocalizedTextSixtyOne As String = StringTable.ReadString(1424172)
        Public LocalizedTextSixtyTwo As String = StringTable.ReadString(1424181)
        Public LocalizedTextSixtyThree As String = StringTable.ReadString(1424190)
        Public LocalizedTextSixtyFour As String = StringTable.ReadString(1424203)
        Public LocalizedTextSixtyFive As String = StringTable.ReadString(1424210)
        Public LocalizedTextSixtySix As String = StringTable.ReadString(1424217)
        Public LocalizedTextSixtySeven As String = StringTable.ReadString(1424224)
        Public LocalizedTextSixtyEight As String = StringTable.ReadString(1424231)
        Public LocalizedTextSixtyNine As String = StringTable.ReadString(1424242)
        Public LocalizedTextSeventy As String = StringTable.ReadString(1424255)
        Public LocalizedTextSeventyOne As String = StringTable.ReadString(1424268)
        Public LocalizedTextSeventyTwo As String = StringTable.ReadString(1424277)
        Public LocalizedTextSeventyThree As String = StringTable.ReadString(1424290)
        Public LocalizedTextSeventyFour As String = StringTable.ReadString(1424297)
        Public LocalizedTextSeventyFive As String = StringTable.ReadString(1424312)
        Public LocalizedTextSeventySix As String = StringTable.ReadString(1424319)
        Public LocalizedTextSeventySeven As String = StringTable.ReadString(1424326)
        Public LocalizedTextSeventyEight As String = StringTable.ReadString(1424333)
        Public LocalizedTextSeventyNine As String = StringTable.ReadString(1424342)
        Public LocalizedTextEighty As String = StringTable.ReadString(1424349)
        Public LocalizedTextEightyOne As String = StringTable.ReadString(1424360)
        Public LocalizedTextEightyTwo As String = StringTable.ReadString(1424369)

        ''' <summary>
        ''' A field, not a Const. ProcedureEntries below is sized from its value at initialization
        ''' only, so changing it later does not resize that array.
        ''' </summary>
        Public MaxProcedureCount As Integer = 542
        ''' <summary>
        ''' Unlike MaxProcedureCount, no array in this module is sized from it, so changing it has
        ''' no effect on allocations made here.
        ''' </summary>
        Public MaxVariableCount As Integer = 100

        ''' <summary>
        ''' Two elements, indexes 0 and 1.
        ''' </summary>
        Public DefaultResultTables(1) As Reporting2.IdPair
        ''' <summary>
        ''' Starts at 6, while DecimalPlaces starts at 0. Nothing here copies this default into that
        ''' field.
        ''' </summary>
        Public DefaultDecimalPlaces As Integer = 6
        ''' <summary>
        ''' 101 flags, indexes 0 to 100.
        ''' </summary>
        Public SelectedFlags(100) As Boolean

        ''' <summary>
        ''' The New runs the type's constructor during module initialization. If that constructor
        ''' throws, the module cannot initialize, and every member of it becomes unusable.
        ''' </summary>
        Public DefaultOptions As New PanelLoader.OptionSet
        ''' <summary>
        ''' Upper bound 542 + 50 = 592, so 593 entries. This depends on MaxProcedureCount being
        ''' declared above. Moved below, it would still be 0 here and the array would get only 51
        ''' entries.
        ''' </summary>
        Public ProcedureEntries() As Licensing.IndexEntry = New Licensing.IndexEntry(MaxProcedureCount + 50) {}

        ''' <summary>
        ''' Nine elements, indexes 0 to 8. The same holds for ChartStyleIndexes and ColorIndexes.
        ''' </summary>
        Public ChartTypeIndexes(8) As Integer

        Public ChartStyleIndexes(8) As Integer
        ''' <summary>
        ''' Exactly one element, index 0.
        ''' </summary>
        Public SingleIndexBuffer() As Integer = New Integer(0) {}
        Public ColorIndexes() As Integer = New Integer(8) {}

        ''' <summary>
        ''' 21 elements, indexes 0 to 20.
        ''' </summary>
        Public MarkerStyleIndexes(20) As Integer
        ''' <summary>
        ''' Initialized last, after all the declarations above it.
        ''' </summary>
        Public LocalizedTextEightyThree As String = StringTable.ReadString(1424380)
    End Module
End Namespace
