Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoisson

    '         ************************   Class Level Variables   ************************

    '  Group sequential test of a Poisson rate.
    '  One group variable with two levels is passed in.  The two levels specify the sample data and 
    '     comparison data levels.
    '  For one of these two levels, an optional event variable (E_var) is passed in.  
    '  When this E_var is present, this is the level to be tested for event occurence (SampleData).
    '    E_VAR         GROUP VAR                  Meaning   
    '  -----------   -----------------------------   ----------------------------------------
    '   Not present      omitted                     Sample of data
    '                   Sample       G_VAR1           Comparison data 
    '       V            Sample       G_VAR1           Sample of data 
    '       V           Comparison    G_VAR1           Comparison data
    '  
    '  When the E_var is present, the event levels are all events, missed events, and no. of events
    '  E_LVL3 = All       :  sample data is all events 
    '  E_LVL3 = Missed    :  sample data is missed events 
    '  E_LVL3 = No. of    :  sample data is no. of events.

    Private RunningTotal As Double
    ''' <summary>
    ''' These fields are Private but shared by every Partial part of GSOnePoisson in this namespace,
    ''' so a rename or type change here reaches all of those parts. NotInheritable means no subclass
    ''' can add to or override this state.
    ''' </summary>
    Private ReportTitle As String                  'Name of hypothesis test (always Equality)
    Private ReportSubtitle As String                  'Name of scalar test statistic (always Z test)
    ''' <summary>
    ''' Double fields start at 0. Rate keeps that value until it is assigned, so anything read
    ''' before then sees 0.
    ''' </summary>
    Private Rate As Double                  'Standardized Z test statistic
    Private Notes As String                  'Null Hypothesis
    ''' <summary>
    ''' Arrays declared with empty parentheses stay Nothing until a ReDim gives them bounds, so
    ''' UBound or indexing before that throws. A plain ReDim clears the old values, while ReDim
    ''' Preserve keeps them but can only resize the last dimension.
    ''' </summary>
    Private Boundaries() As Double                'LCL data {not used currently}
    Private SpendingValues() As Double                'UCL data {not used currently}
    ''' <summary>
    ''' Starts at 0. A For loop from 1 To StageCount therefore runs zero times until this is set.
    ''' </summary>
    Private StageCount As Integer                 'Number of observations in Sample Data or times
    Private Power As Double                  'Overall total of Y in Sample Data
    Private BoundaryFlags() As Integer               'the original index for sorted time data; used for EVENTS
    ''' <summary>
    ''' Information, ZValues, PValues and Exposures are separate arrays. Nothing in these
    ''' declarations ties their lengths together, so each needs its own ReDim to the intended size.
    ''' </summary>
    Private Information() As Double                'Sequence of means for Sample Data (entire sample)
    Private ZValues() As Double                'Sequence of or-Hat vals (covariance matrix .. for tests)
    Private PValues() As Double                'Sequence of cumulative sums
    Private Exposures() As Double                'Sequence of sums for Sample Data (entire sample)
    Private Mode As Integer                 'number of total groups
    Private _breakParms As Reporting.Reporting2.BreakParmType
    'Break Parameter Type {Equally Spaced or Use Group Boundaries Spec.}
    Private FactorList() As Reporting.Factors.FactorType
    'Factor Type array used to create variables for data
    Private SummaryGrid(,) As Object               'Survey data loaded into memory as 2 dimensional array 
    Private RowCount As Integer                 'number of rows in the workbook (including the header)
    Private ColumnCount As Integer                 'number of columns in the workbook
    Private PageIndex As Integer                 'integer code for Cov Mat risk 
    Private SecondBreakParameter As Reporting.Reporting2.BreakParmType
    'Break Parameter Type {Equally Spaced or Use Group Boundaries Spec.}
    Private SecondFactors() As Reporting.Factors.FactorType
    'Factor Type array used to create variables for data
    Private SecondSummaryGrid(,) As Object               'Survey data loaded into memory as 2 dimensional array 
    Private ResultCount As Integer                 'number of rows in the workbook (including the header)
    Private Iterations As Integer                 'number of columns in the workbook
    Private MaxIterations As Integer                 'integer code for Cov Mat risk 
    Private LowerBound As Double                  'Lower limit of  Step B search
    Private UpperBound As Double                  'Upper limit of  Step B search
    Private DesignLabel As String                  'Note about four GSSubject values
    Private SelectedIndex As Integer                 'used to pass estimates of rates to Fence2 or Tamr.. 0/1
    Private TotalRows As Integer                 'dimension sizes for Zinput
    Private DisplayName As String                  'prospective label
    Private NumberFormat As String                  'retrospective label
    Private LabelText As String
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. Concatenation with &amp; treats
    ''' Nothing as empty, but calling a String member such as Length or Trim on it throws.
    ''' </summary>
    Private UnitText As String                  '1st half of the multi-line string for recommendations
    Private HeaderText As String                  '2nd half of the multi-line string for recommendations
    Private N1Format As String                  'multi-line string for Comments
    Private MaxValFormat As String                  'Previous comments
    Private PropsActFormat As String                  'string for AR considerations
    Private TotalFormat As String                  'string for construction of End User data 
    Private Caption As String                  'string for Comments
    Private Description As String                  'string for Comments
    Private PercentFormat As String                  'string for Comments
    Private SourceText As String                  'table of ranges
    Private TargetText As String                  'table of ranges
    Private PrefixText As String                  'name for Univariate .. used to produce setting file 
    ''' <summary>
    ''' Starts as Nothing like the other String fields. Use String.IsNullOrEmpty rather than Length
    ''' to test it before it is assigned.
    ''' </summary>
    Private SuffixText As String
    'text to describe selection from combined select and edit of a variable (this can help determine some probs.)
    Private DecimalPlaces As Integer                 'number of variables in font list
    Private StartValue As Reporting.Values.ValueType
    'for scale calculation depends upon whether timetype is Cumulative or Single
    Private EndIndex As Integer                 'number of independent variables in Factor List
    ''' <summary>
    ''' ReferenceFactors, CovariateFactors, InteractionFactors and AllFactors are separate arrays,
    ''' and sizing one does not size the others.
    ''' </summary>
    Private ReferenceFactors() As Reporting.Factors.FactorType                          'factor type array
    Private _panelForm As PanelFrm                'VB panel
    Private GroupIndexes() As Integer               'array of indices for a retrospective risk
    Private _subjectTypes() As Reporting.GroupSequentialPlotSetup.GSSubjectType
    'array for l subject parameterization
    Private _groupSeqDesign As Reporting.GroupSequentialPlotSetup.GroupSequentialType

    Private MeanType As Reporting.GroupSequentialModule.GSMeanType
    Private CovariateFactors() As Reporting.Factors.FactorType       'factor sub-type array
    Private ProjectName As String                  'variable order for Zinput
    Private FileName As String                  'character description for the type of event restriction 
    Private Report As Reporting.Reporting2.HeType        'equal or not
    Private Tolerance As Double                  'event rate value for validation against TempDt
    Private Precision As Integer                 'number of dimensions for the boxplot line-plot
    Private BoxPlotSettings As Reporting.LegendDrawing.BoxPlotInStructure
    Private InputType As Enums._InputType
    'Nothing for all; Form 1 for base form; Form 2 for mixed form; Zinput for full; Zstrong for Strong
    Private ColumnIndex As Integer
    'for new hypothesis type (0=Pick, 1 =Equality, .1not; 2 >=, .1<=; 3 <=, .1>=;
    '     7 >; 7<; 8<; 8>;   9 one mean; 10 two means; 11 any linear; 12 any matrix)
    Private RowIndex As Integer                 'not used here
    Private Anchor As Integer
    'for EndUser.. selection PRE (1=Information, 2=OwenQ; 3=OwenQ Repeated; 4=Truncated Normal)
    Private _currentStage As Integer
    'used to send AR value from info view to Summary Statistics variables gic of RunNewT  command under GSPREelim
    Private TopMargin As Integer
    'zinput dimension size.  If 0 then first version ZInput order
    Private Limit As Integer                 'type of beta (0, 1, 2)
    Private Offset As Integer                 'type of n (0=nOne, 1 = nTwo,  2=Allocation Ratio)
    ''' <summary>
    ''' Starts at 0 like every Double field here. Any ratio formed with it as the divisor gives
    ''' Infinity or NaN, not an exception, until it is assigned.
    ''' </summary>
    Private Weight As Double                  'allocation ratio (n2/n1)
    Private Width As Integer                 'code of one sample test statistic.  See ET1Type Enum in modCorrAnal
    Private EndValue As Reporting.Values.ValueType
    'for scale calculation depends upon whether timetype is Cumulative or Single
    'has Cum.. assume Single
    Private FactorVarNo As Integer
    'for number of factors for Validation (need at least one for exact F test)
    Private TextValue As String                  'rates.  Need No sample for event, then delimracted list of rates
    ''' <summary>
    ''' Nothing until a ReDim sizes it. After that each element holds the default value of LookType.
    ''' </summary>
    Private Looks() As Reporting.GroupSequentialModule.LookType       'LookType array (used to decide between means and p)
    Private InteractionFactors() As Reporting.Factors.FactorType            'factor type array ( new for Validation option )
    Private XAxisLabel As String                  'used in tables of tests (so p-value tests can be different
    Private YAxisLabel As String
    'dependent variable name (specified by users in an EndUser option in the future)
    Private ChartTitle As String                  'independent variables name
    Private SeriesCount As Integer                 'number of event rates in the look (=count minus 1)
    Private _missingValue As Double                  'use to send the post ar value to any form (like StudySummarySummary)
    Private StartRow As Integer                 'number of timeperiods in the event variable
    Private EndRow As Integer
    'TOTAL number of SUBJECTS from HOM spear alpha beta part of Validation
    Private StartColumn As Integer                 'number of simulations spearman correlations part of Validation
    Private SimulationCount As Integer
    Private PageCount As Integer
    Private PanelObjects() As Reporting.Reporting2.PanelObjType     'type of panel objects on a frame
    ''' <summary>
    ''' Every element is typed Object and starts as Nothing after a ReDim. Each element needs a cast
    ''' or late binding before its members can be used.
    ''' </summary>
    Private Row() As Object                'center of data analysis array of objects (like panels, tables, scatter..)
    Private RecordCount As Integer                 'used to send the index for detailed tables from the case report
    Private ExportPath As String                  'EndUser string for data text output
    Private ImportPath As String                  'hour
    Private Ratio As Double                  'inStudy Interval (arbitrary time unit)
    Private GroupLabel As String                  'hour(s) only
    Private SeriesLabel As String                  'Study Interval or trial once a day
    Private MinimumValue As Integer                 'not used
    Private SampleSizeCode As Integer                 'integer code for beta, n1 and n2
    Private StepSize As Integer                 'solve for code
    ''' <summary>
    ''' An array of String, so each element is Nothing after a ReDim until a title is stored in it.
    ''' </summary>
    Private _pageTitles() As String                'variable names for Ruler
    Private Rulers() As Reporting.Reporting2.RulerType         'type of variable for ruler (year, month, day..)
    Private _sectionFlag As Integer                 'code if time intervals are >. = ..than the survival time
    Private _sectionLists() As Reporting.Reporting2.SectionListType
    'For each table and scatter plot it holds the variable index and start and end column
    Private SectionIndex As Integer                 'number of variables used in summary statistics table
    Private FontSize As Integer
    'when this is used for the entire event, it means if failures are followed throughout the trial or not
    Private LineWidth As Integer
    'the main reason for this is that if all events are sparse we can't do p-value test (ProbAddEvent) but if p-value exact then we can
    Private Gap As Integer                 'code for the constant sample number per group esp when Group variable is Strong
    Private Padding As Integer                 'number of dimensions for the LayerValues sections
    Private Rotation As Integer                 'the subtype code for one line text
    Private Opacity As Integer                 'the subtype code for two or more lines of text
    Private Zoom As Integer
    'for sample size method.. 0 only o1 as specified, 1 = o1 loop,  2 = t0 loop  or 3 = one of n1 or n2 to solve
    Private Depth As Integer                 'center of data analysis string for the subject names (indexed by row of this string)
    Private Tier As Integer                 'number of events everyone (if freq var is present then number of events includes that many events least one event)
    Private Priority As Integer
    'a frequency variable can be present and the number of survival times should be expanded to be the number of events including all with freq>1
    Private Sequence As Integer
    ':  +1 step is one period into the future, -1 is one period in the past  etc
    Private Total As Integer                 'number of pages in a spreadsheet
    Private Ordinal As Integer                 'current page number in a spreadsheet
    Private Slot As Integer                 'number of columns in a spreadsheet
    Private Bucket As Integer                 'number of rows in a spreadsheet
    Private Segment As Integer                 'time type command parameter for starting a session with a retrospective risk (Cox..Exp..Gompertz)
    Private Batch As Integer                 'time type command parameter for starting a session with a prospective risk   (Exp random..Gompertz..)
    Private _hasFlagA As Integer                 'time type command parameter for starting a session with an event variable   (prospective risk  Exp random..Gompertz..)
    ''' <summary>
    ''' These flags are Integer, not Boolean. Each starts at 0, and the type alone does not limit it
    ''' to 0 or 1.
    ''' </summary>
    Private _hasFlagB As Integer                 'A label that is editable by the user and can be pasted to a frame
    Private _simulationFlag As Integer
    Private _hasFlagD As Integer                 'A data table or selection from a untable (used in CaseReport) for random samples of data
    Private _hasFlagE As Integer                 'A summary statistics table output from univariate in form of a Section of scalars
    Private _hasFlagF As Integer
    'A limited scatter plot (from a spreadsheet sheet table) with no points - only the mean response values (for Mixed designs or Z plots)
    Private _hasFlagG As Integer                 'A limited scatter plot (from a spreadsheet sheet table) with no points below
    Private _hasFlagH As Integer                 'A limited scatter plot (from a spreadsheet sheet table) with no points above
    Private _hasFlagI As Integer                 'A formatted PictureBox object that is uesd to put the data analysis info on a frame
    Private Kind As Integer                 'A Chart Object
    Private _hasFlagJ As Integer                 'A mirror or two lines that is used as a ruler above a table
    Private _hasFlagK As Integer                 'A picture box with a filter value superimposed and pasted to a frame above the animation used to filter table ViewReport
    Private _hasFlagL As Integer                 'A VB picture box similar to the image typically used for logo frames
    Private _hasFlagM As Integer                 'A formatted textbox used to enter text (other than the label)
    Private _hasFlagN As Integer                 'A NumericStepper with an editable text box and A 1-10% step value - used to set the animation step
    Private _hasFlagO As Integer                 'A horizontal ruler that allows users to edit start and end columns for a table
    Private _hasFlagP As Integer                 'A ViewReport that allows user to select the view report tables and insert them into the current frame.
    Private _hasFlagQ As Integer
    'an animated checktree (a Vertical ruler below a table that allows selection of starting row for display of the current frame with.
    Private _hasFlagR As Integer                 'A line plot or coordinate values
    Private _hasFlagS As Integer                 'reserved for CaseReport assumptions
    Private _hasFlagT As Integer                 'reserved for CaseReport
    Private _hasFlagU As Integer                 'reserved for a textbox of funding statements
    Private _hasFlagV As Integer
    'special form used in Validity to create a group of color line segments in a line segment plot with the same color
    Private Reserve As Integer                 'special form used in Spearman plots Four Corners
    Private _hasFlagW As Integer
    Private _hasFlagX As Integer
    Private _hasFlagY As Integer                 '1=Pre-event restriction used in CIF curves
    Private _hasFlagZ As Integer                 'reserved for computing a threshold (for Validity) and a color region
    ''' <summary>
    ''' Nothing until it is sized. Its length is independent of every other array in this class.
    ''' </summary>
    Private ScatterPlotList() As Reporting.LegendStructures.ScatterPlotType     'center of data analysis array for the scatter plot types
    Private Formula As String
    'title part of the message for the deleted prospective information... 0 observations because of risk change events
    Private Reference As String                  'the 0 Observation change message (changes depending upon the direction of the prospective risk change)
    ''' <summary>
    ''' Typed as Object, so members are reached only through a cast or late binding. A misspelled
    ''' member or the wrong kind of object fails at run time, not at compile time.
    ''' </summary>
    Private Payload As Object                  'zinput object for linear equations lists
    Private Scale As Double                  'interpolation fraction for First pre value  (from the interpolation function)
    Private Rank As Integer                 'Interpolation index
    Private Order As Integer                 'case report index for frames reports
    Private CurrentValue As Object                  'mdb object starts as Nothing;  Is created and contains one or more subjects; used to write temp data
    ''' <summary>
    ''' Like the other Object fields here, this starts as Nothing. Calling a member on it before it
    ''' is assigned throws a NullReferenceException.
    ''' </summary>
    Private DefaultValue As Object                  'mdb for prospective data (used in CaseReport)
    Private Result As Object                  'mdb for frame reports (used in filter, based or other reports)
    Private PreviousValue As Object                  'mdb for studyview report
    Private CachedValue As Object                  'mdb for validity sample (load then resample from)
    Private TempValue As Object                  'mdb for adding additional sample data
    Private ResultValue As Object                  'mdb for validity simulation
    Private OriginalValue As Object                  'mdb for the survival data from SubjExposure
    Private ProvisionalValue As Object                  'mdb for the CASE sample data from SubjExposure
    Private Counter As Integer
    'Group sequential test of Poisson rate.  One group variable with two levels.  Two event variable (Start and End)
    Private MinValue As Reporting.Values.ValueType
    'Group sequential test of Poisson rate.  Two group variables with two levels.
    Private MaxValue As Reporting.Values.ValueType
    'for AnalysisD and Power procedure parameter (of GSOnePoisson)
    Private [Step] As Integer
    Private MeanValue As Reporting.Values.ValueType
    Private MedianValue As Reporting.Values.ValueType
    Private Digit As Integer
    Private _variableLabelsCode As Integer
    ''' <summary>
    ''' Holder through Bundle are untyped Object fields that start as Nothing. The compiler checks
    ''' neither what they hold nor how they are used.
    ''' </summary>
    Private Holder As Object                  'view struct
    Private Source As Object                  'filter struct
    Private Target As Object                  'rule struct
    Private Wrapper As Object                  'range struct
    Private Handle As Object
    Private Tag As Object
    Private Key As Object
    Private Bundle As Object
    ''' <summary>
    ''' Envelope and Token are both typed Object, so nothing stops either one from holding a value
    ''' of the wrong kind until it is used.
    ''' </summary>
    Private Envelope As Object                  'used to send look and event variable data from GSOne or GSTwo
    Private Token As Object                  'used to send look and event variable data from GSOne or GSTwo
    Private ClientName As String                  'alternative p value chart title (if both p value and alpha chart are asked)
    Private ServerName As String                  'alternative power chart title (if both power and beta chart are asked)
    Private UserLabel As String                  'alternative confidence level chart title (if both confidence and alpha chart are asked)
    Private DataSet As String                  'what to add to the simnation summary message if pne T is given
    Private Snapshot As Object                  'object holding timetypes
    Private Baseline As Object                  'used to send all data to GSOneChartMultiT form
    Private Delta As Object                  'captured simulation data for crossing probabilities.
    Private Observation As Object                  'captured simulation data for Futility probabilities.
    Private Derived As Object                  'used to filter a slide
    Private Aggregate As Object
    Private Quantity As Integer
    'For the old design.. the number of trying times = 1 Code for Using Prospective data or not (0=No New Rates; 1= 1  new rate period; 2 = 2 new rates)
    Private Supply As Integer                 'code for data source (0=Sim Cross; 1 = Sim Failure, 4 = AS; 5= User DB)
    Private Demand As Integer                 'a flag to say if a Four corners graph switch values (like RR=.5 )
    Private Allocation As Integer                 'code for the type of efftest 'used in the One.. Two.. or Group Seq type tests of sample -> comparison efficacy
    Private Reserved As Integer                 'used in combination with efftype as code for one tail or two tail tests of efficacy
    Private Overflow As Integer                 'code for the type of efftest 'used in the One.. Two.. or Group Seq type tests of sample -> comparison futility
    Private Surplus As Integer                 'used in combination with efftype as code for one tail or two tail tests of futility
    Private Deficit As Integer                 'number of change events
    Private Balance As Integer                 'number of warnings
    Private Remainder As Integer
    'if Version =22.0.2 .. this is the version counter = 0 for Bayesian 2 for taskform
    Private Quotient As Integer                 'for Gen Model
    Private Numerator As Integer                 'number of elements in each color
    Private Denominator As Integer                 'for the units of Time or Spacing
    ''' <summary>
    ''' Labels and Names are both String arrays. Each starts as Nothing, and each element is Nothing
    ''' after a ReDim.
    ''' </summary>
    Private Labels() As String                'string of fixed effect values including the modelstring like "1 2" to set estimates window
    Private Names() As String                'used to hold terms for a word by word match (delete Interaction terms if an interaction term has a 0 estimate)
    Private Mean As Double                  '.. used in Random model reports to look for random covariance > .toler
    Private Deviations() As Double                'used in OAT reports to check for LL or UL values that need to be reported eith as a line or a star array
    Private StandardError As Double                  'used in OAT reports to check for non-zero sum of LL or UL values that need to be reported
    ''' <summary>
    ''' Residuals and Deviations are separate Double arrays. After a ReDim every element is 0.
    ''' </summary>
    Private Residuals() As Double                'degenerate random effect array (user enters the index)
    Private LookupKeys() As String                'string for variable names used in monte carlo simulations
    Private Aliases() As String                'table of choice options
    Private Cache As Object                  'used in random coeff regression
    Private Version As Integer                 'used in DCEndUser to decide whether or not to print the string
    Private _line1bText As String                  'used in DCEndUser and DCUnivariate to think of a string: SS or TTest
    ''' <summary>
    ''' Arrays are reference types, so assigning one factor array to another field shares a single
    ''' array rather than copying it. A change made through either name shows in both.
    ''' </summary>
    Private AllFactors() As Reporting.Factors.FactorType                 'ger factor list
    ''' <summary>
    ''' Starts at 0 like the other Double fields until the run reads the seed from panel item
    ''' 39.
    ''' </summary>
    Private RandomSeed As Double
    ''' <summary>
    ''' Starts as False until set.
    ''' </summary>
    Private SeedWasGenerated As Boolean

End Class
End Namespace
