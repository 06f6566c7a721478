Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalysis2
    ''' <summary>
    ''' Fields hold the state of one analysis and start at their defaults: numbers at 0 and strings
    ''' at Nothing until assigned.
    ''' </summary>
    Private SectionCount As Int32 'panel control number associated with this object
    Private Title As String 'name of output variable
    Private Scale As Double 'area over which results are summed for use by user, for integrals (offset + top + bottom)/2. beg absolute y for a bar graph
    Private PlotLeft As Int32 'beginning subscript of x array (compressed for params)
    Private PlotTop As Int32 'ending subscript of x array (compressed for params)
    Private PlotWidth As Int32 'crossrefs row + col in GroupSummary's for all points that have valid ComparisonResult. This is for the <, >, |, >=, <= relationship
    Private MinX As Double 'max absolute x, simparmmax probably
    Private MaxX As Double 'min absolute x, simparmmin probably
    Private Columns As Int32 'begining subscript of y array (compressed for params)
    Private Rows As Int32 'ending subscript of y array (compressed for params)
    Private LineCount As Int32 'col number of y variable in protable for this pane. used for paramset libraries
    Private MinY As Double
    Private MaxY As Double
    Private Margin As Int32 'crossrefs row + col in GroupSummary's for all points that have valid ComparisonResult. This is for the between and assigned to relationships
    Private PointSize As Int32 'col number of x variable in protable. for paramset libraries
    Private GridSpacing As Int32 'used in prtsub only
    Private TickCount As Int32 'previously counter as counter ini panthomes, then in np as group - number of groups, used mostly for number of bands in bar graph 
    Private LabelCount As Int32 'index of which t or barfunc we are working on
    Private Precision As Int32
    Private Offset As Int32 'col number of y variable in protable. for paramset libraries
    Private Caption As String 'used to store last band from hed 1 and 2 . only used in paramset library setup modules
    Private Selected As Int32 'used as id in calls to D156 on the axes, only last id used
    Private Priority As Int32 'used only in detect type modules
    Private Footer As String 'used to replace * in modifying axes and lables
    Private Range As TslsDefinitions.AnalysisOptions 'the prp entry for this object
    ''' <summary>
    ''' Like the other arrays declared with empty parentheses, this is Nothing until allocated, so
    ''' check it before taking its length or bounds.
    ''' </summary>
    Private Points() As TslsDefinitions.ScanResults 'the W entry(s) for this object
    Private Series() As TslsDefinitions.GroupSummary 'the x entry(s) for this object
    ''' <summary>
    ''' This array has four dimensions and stays Nothing until ReDim sizes it, so reading an element
    ''' before then throws NullReferenceException.
    ''' </summary>
    Private Cells(,,,) As TslsDefinitions.ComparisonResult 'the a entry(s) for this object
    Private Depth As Int32 'number of w's for this object
    Private Header As Reporting2.HeType 'hed type for use in detect type
    Private ScatterInput As Reporting2.ScatPlotInType 'used to store info from user in menu.
    Private ScatterPlots As LegendStructures.ScatterPlotType() 'for table based access. one entry for each of the 6 sets of possible variables of a scat plot.
    ''' <summary>
    ''' The 1 is the upper bound, so this holds two slots, indices 0 and 1; using index 2 is out of
    ''' range.
    ''' </summary>
    Private Sections(1) As Reporting2.SectionListType 'to hold information about which sections are active and which are curves
    Private Values() As Reporting.Values.ValueType
    Private ScatterMaker As Reporting2.ScatPlotMakeType 'where the defaults are stored and passed between menu and calling subs
    Private Rulers() As Reporting2.RulerType
    Private Labels() As String 'from nstring variable of the pty entries, stores the type of ruler command to be issued.  1=grid, 2=axis, 3=neithe
    Private LinePlotParams As ChartParameterTypes.LinePlotParmsType 'Table based access to lineplot information
    Private Names() As String 'used to store temp mangled data from obj
    ''' <summary>
    ''' Value types stored in these Object arrays are boxed, and their members are resolved late
    ''' when used.
    ''' </summary>
    Private Tags() As Object
    Private Items() As Object
    Private Extras() As Object
    Private Layers() As RegressionUtilities.TermInfo 'used to structure output of regression options menu
    Private Captions() As String
    Private Notes() As String
    Private Index As Int32 'rowvariables
    ''' <summary>
    ''' The brackets let the keyword Step be used as a field name.
    ''' </summary>
    Private [Step] As Int32
    Private Mode As Int32
    Private Unit As String 'used as variable title(s) for actual format codes for the protable
    Private Width As Int32 'variable to mode for the getrefxy function, tells how to return info
    Private Height As Int32
    Private Left As Int32
    Private Top As Int32 'used in pasind
    Private Gap As Int32
    Private Ratio As Double
    Private Threshold As Double 'running sum of deviation from mean*deviation from mean 
    Private Tolerance As Double
    Private Bias As Double
    Private Factor As Double
    Private Weight As Double
    Private Limit As Double
    Private Start As Int32
    ''' <summary>
    ''' The brackets let the keyword End be used as a field name.
    ''' </summary>
    Private [End] As Int32
    Private Delay As Int32
    Private Interval As Int32
    Private Gain As Double
    Private Baseline As Double
    Private Span As Double 'Special plot search parameter: s when using z-axis. 
    Private Divisor As Double
    Private Padding As Double
    Private XValues() As Double 'y value for fitted line
    Private YValues() As Double 'stores slope and one y intercept of linear regression line - temp storage
    Private Panels() As Reporting2.PanelObjType 'stores the type of object for which it stores data
    Private Panel As ZENDEZO.PanelFrm 'prob the form that contains suped panel
    Private Samples() As Double 'used as location storage of params for menus, stores user submitted parameters, stores the parms needed to calc t-arbbar when using a barfuncintype function
    Private Bins As Int32 'beg date for the convinience of passing around - later might go aways
    Private Level As Int32 'end date
End Class
End Namespace
