' Declares only the private fields of GSTwoPoissons, with no methods, constructors or
' initializers, so each field holds its language default until it is assigned. Several names hide
' library functions or are reserved words, which changes how code in the class must call or
' reference them.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissons
    ''' <summary>
    ''' Numeric fields start at zero and reference fields at Nothing until something assigns them.
    ''' </summary>
    Private GroupFactors As Reporting.Factors.FactorType()
    ''' <summary>
    ''' Levels shares its element type with GroupFactors, Factors, FactorsSecondary, ControlFactors
    ''' and Categories, but each is a separate field, so assigning one does not change what the
    ''' others refer to.
    ''' </summary>
    Private Levels As Reporting.Factors.FactorType()
    Private _runningTotal As Double
    ''' <summary>
    ''' String fields start as Nothing, not as empty text, so calls such as .Length on them throw
    ''' until they are assigned.
    ''' </summary>
    Private StudyTitle As String
    Private Footnote As String
    ''' <summary>
    ''' Alpha starts at 0.0, which is a valid Double, so reading it before assignment silently gives
    ''' zero rather than raising an error.
    ''' </summary>
    Private Alpha As Double
    Private Comment As String
    ''' <summary>
    ''' These arrays are Nothing until assigned or ReDim'd, and indexing them before that throws
    ''' NullReferenceException.
    ''' </summary>
    Private RateOneValues As Double()
    Private RateTwoValues As Double()
    Private PeriodCount As Integer
    Private Tolerance As Double
    Private ZTypes As Integer()
    ''' <summary>
    ''' ZTypes, BoundaryValues, InformationFractions, ZScores and ProbabilityValues are independent
    ''' arrays, and nothing in these declarations keeps their lengths equal, so indexing one by
    ''' another's bounds needs a check.
    ''' </summary>
    Private BoundaryValues As Double()
    Private InformationFractions As Double()
    Private ZScores As Double()
    Private ProbabilityValues As Double()
    Private SuppressOutput As Integer
    Private _breakParms As Reporting.Reporting2.BreakParmType
    Private Factors As Reporting.Factors.FactorType()
    ''' <summary>
    ''' In this two-dimensional Object array, elements start as Nothing once allocated, and numbers
    ''' stored in it are boxed, so reading one back as Double needs a conversion. GetUpperBound(0)
    ''' and GetUpperBound(1) give its real bounds, and RowCount and ColumnCount do not follow them
    ''' by themselves.
    ''' </summary>
    Private ResultGrid As Object(,)
    Private RowCount As Integer
    Private ColumnCount As Integer
    Private PageIndex As Integer
    Private BreakParamsSecondary As Reporting.Reporting2.BreakParmType
    Private FactorsSecondary As Reporting.Factors.FactorType()
    Private ResultGridSecondary As Object(,)
    ''' <summary>
    ''' DecimalPlaces and Decimals are separate Integer fields, so setting one leaves the other at
    ''' its own value.
    ''' </summary>
    Private DecimalPlaces As Integer
    Private MaxIterations As Integer
    Private Seed As Integer
    Private Sensitivity As Double
    Private Inflation As Double
    Private TitleText As String
    Private Width As Integer
    Private Height As Integer
    Private Caption As String
    Private DiffFormat As String
    Private Units As String
    Private Heading As String
    Private Notes As String
    Private _nFormat As String
    Private _maxValFormat As String
    Private _propsActFormat As String
    Private _runningTotalFormat As String
    ''' <summary>
    ''' FormatString is a different member from the Format field, and only Format hides
    ''' Strings.Format.
    ''' </summary>
    Private FormatString As String
    Private DateText As String
    Private PercentFormat As String
    Private SheetName As String
    Private Author As String
    Private Reference As String
    Private Keyword As String
    Private LineCount As Integer
    ''' <summary>
    ''' The type is written as Reporting.Values.ValueType, so it is not System.ValueType. MinValue,
    ''' MaxValue, Increment, Baseline and Value share this type.
    ''' </summary>
    Private DefaultValue As Reporting.Values.ValueType
    Private Precision As Integer
    Private ControlFactors As Reporting.Factors.FactorType()
    Private PanelForm As PanelFrm
    Private Indices As Integer()
    Private Subjects As Reporting.GroupSequentialPlotSetup.GSSubjectType()
    Private GroupSeq As Reporting.GroupSequentialPlotSetup.GroupSequentialType
    Private MeanType As Reporting.GroupSequentialModule.GSMeanType
    Private Title As String
    Private Subject As String
    Private ReportSheet As Reporting.Reporting2.HeType
    Private Mean As Double
    Private Index As Integer
    Private BoxPlotSettings As Reporting.LegendDrawing.BoxPlotInStructure
    ''' <summary>
    ''' An enum field starts at the underlying value 0, whether or not _InputType names a member
    ''' with that value.
    ''' </summary>
    Private InputType As Enums._InputType
    Private Min As Integer
    Private Max As Integer
    Private _firstIndex As Integer
    Private _currentStage As Integer
    Private Span As Integer
    Private _lastIndex As Integer
    Private Padding As Integer
    Private Scale As Double
    Private Rows As Integer
    ''' <summary>
    ''' Inside a property Set accessor that keeps the default parameter name, the implicit Value
    ''' parameter hides this field, so the field must be reached there as Me.Value.
    ''' </summary>
    Private Value As Reporting.Values.ValueType
    Private FactorVarNo As Integer
    Private Description As String
    Private _looks As Reporting.GroupSequentialModule.LookType()
    Private Categories As Reporting.Factors.FactorType()
    Private Prefix As String
    Private Suffix As String
    Private Separator As String
    Private Version As Integer
    ''' <summary>
    ''' MissingValue starts at 0.0, so until it is assigned it equals any genuine zero it is
    ''' compared with.
    ''' </summary>
    Private MissingValue As Double
    Private Count As Integer
    Private Columns As Integer
    Private Segments As Integer
    Private SimulationCount As Integer
    Private Cycles As Integer
    Private _panelObjects As Reporting.Reporting2.PanelObjType()
    Private RowBuffer As Object()
    Private ItemCount As Integer
    Private Tag As String
    Private Notation As String
    Private Ratio As Double
    ''' <summary>
    ''' Inside this class, an unqualified Format(...) binds to this String field instead of the
    ''' Strings.Format function, so formatting calls here need the Strings. prefix.
    ''' </summary>
    Private Format As String
    Private Symbol As String
    Private Start As Integer
    ''' <summary>
    ''' End is a reserved word, so this field needs brackets, and every unqualified use of it must
    ''' be written [End].
    ''' </summary>
    Private [End] As Integer
    Private Flags As Integer
    Private _pageLabels As String()
    Private Rulers As Reporting.Reporting2.RulerType()
    Private _sectionIndex As Integer
    Private _sectionLists As Reporting.Reporting2.SectionListType()
    ''' <summary>
    ''' Left and Right hide the Strings.Left and Strings.Right functions inside this class, so
    ''' substring calls need the Strings. prefix.
    ''' </summary>
    Private Left As Integer
    Private Top As Integer
    Private Right As Integer
    Private Bottom As Integer
    Private Depth As Integer
    Private Stride As Integer
    Private Anchor As Integer
    Private Pivot As Integer
    Private Marker As Integer
    Private Tick As Integer
    Private Grid As Integer
    Private Frame As Integer
    Private Bar As Integer
    Private Knot As Integer
    Private Slot As Integer
    Private Lane As Integer
    Private Level As Integer
    Private Weight As Integer
    ''' <summary>
    ''' These flags are Integer, not Boolean. Assigning True stores -1 and False stores 0, and CBool
    ''' turns any nonzero value into True, so a test such as = 1 does not match a stored True.
    ''' </summary>
    Private _hasLowerBound As Integer
    Private _hasUpperBound As Integer
    Private _simulationFlag As Integer
    Private _hasCrossing As Integer
    Private _hasFutilityStop As Integer
    Private _hasEfficacyStop As Integer
    Private _hasTransition As Integer
    Private _hasInterim As Integer
    Private _hasFinalAnalysis As Integer
    Private Total As Integer
    ''' <summary>
    ''' There are seven title-row fields, A to G, and ten alternate-row fields, A to J, with Pad
    ''' declared between _altRowF and _altRowG. All of them start at 0.
    ''' </summary>
    Private _titleRowA As Integer
    Private _titleRowB As Integer
    Private _titleRowC As Integer
    Private _titleRowD As Integer
    Private _titleRowE As Integer
    Private _titleRowF As Integer
    Private _titleRowG As Integer
    Private _altRowA As Integer
    Private _altRowB As Integer
    Private _altRowC As Integer
    Private _altRowD As Integer
    Private _altRowE As Integer
    Private _altRowF As Integer
    Private Pad As Integer
    Private _altRowG As Integer
    Private _altRowH As Integer
    Private _altRowI As Integer
    Private _altRowJ As Integer
    Private ScatterPlots As Reporting.LegendStructures.ScatterPlotType()
    Private Legend As String
    Private Hint As String
    ''' <summary>
    ''' Object fields accept any value. A number or structure assigned to one is boxed into a copy,
    ''' so later changes to the original structure do not show through the field.
    ''' </summary>
    Private Payload As Object
    Private Quantile As Double
    Private Epoch As Integer
    Private Batch As Integer
    Private Extra As Object
    Private Snapshot As Object
    Private Buffer As Object
    Private Cache As Object
    Private Handle As Object
    Private Owner As Object
    Private Holder As Object
    Private Wrapper As Object
    Private Sink As Object
    Private Decimals As Integer
    Private MinValue As Reporting.Values.ValueType
    Private MaxValue As Reporting.Values.ValueType
    Private Counter As Integer
    Private Increment As Reporting.Values.ValueType
    Private Baseline As Reporting.Values.ValueType
    Private Lower As Integer
    Private VariableLabels As Integer
    ''' <summary>
    ''' First through Tenth are ten Object fields. With Option Strict On, each needs a cast before
    ''' its members can be called. Without it, such calls are late-bound and resolved only at run
    ''' time.
    ''' </summary>
    Private First As Object
    Private Second As Object
    Private Third As Object
    Private Fourth As Object
    Private Fifth As Object
    Private Sixth As Object
    Private Seventh As Object
    Private Eighth As Object
    Private Ninth As Object
    Private Tenth As Object
    ''' <summary>
    ''' Alias is a reserved word, so this field needs brackets, and every unqualified use of it must
    ''' be written [Alias].
    ''' </summary>
    Private [Alias] As String
    Private Code As String
    Private Token As String
    Private Signature As String
    Private Source As Object
    Private Target As Object
    Private Sender As Object
    Private Receiver As Object
    Private Context As Object
    Private State As Object
    Private Sequence As Integer
    Private Ordinal As Integer
    Private Digits As Integer
    Private Exponent As Integer
    Private Mantissa As Integer
    ''' <summary>
    ''' Numerator and Denominator both start at 0. With them, Numerator / Denominator converts to
    ''' Double and gives NaN, while Numerator \ Denominator throws DivideByZeroException.
    ''' </summary>
    Private Numerator As Integer
    Private Denominator As Integer
    Private Product As Integer
    Private Quotient As Integer
    Private Remainder As Integer
    Private Reserve As Integer
    Private Capacity As Integer
    Private Length As Integer
    Private Lines As String()
    Private Words As String()
    ''' <summary>
    ''' Variance and Median are single Doubles, while Deviations and Quantiles are arrays. The
    ''' scalar Quantile field is separate from Quantiles.
    ''' </summary>
    Private Variance As Double
    Private Deviations As Double()
    Private Median As Double
    Private Quantiles As Double()
    Private Paths As String()
    Private Urls As String()
    Private Data As Object
    Private Revision As Integer
    Private _pttTitleText As String
    ''' <summary>
    ''' RandomSeed is a Double and Seed is an Integer, kept as separate fields, and SeedWasGenerated
    ''' starts False. Converting RandomSeed to Integer with CInt rounds halves to even, so 2.5
    ''' becomes 2 and 3.5 becomes 4, and an implicit conversion does not compile under Option Strict
    ''' On.
    ''' </summary>
    Private RandomSeed As Double
    Private SeedWasGenerated As Boolean
End Class
End Namespace
